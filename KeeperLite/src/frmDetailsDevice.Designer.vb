<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDetailsDevice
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDetailsDevice))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.pct4 = New System.Windows.Forms.PictureBox()
        Me.txtPrice3 = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtPrice2 = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.Button37 = New System.Windows.Forms.Button()
        Me.Button38 = New System.Windows.Forms.Button()
        Me.trvService = New System.Windows.Forms.TreeView()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Button36 = New System.Windows.Forms.Button()
        Me.Button35 = New System.Windows.Forms.Button()
        Me.trvMol = New System.Windows.Forms.TreeView()
        Me.txtDepot = New System.Windows.Forms.TextBox()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.ckbProf = New System.Windows.Forms.CheckBox()
        Me.txtLiquidate = New System.Windows.Forms.DateTimePicker()
        Me.txtMakeDate = New System.Windows.Forms.DateTimePicker()
        Me.txtDatePlacing = New System.Windows.Forms.DateTimePicker()
        Me.txtWayBillDate = New System.Windows.Forms.DateTimePicker()
        Me.txtPayDate = New System.Windows.Forms.DateTimePicker()
        Me.txtDatePost = New System.Windows.Forms.DateTimePicker()
        Me.txtGarTo = New System.Windows.Forms.DateTimePicker()
        Me.txtGarDate = New System.Windows.Forms.DateTimePicker()
        Me.txtBillDate = New System.Windows.Forms.DateTimePicker()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.cmbAdd = New System.Windows.Forms.ComboBox()
        Me.cmbPayer = New System.Windows.Forms.ComboBox()
        Me.txtCourseU = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtPriceU = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtModel = New System.Windows.Forms.TextBox()
        Me.txtType = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtSerNom = New System.Windows.Forms.TextBox()
        Me.txtInvNom = New System.Windows.Forms.TextBox()
        Me.txtGarNom = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtPayNom = New System.Windows.Forms.TextBox()
        Me.txtPrice = New System.Windows.Forms.TextBox()
        Me.cmbState = New System.Windows.Forms.ComboBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.cmbDriver = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.txtFioPlacing = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cmbPlacing = New System.Windows.Forms.ComboBox()
        Me.txtProf = New System.Windows.Forms.TextBox()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.cmbSupp = New System.Windows.Forms.ComboBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtWayBillNom = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtBillNom = New System.Windows.Forms.TextBox()
        Me.txtGarPeriod = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.cmbLiquidate = New System.Windows.Forms.ComboBox()
        Me.ckbKompl = New System.Windows.Forms.CheckBox()
        Me.ckbMove = New System.Windows.Forms.CheckBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.ckbRas = New System.Windows.Forms.CheckBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.GroupBox1.SuspendLayout()
        CType(Me.pct4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pct4)
        Me.GroupBox1.Controls.Add(Me.txtPrice3)
        Me.GroupBox1.Controls.Add(Me.Label31)
        Me.GroupBox1.Controls.Add(Me.txtPrice2)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.GroupBox6)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.txtDepot)
        Me.GroupBox1.Controls.Add(Me.Button10)
        Me.GroupBox1.Controls.Add(Me.Button24)
        Me.GroupBox1.Controls.Add(Me.Button21)
        Me.GroupBox1.Controls.Add(Me.Button27)
        Me.GroupBox1.Controls.Add(Me.Button26)
        Me.GroupBox1.Controls.Add(Me.Button25)
        Me.GroupBox1.Controls.Add(Me.ckbProf)
        Me.GroupBox1.Controls.Add(Me.txtLiquidate)
        Me.GroupBox1.Controls.Add(Me.txtMakeDate)
        Me.GroupBox1.Controls.Add(Me.txtDatePlacing)
        Me.GroupBox1.Controls.Add(Me.txtWayBillDate)
        Me.GroupBox1.Controls.Add(Me.txtPayDate)
        Me.GroupBox1.Controls.Add(Me.txtDatePost)
        Me.GroupBox1.Controls.Add(Me.txtGarTo)
        Me.GroupBox1.Controls.Add(Me.txtGarDate)
        Me.GroupBox1.Controls.Add(Me.txtBillDate)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.Label35)
        Me.GroupBox1.Controls.Add(Me.Label34)
        Me.GroupBox1.Controls.Add(Me.cmbAdd)
        Me.GroupBox1.Controls.Add(Me.cmbPayer)
        Me.GroupBox1.Controls.Add(Me.txtCourseU)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.txtPriceU)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtModel)
        Me.GroupBox1.Controls.Add(Me.txtType)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtSerNom)
        Me.GroupBox1.Controls.Add(Me.txtInvNom)
        Me.GroupBox1.Controls.Add(Me.txtGarNom)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtPayNom)
        Me.GroupBox1.Controls.Add(Me.txtPrice)
        Me.GroupBox1.Controls.Add(Me.cmbState)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.cmbDriver)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.txtFioPlacing)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Controls.Add(Me.cmbPlacing)
        Me.GroupBox1.Controls.Add(Me.txtProf)
        Me.GroupBox1.Controls.Add(Me.btnCancel)
        Me.GroupBox1.Controls.Add(Me.cmbSupp)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtWayBillNom)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtBillNom)
        Me.GroupBox1.Controls.Add(Me.txtGarPeriod)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.cmbLiquidate)
        Me.GroupBox1.Controls.Add(Me.ckbKompl)
        Me.GroupBox1.Controls.Add(Me.ckbMove)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.Label30)
        Me.GroupBox1.Controls.Add(Me.txtNote)
        Me.GroupBox1.Controls.Add(Me.ckbRas)
        Me.GroupBox1.Controls.Add(Me.btnSave)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(781, 544)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'pct4
        '
        Me.pct4.Image = CType(resources.GetObject("pct4.Image"), System.Drawing.Image)
        Me.pct4.Location = New System.Drawing.Point(592, 508)
        Me.pct4.Name = "pct4"
        Me.pct4.Size = New System.Drawing.Size(29, 27)
        Me.pct4.TabIndex = 171
        Me.pct4.TabStop = False
        Me.pct4.Visible = False
        '
        'txtPrice3
        '
        Me.txtPrice3.Location = New System.Drawing.Point(12, 343)
        Me.txtPrice3.MaxLength = 15
        Me.txtPrice3.Name = "txtPrice3"
        Me.txtPrice3.Size = New System.Drawing.Size(82, 20)
        Me.txtPrice3.TabIndex = 151
        Me.txtPrice3.Text = "0"
        Me.txtPrice3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(22, 328)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(68, 13)
        Me.Label31.TabIndex = 170
        Me.Label31.Text = "Стоимость2"
        '
        'txtPrice2
        '
        Me.txtPrice2.Location = New System.Drawing.Point(12, 301)
        Me.txtPrice2.MaxLength = 15
        Me.txtPrice2.Name = "txtPrice2"
        Me.txtPrice2.Size = New System.Drawing.Size(82, 20)
        Me.txtPrice2.TabIndex = 144
        Me.txtPrice2.Text = "0"
        Me.txtPrice2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(22, 285)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(68, 13)
        Me.Label27.TabIndex = 168
        Me.Label27.Text = "Стоимость1"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Button37)
        Me.GroupBox6.Controls.Add(Me.Button38)
        Me.GroupBox6.Controls.Add(Me.trvService)
        Me.GroupBox6.Location = New System.Drawing.Point(385, 407)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(364, 84)
        Me.GroupBox6.TabIndex = 162
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = " Обслуживающий персонал "
        '
        'Button37
        '
        Me.Button37.Image = CType(resources.GetObject("Button37.Image"), System.Drawing.Image)
        Me.Button37.Location = New System.Drawing.Point(334, 51)
        Me.Button37.Name = "Button37"
        Me.Button37.Size = New System.Drawing.Size(24, 24)
        Me.Button37.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.Button37, "Удалить запись")
        Me.Button37.UseVisualStyleBackColor = True
        '
        'Button38
        '
        Me.Button38.Image = CType(resources.GetObject("Button38.Image"), System.Drawing.Image)
        Me.Button38.Location = New System.Drawing.Point(334, 21)
        Me.Button38.Name = "Button38"
        Me.Button38.Size = New System.Drawing.Size(24, 24)
        Me.Button38.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.Button38, "Добавить запись")
        Me.Button38.UseVisualStyleBackColor = True
        '
        'trvService
        '
        Me.trvService.FullRowSelect = True
        Me.trvService.HideSelection = False
        Me.trvService.HotTracking = True
        Me.trvService.Location = New System.Drawing.Point(6, 16)
        Me.trvService.Name = "trvService"
        Me.trvService.ShowLines = False
        Me.trvService.ShowPlusMinus = False
        Me.trvService.ShowRootLines = False
        Me.trvService.Size = New System.Drawing.Size(322, 59)
        Me.trvService.TabIndex = 3
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Button36)
        Me.GroupBox3.Controls.Add(Me.Button35)
        Me.GroupBox3.Controls.Add(Me.trvMol)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 407)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(364, 84)
        Me.GroupBox3.TabIndex = 160
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = " Ответственные лица "
        '
        'Button36
        '
        Me.Button36.Image = CType(resources.GetObject("Button36.Image"), System.Drawing.Image)
        Me.Button36.Location = New System.Drawing.Point(334, 51)
        Me.Button36.Name = "Button36"
        Me.Button36.Size = New System.Drawing.Size(24, 24)
        Me.Button36.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.Button36, "Удалить запись")
        Me.Button36.UseVisualStyleBackColor = True
        '
        'Button35
        '
        Me.Button35.Image = CType(resources.GetObject("Button35.Image"), System.Drawing.Image)
        Me.Button35.Location = New System.Drawing.Point(334, 21)
        Me.Button35.Name = "Button35"
        Me.Button35.Size = New System.Drawing.Size(24, 24)
        Me.Button35.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.Button35, "Добавить запись")
        Me.Button35.UseVisualStyleBackColor = True
        '
        'trvMol
        '
        Me.trvMol.FullRowSelect = True
        Me.trvMol.HideSelection = False
        Me.trvMol.HotTracking = True
        Me.trvMol.Location = New System.Drawing.Point(6, 17)
        Me.trvMol.Name = "trvMol"
        Me.trvMol.ShowLines = False
        Me.trvMol.ShowPlusMinus = False
        Me.trvMol.ShowRootLines = False
        Me.trvMol.Size = New System.Drawing.Size(322, 59)
        Me.trvMol.TabIndex = 0
        '
        'txtDepot
        '
        Me.txtDepot.Location = New System.Drawing.Point(557, 255)
        Me.txtDepot.Name = "txtDepot"
        Me.txtDepot.ReadOnly = True
        Me.txtDepot.Size = New System.Drawing.Size(192, 20)
        Me.txtDepot.TabIndex = 143
        '
        'Button10
        '
        Me.Button10.Image = CType(resources.GetObject("Button10.Image"), System.Drawing.Image)
        Me.Button10.Location = New System.Drawing.Point(525, 163)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(24, 24)
        Me.Button10.TabIndex = 126
        Me.ToolTip1.SetToolTip(Me.Button10, "Поиск в списке")
        '
        'Button24
        '
        Me.Button24.Image = CType(resources.GetObject("Button24.Image"), System.Drawing.Image)
        Me.Button24.Location = New System.Drawing.Point(749, 163)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(24, 24)
        Me.Button24.TabIndex = 130
        Me.ToolTip1.SetToolTip(Me.Button24, "Поиск в списке")
        '
        'Button21
        '
        Me.Button21.Image = CType(resources.GetObject("Button21.Image"), System.Drawing.Image)
        Me.Button21.Location = New System.Drawing.Point(300, 163)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(24, 24)
        Me.Button21.TabIndex = 124
        Me.ToolTip1.SetToolTip(Me.Button21, "Поиск в списке")
        '
        'Button27
        '
        Me.Button27.Image = CType(resources.GetObject("Button27.Image"), System.Drawing.Image)
        Me.Button27.Location = New System.Drawing.Point(525, 253)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(24, 24)
        Me.Button27.TabIndex = 142
        Me.ToolTip1.SetToolTip(Me.Button27, "Поиск в списке")
        '
        'Button26
        '
        Me.Button26.Image = CType(resources.GetObject("Button26.Image"), System.Drawing.Image)
        Me.Button26.Location = New System.Drawing.Point(749, 208)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(24, 24)
        Me.Button26.TabIndex = 138
        Me.ToolTip1.SetToolTip(Me.Button26, "Поиск в списке")
        '
        'Button25
        '
        Me.Button25.Image = CType(resources.GetObject("Button25.Image"), System.Drawing.Image)
        Me.Button25.Location = New System.Drawing.Point(525, 208)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(24, 24)
        Me.Button25.TabIndex = 136
        Me.ToolTip1.SetToolTip(Me.Button25, "Поиск в списке")
        '
        'ckbProf
        '
        Me.ckbProf.Location = New System.Drawing.Point(291, 399)
        Me.ckbProf.Name = "ckbProf"
        Me.ckbProf.Size = New System.Drawing.Size(16, 16)
        Me.ckbProf.TabIndex = 154
        Me.ckbProf.Text = "CheckBox1"
        Me.ckbProf.Visible = False
        '
        'txtLiquidate
        '
        Me.txtLiquidate.Checked = False
        Me.txtLiquidate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtLiquidate.Location = New System.Drawing.Point(218, 302)
        Me.txtLiquidate.Name = "txtLiquidate"
        Me.txtLiquidate.ShowCheckBox = True
        Me.txtLiquidate.Size = New System.Drawing.Size(96, 20)
        Me.txtLiquidate.TabIndex = 146
        '
        'txtMakeDate
        '
        Me.txtMakeDate.Checked = False
        Me.txtMakeDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtMakeDate.Location = New System.Drawing.Point(108, 302)
        Me.txtMakeDate.Name = "txtMakeDate"
        Me.txtMakeDate.ShowCheckBox = True
        Me.txtMakeDate.Size = New System.Drawing.Size(96, 20)
        Me.txtMakeDate.TabIndex = 145
        '
        'txtDatePlacing
        '
        Me.txtDatePlacing.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDatePlacing.Location = New System.Drawing.Point(12, 123)
        Me.txtDatePlacing.Name = "txtDatePlacing"
        Me.txtDatePlacing.Size = New System.Drawing.Size(82, 20)
        Me.txtDatePlacing.TabIndex = 109
        '
        'txtWayBillDate
        '
        Me.txtWayBillDate.Checked = False
        Me.txtWayBillDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtWayBillDate.Location = New System.Drawing.Point(429, 123)
        Me.txtWayBillDate.Name = "txtWayBillDate"
        Me.txtWayBillDate.ShowCheckBox = True
        Me.txtWayBillDate.Size = New System.Drawing.Size(96, 20)
        Me.txtWayBillDate.TabIndex = 116
        '
        'txtPayDate
        '
        Me.txtPayDate.Checked = False
        Me.txtPayDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtPayDate.Location = New System.Drawing.Point(653, 123)
        Me.txtPayDate.Name = "txtPayDate"
        Me.txtPayDate.ShowCheckBox = True
        Me.txtPayDate.Size = New System.Drawing.Size(96, 20)
        Me.txtPayDate.TabIndex = 120
        '
        'txtDatePost
        '
        Me.txtDatePost.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDatePost.Location = New System.Drawing.Point(12, 75)
        Me.txtDatePost.Name = "txtDatePost"
        Me.txtDatePost.Size = New System.Drawing.Size(82, 20)
        Me.txtDatePost.TabIndex = 103
        '
        'txtGarTo
        '
        Me.txtGarTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtGarTo.Location = New System.Drawing.Point(667, 301)
        Me.txtGarTo.Name = "txtGarTo"
        Me.txtGarTo.Size = New System.Drawing.Size(82, 20)
        Me.txtGarTo.TabIndex = 150
        '
        'txtGarDate
        '
        Me.txtGarDate.Checked = False
        Me.txtGarDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtGarDate.Location = New System.Drawing.Point(429, 301)
        Me.txtGarDate.Name = "txtGarDate"
        Me.txtGarDate.ShowCheckBox = True
        Me.txtGarDate.Size = New System.Drawing.Size(96, 20)
        Me.txtGarDate.TabIndex = 148
        '
        'txtBillDate
        '
        Me.txtBillDate.Checked = False
        Me.txtBillDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtBillDate.Location = New System.Drawing.Point(204, 123)
        Me.txtBillDate.Name = "txtBillDate"
        Me.txtBillDate.ShowCheckBox = True
        Me.txtBillDate.Size = New System.Drawing.Size(96, 20)
        Me.txtBillDate.TabIndex = 112
        '
        'Button3
        '
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(508, 73)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(24, 24)
        Me.Button3.TabIndex = 107
        Me.ToolTip1.SetToolTip(Me.Button3, "Поиск инвентарного номера")
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(283, 73)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(24, 24)
        Me.Button2.TabIndex = 105
        Me.ToolTip1.SetToolTip(Me.Button2, "Поиск серийного номера")
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(569, 148)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(70, 13)
        Me.Label35.TabIndex = 153
        Me.Label35.Text = "Дополнение"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(115, 193)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(71, 13)
        Me.Label34.TabIndex = 152
        Me.Label34.Text = "Плательщик"
        '
        'cmbAdd
        '
        Me.cmbAdd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAdd.Location = New System.Drawing.Point(557, 165)
        Me.cmbAdd.MaxDropDownItems = 25
        Me.cmbAdd.Name = "cmbAdd"
        Me.cmbAdd.Size = New System.Drawing.Size(192, 21)
        Me.cmbAdd.TabIndex = 128
        '
        'cmbPayer
        '
        Me.cmbPayer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPayer.Location = New System.Drawing.Point(108, 210)
        Me.cmbPayer.MaxDropDownItems = 25
        Me.cmbPayer.Name = "cmbPayer"
        Me.cmbPayer.Size = New System.Drawing.Size(192, 21)
        Me.cmbPayer.TabIndex = 134
        '
        'txtCourseU
        '
        Me.txtCourseU.Location = New System.Drawing.Point(12, 210)
        Me.txtCourseU.MaxLength = 15
        Me.txtCourseU.Name = "txtCourseU"
        Me.txtCourseU.Size = New System.Drawing.Size(82, 20)
        Me.txtCourseU.TabIndex = 132
        Me.txtCourseU.Text = "0"
        Me.txtCourseU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(23, 193)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(55, 13)
        Me.Label26.TabIndex = 146
        Me.Label26.Text = "Курс У.Е."
        '
        'txtPriceU
        '
        Me.txtPriceU.Location = New System.Drawing.Point(12, 255)
        Me.txtPriceU.MaxLength = 15
        Me.txtPriceU.Name = "txtPriceU"
        Me.txtPriceU.Size = New System.Drawing.Size(82, 20)
        Me.txtPriceU.TabIndex = 139
        Me.txtPriceU.Text = "0"
        Me.txtPriceU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(22, 238)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(66, 13)
        Me.Label29.TabIndex = 149
        Me.Label29.Text = "Цена в У.Е."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(22, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(26, 13)
        Me.Label1.TabIndex = 73
        Me.Label1.Text = "Тип"
        '
        'txtModel
        '
        Me.txtModel.BackColor = System.Drawing.SystemColors.HighlightText
        Me.txtModel.Enabled = False
        Me.txtModel.Location = New System.Drawing.Point(333, 30)
        Me.txtModel.MaxLength = 60
        Me.txtModel.Name = "txtModel"
        Me.txtModel.ReadOnly = True
        Me.txtModel.Size = New System.Drawing.Size(325, 20)
        Me.txtModel.TabIndex = 101
        Me.txtModel.Tag = "xxx"
        Me.txtModel.Text = "<Null>"
        '
        'txtType
        '
        Me.txtType.BackColor = System.Drawing.SystemColors.HighlightText
        Me.txtType.Enabled = False
        Me.txtType.Location = New System.Drawing.Point(12, 30)
        Me.txtType.MaxLength = 60
        Me.txtType.Name = "txtType"
        Me.txtType.ReadOnly = True
        Me.txtType.Size = New System.Drawing.Size(288, 20)
        Me.txtType.TabIndex = 100
        Me.txtType.Tag = "xxx"
        Me.txtType.Text = "<Null>"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(347, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 13)
        Me.Label2.TabIndex = 74
        Me.Label2.Text = "Модель"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(115, 58)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(93, 13)
        Me.Label4.TabIndex = 76
        Me.Label4.Text = "Серийный номер"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(347, 58)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(111, 13)
        Me.Label5.TabIndex = 77
        Me.Label5.Text = "Инвентарный номер"
        '
        'txtSerNom
        '
        Me.txtSerNom.Location = New System.Drawing.Point(108, 75)
        Me.txtSerNom.MaxLength = 40
        Me.txtSerNom.Name = "txtSerNom"
        Me.txtSerNom.Size = New System.Drawing.Size(175, 20)
        Me.txtSerNom.TabIndex = 104
        '
        'txtInvNom
        '
        Me.txtInvNom.Location = New System.Drawing.Point(333, 75)
        Me.txtInvNom.MaxLength = 40
        Me.txtInvNom.Name = "txtInvNom"
        Me.txtInvNom.Size = New System.Drawing.Size(175, 20)
        Me.txtInvNom.TabIndex = 106
        '
        'txtGarNom
        '
        Me.txtGarNom.Location = New System.Drawing.Point(333, 301)
        Me.txtGarNom.MaxLength = 30
        Me.txtGarNom.Name = "txtGarNom"
        Me.txtGarNom.Size = New System.Drawing.Size(82, 20)
        Me.txtGarNom.TabIndex = 147
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(569, 107)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 13)
        Me.Label10.TabIndex = 82
        Me.Label10.Text = "Платёжка №"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(679, 106)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(20, 13)
        Me.Label11.TabIndex = 83
        Me.Label11.Text = "От"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(333, 284)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(106, 13)
        Me.Label12.TabIndex = 84
        Me.Label12.Text = "Гарантийный талон"
        '
        'txtPayNom
        '
        Me.txtPayNom.Location = New System.Drawing.Point(557, 123)
        Me.txtPayNom.MaxLength = 30
        Me.txtPayNom.Name = "txtPayNom"
        Me.txtPayNom.Size = New System.Drawing.Size(82, 20)
        Me.txtPayNom.TabIndex = 118
        '
        'txtPrice
        '
        Me.txtPrice.Location = New System.Drawing.Point(12, 165)
        Me.txtPrice.MaxLength = 15
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(82, 20)
        Me.txtPrice.TabIndex = 122
        Me.txtPrice.Text = "0"
        Me.txtPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'cmbState
        '
        Me.cmbState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbState.Location = New System.Drawing.Point(333, 210)
        Me.cmbState.MaxDropDownItems = 25
        Me.cmbState.Name = "cmbState"
        Me.cmbState.Size = New System.Drawing.Size(192, 21)
        Me.cmbState.TabIndex = 135
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(22, 148)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(33, 13)
        Me.Label16.TabIndex = 88
        Me.Label16.Text = "Цена"
        '
        'cmbDriver
        '
        Me.cmbDriver.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDriver.Location = New System.Drawing.Point(557, 210)
        Me.cmbDriver.MaxDropDownItems = 25
        Me.cmbDriver.Name = "cmbDriver"
        Me.cmbDriver.Size = New System.Drawing.Size(192, 21)
        Me.cmbDriver.TabIndex = 137
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(347, 193)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(113, 13)
        Me.Label17.TabIndex = 89
        Me.Label17.Text = "Данные о состоянии"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(569, 193)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(92, 13)
        Me.Label18.TabIndex = 90
        Me.Label18.Text = "Хар-ка драйвера"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(11, 106)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(88, 13)
        Me.Label22.TabIndex = 94
        Me.Label22.Text = "Дата установки"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(569, 58)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(121, 13)
        Me.Label23.TabIndex = 95
        Me.Label23.Text = "Кто произв. установку"
        '
        'txtFioPlacing
        '
        Me.txtFioPlacing.Location = New System.Drawing.Point(557, 75)
        Me.txtFioPlacing.MaxLength = 30
        Me.txtFioPlacing.Name = "txtFioPlacing"
        Me.txtFioPlacing.Size = New System.Drawing.Size(192, 20)
        Me.txtFioPlacing.TabIndex = 108
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(115, 148)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(105, 13)
        Me.Label24.TabIndex = 96
        Me.Label24.Text = "Причина установки"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(115, 238)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(161, 13)
        Me.Label25.TabIndex = 97
        Me.Label25.Text = "Периодичность профилактики"
        '
        'cmbPlacing
        '
        Me.cmbPlacing.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPlacing.Location = New System.Drawing.Point(108, 165)
        Me.cmbPlacing.MaxDropDownItems = 25
        Me.cmbPlacing.Name = "cmbPlacing"
        Me.cmbPlacing.Size = New System.Drawing.Size(192, 21)
        Me.cmbPlacing.TabIndex = 123
        '
        'txtProf
        '
        Me.txtProf.Location = New System.Drawing.Point(108, 255)
        Me.txtProf.MaxLength = 30
        Me.txtProf.Name = "txtProf"
        Me.txtProf.Size = New System.Drawing.Size(192, 20)
        Me.txtProf.TabIndex = 140
        '
        'btnCancel
        '
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(398, 503)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(83, 32)
        Me.btnCancel.TabIndex = 166
        Me.btnCancel.Text = "Отменить"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmbSupp
        '
        Me.cmbSupp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSupp.Location = New System.Drawing.Point(333, 165)
        Me.cmbSupp.MaxDropDownItems = 25
        Me.cmbSupp.Name = "cmbSupp"
        Me.cmbSupp.Size = New System.Drawing.Size(192, 21)
        Me.cmbSupp.TabIndex = 125
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(658, 28)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(24, 24)
        Me.Button1.TabIndex = 102
        Me.ToolTip1.SetToolTip(Me.Button1, "Выбрать тип, модель устройства")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(347, 148)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 13)
        Me.Label3.TabIndex = 75
        Me.Label3.Text = "Поставщик"
        '
        'txtWayBillNom
        '
        Me.txtWayBillNom.Location = New System.Drawing.Point(333, 123)
        Me.txtWayBillNom.MaxLength = 30
        Me.txtWayBillNom.Name = "txtWayBillNom"
        Me.txtWayBillNom.Size = New System.Drawing.Size(82, 20)
        Me.txtWayBillNom.TabIndex = 114
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(115, 106)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 13)
        Me.Label6.TabIndex = 78
        Me.Label6.Text = "Номер счета"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(211, 106)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 13)
        Me.Label7.TabIndex = 79
        Me.Label7.Text = "Дата счета"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(347, 106)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(77, 13)
        Me.Label8.TabIndex = 80
        Me.Label8.Text = "Накладная №"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(449, 106)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(20, 13)
        Me.Label9.TabIndex = 81
        Me.Label9.Text = "От"
        '
        'txtBillNom
        '
        Me.txtBillNom.Location = New System.Drawing.Point(108, 123)
        Me.txtBillNom.MaxLength = 30
        Me.txtBillNom.Name = "txtBillNom"
        Me.txtBillNom.Size = New System.Drawing.Size(82, 20)
        Me.txtBillNom.TabIndex = 110
        '
        'txtGarPeriod
        '
        Me.txtGarPeriod.Location = New System.Drawing.Point(557, 301)
        Me.txtGarPeriod.MaxLength = 20
        Me.txtGarPeriod.Name = "txtGarPeriod"
        Me.txtGarPeriod.Size = New System.Drawing.Size(96, 20)
        Me.txtGarPeriod.TabIndex = 149
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(449, 284)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(20, 13)
        Me.Label13.TabIndex = 85
        Me.Label13.Text = "От"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(559, 284)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(81, 13)
        Me.Label14.TabIndex = 86
        Me.Label14.Text = "Срок гарантии"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(674, 285)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(69, 13)
        Me.Label15.TabIndex = 87
        Me.Label15.Text = "Гарантия до"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(229, 285)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(96, 13)
        Me.Label20.TabIndex = 92
        Me.Label20.Text = "Дата ликвидации"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(113, 285)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(106, 13)
        Me.Label19.TabIndex = 91
        Me.Label19.Text = "Дата изготовления"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(346, 238)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(113, 13)
        Me.Label21.TabIndex = 93
        Me.Label21.Text = "Причина ликвидации"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(11, 58)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(100, 13)
        Me.Label32.TabIndex = 140
        Me.Label32.Text = "Дата поступления"
        '
        'cmbLiquidate
        '
        Me.cmbLiquidate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLiquidate.Location = New System.Drawing.Point(333, 255)
        Me.cmbLiquidate.MaxDropDownItems = 25
        Me.cmbLiquidate.Name = "cmbLiquidate"
        Me.cmbLiquidate.Size = New System.Drawing.Size(192, 21)
        Me.cmbLiquidate.TabIndex = 141
        '
        'ckbKompl
        '
        Me.ckbKompl.AutoSize = True
        Me.ckbKompl.Location = New System.Drawing.Point(121, 343)
        Me.ckbKompl.Name = "ckbKompl"
        Me.ckbKompl.Size = New System.Drawing.Size(162, 17)
        Me.ckbKompl.TabIndex = 152
        Me.ckbKompl.Text = "Содержит комплектующие"
        '
        'ckbMove
        '
        Me.ckbMove.AutoSize = True
        Me.ckbMove.Location = New System.Drawing.Point(121, 360)
        Me.ckbMove.Name = "ckbMove"
        Me.ckbMove.Size = New System.Drawing.Size(176, 17)
        Me.ckbMove.TabIndex = 153
        Me.ckbMove.Text = "Вести историю перемещений"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(569, 238)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(89, 13)
        Me.Label28.TabIndex = 99
        Me.Label28.Text = "Место хранения"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(333, 333)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(70, 13)
        Me.Label30.TabIndex = 101
        Me.Label30.Text = "Примечание"
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(333, 348)
        Me.txtNote.MaxLength = 500
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNote.Size = New System.Drawing.Size(416, 48)
        Me.txtNote.TabIndex = 156
        '
        'ckbRas
        '
        Me.ckbRas.AutoSize = True
        Me.ckbRas.Location = New System.Drawing.Point(121, 376)
        Me.ckbRas.Name = "ckbRas"
        Me.ckbRas.Size = New System.Drawing.Size(199, 17)
        Me.ckbRas.TabIndex = 154
        Me.ckbRas.Text = "Допускает расходные материалы"
        '
        'btnSave
        '
        Me.btnSave.Image = CType(resources.GetObject("btnSave.Image"), System.Drawing.Image)
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(300, 503)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(83, 32)
        Me.btnSave.TabIndex = 164
        Me.btnSave.Text = "Сохранить"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Назначение кнопки"
        '
        'frmDetailsDevice
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(781, 544)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDetailsDevice"
        Me.Text = "Данные по устройству"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.pct4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents Button27 As System.Windows.Forms.Button
    Friend WithEvents Button26 As System.Windows.Forms.Button
    Friend WithEvents Button25 As System.Windows.Forms.Button
    Friend WithEvents ckbProf As System.Windows.Forms.CheckBox
    Friend WithEvents txtLiquidate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtMakeDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDatePlacing As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtWayBillDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtPayDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDatePost As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtGarTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtGarDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtBillDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents cmbAdd As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPayer As System.Windows.Forms.ComboBox
    Friend WithEvents txtCourseU As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtPriceU As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtModel As System.Windows.Forms.TextBox
    Friend WithEvents txtType As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtSerNom As System.Windows.Forms.TextBox
    Friend WithEvents txtInvNom As System.Windows.Forms.TextBox
    Friend WithEvents txtGarNom As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtPayNom As System.Windows.Forms.TextBox
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents cmbState As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cmbDriver As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtFioPlacing As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cmbPlacing As System.Windows.Forms.ComboBox
    Friend WithEvents txtProf As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents cmbSupp As System.Windows.Forms.ComboBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtWayBillNom As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtBillNom As System.Windows.Forms.TextBox
    Friend WithEvents txtGarPeriod As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents cmbLiquidate As System.Windows.Forms.ComboBox
    Friend WithEvents ckbKompl As System.Windows.Forms.CheckBox
    Friend WithEvents ckbMove As System.Windows.Forms.CheckBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents ckbRas As System.Windows.Forms.CheckBox
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents txtDepot As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Button37 As System.Windows.Forms.Button
    Friend WithEvents Button38 As System.Windows.Forms.Button
    Friend WithEvents trvService As System.Windows.Forms.TreeView
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Button36 As System.Windows.Forms.Button
    Friend WithEvents Button35 As System.Windows.Forms.Button
    Friend WithEvents trvMol As System.Windows.Forms.TreeView
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents txtPrice3 As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtPrice2 As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents pct4 As System.Windows.Forms.PictureBox
End Class
