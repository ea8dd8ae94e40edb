' Handles the detail panel and staff-payment list of the service-history form. Selecting an entry
' in lsv1 loads that record into the edit controls. It also fills lsv2 with the people linked to
' the entry, each with two pay amounts and a check flag. The add, save and delete routines work on
' one tblHistoryServicePeople row at a time, keyed by the Tag of the lsv2 item. The loading and
' editing routines share the form-level DataSet ds, which is cleared before each load, and the
' string "xxx" marks an absent code throughout.
Imports System.data.oledb

Partial Public Class frmShowHistoryService
    Inherits Parent

    ''' <summary>
    ''' Runs on each selection change; with nothing selected it does nothing, so the panel keeps its
    ''' last values.
    ''' </summary>
    Private Sub lsv1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsv1.SelectedIndexChanged
        If lsv1.SelectedItems.Count > 0 Then
            Try
                ' Clearing the DataSet empties every table in it, so rows from the previously
                ' selected entry do not pile up under the fills below; any error here is ignored.
                ds.Clear()
            Catch ex As Exception

            End Try
            ' The query runs only when TypeOfVersion is "0", and the key comes from the Tag of the
            ' selected lsv1 item.
            If TypeOfVersion = "0" Then
                da.SelectCommand.CommandText = "select  * from tblHistoryService WHERE fldKodHistory='" + lsv1.SelectedItems(0).Tag + "' "
                da.Fill(ds, "tblHistoryService")
            End If

            If ds.Tables("tblHistoryService").Rows.Count > 0 Then
                Dim dsr As DataRow
                dsr = ds.Tables("tblHistoryService").Rows(0)
                txtD1.Value = dsr("fldD1")
                txtD2.Value = dsr("fldD2")
                txtPrice.Text = dsr("fldPrice")
                txtPrice1.Text = dsr("fldPrice1")
                txtTime.Text = dsr("fldTime")
                txtHar.Text = dsr("fldHar")
                txtNAkt.Text = dsr("fldNAkt")
                txtGar.Text = dsr("fldGar")
                Set_RecDate(dsr("fldDateAkt"), txtDateakt)
                txtNote.Text = loadText(dsr, "fldNote")

                ' The column holding the place text depends on whether the record has a device:
                ' subitem 11 when fldKodDevice is set, subitem 10 when it is "xxx".
                If dsr("fldKodDevice") <> "xxx" Then
                    txtPlace.Text = lsv1.SelectedItems(0).SubItems(11).Text
                Else
                    txtPlace.Text = lsv1.SelectedItems(0).SubItems(10).Text
                End If

                set_index(arr_Supp, dsr("fldKodSupplier"), cmbSupp)
                set_index(arr_Service, dsr("fldKodService"), cmbService)

                ' The three checks run in the order place, people, device, so when several codes
                ' are set the last one wins the radio button, txtPlace.Tag and MaxLength; a record
                ' with both a place and a device ends with rDevice checked and MaxLength 400.
                If dsr("fldKodPlace") <> "xxx" Then
                    rPlace.Checked = True
                    txtPlace.Tag = dsr("fldKodPlace")
                    txtPlace.MaxLength = 200
                End If

                If dsr("fldKodPeople") <> "xxx" Then
                    rPeople.Checked = True
                    txtPlace.Tag = dsr("fldKodPeople")
                    txtPlace.MaxLength = 300
                End If

                If dsr("fldKodDevice") <> "xxx" Then
                    rDevice.Checked = True
                    txtPlace.Tag = dsr("fldKodDevice")
                    txtPlace.MaxLength = 400
                End If

            End If

            Try
                ds.Tables("tblPlanServicePeopleX").Rows.Clear()
            Catch ex As Exception

            End Try

            If TypeOfVersion = "0" Then
                daPlanX.SelectCommand.CommandText = "select tblHistoryServicePeople.*, tblSprPeople.fldFio, tblSprPeople.fldAdr, tblSprPeople.fldDol, tblSprPeople.fldPhone  from tblHistoryServicePeople, tblSprPeople where tblHistoryServicePeople.fldKodPeopleS=tblSprPeople.fldKodPeople and tblHistoryServicePeople.fldKodHistory='" + lsv1.SelectedItems(0).Tag + "' "
                daPlanX.Fill(ds, "tbHistoryServicePeopleX")
            End If

            lsv2.Items.Clear()

            ' Resets the payment editor to a blank entry: no person ("xxx"), both pays 0 and the
            ' check box on, so an add right after this needs a person picked first.
            ttPeople.Tag = "xxx"
            ttPeople.Text = EmptyString
            ttPay.Text = 0
            ttPay1.Text = 0
            cCheck.Checked = True


            Dim s(2) As String
            Dim lvi As ListViewItem

            ' Each linked person becomes one lsv2 row: fldFio, fldDol, fldAdr and fldPhone joined
            ' by commas, then fldPay and fldPay1; the row key goes in Tag so save and delete can
            ' find the row again.
            For Each dsr As DataRow In ds.Tables("tbHistoryServicePeopleX").Rows
                s(0) = loadText(dsr, "fldFio").ToString & ", " & loadText(dsr, "fldDol").ToString & ", " & loadText(dsr, "fldAdr").ToString & ", " & loadText(dsr, "fldPhone").ToString
                s(1) = dsr("fldPay")
                s(2) = dsr("fldPay1")

                ' Every loaded row uses image 0, while addP appends a new image to iml2 for each
                ' added row.
                lvi = New ListViewItem(s, 0)
                lvi.Tag = dsr("fldKodHistoryServicePeople")
                lvi.Checked = dsr("fldCheck")
                lsv2.Items.Add(lvi)
            Next
        End If

    End Sub

    Private Sub lsv2_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsv2.ColumnClick
        ' Sorts lsv2 by the clicked column and passes that column to Mset_header.
        lsv2.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, CType(sender, ListView))
    End Sub

    ''' <summary>
    ''' Adds a payment row for the person in ttPeople to the selected lsv1 entry, stores it, then
    ''' appends and selects it in lsv2.
    ''' </summary>
    Private Sub addP()
        If lsv1.SelectedItems.Count > 0 Then
            ' Without a chosen person it shows message s27 and moves focus to Button3, which opens
            ' the person picker.
            If ttPeople.Tag <> "xxx" Then
                ds.Clear()
                Dim dsr As DataRow
                dsr = ds.Tables("tblHistoryServicePeople").NewRow
                ' add_tmp is given the key column name before the row is filled, and that key is
                ' later copied into the list item's Tag.
                add_tmp(dsr, "fldKodHistoryServicePeople")

                dsr("fldKodHistory") = lsv1.SelectedItems(0).Tag
                dsr("fldCheck") = cCheck.Checked

                dsr("fldKodPeopleS") = ttPeople.Tag
                dsr("fldPay") = ttPay.Text
                dsr("fldPay1") = ttPay1.Text

                dsr("fldOperator") = user_fio
                add_Row(ds, dsr, "tblHistoryServicePeople", "fldKodHistoryServicePeople")

                ' The new row is written through daPlan only when TypeOfVersion is "0".
                If TypeOfVersion = "0" Then
                    update_table(ds, daPlan, "tblHistoryServicePeople", "fldKodHistoryServicePeople", dsr, True, 1)
                End If

                Dim tt(2) As String
                tt(0) = ttPeople.Text
                tt(1) = dsr("fldPay")
                tt(2) = dsr("fldPay1")

                ' The current pctPeople image is appended to iml2 and the new item uses the last
                ' index, so iml2 grows by one image per add.
                iml2.Images.Add(pctPeople.Image)

                Dim lvi As ListViewItem
                lvi = New ListViewItem(tt, iml2.Images.Count - 1)
                lvi.Tag = dsr("fldKodHistoryServicePeople")
                lvi.Checked = dsr("fldCheck")


                lsv2.Items.Add(lvi)
                lsv2.SelectedItems.Clear()
                ' Selecting the new item fires lsv2_SelectedIndexChanged, which reloads the row
                ' into the editor.
                lvi.Selected = True
                lsv2.TopItem = lvi
                lsv2.Select()
            Else
                MsgShow(Me, s27, 2, s2)
                Button3.Select()
            End If


        End If
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        addP()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Hands the current person to the picker through strKodPeople.
        If ttPeople.Tag <> "xxx" Then
            strKodPeople = ttPeople.Tag
        End If

        Using f As New frmShowPeople
            f.ShowDialog(Me)
        End Using

        ' The picker reports back through enable_SelectPeople, strKodPeople and strTextPeople, and
        ' ttPeople changes only when a code other than "xxx" comes back.
        If enable_SelectPeople And strKodPeople <> "xxx" Then
            ttPeople.Text = strTextPeople
            ttPeople.Tag = strKodPeople
        End If

    End Sub

    Private Sub ttPay_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ttPay.Leave
        ' Validates the pay text as focus leaves it, before addP or saveP copy the text into a
        ' row.
        test_int(ttPay)
    End Sub

    Private Sub ttPay1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ttPay1.Leave
        test_int(ttPay1)
    End Sub


    ''' <summary>
    ''' After confirmation s21, re-reads the selected lsv2 row by key and writes the editor values
    ''' over it.
    ''' </summary>
    Private Sub saveP()
        If lsv2.SelectedItems.Count > 0 Then
            If MsgShow(Me, s21, 1, s2) Then
                Dim dsr As DataRow
                ds.Clear()

                ' This read runs whatever TypeOfVersion is; only the write-back below depends on
                ' it.
                daPlan.SelectCommand.CommandText = "select * from tblHistoryServicePeople where fldKodHistoryServicePeople='" + lsv2.SelectedItems(0).Tag + "' "
                daPlan.Fill(ds, "tblHistoryServicePeople")


                If ds.Tables("tblHistoryServicePeople").Rows.Count > 0 Then
                    dsr = ds.Tables("tblHistoryServicePeople").Rows(0)

                    dsr("fldCheck") = cCheck.Checked
                    dsr("fldKodPeopleS") = ttPeople.Tag
                    dsr("fldPay") = ttPay.Text
                    dsr("fldPay1") = ttPay1.Text
                    dsr("fldOperator") = user_fio

                    If TypeOfVersion = "0" Then
                        update_table(ds, daPlan, "tblHistoryServicePeople", "fldKodHistoryServicePeople", dsr, True, 1)
                    End If

                    lsv2.SelectedItems(0).SubItems(0).Text = ttPeople.Text
                    lsv2.SelectedItems(0).SubItems(1).Text = dsr("fldPay")
                    lsv2.SelectedItems(0).SubItems(2).Text = dsr("fldPay1")


                    lsv2.SelectedItems(0).Checked = cCheck.Checked
                    ' Overwrites the item's own image slot in iml2 rather than adding a new one,
                    ' so the image count stays the same.
                    iml2.Images(lsv2.SelectedItems(0).ImageIndex) = pctPeople.Image
                Else
                    ' If the row no longer exists in the database, the item is removed after
                    ' message s20.
                    MsgShow(Me, s20, 0, s2)
                    lsv2.SelectedItems(0).Remove()
                End If
            End If
            ' Focus returns to lsv2 even when the confirmation was declined.
            lsv2.Select()
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        saveP()
    End Sub

    Private Sub deleP()
        If lsv2.SelectedItems.Count > 0 Then
            If MsgShow(Me, s19, 1, s2) Then
                ' Deletes the row by its key through tblCommand, without going through the
                ' DataSet.
                tblCommand("DELETE from tblHistoryServicePeople where fldKodHistoryServicePeople='" + lsv2.SelectedItems(0).Tag + "' ")

                Dim i As Integer = lsv2.SelectedItems(0).Index
                lsv2.SelectedItems(0).Remove()

                ' Keeps the selection near the removed row by selecting the item that moved into
                ' the old index, or the new last item. With three items, deleting index 2 leaves
                ' two, so 2 > 1 and index 1 is chosen; deleting index 0 selects the new item 0.
                If i <= lsv2.Items.Count - 1 Then
                    lsv2.Items(i).Selected = True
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

    Private Sub lsv2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lsv2.KeyDown
        ' Insert and Delete act only while fff1 is true.
        If fff1 Then
            If e.KeyCode = Keys.Insert Then
                addP()
            End If

            If e.KeyCode = Keys.Delete Then
                deleP()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Loads the selected payment row from the database into the editor; the list item's own
    ''' columns are not used.
    ''' </summary>
    Private Sub lsv2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsv2.SelectedIndexChanged
        If lsv2.SelectedItems.Count > 0 Then
            ds.Clear()

            daPlan.SelectCommand.CommandText = "select * from tblHistoryServicePeople where fldKodHistoryServicePeople='" + lsv2.SelectedItems(0).Tag + "' "
            daPlan.Fill(ds, "tblHistoryServicePeople")

            If ds.Tables("tblHistoryServicePeople").Rows.Count > 0 Then
                Dim dsr As DataRow
                dsr = ds.Tables("tblHistoryServicePeople").Rows(0)

                ttPay.Text = dsr("fldPay")
                ttPay1.Text = dsr("fldPay1")
                cCheck.Checked = dsr("fldCheck")

                ttPeople.Tag = dsr("fldKodPeopleS")
                ' ret_Name sets ttPeople.Tag itself, to "xxx" when the person is missing from
                ' tblSprPeople, overriding the line above.
                ttPeople.Text = ret_Name(dsr("fldKodPeopleS"), ttPeople)
            Else
                MsgShow(Me, s20, 0, s2)
                ' Removing the item fires this handler again, which then does nothing because no
                ' item is selected.
                lsv2.SelectedItems(0).Remove()

            End If

        End If

    End Sub

    ''' <summary>
    ''' Looks up a person by code and returns fldFio, fldDol, fldAdr and fldPhone joined by commas,
    ''' the same format as the lsv2 rows. It also sets txt.Tag to the code when the person is found,
    ''' or to "xxx" otherwise.
    ''' </summary>
    Function ret_Name(ByVal fldK As String, ByRef txt As TextBox) As String
        Dim ds11 As New DataSet
        Dim da11 As New OleDbDataAdapter("", c)
        ' The code goes in as a parameter, and Nothing is sent as an empty string.
        da11.SelectCommand.CommandText = "select * from tblSprPeople where fldKodPeople=? "
        da11.SelectCommand.Parameters.AddWithValue("@fldKodPeople", If(fldK, ""))
        da11.Fill(ds11, "tblSprPeople")
        ' The query always runs, but a "xxx" code is treated as no person whatever rows come back.
        If fldK <> "xxx" Then
            If ds11.Tables("tblSprPeople").Rows.Count > 0 Then
                Dim dsr1 As DataRow = ds11.Tables("tblSprPeople").Rows(0)
                txt.Tag = fldK
                Return dsr1("fldFio").ToString & ", " & dsr1("fldDol").ToString & ", " & dsr1("fldAdr").ToString & ", " & dsr1("fldPhone").ToString
            Else
                txt.Tag = "xxx"
                Return EmptyString
            End If
        Else
            txt.Tag = "xxx"
            Return EmptyString
        End If

    End Function

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        ' ShowSprX gets the reference table, its key and name columns, this form, and the combo
        ' box and array that go with them.
        ShowSprX("tblSprService", "fldKodService", "fldNameService", Me, cmbSer, arr_Service1)
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        ShowSprX("tblSprSupplier", "fldKodSupplier", "fldName", Me, cmbSu, arr_Supp1)
    End Sub

    Private Sub ShowJL()
        If lsv1.SelectedItems.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor
            ' Repaints so the wait cursor shows while the dialog is built.
            Me.Refresh()
            ' frmShowWorks gets the entry only through the shared strKodHistory, so it must be set
            ' before the dialog opens.
            strKodHistory = lsv1.SelectedItems(0).Tag
            Using f As New frmShowWorks

                f.ShowDialog(Me)
            End Using

            Me.Cursor = Cursors.Default
        End If
    End Sub


    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ShowJL()
    End Sub

    Private Sub frmShowHistoryService_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Cursor = Cursors.WaitCursor
        ' Both list views go to SaveLsv before lsv1 is disposed below.
        SaveLsv(Me, lsv1)
        SaveLsv(Me, lsv2)

        lsv1.Dispose()
        iml1.Dispose()
        ds.Dispose()

        ' The shared connection c is closed only if it is still open.
        If c.State = ConnectionState.Open Then
            c.Close()
        End If

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub frmShowHistoryService_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class
