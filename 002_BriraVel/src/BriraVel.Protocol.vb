' Loads a device's flash image into the form's controls and calibration tables, and drives the
' serial link to the device. Each outgoing request is framed in bufferTX as a type byte, a length
' byte, the payload and an 8-bit CRC from sCRCTX, then written to SerialPort1. Incoming bytes
' collect in bufferRX, whose element 0 holds the byte count. On each Timer2 tick, sFormBufRX
' resynchronizes on packet starts, checks the CRC with sCRCRX and passes every complete type-69
' packet, copied into bufferRXWork, to sPriemSoobsheniy. Both timers are enabled only after the
' port opens and are stopped before it closes.
Imports Steema
Imports Steema.TeeChart
Imports Steema.TeeChart.Styles
Partial Public Class BriraVel
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the configuration controls, the 12 calibration tables in DTData and DTKoef from the
    ''' byte image bufferFlash. The image must span at least 28672 bytes, because the tables reach
    ''' offset 28671. Offsets are fixed positions in the image, and multi-byte values are assembled
    ''' little-endian through the 4-byte scratch array a.
    ''' </summary>
    Sub sRazborFlash(ByRef bufferFlash As Byte())
        ' a is reused for every field. 2-byte reads overwrite only a(0) and a(1), and ToInt16
        ' reads only those, so the stale upper bytes do no harm.
        Dim a(3) As Byte

        ' Each checkbox or radio button mirrors one flag bit. For example, byte 2060 = &H41 has
        ' bit &H40 set, so cbPodUpit is checked.
        If (bufferFlash(2060) And &H40) <> 0 Then
            cbPodUpit.Checked = True
        Else
            cbPodUpit.Checked = False
        End If

        If (bufferFlash(2061) And &H20) <> 0 Then
            rbRS485.Checked = True
        Else
            rbRS485.Checked = False
        End If

        If (bufferFlash(2061) And &H80) <> 0 Then
            cbTerminator.Checked = True
        Else
            cbTerminator.Checked = False
        End If

        If (bufferFlash(2062) And &H4) <> 0 Then
            cbIgnorDUT.Checked = True
        Else
            cbIgnorDUT.Checked = False
        End If

        If (bufferFlash(2063) And &H2) <> 0 Then
            rbKLineMost.Checked = True
        Else
            rbKLineMost.Checked = False
        End If

        If (bufferFlash(2063) And &H8) <> 0 Then
            cbPodtyashka.Checked = True
        Else
            cbPodtyashka.Checked = False
        End If

        a(0) = bufferFlash(2092)
        a(1) = bufferFlash(2093)
        a(2) = bufferFlash(2094)
        a(3) = bufferFlash(2095)
        Dim Otshet As Int32
        Dim fWork As Single
        ' The 4 bytes at 2092..2095 are read as a single-precision float, and chbVoltage is
        ' checked only when it exceeds 10.
        fWork = BitConverter.ToSingle(a, 0)

        If fWork > 10 Then
            chbVoltage.Checked = True
        Else
            chbVoltage.Checked = False
        End If

        a(0) = bufferFlash(2144)
        a(1) = bufferFlash(2145)
        ' Stored as a 16-bit value in tenths. For example, bytes &H08,&H00 give 8, and 8 / 10 is
        ' shown as "0.8", using the current culture's decimal separator. This matches list items
        ' such as "0,8" when the separator is a comma.
        cbPorogFiltr.Text = Format(BitConverter.ToInt16(a, 0) / 10, "###0.0")
        a(0) = bufferFlash(2146)
        a(1) = bufferFlash(2147)
        cbDetector.Text = Format(BitConverter.ToInt16(a, 0) / 10, "###0.0")
        a(0) = bufferFlash(2148)
        a(1) = bufferFlash(2149)
        ' Both thresholds are whole 16-bit numbers shown without scaling.
        cbUpPorog.Text = Format(BitConverter.ToInt16(a, 0), "0")
        a(0) = bufferFlash(2150)
        a(1) = bufferFlash(2151)
        cbLowPorog.Text = Format(BitConverter.ToInt16(a, 0), "0")




        a(0) = bufferFlash(2140)
        a(1) = bufferFlash(2141)
        a(2) = bufferFlash(2142)
        a(3) = bufferFlash(2143)
        ' The 32-bit word at 2140..2143 is a bit mask. Zero turns the extended mode off, and any
        ' set bit turns it on. Bits 0 to 11 each decide whether one of the 12 address boxes, in
        ' order cbAdr11 to cbAdr43, shows its byte from 2124..2135 or "-". For example, mask &H005
        ' fills cbAdr11 and cbAdr13 and blanks the other ten.
        If BitConverter.ToInt32(a, 0) <> 0 Then
            chbExt.Checked = True
            ' In extended mode the single-address controls are disabled, and the else branch
            ' restores them.
            Label19.Enabled = False
            cbAdrrDUT.Enabled = False
            cbIgnorDUT.Enabled = False
            gbExt.Enabled = True

            If (BitConverter.ToInt32(a, 0) And &H1) <> &H0 Then
                cbAdr11.Text = Format(bufferFlash(2124), "")
            Else
                cbAdr11.Text = "-"
            End If
            If (BitConverter.ToInt32(a, 0) And &H2) <> &H0 Then
                cbAdr12.Text = Format(bufferFlash(2125), "")
            Else
                cbAdr12.Text = "-"
            End If
            If (BitConverter.ToInt32(a, 0) And &H4) <> &H0 Then
                cbAdr13.Text = Format(bufferFlash(2126), "")
            Else
                cbAdr13.Text = "-"
            End If

            If (BitConverter.ToInt32(a, 0) And &H8) <> &H0 Then
                cbAdr21.Text = Format(bufferFlash(2127), "")
            Else
                cbAdr21.Text = "-"
            End If
            If (BitConverter.ToInt32(a, 0) And &H10) <> &H0 Then
                cbAdr22.Text = Format(bufferFlash(2128), "")
            Else
                cbAdr22.Text = "-"
            End If
            If (BitConverter.ToInt32(a, 0) And &H20) <> &H0 Then
                cbAdr23.Text = Format(bufferFlash(2129), "")
            Else
                cbAdr23.Text = "-"
            End If

            If (BitConverter.ToInt32(a, 0) And &H40) <> &H0 Then
                cbAdr31.Text = Format(bufferFlash(2130), "")
            Else
                cbAdr31.Text = "-"
            End If
            If (BitConverter.ToInt32(a, 0) And &H80) <> &H0 Then
                cbAdr32.Text = Format(bufferFlash(2131), "")
            Else
                cbAdr32.Text = "-"
            End If
            If (BitConverter.ToInt32(a, 0) And &H100) <> &H0 Then
                cbAdr33.Text = Format(bufferFlash(2132), "")
            Else
                cbAdr33.Text = "-"
            End If
            If (BitConverter.ToInt32(a, 0) And &H200) <> &H0 Then
                cbAdr41.Text = Format(bufferFlash(2133), "")
            Else
                cbAdr41.Text = "-"
            End If
            If (BitConverter.ToInt32(a, 0) And &H400) <> &H0 Then
                cbAdr42.Text = Format(bufferFlash(2134), "")
            Else
                cbAdr42.Text = "-"
            End If
            If (BitConverter.ToInt32(a, 0) And &H800) <> &H0 Then
                cbAdr43.Text = Format(bufferFlash(2135), "")
            Else
                cbAdr43.Text = "-"
            End If
        Else
            chbExt.Checked = False
            Label19.Enabled = True
            cbAdrrDUT.Enabled = True
            cbIgnorDUT.Enabled = True

            gbExt.Enabled = False

            cbAdr11.Text = "-"
            cbAdr12.Text = "-"
            cbAdr13.Text = "-"
            cbAdr21.Text = "-"
            cbAdr22.Text = "-"
            cbAdr23.Text = "-"
            cbAdr31.Text = "-"
            cbAdr32.Text = "-"
            cbAdr33.Text = "-"
            cbAdr41.Text = "-"
            cbAdr42.Text = "-"
            cbAdr43.Text = "-"
        End If


        ' All groups are enabled first, so any iTipPribora other than 7, 8 or 9 leaves everything
        ' on. Type 7 keeps only the first analog group and no extra inputs. Type 8 keeps two
        ' analog groups and input 2. Type 9 enables all four analog groups.
        gbAnalog1.Enabled = True
        gbAnalog2.Enabled = True
        gbAnalog3.Enabled = True
        gbAnalog4.Enabled = True
        gbInput2.Enabled = True
        gbInput3.Enabled = True
        gbInput4.Enabled = True
        If iTipPribora = 7 Then
            gbAnalog1.Enabled = True
            gbAnalog2.Enabled = False
            gbAnalog3.Enabled = False
            gbAnalog4.Enabled = False

            gbInput2.Enabled = False
            gbInput3.Enabled = False
            gbInput4.Enabled = False
        ElseIf iTipPribora = 8 Then
            gbAnalog1.Enabled = True
            gbAnalog2.Enabled = True
            gbAnalog3.Enabled = False
            gbAnalog4.Enabled = False

            gbInput3.Enabled = False
            gbInput4.Enabled = False
        ElseIf iTipPribora = 9 Then
            gbAnalog1.Enabled = True
            gbAnalog2.Enabled = True
            gbAnalog3.Enabled = True
            gbAnalog4.Enabled = True
        End If
        ' The text is built as day.month.year. The year is two little-endian bytes; for example,
        ' 2102 = 16 and 2103 = 2 give 16 + 256*2 = 528.
        If tsmRus.Checked Then lbDateKalibr.Text = "Дата калибровки: " & bufferFlash(2100) & "." & bufferFlash(2101) & "." & (bufferFlash(2102) + (256 * bufferFlash(2103))).ToString()
        If tsmEng.Checked Then lbDateKalibr.Text = "Calibration Date: " & bufferFlash(2100) & "." & bufferFlash(2101) & "." & (bufferFlash(2102) + (256 * bufferFlash(2103))).ToString()
        cbAdrrDUT.Text = bufferFlash(2070)
        a(0) = bufferFlash(2072)
        a(1) = bufferFlash(2073)
        a(2) = bufferFlash(2074)
        a(3) = bufferFlash(2075)
        ' The 32-bit unsigned value at 2072..2075 is shown with at least two digits.
        cbSpeedOmni.Text = Format(BitConverter.ToUInt32(a, 0), "00")

        ' A firmware version of 0 disables the extended, analog-input, GroupBox4 and
        ' replacement-table groups and hides Label1-3. With a nonzero version, a config version of
        ' 1 or less disables only GroupBox4 and gbAnalogInputs. Label visibility then follows the
        ' device type in both branches.
        If iVerFirmWare > 0 Then
            If iVerConfig > 1 Then
                If iTipPribora = 7 Then
                    Label1.Visible = False
                    Label2.Visible = False
                    Label3.Visible = False
                ElseIf iTipPribora = 8 Then
                    Label1.Visible = True
                    Label2.Visible = False
                    Label3.Visible = False
                ElseIf iTipPribora = 9 Then
                    Label1.Visible = True
                    Label2.Visible = True
                    Label3.Visible = True
                End If
            Else
                GroupBox4.Enabled = False
                gbAnalogInputs.Enabled = False
                If iTipPribora = 7 Then
                    Label1.Visible = False
                    Label2.Visible = False
                    Label3.Visible = False
                ElseIf iTipPribora = 8 Then
                    Label1.Visible = True
                    Label2.Visible = False
                    Label3.Visible = False
                ElseIf iTipPribora = 9 Then
                    Label1.Visible = True
                    Label2.Visible = True
                    Label3.Visible = True
                End If
            End If


        Else
            gbExt.Enabled = False
            chbExt.Enabled = False
            chbExt.Checked = False
            gbAnalogInputs.Enabled = False
            GroupBox4.Enabled = False
            gbReplTable.Enabled = False

            Label1.Visible = False
            Label2.Visible = False
            Label3.Visible = False
        End If
        Dim Pribavka As Single
        ' There are 12 tables of 2048 bytes each, starting at 4096. Table ik covers 4096+2048*ik
        ' to 4095+2048*(ik+1), so table 11 ends at 28671. Each 8-byte record is a 32-bit unsigned
        ' value in its first 4 bytes followed by a float coefficient in the next 4.
        For ik = 0 To 11
            ' DTKoef is cleared for every table, so after the loop it holds only the records of
            ' table 11.
            DTKoef.Clear()
            DTData(ik).Clear()
            ' Pribavka is reset per table and accumulates the same product that each DTData row
            ' stores.
            Pribavka = 0
            For Otshet = 4096 + (2048 * ik) To 4095 + (2048 * (ik + 1)) Step 8

                a(3) = bufferFlash(Otshet + 7)
                a(2) = bufferFlash(Otshet + 6)
                a(1) = bufferFlash(Otshet + 5)
                a(0) = bufferFlash(Otshet + 4)
                fWork = BitConverter.ToSingle(a, 0)
                a(3) = bufferFlash(Otshet + 3)
                a(2) = bufferFlash(Otshet + 2)
                a(1) = bufferFlash(Otshet + 1)
                a(0) = bufferFlash(Otshet)

                ' A record whose highest value byte is 255 is treated as erased flash and ends the
                ' table. It matches the 255 fill set in BriraVel_Load.
                If (a(3) = 255) Then
                    Exit For
                End If
                DTKoef.Rows.Add()
                DTKoef.Rows(DTKoef.Rows.Count - 1).Item(0) = DTKoef.Rows.Count.ToString
                DTKoef.Rows(DTKoef.Rows.Count - 1).Item(1) = BitConverter.ToUInt32(a, 0)
                DTKoef.Rows(DTKoef.Rows.Count - 1).Item(2) = fWork
                ' A coefficient of exactly 1000000 ends the table after its row has already gone
                ' into DTKoef, so that entry never reaches DTData.
                If fWork = 1000000.0 Then
                    Exit For
                End If



                ' The first record of a table only seeds DTKoef, because each DTData row needs the
                ' previous record. For example, records (100, 0.0) then (300, 0.5) give one DTData
                ' row with value 300 and load (300 - 100) * 0.5 = 100.
                If Otshet > 4096 + (2048 * ik) Then
                    DTData(ik).Rows.Add()
                    DTData(ik).Rows(DTData(ik).Rows.Count - 1).Item(0) = DTData(ik).Rows.Count.ToString
                    DTData(ik).Rows(DTData(ik).Rows.Count - 1).Item(1) = BitConverter.ToUInt32(a, 0)
                    DTData(ik).Rows(DTData(ik).Rows.Count - 1).Item(2) = (DTKoef.Rows(DTKoef.Rows.Count - 1).Item(1) - DTKoef.Rows(DTKoef.Rows.Count - 2).Item(1)) * fWork
                    Pribavka += (((DTKoef.Rows(DTKoef.Rows.Count - 1).Item(1) - DTKoef.Rows(DTKoef.Rows.Count - 2).Item(1))) * fWork)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' The timers are stopped before the port is closed, so no tick sends to or reads from a closed
    ''' port.
    ''' </summary>
    Private Sub BriraVel_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Timer1.Enabled = False
        Timer2.Enabled = False
        SerialPort1.Close()
    End Sub


    ''' <summary>
    ''' The port name comes from saved settings. The state values and both timers are set only if
    ''' Open succeeds. On failure, a message in the selected menu language is shown, and the form
    ''' stays without a link until a port is chosen through tsmComPort_Click.
    ''' </summary>
    Private Sub BriraVel_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        Try
            SerialPort1.PortName = My.Settings.ComPort
            SerialPort1.Open()
            iFaza = 10
            Timer1.Enabled = True
            Timer2.Enabled = True
            iPage = 100000
            iKontrolAdresa = 0
            uiCOMPortOn = 1
        Catch ex As Exception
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

    Private Sub BriraVel_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Mono saves a setting still at its default as an empty value; assigned once, each setting
        ' is saved with its value.
        My.Settings.ComPort = My.Settings.ComPort
        My.Settings.Language = My.Settings.Language
        My.Settings.Kalibrovka = My.Settings.Kalibrovka
        ' The language menu items are checked from the saved setting, and many later steps branch
        ' on them. If the value is neither "Eng" nor "Rus", no item is checked, and those steps
        ' add no localized text.
        If My.Settings.Language = "Eng" Then
            tsmEng.Checked = True
        End If

        If My.Settings.Language = "Rus" Then
            tsmRus.Checked = True
        End If
        Dim Point As Point
        ' Both images are filled with 255 across indexes 0..28672. sRazborFlash reads 255 as the
        ' end-of-table marker, so an unread image produces empty tables.
        For i = 0 To 28672
            bufferFlash(i) = 255
            bufferFlashFile(i) = 255
        Next

        DTKoefFile = New DataTable("MyDataTable2")
        DTKoefFile.Columns.Add("№", Type.GetType("System.Int32"))
        DTKoefFile.Columns.Add("Otshet", Type.GetType("System.Int32"))
        DTKoefFile.Columns.Add("Koeff", Type.GetType("System.Decimal"))

        DTKoef = New DataTable("MyDataTable1")
        DTKoef.Columns.Add("№", Type.GetType("System.Int32"))
        DTKoef.Columns.Add("Otshet", Type.GetType("System.Int32"))
        DTKoef.Columns.Add("Koeff", Type.GetType("System.Decimal"))

        ' One DataTable is built per calibration table, and the value and load column headers are
        ' localized. The grid starts bound to table 0, and sorting is turned off so rows keep
        ' their record order.
        For ik = 0 To 11
            DTData(ik) = New DataTable("MyDataTable")
            DTData(ik).Columns.Add("№", Type.GetType("System.Int32"))
            If tsmRus.Checked Then
                DTData(ik).Columns.Add("Значение, мВ", Type.GetType("System.Int32"))
                DTData(ik).Columns.Add("Нагрузка, кг", Type.GetType("System.Decimal"))
            End If
            If tsmEng.Checked Then
                DTData(ik).Columns.Add("Value, mV", Type.GetType("System.Int32"))
                DTData(ik).Columns.Add("Load, kg", Type.GetType("System.Decimal"))
            End If
        Next
        DataGridView1.DataSource = DTData(0)
        DataGridView1.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridView1.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridView1.Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable

        cbTipPriboraDUT.Items.Add("07")
        cbTipPriboraDUT.Items.Add("08")
        cbTipPriboraDUT.Items.Add("09")

        cbPorogFiltr.Items.Add("0,8")
        cbPorogFiltr.Items.Add("1,6")
        cbPorogFiltr.Items.Add("3,2")
        cbPorogFiltr.Items.Add("6,4")
        cbPorogFiltr.Items.Add("9,6")
        cbPorogFiltr.Items.Add("12,8")
        cbPorogFiltr.Items.Add("19,2")
        cbPorogFiltr.Items.Add("25,6")
        cbPorogFiltr.Items.Add("51,2")

        cbDetector.Items.Add("0,8")
        cbDetector.Items.Add("1,2")
        cbDetector.Items.Add("1,6")
        cbDetector.Items.Add("2,4")
        cbDetector.Items.Add("3,2")
        cbDetector.Items.Add("4,8")
        cbDetector.Items.Add("6,4")

        cbUpPorog.Items.Add(50)
        cbUpPorog.Items.Add(100)
        cbUpPorog.Items.Add(150)
        cbUpPorog.Items.Add(200)
        cbUpPorog.Items.Add(250)
        cbUpPorog.Items.Add(300)
        cbUpPorog.Items.Add(350)
        cbUpPorog.Items.Add(400)

        cbLowPorog.Items.Add(50)
        cbLowPorog.Items.Add(100)
        cbLowPorog.Items.Add(150)
        cbLowPorog.Items.Add(200)
        cbLowPorog.Items.Add(250)
        cbLowPorog.Items.Add(300)
        cbLowPorog.Items.Add(350)
        cbLowPorog.Items.Add(400)

        cbSpeedOmni.Items.Add("1200")
        cbSpeedOmni.Items.Add("2400")
        cbSpeedOmni.Items.Add("4800")
        cbSpeedOmni.Items.Add("9600")
        cbSpeedOmni.Items.Add("19200")
        cbSpeedOmni.Items.Add("38400")
        cbSpeedOmni.Items.Add("57600")
        cbSpeedOmni.Items.Add("115200")

        cbAdrrDUT.Items.Add("1")
        cbAdrrDUT.Items.Add("2")
        cbAdrrDUT.Items.Add("3")
        cbAdrrDUT.Items.Add("4")
        cbAdrrDUT.Items.Add("5")
        cbAdrrDUT.Items.Add("6")
        cbAdrrDUT.Items.Add("7")
        cbAdrrDUT.Items.Add("8")
        cbAdrrDUT.Items.Add("9")
        cbAdrrDUT.Items.Add("10")

        ComboBox1.Items.Add("1000")
        ComboBox1.Items.Add("2000")
        ComboBox1.Items.Add("5000")

        ' The calibration mode is restored from settings before psKalibrovka applies it.
        tsmKalibrovka.Checked = My.Settings.Kalibrovka
        psKalibrovka()


        cbTipPriboraDUT.Visible = False
        tbSerNom.Visible = False
        Label10.Visible = False
        Label13.Visible = False
        TabControl1.TabPages.Remove(TabPage5)

        tbInfo.Visible = False

        TChart1.Visible = False
        btnClearLine.Visible = False
        btnReload.Visible = False

        ' The window size is derived from the bottom-right corner of btnReloadDat. For example, a
        ' corner at (600, 400) gives a form size of (632, 522) and a tab control size of (616,
        ' 432).
        Point = btnReloadDat.Location + btnReloadDat.Size
        Point.X = Point.X + 32
        Point.Y = Point.Y + 122

        Text = "TELVETIA DIFFERENCE T User Configurator v1.01"
        ' Setting MaximumSize and then Size to the same value fixes the window at that size from
        ' the upper end.
        MaximumSize = Point
        Size = MaximumSize
        Point.X = Point.X - 16
        Point.Y = Point.Y - 90
        TabControl1.MaximumSize = Point
        TabControl1.Size = TabControl1.MaximumSize

        lbUPit.Visible = False
    End Sub

    ''' <summary>
    ''' Removes the first iKolDelByte bytes of the counted buffer by shifting the rest down to index
    ''' 1 and lowering the count in element 0. For example, a count of 10 with 3 removed moves bytes
    ''' 4..10 to 1..7 and leaves a count of 7.
    ''' </summary>
    Sub sDelBuffRXByte(ByVal iKolDelByte As Integer)
        Dim i As Integer
        For i = iKolDelByte + 1 To bufferRX(0)
            bufferRX(i - iKolDelByte) = bufferRX(i)
        Next
        bufferRX(0) = bufferRX(0) - iKolDelByte
    End Sub

    ''' <summary>
    ''' Appends newly arrived port bytes after the current count, then scans bufferRX for a packet.
    ''' A packet is a type byte of 68 or 69, a length byte under 60, that many bytes and a CRC byte,
    ''' for length+3 bytes in all. It returns 1 after extracting a type-69 packet, and 0 when fewer
    ''' than 4 bytes remain, the packet is incomplete, or a type-68 packet was extracted. Exceptions
    ''' from the port read are swallowed, and buffered bytes are still parsed.
    ''' </summary>
    Function sFormBufRX() As Integer
        Dim iKolByteRX, iDlinaPacketRX, iCntCRC As Integer
        ' Проверяем количество байт в приемном буфере порта
        Try
            ' At most 64 bytes are read per call, so any surplus stays in the port buffer for the
            ' next call.
            If (SerialPort1.BytesToRead > 0) Then
                'С 1 байта приемного буфера пишем в начало приемного буфера контроллера
                iKolByteRX = SerialPort1.Read(bufferRX, bufferRX(0) + 1, 64)

                bufferRX(0) += iKolByteRX
            End If
        Catch ex As Exception
        End Try

        Do
            ' Проверяем количество байт в приемном буфере контроллера
            If (bufferRX(0) < 4) Then
                Return 0
            End If


            ' Ищем 1 байт пакета из соответствующего набора типов пакетов
            If (bufferRX(1) = 69 Or bufferRX(1) = 68) Then

                'Проверяем длину пакета
                If (bufferRX(2) < 60) Then

                    ' Any bad type byte, length of 60 or more, or CRC mismatch drops only the
                    ' first byte and rescans. A valid packet that starts one byte later is
                    ' therefore still found.
                    iDlinaPacketRX = bufferRX(2)

                    ' Проверяем наличие всего пакета в RX буфере
                    If (bufferRX(0) >= iDlinaPacketRX + 3) Then
                        ' Проверяем JCRC
                        If (bufferRX(iDlinaPacketRX + 3) = sCRCRX(bufferRX)) Then
                            ' Копируем пакет в рабочий буфер 
                            For iCntCRC = 0 To bufferRX(2) + 2
                                ' The copy includes the CRC byte, so bufferRXWork holds the type
                                ' at 0, the length at 1, the data and then the CRC.
                                bufferRXWork(iCntCRC) = bufferRX(iCntCRC + 1)
                            Next

                            ' Сдвигаем буфер приема на эти байты 
                            sDelBuffRXByte(bufferRX(2) + 3)

                            If (bufferRXWork(0) = 68) Then
                                '------------------------------------------
                                ' Принята информация для верхнего уровня
                                '------------------------------------------
                                Return 0

                            ElseIf (bufferRXWork(0) = 69) Then
                                ' Принят ответ на NOP 
                                Return 1

                            Else
                                'Очищаем рабочий буфер
                                Array.Clear(bufferRXWork, 0, bufferRXWork.GetUpperBound(0))
                            End If

                        Else
                            sDelBuffRXByte(1)
                        End If

                    Else
                        Return 0
                    End If

                Else
                    ' Длина пакета >= 60 - ошибка обмена   
                    sDelBuffRXByte(1)
                End If
            Else
                sDelBuffRXByte(1)
            End If
        Loop

    End Function

    ''' <summary>
    ''' Computes an 8-bit CRC over a counted receive buffer, from the type byte at index 1 through
    ''' the last data byte at Paket(2)+2, one bit at a time with the least significant bit first.
    ''' </summary>
    Function sCRCRX(ByVal Paket() As Byte) As Byte
        Dim iBit, iByte As Integer
        Dim aCRC As Byte = 0
        Dim TempByte As Byte = 0
        Dim Bit1 As Byte = &H1
        Dim Polinom As Byte = &H18 ' Gen = 1 0001 1000
        For iByte = 1 To Paket(2) + 2

            TempByte = Paket(iByte)

            'XOR
            For iBit = 0 To 7
                If (((TempByte And Bit1) Xor (aCRC And Bit1)) = 0) Then
                    aCRC = aCRC >> 1
                Else
                    ' XOR with &H18, a right shift and adding &H80 together equal shifting right
                    ' and then XOR with &H8C. Bit 7 is always clear after the shift, so the
                    ' addition never overflows.
                    aCRC = aCRC Xor Polinom
                    aCRC = aCRC >> 1
                    aCRC = aCRC + &H80
                End If
                TempByte = TempByte >> 1
            Next iBit
        Next iByte

        Return aCRC
    End Function

    ''' <summary>
    ''' Uses the same CRC as sCRCRX, but over a transmit frame that starts at index 0. It covers the
    ''' type byte through index Paket(1)+1, and callers store the result at Paket(1)+2.
    ''' </summary>
    Function sCRCTX(ByVal Paket() As Byte) As Byte
        Dim iBit, iByte As Integer
        Dim aCRC As Byte = 0
        Dim TempByte As Byte = 0
        Dim Bit1 As Byte = &H1
        Dim Polinom As Byte = &H18 ' Gen = 1 0001 1000

        For iByte = 0 To Paket(1) + 1

            TempByte = Paket(iByte)

            'XOR
            For iBit = 0 To 7
                If (((TempByte And Bit1) Xor (aCRC And Bit1)) = 0) Then
                    aCRC = aCRC >> 1
                Else
                    aCRC = aCRC Xor Polinom
                    aCRC = aCRC >> 1
                    aCRC = aCRC + &H80
                End If
                TempByte = TempByte >> 1
            Next iBit
        Next iByte
        Return aCRC
    End Function

    ''' <summary>
    ''' Drains every complete type-69 packet in one tick. A return of 0, including after a type-68
    ''' packet, ends the tick, and any remaining buffered bytes wait for the next tick.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Dim iPacket As Integer
        Do
            iPacket = sFormBufRX()
            If (iPacket <> 0) Then
                sPriemSoobsheniy()
            End If
        Loop While (iPacket <> 0)

    End Sub

    ''' <summary>
    ''' Builds a 10-byte frame. After command 129 come the low three bytes of u32SerNom (least
    ''' significant first), iKonfig, and then bits 16-23 and 24-31 of u32Password. Mod 256 keeps
    ''' each value to a single byte.
    ''' </summary>
    Sub sDostupDOUT(ByVal iKonfig As Integer)
        bufferTX(0) = &H44
        bufferTX(1) = 7
        bufferTX(2) = 129

        bufferTX(3) = u32SerNom Mod 256 '   Код доступа 3 старший байт
        bufferTX(4) = (u32SerNom >> 8) Mod 256 '   Код доступа 2 байт
        bufferTX(5) = (u32SerNom >> 16) Mod 256 '   Код доступа 1 младший байт
        bufferTX(6) = iKonfig Mod 256
        bufferTX(7) = (u32Password >> 16) Mod 256 '   Пароль 1 младший байт
        bufferTX(8) = (u32Password >> 24) Mod 256 '   Пароль 2 байт

        ' APPSN вычисляется и передается верхним уровнем как 4-х байтный номер с 3-х байтным кодом доступа (старший байт серийного номера отсекается из серийного номера)
        ' PASSWORD вычисляется и передается верхним уровнем как о-х байтный пароль
        bufferTX(9) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 10)
    End Sub

    Sub sZaprosIzmer()

        ' The length byte 1 counts only the command byte, so the CRC lands at index 3 and 4 bytes
        ' are sent. sZaprosRasshir, sResetDOUT, sZaprosKonfDOUT and sEraseConfig differ from this
        ' only in the command byte.
        bufferTX(0) = &H44
        bufferTX(1) = 1
        bufferTX(2) = 113
        bufferTX(3) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 4)

    End Sub

    Sub sZaprosRasshir()

        bufferTX(0) = &H44
        bufferTX(1) = 1
        bufferTX(2) = 115
        bufferTX(3) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 4)

    End Sub

    Sub sResetDOUT()
        bufferTX(0) = &H44
        bufferTX(1) = 1
        bufferTX(2) = &HFF
        bufferTX(3) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 4)

    End Sub

    Sub sZaprosKonfDOUT()

        bufferTX(0) = &H44
        bufferTX(1) = 1
        bufferTX(2) = &H80
        bufferTX(3) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 4)
    End Sub

    Sub sEraseFlash(ByVal iAdress As Integer)
        bufferTX(0) = &H44
        bufferTX(1) = 3
        bufferTX(2) = &H91
        ' Only the low 16 bits of the address are sent, low byte first. For example, 4096 goes out
        ' as &H00, &H10.
        bufferTX(3) = iAdress Mod 256
        bufferTX(4) = (iAdress >> 8) Mod 256
        bufferTX(5) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 6)
    End Sub

    Sub sEraseConfig()
        bufferTX(0) = &H44
        bufferTX(1) = 1
        bufferTX(2) = &H70
        bufferTX(3) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 4)
    End Sub

    ''' <summary>
    ''' Sends iKolDat bytes of bufferFlashFile, starting at iAdress, in a frame of 7 + iKolDat
    ''' bytes. The length byte 4 + iKolDat counts the command, the two address bytes, the count byte
    ''' and the data. The address is limited to 16 bits, as in sEraseFlash.
    ''' </summary>
    Sub sWriteFlash(ByVal iAdress As Integer, ByVal iKolDat As Integer)
        Dim i As Integer
        bufferTX(0) = &H44
        bufferTX(1) = 4 + iKolDat
        bufferTX(2) = &H92
        bufferTX(3) = iAdress Mod 256
        bufferTX(4) = (iAdress >> 8) Mod 256
        bufferTX(5) = iKolDat

        ' iKolFF is a form field, left holding how many sent bytes equal 255 for code that runs
        ' after this call.
        iKolFF = 0
        For i = 0 To iKolDat - 1
            bufferTX(6 + i) = bufferFlashFile(iAdress + i)
            If (bufferTX(6 + i) = 255) Then
                iKolFF += 1
            End If
        Next

        bufferTX(6 + iKolDat) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 7 + iKolDat)
    End Sub

    ''' <summary>
    ''' Only sends the request. The reply arrives later through sFormBufRX and the Timer2 handler.
    ''' </summary>
    Sub sReadFlash(ByVal iAdress As Integer, ByVal iKolDat As Integer)
        bufferTX(0) = &H44
        bufferTX(1) = 4
        bufferTX(2) = &H90
        bufferTX(3) = iAdress Mod 256
        bufferTX(4) = (iAdress >> 8) Mod 256
        bufferTX(5) = iKolDat
        bufferTX(6) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 7)
    End Sub


    Private Sub tsmComPort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmComPort.Click
        Dim ports As String() = System.IO.Ports.SerialPort.GetPortNames()
        Dim portNumber As String = ""
        Dim ourInputBox As String = ""

        ' After this loop, portNumber holds the last listed name until an InputBox result replaces
        ' it.
        For Each portNumber In ports
            ourInputBox = ourInputBox + (portNumber) + " "
        Next

        If tsmRus.Checked = True Then
            portNumber = InputBox("Доступные порты: " + ourInputBox, "Ввод номера порта", My.Settings.ComPort)
        End If

        If tsmEng.Checked = True Then
            portNumber = InputBox("Available Ports: " + ourInputBox, "Enter the Port Number", My.Settings.ComPort)
        End If

        ' An empty answer, as when the input box is cancelled, leaves the current port and timers
        ' untouched.
        If portNumber = "" Then
            Exit Sub
        End If

        ' The link is fully stopped before the port is reopened. The new name is saved, and the
        ' timers are restarted, only after Open succeeds. On failure, both timers stay off and
        ' uiCOMPortOn stays 0.
        Timer1.Enabled = False
        Timer2.Enabled = False
        SerialPort1.Close()
        uiCOMPortOn = 0
        Try
            SerialPort1.PortName = portNumber
            SerialPort1.Open()
            iFaza = 10
            iPage = 100000
            iKontrolAdresa = 0
            My.Settings.ComPort = portNumber
            My.Settings.Save()
            Timer1.Enabled = True
            Timer2.Enabled = True
            uiCOMPortOn = 1

        Catch ex As Exception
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
    ''' The check state is toggled by hand before psKalibrovka applies it, and the new state is
    ''' saved so that BriraVel_Load restores it.
    ''' </summary>
    Private Sub tsmKalibrovka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmKalibrovka.Click
        If tsmKalibrovka.Checked = True Then
            tsmKalibrovka.Checked = False
        Else
            tsmKalibrovka.Checked = True
        End If
        psKalibrovka()


        My.Settings.Kalibrovka = tsmKalibrovka.Checked
        My.Settings.Save()
    End Sub


End Class
