' Searches the Missing_Files table for rows whose flag is still null, optionally narrowed by the
' batch, location and filename text boxes, and shows them in a grid, exports them to Excel, or
' moves one of them into FileCapture. Each button handler rebuilds the same filter query on its
' own and reuses the shared strsql, connection, command and adp objects. The move handler needs
' the filter to match exactly one row and an existing FileCapture row for that box and location.
' It then sets the row's flag to 'Y', so that row drops out of all three queries.
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports System.IO
Public Class Missing_List

    ''' <summary>
    ''' Centers the form in its Parent's client area, clamping each offset at 0; a 1000-wide form in
    ''' an 800-wide parent gives (800-1000)/2 = -100, which Higher turns into 0. The form must have
    ''' a Parent for ClientSize to be read.
    ''' </summary>
    Public Sub CenterInParent(ByRef frm)
        frm.Left = Higher((frm.Parent.ClientSize.Width - frm.Width) / 2, 0)
        frm.Top = Higher((frm.Parent.ClientSize.Height - frm.Height) / 2, 0)
    End Sub

    ''' <summary>
    ''' IIf evaluates both arguments and returns y when they are equal.
    ''' </summary>
    Public Function Higher(ByRef x, ByRef y)
        Return IIf(x > y, x, y)
    End Function

    Private Sub btn_Search_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Search.Click
        Try


            strsql = ""
            ' A null flag marks a file not yet moved, and each filter clause is appended only when
            ' its text box is not blank.
            strsql = "select filename,batchname,locationname from Missing_Files where flag is null "
            If txtbatch.Text.Trim <> "" Then
                strsql = strsql & " and batchname=@batchname"
            End If
            If txtlocation.Text.Trim <> "" Then
                strsql = strsql & " and locationname=@locationname"
            End If
            If txtfilename.Text.Trim <> "" Then
                strsql = strsql & " and filename=@filename"
            End If

            setconnection()

            command = New SqlClient.SqlCommand(strsql, connection)
            ' All three parameters are added even when their clause was not appended, and SQL
            ' Server ignores the unused ones. The values are the untrimmed text, so spaces around
            ' the input become part of the match.
            command.Parameters.AddWithValue("@batchname", txtbatch.Text)
            command.Parameters.AddWithValue("@locationname", txtlocation.Text)
            command.Parameters.AddWithValue("@filename", txtfilename.Text)
            adp.SelectCommand = command
            Dim dt As New DataTable
            adp.Fill(dt)

            ' The grid is unbound first because Rows.Clear is not allowed on a data-bound
            ' DataGridView.
            gv1.DataSource = Nothing
            gv1.Rows.Clear()
            gv1.Columns.Clear()
            If dt.Rows.Count > 0 Then
                ' With auto-generation off, only these three columns appear, each bound to a
                ' result column through DataPropertyName.
                gv1.AutoGenerateColumns = False
                gv1.ColumnCount = 3
                gv1.Columns(0).Name = "Filename"
                gv1.Columns(0).HeaderText = "Filename"
                gv1.Columns(0).DataPropertyName = "Filename"
                gv1.Columns(0).Width = 180


                gv1.Columns(1).Name = "Box Name"
                gv1.Columns(1).HeaderText = "Box Name"
                gv1.Columns(1).DataPropertyName = "batchname"
                gv1.Columns(1).Width = 180


                gv1.Columns(2).HeaderText = "Location Name"
                gv1.Columns(2).Name = "Location Name"
                gv1.Columns(2).DataPropertyName = "LocationName"
                gv1.Columns(2).Width = 180


                gv1.DataSource = dt
                gv1.Refresh()
            Else
                ' An empty result leaves the grid cleared.
                MsgBox("No missing files available for the given criteria", MsgBoxStyle.OkCancel, "ErrMsg")
            End If
        Catch ex As Exception
            MsgBox(ex.Message(), MsgBoxStyle.OkCancel, "ErrMsg")
        End Try
    End Sub

    Private Sub Missing_List_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CenterInParent(Me)

    End Sub

    Private Sub btnexport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnexport.Click
        ' Only a non-empty grid is checked; the query is then run again with the current text
        ' boxes, so the export reflects the database now, which can differ from the grid if the
        ' boxes were edited after the search.
        If gv1.Rows.Count > 0 Then

            strsql = ""
            strsql = "select filename,batchname,locationname from Missing_Files where flag is null "
            If txtbatch.Text.Trim <> "" Then
                strsql = strsql & " and batchname=@batchname"
            End If
            If txtlocation.Text.Trim <> "" Then
                strsql = strsql & " and locationname=@locationname"
            End If
            If txtfilename.Text.Trim <> "" Then
                strsql = strsql & " and filename=@filename"
            End If

            setconnection()

            command = New SqlClient.SqlCommand(strsql, connection)
            command.Parameters.AddWithValue("@batchname", txtbatch.Text)
            command.Parameters.AddWithValue("@locationname", txtlocation.Text)
            command.Parameters.AddWithValue("@filename", txtfilename.Text)
            adp.SelectCommand = command
            Dim dt As New DataTable
            adp.Fill(dt)


            ' The bare name is turned into a path under Documents with an .xlsx extension inside
            ' ExportToExcel.
            ExportToExcel(dt, "Dataexport")

        Else
            MsgBox("No records found to Export", MsgBoxStyle.OkCancel, "ErrMsg")
        End If

    End Sub
    Private Sub ReleaseObject(ByVal o As Object)
        Try
            ' ReleaseComObject returns the remaining reference count, so looping until 0 drops
            ' every reference the wrapper holds; any exception is swallowed. Setting o to Nothing
            ' clears only this ByVal copy.
            While System.Runtime.InteropServices.Marshal.ReleaseComObject(o) > 0
            End While
        Catch
        Finally
            o = Nothing
        End Try
    End Sub
    Private Sub ExportToExcel(ByVal dtTemp As System.Data.DataTable, ByVal filepath As String)

        ' The check and the save use the name Excel gives a bare name: Documents, default extension.
        filepath = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), filepath & ".xlsx")
        ' Deleting the old file first means SaveAs does not meet an existing file; No is the
        ' default answer and leaves the file untouched with no export.
        If File.Exists(filepath) = True Then
            Dim result As DialogResult = MessageBox.Show("Do you want to replace from the existing file?", "Export to Excel", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
            If result = DialogResult.Yes Then
                File.Delete(filepath)
            Else
                Exit Sub
            End If
        End If

        Dim app As Excel.Application
        ' Each export starts its own Excel instance, which is shut down in the Finally block.
        app = New Excel.Application
        Dim book As Excel.Workbook = app.Workbooks.Add
        Dim sheet As Excel.Worksheet = book.ActiveSheet

        Dim dtColumns As DataColumn
        Dim dtRows As DataRow
        Dim Col As Integer = 0
        Dim Row As Integer = 0
        Try
            With dtTemp
                For Each dtColumns In .Columns
                    ' Excel cells are 1-based, with headers in row 1; data row n goes to sheet row
                    ' n+1, so 2 rows of 3 columns fill A1:C3.
                    Col += 1
                    sheet.Cells(1, Col) = dtColumns.ColumnName
                Next
                For Each dtRows In .Rows
                    Row += 1
                    Col = 0


                    For Each dtColumns In .Columns
                        Col += 1
                        ' Each value is written through a separate COM call, so large tables
                        ' export slowly.
                        sheet.Cells(Row + 1, Col) = dtRows(dtColumns.ColumnName)
                    Next
                Next
            End With
            sheet.Columns.AutoFit()
            book.SaveAs(filepath)


        Finally
            ' Without a Catch, an exception still runs this cleanup, then propagates and skips the
            ' success message below.
            ReleaseObject(sheet)

            ' False closes without a save prompt, whether or not the save above got through.
            book.Close(False)
            ReleaseObject(book)

            app.Quit()
            ReleaseObject(app)

            ' Collecting lets leftover runtime wrappers of Excel objects be finalized, so the
            ' Excel process is not kept alive by them.
            GC.Collect()
        End Try


        MessageBox.Show("File Export Successfully to the Documents(My Documents) Folder!")

    End Sub

    Private Sub btnaddtoloc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnaddtoloc.Click
        Try


            ' The filename is required, so the filter below always includes the filename clause.
            If txtfilename.Text.Trim <> "" Then

                strsql = ""
                ' id is selected so the matched row can be flagged after the insert.
                strsql = "select filename,batchname,locationname,id from Missing_Files where flag is null "
                If txtbatch.Text.Trim <> "" Then
                    strsql = strsql & " and batchname=@batchname"
                End If
                If txtlocation.Text.Trim <> "" Then
                    strsql = strsql & " and locationname=@locationname"
                End If
                If txtfilename.Text.Trim <> "" Then
                    strsql = strsql & " and filename=@filename"
                End If

                setconnection()

                command = New SqlClient.SqlCommand(strsql, connection)
                command.Parameters.AddWithValue("@batchname", txtbatch.Text)
                command.Parameters.AddWithValue("@locationname", txtlocation.Text)
                command.Parameters.AddWithValue("@filename", txtfilename.Text)
                adp.SelectCommand = command
                Dim dt As New DataTable
                adp.Fill(dt)

                If dt.Rows.Count > 0 Then
                    ' Exactly one match is required; several matches are refused instead of
                    ' guessing which file to move.
                    If dt.Rows.Count = 1 Then

                        strsql = ""

                        ' The box and location come from the matched Missing_Files row, not from
                        ' the text boxes.
                        strsql = "select * from [FileCapture] where batchname=@batchname and locationname=@locationname"
                        command = New SqlClient.SqlCommand(strsql, connection)
                        command.Parameters.AddWithValue("@batchname", dt.Rows(0)("batchname"))
                        command.Parameters.AddWithValue("@locationname", dt.Rows(0)("locationname"))
                        adp.SelectCommand = command
                        Dim dt1 As New DataTable
                        adp.Fill(dt1)

                        If dt1.Rows.Count > 0 Then
                            ' The new row copies File_startrange and File_endrange from the first
                            ' existing FileCapture row for that box and location, with status '1'
                            ' and the server's current time.
                            strsql = "insert into Filecapture (Batchname,Filename,Locationname,createdon,createdby,status,File_startrange,File_endrange) values  (@batchname,@filename,@locationname,getdate(),@createdby,'1',@startrange,@endrange)"

                            command = New SqlClient.SqlCommand(strsql, connection)
                            command.Parameters.AddWithValue("@batchname", dt1.Rows(0)("batchname"))
                            command.Parameters.AddWithValue("@filename", txtfilename.Text)
                            command.Parameters.AddWithValue("@locationname", dt1.Rows(0)("locationname"))
                            command.Parameters.AddWithValue("@createdby", userid)
                            command.Parameters.AddWithValue("@startrange", dt1.Rows(0)("File_startrange"))
                            command.Parameters.AddWithValue("@endrange", dt1.Rows(0)("File_endrange"))
                            command.ExecuteNonQuery()

                            ' The insert and this update run as two separate commands in this
                            ' order.
                            strsql = "update Missing_Files set flag='Y' where id=@id"
                            command = New SqlClient.SqlCommand(strsql, connection)
                            command.Parameters.AddWithValue("@id", dt.Rows(0)("id"))
                            command.ExecuteNonQuery()

                            MsgBox("File Moved in to the respective location", MsgBoxStyle.OkOnly, "ErrMsg")

                        Else
                            MsgBox("Box details not found in the Filecapture ", MsgBoxStyle.OkOnly, "ErrMsg")
                            Exit Sub
                        End If

                    Else
                        MsgBox("More than 1 file available for the given criteria,kindly be more specific", MsgBoxStyle.OkOnly, "ErrMsg")
                        Exit Sub
                    End If


                Else
                    MsgBox("No missing files available for the given criteria", MsgBoxStyle.OkOnly, "ErrMsg")
                End If
            Else
                MsgBox("Enter the Filename to be Moved", MsgBoxStyle.OkOnly, "ErrMsg")
            End If
        Catch ex As Exception
            ' Errors from either query, the insert or the update are shown here.
            MsgBox(ex.Message(), MsgBoxStyle.OkCancel, "ErrMsg")
        End Try


    End Sub
End Class
