''' <summary>
''' Covers the menu commands that move data between the form and files. The configuration image is
''' saved from the device's values and can be loaded back into the form, then written to the device
''' with the normal save. A file the load refuses must leave that normal save working. The taring
''' file holds every table as text, and loading it restores tables that were cleared or edited.
''' </summary>
Public Class FileTests

    <Fact>
    Public Sub ConfigurationFileSavesTheDeviceAndLoadsBackIntoTheForm()
        Using b As New Bench("BV6")
            Dim f = Open(b)
            Assert.True(Loaded(f))
            Dim sFile As String = Path.Combine(b.Folder, "factory.sav")
            ' Cancelled: nothing is written.
            f.tsmiSaveKonfToFile.PerformClick()
            Assert.False(File.Exists(sFile))
            ' Queuing a path makes the next file prompt answer with it; the click above had
            ' nothing queued and so wrote no file.
            b.Inputs.Enqueue(sFile)
            f.tsmiSaveKonfToFile.PerformClick()
            Assert.Equal(" Data is saved", f.tsslbLoadInd.Text)
            Dim bSaved() As Byte = File.ReadAllBytes(sFile)
            ' The saved image always has this fixed length of 28673 bytes.
            Assert.Equal(28673, bSaved.Length)
            Assert.Equal(200, bSaved(&H864))

            ' The device is changed, then the file is loaded and written back to it.
            f.cbUpPorog.Text = "350"
            f.TabControl1.SelectedTab = f.TabPage3
            f.DataGridView1.Rows(1).Cells(2).Value = 700D
            Click(f, f.TabPage1, f.btnKonfig)
            Assert.True(Loaded(f))
            Assert.Equal("350", f.cbUpPorog.Text)
            Assert.Equal(700D, Math.Round(CDec(Table(f, 0).Rows(1).Item(2)), 3))
            b.Inputs.Enqueue(sFile)
            f.tsmiLoadKonfFromFile.PerformClick()
            Assert.Equal("Data is loaded", f.tsslbLoadInd.Text)
            Assert.Equal("200", f.cbUpPorog.Text)
            ' Straight after the file load the cell holds exactly 1000; after the device round
            ' trip the value is rounded to three places before comparing.
            Assert.Equal(1000D, Table(f, 0).Rows(1).Item(2))
            ' Saving to the device after the file load must bring back the file's values, not the
            ' 350 and 700 saved before.
            Click(f, f.TabPage1, f.btnKonfig)
            Assert.True(Loaded(f))
            Assert.Equal("200", f.cbUpPorog.Text)
            Assert.Equal(1000D, Math.Round(CDec(Table(f, 0).Rows(1).Item(2)), 3))
        End Using
    End Sub

    <Fact>
    Public Sub ARefusedFileLeavesTheSaveToTheDeviceWorking()
        Using b As New Bench("BV6")
            Dim f = Open(b)
            Assert.True(Loaded(f))
            Dim sFile As String = Path.Combine(b.Folder, "short.sav")
            ' A ten-character text file is given to the configuration load, which refuses it.
            File.WriteAllText(sFile, "0123456789")
            b.Inputs.Enqueue(sFile)
            f.tsmiLoadKonfFromFile.PerformClick()
            Assert.Equal("Error! Data is not loaded!", f.tsslbLoadInd.Text)
            ' The refusal must not block the normal save: phase 100 and a fresh read still follow,
            ' and no message box is shown.
            Assert.True(SaveTests.Saved(f, f.TabPage1, f.btnKonfig))
            Assert.Empty(b.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub TaringFileSavesAndLoadsEveryTable()
        Using b As New Bench("BV12")
            Dim f = Open(b)
            Assert.True(Loaded(f))
            f.TabControl1.SelectedTab = f.TabPage3
            f.DataGridView1.Rows(2).Cells(2).Value = 2.5D
            Dim sFile As String = Path.Combine(b.Folder, "tables.sat")
            b.Inputs.Enqueue(sFile)
            f.tsmiSaveTarrToFile.PerformClick()
            Assert.Equal(" Data is saved", f.tsslbLoadInd.Text)
            Dim sLines() As String = File.ReadAllLines(sFile)
            ' Twelve tables of three records plus one empty line each give 12 × 4 = 48 lines.
            Assert.Equal(48, sLines.Length)
            ' Each record is written as number, voltage and load separated by spaces, with a
            ' decimal comma, so the typed 2.5 appears as 2,5.
            Assert.Equal(New String() {"1 1000 0", "2 2000 1000", "3 3000 2,5", ""}, sLines.Take(4).ToArray())
            Assert.Equal("3 4100 2000", sLines(46))

            ' Both clears are answered Yes: the first empties table 0, the second empties the
            ' table picked by RadioButton10, and table 5 then gets a changed voltage, so the load
            ' must restore all of them.
            b.Reply = DialogResult.Yes
            f.btnDeleteAllZap.PerformClick()
            f.RadioButton10.PerformClick()
            f.btnDeleteAllZap.PerformClick()
            Table(f, 5).Rows(0).Item(1) = 7
            b.Inputs.Enqueue(sFile)
            f.tsmiLoadTarrFromFile.PerformClick()
            Assert.Equal("Data is loaded", f.tsslbLoadInd.Text)
            For k = 0 To 11
                Assert.Equal(3, Table(f, k).Rows.Count)
                ' The first voltage of table k is 1000 + 100 × k, for example 1500 for table 5,
                ' which replaces the 7 set above.
                Assert.Equal(1000 + 100 * k, Table(f, k).Rows(0).Item(1))
            Next
            Assert.Equal(2.5D, Table(f, 0).Rows(2).Item(2))
            Assert.Equal(2000D, Table(f, 11).Rows(2).Item(2))
        End Using
    End Sub

End Class
