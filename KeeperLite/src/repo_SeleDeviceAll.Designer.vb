<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class repo_SeleDeviceAll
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(repo_SeleDeviceAll))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cRas = New System.Windows.Forms.CheckBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.DD1 = New System.Windows.Forms.DateTimePicker
        Me.DD2 = New System.Windows.Forms.DateTimePicker
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.Button10 = New System.Windows.Forms.Button
        Me.D1 = New System.Windows.Forms.DateTimePicker
        Me.D2 = New System.Windows.Forms.DateTimePicker
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmbSupp = New System.Windows.Forms.ComboBox
        Me.cSupp = New System.Windows.Forms.CheckBox
        Me.Button6 = New System.Windows.Forms.Button
        Me.cBillDate = New System.Windows.Forms.CheckBox
        Me.txtBillDate = New System.Windows.Forms.DateTimePicker
        Me.txtBillNom = New System.Windows.Forms.TextBox
        Me.cBillNom = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton6 = New System.Windows.Forms.RadioButton
        Me.RadioButton5 = New System.Windows.Forms.RadioButton
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.trv1 = New System.Windows.Forms.TreeView
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Button13 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.MenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cRas)
        Me.GroupBox3.Controls.Add(Me.GroupBox7)
        Me.GroupBox3.Controls.Add(Me.GroupBox10)
        Me.GroupBox3.Controls.Add(Me.GroupBox1)
        Me.GroupBox3.Controls.Add(Me.GroupBox2)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Right
        Me.GroupBox3.Location = New System.Drawing.Point(300, 24)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(240, 377)
        Me.GroupBox3.TabIndex = 14
        Me.GroupBox3.TabStop = False
        '
        'cRas
        '
        Me.cRas.AutoSize = True
        Me.cRas.Location = New System.Drawing.Point(13, 195)
        Me.cRas.Name = "cRas"
        Me.cRas.Size = New System.Drawing.Size(185, 17)
        Me.cRas.TabIndex = 3
        Me.cRas.Text = "Показать текущее нахождение"
        Me.cRas.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Button2)
        Me.GroupBox7.Controls.Add(Me.DD1)
        Me.GroupBox7.Controls.Add(Me.DD2)
        Me.GroupBox7.Location = New System.Drawing.Point(7, 218)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(226, 48)
        Me.GroupBox7.TabIndex = 4
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = " Период установок "
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(199, 18)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(22, 22)
        Me.Button2.TabIndex = 29
        Me.ToolTip1.SetToolTip(Me.Button2, "Выбор периода")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'DD1
        '
        Me.DD1.Checked = False
        Me.DD1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DD1.Location = New System.Drawing.Point(6, 19)
        Me.DD1.Name = "DD1"
        Me.DD1.ShowCheckBox = True
        Me.DD1.Size = New System.Drawing.Size(97, 20)
        Me.DD1.TabIndex = 27
        '
        'DD2
        '
        Me.DD2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.DD2.Location = New System.Drawing.Point(110, 19)
        Me.DD2.Name = "DD2"
        Me.DD2.Size = New System.Drawing.Size(83, 20)
        Me.DD2.TabIndex = 28
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Button10)
        Me.GroupBox10.Controls.Add(Me.D1)
        Me.GroupBox10.Controls.Add(Me.D2)
        Me.GroupBox10.Location = New System.Drawing.Point(7, 15)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(226, 48)
        Me.GroupBox10.TabIndex = 1
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = " Период поступлений "
        '
        'Button10
        '
        Me.Button10.Image = CType(resources.GetObject("Button10.Image"), System.Drawing.Image)
        Me.Button10.Location = New System.Drawing.Point(199, 18)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(22, 22)
        Me.Button10.TabIndex = 29
        Me.ToolTip1.SetToolTip(Me.Button10, "Выбор периода")
        Me.Button10.UseVisualStyleBackColor = True
        '
        'D1
        '
        Me.D1.Checked = False
        Me.D1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.D1.Location = New System.Drawing.Point(6, 19)
        Me.D1.Name = "D1"
        Me.D1.ShowCheckBox = True
        Me.D1.Size = New System.Drawing.Size(97, 20)
        Me.D1.TabIndex = 27
        '
        'D2
        '
        Me.D2.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.D2.Location = New System.Drawing.Point(110, 19)
        Me.D2.Name = "D2"
        Me.D2.Size = New System.Drawing.Size(83, 20)
        Me.D2.TabIndex = 28
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmbSupp)
        Me.GroupBox1.Controls.Add(Me.cSupp)
        Me.GroupBox1.Controls.Add(Me.Button6)
        Me.GroupBox1.Controls.Add(Me.cBillDate)
        Me.GroupBox1.Controls.Add(Me.txtBillDate)
        Me.GroupBox1.Controls.Add(Me.txtBillNom)
        Me.GroupBox1.Controls.Add(Me.cBillNom)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 71)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(226, 118)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = " Обработка "
        '
        'cmbSupp
        '
        Me.cmbSupp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSupp.FormattingEnabled = True
        Me.cmbSupp.Location = New System.Drawing.Point(6, 37)
        Me.cmbSupp.MaxDropDownItems = 25
        Me.cmbSupp.Name = "cmbSupp"
        Me.cmbSupp.Size = New System.Drawing.Size(191, 21)
        Me.cmbSupp.TabIndex = 46
        '
        'cSupp
        '
        Me.cSupp.AutoSize = True
        Me.cSupp.Location = New System.Drawing.Point(6, 18)
        Me.cSupp.Name = "cSupp"
        Me.cSupp.Size = New System.Drawing.Size(84, 17)
        Me.cSupp.TabIndex = 45
        Me.cSupp.Text = "Поставщик"
        Me.cSupp.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.Location = New System.Drawing.Point(197, 35)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(24, 24)
        Me.Button6.TabIndex = 47
        Me.ToolTip1.SetToolTip(Me.Button6, "Поиск в списке")
        Me.Button6.UseVisualStyleBackColor = True
        '
        'cBillDate
        '
        Me.cBillDate.AutoSize = True
        Me.cBillDate.Location = New System.Drawing.Point(96, 64)
        Me.cBillDate.Name = "cBillDate"
        Me.cBillDate.Size = New System.Drawing.Size(83, 17)
        Me.cBillDate.TabIndex = 54
        Me.cBillDate.Text = "Дата счёта"
        Me.cBillDate.UseVisualStyleBackColor = True
        '
        'txtBillDate
        '
        Me.txtBillDate.Checked = False
        Me.txtBillDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtBillDate.Location = New System.Drawing.Point(96, 83)
        Me.txtBillDate.Name = "txtBillDate"
        Me.txtBillDate.ShowCheckBox = True
        Me.txtBillDate.Size = New System.Drawing.Size(97, 20)
        Me.txtBillDate.TabIndex = 53
        '
        'txtBillNom
        '
        Me.txtBillNom.Location = New System.Drawing.Point(6, 83)
        Me.txtBillNom.MaxLength = 30
        Me.txtBillNom.Name = "txtBillNom"
        Me.txtBillNom.Size = New System.Drawing.Size(81, 20)
        Me.txtBillNom.TabIndex = 52
        '
        'cBillNom
        '
        Me.cBillNom.AutoSize = True
        Me.cBillNom.Location = New System.Drawing.Point(6, 64)
        Me.cBillNom.Name = "cBillNom"
        Me.cBillNom.Size = New System.Drawing.Size(68, 17)
        Me.cBillNom.TabIndex = 51
        Me.cBillNom.Text = "№ счёта"
        Me.cBillNom.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RadioButton1)
        Me.GroupBox2.Controls.Add(Me.RadioButton6)
        Me.GroupBox2.Controls.Add(Me.RadioButton5)
        Me.GroupBox2.Location = New System.Drawing.Point(7, 275)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(226, 87)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = " Сортировка "
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(11, 62)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(110, 17)
        Me.RadioButton1.TabIndex = 3
        Me.RadioButton1.Text = "По номеру счёта"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton6
        '
        Me.RadioButton6.AutoSize = True
        Me.RadioButton6.Location = New System.Drawing.Point(11, 40)
        Me.RadioButton6.Name = "RadioButton6"
        Me.RadioButton6.Size = New System.Drawing.Size(162, 17)
        Me.RadioButton6.TabIndex = 2
        Me.RadioButton6.Text = "По типу, модели устройств"
        Me.RadioButton6.UseVisualStyleBackColor = True
        '
        'RadioButton5
        '
        Me.RadioButton5.AutoSize = True
        Me.RadioButton5.Checked = True
        Me.RadioButton5.Location = New System.Drawing.Point(11, 19)
        Me.RadioButton5.Name = "RadioButton5"
        Me.RadioButton5.Size = New System.Drawing.Size(103, 17)
        Me.RadioButton5.TabIndex = 1
        Me.RadioButton5.TabStop = True
        Me.RadioButton5.Text = "По поставщику"
        Me.RadioButton5.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.trv1)
        Me.GroupBox4.Controls.Add(Me.GroupBox5)
        Me.GroupBox4.Controls.Add(Me.GroupBox6)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.Location = New System.Drawing.Point(0, 24)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(300, 377)
        Me.GroupBox4.TabIndex = 15
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = " Тип, модель устройства "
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
        Me.trv1.Size = New System.Drawing.Size(294, 288)
        Me.trv1.TabIndex = 311
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Button13)
        Me.GroupBox5.Controls.Add(Me.Button7)
        Me.GroupBox5.Controls.Add(Me.Button8)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox5.Location = New System.Drawing.Point(3, 336)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(294, 38)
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
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.CheckBox2)
        Me.GroupBox6.Controls.Add(Me.Button1)
        Me.GroupBox6.Controls.Add(Me.TextBox1)
        Me.GroupBox6.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox6.Location = New System.Drawing.Point(3, 16)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(294, 32)
        Me.GroupBox6.TabIndex = 309
        Me.GroupBox6.TabStop = False
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(130, 11)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(107, 17)
        Me.CheckBox2.TabIndex = 3
        Me.CheckBox2.Text = "Первый символ"
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(102, 8)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(22, 22)
        Me.Button1.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.Button1, "Поиск")
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(8, 9)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(94, 20)
        Me.TextBox1.TabIndex = 1
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Назначение кнопки"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem1, Me.MenuItem2, Me.MenuItem3, Me.MenuItem5})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(540, 24)
        Me.MenuStrip1.TabIndex = 17
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'MenuItem1
        '
        Me.MenuItem1.Image = CType(resources.GetObject("MenuItem1.Image"), System.Drawing.Image)
        Me.MenuItem1.Name = "MenuItem1"
        Me.MenuItem1.Size = New System.Drawing.Size(111, 20)
        Me.MenuItem1.Text = "Печать отчёта"
        '
        'MenuItem2
        '
        Me.MenuItem2.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem4})
        Me.MenuItem2.Image = CType(resources.GetObject("MenuItem2.Image"), System.Drawing.Image)
        Me.MenuItem2.Name = "MenuItem2"
        Me.MenuItem2.Size = New System.Drawing.Size(125, 20)
        Me.MenuItem2.Text = "Просмотр данных"
        Me.MenuItem2.Visible = False
        '
        'MenuItem4
        '
        Me.MenuItem4.Image = CType(resources.GetObject("MenuItem4.Image"), System.Drawing.Image)
        Me.MenuItem4.Name = "MenuItem4"
        Me.MenuItem4.Size = New System.Drawing.Size(167, 22)
        Me.MenuItem4.Text = "Набор данных 1"
        '
        'MenuItem3
        '
        Me.MenuItem3.Image = CType(resources.GetObject("MenuItem3.Image"), System.Drawing.Image)
        Me.MenuItem3.Name = "MenuItem3"
        Me.MenuItem3.Size = New System.Drawing.Size(155, 20)
        Me.MenuItem3.Text = "Редактировать шаблон"
        '
        'MenuItem5
        '
        Me.MenuItem5.Image = CType(resources.GetObject("MenuItem5.Image"), System.Drawing.Image)
        Me.MenuItem5.Name = "MenuItem5"
        Me.MenuItem5.Size = New System.Drawing.Size(75, 20)
        Me.MenuItem5.Text = "Помощь"
        '
        'repo_SeleDeviceAll
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(540, 401)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Name = "repo_SeleDeviceAll"
        Me.Text = "Данные по устройствам"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cRas As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents DD1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DD2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents D1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents D2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cBillDate As System.Windows.Forms.CheckBox
    Friend WithEvents txtBillDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtBillNom As System.Windows.Forms.TextBox
    Friend WithEvents cBillNom As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents cmbSupp As System.Windows.Forms.ComboBox
    Friend WithEvents cSupp As System.Windows.Forms.CheckBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents trv1 As System.Windows.Forms.TreeView
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents MenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.ToolStripMenuItem
End Class
