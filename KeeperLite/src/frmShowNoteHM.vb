''' <summary>
''' Примечание к записи истории перемещения: текст приходит и возвращается через StrShowNoteHM
''' (frmSprPeopleNew).
''' </summary>
Public Class frmShowNoteHM

#Region "Init .."
    Public Sub New()
        ' Этот вызов является обязательным для конструктора форм Windows Forms.
        InitializeComponent()
        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        init_comp()
    End Sub
    Private Sub init_comp()
        If Lang = "2" Then
            Me.Text = "Note of moving"
            Label1.Text = "Note"
            btnOk.Text = "OK"
        End If
        txtNote.Text = StrShowNoteHM
    End Sub
#End Region

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        StrShowNoteHM = IIf(txtNote.Text.Trim = "", EmptyString, txtNote.Text.Trim)
        Me.Close()
    End Sub
End Class
