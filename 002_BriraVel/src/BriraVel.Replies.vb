' Decodes one reply frame that the caller has already placed in bufferRXWork, choosing the branch
' by the command byte at index 2. It shows the results on the form in Russian or English,
' depending on which of tsmRus and tsmEng is checked. Identification replies set iTipPribora, the
' version fields and iKontrolAdresa. Access, coefficient, ADC and flash replies write back an
' address in iKontrolAdresa, and flash replies also copy data into bufferFlash. Measurement
' replies fill uiDetektorTar and update the voltage labels.
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart


Partial Public Class BriraVel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' VB arrays are declared by upper bound, so this buffer holds 513 bytes (indices 0 to 512),
    ''' and the same applies to the other buffers.
    ''' </summary>
    Private bufferTX(512) As Byte 'буфер для передачи
    Private bufferRXWork(512) As Byte 'рабочий буфер для приема
    Private bufferRX(1024) As Byte 'буфер для приема
    ''' <summary>
    ''' Filled by 0x90 replies at the offset carried in bytes 3 and 4; 28673 bytes long.
    ''' </summary>
    Private bufferFlash(28672) As Byte 'буфер для приема
    Private bufferFlashFile(28672) As Byte 'буфер для приема


    Private iFaza As Integer = 0
    Private iErrorRS232Kol As Integer = 0
    Private DTData(11) As DataTable

    Private uiDetektorTar(3) As UInteger
    Private uiCOMPortOn As UInteger = 0 'Признак открытия ком-порта
    Private uiExchange As UInteger = 0
    ''' <summary>
    ''' 128 * 1024 evaluates to 131072.
    ''' </summary>
    Private u32Password As UInteger = 128 * 1024
    Private u32SerNom As UInteger = 0

    Private uiKalibrGol As UInteger = 0

    Private buffFileCOD(0) As Byte
    Private iIndexTRX As Integer = 0
    Private iIndexTRXOld As Integer = 0
    Private iKolBaitRX As Integer = 0
    Private iError As Integer = 0

    Private i32SmeshenieDetect As Integer = 0
    Private uiSelTable As UInteger = 0

    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub sPriemSoobsheniy()
        Dim uiWork As UInteger

        Dim mas(3) As Byte

        'общий серийный номер
        If bufferRXWork(2) = &H80 Then

            ' The 24-bit serial number is little-endian in bytes 6 to 8; for example bytes 0x39,
            ' 0x30, 0x00 give 0x003039 = 12345, shown as "07012345" for a 0x1A device.
            uiWork = bufferRXWork(8)
            uiWork <<= 8
            uiWork += bufferRXWork(7)
            uiWork <<= 8
            uiWork += bufferRXWork(6)
            u32SerNom = uiWork

            'Тип прибора
            If (bufferRXWork(9) = &H1A) Then

                ' The two language checks are independent, so if neither item is checked these
                ' labels keep their old text.
                If tsmRus.Checked = True Then
                    lbTipPrib.Text = "Тип прибора: TELVETIA Difference T"
                    lbSerNomer.Text = "Серийный номер: 07" + Format(u32SerNom, "000000")
                End If
                If tsmEng.Checked = True Then
                    lbTipPrib.Text = "Sensor Type: TELVETIA Difference T"
                    lbSerNomer.Text = "Serial Numder: 07" + Format(u32SerNom, "000000")
                End If

                cbTerminator.Enabled = True
                cbPodtyashka.Enabled = True
                rbKLineMost.Enabled = True

                iTipPribora = 7
            ElseIf (bufferRXWork(9) = &H1B) Then
                If tsmRus.Checked = True Then
                    lbTipPrib.Text = "Тип прибора: TELVETIA Difference T2"
                    lbSerNomer.Text = "Серийный номер: 08" + Format(u32SerNom, "000000")
                End If
                If tsmEng.Checked = True Then
                    lbTipPrib.Text = "Sensor Type: TELVETIA Difference T2"
                    lbSerNomer.Text = "Serial Numder: 08" + Format(u32SerNom, "000000")
                End If

                cbTerminator.Enabled = True
                cbPodtyashka.Enabled = True
                rbKLineMost.Enabled = True

                iTipPribora = 8
            ElseIf (bufferRXWork(9) = &H1C) Then
                If tsmRus.Checked = True Then
                    lbTipPrib.Text = "Тип прибора: TELVETIA Difference T4"
                    lbSerNomer.Text = "Серийный номер: 09" + Format(u32SerNom, "000000")
                End If
                If tsmEng.Checked = True Then
                    lbTipPrib.Text = "Sensor Type: TELVETIA Difference T4"
                    lbSerNomer.Text = "Serial Numder: 09" + Format(u32SerNom, "000000")
                End If

                cbTerminator.Enabled = True
                cbPodtyashka.Enabled = True
                rbKLineMost.Enabled = True

                iTipPribora = 9
            End If

            ' Version bytes are stored as tenths offset by 10: byte 5 gives (5 + 10) / 10 = 1.5,
            ' shown as "1.5". Russian text is always written first and then replaced when English
            ' is checked.
            lbVer1.Text = "Версия конфигурации: " + Format((bufferRXWork(13) + 10) / 10, "0.0")
            lbVer2.Text = "Версия прошивки: " + Format((bufferRXWork(12) + 10) / 10, "0.0")
            lbVer3.Text = "Версия протокола: " + Format((bufferRXWork(11) + 10) / 10, "0.0")
            lbVer4.Text = "Версия аппаратной части: " + Format((bufferRXWork(10) + 10) / 10, "0.0")

            If tsmEng.Checked = True Then
                lbVer1.Text = "Configuration version: " + Format((bufferRXWork(13) + 10) / 10, "0.0")
                lbVer2.Text = "Firmware version: " + Format((bufferRXWork(12) + 10) / 10, "0.0")
                lbVer3.Text = "Protocol version: " + Format((bufferRXWork(11) + 10) / 10, "0.0")
                lbVer4.Text = "Hardware version: " + Format((bufferRXWork(10) + 10) / 10, "0.0")

            End If

            ' The raw bytes are kept, not the displayed decimal values.
            iVerConfig = bufferRXWork(13)
            iVerFirmWare = bufferRXWork(12)
            iVerProtokol = bufferRXWork(11)
            iVerHard = bufferRXWork(10)

            iKontrolAdresa = 100000 'к адресу не обращаемся чтобы не зациклиться, можно обратиться к другим командам

        End If

        'запис защита
        If bufferRXWork(2) = &H81 Then
            ' Access counts as denied only when bytes 7 and 8 are both zero; the two outcomes
            ' differ only by iKontrolAdresa being iPage + 1 or iPage.
            If bufferRXWork(7) = 0 And bufferRXWork(8) = 0 Then
                tbInfo.Text = tbInfo.Text + "В доступе отказано!" + vbCr + vbLf
                'только если разрешили читать другим функциями
                iKontrolAdresa = iPage + 1
            Else
                tbInfo.Text = tbInfo.Text + "Доступ разрешен!" + vbCr + vbLf

                iKontrolAdresa = iPage
            End If

        End If

        'чтение рабочих коэффициентов
        If bufferRXWork(2) = &H91 Then
            ' The address is little-endian, with the low byte at 3 and the high byte at 4; for
            ' example 0x20 and 0x01 give 0x0120 = 288, which becomes iKontrolAdresa.
            Dim dow1 As Decimal = 0
            dow1 = bufferRXWork(4)
            dow1 = dow1 * &H100
            dow1 = dow1 + bufferRXWork(3)

            iKontrolAdresa = dow1
        End If

        'чтение резуьтат АЦП
        If bufferRXWork(2) = &H92 Then
            ' Same address decoding as the 0x91 reply.
            Dim dow1 As Decimal = 0
            dow1 = bufferRXWork(4)
            dow1 = dow1 * &H100
            dow1 = dow1 + bufferRXWork(3)

            iKontrolAdresa = dow1

        End If

        'чтение FLASH
        If bufferRXWork(2) = &H90 Then
            ' Same address decoding, but here the address also serves as the write offset into
            ' bufferFlash.
            Dim dow1 As Decimal = 0
            dow1 = bufferRXWork(4)
            dow1 = dow1 * &H100
            dow1 = dow1 + bufferRXWork(3)

            iKontrolAdresa = dow1

            ' iKolFF is reset on each flash reply and counts only the 0xFF bytes copied from this
            ' reply.
            iKolFF = 0
            ' Byte 5 is the data length. The copy runs only if it fits both bufferFlash (28673)
            ' and the received frame (513). For example, address 28600 with length 100 gives
            ' 28700, so nothing is copied and iKolFF stays 0. A length of 0 makes the loop run
            ' zero times.
            If dow1 + bufferRXWork(5) <= bufferFlash.Length And 6 + bufferRXWork(5) <= bufferRXWork.Length Then
                For i = 0 To bufferRXWork(5) - 1
                    bufferFlash(dow1 + i) = bufferRXWork(6 + i)
                    If bufferFlash(dow1 + i) = &HFF Then
                        iKolFF += 1
                    End If

                Next
            End If

        End If

        'чтение полных температур
        If bufferRXWork(2) = &H71 Then

            ' Bytes 19 to 22 form a little-endian 32-bit value for input 1 only; the other
            ' detector entries are not touched by this reply.
            uiWork = bufferRXWork(22)
            uiWork <<= 8
            uiWork += bufferRXWork(21)
            uiWork <<= 8
            uiWork += bufferRXWork(20)
            uiWork <<= 8
            uiWork += bufferRXWork(19)
            uiDetektorTar(0) = uiWork

            ' Supply voltage is a signed little-endian Int32 in millivolts from bytes 23 to 26.
            ' For example, 3300 / 1000 = 3.3, shown as "3.3" by the "###0.0####" format.
            mas(3) = bufferRXWork(26)
            mas(2) = bufferRXWork(25)
            mas(1) = bufferRXWork(24)
            mas(0) = bufferRXWork(23)

            If tsmRus.Checked = True Then
                lbUPit.Text = "Напряжение питания МК: " + Format((BitConverter.ToInt32(mas, 0)) / 1000, "###0.0####")
            End If
            If tsmEng.Checked = True Then
                lbUPit.Text = "Supply Voltage: " + Format((BitConverter.ToInt32(mas, 0)) / 1000, "###0.0####")
            End If


            ' The same bytes 19 to 22 are re-read as signed, so the labels show a signed value
            ' while uiDetektorTar(0) holds the unsigned one.
            mas(3) = bufferRXWork(22)
            mas(2) = bufferRXWork(21)
            mas(1) = bufferRXWork(20)
            mas(0) = bufferRXWork(19)

            If tsmRus.Checked = True Then
                Label7.Text = "Значение напряжение вход 1, мВ: " & BitConverter.ToInt32(mas, 0)
                Label9.Text = "Напряжение, мВ: " & BitConverter.ToInt32(mas, 0)
            End If

            If tsmEng.Checked = True Then
                Label7.Text = "Input 1, mV: " & BitConverter.ToInt32(mas, 0)
                Label9.Text = "Voltage, mV : " & BitConverter.ToInt32(mas, 0)
            End If


        End If

        'новое чтение полных измерений
        If bufferRXWork(2) = &H73 Then

            ' In this reply layout the supply voltage comes from bytes 11 to 14, with the same
            ' millivolt scaling as the 0x71 reply.
            mas(3) = bufferRXWork(14)
            mas(2) = bufferRXWork(13)
            mas(1) = bufferRXWork(12)
            mas(0) = bufferRXWork(11)

            If tsmRus.Checked = True Then
                lbUPit.Text = "Напряжение питания МК: " + Format((BitConverter.ToInt32(mas, 0)) / 1000, "###0.0####")
            End If
            If tsmEng.Checked = True Then
                lbUPit.Text = "Supply Voltage: " + Format((BitConverter.ToInt32(mas, 0)) / 1000, "###0.0####")
            End If

            ' Each input is a 16-bit little-endian pair (bytes 3-4, 5-6, 7-8, 9-10). Zeroing the
            ' upper two bytes keeps the Int32 in 0 to 65535, so it fits the UInteger array without
            ' a sign problem.
            mas(0) = bufferRXWork(3)
            mas(1) = bufferRXWork(4)
            mas(2) = 0
            mas(3) = 0
            uiDetektorTar(0) = BitConverter.ToInt32(mas, 0)

            mas(0) = bufferRXWork(5)
            mas(1) = bufferRXWork(6)
            mas(2) = 0
            mas(3) = 0
            uiDetektorTar(1) = BitConverter.ToInt32(mas, 0)

            mas(0) = bufferRXWork(7)
            mas(1) = bufferRXWork(8)
            mas(2) = 0
            mas(3) = 0
            uiDetektorTar(2) = BitConverter.ToInt32(mas, 0)

            mas(0) = bufferRXWork(9)
            mas(1) = bufferRXWork(10)
            mas(2) = 0
            mas(3) = 0
            uiDetektorTar(3) = BitConverter.ToInt32(mas, 0)


            If tsmRus.Checked = True Then
                Label7.Text = "Значение напряжение вход 1, мВ: " & uiDetektorTar(0)
                Label1.Text = "Значение напряжение вход 2, мВ: " & uiDetektorTar(1)
                Label2.Text = "Значение напряжение вход 3, мВ: " & uiDetektorTar(2)
                Label3.Text = "Значение напряжение вход 4, мВ: " & uiDetektorTar(3)
                ' Floor(uiSelTable / 3) groups three selections per input: 0 to 2 map to input 1,
                ' 3 to 5 to input 2, 6 to 8 to input 3 and 9 to 11 to input 4. For example, 7 / 3
                ' = 2.33 floors to 2, which is input 3.
                Label9.Text = "Напряжение, мВ: " & uiDetektorTar(CInt(Math.Floor(uiSelTable / 3)))
            End If


            If tsmEng.Checked = True Then
                Label7.Text = "Input 1, mV: " & uiDetektorTar(0)
                Label1.Text = "Input 2, mV: " & uiDetektorTar(1)
                Label2.Text = "Input 3, mV: " & uiDetektorTar(2)
                Label3.Text = "Input 4, mV: " & uiDetektorTar(3)
                ' Uses the same selection-to-input mapping as the Russian branch.
                Label9.Text = "Voltage, mV : " & uiDetektorTar(CInt(Math.Floor(uiSelTable / 3)))
            End If


        End If

    End Sub

End Class
