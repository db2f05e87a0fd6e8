''' <summary>
''' One test drives the FileSearch screen: a known box lists its files with box and location, an
''' unknown box gives a not-available message, and a failing query is reported as a message.
''' </summary>
Public Class FileSearchTests
    <Fact>
    Sub ListsTheFilesOfOneBoxAndSaysWhenABoxIsUnknownOrTheServerFails()
        Run(Sub()
                For Each row In {({"BOX1", "100"}), ({"BOX1", "101"}), ({"BOX2", "200"})}
                    Execute("insert into Filecapture (Batchname, Filename, Locationname, status) values (@p0, @p1, 'LOC1', 1)", row(0), row(1))
                Next
                Dim screen = Open(Of FileSearch)("File Search")
                screen.txtboxname.Text = "BOX1"
                screen.Submit.PerformClick()
                Dim found = Shown(screen.gv1, "Filename", "Box Name", "Location Name")
                Assert.Equal({"100/BOX1/LOC1", "101/BOX1/LOC1"}, found)
                Assert.Empty(Messages)

                screen.txtboxname.Text = "BOX9"
                screen.Submit.PerformClick()
                Assert.Equal({"The given details are not available"}, Messages)

                Execute("drop view File_SearchView")
                screen.Submit.PerformClick()
                Assert.Contains("no such table: file_searchview", Messages.Last())
            End Sub)
    End Sub
End Class
