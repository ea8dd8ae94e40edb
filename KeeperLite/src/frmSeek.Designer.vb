Partial Class frmSeek
    Inherits Parent

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSeek))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button13 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.btnList = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button14 = New System.Windows.Forms.Button
        Me.Button15 = New System.Windows.Forms.Button
        Me.Button16 = New System.Windows.Forms.Button
        Me.Button17 = New System.Windows.Forms.Button
        Me.Button18 = New System.Windows.Forms.Button
        Me.Button19 = New System.Windows.Forms.Button
        Me.Button20 = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CheckInvNom = New System.Windows.Forms.CheckBox
        Me.CheckSerNom = New System.Windows.Forms.CheckBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.txtPeopleMol = New System.Windows.Forms.TextBox
        Me.txtPeopleService = New System.Windows.Forms.TextBox
        Me.cPeopleService = New System.Windows.Forms.CheckBox
        Me.cPeopleMol = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtPeople = New System.Windows.Forms.TextBox
        Me.txtPlace = New System.Windows.Forms.TextBox
        Me.cPeople = New System.Windows.Forms.CheckBox
        Me.cPlacing = New System.Windows.Forms.CheckBox
        Me.cDop = New System.Windows.Forms.CheckBox
        Me.cState = New System.Windows.Forms.CheckBox
        Me.cLiq = New System.Windows.Forms.CheckBox
        Me.cDriver = New System.Windows.Forms.CheckBox
        Me.cSupp = New System.Windows.Forms.CheckBox
        Me.cPlace = New System.Windows.Forms.CheckBox
        Me.txtLiquidate = New System.Windows.Forms.DateTimePicker
        Me.txtMakeDate = New System.Windows.Forms.DateTimePicker
        Me.txtGarTo = New System.Windows.Forms.DateTimePicker
        Me.txtGarDate = New System.Windows.Forms.DateTimePicker
        Me.txtPayDate = New System.Windows.Forms.DateTimePicker
        Me.txtWayBillDate = New System.Windows.Forms.DateTimePicker
        Me.txtBillDate = New System.Windows.Forms.DateTimePicker
        Me.txtDatePlacing1 = New System.Windows.Forms.DateTimePicker
        Me.txtDatePlacing = New System.Windows.Forms.DateTimePicker
        Me.txtDatePost1 = New System.Windows.Forms.DateTimePicker
        Me.txtDatePost = New System.Windows.Forms.DateTimePicker
        Me.cNote = New System.Windows.Forms.CheckBox
        Me.cProf = New System.Windows.Forms.CheckBox
        Me.cFioPlacing = New System.Windows.Forms.CheckBox
        Me.cRas = New System.Windows.Forms.CheckBox
        Me.cMove = New System.Windows.Forms.CheckBox
        Me.cKompl = New System.Windows.Forms.CheckBox
        Me.cPayNom = New System.Windows.Forms.CheckBox
        Me.cWayBillNom = New System.Windows.Forms.CheckBox
        Me.cPayDate = New System.Windows.Forms.CheckBox
        Me.cWayBillDate = New System.Windows.Forms.CheckBox
        Me.cMakeDate = New System.Windows.Forms.CheckBox
        Me.cGarPeriod = New System.Windows.Forms.CheckBox
        Me.cGarDate = New System.Windows.Forms.CheckBox
        Me.cLiquidate = New System.Windows.Forms.CheckBox
        Me.cPriceU = New System.Windows.Forms.CheckBox
        Me.cCourseU = New System.Windows.Forms.CheckBox
        Me.cPrice = New System.Windows.Forms.CheckBox
        Me.cGarTo = New System.Windows.Forms.CheckBox
        Me.cGarNom = New System.Windows.Forms.CheckBox
        Me.cBillDate = New System.Windows.Forms.CheckBox
        Me.cBillNom = New System.Windows.Forms.CheckBox
        Me.cInvNom = New System.Windows.Forms.CheckBox
        Me.cSerNom = New System.Windows.Forms.CheckBox
        Me.cmbDepot = New System.Windows.Forms.ComboBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.cmbSite = New System.Windows.Forms.ComboBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.CmbShop = New System.Windows.Forms.ComboBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.cmbFirm = New System.Windows.Forms.ComboBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.cmbSupp = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtWayBillNom = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtBillNom = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtInvNom = New System.Windows.Forms.TextBox
        Me.txtSerNom = New System.Windows.Forms.TextBox
        Me.txtGarNom = New System.Windows.Forms.TextBox
        Me.txtPayNom = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtGarPeriod = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.cmbLiquidate = New System.Windows.Forms.ComboBox
        Me.cmbDriver = New System.Windows.Forms.ComboBox
        Me.txtPrice = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.cmbAdd = New System.Windows.Forms.ComboBox
        Me.cmbPayer = New System.Windows.Forms.ComboBox
        Me.txtCourseU = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtPriceU = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtFioPlacing = New System.Windows.Forms.TextBox
        Me.cmbPlacing = New System.Windows.Forms.ComboBox
        Me.cmbState = New System.Windows.Forms.ComboBox
        Me.ckbRas = New System.Windows.Forms.CheckBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.ckbKompl = New System.Windows.Forms.CheckBox
        Me.ckbMove = New System.Windows.Forms.CheckBox
        Me.txtProf = New System.Windows.Forms.TextBox
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.pct5 = New System.Windows.Forms.PictureBox
        Me.pct4 = New System.Windows.Forms.PictureBox
        Me.pct3 = New System.Windows.Forms.PictureBox
        Me.pct2 = New System.Windows.Forms.PictureBox
        Me.pct1 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.trv = New System.Windows.Forms.TreeView
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.pctDepot = New System.Windows.Forms.PictureBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.trv1 = New System.Windows.Forms.TreeView
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.GroupBox1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        CType(Me.pct5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        CType(Me.pctDepot, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Назначение кнопки"
        '
        'Button13
        '
        Me.Button13.Image = CType(resources.GetObject("Button13.Image"), System.Drawing.Image)
        Me.Button13.Location = New System.Drawing.Point(222, 549)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(24, 24)
        Me.Button13.TabIndex = 125
        Me.ToolTip1.SetToolTip(Me.Button13, "Поиск сотрудника")
        '
        'Button12
        '
        Me.Button12.Image = CType(resources.GetObject("Button12.Image"), System.Drawing.Image)
        Me.Button12.Location = New System.Drawing.Point(571, 549)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(24, 24)
        Me.Button12.TabIndex = 163
        Me.ToolTip1.SetToolTip(Me.Button12, "Поиск сотрудника")
        '
        'Button11
        '
        Me.Button11.Image = CType(resources.GetObject("Button11.Image"), System.Drawing.Image)
        Me.Button11.Location = New System.Drawing.Point(571, 187)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(24, 24)
        Me.Button11.TabIndex = 140
        Me.ToolTip1.SetToolTip(Me.Button11, "Поиск сотрудника")
        '
        'Button10
        '
        Me.Button10.Image = CType(resources.GetObject("Button10.Image"), System.Drawing.Image)
        Me.Button10.Location = New System.Drawing.Point(571, 147)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(24, 24)
        Me.Button10.TabIndex = 137
        Me.ToolTip1.SetToolTip(Me.Button10, "Поиск рабочего места")
        '
        'Button8
        '
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.Location = New System.Drawing.Point(571, 508)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(24, 24)
        Me.Button8.TabIndex = 160
        Me.ToolTip1.SetToolTip(Me.Button8, "Поиск в списке")
        '
        'Button7
        '
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.Location = New System.Drawing.Point(571, 468)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(24, 24)
        Me.Button7.TabIndex = 157
        Me.ToolTip1.SetToolTip(Me.Button7, "Поиск в списке")
        '
        'Button5
        '
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.Location = New System.Drawing.Point(571, 428)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(24, 24)
        Me.Button5.TabIndex = 154
        Me.ToolTip1.SetToolTip(Me.Button5, "Поиск в списке")
        '
        'Button4
        '
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(571, 348)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(24, 24)
        Me.Button4.TabIndex = 150
        Me.ToolTip1.SetToolTip(Me.Button4, "Поиск в списке")
        '
        'Button3
        '
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(571, 308)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(24, 24)
        Me.Button3.TabIndex = 147
        Me.ToolTip1.SetToolTip(Me.Button3, "Поиск в списке")
        '
        'Button9
        '
        Me.Button9.Image = CType(resources.GetObject("Button9.Image"), System.Drawing.Image)
        Me.Button9.Location = New System.Drawing.Point(571, 268)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(24, 24)
        Me.Button9.TabIndex = 144
        Me.ToolTip1.SetToolTip(Me.Button9, "Поиск в списке")
        '
        'btnList
        '
        Me.btnList.Image = CType(resources.GetObject("btnList.Image"), System.Drawing.Image)
        Me.btnList.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnList.Location = New System.Drawing.Point(266, 502)
        Me.btnList.Name = "btnList"
        Me.btnList.Size = New System.Drawing.Size(65, 32)
        Me.btnList.TabIndex = 2
        Me.btnList.Text = "Поиск"
        Me.btnList.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnList, "Выполнить поиск")
        '
        'Button6
        '
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.Location = New System.Drawing.Point(126, 10)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(26, 26)
        Me.Button6.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.Button6, "Обновить")
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Image = CType(resources.GetObject("Button14.Image"), System.Drawing.Image)
        Me.Button14.Location = New System.Drawing.Point(83, 12)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(22, 22)
        Me.Button14.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.Button14, "Свернуть дерево")
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Image = CType(resources.GetObject("Button15.Image"), System.Drawing.Image)
        Me.Button15.Location = New System.Drawing.Point(44, 12)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(22, 22)
        Me.Button15.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.Button15, "Развернуть дерево")
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Button16
        '
        Me.Button16.Image = CType(resources.GetObject("Button16.Image"), System.Drawing.Image)
        Me.Button16.Location = New System.Drawing.Point(102, 8)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(22, 22)
        Me.Button16.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.Button16, "Поиск")
        '
        'Button17
        '
        Me.Button17.Image = CType(resources.GetObject("Button17.Image"), System.Drawing.Image)
        Me.Button17.Location = New System.Drawing.Point(126, 10)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(26, 26)
        Me.Button17.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.Button17, "Обновить")
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Button18
        '
        Me.Button18.Image = CType(resources.GetObject("Button18.Image"), System.Drawing.Image)
        Me.Button18.Location = New System.Drawing.Point(83, 12)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(22, 22)
        Me.Button18.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.Button18, "Свернуть дерево")
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Button19
        '
        Me.Button19.Image = CType(resources.GetObject("Button19.Image"), System.Drawing.Image)
        Me.Button19.Location = New System.Drawing.Point(44, 12)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(22, 22)
        Me.Button19.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.Button19, "Развернуть дерево")
        Me.Button19.UseVisualStyleBackColor = True
        '
        'Button20
        '
        Me.Button20.Image = CType(resources.GetObject("Button20.Image"), System.Drawing.Image)
        Me.Button20.Location = New System.Drawing.Point(102, 8)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(22, 22)
        Me.Button20.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.Button20, "Поиск")
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckInvNom)
        Me.GroupBox1.Controls.Add(Me.CheckSerNom)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.Button13)
        Me.GroupBox1.Controls.Add(Me.Button12)
        Me.GroupBox1.Controls.Add(Me.txtPeopleMol)
        Me.GroupBox1.Controls.Add(Me.txtPeopleService)
        Me.GroupBox1.Controls.Add(Me.cPeopleService)
        Me.GroupBox1.Controls.Add(Me.cPeopleMol)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Button11)
        Me.GroupBox1.Controls.Add(Me.txtPeople)
        Me.GroupBox1.Controls.Add(Me.Button10)
        Me.GroupBox1.Controls.Add(Me.txtPlace)
        Me.GroupBox1.Controls.Add(Me.cPeople)
        Me.GroupBox1.Controls.Add(Me.cPlacing)
        Me.GroupBox1.Controls.Add(Me.cDop)
        Me.GroupBox1.Controls.Add(Me.cState)
        Me.GroupBox1.Controls.Add(Me.cLiq)
        Me.GroupBox1.Controls.Add(Me.cDriver)
        Me.GroupBox1.Controls.Add(Me.cSupp)
        Me.GroupBox1.Controls.Add(Me.Button8)
        Me.GroupBox1.Controls.Add(Me.Button7)
        Me.GroupBox1.Controls.Add(Me.Button5)
        Me.GroupBox1.Controls.Add(Me.Button4)
        Me.GroupBox1.Controls.Add(Me.Button3)
        Me.GroupBox1.Controls.Add(Me.Button9)
        Me.GroupBox1.Controls.Add(Me.cPlace)
        Me.GroupBox1.Controls.Add(Me.txtLiquidate)
        Me.GroupBox1.Controls.Add(Me.txtMakeDate)
        Me.GroupBox1.Controls.Add(Me.txtGarTo)
        Me.GroupBox1.Controls.Add(Me.txtGarDate)
        Me.GroupBox1.Controls.Add(Me.txtPayDate)
        Me.GroupBox1.Controls.Add(Me.txtWayBillDate)
        Me.GroupBox1.Controls.Add(Me.txtBillDate)
        Me.GroupBox1.Controls.Add(Me.txtDatePlacing1)
        Me.GroupBox1.Controls.Add(Me.txtDatePlacing)
        Me.GroupBox1.Controls.Add(Me.txtDatePost1)
        Me.GroupBox1.Controls.Add(Me.txtDatePost)
        Me.GroupBox1.Controls.Add(Me.cNote)
        Me.GroupBox1.Controls.Add(Me.cProf)
        Me.GroupBox1.Controls.Add(Me.cFioPlacing)
        Me.GroupBox1.Controls.Add(Me.cRas)
        Me.GroupBox1.Controls.Add(Me.cMove)
        Me.GroupBox1.Controls.Add(Me.cKompl)
        Me.GroupBox1.Controls.Add(Me.cPayNom)
        Me.GroupBox1.Controls.Add(Me.cWayBillNom)
        Me.GroupBox1.Controls.Add(Me.cPayDate)
        Me.GroupBox1.Controls.Add(Me.cWayBillDate)
        Me.GroupBox1.Controls.Add(Me.cMakeDate)
        Me.GroupBox1.Controls.Add(Me.cGarPeriod)
        Me.GroupBox1.Controls.Add(Me.cGarDate)
        Me.GroupBox1.Controls.Add(Me.cLiquidate)
        Me.GroupBox1.Controls.Add(Me.cPriceU)
        Me.GroupBox1.Controls.Add(Me.cCourseU)
        Me.GroupBox1.Controls.Add(Me.cPrice)
        Me.GroupBox1.Controls.Add(Me.cGarTo)
        Me.GroupBox1.Controls.Add(Me.cGarNom)
        Me.GroupBox1.Controls.Add(Me.btnList)
        Me.GroupBox1.Controls.Add(Me.cBillDate)
        Me.GroupBox1.Controls.Add(Me.cBillNom)
        Me.GroupBox1.Controls.Add(Me.cInvNom)
        Me.GroupBox1.Controls.Add(Me.cSerNom)
        Me.GroupBox1.Controls.Add(Me.cmbDepot)
        Me.GroupBox1.Controls.Add(Me.Label38)
        Me.GroupBox1.Controls.Add(Me.Label39)
        Me.GroupBox1.Controls.Add(Me.Label40)
        Me.GroupBox1.Controls.Add(Me.cmbSite)
        Me.GroupBox1.Controls.Add(Me.Label37)
        Me.GroupBox1.Controls.Add(Me.CmbShop)
        Me.GroupBox1.Controls.Add(Me.Label36)
        Me.GroupBox1.Controls.Add(Me.cmbFirm)
        Me.GroupBox1.Controls.Add(Me.Label32)
        Me.GroupBox1.Controls.Add(Me.Label28)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.cmbSupp)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.txtWayBillNom)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.txtBillNom)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtInvNom)
        Me.GroupBox1.Controls.Add(Me.txtSerNom)
        Me.GroupBox1.Controls.Add(Me.txtGarNom)
        Me.GroupBox1.Controls.Add(Me.txtPayNom)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtGarPeriod)
        Me.GroupBox1.Controls.Add(Me.Label21)
        Me.GroupBox1.Controls.Add(Me.Label20)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.cmbLiquidate)
        Me.GroupBox1.Controls.Add(Me.cmbDriver)
        Me.GroupBox1.Controls.Add(Me.txtPrice)
        Me.GroupBox1.Controls.Add(Me.Label35)
        Me.GroupBox1.Controls.Add(Me.Label34)
        Me.GroupBox1.Controls.Add(Me.cmbAdd)
        Me.GroupBox1.Controls.Add(Me.cmbPayer)
        Me.GroupBox1.Controls.Add(Me.txtCourseU)
        Me.GroupBox1.Controls.Add(Me.Label26)
        Me.GroupBox1.Controls.Add(Me.txtPriceU)
        Me.GroupBox1.Controls.Add(Me.Label29)
        Me.GroupBox1.Controls.Add(Me.Label24)
        Me.GroupBox1.Controls.Add(Me.Label23)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.txtFioPlacing)
        Me.GroupBox1.Controls.Add(Me.cmbPlacing)
        Me.GroupBox1.Controls.Add(Me.cmbState)
        Me.GroupBox1.Controls.Add(Me.ckbRas)
        Me.GroupBox1.Controls.Add(Me.Label33)
        Me.GroupBox1.Controls.Add(Me.ckbKompl)
        Me.GroupBox1.Controls.Add(Me.ckbMove)
        Me.GroupBox1.Controls.Add(Me.txtProf)
        Me.GroupBox1.Controls.Add(Me.txtNote)
        Me.GroupBox1.Controls.Add(Me.Label31)
        Me.GroupBox1.Controls.Add(Me.Label30)
        Me.GroupBox1.Controls.Add(Me.Label27)
        Me.GroupBox1.Controls.Add(Me.Label25)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Right
        Me.GroupBox1.Location = New System.Drawing.Point(383, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(607, 583)
        Me.GroupBox1.TabIndex = 281
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = " Задайте параметры поиска "
        '
        'CheckInvNom
        '
        Me.CheckInvNom.AutoSize = True
        Me.CheckInvNom.Checked = True
        Me.CheckInvNom.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckInvNom.Location = New System.Drawing.Point(301, 125)
        Me.CheckInvNom.Name = "CheckInvNom"
        Me.CheckInvNom.Size = New System.Drawing.Size(53, 17)
        Me.CheckInvNom.TabIndex = 23
        Me.CheckInvNom.Text = "Точн."
        Me.CheckInvNom.UseVisualStyleBackColor = True
        '
        'CheckSerNom
        '
        Me.CheckSerNom.AutoSize = True
        Me.CheckSerNom.Checked = True
        Me.CheckSerNom.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckSerNom.Location = New System.Drawing.Point(128, 125)
        Me.CheckSerNom.Name = "CheckSerNom"
        Me.CheckSerNom.Size = New System.Drawing.Size(53, 17)
        Me.CheckSerNom.TabIndex = 19
        Me.CheckSerNom.Text = "Точн."
        Me.CheckSerNom.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(257, 541)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(83, 32)
        Me.Button1.TabIndex = 320
        Me.Button1.Text = "Помощь"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button1.UseVisualStyleBackColor = True
        '
        'txtPeopleMol
        '
        Me.txtPeopleMol.Location = New System.Drawing.Point(361, 551)
        Me.txtPeopleMol.MaxLength = 250
        Me.txtPeopleMol.Name = "txtPeopleMol"
        Me.txtPeopleMol.ReadOnly = True
        Me.txtPeopleMol.Size = New System.Drawing.Size(210, 20)
        Me.txtPeopleMol.TabIndex = 162
        '
        'txtPeopleService
        '
        Me.txtPeopleService.Location = New System.Drawing.Point(12, 551)
        Me.txtPeopleService.MaxLength = 250
        Me.txtPeopleService.Name = "txtPeopleService"
        Me.txtPeopleService.ReadOnly = True
        Me.txtPeopleService.Size = New System.Drawing.Size(210, 20)
        Me.txtPeopleService.TabIndex = 124
        '
        'cPeopleService
        '
        Me.cPeopleService.AutoSize = True
        Me.cPeopleService.Location = New System.Drawing.Point(12, 535)
        Me.cPeopleService.Name = "cPeopleService"
        Me.cPeopleService.Size = New System.Drawing.Size(15, 14)
        Me.cPeopleService.TabIndex = 122
        Me.cPeopleService.UseVisualStyleBackColor = True
        '
        'cPeopleMol
        '
        Me.cPeopleMol.AutoSize = True
        Me.cPeopleMol.Location = New System.Drawing.Point(361, 535)
        Me.cPeopleMol.Name = "cPeopleMol"
        Me.cPeopleMol.Size = New System.Drawing.Size(15, 14)
        Me.cPeopleMol.TabIndex = 161
        Me.cPeopleMol.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(44, 534)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(144, 13)
        Me.Label2.TabIndex = 319
        Me.Label2.Text = "Обслуживающий персонал"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(393, 534)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(111, 13)
        Me.Label1.TabIndex = 315
        Me.Label1.Text = "Ответственное лицо"
        '
        'txtPeople
        '
        Me.txtPeople.Location = New System.Drawing.Point(361, 189)
        Me.txtPeople.MaxLength = 250
        Me.txtPeople.Name = "txtPeople"
        Me.txtPeople.ReadOnly = True
        Me.txtPeople.Size = New System.Drawing.Size(210, 20)
        Me.txtPeople.TabIndex = 139
        '
        'txtPlace
        '
        Me.txtPlace.Location = New System.Drawing.Point(361, 149)
        Me.txtPlace.MaxLength = 250
        Me.txtPlace.Name = "txtPlace"
        Me.txtPlace.ReadOnly = True
        Me.txtPlace.Size = New System.Drawing.Size(210, 20)
        Me.txtPlace.TabIndex = 136
        '
        'cPeople
        '
        Me.cPeople.AutoSize = True
        Me.cPeople.Location = New System.Drawing.Point(361, 173)
        Me.cPeople.Name = "cPeople"
        Me.cPeople.Size = New System.Drawing.Size(15, 14)
        Me.cPeople.TabIndex = 138
        Me.cPeople.UseVisualStyleBackColor = True
        '
        'cPlacing
        '
        Me.cPlacing.AutoSize = True
        Me.cPlacing.Location = New System.Drawing.Point(361, 494)
        Me.cPlacing.Name = "cPlacing"
        Me.cPlacing.Size = New System.Drawing.Size(15, 14)
        Me.cPlacing.TabIndex = 158
        Me.cPlacing.UseVisualStyleBackColor = True
        '
        'cDop
        '
        Me.cDop.AutoSize = True
        Me.cDop.Location = New System.Drawing.Point(361, 454)
        Me.cDop.Name = "cDop"
        Me.cDop.Size = New System.Drawing.Size(15, 14)
        Me.cDop.TabIndex = 155
        Me.cDop.UseVisualStyleBackColor = True
        '
        'cState
        '
        Me.cState.AutoSize = True
        Me.cState.Location = New System.Drawing.Point(361, 414)
        Me.cState.Name = "cState"
        Me.cState.Size = New System.Drawing.Size(15, 14)
        Me.cState.TabIndex = 152
        Me.cState.UseVisualStyleBackColor = True
        '
        'cLiq
        '
        Me.cLiq.AutoSize = True
        Me.cLiq.Location = New System.Drawing.Point(361, 334)
        Me.cLiq.Name = "cLiq"
        Me.cLiq.Size = New System.Drawing.Size(15, 14)
        Me.cLiq.TabIndex = 148
        Me.cLiq.UseVisualStyleBackColor = True
        '
        'cDriver
        '
        Me.cDriver.AutoSize = True
        Me.cDriver.Location = New System.Drawing.Point(361, 294)
        Me.cDriver.Name = "cDriver"
        Me.cDriver.Size = New System.Drawing.Size(15, 14)
        Me.cDriver.TabIndex = 145
        Me.cDriver.UseVisualStyleBackColor = True
        '
        'cSupp
        '
        Me.cSupp.AutoSize = True
        Me.cSupp.Location = New System.Drawing.Point(361, 254)
        Me.cSupp.Name = "cSupp"
        Me.cSupp.Size = New System.Drawing.Size(15, 14)
        Me.cSupp.TabIndex = 142
        Me.cSupp.UseVisualStyleBackColor = True
        '
        'cPlace
        '
        Me.cPlace.AutoSize = True
        Me.cPlace.Location = New System.Drawing.Point(361, 133)
        Me.cPlace.Name = "cPlace"
        Me.cPlace.Size = New System.Drawing.Size(15, 14)
        Me.cPlace.TabIndex = 135
        Me.cPlace.UseVisualStyleBackColor = True
        '
        'txtLiquidate
        '
        Me.txtLiquidate.Checked = False
        Me.txtLiquidate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtLiquidate.Location = New System.Drawing.Point(12, 348)
        Me.txtLiquidate.Name = "txtLiquidate"
        Me.txtLiquidate.ShowCheckBox = True
        Me.txtLiquidate.Size = New System.Drawing.Size(96, 20)
        Me.txtLiquidate.TabIndex = 88
        '
        'txtMakeDate
        '
        Me.txtMakeDate.Checked = False
        Me.txtMakeDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtMakeDate.Location = New System.Drawing.Point(126, 303)
        Me.txtMakeDate.Name = "txtMakeDate"
        Me.txtMakeDate.ShowCheckBox = True
        Me.txtMakeDate.Size = New System.Drawing.Size(98, 20)
        Me.txtMakeDate.TabIndex = 79
        '
        'txtGarTo
        '
        Me.txtGarTo.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtGarTo.Location = New System.Drawing.Point(12, 303)
        Me.txtGarTo.Name = "txtGarTo"
        Me.txtGarTo.Size = New System.Drawing.Size(96, 20)
        Me.txtGarTo.TabIndex = 70
        '
        'txtGarDate
        '
        Me.txtGarDate.Checked = False
        Me.txtGarDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtGarDate.Location = New System.Drawing.Point(126, 258)
        Me.txtGarDate.Name = "txtGarDate"
        Me.txtGarDate.ShowCheckBox = True
        Me.txtGarDate.Size = New System.Drawing.Size(98, 20)
        Me.txtGarDate.TabIndex = 60
        '
        'txtPayDate
        '
        Me.txtPayDate.Checked = False
        Me.txtPayDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtPayDate.Location = New System.Drawing.Point(244, 213)
        Me.txtPayDate.Name = "txtPayDate"
        Me.txtPayDate.ShowCheckBox = True
        Me.txtPayDate.Size = New System.Drawing.Size(96, 20)
        Me.txtPayDate.TabIndex = 38
        '
        'txtWayBillDate
        '
        Me.txtWayBillDate.Checked = False
        Me.txtWayBillDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtWayBillDate.Location = New System.Drawing.Point(12, 213)
        Me.txtWayBillDate.Name = "txtWayBillDate"
        Me.txtWayBillDate.ShowCheckBox = True
        Me.txtWayBillDate.Size = New System.Drawing.Size(96, 20)
        Me.txtWayBillDate.TabIndex = 34
        '
        'txtBillDate
        '
        Me.txtBillDate.Checked = False
        Me.txtBillDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtBillDate.Location = New System.Drawing.Point(128, 168)
        Me.txtBillDate.Name = "txtBillDate"
        Me.txtBillDate.ShowCheckBox = True
        Me.txtBillDate.Size = New System.Drawing.Size(96, 20)
        Me.txtBillDate.TabIndex = 30
        '
        'txtDatePlacing1
        '
        Me.txtDatePlacing1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDatePlacing1.Location = New System.Drawing.Point(185, 79)
        Me.txtDatePlacing1.Name = "txtDatePlacing1"
        Me.txtDatePlacing1.Size = New System.Drawing.Size(85, 20)
        Me.txtDatePlacing1.TabIndex = 15
        '
        'txtDatePlacing
        '
        Me.txtDatePlacing.Checked = False
        Me.txtDatePlacing.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDatePlacing.Location = New System.Drawing.Point(72, 79)
        Me.txtDatePlacing.Name = "txtDatePlacing"
        Me.txtDatePlacing.ShowCheckBox = True
        Me.txtDatePlacing.Size = New System.Drawing.Size(97, 20)
        Me.txtDatePlacing.TabIndex = 12
        '
        'txtDatePost1
        '
        Me.txtDatePost1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDatePost1.Location = New System.Drawing.Point(185, 35)
        Me.txtDatePost1.Name = "txtDatePost1"
        Me.txtDatePost1.Size = New System.Drawing.Size(85, 20)
        Me.txtDatePost1.TabIndex = 9
        '
        'txtDatePost
        '
        Me.txtDatePost.Checked = False
        Me.txtDatePost.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDatePost.Location = New System.Drawing.Point(72, 35)
        Me.txtDatePost.Name = "txtDatePost"
        Me.txtDatePost.ShowCheckBox = True
        Me.txtDatePost.Size = New System.Drawing.Size(97, 20)
        Me.txtDatePost.TabIndex = 7
        '
        'cNote
        '
        Me.cNote.Location = New System.Drawing.Point(12, 421)
        Me.cNote.Name = "cNote"
        Me.cNote.Size = New System.Drawing.Size(16, 16)
        Me.cNote.TabIndex = 112
        Me.cNote.Text = "CheckBox23"
        '
        'cProf
        '
        Me.cProf.Location = New System.Drawing.Point(244, 376)
        Me.cProf.Name = "cProf"
        Me.cProf.Size = New System.Drawing.Size(16, 16)
        Me.cProf.TabIndex = 108
        Me.cProf.Text = "CheckBox22"
        '
        'cFioPlacing
        '
        Me.cFioPlacing.Location = New System.Drawing.Point(12, 376)
        Me.cFioPlacing.Name = "cFioPlacing"
        Me.cFioPlacing.Size = New System.Drawing.Size(16, 16)
        Me.cFioPlacing.TabIndex = 103
        Me.cFioPlacing.Text = "CheckBox21"
        '
        'cRas
        '
        Me.cRas.Location = New System.Drawing.Point(12, 516)
        Me.cRas.Name = "cRas"
        Me.cRas.Size = New System.Drawing.Size(16, 16)
        Me.cRas.TabIndex = 118
        Me.cRas.Text = "CheckBox20"
        '
        'cMove
        '
        Me.cMove.Location = New System.Drawing.Point(12, 500)
        Me.cMove.Name = "cMove"
        Me.cMove.Size = New System.Drawing.Size(16, 16)
        Me.cMove.TabIndex = 117
        Me.cMove.Text = "CheckBox19"
        '
        'cKompl
        '
        Me.cKompl.Location = New System.Drawing.Point(12, 484)
        Me.cKompl.Name = "cKompl"
        Me.cKompl.Size = New System.Drawing.Size(16, 16)
        Me.cKompl.TabIndex = 116
        Me.cKompl.Text = "CheckBox18"
        '
        'cPayNom
        '
        Me.cPayNom.Location = New System.Drawing.Point(127, 196)
        Me.cPayNom.Name = "cPayNom"
        Me.cPayNom.Size = New System.Drawing.Size(16, 16)
        Me.cPayNom.TabIndex = 35
        Me.cPayNom.Text = "CheckBox17"
        '
        'cWayBillNom
        '
        Me.cWayBillNom.Location = New System.Drawing.Point(244, 151)
        Me.cWayBillNom.Name = "cWayBillNom"
        Me.cWayBillNom.Size = New System.Drawing.Size(16, 16)
        Me.cWayBillNom.TabIndex = 31
        Me.cWayBillNom.Text = "CheckBox16"
        '
        'cPayDate
        '
        Me.cPayDate.Location = New System.Drawing.Point(244, 196)
        Me.cPayDate.Name = "cPayDate"
        Me.cPayDate.Size = New System.Drawing.Size(16, 16)
        Me.cPayDate.TabIndex = 37
        Me.cPayDate.Text = "CheckBox15"
        '
        'cWayBillDate
        '
        Me.cWayBillDate.Location = New System.Drawing.Point(12, 196)
        Me.cWayBillDate.Name = "cWayBillDate"
        Me.cWayBillDate.Size = New System.Drawing.Size(16, 16)
        Me.cWayBillDate.TabIndex = 33
        Me.cWayBillDate.Text = "CheckBox14"
        '
        'cMakeDate
        '
        Me.cMakeDate.Location = New System.Drawing.Point(126, 286)
        Me.cMakeDate.Name = "cMakeDate"
        Me.cMakeDate.Size = New System.Drawing.Size(16, 16)
        Me.cMakeDate.TabIndex = 75
        Me.cMakeDate.Text = "CheckBox13"
        '
        'cGarPeriod
        '
        Me.cGarPeriod.Location = New System.Drawing.Point(244, 241)
        Me.cGarPeriod.Name = "cGarPeriod"
        Me.cGarPeriod.Size = New System.Drawing.Size(16, 16)
        Me.cGarPeriod.TabIndex = 63
        Me.cGarPeriod.Text = "CheckBox12"
        '
        'cGarDate
        '
        Me.cGarDate.Location = New System.Drawing.Point(126, 241)
        Me.cGarDate.Name = "cGarDate"
        Me.cGarDate.Size = New System.Drawing.Size(16, 16)
        Me.cGarDate.TabIndex = 57
        Me.cGarDate.Text = "CheckBox11"
        '
        'cLiquidate
        '
        Me.cLiquidate.Location = New System.Drawing.Point(12, 331)
        Me.cLiquidate.Name = "cLiquidate"
        Me.cLiquidate.Size = New System.Drawing.Size(16, 16)
        Me.cLiquidate.TabIndex = 87
        Me.cLiquidate.Text = "CheckBox10"
        '
        'cPriceU
        '
        Me.cPriceU.Location = New System.Drawing.Point(244, 331)
        Me.cPriceU.Name = "cPriceU"
        Me.cPriceU.Size = New System.Drawing.Size(16, 16)
        Me.cPriceU.TabIndex = 91
        Me.cPriceU.Text = "CheckBox9"
        '
        'cCourseU
        '
        Me.cCourseU.Location = New System.Drawing.Point(126, 331)
        Me.cCourseU.Name = "cCourseU"
        Me.cCourseU.Size = New System.Drawing.Size(16, 16)
        Me.cCourseU.TabIndex = 89
        Me.cCourseU.Text = "CheckBox8"
        '
        'cPrice
        '
        Me.cPrice.Location = New System.Drawing.Point(244, 286)
        Me.cPrice.Name = "cPrice"
        Me.cPrice.Size = New System.Drawing.Size(16, 16)
        Me.cPrice.TabIndex = 85
        Me.cPrice.Text = "CheckBox7"
        '
        'cGarTo
        '
        Me.cGarTo.Location = New System.Drawing.Point(12, 286)
        Me.cGarTo.Name = "cGarTo"
        Me.cGarTo.Size = New System.Drawing.Size(16, 16)
        Me.cGarTo.TabIndex = 69
        Me.cGarTo.Text = "CheckBox6"
        '
        'cGarNom
        '
        Me.cGarNom.Location = New System.Drawing.Point(12, 241)
        Me.cGarNom.Name = "cGarNom"
        Me.cGarNom.Size = New System.Drawing.Size(16, 16)
        Me.cGarNom.TabIndex = 51
        Me.cGarNom.Text = "CheckBox5"
        '
        'cBillDate
        '
        Me.cBillDate.Location = New System.Drawing.Point(128, 151)
        Me.cBillDate.Name = "cBillDate"
        Me.cBillDate.Size = New System.Drawing.Size(16, 16)
        Me.cBillDate.TabIndex = 29
        Me.cBillDate.Text = "CheckBox4"
        '
        'cBillNom
        '
        Me.cBillNom.Location = New System.Drawing.Point(12, 151)
        Me.cBillNom.Name = "cBillNom"
        Me.cBillNom.Size = New System.Drawing.Size(16, 16)
        Me.cBillNom.TabIndex = 25
        Me.cBillNom.Text = "CheckBox3"
        '
        'cInvNom
        '
        Me.cInvNom.Location = New System.Drawing.Point(185, 107)
        Me.cInvNom.Name = "cInvNom"
        Me.cInvNom.Size = New System.Drawing.Size(16, 16)
        Me.cInvNom.TabIndex = 20
        Me.cInvNom.Text = "CheckBox2"
        '
        'cSerNom
        '
        Me.cSerNom.Location = New System.Drawing.Point(12, 107)
        Me.cSerNom.Name = "cSerNom"
        Me.cSerNom.Size = New System.Drawing.Size(16, 16)
        Me.cSerNom.TabIndex = 16
        Me.cSerNom.Text = "CheckBox1"
        '
        'cmbDepot
        '
        Me.cmbDepot.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDepot.Location = New System.Drawing.Point(361, 229)
        Me.cmbDepot.MaxDropDownItems = 25
        Me.cmbDepot.Name = "cmbDepot"
        Me.cmbDepot.Size = New System.Drawing.Size(232, 21)
        Me.cmbDepot.TabIndex = 141
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(393, 211)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(38, 13)
        Me.Label38.TabIndex = 296
        Me.Label38.Text = "Склад"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(393, 172)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(60, 13)
        Me.Label39.TabIndex = 294
        Me.Label39.Text = "Сотрудник"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(393, 132)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(83, 13)
        Me.Label40.TabIndex = 292
        Me.Label40.Text = "Рабочее место"
        '
        'cmbSite
        '
        Me.cmbSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSite.Location = New System.Drawing.Point(361, 109)
        Me.cmbSite.MaxDropDownItems = 25
        Me.cmbSite.Name = "cmbSite"
        Me.cmbSite.Size = New System.Drawing.Size(232, 21)
        Me.cmbSite.TabIndex = 134
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(393, 92)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(49, 13)
        Me.Label37.TabIndex = 290
        Me.Label37.Text = "Участок"
        '
        'CmbShop
        '
        Me.CmbShop.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbShop.Location = New System.Drawing.Point(361, 69)
        Me.CmbShop.MaxDropDownItems = 25
        Me.CmbShop.Name = "CmbShop"
        Me.CmbShop.Size = New System.Drawing.Size(232, 21)
        Me.CmbShop.TabIndex = 132
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(393, 53)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(87, 13)
        Me.Label36.TabIndex = 288
        Me.Label36.Text = "Подразделение"
        '
        'cmbFirm
        '
        Me.cmbFirm.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbFirm.Location = New System.Drawing.Point(361, 29)
        Me.cmbFirm.MaxDropDownItems = 25
        Me.cmbFirm.Name = "cmbFirm"
        Me.cmbFirm.Size = New System.Drawing.Size(232, 21)
        Me.cmbFirm.TabIndex = 130
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(393, 10)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(74, 13)
        Me.Label32.TabIndex = 286
        Me.Label32.Text = "Организация"
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(115, 16)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(120, 16)
        Me.Label28.TabIndex = 282
        Me.Label28.Text = "Период поступлений"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(123, 60)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(112, 16)
        Me.Label22.TabIndex = 228
        Me.Label22.Text = "Период установок"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmbSupp
        '
        Me.cmbSupp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSupp.Location = New System.Drawing.Point(361, 270)
        Me.cmbSupp.MaxDropDownItems = 25
        Me.cmbSupp.Name = "cmbSupp"
        Me.cmbSupp.Size = New System.Drawing.Size(210, 21)
        Me.cmbSupp.TabIndex = 143
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(393, 253)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 13)
        Me.Label3.TabIndex = 271
        Me.Label3.Text = "Поставщик"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(28, 196)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(63, 13)
        Me.Label9.TabIndex = 215
        Me.Label9.Text = "Дата накл."
        '
        'txtWayBillNom
        '
        Me.txtWayBillNom.Location = New System.Drawing.Point(244, 168)
        Me.txtWayBillNom.MaxLength = 30
        Me.txtWayBillNom.Name = "txtWayBillNom"
        Me.txtWayBillNom.Size = New System.Drawing.Size(96, 20)
        Me.txtWayBillNom.TabIndex = 32
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(28, 107)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(96, 13)
        Me.Label4.TabIndex = 210
        Me.Label4.Text = "Серийный  номер"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(260, 151)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(50, 13)
        Me.Label8.TabIndex = 214
        Me.Label8.Text = "Накл. №"
        '
        'txtBillNom
        '
        Me.txtBillNom.Location = New System.Drawing.Point(12, 168)
        Me.txtBillNom.MaxLength = 30
        Me.txtBillNom.Name = "txtBillNom"
        Me.txtBillNom.Size = New System.Drawing.Size(96, 20)
        Me.txtBillNom.TabIndex = 27
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(28, 151)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 13)
        Me.Label6.TabIndex = 212
        Me.Label6.Text = "№ счета"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(144, 151)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(33, 13)
        Me.Label7.TabIndex = 213
        Me.Label7.Text = "Дата"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(201, 107)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(111, 13)
        Me.Label5.TabIndex = 211
        Me.Label5.Text = "Инвентарный номер"
        '
        'txtInvNom
        '
        Me.txtInvNom.Location = New System.Drawing.Point(185, 123)
        Me.txtInvNom.MaxLength = 40
        Me.txtInvNom.Name = "txtInvNom"
        Me.txtInvNom.Size = New System.Drawing.Size(110, 20)
        Me.txtInvNom.TabIndex = 22
        '
        'txtSerNom
        '
        Me.txtSerNom.Location = New System.Drawing.Point(12, 123)
        Me.txtSerNom.MaxLength = 40
        Me.txtSerNom.Name = "txtSerNom"
        Me.txtSerNom.Size = New System.Drawing.Size(110, 20)
        Me.txtSerNom.TabIndex = 18
        '
        'txtGarNom
        '
        Me.txtGarNom.Location = New System.Drawing.Point(12, 258)
        Me.txtGarNom.MaxLength = 30
        Me.txtGarNom.Name = "txtGarNom"
        Me.txtGarNom.Size = New System.Drawing.Size(96, 20)
        Me.txtGarNom.TabIndex = 53
        '
        'txtPayNom
        '
        Me.txtPayNom.Location = New System.Drawing.Point(127, 213)
        Me.txtPayNom.MaxLength = 30
        Me.txtPayNom.Name = "txtPayNom"
        Me.txtPayNom.Size = New System.Drawing.Size(97, 20)
        Me.txtPayNom.TabIndex = 36
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(28, 286)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(69, 13)
        Me.Label15.TabIndex = 221
        Me.Label15.Text = "Гарантия до"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(260, 241)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(67, 13)
        Me.Label14.TabIndex = 220
        Me.Label14.Text = "Срок гаран."
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(144, 241)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(20, 13)
        Me.Label13.TabIndex = 219
        Me.Label13.Text = "От"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(28, 241)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(72, 13)
        Me.Label12.TabIndex = 218
        Me.Label12.Text = "Гаран. талон"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(260, 196)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(20, 13)
        Me.Label11.TabIndex = 217
        Me.Label11.Text = "От"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(143, 196)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(49, 13)
        Me.Label10.TabIndex = 216
        Me.Label10.Text = "Плат. №"
        '
        'txtGarPeriod
        '
        Me.txtGarPeriod.Location = New System.Drawing.Point(244, 258)
        Me.txtGarPeriod.MaxLength = 20
        Me.txtGarPeriod.Name = "txtGarPeriod"
        Me.txtGarPeriod.Size = New System.Drawing.Size(96, 20)
        Me.txtGarPeriod.TabIndex = 67
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(393, 333)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(113, 13)
        Me.Label21.TabIndex = 227
        Me.Label21.Text = "Причина ликвидации"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(28, 331)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(63, 13)
        Me.Label20.TabIndex = 226
        Me.Label20.Text = "Дата ликв."
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(144, 286)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(56, 13)
        Me.Label19.TabIndex = 225
        Me.Label19.Text = "Дата изг."
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(393, 293)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(52, 13)
        Me.Label18.TabIndex = 224
        Me.Label18.Text = "Драйвер"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(260, 286)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(33, 13)
        Me.Label16.TabIndex = 222
        Me.Label16.Text = "Цена"
        '
        'cmbLiquidate
        '
        Me.cmbLiquidate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLiquidate.Location = New System.Drawing.Point(361, 350)
        Me.cmbLiquidate.MaxDropDownItems = 25
        Me.cmbLiquidate.Name = "cmbLiquidate"
        Me.cmbLiquidate.Size = New System.Drawing.Size(210, 21)
        Me.cmbLiquidate.TabIndex = 149
        '
        'cmbDriver
        '
        Me.cmbDriver.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDriver.Location = New System.Drawing.Point(361, 310)
        Me.cmbDriver.MaxDropDownItems = 25
        Me.cmbDriver.Name = "cmbDriver"
        Me.cmbDriver.Size = New System.Drawing.Size(210, 21)
        Me.cmbDriver.TabIndex = 146
        '
        'txtPrice
        '
        Me.txtPrice.Location = New System.Drawing.Point(244, 303)
        Me.txtPrice.MaxLength = 30
        Me.txtPrice.Name = "txtPrice"
        Me.txtPrice.Size = New System.Drawing.Size(96, 20)
        Me.txtPrice.TabIndex = 86
        Me.txtPrice.Text = "0"
        Me.txtPrice.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(393, 453)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(70, 13)
        Me.Label35.TabIndex = 278
        Me.Label35.Text = "Дополнение"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(393, 373)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(71, 13)
        Me.Label34.TabIndex = 277
        Me.Label34.Text = "Плательщик"
        '
        'cmbAdd
        '
        Me.cmbAdd.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAdd.Location = New System.Drawing.Point(361, 470)
        Me.cmbAdd.MaxDropDownItems = 25
        Me.cmbAdd.Name = "cmbAdd"
        Me.cmbAdd.Size = New System.Drawing.Size(210, 21)
        Me.cmbAdd.TabIndex = 156
        '
        'cmbPayer
        '
        Me.cmbPayer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPayer.Location = New System.Drawing.Point(361, 390)
        Me.cmbPayer.MaxDropDownItems = 25
        Me.cmbPayer.Name = "cmbPayer"
        Me.cmbPayer.Size = New System.Drawing.Size(232, 21)
        Me.cmbPayer.TabIndex = 151
        '
        'txtCourseU
        '
        Me.txtCourseU.Location = New System.Drawing.Point(126, 348)
        Me.txtCourseU.MaxLength = 15
        Me.txtCourseU.Name = "txtCourseU"
        Me.txtCourseU.Size = New System.Drawing.Size(98, 20)
        Me.txtCourseU.TabIndex = 90
        Me.txtCourseU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(142, 331)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(55, 13)
        Me.Label26.TabIndex = 275
        Me.Label26.Text = "Курс У.Е."
        '
        'txtPriceU
        '
        Me.txtPriceU.Location = New System.Drawing.Point(244, 348)
        Me.txtPriceU.MaxLength = 15
        Me.txtPriceU.Name = "txtPriceU"
        Me.txtPriceU.Size = New System.Drawing.Size(96, 20)
        Me.txtPriceU.TabIndex = 92
        Me.txtPriceU.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(260, 331)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(57, 13)
        Me.Label29.TabIndex = 276
        Me.Label29.Text = "Цена У.Е."
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(393, 493)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(105, 13)
        Me.Label24.TabIndex = 230
        Me.Label24.Text = "Причина установки"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(28, 376)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(121, 13)
        Me.Label23.TabIndex = 229
        Me.Label23.Text = "Кто произв. установку"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(393, 412)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(61, 13)
        Me.Label17.TabIndex = 223
        Me.Label17.Text = "Состояние"
        '
        'txtFioPlacing
        '
        Me.txtFioPlacing.Location = New System.Drawing.Point(12, 393)
        Me.txtFioPlacing.MaxLength = 30
        Me.txtFioPlacing.Name = "txtFioPlacing"
        Me.txtFioPlacing.Size = New System.Drawing.Size(212, 20)
        Me.txtFioPlacing.TabIndex = 105
        '
        'cmbPlacing
        '
        Me.cmbPlacing.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPlacing.Location = New System.Drawing.Point(361, 510)
        Me.cmbPlacing.MaxDropDownItems = 25
        Me.cmbPlacing.Name = "cmbPlacing"
        Me.cmbPlacing.Size = New System.Drawing.Size(210, 21)
        Me.cmbPlacing.TabIndex = 159
        '
        'cmbState
        '
        Me.cmbState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbState.Location = New System.Drawing.Point(361, 430)
        Me.cmbState.MaxDropDownItems = 25
        Me.cmbState.Name = "cmbState"
        Me.cmbState.Size = New System.Drawing.Size(210, 21)
        Me.cmbState.TabIndex = 153
        '
        'ckbRas
        '
        Me.ckbRas.Location = New System.Drawing.Point(190, 516)
        Me.ckbRas.Name = "ckbRas"
        Me.ckbRas.Size = New System.Drawing.Size(16, 16)
        Me.ckbRas.TabIndex = 121
        Me.ckbRas.Text = "CheckBox1"
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(30, 516)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(120, 16)
        Me.Label33.TabIndex = 267
        Me.Label33.Text = "Допускает товары"
        '
        'ckbKompl
        '
        Me.ckbKompl.Location = New System.Drawing.Point(190, 484)
        Me.ckbKompl.Name = "ckbKompl"
        Me.ckbKompl.Size = New System.Drawing.Size(16, 16)
        Me.ckbKompl.TabIndex = 119
        '
        'ckbMove
        '
        Me.ckbMove.Location = New System.Drawing.Point(190, 500)
        Me.ckbMove.Name = "ckbMove"
        Me.ckbMove.Size = New System.Drawing.Size(16, 16)
        Me.ckbMove.TabIndex = 120
        '
        'txtProf
        '
        Me.txtProf.Location = New System.Drawing.Point(244, 393)
        Me.txtProf.MaxLength = 30
        Me.txtProf.Name = "txtProf"
        Me.txtProf.Size = New System.Drawing.Size(96, 20)
        Me.txtProf.TabIndex = 110
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(12, 438)
        Me.txtNote.MaxLength = 250
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNote.Size = New System.Drawing.Size(328, 40)
        Me.txtNote.TabIndex = 115
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(30, 484)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(152, 16)
        Me.Label31.TabIndex = 237
        Me.Label31.Text = "Содержит комплектующие"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(28, 421)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(70, 13)
        Me.Label30.TabIndex = 235
        Me.Label30.Text = "Примечание"
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(30, 500)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(160, 16)
        Me.Label27.TabIndex = 232
        Me.Label27.Text = "Вести историю перемещений"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(260, 376)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(80, 13)
        Me.Label25.TabIndex = 231
        Me.Label25.Text = "Период. проф."
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.GroupBox8)
        Me.SplitContainer1.Panel1.Controls.Add(Me.pctDepot)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBox4)
        Me.SplitContainer1.Size = New System.Drawing.Size(383, 583)
        Me.SplitContainer1.SplitterDistance = 281
        Me.SplitContainer1.TabIndex = 284
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.pct5)
        Me.GroupBox8.Controls.Add(Me.pct4)
        Me.GroupBox8.Controls.Add(Me.pct3)
        Me.GroupBox8.Controls.Add(Me.pct2)
        Me.GroupBox8.Controls.Add(Me.pct1)
        Me.GroupBox8.Controls.Add(Me.PictureBox1)
        Me.GroupBox8.Controls.Add(Me.trv)
        Me.GroupBox8.Controls.Add(Me.GroupBox9)
        Me.GroupBox8.Controls.Add(Me.GroupBox11)
        Me.GroupBox8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox8.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(383, 281)
        Me.GroupBox8.TabIndex = 298
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = " Организация, подразделение, отдел "
        '
        'pct5
        '
        Me.pct5.Image = CType(resources.GetObject("pct5.Image"), System.Drawing.Image)
        Me.pct5.Location = New System.Drawing.Point(249, 140)
        Me.pct5.Name = "pct5"
        Me.pct5.Size = New System.Drawing.Size(29, 27)
        Me.pct5.TabIndex = 317
        Me.pct5.TabStop = False
        Me.pct5.Visible = False
        '
        'pct4
        '
        Me.pct4.Image = CType(resources.GetObject("pct4.Image"), System.Drawing.Image)
        Me.pct4.Location = New System.Drawing.Point(211, 140)
        Me.pct4.Name = "pct4"
        Me.pct4.Size = New System.Drawing.Size(29, 27)
        Me.pct4.TabIndex = 316
        Me.pct4.TabStop = False
        Me.pct4.Visible = False
        '
        'pct3
        '
        Me.pct3.Image = CType(resources.GetObject("pct3.Image"), System.Drawing.Image)
        Me.pct3.Location = New System.Drawing.Point(176, 140)
        Me.pct3.Name = "pct3"
        Me.pct3.Size = New System.Drawing.Size(29, 27)
        Me.pct3.TabIndex = 315
        Me.pct3.TabStop = False
        Me.pct3.Visible = False
        '
        'pct2
        '
        Me.pct2.Image = CType(resources.GetObject("pct2.Image"), System.Drawing.Image)
        Me.pct2.Location = New System.Drawing.Point(141, 140)
        Me.pct2.Name = "pct2"
        Me.pct2.Size = New System.Drawing.Size(29, 27)
        Me.pct2.TabIndex = 314
        Me.pct2.TabStop = False
        Me.pct2.Visible = False
        '
        'pct1
        '
        Me.pct1.Image = CType(resources.GetObject("pct1.Image"), System.Drawing.Image)
        Me.pct1.Location = New System.Drawing.Point(106, 140)
        Me.pct1.Name = "pct1"
        Me.pct1.Size = New System.Drawing.Size(29, 27)
        Me.pct1.TabIndex = 313
        Me.pct1.TabStop = False
        Me.pct1.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(73, 104)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox1.TabIndex = 312
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'trv
        '
        Me.trv.CheckBoxes = True
        Me.trv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trv.FullRowSelect = True
        Me.trv.HideSelection = False
        Me.trv.HotTracking = True
        Me.trv.Location = New System.Drawing.Point(3, 48)
        Me.trv.Name = "trv"
        Me.trv.Size = New System.Drawing.Size(377, 192)
        Me.trv.TabIndex = 311
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Button6)
        Me.GroupBox9.Controls.Add(Me.Button14)
        Me.GroupBox9.Controls.Add(Me.Button15)
        Me.GroupBox9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox9.Location = New System.Drawing.Point(3, 240)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(377, 38)
        Me.GroupBox9.TabIndex = 310
        Me.GroupBox9.TabStop = False
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.CheckBox3)
        Me.GroupBox11.Controls.Add(Me.Button16)
        Me.GroupBox11.Controls.Add(Me.TextBox2)
        Me.GroupBox11.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox11.Location = New System.Drawing.Point(3, 16)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(377, 32)
        Me.GroupBox11.TabIndex = 309
        Me.GroupBox11.TabStop = False
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(130, 11)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(107, 17)
        Me.CheckBox3.TabIndex = 3
        Me.CheckBox3.Text = "Первый символ"
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(8, 9)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(94, 20)
        Me.TextBox2.TabIndex = 1
        '
        'pctDepot
        '
        Me.pctDepot.Image = CType(resources.GetObject("pctDepot.Image"), System.Drawing.Image)
        Me.pctDepot.Location = New System.Drawing.Point(220, 69)
        Me.pctDepot.Name = "pctDepot"
        Me.pctDepot.Size = New System.Drawing.Size(26, 23)
        Me.pctDepot.TabIndex = 297
        Me.pctDepot.TabStop = False
        Me.pctDepot.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.trv1)
        Me.GroupBox4.Controls.Add(Me.GroupBox5)
        Me.GroupBox4.Controls.Add(Me.GroupBox6)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox4.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(383, 298)
        Me.GroupBox4.TabIndex = 17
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
        Me.trv1.Size = New System.Drawing.Size(377, 209)
        Me.trv1.TabIndex = 311
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Button17)
        Me.GroupBox5.Controls.Add(Me.Button18)
        Me.GroupBox5.Controls.Add(Me.Button19)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox5.Location = New System.Drawing.Point(3, 257)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(377, 38)
        Me.GroupBox5.TabIndex = 310
        Me.GroupBox5.TabStop = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.CheckBox2)
        Me.GroupBox6.Controls.Add(Me.Button20)
        Me.GroupBox6.Controls.Add(Me.TextBox1)
        Me.GroupBox6.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox6.Location = New System.Drawing.Point(3, 16)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(377, 32)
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
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(8, 9)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(94, 20)
        Me.TextBox1.TabIndex = 1
        '
        'frmSeek
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(990, 583)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmSeek"
        Me.Text = "Поиск устройств"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        CType(Me.pct5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        CType(Me.pctDepot, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
