Option Strict Off
Option Explicit On

Partial Public Class frmCfk
    Inherits KeeperLite.Parent

    ' Число из поля: дробное округляется вверх до целого столбца, не число даёт 0 (как в add_Cfk).
    Private Function col_txt(ByVal t As TextBox) As Double
        ' Editor actions for three tables: tblCfk records shown in trv1, tblImportGr groups in
        ' trv2, and tblImportPar parameters in lsv1. Each save empties its dataset table and
        ' reloads the selected row by key, but only when TypeOfVersion is "0". It then copies the
        ' editor controls onto Rows(0) and writes the row back through update_table with adapter
        ' da1, da2 or da3. Menu items and buttons route to these subs, and the parameter actions
        ' finish by rebuilding lsv1 through fill_lsv.
        Try
            ' Rounds up to a whole column, e.g. "2.1" gives 3 and "-1.5" gives -1; empty or
            ' non-numeric text makes CDbl throw, which yields 0.
            Return Math.Ceiling(CDbl(t.Text))
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ' Сохранение выбранного формата файла из полей редактора.
    Private Sub save_Cfk()
        If trv1.SelectedNode Is Nothing Then Return
        ' The root of trv1 is never saved; only nodes below it carry a tblCfk code.
        If trv1.SelectedNode.Parent Is Nothing Then Return
        Try
            ' Emptied first so that Rows(0) after the fill is the selected record and not a
            ' leftover row.
            ds1.Tables("tblCfk").Rows.Clear()
        Catch ex As Exception
        End Try
        ' When TypeOfVersion is not "0" the table stays empty after the clear, so the block below
        ' is skipped and nothing is saved.
        If TypeOfVersion = "0" Then
            repo_Fill(ds1, "tblCfk", "select * from tblCfk where fldKodCfk=?", CStr(trv1.SelectedNode.Tag))
        End If
        If ds1.Tables("tblCfk").Rows.Count > 0 Then
            ' dr is the form-level field also used by add_Cfk, not a local.
            dr = ds1.Tables("tblCfk").Rows(0)
            dr.Item("fldName") = t_Name.Text
            dr.Item("fldRasd1") = t_Rasd1.Text
            dr.Item("fldOperator") = user_fio
            dr.Item("fldF") = t_F.Text
            ' Needs an item selected in cmb1; SelectedIndex -1 would throw here.
            dr.Item("fldCoding") = cmb1.Items(cmb1.SelectedIndex)
            dr.Item("fldNoGr") = cNoGr.Checked
            dr.Item("fldColumnRasd1") = col_txt(t_ColumnRasd1)
            If TypeOfVersion = "0" Then
                update_table(ds1, da1, "tblCfk", "fldKodCfk", dr, True, 1)
            End If
            ' Trimmed to match the node text add_Cfk builds.
            trv1.SelectedNode.Text = Trim(t_Name.Text)
        End If
    End Sub

    ' Сохранение выбранной группы из полей редактора.
    Private Sub save_gr()
        If trv2.SelectedNode Is Nothing Then Return
        Try
            ds1.Tables("tblImportGr").Rows.Clear()
        Catch ex As Exception
        End Try
        If TypeOfVersion = "0" Then
            repo_Fill(ds1, "tblImportGr", "select * from tblImportGr where fldKodGr=?", Convert.ToString(trv2.SelectedNode.Tag))
        End If
        If ds1.Tables("tblImportGr").Rows.Count > 0 Then
            Dim dr = ds1.Tables("tblImportGr").Rows(0)
            dr.Item("fldNameGr") = t_nameGr.Text
            dr.Item("fldPgr") = ckProg.Checked
            dr.Item("fldOperator") = user_fio
            dr.Item("fldGr") = t_Gr.Text
            ' Same rounding rule as fldColumnRasd1, e.g. "4.5" gives 5.
            dr.Item("fldColumnGr") = col_txt(t_ColumnGr)
            If TypeOfVersion = "0" Then
                update_table(ds1, da2, "tblImportGr", "fldKodGr", dr, True, 1)
            End If
            ' Only the node text changes; the node's Tag code and image stay as they were.
            trv2.SelectedNode.Text = Trim(t_nameGr.Text)
        End If
    End Sub

    ' Поля параметра из редактора в строку tblImportPar; fldTip - номер выбранного поля (1..11).
    Private Sub set_par(ByRef dr As DataRow)
        ' The cmb2 index 0 to 10 is stored as text "1" to "11". add_z maps it back to a label, and
        ' fill_lsv uses it as the item image index.
        dr.Item("fldTip") = CStr(cmb2.SelectedIndex + 1)
        dr.Item("fldPar") = txt_par.Text
        dr.Item("fldColumnPar") = col_txt(t_ColumnPar)
        dr.Item("fldDefault") = txt_default.Text
        dr.Item("fldRazd") = txt_razd.Text
        dr.Item("fldColumn") = col_txt(t_Column)
        ' fldT is stored as text "1" or "0", while fldT1, fldDT and fldEndString take Booleans;
        ' fill_lsv shows only "0" as False.
        dr.Item("fldT") = IIf(cT.Checked, "1", "0")
        dr.Item("fldK") = txt_k.Text
        dr.Item("fldAdd") = txt_add.Text
        dr.Item("fldAddColumn") = col_txt(t_AddColumn)
        dr.Item("fldT1") = cT1.Checked
        dr.Item("fldRemove") = txt_Remove.Text
        dr.Item("fldDT") = cDt.Checked
        dr.Item("fldEndString") = c_EndString.Checked
    End Sub

    ' Новый параметр выбранной группы.
    Private Sub add_par()
        If trv2.SelectedNode Is Nothing Then Return
        Try
            ds1.Tables("tblImportPar").Rows.Clear()
        Catch ex As Exception
        End Try
        ' The row is built from the emptied table, so add_Row and update_table see just this new
        ' row.
        Dim dr As DataRow = ds1.Tables("tblImportPar").NewRow
        add_tmp(dr, "fldKodPar")
        ' Links the parameter to the group through the selected trv2 node's Tag code.
        dr.Item("fldKodGr") = trv2.SelectedNode.Tag
        set_par(dr)
        add_Row(ds1, dr, "tblImportPar", "fldKodPar")
        If TypeOfVersion = "0" Then
            update_table(ds1, da3, "tblImportPar", "fldKodPar", dr, True, 1)
        End If
        ' Rebuilt from the database so the new parameter appears with its label and image.
        fill_lsv()
    End Sub

    ' Сохранение выбранного в списке параметра.
    Private Sub save_par()
        If lsv1.SelectedItems.Count = 0 Then Return
        Try
            ds1.Tables("tblImportPar").Rows.Clear()
        Catch ex As Exception
        End Try
        If TypeOfVersion = "0" Then
            ' The key comes from the list item Tag, which fill_lsv sets to fldKodPar.
            repo_Fill(ds1, "tblImportPar", "SELECT * FROM tblImportPar WHERE fldKodPar=? ", CStr(lsv1.SelectedItems(0).Tag))
        End If
        If ds1.Tables("tblImportPar").Rows.Count > 0 Then
            Dim dr As DataRow = ds1.Tables("tblImportPar").Rows(0)
            set_par(dr)
            If TypeOfVersion = "0" Then
                update_table(ds1, da3, "tblImportPar", "fldKodPar", dr, True, 1)
            End If
        End If
        fill_lsv()
    End Sub

    ' Удаление выбранного в списке параметра.
    Private Sub del_par()
        If lsv1.SelectedItems.Count = 0 Then Return
        ' The delete runs only when MsgShow returns True for the confirmation.
        If MsgShow(Me, s5, 1, s2) Then
            ' Deleted in the database directly, bypassing ds1; the list item is then removed
            ' without a reload.
            tblCommand("delete from tblImportPar where fldKodPar=? ", CStr(lsv1.SelectedItems(0).Tag))
            lsv1.SelectedItems(0).Remove()
        End If
    End Sub

    Private Sub MenuItemSaveCfk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemSaveCfk.Click, Button9.Click
        save_Cfk()
    End Sub

    Private Sub MenuItemAddCfk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemAddCfk.Click
        add_Cfk()
    End Sub

    Private Sub MenuItemDelCfk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemDelCfk.Click
        del_Cfk()
    End Sub

    Private Sub MenuItemSaveGR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemSaveGR.Click, Button10.Click
        save_gr()
    End Sub

    Private Sub MenuItemAddGr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemAddGr.Click
        add_gr()
    End Sub

    Private Sub MenuItemDelGr_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemDelGr.Click
        del_gr()
    End Sub

    Private Sub MenuItemImageGe_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemImageGe.Click
        change_Ico()
    End Sub

    Private Sub MenuItemSavePar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemSavePar.Click, Button8.Click
        save_par()
    End Sub

    Private Sub MenuItemAddPar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemAddPar.Click, Button7.Click
        add_par()
    End Sub

    Private Sub MenuItemDelePar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemDelePar.Click, Button6.Click
        del_par()
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        showHTM("\f4\cfk.htm")
    End Sub

    ' Меню групп: перенос возможен только после "Взять объект", действия с группой - при выбранной группе.
    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' Every group action needs a selected group node.
        Dim b As Boolean = trv2.SelectedNode IsNot Nothing
        MenuItem1.Enabled = b
        ' Moving also needs a group picked earlier through MenuItem1; each move clears t_drop, so
        ' every move needs a fresh pick.
        item_move.Enabled = b And t_drop IsNot Nothing
        item_remove.Enabled = b
        MenuItemSaveGR.Enabled = b
        MenuItemDelGr.Enabled = b
        MenuItemImageGe.Enabled = b
    End Sub

    Private Sub frmCfk_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SaveLsv(Me, lsv1)
    End Sub
End Class
