''' <summary>
''' Covers two settings on the configuration side. A language menu click checks only its own item
''' and stores the choice in the application settings. It relabels the form at once and sets phase
''' 10, so the device is read again and the read-back labels come out in the new language. Turning
''' on the extended flag enables twelve per-table address boxes and disables the single address
''' boxes. A save and read-back keep the set values and show the unset ones as "-".
''' </summary>
Public Class LanguageTests

    <Fact>
    Public Sub LanguageChangesTheTextsAndIsSavedAndTheDeviceIsReadAgain()
        Using b As New Bench("BV6")
            Dim f = Open(b, "Rus")
            Assert.True(Loaded(f))
            Assert.Equal("Тип прибора: TELVETIA Difference T2", f.lbTipPrib.Text)
            Assert.Equal("Тарировка", f.TabPage3.Text)
            f.tsmEng.PerformClick()
            Assert.True(f.tsmEng.Checked)
            Assert.False(f.tsmRus.Checked)
            Assert.Equal("Eng", BriraVel.My.MySettings.Default.Language)
            Assert.Equal("Taring", f.TabPage3.Text)
            Assert.Equal("Save Configuration Data", f.btnKonfig.Text)
            Assert.Equal("Save Taring Data", f.btnKalibrTarir.Text)
            ' Phase 10 right after the click shows that a new read was started; Loaded then waits
            ' for it to reach 60.
            Assert.Equal(10, Bench.Field(f, "iFaza"))
            Assert.True(Loaded(f))
            Assert.Equal("Sensor Type: TELVETIA Difference T2", f.lbTipPrib.Text)
            ' Version numbers come back with a decimal comma, as in 1,1, in either language.
            Assert.Equal("Hardware version: 1,1", f.lbVer4.Text)
            Assert.Equal("Calibration Date: 15.6.2024", f.lbDateKalibr.Text)
            f.tsmRus.PerformClick()
            Assert.True(f.tsmRus.Checked)
            Assert.False(f.tsmEng.Checked)
            Assert.Equal("Rus", BriraVel.My.MySettings.Default.Language)
            Assert.Equal("Конфигурация", f.TabPage1.Text)
            Assert.Equal("Сохранить данные тарировки", f.btnKalibrTarir.Text)
            Assert.True(Loaded(f))
            ' The serial number starts with 08, the prefix of the BV6 type.
            Assert.Equal("Серийный номер: 08012345", f.lbSerNomer.Text)
            Assert.Equal("Версия аппаратной части: 1,1", f.lbVer4.Text)
            Assert.Empty(b.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub ExtendedSwitchesToTableAddressesWhichAreSavedAndReadBack()
        Using b As New Bench("BV12")
            Dim f = Open(b)
            Assert.True(Loaded(f))
            f.TabControl1.SelectedTab = f.TabPage1
            Assert.False(f.gbExt.Enabled)
            f.chbExt.Checked = True
            Assert.True(f.gbExt.Enabled)
            ' While the extended mode is on, the single device address and its ignore option
            ' cannot be edited.
            Assert.False(f.cbAdrrDUT.Enabled)
            Assert.False(f.cbIgnorDUT.Enabled)
            f.cbAdr11.Text = "3"
            f.cbAdr23.Text = "7"
            f.cbAdr43.Text = "10"
            Click(f, f.TabPage1, f.btnKonfig)
            Assert.True(Loaded(f))
            Assert.True(f.chbExt.Checked)
            Assert.False(f.cbAdrrDUT.Enabled)
            ' Boxes run from input 1 to input 4, three per input; only the three that were set
            ' keep numbers, and the rest read back as "-".
            Assert.Equal(New String() {"3", "-", "-", "-", "-", "7", "-", "-", "-", "-", "-", "10"},
                         {f.cbAdr11, f.cbAdr12, f.cbAdr13, f.cbAdr21, f.cbAdr22, f.cbAdr23, f.cbAdr31, f.cbAdr32, f.cbAdr33, f.cbAdr41, f.cbAdr42, f.cbAdr43}.Select(Function(c) c.Text).ToArray())

            ' Clearing the flag enables the single address again, and after the save the extended
            ' boxes return to "-".
            f.chbExt.Checked = False
            Assert.True(f.cbAdrrDUT.Enabled)
            f.cbAdrrDUT.Text = "4"
            Click(f, f.TabPage1, f.btnKonfig)
            Assert.True(Loaded(f))
            Assert.False(f.chbExt.Checked)
            Assert.False(f.gbExt.Enabled)
            Assert.Equal("-", f.cbAdr11.Text)
            Assert.Equal("4", f.cbAdrrDUT.Text)
        End Using
    End Sub

End Class
