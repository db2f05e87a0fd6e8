''' <summary>
''' Exercises the File Relocation screen, which lists a box's files and missing files and, on
''' confirm, marks the box's files as relocated. Box seeds BOX1 with files 100, 101 and 103 over the
''' range 100 to 103, with 102 as missing. It then types the box name with Enter so the screen loads
''' its grids and fields. Statuses reads every Filecapture status in insertion order for the checks.
''' The confirm tests cover blank fields, first or last names that differ from the box, an
''' overflowing count, an unknown box, and a differing count that asks before going on.
''' </summary>
Public Class RelocationTests
    Private Shared Function Box() As Filein_DataEntry
        For Each file In {"100", "101", "103"}
            Execute("insert into Filecapture (Batchname, Filename, Locationname, status, File_startrange, File_endrange) values ('BOX1', @p0, 'RACK-A1', 1, '100', '103')", file)
        Next
        Execute("insert into Missing_Files (batchname, Filename, Locationname) values ('BOX1', '102', 'RACK-A1')")
        Dim screen = Open(Of Filein_DataEntry)("File Relocation")
        Type(screen.txtbatchname, "BOX1")
        Return screen
    End Function

    Private Shared Function Statuses() As String
        ' Ordered by id, so the values line up with the insert order 100, 101, 103.
        Return String.Join(",", Query("select status from Filecapture order by id").Rows.Cast(Of DataRow).Select(Function(r) r(0)))
    End Function

    <Fact>
    Sub BoxEnterShowsItsFilesRangeCountAndMissingFiles()
        Run(Sub()
                Dim screen = Box()
                Assert.Equal({"100/RACK-A1/1", "101/RACK-A1/1", "103/RACK-A1/1"}, Shown(screen.gv1, "Filename", "Location Name", "Status"))
                ' The count, first and last come from the box: three files over the range 100 to
                ' 103.
                Assert.Equal("3/100/103", screen.txtnooffiles.Text & "/" & screen.txtfirst.Text & "/" & screen.txtlast.Text)
                ' The second grid lists the box's missing file, 102.
                Assert.Equal({"102/RACK-A1"}, Shown(screen.gv2, "Filename", "Location Name"))
                Execute("insert into Filecapture (Batchname, Filename, Locationname, status, File_startrange, File_endrange) values ('BOX2', '201', 'RACK-B1', 1, '201', '203')")
                Execute("insert into Missing_Files (batchname, Filename, Locationname) values ('BOX2', '202', 'RACK-B1')")
                ' Typing another box replaces the missing-file grid with that box's rows.
                Type(screen.txtbatchname, "BOX2")
                Assert.Equal({"202/RACK-B1"}, Shown(screen.gv2, "Filename", "Location Name"))
                Execute("insert into Filecapture (Batchname, Filename, Locationname, status, File_startrange, File_endrange) values ('BOX3', '301', 'RACK-C1', 1, '301', '301')")
                Type(screen.txtbatchname, "BOX3")
                ' A box with no missing files leaves the second grid empty.
                Assert.Empty(Shown(screen.gv2, "Filename"))
                Type(screen.txtbatchname, "BOX9")
                ' An unknown box leaves the file grid empty.
                Assert.Empty(Shown(screen.gv1, "Filename"))
            End Sub)
    End Sub

    <Fact>
    Sub ConfirmMarksTheFilesInTheBoxRelocatedAfterAskingAboutADifferentCount()
        Run(Sub()
                Dim screen = Box()
                ' File 101 is out, so it should not be relocated.
                Execute("update Filecapture set status = 2 where Filename = '101'")
                ' The box holds three files, so entering 4 triggers the count question, which is
                ' answered Yes below.
                screen.txtnooffilesinbox.Text = "4"
                screen.txtcomments.Text = "To rack C"
                Answer(DialogResult.Yes)
                screen.Button1.PerformClick()
                Assert.Equal({"File Count Not Matching.Do you want to continue with the Relocation?"}, Messages)
                ' Only the files at status 1 became 5; the file that is out kept status 2.
                Assert.Equal("5,2,5", Statuses())
                Dim moved = Query("select status, relocatedby, Relocationcomments, Relocatedon from Filecapture where status = 5")
                Assert.All(moved.Rows.Cast(Of DataRow), Sub(r)
                                                            ' Relocated by 0 with the comment from the screen,
                                                            ' and a relocation time is set.
                                                            Assert.Equal("5/0/To rack C", String.Join("/", r(0), r(1), r(2)))
                                                            Assert.False(IsDBNull(r(3)))
                                                        End Sub)
            End Sub)
    End Sub

    <Fact>
    Sub ConfirmRefusesBlankFieldsFilesThatDoNotMatchAndUnknownBoxes()
        Run(Sub()
                Dim screen = Box()
                Dim fields = {screen.txtbatchname, screen.txtfirst, screen.txtlast, screen.txtnooffilesinbox}
                ' The values are as Box loaded them, with the entered count set to 3 so it matches
                ' and no question is asked.
                Dim values = fields.Select(Function(f) f.Text).ToArray()
                values(3) = "3"
                For blank = 0 To 3
                    For i = 0 To 3
                        ' Each pass blanks one field and restores the others, so each message
                        ' names exactly that field.
                        fields(i).Text = If(i = blank, "", values(i))
                    Next
                    screen.Button1.PerformClick()
                Next
                screen.txtnooffilesinbox.Text = "3"
                ' 101 differs from the box's first file, 100.
                screen.txtfirst.Text = "101"
                screen.Button1.PerformClick()
                screen.txtfirst.Text = "100"
                ' 102 differs from the box's last file, 103.
                screen.txtlast.Text = "102"
                screen.Button1.PerformClick()
                screen.txtlast.Text = "103"
                ' This count is too large for a 32-bit integer, so the overflow exception's own
                ' text is shown.
                screen.txtnooffilesinbox.Text = "99999999999"
                screen.Button1.PerformClick()
                ' No stops the relocation when the count question appears.
                Answer(DialogResult.No)
                screen.txtnooffilesinbox.Text = "2"
                screen.Button1.PerformClick()
                screen.txtbatchname.Text = "BOX9"
                ' The unknown box is reported alone, without the count question, even though the
                ' count of 2 still differs.
                screen.Button1.PerformClick()
                Assert.Equal({"Enter the Batch Name", "Enter the Start Range", "Enter the End Range", "Enter the Number of Files in the Box",
                              "First File Name Not Matching.", "Last Name Not Matching.", "Arithmetic operation resulted in an overflow.",
                              "File Count Not Matching.Do you want to continue with the Relocation?", "Batch Number Not Available."}, Messages)
                ' No confirm got through, so every file keeps status 1.
                Assert.Equal("1,1,1", Statuses())
            End Sub)
    End Sub
End Class
