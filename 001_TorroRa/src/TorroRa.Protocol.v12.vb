' Exchanges framed packets with a device over a serial port and shows the device's flash settings
' on the form. Each frame is a header byte, a length byte L, L bytes starting with a command, and
' a one-byte CRC. Requests are built in the shared bufferTX and written at once. Timer2 polls the
' port: sFormBufRX collects bytes in bufferRX, whose element 0 holds the byte count. It drops
' bytes one at a time until a frame with a valid CRC is found, then copies that frame to
' bufferRXWork for sPriemSoobsheniy. sRazborFlash fills the controls and the DTSumm, DTKoef and
' DTData tables, which the Load handler creates, so Load must run before it.
Imports System.Threading
Imports System.IO
Imports System.ComponentModel
Imports System.IO.Ports


Partial Public Class TorroRa
    Inherits System.Windows.Forms.Form


#Region "Data Razbor"


    'Разборка флешки после ее чтения
    Public Sub sRazborFlash(ByRef bufferFlash() As Byte)
        ' Reads a flash image laid out as follows: mode bytes at 1036–1039, 4-byte little-endian
        ' values from 1040, ten 16-byte summator records at 1120, and 8-byte calibration records
        ' from 2048 up to 4095. The buffer must hold at least 4096 bytes.
        Dim u32In As UInteger
        ' Decimal makes the division by 1000 exact, so a raw 12345 is shown as "12.345" with no
        ' binary rounding.
        Dim u32Temp As Decimal
        Dim byarr(3) As Byte


        'Параметры входы-выходы
        If ((bufferFlash(1036) And 3) = 0) Then rbPulsInput.Checked = True
        ' Bits 0–1 of byte 1036 hold the input mode, and each value 0–3 checks one radio button.
        ' For 3, bit 2 of byte 1039 picks between two K-line buttons, and both branches also check
        ' rbKLineOn.
        If ((bufferFlash(1036) And 3) = 1) Then rbUin.Checked = True
        If ((bufferFlash(1036) And 3) = 2) Then rbFin.Checked = True
        If ((bufferFlash(1036) And 3) = 3) Then
            If ((bufferFlash(1039) And 4) <> 0) Then
                rbKline1Rasxod.Checked = True
                rbKLineOn.Checked = True
            Else
                rbKline.Checked = True
                rbKLineOn.Checked = True
            End If
        End If
        ' This line only ever sets the button. When bit 3 is clear the button keeps its previous
        ' state, unlike the If/Else lines below, which set both states.
        If ((bufferFlash(1039) And 8) <> 0) Then rbCalibratorDUT.Checked = True
        If ((bufferFlash(1039) And 1) <> 0) Then cbPasivSummator.Checked = True Else cbPasivSummator.Checked = False
        ' In a single-line If, every statement after Else belongs to the Else. So when bit 4 is
        ' clear, rbRS232On is unchecked and rbKLineOn is checked.
        If ((bufferFlash(1037) And 16) <> 0) Then rbRS232On.Checked = True Else rbRS232On.Checked = False : rbKLineOn.Checked = True
        If ((bufferFlash(1037) And 32) <> 0) Then rbRS485On.Checked = True Else rbRS485On.Checked = False
        If ((bufferFlash(1036) And 4) <> 0) Then cbPodUpit.Checked = True Else cbPodUpit.Checked = False
        If ((bufferFlash(1036) And 8) <> 0) Then cbAddrSummIgnor.Checked = True Else cbAddrSummIgnor.Checked = False

        'Конфигурация протоколов на обмена
        If ((bufferFlash(1037) And 3) = 0) Then rbDatNot.Checked = True
        ' Bits 0–1 of byte 1037 pick one of three buttons. The value 3 matches none of them, so
        ' the previous choice stays.
        If ((bufferFlash(1037) And 3) = 1) Then rbDatP.Checked = True
        If ((bufferFlash(1037) And 3) = 2) Then rbDatG.Checked = True
        ' Mask 9 tests bits 0 and 3 of byte 1038 together, and only 0, 1 and 8 select a protocol.
        ' For example, &H0B And 9 = 9 matches no line, so nothing changes.
        If ((bufferFlash(1038) And 9) = 0) Then rbSummKLineProt.Checked = True
        If ((bufferFlash(1038) And 9) = 1) Then rbSummOmnicomProt.Checked = True
        If ((bufferFlash(1038) And 9) = 8) Then rbSummModbusProt.Checked = True


        'Расположение выходов исполнения
        If ((bufferFlash(1036) And 16) <> 0) Then
            ' Bit 4 wins over bit 5. If neither bit is set, the RS485 output is chosen.
            rbKLineOnOut.Checked = True
        ElseIf ((bufferFlash(1036) And 32) <> 0) Then
            rbRS232OnOut.Checked = True
        Else
            rbRS485OnOut.Checked = True
        End If

        '****************************************
        'Коэффициенты
        '****************************************
        byarr(0) = bufferFlash(1040)
        ' The four bytes are copied into byarr so that BitConverter can decode them from index 0.
        ' For example, bytes 39 30 00 00 (hex) give 12345, which is shown as "12.345".
        byarr(1) = bufferFlash(1040 + 1)
        byarr(2) = bufferFlash(1040 + 2)
        byarr(3) = bufferFlash(1040 + 3)

        u32In = BitConverter.ToUInt32(byarr, 0)
        u32Temp = u32In
        cbNormImp.Text = Format(u32Temp / 1000, "0.000")
        '********************************************************
        byarr(0) = bufferFlash(1044)
        byarr(1) = bufferFlash(1044 + 1)
        byarr(2) = bufferFlash(1044 + 2)
        byarr(3) = bufferFlash(1044 + 3)

        u32In = BitConverter.ToUInt32(byarr, 0)
        u32Temp = u32In
        cbDifXX.Text = Format(u32Temp / 1000, "0.000")
        '********************************************************
        byarr(0) = bufferFlash(1048)
        byarr(1) = bufferFlash(1048 + 1)
        byarr(2) = bufferFlash(1048 + 2)
        byarr(3) = bufferFlash(1048 + 3)

        u32In = BitConverter.ToUInt32(byarr, 0)
        u32Temp = u32In
        cbDifPeregryz.Text = Format(u32Temp / 1000, "0.000")
        '********************************************************
        byarr(0) = bufferFlash(1052)
        byarr(1) = bufferFlash(1052 + 1)
        byarr(2) = bufferFlash(1052 + 2)
        byarr(3) = bufferFlash(1052 + 3)

        u32In = BitConverter.ToUInt32(byarr, 0)
        u32Temp = u32In
        cbDifNakr.Text = Format(u32Temp / 1000, "0.000")
        '********************************************************
        byarr(0) = bufferFlash(1056)
        byarr(1) = bufferFlash(1056 + 1)
        byarr(2) = bufferFlash(1056 + 2)
        byarr(3) = bufferFlash(1056 + 3)

        ' From offset 1056 the fields are single-precision floats, not integers scaled by 1000.
        cbKoeffDifXX.Text = Format(BitConverter.ToSingle(byarr, 0), "0.0000")
        '********************************************************
        byarr(0) = bufferFlash(1060)
        byarr(1) = bufferFlash(1060 + 1)
        byarr(2) = bufferFlash(1060 + 2)
        byarr(3) = bufferFlash(1060 + 3)

        cbKoeffDifNom.Text = Format(BitConverter.ToSingle(byarr, 0), "0.0000")
        '********************************************************
        byarr(0) = bufferFlash(1064)
        byarr(1) = bufferFlash(1064 + 1)
        byarr(2) = bufferFlash(1064 + 2)
        byarr(3) = bufferFlash(1064 + 3)

        cbKoeffDifPeregr.Text = Format(BitConverter.ToSingle(byarr, 0), "0.0000")
        '********************************************************
        byarr(0) = bufferFlash(1100)
        byarr(1) = bufferFlash(1100 + 1)
        byarr(2) = bufferFlash(1100 + 2)
        byarr(3) = bufferFlash(1100 + 3)

        ' This is the same float layout as above, but it is shown with a single decimal place.
        cbIndPeregruza.Text = Format(BitConverter.ToSingle(byarr, 0), "0.0")
        '********************************************************
        byarr(0) = bufferFlash(1112)
        byarr(1) = bufferFlash(1112 + 1)
        byarr(2) = bufferFlash(1112 + 2)
        byarr(3) = bufferFlash(1112 + 3)

        cbUkorrIn.Text = Format(BitConverter.ToSingle(byarr, 0), "0.0000")
        '************************************************
        'Скорость порта RS485
        byarr(0) = bufferFlash(1072)
        byarr(1) = bufferFlash(1072 + 1)
        byarr(2) = bufferFlash(1072 + 2)
        byarr(3) = bufferFlash(1072 + 3)

        ' The baud rate is a plain 32-bit integer. The "00" format only pads values below 10, so
        ' 9600 is shown as "9600".
        cbSpeedRS485.Text = Format(BitConverter.ToUInt32(byarr, 0), "00")


        'Дата калибровки
        If (tsmRus.Checked = True) Then
            ' The date is a day byte, a month byte, then a 16-bit little-endian year (byte 1798 +
            ' byte 1799 × 256). Day and month are not zero-padded. If neither language item is
            ' checked, the label keeps its old text.
            lbDateKalibr.Text = "Дата калибровки: " & bufferFlash(1796) & "." & bufferFlash(1796 + 1) & "." & (bufferFlash(1796 + 2) + bufferFlash(1796 + 3) * 256)
        End If
        If (tsmEng.Checked = True) Then
            lbDateKalibr.Text = "Calibration Date: " & bufferFlash(1796) & "." & bufferFlash(1796 + 1) & "." & (bufferFlash(1796 + 2) + bufferFlash(1796 + 3) * 256)
        End If

        'Адрес суммаризатора
        byarr(0) = bufferFlash(1116)
        byarr(1) = bufferFlash(1116 + 1)
        byarr(2) = bufferFlash(1116 + 2)
        byarr(3) = bufferFlash(1116 + 3)
        ' The UInt32 is converted implicitly to the string shown in the combo box.
        cbAddrSumm.Text = BitConverter.ToUInt32(byarr, 0)


        '********* Таблица суммаризаторов **********
        Dim nTab As Integer

        ' Clear removes the rows but keeps the columns, so column indexes 0–5 stay valid. Each
        ' call rebuilds exactly ten rows.
        DTSumm.Clear()

        For nTab = 0 To 9
            ' Each record starts at 1120 + 16·nTab. Offset 0 is the address, 4 is the volume in
            ' thousandths, 8 and 10 are 16-bit values, and 14 is a flag byte.
            DTSumm.Rows.Add()

            byarr(0) = bufferFlash(1120 + (nTab * 16))
            byarr(1) = bufferFlash(1121 + (nTab * 16))
            byarr(2) = bufferFlash(1122 + (nTab * 16))
            byarr(3) = bufferFlash(1123 + (nTab * 16))

            ' The row number is 1-based, because after Rows.Add the count equals nTab + 1.
            DTSumm.Rows(DTSumm.Rows.Count - 1).Item(0) = DTSumm.Rows.Count.ToString
            DTSumm.Rows(DTSumm.Rows.Count - 1).Item(1) = BitConverter.ToUInt32(byarr, 0)

            byarr(0) = bufferFlash(1124 + (nTab * 16))
            byarr(1) = bufferFlash(1125 + (nTab * 16))
            byarr(2) = bufferFlash(1126 + (nTab * 16))
            byarr(3) = bufferFlash(1127 + (nTab * 16))

            ' The stored volume is in thousandths of a litre, so 2500 becomes 2.5.
            DTSumm.Rows(DTSumm.Rows.Count - 1).Item(2) = BitConverter.ToUInt32(byarr, 0) / (1 * 1000)


            ' Flag bit 2 means DifferenceT, and bit 3 adds the shift-axle variant. Otherwise, bit
            ' 0 set or a zero volume means Direct Delta, with bit 1 giving the sign; anything else
            ' is Dominator. byarr still holds the volume bytes here. Rows(nTab) is the row just
            ' added because the table was cleared.
            If (bufferFlash(1134 + (nTab * 16)) And 4) Then
                If (bufferFlash(1134 + (nTab * 16)) And 8) Then
                    DTSumm.Rows(nTab).Item(5) = "DifferenceT (Shift axle)"
                Else
                    DTSumm.Rows(nTab).Item(5) = "DifferenceT"
                End If
            Else
                If ((bufferFlash(1134 + (nTab * 16)) And 1) Or (BitConverter.ToUInt32(byarr, 0) = 0)) Then
                    If (bufferFlash(1134 + (nTab * 16)) And 2) Then
                        DTSumm.Rows(nTab).Item(5) = "Direct Delta -"
                    Else
                        DTSumm.Rows(nTab).Item(5) = "Direct Delta +"
                    End If
                Else
                    DTSumm.Rows(nTab).Item(5) = "Dominator"
                End If
            End If


            ' Only bytes 0–1 are overwritten, and ToUInt16 reads only those two, so the leftover
            ' bytes 2–3 have no effect.
            byarr(0) = bufferFlash(1130 + (nTab * 16))
            byarr(1) = bufferFlash(1131 + (nTab * 16))

            DTSumm.Rows(DTSumm.Rows.Count - 1).Item(3) = BitConverter.ToUInt16(byarr, 0)

            byarr(0) = bufferFlash(1128 + (nTab * 16))
            byarr(1) = bufferFlash(1129 + (nTab * 16))

            DTSumm.Rows(DTSumm.Rows.Count - 1).Item(4) = BitConverter.ToUInt16(byarr, 0)

        Next

        '********* Таблица клиентской калибровки **********
        nTab = 2048
        ' Each 8-byte record holds a float value at +0 and a float factor at +4 and is appended to
        ' DTKoef. At most 256 records fit before offset 4096.
        DTKoef.Clear()
        DTData.Clear()

        Do While (nTab < 4096)

            ' The bytes are filled from the highest index down, but each lands at the same
            ' position as a straight copy, so byte order is unchanged.
            byarr(3) = bufferFlash(nTab + 7)
            byarr(2) = bufferFlash(nTab + 6)
            byarr(1) = bufferFlash(nTab + 5)
            byarr(0) = bufferFlash(nTab + 4)
            Dim fFloat1 As Single = BitConverter.ToSingle(byarr, 0) 'время

            byarr(3) = bufferFlash(nTab + 3)
            byarr(2) = bufferFlash(nTab + 2)
            byarr(1) = bufferFlash(nTab + 1)
            byarr(0) = bufferFlash(nTab)

            DTKoef.Rows.Add()

            DTKoef.Rows(DTKoef.Rows.Count - 1).Item(0) = DTKoef.Rows.Count.ToString
            DTKoef.Rows(DTKoef.Rows.Count - 1).Item(1) = BitConverter.ToSingle(byarr, 0)
            DTKoef.Rows(DTKoef.Rows.Count - 1).Item(2) = fFloat1

            ' A factor of exactly 1000000 marks the end of the records and leaves the whole Sub.
            ' The marker row has already been added to DTKoef but never reaches DTData. If more
            ' than two data rows were read in calibration mode, the form switches to taring and
            ' psKalibrovka refreshes the captions.
            If (fFloat1 = 1000000) Then
                If (DTData.Rows.Count > 2) And tsmKalibrovka.Checked Then
                    tsmKalibrovka.Checked = False
                    psKalibrovka()
                End If
                Exit Sub
            End If

            ' The first record has no predecessor, so DTData starts at the second one. Volume =
            ' (value − previous value) × factor; for example, 250 after 100 with factor 0.2 gives
            ' 30.
            If (nTab > 2048) Then
                DTData.Rows.Add()

                DTData.Rows(DTData.Rows.Count - 1).Item(0) = DTData.Rows.Count.ToString
                DTData.Rows(DTData.Rows.Count - 1).Item(1) = BitConverter.ToSingle(byarr, 0)
                ' The previous value comes from the DTKoef row before the one just added. This is
                ' why DTKoef and DTData are cleared together before the loop.
                DTData.Rows(DTData.Rows.Count - 1).Item(2) = (DTKoef.Rows(DTKoef.Rows.Count - 1).Item(1) - DTKoef.Rows(DTKoef.Rows.Count - 2).Item(1)) * fFloat1
            End If
            ' Moves to the next 8-byte record; if no marker is found, the loop ends at 4096.
            nTab += 8

        Loop

    End Sub

