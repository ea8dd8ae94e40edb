' Edits the planned-service records listed in lsv1. Selecting a line loads its tblPlanService row
' and its tblPlanServicePeople rows into the edit controls and lsv2, and the add, save and delete
' actions write back through the ds DataSet, its adapters and tblCommand. A record targets one of
' three keys, fldKodPlace, fldKodPeople or fldKodDevice, with "xxx" in the other two.
' txtPlace.MaxLength (200, 300 or 400) marks which key the editor holds, and txtPlace.Tag holds
' its value. After a save or an add, a five-branch UNION ALL query rejoins the record with the
' service, supplier and location tables to rebuild the list line's 15 columns and its colour;
' reselecting that line then reloads the editor through lsv1_SelectedIndexChanged.
Imports System.data.OleDb
Partial Public Class frmShowPlanService
    Inherits KeeperLite.Parent

    ''' <summary>
    ''' Converts the value to text and doubles each single quote, so a key ab'c becomes ab''c inside
    ''' the quoted literals the queries build; Convert.ToString gives an empty string for Nothing.
    ''' </summary>
    Private Shared Function QuoteSql(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Saves the edit fields into the record of the first selected line, but only when MsgShow
    ''' returns True, then redraws that line from the database.
    ''' </summary>
    Private Sub saveJ()
        If lsv1.SelectedItems.Count > 0 Then
            If MsgShow(Me, s21, 1, s2) = True Then
                Dim r As DataRow
                Dim i As Integer
                ' Clearing every table in ds first means Rows(0) below is the freshly read record,
                ' not a row left from an earlier fill.
                Me.ds.Clear()
                da.SelectCommand.CommandText = "select * from tblPlanService where fldKodPlan='" & QuoteSql(lsv1.SelectedItems(0).Tag) & "' "
                da.Fill(ds, "tblPlanService")
                If ds.Tables("tblPlanService").Rows.Count > 0 Then
                    r = ds.Tables("tblPlanService").Rows(0)
                    r.Item("fldD1") = txtD1.Value
                    r.Item("fldD2") = txtD2.Value
                    r.Item("fldTime") = txtTime.Text
                    r.Item("fldHar") = txtHar.Text
                    r.Item("fldNote") = txtNote.Text
                    r.Item("fldPrice") = txtPrice.Text
                    r.Item("fldPrice1") = txtPrice1.Text
                    r.Item("fldOk") = cOk.Checked

                    ' The three MaxLength values exclude each other, so one key receives
                    ' txtPlace.Tag and the other two get "xxx"; for any other MaxLength the stored
                    ' keys keep their previous values.
                    If txtPlace.MaxLength = 200 Then
                        r.Item("fldKodPlace") = txtPlace.Tag
                        r.Item("fldKodPeople") = "xxx"
                        r.Item("fldKodDevice") = "xxx"
                    End If
                    If txtPlace.MaxLength = 300 Then
                        r.Item("fldKodPeople") = txtPlace.Tag
                        r.Item("fldKodPlace") = "xxx"
                        r.Item("fldKodDevice") = "xxx"
                    End If
                    If txtPlace.MaxLength = 400 Then
                        r.Item("fldKodPeople") = "xxx"
                        r.Item("fldKodPlace") = "xxx"
                        r.Item("fldKodDevice") = txtPlace.Tag
                    End If
                    ' The codes are taken from arr_Service and arr_Supp at the combos' selected
                    ' positions, so each array must be in the same order as its combo's items, and
                    ' both combos need a selection.
                    r.Item("fldKodServiceP") = arr_Service(cmbService.SelectedIndex)
                    r.Item("fldKodSupplierP") = arr_Supp(cmbSupp.SelectedIndex)
                    r.Item("fldOperator") = user_fio

                    ' The edited row is written through update_table only when TypeOfVersion is
                    ' "0"; otherwise the changes stay in ds, and the read-back below shows what
                    ' the database holds.
                    If TypeOfVersion = "0" Then
                        update_table(ds, da, "tblPlanService", "fldKodPlan", r, True, 1)
                    End If
                    'Здесь "У ЭТОЙ ВОЩИ" несколько записей
                    Try
                        ' ds.Tables returns Nothing until tblPlanService1 has been filled once, so
                        ' the Rows access throws and the empty Catch ignores it.
                        ds.Tables("tblPlanService1").Rows.Clear()
                    Catch ex As Exception

                    End Try
                    ' First of five UNION ALL branches, each with the same 28 columns in the same
                    ' order and each limited to this record's key: a record linked through
                    ' fldKodPlace to a place, then on to site, shop and firm, with the device
                    ' columns blank.
                    da1.SelectCommand.CommandText = "select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, ' ' as fldNameType, ' ' as fldNameModel, ' ' as fldSerNom, ' ' as fldInvNom, ' ' as fldNameDepot, tblSprPlace.fldName as fldNamePLace, tblSprPlace.fldHar as fldHarPlace, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldNet, tblPlanService.fldKodDevice, tblPlanService.fldKodServiceP, tblPlanService.fldD1, tblPlanService.fldD2, tblPlanService.fldTime, tblPlanService.fldHar, tblPlanService.fldPrice, tblPlanService.fldPrice1, tblPlanService.fldKodPlan, tblPlanService.fldNote, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblPlanService, tblSprPlace,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite where tblPlanService.fldKodServiceP=tblSprService.fldKodService and tblPlanService.fldKodSupplierP=tblSprSupplier.fldKodSupplier and tblPlanService.fldKodPlace=tblSprPlace.fldKodPlace and tblSprPlace.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblPlanService.fldKodPlan='" & QuoteSql(r("fldKodPlan")) & "' "
                    ' Second branch: a record linked through fldKodPeople to a person, whose name,
                    ' position, address and phone fill the place columns.
                    da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, ' ' as fldNameType, ' ' as fldNameModel, ' ' as fldSerNom, ' ' as fldInvNom, ' ' as fldNameDepot, tblSprPeople.fldFio as fldNamePLace, tblSprPeople.fldDol as fldHarPlace, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldNet, tblPlanService.fldKodDevice, tblPlanService.fldKodServiceP, tblPlanService.fldD1, tblPlanService.fldD2, tblPlanService.fldTime, tblPlanService.fldHar, tblPlanService.fldPrice, tblPlanService.fldPrice1, tblPlanService.fldKodPlan, tblPlanService.fldNote, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblPlanService, tblSprPeople,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite where tblPlanService.fldKodServiceP=tblSprService.fldKodService and tblPlanService.fldKodSupplierP=tblSprSupplier.fldKodSupplier and tblPlanService.fldKodPeople=tblSprPeople.fldKodPeople and tblSprPeople.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblPlanService.fldKodPlan='" & QuoteSql(r("fldKodPlan")) & "' "
                    ' Third branch: a record naming a device that belongs to a person, adding the
                    ' device's type, model, serial number and inventory number.
                    da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, ' ' as fldNameDepot, tblSprPeople.fldFio as fldNamePLace, tblSprPeople.fldDol as fldHarPlace, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldNet, tblPlanService.fldKodDevice, tblPlanService.fldKodServiceP, tblPlanService.fldD1, tblPlanService.fldD2, tblPlanService.fldTime, tblPlanService.fldHar, tblPlanService.fldPrice, tblPlanService.fldPrice1, tblPlanService.fldKodPlan, tblPlanService.fldNote, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblPlanService, tblSprPeople,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite, tblDevice, tblSprType, tblSprModel where tblPlanService.fldKodServiceP=tblSprService.fldKodService and tblPlanService.fldKodSupplierP=tblSprSupplier.fldKodSupplier and tblPlanService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodPeople=tblSprPeople.fldKodPeople and tblSprPeople.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblPlanService.fldKodPlan='" & QuoteSql(r("fldKodPlan")) & "' "
                    ' Fourth branch: a record naming a device that belongs to a place, with the
                    ' place fields in the place columns.
                    da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, ' ' as fldNameDepot, tblSprPlace.fldName as fldNamePLace, tblSprPlace.fldHar as fldHarPlace, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldNet, tblPlanService.fldKodDevice, tblPlanService.fldKodServiceP, tblPlanService.fldD1, tblPlanService.fldD2, tblPlanService.fldTime, tblPlanService.fldHar, tblPlanService.fldPrice, tblPlanService.fldPrice1, tblPlanService.fldKodPlan, tblPlanService.fldNote, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblPlanService, tblSprPlace,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite, tblDevice, tblSprType, tblSprModel where tblPlanService.fldKodServiceP=tblSprService.fldKodService and tblPlanService.fldKodSupplierP=tblSprSupplier.fldKodSupplier and tblPlanService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodPlace=tblSprPlace.fldKodPlace and tblSprPlace.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblPlanService.fldKodPlan='" & QuoteSql(r("fldKodPlan")) & "' "
                    ' Fifth branch: a record naming a device held in a depot; no site chain is
                    ' joined, so firm, shop and site come back as blanks.
                    da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, tblSprDepot.fldName as fldNameDepot, ' ' as fldNamePLace, ' ' as fldHarPlace, ' ' as fldAdr, ' ' as fldNet, tblPlanService.fldKodDevice, tblPlanService.fldKodServiceP, tblPlanService.fldD1, tblPlanService.fldD2, tblPlanService.fldTime, tblPlanService.fldHar, tblPlanService.fldPrice, tblPlanService.fldPrice1, tblPlanService.fldKodPlan, tblPlanService.fldNote, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, ' ' as fldNameFirm, ' ' as fldNameShop, ' ' as fldNameSite from tblPlanService, tblSprDepot,tblSprService, tblSprSupplier, tblDevice, tblSprType, tblSprModel where tblPlanService.fldKodServiceP=tblSprService.fldKodService and tblPlanService.fldKodSupplierP=tblSprSupplier.fldKodSupplier and tblPlanService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodDepot=tblSprDepot.fldKodDepot and tblPlanService.fldKodPlan='" & QuoteSql(r("fldKodPlan")) & "' "

                    da1.Fill(ds, "tblPlanService1")
                    If ds.Tables("tblPlanService1").Rows.Count > 0 Then
                        ' Only the first returned row is used to redraw the line.
                        r = ds.Tables("tblPlanService1").Rows(0)
                        ' SubItems 0 to 14 follow the same column order as the arr that AddJ
                        ' builds for a new line.
                        lsv1.SelectedItems(0).SubItems(0).Text = loadText(r, "fldD1")
                        lsv1.SelectedItems(0).SubItems(1).Text = loadText(r, "fldD2")
                        lsv1.SelectedItems(0).SubItems(2).Text = loadText(r, "fldTime")
                        lsv1.SelectedItems(0).SubItems(3).Text = loadText(r, "fldNameService")
                        lsv1.SelectedItems(0).SubItems(4).Text = loadText(r, "fldHar")
                        lsv1.SelectedItems(0).SubItems(5).Text = loadText(r, "fldNameSupplier")
                        lsv1.SelectedItems(0).SubItems(6).Text = loadText(r, "fldNameFirm")
                        lsv1.SelectedItems(0).SubItems(7).Text = loadText(r, "fldNameShop")
                        lsv1.SelectedItems(0).SubItems(8).Text = loadText(r, "fldNameSite")
                        lsv1.SelectedItems(0).SubItems(9).Text = loadText(r, "fldNameDepot")
                        If (r("fldNamePlace").ToString().Trim() <> "") Then 'проверка не потому что записи  нет  а потому что там НОЛЬ вместо прочерка
                            lsv1.SelectedItems(0).SubItems(10).Text = loadText(r, "fldNamePlace") + ", " + loadText(r, "fldHarPlace") + ", " + loadText(r, "fldAdr") + ", " + loadText(r, "fldNet")
                        Else
                            ' Branches that have no place or person return ' ' in this column, and
                            ' Trim turns it into "", so column 10 gets a single space; the depot
                            ' branch is one example.
                            lsv1.SelectedItems(0).SubItems(10).Text = " "
                        End If
                        ' The device column is built only when the record names a device; a record
                        ' with "xxx" gets a single space.
                        If (r("fldKodDevice") <> "xxx") Then
                            lsv1.SelectedItems(0).SubItems(11).Text = loadText(r, "fldNameType") + " ( " + loadText(r, "fldNameModel") + " )" + s22 + loadText(r, "fldSerNom") + s23 + loadText(r, "fldInvNom")
                        Else
                            lsv1.SelectedItems(0).SubItems(11).Text = " "
                        End If
                        lsv1.SelectedItems(0).SubItems(12).Text = loadText(r, "fldPrice")
                        lsv1.SelectedItems(0).SubItems(13).Text = loadText(r, "fldPrice1")
                        lsv1.SelectedItems(0).SubItems(14).Text = loadText(r, "fldNote")
                        ' fldColor comes from the service. When it is False, the line gets the
                        ' default colour of a fresh ListViewItem, so a colour set by an earlier
                        ' save does not remain.
                        If r.Item("fldColor") = True Then
                            ' Color.FromArgb throws ArgumentException if fldR, fldG or fldB lies
                            ' outside 0 to 255.
                            lsv1.SelectedItems(0).BackColor = Color.FromArgb(r.Item("fldR"), r.Item("fldG"), r.Item("fldB"))
                        Else
                            lsv1.SelectedItems(0).BackColor = (New ListViewItem("ss")).BackColor
                        End If

                    End If
                    ' Clearing the selection and then selecting the same index raises
                    ' SelectedIndexChanged, which reloads the edit fields and lsv2 from the saved
                    ' record.
                    i = lsv1.SelectedItems(0).Index
                    lsv1.SelectedItems.Clear()
                    lsv1.Items(i).Selected = True
                    lsv1.Select()
                Else
                    ' No record with this key was found, so after the message the line is removed
                    ' from the list.
                    MsgShow(Me, s20, 0, s2)
                    lsv1.SelectedItems(0).Remove()
                End If

            End If
        End If
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        saveJ()
    End Sub
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        Dim timex As Double = 0
        ' Hours between the two dates, rounded to two decimals: 09:00 to 10:20 is 80 minutes, 80 /
        ' 60 = 1.333…, shown as 1.33; an end before the start gives 0.
        timex = Math.Round(txtD2.Value.Subtract(txtD1.Value).TotalMinutes / 60, 2)
        If timex >= 0 Then
            txtTime.Text = timex
        Else
            txtTime.Text = 0
        End If
    End Sub
    ''' <summary>
    ''' After confirmation, handles each selected line in three steps: its history rows are kept but
    ''' get fldKodPlan set to "xxx", its tblPlanServicePeople rows are deleted, and then the
    ''' tblPlanService record itself is deleted, in that order.
    ''' </summary>
    Private Sub deleJ()
        If lsv1.SelectedItems.Count > 0 Then
            If MsgShow(Me, s19, 1, s2) = True Then
                Dim item As ListViewItem
                ' The list is hidden while its items are removed and shown again at the end, with
                ' the cursor restored.
                Me.Cursor = Cursors.WaitCursor
                lsv1.Hide()
                Dim i As Integer
                ' The index of the first selected item, taken before removal; once items are gone,
                ' the line that followed moves into this index. Example: with five lines, deleting
                ' index 4 leaves four, so index 3 is selected.
                i = lsv1.SelectedItems(0).Index
                For Each item In lsv1.SelectedItems
                    tblCommand("update tblHistoryService set fldKodPlan='xxx' where fldKodPlan='" & QuoteSql(item.Tag) & "' ")
                    tblCommand("DELETE from tblPlanServicePeople where fldKodPlan='" & QuoteSql(item.Tag) & "' ")
                    tblCommand("DELETE from tblPlanService where fldKodPlan='" & QuoteSql(item.Tag) & "' ")
                    item.Remove()
                Next
                ' Try to select the item with the next higher index.
                ' If we can't, select the previous item.
                If i <= lsv1.Items.Count - 1 Then
                    lsv1.Items(i).Selected = True
                ElseIf lsv1.Items.Count > 0 Then
                    lsv1.Items(lsv1.Items.Count - 1).Selected = True
                End If
                ' Gives lsv1 the focus again after the deletion.
                lsv1.Select()

                lsv1.Show()
                Me.Cursor = Cursors.Default
            End If
        End If
    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        deleJ()
    End Sub
    Private Sub lsv1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsv1.DoubleClick
        ShowJob()
    End Sub
    Private Sub lsv1_ItemMouseHover(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemMouseHoverEventArgs) Handles lsv1.ItemMouseHover
        setToolTip(ToolTip2, lsv1, e)
    End Sub
    Private Sub lsv1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lsv1.KeyDown
        ' Insert adds and Delete removes only while fff is True; other keys do nothing here.
        If fff = True Then
            If e.KeyCode = Keys.Insert Then
                AddJ()
            End If
            If e.KeyCode = Keys.Delete Then
                deleJ()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Loads the selected record into the edit fields and its people rows into lsv2; it runs on
    ''' every selection change, including those set in code by saveJ and AddJ.
    ''' </summary>
    Private Sub lsv1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsv1.SelectedIndexChanged
        If lsv1.SelectedItems.Count > 0 Then
            Try
                ds.Clear()
            Catch ex As Exception

            End Try
            ' When TypeOfVersion is not "0", nothing is refilled after ds.Clear, so the record
            ' block is skipped and lsv2 is left empty.
            If TypeOfVersion = "0" Then
                da.SelectCommand.CommandText = "select  * from tblPlanService WHERE fldKodPlan='" & QuoteSql(lsv1.SelectedItems(0).Tag) & "' "
                da.Fill(ds, "tblPlanService")
            End If
            Dim r As DataRow
            If ds.Tables("tblPlanService").Rows.Count > 0 Then
                r = ds.Tables("tblPlanService").Rows(0)
                txtD1.Value = r.Item("fldD1")
                txtD2.Value = r.Item("fldD2")
                txtPrice.Text = r.Item("fldPrice")
                txtPrice1.Text = r.Item("fldPrice1")
                txtTime.Text = r.Item("fldTime")
                txtHar.Text = r.Item("fldHar")
                txtNote.Text = loadText(r, "fldNote")
                ' cOkChanged is False only while the stored fldOk is being put into the checkbox,
                ' so a load can be told apart from a user click.
                cOkChanged = False
                cOk.Checked = r.Item("fldOk")
                cOkChanged = True
                ' The target text is copied from the line's column 11 for device records and
                ' column 10 otherwise, not read again from the database.
                If (r("fldKodDevice") <> "xxx") Then
                    txtPlace.Text = lsv1.SelectedItems(0).SubItems(11).Text
                Else
                    txtPlace.Text = lsv1.SelectedItems(0).SubItems(10).Text
                End If
                ' set_index picks each combo's entry from the stored supplier and service codes.
                set_index(arr_Supp, r("fldKodSupplierP"), cmbSupp)
                set_index(arr_Service, r("fldKodServiceP"), cmbService)
                ' If more than one key differs from "xxx", the later check wins (device over
                ' person over place); if all three are "xxx", Tag and MaxLength keep the values of
                ' the previous line.
                If (r("fldKodPlace") <> "xxx") Then
                    rPlace.Checked = True
                    txtPlace.Tag = r("fldKodPlace")
                    txtPlace.MaxLength = 200
                End If
                If (r("fldKodPeople") <> "xxx") Then
                    rPeople.Checked = True
                    txtPlace.Tag = r("fldKodPeople")
                    txtPlace.MaxLength = 300
                End If
                If (r("fldKodDevice") <> "xxx") Then
                    rDevice.Checked = True
                    txtPlace.Tag = r("fldKodDevice")
                    txtPlace.MaxLength = 400
                End If
                ' CurrentKodOrderF takes the record's fldKodOrder.
                CurrentKodOrderF = r("fldKodOrder")
            End If
            Try
                ' The rows are emptied so that the fill does not add to the previous selection's
                ' people; the Catch covers the table not existing yet.
                ds.Tables("tblPlanServicePeopleX").Rows.Clear()
            Catch ex As Exception
            End Try
            If TypeOfVersion = "0" Then
                daPlanX.SelectCommand.CommandText = "select tblPlanServicePeople.*, tblSprPeople.fldFio, tblSprPeople.fldAdr, tblSprPeople.fldDol, tblSprPeople.fldPhone  from tblPlanServicePeople, tblSprPeople where tblPlanServicePeople.fldKodPeopleSP=tblSprPeople.fldKodPeople and tblPlanServicePeople.fldKodPlan='" & QuoteSql(lsv1.SelectedItems(0).Tag) & "' "
                daPlanX.Fill(ds, "tblPlanServicePeopleX")
            End If
            ' lsv2 is hidden during the refill, and the people editor is reset: no person ("xxx"),
            ' both payments 0, and cCheck ticked.
            lsv2.Hide()
            lsv2.Items.Clear()
            ttPeople.Tag = "xxx"
            ttPeople.Text = EmptyString
            ttPay.Text = 0
            ttPay1.Text = 0
            cCheck.Checked = True
            ' Three columns per person: the joined name, position, address and phone, then fldPay
            ' and fldPay1.
            Dim arr(2) As String
            Dim item As ListViewItem
            For Each r In ds.Tables("tblPlanServicePeopleX").Rows
                arr(0) = loadText(r, "fldFio").ToString() & ", " & loadText(r, "fldDol").ToString() & ", " & loadText(r, "fldAdr").ToString() & ", " & loadText(r, "fldPhone").ToString()
                arr(1) = r.Item("fldPay")
                arr(2) = r.Item("fldPay1")
                item = New ListViewItem(arr, 0)
                ' Tag keeps the fldKodPlanServicePeople key of the row, and the checkbox mirrors
                ' fldCheck.
                item.Tag = r.Item("fldKodPlanServicePeople")
                item.Checked = r.Item("fldCheck")
                lsv2.Items.Add(item)
            Next
            lsv2.Show()
        End If
    End Sub

    Private Sub lsv2_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsv2.ColumnClick
        ' Sorts lsv2 by the clicked column and passes that column and the list to Mset_header.
        lsv2.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, CType(sender, ListView))
    End Sub

    ''' <summary>
    ''' Adds a scheduled work from the edit fields for the chosen device, workplace or employee
    ''' (txtPlace.MaxLength 400, 200 or 300, as in saveJ), then reads it back through the list's
    ''' joins and selects its new line.
    ''' </summary>
    Private Sub AddJ()
        ' "xxx" in txtPlace.Tag means no target is chosen, so the add stops and Button8 gets the
        ' focus.
        If txtPlace.Tag = "xxx" Then
            MsgShow(Me, s18, 0, s2)
            Button8.Select()
            Return
        End If
        ' After ds.Clear, the tblPlanService table is still in ds with its columns, so NewRow
        ' takes its schema from an earlier fill of that table.
        ds.Clear()
        Dim r As DataRow = ds.Tables("tblPlanService").NewRow
        ' fldKodPlan is filled through add_tmp; the same value is later bound as the key of the
        ' read-back query.
        add_tmp(r, "fldKodPlan")
        r.Item("fldD1") = txtD1.Value
        r.Item("fldD2") = txtD2.Value
        r.Item("fldTime") = txtTime.Text
        r.Item("fldHar") = txtHar.Text
        r.Item("fldNote") = txtNote.Text
        r.Item("fldPrice") = txtPrice.Text
        r.Item("fldPrice1") = txtPrice1.Text
        ' A new record always starts with fldOk False, whatever cOk shows.
        r.Item("fldOk") = False
        ' All three keys start as "xxx", and at most one is then replaced by txtPlace.Tag,
        ' following the MaxLength marker.
        r.Item("fldKodPlace") = "xxx"
        r.Item("fldKodPeople") = "xxx"
        r.Item("fldKodDevice") = "xxx"
        If txtPlace.MaxLength = 200 Then r.Item("fldKodPlace") = txtPlace.Tag
        If txtPlace.MaxLength = 300 Then r.Item("fldKodPeople") = txtPlace.Tag
        If txtPlace.MaxLength = 400 Then r.Item("fldKodDevice") = txtPlace.Tag
        r.Item("fldKodServiceP") = arr_Service(cmbService.SelectedIndex)
        r.Item("fldKodSupplierP") = arr_Supp(cmbSupp.SelectedIndex)
        ' The order code comes from strKodOrderF.
        r.Item("fldKodOrder") = strKodOrderF
        r.Item("fldOperator") = user_fio
        ' add_Row puts the row into ds, and update_table writes it to the database only when
        ' TypeOfVersion is "0".
        add_Row(ds, r, "tblPlanService", "fldKodPlan")
        If TypeOfVersion = "0" Then
            update_table(ds, da, "tblPlanService", "fldKodPlan", r, True, 1)
        End If
        Try
            ds.Tables("tblPlanService1").Rows.Clear()
        Catch ex As Exception
        End Try
        ' The same five branches as saveJ, with the new key as a parameter of each.
        Dim daR As New OleDbDataAdapter("select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, ' ' as fldNameType, ' ' as fldNameModel, ' ' as fldSerNom, ' ' as fldInvNom, ' ' as fldNameDepot, tblSprPlace.fldName as fldNamePLace, tblSprPlace.fldHar as fldHarPlace, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldNet, tblPlanService.fldKodDevice, tblPlanService.fldKodServiceP, tblPlanService.fldD1, tblPlanService.fldD2, tblPlanService.fldTime, tblPlanService.fldHar, tblPlanService.fldPrice, tblPlanService.fldPrice1, tblPlanService.fldKodPlan, tblPlanService.fldNote, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblPlanService, tblSprPlace,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite where tblPlanService.fldKodServiceP=tblSprService.fldKodService and tblPlanService.fldKodSupplierP=tblSprSupplier.fldKodSupplier and tblPlanService.fldKodPlace=tblSprPlace.fldKodPlace and tblSprPlace.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblPlanService.fldKodPlan=? ", c)
        daR.SelectCommand.CommandText &= " UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, ' ' as fldNameType, ' ' as fldNameModel, ' ' as fldSerNom, ' ' as fldInvNom, ' ' as fldNameDepot, tblSprPeople.fldFio as fldNamePLace, tblSprPeople.fldDol as fldHarPlace, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldNet, tblPlanService.fldKodDevice, tblPlanService.fldKodServiceP, tblPlanService.fldD1, tblPlanService.fldD2, tblPlanService.fldTime, tblPlanService.fldHar, tblPlanService.fldPrice, tblPlanService.fldPrice1, tblPlanService.fldKodPlan, tblPlanService.fldNote, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblPlanService, tblSprPeople,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite where tblPlanService.fldKodServiceP=tblSprService.fldKodService and tblPlanService.fldKodSupplierP=tblSprSupplier.fldKodSupplier and tblPlanService.fldKodPeople=tblSprPeople.fldKodPeople and tblSprPeople.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblPlanService.fldKodPlan=? "
        daR.SelectCommand.CommandText &= " UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, ' ' as fldNameDepot, tblSprPeople.fldFio as fldNamePLace, tblSprPeople.fldDol as fldHarPlace, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldNet, tblPlanService.fldKodDevice, tblPlanService.fldKodServiceP, tblPlanService.fldD1, tblPlanService.fldD2, tblPlanService.fldTime, tblPlanService.fldHar, tblPlanService.fldPrice, tblPlanService.fldPrice1, tblPlanService.fldKodPlan, tblPlanService.fldNote, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblPlanService, tblSprPeople,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite, tblDevice, tblSprType, tblSprModel where tblPlanService.fldKodServiceP=tblSprService.fldKodService and tblPlanService.fldKodSupplierP=tblSprSupplier.fldKodSupplier and tblPlanService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodPeople=tblSprPeople.fldKodPeople and tblSprPeople.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblPlanService.fldKodPlan=? "
        daR.SelectCommand.CommandText &= " UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, ' ' as fldNameDepot, tblSprPlace.fldName as fldNamePLace, tblSprPlace.fldHar as fldHarPlace, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldNet, tblPlanService.fldKodDevice, tblPlanService.fldKodServiceP, tblPlanService.fldD1, tblPlanService.fldD2, tblPlanService.fldTime, tblPlanService.fldHar, tblPlanService.fldPrice, tblPlanService.fldPrice1, tblPlanService.fldKodPlan, tblPlanService.fldNote, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblPlanService, tblSprPlace,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite, tblDevice, tblSprType, tblSprModel where tblPlanService.fldKodServiceP=tblSprService.fldKodService and tblPlanService.fldKodSupplierP=tblSprSupplier.fldKodSupplier and tblPlanService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodPlace=tblSprPlace.fldKodPlace and tblSprPlace.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblPlanService.fldKodPlan=? "
        daR.SelectCommand.CommandText &= " UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, tblSprDepot.fldName as fldNameDepot, ' ' as fldNamePLace, ' ' as fldHarPlace, ' ' as fldAdr, ' ' as fldNet, tblPlanService.fldKodDevice, tblPlanService.fldKodServiceP, tblPlanService.fldD1, tblPlanService.fldD2, tblPlanService.fldTime, tblPlanService.fldHar, tblPlanService.fldPrice, tblPlanService.fldPrice1, tblPlanService.fldKodPlan, tblPlanService.fldNote, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, ' ' as fldNameFirm, ' ' as fldNameShop, ' ' as fldNameSite from tblPlanService, tblSprDepot,tblSprService, tblSprSupplier, tblDevice, tblSprType, tblSprModel where tblPlanService.fldKodServiceP=tblSprService.fldKodService and tblPlanService.fldKodSupplierP=tblSprSupplier.fldKodSupplier and tblPlanService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodDepot=tblSprDepot.fldKodDepot and tblPlanService.fldKodPlan=? "
        ' OleDb binds "?" markers by position, not by name, so one parameter is added for each of
        ' the five branches, all with the new key; adding or removing a branch means changing the
        ' count 4.
        For k As Integer = 0 To 4
            daR.SelectCommand.Parameters.AddWithValue("fldKodPlan" & k, r("fldKodPlan"))
        Next
        ' Fills tblPlanService1 with the joined rows of the new record.
        daR.Fill(ds, "tblPlanService1")
        If ds.Tables("tblPlanService1").Rows.Count > 0 Then
            Dim rDat As DataRow = ds.Tables("tblPlanService1").Rows(0)
            ' Fifteen texts, one per lsv1 column, in the same order as the SubItems that saveJ
            ' updates.
            Dim arr(14) As String
            arr(0) = loadText(rDat, "fldD1")
            arr(1) = loadText(rDat, "fldD2")
            arr(2) = loadText(rDat, "fldTime")
            arr(3) = loadText(rDat, "fldNameService")
            arr(4) = loadText(rDat, "fldHar")
            arr(5) = loadText(rDat, "fldNameSupplier")
            arr(6) = loadText(rDat, "fldNameFirm")
            arr(7) = loadText(rDat, "fldNameShop")
            arr(8) = loadText(rDat, "fldNameSite")
            arr(9) = loadText(rDat, "fldNameDepot")
            ' A blank place name trims to "", so column 10 gets a single space, the same rule as
            ' in saveJ.
            If rDat("fldNamePlace").ToString.Trim <> "" Then
                arr(10) = loadText(rDat, "fldNamePlace") + ", " + loadText(rDat, "fldHarPlace") + ", " + loadText(rDat, "fldAdr") + ", " + loadText(rDat, "fldNet")
            Else
                arr(10) = " "
            End If
            If rDat("fldKodDevice") <> "xxx" Then
                arr(11) = loadText(rDat, "fldNameType") + " ( " + loadText(rDat, "fldNameModel") + " )" + s22 + loadText(rDat, "fldSerNom") + s23 + loadText(rDat, "fldInvNom")
            Else
                arr(11) = " "
            End If
            arr(12) = loadText(rDat, "fldPrice")
            arr(13) = loadText(rDat, "fldPrice1")
            arr(14) = loadText(rDat, "fldNote")
            Dim lst As New ListViewItem(arr, 0)
            lst.Tag = rDat("fldKodPlan")
            ' No else branch is needed, because a new ListViewItem already has the default colour.
            If rDat("fldColor") = True Then
                lst.BackColor = Color.FromArgb(CInt(rDat("fldR")), CInt(rDat("fldG")), CInt(rDat("fldB")))
            End If
            lsv1.Items.Add(lst)
            ' Selecting the new line raises SelectedIndexChanged, which loads it into the editor,
            ' and TopItem scrolls it to the top of the list.
            lsv1.SelectedItems.Clear()
            lst.Selected = True
            lsv1.TopItem = lst
        End If
        ' The list gets the focus even when the read-back returned no row and no line was added.
        lsv1.Select()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        AddJ()
    End Sub
End Class
