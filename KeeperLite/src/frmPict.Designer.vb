<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPict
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
        Me.pct = New System.Windows.Forms.PictureBox
        CType(Me.pct, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pct
        '
        Me.pct.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pct.Location = New System.Drawing.Point(0, 0)
        Me.pct.Name = "pct"
        Me.pct.Size = New System.Drawing.Size(504, 341)
        Me.pct.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pct.TabIndex = 0
        Me.pct.TabStop = False
        '
        'frmPict
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(504, 341)
        Me.Controls.Add(Me.pct)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPict"
        Me.Text = "Изображение"
        CType(Me.pct, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pct As System.Windows.Forms.PictureBox
End Class
