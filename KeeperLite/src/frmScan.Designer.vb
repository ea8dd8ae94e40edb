Partial Class frmScan
    Inherits KeeperLite.Parent

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmScan))
        Me.Button1 = New System.Windows.Forms.Button
        Me.l_scan = New System.Windows.Forms.ListView
        Me.viewPC = New System.Windows.Forms.TreeView
        Me.pct3 = New System.Windows.Forms.PictureBox
        Me.pct2 = New System.Windows.Forms.PictureBox
        Me.pct1 = New System.Windows.Forms.PictureBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.pct4 = New System.Windows.Forms.PictureBox
        Me.pct5 = New System.Windows.Forms.PictureBox
        Me.pgb1 = New System.Windows.Forms.ProgressBar
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.nup2 = New System.Windows.Forms.NumericUpDown
        Me.pctIP = New System.Windows.Forms.PictureBox
        Me.Button5 = New System.Windows.Forms.Button
        Me.pct7 = New System.Windows.Forms.PictureBox
        Me.pct6 = New System.Windows.Forms.PictureBox
        Me.pgb2 = New System.Windows.Forms.ProgressBar
        Me.Button4 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.nup1 = New System.Windows.Forms.NumericUpDown
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Label3 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.checkIP = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.checkIPFix = New System.Windows.Forms.CheckBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtNameIP = New System.Windows.Forms.TextBox
        Me.txtIP6 = New System.Windows.Forms.TextBox
        Me.txtIP7 = New System.Windows.Forms.TextBox
        Me.txtIP8 = New System.Windows.Forms.TextBox
        Me.txtIP5 = New System.Windows.Forms.TextBox
        Me.txtIP2 = New System.Windows.Forms.TextBox
        Me.txtIP3 = New System.Windows.Forms.TextBox
        Me.txtIP4 = New System.Windows.Forms.TextBox
        Me.txtIP1 = New System.Windows.Forms.TextBox
        Me.lsv1 = New System.Windows.Forms.ListView
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        CType(Me.pct3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nup2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctIP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nup1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(184, 56)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(32, 32)
        Me.Button1.TabIndex = 34
        Me.ToolTip1.SetToolTip(Me.Button1, "Определить конфигурацию всех компьютеров в сети")
        '
        'l_scan
        '
        Me.l_scan.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.l_scan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.l_scan.FullRowSelect = True
        Me.l_scan.GridLines = True
        Me.l_scan.HideSelection = False
        Me.l_scan.Location = New System.Drawing.Point(305, 32)
        Me.l_scan.MultiSelect = False
        Me.l_scan.Name = "l_scan"
        Me.l_scan.Size = New System.Drawing.Size(546, 217)
        Me.l_scan.TabIndex = 60
        Me.l_scan.UseCompatibleStateImageBehavior = False
        '
        'viewPC
        '
        Me.viewPC.Dock = System.Windows.Forms.DockStyle.Left
        Me.viewPC.FullRowSelect = True
        Me.viewPC.HideSelection = False
        Me.viewPC.HotTracking = True
        Me.viewPC.Location = New System.Drawing.Point(0, 0)
        Me.viewPC.Name = "viewPC"
        Me.viewPC.Size = New System.Drawing.Size(302, 386)
        Me.viewPC.Sorted = True
        Me.viewPC.TabIndex = 4
        '
        'pct3
        '
        Me.pct3.Image = CType(resources.GetObject("pct3.Image"), System.Drawing.Image)
        Me.pct3.Location = New System.Drawing.Point(682, 56)
        Me.pct3.Name = "pct3"
        Me.pct3.Size = New System.Drawing.Size(24, 24)
        Me.pct3.TabIndex = 12
        Me.pct3.TabStop = False
        Me.pct3.Visible = False
        '
        'pct2
        '
        Me.pct2.Image = CType(resources.GetObject("pct2.Image"), System.Drawing.Image)
        Me.pct2.Location = New System.Drawing.Point(699, 57)
        Me.pct2.Name = "pct2"
        Me.pct2.Size = New System.Drawing.Size(24, 24)
        Me.pct2.TabIndex = 11
        Me.pct2.TabStop = False
        Me.pct2.Visible = False
        '
        'pct1
        '
        Me.pct1.Image = CType(resources.GetObject("pct1.Image"), System.Drawing.Image)
        Me.pct1.Location = New System.Drawing.Point(657, 59)
        Me.pct1.Name = "pct1"
        Me.pct1.Size = New System.Drawing.Size(24, 24)
        Me.pct1.TabIndex = 10
        Me.pct1.TabStop = False
        Me.pct1.Visible = False
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(104, 56)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(32, 32)
        Me.Button2.TabIndex = 28
        Me.ToolTip1.SetToolTip(Me.Button2, "Определение конфигурации выбранного компьютера")
        '
        'pct4
        '
        Me.pct4.Image = CType(resources.GetObject("pct4.Image"), System.Drawing.Image)
        Me.pct4.Location = New System.Drawing.Point(717, 52)
        Me.pct4.Name = "pct4"
        Me.pct4.Size = New System.Drawing.Size(16, 16)
        Me.pct4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pct4.TabIndex = 14
        Me.pct4.TabStop = False
        Me.pct4.Visible = False
        '
        'pct5
        '
        Me.pct5.Image = CType(resources.GetObject("pct5.Image"), System.Drawing.Image)
        Me.pct5.Location = New System.Drawing.Point(712, 64)
        Me.pct5.Name = "pct5"
        Me.pct5.Size = New System.Drawing.Size(16, 16)
        Me.pct5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pct5.TabIndex = 15
        Me.pct5.TabStop = False
        Me.pct5.Visible = False
        '
        'pgb1
        '
        Me.pgb1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pgb1.Location = New System.Drawing.Point(6, 14)
        Me.pgb1.Name = "pgb1"
        Me.pgb1.Size = New System.Drawing.Size(838, 16)
        Me.pgb1.TabIndex = 16
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.nup2)
        Me.GroupBox1.Controls.Add(Me.pctIP)
        Me.GroupBox1.Controls.Add(Me.Button5)
        Me.GroupBox1.Controls.Add(Me.pct7)
        Me.GroupBox1.Controls.Add(Me.pct6)
        Me.GroupBox1.Controls.Add(Me.pgb2)
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.CheckBox1)
        Me.GroupBox1.Controls.Add(Me.nup1)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.pct5)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.pct4)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.pct1)
        Me.GroupBox1.Controls.Add(Me.pct2)
        Me.GroupBox1.Controls.Add(Me.pct3)
        Me.GroupBox1.Controls.Add(Me.pgb1)
        Me.GroupBox1.Controls.Add(Me.Button9)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(0, 386)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(851, 96)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(584, 77)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(37, 13)
        Me.Label7.TabIndex = 302
        Me.Label7.Text = "минут"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(472, 77)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(50, 13)
        Me.Label8.TabIndex = 301
        Me.Label8.Text = "Таймаут"
        '
        'nup2
        '
        Me.nup2.Location = New System.Drawing.Point(528, 73)
        Me.nup2.Maximum = New Decimal(New Integer() {m_Prod, 0, 0, 0})
        Me.nup2.Name = "nup2"
        Me.nup2.Size = New System.Drawing.Size(56, 20)
        Me.nup2.TabIndex = 42
        Me.nup2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pctIP
        '
        Me.pctIP.Image = CType(resources.GetObject("pctIP.Image"), System.Drawing.Image)
        Me.pctIP.Location = New System.Drawing.Point(689, 51)
        Me.pctIP.Name = "pctIP"
        Me.pctIP.Size = New System.Drawing.Size(23, 24)
        Me.pctIP.TabIndex = 41
        Me.pctIP.TabStop = False
        Me.pctIP.Visible = False
        '
        'Button5
        '
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.Location = New System.Drawing.Point(64, 56)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(32, 32)
        Me.Button5.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.Button5, "Удаление файла конфигурации")
        '
        'pct7
        '
        Me.pct7.Image = CType(resources.GetObject("pct7.Image"), System.Drawing.Image)
        Me.pct7.Location = New System.Drawing.Point(673, 64)
        Me.pct7.Name = "pct7"
        Me.pct7.Size = New System.Drawing.Size(24, 24)
        Me.pct7.TabIndex = m_Data
        Me.pct7.TabStop = False
        Me.pct7.Visible = False
        '
        'pct6
        '
        Me.pct6.Image = CType(resources.GetObject("pct6.Image"), System.Drawing.Image)
        Me.pct6.Location = New System.Drawing.Point(704, 52)
        Me.pct6.Name = "pct6"
        Me.pct6.Size = New System.Drawing.Size(24, 24)
        Me.pct6.TabIndex = 24
        Me.pct6.TabStop = False
        Me.pct6.Visible = False
        '
        'pgb2
        '
        Me.pgb2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pgb2.Location = New System.Drawing.Point(6, 32)
        Me.pgb2.Name = "pgb2"
        Me.pgb2.Size = New System.Drawing.Size(838, 16)
        Me.pgb2.TabIndex = 23
        '
        'Button4
        '
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(24, 56)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(32, 32)
        Me.Button4.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.Button4, "Просмотр файла конфигурации")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(584, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(m_m, 13)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "часов"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(446, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 13)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Повтор через"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(256, 64)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(179, 17)
        Me.CheckBox1.TabIndex = 38
        Me.CheckBox1.Text = "Сканирование по расписанию"
        '
        'nup1
        '
        Me.nup1.Location = New System.Drawing.Point(528, 51)
        Me.nup1.Maximum = New Decimal(New Integer() {m_Prod, 0, 0, 0})
        Me.nup1.Name = "nup1"
        Me.nup1.Size = New System.Drawing.Size(56, 20)
        Me.nup1.TabIndex = 40
        Me.nup1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button3
        '
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(144, 56)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(32, 32)
        Me.Button3.TabIndex = 30
        Me.ToolTip1.SetToolTip(Me.Button3, "Остановить процесс сканирования")
        '
        'Button9
        '
        Me.Button9.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button9.Image = CType(resources.GetObject("Button9.Image"), System.Drawing.Image)
        Me.Button9.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button9.Location = New System.Drawing.Point(761, 56)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(83, 32)
        Me.Button9.TabIndex = 300
        Me.Button9.Text = "Помощь"
        Me.Button9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Button9, "Помощь")
        '
        'Splitter1
        '
        Me.Splitter1.Location = New System.Drawing.Point(302, 0)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 386)
        Me.Splitter1.TabIndex = 18
        Me.Splitter1.TabStop = False
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Назначение кнопки"
        '
        'Button6
        '
        Me.Button6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button6.Location = New System.Drawing.Point(459, 56)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(80, 24)
        Me.Button6.TabIndex = 90
        Me.Button6.Text = "Добавить"
        Me.Button6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Button6, "Добавить диапазон IP адресов")
        '
        'Button7
        '
        Me.Button7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button7.Location = New System.Drawing.Point(459, 29)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(80, 24)
        Me.Button7.TabIndex = 88
        Me.Button7.Text = "Сохранить"
        Me.Button7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Button7, "Сохранить изменения")
        '
        'Button8
        '
        Me.Button8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button8.Location = New System.Drawing.Point(459, 83)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(80, 24)
        Me.Button8.TabIndex = 92
        Me.Button8.Text = "Удаление"
        Me.Button8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Button8, "Удалить диапазон IP адресов")
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 60000
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(177, 13)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Журнал текущего сеанса работы"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox2.Location = New System.Drawing.Point(305, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(546, 32)
        Me.GroupBox2.TabIndex = 20
        Me.GroupBox2.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.checkIP)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.checkIPFix)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.txtNameIP)
        Me.GroupBox3.Controls.Add(Me.txtIP6)
        Me.GroupBox3.Controls.Add(Me.txtIP7)
        Me.GroupBox3.Controls.Add(Me.txtIP8)
        Me.GroupBox3.Controls.Add(Me.txtIP5)
        Me.GroupBox3.Controls.Add(Me.txtIP2)
        Me.GroupBox3.Controls.Add(Me.txtIP3)
        Me.GroupBox3.Controls.Add(Me.txtIP4)
        Me.GroupBox3.Controls.Add(Me.txtIP1)
        Me.GroupBox3.Controls.Add(Me.Button8)
        Me.GroupBox3.Controls.Add(Me.Button7)
        Me.GroupBox3.Controls.Add(Me.Button6)
        Me.GroupBox3.Controls.Add(Me.lsv1)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox3.Location = New System.Drawing.Point(305, 249)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(546, 137)
        Me.GroupBox3.TabIndex = 61
        Me.GroupBox3.TabStop = False
        '
        'checkIP
        '
        Me.checkIP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.checkIP.AutoSize = True
        Me.checkIP.Location = New System.Drawing.Point(308, 111)
        Me.checkIP.Name = "checkIP"
        Me.checkIP.Size = New System.Drawing.Size(130, 17)
        Me.checkIP.TabIndex = 86
        Me.checkIP.Text = "Диапазон разрешён"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(303, 87)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(23, 13)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "IP2"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(303, 62)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(23, 13)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "IP1"
        '
        'checkIPFix
        '
        Me.checkIPFix.AutoSize = True
        Me.checkIPFix.Location = New System.Drawing.Point(4, 12)
        Me.checkIPFix.Name = "checkIPFix"
        Me.checkIPFix.Size = New System.Drawing.Size(188, 17)
        Me.checkIPFix.TabIndex = 60
        Me.checkIPFix.Text = "Сканировать диапазон адресов"
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(324, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 13)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "Наименование"
        '
        'txtNameIP
        '
        Me.txtNameIP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNameIP.Location = New System.Drawing.Point(308, 31)
        Me.txtNameIP.MaxLength = 50
        Me.txtNameIP.Name = "txtNameIP"
        Me.txtNameIP.Size = New System.Drawing.Size(142, 20)
        Me.txtNameIP.TabIndex = 68
        '
        'txtIP6
        '
        Me.txtIP6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtIP6.Location = New System.Drawing.Point(361, 85)
        Me.txtIP6.MaxLength = 3
        Me.txtIP6.Name = "txtIP6"
        Me.txtIP6.Size = New System.Drawing.Size(27, 20)
        Me.txtIP6.TabIndex = 80
        '
        'txtIP7
        '
        Me.txtIP7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtIP7.Location = New System.Drawing.Point(392, 85)
        Me.txtIP7.MaxLength = 3
        Me.txtIP7.Name = "txtIP7"
        Me.txtIP7.Size = New System.Drawing.Size(27, 20)
        Me.txtIP7.TabIndex = 82
        '
        'txtIP8
        '
        Me.txtIP8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtIP8.Location = New System.Drawing.Point(423, 85)
        Me.txtIP8.MaxLength = 3
        Me.txtIP8.Name = "txtIP8"
        Me.txtIP8.Size = New System.Drawing.Size(27, 20)
        Me.txtIP8.TabIndex = 84
        '
        'txtIP5
        '
        Me.txtIP5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtIP5.Location = New System.Drawing.Point(330, 85)
        Me.txtIP5.MaxLength = 3
        Me.txtIP5.Name = "txtIP5"
        Me.txtIP5.Size = New System.Drawing.Size(27, 20)
        Me.txtIP5.TabIndex = 78
        '
        'txtIP2
        '
        Me.txtIP2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtIP2.Location = New System.Drawing.Point(361, 58)
        Me.txtIP2.MaxLength = 3
        Me.txtIP2.Name = "txtIP2"
        Me.txtIP2.Size = New System.Drawing.Size(27, 20)
        Me.txtIP2.TabIndex = 72
        '
        'txtIP3
        '
        Me.txtIP3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtIP3.Location = New System.Drawing.Point(392, 58)
        Me.txtIP3.MaxLength = 3
        Me.txtIP3.Name = "txtIP3"
        Me.txtIP3.Size = New System.Drawing.Size(27, 20)
        Me.txtIP3.TabIndex = 73
        '
        'txtIP4
        '
        Me.txtIP4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtIP4.Location = New System.Drawing.Point(423, 58)
        Me.txtIP4.MaxLength = 3
        Me.txtIP4.Name = "txtIP4"
        Me.txtIP4.Size = New System.Drawing.Size(27, 20)
        Me.txtIP4.TabIndex = 74
        '
        'txtIP1
        '
        Me.txtIP1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtIP1.Location = New System.Drawing.Point(330, 58)
        Me.txtIP1.MaxLength = 3
        Me.txtIP1.Name = "txtIP1"
        Me.txtIP1.Size = New System.Drawing.Size(27, 20)
        Me.txtIP1.TabIndex = 70
        '
        'lsv1
        '
        Me.lsv1.AllowColumnReorder = True
        Me.lsv1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lsv1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lsv1.FullRowSelect = True
        Me.lsv1.GridLines = True
        Me.lsv1.HideSelection = False
        Me.lsv1.Location = New System.Drawing.Point(4, 31)
        Me.lsv1.MultiSelect = False
        Me.lsv1.Name = "lsv1"
        Me.lsv1.Size = New System.Drawing.Size(293, 97)
        Me.lsv1.TabIndex = 64
        Me.lsv1.UseCompatibleStateImageBehavior = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem1, Me.MenuItem2, Me.MenuItem3})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(177, 70)
        '
        'MenuItem1
        '
        Me.MenuItem1.Image = CType(resources.GetObject("MenuItem1.Image"), System.Drawing.Image)
        Me.MenuItem1.Name = "MenuItem1"
        Me.MenuItem1.Size = New System.Drawing.Size(176, 22)
        Me.MenuItem1.Text = "Сохранить"
        '
        'MenuItem2
        '
        Me.MenuItem2.Image = CType(resources.GetObject("MenuItem2.Image"), System.Drawing.Image)
        Me.MenuItem2.Name = "MenuItem2"
        Me.MenuItem2.Size = New System.Drawing.Size(176, 22)
        Me.MenuItem2.Text = "Добавить - Insert"
        '
        'MenuItem3
        '
        Me.MenuItem3.Image = CType(resources.GetObject("MenuItem3.Image"), System.Drawing.Image)
        Me.MenuItem3.Name = "MenuItem3"
        Me.MenuItem3.Size = New System.Drawing.Size(176, 22)
        Me.MenuItem3.Text = "Удаление - Delete"
        '
        'Timer2
        '
        Me.Timer2.Interval = 60000
        '
        'frmScan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(851, 482)
        Me.Controls.Add(Me.l_scan)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.viewPC)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmScan"
        Me.Text = "Сетевой проводник NT"
        CType(Me.pct3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nup2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctIP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nup1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
