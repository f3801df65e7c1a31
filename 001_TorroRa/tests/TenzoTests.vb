''' <summary>
''' Drives the strain-gauge page of a CAN device through one sequence. It waits for a connection in
''' work mode, then switches to calibration mode and captures zero and a 1500 kg reference. It
''' returns to work mode and changes the sensor address. Each action must add exactly one message,
''' checked by count and text, while the labels the form updates as it polls confirm the state.
''' </summary>
Public Class TenzoTests

    <Fact>
    Public Sub CalibratesTheStrainGaugeSensorAndSetsItsAddress()
        Using b As New Bench("CAN")
            Dim f = Open(b)
            Assert.True(Loaded(f))
            f.TabControl1.SelectedTab = f.TabPage5
            Assert.True(Bench.WaitFor(Function() f.lbStatusTenzo.Text = "Status: connected!" AndAlso f.lbCodADC.Text = "Load, kg: 0"))
            Assert.Equal("Calibration: empty - no, full - no", f.lbCalibrTenzo.Text)
            Assert.True(f.rbModeWorkTenzo.Checked)
            ' The zero-capture button is disabled in work mode and enables only once calibration
            ' mode shows an ADC code.
            Assert.False(f.btnEmptyTenzo.Enabled)

            f.rbModeCalibrTenzo.PerformClick()
            Assert.True(Bench.WaitFor(Function() f.lbCodADC.Text.StartsWith("ADC code: ") AndAlso f.btnEmptyTenzo.Enabled))
            f.btnEmptyTenzo.PerformClick()
            Assert.True(Bench.WaitFor(Function() b.Messages.Count = 1))
            Assert.Equal("Capture zero occurred successfully!", b.Messages(0))
            Bench.Pause(1000)
            f.tbLoadTenzo.Text = "1500"
            f.btnRefTenzo.PerformClick()
            Assert.True(Bench.WaitFor(Function() b.Messages.Count = 2))
            Assert.Equal("Capture pattern has been successful!", b.Messages(1))
            Assert.True(Bench.WaitFor(Function() f.lbCalibrTenzo.Text = "Calibration: empty - yes, full - yes"))

            ' The stand-in's ADC code keeps rising, as under a growing load.
            f.rbModeWorkTenzo.PerformClick()
            ' Substring(10) drops the ten characters of "Load, kg: ", so "Load, kg: 1620" yields
            ' 1620, which passes since it exceeds 1500.
            Assert.True(Bench.WaitFor(Function() f.lbCodADC.Text.StartsWith("Load, kg: ") AndAlso CInt(f.lbCodADC.Text.Substring(10)) > 1500))
            Assert.Equal("Temperature value: 25", f.lbVoltTempTenzo.Text)

            f.cbAdrTenzo.Text = "C7"
            ' With cbAdrTenzo at C7 the request fails and the error becomes the third message.
            f.btnSetAdrTenzo.PerformClick()
            Assert.True(Bench.WaitFor(Function() b.Messages.Count = 3))
            Assert.Equal("Address setting error!", b.Messages(2))
            ' The address is set whatever the calibration address field holds.
            f.cbAdrSensTenzo.Text = ""
            f.cbAdrTenzo.Text = "C0"
            f.cbNewAdrTenzo.Text = "C4"
            f.btnSetAdrTenzo.PerformClick()
            Assert.True(Bench.WaitFor(Function() b.Messages.Count = 4))
            Assert.Equal("New address assigned!", b.Messages(3))
            ' After the change nothing answers at the old address, until cbAdrSensTenzo is set to
            ' the new one, C4.
            Assert.True(Bench.WaitFor(Function() f.lbStatusTenzo.Text = "Status: disconnected!"))
            f.cbAdrSensTenzo.Text = "C4"
            Assert.True(Bench.WaitFor(Function() f.lbStatusTenzo.Text = "Status: connected!"))
        End Using
    End Sub

End Class
