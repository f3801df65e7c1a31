' Event handlers of the BriraVel form, most of which set shared form fields instead of doing the
' work themselves: iFaza, iPage, iKontrolAdresa, Timer1 and Timer2 are set here and read by code
' elsewhere in the class. The language menu items store the choice in My.Settings and relabel the
' controls through psRus or psEng, and most status texts pick their wording by checking tsmRus or
' tsmEng. The twelve calibration tables in DTData are saved to and loaded from .sat text files in
' code page 1251, with one row per line, three space-separated values per row and a blank line
' after each table. The radio buttons inside gbReplTable choose which DTData table DataGridView1
' shows.
Imports System.ComponentModel
Imports System.Data.SqlTypes
Imports System.Drawing.Color
Imports Steema.TeeChart
Imports Steema.TeeChart.Styles
Imports System.Threading
Imports System.Collections.Concurrent
Imports System.IO.File

Partial Public Class BriraVel
    Inherits System.Windows.Forms.Form

#Region "Кнопка перчитать параметры конфигурации"
    ''' <summary>
    ''' Resets the read sequence: phase 10, iPage to &amp;H186A0 and iKontrolAdresa to 0. The same
    ''' three assignments appear in btnReloadDat_Click and in both language Click handlers, so a
    ''' change to one should be made in all of them. Unlike btnReloadDat_Click, this one leaves
    ''' Timer1.Interval as it is.
    ''' </summary>
    Private Sub btnReload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReload.Click
        iFaza = 10
        iPage = &H186A0
        iKontrolAdresa = 0
        tbInfo.Text = ""
    End Sub
#End Region

#Region "Кнопка очистить страницу"
    Private Sub btnClearLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearLine.Click
        
    End Sub
#End Region

#Region "Записать канал в формат Excel"
    Private Sub btnExcelLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExcelLog.Click
        
    End Sub
#End Region

    Private Sub btnExchange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' uiExchange records which source the grid shows: 0 after switching to DTData, 1 after
        ' switching to DTKoefFile.
        If uiExchange = 0 Then
            DataGridView1.DataSource = DTKoefFile
            uiExchange = 1
        Else
            DataGridView1.DataSource = DTData
            uiExchange = 0
        End If

    End Sub

#Region "Кнопка очистить лог"
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        tbInfo.Text = ""
    End Sub
#End Region

#Region "Сравнение строки int с файлом"
    Private Sub btnCompare_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        sRazborFlash(bufferFlashFile)
    End Sub
#End Region

#Region "Настройки. Пауза"
    ''' <summary>
    ''' Only Timer1 is toggled and Timer2 keeps running. Whatever Timer1 drives stays stopped until
    ''' the button is pressed again.
    ''' </summary>
    Private Sub btnPause_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Timer1.Enabled = True Then
            Timer1.Enabled = False
        Else

            Timer1.Enabled = True
        End If
    End Sub
#End Region

