Imports System.Data.OleDb
Partial Public Class frmShowNorm
    Inherits Parent

#Region " Windows Form Designer generated code "

#End Region

#Region " Переменные "

#End Region

#Region " Кнопки и меню "
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        delete()
    End Sub
#Region " Контекстное меню "
    Private Sub delete()
        Dim Item As ListViewItem
        Dim p As Integer
        If lsv1.SelectedItems.Count > 0 Then
            If MsgShow(Me, s15, 1, s1) Then
                Cursor = Cursors.WaitCursor
                lsv1.Hide()
                ' Index of the first selected row is taken before removal, so a neighbouring row
                ' can be selected afterwards.
                p = lsv1.SelectedItems.Item(0).Index
                For Each Item In lsv1.SelectedItems
                    ' Single quotes in the tag are doubled so the value stays inside the SQL
                    ' string literal.
                    tblCommand("DELETE from tblNorm where fldKodNorm='" & Replace(CStr(Item.Tag), "'", "''") & "' ")
                    Item.Remove()
                Next
                ' The row that moved into position p is selected; if p is past the end, the last
                ' row is; an empty list selects nothing.
                If p <= lsv1.Items.Count - 1 Then
                    lsv1.Items.Item(p).Selected = True
                Else
                    If lsv1.Items.Count > 0 Then
                        lsv1.Items.Item(lsv1.Items.Count - 1).Selected = True
                    End If
                End If
                lsv1.Show()
                lsv1.Select()
                Cursor = Cursors.Default
            End If
        End If
    End Sub
#End Region

#Region " Запуск "
    Private Sub MenuItem5_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' удалить
        delete()
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' сохранение
        save()
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' добавление
        add()
    End Sub

#End Region

#End Region

#Region " Form "
    Private Sub frmShowNorm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        Cursor = Cursors.WaitCursor
        ' The layout is saved before lsv1 is disposed below.
        SaveLsv(Me, lsv1)
        If c.State = ConnectionState.Open Then c.Close()
        lsv1.Dispose()
        iml1.Dispose()
        ds.Dispose()
        Cursor = Cursors.Default
    End Sub
    Private Sub frmShowNorm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
#End Region

End Class
