<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSprModelOutlayNew
    Inherits KeeperLite.Parent

    'Форма (Form) переопределяет метод Dispose для очистки списка компонентов.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSprModelOutlayNew))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Button4 = New System.Windows.Forms.Button
        Me.Label13 = New System.Windows.Forms.Label
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.txtNFile1 = New System.Windows.Forms.TextBox
        Me.txtLife = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.txtNameModel = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.btnAddModel = New System.Windows.Forms.Button
        Me.btnDelModel = New System.Windows.Forms.Button
        Me.txtNoteModel = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmbCorp = New System.Windows.Forms.ComboBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtNameType = New System.Windows.Forms.TextBox
        Me.btnImg = New System.Windows.Forms.Button
        Me.btnAddType = New System.Windows.Forms.Button
        Me.btnDelType = New System.Windows.Forms.Button
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.pct1 = New System.Windows.Forms.PictureBox
        Me.trvType = New System.Windows.Forms.TreeView
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem6 = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.TextBoxName = New System.Windows.Forms.TextBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.pct1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Right
        Me.GroupBox1.Location = New System.Drawing.Point(328, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(385, 455)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Button4)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.Button10)
        Me.GroupBox3.Controls.Add(Me.Button11)
        Me.GroupBox3.Controls.Add(Me.Button12)
        Me.GroupBox3.Controls.Add(Me.txtNFile1)
        Me.GroupBox3.Controls.Add(Me.txtLife)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.Button1)
        Me.GroupBox3.Controls.Add(Me.txtNameModel)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.btnAddModel)
        Me.GroupBox3.Controls.Add(Me.btnDelModel)
        Me.GroupBox3.Controls.Add(Me.txtNoteModel)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.cmbCorp)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 176)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(369, 273)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = " Виды подробно "
        '
        'Button4
        '
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button4.Location = New System.Drawing.Point(272, 128)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(83, 32)
        Me.Button4.TabIndex = 61
        Me.Button4.Text = "Помощь"
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(16, 224)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 13)
        Me.Label13.TabIndex = 169
        Me.Label13.Text = "Файл рисунка"
        '
        'Button10
        '
        Me.Button10.Image = CType(resources.GetObject("Button10.Image"), System.Drawing.Image)
        Me.Button10.Location = New System.Drawing.Point(206, 239)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(24, 24)
        Me.Button10.TabIndex = 55
        Me.ToolTip1.SetToolTip(Me.Button10, "Нет рисунка")
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Image = CType(resources.GetObject("Button11.Image"), System.Drawing.Image)
        Me.Button11.Location = New System.Drawing.Point(230, 239)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(24, 24)
        Me.Button11.TabIndex = 56
        Me.ToolTip1.SetToolTip(Me.Button11, "Просмотр рисунка")
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Image = CType(resources.GetObject("Button12.Image"), System.Drawing.Image)
        Me.Button12.Location = New System.Drawing.Point(182, 239)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(24, 24)
        Me.Button12.TabIndex = 54
        Me.ToolTip1.SetToolTip(Me.Button12, "Открыть файл")
        Me.Button12.UseVisualStyleBackColor = True
        '
        'txtNFile1
        '
        Me.txtNFile1.Location = New System.Drawing.Point(8, 241)
        Me.txtNFile1.MaxLength = 100
        Me.txtNFile1.Name = "txtNFile1"
        Me.txtNFile1.ReadOnly = True
        Me.txtNFile1.Size = New System.Drawing.Size(174, 20)
        Me.txtNFile1.TabIndex = 53
        '
        'txtLife
        '
        Me.txtLife.BackColor = System.Drawing.SystemColors.HighlightText
        Me.txtLife.Location = New System.Drawing.Point(36, 117)
        Me.txtLife.MaxLength = 14
        Me.txtLife.Name = "txtLife"
        Me.txtLife.Size = New System.Drawing.Size(52, 20)
        Me.txtLife.TabIndex = 51
        Me.txtLife.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(16, 100)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(108, 13)
        Me.Label14.TabIndex = 164
        Me.Label14.Text = "Срок годности (дни)"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(240, 74)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(24, 24)
        Me.Button1.TabIndex = 50
        Me.ToolTip1.SetToolTip(Me.Button1, "Поиск в списке")
        '
        'txtNameModel
        '
        Me.txtNameModel.BackColor = System.Drawing.SystemColors.HighlightText
        Me.txtNameModel.Location = New System.Drawing.Point(8, 36)
        Me.txtNameModel.MaxLength = 250
        Me.txtNameModel.Name = "txtNameModel"
        Me.txtNameModel.Size = New System.Drawing.Size(248, 20)
        Me.txtNameModel.TabIndex = 48
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 19)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(110, 13)
        Me.Label6.TabIndex = 52
        Me.Label6.Text = "Наименование вида"
        '
        'btnAddModel
        '
        Me.btnAddModel.Image = CType(resources.GetObject("btnAddModel.Image"), System.Drawing.Image)
        Me.btnAddModel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddModel.Location = New System.Drawing.Point(272, 48)
        Me.btnAddModel.Name = "btnAddModel"
        Me.btnAddModel.Size = New System.Drawing.Size(83, 32)
        Me.btnAddModel.TabIndex = 58
        Me.btnAddModel.Text = "Добавить"
        Me.btnAddModel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnAddModel, "Добавить вид материалов")
        '
        'btnDelModel
        '
        Me.btnDelModel.Image = CType(resources.GetObject("btnDelModel.Image"), System.Drawing.Image)
        Me.btnDelModel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelModel.Location = New System.Drawing.Point(272, 88)
        Me.btnDelModel.Name = "btnDelModel"
        Me.btnDelModel.Size = New System.Drawing.Size(83, 32)
        Me.btnDelModel.TabIndex = 60
        Me.btnDelModel.Text = "Удаление"
        Me.btnDelModel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnDelModel, "Удалить вид материалов")
        '
        'txtNoteModel
        '
        Me.txtNoteModel.BackColor = System.Drawing.SystemColors.HighlightText
        Me.txtNoteModel.Location = New System.Drawing.Point(8, 157)
        Me.txtNoteModel.MaxLength = 250
        Me.txtNoteModel.Multiline = True
        Me.txtNoteModel.Name = "txtNoteModel"
        Me.txtNoteModel.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNoteModel.Size = New System.Drawing.Size(248, 64)
        Me.txtNoteModel.TabIndex = 52
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 140)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(70, 13)
        Me.Label4.TabIndex = 53
        Me.Label4.Text = "Примечание"
        '
        'cmbCorp
        '
        Me.cmbCorp.BackColor = System.Drawing.SystemColors.HighlightText
        Me.cmbCorp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCorp.Location = New System.Drawing.Point(8, 76)
        Me.cmbCorp.MaxDropDownItems = 25
        Me.cmbCorp.Name = "cmbCorp"
        Me.cmbCorp.Size = New System.Drawing.Size(232, 21)
        Me.cmbCorp.TabIndex = 49
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 59)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(86, 13)
        Me.Label8.TabIndex = 56
        Me.Label8.Text = "Производитель"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txtNameType)
        Me.GroupBox2.Controls.Add(Me.btnImg)
        Me.GroupBox2.Controls.Add(Me.btnAddType)
        Me.GroupBox2.Controls.Add(Me.btnDelType)
        Me.GroupBox2.Controls.Add(Me.txtNote)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.pct1)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(369, 160)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = " Типы подробно "
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(109, 13)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "Наименование типа"
        '
        'txtNameType
        '
        Me.txtNameType.Location = New System.Drawing.Point(8, 36)
        Me.txtNameType.MaxLength = 250
        Me.txtNameType.Name = "txtNameType"
        Me.txtNameType.Size = New System.Drawing.Size(248, 20)
        Me.txtNameType.TabIndex = 31
        '
        'btnImg
        '
        Me.btnImg.Image = CType(resources.GetObject("btnImg.Image"), System.Drawing.Image)
        Me.btnImg.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnImg.Location = New System.Drawing.Point(272, 109)
        Me.btnImg.Name = "btnImg"
        Me.btnImg.Size = New System.Drawing.Size(83, 32)
        Me.btnImg.TabIndex = 38
        Me.btnImg.Text = "Картинка"
        Me.btnImg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnImg, "Сменить значок")
        '
        'btnAddType
        '
        Me.btnAddType.Image = CType(resources.GetObject("btnAddType.Image"), System.Drawing.Image)
        Me.btnAddType.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAddType.Location = New System.Drawing.Point(272, 29)
        Me.btnAddType.Name = "btnAddType"
        Me.btnAddType.Size = New System.Drawing.Size(83, 32)
        Me.btnAddType.TabIndex = 36
        Me.btnAddType.Text = "Добавить"
        Me.btnAddType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnAddType, "Добавить тип")
        '
        'btnDelType
        '
        Me.btnDelType.Image = CType(resources.GetObject("btnDelType.Image"), System.Drawing.Image)
        Me.btnDelType.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelType.Location = New System.Drawing.Point(272, 69)
        Me.btnDelType.Name = "btnDelType"
        Me.btnDelType.Size = New System.Drawing.Size(83, 32)
        Me.btnDelType.TabIndex = 37
        Me.btnDelType.Text = "Удаление"
        Me.btnDelType.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnDelType, "Удалить тип")
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(8, 76)
        Me.txtNote.MaxLength = 250
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNote.Size = New System.Drawing.Size(248, 64)
        Me.txtNote.TabIndex = 32
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(16, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 13)
        Me.Label3.TabIndex = 35
        Me.Label3.Text = "Примечание"
        '
        'pct1
        '
        Me.pct1.Image = CType(resources.GetObject("pct1.Image"), System.Drawing.Image)
        Me.pct1.Location = New System.Drawing.Point(280, 128)
        Me.pct1.Name = "pct1"
        Me.pct1.Size = New System.Drawing.Size(24, 24)
        Me.pct1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.pct1.TabIndex = 30
        Me.pct1.TabStop = False
        Me.pct1.Visible = False
        '
        'trvType
        '
        Me.trvType.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvType.FullRowSelect = True
        Me.trvType.HideSelection = False
        Me.trvType.Location = New System.Drawing.Point(0, 32)
        Me.trvType.Name = "trvType"
        Me.trvType.Size = New System.Drawing.Size(328, 385)
        Me.trvType.TabIndex = 4
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Назначение кнопки"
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
        'Button6
        '
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.Location = New System.Drawing.Point(116, 8)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(22, 22)
        Me.Button6.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.Button6, "Поиск")
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem1, Me.MenuItem2, Me.MenuItem3, Me.MenuItem4, Me.MenuItem5, Me.MenuItem6})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(305, 136)
        '
        'MenuItem1
        '
        Me.MenuItem1.Image = CType(resources.GetObject("MenuItem1.Image"), System.Drawing.Image)
        Me.MenuItem1.Name = "MenuItem1"
        Me.MenuItem1.Size = New System.Drawing.Size(304, 22)
        Me.MenuItem1.Text = "Выбрать расходный материал - Double click"
        '
        'MenuItem2
        '
        Me.MenuItem2.Image = CType(resources.GetObject("MenuItem2.Image"), System.Drawing.Image)
        Me.MenuItem2.Name = "MenuItem2"
        Me.MenuItem2.Size = New System.Drawing.Size(304, 22)
        Me.MenuItem2.Text = "Добавить тип материалов - Insert"
        '
        'MenuItem3
        '
        Me.MenuItem3.Image = CType(resources.GetObject("MenuItem3.Image"), System.Drawing.Image)
        Me.MenuItem3.Name = "MenuItem3"
        Me.MenuItem3.Size = New System.Drawing.Size(304, 22)
        Me.MenuItem3.Text = "Удалить тип материалов - Delete"
        '
        'MenuItem4
        '
        Me.MenuItem4.Image = CType(resources.GetObject("MenuItem4.Image"), System.Drawing.Image)
        Me.MenuItem4.Name = "MenuItem4"
        Me.MenuItem4.Size = New System.Drawing.Size(304, 22)
        Me.MenuItem4.Text = "Сменить значок"
        '
        'MenuItem5
        '
        Me.MenuItem5.Image = CType(resources.GetObject("MenuItem5.Image"), System.Drawing.Image)
        Me.MenuItem5.Name = "MenuItem5"
        Me.MenuItem5.Size = New System.Drawing.Size(304, 22)
        Me.MenuItem5.Text = "Добавить вид материалов - Insert"
        '
        'MenuItem6
        '
        Me.MenuItem6.Image = CType(resources.GetObject("MenuItem6.Image"), System.Drawing.Image)
        Me.MenuItem6.Name = "MenuItem6"
        Me.MenuItem6.Size = New System.Drawing.Size(304, 22)
        Me.MenuItem6.Text = "Удалить вид материалов - Delete"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Button3)
        Me.GroupBox5.Controls.Add(Me.Button2)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox5.Location = New System.Drawing.Point(0, 417)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(328, 38)
        Me.GroupBox5.TabIndex = 306
        Me.GroupBox5.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.CheckBox1)
        Me.GroupBox4.Controls.Add(Me.Button6)
        Me.GroupBox4.Controls.Add(Me.TextBoxName)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox4.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(328, 32)
        Me.GroupBox4.TabIndex = 307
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
        'Timer1
        '
        Me.Timer1.Enabled = True
        '
        'frmSprModelOutlayNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(713, 455)
        Me.Controls.Add(Me.trvType)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmSprModelOutlayNew"
        Me.Text = "Список видов расходных материалов"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.pct1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents txtNameModel As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnAddModel As System.Windows.Forms.Button
    Friend WithEvents btnDelModel As System.Windows.Forms.Button
    Friend WithEvents txtNoteModel As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbCorp As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNameType As System.Windows.Forms.TextBox
    Friend WithEvents btnImg As System.Windows.Forms.Button
    Friend WithEvents btnAddType As System.Windows.Forms.Button
    Friend WithEvents btnDelType As System.Windows.Forms.Button
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pct1 As System.Windows.Forms.PictureBox
    Friend WithEvents trvType As System.Windows.Forms.TreeView
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents TextBoxName As System.Windows.Forms.TextBox
    Friend WithEvents txtLife As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents txtNFile1 As System.Windows.Forms.TextBox
    Friend WithEvents MenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Button4 As System.Windows.Forms.Button
End Class
