' Captures a batch of scanned file barcodes, checks each one against a numeric start and end range
' and against the previous scan, and on submit stores the scans in Filecapture and the gaps in the
' sequence in Missing_Files. Entering a batch name checks it against Filecapture and loads its
' locations into ddlloc. The start and end boxes then pass focus to the barcode box, where each
' Enter appends a row to table, which gv1 shows. All database work shares the strsql, command,
' connection and adp members after a call to setconnection. Every numeric check uses only the
' digits of a barcode, so letters and separators are ignored.
Imports System.Linq.Enumerable
Imports System.IO
Imports Excel = Microsoft.Office.Interop.Excel

''' <summary>
''' Scans are held in table, which is bound to gv1. Missing_table is emptied and filled during
''' submit and is rebuilt afterwards.
''' </summary>
Public Class Datacapture
    ''' <summary>
    ''' One Filename row per accepted scan, in the order entered. Submit and refresh replace it with
    ''' a new DataTable rather than clearing it, so gv1 must be rebound to it afterwards.
    ''' </summary>
    Dim table As New DataTable
    ''' <summary>
    ''' Gap rows of Filename, Locationname and batchname, built by the submit handler and read back
    ''' there to decide what goes into Missing_Files.
    ''' </summary>
    Dim Missing_table As New DataTable
    ''' <summary>
    ''' The columns added here must match the ones rebuilt at the end of a successful submit,
    ''' because that reset creates fresh tables rather than clearing these.
    ''' </summary>
    Private Sub Datacapture_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        table.Columns.Add("Filename", GetType(String))
        Missing_table.Columns.Add("Filename", GetType(String))
        Missing_table.Columns.Add("Locationname", GetType(String))
        Missing_table.Columns.Add("batchname", GetType(String))
        CenterInParent(Me)

    End Sub
    ''' <summary>
    ''' frm is late-bound, so frm must have a non-null Parent. With a parent 800 wide and a form
    ''' 1000 wide, (800 - 1000) / 2 is -100, and Higher clamps it to 0, so the form's left or top
    ''' edge never goes off the parent's client area.
    ''' </summary>
    Public Sub CenterInParent(ByRef frm As Object)
        frm.Left = Higher((frm.Parent.ClientSize.Width - frm.Width) / 2, 0)
        frm.Top = Higher((frm.Parent.ClientSize.Height - frm.Height) / 2, 0)
    End Sub
    ''' <summary>
    ''' Returns the larger of two values through IIf. On a tie it returns y, which is the same
    ''' value.
    ''' </summary>
    Public Function Higher(ByRef x, ByRef y)
        Return IIf(x > y, x, y)
    End Function
    ''' <summary>
    ''' Loads ddlloc with the location barcodes that box_location_lookup pairs with the batch text
    ''' used as box_barcode. Display and value are the same column, so ddlloc.Text later carries the
    ''' chosen location into every insert. A blank batch name skips the query and leaves ddlloc as
    ''' it was.
    ''' </summary>
    Function fillcombo()
        'fill the combo box for location
        If txtbatch.Text.Trim <> "" Then
            strsql = ""
            strsql = "select location_barcode from box_location_lookup where box_barcode=@box_barcode"
            setconnection()
            command = New SqlClient.SqlCommand(strsql, connection)
            command.Parameters.AddWithValue("@box_barcode", txtbatch.Text)
            adp.SelectCommand = command
            Dim dt As New DataTable
            adp.Fill(dt)
            ddlloc.DataSource = dt
            ddlloc.DisplayMember = "location_barcode"
            ddlloc.ValueMember = "location_barcode"
            Return True
        Else

        End If
    End Function
    ''' <summary>
    ''' Submit runs in four steps. It checks the inputs and that the batch name is new, then asks
    ''' for confirmation, then computes gaps from the digit-sorted scans and the range ends, and
    ''' finally inserts the scans and the new gaps before resetting the form. Any exception in a
    ''' step stops the rest and is shown by the Catch.
    ''' </summary>
    Private Sub btnsave_Click(sender As Object, e As EventArgs) Handles btnsave.Click
        Try
            ' validations
            If txtbatch.Text.Trim = "" Then
                MsgBox("Enter Batch name", , "ErrMsg")
                txtbatch.Focus()
                Exit Sub
            End If
            If ddlloc.Text.Trim = "" Then
                MsgBox("Select Location name", , "ErrMsg")
                ddlloc.Focus()
                Exit Sub
            End If
            If txtfilestart.Text.Trim = "" Then
                MsgBox("Enter the File Start Range", , "ErrMsg")
                txtfilestart.Focus()
                Exit Sub
            End If
            If txtfileend.Text.Trim = "" Then
                MsgBox("Enter the File End Range", , "ErrMsg")
                txtfileend.Focus()
                Exit Sub
            End If
            ' This check also guarantees that CopyToDataTable below has rows to copy.
            If table.Rows.Count = 0 Then
                MsgBox("Enter File names", , "ErrMsg")
                txtfile.Focus()
                Exit Sub
            End If
            Dim dt_int_result As DataTable
            strsql = ""
            strsql = "select * from Filecapture where Batchname=@Batchname order by id desc "
            setconnection()
            command = New SqlClient.SqlCommand(strsql, connection)
            command.Parameters.AddWithValue("@Batchname", txtbatch.Text)
            adp.SelectCommand = command
            dt_int_result = New DataTable
            adp.Fill(dt_int_result)
            ' The batch is looked up again here as well as on Enter in txtbatch, because the name
            ' may have been edited after that check.
            If dt_int_result.Rows.Count > 0 Then
                MsgBox("The Batch Name already exisitng : " + dt_int_result.Rows(0)("Batchname"))
                Exit Sub
            Else
                If connection.State = ConnectionState.Open Then connection.Close()


                Dim msg As Integer = MsgBox("Total Number of Files in the Box is : " & table.Rows.Count & " . Do you want to Save the Records?", vbYesNo, "Msg")
                If msg = vbYes Then
                    'calculate missing files'
                    strsql = ""
                    ' Numbers of a submit that failed part-way must not carry over to this one.
                    Missing_table.Rows.Clear()
                    ' The grid shows the scans ordered by the number their digits make, so "99"
                    ' comes before "100", and the gap pass sees them in that order.
                    gv1.DataSource = table.Select().OrderBy(Function(r) CDbl(New String((From c As Char In r("filename").ToString Where Char.IsDigit(c)).ToArray))).CopyToDataTable()
                    ' Only the digits of the range and of each barcode count, as on each scan.
                    Dim numericString_start As String = New String( _
                    (From c As Char In txtfilestart.Text Where Char.IsDigit(c)).ToArray)
                    ' The upper bound leaves out the grid's last row, just as txtfilecount
                    ' subtracts one from the row count. Each pass compares a scan with the range
                    ' start (first row) or with the scan before it in sorted order.
                    For K As Integer = 0 To gv1.Rows.Count - 2
                        Dim str1 As String = gv1.Rows.Item(K).Cells("filename").Value.ToString
                        Dim numericString1 As String = New String( _
                        (From c As Char In str1 Where Char.IsDigit(c)).ToArray)
                        Dim filstart1 As String = numericString_start
                        ' Start 100 with first scan 104 adds 100 here, then the loop runs s = 100
                        ' To 102 and adds 101, 102 and 103. Adding 1 to a String turns it into a
                        ' number, so leading zeros are dropped ("0100" + 1 gives 101).
                        If K = 0 Then
                            If numericString_start <> numericString1 Then
                                Missing_table.Rows.Add(txtfilestart.Text, ddlloc.Text, txtbatch.Text)
                                For s As Double = CDbl(numericString_start) To CDbl(numericString1) - 2
                                    filstart1 = filstart1 + 1
                                    Missing_table.Rows.Add(filstart1, ddlloc.Text, txtbatch.Text)
                                Next
                            End If
                        Else
                            Dim numericString_prev As String = New String( _
                            (From c As Char In gv1.Rows.Item(K - 1).Cells("filename").Value.ToString Where Char.IsDigit(c)).ToArray)
                            ' numericString_prev + 1 is numeric addition, and the comparison on
                            ' the next line is numeric too. With previous 101 and current 104: 104
                            ' differs from 102, so 102 is added, then the loop runs s = 102 To 102
                            ' and adds 103.
                            filstart1 = numericString_prev + 1
                            If numericString1 <> numericString_prev + 1 Then
                                Missing_table.Rows.Add(numericString_prev + 1, ddlloc.Text, txtbatch.Text)
                                For s As Double = numericString_prev + 1 To CDbl(numericString1) - 2
                                    filstart1 = filstart1 + 1
                                    Missing_table.Rows.Add(filstart1, ddlloc.Text, txtbatch.Text)
                                Next

                            End If
                        End If
                    Next

                        ' Closes the gap between the last sorted scan and the end of the range.
                        ' With last 104 and end 106, the code adds 105, then the loop runs s = 105
                        ' To 105 and adds 106. When the end equals the last scan, nothing is
                        ' added.
                        Dim numericString_last As String = New String( _
                        (From c As Char In gv1.Rows.Item(gv1.Rows.Count - 2).Cells("filename").Value.ToString Where Char.IsDigit(c)).ToArray)
                        Dim numericString_end As String = New String( _
                        (From c As Char In txtfileend.Text Where Char.IsDigit(c)).ToArray)
                        Dim fileend1 As String = numericString_last + 1
                        If CDbl(numericString_end) <> CDbl(numericString_last) Then
                            Missing_table.Rows.Add(numericString_last + 1, ddlloc.Text, txtbatch.Text)
                            For s As Double = numericString_last + 1 To CDbl(numericString_end) - 1
                                fileend1 = fileend1 + 1
                                Missing_table.Rows.Add(fileend1, ddlloc.Text, txtbatch.Text)
                            Next
                    End If

                    ' End of calculate missing files'

                    'inserting all scanned records into file capture table
                    Dim id As Integer = 0
                    setconnection()
                    ' Inserts one Filecapture row per sorted scan with the same bound as the gap
                    ' loop, status '1' and the server's getdate(). The start and end range boxes
                    ' are stored exactly as typed, not as their digits.
                    For id = 0 To gv1.Rows.Count - 2
                        strsql = "insert into Filecapture (Batchname,Filename,Locationname,createdon,createdby,status,File_startrange,File_endrange) values  (@Batchname,@Filename,@Locationname,getdate(),@createdby,'1',@File_startrange,@File_endrange)"
                        command = New SqlClient.SqlCommand(strsql, connection)
                        command.Parameters.AddWithValue("@Batchname", txtbatch.Text)
                        command.Parameters.AddWithValue("@Filename", gv1.Rows.Item(id).Cells("filename").Value.ToString)
                        command.Parameters.AddWithValue("@Locationname", ddlloc.Text)
                        command.Parameters.AddWithValue("@createdby", CStr(userid))
                        command.Parameters.AddWithValue("@File_startrange", txtfilestart.Text)
                        command.Parameters.AddWithValue("@File_endrange", txtfileend.Text)
                        command.ExecuteNonQuery()
                    Next
                    ' inserting the missing files in Missing file table
                    Dim misstr As String = ""
                    ' A gap is inserted only if it has no open Missing_Files row (flag null) for
                    ' this batch and no Filecapture row for this batch. The second check also
                    ' skips numbers that were scanned in this same submit.
                    For id = 0 To Missing_table.Rows.Count - 1
                        strsql = ""
                        strsql = "select * from [Missing_Files] where filename=@filename and batchname=@batchname and flag is null"
                        command = New SqlClient.SqlCommand(strsql, connection)
                        command.Parameters.AddWithValue("@filename", Missing_table.Rows(id)("filename"))
                        command.Parameters.AddWithValue("@batchname", txtbatch.Text)
                        adp.SelectCommand = command
                        Dim dt_result11 As New DataTable
                        adp.Fill(dt_result11)
                        ' The empty branch means the gap is already listed as open for this batch,
                        ' so it is skipped.
                        If dt_result11.Rows.Count > 0 Then
                        Else
                            strsql = "select * from Filecapture where batchname=@batchname and filename=@filename"
                            command = New SqlClient.SqlCommand(strsql, connection)
                            command.Parameters.AddWithValue("@batchname", txtbatch.Text)
                            command.Parameters.AddWithValue("@filename", Missing_table.Rows(id)("filename"))
                            adp.SelectCommand = command
                            Dim dt_result12 As New DataTable
                            adp.Fill(dt_result12)
                            If dt_result12.Rows.Count > 0 Then
                            Else
                                strsql = ""
                                ' misstr collects only the gaps actually inserted, separated by
                                ' spaces, for the closing message. It stays empty when nothing new
                                ' was missing.
                                misstr = misstr + " " + Missing_table.Rows(id)("filename")
                                strsql = "insert into Missing_Files (batchname,Filename,Locationname,createdon,createdby) values  (@batchname,@Filename,@Locationname,getdate(),@createdby)"
                                command = New SqlClient.SqlCommand(strsql, connection)
                                command.Parameters.AddWithValue("@batchname", txtbatch.Text)
                                command.Parameters.AddWithValue("@Filename", Missing_table.Rows(id)("filename"))
                                command.Parameters.AddWithValue("@Locationname", ddlloc.Text)
                                command.Parameters.AddWithValue("@createdby", CStr(userid))
                                command.ExecuteNonQuery()
                            End If
                        End If

                    Next
                    If connection.State = ConnectionState.Open Then connection.Close()
                    command.Dispose()

                    'reset the form
                    MsgBox("Submitted Successfully! " & misstr & " has been added to the Missing List", , "MSg")
                    txtbatch.Text = ""
                    txtfilestart.Text = ""
                    txtfileend.Text = ""
                    txtfilecount.Text = ""
                    txtfile.Text = ""
                    ddlloc.Text = ""
                    ddlloc.SelectedIndex = -1
                    ddlloc.DataSource = Nothing
                    chkcomplete.Checked = False
                    ' Fresh tables with the same columns as in Load replace the old ones, so the
                    ' next batch starts with no scans and no gaps. gv1 is unbound until the next
                    ' scan binds table again.
                    table = New DataTable
                    Missing_table = New DataTable
                    gv1.DataSource = Nothing
                    table.Columns.Add("Filename", GetType(String))
                    Missing_table.Columns.Add("Filename", GetType(String))
                    Missing_table.Columns.Add("Locationname", GetType(String))
                    Missing_table.Columns.Add("batchname", GetType(String))
                Else
                    Exit Sub
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , "ErrMsg")
        End Try
    End Sub
    Private Sub txtfilecount_TextChanged(sender As Object, e As EventArgs) Handles txtfilecount.TextChanged

    End Sub
    Private Sub txtfile_GotFocus(sender As Object, e As EventArgs) Handles txtfile.GotFocus

    End Sub

    ''' <summary>
    ''' Enter with a non-blank barcode runs the checks in this order: the batch name, then the range
    ''' order, then whether the scan is in range, then duplicates, then series or first-scan match.
    ''' Only a scan that passes or is confirmed is appended to table. CDbl throws on a range or
    ''' barcode with no digits, and the Catch shows the message.
    ''' </summary>
    Private Sub txtfile_KeyDown(sender As Object, e As KeyEventArgs) Handles txtfile.KeyDown
        Try


            If e.KeyCode = Keys.Enter And txtfile.Text.Trim <> "" Then
                'validations
                If txtbatch.Text.Trim = "" Then
                    MsgBox("Enter Batch name", , "ErrMsg")
                    txtbatch.Focus()
                    Exit Sub
                End If

                If txtfile.Text.Trim = "" Then
                    MsgBox("Enter File name", , "ErrMsg")
                    txtfile.Focus()
                    Exit Sub
                End If
                Dim numericString_start As String
                Dim numericString_end As String
                'if given file name is available in the missing list'
                'Bypass the validation of file in rage in case the file available in missing File list
                'verify start and End range
                numericString_end = New String( _
                (From c As Char In txtfileend.Text Where Char.IsDigit(c)).ToArray)
                numericString_start = New String( _
                (From c As Char In txtfilestart.Text Where Char.IsDigit(c)).ToArray)
                Dim numericString_filecheck As String = New String( _
                (From c As Char In txtfile.Text Where Char.IsDigit(c)).ToArray)

                ' An out-of-range scan is rejected even when it is listed as missing. The lookup
                ' below only makes the message say which location it was missing from.
                If CDbl(numericString_end) < CDbl(numericString_start) Then
                    MsgBox("The End Range is less than the Start range.", , "ErrMsg")
                    txtfileend.Focus()
                    Exit Sub
                ElseIf (CDbl(numericString_filecheck) > CDbl(numericString_end)) Or (CDbl(numericString_filecheck) < CDbl(numericString_start)) Then
                    Dim dt_missing As DataTable
                    strsql = ""
                    ' This lookup matches the filename across every batch, unlike the per-batch
                    ' check in submit, and reports the location of the first row returned.
                    strsql = "select * from [Missing_Files] where filename=@filename and flag is null"
                    setconnection()
                    command = New SqlClient.SqlCommand(strsql, connection)
                    command.Parameters.AddWithValue("@filename", txtfile.Text)
                    adp.SelectCommand = command
                    dt_missing = New DataTable
                    adp.Fill(dt_missing)
                    If connection.State = ConnectionState.Open Then connection.Close()
                    command.Dispose()
                    If dt_missing.Rows.Count > 0 Then
                        MsgBox("The given filename is available in the missing List for location " + dt_missing.Rows(0)("locationname") + ". The Barcode Entered not in the given file range.", , "ErrMsg")
                        txtfile.Focus()
                    Else
                        MsgBox("The Barcode Entered not in the given file range.", , "ErrMsg")
                        txtfile.Focus()
                    End If
                    Exit Sub
                Else

                    ' Sorting changes only how gv1 shows the rows. table keeps entry order, which
                    ' the series check below relies on.
                    If gv1.Rows.Count > 0 Then
                        gv1.Sort(gv1.Columns.Item(0), ComponentModel.ListSortDirection.Ascending)
                    End If
                    If table.Rows.Count > 0 Then
                        ' Both sides are trimmed here, though the input is stored untrimmed. On Yes
                        ' the duplicate is stored and the handler returns early, skipping the
                        ' series check and the column setup below.
                        For i As Integer = 0 To table.Rows.Count - 1
                            If txtfile.Text.Trim = table.Rows(i)("filename").ToString.Trim Then
                                Dim msg1 As Integer = MsgBox("Duplicate Barcode. Do you want to continue?", vbYesNo, "ErrMsg")
                                If msg1 = vbYes Then
                                    table.Rows.Add(txtfile.Text)
                                    gv1.DataSource = table
                                    txtfile.Text = ""
                                    txtfilecount.Text = gv1.Rows.Count - 1
                                Else
                                    Exit Sub
                                End If
                                Exit Sub
                            End If
                        Next
                        Dim past_barcode As String
                        ' The previous barcode is the last row of table, that is, the last scan
                        ' entered, not the highest number.
                        past_barcode = table.Rows(table.Rows.Count - 1)("filename")
                        Dim numericString_prev As String = New String( _
                        (From c As Char In past_barcode Where Char.IsDigit(c)).ToArray)
                        ' With previous scan 0105 and new scan 0107, 107 differs from 106, so the
                        ' user is asked before the scan is accepted.
                        If numericString_filecheck <> numericString_prev + 1 Then
                            Dim msg1 As Integer = MsgBox("File Name Not in Series. Do you want to continue?", vbYesNo, "ErrMsg")
                            If msg1 = vbYes Then

                            Else
                                Exit Sub

                            End If
                        End If
                    Else
                        ' For the first scan the full texts are compared, not their digits, so a
                        ' start of "100" and a scan of "0100" still prompts.
                        If txtfile.Text <> txtfilestart.Text Then
                            Dim msg1 As Integer = MsgBox("File Start range is not Matching with the First File Barcode. Do you want to continue?", vbYesNo, "ErrMsg")
                            If msg1 = vbYes Then

                            Else
                                Exit Sub

                            End If
                        End If
                    End If
                End If


                table.Rows.Add(txtfile.Text)
                gv1.DataSource = table
                ' Fixes the name, header and width of the bound column. The submit handler reads
                ' cells by this column name.
                gv1.Columns.Item(0).Name = "Filename"
                gv1.Columns.Item(0).HeaderText = "Filename"
                gv1.Columns.Item(0).DataPropertyName = "Filename"
                gv1.Columns.Item(0).Width = 250
                txtfile.Text = ""
                ' The count shown leaves out the grid's last row, matching the submit loops.
                txtfilecount.Text = gv1.Rows.Count - 1

            End If
        Catch ex As Exception
            MsgBox(ex.Message, , "ErrMsg")
        End Try

    End Sub

    Private Sub txtfile_TextChanged(sender As Object, e As EventArgs) Handles txtfile.TextChanged

    End Sub

    ''' <summary>
    ''' Discards the scans only when the grid has rows. The new column is added without a type, so
    ''' it takes the DataColumn default type.
    ''' </summary>
    Private Sub btnrefresh_Click(sender As Object, e As EventArgs) Handles btnrefresh.Click
        If gv1.Rows.Count > 0 Then
            table = New DataTable
            table.Columns.Add("Filename")
            gv1.DataSource = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Save is enabled only when the box is checked while scans exist. Checking it with no scans
    ''' leaves the button as it was, and unchecking always disables it.
    ''' </summary>
    Private Sub chkcomplete_CheckedChanged(sender As Object, e As EventArgs) Handles chkcomplete.CheckedChanged
        If chkcomplete.Checked = True Then
            If table.Rows.Count > 0 Then
                btnsave.Enabled = True
            End If
        Else
            btnsave.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Exports table in entry order, not the digit-sorted order used at submit, to Dataexport.xlsx.
    ''' </summary>
    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        ExportToExcel(table, "Dataexport")
    End Sub

    ''' <summary>
    ''' Calls ReleaseComObject until the wrapper's count reaches zero. Any exception from the
    ''' release is swallowed, so cleanup goes on with the next object.
    ''' </summary>
    Private Sub ReleaseObject(ByVal o As Object)
        Try
            While System.Runtime.InteropServices.Marshal.ReleaseComObject(o) > 0
            End While
        Catch
        Finally
            o = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Writes dtTemp to a new workbook in the user's Documents folder. An existing file is deleted
    ''' only after the user confirms; No is the default button.
    ''' </summary>
    Private Sub ExportToExcel(ByVal dtTemp As DataTable, ByVal filepath As String)
        'Checks whether the file exists'
        Dim filePaths As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), filepath & ".xlsx")
        If File.Exists(filePaths) Then
            'If file found'
            If MessageBox.Show("Do you want to replace from the existing file?", "Export to Excel", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                'Asks user Yes or No. In here user choose yes.'
                File.Delete(filePaths)
                'This code will delete the existing file.'
            Else
                Exit Sub
            End If
        End If
        ' Creates the COM object from this class id and casts it to Excel.Application. The cast
        ' throws if the object is not of that type.
        Dim excelGuid As Guid = New Guid("00024500-0000-0000-C000-000000000046")
        Dim app As Excel.Application = CType(Activator.CreateInstance(Type.GetTypeFromCLSID(excelGuid)), Excel.Application)
        Dim book As Excel.Workbook
        Dim sheet As Excel.Worksheet


        'creating new WorkBook'
        book = app.Workbooks.Add
        'creating new Excelsheet in workbook'
        sheet = CType(book.ActiveSheet, Excel.Worksheet)
        ' now creating columns'

        Try
            ' Excel cells are 1-based. Row 1 holds the column names, and data row n goes to sheet
            ' row n + 1, so three scans fill A2 to A4 under "Filename" in A1.
            With dtTemp
                Dim Colu As Int32 = 0
                Dim rowe As Integer = 0
                For Each dc As DataColumn In .Columns
                    Colu = Colu + 1
                    sheet.Cells(1, Colu) = dc.ColumnName
                Next
                For Each dr As DataRow In .Rows
                    rowe = rowe + 1
                    Colu = 0
                    For Each dc As DataColumn In .Columns
                        Colu = Colu + 1
                        sheet.Cells(rowe + 1, Colu) = dr(dc.ColumnName)
                    Next
                Next
            End With

            sheet.Columns.AutoFit()
            book.SaveAs(filePaths)
        Finally
            ReleaseObject(sheet)
            ' Close and Quit come before each release, since calling into a released wrapper throws.
            ' Close(False) closes without a prompt, whether or not the save above got through.
            book.Close(False)
            ReleaseObject(book)
            app.Quit()
            ReleaseObject(app)
            ' Collecting after the releases lets the runtime drop any COM wrappers still
            ' unreferenced.
            GC.Collect()
        End Try
        ' This message comes after the Finally, so it shows only when no exception escaped the
        ' export.
        MessageBox.Show("File Export Successfully to the Documents(My Documents) Folder!")
    End Sub

    ''' <summary>
    ''' Enter with a non-blank batch name is the only path that loads ddlloc. A name already in
    ''' Filecapture stops there with a message, and a new name fills the locations and moves focus
    ''' to the start box.
    ''' </summary>
    Private Sub txtbatch_KeyDown(sender As Object, e As KeyEventArgs) Handles txtbatch.KeyDown
        'checks the batch name availability once its entered'
        If e.KeyCode = Keys.Enter Then
            If txtbatch.Text.Trim <> "" Then
                'selects the latest batch id from database
                Dim dt_int_result As DataTable
                strsql = ""
                strsql = "select * from Filecapture where Batchname=@Batchname order by id desc "
                setconnection()
                command = New SqlClient.SqlCommand(strsql, connection)
                command.Parameters.AddWithValue("@Batchname", txtbatch.Text)
                adp.SelectCommand = command
                dt_int_result = New DataTable
                adp.Fill(dt_int_result)
                If dt_int_result.Rows.Count > 0 Then
                    MsgBox("The Batch Name " + dt_int_result.Rows(0)("Batchname") + " already exisitng ")
                    Exit Sub
                Else
                    fillcombo()
                    txtfilestart.Focus()
                End If
            End If
        End If
    End Sub
    Private Sub txtbatch_TextChanged(sender As Object, e As EventArgs) Handles txtbatch.TextChanged

    End Sub
    ''' <summary>
    ''' Focus moves to the end box only once a batch name has been entered; otherwise Enter does
    ''' nothing.
    ''' </summary>
    Private Sub txtfilestart_KeyDown(sender As Object, e As KeyEventArgs) Handles txtfilestart.KeyDown
        'validation for start range textbox during click of enter button'
        If e.KeyCode = Keys.Enter Then
            If txtbatch.Text.Trim <> "" Then
                txtfileend.Focus()
            End If


        End If
    End Sub
    ''' <summary>
    ''' Checks only that the end is not below the start, comparing the digits of each box as
    ''' numbers.
    ''' </summary>
    Private Sub txtfileend_KeyDown(sender As Object, e As KeyEventArgs) Handles txtfileend.KeyDown
        'validation for End range textbox during click of enter button'
        If e.KeyCode = Keys.Enter Then
            ' Focus moves to the barcode box first, and on a bad range the Focus call below takes
            ' it back. A blank or digit-free range makes CDbl throw, and the Catch shows the
            ' message.
            txtfile.Focus()
            Dim numericString_end As String
            numericString_end = New String( _
            (From c As Char In txtfileend.Text Where Char.IsDigit(c)).ToArray)
            Dim numericString_start As String = New String( _
            (From c As Char In txtfilestart.Text Where Char.IsDigit(c)).ToArray)
            Try
                ' With start A100 and end A099, the digits give 99 < 100, so the message is shown
                ' and focus returns to the end box.
                If CDbl(numericString_end) < CDbl(numericString_start) Then
                    MsgBox("The EndBarcode Range is less than the Start range.", , "ErrMsg")
                    txtfileend.Focus()
                    Exit Sub
                Else

                End If
            Catch ex As Exception
                MsgBox(ex.Message, , "ErrMsg")
            End Try
        Else

        End If

    End Sub
    Private Sub txtfileend_TextChanged(sender As Object, e As EventArgs) Handles txtfileend.TextChanged

    End Sub

End Class
