''' <summary>
''' Asks for a key password and reports the result through the shared OkOperation flag: OK sets it
''' True only when the typed text equals passF exactly, and Cancel sets it False. Both buttons then
''' close the form, and the captions switch to English when Lang is "2".
''' </summary>
Public Class frmPassword
    Inherits Parent

    ' Пароль из файла ключа: его задаёт frmActiv перед показом формы.
    Public passF As String = ""

    Public Sub New()
        InitializeComponent()
        init_comp()
    End Sub

    Private Sub init_comp()
        If Lang = "2" Then
            Me.Text = "Password of the key"
            Me.Label1.Text = "Enter the password of the key"
            Me.btnCancel.Text = "Cancel"
        End If
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        OkOperation = (Me.TextBox1.Text = passF)
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        OkOperation = False
        Me.Close()
    End Sub
End Class
