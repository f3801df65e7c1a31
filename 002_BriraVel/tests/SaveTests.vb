''' <summary>
''' Checks that device saves are read back and that bad input stops them. Saved is the shared step
''' used here and in the file tests: it clicks a save button, requires phase 100 and waits for the
''' read-back. A configuration save and a taring save round-trip on two types. Rejected table values
''' show their own messages and leave the phase at 60. An access request with a stale serial number
''' is denied.
''' </summary>
Public Class SaveTests

    ''' <summary>Saves with the given button and waits until the device is read again.</summary>
    Friend Shared Function Saved(ByVal f As BriraVel.BriraVel, ByVal oPage As TabPage, ByVal oButton As Button) As Boolean
        Click(f, oPage, oButton)
        ' Phase 100 must be reached at once; the refused saves in this class stay at 60 instead,
        ' and Loaded then waits for the device to be read again.
        Return CInt(Bench.Field(f, "iFaza")) = 100 AndAlso Loaded(f)
    End Function

    ''' <summary>
    ''' The two rows use opposite flag settings and tables near each type's end: table 2 of the
    ''' three on BV3 and table 11 of the twelve on BV12.
    ''' </summary>
    <Theory>
    <InlineData("BV3", "12,8", "0,8", "300", "50", "5", "9600", True, 2, 500)>
    <InlineData("BV12", "0,8", "6,4", "400", "350", "10", "115200", False, 11, 12.5)>
    Public Sub SavedConfigurationAndTablesReadBack(ByVal sType As String, ByVal sFiltr As String, ByVal sDetector As String, ByVal sUp As String,
                                                   ByVal sLow As String, ByVal sAdr As String, ByVal sSpeed As String, ByVal bFlag As Boolean,
                                                   ByVal iTable As Integer, ByVal dLoad As Decimal)
        Using b As New Bench(sType)
            Dim f = Open(b)
            Assert.True(Loaded(f))
            f.TabControl1.SelectedTab = f.TabPage1
            f.cbPorogFiltr.Text = sFiltr
            f.cbDetector.Text = sDetector
            f.cbUpPorog.Text = sUp
            f.cbLowPorog.Text = sLow
            f.cbAdrrDUT.Text = sAdr
            f.cbSpeedOmni.Text = sSpeed
            f.cbTerminator.Checked = bFlag
            f.cbPodUpit.Checked = Not bFlag
            f.chbVoltage.Checked = bFlag
            f.rbKLineMost.Checked = bFlag
            Assert.True(Saved(f, f.TabPage1, f.btnKonfig))
            Assert.Equal(sFiltr, f.cbPorogFiltr.Text)
            Assert.Equal(sDetector, f.cbDetector.Text)
            Assert.Equal(sUp, f.cbUpPorog.Text)
            Assert.Equal(sLow, f.cbLowPorog.Text)
            Assert.Equal(sAdr, f.cbAdrrDUT.Text)
            Assert.Equal(sSpeed, f.cbSpeedOmni.Text)
            Assert.Equal(bFlag, f.cbTerminator.Checked)
            Assert.Equal(Not bFlag, f.cbPodUpit.Checked)
            Assert.Equal(bFlag, f.chbVoltage.Checked)
            Assert.Equal(bFlag, f.rbKLineMost.Checked)
            ' A configuration save stamps today's date with day and month unpadded, in the same
            ' form as 15.6.2024.
            Assert.Equal("Calibration Date: " & Now.Day & "." & Now.Month & "." & Now.Year, f.lbDateKalibr.Text)

            ' A load typed into the grid of the last table.
            f.TabControl1.SelectedTab = f.TabPage3
            ' The radio button whose TabIndex equals the table number selects that table.
            f.gbReplTable.Controls.OfType(Of GroupBox).SelectMany(Function(g) g.Controls.OfType(Of RadioButton)).First(Function(r) r.TabIndex = iTable).PerformClick()
            f.DataGridView1.Rows(1).Cells(2).Value = dLoad
            Assert.True(Saved(f, f.TabPage3, f.btnKalibrTarir))
            Dim t As DataTable = Table(f, iTable)
            Assert.Equal(3, t.Rows.Count)
            ' Row 1 keeps the typed load after rounding to three places; row 2 keeps load 2000 and
            ' voltage 3000 + 100 × iTable, for example 4100 for table 11.
            Assert.Equal(dLoad, Math.Round(CDec(t.Rows(1).Item(2)), 3))
            Assert.Equal(2000D, Math.Round(CDec(t.Rows(2).Item(2)), 3))
            Assert.Equal(3000 + 100 * iTable, t.Rows(2).Item(1))
            ' Table 0 still has its three records, so saving one table leaves the others intact.
            Assert.Equal(3, Table(f, 0).Rows.Count)
            Assert.Equal(sUp, f.cbUpPorog.Text)
            Assert.Empty(b.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub RejectedTableShowsItsMessageAndWritesNothing()
        Using b As New Bench("BV6")
            Dim f = Open(b)
            Assert.True(Loaded(f))
            f.cbUpPorog.Text = "400"
            f.TabControl1.SelectedTab = f.TabPage3
            Dim t As DataTable = Table(f, 0)
            ' Each case gives a row, a value and the expected message: row 0 must have load 0,
            ' later rows must be positive, and an empty cell is a format error.
            Dim oCases()() As Object = {New Object() {0, 5D, "Volume in the first row must be 0"},
                                       New Object() {2, 0D, "must not be set to 0 or negative"},
                                       New Object() {2, -1D, "must not be set to 0 or negative"},
                                       New Object() {1, DBNull.Value, "Error in Format Numbers"}}
            For Each c In oCases
                Dim oOld As Object = t.Rows(c(0)).Item(2)
                f.DataGridView1.Rows(c(0)).Cells(2).Value = c(1)
                f.btnKalibrTarir.PerformClick()
                Assert.Contains(CStr(c(2)), b.Messages.Last())
                ' The old value is put back so each case meets only its own fault.
                t.Rows(c(0)).Item(2) = oOld
            Next
            ' A live record below the last one.
            Assert.True(Bench.WaitFor(Function() f.Label9.Text.StartsWith("Voltage, mV : 1"), 5))
            ' The added record takes the live input 1 voltage, between 1000 and 1500, which is
            ' below the 3000 of the last record, so the order check fails.
            f.btnAddZapis.PerformClick()
            f.btnKalibrTarir.PerformClick()
            Assert.Contains("The previous Value of the Detector can not be greater than or equal to the following", b.Messages.Last())
            ' Four rejected cases plus the order error make five messages, and phase 60 shows
            ' nothing was written.
            Assert.Equal(5, b.Messages.Count)
            Assert.Equal(60, Bench.Field(f, "iFaza"))

            ' The reload shows 200 and three records, so neither the edited 400 nor the added
            ' record reached the device.
            Click(f, f.TabPage1, f.btnReloadDat)
            Assert.True(Loaded(f))
            Assert.Equal("200", f.cbUpPorog.Text)
            Assert.Equal(3, t.Rows.Count)
            Assert.Equal(5, b.Messages.Count)
        End Using
    End Sub

    <Fact>
    Public Sub DeniedAccessStopsTheSave()
        Using b As New Bench("BV3")
            Dim f = Open(b)
            Assert.True(Loaded(f))
            ' Another device on the line: the access request carries the serial number read before.
            b.StopDevice()
            ' The new device has serial 54321 while the form still holds the serial read earlier.
            b.StartDevice("BV3", "54321")
            Bench.Pause(1500)
            f.cbUpPorog.Text = "400"
            Click(f, f.TabPage1, f.btnKonfig)
            Assert.True(Bench.WaitFor(Function() f.tsslbLoadInd.Text = "Access denied!", 5))
            ' The status is checked again after a pause to be sure it was not replaced by a later
            ' step.
            Bench.Pause(500)
            Assert.Equal("Access denied!", f.tsslbLoadInd.Text)
            Assert.Equal(60, Bench.Field(f, "iFaza"))
            Click(f, f.TabPage1, f.btnReloadDat)
            Assert.True(Loaded(f))
            ' After a reload the new serial shows with the BV3 prefix 07, and the threshold is
            ' still 200.
            Assert.Equal("Serial Numder: 07054321", f.lbSerNomer.Text)
            Assert.Equal("200", f.cbUpPorog.Text)
        End Using
    End Sub

End Class
