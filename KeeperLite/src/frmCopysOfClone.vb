' Asks how many copies to make and returns the answer through enable_Clone and n_Copy.
' enable_Clone starts False, so closing the form any other way means no cloning. Pressing Enter in
' the box or clicking the button sets it to True and stores the entered number before closing.
Imports System.Data.OleDb
Imports System.Windows.Forms


Public Class frmCopysOfClone
    Inherits Parent

    Sub New()
        ' Этот вызов является обязательным.
        InitializeComponent()
        init_comp()
    End Sub
    Private Sub init_comp()
        If Lang = "2" Then 'англ
            Me.Text = "Choose number of copies"
            Label1.Text = "Number of copies"
            ToolTip1.ToolTipTitle = "Purpose of the button"
            ToolTip1.SetToolTip(btn, "To clone")
        End If
        ' The integer 0 is implicitly converted to the text "0".
        txt.Text = 0
        enable_Clone = False
    End Sub

    Private Sub txt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt.KeyDown
        If e.KeyCode = Keys.Enter Then ok()
    End Sub
    Private Sub txt_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt.Leave
        Call test_int(txt)
    End Sub
    Private Sub btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn.Click
        ok()
    End Sub
    Private Sub ok()
        enable_Clone = True
        n_Copy = txt.Text
        Me.Close()
    End Sub
End Class
