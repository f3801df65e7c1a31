' Switches the visible text of the TorroRa form between Russian and English, opens the serial port
' when the form first appears, and saves and loads the calibration table DTData as a text file.
' psRus and psEng each assign captions to menus, labels, buttons, group boxes, radio buttons and
' tab pages, then rename the data columns of DTData and DTSumm by index. Runtime messages and
' status texts choose their language from the check state of tsmRus and tsmEng rather than from
' either routine. The save and load handlers share one file layout: the first three DTData columns
' of each row on one line, separated by spaces, in code page 1251.
Imports System.IO.Ports
Imports System.Text

Partial Public Class TorroRa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Assigns Russian captions, then renames the DTData and DTSumm columns. Only Text and
    ''' ColumnName properties change, and nothing is read from the device. A control given text in
    ''' only one of the two language routines keeps whatever text the last call left on it, so a new
    ''' control needs an entry in both.
    ''' </summary>
    Private Sub psRus()
        ' Set Russian to Windows Form
        ФайлToolStripMenuItem.Text = "Файл"
        tsmiSaveKonfToFile.Text = "Сохранить конфигурацию в файл"
        tsmiLoadKonfFromFile.Text = "Прочитать конфигурацию из файла"
        ' These two captions belong to tsmiSaveTarrToFile_Click and tsmiLoadTarrFromFile_Click in
        ' this file, which write and read DTData.
        tsmiSaveTarrToFile.Text = "Сохранить калибровку/тарировку в файл"
        tsmiLoadTarrFromFile.Text = "Прочитать калибровку/тарировку из файла"
        НастройкиToolStripMenuItem.Text = "Настройки"
        tsmComPort.Text = "Настройка порта"
        tsmKalibrovka.Text = "Режим калибровки"
        ' Each language item shows its own language's name in both routines, so the way back to
        ' the other language stays readable whichever one is active.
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
        lbSmeschenAnalog.Text = "Смещение аналогового входа, В"
        Label10.Text = "Серийный номер (6 последних цифр)"
        btnAddZapis.Text = "Добавить запись"
        btnDeleteZap.Text = "Удалить текущую запись"
        btnDeleteAllZap.Text = "Удалить все записи"
        btnKalibrTarir.Text = "Сохранить данные"
        btnUpdate.Text = "Обновление встроенного ПО"
        btnProdactionKonfig.Text = "Установить заводские настройки"
        gbCount.Text = "Счетчики"
        GroupBox14.Text = "Объем по режимам, л"
        ' The underscore run is part of the caption. Any value previously shown in these labels is
        ' replaced by this placeholder each time the routine runs.
        lbPodSumm.Text = "Суммарный объем: __________"
        lbPodXX.Text = "Объем в режиме ""Холостой ход"": __________"
        lbPodNom.Text = "Объем в режиме ""Номинальный"": __________"
        lbPodPeregr.Text = "Объем в режиме ""Перегрузка"": __________"
        lbPodNakr.Text = "Объем в режиме ""Накрутка"": __________"
        GroupBox15.Text = "Время нахождения в режиме, ч"
        ' The time labels are overwritten the same way as the volume labels above, so a language
        ' switch resets them to the placeholder too.
        lbPodSummTime.Text = "Общее время: __________"
        lbPodXXTime.Text = "Время в режиме ""Холостой ход"": __________"
        lbPodNomTime.Text = "Время в режиме ""Номинальный"": __________"
        lbPodPeregrTime.Text = "Время в режиме ""Перегрузка"": __________"
        lbPodNakrTime.Text = "Время в режиме ""Накрутка"": __________"
        GroupBox22.Text = "Дополнительные счетчики"
        lbWorkObem.Text = "Общий объем: __________"
        lbWorkTime.Text = "Общее время работы: __________"
        gbImpulsSettings.Text = "Настройка импульсного входа"
        lbNormImp.Text = "Объем нормированного импульса, мл"
        gbPorogMode.Text = "Пороги режимов, л/ч"
        lbXX.Text = "Холостой ход"
        lbPeregr.Text = "Перегрузка"
        lbNakr.Text = "Накрутка"
        cbKoefImp.Text = "Коэфф. корректировки"
        lbXXKoef.Text = "Холостой ход"
        lbNominKoef.Text = "Номинальный"
        lbPeregrKoef.Text = "Перегрузка"
        btnReReadImp.Text = "Прочесть данные"
        btnSaveDataImp.Text = "Сохранить данные"
        btnReRead.Text = "Конфигурация"
        TabPage1.Text = "Импульсный датчик"
        TabPage2.Text = "Информация"
        TabPage3.Text = "Тарировка"
        TabPage4.Text = "Обновление ПО"
        TabPage5.Text = "Тензодатчики CAN"
        TabPage6.Text = "Сумматор"
        TabPage8.Text = "Система взвешивания"
        ' Overwrites whatever status the strip label held, so a language change also resets the
        ' status text to the device-search caption.
        tsslbLoadInd.Text = "Поиск устройства"
        cbResetKonfig.Text = "Сбросить настройки при обновлении"
        lbAddrSumm.Text = "Адрес сумматора"
        cbAddrSummIgnor.Text = "Игнорировать"
        btnKonfig1.Text = "Сохранить данные"
        btnEreserCounters.Text = "Обнулить счетчики"
        cbPasivSummator.Text = "Пассивный сумматор"
        gbMode.Text = "Режим работы"
        rbCalibratorDUT.Text = "Калибратор ДУТ"
        rbSummator.Text = "Сумматор"
        rbSummator1rashod.Text = "Сумматор 1 расходомер"
        rbDifference01.Text = "Difference 01"
        rbDifference02.Text = "Difference 02"
        rbAnalogSensor.Text = "Аналоговый датчик"
        rbChastotnSensor.Text = "Частотный датчик"
        rbImpulsSensor.Text = "Импульсный датчик"
        rbTenzoSensors.Text = "Тензодатчик CAN"
        rbSensorsCAN.Text = "Расходомеры, дуты, датчики веса CAN"
        rbSystemWeight.Text = "Система взвешивания"
        gbInterfaces.Text = "Интерфейсы"
        gbKline.Text = "Kline / Аналоговый, частотный, импульсный входы"
        rbExternalNetworkKline.Text = "Внешняя сеть Kline"
        rbInternalNetworkKline.Text = "Внутренняя сеть Kline"
        rbAnalogInput.Text = "Аналоговый вход"
        rbImpulsInput.Text = "Импульсный вход"
        rbChastotnInput.Text = "Частотный вход"
        cbPodtagkaKline.Text = "Подтягивание входа к питанию"
        lbSmeschenAnalog.Text = "Смещение аналогового входа, В"
        gbProtocolKline.Text = "Протокол"
        rbKlineProtocolKline.Text = "Kline (Внутренний)"
        rbOmnicommProtocolKline.Text = "LLS"
        rbModBUSProtocolKline.Text = "ModBUS"
        gbRS485_1.Text = "RS485_1"
        rbInternalNetworkRS485_1.Text = "Внутренняя сеть RS485_1"
        rbExternalNetworkRS485_1.Text = "Внешняя сеть RS485_1"
        cbPodtagkaRS485_1.Text = "Подтяжка RS485_1"
        cbTerminatorRS485_1.Text = "Терминатор RS_485_1"
        lbSpeedRS485_1.Text = "Скорость RS485_1, бод"
        gbProtocolRS485_1.Text = "Протокол"
        rbKlineProtocolRS485_1.Text = "Kline (Внутренний)"
        rbOmnicommProtocolRS485_1.Text = "LLS"
        rbModBUSProtocolRS485_1.Text = "MobBUS"
        gbRS485_2_CAN.Text = "RS485_2_CAN"
        rbCAN.Text = "CAN"
        rbInternalNetworkRS485_2.Text = "Внутренняя сеть RS485_2"
        rbExternalNetworkRS485_2.Text = "Внешняя сеть RS485_2"
        cbPodtuagkaRS485_2_CAN.Text = "Подтяжка RS485_2/CAN"
        cbTerminatorRS485_2_CAN.Text = "Терминатор RS485_2/CAN"
        lbSpeedRS485_2_CAN.Text = "Скорость RS485_2, бод"
        gbProtocolRS485_2_CAN.Text = "Протокол"
        rbJ1939Protocol.Text = "J1939 (CAN)"
        rbKlineProtocolRS485_2.Text = "Kline (Внутренний)"
        rbOmnicmmProtocolRS485_2.Text = "LLS"
        rbModBUSProtocolRS485_2.Text = "ModBUS"
        gbRS232.Text = "RS232"
        rbInternalNetworkRS232.Text = "Внутренняя сеть RS232"
        rbExternalNetworkRS232.Text = "Внешняя сеть RS232"
        lbSpeedRS232.Text = "Скорость RS232, бод"
        gbProtocolRS232.Text = "Протокол"
        rbKlineProtocolRS232.Text = "Kline (Внутренний)"
        rbOmnicommProtocolRS232.Text = "LLS"
        rbModBUSProtocolRS232.Text = "ModBUS"
        btnSaveData.Text = "Сохранить данные"
        btnReReadAll.Text = "Прочесть данные"
        gbSetAddrTenzo.Text = "Настройка адреса"
        gbSetNetWorkAdrTenzo.Text = "Настройка сети датчиков"
        gbCalibrTenzo.Text = "Калибровка"
        gbTruckTenzo.Text = "Грузовик"
        gbTrailerTenzo.Text = "Прицеп"
        lbAdrSetAdrTenzo.Text = "Адрес датчика:"
        lbAdrCalibrTenzo.Text = "Адрес датчика:"
        lbNewAdrTenzo.Text = "Новый адрес:"
        btnSetAdrTenzo.Text = "Установить"
        rbModeCalibrTenzo.Text = "Режим калибровки"
        rbModeWorkTenzo.Text = "Рабочий режим"
        lbValueTenzo.Text = "Значение эталона, кг:"
        btnEmptyTenzo.Text = "Захват нуля"
        btnRefTenzo.Text = "Захват эталона"
        lbSens11Tenzo.Text = "Адрес датчик 1:"
        lbSens12Tenzo.Text = "Адрес датчик 2:"
        lbSens13Tenzo.Text = "Адрес датчик 3:"
        lbSens14Tenzo.Text = "Адрес датчик 4:"
        lbSens21Tenzo.Text = "Адрес датчик 1:"
        lbSens22Tenzo.Text = "Адрес датчик 2:"
        lbSens23Tenzo.Text = "Адрес датчик 3:"
        lbSens24Tenzo.Text = "Адрес датчик 4:"
        btnSaveDataTenzo.Text = "Сохранить данные"
        btnReReadAllTenzo.Text = "Прочесть данные"
        lbStatusTenzo.Text = "Статус:"
        lbCalibrTenzo.Text = "Калибр."
        lbCodADC.Text = "Код АЦП:"
        lbVoltTempTenzo.Text = "Напряжение на сенсоре температуры:"
        lbAdrDisplayCAN.Text = "Адрес DisplayCAN во внешней сети"
        lbMaxNagr.Text = "Максимальная допустимая нагрузка, кг"
        btnSaveDataDif.Text = "Сохранить данные"
        gbSettingsLLSProtocol.Text = "Настройки LLS протокола"
        gbSettingsSystemWeight.Text = "Настройки"
        lbAxle1.Text = "Адрес (Ось 1):"
        lbAxle2.Text = "Адрес (Ось 2):"
        lbAxle3.Text = "Адрес (Ось 3):"
        lbAxle4.Text = "Адрес (Ось 4):"
        lbAxle5.Text = "Адрес (Ось 5):"
        lbAxle6.Text = "Адрес (Ось 6):"
        lbLoadAllFura.Text = "Адрес (Вес автопоезда):"
        lbLoadPricep.Text = "Адрес (Вес прицепа):"
        lbCargo.Text = "Адрес (Вес груза):"
        lbCargoPricep.Text = "Адрес (Вес груза в прицепе):"
        cbAutoVydacha.Text = "Автоматическая выдача"
        lbPeriodGroup.Text = "Период выдачи группы параметров, мс:"
        lbDelay.Text = "Время задержки между выдачью параметров, мс:"
        lbPorogPeregr.Text = "Порог индикации перегрузки по оси, кг:"
        btnSaveDataWeight.Text = "Сохранить данные"
        btnReReadWeight.Text = "Прочесть данные"

        ' The try swallows failures such as DTData having fewer than three columns or a new name
        ' already used by another column. Renames after the failing one in this block are skipped,
        ' and column 0 keeps its name.
        Try
            ' Column 1 first gets the voltage heading and is overwritten below when the frequency
            ' sensor mode is checked. The heading therefore follows rbChastotnSensor at the moment
            ' of the call, and changing that radio button later does not rename the column unless
            ' a language routine runs again.
            DTData.Columns.Item(1).ColumnName = "Напржение, В"
            DTData.Columns.Item(2).ColumnName = "Объем, л"
            If rbChastotnSensor.Checked Then
                DTData.Columns.Item(1).ColumnName = "Частота, Гц"
                DTData.Columns.Item(2).ColumnName = "Объем, л"
            End If
        Catch ex As Exception

        End Try
        ' This is a separate try so that a failure renaming DTData does not stop DTSumm from being
        ' renamed. Column 0 keeps its name.
        Try
            ' Columns 1 to 4 are renamed in order, so an exception on one leaves that column and
            ' the ones after it with their previous names.
            DTSumm.Columns.Item(1).ColumnName = "Адрес"
            DTSumm.Columns.Item(2).ColumnName = "Объем, л"
            DTSumm.Columns.Item(3).ColumnName = "Минимальное показание"
            DTSumm.Columns.Item(4).ColumnName = "Максимальное показание"
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' English counterpart of psRus. Each call overwrites every caption it sets, so the last
    ''' routine called decides the language of those controls regardless of earlier calls.
    ''' </summary>
    Private Sub psEng()
        ' Set English to Windows Form
        ФайлToolStripMenuItem.Text = "File"
        tsmiSaveKonfToFile.Text = "Save Configuration to File"
        tsmiLoadKonfFromFile.Text = "Load Configuration from File"
        tsmiSaveTarrToFile.Text = "Save сalibration/taring to File"
        tsmiLoadTarrFromFile.Text = "Load сalibration/taring from File"
        НастройкиToolStripMenuItem.Text = "Settings"
        tsmComPort.Text = "Port Settings"
        tsmKalibrovka.Text = "Calibration Mode"
        tsmEng.Text = "English"
        ' Both routines keep the same two language captions, which gives the language menu stable
        ' labels.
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
        lbSmeschenAnalog.Text = "Offset of the analog Input, V"
        Label10.Text = "Serial Number (the last 6 Digits)"
        btnAddZapis.Text = "Add Record"
        btnDeleteZap.Text = "Delete current Record"
        btnDeleteAllZap.Text = "Delete all Records"
        btnKalibrTarir.Text = "Save data"
        btnUpdate.Text = "Firmware update"
        btnProdactionKonfig.Text = "Default Settings"
        gbCount.Text = "Counts"
        GroupBox14.Text = "Volume acc. to Modes, l"
        ' As in psRus, the placeholder caption replaces any value shown in these labels.
        lbPodSumm.Text = "Total Volume: __________"
        lbPodXX.Text = "Volume in the Mode ""Idle"": __________"
        lbPodNom.Text = "Volume in the Mode ""Nominal"": __________"
        lbPodPeregr.Text = "Volume in the Mode ""Overload"": __________"
        lbPodNakr.Text = "Volume in the Mode ""Cheat"": __________"
        GroupBox15.Text = "Time in the Mode, h"
        lbPodSummTime.Text = "Total Time: __________"
        lbPodXXTime.Text = "Time in the Mode ""Idle"": __________"
        lbPodNomTime.Text = "Time in the Mode ""Nominal"": __________"
        lbPodPeregrTime.Text = "Time in the Mode ""Overload"": __________"
        lbPodNakrTime.Text = "Time in the Mode ""Cheat"": __________"
        GroupBox22.Text = "Additional Counters "
        lbWorkObem.Text = "Total Volume: __________"
        lbWorkTime.Text = "Total Time of Work: __________"
        gbImpulsSettings.Text = "Pulse input setting"
        lbNormImp.Text = "Volume of normalized impulse, ml"
        gbPorogMode.Text = "Thresholds of modes, l/h"
        lbXX.Text = "Idling"
        lbPeregr.Text = "Overload"
        lbNakr.Text = "Cheat"
        cbKoefImp.Text = "Coeff. adjustments"
        lbXXKoef.Text = "Idling"
        lbNominKoef.Text = "Nominal"
        lbPeregrKoef.Text = "Overload"
        btnReReadImp.Text = "Read data"
        btnSaveDataImp.Text = "Save data"
        btnReRead.Text = "Configuration"
        TabPage1.Text = "Flow meter (pulse)"
        TabPage2.Text = "Information"
        TabPage3.Text = "Taring"
        TabPage4.Text = "Software Update"
        ' TabPage6 is set before TabPage5 here. Order does not matter because each assignment is
        ' independent.
        TabPage6.Text = "Adder"
        TabPage5.Text = "Strain sensors (CAN)"
        TabPage8.Text = "Weighing system"
        ' A language switch also replaces the current status text with this caption.
        tsslbLoadInd.Text = "Device Search"
        cbResetKonfig.Text = "Erase configuration"
        lbAddrSumm.Text = "Adder address"
        cbAddrSummIgnor.Text = "Ignore"
        btnKonfig1.Text = "Save data"
        btnEreserCounters.Text = "Reset counters"
        cbPasivSummator.Text = "Passive adder"
        gbMode.Text = "Mode"
        rbCalibratorDUT.Text = "Calibrator LLS"
        rbSummator.Text = "Adder"
        rbSummator1rashod.Text = "Adder 1 flowmeter"
        rbDifference01.Text = "Difference 01"
        rbDifference02.Text = "Difference 02"
        rbAnalogSensor.Text = "Level sensor (analog)"
        rbChastotnSensor.Text = "Level sensor (frequency)"
        rbImpulsSensor.Text = "Flow meter (pulse)"
        rbTenzoSensors.Text = "Strain sensors (CAN)"
        rbSensorsCAN.Text = "Fuel meter, level and load sensor, (CAN)"
        rbSystemWeight.Text = "Weighing system"
        gbInterfaces.Text = "Interfaces"
        gbKline.Text = "Kline / Analog, frequency, pulse inputs"
        rbExternalNetworkKline.Text = "External Kline Network"
        rbInternalNetworkKline.Text = "Internal Kline Network"
        rbAnalogInput.Text = "Analog input"
        rbImpulsInput.Text = "Pulse input"
        rbChastotnInput.Text = "Frequency input"
        cbPodtagkaKline.Text = "Pulling up the power input"
        lbSmeschenAnalog.Text = "Analog input offset, V"
        gbProtocolKline.Text = "Protocol"
        rbKlineProtocolKline.Text = "Kline (Internal)"
        rbOmnicommProtocolKline.Text = "LLS"
        rbModBUSProtocolKline.Text = "ModBUS"
        gbRS485_1.Text = "RS485_1"
        rbInternalNetworkRS485_1.Text = "Internal network RS485_1"
        rbExternalNetworkRS485_1.Text = "External network RS485_1"
        cbPodtagkaRS485_1.Text = "Pull-up RS485_1"
        cbTerminatorRS485_1.Text = "Terminator RS_485_1"
        lbSpeedRS485_1.Text = "RS485_1 speed, baud"
        gbProtocolRS485_1.Text = "Protocol"
        rbKlineProtocolRS485_1.Text = "Kline (Internal)"
        rbOmnicommProtocolRS485_1.Text = "LLS"
        rbModBUSProtocolRS485_1.Text = "MobBUS"
        gbRS485_2_CAN.Text = "RS485_2/CAN"
        rbCAN.Text = "CAN"
        rbInternalNetworkRS485_2.Text = "Internal network RS485_2"
        rbExternalNetworkRS485_2.Text = "External network RS485_2"
        cbPodtuagkaRS485_2_CAN.Text = "Pull-up RS485_2 / CAN"
        cbTerminatorRS485_2_CAN.Text = "Terminator RS485_2 / CAN"
        lbSpeedRS485_2_CAN.Text = "RS485_2 speed, baud"
        gbProtocolRS485_2_CAN.Text = "Protocol"
        rbJ1939Protocol.Text = "J1939 (CAN)"
        rbKlineProtocolRS485_2.Text = "Kline (Internal)"
        rbOmnicmmProtocolRS485_2.Text = "LLS"
        rbModBUSProtocolRS485_2.Text = "ModBUS"
        gbRS232.Text = "RS232"
        rbInternalNetworkRS232.Text = "Internal network RS232"
        rbExternalNetworkRS232.Text = "External network RS232"
        lbSpeedRS232.Text = "RS232 speed, baud"
        gbProtocolRS232.Text = "Protocol"
        rbKlineProtocolRS232.Text = "Kline (Internal)"
        rbOmnicommProtocolRS232.Text = "LLS"
        rbModBUSProtocolRS232.Text = "ModBUS"
        btnSaveData.Text = "Save data"
        btnReReadAll.Text = "Read data"
        gbSetAddrTenzo.Text = "Address setting"
        gbSetNetWorkAdrTenzo.Text = "Sensor network setup"
        gbCalibrTenzo.Text = "Calibration"
        gbTruckTenzo.Text = "Truck"
        gbTrailerTenzo.Text = "Trailer"
        lbAdrSetAdrTenzo.Text = "Sensor address:"
        lbAdrCalibrTenzo.Text = "Sensor address:"
        lbNewAdrTenzo.Text = "New address:"
        btnSetAdrTenzo.Text = "Set address"
        rbModeCalibrTenzo.Text = "Calibration Mode"
        rbModeWorkTenzo.Text = "Work mode"
        lbValueTenzo.Text = "Reference value, kg:"
        btnEmptyTenzo.Text = "Empty"
        btnRefTenzo.Text = "Full"
        lbSens11Tenzo.Text = "Address Sensor 1:"
        lbSens12Tenzo.Text = "Address Sensor 2:"
        lbSens13Tenzo.Text = "Address Sensor 3:"
        lbSens14Tenzo.Text = "Address Sensor 4:"
        lbSens21Tenzo.Text = "Address Sensor 1:"
        lbSens22Tenzo.Text = "Address Sensor 2:"
        lbSens23Tenzo.Text = "Address Sensor 3:"
        lbSens24Tenzo.Text = "Address Sensor 4:"
        btnSaveDataTenzo.Text = "Save data"
        btnReReadAllTenzo.Text = "Read data"
        lbStatusTenzo.Text = "Status:"
        lbCalibrTenzo.Text = "Calibr."
        lbCodADC.Text = "ADC Code:"
        lbVoltTempTenzo.Text = "Temperature sensor voltage:"
        lbAdrDisplayCAN.Text = "DisplayCAN Address on the External Network"
        lbMaxNagr.Text = "Maximum permissible load, kg"
        btnSaveDataDif.Text = "Save data"
        gbSettingsLLSProtocol.Text = "LLS Protocol Settings"
        gbSettingsSystemWeight.Text = "Settings"
        lbAxle1.Text = "Address (Axis 1):"
        lbAxle2.Text = "Address (Axis 2):"
        lbAxle3.Text = "Address (Axis 3):"
        lbAxle4.Text = "Address (Axis 4):"
        lbAxle5.Text = "Address (Axis 5):"
        lbAxle6.Text = "Address (Axis 6):"
        lbLoadAllFura.Text = "Address (Road train weight):"
        lbLoadPricep.Text = "Address (Trailer Weight):"
        lbCargo.Text = "Address (Shipping Weight):"
        lbCargoPricep.Text = "Address (Weight of cargo in trailer):"
        cbAutoVydacha.Text = "Periodic auto-output of data"
        lbPeriodGroup.Text = "Auto-output interval, ms:"
        lbDelay.Text = "Delay between auto-output messages, ms:"
        lbPorogPeregr.Text = "Axis overload indication threshold, kg:"
        btnSaveDataWeight.Text = "Save data"
        btnReReadWeight.Text = "Read data"

        ' The same column indexes are used as in psRus, and the save and load handlers work by
        ' index, not by name. A table written under one language therefore loads correctly under
        ' the other.
        Try
            DTData.Columns.Item(1).ColumnName = "Voltage, V"
            DTData.Columns.Item(2).ColumnName = "Volume, l"
            ' The frequency heading replaces the voltage heading only while rbChastotnSensor is
            ' checked at call time.
            If rbChastotnSensor.Checked Then
                DTData.Columns.Item(1).ColumnName = "Frequency, Hz"
                DTData.Columns.Item(2).ColumnName = "Volume, l"
            End If
        Catch ex As Exception
        End Try
        ' The DTSumm renames are kept apart from the DTData renames so that an exception above
        ' does not stop them. A failure here still leaves later DTSumm columns with their earlier,
        ' possibly Russian, names.
        Try
            DTSumm.Columns.Item(1).ColumnName = "Address"
            DTSumm.Columns.Item(2).ColumnName = "Volume, l"
            DTSumm.Columns.Item(3).ColumnName = "Minimal Value"
            DTSumm.Columns.Item(4).ColumnName = "Maximal Value"
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the form is first displayed and opens the port named in the saved
    ''' My.Settings.ComPort. The timers and the fields iFaza, iPage and iKontrolAdresa are set only
    ''' after Open returns, so a failed open starts no timer here and leaves those fields as they
    ''' were.
    ''' </summary>
    Private Sub TorroRa_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            SerialPort1.PortName = My.Settings.ComPort
            SerialPort1.Open()
            iFaza = 10
            Timer1.Enabled = True
            Timer2.Enabled = True
            iPage = 100000
            iKontrolAdresa = 0
        Catch ex As Exception
            ' Russian is tried first and exits, so with both language items checked only the
            ' Russian box appears. With neither checked, no message is shown, and the form stays
            ' up with the port not opened.
            If tsmRus.Checked = True Then
                MessageBox.Show("Ошибка открытия порта: " + SerialPort1.PortName + "! Выберите в настройках действующий COM порт!", "Ошибка!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If tsmEng.Checked = True Then
                MessageBox.Show("Port open Error: " + SerialPort1.PortName + "! Select from Settings operating COM Port!", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

        End Try
    End Sub

    Private Sub rbDatNot_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub rbDatP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub rbDatG_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    ''' <summary>
    ''' Writes DTData to a .sat text file that tsmiLoadTarrFromFile_Click can read back. Code page
    ''' 1251 (Windows Cyrillic) is used so Cyrillic text survives the round trip. Only columns 0 to
    ''' 2 are written, one row per line, with single spaces between fields.
    ''' </summary>
    Private Sub tsmiSaveTarrToFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiSaveTarrToFile.Click
        Dim sFile As String
        SaveFileDialog1.Filter = "sat files (*.sat)|*.sat"
        ' The suggested name is iTipPribora, then the serial padded to six digits, then an
        ' underscore, six digits of two-digit year, month and day, another underscore, and six
        ' digits of hour, minute and second. For example, iTipPribora 3 and u32SerNom 4521 give a
        ' name starting "3004521_". A serial above 999999 prints all of its digits.
        SaveFileDialog1.FileName = iTipPribora.ToString() + Format(u32SerNom, "000000") + "_" + Format(Date.Now.Year Mod 100, "00") + Format(Date.Now.Month, "00") + Format(Date.Now.Day, "00") + "_" + Format(Date.Now.Hour, "00") + Format(Date.Now.Minute, "00") + Format(Date.Now.Second, "00")
        ' Cancel, or any result other than OK, leaves the disk untouched.
        If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        ' Comparing with > "" is true for any non-empty string, so this only rejects an empty
        ' name.
        If SaveFileDialog1.FileName > "" Then
            sFile = SaveFileDialog1.FileName
        Else
            Exit Sub
        End If
        Try
            ' False overwrites an existing file instead of appending. Using disposes the writer
            ' even if a row throws, and the catch below then reports the failure. Rows written
            ' before the error stay in the file.
            Using writer As New IO.StreamWriter(sFile, False, System.Text.Encoding.GetEncoding(1251))
                Dim i As Integer
                ' Ends any cell edit still open in DataGridView1 before DTData is read.
                DataGridView1.EndEdit()
                ' A DBNull cell prints as an empty string, giving two spaces in a row. The loader
                ' keeps column positions for such gaps because it advances its column index for
                ' empty fields too. Example: the row 1, empty, 5 is written as "1  5", splits back
                ' into "1", "", "5", and fills columns 0 and 2.
                For i = 0 To DTData.Rows.Count - 1
                    writer.Write(DTData.Rows(i).Item(0).ToString + " ")
                    writer.Write(DTData.Rows(i).Item(1).ToString + " ")
                    writer.Write(DTData.Rows(i).Item(2).ToString + vbNewLine)
                Next
                writer.Close()
            End Using
            ' Both status lines run in turn, so with both language items checked the English text
            ' is the one left showing.
            If tsmRus.Checked Then tsslbLoadInd.Text = "Данные сохранены"
            If tsmEng.Checked Then tsslbLoadInd.Text = " Data is saved"
        Catch ex As Exception
            If tsmRus.Checked Then tsslbLoadInd.Text = "Ошибка! Данные не сохранены!"
            If tsmEng.Checked Then tsslbLoadInd.Text = "Error! Data is not saved!"
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the rows of DTData with a file in the layout written by tsmiSaveTarrToFile_Click,
    ''' one table row per line. Each line adds its row before any field is parsed, so a blank line
    ''' becomes a row holding only the columns' default values.
    ''' </summary>
    Private Sub tsmiLoadTarrFromFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiLoadTarrFromFile.Click
        Dim sFile As String
        Dim linee As String
        OpenFileDialog1.Filter = "sat files (*.sat)|*.sat"
        ' The dialog result is not examined. Clearing the name first lets the check below treat a
        ' cancelled dialog, which leaves the name empty, as a request to stop.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        If OpenFileDialog1.FileName > "" Then
            sFile = OpenFileDialog1.FileName
        Else
            Exit Sub
        End If
        ' Declared outside the Try so that a failed read still closes the file.
        Dim reader As IO.StreamReader = Nothing
        Try
            ' Uses the same code page as the saver, so Cyrillic text reads back as it was written.
            reader = New IO.StreamReader(sFile, System.Text.Encoding.GetEncoding(1251))
            linee = reader.ReadLine()
            ' The table is emptied only after the file has opened and its first line has been
            ' read, so a file that cannot be opened leaves the old rows in place. An empty file
            ' clears the table and still reports success.
            DTData.Clear()
            Dim j As Integer
            While Not (linee Is Nothing)
                DTData.Rows.Add()
                Dim fields() As String
                ' Spaces and tabs both separate fields. Consecutive separators produce empty
                ' fields, which are skipped but still counted, so later fields keep their columns.
                fields = linee.Split(New Char() {" "c, Chr(9)})
                j = 0
                For Each stroka As String In fields
                    ' The text goes in as a string, and DTData converts it to each column's type.
                    ' Text it cannot convert throws into the catch, as does a line with more
                    ' fields than DTData has columns. The rows read so far then stay in the table.
                    ' A leading space shifts every field one column right.
                    If stroka.Trim <> "" Then DTData.Rows(DTData.Rows.Count - 1).Item(j) = stroka
                    ' The index advances for every field, empty or not, which is what keeps the
                    ' gaps written by the saver aligned.
                    j = j + 1
                Next
                linee = reader.ReadLine()
            End While
            reader.Close()
            ' As in the saver, the English status wins when both language items are checked.
            If tsmRus.Checked Then tsslbLoadInd.Text = "Данные загружены"
            If tsmEng.Checked Then tsslbLoadInd.Text = "Data is loaded"
        Catch ex As Exception
            ' Closes the file if the failure came after it opened. The reader is Nothing when the
            ' constructor itself threw, so the check avoids a second exception inside the catch.
            If reader IsNot Nothing Then reader.Close()
            If tsmRus.Checked Then tsslbLoadInd.Text = "Ошибка! Данные не загружены!"
            If tsmEng.Checked Then tsslbLoadInd.Text = "Error! Data is not loaded!"
        End Try
    End Sub

End Class
