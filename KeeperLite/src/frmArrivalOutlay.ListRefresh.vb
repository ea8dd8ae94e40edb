' Lists arrival records in a list view and loads the selected record into the edit controls. refr
' builds a filtered query from the filter checkboxes and date pickers, fills the shared dataset
' table and adds one list item per row, with the record key in the item's Tag. Selecting an item
' runs a second query by that key and copies the first returned row into the edit fields. Both
' queries join the same lookup tables as a UNION ALL of two halves: records whose fldKodPeopleM is
' 'xxx' get placeholder person columns, and the other half joins tblSprPeople. The people pickers
' exchange strKodPeople, strTextPeople and enable_SelectPeople with frmShowPeople, and the lookup
' buttons reload a combo box together with its parallel key array.
Partial Public Class frmArrivalOutlay
    Inherits KeeperLite.Parent

    ''' <summary>
    ''' Runs on each selection change, including the selection of item 0 that refr makes after
    ''' filling the list; the item's Tag is the record key that refr stored.
    ''' </summary>
    Private Sub lsv1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsv1.SelectedIndexChanged
        If lsv1.SelectedItems.Count > 0 Then

            Cursor = Cursors.WaitCursor

            Dim dr As DataRow

            Try
                ' If the table is not yet in ds, Tables returns Nothing and the exception is
                ' swallowed, so the Fill below creates the table.
                ds.Tables("tblArrivalOutlay").Rows.Clear()
            Catch ex As Exception

            End Try

            ' The detail query runs only when TypeOfVersion is "0"; otherwise the table stays
            ' empty and the Else branch below reports and removes the item.
            If TypeOfVersion = "0" Then

                ' First half of the union: a record with no person ('xxx') gets '?' in the four
                ' person columns, so that its column list matches the second half.
                sdaOutlay.SelectCommand.CommandText = "SELECT '?' as fldFio, '?' as fldDol, '?' as fldAdr, '?' as fldPhone, tblSprDop.fldNameDop, tblSprFirm.fldName as fldNameFirm, tblArrivalOutlay.*, tblTypeOutlay.fldNameTypeOutlay, tblTypeOutlay.fldIcoTypeOutlay, tblModelOutlay.fldNameModelOutlay,  " & _
                                                      " tblEdizm.fldName, tblSprSupplier.fldName AS expr1 FROM tblArrivalOutlay, tblTypeOutlay, tblModelOutlay, tblEdizm, tblSprSupplier, tblSprFirm, tblSprDop WHERE tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay AND " & _
                                                      "tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay AND tblTypeOutlay.fldKodTypeOutlay = tblModelOutlay.fldKodTypeOutlay AND tblArrivalOutlay.fldKodEdizm = tblEdizm.fldKodEdizm AND " & _
                                                      "tblArrivalOutlay.fldKodSupplier = tblSprSupplier.fldKodSupplier AND tblArrivalOutlay.fldKodPayer=tblSprFirm.fldKodFirm AND tblArrivalOutlay.fldKodAdd=tblSprDop.fldKodAdd and tblArrivalOutlay.fldKodPeopleM='xxx' AND tblArrivalOutlay.fldKodArrivalOutlay='" & lsv1.SelectedItems(0).Tag & "' "

                ' Second half: a record that has a person gets name, position, address and phone
                ' from tblSprPeople; apart from that join, both halves use the same filter on the
                ' selected key.
                sdaOutlay.SelectCommand.CommandText = sdaOutlay.SelectCommand.CommandText & " UNION ALL " & _
                                                      "SELECT tblSprPeople.fldFio as fldFio, tblSprPeople.fldDol as fldDol, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldPhone, tblSprDop.fldNameDop, tblSprFirm.fldName as fldNameFirm, tblArrivalOutlay.*, tblTypeOutlay.fldNameTypeOutlay, tblTypeOutlay.fldIcoTypeOutlay, tblModelOutlay.fldNameModelOutlay,  " & _
                                                      " tblEdizm.fldName, tblSprSupplier.fldName AS expr1 FROM tblArrivalOutlay, tblTypeOutlay, tblModelOutlay, tblEdizm, tblSprSupplier, tblSprFirm, tblSprDop, tblSprPeople WHERE tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay AND " & _
                                                      "tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay AND tblTypeOutlay.fldKodTypeOutlay = tblModelOutlay.fldKodTypeOutlay AND tblArrivalOutlay.fldKodEdizm = tblEdizm.fldKodEdizm AND " & _
                                                      "tblArrivalOutlay.fldKodSupplier = tblSprSupplier.fldKodSupplier AND tblArrivalOutlay.fldKodPayer=tblSprFirm.fldKodFirm AND tblArrivalOutlay.fldKodAdd=tblSprDop.fldKodAdd AND tblArrivalOutlay.fldKodPeopleM=tblSprPeople.fldKodPeople AND tblArrivalOutlay.fldKodArrivalOutlay='" & lsv1.SelectedItems(0).Tag & "' "

                sdaOutlay.Fill(ds, "tblArrivalOutlay")

            End If

            ' Only the first row is used. With no row, a message is shown and the selected item is
            ' taken out of the list.
            If ds.Tables("tblArrivalOutlay").Rows.Count > 0 Then
                dr = ds.Tables("tblArrivalOutlay").Rows(0)
                txtType.Tag = dr.Item("fldKodTypeOutlay")
                txtType.Text = dr.Item("fldNameTypeOutlay")

                txtModel.Tag = dr.Item("fldKodModelOutlay")
                txtModel.Text = dr.Item("fldNameModelOutlay")

                ' The supplier and unit combos are positioned from the stored keys, using the key
                ' arrays that ShowSprX fills alongside them.
                set_index(arrSupp, dr.Item("fldKodSupplier"), cmbSupp)
                set_index(arrEdizm, dr.Item("fldKodEdizm"), cmbEdizm)

                txtWayBillNom.Text = dr.Item("fldWayBillNom")
                Set_RecDate(dr.Item("fldWayBillDate"), txtWayBillDate)

                txtBillNom.Text = dr.Item("fldBillNom")
                Set_RecDate(dr.Item("fldBillDate"), txtBillDate)

                txtPayNom.Text = dr.Item("fldPayNom")
                Set_RecDate(dr.Item("fldPayDate"), dtpPayDate)

                Set_RecDate(dr.Item("fldDate"), txtDate)
                Set_RecDate(dr.Item("fldDateLife"), txtDateLife)

                txtSum.Text = dr.Item("fldSum")
                txtSum1.Text = dr.Item("fldSum1")
                txtQuantity.Text = dr.Item("fldQuantity")
                txtPrice.Text = dr.Item("fldPrice")
                txtPrice1.Text = dr.Item("fldPrice1")
                txtNote.Text = dr.Item("fldNote")

                ' 'xxx' in the Tag marks "no person"; Button5 and the save logic compare against
                ' this same marker.
                txtPeople.Tag = dr.Item("fldKodPeopleM")

                If txtPeople.Tag <> "xxx" Then

                    ' Person text is joined with commas, e.g. "Fio, Dol, Adr, Phone", in the same
                    ' layout as strTextPeople from the picker.
                    txtPeople.Text = dr.Item("fldFio") & ", " & dr.Item("fldDol") & ", " & dr.Item("fldAdr") & ", " & dr.Item("fldPhone")

                Else

                    txtPeople.Text = EmptyString

                End If

                txtCourseU.Text = dr.Item("fldCourseU")
                txtPriceU.Text = dr.Item("fldPriceU")

                set_index(arrAdd, dr.Item("fldKodAdd"), cmbAdd)
                set_index(arrFirm, dr.Item("fldKodPayer"), cmbPayer)

                ' q keeps the part of the quantity that is no longer in rest; e.g. quantity 10
                ' with rest 4 gives q = 6.
                q = dr.Item("fldQuantity") - dr.Item("fldRest")

            Else

                MsgShow(Me, s5, 2, s2)
                lsv1.SelectedItems(0).Remove()

            End If

            Cursor = Cursors.Default

        End If
    End Sub

    Private Sub lsv1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsv1.ColumnClick
        ' Each column click installs a new comparer for that column, so the list re-sorts on it.
        lsv1.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, CType(sender, ListView))
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Cursor = Cursors.WaitCursor

        ' ShowSprX takes the table, key field, name field, owner form, combo and key array; it
        ' refreshes both the combo and the array so their indexes stay aligned.
        ShowSprX("tblSprSupplier", "fldKodSupplier", "fldName", Me, cmbSupp, arrSupp)

        Cursor = Cursors.Default
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Cursor = Cursors.WaitCursor

        ShowSprX("tblEdizm", "fldKodEdizm", "fldName", Me, cmbEdizm, arrEdizm)

        Cursor = Cursors.Default
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Cursor = Cursors.WaitCursor

        ShowSprX("tblSprDop", "fldKodAdd", "fldNameDop", Me, cmbAdd, arrAdd)

        Cursor = Cursors.Default
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' The tree is hidden while all nodes expand and is redrawn once when shown again; Button7
        ' does the same for collapsing.
        trv1.Hide()
        trv1.ExpandAll()
        trv1.Show()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        trv1.Hide()
        trv1.CollapseAll()
        trv1.Show()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Searches the tree for the text in TextBoxName, with CheckBox1 passed as an option.
        seek_InTrv(TextBoxName, trv1, CheckBox1)
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        refr()
    End Sub

    ''' <summary>
    ''' Progress runs 3, 5, 10, 20, 30, then from 30 to 95 across the rows, then 100, after which
    ''' ClearPgr resets it.
    ''' </summary>
    Private Sub refr()
        InitPgr(100)
        SetPgr(3)
        Cursor = Cursors.WaitCursor

        ' All dataset tables, the list, the icons and the tooltip are cleared first, so icons are
        ' rebuilt for the types that appear in this result.
        ds.Clear()

        lsv1.Items.Clear()
        iml1.Images.Clear()
        ToolTip2.SetToolTip(lsv1, "")
        SetPgr(5)


        Dim dr As DataRow
        Dim lvi As ListViewItem
        Dim arrTemp(12) As String

        ' SelKod gathers extra " and ..." conditions. They are appended to both union halves and
        ' also passed to get_Out for the tree.
        Dim SelKod As String = ""

        If cSupp.Checked = True Then
            ' The supplier key comes from arrSupplier at the combo's index, which relies on the
            ' array and combo sharing the same order.
            SelKod = SelKod & " and tblArrivalOutlay.fldKodSupplier='" & arrSupplier(cmbSupplier.SelectedIndex) & "' "
        End If

        If cBillNom.Checked = True Then
            ' Quotes are doubled so that typed text stays inside the SQL literal, e.g. O'Neil
            ' becomes O''Neil; the % signs make it a contains-match.
            SelKod = SelKod & " and tblArrivalOutlay.fldBillNom LIKE '%" & ttBillNom.Text.Replace("'", "''") & "%' "

        End If


        If cPeople.Checked = True Then
            SelKod = SelKod & " and tblArrivalOutlay.fldKodPeopleM='" & tPeople.Tag & "' "
        End If

        ' Restricts the list to records that still have a positive rest.
        If cRest.Checked = True Then
            SelKod = SelKod & " AND tblArrivalOutlay.fldRest>0 "
        End If

        get_Out(trv1, SelKod)

        ' Each half has four ? markers: start and end of fldDate, then start and end of
        ' fldDateLife. The values come from the adapter's named parameters set below, and the
        ' pairs fldDate/fldDate2 and so on receive equal values so both halves filter the same
        ' range.
        sdaOutlay.SelectCommand.CommandText = "SELECT tblSprDop.fldNameDop, tblSprFirm.fldName as fldNameFirm, tblArrivalOutlay.fldKodArrivalOutlay, tblArrivalOutlay.fldKodTypeOutlay, tblArrivalOutlay.fldDate, tblArrivalOutlay.fldSum, tblArrivalOutlay.fldQuantity, tblArrivalOutlay.fldPrice, tblArrivalOutlay.fldRest, tblArrivalOutlay.fldDateLife, tblArrivalOutlay.fldBillNom, " & _
                                                "tblArrivalOutlay.fldBillDate, tblTypeOutlay.fldNameTypeOutlay, tblTypeOutlay.fldIcoTypeOutlay, " & _
                                              "tblModelOutlay.fldNameModelOutlay, tblSprSupplier.fldName AS expr1 FROM tblArrivalOutlay, tblTypeOutlay, tblModelOutlay, tblSprSupplier, tblSprFirm, tblSprDop WHERE tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay AND " & _
                                              "tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay AND tblTypeOutlay.fldKodTypeOutlay = tblModelOutlay.fldKodTypeOutlay AND tblArrivalOutlay.fldKodSupplier = tblSprSupplier.fldKodSupplier AND tblArrivalOutlay.fldKodPayer=tblSprFirm.fldKodFirm AND tblArrivalOutlay.fldKodAdd=tblSprDop.fldKodAdd AND tblArrivalOutlay.fldDate>=? and tblArrivalOutlay.fldDate<?  and tblArrivalOutlay.fldDateLife>=? and tblArrivalOutlay.fldDateLife<? and tblArrivalOutlay.fldKodPeopleM='xxx' " & SelKod

        sdaOutlay.SelectCommand.CommandText = sdaOutlay.SelectCommand.CommandText & " UNION ALL " & _
                                              "SELECT tblSprDop.fldNameDop, tblSprFirm.fldName as fldNameFirm, tblArrivalOutlay.fldKodArrivalOutlay, tblArrivalOutlay.fldKodTypeOutlay, tblArrivalOutlay.fldDate, tblArrivalOutlay.fldSum, tblArrivalOutlay.fldQuantity, tblArrivalOutlay.fldPrice, tblArrivalOutlay.fldRest, tblArrivalOutlay.fldDateLife, tblArrivalOutlay.fldBillNom, " & _
                                              "tblArrivalOutlay.fldBillDate, tblTypeOutlay.fldNameTypeOutlay, tblTypeOutlay.fldIcoTypeOutlay, " & _
                                              "tblModelOutlay.fldNameModelOutlay, tblSprSupplier.fldName AS expr1 FROM tblArrivalOutlay, tblTypeOutlay, tblModelOutlay, tblSprSupplier, tblSprFirm, tblSprDop, tblSprPeople WHERE tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay AND " & _
                                              "tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay AND tblTypeOutlay.fldKodTypeOutlay = tblModelOutlay.fldKodTypeOutlay AND tblArrivalOutlay.fldKodSupplier = tblSprSupplier.fldKodSupplier AND tblArrivalOutlay.fldKodPayer=tblSprFirm.fldKodFirm AND tblArrivalOutlay.fldKodAdd=tblSprDop.fldKodAdd AND tblArrivalOutlay.fldDate>=? and tblArrivalOutlay.fldDate<?  and tblArrivalOutlay.fldDateLife>=? and tblArrivalOutlay.fldDateLife<? and tblArrivalOutlay.fldKodPeopleM=tblSprPeople.fldKodPeople  " & SelKod

        ' The ORDER BY follows both halves, so it sorts the whole union by date, type and model.
        sdaOutlay.SelectCommand.CommandText = sdaOutlay.SelectCommand.CommandText & " ORDER BY tblArrivalOutlay.fldDate , tblTypeOutlay.fldNameTypeOutlay, tblModelOutlay.fldNameModelOutlay"

        SetPgr(10)

        If cDateA.Checked = True Then
            ' With the range enabled but the start picker unchecked, the lower limit falls back to
            ' d_Def, leaving only the end date active.
            If DateA.Checked = False Then
                sdaOutlay.SelectCommand.Parameters("fldDate").Value = d_Def
                sdaOutlay.SelectCommand.Parameters("fldDate2").Value = d_Def
            Else
                ' ToShortDateString followed by CDate drops the time, e.g. 5 March 14:30 becomes 5
                ' March 00:00, so the whole start day is included.
                sdaOutlay.SelectCommand.Parameters("fldDate").Value = CDate(DateA.Value.ToShortDateString)
                sdaOutlay.SelectCommand.Parameters("fldDate2").Value = CDate(DateA.Value.ToShortDateString)
            End If
            ' The upper limit is the day after the end date. This lets records stamped later on
            ' the end date pass the < test. For example, an end date of 5 March gives a limit of
            ' 6 March 00:00.
            sdaOutlay.SelectCommand.Parameters("fldDate1").Value = CDate(DateA1.Value.ToShortDateString).AddDays(1)
            sdaOutlay.SelectCommand.Parameters("fldDate3").Value = CDate(DateA1.Value.ToShortDateString).AddDays(1)
        Else
            ' With no date filter, the range runs from d_Def to tomorrow at 00:00; e.g. on 5 March
            ' the limit is 6 March, which includes everything dated up to today.
            sdaOutlay.SelectCommand.Parameters("fldDate").Value = d_Def
            sdaOutlay.SelectCommand.Parameters("fldDate2").Value = d_Def
            sdaOutlay.SelectCommand.Parameters("fldDate1").Value = Today.AddDays(1)
            sdaOutlay.SelectCommand.Parameters("fldDate3").Value = Today.AddDays(1)
        End If

        If cDateLife.Checked = True Then
            If DateLife.Checked = False Then
                sdaOutlay.SelectCommand.Parameters("fldDateLife").Value = d_Def
                sdaOutlay.SelectCommand.Parameters("fldDateLife2").Value = d_Def
            Else
                sdaOutlay.SelectCommand.Parameters("fldDateLife").Value = CDate(DateLife.Value.ToShortDateString)
                sdaOutlay.SelectCommand.Parameters("fldDateLife2").Value = CDate(DateLife.Value.ToShortDateString)
            End If
            ' Same day-after upper limit as for fldDate, applied to the lifetime date.
            sdaOutlay.SelectCommand.Parameters("fldDateLife1").Value = CDate(DateLife1.Value.ToShortDateString).AddDays(1)
            sdaOutlay.SelectCommand.Parameters("fldDateLife3").Value = CDate(DateLife1.Value.ToShortDateString).AddDays(1)
        Else
            sdaOutlay.SelectCommand.Parameters("fldDateLife").Value = d_Def
            sdaOutlay.SelectCommand.Parameters("fldDateLife2").Value = d_Def
            ' 36500 days is about a hundred years ahead, so an unchecked lifetime filter lets
            ' practically every lifetime date through.
            sdaOutlay.SelectCommand.Parameters("fldDateLife1").Value = Today.AddDays(36500)
            sdaOutlay.SelectCommand.Parameters("fldDateLife3").Value = Today.AddDays(36500)
        End If

        SetPgr(20)
        sdaOutlay.Fill(ds, "tblArrivalOutlay")

        SetPgr(30)

        If ds.Tables("tblArrivalOutlay").Rows.Count > 0 Then
            Dim i As Integer = 0
            ' dSet spreads 65 progress points over the rows; e.g. 130 rows give 0.5 each, so the
            ' last row reaches 30 + 65 = 95.
            Dim dSet As Double = 65 / ds.Tables("tblArrivalOutlay").Rows.Count

            ' The list is hidden while items are added and shown again after the loop.
            lsv1.Hide()

            For Each dr In ds.Tables("tblArrivalOutlay").Rows


                i += 1
                SetPgr(30 + CInt(i * dSet))

                ' Icons are stored in the image list keyed by type code, so each type's icon bytes
                ' are decoded only once.
                If iml1.Images.Item(dr.Item("fldKodTypeOutlay")) Is Nothing Then
                    iml1.Images.Add(dr.Item("fldKodTypeOutlay"), Image.FromStream(New System.IO.MemoryStream(CType(dr.Item("fldIcoTypeOutlay"), Byte()))))
                End If

                ' arrTemp holds the 13 subitems in list column order, from the date through to the
                ' additional-field name; "Expr1" is the supplier name alias from the query.
                arrTemp(0) = dr.Item("fldDate")

                arrTemp(1) = dr.Item("fldNameTypeOutlay")
                arrTemp(2) = dr.Item("fldNameModelOutlay")

                arrTemp(3) = dr.Item("fldSum")
                arrTemp(4) = dr.Item("fldQuantity")
                arrTemp(5) = dr.Item("fldPrice")
                arrTemp(6) = dr.Item("fldRest")
                arrTemp(7) = dr.Item("fldDateLife")
                arrTemp(8) = dr.Item("fldBillNom")
                arrTemp(9) = dr.Item("fldBillDate")
                arrTemp(10) = dr.Item("Expr1")

                arrTemp(11) = dr.Item("fldNameFirm")
                arrTemp(12) = dr.Item("fldNameDop")

                ' The image key is the type code, matching the icon added above; the Tag key is
                ' what the selection handler queries on.
                lvi = New ListViewItem(arrTemp, dr.Item("fldKodTypeOutlay").ToString)
                lvi.Tag = dr.Item("fldKodArrivalOutlay")

                lsv1.Items.Add(lvi)
            Next

            ' Selecting the first item lets the selection handler load its details into the edit
            ' controls.
            lsv1.Items(0).Selected = True
            lsv1.Select()
            lsv1.Show()

        Else

            ' With no matching rows, the edit controls are reset: text to blank, numbers to 0,
            ' dates to today or blank, person to 'xxx' and combos to their first entry.
            txtBillNom.Text = EmptyString
            txtWayBillNom.Text = EmptyString
            txtPayNom.Text = EmptyString

            txtNote.Text = EmptyString
            txtPeople.Text = EmptyString
            txtPeople.Tag = "xxx"
            txtPrice1.Text = 0
            txtSum1.Text = 0
            txtDate.Value = Today
            txtDateLife.Value = Today
            txtQuantity.Text = 0
            txtPrice.Text = 0

            txtSum.Text = 0

            txtCourseU.Text = 0
            txtPriceU.Text = 0


            Set_RecDate(EmptyString, txtBillDate)
            Set_RecDate(EmptyString, txtWayBillDate)
            Set_RecDate(EmptyString, dtpPayDate)


            cmbSupp.SelectedIndex = 0
            cmbPayer.SelectedIndex = 0
            cmbEdizm.SelectedIndex = 0
            cmbAdd.SelectedIndex = 0


            MsgShow(Me, s34, 0, s9)
            btnAdd.Select()

        End If


        SetPgr(100)
        ' ds is cleared again; the list keeps its own text, and later lookups need only the key in
        ' each item's Tag.
        ds.Clear()


        Cursor = Cursors.Default
        ClearPgr()
    End Sub

    Private Sub txtSum1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSum1.Leave
        ' Both leave handlers check the entered value with test_int.
        test_int(txtSum1)
    End Sub

    Private Sub txtPrice1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice1.Leave
        test_int(txtPrice1)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Cursor = Cursors.WaitCursor

        ' The current person key is passed to the picker through strKodPeople; the result is
        ' copied back only when enable_SelectPeople is set and the key is not 'xxx'.
        If txtPeople.Tag <> "xxx" Then
            strKodPeople = txtPeople.Tag
        End If
        Using frm As New frmShowPeople
            frm.ShowDialog(Me)
        End Using

        If enable_SelectPeople And strKodPeople <> "xxx" Then
            txtPeople.Text = strTextPeople
            txtPeople.Tag = strKodPeople
        End If

        Cursor = Cursors.Default
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        Cursor = Cursors.WaitCursor

        ' Same picker flow as Button5, but it fills the filter box tPeople that refr reads in its
        ' people condition.
        If tPeople.Tag <> "xxx" Then
            strKodPeople = tPeople.Tag
        End If

        Using frm As New frmShowPeople
            frm.ShowDialog(Me)
        End Using

        If enable_SelectPeople And strKodPeople <> "xxx" Then
            tPeople.Text = strTextPeople
            tPeople.Tag = strKodPeople
        End If

        Cursor = Cursors.Default
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        Cursor = Cursors.WaitCursor

        ' Refreshes the filter's supplier combo and array, which are kept apart from
        ' cmbSupp/arrSupp used by the edit fields.
        ShowSprX("tblSprSupplier", "fldKodSupplier", "fldName", Me, cmbSupplier, arrSupplier)

        Cursor = Cursors.Default
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        ' Price is sum divided by quantity, rounded to 3 places; e.g. 100 / 3 gives 33.333. A
        ' quantity of zero or less sets the price to 0 without dividing.
        If CDbl(txtQuantity.Text) > 0 Then
            txtPrice.Text = Math.Round(CDbl(txtSum.Text) / CDbl(txtQuantity.Text), 3)
        Else
            txtPrice.Text = 0
        End If
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        ' Same calculation for the second sum and price pair: txtSum1 divided by quantity into
        ' txtPrice1.
        If CDbl(txtQuantity.Text) > 0 Then
            txtPrice1.Text = Math.Round(CDbl(txtSum1.Text) / CDbl(txtQuantity.Text), 3)
        Else
            txtPrice1.Text = 0
        End If
    End Sub


End Class
