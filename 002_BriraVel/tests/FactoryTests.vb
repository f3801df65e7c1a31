''' <summary>
''' Checks the factory-defaults button on tab 4 against a device already changed by a normal save
''' (upper threshold 400, load 700 in table 0). Answering No to its question leaves the phase at 60.
''' Answering Yes moves it to 300, and the read-back shows threshold 200, load 1000 and the stored
''' calibration date. A later ordinary save of only the lower threshold must keep the factory upper
''' threshold and three records in all twelve tables.
''' </summary>
Public Class FactoryTests

    <Fact>
    Public Sub FactorySettingsComeBackAfterTheQuestionAndASaveFollows()
        Using b As New Bench("BV12")
            Dim f = Open(b)
            Assert.True(Loaded(f))
            f.cbUpPorog.Text = "400"
            f.TabControl1.SelectedTab = f.TabPage3
            f.DataGridView1.Rows(1).Cells(2).Value = 700D
            Click(f, f.TabPage1, f.btnKonfig)
            Assert.True(Loaded(f))
            Assert.Equal("400", f.cbUpPorog.Text)

            b.Reply = DialogResult.No
            Click(f, f.TabPage4, f.btnProdactionKonfig)
            Assert.Equal(60, Bench.Field(f, "iFaza"))
            b.Reply = DialogResult.Yes
            Click(f, f.TabPage4, f.btnProdactionKonfig)
            Assert.Equal(300, Bench.Field(f, "iFaza"))
            Assert.True(Loaded(f))
            Assert.Equal("200", f.cbUpPorog.Text)
            Assert.Equal("Calibration Date: 15.6.2024", f.lbDateKalibr.Text)
            Assert.Equal(1000D, Math.Round(CDec(Table(f, 0).Rows(1).Item(2)), 3))
            ' One question per click makes two messages; the second, index 1, is the one answered
            ' Yes.
            Assert.Equal(2, b.Messages.Count)
            Assert.StartsWith("Set the default settings of the sensor?", b.Messages(1))

            f.cbLowPorog.Text = "250"
            Click(f, f.TabPage1, f.btnKonfig)
            Assert.True(Loaded(f))
            Assert.Equal("250", f.cbLowPorog.Text)
            Assert.Equal("200", f.cbUpPorog.Text)
            Assert.Equal(12, Enumerable.Range(0, 12).Count(Function(k) Table(f, k).Rows.Count = 3))
        End Using
    End Sub

End Class