#Region "Кнопка Задать  параметры конфигурации"
    ''' <summary>
    ''' Runs the same routine as btnKonfig1_Click.
    ''' </summary>
    Private Sub btnKonfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKonfig.Click
        psKonfigKalibrTarir()
    End Sub

#End Region
#Region "Кнопка Установить заводские настройки"
    Private Sub btnProdactionKonfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProdactionKonfig.Click

        ' Type 70 with a protocol version below 2 is refused. For example, iTipPribora = 70 with
        ' iVerProtokol = 1 shows the warning and exits, while iVerProtokol = 2, or any other
        ' device type, goes on to the confirmation. Both operands are plain comparisons, so the
        ' non-short-circuit And does no harm here.
        If iTipPribora = 70 And iVerProtokol < 2 Then
            If tsmRus.Checked Then MessageBox.Show("Функция в данной версии протокола не поддерживается! Обновите ПО датчика!", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            If tsmEng.Checked Then MessageBox.Show("Feature in this Version of the Protocol is not supported! Update the Sensor firmware!", "Attention!", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        Else
            ' The question is asked only in the language whose menu item is checked, and answering
            ' No leaves at once. If neither item is checked, no question is shown and execution
            ' falls through to iFaza = 300.
            If tsmRus.Checked Then If MessageBox.Show("Установить заводские настройки датчика? (Внимание! Пароль будет сброшен!)", "Установка заводских настроек", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then Exit Sub
            If tsmEng.Checked Then If MessageBox.Show("Set the default settings of the sensor? (Warning! The password will be reset!)", "Restore the factory setting", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then Exit Sub
            ' No data is sent from this handler; it only moves the phase to 300.
            iFaza = 300
        End If


       
    End Sub
#End Region

    ''' <summary>
    ''' CheckedChanged fires on both check and uncheck, so psRus also runs when tsmEng_Click clears
    ''' tsmRus.
    ''' </summary>
    Private Sub tsmRus_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmRus.CheckedChanged
        psRus()
    End Sub

    Private Sub tsmEng_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEng.CheckedChanged
        psEng()
    End Sub

    Private Sub tsmRus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmRus.Click
        ' The choice is saved immediately, so it persists even if the application closes
        ' abnormally later.
        My.Settings.Language = "Rus"
        My.Settings.Save()
        tsmEng.Checked = False
        tsmRus.Checked = True
        ' Setting Checked on the two items above fires both CheckedChanged handlers, and psEng
        ' runs last. This explicit call is what leaves the labels in Russian.
        psRus()
        ' After relabelling, the device is read again from phase 10. The timers are restarted only
        ' when uiCOMPortOn is 1, so with the port closed only the fields change.
        iFaza = 10
        If uiCOMPortOn = 1 Then
            Timer1.Enabled = True
            Timer2.Enabled = True
        End If
        iPage = &H186A0
        iKontrolAdresa = 0

    End Sub

    Private Sub tsmEng_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEng.Click
        My.Settings.Language = "Eng"
        My.Settings.Save()
        tsmEng.Checked = True
        tsmRus.Checked = False
        ' In this handler the tsmRus.Checked = False line fires psRus last, so without this call
        ' the form would stay in Russian.
        psEng()
        iFaza = 10
        ' The timers restart only when uiCOMPortOn is 1, as in tsmRus_Click.
        If uiCOMPortOn = 1 Then
            Timer1.Enabled = True
            Timer2.Enabled = True
        End If
        iPage = &H186A0
        iKontrolAdresa = 0

    End Sub

    ''' <summary>
    ''' Sets the text of every localized control. psEng sets the same controls, so a control added
    ''' to one routine must be added to the other, or it keeps the previous language after a switch.
    ''' </summary>
    Private Sub psRus()
        ФайлToolStripMenuItem.Text = "Файл"
        tsmiSaveKonfToFile.Text = "Сохранить конфигурацию в файл"
        tsmiLoadKonfFromFile.Text = "Прочитать конфигурацию из файла"
        tsmiSaveTarrToFile.Text = "Сохранить калибровку/тарировку в файл"
        tsmiLoadTarrFromFile.Text = "Прочитать калибровку/тарировку из файла"
        НастройкиToolStripMenuItem.Text = "Настройки"
        tsmComPort.Text = "Настройка порта"
        tsmKalibrovka.Text = "Режим калибровки"
        ' Each language item shows its own name in both languages, so either one can be found
        ' whichever language is active.
        tsmEng.Text = "English"
        tsmRus.Text = "Русский"
        ОПрограммеToolStripMenuItem.Text = "Справка"
        ВерсияToolStripMenuItem.Text = "Просмотр справки"
        СправкаToolStripMenuItem.Text = "О программе"

        lbTipPrib.Text = "Тип прибора: "
        lbSerNomer.Text = "Серийный номер: "
        lbVer1.Text = "Версия конфигурации: "
        lbVer2.Text = "Версия прошивки: "
        lbVer3.Text = "Версия протокола: "
        lbVer4.Text = "Версия аппаратной части: "
        lbDateKalibr.Text = "Дата калибровки: "

        GroupBox2.Text = "Конфигурация K-Line"
        cbPodUpit.Text = "Подтягивание линии к питанию"
        GroupBox4.Text = "Усреднение"
        Label5.Text = "Усреднять показания за"
        Label12.Text = "Работа детектора"

        btnKonfig.Text = "Сохранить данные конфигурации"
        GroupBox9.Text = "Цифровой выход"
        cbTerminator.Text = "Терминатор"
        Label19.Text = "Адрес блока"

        Label20.Text = "бод"
        Label21.Text = "Скорость передачи данных: "
        Label10.Text = "Серийный номер (6 последних цифр)"
        btnAddZapis.Text = "Добавить запись"
        btnDeleteZap.Text = "Удалить текущую запись"
        btnDeleteAllZap.Text = "Удалить все записи"
        btnAppZapis.Text = "Текущую запись на позицию вверх"
        btnDownZapis.Text = "Текущую запись на позицию вниз"

        btnKalibrTarir.Text = "Сохранить данные тарировки"
        btnUpdate.Text = "Обновление встроенного ПО"
        btnProdactionKonfig.Text = "Установить заводские настройки"
        lbUPit.Text = "Напряжение питания МК: "
        btnClearLine.Text = "Очистить график"
        btnReload.Text = "Перечитать блок"

        TabPage1.Text = "Конфигурация"
        TabPage2.Text = "Информация"
        TabPage3.Text = "Тарировка"
        TabPage4.Text = "Обновление ПО"
        TabPage5.Text = "Текущее состояние"

        Label6.Text = "сек."
        Label13.Text = "сек."
        Label14.Text = "Верхний порог детектора"
        Label17.Text = "Нижний порог детектора"
        Label15.Text = "мВ"
        Label16.Text = "мВ"

        ' The status strip is overwritten with the search text on every language switch, whatever
        ' it showed before.
        tsslbLoadInd.Text = "Поиск устройства"
        cbResetKonfig.Text = "Сбросить настройки при обновлении"
        cbIgnorDUT.Text = "Игнорировать"
        cbPodtyashka.Text = "Подтяжка RS485"
        btnReloadDat.Text = "Перечитать блок"

        chbExt.Text = "Расширенный"
        gbExt.Text = "Адресация калибровочных таблиц"

        gbAnalog1.Text = "Вход 1"
        gbAnalog2.Text = "Вход 2"
        gbAnalog3.Text = "Вход 3"
        gbAnalog4.Text = "Вход 4"

        Label18.Text = "Адр табл1"
        Label22.Text = "Адр табл2"
        Label23.Text = "Адр табл3"

        Label26.Text = "Адр табл1"
        Label25.Text = "Адр табл2"
        Label24.Text = "Адр табл3"

        Label29.Text = "Адр табл1"
        Label28.Text = "Адр табл2"
        Label27.Text = "Адр табл3"

        Label32.Text = "Адр табл1"
        Label31.Text = "Адр табл2"
        Label30.Text = "Адр табл3"

        gbAnalogInputs.Text = "Аналоговые входы"
        chbVoltage.Text = "Входное напряжение больше 10В!"

        gbReplTable.Text = "Выбор таблицы"
        gbInput1.Text = "Вход 1"
        gbInput2.Text = "Вход 2"
        gbInput3.Text = "Вход 3"
        gbInput4.Text = "Вход 4"
    End Sub
    ''' <summary>
    ''' English counterpart of psRus. It covers the same set of controls, and its wording is not
    ''' always a literal translation; for example, btnReload reads "Reread DiffT".
    ''' </summary>
    Private Sub psEng()
        ФайлToolStripMenuItem.Text = "File"
        tsmiSaveKonfToFile.Text = "Save Configuration to File"
        tsmiLoadKonfFromFile.Text = "Load Configuration from File"
        tsmiSaveTarrToFile.Text = "Save сalibration/taring to File"
        tsmiLoadTarrFromFile.Text = "Load сalibration/taring from File"
        НастройкиToolStripMenuItem.Text = "Settings"
        tsmComPort.Text = "Port Settings"
        tsmKalibrovka.Text = "Calibration Mode"
        tsmEng.Text = "English"
        tsmRus.Text = "Русский"
        ОПрограммеToolStripMenuItem.Text = "Help"
        ВерсияToolStripMenuItem.Text = "View Help"
        СправкаToolStripMenuItem.Text = "About"

        lbTipPrib.Text = "Device Type: "
        lbSerNomer.Text = "Serial Number: "
        lbVer1.Text = "Configuration version: "
        lbVer2.Text = "Firmware version: "
        lbVer3.Text = "Protocol version: "
        lbVer4.Text = "Hardware version: "
        lbDateKalibr.Text = "Calibration Date: "

        GroupBox2.Text = "Config K-Line"
        cbPodUpit.Text = "Pull-up line to Power"
        GroupBox4.Text = "Averaging"
        Label5.Text = "Average Readings per"
        Label12.Text = "Detector operation"


        btnKonfig.Text = "Save Configuration Data"
        GroupBox9.Text = "Digital Output"
        cbTerminator.Text = "Terminator"
        Label19.Text = "Block Address"

        Label20.Text = "baud"
        Label21.Text = "Data Transmission Speed: "
        Label10.Text = "Serial Number (last 6 Digits)"
        btnAddZapis.Text = "Add Record"
        btnDeleteZap.Text = "Delete current Record"
        btnDeleteAllZap.Text = "Delete all Records"
        btnAppZapis.Text = "Current Record Up"
        btnDownZapis.Text = "Current Record Down"
        btnKalibrTarir.Text = "Save Taring Data"
        btnUpdate.Text = "Firmware update"
        btnProdactionKonfig.Text = "Default Settings"
        lbUPit.Text = "Power Voltage MC: "
        btnClearLine.Text = "Clear Data"
        btnReload.Text = "Reread DiffT"

        TabPage1.Text = "Configuration"
        TabPage2.Text = "Information"
        TabPage3.Text = "Taring"
        TabPage4.Text = "Software Update"
        TabPage5.Text = "Current State"


        Label6.Text = "sec."
        Label13.Text = "sec."
        Label14.Text = "Upper threshold"
        Label17.Text = "lower threshold"
        Label15.Text = "mV"
        Label16.Text = "mV"

        tsslbLoadInd.Text = "Device Search"
        cbResetKonfig.Text = "Erase configuration"
        cbIgnorDUT.Text = "Ignore"
        cbPodtyashka.Text = "Up line RS485"
        btnReloadDat.Text = "Reread block"

        chbExt.Text = "Extended"
        gbExt.Text = "Addressing Calibration Tables"
        gbAnalog1.Text = "Input 1"
        gbAnalog2.Text = "Input 2"
        gbAnalog3.Text = "Input 3"
        gbAnalog4.Text = "Input 4"

        Label18.Text = "Adr tabl 1"
        Label22.Text = "Adr tabl 2"
        Label23.Text = "Adr tabl 3"

        Label26.Text = "Adr tabl 1"
        Label25.Text = "Adr tabl 2"
        Label24.Text = "Adr tabl 3"

        Label29.Text = "Adr tabl 1"
        Label28.Text = "Adr tabl 2"
        Label27.Text = "Adr tabl 3"

        Label32.Text = "Adr tabl 1"
        Label31.Text = "Adr tabl 2"
        Label30.Text = "Adr tabl 3"

        gbAnalogInputs.Text = "Analog inputs"
        chbVoltage.Text = "Input voltage is greater than 10V!"


        gbReplTable.Text = "Table selection"
        gbInput1.Text = "Input 1"
        gbInput2.Text = "Input 2"
        gbInput3.Text = "Input 3"
        gbInput4.Text = "Input 4"
    End Sub
    ''' <summary>
    ''' Has no Handles clause, so this handler runs only if it is attached to a control.
    ''' </summary>
    Private Sub btnKonfig1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        psKonfigKalibrTarir()
    End Sub

