<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSprModelNew
    Inherits KeeperLite.Parent

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSprModelNew))
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem6 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnDelModel = New System.Windows.Forms.Button
        Me.btnAddModel = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.btnImg = New System.Windows.Forms.Button
        Me.btnAddType = New System.Windows.Forms.Button
        Me.btnDelType = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Button13 = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtNFile1 = New System.Windows.Forms.TextBox
        Me.pctpar = New System.Windows.Forms.PictureBox
        Me.txtValue = New System.Windows.Forms.TextBox
        Me.txtName = New System.Windows.Forms.TextBox
        Me.txtNotePar = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.lsvPar = New System.Windows.Forms.ListView
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmbEdizm = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtCapacity = New System.Windows.Forms.TextBox
        Me.cmbCorp = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtNameModel = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtNoteModel = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.pct1 = New System.Windows.Forms.PictureBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtNameType = New System.Windows.Forms.TextBox
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.trvType = New System.Windows.Forms.TreeView
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.TextBoxName = New System.Windows.Forms.TextBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.pctpar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem1, Me.MenuItem2, Me.MenuItem3, Me.MenuItem4, Me.MenuItem5, Me.MenuItem6})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(235, 136)
        '
        'MenuItem1
        '
        Me.MenuItem1.Image = CType(resources.GetObject("MenuItem1.Image"), System.Drawing.Image)
        Me.MenuItem1.Name = "MenuItem1"
        Me.MenuItem1.Size = New System.Drawing.Size(234, 22)
        Me.MenuItem1.Text = "Выбрать модель - Double click"
        '
        'MenuItem2
        '
        Me.MenuItem2.Image = CType(resources.GetObject("MenuItem2.Image"), System.Drawing.Image)
        Me.MenuItem2.Name = "MenuItem2"
        Me.MenuItem2.Size = New System.Drawing.Size(234, 22)
        Me.MenuItem2.Text = "Добавить тип - Insert"
        '
        'MenuItem3
        '
        Me.MenuItem3.Image = CType(resources.GetObject("MenuItem3.Image"), System.Drawing.Image)
        Me.MenuItem3.Name = "MenuItem3"
        Me.MenuItem3.Size = New System.Drawing.Size(234, 22)
        Me.MenuItem3.Text = "Удалить тип - Delete"
        '
        'MenuItem4
        '
        Me.MenuItem4.Image = CType(resources.GetObject("MenuItem4.Image"), System.Drawing.Image)
        Me.MenuItem4.Name = "MenuItem4"
        Me.MenuItem4.Size = New System.Drawing.Size(234, 22)
        Me.MenuItem4.Text = "Картинка"
        '
        'MenuItem5
        '
        Me.MenuItem5.Image = CType(resources.GetObject("MenuItem5.Image"), System.Drawing.Image)
        Me.MenuItem5.Name = "MenuItem5"
        Me.MenuItem5.Size = New System.Drawing.Size(234, 22)
        Me.MenuItem5.Text = "Добавить модель - Insert"
        '
        'MenuItem6
        '
        Me.MenuItem6.Image = CType(resources.GetObject("MenuItem6.Image"), System.Drawing.Image)
        Me.MenuItem6.Name = "MenuItem6"
        Me.MenuItem6.Size = New System.Drawing.Size(234, 22)
        Me.MenuItem6.Text = "Удалить модель - Delete"
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Назначение кнопки"
        '
        'btnDelModel
        '
        Me.btnDelModel.Image = CType(resources.GetObject("btnDelModel.Image"), System.Drawing.Image)
        Me.btnDelModel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelModel.Location = New System.Drawing.Point(102, 309)
        Me.btnDelModel.Name = "btnDelModel"
        Me.btnDelModel.Size = New System.Drawing.Size(83, 32)
        Me.btnDelModel.TabIndex = 48
        Me.btnDelModel.Text = "Удаление"
        Me.btnDelModel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnDelModel, "Удалить модель")
        '
        'btnAddModel
        '
        Me.btnAddModel.Image = CType(resources.GetObject("btnAddModel.Image"), System.Drawing.Image)
        Me.btnAddModel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddModel.Location = New System.Drawing.Point(13, 309)
        Me.btnAddModel.Name = "btnAddModel"
        Me.btnAddModel.Size = New System.Drawing.Size(83, 32)
        Me.btnAddModel.TabIndex = 46
        Me.btnAddModel.Text = "Добавить"
        Me.btnAddModel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnAddModel, "Добавить модель")
        '
        'Button6
        '
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.Location = New System.Drawing.Point(116, 8)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(22, 22)
        Me.Button6.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.Button6, "Поиск")
        '
        'Button5
        '
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button5.Location = New System.Drawing.Point(293, 349)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(80, 24)
        Me.Button5.TabIndex = 40
        Me.Button5.Text = "Сохранить"
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Button5, "Сохранить изменения")
        '
        'Button7
        '
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button7.Location = New System.Drawing.Point(377, 349)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(80, 24)
        Me.Button7.TabIndex = 42
        Me.Button7.Text = "Добавить"
        Me.Button7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Button7, "Добавить параметр")
        '
        'Button8
        '
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button8.Location = New System.Drawing.Point(461, 349)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(80, 24)
        Me.Button8.TabIndex = 44
        Me.Button8.Text = "Удаление"
        Me.Button8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Button8, "Удалить параметр")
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
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(44, 12)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(22, 22)
        Me.Button2.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.Button2, "Развернуть дерево")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Image = CType(resources.GetObject("Button10.Image"), System.Drawing.Image)
        Me.Button10.Location = New System.Drawing.Point(491, 157)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(24, 24)
        Me.Button10.TabIndex = 30
        Me.ToolTip1.SetToolTip(Me.Button10, "Нет рисунка")
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Image = CType(resources.GetObject("Button11.Image"), System.Drawing.Image)
        Me.Button11.Location = New System.Drawing.Point(515, 157)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(24, 24)
        Me.Button11.TabIndex = 31
        Me.ToolTip1.SetToolTip(Me.Button11, "Просмотр рисунка")
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Image = CType(resources.GetObject("Button12.Image"), System.Drawing.Image)
        Me.Button12.Location = New System.Drawing.Point(467, 157)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(24, 24)
        Me.Button12.TabIndex = 29
        Me.ToolTip1.SetToolTip(Me.Button12, "Открыть файл")
        Me.Button12.UseVisualStyleBackColor = True
        '
        'btnImg
        '
        Me.btnImg.Image = CType(resources.GetObject("btnImg.Image"), System.Drawing.Image)
        Me.btnImg.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnImg.Location = New System.Drawing.Point(191, 72)
        Me.btnImg.Name = "btnImg"
        Me.btnImg.Size = New System.Drawing.Size(83, 32)
        Me.btnImg.TabIndex = 17
        Me.btnImg.Text = "Картинка"
        Me.btnImg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnImg, "Сменить значок")
        '
        'btnAddType
        '
        Me.btnAddType.Image = CType(resources.GetObject("btnAddType.Image"), System.Drawing.Image)
        Me.btnAddType.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddType.Location = New System.Drawing.Point(13, 72)
        Me.btnAddType.Name = "btnAddType"
        Me.btnAddType.Size = New System.Drawing.Size(83, 32)
        Me.btnAddType.TabIndex = 15
        Me.btnAddType.Text = "Добавить"
        Me.btnAddType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnAddType, "Добавить тип")
        '
        'btnDelType
        '
        Me.btnDelType.Image = CType(resources.GetObject("btnDelType.Image"), System.Drawing.Image)
        Me.btnDelType.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelType.Location = New System.Drawing.Point(102, 72)
        Me.btnDelType.Name = "btnDelType"
        Me.btnDelType.Size = New System.Drawing.Size(83, 32)
        Me.btnDelType.TabIndex = 16
        Me.btnDelType.Text = "Удаление"
        Me.btnDelType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnDelType, "Удалить тип")
        '
        'Button9
        '
        Me.Button9.Image = CType(resources.GetObject("Button9.Image"), System.Drawing.Image)
        Me.Button9.Location = New System.Drawing.Point(516, 197)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(24, 24)
        Me.Button9.TabIndex = 33
        Me.ToolTip1.SetToolTip(Me.Button9, "Поиск в списке")
        '
        'Button4
        '
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(262, 73)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(24, 24)
        Me.Button4.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.Button4, "Поиск в списке")
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(516, 32)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(24, 24)
        Me.Button1.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.Button1, "Поиск в списке")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Right
        Me.GroupBox1.Location = New System.Drawing.Point(322, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(560, 526)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Button13)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.Button10)
        Me.GroupBox3.Controls.Add(Me.Button11)
        Me.GroupBox3.Controls.Add(Me.Button12)
        Me.GroupBox3.Controls.Add(Me.txtNFile1)
        Me.GroupBox3.Controls.Add(Me.pctpar)
        Me.GroupBox3.Controls.Add(Me.txtValue)
        Me.GroupBox3.Controls.Add(Me.txtName)
        Me.GroupBox3.Controls.Add(Me.txtNotePar)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.Label11)
        Me.GroupBox3.Controls.Add(Me.Button9)
        Me.GroupBox3.Controls.Add(Me.Label10)
        Me.GroupBox3.Controls.Add(Me.Button8)
        Me.GroupBox3.Controls.Add(Me.Button7)
        Me.GroupBox3.Controls.Add(Me.Button5)
        Me.GroupBox3.Controls.Add(Me.lsvPar)
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Button4)
        Me.GroupBox3.Controls.Add(Me.cmbEdizm)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.txtCapacity)
        Me.GroupBox3.Controls.Add(Me.Button1)
        Me.GroupBox3.Controls.Add(Me.cmbCorp)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.txtNameModel)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.txtNoteModel)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.btnDelModel)
        Me.GroupBox3.Controls.Add(Me.btnAddModel)
        Me.GroupBox3.Controls.Add(Me.pct1)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 134)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(546, 382)
        Me.GroupBox3.TabIndex = 19
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = " Модели подробно "
        '
        'Button13
        '
        Me.Button13.Image = CType(resources.GetObject("Button13.Image"), System.Drawing.Image)
        Me.Button13.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button13.Location = New System.Drawing.Point(191, 309)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(83, 32)
        Me.Button13.TabIndex = 49
        Me.Button13.Text = "Помощь"
        Me.Button13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(307, 142)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 13)
        Me.Label13.TabIndex = 58
        Me.Label13.Text = "Файл рисунка"
        '
        'txtNFile1
        '
        Me.txtNFile1.Location = New System.Drawing.Point(293, 159)
        Me.txtNFile1.MaxLength = 100
        Me.txtNFile1.Name = "txtNFile1"
        Me.txtNFile1.ReadOnly = True
        Me.txtNFile1.Size = New System.Drawing.Size(174, 20)
        Me.txtNFile1.TabIndex = 28
        '
        'pctpar
        '
        Me.pctpar.Image = CType(resources.GetObject("pctpar.Image"), System.Drawing.Image)
        Me.pctpar.Location = New System.Drawing.Point(187, 181)
        Me.pctpar.Name = "pctpar"
        Me.pctpar.Size = New System.Drawing.Size(28, 25)
        Me.pctpar.TabIndex = 53
        Me.pctpar.TabStop = False
        Me.pctpar.Visible = False
        '
        'txtValue
        '
        Me.txtValue.Location = New System.Drawing.Point(293, 239)
        Me.txtValue.Name = "txtValue"
        Me.txtValue.ReadOnly = True
        Me.txtValue.Size = New System.Drawing.Size(223, 20)
        Me.txtValue.TabIndex = 34
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(293, 199)
        Me.txtName.Name = "txtName"
        Me.txtName.ReadOnly = True
        Me.txtName.Size = New System.Drawing.Size(223, 20)
        Me.txtName.TabIndex = 32
        '
        'txtNotePar
        '
        Me.txtNotePar.Location = New System.Drawing.Point(293, 281)
        Me.txtNotePar.MaxLength = 250
        Me.txtNotePar.Multiline = True
        Me.txtNotePar.Name = "txtNotePar"
        Me.txtNotePar.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotePar.Size = New System.Drawing.Size(246, 60)
        Me.txtNotePar.TabIndex = 36
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(307, 264)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(70, 13)
        Me.Label12.TabIndex = 49
        Me.Label12.Text = "Примечание"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(307, 222)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(55, 13)
        Me.Label11.TabIndex = 46
        Me.Label11.Text = "Значение"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(307, 182)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(58, 13)
        Me.Label10.TabIndex = 43
        Me.Label10.Text = "Параметр"
        '
        'lsvPar
        '
        Me.lsvPar.AllowColumnReorder = True
        Me.lsvPar.FullRowSelect = True
        Me.lsvPar.GridLines = True
        Me.lsvPar.HideSelection = False
        Me.lsvPar.Location = New System.Drawing.Point(8, 122)
        Me.lsvPar.MultiSelect = False
        Me.lsvPar.Name = "lsvPar"
        Me.lsvPar.Size = New System.Drawing.Size(272, 173)
        Me.lsvPar.TabIndex = 27
        Me.lsvPar.UseCompatibleStateImageBehavior = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(23, 105)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(155, 13)
        Me.Label9.TabIndex = 37
        Me.Label9.Text = "Дополнительные параметры"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(24, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(51, 13)
        Me.Label2.TabIndex = 36
        Me.Label2.Text = "Ёмкость"
        '
        'cmbEdizm
        '
        Me.cmbEdizm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEdizm.Location = New System.Drawing.Point(85, 75)
        Me.cmbEdizm.MaxDropDownItems = 25
        Me.cmbEdizm.Name = "cmbEdizm"
        Me.cmbEdizm.Size = New System.Drawing.Size(177, 21)
        Me.cmbEdizm.TabIndex = 22
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(99, 58)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(109, 13)
        Me.Label5.TabIndex = 34
        Me.Label5.Text = "Единица измерения"
        '
        'txtCapacity
        '
        Me.txtCapacity.Location = New System.Drawing.Point(8, 75)
        Me.txtCapacity.Name = "txtCapacity"
        Me.txtCapacity.Size = New System.Drawing.Size(65, 20)
        Me.txtCapacity.TabIndex = 21
        Me.txtCapacity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbCorp
        '
        Me.cmbCorp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCorp.Location = New System.Drawing.Point(293, 34)
        Me.cmbCorp.MaxDropDownItems = 25
        Me.cmbCorp.Name = "cmbCorp"
        Me.cmbCorp.Size = New System.Drawing.Size(223, 21)
        Me.cmbCorp.TabIndex = 19
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(24, 17)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(124, 13)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "Наименование модели"
        '
        'txtNameModel
        '
        Me.txtNameModel.Location = New System.Drawing.Point(8, 34)
        Me.txtNameModel.MaxLength = 250
        Me.txtNameModel.Name = "txtNameModel"
        Me.txtNameModel.Size = New System.Drawing.Size(272, 20)
        Me.txtNameModel.TabIndex = 18
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(307, 17)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(86, 13)
        Me.Label8.TabIndex = 28
        Me.Label8.Text = "Производитель"
        '
        'txtNoteModel
        '
        Me.txtNoteModel.Location = New System.Drawing.Point(293, 74)
        Me.txtNoteModel.MaxLength = 250
        Me.txtNoteModel.Multiline = True
        Me.txtNoteModel.Name = "txtNoteModel"
        Me.txtNoteModel.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNoteModel.Size = New System.Drawing.Size(246, 64)
        Me.txtNoteModel.TabIndex = 25
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(307, 58)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(70, 13)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "Примечание"
        '
        'pct1
        '
        Me.pct1.Image = CType(resources.GetObject("pct1.Image"), System.Drawing.Image)
        Me.pct1.Location = New System.Drawing.Point(346, 94)
        Me.pct1.Name = "pct1"
        Me.pct1.Size = New System.Drawing.Size(24, 24)
        Me.pct1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pct1.TabIndex = 29
        Me.pct1.TabStop = False
        Me.pct1.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txtNameType)
        Me.GroupBox2.Controls.Add(Me.txtNote)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.btnImg)
        Me.GroupBox2.Controls.Add(Me.btnAddType)
        Me.GroupBox2.Controls.Add(Me.btnDelType)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(546, 116)
        Me.GroupBox2.TabIndex = 18
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = " Типы подробно "
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(24, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(109, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Наименование типа"
        '
        'txtNameType
        '
        Me.txtNameType.Location = New System.Drawing.Point(8, 33)
        Me.txtNameType.MaxLength = 250
        Me.txtNameType.Name = "txtNameType"
        Me.txtNameType.Size = New System.Drawing.Size(272, 20)
        Me.txtNameType.TabIndex = 10
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(293, 33)
        Me.txtNote.MaxLength = 250
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNote.Size = New System.Drawing.Size(246, 71)
        Me.txtNote.TabIndex = 11
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(307, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 13)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Примечание"
        '
        'trvType
        '
        Me.trvType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvType.FullRowSelect = True
        Me.trvType.HideSelection = False
        Me.trvType.Location = New System.Drawing.Point(0, 32)
        Me.trvType.Name = "trvType"
        Me.trvType.Size = New System.Drawing.Size(322, 456)
        Me.trvType.TabIndex = 4
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.CheckBox1)
        Me.GroupBox4.Controls.Add(Me.Button6)
        Me.GroupBox4.Controls.Add(Me.TextBoxName)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox4.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(322, 32)
        Me.GroupBox4.TabIndex = 304
        Me.GroupBox4.TabStop = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(144, 11)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(180, 17)
        Me.CheckBox1.TabIndex = 2
        Me.CheckBox1.Text = "Совпадение первых символов"
        '
        'TextBoxName
        '
        Me.TextBoxName.Location = New System.Drawing.Point(8, 9)
        Me.TextBoxName.Name = "TextBoxName"
        Me.TextBoxName.Size = New System.Drawing.Size(108, 20)
        Me.TextBoxName.TabIndex = 0
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Button3)
        Me.GroupBox5.Controls.Add(Me.Button2)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox5.Location = New System.Drawing.Point(0, 488)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(322, 38)
        Me.GroupBox5.TabIndex = 305
        Me.GroupBox5.TabStop = False
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'frmSprModelNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(882, 526)
        Me.Controls.Add(Me.trvType)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmSprModelNew"
        Me.Text = "Список моделей устройств"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.pctpar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents pct1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmbCorp As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtNameModel As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtNoteModel As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents btnDelModel As System.Windows.Forms.Button
    Friend WithEvents btnAddModel As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNameType As System.Windows.Forms.TextBox
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnImg As System.Windows.Forms.Button
    Friend WithEvents btnAddType As System.Windows.Forms.Button
    Friend WithEvents btnDelType As System.Windows.Forms.Button
    Friend WithEvents trvType As System.Windows.Forms.TreeView
    Friend WithEvents MenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents TextBoxName As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents cmbEdizm As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtCapacity As System.Windows.Forms.TextBox
    Friend WithEvents lsvPar As System.Windows.Forms.ListView
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtNotePar As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtValue As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents pctpar As System.Windows.Forms.PictureBox
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents txtNFile1 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents MenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button13 As System.Windows.Forms.Button

End Class
