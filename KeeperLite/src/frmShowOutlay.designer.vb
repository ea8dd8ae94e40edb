Partial Class frmShowOutlay
    Inherits KeeperLite.Parent

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShowOutlay))
        Me.lsv1 = New System.Windows.Forms.ListView
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ItemDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem41 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem23 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem24 = New System.Windows.Forms.ToolStripMenuItem
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.pct4 = New System.Windows.Forms.PictureBox
        Me.pct5 = New System.Windows.Forms.PictureBox
        Me.pct3 = New System.Windows.Forms.PictureBox
        Me.pct2 = New System.Windows.Forms.PictureBox
        Me.pct1 = New System.Windows.Forms.PictureBox
        Me.pctDepot = New System.Windows.Forms.PictureBox
        Me.trv1 = New System.Windows.Forms.TreeView
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Button13 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.trv2 = New System.Windows.Forms.TreeView
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Button6 = New System.Windows.Forms.Button
        Me.TextBoxName = New System.Windows.Forms.TextBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Button19 = New System.Windows.Forms.Button
        Me.ccPeople = New System.Windows.Forms.CheckBox
        Me.Button18 = New System.Windows.Forms.Button
        Me.tPeople = New System.Windows.Forms.TextBox
        Me.Button17 = New System.Windows.Forms.Button
        Me.cDateLife = New System.Windows.Forms.CheckBox
        Me.DateLife = New System.Windows.Forms.DateTimePicker
        Me.DateLife1 = New System.Windows.Forms.DateTimePicker
        Me.cmbFirm = New System.Windows.Forms.ComboBox
        Me.cFirm = New System.Windows.Forms.CheckBox
        Me.cDepot = New System.Windows.Forms.CheckBox
        Me.Button16 = New System.Windows.Forms.Button
        Me.txtDepot = New System.Windows.Forms.TextBox
        Me.cDevice = New System.Windows.Forms.CheckBox
        Me.Button5 = New System.Windows.Forms.Button
        Me.txtDevice = New System.Windows.Forms.TextBox
        Me.cPlace = New System.Windows.Forms.CheckBox
        Me.Button12 = New System.Windows.Forms.Button
        Me.txtPlace = New System.Windows.Forms.TextBox
        Me.cmbState = New System.Windows.Forms.ComboBox
        Me.cState = New System.Windows.Forms.CheckBox
        Me.Button11 = New System.Windows.Forms.Button
        Me.cmbSupplier = New System.Windows.Forms.ComboBox
        Me.cSupp = New System.Windows.Forms.CheckBox
        Me.Button15 = New System.Windows.Forms.Button
        Me.cPeople = New System.Windows.Forms.CheckBox
        Me.Button14 = New System.Windows.Forms.Button
        Me.txtPeople = New System.Windows.Forms.TextBox
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.cDateA = New System.Windows.Forms.CheckBox
        Me.DateA = New System.Windows.Forms.DateTimePicker
        Me.DateA1 = New System.Windows.Forms.DateTimePicker
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pct4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctDepot, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.SuspendLayout()
        '
        'lsv1
        '
        Me.lsv1.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lsv1.AllowColumnReorder = True
        Me.lsv1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsv1.FullRowSelect = True
        Me.lsv1.GridLines = True
        Me.lsv1.HideSelection = False
        Me.lsv1.Location = New System.Drawing.Point(252, 192)
        Me.lsv1.Name = "lsv1"
        Me.lsv1.Size = New System.Drawing.Size(738, 391)
        Me.lsv1.TabIndex = 2
        Me.lsv1.UseCompatibleStateImageBehavior = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ItemDelete, Me.MenuItem2, Me.MenuItem1, Me.MenuItem4, Me.MenuItem23, Me.MenuItem24})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(206, 158)
        '
        'ItemDelete
        '
        Me.ItemDelete.Image = CType(resources.GetObject("ItemDelete.Image"), System.Drawing.Image)
        Me.ItemDelete.Name = "ItemDelete"
        Me.ItemDelete.Size = New System.Drawing.Size(205, 22)
        Me.ItemDelete.Text = "Удалить - Delete"
        '
        'MenuItem2
        '
        Me.MenuItem2.Image = CType(resources.GetObject("MenuItem2.Image"), System.Drawing.Image)
        Me.MenuItem2.Name = "MenuItem2"
        Me.MenuItem2.Size = New System.Drawing.Size(205, 22)
        Me.MenuItem2.Text = "Переместить"
        '
        'MenuItem1
        '
        Me.MenuItem1.Image = CType(resources.GetObject("MenuItem1.Image"), System.Drawing.Image)
        Me.MenuItem1.Name = "MenuItem1"
        Me.MenuItem1.Size = New System.Drawing.Size(205, 22)
        Me.MenuItem1.Text = "Сведения о партии"
        '
        'MenuItem4
        '
        Me.MenuItem4.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem41, Me.MenuItem5})
        Me.MenuItem4.Image = CType(resources.GetObject("MenuItem4.Image"), System.Drawing.Image)
        Me.MenuItem4.Name = "MenuItem4"
        Me.MenuItem4.Size = New System.Drawing.Size(205, 22)
        Me.MenuItem4.Text = "Акты"
        '
        'MenuItem41
        '
        Me.MenuItem41.Image = CType(resources.GetObject("MenuItem41.Image"), System.Drawing.Image)
        Me.MenuItem41.Name = "MenuItem41"
        Me.MenuItem41.Size = New System.Drawing.Size(177, 22)
        Me.MenuItem41.Text = "Приходный ордер"
        '
        'MenuItem5
        '
        Me.MenuItem5.Image = CType(resources.GetObject("MenuItem5.Image"), System.Drawing.Image)
        Me.MenuItem5.Name = "MenuItem5"
        Me.MenuItem5.Size = New System.Drawing.Size(177, 22)
        Me.MenuItem5.Text = "Требование М-11"
        '
        'MenuItem23
        '
        Me.MenuItem23.Image = CType(resources.GetObject("MenuItem23.Image"), System.Drawing.Image)
        Me.MenuItem23.Name = "MenuItem23"
        Me.MenuItem23.Size = New System.Drawing.Size(205, 22)
        Me.MenuItem23.Text = "Печать"
        '
        'MenuItem24
        '
        Me.MenuItem24.Image = CType(resources.GetObject("MenuItem24.Image"), System.Drawing.Image)
        Me.MenuItem24.Name = "MenuItem24"
        Me.MenuItem24.Size = New System.Drawing.Size(205, 22)
        Me.MenuItem24.Text = "Редактировать шаблон"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Left
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBox2)
        Me.SplitContainer1.Size = New System.Drawing.Size(252, 583)
        Me.SplitContainer1.SplitterDistance = 276
        Me.SplitContainer1.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pct4)
        Me.GroupBox1.Controls.Add(Me.pct5)
        Me.GroupBox1.Controls.Add(Me.pct3)
        Me.GroupBox1.Controls.Add(Me.pct2)
        Me.GroupBox1.Controls.Add(Me.pct1)
        Me.GroupBox1.Controls.Add(Me.pctDepot)
        Me.GroupBox1.Controls.Add(Me.trv1)
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(252, 276)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = " Организация, подразделение, отдел "
        '
        'pct4
        '
        Me.pct4.Image = CType(resources.GetObject("pct4.Image"), System.Drawing.Image)
        Me.pct4.Location = New System.Drawing.Point(133, 146)
        Me.pct4.Name = "pct4"
        Me.pct4.Size = New System.Drawing.Size(29, 27)
        Me.pct4.TabIndex = 317
        Me.pct4.TabStop = False
        Me.pct4.Visible = False
        '
        'pct5
        '
        Me.pct5.Image = CType(resources.GetObject("pct5.Image"), System.Drawing.Image)
        Me.pct5.Location = New System.Drawing.Point(168, 146)
        Me.pct5.Name = "pct5"
        Me.pct5.Size = New System.Drawing.Size(29, 27)
        Me.pct5.TabIndex = 316
        Me.pct5.TabStop = False
        Me.pct5.Visible = False
        '
        'pct3
        '
        Me.pct3.Image = CType(resources.GetObject("pct3.Image"), System.Drawing.Image)
        Me.pct3.Location = New System.Drawing.Point(98, 146)
        Me.pct3.Name = "pct3"
        Me.pct3.Size = New System.Drawing.Size(29, 27)
        Me.pct3.TabIndex = 315
        Me.pct3.TabStop = False
        Me.pct3.Visible = False
        '
        'pct2
        '
        Me.pct2.Image = CType(resources.GetObject("pct2.Image"), System.Drawing.Image)
        Me.pct2.Location = New System.Drawing.Point(63, 146)
        Me.pct2.Name = "pct2"
        Me.pct2.Size = New System.Drawing.Size(29, 27)
        Me.pct2.TabIndex = 314
        Me.pct2.TabStop = False
        Me.pct2.Visible = False
        '
        'pct1
        '
        Me.pct1.Image = CType(resources.GetObject("pct1.Image"), System.Drawing.Image)
        Me.pct1.Location = New System.Drawing.Point(28, 146)
        Me.pct1.Name = "pct1"
        Me.pct1.Size = New System.Drawing.Size(29, 27)
        Me.pct1.TabIndex = 313
        Me.pct1.TabStop = False
        Me.pct1.Visible = False
        '
        'pctDepot
        '
        Me.pctDepot.Image = CType(resources.GetObject("pctDepot.Image"), System.Drawing.Image)
        Me.pctDepot.Location = New System.Drawing.Point(73, 104)
        Me.pctDepot.Name = "pctDepot"
        Me.pctDepot.Size = New System.Drawing.Size(24, 24)
        Me.pctDepot.TabIndex = 312
        Me.pctDepot.TabStop = False
        Me.pctDepot.Visible = False
        '
        'trv1
        '
        Me.trv1.CheckBoxes = True
        Me.trv1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trv1.FullRowSelect = True
        Me.trv1.HideSelection = False
        Me.trv1.HotTracking = True
        Me.trv1.Location = New System.Drawing.Point(3, 48)
        Me.trv1.Name = "trv1"
        Me.trv1.Size = New System.Drawing.Size(246, 187)
        Me.trv1.TabIndex = 311
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Button13)
        Me.GroupBox5.Controls.Add(Me.Button7)
        Me.GroupBox5.Controls.Add(Me.Button8)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox5.Location = New System.Drawing.Point(3, 235)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(246, 38)
        Me.GroupBox5.TabIndex = 310
        Me.GroupBox5.TabStop = False
        '
        'Button13
        '
        Me.Button13.Image = CType(resources.GetObject("Button13.Image"), System.Drawing.Image)
        Me.Button13.Location = New System.Drawing.Point(126, 10)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(26, 26)
        Me.Button13.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.Button13, "Обновить")
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.Location = New System.Drawing.Point(83, 12)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(22, 22)
        Me.Button7.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.Button7, "Свернуть дерево")
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.Location = New System.Drawing.Point(44, 12)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(22, 22)
        Me.Button8.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.Button8, "Развернуть дерево")
        Me.Button8.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.CheckBox2)
        Me.GroupBox3.Controls.Add(Me.Button1)
        Me.GroupBox3.Controls.Add(Me.TextBox1)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox3.Location = New System.Drawing.Point(3, 16)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(246, 32)
        Me.GroupBox3.TabIndex = 309
        Me.GroupBox3.TabStop = False
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(130, 11)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(107, 17)
        Me.CheckBox2.TabIndex = 2
        Me.CheckBox2.Text = "Первый символ"
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(102, 8)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(22, 22)
        Me.Button1.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.Button1, "Поиск")
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(8, 9)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(94, 20)
        Me.TextBox1.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.trv2)
        Me.GroupBox2.Controls.Add(Me.GroupBox6)
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(252, 303)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = " Тип, вид, материалов "
        '
        'trv2
        '
        Me.trv2.CheckBoxes = True
        Me.trv2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trv2.FullRowSelect = True
        Me.trv2.HideSelection = False
        Me.trv2.HotTracking = True
        Me.trv2.Location = New System.Drawing.Point(3, 48)
        Me.trv2.Name = "trv2"
        Me.trv2.Size = New System.Drawing.Size(246, 214)
        Me.trv2.TabIndex = 312
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Button2)
        Me.GroupBox6.Controls.Add(Me.Button3)
        Me.GroupBox6.Controls.Add(Me.Button4)
        Me.GroupBox6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox6.Location = New System.Drawing.Point(3, 262)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(246, 38)
        Me.GroupBox6.TabIndex = 310
        Me.GroupBox6.TabStop = False
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(126, 10)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(26, 26)
        Me.Button2.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.Button2, "Обновить")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(83, 12)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(22, 22)
        Me.Button3.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.Button3, "Свернуть дерево")
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(44, 12)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(22, 22)
        Me.Button4.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.Button4, "Развернуть дерево")
        Me.Button4.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.CheckBox1)
        Me.GroupBox4.Controls.Add(Me.Button6)
        Me.GroupBox4.Controls.Add(Me.TextBoxName)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox4.Location = New System.Drawing.Point(3, 16)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(246, 32)
        Me.GroupBox4.TabIndex = 309
        Me.GroupBox4.TabStop = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(130, 11)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(107, 17)
        Me.CheckBox1.TabIndex = 2
        Me.CheckBox1.Text = "Первый символ"
        '
        'Button6
        '
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.Location = New System.Drawing.Point(102, 8)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(22, 22)
        Me.Button6.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.Button6, "Поиск")
        '
        'TextBoxName
        '
        Me.TextBoxName.Location = New System.Drawing.Point(8, 9)
        Me.TextBoxName.Name = "TextBoxName"
        Me.TextBoxName.Size = New System.Drawing.Size(94, 20)
        Me.TextBoxName.TabIndex = 0
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Button19)
        Me.GroupBox7.Controls.Add(Me.ccPeople)
        Me.GroupBox7.Controls.Add(Me.Button18)
        Me.GroupBox7.Controls.Add(Me.tPeople)
        Me.GroupBox7.Controls.Add(Me.Button17)
        Me.GroupBox7.Controls.Add(Me.cDateLife)
        Me.GroupBox7.Controls.Add(Me.DateLife)
        Me.GroupBox7.Controls.Add(Me.DateLife1)
        Me.GroupBox7.Controls.Add(Me.cmbFirm)
        Me.GroupBox7.Controls.Add(Me.cFirm)
        Me.GroupBox7.Controls.Add(Me.cDepot)
        Me.GroupBox7.Controls.Add(Me.Button16)
        Me.GroupBox7.Controls.Add(Me.txtDepot)
        Me.GroupBox7.Controls.Add(Me.cDevice)
        Me.GroupBox7.Controls.Add(Me.Button5)
        Me.GroupBox7.Controls.Add(Me.txtDevice)
        Me.GroupBox7.Controls.Add(Me.cPlace)
        Me.GroupBox7.Controls.Add(Me.Button12)
        Me.GroupBox7.Controls.Add(Me.txtPlace)
        Me.GroupBox7.Controls.Add(Me.cmbState)
        Me.GroupBox7.Controls.Add(Me.cState)
        Me.GroupBox7.Controls.Add(Me.Button11)
        Me.GroupBox7.Controls.Add(Me.cmbSupplier)
        Me.GroupBox7.Controls.Add(Me.cSupp)
        Me.GroupBox7.Controls.Add(Me.Button15)
        Me.GroupBox7.Controls.Add(Me.cPeople)
        Me.GroupBox7.Controls.Add(Me.Button14)
        Me.GroupBox7.Controls.Add(Me.txtPeople)
        Me.GroupBox7.Controls.Add(Me.Button10)
        Me.GroupBox7.Controls.Add(Me.Button9)
        Me.GroupBox7.Controls.Add(Me.cDateA)
        Me.GroupBox7.Controls.Add(Me.DateA)
        Me.GroupBox7.Controls.Add(Me.DateA1)
        Me.GroupBox7.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox7.Location = New System.Drawing.Point(252, 0)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(738, 192)
        Me.GroupBox7.TabIndex = 68
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Поиск"
        '
        'Button19
        '
        Me.Button19.Image = CType(resources.GetObject("Button19.Image"), System.Drawing.Image)
        Me.Button19.Location = New System.Drawing.Point(700, 116)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(32, 32)
        Me.Button19.TabIndex = 147
        Me.Button19.UseVisualStyleBackColor = True
        '
        'ccPeople
        '
        Me.ccPeople.AutoSize = True
        Me.ccPeople.Location = New System.Drawing.Point(460, 13)
        Me.ccPeople.Name = "ccPeople"
        Me.ccPeople.Size = New System.Drawing.Size(160, 17)
        Me.ccPeople.TabIndex = 124
        Me.ccPeople.Text = "Ответственный сотрудник"
        Me.ccPeople.UseVisualStyleBackColor = True
        '
        'Button18
        '
        Me.Button18.Image = CType(resources.GetObject("Button18.Image"), System.Drawing.Image)
        Me.Button18.Location = New System.Drawing.Point(670, 30)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(24, 24)
        Me.Button18.TabIndex = 128
        Me.ToolTip1.SetToolTip(Me.Button18, "Поиск сотрудника")
        Me.Button18.UseVisualStyleBackColor = True
        '
        'tPeople
        '
        Me.tPeople.Location = New System.Drawing.Point(460, 32)
        Me.tPeople.MaxLength = 250
        Me.tPeople.Name = "tPeople"
        Me.tPeople.ReadOnly = True
        Me.tPeople.Size = New System.Drawing.Size(210, 20)
        Me.tPeople.TabIndex = 126
        '
        'Button17
        '
        Me.Button17.Image = CType(resources.GetObject("Button17.Image"), System.Drawing.Image)
        Me.Button17.Location = New System.Drawing.Point(180, 55)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(22, 22)
        Me.Button17.TabIndex = 30
        Me.ToolTip1.SetToolTip(Me.Button17, "Выбор периода")
        Me.Button17.UseVisualStyleBackColor = True
        '
        'cDateLife
        '
        Me.cDateLife.AutoSize = True
        Me.cDateLife.Location = New System.Drawing.Point(50, 58)
        Me.cDateLife.Name = "cDateLife"
        Me.cDateLife.Size = New System.Drawing.Size(100, 17)
        Me.cDateLife.TabIndex = 28
        Me.cDateLife.Text = "Срок годности"
        Me.cDateLife.UseVisualStyleBackColor = True
        '
        'DateLife
        '
        Me.DateLife.Checked = False
        Me.DateLife.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateLife.Location = New System.Drawing.Point(10, 77)
        Me.DateLife.Name = "DateLife"
        Me.DateLife.ShowCheckBox = True
        Me.DateLife.Size = New System.Drawing.Size(97, 20)
        Me.DateLife.TabIndex = 32
        '
        'DateLife1
        '
        Me.DateLife1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateLife1.Location = New System.Drawing.Point(119, 77)
        Me.DateLife1.Name = "DateLife1"
        Me.DateLife1.Size = New System.Drawing.Size(83, 20)
        Me.DateLife1.TabIndex = 34
        '
        'cmbFirm
        '
        Me.cmbFirm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFirm.FormattingEnabled = True
        Me.cmbFirm.Location = New System.Drawing.Point(460, 122)
        Me.cmbFirm.MaxDropDownItems = 25
        Me.cmbFirm.Name = "cmbFirm"
        Me.cmbFirm.Size = New System.Drawing.Size(210, 21)
        Me.cmbFirm.TabIndex = 138
        '
        'cFirm
        '
        Me.cFirm.AutoSize = True
        Me.cFirm.Location = New System.Drawing.Point(460, 103)
        Me.cFirm.Name = "cFirm"
        Me.cFirm.Size = New System.Drawing.Size(90, 17)
        Me.cFirm.TabIndex = 136
        Me.cFirm.Text = "Плательщик"
        Me.cFirm.UseVisualStyleBackColor = True
        '
        'cDepot
        '
        Me.cDepot.AutoSize = True
        Me.cDepot.Location = New System.Drawing.Point(216, 146)
        Me.cDepot.Name = "cDepot"
        Me.cDepot.Size = New System.Drawing.Size(79, 17)
        Me.cDepot.TabIndex = 118
        Me.cDepot.Text = "На складе"
        Me.cDepot.UseVisualStyleBackColor = True
        '
        'Button16
        '
        Me.Button16.Image = CType(resources.GetObject("Button16.Image"), System.Drawing.Image)
        Me.Button16.Location = New System.Drawing.Point(426, 163)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(24, 24)
        Me.Button16.TabIndex = 122
        Me.ToolTip1.SetToolTip(Me.Button16, "Поиск склада")
        Me.Button16.UseVisualStyleBackColor = True
        '
        'txtDepot
        '
        Me.txtDepot.Location = New System.Drawing.Point(216, 165)
        Me.txtDepot.MaxLength = 250
        Me.txtDepot.Name = "txtDepot"
        Me.txtDepot.ReadOnly = True
        Me.txtDepot.Size = New System.Drawing.Size(210, 20)
        Me.txtDepot.TabIndex = 120
        '
        'cDevice
        '
        Me.cDevice.AutoSize = True
        Me.cDevice.Location = New System.Drawing.Point(216, 13)
        Me.cDevice.Name = "cDevice"
        Me.cDevice.Size = New System.Drawing.Size(92, 17)
        Me.cDevice.TabIndex = 100
        Me.cDevice.Text = "К устройству"
        Me.cDevice.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.Location = New System.Drawing.Point(426, 30)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(24, 24)
        Me.Button5.TabIndex = 104
        Me.ToolTip1.SetToolTip(Me.Button5, "Поиск устройства")
        Me.Button5.UseVisualStyleBackColor = True
        '
        'txtDevice
        '
        Me.txtDevice.Location = New System.Drawing.Point(216, 32)
        Me.txtDevice.MaxLength = 250
        Me.txtDevice.Name = "txtDevice"
        Me.txtDevice.ReadOnly = True
        Me.txtDevice.Size = New System.Drawing.Size(210, 20)
        Me.txtDevice.TabIndex = 102
        '
        'cPlace
        '
        Me.cPlace.AutoSize = True
        Me.cPlace.Location = New System.Drawing.Point(216, 103)
        Me.cPlace.Name = "cPlace"
        Me.cPlace.Size = New System.Drawing.Size(160, 17)
        Me.cPlace.TabIndex = 112
        Me.cPlace.Text = "Выданы на рабочее место"
        Me.cPlace.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Image = CType(resources.GetObject("Button12.Image"), System.Drawing.Image)
        Me.Button12.Location = New System.Drawing.Point(426, 120)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(24, 24)
        Me.Button12.TabIndex = 116
        Me.ToolTip1.SetToolTip(Me.Button12, "Поиск рабочего места")
        Me.Button12.UseVisualStyleBackColor = True
        '
        'txtPlace
        '
        Me.txtPlace.Location = New System.Drawing.Point(216, 122)
        Me.txtPlace.MaxLength = 250
        Me.txtPlace.Name = "txtPlace"
        Me.txtPlace.ReadOnly = True
        Me.txtPlace.Size = New System.Drawing.Size(210, 20)
        Me.txtPlace.TabIndex = 114
        '
        'cmbState
        '
        Me.cmbState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbState.FormattingEnabled = True
        Me.cmbState.Location = New System.Drawing.Point(460, 165)
        Me.cmbState.MaxDropDownItems = 25
        Me.cmbState.Name = "cmbState"
        Me.cmbState.Size = New System.Drawing.Size(210, 21)
        Me.cmbState.TabIndex = 142
        '
        'cState
        '
        Me.cState.AutoSize = True
        Me.cState.Location = New System.Drawing.Point(460, 146)
        Me.cState.Name = "cState"
        Me.cState.Size = New System.Drawing.Size(80, 17)
        Me.cState.TabIndex = 140
        Me.cState.Text = "Состояние"
        Me.cState.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Image = CType(resources.GetObject("Button11.Image"), System.Drawing.Image)
        Me.Button11.Location = New System.Drawing.Point(670, 163)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(24, 24)
        Me.Button11.TabIndex = 144
        Me.ToolTip1.SetToolTip(Me.Button11, "Поиск в списке")
        Me.Button11.UseVisualStyleBackColor = True
        '
        'cmbSupplier
        '
        Me.cmbSupplier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSupplier.FormattingEnabled = True
        Me.cmbSupplier.Location = New System.Drawing.Point(460, 77)
        Me.cmbSupplier.MaxDropDownItems = 25
        Me.cmbSupplier.Name = "cmbSupplier"
        Me.cmbSupplier.Size = New System.Drawing.Size(210, 21)
        Me.cmbSupplier.TabIndex = 132
        '
        'cSupp
        '
        Me.cSupp.AutoSize = True
        Me.cSupp.Location = New System.Drawing.Point(460, 58)
        Me.cSupp.Name = "cSupp"
        Me.cSupp.Size = New System.Drawing.Size(84, 17)
        Me.cSupp.TabIndex = 130
        Me.cSupp.Text = "Поставщик"
        Me.cSupp.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Image = CType(resources.GetObject("Button15.Image"), System.Drawing.Image)
        Me.Button15.Location = New System.Drawing.Point(670, 75)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(24, 24)
        Me.Button15.TabIndex = 134
        Me.ToolTip1.SetToolTip(Me.Button15, "Поиск в списке")
        Me.Button15.UseVisualStyleBackColor = True
        '
        'cPeople
        '
        Me.cPeople.AutoSize = True
        Me.cPeople.Location = New System.Drawing.Point(216, 58)
        Me.cPeople.Name = "cPeople"
        Me.cPeople.Size = New System.Drawing.Size(127, 17)
        Me.cPeople.TabIndex = 106
        Me.cPeople.Text = "Выданы сотруднику"
        Me.cPeople.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Image = CType(resources.GetObject("Button14.Image"), System.Drawing.Image)
        Me.Button14.Location = New System.Drawing.Point(426, 75)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(24, 24)
        Me.Button14.TabIndex = 110
        Me.ToolTip1.SetToolTip(Me.Button14, "Поиск сотрудника")
        Me.Button14.UseVisualStyleBackColor = True
        '
        'txtPeople
        '
        Me.txtPeople.Location = New System.Drawing.Point(216, 77)
        Me.txtPeople.MaxLength = 250
        Me.txtPeople.Name = "txtPeople"
        Me.txtPeople.ReadOnly = True
        Me.txtPeople.Size = New System.Drawing.Size(210, 20)
        Me.txtPeople.TabIndex = 108
        '
        'Button10
        '
        Me.Button10.Image = CType(resources.GetObject("Button10.Image"), System.Drawing.Image)
        Me.Button10.Location = New System.Drawing.Point(180, 10)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(22, 22)
        Me.Button10.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.Button10, "Выбор периода")
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Image = CType(resources.GetObject("Button9.Image"), System.Drawing.Image)
        Me.Button9.Location = New System.Drawing.Point(700, 20)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(32, 32)
        Me.Button9.TabIndex = 146
        Me.ToolTip1.SetToolTip(Me.Button9, "Обновить данные")
        Me.Button9.UseVisualStyleBackColor = True
        '
        'cDateA
        '
        Me.cDateA.AutoSize = True
        Me.cDateA.Location = New System.Drawing.Point(50, 13)
        Me.cDateA.Name = "cDateA"
        Me.cDateA.Size = New System.Drawing.Size(92, 17)
        Me.cDateA.TabIndex = 22
        Me.cDateA.Text = "Дата выдачи"
        Me.cDateA.UseVisualStyleBackColor = True
        '
        'DateA
        '
        Me.DateA.Checked = False
        Me.DateA.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateA.Location = New System.Drawing.Point(10, 32)
        Me.DateA.Name = "DateA"
        Me.DateA.ShowCheckBox = True
        Me.DateA.Size = New System.Drawing.Size(97, 20)
        Me.DateA.TabIndex = 24
        '
        'DateA1
        '
        Me.DateA1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateA1.Location = New System.Drawing.Point(119, 32)
        Me.DateA1.Name = "DateA1"
        Me.DateA1.Size = New System.Drawing.Size(83, 20)
        Me.DateA1.TabIndex = 26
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
        'frmShowOutlay
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(990, 583)
        Me.Controls.Add(Me.lsv1)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "frmShowOutlay"
        Me.Text = "Расходные материалы"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.pct4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctDepot, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
