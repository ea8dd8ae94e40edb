Option Strict Off
Option Explicit On

' Сведения о программе: название, версия и владелец лицензии или пробный режим,
' те же строки, что frmActiv пишет в заголовок главного окна.
Public Class frmZag

    Private Sub frmZag_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblName.Text = s_err11
        lblVer.Text = "Версия " & N_Ver
        If Not bool_reg Then
            lblOwner.Text = s_err11 & s_err9
        Else
            lblOwner.Text = s_err11 & s_err10 & POwnerAct & s_err12
        End If
    End Sub
End Class
