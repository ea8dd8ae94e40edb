Partial Class frmShowNorm
    Inherits KeeperLite.Parent

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShowNorm))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.cDepot = New System.Windows.Forms.CheckBox()
        Me.txtDepot = New System.Windows.Forms.TextBox()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cPeople = New System.Windows.Forms.CheckBox()
        Me.txtPeople = New System.Windows.Forms.TextBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cPlace = New System.Windows.Forms.CheckBox()
        Me.txtPlace = New System.Windows.Forms.TextBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cModelOutlay = New System.Windows.Forms.CheckBox()
        Me.cTypeOutlay = New System.Windows.Forms.CheckBox()
        Me.cTypeModel = New System.Windows.Forms.CheckBox()
        Me.cTypeDevice = New System.Windows.Forms.CheckBox()
        Me.txtModelDevice = New System.Windows.Forms.TextBox()
        Me.cmbTypeDevice = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtNameNorm = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtModelOutlay = New System.Windows.Forms.TextBox()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.checkOK = New System.Windows.Forms.CheckBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.txtCRValue = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmbTypeOutlay = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.txtNorm = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.ccDepot = New System.Windows.Forms.CheckBox()
        Me.tDepot = New System.Windows.Forms.TextBox()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.ccPeople = New System.Windows.Forms.CheckBox()
        Me.tPeople = New System.Windows.Forms.TextBox()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.ccPlace = New System.Windows.Forms.CheckBox()
        Me.tPlace = New System.Windows.Forms.TextBox()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.cmbTModel = New System.Windows.Forms.ComboBox()
        Me.ccTypeDevice = New System.Windows.Forms.CheckBox()
        Me.ccModelDevice = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.tModelDevice = New System.Windows.Forms.TextBox()
        Me.cccDevice = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.ccDevice = New System.Windows.Forms.RadioButton()
        Me.ccOutlay = New System.Windows.Forms.RadioButton()
        Me.Chok = New System.Windows.Forms.CheckBox()
        Me.ccOk = New System.Windows.Forms.CheckBox()
        Me.cmbTOutlay = New System.Windows.Forms.ComboBox()
        Me.ccTypeOutlay = New System.Windows.Forms.CheckBox()
        Me.ccModelOutlay = New System.Windows.Forms.CheckBox()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.tModelOutlay = New System.Windows.Forms.TextBox()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.lsv1 = New System.Windows.Forms.ListView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem23 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem24 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TabControl1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(0, 360)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(956, 213)
        Me.GroupBox1.TabIndex = 66
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = " Подробно "
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.ImageList = Me.ImageList1
        Me.TabControl1.Location = New System.Drawing.Point(3, 16)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(950, 194)
        Me.TabControl1.TabIndex = 73
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Button15)
        Me.TabPage1.Controls.Add(Me.cDepot)
        Me.TabPage1.Controls.Add(Me.txtDepot)
        Me.TabPage1.Controls.Add(Me.Button10)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.cPeople)
        Me.TabPage1.Controls.Add(Me.txtPeople)
        Me.TabPage1.Controls.Add(Me.Button4)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.cPlace)
        Me.TabPage1.Controls.Add(Me.txtPlace)
        Me.TabPage1.Controls.Add(Me.Button3)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.cModelOutlay)
        Me.TabPage1.Controls.Add(Me.cTypeOutlay)
        Me.TabPage1.Controls.Add(Me.cTypeModel)
        Me.TabPage1.Controls.Add(Me.cTypeDevice)
        Me.TabPage1.Controls.Add(Me.txtModelDevice)
        Me.TabPage1.Controls.Add(Me.cmbTypeDevice)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Button8)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.txtNameNorm)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.txtModelOutlay)
        Me.TabPage1.Controls.Add(Me.Button7)
        Me.TabPage1.Controls.Add(Me.Button6)
        Me.TabPage1.Controls.Add(Me.checkOK)
        Me.TabPage1.Controls.Add(Me.Button5)
        Me.TabPage1.Controls.Add(Me.txtCRValue)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.txtNote)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.cmbTypeOutlay)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Controls.Add(Me.txtNorm)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.ImageIndex = 0
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(942, 167)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Нормы"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Image = CType(resources.GetObject("Button15.Image"), System.Drawing.Image)
        Me.Button15.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button15.Location = New System.Drawing.Point(562, 129)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(83, 32)
        Me.Button15.TabIndex = 175
        Me.Button15.Text = "Помощь"
        Me.Button15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button15.UseVisualStyleBackColor = True
        '
        'cDepot
        '
        Me.cDepot.AutoSize = True
        Me.cDepot.Location = New System.Drawing.Point(378, 102)
        Me.cDepot.Name = "cDepot"
        Me.cDepot.Size = New System.Drawing.Size(15, 14)
        Me.cDepot.TabIndex = 148
        Me.cDepot.UseVisualStyleBackColor = True
        '
        'txtDepot
        '
        Me.txtDepot.Location = New System.Drawing.Point(394, 99)
        Me.txtDepot.MaxLength = 250
        Me.txtDepot.Name = "txtDepot"
        Me.txtDepot.ReadOnly = True
        Me.txtDepot.Size = New System.Drawing.Size(215, 20)
        Me.txtDepot.TabIndex = 150
        '
        'Button10
        '
        Me.Button10.Image = CType(resources.GetObject("Button10.Image"), System.Drawing.Image)
        Me.Button10.Location = New System.Drawing.Point(609, 97)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(24, 24)
        Me.Button10.TabIndex = 152
        Me.ToolTip1.SetToolTip(Me.Button10, "Поиск склада")
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(420, 84)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(38, 13)
        Me.Label11.TabIndex = 159
        Me.Label11.Text = "Склад"
        '
        'cPeople
        '
        Me.cPeople.AutoSize = True
        Me.cPeople.Location = New System.Drawing.Point(378, 62)
        Me.cPeople.Name = "cPeople"
        Me.cPeople.Size = New System.Drawing.Size(15, 14)
        Me.cPeople.TabIndex = 142
        Me.cPeople.UseVisualStyleBackColor = True
        '
        'txtPeople
        '
        Me.txtPeople.Location = New System.Drawing.Point(394, 59)
        Me.txtPeople.MaxLength = 250
        Me.txtPeople.Name = "txtPeople"
        Me.txtPeople.ReadOnly = True
        Me.txtPeople.Size = New System.Drawing.Size(215, 20)
        Me.txtPeople.TabIndex = 144
        '
        'Button4
        '
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(609, 57)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(24, 24)
        Me.Button4.TabIndex = 146
        Me.ToolTip1.SetToolTip(Me.Button4, "Поиск сотрудника")
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(420, 44)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(60, 13)
        Me.Label10.TabIndex = 155
        Me.Label10.Text = "Сотрудник"
        '
        'cPlace
        '
        Me.cPlace.AutoSize = True
        Me.cPlace.Location = New System.Drawing.Point(378, 22)
        Me.cPlace.Name = "cPlace"
        Me.cPlace.Size = New System.Drawing.Size(15, 14)
        Me.cPlace.TabIndex = 136
        Me.cPlace.UseVisualStyleBackColor = True
        '
        'txtPlace
        '
        Me.txtPlace.Location = New System.Drawing.Point(394, 19)
        Me.txtPlace.MaxLength = 250
        Me.txtPlace.Name = "txtPlace"
        Me.txtPlace.ReadOnly = True
        Me.txtPlace.Size = New System.Drawing.Size(215, 20)
        Me.txtPlace.TabIndex = 138
        '
        'Button3
        '
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(609, 17)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(24, 24)
        Me.Button3.TabIndex = 140
        Me.ToolTip1.SetToolTip(Me.Button3, "Поиск рабочего места")
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(420, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(83, 13)
        Me.Label9.TabIndex = 151
        Me.Label9.Text = "Рабочее место"
        '
        'cModelOutlay
        '
        Me.cModelOutlay.AutoSize = True
        Me.cModelOutlay.Location = New System.Drawing.Point(8, 102)
        Me.cModelOutlay.Name = "cModelOutlay"
        Me.cModelOutlay.Size = New System.Drawing.Size(15, 14)
        Me.cModelOutlay.TabIndex = 125
        Me.cModelOutlay.UseVisualStyleBackColor = True
        '
        'cTypeOutlay
        '
        Me.cTypeOutlay.AutoSize = True
        Me.cTypeOutlay.Location = New System.Drawing.Point(8, 62)
        Me.cTypeOutlay.Name = "cTypeOutlay"
        Me.cTypeOutlay.Size = New System.Drawing.Size(15, 14)
        Me.cTypeOutlay.TabIndex = 123
        Me.cTypeOutlay.UseVisualStyleBackColor = True
        '
        'cTypeModel
        '
        Me.cTypeModel.AutoSize = True
        Me.cTypeModel.Location = New System.Drawing.Point(658, 62)
        Me.cTypeModel.Name = "cTypeModel"
        Me.cTypeModel.Size = New System.Drawing.Size(15, 14)
        Me.cTypeModel.TabIndex = 157
        Me.cTypeModel.UseVisualStyleBackColor = True
        '
        'cTypeDevice
        '
        Me.cTypeDevice.AutoSize = True
        Me.cTypeDevice.Location = New System.Drawing.Point(658, 22)
        Me.cTypeDevice.Name = "cTypeDevice"
        Me.cTypeDevice.Size = New System.Drawing.Size(15, 14)
        Me.cTypeDevice.TabIndex = 153
        Me.cTypeDevice.UseVisualStyleBackColor = True
        '
        'txtModelDevice
        '
        Me.txtModelDevice.Location = New System.Drawing.Point(674, 59)
        Me.txtModelDevice.MaxLength = 250
        Me.txtModelDevice.Name = "txtModelDevice"
        Me.txtModelDevice.ReadOnly = True
        Me.txtModelDevice.Size = New System.Drawing.Size(215, 20)
        Me.txtModelDevice.TabIndex = 159
        '
        'cmbTypeDevice
        '
        Me.cmbTypeDevice.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTypeDevice.FormattingEnabled = True
        Me.cmbTypeDevice.Location = New System.Drawing.Point(674, 19)
        Me.cmbTypeDevice.MaxDropDownItems = 25
        Me.cmbTypeDevice.Name = "cmbTypeDevice"
        Me.cmbTypeDevice.Size = New System.Drawing.Size(215, 21)
        Me.cmbTypeDevice.TabIndex = 155
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(704, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(86, 13)
        Me.Label4.TabIndex = 124
        Me.Label4.Text = "Тип устройства"
        '
        'Button8
        '
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.Location = New System.Drawing.Point(889, 57)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(24, 24)
        Me.Button8.TabIndex = 160
        Me.ToolTip1.SetToolTip(Me.Button8, "Поиск модели устройства")
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(704, 44)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(106, 13)
        Me.Label5.TabIndex = 125
        Me.Label5.Text = "Модель устройства"
        '
        'txtNameNorm
        '
        Me.txtNameNorm.Location = New System.Drawing.Point(24, 19)
        Me.txtNameNorm.MaxLength = 60
        Me.txtNameNorm.Name = "txtNameNorm"
        Me.txtNameNorm.Size = New System.Drawing.Size(215, 20)
        Me.txtNameNorm.TabIndex = 122
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(50, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 13)
        Me.Label2.TabIndex = 121
        Me.Label2.Text = "Наименование"
        '
        'txtModelOutlay
        '
        Me.txtModelOutlay.Location = New System.Drawing.Point(24, 99)
        Me.txtModelOutlay.MaxLength = 250
        Me.txtModelOutlay.Name = "txtModelOutlay"
        Me.txtModelOutlay.ReadOnly = True
        Me.txtModelOutlay.Size = New System.Drawing.Size(215, 20)
        Me.txtModelOutlay.TabIndex = 126
        '
        'Button7
        '
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button7.Location = New System.Drawing.Point(386, 129)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(83, 32)
        Me.Button7.TabIndex = 172
        Me.Button7.Text = "Добавить"
        Me.Button7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button6
        '
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button6.Location = New System.Drawing.Point(474, 129)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(83, 32)
        Me.Button6.TabIndex = 174
        Me.Button6.Text = "Удаление"
        Me.Button6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'checkOK
        '
        Me.checkOK.AutoSize = True
        Me.checkOK.Location = New System.Drawing.Point(275, 101)
        Me.checkOK.Name = "checkOK"
        Me.checkOK.Size = New System.Drawing.Size(80, 17)
        Me.checkOK.TabIndex = 134
        Me.checkOK.Text = "Действует"
        Me.checkOK.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button5.Location = New System.Drawing.Point(298, 129)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(83, 32)
        Me.Button5.TabIndex = 170
        Me.Button5.Text = "Сохранить"
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCRValue
        '
        Me.txtCRValue.Location = New System.Drawing.Point(275, 59)
        Me.txtCRValue.MaxLength = 14
        Me.txtCRValue.Name = "txtCRValue"
        Me.txtCRValue.Size = New System.Drawing.Size(73, 20)
        Me.txtCRValue.TabIndex = 132
        Me.txtCRValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(252, 44)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(122, 13)
        Me.Label3.TabIndex = 62
        Me.Label3.Text = "Критическое значение"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(674, 99)
        Me.txtNote.MaxLength = 250
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(239, 55)
        Me.txtNote.TabIndex = 162
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(704, 84)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(70, 13)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Примечание"
        '
        'cmbTypeOutlay
        '
        Me.cmbTypeOutlay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTypeOutlay.FormattingEnabled = True
        Me.cmbTypeOutlay.Location = New System.Drawing.Point(24, 59)
        Me.cmbTypeOutlay.MaxDropDownItems = 25
        Me.cmbTypeOutlay.Name = "cmbTypeOutlay"
        Me.cmbTypeOutlay.Size = New System.Drawing.Size(215, 21)
        Me.cmbTypeOutlay.TabIndex = 124
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(50, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Тип материала"
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(239, 97)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(24, 24)
        Me.Button2.TabIndex = 128
        Me.ToolTip1.SetToolTip(Me.Button2, "Поиск вида материала")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'txtNorm
        '
        Me.txtNorm.Location = New System.Drawing.Point(275, 19)
        Me.txtNorm.MaxLength = 14
        Me.txtNorm.Name = "txtNorm"
        Me.txtNorm.Size = New System.Drawing.Size(73, 20)
        Me.txtNorm.TabIndex = 130
        Me.txtNorm.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(50, 84)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(84, 13)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Вид материала"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(289, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 13)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Норма"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "01.ico")
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ccDepot)
        Me.GroupBox3.Controls.Add(Me.tDepot)
        Me.GroupBox3.Controls.Add(Me.Button13)
        Me.GroupBox3.Controls.Add(Me.ccPeople)
        Me.GroupBox3.Controls.Add(Me.tPeople)
        Me.GroupBox3.Controls.Add(Me.Button12)
        Me.GroupBox3.Controls.Add(Me.ccPlace)
        Me.GroupBox3.Controls.Add(Me.tPlace)
        Me.GroupBox3.Controls.Add(Me.Button11)
        Me.GroupBox3.Controls.Add(Me.cmbTModel)
        Me.GroupBox3.Controls.Add(Me.ccTypeDevice)
        Me.GroupBox3.Controls.Add(Me.ccModelDevice)
        Me.GroupBox3.Controls.Add(Me.Button1)
        Me.GroupBox3.Controls.Add(Me.tModelDevice)
        Me.GroupBox3.Controls.Add(Me.cccDevice)
        Me.GroupBox3.Controls.Add(Me.GroupBox4)
        Me.GroupBox3.Controls.Add(Me.Chok)
        Me.GroupBox3.Controls.Add(Me.ccOk)
        Me.GroupBox3.Controls.Add(Me.cmbTOutlay)
        Me.GroupBox3.Controls.Add(Me.ccTypeOutlay)
        Me.GroupBox3.Controls.Add(Me.ccModelOutlay)
        Me.GroupBox3.Controls.Add(Me.Button14)
        Me.GroupBox3.Controls.Add(Me.tModelOutlay)
        Me.GroupBox3.Controls.Add(Me.Button9)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox3.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(956, 100)
        Me.GroupBox3.TabIndex = 67
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Поиск"
        '
        'ccDepot
        '
        Me.ccDepot.AutoSize = True
        Me.ccDepot.Location = New System.Drawing.Point(649, 57)
        Me.ccDepot.Name = "ccDepot"
        Me.ccDepot.Size = New System.Drawing.Size(57, 17)
        Me.ccDepot.TabIndex = 36
        Me.ccDepot.Text = "Склад"
        Me.ccDepot.UseVisualStyleBackColor = True
        '
        'tDepot
        '
        Me.tDepot.Location = New System.Drawing.Point(647, 76)
        Me.tDepot.MaxLength = 250
        Me.tDepot.Name = "tDepot"
        Me.tDepot.ReadOnly = True
        Me.tDepot.Size = New System.Drawing.Size(215, 20)
        Me.tDepot.TabIndex = 38
        '
        'Button13
        '
        Me.Button13.Image = CType(resources.GetObject("Button13.Image"), System.Drawing.Image)
        Me.Button13.Location = New System.Drawing.Point(862, 74)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(24, 24)
        Me.Button13.TabIndex = 40
        Me.ToolTip1.SetToolTip(Me.Button13, "Поиск склада")
        Me.Button13.UseVisualStyleBackColor = True
        '
        'ccPeople
        '
        Me.ccPeople.AutoSize = True
        Me.ccPeople.Location = New System.Drawing.Point(395, 57)
        Me.ccPeople.Name = "ccPeople"
        Me.ccPeople.Size = New System.Drawing.Size(79, 17)
        Me.ccPeople.TabIndex = 26
        Me.ccPeople.Text = "Сотрудник"
        Me.ccPeople.UseVisualStyleBackColor = True
        '
        'tPeople
        '
        Me.tPeople.Location = New System.Drawing.Point(395, 76)
        Me.tPeople.MaxLength = 250
        Me.tPeople.Name = "tPeople"
        Me.tPeople.ReadOnly = True
        Me.tPeople.Size = New System.Drawing.Size(215, 20)
        Me.tPeople.TabIndex = 28
        '
        'Button12
        '
        Me.Button12.Image = CType(resources.GetObject("Button12.Image"), System.Drawing.Image)
        Me.Button12.Location = New System.Drawing.Point(610, 74)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(24, 24)
        Me.Button12.TabIndex = 30
        Me.ToolTip1.SetToolTip(Me.Button12, "Поиск сотрудника")
        Me.Button12.UseVisualStyleBackColor = True
        '
        'ccPlace
        '
        Me.ccPlace.AutoSize = True
        Me.ccPlace.Location = New System.Drawing.Point(143, 57)
        Me.ccPlace.Name = "ccPlace"
        Me.ccPlace.Size = New System.Drawing.Size(102, 17)
        Me.ccPlace.TabIndex = 14
        Me.ccPlace.Text = "Рабочее место"
        Me.ccPlace.UseVisualStyleBackColor = True
        '
        'tPlace
        '
        Me.tPlace.Location = New System.Drawing.Point(143, 76)
        Me.tPlace.MaxLength = 250
        Me.tPlace.Name = "tPlace"
        Me.tPlace.ReadOnly = True
        Me.tPlace.Size = New System.Drawing.Size(215, 20)
        Me.tPlace.TabIndex = 16
        '
        'Button11
        '
        Me.Button11.Image = CType(resources.GetObject("Button11.Image"), System.Drawing.Image)
        Me.Button11.Location = New System.Drawing.Point(358, 74)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(24, 24)
        Me.Button11.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.Button11, "Поиск рабочего места")
        Me.Button11.UseVisualStyleBackColor = True
        '
        'cmbTModel
        '
        Me.cmbTModel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTModel.FormattingEnabled = True
        Me.cmbTModel.Location = New System.Drawing.Point(533, 34)
        Me.cmbTModel.MaxDropDownItems = 25
        Me.cmbTModel.Name = "cmbTModel"
        Me.cmbTModel.Size = New System.Drawing.Size(170, 21)
        Me.cmbTModel.TabIndex = 34
        '
        'ccTypeDevice
        '
        Me.ccTypeDevice.AutoSize = True
        Me.ccTypeDevice.Location = New System.Drawing.Point(533, 15)
        Me.ccTypeDevice.Name = "ccTypeDevice"
        Me.ccTypeDevice.Size = New System.Drawing.Size(105, 17)
        Me.ccTypeDevice.TabIndex = 32
        Me.ccTypeDevice.Text = "Тип устройства"
        Me.ccTypeDevice.UseVisualStyleBackColor = True
        '
        'ccModelDevice
        '
        Me.ccModelDevice.AutoSize = True
        Me.ccModelDevice.Location = New System.Drawing.Point(717, 15)
        Me.ccModelDevice.Name = "ccModelDevice"
        Me.ccModelDevice.Size = New System.Drawing.Size(125, 17)
        Me.ccModelDevice.TabIndex = 42
        Me.ccModelDevice.Text = "Модель устройства"
        Me.ccModelDevice.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(887, 32)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(24, 24)
        Me.Button1.TabIndex = 46
        Me.ToolTip1.SetToolTip(Me.Button1, "Поиск модели устройства")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'tModelDevice
        '
        Me.tModelDevice.Location = New System.Drawing.Point(717, 34)
        Me.tModelDevice.MaxLength = 250
        Me.tModelDevice.Name = "tModelDevice"
        Me.tModelDevice.ReadOnly = True
        Me.tModelDevice.Size = New System.Drawing.Size(170, 20)
        Me.tModelDevice.TabIndex = 44
        '
        'cccDevice
        '
        Me.cccDevice.AutoSize = True
        Me.cccDevice.Location = New System.Drawing.Point(7, 28)
        Me.cccDevice.Name = "cccDevice"
        Me.cccDevice.Size = New System.Drawing.Size(15, 14)
        Me.cccDevice.TabIndex = 1
        Me.cccDevice.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.ccDevice)
        Me.GroupBox4.Controls.Add(Me.ccOutlay)
        Me.GroupBox4.Location = New System.Drawing.Point(27, 11)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(100, 50)
        Me.GroupBox4.TabIndex = 4
        Me.GroupBox4.TabStop = False
        '
        'ccDevice
        '
        Me.ccDevice.AutoSize = True
        Me.ccDevice.Location = New System.Drawing.Point(6, 28)
        Me.ccDevice.Name = "ccDevice"
        Me.ccDevice.Size = New System.Drawing.Size(85, 17)
        Me.ccDevice.TabIndex = 2
        Me.ccDevice.Text = "Устройство"
        Me.ccDevice.UseVisualStyleBackColor = True
        '
        'ccOutlay
        '
        Me.ccOutlay.AutoSize = True
        Me.ccOutlay.Checked = True
        Me.ccOutlay.Location = New System.Drawing.Point(6, 11)
        Me.ccOutlay.Name = "ccOutlay"
        Me.ccOutlay.Size = New System.Drawing.Size(75, 17)
        Me.ccOutlay.TabIndex = 1
        Me.ccOutlay.TabStop = True
        Me.ccOutlay.Text = "Материал"
        Me.ccOutlay.UseVisualStyleBackColor = True
        '
        'Chok
        '
        Me.Chok.AutoSize = True
        Me.Chok.Location = New System.Drawing.Point(28, 78)
        Me.Chok.Name = "Chok"
        Me.Chok.Size = New System.Drawing.Size(80, 17)
        Me.Chok.TabIndex = 8
        Me.Chok.Text = "Действует"
        Me.Chok.UseVisualStyleBackColor = True
        '
        'ccOk
        '
        Me.ccOk.AutoSize = True
        Me.ccOk.Location = New System.Drawing.Point(7, 79)
        Me.ccOk.Name = "ccOk"
        Me.ccOk.Size = New System.Drawing.Size(15, 14)
        Me.ccOk.TabIndex = 6
        Me.ccOk.UseVisualStyleBackColor = True
        '
        'cmbTOutlay
        '
        Me.cmbTOutlay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTOutlay.FormattingEnabled = True
        Me.cmbTOutlay.Location = New System.Drawing.Point(143, 34)
        Me.cmbTOutlay.MaxDropDownItems = 25
        Me.cmbTOutlay.Name = "cmbTOutlay"
        Me.cmbTOutlay.Size = New System.Drawing.Size(170, 21)
        Me.cmbTOutlay.TabIndex = 12
        '
        'ccTypeOutlay
        '
        Me.ccTypeOutlay.AutoSize = True
        Me.ccTypeOutlay.Location = New System.Drawing.Point(143, 15)
        Me.ccTypeOutlay.Name = "ccTypeOutlay"
        Me.ccTypeOutlay.Size = New System.Drawing.Size(103, 17)
        Me.ccTypeOutlay.TabIndex = 10
        Me.ccTypeOutlay.Text = "Тип материала"
        Me.ccTypeOutlay.UseVisualStyleBackColor = True
        '
        'ccModelOutlay
        '
        Me.ccModelOutlay.AutoSize = True
        Me.ccModelOutlay.Location = New System.Drawing.Point(361, 15)
        Me.ccModelOutlay.Name = "ccModelOutlay"
        Me.ccModelOutlay.Size = New System.Drawing.Size(103, 17)
        Me.ccModelOutlay.TabIndex = 20
        Me.ccModelOutlay.Text = "Вид материала"
        Me.ccModelOutlay.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Image = CType(resources.GetObject("Button14.Image"), System.Drawing.Image)
        Me.Button14.Location = New System.Drawing.Point(497, 32)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(24, 24)
        Me.Button14.TabIndex = 24
        Me.ToolTip1.SetToolTip(Me.Button14, "Поиск вида материала")
        Me.Button14.UseVisualStyleBackColor = True
        '
        'tModelOutlay
        '
        Me.tModelOutlay.Location = New System.Drawing.Point(327, 34)
        Me.tModelOutlay.MaxLength = 250
        Me.tModelOutlay.Name = "tModelOutlay"
        Me.tModelOutlay.ReadOnly = True
        Me.tModelOutlay.Size = New System.Drawing.Size(170, 20)
        Me.tModelOutlay.TabIndex = 22
        '
        'Button9
        '
        Me.Button9.Image = CType(resources.GetObject("Button9.Image"), System.Drawing.Image)
        Me.Button9.Location = New System.Drawing.Point(918, 20)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(32, 32)
        Me.Button9.TabIndex = 48
        Me.ToolTip1.SetToolTip(Me.Button9, "Обновить данные")
        Me.Button9.UseVisualStyleBackColor = True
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
        Me.lsv1.Location = New System.Drawing.Point(0, 100)
        Me.lsv1.Name = "lsv1"
        Me.lsv1.Size = New System.Drawing.Size(956, 260)
        Me.lsv1.TabIndex = 68
        Me.lsv1.UseCompatibleStateImageBehavior = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem3, Me.MenuItem4, Me.MenuItem5, Me.MenuItem23, Me.MenuItem24})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(206, 114)
        '
        'MenuItem3
        '
        Me.MenuItem3.Image = CType(resources.GetObject("MenuItem3.Image"), System.Drawing.Image)
        Me.MenuItem3.Name = "MenuItem3"
        Me.MenuItem3.Size = New System.Drawing.Size(205, 22)
        Me.MenuItem3.Text = "Сохранить"
        '
        'MenuItem4
        '
        Me.MenuItem4.Image = CType(resources.GetObject("MenuItem4.Image"), System.Drawing.Image)
        Me.MenuItem4.Name = "MenuItem4"
        Me.MenuItem4.Size = New System.Drawing.Size(205, 22)
        Me.MenuItem4.Text = "Добавить - Insert"
        '
        'MenuItem5
        '
        Me.MenuItem5.Image = CType(resources.GetObject("MenuItem5.Image"), System.Drawing.Image)
        Me.MenuItem5.Name = "MenuItem5"
        Me.MenuItem5.Size = New System.Drawing.Size(205, 22)
        Me.MenuItem5.Text = "Удаление - Delete"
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
        'frmShowNorm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(956, 573)
        Me.Controls.Add(Me.lsv1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Name = "frmShowNorm"
        Me.Text = "Нормы запасов устройств, расходных материалов"
        Me.GroupBox1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
