' Decodes a raw flash image from the device into the form's controls and tables, for two flash
' layouts: sRazborFlashRS_CAN and sRazborFlashF1_RS. Both methods take multi-byte fields by
' copying them into a small scratch array and calling BitConverter. They set radio buttons and
' check boxes from bit fields, fill DTSumm with ten summation rows, and rebuild DTKoef and DTData
' from 8-byte translation records until an end marker is found. Both share the form's state:
' iTipPribora, the tsmRus/tsmEng language items that pick the date caption, and tsmKalibrovka,
' which can trigger psKalibrovka once a table has been read. The closing handler stops both timers
' and then closes SerialPort1.
Imports System.IO.Ports
Imports System.Math
Imports Microsoft.Win32

Partial Public Class TorroRa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Decodes the RS/CAN layout in place, reading fields between 2060 and 2328, the date at 2820,
    ''' the address records from 3096, and the translation table from &amp;H1000. The array must
    ''' hold at least &amp;H1800 bytes, because the table loop can read up to index &amp;H17FF.
    ''' </summary>
    Public Sub sRazborFlashRS_CAN(ByRef bufferFlash() As Byte)
        ' Shared scratch buffer for every multi-byte field. Two-byte reads refill only elements 0
        ' and 1, and ToUInt16 reads only those, so stale bytes in 2 and 3 do no harm.
        Dim bufTmp(3) As Byte
        ' The year is two bytes, low byte first: a low byte of 16 and a high byte of 1 give 16 + 1
        ' * 256 = 272. If neither language item is checked, the label keeps its old text.
        If (tsmRus.Checked = True) Then lbDateKalibr.Text = "Дата калибровки: " & bufferFlash(2820) & "." & bufferFlash(2821) & "." & (bufferFlash(2822) + bufferFlash(2823) * 256)
        If (tsmEng.Checked = True) Then lbDateKalibr.Text = "Calibration Date: " & bufferFlash(2820) & "." & bufferFlash(2821) & "." & (bufferFlash(2822) + bufferFlash(2823) * 256)

        '-------------------------------------------------------------
        'Выбор режима работы прибора
        ClearCheck(gbMode, True)
        '-------------------------------------------------------------
        If iTipPribora = 2 And iVerHard >= 10 Then
            ' On type 2 hardware from version 10 upward, these two modes cannot be picked by the
            ' user, but the mode decode below can still check them.
            rbSensorsCAN.Enabled = False
            rbTenzoSensors.Enabled = False
        End If
        '-------------------------------------------------------------
        'Выбор интерфейсов устройств
        ClearCheck(gbInterfaces, True)
        ' Only the low nibble of byte 2060 picks the mode, so values 0 to 10 each map to one radio
        ' button. Values 11 to 15 match no branch, and no mode button is set here.
        If ((bufferFlash(2060) And &HF) = 0) Then   '0
            rbSensorsCAN.Checked = True
        ElseIf ((bufferFlash(2060) And &HF) = 1) Then   '1
            rbCalibratorDUT.Checked = True
        ElseIf ((bufferFlash(2060) And &HF) = 2) Then   '2
            rbSummator.Checked = True
        ElseIf ((bufferFlash(2060) And &HF) = 3) Then   '3
            rbSummator1rashod.Checked = True
        ElseIf ((bufferFlash(2060) And &HF) = 4) Then   '4
            rbDifference01.Checked = True
        ElseIf ((bufferFlash(2060) And &HF) = 5) Then   '5
            rbDifference02.Checked = True
        ElseIf ((bufferFlash(2060) And &HF) = 6) Then   '6
            rbAnalogSensor.Checked = True
        ElseIf ((bufferFlash(2060) And &HF) = 7) Then   '7
            rbChastotnSensor.Checked = True
        ElseIf ((bufferFlash(2060) And &HF) = 8) Then   '8
            rbImpulsSensor.Checked = True
        ElseIf ((bufferFlash(2060) And &HF) = 9) Then   '9
            rbTenzoSensors.Checked = True
        ElseIf ((bufferFlash(2060) And &HF) = 10) Then   '10
            rbSystemWeight.Checked = True
        End If


        ' The upper nibble of 2060 and bit 0 of 2061 are tested in order, so the first set bit
        ' wins. For example, &H30 selects the internal network even though &H20 is also set.
        If (bufferFlash(2060) And &H10) <> 0 Then   '0
            rbInternalNetworkKline.Checked = True
        ElseIf (bufferFlash(2060) And &H20) <> 0 Then   '1
            rbExternalNetworkKline.Checked = True
        ElseIf (bufferFlash(2060) And &H40) <> 0 Then   '2
            rbAnalogInput.Checked = True
        ElseIf (bufferFlash(2060) And &H80) <> 0 Then   '3
            rbImpulsInput.Checked = True
        ElseIf (bufferFlash(2061) And &H1) <> 0 Then   '4
            rbChastotnInput.Checked = True
        End If

        ' Both branches assign, so this box always mirrors bit 1 of byte 2061.
        If (bufferFlash(2061) And &H2) <> 0 Then   '0
            cbPodtagkaKline.Checked = True
        Else
            cbPodtagkaKline.Checked = False
        End If

        ' Protocol bits for K-Line are bits 2, 3 and 4 of 2061, in that priority. If none is set,
        ' no protocol is checked here.
        If (bufferFlash(2061) And &H4) <> 0 Then   '0
            rbKlineProtocolKline.Checked = True
        ElseIf (bufferFlash(2061) And &H8) <> 0 Then   '1
            rbOmnicommProtocolKline.Checked = True
        ElseIf (bufferFlash(2061) And &H10) <> 0 Then   '2
            rbModBUSProtocolKline.Checked = True
        End If

        bufTmp(0) = bufferFlash(2136)
        bufTmp(1) = bufferFlash(2137)
        bufTmp(2) = bufferFlash(2138)
        bufTmp(3) = bufferFlash(2139)
        ' Four raw bytes are read as an IEEE single and shown with four decimals.
        cbSmeschenieAnalog.Text = Format(BitConverter.ToSingle(bufTmp, 0), "0.0000")

        ' The RS485-1 network choice spans two bytes: bit 7 of 2061, then bit 0 of 2062.
        If (bufferFlash(2061) And &H80) <> 0 Then   '0
            rbInternalNetworkRS485_1.Checked = True
        ElseIf (bufferFlash(2062) And &H1) <> 0 Then   '1
            rbExternalNetworkRS485_1.Checked = True
        End If

        ' Only the set case is handled for this box and the terminator below, so a box that is
        ' already checked stays checked when the bit is clear.
        If (bufferFlash(2062) And &H2) <> 0 Then   '0
            cbPodtagkaRS485_1.Checked = True
        End If

        If (bufferFlash(2062) And &H4) <> 0 Then   '0
            cbTerminatorRS485_1.Checked = True
        End If

        If (bufferFlash(2062) And &H8) <> 0 Then   '0
            rbKlineProtocolRS485_1.Checked = True
        ElseIf (bufferFlash(2062) And &H10) <> 0 Then   '1
            rbOmnicommProtocolRS485_1.Checked = True
        ElseIf (bufferFlash(2062) And &H20) <> 0 Then   '2
            rbModBUSProtocolRS485_1.Checked = True
        End If

        ' Bytes are taken lowest address first. On the usual little-endian platform, the bytes 80
        ' 25 00 00 (hex) give &H2580 = 9600.
        bufTmp(0) = bufferFlash(2096)
        bufTmp(1) = bufferFlash(2097)
        bufTmp(2) = bufferFlash(2098)
        bufTmp(3) = bufferFlash(2099)
        cbSpeedRS485_1.Text = Format(BitConverter.ToUInt32(bufTmp, 0), "0")

        If (bufferFlash(2063) And &H1) <> 0 Then   '0
            rbInternalNetworkRS485_2.Checked = True
        ElseIf (bufferFlash(2063) And &H2) <> 0 Then   '1
            rbExternalNetworkRS485_2.Checked = True
        ElseIf (bufferFlash(2062) And &H80) <> 0 Then   '2
            rbCAN.Checked = True
        End If

        If (bufferFlash(2063) And &H4) <> 0 Then   '0
            cbPodtuagkaRS485_2_CAN.Checked = True
        End If

        If (bufferFlash(2063) And &H8) <> 0 Then   '0
            cbTerminatorRS485_2_CAN.Checked = True
        Else
            cbTerminatorRS485_2_CAN.Checked = False
        End If

        ' J1939 is bit 4 of 2063 but is tested last, so any of bits 5, 6 or 7 takes precedence
        ' over it.
        If (bufferFlash(2063) And &H20) <> 0 Then   '0
            rbKlineProtocolRS485_2.Checked = True
        ElseIf (bufferFlash(2063) And &H40) <> 0 Then   '1
            rbOmnicmmProtocolRS485_2.Checked = True
        ElseIf (bufferFlash(2063) And &H80) <> 0 Then   '2
            rbModBUSProtocolRS485_2.Checked = True
        ElseIf (bufferFlash(2063) And &H10) <> 0 Then
            rbJ1939Protocol.Checked = True
        End If

        bufTmp(0) = bufferFlash(2100)
        bufTmp(1) = bufferFlash(2101)
        bufTmp(2) = bufferFlash(2102)
        bufTmp(3) = bufferFlash(2103)
        cbSpeedRS485_2.Text = Format(BitConverter.ToUInt32(bufTmp, 0), "0")


        bufTmp(0) = bufferFlash(2064)
        bufTmp(1) = bufferFlash(2065)
        bufTmp(2) = bufferFlash(2066)
        bufTmp(3) = bufferFlash(2067)
        ' The stored integer is in thousandths. UInt32 / 1000 is a Double division, so 12345 shows
        ' as "12.345".
        cbNormImp.Text = Format(BitConverter.ToUInt32(bufTmp, 0) / 1000, "0.000")

        bufTmp(0) = bufferFlash(2068)
        bufTmp(1) = bufferFlash(2069)
        bufTmp(2) = bufferFlash(2070)
        bufTmp(3) = bufferFlash(2071)
        cbDifXX.Text = Format(BitConverter.ToUInt32(bufTmp, 0) / 1000, "0.000")

        bufTmp(0) = bufferFlash(2072)
        bufTmp(1) = bufferFlash(2073)
        bufTmp(2) = bufferFlash(2074)
        bufTmp(3) = bufferFlash(2075)
        cbDifPeregryz.Text = Format(BitConverter.ToUInt32(bufTmp, 0) / 1000, "0.000")

        bufTmp(0) = bufferFlash(2076)
        bufTmp(1) = bufferFlash(2077)
        bufTmp(2) = bufferFlash(2078)
        bufTmp(3) = bufferFlash(2079)
        cbDifNakr.Text = Format(BitConverter.ToUInt32(bufTmp, 0) / 1000, "0.000")

        bufTmp(0) = bufferFlash(2080)
        bufTmp(1) = bufferFlash(2081)
        bufTmp(2) = bufferFlash(2082)
        bufTmp(3) = bufferFlash(2083)
        ' These three coefficients are stored as singles, not scaled integers, so they need no
        ' division.
        cbXXKoef.Text = Format(BitConverter.ToSingle(bufTmp, 0), "0.0000")

        bufTmp(0) = bufferFlash(2084)
        bufTmp(1) = bufferFlash(2085)
        bufTmp(2) = bufferFlash(2086)
        bufTmp(3) = bufferFlash(2087)
        cbNominKoef.Text = Format(BitConverter.ToSingle(bufTmp, 0), "0.0000")

        bufTmp(0) = bufferFlash(2088)
        bufTmp(1) = bufferFlash(2089)
        bufTmp(2) = bufferFlash(2090)
        bufTmp(3) = bufferFlash(2091)
        cbPeregrKoef.Text = Format(BitConverter.ToSingle(bufTmp, 0), "0.0000")

        bufTmp(0) = bufferFlash(2140)
        bufTmp(1) = bufferFlash(2141)
        ' A 16-bit value from 2140 and 2141. The number is converted implicitly to the combo's
        ' text.
        cbAddrSumm.Text = BitConverter.ToUInt16(bufTmp, 0)

        'Чтение параметров суммирования
        DTSumm.Clear()
        ' Ten summation records of 16 bytes each, starting at 2144. Record i occupies 2144 + 16 *
        ' i through 2159 + 16 * i, so record 9 ends at 2303.
        For i = 0 To 10 - 1 Step 1
            DTSumm.Rows.Add()
            bufTmp(0) = bufferFlash(2144 + i * 16)
            bufTmp(1) = bufferFlash(2145 + i * 16)
            bufTmp(2) = bufferFlash(2146 + i * 16)
            bufTmp(3) = bufferFlash(2147 + i * 16)
            ' Column 0 is the 1-based row number taken from the current row count, so the first
            ' row gets "1".
            DTSumm.Rows(DTSumm.Rows.Count - 1).Item(0) = DTSumm.Rows.Count.ToString
            DTSumm.Rows(DTSumm.Rows.Count - 1).Item(1) = BitConverter.ToUInt32(bufTmp, 0)

            bufTmp(0) = bufferFlash(2148 + i * 16)
            bufTmp(1) = bufferFlash(2149 + i * 16)
            bufTmp(2) = bufferFlash(2150 + i * 16)
            bufTmp(3) = bufferFlash(2151 + i * 16)
            DTSumm.Rows(DTSumm.Rows.Count - 1).Item(2) = BitConverter.ToUInt32(bufTmp, 0) / 1000

            ' Offset 12 of each record holds the type in its low nibble. Rows(i) is the row just
            ' added, because the table was cleared before the loop. Nibble values 3 to 15 leave
            ' column 5 unset.
            If ((bufferFlash(2156 + i * 16) And &HF) = 0) Then
                DTSumm.Rows(i).Item(5) = "Dominator"
            ElseIf ((bufferFlash(2156 + i * 16) And &HF) = 1) Then
                ' For Direct Delta, bit 4 of the same byte picks the sign shown.
                If (bufferFlash(2156 + i * 16) And &H10) <> 0 Then
                    DTSumm.Rows(i).Item(5) = "Direct Delta -"
                Else
                    DTSumm.Rows(i).Item(5) = "Direct Delta +"
                End If
            ElseIf ((bufferFlash(2156 + i * 16) And &HF) = 2) Then
                DTSumm.Rows(i).Item(5) = "DifferenceT"
            End If
            ' Offsets 10 and 11 go to column 3, and offsets 8 and 9 go to column 4, so the column
            ' order is the reverse of the storage order.
            bufTmp(0) = bufferFlash(2154 + i * 16)
            bufTmp(1) = bufferFlash(2155 + i * 16)
            DTSumm.Rows(DTSumm.Rows.Count - 1).Item(3) = BitConverter.ToUInt16(bufTmp, 0)

            bufTmp(0) = bufferFlash(2152 + i * 16)
            bufTmp(1) = bufferFlash(2153 + i * 16)
            DTSumm.Rows(DTSumm.Rows.Count - 1).Item(4) = BitConverter.ToUInt16(bufTmp, 0)
        Next

        '----------------------------------------------------------------
        'Игнорировать адреса суммирования и Пассивный суммирующий прибор
        If (bufferFlash(2142) And &H1) <> 0 Then
            cbAddrSummIgnor.Checked = True
        Else
            cbAddrSummIgnor.Checked = False
        End If
        ' Byte 2142 carries two independent flags, bit 0 and bit 1, and each box is set or cleared
        ' explicitly.
        If (bufferFlash(2142) And &H2) <> 0 Then
            cbPasivSummator.Checked = True
        Else
            cbPasivSummator.Checked = False
        End If

        Dim fCurKoeff As Single
        ''------------------------------------------------------
        'Таблица перевода
        DTKoef.Clear()
        DTData.Clear()
        Dim fadr As Integer
        ' Translation records are 8 bytes: a single value at offsets 0 to 3 and a single
        ' multiplier at 4 to 7. There are at most 256 records between &H1000 and &H17FF.
        fadr = &H1000
        While fadr < &H1800
            ' Filling from index 3 down to 0 gives the same byte order as the other reads; only
            ' the order of assignment differs.
            bufTmp(3) = bufferFlash(fadr + 7)
            bufTmp(2) = bufferFlash(fadr + 6)
            bufTmp(1) = bufferFlash(fadr + 5)
            bufTmp(0) = bufferFlash(fadr + 4)
            fCurKoeff = BitConverter.ToSingle(bufTmp, 0)

            bufTmp(3) = bufferFlash(fadr + 3)
            bufTmp(2) = bufferFlash(fadr + 2)
            bufTmp(1) = bufferFlash(fadr + 1)
            bufTmp(0) = bufferFlash(fadr)
            DTKoef.Rows.Add()
            DTKoef.Rows(DTKoef.Rows.Count - 1).Item(0) = DTKoef.Rows.Count.ToString

            DTKoef.Rows(DTKoef.Rows.Count - 1).Item(1) = BitConverter.ToSingle(bufTmp, 0)
            DTKoef.Rows(DTKoef.Rows.Count - 1).Item(2) = fCurKoeff
            ' A multiplier of exactly 1000000 ends the table. That record has already been added
            ' to DTKoef, so DTKoef holds one more row than the data records. If no marker is
            ' found, the loop stops after record 256.
            If (fCurKoeff = 1000000) Then
                ' The calibration view is opened only when more than two intervals exist. Clearing
                ' tsmKalibrovka first means psKalibrovka is reached at most once per decode.
                If (DTData.Rows.Count > 2 And tsmKalibrovka.Checked = True) Then
                    tsmKalibrovka.Checked = False
                    psKalibrovka()
                End If
                Exit While
            Else
                ' The first record has no predecessor, so it adds no DTData row.
                If (fadr > &H1000) Then
                    DTData.Rows.Add()
                    DTData.Rows(DTData.Rows.Count - 1).Item(0) = DTData.Rows.Count.ToString

                    DTData.Rows(DTData.Rows.Count - 1).Item(1) = BitConverter.ToSingle(bufTmp, 0)
                    ' Each interval is (this value - previous value) * this record's multiplier,
                    ' for example (15 - 10) * 2 = 10. The first record has no predecessor, so
                    ' DTData always has one row fewer than the points read before the end record.
                    DTData.Rows(DTData.Rows.Count - 1).Item(2) = (DTKoef.Rows(DTKoef.Rows.Count - 1).Item(1) - DTKoef.Rows(DTKoef.Rows.Count - 2).Item(1)) * fCurKoeff
                End If
            End If
            fadr += 8
        End While

        '----------------------------------------------------------------
        'Ошибки
        Dim uiFlagAdress As UInt32
        ' Five 12-byte records start at 3096. The low nibble of record i fills bits 4i to 4i+3,
        ' giving a 20-bit mask. For example, nibbles 3 and 1 for records 0 and 1 give &H13.
        uiFlagAdress = 0
        For i = 0 To 5 - 1
            uiFlagAdress = uiFlagAdress Or (bufferFlash(3096 + i * 12) And &HF) << (i * 4)
        Next

        Dim ctrlTruck As Object
        Dim cobTruck As ComboBox

        For Each ctrlTruck In gbTruckTenzo.Controls
            If TypeOf ctrlTruck Is ComboBox Then
                cobTruck = CType(ctrlTruck, ComboBox)
                ' Bit n of the mask says whether the combo with TabIndex n shows a stored byte.
                ' Combos with a TabIndex of 20 or more test a zero bit and show "00".
                If uiFlagAdress And (1 << cobTruck.TabIndex) Then
                    ' The byte sits 8 bytes after its record's flag byte: record TabIndex \ 4,
                    ' slot TabIndex Mod 4. TabIndex 6 reads 3104 + 12 + 2 = 3118, shown as two hex
                    ' digits.
                    cobTruck.Text = bufferFlash(3104 + 12 * (ctrlTruck.TabIndex \ 4) + (ctrlTruck.TabIndex Mod 4)).ToString("X2")
                Else
                    cobTruck.Text = "00"
                End If
            End If
        Next

        ' The trailer group uses the same scheme with records from 3164 and data bytes from 3172,
        ' again 8 bytes past each flag byte.
        uiFlagAdress = 0
        For i = 0 To 5 - 1
            uiFlagAdress = uiFlagAdress Or (bufferFlash(3164 + i * 12) And &HF) << (i * 4)
        Next

        Dim ctrlTrailer As Object
        Dim cobTrailer As ComboBox

        For Each ctrlTrailer In gbTrailerTenzo.Controls
            If TypeOf ctrlTrailer Is ComboBox Then
                cobTrailer = CType(ctrlTrailer, ComboBox)
                If uiFlagAdress And (1 << cobTrailer.TabIndex) Then
                    cobTrailer.Text = bufferFlash(3172 + 12 * (ctrlTrailer.TabIndex \ 4) + (ctrlTrailer.TabIndex Mod 4)).ToString("X2")
                Else
                    cobTrailer.Text = "00"
                End If
            End If
        Next


        bufTmp(0) = bufferFlash(2104)
        bufTmp(1) = bufferFlash(2105)
        bufTmp(2) = bufferFlash(2106)
        bufTmp(3) = bufferFlash(2107)
        cbAdrDisplayCAN.Text = Format(BitConverter.ToUInt32(bufTmp, 0), "0")

        bufTmp(0) = bufferFlash(2124)
        bufTmp(1) = bufferFlash(2125)
        bufTmp(2) = bufferFlash(2126)
        bufTmp(3) = bufferFlash(2127)
        ' The format pads to four integer digits, so 12.5 shows as "0012.5".
        cbMaxLoad.Text = Format(BitConverter.ToSingle(bufTmp, 0), "0000.0")

        '----------------------------------------------------------------
        'Основные настройки протокола ДЛО
        Dim ctrlLLS As Object
        Dim cobLLS As ComboBox

        For Each ctrlLLS In gbSettingsLLSProtocol.Controls
            If TypeOf ctrlLLS Is ComboBox Then
                cobLLS = CType(ctrlLLS, ComboBox)
                ' Each combo's TabIndex picks its byte from 2304 upward, and the byte is shown in
                ' decimal.
                cobLLS.Text = bufferFlash(2304 + cobLLS.TabIndex)
            End If
        Next

        bufTmp(0) = bufferFlash(2316)
        bufTmp(1) = bufferFlash(2317)
        bufTmp(2) = bufferFlash(2318)
        bufTmp(3) = bufferFlash(2319)
        ' Three consecutive UInt32 fields at 2316, 2320 and 2324 are shown as plain integers.
        tbPeridGroup.Text = Format(BitConverter.ToUInt32(bufTmp, 0), "0")

        bufTmp(0) = bufferFlash(2320)
        bufTmp(1) = bufferFlash(2321)
        bufTmp(2) = bufferFlash(2322)
        bufTmp(3) = bufferFlash(2323)
        tbDelay.Text = Format(BitConverter.ToUInt32(bufTmp, 0), "0")

        bufTmp(0) = bufferFlash(2324)
        bufTmp(1) = bufferFlash(2325)
        bufTmp(2) = bufferFlash(2326)
        bufTmp(3) = bufferFlash(2327)
        tbPorogPeregr.Text = Format(BitConverter.ToUInt32(bufTmp, 0), "0")

        ' Only bit 0 of byte 2328 is used, and the box is set or cleared to match it.
        If (bufferFlash(2328) And &H1) <> 0 Then
            cbAutoVydacha.Checked = True
        Else
            cbAutoVydacha.Checked = False
        End If

    End Sub

    ''' <summary>
    ''' Decodes the F1/RS layout and changes the caller's array in place. The table loop reads up to
    ''' index 4095, and type 2 also copies from 4096 to 5119, so the array needs 5120 bytes in that
    ''' case.
    ''' </summary>
    Public Sub sRazborFlashF1_RS(ByRef bufferFlash() As Byte)
        Dim bufTmp(3) As Byte
        Dim bufTmpUInt32 As UInt32
        Dim decimal_Import As Decimal
        'Заполнение таблицы коэффициентов
        'Порядок такой - значения по адресу 4096+ и (1024+)2048+
        If (iTipPribora = 2) Then  'Это только для f1/rs
            ' Order matters: the block at 2048 is saved to 1024 before 4096 overwrites it.
            ' Swapping the two loops would lose the original 2048 block.
            For i = 0 To 1024 - 1 Step 1
                bufferFlash(1024 + i) = bufferFlash(2048 + i)
            Next
            For i = 0 To 1024 - 1 Step 1
                bufferFlash(2048 + i) = bufferFlash(4096 + i)
            Next
        End If

        ' In this layout the date bytes are at 1796 to 1799, read the same way as in the RS/CAN
        ' decode.
        If (tsmRus.Checked = True) Then lbDateKalibr.Text = "Дата калибровки: " & bufferFlash(1796) & "." & bufferFlash(1797) & "." & (bufferFlash(1798) + bufferFlash(1799) * 256)
        If (tsmEng.Checked = True) Then lbDateKalibr.Text = "Calibration Date: " & bufferFlash(1796) & "." & bufferFlash(1797) & "." & (bufferFlash(1798) + bufferFlash(1799) * 256)


        '--------------------------------------------------------------------------------------------
        'Выбор режима работы прибора
        ClearCheck(gbMode, True)
        '-------------------------------------------------------------

        If (iTipPribora = 2) Then
            ' Type 1 disables one more mode than type 2, the calibrator.
            rbTenzoSensors.Enabled = False
            rbSensorsCAN.Enabled = False
            rbSystemWeight.Enabled = False
        ElseIf (iTipPribora = 1) Then '//для версий F1/KL
            rbCalibratorDUT.Enabled = False
            rbTenzoSensors.Enabled = False
            rbSensorsCAN.Enabled = False
            rbSystemWeight.Enabled = False
        End If

        '----------------------------------------------------------------
        'Выбор интерфейсов устройств
        ClearCheck(gbInterfaces, True)
        ' Bit 3 of 1039 takes precedence over the sensor type. Otherwise the low two bits of 1036
        ' (0 to 3) always select exactly one of the four branches.
        If (bufferFlash(1039) And &H8) <> 0 Then    'Калибратор ДУТ
            rbCalibratorDUT.Checked = True
        ElseIf ((bufferFlash(1036) And &H3) = 0) Then    'Импульсный датчик
            rbImpulsSensor.Checked = True
        ElseIf ((bufferFlash(1036) And &H3) = 1) Then    'Аналоговый датчик
            rbAnalogSensor.Checked = True
            ' With an analog sensor, the low two bits of 1037 can also check a difference mode.
            ' Values 0 and 3 add nothing.
            If ((bufferFlash(1037) And &H3) = 1) Then     '1=Разность ДУТ 1
                rbDifference01.Checked = True
            ElseIf ((bufferFlash(1037) And &H3) = 2) Then     '2=Разность ДУТ 2
                rbDifference02.Checked = True
            End If
        ElseIf ((bufferFlash(1036) And &H3) = 2) Then   'Частотный датчик
            rbChastotnSensor.Checked = True
        ElseIf ((bufferFlash(1036) And &H3) = 3) Then  'Суммирующий расходомер
            ' For the summing type, bit 2 of 1039 picks the single-flow variant, and the internal
            ' K-Line network is checked as well.
            If (bufferFlash(1039) And &H4) <> 0 Then
                rbSummator1rashod.Checked = True
            Else
                rbSummator.Checked = True
            End If
            rbInternalNetworkKline.Checked = True
        End If

        'Пассивный суммирующий прибор
        If ((bufferFlash(1039) And &H1) <> 0) Then
            cbPasivSummator.Checked = True
        Else
            cbPasivSummator.Checked = False
        End If

        'Игнорировать адреса суммирования
        If (bufferFlash(1036) And &H8) <> 0 Then
            cbAddrSummIgnor.Checked = True
        Else
            cbAddrSummIgnor.Checked = False
        End If

        'Подтягивающий резистор 10 кОм
        If ((bufferFlash(1036) And &H4) <> 0) Then
            cbPodtagkaKline.Checked = True
        Else
            cbPodtagkaKline.Checked = False
        End If

        'Cобственная сеть
        If (bufferFlash(1036) And &H10) <> 0 Then
        ElseIf (bufferFlash(1036) And &H20) <> 0 Then 'Внешняя сеть RS232
            ' If bit 4 of 1036 is set, neither network button is touched. Bit 5 picks RS232, and
            ' if both bits are clear, RS485-1 is picked.
            rbExternalNetworkRS232.Checked = True
        Else  'Внешняя сеть RS485
            rbExternalNetworkRS485_1.Checked = True
        End If
        'K-Line протокол
        If ((bufferFlash(1038) And &H9) = 0) Then
            rbKlineProtocolKline.Checked = True
        End If
        'Омникомм протокол
        If ((bufferFlash(1038) And &H9) = 1) Then
            rbOmnicommProtocolKline.Checked = True
        End If
        'ModBUS протокол 
        If ((bufferFlash(1038) And &H9) = 8) Then
            rbModBUSProtocolKline.Checked = True
        End If
        '----------------------------------------------------------------
        'Основные настройки интерфейсов связи
        'K-Line
        bufTmp(0) = bufferFlash(1040)
        bufTmp(1) = bufferFlash(1041)
        bufTmp(2) = bufferFlash(1042)
        bufTmp(3) = bufferFlash(1043)
        bufTmpUInt32 = BitConverter.ToUInt32(bufTmp, 0)
        ' Dividing a Decimal by 1000 keeps the three fractional digits exact, so 1500 shows as
        ' "1.500".
        decimal_Import = bufTmpUInt32
        cbNormImp.Text = Format(decimal_Import / 1000, "0.000")

        bufTmp(0) = bufferFlash(1044)
        bufTmp(1) = bufferFlash(1045)
        bufTmp(2) = bufferFlash(1046)
        bufTmp(3) = bufferFlash(1047)
        bufTmpUInt32 = BitConverter.ToUInt32(bufTmp, 0)
        decimal_Import = bufTmpUInt32
        cbDifXX.Text = Format(decimal_Import / 1000, "0.000")

        bufTmp(0) = bufferFlash(1048)
        bufTmp(1) = bufferFlash(1049)
        bufTmp(2) = bufferFlash(1050)
        bufTmp(3) = bufferFlash(1051)
        bufTmpUInt32 = BitConverter.ToUInt32(bufTmp, 0)
        decimal_Import = bufTmpUInt32
        cbDifPeregryz.Text = Format(decimal_Import / 1000, "0.000")

        bufTmp(0) = bufferFlash(1052)
        bufTmp(1) = bufferFlash(1053)
        bufTmp(2) = bufferFlash(1054)
        bufTmp(3) = bufferFlash(1055)
        bufTmpUInt32 = BitConverter.ToUInt32(bufTmp, 0)
        decimal_Import = bufTmpUInt32
        cbDifNakr.Text = Format(decimal_Import / 1000, "0.000")

        bufTmp(0) = bufferFlash(1056)
        bufTmp(1) = bufferFlash(1057)
        bufTmp(2) = bufferFlash(1058)
        bufTmp(3) = bufferFlash(1059)
        cbXXKoef.Text = Format(BitConverter.ToSingle(bufTmp, 0), "0.0000")

        bufTmp(0) = bufferFlash(1060)
        bufTmp(1) = bufferFlash(1061)
        bufTmp(2) = bufferFlash(1062)
        bufTmp(3) = bufferFlash(1063)
        cbNominKoef.Text = Format(BitConverter.ToSingle(bufTmp, 0), "0.0000")

        bufTmp(0) = bufferFlash(1064)
        bufTmp(1) = bufferFlash(1065)
        bufTmp(2) = bufferFlash(1066)
        bufTmp(3) = bufferFlash(1067)
        cbPeregrKoef.Text = Format(BitConverter.ToSingle(bufTmp, 0), "0.0000")


        bufTmp(0) = bufferFlash(1100)
        bufTmp(1) = bufferFlash(1101)
        bufTmp(2) = bufferFlash(1102)
        bufTmp(3) = bufferFlash(1103)
        ' Unlike the RS/CAN decode, this layout shows the maximum load with no leading-zero
        ' padding.
        cbMaxLoad.Text = Format(BitConverter.ToSingle(bufTmp, 0), "0.0")


        bufTmp(0) = bufferFlash(1112)
        bufTmp(1) = bufferFlash(1113)
        bufTmp(2) = bufferFlash(1114)
        bufTmp(3) = bufferFlash(1115)
        cbSmeschenieAnalog.Text = Format(BitConverter.ToSingle(bufTmp, 0), "0.0000")

        'RS485-1
        bufTmp(0) = bufferFlash(1072)
        bufTmp(1) = bufferFlash(1073)
        bufTmp(2) = bufferFlash(1074)
        bufTmp(3) = bufferFlash(1075)
        ' The same four bytes feed both the RS485-1 and the RS232 speed boxes.
        cbSpeedRS485_1.Text = Format(BitConverter.ToUInt32(bufTmp, 0), "00")
        cbSpeedRS232.Text = Format(BitConverter.ToUInt32(bufTmp, 0), "00")
        '---------------------------------------------------------------
        bufTmp(0) = bufferFlash(1116)
        bufTmp(1) = bufferFlash(1117)
        bufTmp(2) = bufferFlash(1118)
        bufTmp(3) = bufferFlash(1119)

        ' One UInt32 at 1116 fills both the summation address and the display address.
        cbAddrSumm.Text = BitConverter.ToUInt32(bufTmp, 0)
        cbAdrDisplayCAN.Text = BitConverter.ToUInt32(bufTmp, 0)

        'Чтение таблицы суммирования
        DTSumm.Clear()
        ' Ten 16-byte records start at 1120, ending at 1279. Columns 0 to 4 use the same offsets
        ' as in the RS/CAN layout, but the type flags sit at offset 14.
        For i = 0 To 10 - 1 Step 1
            DTSumm.Rows.Add()
            bufTmp(0) = bufferFlash(1120 + i * 16)  'Номер суммы
            bufTmp(1) = bufferFlash(1121 + i * 16)
            bufTmp(2) = bufferFlash(1122 + i * 16)
            bufTmp(3) = bufferFlash(1123 + i * 16)

            DTSumm.Rows(DTSumm.Rows.Count - 1).Item(0) = DTSumm.Rows.Count.ToString
            DTSumm.Rows(DTSumm.Rows.Count - 1).Item(1) = BitConverter.ToUInt32(bufTmp, 0)
            '--------------------------------------------------------------------------
            bufTmp(0) = bufferFlash(1124 + i * 16)  'передаточный коэф
            bufTmp(1) = bufferFlash(1125 + i * 16)
            bufTmp(2) = bufferFlash(1126 + i * 16)
            bufTmp(3) = bufferFlash(1127 + i * 16)
            DTSumm.Rows(DTSumm.Rows.Count - 1).Item(2) = BitConverter.ToUInt32(bufTmp, 0) / 1000

            ' Bit 2 selects DifferenceT, and bit 3 adds the axle variant.
            If (bufferFlash(1134 + i * 16) And &H4) <> 0 Then
                If (bufferFlash(1134 + i * 16) And &H8) <> 0 Then
                    DTSumm.Rows(i).Item(5) = "DifferenceT (Shift axle)"
                Else
                    DTSumm.Rows(i).Item(5) = "DifferenceT"
                End If
                '------------------------------------------ 
            ElseIf ((bufferFlash(1134 + i * 16) And &H1) <> 0) Or (BitConverter.ToUInt32(bufTmp, 0) = 0) Then
                If (bufferFlash(1134 + i * 16) And &H2) <> 0 Then
                    DTSumm.Rows(i).Item(5) = "Direct Delta -"
                Else
                    DTSumm.Rows(i).Item(5) = "Direct Delta +"
                End If
                '------------------------------------------ 
            Else
                DTSumm.Rows(i).Item(5) = "Dominator"
            End If
            '----------------------------------------------------
            'Приведенная скорость
            bufTmp(0) = bufferFlash(1130 + i * 16)
            bufTmp(1) = bufferFlash(1131 + i * 16)
            DTSumm.Rows(DTSumm.Rows.Count - 1).Item(3) = BitConverter.ToUInt16(bufTmp, 0)
            '----------------------------------------------------
            'Сглаживание
            bufTmp(0) = bufferFlash(1128 + i * 16)
            bufTmp(1) = bufferFlash(1129 + i * 16)
            DTSumm.Rows(DTSumm.Rows.Count - 1).Item(4) = BitConverter.ToUInt16(bufTmp, 0)
            '----------------------------------------------------
        Next

        Dim fCurKoeff As Single
        ''------------------------------------------------------
        'Таблица перевода
        Dim fadr As Integer
        ' The table here spans &H800 to &HFFF, at most 256 records. For type 2, this region now
        ' holds what was at 4096 before the copy above.
        fadr = &H800
        DTKoef.Clear()
        DTData.Clear()
        While fadr < &H1000
            bufTmp(3) = bufferFlash(fadr + 7)
            bufTmp(2) = bufferFlash(fadr + 6)
            bufTmp(1) = bufferFlash(fadr + 5)
            bufTmp(0) = bufferFlash(fadr + 4)
            fCurKoeff = BitConverter.ToSingle(bufTmp, 0)

            bufTmp(3) = bufferFlash(fadr + 3)
            bufTmp(2) = bufferFlash(fadr + 2)
            bufTmp(1) = bufferFlash(fadr + 1)
            bufTmp(0) = bufferFlash(fadr)
            DTKoef.Rows.Add()
            DTKoef.Rows(DTKoef.Rows.Count - 1).Item(0) = DTKoef.Rows.Count.ToString
            DTKoef.Rows(DTKoef.Rows.Count - 1).Item(1) = BitConverter.ToSingle(bufTmp, 0)
            DTKoef.Rows(DTKoef.Rows.Count - 1).Item(2) = fCurKoeff
            ' The same end marker and calibration trigger as the RS/CAN table apply, and the end
            ' record is likewise kept in DTKoef.
            If (fCurKoeff = 1000000) Then
                If (DTData.Rows.Count > 2 And tsmKalibrovka.Checked = True) Then
                    tsmKalibrovka.Checked = False
                    psKalibrovka()
                End If

                Exit While
            Else
                If (fadr > &H800) Then
                    DTData.Rows.Add()
                    DTData.Rows(DTData.Rows.Count - 1).Item(0) = DTData.Rows.Count.ToString
                    DTData.Rows(DTData.Rows.Count - 1).Item(1) = BitConverter.ToSingle(bufTmp, 0)
                    DTData.Rows(DTData.Rows.Count - 1).Item(2) = (DTKoef.Rows(DTKoef.Rows.Count - 1).Item(1) - DTKoef.Rows(DTKoef.Rows.Count - 2).Item(1)) * fCurKoeff
                End If
            End If
            fadr += 8
        End While


    End Sub


    Private Sub TorroRa_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Disabling both timers first stops further Tick events before SerialPort1 is closed.
        Timer1.Enabled = False
        Timer2.Enabled = False
        SerialPort1.Close()
    End Sub

End Class
