' Event handlers for a search form. Lookup buttons open a reference-table picker through ShowSprX
' and refill the matching combo and code array. Choosing a firm reloads the shop list, and
' choosing a shop reloads the site list, so the combos narrow firm, then shop, then site. Checked
' nodes of trv1 are walked recursively into six ORed SQL fragments, which test then closes. The
' other handlers expand, collapse and search the two trees, fill trv1 for a date range, and
' dispose both trees and their image lists on close.
Imports System.Data.sqlClient
Partial Public Class frmSeek
    Inherits Parent

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Me.Cursor = Cursors.WaitCursor
        ' Each picker button passes ShowSprX a table, its code column, its name column, and the
        ' combo and array to refill. The wait cursor shows only while that call runs.
        ShowSprX("tblSprSupplier", "fldKodSupplier", "fldName", Me, cmbSupp, arrSupp)
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Cursor = Cursors.WaitCursor
        ShowSprX("tblSprDriver", "fldKodDriver", "fldName", Me, cmbDriver, arrDriver)
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Cursor = Cursors.WaitCursor
        ShowSprX("tblSprLiquidate", "fldKodLiquidate", "fldName", Me, cmbLiquidate, arrLiquidate)
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Me.Cursor = Cursors.WaitCursor
        ShowSprX("tblSprState", "fldKodState", "fldName", Me, cmbState, arrState)
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Me.Cursor = Cursors.WaitCursor
        ShowSprX("tblSprPlacing", "fldKodPlacing", "fldName", Me, cmbPlacing, arrPlacing)
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Me.Cursor = Cursors.WaitCursor
        ShowSprX("tblSprDop", "fldKodAdd", "fldNameDop", Me, cmbAdd, arrAdd)
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub cmbFirm_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbFirm.SelectedIndexChanged
        ' The site list is emptied and disabled first. A stale site from the old firm cannot stay
        ' selected while the shop list is rebuilt.
        cmbSite.Items.Clear()
        cmbSite.Enabled = False
        If cmbFirm.SelectedItem <> s Then
            ' The array is offset by one from the combo, so selecting item 3 reads arrFirm(2).
            ' Single quotes are doubled so that a code containing an apostrophe stays inside the
            ' SQL literal.
            fill_cmb("select * from tblSprShop where fldKodFirm='" & Replace(arrFirm(cmbFirm.SelectedIndex - 1), "'", "''") & "' order by fldName ", "fldName", "fldKodShop", CmbShop, arrShop, False, True) 'заполнение CmbShop
        Else
            fill_cmb("select * from tblSprShop order by fldName ", "fldName", "fldKodShop", CmbShop, arrShop, False, True) 'заполнение CmbShop
        End If
    End Sub
    Private Sub CmbShop_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmbShop.SelectedIndexChanged
        ' A disabled shop combo means there is no shop to filter by, so the site list is cleared
        ' instead of queried.
        If CmbShop.Enabled Then
            Dim where As String = ""
            Dim where1 As String = ""
            If cmbFirm.SelectedItem <> s Then
                where = where + IIf(where <> "", " and ", " where ") + "fldKodFirm='" + Replace(arrFirm(cmbFirm.SelectedIndex - 1), "'", "''") + "'"
            Else
                where = ""
            End If
            If CmbShop.SelectedItem <> s Then
                ' The joiner depends on where, not where1. With firm F1 and shop S2 this gives "
                ' where fldKodFirm='F1' and fldKodShop='S2'". With only the shop chosen it gives "
                ' where fldKodShop='S2'".
                where1 = where1 + IIf(where <> "", " and ", " where ") + "fldKodShop='" + Replace(arrShop(CmbShop.SelectedIndex - 1), "'", "''") + "'"
            Else
                where1 = ""
            End If
            fill_cmb("select * from tblSite " & where & where1 & " order by fldNameSite ", "fldNameSite", "fldKodSite", cmbSite, arrSite, False, True) 'заполнение cmbSite
        Else
            cmbSite.Items.Clear()
            cmbSite.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The walk is depth-first. A Nothing argument starts from trv1's root nodes, and each node is
    ''' checked by look before its children are visited. s1 to s6 are passed ByRef, so every checked
    ''' node adds to the same six strings across the whole recursion.
    ''' </summary>
    Private Sub find_checkx(ByVal t As MTr, ByRef s1 As String, ByRef s2 As String, ByRef s3 As String, ByRef s4 As String, ByRef s5 As String, ByRef s6 As String) 'найти отмеченные единицы
        If t Is Nothing Then
            For Each q As MTr In trv1.Nodes
                look(q, s1, s2, s3, s4, s5, s6)
                find_checkx(q, s1, s2, s3, s4, s5, s6)
            Next
        Else
            For Each q As MTr In t.Nodes
                look(q, s1, s2, s3, s4, s5, s6)
                find_checkx(q, s1, s2, s3, s4, s5, s6)
            Next
        End If
    End Sub
    Private Sub look(ByVal t As MTr, ByRef s1 As String, ByRef s2 As String, ByRef s3 As String, ByRef s4 As String, ByRef s5 As String, ByRef s6 As String)
        ' Only checked nodes contribute. In a checked node, any code equal to "xxx" is skipped, so
        ' that column adds no clause.
        If t.Checked Then
            ' The first match opens " AND (" and later matches append " OR ". With checked firms A
            ' then B, s1 becomes " AND (tblSprFirm.fldKodFirm='A'  OR tblSprFirm.fldKodFirm='B' ".
            ' Only test adds the closing parenthesis.
            If t.KodFirm <> "xxx" Then s1 += IIf(s1 = "", " AND (tblSprFirm.fldKodFirm='" & Replace(t.KodFirm, "'", "''") & "' ", " OR tblSprFirm.fldKodFirm='" & Replace(t.KodFirm, "'", "''") & "' ")
            If t.KodShop <> "xxx" Then s2 += IIf(s2 = "", " AND (tblSprShop.fldKodShop='" & Replace(t.KodShop, "'", "''") & "' ", " OR tblSprShop.fldKodShop='" & Replace(t.KodShop, "'", "''") & "' ")
            If t.KodSite <> "xxx" Then s3 += IIf(s3 = "", " AND (tblSite.fldKodSite='" & Replace(t.KodSite, "'", "''") & "' ", " OR tblSite.fldKodSite='" & Replace(t.KodSite, "'", "''") & "' ")
            If t.KodPlace <> "xxx" Then s4 += IIf(s4 = "", " AND (tblSprPlace.fldKodPlace='" & Replace(t.KodPlace, "'", "''") & "' ", " OR tblSprPlace.fldKodPlace='" & Replace(t.KodPlace, "'", "''") & "' ")
            If t.KodPeople <> "xxx" Then s5 += IIf(s5 = "", " AND (tblSprPeople.fldKodPeople='" & Replace(t.KodPeople, "'", "''") & "' ", " OR tblSprPeople.fldKodPeople='" & Replace(t.KodPeople, "'", "''") & "' ")
            If t.KodDepot <> "xxx" Then s6 += IIf(s6 = "", " AND (tblSprDepot.fldKodDepot='" & Replace(t.KodDepot, "'", "''") & "' ", " OR tblSprDepot.fldKodDepot='" & Replace(t.KodDepot, "'", "''") & "' ")
        End If
    End Sub
    ''' <summary>
    ''' This must run after find_checkx has finished. It closes each fragment that look opened.
    ''' </summary>
    Private Sub test(ByRef s1 As String, ByRef s2 As String, ByRef s3 As String, ByRef s4 As String, ByRef s5 As String, ByRef s6 As String)
        test1(s1)
        test1(s2)
        test1(s3)
        test1(s4)
        test1(s5)
        test1(s6)
    End Sub
    Private Sub test1(ByRef s As String)
        ' An empty fragment gets no parenthesis, so a column with no checked codes adds nothing to
        ' the query.
        If s <> "" Then s += ")"
    End Sub

    Private Sub Button6_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        fill_trvX(Me, trv, iml, pctDepot, pct1, pct2, pct3, pct5, pct4, True)
    End Sub

    'оборудование
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        trv.Hide()
        ' The tree is hidden while every node expands, so it is drawn once when shown again rather
        ' than during each expansion.
        trv.ExpandAll()
        trv.Show()
    End Sub
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        trv.Hide()
        trv.CollapseAll()
        trv.Show()
    End Sub
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        seek_InTrv(TextBox2, trv, CheckBox3)
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        'заполнение trv1
        Dim dFrom1, dFrom As Date
        ' ToShortDateString followed by CDate drops the time of day. An unchecked start picker
        ' falls back to d_Def, while the end dates are always taken from their pickers.
        If txtDatePost.Checked Then dFrom = CDate(txtDatePost.Value.ToShortDateString) Else dFrom = d_Def
        Dim dTo As Date = CDate(txtDatePost1.Value.ToShortDateString)
        If txtDatePlacing.Checked Then dFrom1 = CDate(txtDatePlacing.Value.ToShortDateString) Else dFrom1 = d_Def
        Dim dTo1 As Date = CDate(txtDatePlacing1.Value.ToShortDateString)

        fill_trvDevice(Me, trv1, iml1, dFrom, dTo, dFrom1, dTo1, False, "fldCheck")
    End Sub
    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        trv1.Hide()
        trv1.ExpandAll()
        trv1.Show()
    End Sub
    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        trv1.Hide()
        trv1.CollapseAll()
        trv1.Show()
    End Sub
    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        seek_InTrv(TextBox1, trv1, CheckBox2)
    End Sub
    Private Sub frmSeek_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Cursor = Cursors.WaitCursor
        ' After disposal, the trees and image lists cannot be reused by any later handler on this
        ' form.
        trv.Dispose()
        iml.Dispose()
        trv1.Dispose()
        iml1.Dispose()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub TextBox2_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox2.KeyDown
        ' Pressing Enter in the text box runs the same search as Button16.
        If e.KeyCode = Keys.Enter Then seek_InTrv(TextBox2, trv, CheckBox3)
    End Sub
    Private Sub TextBox1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyCode = Keys.Enter Then seek_InTrv(TextBox1, trv1, CheckBox2)
    End Sub
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        showHTM("\f3\seek.htm")
    End Sub

End Class