#Region "ФАЙЛ: Сохранить данные таблицы тарировки в файл"
    ''' <summary>
    ''' Writes all twelve tables of DTData. Each row is three space-separated values, and each table
    ''' ends with a blank line, which is the layout tsmiLoadTarrFromFile reads. The preset name is
    ''' type, six-digit serial, then yyMMdd_HHmmss. For example, type 70 with serial 1234 gives
    ''' "70001234_" followed by the date and time. Format pads the serial but does not cut serials
    ''' longer than six digits.
    ''' </summary>
    Private Sub tsmiSaveTarrToFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiSaveTarrToFile.Click
        'Фильтр отображаемых файлов сохранения тарировки
        SaveFileDialog1.Filter = "sat files (*.sat)|*.sat"
        'Имя сохраняемого файла: "Тип прибора + Серийный номер + Дата + Время"
        SaveFileDialog1.FileName = iTipPribora & Format(u32SerNom, "000000") & "_" & Format(DateTime.Now.Year Mod 100, "00") & Format(DateTime.Now.Month, "00") & Format(DateTime.Now.Day, "00") & "_" & Format(DateTime.Now.Hour, "00") & Format(DateTime.Now.Minute, "00") & Format(DateTime.Now.Second, "00")
        'Имя создаваемого файла сохраняется в переменную NameSaveTarrFile
        Dim NameSaveTarrFile As String = SaveFileDialog1.FileName

        'Сохраняем имя файла в соответствие с диалоговым окном сохранения
        SaveFileDialog1.ShowDialog()

        ' On Cancel the dialog keeps the preset name, which has no folder, so equality with
        ' NameSaveTarrFile is how a cancel is detected. On OK, FileName holds the full path and
        ' therefore differs. An empty name also leaves without writing.
        If (SaveFileDialog1.FileName <> "") And (SaveFileDialog1.FileName <> NameSaveTarrFile) Then NameSaveTarrFile = SaveFileDialog1.FileName Else Exit Sub


        Try
            ' False overwrites any existing file. Code page 1251 must match the encoding used by
            ' tsmiLoadTarrFromFile.
            Using swSaveCalnedFile As New System.IO.StreamWriter(NameSaveTarrFile, False, System.Text.Encoding.GetEncoding(1251))

                ' Commits a cell that is still being edited, so its value is written instead of
                ' the old one.
                DataGridView1.EndEdit()

                ' Assumes DTData holds at least twelve tables. A missing one throws, is caught
                ' below, and leaves a partly written file.
                For i = 0 To 11
                    For y = 0 To DTData(i).Rows.Count - 1
                        'Записываем строки
                        swSaveCalnedFile.Write(DTData(i).Rows(y)(0).ToString & " ")
                        swSaveCalnedFile.Write(DTData(i).Rows(y)(1).ToString & " ")
                        ' Each value is written with ToString, so an empty cell becomes an empty
                        ' field between spaces. For example, a row of 5, empty, 7 is written as "5
                        ' 7". The loader skips the empty item but still advances the column index,
                        ' which keeps 7 in the third column. A value that itself contains a space
                        ' or tab would shift the columns on reload.
                        swSaveCalnedFile.Write(DTData(i).Rows(y)(2).ToString & vbCrLf)
                    Next
                    ' The loader ends a table at the first empty line. A table with no rows is
                    ' therefore written as just this blank line and loads back empty.
                    swSaveCalnedFile.Write(vbCrLf)
                Next

                swSaveCalnedFile.Close()
            End Using
            If tsmRus.Checked Then tsslbLoadInd.Text = "Данные сохранены"
            If tsmEng.Checked Then tsslbLoadInd.Text = " Data is saved"
        Catch ex As Exception
            If tsmRus.Checked Then tsslbLoadInd.Text = "Ошибка! Данные не сохранены!"
            If tsmEng.Checked Then tsslbLoadInd.Text = "Error! Data is not saved!"
        End Try
    End Sub
#End Region

#Region "ФАЙЛ: Считать данные таблицы тарировки из файла"
    Private Sub tsmiLoadTarrFromFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiLoadTarrFromFile.Click
        Dim NameReadCalnedFile As String

        'Фильтр отображаемых файлов сохранения тарировки
        OpenFileDialog1.Filter = "sat files (*.sat)|*.sat"

        ' Clearing the name first means a cancelled dialog leaves an empty FileName, and the
        ' handler exits without touching DTData.
        OpenFileDialog1.FileName = ""
        'Отображаем диалоговое окно открытия файла
        OpenFileDialog1.ShowDialog()
        'Если диалоговое окно открылось успешно и выбран файл, то считываем его имя
        If OpenFileDialog1.FileName > "" Then NameReadCalnedFile = OpenFileDialog1.FileName Else Exit Sub

        ' Declared outside the Try so that a failed read still closes the file.
        Dim srReadCalnedFile As System.IO.StreamReader = Nothing
        Try
            srReadCalnedFile = New System.IO.StreamReader(NameReadCalnedFile, System.Text.Encoding.GetEncoding(1251))
            Dim strReadCalnedFile As String
            Dim y As Integer

            'Считываем первую строку
            strReadCalnedFile = srReadCalnedFile.ReadLine()

            For i = 0 To 11 'Таблица
                ' Each table is cleared only when its turn comes. If an exception occurs midway,
                ' the earlier tables already hold file data, the current one is partial, and the
                ' later ones keep their old rows.
                DTData(i).Clear()

                ' At end of file ReadLine returns Nothing, which VB compares as equal to "". A
                ' file with fewer tables therefore ends the current table, and every remaining
                ' table is cleared and left empty.
                While strReadCalnedFile <> "" 'Строки (0-71)
                    DTData(i).Rows.Add()


                    ' The split is on both space and tab. Repeated separators produce empty items,
                    ' so "5  7" gives "5", "", "7".
                    Dim arrReadCalnedFile As String() = strReadCalnedFile.Split(" "c, ControlChars.Tab)
                    'Разбиваем строку на столбцы их записываем в таблицу
                    y = 0 ' Индекс (0-2) 
                    For Each item As String In arrReadCalnedFile 'Записываем строки
                        ' Empty items are skipped but still counted by y, so a blank middle field
                        ' leaves that column unset rather than moving the next value left. A
                        ' non-empty item beyond the table's last column throws and is caught
                        ' below.
                        If item.Trim <> "" Then
                            ' The DataTable converts the text to the column's type. Text that
                            ' cannot be converted throws, and the load stops with the error
                            ' message.
                            DTData(i).Rows(DTData(i).Rows.Count - 1).Item(y) = item
                        End If
                        y += 1
                    Next
                    strReadCalnedFile = srReadCalnedFile.ReadLine()
                End While

                ' Anything after the blank line that ends the twelfth table is never read.
                If i = 11 Then
                    srReadCalnedFile.Close()
                    If tsmRus.Checked Then tsslbLoadInd.Text = "Данные загружены"
                    If tsmEng.Checked Then tsslbLoadInd.Text = "Data is loaded"
                Else
                    ' Skips past the blank separator to the first row of the next table. Two
                    ' consecutive blank lines would therefore make the next table empty.
                    strReadCalnedFile = srReadCalnedFile.ReadLine()
                End If
            Next
        Catch ex As Exception
            ' The reader may still be Nothing if opening the file itself failed.
            If srReadCalnedFile IsNot Nothing Then srReadCalnedFile.Close()
            If tsmRus.Checked Then tsslbLoadInd.Text = "Ошибка! Данные не загружены!"
            If tsmEng.Checked Then tsslbLoadInd.Text = "Error! Data is not loaded!"
        End Try
    End Sub


#End Region

    ''' <summary>
    ''' Same reset as btnReload_Click, but it also sets Timer1 to 100 ms.
    ''' </summary>
    Private Sub btnReloadDat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReloadDat.Click
        iFaza = 10
        Timer1.Interval = 100
        iPage = &H186A0
        iKontrolAdresa = 0
        tbInfo.Text = ""
    End Sub


    Private Sub Label11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label11.Click

    End Sub

    Private Sub cbPodtyashka_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbPodtyashka.CheckedChanged

    End Sub

    ''' <summary>
    ''' Single-address mode (Label19, cbAdrrDUT, cbIgnorDUT) and extended table addressing (gbExt)
    ''' are mutually exclusive: checking chbExt enables only gbExt, and clearing it enables only the
    ''' single-address controls.
    ''' </summary>
    Private Sub chbExt_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chbExt.CheckedChanged
        If chbExt.Checked = True Then
            Label19.Enabled = False
            cbAdrrDUT.Enabled = False
            cbIgnorDUT.Enabled = False
            gbExt.Enabled = True
        Else
            Label19.Enabled = True
            cbAdrrDUT.Enabled = True
            cbIgnorDUT.Enabled = True
            gbExt.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' The twelve buttons sit in separate group boxes, and Windows Forms keeps radio buttons
    ''' exclusive only within one container, so this handler clears the others itself. Each
    ''' Dial.Checked = False fires this handler again, but the Checked test below makes those calls
    ''' return at once.
    ''' </summary>
    Private Sub RdBtnSelTable_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged, RadioButton2.CheckedChanged, RadioButton1.CheckedChanged, RadioButton10.CheckedChanged, RadioButton11.CheckedChanged, RadioButton12.CheckedChanged, RadioButton7.CheckedChanged, RadioButton9.CheckedChanged, RadioButton8.CheckedChanged, RadioButton4.CheckedChanged, RadioButton5.CheckedChanged, RadioButton6.CheckedChanged

        Dim CurRadionButton As RadioButton = DirectCast(sender, RadioButton)

        If CurRadionButton.Checked = True Then
            ' Controls are matched by TypeName, so only direct children of gbReplTable whose type
            ' is exactly GroupBox, and radio buttons placed directly inside them, take part. A
            ' subclass or a further nesting level is not seen.
            Dim ctrl, groupBoxDial As Object
            Dim groupBoxData As GroupBox

            For Each ctrl In gbReplTable.Controls
                If TypeName(ctrl) = "GroupBox" Then

                    'Открываем GroupBox
                    groupBoxData = ctrl
                    For Each groupBoxDial In groupBoxData.Controls
                        If TypeName(groupBoxDial) = "RadioButton" Then
                            Dim Dial As RadioButton = groupBoxDial
                            ' TabIndex doubles as the index into DTData. Each of the twelve
                            ' buttons needs a distinct TabIndex from 0 to 11, or the grid shows
                            ' the wrong table or the index falls outside the array.
                            If (Dial.TabIndex = CurRadionButton.TabIndex) Then
                                uiSelTable = CurRadionButton.TabIndex
                                DataGridView1.DataSource = DTData(uiSelTable)
                            Else Dial.Checked = False
                            End If
                        End If
                    Next

                End If

            Next

        End If
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged

    End Sub

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes sure the base form is disposed even when disposing the component container
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
