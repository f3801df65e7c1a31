' Decodes one received reply frame held in bufferRXWork and applies it to the form: byte 2 selects
' the reply kind and the bytes from 3 onward are its payload. An identification reply (128) reads
' the serial number and four version bytes, picks the device model from byte 9, warns when the
' device and software versions differ, and sets up tabs, connection groups, labels, the password
' value and both timers for that model. Address replies (129, 120, 144 to 146) set iKontrolAdresa
' from iPage or from an address in the frame, and reply 144 also copies a memory chunk into
' bufferFlash at an offset that depends on the model. Counter replies (113 to 115) decode 8-byte
' little-endian totals into volume and hour labels, and reply 192 reports the tenzo sensor's
' connection, calibration flags and readings. iTipPribora is set by the identification reply and
' later chooses the flash offset, so the result of reply 144 depends on which identification reply
' came before it.
Option Explicit On

Imports System
Imports System.IO
Imports System.IO.Ports
Imports System.Math
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic

Partial Public Class TorroRa
    Inherits Form

    ''' <summary>
    ''' Runs once per received frame. Every block below tests byte 2 on its own rather than through
    ''' ElseIf, but the codes all differ, so at most one block acts on a frame and a code that
    ''' matches none changes nothing.
    ''' </summary>
    Public Sub sPriemSoobsheniy()
        ' Reused as the copy loop counter in reply 144 and as the signed 16-bit load or voltage
        ' value in reply 192.
        Dim i As Short
        ' Scratch buffer for BitConverter in reply 192. A new one is made on each call and index 3
        ' is never written, so it stays zero and a three-byte ADC code decodes as an unsigned
        ' 24-bit value.
        Dim dInt32InBuf As Byte() = New Byte(3) {}
        ' Holds the 24-bit serial number in reply 128 and the ADC code in reply 192.
        Dim ui32 As UInt32
        ' Decimal holds 8-byte counters up to 2^64 - 1 exactly, which Int64 cannot do; it also
        ' carries the 16-bit addresses in replies 144 to 146.
        Dim d As Decimal
        ' Running total for replies 113 and 114, built only from the counters after the first one.
        Dim d1 As Decimal

        ' Identification reply: byte 9 holds the model code, bytes 6 to 8 the serial number, and
        ' bytes 10 to 13 the hardware, protocol, firmware and configuration versions.
        If (bufferRXWork(2) = 128) Then
            ' Builds the serial number from three bytes, most significant first starting at byte
            ' 8: byte 6 = 0x39, byte 7 = 0x30 and byte 8 = 0x00 give 0x003039 = 12345.
            ui32 = bufferRXWork(8)
            ui32 = ui32 << 8
            ui32 = ui32 + bufferRXWork(7)
            ui32 = ui32 << 8
            ui32 = ui32 + bufferRXWork(6)
            ' Kept on the form and reused by each model branch for the serial text box and label.
            u32SerNom = ui32
            ' Version bytes are stored raw, and every display below shows them as (v + 10) / 10,
            ' so a byte of 5 reads as 1.5.
            iVerHard = bufferRXWork(10)
            iVerProtokol = bufferRXWork(11)
            iVerFirmWare = bufferRXWork(12)
            iVerConfig = bufferRXWork(13)

            ' Both timers are stopped before any modal warning can appear. Each recognised model
            ' branch restarts them at its end, while the unsupported-model branch leaves them
            ' stopped.
            Timer1.Stop()
            Timer2.Stop()
            '-----------------------------------------------------------------
            '-----------------------------------------------------------------
            If (bufferRXWork(9) = 5) Then                   'TELVETIA Display F1
                ' Model code 5. Each model branch follows the same pattern: background image,
                ' configuration and protocol checks against the versions this software supports
                ' for that model, type and serial labels, then which connection groups and tabs
                ' are available.
                TabPage2.BackgroundImage = Global.TorroRa.My.Resources.Resources.f1
                ' A device configuration newer than the supported one asks the user for newer
                ' software, an older one asks for a firmware update, and equal versions show
                ' nothing. A message appears only in the language whose menu item is checked.
                If (iVerConfig > iVerConfig_F1) Then
                    If (tsmRus.Checked = True) Then MessageBox.Show("Используйте новую версию конфигурационно ПО! Версия конфигурации данного ПО (" & Format((iVerConfig_F1 + 10) / 10, "0.0") & ") ниже версии конфигурации устройства (" & Format((iVerConfig + 10) / 10, "0.0") & "). Некоторые функции могут отсутствовать или работать неправильно!", "Предупреждение!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    If (tsmEng.Checked = True) Then MessageBox.Show("Use the new version of configuration software! The configuration version (" & Format((iVerConfig_F1 + 10) / 10, "0.0") & ") of this software is lower than the device configuration version (" & Format((iVerConfig + 10) / 10, "0.0") & "). Some features may be missing or malfunctioning!", "Warning!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf (iVerConfig < iVerConfig_F1) Then
                    If (tsmRus.Checked = True) Then MessageBox.Show("Обновите управляющую программу устройства! Версия конфигурации устройства (" & Format((iVerConfig + 10) / 10, "0.0") & ") ниже поддерживаемой версии конфигурации ПО (" & Format((iVerConfig_F1 + 10) / 10, "0.0") & "). Зайдите во вкладку ""Обновление УП"", установите  флаг ""Сбросить настройки при обновлении"" нажмите ""Обновление встроенной УП"" и выберете файл прошивки в формате *.cod. Дождитесь окончания операции", "Предупреждение!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    If (tsmEng.Checked = True) Then MessageBox.Show("Update the device management program! The device configuration version (" & Format((iVerConfig + 10) / 10, "0.0") & ") is lower than the supported software configuration version (" & Format((iVerConfig_F1 + 10) / 10, "0.0") & "). Go to the tab ""Update UP"", set the flag ""Reset settings when updating"" click ""Update embedded firmware"" and select the firmware file in *.cod format. Wait for the operation to finish", "Warning!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                '-------------------------------------------------------------------------------
                If (iVerProtokol > iVerProtokol_F1) Then
                    ' The protocol byte is checked the same way and separately, so one device can
                    ' raise both a configuration and a protocol warning, one dialog after the
                    ' other.
                    If (tsmRus.Checked = True) Then MessageBox.Show("Используйте новую версию конфигурационно ПО! Версия протокола данного ПО (" & Format((iVerProtokol_F1 + 10) / 10, "0.0") & ") ниже версии протокола устройства (" & Format((iVerProtokol + 10) / 10, "0.0") & "). Некоторые функции могут отсутствовать или работать неправильно!", "Предупреждение!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    If (tsmEng.Checked = True) Then MessageBox.Show("Use the new version of configuration software! The protocol version (" & Format((iVerProtokol_F1 + 10) / 10, "0.0") & ") of this software is lower than the device protocol version (" & Format((iVerProtokol + 10) / 10, "0.0") & "). Some features may be missing or malfunctioning!", "Warning!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf (iVerProtokol < iVerProtokol_F1) Then
                    If (tsmRus.Checked = True) Then MessageBox.Show("Обновите управляющую программу устройства! Версия протокола устройства (" & Format((iVerProtokol + 10) / 10, "0.0") & ") ниже поддерживаемой версии протокола ПО (" & Format((iVerProtokol_F1 + 10) / 10, "0.0") & "). Зайдите во вкладку ""Обновление УП"", установите  флаг ""Сбросить настройки при обновлении"" нажмите ""Обновление встроенной УП"" и выберете файл прошивки в формате *.cod. Дождитесь окончания операции", "Предупреждение!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    If (tsmEng.Checked = True) Then MessageBox.Show("Update the device management program! The device protocol version (" & Format((iVerProtokol + 10) / 10, "0.0") & ") is lower than the supported software protocol version (" & Format((iVerProtokol_F1 + 10) / 10, "0.0") & "). Go to the tab ""Update UP"", set the flag ""Reset settings when updating"" click ""Update embedded firmware"" and select the firmware file in *.cod format. Wait for the operation to finish", "Warning!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                '------------------------------------------------------------------------------------------------
                cbTipPribora.Text = "F1"
                ' iTipPribora 1 marks this model. The version labels, the password value and the
                ' flash offset for reply 144 are chosen from it later.
                iTipPribora = 1
                ' Format$ pads to six digits, so 12345 becomes 012345.
                tbSerNom.Text = Format$(u32SerNom, "000000")
                If (tsmRus.Checked = True) Then
                    lbTipPrib.Text = "Тип прибора: TELVETIA Display F1"
                    ' The shown serial puts a model prefix in front of the padded number, so 12345
                    ' on this model displays as 50012345.
                    lbSerNomer.Text = "Серийный номер: 50" & Format$(u32SerNom, "000000")
                End If
                If (tsmEng.Checked = True) Then
                    lbTipPrib.Text = "Sensor Type: TELVETIA Display F1"
                    lbSerNomer.Text = "Serial Numder: 50" & Format$(u32SerNom, "000000")
                End If
                ' This model shows only the K-line group and disables tabs 5 and 8.
                gbKline.Visible = True
                gbRS485_1.Visible = False
                gbRS485_2_CAN.Visible = False
                gbRS232.Visible = False
                TabPage5.Enabled = False
                TabPage8.Enabled = False

                Timer1.Start()
                Timer2.Start()
                '-----------------------------------------------------------------
                '-----------------------------------------------------------------
            ElseIf (bufferRXWork(9) = 15) Then              'TELVETIA Display RS H1.0
                ' Model code 15. It shares the rs background, the 53 prefix and iTipPribora 2 with
                ' model code 26; later code tells the two apart only by whether iVerHard is below
                ' 10.
                TabPage2.BackgroundImage = Global.TorroRa.My.Resources.Resources.rs
                ' Same comparison as for F1, but against the versions supported for RS H1.0.
                If (iVerConfig > iVerConfig_RS_H10) Then
                    If (tsmRus.Checked = True) Then MessageBox.Show("Используйте новую версию конфигурационно ПО! Версия конфигурации данного ПО (" & Format((iVerConfig_RS_H10 + 10) / 10, "0.0") & ") ниже версии конфигурации устройства (" & Format((iVerConfig + 10) / 10, "0.0") & "). Некоторые функции могут отсутствовать или работать неправильно!", "Предупреждение!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    If (tsmEng.Checked = True) Then MessageBox.Show("Use the new version of configuration software! The configuration version (" & Format((iVerConfig_RS_H10 + 10) / 10, "0.0") & ") of this software is lower than the device configuration version (" & Format((iVerConfig + 10) / 10, "0.0") & "). Some features may be missing or malfunctioning!", "Warning!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf (iVerConfig < iVerConfig_RS_H10) Then
                    If (tsmRus.Checked = True) Then MessageBox.Show("Обновите управляющую программу устройства! Версия конфигурации устройства (" & Format((iVerConfig + 10) / 10, "0.0") & ") ниже поддерживаемой версии конфигурации ПО (" & Format((iVerConfig_RS_H10 + 10) / 10, "0.0") & "). Зайдите во вкладку ""Обновление УП"", установите  флаг ""Сбросить настройки при обновлении"" нажмите ""Обновление встроенной УП"" и выберете файл прошивки в формате *.cod. Дождитесь окончания операции", "Предупреждение!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    If (tsmEng.Checked = True) Then MessageBox.Show("Update the device management program! The device configuration version (" & Format((iVerConfig + 10) / 10, "0.0") & ") is lower than the supported software configuration version (" & Format((iVerConfig_RS_H10 + 10) / 10, "0.0") & "). Go to the tab ""Update UP"", set the flag ""Reset settings when updating"" click ""Update embedded firmware"" and select the firmware file in *.cod format. Wait for the operation to finish", "Warning!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                '-------------------------------------------------------------------------------
                If (iVerProtokol > iVerProtokol_RS_H10) Then
                    If (tsmRus.Checked = True) Then MessageBox.Show("Используйте новую версию конфигурационно ПО! Версия протокола данного ПО (" & Format((iVerProtokol_RS_H10 + 10) / 10, "0.0") & ") ниже версии протокола устройства (" & Format((iVerProtokol + 10) / 10, "0.0") & "). Некоторые функции могут отсутствовать или работать неправильно!", "Предупреждение!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    If (tsmEng.Checked = True) Then MessageBox.Show("Use the new version of configuration software! The protocol version (" & Format((iVerProtokol_RS_H10 + 10) / 10, "0.0") & ") of this software is lower than the device protocol version (" & Format((iVerProtokol + 10) / 10, "0.0") & "). Some features may be missing or malfunctioning!", "Warning!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf (iVerProtokol < iVerProtokol_RS_H10) Then
                    If (tsmRus.Checked = True) Then MessageBox.Show("Обновите управляющую программу устройства! Версия протокола устройства (" & Format((iVerProtokol + 10) / 10, "0.0") & ") ниже поддерживаемой версии протокола ПО (" & Format((iVerProtokol_RS_H10 + 10) / 10, "0.0") & "). Зайдите во вкладку ""Обновление УП"", установите  флаг ""Сбросить настройки при обновлении"" нажмите ""Обновление встроенной УП"" и выберете файл прошивки в формате *.cod. Дождитесь окончания операции", "Предупреждение!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    If (tsmEng.Checked = True) Then MessageBox.Show("Update the device management program! The device protocol version (" & Format((iVerProtokol + 10) / 10, "0.0") & ") is lower than the supported software protocol version (" & Format((iVerProtokol_RS_H10 + 10) / 10, "0.0") & "). Go to the tab ""Update UP"", set the flag ""Reset settings when updating"" click ""Update embedded firmware"" and select the firmware file in *.cod format. Wait for the operation to finish", "Warning!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                '------------------------------------------(Таблица настр. прибора)-------------------------------------------------
                cbTipPribora.Text = "RS H1.0"
                iTipPribora = 2
                tbSerNom.Text = Format$(u32SerNom, "000000")
                If (tsmRus.Checked = True) Then
                    lbTipPrib.Text = "Тип прибора: TELVETIA Display RS"
                    lbSerNomer.Text = "Серийный номер: 53" & Format$(u32SerNom, "000000")
                End If
                If (tsmEng.Checked = True) Then
                    lbTipPrib.Text = "Sensor Type: TELVETIA Display RS"
                    lbSerNomer.Text = "Serial Numder: 53" & Format$(u32SerNom, "000000")
                End If
                ' RS H1.0 shows the K-line, first RS-485 and RS-232 groups, with tabs 5 and 8
                ' disabled.
                gbKline.Visible = True
                gbRS485_1.Visible = True
                gbRS485_2_CAN.Visible = False
                gbRS232.Visible = True
                TabPage5.Enabled = False
                TabPage8.Enabled = False
                Timer1.Start()
                Timer2.Start()
                '-----------------------------------------------------------------
                '-----------------------------------------------------------------
            ElseIf (bufferRXWork(9) = 25) Then              'TELVETIA Display CAN
                ' Model code 25 is the only one that gets iTipPribora 3.
                TabPage2.BackgroundImage = Global.TorroRa.My.Resources.Resources.can
                If (iVerConfig > iVerConfig_CAN) Then
                    If (tsmRus.Checked = True) Then MessageBox.Show("Используйте новую версию конфигурационно ПО! Версия конфигурации данного ПО (" & Format((iVerConfig_CAN + 10) / 10, "0.0") & ") ниже версии конфигурации устройства (" & Format((iVerConfig + 10) / 10, "0.0") & "). Некоторые функции могут отсутствовать или работать неправильно!", "Предупреждение!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    If (tsmEng.Checked = True) Then MessageBox.Show("Use the new version of configuration software! The configuration version (" & Format((iVerConfig_CAN + 10) / 10, "0.0") & ") of this software is lower than the device configuration version (" & Format((iVerConfig + 10) / 10, "0.0") & "). Some features may be missing or malfunctioning!", "Warning!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf (iVerConfig < iVerConfig_CAN) Then
                    If (tsmRus.Checked = True) Then MessageBox.Show("Обновите управляющую программу устройства! Версия конфигурации устройства (" & Format((iVerConfig + 10) / 10, "0.0") & ") ниже поддерживаемой версии конфигурации ПО (" & Format((iVerConfig_CAN + 10) / 10, "0.0") & "). Зайдите во вкладку ""Обновление УП"", установите  флаг ""Сбросить настройки при обновлении"" нажмите ""Обновление встроенной УП"" и выберете файл прошивки в формате *.cod. Дождитесь окончания операции", "Предупреждение!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    If (tsmEng.Checked = True) Then MessageBox.Show("Update the device management program! The device configuration version (" & Format((iVerConfig + 10) / 10, "0.0") & ") is lower than the supported software configuration version (" & Format((iVerConfig_CAN + 10) / 10, "0.0") & "). Go to the tab ""Update UP"", set the flag ""Reset settings when updating"" click ""Update embedded firmware"" and select the firmware file in *.cod format. Wait for the operation to finish", "Warning!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                '-------------------------------------------------------------------------------
                If (iVerProtokol > iVerProtokol_CAN) Then
                    If (tsmRus.Checked = True) Then MessageBox.Show("Используйте новую версию конфигурационно ПО! Версия протокола данного ПО (" & Format((iVerProtokol_CAN + 10) / 10, "0.0") & ") ниже версии протокола устройства (" & Format((iVerProtokol + 10) / 10, "0.0") & "). Некоторые функции могут отсутствовать или работать неправильно!", "Предупреждение!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    If (tsmEng.Checked = True) Then MessageBox.Show("Use the new version of configuration software! The protocol version (" & Format((iVerProtokol_CAN + 10) / 10, "0.0") & ") of this software is lower than the device protocol version (" & Format((iVerProtokol + 10) / 10, "0.0") & "). Some features may be missing or malfunctioning!", "Warning!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf (iVerProtokol < iVerProtokol_CAN) Then
                    If (tsmRus.Checked = True) Then MessageBox.Show("Обновите управляющую программу устройства! Версия протокола устройства (" & Format((iVerProtokol + 10) / 10, "0.0") & ") ниже поддерживаемой версии протокола ПО (" & Format((iVerProtokol_CAN + 10) / 10, "0.0") & "). Зайдите во вкладку ""Обновление УП"", установите  флаг ""Сбросить настройки при обновлении"" нажмите ""Обновление встроенной УП"" и выберете файл прошивки в формате *.cod. Дождитесь окончания операции", "Предупреждение!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    If (tsmEng.Checked = True) Then MessageBox.Show("Update the device management program! The device protocol version (" & Format((iVerProtokol + 10) / 10, "0.0") & ") is lower than the supported software protocol version (" & Format((iVerProtokol_CAN + 10) / 10, "0.0") & "). Go to the tab ""Update UP"", set the flag ""Reset settings when updating"" click ""Update embedded firmware"" and select the firmware file in *.cod format. Wait for the operation to finish", "Warning!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                '------------------------------------------(Таблица настр. прибора)-------------------------------------------------
                cbTipPribora.Text = "CAN"
                iTipPribora = 3
                tbSerNom.Text = Format$(u32SerNom, "000000")
                If (tsmRus.Checked = True) Then
                    lbTipPrib.Text = "Тип прибора: TELVETIA Display CAN"
                    ' This model's serial label uses the prefix 52.
                    lbSerNomer.Text = "Серийный номер: 52" & Format$(u32SerNom, "000000")
                End If
                If (tsmEng.Checked = True) Then
                    lbTipPrib.Text = "Sensor Type: TELVETIA Display CAN"
                    lbSerNomer.Text = "Serial Numder: 52" & Format$(u32SerNom, "000000")
                End If
                '------------------------------------------(Page Connection)---------------------------------
                gbKline.Visible = True
                ' This is the only model that enables tab 5; it shows every connection group
                ' except RS-232.
                gbRS485_1.Visible = True
                gbRS485_2_CAN.Visible = True
                gbRS232.Visible = False
                TabPage5.Enabled = True
                TabPage8.Enabled = True
                Timer1.Start()
                Timer2.Start()
                '-----------------------------------------------------------------
                '-----------------------------------------------------------------
            ElseIf (bufferRXWork(9) = 26) Then                     'TELVETIA Display RS H2.0
                ' Model code 26 reuses iTipPribora 2 from RS H1.0, so any later code that must
                ' treat the two differently checks iVerHard against 10.
                TabPage2.BackgroundImage = Global.TorroRa.My.Resources.Resources.rs
                If (iVerConfig > iVerConfig_RS_H20) Then
                    If (tsmRus.Checked = True) Then MessageBox.Show("Используйте новую версию конфигурационно ПО! Версия конфигурации данного ПО (" & Format((iVerConfig_RS_H20 + 10) / 10, "0.0") & ") ниже версии конфигурации устройства (" & Format((iVerConfig + 10) / 10, "0.0") & "). Некоторые функции могут отсутствовать или работать неправильно!", "Предупреждение!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    If (tsmEng.Checked = True) Then MessageBox.Show("Use the new version of configuration software! The configuration version (" & Format((iVerConfig_RS_H20 + 10) / 10, "0.0") & ") of this software is lower than the device configuration version (" & Format((iVerConfig + 10) / 10, "0.0") & "). Some features may be missing or malfunctioning!", "Warning!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf (iVerConfig < iVerConfig_RS_H20) Then
                    If (tsmRus.Checked = True) Then MessageBox.Show("Обновите управляющую программу устройства! Версия конфигурации устройства (" & Format((iVerConfig + 10) / 10, "0.0") & ") ниже поддерживаемой версии конфигурации ПО (" & Format((iVerConfig_RS_H20 + 10) / 10, "0.0") & "). Зайдите во вкладку ""Обновление УП"", установите  флаг ""Сбросить настройки при обновлении"" нажмите ""Обновление встроенной УП"" и выберете файл прошивки в формате *.cod. Дождитесь окончания операции", "Предупреждение!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    If (tsmEng.Checked = True) Then MessageBox.Show("Update the device management program! The device configuration version (" & Format((iVerConfig + 10) / 10, "0.0") & ") is lower than the supported software configuration version (" & Format((iVerConfig_RS_H20 + 10) / 10, "0.0") & "). Go to the tab ""Update UP"", set the flag ""Reset settings when updating"" click ""Update embedded firmware"" and select the firmware file in *.cod format. Wait for the operation to finish", "Warning!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                ''--------------------------------------------------------------------------------
                If (iVerProtokol > iVerProtokol_RS_H20) Then
                    If (tsmRus.Checked = True) Then MessageBox.Show("Используйте новую версию конфигурационно ПО! Версия протокола данного ПО (" & Format((iVerProtokol_RS_H20 + 10) / 10, "0.0") & ") ниже версии протокола устройства (" & Format((iVerProtokol + 10) / 10, "0.0") & "). Некоторые функции могут отсутствовать или работать неправильно!", "Предупреждение!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    If (tsmEng.Checked = True) Then MessageBox.Show("Use the new version of configuration software! The protocol version (" & Format((iVerProtokol_RS_H20 + 10) / 10, "0.0") & ") of this software is lower than the device protocol version (" & Format((iVerProtokol + 10) / 10, "0.0") & "). Some features may be missing or malfunctioning!", "Warning!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                ElseIf (iVerProtokol < iVerProtokol_RS_H20) Then
                    If (tsmRus.Checked = True) Then MessageBox.Show("Обновите управляющую программу устройства! Версия протокола устройства (" & Format((iVerProtokol + 10) / 10, "0.0") & ") ниже поддерживаемой версии протокола ПО (" & Format((iVerProtokol_RS_H20 + 10) / 10, "0.0") & "). Зайдите во вкладку ""Обновление УП"", установите  флаг ""Сбросить настройки при обновлении"" нажмите ""Обновление встроенной УП"" и выберете файл прошивки в формате *.cod. Дождитесь окончания операции", "Предупреждение!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    If (tsmEng.Checked = True) Then MessageBox.Show("Update the device management program! The device protocol version (" & Format((iVerProtokol + 10) / 10, "0.0") & ") is lower than the supported software protocol version (" & Format((iVerProtokol_RS_H20 + 10) / 10, "0.0") & "). Go to the tab ""Update UP"", set the flag ""Reset settings when updating"" click ""Update embedded firmware"" and select the firmware file in *.cod format. Wait for the operation to finish", "Warning!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                '------------------------------------------(Таблица настр. прибора)-------------------------------------------------
                cbTipPribora.Text = "RS H2.0"
                iTipPribora = 2
                tbSerNom.Text = Format$(u32SerNom, "000000")
                If (tsmRus.Checked = True) Then
                    lbTipPrib.Text = "Тип прибора: TELVETIA Display RS"
                    lbSerNomer.Text = "Серийный номер: 53" & Format$(u32SerNom, "000000")
                End If
                If (tsmEng.Checked = True) Then
                    lbTipPrib.Text = "Sensor Type: TELVETIA Display RS"
                    lbSerNomer.Text = "Serial Numder: 53" & Format$(u32SerNom, "000000")
                End If
                ' Only this model disables these two radio buttons; the other branches leave their
                ' state as it was.
                rbTenzoSensors.Enabled = False
                rbSensorsCAN.Enabled = False
                gbKline.Visible = True
                gbRS485_1.Visible = False
                gbRS485_2_CAN.Visible = True
                gbRS232.Visible = False
                TabPage5.Enabled = False
                TabPage8.Enabled = True
                Timer1.Start()
                Timer2.Start()
                '-----------------------------------------------------------------
                '-----------------------------------------------------------------
            Else                                            'прибор не с этого ПО
                ' Any other model code is rejected: an error is shown in the checked language and
                ' the form is disposed, with both timers still stopped.
                If (tsmRus.Checked = True) Then MessageBox.Show("Прибор не поддерживается данным ПО!", "Ошибка!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                If (tsmEng.Checked = True) Then MessageBox.Show("The device is not supported by this software!", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Me.Dispose()
            End If
            '-------------------------------------------------------------------------------------------------------------------------------
            '-------------------------------------------------------------------------------------------------------------------------------
            If (tsmRus.Checked = True) Then
                ' The version labels are refreshed after the model branch, and the firmware
                ' version uses one of two formulas chosen by model and hardware version.
                lbVer1.Text = "Версия конфигурации: " & Format((iVerConfig + 10) / 10, "0.0")
                ' F1, and RS with hardware below 10, show firmware as (v + 9) / 10, so a firmware
                ' byte of 5 reads 1.4; CAN, and RS with hardware 10 or above, use (v + 10) / 10
                ' and read 1.5.
                If (iTipPribora = 1 Or (iTipPribora = 2 And iVerHard < 10)) Then
                    lbVer2.Text = "Версия прошивки: " & Format((iVerFirmWare + 9) / 10, "0.0")
                ElseIf (iTipPribora = 3 Or (iTipPribora = 2 And iVerHard >= 10)) Then
                    lbVer2.Text = "Версия прошивки: " & Format((iVerFirmWare + 10) / 10, "0.0")
                End If
                lbVer3.Text = "Версия протокола: " & Format((iVerProtokol + 10) / 10, "0.0")
                lbVer4.Text = "Версия аппаратной части: " & Format((iVerHard + 10) / 10, "0.0")
            End If
            '-----------------------------------------------------------------------
            If (tsmEng.Checked = True) Then
                ' The Russian and English blocks are separate tests, so with neither menu item
                ' checked the version labels keep their old text.
                lbVer1.Text = "Configuration version: " & Format((iVerConfig + 10) / 10, "0.0")
                If (iTipPribora = 1 Or (iTipPribora = 2 And iVerHard < 10)) Then
                    lbVer2.Text = "Firmware version: " & Format((iVerFirmWare + 9) / 10, "0.0")
                ElseIf (iTipPribora = 3 Or (iTipPribora = 2 And iVerHard >= 10)) Then
                    lbVer2.Text = "Firmware version: " & Format((iVerFirmWare + 10) / 10, "0.0")
                End If
                lbVer3.Text = "Protocol version: " & Format((iVerProtokol + 10) / 10, "0.0")
                lbVer4.Text = "Hardware version: " & Format((iVerHard + 10) / 10, "0.0")
            End If
            '-----------------------------------------------------------------------
            If (iTipPribora = 1 Or (iTipPribora = 2 And iVerHard < 10)) Then      'F1 и RS H1.0
                ' The password value follows the same split as the firmware formula: F1 and RS
                ' H1.0 get one value, CAN and RS H2.0 the other. If iTipPribora falls in neither
                ' group, u32Password keeps its previous value.
                u32Password = 131072
            ElseIf (iTipPribora = 3 Or (iTipPribora = 2 And iVerHard >= 10)) Then 'CAN и RS H2.0 
                u32Password = 72810496
            End If
            ' 100000 is the value that each completion-type reply in this method writes to
            ' iKontrolAdresa, as opposed to the page or address numbers written by the other
            ' replies.
            iKontrolAdresa = 100000
        End If
        '-------------------------------------------------------------
        If (bufferRXWork(2) = 129) Then
            ' Reply 129: when bytes 7 and 8 are both zero, iKontrolAdresa moves to iPage + 1,
            ' otherwise it stays at iPage. With iPage = 4 that gives 5 or 4.
            If (bufferRXWork(7) = 0 And bufferRXWork(8) = 0) Then
                iKontrolAdresa = iPage + 1
            Else
                iKontrolAdresa = iPage
            End If
        End If
        '-------------------------------------------------------------
        If (bufferRXWork(2) = 120) Then                                   'поиск устройства
            ' Reply 120 uses the same rule on byte 3 alone: zero moves to iPage + 1, and any other
            ' value keeps iPage.
            If (bufferRXWork(3) = 0) Then
                iKontrolAdresa = iPage + 1
            Else
                iKontrolAdresa = iPage
            End If
        End If

        If (bufferRXWork(2) = 145) Then                                   'отладочное чтение констант
            ' Replies 145 and 146 echo a 16-bit address, low byte in byte 3 and high byte in byte
            ' 4. Bytes 0x10 and 0xE0 give 0xE010 = 57360, which is stored in iKontrolAdresa.
            d = New Decimal
            d = CDec(bufferRXWork(4))
            d = d * 256
            d = d + CDec(bufferRXWork(3))
            ' The value is at most 0xFFFF = 65535, so the conversion to Int32 cannot overflow.
            iKontrolAdresa = Convert.ToInt32(d)
        End If
        '-------------------------------------------------------------
        If (bufferRXWork(2) = 146) Then                                   'отладочная запись констант
            ' Same address decoding as reply 145.
            d = New Decimal
            d = CDec(bufferRXWork(4))
            d = d * 256
            d = d + CDec(bufferRXWork(3))
            iKontrolAdresa = Convert.ToInt32(d)
        End If
        '-------------------------------------------------------------
        If (bufferRXWork(2) = 144) Then                                   'отладочное чтение памяти
            ' Reply 144 decodes the address the same way and stores it before any offset is
            ' applied. It then copies the number of bytes given in byte 5, starting at byte 6,
            ' into bufferFlash.
            d = New Decimal
            d = CDec(bufferRXWork(4))
            d = d * 256
            d = d + CDec(bufferRXWork(3))
            iKontrolAdresa = Convert.ToInt32(d)
            ' RS and CAN addresses are rebased by 57344 (0xE000), so address 57360 lands at
            ' bufferFlash index 16. F1 uses the address directly.
            If (iTipPribora = 2 Or iTipPribora = 3) Then d = d - 57344      'для RS и CAN
            ' iKolFF counts bytes equal to 0xFF in this chunk only. It is reset even when the
            ' chunk is rejected.
            iKolFF = 0
            ' The copy happens only if the rebased start is not negative and both the target range
            ' and the source bytes fit their buffers; otherwise bufferFlash is untouched and
            ' iKolFF stays 0. A length byte of 0 copies nothing because the loop runs 0 To -1.
            If (d >= 0 And d + bufferRXWork(5) <= bufferFlash.Length And 6 + bufferRXWork(5) <= bufferRXWork.Length) Then
                For i = 0 To bufferRXWork(5) - 1
                    ' Payload byte i goes to bufferFlash(d + i), so where a chunk lands depends on
                    ' the address the device reports, not on the order in which replies arrive.
                    bufferFlash(Convert.ToInt32(d + i)) = bufferRXWork(6 + i)
                    If (bufferFlash(Convert.ToInt32(d + i)) = 255) Then iKolFF += 1
                Next
            End If
        End If
        '-------------------------------------------------------------
        If (bufferRXWork(2) = 113) Then              'запрос счетчиков
            ' A counter reply shows the device is answering, so uiNumError is cleared here.
            uiNumError = 0              'сбрасываем счетчик ошибок, так как идет обмен данными с прибором
            d1 = New Decimal            'объем суммарный

            ' Reply 113 carries four 8-byte little-endian counters at bytes 3-10, 11-18, 19-26 and
            ' 27-34. Each is summed byte by byte with weights 256^0 to 256^7, and this first one
            ' is read before the language test.
            d = CDec(bufferRXWork(3)) + (CDec(bufferRXWork(4)) * 256) + (CDec(bufferRXWork(5)) * 65536) + (CDec(bufferRXWork(6)) * 16777216) + (CDec(bufferRXWork(7)) * 4294967296) + (CDec(bufferRXWork(8)) * 1099511627776) + _
                (CDec(bufferRXWork(9)) * 281474976710656) + (CDec(bufferRXWork(10)) * 72057594037927936)
            If (tsmRus.Checked = True) Then
                ' Volume counters are shown divided by 1,000,000 with three decimals, so 2,500,000
                ' displays as 2.500.
                lbPodNakr.Text = "Объем в режиме """ & "Накрутка" & """: " & Format$(d / 1000000, "0.000")

                d = CDec(bufferRXWork(11)) + (CDec(bufferRXWork(12)) * 256) + (CDec(bufferRXWork(13)) * 65536) + (CDec(bufferRXWork(14)) * 16777216) + (CDec(bufferRXWork(15)) * 4294967296) + (CDec(bufferRXWork(16)) * 1099511627776) + _
                (CDec(bufferRXWork(17)) * 281474976710656) + (CDec(bufferRXWork(18)) * 72057594037927936)
                ' d1 adds up the second, third and fourth counters only. The first counter,
                ' decoded above, is shown but not added to the total.
                d1 = d1 + d
                lbPodPeregr.Text = "Объем в режиме """ & "Перегрузка" & """: " & Format$(d / 1000000, "0.000")

                d = CDec(bufferRXWork(19)) + (CDec(bufferRXWork(20)) * 256) + (CDec(bufferRXWork(21)) * 65536) + (CDec(bufferRXWork(22)) * 16777216) + (CDec(bufferRXWork(23)) * 4294967296) + (CDec(bufferRXWork(24)) * 1099511627776) + _
                (CDec(bufferRXWork(25)) * 281474976710656) + (CDec(bufferRXWork(26)) * 72057594037927936)
                d1 = d1 + d
                lbPodNom.Text = "Объем в режиме """ & "Номинальный" & """: " & Format$(d / 1000000, "0.000")

                d = CDec(bufferRXWork(27)) + (CDec(bufferRXWork(28)) * 256) + (CDec(bufferRXWork(29)) * 65536) + (CDec(bufferRXWork(30)) * 16777216) + (CDec(bufferRXWork(31)) * 4294967296) + (CDec(bufferRXWork(32)) * 1099511627776) + _
                (CDec(bufferRXWork(33)) * 281474976710656) + (CDec(bufferRXWork(34)) * 72057594037927936)
                d1 = d1 + d
                lbPodXX.Text = "Объем в режиме """ & "Холостой ход" & """: " & Format$(d / 1000000, "0.000")

                ' The total is the three counters summed into d1: 1,000,000 + 2,000,000 + 500,000
                ' shows as 3.500.
                lbPodSumm.Text = "Суммарный объем: " & Format$(d1 / 1000000, "0.000")
            End If
            '-----------------------------------------------------------------
            If (tsmEng.Checked = True) Then
                ' The English labels use the same byte layout and scaling as the Russian ones.
                lbPodNakr.Text = "Volume in the Mode """ & "Cheat" & """: " & Format$(d / 1000000, "0.000")

                d = CDec(bufferRXWork(11)) + (CDec(bufferRXWork(12)) * 256) + (CDec(bufferRXWork(13)) * 65536) + (CDec(bufferRXWork(14)) * 16777216) + (CDec(bufferRXWork(15)) * 4294967296) + (CDec(bufferRXWork(16)) * 1099511627776) + _
                (CDec(bufferRXWork(17)) * 281474976710656) + (CDec(bufferRXWork(18)) * 72057594037927936)
                d1 = d1 + d
                lbPodPeregr.Text = "Volume in the Mode """ & "Overload" & """: " & Format$(d / 1000000, "0.000")

                d = CDec(bufferRXWork(19)) + (CDec(bufferRXWork(20)) * 256) + (CDec(bufferRXWork(21)) * 65536) + (CDec(bufferRXWork(22)) * 16777216) + (CDec(bufferRXWork(23)) * 4294967296) + (CDec(bufferRXWork(24)) * 1099511627776) + _
                (CDec(bufferRXWork(25)) * 281474976710656) + (CDec(bufferRXWork(26)) * 72057594037927936)
                d1 = d1 + d
                lbPodNom.Text = "Volume in the Mode """ & "Nominal" & """: " & Format$(d / 1000000, "0.000")

                d = CDec(bufferRXWork(27)) + (CDec(bufferRXWork(28)) * 256) + (CDec(bufferRXWork(29)) * 65536) + (CDec(bufferRXWork(30)) * 16777216) + (CDec(bufferRXWork(31)) * 4294967296) + (CDec(bufferRXWork(32)) * 1099511627776) + _
                (CDec(bufferRXWork(33)) * 281474976710656) + (CDec(bufferRXWork(34)) * 72057594037927936)
                d1 = d1 + d
                lbPodXX.Text = "Volume in the Mode """ & "Idle" & """: " & Format$(d / 1000000, "0.000")

                lbPodSumm.Text = "Total Volume: " & Format$(d1 / 1000000, "0.000")
            End If
        End If
        '-------------------------------------------------------------------------------------
        If (bufferRXWork(2) = 114) Then              'запрос счетчиков (время)
            ' Reply 114 uses the same four-counter layout as reply 113, but the values are time in
            ' hundredths of a second.
            d1 = New Decimal            'время суммарное
            d = CDec(bufferRXWork(3)) + (CDec(bufferRXWork(4)) * 256) + (CDec(bufferRXWork(5)) * 65536) + (CDec(bufferRXWork(6)) * 16777216) + (CDec(bufferRXWork(7)) * 4294967296) + (CDec(bufferRXWork(8)) * 1099511627776) + _
                (CDec(bufferRXWork(9)) * 281474976710656) + (CDec(bufferRXWork(10)) * 72057594037927936)
            If (tsmRus.Checked = True) Then
                ' Dividing by 100 * 3600 turns hundredths of a second into hours, so 720,000 shows
                ' as 2.00.
                lbPodNakrTime.Text = "Время в режиме """ & "Накрутка" & """: " & Format$(d / (100 * 3600), "0.00")

                d = CDec(bufferRXWork(11)) + (CDec(bufferRXWork(12)) * 256) + (CDec(bufferRXWork(13)) * 65536) + (CDec(bufferRXWork(14)) * 16777216) + (CDec(bufferRXWork(15)) * 4294967296) + (CDec(bufferRXWork(16)) * 1099511627776) + _
                (CDec(bufferRXWork(17)) * 281474976710656) + (CDec(bufferRXWork(18)) * 72057594037927936)
                ' As with volume, the total adds up only the last three counters.
                d1 = d1 + d
                lbPodPeregrTime.Text = "Время в режиме """ & "Перегрузка" & """: " & Format$(d / (100 * 3600), "0.00")

                d = CDec(bufferRXWork(19)) + (CDec(bufferRXWork(20)) * 256) + (CDec(bufferRXWork(21)) * 65536) + (CDec(bufferRXWork(22)) * 16777216) + (CDec(bufferRXWork(23)) * 4294967296) + (CDec(bufferRXWork(24)) * 1099511627776) + _
                (CDec(bufferRXWork(25)) * 281474976710656) + (CDec(bufferRXWork(26)) * 72057594037927936)
                d1 = d1 + d
                lbPodNomTime.Text = "Время в режиме """ & "Номинальный" & """: " & Format$(d / (100 * 3600), "0.00")

                d = CDec(bufferRXWork(27)) + (CDec(bufferRXWork(28)) * 256) + (CDec(bufferRXWork(29)) * 65536) + (CDec(bufferRXWork(30)) * 16777216) + (CDec(bufferRXWork(31)) * 4294967296) + (CDec(bufferRXWork(32)) * 1099511627776) + _
                (CDec(bufferRXWork(33)) * 281474976710656) + (CDec(bufferRXWork(34)) * 72057594037927936)
                d1 = d1 + d
                lbPodXXTime.Text = "Время в режиме """ & "Холостой ход" & """: " & Format$(d / (100 * 3600), "0.00")

                ' Total hours from d1, shown with two decimals.
                lbPodSummTime.Text = "Общее время: " & Format$(d1 / (100 * 3600), "0.00")
            End If
            '-----------------------------------------------------------------------------
            If (tsmEng.Checked = True) Then
                lbPodNakrTime.Text = "Time in the Mode """ & "Cheat" & """: " & Format$(d / (100 * 3600), "0.00")

                d = CDec(bufferRXWork(11)) + (CDec(bufferRXWork(12)) * 256) + (CDec(bufferRXWork(13)) * 65536) + (CDec(bufferRXWork(14)) * 16777216) + (CDec(bufferRXWork(15)) * 4294967296) + (CDec(bufferRXWork(16)) * 1099511627776) + _
                (CDec(bufferRXWork(17)) * 281474976710656) + (CDec(bufferRXWork(18)) * 72057594037927936)
                d1 = d1 + d
                lbPodPeregrTime.Text = "Time in the Mode """ & "Overload" & """: " & Format$(d / (100 * 3600), "0.00")

                d = CDec(bufferRXWork(19)) + (CDec(bufferRXWork(20)) * 256) + (CDec(bufferRXWork(21)) * 65536) + (CDec(bufferRXWork(22)) * 16777216) + (CDec(bufferRXWork(23)) * 4294967296) + (CDec(bufferRXWork(24)) * 1099511627776) + _
                (CDec(bufferRXWork(25)) * 281474976710656) + (CDec(bufferRXWork(26)) * 72057594037927936)
                d1 = d1 + d
                lbPodNomTime.Text = "Time in the Mode """ & "Nominal" & """: " & Format$(d / (100 * 3600), "0.00")

                d = CDec(bufferRXWork(27)) + (CDec(bufferRXWork(28)) * 256) + (CDec(bufferRXWork(29)) * 65536) + (CDec(bufferRXWork(30)) * 16777216) + (CDec(bufferRXWork(31)) * 4294967296) + (CDec(bufferRXWork(32)) * 1099511627776) + _
                (CDec(bufferRXWork(33)) * 281474976710656) + (CDec(bufferRXWork(34)) * 72057594037927936)
                d1 = d1 + d
                lbPodXXTime.Text = "Time in the Mode """ & "Idle" & """: " & Format$(d / (100 * 3600), "0.00")

                lbPodSummTime.Text = "Total Time: " & Format$(d1 / (100 * 3600), "0.00")
            End If
        End If
        '-------------------------------------------------------------------------------------
        If (bufferRXWork(2) = 115) Then              'запрос объема и времени работы
            ' Reply 115 carries two 8-byte little-endian counters: total volume in bytes 3-10 and
            ' total run time in bytes 11-18.
            d = CDec(bufferRXWork(3)) + (CDec(bufferRXWork(4)) * 256) + (CDec(bufferRXWork(5)) * 65536) + (CDec(bufferRXWork(6)) * 16777216) + (CDec(bufferRXWork(7)) * 4294967296) + (CDec(bufferRXWork(8)) * 1099511627776) + _
                (CDec(bufferRXWork(9)) * 281474976710656) + (CDec(bufferRXWork(10)) * 72057594037927936)
            If (tsmRus.Checked = True) Then
                lbWorkObem.Text = "Общий объем: " & Format$(d / 1000000, "0.000")

                d = CDec(bufferRXWork(11)) + (CDec(bufferRXWork(12)) * 256) + (CDec(bufferRXWork(13)) * 65536) + (CDec(bufferRXWork(14)) * 16777216) + (CDec(bufferRXWork(15)) * 4294967296) + (CDec(bufferRXWork(16)) * 1099511627776) + _
                (CDec(bufferRXWork(17)) * 281474976710656) + (CDec(bufferRXWork(18)) * 72057594037927936)
                ' Run time is in hundredths of a second, so dividing by 100 and then by 3600 gives
                ' hours; 360,000 shows as 1.00.
                lbWorkTime.Text = "Общее время работы: " & Format$((d / 100) / 3600, "0.00")
            End If
            '----------------------------------------------------
            If (tsmEng.Checked = True) Then
                ' Same decoding as the Russian block, with English text.
                lbWorkObem.Text = "Total Volume: " & Format$(d / 1000000, "0.000")

                d = CDec(bufferRXWork(11)) + (CDec(bufferRXWork(12)) * 256) + (CDec(bufferRXWork(13)) * 65536) + (CDec(bufferRXWork(14)) * 16777216) + (CDec(bufferRXWork(15)) * 4294967296) + (CDec(bufferRXWork(16)) * 1099511627776) + _
                (CDec(bufferRXWork(17)) * 281474976710656) + (CDec(bufferRXWork(18)) * 72057594037927936)
                lbWorkTime.Text = "Total Time of Work: " & Format$((d / 100) / 3600, "0.00")
            End If
        End If
        '-------------------------------------------------------------
        If (bufferRXWork(2) = 192) Then
            ' Reply 192 reports the tenzo sensor. Byte 3 is its address and byte 4 a status code;
            ' for status 1, byte 5 holds flags and bytes 6 to 10 hold the readings. Any such reply
            ' clears uiNumErrorTenzo.
            uiNumErrorTenzo = 0         'сбрасываем счетчик ошибок, так как идет обмен данными с тензодатчиком

            ' cbAdrSensTenzo.Text is parsed as hex only for status 1, so the other statuses below
            ' are handled whatever the field holds. Status 1 with a different address in byte 3
            ' leaves iKontrolAdresa unchanged and updates no labels.
            If (bufferRXWork(4) = 1 AndAlso Convert.ToByte(cbAdrSensTenzo.Text, 16) = bufferRXWork(3)) Then      '=01-подключение прошло успешно (такой адрес найден)
                ' A matching connected status writes the same completion value 100000 as the other
                ' statuses below.
                iKontrolAdresa = 100000
                ' Here only the English item is tested, so Russian is used whenever English is
                ' unchecked. The other replies test each language separately.
                If (tsmEng.Checked = False) Then        'русский
                    lbStatusTenzo.Text = "Статус: подключен!"
                    lbCalibrTenzo.Text = "Калибровка: "
                    ' Bit 0x20 of byte 5 reports the empty-load calibration and bit 0x40 the
                    ' full-load one, and any non-zero masked value counts as True. A flags byte of
                    ' 0x61 reads "empty - yes, full - yes".
                    If (bufferRXWork(5) And &H20) Then lbCalibrTenzo.Text = lbCalibrTenzo.Text & "пустой - да," Else lbCalibrTenzo.Text = lbCalibrTenzo.Text & "пустой - нет,"
                    If (bufferRXWork(5) And &H40) Then lbCalibrTenzo.Text = lbCalibrTenzo.Text & " полный - да" Else lbCalibrTenzo.Text = lbCalibrTenzo.Text & " полный - нет"
                Else                                    'английский
                    lbStatusTenzo.Text = "Status: connected!"
                    lbCalibrTenzo.Text = "Calibration: "
                    If (bufferRXWork(5) And &H20) Then lbCalibrTenzo.Text = lbCalibrTenzo.Text & "empty - yes," Else lbCalibrTenzo.Text = lbCalibrTenzo.Text & "empty - no,"
                    If (bufferRXWork(5) And &H40) Then lbCalibrTenzo.Text = lbCalibrTenzo.Text & " full - yes" Else lbCalibrTenzo.Text = lbCalibrTenzo.Text & " full - no"
                End If
                ' These controls are enabled only once a sensor with the matching address answers
                ' with status 1.
                rbModeWorkTenzo.Enabled = True
                rbModeCalibrTenzo.Enabled = True
                lbCalibrTenzo.Enabled = True
                lbCodADC.Enabled = True
                lbVoltTempTenzo.Enabled = True
                ' When bit 0x01 of byte 5 is set, the sensor is measuring weight; when it is
                ' clear, the sensor is in calibration mode.
                If (bufferRXWork(5) And &H1) Then                                           'Переход измерение веса
                    ' The mode radio buttons follow the sensor only while iMode is 0; otherwise
                    ' the user's selection is left as it is.
                    If (iMode = 0) Then
                        rbModeWorkTenzo.Checked = True
                        rbModeCalibrTenzo.Checked = False
                    End If

                    ' The calibration inputs are disabled while the sensor is measuring.
                    lbValueTenzo.Enabled = False
                    tbLoadTenzo.Enabled = False
                    btnEmptyTenzo.Enabled = False
                    btnRefTenzo.Enabled = False

                    ' The load is a signed 16-bit value sent high byte first, in byte 7, with the
                    ' low byte in byte 8. It is reversed into the buffer because BitConverter on a
                    ' little-endian machine expects the low byte first. Bytes 0x01, 0x2C give 300
                    ' kg, and 0xFF, 0xFE give -2.
                    dInt32InBuf(0) = bufferRXWork(8)
                    dInt32InBuf(1) = bufferRXWork(7)
                    i = BitConverter.ToInt16(dInt32InBuf, 0)
                    If (tsmEng.Checked = False) Then        'русский
                        lbCodADC.Text = "Нагрузка, кг: " & i.ToString
                        ' The temperature is byte 10, shown as an unsigned whole number.
                        lbVoltTempTenzo.Text = "Значение температуры: " & bufferRXWork(10).ToString
                    Else                                    'английский
                        lbCodADC.Text = "Load, kg: " & i.ToString
                        lbVoltTempTenzo.Text = "Temperature value: " & bufferRXWork(10).ToString
                    End If
                Else                                                                        'калибровка тензодатчика
                    ' In calibration mode the load entry and the empty and reference buttons
                    ' become usable.
                    lbValueTenzo.Enabled = True
                    tbLoadTenzo.Enabled = True
                    btnEmptyTenzo.Enabled = True
                    btnRefTenzo.Enabled = True

                    If (iMode = 0) Then
                        rbModeWorkTenzo.Checked = False
                        rbModeCalibrTenzo.Checked = True
                    End If

                    ' The ADC code is three bytes, high in byte 6 and low in byte 8, reversed into
                    ' the buffer. Index 3 stays zero, so the result is unsigned 24-bit: 0x01,
                    ' 0x00, 0x00 gives 65536.
                    dInt32InBuf(0) = bufferRXWork(8)
                    dInt32InBuf(1) = bufferRXWork(7)
                    dInt32InBuf(2) = bufferRXWork(6)
                    ui32 = BitConverter.ToUInt32(dInt32InBuf, 0)

                    ' The temperature-sensor voltage comes low byte first in byte 9 and high in
                    ' byte 10, so it is copied without reversing: 0xE8, 0x03 gives 1000. ToInt16
                    ' reads only indices 0 and 1, so the leftover index 2 from the ADC code has no
                    ' effect.
                    dInt32InBuf(0) = bufferRXWork(9)
                    dInt32InBuf(1) = bufferRXWork(10)
                    i = BitConverter.ToInt16(dInt32InBuf, 0)

                    If (tsmEng.Checked = False) Then        'русский
                        lbCodADC.Text = "Код АЦП: " & ui32.ToString
                        lbVoltTempTenzo.Text = "Значение напряжения дат. температуры: " & i.ToString
                    Else                                    'английский
                        lbCodADC.Text = "ADC code: " & ui32.ToString
                        lbVoltTempTenzo.Text = "Temperature voltage: " & i.ToString
                    End If
                End If
            End If

            ' Statuses 3, 4, 2, 16 and 17 only write the completion value. The order of these
            ' tests does not matter because each one checks a different status.
            If (bufferRXWork(4) = 3) Then iKontrolAdresa = 100000       '=03-завершение (выход) из режима калибровки тензодатчика прошло успешно 
            If (bufferRXWork(4) = 4) Then iKontrolAdresa = 100000       '=04-удаление адреса тензодатчика (ответ на/от устройство(а))
            ' Status 0xFF also stores the address the sensor reported in byte 3 into bAdrResp.
            If (bufferRXWork(4) = 255) Then                             '=FF-устройство, обрабатывающее сигналы тензодатчика, пачти готово к употреблению
                iKontrolAdresa = 100000
                bAdrResp = bufferRXWork(3)
            End If
            If (bufferRXWork(4) = 2) Then iKontrolAdresa = 100000       '=02-активация/деактивация режима энергосбережения (ответ на/от устройство(а))
            If (bufferRXWork(4) = 16) Then iKontrolAdresa = 100000      '=10-адрес устройства, обрабатывающго сигналы тензодатчика
            If (bufferRXWork(4) = 17) Then iKontrolAdresa = 100000      '=11-запись ИУС-601 в режим 3-й скорости
        End If
    End Sub

End Class
