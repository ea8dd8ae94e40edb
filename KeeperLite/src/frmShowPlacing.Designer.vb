<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShowPlacing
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShowPlacing))
        Me.cDatePlacing = New System.Windows.Forms.CheckBox
        Me.txtDatePlacing = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtFioPlacing = New System.Windows.Forms.TextBox
        Me.cFioPlacing = New System.Windows.Forms.CheckBox
        Me.cKodPlacing = New System.Windows.Forms.CheckBox
        Me.cmbPlacing = New System.Windows.Forms.ComboBox
        Me.Button11 = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.cmbLiquidate = New System.Windows.Forms.ComboBox
        Me.cKodLiquidate = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Button3 = New System.Windows.Forms.Button
        Me.cmbState = New System.Windows.Forms.ComboBox
        Me.cKodState = New System.Windows.Forms.CheckBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtLiquidate = New System.Windows.Forms.DateTimePicker
        Me.cLiquidate = New System.Windows.Forms.CheckBox
        Me.cNote = New System.Windows.Forms.CheckBox
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SuspendLayout()
        '
        'cDatePlacing
        '
        Me.cDatePlacing.AutoSize = True
        Me.cDatePlacing.Location = New System.Drawing.Point(13, 28)
        Me.cDatePlacing.Name = "cDatePlacing"
        Me.cDatePlacing.Size = New System.Drawing.Size(15, 14)
        Me.cDatePlacing.TabIndex = 0
        Me.cDatePlacing.UseVisualStyleBackColor = True
        '
        'txtDatePlacing
        '
        Me.txtDatePlacing.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDatePlacing.Location = New System.Drawing.Point(34, 25)
        Me.txtDatePlacing.Name = "txtDatePlacing"
        Me.txtDatePlacing.Size = New System.Drawing.Size(85, 20)
        Me.txtDatePlacing.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(34, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Дата установки"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(157, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(121, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Кто произв. установку"
        '
        'txtFioPlacing
        '
        Me.txtFioPlacing.Location = New System.Drawing.Point(153, 25)
        Me.txtFioPlacing.MaxLength = 30
        Me.txtFioPlacing.Name = "txtFioPlacing"
        Me.txtFioPlacing.Size = New System.Drawing.Size(168, 20)
        Me.txtFioPlacing.TabIndex = 4
        '
        'cFioPlacing
        '
        Me.cFioPlacing.AutoSize = True
        Me.cFioPlacing.Location = New System.Drawing.Point(132, 28)
        Me.cFioPlacing.Name = "cFioPlacing"
        Me.cFioPlacing.Size = New System.Drawing.Size(15, 14)
        Me.cFioPlacing.TabIndex = 3
        Me.cFioPlacing.UseVisualStyleBackColor = True
        '
        'cKodPlacing
        '
        Me.cKodPlacing.AutoSize = True
        Me.cKodPlacing.Location = New System.Drawing.Point(328, 28)
        Me.cKodPlacing.Name = "cKodPlacing"
        Me.cKodPlacing.Size = New System.Drawing.Size(15, 14)
        Me.cKodPlacing.TabIndex = 5
        Me.cKodPlacing.UseVisualStyleBackColor = True
        '
        'cmbPlacing
        '
        Me.cmbPlacing.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPlacing.FormattingEnabled = True
        Me.cmbPlacing.Location = New System.Drawing.Point(349, 25)
        Me.cmbPlacing.MaxDropDownItems = 25
        Me.cmbPlacing.Name = "cmbPlacing"
        Me.cmbPlacing.Size = New System.Drawing.Size(220, 21)
        Me.cmbPlacing.TabIndex = 6
        '
        'Button11
        '
        Me.Button11.Image = CType(resources.GetObject("Button11.Image"), System.Drawing.Image)
        Me.Button11.Location = New System.Drawing.Point(569, 23)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(24, 24)
        Me.Button11.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.Button11, "Поиск в списке")
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(349, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(105, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Причина установки"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(349, 59)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(113, 13)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Причина ликвидации"
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(569, 73)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(24, 24)
        Me.Button2.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.Button2, "Поиск в списке")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'cmbLiquidate
        '
        Me.cmbLiquidate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLiquidate.FormattingEnabled = True
        Me.cmbLiquidate.Location = New System.Drawing.Point(349, 75)
        Me.cmbLiquidate.MaxDropDownItems = 25
        Me.cmbLiquidate.Name = "cmbLiquidate"
        Me.cmbLiquidate.Size = New System.Drawing.Size(220, 21)
        Me.cmbLiquidate.TabIndex = 12
        '
        'cKodLiquidate
        '
        Me.cKodLiquidate.AutoSize = True
        Me.cKodLiquidate.Location = New System.Drawing.Point(328, 78)
        Me.cKodLiquidate.Name = "cKodLiquidate"
        Me.cKodLiquidate.Size = New System.Drawing.Size(15, 14)
        Me.cKodLiquidate.TabIndex = 11
        Me.cKodLiquidate.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(34, 59)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(113, 13)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Данные о состоянии"
        '
        'Button3
        '
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.Location = New System.Drawing.Point(254, 73)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(24, 24)
        Me.Button3.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.Button3, "Поиск в списке")
        Me.Button3.UseVisualStyleBackColor = True
        '
        'cmbState
        '
        Me.cmbState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbState.FormattingEnabled = True
        Me.cmbState.Location = New System.Drawing.Point(34, 75)
        Me.cmbState.MaxDropDownItems = 25
        Me.cmbState.Name = "cmbState"
        Me.cmbState.Size = New System.Drawing.Size(220, 21)
        Me.cmbState.TabIndex = 9
        '
        'cKodState
        '
        Me.cKodState.AutoSize = True
        Me.cKodState.Location = New System.Drawing.Point(13, 78)
        Me.cKodState.Name = "cKodState"
        Me.cKodState.Size = New System.Drawing.Size(15, 14)
        Me.cKodState.TabIndex = 8
        Me.cKodState.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(349, 109)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(96, 13)
        Me.Label6.TabIndex = 19
        Me.Label6.Text = "Дата ликвидации"
        '
        'txtLiquidate
        '
        Me.txtLiquidate.Checked = False
        Me.txtLiquidate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtLiquidate.Location = New System.Drawing.Point(349, 125)
        Me.txtLiquidate.Name = "txtLiquidate"
        Me.txtLiquidate.ShowCheckBox = True
        Me.txtLiquidate.Size = New System.Drawing.Size(96, 20)
        Me.txtLiquidate.TabIndex = 18
        '
        'cLiquidate
        '
        Me.cLiquidate.AutoSize = True
        Me.cLiquidate.Location = New System.Drawing.Point(328, 128)
        Me.cLiquidate.Name = "cLiquidate"
        Me.cLiquidate.Size = New System.Drawing.Size(15, 14)
        Me.cLiquidate.TabIndex = 17
        Me.cLiquidate.UseVisualStyleBackColor = True
        '
        'cNote
        '
        Me.cNote.AutoSize = True
        Me.cNote.Location = New System.Drawing.Point(13, 128)
        Me.cNote.Name = "cNote"
        Me.cNote.Size = New System.Drawing.Size(15, 14)
        Me.cNote.TabIndex = 14
        Me.cNote.UseVisualStyleBackColor = True
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(34, 125)
        Me.txtNote.MaxLength = 250
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNote.Size = New System.Drawing.Size(287, 68)
        Me.txtNote.TabIndex = 15
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(34, 109)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(70, 13)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "Примечание"
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(492, 145)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(32, 32)
        Me.Button1.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.Button1, "Выполнить перемещение")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Назначение кнопки"
        '
        'frmShowPlacing
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(608, 208)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.cNote)
        Me.Controls.Add(Me.txtNote)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtLiquidate)
        Me.Controls.Add(Me.cLiquidate)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.cmbState)
        Me.Controls.Add(Me.cKodState)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.cmbLiquidate)
        Me.Controls.Add(Me.cKodLiquidate)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Button11)
        Me.Controls.Add(Me.cmbPlacing)
        Me.Controls.Add(Me.cKodPlacing)
        Me.Controls.Add(Me.cFioPlacing)
        Me.Controls.Add(Me.txtFioPlacing)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtDatePlacing)
        Me.Controls.Add(Me.cDatePlacing)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmShowPlacing"
        Me.Text = "Отметка о перемещении ( при снятой галочке изменения выполнены не будут )"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cDatePlacing As System.Windows.Forms.CheckBox
    Friend WithEvents txtDatePlacing As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtFioPlacing As System.Windows.Forms.TextBox
    Friend WithEvents cFioPlacing As System.Windows.Forms.CheckBox
    Friend WithEvents cKodPlacing As System.Windows.Forms.CheckBox
    Friend WithEvents cmbPlacing As System.Windows.Forms.ComboBox
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents cmbLiquidate As System.Windows.Forms.ComboBox
    Friend WithEvents cKodLiquidate As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents cmbState As System.Windows.Forms.ComboBox
    Friend WithEvents cKodState As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtLiquidate As System.Windows.Forms.DateTimePicker
    Friend WithEvents cLiquidate As System.Windows.Forms.CheckBox
    Friend WithEvents cNote As System.Windows.Forms.CheckBox
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
