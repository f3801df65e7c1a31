' Builds a piecewise calibration table from the grid DTData and packs it into bufferFlashFile, and
' handles the form's actions around it: saving and loading configuration files, moving grid rows,
' choosing a firmware file, factory reset and switching language. None of these methods exchanges
' data with the device itself; they fill buffers and set the shared iFaza, iPage and
' iKontrolAdresa fields for the code that reads them. sRaschetTablic validates the grid before
' building anything, then writes rows, total and phase, and for device types 2 and 3 shifts the
' buffer blocks as its last step. Loading a file replaces bufferFlashFile only after the chosen
' parser returns without an exception.
Partial Public Class TorroRa
    Inherits System.Windows.Forms.Form

    'Индекс буфера приема

    'Переменная для запоминания количества байт которые послали в датчик

    '''''''''''''Процедура расчета таблицы для градуировки под датчики с параметрической таблицей
    Public Sub sRaschetTablic()
        ' Running sum of the volumes from the second row on, kept as Decimal and stored as a
        ' Single total at 1108 once the loop ends.
        Dim Summ As Decimal = 0
        Dim fCurKoeff As Single
        Dim fPropIndic As Single
        Dim buff() As Byte = New Byte(3) {}
        Dim tekDate As Date


        '''''''''''''''''Добавление текущей даты калибровки
        tekDate = DateTime.Now
        ' The date goes in as day, month and then the year in two bytes, low byte first. It is
        ' written before the checks, so it stays in the buffer even when the table is refused.
        bufferFlashFile(1796) = tekDate.Day
        bufferFlashFile(1797) = tekDate.Month
        bufferFlashFile(1798) = tekDate.Year Mod 256
        bufferFlashFile(1799) = (tekDate.Year >> 8) Mod 256

        ''''''''''''Входные проверки таблицы тарировки
        Try
            ' Commits a cell still being edited so that the checks below read the typed value
            ' rather than the old one.
            DataGridView1.EndEdit()

            ''''''''''первое значение должно быть 0 Литров
            If (DTData.Rows(0).Item(2) <> 0) Then
                If tsmRus.Checked Then
                    MessageBox.Show("Данные таблицы тарировки ошибочны! Объем в первой строке должен быть равен 0. Значение детектора при пустом баке.", "Внимание!")
                    Exit Sub
                End If
                If tsmEng.Checked Then
                    MessageBox.Show("Erroneous Data Table Taring! Volume in the first row must be 0. Meaning Detector with an empty Tank..", "Attention!")
                    Exit Sub
                End If
            End If

            ''''''''' Прверяю, чтобы все значения во второй и следующих строках не были отрицательные и равны нулю
            For i = 0 To DTData.Rows.Count - 2
                ' i runs only to Count - 2 so that each row is compared with the one after it.
                ' Volumes after the first row are increments for one segment and must be positive.
                ' Strictly rising detector values also keep the divisor at the coefficient step
                ' from being zero.
                If (DTData.Rows(i + 1).Item(2) <= 0) Then
                    If tsmRus.Checked Then
                        MessageBox.Show("Данные таблицы тарировки ошибочны! Объем во второй и далее строках не должен быть равен 0 или отрицательный.", "Внимание!")
                        Exit Sub
                    End If
                    If tsmEng.Checked Then
                        MessageBox.Show("Erroneous Data Table Taring! The volume in the second and further Lines must not be set to 0 or negative.", "Attention!!")
                        Exit Sub
                    End If
                End If
                ''''''''''проверка чтобы следующее значение детектора в следующей строке было больше предыдущего.
                If (DTData.Rows(i).Item(1) >= DTData.Rows(i + 1).Item(1)) Then
                    If tsmRus.Checked Then
                        MessageBox.Show("Данные таблицы тарировки ошибочны! Предыдущее значение детектора не может быть больше либо равно следующему.", "Внимание!")
                        Exit Sub
                    End If
                    If tsmEng.Checked Then
                        MessageBox.Show("Erroneous Data Table Taring! The previous Value of the Detector can not be greater than or equal to the following.", "Attention!")
                        Exit Sub
                    End If
                End If
            Next
        Catch ex As Exception
            If tsmRus.Checked Then
                MessageBox.Show("Данные таблицы тарировки ошибочны! Ошибка в формате чисел.", "Внимание!")
                Exit Sub
            End If
            If tsmEng.Checked Then
                MessageBox.Show("Erroneous Data Table Taring! Error in Format Numbers.", "Attention!")
                Exit Sub
            End If
        End Try

        '''''''''''очистка DTkoeffile
        DTKoefFile.Clear()

        Try
            '''''''''''''''обрабатываем и заносим в DtKoeffile
            DTKoefFile.Rows.Add()
            ' The first table row is a guard point at 99% of the empty-tank detector value with
            ' coefficient 0; an empty reading of 1000 gives 990.
            fPropIndic = DTData.Rows(0).Item(1) * 0.99
            DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(0) = DTKoefFile.Rows.Count
            DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(1) = fPropIndic
            DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(2) = 0.0

            ' The second row sits at the empty-tank value itself, also with coefficient 0.
            DTKoefFile.Rows.Add()
            fPropIndic = DTData.Rows(0).Item(1)
            DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(0) = DTKoefFile.Rows.Count
            DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(1) = fPropIndic
            DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(2) = 0.0
            For i = 1 To DTData.Rows.Count - 1
                ' Coefficient is volume per detector unit for the segment ending at row i. Rows
                ' (1000, 0) and (1500, 50) give 50 / 500 = 0.1.
                fCurKoeff = DTData.Rows(i).Item(2) / (DTData.Rows(i).Item(1) - DTData.Rows(i - 1).Item(1))
                ' A new table row starts only when the slope changes; otherwise the last row's
                ' detector bound is simply moved up by the line below, merging segments of equal
                ' slope. Adding (2000, 50) to the example gives 0.1 again, so the bound moves from
                ' 1500 to 2000. The first segment always opens a row, because its positive slope
                ' differs from the 0 of the guard row.
                If fCurKoeff <> DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(2) Then
                    DTKoefFile.Rows.Add()
                    ' Item(0) is the 1-based row number, read after Add so that it counts the new
                    ' row.
                    DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(0) = DTKoefFile.Rows.Count
                    DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(2) = fCurKoeff
                End If
                fPropIndic = DTData.Rows(i).Item(1)
                ' Every row's detector value ends up as the upper bound of its segment.
                DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(1) = fPropIndic
                Summ = Summ + DTData.Rows(i).Item(2)
            Next

            ' A closing guard row at 101% of the last detector value with a coefficient of
            ' 1000000.0; a last reading of 2000 gives 2020.
            DTKoefFile.Rows.Add()
            fPropIndic = DTData.Rows(DTData.Rows.Count - 1).Item(1) * 1.01
            DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(0) = DTKoefFile.Rows.Count
            DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(1) = fPropIndic
            DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(2) = 1000000.0

            ''''''''''''''''''''запись таблицы в буфер флэш
            For i = 0 To DTKoefFile.Rows.Count - 1
                fPropIndic = DTKoefFile.Rows(i).Item(1)
                buff = BitConverter.GetBytes(fPropIndic)
                bufferFlashFile((2048) + i * 8) = buff(0)
                bufferFlashFile((2049) + i * 8) = buff(1)
                bufferFlashFile((2050) + i * 8) = buff(2)
                bufferFlashFile((2051) + i * 8) = buff(3)

                fCurKoeff = DTKoefFile.Rows(i).Item(2)
                buff = BitConverter.GetBytes(fCurKoeff)
                bufferFlashFile((2052) + i * 8) = buff(0)
                bufferFlashFile((2053) + i * 8) = buff(1)
                bufferFlashFile((2054) + i * 8) = buff(2)
                bufferFlashFile((2055) + i * 8) = buff(3)
            Next

            '''''''''''предварительный расчет суммарного объема в баке и запись его в обратном порядке в буфер для последующей передачи в датчик
            fCurKoeff = Summ
            buff = BitConverter.GetBytes(fCurKoeff)
            bufferFlashFile(1108) = buff(0)
            bufferFlashFile(1109) = buff(1)
            bufferFlashFile(1110) = buff(2)
            bufferFlashFile(1111) = buff(3)

            '''''''''''''Запись таблицы в буфер и переход в режим записи
            iKontrolAdresa = 0
            iPage = 100
            iFaza = 100

            ' For device types 2 and 3 the blocks are shifted up by 1024. The block at 2048, holding the
            ' coefficient table, moves to 4096 first, and only then is the block from 1024 copied
            ' over 2048. Reversing the two loops would lose the table. After the shift, the total
            ' at 1108 and the date at 1796 are found at 2132 and 2820.
            If iTipPribora = 2 Or iTipPribora = 3 Then
                For i = 0 To 1024 - 1
                    bufferFlashFile(i + 1024 * 4) = bufferFlashFile(i + 1024 * 2)
                Next
                For i = 0 To 1024 - 1
                    bufferFlashFile(i + 1024 * 2) = bufferFlashFile(i + 1024 * 1)
                Next
                ' Types 2 and 3 keep page 100 but start at phase 500 instead of 100.
                iKontrolAdresa = 0
                iPage = 100
                iFaza = 500
            End If

        Catch ex As Exception
            If tsmRus.Checked Then MessageBox.Show("Данные таблицы тарировки ошибочны! Ошибка в формате чисел.", "Внимание!")
            If tsmEng.Checked Then MessageBox.Show("Erroneous data table taring! Error in format numbers.", "Attention!")
            Exit Sub
        End Try

    End Sub

    Private Sub tsmiSaveKonfToFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiSaveKonfToFile.Click
        Dim sfilename As String

        SaveFileDialog1.Filter = "sav files (*.sav)|*.sav"
        ' Default name is device type, six-digit serial, then _YYMMDD_HHMMSS; type 2 with serial
        ' 123 starts with "2000123_".
        SaveFileDialog1.FileName = iTipPribora.ToString() + Format(u32SerNom, "000000") + "_" + Format(DateTime.Now.Year Mod 100, "00") + Format(DateTime.Now.Month, "00") + Format(DateTime.Now.Day, "00") + "_" + Format(DateTime.Now.Hour, "00") + Format(DateTime.Now.Minute, "00") + Format(DateTime.Now.Second, "00")
        If SaveFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub

        ' String comparison with "" is true for any non-empty name.
        If (SaveFileDialog1.FileName > "") Then
            sfilename = SaveFileDialog1.FileName
        Else
            Exit Sub
        End If

        Try
            ' The file holds bufferFlash, not bufferFlashFile, and replaces any existing file of
            ' that name.
            My.Computer.FileSystem.WriteAllBytes(sfilename, bufferFlash, False)
            If tsmRus.Checked Then tsslbLoadInd.Text = "Данные сохранены"
            If tsmEng.Checked Then tsslbLoadInd.Text = " Data is saved"
        Catch ex As Exception
            If tsmRus.Checked Then tsslbLoadInd.Text = "Ошибка! Данные не сохранены!"
            If tsmEng.Checked Then tsslbLoadInd.Text = "Error! Data is not saved!"
        End Try
    End Sub

    Private Sub tsmiLoadKonfFromFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiLoadKonfFromFile.Click
        Dim sfilename As String

        OpenFileDialog1.Filter = "sav files (*.sav)|*.sav"
        OpenFileDialog1.FileName = ""
        ' The dialog result is not read; a cancel leaves FileName at the "" set above, so the test
        ' below exits.
        OpenFileDialog1.ShowDialog()

        If (OpenFileDialog1.FileName > "") Then
            sfilename = OpenFileDialog1.FileName
        Else
            Exit Sub
        End If

        Try
            ' The file is parsed from its own array, which replaces bufferFlashFile only once the
            ' parse has gone through; a refused file leaves bufferFlashFile as it was. The parser
            ' is the one phases 50 and 450 use for the device type.
            Dim bufferFile() As Byte = My.Computer.FileSystem.ReadAllBytes(sfilename)
            ' Type 1, and type 2 with hardware version below 10, use sRazborFlashF1_RS; every
            ' other case uses sRazborFlashRS_CAN.
            If iTipPribora = 1 Or (iTipPribora = 2 And iVerHard < 10) Then
                ' An RS H1.0 file holds bufferFlash as sRazborFlashF1_RS left it, in the F1
                ' layout; it is moved back so that the parser's own move finds the RS layout.
                If iTipPribora = 2 Then
                    ' For each i the byte at 2048 + i is copied to 4096 + i before 1024 + i
                    ' overwrites it, so both moves can share one loop. A file shorter than 5120
                    ' bytes throws here and is reported as not loaded.
                    For i = 0 To 1024 - 1
                        bufferFile(4096 + i) = bufferFile(2048 + i)
                        bufferFile(2048 + i) = bufferFile(1024 + i)
                    Next
                End If
                sRazborFlashF1_RS(bufferFile)
            Else
                sRazborFlashRS_CAN(bufferFile)
            End If
            bufferFlashFile = bufferFile

            If tsmRus.Checked Then tsslbLoadInd.Text = "Данные загружены"
            If tsmEng.Checked Then tsslbLoadInd.Text = "Data is loaded"
        Catch ex As Exception
            If tsmRus.Checked Then tsslbLoadInd.Text = "Ошибка! Данные не загружены!"
            If tsmEng.Checked Then tsslbLoadInd.Text = "Error! Data is not loaded!"
        End Try
    End Sub

    ''' <summary>
    ''' In calibration mode this records the current reading as the empty-tank row 0 with volume 0;
    ''' otherwise it swaps the selected row with the one above it.
    ''' </summary>
    Private Sub btnAppZapis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim CRowIndex As Integer
        Dim iPropPribor As Integer
        Dim uiPropPribor As Decimal

        If tsmKalibrovka.Checked Then
            If DTData.Rows.Count = 0 Then
                DTData.Rows.Add()
                DTData.Rows(DTData.Rows.Count - 1).Item(0) = DTData.Rows.Count.ToString
            End If

            Try
                ' If uiDetektorTar cannot be stored in the cell, 0 is stored instead.
                DTData.Rows(0).Item(1) = uiDetektorTar
            Catch ex As Exception
                DTData.Rows(0).Item(1) = 0
            End Try
            DTData.Rows(0).Item(2) = 0
            ' Calibration mode works with exactly two rows, empty and full; more rows only bring a
            ' warning.
            If (DTData.Rows.Count > 2) Then
                If tsmRus.Checked Then
                    MessageBox.Show("Большое количество записей! Удалите лишние записи!", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                If tsmEng.Checked Then
                    MessageBox.Show("A large Number of records! Remove unnecessary Entries!", "Attention!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
            End If
            ' No rows are moved in calibration mode, as in btnDownZapis_Click.
            Exit Sub
        End If

        Try
            ' With no current row this throws, and the empty Catch turns the click into no action.
            CRowIndex = DataGridView1.CurrentRow.Index
            If (CRowIndex > 0) Then
                ' Only columns 1 and 2 are swapped; column 0 keeps each row's number, so numbering
                ' stays in order.
                iPropPribor = DTData.Rows(CRowIndex - 1).Item(1)
                DTData.Rows(CRowIndex - 1).Item(1) = DTData.Rows(CRowIndex).Item(1)
                DTData.Rows(CRowIndex).Item(1) = iPropPribor
                uiPropPribor = DTData.Rows(CRowIndex - 1).Item(2)
                DTData.Rows(CRowIndex - 1).Item(2) = DTData.Rows(CRowIndex).Item(2)
                DTData.Rows(CRowIndex).Item(2) = uiPropPribor
                ' Selection follows the moved entry, so repeated clicks keep moving the same entry
                ' up.
                DataGridView1.CurrentCell = DataGridView1.Rows(CRowIndex - 1).Cells(0)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The counterpart of btnAppZapis_Click: in calibration mode it records the current reading as
    ''' the full-tank row 1 with volume 100, adding rows until there are two; otherwise it swaps the
    ''' selected row with the one below it.
    ''' </summary>
    Private Sub btnDownZapis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim CRowIndex As Integer
        Dim iPropPribor As Integer
        Dim uiPropPribor As Decimal

        If tsmKalibrovka.Checked Then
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
            DTData.Rows(1).Item(2) = 100

            If (DTData.Rows.Count > 2) Then
                If tsmRus.Checked Then MessageBox.Show("Большое количество записей! Удалите лишние записи!", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                If tsmEng.Checked Then MessageBox.Show("A large Number of records! Remove unnecessary Entries!", "Attention!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Else
            Try
                CRowIndex = DataGridView1.CurrentRow.Index
                ' The last row has nothing below it and is left in place.
                If (CRowIndex < DTData.Rows.Count - 1) Then
                    iPropPribor = DTData.Rows(CRowIndex + 1).Item(1)
                    DTData.Rows(CRowIndex + 1).Item(1) = DTData.Rows(CRowIndex).Item(1)
                    DTData.Rows(CRowIndex).Item(1) = iPropPribor
                    uiPropPribor = DTData.Rows(CRowIndex + 1).Item(2)
                    DTData.Rows(CRowIndex + 1).Item(2) = DTData.Rows(CRowIndex).Item(2)
                    DTData.Rows(CRowIndex).Item(2) = uiPropPribor
                    DataGridView1.CurrentCell = DataGridView1.Rows(CRowIndex + 1).Cells(0)
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reads a .cod file into buffFileCOD, resets the transfer counters, error count and progress
    ''' bar, and then sets phase 200.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Dim sfilename As String

        OpenFileDialog1.Filter = "cod files (*.cod)|*.cod"
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()

        If (OpenFileDialog1.FileName > "") Then
            sfilename = OpenFileDialog1.FileName
            Try
                buffFileCOD = My.Computer.FileSystem.ReadAllBytes(sfilename)
            Catch ex As Exception
                If tsmRus.Checked Then tsslbLoadInd.Text = "Ошибка! Данные не загружены!"
                If tsmEng.Checked Then tsslbLoadInd.Text = "Error! Data is not loaded!"
                Exit Sub
            End Try
        Else
            Exit Sub
        End If

        ' A file under 4 bytes stops here, but buffFileCOD already holds it.
        If buffFileCOD.Length < 4 Then
            Exit Sub
        End If

        rtbTemp.Text = ""
        ' The button stays disabled from this point, and iFaza 200 is set only after every counter
        ' is zeroed.
        btnUpdate.Enabled = False
        ProgressBar1.Value = 0
        iIndexTRXOld = 0
        iIndexTRX = 0
        iKolBaitRX = 0
        iError = 0

        iFaza = 200
    End Sub

    ''' <summary>
    ''' Refuses the configuration when the checked buttons in the input and output groups have the
    ''' same TabIndex; buttons in the two groups that stand for the same interface must therefore
    ''' share a TabIndex.
    ''' </summary>
    Private Sub btnKonfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        For Each ctrl As Control In gbProtocolRS485_1.Controls
            If TypeOf ctrl Is RadioButton Then
                Dim rb As RadioButton = TryCast(ctrl, RadioButton)
                If rb.Checked = True Then
                    For Each ctrl1 As Control In gbProtocolRS485_2_CAN.Controls
                        If TypeOf ctrl1 Is RadioButton Then
                            Dim rb1 As RadioButton = TryCast(ctrl1, RadioButton)
                            If rb1.Checked = True Then
                                If rb.TabIndex = rb1.TabIndex Then
                                    If tsmRus.Checked Then MsgBox("Невозможно сохранить конфигурацию! Выбран один и тот же интерфейс для Входа и Выхода", MsgBoxStyle.Exclamation, "Внимание!")
                                    If tsmEng.Checked Then MsgBox("Unable to save configuration! The same interface for Input and Output is selected", MsgBoxStyle.Exclamation, "Attention!")
                                    Exit Sub

                                End If
                            End If
                        End If
                    Next

                End If
            End If

        Next

        ' Reached only when no pair of checked buttons matched.
        psKonfigKalibrTarir()

    End Sub

    ''' <summary>
    ''' Asks for confirmation in the active language; a No answer leaves iFaza unchanged, otherwise
    ''' phase 300 is set.
    ''' </summary>
    Private Sub btnProdactionKonfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProdactionKonfig.Click
        If tsmRus.Checked Then
            If MessageBox.Show("Установить заводские настройки датчика? (Внимание! Пароль будет сброшен!)", "Установка заводских настроек", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then Exit Sub
        End If
        If tsmEng.Checked Then
            If MessageBox.Show("Set the default settings of the sensor? (Warning! The password will be reset!)", "Restore the factory setting", MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.No Then Exit Sub

        End If
        iFaza = 300
    End Sub

    Private Sub tsmRus_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmRus.CheckedChanged
        ' Runs on every change of the check, including the change made in tsmRus_Click, so a click
        ' can apply the texts twice.
        psRus()

    End Sub

    Private Sub tsmEng_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEng.CheckedChanged
        psEng()
    End Sub

    Private Sub tsmRus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmRus.Click
        ' The choice is saved to settings before the UI changes, then phase 10, page 100000 and
        ' address 0 are set.
        My.Settings.Language = "Rus"
        My.Settings.Save()
        tsmEng.Checked = False
        tsmRus.Checked = True
        psRus()
        iFaza = 10
        iPage = 100000
        iKontrolAdresa = 0
    End Sub

    Private Sub tsmEng_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEng.Click
        ' Same sequence as tsmRus_Click with English settings and texts.
        My.Settings.Language = "Eng"
        My.Settings.Save()
        tsmEng.Checked = True
        tsmRus.Checked = False
        psEng()
        iFaza = 10
        iPage = 100000
        iKontrolAdresa = 0
    End Sub

End Class
