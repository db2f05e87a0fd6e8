' Records the return of a file that was sent out. Pressing Enter in the filename box checks
' Outward_Entry for an open row and lists the file's batch and location from FileCapture in gv1.
' Submit then moves the FileCapture status (2 to 1, 6 to 5) and stamps the open Outward_Entry row
' with in_date and flag 'I'. Every query shares the strsql, command, connection and adp variables,
' which setconnection prepares before each statement and which are closed afterwards.
Imports System.Data.SqlClient
Public Class InwardEntry
    Private Sub Submit_Click(sender As System.Object, e As System.EventArgs) Handles Submit.Click
        Try
            ' A blank or all-space filename stops here, before any query runs.
            If (txtfilename.Text.Trim() = "") Then
                MsgBox("Enter the filename", MsgBoxStyle.OkOnly, "ErrMsg")
                txtfilename.Focus()
                Return
            End If
            Dim dt2 As DataTable
            ' Only rows with status 2 or 6 qualify, so a file in any other status goes to the Else
            ' branch and nothing is updated.
            strsql = "select * from filecapture where filename=@filename and status in (2,6)"
            setconnection()
            command = New SqlCommand(strsql, connection)
            command.Parameters.AddWithValue("@filename", txtfilename.Text.Trim)
            adp.SelectCommand = command
            dt2 = New DataTable
            adp.Fill(dt2)
            ' The connection is closed after each step so that the next setconnection call starts
            ' from a closed connection.
            If connection.State = ConnectionState.Open Then
                connection.Close()
            End If
            If dt2.Rows.Count > 0 Then
                ' Only the first matching row is read, so if several rows share the filename the
                ' others keep their status. For example, status 2 becomes 1 and status 6 becomes
                ' 5.
                If dt2.Rows(0)("status") = "2" Then
                    strsql = "update filecapture set status='1' where id=@id"
                    setconnection()
                    command = New SqlCommand(strsql, connection)
                    command.Parameters.AddWithValue("@id", dt2.Rows(0)("id"))
                    command.ExecuteNonQuery()
                    If connection.State = ConnectionState.Open Then
                        connection.Close()
                    End If
                ElseIf dt2.Rows(0)("status") = "6" Then
                    strsql = "update filecapture set status='5' where id=@id"
                    setconnection()
                    command = New SqlCommand(strsql, connection)
                    command.Parameters.AddWithValue("@id", dt2.Rows(0)("id"))
                    command.ExecuteNonQuery()
                    If connection.State = ConnectionState.Open Then
                        connection.Close()
                    End If
                End If

                '' updating Inward Entry
                Dim dt1 As DataTable
                ' A null flag marks an outward entry not yet returned. Setting flag to 'I' below
                ' takes that row out of this filter on later submits.
                strsql = "select * from [Outward_Entry]  where filename=@filename and flag is null "
                setconnection()
                command = New SqlCommand(strsql, connection)
                command.Parameters.AddWithValue("@filename", txtfilename.Text.Trim)
                adp.SelectCommand = command
                dt1 = New DataTable
                adp.Fill(dt1)
                If connection.State = ConnectionState.Open Then
                    connection.Close()
                End If
                ' If no open outward row exists, the FileCapture status has still been changed and
                ' the success message is still shown.
                If dt1.Rows.Count > 0 Then
                    strsql = "update Outward_Entry set in_date=getdate(),flag='I' where id=@id"
                    setconnection()
                    command = New SqlCommand(strsql, connection)
                    command.Parameters.AddWithValue("@id", dt1.Rows(0)("id"))
                    command.ExecuteNonQuery()
                End If

                If connection.State = ConnectionState.Open Then
                    connection.Close()
                End If
                ' The form is cleared so the next filename starts with an empty grid.
                txtfilename.Text = ""
                txtremarks.Text = ""
                gv1.DataSource = Nothing
                gv1.Rows.Clear()
                gv1.Columns.Clear()
                MsgBox("Inward Entry Updated", MsgBoxStyle.OkOnly, "ErrMsg")
            Else
                MsgBox("The Filename is not available in the Outward Entry", MsgBoxStyle.OkOnly, "ErrMsg")
            End If
        Catch ex As Exception
            ' The statements run without a transaction, so any update that ran before the error
            ' stays in place.
            connection.Close()
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "ErrMsg")
        End Try
    End Sub

    ''' <summary>
    ''' Centres the form in its parent's client area, clamped at 0 so a form larger than its parent
    ''' sits at the top-left corner. Parent width 800 and form width 300 give Left 250, while form
    ''' width 1000 gives -100, which becomes 0. Members are late-bound on Object, so frm.Parent must
    ''' be set.
    ''' </summary>
    Sub CenterInParent(ByRef frm As Object)

        frm.Left = Higher(((frm.Parent.ClientSize.Width - frm.Width) / 2), 0)
        frm.Top = Higher(((frm.Parent.ClientSize.Height - frm.Height) / 2), 0)

        ' OR you can use easily the .Location property (recommended)
    End Sub
    ''' <summary>
    ''' Returns the larger value; on a tie it returns y.
    ''' </summary>
    Function Higher(ByRef x, ByRef y)
        Return IIf(x > y, x, y)
    End Function

    Private Sub InwardEntry_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        CenterInParent(Me)
    End Sub

    Private Sub txtfilename_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles txtfilename.KeyDown
        ' Any exception in the lookup is caught and discarded without a message.
        Try

            ' Only the Enter key triggers the lookup, and a blank filename does nothing.
            If e.KeyCode = Keys.Enter Then
                If (txtfilename.Text.Trim() = "") Then
                    Return
                Else
                    Dim dt1 As DataTable
                    strsql = "select * from [Outward_Entry]  where filename=@filename and flag is null "
                    setconnection()
                    command = New SqlCommand(strsql, connection)
                    command.Parameters.AddWithValue("@filename", txtfilename.Text.Trim)
                    adp.SelectCommand = command
                    dt1 = New DataTable
                    adp.Fill(dt1)
                    ' The empty branch lets a match fall through to close the connection and call
                    ' fillcombo.
                    If dt1.Rows.Count > 0 Then

                    Else
                        If connection.State = ConnectionState.Open Then
                            connection.Close()
                        End If
                        MsgBox("The Filename is not available in the Outward Entry", MsgBoxStyle.OkOnly, "ErrMsg")
                        Return
                    End If

                    If connection.State = ConnectionState.Open Then
                        connection.Close()
                    End If
                    fillcombo()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtfilename_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtfilename.TextChanged

    End Sub
    ''' <summary>
    ''' Lists every FileCapture batch and location row for the filename, whatever its status.
    ''' Returns True when the filename is not blank and Nothing otherwise.
    ''' </summary>
    Function fillcombo()
        Dim dt As DataTable
        If txtfilename.Text.Trim() <> "" Then

            strsql = ""
            strsql = "select Batchname,Locationname from FileCapture where filename=@filename"

            setconnection()
            command = New SqlCommand(strsql, connection)
            command.Parameters.AddWithValue("@filename", txtfilename.Text)
            adp.SelectCommand = command
            dt = New DataTable
            adp.Fill(dt)
            If connection.State = ConnectionState.Open Then
                connection.Close()
            End If
            ' The grid's old binding, rows and columns are removed so that ColumnCount 2 builds a
            ' fresh pair of columns.
            gv1.DataSource = Nothing
            gv1.Rows.Clear()
            gv1.Columns.Clear()
            If dt.Rows.Count > 0 Then
                ' With auto-generation off, only the two columns defined here appear, bound
                ' through DataPropertyName to the query's Batchname and Locationname.
                gv1.AutoGenerateColumns = False
                gv1.ColumnCount = 2
                gv1.Columns(0).Name = "Batch Name"
                gv1.Columns(0).HeaderText = "Batch Name"
                gv1.Columns(0).DataPropertyName = "BatchName"
                gv1.Columns(0).Width = 200
                gv1.Columns(1).HeaderText = "Location Name"
                gv1.Columns(1).Name = "Location Name"
                gv1.Columns(1).DataPropertyName = "LocationName"
                gv1.Columns(1).Width = 200
                gv1.DataSource = dt
                gv1.Refresh()

            Else
                MsgBox("The Filename not Found", MsgBoxStyle.OkOnly, "ErrMsg")
            End If

            Return True
        Else
        End If

    End Function
End Class
