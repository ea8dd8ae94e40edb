<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSeekSpr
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSeekSpr))
        Me.lsv = New System.Windows.Forms.ListView
        Me.pct = New System.Windows.Forms.PictureBox
        CType(Me.pct, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lsv
        '
        Me.lsv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsv.FullRowSelect = True
        Me.lsv.GridLines = True
        Me.lsv.HideSelection = False
        Me.lsv.Location = New System.Drawing.Point(0, 0)
        Me.lsv.MultiSelect = False
        Me.lsv.Name = "lsv"
        Me.lsv.Size = New System.Drawing.Size(528, 325)
        Me.lsv.TabIndex = 1
        Me.lsv.UseCompatibleStateImageBehavior = False
        '
        'pct
        '
        Me.pct.Image = CType(resources.GetObject("pct.Image"), System.Drawing.Image)
        Me.pct.Location = New System.Drawing.Point(252, 150)
        Me.pct.Name = "pct"
        Me.pct.Size = New System.Drawing.Size(24, 24)
        Me.pct.TabIndex = 2
        Me.pct.TabStop = False
        Me.pct.Visible = False
        '
        'frmSeekSpr
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(528, 325)
        Me.Controls.Add(Me.pct)
        Me.Controls.Add(Me.lsv)
        Me.Name = "frmSeekSpr"
        Me.Text = "Результаты поиска (Выбор строки - двойным щелчком левой кнопки мыши)"
        CType(Me.pct, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lsv As System.Windows.Forms.ListView
    Friend WithEvents pct As System.Windows.Forms.PictureBox
End Class
