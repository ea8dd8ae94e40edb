Partial Class frmShowLicense
    Inherits KeeperLite.Parent

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShowLicense))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cNLicense = New System.Windows.Forms.CheckBox
        Me.tNLicense = New System.Windows.Forms.TextBox
        Me.cNameL = New System.Windows.Forms.CheckBox
        Me.tNameL = New System.Windows.Forms.TextBox
        Me.cInvNom = New System.Windows.Forms.CheckBox
        Me.tInvNom = New System.Windows.Forms.TextBox
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.cSupp = New System.Windows.Forms.CheckBox
        Me.cmSupp = New System.Windows.Forms.ComboBox
        Me.Button9 = New System.Windows.Forms.Button
        Me.cDateLicense = New System.Windows.Forms.CheckBox
        Me.DateLicense = New System.Windows.Forms.DateTimePicker
        Me.DateLicense1 = New System.Windows.Forms.DateTimePicker
        Me.lsv1 = New System.Windows.Forms.ListView
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem23 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem24 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem7 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Button4 = New System.Windows.Forms.Button
        Me.pct1 = New System.Windows.Forms.PictureBox
        Me.Button21 = New System.Windows.Forms.Button
        Me.Label24 = New System.Windows.Forms.Label
        Me.cmbPlacing = New System.Windows.Forms.ComboBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtSum1 = New System.Windows.Forms.TextBox
        Me.Button16 = New System.Windows.Forms.Button
        Me.txtSumU = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtSum = New System.Windows.Forms.TextBox
        Me.txtCourseU = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Button3 = New System.Windows.Forms.Button
        Me.txtPeopleL = New System.Windows.Forms.TextBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label34 = New System.Windows.Forms.Label
        Me.cmbFirm1 = New System.Windows.Forms.ComboBox
        Me.cmbSupp = New System.Windows.Forms.ComboBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.TxtNameL = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtDateLicense = New System.Windows.Forms.DateTimePicker
        Me.txtInvNom = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TxtNLicense = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TxtKeyL = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtBuyVer = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TxtCurVer = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.TxtQ = New System.Windows.Forms.TextBox
        Me.TxtDateKey = New System.Windows.Forms.DateTimePicker
        Me.Label11 = New System.Windows.Forms.Label
        Me.checkBindHard = New System.Windows.Forms.CheckBox
        Me.TxtDateR = New System.Windows.Forms.DateTimePicker
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.checkHasp = New System.Windows.Forms.CheckBox
        Me.txtDatePlacing = New System.Windows.Forms.DateTimePicker
        Me.TxtQUsers = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.checkAct = New System.Windows.Forms.CheckBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmbProg = New System.Windows.Forms.ComboBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.txtLiquidate = New System.Windows.Forms.DateTimePicker
        Me.Label25 = New System.Windows.Forms.Label
        Me.Button27 = New System.Windows.Forms.Button
        Me.Label23 = New System.Windows.Forms.Label
        Me.cmbLiquidate = New System.Windows.Forms.ComboBox
        Me.Button24 = New System.Windows.Forms.Button
        Me.Label35 = New System.Windows.Forms.Label
        Me.cmbAdd = New System.Windows.Forms.ComboBox
        Me.Button25 = New System.Windows.Forms.Button
        Me.cmbState = New System.Windows.Forms.ComboBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtPayDate = New System.Windows.Forms.DateTimePicker
        Me.txtPayNom = New System.Windows.Forms.TextBox
        Me.txtWayBillDate = New System.Windows.Forms.DateTimePicker
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtBillDate = New System.Windows.Forms.DateTimePicker
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtBillNom = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtWayBillNom = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Button13 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox3.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.pct1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cNLicense)
        Me.GroupBox3.Controls.Add(Me.tNLicense)
        Me.GroupBox3.Controls.Add(Me.cNameL)
        Me.GroupBox3.Controls.Add(Me.tNameL)
        Me.GroupBox3.Controls.Add(Me.cInvNom)
        Me.GroupBox3.Controls.Add(Me.tInvNom)
        Me.GroupBox3.Controls.Add(Me.Button12)
        Me.GroupBox3.Controls.Add(Me.Button10)
        Me.GroupBox3.Controls.Add(Me.cSupp)
        Me.GroupBox3.Controls.Add(Me.cmSupp)
        Me.GroupBox3.Controls.Add(Me.Button9)
        Me.GroupBox3.Controls.Add(Me.cDateLicense)
        Me.GroupBox3.Controls.Add(Me.DateLicense)
        Me.GroupBox3.Controls.Add(Me.DateLicense1)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox3.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(990, 59)
        Me.GroupBox3.TabIndex = 62
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Поиск"
        '
        'cNLicense
        '
        Me.cNLicense.AutoSize = True
        Me.cNLicense.Location = New System.Drawing.Point(459, 13)
        Me.cNLicense.Name = "cNLicense"
        Me.cNLicense.Size = New System.Drawing.Size(111, 17)
        Me.cNLicense.TabIndex = 33
        Me.cNLicense.Text = "Номер лицензии"
        Me.cNLicense.UseVisualStyleBackColor = True
        '
        'tNLicense
        '
        Me.tNLicense.Location = New System.Drawing.Point(457, 32)
        Me.tNLicense.MaxLength = 30
        Me.tNLicense.Name = "tNLicense"
        Me.tNLicense.Size = New System.Drawing.Size(104, 20)
        Me.tNLicense.TabIndex = 34
        '
        'cNameL
        '
        Me.cNameL.AutoSize = True
        Me.cNameL.Location = New System.Drawing.Point(227, 13)
        Me.cNameL.Name = "cNameL"
        Me.cNameL.Size = New System.Drawing.Size(153, 17)
        Me.cNameL.TabIndex = 30
        Me.cNameL.Text = "Наименование лицензии"
        Me.cNameL.UseVisualStyleBackColor = True
        '
        'tNameL
        '
        Me.tNameL.Location = New System.Drawing.Point(224, 32)
        Me.tNameL.MaxLength = 150
        Me.tNameL.Name = "tNameL"
        Me.tNameL.Size = New System.Drawing.Size(218, 20)
        Me.tNameL.TabIndex = 32
        '
        'cInvNom
        '
        Me.cInvNom.AutoSize = True
        Me.cInvNom.Location = New System.Drawing.Point(578, 13)
        Me.cInvNom.Name = "cInvNom"
        Me.cInvNom.Size = New System.Drawing.Size(81, 17)
        Me.cInvNom.TabIndex = 35
        Me.cInvNom.Text = "Инв.номер"
        Me.cInvNom.UseVisualStyleBackColor = True
        '
        'tInvNom
        '
        Me.tInvNom.Location = New System.Drawing.Point(576, 32)
        Me.tInvNom.MaxLength = 30
        Me.tInvNom.Name = "tInvNom"
        Me.tInvNom.Size = New System.Drawing.Size(82, 20)
        Me.tInvNom.TabIndex = 40
        '
        'Button12
        '
        Me.Button12.Image = CType(resources.GetObject("Button12.Image"), System.Drawing.Image)
        Me.Button12.Location = New System.Drawing.Point(850, 30)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(24, 24)
        Me.Button12.TabIndex = 47
        Me.ToolTip1.SetToolTip(Me.Button12, "Поиск в списке")
        Me.Button12.UseVisualStyleBackColor = True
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
        'cSupp
        '
        Me.cSupp.AutoSize = True
        Me.cSupp.Location = New System.Drawing.Point(675, 13)
        Me.cSupp.Name = "cSupp"
        Me.cSupp.Size = New System.Drawing.Size(84, 17)
        Me.cSupp.TabIndex = 44
        Me.cSupp.Text = "Поставщик"
        Me.cSupp.UseVisualStyleBackColor = True
        '
        'cmSupp
        '
        Me.cmSupp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmSupp.FormattingEnabled = True
        Me.cmSupp.Location = New System.Drawing.Point(673, 32)
        Me.cmSupp.MaxDropDownItems = 25
        Me.cmSupp.Name = "cmSupp"
        Me.cmSupp.Size = New System.Drawing.Size(177, 21)
        Me.cmSupp.TabIndex = 46
        '
        'Button9
        '
        Me.Button9.Image = CType(resources.GetObject("Button9.Image"), System.Drawing.Image)
        Me.Button9.Location = New System.Drawing.Point(883, 22)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(32, 32)
        Me.Button9.TabIndex = 50
        Me.ToolTip1.SetToolTip(Me.Button9, "Обновить данные")
        Me.Button9.UseVisualStyleBackColor = True
        '
        'cDateLicense
        '
        Me.cDateLicense.AutoSize = True
        Me.cDateLicense.Location = New System.Drawing.Point(71, 13)
        Me.cDateLicense.Name = "cDateLicense"
        Me.cDateLicense.Size = New System.Drawing.Size(103, 17)
        Me.cDateLicense.TabIndex = 22
        Me.cDateLicense.Text = "Дата лицензии"
        Me.cDateLicense.UseVisualStyleBackColor = True
        '
        'DateLicense
        '
        Me.DateLicense.Checked = False
        Me.DateLicense.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateLicense.Location = New System.Drawing.Point(10, 32)
        Me.DateLicense.Name = "DateLicense"
        Me.DateLicense.ShowCheckBox = True
        Me.DateLicense.Size = New System.Drawing.Size(97, 20)
        Me.DateLicense.TabIndex = 24
        '
        'DateLicense1
        '
        Me.DateLicense1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateLicense1.Location = New System.Drawing.Point(117, 32)
        Me.DateLicense1.Name = "DateLicense1"
        Me.DateLicense1.Size = New System.Drawing.Size(97, 20)
        Me.DateLicense1.TabIndex = 26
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
        Me.lsv1.Size = New System.Drawing.Size(990, 244)
        Me.lsv1.TabIndex = 63
        Me.lsv1.UseCompatibleStateImageBehavior = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem5, Me.MenuItem1, Me.MenuItem2, Me.MenuItem3, Me.MenuItem23, Me.MenuItem24, Me.MenuItem7, Me.MenuItem4})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(203, 180)
        '
        'MenuItem5
        '
        Me.MenuItem5.Image = CType(resources.GetObject("MenuItem5.Image"), System.Drawing.Image)
        Me.MenuItem5.Name = "MenuItem5"
        Me.MenuItem5.Size = New System.Drawing.Size(202, 22)
        Me.MenuItem5.Text = "Выбрать лицензию"
        '
        'MenuItem1
        '
        Me.MenuItem1.Image = CType(resources.GetObject("MenuItem1.Image"), System.Drawing.Image)
        Me.MenuItem1.Name = "MenuItem1"
        Me.MenuItem1.Size = New System.Drawing.Size(202, 22)
        Me.MenuItem1.Text = "Сохранить"
        '
        'MenuItem2
        '
        Me.MenuItem2.Image = CType(resources.GetObject("MenuItem2.Image"), System.Drawing.Image)
        Me.MenuItem2.Name = "MenuItem2"
        Me.MenuItem2.Size = New System.Drawing.Size(202, 22)
        Me.MenuItem2.Text = "Добавить - Insert"
        '
        'MenuItem3
        '
        Me.MenuItem3.Image = CType(resources.GetObject("MenuItem3.Image"), System.Drawing.Image)
        Me.MenuItem3.Name = "MenuItem3"
        Me.MenuItem3.Size = New System.Drawing.Size(202, 22)
        Me.MenuItem3.Text = "Удаление - Delete"
        '
        'MenuItem23
        '
        Me.MenuItem23.Image = CType(resources.GetObject("MenuItem23.Image"), System.Drawing.Image)
        Me.MenuItem23.Name = "MenuItem23"
        Me.MenuItem23.Size = New System.Drawing.Size(202, 22)
        Me.MenuItem23.Text = "Печать"
        '
        'MenuItem24
        '
        Me.MenuItem24.Image = CType(resources.GetObject("MenuItem24.Image"), System.Drawing.Image)
        Me.MenuItem24.Name = "MenuItem24"
        Me.MenuItem24.Size = New System.Drawing.Size(202, 22)
        Me.MenuItem24.Text = "Редактировать шаблон"
        '
        'MenuItem7
        '
        Me.MenuItem7.Image = CType(resources.GetObject("MenuItem7.Image"), System.Drawing.Image)
        Me.MenuItem7.Name = "MenuItem7"
        Me.MenuItem7.Size = New System.Drawing.Size(202, 22)
        Me.MenuItem7.Text = "Места инсталляций"
        '
        'MenuItem4
        '
        Me.MenuItem4.Image = CType(resources.GetObject("MenuItem4.Image"), System.Drawing.Image)
        Me.MenuItem4.Name = "MenuItem4"
        Me.MenuItem4.Size = New System.Drawing.Size(202, 22)
        Me.MenuItem4.Text = "Показать заявку"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(3, 16)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(984, 211)
        Me.TabControl1.TabIndex = 222
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Button4)
        Me.TabPage1.Controls.Add(Me.pct1)
        Me.TabPage1.Controls.Add(Me.Button21)
        Me.TabPage1.Controls.Add(Me.Label24)
        Me.TabPage1.Controls.Add(Me.cmbPlacing)
        Me.TabPage1.Controls.Add(Me.Label28)
        Me.TabPage1.Controls.Add(Me.txtSum1)
        Me.TabPage1.Controls.Add(Me.Button16)
        Me.TabPage1.Controls.Add(Me.txtSumU)
        Me.TabPage1.Controls.Add(Me.Label30)
        Me.TabPage1.Controls.Add(Me.Label27)
        Me.TabPage1.Controls.Add(Me.txtSum)
        Me.TabPage1.Controls.Add(Me.txtCourseU)
        Me.TabPage1.Controls.Add(Me.Label29)
        Me.TabPage1.Controls.Add(Me.Label26)
        Me.TabPage1.Controls.Add(Me.Button3)
        Me.TabPage1.Controls.Add(Me.txtPeopleL)
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Controls.Add(Me.Label34)
        Me.TabPage1.Controls.Add(Me.cmbFirm1)
        Me.TabPage1.Controls.Add(Me.cmbSupp)
        Me.TabPage1.Controls.Add(Me.Label21)
        Me.TabPage1.Controls.Add(Me.TxtNameL)
        Me.TabPage1.Controls.Add(Me.Label13)
        Me.TabPage1.Controls.Add(Me.txtDateLicense)
        Me.TabPage1.Controls.Add(Me.txtInvNom)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.TxtNLicense)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.TxtKeyL)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.txtBuyVer)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.TxtCurVer)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.TxtQ)
        Me.TabPage1.Controls.Add(Me.TxtDateKey)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.checkBindHard)
        Me.TabPage1.Controls.Add(Me.TxtDateR)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.checkHasp)
        Me.TabPage1.Controls.Add(Me.txtDatePlacing)
        Me.TabPage1.Controls.Add(Me.TxtQUsers)
        Me.TabPage1.Controls.Add(Me.Label20)
        Me.TabPage1.Controls.Add(Me.checkAct)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.cmbProg)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(976, 185)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Детальная информация"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(542, 144)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(24, 24)
        Me.Button4.TabIndex = 54
        Me.ToolTip1.SetToolTip(Me.Button4, "Нет сотрудника")
        Me.Button4.UseVisualStyleBackColor = True
        '
        'pct1
        '
        Me.pct1.Image = CType(resources.GetObject("pct1.Image"), System.Drawing.Image)
        Me.pct1.Location = New System.Drawing.Point(185, 138)
        Me.pct1.Name = "pct1"
        Me.pct1.Size = New System.Drawing.Size(16, 16)
        Me.pct1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pct1.TabIndex = 257
        Me.pct1.TabStop = False
        Me.pct1.Visible = False
        '
        'Button21
        '
        Me.Button21.Image = CType(resources.GetObject("Button21.Image"), System.Drawing.Image)
        Me.Button21.Location = New System.Drawing.Point(951, 144)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(24, 24)
        Me.Button21.TabIndex = 60
        Me.ToolTip1.SetToolTip(Me.Button21, "Поиск в списке")
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(806, 132)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(105, 13)
        Me.Label24.TabIndex = 254
        Me.Label24.Text = "Причина установки"
        '
        'cmbPlacing
        '
        Me.cmbPlacing.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPlacing.Location = New System.Drawing.Point(799, 146)
        Me.cmbPlacing.MaxDropDownItems = 25
        Me.cmbPlacing.Name = "cmbPlacing"
        Me.cmbPlacing.Size = New System.Drawing.Size(152, 21)
        Me.cmbPlacing.TabIndex = 58
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(861, 90)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(68, 13)
        Me.Label28.TabIndex = 253
        Me.Label28.Text = "Стоимость1"
        '
        'txtSum1
        '
        Me.txtSum1.Location = New System.Drawing.Point(855, 105)
        Me.txtSum1.MaxLength = 15
        Me.txtSum1.Name = "txtSum1"
        Me.txtSum1.Size = New System.Drawing.Size(84, 20)
        Me.txtSum1.TabIndex = 42
        Me.txtSum1.Text = "0"
        Me.txtSum1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Button16
        '
        Me.Button16.Image = CType(resources.GetObject("Button16.Image"), System.Drawing.Image)
        Me.Button16.Location = New System.Drawing.Point(939, 61)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(22, 22)
        Me.Button16.TabIndex = 30
        Me.ToolTip1.SetToolTip(Me.Button16, "Вычислить")
        '
        'txtSumU
        '
        Me.txtSumU.Location = New System.Drawing.Point(855, 62)
        Me.txtSumU.MaxLength = 15
        Me.txtSumU.Name = "txtSumU"
        Me.txtSumU.Size = New System.Drawing.Size(84, 20)
        Me.txtSumU.TabIndex = 28
        Me.txtSumU.Text = "0"
        Me.txtSumU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(861, 46)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(95, 13)
        Me.Label30.TabIndex = 251
        Me.Label30.Text = "Стоимость в У.Е."
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(639, 46)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(62, 13)
        Me.Label27.TabIndex = 248
        Me.Label27.Text = "Стоимость"
        '
        'txtSum
        '
        Me.txtSum.Location = New System.Drawing.Point(633, 62)
        Me.txtSum.MaxLength = 15
        Me.txtSum.Name = "txtSum"
        Me.txtSum.Size = New System.Drawing.Size(95, 20)
        Me.txtSum.TabIndex = 24
        Me.txtSum.Text = "0"
        Me.txtSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtCourseU
        '
        Me.txtCourseU.Location = New System.Drawing.Point(744, 62)
        Me.txtCourseU.MaxLength = 15
        Me.txtCourseU.Name = "txtCourseU"
        Me.txtCourseU.Size = New System.Drawing.Size(96, 20)
        Me.txtCourseU.TabIndex = 26
        Me.txtCourseU.Text = "0"
        Me.txtCourseU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(750, 46)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(55, 13)
        Me.Label29.TabIndex = 246
        Me.Label29.Text = "Курс У.Е."
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(280, 132)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(141, 13)
        Me.Label26.TabIndex = 230
        Me.Label26.Text = "Ответственный сотрудник"
        '
        'Button3
        '
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(518, 144)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(24, 24)
        Me.Button3.TabIndex = 52
        Me.ToolTip1.SetToolTip(Me.Button3, "Поиск сотрудника")
        '
        'txtPeopleL
        '
        Me.txtPeopleL.Location = New System.Drawing.Point(266, 146)
        Me.txtPeopleL.MaxLength = 60
        Me.txtPeopleL.Name = "txtPeopleL"
        Me.txtPeopleL.ReadOnly = True
        Me.txtPeopleL.Size = New System.Drawing.Size(252, 20)
        Me.txtPeopleL.TabIndex = 50
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(809, 103)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(24, 24)
        Me.Button2.TabIndex = 40
        Me.ToolTip1.SetToolTip(Me.Button2, "Поиск в списке")
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(593, 132)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(71, 13)
        Me.Label34.TabIndex = 208
        Me.Label34.Text = "Плательщик"
        '
        'cmbFirm1
        '
        Me.cmbFirm1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFirm1.Location = New System.Drawing.Point(581, 146)
        Me.cmbFirm1.MaxDropDownItems = 25
        Me.cmbFirm1.Name = "cmbFirm1"
        Me.cmbFirm1.Size = New System.Drawing.Size(205, 21)
        Me.cmbFirm1.TabIndex = 56
        '
        'cmbSupp
        '
        Me.cmbSupp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSupp.Location = New System.Drawing.Point(581, 105)
        Me.cmbSupp.MaxDropDownItems = 25
        Me.cmbSupp.Name = "cmbSupp"
        Me.cmbSupp.Size = New System.Drawing.Size(228, 21)
        Me.cmbSupp.TabIndex = 38
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(593, 90)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(65, 13)
        Me.Label21.TabIndex = 204
        Me.Label21.Text = "Поставщик"
        '
        'TxtNameL
        '
        Me.TxtNameL.Location = New System.Drawing.Point(114, 25)
        Me.TxtNameL.MaxLength = 150
        Me.TxtNameL.Name = "TxtNameL"
        Me.TxtNameL.Size = New System.Drawing.Size(307, 20)
        Me.TxtNameL.TabIndex = 4
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(12, 10)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(84, 13)
        Me.Label13.TabIndex = 119
        Me.Label13.Text = "Дата лицензии"
        '
        'txtDateLicense
        '
        Me.txtDateLicense.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDateLicense.Location = New System.Drawing.Point(6, 25)
        Me.txtDateLicense.Name = "txtDateLicense"
        Me.txtDateLicense.Size = New System.Drawing.Size(96, 20)
        Me.txtDateLicense.TabIndex = 2
        '
        'txtInvNom
        '
        Me.txtInvNom.Location = New System.Drawing.Point(6, 62)
        Me.txtInvNom.MaxLength = 30
        Me.txtInvNom.Name = "txtInvNom"
        Me.txtInvNom.Size = New System.Drawing.Size(85, 20)
        Me.txtInvNom.TabIndex = 16
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 47)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 13)
        Me.Label3.TabIndex = 120
        Me.Label3.Text = "Инвент. номер"
        '
        'TxtNLicense
        '
        Me.TxtNLicense.Location = New System.Drawing.Point(6, 105)
        Me.TxtNLicense.MaxLength = 80
        Me.TxtNLicense.Name = "TxtNLicense"
        Me.TxtNLicense.Size = New System.Drawing.Size(85, 20)
        Me.TxtNLicense.TabIndex = 32
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 90)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 13)
        Me.Label1.TabIndex = 122
        Me.Label1.Text = "Номер лицензии"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(122, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(134, 13)
        Me.Label2.TabIndex = 124
        Me.Label2.Text = "Наименование лицензии"
        '
        'TxtKeyL
        '
        Me.TxtKeyL.Location = New System.Drawing.Point(114, 62)
        Me.TxtKeyL.MaxLength = 150
        Me.TxtKeyL.Name = "TxtKeyL"
        Me.TxtKeyL.Size = New System.Drawing.Size(256, 20)
        Me.TxtKeyL.TabIndex = 18
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(122, 47)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(126, 13)
        Me.Label4.TabIndex = 126
        Me.Label4.Text = "Регистрационный ключ"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(441, 10)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(86, 13)
        Me.Label7.TabIndex = 128
        Me.Label7.Text = "№ купл. версии"
        '
        'txtBuyVer
        '
        Me.txtBuyVer.Location = New System.Drawing.Point(433, 25)
        Me.txtBuyVer.MaxLength = 20
        Me.txtBuyVer.Name = "txtBuyVer"
        Me.txtBuyVer.Size = New System.Drawing.Size(85, 20)
        Me.txtBuyVer.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(441, 47)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(94, 13)
        Me.Label5.TabIndex = 130
        Me.Label5.Text = "№ текущ. версии"
        '
        'TxtCurVer
        '
        Me.TxtCurVer.Location = New System.Drawing.Point(433, 62)
        Me.TxtCurVer.MaxLength = 20
        Me.TxtCurVer.Name = "TxtCurVer"
        Me.TxtCurVer.Size = New System.Drawing.Size(85, 20)
        Me.TxtCurVer.TabIndex = 20
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(542, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(92, 13)
        Me.Label6.TabIndex = 132
        Me.Label6.Text = "Кол-во лицензий"
        '
        'TxtQ
        '
        Me.TxtQ.Location = New System.Drawing.Point(533, 25)
        Me.TxtQ.MaxLength = 14
        Me.TxtQ.Name = "TxtQ"
        Me.TxtQ.Size = New System.Drawing.Size(85, 20)
        Me.TxtQ.TabIndex = 8
        Me.TxtQ.Text = "0"
        Me.TxtQ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'TxtDateKey
        '
        Me.TxtDateKey.Checked = False
        Me.TxtDateKey.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.TxtDateKey.Location = New System.Drawing.Point(855, 25)
        Me.TxtDateKey.Name = "TxtDateKey"
        Me.TxtDateKey.ShowCheckBox = True
        Me.TxtDateKey.Size = New System.Drawing.Size(96, 20)
        Me.TxtDateKey.TabIndex = 14
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(851, 10)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(119, 13)
        Me.Label11.TabIndex = 151
        Me.Label11.Text = "Дата оконч. лицензии"
        '
        'checkBindHard
        '
        Me.checkBindHard.AutoSize = True
        Me.checkBindHard.Location = New System.Drawing.Point(6, 163)
        Me.checkBindHard.Name = "checkBindHard"
        Me.checkBindHard.Size = New System.Drawing.Size(255, 17)
        Me.checkBindHard.TabIndex = 48
        Me.checkBindHard.Text = "Привязывается к аппаратному обеспечению"
        Me.checkBindHard.UseVisualStyleBackColor = True
        '
        'TxtDateR
        '
        Me.TxtDateR.Checked = False
        Me.TxtDateR.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.TxtDateR.Location = New System.Drawing.Point(744, 25)
        Me.TxtDateR.Name = "TxtDateR"
        Me.TxtDateR.ShowCheckBox = True
        Me.TxtDateR.Size = New System.Drawing.Size(96, 20)
        Me.TxtDateR.TabIndex = 12
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(542, 47)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(77, 13)
        Me.Label8.TabIndex = 134
        Me.Label8.Text = "Кол-во польз."
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(737, 10)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(110, 13)
        Me.Label10.TabIndex = 149
        Me.Label10.Text = "Срок беспл. обновл."
        '
        'checkHasp
        '
        Me.checkHasp.AutoSize = True
        Me.checkHasp.Location = New System.Drawing.Point(6, 147)
        Me.checkHasp.Name = "checkHasp"
        Me.checkHasp.Size = New System.Drawing.Size(142, 17)
        Me.checkHasp.TabIndex = 46
        Me.checkHasp.Text = "Есть аппаратный ключ"
        Me.checkHasp.UseVisualStyleBackColor = True
        '
        'txtDatePlacing
        '
        Me.txtDatePlacing.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDatePlacing.Location = New System.Drawing.Point(633, 25)
        Me.txtDatePlacing.Name = "txtDatePlacing"
        Me.txtDatePlacing.Size = New System.Drawing.Size(96, 20)
        Me.txtDatePlacing.TabIndex = 10
        '
        'TxtQUsers
        '
        Me.TxtQUsers.Location = New System.Drawing.Point(534, 62)
        Me.TxtQUsers.MaxLength = 14
        Me.TxtQUsers.Name = "TxtQUsers"
        Me.TxtQUsers.Size = New System.Drawing.Size(85, 20)
        Me.TxtQUsers.TabIndex = 22
        Me.TxtQUsers.Text = "0"
        Me.TxtQUsers.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(642, 10)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(88, 13)
        Me.Label20.TabIndex = 147
        Me.Label20.Text = "Дата установки"
        '
        'checkAct
        '
        Me.checkAct.AutoSize = True
        Me.checkAct.Location = New System.Drawing.Point(6, 131)
        Me.checkAct.Name = "checkAct"
        Me.checkAct.Size = New System.Drawing.Size(135, 17)
        Me.checkAct.TabIndex = 44
        Me.checkAct.Text = "Требуется активация"
        Me.checkAct.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(518, 103)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(24, 24)
        Me.Button1.TabIndex = 36
        Me.ToolTip1.SetToolTip(Me.Button1, "Поиск в списке")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(122, 90)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(146, 13)
        Me.Label9.TabIndex = 136
        Me.Label9.Text = "Программное обеспечение"
        '
        'cmbProg
        '
        Me.cmbProg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProg.FormattingEnabled = True
        Me.cmbProg.Location = New System.Drawing.Point(114, 105)
        Me.cmbProg.MaxDropDownItems = 25
        Me.cmbProg.Name = "cmbProg"
        Me.cmbProg.Size = New System.Drawing.Size(404, 21)
        Me.cmbProg.TabIndex = 34
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.txtLiquidate)
        Me.TabPage2.Controls.Add(Me.Label25)
        Me.TabPage2.Controls.Add(Me.Button27)
        Me.TabPage2.Controls.Add(Me.Label23)
        Me.TabPage2.Controls.Add(Me.cmbLiquidate)
        Me.TabPage2.Controls.Add(Me.Button24)
        Me.TabPage2.Controls.Add(Me.Label35)
        Me.TabPage2.Controls.Add(Me.cmbAdd)
        Me.TabPage2.Controls.Add(Me.Button25)
        Me.TabPage2.Controls.Add(Me.cmbState)
        Me.TabPage2.Controls.Add(Me.Label22)
        Me.TabPage2.Controls.Add(Me.txtNote)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.txtPayDate)
        Me.TabPage2.Controls.Add(Me.txtPayNom)
        Me.TabPage2.Controls.Add(Me.txtWayBillDate)
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.txtBillDate)
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.txtBillNom)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.txtWayBillNom)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(976, 185)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Дополнительно"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'txtLiquidate
        '
        Me.txtLiquidate.Checked = False
        Me.txtLiquidate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtLiquidate.Location = New System.Drawing.Point(238, 76)
        Me.txtLiquidate.Name = "txtLiquidate"
        Me.txtLiquidate.ShowCheckBox = True
        Me.txtLiquidate.Size = New System.Drawing.Size(96, 20)
        Me.txtLiquidate.TabIndex = 26
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(249, 59)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(84, 13)
        Me.Label25.TabIndex = 231
        Me.Label25.Text = "Дата списания"
        '
        'Button27
        '
        Me.Button27.Image = CType(resources.GetObject("Button27.Image"), System.Drawing.Image)
        Me.Button27.Location = New System.Drawing.Point(430, 118)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(24, 24)
        Me.Button27.TabIndex = 34
        Me.ToolTip1.SetToolTip(Me.Button27, "Поиск в списке")
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(251, 103)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(101, 13)
        Me.Label23.TabIndex = 228
        Me.Label23.Text = "Причина списания"
        '
        'cmbLiquidate
        '
        Me.cmbLiquidate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLiquidate.Location = New System.Drawing.Point(238, 120)
        Me.cmbLiquidate.MaxDropDownItems = 25
        Me.cmbLiquidate.Name = "cmbLiquidate"
        Me.cmbLiquidate.Size = New System.Drawing.Size(192, 21)
        Me.cmbLiquidate.TabIndex = 32
        '
        'Button24
        '
        Me.Button24.Image = CType(resources.GetObject("Button24.Image"), System.Drawing.Image)
        Me.Button24.Location = New System.Drawing.Point(200, 118)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(24, 24)
        Me.Button24.TabIndex = 30
        Me.ToolTip1.SetToolTip(Me.Button24, "Поиск в списке")
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(20, 103)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(70, 13)
        Me.Label35.TabIndex = 227
        Me.Label35.Text = "Дополнение"
        '
        'cmbAdd
        '
        Me.cmbAdd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAdd.Location = New System.Drawing.Point(8, 120)
        Me.cmbAdd.MaxDropDownItems = 25
        Me.cmbAdd.Name = "cmbAdd"
        Me.cmbAdd.Size = New System.Drawing.Size(192, 21)
        Me.cmbAdd.TabIndex = 28
        '
        'Button25
        '
        Me.Button25.Image = CType(resources.GetObject("Button25.Image"), System.Drawing.Image)
        Me.Button25.Location = New System.Drawing.Point(200, 74)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(24, 24)
        Me.Button25.TabIndex = 24
        Me.ToolTip1.SetToolTip(Me.Button25, "Поиск в списке")
        '
        'cmbState
        '
        Me.cmbState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbState.Location = New System.Drawing.Point(8, 76)
        Me.cmbState.MaxDropDownItems = 25
        Me.cmbState.Name = "cmbState"
        Me.cmbState.Size = New System.Drawing.Size(192, 21)
        Me.cmbState.TabIndex = 22
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(22, 59)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(61, 13)
        Me.Label22.TabIndex = 222
        Me.Label22.Text = "Состояние"
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(654, 30)
        Me.txtNote.MaxLength = 150
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(320, 132)
        Me.txtNote.TabIndex = 36
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(669, 15)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(70, 13)
        Me.Label12.TabIndex = 204
        Me.Label12.Text = "Примечание"
        '
        'txtPayDate
        '
        Me.txtPayDate.Checked = False
        Me.txtPayDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtPayDate.Location = New System.Drawing.Point(533, 30)
        Me.txtPayDate.Name = "txtPayDate"
        Me.txtPayDate.ShowCheckBox = True
        Me.txtPayDate.Size = New System.Drawing.Size(96, 20)
        Me.txtPayDate.TabIndex = 20
        '
        'txtPayNom
        '
        Me.txtPayNom.Location = New System.Drawing.Point(442, 30)
        Me.txtPayNom.MaxLength = 60
        Me.txtPayNom.Name = "txtPayNom"
        Me.txtPayNom.Size = New System.Drawing.Size(72, 20)
        Me.txtPayNom.TabIndex = 18
        '
        'txtWayBillDate
        '
        Me.txtWayBillDate.Checked = False
        Me.txtWayBillDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtWayBillDate.Location = New System.Drawing.Point(327, 30)
        Me.txtWayBillDate.Name = "txtWayBillDate"
        Me.txtWayBillDate.ShowCheckBox = True
        Me.txtWayBillDate.Size = New System.Drawing.Size(96, 20)
        Me.txtWayBillDate.TabIndex = 16
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(444, 14)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(58, 13)
        Me.Label19.TabIndex = 214
        Me.Label19.Text = "Платёжка"
        '
        'txtBillDate
        '
        Me.txtBillDate.Checked = False
        Me.txtBillDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtBillDate.Location = New System.Drawing.Point(121, 30)
        Me.txtBillDate.Name = "txtBillDate"
        Me.txtBillDate.ShowCheckBox = True
        Me.txtBillDate.Size = New System.Drawing.Size(96, 20)
        Me.txtBillDate.TabIndex = 12
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(557, 14)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(20, 13)
        Me.Label18.TabIndex = 215
        Me.Label18.Text = "От"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(333, 14)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(20, 13)
        Me.Label14.TabIndex = 213
        Me.Label14.Text = "От"
        '
        'txtBillNom
        '
        Me.txtBillNom.Location = New System.Drawing.Point(8, 30)
        Me.txtBillNom.MaxLength = 60
        Me.txtBillNom.Name = "txtBillNom"
        Me.txtBillNom.Size = New System.Drawing.Size(96, 20)
        Me.txtBillNom.TabIndex = 10
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(238, 14)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(63, 13)
        Me.Label15.TabIndex = 212
        Me.Label15.Text = "Накладная"
        '
        'txtWayBillNom
        '
        Me.txtWayBillNom.Location = New System.Drawing.Point(236, 30)
        Me.txtWayBillNom.MaxLength = 60
        Me.txtWayBillNom.Name = "txtWayBillNom"
        Me.txtWayBillNom.Size = New System.Drawing.Size(72, 20)
        Me.txtWayBillNom.TabIndex = 14
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(124, 14)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(64, 13)
        Me.Label16.TabIndex = 211
        Me.Label16.Text = "Дата счета"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(16, 14)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(72, 13)
        Me.Label17.TabIndex = 210
        Me.Label17.Text = "Номер счета"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Button13)
        Me.GroupBox2.Controls.Add(Me.Button5)
        Me.GroupBox2.Controls.Add(Me.Button6)
        Me.GroupBox2.Controls.Add(Me.Button7)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox2.Location = New System.Drawing.Point(0, 533)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(990, 50)
        Me.GroupBox2.TabIndex = 223
        Me.GroupBox2.TabStop = False
        '
        'Button13
        '
        Me.Button13.Image = CType(resources.GetObject("Button13.Image"), System.Drawing.Image)
        Me.Button13.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button13.Location = New System.Drawing.Point(585, 13)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(83, 32)
        Me.Button13.TabIndex = 209
        Me.Button13.Text = "Помощь"
        Me.Button13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button5.Location = New System.Drawing.Point(318, 13)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(83, 32)
        Me.Button5.TabIndex = 206
        Me.Button5.Text = "Сохранить"
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button6
        '
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button6.Location = New System.Drawing.Point(496, 13)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(83, 32)
        Me.Button6.TabIndex = 208
        Me.Button6.Text = "Удаление"
        Me.Button6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button7
        '
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button7.Location = New System.Drawing.Point(407, 13)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(83, 32)
        Me.Button7.TabIndex = 207
        Me.Button7.Text = "Добавить"
        Me.Button7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ShowAlways = True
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
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TabControl1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(0, 303)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(990, 230)
        Me.GroupBox1.TabIndex = 224
        Me.GroupBox1.TabStop = False
        '
        'frmShowLicense
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(990, 583)
        Me.Controls.Add(Me.lsv1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Name = "frmShowLicense"
        Me.Text = "Лицензии"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.pct1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