#End Region

    ''' <summary>
    ''' Both timers are stopped before the port is closed, so no tick touches a closed port.
    ''' </summary>
    Private Sub TorroRa_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Timer1.Enabled = False
        Timer2.Enabled = False
        SerialPort1.Close()
    End Sub

#Region "Open Port"
    ''' <summary>
    ''' Builds the tables with headers in the chosen language and binds them to the grids. It also
    ''' fills the combo lists, applies the saved mode and sizes the window. The columns created here
    ''' are the ones sRazborFlash writes to by index.
    ''' </summary>
    Private Sub TorroRa_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim iCnt As Integer

        ' All language-dependent text in the form branches on these two menu items.
        If (My.Settings.Language = "Eng") Then tsmEng.Checked = True
        If (My.Settings.Language = "Rus") Then tsmRus.Checked = True

        'Очищаем буфер прошивки
        For iCnt = 0 To 8192
            ' 255 is the erased-flash byte value, which is also the value sWriteFlash counts in
            ' iKolFF.
            bufferFlash(iCnt) = 255
            bufferFlashFile(iCnt) = 255
        Next

        ' Definition of table and columen for table Summers
        ComboBoxColumn = New DataGridViewComboBoxColumn
        ComboBoxColumn.DropDownWidth = 150
        ComboBoxColumn.MaxDropDownItems = 5
        ComboBoxColumn.FlatStyle = FlatStyle.Flat
        ComboBoxColumn.DataPropertyName = "DATA"
        ComboBoxColumn.Items.Add("Dominator")
        ComboBoxColumn.Items.Add("Direct Delta +")
        ComboBoxColumn.Items.Add("Direct Delta -")
        ComboBoxColumn.Items.Add("DifferenceT (Shift axle)")
        ComboBoxColumn.Items.Add("DifferenceT")

        DTSumm = New DataTable("MyDataTable4")
        DTSumm.Columns.Add("№", Type.GetType("System.Int32"))
        If tsmRus.Checked Then
            DTSumm.Columns.Add("Адрес", Type.GetType("System.Int32"))
            DTSumm.Columns.Add("Объем, л", Type.GetType("System.Decimal"))
            DTSumm.Columns.Add("Минимальное показание", Type.GetType("System.Int32"))
            DTSumm.Columns.Add("Максимальное показание", Type.GetType("System.Int32"))
            ComboBoxColumn.HeaderText = "Тип прибора"
        End If

        If tsmEng.Checked Then
            DTSumm.Columns.Add("Address", Type.GetType("System.Int32"))
            DTSumm.Columns.Add("Volume, l", Type.GetType("System.Decimal"))
            DTSumm.Columns.Add("Minimal Value", Type.GetType("System.Int32"))
            DTSumm.Columns.Add("Maximal Value", Type.GetType("System.Int32"))
            ComboBoxColumn.HeaderText = "Device type"
        End If
        DTSumm.Columns.Add("DATA")

        DTSumm.Columns("DATA").ColumnMapping = MappingType.Hidden
        ' Definition of table and column for File
        DTKoefFile = New DataTable("MyDataTable2")
        DTKoefFile.Columns.Add("№", Type.GetType("System.Int32"))
        DTKoefFile.Columns.Add("Otshet", Type.GetType("System.Decimal"))
        DTKoefFile.Columns.Add("Koeff", Type.GetType("System.Decimal"))

        ' Definition of table and column
        DTKoef = New DataTable("MyDataTable1")
        DTKoef.Columns.Add("№", Type.GetType("System.Int32"))
        DTKoef.Columns.Add("Otshet", Type.GetType("System.Decimal"))
        DTKoef.Columns.Add("Koeff", Type.GetType("System.Decimal"))

        DTData = New DataTable("MyDataTable")
        DTData.Columns.Add("№", Type.GetType("System.Int32"))
        If tsmRus.Checked Then
            DTData.Columns.Add("Значение", Type.GetType("System.Decimal"))
            DTData.Columns.Add("Объем, л", Type.GetType("System.Decimal"))
        End If

        If tsmEng.Checked Then
            DTData.Columns.Add("Value", Type.GetType("System.Decimal"))
            DTData.Columns.Add("Volume, l", Type.GetType("System.Decimal"))
        End If

        'Заполнять таблицы после чтения!!!
        DataGridView1.DataSource = DTData

        DataGridView3.DataSource = DTSumm
        ' The combo column is inserted at index 5, and the SortMode and ReadOnly settings below
        ' refer to columns by these positions.
        DataGridView3.Columns.Insert(5, ComboBoxColumn)

        ' Sorting is turned off so the grid rows stay in record order.
        DataGridView1.Columns.Item(0).SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridView1.Columns.Item(1).SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridView1.Columns.Item(2).SortMode = DataGridViewColumnSortMode.NotSortable

        DataGridView3.Columns.Item(0).SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridView3.Columns.Item(1).SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridView3.Columns.Item(2).SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridView3.Columns.Item(3).SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridView3.Columns.Item(4).SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridView3.Columns.Item(5).SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridView3.Columns.Item(0).ReadOnly = True
        'End column table Summers
        '******************************************

        cbAddrSumm.Items.Add("1")
        cbAddrSumm.Items.Add("2")
        cbAddrSumm.Items.Add("3")
        cbAddrSumm.Items.Add("4")
        cbAddrSumm.Items.Add("5")
        cbAddrSumm.Items.Add("6")
        cbAddrSumm.Items.Add("7")
        cbAddrSumm.Items.Add("8")
        cbAddrSumm.Items.Add("9")
        cbAddrSumm.Items.Add("10")


        cbSpeedRS485.Items.Add("1200")
        cbSpeedRS485.Items.Add("2400")
        cbSpeedRS485.Items.Add("4800")
        cbSpeedRS485.Items.Add("9600")
        cbSpeedRS485.Items.Add("19200")
        cbSpeedRS485.Items.Add("38400")
        cbSpeedRS485.Items.Add("57600")
        cbSpeedRS485.Items.Add("115200")

        ' Restores the saved mode and applies its captions before the form is shown.
        tsmKalibrovka.Checked = My.Settings.Kalibrovka
        psKalibrovka()

        lbTipPribora.Visible = False
        tbSerNom.Visible = False
        Label10.Visible = False
        btnReReadAll.Visible = False

        ' The window size is derived from the grid's bottom-right corner. For example, a grid at
        ' (10,20) sized 500×300 gives a window of 542×442 and a tab control of 526×352. Setting
        ' Size equal to MaximumSize makes the window open at its largest size.
        Dim Sloc1 As Point
        Sloc1 = DataGridView1.Location + DataGridView1.Size
        Sloc1.X += 32
        Sloc1.Y += 122


        Me.Text = "TELVETIA DISPLAY User Configurator v1.2"
        Me.MaximumSize = Sloc1
        Me.Size = Me.MaximumSize

        Sloc1.X -= 16
        Sloc1.Y -= 90
        TabControl1.MaximumSize = Sloc1
        TabControl1.Size = TabControl1.MaximumSize

    End Sub
