Public Class UpdateTests

    ''' <summary>A .cod file: three records of 16 bytes, the end record, then TYPE LOADER FW HW.</summary>
    Private Shared Function Cod(ByVal b As Bench, ByVal bLoader As Byte, ByVal bHard As Byte) As String
        Dim lst As New List(Of Byte)
        For r = 0 To 2
            lst.Add(16)
            For i = 1 To 20
                lst.Add(CByte((r * 20 + i) Mod 256))
            Next
        Next
        lst.AddRange(New Byte() {0, 0, 0, 0, 0, &H1B, bLoader, 2, bHard})
        Dim sFile As String = Path.Combine(b.Folder, "fw" & bLoader & bHard & ".cod")
        File.WriteAllBytes(sFile, lst.ToArray())
        Return sFile
    End Function

    ''' <summary>Starts the update with the given file, as the Update button does.</summary>
    Private Shared Sub Update(ByVal b As Bench, ByVal f As BriraVel.BriraVel, ByVal sFile As String)
        b.Inputs.Enqueue(sFile)
        Click(f, f.TabPage4, f.btnUpdate)
    End Sub

    <Fact>
    Public Sub UpdateLoadsTheFileAndKeepsOrResetsTheSettings()
        Using b As New Bench("BV6")
            Dim f = Open(b)
            Assert.True(Loaded(f))
            f.cbUpPorog.Text = "400"
            Click(f, f.TabPage1, f.btnKonfig)
            Assert.True(Loaded(f))
            For Each bReset In {False, True}
                f.cbResetKonfig.Checked = bReset
                Update(b, f, Cod(b, 4, 1))
                Assert.False(f.btnUpdate.Enabled)
                Assert.True(Bench.WaitFor(Function() f.btnUpdate.Enabled, 20))
                Assert.Contains("Updating has passed successfully.", f.rtbTemp.Text)
                Assert.Contains("Loader version in the Device: 4", f.rtbTemp.Text)
                Assert.True(Loaded(f))
                Assert.Equal(If(bReset, "200", "400"), f.cbUpPorog.Text)
            Next
            Assert.Empty(b.Messages)
        End Using
    End Sub

    <Fact>
    Public Sub FileForAnotherLoaderOrHardwareIsRefused()
        Using b As New Bench("BV3")
            Dim f = Open(b)
            Assert.True(Loaded(f))
            Dim sFiles() As String = {Cod(b, 3, 1), Cod(b, 4, 2)}
            For Each sFile In sFiles
                Update(b, f, sFile)
                Assert.True(Bench.WaitFor(Function() f.btnUpdate.Enabled, 10))
                Assert.Equal("Error! Update is not intended for this equipment! Disconnect the Device!", b.Messages.Last())
                Assert.DoesNotContain("Data is loading", f.rtbTemp.Text)
            Next
            Assert.Equal(2, b.Messages.Count)
            Update(b, f, Cod(b, 4, 1))
            Assert.True(Bench.WaitFor(Function() f.btnUpdate.Enabled, 20))
            Assert.Contains("Updating has passed successfully.", f.rtbTemp.Text)
            Assert.True(Loaded(f))
        End Using
    End Sub

End Class
