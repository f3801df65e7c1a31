' Serial-link side of the configurator form: it frames, checksums and sends command packets
' through SerialPort1 and rebuilds replies from received bytes, next to the form's startup and its
' taring/calibration table handlers. Every outgoing packet is built in the shared bufferTX as
' direction byte &H44, a length byte L counting the payload, the L payload bytes and a CRC, L + 3
' bytes in all. Timer2 pulls bytes into bufferRX, whose element 0 holds the count of bytes stored
' from element 1 on, and sFormBufRX cuts each checked frame out into bufferRXWork for
' sPriemSoobsheniy. Sends do not wait for an answer; replies arrive only through that timer, so
' the port must be open and Timer2 enabled, as tsmComPort_Click arranges.
Imports System.IO.Ports
Imports System.Math

Partial Public Class TorroRa
    Inherits System.Windows.Forms.Form

    Dim iPage As Integer
    ''' <summary>
    ''' DTKoef and DTKoefFile are built with the same three columns (number, reading, coefficient),
    ''' so rows can be compared column by column.
    ''' </summary>
    Dim DTKoef As DataTable
    Dim DTKoefFile As DataTable
    ''' <summary>
    ''' Backs DataGridView3: number, address, volume, minimum and maximum readings, plus a hidden
    ''' DATA column that ComboBoxColumn binds to.
    ''' </summary>
    Dim DTSumm As DataTable
    Dim ComboBoxColumn As DataGridViewComboBoxColumn
    ''' <summary>
    ''' Reset to 0 each time a port is opened in tsmComPort_Click.
    ''' </summary>
    Dim iKontrolAdresa As Integer
    ''' <summary>
    ''' Count of &amp;HFF bytes in the last chunk sent by sWriteFlash; it is reset on each call.
    ''' </summary>
    Dim iKolFF As Integer
    Dim uiDetektorTar As UInt32
    ''' <summary>
    ''' Only its two upper bytes, bits 16 to 31, are put into the access packet by sDostupDOUT.
    ''' </summary>
    Dim u32Password As UInt32
    ''' <summary>
    ''' Device type; values 2 and 3 make sWriteFlash shift its buffer index by &amp;HE000.
    ''' </summary>
    Dim iTipPribora As Integer

    ''' <summary>
    ''' Titles the grids' bound columns with their table columns' names after a rename, which
    ''' Mono's DataGridView does not do itself.
    ''' </summary>
    Private Sub psZagolovki(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs)
        ' Only a column rename triggers retitling; row changes on the same views are ignored.
        If e.ListChangedType <> System.ComponentModel.ListChangedType.PropertyDescriptorChanged Then Exit Sub
        Dim iCounter As Integer
        ' The bounds match the three DTData columns and the first five DTSumm columns; the
        ' inserted combo column at index 5 keeps its own header. The handler is attached to both
        ' views, so a rename in either retitles both grids.
        For iCounter = 0 To 2
            DataGridView1.Columns(iCounter).HeaderText = DTData.Columns(iCounter).ColumnName
        Next
        For iCounter = 0 To 4
            DataGridView3.Columns(iCounter).HeaderText = DTSumm.Columns(iCounter).ColumnName
        Next
    End Sub

    Private Sub TorroRa_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Mono saves a setting still at its default as an empty value; assigned once, each setting
        ' is saved with its value.
        My.Settings.ComPort = My.Settings.ComPort
        My.Settings.Language = My.Settings.Language
        My.Settings.Kalibrovka = My.Settings.Kalibrovka
        ' The language chosen here decides which header set the tables below receive, and every
        ' later message follows the checked item.
        If My.Settings.Language = "Eng" Then tsmEng.Checked = True
        If My.Settings.Language = "Rus" Then tsmRus.Checked = True

        Dim iCounter As Integer
        ' Both flash images start filled with &HFF, the same byte value sWriteFlash counts in
        ' iKolFF.
        For iCounter = 0 To 8192
            bufferFlash(iCounter) = 255
            bufferFlashFile(iCounter) = 255
        Next

        ComboBoxColumn = New DataGridViewComboBoxColumn
        ComboBoxColumn.Width = 300
        ComboBoxColumn.DropDownWidth = 100
        ComboBoxColumn.MaxDropDownItems = 4
        ComboBoxColumn.FlatStyle = FlatStyle.Flat
        ' Binding by DataPropertyName "DATA" makes the chosen device type text go into DTSumm's
        ' hidden DATA column.
        ComboBoxColumn.DataPropertyName = "DATA"
        ComboBoxColumn.Items.Add("Dominator")
        ComboBoxColumn.Items.Add("Direct Delta +")
        ComboBoxColumn.Items.Add("Direct Delta -")
        ComboBoxColumn.Items.Add("DifferenceT")
        ComboBoxColumn.MinimumWidth = 130

        DTSumm = New DataTable("MyDataTable4")
        DTSumm.Columns.Add("№", Type.GetType("System.Int32"))
        If tsmRus.Checked = True Then
            DTSumm.Columns.Add("Адрес", Type.GetType("System.Int32"))
            DTSumm.Columns.Add("Объем, л", Type.GetType("System.Decimal"))
            DTSumm.Columns.Add("Минимальное показание", Type.GetType("System.Int32"))
            DTSumm.Columns.Add("Максимальное показание", Type.GetType("System.Int32"))
            ComboBoxColumn.HeaderText = "Тип прибора"
        End If
        If tsmEng.Checked = True Then
            DTSumm.Columns.Add("Address", Type.GetType("System.Int32"))
            DTSumm.Columns.Add("Volume, l", Type.GetType("System.Decimal"))
            DTSumm.Columns.Add("Minimal Value", Type.GetType("System.Int32"))
            DTSumm.Columns.Add("Maximal Value", Type.GetType("System.Int32"))
            ComboBoxColumn.HeaderText = "Device type"
        End If
        ' Added untyped, so it holds the combo column's item text.
        DTSumm.Columns.Add("DATA")
        DTSumm.Columns("DATA").ColumnMapping = MappingType.Hidden

        DTKoefFile = New DataTable("MyDataTable2")
        DTKoefFile.Columns.Add("№", Type.GetType("System.Int32"))
        DTKoefFile.Columns.Add("Otshet", Type.GetType("System.Decimal"))
        DTKoefFile.Columns.Add("Koeff", Type.GetType("System.Decimal"))

        DTKoef = New DataTable("MyDataTable1")
        DTKoef.Columns.Add("№", Type.GetType("System.Int32"))
        DTKoef.Columns.Add("Otshet", Type.GetType("System.Decimal"))
        DTKoef.Columns.Add("Koeff", Type.GetType("System.Decimal"))

        DTData = New DataTable("MyDataTable")
        DTData.Columns.Add("№", Type.GetType("System.Int32"))
        If tsmRus.Checked = True Then
            DTData.Columns.Add("Значение", Type.GetType("System.Decimal"))
            DTData.Columns.Add("Объем, л", Type.GetType("System.Decimal"))
        End If
        If tsmEng.Checked = True Then
            DTData.Columns.Add("Value", Type.GetType("System.Decimal"))
            DTData.Columns.Add("Volume, l", Type.GetType("System.Decimal"))
        End If

        ' Mono builds a bound grid's columns again when its handle is created, for a grid on a tab
        ' page when that tab is first shown, and the rebuilt columns lose the order and settings
        ' given below; the handles are created before the grids are bound.
        Dim hGrid As IntPtr = DataGridView1.Handle
        hGrid = DataGridView3.Handle
        DataGridView1.DataSource = DTData
        DataGridView3.DataSource = DTSumm
        AddHandler DTData.DefaultView.ListChanged, AddressOf psZagolovki
        AddHandler DTSumm.DefaultView.ListChanged, AddressOf psZagolovki
        ' Inserted after binding so it lands after the five visible bound columns.
        DataGridView3.Columns.Insert(5, ComboBoxColumn)

        ' With sorting off, a grid row's index stays equal to its DataTable row's index, which
        ' btnDeleteZap_Click relies on when it deletes DTData.Rows(oCurRow.Index).
        DataGridView1.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridView1.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridView1.Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridView3.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridView3.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridView3.Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridView3.Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridView3.Columns(4).SortMode = DataGridViewColumnSortMode.NotSortable
        DataGridView3.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable

        ' The number column is filled by code, so it is kept out of editing.
        DataGridView3.Columns(0).ReadOnly = True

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

        tsmKalibrovka.Checked = My.Settings.Kalibrovka
        ' Applies the saved mode's tab title and button state before the form is shown.
        psKalibrovka()

        GroupBox13.Visible = False
        cbTipPribora.Visible = False
        tbSerNom.Visible = False
        Label10.Visible = False
        Dim Size As Point

        Size = TabControl1.Size
        Size.X = Size.X + 32
        Size.Y = Size.Y + 122

        Me.Text = "TELVETIA DISPLAY F1/RS/CAN User Configurator v3.2"

    End Sub

    ''' <summary>
    ''' Removes the first iKolDelByte stored bytes and moves the rest down to start at element 1.
    ''' Example: with count 10 and iKolDelByte 4, elements 5 to 10 become 1 to 6 and the count
    ''' becomes 6. The caller must not pass more than the stored count.
    ''' </summary>
    Sub sDelBuffRXByte(ByVal iKolDelByte As Integer)
        Dim iCounter As Integer

        For iCounter = iKolDelByte + 1 To bufferRX(0)
            bufferRX(iCounter - iKolDelByte) = bufferRX(iCounter)
        Next
        bufferRX(0) = bufferRX(0) - iKolDelByte
    End Sub

    ''' <summary>
    ''' Returns 1 once a checked frame from direction &amp;H45 has been copied to bufferRXWork, and
    ''' 0 when fewer than 4 bytes or only part of a frame are buffered. A frame needs bufferRX(2) +
    ''' 3 bytes. Example: length 1 gives 4 bytes, with the CRC in bufferRX(4).
    ''' </summary>
    Function sFormBufRX() As Int32
        Dim iCounter As Integer
        Dim iKolRead As Integer


        If SerialPort1.BytesToRead > 0 Then
            Try
                ' Appends up to 64 new bytes right after those already stored; a read failure
                ' leaves the buffer as it was.
                iKolRead = SerialPort1.Read(bufferRX, bufferRX(0) + 1, 64)
                bufferRX(0) = bufferRX(0) + iKolRead
            Catch ex As Exception
            End Try
        End If

        ' Loops until a frame is returned or more bytes are needed; each pass either consumes a
        ' whole frame or drops one byte.
        While (1)
            If bufferRX(0) >= 4 Then
                If (bufferRX(1) = &H45) Or (bufferRX(1) = &H44) Then 'Направление считывания между мастером EE (0x45) и монитором(0x44)
                    ' A length of 60 or more is taken as noise, and the scan moves on by one byte.
                    If bufferRX(2) < 60 Then 'Длина сообщения
                        If bufferRX(0) >= (bufferRX(2) + 3) Then 'Данных в приемном буфере больше или равно длине сообщения в пакете
                            If bufferRX(bufferRX(2) + 3) = sCRCRX(bufferRX) Then 'Проверочная сумма верна
                                ' Copies direction, length, payload and CRC into bufferRXWork from
                                ' index 0, so bufferRXWork(1) is the length.
                                For iCounter = 0 To bufferRX(2) + 2
                                    bufferRXWork(iCounter) = bufferRX(iCounter + 1)
                                Next
                                sDelBuffRXByte(bufferRX(2) + 3)
                                If bufferRXWork(0) = &H45 Then
                                    Return 1
                                End If
                                ' A valid &H44 frame, in the program's own direction, is consumed
                                ' and discarded, and the scan goes on.
                                Array.Clear(bufferRXWork, 0, bufferRXWork.GetUpperBound(0))
                            Else
                                ' A bad checksum drops only the first byte, so a real frame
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
            Else
                Return 0
            End If
        End While

        Return 0
    End Function

    ''' <summary>
    ''' Checksum over the frame stored from index 1 (index 0 is the byte count), covering the
    ''' direction, length and payload bytes. Each byte is fed in least significant bit first. The
    ''' 24-XOR, shift and +128 branch equals shifting right and XORing with &amp;H8C. Example: CRC 0
    ''' and data byte 1 give 24, then 12, then 140 = &amp;H8C.
    ''' </summary>
    Function sCRCRX(ByVal Paket() As Byte) As Byte
        Dim Bit, Data, CRC As Byte
        Dim LOOPCount As Integer
        CRC = 0
        Dim iCounter As Integer
        For LOOPCount = 1 To Paket(2) + 2  '-CRC+длина данных
            Data = Paket(LOOPCount)
            iCounter = 0
            Do
                Bit = 1
                Bit = Bit And Data
                Bit = Bit Xor (CRC And 1)
                If Bit Then
                    Bit = 24
                    CRC = CRC Xor Bit

                    CRC = CRC >> 1
                    CRC = CRC + 128
                Else
                    CRC = CRC >> 1

                End If
                Data = Data >> 1

                iCounter = iCounter + 1
            Loop Until iCounter = 8
        Next
        Return CRC
    End Function

    ''' <summary>
    ''' Same checksum as sCRCRX, but over a packet stored from index 0, covering bytes 0 to L + 1;
    ''' the caller puts the result at index L + 2.
    ''' </summary>
    Function sCRCTX(ByVal Paket() As Byte) As Byte
        Dim Bit, Data, CRC As Byte
        Dim LOOPCount As Integer
        CRC = 0
        Dim iCounter As Integer
        For LOOPCount = 0 To Paket(1) + 1  '-CRC+длина данных
            Data = Paket(LOOPCount)
            iCounter = 0
            Do
                Bit = 1
                Bit = Bit And Data
                Bit = Bit Xor (CRC And 1)
                If Bit Then
                    Bit = 24
                    CRC = CRC Xor Bit

                    CRC = CRC >> 1
                    CRC = CRC + 128
                Else
                    CRC = CRC >> 1

                End If
                Data = Data >> 1

                iCounter = iCounter + 1
            Loop Until iCounter = 8
        Next
        Return CRC
    End Function

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick

        Dim bTrue As Boolean
        ' The Integer result 1 or 0 converts to True or False.
        bTrue = sFormBufRX()
        ' Handles every complete frame already buffered in one tick. An exception in
        ' sPriemSoobsheniy is swallowed so the remaining frames are still processed, unless the
        ' form was disposed by an unsupported device.
        While bTrue And Not IsDisposed
            Try
                sPriemSoobsheniy()
            Catch ex As Exception

            End Try
            bTrue = sFormBufRX()
        End While

    End Sub

    ''' <summary>
    ''' Access packet, command &amp;H81: the three low bytes of u32SerNom low first, the
    ''' configuration byte, then password bytes 2 and 3.
    ''' </summary>
    Sub sDostupDOUT(ByVal iKonfig As Integer)

        bufferTX(0) = &H44
        bufferTX(1) = &H7

        bufferTX(2) = &H81
        bufferTX(3) = u32SerNom Mod 256
        bufferTX(4) = (u32SerNom >> 8) Mod 256
        bufferTX(5) = (u32SerNom >> 16) Mod 256
        bufferTX(6) = iKonfig Mod 256
        bufferTX(7) = (u32Password >> 16) Mod 256
        bufferTX(8) = (u32Password >> 24) Mod 256
        bufferTX(9) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 10)
    End Sub
    ''' <summary>
    ''' Single-byte request whose command byte is Command Mod 255: 254 stays 254, 255 wraps to 0 and
    ''' 256 to 1.
    ''' </summary>
    Sub sZaprosIzmer(ByVal Command As UInt32)
        bufferTX(0) = &H44
        bufferTX(1) = &H1
        bufferTX(2) = Command Mod 255 'адрес закончился сбрасывается в 0
        bufferTX(3) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 4)
    End Sub
    ''' <summary>
    ''' Single-byte command &amp;HFF; sZaprosKonfDOUT, sEraseConfig and sEraseCounters below differ
    ''' only in that byte.
    ''' </summary>
    Sub sResetDOUT()
        bufferTX(0) = &H44
        bufferTX(1) = &H1

        bufferTX(2) = &HFF
        bufferTX(3) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 4)
    End Sub
    Sub sZaprosKonfDOUT()
        bufferTX(0) = &H44
        bufferTX(1) = &H1

        bufferTX(2) = &H80
        bufferTX(3) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 4)
    End Sub
    ''' <summary>
    ''' Erase command &amp;H91 with a 16-bit address sent low byte first; bits above 15 are dropped.
    ''' </summary>
    Sub sEraseFlash(ByVal iAdress As Integer)
        bufferTX(0) = &H44
        bufferTX(1) = &H3

        bufferTX(2) = &H91
        bufferTX(3) = iAdress Mod 256
        bufferTX(4) = (iAdress >> 8) Mod 256
        bufferTX(5) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 6)
    End Sub
    Sub sEraseConfig()
        bufferTX(0) = &H44
        bufferTX(1) = &H1

        bufferTX(2) = &H70
        bufferTX(3) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 4)
    End Sub
    Sub sEraseCounters()
        bufferTX(0) = &H44
        bufferTX(1) = &H1

        bufferTX(2) = &H78
        bufferTX(3) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 4)
    End Sub
    ''' <summary>
    ''' Sends iKolDat bytes from bufferFlashFile to device address iAdress, command &amp;H92. The
    ''' length byte is 4 + iKolDat: command, two address bytes and a count byte before the data.
    ''' iKolDat must fit the length byte and the buffers.
    ''' </summary>
    Sub sWriteFlash(ByVal iAdress As Integer, ByVal iKolDat As Integer)
        bufferTX(0) = &H44
        bufferTX(1) = 4 + iKolDat

        bufferTX(2) = &H92
        bufferTX(3) = iAdress Mod 256
        bufferTX(4) = (iAdress >> 8) Mod 256
        bufferTX(5) = iKolDat
        iKolFF = 0
        ' The address sent to the device stays unchanged; only the local index moves, so for these
        ' types device address &HE000 reads bufferFlashFile(0).
        If (iTipPribora = 2) Or (iTipPribora = 3) Then iAdress = iAdress - &HE000
        Dim iCounter As Integer
        For iCounter = 0 To iKolDat - 1
            bufferTX(6 + iCounter) = bufferFlashFile(iAdress + iCounter)
            If bufferTX(6 + iCounter) = &HFF Then iKolFF += 1

        Next
        bufferTX(6 + iKolDat) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 7 + iKolDat)
    End Sub
    ''' <summary>
    ''' Asks for iKolDat bytes from device address iAdress, command &amp;H90; the data comes back
    ''' only as a received frame.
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

    ''' <summary>
    ''' Tenzo packets share command &amp;HC0, a target address in byte 3, a subcommand in byte 4 and
    ''' six parameter bytes. Subcommand 1 here is a request to the sensor addressed in
    ''' cbAdrSensTenzo.
    ''' </summary>
    Sub sZaprosTenzo()

        bufferTX(0) = &H44
        bufferTX(1) = &H9

        bufferTX(2) = &HC0

        Try
            ' The address is read as hexadecimal, so "1A" gives 26; text that is not hex or is
            ' above FF ends the method before anything is sent.
            bufferTX(3) = Convert.ToByte(cbAdrSensTenzo.Text, 16)
        Catch ex As Exception 'FormatException Or OverflowException
            Exit Sub
        End Try
        bufferTX(4) = 1
        bufferTX(5) = 0
        bufferTX(6) = 0
        bufferTX(7) = 0
        bufferTX(8) = 0
        bufferTX(9) = 0
        bufferTX(10) = 0
        bufferTX(11) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 12)
    End Sub
    ''' <summary>
    ''' Subcommand 16 to the given address, where sRezhimCalibr sends 17; no parameters are used.
    ''' </summary>
    Sub sRezhimWork(ByVal adr As Byte)

        bufferTX(0) = &H44
        bufferTX(1) = &H9

        bufferTX(2) = &HC0
        bufferTX(3) = adr
        bufferTX(4) = 16
        bufferTX(5) = 0
        bufferTX(6) = 0
        bufferTX(7) = 0
        bufferTX(8) = 0
        bufferTX(9) = 0
        bufferTX(10) = 0

        bufferTX(11) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 12)
    End Sub
    Sub sRezhimCalibr(ByVal adr As Byte)

        bufferTX(0) = &H44
        bufferTX(1) = &H9

        bufferTX(2) = &HC0
        bufferTX(3) = adr
        bufferTX(4) = 17
        bufferTX(5) = 0
        bufferTX(6) = 0
        bufferTX(7) = 0
        bufferTX(8) = 0
        bufferTX(9) = 0
        bufferTX(10) = 0

        bufferTX(11) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 12)
    End Sub
    ''' <summary>
    ''' Subcommand 3 to the address in cbAdrSensTenzo, with all parameters zero.
    ''' </summary>
    Sub sEmpty()
        bufferTX(0) = &H44
        bufferTX(1) = &H9

        bufferTX(2) = &HC0
        Try
            bufferTX(3) = Convert.ToByte(cbAdrSensTenzo.Text, 16)
        Catch ex As Exception 'FormatException Or OverflowException
            Exit Sub
        End Try

        bufferTX(4) = 3
        bufferTX(5) = 0
        bufferTX(6) = 0
        bufferTX(7) = 0
        bufferTX(8) = 0
        bufferTX(9) = 0
        bufferTX(10) = 0

        bufferTX(11) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 12)
    End Sub
    ''' <summary>
    ''' Subcommand 4, with parameter bytes 6 and 7 set to 1 and the load from tbLoadTenzo in bytes 8
    ''' and 9.
    ''' </summary>
    Sub sFull()
        bufferTX(0) = &H44
        bufferTX(1) = &H9

        bufferTX(2) = &HC0
        Dim sFullY As UInt16
        Try
            bufferTX(3) = Convert.ToByte(cbAdrSensTenzo.Text, 16)
        Catch ex As Exception 'FormatException Or OverflowException
            Exit Sub
        End Try
        bufferTX(4) = 4
        bufferTX(5) = 0
        bufferTX(6) = 1
        bufferTX(7) = 1
        ' The load is a decimal number from 0 to 65535, sent high byte first in bytes 8 and 9,
        ' unlike the low-byte-first flash addresses. 1500 = &H05DC gives byte 8 = 5 and byte 9 =
        ' &HDC. On unreadable text the request is not sent, as with the address.
        Try
            sFullY = Convert.ToUInt16(tbLoadTenzo.Text, 10)
        Catch ex As Exception 'FormatException Or OverflowException
            Exit Sub
        End Try
        bufferTX(9) = sFullY And &HFF
        bufferTX(8) = sFullY >> 8
        bufferTX(10) = 0
        bufferTX(11) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 12)
    End Sub
    ''' <summary>
    ''' Subcommand 255 to address 0, with no parameters and no address taken from the form.
    ''' </summary>
    Sub sZaprosTenzoOb()

        bufferTX(0) = &H44
        bufferTX(1) = &H9

        bufferTX(2) = &HC0
        bufferTX(3) = 0
        bufferTX(4) = 255
        bufferTX(5) = 0
        bufferTX(6) = 0
        bufferTX(7) = 0
        bufferTX(8) = 0
        bufferTX(9) = 0
        bufferTX(10) = 0

        bufferTX(11) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 12)
    End Sub
    ''' <summary>
    ''' Subcommand 2: the current address comes from cbAdrTenzo as hex, and the new address adr goes
    ''' in byte 6.
    ''' </summary>
    Sub sNewAdr(ByVal adr As Byte)

        bufferTX(0) = &H44
        bufferTX(1) = &H9

        bufferTX(2) = &HC0

        Try
            bufferTX(3) = Convert.ToByte(cbAdrTenzo.Text, 16)
        Catch ex As Exception 'FormatException Or OverflowException
            Exit Sub
        End Try
        bufferTX(4) = &H2
        bufferTX(5) = 0
        bufferTX(6) = adr
        bufferTX(7) = 0
        bufferTX(8) = 0
        bufferTX(9) = 0
        bufferTX(10) = 0

        bufferTX(11) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 12)
    End Sub
    Private Sub tsmComPort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmComPort.Click
        ' The detected port names are only shown as a hint; any typed name is tried.
        Dim s As String() = SerialPort.GetPortNames()
        Dim sIMyaPorta As String
        Dim sList As String
        sIMyaPorta = ""
        sList = ""
        For Each sIMyaPorta In s
            sList = sList + sIMyaPorta + " "
        Next
        If tsmRus.Checked = True Then sIMyaPorta = InputBox("Доступные порты: " + sList, "Ввод номера порта", My.Settings.ComPort)
        If tsmEng.Checked = True Then sIMyaPorta = InputBox("Available Ports: " + sList, "Enter the Port Number", My.Settings.ComPort)
        ' An empty entry, as returned when the box is cancelled, leaves the open port and the
        ' timers untouched.
        If sIMyaPorta = "" Then Exit Sub
        ' Both timers stop before the port closes, so neither runs against a closed port during
        ' the switch.
        Timer1.Enabled = False
        Timer2.Enabled = False
        SerialPort1.Close()
        Try
            SerialPort1.PortName = sIMyaPorta
            SerialPort1.Open()
            iFaza = 10
            iPage = 100000
            iKontrolAdresa = 0
            ' The name is saved only after Open succeeds; on failure the timers stay off until a
            ' port opens.
            My.Settings.ComPort = sIMyaPorta
            My.Settings.Save()
            Timer1.Enabled = True
            Timer2.Enabled = True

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

    Private Sub tsmKalibrovka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmKalibrovka.Click

        ' Toggles by hand, then applies and saves the new state.
        If tsmKalibrovka.Checked Then
            tsmKalibrovka.Checked = False
        Else
            tsmKalibrovka.Checked = True
        End If
        psKalibrovka()
        My.Settings.Kalibrovka = tsmKalibrovka.Checked
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' Manual adding of rows is allowed only in taring mode; both modes use the same save button
    ''' text.
    ''' </summary>
    Private Sub psKalibrovka()

        If tsmKalibrovka.Checked = False Then
            If tsmRus.Checked = True Then

                TabPage3.Text = "Тарировка"
                btnKalibrTarir.Text = "Сохранить данные"
                btnAddZapis.Enabled = True
            End If
            If tsmEng.Checked = True Then
                TabPage3.Text = "Taring"
                btnKalibrTarir.Text = "Save data"
                btnAddZapis.Enabled = True
            End If
        Else
            If tsmRus.Checked = True Then
                TabPage3.Text = "Калибровка"
                btnKalibrTarir.Text = "Сохранить данные"
                btnAddZapis.Enabled = False
            End If
            If tsmEng.Checked = True Then
                TabPage3.Text = "Calibration"
                btnKalibrTarir.Text = "Save data"
                btnAddZapis.Enabled = False
            End If
        End If
    End Sub

    Private Sub btnAddZapis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddZapis.Click

        DTData.Rows.Add()
        ' The row number equals the new row count, so numbering restarts at 1 after the table is
        ' cleared.
        DTData.Rows(DTData.Rows.Count - 1).Item(0) = DTData.Rows.Count.ToString
        Try
            ' The current detector reading becomes the row's value.
            DTData.Rows(DTData.Rows.Count - 1).Item(1) = uiDetektorTar
        Catch ex As Exception

            DTData.Rows(DTData.Rows.Count - 1).Item(1) = 0
        End Try

        ' The first row's volume is 0; each later row gets 10.5.
        If DTData.Rows.Count > 1 Then
            Try
                DTData.Rows(DTData.Rows.Count - 1).Item(2) = 10.5
            Catch ex As Exception

                DTData.Rows(DTData.Rows.Count - 1).Item(2) = 0
            End Try
        Else
            DTData.Rows(DTData.Rows.Count - 1).Item(2) = 0
        End If
        ' Keeps the last seven rows in view. Example: with 10 rows, row index 3 is shown first, so
        ' rows 4 to 10 are visible.
        If DTData.Rows.Count > 7 Then
            DataGridView1.FirstDisplayedScrollingRowIndex = DTData.Rows.Count - 7
        Else

            DataGridView1.FirstDisplayedScrollingRowIndex = 0
        End If
    End Sub

    Private Sub btnDeleteZap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteZap.Click
        Dim oCurRow As DataGridViewRow
        Dim iCounter As Integer
        Dim oDialogResult As DialogResult
        If tsmRus.Checked = True Then oDialogResult = MessageBox.Show("Вы хотите удалить текущую запись?", "Внимание!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        If tsmEng.Checked = True Then oDialogResult = MessageBox.Show("You want to delete current Record?", "Attention!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        If oDialogResult = Windows.Forms.DialogResult.No Then Exit Sub

        ' The grid row index is also the table row index, because sorting is turned off in
        ' TorroRa_Load.
        oCurRow = DataGridView1.CurrentRow ' действующая стока в котрую входить курсор   
        Try
            DTData.Rows(oCurRow.Index).Delete()
            ' Renumbers the remaining rows 1 to n: deleting row 2 of 4 turns numbers 1, 3, 4 into
            ' 1, 2, 3. Any exception, such as no current row, ends the method without a message.
            For iCounter = 0 To DTData.Rows.Count - 1
                DTData.Rows(iCounter).Item(0) = iCounter + 1
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnDeleteAllZap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteAllZap.Click
        Dim oDialogResult As DialogResult
        If tsmRus.Checked = True Then oDialogResult = MessageBox.Show("Вы хотите удалить все записи?", "Внимание!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        If tsmEng.Checked = True Then oDialogResult = MessageBox.Show("You want to delete all Records?", "Attention!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        If oDialogResult = Windows.Forms.DialogResult.No Then Exit Sub
        ' Removes all rows; the next added row is numbered 1.
        DTData.Clear()
    End Sub

End Class
