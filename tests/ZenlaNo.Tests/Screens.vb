<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs each test on a thread of its own, where My.Forms gives a new main window, against the SQL
''' Server stand-in with a new database, and answers the message boxes that the screens show,
''' keeping their texts.
''' </summary>
Friend Module Screens
    Public Messages As New List(Of String)
    Private ReadOnly answers As New Queue(Of DialogResult)

    Sub Run(body As Action)
        Dim file As String = IO.Path.Combine(IO.Path.GetTempPath(), "ZenlaNo-" & Guid.NewGuid().ToString("N") & ".db")
        Dim server As New Global.SqlServer.Server(0, file, IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "File_Tracking.sql"))
        con = "Data Source=127.0.0.1," & server.Port & ";Initial Catalog=File_Tracking;User ID=test;Password=test;Pooling=false"
        Dim failure As Exception = Nothing
        Dim thread As New Threading.Thread(
            Sub()
                Messages.Clear()
                answers.Clear()
                Dim timer As New Timer With {.Interval = 50}
                AddHandler timer.Tick, AddressOf AnswerMessageBoxes
                timer.Start()
                Try
                    body()
                Catch ex As Exception
                    failure = ex
                Finally
                    timer.Dispose()
                    For Each open As Form In Application.OpenForms.Cast(Of Form).ToList()
                        open.Dispose()
                    Next
                End Try
            End Sub)
        thread.SetApartmentState(Threading.ApartmentState.STA)
        thread.Start()
        thread.Join()
        If failure IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
    End Sub

    ''' <summary>Answers for the next message boxes, in order; a box with none left gets OK.</summary>
    Sub Answer(ParamArray results() As DialogResult)
        For Each result In results
            answers.Enqueue(result)
        Next
    End Sub

    Private Sub AnswerMessageBoxes(sender As Object, e As EventArgs)
        For Each box As Form In Application.OpenForms.Cast(Of Form).ToList()
            If box.GetType().Name <> "MessageBoxForm" OrElse box.DialogResult <> DialogResult.None Then Continue For
            Dim text = box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Messages.Add(CStr(text.GetValue(box)))
            box.DialogResult = If(answers.Count > 0, answers.Dequeue(), DialogResult.OK)
        Next
    End Sub

    ''' <summary>Opens the main window as the start does and clicks the named menu item.</summary>
    Function Open(Of T As Form)(menuText As String) As T
        Dim main = Global.ZenlaNo.My.MyProject.Forms.MDIParent1
        main.Show()
        main.MenuStrip1.Items.Cast(Of ToolStripItem).Single(Function(item) item.Text = menuText).PerformClick()
        Return main.MdiChildren.OfType(Of T).Single()
    End Function

    ''' <summary>Presses a key in a control, as the keyboard does.</summary>
    Sub Press(control As Control, key As Keys)
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {New KeyEventArgs(key)})
    End Sub

    Sub Type(control As Control, text As String)
        control.Text = text
        Press(control, Keys.Enter)
    End Sub

    ''' <summary>The program's connections to the SQL Server stand-in that are still open.</summary>
    Function OpenConnections() As Integer
        Dim port = CInt(New SqlConnectionStringBuilder(con).DataSource.Split(","c)(1))
        Return Net.NetworkInformation.IPGlobalProperties.GetIPGlobalProperties().GetActiveTcpConnections().Count(Function(c) c.RemoteEndPoint.Port = port AndAlso c.State = Net.NetworkInformation.TcpState.Established)
    End Function

    ''' <summary>The grid's rows without the new-row placeholder, as text of the named columns.</summary>
    Function Shown(grid As DataGridView, ParamArray columns() As String) As String()
        Return grid.Rows.Cast(Of DataGridViewRow).Where(Function(row) Not row.IsNewRow).Select(Function(row) String.Join("/", columns.Select(Function(c) row.Cells(c).Value))).ToArray()
    End Function
End Module

''' <summary>Statements and queries of the tests' own, each value a parameter @p0, @p1, ...</summary>
Friend Module Database
    Sub Execute(sql As String, ParamArray values() As Object)
        Query(sql, values)
    End Sub

    Function Query(sql As String, ParamArray values() As Object) As DataTable
        Using connection As New SqlConnection(con)
            Dim command As New SqlCommand(sql, connection)
            For i = 0 To values.Length - 1
                command.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Dim table As New DataTable
            Call New SqlDataAdapter(command).Fill(table)
            Return table
        End Using
    End Function
End Module
