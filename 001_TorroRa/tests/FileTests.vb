Imports System.IO

Public Class FileTests

    <Theory>
    <InlineData("F1")>
    <InlineData("RSH10")>
    <InlineData("CAN")>
    Public Sub LoadsTheConfigurationSavedFromADevice(ByVal sType As String)
        Using b As New Bench(sType)
            Dim f = Open(b)
            Assert.True(Loaded(f))
            Dim sFile As String = Path.Combine(b.Folder, "device.sav")
            ' The answerer types this path into the save dialog. Without a queued input, the
            ' dialog would be cancelled.
            b.Inputs.Enqueue(sFile)
            f.tsmiSaveKonfToFile.PerformClick()
            Assert.True(File.Exists(sFile))
            Assert.Equal(" Data is saved", f.tsslbLoadInd.Text)

            ' The grids are bound to these DataTables, so clearing the tables empties the grids,
            ' and any rows found later must have come from the loaded file.
            Dim summ As DataTable = f.DataGridView3.DataSource
            Dim tare As DataTable = f.DataGridView1.DataSource
            ' Every field is changed away from its saved value, so each assertion below proves
            ' that the load restored it.
            f.rbChastotnSensor.Checked = True
            f.cbNormImp.Text = ""
            f.lbDateKalibr.Text = ""
            summ.Clear()
            tare.Clear()
            b.Inputs.Enqueue(sFile)
            f.tsmiLoadKonfFromFile.PerformClick()

            Assert.Equal("Data is loaded", f.tsslbLoadInd.Text)
            ' A CAN device comes back with the tenzo sensor option selected, and the other types
            ' come back with the impulse sensor option.
            Assert.Equal(sType <> "CAN", f.rbImpulsSensor.Checked)
            Assert.Equal(sType = "CAN", f.rbTenzoSensors.Checked)
            Assert.Equal(Format(2.5, "0.000"), f.cbNormImp.Text)
            Assert.Equal("Calibration Date: 15.6.2024", f.lbDateKalibr.Text)
            ' The summator table is restored with all 10 rows, and its third row has 3 in column
            ' 1.
            Assert.Equal(10, summ.Rows.Count)
            Assert.Equal(3, summ.Rows(2).Item(1))
            Assert.Equal(3, tare.Rows.Count)
            Assert.Equal(1000D, tare.Rows(2).Item(1))
        End Using
    End Sub

    <Fact>
    Public Sub ARefusedFileLeavesTheSaveToTheDeviceWorking()
        Using b As New Bench("F1")
            Dim f = Open(b)
            Assert.True(Loaded(f))
            Dim sFile As String = Path.Combine(b.Folder, "short.sav")
            ' A 10-character file is refused by the load, and the status text reports the error.
            File.WriteAllText(sFile, "0123456789")
            b.Inputs.Enqueue(sFile)
            f.tsmiLoadKonfFromFile.PerformClick()
            Assert.Equal("Error! Data is not loaded!", f.tsslbLoadInd.Text)
            f.TabControl1.SelectedTab = f.TabPage1
            f.btnSaveDataImp.PerformClick()
            Assert.True(Reread(f))
            ' The save to the device still goes through after the failed load, with no message box
            ' at all.
            Assert.Empty(b.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub SavesAndLoadsTheTareTable()
        Using b As New Bench("F1")
            Dim f = Open(b)
            Assert.True(Loaded(f))
            Dim tare As DataTable = f.DataGridView1.DataSource
            ' Editing a cell before the save lets the value 12.5 after the load prove that the
            ' edit was written to the .sat file.
            tare.Rows(2).Item(2) = 12.5
            Dim sFile As String = Path.Combine(b.Folder, "table.sat")
            b.Inputs.Enqueue(sFile)
            f.tsmiSaveTarrToFile.PerformClick()
            tare.Clear()
            b.Inputs.Enqueue(sFile)
            f.tsmiLoadTarrFromFile.PerformClick()
            Assert.Equal("Data is loaded", f.tsslbLoadInd.Text)
            Assert.Equal(3, tare.Rows.Count)
            Assert.Equal(600D, tare.Rows(1).Item(1))
            Assert.Equal(12.5D, tare.Rows(2).Item(2))
        End Using
    End Sub

End Class
