<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSetup))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.rOpenOffice = New System.Windows.Forms.RadioButton
        Me.rExcel = New System.Windows.Forms.RadioButton
        Me.Button8 = New System.Windows.Forms.Button
        Me.t_UserXLT = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Button7 = New System.Windows.Forms.Button
        Me.t_log = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.txtPct = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.CheckBox33 = New System.Windows.Forms.CheckBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.cmbDepot = New System.Windows.Forms.ComboBox
        Me.Button4 = New System.Windows.Forms.Button
        Me.Label9 = New System.Windows.Forms.Label
        Me.Button5 = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.tImgOut = New System.Windows.Forms.TextBox
        Me.tImgDev = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.cmbLang = New System.Windows.Forms.ComboBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.t_conf = New System.Windows.Forms.TextBox
        Me.CheckP_Win = New System.Windows.Forms.CheckBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.t_DataBase = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.checkNumberOrder = New System.Windows.Forms.CheckBox
        Me.tNumberOrder = New System.Windows.Forms.TextBox
        Me.checkInvOrder = New System.Windows.Forms.CheckBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.checkNumberProg = New System.Windows.Forms.CheckBox
        Me.tNumberProg = New System.Windows.Forms.TextBox
        Me.checkInvProg = New System.Windows.Forms.CheckBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CheckNumber = New System.Windows.Forms.CheckBox
        Me.tNumber = New System.Windows.Forms.TextBox
        Me.CheckInvNom = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.CNormOut = New System.Windows.Forms.CheckBox
        Me.txtOut1 = New System.Windows.Forms.TextBox
        Me.CDateLife = New System.Windows.Forms.CheckBox
        Me.txtOut2 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.CNormDev = New System.Windows.Forms.CheckBox
        Me.txtDev1 = New System.Windows.Forms.TextBox
        Me.CGarDevice = New System.Windows.Forms.CheckBox
        Me.txtDev2 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.checkNumberLicense = New System.Windows.Forms.CheckBox
        Me.tNumberLicense = New System.Windows.Forms.TextBox
        Me.checkInvLicense = New System.Windows.Forms.CheckBox
        Me.TabControl1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.ImageList = Me.ImageList1
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(630, 471)
        Me.TabControl1.TabIndex = 20
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.rOpenOffice)
        Me.TabPage2.Controls.Add(Me.rExcel)
        Me.TabPage2.Controls.Add(Me.Button8)
        Me.TabPage2.Controls.Add(Me.t_UserXLT)
        Me.TabPage2.Controls.Add(Me.Label21)
        Me.TabPage2.Controls.Add(Me.Button7)
        Me.TabPage2.Controls.Add(Me.t_log)
        Me.TabPage2.Controls.Add(Me.Label20)
        Me.TabPage2.Controls.Add(Me.Button6)
        Me.TabPage2.Controls.Add(Me.Button3)
        Me.TabPage2.Controls.Add(Me.txtPct)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.CheckBox33)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.cmbDepot)
        Me.TabPage2.Controls.Add(Me.Button4)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.Button5)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.tImgOut)
        Me.TabPage2.Controls.Add(Me.tImgDev)
        Me.TabPage2.Controls.Add(Me.Label8)
        Me.TabPage2.Controls.Add(Me.cmbLang)
        Me.TabPage2.Controls.Add(Me.Button2)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.t_conf)
        Me.TabPage2.Controls.Add(Me.CheckP_Win)
        Me.TabPage2.Controls.Add(Me.Button1)
        Me.TabPage2.Controls.Add(Me.t_DataBase)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.ImageIndex = 1
        Me.TabPage2.Location = New System.Drawing.Point(4, 23)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(622, 444)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Основное "
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'rOpenOffice
        '
        Me.rOpenOffice.AutoSize = True
        Me.rOpenOffice.Location = New System.Drawing.Point(112, 365)
        Me.rOpenOffice.Name = "rOpenOffice"
        Me.rOpenOffice.Size = New System.Drawing.Size(82, 17)
        Me.rOpenOffice.TabIndex = 32
        Me.rOpenOffice.Text = "Open Office"
        Me.rOpenOffice.UseVisualStyleBackColor = True
        '
        'rExcel
        '
        Me.rExcel.AutoSize = True
        Me.rExcel.Location = New System.Drawing.Point(16, 365)
        Me.rExcel.Name = "rExcel"
        Me.rExcel.Size = New System.Drawing.Size(70, 17)
        Me.rExcel.TabIndex = 31
        Me.rExcel.Text = "MS Excel"
        Me.rExcel.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.Location = New System.Drawing.Point(584, 260)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(24, 24)
        Me.Button8.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.Button8, "Выбрать папку для пользовательских шаблонов")
        '
        't_UserXLT
        '
        Me.t_UserXLT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.t_UserXLT.Location = New System.Drawing.Point(16, 262)
        Me.t_UserXLT.Name = "t_UserXLT"
        Me.t_UserXLT.ReadOnly = True
        Me.t_UserXLT.Size = New System.Drawing.Size(568, 20)
        Me.t_UserXLT.TabIndex = 25
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(31, 246)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(189, 13)
        Me.Label21.TabIndex = 37
        Me.Label21.Text = "Папка пользовательских шаблонов"
        '
        'Button7
        '
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.Location = New System.Drawing.Point(584, 221)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(24, 24)
        Me.Button7.TabIndex = 24
        Me.ToolTip1.SetToolTip(Me.Button7, "Выбрать папку для журнала")
        '
        't_log
        '
        Me.t_log.ForeColor = System.Drawing.SystemColors.ControlText
        Me.t_log.Location = New System.Drawing.Point(16, 223)
        Me.t_log.Name = "t_log"
        Me.t_log.ReadOnly = True
        Me.t_log.Size = New System.Drawing.Size(568, 20)
        Me.t_log.TabIndex = 23
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(31, 207)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(85, 13)
        Me.Label20.TabIndex = 34
        Me.Label20.Text = "Папка журнала"
        '
        'Button6
        '
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button6.Location = New System.Drawing.Point(270, 404)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(83, 32)
        Me.Button6.TabIndex = 40
        Me.Button6.Text = "Помощь"
        Me.Button6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(584, 182)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(24, 24)
        Me.Button3.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.Button3, "Выбрать папку с файлами рисунков")
        '
        'txtPct
        '
        Me.txtPct.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtPct.Location = New System.Drawing.Point(16, 184)
        Me.txtPct.Name = "txtPct"
        Me.txtPct.ReadOnly = True
        Me.txtPct.Size = New System.Drawing.Size(568, 20)
        Me.txtPct.TabIndex = 21
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(31, 168)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(110, 13)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "Папка для рисунков"
        '
        'CheckBox33
        '
        Me.CheckBox33.AutoSize = True
        Me.CheckBox33.Location = New System.Drawing.Point(242, 294)
        Me.CheckBox33.Name = "CheckBox33"
        Me.CheckBox33.Size = New System.Drawing.Size(247, 17)
        Me.CheckBox33.TabIndex = 28
        Me.CheckBox33.Text = "Сравнение серийных номеров при импорте"
        Me.CheckBox33.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(257, 317)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(295, 13)
        Me.Label11.TabIndex = 22
        Me.Label11.Text = "Устройства, удалённые при импорте, хранить на складе"
        '
        'cmbDepot
        '
        Me.cmbDepot.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDepot.Location = New System.Drawing.Point(242, 333)
        Me.cmbDepot.MaxDropDownItems = 25
        Me.cmbDepot.Name = "cmbDepot"
        Me.cmbDepot.Size = New System.Drawing.Size(304, 21)
        Me.cmbDepot.TabIndex = 30
        '
        'Button4
        '
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(584, 143)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(24, 24)
        Me.Button4.TabIndex = 20
        Me.ToolTip1.SetToolTip(Me.Button4, "Выбрать папку с файлами изображений устройств")
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(31, 129)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(211, 13)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "Папка изображений моделей устройств"
        '
        'Button5
        '
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.Location = New System.Drawing.Point(584, 104)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(24, 24)
        Me.Button5.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.Button5, "Выбрать папку с файлами изображений материалов")
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(31, 90)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(225, 13)
        Me.Label10.TabIndex = 15
        Me.Label10.Text = "Папка избражений расходных материалов"
        '
        'tImgOut
        '
        Me.tImgOut.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tImgOut.Location = New System.Drawing.Point(16, 106)
        Me.tImgOut.Name = "tImgOut"
        Me.tImgOut.ReadOnly = True
        Me.tImgOut.Size = New System.Drawing.Size(568, 20)
        Me.tImgOut.TabIndex = 16
        '
        'tImgDev
        '
        Me.tImgDev.ForeColor = System.Drawing.SystemColors.ControlText
        Me.tImgDev.Location = New System.Drawing.Point(16, 145)
        Me.tImgDev.Name = "tImgDev"
        Me.tImgDev.ReadOnly = True
        Me.tImgDev.Size = New System.Drawing.Size(568, 20)
        Me.tImgDev.TabIndex = 19
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(31, 317)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(99, 13)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Язык интерфейса"
        '
        'cmbLang
        '
        Me.cmbLang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLang.Location = New System.Drawing.Point(16, 333)
        Me.cmbLang.MaxDropDownItems = 25
        Me.cmbLang.Name = "cmbLang"
        Me.cmbLang.Size = New System.Drawing.Size(176, 21)
        Me.cmbLang.TabIndex = 29
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(584, 65)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(24, 24)
        Me.Button2.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.Button2, "Выбрать папку с файлами конфигураций")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(31, 51)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(155, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Папка файлов конфигураций"
        '
        't_conf
        '
        Me.t_conf.ForeColor = System.Drawing.SystemColors.ControlText
        Me.t_conf.Location = New System.Drawing.Point(16, 67)
        Me.t_conf.Name = "t_conf"
        Me.t_conf.ReadOnly = True
        Me.t_conf.Size = New System.Drawing.Size(568, 20)
        Me.t_conf.TabIndex = 5
        '
        'CheckP_Win
        '
        Me.CheckP_Win.AutoSize = True
        Me.CheckP_Win.Location = New System.Drawing.Point(16, 294)
        Me.CheckP_Win.Name = "CheckP_Win"
        Me.CheckP_Win.Size = New System.Drawing.Size(215, 17)
        Me.CheckP_Win.TabIndex = 27
        Me.CheckP_Win.Text = "Сохранять размер и положение окон"
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(584, 25)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(24, 24)
        Me.Button1.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.Button1, "Выбрать файл рабочей базы данных")
        '
        't_DataBase
        '
        Me.t_DataBase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.t_DataBase.Location = New System.Drawing.Point(16, 27)
        Me.t_DataBase.Name = "t_DataBase"
        Me.t_DataBase.ReadOnly = True
        Me.t_DataBase.Size = New System.Drawing.Size(568, 20)
        Me.t_DataBase.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(31, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "База данных"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox6)
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.ImageIndex = 0
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(622, 444)
        Me.TabPage1.TabIndex = 2
        Me.TabPage1.Text = "Сообщения"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.checkNumberOrder)
        Me.GroupBox5.Controls.Add(Me.tNumberOrder)
        Me.GroupBox5.Controls.Add(Me.checkInvOrder)
        Me.GroupBox5.Location = New System.Drawing.Point(315, 268)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(298, 80)
        Me.GroupBox5.TabIndex = 9
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = " Номера  заявок "
        '
        'checkNumberOrder
        '
        Me.checkNumberOrder.AutoSize = True
        Me.checkNumberOrder.Location = New System.Drawing.Point(15, 46)
        Me.checkNumberOrder.Name = "checkNumberOrder"
        Me.checkNumberOrder.Size = New System.Drawing.Size(92, 17)
        Me.checkNumberOrder.TabIndex = 3
        Me.checkNumberOrder.Text = "Разрядность"
        Me.checkNumberOrder.UseVisualStyleBackColor = True
        '
        'tNumberOrder
        '
        Me.tNumberOrder.Location = New System.Drawing.Point(113, 44)
        Me.tNumberOrder.MaxLength = 12
        Me.tNumberOrder.Name = "tNumberOrder"
        Me.tNumberOrder.Size = New System.Drawing.Size(48, 20)
        Me.tNumberOrder.TabIndex = 5
        Me.tNumberOrder.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'checkInvOrder
        '
        Me.checkInvOrder.AutoSize = True
        Me.checkInvOrder.Location = New System.Drawing.Point(15, 23)
        Me.checkInvOrder.Name = "checkInvOrder"
        Me.checkInvOrder.Size = New System.Drawing.Size(226, 17)
        Me.checkInvOrder.TabIndex = 1
        Me.checkInvOrder.Text = "Автоприсвоение инвентарных номеров"
        Me.checkInvOrder.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.checkNumberProg)
        Me.GroupBox4.Controls.Add(Me.tNumberProg)
        Me.GroupBox4.Controls.Add(Me.checkInvProg)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 354)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(298, 80)
        Me.GroupBox4.TabIndex = 8
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = " Инвентарные номера  программ "
        '
        'checkNumberProg
        '
        Me.checkNumberProg.AutoSize = True
        Me.checkNumberProg.Location = New System.Drawing.Point(15, 46)
        Me.checkNumberProg.Name = "checkNumberProg"
        Me.checkNumberProg.Size = New System.Drawing.Size(92, 17)
        Me.checkNumberProg.TabIndex = 3
        Me.checkNumberProg.Text = "Разрядность"
        Me.checkNumberProg.UseVisualStyleBackColor = True
        '
        'tNumberProg
        '
        Me.tNumberProg.Location = New System.Drawing.Point(113, 44)
        Me.tNumberProg.MaxLength = 12
        Me.tNumberProg.Name = "tNumberProg"
        Me.tNumberProg.Size = New System.Drawing.Size(48, 20)
        Me.tNumberProg.TabIndex = 5
        Me.tNumberProg.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'checkInvProg
        '
        Me.checkInvProg.AutoSize = True
        Me.checkInvProg.Location = New System.Drawing.Point(15, 23)
        Me.checkInvProg.Name = "checkInvProg"
        Me.checkInvProg.Size = New System.Drawing.Size(226, 17)
        Me.checkInvProg.TabIndex = 1
        Me.checkInvProg.Text = "Автоприсвоение инвентарных номеров"
        Me.checkInvProg.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckNumber)
        Me.GroupBox1.Controls.Add(Me.tNumber)
        Me.GroupBox1.Controls.Add(Me.CheckInvNom)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 268)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(298, 80)
        Me.GroupBox1.TabIndex = 7
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = " Инвентарные номера  устройств "
        '
        'CheckNumber
        '
        Me.CheckNumber.AutoSize = True
        Me.CheckNumber.Location = New System.Drawing.Point(15, 46)
        Me.CheckNumber.Name = "CheckNumber"
        Me.CheckNumber.Size = New System.Drawing.Size(92, 17)
        Me.CheckNumber.TabIndex = 3
        Me.CheckNumber.Text = "Разрядность"
        Me.CheckNumber.UseVisualStyleBackColor = True
        '
        'tNumber
        '
        Me.tNumber.Location = New System.Drawing.Point(113, 44)
        Me.tNumber.MaxLength = 12
        Me.tNumber.Name = "tNumber"
        Me.tNumber.Size = New System.Drawing.Size(48, 20)
        Me.tNumber.TabIndex = 5
        Me.tNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CheckInvNom
        '
        Me.CheckInvNom.AutoSize = True
        Me.CheckInvNom.Location = New System.Drawing.Point(15, 23)
        Me.CheckInvNom.Name = "CheckInvNom"
        Me.CheckInvNom.Size = New System.Drawing.Size(226, 17)
        Me.CheckInvNom.TabIndex = 1
        Me.CheckInvNom.Text = "Автоприсвоение инвентарных номеров"
        Me.CheckInvNom.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label15)
        Me.GroupBox3.Controls.Add(Me.Label14)
        Me.GroupBox3.Controls.Add(Me.Label13)
        Me.GroupBox3.Controls.Add(Me.Label12)
        Me.GroupBox3.Controls.Add(Me.CNormOut)
        Me.GroupBox3.Controls.Add(Me.txtOut1)
        Me.GroupBox3.Controls.Add(Me.CDateLife)
        Me.GroupBox3.Controls.Add(Me.txtOut2)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Location = New System.Drawing.Point(315, 10)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(298, 252)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = " Расходные материалы "
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label15.Location = New System.Drawing.Point(18, 204)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(48, 20)
        Me.Label15.TabIndex = 15
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label14.Location = New System.Drawing.Point(18, 160)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(48, 20)
        Me.Label14.TabIndex = 14
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(15, 187)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(215, 13)
        Me.Label13.TabIndex = 13
        Me.Label13.Text = "Цвет при количестве ниже критического"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(15, 143)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(183, 13)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "Цвет при количестве ниже нормы "
        '
        'CNormOut
        '
        Me.CNormOut.AutoSize = True
        Me.CNormOut.Location = New System.Drawing.Point(16, 112)
        Me.CNormOut.Name = "CNormOut"
        Me.CNormOut.Size = New System.Drawing.Size(232, 17)
        Me.CNormOut.TabIndex = 11
        Me.CNormOut.Text = "Предупреждать при уменьшении запаса"
        Me.CNormOut.UseVisualStyleBackColor = True
        '
        'txtOut1
        '
        Me.txtOut1.Location = New System.Drawing.Point(16, 47)
        Me.txtOut1.MaxLength = 12
        Me.txtOut1.Name = "txtOut1"
        Me.txtOut1.Size = New System.Drawing.Size(48, 20)
        Me.txtOut1.TabIndex = 9
        Me.txtOut1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CDateLife
        '
        Me.CDateLife.AutoSize = True
        Me.CDateLife.Location = New System.Drawing.Point(16, 22)
        Me.CDateLife.Name = "CDateLife"
        Me.CDateLife.Size = New System.Drawing.Size(259, 17)
        Me.CDateLife.TabIndex = 6
        Me.CDateLife.Text = "Предупреждать об окончании срока годности"
        Me.CDateLife.UseVisualStyleBackColor = True
        '
        'txtOut2
        '
        Me.txtOut2.Location = New System.Drawing.Point(16, 77)
        Me.txtOut2.MaxLength = 12
        Me.txtOut2.Name = "txtOut2"
        Me.txtOut2.Size = New System.Drawing.Size(48, 20)
        Me.txtOut2.TabIndex = 10
        Me.txtOut2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(69, 51)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(118, 13)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "За дней до окончания"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(69, 81)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(123, 13)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Дней после окончания"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label16)
        Me.GroupBox2.Controls.Add(Me.Label17)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.CNormDev)
        Me.GroupBox2.Controls.Add(Me.txtDev1)
        Me.GroupBox2.Controls.Add(Me.CGarDevice)
        Me.GroupBox2.Controls.Add(Me.txtDev2)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 10)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(298, 252)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = " Устройства "
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label16.Location = New System.Drawing.Point(16, 204)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(48, 20)
        Me.Label16.TabIndex = 19
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label17.Location = New System.Drawing.Point(16, 160)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(48, 20)
        Me.Label17.TabIndex = 18
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(13, 187)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(215, 13)
        Me.Label18.TabIndex = 17
        Me.Label18.Text = "Цвет при количестве ниже критического"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(13, 143)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(183, 13)
        Me.Label19.TabIndex = 16
        Me.Label19.Text = "Цвет при количестве ниже нормы "
        '
        'CNormDev
        '
        Me.CNormDev.AutoSize = True
        Me.CNormDev.Location = New System.Drawing.Point(15, 112)
        Me.CNormDev.Name = "CNormDev"
        Me.CNormDev.Size = New System.Drawing.Size(232, 17)
        Me.CNormDev.TabIndex = 5
        Me.CNormDev.Text = "Предупреждать при уменьшении запаса"
        Me.CNormDev.UseVisualStyleBackColor = True
        '
        'txtDev1
        '
        Me.txtDev1.Location = New System.Drawing.Point(15, 47)
        Me.txtDev1.MaxLength = 12
        Me.txtDev1.Name = "txtDev1"
        Me.txtDev1.Size = New System.Drawing.Size(48, 20)
        Me.txtDev1.TabIndex = 3
        Me.txtDev1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'CGarDevice
        '
        Me.CGarDevice.AutoSize = True
        Me.CGarDevice.Location = New System.Drawing.Point(16, 22)
        Me.CGarDevice.Name = "CGarDevice"
        Me.CGarDevice.Size = New System.Drawing.Size(226, 17)
        Me.CGarDevice.TabIndex = 0
        Me.CGarDevice.Text = "Предупреждать об окончании гарантии"
        Me.CGarDevice.UseVisualStyleBackColor = True
        '
        'txtDev2
        '
        Me.txtDev2.Location = New System.Drawing.Point(15, 77)
        Me.txtDev2.MaxLength = 12
        Me.txtDev2.Name = "txtDev2"
        Me.txtDev2.Size = New System.Drawing.Size(48, 20)
        Me.txtDev2.TabIndex = 4
        Me.txtDev2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(69, 51)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(118, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "За дней до окончания"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(69, 81)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(123, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Дней после окончания"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "091.ico")
        Me.ImageList1.Images.SetKeyName(1, "PENCIL08.ICO")
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Назначение кнопки"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.checkNumberLicense)
        Me.GroupBox6.Controls.Add(Me.tNumberLicense)
        Me.GroupBox6.Controls.Add(Me.checkInvLicense)
        Me.GroupBox6.Location = New System.Drawing.Point(316, 354)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(298, 80)
        Me.GroupBox6.TabIndex = 10
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = " Номера  лицензий "
        '
        'checkNumberLicense
        '
        Me.checkNumberLicense.AutoSize = True
        Me.checkNumberLicense.Location = New System.Drawing.Point(15, 46)
        Me.checkNumberLicense.Name = "checkNumberLicense"
        Me.checkNumberLicense.Size = New System.Drawing.Size(92, 17)
        Me.checkNumberLicense.TabIndex = 3
        Me.checkNumberLicense.Text = "Разрядность"
        Me.checkNumberLicense.UseVisualStyleBackColor = True
        '
        'tNumberLicense
        '
        Me.tNumberLicense.Location = New System.Drawing.Point(113, 44)
        Me.tNumberLicense.MaxLength = 12
        Me.tNumberLicense.Name = "tNumberLicense"
        Me.tNumberLicense.Size = New System.Drawing.Size(48, 20)
        Me.tNumberLicense.TabIndex = 5
        Me.tNumberLicense.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'checkInvLicense
        '
        Me.checkInvLicense.AutoSize = True
        Me.checkInvLicense.Location = New System.Drawing.Point(15, 23)
        Me.checkInvLicense.Name = "checkInvLicense"
        Me.checkInvLicense.Size = New System.Drawing.Size(226, 17)
        Me.checkInvLicense.TabIndex = 1
        Me.checkInvLicense.Text = "Автоприсвоение инвентарных номеров"
        Me.checkInvLicense.UseVisualStyleBackColor = True
        '
        'frmSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(630, 471)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSetup"
        Me.Text = "Настройка программы"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents t_conf As System.Windows.Forms.TextBox
    Friend WithEvents CheckP_Win As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents t_DataBase As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CGarDevice As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDev2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDev1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents CNormOut As System.Windows.Forms.CheckBox
    Friend WithEvents txtOut1 As System.Windows.Forms.TextBox
    Friend WithEvents CDateLife As System.Windows.Forms.CheckBox
    Friend WithEvents txtOut2 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents CNormDev As System.Windows.Forms.CheckBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents tImgOut As System.Windows.Forms.TextBox
    Friend WithEvents tImgDev As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbLang As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmbDepot As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBox33 As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents txtPct As System.Windows.Forms.TextBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents t_log As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents t_UserXLT As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents CheckInvNom As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents tNumber As System.Windows.Forms.TextBox
    Friend WithEvents CheckNumber As System.Windows.Forms.CheckBox
    Friend WithEvents rOpenOffice As System.Windows.Forms.RadioButton
    Friend WithEvents rExcel As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents checkNumberProg As System.Windows.Forms.CheckBox
    Friend WithEvents tNumberProg As System.Windows.Forms.TextBox
    Friend WithEvents checkInvProg As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents checkNumberOrder As System.Windows.Forms.CheckBox
    Friend WithEvents tNumberOrder As System.Windows.Forms.TextBox
    Friend WithEvents checkInvOrder As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents checkNumberLicense As System.Windows.Forms.CheckBox
    Friend WithEvents tNumberLicense As System.Windows.Forms.TextBox
    Friend WithEvents checkInvLicense As System.Windows.Forms.CheckBox
End Class
