' Turns the twelve editable load tables DTData(0) to DTData(11) and the tab's settings controls
' into the byte image bufferFlashFile, and moves images and update files to and from disk. Rows
' are edited in the table picked by uiSelTable and shown in DataGridView1. psKonfigKalibrTarir
' copies bufferFlash into bufferFlashFile, patches settings bytes and bit flags at fixed offsets
' from 2050 on, then calls sRaschetTablic. sRaschetTablic checks each table and writes its
' coefficient rows from offset 4096 on, and after a full pass it resets iKontrolAdresa, iPage and
' iFaza, which are form state shared with other code. Captions and messages follow whichever of
' tsmRus or tsmEng is checked, and the update button loads a .cod file into buffFileCOD and sets
' iFaza to 200.
Partial Public Class BriraVel
    Inherits System.Windows.Forms.Form

#Region "t1 Kalibrovka.Tarirovka"

#Region "Configuring Kalibrovka Tarirovka"
    ''' <summary>
    ''' Which captions are set depends on tsmKalibrovka and on the language item; with neither
    ''' tsmRus nor tsmEng checked, nothing changes. Calibration mode turns the up/down buttons into
    ''' the empty and full calibration commands and disables adding rows, and taring mode enables it
    ''' again.
    ''' </summary>
    Private Sub psKalibrovka()
        If tsmKalibrovka.Checked = False Then
            'Tarirovka normal rabota. soderganie knopok i zagolovkov
            If tsmRus.Checked = True Then
                TabPage3.Text = "Тарировка"
                btnKalibrTarir.Text = "Сохранить данные тарировки"
                btnAppZapis.Text = "Текущую запись на позицию вверх"
                btnDownZapis.Text = "Текущую запись на позицию вниз"
                btnAddZapis.Enabled = True
            End If
            If tsmEng.Checked = True Then
                TabPage3.Text = "Taring"
                btnKalibrTarir.Text = "Save Taring Data"
                btnAppZapis.Text = "Current Record Up"
                btnDownZapis.Text = "Current Record Down"
                btnAddZapis.Enabled = True
            End If
        Else
            'kalibrovka. soderganie knopok i zagolovkov
            If tsmRus.Checked = True Then
                TabPage3.Text = "Калибровка"
                btnKalibrTarir.Text = "Сохранить данные калибровки"
                btnAppZapis.Text = "Калибровать ""ПУСТОЙ"""
                btnDownZapis.Text = "Калибровать ""ПОЛНЫЙ"""
                btnAddZapis.Enabled = False
            End If
            If tsmEng.Checked = True Then
                TabPage3.Text = "Calibration"
                btnKalibrTarir.Text = "Save the Calibration Data"
                btnAppZapis.Text = "Calibrate ""EMPTY"""
                btnDownZapis.Text = "Calibrate ""FULL"""
                btnAddZapis.Enabled = False
            End If
        End If
    End Sub
#End Region

