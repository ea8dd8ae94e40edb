<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMsg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMsg))
        Me.pctI = New System.Windows.Forms.PictureBox()
        Me.pctE = New System.Windows.Forms.PictureBox()
        Me.btnOk = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pctQ = New System.Windows.Forms.PictureBox()
        Me.pct = New System.Windows.Forms.PictureBox()
        Me.lbl = New System.Windows.Forms.Label()
        CType(Me.pctI, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctQ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pctI
        '
        Me.pctI.Image = CType(resources.GetObject("pctI.Image"), System.Drawing.Image)
        Me.pctI.Location = New System.Drawing.Point(92, -4)
        Me.pctI.Name = "pctI"
        Me.pctI.Size = New System.Drawing.Size(32, 32)
        Me.pctI.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pctI.TabIndex = 0
        Me.pctI.TabStop = False
        Me.pctI.Visible = False
        '
        'pctE
        '
        Me.pctE.Image = CType(resources.GetObject("pctE.Image"), System.Drawing.Image)
        Me.pctE.Location = New System.Drawing.Point(124, -4)
        Me.pctE.Name = "pctE"
        Me.pctE.Size = New System.Drawing.Size(32, 32)
        Me.pctE.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pctE.TabIndex = 1
        Me.pctE.TabStop = False
        Me.pctE.Visible = False
        '
        'btnOk
        '
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOk.Location = New System.Drawing.Point(50, 67)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(74, 28)
        Me.btnOk.TabIndex = 2
        Me.btnOk.Text = "OK"
        Me.btnOk.UseVisualStyleBackColor = True
        Me.btnOk.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.AutoSize = True
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCancel.Location = New System.Drawing.Point(130, 67)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(74, 28)
        Me.btnCancel.TabIndex = 3
        Me.btnCancel.Text = "Отмена"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnCancel.UseVisualStyleBackColor = True
        Me.btnCancel.Visible = False
        '
        'pctQ
        '
        Me.pctQ.Image = CType(resources.GetObject("pctQ.Image"), System.Drawing.Image)
        Me.pctQ.Location = New System.Drawing.Point(160, -4)
        Me.pctQ.Name = "pctQ"
        Me.pctQ.Size = New System.Drawing.Size(38, 35)
        Me.pctQ.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pctQ.TabIndex = 4
        Me.pctQ.TabStop = False
        Me.pctQ.Visible = False
        '
        'pct
        '
        Me.pct.Image = CType(resources.GetObject("pct.Image"), System.Drawing.Image)
        Me.pct.Location = New System.Drawing.Point(8, 14)
        Me.pct.Name = "pct"
        Me.pct.Size = New System.Drawing.Size(32, 32)
        Me.pct.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pct.TabIndex = 5
        Me.pct.TabStop = False
        Me.pct.Visible = False
        '
        'lbl
        '
        Me.lbl.AutoSize = True
        Me.lbl.Location = New System.Drawing.Point(46, 24)
        Me.lbl.Name = "lbl"
        Me.lbl.Size = New System.Drawing.Size(39, 13)
        Me.lbl.TabIndex = 6
        Me.lbl.Text = "Label1"
        Me.lbl.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmMsg
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(264, 105)
        Me.Controls.Add(Me.lbl)
        Me.Controls.Add(Me.pct)
        Me.Controls.Add(Me.pctQ)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.pctE)
        Me.Controls.Add(Me.pctI)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMsg"
        Me.Text = "Hi-Tech Manager"
        CType(Me.pctI, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctQ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pctI As System.Windows.Forms.PictureBox
    Friend WithEvents pctE As System.Windows.Forms.PictureBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents pctQ As System.Windows.Forms.PictureBox
    Friend WithEvents pct As System.Windows.Forms.PictureBox
    Friend WithEvents lbl As System.Windows.Forms.Label

End Class
