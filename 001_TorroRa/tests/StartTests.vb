''' <summary>
''' Holds the helpers the tests share, plus the start-up tests. Open writes the port, language and
''' calibration flag into the application settings, then takes the default form instance, hands it
''' to the bench and shows it. Loaded and Reread read the form's iFaza field by name through
''' Bench.Field. Loaded waits for a phase from 59 to 99, then another half second. Reread first
''' waits for phase 10, so it succeeds only when the exchange restarts. The start tests check the
''' chosen language and the values shown for each device type.
''' </summary>
Public Module Torro

    ''' <summary>Shows the main window as the program's start makes it, with the given settings.</summary>
    Public Function Open(ByVal b As Bench, Optional ByVal sLanguage As String = "Eng") As TorroRa.TorroRa
        TorroRa.My.MySettings.Default.ComPort = b.Port
        TorroRa.My.MySettings.Default.Language = sLanguage
        TorroRa.My.MySettings.Default.Kalibrovka = False
        ' My.Forms returns the project's default instance and creates one when none is live.
        Dim f As TorroRa.TorroRa = TorroRa.My.MyProject.Forms.TorroRa
        b.Form = f
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Waits until the device is read and the counters are polled (phase 59 or later), and for the
    ''' answer to the access request of phase 55, as a user would before the next click.
    ''' </summary>
    Public Function Loaded(ByVal f As TorroRa.TorroRa) As Boolean
        ' Phases of 100 and above do not count, so only 59 to 99 ends the wait. A False from
        ' WaitFor returns at once, without the pause.
        If Not Bench.WaitFor(Function() CInt(Bench.Field(f, "iFaza")) >= 59 AndAlso CInt(Bench.Field(f, "iFaza")) < 100) Then Return False
        Bench.Pause(500)
        Return True
    End Function

    ''' <summary>Waits for a restart of the exchange (phase 10), such as after a write, and the read.</summary>
    Public Function Reread(ByVal f As TorroRa.TorroRa) As Boolean
        ' AndAlso skips Loaded when phase 10 never appears. A form already polling therefore fails
        ' until the exchange restarts.
        Return Bench.WaitFor(Function() CInt(Bench.Field(f, "iFaza")) = 10) AndAlso Loaded(f)
    End Function

End Module

Public Class StartTests

    <Fact>
    Public Sub MainWindowLoadsAndReportsAMissingPort()
        Using b As New Bench()
            Dim f = Open(b, "Rus")
            ' With no device attached, the test waits for the first recorded message, the port
            ' error.
            Assert.True(Bench.WaitFor(Function() b.Messages.Count > 0, 10))
            Assert.True(f.tsmRus.Checked)
            Assert.False(f.tsmEng.Checked)
            Assert.Equal(9, f.TabControl1.TabPages.Count)
            Assert.Equal("Тарировка", f.TabPage3.Text)
            ' The message must begin with the Russian port-open error followed by the configured
            ' port name.
            Assert.StartsWith("Ошибка открытия порта: " & b.Port, b.Messages(0))
        End Using
    End Sub

    <Fact>
    Public Sub ReadsAnF1Device()
        Using b As New Bench("F1")
            Dim f = Open(b)
            Assert.True(Loaded(f))
            Assert.Equal("Sensor Type: TELVETIA Display F1", f.lbTipPrib.Text)
            Assert.Equal("Serial Numder: 50012345", f.lbSerNomer.Text)
            Assert.Equal("Firmware version: 1.7", f.lbVer2.Text)
            Assert.Equal("Hardware version: 1.1", f.lbVer4.Text)
            Assert.Equal("Calibration Date: 15.6.2024", f.lbDateKalibr.Text)
            Assert.True(f.rbImpulsSensor.Checked)
            Assert.True(f.cbPodtagkaKline.Checked)
            Assert.Equal(Format(2.5, "0.000"), f.cbNormImp.Text)
            Assert.Equal("19200", f.cbSpeedRS485_1.Text)
            Dim t As DataTable = f.DataGridView1.DataSource
            Assert.Equal(3, t.Rows.Count)
            Assert.Equal(600D, t.Rows(1).Item(1))
            ' Rounding to three places lets a volume read back with extra digits still equal 40.
            Assert.Equal(40D, Math.Round(CDec(t.Rows(1).Item(2)), 3))
            Assert.Empty(b.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub ReadsACanDevice()
        Using b As New Bench("CAN")
            Dim f = Open(b)
            Assert.True(Loaded(f))
            Assert.Equal("Sensor Type: TELVETIA Display CAN", f.lbTipPrib.Text)
            Assert.Equal("Hardware version: 2.0", f.lbVer4.Text)
            Assert.True(f.rbTenzoSensors.Checked)
            Assert.True(f.rbExternalNetworkKline.Checked)
            Assert.True(f.rbJ1939Protocol.Checked)
            Assert.Equal("C0", f.cbSensAdr11Tenzo.Text)
            Assert.Equal("00", f.cbSensAdr21Tenzo.Text)
            Assert.Equal("3", f.cbAxle3.Text)
            Assert.Equal("1000", f.tbPeridGroup.Text)
            Assert.True(f.cbAutoVydacha.Checked)
            Assert.Equal(3, CType(f.DataGridView1.DataSource, DataTable).Rows.Count)
            Assert.Empty(b.Messages)
        End Using
    End Sub

End Class
