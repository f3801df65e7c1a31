' Test bench for both programs: a socat pty pair in a temporary folder with the stand-in device
' (stubs/Device) on one end, a message loop that runs until a condition holds, and an answerer
' for the modal windows the programs open (message boxes, the port InputBox, file dialogs).
Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class Bench
    Implements IDisposable

    Public Shared ReadOnly Top As String = FindTop()
    ''' <summary>Folder of this bench; the program's end of the line is Port, the device's is Device.</summary>
    Public ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "bench" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Port As String = Path.Combine(Folder, "COM1")
    Public Form As Form
    ''' <summary>Texts of the message boxes answered, in order.</summary>
    Public ReadOnly Messages As New List(Of String)
    ''' <summary>Button for Yes/No message boxes.</summary>
    Public Reply As DialogResult = DialogResult.Yes
    ''' <summary>Texts for the next InputBoxes and file dialogs; with none left they are cancelled.</summary>
    Public ReadOnly Inputs As New Queue(Of String)
    Private ReadOnly oProcesses As New List(Of Process)
    Private WithEvents oTimer As New Windows.Forms.Timer With {.Interval = 50, .Enabled = True}

    Public Sub New(Optional ByVal sType As String = Nothing)
        Directory.CreateDirectory(Folder)
        If sType IsNot Nothing Then StartDevice(sType)
    End Sub

    ''' <summary>Starts the line, unless it runs, and the stand-in device playing sType.</summary>
    Public Sub StartDevice(ByVal sType As String, Optional ByVal sSerial As String = "")
        Dim sDevice As String = Path.Combine(Folder, "DEVICE")
        If Not File.Exists(Port) Then
            oProcesses.Add(Process.Start("socat", "pty,raw,echo=0,link=" & Port & " pty,raw,echo=0,link=" & sDevice))
            WaitFor(Function() File.Exists(Port) AndAlso File.Exists(sDevice), 5)
        End If
        Dim p As New ProcessStartInfo("mono", """" & Path.Combine(Top, "stubs/Device/bin/Debug/net48/Device.exe") & """ " & sType & " " & sDevice & " " & sSerial)
        p.UseShellExecute = False
        oProcesses.Add(Process.Start(p))
    End Sub

    ''' <summary>Stops the stand-in device, as when it is unplugged.</summary>
    Public Sub StopDevice()
        For Each p As Process In oProcesses
            If p.StartInfo.FileName = "mono" AndAlso Not p.HasExited Then p.Kill()
        Next
    End Sub

    ''' <summary>Runs the message loop until cond holds; False after iSeconds.</summary>
    Public Shared Function WaitFor(ByVal cond As Func(Of Boolean), Optional ByVal iSeconds As Integer = 30) As Boolean
        Dim t As Stopwatch = Stopwatch.StartNew()
        While t.Elapsed.TotalSeconds < iSeconds
            Application.DoEvents()
            If cond() Then Return True
            Thread.Sleep(10)
        End While
        Return False
    End Function

    Public Shared Sub Pause(ByVal iMilliseconds As Integer)
        Dim t As Stopwatch = Stopwatch.StartNew()
        WaitFor(Function() t.ElapsedMilliseconds >= iMilliseconds)
    End Sub

    ''' <summary>A private field of the form, such as iFaza.</summary>
    Public Shared Function Field(ByVal o As Object, ByVal sName As String) As Object
        Return o.GetType().GetField(sName, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(o)
    End Function

    Private Sub oTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles oTimer.Tick
        For Each f As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form))
            If Not f.Modal Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                Messages.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                Dim bYesNo As Boolean = f.Controls.Cast(Of Control).Any(Function(c) c.Text = "No")
                f.DialogResult = If(bYesNo, Reply, DialogResult.OK)
            ElseIf Inputs.Count = 0 Then
                f.DialogResult = DialogResult.Cancel
            ElseIf f.GetType().Name = "DialogForm" Then
                ' File dialog: the editable combo box takes the name, then Open or Save.
                f.Controls.OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = Inputs.Dequeue()
                f.Controls.OfType(Of Button).First(Function(c) c.Text = "Open" Or c.Text = "Save").PerformClick()
            Else
                f.Controls.OfType(Of TextBox).First().Text = Inputs.Dequeue()
                f.DialogResult = DialogResult.OK
            End If
        Next
    End Sub

    Private Shared Function FindTop() As String
        Dim s As String = Path.GetDirectoryName(GetType(Bench).Assembly.Location)
        While Not Directory.Exists(Path.Combine(s, "stubs"))
            s = Path.GetDirectoryName(s)
        End While
        Return s
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Form IsNot Nothing AndAlso Not Form.IsDisposed Then Form.Close()
        oTimer.Dispose()
        For Each p As Process In oProcesses
            If Not p.HasExited Then p.Kill()
            p.WaitForExit()
        Next
        Directory.Delete(Folder, True)
    End Sub

End Class
