Option Strict Off
Option Explicit On

' Сообщение пробного режима: главное окно показывает его на первом тике таймера,
' когда лицензии нет (bool_reg = False) и PShow_Mes включено.
Public Class frmMess

    Private Sub frmMess_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = s_err2
        lblMess.Text = s_err11 & s_err9
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub
End Class
