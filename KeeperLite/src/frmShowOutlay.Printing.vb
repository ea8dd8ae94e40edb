' Builds the print menu each time it opens and prints the list's motion rows. fillItem fills two
' submenus under the key "Outlay": one prints, the other passes the clicked item's Tag to
' modifyXLT. Printing reloads tblOut from sdaMotion, packs the data and two empty placeholder
' parameters into GlPar, and then opens a frmLine window.
Partial Public Class frmShowOutlay
    Inherits Parent

    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' Both submenus are emptied first so that repeated openings do not pile up duplicate
        ' entries.
        MenuItem23.DropDownItems.Clear()
        MenuItem24.DropDownItems.Clear()
        fillItem(MenuItem23, AddressOf MenuItem23_Click, MenuItem24, AddressOf MenuItem24_Click, _
                 "Outlay")
    End Sub

    Private Sub MenuItem24_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        modifyXLT(CStr(CType(sender, System.Windows.Forms.ToolStripMenuItem).Tag), "Outlay", True)
    End Sub

    Private Sub MenuItem23_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' An empty list does nothing and shows no message.
        If Me.lsv1.Items.Count > 0 Then
            Me.fill_ds()
            If ds.Tables("tblOut").Rows.Count > 0 Then

                Dim predSort As String = ""
                Dim predProc As String = ""
                Dim ColCount As Integer = 1
                ' With ColCount = 1 this is a 2×3 array, with rows 0..1 and columns 0..2; column 1
                ' is never set.
                Dim ss(ColCount, 2) As String
                ss(0, 0) = "&D_Sort"
                ss(0, 2) = predSort
                ss(1, 0) = "&D_Proc"
                ss(1, 2) = predProc

                Dim p As New frmLine

                ' GlPar is assigned after frmLine is created but before it is shown.
                GlPar = New At_ExcelPar(CStr(CType(sender, System.Windows.Forms.ToolStripMenuItem).Tag), _
                                   "Outlay", _
                                   ds, "tblOut", _
                                  20, 20, _
                                   False, _
                                  20, 20, _
                                  ss, ColCount, False, Me, _
                                  "", "", "", "", 0, "", "", "", "", "", "", "", "")
                p.Text = p.Text & " - " & Me.Text
                If Not PPMain Is Nothing Then p.Show(PPMain) Else p.Show(Me)
            Else
                ' Shown only when the list has items but the query returned no rows.
                MsgShow(Me, Me.s23, 0, Me.s24)

            End If

        End If

    End Sub

    ' Печать: строки движения по последнему запросу списка (refr или refr1: тот же текст и те же
    ' параметры sdaMotion) в таблицу tblOut.
    Private Sub fill_ds()
        ' On the first call tblOut does not exist yet, so the lookup fails and the error is
        ' swallowed; Fill then creates the table.
        Try : ds.Tables("tblOut").Rows.Clear() : Catch ex As Exception : End Try
        sdaMotion.Fill(ds, "tblOut")
    End Sub

End Class
