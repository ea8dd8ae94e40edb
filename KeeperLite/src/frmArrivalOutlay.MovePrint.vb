' Lists stock arrival records from tblArrivalOutlay, lets the user move part of one record's
' remaining quantity through frmMove, and starts template-based reports from the same list. refr1
' builds a two-branch query, fills the shared dataset ds, and copies each row into lsv1. Each list
' item keeps the record key in its Tag and the remaining quantity in sub-item 6, and
' ItemMove_Click uses both. Module-level fields such as showQ, strKodArrivalOutlay and enable_Move
' pass values to and from frmMove. The tree view is filled separately through fill_trvOutlayArrD
' from two date ranges.
Imports System.IO
Imports System.Data.OleDb
Imports KeeperLite.Module_Main
Imports KeeperLite.Module_DS
Imports KeeperLite.Module_Config
Imports KeeperLite.Module_Files

Partial Public Class frmArrivalOutlay
    Inherits KeeperLite.Parent


    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        ' The arrival-date range defaults to d_Def through tomorrow, so records dated today are
        ' included.
        Dim d_x1 As Date
        Dim d_x2 As Date
        If cDateA.Checked Then
            If Not DateA.Checked Then
                d_x1 = d_Def
            Else
                ' Assigning the short date string drops the picker's time part, so the range
                ' starts at midnight.
                d_x1 = DateA.Value.ToShortDateString
            End If
            ' One day is added to the end date so the whole last chosen day falls inside the
            ' range. For example, choosing 10 March gives an end of 11 March 00:00.
            d_x2 = CType(DateA1.Value.ToShortDateString, Date).AddDays(1)
        Else
            d_x1 = d_Def
            d_x2 = Today.AddDays(1)
        End If

        Dim d_y1 As Date
        Dim d_y2 As Date
        If cDateLife.Checked Then
            If Not DateLife.Checked Then
                d_y1 = d_Def
            Else
                d_y1 = DateLife.Value.ToShortDateString
            End If
            d_y2 = CType(DateLife1.Value.ToShortDateString, Date).AddDays(1)
        Else
            d_y1 = d_Def
            ' Without a life-date filter, the upper bound is 36500 days (about a century) ahead,
            ' which in practice lets every shelf-life date pass.
            d_y2 = Today.AddDays(36500)
        End If

        fill_trvOutlayArrD(Me, trv1, iml2, d_x1, d_x2, d_y1, d_y2)
    End Sub
    Private Sub trv1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trv1.MouseDown
        ' The node under the cursor is selected on any button press, including a right click, so
        ' the context menu acts on the clicked node. MySel keeps that node for other handlers.
        MySel = trv1.GetNodeAt(e.X, e.Y)
        If (Not MySel Is Nothing) Then
            trv1.SelectedNode = MySel
        End If
    End Sub
    Private Sub ItemMove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemMove.Click
        Dim i As Integer
        Dim qq, qq1 As Double
        Dim itmX As ListViewItem
        qq = 0
        qq1 = 0
        ' Only the first selected list item is moved. The loop deselects the item at index 1 once
        ' for each extra selection; deselecting shrinks the collection, so index 1 always points
        ' to the next extra item.
        If lsv1.SelectedItems.Count > 0 Then
            If lsv1.SelectedItems.Count > 1 Then
                For i = 1 To lsv1.SelectedItems.Count - 1
                    lsv1.SelectedItems(1).Selected = False
                Next
            End If
            ' If either lookup fails, for example because a field is NULL, both values become 0
            ' and the move is refused below.
            Try
                qq = CType(tblCommand1("SELECT fldQuantity FROM tblArrivalOutlay WHERE fldKodArrivalOutlay='" + Replace(CStr(lsv1.SelectedItems(0).Tag), "'", "''") + "' "), Double)
                qq1 = CType(tblCommand1("SELECT fldRest FROM tblArrivalOutlay WHERE fldKodArrivalOutlay='" + Replace(CStr(lsv1.SelectedItems(0).Tag), "'", "''") + "' "), Double)
            Catch ex As Exception
                qq = 0
                qq1 = 0
            End Try
            ' A move is offered only when the quantity and the rest are both positive and the rest
            ' does not exceed the quantity. showQ passes the movable amount, and the other two
            ' fields identify the record for frmMove.
            If qq > 0 And qq1 > 0 And qq >= qq1 Then
                showQ = qq1
                strKodMotion = "xxx"
                strKodArrivalOutlay = lsv1.SelectedItems(0).Tag
                Using frm As New frmMove()
                    frm.ShowDialog(Me)
                End Using
                ' enable_Move is a shared flag; it is reset to False after use so that a later
                ' cancelled dialog does not repeat this update.
                If enable_Move Then
                    Dim qy As Double
                    Dim ex As Exception
                    qy = 0
                    Try
                        ' The sum of all movements of this record is taken. If there are none, the
                        ' SUM is NULL, the conversion throws, and qy stays 0, so the rest equals
                        ' the full quantity.
                        qy = CType(tblCommand1("SELECT SUM(fldQMotion) AS Q FROM tblMotionOutlay WHERE fldKodArrivalOutlay='" + Replace(CStr(lsv1.SelectedItems(0).Tag), "'", "''") + "' "), Double)

                    Catch ex
                    End Try
                    ' The rest is recomputed from scratch and not decremented, so earlier values
                    ' cannot drift. For example, quantity 10 with movements 3 and 4 gives a rest
                    ' of 3. A negative result is clamped to 0.
                    qy = qq - qy
                    If qy < 0 Then qy = 0
                    tblCommand("UPDATE tblArrivalOutlay SET fldRest=" + qy.ToString(System.Globalization.CultureInfo.InvariantCulture) + " WHERE fldKodArrivalOutlay='" _
                            + Replace(CStr(lsv1.SelectedItems(0).Tag), "'", "''") + "' ")
                    For Each itmX In lsv1.SelectedItems
                        ' Sub-item 6 is the fldRest column in the order refr1 uses when it fills
                        ' the list.
                        itmX.SubItems(6).Text = qy
                    Next
                    enable_Move = False
                End If


            Else
                ' When the stored rest exceeds the quantity, the rest is cut back to the quantity
                ' before the refusal message is shown. Zero or missing values only show the
                ' message.
                If qq1 > qq And qq1 > 0 And qq > 0 Then
                    tblCommand("UPDATE tblArrivalOutlay SET fldRest=" + qq.ToString(System.Globalization.CultureInfo.InvariantCulture) + " WHERE fldKodArrivalOutlay='" _
                           + Replace(CStr(lsv1.SelectedItems(0).Tag), "'", "''") + "' ")
                End If
                MsgShow(Me, s10, 0, s9)
            End If
        End If


    End Sub


    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        sele_per(Me, DateA, DateA1)
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        sele_per(Me, DateLife, DateLife1)
    End Sub

    Private Sub MenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem20.Click
        save()
    End Sub
    Private Sub MenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem21.Click
        addIt()
    End Sub
    Private Sub MenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem22.Click
        deleIT()
    End Sub

    Private Sub refr1()
        ds.Clear()
        lsv1.Items.Clear()
        ToolTip2.SetToolTip(lsv1, "")

        Me.GroupBox3.Visible = False
        Me.GroupBox2.Visible = False

        Dim Row As DataRow
        Dim Item As ListViewItem
        Dim s() As String
        Dim WhereEqual As String
        WhereEqual = ""


        ' Record and order filters apply only when the life-date mode is off. When both codes are
        ' set, the order filter replaces the record filter instead of being combined with it.
        If Not PEnableLife Then


            ' "xxx" is the no-value code here. Showing a single record also hides add and delete.
            If StrKodArrivalOutlayF <> "xxx" Then
                WhereEqual = " AND tblArrivalOutlay.fldKodArrivalOutlay='" + Replace(StrKodArrivalOutlayF, "'", "''") + "' "
                Me.btnAdd.Visible = False
                Me.btnDel.Visible = False
            End If


            If StrKodOrderF <> "xxx" Then WhereEqual = " AND tblArrivalOutlay.fldKodOrder='" + Replace(StrKodOrderF, "'", "''") + "' "


        End If

        ' The first branch takes records whose fldKodPeopleM is "xxx" (no person assigned). The
        ' UNION ALL branch takes records joined to an existing tblSprPeople entry, so records
        ' pointing at a missing person appear in neither branch.
        sdaOutlay.SelectCommand.CommandText = _
            "SELECT tblSprDop.fldNameDop, tblSprFirm.fldName as fldNameFirm, tblArrivalOutlay.fldKodArrivalOutlay, tblArrivalOutlay.fldKodTypeOutlay," + _
            " tblArrivalOutlay.fldDate, tblArrivalOutlay.fldSum, tblArrivalOutlay.fldQuantity, tblArrivalOutlay.fldPrice," + _
            " tblArrivalOutlay.fldRest, tblArrivalOutlay.fldDateLife, tblArrivalOutlay.fldBillNom, tblArrivalOutlay.fldBillDate, " + _
            "tblTypeOutlay.fldNameTypeOutlay, tblTypeOutlay.fldIcoTypeOutlay, tblModelOutlay.fldNameModelOutlay, " + _
            "tblSprSupplier.fldName AS expr1 " + _
            "FROM tblArrivalOutlay, tblTypeOutlay, tblModelOutlay, tblSprSupplier, tblSprFirm, tblSprDop " + _
            "WHERE tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay AND " + _
            "tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay AND " + _
            "tblTypeOutlay.fldKodTypeOutlay = tblModelOutlay.fldKodTypeOutlay AND " + _
            "tblArrivalOutlay.fldKodSupplier = tblSprSupplier.fldKodSupplier AND tblArrivalOutlay.fldKodPayer=tblSprFirm.fldKodFirm AND tblArrivalOutlay.fldKodAdd=tblSprDop.fldKodAdd AND tblArrivalOutlay.fldDate>=? and tblArrivalOutlay.fldDate<=? " +
            " and tblArrivalOutlay.fldDateLife>=? and tblArrivalOutlay.fldDateLife<=? and tblArrivalOutlay.fldKodPeopleM='xxx' " + WhereEqual

        sdaOutlay.SelectCommand.CommandText = sdaOutlay.SelectCommand.CommandText + _
            " UNION ALL " + _
            "SELECT tblSprDop.fldNameDop, tblSprFirm.fldName as fldNameFirm, tblArrivalOutlay.fldKodArrivalOutlay, tblArrivalOutlay.fldKodTypeOutlay," + _
            " tblArrivalOutlay.fldDate, tblArrivalOutlay.fldSum, tblArrivalOutlay.fldQuantity, tblArrivalOutlay.fldPrice," + _
            " tblArrivalOutlay.fldRest, tblArrivalOutlay.fldDateLife, tblArrivalOutlay.fldBillNom, tblArrivalOutlay.fldBillDate, " + _
            "tblTypeOutlay.fldNameTypeOutlay, tblTypeOutlay.fldIcoTypeOutlay, tblModelOutlay.fldNameModelOutlay, " + _
            "tblSprSupplier.fldName AS expr1 " + _
            "FROM tblArrivalOutlay, tblTypeOutlay, tblModelOutlay, tblSprSupplier, tblSprFirm, tblSprDop, tblSprPeople " + _
            "WHERE tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay AND " + _
            "tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay AND " + _
            "tblTypeOutlay.fldKodTypeOutlay = tblModelOutlay.fldKodTypeOutlay AND " + _
            "tblArrivalOutlay.fldKodSupplier = tblSprSupplier.fldKodSupplier AND tblArrivalOutlay.fldKodPayer=tblSprFirm.fldKodFirm AND tblArrivalOutlay.fldKodAdd=tblSprDop.fldKodAdd AND tblArrivalOutlay.fldDate>=? and tblArrivalOutlay.fldDate<=? " +
            " and tblArrivalOutlay.fldDateLife>=? and tblArrivalOutlay.fldDateLife<=? and tblArrivalOutlay.fldKodPeopleM=tblSprPeople.fldKodPeople  " + WhereEqual

        sdaOutlay.SelectCommand.CommandText = sdaOutlay.SelectCommand.CommandText + _
                " ORDER BY tblArrivalOutlay.fldDate , tblTypeOutlay.fldNameTypeOutlay, tblModelOutlay.fldNameModelOutlay"
        ' OleDb binds "?" placeholders by position, so the order of the command's parameters must
        ' match the eight placeholders: four for each branch, in the sequence date from, date to,
        ' life from, life to.
        sdaOutlay.SelectCommand.Parameters("fldDate").Value = d_Def
        sdaOutlay.SelectCommand.Parameters("fldDate2").Value = d_Def
        sdaOutlay.SelectCommand.Parameters("fldDate1").Value = Today.AddDays(1)
        sdaOutlay.SelectCommand.Parameters("fldDate3").Value = Today.AddDays(1)
        If Not PEnableLife Then
            sdaOutlay.SelectCommand.Parameters("fldDateLife").Value = d_Def
            sdaOutlay.SelectCommand.Parameters("fldDateLife2").Value = d_Def
            sdaOutlay.SelectCommand.Parameters("fldDateLife1").Value = Today.AddDays(36500)
            sdaOutlay.SelectCommand.Parameters("fldDateLife3").Value = Today.AddDays(36500)
        Else
            ' In life-date mode the shelf-life bounds come from d_x1F and d_x2F, while the arrival
            ' date stays unrestricted.
            sdaOutlay.SelectCommand.Parameters("fldDateLife").Value = CType(d_x1F, Date)
            sdaOutlay.SelectCommand.Parameters("fldDateLife2").Value = CType(d_x1F, Date)
            sdaOutlay.SelectCommand.Parameters("fldDateLife1").Value = CType(d_x2F, Date)
            sdaOutlay.SelectCommand.Parameters("fldDateLife3").Value = CType(d_x2F, Date)
        End If
        SetPgr(30)
        sdaOutlay.Fill(ds, "tblArrivalOutlay")
        SetPgr(40)
        ReDim s(12)

        If ds.Tables("tblArrivalOutlay").Rows.Count > 0 Then
            Dim i As Integer
            Dim k As Double
            i = 0
            ' The progress bar moves from 40 to 85 across the rows. With 3 rows, k is 15 and the
            ' bar shows 55, 70 and 85.
            k = 45 / ds.Tables("tblArrivalOutlay").Rows.Count
            ' The list is hidden while items are added, so it is not redrawn for every row.
            lsv1.Hide()
            For Each Row In ds.Tables("tblArrivalOutlay").Rows

                i = i + 1
                SetPgr(40 + CInt(i * k))

                ' Icons are cached in iml1 by type code, so each type's image bytes are decoded
                ' only once. The same code is then used as the item's image key.
                If iml1.Images.Item(Row("fldKodTypeOutlay")) Is Nothing Then
                    iml1.Images.Add(Row("fldKodTypeOutlay"), Image.FromStream(New MemoryStream(CType(Row("fldIcoTypeOutlay"), Byte()))))
                End If

                s(0) = Row("fldDate")
                s(1) = Row("fldNameTypeOutlay")
                s(2) = Row("fldNameModelOutlay")
                s(3) = Row("fldSum")
                s(4) = Row("fldQuantity")
                s(5) = Row("fldPrice")
                s(6) = Row("fldRest")
                s(7) = Row("fldDateLife")
                s(8) = Row("fldBillNom")
                s(9) = Row("fldBillDate")
                s(10) = Row("Expr1")
                s(11) = Row("fldNameFirm")
                s(12) = Row("fldNameDop")
                Item = New ListViewItem(s, Row("fldKodTypeOutlay").ToString)
                ' The Tag holds fldKodArrivalOutlay, which ItemMove_Click uses to find the record
                ' again.
                Item.Tag = Row("fldKodArrivalOutlay")
                lsv1.Items.Add(Item)

            Next
            lsv1.Items(0).Selected = True
            lsv1.Select()
            lsv1.Show()
        Else
            Me.txtBillNom.Text = EmptyString
            Me.txtWayBillNom.Text = EmptyString
            Me.txtPayNom.Text = EmptyString
            Me.txtNote.Text = EmptyString

            Me.txtPeople.Text = EmptyString
            ' "xxx" in the Tag marks no person, matching the fldKodPeopleM value the first query
            ' branch looks for.
            Me.txtPeople.Tag = "xxx"
            Me.txtPrice1.Text = 0
            Me.txtSum1.Text = 0

            Me.txtDate.Value = Today
            Me.txtDateLife.Value = Today
            Me.txtQuantity.Text = 0
            Me.txtPrice.Text = 0
            Me.txtSum.Text = 0
            Me.txtCourseU.Text = 0
            Me.txtPriceU.Text = 0

            Set_RecDate(EmptyString, Me.txtBillDate)
            Set_RecDate(EmptyString, Me.txtWayBillDate)
            Set_RecDate(EmptyString, Me.dtpPayDate)
            ' Setting SelectedIndex to 0 throws ArgumentOutOfRangeException if a combo box has no
            ' items, so each lookup list must hold at least one entry.
            Me.cmbSupp.SelectedIndex = 0
            Me.cmbPayer.SelectedIndex = 0

            Me.cmbEdizm.SelectedIndex = 0
            Me.cmbAdd.SelectedIndex = 0

            Me.btnAdd.Select()
        End If
        SetPgr(100)
        ' The dataset is emptied once the list holds the text copies, so ds can be reused by
        ' fill_ds for reports.
        ds.Clear()
        ClearPgr()
    End Sub

    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' Both submenus are rebuilt each time the menu opens, so their entries reflect the
        ' template list at that moment.
        MenuItem23.DropDownItems.Clear()
        MenuItem24.DropDownItems.Clear()
        fillItem(Me.MenuItem23, AddressOf MenuItem23_Click, Me.MenuItem24, AddressOf Me.MenuItem24_Click, "ArrivalOutlay")

    End Sub
    Private Sub MenuItem24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' The clicked entry's Tag holds the template name that is passed for editing.
        modifyXLT(CType(CType(sender, ToolStripMenuItem).Tag, String), "Arrival", True)

    End Sub
    Private Sub MenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)


        If Me.lsv1.Items.Count > 0 Then
            ' fill_ds refills ds, and the report runs only if its "tblArr" table has rows;
            ' otherwise message s34 is shown.
            fill_ds()
            If ds.Tables("tblArr").Rows.Count > 0 Then
                Dim strFilter, srtOrderBy As String
                strFilter = ""
                srtOrderBy = ""
                Dim i As Integer
                i = 1
                ' With i = 1 the array is 2 by 3. Only columns 0 and 2 are filled, and both value
                ' strings are empty here.
                Dim D_Proc(i, 2) As String
                D_Proc(0, 0) = "&D_Sort"
                D_Proc(0, 2) = strFilter
                D_Proc(1, 0) = "&D_Proc"
                D_Proc(1, 2) = srtOrderBy
                Dim ShowExcel As New frmLine
                ' GlPar is a shared field, and it is filled before the report form is shown. The
                ' sender's Tag again supplies the template name.
                GlPar = New At_ExcelPar(CType(sender, System.Windows.Forms.ToolStripMenuItem).Tag, _
                "Arrival", ds, "tblArr", 20, 20, False, 20, 20, D_Proc, i, False, Me, _
                "", "", "", "", 0, "", "", "", "", "", "", "", "")
                ShowExcel.Text = ShowExcel.Text + " - " + Text
                ' The report form is owned by PPMain when that is set, otherwise by this form.
                If PPMain Is Nothing Then ShowExcel.Show(Me) Else ShowExcel.Show(PPMain)
            Else
                MsgShow(Me, s34, 0, s9)
            End If
        End If

    End Sub
End Class
