Partial Class frmArrivalOutlay
    Inherits Parent

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmArrivalOutlay))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnS = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnAdd = New System.Windows.Forms.Button
        Me.btnDel = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button13 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button15 = New System.Windows.Forms.Button
        Me.Button14 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button16 = New System.Windows.Forms.Button
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ItemMove = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem20 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem21 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem22 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem23 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem24 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Button17 = New System.Windows.Forms.Button
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtPeople = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtSum1 = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtPrice1 = New System.Windows.Forms.TextBox
        Me.txtDateLife = New System.Windows.Forms.DateTimePicker
        Me.Label14 = New System.Windows.Forms.Label
        Me.dtpPayDate = New System.Windows.Forms.DateTimePicker
        Me.txtWayBillDate = New System.Windows.Forms.DateTimePicker
        Me.txtBillDate = New System.Windows.Forms.DateTimePicker
        Me.txtDate = New System.Windows.Forms.DateTimePicker
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.cmbAdd = New System.Windows.Forms.ComboBox
        Me.cmbPayer = New System.Windows.Forms.ComboBox
        Me.txtCourseU = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtPriceU = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtType = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtModel = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtWayBillNom = New System.Windows.Forms.TextBox
        Me.txtBillNom = New System.Windows.Forms.TextBox
        Me.txtPayNom = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtQuantity = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtSum = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtPrice = New System.Windows.Forms.TextBox
        Me.cmbSupp = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmbEdizm = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.Label30 = New System.Windows.Forms.Label
        Me.lsv1 = New System.Windows.Forms.ListView
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cRest = New System.Windows.Forms.CheckBox
        Me.cmbSupplier = New System.Windows.Forms.ComboBox
        Me.cSupp = New System.Windows.Forms.CheckBox
        Me.cDateLife = New System.Windows.Forms.CheckBox
        Me.DateLife = New System.Windows.Forms.DateTimePicker
        Me.DateLife1 = New System.Windows.Forms.DateTimePicker
        Me.cBillNom = New System.Windows.Forms.CheckBox
        Me.ttBillNom = New System.Windows.Forms.TextBox
        Me.cPeople = New System.Windows.Forms.CheckBox
        Me.tPeople = New System.Windows.Forms.TextBox
        Me.cDateA = New System.Windows.Forms.CheckBox
        Me.DateA = New System.Windows.Forms.DateTimePicker
        Me.DateA1 = New System.Windows.Forms.DateTimePicker
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.trv1 = New System.Windows.Forms.TreeView
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.TextBoxName = New System.Windows.Forms.TextBox
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Назначение кнопки"
        '
        'btnS
        '
        Me.btnS.Image = CType(resources.GetObject("btnS.Image"), System.Drawing.Image)
        Me.btnS.Location = New System.Drawing.Point(710, 14)
        Me.btnS.Name = "btnS"
        Me.btnS.Size = New System.Drawing.Size(24, 24)
        Me.btnS.TabIndex = 100
        Me.ToolTip1.SetToolTip(Me.btnS, "Выбор вида расходных материалов")
        '
        'btnSave
        '
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(240, 222)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(83, 32)
        Me.btnSave.TabIndex = 146
        Me.btnSave.Text = "Сохранить"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnSave, "Сохранить изменения данных")
        '
        'btnAdd
        '
        Me.btnAdd.Image = CType(resources.GetObject("btnAdd.Image"), System.Drawing.Image)
        Me.btnAdd.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAdd.Location = New System.Drawing.Point(328, 222)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(83, 32)
        Me.btnAdd.TabIndex = 147
        Me.btnAdd.Text = "Добавить"
        Me.btnAdd.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnAdd, "Добавить запись")
        '
        'btnDel
        '
        Me.btnDel.Image = CType(resources.GetObject("btnDel.Image"), System.Drawing.Image)
        Me.btnDel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDel.Location = New System.Drawing.Point(416, 222)
        Me.btnDel.Name = "btnDel"
        Me.btnDel.Size = New System.Drawing.Size(83, 32)
        Me.btnDel.TabIndex = 148
        Me.btnDel.Text = "Удаление"
        Me.btnDel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnDel, "Удалить запись")
        '
        'Button6
        '
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.Location = New System.Drawing.Point(74, 8)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(22, 22)
        Me.Button6.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.Button6, "Поиск")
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
        'Button13
        '
        Me.Button13.Image = CType(resources.GetObject("Button13.Image"), System.Drawing.Image)
        Me.Button13.Location = New System.Drawing.Point(126, 10)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(26, 26)
        Me.Button13.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.Button13, "Обновить тип, вид материалов")
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Image = CType(resources.GetObject("Button12.Image"), System.Drawing.Image)
        Me.Button12.Location = New System.Drawing.Point(212, 228)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(22, 22)
        Me.Button12.TabIndex = 145
        Me.ToolTip1.SetToolTip(Me.Button12, "Вычислить")
        '
        'Button11
        '
        Me.Button11.Image = CType(resources.GetObject("Button11.Image"), System.Drawing.Image)
        Me.Button11.Location = New System.Drawing.Point(100, 188)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(22, 22)
        Me.Button11.TabIndex = 139
        Me.ToolTip1.SetToolTip(Me.Button11, "Вычислить")
        '
        'Button5
        '
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.Location = New System.Drawing.Point(469, 187)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(24, 24)
        Me.Button5.TabIndex = 142
        Me.ToolTip1.SetToolTip(Me.Button5, "Поиск сотрудника")
        '
        'Button3
        '
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(732, 105)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(24, 24)
        Me.Button3.TabIndex = 126
        Me.ToolTip1.SetToolTip(Me.Button3, "Поиск в списке")
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(732, 146)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(24, 24)
        Me.Button2.TabIndex = 136
        Me.ToolTip1.SetToolTip(Me.Button2, "Поиск в списке")
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(469, 105)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(24, 24)
        Me.Button1.TabIndex = 122
        Me.ToolTip1.SetToolTip(Me.Button1, "Поиск в списке")
        '
        'Button4
        '
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(383, 10)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(22, 22)
        Me.Button4.TabIndex = 30
        Me.ToolTip1.SetToolTip(Me.Button4, "Выбор периода")
        Me.Button4.UseVisualStyleBackColor = True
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
        'Button16
        '
        Me.Button16.Image = CType(resources.GetObject("Button16.Image"), System.Drawing.Image)
        Me.Button16.Location = New System.Drawing.Point(212, 147)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(22, 22)
        Me.Button16.TabIndex = 131
        Me.ToolTip1.SetToolTip(Me.Button16, "Вычислить")
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ItemMove, Me.MenuItem5, Me.MenuItem20, Me.MenuItem21, Me.MenuItem22, Me.MenuItem23, Me.MenuItem24, Me.MenuItem1})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(206, 180)
        '
        'ItemMove
        '
        Me.ItemMove.Image = CType(resources.GetObject("ItemMove.Image"), System.Drawing.Image)
        Me.ItemMove.Name = "ItemMove"
        Me.ItemMove.Size = New System.Drawing.Size(205, 22)
        Me.ItemMove.Text = "Переместить"
        '
        'MenuItem5
        '
        Me.MenuItem5.Image = CType(resources.GetObject("MenuItem5.Image"), System.Drawing.Image)
        Me.MenuItem5.Name = "MenuItem5"
        Me.MenuItem5.Size = New System.Drawing.Size(205, 22)
        Me.MenuItem5.Text = "Показать материалы"
        '
        'MenuItem20
        '
        Me.MenuItem20.Image = CType(resources.GetObject("MenuItem20.Image"), System.Drawing.Image)
        Me.MenuItem20.Name = "MenuItem20"
        Me.MenuItem20.Size = New System.Drawing.Size(205, 22)
        Me.MenuItem20.Text = "Сохранить"
        '
        'MenuItem21
        '
        Me.MenuItem21.Image = CType(resources.GetObject("MenuItem21.Image"), System.Drawing.Image)
        Me.MenuItem21.Name = "MenuItem21"
        Me.MenuItem21.Size = New System.Drawing.Size(205, 22)
        Me.MenuItem21.Text = "Добавить - Insert"
        '
        'MenuItem22
        '
        Me.MenuItem22.Image = CType(resources.GetObject("MenuItem22.Image"), System.Drawing.Image)
        Me.MenuItem22.Name = "MenuItem22"
        Me.MenuItem22.Size = New System.Drawing.Size(205, 22)
        Me.MenuItem22.Text = "Удаление - Delete"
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
        'MenuItem1
        '
        Me.MenuItem1.Image = CType(resources.GetObject("MenuItem1.Image"), System.Drawing.Image)
        Me.MenuItem1.Name = "MenuItem1"
        Me.MenuItem1.Size = New System.Drawing.Size(205, 22)
        Me.MenuItem1.Text = "Показать заявку"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Button17)
        Me.GroupBox1.Controls.Add(Me.Button16)
        Me.GroupBox1.Controls.Add(Me.Button12)
        Me.GroupBox1.Controls.Add(Me.Button11)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Button5)
        Me.GroupBox1.Controls.Add(Me.txtPeople)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.txtSum1)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.txtPrice1)
        Me.GroupBox1.Controls.Add(Me.txtDateLife)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.dtpPayDate)
        Me.GroupBox1.Controls.Add(Me.txtWayBillDate)
        Me.GroupBox1.Controls.Add(Me.txtBillDate)
        Me.GroupBox1.Controls.Add(Me.txtDate)
        Me.GroupBox1.Controls.Add(Me.Label35)
        Me.GroupBox1.Controls.Add(Me.Label34)
        Me.GroupBox1.Controls.Add(Me.cmbAdd)
        Me.GroupBox1.Controls.Add(Me.cmbPayer)
        Me.GroupBox1.Controls.Add(Me.txtCourseU)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.txtPriceU)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtType)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtModel)
        Me.GroupBox1.Controls.Add(Me.btnS)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.txtWayBillNom)
        Me.GroupBox1.Controls.Add(Me.txtBillNom)
        Me.GroupBox1.Controls.Add(Me.txtPayNom)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtQuantity)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtSum)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.txtPrice)
        Me.GroupBox1.Controls.Add(Me.cmbSupp)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.cmbEdizm)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtNote)
        Me.GroupBox1.Controls.Add(Me.Label30)
        Me.GroupBox1.Controls.Add(Me.btnSave)
        Me.GroupBox1.Controls.Add(Me.btnAdd)
        Me.GroupBox1.Controls.Add(Me.btnDel)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox1.Location = New System.Drawing.Point(224, 319)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(766, 264)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = " Подробно "
        '
        'Button17
        '
        Me.Button17.Image = CType(resources.GetObject("Button17.Image"), System.Drawing.Image)
        Me.Button17.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button17.Location = New System.Drawing.Point(504, 222)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(83, 32)
        Me.Button17.TabIndex = 149
        Me.Button17.Text = "Помощь"
        Me.Button17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(244, 173)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(141, 13)
        Me.Label18.TabIndex = 170
        Me.Label18.Text = "Ответственный сотрудник"
        '
        'txtPeople
        '
        Me.txtPeople.Location = New System.Drawing.Point(241, 189)
        Me.txtPeople.MaxLength = 60
        Me.txtPeople.Name = "txtPeople"
        Me.txtPeople.ReadOnly = True
        Me.txtPeople.Size = New System.Drawing.Size(228, 20)
        Me.txtPeople.TabIndex = 141
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(134, 173)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(47, 13)
        Me.Label15.TabIndex = 165
        Me.Label15.Text = "Сумма1"
        '
        'txtSum1
        '
        Me.txtSum1.Location = New System.Drawing.Point(128, 189)
        Me.txtSum1.MaxLength = 15
        Me.txtSum1.Name = "txtSum1"
        Me.txtSum1.Size = New System.Drawing.Size(95, 20)
        Me.txtSum1.TabIndex = 140
        Me.txtSum1.Text = "0"
        Me.txtSum1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(134, 213)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(39, 13)
        Me.Label17.TabIndex = 164
        Me.Label17.Text = "Цена1"
        '
        'txtPrice1
        '
        Me.txtPrice1.Location = New System.Drawing.Point(128, 229)
        Me.txtPrice1.MaxLength = 15
        Me.txtPrice1.Name = "txtPrice1"
        Me.txtPrice1.Size = New System.Drawing.Size(84, 20)
        Me.txtPrice1.TabIndex = 144
        Me.txtPrice1.Text = "0"
        Me.txtPrice1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDateLife
        '
        Me.txtDateLife.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDateLife.Location = New System.Drawing.Point(15, 229)
        Me.txtDateLife.Name = "txtDateLife"
        Me.txtDateLife.Size = New System.Drawing.Size(96, 20)
        Me.txtDateLife.TabIndex = 143
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(18, 213)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(81, 13)
        Me.Label14.TabIndex = 163
        Me.Label14.Text = "Срок годности"
        '
        'dtpPayDate
        '
        Me.dtpPayDate.Checked = False
        Me.dtpPayDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.dtpPayDate.Location = New System.Drawing.Point(653, 66)
        Me.dtpPayDate.Name = "dtpPayDate"
        Me.dtpPayDate.ShowCheckBox = True
        Me.dtpPayDate.Size = New System.Drawing.Size(96, 20)
        Me.dtpPayDate.TabIndex = 114
        '
        'txtWayBillDate
        '
        Me.txtWayBillDate.Checked = False
        Me.txtWayBillDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtWayBillDate.Location = New System.Drawing.Point(447, 66)
        Me.txtWayBillDate.Name = "txtWayBillDate"
        Me.txtWayBillDate.ShowCheckBox = True
        Me.txtWayBillDate.Size = New System.Drawing.Size(96, 20)
        Me.txtWayBillDate.TabIndex = 110
        '
        'txtBillDate
        '
        Me.txtBillDate.Checked = False
        Me.txtBillDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtBillDate.Location = New System.Drawing.Point(241, 66)
        Me.txtBillDate.Name = "txtBillDate"
        Me.txtBillDate.ShowCheckBox = True
        Me.txtBillDate.Size = New System.Drawing.Size(96, 20)
        Me.txtBillDate.TabIndex = 106
        '
        'txtDate
        '
        Me.txtDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDate.Location = New System.Drawing.Point(15, 66)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(96, 20)
        Me.txtDate.TabIndex = 102
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(508, 132)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(70, 13)
        Me.Label35.TabIndex = 161
        Me.Label35.Text = "Дополнение"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(244, 132)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(71, 13)
        Me.Label34.TabIndex = 160
        Me.Label34.Text = "Плательщик"
        '
        'cmbAdd
        '
        Me.cmbAdd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAdd.Location = New System.Drawing.Point(504, 148)
        Me.cmbAdd.MaxDropDownItems = 25
        Me.cmbAdd.Name = "cmbAdd"
        Me.cmbAdd.Size = New System.Drawing.Size(228, 21)
        Me.cmbAdd.TabIndex = 134
        '
        'cmbPayer
        '
        Me.cmbPayer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPayer.Location = New System.Drawing.Point(241, 148)
        Me.cmbPayer.MaxDropDownItems = 25
        Me.cmbPayer.Name = "cmbPayer"
        Me.cmbPayer.Size = New System.Drawing.Size(228, 21)
        Me.cmbPayer.TabIndex = 132
        '
        'txtCourseU
        '
        Me.txtCourseU.Location = New System.Drawing.Point(128, 107)
        Me.txtCourseU.MaxLength = 15
        Me.txtCourseU.Name = "txtCourseU"
        Me.txtCourseU.Size = New System.Drawing.Size(96, 20)
        Me.txtCourseU.TabIndex = 118
        Me.txtCourseU.Text = "0"
        Me.txtCourseU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(134, 91)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(55, 13)
        Me.Label26.TabIndex = 158
        Me.Label26.Text = "Курс У.Е."
        '
        'txtPriceU
        '
        Me.txtPriceU.Location = New System.Drawing.Point(128, 148)
        Me.txtPriceU.MaxLength = 15
        Me.txtPriceU.Name = "txtPriceU"
        Me.txtPriceU.Size = New System.Drawing.Size(84, 20)
        Me.txtPriceU.TabIndex = 130
        Me.txtPriceU.Text = "0"
        Me.txtPriceU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(134, 132)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(66, 13)
        Me.Label29.TabIndex = 159
        Me.Label29.Text = "Цена в У.Е."
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(17, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(105, 16)
        Me.Label1.TabIndex = 95
        Me.Label1.Text = "Тип материала"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtType
        '
        Me.txtType.BackColor = System.Drawing.SystemColors.HighlightText
        Me.txtType.Location = New System.Drawing.Point(128, 16)
        Me.txtType.MaxLength = 60
        Me.txtType.Name = "txtType"
        Me.txtType.ReadOnly = True
        Me.txtType.Size = New System.Drawing.Size(209, 20)
        Me.txtType.TabIndex = 97
        Me.txtType.Tag = "xxx"
        Me.txtType.Text = "?"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(343, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(98, 16)
        Me.Label2.TabIndex = 96
        Me.Label2.Text = "Вид материала"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtModel
        '
        Me.txtModel.BackColor = System.Drawing.SystemColors.HighlightText
        Me.txtModel.Location = New System.Drawing.Point(447, 16)
        Me.txtModel.MaxLength = 60
        Me.txtModel.Name = "txtModel"
        Me.txtModel.ReadOnly = True
        Me.txtModel.Size = New System.Drawing.Size(263, 20)
        Me.txtModel.TabIndex = 98
        Me.txtModel.Tag = "xxx"
        Me.txtModel.Text = "?"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(453, 50)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(20, 13)
        Me.Label9.TabIndex = 90
        Me.Label9.Text = "От"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(358, 50)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(63, 13)
        Me.Label8.TabIndex = 89
        Me.Label8.Text = "Накладная"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(244, 50)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 13)
        Me.Label7.TabIndex = 88
        Me.Label7.Text = "Дата счета"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(131, 50)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 13)
        Me.Label6.TabIndex = 87
        Me.Label6.Text = "Номер счета"
        '
        'txtWayBillNom
        '
        Me.txtWayBillNom.Location = New System.Drawing.Point(356, 66)
        Me.txtWayBillNom.MaxLength = 60
        Me.txtWayBillNom.Name = "txtWayBillNom"
        Me.txtWayBillNom.Size = New System.Drawing.Size(72, 20)
        Me.txtWayBillNom.TabIndex = 108
        '
        'txtBillNom
        '
        Me.txtBillNom.Location = New System.Drawing.Point(128, 66)
        Me.txtBillNom.MaxLength = 60
        Me.txtBillNom.Name = "txtBillNom"
        Me.txtBillNom.Size = New System.Drawing.Size(96, 20)
        Me.txtBillNom.TabIndex = 104
        '
        'txtPayNom
        '
        Me.txtPayNom.Location = New System.Drawing.Point(562, 66)
        Me.txtPayNom.MaxLength = 60
        Me.txtPayNom.Name = "txtPayNom"
        Me.txtPayNom.Size = New System.Drawing.Size(72, 20)
        Me.txtPayNom.TabIndex = 112
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(677, 50)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(20, 13)
        Me.Label11.TabIndex = 100
        Me.Label11.Text = "От"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(564, 50)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(58, 13)
        Me.Label10.TabIndex = 99
        Me.Label10.Text = "Платёжка"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(15, 50)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(100, 13)
        Me.Label13.TabIndex = 117
        Me.Label13.Text = "Дата поступления"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 91)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(66, 13)
        Me.Label5.TabIndex = 113
        Me.Label5.Text = "Количество"
        '
        'txtQuantity
        '
        Me.txtQuantity.Location = New System.Drawing.Point(15, 107)
        Me.txtQuantity.MaxLength = 15
        Me.txtQuantity.Name = "txtQuantity"
        Me.txtQuantity.Size = New System.Drawing.Size(96, 20)
        Me.txtQuantity.TabIndex = 116
        Me.txtQuantity.Text = "0"
        Me.txtQuantity.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(18, 132)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(41, 13)
        Me.Label12.TabIndex = 114
        Me.Label12.Text = "Сумма"
        '
        'txtSum
        '
        Me.txtSum.Location = New System.Drawing.Point(16, 148)
        Me.txtSum.MaxLength = 15
        Me.txtSum.Name = "txtSum"
        Me.txtSum.Size = New System.Drawing.Size(95, 20)
        Me.txtSum.TabIndex = 128
        Me.txtSum.Text = "0"
        Me.txtSum.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(18, 173)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(33, 13)
        Me.Label16.TabIndex = 103
        Me.Label16.Text = "Цена"
        '
        'txtPrice
        '
        Me.txtPrice.Location = New System.Drawing.Point(16, 189)
        Me.txtPrice.MaxLength = 15
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(84, 20)
        Me.txtPrice.TabIndex = 138
        Me.txtPrice.Text = "0"
        Me.txtPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbSupp
        '
        Me.cmbSupp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSupp.Location = New System.Drawing.Point(241, 107)
        Me.cmbSupp.MaxDropDownItems = 25
        Me.cmbSupp.Name = "cmbSupp"
        Me.cmbSupp.Size = New System.Drawing.Size(228, 21)
        Me.cmbSupp.TabIndex = 120
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(244, 91)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 13)
        Me.Label3.TabIndex = 105
        Me.Label3.Text = "Поставщик"
        '
        'cmbEdizm
        '
        Me.cmbEdizm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEdizm.Location = New System.Drawing.Point(504, 107)
        Me.cmbEdizm.MaxDropDownItems = 25
        Me.cmbEdizm.Name = "cmbEdizm"
        Me.cmbEdizm.Size = New System.Drawing.Size(228, 21)
        Me.cmbEdizm.TabIndex = 124
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(508, 91)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(109, 13)
        Me.Label4.TabIndex = 111
        Me.Label4.Text = "Единица измерения"
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(593, 188)
        Me.txtNote.MaxLength = 500
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNote.Size = New System.Drawing.Size(163, 61)
        Me.txtNote.TabIndex = 142
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(601, 172)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(70, 13)
        Me.Label30.TabIndex = 108
        Me.Label30.Text = "Примечание"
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
        Me.lsv1.Location = New System.Drawing.Point(224, 59)
        Me.lsv1.Name = "lsv1"
        Me.lsv1.Size = New System.Drawing.Size(766, 260)
        Me.lsv1.TabIndex = 2
        Me.lsv1.UseCompatibleStateImageBehavior = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cRest)
        Me.GroupBox3.Controls.Add(Me.Button4)
        Me.GroupBox3.Controls.Add(Me.cmbSupplier)
        Me.GroupBox3.Controls.Add(Me.cSupp)
        Me.GroupBox3.Controls.Add(Me.cDateLife)
        Me.GroupBox3.Controls.Add(Me.Button15)
        Me.GroupBox3.Controls.Add(Me.DateLife)
        Me.GroupBox3.Controls.Add(Me.DateLife1)
        Me.GroupBox3.Controls.Add(Me.cBillNom)
        Me.GroupBox3.Controls.Add(Me.ttBillNom)
        Me.GroupBox3.Controls.Add(Me.cPeople)
        Me.GroupBox3.Controls.Add(Me.Button14)
        Me.GroupBox3.Controls.Add(Me.tPeople)
        Me.GroupBox3.Controls.Add(Me.Button10)
        Me.GroupBox3.Controls.Add(Me.Button9)
        Me.GroupBox3.Controls.Add(Me.cDateA)
        Me.GroupBox3.Controls.Add(Me.DateA)
        Me.GroupBox3.Controls.Add(Me.DateA1)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox3.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(990, 59)
        Me.GroupBox3.TabIndex = 67
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Поиск"
        '
        'cRest
        '
        Me.cRest.AutoSize = True
        Me.cRest.Location = New System.Drawing.Point(518, 13)
        Me.cRest.Name = "cRest"
        Me.cRest.Size = New System.Drawing.Size(86, 17)
        Me.cRest.TabIndex = 37
        Me.cRest.Text = "Остаток > 0"
        Me.cRest.UseVisualStyleBackColor = True
        '
        'cmbSupplier
        '
        Me.cmbSupplier.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSupplier.FormattingEnabled = True
        Me.cmbSupplier.Location = New System.Drawing.Point(417, 32)
        Me.cmbSupplier.MaxDropDownItems = 25
        Me.cmbSupplier.Name = "cmbSupplier"
        Me.cmbSupplier.Size = New System.Drawing.Size(200, 21)
        Me.cmbSupplier.TabIndex = 38
        '
        'cSupp
        '
        Me.cSupp.AutoSize = True
        Me.cSupp.Location = New System.Drawing.Point(417, 13)
        Me.cSupp.Name = "cSupp"
        Me.cSupp.Size = New System.Drawing.Size(84, 17)
        Me.cSupp.TabIndex = 36
        Me.cSupp.Text = "Поставщик"
        Me.cSupp.UseVisualStyleBackColor = True
        '
        'cDateLife
        '
        Me.cDateLife.AutoSize = True
        Me.cDateLife.Location = New System.Drawing.Point(246, 13)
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
        Me.DateLife.Location = New System.Drawing.Point(214, 32)
        Me.DateLife.Name = "DateLife"
        Me.DateLife.ShowCheckBox = True
        Me.DateLife.Size = New System.Drawing.Size(97, 20)
        Me.DateLife.TabIndex = 32
        '
        'DateLife1
        '
        Me.DateLife1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DateLife1.Location = New System.Drawing.Point(322, 32)
        Me.DateLife1.Name = "DateLife1"
        Me.DateLife1.Size = New System.Drawing.Size(83, 20)
        Me.DateLife1.TabIndex = 34
        '
        'cBillNom
        '
        Me.cBillNom.AutoSize = True
        Me.cBillNom.Location = New System.Drawing.Point(876, 13)
        Me.cBillNom.Name = "cBillNom"
        Me.cBillNom.Size = New System.Drawing.Size(68, 17)
        Me.cBillNom.TabIndex = 52
        Me.cBillNom.Text = "№ счёта"
        Me.cBillNom.UseVisualStyleBackColor = True
        '
        'ttBillNom
        '
        Me.ttBillNom.Location = New System.Drawing.Point(886, 32)
        Me.ttBillNom.MaxLength = 14
        Me.ttBillNom.Name = "ttBillNom"
        Me.ttBillNom.Size = New System.Drawing.Size(48, 20)
        Me.ttBillNom.TabIndex = 54
        '
        'cPeople
        '
        Me.cPeople.AutoSize = True
        Me.cPeople.Location = New System.Drawing.Point(651, 13)
        Me.cPeople.Name = "cPeople"
        Me.cPeople.Size = New System.Drawing.Size(160, 17)
        Me.cPeople.TabIndex = 46
        Me.cPeople.Text = "Ответственный сотрудник"
        Me.cPeople.UseVisualStyleBackColor = True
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
        'cDateA
        '
        Me.cDateA.AutoSize = True
        Me.cDateA.Location = New System.Drawing.Point(50, 13)
        Me.cDateA.Name = "cDateA"
        Me.cDateA.Size = New System.Drawing.Size(119, 17)
        Me.cDateA.TabIndex = 22
        Me.cDateA.Text = "Дата поступления"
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
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.trv1)
        Me.GroupBox2.Controls.Add(Me.GroupBox5)
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Left
        Me.GroupBox2.Location = New System.Drawing.Point(0, 59)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(224, 524)
        Me.GroupBox2.TabIndex = 68
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = " Тип, вид материалов "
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
        Me.trv1.Size = New System.Drawing.Size(218, 435)
        Me.trv1.TabIndex = 310
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Button13)
        Me.GroupBox5.Controls.Add(Me.Button7)
        Me.GroupBox5.Controls.Add(Me.Button8)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox5.Location = New System.Drawing.Point(3, 483)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(218, 38)
        Me.GroupBox5.TabIndex = 309
        Me.GroupBox5.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.CheckBox1)
        Me.GroupBox4.Controls.Add(Me.Button6)
        Me.GroupBox4.Controls.Add(Me.TextBoxName)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox4.Location = New System.Drawing.Point(3, 16)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(218, 32)
        Me.GroupBox4.TabIndex = 308
        Me.GroupBox4.TabStop = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(102, 11)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(107, 17)
        Me.CheckBox1.TabIndex = 2
        Me.CheckBox1.Text = "Первый символ"
        '
        'TextBoxName
        '
        Me.TextBoxName.Location = New System.Drawing.Point(8, 9)
        Me.TextBoxName.Name = "TextBoxName"
        Me.TextBoxName.Size = New System.Drawing.Size(66, 20)
        Me.TextBoxName.TabIndex = 0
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
        'frmArrivalOutlay
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(990, 583)
        Me.Controls.Add(Me.lsv1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Name = "frmArrivalOutlay"
        Me.Text = "Партии расходных материалов"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub


End Class
