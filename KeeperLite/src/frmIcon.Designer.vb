<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmIcon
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
        Me.lsv = New System.Windows.Forms.ListView
        Me.btnFile = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lsv
        '
        Me.lsv.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lsv.HideSelection = False
        Me.lsv.Location = New System.Drawing.Point(8, 8)
        Me.lsv.MultiSelect = False
        Me.lsv.Name = "lsv"
        Me.lsv.Size = New System.Drawing.Size(400, 280)
        Me.lsv.TabIndex = 0
        Me.lsv.UseCompatibleStateImageBehavior = False
        '
        'btnFile
        '
        Me.btnFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnFile.Location = New System.Drawing.Point(8, 296)
        Me.btnFile.Name = "btnFile"
        Me.btnFile.Size = New System.Drawing.Size(88, 24)
        Me.btnFile.TabIndex = 1
        Me.btnFile.Text = "Файл..."
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(320, 296)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(88, 24)
        Me.btnOk.TabIndex = 2
        Me.btnOk.Text = "Выбрать"
        '
        'frmIcon
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(416, 328)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnFile)
        Me.Controls.Add(Me.lsv)
        Me.Name = "frmIcon"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Выбор значка"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lsv As System.Windows.Forms.ListView
    Friend WithEvents btnFile As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
End Class
