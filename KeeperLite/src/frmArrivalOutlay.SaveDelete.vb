' Saves, deletes and moves stock for the arrival records listed in lsv1, keeping the tables
' tblArrivalOutlay and tblMotionOutlay and the list rows in step. Every action works from the
' selected list items, whose Tag holds the arrival key used in each query and command. Save and
' the depot move both clear the shared DataSet table "tblArrival" and refill it with the one
' arrival row, but only when TypeOfVersion is "0". Writes through update_table happen under the
' same condition. Both actions recompute or lower fldRest, the remaining quantity, and copy it
' into list column 6.
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Data.OleDb
Partial Public Class frmArrivalOutlay
    Inherits KeeperLite.Parent

    ''' <summary>
    ''' Deletes every selected arrival after one confirmation. Arrivals that the sQ query reports as
    ''' already moved need a second confirmation, and their tblMotionOutlay rows are deleted first.
    ''' </summary>
    Private Sub deleIT()
        Dim m_k1 As ListViewItem
        Dim kl_index As Integer
        If lsv1.SelectedItems.Count > 0 Then
            If MsgShow(Me, s31, 1, s9) = True Then
                ' The list is hidden while items are removed one by one and shown again after the
                ' new selection is made.
                lsv1.Hide()
                ' This is the index of the first selected item, used after the loop to pick which
                ' row gets selected next.
                kl_index = lsv1.SelectedItems(0).Index
                For Each m_k1 In lsv1.SelectedItems
                    With scmSelectQ
                        .CommandText = sQ
                        ' The same parameter stays bound for the DELETE commands below, so their
                        ' single ? placeholder takes this key too.
                        .Parameters("fldKodArrivalOutlay").Value = m_k1.Tag
                        If .Connection.State = ConnectionState.Closed Then .Connection.Open()
                        ' A result above zero sends the arrival down the path that also removes
                        ' its motion rows.
                        If .ExecuteScalar > 0 Then
                            ' If the user declines here, this arrival and its list item are kept,
                            ' and the loop moves on to the next one.
                            If MsgShow(Me, s6, 1, s9) = True Then
                                ' Motion rows that point at the arrival are removed before the
                                ' arrival row itself.
                                .CommandText = "DELETE FROM tblMotionOutlay WHERE (fldKodArrivalOutlay = ?) "
                                If .Connection.State = ConnectionState.Closed Then .Connection.Open()
                                If .ExecuteNonQuery > 0 Then
                                End If
                                .CommandText = "DELETE FROM tblArrivalOutlay WHERE (fldKodArrivalOutlay = ?) "
                                If .Connection.State = ConnectionState.Closed Then .Connection.Open()
                                If .ExecuteScalar > 0 Then
                                End If
                                m_k1.Remove()
                            End If
                        Else
                            ' With no motion reported, only the arrival row is deleted, and no
                            ' second prompt is shown.
                            .CommandText = "DELETE FROM tblArrivalOutlay WHERE (fldKodArrivalOutlay = ?) "
                            If .Connection.State = ConnectionState.Closed Then .Connection.Open()
                            If .ExecuteScalar > 0 Then
                            End If
                            m_k1.Remove()
                        End If
                    End With
                Next
                ' The remembered index is selected again, which is now the row that followed the
                ' deleted one. If that index is past the end, the last row is selected instead.
                ' For example, deleting index 3 from four items leaves three, so item 2 is
                ' selected.
                If kl_index <= lsv1.Items.Count - 1 Then
                    lsv1.Items(kl_index).Selected = True
                Else
                    If lsv1.Items.Count > 0 Then lsv1.Items(lsv1.Items.Count - 1).Selected = True
                End If
                lsv1.Show()
            End If
            lsv1.Select()
        End If
    End Sub
    Private Sub btnDel_Click(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) Handles btnDel.Click
        deleIT()
    End Sub
    ''' <summary>
    ''' Selects the combo entry whose position in m_s holds kod. If no entry matches, it selects
    ''' entry 0.
    ''' </summary>
    Private Sub set_index(ByVal m_s() As String, ByVal kod As String, ByRef cmb As ComboBox)
        Dim i As Integer = 0
        ' The check for Nothing runs before the increment, so the scan stops after the first
        ' Nothing element, and m_s(0) is never compared. For example, with m_s = {"x","A","B"} and
        ' kod "B", i goes 1 ("A", no match) then 2 (match), so index 2 is selected.
        Do While i < m_s.Length - 1 AndAlso Not m_s(i) Is Nothing
            i += 1
            If m_s(i) = kod Then
                cmb.SelectedIndex = i
                Exit Sub
            End If
        Loop
        cmb.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Writes the edit fields into the selected arrival row and saves it. It then refreshes the
    ''' list item's columns and type icon. The save is refused if the new quantity is below what has
    ''' already been moved out.
    ''' </summary>
    Private Sub save()
        Dim q_kol As Double = 0
        If lsv1.SelectedItems.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor
            Try
                ' q_kol becomes the total already moved for this arrival. If the query throws,
                ' q_kol stays 0 and the check below compares against 0.
                q_kol = tblCommand1("SELECT SUM(fldQMotion) as Q FROM tblMotionOutlay WHERE fldKodArrivalOutlay='" & Replace(CStr(lsv1.SelectedItems(0).Tag), "'", "''") & "' ")
            Catch ex As Exception
            End Try
            ' For example, with 4 already moved, a quantity of 3 is refused with message s8
            ' showing 4, while a quantity of 10 passes.
            If txtQuantity.Text >= q_kol Then
                If MsgShow(Me, s32, 1, s9) = True Then
                    Try
                        ds.Tables("tblArrival").Rows().Clear()
                    Catch ex As Exception
                    End Try
                    ' When TypeOfVersion is not "0" the table stays cleared, so the Count check
                    ' below fails and message s5 is shown.
                    If TypeOfVersion = "0" Then
                        sdaSelectOutlay.SelectCommand.CommandText = _
                     "Select * from tblArrivalOutlay where fldKodArrivalOutlay='" & Replace(CStr(lsv1.SelectedItems(0).Tag), "'", "''") & "' "
                        sdaSelectOutlay.Fill(ds, "tblArrival")
                    End If
                    If ds.Tables("tblArrival").Rows().Count > 0 Then
                        With ds.Tables("tblArrival").Rows(0)
                            .Item("fldKodTypeOutlay") = txtType.Tag
                            .Item("fldKodModelOutlay") = txtModel.Tag
                            .Item("fldKodSupplier") = arrSupp(cmbSupp.SelectedIndex)
                            .Item("fldKodEdizm") = arrEdizm(cmbEdizm.SelectedIndex)
                            .Item("fldWayBillNom") = txtWayBillNom.Text
                            .Item("fldWayBillDate") = Add_RecDate(txtWayBillDate)
                            .Item("fldBillNom") = txtBillNom.Text
                            .Item("fldBillDate") = Add_RecDate(txtBillDate)
                            .Item("fldDate") = Add_RecDate(txtDate)
                            .Item("fldPayNom") = txtPayNom.Text
                            .Item("fldPayDate") = Add_RecDate(dtpPayDate)
                            .Item("fldSum") = txtSum.Text
                            .Item("fldQuantity") = txtQuantity.Text
                            ' The rest is the new quantity minus what has already moved. For
                            ' example, 10 received with 4 moved gives 6.
                            .Item("fldRest") = txtQuantity.Text - q_kol
                            .Item("fldPrice") = txtPrice.Text
                            .Item("fldOperator") = user_fio
                            .Item("fldNote") = txtNote.Text
                            .Item("fldPrice1") = txtPrice1.Text
                            .Item("fldSum1") = txtSum1.Text
                            .Item("fldDateLife") = Add_RecDate(txtDateLife)
                            .Item("fldKodPeopleM") = txtPeople.Tag
                            .Item("fldCourseU") = txtCourseU.Text
                            .Item("fldPriceU") = txtPriceU.Text
                            .Item("fldKodAdd") = arrAdd(cmbAdd.SelectedIndex)
                            .Item("fldKodPayer") = arrFirm(cmbPayer.SelectedIndex)

                            If TypeOfVersion = "0" Then update_table(ds, sdaSelectOutlay, "tblArrival", "fldKodArrivalOutlay", ds.Tables("tblArrival").Rows(0), True, 1)

                            Dim mitem As ListViewItem
                            ' This loop runs once over the first selected item and copies the
                            ' saved values into columns 0 to 12 in the order the list uses.
                            For Each mitem In New ListViewItem() {lsv1.SelectedItems(0)}
                                mitem.SubItems(0).Text = Add_RecDate(txtDate)
                                mitem.SubItems(1).Text = txtType.Text
                                mitem.SubItems(2).Text = txtModel.Text
                                mitem.SubItems(3).Text = txtSum.Text
                                mitem.SubItems(4).Text = txtQuantity.Text
                                mitem.SubItems(5).Text = txtPrice.Text
                                mitem.SubItems(6).Text = txtQuantity.Text - q_kol
                                mitem.SubItems(7).Text = Add_RecDate(txtDateLife)
                                mitem.SubItems(8).Text = txtBillNom.Text
                                mitem.SubItems(9).Text = Add_RecDate(txtBillDate)
                                mitem.SubItems(10).Text = cmbSupp.SelectedItem
                                mitem.SubItems(11).Text = cmbPayer.SelectedItem
                                mitem.SubItems(12).Text = cmbAdd.SelectedItem
                            Next

                            Try
                                ds.Tables("tblArrivalOutlay").Rows().Clear()
                            Catch ex As Exception
                            End Try
                            ' The join returns the arrival's type code together with that type's
                            ' icon bytes, so the list image can follow a changed type.
                            If TypeOfVersion = "0" Then
                                sdaOutlay.SelectCommand.CommandText = _
                             "SELECT tblArrivalOutlay.fldKodTypeOutlay, tblTypeOutlay.fldIcoTypeOutlay " & _
                             "FROM tblArrivalOutlay, tblTypeOutlay " & _
                             "WHERE tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay AND " & _
                                   "tblArrivalOutlay.fldKodArrivalOutlay='" & Replace(CStr(lsv1.SelectedItems(0).Tag), "'", "''") & "' "
                                sdaOutlay.Fill(ds, "tblArrivalOutlay")
                            End If
                            If ds.Tables("tblArrivalOutlay").Rows().Count > 0 Then
                                With ds.Tables("tblArrivalOutlay").Rows(0)
                                    ' An icon is decoded from the stored bytes and added to iml1
                                    ' only the first time its type code is seen. Later saves reuse
                                    ' it by key.
                                    If iml1.Images.Item(.Item("fldKodTypeOutlay")) Is Nothing Then
                                        iml1.Images.Add(.Item("fldKodTypeOutlay"), Image.FromStream(New MemoryStream(CType(.Item("fldIcoTypeOutlay"), Byte()))))
                                    End If
                                End With
                                lsv1.SelectedItems(0).ImageKey = ds.Tables("tblArrivalOutlay").Rows(0).Item("fldKodTypeOutlay")
                            End If

                            ' Clearing the selection and selecting the same index again re-raises
                            ' selection handling for the edited row.
                            Dim iii As Integer = lsv1.SelectedItems(0).Index
                            lsv1.SelectedItems.Clear()
                            lsv1.Items(iii).Selected = True


                            lsv1.Select()
                        End With
                    Else
                        MsgShow(Me, s5, 2, s2)
                    End If

                    lsv1.Select()
                End If
            Else : MsgShow(Me, s8 & Trim(Str(q_kol)), 2, s2)
            End If
            Me.Cursor = Cursors.Default
        End If
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) Handles btnSave.Click
        save()
    End Sub
    ''' <summary>
    ''' Moves the not-yet-moved quantity of the selected arrival into depot strKodDepot. It merges
    ''' into an existing motion row for that arrival and depot or creates a new one, then lowers the
    ''' arrival's rest.
    ''' </summary>
    Private Sub itemDepot_Click(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs)
        If lsv1.SelectedItems.Count > 0 Then
            Dim n_q As Double
            Dim q As Double
            Dim item As ListViewItem

            For Each item In New ListViewItem() {lsv1.SelectedItems(0)}
                ' The loop leaves n_q holding the quantity column of the first selected item.
                n_q = item.SubItems(4).Text
            Next

            ' When TypeOfVersion is not "0", q stays 0, so the whole quantity n_q is treated as
            ' unmoved.
            If TypeOfVersion = "0" Then
                With scmSelectQ
                    .CommandText = sQ
                    .Parameters("fldKodArrivalOutlay").Value = Trim(lsv1.SelectedItems(0).Tag)
                    If .Connection.State = ConnectionState.Closed Then .Connection.Open()
                    q = .ExecuteScalar
                End With
            End If
            ' Nothing is left to move when q reaches n_q. Otherwise showQ is the gap; for example,
            ' n_q 10 and q 7 give showQ 3.
            If q >= n_q Then
                MsgShow(Me, s10, 2, s9)
                Exit Sub
            Else : showQ = (n_q - q)
            End If

            If enable_Depot Then

                Try
                    ds.Tables("tblMotionOutlay").Rows().Clear()
                Catch ex As Exception
                End Try
                If TypeOfVersion = "0" Then
                    sdaSelectMotion.SelectCommand.CommandText = _
                    "SELECT fldKodMotion, fldKodArrivalOutlay, fldDateMotion, fldKodPlace, fldKodDevice, fldKodPeople, " & _
                            "fldKodDepot, fldQMotion, fldOperator, fldSMotion, fldNote " & _
                    "FROM tblMotionOutlay " & _
                    "WHERE fldKodArrivalOutlay='" & Replace(CStr(lsv1.SelectedItems(0).Tag), "'", "''") & "' AND " & _
                         "fldKodDepot='" & Replace(CStr(strKodDepot), "'", "''") & "' "
                    sdaSelectMotion.Fill(ds, "tblMotionOutlay")
                End If

                If ds.Tables("tblMotionOutlay").Rows().Count > 0 Then
                    ' The added amount is capped so the depot row never holds more than the
                    ' arrival's quantity. For example, 8 plus 3 with n_q 10 is stored as 10.
                    ds.Tables("tblMotionOutlay").Rows(0).Item("fldQMotion") += showQ
                    If ds.Tables("tblMotionOutlay").Rows(0).Item("fldQMotion") > n_q Then ds.Tables("tblMotionOutlay").Rows(0).Item("fldQMotion") = n_q
                    ' The merged row is written to the database only when fff2 is set and
                    ' TypeOfVersion is "0".
                    If fff2 Then
                        If TypeOfVersion = "0" Then update_table(ds, sdaSelectMotion, "tblMotionOutlay", "fldKodMotion", ds.Tables("tblMotionOutlay").Rows(0), True, 1)
                    End If
                Else
                    Dim rw As DataRow
                    rw = ds.Tables("tblMotionOutlay").NewRow
                    ' add_tmp fills the fldKodMotion key before the row is added through add_Row
                    ' under that key name.
                    add_tmp(rw, "fldKodMotion")
                    rw.Item("fldKodArrivalOutlay") = lsv1.SelectedItems(0).Tag
                    rw.Item("fldDateMotion") = showDate
                    ' The literal "xxx" is stored for place, people and device because a depot
                    ' move has none of them.
                    rw.Item("fldKodPlace") = "xxx"
                    rw.Item("fldKodPeople") = "xxx"
                    rw.Item("fldKodDevice") = "xxx"
                    rw.Item("fldKodDepot") = strKodDepot
                    rw.Item("fldQMotion") = showQ
                    rw.Item("fldOperator") = user_fio
                    rw.Item("fldSMotion") = 0
                    rw.Item("fldNote") = showNote
                    add_Row(ds, rw, "tblMotionOutlay", "fldKodMotion")
                    If fff2 Then
                        If TypeOfVersion = "0" Then update_table(ds, sdaSelectMotion, "tblMotionOutlay", "fldKodMotion", rw, True, 1)
                    End If
                End If

                Try
                    ds.Tables("tblArrival").Rows().Clear()
                Catch ex As Exception
                End Try
                If TypeOfVersion = "0" Then
                    sdaSelectOutlay.SelectCommand.CommandText = _
                 "Select * from tblArrivalOutlay where fldKodArrivalOutlay='" & Replace(CStr(lsv1.SelectedItems(0).Tag), "'", "''") & "' "
                    sdaSelectOutlay.Fill(ds, "tblArrival")
                End If
                If ds.Tables("tblArrival").Rows().Count > 0 Then
                    ' Rest drops by the moved amount and is held at zero or above. For example, a
                    ' rest of 5 minus 3 gives 2, and a rest of 2 minus 3 gives 0.
                    ds.Tables("tblArrival").Rows(0).Item("fldRest") -= showQ
                    If ds.Tables("tblArrival").Rows(0).Item("fldRest") < 0 Then ds.Tables("tblArrival").Rows(0).Item("fldRest") = 0

                    For Each item In New ListViewItem() {lsv1.SelectedItems(0)}
                        item.SubItems(6).Text = ds.Tables("tblArrival").Rows(0).Item("fldRest")
                    Next
                    ' The list column is updated even when fff1 is off and the arrival row is not
                    ' written back.
                    If fff1 Then
                        If TypeOfVersion = "0" Then update_table(ds, sdaSelectOutlay, "tblArrival", "fldKodArrivalOutlay", ds.Tables("tblArrival").Rows(0), True, 1)
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' test_int runs on the price field each time focus leaves it.
    ''' </summary>
    Private Sub txtPriceU_Leave(ByVal sender As System.Object, _
                                ByVal e As System.EventArgs) Handles txtPriceU.Leave
        test_int(txtPriceU)
    End Sub
    Private Sub txtCourseU_Leave(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) Handles txtCourseU.Leave
        test_int(txtCourseU)
    End Sub
    ''' <summary>
    ''' setToolTip shows ToolTip2 for the list item under the mouse.
    ''' </summary>
    Private Sub lsv1_ItemMouseHover(ByVal sender As System.Object, _
                                    ByVal e As System.Windows.Forms.ListViewItemMouseHoverEventArgs) Handles lsv1.ItemMouseHover
        setToolTip(ToolTip2, lsv1, e)
    End Sub
End Class
