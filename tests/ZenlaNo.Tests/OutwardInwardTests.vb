Public Class OutwardInwardTests
    Private Shared Function Outward(file As String) As Outward_Entry
        Dim screen = Open(Of Outward_Entry)("Outward Entry")
        ' Type presses Enter after setting the text, and that Enter is what fills the box name and
        ' location fields.
        Type(screen.txtfilename, file)
        screen.txtrequestedby.Text = "Asha"
        screen.txtauthcontact.Text = "Ravi"
        screen.txtreason.Text = "Audit"
        screen.dtreturn.Value = New Date(2026, 12, 20)
        Return screen
    End Function

    Private Shared Function Status(file As String) As String
        ' The status is read as text, so the tests compare it against strings such as "2".
        Return CStr(Query("select status from Filecapture where Filename = @p0", file).Rows(0)(0))
    End Function

    Private Shared Sub Captured(file As String, status As Integer)
        Execute("insert into Filecapture (Batchname, Filename, Locationname, status) values ('BOX1', @p0, 'RACK-A1', @p1)", file, status)
    End Sub

    <Fact>
    Sub OutwardOpensWithTheLocationMasterInItsHiddenList()
        Run(Sub()
                Execute("insert into locationmaster (locationname) values ('Head Office'), ('Branch')")
                Dim screen = Open(Of Outward_Entry)("Outward Entry")
                ' The location list holds the locationmaster rows in insertion order, and the
                ' first one is selected.
                Assert.Equal({"Head Office", "Branch"}, screen.ddlloc.Items.Cast(Of DataRowView).Select(Function(r) CStr(r("locationname"))))
                Assert.Equal("Head Office", screen.ddlloc.Text)
            End Sub)
    End Sub

    <Fact>
    Sub OutwardFileEnterFillsTheBoxAndItsLocation()
        Run(Sub()
                Captured("100", 1)
                Dim screen = Outward("100")
                Assert.Equal("BOX1/RACK-A1", screen.txtboxname.Text & "/" & screen.txtboxlocation.Text)
                Assert.Empty(Messages)
                Type(screen.txtfilename, "999")
                ' Only the unknown file raised a message; the known one filled its fields
                ' silently.
                Assert.Equal({"No such file name available in the system"}, Messages)
            End Sub)
    End Sub

    <Fact>
    Sub OutwardSaveStoresTheEntryAndSendsTheFileOut()
        Run(Sub()
                Execute("insert into locationmaster (locationname) values ('Head Office')")
                Captured("100", 1)
                Dim screen = Outward("100")
                screen.btnsave.PerformClick()
                Assert.Equal({"Record Inserted Successfully!"}, Messages)
                Dim entry = Query("select Batchno, filename, requested_by, Auth_contact, Reason_, expected_returndt, location, Boxlocation, flag from Outward_Entry")
                ' The entry keeps the box and box location found for the file, the selected
                ' location and the typed fields, with an empty flag until the file comes back.
                Assert.Equal("BOX1/100/Asha/Ravi/Audit/12/20/2026/Head Office/RACK-A1/", String.Join("/", entry.Rows.Cast(Of DataRow).Single().ItemArray))
                ' Saving moved the file from status 1 to status 2.
                Assert.Equal("2", Status("100"))
                ' All six text fields are cleared after a successful save.
                Assert.Equal("", screen.txtboxname.Text & screen.txtboxlocation.Text & screen.txtfilename.Text & screen.txtreason.Text & screen.txtrequestedby.Text & screen.txtauthcontact.Text)
            End Sub)
    End Sub

    <Fact>
    Sub OutwardSaveRefusesBlankFieldsUnknownFilesAndFilesAlreadyOut()
        Run(Sub()
                Execute("insert into locationmaster (locationname) values ('Head Office')")
                Captured("100", 1)
                Dim screen = Outward("100")
                screen.txtfilename.Text = ""
                ' The file name is checked first, while every other field is still filled.
                screen.btnsave.PerformClick()
                screen.txtfilename.Text = "100"
                screen.txtauthcontact.Text = ""
                screen.btnsave.PerformClick()
                screen.txtauthcontact.Text = "Ravi"
                ' Set without Enter, so the box fields still hold the lookup for file 100, yet the
                ' save still rejects the unknown name.
                screen.txtfilename.Text = "999"
                screen.btnsave.PerformClick()
                screen.txtfilename.Text = "100"
                screen.btnsave.PerformClick()
                ' Opening the same menu item again returns the existing screen, refilled for file
                ' 100, which is now out with status 2.
                screen = Outward("100")
                screen.btnsave.PerformClick()
                Assert.Equal({"Enter the File Name", "Enter the Autorized Contact Name", "The given file name is not available in the system",
                              "Record Inserted Successfully!", "The given file is already showning as Outward"}, Messages)
                ' Only the one successful save stored an entry.
                Assert.Equal(1, Query("select * from Outward_Entry").Rows.Count)
            End Sub)
    End Sub

    <Fact>
    Sub InwardFileEnterShowsTheBoxAndLocationOfAFileThatIsOut()
        Run(Sub()
                Captured("100", 2)
                Captured("101", 1)
                ' Only file 100 has an outward entry; 101 is captured in the box but never went
                ' out.
                Execute("insert into Outward_Entry (Batchno, filename, Auth_contact) values ('BOX1', '100', 'Ravi')")
                Dim screen = Open(Of InwardEntry)("Inward Entry")
                Type(screen.txtfilename, "100")
                Assert.Equal({"BOX1/RACK-A1"}, Shown(screen.gv1, "Batch Name", "Location Name"))
                Type(screen.txtfilename, "101")
                Assert.Equal({"The Filename is not available in the Outward Entry"}, Messages)
                ' The connection string turns pooling off, so having no established connection
                ' here means the screen closed every connection it opened for the lookups.
                Assert.Equal(0, OpenConnections())
            End Sub)
    End Sub

    <Fact>
    Sub InwardSubmitBringsTheFileBackAndClosesItsOutwardEntry()
        Run(Sub()
                Captured("100", 2)
                Execute("insert into Outward_Entry (Batchno, filename, Auth_contact) values ('BOX1', '100', 'Ravi')")
                Dim screen = Open(Of InwardEntry)("Inward Entry")
                Type(screen.txtfilename, "100")
                screen.Submit.PerformClick()
                Assert.Equal({"Inward Entry Updated"}, Messages)
                Assert.Equal("1", Status("100"))
                Dim entry = Query("select flag, in_date from Outward_Entry").Rows(0)
                Assert.Equal("I", entry("flag"))
                Assert.False(IsDBNull(entry("in_date")))
                Assert.Equal("", screen.txtfilename.Text)
                Assert.Equal(0, OpenConnections())
            End Sub)
    End Sub

    <Fact>
    Sub InwardSubmitRefusesABlankFileName()
        Run(Sub()
                Dim screen = Open(Of InwardEntry)("Inward Entry")
                screen.Submit.PerformClick()
                Assert.Equal({"Enter the filename"}, Messages)
            End Sub)
    End Sub

    <Fact>
    Sub AFileGoesOutAndComesBackFromTheBoxAndFromARelocatedBox()
        Run(Sub()
                Execute("insert into locationmaster (locationname) values ('Head Office')")
                Captured("100", 1)
                ' Status 5 is the status that relocation gives a file, so this file belongs to a
                ' relocated box.
                Captured("200", 5)
                Dim seen As New List(Of String)
                For Each file In {"100", "200"}
                    Outward(file).btnsave.PerformClick()
                    seen.Add(Status(file))
                    Dim inward = Open(Of InwardEntry)("Inward Entry")
                    ' The file name is set without Enter, so the submit works without the lookup.
                    inward.txtfilename.Text = file
                    inward.Submit.PerformClick()
                    seen.Add(Status(file))
                Next
                ' Each file goes up by one when it goes out and back down when it returns: 1 to 2
                ' to 1, and 5 to 6 to 5.
                Assert.Equal({"2", "1", "6", "5"}, seen)
                Assert.Equal(2, Query("select * from Outward_Entry where flag = 'I'").Rows.Count)
            End Sub)
    End Sub
End Class
