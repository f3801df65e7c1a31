' Builds the flash image bufferFlashFile from the form's controls, in one of two layouts.
' psKonfigKalibrTarir puts the settings around 1024 and a ten-row summation table from DTSumm at
' 1120. psKonfigCAN writes settings from 2048 and the table at 2144, then moves blocks down by
' 1024 so they land at the offsets the first writer uses. Both start by copying bufferFlash, so
' any byte or bit not set from a control keeps its copied value, and both end by calling
' sRaschetTablic. Text fields are parsed with Convert.ToDecimal and fall back to Val, are scaled
' by 1000 where stored as integer thousandths, and are written in BitConverter byte order;
' psZapisChislo and psZapisSingle do this for psKonfigCAN.
Partial Public Class TorroRa
    Inherits System.Windows.Forms.Form

    Private Sub psKonfigKalibrTarir()
        Dim i As UInt32
        Dim bufferConvert(3) As Byte
        Dim u32Temp As UInt32
        Dim s32Temp As Single

        ' Starts from the current image: bufferFlash and bufferFlashFile must both reach index
        ' 4096, and every byte or bit not set below keeps its bufferFlash value.
        For i = 0 To 4096
            bufferFlashFile(i) = bufferFlash(i)
        Next

        ' Only bytes 2 and 3 of u32Password are stored: for &H12345678, 1026 gets &H34 and 1027
        ' gets &H12, while 1024 and 1025 keep their copied values.
        bufferFlashFile(1026) = (u32Password >> 16) Mod 256
        bufferFlashFile(1027) = (u32Password >> 24) Mod 256

        'ImpulsSensor
        If rbImpulsSensor.Checked = True Then
            ' Each mode branch clears bits 0-1 of 1036 and then adds the mode code, so the + acts
            ' as Or: 0 impulse, 1 analog and difference, 2 frequency, 3 summator. Bit 4 of 1038 is
            ' set only for the summators, and bits 1-2 of 1039 are cleared in every branch. If no
            ' mode button is checked, these bytes keep their copied values.
            bufferFlashFile(1036) = bufferFlashFile(1036) And 252
            bufferFlashFile(1038) = bufferFlashFile(1038) And 239
            bufferFlashFile(1039) = bufferFlashFile(1039) And 249

        'AnalogSensor
        ElseIf rbAnalogSensor.Checked = True Then
            bufferFlashFile(1036) = bufferFlashFile(1036) And 252
            bufferFlashFile(1036) = bufferFlashFile(1036) + 1
            bufferFlashFile(1038) = bufferFlashFile(1038) And 239
            bufferFlashFile(1039) = bufferFlashFile(1039) And 249
            ' Bits 0-1 of 1037 pick the analog variant: 0 analog, 1 Difference 01, 2 Difference
            ' 02. The impulse, frequency and summator branches leave these bits as copied.
            bufferFlashFile(1037) = bufferFlashFile(1037) And 252

        'Difference 01
        ElseIf rbDifference01.Checked = True Then
            bufferFlashFile(1036) = bufferFlashFile(1036) And 252
            bufferFlashFile(1036) = bufferFlashFile(1036) + 1
            bufferFlashFile(1038) = bufferFlashFile(1038) And 239
            bufferFlashFile(1039) = bufferFlashFile(1039) And 249
            bufferFlashFile(1037) = bufferFlashFile(1037) And 252
            bufferFlashFile(1037) = bufferFlashFile(1037) + 1

        'Difference 02
        ElseIf rbDifference02.Checked = True Then
            bufferFlashFile(1036) = bufferFlashFile(1036) And 252
            bufferFlashFile(1036) = bufferFlashFile(1036) + 1
            bufferFlashFile(1038) = bufferFlashFile(1038) And 239
            bufferFlashFile(1039) = bufferFlashFile(1039) And 249
            bufferFlashFile(1037) = bufferFlashFile(1037) And 252
            bufferFlashFile(1037) = bufferFlashFile(1037) + 2

        'ChastotnSensor
        ElseIf rbChastotnSensor.Checked = True Then
            bufferFlashFile(1036) = bufferFlashFile(1036) And 252
            bufferFlashFile(1036) = bufferFlashFile(1036) + 2
            bufferFlashFile(1038) = bufferFlashFile(1038) And 239
            bufferFlashFile(1039) = bufferFlashFile(1039) And 249

        'Summator
        ElseIf rbSummator.Checked = True Then
            bufferFlashFile(1036) = bufferFlashFile(1036) And 252
            bufferFlashFile(1036) = bufferFlashFile(1036) + 3
            bufferFlashFile(1038) = bufferFlashFile(1038) Or 16
            bufferFlashFile(1039) = bufferFlashFile(1039) And 249
        ElseIf rbSummator1rashod.Checked = True Then
            bufferFlashFile(1036) = bufferFlashFile(1036) And 252
            bufferFlashFile(1036) = bufferFlashFile(1036) + 3
            bufferFlashFile(1038) = bufferFlashFile(1038) Or 16
            bufferFlashFile(1039) = bufferFlashFile(1039) And 249
            ' Bit 2 of 1039 is cleared in every mode branch above and is set back only for this
            ' single-flow summator.
            bufferFlashFile(1039) = bufferFlashFile(1039) Or 4
        End If

        'Calibrator DUT
        If rbCalibratorDUT.Checked = True Then
            bufferFlashFile(1039) = bufferFlashFile(1039) Or 8
        Else
            bufferFlashFile(1039) = bufferFlashFile(1039) And 247
        End If

        ' Bits 4 and 5 of 1037 are cleared whatever the controls say.
        bufferFlashFile(1037) = bufferFlashFile(1037) And 239
        bufferFlashFile(1037) = bufferFlashFile(1037) And 223

        'CbPodtagkaKline 1036.2
        If cbPodtagkaKline.Checked = True Then
            bufferFlashFile(1036) = bufferFlashFile(1036) Or 4
        Else
            bufferFlashFile(1036) = bufferFlashFile(1036) And 251
        End If

        'CBAddrSummIgnor 1036.3
        'obratnaya logika
        If cbAddrSummIgnor.Checked = True Then
            bufferFlashFile(1036) = bufferFlashFile(1036) Or 8
        Else
            bufferFlashFile(1036) = bufferFlashFile(1036) And 247
        End If

        'RbKlineProtocolKline
        If rbKlineProtocolKline.Checked = True Then
            ' These protocol blocks must stay after the mode branches, which clear bit 1 of 1039;
            ' if they came first, the Omnicomm and ModBUS flag would be wiped. The protocol code
            ' sits in bits 0 and 3 of 1038: 0 K-line, 1 Omnicomm, 8 ModBUS. With no protocol
            ' checked, those bits keep their values.
            bufferFlashFile(1038) = bufferFlashFile(1038) And 246
            bufferFlashFile(1039) = bufferFlashFile(1039) And 253
        End If

        'RbOmnicommProtocolKline
        If rbOmnicommProtocolKline.Checked = True Then
            bufferFlashFile(1038) = bufferFlashFile(1038) And 246
            bufferFlashFile(1038) = bufferFlashFile(1038) + 1
            bufferFlashFile(1039) = bufferFlashFile(1039) Or 2
        End If

        'RbModBUSProtocolKline
        If rbModBUSProtocolKline.Checked = True Then
            bufferFlashFile(1038) = bufferFlashFile(1038) And 246
            bufferFlashFile(1038) = bufferFlashFile(1038) + 8
            bufferFlashFile(1039) = bufferFlashFile(1039) Or 2
        End If

        'CbSpeedRS485_1
        If cbSpeedRS485_1.Enabled = True Then
            ' The baud rate comes from RS485_1 when that box is enabled, otherwise from RS232.
            ' Convert.ToDecimal follows the current culture. Val reads only a leading number with
            ' a dot, so "9600 bps" gives 9600 and text with no number gives 0.
            Try
                u32Temp = Convert.ToUInt32(Convert.ToDecimal(cbSpeedRS485_1.Text))
            Catch ex As Exception
                u32Temp = Val(cbSpeedRS485_1.Text)
            End Try
        Else
            Try
                u32Temp = Convert.ToUInt32(Convert.ToDecimal(cbSpeedRS232.Text))
            Catch ex As Exception
                u32Temp = Val(cbSpeedRS232.Text)
            End Try
        End If
        ' BitConverter gives machine byte order, little-endian on x86 and x64 Windows, so 9600
        ' (&H2580) is stored as &H80, &H25, 0, 0.
        bufferConvert = BitConverter.GetBytes(u32Temp)
        bufferFlashFile(1072) = bufferConvert(0)
        bufferFlashFile(1073) = bufferConvert(1)
        bufferFlashFile(1074) = bufferConvert(2)
        bufferFlashFile(1075) = bufferConvert(3)

        'cbPassivSummator
        If cbPasivSummator.Checked = True Then
            bufferFlashFile(1039) = bufferFlashFile(1039) Or 1
        Else
            bufferFlashFile(1039) = bufferFlashFile(1039) And 254
        End If

        ' Bit 4 of 1036 is always cleared. Bits 5 and 6 then flag the external network on RS232
        ' and on RS485_1.
        bufferFlashFile(1036) = bufferFlashFile(1036) And 239

        'rbExternalNetworkRS232
        If rbExternalNetworkRS232.Checked = True Then
            bufferFlashFile(1036) = bufferFlashFile(1036) Or 32
        Else
            bufferFlashFile(1036) = bufferFlashFile(1036) And 223
        End If

        'rbExternalNetworkRS485_1
        If rbExternalNetworkRS485_1.Checked = True Then
            bufferFlashFile(1036) = bufferFlashFile(1036) Or 64
        Else
            bufferFlashFile(1036) = bufferFlashFile(1036) And 191
        End If

        'cBNormImp
        Try
            ' The four values from 1040 to 1055 are stored as integers in thousandths: "2.5"
            ' becomes 2500. Convert.ToUInt32 rounds the decimal product to the nearest whole
            ' number, with ties to even.
            u32Temp = Convert.ToUInt32(Convert.ToDecimal(cbNormImp.Text) * 1000)
        Catch ex As Exception
            u32Temp = Val(cbNormImp.Text) * 1000
        End Try
        bufferConvert = BitConverter.GetBytes(u32Temp)
        bufferFlashFile(1040) = bufferConvert(0)
        bufferFlashFile(1041) = bufferConvert(1)
        bufferFlashFile(1042) = bufferConvert(2)
        bufferFlashFile(1043) = bufferConvert(3)

        'cbDifXX
        Try
            u32Temp = Convert.ToUInt32(Convert.ToDecimal(cbDifXX.Text) * 1000)
        Catch ex As Exception
            u32Temp = Val(cbDifXX.Text) * 1000
        End Try
        bufferConvert = BitConverter.GetBytes(u32Temp)
        bufferFlashFile(1044) = bufferConvert(0)
        bufferFlashFile(1045) = bufferConvert(1)
        bufferFlashFile(1046) = bufferConvert(2)
        bufferFlashFile(1047) = bufferConvert(3)

        'CbDifPeregryz
        Try
            u32Temp = Convert.ToUInt32(Convert.ToDecimal(cbDifPeregryz.Text) * 1000)
        Catch ex As Exception
            u32Temp = Val(cbDifPeregryz.Text) * 1000
        End Try
        bufferConvert = BitConverter.GetBytes(u32Temp)
        bufferFlashFile(1048) = bufferConvert(0)
        bufferFlashFile(1049) = bufferConvert(1)
        bufferFlashFile(1050) = bufferConvert(2)
        bufferFlashFile(1051) = bufferConvert(3)

        ''CbDifNakr
        Try
            u32Temp = Convert.ToUInt32(Convert.ToDecimal(cbDifNakr.Text) * 1000)
        Catch ex As Exception
            u32Temp = Val(cbDifNakr.Text) * 1000
        End Try
        bufferConvert = BitConverter.GetBytes(u32Temp)
        bufferFlashFile(1052) = bufferConvert(0)
        bufferFlashFile(1053) = bufferConvert(1)
        bufferFlashFile(1054) = bufferConvert(2)
        bufferFlashFile(1055) = bufferConvert(3)

        'cbXXKoef
        Try
            ' The coefficients at 1056-1067, and the values at 1100 and 1112, are stored unscaled
            ' as four-byte IEEE single floats.
            s32Temp = Convert.ToSingle(Convert.ToDecimal(cbXXKoef.Text))
        Catch ex As Exception
            s32Temp = Val(cbXXKoef.Text)
        End Try
        bufferConvert = BitConverter.GetBytes(s32Temp)
        bufferFlashFile(1056) = bufferConvert(0)
        bufferFlashFile(1057) = bufferConvert(1)
        bufferFlashFile(1058) = bufferConvert(2)
        bufferFlashFile(1059) = bufferConvert(3)

        'cbNominKoef
        Try
            s32Temp = Convert.ToSingle(Convert.ToDecimal(cbNominKoef.Text))
        Catch ex As Exception
            s32Temp = Val(cbNominKoef.Text)
        End Try
        bufferConvert = BitConverter.GetBytes(s32Temp)
        bufferFlashFile(1060) = bufferConvert(0)
        bufferFlashFile(1061) = bufferConvert(1)
        bufferFlashFile(1062) = bufferConvert(2)
        bufferFlashFile(1063) = bufferConvert(3)

        'cbPeregrKoef
        Try
            s32Temp = Convert.ToSingle(Convert.ToDecimal(cbPeregrKoef.Text))
        Catch ex As Exception
            s32Temp = Val(cbPeregrKoef.Text)
        End Try
        bufferConvert = BitConverter.GetBytes(s32Temp)
        bufferFlashFile(1064) = bufferConvert(0)
        bufferFlashFile(1065) = bufferConvert(1)
        bufferFlashFile(1066) = bufferConvert(2)
        bufferFlashFile(1067) = bufferConvert(3)

        'cbMaxLoad
        Try
            s32Temp = Convert.ToSingle(Convert.ToDecimal(cbMaxLoad.Text))
        Catch ex As Exception
            s32Temp = Val(cbMaxLoad.Text)
        End Try
        bufferConvert = BitConverter.GetBytes(s32Temp)
        bufferFlashFile(1100) = bufferConvert(0)
        bufferFlashFile(1101) = bufferConvert(1)
        bufferFlashFile(1102) = bufferConvert(2)
        bufferFlashFile(1103) = bufferConvert(3)

        'cbSmeschenieAnalog
        Try
            s32Temp = Convert.ToSingle(Convert.ToDecimal(cbSmeschenieAnalog.Text))
        Catch ex As Exception
            s32Temp = Val(cbSmeschenieAnalog.Text)
        End Try
        bufferConvert = BitConverter.GetBytes(s32Temp)
        bufferFlashFile(1112) = bufferConvert(0)
        bufferFlashFile(1113) = bufferConvert(1)
        bufferFlashFile(1114) = bufferConvert(2)
        bufferFlashFile(1115) = bufferConvert(3)

        'cbAddrSumm cbAdrDisplayCAN
        If (rbSummator.Checked = True Or rbSummator1rashod.Checked = True) Then
            'summator
            Try
                u32Temp = Convert.ToUInt32(Convert.ToDecimal(cbAddrSumm.Text))
            Catch ex As Exception
                u32Temp = Val(cbAddrSumm.Text)
            End Try
        Else
            'display
            Try
                u32Temp = Convert.ToUInt32(Convert.ToDecimal(cbAdrDisplayCAN.Text))
            Catch ex As Exception
                u32Temp = Val(cbAdrDisplayCAN.Text)
            End Try
        End If
        ' 1116 holds the summation address in both summator modes and the CAN display address in
        ' every other mode; only one of the two is written.
        bufferConvert = BitConverter.GetBytes(u32Temp)
        bufferFlashFile(1116) = bufferConvert(0)
        bufferFlashFile(1117) = bufferConvert(1)
        bufferFlashFile(1118) = bufferConvert(2)
        bufferFlashFile(1119) = bufferConvert(3)

        ' The ten summation records are 16 bytes each from 1120, so row 2 begins at 1152. The
        ' layout is +0 column 1, +4 column 2 in thousandths, +8 and +10 the low two bytes of
        ' columns 4 and 3, and +14 the mode bits. Bytes +12, +13 and +15 keep their copied values.
        For i = 0 To 9

            Try
                u32Temp = CUInt(DTSumm.Rows(i).Item(1))
                bufferConvert = BitConverter.GetBytes(u32Temp)
                bufferFlashFile(1120 + i * 16) = bufferConvert(0)
                bufferFlashFile(1121 + i * 16) = bufferConvert(1)
                bufferFlashFile(1122 + i * 16) = bufferConvert(2)
                bufferFlashFile(1123 + i * 16) = bufferConvert(3)

                ' Item(2) times 1000 must convert to UInt32; a value of 1.5 gives 1500.
                u32Temp = CUInt(DTSumm.Rows(i).Item(2) * 1000)
                bufferConvert = BitConverter.GetBytes(u32Temp)
                bufferFlashFile(1124 + i * 16) = bufferConvert(0)
                bufferFlashFile(1125 + i * 16) = bufferConvert(1)
                bufferFlashFile(1126 + i * 16) = bufferConvert(2)
                bufferFlashFile(1127 + i * 16) = bufferConvert(3)

                u32Temp = CUInt(DTSumm.Rows(i).Item(4))
                bufferConvert = BitConverter.GetBytes(u32Temp)
                bufferFlashFile(1128 + i * 16) = bufferConvert(0)
                bufferFlashFile(1129 + i * 16) = bufferConvert(1)

                u32Temp = CUInt(DTSumm.Rows(i).Item(3))
                bufferConvert = BitConverter.GetBytes(u32Temp)
                bufferFlashFile(1130 + i * 16) = bufferConvert(0)
                bufferFlashFile(1131 + i * 16) = bufferConvert(1)
            Catch ex As Exception
                ' Any exception in the row, including one for a row DTSumm does not have, rewrites
                ' the whole record with defaults: 0, 100000 (100 in thousandths), 4095 and 1.
                ' Fields already stored for that row are overwritten too.
                u32Temp = 0
                bufferConvert = BitConverter.GetBytes(u32Temp)
                bufferFlashFile(1120 + i * 16) = bufferConvert(0)
                bufferFlashFile(1121 + i * 16) = bufferConvert(1)
                bufferFlashFile(1122 + i * 16) = bufferConvert(2)
                bufferFlashFile(1123 + i * 16) = bufferConvert(3)

                u32Temp = 100000 '*1000
                bufferConvert = BitConverter.GetBytes(u32Temp)
                bufferFlashFile(1124 + i * 16) = bufferConvert(0)
                bufferFlashFile(1125 + i * 16) = bufferConvert(1)
                bufferFlashFile(1126 + i * 16) = bufferConvert(2)
                bufferFlashFile(1127 + i * 16) = bufferConvert(3)

                u32Temp = 4095
                bufferConvert = BitConverter.GetBytes(u32Temp)
                bufferFlashFile(1128 + i * 16) = bufferConvert(0)
                bufferFlashFile(1129 + i * 16) = bufferConvert(1)

                u32Temp = 1
                bufferConvert = BitConverter.GetBytes(u32Temp)
                bufferFlashFile(1130 + i * 16) = bufferConvert(0)
                bufferFlashFile(1131 + i * 16) = bufferConvert(1)
            End Try

            ' A missing row or an empty type (DBNull) throws below and clears bits 0-3, as any
            ' other text does.
            Try
                ' Only the named bits change, and the rest of the low nibble keeps its copied
                ' value. Delta + sets bits 0-1 to 01, Delta - sets both bits, and DifferenceT sets
                ' bit 2 and clears bit 3.
                If DTSumm.Rows(i).Item(5) = "Direct Delta +" Then
                    bufferFlashFile(1134 + i * 16) = bufferFlashFile(1134 + i * 16) Or &H1
                    bufferFlashFile(1134 + i * 16) = bufferFlashFile(1134 + i * 16) And &HFD
                ElseIf DTSumm.Rows(i).Item(5) = "Direct Delta -" Then
                    bufferFlashFile(1134 + i * 16) = bufferFlashFile(1134 + i * 16) Or &H3
                ElseIf DTSumm.Rows(i).Item(5) = "DifferenceT" Then
                    bufferFlashFile(1134 + i * 16) = bufferFlashFile(1134 + i * 16) Or 4
                    bufferFlashFile(1134 + i * 16) = bufferFlashFile(1134 + i * 16) And &HF7
                Else
                    bufferFlashFile(1134 + i * 16) = bufferFlashFile(1134 + i * 16) And &HF0
                End If

                ' Delta rows get 0 at +4, replacing column 2 or the 100000 default.
                If DTSumm.Rows(i).Item(5) = "Direct Delta +" Or _
                DTSumm.Rows(i).Item(5) = "Direct Delta -" Then
                    'nastrojki classa 358 361
                    u32Temp = 0
                    bufferConvert = BitConverter.GetBytes(u32Temp)
                    bufferFlashFile(1124 + i * 16) = bufferConvert(0)
                    bufferFlashFile(1125 + i * 16) = bufferConvert(1)
                    bufferFlashFile(1126 + i * 16) = bufferConvert(2)
                    bufferFlashFile(1127 + i * 16) = bufferConvert(3)
                End If
            Catch ex As Exception
                bufferFlashFile(1134 + i * 16) = bufferFlashFile(1134 + i * 16) And &HF0
            End Try
        Next

        ' Runs only after all ten records are in place.
        sRaschetTablic()

    End Sub

    ''' <summary>
    ''' Writer for CAN and RS H2.0 devices: builds bufferFlashFile in the layout that
    ''' sRazborFlashRS_CAN reads, at the same indexes, then starts table calculation.
    ''' </summary>
    Private Sub psKonfigCAN()
        Dim i As Integer
        Dim iAdr As Integer
        Dim bAdr As Byte

        ' Every byte or bit not written below keeps its value from bufferFlash.
        For i = 0 To 8192
            ' bufferFlash and bufferFlashFile must both reach index 8192.
            bufferFlashFile(i) = bufferFlash(i)
        Next

        ' The password goes where psKonfigKalibrTarir puts it, 1026 and 1027 moved up by 1024.
        bufferFlashFile(2050) = (u32Password >> 16) Mod 256
        bufferFlashFile(2051) = (u32Password >> 24) Mod 256

        'Режим работы прибора 2060.0-3
        Dim rbMode() As RadioButton = {rbSensorsCAN, rbCalibratorDUT, rbSummator, rbSummator1rashod, rbDifference01, rbDifference02, _
            rbAnalogSensor, rbChastotnSensor, rbImpulsSensor, rbTenzoSensors, rbSystemWeight}
        ' The low nibble of 2060 holds the index of the checked button in rbMode, so
        ' rbAnalogSensor gives 6 and rbImpulsSensor gives 8. If several buttons are checked the
        ' last one wins; if none is, the nibble keeps its copied value.
        For i = 0 To rbMode.Length - 1
            If rbMode(i).Checked = True Then bufferFlashFile(2060) = (bufferFlashFile(2060) And &HF0) Or i
        Next

        'Интерфейсы, протоколы, подтяжки и терминаторы: бит i + 4 от 2060.0 (Nothing - бит не используется)
        Dim oBit() As Object = {rbInternalNetworkKline, rbExternalNetworkKline, rbAnalogInput, rbImpulsInput, _
            rbChastotnInput, cbPodtagkaKline, rbKlineProtocolKline, rbOmnicommProtocolKline, rbModBUSProtocolKline, Nothing, Nothing, rbInternalNetworkRS485_1, _
            rbExternalNetworkRS485_1, cbPodtagkaRS485_1, cbTerminatorRS485_1, rbKlineProtocolRS485_1, rbOmnicommProtocolRS485_1, rbModBUSProtocolRS485_1, Nothing, rbCAN, _
            rbInternalNetworkRS485_2, rbExternalNetworkRS485_2, cbPodtuagkaRS485_2_CAN, cbTerminatorRS485_2_CAN, rbJ1939Protocol, rbKlineProtocolRS485_2, rbOmnicmmProtocolRS485_2, rbModBUSProtocolRS485_2}
        ' Entry i goes to bit (i + 4) Mod 8 of byte 2060 + (i + 4) \ 8. Entry 0 is bit 4 of 2060,
        ' entry 4 is bit 0 of 2061, and the last, entry 27, is bit 7 of 2063. The Nothing entries,
        ' at bits 13, 14 and 22, leave those bits as copied.
        For i = 0 To oBit.Length - 1
            If oBit(i) IsNot Nothing Then
                iAdr = 2060 + (i + 4) \ 8
                ' oBit holds both radio buttons and check boxes as Object, so Checked is resolved
                ' at run time.
                If oBit(i).Checked = True Then
                    bufferFlashFile(iAdr) = bufferFlashFile(iAdr) Or (1 << ((i + 4) Mod 8))
                Else
                    bufferFlashFile(iAdr) = bufferFlashFile(iAdr) And Not (1 << ((i + 4) Mod 8))
                End If
            End If
        Next

        ' Unlike psKonfigKalibrTarir, the RS485_1 and RS485_2 speeds go to separate slots whether
        ' or not the boxes are enabled. Both the display address and the two-byte summation
        ' address at 2140 are written in every mode.
        psZapisChislo(2064, cbNormImp.Text, 1000, 4)
        psZapisChislo(2068, cbDifXX.Text, 1000, 4)
        psZapisChislo(2072, cbDifPeregryz.Text, 1000, 4)
        psZapisChislo(2076, cbDifNakr.Text, 1000, 4)
        psZapisSingle(2080, cbXXKoef.Text)
        psZapisSingle(2084, cbNominKoef.Text)
        psZapisSingle(2088, cbPeregrKoef.Text)
        psZapisChislo(2096, cbSpeedRS485_1.Text, 1, 4)
        psZapisChislo(2100, cbSpeedRS485_2.Text, 1, 4)
        psZapisChislo(2104, cbAdrDisplayCAN.Text, 1, 4)
        psZapisSingle(2124, cbMaxLoad.Text)
        psZapisSingle(2136, cbSmeschenieAnalog.Text)
        psZapisChislo(2140, cbAddrSumm.Text, 1, 2)

        'Игнорировать адреса суммирования 2142.0 и Пассивный суммирующий прибор 2142.1
        bufferFlashFile(2142) = bufferFlashFile(2142) And &HFC
        If cbAddrSummIgnor.Checked = True Then bufferFlashFile(2142) = bufferFlashFile(2142) Or &H1
        If cbPasivSummator.Checked = True Then bufferFlashFile(2142) = bufferFlashFile(2142) Or &H2

        ' Ten 16-byte records from 2144: +0 column 1, +4 column 2 times 1000, +8 column 4, +10
        ' column 3, mode nibble and the Delta sign bit &H10 at +12. A row that does not convert
        ' keeps its copied record.
        For i = 0 To 10 - 1
            iAdr = 2144 + i * 16
            Try
                ' psZapisChislo writes straight into bufferFlashFile, so when a later call in the
                ' row throws, the fields already stored stay stored.
                psZapisChislo(iAdr, DTSumm.Rows(i).Item(1), 1, 4)
                psZapisChislo(iAdr + 4, DTSumm.Rows(i).Item(2), 1000, 4)
                psZapisChislo(iAdr + 8, DTSumm.Rows(i).Item(4), 1, 2)
                psZapisChislo(iAdr + 10, DTSumm.Rows(i).Item(3), 1, 2)
                ' Clearing bits 0-4 first leaves mode 0 for any other type text. Delta + gives 1
                ' and DifferenceT gives 2; Delta - is 1 plus the sign bit, &H11.
                bufferFlashFile(iAdr + 12) = bufferFlashFile(iAdr + 12) And &HE0
                If DTSumm.Rows(i).Item(5) = "Direct Delta +" Then
                    bufferFlashFile(iAdr + 12) = bufferFlashFile(iAdr + 12) Or 1
                ElseIf DTSumm.Rows(i).Item(5) = "Direct Delta -" Then
                    bufferFlashFile(iAdr + 12) = bufferFlashFile(iAdr + 12) Or &H11
                ElseIf DTSumm.Rows(i).Item(5) = "DifferenceT" Then
                    bufferFlashFile(iAdr + 12) = bufferFlashFile(iAdr + 12) Or 2
                End If
            Catch ex As Exception
            End Try
        Next

        'Основные настройки протокола ДЛО: 2304 + TabIndex
        For Each ctrl As Control In gbSettingsLLSProtocol.Controls
            If TypeOf ctrl Is ComboBox Then
                ' Each combo box writes one byte, the low byte of its value: TabIndex 3 writes to
                ' 2307, and text 300 stores 44.
                psZapisChislo(2304 + ctrl.TabIndex, ctrl.Text, 1, 1)
            End If
        Next
        psZapisChislo(2316, tbPeridGroup.Text, 1, 4)
        psZapisChislo(2320, tbDelay.Text, 1, 4)
        psZapisChislo(2324, tbPorogPeregr.Text, 1, 4)
        ' Bit 0 of 2328 flags automatic output; the other bits of 2328 keep their copied values.
        If cbAutoVydacha.Checked = True Then
            bufferFlashFile(2328) = bufferFlashFile(2328) Or &H1
        Else
            bufferFlashFile(2328) = bufferFlashFile(2328) And &HFE
        End If

        ' Sensor addresses: flag bit TabIndex Mod 4 of the nibble at 3096 (truck) or 3164
        ' (trailer), and the address 8 bytes further on, as sRazborFlashRS_CAN reads them. Address
        ' 00 clears the flag.
        For Each gb As GroupBox In New GroupBox() {gbTruckTenzo, gbTrailerTenzo}
            For Each ctrl As Control In gb.Controls
                If TypeOf ctrl Is ComboBox Then
                    ' Each group of four combo boxes shares a 12-byte block. For example, TabIndex
                    ' 5 in the truck box gives block 3108, flag bit 1 there and address byte 3117.
                    iAdr = If(gb Is gbTruckTenzo, 3096, 3164) + 12 * (ctrl.TabIndex \ 4)
                    Try
                        ' The text is parsed as hexadecimal, so "1F" gives 31. Text that is not a
                        ' hex byte gives 0 and clears the flag.
                        bAdr = Convert.ToByte(ctrl.Text, 16)
                    Catch ex As Exception
                        bAdr = 0
                    End Try
                    bufferFlashFile(iAdr + 8 + ctrl.TabIndex Mod 4) = bAdr
                    If bAdr <> 0 Then
                        bufferFlashFile(iAdr) = bufferFlashFile(iAdr) Or (1 << (ctrl.TabIndex Mod 4))
                    Else
                        bufferFlashFile(iAdr) = bufferFlashFile(iAdr) And Not (1 << (ctrl.TabIndex Mod 4))
                    End If
                End If
            Next
        Next

        ' sRaschetTablic takes the F1 layout, as sRazborFlashF1_RS leaves an RS H1.0 image, and
        ' moves it back into this one; the settings and the table are moved there first.
        For i = 0 To 1024 - 1
            ' Byte 2048 + i is read before the next statement overwrites it; swapping the two
            ' lines would copy the 4096 block into 1024 as well. After the move the password at
            ' 2050 sits at 1026 and the table at 2144 sits at 1120, the offsets
            ' psKonfigKalibrTarir uses. The bytes from 4096 on keep their own copy.
            bufferFlashFile(1024 + i) = bufferFlashFile(2048 + i)
            bufferFlashFile(2048 + i) = bufferFlashFile(4096 + i)
        Next
        sRaschetTablic()

    End Sub

    ''' <summary>
    ''' Writes sText times iMnog as a little-endian unsigned number of iKolByte bytes at iAdr,
    ''' parsed as psKonfigKalibrTarir parses its fields.
    ''' </summary>
    Private Sub psZapisChislo(ByVal iAdr As Integer, ByVal sText As String, ByVal iMnog As Integer, ByVal iKolByte As Integer)
        Dim u32Temp As UInt32
        Try
            ' The product is a Decimal rounded to the nearest whole number with ties to even, so
            ' "0.0025" with iMnog 1000 gives 2. When the conversion throws, Val parses a leading
            ' dot-separated number and gives 0 when there is none.
            u32Temp = Convert.ToUInt32(Convert.ToDecimal(sText) * iMnog)
        Catch ex As Exception
            u32Temp = Val(sText) * iMnog
        End Try
        ' Only the first iKolByte bytes are copied, the low-order ones on little-endian machines,
        ' so iKolByte must be 1 to 4. For example, 70000 with 2 bytes stores 4464, and the part
        ' above 65535 is lost.
        Array.Copy(BitConverter.GetBytes(u32Temp), 0, bufferFlashFile, iAdr, iKolByte)
    End Sub

    Private Sub psZapisSingle(ByVal iAdr As Integer, ByVal sText As String)
        Dim s32Temp As Single
        Try
            ' The text is parsed through Decimal and stored as a four-byte IEEE single, so
            ' precision beyond about seven digits is lost. Text that fails to parse falls back to
            ' Val.
            s32Temp = Convert.ToSingle(Convert.ToDecimal(sText))
        Catch ex As Exception
            s32Temp = Val(sText)
        End Try
        Array.Copy(BitConverter.GetBytes(s32Temp), 0, bufferFlashFile, iAdr, 4)
    End Sub
End Class
