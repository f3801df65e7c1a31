' Runs a timer-driven state machine, keyed by iFaza, that drives a device over SerialPort1. It
' finds the device, reads flash ranges into bufferFlash and parses them, then polls measurements;
' it can also erase and rewrite those ranges, erase counters, or stream a firmware file from
' buffFileCOD. Each flash step sends one request per tick for the address in iPage and advances
' only once iKontrolAdresa equals iPage, so an unconfirmed block is requested again on the next
' tick. iTipPribora 50 selects addresses below 4096, and 53 selects addresses near 65536. Read and
' write runs end by resetting the device and returning to phase 10.
Partial Public Class TorroRa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Called on each Timer1 tick and performs at most one step of the phase in iFaza. The speed of
    ''' every sequence therefore depends on Timer1.Interval, which the phases set to values between
    ''' 10 ms and 5000 ms.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' An iFaza value with no Case here, such as the 0 set after a failed firmware check, makes
        ' each tick do nothing until other code changes iFaza.
        Select Case iFaza
            Case 10 ' first connection
                ' iKontrolAdresa equal to iPage marks the reply to the configuration request;
                ' until then sZaprosKonfDOUT is sent again on every tick. After a reset, iPage is
                ' 100000 and iKontrolAdresa is 0, so the two differ until that reply arrives.
                If iKontrolAdresa = iPage Then
                    Timer1.Interval = 150
                    ' Only iTipPribora 50 and 53 leave phase 10. For any other value, iFaza and
                    ' iPage stay unchanged, so the next tick takes this same branch again without
                    ' sending anything.
                    If iTipPribora = 50 Then
                        iFaza = 20
                        iPage = 1024
                    End If
                    If iTipPribora = 53 Then
                        iFaza = 420
                        ' 65536 - 1024 * 6 is 59392, the first address of the upper layout that
                        ' phase 420 reads.
                        iPage = 65536 - 1024 * 6
                    End If
                    ' If neither language item is checked, the status label keeps its previous
                    ' text; the same holds for every status update below.
                    If tsmRus.Checked Then tsslbLoadInd.Text = "Загрузка конфигурации"
                    If tsmEng.Checked Then tsslbLoadInd.Text = "Load Configuration"
                Else
                    sZaprosKonfDOUT()
                    If tsmRus.Checked Then tsslbLoadInd.Text = "Поиск устройства"
                    If tsmEng.Checked Then tsslbLoadInd.Text = "Device Search"
                End If
            Case 15  'чтение FLASH RS
                ' Reads only two 32-byte blocks. Block 0 is read, the step to 32 jumps to 256, and
                ' once 256 is confirmed iPage becomes 288, which starts phase 20 at 1024.
                If iKontrolAdresa = iPage Then
                    iPage += 32 ' если прочитали то переходим на следующую
                End If
                If iPage = 32 Then ' если прочитали всю область счетчиков то переходим на область конфигурации
                    iPage = 256
                End If
                If iPage = 256 + 32 Then
                    iFaza = 20
                    iPage = 1024
                Else
                    sReadFlash(iPage, 32)
                End If

            ' Reads from 1024 up to 1791 in 32-byte steps, 24 requests in all, then hands address
            ' 1792 to phase 40.
            Case 20 'чтение последнего 1 k
                If iKontrolAdresa = iPage Then
                    iPage += 32 ' если прочитали то переходим на следующую
                End If
                If iPage = 1024 + 1024 - 256 Then
                    iFaza = 40
                    iPage = 1024 + 1024 - 256
                Else
                    sReadFlash(iPage, 32)
                End If


            ' Requests only 16 bytes per address but still steps by 32. It covers 1024 to 1567 in
            ' 17 requests, then joins phase 40 at 1792.
            Case 30 'чтение 
                If iKontrolAdresa = iPage Then
                    iPage += 32 ' если прочитали то переходим на следующую
                End If
                If iPage = 1024 + 512 + 32 Then
                    iFaza = 40
                    iPage = 1024 + 1024 - 256
                Else
                    sReadFlash(iPage, 16)
                End If


            ' Reads a single 32-byte block at 1792. Once it is confirmed, iPage is 1824, which
            ' ends the phase and starts phase 50 at 2048.
            Case 40 ' чтение 1 k
                If iKontrolAdresa = iPage Then
                    iPage += 32 ' если прочитали то переходим на следующую
                End If
                If iPage = 1024 + 1024 - 256 + 32 Then
                    iFaza = 50
                    iPage = 2048
                Else
                    sReadFlash(iPage, 32)
                End If

            Case 50 'чтение 1.5 к 
                If iKontrolAdresa = iPage Then
                    iPage += 32 ' если прочитали то переходим на следующую
                End If
                ' Ends at 4096, or earlier on any tick where iKolFF equals 32. iKolFF is not
                ' changed in this phase.
                If iPage = 4096 Or iKolFF = 32 Then ' освобождаем FLASH
                    iFaza = 55
                    If tsmRus.Checked Then tsslbLoadInd.Text = "Загрузка завершена"
                    If tsmEng.Checked Then tsslbLoadInd.Text = "Loading Data is finished"
                    ' A parse exception shows that the data is not loaded; the machine still goes
                    ' on to 55.
                    Try
                        sRazborFlash(bufferFlash)
                    Catch ex As Exception
                        If tsmRus.Checked Then tsslbLoadInd.Text = "Ошибка! Данные не загружены!"
                        If tsmEng.Checked Then tsslbLoadInd.Text = "Error! Data is not loaded!"
                    End Try
                Else
                    sReadFlash(iPage, 32)
                End If

            Case 55
                ' Sends the access request with argument 5 once and moves straight on to
                ' measurement polling, without waiting for a reply.
                sDostupDOUT(5)
                iFaza = 60

            Case 60
                Timer1.Interval = 1000
                ' Polls at one-second intervals, cycling u32NomCommand through 1, 2, 0, so the
                ' requests sent are 114, 115, 113 and then repeat. Phase 60 has no exit of its
                ' own.
                u32NomCommand += 1
                If u32NomCommand = 3 Then u32NomCommand = 0
                sZaprosIzmer(113 + u32NomCommand)

            Case 100 ' ожидать времени возможности записи DOUT
                Timer1.Interval = 150
                ' A confirmed address above iPage is treated as a refusal: the write is abandoned
                ' and polling resumes in phase 60. iPage must already hold the expected value on
                ' entry, since this phase does not set it before the comparison.
                If iKontrolAdresa > iPage Then
                    If tsmRus.Checked Then tsslbLoadInd.Text = "В доступе отказано!"
                    If tsmEng.Checked Then tsslbLoadInd.Text = "Access denied!"
                    iFaza = 60
                    Exit Sub
                End If
                If iKontrolAdresa = iPage Then ' первое устройство подключилось осталные освобождаем
                    iFaza = 110
                    ' Erasing starts at 1024, so on this path nothing below 1024 is erased.
                    iPage = 1024
                    If tsmRus.Checked Then tsslbLoadInd.Text = "Стирание памяти"
                    If tsmEng.Checked Then tsslbLoadInd.Text = "Memory Erasing"
                Else
                    sDostupDOUT(5)
                    If tsmRus.Checked Then tsslbLoadInd.Text = "Запрос доступа"
                    If tsmEng.Checked Then tsslbLoadInd.Text = "Request of access"
                End If

            Case 110 ' стирание только конфиг
                ' Erases in 1024-byte steps at 1024, 2048 and 3072, repeating each until it is
                ' confirmed. Reaching 4096 starts writing at 1024 in phase 120.
                If iKontrolAdresa = iPage Then
                    iPage += 1024 ' если стерли то переходим на следующую
                End If
                If iPage = 1024 + 3072 Then
                    iFaza = 120
                    iPage = 1024
                    If tsmRus.Checked Then tsslbLoadInd.Text = "Запись данных"
                    If tsmEng.Checked Then tsslbLoadInd.Text = "Data recording"
                Else
                    sEraseFlash(iPage)
                End If

            Case 115 'запись 1 к не работает все целиком стираем и пишем
                If iKontrolAdresa = iPage Then
                    iPage += 32 ' если стерли то переходим на следующую
                End If
                ' Uses the same address jump as phase 15: block 0, then 256, then on to phase 120
                ' at 1024.
                If iPage = 32 Then iPage = 256
                If iPage = 256 + 32 Then ' последний 1.5 k FLASH RS232
                    iFaza = 120
                    iPage = 1024
                Else
                    sWriteFlash(iPage, 32)
                End If

            ' Writes 1024 through 1791, the same 24 blocks that phase 20 reads, then goes to phase
            ' 140 at 1792.
            Case 120 'запись последнего 1 к
                If iKontrolAdresa = iPage Then
                    iPage += 32 ' если стерли то переходим на следующую
                End If
                If iPage = 1024 + 1024 - 256 Then
                    iFaza = 140
                    iPage = 1024 + 1024 - 256
                Else
                    sWriteFlash(iPage, 32)
                End If

            ' Covers the same range as phase 30, 1024 to 1567, but writes full 32-byte blocks
            ' where phase 30 reads 16 bytes.
            Case 130 'запись 1 к 
                If iKontrolAdresa = iPage Then
                    iPage += 32 ' если стерли то переходим на следующую
                End If
                If iPage = 1024 + 512 + 32 Then
                    iFaza = 140
                    iPage = 1024 + 1024 - 256
                Else
                    sWriteFlash(iPage, 32)
                End If

            Case 140 'запись  1 к
                If iKontrolAdresa = iPage Then
                    iPage += 32 ' если стерли то переходим на следующую
                End If
                If iPage = 1024 + 1024 - 256 + 32 Then
                    iFaza = 150
                    iPage = 1024 * 2
                    ' iKolFF is cleared here so that the early stop in phase 150 counts from zero.
                    iKolFF = 0
                Else
                    sWriteFlash(iPage, 32)
                End If

            Case 150 'запись 1.5 кбайта
                If iKontrolAdresa = iPage Then
                    iPage += 32 ' если записали то переходим на следующую
                End If
                ' Writing ends at 4096, or when iKolFF is 32 on a tick; phase 160 then resets the
                ' device.
                If iPage = 1024 * 4 Or iKolFF = 32 Then
                    iFaza = 160
                    If tsmRus.Checked Then tsslbLoadInd.Text = "Запись данных завершена"
                    If tsmEng.Checked Then tsslbLoadInd.Text = "Data recording is finished"
                Else
                    sWriteFlash(iPage, 32)
                End If

            Case 160
                ' Forces iPage and iKontrolAdresa apart, so phase 10 keeps sending the
                ' configuration request until the device answers. The whole read sequence then
                ' runs again and reloads what was just written.
                iPage = 100000
                iKontrolAdresa = 0
                iFaza = 10 'цикл восстановления
                sResetDOUT()

            Case 200 'начало обновления прошивки  TRX 
                ' Drops pending serial input and stops Timer2 for the length of the upload. Each
                ' exit from phase 220 (timeout, success or mismatch) turns Timer2 back on.
                SerialPort1.DiscardInBuffer()
                Timer1.Interval = 50
                Timer2.Enabled = False
                sResetDOUT()
                iFaza = 210

            Case 210 ' ручная записываем команду TRX 5a
                SerialPort1.DiscardInBuffer()
                ' 0x5A is the first byte sent. Phase 220 sends it again on each tick where nothing
                ' has arrived while iIndexTRX is 0.
                bufferTX(0) = &H5A
                SerialPort1.Write(bufferTX, 0, 1)
                iFaza = 220

            Case 220 'ждем отклик TRX
                ' No bytes are waiting. While iIndexTRX is 0, the receive state is cleared, 0x5A
                ' is sent again and iError is zeroed before the increment below. iError therefore
                ' stays at 1, and the timeout can fire only after the first record has moved
                ' iIndexTRX.
                If SerialPort1.BytesToRead = 0 Then
                    If iIndexTRX = 0 Then
                        Array.Clear(bufferRX, 0, 128)
                        SerialPort1.DiscardInBuffer()
                        ' Five bytes must accumulate before the last one is checked for a
                        ' handshake marker.
                        iKolBaitRX = 5
                        bufferTX(0) = &H5A
                        SerialPort1.Write(bufferTX, 0, 1)
                        bufferRX(0) = 0
                        iError = 0
                    End If
                    ' Counts consecutive empty ticks; handling any recognised reply sets iError
                    ' back to 0.
                    iError += 1
                    ' Timeout on the 301st empty tick. All upload state is cleared, the file
                    ' buffer is emptied, Timer2 and the 150 ms interval are restored, and the
                    ' machine restarts at phase 10 with the device-search values.
                    If iError > 300 Then
                        iPage = 100000
                        iKontrolAdresa = 0
                        iFaza = 10
                        ProgressBar1.Value = 0
                        btnUpdate.Enabled = True
                        iIndexTRXOld = 0
                        iIndexTRX = 0
                        iKolBaitRX = 0
                        iError = 0
                        Timer1.Interval = 150
                        Timer2.Enabled = True
                        Array.Resize(buffFileCOD, 0)
                        If tsmRus.Checked Then
                            rtbTemp.Text &= "Загрузка данных не закончена! Повторите операцию обновления ПО!" & vbCrLf
                        End If
                        If tsmEng.Checked Then
                            rtbTemp.Text &= "Loading of the Data is not finished! Repeat updating Operation!" & vbCrLf
                        End If
                        rtbTemp.Select(rtbTemp.Text.Length, 0)
                        rtbTemp.ScrollToCaret()
                        If tsmRus.Checked Then MessageBox.Show("Ошибка! Загрузка данных не закончена! Повторите операцию обновления ПО!", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        If tsmEng.Checked Then MessageBox.Show("Error! Loading of the Data is not finished! Repeat updating Operation!", "Attention!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If

                Else
                    ' Incoming data is checked first against the length byte of the record last
                    ' sent. A zero there is taken as the end of the file, so the upload is
                    ' reported as complete without reading the bytes, and the same cleared state
                    ' as on timeout is restored.
                    If buffFileCOD(iIndexTRXOld) = 0 Then
                        iPage = 100000
                        iKontrolAdresa = 0
                        iFaza = 10
                        ProgressBar1.Value = 0
                        btnUpdate.Enabled = True
                        iIndexTRXOld = 0
                        iIndexTRX = 0
                        iKolBaitRX = 0
                        iError = 0
                        Array.Resize(buffFileCOD, 0)
                        Timer1.Interval = 150
                        Timer2.Enabled = True
                        If tsmRus.Checked Then
                            rtbTemp.Text &= "Обновление прошло успешно." & vbCrLf
                        End If
                        If tsmEng.Checked Then
                            rtbTemp.Text &= "Updating has passed successfully." & vbCrLf
                        End If
                        rtbTemp.Select(rtbTemp.Text.Length, 0)
                        rtbTemp.ScrollToCaret()
                    Else
                        ' New bytes are appended after the ones already held, and the count in
                        ' bufferRX(0) is advanced by however many arrived. Bytes that matched no
                        ' reply are dropped before the count, a byte, could pass 255.
                        If bufferRX(0) > 255 - 32 Then bufferRX(0) = 0
                        bufferRX(0) += SerialPort1.Read(bufferRX, bufferRX(0) + 1, 32)
                        ' Nothing is examined until the byte count reaches iKolBaitRX. The reply
                        ' type is then taken from the last byte received; any other last byte
                        ' leaves the data to keep accumulating.
                        If iKolBaitRX <= bufferRX(0) Then
                            If bufferRX(bufferRX(0)) = &HA5 Or bufferRX(bufferRX(0)) = &HA6 Then
                                If bufferRX(bufferRX(0)) = &HA5 Then
                                    rtbTemp.Text &= "Loader: 3.0" & vbCrLf
                                End If
                                If bufferRX(bufferRX(0)) = &HA6 Then
                                    rtbTemp.Text &= "Loader: 3.1" & vbCrLf
                                End If
                                If tsmRus.Checked Then
                                    ' The three bytes just before the marker are device type,
                                    ' hardware version and loader version, in that order, as the
                                    ' checks below compare them.
                                    rtbTemp.Text &= "Тип устройства: " & bufferRX(bufferRX(0) - 3) & vbCrLf
                                    rtbTemp.Text &= "Версия аппаратной части: " & bufferRX(bufferRX(0) - 2) & vbCrLf
                                    rtbTemp.Text &= "Версия загрузчика в устройстве: " & bufferRX(bufferRX(0) - 1) & vbCrLf
                                    ' The firmware file ends with four identity bytes. Counting
                                    ' back from the last byte, they are hardware version, firmware
                                    ' version, loader version and device type.
                                    rtbTemp.Text &= "Прошивка для типа устройства: " & buffFileCOD(buffFileCOD.Length - 4) & vbCrLf
                                    rtbTemp.Text &= "Прошивка для версии загрузчика: " & buffFileCOD(buffFileCOD.Length - 3) & vbCrLf
                                    ' The stored firmware version is shown as (b + 9) / 10 with
                                    ' one decimal, so a byte of 21 prints as 3.0 and 22 prints as
                                    ' 3.1.
                                    rtbTemp.Text &= "Версия загружаемой прошивки: " & Convert.ToSingle((buffFileCOD(buffFileCOD.Length - 2) + 9) / 10).ToString("f1") & vbCrLf
                                    rtbTemp.Text &= "Прошивка для версии аппаратной части: " & buffFileCOD(buffFileCOD.Length - 1) & vbCrLf
                                End If
                                If tsmEng.Checked Then
                                    rtbTemp.Text &= "Device Type: " & bufferRX(bufferRX(0) - 3) & vbCrLf
                                    rtbTemp.Text &= "Hardware Version: " & bufferRX(bufferRX(0) - 2) & vbCrLf
                                    rtbTemp.Text &= "Loader Version in the Device: " & bufferRX(bufferRX(0) - 1) & vbCrLf
                                    rtbTemp.Text &= "Firmware for the Device Type: " & buffFileCOD(buffFileCOD.Length - 4) & vbCrLf
                                    rtbTemp.Text &= "Firmware for the Loader Version: " & buffFileCOD(buffFileCOD.Length - 3) & vbCrLf
                                    rtbTemp.Text &= "Firmware Version: " & Convert.ToSingle((buffFileCOD(buffFileCOD.Length - 2) + 9) / 10).ToString("f1") & vbCrLf
                                    rtbTemp.Text &= "Firmware for the Hardware Version: " & buffFileCOD(buffFileCOD.Length - 1) & vbCrLf
                                End If
                                rtbTemp.Select(rtbTemp.Text.Length, 0)
                                rtbTemp.ScrollToCaret()

                                ' Hardware version, then device type, then loader version must
                                ' match the file. The first mismatch clears the upload state, sets
                                ' iFaza to 0 so later ticks do nothing, and exits before any start
                                ' command is sent.
                                If bufferRX(bufferRX(0) - 2) <> buffFileCOD(buffFileCOD.Length - 1) Then
                                    iFaza = 0
                                    ProgressBar1.Value = 0
                                    btnUpdate.Enabled = True
                                    iIndexTRXOld = 0
                                    iIndexTRX = 0
                                    iKolBaitRX = 0
                                    iError = 0
                                    Array.Resize(buffFileCOD, 0)
                                    Timer1.Interval = 100
                                    Timer2.Enabled = True
                                    If tsmRus.Checked Then
                                        rtbTemp.Text &= "Версия аппаратной части не совпадает! Отключите прибор!" & vbCrLf
                                    End If
                                    If tsmEng.Checked Then
                                        rtbTemp.Text &= "Hardware Version does not Match! Unplug the Appliance!" & vbCrLf
                                    End If
                                    rtbTemp.Select(rtbTemp.Text.Length, 0)
                                    rtbTemp.ScrollToCaret()
                                    If tsmRus.Checked Then MessageBox.Show("Ошибка! Версия аппаратной части не свпадает! Отключите прибор!", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    If tsmEng.Checked Then MessageBox.Show("Error! Hardware Version does not Match! Unplug the Appliance!", "Attention!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If

                                If bufferRX(bufferRX(0) - 3) <> buffFileCOD(buffFileCOD.Length - 4) Then
                                    iFaza = 0
                                    ProgressBar1.Value = 0
                                    btnUpdate.Enabled = True
                                    iIndexTRXOld = 0
                                    iIndexTRX = 0
                                    iKolBaitRX = 0
                                    iError = 0
                                    Array.Resize(buffFileCOD, 0)
                                    Timer1.Interval = 100
                                    Timer2.Enabled = True
                                    If tsmRus.Checked Then
                                        rtbTemp.Text &= "Тип устройства не совпадает! Отключите прибор!" & vbCrLf
                                    End If
                                    If tsmEng.Checked Then
                                        rtbTemp.Text &= "Device Type does not Match! Unplug the Appliance!" & vbCrLf
                                    End If
                                    rtbTemp.Select(rtbTemp.Text.Length, 0)
                                    rtbTemp.ScrollToCaret()
                                    If tsmRus.Checked Then MessageBox.Show("Ошибка! Тип устройства не свпадает! Отключите прибор!", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    If tsmEng.Checked Then MessageBox.Show("Error! Device Type does not Match! Unplug the Appliance!", "Attention!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If

                                If bufferRX(bufferRX(0) - 1) <> buffFileCOD(buffFileCOD.Length - 3) Then
                                    iFaza = 0
                                    ProgressBar1.Value = 0
                                    btnUpdate.Enabled = True
                                    iIndexTRXOld = 0
                                    iIndexTRX = 0
                                    iKolBaitRX = 0
                                    iError = 0
                                    Array.Resize(buffFileCOD, 0)
                                    Timer1.Interval = 100
                                    Timer2.Enabled = True
                                    If tsmRus.Checked Then
                                        rtbTemp.Text &= "Версия загрузчика не совпадает! Отключите прибор!" & vbCrLf
                                    End If
                                    If tsmEng.Checked Then
                                        rtbTemp.Text &= "Boot Version does not Match! Unplug the Appliance!" & vbCrLf
                                    End If
                                    rtbTemp.Select(rtbTemp.Text.Length, 0)
                                    rtbTemp.ScrollToCaret()
                                    If tsmRus.Checked Then MessageBox.Show("Ошибка! Версия загрузчика не свпадает! Отключите прибор!", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    If tsmEng.Checked Then MessageBox.Show("Error! Boot Version does not Match! Unplug the Appliance!", "Attention!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                    Exit Sub
                                End If
                                ' All three values match, so leftover input is dropped and the
                                ' start command is sent. Its last byte is 0x37 when cbResetKonfig
                                ' is checked and 0x36 otherwise. A 0xA5 device gets that single
                                ' byte; a 0xA6 device gets it after the prefix 0x67 0xAA 0xFA.
                                SerialPort1.DiscardInBuffer()
                                If bufferRX(bufferRX(0)) = &HA5 Then
                                    ' From here on, one received byte is enough for the next reply
                                    ' to be examined.
                                    iKolBaitRX = 1
                                    If cbResetKonfig.Checked Then
                                        bufferTX(0) = &H37
                                    Else
                                        bufferTX(0) = &H36
                                    End If
                                    SerialPort1.Write(bufferTX, 0, 1)
                                End If

                                If bufferRX(bufferRX(0)) = &HA6 Then
                                    iKolBaitRX = 1
                                    bufferTX(0) = &H67
                                    bufferTX(1) = &HAA
                                    bufferTX(2) = &HFA
                                    If cbResetKonfig.Checked Then
                                        bufferTX(3) = &H37
                                    Else
                                        bufferTX(3) = &H36
                                    End If
                                    SerialPort1.Write(bufferTX, 0, 4)
                                End If

                                ' The receive buffer is emptied and iIndexTRX is zeroed, so the
                                ' first 0x3A reply sends the record at offset 0. Ticks slow to 5
                                ' seconds meanwhile.
                                Array.Clear(bufferRX, 0, 128)
                                bufferRX(0) = 0
                                iError = 0
                                Timer1.Interval = 5000 'ожидаем подключение DOUT OUT
                                ' The progress bar counts bytes of the file and is moved to each
                                ' record's end offset as records are sent.
                                ProgressBar1.Maximum = buffFileCOD.Length
                                If tsmRus.Checked Then
                                    rtbTemp.Text &= "Внимание идет очистка Flash!" & vbCrLf
                                End If
                                If tsmEng.Checked Then
                                    rtbTemp.Text &= "Attention is cleaning Flash!" & vbCrLf
                                End If
                                rtbTemp.Select(rtbTemp.Text.Length, 0)
                                rtbTemp.ScrollToCaret()
                                iIndexTRXOld = 0
                                iIndexTRX = 0
                            ElseIf bufferRX(bufferRX(0)) = &H3A Then
                                ' A preceding 0x36, 0x63 pair only adds the loading notice; the
                                ' record is sent either way.
                                If bufferRX(bufferRX(0) - 1) = &H63 And bufferRX(bufferRX(0) - 2) = &H36 Then
                                    If tsmRus.Checked Then
                                        rtbTemp.Text &= "Внимание идет загрузка данных!" & vbCrLf
                                    End If
                                    If tsmEng.Checked Then
                                        rtbTemp.Text &= "Warning! Data is loading!" & vbCrLf
                                    End If
                                    rtbTemp.Select(rtbTemp.Text.Length, 0)
                                    rtbTemp.ScrollToCaret()
                                End If
                                Array.Clear(bufferRX, 0, 128)
                                SerialPort1.Write(buffFileCOD, iIndexTRX, buffFileCOD(iIndexTRX) + 5)
                                iKolBaitRX = buffFileCOD(iIndexTRX) + 6
                                iIndexTRXOld = iIndexTRX
                                iIndexTRX += buffFileCOD(iIndexTRX) + 5
                                ' Ticks drop to 10 ms while records are being exchanged.
                                Timer1.Interval = 10
                                bufferRX(0) = 0
                                ProgressBar1.Value = iIndexTRX
                                iError = 0
                            ElseIf bufferRX(bufferRX(0)) = &H65 Then
                                Array.Clear(bufferRX, 0, 128)
                                SerialPort1.Write(buffFileCOD, iIndexTRXOld, buffFileCOD(iIndexTRXOld) + 5)
                                iKolBaitRX = buffFileCOD(iIndexTRXOld) + 6
                                Timer1.Interval = 10
                                bufferRX(0) = 0
                                iError = 0
                            End If
                        End If
                    End If
                End If

            ' Sends the configuration erase once; the next tick resets the device without waiting
            ' for any confirmation.
            Case 300
                iFaza = 310
                sEraseConfig()

            Case 310
                iPage = 100000
                iKontrolAdresa = 0
                iFaza = 10 'цикл восстановления в конце запись конфигурации
                sResetDOUT()

            ' iPage must already hold the first address, since this phase does not set it. Blocks
            ' are read in 32-byte steps until 57376 is reached, then one block at 57600, after
            ' which phase 420 starts at 59392.
            Case 415  ' чтение FLASH RS только область счетчиков
                If iKontrolAdresa = iPage Then
                    iPage += 32 ' если прочитали то переходим на следующую
                End If
                If iPage = 57600 - 224 Then ' если прочитали всю область счетчиков то переходим на область конфигурации
                    iPage = 57600
                End If
                If iPage = 57600 + 32 Then
                    iFaza = 420
                    iPage = 65536 - 1024 * 6
                Else
                    sReadFlash(iPage, 32)
                End If
                'Конфигурация
            Case 420 'чтение
                ' Reads eight blocks, 59392 through 59616, then skips to the single block at 60160
                ' in phase 430.
                If iKontrolAdresa = iPage Then
                    iPage += 32 ' если прочитали то переходим на следующую
                End If
                If iPage = 59648 Then
                    iFaza = 430
                    iPage = 60160
                Else
                    sReadFlash(iPage, 32)
                End If

            Case 430 'чтение 1 k
                If iKontrolAdresa = iPage Then
                    iPage += 32 ' если прочитали то переходим на следующую
                End If
                ' Reads one block at 60160; phase 450 then starts at 61440.
                If iPage = 60160 + 32 Then
                    iFaza = 450
                    iPage = 65536 - 1024 * 4
                Else
                    sReadFlash(iPage, 32)
                End If

            Case 450 'чтение 2 k 
                If iKontrolAdresa = iPage Then
                    iPage += 32 ' если прочитали то переходим на следующую
                End If
                ' Reads 61440 up to 63487, 64 blocks, or stops earlier when iKolFF is 32, then
                ' parses the data through sRazborFlashRS.
                If iPage = 65536 - 1024 * 2 Or iKolFF = 32 Then ' освобождаем FLASH
                    iFaza = 55
                    If tsmRus.Checked Then tsslbLoadInd.Text = "Загрузка завершена"
                    If tsmEng.Checked Then tsslbLoadInd.Text = "Loading Data is finished"
                    Try
                        ' sRazborFlashRS shifts the buffer into the layout sRazborFlash expects.
                        ' Its exceptions are shown as in case 50.
                        sRazborFlashRS(bufferFlash)
                    Catch ex As Exception
                        If tsmRus.Checked Then tsslbLoadInd.Text = "Ошибка! Данные не загружены!"
                        If tsmEng.Checked Then tsslbLoadInd.Text = "Error! Data is not loaded!"
                    End Try
                Else
                    sReadFlash(iPage, 32)
                End If
            ' Uses the same access handshake as phase 100, but success leads to erasing the upper
            ' layout from 59392.
            Case 500 ' ожидать времени возможности записи DOUT
                Timer1.Interval = 150
                If iKontrolAdresa > iPage Then
                    If tsmRus.Checked Then tsslbLoadInd.Text = "В доступе отказано!"
                    If tsmEng.Checked Then tsslbLoadInd.Text = "Access denied!"
                    iFaza = 60
                    Exit Sub
                End If
                If iKontrolAdresa = iPage Then ' первое устройство подключилось осталные освобождаем
                    iFaza = 510
                    iPage = 65536 - 1024 * 6
                    If tsmRus.Checked Then tsslbLoadInd.Text = "Стирание памяти"
                    If tsmEng.Checked Then tsslbLoadInd.Text = "Memory Erasing"
                Else
                    sDostupDOUT(5)
                    If tsmRus.Checked Then tsslbLoadInd.Text = "Запрос доступа"
                    If tsmEng.Checked Then tsslbLoadInd.Text = "Request of access"
                End If

            Case 510 ' стирание 6 к (3 сегмента) только конфиг
                If iKontrolAdresa = iPage Then
                    ' Erases in 2048-byte steps at 59392, 61440 and 63488. The step past 63488
                    ' lands exactly on 65536, which starts writing.
                    iPage += 1024 * 2 ' если стерли то переходим на следующую
                End If
                If iPage = 65536 Then
                    iFaza = 520
                    iPage = 65536 - 1024 * 6
                    If tsmRus.Checked Then tsslbLoadInd.Text = "Запись данных"
                    If tsmEng.Checked Then tsslbLoadInd.Text = "Data recording"
                Else
                    sEraseFlash(iPage)
                End If

            Case 515 'запись FLASH RS232
                If iKontrolAdresa = iPage Then
                    iPage += 32 ' если стерли то переходим на следующую
                End If
                ' Follows the same address list as phase 415: blocks until 57376, then the one at
                ' 57600, then phase 520.
                If iPage = 57600 - 224 Then iPage = 57600
                If iPage = 57600 + 32 Then
                    iFaza = 520
                    iPage = 65536 - 1024 * 6
                Else
                    sWriteFlash(iPage, 32)
                End If

            Case 520 'запись
                If iKontrolAdresa = iPage Then
                    iPage += 32 ' если стерли то переходим на следующую
                End If
                ' Writes the same eight blocks that phase 420 reads, then the single block at
                ' 60160 in phase 540.
                If iPage = 59648 Then
                    iFaza = 540
                    iPage = 60160
                Else
                    sWriteFlash(iPage, 32)
                End If

            Case 540 'запись  1 k
                If iKontrolAdresa = iPage Then
                    iPage += 32 ' если стерли то переходим на следующую
                End If
                If iPage = 60160 + 32 Then
                    iFaza = 550
                    iPage = 65536 - 1024 * 4
                    ' iKolFF is cleared so that phase 550 counts it from zero.
                    iKolFF = 0
                Else
                    sWriteFlash(iPage, 32)
                End If

            Case 550 'запись 4 кбайта
                If iKontrolAdresa = iPage Then
                    iPage += 32 ' если записали то переходим на следующую
                End If
                ' Writes 61440 up to 65535, 128 blocks, unless iKolFF reaches 32 first.
                If iPage = 65536 Or iKolFF = 32 Then
                    iFaza = 560
                    If tsmRus.Checked Then tsslbLoadInd.Text = "Запись данных завершена"
                    If tsmEng.Checked Then tsslbLoadInd.Text = "Data recording is finished"
                Else
                    sWriteFlash(iPage, 32)
                End If

            ' Works like phase 160: it forces a fresh configuration request and a full re-read
            ' after the device reset.
            Case 560
                iPage = 100000
                iKontrolAdresa = 0
                iFaza = 10 'цикл восстановления в конце запись конфигурации
                sResetDOUT()

            ' Counter erase. Once access is granted, the erase command is sent, iKontrolAdresa is
            ' cleared and iPage is set to 100, the value that phase 610 waits for.
            Case 600
                Timer1.Interval = 150
                If iKontrolAdresa > iPage Then
                    If tsmRus.Checked Then tsslbLoadInd.Text = "В доступе отказано!"
                    If tsmEng.Checked Then tsslbLoadInd.Text = "Access denied!"
                    iFaza = 60
                    Exit Sub
                End If
                If iKontrolAdresa = iPage Then ' первое устройство подключилось осталные освобождаем
                    iFaza = 610
                    sEraseCounters()
                    iKontrolAdresa = 0
                    iPage = 100
                Else
                    sDostupDOUT(5)
                End If
            Case 610
                ' The erase is sent again on every tick until iKontrolAdresa equals 100. A value
                ' above 100 is reported as a refusal. Either outcome returns to polling in phase
                ' 60.
                If iKontrolAdresa > iPage Then
                    If tsmRus.Checked Then tsslbLoadInd.Text = "В доступе отказано!"
                    If tsmEng.Checked Then tsslbLoadInd.Text = "Access denied!"
                    iFaza = 60
                    Exit Sub
                End If
                If iKontrolAdresa <> iPage Then ' первое устройство подключилось осталные освобождаем
                    sEraseCounters()
                Else
                    iFaza = 60
                End If

        End Select
    End Sub
    ''' <summary>
    ''' Moves the 1 K block at 2048 down to 1024 and the block at 4096 down to 2048, then parses.
    ''' The copies must run in this order, because the second overwrites 2048 to 3071, the source of
    ''' the first. bufferFlash needs at least 5120 bytes, or an index exception reaches the caller,
    ''' where case 450 catches it.
    ''' </summary>
    Sub sRazborFlashRS(ByRef bufferFlash() As Byte)
        For a = 0 To 1024 - 1
            bufferFlash(a + 1024) = bufferFlash(a + 1024 * 2)
        Next
        For a = 0 To 1024 - 1
            bufferFlash(a + 1024 * 2) = bufferFlash(a + 1024 * 4)
        Next
        sRazborFlash(bufferFlash)
    End Sub
End Class