#End Region


    'Удаляем байты с 0 по iKol-ый, начиная с номера iKol+1
    Public Sub sDelBuffRXByte(ByVal iKolDelByte As Integer)
        ' bufferRX(1..count) holds the data and bufferRX(0) holds the count. This routine shifts
        ' bytes down to drop the first n. For example, with count 10 and n = 3, bytes 4–10 move to
        ' 1–7 and the count becomes 7.
        Dim Cnt As Integer

        For Cnt = iKolDelByte + 1 To bufferRX(0)
            bufferRX(Cnt - iKolDelByte) = bufferRX(Cnt)
        Next
        bufferRX(0) = bufferRX(0) - iKolDelByte
    End Sub
    'Формирование приемного буфера
    Public Function sFormBufRX() As Integer
        ' Returns 1 once a frame with header &H45 and a valid CRC has been copied to bufferRXWork.
        ' Returns 0 when more bytes are needed. Frames with header &H44 are checked, removed and
        ' discarded, and the scan goes on.
        Dim iKolReadByte As Integer

        'Переносим данные из порта в буфер приема контроллера (но только если они есть)
        If (SerialPort1.BytesToRead > 0) Then
            Try
                ' Appends up to 64 bytes after the current count, so bufferRX needs room for count
                ' + 64 entries. A read exception is ignored and leaves the count unchanged.
                iKolReadByte = SerialPort1.Read(bufferRX, bufferRX(0) + 1, 64)

                bufferRX(0) = bufferRX(0) + iKolReadByte
            Catch ex As Exception
            End Try
        End If
        Do
            'Буфер меньше минимальной посылки!

            If (bufferRX(0) < 4) Then
                Return 0
            End If
            'Ответ на запрос состояния
            If ((bufferRX(1) = &H45) Or (bufferRX(1) = &H44)) Then

                'Проверка на возможную длину посылки!
                If (bufferRX(2) < 60) Then
                    'В буфере есть целая псоылка
                    If (bufferRX(0) >= (bufferRX(2) + 3)) Then
                        'Проверяем контрольную сумму!!!
                        If (bufferRX(bufferRX(2) + 3) = sCRCRX(bufferRX)) Then
                            'Контрольная сумма в порядке!
                            'Начинаем разборку полученной информации по ответам!
                            Dim i As Integer

                            ' The frame is copied starting at index 0, so bufferRXWork uses the
                            ' same layout as bufferTX (header, length, command). The frame is then
                            ' removed from bufferRX.
                            For i = 0 To bufferRX(2) + 2
                                bufferRXWork(i) = bufferRX(i + 1)
                            Next

                            sDelBuffRXByte(bufferRX(2) + 3)

                            If (bufferRXWork(0) = &H45) Then
                                Return 1
                            Else
                                ' A valid frame that is not a reply is cleared, and the loop goes
                                ' on to look for the next frame.
                                Array.Clear(bufferRXWork, 0, bufferRXWork.GetUpperBound(0))
                            End If
                        Else
                            ' On a CRC mismatch only the header byte is dropped, so a real frame
                            ' starting inside the rejected bytes can still be found.
                            sDelBuffRXByte(1)
                        End If
                    Else
                        Return 0
                    End If
                Else
                    sDelBuffRXByte(1)
                End If

            Else
                sDelBuffRXByte(1)
            End If
        Loop

    End Function

