' Shared data-access state used by the forms, plus helpers that open a connection and show MDI
' child forms. setconnection reads the "File_Tracking" connection string once, caches it in con,
' and opens a fresh connection into the shared connection field on every call. Show_Form keeps at
' most one child of each form name open under MDIParent1.
Imports System.Data.SqlClient

Module GeneralModule
    Public command As SqlCommand
    Public strsql As String
    Public userid As Integer
    Public sqlAdap As SqlDataAdapter = New SqlDataAdapter
    Public adp As SqlDataAdapter = New SqlDataAdapter
    Public adapter As SqlDataAdapter = New SqlDataAdapter
    Public ds As New DataSet
    Public con As String 'conn
    Public connection As SqlConnection 'connection

    ''' <summary>
    ''' Returns False after showing the error when reading the setting or opening the connection
    ''' fails.
    ''' </summary>
    Function setconnection() As Boolean
        Try
            If con = String.Empty Then
                con = Configuration.ConfigurationManager.ConnectionStrings("File_Tracking").ConnectionString
            End If
            connection = New SqlConnection(con)
            connection.Open()
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, , "ErrMsg")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Children are matched by Name; on a match the passed-in form is disposed and the existing
    ''' child is brought forward instead.
    ''' </summary>
    Sub Show_Form(ByVal fForm As Form)
        For Each fChildForm As Form In My.Forms.MDIParent1.MdiChildren
            If fChildForm.Name = fForm.Name Then
                fForm.Dispose()
                fForm = Nothing
                fChildForm.Show()
                fChildForm.Visible = True
                fChildForm.Focus()
                fChildForm.Activate()
                Exit Sub
            End If
        Next fChildForm

        With fForm
            .MdiParent = My.Forms.MDIParent1
            .Show()
            My.Forms.MDIParent1.Refresh()
            My.Forms.MDIParent1.MenuStrip1.Visible = True
            .Refresh()

        End With
    End Sub
End Module
