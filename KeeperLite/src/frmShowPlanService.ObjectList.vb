' Loads the planned-service list for whichever object is chosen through module-level keys, where
' the value "xxx" marks a key as unset, and handles its context menu. refr1 fills the header text
' from the set key and builds one SQL filter. It then runs a five-branch UNION ALL query into the
' shared dataset `ds`, copies each row into `lsv1`, and clears the dataset again. The menu
' handlers pass work to saveJ, AddJ and deleJ, or to template export. Template export refills `ds`
' through fill_ds and hands table "tblPlan" to an `At_ExcelPar` stored in `GlPar` before showing a
' `frmLine` window.
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports KeeperLite.Module_Main
Partial Public Class frmShowPlanService
    Inherits KeeperLite.Parent

    ''' <summary>
    ''' Rebuilds the header, filter and list from the current key values, then either selects the
    ''' first row or resets the edit fields when nothing was found.
    ''' </summary>
    Private Sub refr1()
        ' SetPgr receives 30, then 40 after the fill, then one value per row up to about 95, then
        ' 100, and ClearPgr ends the sequence.
        SetPgr(30)
        GroupBox3.Visible = False
        ' The three blocks run in sequence, so if more than one key is set, the later block
        ' overwrites the tag, text and radio choice; the device block wins.
        If strKodPeopleF <> "xxx" Then
            rPeople.Checked = True
            txtPlace.Tag = strKodPeopleF
            ' tblCommand1 runs a query that joins the person's fields with ", " into one
            ' description for the header box.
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
            ' The strings s22 and s23 are placed between the model, serial number and inventory
            ' number.
            txtPlace.Text = tblCommand1("SELECT tblSprType.fldNameType+' ( '+tblSprModel.fldNameModel+' )" & s22 & "'+tblDevice.fldSerNom+'" & s23 & "'+tblDevice.fldInvNom FROM tblDevice, tblSprType, tblSprModel WHERE tblDevice.fldKodType=tblSprType.fldKodType AND tblDevice.fldKodModel=tblSprModel.fldKodModel AND tblDevice.fldKodDevice='" & strKodDeviceF & "' ")
            txtPlace.MaxLength = 400
        End If

        ' Without an order key, the order-related group box and Button8 are hidden.
        If strKodOrderF = "xxx" Then
            GroupBox2.Visible = False
            Button8.Visible = False
        End If
        ' The dataset is emptied first so table "tblPlanService1" holds only this query's rows.
        ds.Clear()
        lsv1.Items.Clear()
        Dim lvi As ListViewItem
        ToolTip2.SetToolTip(lsv1, "")
        Dim sel As String
        ' Every key is compared, including unset ones. For example, with device "D1" and the
        ' others "xxx", only rows with place 'xxx', people 'xxx' and device 'D1' match.
        sel = " AND tblPlanService.fldKodPlace='" & strKodPlaceF & "' AND tblPlanService.fldKodPeople='" & strKodPeopleF & "' AND tblPlanService.fldKodDevice='" & strKodDeviceF & "' "
        ' A plan key narrows the list to that one plan and hides Button7.
        If strKodPlanServiceF <> "xxx" Then
            sel = sel & " AND tblPlanService.fldKodPlan='" & strKodPlanServiceF & "' "
            Button7.Visible = False
        End If
        If strKodOrderF <> "xxx" Then
            ' This is an assignment, not an append, so an order key discards the place, people,
            ' device and plan conditions.
            sel = " AND tblPlanService.fldKodOrder='" & strKodOrderF & "' "
        End If
        ' The first branch covers plans attached directly to a place. Device and depot columns are
        ' filled with ' ' so that every branch returns the same columns in the same order, which
        ' UNION ALL requires.
        da1.SelectCommand.CommandText = "select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, ' ' as fldNameType, ' ' as fldNameModel, ' ' as fldSerNom, ' ' as fldInvNom, ' ' as fldNameDepot, tblSprPlace.fldName as fldNamePLace, tblSprPlace.fldHar as fldHarPlace, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldNet, tblPlanService.fldKodDevice, tblPlanService.fldKodServiceP, tblPlanService.fldD1, tblPlanService.fldD2, tblPlanService.fldTime, tblPlanService.fldHar, tblPlanService.fldPrice, tblPlanService.fldPrice1, tblPlanService.fldKodPlan, tblPlanService.fldNote, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblPlanService, tblSprPlace,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite where tblPlanService.fldKodServiceP=tblSprService.fldKodService and tblPlanService.fldKodSupplierP=tblSprSupplier.fldKodSupplier and tblPlanService.fldKodPlace=tblSprPlace.fldKodPlace and tblSprPlace.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblPlanService.fldD1>=? and tblPlanService.fldD2<=? " & sel
        ' The second branch covers plans attached directly to a person, putting the person's name,
        ' post, address and phone into the place columns.
        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, ' ' as fldNameType, ' ' as fldNameModel, ' ' as fldSerNom, ' ' as fldInvNom, ' ' as fldNameDepot, tblSprPeople.fldFio as fldNamePLace, tblSprPeople.fldDol as fldHarPlace, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldNet, tblPlanService.fldKodDevice, tblPlanService.fldKodServiceP, tblPlanService.fldD1, tblPlanService.fldD2, tblPlanService.fldTime, tblPlanService.fldHar, tblPlanService.fldPrice, tblPlanService.fldPrice1, tblPlanService.fldKodPlan, tblPlanService.fldNote, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblPlanService, tblSprPeople,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite where tblPlanService.fldKodServiceP=tblSprService.fldKodService and tblPlanService.fldKodSupplierP=tblSprSupplier.fldKodSupplier and tblPlanService.fldKodPeople=tblSprPeople.fldKodPeople and tblSprPeople.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblPlanService.fldD1>=? and tblPlanService.fldD2<=? " & sel
        ' The third branch covers plans for a device held by a person, reaching the firm through
        ' the person's site.
        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, ' ' as fldNameDepot, tblSprPeople.fldFio as fldNamePLace, tblSprPeople.fldDol as fldHarPlace, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldNet, tblPlanService.fldKodDevice, tblPlanService.fldKodServiceP, tblPlanService.fldD1, tblPlanService.fldD2, tblPlanService.fldTime, tblPlanService.fldHar, tblPlanService.fldPrice, tblPlanService.fldPrice1, tblPlanService.fldKodPlan, tblPlanService.fldNote, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblPlanService, tblSprPeople,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite, tblDevice, tblSprType, tblSprModel where tblPlanService.fldKodServiceP=tblSprService.fldKodService and tblPlanService.fldKodSupplierP=tblSprSupplier.fldKodSupplier and tblPlanService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodPeople=tblSprPeople.fldKodPeople and tblSprPeople.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblPlanService.fldD1>=? and tblPlanService.fldD2<=? " & sel
        ' The fourth branch covers plans for a device located at a place, reaching the firm
        ' through the place's site.
        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, ' ' as fldNameDepot, tblSprPlace.fldName as fldNamePLace, tblSprPlace.fldHar as fldHarPlace, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldNet, tblPlanService.fldKodDevice, tblPlanService.fldKodServiceP, tblPlanService.fldD1, tblPlanService.fldD2, tblPlanService.fldTime, tblPlanService.fldHar, tblPlanService.fldPrice, tblPlanService.fldPrice1, tblPlanService.fldKodPlan, tblPlanService.fldNote, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblPlanService, tblSprPlace,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite, tblDevice, tblSprType, tblSprModel where tblPlanService.fldKodServiceP=tblSprService.fldKodService and tblPlanService.fldKodSupplierP=tblSprSupplier.fldKodSupplier and tblPlanService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodPlace=tblSprPlace.fldKodPlace and tblSprPlace.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblPlanService.fldD1>=? and tblPlanService.fldD2<=? " & sel
        ' The fifth branch covers plans for a device in a depot. It has no site chain, so the
        ' place, firm, shop and site columns are blank.
        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, tblSprDepot.fldName as fldNameDepot, ' ' as fldNamePLace, ' ' as fldHarPlace, ' ' as fldAdr, ' ' as fldNet, tblPlanService.fldKodDevice, tblPlanService.fldKodServiceP, tblPlanService.fldD1, tblPlanService.fldD2, tblPlanService.fldTime, tblPlanService.fldHar, tblPlanService.fldPrice, tblPlanService.fldPrice1, tblPlanService.fldKodPlan, tblPlanService.fldNote, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, ' ' as fldNameFirm, ' ' as fldNameShop, ' ' as fldNameSite from tblPlanService, tblSprDepot,tblSprService, tblSprSupplier, tblDevice, tblSprType, tblSprModel where tblPlanService.fldKodServiceP=tblSprService.fldKodService and tblPlanService.fldKodSupplierP=tblSprSupplier.fldKodSupplier and tblPlanService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodDepot=tblSprDepot.fldKodDepot and tblPlanService.fldD1>=? and tblPlanService.fldD2<=? " & sel
        ' This ORDER BY sorts the whole union: latest start date first, then end date, service and
        ' description.
        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " ORDER BY tblPlanService.fldD1 desc, tblPlanService.fldD2, tblPlanService.fldKodServiceP, tblPlanService.fldHar "

        ' The query holds ten positional "?" markers, two per branch. The parameter collection
        ' must line up with them in order. Every start-date lower bound gets d_Def.
        da1.SelectCommand.Parameters.Item("fldD1").Value = d_Def
        da1.SelectCommand.Parameters.Item("fldD11").Value = d_Def
        da1.SelectCommand.Parameters.Item("fldD12").Value = d_Def
        da1.SelectCommand.Parameters.Item("fldD13").Value = d_Def
        da1.SelectCommand.Parameters.Item("fldD14").Value = d_Def
        ' Every end-date upper bound is tomorrow's midnight, so plans ending at any time today are
        ' included.
        da1.SelectCommand.Parameters.Item("fldD2").Value = Today.AddDays(1)
        da1.SelectCommand.Parameters.Item("fldD21").Value = Today.AddDays(1)
        da1.SelectCommand.Parameters.Item("fldD22").Value = Today.AddDays(1)
        da1.SelectCommand.Parameters.Item("fldD23").Value = Today.AddDays(1)
        da1.SelectCommand.Parameters.Item("fldD24").Value = Today.AddDays(1)
        da1.Fill(ds, "tblPlanService1")
        SetPgr(40)
        Dim flag1 As Integer = 0
        If ds.Tables("tblPlanService1").Rows.Count > 0 Then
            Dim k, i As Integer
            Dim ii As Double = 0
            k = 0 : ii = 0
            ' The progress share per row is spread over 55 units. For 11 rows, ii is 5, so the
            ' values run 45, 50, and so on up to 95.
            ii = (85 - 30) / ds.Tables("tblPlanService1").Rows.Count
            ' The array has fifteen slots, one per list-view column, in the order filled below.
            Dim it(14) As String
            Dim dd As DataRow
            For Each dd In ds.Tables("tblPlanService1").Rows
                k = k + 1
                SetPgr(40 + CInt(k * ii))
                it(0) = loadText(dd, "fldD1") : it(1) = loadText(dd, "fldD2") : it(2) = loadText(dd, "fldTime")
                it(3) = loadText(dd, "fldNameService") : it(4) = loadText(dd, "fldHar") : it(5) = loadText(dd, "fldNameSupplier")
                it(6) = loadText(dd, "fldNameFirm") : it(7) = loadText(dd, "fldNameShop") : it(8) = loadText(dd, "fldNameSite")
                it(9) = loadText(dd, "fldNameDepot")
                ' Depot rows carry ' ' as the place name, which trims to empty, so their location
                ' column stays a single space.
                If dd("fldNamePlace").ToString.Trim <> "" Then
                    it(10) = loadText(dd, "fldNamePlace") + ", " + loadText(dd, "fldHarPlace") + ", " + loadText(dd, "fldAdr") + ", " + loadText(dd, "fldNet")
                Else : it(10) = " "
                End If
                ' The device text is built only when the row's device key is not "xxx".
                If dd("fldKodDevice") <> "xxx" Then
                    it(11) = loadText(dd, "fldNameType") + " ( " + loadText(dd, "fldNameModel") + " )" + s22 + loadText(dd, "fldSerNom") + s23 + loadText(dd, "fldInvNom")
                Else : it(11) = " "
                End If
                it(12) = loadText(dd, "fldPrice") : it(13) = loadText(dd, "fldPrice1")
                it(14) = loadText(dd, "fldNote")
                lvi = New ListViewItem(it, 0)
                ' The tag keeps the plan key so a selected item can be traced back to its row.
                lvi.Tag = dd("fldKodPlan")
                ' When the service's colour flag is set, its R, G and B values colour the row
                ' background.
                If dd("fldColor") = True Then
                    lvi.BackColor = Color.FromArgb(CInt(dd("fldR")), CInt(dd("fldG")), CInt(dd("fldB")))
                End If
                lsv1.Items.Add(lvi)
            Next
        End If
        SetPgr(100)
        ' When rows exist, the first one is selected and the list gets focus. Otherwise the edit
        ' controls are reset to defaults: first combo entries, zero amounts, empty texts, an unset
        ' person key and the current time.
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
            tPeople.Text = EmptyString
            tPeople.Tag = "xxx"
            cOk.Checked = False
            rDevice.Checked = True
            txtD1.Value = Now
            txtD2.Value = Now
            Button7.Select()
        End If
        ' The list now holds its own copies of the text, so the dataset is emptied again.
        ds.Clear()
        ClearPgr()
    End Sub

    ''' <summary>
    ''' Each of these three menu items passes straight to saveJ, AddJ or deleJ.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        saveJ()
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        AddJ()
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        deleJ()
    End Sub

    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' Both submenus are emptied on every opening, so fillItem does not add duplicate entries
        ' when it rebuilds them for "SelePlanService".
        Me.MenuItem23.DropDownItems.Clear()
        Me.MenuItem24.DropDownItems.Clear()
        Call fillItem(MenuItem23, AddressOf MenuItem23_Click, MenuItem24, AddressOf MenuItem24_Click, "SelePlanService")
    End Sub

    Private Sub MenuItem24_Click(sender As Object, e As EventArgs)
        ' The clicked item's Tag holds the template name that modifyXLT opens.
        modifyXLT(CStr(CType(sender, ToolStripMenuItem).Tag), "Data", True)
    End Sub

    Private Sub MenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Nothing happens when the list is empty.
        If lsv1.Items.Count > 0 Then
            ' fill_ds is expected to fill table "tblPlan" in `ds`. With no rows, a message is
            ' shown instead of an export.
            fill_ds()
            If ds.Tables("tblPlan").Rows.Count > 0 Then
                Dim ssort, sprocedure As String
                ssort = "" : sprocedure = ""
                Dim Sw As Integer = 1
                ' With Sw = 1, `mas` is a 2×3 array. Each row keeps a placeholder name in column 0
                ' and its value in column 2, here both empty strings.
                Dim mas(Sw, 2) As String
                mas(0, 0) = "&D_Sort" : mas(0, 2) = ssort
                mas(1, 0) = "&D_Proc" : mas(1, 2) = sprocedure
                Dim frmLine As New frmLine
                ' The export settings go into the module-level `GlPar`. The template name again
                ' comes from the clicked item's Tag.
                GlPar = New At_ExcelPar(CStr(CType(sender, ToolStripMenuItem).Tag), "Data", ds, "tblPlan", 25, 25, False, 20, 20, mas, Sw, False, Me)
                frmLine.Text = frmLine.Text & " - " & Text
                ' The window is owned by `PPMain` when that exists, and otherwise by this form.
                If PPMain IsNot Nothing Then
                    frmLine.Show(PPMain)
                Else
                    frmLine.Show(Me)
                End If
            Else
                MsgShow(Me, s69, 0, s2)
            End If
        End If
    End Sub
End Class
