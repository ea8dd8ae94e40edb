' Manages the people attached to a plan: with a plan selected in lsv1 and a person held in
' ttPeople, addP inserts a tblPlanServicePeople row, and lsv2 lists those rows with each item's
' Tag holding the row key. Selecting an lsv2 item loads its row into the edit fields, which saveP
' writes back and deleP deletes. addP, saveP and the selection handler all clear the shared
' dataset ds first, so its table holds only the row in hand and Rows(0) is that row. A Tag of
' "xxx" on ttPeople means no person is chosen, and database writes through update_table happen
' only when TypeOfVersion is "0".
Partial Class frmShowPlanService
    Inherits KeeperLite.Parent

    Private Sub addP()
        ' Добавление в спискок
        If lsv1.SelectedItems.Count > 0 Then
            ' A Tag of "xxx" means no person is chosen, so the row is refused and focus moves to
            ' the person picker button instead.
            If ttPeople.Tag <> "xxx" Then
                ds.Clear()
                Dim mR As DataRow = ds.Tables("tblPlanServicePeople").NewRow
                ' The new key comes from add_tmp before add_Row, and it later becomes the lsv2
                ' item's Tag, which saveP, deleP and the selection handler look the row up by.
                add_tmp(mR, "fldKodPlanServicePeople")
                mR("fldKodPlan") = lsv1.SelectedItems(0).Tag
                mR("fldCheck") = cCheck.Checked
                mR("fldKodPeopleSP") = ttPeople.Tag
                mR("fldPay") = ttPay.Text
                mR("fldPay1") = ttPay1.Text
                mR("fldOperator") = user_fio
                add_Row(ds, mR, "tblPlanServicePeople", "fldKodPlanServicePeople")

                If TypeOfVersion = "0" Then
                    update_table(ds, daPlan, "tblPlanServicePeople", "fldKodPlanServicePeople", mR, True, 1)
                End If
                Dim sT(2) As String
                sT(0) = ttPeople.Text
                ' The columns are read back from the row rather than the text boxes, so the list
                ' shows what was stored in the row.
                sT(1) = mR("fldPay")
                sT(2) = mR("fldPay1")
                Dim Lit As New ListViewItem(sT, 0)
                Lit.Tag = mR("fldKodPlanServicePeople")
                Lit.Checked = mR("fldCheck")
                lsv2.Items.Add(Lit)

                ' Only the new item is left selected, and it is scrolled into view.
                lsv2.SelectedItems.Clear()
                Lit.Selected = True
                lsv2.TopItem = Lit
                lsv2.Select()
            Else
                MsgShow(Me, s27, 2, s2)
                Button3.Select()
            End If
        End If
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        ' Добавление People
        addP()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' The current person code is handed to the picker through strKodPeople, and the result is
        ' taken back only if the picker set enable_SelectPeople and left a real code.
        If ttPeople.Tag <> "xxx" Then strKodPeople = ttPeople.Tag
        Using f As New frmShowPeople
            f.ShowDialog(Me)
        End Using
        If enable_SelectPeople And strKodPeople <> "xxx" Then
            ttPeople.Text = strTextPeople
            ttPeople.Tag = strKodPeople
        End If
    End Sub

    Private Sub ttPay_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ttPay.Leave
        test_int(ttPay)
    End Sub
    Private Sub ttPay1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ttPay1.Leave
        test_int(ttPay1)
    End Sub

    Private Sub saveP()
        If lsv2.SelectedItems.Count > 0 Then

            ' Nothing is written unless the confirmation dialog returns true, but focus returns to
            ' lsv2 either way.
            If MsgShow(Me, s21, 1, s2) Then
                ds.Clear()
                Dim mR As DataRow
                ' The row is fetched again by its key, with single quotes doubled, because ds may
                ' have been cleared or refilled since the item was selected.
                daPlan.SelectCommand.CommandText = "select * from tblPlanServicePeople where fldKodPlanServicePeople='" & Replace(CStr(lsv2.SelectedItems(0).Tag), "'", "''") & "' "
                daPlan.Fill(ds, "tblPlanServicePeople")
                If ds.Tables("tblPlanServicePeople").Rows.Count > 0 Then
                    mR = ds.Tables("tblPlanServicePeople").Rows(0)
                    mR("fldCheck") = cCheck.Checked
                    mR("fldKodPeopleSP") = ttPeople.Tag
                    mR("fldPay") = ttPay.Text
                    mR("fldPay1") = ttPay1.Text
                    mR("fldOperator") = user_fio

                    If TypeOfVersion = "0" Then
                        update_table(ds, daPlan, "tblPlanServicePeople", "fldKodPlanServicePeople", mR, True, 1)
                    End If

                    lsv2.SelectedItems(0).SubItems(0).Text = ttPeople.Text
                    lsv2.SelectedItems(0).SubItems(1).Text = mR("fldPay")
                    lsv2.SelectedItems(0).SubItems(2).Text = mR("fldPay1")
                    lsv2.SelectedItems(0).Checked = cCheck.Checked

                Else
                    MsgShow(Me, s20, 0, s2)
                    lsv2.SelectedItems(0).Remove()
                End If
            End If

            lsv2.Select()

        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        saveP()
    End Sub

    Private Sub deleP()
        If lsv2.SelectedItems.Count > 0 Then

            If MsgShow(Me, s19, 1, s2) Then
                tblCommand("DELETE from tblPlanServicePeople where fldKodPlanServicePeople='" & _
                    Replace(CStr(lsv2.SelectedItems(0).Tag), "'", "''") & "' ")
                ' The index is kept so the item that slides into the removed slot gets selected.
                ' For example, deleting index 2 of three items leaves two, so ii = 2 is past the
                ' end and the last item, index 1, is chosen.
                Dim ii As Integer = lsv2.SelectedItems(0).Index
                lsv2.SelectedItems(0).Remove()
                If ii <= lsv2.Items.Count - 1 Then
                    lsv2.Items(ii).Selected = True
                ElseIf lsv2.Items.Count > 0 Then
                    lsv2.Items(lsv2.Items.Count - 1).Selected = True
                End If
                lsv2.Select()
            End If

        End If
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        deleP()
    End Sub

    Private Sub lsv2_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles lsv2.KeyDown
        ' Insert and Delete act only while fff1 is set. Insert adds a row for the plan selected in
        ' lsv1 from the current field values.
        If fff1 Then
            If e.KeyCode = Keys.Insert Then addP()
            If e.KeyCode = Keys.Delete Then deleP()
        End If
    End Sub

    Private Sub lsv2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lsv2.SelectedIndexChanged
        If lsv2.SelectedItems.Count > 0 Then
            ds.Clear()
            daPlan.SelectCommand.CommandText = "select * from tblPlanServicePeople where fldKodPlanServicePeople='" & _
                Replace(CStr(lsv2.SelectedItems(0).Tag), "'", "''") & "' "
            daPlan.Fill(ds, "tblPlanServicePeople")
            If ds.Tables("tblPlanServicePeople").Rows.Count > 0 Then
                Dim mR As DataRow = ds.Tables("tblPlanServicePeople").Rows(0)
                ttPay.Text = mR("fldPay")
                ttPay1.Text = mR("fldPay1")
                cCheck.Checked = mR("fldCheck")
                ' The Tag is set here, but ret_Name overwrites it with "xxx" when the person is no
                ' longer in tblSprPeople, which blocks addP until someone is picked again.
                ttPeople.Tag = mR("fldKodPeopleSP")
                ttPeople.Text = ret_Name(mR("fldKodPeopleSP"), ttPeople)
            Else
                MsgShow(Me, s20, 0, s2)
                lsv2.SelectedItems(0).Remove()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns "Fio, Dol, Adr, Phone" joined by commas for the person code and sets txt.Tag to that
    ''' code when found. Otherwise, including a code of "xxx", it sets the Tag to "xxx" and returns
    ''' EmptyString.
    ''' </summary>
    Function ret_Name(ByVal fldK As String, ByRef txt As TextBox) As String
        Dim dst As New DataSet
        Dim da As New OleDb.OleDbDataAdapter("", c)
        da.SelectCommand.CommandText = "select * from tblSprPeople where fldKodPeople=?"
        ' A Nothing code is sent as an empty string, so the query still runs and finds no row.
        da.SelectCommand.Parameters.AddWithValue("@fldKodPeople", If(fldK, String.Empty))
        da.Fill(dst, "tblSprPeople")
        If fldK <> "xxx" Then
            If dst.Tables("tblSprPeople").Rows.Count > 0 Then
                Dim mR As DataRow = dst.Tables("tblSprPeople").Rows(0)
                txt.Tag = fldK
                Return mR("fldFio").ToString & ", " & mR("fldDol").ToString & _
                    ", " & mR("fldAdr").ToString & ", " & _
                    mR("fldPhone").ToString
            Else
                txt.Tag = "xxx"
                Return EmptyString
            End If
        End If
        txt.Tag = "xxx"
        Return EmptyString
    End Function

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        Cursor = Cursors.WaitCursor
        ' Opens the directory editor for services tied to cmbSer and arr_Service1. The wait cursor
        ' covers the whole call.
        ShowSprX("tblSprService", "fldKodService", "fldNameService", Me, cmbSer, arr_Service1)
        Cursor = Cursors.Default
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        Cursor = Cursors.WaitCursor
        ShowSprX("tblSprSupplier", "fldKodSupplier", "fldName", Me, cmbSu, arr_Supp1)
        Cursor = Cursors.Default
    End Sub

    Private Sub frmShowPlanService_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Cursor = Cursors.WaitCursor
        ' The list view layouts are saved before the controls are disposed, because SaveLsv reads
        ' from the live controls.
        SaveLsv(Me, lsv1)
        SaveLsv(Me, lsv2)
        lsv1.Dispose()
        lsv2.Dispose()
        iml1.Dispose()
        iml2.Dispose()
        ds.Dispose()
        ' The shared connection c is closed only if it is still open.
        If c.State = ConnectionState.Open Then c.Close()
        Cursor = Cursors.Default
    End Sub

    Private Sub frmShowPlanService_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
