' Shows the image whose path is in ShowPicture, sizes the form to the image, and keeps the image's
' width-to-height ratio when the user resizes the window. If the file does not exist, a message is
' shown instead.
Imports System.IO
Public Class frmPict
    Dim s1 As String = "", k As Double, s2 As String = "Внимание ...", s3 As String = "Файл не найден."

#Region "Init .."
    Public Sub New()
        ' Этот вызов является обязательным для конструктора форм Windows Forms.
        InitializeComponent()
        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        init_comp()
    End Sub
    Private Sub init_comp()
        If Lang = "2" Then
            s2 = s_err2
            s3 = "The file is not found."
            Me.Text = "The image"
        End If
        ' Let's form that picture
        s1 = ShowPicture
        If File.Exists(s1) Then
            Dim Img As System.Drawing.Image
            Img = Drawing.Image.FromFile(s1.Replace("\"c, Path.DirectorySeparatorChar))
            ' k is set before the form's size changes, because each size change raises Resize,
            ' which reads k. For a 400×200 image, k is 2.
            k = Img.Width / Img.Height
            Me.Height = Img.Height
            ' Height is never less than 80, so very flat images still leave a usable window.
            If Me.Height < 80 Then
                Me.Height += (80 - Me.Height)
            End If
            Me.Width = Img.Width
            pct.Image = Img
            pct.Visible = True
            pct.Refresh()
        Else
            MsgBox(s3, MsgBoxStyle.Information, s2)
        End If
    End Sub
#End Region

    Private Sub frmPict_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Width follows height to keep the ratio: with k = 2, a height of 150 gives a width of
        ' 300.
        Me.Width = CInt(System.Math.Ceiling(Me.Height * k))
    End Sub

    Private Sub frmPict_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
        End If
    End Sub
End Class
