' Handles the buttons that edit the records grid and that build a flash image from the form's
' settings. The add, delete and delete-all handlers work on DTData: rows are numbered 1-based in
' column 0, and the numbers are rebuilt after a single deletion. psKonfigKalibrTarir copies
' bufferFlash into bufferFlashFile and then overwrites fixed byte offsets. Those bytes come from
' radio buttons, check boxes, combo-box text and the first ten rows of DTSumm. sRaschetTablic is
' called only after every configuration byte is in place, so bufferFlash must already be loaded
' before the button is pressed.
Partial Public Class TorroRa
    Inherits System.Windows.Forms.Form

    Private Sub btnAddZapis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddZapis.Click

        ' The new row is numbered with the row count after the add, so adding to a table of 3 rows
        ' gives the new row the number "4".
        DTData.Rows.Add()
        DTData.Rows(DTData.Rows.Count - 1).Item(0) = DTData.Rows.Count.ToString

        ' If storing uiDetektorTar in column 1 throws, the catch stores 0 instead, so the new row
        ' never leaves column 1 unset.
        Try
            DTData.Rows(DTData.Rows.Count - 1).Item(1) = uiDetektorTar
        Catch ex As Exception
            DTData.Rows(DTData.Rows.Count - 1).Item(1) = 0
        End Try

        ' The first row gets 0 in column 2 and every later row gets 10.5; the try around the fixed
        ' value mirrors the guarded store above.
        If DTData.Rows.Count > 1 Then
            Try
                DTData.Rows(DTData.Rows.Count - 1).Item(2) = 10.5
            Catch
                DTData.Rows(DTData.Rows.Count - 1).Item(2) = 0
            End Try
        Else
            DTData.Rows(DTData.Rows.Count - 1).Item(2) = 0
        End If

        ' Scrolls the grid so that the last rows stay in view: with 10 rows the first row shown is
        ' index 3, so rows 3 to 9 are visible.
        If DTData.Rows.Count > 7 Then
            DataGridView1.FirstDisplayedScrollingRowIndex = DTData.Rows.Count - 7
        Else
            DataGridView1.FirstDisplayedScrollingRowIndex = 0
        End If

    End Sub

    'удаление записей
    Private Sub btnDeleteZap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteZap.Click
        Dim DRSelect As System.Windows.Forms.DataGridViewRow
        Dim Dial As DialogResult

        ' Only an explicit No aborts. If neither language item is checked, no prompt appears and
        ' Dial stays at its default, so the deletion goes ahead.
        If tsmRus.Checked = True Then Dial = MessageBox.Show("Вы хотите удалить текущую запись?", "Внимание!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        If tsmEng.Checked = True Then Dial = MessageBox.Show("You want to delete current Record?", "Attention!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        If Dial = System.Windows.Forms.DialogResult.No Then Exit Sub

        ' The grid's row index is used directly as the DTData index, so the grid must show the
        ' table rows in table order. A missing current row or any failure below is swallowed by
        ' the empty catch.
        DRSelect = DataGridView1.CurrentRow
        Try
            DTData.Rows(DRSelect.Index).Delete()

            'пересчет номеров строк
            Dim i As Integer
            ' Renumbers column 0 from 1, so deleting the second of four rows leaves the numbers 1,
            ' 2, 3.
            For i = 0 To DTData.Rows.Count - 1
                DTData.Rows(i).Item(0) = i + 1
            Next
        Catch ex As Exception

        End Try

    End Sub

    'удаление записей
    Private Sub btnDeleteAllZap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteAllZap.Click

        Dim Dial As DialogResult

        If tsmRus.Checked = True Then Dial = MessageBox.Show("Вы хотите удалить все записи?", "Внимание!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        If tsmEng.Checked = True Then Dial = MessageBox.Show("You want to delete all Records?", "Attention!", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        If Dial = System.Windows.Forms.DialogResult.No Then Exit Sub

        ' Removes every row; because the add handler numbers rows by count, numbering starts again
        ' at 1 after this.
        DTData.Clear()

    End Sub

#Region "Конфигурация калибровки и тарировки"
    ''' <summary>
    ''' Fills bufferFlashFile in a fixed order: the copy of bufferFlash, the password bytes, the
    ''' interface and protocol bit fields, the numeric settings, and the ten summing records. It
    ''' then hands over to sRaschetTablic.
    ''' </summary>
    Private Sub psKonfigKalibrTarir()
        Dim i As UInteger
        ' Each BitConverter.GetBytes call below replaces this array with a new 4-byte array, so
        ' its initial size only matters until the first conversion.
        Dim bufferTemp(3) As Byte


        'определение размера для файла Flash с запасом
        For i = 0 To 4096
            ' The loop bound is inclusive, so 4097 bytes (indices 0 to 4096) are copied; both
            ' buffers must hold at least that many elements.
            bufferFlashFile(i) = bufferFlash(i)
        Next

        'запись пароля для команд только для чтения
        bufferFlashFile(1026) = (u32Password >> 16) Mod 256
        ' Only the upper 16 bits of u32Password are stored, with bits 16-23 at 1026 and bits 24-31
        ' at 1027. For 0x12345678, 1026 gets 0x34 and 1027 gets 0x12; Mod 256 keeps each value in
        ' byte range.
        bufferFlashFile(1027) = (u32Password >> 24) Mod 256

        ' Bits 0-1 of byte 1036 hold the input choice: 0 for pulse, 1 for Uin, 2 for Fin, 3 for
        ' both K-Line buttons. Each branch clears the bits with And 252 before adding, and if no
        ' button is checked the copied bits stay. And 239 clears bit 4 of 1038, and And 249 clears
        ' bits 1-2 of 1039.
        If rbPulsInput.Checked = True Then
            bufferFlashFile(1036) = bufferFlashFile(1036) And 252 'очищаем биты выбора интерфейса
            bufferFlashFile(1038) = bufferFlashFile(1038) And 239 'сбрасываем режим KLine
            bufferFlashFile(1039) = bufferFlashFile(1039) And 249 'сбрасываем режим KLine только однократно, многократно не поддерживается
        End If

        If rbUin.Checked = True Then
            bufferFlashFile(1036) = bufferFlashFile(1036) And 252 'очищаем биты выбора интерфейса
            bufferFlashFile(1036) += 1
            bufferFlashFile(1038) = bufferFlashFile(1038) And 239 'сбрасываем режим KLine
            bufferFlashFile(1039) = bufferFlashFile(1039) And 249 'сбрасываем режим KLine только однократно, многократно не поддерживается
        End If

        If rbFin.Checked = True Then
            bufferFlashFile(1036) = bufferFlashFile(1036) And 252 'очищаем биты выбора интерфейса
            bufferFlashFile(1036) += 2
            bufferFlashFile(1038) = bufferFlashFile(1038) And 239 'сбрасываем режим KLine
            bufferFlashFile(1039) = bufferFlashFile(1039) And 249 'сбрасываем режим KLine только однократно, многократно не поддерживается
        End If

        If rbKline.Checked = True Then
            bufferFlashFile(1036) = bufferFlashFile(1036) And 252 'очищаем биты выбора интерфейса
            bufferFlashFile(1036) += 3
            bufferFlashFile(1038) = bufferFlashFile(1038) Or 16 'устанавливаем режим KLine
            bufferFlashFile(1039) = bufferFlashFile(1039) And 249 'сбрасываем режим KLine только однократно, многократно не поддерживается
        End If

        ' This is the same as the K-Line branch, except that bit 2 of 1039 is then set again with
        ' Or 4.
        If rbKline1Rasxod.Checked = True Then
            bufferFlashFile(1036) = bufferFlashFile(1036) And 252 'очищаем биты выбора интерфейса
            bufferFlashFile(1036) += 3
            bufferFlashFile(1038) = bufferFlashFile(1038) Or 16 'устанавливаем режим KLine
            bufferFlashFile(1039) = bufferFlashFile(1039) And 249 'сбрасываем режим KLine только однократно, многократно не поддерживается
            bufferFlashFile(1039) = bufferFlashFile(1039) Or 4 'устанавливаем режим KLine только однократно, многократно не поддерживается
        End If

        ' Bit 4 and bit 5 of byte 1037 are set or cleared independently, so both can be on at
        ' once.
        If rbRS232On.Checked = True Then bufferFlashFile(1037) = bufferFlashFile(1037) Or 16 Else bufferFlashFile(1037) = bufferFlashFile(1037) And 239
        If rbRS485On.Checked = True Then bufferFlashFile(1037) = bufferFlashFile(1037) Or 32 Else bufferFlashFile(1037) = bufferFlashFile(1037) And 223

        ' Bits 2 and 3 of 1036 are changed with single-bit masks, leaving the input choice in bits
        ' 0-1 intact.
        If cbPodUpit.Checked = True Then bufferFlashFile(1036) = bufferFlashFile(1036) Or 4 Else bufferFlashFile(1036) = bufferFlashFile(1036) And 251
        If cbAddrSummIgnor.Checked = True Then bufferFlashFile(1036) = bufferFlashFile(1036) Or 8 Else bufferFlashFile(1036) = bufferFlashFile(1036) And 247
        ' Bits 0-1 of 1037 become 0, 1 or 2 depending on the checked button; with none checked the
        ' copied value stays.
        If rbDatNot.Checked = True Then bufferFlashFile(1037) = bufferFlashFile(1037) And 252
        If rbDatP.Checked = True Then
            bufferFlashFile(1037) = bufferFlashFile(1037) And 252
            bufferFlashFile(1037) += 1
        End If
        If rbDatG.Checked = True Then
            bufferFlashFile(1037) = bufferFlashFile(1037) And 252
            bufferFlashFile(1037) += 2
        End If
        ' And 246 clears bits 0 and 3 of 1038: this option leaves both clear, the next sets bit 0
        ' (+1) and the one after sets bit 3 (+8). These blocks run after the input block, so bit 1
        ' of 1039, cleared there, is set again only when rbKLineOn is checked.
        If rbSummKLineProt.Checked = True Then
            bufferFlashFile(1038) = bufferFlashFile(1038) And 246
            bufferFlashFile(1039) = bufferFlashFile(1039) And 253
        End If
        If rbSummOmnicomProt.Checked = True Then
            bufferFlashFile(1038) = bufferFlashFile(1038) And 246
            bufferFlashFile(1038) += 1
            If rbKLineOn.Checked = True Then bufferFlashFile(1039) = bufferFlashFile(1039) Or 2
        End If
        If rbSummModbusProt.Checked = True Then
            bufferFlashFile(1038) = bufferFlashFile(1038) And 246
            bufferFlashFile(1038) += 8
            If rbKLineOn.Checked = True Then bufferFlashFile(1039) = bufferFlashFile(1039) Or 2
        End If

        Dim u32Data As UInteger
        Dim fTemp As Single

        Try
            ' Convert.ToDecimal parses with the current culture. If it throws, Val reads the
            ' leading number with '.' as the decimal point. Convert.ToUInt32 rounds to the nearest
            ' integer.
            u32Data = Convert.ToUInt32(Convert.ToDecimal(cbSpeedRS485.Text))
        Catch
            u32Data = Val(cbSpeedRS485.Text)
        End Try

        ' GetBytes returns the bytes in machine order, so on a little-endian host 9600 is stored
        ' at 1072-1075 as 0x80, 0x25, 0x00, 0x00.
        bufferTemp = BitConverter.GetBytes(u32Data)
        bufferFlashFile(1072) = bufferTemp(0)
        bufferFlashFile(1073) = bufferTemp(1)
        bufferFlashFile(1074) = bufferTemp(2)
        bufferFlashFile(1075) = bufferTemp(3)

        ' Bit 0 of 1039 follows the check box, and the single-bit masks leave bits 1-3 from the
        ' steps above unchanged.
        If cbPasivSummator.Checked = True Then bufferFlashFile(1039) = bufferFlashFile(1039) Or 1 Else bufferFlashFile(1039) = bufferFlashFile(1039) And 254

        'Выход интерфейсов
        If rbKLineOnOut.Checked = True Then bufferFlashFile(1036) = bufferFlashFile(1036) Or 16 Else bufferFlashFile(1036) = bufferFlashFile(1036) And 239
        ' Bits 4, 5 and 6 of 1036 each follow one output button, and the line above handles bit 4
        ' the same way.
        If rbRS232OnOut.Checked = True Then bufferFlashFile(1036) = bufferFlashFile(1036) Or 32 Else bufferFlashFile(1036) = bufferFlashFile(1036) And 223
        If rbRS485OnOut.Checked = True Then bufferFlashFile(1036) = bufferFlashFile(1036) Or 64 Else bufferFlashFile(1036) = bufferFlashFile(1036) And 191

        'выбор прибора
        If rbCalibratorDUT.Checked = True Then bufferFlashFile(1039) = bufferFlashFile(1039) Or 8 Else bufferFlashFile(1039) = bufferFlashFile(1039) And 247

        'Номинальный сигнал на 1 импульс
        Try
            ' The value is scaled by 1000 and stored as an integer, so the text "2.5" is written
            ' as 2500 at 1040-1043.
            u32Data = Convert.ToUInt32(Convert.ToDecimal(cbNormImp.Text) * 1000)
        Catch
            u32Data = Val(cbNormImp.Text) * 1000
        End Try

        bufferTemp = BitConverter.GetBytes(u32Data)
        bufferFlashFile(1040) = bufferTemp(0)
        bufferFlashFile(1041) = bufferTemp(1)
        bufferFlashFile(1042) = bufferTemp(2)
        bufferFlashFile(1043) = bufferTemp(3)
        'Сигнал в зоне XX
        Try
            ' The same ×1000 scaling is applied here and in the next two blocks, which write to
            ' 1044, 1048 and 1052.
            u32Data = Convert.ToUInt32(Convert.ToDecimal(cbDifXX.Text) * 1000)
        Catch
            u32Data = Val(cbDifXX.Text) * 1000
        End Try
        bufferTemp = BitConverter.GetBytes(u32Data)
        bufferFlashFile(1044) = bufferTemp(0)
        bufferFlashFile(1045) = bufferTemp(1)
        bufferFlashFile(1046) = bufferTemp(2)
        bufferFlashFile(1047) = bufferTemp(3)
        'Сигнал в зоне перегрузки
        Try
            u32Data = Convert.ToUInt32(Convert.ToDecimal(cbDifPeregryz.Text) * 1000)
        Catch
            u32Data = Val(cbDifPeregryz.Text) * 1000
        End Try
        bufferTemp = BitConverter.GetBytes(u32Data)
        bufferFlashFile(1048) = bufferTemp(0)
        bufferFlashFile(1049) = bufferTemp(1)
        bufferFlashFile(1050) = bufferTemp(2)
        bufferFlashFile(1051) = bufferTemp(3)
        'Сигнал в зоне накрузки
        Try
            u32Data = Convert.ToUInt32(Convert.ToDecimal(cbDifNakr.Text) * 1000)
        Catch
            u32Data = Val(cbDifNakr.Text) * 1000
        End Try
        bufferTemp = BitConverter.GetBytes(u32Data)
        bufferFlashFile(1052) = bufferTemp(0)
        bufferFlashFile(1053) = bufferTemp(1)
        bufferFlashFile(1054) = bufferTemp(2)
        bufferFlashFile(1055) = bufferTemp(3)
        'Коэффициент в зоне XX
        Try
            ' The coefficients are stored unscaled as 4-byte IEEE 754 singles, so 1.0 becomes 00
            ' 00 80 3F at 1056-1059 on a little-endian host.
            fTemp = Convert.ToSingle(Convert.ToDecimal(cbKoeffDifXX.Text))
        Catch
            fTemp = Val(cbKoeffDifXX.Text)
        End Try
        bufferTemp = BitConverter.GetBytes(fTemp)
        bufferFlashFile(1056) = bufferTemp(0)
        bufferFlashFile(1057) = bufferTemp(1)
        bufferFlashFile(1058) = bufferTemp(2)
        bufferFlashFile(1059) = bufferTemp(3)

        'Коэффициент в зоне номиналки
        Try
            fTemp = Convert.ToSingle(Convert.ToDecimal(cbKoeffDifNom.Text))
        Catch
            fTemp = Val(cbKoeffDifNom.Text)
        End Try
        bufferTemp = BitConverter.GetBytes(fTemp)
        bufferFlashFile(1060) = bufferTemp(0)
        bufferFlashFile(1061) = bufferTemp(1)
        bufferFlashFile(1062) = bufferTemp(2)
        bufferFlashFile(1063) = bufferTemp(3)

        'Коэффициент в зоне перегрузки
        Try
            fTemp = Convert.ToSingle(Convert.ToDecimal(cbKoeffDifPeregr.Text))
        Catch
            fTemp = Val(cbKoeffDifPeregr.Text)
        End Try
        bufferTemp = BitConverter.GetBytes(fTemp)
        bufferFlashFile(1064) = bufferTemp(0)
        bufferFlashFile(1065) = bufferTemp(1)
        bufferFlashFile(1066) = bufferTemp(2)
        bufferFlashFile(1067) = bufferTemp(3)

        'Индикатор перегрузки
        Try
            ' The float layout continues at 1100 and 1112, which leaves a gap after 1067 apart
            ' from the integer written at 1072.
            fTemp = Convert.ToSingle(Convert.ToDecimal(cbIndPeregruza.Text))
        Catch
            fTemp = Val(cbIndPeregruza.Text)
        End Try
        bufferTemp = BitConverter.GetBytes(fTemp)
        bufferFlashFile(1100) = bufferTemp(0)
        bufferFlashFile(1101) = bufferTemp(1)
        bufferFlashFile(1102) = bufferTemp(2)
        bufferFlashFile(1103) = bufferTemp(3)

        'ток коррекции входа
        Try
            fTemp = Convert.ToSingle(Convert.ToDecimal(cbUkorrIn.Text))
        Catch
            fTemp = Val(cbUkorrIn.Text)
        End Try
        bufferTemp = BitConverter.GetBytes(fTemp)
        bufferFlashFile(1112) = bufferTemp(0)
        bufferFlashFile(1113) = bufferTemp(1)
        bufferFlashFile(1114) = bufferTemp(2)
        bufferFlashFile(1115) = bufferTemp(3)

        'сетевой адрес суммированного расходомера
        Try
            ' The address is stored as a plain unscaled 32-bit integer at 1116-1119.
            u32Data = Convert.ToUInt32(Convert.ToDecimal(cbAddrSumm.Text))
        Catch
            u32Data = Val(cbAddrSumm.Text)
        End Try

        bufferTemp = BitConverter.GetBytes(u32Data)
        bufferFlashFile(1116) = bufferTemp(0)
        bufferFlashFile(1117) = bufferTemp(1)
        bufferFlashFile(1118) = bufferTemp(2)
        bufferFlashFile(1119) = bufferTemp(3)

        ' Ten 16-byte records run from 1120 to 1279, and record i starts at 1120 + 16·i, so i = 2
        ' starts at 1152. Record bytes 0-3 hold column 1, bytes 4-7 hold column 2 ×1000, bytes 8-9
        ' column 4, bytes 10-11 column 3 and byte 14 the type bits; bytes 12, 13 and 15 keep the
        ' copied values.
        For i = 0 To 9
            Try
                ' If anything in the row fails, such as a missing row when DTSumm has fewer than
                ' ten, an empty cell or text that won't convert, the catch rewrites the whole
                ' record with defaults, replacing any bytes already written.
                u32Data = CUInt(DTSumm.Rows(i).Item(1))
                bufferTemp = BitConverter.GetBytes(u32Data)
                bufferFlashFile(1120 + i * 16) = bufferTemp(0)
                bufferFlashFile(1120 + 1 + i * 16) = bufferTemp(1)
                bufferFlashFile(1120 + 2 + i * 16) = bufferTemp(2)
                bufferFlashFile(1120 + 3 + i * 16) = bufferTemp(3)

                'Максимальный объем в час
                u32Data = CUInt(DTSumm.Rows(i).Item(2) * 1000)

                bufferTemp = BitConverter.GetBytes(u32Data)
                bufferFlashFile(1120 + 4 + i * 16) = bufferTemp(0)
                bufferFlashFile(1120 + 5 + i * 16) = bufferTemp(1)
                bufferFlashFile(1120 + 6 + i * 16) = bufferTemp(2)
                bufferFlashFile(1120 + 7 + i * 16) = bufferTemp(3)

                'Период прокачки
                u32Data = CUInt(DTSumm.Rows(i).Item(4))
                ' Only the low two bytes are kept, so a value above 65535 wraps: 70000 is stored
                ' as 4464.
                bufferTemp = BitConverter.GetBytes(u32Data)
                bufferFlashFile(1120 + 8 + i * 16) = bufferTemp(0)
                bufferFlashFile(1120 + 9 + i * 16) = bufferTemp(1)
                'Оффсет параметра прокачки
                u32Data = CUInt(DTSumm.Rows(i).Item(3))
                bufferTemp = BitConverter.GetBytes(u32Data)
                bufferFlashFile(1120 + 10 + i * 16) = bufferTemp(0)
                bufferFlashFile(1120 + 11 + i * 16) = bufferTemp(1)


            Catch
                'размер флага
                u32Data = 0
                ' The defaults are 0 for bytes 0-3, 100000 for bytes 4-7, 4095 for bytes 8-9 and 1
                ' for bytes 10-11.
                bufferTemp = BitConverter.GetBytes(u32Data)
                bufferFlashFile(1120 + i * 16) = bufferTemp(0)
                bufferFlashFile(1120 + 1 + i * 16) = bufferTemp(1)
                bufferFlashFile(1120 + 2 + i * 16) = bufferTemp(2)
                bufferFlashFile(1120 + 3 + i * 16) = bufferTemp(3)

                'Максимальный объем в час
                u32Data = 100000
                bufferTemp = BitConverter.GetBytes(u32Data)
                bufferFlashFile(1120 + 4 + i * 16) = bufferTemp(0)
                bufferFlashFile(1120 + 5 + i * 16) = bufferTemp(1)
                bufferFlashFile(1120 + 6 + i * 16) = bufferTemp(2)
                bufferFlashFile(1120 + 7 + i * 16) = bufferTemp(3)

                'Период прокачки в мс
                u32Data = 4095
                bufferTemp = BitConverter.GetBytes(u32Data)
                bufferFlashFile(1120 + 8 + i * 16) = bufferTemp(0)
                bufferFlashFile(1120 + 9 + i * 16) = bufferTemp(1)
                'Оффсет параметра прокачки в U32
                u32Data = 1
                bufferTemp = BitConverter.GetBytes(u32Data)
                bufferFlashFile(1120 + 10 + i * 16) = bufferTemp(0)
                bufferFlashFile(1120 + 11 + i * 16) = bufferTemp(1)
            End Try

            ' A missing row or an empty type (DBNull) throws below and clears bits 0-3, as any
            ' other text does.
            Try
                'разбираем поле типа массива
                If DTSumm.Rows(i).Item(5) = "Direct Delta +" Then
                    ' "Direct Delta +" gives 01 in bits 1-0, "Direct Delta -" gives 11,
                    ' "DifferenceT" sets bit 2 and clears bit 3, and the shift-axle type sets bits
                    ' 2-3. The first two leave bits 2-3 as copied, and the next two leave bits 0-1
                    ' as copied.
                    bufferFlashFile(1120 + 14 + i * 16) = bufferFlashFile(1120 + 14 + i * 16) Or 1
                    bufferFlashFile(1120 + 14 + i * 16) = bufferFlashFile(1120 + 14 + i * 16) And 253

                ElseIf DTSumm.Rows(i).Item(5) = "Direct Delta -" Then
                    bufferFlashFile(1120 + 14 + i * 16) = bufferFlashFile(1120 + 14 + i * 16) Or 3

                ElseIf DTSumm.Rows(i).Item(5) = "DifferenceT" Then
                    bufferFlashFile(1120 + 14 + i * 16) = bufferFlashFile(1120 + 14 + i * 16) Or 4
                    bufferFlashFile(1120 + 14 + i * 16) = bufferFlashFile(1120 + 14 + i * 16) And 247

                ElseIf DTSumm.Rows(i).Item(5) = "DifferenceT (Shift axle)" Then
                    bufferFlashFile(1120 + 14 + i * 16) = bufferFlashFile(1120 + 14 + i * 16) Or 12
                Else
                    bufferFlashFile(1120 + 14 + i * 16) = bufferFlashFile(1120 + 14 + i * 16) And 240
                End If
            Catch
                bufferFlashFile(1120 + 14 + i * 16) = bufferFlashFile(1120 + 14 + i * 16) And 240
            End Try
        Next

        ' Called last, so it sees the finished configuration area of bufferFlashFile.
        sRaschetTablic()

    End Sub

    'Именно эта процедура выполняется при нажатии кнопки
    Private Sub btnKalibrTarir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKalibrTarir.Click

        'запись таблиц в буфер
        psKonfigKalibrTarir()

    End Sub
#End Region

End Class
