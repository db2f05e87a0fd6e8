' A search form that centres itself in its parent's client area when it loads. On Submit it builds
' a query against file_searchview, adding a filter for each of the box, file name and location
' boxes that has a value. It shows the matching rows in a four-column grid. The query text,
' command, connection and adapter are the shared fields from GeneralModule, so setconnection must
' run before the command is built on the connection it opens.
Imports system.Data
Imports System.Data.SqlClient
Public Class FileSearch
    ''' <summary>
    ''' Centres the form from the parent's client size, clamping each offset at zero so an oversized
    ''' form stays pinned to the top or left edge; e.g. parent width 400 and form width 500 gives
    ''' (400-500)/2 = -50, which becomes 0. frm.Parent must already be set.
    ''' </summary>
    Sub CenterInParent(ByRef frm)
        frm.Left = Higher((frm.Parent.ClientSize.Width - frm.Width) / 2, 0)
        frm.Top = Higher((frm.Parent.ClientSize.Height - frm.Height) / 2, 0)
    End Sub

    ''' <summary>
    ''' Returns the larger argument, and y when both are equal.
    ''' </summary>
    Function Higher(ByRef x, ByRef y)
        Higher = IIf(x > y, x, y)
    End Function

    Private Sub FileSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CenterInParent(Me)
        
    End Sub

    Private Sub Submit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Submit.Click
        Try
            Dim dtt As DataTable
            ' The base condition skips empty filenames and lets every optional filter below be
            ' appended with " and".
            strsql = "select * from file_searchview where filename<>''"
            If txtboxname.Text.Trim <> "" Then
                strsql = strsql & " and batchname=@batchname"
            End If
            If txtfilename.Text.Trim <> "" Then
                strsql = strsql & " and  filename=@filename"
            End If
            ' Unlike the other two boxes, this one is not trimmed, so a location of only spaces
            ' still adds this filter.
            If txtlocation.Text <> "" Then
                strsql = strsql & " and  locationname=@locationname"
            End If

            setconnection()
            command = New SqlCommand(strsql, connection)
            ' Parameters are added under the same tests as the clauses above, so each placeholder
            ' in strsql gets exactly one value.
            If txtboxname.Text.Trim <> "" Then
                command.Parameters.AddWithValue("@batchname", txtboxname.Text)
            End If
            If txtfilename.Text.Trim <> "" Then
                command.Parameters.AddWithValue("@filename", txtfilename.Text)
            End If
            If txtlocation.Text <> "" Then
                command.Parameters.AddWithValue("@locationname", txtlocation.Text)
            End If
            adp.SelectCommand = command
            dtt = New DataTable
            adp.Fill(dtt)
            ' Unbinding, then clearing the rows and columns, resets the grid so an empty result
            ' leaves it blank.
            gv1.DataSource = Nothing
            gv1.Rows.Clear()
            gv1.Columns.Clear()
            If dtt.Rows.Count > 0 Then
                ' Columns are defined by hand and bound through DataPropertyName, so only these
                ' four view columns are shown.
                gv1.AutoGenerateColumns = False
                gv1.ColumnCount = 4
                gv1.Columns(0).Name = "Filename"
                gv1.Columns(0).HeaderText = "Filename"
                gv1.Columns(0).DataPropertyName = "Filename"
                gv1.Columns(0).Width = 180
                gv1.Columns(1).HeaderText = "Location Name"
                gv1.Columns(1).Name = "Location Name"
                gv1.Columns(1).DataPropertyName = "LocationName"
                gv1.Columns(1).Width = 150

                gv1.Columns(2).HeaderText = "Box Name"
                gv1.Columns(2).Name = "Box Name"
                gv1.Columns(2).DataPropertyName = "Batchname"
                gv1.Columns(2).Width = 180

                gv1.Columns(3).HeaderText = "Status"
                gv1.Columns(3).Name = "Status"
                gv1.Columns(3).DataPropertyName = "Status"
                gv1.Columns(3).Width = 100


                gv1.DataSource = dtt
                gv1.Refresh()

            Else
                MsgBox("The given details are not available", , "ErrMsg")
                Exit Sub
            End If
        Catch ex As Exception
            MsgBox(ex.Message, , "ErrMsg")
        End Try
    End Sub
End Class
