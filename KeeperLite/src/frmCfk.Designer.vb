Partial Class frmCfk
    Inherits KeeperLite.Parent

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCfk))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.t_ColumnRasd1 = New System.Windows.Forms.TextBox
        Me.cNoGr = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmb1 = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.t_Rasd1 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.t_F = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.t_Name = New System.Windows.Forms.TextBox
        Me.trv1 = New System.Windows.Forms.TreeView
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItemSaveCfk = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemAddCfk = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemDelCfk = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.t_ColumnGr = New System.Windows.Forms.TextBox
        Me.ckProg = New System.Windows.Forms.CheckBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.t_Gr = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.t_nameGr = New System.Windows.Forms.TextBox
        Me.trv2 = New System.Windows.Forms.TreeView
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.item_move = New System.Windows.Forms.ToolStripMenuItem
        Me.item_remove = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemSaveGR = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemAddGr = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemDelGr = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemImageGe = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Button11 = New System.Windows.Forms.Button
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.txt_k = New System.Windows.Forms.TextBox
        Me.txt_add = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.t_AddColumn = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.cT1 = New System.Windows.Forms.CheckBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.txt_Remove = New System.Windows.Forms.TextBox
        Me.cDt = New System.Windows.Forms.CheckBox
        Me.c_EndString = New System.Windows.Forms.CheckBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.txt_razd = New System.Windows.Forms.TextBox
        Me.t_Column = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.cT = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txt_par = New System.Windows.Forms.TextBox
        Me.t_ColumnPar = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txt_default = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.pp1 = New System.Windows.Forms.PictureBox
        Me.p11 = New System.Windows.Forms.PictureBox
        Me.p10 = New System.Windows.Forms.PictureBox
        Me.p9 = New System.Windows.Forms.PictureBox
        Me.p8 = New System.Windows.Forms.PictureBox
        Me.p7 = New System.Windows.Forms.PictureBox
        Me.p6 = New System.Windows.Forms.PictureBox
        Me.p5 = New System.Windows.Forms.PictureBox
        Me.p4 = New System.Windows.Forms.PictureBox
        Me.p3 = New System.Windows.Forms.PictureBox
        Me.p2 = New System.Windows.Forms.PictureBox
        Me.p1 = New System.Windows.Forms.PictureBox
        Me.pct2 = New System.Windows.Forms.PictureBox
        Me.pct1 = New System.Windows.Forms.PictureBox
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.cmb2 = New System.Windows.Forms.ComboBox
        Me.lsv1 = New System.Windows.Forms.ListView
        Me.ContextMenuStrip3 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItemSavePar = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemAddPar = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemDelePar = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.pp1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.p1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip3.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.SplitContainer2)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBox3)
        Me.SplitContainer1.Size = New System.Drawing.Size(815, 583)
        Me.SplitContainer1.SplitterDistance = 302
        Me.SplitContainer1.TabIndex = 0
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.GroupBox1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.Controls.Add(Me.GroupBox2)
        Me.SplitContainer2.Size = New System.Drawing.Size(815, 302)
        Me.SplitContainer2.SplitterDistance = 404
        Me.SplitContainer2.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button9)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.t_ColumnRasd1)
        Me.GroupBox1.Controls.Add(Me.cNoGr)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.cmb1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.t_Rasd1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.t_F)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.t_Name)
        Me.GroupBox1.Controls.Add(Me.trv1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(404, 302)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = " Типы файлов "
        '
        'Button9
        '
        Me.Button9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button9.Image = CType(resources.GetObject("Button9.Image"), System.Drawing.Image)
        Me.Button9.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button9.Location = New System.Drawing.Point(315, 206)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(80, 24)
        Me.Button9.TabIndex = 12
        Me.Button9.Text = "Сохранить"
        Me.Button9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Button9, "Сохранить изменения")
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.Location = New System.Drawing.Point(315, 258)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(80, 24)
        Me.Button2.TabIndex = 16
        Me.Button2.Text = "Удаление"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Button2, "Удалить запись")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(315, 232)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(80, 24)
        Me.Button1.TabIndex = 14
        Me.Button1.Text = "Добавить"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Button1, "Добавить запись")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(153, 274)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(49, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Столбец"
        '
        't_ColumnRasd1
        '
        Me.t_ColumnRasd1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.t_ColumnRasd1.Location = New System.Drawing.Point(208, 271)
        Me.t_ColumnRasd1.MaxLength = 10
        Me.t_ColumnRasd1.Name = "t_ColumnRasd1"
        Me.t_ColumnRasd1.Size = New System.Drawing.Size(53, 20)
        Me.t_ColumnRasd1.TabIndex = 10
        '
        'cNoGr
        '
        Me.cNoGr.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cNoGr.AutoSize = True
        Me.cNoGr.Location = New System.Drawing.Point(9, 273)
        Me.cNoGr.Name = "cNoGr"
        Me.cNoGr.Size = New System.Drawing.Size(76, 17)
        Me.cNoGr.TabIndex = 9
        Me.cNoGr.Text = "Нет групп"
        Me.cNoGr.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(139, 229)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(97, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Кодировка файла"
        '
        'cmb1
        '
        Me.cmb1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmb1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb1.FormattingEnabled = True
        Me.cmb1.Location = New System.Drawing.Point(131, 244)
        Me.cmb1.MaxDropDownItems = 50
        Me.cmb1.Name = "cmb1"
        Me.cmb1.Size = New System.Drawing.Size(129, 21)
        Me.cmb1.TabIndex = 7
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(24, 228)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Признак группы"
        '
        't_Rasd1
        '
        Me.t_Rasd1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.t_Rasd1.Location = New System.Drawing.Point(9, 244)
        Me.t_Rasd1.MaxLength = 200
        Me.t_Rasd1.Name = "t_Rasd1"
        Me.t_Rasd1.Size = New System.Drawing.Size(110, 20)
        Me.t_Rasd1.TabIndex = 5
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(249, 190)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Файлы"
        '
        't_F
        '
        Me.t_F.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.t_F.Location = New System.Drawing.Point(240, 206)
        Me.t_F.MaxLength = 3
        Me.t_F.Name = "t_F"
        Me.t_F.Size = New System.Drawing.Size(65, 20)
        Me.t_F.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 190)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Наименование"
        '
        't_Name
        '
        Me.t_Name.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.t_Name.Location = New System.Drawing.Point(9, 206)
        Me.t_Name.MaxLength = 150
        Me.t_Name.Name = "t_Name"
        Me.t_Name.Size = New System.Drawing.Size(220, 20)
        Me.t_Name.TabIndex = 1
        '
        'trv1
        '
        Me.trv1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.trv1.ContextMenuStrip = Me.ContextMenuStrip2
        Me.trv1.FullRowSelect = True
        Me.trv1.HideSelection = False
        Me.trv1.HotTracking = True
        Me.trv1.Location = New System.Drawing.Point(9, 17)
        Me.trv1.Name = "trv1"
        Me.trv1.Size = New System.Drawing.Size(386, 167)
        Me.trv1.TabIndex = 0
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemSaveCfk, Me.MenuItemAddCfk, Me.MenuItemDelCfk})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(141, 70)
        '
        'MenuItemSaveCfk
        '
        Me.MenuItemSaveCfk.Image = CType(resources.GetObject("MenuItemSaveCfk.Image"), System.Drawing.Image)
        Me.MenuItemSaveCfk.Name = "MenuItemSaveCfk"
        Me.MenuItemSaveCfk.Size = New System.Drawing.Size(140, 22)
        Me.MenuItemSaveCfk.Text = "Сохранить"
        '
        'MenuItemAddCfk
        '
        Me.MenuItemAddCfk.Image = CType(resources.GetObject("MenuItemAddCfk.Image"), System.Drawing.Image)
        Me.MenuItemAddCfk.Name = "MenuItemAddCfk"
        Me.MenuItemAddCfk.Size = New System.Drawing.Size(140, 22)
        Me.MenuItemAddCfk.Text = "Добавить"
        '
        'MenuItemDelCfk
        '
        Me.MenuItemDelCfk.Image = CType(resources.GetObject("MenuItemDelCfk.Image"), System.Drawing.Image)
        Me.MenuItemDelCfk.Name = "MenuItemDelCfk"
        Me.MenuItemDelCfk.Size = New System.Drawing.Size(140, 22)
        Me.MenuItemDelCfk.Text = "Удаление"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Button5)
        Me.GroupBox2.Controls.Add(Me.Button10)
        Me.GroupBox2.Controls.Add(Me.Button4)
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.t_ColumnGr)
        Me.GroupBox2.Controls.Add(Me.ckProg)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.t_Gr)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.t_nameGr)
        Me.GroupBox2.Controls.Add(Me.trv2)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(407, 302)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = " Группы "
        '
        'Button5
        '
        Me.Button5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button5.Location = New System.Drawing.Point(318, 269)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(80, 24)
        Me.Button5.TabIndex = 18
        Me.Button5.Text = "Картинка"
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Button5, "Сменить значок")
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button10.Image = CType(resources.GetObject("Button10.Image"), System.Drawing.Image)
        Me.Button10.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button10.Location = New System.Drawing.Point(318, 191)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(80, 24)
        Me.Button10.TabIndex = 15
        Me.Button10.Text = "Сохранить"
        Me.Button10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Button10, "Сохранить изменения")
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button4.Location = New System.Drawing.Point(318, 243)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(80, 24)
        Me.Button4.TabIndex = 17
        Me.Button4.Text = "Удаление"
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Button4, "Удалить запись")
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.Location = New System.Drawing.Point(318, 217)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(80, 24)
        Me.Button3.TabIndex = 16
        Me.Button3.Text = "Добавить"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Button3, "Добавить запись")
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(153, 275)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(49, 13)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Столбец"
        '
        't_ColumnGr
        '
        Me.t_ColumnGr.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.t_ColumnGr.Location = New System.Drawing.Point(208, 271)
        Me.t_ColumnGr.MaxLength = 10
        Me.t_ColumnGr.Name = "t_ColumnGr"
        Me.t_ColumnGr.Size = New System.Drawing.Size(53, 20)
        Me.t_ColumnGr.TabIndex = 11
        '
        'ckProg
        '
        Me.ckProg.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ckProg.AutoSize = True
        Me.ckProg.Location = New System.Drawing.Point(6, 273)
        Me.ckProg.Name = "ckProg"
        Me.ckProg.Size = New System.Drawing.Size(87, 17)
        Me.ckProg.TabIndex = 10
        Me.ckProg.Text = "Программы"
        Me.ckProg.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(15, 228)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(76, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Текст группы"
        '
        't_Gr
        '
        Me.t_Gr.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.t_Gr.Location = New System.Drawing.Point(6, 244)
        Me.t_Gr.MaxLength = 200
        Me.t_Gr.Name = "t_Gr"
        Me.t_Gr.Size = New System.Drawing.Size(302, 20)
        Me.t_Gr.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(15, 190)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(42, 13)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Группа"
        '
        't_nameGr
        '
        Me.t_nameGr.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.t_nameGr.Location = New System.Drawing.Point(6, 206)
        Me.t_nameGr.MaxLength = 150
        Me.t_nameGr.Name = "t_nameGr"
        Me.t_nameGr.Size = New System.Drawing.Size(302, 20)
        Me.t_nameGr.TabIndex = 3
        '
        'trv2
        '
        Me.trv2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.trv2.ContextMenuStrip = Me.ContextMenuStrip1
        Me.trv2.FullRowSelect = True
        Me.trv2.HideSelection = False
        Me.trv2.HotTracking = True
        Me.trv2.Location = New System.Drawing.Point(6, 19)
        Me.trv2.Name = "trv2"
        Me.trv2.Size = New System.Drawing.Size(392, 164)
        Me.trv2.TabIndex = 1
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem1, Me.item_move, Me.item_remove, Me.MenuItemSaveGR, Me.MenuItemAddGr, Me.MenuItemDelGr, Me.MenuItemImageGe})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(218, 158)
        '
        'MenuItem1
        '
        Me.MenuItem1.Image = CType(resources.GetObject("MenuItem1.Image"), System.Drawing.Image)
        Me.MenuItem1.Name = "MenuItem1"
        Me.MenuItem1.Size = New System.Drawing.Size(217, 22)
        Me.MenuItem1.Text = "Захватить объект"
        '
        'item_move
        '
        Me.item_move.Image = CType(resources.GetObject("item_move.Image"), System.Drawing.Image)
        Me.item_move.Name = "item_move"
        Me.item_move.Size = New System.Drawing.Size(217, 22)
        Me.item_move.Text = "Переместить в контейнер"
        '
        'item_remove
        '
        Me.item_remove.Image = CType(resources.GetObject("item_remove.Image"), System.Drawing.Image)
        Me.item_remove.Name = "item_remove"
        Me.item_remove.Size = New System.Drawing.Size(217, 22)
        Me.item_remove.Text = "Убрать из контейнера"
        '
        'MenuItemSaveGR
        '
        Me.MenuItemSaveGR.Image = CType(resources.GetObject("MenuItemSaveGR.Image"), System.Drawing.Image)
        Me.MenuItemSaveGR.Name = "MenuItemSaveGR"
        Me.MenuItemSaveGR.Size = New System.Drawing.Size(217, 22)
        Me.MenuItemSaveGR.Text = "Сохранить"
        '
        'MenuItemAddGr
        '
        Me.MenuItemAddGr.Image = CType(resources.GetObject("MenuItemAddGr.Image"), System.Drawing.Image)
        Me.MenuItemAddGr.Name = "MenuItemAddGr"
        Me.MenuItemAddGr.Size = New System.Drawing.Size(217, 22)
        Me.MenuItemAddGr.Text = "Добавить"
        '
        'MenuItemDelGr
        '
        Me.MenuItemDelGr.Image = CType(resources.GetObject("MenuItemDelGr.Image"), System.Drawing.Image)
        Me.MenuItemDelGr.Name = "MenuItemDelGr"
        Me.MenuItemDelGr.Size = New System.Drawing.Size(217, 22)
        Me.MenuItemDelGr.Text = "Удаление"
        '
        'MenuItemImageGe
        '
        Me.MenuItemImageGe.Image = CType(resources.GetObject("MenuItemImageGe.Image"), System.Drawing.Image)
        Me.MenuItemImageGe.Name = "MenuItemImageGe"
        Me.MenuItemImageGe.Size = New System.Drawing.Size(217, 22)
        Me.MenuItemImageGe.Text = "Картинка"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Button11)
        Me.GroupBox3.Controls.Add(Me.GroupBox7)
        Me.GroupBox3.Controls.Add(Me.GroupBox6)
        Me.GroupBox3.Controls.Add(Me.GroupBox5)
        Me.GroupBox3.Controls.Add(Me.GroupBox4)
        Me.GroupBox3.Controls.Add(Me.pp1)
        Me.GroupBox3.Controls.Add(Me.p11)
        Me.GroupBox3.Controls.Add(Me.p10)
        Me.GroupBox3.Controls.Add(Me.p9)
        Me.GroupBox3.Controls.Add(Me.p8)
        Me.GroupBox3.Controls.Add(Me.p7)
        Me.GroupBox3.Controls.Add(Me.p6)
        Me.GroupBox3.Controls.Add(Me.p5)
        Me.GroupBox3.Controls.Add(Me.p4)
        Me.GroupBox3.Controls.Add(Me.p3)
        Me.GroupBox3.Controls.Add(Me.p2)
        Me.GroupBox3.Controls.Add(Me.p1)
        Me.GroupBox3.Controls.Add(Me.pct2)
        Me.GroupBox3.Controls.Add(Me.pct1)
        Me.GroupBox3.Controls.Add(Me.Button8)
        Me.GroupBox3.Controls.Add(Me.Button6)
        Me.GroupBox3.Controls.Add(Me.Button7)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.cmb2)
        Me.GroupBox3.Controls.Add(Me.lsv1)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox3.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(815, 277)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = " Данные "
        '
        'Button11
        '
        Me.Button11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button11.Image = CType(resources.GetObject("Button11.Image"), System.Drawing.Image)
        Me.Button11.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button11.Location = New System.Drawing.Point(726, 159)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(80, 24)
        Me.Button11.TabIndex = 50
        Me.Button11.Text = "Помощь"
        Me.Button11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button11.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox7.Controls.Add(Me.txt_k)
        Me.GroupBox7.Controls.Add(Me.txt_add)
        Me.GroupBox7.Controls.Add(Me.Label16)
        Me.GroupBox7.Controls.Add(Me.t_AddColumn)
        Me.GroupBox7.Controls.Add(Me.Label17)
        Me.GroupBox7.Controls.Add(Me.cT1)
        Me.GroupBox7.Location = New System.Drawing.Point(369, 157)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(155, 114)
        Me.GroupBox7.TabIndex = 16
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = " Дополнение "
        '
        'txt_k
        '
        Me.txt_k.Location = New System.Drawing.Point(6, 19)
        Me.txt_k.MaxLength = 20
        Me.txt_k.Name = "txt_k"
        Me.txt_k.Size = New System.Drawing.Size(143, 20)
        Me.txt_k.TabIndex = 25
        '
        'txt_add
        '
        Me.txt_add.Location = New System.Drawing.Point(6, 58)
        Me.txt_add.MaxLength = 200
        Me.txt_add.Name = "txt_add"
        Me.txt_add.Size = New System.Drawing.Size(81, 20)
        Me.txt_add.TabIndex = 27
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(5, 42)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(87, 13)
        Me.Label16.TabIndex = 28
        Me.Label16.Text = "Дополнительно"
        '
        't_AddColumn
        '
        Me.t_AddColumn.Location = New System.Drawing.Point(96, 58)
        Me.t_AddColumn.MaxLength = 10
        Me.t_AddColumn.Name = "t_AddColumn"
        Me.t_AddColumn.Size = New System.Drawing.Size(53, 20)
        Me.t_AddColumn.TabIndex = 29
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(100, 42)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(49, 13)
        Me.Label17.TabIndex = 30
        Me.Label17.Text = "Столбец"
        '
        'cT1
        '
        Me.cT1.AutoSize = True
        Me.cT1.Location = New System.Drawing.Point(6, 85)
        Me.cT1.Name = "cT1"
        Me.cT1.Size = New System.Drawing.Size(125, 17)
        Me.cT1.TabIndex = 31
        Me.cT1.Text = "Точное совпадение"
        Me.cT1.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Controls.Add(Me.txt_Remove)
        Me.GroupBox6.Controls.Add(Me.cDt)
        Me.GroupBox6.Controls.Add(Me.c_EndString)
        Me.GroupBox6.Location = New System.Drawing.Point(532, 157)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(183, 114)
        Me.GroupBox6.TabIndex = 18
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = " Удалить "
        '
        'txt_Remove
        '
        Me.txt_Remove.Location = New System.Drawing.Point(6, 19)
        Me.txt_Remove.MaxLength = 200
        Me.txt_Remove.Name = "txt_Remove"
        Me.txt_Remove.Size = New System.Drawing.Size(171, 20)
        Me.txt_Remove.TabIndex = 32
        '
        'cDt
        '
        Me.cDt.AutoSize = True
        Me.cDt.Location = New System.Drawing.Point(6, 58)
        Me.cDt.Name = "cDt"
        Me.cDt.Size = New System.Drawing.Size(125, 17)
        Me.cDt.TabIndex = 34
        Me.cDt.Text = "Точное совпадение"
        Me.cDt.UseVisualStyleBackColor = True
        '
        'c_EndString
        '
        Me.c_EndString.AutoSize = True
        Me.c_EndString.Location = New System.Drawing.Point(6, 85)
        Me.c_EndString.Name = "c_EndString"
        Me.c_EndString.Size = New System.Drawing.Size(112, 17)
        Me.c_EndString.TabIndex = 35
        Me.c_EndString.Text = "До конца строки"
        Me.c_EndString.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.txt_razd)
        Me.GroupBox5.Controls.Add(Me.t_Column)
        Me.GroupBox5.Controls.Add(Me.Label14)
        Me.GroupBox5.Controls.Add(Me.cT)
        Me.GroupBox5.Location = New System.Drawing.Point(208, 157)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(153, 114)
        Me.GroupBox5.TabIndex = 14
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = " Разделитель "
        '
        'txt_razd
        '
        Me.txt_razd.Location = New System.Drawing.Point(6, 19)
        Me.txt_razd.MaxLength = 200
        Me.txt_razd.Name = "txt_razd"
        Me.txt_razd.Size = New System.Drawing.Size(141, 20)
        Me.txt_razd.TabIndex = 17
        '
        't_Column
        '
        Me.t_Column.Location = New System.Drawing.Point(6, 58)
        Me.t_Column.MaxLength = 10
        Me.t_Column.Name = "t_Column"
        Me.t_Column.Size = New System.Drawing.Size(53, 20)
        Me.t_Column.TabIndex = 19
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(10, 42)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(49, 13)
        Me.Label14.TabIndex = 20
        Me.Label14.Text = "Столбец"
        '
        'cT
        '
        Me.cT.AutoSize = True
        Me.cT.Location = New System.Drawing.Point(6, 85)
        Me.cT.Name = "cT"
        Me.cT.Size = New System.Drawing.Size(125, 17)
        Me.cT.TabIndex = 21
        Me.cT.Text = "Точное совпадение"
        Me.cT.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox4.Controls.Add(Me.txt_par)
        Me.GroupBox4.Controls.Add(Me.t_ColumnPar)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.txt_default)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Location = New System.Drawing.Point(7, 183)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(193, 88)
        Me.GroupBox4.TabIndex = 12
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = " Параметр "
        '
        'txt_par
        '
        Me.txt_par.Location = New System.Drawing.Point(6, 19)
        Me.txt_par.MaxLength = 200
        Me.txt_par.Name = "txt_par"
        Me.txt_par.Size = New System.Drawing.Size(181, 20)
        Me.txt_par.TabIndex = 11
        '
        't_ColumnPar
        '
        Me.t_ColumnPar.Location = New System.Drawing.Point(133, 59)
        Me.t_ColumnPar.MaxLength = 10
        Me.t_ColumnPar.Name = "t_ColumnPar"
        Me.t_ColumnPar.Size = New System.Drawing.Size(53, 20)
        Me.t_ColumnPar.TabIndex = 18
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(136, 43)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(49, 13)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "Столбец"
        '
        'txt_default
        '
        Me.txt_default.Location = New System.Drawing.Point(6, 59)
        Me.txt_default.MaxLength = 150
        Me.txt_default.Name = "txt_default"
        Me.txt_default.Size = New System.Drawing.Size(117, 20)
        Me.txt_default.TabIndex = 15
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(6, 43)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(80, 13)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "По умолчанию"
        '
        'pp1
        '
        Me.pp1.Image = CType(resources.GetObject("pp1.Image"), System.Drawing.Image)
        Me.pp1.Location = New System.Drawing.Point(131, 19)
        Me.pp1.Name = "pp1"
        Me.pp1.Size = New System.Drawing.Size(16, 16)
        Me.pp1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pp1.TabIndex = 49
        Me.pp1.TabStop = False
        Me.pp1.Visible = False
        '
        'p11
        '
        Me.p11.Image = CType(resources.GetObject("p11.Image"), System.Drawing.Image)
        Me.p11.Location = New System.Drawing.Point(433, 19)
        Me.p11.Name = "p11"
        Me.p11.Size = New System.Drawing.Size(16, 16)
        Me.p11.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.p11.TabIndex = 48
        Me.p11.TabStop = False
        Me.p11.Visible = False
        '
        'p10
        '
        Me.p10.Image = CType(resources.GetObject("p10.Image"), System.Drawing.Image)
        Me.p10.Location = New System.Drawing.Point(411, 19)
        Me.p10.Name = "p10"
        Me.p10.Size = New System.Drawing.Size(16, 16)
        Me.p10.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.p10.TabIndex = 47
        Me.p10.TabStop = False
        Me.p10.Visible = False
        '
        'p9
        '
        Me.p9.Image = CType(resources.GetObject("p9.Image"), System.Drawing.Image)
        Me.p9.Location = New System.Drawing.Point(389, 19)
        Me.p9.Name = "p9"
        Me.p9.Size = New System.Drawing.Size(16, 16)
        Me.p9.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.p9.TabIndex = 46
        Me.p9.TabStop = False
        Me.p9.Visible = False
        '
        'p8
        '
        Me.p8.Image = CType(resources.GetObject("p8.Image"), System.Drawing.Image)
        Me.p8.Location = New System.Drawing.Point(367, 19)
        Me.p8.Name = "p8"
        Me.p8.Size = New System.Drawing.Size(16, 16)
        Me.p8.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.p8.TabIndex = 45
        Me.p8.TabStop = False
        Me.p8.Visible = False
        '
        'p7
        '
        Me.p7.Image = CType(resources.GetObject("p7.Image"), System.Drawing.Image)
        Me.p7.Location = New System.Drawing.Point(345, 19)
        Me.p7.Name = "p7"
        Me.p7.Size = New System.Drawing.Size(16, 16)
        Me.p7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.p7.TabIndex = 44
        Me.p7.TabStop = False
        Me.p7.Visible = False
        '
        'p6
        '
        Me.p6.Image = CType(resources.GetObject("p6.Image"), System.Drawing.Image)
        Me.p6.Location = New System.Drawing.Point(323, 19)
        Me.p6.Name = "p6"
        Me.p6.Size = New System.Drawing.Size(16, 16)
        Me.p6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.p6.TabIndex = 43
        Me.p6.TabStop = False
        Me.p6.Visible = False
        '
        'p5
        '
        Me.p5.Image = CType(resources.GetObject("p5.Image"), System.Drawing.Image)
        Me.p5.Location = New System.Drawing.Point(301, 19)
        Me.p5.Name = "p5"
        Me.p5.Size = New System.Drawing.Size(16, 16)
        Me.p5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.p5.TabIndex = 42
        Me.p5.TabStop = False
        Me.p5.Visible = False
        '
        'p4
        '
        Me.p4.Image = CType(resources.GetObject("p4.Image"), System.Drawing.Image)
        Me.p4.Location = New System.Drawing.Point(279, 19)
        Me.p4.Name = "p4"
        Me.p4.Size = New System.Drawing.Size(16, 16)
        Me.p4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.p4.TabIndex = 41
        Me.p4.TabStop = False
        Me.p4.Visible = False
        '
        'p3
        '
        Me.p3.Image = CType(resources.GetObject("p3.Image"), System.Drawing.Image)
        Me.p3.Location = New System.Drawing.Point(255, 19)
        Me.p3.Name = "p3"
        Me.p3.Size = New System.Drawing.Size(16, 16)
        Me.p3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.p3.TabIndex = 40
        Me.p3.TabStop = False
        Me.p3.Visible = False
        '
        'p2
        '
        Me.p2.Image = CType(resources.GetObject("p2.Image"), System.Drawing.Image)
        Me.p2.Location = New System.Drawing.Point(233, 19)
        Me.p2.Name = "p2"
        Me.p2.Size = New System.Drawing.Size(16, 16)
        Me.p2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.p2.TabIndex = 39
        Me.p2.TabStop = False
        Me.p2.Visible = False
        '
        'p1
        '
        Me.p1.Image = CType(resources.GetObject("p1.Image"), System.Drawing.Image)
        Me.p1.Location = New System.Drawing.Point(207, 19)
        Me.p1.Name = "p1"
        Me.p1.Size = New System.Drawing.Size(16, 16)
        Me.p1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.p1.TabIndex = 38
        Me.p1.TabStop = False
        Me.p1.Visible = False
        '
        'pct2
        '
        Me.pct2.Image = CType(resources.GetObject("pct2.Image"), System.Drawing.Image)
        Me.pct2.Location = New System.Drawing.Point(184, 19)
        Me.pct2.Name = "pct2"
        Me.pct2.Size = New System.Drawing.Size(16, 16)
        Me.pct2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pct2.TabIndex = 37
        Me.pct2.TabStop = False
        Me.pct2.Visible = False
        '
        'pct1
        '
        Me.pct1.Image = CType(resources.GetObject("pct1.Image"), System.Drawing.Image)
        Me.pct1.Location = New System.Drawing.Point(158, 19)
        Me.pct1.Name = "pct1"
        Me.pct1.Size = New System.Drawing.Size(16, 16)
        Me.pct1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pct1.TabIndex = 36
        Me.pct1.TabStop = False
        Me.pct1.Visible = False
        '
        'Button8
        '
        Me.Button8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button8.Location = New System.Drawing.Point(726, 189)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(80, 24)
        Me.Button8.TabIndex = 22
        Me.Button8.Text = "Сохранить"
        Me.Button8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Button8, "Сохранить изменения")
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button6.Location = New System.Drawing.Point(726, 241)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(80, 24)
        Me.Button6.TabIndex = 24
        Me.Button6.Text = "Удаление"
        Me.Button6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Button6, "Удалить запись")
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button7.Location = New System.Drawing.Point(726, 215)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(80, 24)
        Me.Button7.TabIndex = 23
        Me.Button7.Text = "Добавить"
        Me.Button7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Button7, "Добавить запись")
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(22, 141)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(33, 13)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Поле"
        '
        'cmb2
        '
        Me.cmb2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmb2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb2.FormattingEnabled = True
        Me.cmb2.Location = New System.Drawing.Point(9, 157)
        Me.cmb2.MaxDropDownItems = 50
        Me.cmb2.Name = "cmb2"
        Me.cmb2.Size = New System.Drawing.Size(191, 21)
        Me.cmb2.TabIndex = 9
        '
        'lsv1
        '
        Me.lsv1.AllowColumnReorder = True
        Me.lsv1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lsv1.ContextMenuStrip = Me.ContextMenuStrip3
        Me.lsv1.FullRowSelect = True
        Me.lsv1.GridLines = True
        Me.lsv1.HideSelection = False
        Me.lsv1.Location = New System.Drawing.Point(9, 19)
        Me.lsv1.MultiSelect = False
        Me.lsv1.Name = "lsv1"
        Me.lsv1.Size = New System.Drawing.Size(797, 119)
        Me.lsv1.TabIndex = 0
        Me.lsv1.UseCompatibleStateImageBehavior = False
        '
        'ContextMenuStrip3
        '
        Me.ContextMenuStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemSavePar, Me.MenuItemAddPar, Me.MenuItemDelePar})
        Me.ContextMenuStrip3.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip3.Size = New System.Drawing.Size(141, 70)
        '
        'MenuItemSavePar
        '
        Me.MenuItemSavePar.Image = CType(resources.GetObject("MenuItemSavePar.Image"), System.Drawing.Image)
        Me.MenuItemSavePar.Name = "MenuItemSavePar"
        Me.MenuItemSavePar.Size = New System.Drawing.Size(140, 22)
        Me.MenuItemSavePar.Text = "Сохранить"
        '
        'MenuItemAddPar
        '
        Me.MenuItemAddPar.Image = CType(resources.GetObject("MenuItemAddPar.Image"), System.Drawing.Image)
        Me.MenuItemAddPar.Name = "MenuItemAddPar"
        Me.MenuItemAddPar.Size = New System.Drawing.Size(140, 22)
        Me.MenuItemAddPar.Text = "Добавить"
        '
        'MenuItemDelePar
        '
        Me.MenuItemDelePar.Image = CType(resources.GetObject("MenuItemDelePar.Image"), System.Drawing.Image)
        Me.MenuItemDelePar.Name = "MenuItemDelePar"
        Me.MenuItemDelePar.Size = New System.Drawing.Size(140, 22)
        Me.MenuItemDelePar.Text = "Удаление"
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Назначение кнопки"
        '
        'frmCfk
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(815, 583)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Name = "frmCfk"
        Me.Text = "Настройка импорта данных"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.pp1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.p1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
