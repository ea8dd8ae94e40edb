Imports System.Data.OleDb

Partial Public Class frmShowHistoryService
    Inherits Parent

    ''' <summary>
    ''' Rebuilds lsv1 from a UNION ALL query over five ways a service record can be tied to a place,
    ''' person or device, filtered by the strKod...F codes, where "xxx" means not set; the dataset
    ''' is only a staging area and is cleared once the list is built.
    ''' </summary>
    Private Sub refr1()
        Dim ListItem1 As ListViewItem
        Dim strsql As String
        Dim dsrow As DataRow
        Dim i22 As Integer
        Dim iStep As Double
        ' Holds one slot per list subitem, indexes 0 to 17, and is reused for every row.
        Dim arr(0 To 17) As String


        ' Progress is 20 before the query, 30 after it, climbs to 95 across the rows, then reaches
        ' 100.
        Call SetPgr(20)

        GroupBox3.Visible = False

        ' Without an order filter, the order group and Button8 are hidden; nothing in this method
        ' shows them again.
        If strKodOrderF = "xxx" Then
            GroupBox2.Visible = False
            Button8.Visible = False
        End If

        ' When several filter codes are set, each later block overwrites txtPlace.Tag and Text, so
        ' the device code wins over place and place wins over person.
        If strKodPeopleF <> "xxx" Then
            rPeople.Checked = True
            txtPlace.Tag = strKodPeopleF
            ' The description joins name, position, address and phone with commas inside the SQL,
            ' while the key stays in txtPlace.Tag.
            txtPlace.Text = tblCommand1("SELECT fldFio+', '+fldDol+', '+fldAdr+', '+fldPhone FROM tblSprPeople WHERE fldKodPeople='" & strKodPeopleF & "' ")
            txtPlace.MaxLength = 300
        End If
        If strKodPlaceF <> "xxx" Then
            rPlace.Checked = True
            txtPlace.Tag = strKodPlaceF
            txtPlace.Text = tblCommand1("SELECT fldName+', '+fldHar+', '+fldAdr+', '+fldNetName FROM tblSprPlace WHERE fldKodPlace='" & strKodPlaceF & "' ")
            txtPlace.MaxLength = 200
        End If
        If strKodDeviceF <> "xxx" Then
            rDevice.Checked = True
            txtPlace.Tag = strKodDeviceF
            ' s22 and s23 are spliced into the SQL as literals between the serial and inventory
            ' numbers, in the same form as the per-row text built below.
            txtPlace.Text = tblCommand1("SELECT tblSprType.fldNameType+' ( '+tblSprModel.fldNameModel+' )" & s22 & "'+tblDevice.fldSerNom+'" & s23 & "'+tblDevice.fldInvNom FROM tblDevice, tblSprType, tblSprModel WHERE tblDevice.fldKodType=tblSprType.fldKodType AND tblDevice.fldKodModel=tblSprModel.fldKodModel AND tblDevice.fldKodDevice='" & strKodDeviceF & "' ")
            txtPlace.MaxLength = 400
        End If

        ' Clears both the staging dataset and the list before refilling.
        ds.Clear()
        lsv1.Items.Clear()
        ToolTip2.SetToolTip(lsv1, "")
        ' All three codes are matched exactly, "xxx" included, so filtering by a place returns
        ' only records whose person and device codes are "xxx".
        strsql = " AND tblHistoryService.fldKodPlace='" & strKodPlaceF & "' AND tblHistoryService.fldKodPeople='" & strKodPeopleF & "' AND tblHistoryService.fldKodDevice='" & strKodDeviceF & "' "
        If strKodPlanServiceF <> "xxx" Then
            strsql = strsql + " AND tblHistoryService.fldKodPlan='" & strKodPlanServiceF & "' "
        End If
        If strKodOrderF <> "xxx" Then
            ' This is an assignment, not an append: with an order code only the order is filtered,
            ' and the place, person, device and plan conditions are discarded.
            strsql = " AND tblHistoryService.fldKodOrder='" & strKodOrderF & "' "
        End If
        ' First branch: records tied directly to a place. Its device and depot columns are blank,
        ' and unlike the other branches it has no date placeholders.
        da1.SelectCommand.CommandText = "select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, ' ' as fldNameType, ' ' as fldNameModel, ' ' as fldSerNom, ' ' as fldInvNom, ' ' as fldNameDepot, tblSprPlace.fldName as fldNamePLace, tblSprPlace.fldHar as fldHarPlace, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldNet, tblHistoryService.fldNote, tblHistoryService.fldDateAkt, tblHistoryService.fldD1, tblHistoryService.fldD2, tblHistoryService.fldTime, tblHistoryService.fldHar, tblHistoryService.fldKodDevice, tblHistoryService.fldPrice, tblHistoryService.fldPrice1, tblHistoryService.fldNAkt, tblHistoryService.fldGar,tblHistoryService.fldKodHistory, tblHistoryService.fldKodService, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblHistoryService, tblSprPlace,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite where tblHistoryService.fldKodService=tblSprService.fldKodService and tblHistoryService.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblHistoryService.fldKodPlace=tblSprPlace.fldKodPlace and tblSprPlace.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm " & strsql
        ' Second branch: records tied directly to a person, mapped into the same place columns.
        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, ' ' as fldNameType, ' ' as fldNameModel, ' ' as fldSerNom, ' ' as fldInvNom, ' ' as fldNameDepot, tblSprPeople.fldFio as fldNamePLace, tblSprPeople.fldDol as fldHarPlace, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldNet, tblHistoryService.fldNote, tblHistoryService.fldDateAkt, tblHistoryService.fldD1, tblHistoryService.fldD2, tblHistoryService.fldTime, tblHistoryService.fldHar, tblHistoryService.fldKodDevice, tblHistoryService.fldPrice, tblHistoryService.fldPrice1, tblHistoryService.fldNAkt, tblHistoryService.fldGar,tblHistoryService.fldKodHistory, tblHistoryService.fldKodService, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblHistoryService, tblSprPeople,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite where tblHistoryService.fldKodService=tblSprService.fldKodService and tblHistoryService.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblHistoryService.fldKodPeople=tblSprPeople.fldKodPeople and tblSprPeople.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblHistoryService.fldD1>=? and tblHistoryService.fldD2<=? " & strsql
        ' Third branch: records of a device held by a person, reaching site, shop and firm through
        ' that person.
        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, ' ' as fldNameDepot, tblSprPeople.fldFio as fldNamePLace, tblSprPeople.fldDol as fldHarPlace, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldNet, tblHistoryService.fldNote, tblHistoryService.fldDateAkt, tblHistoryService.fldD1, tblHistoryService.fldD2, tblHistoryService.fldTime, tblHistoryService.fldHar, tblHistoryService.fldKodDevice, tblHistoryService.fldPrice, tblHistoryService.fldPrice1, tblHistoryService.fldNAkt, tblHistoryService.fldGar,tblHistoryService.fldKodHistory, tblHistoryService.fldKodService, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblHistoryService, tblSprPeople,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite, tblDevice, tblSprType, tblSprModel where tblHistoryService.fldKodService=tblSprService.fldKodService and tblHistoryService.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblHistoryService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodPeople=tblSprPeople.fldKodPeople and tblSprPeople.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblHistoryService.fldD1>=? and tblHistoryService.fldD2<=? " & strsql
        ' Fourth branch: records of a device located at a place.
        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, ' ' as fldNameDepot, tblSprPlace.fldName as fldNamePLace, tblSprPlace.fldHar as fldHarPlace, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldNet, tblHistoryService.fldNote, tblHistoryService.fldDateAkt, tblHistoryService.fldD1, tblHistoryService.fldD2, tblHistoryService.fldTime, tblHistoryService.fldHar, tblHistoryService.fldKodDevice, tblHistoryService.fldPrice, tblHistoryService.fldPrice1, tblHistoryService.fldNAkt, tblHistoryService.fldGar,tblHistoryService.fldKodHistory, tblHistoryService.fldKodService, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblHistoryService, tblSprPlace,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite, tblDevice, tblSprType, tblSprModel where tblHistoryService.fldKodService=tblSprService.fldKodService and tblHistoryService.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblHistoryService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodPlace=tblSprPlace.fldKodPlace and tblSprPlace.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblHistoryService.fldD1>=? and tblHistoryService.fldD2<=? " & strsql
        ' Fifth branch: records of a device in a depot. A depot has no site chain, so the firm,
        ' shop, site and place columns are blank.
        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, tblSprDepot.fldName as fldNameDepot, ' ' as fldNamePLace, ' ' as fldHarPlace, ' ' as fldAdr, ' ' as fldNet, tblHistoryService.fldNote, tblHistoryService.fldDateAkt, tblHistoryService.fldD1, tblHistoryService.fldD2, tblHistoryService.fldTime, tblHistoryService.fldHar, tblHistoryService.fldKodDevice, tblHistoryService.fldPrice, tblHistoryService.fldPrice1, tblHistoryService.fldNAkt, tblHistoryService.fldGar,tblHistoryService.fldKodHistory, tblHistoryService.fldKodService, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, ' ' as fldNameFirm, ' ' as fldNameShop, ' ' as fldNameSite from tblHistoryService, tblSprDepot,tblSprService, tblSprSupplier, tblDevice, tblSprType, tblSprModel where tblHistoryService.fldKodService=tblSprService.fldKodService and tblHistoryService.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblHistoryService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodDepot=tblSprDepot.fldKodDepot and tblHistoryService.fldD1>=? and tblHistoryService.fldD2<=? " & strsql
        ' Sorts newest start date first; the ORDER BY applies to the whole union.
        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " ORDER BY tblHistoryService.fldD1 desc, tblHistoryService.fldD2, tblHistoryService.fldKodService, tblHistoryService.fldHar "
        ' OleDb binds ? placeholders by position, so these named parameters must sit on the
        ' adapter in the order the placeholders appear. Every fldD1-named parameter gets d_Def and
        ' every fldD2-named one the start of tomorrow, so records ending by tomorrow's midnight
        ' pass.
        da1.SelectCommand.Parameters("fldD1").Value = d_Def
        da1.SelectCommand.Parameters("fldD11").Value = d_Def
        da1.SelectCommand.Parameters("fldD12").Value = d_Def
        da1.SelectCommand.Parameters("fldD13").Value = d_Def
        da1.SelectCommand.Parameters("fldD14").Value = d_Def
        da1.SelectCommand.Parameters("fldD2").Value = Today.AddDays(1)
        da1.SelectCommand.Parameters("fldD21").Value = Today.AddDays(1)
        da1.SelectCommand.Parameters("fldD22").Value = Today.AddDays(1)
        da1.SelectCommand.Parameters("fldD23").Value = Today.AddDays(1)
        da1.SelectCommand.Parameters("fldD24").Value = Today.AddDays(1)
        ' Results land in table tblHistoryService1 of ds.
        da1.Fill(ds, "tblHistoryService1")
        Call SetPgr(30)
        i22 = 0
        If ds.Tables("tblHistoryService1").Rows.Count > 0 Then
            i22 = 0
            iStep = 0
            ' Spreads 65 progress points over the rows; with 13 rows iStep is 5, giving 35, 40 ...
            ' 95.
            iStep = 65 / ds.Tables("tblHistoryService1").Rows.Count
            For Each dsrow In ds.Tables("tblHistoryService1").Rows
                i22 = i22 + 1
                Call SetPgr(30 + CInt(i22 * iStep))
                arr(0) = loadText(dsrow, "fldD1")
                arr(1) = loadText(dsrow, "fldD2")
                arr(2) = loadText(dsrow, "fldTime")
                arr(3) = loadText(dsrow, "fldNameService")
                arr(4) = loadText(dsrow, "fldHar")
                arr(5) = loadText(dsrow, "fldNameSupplier")
                arr(6) = loadText(dsrow, "fldNameFirm")
                arr(7) = loadText(dsrow, "fldNameShop")
                arr(8) = loadText(dsrow, "fldNameSite")
                arr(9) = loadText(dsrow, "fldNameDepot")
                ' The depot branch returns ' ', which trims to empty, so depot records get a blank
                ' place column.
                If dsrow("fldNamePlace").ToString.Trim <> "" Then
                    arr(10) = loadText(dsrow, "fldNamePlace") + ", " + loadText(dsrow, "fldHarPlace") + ", " + loadText(dsrow, "fldAdr") + ", " + loadText(dsrow, "fldNet")
                Else
                    arr(10) = " "
                End If
                ' Device text is built only for records whose device code is not "xxx".
                If dsrow("fldKodDevice") <> "xxx" Then
                    arr(11) = loadText(dsrow, "fldNameType") + " ( " + loadText(dsrow, "fldNameModel") + " )" + s22 + loadText(dsrow, "fldSerNom") + s23 + loadText(dsrow, "fldInvNom")
                Else
                    arr(11) = " "
                End If
                arr(12) = loadText(dsrow, "fldPrice")
                arr(13) = loadText(dsrow, "fldPrice1")
                arr(14) = loadText(dsrow, "fldNAkt")
                arr(15) = loadText(dsrow, "fldDateAkt")
                arr(16) = loadText(dsrow, "fldGar")
                arr(17) = loadText(dsrow, "fldNote")
                ' Every row uses image index 0.
                ListItem1 = New ListViewItem(arr, 0)
                ' Tag keeps the record key that MenuItem2_Click and MenuItem25_Click look up.
                ListItem1.Tag = dsrow("fldKodHistory")
                ' Services flagged with fldColor paint their rows using the service's R, G and B
                ' values.
                If dsrow("fldColor") = True Then ListItem1.BackColor = Color.FromArgb(CInt(dsrow("fldR")), CInt(dsrow("fldG")), CInt(dsrow("fldB")))
                lsv1.Items.Add(ListItem1)
            Next
        End If
        Call SetPgr(100)
        ' Either selects the first item and focuses the list, or, when nothing matched, resets the
        ' editing controls to defaults.
        If lsv1.Items.Count > 0 Then
            lsv1.Items(0).Selected = True
            lsv1.Select()
        Else
            cmbService.SelectedIndex = 0
            cmbSupp.SelectedIndex = 0
            txtPrice.Text = 0
            txtPrice1.Text = 0
            txtTime.Text = 0
            txtHar.Text = EmptyString
            txtNote.Text = EmptyString
            txtNAkt.Text = EmptyString
            txtGar.Text = EmptyString
            Set_RecDate(EmptyString, txtDateakt)
            tPeople.Text = EmptyString
            tPeople.Tag = "xxx"
            rDevice.Checked = True
            txtD1.Value = Now
            txtD2.Value = Now
            Button7.Select()
        End If
        ' From here on the rows live only in the ListView.
        ds.Clear()

        Call ClearPgr()

    End Sub
    ''' <summary>
    ''' Opens the plan screen for the selected record's plan, but only if a plan with that key also
    ''' matches the current place, person or device filter.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Dim strPlace As String
        Dim strDevice As String
        Dim strPeople As String
        Dim strKodplan1 As String
        Dim planFound As Boolean = False

        ' Nothing happens without a selection, and the wait cursor is set and restored only inside
        ' this branch.
        If lsv1.SelectedItems.Count > 0 Then

            Cursor = Cursors.WaitCursor
            Refresh()

            strPlace = "xxx"
            strPeople = "xxx"
            strDevice = "xxx"

            ' Looks up the plan key through the selected item's Tag; an empty result becomes "xxx"
            ' below.
            strKodplan1 = tblCommand1("SELECT fldKodPlan FROM tblHistoryService WHERE fldKodHistory='" + lsv1.SelectedItems.Item(0).Tag + "' ")
            Dim strKodplan11 As String
            strKodplan11 = "xxx"
            If strKodplan1 <> "" Then strKodplan11 = strKodplan1
            ' The checked radio button decides which of the three codes receives txtPlace.Tag; the
            ' other two stay "xxx".
            If txtPlace.Tag <> "xxx" Then
                If rPlace.Checked Then strPlace = CType(txtPlace.Tag, String)
                If rPeople.Checked Then strPeople = CType(txtPlace.Tag, String)
                If rDevice.Checked Then strDevice = CType(txtPlace.Tag, String)
            End If


            ' All four codes must match one tblPlanService row; otherwise message s67 is shown and
            ' no form opens.
            If tblCommand1("SELECT fldKodPlan FROM tblPlanService WHERE fldKodPlace='" & strPlace & "' AND fldKodPeople='" & strPeople & "' AND fldKodDevice='" & strDevice & "' AND fldKodPlan='" & strKodplan11 & "' ") <> "" Then
                planFound = True
            Else
                MsgShow(Me, s67, 0, s2)
            End If


            If planFound = True Then

                ' These shared codes are set before frmShowPlanService is created, with the order
                ' reset to "xxx".
                strKodPlace = strPlace
                strKodPeople = strPeople
                strKodDevice = strDevice
                strKodPlanService = strKodplan11
                StrKodOrder = "xxx"

                Using f_ As New frmShowPlanService
                    f_.ShowDialog(Me)
                End Using

            End If

            Cursor = Cursors.Default
        End If

    End Sub
    ''' <summary>
    ''' The Save, Add and Delete menu items only forward to saveS, addS, deleS and saveP, addP,
    ''' deleP.
    ''' </summary>
    Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        saveS()
    End Sub
    Private Sub MenuItem4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        addS()
    End Sub
    Private Sub MenuItem5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        deleS()
    End Sub
    Private Sub MenuItem31_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem31.Click
        saveP()
    End Sub
    Private Sub MenuItem32_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem32.Click
        addP()
    End Sub
    Private Sub MenuItem33_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem33.Click
        deleP()
    End Sub
    ''' <summary>
    ''' The report submenus are rebuilt on every opening, and clearing them first keeps entries from
    ''' piling up.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        MenuItem23.DropDownItems.Clear()
        MenuItem24.DropDownItems.Clear()
        fillItem(MenuItem23, AddressOf MenuItem23_Click, MenuItem24, AddressOf MenuItem24_Click, "SeleHistoryService")
    End Sub
    Private Sub MenuItem24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Passes the clicked submenu item's Tag to modifyXLT.
        modifyXLT(CType(sender, ToolStripMenuItem).Tag, "Data", True)
    End Sub
    Private Sub MenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' An empty list builds no report. fill_ds must fill tblHist before its row count is
        ' checked, and an empty table shows s31 instead.
        If lsv1.Items.Count > 0 Then

            fill_ds()

            If ds.Tables("tblHist").Rows.Count > 0 Then
                Dim pr2 As frmLine
                Dim ArrPars(,) As String
                Dim d_sort, s_proc As String
                Dim icol As Integer
                d_sort = "" : s_proc = ""
                icol = 1
                ' ReDim (icol, 2) with icol 1 makes a 2 by 3 array: each row holds a name in
                ' column 0 and its value from d_sort or s_proc in column 2, with column 1 unused.
                ReDim ArrPars(icol, 2)
                ArrPars(0, 0) = "&D_Sort" : ArrPars(0, 2) = d_sort
                ArrPars(1, 0) = "&D_Proc" : ArrPars(1, 2) = s_proc

                pr2 = New frmLine
                ' GlPar is assigned before pr2 is shown and carries the dataset, the tblHist table
                ' name, and ArrPars with icol.
                GlPar = New At_ExcelPar(CType(sender, ToolStripMenuItem).Tag, "Data", ds, "tblHist", 26, 26, False, 20, 20, ArrPars, icol, False, Me, "", "", "", "", 0, "", "", "", "", "", "", "", "")
                pr2.Text = pr2.Text & " - " & Text
                ' Shows pr2 non-modally, owned by PPMain when it is set and by this form
                ' otherwise.
                If PPMain IsNot Nothing Then
                    pr2.Show(PPMain)
                Else
                    pr2.Show(Me)
                End If
            Else
                MsgShow(Me, s31, 0, s2)
            End If
        End If
    End Sub
    Private Sub Button17_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button17.Click
        showHTM("\f1\histser.htm")
    End Sub

    ''' <summary>
    ''' Shows the request of the selected work, or lets one be chosen, and links the result to the
    ''' work.
    ''' </summary>
    Private Sub MenuItem25_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem25.Click
        ' Nothing happens without a selection.
        If lsv1.SelectedItems.Count <= 0 Then Return
        Dim b_ins As Boolean = False
        Dim a As ListViewItem = lsv1.SelectedItems(0)
        ' The connection is opened only if closed, and it is closed again before any dialog
        ' appears.
        If c.State = ConnectionState.Closed Then c.Open()
        Dim cmd As New OleDbCommand("SELECT top 1 fldKodOrder FROM tblHistoryService WHERE fldKodHistory=?", c)
        cmd.Parameters.AddWithValue("fldKodHistory", CStr(a.Tag))
        ' Convert.ToString turns a missing row or DBNull into an empty string, which then becomes
        ' the "xxx" no-order key.
        Dim s As String = Convert.ToString(cmd.ExecuteScalar())
        If s = "" Then s = "xxx"
        cmd = New OleDbCommand("SELECT top 1 fldKodOrder FROM tblSprOrder WHERE fldKodOrder=?", c)
        cmd.Parameters.AddWithValue("fldKodOrder", s)
        ' b_ins is True when the stored order key exists in tblSprOrder.
        b_ins = Convert.ToString(cmd.ExecuteScalar()) <> ""
        c.Close()
        ' With no existing order, the s71 question decides whether to go on; an existing order
        ' opens the dialog without asking.
        If Not b_ins Then b_ins = MsgShow(Me, s71, 1, s2)
        If b_ins Then
            ' Leaves only the record being linked selected.
            lsv1.SelectedItems.Clear()
            a.Selected = True
            ' Shared state for frmShowOrder: the current key and EnableSeleOrder True are set
            ' before the dialog, and both are read again after it closes.
            StrKodOrder = s
            EnableSeleOrder = True
            Using frmOrder As New frmShowOrder
                frmOrder.ShowDialog(Me)
            End Using
            ' Writes back only when the selection flag is still True and a real order key was
            ' chosen.
            If EnableSeleOrder = True And Not StrKodOrder = "xxx" Then
                ' OleDb parameters are positional, so the order key must be added before the
                ' history key to match the ? order.
                cmd = New OleDbCommand("UPDATE tblHistoryService SET fldKodOrder=? WHERE fldKodHistory=?", c)
                cmd.Parameters.AddWithValue("fldKodOrder", StrKodOrder)
                cmd.Parameters.AddWithValue("fldKodHistory", CStr(a.Tag))
                ' Reopens the connection, which was closed before the dialogs.
                If c.State = ConnectionState.Closed Then c.Open()
                cmd.ExecuteNonQuery()
                c.Close()
            End If
        End If
    End Sub
End Class
