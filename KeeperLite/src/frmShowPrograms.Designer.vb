<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShowPrograms
    Inherits KeeperLite.Parent

    'Форма заменяет метод Dispose для очистки списка компонентов.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShowPrograms))
        Me.lsv1 = New System.Windows.Forms.ListView
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem23 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem24 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.cmbProg = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.txtDateSetup = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtInvNom = New System.Windows.Forms.TextBox
        Me.txtBillNom = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtBillDate = New System.Windows.Forms.DateTimePicker
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmbSupp = New System.Windows.Forms.ComboBox
        Me.txtPrice = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtPeople = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Button13 = New System.Windows.Forms.Button
        Me.txtPrice1 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.pct1 = New System.Windows.Forms.PictureBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.rPlace = New System.Windows.Forms.RadioButton
        Me.rPeople = New System.Windows.Forms.RadioButton
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtPlace = New System.Windows.Forms.TextBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cInvNom = New System.Windows.Forms.CheckBox
        Me.tInvNom = New System.Windows.Forms.TextBox
        Me.cSupp = New System.Windows.Forms.CheckBox
        Me.cmSupp = New System.Windows.Forms.ComboBox
        Me.cTypeProg = New System.Windows.Forms.CheckBox
        Me.cmType = New System.Windows.Forms.ComboBox
        Me.cNameProg = New System.Windows.Forms.CheckBox
        Me.cDateSetup = New System.Windows.Forms.CheckBox
        Me.tNameProg = New System.Windows.Forms.TextBox
        Me.DateSetup = New System.Windows.Forms.DateTimePicker
        Me.DateSetup1 = New System.Windows.Forms.DateTimePicker
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pct1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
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
        Me.lsv1.Size = New System.Drawing.Size(926, 308)
        Me.lsv1.TabIndex = 0
        Me.lsv1.UseCompatibleStateImageBehavior = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem1, Me.MenuItem2, Me.MenuItem3, Me.MenuItem23, Me.MenuItem24, Me.MenuItem5, Me.MenuItem4})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(206, 180)
        '
        'MenuItem1
        '
        Me.MenuItem1.Image = CType(resources.GetObject("MenuItem1.Image"), System.Drawing.Image)
        Me.MenuItem1.Name = "MenuItem1"
        Me.MenuItem1.Size = New System.Drawing.Size(205, 22)
        Me.MenuItem1.Text = "Сохранить"
        '
        'MenuItem2
        '
        Me.MenuItem2.Image = CType(resources.GetObject("MenuItem2.Image"), System.Drawing.Image)
        Me.MenuItem2.Name = "MenuItem2"
        Me.MenuItem2.Size = New System.Drawing.Size(205, 22)
        Me.MenuItem2.Text = "Добавить - Insert"
        '
        'MenuItem3
        '
        Me.MenuItem3.Image = CType(resources.GetObject("MenuItem3.Image"), System.Drawing.Image)
        Me.MenuItem3.Name = "MenuItem3"
        Me.MenuItem3.Size = New System.Drawing.Size(205, 22)
        Me.MenuItem3.Text = "Удаление - Delete"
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
        'MenuItem4
        '
        Me.MenuItem4.Image = CType(resources.GetObject("MenuItem4.Image"), System.Drawing.Image)
        Me.MenuItem4.Name = "MenuItem4"
        Me.MenuItem4.Size = New System.Drawing.Size(205, 22)
        Me.MenuItem4.Text = "Показать заявку"
        '
        'cmbProg
        '
        Me.cmbProg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProg.FormattingEnabled = True
        Me.cmbProg.Location = New System.Drawing.Point(117, 33)
        Me.cmbProg.MaxDropDownItems = 25
        Me.cmbProg.Name = "cmbProg"
        Me.cmbProg.Size = New System.Drawing.Size(380, 21)
        Me.cmbProg.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(125, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Название, версия"
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(497, 31)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(24, 24)
        Me.Button1.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.Button1, "Поиск в списке")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtDateSetup
        '
        Me.txtDateSetup.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDateSetup.Location = New System.Drawing.Point(13, 33)
        Me.txtDateSetup.Name = "txtDateSetup"
        Me.txtDateSetup.Size = New System.Drawing.Size(85, 20)
        Me.txtDateSetup.TabIndex = 4
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(19, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Дата установки"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(21, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Инвент. номер"
        '
        'txtInvNom
        '
        Me.txtInvNom.Location = New System.Drawing.Point(13, 73)
        Me.txtInvNom.MaxLength = 20
        Me.txtInvNom.Name = "txtInvNom"
        Me.txtInvNom.Size = New System.Drawing.Size(85, 20)
        Me.txtInvNom.TabIndex = 14
        '
        'txtBillNom
        '
        Me.txtBillNom.Location = New System.Drawing.Point(401, 73)
        Me.txtBillNom.MaxLength = 20
        Me.txtBillNom.Name = "txtBillNom"
        Me.txtBillNom.Size = New System.Drawing.Size(96, 20)
        Me.txtBillNom.TabIndex = 20
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(417, 58)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Номер счёта"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(417, 100)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Дата счёта"
        '
        'txtBillDate
        '
        Me.txtBillDate.Checked = False
        Me.txtBillDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtBillDate.Location = New System.Drawing.Point(401, 115)
        Me.txtBillDate.Name = "txtBillDate"
        Me.txtBillDate.ShowCheckBox = True
        Me.txtBillDate.Size = New System.Drawing.Size(96, 20)
        Me.txtBillDate.TabIndex = 30
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(346, 71)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(24, 24)
        Me.Button2.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.Button2, "Поиск в списке")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(125, 58)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(65, 13)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Поставщик"
        '
        'cmbSupp
        '
        Me.cmbSupp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSupp.FormattingEnabled = True
        Me.cmbSupp.Location = New System.Drawing.Point(117, 73)
        Me.cmbSupp.MaxDropDownItems = 25
        Me.cmbSupp.Name = "cmbSupp"
        Me.cmbSupp.Size = New System.Drawing.Size(229, 21)
        Me.cmbSupp.TabIndex = 16
        '
        'txtPrice
        '
        Me.txtPrice.Location = New System.Drawing.Point(13, 115)
        Me.txtPrice.MaxLength = 14
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(85, 20)
        Me.txtPrice.TabIndex = 22
        Me.txtPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(21, 100)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(62, 13)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Стоимость"
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(623, 73)
        Me.txtNote.MaxLength = 150
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.Size = New System.Drawing.Size(288, 62)
        Me.txtNote.TabIndex = 34
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(638, 58)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(70, 13)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Примечание"
        '
        'txtPeople
        '
        Me.txtPeople.Location = New System.Drawing.Point(117, 115)
        Me.txtPeople.MaxLength = 250
        Me.txtPeople.Name = "txtPeople"
        Me.txtPeople.ReadOnly = True
        Me.txtPeople.Size = New System.Drawing.Size(229, 20)
        Me.txtPeople.TabIndex = 24
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(125, 100)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(141, 13)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "Ответственный сотрудник"
        '
        'Button3
        '
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(346, 113)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(24, 24)
        Me.Button3.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.Button3, "Поиск сотрудника")
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(370, 113)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(24, 24)
        Me.Button4.TabIndex = 28
        Me.ToolTip1.SetToolTip(Me.Button4, "Нет сотрудника")
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button5.Location = New System.Drawing.Point(288, 148)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(83, 32)
        Me.Button5.TabIndex = 36
        Me.Button5.Text = "Сохранить"
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button6
        '
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button6.Location = New System.Drawing.Point(466, 148)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(83, 32)
        Me.Button6.TabIndex = 40
        Me.Button6.Text = "Удаление"
        Me.Button6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button7
        '
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button7.Location = New System.Drawing.Point(377, 148)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(83, 32)
        Me.Button7.TabIndex = 38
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
        'Button8
        '
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.Location = New System.Drawing.Point(886, 31)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(24, 24)
        Me.Button8.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.Button8, "Поиск рабочего места/Сотрудника")
        Me.Button8.UseVisualStyleBackColor = True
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
        'Button11
        '
        Me.Button11.Image = CType(resources.GetObject("Button11.Image"), System.Drawing.Image)
        Me.Button11.Location = New System.Drawing.Point(640, 30)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(24, 24)
        Me.Button11.TabIndex = 41
        Me.ToolTip1.SetToolTip(Me.Button11, "Поиск в списке")
        Me.Button11.UseVisualStyleBackColor = True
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
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button13)
        Me.GroupBox1.Controls.Add(Me.txtPrice1)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.pct1)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.Button8)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtPlace)
        Me.GroupBox1.Controls.Add(Me.txtNote)
        Me.GroupBox1.Controls.Add(Me.txtPrice)
        Me.GroupBox1.Controls.Add(Me.cmbProg)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Button5)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Button6)
        Me.GroupBox1.Controls.Add(Me.txtDateSetup)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Button7)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Controls.Add(Me.txtInvNom)
        Me.GroupBox1.Controls.Add(Me.cmbSupp)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.txtBillNom)
        Me.GroupBox1.Controls.Add(Me.txtBillDate)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtPeople)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(0, 367)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(926, 184)
        Me.GroupBox1.TabIndex = 60
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = " Подробно "
        '
        'Button13
        '
        Me.Button13.Image = CType(resources.GetObject("Button13.Image"), System.Drawing.Image)
        Me.Button13.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button13.Location = New System.Drawing.Point(555, 148)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(83, 32)
        Me.Button13.TabIndex = 41
        Me.Button13.Text = "Помощь"
        Me.Button13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button13.UseVisualStyleBackColor = True
        '
        'txtPrice1
        '
        Me.txtPrice1.Location = New System.Drawing.Point(13, 153)
        Me.txtPrice1.MaxLength = 14
        Me.txtPrice1.Name = "txtPrice1"
        Me.txtPrice1.Size = New System.Drawing.Size(85, 20)
        Me.txtPrice1.TabIndex = 23
        Me.txtPrice1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(21, 138)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(68, 13)
        Me.Label11.TabIndex = 62
        Me.Label11.Text = "Стоимость1"
        '
        'pct1
        '
        Me.pct1.Image = CType(resources.GetObject("pct1.Image"), System.Drawing.Image)
        Me.pct1.Location = New System.Drawing.Point(195, 148)
        Me.pct1.Name = "pct1"
        Me.pct1.Size = New System.Drawing.Size(27, 27)
        Me.pct1.TabIndex = 61
        Me.pct1.TabStop = False
        Me.pct1.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.rPlace)
        Me.GroupBox2.Controls.Add(Me.rPeople)
        Me.GroupBox2.Location = New System.Drawing.Point(503, 83)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(114, 52)
        Me.GroupBox2.TabIndex = 32
        Me.GroupBox2.TabStop = False
        '
        'rPlace
        '
        Me.rPlace.AutoSize = True
        Me.rPlace.Checked = True
        Me.rPlace.Location = New System.Drawing.Point(7, 30)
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
        Me.Label10.Location = New System.Drawing.Point(556, 18)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(141, 13)
        Me.Label10.TabIndex = 60
        Me.Label10.Text = "Рабочее место/Сотрудник"
        '
        'txtPlace
        '
        Me.txtPlace.Location = New System.Drawing.Point(540, 33)
        Me.txtPlace.MaxLength = 250
        Me.txtPlace.Name = "txtPlace"
        Me.txtPlace.ReadOnly = True
        Me.txtPlace.Size = New System.Drawing.Size(346, 20)
        Me.txtPlace.TabIndex = 10
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Button12)
        Me.GroupBox3.Controls.Add(Me.Button11)
        Me.GroupBox3.Controls.Add(Me.Button10)
        Me.GroupBox3.Controls.Add(Me.cInvNom)
        Me.GroupBox3.Controls.Add(Me.tInvNom)
        Me.GroupBox3.Controls.Add(Me.cSupp)
        Me.GroupBox3.Controls.Add(Me.cmSupp)
        Me.GroupBox3.Controls.Add(Me.cTypeProg)
        Me.GroupBox3.Controls.Add(Me.cmType)
        Me.GroupBox3.Controls.Add(Me.Button9)
        Me.GroupBox3.Controls.Add(Me.cNameProg)
        Me.GroupBox3.Controls.Add(Me.cDateSetup)
        Me.GroupBox3.Controls.Add(Me.tNameProg)
        Me.GroupBox3.Controls.Add(Me.DateSetup)
        Me.GroupBox3.Controls.Add(Me.DateSetup1)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox3.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(926, 59)
        Me.GroupBox3.TabIndex = 61
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Поиск"
        '
        'cInvNom
        '
        Me.cInvNom.AutoSize = True
        Me.cInvNom.Location = New System.Drawing.Point(371, 13)
        Me.cInvNom.Name = "cInvNom"
        Me.cInvNom.Size = New System.Drawing.Size(81, 17)
        Me.cInvNom.TabIndex = 33
        Me.cInvNom.Text = "Инв.номер"
        Me.cInvNom.UseVisualStyleBackColor = True
        '
        'tInvNom
        '
        Me.tInvNom.Location = New System.Drawing.Point(369, 32)
        Me.tInvNom.MaxLength = 40
        Me.tInvNom.Name = "tInvNom"
        Me.tInvNom.Size = New System.Drawing.Size(82, 20)
        Me.tInvNom.TabIndex = 33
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
        'cTypeProg
        '
        Me.cTypeProg.AutoSize = True
        Me.cTypeProg.Location = New System.Drawing.Point(465, 13)
        Me.cTypeProg.Name = "cTypeProg"
        Me.cTypeProg.Size = New System.Drawing.Size(190, 17)
        Me.cTypeProg.TabIndex = 37
        Me.cTypeProg.Text = "Тип программного обеспечения"
        Me.cTypeProg.UseVisualStyleBackColor = True
        '
        'cmType
        '
        Me.cmType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmType.FormattingEnabled = True
        Me.cmType.Location = New System.Drawing.Point(463, 32)
        Me.cmType.MaxDropDownItems = 25
        Me.cmType.Name = "cmType"
        Me.cmType.Size = New System.Drawing.Size(177, 21)
        Me.cmType.TabIndex = 40
        '
        'cNameProg
        '
        Me.cNameProg.AutoSize = True
        Me.cNameProg.Location = New System.Drawing.Point(228, 13)
        Me.cNameProg.Name = "cNameProg"
        Me.cNameProg.Size = New System.Drawing.Size(118, 17)
        Me.cNameProg.TabIndex = 28
        Me.cNameProg.Text = "Название, версия"
        Me.cNameProg.UseVisualStyleBackColor = True
        '
        'cDateSetup
        '
        Me.cDateSetup.AutoSize = True
        Me.cDateSetup.Location = New System.Drawing.Point(71, 13)
        Me.cDateSetup.Name = "cDateSetup"
        Me.cDateSetup.Size = New System.Drawing.Size(119, 17)
        Me.cDateSetup.TabIndex = 22
        Me.cDateSetup.Text = "Период установки"
        Me.cDateSetup.UseVisualStyleBackColor = True
        '
        'tNameProg
        '
        Me.tNameProg.Location = New System.Drawing.Point(225, 32)
        Me.tNameProg.MaxLength = 150
        Me.tNameProg.Name = "tNameProg"
        Me.tNameProg.Size = New System.Drawing.Size(133, 20)
        Me.tNameProg.TabIndex = 30
        '
        'DateSetup
        '
        Me.DateSetup.Checked = False
        Me.DateSetup.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateSetup.Location = New System.Drawing.Point(10, 32)
        Me.DateSetup.Name = "DateSetup"
        Me.DateSetup.ShowCheckBox = True
        Me.DateSetup.Size = New System.Drawing.Size(97, 20)
        Me.DateSetup.TabIndex = 24
        '
        'DateSetup1
        '
        Me.DateSetup1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateSetup1.Location = New System.Drawing.Point(117, 32)
        Me.DateSetup1.Name = "DateSetup1"
        Me.DateSetup1.Size = New System.Drawing.Size(97, 20)
        Me.DateSetup1.TabIndex = 26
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
        'MenuItem5
        '
        Me.MenuItem5.Image = CType(resources.GetObject("MenuItem5.Image"), System.Drawing.Image)
        Me.MenuItem5.Name = "MenuItem5"
        Me.MenuItem5.Size = New System.Drawing.Size(205, 22)
        Me.MenuItem5.Text = "Сведения о лицензии"
        '
        'frmShowPrograms
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(926, 551)
        Me.Controls.Add(Me.lsv1)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmShowPrograms"
        Me.Text = "Программное обеспечение"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.pct1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lsv1 As System.Windows.Forms.ListView
    Friend WithEvents cmbProg As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtDateSetup As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtInvNom As System.Windows.Forms.TextBox
    Friend WithEvents txtBillNom As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtBillDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbSupp As System.Windows.Forms.ComboBox
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtPeople As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtPlace As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rPlace As System.Windows.Forms.RadioButton
    Friend WithEvents rPeople As System.Windows.Forms.RadioButton
    Friend WithEvents pct1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents DateSetup As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateSetup1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents tNameProg As System.Windows.Forms.TextBox
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents cNameProg As System.Windows.Forms.CheckBox
    Friend WithEvents cDateSetup As System.Windows.Forms.CheckBox
    Friend WithEvents cmType As System.Windows.Forms.ComboBox
    Friend WithEvents cTypeProg As System.Windows.Forms.CheckBox
    Friend WithEvents cInvNom As System.Windows.Forms.CheckBox
    Friend WithEvents tInvNom As System.Windows.Forms.TextBox
    Friend WithEvents cSupp As System.Windows.Forms.CheckBox
    Friend WithEvents cmSupp As System.Windows.Forms.ComboBox
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents txtPrice1 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem23 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem24 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents MenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents MenuItem5 As System.Windows.Forms.ToolStripMenuItem
End Class
