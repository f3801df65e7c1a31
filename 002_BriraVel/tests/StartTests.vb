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

End Module

Public Class StartTests

    <Fact>
    Public Sub MainWindowLoadsAndReportsAMissingPort()
        Using b As New Bench()
            Dim f = Open(b, "Eng")
            Assert.True(Bench.WaitFor(Function() b.Messages.Count > 0, 10))
            Assert.True(f.tsmEng.Checked)
            Assert.False(f.TabControl1.TabPages.Contains(f.TabPage5))
            Assert.Equal("TELVETIA DIFFERENCE T User Configurator v1.01", f.Text)
            Assert.StartsWith("Port open Error: " & b.Port, b.Messages(0))
        End Using
    End Sub

End Class
