' Drives the serial exchange with the device from one timer tick, as a state machine whose current
' step is held in iFaza. Most steps send one request per tick and advance only when iKontrolAdresa
' equals iPage. iPage is the flash address or marker value being waited for, and iKontrolAdresa is
' the one last confirmed; in the access steps a value above iPage means refusal. Device search
' (phase 10) leads to reading configuration flash in 32-byte blocks, parsing it, and then the
' measurement loop in phase 59, with sensor polling in phase 60 for device type 3. Writes
' (100–160, 500–560) ask for access, erase, write block by block and reset the device, which
' restarts the search. Phases 200–220 send a firmware image record by record straight through
' SerialPort1 while Timer2 is off. All state lives in shared form fields, so each phase depends on
' what the phase before it set.
Imports System.IO.Ports

Partial Public Class TorroRa
    Inherits Form

    ''' <summary>
    ''' Each tick runs one step of the current phase. Timer1.Interval, set inside a phase, is the
    ''' time a reply has before the next tick checks it, for example 150 ms in the access phases and
    ''' 5000 ms while the loader clears flash. Phases that do not set it keep the previous interval.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        Select Case iFaza
            Case 10
                ' Every way back to search sets iPage to the marker 100000 (phases 59, 160, 310,
                ' 560, 610 and both ends of the update). The search therefore finishes only when
                ' iKontrolAdresa equals that marker, and the configuration query is sent again on
                ' every tick until then.
                If iKontrolAdresa = iPage Then
                    Timer1.Interval = 150
                    ' Type 1 reads flash from 1024 in phase 20, and types 2 and 3 read from 59392
                    ' in phase 420. Any other type leaves iFaza at 10 and iPage at the marker, so
                    ' later ticks repeat this branch without sending anything.
                    If iTipPribora = 1 Then
                        iFaza = 20
                        iPage = 1024
                    End If
                    If iTipPribora = 2 Or iTipPribora = 3 Then
                        iFaza = 420
                        iPage = 59392
                    End If
                    ' Each status text is set under both menu checks, so with neither tsmRus nor
                    ' tsmEng checked the label keeps its old text.
                    If tsmRus.Checked = True Then tsslbLoadInd.Text = "Загрузка конфигурации"
                    If tsmEng.Checked = True Then tsslbLoadInd.Text = "Load Configuration"
                Else
                    sZaprosKonfDOUT()
                    If tsmRus.Checked = True Then tsslbLoadInd.Text = "Поиск устройства"
                    If tsmEng.Checked = True Then tsslbLoadInd.Text = "Device Search"
                End If


            ' Reads 32-byte blocks and skips from 32 to 256, so it covers what lies below 32 from
            ' where it started, then 256 to 287. Reaching 288 hands over to phase 20 at 1024.
            Case 15
                ' A block counts as done only when the confirmed address equals it; otherwise the
                ' same block is requested again on this tick, so a lost reply is retried at the
                ' tick rate.
                If iKontrolAdresa = iPage Then iPage += 32
                If iPage = 32 Then iPage = 256
                If iPage = 32 + 256 Then
                    iFaza = 20
                    iPage = 1024
                Else
                    sReadFlash(iPage, 32)
                End If

            Case 20
                If iKontrolAdresa = iPage Then iPage += 32
                ' From 1024 in 32-byte steps this is 24 reads (1024 + 24 × 32 = 1792), and 1792 is
                ' exactly where phase 40 reads next.
                If iPage = 1792 Then
                    iFaza = 40
                    iPage = 1792
                Else
                    sReadFlash(iPage, 32)
                End If

            Case 30
                If iKontrolAdresa = iPage Then iPage += 32
                ' Ends at 1568 instead of 1792 and then joins phase 40. Its requests ask for 16
                ' bytes each.
                If iPage = 1568 Then
                    iFaza = 40
                    iPage = 1792
                Else
                    sReadFlash(iPage, 16)
                End If

            Case 40
                If iKontrolAdresa = iPage Then iPage += 32
                ' Reads the single 32-byte block at 1792 (1792 + 32 = 1824), then skips 1824 to
                ' 2047 and continues at 2048.
                If iPage = 1824 Then
                    iFaza = 50
                    iPage = 2048
                    ' Cleared as before phase 150, so an all-0xFF block read last cannot end phase
                    ' 50 before its first read.
                    iKolFF = 0
                Else
                    sReadFlash(iPage, 32)
                End If

            Case 50
                If iKontrolAdresa = iPage Then iPage += 32
                ' Phase 50 stops at 4096, after at most 64 blocks ((4096 − 2048) / 32), or earlier
                ' once iKolFF reaches 32.
                If iPage = 4096 Or iKolFF = 32 Then
                    iFaza = 55
                    If tsmRus.Checked = True Then tsslbLoadInd.Text = "Загрузка завершена"
                    If tsmEng.Checked = True Then tsslbLoadInd.Text = "Loading Data is finished"
                    ' A parse exception shows that the data is not loaded; the sequence still
                    ' moves on to 55.
                    Try
                        ' bufferFlash is parsed in one call once reading ends. This path always
                        ' uses the F1_RS layout, while phase 450 chooses the layout by device
                        ' type.
                        sRazborFlashF1_RS(bufferFlash)
                    Catch ex As Exception
                        If tsmRus.Checked = True Then tsslbLoadInd.Text = "Ошибка! Данные не загружены!"
                        If tsmEng.Checked = True Then tsslbLoadInd.Text = "Error! Data is not loaded!"
                    End Try
                Else
                    sReadFlash(iPage, 32)
                End If


            Case 55
                ' Sends one access request and goes straight to polling without waiting for its
                ' reply.
                sDostupDOUT(5)
                iFaza = 59

            Case 59
                ' Polling sends measurement requests 113, 114 and 115 on three ticks and uses a
                ' fourth tick to choose: type 3 goes to sensor polling in phase 60, and types 1
                ' and 2 stay here. At 300 ms that is one round about every 1.2 s.
                Timer1.Interval = 300
                ' uiNumError goes up by one for each request sent here, and this method clears it
                ' only when it reaches 6, which is two full rounds with no reset in between. The
                ' device is then treated as gone: the captions are blanked, the background is
                ' restored and the search starts again.
                If uiNumError = 6 Then
                    uiNumError = 0
                    iFaza = 10
                    iPage = 100000
                    iKontrolAdresa = 0
                    Me.TabPage2.BackgroundImage = My.Resources.fon1
                    If tsmRus.Checked = True Then
                        lbTipPrib.Text = "Тип прибора: "
                        lbSerNomer.Text = "Серийный номер: "
                        lbVer1.Text = "Версия конфигурации: "
                        lbVer2.Text = "Версия прошивки: "
                        lbVer3.Text = "Версия протокола: "
                        lbVer4.Text = "Версия аппаратной части: "
                        lbDateKalibr.Text = "Дата калибровки: "
                    End If
                    If tsmEng.Checked = True Then
                        lbTipPrib.Text = "Device Type: "
                        lbSerNomer.Text = "Serial Number: "
                        lbVer1.Text = "Configuration version: "
                        lbVer2.Text = "Firmware version: "
                        lbVer3.Text = "Protocol version: "
                        lbVer4.Text = "Hardware version: "
                        lbDateKalibr.Text = "Calibration Date: "
                    End If
                Else
                    If u32NomCommand = 3 Then
                        u32NomCommand = 0
                        If iTipPribora = 3 Then
                            iFaza = 60
                        ElseIf iTipPribora = 1 Or iTipPribora = 2 Then
                            ' Any other type also stays in phase 59, because iFaza is already 59.
                            iFaza = 59
                        End If
                        ' Cleared so that a 100000 left over from an earlier exchange is not read
                        ' by phase 60 as a sensor reply.
                        iKontrolAdresa = 0
                    Else
                        ' u32NomCommand values 0, 1 and 2 give requests 113, 114 and 115.
                        sZaprosIzmer(113 + u32NomCommand)
                        u32NomCommand += 1
                        uiNumError += 1
                    End If
                End If

            Case 60
                ' The marker check comes first, so each tick judges the query sent on the previous
                ' tick, 500 ms earlier; any value other than 100000 blanks the readings and
                ' disables the sensor controls. Each visit sends at most two queries: each one
                ' raises uiNumErrorTenzo, and once the count is 2 the next tick clears it and
                ' returns to phase 59.
                Timer1.Interval = 500
                If iKontrolAdresa = 100000 Then

                Else
                    lbCalibrTenzo.Text = ""
                    lbCodADC.Text = ""
                    lbVoltTempTenzo.Text = ""
                    rbModeCalibrTenzo.Enabled = False
                    rbModeWorkTenzo.Enabled = False
                    lbValueTenzo.Enabled = False
                    tbLoadTenzo.Enabled = False
                    btnEmptyTenzo.Enabled = False
                    btnRefTenzo.Enabled = False
                    If tsmEng.Checked = False Then
                        lbStatusTenzo.Text = "Статус: отключен!"
                    Else
                        lbStatusTenzo.Text = "Status: disconnected!"
                    End If
                End If

                If uiNumErrorTenzo = 2 Then
                    uiNumErrorTenzo = 0
                    iFaza = 59
                Else
                    ' A mode change in iMode takes priority over further queries. The 1 ms
                    ' interval makes the tick that sends the mode command come almost at once.
                    If iMode = 1 Then
                        Timer1.Interval = 1
                        iFaza = 70
                        iKontrolAdresa = 0
                    ElseIf iMode = 2 Then
                        Timer1.Interval = 1
                        iFaza = 75
                        iKontrolAdresa = 0
                    Else
                        iKontrolAdresa = 0
                        uiNumErrorTenzo += 1

                        sZaprosTenzo()
                    End If
                End If

            Case 70 'rezhim work
                ' The marker is set to 100000 before the send, and the next tick sees that value
                ' unless something changes it in between. So this phase normally sends the
                ' work-mode command once and then returns to phase 59 with iMode cleared. Text
                ' that is not a hex byte, such as "G1", or "100", which overflows a byte, throws
                ' and nothing is sent. Because the marker was already set, the next tick still
                ' returns to phase 59.
                Timer1.Interval = 100
                If iKontrolAdresa = 100000 Then
                    iFaza = 59
                    iMode = 0
                Else
                    iKontrolAdresa = 100000
                    Try
                        sRezhimWork(Convert.ToByte(cbAdrSensTenzo.Text, 16))
                    Catch ex As Exception
                        Exit Sub
                    End Try

                End If
            Case 75 'rezhim calibr
                ' Same pattern as phase 70, but it sends calibration mode.
                Timer1.Interval = 100
                If iKontrolAdresa = 100000 Then
                    iMode = 0
                    iFaza = 59
                Else
                    iKontrolAdresa = 100000
                    Try
                        sRezhimCalibr(Convert.ToByte(cbAdrSensTenzo.Text, 16))
                    Catch ex As Exception
                        Exit Sub
                    End Try

                End If
            Case 80 ' захват нуля
                ' The marker is set to 5000 before sEmpty. Two hundred milliseconds later, 100000
                ' means the capture was confirmed and an unchanged 5000 means it was not; any
                ' other value sends the command again.
                Timer1.Interval = 200
                If iKontrolAdresa = 100000 Then
                    ' Timer1 is stopped while the modal box is open. MessageBox.Show pumps
                    ' messages, so otherwise ticks would keep entering this phase and open more
                    ' boxes.
                    Timer1.Enabled = False
                    If tsmEng.Checked = False Then
                        MessageBox.Show("Захват нуля произошел успешно!", "Успех!", MessageBoxButtons.OK, MessageBoxIcon.None)
                    Else
                        MessageBox.Show("Capture zero occurred successfully!", "Successfully!", MessageBoxButtons.OK, MessageBoxIcon.None)
                    End If
                    Timer1.Enabled = True
                    iFaza = 59
                ElseIf iKontrolAdresa = 5000 Then
                    Timer1.Enabled = False
                    If tsmEng.Checked = False Then
                        MessageBox.Show("Ошибка захвата нуля!", "Ошибка!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("Zero Capture Error!", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    Timer1.Enabled = True
                    iFaza = 59
                Else
                    iKontrolAdresa = 5000
                    sEmpty()
                End If
            Case 85 ' захват эталона
                ' Same handshake as phase 80, using sFull for the reference capture.
                Timer1.Interval = 200
                If iKontrolAdresa = 100000 Then
                    Timer1.Enabled = False
                    If tsmEng.Checked = False Then
                        MessageBox.Show("Захват эталона произошел успешно!", "Успех!", MessageBoxButtons.OK, MessageBoxIcon.None)
                    Else
                        MessageBox.Show("Capture pattern has been successful!", "Successfully!", MessageBoxButtons.OK, MessageBoxIcon.None)
                    End If

                    Timer1.Enabled = True
                    iFaza = 59
                ElseIf iKontrolAdresa = 5000 Then
                    Timer1.Enabled = False
                    If tsmEng.Checked = False Then
                        MessageBox.Show("Ошибка захвата эталона!", "Ошибка!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("Error capturing the standard!", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)

                    End If
                    Timer1.Enabled = True
                    iFaza = 59
                Else
                    iKontrolAdresa = 5000
                    sFull()
                End If
            Case 90
                Timer1.Interval = 200
                ' Calibration mode is requested at the current address. Phase 92 allows 200 ms for
                ' the confirmation and does not retry; an address that is not a hex byte sends
                ' nothing, so phase 92 reports the error.
                Try
                    sRezhimCalibr(Convert.ToByte(cbAdrTenzo.Text, 16))
                Catch ex As Exception
                End Try
                iFaza = 92
                ' Cleared so that only a confirmation that comes after this send shows as 100000
                ' in phase 92.
                iKontrolAdresa = 0
            Case 92
                Timer1.Interval = 300
                If iKontrolAdresa = 100000 Then
                    iKontrolAdresa = 0
                    ' The new address is sent only after calibration mode was confirmed. Phase 94
                    ' then puts the sensor into work mode at the new address; a new address that
                    ' is not a hex byte sends nothing, so phase 94 reports the error.
                    Try
                        sNewAdr(Convert.ToByte(cbNewAdrTenzo.Text, 16))
                    Catch ex As Exception
                    End Try
                    iFaza = 94
                Else
                    Timer1.Enabled = False
                    If tsmEng.Checked = False Then
                        MessageBox.Show("Ошибка настройки адреса!", "Ошибка!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("Address setting error!", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    Timer1.Enabled = True
                    iFaza = 59
                End If
            Case 94
                ' After 100 ms, a confirmed new address sends work mode to that address and
                ' reports success. The reply to that last command is not waited for before
                ' returning to phase 59.
                Timer1.Interval = 100
                If iKontrolAdresa = 100000 Then
                    sRezhimWork(Convert.ToByte(cbNewAdrTenzo.Text, 16))
                    Timer1.Enabled = False
                    If tsmEng.Checked = False Then
                        MessageBox.Show("Новый адрес назанчен!", "Успех!", MessageBoxButtons.OK, MessageBoxIcon.None)
                    Else
                        MessageBox.Show("New address assigned!", "Success!", MessageBoxButtons.OK, MessageBoxIcon.None)
                    End If
                    Timer1.Enabled = True
                    iFaza = 59
                Else
                    Timer1.Enabled = False
                    If tsmEng.Checked = False Then
                        MessageBox.Show("Ошибка настройки адреса!", "Ошибка!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("Address setting error!", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    Timer1.Enabled = True
                    iFaza = 59
                End If

            Case 100
                ' Access request for the type 1 write. The request is sent again each tick until
                ' the marker equals iPage (access granted), and a marker above iPage ends with a
                ' denial. iPage here is whatever value the write started with.
                Timer1.Interval = 150
                If iKontrolAdresa > iPage Then
                    If tsmRus.Checked = True Then tsslbLoadInd.Text = "В доступе отказано!"
                    If tsmEng.Checked = True Then tsslbLoadInd.Text = "Access denied!"
                    iFaza = 59
                    Exit Sub
                End If
                If iKontrolAdresa = iPage Then
                    iFaza = 110
                    iPage = 1024
                    If tsmRus.Checked = True Then tsslbLoadInd.Text = "Стирание памяти"
                    If tsmEng.Checked = True Then tsslbLoadInd.Text = "Memory Erasing"
                Else
                    sDostupDOUT(5)
                    If tsmRus.Checked = True Then tsslbLoadInd.Text = "Запрос доступа"
                    If tsmEng.Checked = True Then tsslbLoadInd.Text = "Request of access"
                End If

            Case 110
                If iKontrolAdresa = iPage Then iPage += 1024

                ' Erases 1024-byte pages at 1024, 2048 and 3072, each sent again until its address
                ' is confirmed. Reaching 4096 ends erasing, and writing starts again from 1024.
                If iPage = 4096 Then
                    iFaza = 120
                    iPage = 1024
                    If tsmRus.Checked = True Then tsslbLoadInd.Text = "Запись данных"
                    If tsmEng.Checked = True Then tsslbLoadInd.Text = "Data recording"
                Else
                    sEraseFlash(iPage)
                End If

            ' Write version of phase 15: blocks below 32, then 256 to 287, then phase 120 at 1024.
            Case 115
                If iKontrolAdresa = iPage Then iPage += 32

                If iPage = 32 Then iPage = 256

                If iPage = 32 + 256 Then
                    iFaza = 120
                    iPage = 1024
                Else
                    sWriteFlash(iPage, 32)
                End If

            Case 120
                If iKontrolAdresa = iPage Then iPage += 32

                ' Writing follows the read layout: 1024 to 1791 here, the block at 1792 in phase
                ' 140, and from 2048 onward in phase 150.
                If iPage = 1792 Then
                    iFaza = 140
                    iPage = 1792
                Else
                    sWriteFlash(iPage, 32)
                End If


            ' Write version of phase 30, ending at 1568 and joining phase 140.
            Case 130
                If iKontrolAdresa = iPage Then iPage += 32

                If iPage = 1568 Then
                    iFaza = 140
                    iPage = 1792
                Else
                    sWriteFlash(iPage, 32)
                End If

            Case 140
                If iKontrolAdresa = iPage Then iPage += 32

                If iPage = 1824 Then
                    iFaza = 150
                    iPage = 2048
                    iKolFF = 0
                Else
                    sWriteFlash(iPage, 32)
                End If

            Case 150
                If iKontrolAdresa = iPage Then iPage += 32

                ' Writes up to 64 blocks from 2048, or fewer once iKolFF reaches 32; iKolFF is
                ' cleared in phase 140 before this phase starts.
                If iPage = 4096 Or iKolFF = 32 Then
                    iFaza = 160
                    If tsmRus.Checked = True Then tsslbLoadInd.Text = "Запись данных завершена"
                    If tsmEng.Checked = True Then tsslbLoadInd.Text = "Data recording is finished"
                Else
                    sWriteFlash(iPage, 32)
                End If

            Case 160
                ' The device is reset and the search restarts with the 100000 marker, so the new
                ' configuration is read back through phase 10 and the read phases.
                iPage = 100000
                iKontrolAdresa = 0
                iFaza = 10
                sResetDOUT()


            Case 200 'обновление memory

                ' Starts a firmware update. Pending input is dropped and Timer2 is stopped; each
                ' of the five ways phase 220 ends turns Timer2 back on. The device is reset, and
                ' 50 ms later phase 210 sends the single byte 0x5A.
                SerialPort1.DiscardInBuffer()
                Timer1.Interval = 50
                Timer2.Enabled = False
                sResetDOUT()
                iFaza = 210

            Case 210
                SerialPort1.DiscardInBuffer()
                ' Phase 220 then sends this byte again on quiet ticks until a reply is complete.
                bufferTX(0) = &H5A
                SerialPort1.Write(bufferTX, 0, 1)
                iFaza = 220


            Case 220
                ' When no input is waiting and iIndexTRX is 0, no record has been sent yet. In
                ' that case 0x5A is sent again, five reply bytes are expected and iError is set to
                ' zero, so iError never goes above 1 at that point. Once records are being sent,
                ' each quiet tick adds one, and the 301st in a row aborts the update, which takes
                ' at least about 3 s at the 10 ms interval.
                If SerialPort1.BytesToRead = 0 Then
                    If iIndexTRX = 0 Then
                        Array.Clear(bufferRX, 0, 128)
                        SerialPort1.DiscardInBuffer()
                        iKolBaitRX = 5
                        bufferTX(0) = &H5A
                        SerialPort1.Write(bufferTX, 0, 1)
                        bufferRX(0) = 0
                        iError = 0
                    End If

                    iError += 1

                    ' The timeout ends like a success (search restarts, image buffer emptied,
                    ' Timer2 back on) but reports that the update is incomplete.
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

                        If tsmRus.Checked = True Then
                            rtbTemp.Text += "Загрузка данных не закончена! Повторите операцию обновления ПО!" & vbNewLine
                        End If

                        If tsmEng.Checked = True Then
                            rtbTemp.Text += "Loading of the Data is not finished! Repeat updating Operation!" & vbNewLine
                        End If

                        rtbTemp.Select(rtbTemp.Text.Length, 0)
                        rtbTemp.ScrollToCaret()

                        If tsmRus.Checked = True Then
                            MessageBox.Show("Ошибка! Загрузка данных не закончена! Повторите операцию обновления ПО!", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If

                        If tsmEng.Checked = True Then
                            MessageBox.Show("Error! Loading of the Data is not finished! Repeat updating Operation!", "Attention!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        End If
                    End If
                Else
                    ' iIndexTRXOld is the start of the last record sent. A record whose length
                    ' byte is 0 ends the image, and any input after it counts as success.
                    If buffFileCOD(iIndexTRXOld) = 0 Then 'все передали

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

                        If tsmRus.Checked = True Then
                            rtbTemp.Text += "Обновление прошло успешно." & vbNewLine
                        End If

                        If tsmEng.Checked = True Then
                            rtbTemp.Text += "Updating has passed successfully." & vbNewLine
                        End If

                        rtbTemp.Select(rtbTemp.Text.Length, 0)
                        rtbTemp.ScrollToCaret()

                    Else
                        ' bufferRX(0) holds the number of bytes received so far, and data starts
                        ' at index 1, so bufferRX(bufferRX(0)) is the latest byte. A reply may
                        ' arrive over several ticks, with up to 32 bytes appended per tick. Bytes
                        ' that matched no reply are dropped before the count, a byte, could pass
                        ' 255.
                        If bufferRX(0) > 255 - 32 Then bufferRX(0) = 0
                        bufferRX(0) += SerialPort1.Read(bufferRX, bufferRX(0) + 1, 32)

                        ' A reply is handled only once at least iKolBaitRX bytes have arrived;
                        ' fewer are kept in bufferRX for the next tick. For example, after a
                        ' record with length byte 16, 22 bytes are waited for.
                        If iKolBaitRX > bufferRX(0) Then Exit Sub

                        ' Only the last byte received decides the branch. 0xA5 or 0xA6 is the
                        ' loader reply, printed as 3.0 or 3.1. 0x3A sends the next record, 0x65
                        ' sends the previous one again, and any other value is ignored with the
                        ' bytes kept.
                        If bufferRX(bufferRX(0)) = &HA5 Or bufferRX(bufferRX(0)) = &HA6 Then
                            If bufferRX(bufferRX(0)) = &HA5 Then
                                rtbTemp.Text += "Loader: 3.0" & vbNewLine
                            End If

                            If bufferRX(bufferRX(0)) = &HA6 Then
                                rtbTemp.Text += "Loader: 3.1" & vbNewLine
                            End If
                            ' In the reply, the three bytes before the last are device type,
                            ' hardware version and loader version. The image's last four bytes are
                            ' device type, loader version, firmware version and hardware version,
                            ' in that order. Versions are shown as (byte + 10) / 10, so a byte of
                            ' 5 prints 1.5.
                            If tsmRus.Checked = True Then
                                rtbTemp.Text += "Тип устройства: " & bufferRX(bufferRX(0) - 3) & vbNewLine
                                rtbTemp.Text += "Версия аппаратной части: " & Format((bufferRX(bufferRX(0) - 2) + 10) / 10, "0.0") & vbNewLine
                                rtbTemp.Text += "Версия загрузчика в устройстве: " & Format((bufferRX(bufferRX(0) - 1) + 10) / 10, "0.0") & vbNewLine
                                rtbTemp.Text += "Прошивка для типа устройства: " & buffFileCOD(buffFileCOD.Length - 4) & vbNewLine
                                rtbTemp.Text += "Прошивка для версии аппаратной части: " & Format((buffFileCOD(buffFileCOD.Length - 1) + 10) / 10, "0.0") & vbNewLine
                                rtbTemp.Text += "Прошивка для версии загрузчика: " & Format((buffFileCOD(buffFileCOD.Length - 3) + 10) / 10, "0.0") & vbNewLine
                                ' And binds tighter than Or, so this test means type 1, or type 2
                                ' with iVerHard below 10. Those types show the firmware byte + 9,
                                ' so 5 prints 1.4; the other branch prints 1.5.
                                If iTipPribora = 1 Or iTipPribora = 2 And iVerHard < 10 Then
                                    rtbTemp.Text += "Версия загружаемой прошивки: " & Format((buffFileCOD(buffFileCOD.Length - 2) + 9) / 10, "0.0") & vbNewLine
                                ElseIf iTipPribora = 3 Or iTipPribora = 2 And iVerHard >= 10 Then
                                    rtbTemp.Text += "Версия загружаемой прошивки: " & Format((buffFileCOD(buffFileCOD.Length - 2) + 10) / 10, "0.0") & vbNewLine
                                End If

                            End If
                            If tsmEng.Checked = True Then
                                rtbTemp.Text += "Device Type: " & bufferRX(bufferRX(0) - 3) & vbNewLine
                                rtbTemp.Text += "Hardware Version: " & Format((bufferRX(bufferRX(0) - 2) + 10) / 10, "0.0") & vbNewLine
                                rtbTemp.Text += "Loader Version in the Device: " & Format((bufferRX(bufferRX(0) - 1) + 10) / 10, "0.0") & vbNewLine
                                rtbTemp.Text += "Firmware for the Device Type: " & buffFileCOD(buffFileCOD.Length - 4) & vbNewLine
                                rtbTemp.Text += "Firmware for the Hardware Version: " & Format((buffFileCOD(buffFileCOD.Length - 1) + 10) / 10, "0.0") & vbNewLine
                                rtbTemp.Text += "Firmware for the Loader Version: " & Format((buffFileCOD(buffFileCOD.Length - 3) + 10) / 10, "0.0") & vbNewLine
                                If iTipPribora = 1 Or iTipPribora = 2 And iVerHard < 10 Then
                                    rtbTemp.Text += "Firmware Version: " & Format((buffFileCOD(buffFileCOD.Length - 2) + 9) / 10, "0.0") & vbNewLine
                                ElseIf iTipPribora = 3 Or iTipPribora = 2 And iVerHard >= 10 Then
                                    rtbTemp.Text += "Firmware Version: " & Format((buffFileCOD(buffFileCOD.Length - 2) + 10) / 10, "0.0") & vbNewLine
                                End If
                            End If

                            rtbTemp.Select(rtbTemp.Text.Length, 0)
                            rtbTemp.ScrollToCaret()
                            ' The image is refused unless hardware version, device type and loader
                            ' version all match, checked in that order. Each refusal empties the
                            ' image, turns Timer2 back on and sets phase 0, which has no case
                            ' here, so later ticks do nothing.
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

                                If tsmRus.Checked = True Then
                                    rtbTemp.Text += "Версия аппаратной части не совпадает! Отключите прибор!" & vbNewLine
                                End If

                                If tsmEng.Checked = True Then
                                    rtbTemp.Text += "Hardware Version does not Match! Unplug the Appliance!" & vbNewLine
                                End If

                                rtbTemp.Select(rtbTemp.Text.Length, 0)
                                rtbTemp.ScrollToCaret()

                                If tsmRus.Checked = True Then
                                    MessageBox.Show("Ошибка! Версия аппаратной части не свпадает! Отключите прибор!", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                End If

                                If tsmEng.Checked = True Then
                                    MessageBox.Show("Error! Hardware Version does not Match! Unplug the Appliance!", "Attention!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                End If

                                Exit Sub
                            ElseIf bufferRX(bufferRX(0) - 3) <> buffFileCOD(buffFileCOD.Length - 4) Then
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

                                If tsmRus.Checked = True Then
                                    rtbTemp.Text += "Тип устройства не совпадает! Отключите прибор!" & vbNewLine
                                End If

                                If tsmEng.Checked = True Then
                                    rtbTemp.Text += "Device Type does not Match! Unplug the Appliance!" & vbNewLine
                                End If

                                rtbTemp.Select(rtbTemp.Text.Length, 0)
                                rtbTemp.ScrollToCaret()

                                If tsmRus.Checked = True Then
                                    MessageBox.Show("Ошибка! Тип устройства не свпадает! Отключите прибор!", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                End If

                                If tsmEng.Checked = True Then
                                    MessageBox.Show("Error! Device Type does not Match! Unplug the Appliance!", "Attention!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                End If

                                Exit Sub
                            ElseIf bufferRX(bufferRX(0) - 1) <> buffFileCOD(buffFileCOD.Length - 3) Then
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

                                If tsmRus.Checked = True Then
                                    rtbTemp.Text += "Версия загрузчика не совпадает! Отключите прибор!" & vbNewLine
                                End If

                                If tsmEng.Checked = True Then
                                    rtbTemp.Text += "Boot Version does not Match! Unplug the Appliance!" & vbNewLine
                                End If

                                rtbTemp.Select(rtbTemp.Text.Length, 0)
                                rtbTemp.ScrollToCaret()

                                If tsmRus.Checked = True Then
                                    MessageBox.Show("Ошибка! Версия загрузчика не свпадает! Отключите прибор!", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                End If

                                If tsmEng.Checked = True Then
                                    MessageBox.Show("Error! Boot Version does not Match! Unplug the Appliance!", "Attention!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                End If

                                Exit Sub
                            End If

                            ' All three match, so the erase and load command is sent. An 0xA5
                            ' loader gets one byte: 0x37 when cbResetKonfig is checked, otherwise
                            ' 0x36. An 0xA6 loader gets the same byte after the prefix 0x67, 0xAA,
                            ' 0xFA.
                            SerialPort1.DiscardInBuffer()
                            If bufferRX(bufferRX(0)) = &HA5 Then
                                iKolBaitRX = 1

                                If cbResetKonfig.Checked = True Then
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

                                If cbResetKonfig.Checked = True Then
                                    bufferTX(3) = &H37
                                Else
                                    bufferTX(3) = &H36
                                End If

                                SerialPort1.Write(bufferTX, 0, 4)
                            End If

                            Array.Clear(bufferRX, 0, 128)
                            bufferRX(0) = 0
                            iError = 0

                            ' The 5000 ms interval spaces the ticks while flash is cleared, as the
                            ' message below reports. ProgressBar1 counts image bytes.
                            Timer1.Interval = 5000
                            ProgressBar1.Maximum = buffFileCOD.Length

                            If tsmRus.Checked = True Then
                                rtbTemp.Text += "Внимание идет очистка Flash!" & vbNewLine
                            End If

                            If tsmEng.Checked = True Then
                                rtbTemp.Text += "Attention is cleaning Flash!" & vbNewLine
                            End If

                            rtbTemp.Select(rtbTemp.Text.Length, 0)
                            rtbTemp.ScrollToCaret()

                            ' Both indexes go back to 0, so the first record sent on 0x3A is the
                            ' start of the image. With iIndexTRX at 0, a quiet tick during this
                            ' wait also sends 0x5A again.
                            iIndexTRXOld = 0
                            iIndexTRX = 0

                        ElseIf bufferRX(bufferRX(0)) = &H3A Then
                            ' A 0x3A directly preceded by 0x63, which in turn follows the 0x36 or
                            ' 0x37 command byte, is reported as the start of data loading.
                            If (bufferRX(bufferRX(0) - 1) = &H63 And (bufferRX(bufferRX(0) - 2) = &H36 Or bufferRX(bufferRX(0) - 2) = &H37)) Then
                                If tsmRus.Checked = True Then
                                    rtbTemp.Text += "Внимание идет загрузка данных!" & vbNewLine
                                End If
                                If tsmEng.Checked = True Then
                                    rtbTemp.Text += "Warning! Data is loading!" & vbNewLine
                                End If
                                rtbTemp.Select(rtbTemp.Text.Length, 0)
                                rtbTemp.ScrollToCaret()
                            End If
                            Array.Clear(bufferRX, 0, 128)
                            ' A record is its length byte L followed by L + 4 more bytes. So L + 5
                            ' bytes are written, the next record starts L + 5 further on, and a
                            ' reply of L + 6 bytes is waited for. For example, L = 16 at index 0
                            ' writes 21 bytes, expects 22, and moves iIndexTRX to 21, while
                            ' iIndexTRXOld keeps 0 for a resend.
                            SerialPort1.Write(buffFileCOD, iIndexTRX, buffFileCOD(iIndexTRX) + 5)

                            iKolBaitRX = buffFileCOD(iIndexTRX) + 6

                            iIndexTRXOld = iIndexTRX
                            iIndexTRX += buffFileCOD(iIndexTRX) + 5
                            Timer1.Interval = 10
                            bufferRX(0) = 0
                            ProgressBar1.Value = iIndexTRX
                            iError = 0

                        ElseIf bufferRX(bufferRX(0)) = &H65 Then 'переход на новый адрес
                            ' 0x65 sends the record at iIndexTRXOld again without moving
                            ' iIndexTRX, so the next 0x3A still carries on after that record.
                            Array.Clear(bufferRX, 0, 128)

                            SerialPort1.Write(buffFileCOD, iIndexTRXOld, buffFileCOD(iIndexTRXOld) + 5)

                            iKolBaitRX = buffFileCOD(iIndexTRXOld) + 6
                            Timer1.Interval = 10
                            bufferRX(0) = 0
                            iError = 0
                        Else

                        End If
                    End If

                End If


            Case 300
                ' Sends the configuration erase, then on the next tick resets the device and
                ' restarts the search without waiting for a reply.
                iFaza = 310
                sEraseConfig()
            Case 310
                iPage = 100000
                iKontrolAdresa = 0
                iFaza = 10
                sResetDOUT()


            Case 415
                ' Skips from 57376 to 57600 and stops at 57632. After the run up to 57375 it reads
                ' the single block at 57600, then hands over to phase 420 at 59392.
                If iKontrolAdresa = iPage Then iPage += 32
                If iPage = 57376 Then iPage = 57600
                If iPage = 57632 Then
                    iFaza = 420
                    iPage = 59392
                Else
                    sReadFlash(iPage, 32)
                End If

            Case 420
                ' Reads three runs of 32-byte blocks: 59392 to 59679 (nine blocks), the single
                ' block at 60160, and, for type 3 or type 2 with iVerHard of 10 or more, 60416 to
                ' 60575 (five blocks). A tick that jumps sends nothing; the block at the new
                ' address goes out on the next tick.
                If iKontrolAdresa = iPage Then iPage += 32
                If iPage = 59680 Then
                    iPage = 60160
                ElseIf iPage = 60192 Then
                    If iTipPribora = 3 Or iTipPribora = 2 And iVerHard >= 10 Then
                        iPage = 60416
                    Else
                        iFaza = 450
                        iPage = 61440
                        ' Cleared for the same reason before phase 450.
                        iKolFF = 0
                    End If

                ElseIf iPage = 60576 Then
                    iFaza = 450
                    iPage = 61440
                    ' Cleared for the same reason before phase 450.
                    iKolFF = 0
                Else
                    sReadFlash(iPage, 32)
                End If


            Case 450
                If iKontrolAdresa = iPage Then iPage += 32
                ' Reads up to 64 blocks from 61440 ((63488 − 61440) / 32), or fewer once iKolFF
                ' reaches 32, and then parses. Type 2 with iVerHard below 10 uses the F1_RS
                ' layout, and every other type uses the RS_CAN layout.
                If iPage = 63488 Or iKolFF = 32 Then
                    iFaza = 55
                    If tsmRus.Checked = True Then tsslbLoadInd.Text = "Загрузка завершена"
                    If tsmEng.Checked = True Then tsslbLoadInd.Text = "Loading Data is finished"
                    Try
                        If iTipPribora = 2 And iVerHard < 10 Then
                            sRazborFlashF1_RS(bufferFlash)
                        Else
                            sRazborFlashRS_CAN(bufferFlash)
                        End If
                    Catch ex As Exception
                        If tsmRus.Checked = True Then tsslbLoadInd.Text = "Ошибка! Данные не загружены!"
                        If tsmEng.Checked = True Then tsslbLoadInd.Text = "Error! Data is not loaded!"
                    End Try
                Else
                    sReadFlash(iPage, 32)
                End If

            Case 500
                Timer1.Interval = 150
                ' Same access rule as phase 100: a marker above iPage is a denial, and an equal
                ' one grants access, after which erasing starts at 59392.
                If iKontrolAdresa > iPage Then
                    If tsmRus.Checked = True Then tsslbLoadInd.Text = "В доступе отказано!"
                    If tsmEng.Checked = True Then tsslbLoadInd.Text = "Access denied!"
                    iFaza = 59
                    Exit Sub
                End If
                If iKontrolAdresa = iPage Then
                    iFaza = 510
                    iPage = 59392
                    If tsmRus.Checked = True Then tsslbLoadInd.Text = "Стирание памяти"
                    If tsmEng.Checked = True Then tsslbLoadInd.Text = "Memory Erasing"
                Else
                    sDostupDOUT(5)
                    If tsmRus.Checked = True Then tsslbLoadInd.Text = "Запрос доступа"
                    If tsmEng.Checked = True Then tsslbLoadInd.Text = "Request of access"
                End If

            Case 510
                ' Erases 2048-byte pages at 59392, 61440 and 63488. Reaching 65536, three pages
                ' later, starts writing at 59392.
                If iKontrolAdresa = iPage Then iPage += 2048
                If iPage = 65536 Then
                    iFaza = 520
                    iPage = 59392

                    If tsmRus.Checked = True Then tsslbLoadInd.Text = "Запись данных"
                    If tsmEng.Checked = True Then tsslbLoadInd.Text = "Data recording"
                Else
                    sEraseFlash(iPage)
                End If

            Case 515
                ' Write version of phase 415, handing over to phase 520 at 59392.
                If iKontrolAdresa = iPage Then iPage += 32
                If iPage = 57376 Then iPage = 57600
                If iPage = 57632 Then
                    iFaza = 520
                    iPage = 59392
                Else
                    sWriteFlash(iPage, 32)
                End If

            Case 520
                ' Here advancing and the jump checks form one If chain, so a tick that advances
                ' iPage sends nothing and each block takes two ticks. The address ranges match
                ' phase 420.
                If iKontrolAdresa = iPage Then
                    iPage += 32
                ElseIf iPage = 59680 Then
                    iPage = 60160
                ElseIf iPage = 60192 Then
                    ' As in phase 420, And binds tighter than Or. Type 1, or type 2 below hardware
                    ' version 10, stops after the block at 60160; type 3, or type 2 at version 10
                    ' or more, also writes 60416 to 60575.
                    If iTipPribora = 1 Or iTipPribora = 2 And iVerHard < 10 Then
                        iFaza = 550
                        iPage = 61440
                        iKolFF = 0
                    ElseIf iTipPribora = 3 Or iTipPribora = 2 And iVerHard >= 10 Then
                        iPage = 60416
                    End If

                ElseIf iPage = 60576 Then
                    iFaza = 550
                    iPage = 61440
                    iKolFF = 0
                Else
                    sWriteFlash(iPage, 32)
                End If

            Case 550
                If iKontrolAdresa = iPage Then
                    iPage += 32
                End If
                ' Writes up to 128 blocks, 61440 to 65535 ((65536 − 61440) / 32), or fewer once
                ' iKolFF reaches 32.
                If iPage = 65536 Or iKolFF = 32 Then
                    iFaza = 560
                    If tsmRus.Checked = True Then tsslbLoadInd.Text = "Запись данных завершена"
                    If tsmEng.Checked = True Then tsslbLoadInd.Text = "Data recording is finished"
                Else
                    sWriteFlash(iPage, 32)
                End If

            Case 560
                ' Same ending as phase 160: the device is reset and the search starts again.
                iPage = 100000
                iKontrolAdresa = 0
                iFaza = 10
                sResetDOUT()

            Case 600
                ' After access is granted, the counter erase is sent once here. Phase 610 then
                ' waits for the marker to reach 100, which is set as the new iPage, and sends the
                ' erase again on every tick until it does.
                Timer1.Interval = 150
                If iKontrolAdresa > iPage Then
                    If tsmRus.Checked = True Then tsslbLoadInd.Text = "В доступе отказано!"
                    If tsmEng.Checked = True Then tsslbLoadInd.Text = "Access denied!"

                    iFaza = 59
                    Exit Sub
                End If

                If iKontrolAdresa = iPage Then
                    iFaza = 610
                    sEraseCounters()
                    iKontrolAdresa = 0
                    iPage = 100
                Else
                    sDostupDOUT(5)
                End If
            Case 610
                ' A marker above 100 is a denial; exactly 100 finishes and restarts the search
                ' with the 100000 marker.
                If iKontrolAdresa > iPage Then
                    If tsmRus.Checked = True Then tsslbLoadInd.Text = "В доступе отказано!"
                    If tsmEng.Checked = True Then tsslbLoadInd.Text = "Access denied!"

                    iFaza = 59
                    Exit Sub
                End If

                If iKontrolAdresa = iPage Then
                    iFaza = 10
                    iPage = 100000
                    iKontrolAdresa = 0
                Else
                    sEraseCounters()
                End If

        End Select
    End Sub

End Class
