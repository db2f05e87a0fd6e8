''' <summary>
''' Exercises the Missing List screen through its search, export and add-to-location buttons against
''' seeded Missing_Files rows. Each test seeds the same four rows with MissingFiles, opens the
''' screen from the main menu and drives it through its text boxes and buttons. It then checks the
''' grid, the message box texts and the tables afterwards. Search sets all three filters before
''' every click, so a blank filter clears any value left by an earlier search.
''' </summary>
Public Class MissingListTests
    Private Shared Sub MissingFiles()
        ' Three open rows, two of which share file 102 across different boxes, so the file filter
        ' alone can match more than one box.
        Execute("insert into Missing_Files (batchname, Filename, Locationname) values ('BOX1', '102', 'RACK-A1'), ('BOX1', '103', 'RACK-A1'), ('BOX2', '102', 'RACK-B1')")
        ' File 101 is flagged Y, and the expected results show that this keeps it out of every
        ' search.
        Execute("insert into Missing_Files (batchname, Filename, Locationname, flag) values ('BOX1', '101', 'RACK-A1', 'Y')")
    End Sub

    Private Shared Function Search(screen As Missing_List, box As String, location As String, file As String) As String()
        screen.txtbatch.Text = box
        screen.txtlocation.Text = location
        screen.txtfilename.Text = file
        screen.btn_Search.PerformClick()
        ' Rows come back as "file/box/location" in the grid's order, which matches the insertion
        ' order here.
        Return Shown(screen.gv1, "Filename", "Box Name", "Location Name")
    End Function

    <Fact>
    Sub SearchFiltersTheOpenMissingFilesByAnyOfItsFields()
        Run(Sub()
                MissingFiles()
                Dim screen = Open(Of Missing_List)("Missing List")
                Assert.Equal({"102/BOX1/RACK-A1", "103/BOX1/RACK-A1", "102/BOX2/RACK-B1"}, Search(screen, "", "", ""))
                Assert.Equal({"102/BOX1/RACK-A1", "103/BOX1/RACK-A1"}, Search(screen, "BOX1", "", ""))
                Assert.Equal({"102/BOX2/RACK-B1"}, Search(screen, "", "RACK-B1", ""))
                Assert.Equal({"102/BOX1/RACK-A1", "102/BOX2/RACK-B1"}, Search(screen, "", "", "102"))
                ' None of the searches above raised a message box, since each one found rows.
                Assert.Empty(Messages)
                ' BOX1 with 101 matches only the flagged row, so the grid is empty and exactly one
                ' message is shown.
                Assert.Empty(Search(screen, "BOX1", "", "101"))
                Assert.Equal({"No missing files available for the given criteria"}, Messages)
            End Sub)
    End Sub

    <Fact>
    Sub ExportWritesTheOpenMissingFilesOfTheFiltersThroughTheExcelStandIn()
        Run(Sub()
                MissingFiles()
                Dim file = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "Dataexport.xlsx")
                IO.File.Delete(file)
                Dim screen = Open(Of Missing_List)("Missing List")
                ' Clicked before any search, so the grid is empty and nothing is exported.
                screen.btnexport.PerformClick()
                Search(screen, "", "", "")
                ' The file was deleted above, so this first export writes it without asking to
                ' replace it.
                screen.btnexport.PerformClick()
                Search(screen, "BOX1", "", "")
                ' The queued Yes answers the replace question that the now existing file raises on
                ' the next export.
                Answer(DialogResult.Yes)
                screen.btnexport.PerformClick()
                Assert.Equal({"No records found to Export", "File Export Successfully to the Documents(My Documents) Folder!",
                              "Do you want to replace from the existing file?", "File Export Successfully to the Documents(My Documents) Folder!"}, Messages)
                ' Only the BOX1 rows remain, so the second export replaced the three-row file
                ' rather than appending to it.
                Assert.Equal({"filename,batchname,locationname", "102,BOX1,RACK-A1", "103,BOX1,RACK-A1"}, IO.File.ReadAllLines(file))
                IO.File.Delete(file)
            End Sub)
    End Sub

    <Fact>
    Sub AddToLocationFilesOneMissingFileBackIntoItsBox()
        Run(Sub()
                MissingFiles()
                ' The box's existing captured file supplies the status and range that the moved
                ' file is expected to carry.
                Execute("insert into Filecapture (Batchname, Filename, Locationname, status, File_startrange, File_endrange) values ('BOX1', '100', 'RACK-A1', 1, '100', '110')")
                Dim screen = Open(Of Missing_List)("Missing List")
                ' The box and file filters narrow the grid to the single row for 103, which the
                ' move needs.
                Search(screen, "BOX1", "", "103")
                screen.btnaddtoloc.PerformClick()
                Assert.Equal({"File Moved in to the respective location"}, Messages)
                Dim filed = Query("select Batchname, Filename, Locationname, status, File_startrange, File_endrange from Filecapture where Filename = '103'")
                Assert.Equal("BOX1/103/RACK-A1/1/100/110", String.Join("/", filed.Rows.Cast(Of DataRow).Single().ItemArray))
                ' The moved row is flagged Y, so the later BOX1 search no longer lists it.
                Assert.Equal("Y", Query("select flag from Missing_Files where Filename = '103'").Rows(0)(0))
                Messages.Clear()
                Assert.Equal({"102/BOX1/RACK-A1"}, Search(screen, "BOX1", "", ""))
            End Sub)
    End Sub

    <Fact>
    Sub AddToLocationRefusesABlankFileNameAndMoreThanOneMatch()
        Run(Sub()
                MissingFiles()
                Dim screen = Open(Of Missing_List)("Missing List")
                screen.btnaddtoloc.PerformClick()
                ' File 102 without a box filter matches rows in both BOX1 and BOX2, so the move is
                ' refused.
                screen.txtfilename.Text = "102"
                screen.btnaddtoloc.PerformClick()
                Assert.Equal({"Enter the Filename to be Moved", "More than 1 file available for the given criteria,kindly be more specific"}, Messages)
                ' Neither refusal inserted anything into Filecapture.
                Assert.Empty(Query("select * from Filecapture").Rows)
            End Sub)
    End Sub
End Class
