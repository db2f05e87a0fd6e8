''' <summary>
''' Relocates a batch of captured files. Pressing Enter in the batch-name box loads the batch's
''' files into gv1 and its missing files into gv2, and fills the file count and the first and last
''' range boxes. Button1 then rereads the batch's status-1 rows from Filecapture in id order and
''' checks the entered first name, last name and box count against them. It then marks those rows
''' status 5 with the relocating user, time and comments. Both paths share the strsql, Command,
''' connection and adp variables, opening through setconnection and closing after each query.
''' </summary>
Public Class Filein_DataEntry

    Private Sub Filein_DataEntry_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CenterInParent(Me)
    End Sub

    Public Sub CenterInParent(ByRef frm As Object)
        ' Calls are late-bound through Object, so frm must have a Parent; the offset is half the
        ' spare space, clamped at 0. For a parent 800 wide and a form 300 wide, Left is
        ' (800-300)/2 = 250, while a 1000-wide form gives -100, which Higher raises to 0.
        frm.Left = Higher((frm.Parent.ClientSize.Width - frm.Width) / 2, 0)
        frm.Top = Higher((frm.Parent.ClientSize.Height - frm.Height) / 2, 0)
    End Sub

    Public Function Higher(ByRef x As Object, ByRef y As Object) As Object
        ' IIf evaluates both arguments and the comparison is late-bound; on a tie y is returned,
        ' which for the centring calls is the same value anyway.
        Return IIf(x > y, x, y)
    End Function

    Private Sub gv1_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles gv1.CellContentClick

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Try

            ' Checks run in this order and stop at the first failure, so each click shows at most
            ' one message.
            If txtbatchname.Text.Trim = "" Then
                txtbatchname.Focus()
                MsgBox("Enter the Batch Name", , "ErrMsg")
                Exit Sub
            End If

            If txtfirst.Text.Trim = "" Then
                MsgBox("Enter the Start Range", , "ErrMsg")
                txtfirst.Focus()
                Exit Sub
            End If

            If txtlast.Text.Trim = "" Then
                MsgBox("Enter the End Range", , "ErrMsg")
                txtlast.Focus()
                Exit Sub
            End If

            If txtnooffilesinbox.Text.Trim = "" Then
                MsgBox("Enter the Number of Files in the Box", , "ErrMsg")
                txtnooffilesinbox.Focus()
                Exit Sub
            End If

            ' The KeyPress handler below filters typed keys but not pasted text, so this check
            ' still guards the CInt conversion further down.
            If IsNumeric(txtnooffilesinbox.Text) = False Then
                MsgBox("Enter Numeric Values for No of Files", , "ErrMsg")
                txtnooffilesinbox.Focus()
                Exit Sub
            End If

            strsql = ""
            ' Only status-1 rows are read, ordered by id, so row 0 and the last row are the first
            ' and last files the checks below compare against.
            strsql = "select * from Filecapture where Batchname=@batchname and status=1 order by id "
            setconnection()
            Command = New SqlClient.SqlCommand(strsql, connection)
            Command.Parameters.AddWithValue("@batchname", txtbatchname.Text)
            adp.SelectCommand = Command
            Dim dt As New DataTable
            adp.Fill(dt)
            If connection.State = ConnectionState.Open Then connection.Close()

            ' A batch that exists but has no status-1 rows, such as one already marked 5, also
            ' falls to the Else branch and is reported as not available.
            If dt.Rows.Count > 0 Then
                If dt.Rows(0).Item("Filename") <> txtfirst.Text.Trim Then
                    MsgBox("First File Name Not Matching.", , "ErrMsg")
                    Exit Sub
                End If

                If dt.Rows(dt.Rows.Count - 1).Item("Filename") <> txtlast.Text.Trim Then
                    MsgBox("Last Name Not Matching.", , "ErrMsg")
                    Exit Sub
                End If

                Dim IsFinished As Integer = vbYes
                ' IsFinished starts at vbYes, so a matching count updates without a prompt; with
                ' 40 rows and 38 entered, the user is asked, and answering No leaves every row
                ' unchanged.
                If dt.Rows.Count <> CInt(txtnooffilesinbox.Text.Trim) Then
                    IsFinished = MsgBox("File Count Not Matching.Do you want to continue with the Relocation?", vbYesNo, "ErrMsg")
                End If
                If IsFinished = vbYes Then
                    ' Only the status-1 rows checked above are marked; a file that is out keeps its
                    ' status.
                    strsql = "update  FileCapture set status='5', Relocatedon=getdate(),relocatedby=@relocatedby,Relocationcomments=@comments where Batchname=@batchname and status=1"
                    ' The select's connection was closed after Fill, so the update opens its own;
                    ' Relocatedon takes the database server's clock through getdate().
                    setconnection()
                    Command = New SqlClient.SqlCommand(strsql, connection)
                    Command.Parameters.AddWithValue("@relocatedby", CStr(userid))
                    Command.Parameters.AddWithValue("@comments", txtcomments.Text)
                    Command.Parameters.AddWithValue("@batchname", txtbatchname.Text)
                    Command.ExecuteNonQuery()
                    If connection.State = ConnectionState.Open Then connection.Close()
                End If
            Else
                MsgBox("Batch Number Not Available.", , "ErrMsg")
                Exit Sub
            End If


        Catch ex As Exception
            ' Any failure in the queries or conversions is shown as its message, and the method
            ' ends without retrying.
            MsgBox(ex.Message, , "ErrMsg")
        End Try
    End Sub

    Private Sub txtbatchname_KeyDown(sender As Object, e As KeyEventArgs) Handles txtbatchname.KeyDown
        Try

            ' Only Enter triggers the lookup, so typing a new batch name alone leaves the grids
            ' and boxes showing the previous batch.
            If e.KeyCode = Keys.Enter Then
                ' The view is read for every status, unlike Button1's status-1 query, so
                ' txtnooffiles can count more rows than the button later checks.
                strsql = "select Filename,Locationname,Status,File_startrange,File_endrange from File_SearchView where Batchname=@batchname order by id"
                setconnection()
                Command = New SqlClient.SqlCommand(strsql, connection)
                Command.Parameters.AddWithValue("@batchname", txtbatchname.Text)
                adp.SelectCommand = Command
                Dim dt As New DataTable
                adp.Fill(dt)
                If connection.State = ConnectionState.Open Then connection.Close()
                ' Clearing the columns and the bindings first stops the previous batch's rows and
                ' missing files staying visible when the new batch returns none.
                gv1.Columns.Clear()
                gv1.Rows.Clear()
                gv1.DataSource = Nothing
                gv2.DataSource = Nothing
                If dt.Rows.Count > 0 Then
                    gv1.AutoGenerateColumns = False
                    gv1.ColumnCount = 3
                    gv1.Columns(0).Name = "Filename"
                    gv1.Columns(0).HeaderText = "Filename"
                    gv1.Columns(0).DataPropertyName = "Filename"
                    gv1.Columns(0).Width = 150

                    gv1.Columns(1).HeaderText = "Location Name"
                    gv1.Columns(1).Name = "Location Name"
                    gv1.Columns(1).DataPropertyName = "LocationName"
                    gv1.Columns(1).Width = 150

                    gv1.Columns(2).HeaderText = "Status"
                    gv1.Columns(2).Name = "Status"
                    gv1.Columns(2).DataPropertyName = "Status"
                    gv1.Columns(2).Width = 100

                    gv1.DataSource = dt
                    gv1.Refresh()
                    txtnooffiles.Text = dt.Rows.Count
                    ' Both range boxes take the first row's File_startrange and File_endrange,
                    ' which Button1 then matches against the Filename of the first and last
                    ' status-1 rows.
                    txtfirst.Text = dt.Rows(0).Item("File_startrange")
                    txtlast.Text = dt.Rows(0).Item("File_endrange")

                    ' Missing files are looked up only when the batch itself returned rows.
                    strsql = "select * from Missing_Files where Batchname=@batchname order by id"
                    setconnection()
                    Command = New SqlClient.SqlCommand(strsql, connection)
                    Command.Parameters.AddWithValue("@batchname", txtbatchname.Text)
                    adp.SelectCommand = Command
                    Dim dt2 As New DataTable
                    adp.Fill(dt2)
                    If connection.State = ConnectionState.Open Then connection.Close()

                    ' gv2 is rebound only when missing files exist; otherwise it stays empty.
                    If dt2.Rows.Count > 0 Then
                        gv2.AutoGenerateColumns = False
                        gv2.ColumnCount = 2
                        gv2.Columns(0).Name = "Filename"
                        gv2.Columns(0).HeaderText = "Filename"
                        gv2.Columns(0).DataPropertyName = "Filename"
                        gv2.Columns(0).Width = 150

                        gv2.Columns(1).HeaderText = "Location Name"
                        gv2.Columns(1).Name = "Location Name"
                        gv2.Columns(1).DataPropertyName = "LocationName"
                        gv2.Columns(1).Width = 150

                        gv2.DataSource = dt2
                        gv2.Refresh()
                    End If

                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , "ErrMsg")
        End Try
    End Sub

    Private Sub txtbatchname_Leave(sender As Object, e As EventArgs) Handles txtbatchname.Leave

    End Sub

    Private Sub txtnooffilesinbox_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtnooffilesinbox.KeyPress
        ' Only Backspace and the digits 0 to 9 get through; any other typed key is dropped.
        If Asc(e.KeyChar) <> Keys.Back Then
            ' This works because the Keys values for D0 to D9 and Back equal the character codes
            ' of '0' to '9' and Backspace (48 to 57 and 8).
            If Asc(e.KeyChar) < Keys.D0 Or Asc(e.KeyChar) > Keys.D9 Then
                e.Handled = True
            End If
        End If

    End Sub

    Private Sub txtbatchname_TextChanged(sender As Object, e As EventArgs) Handles txtbatchname.TextChanged

    End Sub
End Class
