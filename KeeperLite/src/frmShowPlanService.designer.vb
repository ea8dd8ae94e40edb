Partial Class frmShowPlanService
    Inherits KeeperLite.Parent

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShowPlanService))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Button16 = New System.Windows.Forms.Button
        Me.Button15 = New System.Windows.Forms.Button
        Me.CheckOk = New System.Windows.Forms.CheckBox
        Me.cccOk = New System.Windows.Forms.CheckBox
        Me.cPeople = New System.Windows.Forms.CheckBox
        Me.Button14 = New System.Windows.Forms.Button
        Me.tPeople = New System.Windows.Forms.TextBox
        Me.cSupp = New System.Windows.Forms.CheckBox
        Me.cmbSu = New System.Windows.Forms.ComboBox
        Me.cService = New System.Windows.Forms.CheckBox
        Me.cmbSer = New System.Windows.Forms.ComboBox
        Me.cHarS = New System.Windows.Forms.CheckBox
        Me.tHar = New System.Windows.Forms.TextBox
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.cDateP = New System.Windows.Forms.CheckBox
        Me.D1 = New System.Windows.Forms.DateTimePicker
        Me.D2 = New System.Windows.Forms.DateTimePicker
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Button17 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.pct1 = New System.Windows.Forms.PictureBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Button13 = New System.Windows.Forms.Button
        Me.cOk = New System.Windows.Forms.CheckBox
        Me.txtHar = New System.Windows.Forms.TextBox
        Me.txtPrice1 = New System.Windows.Forms.TextBox
        Me.Button8 = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rDevice = New System.Windows.Forms.RadioButton
        Me.rPlace = New System.Windows.Forms.RadioButton
        Me.rPeople = New System.Windows.Forms.RadioButton
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPlace = New System.Windows.Forms.TextBox
        Me.txt2 = New System.Windows.Forms.TextBox
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtTime = New System.Windows.Forms.TextBox
        Me.txtD2 = New System.Windows.Forms.DateTimePicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbService = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.txtPrice = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtD1 = New System.Windows.Forms.DateTimePicker
        Me.cmbSupp = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txt1 = New System.Windows.Forms.TextBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.pct4 = New System.Windows.Forms.PictureBox
        Me.pctPeople = New System.Windows.Forms.PictureBox
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.ttPay1 = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.ttPay = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.cCheck = New System.Windows.Forms.CheckBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.ttPeople = New System.Windows.Forms.TextBox
        Me.lsv2 = New System.Windows.Forms.ListView
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItem31 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem32 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem33 = New System.Windows.Forms.ToolStripMenuItem
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.lsv1 = New System.Windows.Forms.ListView
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItem20 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem23 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem24 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem25 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.pct1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.pct4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctPeople, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Button16)
        Me.GroupBox3.Controls.Add(Me.Button15)
        Me.GroupBox3.Controls.Add(Me.CheckOk)
        Me.GroupBox3.Controls.Add(Me.cccOk)
        Me.GroupBox3.Controls.Add(Me.cPeople)
        Me.GroupBox3.Controls.Add(Me.Button14)
        Me.GroupBox3.Controls.Add(Me.tPeople)
        Me.GroupBox3.Controls.Add(Me.cSupp)
        Me.GroupBox3.Controls.Add(Me.cmbSu)
        Me.GroupBox3.Controls.Add(Me.cService)
        Me.GroupBox3.Controls.Add(Me.cmbSer)
        Me.GroupBox3.Controls.Add(Me.cHarS)
        Me.GroupBox3.Controls.Add(Me.tHar)
        Me.GroupBox3.Controls.Add(Me.Button10)
        Me.GroupBox3.Controls.Add(Me.Button9)
        Me.GroupBox3.Controls.Add(Me.cDateP)
        Me.GroupBox3.Controls.Add(Me.D1)
        Me.GroupBox3.Controls.Add(Me.D2)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox3.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(990, 59)
        Me.GroupBox3.TabIndex = 62
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Поиск"
        '
        'Button16
        '
        Me.Button16.Image = CType(resources.GetObject("Button16.Image"), System.Drawing.Image)
        Me.Button16.Location = New System.Drawing.Point(720, 30)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(24, 24)
        Me.Button16.TabIndex = 39
        Me.ToolTip1.SetToolTip(Me.Button16, "Поиск в списке")
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Image = CType(resources.GetObject("Button15.Image"), System.Drawing.Image)
        Me.Button15.Location = New System.Drawing.Point(385, 30)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(24, 24)
        Me.Button15.TabIndex = 30
        Me.ToolTip1.SetToolTip(Me.Button15, "Поиск в списке")
        Me.Button15.UseVisualStyleBackColor = True
        '
        'CheckOk
        '
        Me.CheckOk.AutoSize = True
        Me.CheckOk.Location = New System.Drawing.Point(336, 13)
        Me.CheckOk.Name = "CheckOk"
        Me.CheckOk.Size = New System.Drawing.Size(89, 17)
        Me.CheckOk.TabIndex = 31
        Me.CheckOk.Text = "Выполнение"
        Me.CheckOk.UseVisualStyleBackColor = True
        '
        'cccOk
        '
        Me.cccOk.AutoSize = True
        Me.cccOk.Location = New System.Drawing.Point(315, 14)
        Me.cccOk.Name = "cccOk"
        Me.cccOk.Size = New System.Drawing.Size(15, 14)
        Me.cccOk.TabIndex = 30
        Me.cccOk.UseVisualStyleBackColor = True
        '
        'cPeople
        '
        Me.cPeople.AutoSize = True
        Me.cPeople.Location = New System.Drawing.Point(755, 13)
        Me.cPeople.Name = "cPeople"
        Me.cPeople.Size = New System.Drawing.Size(79, 17)
        Me.cPeople.TabIndex = 40
        Me.cPeople.Text = "Сотрудник"
        Me.cPeople.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Image = CType(resources.GetObject("Button14.Image"), System.Drawing.Image)
        Me.Button14.Location = New System.Drawing.Point(914, 30)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(24, 24)
        Me.Button14.TabIndex = 44
        Me.ToolTip1.SetToolTip(Me.Button14, "Поиск сотрудника")
        Me.Button14.UseVisualStyleBackColor = True
        '
        'tPeople
        '
        Me.tPeople.Location = New System.Drawing.Point(755, 32)
        Me.tPeople.MaxLength = 250
        Me.tPeople.Name = "tPeople"
        Me.tPeople.ReadOnly = True
        Me.tPeople.Size = New System.Drawing.Size(159, 20)
        Me.tPeople.TabIndex = 42
        '
        'cSupp
        '
        Me.cSupp.AutoSize = True
        Me.cSupp.Location = New System.Drawing.Point(583, 13)
        Me.cSupp.Name = "cSupp"
        Me.cSupp.Size = New System.Drawing.Size(93, 17)
        Me.cSupp.TabIndex = 36
        Me.cSupp.Text = "Исполнитель"
        Me.cSupp.UseVisualStyleBackColor = True
        '
        'cmbSu
        '
        Me.cmbSu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSu.FormattingEnabled = True
        Me.cmbSu.Location = New System.Drawing.Point(563, 32)
        Me.cmbSu.MaxDropDownItems = 25
        Me.cmbSu.Name = "cmbSu"
        Me.cmbSu.Size = New System.Drawing.Size(157, 21)
        Me.cmbSu.TabIndex = 38
        '
        'cService
        '
        Me.cService.AutoSize = True
        Me.cService.Location = New System.Drawing.Point(228, 13)
        Me.cService.Name = "cService"
        Me.cService.Size = New System.Drawing.Size(77, 17)
        Me.cService.TabIndex = 28
        Me.cService.Text = "Тип работ"
        Me.cService.UseVisualStyleBackColor = True
        '
        'cmbSer
        '
        Me.cmbSer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSer.FormattingEnabled = True
        Me.cmbSer.Location = New System.Drawing.Point(228, 32)
        Me.cmbSer.MaxDropDownItems = 25
        Me.cmbSer.Name = "cmbSer"
        Me.cmbSer.Size = New System.Drawing.Size(157, 21)
        Me.cmbSer.TabIndex = 29
        '
        'cHarS
        '
        Me.cHarS.AutoSize = True
        Me.cHarS.Location = New System.Drawing.Point(440, 13)
        Me.cHarS.Name = "cHarS"
        Me.cHarS.Size = New System.Drawing.Size(108, 17)
        Me.cHarS.TabIndex = 32
        Me.cHarS.Text = "Описание работ"
        Me.cHarS.UseVisualStyleBackColor = True
        '
        'tHar
        '
        Me.tHar.Location = New System.Drawing.Point(420, 32)
        Me.tHar.MaxLength = 250
        Me.tHar.Name = "tHar"
        Me.tHar.Size = New System.Drawing.Size(131, 20)
        Me.tHar.TabIndex = 34
        '
        'Button10
        '
        Me.Button10.Image = CType(resources.GetObject("Button10.Image"), System.Drawing.Image)
        Me.Button10.Location = New System.Drawing.Point(194, 9)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(22, 22)
        Me.Button10.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.Button10, "Выбор периода")
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Image = CType(resources.GetObject("Button9.Image"), System.Drawing.Image)
        Me.Button9.Location = New System.Drawing.Point(946, 17)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(32, 32)
        Me.Button9.TabIndex = 46
        Me.ToolTip1.SetToolTip(Me.Button9, "Обновить данные")
        Me.Button9.UseVisualStyleBackColor = True
        '
        'cDateP
        '
        Me.cDateP.AutoSize = True
        Me.cDateP.Location = New System.Drawing.Point(71, 13)
        Me.cDateP.Name = "cDateP"
        Me.cDateP.Size = New System.Drawing.Size(96, 17)
        Me.cDateP.TabIndex = 22
        Me.cDateP.Text = "Период работ"
        Me.cDateP.UseVisualStyleBackColor = True
        '
        'D1
        '
        Me.D1.Checked = False
        Me.D1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.D1.Location = New System.Drawing.Point(10, 32)
        Me.D1.Name = "D1"
        Me.D1.ShowCheckBox = True
        Me.D1.Size = New System.Drawing.Size(97, 20)
        Me.D1.TabIndex = 24
        '
        'D2
        '
        Me.D2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.D2.Location = New System.Drawing.Point(119, 32)
        Me.D2.Name = "D2"
        Me.D2.Size = New System.Drawing.Size(97, 20)
        Me.D2.TabIndex = 26
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox4)
        Me.GroupBox1.Controls.Add(Me.pct1)
        Me.GroupBox1.Controls.Add(Me.TabControl1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(0, 371)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(990, 212)
        Me.GroupBox1.TabIndex = 63
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = " Подробно "
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Button17)
        Me.GroupBox4.Controls.Add(Me.Button7)
        Me.GroupBox4.Controls.Add(Me.Button6)
        Me.GroupBox4.Controls.Add(Me.Button5)
        Me.GroupBox4.Location = New System.Drawing.Point(314, 154)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(362, 45)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        '
        'Button17
        '
        Me.Button17.Image = CType(resources.GetObject("Button17.Image"), System.Drawing.Image)
        Me.Button17.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button17.Location = New System.Drawing.Point(273, 10)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(83, 32)
        Me.Button17.TabIndex = 41
        Me.Button17.Text = "Помощь"
        Me.Button17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button7.Location = New System.Drawing.Point(95, 10)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(83, 32)
        Me.Button7.TabIndex = 38
        Me.Button7.Text = "Добавить"
        Me.Button7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button6
        '
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button6.Location = New System.Drawing.Point(184, 10)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(83, 32)
        Me.Button6.TabIndex = 40
        Me.Button6.Text = "Удаление"
        Me.Button6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button5
        '
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button5.Location = New System.Drawing.Point(6, 10)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(83, 32)
        Me.Button5.TabIndex = 36
        Me.Button5.Text = "Сохранить"
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pct1
        '
        Me.pct1.Image = CType(resources.GetObject("pct1.Image"), System.Drawing.Image)
        Me.pct1.Location = New System.Drawing.Point(763, 149)
        Me.pct1.Name = "pct1"
        Me.pct1.Size = New System.Drawing.Size(27, 27)
        Me.pct1.TabIndex = 61
        Me.pct1.TabStop = False
        Me.pct1.Visible = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.ImageList = Me.ImageList1
        Me.TabControl1.Location = New System.Drawing.Point(3, 16)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(984, 193)
        Me.TabControl1.TabIndex = 73
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Button13)
        Me.TabPage1.Controls.Add(Me.cOk)
        Me.TabPage1.Controls.Add(Me.txtHar)
        Me.TabPage1.Controls.Add(Me.txtPrice1)
        Me.TabPage1.Controls.Add(Me.Button8)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.txtPlace)
        Me.TabPage1.Controls.Add(Me.txt2)
        Me.TabPage1.Controls.Add(Me.txtNote)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.txtTime)
        Me.TabPage1.Controls.Add(Me.txtD2)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.cmbService)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Controls.Add(Me.txtPrice)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.txtD1)
        Me.TabPage1.Controls.Add(Me.cmbSupp)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.txt1)
        Me.TabPage1.ImageIndex = 0
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(976, 166)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Работы"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Image = CType(resources.GetObject("Button13.Image"), System.Drawing.Image)
        Me.Button13.Location = New System.Drawing.Point(239, 18)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(22, 22)
        Me.Button13.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.Button13, "Вычислить")
        Me.Button13.UseVisualStyleBackColor = True
        '
        'cOk
        '
        Me.cOk.AutoSize = True
        Me.cOk.Location = New System.Drawing.Point(829, 21)
        Me.cOk.Name = "cOk"
        Me.cOk.Size = New System.Drawing.Size(144, 17)
        Me.cOk.TabIndex = 30
        Me.cOk.Text = "Отметка о выполнении"
        Me.cOk.UseVisualStyleBackColor = True
        '
        'txtHar
        '
        Me.txtHar.Location = New System.Drawing.Point(13, 97)
        Me.txtHar.MaxLength = 250
        Me.txtHar.Multiline = True
        Me.txtHar.Name = "txtHar"
        Me.txtHar.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtHar.Size = New System.Drawing.Size(287, 64)
        Me.txtHar.TabIndex = 12
        '
        'txtPrice1
        '
        Me.txtPrice1.Location = New System.Drawing.Point(275, 58)
        Me.txtPrice1.MaxLength = 14
        Me.txtPrice1.Name = "txtPrice1"
        Me.txtPrice1.Size = New System.Drawing.Size(73, 20)
        Me.txtPrice1.TabIndex = 22
        Me.txtPrice1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Button8
        '
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.Location = New System.Drawing.Point(939, 56)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(24, 24)
        Me.Button8.TabIndex = 34
        Me.ToolTip1.SetToolTip(Me.Button8, "Выбор устройства, рабочего места, сотрудника")
        Me.Button8.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rDevice)
        Me.GroupBox2.Controls.Add(Me.rPlace)
        Me.GroupBox2.Controls.Add(Me.rPeople)
        Me.GroupBox2.Location = New System.Drawing.Point(429, 47)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(114, 68)
        Me.GroupBox2.TabIndex = 24
        Me.GroupBox2.TabStop = False
        '
        'rDevice
        '
        Me.rDevice.AutoSize = True
        Me.rDevice.Location = New System.Drawing.Point(7, 46)
        Me.rDevice.Name = "rDevice"
        Me.rDevice.Size = New System.Drawing.Size(85, 17)
        Me.rDevice.TabIndex = 2
        Me.rDevice.Text = "Устройство"
        Me.rDevice.UseVisualStyleBackColor = True
        '
        'rPlace
        '
        Me.rPlace.AutoSize = True
        Me.rPlace.Checked = True
        Me.rPlace.Location = New System.Drawing.Point(7, 29)
        Me.rPlace.Name = "rPlace"
        Me.rPlace.Size = New System.Drawing.Size(101, 17)
        Me.rPlace.TabIndex = 1
        Me.rPlace.TabStop = True
        Me.rPlace.Text = "Рабочее место"
        Me.rPlace.UseVisualStyleBackColor = True
        '
        'rPeople
        '
        Me.rPeople.AutoSize = True
        Me.rPeople.Location = New System.Drawing.Point(7, 12)
        Me.rPeople.Name = "rPeople"
        Me.rPeople.Size = New System.Drawing.Size(78, 17)
        Me.rPeople.TabIndex = 0
        Me.rPeople.Text = "Сотрудник"
        Me.rPeople.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(567, 42)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(206, 13)
        Me.Label10.TabIndex = 60
        Me.Label10.Text = "Устройство/Рабочее место/Сотрудник"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(280, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 13)
        Me.Label3.TabIndex = 62
        Me.Label3.Text = "Стоимость1"
        '
        'txtPlace
        '
        Me.txtPlace.Location = New System.Drawing.Point(559, 58)
        Me.txtPlace.MaxLength = 250
        Me.txtPlace.Name = "txtPlace"
        Me.txtPlace.ReadOnly = True
        Me.txtPlace.Size = New System.Drawing.Size(380, 20)
        Me.txtPlace.TabIndex = 32
        '
        'txt2
        '
        Me.txt2.Location = New System.Drawing.Point(13, 58)
        Me.txt2.MaxLength = 14
        Me.txt2.Name = "txt2"
        Me.txt2.ReadOnly = True
        Me.txt2.Size = New System.Drawing.Size(73, 20)
        Me.txt2.TabIndex = 6
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(675, 97)
        Me.txtNote.MaxLength = 250
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(288, 64)
        Me.txtNote.TabIndex = 36
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(641, 81)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(70, 13)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Примечание"
        '
        'txtTime
        '
        Me.txtTime.Location = New System.Drawing.Point(187, 19)
        Me.txtTime.MaxLength = 14
        Me.txtTime.Name = "txtTime"
        Me.txtTime.Size = New System.Drawing.Size(52, 20)
        Me.txtTime.TabIndex = 14
        Me.txtTime.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtD2
        '
        Me.txtD2.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.txtD2.Location = New System.Drawing.Point(92, 58)
        Me.txtD2.Name = "txtD2"
        Me.txtD2.Size = New System.Drawing.Size(89, 20)
        Me.txtD2.TabIndex = 10
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(19, 42)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(127, 13)
        Me.Label4.TabIndex = 66
        Me.Label4.Text = "Дата, время окончания"
        '
        'cmbService
        '
        Me.cmbService.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbService.FormattingEnabled = True
        Me.cmbService.Location = New System.Drawing.Point(275, 19)
        Me.cmbService.MaxDropDownItems = 25
        Me.cmbService.Name = "cmbService"
        Me.cmbService.Size = New System.Drawing.Size(240, 21)
        Me.cmbService.TabIndex = 18
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(179, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(111, 13)
        Me.Label5.TabIndex = 68
        Me.Label5.Text = "Продолжительность"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(290, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Тип работ"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(19, 81)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(89, 13)
        Me.Label9.TabIndex = 71
        Me.Label9.Text = "Описание работ"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(515, 17)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(24, 24)
        Me.Button1.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.Button1, "Поиск в списке")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(799, 17)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(24, 24)
        Me.Button2.TabIndex = 28
        Me.ToolTip1.SetToolTip(Me.Button2, "Поиск в списке")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'txtPrice
        '
        Me.txtPrice.Location = New System.Drawing.Point(188, 58)
        Me.txtPrice.MaxLength = 14
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(73, 20)
        Me.txtPrice.TabIndex = 16
        Me.txtPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(567, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(74, 13)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Исполнитель"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(19, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(109, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Дата, время начала"
        '
        'txtD1
        '
        Me.txtD1.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.txtD1.Location = New System.Drawing.Point(92, 19)
        Me.txtD1.Name = "txtD1"
        Me.txtD1.Size = New System.Drawing.Size(89, 20)
        Me.txtD1.TabIndex = 8
        '
        'cmbSupp
        '
        Me.cmbSupp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSupp.FormattingEnabled = True
        Me.cmbSupp.Location = New System.Drawing.Point(559, 19)
        Me.cmbSupp.MaxDropDownItems = 25
        Me.cmbSupp.Name = "cmbSupp"
        Me.cmbSupp.Size = New System.Drawing.Size(240, 21)
        Me.cmbSupp.TabIndex = 26
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(194, 42)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(62, 13)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Стоимость"
        '
        'txt1
        '
        Me.txt1.Location = New System.Drawing.Point(13, 19)
        Me.txt1.MaxLength = 14
        Me.txt1.Name = "txt1"
        Me.txt1.ReadOnly = True
        Me.txt1.Size = New System.Drawing.Size(73, 20)
        Me.txt1.TabIndex = 4
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.pct4)
        Me.TabPage2.Controls.Add(Me.pctPeople)
        Me.TabPage2.Controls.Add(Me.Button12)
        Me.TabPage2.Controls.Add(Me.Button11)
        Me.TabPage2.Controls.Add(Me.Button4)
        Me.TabPage2.Controls.Add(Me.ttPay1)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.ttPay)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.cCheck)
        Me.TabPage2.Controls.Add(Me.Button3)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.ttPeople)
        Me.TabPage2.Controls.Add(Me.lsv2)
        Me.TabPage2.ImageIndex = 1
        Me.TabPage2.Location = New System.Drawing.Point(4, 23)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(976, 166)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Сотрудники"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'pct4
        '
        Me.pct4.Image = CType(resources.GetObject("pct4.Image"), System.Drawing.Image)
        Me.pct4.Location = New System.Drawing.Point(131, 125)
        Me.pct4.Name = "pct4"
        Me.pct4.Size = New System.Drawing.Size(29, 27)
        Me.pct4.TabIndex = 69
        Me.pct4.TabStop = False
        Me.pct4.Visible = False
        '
        'pctPeople
        '
        Me.pctPeople.Image = CType(resources.GetObject("pctPeople.Image"), System.Drawing.Image)
        Me.pctPeople.Location = New System.Drawing.Point(800, 111)
        Me.pctPeople.Name = "pctPeople"
        Me.pctPeople.Size = New System.Drawing.Size(27, 27)
        Me.pctPeople.TabIndex = 68
        Me.pctPeople.TabStop = False
        Me.pctPeople.Visible = False
        '
        'Button12
        '
        Me.Button12.Image = CType(resources.GetObject("Button12.Image"), System.Drawing.Image)
        Me.Button12.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button12.Location = New System.Drawing.Point(863, 111)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(80, 24)
        Me.Button12.TabIndex = 16
        Me.Button12.Text = "Удаление"
        Me.Button12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Image = CType(resources.GetObject("Button11.Image"), System.Drawing.Image)
        Me.Button11.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button11.Location = New System.Drawing.Point(863, 86)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(80, 24)
        Me.Button11.TabIndex = 14
        Me.Button11.Text = "Добавить"
        Me.Button11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button4.Location = New System.Drawing.Point(863, 61)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(80, 24)
        Me.Button4.TabIndex = 12
        Me.Button4.Text = "Сохранить"
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button4.UseVisualStyleBackColor = True
        '
        'ttPay1
        '
        Me.ttPay1.Location = New System.Drawing.Point(724, 76)
        Me.ttPay1.MaxLength = 14
        Me.ttPay1.Name = "ttPay1"
        Me.ttPay1.Size = New System.Drawing.Size(73, 20)
        Me.ttPay1.TabIndex = 10
        Me.ttPay1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(730, 61)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(61, 13)
        Me.Label13.TabIndex = 67
        Me.Label13.Text = "Зарплата1"
        '
        'ttPay
        '
        Me.ttPay.Location = New System.Drawing.Point(634, 76)
        Me.ttPay.MaxLength = 14
        Me.ttPay.Name = "ttPay"
        Me.ttPay.Size = New System.Drawing.Size(73, 20)
        Me.ttPay.TabIndex = 8
        Me.ttPay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(644, 61)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(55, 13)
        Me.Label12.TabIndex = 65
        Me.Label12.Text = "Зарплата"
        '
        'cCheck
        '
        Me.cCheck.AutoSize = True
        Me.cCheck.Location = New System.Drawing.Point(613, 37)
        Me.cCheck.Name = "cCheck"
        Me.cCheck.Size = New System.Drawing.Size(15, 14)
        Me.cCheck.TabIndex = 2
        Me.cCheck.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(943, 31)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(24, 24)
        Me.Button3.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.Button3, "Поиск сотрудника")
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(644, 18)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(60, 13)
        Me.Label11.TabIndex = 63
        Me.Label11.Text = "Сотрудник"
        '
        'ttPeople
        '
        Me.ttPeople.Location = New System.Drawing.Point(634, 33)
        Me.ttPeople.MaxLength = 250
        Me.ttPeople.Name = "ttPeople"
        Me.ttPeople.ReadOnly = True
        Me.ttPeople.Size = New System.Drawing.Size(309, 20)
        Me.ttPeople.TabIndex = 4
        '
        'lsv2
        '
        Me.lsv2.AllowColumnReorder = True
        Me.lsv2.CheckBoxes = True
        Me.lsv2.ContextMenuStrip = Me.ContextMenuStrip2
        Me.lsv2.FullRowSelect = True
        Me.lsv2.GridLines = True
        Me.lsv2.HideSelection = False
        Me.lsv2.Location = New System.Drawing.Point(13, 19)
        Me.lsv2.MultiSelect = False
        Me.lsv2.Name = "lsv2"
        Me.lsv2.Size = New System.Drawing.Size(594, 91)
        Me.lsv2.TabIndex = 0
        Me.lsv2.UseCompatibleStateImageBehavior = False
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem31, Me.MenuItem32, Me.MenuItem33})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(171, 70)
        '
        'MenuItem31
        '
        Me.MenuItem31.Image = CType(resources.GetObject("MenuItem31.Image"), System.Drawing.Image)
        Me.MenuItem31.Name = "MenuItem31"
        Me.MenuItem31.Size = New System.Drawing.Size(170, 22)
        Me.MenuItem31.Text = "Сохранить"
        '
        'MenuItem32
        '
        Me.MenuItem32.Image = CType(resources.GetObject("MenuItem32.Image"), System.Drawing.Image)
        Me.MenuItem32.Name = "MenuItem32"
        Me.MenuItem32.Size = New System.Drawing.Size(170, 22)
        Me.MenuItem32.Text = "Добавить - Insert"
        '
        'MenuItem33
        '
        Me.MenuItem33.Image = CType(resources.GetObject("MenuItem33.Image"), System.Drawing.Image)
        Me.MenuItem33.Name = "MenuItem33"
        Me.MenuItem33.Size = New System.Drawing.Size(170, 22)
        Me.MenuItem33.Text = "Удаление - Delete"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "17.ico")
        Me.ImageList1.Images.SetKeyName(1, "Coadjutant.ico")
        '
        'lsv1
        '
        Me.lsv1.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lsv1.AllowColumnReorder = True
        Me.lsv1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lsv1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsv1.FullRowSelect = True
        Me.lsv1.GridLines = True
        Me.lsv1.HideSelection = False
        Me.lsv1.Location = New System.Drawing.Point(0, 59)
        Me.lsv1.Name = "lsv1"
        Me.lsv1.Size = New System.Drawing.Size(990, 312)
        Me.lsv1.TabIndex = 64
        Me.lsv1.UseCompatibleStateImageBehavior = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem20, Me.MenuItem1, Me.MenuItem2, Me.MenuItem3, Me.MenuItem23, Me.MenuItem24, Me.MenuItem25})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(274, 158)
        '
        'MenuItem20
        '
        Me.MenuItem20.Image = CType(resources.GetObject("MenuItem20.Image"), System.Drawing.Image)
        Me.MenuItem20.Name = "MenuItem20"
        Me.MenuItem20.Size = New System.Drawing.Size(273, 22)
        Me.MenuItem20.Text = "Выполненные работы - Double click"
        '
        'MenuItem1
        '
        Me.MenuItem1.Image = CType(resources.GetObject("MenuItem1.Image"), System.Drawing.Image)
        Me.MenuItem1.Name = "MenuItem1"
        Me.MenuItem1.Size = New System.Drawing.Size(273, 22)
        Me.MenuItem1.Text = "Сохранить"
        '
        'MenuItem2
        '
        Me.MenuItem2.Image = CType(resources.GetObject("MenuItem2.Image"), System.Drawing.Image)
        Me.MenuItem2.Name = "MenuItem2"
        Me.MenuItem2.Size = New System.Drawing.Size(273, 22)
        Me.MenuItem2.Text = "Добавить - Insert"
        '
        'MenuItem3
        '
        Me.MenuItem3.Image = CType(resources.GetObject("MenuItem3.Image"), System.Drawing.Image)
        Me.MenuItem3.Name = "MenuItem3"
        Me.MenuItem3.Size = New System.Drawing.Size(273, 22)
        Me.MenuItem3.Text = "Удаление - Delete"
        '
        'MenuItem23
        '
        Me.MenuItem23.Image = CType(resources.GetObject("MenuItem23.Image"), System.Drawing.Image)
        Me.MenuItem23.Name = "MenuItem23"
        Me.MenuItem23.Size = New System.Drawing.Size(273, 22)
        Me.MenuItem23.Text = "Печать"
        '
        'MenuItem24
        '
        Me.MenuItem24.Image = CType(resources.GetObject("MenuItem24.Image"), System.Drawing.Image)
        Me.MenuItem24.Name = "MenuItem24"
        Me.MenuItem24.Size = New System.Drawing.Size(273, 22)
        Me.MenuItem24.Text = "Редактировать шаблон"
        '
        'MenuItem25
        '
        Me.MenuItem25.Image = CType(resources.GetObject("MenuItem25.Image"), System.Drawing.Image)
        Me.MenuItem25.Name = "MenuItem25"
        Me.MenuItem25.Size = New System.Drawing.Size(273, 22)
        Me.MenuItem25.Text = "Показать заявку"
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Назначение кнопки"
        '
        'ToolTip2
        '
        Me.ToolTip2.AutoPopDelay = 30000
        Me.ToolTip2.InitialDelay = 500
        Me.ToolTip2.IsBalloon = True
        Me.ToolTip2.ReshowDelay = 100
        Me.ToolTip2.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip2.ToolTipTitle = "Подробно"
        '
        'frmShowPlanService
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(990, 583)
        Me.Controls.Add(Me.lsv1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Name = "frmShowPlanService"
        Me.Text = "Запланированные работы"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.pct1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.pct4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctPeople, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
