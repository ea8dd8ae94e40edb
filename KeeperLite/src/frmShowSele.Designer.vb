Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmShowSele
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
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmShowSele))
    Me.lsv1 = New System.Windows.Forms.ListView()
    Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.MenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
    Me.pct1 = New System.Windows.Forms.PictureBox()
    Me.ContextMenuStrip1.SuspendLayout()
    CType(Me.pct1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'lsv1
    '
    Me.lsv1.ContextMenuStrip = Me.ContextMenuStrip1
    Me.lsv1.Dock = System.Windows.Forms.DockStyle.Fill
    Me.lsv1.FullRowSelect = True
    Me.lsv1.GridLines = True
    Me.lsv1.HideSelection = False
    Me.lsv1.Location = New System.Drawing.Point(0, 0)
    Me.lsv1.MultiSelect = False
    Me.lsv1.Name = "lsv1"
    Me.lsv1.Size = New System.Drawing.Size(661, 350)
    Me.lsv1.TabIndex = 0
    Me.lsv1.UseCompatibleStateImageBehavior = False
    '
    'ContextMenuStrip1
    '
    Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem1})
    Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
    Me.ContextMenuStrip1.Size = New System.Drawing.Size(165, 26)
    '
    'MenuItem1
    '
    Me.MenuItem1.Image = CType(resources.GetObject("MenuItem1.Image"), System.Drawing.Image)
    Me.MenuItem1.Name = "MenuItem1"
    Me.MenuItem1.Size = New System.Drawing.Size(164, 22)
    Me.MenuItem1.Text = "Экспорт в Excel"
    '
    'pct1
    '
    Me.pct1.Image = CType(resources.GetObject("pct1.Image"), System.Drawing.Image)
    Me.pct1.Location = New System.Drawing.Point(478, 214)
    Me.pct1.Name = "pct1"
    Me.pct1.Size = New System.Drawing.Size(16, 16)
    Me.pct1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
    Me.pct1.TabIndex = 2
    Me.pct1.TabStop = False
    Me.pct1.Visible = False
    '
    'frmShowSele
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.ClientSize = New System.Drawing.Size(661, 350)
    Me.Controls.Add(Me.lsv1)
    Me.Controls.Add(Me.pct1)
    Me.MinimizeBox = False
    Me.Name = "frmShowSele"
    Me.Text = "Результаты выборки ( для сортировки выберите заголовок столбца )"
    Me.ContextMenuStrip1.ResumeLayout(False)
    CType(Me.pct1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents lsv1 As System.Windows.Forms.ListView
  Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
  Friend WithEvents MenuItem1 As System.Windows.Forms.ToolStripMenuItem
  Friend WithEvents pct1 As System.Windows.Forms.PictureBox
End Class
