' Stand-in device, sensors of 002_BriraVel (3, 6 or 12 tare tables): identity, factory
' configuration and the input voltages.
Module Sensor

    ' Tare tables of the type played: three for each analog input.
    Private iTables As Integer
    ' The input voltages move from this moment on.
    Private lStart As Long

    Function Setup(ByVal sType As String) As Boolean
        Select Case sType
            Case "BV3"
                bType = &H1A
                iTables = 3
            Case "BV6"
                bType = &H1B
                iTables = 6
            Case "BV12"
                bType = &H1C
                iTables = 12
            Case Else
                Return False
        End Select
        bHard = 1
        bProtocol = 2
        bFirmware = 1
        bConfig = 2
        ' Loader version 4, hardware 1: a .cod for this device ends in TYPE 4 FW 1.
        bLoader = 4
        bLoaderEnd = &HA6
        iPageSize = 2048
        lStart = Now.Ticks
        Return True
    End Function

    ''' <summary>
    ''' Factory configuration: settings at 0x0800 (password 02 00 at 0x0802, flags at 0x080C,
    ''' address and speed at 0x0816, input range at 0x082C, date at 0x0834, filter and detector
    ''' thresholds at 0x0860), page 1 at 0x0900, and a tare table of three points per table at
    ''' 0x1000 + 0x800 * k.
    ''' </summary>
    Sub Factory()
        For i = &H800 To &H87F
            bFlash(i) = 0
        Next
        For i = &H900 To &H91F
            bFlash(i) = 0
        Next
        iPasswordAdr = &H802
        PutBytes(&H802, New Byte() {2, 0})
        ' Pull-up to power, RS485 with its pull-up, no terminator.
        PutBytes(&H80C, New Byte() {&H40, &H20, 0, &H8})
        ' Block address 1, 19200 baud.
        bFlash(&H816) = 1
        PutBytes(&H818, BitConverter.GetBytes(19200UI))
        ' Inputs up to 5 V.
        PutBytes(&H82C, BitConverter.GetBytes(5.0F))
        PutBytes(&H834, New Byte() {15, 6, &HE8, 7})
        ' Averaging 6.4 s, detector 1.6 s (in tenths), thresholds 200 and 100 mV.
        PutBytes(&H860, New Byte() {64, 0, 16, 0, 200, 0, 100, 0})
        ' Table k reads back as the rows (1000 + 100k mV, 0 kg), (2000 + 100k mV, 1000 kg) and
        ' (3000 + 100k mV, 2000 kg), between a lead-in entry at 99 % and the end at 101 %.
        For k = 0 To iTables - 1
            Dim iAdr As Integer = &H1000 + &H800 * k
            Dim u As UInt32 = CUInt(1000 + 100 * k)
            PutEntry(iAdr, CUInt(u * 0.99), 0.0F)
            PutEntry(iAdr + 8, u, 0.0F)
            PutEntry(iAdr + 16, u + 1000UI, 1.0F)
            PutEntry(iAdr + 24, u + 2000UI, 2.0F)
            PutEntry(iAdr + 32, CUInt((u + 2000UI) * 1.01), 1000000.0F)
        Next
    End Sub

    ''' <summary>One table entry: the UInt32 count, then the Single coefficient.</summary>
    Private Sub PutEntry(ByVal iAdr As Integer, ByVal u As UInt32, ByVal f As Single)
        PutBytes(iAdr, BitConverter.GetBytes(u))
        PutBytes(iAdr + 4, BitConverter.GetBytes(f))
    End Sub

    ''' <summary>The input voltages in mV (71, 73); Nothing when there is no answer.</summary>
    Function Answer(ByVal d() As Byte) As Byte()
        ' Milliseconds since the start; each input present rises and falls between its base and
        ' 500 mV above it, one input 1000 mV above the other.
        Dim t As Long = (Now.Ticks - lStart) \ 10000
        Dim iInputs As Integer = iTables \ 3
        Dim iMv(3) As Integer
        For k = 0 To iInputs - 1
            Dim iStep As Integer = CInt((t \ 20 + 100 * k) Mod 1000)
            iMv(k) = 1000 * (k + 1) + If(iStep < 500, iStep, 1000 - iStep)
        Next
        Dim iSupply As Integer = 3300 + CInt((t \ 1000) Mod 20)
        Select Case d(2)
            Case &H71
                Dim r(24) As Byte
                r(0) = d(2)
                BitConverter.GetBytes(iMv(0)).CopyTo(r, 17)
                BitConverter.GetBytes(iSupply).CopyTo(r, 21)
                Return r
            Case &H73
                Dim r(12) As Byte
                r(0) = d(2)
                For k = 0 To 3
                    BitConverter.GetBytes(CUShort(iMv(k))).CopyTo(r, 1 + 2 * k)
                Next
                BitConverter.GetBytes(iSupply).CopyTo(r, 9)
                Return r
        End Select
        Return Nothing
    End Function

End Module