#Region "CRC"
    'Расчет контрольной суммы приема!
    Public Function sCRCRX(ByVal Paket() As Byte) As Byte
        ' Computes a bit-reflected CRC-8 with initial value 0. And binds tighter than Xor, so the
        ' test compares the low bits of the data and the CRC. Xor with &H18, a shift, then adding
        ' 128 equals shifting and then Xor with &H8C, which is polynomial &H31 reflected.
        Dim i, n As Integer
        Dim Per As Byte = 0
        Dim Per1 As Byte = 0
        Dim Per_Mask As Byte = 1
        Dim Per_Pol As Byte = &H18

        ' Indexes are 1-based here because bufferRX(0) holds the count. The CRC covers the header,
        ' the length byte and the L bytes after it.
        For n = 1 To Paket(2) + 2
            Per1 = Paket(n)
            For i = 0 To 7
                If ((Per1 And Per_Mask Xor Per And Per_Mask) <> 0) Then
                    Per = Per Xor Per_Pol
                    Per = Per >> 1
                    Per = Per + (&H7F + 1)
                Else
                    Per = Per >> 1
                End If
                Per1 = Per1 >> 1
            Next
        Next
        Return Per
    End Function
    'Расчет контрольной суммы передачи!
    Public Function sCRCTX(ByVal Paket() As Byte) As Byte
        Dim i, n As Integer
        Dim Per As Byte = 0
        Dim Per1 As Byte = 0
        Dim Per_Mask As Byte = 1
        Dim Per_Pol As Byte = &H18

        ' The transmit buffer starts at index 0, so the CRC covers bytes 0 to L + 1 and is stored
        ' right after them.
        For n = 0 To Paket(1) + 1
            Per1 = Paket(n)
            For i = 0 To 7
                If ((Per1 And Per_Mask Xor Per And Per_Mask) <> 0) Then
                    Per = Per Xor Per_Pol
                    Per = Per >> 1
                    Per = Per + (&H7F + 1)
                Else
                    Per = Per >> 1
                End If
                Per1 = Per1 >> 1
            Next
        Next
        Return Per
    End Function

