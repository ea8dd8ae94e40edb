Partial Class frmSeekValue
    Inherits KeeperLite.Parent

    'Форма переопределяет dispose для очистки списка компонентов.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CheckToch As System.Windows.Forms.CheckBox
    Friend WithEvents CheckPerv As System.Windows.Forms.CheckBox

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'Примечание: следующая процедура является обязательной для конструктора форм Windows Forms
    'Для ее изменения используйте конструктор форм Windows Form.  
    'Не изменяйте ее в редакторе исходного кода.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSeekValue))
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CheckToch = New System.Windows.Forms.CheckBox
        Me.CheckPerv = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(16, 16)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(504, 20)
        Me.TextBox1.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(600, 8)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(32, 32)
        Me.Button1.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.Button1, "Далее")
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Назначение кнопки"
        '
        'CheckToch
        '
        Me.CheckToch.AutoSize = True
        Me.CheckToch.Checked = True
        Me.CheckToch.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckToch.Location = New System.Drawing.Point(536, 8)
        Me.CheckToch.Name = "CheckToch"
        Me.CheckToch.Size = New System.Drawing.Size(50, 17)
        Me.CheckToch.TabIndex = 2
        Me.CheckToch.Text = "Точн"
        '
        'CheckPerv
        '
        Me.CheckPerv.AutoSize = True
        Me.CheckPerv.Location = New System.Drawing.Point(536, 24)
        Me.CheckPerv.Name = "CheckPerv"
        Me.CheckPerv.Size = New System.Drawing.Size(52, 17)
        Me.CheckPerv.TabIndex = 3
        Me.CheckPerv.Text = "Перв"
        '
        'frmSeekValue
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(642, 48)
        Me.Controls.Add(Me.CheckPerv)
        Me.Controls.Add(Me.CheckToch)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TextBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSeekValue"
        Me.Text = "Введите значение поля"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
