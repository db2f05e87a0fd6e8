''' <summary>
''' Drives the Datacapture screen through its controls against the test database, then checks the
''' texts it showed, its grid, the rows written to Filecapture and Missing_Files, and its reset
''' after a save. Scan prepares a box with one location, a file range and scans. Submit ticks
''' completion and confirms the save. Missing reads a box's missing numbers back in the order they
''' were stored.
''' </summary>
Public Class DatacaptureTests
    ''' <summary>Box, range and scans as typed, every prompt answered Yes.</summary>
    Private Shared Function Scan(box As String, start As String, last As String, ParamArray barcodes() As String) As Datacapture
        ' Each box gets the single location RACK-A1, which is why the submit tests expect RACK-A1
        ' as the stored Locationname.
        Execute("insert into box_location_lookup (box_barcode, location_barcode) values (@p0, 'RACK-A1')", box)
        Dim screen = Open(Of Datacapture)("Data Capture")
        Type(screen.txtbatch, box)
        Type(screen.txtfilestart, start)
        Type(screen.txtfileend, last)
        For Each barcode In barcodes
            ' An answer is set before every scan, so any question the scan raises, such as the
            ' start-range or series prompt, is answered Yes and the barcode is kept.
            Answer(DialogResult.Yes)
            Type(screen.txtfile, barcode)
        Next
        Messages.Clear()
        Return screen
    End Function

    Private Shared Sub Submit(screen As Datacapture)
        ' The submit test shows btnsave disabled when this box is ticked with nothing scanned, so
        ' Submit only saves after scans.
        screen.chkcomplete.Checked = True
        ' Yes answers the Total Number of Files question that comes before anything is stored.
        Answer(DialogResult.Yes)
        screen.btnsave.PerformClick()
    End Sub

    Private Shared Function Missing(box As String) As String()
        Return Query("select Filename from Missing_Files where batchname = @p0 order by id", box).Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray()
    End Function

    <Fact>
    Sub BoxEnterLoadsTheLocationsOfANewBoxAndRefusesACapturedOne()
        Run(Sub()
                Execute("insert into box_location_lookup (box_barcode, location_barcode) values ('BOX1', 'RACK-A1'), ('BOX1', 'RACK-A2'), ('BOX2', 'RACK-B1')")
                Execute("insert into Filecapture (Batchname, Filename, status) values ('BOX2', '100', 1)")
                Dim screen = Open(Of Datacapture)("Data Capture")
                Type(screen.txtbatch, "BOX1")
                Assert.Equal({"RACK-A1", "RACK-A2"}, screen.ddlloc.Items.Cast(Of DataRowView).Select(Function(r) CStr(r(0))))
                Assert.Same(screen.txtfilestart, screen.ActiveControl)

                ' The list is emptied first so the refused BOX2 can be seen to load no locations,
                ' rather than leaving BOX1's in place.
                screen.ddlloc.DataSource = Nothing
                Type(screen.txtbatch, "BOX2")
                Assert.Equal({"The Batch Name BOX2 already exisitng "}, Messages)
                Assert.Equal(0, screen.ddlloc.Items.Count)
            End Sub)
    End Sub

    <Fact>
    Sub EndBelowStartIsRefusedInTheEndFieldAndOnEachScan()
        Run(Sub()
                Dim screen = Scan("BOX1", "110", "100")
                ' Start 110 above end 100 is refused on Enter in the end field and again when 105
                ' is scanned. With the start emptied, the next Enter fails while converting text
                ' to a number. No scan is ever counted.
                Press(screen.txtfileend, Keys.Enter)
                Type(screen.txtfile, "105")
                screen.txtfilestart.Text = ""
                Press(screen.txtfileend, Keys.Enter)
                Assert.Equal({"The EndBarcode Range is less than the Start range.", "The End Range is less than the Start range.",
                              "Conversion from string """" to type 'Double' is not valid."}, Messages)
                Assert.Equal(0, screen.txtfilecount.Text.Length)
            End Sub)
    End Sub

    <Fact>
    Sub ScansAreCheckedAgainstTheRangeTheMissingListTheStartAndTheSeries()
        Run(Sub()
                Execute("insert into Missing_Files (batchname, Filename, Locationname) values ('OLD', '200', 'RACK-Z9')")
                Dim screen = Scan("BOX1", "100", "110")
                ' 200 is on the missing list under OLD and also outside 100–110, so one message
                ' names both. 300 is refused as out of range without a question. The first 101,
                ' answered No, is dropped at the start check. The next, answered Yes, is kept, and
                ' the third raises Duplicate and is kept. 104 is not next after 101, so the series
                ' question, answered No, drops it. 105 raises that question again and is kept,
                ' giving 101, 101, 105 and a count of 3.
                Type(screen.txtfile, "200")
                Type(screen.txtfile, "300")
                Answer(DialogResult.No)
                Type(screen.txtfile, "101")
                Answer(DialogResult.Yes)
                Type(screen.txtfile, "101")
                Answer(DialogResult.Yes)
                Type(screen.txtfile, "101")
                Answer(DialogResult.No)
                Type(screen.txtfile, "104")
                Answer(DialogResult.Yes)
                Type(screen.txtfile, "105")
                Assert.Equal({
                    "The given filename is available in the missing List for location RACK-Z9. The Barcode Entered not in the given file range.",
                    "The Barcode Entered not in the given file range.",
                    "File Start range is not Matching with the First File Barcode. Do you want to continue?",
                    "File Start range is not Matching with the First File Barcode. Do you want to continue?",
                    "Duplicate Barcode. Do you want to continue?",
                    "File Name Not in Series. Do you want to continue?",
                    "File Name Not in Series. Do you want to continue?"}, Messages)
                Assert.Equal({"101", "101", "105"}, Shown(screen.gv1, "Filename"))
                Assert.Equal("3", screen.txtfilecount.Text)
            End Sub)
    End Sub

    <Fact>
    Sub ScanWithoutABoxNameIsRefused()
        Run(Sub()
                Dim screen = Open(Of Datacapture)("Data Capture")
                Type(screen.txtfile, "100")
                Assert.Equal({"Enter Batch name"}, Messages)
                Assert.Empty(Shown(screen.gv1, "Filename"))
            End Sub)
    End Sub

    <Fact>
    Sub SubmitStoresTheScansAndTheMissingNumbersOnceAndResetsTheForm()
        Run(Sub()
                Dim screen = Open(Of Datacapture)("Data Capture")
                screen.chkcomplete.Checked = True
                Assert.False(screen.btnsave.Enabled)
                screen.chkcomplete.Checked = False
                ' Range 100–110 with 100, 101, 104, 105 and 107 scanned gives a count of 5. The
                ' six unscanned numbers 102, 103, 106, 108, 109 and 110 become missing. Each scan
                ' is stored with the box, RACK-A1, status 1 and the range.
                screen = Scan("BOX1", "100", "110", "100", "101", "104", "105", "107")
                Submit(screen)
                Assert.Equal({"Total Number of Files in the Box is : 5 . Do you want to Save the Records?",
                              "Submitted Successfully!  102 103 106 108 109 110 has been added to the Missing List"}, Messages)
                Dim stored = Query("select Batchname, Filename, Locationname, status, File_startrange, File_endrange from Filecapture order by id")
                Assert.Equal({"BOX1/100/RACK-A1/1/100/110", "BOX1/101/RACK-A1/1/100/110", "BOX1/104/RACK-A1/1/100/110", "BOX1/105/RACK-A1/1/100/110", "BOX1/107/RACK-A1/1/100/110"},
                             stored.Rows.Cast(Of DataRow).Select(Function(r) String.Join("/", r.ItemArray)))
                Assert.Equal({"102", "103", "106", "108", "109", "110"}, Missing("BOX1"))
                Assert.Equal("", screen.txtbatch.Text & screen.txtfilestart.Text & screen.txtfileend.Text & screen.txtfilecount.Text)
                Assert.Empty(Shown(screen.gv1, "Filename"))
                Assert.False(screen.btnsave.Enabled)

                Messages.Clear()
                ' Entering BOX1 again is refused, so the location and range are set directly. The
                ' save then meets its own check on the stored box and writes nothing, leaving 5
                ' rows.
                Type(screen.txtbatch, "BOX1")
                screen.ddlloc.Text = "RACK-A1"
                screen.txtfilestart.Text = "100"
                screen.txtfileend.Text = "110"
                Type(screen.txtfile, "100")
                Submit(screen)
                Assert.Equal({"The Batch Name BOX1 already exisitng ", "The Batch Name already exisitng : BOX1"}, Messages)
                Assert.Equal(5, Query("select * from Filecapture").Rows.Count)
            End Sub)
    End Sub

    <Fact>
    Sub MissingNumbersAreFoundAtTheStartInTheMiddleAndAtTheEndButNotForARepeatedScan()
        Run(Sub()
                ' START lacks 100 and 101, MIDDLE lacks 101 and 102, and END lacks 102 and 103.
                ' REPEAT scans 101 twice, so nothing is missing and all five scans are stored.
                ' DIGITS crosses from 99 to 100 with nothing missing. PREFIX, with BX100 and BX102
                ' scanned, records 101 and 103 without the prefix.
                Submit(Scan("START", "100", "103", "102", "103"))
                Submit(Scan("MIDDLE", "100", "103", "100", "103"))
                Submit(Scan("END", "100", "103", "100", "101"))
                Submit(Scan("REPEAT", "100", "103", "100", "101", "101", "102", "103"))
                Submit(Scan("DIGITS", "98", "101", "98", "99", "100", "101"))
                Submit(Scan("PREFIX", "BX100", "BX103", "BX100", "BX102"))
                Assert.Equal({"100", "101"}, Missing("START"))
                Assert.Equal({"101", "102"}, Missing("MIDDLE"))
                Assert.Equal({"102", "103"}, Missing("END"))
                Assert.Empty(Missing("REPEAT"))
                Assert.Equal(5, Query("select * from Filecapture where Batchname = 'REPEAT'").Rows.Count)
                Assert.Empty(Missing("DIGITS"))
                Assert.Equal({"101", "103"}, Missing("PREFIX"))
                Assert.Equal(2, Query("select * from Filecapture where Batchname = 'PREFIX'").Rows.Count)
            End Sub)
    End Sub

    <Fact>
    Sub ASubmitThatFailsLeavesNoMissingNumbersForTheNextBox()
        Run(Sub()
                Dim screen = Scan("BOX1", "100", "103", "100", "102", "103")
                ' Spoiling the end after the scans makes the save fail. The checks below show that
                ' neither BOX1's rows nor its missing 101 reach the database. BOX2, fully scanned,
                ' adds none of its own, so only its 2 rows exist.
                screen.txtfileend.Text = "x"
                Submit(screen)
                Assert.Equal("Conversion from string """" to type 'Double' is not valid.", Messages.Last())
                screen.btnrefresh.PerformClick()
                Submit(Scan("BOX2", "200", "201", "200", "201"))
                Assert.Empty(Query("select * from Missing_Files").Rows)
                Assert.Equal(2, Query("select * from Filecapture").Rows.Count)
            End Sub)
    End Sub

    <Fact>
    Sub RefreshEmptiesTheScannedList()
        Run(Sub()
                Dim screen = Scan("BOX1", "100", "110", "100", "101")
                Assert.Equal(2, Shown(screen.gv1, "Filename").Length)
                screen.btnrefresh.PerformClick()
                Assert.Empty(Shown(screen.gv1, "Filename"))
                screen.chkcomplete.Checked = True
                Assert.False(screen.btnsave.Enabled)
                ' No answer is set here and Messages stays empty, so neither scan raised a
                ' question: 100 no longer counts as a duplicate of the scan made before the
                ' refresh.
                Type(screen.txtfile, "100")
                Type(screen.txtfile, "101")
                Assert.Equal({"100", "101"}, Shown(screen.gv1, "Filename"))
                Assert.Empty(Messages)
            End Sub)
    End Sub
End Class
