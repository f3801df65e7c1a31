' Timer1 drives a state machine held in iFaza, doing one step of a device exchange on each tick.
' The steps read the configuration and calibration tables from the device's flash in 32-byte
' blocks, erase and rewrite that flash, send a firmware file record by record over SerialPort1,
' and erase the configuration. Most steps repeat their request until iKontrolAdresa equals iPage,
' then move iPage on, so iPage, iKontrolAdresa, iKolTab and iKolFF are shared by every phase. The
' status texts follow the language menu items tsmRus and tsmEng, and each phase ends by setting
' the next value of iFaza.
Imports System.Math
Imports Steema.TeeChart.Styles
Imports Steema.TeeChart
Imports System.Drawing.Printing

Partial Public Class BriraVel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs on every Timer1 tick. The Select below does at most one request per tick, so the timer
    ''' interval sets the pace of the exchange, and the phases change that interval to suit each
    ''' stage.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Select Case iFaza
            Case 10 'запрос Кофигурации датчика через DOUT
                ' The configuration request is repeated on every tick until iKontrolAdresa matches
                ' iPage. Only then does reading start, at a faster 100 ms interval.
                If iKontrolAdresa = iPage Then
                    Timer1.Interval = 100
                    iFaza = 20
                    iPage = &H800 'реальная страница 0
                    If tsmRus.Checked = True Then
                        tsslbLoadInd.Text = "Загрузка конфигурации"
                    End If
                    If tsmEng.Checked = True Then
                        tsslbLoadInd.Text = "Load Configuration"
                    End If
                Else
                    sZaprosKonfDOUT()
                    If tsmRus.Checked = True Then
                        tsslbLoadInd.Text = "Поиск устройства"
                    End If
                    If tsmEng.Checked = True Then
                        tsslbLoadInd.Text = "Device Search"
                    End If
                End If
            ' Reads in 32-byte steps up to address &H20, then joins the page 0 read at &H800.
            ' Nothing in this handler enters phase 15.
            Case 15 'чтение  конфигурации перед стиранием памяти
                If iKontrolAdresa = iPage Then
                    iPage += 32
                End If
                If iPage = &H20 Then
                    iFaza = 20
                    iPage = &H800
                Else
                    sReadFlash(iPage, 32)
                End If
            ' Page 0 spans &H800 to &H880, so it takes four 32-byte reads: &H800, &H820, &H840 and
            ' &H860. A block is asked for again on each tick until iKontrolAdresa confirms it.
            Case 20 'чтение 0-ой страницы
                If iKontrolAdresa = iPage Then
                    iPage += 32
                End If
                If iPage = &H880 Then
                    iFaza = 30
                    iPage = &H900
                Else
                    sReadFlash(iPage, 32)
                End If
            ' Page 1 is a single 32-byte block at &H900, so reaching &H920 ends it. iKolTab and
            ' iKolFF are cleared here because the table phase relies on both starting at zero.
            Case 30 'чтение 1-ой страницы
                If iKontrolAdresa = iPage Then
                    iPage += 32
                End If
                If iPage = &H920 Then
                    iFaza = 50
                    iKolTab = 0
                    iKolFF = 0
                    iPage = &H1000
                Else
                    sReadFlash(iPage, 32)
                End If
            ' Table n is read from 4096 + 2048*n toward 6144 + 2048*n, which is 64 blocks of 32
            ' bytes. Each tick re-declares u32MaxiTab, so it is worked out again from the firmware
            ' version and device type every time.
            Case 50 'чтение таблиц от 0 до 12 страниц со 2 по 14
                Dim u32MaxiTab As UInt32
                If iKontrolAdresa = iPage Then
                    iPage += 32
                End If
                ' Firmware version 0 gets a single table, whatever the device type. Otherwise type
                ' 7 gives 3 tables, type 8 gives 6 and type 9 gives 12.
                If iVerFirmWare = 0 Then
                    u32MaxiTab = 1
                Else
                    If iTipPribora = 7 Then 'MX601
                        u32MaxiTab = 3

                    ElseIf iTipPribora = 8 Then 'MX607 
                        u32MaxiTab = 6
                    ElseIf iTipPribora = 9 Then 'MX610
                        u32MaxiTab = 12
                    End If
                End If
                ' A table ends when iPage reaches the end of its 2048-byte region, or early once
                ' iKolFF reaches 32. For example, with iKolTab = 1 the region runs from &H1800 to
                ' &H2000.
                If iPage = 6144 + iKolTab * 2048 Or iKolFF = 32 Then          '16 страниц 2 по 10 или 12 страниц 2 по 14
                    iKolTab += 1
                    iKolFF = 0
                    ' The loop stops once iKolTab reaches u32MaxiTab. For a type 8 device that
                    ' means after tables 0 to 5, and then the whole of bufferFlash is parsed at
                    ' once.
                    If iKolTab = u32MaxiTab Then
                        iFaza = 55
                        If tsmRus.Checked = True Then
                            tsslbLoadInd.Text = "Загрузка завершена"
                        End If
                        If tsmEng.Checked = True Then
                            tsslbLoadInd.Text = "Loading Data is finished"
                        End If
                        Try
                            ' An exception from parsing shows that the data is not loaded; phase
                            ' 55 follows whatever sRazborFlash makes of the buffer.
                            sRazborFlash(bufferFlash)
                        Catch ex As Exception
                            If tsmRus.Checked = True Then tsslbLoadInd.Text = "Ошибка! Данные не загружены!"
                            If tsmEng.Checked = True Then tsslbLoadInd.Text = "Error! Data is not loaded!"
                        End Try
                    Else
                        ' Jumps to the start of the next table's region. For example, iKolTab = 2
                        ' gives 4096 + 4096 = &H2000.
                        iPage = 4096 + iKolTab * 2048
                    End If
                Else
                    sReadFlash(iPage, 32)
                End If
            ' Asks for access once and moves on to phase 60 straight away, without waiting for a
            ' confirmation.
            Case 55 'проверка доступа перед запросом Расширенной кофигурации 
                sDostupDOUT(5)
                iFaza = 60
            ' Phase 60 stays active and sends one request per 200 ms tick. Firmware above 0 with
            ' protocol above 1 gets the extended configuration request; any other pair gets the
            ' measurement request.
            Case 60 'запрос Кофигурации расширенной 
                Timer1.Interval = 200
                If iVerFirmWare > 0 And iVerProtokol > 1 Then
                    sZaprosRasshir()
                Else
                    sZaprosIzmer()
                End If

            ' Gate before erasing. A value of iKontrolAdresa above iPage counts as a refusal and
            ' drops back to polling in phase 60. An equal value grants access, and anything lower
            ' repeats the access request on the next tick.
            Case 100 'проверка доступа перед стеранием памяти 
                Timer1.Interval = 100
                If iKontrolAdresa > iPage Then
                    If tsmRus.Checked = True Then
                        tsslbLoadInd.Text = "В доступе отказано!"
                    End If
                    If tsmEng.Checked = True Then
                        tsslbLoadInd.Text = "Access denied!"
                    End If
                    iFaza = 60 'сбросить запросы
                    Exit Sub
                End If
                If iKontrolAdresa = iPage Then
                    iFaza = 110
                    iPage = &H800 'реальная страница 0
                    iKolTab = 0
                    If tsmRus.Checked = True Then
                        tsslbLoadInd.Text = "Стирание памяти"
                    End If
                    If tsmEng.Checked = True Then
                        tsslbLoadInd.Text = "Memory Erasing"
                    End If
                Else
                    sDostupDOUT(5)
                    If tsmRus.Checked = True Then
                        tsslbLoadInd.Text = "Запрос доступа"
                    End If
                    If tsmEng.Checked = True Then
                        tsslbLoadInd.Text = "Request of access"
                    End If
                End If
            ' Erasing steps by &H800 per confirmed page, from &H800 up to 4096 + 2048*u32MaxiTab.
            ' For type 8 that ends at 16384, after seven erases from &H800 to &H3800: the
            ' configuration page plus six tables.
            Case 110 'стирание памяти стираем конфигурацию 0 и таблицы 1...12\14
                Dim u32MaxiTab As UInt32
                ' iPage only moves on once iKontrolAdresa confirms the current erase. Until then
                ' sEraseFlash is called again for the same page.
                If iKontrolAdresa = iPage Then
                    iPage += &H800
                End If
                If iVerFirmWare = 0 Then
                    u32MaxiTab = 1
                Else
                    If iTipPribora = 7 Then 'MX601
                        u32MaxiTab = 3
                    ElseIf iTipPribora = 8 Then 'MX607
                        u32MaxiTab = 6
                    ElseIf iTipPribora = 9 Then 'MX610
                        u32MaxiTab = 12
                    End If
                End If
                ' When the last page is erased, writing begins at &H800 in the same order as
                ' reading: page 0, then page 1, then the tables.
                If iPage = 4096 + 2048 * u32MaxiTab Then
                    iFaza = 120
                    iPage = &H800 'реальная страница 0
                    If tsmRus.Checked = True Then
                        tsslbLoadInd.Text = "Запись данных"
                    End If
                    If tsmEng.Checked = True Then
                        tsslbLoadInd.Text = "Data recording"
                    End If
                Else
                    sEraseFlash(iPage)
                End If
            ' Writes 32-byte blocks from the current iPage. When it reaches &H40 it skips ahead to
            ' &H100, and at &H120 it joins the page 0 write at &H800. Nothing in this handler sets
            ' phase 115.
            Case 115
                If iKontrolAdresa = iPage Then
                    iPage += 32
                End If
                If iPage = &H40 Then
                    iPage = &H100
                End If
                If iPage = &H120 Then
                    iFaza = 120
                    iPage = &H800
                Else
                    sWriteFlash(iPage, 32)
                End If
            ' Writes page 0 in four confirmed 32-byte blocks, &H800 to &H87F, the same range that
            ' phase 20 reads.
            Case 120 'запись 0-ой страницы
                If iKontrolAdresa = iPage Then
                    iPage += 32
                End If
                If iPage = &H880 Then
                    iFaza = 130
                    iPage = &H900
                Else
                    sWriteFlash(iPage, 32)
                End If
            ' Writes the single 32-byte block of page 1, then resets the table counters and starts
            ' table 0 at &H1000.
            Case 130 'запись 1-ой страницы
                If iKontrolAdresa = iPage Then
                    iPage += 32
                End If
                If iPage = &H920 Then
                    iFaza = 150
                    iPage = &H1000
                    iKolFF = 0
                    iKolTab = 0
                Else
                    sWriteFlash(iPage, 32)
                End If
            ' Mirrors the phase 50 read: same table count per device type, same 2048-byte regions,
            ' and the same early end when iKolFF reaches 32, but each block is written with
            ' sWriteFlash.
            Case 150 'запись таблиц от 0 до 14 страниц со 2 по 16
                Dim u32MaxiTab As UInt32
                If iKontrolAdresa = iPage Then 'ждем считывания предыдущего пакета перед отправкой следующего
                    iPage += 32
                End If
                If iVerFirmWare = 0 Then
                    u32MaxiTab = 1
                Else
                    If iTipPribora = 7 Then 'MX601
                        u32MaxiTab = 3
                    ElseIf iTipPribora = 8 Then 'MX607
                        u32MaxiTab = 6
                    ElseIf iTipPribora = 9 Then 'MX610
                        u32MaxiTab = 12
                    End If
                End If
                If iPage = 6144 + iKolTab * 2048 Or iKolFF = 32 Then  '16 страниц 2 по 10 или 12 страниц 2 по 14
                    iKolTab += 1
                    iKolFF = 0
                    If iKolTab = u32MaxiTab Then
                        iFaza = 160
                        If tsmRus.Checked = True Then
                            tsslbLoadInd.Text = "Запись данных завершена"
                        End If
                        If tsmEng.Checked = True Then
                            tsslbLoadInd.Text = "Data recording is finished"
                        End If

                    Else
                        iPage = 4096 + iKolTab * 2048
                    End If
                Else
                    sWriteFlash(iPage, 32)
                End If
            ' After writing, the device is reset and reading starts again from phase 10, so the
            ' new contents are read back.
            Case 160
                ' Sets iPage to 100000 and iKontrolAdresa to 0, so phase 10 keeps sending
                ' configuration requests until iKontrolAdresa equals iPage.
                iPage = 100000
                iKontrolAdresa = 0
                iFaza = 10
                sResetDOUT() 'DOUT устройства
            ' Starts the firmware update. Timer2 is stopped and the interval is cut to 50 ms for
            ' the handshake, and both are restored when the update ends in any way.
            Case 200 ' очистка буфера приема для прошивки PIC
                SerialPort1.DiscardInBuffer()
                Timer1.Interval = 50
                Timer2.Enabled = False
                sResetDOUT() 'При прошивки Reset DOUT устройства
                iFaza = 210
                tbInfo.Text = tbInfo.Text + "-сброс датчика" + vbNewLine
            ' Sends the single byte &H5A. In phase 220 the reply that ends in &HA6 carries the
            ' device type, hardware version and loader version.
            Case 210 ' отправка 90 запроса
                SerialPort1.DiscardInBuffer()
                bufferTX(0) = &H5A
                SerialPort1.Write(bufferTX, 0, 1)
                iFaza = 220
                tbInfo.Text = tbInfo.Text + "-посылка запроса H5a" + vbNewLine
            ' Phase 220 handles the whole firmware transfer. Each tick either counts a timeout,
            ' finishes, gathers reply bytes, or acts on the last byte of a complete reply.
            Case 220 ' начало программирования флеш-памяти переход на этап прошивки
                ' A tick with no incoming bytes counts as a timeout tick.
                If SerialPort1.BytesToRead = 0 Then 'проверка на таймаут
                    ' Before any record is sent, iIndexTRX is still 0, and every empty tick sends
                    ' &H5A again. Because iError is set to 0 here and then raised to 1, the
                    ' 300-tick limit only applies after transfer has begun.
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
                    ' After more than 300 consecutive empty ticks with records in flight, the
                    ' update is abandoned. All transfer counters are reset, the file buffer is
                    ' emptied, and the state returns to phase 10 with Timer2 running.
                    If iError > 300 Then
                        tbInfo.Text = tbInfo.Text + "-iError > 300" + vbNewLine
                        iPage = 100000
                        iKontrolAdresa = 0
                        iFaza = 10
                        ProgressBar1.Value = 0
                        btnUpdate.Enabled = True
                        iIndexTRXOld = 0
                        iIndexTRX = 0
                        iKolBaitRX = 0
                        iError = 0
                        Timer1.Interval = 100
                        Timer2.Enabled = True
                        Array.Resize(buffFileCOD, 0)
                        If tsmRus.Checked = True Then
                            rtbTemp.Text = rtbTemp.Text + "Загрузка данных не закончена! Повторите операцию обновления ПО!" + vbNewLine
                        End If
                        If tsmEng.Checked = True Then
                            rtbTemp.Text = rtbTemp.Text + "Loading of the Data is not finished! Repeat updating Operation!" + vbNewLine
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
                    Exit Sub
                End If
                ' The firmware file is a chain of records, each starting with a length byte. A
                ' length of 0 marks the end. The end record is itself sent first, and success is
                ' declared on the next tick that finds received bytes, without reading them.
                If buffFileCOD(iIndexTRXOld) = 0 Then 'проверка на конец файла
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
                    Timer1.Interval = 100
                    Timer2.Enabled = True
                    If tsmRus.Checked = True Then
                        rtbTemp.Text = rtbTemp.Text + "Обновление прошло успешно." + vbNewLine
                    End If
                    If tsmEng.Checked = True Then
                        rtbTemp.Text = rtbTemp.Text + "Updating has passed successfully." + vbNewLine
                    End If

                    rtbTemp.Select(rtbTemp.Text.Length, 0)
                    rtbTemp.ScrollToCaret()
                    Exit Sub
                End If
                ' bufferRX(0) counts the bytes received so far, and the bytes themselves are
                ' stored from index 1. So bufferRX(bufferRX(0)) is the latest byte. A reply is
                ' only judged once iKolBaitRX bytes have arrived. Bytes that matched no reply
                ' are dropped before the count, a byte, could pass 255.
                If bufferRX(0) > 255 - 32 Then bufferRX(0) = 0
                bufferRX(0) += SerialPort1.Read(bufferRX, bufferRX(0) + 1, 32)
                ' Waits until at least iKolBaitRX bytes have been gathered, so a reply split over
                ' several ticks is only judged when it is complete.
                If iKolBaitRX > bufferRX(0) Then
                    Exit Sub
                End If
                ' The last byte received picks the reply kind: &HA6 is the device description,
                ' &H3A accepts a record, and &H65 asks for the last record again. Any other last
                ' byte leaves the gathered bytes in place for the next tick.
                If bufferRX(bufferRX(0)) = &HA6 Then
                    If tsmRus.Checked = True Then
                        rtbTemp.Text = rtbTemp.Text & "Тип устройства: " & bufferRX(bufferRX(0) - 3) & vbNewLine
                        rtbTemp.Text = rtbTemp.Text & "Версия аппаратной части: " & bufferRX(bufferRX(0) - 2) & vbNewLine
                        rtbTemp.Text = rtbTemp.Text & "Версия загрузчика в устройстве: " & bufferRX(bufferRX(0) - 1) & vbNewLine
                        rtbTemp.Text = rtbTemp.Text & "Прошивка для типа устройства: " & buffFileCOD(buffFileCOD.Length - 4) & vbNewLine
                        rtbTemp.Text = rtbTemp.Text & "Прошивка для версии загрузчика: " & buffFileCOD(buffFileCOD.Length - 3) & vbNewLine
                        ' The last four bytes of the firmware file describe it: device type,
                        ' loader version, firmware version and hardware version. The version byte
                        ' is shown as (v + 10) / 10, so a byte of 5 prints as 1.5.
                        rtbTemp.Text = rtbTemp.Text & "Версия загружаемой прошивки: " & Format((buffFileCOD(buffFileCOD.Length - 2) + 10) / 10, "0.0") & vbNewLine
                        rtbTemp.Text = rtbTemp.Text & "Прошивка для версии аппаратной части: " & buffFileCOD(buffFileCOD.Length - 1) & vbNewLine
                    End If
                    If tsmEng.Checked = True Then
                        rtbTemp.Text = rtbTemp.Text & "Device Type: " & bufferRX(bufferRX(0) - 3) & vbNewLine
                        rtbTemp.Text = rtbTemp.Text & "Hardware version: " & bufferRX(bufferRX(0) - 2) & vbNewLine
                        rtbTemp.Text = rtbTemp.Text & "Loader version in the Device: " & bufferRX(bufferRX(0) - 1) & vbNewLine
                        rtbTemp.Text = rtbTemp.Text & "Firmware for the Device Type: " & buffFileCOD(buffFileCOD.Length - 4) & vbNewLine
                        rtbTemp.Text = rtbTemp.Text & "Firmware for the Loader version: " & buffFileCOD(buffFileCOD.Length - 3) & vbNewLine
                        rtbTemp.Text = rtbTemp.Text & "Firmware version: " & Format((buffFileCOD(buffFileCOD.Length - 2) + 10) / 10, "0.0") & vbNewLine
                        rtbTemp.Text = rtbTemp.Text & "Firmware for the Hardware version: " & buffFileCOD(buffFileCOD.Length - 1) & vbNewLine
                    End If

                    rtbTemp.Select(rtbTemp.Text.Length, 0)
                    rtbTemp.ScrollToCaret()
                    ' Flashing goes ahead only when both the loader version and the hardware
                    ' version match the file's trailer. The device type is shown but not compared.
                    If bufferRX(bufferRX(0) - 1) <> buffFileCOD(buffFileCOD.Length - 3) Or bufferRX(bufferRX(0) - 2) <> buffFileCOD(buffFileCOD.Length - 1) Then
                        iPage = 100000
                        iKontrolAdresa = 0
                        iFaza = 10
                        ProgressBar1.Value = 0
                        btnUpdate.Enabled = True
                        iIndexTRXOld = 0
                        iIndexTRX = 0
                        iKolBaitRX = 0
                        iError = 0
                        Timer1.Interval = 100
                        Timer2.Enabled = True
                        ' When the device's loader version is 3, one extra byte is sent before the
                        ' refusal message. With any other loader version, the user is only told to
                        ' disconnect the device.
                        If bufferRX(bufferRX(0) - 1) = 3 Then 'проверим совместимость загрузчика.
                            Array.Resize(buffFileCOD, 0)
                            Array.Clear(bufferRX, 0, 128)
                            SerialPort1.DiscardInBuffer()
                            bufferTX(0) = 56

                            SerialPort1.Write(bufferTX, 0, 1)
                            bufferRX(0) = 0
                            If tsmRus.Checked = True Then
                                rtbTemp.Text = rtbTemp.Text + "Обновление не предназначено для данного оборудования!" + vbNewLine
                            End If
                            If tsmEng.Checked = True Then
                                rtbTemp.Text = rtbTemp.Text + "Update is not intended for this equipment!" + vbNewLine
                            End If
                            rtbTemp.Select(rtbTemp.Text.Length, 0)
                            rtbTemp.ScrollToCaret()
                            If tsmRus.Checked = True Then
                                MessageBox.Show("Ошибка! Обновление не предназначено для данного оборудования!", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            End If
                            If tsmEng.Checked = True Then
                                MessageBox.Show("Error! Update is not intended for this equipment!", "Attention!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            End If
                        Else
                            Array.Resize(buffFileCOD, 0)
                            If tsmRus.Checked = True Then
                                rtbTemp.Text = rtbTemp.Text + "Обновление не предназначено для данного оборудования! Отключите прибор!" + vbNewLine
                            End If
                            If tsmEng.Checked = True Then
                                rtbTemp.Text = rtbTemp.Text + "Update is not intended for this equipment! Disconnect the Device!" + vbNewLine
                            End If
                            rtbTemp.Select(rtbTemp.Text.Length, 0)
                            rtbTemp.ScrollToCaret()
                            If tsmRus.Checked = True Then
                                MessageBox.Show("Ошибка! Обновление не предназначено для данного оборудования! Отключите прибор!", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            End If
                            If tsmEng.Checked = True Then
                                MessageBox.Show("Error! Update is not intended for this equipment! Disconnect the Device!", "Attention!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                            End If
                        End If
                        Exit Sub
                    End If
                    ' From here on, each reply is judged once a single byte has arrived. The
                    ' 4-byte command starts the flash clearing.
                    Array.Clear(bufferRX, 0, 128)
                    SerialPort1.DiscardInBuffer()
                    iKolBaitRX = 1
                    ' The fourth byte picks whether the device also clears its checksum: &H37
                    ' clears it and &H36 leaves it.
                    If cbResetKonfig.Checked = True Then
                        bufferTX(0) = &H67
                        bufferTX(1) = &H5A
                        bufferTX(2) = &HF2
                        bufferTX(3) = &H37 'очистить контрольную сумму  
                    Else
                        bufferTX(0) = &H67
                        bufferTX(1) = &H5A
                        bufferTX(2) = &HF2
                        bufferTX(3) = &H36 'не очищаем контрольную сумму  
                    End If

                    SerialPort1.Write(bufferTX, 0, 4)
                    bufferRX(0) = 0
                    iError = 0

                    ' The 5 s interval gives the device time to clear flash before its first
                    ' acknowledgement. During that wait iIndexTRX is still 0, so an empty tick
                    ' re-sends &H5A.
                    Timer1.Interval = 5000
                    ProgressBar1.Maximum = buffFileCOD.Length
                    If tsmRus.Checked = True Then
                        rtbTemp.Text = rtbTemp.Text + "Внимание идет очистка Flash!" + vbNewLine
                    End If
                    If tsmEng.Checked = True Then
                        rtbTemp.Text = rtbTemp.Text + "Warning! Flash is cleaning!" + vbNewLine
                    End If

                    rtbTemp.Select(rtbTemp.Text.Length, 0)
                    rtbTemp.ScrollToCaret()
                    ' Both indexes start at the first record. The first &H3A reply therefore sends
                    ' record 0, and the progress bar counts bytes of buffFileCOD up to its full
                    ' length.
                    iIndexTRXOld = 0
                    iIndexTRX = 0

                ElseIf bufferRX(bufferRX(0)) = &H3A Then
                    ' An acknowledgement whose two bytes before &H3A are &H36 and &H63 is the
                    ' answer to the clearing command. It only adds the loading message to the log.
                    If bufferRX(bufferRX(0) - 1) = &H63 And bufferRX(bufferRX(0) - 2) = &H36 Then
                        If tsmRus.Checked = True Then
                            rtbTemp.Text = rtbTemp.Text + "Внимание идет загрузка данных!" + vbNewLine
                        End If
                        If tsmEng.Checked = True Then
                            rtbTemp.Text = rtbTemp.Text + "Warning! Data is loading!" + vbNewLine
                        End If

                        rtbTemp.Select(rtbTemp.Text.Length, 0)
                        rtbTemp.ScrollToCaret()
                    End If
                    Array.Clear(bufferRX, 0, 128)
                    ' A record with length byte L is sent as L + 5 bytes, and its reply is
                    ' expected to hold L + 6 bytes. For example, L = 16 sends 21 bytes, waits for
                    ' 22, and moves iIndexTRX forward by 21.
                    SerialPort1.Write(buffFileCOD, iIndexTRX, buffFileCOD(iIndexTRX) + 5)
                    iKolBaitRX = buffFileCOD(iIndexTRX) + 6
                    ' iIndexTRXOld keeps the start of the record just sent, for the repeat request
                    ' and for the end-of-file check.
                    iIndexTRXOld = iIndexTRX
                    iIndexTRX += buffFileCOD(iIndexTRX) + 5
                    ' During the transfer, ticks come every 10 ms. iError is set to 0 after each
                    ' accepted record, so the timeout counts only the empty ticks since the last
                    ' reply.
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
                    Exit Sub
                End If
            ' Configuration erase takes two ticks. One tick sends the erase, and the next resets
            ' the device and restarts the configuration read.
            Case 300
                iFaza = 310
                sEraseConfig()
            ' Uses the same sentinel values as phase 160, so phase 10 keeps asking for the
            ' configuration until iKontrolAdresa equals iPage.
            Case 310
                iPage = 100000
                iKontrolAdresa = 0
                iFaza = 10
                sResetDOUT() 'DOUT устройства

        End Select

    End Sub

End Class
