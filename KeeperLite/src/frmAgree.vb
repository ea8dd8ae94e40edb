''' <summary>
''' Shows the license agreement page in an embedded browser and stores the user's choice in the
''' shared OkOperation flag. Declining always clears the flag, and accepting sets it only if the
''' license file existed when the form was built.
''' </summary>
Public Class frmAgree
    ''' <summary>
    ''' Built when the form is constructed, using Setup_Dir and agree_file as they are at that
    ''' moment.
    ''' </summary>
    Dim fs As String = Setup_Dir + agree_file + "license.htm"
    Dim s3 As String = "Не найден файл лицензии. Активация не возможна!"
    Dim okOperationF As Boolean = OkOperation
    Dim b As Boolean = False

    Sub New()

        ' Этот вызов является обязательным для конструктора форм Windows Forms.
        InitializeComponent()

        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        init_comp()
    End Sub

    Private Sub init_comp()
        If Lang = "2" Then
            Me.Text = "The license agreement"
            s3 = "The file of the license is not found. Activation is not successful!"
            Me.btnOk.Text = "I accept conditions of the agreement"
            Me.Button1.Text = "I do not accept"
        End If

        If IO.File.Exists(fs) Then
            wbrA.Url = New Uri(fs)
        Else
            MsgShow(Me, s3, 2, s_err2)
            ' Remembered so the accept button cannot set OkOperation later.
            b = True
            OkOperation = False
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        OkOperation = False
        Me.Close()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' When b is set, OkOperation keeps the False written during initialization.
        If Not b Then OkOperation = True
        Me.Close()
    End Sub
End Class
