<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class repo_SeleCertificateInput1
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(repo_SeleCertificateInput1))
        Me.Fio6 = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.Fio5 = New System.Windows.Forms.TextBox
        Me.Dol5 = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.Fio3 = New System.Windows.Forms.TextBox
        Me.Dol3 = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Td = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Z1 = New System.Windows.Forms.TextBox
        Me.Z2 = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.Dor = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.Tu = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.Har1 = New System.Windows.Forms.TextBox
        Me.Har2 = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.Y = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Price = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.M = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.N2 = New System.Windows.Forms.TextBox
        Me.N1 = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.fldSn = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Okfo = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.fldIn = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.C1 = New System.Windows.Forms.TextBox
        Me.Adr1 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.NameOrg1 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Bank12 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Bank11 = New System.Windows.Forms.TextBox
        Me.Tel1 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.rash = New System.Windows.Forms.TextBox
        Me.dolDir = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Bank21 = New System.Windows.Forms.TextBox
        Me.Tel2 = New System.Windows.Forms.TextBox
        Me.Rash1 = New System.Windows.Forms.TextBox
        Me.DolDir1 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.NameOrg2 = New System.Windows.Forms.TextBox
        Me.Adr2 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.C2 = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Bank22 = New System.Windows.Forms.TextBox
        Me.Osn2 = New System.Windows.Forms.TextBox
        Me.Osn1 = New System.Windows.Forms.TextBox
        Me.Np = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Dp = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Fio4 = New System.Windows.Forms.TextBox
        Me.Dol4 = New System.Windows.Forms.TextBox
        Me.Fio2 = New System.Windows.Forms.TextBox
        Me.Fio1 = New System.Windows.Forms.TextBox
        Me.Dol1 = New System.Windows.Forms.TextBox
        Me.Dol2 = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.MenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Fio6
        '
        Me.Fio6.Location = New System.Drawing.Point(128, 415)
        Me.Fio6.MaxLength = 40
        Me.Fio6.Name = "Fio6"
        Me.Fio6.Size = New System.Drawing.Size(120, 20)
        Me.Fio6.TabIndex = 142
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(144, 399)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(75, 13)
        Me.Label29.TabIndex = 156
        Me.Label29.Text = "Гл. бухгалтер"
        '
        'Fio5
        '
        Me.Fio5.Location = New System.Drawing.Point(640, 415)
        Me.Fio5.MaxLength = 40
        Me.Fio5.Name = "Fio5"
        Me.Fio5.Size = New System.Drawing.Size(112, 20)
        Me.Fio5.TabIndex = 151
        '
        'Dol5
        '
        Me.Dol5.Location = New System.Drawing.Point(512, 415)
        Me.Dol5.MaxLength = 30
        Me.Dol5.Name = "Dol5"
        Me.Dol5.Size = New System.Drawing.Size(120, 20)
        Me.Dol5.TabIndex = 150
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(512, 399)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(45, 13)
        Me.Label28.TabIndex = 155
        Me.Label28.Text = "Принял"
        '
        'Fio3
        '
        Me.Fio3.Location = New System.Drawing.Point(384, 415)
        Me.Fio3.MaxLength = 40
        Me.Fio3.Name = "Fio3"
        Me.Fio3.Size = New System.Drawing.Size(120, 20)
        Me.Fio3.TabIndex = 147
        '
        'Dol3
        '
        Me.Dol3.Location = New System.Drawing.Point(256, 415)
        Me.Dol3.MaxLength = 30
        Me.Dol3.Name = "Dol3"
        Me.Dol3.Size = New System.Drawing.Size(120, 20)
        Me.Dol3.TabIndex = 144
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.615385!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label32.Location = New System.Drawing.Point(16, 191)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(178, 13)
        Me.Label32.TabIndex = 149
        Me.Label32.Text = "Основание для составления акта"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.615385!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label31.Location = New System.Drawing.Point(16, 111)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(117, 13)
        Me.Label31.TabIndex = 146
        Me.Label31.Text = "Организация-сдатчик"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.615385!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label30.Location = New System.Drawing.Point(16, 31)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(134, 13)
        Me.Label30.TabIndex = 145
        Me.Label30.Text = "Организация-получатель"
        '
        'Td
        '
        Me.Td.Location = New System.Drawing.Point(128, 335)
        Me.Td.MaxLength = 15
        Me.Td.Name = "Td"
        Me.Td.Size = New System.Drawing.Size(152, 20)
        Me.Td.TabIndex = 131
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(8, 335)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(103, 13)
        Me.Label24.TabIndex = 140
        Me.Label24.Text = "Тех. документация"
        '
        'Z1
        '
        Me.Z1.Location = New System.Drawing.Point(288, 311)
        Me.Z1.MaxLength = 50
        Me.Z1.Name = "Z1"
        Me.Z1.Size = New System.Drawing.Size(248, 20)
        Me.Z1.TabIndex = 127
        '
        'Z2
        '
        Me.Z2.Location = New System.Drawing.Point(288, 335)
        Me.Z2.MaxLength = 60
        Me.Z2.Name = "Z2"
        Me.Z2.Size = New System.Drawing.Size(248, 20)
        Me.Z2.TabIndex = 133
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(304, 295)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(125, 13)
        Me.Label23.TabIndex = 136
        Me.Label23.Text = "Заключение комиссии "
        '
        'Dor
        '
        Me.Dor.Location = New System.Drawing.Point(128, 311)
        Me.Dor.MaxLength = 40
        Me.Dor.Name = "Dor"
        Me.Dor.Size = New System.Drawing.Size(152, 20)
        Me.Dor.TabIndex = 126
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(136, 295)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(63, 13)
        Me.Label22.TabIndex = 132
        Me.Label22.Text = "Доработка"
        '
        'Tu
        '
        Me.Tu.Location = New System.Drawing.Point(8, 311)
        Me.Tu.MaxLength = 20
        Me.Tu.Name = "Tu"
        Me.Tu.Size = New System.Drawing.Size(112, 20)
        Me.Tu.TabIndex = 124
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(8, 295)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(126, 13)
        Me.Label21.TabIndex = 130
        Me.Label21.Text = "Техническим условиям"
        '
        'Har1
        '
        Me.Har1.Location = New System.Drawing.Point(608, 207)
        Me.Har1.MaxLength = 50
        Me.Har1.Name = "Har1"
        Me.Har1.Size = New System.Drawing.Size(144, 20)
        Me.Har1.TabIndex = 106
        '
        'Har2
        '
        Me.Har2.Location = New System.Drawing.Point(608, 231)
        Me.Har2.MaxLength = 60
        Me.Har2.Name = "Har2"
        Me.Har2.Size = New System.Drawing.Size(144, 20)
        Me.Har2.TabIndex = 109
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(608, 191)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(128, 13)
        Me.Label20.TabIndex = 125
        Me.Label20.Text = "Другие характеристики"
        '
        'Y
        '
        Me.Y.Location = New System.Drawing.Point(648, 311)
        Me.Y.MaxLength = 15
        Me.Y.Name = "Y"
        Me.Y.Size = New System.Drawing.Size(72, 20)
        Me.Y.TabIndex = 129
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label19.Location = New System.Drawing.Point(648, 295)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(65, 13)
        Me.Label19.TabIndex = 122
        Me.Label19.Text = "Срок исп."
        '
        'Price
        '
        Me.Price.Location = New System.Drawing.Point(552, 311)
        Me.Price.MaxLength = 25
        Me.Price.Name = "Price"
        Me.Price.Size = New System.Drawing.Size(80, 20)
        Me.Price.TabIndex = 128
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label18.Location = New System.Drawing.Point(552, 295)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(71, 13)
        Me.Label18.TabIndex = 120
        Me.Label18.Text = "Стоимость"
        '
        'M
        '
        Me.M.Location = New System.Drawing.Point(496, 271)
        Me.M.MaxLength = 40
        Me.M.Name = "M"
        Me.M.Size = New System.Drawing.Size(256, 20)
        Me.M.TabIndex = 123
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(504, 255)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(106, 13)
        Me.Label17.TabIndex = 116
        Me.Label17.Text = "Место нахождения "
        '
        'N2
        '
        Me.N2.Location = New System.Drawing.Point(304, 231)
        Me.N2.MaxLength = 60
        Me.N2.Name = "N2"
        Me.N2.Size = New System.Drawing.Size(296, 20)
        Me.N2.TabIndex = 108
        '
        'N1
        '
        Me.N1.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.615385!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.N1.Location = New System.Drawing.Point(304, 207)
        Me.N1.MaxLength = 50
        Me.N1.Name = "N1"
        Me.N1.Size = New System.Drawing.Size(296, 19)
        Me.N1.TabIndex = 104
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.615385!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label16.Location = New System.Drawing.Point(320, 191)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(156, 13)
        Me.Label16.TabIndex = 114
        Me.Label16.Text = " Наименование объекта "
        '
        'fldSn
        '
        Me.fldSn.Location = New System.Drawing.Point(400, 271)
        Me.fldSn.MaxLength = 40
        Me.fldSn.Name = "fldSn"
        Me.fldSn.Size = New System.Drawing.Size(88, 20)
        Me.fldSn.TabIndex = 121
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(400, 255)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(62, 13)
        Me.Label15.TabIndex = 113
        Me.Label15.Text = "Заводской"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.615385!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label13.Location = New System.Drawing.Point(208, 255)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(71, 13)
        Me.Label13.TabIndex = 112
        Me.Label13.Text = "Код ОКОФ"
        '
        'Okfo
        '
        Me.Okfo.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.615385!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Okfo.Location = New System.Drawing.Point(200, 271)
        Me.Okfo.MaxLength = 12
        Me.Okfo.Name = "Okfo"
        Me.Okfo.Size = New System.Drawing.Size(96, 19)
        Me.Okfo.TabIndex = 118
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.615385!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label14.Location = New System.Drawing.Point(304, 255)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(87, 13)
        Me.Label14.TabIndex = 111
        Me.Label14.Text = "Инвентарный"
        '
        'fldIn
        '
        Me.fldIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.615385!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.fldIn.Location = New System.Drawing.Point(304, 271)
        Me.fldIn.MaxLength = 40
        Me.fldIn.Name = "fldIn"
        Me.fldIn.Size = New System.Drawing.Size(88, 19)
        Me.fldIn.TabIndex = 119
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(376, 71)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(87, 13)
        Me.Label5.TabIndex = 88
        Me.Label5.Text = "Подразделение"
        '
        'C1
        '
        Me.C1.Location = New System.Drawing.Point(376, 87)
        Me.C1.MaxLength = 40
        Me.C1.Name = "C1"
        Me.C1.Size = New System.Drawing.Size(104, 20)
        Me.C1.TabIndex = 87
        '
        'Adr1
        '
        Me.Adr1.Location = New System.Drawing.Point(176, 87)
        Me.Adr1.MaxLength = 50
        Me.Adr1.Name = "Adr1"
        Me.Adr1.Size = New System.Drawing.Size(192, 20)
        Me.Adr1.TabIndex = 86
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(224, 71)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 13)
        Me.Label2.TabIndex = 82
        Me.Label2.Text = "Адрес"
        '
        'NameOrg1
        '
        Me.NameOrg1.Location = New System.Drawing.Point(8, 87)
        Me.NameOrg1.MaxLength = 40
        Me.NameOrg1.Name = "NameOrg1"
        Me.NameOrg1.Size = New System.Drawing.Size(160, 20)
        Me.NameOrg1.TabIndex = 85
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 71)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 13)
        Me.Label1.TabIndex = 80
        Me.Label1.Text = "Наименование"
        '
        'Bank12
        '
        Me.Bank12.Location = New System.Drawing.Point(488, 87)
        Me.Bank12.MaxLength = 60
        Me.Bank12.Name = "Bank12"
        Me.Bank12.Size = New System.Drawing.Size(264, 20)
        Me.Bank12.TabIndex = 89
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(400, 31)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(126, 13)
        Me.Label4.TabIndex = 84
        Me.Label4.Text = "Банковские реквизиты"
        '
        'Bank11
        '
        Me.Bank11.Location = New System.Drawing.Point(376, 47)
        Me.Bank11.MaxLength = 50
        Me.Bank11.Name = "Bank11"
        Me.Bank11.Size = New System.Drawing.Size(376, 20)
        Me.Bank11.TabIndex = 81
        '
        'Tel1
        '
        Me.Tel1.Location = New System.Drawing.Point(280, 47)
        Me.Tel1.MaxLength = 20
        Me.Tel1.Name = "Tel1"
        Me.Tel1.Size = New System.Drawing.Size(88, 20)
        Me.Tel1.TabIndex = 79
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(288, 31)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 13)
        Me.Label3.TabIndex = 83
        Me.Label3.Text = "Телефон"
        '
        'rash
        '
        Me.rash.Location = New System.Drawing.Point(144, 47)
        Me.rash.MaxLength = 40
        Me.rash.Name = "rash"
        Me.rash.Size = New System.Drawing.Size(128, 20)
        Me.rash.TabIndex = 78
        '
        'dolDir
        '
        Me.dolDir.Location = New System.Drawing.Point(8, 47)
        Me.dolDir.MaxLength = 40
        Me.dolDir.Name = "dolDir"
        Me.dolDir.Size = New System.Drawing.Size(128, 20)
        Me.dolDir.TabIndex = 77
        Me.dolDir.Text = "Director general"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(400, 111)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(126, 13)
        Me.Label7.TabIndex = 94
        Me.Label7.Text = "Банковские реквизиты"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(288, 111)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(52, 13)
        Me.Label8.TabIndex = 91
        Me.Label8.Text = "Телефон"
        '
        'Bank21
        '
        Me.Bank21.Location = New System.Drawing.Point(376, 127)
        Me.Bank21.MaxLength = 50
        Me.Bank21.Name = "Bank21"
        Me.Bank21.Size = New System.Drawing.Size(376, 20)
        Me.Bank21.TabIndex = 95
        '
        'Tel2
        '
        Me.Tel2.Location = New System.Drawing.Point(280, 127)
        Me.Tel2.MaxLength = 20
        Me.Tel2.Name = "Tel2"
        Me.Tel2.Size = New System.Drawing.Size(88, 20)
        Me.Tel2.TabIndex = 93
        '
        'Rash1
        '
        Me.Rash1.Location = New System.Drawing.Point(144, 127)
        Me.Rash1.MaxLength = 40
        Me.Rash1.Name = "Rash1"
        Me.Rash1.Size = New System.Drawing.Size(128, 20)
        Me.Rash1.TabIndex = 92
        '
        'DolDir1
        '
        Me.DolDir1.Location = New System.Drawing.Point(8, 127)
        Me.DolDir1.MaxLength = 40
        Me.DolDir1.Name = "DolDir1"
        Me.DolDir1.Size = New System.Drawing.Size(128, 20)
        Me.DolDir1.TabIndex = 90
        Me.DolDir1.Text = "Director general"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(16, 151)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(83, 13)
        Me.Label10.TabIndex = 100
        Me.Label10.Text = "Наименование"
        '
        'NameOrg2
        '
        Me.NameOrg2.Location = New System.Drawing.Point(8, 167)
        Me.NameOrg2.MaxLength = 40
        Me.NameOrg2.Name = "NameOrg2"
        Me.NameOrg2.Size = New System.Drawing.Size(160, 20)
        Me.NameOrg2.TabIndex = 96
        '
        'Adr2
        '
        Me.Adr2.Location = New System.Drawing.Point(176, 167)
        Me.Adr2.MaxLength = 50
        Me.Adr2.Name = "Adr2"
        Me.Adr2.Size = New System.Drawing.Size(192, 20)
        Me.Adr2.TabIndex = 98
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(224, 151)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(38, 13)
        Me.Label9.TabIndex = 102
        Me.Label9.Text = "Адрес"
        '
        'C2
        '
        Me.C2.Location = New System.Drawing.Point(376, 167)
        Me.C2.MaxLength = 40
        Me.C2.Name = "C2"
        Me.C2.Size = New System.Drawing.Size(112, 20)
        Me.C2.TabIndex = 99
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(376, 151)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(87, 13)
        Me.Label6.TabIndex = 97
        Me.Label6.Text = "Подразделение"
        '
        'Bank22
        '
        Me.Bank22.Location = New System.Drawing.Point(496, 167)
        Me.Bank22.MaxLength = 60
        Me.Bank22.Name = "Bank22"
        Me.Bank22.Size = New System.Drawing.Size(256, 20)
        Me.Bank22.TabIndex = 101
        '
        'Osn2
        '
        Me.Osn2.Location = New System.Drawing.Point(8, 231)
        Me.Osn2.MaxLength = 60
        Me.Osn2.Name = "Osn2"
        Me.Osn2.Size = New System.Drawing.Size(288, 20)
        Me.Osn2.TabIndex = 107
        '
        'Osn1
        '
        Me.Osn1.Location = New System.Drawing.Point(8, 207)
        Me.Osn1.MaxLength = 40
        Me.Osn1.Name = "Osn1"
        Me.Osn1.Size = New System.Drawing.Size(288, 20)
        Me.Osn1.TabIndex = 103
        '
        'Np
        '
        Me.Np.Location = New System.Drawing.Point(8, 271)
        Me.Np.MaxLength = 20
        Me.Np.Name = "Np"
        Me.Np.Size = New System.Drawing.Size(112, 20)
        Me.Np.TabIndex = 115
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(136, 255)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(33, 13)
        Me.Label11.TabIndex = 110
        Me.Label11.Text = "Дата"
        '
        'Dp
        '
        Me.Dp.Location = New System.Drawing.Point(128, 271)
        Me.Dp.MaxLength = 20
        Me.Dp.Name = "Dp"
        Me.Dp.Size = New System.Drawing.Size(64, 20)
        Me.Dp.TabIndex = 117
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(16, 255)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(41, 13)
        Me.Label12.TabIndex = 105
        Me.Label12.Text = "Номер"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 7.615385!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.Label33.Location = New System.Drawing.Point(8, 359)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(58, 13)
        Me.Label33.TabIndex = 154
        Me.Label33.Text = "Комиссия"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(512, 359)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(32, 13)
        Me.Label27.TabIndex = 152
        Me.Label27.Text = "Сдал"
        '
        'Fio4
        '
        Me.Fio4.Location = New System.Drawing.Point(640, 375)
        Me.Fio4.MaxLength = 40
        Me.Fio4.Name = "Fio4"
        Me.Fio4.Size = New System.Drawing.Size(112, 20)
        Me.Fio4.TabIndex = 141
        '
        'Dol4
        '
        Me.Dol4.Location = New System.Drawing.Point(512, 375)
        Me.Dol4.MaxLength = 30
        Me.Dol4.Name = "Dol4"
        Me.Dol4.Size = New System.Drawing.Size(120, 20)
        Me.Dol4.TabIndex = 139
        '
        'Fio2
        '
        Me.Fio2.Location = New System.Drawing.Point(384, 375)
        Me.Fio2.MaxLength = 40
        Me.Fio2.Name = "Fio2"
        Me.Fio2.Size = New System.Drawing.Size(120, 20)
        Me.Fio2.TabIndex = 138
        '
        'Fio1
        '
        Me.Fio1.Location = New System.Drawing.Point(128, 375)
        Me.Fio1.MaxLength = 40
        Me.Fio1.Name = "Fio1"
        Me.Fio1.Size = New System.Drawing.Size(120, 20)
        Me.Fio1.TabIndex = 135
        '
        'Dol1
        '
        Me.Dol1.Location = New System.Drawing.Point(8, 375)
        Me.Dol1.MaxLength = 30
        Me.Dol1.Name = "Dol1"
        Me.Dol1.Size = New System.Drawing.Size(112, 20)
        Me.Dol1.TabIndex = 134
        '
        'Dol2
        '
        Me.Dol2.Location = New System.Drawing.Point(256, 375)
        Me.Dol2.MaxLength = 30
        Me.Dol2.Name = "Dol2"
        Me.Dol2.Size = New System.Drawing.Size(120, 20)
        Me.Dol2.TabIndex = 137
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(88, 359)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(80, 13)
        Me.Label25.TabIndex = 143
        Me.Label25.Text = "Председатель"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(256, 359)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(94, 13)
        Me.Label26.TabIndex = 148
        Me.Label26.Text = "Члены комиссии"
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem1, Me.MenuItem3, Me.MenuItem5})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(760, 24)
        Me.MenuStrip1.TabIndex = 157
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'MenuItem1
        '
        Me.MenuItem1.Image = CType(resources.GetObject("MenuItem1.Image"), System.Drawing.Image)
        Me.MenuItem1.Name = "MenuItem1"
        Me.MenuItem1.Size = New System.Drawing.Size(111, 20)
        Me.MenuItem1.Text = "Печать отчёта"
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
        'repo_SeleCertificateInput1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(760, 442)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.Fio6)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.Fio5)
        Me.Controls.Add(Me.Dol5)
        Me.Controls.Add(Me.Label28)
        Me.Controls.Add(Me.Fio3)
        Me.Controls.Add(Me.Dol3)
        Me.Controls.Add(Me.Label32)
        Me.Controls.Add(Me.Label31)
        Me.Controls.Add(Me.Label30)
        Me.Controls.Add(Me.Td)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Z1)
        Me.Controls.Add(Me.Z2)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Dor)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Tu)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Har1)
        Me.Controls.Add(Me.Har2)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Y)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Price)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.M)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.N2)
        Me.Controls.Add(Me.N1)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.fldSn)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Okfo)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.fldIn)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.C1)
        Me.Controls.Add(Me.Adr1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.NameOrg1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Bank12)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Bank11)
        Me.Controls.Add(Me.Tel1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.rash)
        Me.Controls.Add(Me.dolDir)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Bank21)
        Me.Controls.Add(Me.Tel2)
        Me.Controls.Add(Me.Rash1)
        Me.Controls.Add(Me.DolDir1)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.NameOrg2)
        Me.Controls.Add(Me.Adr2)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.C2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Bank22)
        Me.Controls.Add(Me.Osn2)
        Me.Controls.Add(Me.Osn1)
        Me.Controls.Add(Me.Np)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Dp)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label33)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Fio4)
        Me.Controls.Add(Me.Dol4)
        Me.Controls.Add(Me.Fio2)
        Me.Controls.Add(Me.Fio1)
        Me.Controls.Add(Me.Dol1)
        Me.Controls.Add(Me.Dol2)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label26)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "repo_SeleCertificateInput1"
        Me.Text = "Акт ввода ОС-1"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Fio6 As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Fio5 As System.Windows.Forms.TextBox
    Friend WithEvents Dol5 As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Fio3 As System.Windows.Forms.TextBox
    Friend WithEvents Dol3 As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Td As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Z1 As System.Windows.Forms.TextBox
    Friend WithEvents Z2 As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Dor As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Tu As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Har1 As System.Windows.Forms.TextBox
    Friend WithEvents Har2 As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Y As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Price As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents M As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents N2 As System.Windows.Forms.TextBox
    Friend WithEvents N1 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents fldSn As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Okfo As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents fldIn As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents C1 As System.Windows.Forms.TextBox
    Friend WithEvents Adr1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NameOrg1 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Bank12 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Bank11 As System.Windows.Forms.TextBox
    Friend WithEvents Tel1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents rash As System.Windows.Forms.TextBox
    Friend WithEvents dolDir As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Bank21 As System.Windows.Forms.TextBox
    Friend WithEvents Tel2 As System.Windows.Forms.TextBox
    Friend WithEvents Rash1 As System.Windows.Forms.TextBox
    Friend WithEvents DolDir1 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents NameOrg2 As System.Windows.Forms.TextBox
    Friend WithEvents Adr2 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents C2 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Bank22 As System.Windows.Forms.TextBox
    Friend WithEvents Osn2 As System.Windows.Forms.TextBox
    Friend WithEvents Osn1 As System.Windows.Forms.TextBox
    Friend WithEvents Np As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Dp As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Fio4 As System.Windows.Forms.TextBox
    Friend WithEvents Dol4 As System.Windows.Forms.TextBox
    Friend WithEvents Fio2 As System.Windows.Forms.TextBox
    Friend WithEvents Fio1 As System.Windows.Forms.TextBox
    Friend WithEvents Dol1 As System.Windows.Forms.TextBox
    Friend WithEvents Dol2 As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip

    Friend WithEvents MenuItem1 As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents MenuItem3 As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents MenuItem5 As System.Windows.Forms.ToolStripMenuItem
End Class
