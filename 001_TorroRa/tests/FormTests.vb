Public Class FormTests

    <Fact>
    Public Sub TareRowsAreAddedAndDeleted()
        Using b As New Bench("F1")
            Dim f = Open(b)
            Assert.True(Loaded(f))
            f.TabControl1.SelectedTab = f.TabPage3
            Dim tare As DataTable = f.DataGridView1.DataSource
            ' The current cell is placed on the second record, so the delete buttons act on row
            ' index 1.
            f.DataGridView1.CurrentCell = f.DataGridView1.Rows(1).Cells(0)
            b.Reply = DialogResult.No
            ' With No as the reply, the record is kept and the table still has 3 rows.
            f.btnDeleteZap.PerformClick()
            Assert.Equal(3, tare.Rows.Count)
            b.Reply = DialogResult.Yes
            f.btnDeleteZap.PerformClick()
            ' Each of the two clicks asked once, and the texts are recorded in order.
            Assert.Equal({"You want to delete current Record?", "You want to delete current Record?"}, b.Messages)
            Assert.Equal(2, tare.Rows.Count)
            Assert.Equal(1000D, tare.Rows(1).Item(1))
            ' The former third row (volume 1000) has moved up, and its number in column 0 has
            ' become 2.
            Assert.Equal(2, tare.Rows(1).Item(0))
            f.btnAddZapis.PerformClick()
            Assert.Equal(3, tare.Rows.Count)
            ' After a deletion, the added row gets 10.5 in column 2.
            Assert.Equal(10.5D, tare.Rows(2).Item(2))
            b.Reply = DialogResult.No
            f.btnDeleteAllZap.PerformClick()
            Assert.Equal(3, tare.Rows.Count)
            b.Reply = DialogResult.Yes
            f.btnDeleteAllZap.PerformClick()
            Assert.Equal(0, tare.Rows.Count)
            f.btnAddZapis.PerformClick()
            ' In an empty table, the first added row gets 0 in column 2.
            Assert.Equal(0D, tare.Rows(0).Item(2))
        End Using
    End Sub

    <Fact>
    Public Sub LanguageAndCalibrationModeAreSwitchedAndSaved()
        Using b As New Bench("F1")
            Dim f = Open(b)
            Assert.True(Loaded(f))
            ' The language is stored in My.Settings at once, and the other language item is
            ' unchecked.
            f.tsmRus.PerformClick()
            Assert.Equal("Rus", TorroRa.My.MySettings.Default.Language)
            Assert.False(f.tsmEng.Checked)
            Assert.Equal("Тарировка", f.TabPage3.Text)
            Assert.True(Loaded(f))
            Assert.Equal("Тип прибора: TELVETIA Display F1", f.lbTipPrib.Text)
            ' Calibration mode renames the tare tab and disables adding records.
            f.tsmKalibrovka.PerformClick()
            Assert.True(TorroRa.My.MySettings.Default.Kalibrovka)
            Assert.Equal("Калибровка", f.TabPage3.Text)
            Assert.False(f.btnAddZapis.Enabled)
            f.tsmEng.PerformClick()
            Assert.Equal("Eng", TorroRa.My.MySettings.Default.Language)
            Assert.False(f.tsmRus.Checked)
            ' Going back to English does not re-enable adding records. Only leaving calibration
            ' mode at the next step does that.
            Assert.False(f.btnAddZapis.Enabled)
            f.tsmKalibrovka.PerformClick()
            Assert.False(TorroRa.My.MySettings.Default.Kalibrovka)
            Assert.Equal("Taring", f.TabPage3.Text)
            Assert.True(f.btnAddZapis.Enabled)
            Assert.True(Loaded(f))
            Assert.Equal("Sensor Type: TELVETIA Display F1", f.lbTipPrib.Text)
        End Using
    End Sub

    <Fact>
    Public Sub GridTitlesFollowTheLanguageAndTheMode()
        Using b As New Bench("CAN")
            Dim f = Open(b, "Rus")
            Assert.True(Loaded(f))
            ' Both tabs are visited while the language is Russian, so the grids are built before
            ' the switch to English.
            f.TabControl1.SelectedTab = f.TabPage3
            f.TabControl1.SelectedTab = f.TabPage6
            f.tsmEng.PerformClick()
            Assert.True(Loaded(f))
            Dim Titles = Function(g As DataGridView) g.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.HeaderText)
            Assert.Equal({"№", "Voltage, V", "Volume, l"}, Titles(f.DataGridView1))
            ' The last header of DataGridView3 stays in Russian after the switch, as the form
            ' leaves it.
            Assert.Equal({"№", "Address", "Volume, l", "Minimal Value", "Maximal Value", "Тип прибора"}, Titles(f.DataGridView3))
            Assert.True(f.DataGridView3.Columns(0).ReadOnly)
            Assert.Equal(10, f.DataGridView3.Rows.Count)
            ' btnReRead is assigned as a tab page here, and the choice of mode is made on it.
            f.TabControl1.SelectedTab = f.btnReRead
            f.rbDifference01.PerformClick()
            f.TabControl1.SelectedTab = f.TabPage3
            ' After rbDifference01, the tare grid's third column is headed in tonnes instead of
            ' litres.
            Assert.Equal({"№", "Voltage, V", "Load, t"}, Titles(f.DataGridView1))
        End Using
    End Sub

    <Fact>
    Public Sub AnUnsupportedDeviceClosesTheWindow()
        Using b As New Bench("BV6")
            Dim f = Open(b)
            ' The form closes itself after the BV6 device's box has been answered, so the test
            ' waits up to 15 seconds for it to be disposed.
            Assert.True(Bench.WaitFor(Function() f.IsDisposed, 15))
            Assert.Equal({"The device is not supported by this software!"}, b.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub TheTypedPortIsOpenedAndSaved()
        ' A first start: no saved settings, and the default port COM1 is not there.
        For Each sDir In IO.Directory.GetDirectories(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "TorroRa.Tests_*", IO.SearchOption.AllDirectories)
            ' Deleting these folders removes the user settings saved by earlier runs, and Reload
            ' then falls back to the defaults.
            IO.Directory.Delete(sDir, True)
        Next
        TorroRa.My.MySettings.Default.Reload()
        ' No device type is given, so no socat line exists yet and the default port cannot be
        ' opened.
        Using b As New Bench()
            ' The default form instance is shown directly, so it tries the default port before any
            ' line exists.
            Dim f As TorroRa.TorroRa = TorroRa.My.MyProject.Forms.TorroRa
            b.Form = f
            f.Show()
            ' The error arrives in Russian, the default language, and is answered with OK.
            Assert.True(Bench.WaitFor(Function() b.Messages.Count = 1, 10))
            Assert.Equal("Ошибка открытия порта: COM1! Выберите в настройках действующий COM порт!", b.Messages(0))
            b.StartDevice("RSH10")
            ' No file exists under the port path with x added, so opening it fails and a second
            ' error box appears.
            b.Inputs.Enqueue(b.Port & "x")
            f.tsmComPort.PerformClick()
            Assert.Equal("Ошибка открытия порта: " & b.Port & "x! Выберите в настройках действующий COM порт!", b.Messages(1))
            b.Inputs.Enqueue(b.Port)
            f.tsmComPort.PerformClick()
            ' The real port opens without any message box.
            Assert.Equal(2, b.Messages.Count)
            Assert.True(Loaded(f))
            Assert.Equal("Тип прибора: TELVETIA Display RS", f.lbTipPrib.Text)
            Assert.Equal("Версия прошивки: 1.8", f.lbVer2.Text)
            ' The next start opens that port and keeps the other settings.
            TorroRa.My.MySettings.Default.Reload()
            Assert.Equal(b.Port, TorroRa.My.MySettings.Default.ComPort)
            Assert.Equal("Rus", TorroRa.My.MySettings.Default.Language)
            ' The port is saved while Language and Kalibrovka keep their default values.
            Assert.False(TorroRa.My.MySettings.Default.Kalibrovka)
        End Using
    End Sub

    <Fact>
    Public Sub CountersMoveAndALostDeviceIsSearchedAgain()
        Using b As New Bench("F1")
            Dim f = Open(b)
            Assert.True(Loaded(f))
            Assert.True(Bench.WaitFor(Function() f.lbPodNom.Text.StartsWith("Volume in the Mode ""Nominal"": 1234.5")))
            Dim s As String = f.lbPodNom.Text
            Assert.True(Bench.WaitFor(Function() f.lbPodNom.Text <> s))
            ' The label text compares greater than the earlier text, since the counters keep
            ' increasing from 1234.5.
            Assert.True(String.Compare(f.lbPodNom.Text, s) > 0)
            Assert.StartsWith("Total Time: 300.0", f.lbPodSummTime.Text)
            Assert.StartsWith("Total Volume: 4938.0", f.lbWorkObem.Text)
            b.StopDevice()
            ' Killing the device process blanks the type label and returns the status to the
            ' search for a device.
            Assert.True(Bench.WaitFor(Function() f.lbTipPrib.Text = "Device Type: " AndAlso f.tsslbLoadInd.Text = "Device Search"))
            ' The Port file still exists, so no new socat is started; only a CAN device process
            ' attaches to the same line.
            b.StartDevice("CAN")
            Assert.True(Loaded(f))
            Assert.Equal("Sensor Type: TELVETIA Display CAN", f.lbTipPrib.Text)
        End Using
    End Sub

    <Theory>
    <InlineData("F1")>
    <InlineData("RSH10")>
    <InlineData("CAN")>
    <InlineData("RSH20")>
    Public Sub ModeAndInterfaceButtonsEnableTheirGroups(ByVal sType As String)
        Using b As New Bench(sType)
            Dim f = Open(b)
            Assert.True(Loaded(f))
            f.TabControl1.SelectedTab = f.btnReRead
            f.rbSummator.PerformClick()
            Assert.True(f.gbKline.Enabled)
            Assert.True(f.rbInternalNetworkKline.Checked)
            Assert.True(f.rbKlineProtocolKline.Checked)
            Assert.True(f.rbModBUSProtocolKline.Enabled)
            ' Only RSH10 enables RS232, RS485_1 is enabled for RSH10 and CAN, and the second
            ' RS485/CAN group is enabled for CAN and RSH20.
            Assert.Equal(sType = "RSH10", f.gbRS232.Enabled)
            Assert.Equal(sType = "RSH10" Or sType = "CAN", f.gbRS485_1.Enabled)
            Assert.Equal(sType = "CAN" Or sType = "RSH20", f.gbRS485_2_CAN.Enabled)
            Assert.Equal(sType <> "F1", f.rbModBUSProtocolRS485_1.Checked)
            Assert.Equal(sType = "CAN" Or sType = "RSH20", f.rbModBUSProtocolRS485_2.Checked)
            ' Whether this button is enabled depends on the device type, so the step runs only
            ' where it applies.
            If f.rbInternalNetworkRS485_2.Enabled Then
                f.rbInternalNetworkRS485_2.PerformClick()
                Assert.True(f.rbKlineProtocolRS485_2.Checked)
                Assert.True(f.rbOmnicmmProtocolRS485_2.Enabled)
            End If
            f.rbAnalogSensor.PerformClick()
            Assert.True(f.rbAnalogInput.Checked)
            Assert.True(f.cbSmeschenieAnalog.Enabled)
            ' The analog sensor mode turns off ModBUS on K-line and leaves RS485_1 enabled only
            ' for RSH10.
            Assert.False(f.rbModBUSProtocolKline.Enabled)
            Assert.Equal(sType = "RSH10", f.gbRS485_1.Enabled)
            If sType = "CAN" Then
                ' Only the CAN device offers CAN sensors, which disable K-line and select the CAN
                ' interface with J1939.
                f.rbSensorsCAN.PerformClick()
                Assert.False(f.gbKline.Enabled)
                Assert.True(f.rbCAN.Checked)
                Assert.True(f.rbJ1939Protocol.Checked)
            End If
        End Using
    End Sub

End Class
