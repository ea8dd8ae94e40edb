''' <summary>
''' Shows a modal-style message whose text (S1M), optional caption (S2M) and kind (KM) are read from
''' values set outside the form, and reports the user's choice back through BM. init_comp runs after
''' InitializeComponent, so all designer controls exist before it picks the icon, positions the
''' buttons and hooks Escape. KM 1 shows OK plus Cancel with the question icon, KM 2 the error icon,
''' and any other value the information icon with OK alone. OK sets BM to True, while Cancel or
''' Escape sets it to False, so callers read BM after the form closes.
''' </summary>
Public Class frmMsg
    Inherits Parent
    Public Sub New()

        ' Этот вызов является обязательным для конструктора форм Windows Forms.
        InitializeComponent()

        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        init_comp()
    End Sub

    Private Sub init_comp()
        If Lang = "2" Then
            btnOk.Text = "OK"
            btnCancel.Text = "Cancel"
        End If
        Me.lbl.Text = S1M
        If S2M <> "" Then
            Me.Text = S2M
        End If
        Select Case KM
            Case 0 '------------------------------------------
                Me.pct.Image = pctI.Image
                ' Centres the single OK button, treating it as 74 pixels wide: a 300-pixel form
                ' gives X = (300 - 74) / 2 = 113.
                Me.btnOk.Location = New Drawing.Point(((Me.Size.Width - 74) / 2), Me.btnOk.Location.Y)
            Case 1 '------------------------------------------
                Me.pct.Image = pctQ.Image
                ' Centres the OK/Cancel pair, 74 + 8 + 74 = 156 pixels wide; on a 300-pixel form
                ' OK lands at 72 and Cancel at 72 + 82 = 154.
                Me.btnOk.Location = New Drawing.Point(((Me.Size.Width - 156) / 2), Me.btnOk.Location.Y)
                Me.btnCancel.Location = New Drawing.Point(Me.btnOk.Location.X + 74 + 8, Me.btnCancel.Location.Y)
                Me.btnCancel.Visible = True
            Case 2 '------------------------------------------
                Me.pct.Image = pctE.Image
                Me.btnOk.Location = New Drawing.Point(((Me.Size.Width - 74) / 2), Me.btnOk.Location.Y)
            Case Else '------------------------------------------
                Me.pct.Image = pctI.Image
                Me.btnOk.Location = New Drawing.Point(((Me.Size.Width - 74) / 2), Me.btnOk.Location.Y)
        End Select
        Me.pct.Visible = True
        Me.btnOk.Visible = True
        Dim ctl As Control
        ' Only direct children of the form get the handler, so Escape closes the dialog whichever
        ' top-level control has focus.
        For Each ctl In Me.Controls
            AddHandler ctl.KeyDown, AddressOf HandlEsc1
        Next
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        BM = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        BM = False
        Me.Close()
    End Sub

    Private Sub HandlEsc1(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' The sender is the focused control, not the form, so FindForm is needed to reach the
        ' window to close.
        Dim ctl As Control = CType(sender, Control)
        If e.KeyCode = Keys.Escape Then
            BM = False
            ctl.FindForm.Close()
        End If
    End Sub

End Class

' Кнопки окна сообщения: значение k функции MsgShow (0 - OK, 1 - OK/Отмена с вопросом).
Public Enum MsgButtons
    OK = 0
    YesNo = 1
End Enum