#End Region

#Region "Timer"

    'Таймер занимается обработкой принятого пакета
    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer2.Tick

        ' Handles every complete frame already buffered in one tick. An exception while handling
        ' one frame is caught, and the loop moves on to the next frame.
        Do While (sFormBufRX() <> 0)
            Try
                sPriemSoobsheniy()
            Catch ex As Exception
            End Try
        Loop
    End Sub

#End Region

#Region "Messenger"

    ''' <summary>
    ''' Builds a 10-byte frame with length 7 and command &amp;H81. The payload is the three low
    ''' bytes of u32SerNom, the configuration byte, and bytes 2 and 3 of u32Password.
    ''' </summary>
    Public Sub sDostupDOUT(ByVal iKonfig As Integer)

        bufferTX(0) = &H44                      'Заголовок

        bufferTX(1) = &H7                       'Длина

        bufferTX(2) = &H81                      'Команда

        ' Mod &H100 keeps only the low 8 bits, so each assignment fits in a Byte.
        bufferTX(3) = u32SerNom Mod &H100
        bufferTX(4) = (u32SerNom >> (8 * 1)) Mod &H100
        bufferTX(5) = (u32SerNom >> (8 * 2)) Mod &H100
        bufferTX(6) = iKonfig Mod &H100
        bufferTX(7) = (u32Password >> (8 * 2)) Mod &H100
        bufferTX(8) = (u32Password >> (8 * 3)) Mod &H100


        bufferTX(9) = sCRCTX(bufferTX)          'Контрольная сумма пакета передачи

        SerialPort1.Write(bufferTX, 0, 10)

    End Sub
    ''' <summary>
    ''' Sends a request consisting of the command byte alone. Command values below 255 are sent
    ''' unchanged.
    ''' </summary>
    Public Sub sZaprosIzmer(ByVal Command As UInt32)
        bufferTX(0) = &H44                      'Заголовок

        bufferTX(1) = &H1                       'Длина

        bufferTX(2) = Command Mod &HFF          'Команда

        bufferTX(3) = sCRCTX(bufferTX)          'Контрольная сумма пакета передачи

        SerialPort1.Write(bufferTX, 0, 4)

    End Sub
    ''' <summary>
    ''' Command &amp;HFF, with no payload.
    ''' </summary>
    Public Sub sResetDOUT()
        bufferTX(0) = &H44                      'Заголовок

        bufferTX(1) = &H1                       'Длина

        bufferTX(2) = &HFF                      'Команда

        bufferTX(3) = sCRCTX(bufferTX)          'Контрольная сумма пакета передачи

        SerialPort1.Write(bufferTX, 0, 4)

    End Sub
    Public Sub sZaprosKonfDOUT()
        bufferTX(0) = &H44                      'Заголовок

        bufferTX(1) = &H1                       'Длина

        bufferTX(2) = &H80                      'Запрос конфигурации

        bufferTX(3) = sCRCTX(bufferTX)          'Контрольная сумма пакета передачи

        SerialPort1.Write(bufferTX, 0, 4)


    End Sub
    ''' <summary>
    ''' The 16-bit address is sent low byte first.
    ''' </summary>
    Public Sub sEraseFlash(ByVal iAdress As Integer)
        bufferTX(0) = &H44                      'Заголовок

        bufferTX(1) = &H3                       'Длина

        bufferTX(2) = &H91                      'Стерети флешку

        bufferTX(3) = iAdress Mod &H100
        bufferTX(4) = (iAdress >> 8) Mod &H100

        bufferTX(5) = sCRCTX(bufferTX)          'Контрольная сумма пакета передачи

        SerialPort1.Write(bufferTX, 0, 6)

    End Sub
    Public Sub sEraseConfig()
        bufferTX(0) = &H44                      'Заголовок

        bufferTX(1) = &H1                       'Длина

        bufferTX(2) = &H70                      'Стерети область конфигурации

        bufferTX(3) = sCRCTX(bufferTX)          'Контрольная сумма пакета передачи

        SerialPort1.Write(bufferTX, 0, 4)

    End Sub

    Public Sub sEraseCounters()
        bufferTX(0) = &H44                      'Заголовок

        bufferTX(1) = &H1                       'Длина

        bufferTX(2) = &H78                      'Стереть счетчики прибора(расхода, объема).

        bufferTX(3) = sCRCTX(bufferTX)          'Контрольная сумма пакета передачи

        SerialPort1.Write(bufferTX, 0, 4)

    End Sub
    ''' <summary>
    ''' The frame is header, length 4 + n, &amp;H92, address low and high, count n, n data bytes and
    ''' the CRC, which is 7 + n bytes in total. The length byte must fit in a Byte, which limits n
    ''' to 251. The data comes from bufferFlashFile, and iKolFF counts how many of those bytes are
    ''' &amp;HFF.
    ''' </summary>
    Public Sub sWriteFlash(ByVal iAdress As Integer, ByVal iKolDat As Integer)
        Dim iCntDat As Integer


        bufferTX(0) = &H44                      'Заголовок

        bufferTX(1) = 4 + iKolDat               'Длина

        bufferTX(2) = &H92                      'Записать значение во FLASH

        bufferTX(3) = iAdress Mod &H100
        bufferTX(4) = (iAdress >> 8) Mod &H100

        bufferTX(5) = iKolDat                   'Количество данных для записи

        iKolFF = 0                              'Количество FF(пустых) ячеек во FLASH.

        ' This runs after the address has been put in the frame, so the device still receives the
        ' original address. Only the index into the file buffer moves; for example, &HE010 reads
        ' bufferFlashFile(&H10).
        If (iTipPribora = 53) Then iAdress = iAdress - &HE000

        For iCntDat = 0 To iKolDat - 1
            bufferTX(6 + iCntDat) = bufferFlashFile(iAdress + iCntDat)
            If (bufferTX(6 + iCntDat) = &HFF) Then iKolFF += 1
        Next

        bufferTX(6 + iKolDat) = sCRCTX(bufferTX)          'Контрольная сумма пакета передачи


        SerialPort1.Write(bufferTX, 0, 7 + iKolDat)

    End Sub
    ''' <summary>
    ''' Sends a 7-byte read request for n bytes at a 16-bit address. The reply arrives through the
    ''' Timer2 receive path.
    ''' </summary>
    Public Sub sReadFlash(ByVal iAdress As Integer, ByVal iKolDat As Integer)


        bufferTX(0) = &H44                      'Заголовок

        bufferTX(1) = 4                         'Длина

        bufferTX(2) = &H90                      'Прочитать значение из FLASH

        bufferTX(3) = iAdress Mod &H100
        bufferTX(4) = (iAdress >> 8) Mod &H100

        bufferTX(5) = iKolDat                   'Количество данных для чтения


        bufferTX(6) = sCRCTX(bufferTX)          'Контрольная сумма пакета передачи

        SerialPort1.Write(bufferTX, 0, 7)


    End Sub
