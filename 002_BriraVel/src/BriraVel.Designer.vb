Partial Class BriraVel
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BriraVel))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.lbDateKalibr = New System.Windows.Forms.Label()
        Me.lbVer4 = New System.Windows.Forms.Label()
        Me.lbVer3 = New System.Windows.Forms.Label()
        Me.lbVer2 = New System.Windows.Forms.Label()
        Me.lbVer1 = New System.Windows.Forms.Label()
        Me.lbSerNomer = New System.Windows.Forms.Label()
        Me.lbTipPrib = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.gbAnalogInputs = New System.Windows.Forms.GroupBox()
        Me.chbVoltage = New System.Windows.Forms.CheckBox()
        Me.gbExt = New System.Windows.Forms.GroupBox()
        Me.gbAnalog4 = New System.Windows.Forms.GroupBox()
        Me.cbAdr43 = New System.Windows.Forms.ComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.cbAdr42 = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.cbAdr41 = New System.Windows.Forms.ComboBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.gbAnalog3 = New System.Windows.Forms.GroupBox()
        Me.cbAdr33 = New System.Windows.Forms.ComboBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.cbAdr32 = New System.Windows.Forms.ComboBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.cbAdr31 = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.gbAnalog2 = New System.Windows.Forms.GroupBox()
        Me.cbAdr23 = New System.Windows.Forms.ComboBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.cbAdr22 = New System.Windows.Forms.ComboBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cbAdr21 = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.gbAnalog1 = New System.Windows.Forms.GroupBox()
        Me.cbAdr13 = New System.Windows.Forms.ComboBox()
        Me.cbAdr12 = New System.Windows.Forms.ComboBox()
        Me.cbAdr11 = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.btnReloadDat = New System.Windows.Forms.Button()
        Me.cbTipPriboraDUT = New System.Windows.Forms.ComboBox()
        Me.btnKonfig = New System.Windows.Forms.Button()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.chbExt = New System.Windows.Forms.CheckBox()
        Me.cbPodtyashka = New System.Windows.Forms.CheckBox()
        Me.rbKLineMost = New System.Windows.Forms.RadioButton()
        Me.cbIgnorDUT = New System.Windows.Forms.CheckBox()
        Me.rbRS485 = New System.Windows.Forms.RadioButton()
        Me.cbTerminator = New System.Windows.Forms.CheckBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cbAdrrDUT = New System.Windows.Forms.ComboBox()
        Me.cbSpeedOmni = New System.Windows.Forms.ComboBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tbSerNom = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cbLowPorog = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cbUpPorog = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cbDetector = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cbPorogFiltr = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cbPodUpit = New System.Windows.Forms.CheckBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.gbReplTable = New System.Windows.Forms.GroupBox()
        Me.gbInput4 = New System.Windows.Forms.GroupBox()
        Me.RadioButton10 = New System.Windows.Forms.RadioButton()
        Me.RadioButton11 = New System.Windows.Forms.RadioButton()
        Me.RadioButton12 = New System.Windows.Forms.RadioButton()
        Me.gbInput3 = New System.Windows.Forms.GroupBox()
        Me.RadioButton7 = New System.Windows.Forms.RadioButton()
        Me.RadioButton9 = New System.Windows.Forms.RadioButton()
        Me.RadioButton8 = New System.Windows.Forms.RadioButton()
        Me.gbInput2 = New System.Windows.Forms.GroupBox()
        Me.RadioButton4 = New System.Windows.Forms.RadioButton()
        Me.RadioButton5 = New System.Windows.Forms.RadioButton()
        Me.RadioButton6 = New System.Windows.Forms.RadioButton()
        Me.gbInput1 = New System.Windows.Forms.GroupBox()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton3 = New System.Windows.Forms.RadioButton()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnDownZapis = New System.Windows.Forms.Button()
        Me.btnAppZapis = New System.Windows.Forms.Button()
        Me.btnDeleteAllZap = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.btnKalibrTarir = New System.Windows.Forms.Button()
        Me.btnDeleteZap = New System.Windows.Forms.Button()
        Me.btnAddZapis = New System.Windows.Forms.Button()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.cbResetKonfig = New System.Windows.Forms.CheckBox()
        Me.btnProdactionKonfig = New System.Windows.Forms.Button()
        Me.rtbTemp = New System.Windows.Forms.RichTextBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.btnExcelLog = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnClearLine = New System.Windows.Forms.Button()
        Me.btnReload = New System.Windows.Forms.Button()
        Me.tbInfo = New System.Windows.Forms.TextBox()
        Me.lbUPit = New System.Windows.Forms.Label()
        Me.TChart1 = New Steema.TeeChart.TChart()
        Me.Line1 = New Steema.TeeChart.Styles.Line()
        Me.Line3 = New Steema.TeeChart.Styles.Line()
        Me.Line2 = New Steema.TeeChart.Styles.Line()
        Me.Line4 = New Steema.TeeChart.Styles.Line()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.tsslbLoadInd = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.СправкаToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSaveKonfToFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ВерсияToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ФайлToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiLoadKonfFromFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSaveTarrToFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiLoadTarrFromFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.НастройкиToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmComPort = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmKalibrovka = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmRus = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmEng = New System.Windows.Forms.ToolStripMenuItem()
        Me.ОПрограммеToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.gbAnalogInputs.SuspendLayout()
        Me.gbExt.SuspendLayout()
        Me.gbAnalog4.SuspendLayout()
        Me.gbAnalog3.SuspendLayout()
        Me.gbAnalog2.SuspendLayout()
        Me.gbAnalog1.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.gbReplTable.SuspendLayout()
        Me.gbInput4.SuspendLayout()
        Me.gbInput3.SuspendLayout()
        Me.gbInput2.SuspendLayout()
        Me.gbInput1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(1, 27)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(983, 445)
        Me.TabControl1.TabIndex = 4
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lbDateKalibr)
        Me.TabPage2.Controls.Add(Me.lbVer4)
        Me.TabPage2.Controls.Add(Me.lbVer3)
        Me.TabPage2.Controls.Add(Me.lbVer2)
        Me.TabPage2.Controls.Add(Me.lbVer1)
        Me.TabPage2.Controls.Add(Me.lbSerNomer)
        Me.TabPage2.Controls.Add(Me.lbTipPrib)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(975, 419)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Информация"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'lbDateKalibr
        '
        Me.lbDateKalibr.AutoSize = True
        Me.lbDateKalibr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbDateKalibr.Location = New System.Drawing.Point(7, 113)
        Me.lbDateKalibr.Name = "lbDateKalibr"
        Me.lbDateKalibr.Size = New System.Drawing.Size(140, 16)
        Me.lbDateKalibr.TabIndex = 27
        Me.lbDateKalibr.Text = "Дата калибровки:"
        '
        'lbVer4
        '
        Me.lbVer4.AutoSize = True
        Me.lbVer4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbVer4.Location = New System.Drawing.Point(7, 97)
        Me.lbVer4.Name = "lbVer4"
        Me.lbVer4.Size = New System.Drawing.Size(209, 16)
        Me.lbVer4.TabIndex = 26
        Me.lbVer4.Text = "Версия аппаратной части: "
        '
        'lbVer3
        '
        Me.lbVer3.AutoSize = True
        Me.lbVer3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbVer3.Location = New System.Drawing.Point(7, 81)
        Me.lbVer3.Name = "lbVer3"
        Me.lbVer3.Size = New System.Drawing.Size(152, 16)
        Me.lbVer3.TabIndex = 25
        Me.lbVer3.Text = "Версия протокола: "
        '
        'lbVer2
        '
        Me.lbVer2.AutoSize = True
        Me.lbVer2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbVer2.Location = New System.Drawing.Point(7, 64)
        Me.lbVer2.Name = "lbVer2"
        Me.lbVer2.Size = New System.Drawing.Size(145, 16)
        Me.lbVer2.TabIndex = 24
        Me.lbVer2.Text = "Версия прошивки: "
        '
        'lbVer1
        '
        Me.lbVer1.AutoSize = True
        Me.lbVer1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbVer1.Location = New System.Drawing.Point(7, 48)
        Me.lbVer1.Name = "lbVer1"
        Me.lbVer1.Size = New System.Drawing.Size(181, 16)
        Me.lbVer1.TabIndex = 23
        Me.lbVer1.Text = "Версия конфигурации: "
        '
        'lbSerNomer
        '
        Me.lbSerNomer.AutoSize = True
        Me.lbSerNomer.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbSerNomer.Location = New System.Drawing.Point(7, 32)
        Me.lbSerNomer.Name = "lbSerNomer"
        Me.lbSerNomer.Size = New System.Drawing.Size(140, 16)
        Me.lbSerNomer.TabIndex = 22
        Me.lbSerNomer.Text = "Серийный номер: "
        '
        'lbTipPrib
        '
        Me.lbTipPrib.AutoSize = True
        Me.lbTipPrib.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbTipPrib.Location = New System.Drawing.Point(7, 16)
        Me.lbTipPrib.Name = "lbTipPrib"
        Me.lbTipPrib.Size = New System.Drawing.Size(111, 16)
        Me.lbTipPrib.TabIndex = 21
        Me.lbTipPrib.Text = "Тип прибора: "
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.gbAnalogInputs)
        Me.TabPage1.Controls.Add(Me.gbExt)
        Me.TabPage1.Controls.Add(Me.btnReloadDat)
        Me.TabPage1.Controls.Add(Me.cbTipPriboraDUT)
        Me.TabPage1.Controls.Add(Me.btnKonfig)
        Me.TabPage1.Controls.Add(Me.GroupBox9)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.tbSerNom)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(975, 419)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = "Конфигурация"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'gbAnalogInputs
        '
        Me.gbAnalogInputs.Controls.Add(Me.chbVoltage)
        Me.gbAnalogInputs.Location = New System.Drawing.Point(6, 77)
        Me.gbAnalogInputs.Name = "gbAnalogInputs"
        Me.gbAnalogInputs.Size = New System.Drawing.Size(240, 66)
        Me.gbAnalogInputs.TabIndex = 50
        Me.gbAnalogInputs.TabStop = False
        Me.gbAnalogInputs.Text = "Аналоговые входы"
        '
        'chbVoltage
        '
        Me.chbVoltage.AutoSize = True
        Me.chbVoltage.Location = New System.Drawing.Point(5, 29)
        Me.chbVoltage.Name = "chbVoltage"
        Me.chbVoltage.Size = New System.Drawing.Size(199, 17)
        Me.chbVoltage.TabIndex = 0
        Me.chbVoltage.Text = "Входное напряжение больше 10В!"
        Me.chbVoltage.UseVisualStyleBackColor = True
        '
        'gbExt
        '
        Me.gbExt.Controls.Add(Me.gbAnalog4)
        Me.gbExt.Controls.Add(Me.gbAnalog3)
        Me.gbExt.Controls.Add(Me.gbAnalog2)
        Me.gbExt.Controls.Add(Me.gbAnalog1)
        Me.gbExt.Location = New System.Drawing.Point(6, 257)
        Me.gbExt.Name = "gbExt"
        Me.gbExt.Size = New System.Drawing.Size(497, 110)
        Me.gbExt.TabIndex = 49
        Me.gbExt.TabStop = False
        Me.gbExt.Text = "Адресация расширенных таблиц"
        '
        'gbAnalog4
        '
        Me.gbAnalog4.Controls.Add(Me.cbAdr43)
        Me.gbAnalog4.Controls.Add(Me.Label32)
        Me.gbAnalog4.Controls.Add(Me.cbAdr42)
        Me.gbAnalog4.Controls.Add(Me.Label31)
        Me.gbAnalog4.Controls.Add(Me.cbAdr41)
        Me.gbAnalog4.Controls.Add(Me.Label30)
        Me.gbAnalog4.Location = New System.Drawing.Point(368, 19)
        Me.gbAnalog4.Name = "gbAnalog4"
        Me.gbAnalog4.Size = New System.Drawing.Size(116, 84)
        Me.gbAnalog4.TabIndex = 51
        Me.gbAnalog4.TabStop = False
        Me.gbAnalog4.Text = "Аналог 4"
        '
        'cbAdr43
        '
        Me.cbAdr43.FormattingEnabled = True
        Me.cbAdr43.Items.AddRange(New Object() {"-", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cbAdr43.Location = New System.Drawing.Point(65, 60)
        Me.cbAdr43.Name = "cbAdr43"
        Me.cbAdr43.Size = New System.Drawing.Size(42, 21)
        Me.cbAdr43.TabIndex = 11
        Me.cbAdr43.Text = "-"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(7, 19)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(55, 13)
        Me.Label32.TabIndex = 18
        Me.Label32.Text = "Адр таб 1"
        '
        'cbAdr42
        '
        Me.cbAdr42.FormattingEnabled = True
        Me.cbAdr42.Items.AddRange(New Object() {"-", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cbAdr42.Location = New System.Drawing.Point(65, 38)
        Me.cbAdr42.Name = "cbAdr42"
        Me.cbAdr42.Size = New System.Drawing.Size(42, 21)
        Me.cbAdr42.TabIndex = 10
        Me.cbAdr42.Text = "-"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(7, 41)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(55, 13)
        Me.Label31.TabIndex = 19
        Me.Label31.Text = "Адр таб 2"
        '
        'cbAdr41
        '
        Me.cbAdr41.FormattingEnabled = True
        Me.cbAdr41.Items.AddRange(New Object() {"-", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cbAdr41.Location = New System.Drawing.Point(65, 16)
        Me.cbAdr41.Name = "cbAdr41"
        Me.cbAdr41.Size = New System.Drawing.Size(42, 21)
        Me.cbAdr41.TabIndex = 9
        Me.cbAdr41.Text = "-"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(6, 63)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(55, 13)
        Me.Label30.TabIndex = 20
        Me.Label30.Text = "Адр таб 3"
        '
        'gbAnalog3
        '
        Me.gbAnalog3.Controls.Add(Me.cbAdr33)
        Me.gbAnalog3.Controls.Add(Me.Label29)
        Me.gbAnalog3.Controls.Add(Me.cbAdr32)
        Me.gbAnalog3.Controls.Add(Me.Label28)
        Me.gbAnalog3.Controls.Add(Me.cbAdr31)
        Me.gbAnalog3.Controls.Add(Me.Label27)
        Me.gbAnalog3.Location = New System.Drawing.Point(246, 20)
        Me.gbAnalog3.Name = "gbAnalog3"
        Me.gbAnalog3.Size = New System.Drawing.Size(116, 84)
        Me.gbAnalog3.TabIndex = 50
        Me.gbAnalog3.TabStop = False
        Me.gbAnalog3.Text = "Аналог 3"
        '
        'cbAdr33
        '
        Me.cbAdr33.FormattingEnabled = True
        Me.cbAdr33.Items.AddRange(New Object() {"-", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cbAdr33.Location = New System.Drawing.Point(66, 59)
        Me.cbAdr33.Name = "cbAdr33"
        Me.cbAdr33.Size = New System.Drawing.Size(42, 21)
        Me.cbAdr33.TabIndex = 8
        Me.cbAdr33.Text = "-"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(8, 18)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(55, 13)
        Me.Label29.TabIndex = 12
        Me.Label29.Text = "Адр таб 1"
        '
        'cbAdr32
        '
        Me.cbAdr32.FormattingEnabled = True
        Me.cbAdr32.Items.AddRange(New Object() {"-", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cbAdr32.Location = New System.Drawing.Point(66, 37)
        Me.cbAdr32.Name = "cbAdr32"
        Me.cbAdr32.Size = New System.Drawing.Size(42, 21)
        Me.cbAdr32.TabIndex = 7
        Me.cbAdr32.Text = "-"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(8, 40)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(55, 13)
        Me.Label28.TabIndex = 13
        Me.Label28.Text = "Адр таб 2"
        '
        'cbAdr31
        '
        Me.cbAdr31.FormattingEnabled = True
        Me.cbAdr31.Items.AddRange(New Object() {"-", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cbAdr31.Location = New System.Drawing.Point(66, 15)
        Me.cbAdr31.Name = "cbAdr31"
        Me.cbAdr31.Size = New System.Drawing.Size(42, 21)
        Me.cbAdr31.TabIndex = 6
        Me.cbAdr31.Text = "-"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(7, 62)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(55, 13)
        Me.Label27.TabIndex = 14
        Me.Label27.Text = "Адр таб 3"
        '
        'gbAnalog2
        '
        Me.gbAnalog2.Controls.Add(Me.cbAdr23)
        Me.gbAnalog2.Controls.Add(Me.Label26)
        Me.gbAnalog2.Controls.Add(Me.cbAdr22)
        Me.gbAnalog2.Controls.Add(Me.Label25)
        Me.gbAnalog2.Controls.Add(Me.cbAdr21)
        Me.gbAnalog2.Controls.Add(Me.Label24)
        Me.gbAnalog2.Location = New System.Drawing.Point(128, 20)
        Me.gbAnalog2.Name = "gbAnalog2"
        Me.gbAnalog2.Size = New System.Drawing.Size(112, 84)
        Me.gbAnalog2.TabIndex = 1
        Me.gbAnalog2.TabStop = False
        Me.gbAnalog2.Text = "Аналог 2"
        '
        'cbAdr23
        '
        Me.cbAdr23.FormattingEnabled = True
        Me.cbAdr23.Items.AddRange(New Object() {"-", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cbAdr23.Location = New System.Drawing.Point(64, 59)
        Me.cbAdr23.Name = "cbAdr23"
        Me.cbAdr23.Size = New System.Drawing.Size(42, 21)
        Me.cbAdr23.TabIndex = 5
        Me.cbAdr23.Text = "-"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(6, 18)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(55, 13)
        Me.Label26.TabIndex = 6
        Me.Label26.Text = "Адр таб 1"
        '
        'cbAdr22
        '
        Me.cbAdr22.FormattingEnabled = True
        Me.cbAdr22.Items.AddRange(New Object() {"-", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cbAdr22.Location = New System.Drawing.Point(64, 37)
        Me.cbAdr22.Name = "cbAdr22"
        Me.cbAdr22.Size = New System.Drawing.Size(42, 21)
        Me.cbAdr22.TabIndex = 4
        Me.cbAdr22.Text = "-"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(6, 40)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(55, 13)
        Me.Label25.TabIndex = 7
        Me.Label25.Text = "Адр таб 2"
        '
        'cbAdr21
        '
        Me.cbAdr21.FormattingEnabled = True
        Me.cbAdr21.Items.AddRange(New Object() {"-", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cbAdr21.Location = New System.Drawing.Point(64, 15)
        Me.cbAdr21.Name = "cbAdr21"
        Me.cbAdr21.Size = New System.Drawing.Size(42, 21)
        Me.cbAdr21.TabIndex = 3
        Me.cbAdr21.Text = "-"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(5, 62)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(55, 13)
        Me.Label24.TabIndex = 8
        Me.Label24.Text = "Адр таб 3"
        '
        'gbAnalog1
        '
        Me.gbAnalog1.Controls.Add(Me.cbAdr13)
        Me.gbAnalog1.Controls.Add(Me.cbAdr12)
        Me.gbAnalog1.Controls.Add(Me.cbAdr11)
        Me.gbAnalog1.Controls.Add(Me.Label23)
        Me.gbAnalog1.Controls.Add(Me.Label22)
        Me.gbAnalog1.Controls.Add(Me.Label18)
        Me.gbAnalog1.Location = New System.Drawing.Point(9, 19)
        Me.gbAnalog1.Name = "gbAnalog1"
        Me.gbAnalog1.Size = New System.Drawing.Size(113, 84)
        Me.gbAnalog1.TabIndex = 0
        Me.gbAnalog1.TabStop = False
        Me.gbAnalog1.Text = "Аналог 1"
        '
        'cbAdr13
        '
        Me.cbAdr13.FormattingEnabled = True
        Me.cbAdr13.Items.AddRange(New Object() {"-", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cbAdr13.Location = New System.Drawing.Point(65, 60)
        Me.cbAdr13.Name = "cbAdr13"
        Me.cbAdr13.Size = New System.Drawing.Size(42, 21)
        Me.cbAdr13.TabIndex = 2
        Me.cbAdr13.Text = "-"
        '
        'cbAdr12
        '
        Me.cbAdr12.FormattingEnabled = True
        Me.cbAdr12.Items.AddRange(New Object() {"-", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cbAdr12.Location = New System.Drawing.Point(65, 38)
        Me.cbAdr12.Name = "cbAdr12"
        Me.cbAdr12.Size = New System.Drawing.Size(42, 21)
        Me.cbAdr12.TabIndex = 1
        Me.cbAdr12.Text = "-"
        '
        'cbAdr11
        '
        Me.cbAdr11.FormattingEnabled = True
        Me.cbAdr11.Items.AddRange(New Object() {"-", "0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10"})
        Me.cbAdr11.Location = New System.Drawing.Point(65, 16)
        Me.cbAdr11.Name = "cbAdr11"
        Me.cbAdr11.Size = New System.Drawing.Size(42, 21)
        Me.cbAdr11.TabIndex = 0
        Me.cbAdr11.Text = "-"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(6, 63)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(55, 13)
        Me.Label23.TabIndex = 2
        Me.Label23.Text = "Адр таб 3"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(7, 41)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(55, 13)
        Me.Label22.TabIndex = 1
        Me.Label22.Text = "Адр таб 2"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(7, 19)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(55, 13)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "Адр таб 1"
        '
        'btnReloadDat
        '
        Me.btnReloadDat.Location = New System.Drawing.Point(323, 373)
        Me.btnReloadDat.Name = "btnReloadDat"
        Me.btnReloadDat.Size = New System.Drawing.Size(180, 40)
        Me.btnReloadDat.TabIndex = 48
        Me.btnReloadDat.Text = "Перечитать блок"
        Me.btnReloadDat.UseVisualStyleBackColor = True
        '
        'cbTipPriboraDUT
        '
        Me.cbTipPriboraDUT.FormattingEnabled = True
        Me.cbTipPriboraDUT.Location = New System.Drawing.Point(540, 12)
        Me.cbTipPriboraDUT.Name = "cbTipPriboraDUT"
        Me.cbTipPriboraDUT.Size = New System.Drawing.Size(60, 21)
        Me.cbTipPriboraDUT.TabIndex = 47
        '
        'btnKonfig
        '
        Me.btnKonfig.Location = New System.Drawing.Point(7, 373)
        Me.btnKonfig.Name = "btnKonfig"
        Me.btnKonfig.Size = New System.Drawing.Size(180, 40)
        Me.btnKonfig.TabIndex = 28
        Me.btnKonfig.Text = "Сохранить данные конфигурации"
        Me.btnKonfig.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.chbExt)
        Me.GroupBox9.Controls.Add(Me.cbPodtyashka)
        Me.GroupBox9.Controls.Add(Me.rbKLineMost)
        Me.GroupBox9.Controls.Add(Me.cbIgnorDUT)
        Me.GroupBox9.Controls.Add(Me.rbRS485)
        Me.GroupBox9.Controls.Add(Me.cbTerminator)
        Me.GroupBox9.Controls.Add(Me.Label20)
        Me.GroupBox9.Controls.Add(Me.cbAdrrDUT)
        Me.GroupBox9.Controls.Add(Me.cbSpeedOmni)
        Me.GroupBox9.Controls.Add(Me.Label21)
        Me.GroupBox9.Controls.Add(Me.Label19)
        Me.GroupBox9.Location = New System.Drawing.Point(6, 149)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(496, 101)
        Me.GroupBox9.TabIndex = 27
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Цифровой выход"
        '
        'chbExt
        '
        Me.chbExt.AutoSize = True
        Me.chbExt.Location = New System.Drawing.Point(377, 76)
        Me.chbExt.Name = "chbExt"
        Me.chbExt.Size = New System.Drawing.Size(97, 17)
        Me.chbExt.TabIndex = 43
        Me.chbExt.Text = "Расширенный"
        Me.chbExt.UseVisualStyleBackColor = True
        '
        'cbPodtyashka
        '
        Me.cbPodtyashka.AutoSize = True
        Me.cbPodtyashka.Location = New System.Drawing.Point(5, 76)
        Me.cbPodtyashka.Name = "cbPodtyashka"
        Me.cbPodtyashka.Size = New System.Drawing.Size(113, 17)
        Me.cbPodtyashka.TabIndex = 42
        Me.cbPodtyashka.Text = "Подтяжка RS485"
        Me.cbPodtyashka.UseVisualStyleBackColor = True
        '
        'rbKLineMost
        '
        Me.rbKLineMost.AutoSize = True
        Me.rbKLineMost.Location = New System.Drawing.Point(87, 19)
        Me.rbKLineMost.Name = "rbKLineMost"
        Me.rbKLineMost.Size = New System.Drawing.Size(55, 17)
        Me.rbKLineMost.TabIndex = 41
        Me.rbKLineMost.TabStop = True
        Me.rbKLineMost.Text = "K-Line"
        Me.rbKLineMost.UseVisualStyleBackColor = True
        '
        'cbIgnorDUT
        '
        Me.cbIgnorDUT.AutoSize = True
        Me.cbIgnorDUT.Location = New System.Drawing.Point(377, 53)
        Me.cbIgnorDUT.Name = "cbIgnorDUT"
        Me.cbIgnorDUT.Size = New System.Drawing.Size(98, 17)
        Me.cbIgnorDUT.TabIndex = 39
        Me.cbIgnorDUT.Text = "Игнорировать"
        Me.cbIgnorDUT.UseVisualStyleBackColor = True
        '
        'rbRS485
        '
        Me.rbRS485.AutoSize = True
        Me.rbRS485.Location = New System.Drawing.Point(5, 19)
        Me.rbRS485.Name = "rbRS485"
        Me.rbRS485.Size = New System.Drawing.Size(58, 17)
        Me.rbRS485.TabIndex = 30
        Me.rbRS485.TabStop = True
        Me.rbRS485.Text = "RS485"
        Me.rbRS485.UseVisualStyleBackColor = True
        '
        'cbTerminator
        '
        Me.cbTerminator.AutoSize = True
        Me.cbTerminator.Location = New System.Drawing.Point(5, 53)
        Me.cbTerminator.Name = "cbTerminator"
        Me.cbTerminator.Size = New System.Drawing.Size(88, 17)
        Me.cbTerminator.TabIndex = 28
        Me.cbTerminator.Text = "Терминатор"
        Me.cbTerminator.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(444, 22)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(28, 13)
        Me.Label20.TabIndex = 33
        Me.Label20.Text = "бод."
        '
        'cbAdrrDUT
        '
        Me.cbAdrrDUT.FormattingEnabled = True
        Me.cbAdrrDUT.Location = New System.Drawing.Point(313, 51)
        Me.cbAdrrDUT.Name = "cbAdrrDUT"
        Me.cbAdrrDUT.Size = New System.Drawing.Size(49, 21)
        Me.cbAdrrDUT.TabIndex = 33
        Me.cbAdrrDUT.Text = "1"
        '
        'cbSpeedOmni
        '
        Me.cbSpeedOmni.FormattingEnabled = True
        Me.cbSpeedOmni.Location = New System.Drawing.Point(376, 19)
        Me.cbSpeedOmni.Name = "cbSpeedOmni"
        Me.cbSpeedOmni.Size = New System.Drawing.Size(65, 21)
        Me.cbSpeedOmni.TabIndex = 32
        Me.cbSpeedOmni.Text = "19200"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(225, 22)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(148, 13)
        Me.Label21.TabIndex = 31
        Me.Label21.Text = "Скорость передачи данных:"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(225, 54)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(71, 13)
        Me.Label19.TabIndex = 32
        Me.Label19.Text = "Адрес блока"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(694, 15)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(193, 13)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "Серийный номер (6 последних цифр)"
        '
        'tbSerNom
        '
        Me.tbSerNom.Location = New System.Drawing.Point(606, 12)
        Me.tbSerNom.Name = "tbSerNom"
        Me.tbSerNom.Size = New System.Drawing.Size(78, 20)
        Me.tbSerNom.TabIndex = 16
        Me.tbSerNom.Text = "0"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label16)
        Me.GroupBox4.Controls.Add(Me.cbLowPorog)
        Me.GroupBox4.Controls.Add(Me.Label17)
        Me.GroupBox4.Controls.Add(Me.Label15)
        Me.GroupBox4.Controls.Add(Me.cbUpPorog)
        Me.GroupBox4.Controls.Add(Me.Label14)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.cbDetector)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.cbPorogFiltr)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Location = New System.Drawing.Point(263, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(240, 137)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Усреднение"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(201, 105)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(22, 13)
        Me.Label16.TabIndex = 11
        Me.Label16.Text = "мВ"
        '
        'cbLowPorog
        '
        Me.cbLowPorog.FormattingEnabled = True
        Me.cbLowPorog.Location = New System.Drawing.Point(146, 102)
        Me.cbLowPorog.Name = "cbLowPorog"
        Me.cbLowPorog.Size = New System.Drawing.Size(49, 21)
        Me.cbLowPorog.TabIndex = 10
        Me.cbLowPorog.Text = "350"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(7, 105)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(134, 13)
        Me.Label17.TabIndex = 9
        Me.Label17.Text = "Нижний порог детектора"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(201, 81)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(22, 13)
        Me.Label15.TabIndex = 8
        Me.Label15.Text = "мВ"
        '
        'cbUpPorog
        '
        Me.cbUpPorog.FormattingEnabled = True
        Me.cbUpPorog.Location = New System.Drawing.Point(146, 78)
        Me.cbUpPorog.Name = "cbUpPorog"
        Me.cbUpPorog.Size = New System.Drawing.Size(49, 21)
        Me.cbUpPorog.TabIndex = 7
        Me.cbUpPorog.Text = "350"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(7, 81)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(136, 13)
        Me.Label14.TabIndex = 6
        Me.Label14.Text = "Верхний порог детектора"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(201, 47)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(28, 13)
        Me.Label13.TabIndex = 5
        Me.Label13.Text = "сек."
        '
        'cbDetector
        '
        Me.cbDetector.FormattingEnabled = True
        Me.cbDetector.Location = New System.Drawing.Point(146, 43)
        Me.cbDetector.Name = "cbDetector"
        Me.cbDetector.Size = New System.Drawing.Size(49, 21)
        Me.cbDetector.TabIndex = 4
        Me.cbDetector.Text = "3,2"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(7, 46)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(98, 13)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "Работа детектора"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(201, 22)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(28, 13)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "сек."
        '
        'cbPorogFiltr
        '
        Me.cbPorogFiltr.FormattingEnabled = True
        Me.cbPorogFiltr.Location = New System.Drawing.Point(146, 19)
        Me.cbPorogFiltr.Name = "cbPorogFiltr"
        Me.cbPorogFiltr.Size = New System.Drawing.Size(49, 21)
        Me.cbPorogFiltr.TabIndex = 1
        Me.cbPorogFiltr.Text = "12,8"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 22)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(134, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Усреднять показания за"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cbPodUpit)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(240, 65)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Конфигурация K-Line"
        '
        'cbPodUpit
        '
        Me.cbPodUpit.AutoSize = True
        Me.cbPodUpit.Location = New System.Drawing.Point(5, 27)
        Me.cbPodUpit.Name = "cbPodUpit"
        Me.cbPodUpit.Size = New System.Drawing.Size(186, 17)
        Me.cbPodUpit.TabIndex = 0
        Me.cbPodUpit.Text = "Подтягивание линии к питанию"
        Me.cbPodUpit.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.gbReplTable)
        Me.TabPage3.Controls.Add(Me.ComboBox1)
        Me.TabPage3.Controls.Add(Me.Label11)
        Me.TabPage3.Controls.Add(Me.Label9)
        Me.TabPage3.Controls.Add(Me.btnDownZapis)
        Me.TabPage3.Controls.Add(Me.btnAppZapis)
        Me.TabPage3.Controls.Add(Me.btnDeleteAllZap)
        Me.TabPage3.Controls.Add(Me.DataGridView1)
        Me.TabPage3.Controls.Add(Me.btnKalibrTarir)
        Me.TabPage3.Controls.Add(Me.btnDeleteZap)
        Me.TabPage3.Controls.Add(Me.btnAddZapis)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(975, 419)
        Me.TabPage3.TabIndex = 3
        Me.TabPage3.Text = "Тарировка"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'gbReplTable
        '
        Me.gbReplTable.Controls.Add(Me.gbInput4)
        Me.gbReplTable.Controls.Add(Me.gbInput3)
        Me.gbReplTable.Controls.Add(Me.gbInput2)
        Me.gbReplTable.Controls.Add(Me.gbInput1)
        Me.gbReplTable.Cursor = System.Windows.Forms.Cursors.Default
        Me.gbReplTable.Location = New System.Drawing.Point(8, 7)
        Me.gbReplTable.Name = "gbReplTable"
        Me.gbReplTable.Size = New System.Drawing.Size(494, 69)
        Me.gbReplTable.TabIndex = 0
        Me.gbReplTable.TabStop = False
        Me.gbReplTable.Text = "Выбор таблицы"
        '
        'gbInput4
        '
        Me.gbInput4.Controls.Add(Me.RadioButton10)
        Me.gbInput4.Controls.Add(Me.RadioButton11)
        Me.gbInput4.Controls.Add(Me.RadioButton12)
        Me.gbInput4.Location = New System.Drawing.Point(367, 19)
        Me.gbInput4.Name = "gbInput4"
        Me.gbInput4.Size = New System.Drawing.Size(114, 43)
        Me.gbInput4.TabIndex = 3
        Me.gbInput4.TabStop = False
        Me.gbInput4.Text = "Вход 4"
        '
        'RadioButton10
        '
        Me.RadioButton10.AutoSize = True
        Me.RadioButton10.Location = New System.Drawing.Point(77, 21)
        Me.RadioButton10.Name = "RadioButton10"
        Me.RadioButton10.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton10.TabIndex = 11
        Me.RadioButton10.TabStop = True
        Me.RadioButton10.Text = "3"
        Me.RadioButton10.UseVisualStyleBackColor = True
        '
        'RadioButton11
        '
        Me.RadioButton11.AutoSize = True
        Me.RadioButton11.Location = New System.Drawing.Point(44, 21)
        Me.RadioButton11.Name = "RadioButton11"
        Me.RadioButton11.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton11.TabIndex = 10
        Me.RadioButton11.TabStop = True
        Me.RadioButton11.Text = "2"
        Me.RadioButton11.UseVisualStyleBackColor = True
        '
        'RadioButton12
        '
        Me.RadioButton12.AutoSize = True
        Me.RadioButton12.Location = New System.Drawing.Point(7, 21)
        Me.RadioButton12.Name = "RadioButton12"
        Me.RadioButton12.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton12.TabIndex = 9
        Me.RadioButton12.TabStop = True
        Me.RadioButton12.Text = "1"
        Me.RadioButton12.UseVisualStyleBackColor = True
        '
        'gbInput3
        '
        Me.gbInput3.Controls.Add(Me.RadioButton7)
        Me.gbInput3.Controls.Add(Me.RadioButton9)
        Me.gbInput3.Controls.Add(Me.RadioButton8)
        Me.gbInput3.Location = New System.Drawing.Point(247, 20)
        Me.gbInput3.Name = "gbInput3"
        Me.gbInput3.Size = New System.Drawing.Size(114, 43)
        Me.gbInput3.TabIndex = 2
        Me.gbInput3.TabStop = False
        Me.gbInput3.Text = "Вход 3"
        '
        'RadioButton7
        '
        Me.RadioButton7.AutoSize = True
        Me.RadioButton7.Location = New System.Drawing.Point(76, 20)
        Me.RadioButton7.Name = "RadioButton7"
        Me.RadioButton7.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton7.TabIndex = 8
        Me.RadioButton7.TabStop = True
        Me.RadioButton7.Text = "3"
        Me.RadioButton7.UseVisualStyleBackColor = True
        '
        'RadioButton9
        '
        Me.RadioButton9.AutoSize = True
        Me.RadioButton9.Location = New System.Drawing.Point(6, 20)
        Me.RadioButton9.Name = "RadioButton9"
        Me.RadioButton9.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton9.TabIndex = 6
        Me.RadioButton9.TabStop = True
        Me.RadioButton9.Text = "1"
        Me.RadioButton9.UseVisualStyleBackColor = True
        '
        'RadioButton8
        '
        Me.RadioButton8.AutoSize = True
        Me.RadioButton8.Location = New System.Drawing.Point(43, 20)
        Me.RadioButton8.Name = "RadioButton8"
        Me.RadioButton8.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton8.TabIndex = 7
        Me.RadioButton8.TabStop = True
        Me.RadioButton8.Text = "2"
        Me.RadioButton8.UseVisualStyleBackColor = True
        '
        'gbInput2
        '
        Me.gbInput2.Controls.Add(Me.RadioButton4)
        Me.gbInput2.Controls.Add(Me.RadioButton5)
        Me.gbInput2.Controls.Add(Me.RadioButton6)
        Me.gbInput2.Location = New System.Drawing.Point(127, 20)
        Me.gbInput2.Name = "gbInput2"
        Me.gbInput2.Size = New System.Drawing.Size(114, 43)
        Me.gbInput2.TabIndex = 1
        Me.gbInput2.TabStop = False
        Me.gbInput2.Text = "Вход 2"
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(78, 20)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton4.TabIndex = 5
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "3"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Location = New System.Drawing.Point(45, 20)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton5.TabIndex = 4
        Me.RadioButton5.TabStop = True
        Me.RadioButton5.Text = "2"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Location = New System.Drawing.Point(8, 20)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton6.TabIndex = 3
        Me.RadioButton6.TabStop = True
        Me.RadioButton6.Text = "1"
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'gbInput1
        '
        Me.gbInput1.Controls.Add(Me.RadioButton1)
        Me.gbInput1.Controls.Add(Me.RadioButton2)
        Me.gbInput1.Controls.Add(Me.RadioButton3)
        Me.gbInput1.Location = New System.Drawing.Point(7, 20)
        Me.gbInput1.Name = "gbInput1"
        Me.gbInput1.Size = New System.Drawing.Size(114, 43)
        Me.gbInput1.TabIndex = 0
        Me.gbInput1.TabStop = False
        Me.gbInput1.Text = "Вход 1"
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New System.Drawing.Point(7, 20)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton1.TabIndex = 0
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "1"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(44, 20)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton2.TabIndex = 1
        Me.RadioButton2.Text = "2"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Location = New System.Drawing.Point(77, 20)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(31, 17)
        Me.RadioButton3.TabIndex = 2
        Me.RadioButton3.Text = "3"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(79, 103)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(67, 21)
        Me.ComboBox1.TabIndex = 13
        Me.ComboBox1.Text = "1000"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 106)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(76, 13)
        Me.Label11.TabIndex = 12
        Me.Label11.Text = "Догрузка, кг:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(3, 82)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(101, 13)
        Me.Label9.TabIndex = 11
        Me.Label9.Text = "Напряжение, мВ: -"
        '
        'btnDownZapis
        '
        Me.btnDownZapis.Location = New System.Drawing.Point(6, 316)
        Me.btnDownZapis.Name = "btnDownZapis"
        Me.btnDownZapis.Size = New System.Drawing.Size(140, 40)
        Me.btnDownZapis.TabIndex = 10
        Me.btnDownZapis.Text = "Текущую запись на позицию вниз"
        Me.btnDownZapis.UseVisualStyleBackColor = True
        '
        'btnAppZapis
        '
        Me.btnAppZapis.Location = New System.Drawing.Point(6, 270)
        Me.btnAppZapis.Name = "btnAppZapis"
        Me.btnAppZapis.Size = New System.Drawing.Size(140, 40)
        Me.btnAppZapis.TabIndex = 9
        Me.btnAppZapis.Text = "Текущую запись на позицию вверх"
        Me.btnAppZapis.UseVisualStyleBackColor = True
        '
        'btnDeleteAllZap
        '
        Me.btnDeleteAllZap.Location = New System.Drawing.Point(6, 224)
        Me.btnDeleteAllZap.Name = "btnDeleteAllZap"
        Me.btnDeleteAllZap.Size = New System.Drawing.Size(140, 40)
        Me.btnDeleteAllZap.TabIndex = 8
        Me.btnDeleteAllZap.Text = "Удалить все записи"
        Me.btnDeleteAllZap.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(152, 82)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(350, 329)
        Me.DataGridView1.TabIndex = 7
        '
        'btnKalibrTarir
        '
        Me.btnKalibrTarir.Location = New System.Drawing.Point(6, 371)
        Me.btnKalibrTarir.Name = "btnKalibrTarir"
        Me.btnKalibrTarir.Size = New System.Drawing.Size(140, 40)
        Me.btnKalibrTarir.TabIndex = 6
        Me.btnKalibrTarir.Text = "Сохранить данные тарировки"
        Me.btnKalibrTarir.UseVisualStyleBackColor = True
        '
        'btnDeleteZap
        '
        Me.btnDeleteZap.Location = New System.Drawing.Point(6, 178)
        Me.btnDeleteZap.Name = "btnDeleteZap"
        Me.btnDeleteZap.Size = New System.Drawing.Size(140, 40)
        Me.btnDeleteZap.TabIndex = 5
        Me.btnDeleteZap.Text = "Удалить текущую запись"
        Me.btnDeleteZap.UseVisualStyleBackColor = True
        '
        'btnAddZapis
        '
        Me.btnAddZapis.Location = New System.Drawing.Point(6, 132)
        Me.btnAddZapis.Name = "btnAddZapis"
        Me.btnAddZapis.Size = New System.Drawing.Size(140, 40)
        Me.btnAddZapis.TabIndex = 4
        Me.btnAddZapis.Text = "Добавить запись"
        Me.btnAddZapis.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.cbResetKonfig)
        Me.TabPage4.Controls.Add(Me.btnProdactionKonfig)
        Me.TabPage4.Controls.Add(Me.rtbTemp)
        Me.TabPage4.Controls.Add(Me.ProgressBar1)
        Me.TabPage4.Controls.Add(Me.btnUpdate)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(975, 419)
        Me.TabPage4.TabIndex = 4
        Me.TabPage4.Text = "Обновление ПО"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'cbResetKonfig
        '
        Me.cbResetKonfig.AutoSize = True
        Me.cbResetKonfig.Location = New System.Drawing.Point(7, 12)
        Me.cbResetKonfig.Name = "cbResetKonfig"
        Me.cbResetKonfig.Size = New System.Drawing.Size(214, 17)
        Me.cbResetKonfig.TabIndex = 4
        Me.cbResetKonfig.Text = "Сбросить настройки при обновлении"
        Me.cbResetKonfig.UseVisualStyleBackColor = True
        '
        'btnProdactionKonfig
        '
        Me.btnProdactionKonfig.Location = New System.Drawing.Point(7, 308)
        Me.btnProdactionKonfig.Name = "btnProdactionKonfig"
        Me.btnProdactionKonfig.Size = New System.Drawing.Size(295, 41)
        Me.btnProdactionKonfig.TabIndex = 3
        Me.btnProdactionKonfig.Text = "Установить заводские настройки"
        Me.btnProdactionKonfig.UseVisualStyleBackColor = True
        '
        'rtbTemp
        '
        Me.rtbTemp.Location = New System.Drawing.Point(7, 78)
        Me.rtbTemp.Name = "rtbTemp"
        Me.rtbTemp.Size = New System.Drawing.Size(295, 181)
        Me.rtbTemp.TabIndex = 2
        Me.rtbTemp.Text = ""
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(7, 265)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(295, 37)
        Me.ProgressBar1.TabIndex = 1
        '
        'btnUpdate
        '
        Me.btnUpdate.Location = New System.Drawing.Point(7, 35)
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(295, 37)
        Me.btnUpdate.TabIndex = 0
        Me.btnUpdate.Text = "Обновление встроенного ПО"
        Me.btnUpdate.UseVisualStyleBackColor = True
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.btnExcelLog)
        Me.TabPage5.Controls.Add(Me.Label3)
        Me.TabPage5.Controls.Add(Me.Label2)
        Me.TabPage5.Controls.Add(Me.Label1)
        Me.TabPage5.Controls.Add(Me.Label7)
        Me.TabPage5.Controls.Add(Me.btnClearLine)
        Me.TabPage5.Controls.Add(Me.btnReload)
        Me.TabPage5.Controls.Add(Me.tbInfo)
        Me.TabPage5.Controls.Add(Me.lbUPit)
        Me.TabPage5.Controls.Add(Me.TChart1)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(975, 419)
        Me.TabPage5.TabIndex = 5
        Me.TabPage5.Text = "Текущее состояние"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'btnExcelLog
        '
        Me.btnExcelLog.Location = New System.Drawing.Point(295, 201)
        Me.btnExcelLog.Name = "btnExcelLog"
        Me.btnExcelLog.Size = New System.Drawing.Size(75, 42)
        Me.btnExcelLog.TabIndex = 36
        Me.btnExcelLog.Text = "Log Excel"
        Me.btnExcelLog.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(7, 67)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(232, 16)
        Me.Label3.TabIndex = 35
        Me.Label3.Text = "Значение напряжения вход 4, мВ: -"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Green
        Me.Label2.Location = New System.Drawing.Point(7, 49)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(232, 16)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "Значение напряжения вход 3, мВ: -"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(7, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(232, 16)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "Значение напряжения вход 2, мВ: -"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Red
        Me.Label7.Location = New System.Drawing.Point(7, 13)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(232, 16)
        Me.Label7.TabIndex = 32
        Me.Label7.Text = "Значение напряжения вход 1, мВ: -"
        '
        'btnClearLine
        '
        Me.btnClearLine.Location = New System.Drawing.Point(294, 154)
        Me.btnClearLine.Name = "btnClearLine"
        Me.btnClearLine.Size = New System.Drawing.Size(75, 40)
        Me.btnClearLine.TabIndex = 29
        Me.btnClearLine.Text = "Очистить график"
        Me.btnClearLine.UseVisualStyleBackColor = True
        '
        'btnReload
        '
        Me.btnReload.Location = New System.Drawing.Point(294, 108)
        Me.btnReload.Name = "btnReload"
        Me.btnReload.Size = New System.Drawing.Size(75, 40)
        Me.btnReload.TabIndex = 28
        Me.btnReload.Text = "Перечитать датчик"
        Me.btnReload.UseVisualStyleBackColor = True
        '
        'tbInfo
        '
        Me.tbInfo.Location = New System.Drawing.Point(10, 108)
        Me.tbInfo.Multiline = True
        Me.tbInfo.Name = "tbInfo"
        Me.tbInfo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.tbInfo.Size = New System.Drawing.Size(278, 238)
        Me.tbInfo.TabIndex = 21
        '
        'lbUPit
        '
        Me.lbUPit.AutoSize = True
        Me.lbUPit.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.lbUPit.Location = New System.Drawing.Point(7, 89)
        Me.lbUPit.Name = "lbUPit"
        Me.lbUPit.Size = New System.Drawing.Size(172, 16)
        Me.lbUPit.TabIndex = 12
        Me.lbUPit.Text = "Напряжение питания МК:"
        '
        'TChart1
        '
        Me.TChart1.Aspect.ElevationFloat = 345.0R
        Me.TChart1.Aspect.RotationFloat = 345.0R
        Me.TChart1.Aspect.View3D = False
        Me.TChart1.Axes.Bottom.Automatic = True
        Me.TChart1.Axes.Bottom.Grid.Style = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TChart1.Axes.Bottom.Grid.ZPosition = 0.0R
        Me.TChart1.Axes.Bottom.Labels.Font.Shadow.Visible = False
        Me.TChart1.Axes.Bottom.Labels.Font.Unit = System.Drawing.GraphicsUnit.World
        Me.TChart1.Axes.Bottom.Labels.Shadow.Visible = False
        Me.TChart1.Axes.Bottom.Title.Font.Shadow.Visible = False
        Me.TChart1.Axes.Bottom.Title.Font.Unit = System.Drawing.GraphicsUnit.World
        Me.TChart1.Axes.Bottom.Title.Shadow.Visible = False
        Me.TChart1.Axes.Depth.Automatic = True
        Me.TChart1.Axes.Depth.Grid.Style = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TChart1.Axes.Depth.Grid.ZPosition = 0.0R
        Me.TChart1.Axes.Depth.Labels.Font.Shadow.Visible = False
        Me.TChart1.Axes.Depth.Labels.Font.Unit = System.Drawing.GraphicsUnit.World
        Me.TChart1.Axes.Depth.Labels.Shadow.Visible = False
        Me.TChart1.Axes.Depth.Title.Font.Shadow.Visible = False
        Me.TChart1.Axes.Depth.Title.Font.Unit = System.Drawing.GraphicsUnit.World
        Me.TChart1.Axes.Depth.Title.Shadow.Visible = False
        Me.TChart1.Axes.DepthTop.Automatic = True
        Me.TChart1.Axes.DepthTop.Grid.Style = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TChart1.Axes.DepthTop.Grid.ZPosition = 0.0R
        Me.TChart1.Axes.DepthTop.Labels.Font.Shadow.Visible = False
        Me.TChart1.Axes.DepthTop.Labels.Font.Unit = System.Drawing.GraphicsUnit.World
        Me.TChart1.Axes.DepthTop.Labels.Shadow.Visible = False
        Me.TChart1.Axes.DepthTop.Title.Font.Shadow.Visible = False
        Me.TChart1.Axes.DepthTop.Title.Font.Unit = System.Drawing.GraphicsUnit.World
        Me.TChart1.Axes.DepthTop.Title.Shadow.Visible = False
        Me.TChart1.Axes.Left.Automatic = True
        Me.TChart1.Axes.Left.Grid.Style = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TChart1.Axes.Left.Grid.ZPosition = 0.0R
        Me.TChart1.Axes.Left.Labels.Font.Shadow.Visible = False
        Me.TChart1.Axes.Left.Labels.Font.Unit = System.Drawing.GraphicsUnit.World
        Me.TChart1.Axes.Left.Labels.Shadow.Visible = False
        Me.TChart1.Axes.Left.Title.Font.Shadow.Visible = False
        Me.TChart1.Axes.Left.Title.Font.Unit = System.Drawing.GraphicsUnit.World
        Me.TChart1.Axes.Left.Title.Shadow.Visible = False
        Me.TChart1.Axes.Right.Automatic = True
        Me.TChart1.Axes.Right.Grid.Style = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TChart1.Axes.Right.Grid.ZPosition = 0.0R
        Me.TChart1.Axes.Right.Labels.Font.Shadow.Visible = False
        Me.TChart1.Axes.Right.Labels.Font.Unit = System.Drawing.GraphicsUnit.World
        Me.TChart1.Axes.Right.Labels.Shadow.Visible = False
        Me.TChart1.Axes.Right.Title.Font.Shadow.Visible = False
        Me.TChart1.Axes.Right.Title.Font.Unit = System.Drawing.GraphicsUnit.World
        Me.TChart1.Axes.Right.Title.Shadow.Visible = False
        Me.TChart1.Axes.Right.Visible = False
        Me.TChart1.Axes.Top.Automatic = True
        Me.TChart1.Axes.Top.Grid.Style = System.Drawing.Drawing2D.DashStyle.Dash
        Me.TChart1.Axes.Top.Grid.ZPosition = 0.0R
        Me.TChart1.Axes.Top.Labels.Font.Shadow.Visible = False
        Me.TChart1.Axes.Top.Labels.Font.Unit = System.Drawing.GraphicsUnit.World
        Me.TChart1.Axes.Top.Labels.Shadow.Visible = False
        Me.TChart1.Axes.Top.Title.Font.Shadow.Visible = False
        Me.TChart1.Axes.Top.Title.Font.Unit = System.Drawing.GraphicsUnit.World
        Me.TChart1.Axes.Top.Title.Shadow.Visible = False
        Me.TChart1.Axes.Top.Visible = False
        Me.TChart1.BackColor = System.Drawing.Color.Transparent
        Me.TChart1.Cursor = System.Windows.Forms.Cursors.Default
        Me.TChart1.Footer.Font.Shadow.Visible = False
        Me.TChart1.Footer.Font.Unit = System.Drawing.GraphicsUnit.World
        Me.TChart1.Footer.Shadow.Visible = False
        Me.TChart1.Header.Font.Shadow.Visible = False
        Me.TChart1.Header.Font.Unit = System.Drawing.GraphicsUnit.World
        Me.TChart1.Header.Lines = New String() {"TeeChart"}
        Me.TChart1.Header.Shadow.Visible = False
        Me.TChart1.Header.Visible = False
        Me.TChart1.Legend.Font.Shadow.Visible = False
        Me.TChart1.Legend.Font.Unit = System.Drawing.GraphicsUnit.World
        Me.TChart1.Legend.Title.Font.Bold = True
        Me.TChart1.Legend.Title.Font.Shadow.Visible = False
        Me.TChart1.Legend.Title.Font.Unit = System.Drawing.GraphicsUnit.World
        Me.TChart1.Legend.Title.Pen.Visible = False
        Me.TChart1.Legend.Title.Shadow.Visible = False
        Me.TChart1.Legend.Visible = False
        Me.TChart1.Location = New System.Drawing.Point(405, 42)
        Me.TChart1.Name = "TChart1"
        Me.TChart1.Panel.Brush.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TChart1.Panel.Shadow.Visible = False
        Me.TChart1.Series.Add(Me.Line1)
        Me.TChart1.Series.Add(Me.Line3)
        Me.TChart1.Series.Add(Me.Line2)
        Me.TChart1.Series.Add(Me.Line4)
        Me.TChart1.Size = New System.Drawing.Size(531, 304)
        Me.TChart1.SubFooter.Font.Shadow.Visible = False
        Me.TChart1.SubFooter.Font.Unit = System.Drawing.GraphicsUnit.World
        Me.TChart1.SubFooter.Shadow.Visible = False
        Me.TChart1.SubHeader.Font.Shadow.Visible = False
        Me.TChart1.SubHeader.Font.Unit = System.Drawing.GraphicsUnit.World
        Me.TChart1.SubHeader.Shadow.Visible = False
        Me.TChart1.TabIndex = 20
        Me.TChart1.Walls.Back.AutoHide = False
        Me.TChart1.Walls.Back.Shadow.Visible = False
        Me.TChart1.Walls.Bottom.AutoHide = False
        Me.TChart1.Walls.Bottom.Shadow.Visible = False
        Me.TChart1.Walls.Left.AutoHide = False
        Me.TChart1.Walls.Left.Shadow.Visible = False
        Me.TChart1.Walls.Right.AutoHide = False
        Me.TChart1.Walls.Right.Shadow.Visible = False
        '
        'Line1
        '
        Me.Line1.Brush.Color = System.Drawing.Color.Red
        Me.Line1.LinePen.Color = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Line1.Marks.Callout.ArrowHead = Steema.TeeChart.Styles.ArrowHeadStyles.None
        Me.Line1.Marks.Callout.ArrowHeadSize = 8
        Me.Line1.Marks.Callout.Brush.Color = System.Drawing.Color.Black
        Me.Line1.Marks.Callout.Distance = 0
        Me.Line1.Marks.Callout.Draw3D = False
        Me.Line1.Marks.Callout.Length = 10
        Me.Line1.Marks.Callout.Style = Steema.TeeChart.Styles.PointerStyles.Rectangle
        Me.Line1.Marks.Font.Shadow.Visible = False
        Me.Line1.Marks.Font.Unit = System.Drawing.GraphicsUnit.World
        Me.Line1.Pointer.Brush.Color = System.Drawing.Color.Red
        Me.Line1.Pointer.Style = Steema.TeeChart.Styles.PointerStyles.Rectangle
        Me.Line1.Title = "line1"
        Me.Line1.XValues.DataMember = "X"
        Me.Line1.XValues.Order = Steema.TeeChart.Styles.ValueListOrder.Ascending
        Me.Line1.YValues.DataMember = "Y"
        '
        'Line3
        '
        Me.Line3.Brush.Color = System.Drawing.Color.Green
        Me.Line3.LinePen.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Line3.Marks.Callout.ArrowHead = Steema.TeeChart.Styles.ArrowHeadStyles.None
        Me.Line3.Marks.Callout.ArrowHeadSize = 8
        Me.Line3.Marks.Callout.Brush.Color = System.Drawing.Color.Black
        Me.Line3.Marks.Callout.Distance = 0
        Me.Line3.Marks.Callout.Draw3D = False
        Me.Line3.Marks.Callout.Length = 10
        Me.Line3.Marks.Callout.Style = Steema.TeeChart.Styles.PointerStyles.Rectangle
        Me.Line3.Marks.Font.Shadow.Visible = False
        Me.Line3.Marks.Font.Unit = System.Drawing.GraphicsUnit.World
        Me.Line3.Pointer.Brush.Color = System.Drawing.Color.Green
        Me.Line3.Pointer.Style = Steema.TeeChart.Styles.PointerStyles.Rectangle
        Me.Line3.Title = "line2"
        Me.Line3.XValues.DataMember = "X"
        Me.Line3.XValues.Order = Steema.TeeChart.Styles.ValueListOrder.Ascending
        Me.Line3.YValues.DataMember = "Y"
        '
        'Line2
        '
        Me.Line2.Brush.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Line2.LinePen.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Line2.Marks.Callout.ArrowHead = Steema.TeeChart.Styles.ArrowHeadStyles.None
        Me.Line2.Marks.Callout.ArrowHeadSize = 8
        Me.Line2.Marks.Callout.Brush.Color = System.Drawing.Color.Black
        Me.Line2.Marks.Callout.Distance = 0
        Me.Line2.Marks.Callout.Draw3D = False
        Me.Line2.Marks.Callout.Length = 10
        Me.Line2.Marks.Callout.Style = Steema.TeeChart.Styles.PointerStyles.Rectangle
        Me.Line2.Marks.Font.Shadow.Visible = False
        Me.Line2.Marks.Font.Unit = System.Drawing.GraphicsUnit.World
        Me.Line2.Pointer.Brush.Color = System.Drawing.Color.Yellow
        Me.Line2.Pointer.Style = Steema.TeeChart.Styles.PointerStyles.Rectangle
        Me.Line2.Title = "line3"
        Me.Line2.XValues.DataMember = "X"
        Me.Line2.XValues.Order = Steema.TeeChart.Styles.ValueListOrder.Ascending
        Me.Line2.YValues.DataMember = "Y"
        '
        'Line4
        '
        Me.Line4.Brush.Color = System.Drawing.Color.Blue
        Me.Line4.LinePen.Color = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(153, Byte), Integer))
        Me.Line4.Marks.Callout.ArrowHead = Steema.TeeChart.Styles.ArrowHeadStyles.None
        Me.Line4.Marks.Callout.ArrowHeadSize = 8
        Me.Line4.Marks.Callout.Brush.Color = System.Drawing.Color.Black
        Me.Line4.Marks.Callout.Distance = 0
        Me.Line4.Marks.Callout.Draw3D = False
        Me.Line4.Marks.Callout.Length = 10
        Me.Line4.Marks.Callout.Style = Steema.TeeChart.Styles.PointerStyles.Rectangle
        Me.Line4.Marks.Font.Shadow.Visible = False
        Me.Line4.Marks.Font.Unit = System.Drawing.GraphicsUnit.World
        Me.Line4.Pointer.Brush.Color = System.Drawing.Color.Blue
        Me.Line4.Pointer.Style = Steema.TeeChart.Styles.PointerStyles.Rectangle
        Me.Line4.Title = "line4"
        Me.Line4.XValues.DataMember = "X"
        Me.Line4.XValues.Order = Steema.TeeChart.Styles.ValueListOrder.Ascending
        Me.Line4.YValues.DataMember = "Y"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslbLoadInd})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 475)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(984, 22)
        Me.StatusStrip1.TabIndex = 5
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tsslbLoadInd
        '
        Me.tsslbLoadInd.Name = "tsslbLoadInd"
        Me.tsslbLoadInd.Size = New System.Drawing.Size(106, 17)
        Me.tsslbLoadInd.Text = "Поиск устройства"
        '
        'SerialPort1
        '
        Me.SerialPort1.BaudRate = 19200
        '
        'СправкаToolStripMenuItem
        '
        Me.СправкаToolStripMenuItem.Name = "СправкаToolStripMenuItem"
        Me.СправкаToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.СправкаToolStripMenuItem.Text = "О программе"
        '
        'tsmiSaveKonfToFile
        '
        Me.tsmiSaveKonfToFile.Name = "tsmiSaveKonfToFile"
        Me.tsmiSaveKonfToFile.Size = New System.Drawing.Size(310, 22)
        Me.tsmiSaveKonfToFile.Text = "Сохранить конфигурацию в файл"
        '
        'ВерсияToolStripMenuItem
        '
        Me.ВерсияToolStripMenuItem.Name = "ВерсияToolStripMenuItem"
        Me.ВерсияToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.ВерсияToolStripMenuItem.Text = "Просмотр справки"
        '
        'ФайлToolStripMenuItem
        '
        Me.ФайлToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSaveKonfToFile, Me.tsmiLoadKonfFromFile, Me.tsmiSaveTarrToFile, Me.tsmiLoadTarrFromFile})
        Me.ФайлToolStripMenuItem.Name = "ФайлToolStripMenuItem"
        Me.ФайлToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.ФайлToolStripMenuItem.Text = "Файл"
        '
        'tsmiLoadKonfFromFile
        '
        Me.tsmiLoadKonfFromFile.Name = "tsmiLoadKonfFromFile"
        Me.tsmiLoadKonfFromFile.Size = New System.Drawing.Size(310, 22)
        Me.tsmiLoadKonfFromFile.Text = "Прочитать конфигурацию из файла"
        '
        'tsmiSaveTarrToFile
        '
        Me.tsmiSaveTarrToFile.Name = "tsmiSaveTarrToFile"
        Me.tsmiSaveTarrToFile.Size = New System.Drawing.Size(310, 22)
        Me.tsmiSaveTarrToFile.Text = "Сохранить калибровку/тарировку в файл"
        '
        'tsmiLoadTarrFromFile
        '
        Me.tsmiLoadTarrFromFile.Name = "tsmiLoadTarrFromFile"
        Me.tsmiLoadTarrFromFile.Size = New System.Drawing.Size(310, 22)
        Me.tsmiLoadTarrFromFile.Text = "Прочитать калибровку/тарировку из файл"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ФайлToolStripMenuItem, Me.НастройкиToolStripMenuItem, Me.ОПрограммеToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(984, 24)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'НастройкиToolStripMenuItem
        '
        Me.НастройкиToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmComPort, Me.tsmKalibrovka, Me.tsmRus, Me.tsmEng})
        Me.НастройкиToolStripMenuItem.Name = "НастройкиToolStripMenuItem"
        Me.НастройкиToolStripMenuItem.Size = New System.Drawing.Size(79, 20)
        Me.НастройкиToolStripMenuItem.Text = "Настройки"
        '
        'tsmComPort
        '
        Me.tsmComPort.Name = "tsmComPort"
        Me.tsmComPort.Size = New System.Drawing.Size(181, 22)
        Me.tsmComPort.Text = "Настройка порта"
        '
        'tsmKalibrovka
        '
        Me.tsmKalibrovka.Enabled = False
        Me.tsmKalibrovka.Name = "tsmKalibrovka"
        Me.tsmKalibrovka.Size = New System.Drawing.Size(181, 22)
        Me.tsmKalibrovka.Text = "Режим калибровки"
        '
        'tsmRus
        '
        Me.tsmRus.Name = "tsmRus"
        Me.tsmRus.Size = New System.Drawing.Size(181, 22)
        Me.tsmRus.Text = "Русский"
        '
        'tsmEng
        '
        Me.tsmEng.Name = "tsmEng"
        Me.tsmEng.Size = New System.Drawing.Size(181, 22)
        Me.tsmEng.Text = "English"
        '
        'ОПрограммеToolStripMenuItem
        '
        Me.ОПрограммеToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ВерсияToolStripMenuItem, Me.СправкаToolStripMenuItem})
        Me.ОПрограммеToolStripMenuItem.Name = "ОПрограммеToolStripMenuItem"
        Me.ОПрограммеToolStripMenuItem.Size = New System.Drawing.Size(65, 20)
        Me.ОПрограммеToolStripMenuItem.Text = "Справка"
        '
        'Timer2
        '
        Me.Timer2.Interval = 10
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'BriraVel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 497)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "BriraVel"
        Me.Text = "TELVETIA Configurator"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.gbAnalogInputs.ResumeLayout(False)
        Me.gbAnalogInputs.PerformLayout()
        Me.gbExt.ResumeLayout(False)
        Me.gbAnalog4.ResumeLayout(False)
        Me.gbAnalog4.PerformLayout()
        Me.gbAnalog3.ResumeLayout(False)
        Me.gbAnalog3.PerformLayout()
        Me.gbAnalog2.ResumeLayout(False)
        Me.gbAnalog2.PerformLayout()
        Me.gbAnalog1.ResumeLayout(False)
        Me.gbAnalog1.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.gbReplTable.ResumeLayout(False)
        Me.gbInput4.ResumeLayout(False)
        Me.gbInput4.PerformLayout()
        Me.gbInput3.ResumeLayout(False)
        Me.gbInput3.PerformLayout()
        Me.gbInput2.ResumeLayout(False)
        Me.gbInput2.PerformLayout()
        Me.gbInput1.ResumeLayout(False)
        Me.gbInput1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents tbSerNom As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cbPorogFiltr As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cbPodUpit As System.Windows.Forms.CheckBox
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents btnDeleteAllZap As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents btnKalibrTarir As System.Windows.Forms.Button
    Friend WithEvents btnDeleteZap As System.Windows.Forms.Button
    Friend WithEvents btnAddZapis As System.Windows.Forms.Button
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents tsslbLoadInd As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents SerialPort1 As System.IO.Ports.SerialPort
    Friend WithEvents СправкаToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSaveKonfToFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ВерсияToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ФайлToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiLoadKonfFromFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents НастройкиToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmComPort As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ОПрограммеToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnDownZapis As System.Windows.Forms.Button
    Friend WithEvents btnAppZapis As System.Windows.Forms.Button
    Friend WithEvents rtbTemp As System.Windows.Forms.RichTextBox
    Friend WithEvents TChart1 As Steema.TeeChart.TChart
    Friend WithEvents Line1 As Steema.TeeChart.Styles.Line
    Friend WithEvents lbVer1 As System.Windows.Forms.Label
    Friend WithEvents lbSerNomer As System.Windows.Forms.Label
    Friend WithEvents lbTipPrib As System.Windows.Forms.Label
    Friend WithEvents lbDateKalibr As System.Windows.Forms.Label
    Friend WithEvents lbVer4 As System.Windows.Forms.Label
    Friend WithEvents lbVer3 As System.Windows.Forms.Label
    Friend WithEvents lbVer2 As System.Windows.Forms.Label
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents lbUPit As System.Windows.Forms.Label
    Friend WithEvents btnClearLine As System.Windows.Forms.Button
    Friend WithEvents btnReload As System.Windows.Forms.Button
    Friend WithEvents tbInfo As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents cbAdrrDUT As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cbSpeedOmni As System.Windows.Forms.ComboBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cbTerminator As System.Windows.Forms.CheckBox
    Friend WithEvents btnKonfig As System.Windows.Forms.Button
    Friend WithEvents rbRS485 As System.Windows.Forms.RadioButton
    Friend WithEvents btnProdactionKonfig As System.Windows.Forms.Button
    Friend WithEvents tsmRus As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmEng As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cbResetKonfig As System.Windows.Forms.CheckBox
    Friend WithEvents cbIgnorDUT As System.Windows.Forms.CheckBox
    Friend WithEvents tsmiSaveTarrToFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiLoadTarrFromFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents rbKLineMost As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cbPodtyashka As System.Windows.Forms.CheckBox
    Friend WithEvents cbTipPriboraDUT As System.Windows.Forms.ComboBox
    Friend WithEvents btnReloadDat As System.Windows.Forms.Button
    Friend WithEvents tsmKalibrovka As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cbDetector As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cbLowPorog As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents cbUpPorog As System.Windows.Forms.ComboBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents gbExt As System.Windows.Forms.GroupBox
    Friend WithEvents gbAnalog4 As System.Windows.Forms.GroupBox
    Friend WithEvents cbAdr43 As System.Windows.Forms.ComboBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents cbAdr42 As System.Windows.Forms.ComboBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents cbAdr41 As System.Windows.Forms.ComboBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents gbAnalog3 As System.Windows.Forms.GroupBox
    Friend WithEvents cbAdr33 As System.Windows.Forms.ComboBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents cbAdr32 As System.Windows.Forms.ComboBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents cbAdr31 As System.Windows.Forms.ComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents gbAnalog2 As System.Windows.Forms.GroupBox
    Friend WithEvents cbAdr23 As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents cbAdr22 As System.Windows.Forms.ComboBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cbAdr21 As System.Windows.Forms.ComboBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents gbAnalog1 As System.Windows.Forms.GroupBox
    Friend WithEvents cbAdr13 As System.Windows.Forms.ComboBox
    Friend WithEvents cbAdr12 As System.Windows.Forms.ComboBox
    Friend WithEvents cbAdr11 As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents chbExt As System.Windows.Forms.CheckBox
    Friend WithEvents gbAnalogInputs As System.Windows.Forms.GroupBox
    Friend WithEvents chbVoltage As System.Windows.Forms.CheckBox
    Friend WithEvents gbReplTable As System.Windows.Forms.GroupBox
    Friend WithEvents gbInput4 As System.Windows.Forms.GroupBox
    Friend WithEvents gbInput3 As System.Windows.Forms.GroupBox
    Friend WithEvents gbInput2 As System.Windows.Forms.GroupBox
    Friend WithEvents gbInput1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton10 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton11 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton12 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton9 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton8 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Line3 As Steema.TeeChart.Styles.Line
    Friend WithEvents Line2 As Steema.TeeChart.Styles.Line
    Friend WithEvents Line4 As Steema.TeeChart.Styles.Line
    Friend WithEvents btnExcelLog As System.Windows.Forms.Button
End Class
