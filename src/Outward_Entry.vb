' Records a file being taken out against a location. On load, the form fills the location
' dropdown. Pressing Enter in the file name box copies that file's batch and location from
' filecapture. Saving checks the inputs, confirms the file exists in filecapture and refuses it if
' an open Outward_Entry row already exists. It then inserts the outward row and moves the file's
' filecapture status forward. Every query reuses the same strsql, command, adp and connection
' variables, so each step replaces the previous command.
Imports System.Data.SqlClient
Public Class Outward_Entry

    Private Sub Outward_Entry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        CenterInParent(Me)
        fillcombo()
    End Sub

    ''' <summary>
    ''' Centres the form by taking half the gap between the parent's client size and the form's
    ''' size, clamped at 0. For example, a 900 wide form in an 800 wide parent gives -50, so Left
    ''' becomes 0. Late binding on Object means the form must have a Parent.
    ''' </summary>
    Public Sub CenterInParent(ByRef frm As Object)
        frm.Left = Higher((frm.Parent.ClientSize.Width - frm.Width) / 2, 0)
        frm.Top = Higher((frm.Parent.ClientSize.Height - frm.Height) / 2, 0)
    End Sub

    ''' <summary>
    ''' IIf evaluates both arguments and returns y on a tie.
    ''' </summary>
    Public Function Higher(ByRef x, ByRef y)
        Return IIf(x > y, x, y)
    End Function
    Private Sub txtfilename_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtfilename.KeyPress

    End Sub

    Private Sub txtfilename_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtfilename.TextChanged

    End Sub
    ''' <summary>
    ''' Binds every locationmaster row, showing locationname. The save handler stores ddlloc.Text,
    ''' so the shown name is saved rather than the id. Always returns True.
    ''' </summary>
    Public Function fillcombo()
        strsql = ""
        strsql = "select * from locationmaster "
        setconnection()
        command = New SqlCommand(strsql, connection)
        adp.SelectCommand = command
        Dim dt = New DataTable
        adp.Fill(dt)
        ddlloc.DataSource = dt
        ddlloc.DisplayMember = "locationname"
        ddlloc.ValueMember = "id"
        Return True
    End Function
    Private Sub btnsave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnsave.Click
        Dim dt, dtfile, dtcheck As DataTable

        Dim cur_date As Date
        Try
            If ddlloc.Text = "" Then
                MsgBox("Enter the Location Name", , "ErrMsg") : ddlloc.Focus() : Exit Sub
            End If
            If txtfilename.Text = "" Then
                MsgBox("Enter the File Name", , "ErrMsg") : txtfilename.Focus() : Exit Sub
            End If


            If txtauthcontact.Text = "" Then
                MsgBox("Enter the Autorized Contact Name", , "ErrMsg") : txtauthcontact.Focus() : Exit Sub
            End If


            ' No setconnection call precedes this query. DataAdapter.Fill opens a closed
            ' connection itself and closes it again afterwards.
            strsql = "select * from filecapture where filename=@filename"
            command = New SqlCommand(strsql, connection)
            command.Parameters.AddWithValue("@filename", txtfilename.Text)
            adp.SelectCommand = command
            dtfile = New DataTable
            adp.Fill(dtfile)
            If connection.State = ConnectionState.Open Then connection.Close()
            ' The empty branch means the save goes on only when at least one filecapture row
            ' matches the name.
            If dtfile.Rows.Count > 0 Then
            Else
                MsgBox("The given file name is not available in the system", , "ErrMsg") : Exit Sub
            End If

            ' A row whose flag is null counts as still out. The batch filter is added only when a
            ' box name is given, so a blank box name checks every batch for that file name.
            strsql = "select * from [Outward_Entry]  where  filename=@filename and flag is null "
            If txtboxname.Text.Trim <> "" Then
                strsql = strsql & " and Batchno=@batchno"
            End If
            setconnection()
            command = New SqlCommand(strsql, connection)
            command.Parameters.AddWithValue("@filename", txtfilename.Text.Trim)
            If txtboxname.Text.Trim <> "" Then
                command.Parameters.AddWithValue("@batchno", txtboxname.Text)
            End If
            adp.SelectCommand = command
            dtcheck = New DataTable
            adp.Fill(dtcheck)
            ' Implicit conversion of the picker text to Date. Text that cannot be read as a date
            ' throws, and the Catch below reports it before anything is written.
            cur_date = dtreturn.Text
            If connection.State = ConnectionState.Open Then connection.Close()
            If dtcheck.Rows.Count > 0 Then
                MsgBox("The given file is already showning as Outward", , "ErrMsg") : Exit Sub
            End If
            strsql = "insert into Outward_Entry (Batchno,filename,requested_by,Auth_contact,Reason_,expected_returndt,Createdby,Createddt,location,Boxlocation) values (@batchno,@filename,@requestedby,@authcontact,@reason,@returndt,@createdby,getdate(),@location,@boxlocation)"
            setconnection()
            command = New SqlCommand(strsql, connection)
            command.Parameters.AddWithValue("@batchno", txtboxname.Text)
            command.Parameters.AddWithValue("@filename", txtfilename.Text)
            command.Parameters.AddWithValue("@requestedby", txtrequestedby.Text)
            command.Parameters.AddWithValue("@authcontact", txtauthcontact.Text)
            command.Parameters.AddWithValue("@reason", txtreason.Text)
            ' The return date is passed as a month/day/year string, not as a Date value.
            command.Parameters.AddWithValue("@returndt", cur_date.ToString("MM/dd/yyyy"))
            ' Concatenating with an empty string turns a Nothing userid into an empty string.
            command.Parameters.AddWithValue("@createdby", "" & userid)
            command.Parameters.AddWithValue("@location", ddlloc.Text)
            command.Parameters.AddWithValue("@boxlocation", txtboxlocation.Text)
            ' ExecuteNonQuery needs an open connection, which this relies on setconnection having
            ' provided.
            command.ExecuteNonQuery()
            MsgBox("Record Inserted Successfully!", , "ErrMsg")
            ' Reuses the connection left open after the insert, and closes it once the lookup is
            ' done.
            strsql = "select * from filecapture where batchname=@batchname and filename=@filename"
            command = New SqlCommand(strsql, connection)
            command.Parameters.AddWithValue("@batchname", txtboxname.Text)
            command.Parameters.AddWithValue("@filename", txtfilename.Text)
            adp.SelectCommand = command
            dt = New DataTable
            adp.Fill(dt)
            If connection.State = ConnectionState.Open Then connection.Close()
            If dt.Rows.Count > 0 Then

                ' Only the first matching row is examined. Status 5 becomes 6 and status 1 becomes
                ' 2, while any other status is left unchanged.
                If dt.Rows(0).Item("status") = "5" Then

                    strsql = "update filecapture set status='6' where id=@id"
                    setconnection()
                    command = New SqlCommand(strsql, connection)
                    command.Parameters.AddWithValue("@id", dt.Rows(0).Item("id"))
                    command.ExecuteNonQuery()
                    If connection.State = ConnectionState.Open Then connection.Close()
                ElseIf dt.Rows(0).Item("status") = "1" Then

                    strsql = "update filecapture set status='2' where id=@id"
                    setconnection()
                    command = New SqlCommand(strsql, connection)
                    command.Parameters.AddWithValue("@id", dt.Rows(0).Item("id"))
                    command.ExecuteNonQuery()
                    If connection.State = ConnectionState.Open Then connection.Close()
                End If
            End If
            ' The fields are cleared only after a successful save. The location dropdown and the
            ' return date keep their values for the next entry.
            txtboxname.Text = ""
            txtboxlocation.Text = ""
            txtfilename.Text = ""
            txtreason.Text = ""
            txtrequestedby.Text = ""
            txtauthcontact.Text = ""

        Catch ex As Exception
            ' A failure after the insert has run still leaves the inserted row in place.
            MsgBox(ex.Message, , "ErrMsg")
        End Try
    End Sub

    ''' <summary>
    ''' On Enter, the first filecapture match fills the box name with batchname and the box location
    ''' with locationname.
    ''' </summary>
    Private Sub txtfilename_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtfilename.KeyDown
        Dim dt As DataTable
        If e.KeyCode = Keys.Enter Then
            If txtfilename.Text <> "" Then
                strsql = "select batchname,locationname from filecapture where filename=@filename"
                command = New SqlCommand(strsql, connection)
                command.Parameters.AddWithValue("@filename", txtfilename.Text)
                adp.SelectCommand = command
                dt = New DataTable
                adp.Fill(dt)
                If connection.State = ConnectionState.Open Then connection.Close()
                If dt.Rows.Count > 0 Then
                    txtboxname.Text = dt.Rows(0).Item(0)
                    txtboxlocation.Text = dt.Rows(0).Item(1)
                Else
                    MsgBox("No such file name available in the system", , "ErrMsg")
                End If
            End If
        End If

    End Sub


End Class
