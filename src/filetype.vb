' This form records scanned file barcodes for a batch and location, holding them in the in-memory
' table shown in gv1 and inserting one FileCapture_Traffic row per file on save. Pressing Enter in
' txtbatch checks for an existing batch and loads that box's locations into ddlloc. Pressing Enter
' in txtfile checks the database and the current list for the same name before appending it.
' Ticking chkcomplete enables saving. After a successful save the form is reset, and the export
' button writes the current table to an Excel workbook. Every handler reads the table field, so
' the grid is rebound whenever the table is replaced.
Imports System.Data.SqlClient

Public Class filetype
    ''' <summary>
    ''' Holds the scanned names for the batch in progress in a single Filename column. It is
    ''' replaced by a fresh table after a save and on refresh.
    ''' </summary>
    Dim table As New DataTable
    Private Sub Traffic_fileEntry_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        table.Columns.Add("Filename", GetType(String))
        ' CenterInParent reads frm.Parent, so the form must already sit inside a parent control
        ' when Load runs.
        CenterInParent(Me)
    End Sub
    ''' <summary>
    ''' The parameter is untyped, so members are resolved at run time. For example, a parent 800
    ''' wide and a form 600 wide gives Left 100, while a form 1000 wide would give -100, which
    ''' Higher clamps to 0.
    ''' </summary>
    Public Sub CenterInParent(ByRef frm)
        frm.Left = Higher((frm.Parent.ClientSize.Width - frm.Width) / 2, 0)
        frm.Top = Higher((frm.Parent.ClientSize.Height - frm.Height) / 2, 0)
    End Sub
    ''' <summary>
    ''' Returns the larger argument, or y when they are equal. IIf evaluates both branches before
    ''' choosing.
    ''' </summary>
    Function Higher(ByRef x, ByRef y)
        Return IIf(x > y, x, y)
    End Function
    ''' <summary>
    ''' Binds ddlloc to the location barcodes listed for the box barcode typed in txtbatch, using
    ''' the same column for display and value. Blank text binds nothing and returns the default
    ''' Nothing instead of True.
    ''' </summary>
    Function fillcombo()
        If txtbatch.Text.Trim <> "" Then
            strsql = ""
            strsql = "select location_barcode from box_location_lookup where box_barcode=@box_barcode"
            setconnection()
            command = New SqlCommand(strsql, connection)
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
    ''' The checks run in screen order, and the first failure focuses its control and stops. Next
    ''' comes the existing-batch prompt, then the count confirmation, then the inserts.
    ''' </summary>
    Private Sub btnsave_Click(sender As Object, e As EventArgs) Handles btnsave.Click
        Try
            If ddlfiletype.Text = "" Then
                MsgBox("Enter Filetype", , "ErrMsg")
                ddlfiletype.Focus()
                Exit Sub
            End If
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
            If table.Rows.Count = 0 Then
                MsgBox("Enter File names", , "ErrMsg")
                txtfile.Focus()
                Exit Sub
            End If
            strsql = ""
            ' Rows are sorted by id descending, so the message quotes the most recent row for the
            ' batch.
            strsql = "select * from FileCapture_Traffic where Batchname=@batchname order by id desc "
            setconnection()
            command = New SqlCommand(strsql, connection)
            command.Parameters.AddWithValue("@batchname", txtbatch.Text)
            adp.SelectCommand = command
            Dim dt_check_batch As New DataTable
            adp.Fill(dt_check_batch)
            If dt_check_batch.Rows.Count > 0 Then
                Dim result_batch As Integer
                result_batch = MsgBox("The Batch Name already exisitng : " + dt_check_batch.Rows(0).Item("Batchname") + " Do you want to continue?", vbYesNo, "ErrMsg")
                If result_batch = vbYes Then
                Else
                    Exit Sub
                End If
            End If

            ' The connection is closed before the confirmation dialog, and setconnection is called
            ' again before the inserts.
            If connection.State = ConnectionState.Open Then
                connection.Close()
            End If
            Dim result As Integer
            result = MsgBox("Total Number of Files in the Box:" & table.Rows.Count & " . Do you want to Save the Records?", vbYesNo, "Msg")
            If result = vbYes Then
                strsql = ""
                setconnection()
                ' Each row gets its own insert on the shared connection with identical batch,
                ' location, user and type values. The server's getdate() supplies the date, and
                ' status is fixed at '1'. The inserts are not wrapped in a transaction, so if row
                ' 3 fails, rows 1 and 2 remain saved, the Catch shows the error and the table is
                ' kept.
                For i = 0 To table.Rows.Count - 1
                    strsql = "insert into Filecapture_Traffic (Batchname,Filename,Locationname,createdon,createdby,status,filetype) values  (@batchname,@filename,@locationname,getdate(),@createdby,'1',@filetype)"
                    command = New SqlCommand(strsql, connection)
                    command.Parameters.AddWithValue("@batchname", txtbatch.Text)
                    command.Parameters.AddWithValue("@filename", table.Rows(i).Item("filename"))
                    command.Parameters.AddWithValue("@locationname", ddlloc.Text)
                    command.Parameters.AddWithValue("@createdby", userid)
                    command.Parameters.AddWithValue("@filetype", ddlfiletype.Text)
                    command.ExecuteNonQuery()
                Next
                command.Dispose()
                If connection.State = ConnectionState.Open Then
                    connection.Close()
                End If
                MsgBox("Submitted Successfully!!", , "MSg")
                ' Clearing the fields resets the form for the next batch. If chkcomplete was
                ' ticked, unticking it raises CheckedChanged, which disables btnsave again.
                txtbatch.Text = ""
                txtfilecount.Text = ""
                txtfile.Text = ""
                ddlloc.Text = ""
                ddlloc.SelectedIndex = -1
                ddlloc.DataSource = Nothing
                chkcomplete.Checked = False
                table = New DataTable
                table.Columns.Add("Filename", GetType(String))
                ' The grid is left unbound with the new table ready; the next scan binds it and
                ' sets its column.
                gv1.DataSource = Nothing
            Else
                Exit Sub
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
    ''' Runs only for Enter with non-blank text. The name is checked against the database, then
    ''' against the current list, and is appended if neither check ends the handler.
    ''' </summary>
    Private Sub txtfile_KeyDown(sender As Object, e As KeyEventArgs) Handles txtfile.KeyDown
        Try
            If e.KeyCode = Keys.Enter And txtfile.Text.Trim <> "" Then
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
                strsql = ""
                ' The name is matched across every batch, not just the current one, and the prompt
                ' quotes the batch and location of the newest match.
                strsql = "select * from FileCapture_Traffic where filename=@filename order by id desc "
                setconnection()
                command = New SqlCommand(strsql, connection)
                command.Parameters.AddWithValue("@filename", txtfile.Text)
                adp.SelectCommand = command
                Dim dt_check_batch As New DataTable
                adp.Fill(dt_check_batch)
                If dt_check_batch.Rows.Count > 0 Then
                    Dim result_batch As Integer
                    result_batch = MsgBox("The File Name already exisitng in Batch: " + dt_check_batch.Rows(0).Item("Batchname") + ";Location : " + dt_check_batch.Rows(0).Item("locationname") + " Do you want to continue?", vbYesNo, "ErrMsg")
                    If result_batch = vbYes Then
                    Else
                        Exit Sub
                    End If
                End If
                If connection.State = ConnectionState.Open Then
                    connection.Close()
                End If
                ' Both answers to the duplicate prompt end the handler before the column setup
                ' below. That setup was already done when the first row was added, because the
                ' list cannot be non-empty without passing through it.
                If table.Rows.Count > 0 Then
                    For i = 0 To table.Rows.Count - 1
                        ' Both sides are trimmed for the comparison, though the untrimmed text is
                        ' stored, so a repeat that differs only by spaces is caught here.
                        If txtfile.Text.Trim = table.Rows(i).Item("filename").ToString.Trim Then
                            Dim result As Integer
                            result = MsgBox("Duplicate Barcode. Do you want to continue?", vbYesNo, "ErrMsg")
                            If result = vbYes Then
                                table.Rows.Add(txtfile.Text)
                                gv1.DataSource = table
                                txtfile.Text = ""
                                txtfilecount.Text = gv1.Rows.Count - 1
                            End If
                            Exit Sub
                        End If
                    Next
                End If
                ' The grid is rebound and column 0 is configured on every new name, so header and
                ' width hold even after the DataSource has been cleared.
                table.Rows.Add(txtfile.Text)
                gv1.DataSource = table
                gv1.Columns(0).Name = "Filename"
                gv1.Columns(0).HeaderText = "Filename"
                gv1.Columns(0).DataPropertyName = "Filename"
                gv1.Columns(0).Width = 250
                txtfile.Text = ""
                ' The count shown is one less than the grid's row count rather than
                ' table.Rows.Count.
                txtfilecount.Text = gv1.Rows.Count - 1
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , "ErrMsg")
        End Try
    End Sub

    ''' <summary>
    ''' Nothing changes when the grid has no rows. The replacement column is named in lowercase,
    ''' which Item lookups still match because DataTable column names are case-insensitive, but an
    ''' export then uses "filename" as its header.
    ''' </summary>
    Private Sub btnrefresh_Click(sender As Object, e As EventArgs) Handles btnrefresh.Click
        If gv1.Rows.Count > 0 Then
            table = New DataTable
            table.Columns.Add("filename")
            txtfilecount.Text = ""
            gv1.DataSource = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Save is enabled only when the box is ticked and at least one name exists. Ticking it with an
    ''' empty list leaves btnsave unchanged.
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
    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        ' Exports the current list to Dataexport.xlsx in the user's Documents folder.
        ExportToExcel(table, "Dataexport")
    End Sub
    ''' <summary>
    ''' Calls ReleaseComObject repeatedly until the reference count reaches zero. Any error is
    ''' swallowed, and setting o to Nothing clears only this local copy.
    ''' </summary>
    Private Sub ReleaseObject(o As Object)
        Try
            While System.Runtime.InteropServices.Marshal.ReleaseComObject(o) > 0
            End While
        Catch
        Finally
            o = Nothing
        End Try
    End Sub 'ReleaseObject

    Private Sub ExportToExcel(dtTemp As DataTable, filepath As String)
        ' The check and the save use the name Excel gives a bare name: Documents, default extension.
        filepath = System.IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), filepath & ".xlsx")
        ' The prompt defaults to No, and declining returns before Excel is started.
        If System.IO.File.Exists(filepath) Then
            If MessageBox.Show("Do you want to replace from the existing file?", "Export to Excel", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                System.IO.File.Delete(filepath)
            Else
                Exit Sub
            End If
        End If
        Dim ExcelApp As Microsoft.Office.Interop.Excel.Application
        Dim xlWorkBook As Microsoft.Office.Interop.Excel.Workbook
        Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet

        Dim excelGuid As New Guid("00024500-0000-0000-C000-000000000046")
        ' Excel is created through COM from its registered class id.
        ExcelApp = Activator.CreateInstance(Type.GetTypeFromCLSID(excelGuid))
        xlWorkBook = ExcelApp.Workbooks.Add(Reflection.Missing.Value)
        xlWorkSheet = xlWorkBook.ActiveSheet

        Dim iColumn As Integer = 0
        Dim iRow As Integer = 0
        Try
            With dtTemp
                ' Column names fill row 1, and data starts in row 2 because Cells is 1-based. For
                ' example, three names are written to rows 2 to 4 of column 1.
                For Each dc As DataColumn In .Columns
                    iColumn += 1
                    xlWorkSheet.Cells(1, iColumn) = dc.ColumnName
                Next
                For Each dr As DataRow In .Rows
                    iRow += 1
                    iColumn = 0
                    For Each dc As DataColumn In .Columns
                        iColumn += 1
                        xlWorkSheet.Cells(iRow + 1, iColumn) = dr.Item(dc.ColumnName)
                    Next
                Next
            End With
            xlWorkSheet.Columns.AutoFit()
            xlWorkBook.SaveAs(filepath)
        Finally
            ' The sheet, workbook and application are released in that order, with the workbook
            ' closed unsaved and Excel quit between releases. If an exception occurs, the success
            ' message is skipped and the error reaches btnExport_Click.
            ReleaseObject(xlWorkSheet)
            xlWorkBook.Close(False)
            ReleaseObject(xlWorkBook)
            ExcelApp.Quit()
            ReleaseObject(ExcelApp)
            GC.Collect()
        End Try
        MessageBox.Show("File Export Successfully to the Documents(My Documents) Folder!")

    End Sub

    Private Sub txtbatch_KeyDown(sender As Object, e As KeyEventArgs) Handles txtbatch.KeyDown
        ' A new batch, or a Yes to the existing-batch prompt, fills ddlloc and moves focus to
        ' txtfile. A No leaves focus on txtbatch.
        If e.KeyCode = Keys.Enter Then
            If txtbatch.Text.Trim <> "" Then
                strsql = ""
                strsql = "select * from FileCapture_Traffic where Batchname=@batchname order by id desc "
                setconnection()
                command = New SqlCommand(strsql, connection)
                command.Parameters.AddWithValue("@batchname", txtbatch.Text)
                adp.SelectCommand = command
                Dim dt_check_batch As New DataTable
                adp.Fill(dt_check_batch)
                If dt_check_batch.Rows.Count > 0 Then
                    Dim result_batch As Integer
                    result_batch = MsgBox("The Batch Name " + dt_check_batch.Rows(0).Item("Batchname") + " already exisitng, Do you want to continue? ", vbYesNo, "ErrMsg")
                    If result_batch = vbYes Then
                        fillcombo()
                        txtfile.Focus()
                    Else
                        Exit Sub
                    End If
                Else
                    fillcombo()
                    txtfile.Focus()
                End If
            End If
        End If
    End Sub

    Private Sub txtbatch_TextChanged(sender As Object, e As EventArgs) Handles txtbatch.TextChanged

    End Sub

    Private Sub GroupBox1_Enter(sender As Object, e As EventArgs) Handles GroupBox1.Enter

    End Sub

    Private Sub txtfile_TextChanged(sender As Object, e As EventArgs) Handles txtfile.TextChanged

    End Sub
End Class
