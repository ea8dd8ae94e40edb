''' <summary>
''' Выбор периода дат: при выборе d_x1Per, d_x2Per получают границы, EnablePeriod = True
''' (sele_per, frmSeleDialog, frmShowChanges).
''' </summary>
Public Class frmPeriod

#Region "Init .."
    Public Sub New()
        ' Этот вызов является обязательным для конструктора форм Windows Forms.
        InitializeComponent()
        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        init_comp()
    End Sub
    Private Sub init_comp()
        If Lang = "2" Then
            Me.Text = "Choice of the period"
            Label1.Text = "From"
            Label2.Text = "To"
            btnOk.Text = "Select"
            btnCancel.Text = "Cancel"
        End If
        EnablePeriod = False
        D1.Value = New Date(Today.Year, Today.Month, 1)
        D2.Value = Today
    End Sub
#End Region

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        d_x1Per = D1.Value.Date
        d_x2Per = D2.Value.Date
        EnablePeriod = True
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        EnablePeriod = False
        Me.Close()
    End Sub
End Class
