Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Drawing

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCopysOfClone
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCopysOfClone))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btn = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txt = New System.Windows.Forms.TextBox
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Назначение кнопки"
        '
        'btn
        '
        Me.btn.Image = CType(resources.GetObject("btn.Image"), System.Drawing.Image)
        Me.btn.Location = New System.Drawing.Point(77, 60)
        Me.btn.Name = "btn"
        Me.btn.Size = New System.Drawing.Size(32, 32)
        Me.btn.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.btn, "Клонировать")
        Me.btn.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(57, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Число копий"
        '
        'txt
        '
        Me.txt.Location = New System.Drawing.Point(67, 29)
        Me.txt.MaxLength = 5
        Me.txt.Name = "txt"
        Me.txt.Size = New System.Drawing.Size(53, 20)
        Me.txt.TabIndex = 1
        Me.txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'frmCopysOfClone
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(187, 102)
        Me.Controls.Add(Me.btn)
        Me.Controls.Add(Me.txt)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCopysOfClone"
        Me.Text = "Выбор числа копий"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txt As System.Windows.Forms.TextBox
    Friend WithEvents btn As System.Windows.Forms.Button
End Class