#Region "Tablicy kalibrovki/tarirovki"
    ''' <summary>
    ''' Adds one row to the selected table, with its 1-based number in column 0, a detector value in
    ''' column 1 and a load in column 2. The grid then scrolls so that the last seven rows show:
    ''' with 10 rows the first shown index is 3.
    ''' </summary>
    Private Sub btnAddZapis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddZapis.Click
        'dobavleniye strok v tablicu tarirovki
        DTData(uiSelTable).Rows.Add()
        'zapolnenie pervogo stolbca nomerami
        DTData(uiSelTable).Rows(DTData(uiSelTable).Rows.Count - 1).Item(0) = DTData(uiSelTable).Rows.Count.ToString

        'zapolnenie kanala detektora v novoy zapisi
        Try
            ' Tables take detector readings in groups of three by integer division, so uiSelTable
            ' 6, 7 and 8 all read uiDetektorTar(2). An index past the array, or any other failure,
            ' stores 0.
            DTData(uiSelTable).Rows(DTData(uiSelTable).Rows.Count - 1).Item(1) = uiDetektorTar(uiSelTable \ 3)
        Catch ex As Exception
            DTData(uiSelTable).Rows(DTData(uiSelTable).Rows.Count - 1).Item(1) = 0
        End Try
        'zapolnenie znacheniem nagruzki. dlya vseh krome pervoi strochki znachenie iz combobox
        If DTData(uiSelTable).Rows.Count > 1 Then
            'esli est neverniy format v combobox1.text. ispravlaem
            Try
                ' The combo text goes into the cell as typed, and the catch stores 0 when the
                ' column rejects it.
                DTData(uiSelTable).Rows(DTData(uiSelTable).Rows.Count - 1).Item(2) = ComboBox1.Text
            Catch ex As Exception
                DTData(uiSelTable).Rows(DTData(uiSelTable).Rows.Count - 1).Item(2) = 0
            End Try
        Else
            'v pervoi stroke vsegda 0
            DTData(uiSelTable).Rows(DTData(uiSelTable).Rows.Count - 1).Item(2) = 0
        End If

        'pokaz strok v datagride
        If DTData(uiSelTable).Rows.Count > 7 Then
            'показываем последние заполненные
            DataGridView1.FirstDisplayedScrollingRowIndex = DTData(uiSelTable).Rows.Count - 7
        Else
            'otobrazhaem s upravleniem polzovatilesa
            DataGridView1.FirstDisplayedScrollingRowIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Only an explicit No stops the delete. With neither language checked no dialog appears,
    ''' UserChoice stays at its default and the delete goes ahead.
    ''' </summary>
    Private Sub btnDeleteZap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteZap.Click
        Dim UserChoice As DialogResult
        If tsmRus.Checked = True Then UserChoice = MessageBox.Show("Вы хотите удалить текущую запись?", "Внимание!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        If tsmEng.Checked = True Then UserChoice = MessageBox.Show("You want to delete current Record?", "Attention!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        If UserChoice = Windows.Forms.DialogResult.No Then Exit Sub
        Dim gr As DataGridViewRow
        ' The grid row's Index is used directly as the row index into DTData(uiSelTable).
        gr = DataGridView1.CurrentRow
        ' Every exception is swallowed, including the one from a missing current row, so a failed
        ' delete or renumber gives no message.
        Try
            'удаление строки из datatable
            DTData(uiSelTable).Rows(gr.Index).Delete()
            'выравниваение нумерации строк
            For i As Integer = 0 To DTData(uiSelTable).Rows.Count - 1
                ' Column 0 is rewritten with each row's 1-based position in Rows.
                DTData(uiSelTable).Rows(i).Item(0) = i + 1
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Same confirmation rule as the single delete: only No cancels.
    ''' </summary>
    Private Sub btnDeleteAllZap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteAllZap.Click
        Dim UserChoice As DialogResult
        If tsmRus.Checked = True Then UserChoice = MessageBox.Show("Вы хотите удалить все записи?", "Внимание!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        If tsmEng.Checked = True Then UserChoice = MessageBox.Show("You want to delete all Records?", "Attention!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        If UserChoice = Windows.Forms.DialogResult.No Then Exit Sub
        ' Only the selected table is emptied; the other tables and the byte image stay as they
        ' are.
        DTData(uiSelTable).Clear()
    End Sub
#End Region

#Region "Sohrabaniye konfigauracii kalibrovki i tarirovki v buffer"
    ''' <summary>
    ''' Each byte that is not patched below keeps the value copied from bufferFlash. The copy runs
    ''' from 0 to 28672, which reaches the end of the table area sRaschetTablic fills: 4096 + 12 ×
    ''' 2048 = 28672.
    ''' </summary>
    Private Sub psKonfigKalibrTarir()
        Dim uiCount As UInteger
        Dim buff4Byte(3) As Byte
        'skopirovat grazhu v fail
        For uiCount = 0 To 28672
            'obrabotka konfiguracii pribora
            'skopirovat bufer v obraz faila
            bufferFlashFile(uiCount) = bufferFlash(uiCount)
        Next
        'password (proverka na sovmestimost zapisi)
        bufferFlashFile(2050) = (u32Password >> 16) Mod 256
        ' Only the upper two bytes of u32Password are stored: &H12345678 puts &H34 at 2050 and
        ' &H12 at 2051.
        bufferFlashFile(2051) = (u32Password >> 24) Mod 256

        ' Each flag sets one bit with Or, or clears it with And of the complement (64/191, 32/223,
        ' 128/127, 4/251, 2/253, 8/247), so the other bits copied from bufferFlash survive.
        If cbPodUpit.Checked = True Then bufferFlashFile(2060) = bufferFlashFile(2060) Or 64 Else bufferFlashFile(2060) = bufferFlashFile(2060) And 191
        If rbRS485.Checked = True Then bufferFlashFile(2061) = bufferFlashFile(2061) Or 32 Else bufferFlashFile(2061) = bufferFlashFile(2061) And 223
        If cbTerminator.Checked = True Then bufferFlashFile(2061) = bufferFlashFile(2061) Or 128 Else bufferFlashFile(2061) = bufferFlashFile(2061) And 127

        If cbIgnorDUT.Checked = True Then bufferFlashFile(2062) = bufferFlashFile(2062) Or 4 Else bufferFlashFile(2062) = bufferFlashFile(2062) And 251
        If rbKLineMost.Checked = True Then bufferFlashFile(2063) = bufferFlashFile(2063) Or 2 Else bufferFlashFile(2063) = bufferFlashFile(2063) And 253
        If cbPodtyashka.Checked = True Then bufferFlashFile(2063) = bufferFlashFile(2063) Or 8 Else bufferFlashFile(2063) = bufferFlashFile(2063) And 247

        'voltage configuration
        Dim fl As Single
        ' The voltage is stored as a 4-byte Single in the host's byte order, low byte first on
        ' x86.
        If chbVoltage.Checked = True Then fl = 15 Else fl = 5
        buff4Byte = BitConverter.GetBytes(fl)
        bufferFlashFile(2092) = buff4Byte(0)
        bufferFlashFile(2093) = buff4Byte(1)
        bufferFlashFile(2094) = buff4Byte(2)
        bufferFlashFile(2095) = buff4Byte(3)

        'filtr porog
        Dim u16 As UInt16
        Try
            ' The filter threshold is stored in tenths, so "2.5" becomes 25. Convert.ToSingle
            ' follows the current culture, and if it rejects the text, Val reads it with a period
            ' as the decimal point and ignores any trailing text.
            u16 = Convert.ToSingle(cbPorogFiltr.Text) * 10
        Catch ex As Exception
            u16 = Val(cbPorogFiltr.Text) * 10
        End Try
        buff4Byte = BitConverter.GetBytes(u16)
        bufferFlashFile(2144) = buff4Byte(0)
        bufferFlashFile(2145) = buff4Byte(1)
        'detektornoe drebezganie
        Try
            ' The detector value at 2146 uses the same tenths scaling and the same Val fallback.
            u16 = Convert.ToSingle(cbDetector.Text) * 10
        Catch ex As Exception
            u16 = Val(cbDetector.Text) * 10
        End Try
        buff4Byte = BitConverter.GetBytes(u16)
        bufferFlashFile(2146) = buff4Byte(0)
        bufferFlashFile(2147) = buff4Byte(1)
        Try
            ' The upper and lower thresholds are stored unscaled as whole 16-bit values, low byte
            ' first.
            u16 = Convert.ToUInt16(cbUpPorog.Text)
        Catch ex As Exception
            u16 = Val(cbUpPorog.Text)
        End Try
        buff4Byte = BitConverter.GetBytes(u16)
        bufferFlashFile(2148) = buff4Byte(0)
        bufferFlashFile(2149) = buff4Byte(1)
        Try
            u16 = Convert.ToUInt16(cbLowPorog.Text)
        Catch ex As Exception
            u16 = Val(cbLowPorog.Text)
        End Try
        buff4Byte = BitConverter.GetBytes(u16)
        bufferFlashFile(2150) = buff4Byte(0)
        bufferFlashFile(2151) = buff4Byte(1)

        Dim uiFlagAdress As UInteger
        'esli otmecheno ispolzovanie spicka adresov to prepisivaem
        If chbExt.Checked = True Then
            ' The enable mask is rebuilt from zero, so a box left at "-" or empty clears its bit,
            ' while its byte at 2124 to 2135 keeps the copied value. With chbExt unchecked, only
            ' the 32-bit mask at 2140 to 2143 is zeroed and the address bytes are left as copied.
            uiFlagAdress = 0
            'adresa otkrovennoy pribory dopolnitelnoe podklychenie otobrazheniya
            If (cbAdr11.Text <> "-") And (cbAdr11.Text <> "") Then
                ' Each address takes a single byte, so its text has to be a whole number from 0 to
                ' 255.
                bufferFlashFile(2124) = Convert.ToUInt16(cbAdr11.Text)
                ' The bit is picked by the box's TabIndex and not by its byte offset, so a box
                ' with TabIndex 5 sets value 32, and changing the tab order moves the bit.
                uiFlagAdress = uiFlagAdress Or (1 << (cbAdr11.TabIndex))
            End If
            If (cbAdr12.Text <> "-") And (cbAdr12.Text <> "") Then
                bufferFlashFile(2125) = Convert.ToUInt16(cbAdr12.Text)
                uiFlagAdress = uiFlagAdress Or (1 << (cbAdr12.TabIndex))
            End If
            If (cbAdr13.Text <> "-") And (cbAdr13.Text <> "") Then
                bufferFlashFile(2126) = Convert.ToUInt16(cbAdr13.Text)
                uiFlagAdress = uiFlagAdress Or (1 << (cbAdr13.TabIndex))
            End If
            If (cbAdr21.Text <> "-") And (cbAdr21.Text <> "") Then
                bufferFlashFile(2127) = Convert.ToUInt16(cbAdr21.Text)
                uiFlagAdress = uiFlagAdress Or (1 << (cbAdr21.TabIndex))
            End If
            If (cbAdr22.Text <> "-") And (cbAdr22.Text <> "") Then
                bufferFlashFile(2128) = Convert.ToUInt16(cbAdr22.Text)
                uiFlagAdress = uiFlagAdress Or (1 << (cbAdr22.TabIndex))
            End If
            If (cbAdr23.Text <> "-") And (cbAdr23.Text <> "") Then
                bufferFlashFile(2129) = Convert.ToUInt16(cbAdr23.Text)
                uiFlagAdress = uiFlagAdress Or (1 << (cbAdr23.TabIndex))
            End If
            If (cbAdr31.Text <> "-") And (cbAdr31.Text <> "") Then
                bufferFlashFile(2130) = Convert.ToUInt16(cbAdr31.Text)
                uiFlagAdress = uiFlagAdress Or (1 << (cbAdr31.TabIndex))
            End If
            If (cbAdr32.Text <> "-") And (cbAdr32.Text <> "") Then
                bufferFlashFile(2131) = Convert.ToUInt16(cbAdr32.Text)
                uiFlagAdress = uiFlagAdress Or (1 << (cbAdr32.TabIndex))
            End If
            If (cbAdr33.Text <> "-") And (cbAdr33.Text <> "") Then
                bufferFlashFile(2132) = Convert.ToUInt16(cbAdr33.Text)
                uiFlagAdress = uiFlagAdress Or (1 << (cbAdr33.TabIndex))
            End If
            If (cbAdr41.Text <> "-") And (cbAdr41.Text <> "") Then
                bufferFlashFile(2133) = Convert.ToUInt16(cbAdr41.Text)
                uiFlagAdress = uiFlagAdress Or (1 << (cbAdr41.TabIndex))
            End If
            If (cbAdr42.Text <> "-") And (cbAdr42.Text <> "") Then
                bufferFlashFile(2134) = Convert.ToUInt16(cbAdr42.Text)
                uiFlagAdress = uiFlagAdress Or (1 << (cbAdr42.TabIndex))
            End If
            If (cbAdr43.Text <> "-") And (cbAdr43.Text <> "") Then
                bufferFlashFile(2135) = Convert.ToUInt16(cbAdr43.Text)
                uiFlagAdress = uiFlagAdress Or (1 << (cbAdr43.TabIndex))
            End If
            'vklucheniye adresov v ispolzovanie
            buff4Byte = BitConverter.GetBytes(uiFlagAdress)
            bufferFlashFile(2140) = buff4Byte(0)
            bufferFlashFile(2141) = buff4Byte(1)
            bufferFlashFile(2142) = buff4Byte(2)
            bufferFlashFile(2143) = buff4Byte(3)
        Else
            'vse adresa pereveku ne ispolzuyutsa.
            bufferFlashFile(2140) = 0
            bufferFlashFile(2141) = 0
            bufferFlashFile(2142) = 0
            bufferFlashFile(2143) = 0
        End If

        'adres pribora po interface
        Try
            ' The device address is narrowed to one byte, with Val as the fallback when the text
            ' is not a number in the current culture.
            bufferFlashFile(2070) = Convert.ToDecimal(cbAdrrDUT.Text)
        Catch ex As Exception
            bufferFlashFile(2070) = Val(cbAdrrDUT.Text)
        End Try
        'skorost RS485
        bufferFlashFile(2068) = bufferFlashFile(2068) And 252
        'skorost obmena
        Dim u32 As UInteger
        ' The low two bits of 2068 were just cleared with And 252, leaving bits 2 to 7. The speed
        ' then goes in as a 32-bit unsigned value, low byte first: 19200 becomes 0, 75, 0, 0.
        Try
            u32 = Convert.ToDecimal(cbSpeedOmni.Text)
        Catch ex As Exception
            u32 = Val(cbSpeedOmni.Text)
        End Try
        buff4Byte = BitConverter.GetBytes(u32)
        bufferFlashFile(2072) = buff4Byte(0)
        bufferFlashFile(2073) = buff4Byte(1)
        bufferFlashFile(2074) = buff4Byte(2)
        bufferFlashFile(2075) = buff4Byte(3)
        'data soxraneniy konfiguracii
        Dim dat As Date
        dat = Date.Now
        ' The save date is stored as day, month and a 16-bit year, with the low byte at 2102 and
        ' the high byte at 2103.
        bufferFlashFile(2100) = dat.Day
        bufferFlashFile(2101) = dat.Month
        bufferFlashFile(2102) = dat.Year Mod 256
        bufferFlashFile(2103) = (dat.Year >> 8) Mod 256
        'пересчет таблиц
        sRaschetTablic()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole image, settings and tables, from the current controls.
    ''' </summary>
    Private Sub btnKalibrTarir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKalibrTarir.Click
        psKonfigKalibrTarir()
    End Sub

    ''' <summary>
    ''' Writes every non-empty table as piecewise (detector, coefficient) rows into bufferFlashFile.
    ''' It does not copy bufferFlash first, so when called on its own it patches whatever image is
    ''' current. The first failed check shows a message and leaves the Sub: tables before it are
    ''' already written, later ones are not, and the final reset is skipped. EndEdit commits a cell
    ''' still being edited so it is included.
    ''' </summary>
    Public Sub sRaschetTablic()
        Dim ui As UInteger
        Dim sng As Single
        Dim deltaObem As Decimal = 0
        Dim buff4byte(3) As Byte
        'оброботка таблиц и пересчет
        'sohrahanenie tekushih dannih
        DataGridView1.EndEdit()
        'perebor vsex tarirovochnih tablic
        For iCountTab As Integer = 0 To 11
            ' A table passes when its first load is 0, every later load is above 0 and the
            ' detector column strictly increases. An empty or non-numeric cell makes a comparison
            ' throw, and the catch reports it as a number-format error.
            Try
                'esli v tablice net dannih to perexod v sleduushuu
                If DTData(iCountTab).Rows.Count = 0 Then GoTo nextTab
                'esli pervaya stroka nenulevaya=oshibka
                If DTData(iCountTab).Rows(0).Item(2) <> 0 Then
                    ' Exit Sub belongs to the single-line If, so with neither language checked the
                    ' message and the exit are both skipped and the table is processed anyway.
                    If tsmRus.Checked = True Then MessageBox.Show("Данные таблицы тарировки ошибочны! Нагрузка в первой строке должна быть равен 0", "Внимание!") : Exit Sub
                    If tsmEng.Checked = True Then MessageBox.Show("Erroneous Data Table Taring! Volume in the first row must be 0", "Attention!") : Exit Sub
                End If
                For iCount As Integer = 0 To DTData(iCountTab).Rows.Count - 2
                    'esli vo vtoroy i d.str. nv nenulevoe ili otricatelnoe=oshibka
                    If DTData(iCountTab).Rows(iCount + 1).Item(2) <= 0 Then
                        If tsmRus.Checked = True Then MessageBox.Show("Данные таблицы тарировки ошибочны! Объем во второй и далее строках не должен быть равен 0 или отрицательный.", "Внимание!") : Exit Sub
                        If tsmEng.Checked = True Then MessageBox.Show("Erroneous Data Table Taring! The volume in the second and further Lines must not be set to 0 or negative.", "Attention!!") : Exit Sub
                    End If
                    'esli uvelichivaushiisa tablica detektor v sleduushei stroke ne uvelichilsa - oshibka
                    If DTData(iCountTab).Rows(iCount).Item(1) >= DTData(iCountTab).Rows(iCount + 1).Item(1) Then
                        If tsmRus.Checked = True Then MessageBox.Show("Данные таблицы тарировки ошибочны! Предыдущее значение детектора не может быть больше либо равно следующему.", "Внимание!") : Exit Sub
                        If tsmEng.Checked = True Then MessageBox.Show("Erroneous Data Table Taring! The previous Value of the Detector can not be greater than or equal to the following.", "Attention!") : Exit Sub
                    End If
                Next
            Catch ex As Exception
                If tsmRus.Checked = True Then MessageBox.Show("Данные таблицы тарировки ошибочны! Ошибка в формате чисел.", "Внимание!") : Exit Sub
                If tsmEng.Checked = True Then MessageBox.Show("Erroneous Data Table Taring! Error in Format Numbers.", "Attention!") : Exit Sub
            End Try
            ' DTKoefFile is scratch space reused for each table and cleared before each rebuild.
            DTKoefFile.Clear()
            'переопределение таблиц обьемов в коэф
            Try
                DTKoefFile.Rows.Add()
                ' Two lead-in rows with coefficient 0 bracket the first reading, one at 99% of it
                ' and one at it. A first detector value of 100 gives (99, 0) and (100, 0), and the
                ' conversion to UInteger rounds.
                ui = DTData(iCountTab).Rows(0).Item(1) * 0.99
                DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(0) = DTKoefFile.Rows.Count
                DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(1) = ui
                DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(2) = 0.0

                DTKoefFile.Rows.Add()
                ui = DTData(iCountTab).Rows(0).Item(1)
                DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(0) = DTKoefFile.Rows.Count
                DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(1) = ui
                DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(2) = 0.0

                For i As Integer = 1 To DTData(iCountTab).Rows.Count - 1
                    ' A segment's coefficient is its row's load divided by its detector step, so
                    ' each load counts as the amount added over that step, not as a running total.
                    sng = DTData(iCountTab).Rows(i).Item(2) / (DTData(iCountTab).Rows(i).Item(1) - DTData(iCountTab).Rows(i - 1).Item(1))
                    'popravka na logiku prohojdeniya po tablice i polucheniye odinakovih koefof
                    If sng <> DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(2) Then
                        ' A row is added only when the coefficient changes, and the last row's
                        ' detector then moves to the current reading, so equal slopes merge. Rows
                        ' (100,0), (200,50), (300,50), (400,100) give slopes 0.5, 0.5, 1.0 and
                        ' coefficient rows (99,0), (100,0), (300,0.5), (400,1), (404,1000000).
                        DTKoefFile.Rows.Add()
                        DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(0) = DTKoefFile.Rows.Count
                        DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(2) = sng
                    End If
                    'daie i dalshe obem nakapilivaetsa chtob bolshe ne gorel
                    ui = DTData(iCountTab).Rows(i).Item(1)
                    DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(1) = ui
                    deltaObem = deltaObem + DTData(iCountTab).Rows(i).Item(2)
                Next
                'obshivka koefficientami do bolshego bezobgichnih chisel
                DTKoefFile.Rows.Add()
                ' The closing row sits at 101% of the last reading with coefficient 1000000, which
                ' caps the table.
                ui = DTData(iCountTab).Rows(DTData(iCountTab).Rows.Count - 1).Item(1) * 1.01
                DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(0) = DTKoefFile.Rows.Count
                DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(1) = ui
                DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(2) = 1000000.0

                ' Each coefficient row takes 8 bytes, an UInteger detector at +0 and a Single
                ' coefficient at +4, starting from 4096 + table × 2048. Table 2, row 3 goes to
                ' 8216–8223. A 2048-byte region holds 256 rows, and bytes after the last row
                ' written keep their earlier contents.
                For i As Integer = 0 To DTKoefFile.Rows.Count - 1
                    'zapolnenie tabliza v fail
                    ui = DTKoefFile.Rows(i).Item(1)
                    buff4byte = BitConverter.GetBytes(ui)
                    bufferFlashFile(4096 + (i * 8) + (iCountTab * 2048)) = buff4byte(0)
                    bufferFlashFile(4097 + (i * 8) + (iCountTab * 2048)) = buff4byte(1)
                    bufferFlashFile(4098 + (i * 8) + (iCountTab * 2048)) = buff4byte(2)
                    bufferFlashFile(4099 + (i * 8) + (iCountTab * 2048)) = buff4byte(3)
                    sng = DTKoefFile.Rows(i).Item(2)
                    buff4byte = BitConverter.GetBytes(sng)
                    bufferFlashFile(4100 + (i * 8) + (iCountTab * 2048)) = buff4byte(0)
                    bufferFlashFile(4101 + (i * 8) + (iCountTab * 2048)) = buff4byte(1)
                    bufferFlashFile(4102 + (i * 8) + (iCountTab * 2048)) = buff4byte(2)
                    bufferFlashFile(4103 + (i * 8) + (iCountTab * 2048)) = buff4byte(3)
                Next
            Catch ex As Exception
                If tsmRus.Checked = True Then MessageBox.Show("Данные таблицы тарировки ошибочны! Ошибка в формате чисел.", "Внимание!") : Exit Sub
                If tsmEng.Checked = True Then MessageBox.Show("Erroneous data table taring! Error in format numbers.", "Attention!") : Exit Sub
            End Try
nextTab:
        Next
        'reset bufetr po Modbus
        iKontrolAdresa = 0
        ' Reached only when no table check or conversion left the Sub early.
        iPage = 100
        iFaza = 100
    End Sub

#End Region

#End Region

#Region "t8 Obmen s failam"
    ''' <summary>
    ''' The suggested name is iTipPribora, then the serial padded to six digits (42 gives 000042),
    ''' then yyMMdd and HHmmss from the current time. The bytes written come from bufferFlash, not
    ''' bufferFlashFile.
    ''' </summary>
    Private Sub tsmiSaveKonfToFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiSaveKonfToFile.Click
        SaveFileDialog1.Filter = "sav files (*.sav)|*.sav"
        SaveFileDialog1.FileName = iTipPribora & Format(u32SerNom, "000000") & "_" & Format(Date.Now.Year Mod 100, "00") & Format(Date.Now.Month, "00") & Format(Date.Now.Day, "00") & "_" & Format(Date.Now.Hour, "00") & Format(Date.Now.Minute, "00") & Format(Date.Now.Second, "00")
        Dim strPathToFile As String = SaveFileDialog1.FileName
        SaveFileDialog1.ShowDialog()
        ' Cancel leaves FileName at the suggested value, so this comparison detects cancel.
        ' Accepting the suggested name returns it with its folder and extension, which differs.
        If (SaveFileDialog1.FileName <> "") And (SaveFileDialog1.FileName <> strPathToFile) Then strPathToFile = SaveFileDialog1.FileName Else Exit Sub
        Try
            ' False replaces any existing file content instead of appending to it.
            My.Computer.FileSystem.WriteAllBytes(strPathToFile, bufferFlash, False)
            If tsmRus.Checked = True Then tsslbLoadInd.Text = "Данные сохранены"
            If tsmEng.Checked = True Then tsslbLoadInd.Text = " Data is saved"
        Catch ex As Exception
            If tsmRus.Checked = True Then tsslbLoadInd.Text = "Ошибка! Данные не сохранены!"
            If tsmEng.Checked = True Then tsslbLoadInd.Text = "Error! Data is not saved!"
        End Try
    End Sub

    Private Sub tsmiLoadKonfFromFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiLoadKonfFromFile.Click
        OpenFileDialog1.Filter = "sav files (*.sav)|*.sav"
        ' Clearing FileName first means a cancelled dialog leaves it empty, and the next check
        ' treats that as cancel.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        Dim strPathToFile As String
        ' The string comparison > "" is true for any non-empty name.
        If OpenFileDialog1.FileName > "" Then strPathToFile = OpenFileDialog1.FileName Else Exit Sub
        Try
            ' The file is parsed from its own array, which replaces bufferFlashFile, and so its
            ' length, only once the parse has gone through. Read and parse errors only change the
            ' status text.
            Dim bufferFile() As Byte = My.Computer.FileSystem.ReadAllBytes(strPathToFile)
            sRazborFlash(bufferFile)
            bufferFlashFile = bufferFile
            If tsmRus.Checked = True Then tsslbLoadInd.Text = "Данные загружены"
            If tsmEng.Checked = True Then tsslbLoadInd.Text = "Data is loaded"
        Catch ex As Exception
            If tsmRus.Checked = True Then tsslbLoadInd.Text = "Ошибка! Данные не загружены!"
            If tsmEng.Checked = True Then tsslbLoadInd.Text = "Error! Data is not loaded!"
        End Try
    End Sub

    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        'obnovlenie po modbus
        OpenFileDialog1.Filter = "cod files (*.cod)|*.cod"
        ' Clearing the name lets an empty FileName after the dialog mean cancel.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        If OpenFileDialog1.FileName > "" Then
            Try
                ' A read failure exits silently, and buffFileCOD keeps its previous contents.
                buffFileCOD = My.Computer.FileSystem.ReadAllBytes(OpenFileDialog1.FileName)
            Catch ex As Exception
                Exit Sub
            End Try
        Else
            Exit Sub
        End If
        ' A file shorter than 4 bytes is already stored in buffFileCOD but starts nothing.
        If buffFileCOD.Length < 4 Then Exit Sub
        rtbTemp.Text = ""
        ' Nothing in this handler enables the button again.
        btnUpdate.Enabled = False
        ProgressBar1.Value = 0
        iIndexTRXOld = 0
        iIndexTRX = 0
        iKolBaitRX = 0
        iError = 0
        ' iFaza is set last, after the progress bar, indices, byte count and error count have been
        ' zeroed.
        iFaza = 200
    End Sub
#End Region

End Class
