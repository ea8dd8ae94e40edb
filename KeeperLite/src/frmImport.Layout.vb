Partial Public Class frmImport
    Inherits KeeperLite.Parent

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImport))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pg1 = New System.Windows.Forms.ProgressBar()
        Me.btnOpen = New System.Windows.Forms.Button()
        Me.cmb1 = New System.Windows.Forms.ComboBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.tinvnom = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tbillnom = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmbSupp = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.twaybillnom = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cmbPayer = New System.Windows.Forms.ComboBox()
        Me.cmb_Add = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.cmb_Placing = New System.Windows.Forms.ComboBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cmb_State = New System.Windows.Forms.ComboBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.cmb_driver = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tpaynom = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.cmb_liquidate = New System.Windows.Forms.ComboBox()
        Me.tdatepost = New System.Windows.Forms.DateTimePicker()
        Me.tdateplacing = New System.Windows.Forms.DateTimePicker()
        Me.tbilldate = New System.Windows.Forms.DateTimePicker()
        Me.twaybilldate = New System.Windows.Forms.DateTimePicker()
        Me.tpayldate = New System.Windows.Forms.DateTimePicker()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.trv = New System.Windows.Forms.TreeView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.item_move = New System.Windows.Forms.ToolStripMenuItem()
        Me.item_remove = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.t_Capacity = New System.Windows.Forms.TextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.t_note = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.t_nametype = New System.Windows.Forms.TextBox()
        Me.t_namecorp = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.t_namemodel = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.t_sernom = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.trv1 = New System.Windows.Forms.TreeView()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.pg1)
        Me.GroupBox1.Controls.Add(Me.btnOpen)
        Me.GroupBox1.Controls.Add(Me.cmb1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(842, 42)
        Me.GroupBox1.TabIndex = 51
        Me.GroupBox1.TabStop = False
        '
        'Label23
        '
        Me.Label23.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label23.Location = New System.Drawing.Point(656, 17)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(174, 15)
        Me.Label23.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(378, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Формат файла"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'pg1
        '
        Me.pg1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pg1.Location = New System.Drawing.Point(13, 16)
        Me.pg1.Name = "pg1"
        Me.pg1.Size = New System.Drawing.Size(357, 16)
        Me.pg1.TabIndex = 5
        '
        'btnOpen
        '
        Me.btnOpen.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOpen.Image = CType(resources.GetObject("btnOpen.Image"), System.Drawing.Image)
        Me.btnOpen.Location = New System.Drawing.Point(624, 12)
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(24, 24)
        Me.btnOpen.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.btnOpen, "Выбрать файл")
        '
        'cmb1
        '
        Me.cmb1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmb1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb1.Location = New System.Drawing.Point(465, 14)
        Me.cmb1.Name = "cmb1"
        Me.cmb1.Size = New System.Drawing.Size(159, 21)
        Me.cmb1.TabIndex = 6
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Button6)
        Me.GroupBox3.Controls.Add(Me.Button5)
        Me.GroupBox3.Controls.Add(Me.Button4)
        Me.GroupBox3.Controls.Add(Me.Button3)
        Me.GroupBox3.Controls.Add(Me.Button1)
        Me.GroupBox3.Controls.Add(Me.Button9)
        Me.GroupBox3.Controls.Add(Me.tinvnom)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.tbillnom)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.cmbSupp)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.twaybillnom)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.cmbPayer)
        Me.GroupBox3.Controls.Add(Me.cmb_Add)
        Me.GroupBox3.Controls.Add(Me.Label18)
        Me.GroupBox3.Controls.Add(Me.Label19)
        Me.GroupBox3.Controls.Add(Me.cmb_Placing)
        Me.GroupBox3.Controls.Add(Me.Label20)
        Me.GroupBox3.Controls.Add(Me.cmb_State)
        Me.GroupBox3.Controls.Add(Me.Label22)
        Me.GroupBox3.Controls.Add(Me.cmb_driver)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.tpaynom)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.Label21)
        Me.GroupBox3.Controls.Add(Me.cmb_liquidate)
        Me.GroupBox3.Controls.Add(Me.tdatepost)
        Me.GroupBox3.Controls.Add(Me.tdateplacing)
        Me.GroupBox3.Controls.Add(Me.tbilldate)
        Me.GroupBox3.Controls.Add(Me.twaybilldate)
        Me.GroupBox3.Controls.Add(Me.tpayldate)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox3.Location = New System.Drawing.Point(0, 42)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(842, 137)
        Me.GroupBox3.TabIndex = 52
        Me.GroupBox3.TabStop = False
        '
        'Button6
        '
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.Location = New System.Drawing.Point(192, 102)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(24, 24)
        Me.Button6.TabIndex = 51
        Me.ToolTip1.SetToolTip(Me.Button6, "Поиск в списке")
        '
        'Button5
        '
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.Location = New System.Drawing.Point(396, 102)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(24, 24)
        Me.Button5.TabIndex = 53
        Me.ToolTip1.SetToolTip(Me.Button5, "Поиск в списке")
        '
        'Button4
        '
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(600, 61)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(24, 24)
        Me.Button4.TabIndex = 43
        Me.ToolTip1.SetToolTip(Me.Button4, "Поиск в списке")
        '
        'Button3
        '
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(600, 102)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(24, 24)
        Me.Button3.TabIndex = 56
        Me.ToolTip1.SetToolTip(Me.Button3, "Поиск в списке")
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(812, 102)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(24, 24)
        Me.Button1.TabIndex = 58
        Me.ToolTip1.SetToolTip(Me.Button1, "Поиск в списке")
        '
        'Button9
        '
        Me.Button9.Image = CType(resources.GetObject("Button9.Image"), System.Drawing.Image)
        Me.Button9.Location = New System.Drawing.Point(812, 22)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(24, 24)
        Me.Button9.TabIndex = 37
        Me.ToolTip1.SetToolTip(Me.Button9, "Поиск в списке")
        '
        'tinvnom
        '
        Me.tinvnom.Location = New System.Drawing.Point(8, 24)
        Me.tinvnom.MaxLength = 40
        Me.tinvnom.Name = "tinvnom"
        Me.tinvnom.Size = New System.Drawing.Size(184, 20)
        Me.tinvnom.TabIndex = 18
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(10, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(111, 13)
        Me.Label7.TabIndex = 19
        Me.Label7.Text = "Инвентарный номер"
        '
        'tbillnom
        '
        Me.tbillnom.Location = New System.Drawing.Point(220, 24)
        Me.tbillnom.MaxLength = 30
        Me.tbillnom.Name = "tbillnom"
        Me.tbillnom.Size = New System.Drawing.Size(71, 20)
        Me.tbillnom.TabIndex = 20
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(220, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 13)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "Номер счёта"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(322, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 13)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "Дата счёта"
        '
        'cmbSupp
        '
        Me.cmbSupp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSupp.Location = New System.Drawing.Point(628, 24)
        Me.cmbSupp.MaxDropDownItems = 30
        Me.cmbSupp.Name = "cmbSupp"
        Me.cmbSupp.Size = New System.Drawing.Size(184, 21)
        Me.cmbSupp.TabIndex = 36
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(631, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(65, 13)
        Me.Label12.TabIndex = 29
        Me.Label12.Text = "Поставщик"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(120, 48)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(88, 13)
        Me.Label14.TabIndex = 39
        Me.Label14.Text = "Дата установки"
        '
        'twaybillnom
        '
        Me.twaybillnom.Location = New System.Drawing.Point(424, 24)
        Me.twaybillnom.MaxLength = 30
        Me.twaybillnom.Name = "twaybillnom"
        Me.twaybillnom.Size = New System.Drawing.Size(71, 20)
        Me.twaybillnom.TabIndex = 32
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(425, 8)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(77, 13)
        Me.Label17.TabIndex = 33
        Me.Label17.Text = "Накладная №"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(535, 8)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(20, 13)
        Me.Label16.TabIndex = 35
        Me.Label16.Text = "От"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(220, 48)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(71, 13)
        Me.Label15.TabIndex = 37
        Me.Label15.Text = "Плательщик"
        '
        'cmbPayer
        '
        Me.cmbPayer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPayer.Location = New System.Drawing.Point(220, 63)
        Me.cmbPayer.MaxDropDownItems = 25
        Me.cmbPayer.Name = "cmbPayer"
        Me.cmbPayer.Size = New System.Drawing.Size(176, 21)
        Me.cmbPayer.TabIndex = 41
        '
        'cmb_Add
        '
        Me.cmb_Add.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Add.Location = New System.Drawing.Point(424, 63)
        Me.cmb_Add.MaxDropDownItems = 30
        Me.cmb_Add.Name = "cmb_Add"
        Me.cmb_Add.Size = New System.Drawing.Size(176, 21)
        Me.cmb_Add.TabIndex = 42
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(425, 48)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(70, 13)
        Me.Label18.TabIndex = 41
        Me.Label18.Text = "Дополнение"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(10, 88)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(105, 13)
        Me.Label19.TabIndex = 43
        Me.Label19.Text = "Причина установки"
        '
        'cmb_Placing
        '
        Me.cmb_Placing.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_Placing.Location = New System.Drawing.Point(8, 104)
        Me.cmb_Placing.MaxDropDownItems = 30
        Me.cmb_Placing.Name = "cmb_Placing"
        Me.cmb_Placing.Size = New System.Drawing.Size(184, 21)
        Me.cmb_Placing.TabIndex = 50
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(220, 87)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(113, 13)
        Me.Label20.TabIndex = 45
        Me.Label20.Text = "Данные о состоянии"
        '
        'cmb_State
        '
        Me.cmb_State.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_State.Location = New System.Drawing.Point(220, 104)
        Me.cmb_State.MaxDropDownItems = 30
        Me.cmb_State.Name = "cmb_State"
        Me.cmb_State.Size = New System.Drawing.Size(176, 21)
        Me.cmb_State.TabIndex = 52
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(425, 87)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(92, 13)
        Me.Label22.TabIndex = 47
        Me.Label22.Text = "Хар-ка драйвера"
        '
        'cmb_driver
        '
        Me.cmb_driver.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_driver.Location = New System.Drawing.Point(424, 104)
        Me.cmb_driver.MaxDropDownItems = 30
        Me.cmb_driver.Name = "cmb_driver"
        Me.cmb_driver.Size = New System.Drawing.Size(176, 21)
        Me.cmb_driver.TabIndex = 55
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(8, 48)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(100, 13)
        Me.Label13.TabIndex = 31
        Me.Label13.Text = "Дата поступления"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(631, 48)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 13)
        Me.Label10.TabIndex = 25
        Me.Label10.Text = "Платёжка №"
        '
        'tpaynom
        '
        Me.tpaynom.Location = New System.Drawing.Point(628, 63)
        Me.tpaynom.MaxLength = 30
        Me.tpaynom.Name = "tpaynom"
        Me.tpaynom.Size = New System.Drawing.Size(79, 20)
        Me.tpaynom.TabIndex = 44
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(749, 48)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(20, 13)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "От"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(631, 88)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(113, 13)
        Me.Label21.TabIndex = 49
        Me.Label21.Text = "Причина ликвидации"
        '
        'cmb_liquidate
        '
        Me.cmb_liquidate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_liquidate.Location = New System.Drawing.Point(628, 104)
        Me.cmb_liquidate.MaxDropDownItems = 30
        Me.cmb_liquidate.Name = "cmb_liquidate"
        Me.cmb_liquidate.Size = New System.Drawing.Size(184, 21)
        Me.cmb_liquidate.TabIndex = 57
        '
        'tdatepost
        '
        Me.tdatepost.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.tdatepost.Location = New System.Drawing.Point(8, 63)
        Me.tdatepost.Name = "tdatepost"
        Me.tdatepost.Size = New System.Drawing.Size(83, 20)
        Me.tdatepost.TabIndex = 38
        '
        'tdateplacing
        '
        Me.tdateplacing.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.tdateplacing.Location = New System.Drawing.Point(110, 63)
        Me.tdateplacing.Name = "tdateplacing"
        Me.tdateplacing.Size = New System.Drawing.Size(83, 20)
        Me.tdateplacing.TabIndex = 39
        '
        'tbilldate
        '
        Me.tbilldate.Checked = False
        Me.tbilldate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.tbilldate.Location = New System.Drawing.Point(301, 24)
        Me.tbilldate.Name = "tbilldate"
        Me.tbilldate.ShowCheckBox = True
        Me.tbilldate.Size = New System.Drawing.Size(95, 20)
        Me.tbilldate.TabIndex = 22
        '
        'twaybilldate
        '
        Me.twaybilldate.Checked = False
        Me.twaybilldate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.twaybilldate.Location = New System.Drawing.Point(505, 24)
        Me.twaybilldate.Name = "twaybilldate"
        Me.twaybilldate.ShowCheckBox = True
        Me.twaybilldate.Size = New System.Drawing.Size(95, 20)
        Me.twaybilldate.TabIndex = 34
        '
        'tpayldate
        '
        Me.tpayldate.Checked = False
        Me.tpayldate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.tpayldate.Location = New System.Drawing.Point(717, 63)
        Me.tpayldate.Name = "tpayldate"
        Me.tpayldate.ShowCheckBox = True
        Me.tpayldate.Size = New System.Drawing.Size(95, 20)
        Me.tpayldate.TabIndex = 48
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 179)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox4)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Size = New System.Drawing.Size(842, 311)
        Me.SplitContainer1.SplitterDistance = 281
        Me.SplitContainer1.TabIndex = 53
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.trv)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(281, 311)
        Me.GroupBox4.TabIndex = 55
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = " Устройства "
        '
        'trv
        '
        Me.trv.CheckBoxes = True
        Me.trv.ContextMenuStrip = Me.ContextMenuStrip1
        Me.trv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trv.FullRowSelect = True
        Me.trv.HideSelection = False
        Me.trv.HotTracking = True
        Me.trv.Location = New System.Drawing.Point(3, 16)
        Me.trv.Name = "trv"
        Me.trv.Size = New System.Drawing.Size(275, 292)
        Me.trv.TabIndex = 91
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem1, Me.item_move, Me.item_remove, Me.ToolStripMenuItem1, Me.MenuItem5, Me.MenuItem3, Me.MenuItem4, Me.MenuItem11})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(239, 164)
        '
        'MenuItem1
        '
        Me.MenuItem1.Image = CType(resources.GetObject("MenuItem1.Image"), System.Drawing.Image)
        Me.MenuItem1.Name = "MenuItem1"
        Me.MenuItem1.Size = New System.Drawing.Size(238, 22)
        Me.MenuItem1.Text = "Захватить объект"
        '
        'item_move
        '
        Me.item_move.Image = CType(resources.GetObject("item_move.Image"), System.Drawing.Image)
        Me.item_move.Name = "item_move"
        Me.item_move.Size = New System.Drawing.Size(238, 22)
        Me.item_move.Text = "Переместить в контейнер "
        '
        'item_remove
        '
        Me.item_remove.Image = CType(resources.GetObject("item_remove.Image"), System.Drawing.Image)
        Me.item_remove.Name = "item_remove"
        Me.item_remove.Size = New System.Drawing.Size(238, 22)
        Me.item_remove.Text = "Убрать из контейнера"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(235, 6)
        '
        'MenuItem5
        '
        Me.MenuItem5.Image = CType(resources.GetObject("MenuItem5.Image"), System.Drawing.Image)
        Me.MenuItem5.Name = "MenuItem5"
        Me.MenuItem5.Size = New System.Drawing.Size(238, 22)
        Me.MenuItem5.Text = "Сдать на склад"
        '
        'MenuItem3
        '
        Me.MenuItem3.Image = CType(resources.GetObject("MenuItem3.Image"), System.Drawing.Image)
        Me.MenuItem3.Name = "MenuItem3"
        Me.MenuItem3.Size = New System.Drawing.Size(238, 22)
        Me.MenuItem3.Text = "Прикрепить к рабочему месту"
        '
        'MenuItem4
        '
        Me.MenuItem4.Image = CType(resources.GetObject("MenuItem4.Image"), System.Drawing.Image)
        Me.MenuItem4.Name = "MenuItem4"
        Me.MenuItem4.Size = New System.Drawing.Size(238, 22)
        Me.MenuItem4.Text = "Прикрепить к сотруднику"
        '
        'MenuItem11
        '
        Me.MenuItem11.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem12, Me.MenuItem13})
        Me.MenuItem11.Image = CType(resources.GetObject("MenuItem11.Image"), System.Drawing.Image)
        Me.MenuItem11.Name = "MenuItem11"
        Me.MenuItem11.Size = New System.Drawing.Size(238, 22)
        Me.MenuItem11.Text = "Сравнение"
        '
        'MenuItem12
        '
        Me.MenuItem12.Image = CType(resources.GetObject("MenuItem12.Image"), System.Drawing.Image)
        Me.MenuItem12.Name = "MenuItem12"
        Me.MenuItem12.Size = New System.Drawing.Size(159, 22)
        Me.MenuItem12.Text = "Рабочее место"
        '
        'MenuItem13
        '
        Me.MenuItem13.Image = CType(resources.GetObject("MenuItem13.Image"), System.Drawing.Image)
        Me.MenuItem13.Name = "MenuItem13"
        Me.MenuItem13.Size = New System.Drawing.Size(159, 22)
        Me.MenuItem13.Text = "Сотрудник"
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.GroupBox2)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.GroupBox5)
        Me.SplitContainer2.Size = New System.Drawing.Size(557, 311)
        Me.SplitContainer2.SplitterDistance = 270
        Me.SplitContainer2.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Button7)
        Me.GroupBox2.Controls.Add(Me.Label24)
        Me.GroupBox2.Controls.Add(Me.t_Capacity)
        Me.GroupBox2.Controls.Add(Me.CheckBox1)
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.t_note)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.t_nametype)
        Me.GroupBox2.Controls.Add(Me.t_namecorp)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.t_namemodel)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.t_sernom)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(270, 311)
        Me.GroupBox2.TabIndex = 53
        Me.GroupBox2.TabStop = False
        '
        'Button7
        '
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button7.Location = New System.Drawing.Point(147, 264)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(83, 32)
        Me.Button7.TabIndex = 90
        Me.Button7.Text = "Помощь"
        Me.Button7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(209, 88)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(51, 13)
        Me.Label24.TabIndex = 92
        Me.Label24.Text = "Ёмкость"
        '
        't_Capacity
        '
        Me.t_Capacity.Location = New System.Drawing.Point(204, 104)
        Me.t_Capacity.Name = "t_Capacity"
        Me.t_Capacity.Size = New System.Drawing.Size(58, 20)
        Me.t_Capacity.TabIndex = 83
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(11, 237)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(197, 17)
        Me.CheckBox1.TabIndex = 87
        Me.CheckBox1.Text = "Устройства и программы вместе"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.Location = New System.Drawing.Point(41, 264)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(83, 32)
        Me.Button2.TabIndex = 89
        Me.Button2.Text = "Сохранить"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 128)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(86, 13)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "Производитель"
        '
        't_note
        '
        Me.t_note.Location = New System.Drawing.Point(8, 184)
        Me.t_note.MaxLength = 250
        Me.t_note.Multiline = True
        Me.t_note.Name = "t_note"
        Me.t_note.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.t_note.Size = New System.Drawing.Size(254, 40)
        Me.t_note.TabIndex = 85
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(26, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Тип"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Модель"
        '
        't_nametype
        '
        Me.t_nametype.Location = New System.Drawing.Point(8, 24)
        Me.t_nametype.MaxLength = 250
        Me.t_nametype.Name = "t_nametype"
        Me.t_nametype.Size = New System.Drawing.Size(254, 20)
        Me.t_nametype.TabIndex = 80
        '
        't_namecorp
        '
        Me.t_namecorp.Location = New System.Drawing.Point(8, 144)
        Me.t_namecorp.MaxLength = 40
        Me.t_namecorp.Name = "t_namecorp"
        Me.t_namecorp.Size = New System.Drawing.Size(254, 20)
        Me.t_namecorp.TabIndex = 84
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 88)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(93, 13)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Серийный номер"
        '
        't_namemodel
        '
        Me.t_namemodel.Location = New System.Drawing.Point(8, 64)
        Me.t_namemodel.MaxLength = 250
        Me.t_namemodel.Name = "t_namemodel"
        Me.t_namemodel.Size = New System.Drawing.Size(254, 20)
        Me.t_namemodel.TabIndex = 81
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 168)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 13)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Примечание"
        '
        't_sernom
        '
        Me.t_sernom.Location = New System.Drawing.Point(8, 104)
        Me.t_sernom.MaxLength = 40
        Me.t_sernom.Name = "t_sernom"
        Me.t_sernom.Size = New System.Drawing.Size(190, 20)
        Me.t_sernom.TabIndex = 82
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.trv1)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox5.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(283, 311)
        Me.GroupBox5.TabIndex = 56
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = " Программы "
        '
        'trv1
        '
        Me.trv1.CheckBoxes = True
        Me.trv1.ContextMenuStrip = Me.ContextMenuStrip2
        Me.trv1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trv1.FullRowSelect = True
        Me.trv1.HideSelection = False
        Me.trv1.HotTracking = True
        Me.trv1.Location = New System.Drawing.Point(3, 16)
        Me.trv1.Name = "trv1"
        Me.trv1.Size = New System.Drawing.Size(277, 292)
        Me.trv1.TabIndex = 94
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem2, Me.MenuItem7, Me.MenuItem8})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(239, 70)
        '
        'MenuItem2
        '
        Me.MenuItem2.Image = CType(resources.GetObject("MenuItem2.Image"), System.Drawing.Image)
        Me.MenuItem2.Name = "MenuItem2"
        Me.MenuItem2.Size = New System.Drawing.Size(238, 22)
        Me.MenuItem2.Text = "Прикрепить к рабочему месту"
        '
        'MenuItem7
        '
        Me.MenuItem7.Image = CType(resources.GetObject("MenuItem7.Image"), System.Drawing.Image)
        Me.MenuItem7.Name = "MenuItem7"
        Me.MenuItem7.Size = New System.Drawing.Size(238, 22)
        Me.MenuItem7.Text = "Прикрепить к сотруднику"
        '
        'MenuItem8
        '
        Me.MenuItem8.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem9, Me.MenuItem10})
        Me.MenuItem8.Image = CType(resources.GetObject("MenuItem8.Image"), System.Drawing.Image)
        Me.MenuItem8.Name = "MenuItem8"
        Me.MenuItem8.Size = New System.Drawing.Size(238, 22)
        Me.MenuItem8.Text = "Сравнение"
        '
        'MenuItem9
        '
        Me.MenuItem9.Image = CType(resources.GetObject("MenuItem9.Image"), System.Drawing.Image)
        Me.MenuItem9.Name = "MenuItem9"
        Me.MenuItem9.Size = New System.Drawing.Size(159, 22)
        Me.MenuItem9.Text = "Рабочее место"
        '
        'MenuItem10
        '
        Me.MenuItem10.Image = CType(resources.GetObject("MenuItem10.Image"), System.Drawing.Image)
        Me.MenuItem10.Name = "MenuItem10"
        Me.MenuItem10.Size = New System.Drawing.Size(159, 22)
        Me.MenuItem10.Text = "Сотрудник"
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Назначение кнопки"
        '
        'ToolTip2
        '
        Me.ToolTip2.IsBalloon = True
        Me.ToolTip2.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip2.ToolTipTitle = "Назначение кнопки"
        '
        'frmImport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(842, 490)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmImport"
        Me.Text = "Импорт данных ( контекстное меню-правая кнопка мыши )"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
