''' <summary>
''' Drives the filetype screen, which takes scans for a box with no file range, and checks its
''' questions, grid and count. It also checks what a save writes to FileCapture_Traffic with the
''' chosen file type. Scan adds the one location RACK-T1 for the box, enters the box and scans
''' without setting any answers, so it is only given barcodes that raise no question.
''' </summary>
Public Class FiletypeTests
    Private Shared Function Scan(box As String, ParamArray barcodes() As String) As filetype
        Execute("insert into box_location_lookup (box_barcode, location_barcode) values (@p0, 'RACK-T1')", box)
        Dim screen = Open(Of filetype)("Traffic File Entry")
        Type(screen.txtbatch, box)
        For Each barcode In barcodes
            Type(screen.txtfile, barcode)
        Next
        Return screen
    End Function

    <Fact>
    Sub BoxEnterLoadsTheLocationsAndAsksBeforeGoingOnWithAStoredBox()
        Run(Sub()
                Execute("insert into FileCapture_Traffic (Batchname, Filename, Locationname, status) values ('OLD', 'T1', 'RACK-T1', 1)")
                Execute("insert into box_location_lookup (box_barcode, location_barcode) values ('OLD', 'RACK-O1')")
                Dim screen = Scan("NEW")
                Assert.Equal({"RACK-T1"}, screen.ddlloc.Items.Cast(Of DataRowView).Select(Function(r) CStr(r(0))))
                Assert.Empty(Messages)

                screen.ddlloc.DataSource = Nothing
                ' OLD is already stored, so entering it asks whether to go on: No leaves the
                ' location list empty, while Yes loads OLD's RACK-O1. NEW, not stored, loaded
                ' RACK-T1 without a question.
                Answer(DialogResult.No)
                Type(screen.txtbatch, "OLD")
                Assert.Equal(0, screen.ddlloc.Items.Count)
                Answer(DialogResult.Yes)
                Type(screen.txtbatch, "OLD")
                Assert.Equal({"RACK-O1"}, screen.ddlloc.Items.Cast(Of DataRowView).Select(Function(r) CStr(r(0))))
                Assert.Equal(Enumerable.Repeat("The Batch Name OLD already exisitng, Do you want to continue? ", 2), Messages)
            End Sub)
    End Sub

    <Fact>
    Sub ScansAskAboutABarcodeStoredInAnyBoxAndAboutARepeatedOne()
        Run(Sub()
                Execute("insert into FileCapture_Traffic (Batchname, Filename, Locationname, status) values ('OLD', 'T9', 'RACK-O1', 1)")
                Dim screen = Scan("BOX1", "T1", "T2")
                ' T9 is stored under OLD, so scanning it raises a question naming OLD's box and
                ' location: No drops it and Yes keeps it. A repeated T1 asks Duplicate in the same
                ' way, giving T1, T2, T9, T1 and a count of 4.
                Answer(DialogResult.No)
                Type(screen.txtfile, "T9")
                Answer(DialogResult.Yes)
                Type(screen.txtfile, "T9")
                Answer(DialogResult.No)
                Type(screen.txtfile, "T1")
                Answer(DialogResult.Yes)
                Type(screen.txtfile, "T1")
                Assert.Equal({"The File Name already exisitng in Batch: OLD;Location : RACK-O1 Do you want to continue?",
                              "The File Name already exisitng in Batch: OLD;Location : RACK-O1 Do you want to continue?",
                              "Duplicate Barcode. Do you want to continue?",
                              "Duplicate Barcode. Do you want to continue?"}, Messages)
                Assert.Equal({"T1", "T2", "T9", "T1"}, Shown(screen.gv1, "Filename"))
                Assert.Equal("4", screen.txtfilecount.Text)
            End Sub)
    End Sub

    <Fact>
    Sub SubmitStoresTheScansWithTheFileTypeAndResetsTheForm()
        Run(Sub()
                Dim screen = Scan("BOX1")
                screen.chkcomplete.Checked = True
                Assert.False(screen.btnsave.Enabled)
                screen.chkcomplete.Checked = False
                Type(screen.txtfile, "T1")
                Type(screen.txtfile, "T2")
                Type(screen.txtfile, "T3")
                screen.chkcomplete.Checked = True
                ' With no file type chosen, the save is refused before any question, which is why
                ' no answer is set for this click.
                screen.btnsave.PerformClick()
                Assert.Equal({"Enter Filetype"}, Messages)

                screen.ddlfiletype.SelectedItem = "Dead Files"
                Answer(DialogResult.Yes)
                ' Yes confirms the 3-file question; each scan is then stored with the box,
                ' RACK-T1, status 1 and Dead Files.
                screen.btnsave.PerformClick()
                Assert.Equal({"Enter Filetype", "Total Number of Files in the Box:3 . Do you want to Save the Records?", "Submitted Successfully!!"}, Messages)
                Dim stored = Query("select Batchname, Filename, Locationname, status, filetype from FileCapture_Traffic order by id")
                Assert.Equal({"BOX1/T1/RACK-T1/1/Dead Files", "BOX1/T2/RACK-T1/1/Dead Files", "BOX1/T3/RACK-T1/1/Dead Files"},
                             stored.Rows.Cast(Of DataRow).Select(Function(r) String.Join("/", r.ItemArray)))
                Assert.Equal("", screen.txtbatch.Text & screen.txtfilecount.Text & screen.ddlloc.Text)
                Assert.Empty(Shown(screen.gv1, "Filename"))
                Assert.False(screen.btnsave.Enabled)

                Execute("insert into box_location_lookup (box_barcode, location_barcode) values ('BOX2', 'RACK-T2')")
                ' After the reset a new box starts over: its single scan shows alone in the grid
                ' and the count restarts at 1.
                Type(screen.txtbatch, "BOX2")
                Type(screen.txtfile, "T8")
                Assert.Equal({"T8"}, Shown(screen.gv1, "Filename"))
                Assert.Equal("1", screen.txtfilecount.Text)
            End Sub)
    End Sub

    <Fact>
    Sub RefreshEmptiesTheScannedListAndTheCount()
        Run(Sub()
                Dim screen = Scan("BOX1", "T1", "T2")
                ' Refresh empties both the grid and the count text.
                screen.btnrefresh.PerformClick()
                Assert.Empty(Shown(screen.gv1, "Filename"))
                Assert.Equal("", screen.txtfilecount.Text)
            End Sub)
    End Sub
End Class
