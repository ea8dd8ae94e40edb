<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShowPeople
    Inherits KeeperLite.Parent

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShowPeople))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.bRefresh = New System.Windows.Forms.Button
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem11 = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.trv1 = New System.Windows.Forms.TreeView
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cService = New System.Windows.Forms.CheckBox
        Me.cMol = New System.Windows.Forms.CheckBox
        Me.ccService = New System.Windows.Forms.CheckBox
        Me.ccMol = New System.Windows.Forms.CheckBox
        Me.cFloor = New System.Windows.Forms.CheckBox
        Me.cRoom = New System.Windows.Forms.CheckBox
        Me.cTn = New System.Windows.Forms.CheckBox
        Me.CIp = New System.Windows.Forms.CheckBox
        Me.cNetName = New System.Windows.Forms.CheckBox
        Me.cPhone = New System.Windows.Forms.CheckBox
        Me.cAdr = New System.Windows.Forms.CheckBox
        Me.cDol = New System.Windows.Forms.CheckBox
        Me.cFio = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lsvS = New System.Windows.Forms.ListView
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem21 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem22 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem23 = New System.Windows.Forms.ToolStripMenuItem
        Me.txtIPS = New System.Windows.Forms.TextBox
        Me.txtNetNameS = New System.Windows.Forms.TextBox
        Me.txtTnS = New System.Windows.Forms.TextBox
        Me.txtFloorS = New System.Windows.Forms.TextBox
        Me.txtRoomS = New System.Windows.Forms.TextBox
        Me.txtPhoneS = New System.Windows.Forms.TextBox
        Me.txtAdrS = New System.Windows.Forms.TextBox
        Me.txtDolS = New System.Windows.Forms.TextBox
        Me.txtFioS = New System.Windows.Forms.TextBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.CheckBox10 = New System.Windows.Forms.CheckBox
        Me.TextBoxName = New System.Windows.Forms.TextBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.pct4 = New System.Windows.Forms.PictureBox
        Me.pct3 = New System.Windows.Forms.PictureBox
        Me.pct2 = New System.Windows.Forms.PictureBox
        Me.pct1 = New System.Windows.Forms.PictureBox
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.pct4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Назначение кнопки"
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(65, 12)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(24, 24)
        Me.Button2.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.Button2, "Свернуть дерево")
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(24, 12)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(24, 24)
        Me.Button1.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.Button1, "Развернуть дерево")
        '
        'Button6
        '
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.Location = New System.Drawing.Point(157, 8)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(22, 22)
        Me.Button6.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.Button6, "Поиск")
        '
        'bRefresh
        '
        Me.bRefresh.Image = CType(resources.GetObject("bRefresh.Image"), System.Drawing.Image)
        Me.bRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bRefresh.Location = New System.Drawing.Point(277, 217)
        Me.bRefresh.Name = "bRefresh"
        Me.bRefresh.Size = New System.Drawing.Size(83, 32)
        Me.bRefresh.TabIndex = 202
        Me.bRefresh.Text = "Поиск"
        Me.ToolTip1.SetToolTip(Me.bRefresh, "Поиск сотрудника")
        Me.bRefresh.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem1, Me.MenuItem11})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(258, 48)
        '
        'MenuItem1
        '
        Me.MenuItem1.Image = CType(resources.GetObject("MenuItem1.Image"), System.Drawing.Image)
        Me.MenuItem1.Name = "MenuItem1"
        Me.MenuItem1.Size = New System.Drawing.Size(257, 22)
        Me.MenuItem1.Text = "Выбрать сотрудника - Double click"
        '
        'MenuItem11
        '
        Me.MenuItem11.Image = CType(resources.GetObject("MenuItem11.Image"), System.Drawing.Image)
        Me.MenuItem11.Name = "MenuItem11"
        Me.MenuItem11.Size = New System.Drawing.Size(257, 22)
        Me.MenuItem11.Text = "Данные о сотруднике - Space"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(3, 459)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(374, 45)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'Button3
        '
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.Location = New System.Drawing.Point(277, 262)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(83, 32)
        Me.Button3.TabIndex = 203
        Me.Button3.Text = "Помощь"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button3.UseVisualStyleBackColor = True
        '
        'trv1
        '
        Me.trv1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.trv1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trv1.FullRowSelect = True
        Me.trv1.HideSelection = False
        Me.trv1.HotTracking = True
        Me.trv1.Location = New System.Drawing.Point(3, 48)
        Me.trv1.Name = "trv1"
        Me.trv1.Size = New System.Drawing.Size(374, 411)
        Me.trv1.TabIndex = 3
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Controls.Add(Me.cService)
        Me.GroupBox2.Controls.Add(Me.cMol)
        Me.GroupBox2.Controls.Add(Me.ccService)
        Me.GroupBox2.Controls.Add(Me.ccMol)
        Me.GroupBox2.Controls.Add(Me.bRefresh)
        Me.GroupBox2.Controls.Add(Me.cFloor)
        Me.GroupBox2.Controls.Add(Me.cRoom)
        Me.GroupBox2.Controls.Add(Me.cTn)
        Me.GroupBox2.Controls.Add(Me.CIp)
        Me.GroupBox2.Controls.Add(Me.cNetName)
        Me.GroupBox2.Controls.Add(Me.cPhone)
        Me.GroupBox2.Controls.Add(Me.cAdr)
        Me.GroupBox2.Controls.Add(Me.cDol)
        Me.GroupBox2.Controls.Add(Me.cFio)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Controls.Add(Me.txtIPS)
        Me.GroupBox2.Controls.Add(Me.txtNetNameS)
        Me.GroupBox2.Controls.Add(Me.txtTnS)
        Me.GroupBox2.Controls.Add(Me.txtFloorS)
        Me.GroupBox2.Controls.Add(Me.txtRoomS)
        Me.GroupBox2.Controls.Add(Me.txtPhoneS)
        Me.GroupBox2.Controls.Add(Me.txtAdrS)
        Me.GroupBox2.Controls.Add(Me.txtDolS)
        Me.GroupBox2.Controls.Add(Me.txtFioS)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(380, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(371, 507)
        Me.GroupBox2.TabIndex = 4
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = " Поиск "
        '
        'cService
        '
        Me.cService.AutoSize = True
        Me.cService.Location = New System.Drawing.Point(22, 319)
        Me.cService.Name = "cService"
        Me.cService.Size = New System.Drawing.Size(15, 14)
        Me.cService.TabIndex = 190
        Me.cService.UseVisualStyleBackColor = True
        '
        'cMol
        '
        Me.cMol.AutoSize = True
        Me.cMol.Location = New System.Drawing.Point(22, 299)
        Me.cMol.Name = "cMol"
        Me.cMol.Size = New System.Drawing.Size(15, 14)
        Me.cMol.TabIndex = 185
        Me.cMol.UseVisualStyleBackColor = True
        '
        'ccService
        '
        Me.ccService.AutoSize = True
        Me.ccService.Location = New System.Drawing.Point(45, 318)
        Me.ccService.Name = "ccService"
        Me.ccService.Size = New System.Drawing.Size(163, 17)
        Me.ccService.TabIndex = 192
        Me.ccService.Text = "Обслуживающий персонал"
        Me.ccService.UseVisualStyleBackColor = True
        '
        'ccMol
        '
        Me.ccMol.AutoSize = True
        Me.ccMol.Location = New System.Drawing.Point(45, 298)
        Me.ccMol.Name = "ccMol"
        Me.ccMol.Size = New System.Drawing.Size(199, 17)
        Me.ccMol.TabIndex = 187
        Me.ccMol.Text = "Материально-ответственное лицо"
        Me.ccMol.UseVisualStyleBackColor = True
        '
        'cFloor
        '
        Me.cFloor.AutoSize = True
        Me.cFloor.Location = New System.Drawing.Point(177, 250)
        Me.cFloor.Name = "cFloor"
        Me.cFloor.Size = New System.Drawing.Size(52, 17)
        Me.cFloor.TabIndex = 178
        Me.cFloor.Text = "Этаж"
        Me.cFloor.UseVisualStyleBackColor = True
        '
        'cRoom
        '
        Me.cRoom.AutoSize = True
        Me.cRoom.Location = New System.Drawing.Point(177, 205)
        Me.cRoom.Name = "cRoom"
        Me.cRoom.Size = New System.Drawing.Size(68, 17)
        Me.cRoom.TabIndex = 170
        Me.cRoom.Text = "Кабинет"
        Me.cRoom.UseVisualStyleBackColor = True
        '
        'cTn
        '
        Me.cTn.AutoSize = True
        Me.cTn.Location = New System.Drawing.Point(177, 160)
        Me.cTn.Name = "cTn"
        Me.cTn.Size = New System.Drawing.Size(118, 17)
        Me.cTn.TabIndex = 162
        Me.cTn.Text = "Табельный номер"
        Me.cTn.UseVisualStyleBackColor = True
        '
        'CIp
        '
        Me.CIp.AutoSize = True
        Me.CIp.Location = New System.Drawing.Point(45, 250)
        Me.CIp.Name = "CIp"
        Me.CIp.Size = New System.Drawing.Size(70, 17)
        Me.CIp.TabIndex = 174
        Me.CIp.Text = "IP Адрес"
        Me.CIp.UseVisualStyleBackColor = True
        '
        'cNetName
        '
        Me.cNetName.AutoSize = True
        Me.cNetName.Location = New System.Drawing.Point(45, 205)
        Me.cNetName.Name = "cNetName"
        Me.cNetName.Size = New System.Drawing.Size(83, 17)
        Me.cNetName.TabIndex = 166
        Me.cNetName.Text = "Имя в сети"
        Me.cNetName.UseVisualStyleBackColor = True
        '
        'cPhone
        '
        Me.cPhone.AutoSize = True
        Me.cPhone.Location = New System.Drawing.Point(45, 160)
        Me.cPhone.Name = "cPhone"
        Me.cPhone.Size = New System.Drawing.Size(71, 17)
        Me.cPhone.TabIndex = 158
        Me.cPhone.Text = "Телефон"
        Me.cPhone.UseVisualStyleBackColor = True
        '
        'cAdr
        '
        Me.cAdr.AutoSize = True
        Me.cAdr.Location = New System.Drawing.Point(45, 115)
        Me.cAdr.Name = "cAdr"
        Me.cAdr.Size = New System.Drawing.Size(101, 17)
        Me.cAdr.TabIndex = 154
        Me.cAdr.Text = "Расположение"
        Me.cAdr.UseVisualStyleBackColor = True
        '
        'cDol
        '
        Me.cDol.AutoSize = True
        Me.cDol.Location = New System.Drawing.Point(45, 70)
        Me.cDol.Name = "cDol"
        Me.cDol.Size = New System.Drawing.Size(84, 17)
        Me.cDol.TabIndex = 150
        Me.cDol.Text = "Должность"
        Me.cDol.UseVisualStyleBackColor = True
        '
        'cFio
        '
        Me.cFio.AutoSize = True
        Me.cFio.Location = New System.Drawing.Point(45, 25)
        Me.cFio.Name = "cFio"
        Me.cFio.Size = New System.Drawing.Size(101, 17)
        Me.cFio.TabIndex = 145
        Me.cFio.Text = "Фамилия, имя"
        Me.cFio.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.GroupBox3.Controls.Add(Me.lsvS)
        Me.GroupBox3.Location = New System.Drawing.Point(7, 336)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(358, 165)
        Me.GroupBox3.TabIndex = 200
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = " Результаты поиска "
        '
        'lsvS
        '
        Me.lsvS.AllowColumnReorder = True
        Me.lsvS.ContextMenuStrip = Me.ContextMenuStrip2
        Me.lsvS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsvS.FullRowSelect = True
        Me.lsvS.GridLines = True
        Me.lsvS.HideSelection = False
        Me.lsvS.Location = New System.Drawing.Point(3, 16)
        Me.lsvS.MultiSelect = False
        Me.lsvS.Name = "lsvS"
        Me.lsvS.Size = New System.Drawing.Size(352, 146)
        Me.lsvS.TabIndex = 0
        Me.lsvS.UseCompatibleStateImageBehavior = False
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem2, Me.MenuItem21, Me.MenuItem22, Me.MenuItem23})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(258, 92)
        '
        'MenuItem2
        '
        Me.MenuItem2.Image = CType(resources.GetObject("MenuItem2.Image"), System.Drawing.Image)
        Me.MenuItem2.Name = "MenuItem2"
        Me.MenuItem2.Size = New System.Drawing.Size(257, 22)
        Me.MenuItem2.Text = "Выбрать сотрудника - Double click"
        '
        'MenuItem21
        '
        Me.MenuItem21.Image = CType(resources.GetObject("MenuItem21.Image"), System.Drawing.Image)
        Me.MenuItem21.Name = "MenuItem21"
        Me.MenuItem21.Size = New System.Drawing.Size(257, 22)
        Me.MenuItem21.Text = "Данные о сотруднике - Space"
        '
        'MenuItem22
        '
        Me.MenuItem22.Image = CType(resources.GetObject("MenuItem22.Image"), System.Drawing.Image)
        Me.MenuItem22.Name = "MenuItem22"
        Me.MenuItem22.Size = New System.Drawing.Size(257, 22)
        Me.MenuItem22.Text = "Печать результатов поиска"
        '
        'MenuItem23
        '
        Me.MenuItem23.Image = CType(resources.GetObject("MenuItem23.Image"), System.Drawing.Image)
        Me.MenuItem23.Name = "MenuItem23"
        Me.MenuItem23.Size = New System.Drawing.Size(257, 22)
        Me.MenuItem23.Text = "Редактировать шаблон"
        '
        'txtIPS
        '
        Me.txtIPS.Location = New System.Drawing.Point(21, 269)
        Me.txtIPS.MaxLength = 20
        Me.txtIPS.Name = "txtIPS"
        Me.txtIPS.Size = New System.Drawing.Size(143, 20)
        Me.txtIPS.TabIndex = 176
        '
        'txtNetNameS
        '
        Me.txtNetNameS.Location = New System.Drawing.Point(21, 224)
        Me.txtNetNameS.MaxLength = 20
        Me.txtNetNameS.Name = "txtNetNameS"
        Me.txtNetNameS.Size = New System.Drawing.Size(143, 20)
        Me.txtNetNameS.TabIndex = 168
        '
        'txtTnS
        '
        Me.txtTnS.Location = New System.Drawing.Point(177, 179)
        Me.txtTnS.MaxLength = 6
        Me.txtTnS.Name = "txtTnS"
        Me.txtTnS.Size = New System.Drawing.Size(83, 20)
        Me.txtTnS.TabIndex = 164
        '
        'txtFloorS
        '
        Me.txtFloorS.Location = New System.Drawing.Point(177, 269)
        Me.txtFloorS.MaxLength = 15
        Me.txtFloorS.Name = "txtFloorS"
        Me.txtFloorS.Size = New System.Drawing.Size(83, 20)
        Me.txtFloorS.TabIndex = 180
        '
        'txtRoomS
        '
        Me.txtRoomS.Location = New System.Drawing.Point(177, 224)
        Me.txtRoomS.MaxLength = 15
        Me.txtRoomS.Name = "txtRoomS"
        Me.txtRoomS.Size = New System.Drawing.Size(83, 20)
        Me.txtRoomS.TabIndex = 172
        '
        'txtPhoneS
        '
        Me.txtPhoneS.Location = New System.Drawing.Point(21, 179)
        Me.txtPhoneS.MaxLength = 30
        Me.txtPhoneS.Name = "txtPhoneS"
        Me.txtPhoneS.Size = New System.Drawing.Size(143, 20)
        Me.txtPhoneS.TabIndex = 160
        '
        'txtAdrS
        '
        Me.txtAdrS.Location = New System.Drawing.Point(21, 134)
        Me.txtAdrS.MaxLength = 50
        Me.txtAdrS.Name = "txtAdrS"
        Me.txtAdrS.Size = New System.Drawing.Size(339, 20)
        Me.txtAdrS.TabIndex = 156
        '
        'txtDolS
        '
        Me.txtDolS.Location = New System.Drawing.Point(21, 89)
        Me.txtDolS.MaxLength = 50
        Me.txtDolS.Name = "txtDolS"
        Me.txtDolS.Size = New System.Drawing.Size(339, 20)
        Me.txtDolS.TabIndex = 152
        '
        'txtFioS
        '
        Me.txtFioS.Location = New System.Drawing.Point(21, 44)
        Me.txtFioS.MaxLength = 80
        Me.txtFioS.Name = "txtFioS"
        Me.txtFioS.Size = New System.Drawing.Size(339, 20)
        Me.txtFioS.TabIndex = 147
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.CheckBox10)
        Me.GroupBox4.Controls.Add(Me.Button6)
        Me.GroupBox4.Controls.Add(Me.TextBoxName)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox4.Location = New System.Drawing.Point(3, 16)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(374, 32)
        Me.GroupBox4.TabIndex = 306
        Me.GroupBox4.TabStop = False
        '
        'CheckBox10
        '
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.Location = New System.Drawing.Point(185, 11)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(107, 17)
        Me.CheckBox10.TabIndex = 2
        Me.CheckBox10.Text = "Первый символ"
        '
        'TextBoxName
        '
        Me.TextBoxName.Location = New System.Drawing.Point(8, 9)
        Me.TextBoxName.Name = "TextBoxName"
        Me.TextBoxName.Size = New System.Drawing.Size(148, 20)
        Me.TextBoxName.TabIndex = 0
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.pct4)
        Me.GroupBox5.Controls.Add(Me.pct3)
        Me.GroupBox5.Controls.Add(Me.pct2)
        Me.GroupBox5.Controls.Add(Me.pct1)
        Me.GroupBox5.Controls.Add(Me.trv1)
        Me.GroupBox5.Controls.Add(Me.GroupBox4)
        Me.GroupBox5.Controls.Add(Me.GroupBox1)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox5.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(380, 507)
        Me.GroupBox5.TabIndex = 307
        Me.GroupBox5.TabStop = False
        '
        'pct4
        '
        Me.pct4.Image = CType(resources.GetObject("pct4.Image"), System.Drawing.Image)
        Me.pct4.Location = New System.Drawing.Point(239, 352)
        Me.pct4.Name = "pct4"
        Me.pct4.Size = New System.Drawing.Size(29, 27)
        Me.pct4.TabIndex = 310
        Me.pct4.TabStop = False
        Me.pct4.Visible = False
        '
        'pct3
        '
        Me.pct3.Image = CType(resources.GetObject("pct3.Image"), System.Drawing.Image)
        Me.pct3.Location = New System.Drawing.Point(204, 352)
        Me.pct3.Name = "pct3"
        Me.pct3.Size = New System.Drawing.Size(29, 27)
        Me.pct3.TabIndex = 309
        Me.pct3.TabStop = False
        Me.pct3.Visible = False
        '
        'pct2
        '
        Me.pct2.Image = CType(resources.GetObject("pct2.Image"), System.Drawing.Image)
        Me.pct2.Location = New System.Drawing.Point(169, 352)
        Me.pct2.Name = "pct2"
        Me.pct2.Size = New System.Drawing.Size(29, 27)
        Me.pct2.TabIndex = 308
        Me.pct2.TabStop = False
        Me.pct2.Visible = False
        '
        'pct1
        '
        Me.pct1.Image = CType(resources.GetObject("pct1.Image"), System.Drawing.Image)
        Me.pct1.Location = New System.Drawing.Point(134, 352)
        Me.pct1.Name = "pct1"
        Me.pct1.Size = New System.Drawing.Size(29, 27)
        Me.pct1.TabIndex = 307
        Me.pct1.TabStop = False
        Me.pct1.Visible = False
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
        'frmShowPeople
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(751, 507)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox5)
        Me.MinimizeBox = False
        Me.Name = "frmShowPeople"
        Me.Text = "Поиск сотрудника"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.pct4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents trv1 As System.Windows.Forms.TreeView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lsvS As System.Windows.Forms.ListView
    Friend WithEvents txtIPS As System.Windows.Forms.TextBox
    Friend WithEvents txtNetNameS As System.Windows.Forms.TextBox
    Friend WithEvents txtTnS As System.Windows.Forms.TextBox
    Friend WithEvents txtFloorS As System.Windows.Forms.TextBox
    Friend WithEvents txtRoomS As System.Windows.Forms.TextBox
    Friend WithEvents txtPhoneS As System.Windows.Forms.TextBox
    Friend WithEvents txtAdrS As System.Windows.Forms.TextBox
    Friend WithEvents txtDolS As System.Windows.Forms.TextBox
    Friend WithEvents txtFioS As System.Windows.Forms.TextBox
    Friend WithEvents CIp As System.Windows.Forms.CheckBox
    Friend WithEvents cNetName As System.Windows.Forms.CheckBox
    Friend WithEvents cPhone As System.Windows.Forms.CheckBox
    Friend WithEvents cAdr As System.Windows.Forms.CheckBox
    Friend WithEvents cDol As System.Windows.Forms.CheckBox
    Friend WithEvents cFio As System.Windows.Forms.CheckBox
    Friend WithEvents cFloor As System.Windows.Forms.CheckBox
    Friend WithEvents cRoom As System.Windows.Forms.CheckBox
    Friend WithEvents cTn As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox10 As System.Windows.Forms.CheckBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents TextBoxName As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents bRefresh As System.Windows.Forms.Button
    Friend WithEvents MenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents ccMol As System.Windows.Forms.CheckBox
    Friend WithEvents ccService As System.Windows.Forms.CheckBox
    Friend WithEvents cService As System.Windows.Forms.CheckBox
    Friend WithEvents cMol As System.Windows.Forms.CheckBox
    Friend WithEvents MenuItem22 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem23 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents pct4 As System.Windows.Forms.PictureBox
    Friend WithEvents pct3 As System.Windows.Forms.PictureBox
    Friend WithEvents pct2 As System.Windows.Forms.PictureBox
    Friend WithEvents pct1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
End Class
