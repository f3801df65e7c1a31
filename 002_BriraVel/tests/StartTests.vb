''' <summary>
''' Shared helpers open the main form with chosen settings and watch its private state, and the
''' start tests use them to check port handling, settings persistence and type identification. Open
''' writes the port, the language and a false Kalibrovka into the application settings before
''' showing the default form instance, so the form starts with them. Loaded polls the fields iFaza,
''' iKontrolAdresa and iPage through Bench.Field, Table reads the private array DTData, and Click
''' selects a tab before pressing a button. The other test classes start from Open and Loaded.
''' </summary>
Public Module Brira

    ''' <summary>Shows the main window as the program's start makes it, with the given settings.</summary>
    Public Function Open(ByVal b As Bench, Optional ByVal sLanguage As String = "Eng") As BriraVel.BriraVel
        BriraVel.My.MySettings.Default.ComPort = b.Port
        BriraVel.My.MySettings.Default.Language = sLanguage
        BriraVel.My.MySettings.Default.Kalibrovka = False
        Dim f As BriraVel.BriraVel = BriraVel.My.MyProject.Forms.BriraVel
        b.Form = f
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Waits until the device is read, its inputs are polled (phase 60) and the answer to the
    ''' access request of phase 55 is in (it moves iKontrolAdresa up to iPage).
    ''' </summary>
    Public Function Loaded(ByVal f As BriraVel.BriraVel, Optional ByVal iSeconds As Integer = 30) As Boolean
        ' Returns False if both conditions do not hold together within iSeconds, which is 30 by
        ' default.
        Return Bench.WaitFor(Function() CInt(Bench.Field(f, "iFaza")) = 60 AndAlso
                                 CInt(Bench.Field(f, "iKontrolAdresa")) >= CInt(Bench.Field(f, "iPage")), iSeconds)
    End Function

    ''' <summary>Tare table k as the form holds it.</summary>
    Public Function Table(ByVal f As BriraVel.BriraVel, ByVal k As Integer) As DataTable
        ' DTData has twelve tables, index 0 to 11, even on types with fewer inputs; the unused
        ' ones have no rows.
        Return CType(Bench.Field(f, "DTData"), DataTable())(k)
    End Function

    ''' <summary>Clicks a button on its tab, as a user does.</summary>
    Public Sub Click(ByVal f As BriraVel.BriraVel, ByVal oPage As TabPage, ByVal oButton As Button)
        f.TabControl1.SelectedTab = oPage
        ' DoEvents lets the tab change be handled before the click, as when a user switches tabs
        ' first.
        Application.DoEvents()
        oButton.PerformClick()
    End Sub

End Module

Public Class StartTests

    <Fact>
    Public Sub MainWindowLoadsAndReportsAMissingPort()
        Using b As New Bench()
            Dim f = Open(b, "Eng")
            Assert.True(Bench.WaitFor(Function() b.Messages.Count > 0, 10))
            Assert.True(f.tsmEng.Checked)
            ' TabPage5 is not among the tabs with the settings Open writes.
            Assert.False(f.TabControl1.TabPages.Contains(f.TabPage5))
            Assert.Equal("TELVETIA DIFFERENCE T User Configurator v1.01", f.Text)
            Assert.StartsWith("Port open Error: " & b.Port, b.Messages(0))
        End Using
    End Sub

    <Fact>
    Public Sub TypedPortOpensAndReadsTheDeviceABadOneShowsTheErrorAndTheSettingsAreSaved()
        ' A first start: no saved settings, and the default port COM1 is not there.
        Dim oSettings As BriraVel.My.MySettings = BriraVel.My.MySettings.Default
        ' Deleting the test host's user settings folders makes Reload fall back to the defaults,
        ' which here mean port COM1 and Russian texts.
        For Each sDir In Directory.GetDirectories(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "BriraVel.Tests_*", SearchOption.AllDirectories)
            Directory.Delete(sDir, True)
        Next
        oSettings.Reload()
        Using b As New Bench("BV3")
            Dim f As BriraVel.BriraVel = BriraVel.My.MyProject.Forms.BriraVel
            b.Form = f
            f.Show()
            ' Exactly one message, the port error in Russian, the default language.
            Assert.True(Bench.WaitFor(Function() b.Messages.Count = 1, 10))
            Assert.StartsWith("Ошибка открытия порта: COM1!", b.Messages(0))
            ' The port name with X appended cannot be opened and gives a second error naming it.
            Dim sBad As String = b.Port & "X"
            ' The queued name answers the port prompt shown by tsmComPort.
            b.Inputs.Enqueue(sBad)
            f.tsmComPort.PerformClick()
            Assert.True(Bench.WaitFor(Function() b.Messages.Count = 2, 10))
            Assert.StartsWith("Ошибка открытия порта: " & sBad & "!", b.Messages(1))
            b.Inputs.Enqueue(b.Port)
            f.tsmComPort.PerformClick()
            Assert.True(Loaded(f))
            Assert.Equal("Серийный номер: 07012345", f.lbSerNomer.Text)
            Assert.Equal(2, b.Messages.Count)
            ' The next start reads the port and keeps the other settings.
            oSettings.Reload()
            ' Only the port was changed through the menu; the language stays the Russian default
            ' and Kalibrovka stays False.
            Assert.Equal(b.Port, oSettings.ComPort)
            Assert.Equal("Rus", oSettings.Language)
            Assert.False(oSettings.Kalibrovka)
        End Using
    End Sub

    ''' <summary>
    ''' Each type has its model suffix, serial prefix and table count: three for BV3, six for BV6,
    ''' twelve for BV12.
    ''' </summary>
    <Theory>
    <InlineData("BV3", "T", "07", 3)>
    <InlineData("BV6", "T2", "08", 6)>
    <InlineData("BV12", "T4", "09", 12)>
    Public Sub IdentifiesAndReadsEachType(ByVal sType As String, ByVal sModel As String, ByVal sPrefix As String, ByVal iTables As Integer)
        Using b As New Bench(sType)
            Dim f = Open(b, "Eng")
            Assert.True(Loaded(f))
            Assert.Equal("Sensor Type: TELVETIA Difference " & sModel, f.lbTipPrib.Text)
            Assert.Equal("Serial Numder: " & sPrefix & "012345", f.lbSerNomer.Text)
            Assert.Equal("Configuration version: 1,2", f.lbVer1.Text)
            Assert.Equal("Firmware version: 1,1", f.lbVer2.Text)
            Assert.Equal("Protocol version: 1,2", f.lbVer3.Text)
            Assert.Equal("Hardware version: 1,1", f.lbVer4.Text)
            Assert.Equal("Calibration Date: 15.6.2024", f.lbDateKalibr.Text)
            Assert.True(f.cbPodUpit.Checked)
            Assert.True(f.rbRS485.Checked)
            Assert.False(f.cbTerminator.Checked)
            Assert.True(f.cbPodtyashka.Checked)
            Assert.False(f.chbVoltage.Checked)
            Assert.False(f.chbExt.Checked)
            Assert.Equal("6,4", f.cbPorogFiltr.Text)
            Assert.Equal("1,6", f.cbDetector.Text)
            Assert.Equal("200", f.cbUpPorog.Text)
            Assert.Equal("100", f.cbLowPorog.Text)
            Assert.Equal("1", f.cbAdrrDUT.Text)
            Assert.Equal("19200", f.cbSpeedOmni.Text)
            ' Input group 2 is enabled from six tables up, and group 4 only with twelve.
            Assert.Equal(iTables >= 6, f.gbInput2.Enabled)
            Assert.Equal(iTables = 12, f.gbInput4.Enabled)
            For k = 0 To 11
                Dim t As DataTable = Table(f, k)
                ' Tables beyond the type's count stay empty; each used table k has voltage 2000 +
                ' 100 × k in row 1, for example 2500 for table 5, and load 2000 in row 2.
                Assert.Equal(If(k < iTables, 3, 0), t.Rows.Count)
                If k < iTables Then
                    Assert.Equal(2000 + 100 * k, t.Rows(1).Item(1))
                    Assert.Equal(2000D, t.Rows(2).Item(2))
                End If
            Next
            Assert.Empty(b.Messages)
        End Using
    End Sub

End Class
