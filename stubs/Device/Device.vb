' Stand-in for the embedded devices that 001_TorroRa and 002_BriraVel configure over a serial
' port; no device is here. Start: Device.exe <type> <serial line> [serial number], where type is
' F1, RSH10, CAN or RSH20 (display devices, Display.vb) or BV3, BV6 or BV12 (sensors with 3, 6 or
' 12 tables, Sensor.vb), and the serial line is one end of a socat pty pair. It echoes every byte it hears
' (the line is one-wire), answers the framed protocol from its own flash memory, and after a
' reset plays its loader for a moment, so that a firmware update finds it.
Module Device

    Public oPort As SerialPort
    Public bFlash(65535) As Byte
    Public bType, bHard, bProtocol, bFirmware, bConfig, bLoader, bLoaderEnd As Byte
    Public u32Serial As UInt32 = 12345
    Public iPasswordAdr As Integer
    Public iPageSize As Integer = 2048
    Public bDisplay As Boolean
    Private bAccess As Boolean
    Private lstFrame As New List(Of Byte)
    ' Loader state: 0 running, 1 waiting for the 5A greeting, 2 waiting for the start byte, 3
    ' taking records.
    Private iLoader As Integer
    Private iSkip As Integer

    Sub Main(ByVal args() As String)
        Dim sType As String = args(0)
        bDisplay = Display.Setup(sType)
        If Not bDisplay AndAlso Not Sensor.Setup(sType) Then
            Console.Error.WriteLine("Device type: F1, RSH10, CAN, RSH20, BV3, BV6 or BV12")
            Environment.Exit(2)
        End If
        If args.Length > 2 Then u32Serial = CUInt(args(2))
        Factory()
        oPort = New SerialPort(args(1), 19200)
        oPort.Open()
        Dim buf(255) As Byte
        Dim n As Integer
        Do
            n = oPort.Read(buf, 0, buf.Length)
            oPort.Write(buf, 0, n)
            For i = 0 To n - 1
                Take(buf(i))
            Next
        Loop
    End Sub

    ''' <summary>Restores the factory configuration of the device played.</summary>
    Sub Factory()
        For i = 0 To bFlash.Length - 1
            bFlash(i) = &HFF
        Next
        If bDisplay Then Display.Factory() Else Sensor.Factory()
    End Sub

    Private Sub Take(ByVal b As Byte)
        Select Case iLoader
            Case 1
                If b = &H5A Then
                    Greet()
                    Exit Sub
                End If
                iLoader = 0
            Case 2
                If iSkip > 0 Then
                    iSkip -= 1
                ElseIf b = &H67 Then
                    iSkip = 2
                ElseIf b = &H5A Then
                    Greet()
                ElseIf b = &H36 Or b = &H37 Then
                    If b = &H37 Then Factory()
                    oPort.Write(New Byte() {&H63, &H3A}, 0, 2)
                    lstFrame.Clear()
                    iLoader = 3
                End If
                Exit Sub
            Case 3
                ' A record is its length byte L and L + 4 more bytes; L = 0 ends the image.
                lstFrame.Add(b)
                If lstFrame.Count = lstFrame(0) + 5 Then
                    oPort.Write(New Byte() {&H3A}, 0, 1)
                    If lstFrame(0) = 0 Then iLoader = 0
                    lstFrame.Clear()
                End If
                Exit Sub
        End Select

        ' Frames: 44 N d0..dN-1 CRC. A bad start, length or CRC drops one byte and resynchronises.
        lstFrame.Add(b)
        While lstFrame.Count > 0
            If lstFrame(0) <> &H44 OrElse (lstFrame.Count > 1 AndAlso lstFrame(1) >= 60) Then
                lstFrame.RemoveAt(0)
            ElseIf lstFrame.Count >= 2 AndAlso lstFrame.Count = lstFrame(1) + 3 Then
                Dim frame() As Byte = lstFrame.ToArray()
                If Crc(frame, frame.Length - 1) = frame(frame.Length - 1) Then
                    lstFrame.Clear()
                    Answer(frame)
                Else
                    lstFrame.RemoveAt(0)
                End If
            Else
                Exit While
            End If
        End While
    End Sub

    Private Sub Greet()
        oPort.Write(New Byte() {bType, bHard, bLoader, bLoaderEnd}, 0, 4)
        iSkip = 0
        iLoader = 2
    End Sub

    ''' <summary>Answers one host frame; d(2) is the command.</summary>
    Private Sub Answer(ByVal d() As Byte)
        Dim iAdr As Integer = If(d(1) >= 3, d(3) + 256 * d(4), 0)
        Select Case d(2)
            Case &H80
                Send(New Byte() {&H80, 0, 0, 0, CByte(u32Serial And &HFF), CByte((u32Serial >> 8) And &HFF), _
                    CByte((u32Serial >> 16) And &HFF), bType, bHard, bProtocol, bFirmware, bConfig})
            Case &H81
                bAccess = d(3) = (u32Serial And &HFF) AndAlso d(4) = ((u32Serial >> 8) And &HFF) AndAlso _
                    d(5) = ((u32Serial >> 16) And &HFF) AndAlso d(7) = bFlash(iPasswordAdr) AndAlso d(8) = bFlash(iPasswordAdr + 1)
                Send(New Byte() {&H81, d(3), d(4), d(5), d(6), If(bAccess, d(7), CByte(0)), If(bAccess, d(8), CByte(0))})
            Case &H90
                Dim r(3 + d(5)) As Byte
                Array.Copy(d, 2, r, 0, 4)
                Array.Copy(bFlash, iAdr, r, 4, d(5))
                Send(r)
            Case &H91
                If Not bAccess Then Exit Sub
                iAdr -= iAdr Mod iPageSize
                For i = iAdr To iAdr + iPageSize - 1
                    bFlash(i) = &HFF
                Next
                Send(New Byte() {&H91, d(3), d(4)})
            Case &H92
                If Not bAccess Then Exit Sub
                Array.Copy(d, 6, bFlash, iAdr, d(5))
                Send(New Byte() {&H92, d(3), d(4)})
            Case &H70
                Factory()
            Case &HFF
                bAccess = False
                iLoader = 1
            Case Else
                Dim r() As Byte = If(bDisplay, Display.Answer(d, bAccess), Sensor.Answer(d))
                If r IsNot Nothing Then Send(r)
        End Select
    End Sub

    ''' <summary>Sends 45 N data CRC.</summary>
    Sub Send(ByVal data() As Byte)
        Dim frame(data.Length + 2) As Byte
        frame(0) = &H45
        frame(1) = CByte(data.Length)
        data.CopyTo(frame, 2)
        frame(frame.Length - 1) = Crc(frame, frame.Length - 1)
        oPort.Write(frame, 0, frame.Length)
    End Sub

    ''' <summary>CRC-8, reflected polynomial 8C, initial value 0, over the first n bytes.</summary>
    Function Crc(ByVal frame() As Byte, ByVal n As Integer) As Byte
        Dim c As Integer = 0
        For i = 0 To n - 1
            c = c Xor frame(i)
            For k = 1 To 8
                c = If((c And 1) <> 0, (c >> 1) Xor &H8C, c >> 1)
            Next
        Next
        Return CByte(c)
    End Function

    Sub PutBytes(ByVal iAdr As Integer, ByVal data() As Byte)
        data.CopyTo(bFlash, iAdr)
    End Sub

End Module
