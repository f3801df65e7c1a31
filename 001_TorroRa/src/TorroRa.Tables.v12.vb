' Handles the calibration and configuration side of the device form. sRaschetTablic checks the
' calibration grid DTData, turns it into a table of slopes in DTKoefFile, and packs that table,
' the total volume and today's date into bufferFlashFile. None of the button handlers return a
' result. Each one fills a buffer or the grid and then sets iFaza, often together with iPage and
' iKontrolAdresa, as shared form fields. Save and load copy whole byte images between .sav files
' and bufferFlash or bufferFlashFile, and psRus switches every caption to Russian.
Imports System.Text
Imports System.IO.Ports
Imports System.IO

Partial Public Class TorroRa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validates DTData (column 1 is the detector value, column 2 the volume) and packs it into
    ''' bufferFlashFile along with the current date and the total volume. Errors appear only in a
    ''' message box; the caller gets no result.
    ''' </summary>
    Sub sRaschetTablic()

        ' GetBytes returns a new four-byte array for a Single, so this initial array is replaced
        ' on first use.
        Dim bArr(3) As Byte
        Dim fVremen As Single
        ' Starts at 0 and adds up column 2 of every row after the first. Only the total is
        ' written, at offsets 1108 to 1111.
        Dim uSummVolum As Decimal

        Dim DatePribora As DateTime = DateTime.Now

        ' The date goes to offsets 1796 to 1799 before any validation, so a table that is rejected
        ' below still leaves today's date in the buffer. The year takes two bytes, low byte first.
        bufferFlashFile(1796) = CByte(DatePribora.Day)
        bufferFlashFile(1797) = CByte(DatePribora.Month)
        bufferFlashFile(1798) = CByte(DatePribora.Year Mod 256)
        bufferFlashFile(1799) = CByte((DatePribora.Year >> 8) Mod 256)

        Try
            ' Any cell still being edited is committed before DTData is read.
            DataGridView1.EndEdit()
            ' On an empty grid Rows(0) throws, and so does a cell that can't be compared as a
            ' number. Both end in the catch below with the number format message. Row 0 is the
            ' empty-tank reference, so its volume must be exactly 0.
            If DTData.Rows(0).Item(2) <> 0 Then
                ' The return sits inside each language branch, so rejection depends on tsmRus or
                ' tsmEng being checked.
                If tsmRus.Checked = True Then
                    MessageBox.Show("Данные таблицы тарировки ошибочны! Объем в первой строке должен быть равен 0. Значение детектора при пустом баке.", "Внимание!")
                    Return
                End If
                If tsmEng.Checked = True Then
                    MessageBox.Show("Erroneous Data Table Taring! Volume in the first row must be 0. Meaning Detector with an empty Tank..", "Attention!")
                    Return
                End If
            End If

            ' Pairs each row with the next, up to Count - 2, so a one-row table passes straight
            ' through. Column 2 is the volume added over that step and must be positive. Column 1
            ' must rise strictly, which keeps every divisor in the slope loop below above zero.
            For i As Int32 = 0 To DTData.Rows.Count - 2
                If DTData.Rows(i + 1).Item(2) <= 0 Then
                    If tsmRus.Checked = True Then
                        MessageBox.Show("Данные таблицы тарировки ошибочны! Объем во второй и далее строках не должен быть равен 0 или отрицательный.", "Внимание!")
                        Return
                    End If
                    If tsmEng.Checked = True Then
                        MessageBox.Show("Erroneous Data Table Taring! The volume in the second and further Lines must not be set to 0 or negative.", "Attention!!")
                        Return
                    End If
                End If
                If DTData.Rows(i).Item(1) >= DTData.Rows(i + 1).Item(1) Then
                    If tsmRus.Checked = True Then
                        MessageBox.Show("Данные таблицы тарировки ошибочны! Предыдущее значение детектора не может быть больше либо равно следующему.", "Внимание!")
                        Return
                    End If
                    If tsmEng.Checked = True Then
                        MessageBox.Show("Erroneous Data Table Taring! The previous Value of the Detector can not be greater than or equal to the following.", "Attention!")
                        Return
                    End If
                End If
            Next

        Catch exErrConvers As Exception

            If tsmRus.Checked = True Then
                MessageBox.Show("Данные таблицы тарировки ошибочны! Ошибка в формате чисел.", "Внимание!")
                Return
            End If
            If tsmEng.Checked = True Then
                MessageBox.Show("Erroneous Data Table Taring! Error in Format Numbers.", "Attention!")
                Return
            End If

        End Try

        ' Rebuilt on every run. Its columns are row number, upper detector bound of a segment, and
        ' volume per detector unit over that segment.
        DTKoefFile.Clear()

        Try

            ' Leading row at 99% of the first detector value with slope 0. For example, 1000 gives
            ' 990.
            DTKoefFile.Rows.Add()
            fVremen = (DTData.Rows(0).Item(1) * 0.99)
            DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(0) = DTKoefFile.Rows.Count
            DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(1) = fVremen
            DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(2) = 0.0


            ' Second row marks the first detector value itself, again with slope 0.
            DTKoefFile.Rows.Add()
            fVremen = DTData.Rows(0).Item(1)
            DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(0) = DTKoefFile.Rows.Count
            DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(1) = fVremen
            DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(2) = 0.0

            ' Trace with detector/volume rows (100,0), (200,50), (300,50), (400,80). At i=1 the
            ' slope is 50/100=0.5, which differs from 0, so row 3 is added. At i=2 it is 0.5
            ' again, so only row 3's bound moves to 300. At i=3 row 4 is added with 0.8 and bound
            ' 400.
            For i As Int32 = 1 To DTData.Rows.Count - 1

                ' Step volume divided by the detector step gives the slope of this segment.
                fVremen = (DTData.Rows(i).Item(2) / (DTData.Rows(i).Item(1) - DTData.Rows(i - 1).Item(1)))

                ' Equal slopes on neighbouring steps merge into one row, so DTKoefFile can have
                ' fewer rows than DTData. The test compares Single values exactly, so slopes that
                ' differ only by rounding still make separate rows.
                If (fVremen <> DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(2)) Then

                    DTKoefFile.Rows.Add()
                    DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(0) = DTKoefFile.Rows.Count
                    DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(2) = fVremen

                End If

                ' Whether or not a row was added, the last row's bound moves up to this point's
                ' detector value. Each row therefore ends holding the highest detector value of
                ' its segment.
                fVremen = DTData.Rows(i).Item(1)
                DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(1) = fVremen
                uSummVolum = uSummVolum + DTData.Rows(i).Item(2)

            Next

            ' Closing row at 101% of the last detector value with slope 1000000. In the example
            ' above that is 404, and the total volume is 50+50+80=180.
            DTKoefFile.Rows.Add()
            fVremen = (DTData.Rows(DTData.Rows.Count - 1).Item(1) * 1.01)
            DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(0) = DTKoefFile.Rows.Count
            DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(1) = fVremen
            DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(2) = 1000000.0

            ' Each row takes eight bytes from offset 2048: four for the Single bound, then four
            ' for the Single slope, in BitConverter's byte order on the running machine. 128 rows
            ' fill the 1024 bytes that the type 53 copy below moves.
            For i As Int32 = 0 To DTKoefFile.Rows.Count - 1
                fVremen = DTKoefFile.Rows(i).Item(1)
                bArr = BitConverter.GetBytes(fVremen)
                bufferFlashFile(2048 + i * 8) = bArr(0)
                bufferFlashFile(2049 + i * 8) = bArr(1)
                bufferFlashFile(2050 + i * 8) = bArr(2)
                bufferFlashFile(2051 + i * 8) = bArr(3)

                fVremen = DTKoefFile.Rows(i).Item(2)
                bArr = BitConverter.GetBytes(fVremen)
                bufferFlashFile(2052 + i * 8) = bArr(0)
                bufferFlashFile(2053 + i * 8) = bArr(1)
                bufferFlashFile(2054 + i * 8) = bArr(2)
                bufferFlashFile(2055 + i * 8) = bArr(3)
            Next

            ' The Decimal total is narrowed to Single to fit the same four-byte format.
            fVremen = CSng(uSummVolum)
            bArr = BitConverter.GetBytes(fVremen)
            bufferFlashFile(1108) = bArr(0)
            bufferFlashFile(1109) = bArr(1)
            bufferFlashFile(1110) = bArr(2)
            bufferFlashFile(1111) = bArr(3)

            ' Nothing is returned. The work is handed on through these shared fields, which the
            ' language click handlers also set as a group.
            iKontrolAdresa = 0
            iPage = 100
            iFaza = 100

            ' For device type 53, the 1024 bytes at 2048 are first copied to 4096, and only then
            ' is 2048 overwritten with the bytes from 1024. Swapping the two loops would lose the
            ' table. The buffer must hold at least 5120 bytes, and iFaza becomes 500 instead of
            ' 100.
            If iTipPribora = 53 Then
                For i As Int32 = 0 To 1023
                    bufferFlashFile(i + 4096) = bufferFlashFile(i + 2048)
                Next
                For i As Int32 = 0 To 1023
                    bufferFlashFile(i + 2048) = bufferFlashFile(i + 1024)
                Next
                iKontrolAdresa = 0
                iPage = 100
                iFaza = 500
            End If

        Catch ex As Exception
            ' Here the two messages are independent Ifs, and the return is reached whichever
            ' language is set.
            If tsmRus.Checked = True Then MessageBox.Show("Данные таблицы тарировки ошибочны! Ошибка в формате чисел.", "Внимание!")
            If tsmEng.Checked = True Then MessageBox.Show("Erroneous data table taring! Error in format numbers.", "Attention!")
            Return
        End Try
    End Sub
    'Click save/load config and tarir from file
    Private Sub tsmiSaveKonfToFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiSaveKonfToFile.Click
        SaveFileDialog1.Filter = "sav files (*.sav)|*.sav"
        ' The default name is the device type label, then the serial padded to six digits, then
        ' yyMMdd and HHmmss. For example, serial 42 becomes 000042, and 12:05:09 becomes 120509.
        SaveFileDialog1.FileName = lbTipPribora.Text + Format(u32SerNom, "000000") + "_" + Format(DateTime.Now.Year Mod 100, "00") + Format(DateTime.Now.Month, "00") + Format(DateTime.Now.Day, "00") + "_" + Format(DateTime.Now.Hour, "00") + Format(DateTime.Now.Minute, "00") + Format(DateTime.Now.Second, "00")
        ' Cancel leaves the preset name in the dialog, so only OK goes on to the write.
        If SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Return
        Dim Path As String
        ' Comparing with "" works as a non-empty test.
        If SaveFileDialog1.FileName > "" Then
            Path = SaveFileDialog1.FileName
        Else
            Return
        End If
        Try
            ' Writes bufferFlash, not bufferFlashFile. The False argument replaces an existing
            ' file instead of appending to it.
            My.Computer.FileSystem.WriteAllBytes(Path, bufferFlash, False)
            If tsmRus.Checked = True Then tsslbLoadInd.Text = "Данные сохранены"
            If tsmEng.Checked = True Then tsslbLoadInd.Text = " Data is saved"
        Catch ex As Exception
            If tsmRus.Checked = True Then tsslbLoadInd.Text = "Ошибка! Данные не сохранены!"
            If tsmEng.Checked = True Then tsslbLoadInd.Text = "Error! Data is not saved!"
        End Try
    End Sub

    Private Sub tsmiLoadKonfFromFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiLoadKonfFromFile.Click

        OpenFileDialog1.Filter = "sav files (*.sav)|*.sav"
        ' The name is cleared first and the dialog result is ignored. A cancelled dialog leaves
        ' the name empty, and the check below returns.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        Dim Path As String
        If OpenFileDialog1.FileName > "" Then
            Path = OpenFileDialog1.FileName
        Else
            Return
        End If
        Try
            ' The whole file replaces bufferFlashFile and is handed to sRazborFlash. An exception
            ' from either only changes the status text.
            bufferFlashFile = My.Computer.FileSystem.ReadAllBytes(Path)
            sRazborFlash(bufferFlashFile)
            If tsmRus.Checked = True Then tsslbLoadInd.Text = "Данные загружены"
            If tsmEng.Checked = True Then tsslbLoadInd.Text = "Data is loaded"
        Catch ex As Exception
            If tsmRus.Checked = True Then tsslbLoadInd.Text = "Ошибка! Данные не загружены!"
            If tsmEng.Checked = True Then tsslbLoadInd.Text = "Error! Data is not loaded!"
        End Try
    End Sub
    'Kalibritovka and konfiguration devices
    Private Sub btnAppZapis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAppZapis.Click
        ' In calibration mode the grid is a two-point table. This button stores the current
        ' reading uiDetektorTar as the empty-tank row 0 with volume 0, adding the row if the grid
        ' is empty.
        If tsmKalibrovka.Checked = True Then
            If DTData.Rows.Count = 0 Then
                DTData.Rows.Add()
                DTData.Rows(DTData.Rows.Count - 1).Item(0) = DTData.Rows.Count.ToString
            End If
            Try
                ' If the reading can't be stored in the cell, row 0 gets 0 instead.
                DTData.Rows(0).Item(1) = uiDetektorTar
            Catch ex As Exception
                DTData.Rows(0).Item(1) = 0
            End Try
            DTData.Rows(0).Item(2) = 0
            ' The warning about more than two rows comes after row 0 has already been overwritten.
            If DTData.Rows.Count > 2 Then
                If tsmRus.Checked = True Then
                    MessageBox.Show("Большое количество записей! Удалите лишние записи!", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return
                End If
                If tsmEng.Checked = True Then
                    MessageBox.Show("A large Number of records! Remove unnecessary Entries!", "Attention!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Return
                End If
            End If
            ' As in btnDownZapis_Click, the type 70 check belongs to calibration mode, and rows are
            ' swapped only outside it.
            If iTipPribora = 70 Then
                If rbFin.Checked = True Then
                    ' For type 70 with frequency input, a reading above 8000 brings a warning but
                    ' stays in the table.
                    If DTData.Rows(0).Item(1) > 8000 Then
                        If tsmRus.Checked = True Then MessageBox.Show("Значение детектора для данного режима выхода не должно превышать 8000! Смените диапазон датчика и повторите операцию!", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        If tsmEng.Checked = True Then MessageBox.Show("The Value Detector for current Output Mode must not exceed 8000! Change the Range of the Sensor and repeat operation!", "Attention!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
            End If
        Else
            ' Outside calibration mode the button moves the current record up. Columns 1 and 2 are
            ' swapped with the previous row, while column 0 keeps its place, so the numbering
            ' stays 1, 2, 3 in order.
            Dim iIndexIzm As Int32
            Dim iVremen As Int32
            Dim uVremen As Decimal

            ' Any failure, such as having no current row, is swallowed without a message.
            Try

                iIndexIzm = DataGridView1.CurrentRow.Index

                ' Row 0 has nothing above it and is left as it is.
                If iIndexIzm > 0 Then

                    iVremen = DTData.Rows(iIndexIzm - 1).Item(1)
                    DTData.Rows(iIndexIzm - 1).Item(1) = DTData.Rows(iIndexIzm).Item(1)
                    DTData.Rows(iIndexIzm).Item(1) = iVremen

                    uVremen = DTData.Rows(iIndexIzm - 1).Item(2)
                    DTData.Rows(iIndexIzm - 1).Item(2) = DTData.Rows(iIndexIzm).Item(2)
                    DTData.Rows(iIndexIzm).Item(2) = uVremen

                    ' Moving the current cell lets the selection follow the record, so repeated
                    ' clicks keep moving it upward.
                    DataGridView1.CurrentCell = DataGridView1.Rows(iIndexIzm - 1).Cells(0)

                End If

            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub btnDownZapis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownZapis.Click
        If tsmKalibrovka.Checked = True Then
            ' Together with the next check, this makes sure rows 0 and 1 exist, so an empty grid
            ' grows to exactly two rows.
            If DTData.Rows.Count = 0 Then
                DTData.Rows.Add()
                DTData.Rows(DTData.Rows.Count - 1).Item(0) = DTData.Rows.Count.ToString
            End If
            If DTData.Rows.Count = 1 Then
                DTData.Rows.Add()
                DTData.Rows(DTData.Rows.Count - 1).Item(0) = DTData.Rows.Count.ToString
            End If
            Try
                DTData.Rows(1).Item(1) = uiDetektorTar
            Catch ex As Exception
                DTData.Rows(1).Item(1) = 0
            End Try
            ' Row 1 is the second calibration point with a fixed volume of 100, against row 0's
            ' volume of 0.
            DTData.Rows(1).Item(2) = 100
            ' Only a warning here. No return follows, and only the type 70 check comes after it.
            If DTData.Rows.Count > 2 Then
                If tsmRus.Checked = True Then
                    MessageBox.Show("Большое количество записей! Удалите лишние записи!", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                If tsmEng.Checked = True Then
                    MessageBox.Show("A large Number of records! Remove unnecessary Entries!", "Attention!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
            If iTipPribora = 70 Then
                If rbFin.Checked = True Then
                    If DTData.Rows(1).Item(1) > 8000 Then
                        If tsmRus.Checked = True Then MessageBox.Show("Значение детектора для данного режима выхода не должно превышать 8000! Смените диапазон датчика и повторите операцию!", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        If tsmEng.Checked = True Then MessageBox.Show("The Value for this Mode the Detector Output should not exceed 8000! Change the Range of the Sensor and repeat operation!", "Attention!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If
                End If
            End If

        Else

            Dim iIndexIzm As Int32
            Dim iVremen As Int32
            Dim uVremen As Decimal

            Try

                iIndexIzm = DataGridView1.CurrentRow.Index

                ' The last row has nothing below it. Otherwise this mirrors the upward swap in
                ' btnAppZapis_Click.
                If iIndexIzm < (DTData.Rows.Count - 1) Then

                    iVremen = DTData.Rows(iIndexIzm + 1).Item(1)
                    DTData.Rows(iIndexIzm + 1).Item(1) = DTData.Rows(iIndexIzm).Item(1)
                    DTData.Rows(iIndexIzm).Item(1) = iVremen

                    uVremen = DTData.Rows(iIndexIzm + 1).Item(2)
                    DTData.Rows(iIndexIzm + 1).Item(2) = DTData.Rows(iIndexIzm).Item(2)
                    DTData.Rows(iIndexIzm).Item(2) = uVremen

                    ' The selection follows the record downward.
                    DataGridView1.CurrentCell = DataGridView1.Rows(iIndexIzm + 1).Cells(0)

                End If

            Catch ex As Exception

            End Try
        End If
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        OpenFileDialog1.Filter = "cod files (*.cod)|*.cod"
        ' As in the load handler, a cancelled dialog leaves the name empty and the method returns.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        If OpenFileDialog1.FileName > "" Then
            Try
                ' A read failure returns without a message.
                buffFileCOD = My.Computer.FileSystem.ReadAllBytes(OpenFileDialog1.FileName)
            Catch ex As Exception
                Return
            End Try
        Else
            Return
        End If
        ' Files shorter than four bytes are ignored silently.
        If buffFileCOD.Length < 4 Then
            Return
        End If
        rtbTemp.Text = ""
        ' Receive indexes, byte count and error count start from zero before iFaza is set to 200.
        ' This handler does not re-enable btnUpdate.
        btnUpdate.Enabled = False
        ProgressBar1.Value = 0
        iIndexTRXOld = 0
        iIndexTRX = 0
        iKolBaitRX = 0
        iError = 0

        iFaza = 200

    End Sub

    Private Sub btnKonfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKonfig.Click

        'Проверка чтобы входы и выходы на различных интерфейсах были
        For Each ctl As Control In GroupBox5.Controls

            ' Interfaces are matched by TabIndex: a checked radio button in GroupBox5 and one in
            ' GroupBox7 with the same TabIndex count as the same interface. The two groups must
            ' keep matching TabIndex values for this check to hold.
            If TypeOf ctl Is RadioButton Then
                Dim rb As RadioButton = CType(ctl, RadioButton)
                If rb.Checked Then

                    For Each ctlX As Control In GroupBox7.Controls

                        If TypeOf ctlX Is RadioButton Then
                            Dim rbX As RadioButton = CType(ctlX, RadioButton)
                            If rbX.Checked Then
                                If rb.TabIndex = rbX.TabIndex Then
                                    If tsmRus.Checked = True Then MsgBox("Невозможно сохранить конфигурацию! Выбран один и тот же интерфейс для Входа и Выхода", MsgBoxStyle.Exclamation, "Внимание!")
                                    If tsmEng.Checked = True Then MsgBox("Unable to save configuration! The same interface for Input and Output is selected", MsgBoxStyle.Exclamation, "Attention!")
                                    Exit Sub
                                End If
                            End If
                        End If
                    Next

                End If
            End If
        Next

        ' Reached only when no checked pair shares a TabIndex.
        psKonfigKalibrTarir()

    End Sub

    Private Sub btnProdactionKonfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProdactionKonfig.Click
        ' Type 70 devices with protocol version below 2 are refused before any question is asked.
        If iTipPribora = 70 And iVerProtokol < 2 Then
            If tsmRus.Checked = True Then MessageBox.Show("Функция в данной версии протокола не поддерживается! Обновите ПО датчика!", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            If tsmEng.Checked = True Then MessageBox.Show("Feature in this Version of the Protocol is not supported! Update the Sensor firmware!", "Attention!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        If tsmRus.Checked = True Then
            If MessageBox.Show("Установить заводские настройки датчика? (Внимание! Пароль будет сброшен!)", "Установка заводских настроек", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                Return
            End If
        End If
        If tsmEng.Checked = True Then
            If MessageBox.Show("Set the default settings of the sensor? (Warning! The password will be reset!)", "Restore the factory setting", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = DialogResult.No Then
                Return
            End If
        End If
        ' iFaza 300 is set only when the user does not answer No.
        iFaza = 300
    End Sub

    'Language setting
    Private Sub tsmRus_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmRus.CheckedChanged
        ' Fires on every change of tsmRus.Checked, including unchecking, so it also runs when
        ' English is chosen.
        psRus()
    End Sub
    Private Sub tsmEng_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEng.CheckedChanged
        psEng()
    End Sub
    Private Sub tsmRus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmRus.Click
        ' The choice is saved to user settings before the menu checks change.
        My.Settings.Language = "Rus"
        My.Settings.Save()
        ' Clearing tsmEng can fire psEng through its CheckedChanged, and setting tsmRus fires
        ' psRus. The explicit psRus afterwards makes Russian the final text whatever order the
        ' events ran in.
        tsmEng.Checked = False
        tsmRus.Checked = True
        psRus()
        ' Resets the same shared fields as the end of sRaschetTablic, but with iFaza 10 and iPage
        ' 100000, and turns both timers on.
        iFaza = 10
        Timer1.Enabled = True
        Timer2.Enabled = True
        iPage = 100000
        iKontrolAdresa = 0
    End Sub
    Private Sub tsmEng_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEng.Click
        ' Mirror of tsmRus_Click with the two menu items' roles swapped.
        My.Settings.Language = "Eng"
        My.Settings.Save()
        tsmEng.Checked = True
        tsmRus.Checked = False
        psEng()
        iFaza = 10
        Timer1.Enabled = True
        Timer2.Enabled = True
        iPage = 100000
        iKontrolAdresa = 0
    End Sub
    ''' <summary>
    ''' Sets the form's captions to Russian. Counter labels go back to their underscore placeholder
    ''' text, and the status strip is reset to the device-search text.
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
        GroupBox2.Text = "Вход"
        cbPodUpit.Text = "Подтягивание входа к питанию"
        rbPulsInput.Text = "Импульсный вход"
        rbKline.Text = "Cумматор"
        rbKline1Rasxod.Text = "Cумматор 1 расходомер"
        rbFin.Text = "Частотный вход"
        rbUin.Text = "Аналоговый вход"
        Label1.Text = "Смещение аналогового входа, В"

        GroupBox4.Text = "Настройка импульсного входа"
        Label12.Text = "Объем импульса, мл"
        GroupBox1.Text = "Пороги режимов, л/ч"
        Label4.Text = "Холостой ход"
        Label7.Text = "Накрутка"
        Label8.Text = "Перегрузка"
        GroupBox6.Text = "Коэфф. корректировки"
        Label9.Text = "Холостой ход"
        Label2.Text = "Перегрузка"
        Label11.Text = "Номинальный"
        Label10.Text = "Серийный номер (6 последних цифр)"

        btnKonfig.Text = "Сохранить данные конфигурации"
        btnAddZapis.Text = "Добавить запись"
        btnDeleteZap.Text = "Удалить текущую запись"
        btnDeleteAllZap.Text = "Удалить все записи"
        btnAppZapis.Text = "Текущую запись на позицию вверх"
        btnDownZapis.Text = "Текущую запись на позицию вниз"
        btnKalibrTarir.Text = "Сохранить данные тарировки"
        btnUpdate.Text = "Обновление встроенного ПО"
        btnProdactionKonfig.Text = "Установить заводские настройки"

        GroupBox14.Text = "Объем по режимам, л"
        lbPodSumm.Text = "Суммарный объем: __________"
        lbPodXX.Text = "Объем в режиме ""Холостой ход"": __________"
        lbPodNom.Text = "Объем в режиме ""Номинальный"": __________"
        lbPodPeregr.Text = "Объем в режиме ""Перегрузка"": __________"
        lbPodNakr.Text = "Объем в режиме ""Накрутка"": __________"

        GroupBox15.Text = "Время нахождения в режиме, ч"
        lbPodSummTime.Text = "Общее время: __________"
        lbPodXXTime.Text = "Время в режиме ""Холостой ход"": __________"
        lbPodNomTime.Text = "Время в режиме ""Номинальный"": __________"
        lbPodPeregrTime.Text = "Время в режиме ""Перегрузка"": __________"
        lbPodNakrTime.Text = "Время в режиме ""Накрутка"": __________"

        GroupBox22.Text = "Дополнительные счетчики"
        lbWorkObem.Text = "Общий объем: __________"
        lbWorkTime.Text = "Общее время работы: __________"

        btnReRead.Text = "Конфигурация"

        TabPage2.Text = "Информация"
        TabPage3.Text = "Тарировка"
        TabPage4.Text = "Обновление ПО"
        TabPage5.Text = "Счетчики"
        TabPage6.Text = "Сумматор"
        tsslbLoadInd.Text = "Поиск устройства"

        cbResetKonfig.Text = "Сбросить настройки при обновлении"

        lbAddrSumm.Text = "Адрес сумматора"
        cbAddrSummIgnor.Text = "Игнорировать"
        rbSummKLineProt.Text = "K-Line (ДУТы и расходомеры)"
        rbSummOmnicomProt.Text = "Omnicomm (ДУТы и DifferenceT)"
        rbSummModbusProt.Text = "Modbus (ДУТы и расходомеры)"
        btnKonfig1.Text = "Сохранить данные конфигурации"

        GroupBox3.Text = "Датчики нагрузки на ось"
        rbDatNot.Text = "Не использовать"
        rbDatP.Text = "Датчик давления (Difference 01)"
        rbDatG.Text = "Датчик перемещения (Difference 02)"

        Label3.Text = "Максимальная допустимая нагрузка, кг"

        GroupBox5.Text = "Интерфейс"

        btnEreserCounters.Text = "Обнулить счетчики"
        cbPasivSummator.Text = "Пассивный сумматор"

        GroupBox7.Text = "Выход (MobBus)"
        rbCalibratorDUT.Text = "Калибратор ДУТ"
        Label5.Text = "Скорость передачи"
    End Sub

End Class
