''' <summary>
''' Starts the application as its startup does and checks that the main form is the MDIParent1
''' default instance, then opens each menu screen twice. The first click must add a visible child of
''' the expected type, centered across the MDI client area. The second click, made after activating
''' another child, must bring the same child forward instead of adding a new one.
''' </summary>
Public Class StartTests
    <Fact>
    Sub MenuOpensEachScreenOnceInTheMainWindow()
        Run(Sub()
                Dim start As New Global.ZenlaNo.My.MyApplication
                Dim hidden = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                start.GetType().GetMethod("OnCreateMainForm", hidden).Invoke(start, Nothing)
                Dim main = Global.ZenlaNo.My.MyProject.Forms.MDIParent1
                Assert.Same(main, start.GetType().GetProperty("MainForm", hidden).GetValue(start))
                main.Show()
                Dim screens = {"Data Capture", "Traffic File Entry", "File Search", "Outward Entry", "Inward Entry", "Missing List", "File Relocation"}
                Dim types = {GetType(Datacapture), GetType(filetype), GetType(FileSearch), GetType(Outward_Entry), GetType(InwardEntry), GetType(Missing_List), GetType(Filein_DataEntry)}
                For i = 0 To screens.Length - 1
                    Dim text = screens(i)
                    Dim item = main.MenuStrip1.Items.Cast(Of ToolStripItem).Single(Function(menu) menu.Text = text)
                    item.PerformClick()
                    Dim child = main.MdiChildren.Last()
                    Assert.IsType(types(i), child)
                    Assert.True(child.Visible)
                    ' The parent of an MDI child is the MDI client area, so this is the centred
                    ' left position within it.
                    Assert.Equal((main.MdiChildren(0).Parent.ClientSize.Width - child.Width) \ 2, child.Left, 1)
                    main.MdiChildren(0).Activate()
                    item.PerformClick()
                    Assert.Equal(i + 1, main.MdiChildren.Length)
                    Assert.Same(child, main.ActiveMdiChild)
                Next
            End Sub)
    End Sub
End Class
