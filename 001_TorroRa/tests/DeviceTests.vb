Imports System.IO

Public Class DeviceTests

    <Fact>
    Public Sub FactorySettingsComeBack()
        Using b As New Bench("F1")
            Dim f = Open(b)
            Assert.True(Loaded(f))
            f.TabControl1.SelectedTab = f.TabPage1
            ' Format applies the current culture's decimal separator, so the expected text matches
            ' what the form shows under any locale.
            f.cbNormImp.Text = Format(3.75, "0.000")
            f.btnSaveDataImp.PerformClick()
            ' The value is checked again after Reread(f), so the test confirms that the 3.75
            ' survives the round trip and is not only still sitting in the combo box.
            Assert.True(Reread(f))
            Assert.Equal(Format(3.75, "0.000"), f.cbNormImp.Text)
            f.TabControl1.SelectedTab = f.TabPage4
            b.Reply = DialogResult.No
            f.btnProdactionKonfig.PerformClick()
            ' The answerer replies No to the confirmation box, and iFaza, read by reflection, must
            ' then stay at 59 or 60.
            Assert.InRange(CInt(Bench.Field(f, "iFaza")), 59, 60)
            b.Reply = DialogResult.Yes
            f.btnProdactionKonfig.PerformClick()
            ' With Reply set to Yes, the same button moves iFaza to 300.
            Assert.Equal(300, CInt(Bench.Field(f, "iFaza")))
            Assert.True(Reread(f))
            Assert.Equal(Format(2.5, "0.000"), f.cbNormImp.Text)
            ' Each click of btnProdactionKonfig raised one Yes/No box, and the answerer logged
            ' both of them.
            Assert.Equal(2, b.Messages.Count)
        End Using
    End Sub

    <Fact>
    Public Sub CountersAreErased()
        Using b As New Bench("CAN")
            Dim f = Open(b)
            Assert.True(Loaded(f))
            ' WaitFor keeps pumping the message loop for up to 30 seconds until the counters read
            ' from the device reach the label.
            Assert.True(Bench.WaitFor(Function() f.lbPodNom.Text.StartsWith("Volume in the Mode ""Nominal"": 1234.5")))
            f.TabControl1.SelectedTab = f.TabPage1
            f.btnEreserCounters.PerformClick()
            ' Single fails unless exactly one box was shown, and Reply still holds its default of
            ' Yes.
            Assert.Equal("You want to reset counters?", b.Messages.Single())
            Assert.Equal("Volume in the Mode ""Nominal"": __________", f.lbPodNom.Text)
            Assert.True(Reread(f))
            ' The counters come back as zeros only after the reread, while the label between the
            ' two steps shows the underscore placeholder.
            Assert.True(Bench.WaitFor(Function() f.lbPodNom.Text.StartsWith("Volume in the Mode ""Nominal"": 0.") AndAlso
                                          f.lbPodSummTime.Text.StartsWith("Total Time: 0.0")))
        End Using
    End Sub

    ''' <summary>A .cod file: records of L + 5 bytes, the L = 0 record, then type, loader, firmware, hardware.</summary>
    Private Function Cod(ByVal b As Bench, ByVal bType As Byte, ByVal bLoader As Byte, ByVal bHard As Byte) As String
        ' Each of the three records is the length byte 16 and then 20 counting bytes, 21 bytes in
        ' all; for example, the second record holds 20 to 39.
        Dim lst As New List(Of Byte)
        For i = 0 To 2
            lst.Add(16)
            lst.AddRange(Enumerable.Range(i * 20, 20).Select(Function(x) CByte(x)))
        Next
        ' The five bytes 0,0,0,1,&HFF form the L = 0 record. With the four header bytes after
        ' them, every file is 3*21 + 5 + 4 = 72 bytes long.
        lst.AddRange({0, 0, 0, 1, &HFF, bType, bLoader, 9, bHard})
        ' The name is built from the fields, so each case writes its own file, for example
        ' fw15_20_1.cod.
        Dim sFile As String = Path.Combine(b.Folder, "fw" & bType & "_" & bLoader & "_" & bHard & ".cod")
        File.WriteAllBytes(sFile, lst.ToArray())
        Return sFile
    End Function

    <Fact>
    Public Sub UpdatesTheFirmwareAndRefusesAFileForAnotherDevice()
        Using b As New Bench("F1")
            Dim f = Open(b)
            Assert.True(Loaded(f))
            f.TabControl1.SelectedTab = f.TabPage4
            ' Each file differs from the accepted one (5, 20, 1) in exactly one field: type 15,
            ' hardware 10 or loader 21.
            Dim cases = {(Cod(b, 15, 20, 1), "Error! Device Type does not Match! Unplug the Appliance!"),
                         (Cod(b, 5, 20, 10), "Error! Hardware Version does not Match! Unplug the Appliance!"),
                         (Cod(b, 5, 21, 1), "Error! Boot Version does not Match! Unplug the Appliance!")}
            For Each c In cases
                ' The answerer puts this path into the file dialog's editable combo box and clicks
                ' Open.
                b.Inputs.Enqueue(c.Item1)
                f.btnUpdate.PerformClick()
                Assert.True(Bench.WaitFor(Function() b.Messages.Count > 0))
                Assert.Equal(c.Item2, b.Messages.Last())
                ' After a refusal, iFaza is back to 0 and the button is enabled again, so the next
                ' case can start from the same state.
                Assert.Equal(0, CInt(Bench.Field(f, "iFaza")))
                Assert.True(f.btnUpdate.Enabled)
                ' Clearing the list keeps Last and Empty limited to the current case.
                b.Messages.Clear()
            Next
            b.Inputs.Enqueue(Cod(b, 5, 20, 1))
            f.btnUpdate.PerformClick()
            Assert.True(Bench.WaitFor(Function() f.rtbTemp.Text.Contains("Updating has passed successfully.")))
            Assert.Contains("Loader: 3.0", f.rtbTemp.Text)
            Assert.Contains("Firmware Version: 1.8", f.rtbTemp.Text)
            Assert.Contains("Warning! Data is loading!", f.rtbTemp.Text)
            ' When the update finishes, the progress bar has been reset to 0.
            Assert.Equal(0, f.ProgressBar1.Value)
            Assert.True(Loaded(f))
            Assert.Equal("Sensor Type: TELVETIA Display F1", f.lbTipPrib.Text)
            Assert.Empty(b.Messages)
        End Using
    End Sub

End Class
