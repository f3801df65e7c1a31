' Decodes replies from a connected device into form state and on-screen text. sPriemSoobsheniy
' reads the reply already held in bufferRXWork and picks a handler by the code in byte 2. The
' handlers set shared fields (u32SerNom, iTipPribora, iVerFirmWare, iVerProtokol, iKontrolAdresa,
' iKolFF, bufferFlash) and fill labels. Multi-byte numbers in replies are little-endian. Text is
' written only for whichever of tsmRus and tsmEng is checked. A 0x80 reply should arrive before
' 0x90 memory data, because the 0x90 handler reads iTipPribora, which 0x80 sets, to rebase
' addresses.
Partial Public Class TorroRa
    Inherits System.Windows.Forms.Form

    Dim uiExchange As UInteger = 0
    Dim u32Password As UInteger = 131072
    ''' <summary>
    ''' Holds the 24-bit serial number taken from the last 0x80 reply; stays 0 until one arrives.
    ''' </summary>
    Dim u32SerNom As UInteger = 0
    Dim uiKalibrGol As UInteger = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Dispatches on bufferRXWork(2) through independent If blocks, not ElseIf, so only the block
    ''' whose code matches does anything. Bytes are read at fixed offsets with no length check, so
    ''' bufferRXWork must be at least 35 bytes long for the 0x71 and 0x72 replies.
    ''' </summary>
    Public Sub sPriemSoobsheniy()

        Dim u32 As UInteger
        Dim bufTemp(3) As Byte
        Dim dm16 As Decimal ' Для расчетов
        Dim dmSumm As Decimal ' Суммарный объем

        ' Identification reply: serial number in bytes 6..8, device kind in byte 9, versions in
        ' bytes 10..13.
        If (bufferRXWork(2) = &H80) Then
            'сфорировать серийный номер
            u32 = bufferRXWork(8)
            ' Builds the serial most-significant byte first. Bytes 6,7,8 = &H01,&H02,&H03 give
            ' &H030201 = 197121.
            u32 <<= 8
            u32 += bufferRXWork(7)
            u32 <<= 8
            u32 += bufferRXWork(6)
            u32SerNom = u32

            'Определение типа прибора
            If (bufferRXWork(9) = 5) Then
                lbTipPribora.Text = "50"
                iTipPribora = 50
                ' "000000" pads to six digits, so 4321 shows as "004321". Values above 999999, up
                ' to 16777215, show in full.
                tbSerNom.Text = Format(u32SerNom, "000000") ' Отправка серийного номера в текст бокс
                If (tsmRus.Checked = True) Then
                    lbTipPrib.Text = "Тип прибора: TELVETIA Display F1"
                    ' The shown serial is the type prefix "50" followed by the padded number, so
                    ' serial 4321 shows as "50004321".
                    lbSerNomer.Text = "Серийный номер: " & "50" & Format(u32SerNom, "000000")
                End If
                If (tsmEng.Checked = True) Then
                    lbTipPrib.Text = "Sensor Type: TELVETIA Display F1"
                    lbSerNomer.Text = "Serial Numder: " & "50" & Format(u32SerNom, "000000")
                End If
            End If


            ' Byte 9 = 15 selects type 53. Any byte 9 other than 5 or 15 leaves iTipPribora,
            ' tbSerNom and the type labels as they were, while the version labels below are still
            ' updated.
            If (bufferRXWork(9) = 15) Then
                lbTipPribora.Text = "53"
                iTipPribora = 53
                tbSerNom.Text = Format(u32SerNom, "000000") ' Отправка серийного номера в текст бокс
                If (tsmRus.Checked = True) Then
                    lbTipPrib.Text = "Тип прибора: TELVETIA Display RS"
                    lbSerNomer.Text = "Серийный номер: " & "53" & Format(u32SerNom, "000000")
                End If
                If (tsmEng.Checked = True) Then
                    lbTipPrib.Text = "Sensor Type: TELVETIA Display RS"
                    lbSerNomer.Text = "Serial Numder: " & "53" & Format(u32SerNom, "000000")
                End If
            End If


            ' The version labels do not depend on the device kind and are filled for every 0x80
            ' reply.
            If (tsmRus.Checked = True) Then
                lbVer1.Text = "Версия конфигурации: " & bufferRXWork(13).ToString
                ' The firmware byte is shown as (b + 9) / 10 with one decimal, so b = 1 shows
                ' "1.0" and b = 11 shows "2.0". The raw byte is stored below.
                lbVer2.Text = "Версия прошивки: " & CSng((bufferRXWork(12) + 9) / 10.0#).ToString("f1")
                lbVer3.Text = "Версия протокола: " & bufferRXWork(11).ToString
                lbVer4.Text = "Версия аппаратной части: " & bufferRXWork(10).ToString
            End If

            If (tsmEng.Checked = True) Then
                lbVer1.Text = "Configuration version: " & bufferRXWork(13).ToString
                lbVer2.Text = "Firmware version: " & CSng((bufferRXWork(12) + 9) / 10.0#).ToString("f1")
                lbVer3.Text = "Protocol version: " & bufferRXWork(11).ToString
                lbVer4.Text = "Hardware version: " & bufferRXWork(10).ToString
            End If


            iVerFirmWare = bufferRXWork(12)
            iVerProtokol = bufferRXWork(11)

            ' After an identification reply the control address is set to 100000, a fixed marker
            ' rather than a page number.
            iKontrolAdresa = 100000
        End If

        ' Reply 0x81: when bytes 7 and 8 are both zero the control address moves on to iPage + 1;
        ' otherwise it stays at iPage.
        If bufferRXWork(2) = &H81 Then
            If (bufferRXWork(7) = 0) And (bufferRXWork(8) = 0) Then
                iKontrolAdresa = iPage + 1
            Else
                iKontrolAdresa = iPage
            End If

        End If

        ' Reply 0x78 follows the same pattern as 0x81, but only byte 3 is tested.
        If bufferRXWork(2) = &H78 Then
            If (bufferRXWork(3) = 0) Then
                iKontrolAdresa = iPage + 1
            Else
                iKontrolAdresa = iPage
            End If
        End If

        ' Replies 0x91 and 0x92 only report the address in bytes 3 (low) and 4 (high). Bytes 3 =
        ' &H10 and 4 = &H02 give 528.
        If (bufferRXWork(2) = &H91) Then
            ' Вычисление локального адреса страницы памяти
            dm16 = 0
            dm16 = bufferRXWork(4)
            dm16 = dm16 * 256
            dm16 = dm16 + bufferRXWork(3)
            iKontrolAdresa = dm16
        End If
        If (bufferRXWork(2) = &H92) Then

            ' Вычисление локального адреса страницы памяти
            dm16 = 0
            dm16 = bufferRXWork(4)
            dm16 = dm16 * 256
            dm16 = dm16 + bufferRXWork(3)
            iKontrolAdresa = dm16
        End If
        ' Memory-read reply: address in bytes 3..4, byte count in byte 5, data from byte 6 onward.
        If (bufferRXWork(2) = &H90) Then

            ' Вычисление локального адреса страницы памяти
            dm16 = 0
            dm16 = bufferRXWork(4)
            dm16 = dm16 * 256
            dm16 = dm16 + bufferRXWork(3)

            ' iKontrolAdresa takes the address as received, before any rebasing below.
            iKontrolAdresa = dm16
            ' For type 53 the address is shifted down by 57344 before it is used as an index into
            ' bufferFlash, so address 57360 lands at index 16. Addresses below 57344 go negative
            ' and are caught by the range check.
            If (iTipPribora = 53) Then
                dm16 = dm16 - 57344
            End If


            ' iKolFF is reset on every 0x90 reply, so it stays 0 when the range check below
            ' rejects the block.
            iKolFF = 0
            ' Copies only when the whole block fits. With a 4096-byte bufferFlash, start 4090 and
            ' count 6 pass, but count 7 copies nothing.
            If (dm16 >= 0) AndAlso (dm16 + bufferRXWork(5) <= bufferFlash.Length) Then
                ' A count of 0 runs the loop zero times. Each byte is copied and counted if it
                ' equals &HFF.
                For i As Integer = 0 To bufferRXWork(5) - 1
                    bufferFlash((dm16 + i)) = bufferRXWork(6 + i)
                    If bufferFlash((dm16 + i)) = &HFF Then
                        iKolFF += 1
                    End If
                Next
            End If
        End If

        If (bufferRXWork(2) = &H71) Then

            ' dmSumm is reset for each reply, so totals never carry over between 0x71 replies.
            dmSumm = 0

            ' Four 8-byte little-endian counters sit at bytes 3, 11, 19 and 27. Decimal holds the
            ' full unsigned 64-bit range exactly, which Long cannot.
            dm16 = bufferRXWork(3) + _
                   bufferRXWork(4) * 256D + _
                   bufferRXWork(5) * 65536D + _
                   bufferRXWork(6) * 16777216D + _
                   bufferRXWork(7) * 4294967296D + _
                   bufferRXWork(8) * 1099511627776D + _
                   bufferRXWork(9) * 281474976710656D + _
                   bufferRXWork(10) * 72057594037927936D

            If (tsmRus.Checked = True) Then
                ' Raw counters are divided by 1000000 and shown with three decimals, so 2500000
                ' shows as "2.500".
                lbPodNakr.Text = "Объем в режиме " + Chr(34) + "Накрутка" + Chr(34) + ": " & Format(dm16 / 1000000, "0.000")

                dm16 = bufferRXWork(11) + _
                bufferRXWork(12) * 256D + _
                bufferRXWork(13) * 65536D + _
                bufferRXWork(14) * 16777216D + _
                bufferRXWork(15) * 4294967296D + _
                bufferRXWork(16) * 1099511627776D + _
                bufferRXWork(17) * 281474976710656D + _
                bufferRXWork(18) * 72057594037927936D

                ' Only the three counters at bytes 11, 19 and 27 go into dmSumm. The first counter
                ' is shown but not added to the total.
                dmSumm = dmSumm + dm16

                lbPodPeregr.Text = "Объем в режиме " + Chr(34) + "Перегрузка" + Chr(34) + ": " & Format(dm16 / 1000000, "0.000")

                dm16 = bufferRXWork(19) + _
                bufferRXWork(20) * 256D + _
                bufferRXWork(21) * 65536D + _
                bufferRXWork(22) * 16777216D + _
                bufferRXWork(23) * 4294967296D + _
                bufferRXWork(24) * 1099511627776D + _
                bufferRXWork(25) * 281474976710656D + _
                bufferRXWork(26) * 72057594037927936D

                dmSumm = dmSumm + dm16

                lbPodNom.Text = "Объем в режиме " + Chr(34) + "Номинальный" + Chr(34) + ": " & Format(dm16 / 1000000, "0.000")

                dm16 = bufferRXWork(27) + _
                bufferRXWork(28) * 256D + _
                bufferRXWork(29) * 65536D + _
                bufferRXWork(30) * 16777216D + _
                bufferRXWork(31) * 4294967296D + _
                bufferRXWork(32) * 1099511627776D + _
                bufferRXWork(33) * 281474976710656D + _
                bufferRXWork(34) * 72057594037927936D

                dmSumm = dmSumm + dm16

                lbPodXX.Text = "Объем в режиме " + Chr(34) + "Холостой ход" + Chr(34) + ": " & Format(dm16 / 1000000, "0.000")

                lbPodSumm.Text = "Суммарный объем: " & Format(dmSumm / 1000000, "0.000")
            End If

            ' The English branch decodes the same fields again because dm16 was overwritten inside
            ' the Russian branch. It relies on dm16 still holding the counter from bytes 3..10
            ' when it writes its first label.
            If (tsmEng.Checked = True) Then
                lbPodNakr.Text = "Volume in the Mode " + Chr(34) + "Cheat" + Chr(34) + ": " & Format(dm16 / 1000000, "0.000")

                dm16 = bufferRXWork(11) + _
                bufferRXWork(12) * 256D + _
                bufferRXWork(13) * 65536D + _
                bufferRXWork(14) * 16777216D + _
                bufferRXWork(15) * 4294967296D + _
                bufferRXWork(16) * 1099511627776D + _
                bufferRXWork(17) * 281474976710656D + _
                bufferRXWork(18) * 72057594037927936D

                dmSumm = dmSumm + dm16

                lbPodPeregr.Text = "Volume in the Mode " + Chr(34) + "Overload" + Chr(34) + ": " & Format(dm16 / 1000000, "0.000")

                dm16 = bufferRXWork(19) + _
                bufferRXWork(20) * 256D + _
                bufferRXWork(21) * 65536D + _
                bufferRXWork(22) * 16777216D + _
                bufferRXWork(23) * 4294967296D + _
                bufferRXWork(24) * 1099511627776D + _
                bufferRXWork(25) * 281474976710656D + _
                bufferRXWork(26) * 72057594037927936D

                dmSumm = dmSumm + dm16

                lbPodNom.Text = "Volume in the Mode " + Chr(34) + "Nominal" + Chr(34) + ": " & Format(dm16 / 1000000, "0.000")

                dm16 = bufferRXWork(27) + _
                bufferRXWork(28) * 256D + _
                bufferRXWork(29) * 65536D + _
                bufferRXWork(30) * 16777216D + _
                bufferRXWork(31) * 4294967296D + _
                bufferRXWork(32) * 1099511627776D + _
                bufferRXWork(33) * 281474976710656D + _
                bufferRXWork(34) * 72057594037927936D

                dmSumm = dmSumm + dm16

                lbPodXX.Text = "Volume in the Mode " + Chr(34) + "Idle" + Chr(34) + ": " & Format(dm16 / 1000000, "0.000")

                lbPodSumm.Text = "Total Volume: " & Format(dmSumm / 1000000, "0.000")
            End If

        End If

        ' Same layout as 0x71, but the four counters are times, scaled by 360000000 with two
        ' decimals. A raw 720000000 shows as "2.00".
        If (bufferRXWork(2) = &H72) Then
            dmSumm = 0

            dm16 = bufferRXWork(3) + _
                   bufferRXWork(4) * 256D + _
                   bufferRXWork(5) * 65536D + _
                   bufferRXWork(6) * 16777216D + _
                   bufferRXWork(7) * 4294967296D + _
                   bufferRXWork(8) * 1099511627776D + _
                   bufferRXWork(9) * 281474976710656D + _
                   bufferRXWork(10) * 72057594037927936D

            If (tsmRus.Checked = True) Then
                lbPodNakrTime.Text = "Время в режиме " + Chr(34) + "Накрутка" + Chr(34) + ": " & Format(dm16 / 360000000, "0.00")

                dm16 = bufferRXWork(11) + _
                bufferRXWork(12) * 256D + _
                bufferRXWork(13) * 65536D + _
                bufferRXWork(14) * 16777216D + _
                bufferRXWork(15) * 4294967296D + _
                bufferRXWork(16) * 1099511627776D + _
                bufferRXWork(17) * 281474976710656D + _
                bufferRXWork(18) * 72057594037927936D

                dmSumm = dmSumm + dm16

                lbPodPeregrTime.Text = "Время в режиме " + Chr(34) + "Перегрузка" + Chr(34) + ": " & Format(dm16 / 360000000, "0.00")

                dm16 = bufferRXWork(19) + _
                bufferRXWork(20) * 256D + _
                bufferRXWork(21) * 65536D + _
                bufferRXWork(22) * 16777216D + _
                bufferRXWork(23) * 4294967296D + _
                bufferRXWork(24) * 1099511627776D + _
                bufferRXWork(25) * 281474976710656D + _
                bufferRXWork(26) * 72057594037927936D

                dmSumm = dmSumm + dm16

                lbPodNomTime.Text = "Время в режиме " + Chr(34) + "Номинальный" + Chr(34) + ": " & Format(dm16 / 360000000, "0.00")

                dm16 = bufferRXWork(27) + _
                bufferRXWork(28) * 256D + _
                bufferRXWork(29) * 65536D + _
                bufferRXWork(30) * 16777216D + _
                bufferRXWork(31) * 4294967296D + _
                bufferRXWork(32) * 1099511627776D + _
                bufferRXWork(33) * 281474976710656D + _
                bufferRXWork(34) * 72057594037927936D

                dmSumm = dmSumm + dm16

                lbPodXXTime.Text = "Время в режиме " + Chr(34) + "Холостой ход" + Chr(34) + ": " & Format(dm16 / 360000000, "0.00")

                ' As with the volumes, the total time covers only the counters at bytes 11, 19 and
                ' 27.
                lbPodSummTime.Text = "Общее время: " & Format(dmSumm / 360000000, "0.00")
            End If

            If (tsmEng.Checked = True) Then
                lbPodNakrTime.Text = "Time in the Mode " + Chr(34) + "Cheat" + Chr(34) + ": " & Format(dm16 / 360000000, "0.00")

                dm16 = bufferRXWork(11) + _
                bufferRXWork(12) * 256D + _
                bufferRXWork(13) * 65536D + _
                bufferRXWork(14) * 16777216D + _
                bufferRXWork(15) * 4294967296D + _
                bufferRXWork(16) * 1099511627776D + _
                bufferRXWork(17) * 281474976710656D + _
                bufferRXWork(18) * 72057594037927936D

                dmSumm = dmSumm + dm16

                lbPodPeregrTime.Text = "Time in the Mode " + Chr(34) + "Overload" + Chr(34) + ": " & Format(dm16 / 360000000, "0.00")

                dm16 = bufferRXWork(19) + _
                bufferRXWork(20) * 256D + _
                bufferRXWork(21) * 65536D + _
                bufferRXWork(22) * 16777216D + _
                bufferRXWork(23) * 4294967296D + _
                bufferRXWork(24) * 1099511627776D + _
                bufferRXWork(25) * 281474976710656D + _
                bufferRXWork(26) * 72057594037927936D

                dmSumm = dmSumm + dm16

                lbPodNomTime.Text = "Time in the Mode " + Chr(34) + "Nominal" + Chr(34) + ": " & Format(dm16 / 360000000, "0.00")

                dm16 = bufferRXWork(27) + _
                bufferRXWork(28) * 256D + _
                bufferRXWork(29) * 65536D + _
                bufferRXWork(30) * 16777216D + _
                bufferRXWork(31) * 4294967296D + _
                bufferRXWork(32) * 1099511627776D + _
                bufferRXWork(33) * 281474976710656D + _
                bufferRXWork(34) * 72057594037927936D

                dmSumm = dmSumm + dm16

                lbPodXXTime.Text = "Time in the Mode " + Chr(34) + "Idle" + Chr(34) + ": " & Format(dm16 / 360000000, "0.00")

                lbPodSummTime.Text = "Total Time: " & Format(dmSumm / 360000000, "0.00")
            End If

        End If


        ' Reply 0x73 carries two 8-byte little-endian counters: a volume at bytes 3..10 and a time
        ' at bytes 11..18.
        If (bufferRXWork(2) = &H73) Then

            dm16 = bufferRXWork(3) + _
            bufferRXWork(4) * 256D + _
            bufferRXWork(5) * 65536D + _
            bufferRXWork(6) * 16777216D + _
            bufferRXWork(7) * 4294967296D + _
            bufferRXWork(8) * 1099511627776D + _
            bufferRXWork(9) * 281474976710656D + _
            bufferRXWork(10) * 72057594037927936D

            If (tsmRus.Checked = True) Then
                lbWorkObem.Text = "Общий объем: " & Format(dm16 / 1000000, "0.000")

                dm16 = bufferRXWork(11) + _
                bufferRXWork(12) * 256D + _
                bufferRXWork(13) * 65536D + _
                bufferRXWork(14) * 16777216D + _
                bufferRXWork(15) * 4294967296D + _
                bufferRXWork(16) * 1099511627776D + _
                bufferRXWork(17) * 281474976710656D + _
                bufferRXWork(18) * 72057594037927936D

                ' This time uses a divisor of 3600000, not the 360000000 used for the per-mode
                ' times, so a raw 7200000 shows as "2.00".
                lbWorkTime.Text = "Общее время работы: " & Format(dm16 / 3600000, "0.00")
            End If

            If (tsmEng.Checked = True) Then
                lbWorkObem.Text = "Total Volume: " & Format(dm16 / 1000000, "0.000")

                dm16 = bufferRXWork(11) + _
                bufferRXWork(12) * 256D + _
                bufferRXWork(13) * 65536D + _
                bufferRXWork(14) * 16777216D + _
                bufferRXWork(15) * 4294967296D + _
                bufferRXWork(16) * 1099511627776D + _
                bufferRXWork(17) * 281474976710656D + _
                bufferRXWork(18) * 72057594037927936D

                ' dm16 is decoded afresh from bytes 11..18 here, so this value does not depend on
                ' the Russian branch having run.
                lbWorkTime.Text = "Total Time of Work: " & Format(dm16 / 3600000, "0.00")
            End If
        End If
    End Sub

End Class
