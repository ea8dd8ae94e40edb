<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class repo_SeleDeactivating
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(repo_SeleDeactivating))
        Me.txtDol3 = New System.Windows.Forms.TextBox
        Me.txtFio3 = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtD = New System.Windows.Forms.TextBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtDol2 = New System.Windows.Forms.TextBox
        Me.txtFio2 = New System.Windows.Forms.TextBox
        Me.txtDol1 = New System.Windows.Forms.TextBox
        Me.txtFio1 = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtDol = New System.Windows.Forms.TextBox
        Me.txtFio = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtZ2 = New System.Windows.Forms.TextBox
        Me.txtZ1 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtCost2 = New System.Windows.Forms.TextBox
        Me.txtCost3 = New System.Windows.Forms.TextBox
        Me.txtCost4 = New System.Windows.Forms.TextBox
        Me.txtCost1 = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtSn2 = New System.Windows.Forms.TextBox
        Me.txtSn3 = New System.Windows.Forms.TextBox
        Me.txtSn4 = New System.Windows.Forms.TextBox
        Me.txtSn1 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtInv2 = New System.Windows.Forms.TextBox
        Me.txtInv3 = New System.Windows.Forms.TextBox
        Me.txtInv4 = New System.Windows.Forms.TextBox
        Me.txtInv1 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtN2 = New System.Windows.Forms.TextBox
        Me.txtN3 = New System.Windows.Forms.TextBox
        Me.txtN4 = New System.Windows.Forms.TextBox
        Me.txtN1 = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtReason = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtOsn = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtRash = New System.Windows.Forms.TextBox
        Me.txtDolDir = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtMol = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtNp = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtNameOrg = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.MenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtDol3
        '
        Me.txtDol3.Location = New System.Drawing.Point(167, 349)
        Me.txtDol3.MaxLength = 30
        Me.txtDol3.Name = "txtDol3"
        Me.txtDol3.Size = New System.Drawing.Size(144, 20)
        Me.txtDol3.TabIndex = 137
        Me.txtDol3.Visible = False
        '
        'txtFio3
        '
        Me.txtFio3.Location = New System.Drawing.Point(7, 349)
        Me.txtFio3.MaxLength = 40
        Me.txtFio3.Name = "txtFio3"
        Me.txtFio3.Size = New System.Drawing.Size(152, 20)
        Me.txtFio3.TabIndex = 136
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(23, 333)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(104, 13)
        Me.Label15.TabIndex = 121
        Me.Label15.Text = "Главный бухгалтер"
        '
        'txtD
        '
        Me.txtD.Location = New System.Drawing.Point(319, 245)
        Me.txtD.MaxLength = 60
        Me.txtD.Name = "txtD"
        Me.txtD.Size = New System.Drawing.Size(264, 20)
        Me.txtD.TabIndex = 130
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(327, 229)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(190, 13)
        Me.Label14.TabIndex = 119
        Me.Label14.Text = "Перечень прилагаемых документов"
        '
        'txtDol2
        '
        Me.txtDol2.Location = New System.Drawing.Point(455, 349)
        Me.txtDol2.MaxLength = 30
        Me.txtDol2.Name = "txtDol2"
        Me.txtDol2.Size = New System.Drawing.Size(128, 20)
        Me.txtDol2.TabIndex = 139
        '
        'txtFio2
        '
        Me.txtFio2.Location = New System.Drawing.Point(319, 349)
        Me.txtFio2.MaxLength = 40
        Me.txtFio2.Name = "txtFio2"
        Me.txtFio2.Size = New System.Drawing.Size(128, 20)
        Me.txtFio2.TabIndex = 138
        '
        'txtDol1
        '
        Me.txtDol1.Location = New System.Drawing.Point(455, 309)
        Me.txtDol1.MaxLength = 30
        Me.txtDol1.Name = "txtDol1"
        Me.txtDol1.Size = New System.Drawing.Size(128, 20)
        Me.txtDol1.TabIndex = 135
        '
        'txtFio1
        '
        Me.txtFio1.Location = New System.Drawing.Point(319, 309)
        Me.txtFio1.MaxLength = 40
        Me.txtFio1.Name = "txtFio1"
        Me.txtFio1.Size = New System.Drawing.Size(128, 20)
        Me.txtFio1.TabIndex = 134
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(327, 293)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(94, 13)
        Me.Label13.TabIndex = 116
        Me.Label13.Text = "Члены комиссии"
        '
        'txtDol
        '
        Me.txtDol.Location = New System.Drawing.Point(167, 309)
        Me.txtDol.MaxLength = 30
        Me.txtDol.Name = "txtDol"
        Me.txtDol.Size = New System.Drawing.Size(144, 20)
        Me.txtDol.TabIndex = 133
        '
        'txtFio
        '
        Me.txtFio.Location = New System.Drawing.Point(7, 309)
        Me.txtFio.MaxLength = 40
        Me.txtFio.Name = "txtFio"
        Me.txtFio.Size = New System.Drawing.Size(152, 20)
        Me.txtFio.TabIndex = 132
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(23, 293)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(133, 13)
        Me.Label12.TabIndex = 114
        Me.Label12.Text = "Председатель комиссии"
        '
        'txtZ2
        '
        Me.txtZ2.Location = New System.Drawing.Point(7, 269)
        Me.txtZ2.MaxLength = 80
        Me.txtZ2.Name = "txtZ2"
        Me.txtZ2.Size = New System.Drawing.Size(304, 20)
        Me.txtZ2.TabIndex = 131
        '
        'txtZ1
        '
        Me.txtZ1.Location = New System.Drawing.Point(7, 245)
        Me.txtZ1.MaxLength = 80
        Me.txtZ1.Name = "txtZ1"
        Me.txtZ1.Size = New System.Drawing.Size(304, 20)
        Me.txtZ1.TabIndex = 129
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(23, 229)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(122, 13)
        Me.Label11.TabIndex = 111
        Me.Label11.Text = "Заключение комиссии"
        '
        'txtCost2
        '
        Me.txtCost2.Location = New System.Drawing.Point(511, 157)
        Me.txtCost2.MaxLength = 15
        Me.txtCost2.Name = "txtCost2"
        Me.txtCost2.Size = New System.Drawing.Size(72, 20)
        Me.txtCost2.TabIndex = 118
        '
        'txtCost3
        '
        Me.txtCost3.Location = New System.Drawing.Point(511, 181)
        Me.txtCost3.MaxLength = 15
        Me.txtCost3.Name = "txtCost3"
        Me.txtCost3.Size = New System.Drawing.Size(72, 20)
        Me.txtCost3.TabIndex = 124
        '
        'txtCost4
        '
        Me.txtCost4.Location = New System.Drawing.Point(511, 205)
        Me.txtCost4.MaxLength = 15
        Me.txtCost4.Name = "txtCost4"
        Me.txtCost4.Size = New System.Drawing.Size(72, 20)
        Me.txtCost4.TabIndex = 128
        '
        'txtCost1
        '
        Me.txtCost1.Location = New System.Drawing.Point(511, 133)
        Me.txtCost1.MaxLength = 15
        Me.txtCost1.Name = "txtCost1"
        Me.txtCost1.Size = New System.Drawing.Size(72, 20)
        Me.txtCost1.TabIndex = 112
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(519, 117)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(62, 13)
        Me.Label10.TabIndex = 109
        Me.Label10.Text = "Стоимость"
        '
        'txtSn2
        '
        Me.txtSn2.Location = New System.Drawing.Point(399, 157)
        Me.txtSn2.MaxLength = 40
        Me.txtSn2.Name = "txtSn2"
        Me.txtSn2.Size = New System.Drawing.Size(104, 20)
        Me.txtSn2.TabIndex = 117
        '
        'txtSn3
        '
        Me.txtSn3.Location = New System.Drawing.Point(399, 181)
        Me.txtSn3.MaxLength = 40
        Me.txtSn3.Name = "txtSn3"
        Me.txtSn3.Size = New System.Drawing.Size(104, 20)
        Me.txtSn3.TabIndex = 123
        '
        'txtSn4
        '
        Me.txtSn4.Location = New System.Drawing.Point(399, 205)
        Me.txtSn4.MaxLength = 40
        Me.txtSn4.Name = "txtSn4"
        Me.txtSn4.Size = New System.Drawing.Size(104, 20)
        Me.txtSn4.TabIndex = 127
        '
        'txtSn1
        '
        Me.txtSn1.Location = New System.Drawing.Point(399, 133)
        Me.txtSn1.MaxLength = 40
        Me.txtSn1.Name = "txtSn1"
        Me.txtSn1.Size = New System.Drawing.Size(104, 20)
        Me.txtSn1.TabIndex = 110
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(407, 117)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(97, 13)
        Me.Label9.TabIndex = 106
        Me.Label9.Text = "Заводской номер"
        '
        'txtInv2
        '
        Me.txtInv2.Location = New System.Drawing.Point(319, 157)
        Me.txtInv2.MaxLength = 40
        Me.txtInv2.Name = "txtInv2"
        Me.txtInv2.Size = New System.Drawing.Size(72, 20)
        Me.txtInv2.TabIndex = 115
        '
        'txtInv3
        '
        Me.txtInv3.Location = New System.Drawing.Point(319, 181)
        Me.txtInv3.MaxLength = 40
        Me.txtInv3.Name = "txtInv3"
        Me.txtInv3.Size = New System.Drawing.Size(72, 20)
        Me.txtInv3.TabIndex = 122
        '
        'txtInv4
        '
        Me.txtInv4.Location = New System.Drawing.Point(319, 205)
        Me.txtInv4.MaxLength = 40
        Me.txtInv4.Name = "txtInv4"
        Me.txtInv4.Size = New System.Drawing.Size(72, 20)
        Me.txtInv4.TabIndex = 126
        '
        'txtInv1
        '
        Me.txtInv1.Location = New System.Drawing.Point(319, 133)
        Me.txtInv1.MaxLength = 40
        Me.txtInv1.Name = "txtInv1"
        Me.txtInv1.Size = New System.Drawing.Size(72, 20)
        Me.txtInv1.TabIndex = 108
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(327, 117)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 13)
        Me.Label8.TabIndex = 102
        Me.Label8.Text = "Инв. номер"
        '
        'txtN2
        '
        Me.txtN2.Location = New System.Drawing.Point(7, 157)
        Me.txtN2.MaxLength = 80
        Me.txtN2.Name = "txtN2"
        Me.txtN2.Size = New System.Drawing.Size(304, 20)
        Me.txtN2.TabIndex = 113
        '
        'txtN3
        '
        Me.txtN3.Location = New System.Drawing.Point(7, 181)
        Me.txtN3.MaxLength = 80
        Me.txtN3.Name = "txtN3"
        Me.txtN3.Size = New System.Drawing.Size(304, 20)
        Me.txtN3.TabIndex = 120
        '
        'txtN4
        '
        Me.txtN4.Location = New System.Drawing.Point(7, 205)
        Me.txtN4.MaxLength = 80
        Me.txtN4.Name = "txtN4"
        Me.txtN4.Size = New System.Drawing.Size(304, 20)
        Me.txtN4.TabIndex = 125
        '
        'txtN1
        '
        Me.txtN1.Location = New System.Drawing.Point(7, 133)
        Me.txtN1.MaxLength = 80
        Me.txtN1.Name = "txtN1"
        Me.txtN1.Size = New System.Drawing.Size(304, 20)
        Me.txtN1.TabIndex = 107
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(23, 117)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(146, 13)
        Me.Label7.TabIndex = 100
        Me.Label7.Text = "Наименование объекта ОС"
        '
        'txtReason
        '
        Me.txtReason.Location = New System.Drawing.Point(319, 85)
        Me.txtReason.MaxLength = 40
        Me.txtReason.Name = "txtReason"
        Me.txtReason.Size = New System.Drawing.Size(136, 20)
        Me.txtReason.TabIndex = 105
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(327, 69)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(101, 13)
        Me.Label6.TabIndex = 99
        Me.Label6.Text = "Причина списания"
        '
        'txtOsn
        '
        Me.txtOsn.Location = New System.Drawing.Point(319, 45)
        Me.txtOsn.MaxLength = 40
        Me.txtOsn.Name = "txtOsn"
        Me.txtOsn.Size = New System.Drawing.Size(136, 20)
        Me.txtOsn.TabIndex = 98
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(327, 29)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(110, 13)
        Me.Label5.TabIndex = 97
        Me.Label5.Text = "Основание для акта"
        '
        'txtRash
        '
        Me.txtRash.Location = New System.Drawing.Point(159, 85)
        Me.txtRash.MaxLength = 40
        Me.txtRash.Name = "txtRash"
        Me.txtRash.Size = New System.Drawing.Size(152, 20)
        Me.txtRash.TabIndex = 104
        '
        'txtDolDir
        '
        Me.txtDolDir.Location = New System.Drawing.Point(7, 85)
        Me.txtDolDir.MaxLength = 40
        Me.txtDolDir.Name = "txtDolDir"
        Me.txtDolDir.Size = New System.Drawing.Size(144, 20)
        Me.txtDolDir.TabIndex = 103
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(23, 69)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 13)
        Me.Label4.TabIndex = 96
        Me.Label4.Text = "Руководитель"
        '
        'txtMol
        '
        Me.txtMol.Location = New System.Drawing.Point(463, 45)
        Me.txtMol.MaxLength = 40
        Me.txtMol.Name = "txtMol"
        Me.txtMol.Size = New System.Drawing.Size(120, 20)
        Me.txtMol.TabIndex = 101
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(455, 29)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(135, 13)
        Me.Label3.TabIndex = 95
        Me.Label3.Text = "Мат. ответственное лицо"
        '
        'txtNp
        '
        Me.txtNp.Location = New System.Drawing.Point(159, 45)
        Me.txtNp.MaxLength = 20
        Me.txtNp.Name = "txtNp"
        Me.txtNp.Size = New System.Drawing.Size(152, 20)
        Me.txtNp.TabIndex = 94
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(119, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(151, 13)
        Me.Label2.TabIndex = 93
        Me.Label2.Text = "Структурное подразделение"
        '
        'txtNameOrg
        '
        Me.txtNameOrg.Location = New System.Drawing.Point(7, 45)
        Me.txtNameOrg.MaxLength = 40
        Me.txtNameOrg.Name = "txtNameOrg"
        Me.txtNameOrg.Size = New System.Drawing.Size(144, 20)
        Me.txtNameOrg.TabIndex = 92
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 13)
        Me.Label1.TabIndex = 91
        Me.Label1.Text = "Организация"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem1, Me.MenuItem3, Me.MenuItem5})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(591, 24)
        Me.MenuStrip1.TabIndex = 158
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
        'repo_SeleDeactivating
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(591, 378)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.txtDol3)
        Me.Controls.Add(Me.txtFio3)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.txtD)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.txtDol2)
        Me.Controls.Add(Me.txtFio2)
        Me.Controls.Add(Me.txtDol1)
        Me.Controls.Add(Me.txtFio1)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtDol)
        Me.Controls.Add(Me.txtFio)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.txtZ2)
        Me.Controls.Add(Me.txtZ1)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.txtCost2)
        Me.Controls.Add(Me.txtCost3)
        Me.Controls.Add(Me.txtCost4)
        Me.Controls.Add(Me.txtCost1)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.txtSn2)
        Me.Controls.Add(Me.txtSn3)
        Me.Controls.Add(Me.txtSn4)
        Me.Controls.Add(Me.txtSn1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.txtInv2)
        Me.Controls.Add(Me.txtInv3)
        Me.Controls.Add(Me.txtInv4)
        Me.Controls.Add(Me.txtInv1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtN2)
        Me.Controls.Add(Me.txtN3)
        Me.Controls.Add(Me.txtN4)
        Me.Controls.Add(Me.txtN1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.txtReason)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtOsn)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtRash)
        Me.Controls.Add(Me.txtDolDir)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtMol)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtNp)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtNameOrg)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "repo_SeleDeactivating"
        Me.Text = "Акт списания ОС-4"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtDol3 As System.Windows.Forms.TextBox
    Friend WithEvents txtFio3 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtD As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtDol2 As System.Windows.Forms.TextBox
    Friend WithEvents txtFio2 As System.Windows.Forms.TextBox
    Friend WithEvents txtDol1 As System.Windows.Forms.TextBox
    Friend WithEvents txtFio1 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtDol As System.Windows.Forms.TextBox
    Friend WithEvents txtFio As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtZ2 As System.Windows.Forms.TextBox
    Friend WithEvents txtZ1 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtCost2 As System.Windows.Forms.TextBox
    Friend WithEvents txtCost3 As System.Windows.Forms.TextBox
    Friend WithEvents txtCost4 As System.Windows.Forms.TextBox
    Friend WithEvents txtCost1 As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtSn2 As System.Windows.Forms.TextBox
    Friend WithEvents txtSn3 As System.Windows.Forms.TextBox
    Friend WithEvents txtSn4 As System.Windows.Forms.TextBox
    Friend WithEvents txtSn1 As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtInv2 As System.Windows.Forms.TextBox
    Friend WithEvents txtInv3 As System.Windows.Forms.TextBox
    Friend WithEvents txtInv4 As System.Windows.Forms.TextBox
    Friend WithEvents txtInv1 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtN2 As System.Windows.Forms.TextBox
    Friend WithEvents txtN3 As System.Windows.Forms.TextBox
    Friend WithEvents txtN4 As System.Windows.Forms.TextBox
    Friend WithEvents txtN1 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtReason As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtOsn As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtRash As System.Windows.Forms.TextBox
    Friend WithEvents txtDolDir As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtMol As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNp As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtNameOrg As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents MenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.ToolStripMenuItem
End Class
