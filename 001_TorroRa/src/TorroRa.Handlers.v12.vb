' Handles the form's menu, button and radio-button events: it sets the English captions, opens the
' serial port when the form is shown, saves and loads the calibration/taring table as a text file,
' and asks for a counter reset. The form fields iFaza, iPage and iKontrolAdresa are written by
' three handlers with different values. Only TorroRa_Shown opens SerialPort1 and enables Timer1
' and Timer2. The tsmRus and tsmEng check items decide which text each handler shows. Every
' handler tests both items separately, so if neither is checked, no message or status text is set.
Imports System.IO
Imports System.Text
Partial Public Class TorroRa
    Inherits System.Windows.Forms.Form

    'Является обязательной для конструктора форм Windows Forms

    Private Sub psEng()
        ФайлToolStripMenuItem.Text = "File"
        ' Only Text properties are assigned here. The tsmRus/tsmEng check marks are left alone,
        ' and the handlers below use those marks, not these captions, to pick the language of
        ' later messages.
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

        GroupBox2.Text = "Input"

        cbPodUpit.Text = "Pull-up Input to Power"
        rbPulsInput.Text = "Pulse Input"
        rbKline.Text = "Adder"
        rbKline1Rasxod.Text = "Adder 1 flowmeter"
        rbFin.Text = "Frequency Input"
        rbUin.Text = "Analog Input"

        Label1.Text = "Offset of the analog Input, V"

        GroupBox4.Text = "Setting the Pulse Input"
        Label12.Text = "Volume of Pulse, ml"

        GroupBox1.Text = "Thresholds of Modes, l/h"
        Label4.Text = "Idle"
        Label7.Text = "Cheat"
        Label8.Text = "Overload"

        GroupBox6.Text = "Conversion Factors"
        Label9.Text = "Idle"
        Label2.Text = "Overload"
        Label11.Text = "Nominal"

        Label10.Text = "Serial Number (the last 6 Digits)"

        btnKonfig.Text = "Save Configuration Data"
        btnAddZapis.Text = "Add Record"
        btnDeleteZap.Text = "Delete current Record"
        btnDeleteAllZap.Text = "Delete all Records"
        btnAppZapis.Text = "Current Record Up"
        btnDownZapis.Text = "Current Record Down"
        btnKalibrTarir.Text = "Save Taring Data"
        btnUpdate.Text = "Firmware update"
        btnProdactionKonfig.Text = "Default Settings"

        GroupBox14.Text = "Volume acc. to Modes, l"
        ' This underscore run is the same blank placeholder that btnEreserCounters_Click writes
        ' back when a counter reset is confirmed.
        lbPodSumm.Text = "Total Volume: __________"
        ' Chr(34) puts a double quote around the mode name, giving Volume in the Mode "Idle":
        ' __________.
        lbPodXX.Text = "Volume in the Mode " + Chr(34) + "Idle" + Chr(34) + ": __________"
        lbPodNom.Text = "Volume in the Mode " + Chr(34) + "Nominal" + Chr(34) + ": __________"
        lbPodPeregr.Text = "Volume in the Mode " + Chr(34) + "Overload" + Chr(34) + ": __________"
        lbPodNakr.Text = "Volume in the Mode " + Chr(34) + "Cheat" + Chr(34) + ": __________"

        GroupBox15.Text = "Time in the Mode, h"
        lbPodSummTime.Text = "Total Time: __________"
        lbPodXXTime.Text = "Time in the Mode " + Chr(34) + "Idle" + Chr(34) + ": __________"
        lbPodNomTime.Text = "Time in the Mode " + Chr(34) + "Nominal" + Chr(34) + ": __________"
        lbPodPeregrTime.Text = "Time in the Mode " + Chr(34) + "Overload" + Chr(34) + ": __________"
        lbPodNakrTime.Text = "Time in the Mode " + Chr(34) + "Cheat" + Chr(34) + ": __________"

        GroupBox22.Text = "Additional Counters "
        lbWorkObem.Text = "Total Volume: __________"
        lbWorkTime.Text = "Total Time of Work: __________"

        btnReRead.Text = "Configuration"
        TabPage2.Text = "Information"
        TabPage3.Text = "Taring"
        TabPage4.Text = "Software Update"
        TabPage5.Text = "Counters"
        TabPage6.Text = "Adder"

        tsslbLoadInd.Text = "Device Search"

        cbResetKonfig.Text = "Erase configuration"
        lbAddrSumm.Text = "Adder address"
        cbAddrSummIgnor.Text = "Ignore"
        rbSummKLineProt.Text = "K-Line (FLSs and flowmeters)"
        rbSummOmnicomProt.Text = "Omnicomm (FLSs and DifferenceT)"
        rbSummModbusProt.Text = "Modbus (FLSs and flowmeters)"
        btnKonfig1.Text = "Save Configuration Data"
        GroupBox3.Text = "Axle Load Sensors"
        rbDatNot.Text = "Not Use"
        rbDatP.Text = "Pressure Sensor (Difference 01)"
        rbDatG.Text = "Displacement Sensor (Difference 02)"
        Label3.Text = "Max Load, kg"

        GroupBox5.Text = "Interface"
        btnEreserCounters.Text = "Reset counters"
        cbPasivSummator.Text = "Passive adder"

        GroupBox7.Text = "Output (ModBus)"
        rbCalibratorDUT.Text = "Calibrator DUT"
        Label5.Text = "Baud rate"


    End Sub
    ''' <summary>
    ''' Delegates to psKonfigKalibrTarir; the button adds no logic of its own.
    ''' </summary>
    Private Sub btnKonfig1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKonfig1.Click
        psKonfigKalibrTarir()

    End Sub

    Private Sub TorroRa_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown

        Try
            ' The port name comes from the saved user setting, so a port chosen earlier is reused
            ' at startup.
            SerialPort1.PortName = My.Settings.ComPort
            SerialPort1.Open()

            ' These fields are set and the timers enabled only after Open returns. If Open throws,
            ' the timers stay disabled and the three fields keep their previous values.
            iFaza = 10
            Timer1.Enabled = True
            Timer2.Enabled = True
            iPage = 100000
            iKontrolAdresa = 0
        Catch ex As Exception
            ' After the Russian message the sub exits. The English branch runs only when Russian
            ' is not checked, and when neither is checked the exception is swallowed without a
            ' message.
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

    ''' <summary>
    ''' Restores the same starting values as TorroRa_Shown but neither reopens the port nor enables
    ''' the timers, so it has effect only after a successful open.
    ''' </summary>
    Private Sub btnReReadAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReReadAll.Click

        ' Same three values as TorroRa_Shown (phase 10, page 100000, address 0). The counter reset
        ' uses 600 and 100 instead.
        iFaza = 10
        iPage = 100000
        iKontrolAdresa = 0

    End Sub

    Private Sub rbDatNot_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbDatNot.CheckedChanged

        ' CheckedChanged also fires for the button losing its check, so the test keeps only the
        ' newly selected sensor type in charge of the header. Column index 2 is the third column
        ' of the taring table.
        If rbDatNot.Checked = True Then
            If tsmRus.Checked = True Then DTData.Columns.Item(2).ColumnName = "Объем, л"
            If tsmEng.Checked = True Then DTData.Columns.Item(2).ColumnName = "Volume, l"
        End If

    End Sub

    Private Sub rbDatP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbDatP.CheckedChanged

        If rbDatP.Checked = True Then
            ' The pressure and displacement sensor choices both label the third column as a mass
            ' in kg. Only "not used" shows it as a volume.
            If tsmRus.Checked = True Then DTData.Columns.Item(2).ColumnName = "Масса, кг"
            If tsmEng.Checked = True Then DTData.Columns.Item(2).ColumnName = "Load, kg"
        End If


    End Sub

    Private Sub rbDatG_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbDatG.CheckedChanged

        If rbDatG.Checked = True Then
            If tsmRus.Checked = True Then DTData.Columns.Item(2).ColumnName = "Масса, кг"
            If tsmEng.Checked = True Then DTData.Columns.Item(2).ColumnName = "Load, kg"
        End If

    End Sub

    Private Sub tsmiSaveTarrToFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiSaveTarrToFile.Click
        Dim sFileName As String
        Dim sw As StreamWriter
        Dim i As Int32

        SaveFileDialog1.Filter = "sat files (*.sat)|*.sat"
        ' Builds a default name from the device type, the serial number padded to six digits and a
        ' two-digit timestamp. For example, serial 1234 at 9 h 5 min 7 s contributes 001234 and
        ' 090507.
        SaveFileDialog1.FileName = lbTipPribora.Text + Format(u32SerNom, "000000") + "_" + Format(DateTime.Now.Year Mod 100, "00") + Format(DateTime.Now.Month, "00") + Format(DateTime.Now.Day, "00") + "_" + Format(DateTime.Now.Hour, "00") + Format(DateTime.Now.Minute, "00") + Format(DateTime.Now.Second, "00")
        If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        ' A cancelled dialog already exits above, and this check also rejects an empty name.
        If SaveFileDialog1.FileName > "" Then
            sFileName = SaveFileDialog1.FileName
        Else
            Exit Sub
        End If

        Try
            ' Code page 1251 (Windows Cyrillic) is also used by the loader, so text written here
            ' reads back with the same characters. False overwrites any existing file.
            sw = New StreamWriter(sFileName, False, System.Text.Encoding.GetEncoding(1251))
            ' The Using block disposes the writer even when a write throws, and the exception then
            ' reaches the Catch below.
            Using sw

                ' Commits the cell being edited in the grid into DTData, otherwise the last
                ' typed value would not be written.
                DataGridView1.EndEdit()

                ' Each table row becomes one line holding columns 0, 1 and 2, separated by single
                ' spaces. For example, values 1, 2.5 and 10 give "1 2.5 10". ToString follows the
                ' current culture's number format, and a value containing a space would be read
                ' back as extra fields.
                For i = 0 To DTData.Rows.Count - 1
                    sw.Write("" + DTData.Rows(i).Item(0).ToString + " ")
                    sw.Write("" + DTData.Rows(i).Item(1).ToString + " ")
                    sw.Write("" + DTData.Rows(i).Item(2).ToString + vbCrLf)
                Next

                sw.Close()
            End Using

            If tsmRus.Checked = True Then tsslbLoadInd.Text = "Данные сохранены"
            If tsmEng.Checked = True Then tsslbLoadInd.Text = " Data is saved"
        Catch ex As Exception
            If tsmRus.Checked = True Then tsslbLoadInd.Text = "Ошибка! Данные не сохранены!"
            If tsmEng.Checked = True Then tsslbLoadInd.Text = "Error! Data is not saved!"
        End Try

    End Sub

    Private Sub tsmiLoadTarrFromFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiLoadTarrFromFile.Click
        Dim sFileName As String
        Dim sr As StreamReader
        Dim s As String

        OpenFileDialog1.Filter = "sat files (*.sat)|*.sat"
        ' Clearing the name first means a cancelled dialog leaves it empty, so the check below
        ' exits even though the ShowDialog result is ignored.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        If OpenFileDialog1.FileName > "" Then
            sFileName = OpenFileDialog1.FileName
        Else
            Exit Sub
        End If

        Try
            sr = New StreamReader(sFileName, System.Text.Encoding.GetEncoding(1251))

            s = sr.ReadLine

            ' Existing rows are removed before anything is parsed. If reading fails partway, the
            ' table keeps only the rows added so far.
            DTData.Clear()

            ' ReadLine returns Nothing at the end of the stream, which ends the loop. A blank line
            ' still adds an empty row.
            While (Not s Is Nothing)
                DTData.Rows.Add()
                Dim words() As String
                Dim i As Integer
                ' The line is split on spaces and tabs. Each separator produces a word, so
                ' repeated separators give empty words, which are skipped but still advance i. For
                ' example, "1  2" with two spaces yields "1", "" and "2", putting 2 into column 2.
                ' An index beyond the last column throws and lands in the Catch.
                words = s.Split(New Char() {" ", vbTab})
                i = 0
                For Each word As String In words
                    If word.Trim <> "" Then
                        DTData.Rows(DTData.Rows.Count - 1).Item(i) = word
                    End If
                    i = i + 1
                Next word
                s = sr.ReadLine
            End While

            sr.Close()

            If tsmRus.Checked = True Then tsslbLoadInd.Text = "Данные загружены"
            If tsmEng.Checked = True Then tsslbLoadInd.Text = "Data is loaded"
        Catch ex As Exception
            ' The reader is closed here because the Try has no Using or Finally to release the
            ' file on failure.
            If sr IsNot Nothing Then sr.Close()
            If tsmRus.Checked = True Then tsslbLoadInd.Text = "Ошибка! Данные не загружены!"
            If tsmEng.Checked = True Then tsslbLoadInd.Text = "Error! Data is not loaded!"

        End Try


    End Sub

    Private Sub btnEreserCounters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEreserCounters.Click
        Dim dr As DialogResult
        ' Only an explicit No stops the reset; any other dialog result continues.
        If tsmRus.Checked = True Then dr = MessageBox.Show("Вы хотите обнулить счетчики?", "Внимание!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        If tsmEng.Checked = True Then dr = MessageBox.Show("You want to reset counters?", "Attention!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        If dr = DialogResult.No Then Exit Sub

        ' The counter labels go back to blank placeholders in the current language, so values
        ' shown before the reset are not mistaken for current ones.
        If tsmRus.Checked = True Then
            GroupBox14.Text = "Объем по режимам, л"
            lbPodSumm.Text = "Суммарный объем: __________"
            lbPodXX.Text = "Объем в режиме " + Chr(34) + "Холостой ход" + Chr(34) + ": __________"
            lbPodNom.Text = "Объем в режиме " + Chr(34) + "Номинальный" + Chr(34) + ": __________"
            lbPodPeregr.Text = "Объем в режиме " + Chr(34) + "Перегрузка" + Chr(34) + ": __________"
            lbPodNakr.Text = "Объем в режиме " + Chr(34) + "Накрутка" + Chr(34) + ": __________"

            GroupBox15.Text = "Время нахождения в режиме, ч"
            lbPodSummTime.Text = "Общее время: __________"
            lbPodXXTime.Text = "Время в режиме " + Chr(34) + "Холостой ход" + Chr(34) + ": __________"
            lbPodNomTime.Text = "Время в режиме " + Chr(34) + "Номинальный" + Chr(34) + ": __________"
            lbPodPeregrTime.Text = "Время в режиме " + Chr(34) + "Перегрузка" + Chr(34) + ": __________"
            lbPodNakrTime.Text = "Время в режиме " + Chr(34) + "Накрутка" + Chr(34) + ": __________"

            GroupBox22.Text = "Дополнительные счетчики"
            lbWorkObem.Text = "Общий объем: __________"
            lbWorkTime.Text = "Общее время работы: __________"
        End If

        If tsmEng.Checked = True Then
            GroupBox14.Text = "Volume acc. to Modes, l"
            lbPodSumm.Text = "Total Volume: __________"
            lbPodXX.Text = "Volume in the Mode " + Chr(34) + "Idle" + Chr(34) + ": __________"
            lbPodNom.Text = "Volume in the Mode " + Chr(34) + "Nominal" + Chr(34) + ": __________"
            lbPodPeregr.Text = "Volume in the Mode " + Chr(34) + "Overload" + Chr(34) + ": __________"
            lbPodNakr.Text = "Volume in the Mode " + Chr(34) + "Cheat" + Chr(34) + ": __________"

            GroupBox15.Text = "Time in the Mode, h"
            lbPodSummTime.Text = "Total Time: __________"
            lbPodXXTime.Text = "Time in the Mode " + Chr(34) + "Idle" + Chr(34) + ": __________"
            lbPodNomTime.Text = "Time in the Mode " + Chr(34) + "Nominal" + Chr(34) + ": __________"
            lbPodPeregrTime.Text = "Time in the Mode " + Chr(34) + "Overload" + Chr(34) + ": __________"
            lbPodNakrTime.Text = "Time in the Mode " + Chr(34) + "Cheat" + Chr(34) + ": __________"

            GroupBox22.Text = "Additional Counters "
            lbWorkObem.Text = "Total Volume: __________"
            lbWorkTime.Text = "Total Time of Work: __________"
        End If

        ' This handler only sets address 0, page 100 and phase 600 and writes nothing to the port
        ' itself. The other handlers use different values for these fields: phase 10 and page
        ' 100000.
        iKontrolAdresa = 0
        iPage = 100
        iFaza = 600
    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbRS485OnOut.CheckedChanged

    End Sub

    Private Sub rbKLineOnOut_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbKLineOnOut.CheckedChanged

    End Sub

    Private Sub rbRS232OnOut_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbRS232OnOut.CheckedChanged

    End Sub

    Private Sub GroupBox4_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox4.Enter

    End Sub

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Contained components are disposed only on an explicit Dispose call, not during
        ' finalization. The Finally makes sure the base form is disposed even if
        ' components.Dispose throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