#End Region

#Region "Menu"
    ''' <summary>
    ''' Shows the available ports and suggests the saved one. An empty answer, including Cancel,
    ''' leaves the port and timers untouched.
    ''' </summary>
    Private Sub tsmComPort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmComPort.Click
        Dim portnames() As String = System.IO.Ports.SerialPort.GetPortNames
        Dim portname As String = ""
        Dim PortsString As String = ""


        For Each portname In portnames
            PortsString = PortsString & portname & " "
        Next

        If tsmRus.Checked = True Then
            portname = InputBox("Доступные порты: " & PortsString, "Ввод номера порта", My.Settings.ComPort)
        End If
        If tsmEng.Checked = True Then
            portname = InputBox("Available Ports: " & PortsString, "Enter the Port Number", My.Settings.ComPort)
        End If


        If (portname = "") Then
            Exit Sub
        End If

        ' The timers are stopped before the port is closed and reopened, so no tick runs against a
        ' port that is being changed.
        Timer1.Enabled = False
        Timer2.Enabled = False

        SerialPort1.Close()
        Try
            SerialPort1.PortName = portname
            SerialPort1.Open()

            ' These fields are reset before the timers restart, so each newly opened port starts
            ' from the same state. If opening fails, both timers stay off.
            iFaza = 10
            iPage = 100000
            iKontrolAdresa = 0

            My.Settings.ComPort = portname
            My.Settings.Save()

            Timer1.Enabled = True

            Timer2.Enabled = True
        Catch ex As Exception
            If tsmRus.Checked = True Then
                MessageBox.Show("Ошибка открытия порта: " & SerialPort1.PortName & "! Выберите в настройках действующий COM порт!", "Ошибка!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If tsmEng.Checked = True Then
                MessageBox.Show("Port open Error: " & SerialPort1.PortName & "! Select from Settings operating COM Port!", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Toggles the mode, updates the captions, and saves the new mode so Load restores it next
    ''' time.
    ''' </summary>
    Private Sub tsmKalibrovka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmKalibrovka.Click

        If (tsmKalibrovka.Checked) Then
            tsmKalibrovka.Checked = False
        Else
            tsmKalibrovka.Checked = True
        End If

        psKalibrovka()
        My.Settings.Kalibrovka = tsmKalibrovka.Checked
        My.Settings.Save()

    End Sub

    ''' <summary>
    ''' In taring mode the two buttons move the current record up or down and records can be added.
    ''' In calibration mode the same buttons calibrate the empty and full states and adding is
    ''' disabled. Captions follow the checked language item.
    ''' </summary>
    Private Sub psKalibrovka()
        If (tsmKalibrovka.Checked = False) Then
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

End Class
