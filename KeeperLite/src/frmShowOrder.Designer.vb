<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShowOrder
    Inherits Parent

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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShowOrder))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.Button4 = New System.Windows.Forms.Button
        Me.txtDesc = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtPeopleO = New System.Windows.Forms.TextBox
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.checkOK = New System.Windows.Forms.CheckBox
        Me.Button5 = New System.Windows.Forms.Button
        Me.txtNOrder = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtPay1 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtPay = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtDateBillO = New System.Windows.Forms.DateTimePicker
        Me.txtBillNomO = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtPrice1 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtDateEnd = New System.Windows.Forms.DateTimePicker
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbType = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.txtPrice = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtDateOrder = New System.Windows.Forms.DateTimePicker
        Me.Label7 = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.pct1 = New System.Windows.Forms.PictureBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Chok = New System.Windows.Forms.CheckBox
        Me.cOk = New System.Windows.Forms.CheckBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.cmbTypeOrder = New System.Windows.Forms.ComboBox
        Me.cTypeOrder = New System.Windows.Forms.CheckBox
        Me.cDateEnd = New System.Windows.Forms.CheckBox
        Me.Button15 = New System.Windows.Forms.Button
        Me.DateEnd = New System.Windows.Forms.DateTimePicker
        Me.DateEnd1 = New System.Windows.Forms.DateTimePicker
        Me.cNOrder = New System.Windows.Forms.CheckBox
        Me.ttNOrder = New System.Windows.Forms.TextBox
        Me.cPeople = New System.Windows.Forms.CheckBox
        Me.Button14 = New System.Windows.Forms.Button
        Me.tPeople = New System.Windows.Forms.TextBox
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.cDateOrder = New System.Windows.Forms.CheckBox
        Me.DateOrder = New System.Windows.Forms.DateTimePicker
        Me.DateOrder1 = New System.Windows.Forms.DateTimePicker
        Me.lsv1 = New System.Windows.Forms.ListView
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem6 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem7 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem8 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem9 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem30 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem31 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem23 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem24 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuItem10 = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.pct1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TabControl1)
        Me.GroupBox1.Controls.Add(Me.pct1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(0, 372)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(990, 211)
        Me.GroupBox1.TabIndex = 65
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
        Me.TabControl1.Size = New System.Drawing.Size(984, 192)
        Me.TabControl1.TabIndex = 73
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Button4)
        Me.TabPage1.Controls.Add(Me.txtDesc)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.txtName)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.txtPeopleO)
        Me.TabPage1.Controls.Add(Me.Button7)
        Me.TabPage1.Controls.Add(Me.Button6)
        Me.TabPage1.Controls.Add(Me.checkOK)
        Me.TabPage1.Controls.Add(Me.Button5)
        Me.TabPage1.Controls.Add(Me.txtNOrder)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.txtPay1)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.txtPay)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Controls.Add(Me.txtDateBillO)
        Me.TabPage1.Controls.Add(Me.txtBillNomO)
        Me.TabPage1.Controls.Add(Me.Label14)
        Me.TabPage1.Controls.Add(Me.txtPrice1)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.txtNote)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.txtDateEnd)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.cmbType)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.Button1)
        Me.TabPage1.Controls.Add(Me.Button2)
        Me.TabPage1.Controls.Add(Me.txtPrice)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.txtDateOrder)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.ImageIndex = 0
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(976, 165)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Заявки"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button4.Location = New System.Drawing.Point(579, 126)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(83, 32)
        Me.Button4.TabIndex = 127
        Me.Button4.Text = "Помощь"
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button4.UseVisualStyleBackColor = True
        '
        'txtDesc
        '
        Me.txtDesc.Location = New System.Drawing.Point(14, 94)
        Me.txtDesc.MaxLength = 250
        Me.txtDesc.Multiline = True
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(292, 64)
        Me.txtDesc.TabIndex = 116
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(20, 79)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(57, 13)
        Me.Label12.TabIndex = 123
        Me.Label12.Text = "Описание"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(111, 18)
        Me.txtName.MaxLength = 50
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(339, 20)
        Me.txtName.TabIndex = 85
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(112, 2)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(83, 13)
        Me.Label11.TabIndex = 122
        Me.Label11.Text = "Наименование"
        '
        'txtPeopleO
        '
        Me.txtPeopleO.Location = New System.Drawing.Point(637, 18)
        Me.txtPeopleO.MaxLength = 250
        Me.txtPeopleO.Name = "txtPeopleO"
        Me.txtPeopleO.ReadOnly = True
        Me.txtPeopleO.Size = New System.Drawing.Size(282, 20)
        Me.txtPeopleO.TabIndex = 91
        '
        'Button7
        '
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button7.Location = New System.Drawing.Point(403, 126)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(83, 32)
        Me.Button7.TabIndex = 124
        Me.Button7.Text = "Добавить"
        Me.Button7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button6
        '
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button6.Location = New System.Drawing.Point(491, 126)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(83, 32)
        Me.Button6.TabIndex = 126
        Me.Button6.Text = "Удаление"
        Me.Button6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'checkOK
        '
        Me.checkOK.AutoSize = True
        Me.checkOK.Location = New System.Drawing.Point(407, 94)
        Me.checkOK.Name = "checkOK"
        Me.checkOK.Size = New System.Drawing.Size(122, 17)
        Me.checkOK.TabIndex = 118
        Me.checkOK.Text = "Заявка выполнена"
        Me.checkOK.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button5.Location = New System.Drawing.Point(315, 126)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(83, 32)
        Me.Button5.TabIndex = 122
        Me.Button5.Text = "Сохранить"
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNOrder
        '
        Me.txtNOrder.Location = New System.Drawing.Point(14, 18)
        Me.txtNOrder.MaxLength = 30
        Me.txtNOrder.Name = "txtNOrder"
        Me.txtNOrder.Size = New System.Drawing.Size(84, 20)
        Me.txtNOrder.TabIndex = 83
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(20, 3)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 13)
        Me.Label10.TabIndex = 84
        Me.Label10.Text = "Номер заявки"
        '
        'txtPay1
        '
        Me.txtPay1.Location = New System.Drawing.Point(550, 56)
        Me.txtPay1.MaxLength = 14
        Me.txtPay1.Name = "txtPay1"
        Me.txtPay1.Size = New System.Drawing.Size(73, 20)
        Me.txtPay1.TabIndex = 110
        Me.txtPay1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(551, 41)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 13)
        Me.Label5.TabIndex = 82
        Me.Label5.Text = "Оплачено1"
        '
        'txtPay
        '
        Me.txtPay.Location = New System.Drawing.Point(463, 56)
        Me.txtPay.MaxLength = 14
        Me.txtPay.Name = "txtPay"
        Me.txtPay.Size = New System.Drawing.Size(73, 20)
        Me.txtPay.TabIndex = 108
        Me.txtPay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(466, 41)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(56, 13)
        Me.Label9.TabIndex = 79
        Me.Label9.Text = "Оплачено"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(366, 41)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(64, 13)
        Me.Label16.TabIndex = 77
        Me.Label16.Text = "Дата счёта"
        '
        'txtDateBillO
        '
        Me.txtDateBillO.Checked = False
        Me.txtDateBillO.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDateBillO.Location = New System.Drawing.Point(356, 56)
        Me.txtDateBillO.Name = "txtDateBillO"
        Me.txtDateBillO.ShowCheckBox = True
        Me.txtDateBillO.Size = New System.Drawing.Size(94, 20)
        Me.txtDateBillO.TabIndex = 102
        '
        'txtBillNomO
        '
        Me.txtBillNomO.Location = New System.Drawing.Point(208, 56)
        Me.txtBillNomO.MaxLength = 30
        Me.txtBillNomO.Name = "txtBillNomO"
        Me.txtBillNomO.Size = New System.Drawing.Size(136, 20)
        Me.txtBillNomO.TabIndex = 100
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(236, 41)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(49, 13)
        Me.Label14.TabIndex = 73
        Me.Label14.Text = "№ счёта"
        '
        'txtPrice1
        '
        Me.txtPrice1.Location = New System.Drawing.Point(550, 18)
        Me.txtPrice1.MaxLength = 14
        Me.txtPrice1.Name = "txtPrice1"
        Me.txtPrice1.Size = New System.Drawing.Size(73, 20)
        Me.txtPrice1.TabIndex = 89
        Me.txtPrice1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(551, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 62
        Me.Label3.Text = "Сумма1"
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(672, 94)
        Me.txtNote.MaxLength = 250
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(271, 64)
        Me.txtNote.TabIndex = 120
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(648, 79)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(70, 13)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Примечание"
        '
        'txtDateEnd
        '
        Me.txtDateEnd.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDateEnd.Location = New System.Drawing.Point(111, 56)
        Me.txtDateEnd.Name = "txtDateEnd"
        Me.txtDateEnd.Size = New System.Drawing.Size(84, 20)
        Me.txtDateEnd.TabIndex = 98
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(112, 41)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(97, 13)
        Me.Label4.TabIndex = 66
        Me.Label4.Text = "Срок выполнения"
        '
        'cmbType
        '
        Me.cmbType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbType.FormattingEnabled = True
        Me.cmbType.Location = New System.Drawing.Point(637, 56)
        Me.cmbType.MaxDropDownItems = 25
        Me.cmbType.Name = "cmbType"
        Me.cmbType.Size = New System.Drawing.Size(282, 21)
        Me.cmbType.TabIndex = 112
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(648, 41)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(65, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Тип заявки"
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(919, 54)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(24, 24)
        Me.Button1.TabIndex = 114
        Me.ToolTip1.SetToolTip(Me.Button1, "Поиск в списке")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(919, 16)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(24, 24)
        Me.Button2.TabIndex = 93
        Me.ToolTip1.SetToolTip(Me.Button2, "Поиск сотрудника")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'txtPrice
        '
        Me.txtPrice.Location = New System.Drawing.Point(463, 18)
        Me.txtPrice.MaxLength = 14
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(73, 20)
        Me.txtPrice.TabIndex = 87
        Me.txtPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(648, 3)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(55, 13)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Заказчик"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Дата"
        '
        'txtDateOrder
        '
        Me.txtDateOrder.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDateOrder.Location = New System.Drawing.Point(14, 56)
        Me.txtDateOrder.Name = "txtDateOrder"
        Me.txtDateOrder.Size = New System.Drawing.Size(84, 20)
        Me.txtDateOrder.TabIndex = 96
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(466, 3)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 13)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Сумма"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Be98 History.ico")
        '
        'pct1
        '
        Me.pct1.Image = CType(resources.GetObject("pct1.Image"), System.Drawing.Image)
        Me.pct1.Location = New System.Drawing.Point(196, -17)
        Me.pct1.Name = "pct1"
        Me.pct1.Size = New System.Drawing.Size(27, 27)
        Me.pct1.TabIndex = 78
        Me.pct1.TabStop = False
        Me.pct1.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Chok)
        Me.GroupBox3.Controls.Add(Me.cOk)
        Me.GroupBox3.Controls.Add(Me.Button3)
        Me.GroupBox3.Controls.Add(Me.cmbTypeOrder)
        Me.GroupBox3.Controls.Add(Me.cTypeOrder)
        Me.GroupBox3.Controls.Add(Me.cDateEnd)
        Me.GroupBox3.Controls.Add(Me.Button15)
        Me.GroupBox3.Controls.Add(Me.DateEnd)
        Me.GroupBox3.Controls.Add(Me.DateEnd1)
        Me.GroupBox3.Controls.Add(Me.cNOrder)
        Me.GroupBox3.Controls.Add(Me.ttNOrder)
        Me.GroupBox3.Controls.Add(Me.cPeople)
        Me.GroupBox3.Controls.Add(Me.Button14)
        Me.GroupBox3.Controls.Add(Me.tPeople)
        Me.GroupBox3.Controls.Add(Me.Button10)
        Me.GroupBox3.Controls.Add(Me.Button9)
        Me.GroupBox3.Controls.Add(Me.cDateOrder)
        Me.GroupBox3.Controls.Add(Me.DateOrder)
        Me.GroupBox3.Controls.Add(Me.DateOrder1)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox3.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(990, 59)
        Me.GroupBox3.TabIndex = 66
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Поиск"
        '
        'Chok
        '
        Me.Chok.AutoSize = True
        Me.Chok.Location = New System.Drawing.Point(542, 13)
        Me.Chok.Name = "Chok"
        Me.Chok.Size = New System.Drawing.Size(83, 17)
        Me.Chok.TabIndex = 44
        Me.Chok.Text = "Выполнена"
        Me.Chok.UseVisualStyleBackColor = True
        '
        'cOk
        '
        Me.cOk.AutoSize = True
        Me.cOk.Location = New System.Drawing.Point(521, 14)
        Me.cOk.Name = "cOk"
        Me.cOk.Size = New System.Drawing.Size(15, 14)
        Me.cOk.TabIndex = 42
        Me.cOk.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(383, 10)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(22, 22)
        Me.Button3.TabIndex = 30
        Me.ToolTip1.SetToolTip(Me.Button3, "Выбор периода")
        Me.Button3.UseVisualStyleBackColor = True
        '
        'cmbTypeOrder
        '
        Me.cmbTypeOrder.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTypeOrder.FormattingEnabled = True
        Me.cmbTypeOrder.Location = New System.Drawing.Point(417, 32)
        Me.cmbTypeOrder.MaxDropDownItems = 25
        Me.cmbTypeOrder.Name = "cmbTypeOrder"
        Me.cmbTypeOrder.Size = New System.Drawing.Size(200, 21)
        Me.cmbTypeOrder.TabIndex = 38
        '
        'cTypeOrder
        '
        Me.cTypeOrder.AutoSize = True
        Me.cTypeOrder.Location = New System.Drawing.Point(417, 13)
        Me.cTypeOrder.Name = "cTypeOrder"
        Me.cTypeOrder.Size = New System.Drawing.Size(84, 17)
        Me.cTypeOrder.TabIndex = 36
        Me.cTypeOrder.Text = "Тип заявки"
        Me.cTypeOrder.UseVisualStyleBackColor = True
        '
        'cDateEnd
        '
        Me.cDateEnd.AutoSize = True
        Me.cDateEnd.Location = New System.Drawing.Point(246, 13)
        Me.cDateEnd.Name = "cDateEnd"
        Me.cDateEnd.Size = New System.Drawing.Size(116, 17)
        Me.cDateEnd.TabIndex = 28
        Me.cDateEnd.Text = "Срок выполнения"
        Me.cDateEnd.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Image = CType(resources.GetObject("Button15.Image"), System.Drawing.Image)
        Me.Button15.Location = New System.Drawing.Point(617, 30)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(24, 24)
        Me.Button15.TabIndex = 40
        Me.ToolTip1.SetToolTip(Me.Button15, "Поиск в списке")
        Me.Button15.UseVisualStyleBackColor = True
        '
        'DateEnd
        '
        Me.DateEnd.Checked = False
        Me.DateEnd.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateEnd.Location = New System.Drawing.Point(214, 32)
        Me.DateEnd.Name = "DateEnd"
        Me.DateEnd.ShowCheckBox = True
        Me.DateEnd.Size = New System.Drawing.Size(97, 20)
        Me.DateEnd.TabIndex = 32
        '
        'DateEnd1
        '
        Me.DateEnd1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateEnd1.Location = New System.Drawing.Point(322, 32)
        Me.DateEnd1.Name = "DateEnd1"
        Me.DateEnd1.Size = New System.Drawing.Size(83, 20)
        Me.DateEnd1.TabIndex = 34
        '
        'cNOrder
        '
        Me.cNOrder.AutoSize = True
        Me.cNOrder.Location = New System.Drawing.Point(881, 13)
        Me.cNOrder.Name = "cNOrder"
        Me.cNOrder.Size = New System.Drawing.Size(60, 17)
        Me.cNOrder.TabIndex = 52
        Me.cNOrder.Text = "Номер"
        Me.cNOrder.UseVisualStyleBackColor = True
        '
        'ttNOrder
        '
        Me.ttNOrder.Location = New System.Drawing.Point(886, 32)
        Me.ttNOrder.MaxLength = 14
        Me.ttNOrder.Name = "ttNOrder"
        Me.ttNOrder.Size = New System.Drawing.Size(48, 20)
        Me.ttNOrder.TabIndex = 54
        Me.ttNOrder.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cPeople
        '
        Me.cPeople.AutoSize = True
        Me.cPeople.Location = New System.Drawing.Point(689, 13)
        Me.cPeople.Name = "cPeople"
        Me.cPeople.Size = New System.Drawing.Size(74, 17)
        Me.cPeople.TabIndex = 46
        Me.cPeople.Text = "Заказчик"
        Me.cPeople.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Image = CType(resources.GetObject("Button14.Image"), System.Drawing.Image)
        Me.Button14.Location = New System.Drawing.Point(851, 30)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(24, 24)
        Me.Button14.TabIndex = 50
        Me.ToolTip1.SetToolTip(Me.Button14, "Поиск сотрудника")
        Me.Button14.UseVisualStyleBackColor = True
        '
        'tPeople
        '
        Me.tPeople.Location = New System.Drawing.Point(651, 32)
        Me.tPeople.MaxLength = 250
        Me.tPeople.Name = "tPeople"
        Me.tPeople.ReadOnly = True
        Me.tPeople.Size = New System.Drawing.Size(200, 20)
        Me.tPeople.TabIndex = 48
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
        Me.Button9.Location = New System.Drawing.Point(946, 17)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(32, 32)
        Me.Button9.TabIndex = 56
        Me.ToolTip1.SetToolTip(Me.Button9, "Обновить данные")
        Me.Button9.UseVisualStyleBackColor = True
        '
        'cDateOrder
        '
        Me.cDateOrder.AutoSize = True
        Me.cDateOrder.Location = New System.Drawing.Point(50, 13)
        Me.cDateOrder.Name = "cDateOrder"
        Me.cDateOrder.Size = New System.Drawing.Size(91, 17)
        Me.cDateOrder.TabIndex = 22
        Me.cDateOrder.Text = "Дата заявки"
        Me.cDateOrder.UseVisualStyleBackColor = True
        '
        'DateOrder
        '
        Me.DateOrder.Checked = False
        Me.DateOrder.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateOrder.Location = New System.Drawing.Point(10, 32)
        Me.DateOrder.Name = "DateOrder"
        Me.DateOrder.ShowCheckBox = True
        Me.DateOrder.Size = New System.Drawing.Size(97, 20)
        Me.DateOrder.TabIndex = 24
        '
        'DateOrder1
        '
        Me.DateOrder1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateOrder1.Location = New System.Drawing.Point(119, 32)
        Me.DateOrder1.Name = "DateOrder1"
        Me.DateOrder1.Size = New System.Drawing.Size(83, 20)
        Me.DateOrder1.TabIndex = 26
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
        Me.lsv1.Size = New System.Drawing.Size(990, 313)
        Me.lsv1.TabIndex = 67
        Me.lsv1.UseCompatibleStateImageBehavior = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem5, Me.MenuItem1, Me.MenuItem2, Me.MenuItem3, Me.MenuItem4, Me.MenuItem10, Me.MenuItem6, Me.MenuItem7, Me.MenuItem8, Me.MenuItem9, Me.MenuItem23, Me.MenuItem24})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(245, 290)
        '
        'MenuItem5
        '
        Me.MenuItem5.Image = CType(resources.GetObject("MenuItem5.Image"), System.Drawing.Image)
        Me.MenuItem5.Name = "MenuItem5"
        Me.MenuItem5.Size = New System.Drawing.Size(244, 22)
        Me.MenuItem5.Text = "Выбрать заявку"
        '
        'MenuItem1
        '
        Me.MenuItem1.Image = CType(resources.GetObject("MenuItem1.Image"), System.Drawing.Image)
        Me.MenuItem1.Name = "MenuItem1"
        Me.MenuItem1.Size = New System.Drawing.Size(244, 22)
        Me.MenuItem1.Text = "Сохранить"
        '
        'MenuItem2
        '
        Me.MenuItem2.Image = CType(resources.GetObject("MenuItem2.Image"), System.Drawing.Image)
        Me.MenuItem2.Name = "MenuItem2"
        Me.MenuItem2.Size = New System.Drawing.Size(244, 22)
        Me.MenuItem2.Text = "Добавить - Insert"
        '
        'MenuItem3
        '
        Me.MenuItem3.Image = CType(resources.GetObject("MenuItem3.Image"), System.Drawing.Image)
        Me.MenuItem3.Name = "MenuItem3"
        Me.MenuItem3.Size = New System.Drawing.Size(244, 22)
        Me.MenuItem3.Text = "Удаление - Delete"
        '
        'MenuItem4
        '
        Me.MenuItem4.Image = CType(resources.GetObject("MenuItem4.Image"), System.Drawing.Image)
        Me.MenuItem4.Name = "MenuItem4"
        Me.MenuItem4.Size = New System.Drawing.Size(244, 22)
        Me.MenuItem4.Text = "Партии расходных материалов"
        '
        'MenuItem6
        '
        Me.MenuItem6.Image = CType(resources.GetObject("MenuItem6.Image"), System.Drawing.Image)
        Me.MenuItem6.Name = "MenuItem6"
        Me.MenuItem6.Size = New System.Drawing.Size(244, 22)
        Me.MenuItem6.Text = "Программное обеспечение"
        '
        'MenuItem7
        '
        Me.MenuItem7.Image = CType(resources.GetObject("MenuItem7.Image"), System.Drawing.Image)
        Me.MenuItem7.Name = "MenuItem7"
        Me.MenuItem7.Size = New System.Drawing.Size(244, 22)
        Me.MenuItem7.Text = "Запланированные работы"
        '
        'MenuItem8
        '
        Me.MenuItem8.Image = CType(resources.GetObject("MenuItem8.Image"), System.Drawing.Image)
        Me.MenuItem8.Name = "MenuItem8"
        Me.MenuItem8.Size = New System.Drawing.Size(244, 22)
        Me.MenuItem8.Text = "Выполненные работы"
        '
        'MenuItem9
        '
        Me.MenuItem9.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem30, Me.MenuItem31})
        Me.MenuItem9.Image = CType(resources.GetObject("MenuItem9.Image"), System.Drawing.Image)
        Me.MenuItem9.Name = "MenuItem9"
        Me.MenuItem9.Size = New System.Drawing.Size(244, 22)
        Me.MenuItem9.Text = "Устройства"
        '
        'MenuItem30
        '
        Me.MenuItem30.Image = CType(resources.GetObject("MenuItem30.Image"), System.Drawing.Image)
        Me.MenuItem30.Name = "MenuItem30"
        Me.MenuItem30.Size = New System.Drawing.Size(223, 22)
        Me.MenuItem30.Text = "Список устройств"
        '
        'MenuItem31
        '
        Me.MenuItem31.Image = CType(resources.GetObject("MenuItem31.Image"), System.Drawing.Image)
        Me.MenuItem31.Name = "MenuItem31"
        Me.MenuItem31.Size = New System.Drawing.Size(223, 22)
        Me.MenuItem31.Text = "Размещение оборудования"
        '
        'MenuItem23
        '
        Me.MenuItem23.Image = CType(resources.GetObject("MenuItem23.Image"), System.Drawing.Image)
        Me.MenuItem23.Name = "MenuItem23"
        Me.MenuItem23.Size = New System.Drawing.Size(244, 22)
        Me.MenuItem23.Text = "Печать"
        '
        'MenuItem24
        '
        Me.MenuItem24.Image = CType(resources.GetObject("MenuItem24.Image"), System.Drawing.Image)
        Me.MenuItem24.Name = "MenuItem24"
        Me.MenuItem24.Size = New System.Drawing.Size(244, 22)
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
        'MenuItem10
        '
        Me.MenuItem10.Image = CType(resources.GetObject("MenuItem10.Image"), System.Drawing.Image)
        Me.MenuItem10.Name = "MenuItem10"
        Me.MenuItem10.Size = New System.Drawing.Size(244, 22)
        Me.MenuItem10.Text = "Лицензии"
        '
        'frmShowOrder
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(990, 583)
        Me.Controls.Add(Me.lsv1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmShowOrder"
        Me.Text = "Заявки"
        Me.GroupBox1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.pct1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtDateBillO As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtBillNomO As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtPrice1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtDateEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbType As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtDateOrder As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cNOrder As System.Windows.Forms.CheckBox
    Friend WithEvents ttNOrder As System.Windows.Forms.TextBox
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents cPeople As System.Windows.Forms.CheckBox
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents tPeople As System.Windows.Forms.TextBox
    Friend WithEvents cTypeOrder As System.Windows.Forms.CheckBox
    Friend WithEvents cmbTypeOrder As System.Windows.Forms.ComboBox
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents cDateOrder As System.Windows.Forms.CheckBox
    Friend WithEvents DateOrder As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateOrder1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents lsv1 As System.Windows.Forms.ListView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents pct1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtPay1 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPay As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtNOrder As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents checkOK As System.Windows.Forms.CheckBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents cDateEnd As System.Windows.Forms.CheckBox
    Friend WithEvents DateEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateEnd1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Chok As System.Windows.Forms.CheckBox
    Friend WithEvents cOk As System.Windows.Forms.CheckBox
    Friend WithEvents txtPeopleO As System.Windows.Forms.TextBox
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem23 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem24 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem30 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem31 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents MenuItem10 As System.Windows.Forms.ToolStripMenuItem
End Class
