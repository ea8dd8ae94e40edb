' Edits and deletes service-history records shown in the list view lsv1. saveS reloads the
' selected record by the key kept in the item's Tag, copies the editor controls into that row,
' writes it back, then runs a five-branch UNION ALL query to fetch the joined display row and
' repaint the item's cells and colour. deleS removes every selected record from three tables that
' share the fldKodHistory key, then reselects a neighbouring item. Buttons and the Insert and
' Delete keys route to these methods. The dataset ds is shared: adapter da fills table
' "tblHistoryService", and da1 fills "tblHistoryService1".
Imports System.Data.OleDb
Partial Public Class frmShowHistoryService : Inherits Parent

    ''' <summary>
    ''' Runs only when an item is selected and the user confirms prompt s21. If the record is no
    ''' longer in the database, it shows s20 and drops the item from the list instead of saving.
    ''' </summary>
    Private Sub saveS()
        If lsv1.SelectedItems.Count > 0 Then
            If MsgShow(Me, s21, MsgBoxStyle.OkCancel, s2) = True Then
                Dim r As DataRow
                ' Clearing every table in ds first means Rows(0) below is the freshly loaded
                ' record, not one left over from an earlier save.
                ds.Clear()
                ' The key comes from the selected item's Tag. Doubling single quotes keeps a key
                ' such as O'K inside the SQL literal as 'O''K'.
                da.SelectCommand.CommandText = "select * from tblHistoryService where fldKodHistory='" + Replace(CStr(lsv1.SelectedItems(0).Tag), "'", "''") + "' "
                da.Fill(ds, "tblHistoryService")
                If ds.Tables("tblHistoryService").Rows.Count > 0 Then
                    r = ds.Tables("tblHistoryService").Rows(0)
                    r("fldD1") = txtD1.Value
                    r("fldD2") = txtD2.Value
                    r("fldTime") = txtTime.Text
                    r("fldHar") = txtHar.Text
                    r("fldNote") = txtNote.Text
                    r("fldNAkt") = txtNAkt.Text
                    r("fldGar") = txtGar.Text
                    r("fldDateAkt") = Add_RecDate(txtDateakt)
                    r("fldPrice") = txtPrice.Text
                    r("fldPrice1") = txtPrice1.Text
                    ' txtPlace.MaxLength marks what the Tag refers to: 200 is a place, 300 is a
                    ' person, 400 is a device. The two other key columns get "xxx". If MaxLength
                    ' is none of these, the three key columns keep the values just loaded.
                    If txtPlace.MaxLength = 200 Then
                        r("fldKodPlace") = txtPlace.Tag
                        r("fldKodPeople") = "xxx"
                        r("fldKodDevice") = "xxx"
                    End If
                    If txtPlace.MaxLength = 300 Then
                        r("fldKodPeople") = txtPlace.Tag
                        r("fldKodPlace") = "xxx"
                        r("fldKodDevice") = "xxx"
                    End If
                    If txtPlace.MaxLength = 400 Then
                        r("fldKodPeople") = "xxx"
                        r("fldKodPlace") = "xxx"
                        r("fldKodDevice") = txtPlace.Tag
                    End If
                    ' Each combo's SelectedIndex picks the matching key from its parallel array,
                    ' so both combos need a selection. An index of -1 would be out of the array's
                    ' range.
                    r("fldKodService") = arr_Service(cmbService.SelectedIndex)
                    r("fldKodSupplier") = arr_Supp(cmbSupp.SelectedIndex)
                    r("fldOperator") = user_fio
                    ' The row is written back only when TypeOfVersion is "0". Otherwise nothing is
                    ' stored, and the refetch below reads the values already in the database.
                    If TypeOfVersion = "0" Then update_table(ds, da, "tblHistoryService", "fldKodHistory", r, True, 1)
                    ' On the first save, "tblHistoryService1" does not exist in ds yet. The lookup
                    ' then returns Nothing, and the exception it causes is swallowed.
                    Try
                        ds.Tables("tblHistoryService1").Rows.Clear()
                    Catch ex As Exception

                    End Try
                    ' The five UNION ALL branches cover five ways of linking a record: to a place,
                    ' to a person, to a device owned by a person, to a device at a place, and to a
                    ' device in a depot. Each branch returns the same columns in the same order,
                    ' and ' ' fills any column a branch cannot supply. Every branch is restricted
                    ' to the one fldKodHistory, so only the branches whose joins match give rows.
                    da1.SelectCommand.CommandText = "select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, ' ' as fldNameType, ' ' as fldNameModel, ' ' as fldSerNom, ' ' as fldInvNom, ' ' as fldNameDepot, tblSprPlace.fldName as fldNamePLace, tblSprPlace.fldHar as fldHarPlace, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldNet, tblHistoryService.fldNote, tblHistoryService.fldDateAkt, tblHistoryService.fldD1, tblHistoryService.fldD2, tblHistoryService.fldTime, tblHistoryService.fldHar, tblHistoryService.fldKodDevice, tblHistoryService.fldPrice, tblHistoryService.fldPrice1, tblHistoryService.fldNAkt, tblHistoryService.fldGar,tblHistoryService.fldKodHistory, tblHistoryService.fldKodService, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblHistoryService, tblSprPlace,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite where tblHistoryService.fldKodService=tblSprService.fldKodService and tblHistoryService.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblHistoryService.fldKodPlace=tblSprPlace.fldKodPlace and tblSprPlace.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblHistoryService.fldKodHistory='" + Replace(r("fldKodHistory").ToString, "'", "''") + "' "
                    da1.SelectCommand.CommandText = da1.SelectCommand.CommandText + " UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, ' ' as fldNameType, ' ' as fldNameModel, ' ' as fldSerNom, ' ' as fldInvNom, ' ' as fldNameDepot, tblSprPeople.fldFio as fldNamePLace, tblSprPeople.fldDol as fldHarPlace, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldNet, tblHistoryService.fldNote, tblHistoryService.fldDateAkt, tblHistoryService.fldD1, tblHistoryService.fldD2, tblHistoryService.fldTime, tblHistoryService.fldHar, tblHistoryService.fldKodDevice, tblHistoryService.fldPrice, tblHistoryService.fldPrice1, tblHistoryService.fldNAkt, tblHistoryService.fldGar,tblHistoryService.fldKodHistory, tblHistoryService.fldKodService, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblHistoryService, tblSprPeople,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite where tblHistoryService.fldKodService=tblSprService.fldKodService and tblHistoryService.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblHistoryService.fldKodPeople=tblSprPeople.fldKodPeople and tblSprPeople.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblHistoryService.fldKodHistory='" + Replace(r("fldKodHistory").ToString, "'", "''") + "' "
                    da1.SelectCommand.CommandText = da1.SelectCommand.CommandText + " UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, ' ' as fldNameDepot, tblSprPeople.fldFio as fldNamePLace, tblSprPeople.fldDol as fldHarPlace, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldNet, tblHistoryService.fldNote, tblHistoryService.fldDateAkt, tblHistoryService.fldD1, tblHistoryService.fldD2, tblHistoryService.fldTime, tblHistoryService.fldHar, tblHistoryService.fldKodDevice, tblHistoryService.fldPrice, tblHistoryService.fldPrice1, tblHistoryService.fldNAkt, tblHistoryService.fldGar,tblHistoryService.fldKodHistory, tblHistoryService.fldKodService, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblHistoryService, tblSprPeople,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite, tblDevice, tblSprType, tblSprModel where tblHistoryService.fldKodService=tblSprService.fldKodService and tblHistoryService.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblHistoryService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodPeople=tblSprPeople.fldKodPeople and tblSprPeople.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblHistoryService.fldKodHistory='" + Replace(r("fldKodHistory").ToString, "'", "''") + "' "
                    da1.SelectCommand.CommandText = da1.SelectCommand.CommandText + " UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, ' ' as fldNameDepot, tblSprPlace.fldName as fldNamePLace, tblSprPlace.fldHar as fldHarPlace, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldNet, tblHistoryService.fldNote, tblHistoryService.fldDateAkt, tblHistoryService.fldD1, tblHistoryService.fldD2, tblHistoryService.fldTime, tblHistoryService.fldHar, tblHistoryService.fldKodDevice, tblHistoryService.fldPrice, tblHistoryService.fldPrice1, tblHistoryService.fldNAkt, tblHistoryService.fldGar,tblHistoryService.fldKodHistory, tblHistoryService.fldKodService, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblHistoryService, tblSprPlace,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite, tblDevice, tblSprType, tblSprModel where tblHistoryService.fldKodService=tblSprService.fldKodService and tblHistoryService.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblHistoryService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodPlace=tblSprPlace.fldKodPlace and tblSprPlace.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblHistoryService.fldKodHistory='" + Replace(r("fldKodHistory").ToString, "'", "''") + "' "
                    da1.SelectCommand.CommandText = da1.SelectCommand.CommandText + " UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, tblSprDepot.fldName as fldNameDepot, ' ' as fldNamePLace, ' ' as fldHarPlace, ' ' as fldAdr, ' ' as fldNet, tblHistoryService.fldNote, tblHistoryService.fldDateAkt, tblHistoryService.fldD1, tblHistoryService.fldD2, tblHistoryService.fldTime, tblHistoryService.fldHar, tblHistoryService.fldKodDevice, tblHistoryService.fldPrice, tblHistoryService.fldPrice1, tblHistoryService.fldNAkt, tblHistoryService.fldGar,tblHistoryService.fldKodHistory, tblHistoryService.fldKodService, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, ' ' as fldNameFirm, ' ' as fldNameShop, ' ' as fldNameSite from tblHistoryService, tblSprDepot,tblSprService, tblSprSupplier, tblDevice, tblSprType, tblSprModel where tblHistoryService.fldKodService=tblSprService.fldKodService and tblHistoryService.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblHistoryService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodDepot=tblSprDepot.fldKodDepot and tblHistoryService.fldKodHistory='" + Replace(r("fldKodHistory").ToString, "'", "''") + "' "
                    ' Only the first returned row is used to refresh the list item. Any further
                    ' rows from other matching branches are ignored.
                    da1.Fill(ds, "tblHistoryService1")
                    If ds.Tables("tblHistoryService1").Rows.Count > 0 Then
                        r = ds.Tables("tblHistoryService1").Rows(0)
                        ' Subitem indexes 0 to 17 must stay in step with the list view's column
                        ' order. Index 0 is the item's own text.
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
                        ' The owner column joins name, characteristic, address and network name or
                        ' phone with commas. For example, "Room 5, floor 2, Main St, PC-05". The
                        ' depot branch leaves fldNamePlace blank, so the cell becomes a single
                        ' space.
                        If r("fldNamePlace").ToString.Trim <> "" Then
                            lsv1.SelectedItems(0).SubItems(10).Text = loadText(r, "fldNamePlace") + ", " + loadText(r, "fldHarPlace") + ", " + loadText(r, "fldAdr") + ", " + loadText(r, "fldNet")
                        Else
                            lsv1.SelectedItems(0).SubItems(10).Text = " "
                        End If
                        ' The device column shows type, model in brackets, then serial and
                        ' inventory number joined by the label strings s22 and s23. It stays blank
                        ' when the record's device key is "xxx".
                        If r("fldKodDevice") <> "xxx" Then
                            lsv1.SelectedItems(0).SubItems(11).Text = loadText(r, "fldNameType") + " ( " + loadText(r, "fldNameModel") + " )" + s22 + loadText(r, "fldSerNom") + s23 + loadText(r, "fldInvNom")
                        Else
                            lsv1.SelectedItems(0).SubItems(11).Text = " "
                        End If
                        lsv1.SelectedItems(0).SubItems(12).Text = loadText(r, "fldPrice")
                        lsv1.SelectedItems(0).SubItems(13).Text = loadText(r, "fldPrice1")
                        lsv1.SelectedItems(0).SubItems(14).Text = loadText(r, "fldNAkt")
                        lsv1.SelectedItems(0).SubItems(15).Text = loadText(r, "fldDateAkt")
                        lsv1.SelectedItems(0).SubItems(16).Text = loadText(r, "fldGar")
                        lsv1.SelectedItems(0).SubItems(17).Text = loadText(r, "fldNote")
                        ' When the service has fldColor set, the row takes that service's RGB
                        ' colour. Otherwise it gets the default back colour, read from a throwaway
                        ' ListViewItem.
                        If r("fldColor") = True Then
                            lsv1.SelectedItems(0).BackColor = Color.FromArgb(r("fldR"), r("fldG"), r("fldB"))
                        Else
                            lsv1.SelectedItems(0).BackColor = New ListViewItem("ss").BackColor
                        End If
                    End If
                    ' Clearing the selection and selecting the same index again, then focusing the
                    ' list, leaves the edited item as the only selected one.
                    Dim jj As Integer
                    jj = lsv1.SelectedItems(0).Index
                    lsv1.SelectedItems.Clear()
                    lsv1.Items(jj).Selected = True
                    lsv1.Select()
                Else
                    MsgShow(Me, s20, MsgBoxStyle.OkOnly, s2)
                    lsv1.SelectedItems(0).Remove()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Saves the edits for the selected record.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        saveS()
    End Sub
    ''' <summary>
    ''' Fills txtTime with the hours between the two date pickers, rounded to two decimals. For
    ''' example, 09:00 to 11:20 is 140 minutes, 140 / 60 = 2.333, shown as 2.33. If txtD2 is earlier
    ''' than txtD1, the result is negative and 0 is shown.
    ''' </summary>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        Dim d As Double = 0
        d = Math.Round(txtD2.Value.Subtract(txtD1.Value).TotalMinutes / 60, 2)
        If d >= 0 Then
            txtTime.Text = d
        Else
            txtTime.Text = 0
        End If
    End Sub

    ''' <summary>
    ''' Deletes all selected records after the user confirms prompt s19. The list is hidden and the
    ''' wait cursor shown while it runs.
    ''' </summary>
    Private Sub deleS()
        If lsv1.SelectedItems.Count > 0 Then
            If MsgShow(Me, s19, MsgBoxStyle.OkCancel, s2) = True Then
                Me.Cursor = Cursors.WaitCursor
                lsv1.Hide()
                Dim item As ListViewItem
                Dim jj As Integer
                ' The index of the first selected item is taken before anything is removed. It is
                ' used afterwards to select the item that moved into that position.
                jj = lsv1.SelectedItems(0).Index
                For Each item In lsv1.SelectedItems
                    ' For each record, the rows in tblHistoryServicePeople and tblWorks with the
                    ' same key are deleted before the tblHistoryService row itself. Each statement
                    ' goes through tblCommand.
                    tblCommand("DELETE from tblHistoryServicePeople where fldKodHistory='" + Replace(CStr(item.Tag), "'", "''") + "' ")
                    tblCommand("DELETE from tblWorks where fldKodHistory='" + Replace(CStr(item.Tag), "'", "''") + "' ")
                    tblCommand("DELETE from tblHistoryService where fldKodHistory='" + Replace(CStr(item.Tag), "'", "''") + "' ")
                    item.Remove()
                Next item
                ' If the saved index is still inside the shortened list, the item now at that
                ' position is selected. If not, the last item is selected, and an empty list
                ' selects nothing. For example, with 5 items, deleting index 4 leaves 4 items, so
                ' index 3 is selected.
                If jj <= lsv1.Items.Count - 1 Then
                    lsv1.Items(jj).Selected = True
                Else
                    If lsv1.Items.Count > 0 Then
                        lsv1.Items(lsv1.Items.Count - 1).Selected = True
                    End If
                End If
                lsv1.Select()
                lsv1.Show()
                Me.Cursor = Cursors.Default
            End If
        End If
    End Sub
    ''' <summary>
    ''' Deletes the selected records.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        deleS()
    End Sub
    ''' <summary>
    ''' Double-clicking a row calls ShowJL.
    ''' </summary>
    Private Sub lsv1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsv1.DoubleClick
        ShowJL()
    End Sub
    ''' <summary>
    ''' Shows ToolTip2 for the row under the mouse through setToolTip.
    ''' </summary>
    Private Sub lsv1_ItemMouseHover(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemMouseHoverEventArgs) Handles lsv1.ItemMouseHover
        setToolTip(ToolTip2, lsv1, e)
    End Sub
    ''' <summary>
    ''' The Insert and Delete keys work only while fff is True. Insert calls addS and Delete calls
    ''' deleS, the same deletion the delete button uses.
    ''' </summary>
    Private Sub lsv1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lsv1.KeyDown
        If fff = True Then
            If e.KeyCode = Keys.Insert Then
                addS()
            End If
            If e.KeyCode = Keys.Delete Then
                deleS()
            End If
        End If
    End Sub
End Class
