''' <summary>
''' Main window whose menu items each open a screen through Show_Form: data capture, traffic file
''' entry (the filetype form), file search, outward and inward entry, the missing list, and file
''' relocation (the Filein_DataEntry form).
''' </summary>
Public Class MDIParent1

    ''' <summary>
    ''' Each handler builds a new form instance on every click and passes it to Show_Form, so two
    ''' clicks construct two separate forms.
    ''' </summary>
    Private Sub DataCaptureToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DataCaptureToolStripMenuItem.Click
        Show_Form(New Datacapture)
    End Sub

    Private Sub TrafficFileEntryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles TrafficFileEntryToolStripMenuItem.Click
        Show_Form(New filetype)
    End Sub

    Private Sub FileSearchToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FileSearchToolStripMenuItem.Click
        Show_Form(New FileSearch)
    End Sub

    Private Sub OutwardEntryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OutwardEntryToolStripMenuItem.Click
        Show_Form(New Outward_Entry)
    End Sub

    Private Sub InwardEntryToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InwardEntryToolStripMenuItem.Click
        Show_Form(New InwardEntry)
    End Sub

    Private Sub MissingListToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MissingListToolStripMenuItem.Click
        Show_Form(New Missing_List)
    End Sub

    Private Sub FileRelocationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FileRelocationToolStripMenuItem.Click
        Show_Form(New Filein_DataEntry)
    End Sub
End Class
