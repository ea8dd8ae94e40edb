<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMove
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMove))
        Me.txtDate = New System.Windows.Forms.DateTimePicker
        Me.lblDepot = New System.Windows.Forms.Label
        Me.cmbState = New System.Windows.Forms.ComboBox
        Me.txtNote = New System.Windows.Forms.TextBox
        Me.txtQ = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.MenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.People = New System.Windows.Forms.ToolStripMenuItem
        Me.Place = New System.Windows.Forms.ToolStripMenuItem
        Me.Depot = New System.Windows.Forms.ToolStripMenuItem
        Me.txtPrice2 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtPrice3 = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button18 = New System.Windows.Forms.Button
        Me.txtPeople = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtDate
        '
        Me.txtDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDate.Location = New System.Drawing.Point(10, 48)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(80, 20)
        Me.txtDate.TabIndex = 22
        '
        'lblDepot
        '
        Me.lblDepot.AutoSize = True
        Me.lblDepot.Location = New System.Drawing.Point(29, 71)
        Me.lblDepot.Name = "lblDepot"
        Me.lblDepot.Size = New System.Drawing.Size(61, 13)
        Me.lblDepot.TabIndex = 25
        Me.lblDepot.Text = "Состояние"
        Me.lblDepot.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmbState
        '
        Me.cmbState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbState.Location = New System.Drawing.Point(10, 86)
        Me.cmbState.MaxDropDownItems = 25
        Me.cmbState.Name = "cmbState"
        Me.cmbState.Size = New System.Drawing.Size(244, 21)
        Me.cmbState.TabIndex = 34
        '
        'txtNote
        '
        Me.txtNote.Location = New System.Drawing.Point(10, 163)
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNote.Size = New System.Drawing.Size(301, 72)
        Me.txtNote.TabIndex = 42
        '
        'txtQ
        '
        Me.txtQ.Location = New System.Drawing.Point(100, 48)
        Me.txtQ.Name = "txtQ"
        Me.txtQ.Size = New System.Drawing.Size(72, 20)
        Me.txtQ.TabIndex = 23
        Me.txtQ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(29, 148)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 13)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "Примечание"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(104, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 13)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Количество"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(29, 33)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 13)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Дата"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem1})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(345, 24)
        Me.MenuStrip1.TabIndex = 28
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'MenuItem1
        '
        Me.MenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem2, Me.People, Me.Place, Me.Depot})
        Me.MenuItem1.Name = "MenuItem1"
        Me.MenuItem1.Size = New System.Drawing.Size(89, 20)
        Me.MenuItem1.Text = "Перемещение"
        '
        'MenuItem2
        '
        Me.MenuItem2.Image = CType(resources.GetObject("MenuItem2.Image"), System.Drawing.Image)
        Me.MenuItem2.Name = "MenuItem2"
        Me.MenuItem2.Size = New System.Drawing.Size(216, 22)
        Me.MenuItem2.Text = "К устройству"
        '
        'People
        '
        Me.People.Image = CType(resources.GetObject("People.Image"), System.Drawing.Image)
        Me.People.Name = "People"
        Me.People.Size = New System.Drawing.Size(216, 22)
        Me.People.Text = "Выдать сотруднику"
        '
        'Place
        '
        Me.Place.Image = CType(resources.GetObject("Place.Image"), System.Drawing.Image)
        Me.Place.Name = "Place"
        Me.Place.Size = New System.Drawing.Size(216, 22)
        Me.Place.Text = "Выдать на рабочее место"
        '
        'Depot
        '
        Me.Depot.Image = CType(resources.GetObject("Depot.Image"), System.Drawing.Image)
        Me.Depot.Name = "Depot"
        Me.Depot.Size = New System.Drawing.Size(216, 22)
        Me.Depot.Text = "Сдать на склад"
        '
        'txtPrice2
        '
        Me.txtPrice2.Location = New System.Drawing.Point(182, 48)
        Me.txtPrice2.Name = "txtPrice2"
        Me.txtPrice2.Size = New System.Drawing.Size(72, 20)
        Me.txtPrice2.TabIndex = 30
        Me.txtPrice2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(194, 33)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(39, 13)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "Цена1"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPrice3
        '
        Me.txtPrice3.Location = New System.Drawing.Point(264, 48)
        Me.txtPrice3.Name = "txtPrice3"
        Me.txtPrice3.Size = New System.Drawing.Size(72, 20)
        Me.txtPrice3.TabIndex = 32
        Me.txtPrice3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(272, 33)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(39, 13)
        Me.Label5.TabIndex = 31
        Me.Label5.Text = "Цена2"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Button1
        '
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(254, 84)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(24, 24)
        Me.Button1.TabIndex = 36
        Me.ToolTip1.SetToolTip(Me.Button1, "Поиск в списке")
        '
        'Button18
        '
        Me.Button18.Image = CType(resources.GetObject("Button18.Image"), System.Drawing.Image)
        Me.Button18.Location = New System.Drawing.Point(254, 123)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(24, 24)
        Me.Button18.TabIndex = 40
        Me.ToolTip1.SetToolTip(Me.Button18, "Поиск сотрудника")
        Me.Button18.UseVisualStyleBackColor = True
        '
        'txtPeople
        '
        Me.txtPeople.Location = New System.Drawing.Point(10, 125)
        Me.txtPeople.MaxLength = 250
        Me.txtPeople.Name = "txtPeople"
        Me.txtPeople.ReadOnly = True
        Me.txtPeople.Size = New System.Drawing.Size(244, 20)
        Me.txtPeople.TabIndex = 38
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(29, 110)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(141, 13)
        Me.Label6.TabIndex = 132
        Me.Label6.Text = "Ответственный сотрудник"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Button2
        '
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.Location = New System.Drawing.Point(278, 123)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(24, 24)
        Me.Button2.TabIndex = 41
        Me.ToolTip1.SetToolTip(Me.Button2, "Нет сотрудника")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Назначение кнопки"
        '
        'frmMove
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(345, 247)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Button18)
        Me.Controls.Add(Me.txtPeople)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.txtPrice3)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtPrice2)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.txtDate)
        Me.Controls.Add(Me.lblDepot)
        Me.Controls.Add(Me.cmbState)
        Me.Controls.Add(Me.txtNote)
        Me.Controls.Add(Me.txtQ)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMove"
        Me.Text = "Перемещение расходных материалов"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDepot As System.Windows.Forms.Label
    Friend WithEvents cmbState As System.Windows.Forms.ComboBox
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents txtQ As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents MenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents People As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Place As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Depot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtPrice2 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPrice3 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents txtPeople As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
