Partial Class TorroRa
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TorroRa))
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.lbDateKalibr = New System.Windows.Forms.Label()
        Me.lbVer4 = New System.Windows.Forms.Label()
        Me.lbVer3 = New System.Windows.Forms.Label()
        Me.lbVer2 = New System.Windows.Forms.Label()
        Me.lbVer1 = New System.Windows.Forms.Label()
        Me.lbSerNomer = New System.Windows.Forms.Label()
        Me.lbTipPrib = New System.Windows.Forms.Label()
        Me.btnReRead = New System.Windows.Forms.TabPage()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.cbSpeedRS485 = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.rbRS485OnOut = New System.Windows.Forms.RadioButton()
        Me.rbRS232OnOut = New System.Windows.Forms.RadioButton()
        Me.rbKLineOnOut = New System.Windows.Forms.RadioButton()
        Me.btnReReadAll = New System.Windows.Forms.Button()
        Me.btnKonfig = New System.Windows.Forms.Button()
        Me.lbTipPribora = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tbSerNom = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.cbKoeffDifNom = New System.Windows.Forms.ComboBox()
        Me.cbKoeffDifPeregr = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbKoeffDifXX = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cbDifPeregryz = New System.Windows.Forms.ComboBox()
        Me.cbDifXX = New System.Windows.Forms.ComboBox()
        Me.cbDifNakr = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cbNormImp = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.rbCalibratorDUT = New System.Windows.Forms.RadioButton()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.rbRS232On = New System.Windows.Forms.RadioButton()
        Me.rbRS485On = New System.Windows.Forms.RadioButton()
        Me.rbKLineOn = New System.Windows.Forms.RadioButton()
        Me.rbKline1Rasxod = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.cbIndPeregruza = New System.Windows.Forms.ComboBox()
        Me.rbDatP = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.rbDatG = New System.Windows.Forms.RadioButton()
        Me.rbDatNot = New System.Windows.Forms.RadioButton()
        Me.cbUkorrIn = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rbPulsInput = New System.Windows.Forms.RadioButton()
        Me.rbFin = New System.Windows.Forms.RadioButton()
        Me.rbKline = New System.Windows.Forms.RadioButton()
        Me.cbPodUpit = New System.Windows.Forms.CheckBox()
        Me.rbUin = New System.Windows.Forms.RadioButton()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.btnDownZapis = New System.Windows.Forms.Button()
        Me.btnAppZapis = New System.Windows.Forms.Button()
        Me.btnDeleteAllZap = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.btnKalibrTarir = New System.Windows.Forms.Button()
        Me.btnDeleteZap = New System.Windows.Forms.Button()
        Me.btnAddZapis = New System.Windows.Forms.Button()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.cbPasivSummator = New System.Windows.Forms.CheckBox()
        Me.rbSummModbusProt = New System.Windows.Forms.RadioButton()
        Me.rbSummOmnicomProt = New System.Windows.Forms.RadioButton()
        Me.rbSummKLineProt = New System.Windows.Forms.RadioButton()
        Me.cbAddrSummIgnor = New System.Windows.Forms.CheckBox()
        Me.btnKonfig1 = New System.Windows.Forms.Button()
        Me.DataGridView3 = New System.Windows.Forms.DataGridView()
        Me.cbAddrSumm = New System.Windows.Forms.ComboBox()
        Me.lbAddrSumm = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.btnEreserCounters = New System.Windows.Forms.Button()
        Me.GroupBox22 = New System.Windows.Forms.GroupBox()
        Me.lbWorkObem = New System.Windows.Forms.Label()
        Me.lbWorkTime = New System.Windows.Forms.Label()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.lbPodNakrTime = New System.Windows.Forms.Label()
        Me.lbPodPeregrTime = New System.Windows.Forms.Label()
        Me.lbPodNomTime = New System.Windows.Forms.Label()
        Me.lbPodXXTime = New System.Windows.Forms.Label()
        Me.lbPodSummTime = New System.Windows.Forms.Label()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.lbPodNakr = New System.Windows.Forms.Label()
        Me.lbPodPeregr = New System.Windows.Forms.Label()
        Me.lbPodNom = New System.Windows.Forms.Label()
        Me.lbPodXX = New System.Windows.Forms.Label()
        Me.lbPodSumm = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.cbResetKonfig = New System.Windows.Forms.CheckBox()
        Me.btnProdactionKonfig = New System.Windows.Forms.Button()
        Me.rtbTemp = New System.Windows.Forms.RichTextBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.btnUpdate = New System.Windows.Forms.Button()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.tsslbLoadInd = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ФайлToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSaveKonfToFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiLoadKonfFromFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiSaveTarrToFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiLoadTarrFromFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.НастройкиToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmComPort = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmKalibrovka = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmRus = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmEng = New System.Windows.Forms.ToolStripMenuItem()
        Me.ОПрограммеToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ВерсияToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.СправкаToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.SerialPort1 = New System.IO.Ports.SerialPort(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.btnReRead.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.btnReRead)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Location = New System.Drawing.Point(1, 27)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(832, 442)
        Me.TabControl1.TabIndex = 7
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
        Me.TabPage2.Size = New System.Drawing.Size(824, 418)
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
        'btnReRead
        '
        Me.btnReRead.Controls.Add(Me.GroupBox7)
        Me.btnReRead.Controls.Add(Me.btnReReadAll)
        Me.btnReRead.Controls.Add(Me.btnKonfig)
        Me.btnReRead.Controls.Add(Me.lbTipPribora)
        Me.btnReRead.Controls.Add(Me.Label10)
        Me.btnReRead.Controls.Add(Me.tbSerNom)
        Me.btnReRead.Controls.Add(Me.GroupBox4)
        Me.btnReRead.Controls.Add(Me.GroupBox2)
        Me.btnReRead.Location = New System.Drawing.Point(4, 22)
        Me.btnReRead.Name = "btnReRead"
        Me.btnReRead.Padding = New System.Windows.Forms.Padding(3)
        Me.btnReRead.Size = New System.Drawing.Size(824, 418)
        Me.btnReRead.TabIndex = 2
        Me.btnReRead.Text = "Конфигурация"
        Me.btnReRead.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.cbSpeedRS485)
        Me.GroupBox7.Controls.Add(Me.Label5)
        Me.GroupBox7.Controls.Add(Me.rbRS485OnOut)
        Me.GroupBox7.Controls.Add(Me.rbRS232OnOut)
        Me.GroupBox7.Controls.Add(Me.rbKLineOnOut)
        Me.GroupBox7.Location = New System.Drawing.Point(263, 6)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(216, 68)
        Me.GroupBox7.TabIndex = 30
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Выход"
        '
        'cbSpeedRS485
        '
        Me.cbSpeedRS485.FormattingEnabled = True
        Me.cbSpeedRS485.Location = New System.Drawing.Point(147, 39)
        Me.cbSpeedRS485.Name = "cbSpeedRS485"
        Me.cbSpeedRS485.Size = New System.Drawing.Size(61, 21)
        Me.cbSpeedRS485.TabIndex = 4
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 42)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(108, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Скорость передачи:"
        '
        'rbRS485OnOut
        '
        Me.rbRS485OnOut.AutoSize = True
        Me.rbRS485OnOut.Checked = True
        Me.rbRS485OnOut.Location = New System.Drawing.Point(149, 18)
        Me.rbRS485OnOut.Name = "rbRS485OnOut"
        Me.rbRS485OnOut.Size = New System.Drawing.Size(58, 17)
        Me.rbRS485OnOut.TabIndex = 2
        Me.rbRS485OnOut.TabStop = True
        Me.rbRS485OnOut.Text = "RS485"
        Me.rbRS485OnOut.UseVisualStyleBackColor = True
        '
        'rbRS232OnOut
        '
        Me.rbRS232OnOut.AutoSize = True
        Me.rbRS232OnOut.Location = New System.Drawing.Point(77, 18)
        Me.rbRS232OnOut.Name = "rbRS232OnOut"
        Me.rbRS232OnOut.Size = New System.Drawing.Size(58, 17)
        Me.rbRS232OnOut.TabIndex = 1
        Me.rbRS232OnOut.Text = "RS232"
        Me.rbRS232OnOut.UseVisualStyleBackColor = True
        '
        'rbKLineOnOut
        '
        Me.rbKLineOnOut.AutoSize = True
        Me.rbKLineOnOut.Location = New System.Drawing.Point(6, 18)
        Me.rbKLineOnOut.Name = "rbKLineOnOut"
        Me.rbKLineOnOut.Size = New System.Drawing.Size(55, 17)
        Me.rbKLineOnOut.TabIndex = 0
        Me.rbKLineOnOut.Text = "K-Line"
        Me.rbKLineOnOut.UseVisualStyleBackColor = True
        '
        'btnReReadAll
        '
        Me.btnReReadAll.Location = New System.Drawing.Point(497, 130)
        Me.btnReReadAll.Name = "btnReReadAll"
        Me.btnReReadAll.Size = New System.Drawing.Size(122, 44)
        Me.btnReReadAll.TabIndex = 29
        Me.btnReReadAll.Text = "Перечитать датчик"
        Me.btnReReadAll.UseVisualStyleBackColor = True
        '
        'btnKonfig
        '
        Me.btnKonfig.Location = New System.Drawing.Point(263, 372)
        Me.btnKonfig.Name = "btnKonfig"
        Me.btnKonfig.Size = New System.Drawing.Size(216, 40)
        Me.btnKonfig.TabIndex = 28
        Me.btnKonfig.Text = "Сохранить данные конфигурации"
        Me.btnKonfig.UseVisualStyleBackColor = True
        '
        'lbTipPribora
        '
        Me.lbTipPribora.AutoSize = True
        Me.lbTipPribora.Location = New System.Drawing.Point(494, 48)
        Me.lbTipPribora.Name = "lbTipPribora"
        Me.lbTipPribora.Size = New System.Drawing.Size(13, 13)
        Me.lbTipPribora.TabIndex = 26
        Me.lbTipPribora.Text = "0"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(625, 48)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(193, 13)
        Me.Label10.TabIndex = 17
        Me.Label10.Text = "Серийный номер (6 последних цифр)"
        '
        'tbSerNom
        '
        Me.tbSerNom.Location = New System.Drawing.Point(519, 45)
        Me.tbSerNom.Name = "tbSerNom"
        Me.tbSerNom.Size = New System.Drawing.Size(100, 20)
        Me.tbSerNom.TabIndex = 16
        Me.tbSerNom.Text = "0"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.GroupBox6)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.GroupBox1)
        Me.GroupBox4.Controls.Add(Me.cbNormImp)
        Me.GroupBox4.Location = New System.Drawing.Point(263, 80)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(216, 286)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Настройка импульсного входа"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.cbKoeffDifNom)
        Me.GroupBox6.Controls.Add(Me.cbKoeffDifPeregr)
        Me.GroupBox6.Controls.Add(Me.Label9)
        Me.GroupBox6.Controls.Add(Me.Label11)
        Me.GroupBox6.Controls.Add(Me.Label2)
        Me.GroupBox6.Controls.Add(Me.cbKoeffDifXX)
        Me.GroupBox6.Location = New System.Drawing.Point(9, 176)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(163, 101)
        Me.GroupBox6.TabIndex = 52
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Коэфф. корректировки"
        '
        'cbKoeffDifNom
        '
        Me.cbKoeffDifNom.FormattingEnabled = True
        Me.cbKoeffDifNom.Location = New System.Drawing.Point(88, 46)
        Me.cbKoeffDifNom.Name = "cbKoeffDifNom"
        Me.cbKoeffDifNom.Size = New System.Drawing.Size(67, 21)
        Me.cbKoeffDifNom.TabIndex = 57
        '
        'cbKoeffDifPeregr
        '
        Me.cbKoeffDifPeregr.FormattingEnabled = True
        Me.cbKoeffDifPeregr.Location = New System.Drawing.Point(88, 73)
        Me.cbKoeffDifPeregr.Name = "cbKoeffDifPeregr"
        Me.cbKoeffDifPeregr.Size = New System.Drawing.Size(67, 21)
        Me.cbKoeffDifPeregr.TabIndex = 55
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(7, 22)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(75, 13)
        Me.Label9.TabIndex = 2
        Me.Label9.Text = "Холостой ход"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(7, 49)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(79, 13)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "Номинальный"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 76)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Перегрузка"
        '
        'cbKoeffDifXX
        '
        Me.cbKoeffDifXX.FormattingEnabled = True
        Me.cbKoeffDifXX.Location = New System.Drawing.Point(88, 19)
        Me.cbKoeffDifXX.Name = "cbKoeffDifXX"
        Me.cbKoeffDifXX.Size = New System.Drawing.Size(67, 21)
        Me.cbKoeffDifXX.TabIndex = 53
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 20)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(202, 13)
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "Объем нормированного импульса, мл"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.cbDifPeregryz)
        Me.GroupBox1.Controls.Add(Me.cbDifXX)
        Me.GroupBox1.Controls.Add(Me.cbDifNakr)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 69)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(163, 101)
        Me.GroupBox1.TabIndex = 50
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Пороги режимов, л/ч"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Холостой ход"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(7, 75)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(55, 13)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = "Накрутка"
        '
        'cbDifPeregryz
        '
        Me.cbDifPeregryz.FormattingEnabled = True
        Me.cbDifPeregryz.Location = New System.Drawing.Point(88, 45)
        Me.cbDifPeregryz.Name = "cbDifPeregryz"
        Me.cbDifPeregryz.Size = New System.Drawing.Size(67, 21)
        Me.cbDifPeregryz.TabIndex = 19
        '
        'cbDifXX
        '
        Me.cbDifXX.FormattingEnabled = True
        Me.cbDifXX.Location = New System.Drawing.Point(88, 18)
        Me.cbDifXX.Name = "cbDifXX"
        Me.cbDifXX.Size = New System.Drawing.Size(67, 21)
        Me.cbDifXX.TabIndex = 15
        '
        'cbDifNakr
        '
        Me.cbDifNakr.FormattingEnabled = True
        Me.cbDifNakr.Location = New System.Drawing.Point(88, 72)
        Me.cbDifNakr.Name = "cbDifNakr"
        Me.cbDifNakr.Size = New System.Drawing.Size(67, 21)
        Me.cbDifNakr.TabIndex = 17
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(7, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(67, 13)
        Me.Label8.TabIndex = 6
        Me.Label8.Text = "Перегрузка"
        '
        'cbNormImp
        '
        Me.cbNormImp.FormattingEnabled = True
        Me.cbNormImp.Location = New System.Drawing.Point(9, 42)
        Me.cbNormImp.Name = "cbNormImp"
        Me.cbNormImp.Size = New System.Drawing.Size(86, 21)
        Me.cbNormImp.TabIndex = 23
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rbCalibratorDUT)
        Me.GroupBox2.Controls.Add(Me.GroupBox5)
        Me.GroupBox2.Controls.Add(Me.rbKline1Rasxod)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Controls.Add(Me.cbUkorrIn)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.rbPulsInput)
        Me.GroupBox2.Controls.Add(Me.rbFin)
        Me.GroupBox2.Controls.Add(Me.rbKline)
        Me.GroupBox2.Controls.Add(Me.cbPodUpit)
        Me.GroupBox2.Controls.Add(Me.rbUin)
        Me.GroupBox2.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(240, 406)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Вход"
        '
        'rbCalibratorDUT
        '
        Me.rbCalibratorDUT.AutoSize = True
        Me.rbCalibratorDUT.Location = New System.Drawing.Point(6, 111)
        Me.rbCalibratorDUT.Name = "rbCalibratorDUT"
        Me.rbCalibratorDUT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.rbCalibratorDUT.Size = New System.Drawing.Size(112, 17)
        Me.rbCalibratorDUT.TabIndex = 32
        Me.rbCalibratorDUT.TabStop = True
        Me.rbCalibratorDUT.Text = "Калибратор ДУТ"
        Me.rbCalibratorDUT.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.rbRS232On)
        Me.GroupBox5.Controls.Add(Me.rbRS485On)
        Me.GroupBox5.Controls.Add(Me.rbKLineOn)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 138)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(228, 44)
        Me.GroupBox5.TabIndex = 31
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Интерфейс"
        '
        'rbRS232On
        '
        Me.rbRS232On.AutoSize = True
        Me.rbRS232On.Location = New System.Drawing.Point(82, 21)
        Me.rbRS232On.Name = "rbRS232On"
        Me.rbRS232On.Size = New System.Drawing.Size(58, 17)
        Me.rbRS232On.TabIndex = 1
        Me.rbRS232On.Text = "RS232"
        Me.rbRS232On.UseVisualStyleBackColor = True
        '
        'rbRS485On
        '
        Me.rbRS485On.AutoSize = True
        Me.rbRS485On.Location = New System.Drawing.Point(162, 21)
        Me.rbRS485On.Name = "rbRS485On"
        Me.rbRS485On.Size = New System.Drawing.Size(58, 17)
        Me.rbRS485On.TabIndex = 2
        Me.rbRS485On.Text = "RS485"
        Me.rbRS485On.UseVisualStyleBackColor = True
        '
        'rbKLineOn
        '
        Me.rbKLineOn.AutoSize = True
        Me.rbKLineOn.Checked = True
        Me.rbKLineOn.Location = New System.Drawing.Point(6, 21)
        Me.rbKLineOn.Name = "rbKLineOn"
        Me.rbKLineOn.Size = New System.Drawing.Size(55, 17)
        Me.rbKLineOn.TabIndex = 0
        Me.rbKLineOn.TabStop = True
        Me.rbKLineOn.Text = "K-Line"
        Me.rbKLineOn.UseVisualStyleBackColor = True
        '
        'rbKline1Rasxod
        '
        Me.rbKline1Rasxod.AutoSize = True
        Me.rbKline1Rasxod.Location = New System.Drawing.Point(6, 88)
        Me.rbKline1Rasxod.Name = "rbKline1Rasxod"
        Me.rbKline1Rasxod.Size = New System.Drawing.Size(149, 17)
        Me.rbKline1Rasxod.TabIndex = 31
        Me.rbKline1Rasxod.Text = "Cумматор 1 расходомер"
        Me.rbKline1Rasxod.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cbIndPeregruza)
        Me.GroupBox3.Controls.Add(Me.rbDatP)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.rbDatG)
        Me.GroupBox3.Controls.Add(Me.rbDatNot)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 237)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(228, 163)
        Me.GroupBox3.TabIndex = 30
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Датчики нагрузки на ось"
        '
        'cbIndPeregruza
        '
        Me.cbIndPeregruza.FormattingEnabled = True
        Me.cbIndPeregruza.Location = New System.Drawing.Point(10, 116)
        Me.cbIndPeregruza.Name = "cbIndPeregruza"
        Me.cbIndPeregruza.Size = New System.Drawing.Size(66, 21)
        Me.cbIndPeregruza.TabIndex = 31
        Me.cbIndPeregruza.Text = "0.0"
        '
        'rbDatP
        '
        Me.rbDatP.AutoSize = True
        Me.rbDatP.Location = New System.Drawing.Point(6, 44)
        Me.rbDatP.Name = "rbDatP"
        Me.rbDatP.Size = New System.Drawing.Size(162, 17)
        Me.rbDatP.TabIndex = 32
        Me.rbDatP.Text = "Датчик давления (ДДЭ-08)"
        Me.rbDatP.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 91)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(213, 13)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "Максимальная допустимая нагрузка, кг"
        '
        'rbDatG
        '
        Me.rbDatG.AutoSize = True
        Me.rbDatG.Location = New System.Drawing.Point(6, 67)
        Me.rbDatG.Name = "rbDatG"
        Me.rbDatG.Size = New System.Drawing.Size(177, 17)
        Me.rbDatG.TabIndex = 31
        Me.rbDatG.Text = "Датчик перемещения (ДП-01)"
        Me.rbDatG.UseVisualStyleBackColor = True
        '
        'rbDatNot
        '
        Me.rbDatNot.AutoSize = True
        Me.rbDatNot.Checked = True
        Me.rbDatNot.Location = New System.Drawing.Point(6, 21)
        Me.rbDatNot.Name = "rbDatNot"
        Me.rbDatNot.Size = New System.Drawing.Size(113, 17)
        Me.rbDatNot.TabIndex = 30
        Me.rbDatNot.TabStop = True
        Me.rbDatNot.Text = "Не использовать"
        Me.rbDatNot.UseVisualStyleBackColor = True
        '
        'cbUkorrIn
        '
        Me.cbUkorrIn.FormattingEnabled = True
        Me.cbUkorrIn.Location = New System.Drawing.Point(185, 210)
        Me.cbUkorrIn.Name = "cbUkorrIn"
        Me.cbUkorrIn.Size = New System.Drawing.Size(49, 21)
        Me.cbUkorrIn.TabIndex = 6
        Me.cbUkorrIn.Text = "0.0"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 213)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(173, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Смещение аналогового входа, В"
        '
        'rbPulsInput
        '
        Me.rbPulsInput.AutoSize = True
        Me.rbPulsInput.Checked = True
        Me.rbPulsInput.Location = New System.Drawing.Point(6, 42)
        Me.rbPulsInput.Name = "rbPulsInput"
        Me.rbPulsInput.Size = New System.Drawing.Size(116, 17)
        Me.rbPulsInput.TabIndex = 4
        Me.rbPulsInput.TabStop = True
        Me.rbPulsInput.Text = "Импульсный вход"
        Me.rbPulsInput.UseVisualStyleBackColor = True
        '
        'rbFin
        '
        Me.rbFin.AutoSize = True
        Me.rbFin.Location = New System.Drawing.Point(6, 188)
        Me.rbFin.Name = "rbFin"
        Me.rbFin.Size = New System.Drawing.Size(107, 17)
        Me.rbFin.TabIndex = 2
        Me.rbFin.Text = "Частотный вход"
        Me.rbFin.UseVisualStyleBackColor = True
        '
        'rbKline
        '
        Me.rbKline.AutoSize = True
        Me.rbKline.Location = New System.Drawing.Point(6, 65)
        Me.rbKline.Name = "rbKline"
        Me.rbKline.Size = New System.Drawing.Size(76, 17)
        Me.rbKline.TabIndex = 1
        Me.rbKline.Text = "Cумматор"
        Me.rbKline.UseVisualStyleBackColor = True
        '
        'cbPodUpit
        '
        Me.cbPodUpit.AutoSize = True
        Me.cbPodUpit.Location = New System.Drawing.Point(6, 19)
        Me.cbPodUpit.Name = "cbPodUpit"
        Me.cbPodUpit.Size = New System.Drawing.Size(193, 17)
        Me.cbPodUpit.TabIndex = 0
        Me.cbPodUpit.Text = "Подтягивание выхода к питанию"
        Me.cbPodUpit.UseVisualStyleBackColor = True
        '
        'rbUin
        '
        Me.rbUin.AutoSize = True
        Me.rbUin.Location = New System.Drawing.Point(121, 188)
        Me.rbUin.Name = "rbUin"
        Me.rbUin.Size = New System.Drawing.Size(113, 17)
        Me.rbUin.TabIndex = 3
        Me.rbUin.Text = "Аналоговый вход"
        Me.rbUin.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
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
        Me.TabPage3.Size = New System.Drawing.Size(824, 418)
        Me.TabPage3.TabIndex = 3
        Me.TabPage3.Text = "Тарировка"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'btnDownZapis
        '
        Me.btnDownZapis.Location = New System.Drawing.Point(7, 205)
        Me.btnDownZapis.Name = "btnDownZapis"
        Me.btnDownZapis.Size = New System.Drawing.Size(140, 40)
        Me.btnDownZapis.TabIndex = 10
        Me.btnDownZapis.Text = "Текущую запись на позицию вниз"
        Me.btnDownZapis.UseVisualStyleBackColor = True
        '
        'btnAppZapis
        '
        Me.btnAppZapis.Location = New System.Drawing.Point(7, 159)
        Me.btnAppZapis.Name = "btnAppZapis"
        Me.btnAppZapis.Size = New System.Drawing.Size(140, 40)
        Me.btnAppZapis.TabIndex = 9
        Me.btnAppZapis.Text = "Текущую запись на позицию вверх"
        Me.btnAppZapis.UseVisualStyleBackColor = True
        '
        'btnDeleteAllZap
        '
        Me.btnDeleteAllZap.Location = New System.Drawing.Point(7, 98)
        Me.btnDeleteAllZap.Name = "btnDeleteAllZap"
        Me.btnDeleteAllZap.Size = New System.Drawing.Size(140, 40)
        Me.btnDeleteAllZap.TabIndex = 8
        Me.btnDeleteAllZap.Text = "Удалить все записи"
        Me.btnDeleteAllZap.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Location = New System.Drawing.Point(152, 6)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(350, 403)
        Me.DataGridView1.TabIndex = 7
        '
        'btnKalibrTarir
        '
        Me.btnKalibrTarir.Location = New System.Drawing.Point(7, 369)
        Me.btnKalibrTarir.Name = "btnKalibrTarir"
        Me.btnKalibrTarir.Size = New System.Drawing.Size(140, 40)
        Me.btnKalibrTarir.TabIndex = 6
        Me.btnKalibrTarir.Text = "Сохранить данные тарировки"
        Me.btnKalibrTarir.UseVisualStyleBackColor = True
        '
        'btnDeleteZap
        '
        Me.btnDeleteZap.Location = New System.Drawing.Point(7, 52)
        Me.btnDeleteZap.Name = "btnDeleteZap"
        Me.btnDeleteZap.Size = New System.Drawing.Size(140, 40)
        Me.btnDeleteZap.TabIndex = 5
        Me.btnDeleteZap.Text = "Удалить текущую запись"
        Me.btnDeleteZap.UseVisualStyleBackColor = True
        '
        'btnAddZapis
        '
        Me.btnAddZapis.Location = New System.Drawing.Point(7, 6)
        Me.btnAddZapis.Name = "btnAddZapis"
        Me.btnAddZapis.Size = New System.Drawing.Size(140, 40)
        Me.btnAddZapis.TabIndex = 4
        Me.btnAddZapis.Text = "Добавить запись"
        Me.btnAddZapis.UseVisualStyleBackColor = True
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.cbPasivSummator)
        Me.TabPage6.Controls.Add(Me.rbSummModbusProt)
        Me.TabPage6.Controls.Add(Me.rbSummOmnicomProt)
        Me.TabPage6.Controls.Add(Me.rbSummKLineProt)
        Me.TabPage6.Controls.Add(Me.cbAddrSummIgnor)
        Me.TabPage6.Controls.Add(Me.btnKonfig1)
        Me.TabPage6.Controls.Add(Me.DataGridView3)
        Me.TabPage6.Controls.Add(Me.cbAddrSumm)
        Me.TabPage6.Controls.Add(Me.lbAddrSumm)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(824, 418)
        Me.TabPage6.TabIndex = 6
        Me.TabPage6.Text = "Сумматор"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'cbPasivSummator
        '
        Me.cbPasivSummator.AutoSize = True
        Me.cbPasivSummator.Location = New System.Drawing.Point(353, 16)
        Me.cbPasivSummator.Name = "cbPasivSummator"
        Me.cbPasivSummator.Size = New System.Drawing.Size(137, 17)
        Me.cbPasivSummator.TabIndex = 34
        Me.cbPasivSummator.Text = "Пассивный сумматор"
        Me.cbPasivSummator.UseVisualStyleBackColor = True
        '
        'rbSummModbusProt
        '
        Me.rbSummModbusProt.AutoSize = True
        Me.rbSummModbusProt.Location = New System.Drawing.Point(10, 87)
        Me.rbSummModbusProt.Name = "rbSummModbusProt"
        Me.rbSummModbusProt.Size = New System.Drawing.Size(185, 17)
        Me.rbSummModbusProt.TabIndex = 33
        Me.rbSummModbusProt.Text = "Modbus (ДУТы и расходомеры)"
        Me.rbSummModbusProt.UseVisualStyleBackColor = True
        '
        'rbSummOmnicomProt
        '
        Me.rbSummOmnicomProt.AutoSize = True
        Me.rbSummOmnicomProt.Location = New System.Drawing.Point(10, 64)
        Me.rbSummOmnicomProt.Name = "rbSummOmnicomProt"
        Me.rbSummOmnicomProt.Size = New System.Drawing.Size(156, 17)
        Me.rbSummOmnicomProt.TabIndex = 32
        Me.rbSummOmnicomProt.Text = "Omnicomm (только ДУТы)"
        Me.rbSummOmnicomProt.UseVisualStyleBackColor = True
        '
        'rbSummKLineProt
        '
        Me.rbSummKLineProt.AutoSize = True
        Me.rbSummKLineProt.Location = New System.Drawing.Point(10, 41)
        Me.rbSummKLineProt.Name = "rbSummKLineProt"
        Me.rbSummKLineProt.Size = New System.Drawing.Size(134, 17)
        Me.rbSummKLineProt.TabIndex = 31
        Me.rbSummKLineProt.Text = "K-Line (только ДУТы)"
        Me.rbSummKLineProt.UseVisualStyleBackColor = True
        '
        'cbAddrSummIgnor
        '
        Me.cbAddrSummIgnor.AutoSize = True
        Me.cbAddrSummIgnor.Location = New System.Drawing.Point(249, 16)
        Me.cbAddrSummIgnor.Name = "cbAddrSummIgnor"
        Me.cbAddrSummIgnor.Size = New System.Drawing.Size(98, 17)
        Me.cbAddrSummIgnor.TabIndex = 30
        Me.cbAddrSummIgnor.Text = "Игнорировать"
        Me.cbAddrSummIgnor.UseVisualStyleBackColor = True
        '
        'btnKonfig1
        '
        Me.btnKonfig1.Location = New System.Drawing.Point(7, 372)
        Me.btnKonfig1.Name = "btnKonfig1"
        Me.btnKonfig1.Size = New System.Drawing.Size(140, 40)
        Me.btnKonfig1.TabIndex = 29
        Me.btnKonfig1.Text = "Сохранить данные конфигурации"
        Me.btnKonfig1.UseVisualStyleBackColor = True
        '
        'DataGridView3
        '
        Me.DataGridView3.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView3.Location = New System.Drawing.Point(7, 113)
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.Size = New System.Drawing.Size(484, 253)
        Me.DataGridView3.TabIndex = 6
        '
        'cbAddrSumm
        '
        Me.cbAddrSumm.FormattingEnabled = True
        Me.cbAddrSumm.Location = New System.Drawing.Point(138, 14)
        Me.cbAddrSumm.Name = "cbAddrSumm"
        Me.cbAddrSumm.Size = New System.Drawing.Size(92, 21)
        Me.cbAddrSumm.TabIndex = 5
        '
        'lbAddrSumm
        '
        Me.lbAddrSumm.AutoSize = True
        Me.lbAddrSumm.Location = New System.Drawing.Point(7, 17)
        Me.lbAddrSumm.Name = "lbAddrSumm"
        Me.lbAddrSumm.Size = New System.Drawing.Size(97, 13)
        Me.lbAddrSumm.TabIndex = 4
        Me.lbAddrSumm.Text = "Адрес сумматора"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.btnEreserCounters)
        Me.TabPage5.Controls.Add(Me.GroupBox22)
        Me.TabPage5.Controls.Add(Me.GroupBox15)
        Me.TabPage5.Controls.Add(Me.GroupBox14)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(824, 418)
        Me.TabPage5.TabIndex = 7
        Me.TabPage5.Text = "Счетчики"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'btnEreserCounters
        '
        Me.btnEreserCounters.Location = New System.Drawing.Point(7, 379)
        Me.btnEreserCounters.Name = "btnEreserCounters"
        Me.btnEreserCounters.Size = New System.Drawing.Size(147, 27)
        Me.btnEreserCounters.TabIndex = 8
        Me.btnEreserCounters.Text = "Обнулить счетчики"
        Me.btnEreserCounters.UseVisualStyleBackColor = True
        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.lbWorkObem)
        Me.GroupBox22.Controls.Add(Me.lbWorkTime)
        Me.GroupBox22.Location = New System.Drawing.Point(7, 298)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Size = New System.Drawing.Size(282, 75)
        Me.GroupBox22.TabIndex = 7
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "Дополнительные счетчики"
        '
        'lbWorkObem
        '
        Me.lbWorkObem.AutoSize = True
        Me.lbWorkObem.Location = New System.Drawing.Point(3, 25)
        Me.lbWorkObem.Name = "lbWorkObem"
        Me.lbWorkObem.Size = New System.Drawing.Size(144, 13)
        Me.lbWorkObem.TabIndex = 4
        Me.lbWorkObem.Text = "Общий объем: __________"
        '
        'lbWorkTime
        '
        Me.lbWorkTime.AutoSize = True
        Me.lbWorkTime.Location = New System.Drawing.Point(3, 49)
        Me.lbWorkTime.Name = "lbWorkTime"
        Me.lbWorkTime.Size = New System.Drawing.Size(183, 13)
        Me.lbWorkTime.TabIndex = 3
        Me.lbWorkTime.Text = "Общее время работы: __________"
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.lbPodNakrTime)
        Me.GroupBox15.Controls.Add(Me.lbPodPeregrTime)
        Me.GroupBox15.Controls.Add(Me.lbPodNomTime)
        Me.GroupBox15.Controls.Add(Me.lbPodXXTime)
        Me.GroupBox15.Controls.Add(Me.lbPodSummTime)
        Me.GroupBox15.Location = New System.Drawing.Point(7, 156)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(282, 136)
        Me.GroupBox15.TabIndex = 5
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Время нахождения в режиме, ч"
        '
        'lbPodNakrTime
        '
        Me.lbPodNakrTime.AutoSize = True
        Me.lbPodNakrTime.Location = New System.Drawing.Point(3, 113)
        Me.lbPodNakrTime.Name = "lbPodNakrTime"
        Me.lbPodNakrTime.Size = New System.Drawing.Size(219, 13)
        Me.lbPodNakrTime.TabIndex = 5
        Me.lbPodNakrTime.Text = "Время в режиме ""Накрутка"": __________"
        '
        'lbPodPeregrTime
        '
        Me.lbPodPeregrTime.AutoSize = True
        Me.lbPodPeregrTime.Location = New System.Drawing.Point(3, 91)
        Me.lbPodPeregrTime.Name = "lbPodPeregrTime"
        Me.lbPodPeregrTime.Size = New System.Drawing.Size(231, 13)
        Me.lbPodPeregrTime.TabIndex = 4
        Me.lbPodPeregrTime.Text = "Время в режиме ""Перегрузка"": __________"
        '
        'lbPodNomTime
        '
        Me.lbPodNomTime.AutoSize = True
        Me.lbPodNomTime.Location = New System.Drawing.Point(3, 69)
        Me.lbPodNomTime.Name = "lbPodNomTime"
        Me.lbPodNomTime.Size = New System.Drawing.Size(243, 13)
        Me.lbPodNomTime.TabIndex = 3
        Me.lbPodNomTime.Text = "Время в режиме ""Номинальный"": __________"
        '
        'lbPodXXTime
        '
        Me.lbPodXXTime.AutoSize = True
        Me.lbPodXXTime.Location = New System.Drawing.Point(3, 47)
        Me.lbPodXXTime.Name = "lbPodXXTime"
        Me.lbPodXXTime.Size = New System.Drawing.Size(239, 13)
        Me.lbPodXXTime.TabIndex = 2
        Me.lbPodXXTime.Text = "Время в режиме ""Холостой ход"": __________"
        '
        'lbPodSummTime
        '
        Me.lbPodSummTime.AutoSize = True
        Me.lbPodSummTime.Location = New System.Drawing.Point(3, 25)
        Me.lbPodSummTime.Name = "lbPodSummTime"
        Me.lbPodSummTime.Size = New System.Drawing.Size(143, 13)
        Me.lbPodSummTime.TabIndex = 1
        Me.lbPodSummTime.Text = "Общее время: __________"
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.lbPodNakr)
        Me.GroupBox14.Controls.Add(Me.lbPodPeregr)
        Me.GroupBox14.Controls.Add(Me.lbPodNom)
        Me.GroupBox14.Controls.Add(Me.lbPodXX)
        Me.GroupBox14.Controls.Add(Me.lbPodSumm)
        Me.GroupBox14.Location = New System.Drawing.Point(7, 12)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(282, 138)
        Me.GroupBox14.TabIndex = 4
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Объем по режимам, л"
        '
        'lbPodNakr
        '
        Me.lbPodNakr.AutoSize = True
        Me.lbPodNakr.Location = New System.Drawing.Point(6, 113)
        Me.lbPodNakr.Name = "lbPodNakr"
        Me.lbPodNakr.Size = New System.Drawing.Size(221, 13)
        Me.lbPodNakr.TabIndex = 5
        Me.lbPodNakr.Text = "Объем в режиме ""Накрутка"": __________"
        '
        'lbPodPeregr
        '
        Me.lbPodPeregr.AutoSize = True
        Me.lbPodPeregr.Location = New System.Drawing.Point(6, 91)
        Me.lbPodPeregr.Name = "lbPodPeregr"
        Me.lbPodPeregr.Size = New System.Drawing.Size(233, 13)
        Me.lbPodPeregr.TabIndex = 4
        Me.lbPodPeregr.Text = "Объем в режиме ""Перегрузка"": __________"
        '
        'lbPodNom
        '
        Me.lbPodNom.AutoSize = True
        Me.lbPodNom.Location = New System.Drawing.Point(6, 69)
        Me.lbPodNom.Name = "lbPodNom"
        Me.lbPodNom.Size = New System.Drawing.Size(245, 13)
        Me.lbPodNom.TabIndex = 3
        Me.lbPodNom.Text = "Объем в режиме ""Номинальный"": __________"
        '
        'lbPodXX
        '
        Me.lbPodXX.AutoSize = True
        Me.lbPodXX.Location = New System.Drawing.Point(6, 47)
        Me.lbPodXX.Name = "lbPodXX"
        Me.lbPodXX.Size = New System.Drawing.Size(241, 13)
        Me.lbPodXX.TabIndex = 2
        Me.lbPodXX.Text = "Объем в режиме ""Холостой ход"": __________"
        '
        'lbPodSumm
        '
        Me.lbPodSumm.AutoSize = True
        Me.lbPodSumm.Location = New System.Drawing.Point(6, 25)
        Me.lbPodSumm.Name = "lbPodSumm"
        Me.lbPodSumm.Size = New System.Drawing.Size(169, 13)
        Me.lbPodSumm.TabIndex = 1
        Me.lbPodSumm.Text = "Суммарный объем: __________"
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
        Me.TabPage4.Size = New System.Drawing.Size(824, 416)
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
        Me.btnProdactionKonfig.Location = New System.Drawing.Point(7, 379)
        Me.btnProdactionKonfig.Name = "btnProdactionKonfig"
        Me.btnProdactionKonfig.Size = New System.Drawing.Size(295, 34)
        Me.btnProdactionKonfig.TabIndex = 3
        Me.btnProdactionKonfig.Text = "Установить заводские настройки"
        Me.btnProdactionKonfig.UseVisualStyleBackColor = True
        '
        'rtbTemp
        '
        Me.rtbTemp.Location = New System.Drawing.Point(7, 78)
        Me.rtbTemp.Name = "rtbTemp"
        Me.rtbTemp.Size = New System.Drawing.Size(295, 252)
        Me.rtbTemp.TabIndex = 2
        Me.rtbTemp.Text = ""
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(7, 336)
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
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsslbLoadInd})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 472)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(836, 22)
        Me.StatusStrip1.TabIndex = 8
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'tsslbLoadInd
        '
        Me.tsslbLoadInd.Name = "tsslbLoadInd"
        Me.tsslbLoadInd.Size = New System.Drawing.Size(106, 17)
        Me.tsslbLoadInd.Text = "Поиск устройства"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ФайлToolStripMenuItem, Me.НастройкиToolStripMenuItem, Me.ОПрограммеToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(836, 24)
        Me.MenuStrip1.TabIndex = 6
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ФайлToolStripMenuItem
        '
        Me.ФайлToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiSaveKonfToFile, Me.tsmiLoadKonfFromFile, Me.tsmiSaveTarrToFile, Me.tsmiLoadTarrFromFile})
        Me.ФайлToolStripMenuItem.Name = "ФайлToolStripMenuItem"
        Me.ФайлToolStripMenuItem.Size = New System.Drawing.Size(48, 20)
        Me.ФайлToolStripMenuItem.Text = "Файл"
        '
        'tsmiSaveKonfToFile
        '
        Me.tsmiSaveKonfToFile.Name = "tsmiSaveKonfToFile"
        Me.tsmiSaveKonfToFile.Size = New System.Drawing.Size(316, 22)
        Me.tsmiSaveKonfToFile.Text = "Сохранить конфигурацию в файл"
        '
        'tsmiLoadKonfFromFile
        '
        Me.tsmiLoadKonfFromFile.Name = "tsmiLoadKonfFromFile"
        Me.tsmiLoadKonfFromFile.Size = New System.Drawing.Size(316, 22)
        Me.tsmiLoadKonfFromFile.Text = "Прочитать конфигурацию из файла"
        '
        'tsmiSaveTarrToFile
        '
        Me.tsmiSaveTarrToFile.Name = "tsmiSaveTarrToFile"
        Me.tsmiSaveTarrToFile.Size = New System.Drawing.Size(316, 22)
        Me.tsmiSaveTarrToFile.Text = "Сохранить калибровку/тарировку в файл"
        '
        'tsmiLoadTarrFromFile
        '
        Me.tsmiLoadTarrFromFile.Name = "tsmiLoadTarrFromFile"
        Me.tsmiLoadTarrFromFile.Size = New System.Drawing.Size(316, 22)
        Me.tsmiLoadTarrFromFile.Text = "Прочитать калибровку/тарировку из файла"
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
        'ВерсияToolStripMenuItem
        '
        Me.ВерсияToolStripMenuItem.Name = "ВерсияToolStripMenuItem"
        Me.ВерсияToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.ВерсияToolStripMenuItem.Text = "Просмотр справки"
        '
        'СправкаToolStripMenuItem
        '
        Me.СправкаToolStripMenuItem.Name = "СправкаToolStripMenuItem"
        Me.СправкаToolStripMenuItem.Size = New System.Drawing.Size(179, 22)
        Me.СправкаToolStripMenuItem.Text = "О программе"
        '
        'SerialPort1
        '
        Me.SerialPort1.BaudRate = 19200
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'TorroRa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(836, 494)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "TorroRa"
        Me.Text = "TELVETIA DISPLAY User Configurator v1.2"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.btnReRead.ResumeLayout(False)
        Me.btnReRead.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox22.ResumeLayout(False)
        Me.GroupBox22.PerformLayout()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    ''' <summary>
    ''' Save button on the configuration tab page (the page itself is named btnReRead); it sits
    ''' below the input, output and pulse-input groups.
    ''' </summary>
    Friend WithEvents btnKonfig As System.Windows.Forms.Button
    ''' <summary>
    ''' Starts with text "0" and sits next to tbSerNom on the configuration page.
    ''' </summary>
    Friend WithEvents lbTipPribora As System.Windows.Forms.Label
    ''' <summary>
    ''' Container for the input options; the radio buttons placed directly inside it form one
    ''' mutually exclusive set, so only one input mode is checked at a time.
    ''' </summary>
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbFin As System.Windows.Forms.RadioButton
    Friend WithEvents rbKline As System.Windows.Forms.RadioButton
    Friend WithEvents cbPodUpit As System.Windows.Forms.CheckBox
    Friend WithEvents rbUin As System.Windows.Forms.RadioButton
    Friend WithEvents btnDownZapis As System.Windows.Forms.Button
    Friend WithEvents btnAppZapis As System.Windows.Forms.Button
    ''' <summary>
    ''' Analog input offset in volts; starts at "0.0" and has no list items set here, so a value can
    ''' be typed in.
    ''' </summary>
    Friend WithEvents cbUkorrIn As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    ''' <summary>
    ''' Checked by default, so the pulse input is the starting input mode.
    ''' </summary>
    Friend WithEvents rbPulsInput As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Holds the pulse-input settings: the normalised pulse volume, mode thresholds in l/h
    ''' (GroupBox1) and correction coefficients (GroupBox6).
    ''' </summary>
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents cbKoeffDifNom As System.Windows.Forms.ComboBox
    Friend WithEvents cbKoeffDifPeregr As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbKoeffDifXX As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    ''' <summary>
    ''' Axle-load sensor choice; being its own container, its radio buttons do not uncheck the
    ''' input-mode buttons in GroupBox2.
    ''' </summary>
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents rbDatP As System.Windows.Forms.RadioButton
    Friend WithEvents rbDatG As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Checked by default, so no load sensor is selected at start.
    ''' </summary>
    Friend WithEvents rbDatNot As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Maximum allowed load in kg; starts at "0.0".
    ''' </summary>
    Friend WithEvents cbIndPeregruza As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents rbKline1Rasxod As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' None of the three adder protocol buttons is checked here, so none is selected until code or
    ''' the user sets one.
    ''' </summary>
    Friend WithEvents rbSummModbusProt As System.Windows.Forms.RadioButton
    Friend WithEvents rbSummOmnicomProt As System.Windows.Forms.RadioButton
    Friend WithEvents rbSummKLineProt As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Interface choice nested inside GroupBox2; K-Line is checked by default, independently of the
    ''' input-mode buttons.
    ''' </summary>
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents rbRS232On As System.Windows.Forms.RadioButton
    Friend WithEvents rbRS485On As System.Windows.Forms.RadioButton
    Friend WithEvents rbKLineOn As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' Output interface group; RS485 is checked by default, and cbSpeedRS485 holds the transfer
    ''' speed.
    ''' </summary>
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents rbRS485OnOut As System.Windows.Forms.RadioButton
    Friend WithEvents rbRS232OnOut As System.Windows.Forms.RadioButton
    Friend WithEvents rbKLineOnOut As System.Windows.Forms.RadioButton
    Friend WithEvents cbSpeedRS485 As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
End Class
