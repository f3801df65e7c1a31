''' <summary>
''' Exercises the save path of the main window. Each test edits controls and the DataTables behind
''' DataGridView3 (summ) and DataGridView1 (tare), then clicks a save or calibrate button. Reread
''' then waits for the exchange to restart at phase 10 and poll again. The round-trip tests then
''' spoil what is shown and click a re-read button, so only values actually written can satisfy the
''' asserts. The rejection tests check the last message and that the phase stays in the 59–60
''' polling range. The access test restarts the bench device with the extra argument 54321 before
''' asking for a write.
''' </summary>
Public Class SaveTests

    <Fact>
    Public Sub SavesTheSettingsOfACanDevice()
        Using b As New Bench("CAN")
            Dim f = Open(b)
            Assert.True(Loaded(f))
            ' SelectedTab takes a TabPage, so btnReRead is a page here despite its prefix.
            f.TabControl1.SelectedTab = f.btnReRead
            f.rbSummator.Checked = True
            f.rbInternalNetworkRS485_2.Checked = True
            f.rbOmnicmmProtocolRS485_2.Checked = True
            f.rbModBUSProtocolKline.Checked = True
            f.cbSpeedRS485_2.Text = "38400"
            ' The grid is bound to this DataTable, so edits made to its rows are what the save
            ' reads.
            Dim summ As DataTable = f.DataGridView3.DataSource
            summ.Rows(0).Item(1) = 7
            summ.Rows(0).Item(2) = 2.5
            summ.Rows(0).Item(5) = "Direct Delta -"
            f.cbAxle1.Text = "5"
            f.tbPeridGroup.Text = "2000"
            f.cbAutoVydacha.Checked = False
            f.cbSensAdr12Tenzo.Text = "C3"
            f.cbSensAdr21Tenzo.Text = "C5"
            Dim tare As DataTable = f.DataGridView1.DataSource
            tare.Rows(2).Item(1) = 1500
            tare.Rows(2).Item(2) = 30
            ' PerformClick only starts the save. The write goes on as the form polls, so Reread
            ' must see the restart at phase 10 before the values can be checked.
            f.btnSaveData.PerformClick()
            Assert.True(Reread(f))

            ' Shown values are spoilt, then read again from the device.
            f.rbImpulsSensor.Checked = True
            f.rbKlineProtocolKline.Checked = True
            f.cbSpeedRS485_2.Text = "1"
            f.cbAxle1.Text = "0"
            f.tbPeridGroup.Text = "0"
            f.cbSensAdr12Tenzo.Text = "00"
            ' Both tables are left empty, so every row asserted below has to come from the
            ' re-read.
            summ.Clear()
            tare.Clear()
            f.btnReReadAll.PerformClick()
            Assert.True(Reread(f))

            Assert.True(f.rbSummator.Checked)
            Assert.True(f.rbInternalNetworkRS485_2.Checked)
            Assert.True(f.rbOmnicmmProtocolRS485_2.Checked)
            Assert.True(f.rbModBUSProtocolKline.Checked)
            Assert.Equal("38400", f.cbSpeedRS485_2.Text)
            Assert.Equal(7, summ.Rows(0).Item(1))
            Assert.Equal(2.5D, summ.Rows(0).Item(2))
            Assert.Equal("Direct Delta -", summ.Rows(0).Item(5))
            ' Row 1 was never edited. Its value shows that saving row 0 left the neighbouring row
            ' as it was.
            Assert.Equal(2, summ.Rows(1).Item(1))
            Assert.Equal("5", f.cbAxle1.Text)
            Assert.Equal("2000", f.tbPeridGroup.Text)
            Assert.False(f.cbAutoVydacha.Checked)
            ' cbSensAdr11Tenzo was never set, so it keeps the value read when the form loaded.
            Assert.Equal("C0", f.cbSensAdr11Tenzo.Text)
            Assert.Equal("C3", f.cbSensAdr12Tenzo.Text)
            Assert.Equal("C5", f.cbSensAdr21Tenzo.Text)
            Assert.Equal(3, tare.Rows.Count)
            Assert.Equal(1500D, tare.Rows(2).Item(1))
            ' The volume is compared after rounding to three places, so a small difference in the
            ' value read back still passes.
            Assert.Equal(30D, Math.Round(CDec(tare.Rows(2).Item(2)), 3))
            Assert.Equal("Calibration Date: " & Now.Day & "." & Now.Month & "." & Now.Year, f.lbDateKalibr.Text)
            Assert.Empty(b.Messages)
        End Using
    End Sub

    <Theory>
    <InlineData("F1")>
    <InlineData("RSH10")>
    Public Sub SavesTheSettingsAndTableOfAnF1OrRsH10Device(ByVal sType As String)
        Using b As New Bench(sType)
            Dim f = Open(b)
            Assert.True(Loaded(f))
            f.TabControl1.SelectedTab = f.TabPage1
            f.rbAnalogSensor.Checked = True
            ' Format follows the current culture, so the expected text is built the same way
            ' instead of as a fixed literal.
            f.cbNormImp.Text = Format(3.75, "0.000")
            f.cbSmeschenieAnalog.Text = Format(0.5, "0.0000")
            Dim summ As DataTable = f.DataGridView3.DataSource
            summ.Rows(1).Item(2) = 5
            summ.Rows(1).Item(5) = "DifferenceT"
            ' A summator row deleted in the grid is written with the default record.
            CType(f.DataGridView3.Rows(9).DataBoundItem, DataRowView).Delete()
            Dim tare As DataTable = f.DataGridView1.DataSource
            ' A fourth row is appended with index 4, so the re-read must return four rows.
            tare.Rows.Add(4, 1400, 25)
            f.btnSaveDataImp.PerformClick()
            Assert.True(Reread(f))

            f.rbImpulsSensor.Checked = True
            f.cbNormImp.Text = ""
            summ.Clear()
            tare.Clear()
            f.btnReReadImp.PerformClick()
            Assert.True(Reread(f))

            Assert.True(f.rbAnalogSensor.Checked)
            Assert.Equal(Format(3.75, "0.000"), f.cbNormImp.Text)
            Assert.Equal(Format(0.5, "0.0000"), f.cbSmeschenieAnalog.Text)
            Assert.Equal(5D, summ.Rows(1).Item(2))
            Assert.Equal("DifferenceT", summ.Rows(1).Item(5))
            ' Row 2 was not edited, so its value shows the rest of the table survived the write.
            Assert.Equal("Dominator", summ.Rows(2).Item(5))
            Assert.Equal(10, summ.Rows.Count)
            Assert.Equal(0, summ.Rows(9).Item(1))
            Assert.Equal(4, tare.Rows.Count)
            Assert.Equal(1400D, tare.Rows(3).Item(1))
            Assert.Equal(25D, Math.Round(CDec(tare.Rows(3).Item(2)), 3))
            Assert.Empty(b.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub RejectsABadTareTableAndWritesNothing()
        Using b As New Bench("CAN")
            Dim f = Open(b)
            Assert.True(Loaded(f))
            f.TabControl1.SelectedTab = f.TabPage3
            Dim tare As DataTable = f.DataGridView1.DataSource
            ' Each case pairs three detector values with volumes, plus a fragment of the expected
            ' message. First volume 5 is nonzero, the second row's volume is 0, and values fall
            ' from 600 to 500.
            Dim cases = {({200, 5, 600, 40, 1000, 60}, "Volume in the first row must be 0"),
                         ({200, 0, 600, 0, 1000, 60}, "must not be set to 0 or negative"),
                         ({200, 0, 600, 40, 500, 60}, "previous Value of the Detector can not be greater")}
            For Each c In cases
                tare.Clear()
                For i = 0 To 2
                    ' Row i takes items 2i and 2i+1. For i = 1 those are items 2 and 3, such as
                    ' 600 and 40.
                    tare.Rows.Add(i + 1, c.Item1(2 * i), c.Item1(2 * i + 1))
                Next
                f.btnKalibrTarir.PerformClick()
                Assert.Contains(c.Item2, b.Messages.Last())
                Bench.Pause(500)
                ' The phase is still polling after the pause, so the rejected table started no
                ' write.
                Assert.InRange(CInt(Bench.Field(f, "iFaza")), 59, 60)
            Next
            f.TabControl1.SelectedTab = f.btnReRead
            f.btnReReadAll.PerformClick()
            Assert.True(Reread(f))
            ' The original volume and calibration date show the device kept what it held before
            ' the rejected attempts.
            Assert.Equal(40D, Math.Round(CDec(tare.Rows(1).Item(2)), 3))
            Assert.Equal("Calibration Date: 15.6.2024", f.lbDateKalibr.Text)
        End Using
    End Sub

    <Theory>
    <InlineData("F1")>
    <InlineData("CAN")>
    Public Sub AnotherDeviceOnTheLineDeniesAccess(ByVal sType As String)
        Using b As New Bench(sType)
            Dim f = Open(b)
            Assert.True(Loaded(f))
            b.StopDevice()
            b.StartDevice(sType, "54321")
            f.TabControl1.SelectedTab = f.TabPage3
            f.btnKalibrTarir.PerformClick()
            ' The calibrate click asks the restarted device for access. Its refusal is shown in
            ' the status strip.
            Assert.True(Bench.WaitFor(Function() f.tsslbLoadInd.Text = "Access denied!"))
            Bench.Pause(1000)
            Assert.Equal("Access denied!", f.tsslbLoadInd.Text)
            Assert.InRange(CInt(Bench.Field(f, "iFaza")), 59, 60)
        End Using
    End Sub

End Class
