' Loads the service plan list and carries out the actions taken on a selected plan. fill_ds builds
' one five-part UNION ALL query from the filter controls and the shared filter keys, binds its
' date parameters and fills the tblPlan table of ds. The other handlers act on the plan selected
' in lsv1, whose item Tag holds the plan key. ShowJob and MenuItem25 look up related rows, ask for
' confirmation where none exist, and open the history or order dialog. cOk_CheckedChanged writes
' the plan out as a history record with its people rows and then deletes the plan. Throughout, the
' string "xxx" marks a key that is not set.
Imports System.Data.OleDb

Partial Public Class frmShowPlanService
    Inherits Parent

    ''' <summary>
    ''' Rebuilds the tblPlan rows of ds from the database, so rows from an earlier fill never mix
    ''' with the new result.
    ''' </summary>
    Private Sub fill_ds()
        Me.Cursor = Cursors.WaitCursor : Me.Refresh()

        Dim sWhere, sTables As String
        Dim ex As Exception

        Try
            ' ds.Tables returns Nothing for a table that has not been created yet. The exception
            ' from that case is swallowed, and the Fill below creates the table.
            ds.Tables("tblPlan").Rows.Clear()
        Catch ex
        End Try


        sWhere = "" : sTables = ""
        ' Free filtering from the form's controls runs only when no place, people or device key
        ' was handed in. Otherwise the query is pinned to exactly those three keys.
        If strKodPlaceF = "xxx" And strKodPeopleF = "xxx" And strKodDeviceF = "xxx" Then
            If cHarS.Checked = True Then
                ' Doubling the single quotes keeps text containing an apostrophe inside the SQL
                ' literal. The % on both sides makes this a substring match.
                sWhere += " and tblPlanService.fldHar LIKE '%" & tHar.Text.Replace("'", "''") & "%' "
            End If

            If cService.Checked = True Then
                ' Picking the item equal to s1 leaves the filter off. Otherwise the combo index
                ' selects the key from arr_Service1, so that array must stay aligned item for item
                ' with the combo's list.
                If cmbSer.SelectedItem <> s1 Then
                    sWhere += " and tblPlanService.fldKodServiceP='" & arr_Service1(cmbSer.SelectedIndex) & "' "
                End If
            End If

            If cSupp.Checked = True Then
                If cmbSu.SelectedItem <> s1 Then
                    sWhere += " and tblPlanService.fldKodSupplierP='" & arr_Supp1(cmbSu.SelectedIndex) & "' "
                End If
            End If

            'People
            If cPeople.Checked = True And tPeople.Tag <> "xxx" Then
                ' This condition names tblPlanServicePeople, so sTables must add that table to
                ' every FROM clause and the next line must join it on fldKodPlan. Without that
                ' join each plan would pair with every people row.
                sWhere = sWhere + " and tblPlanServicePeople.fldKodPeopleSP='" + tPeople.Tag + "' "
                sTables = ", tblPlanServicePeople "
                sWhere += " and tblPlanService.fldKodPlan=tblPlanServicePeople.fldKodPlan "
            End If

            'ok
            If cccOk.Checked = True Then
                ' Boolean.ToString gives True or False, which is inserted as a bare keyword rather
                ' than as a quoted string.
                sWhere += " and tblPlanService.fldOk=" & CheckOk.Checked.ToString
            End If
        Else
            sWhere = " AND tblPlanService.fldKodPlace='" & strKodPlaceF & "' AND tblPlanService.fldKodPeople='" & strKodPeopleF & "' AND tblPlanService.fldKodDevice='" & strKodDeviceF & "' "
            If strKodPlanServiceF <> "xxx" Then
                sWhere += " AND tblPlanService.fldKodPlan='" & strKodPlanServiceF & "' "
            End If
        End If

        If strKodOrderF <> "xxx" Then
            ' This is an assignment, not an append. When an order key is set, every filter built
            ' above is dropped and only the order condition applies.
            sWhere = " AND tblPlanService.fldKodOrder='" & strKodOrderF & "' "
        End If

        ' Each of the five SELECTs returns the same 28 columns in the same order, as UNION ALL
        ' requires. Columns that a branch cannot supply are filled with ' '. This first branch
        ' covers plans tied directly to a place.
        da1.SelectCommand.CommandText = "select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, ' ' as fldNameType, ' ' as fldNameModel, ' ' as fldSerNom, ' ' as fldInvNom, ' ' as fldNameDepot, tblSprPlace.fldName as fldNamePlace, tblSprPlace.fldHar as fldHarPlace, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldNet, tblPlanService.fldKodDevice, tblPlanService.fldKodServiceP, tblPlanService.fldD1, tblPlanService.fldD2, tblPlanService.fldTime, tblPlanService.fldHar, tblPlanService.fldPrice, tblPlanService.fldPrice1, tblPlanService.fldKodPlan, tblPlanService.fldNote, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblPlanService, tblSprPlace,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite" & sTables & " where tblPlanService.fldKodServiceP=tblSprService.fldKodService and tblPlanService.fldKodSupplierP=tblSprSupplier.fldKodSupplier and tblPlanService.fldKodPlace=tblSprPlace.fldKodPlace and tblSprPlace.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblPlanService.fldD1>=? and tblPlanService.fldD2<=? " & sWhere

        ' The second branch covers plans tied directly to a person. That person's name, position,
        ' address and phone fill the place columns.
        da1.SelectCommand.CommandText &= " UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, ' ' as fldNameType, ' ' as fldNameModel, ' ' as fldSerNom, ' ' as fldInvNom, ' ' as fldNameDepot, tblSprPeople.fldFio as fldNamePlace, tblSprPeople.fldDol as fldHarPlace, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldNet, tblPlanService.fldKodDevice, tblPlanService.fldKodServiceP, tblPlanService.fldD1, tblPlanService.fldD2, tblPlanService.fldTime, tblPlanService.fldHar, tblPlanService.fldPrice, tblPlanService.fldPrice1, tblPlanService.fldKodPlan, tblPlanService.fldNote, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblPlanService, tblSprPeople,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite" & sTables & " where tblPlanService.fldKodServiceP=tblSprService.fldKodService and tblPlanService.fldKodSupplierP=tblSprSupplier.fldKodSupplier and tblPlanService.fldKodPeople=tblSprPeople.fldKodPeople and tblSprPeople.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblPlanService.fldD1>=? and tblPlanService.fldD2<=? " & sWhere

        ' The third branch covers plans on a device held by a person. The device adds type, model
        ' and serial and inventory numbers, and the site chain is reached through the person.
        da1.SelectCommand.CommandText &= " UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, ' ' as fldNameDepot, tblSprPeople.fldFio as fldNamePlace, tblSprPeople.fldDol as fldHarPlace, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldNet, tblPlanService.fldKodDevice, tblPlanService.fldKodServiceP, tblPlanService.fldD1, tblPlanService.fldD2, tblPlanService.fldTime, tblPlanService.fldHar, tblPlanService.fldPrice, tblPlanService.fldPrice1, tblPlanService.fldKodPlan, tblPlanService.fldNote, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblPlanService, tblSprPeople,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite, tblDevice, tblSprType, tblSprModel" & sTables & " where tblPlanService.fldKodServiceP=tblSprService.fldKodService and tblPlanService.fldKodSupplierP=tblSprSupplier.fldKodSupplier and tblPlanService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodPeople=tblSprPeople.fldKodPeople and tblSprPeople.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblPlanService.fldD1>=? and tblPlanService.fldD2<=? " & sWhere

        ' The fourth branch covers plans on a device located at a place. The site chain is reached
        ' through that place.
        da1.SelectCommand.CommandText &= " UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, ' ' as fldNameDepot, tblSprPlace.fldName as fldNamePlace, tblSprPlace.fldHar as fldHarPlace, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldNet, tblPlanService.fldKodDevice, tblPlanService.fldKodServiceP, tblPlanService.fldD1, tblPlanService.fldD2, tblPlanService.fldTime, tblPlanService.fldHar, tblPlanService.fldPrice, tblPlanService.fldPrice1, tblPlanService.fldKodPlan, tblPlanService.fldNote, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblPlanService, tblSprPlace,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite, tblDevice, tblSprType, tblSprModel" & sTables & " where tblPlanService.fldKodServiceP=tblSprService.fldKodService and tblPlanService.fldKodSupplierP=tblSprSupplier.fldKodSupplier and tblPlanService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodPlace=tblSprPlace.fldKodPlace and tblSprPlace.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblPlanService.fldD1>=? and tblPlanService.fldD2<=? " & sWhere

        'Depot
        da1.SelectCommand.CommandText &= " UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, tblSprDepot.fldName as fldNameDepot, ' ' as fldNamePlace, ' ' as fldHarPlace, ' ' as fldAdr, ' ' as fldNet, tblPlanService.fldKodDevice, tblPlanService.fldKodServiceP, tblPlanService.fldD1, tblPlanService.fldD2, tblPlanService.fldTime, tblPlanService.fldHar, tblPlanService.fldPrice, tblPlanService.fldPrice1, tblPlanService.fldKodPlan, tblPlanService.fldNote, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, ' ' as fldNameFirm, ' ' as fldNameShop, ' ' as fldNameSite from tblPlanService, tblSprDepot,tblSprService, tblSprSupplier, tblDevice, tblSprType, tblSprModel" & sTables & " where tblPlanService.fldKodServiceP=tblSprService.fldKodService and tblPlanService.fldKodSupplierP=tblSprSupplier.fldKodSupplier and tblPlanService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodDepot=tblSprDepot.fldKodDepot and tblPlanService.fldD1>=? and tblPlanService.fldD2<=? " & sWhere

        'Order
        da1.SelectCommand.CommandText &= " ORDER BY tblPlanService.fldD1 desc, tblPlanService.fldD2, tblPlanService.fldKodServiceP, tblPlanService.fldHar "

        ' The date range from the controls is used only in free-filter mode. Every branch has its
        ' own pair of ? placeholders, and OleDb binds them by position, so the ten named
        ' parameters must already exist in the command's collection in placeholder order. The code
        ' here only assigns their values.
        If cDateP.Checked = True And strKodDeviceF = "xxx" And strKodPlaceF = "xxx" And strKodPeopleF = "xxx" And strKodOrderF = "xxx" Then
            If D1.Checked = False Then
                da1.SelectCommand.Parameters("fldD1").Value = d_Def
                da1.SelectCommand.Parameters("fldD11").Value = d_Def
                da1.SelectCommand.Parameters("fldD12").Value = d_Def
                da1.SelectCommand.Parameters("fldD13").Value = d_Def
                da1.SelectCommand.Parameters("fldD14").Value = d_Def
            Else
                ' ToShortDateString followed by CDate drops the time of day. The lower bound is
                ' therefore midnight of the chosen day.
                da1.SelectCommand.Parameters("fldD1").Value = CDate(D1.Value.ToShortDateString)
                da1.SelectCommand.Parameters("fldD11").Value = CDate(D1.Value.ToShortDateString)
                da1.SelectCommand.Parameters("fldD12").Value = CDate(D1.Value.ToShortDateString)
                da1.SelectCommand.Parameters("fldD13").Value = CDate(D1.Value.ToShortDateString)
                da1.SelectCommand.Parameters("fldD14").Value = CDate(D1.Value.ToShortDateString)
            End If
            ' The upper bound is midnight after the chosen day. For example, a value of 15:30 on
            ' some day becomes midnight of that day plus one, so plans ending at any time on that
            ' day pass fldD2<=?.
            da1.SelectCommand.Parameters("fldD2").Value = CDate(D2.Value.ToShortDateString).AddDays(1)
            da1.SelectCommand.Parameters("fldD21").Value = CDate(D2.Value.ToShortDateString).AddDays(1)
            da1.SelectCommand.Parameters("fldD22").Value = CDate(D2.Value.ToShortDateString).AddDays(1)
            da1.SelectCommand.Parameters("fldD23").Value = CDate(D2.Value.ToShortDateString).AddDays(1)
            da1.SelectCommand.Parameters("fldD24").Value = CDate(D2.Value.ToShortDateString).AddDays(1)
        Else
            da1.SelectCommand.Parameters("fldD1").Value = d_Def
            da1.SelectCommand.Parameters("fldD11").Value = d_Def
            da1.SelectCommand.Parameters("fldD12").Value = d_Def
            da1.SelectCommand.Parameters("fldD13").Value = d_Def
            da1.SelectCommand.Parameters("fldD14").Value = d_Def
            ' With no date filter, the upper bound is still midnight after today. Plans whose
            ' fldD2 lies later than that do not appear.
            da1.SelectCommand.Parameters("fldD2").Value = Today.AddDays(1)
            da1.SelectCommand.Parameters("fldD21").Value = Today.AddDays(1)
            da1.SelectCommand.Parameters("fldD22").Value = Today.AddDays(1)
            da1.SelectCommand.Parameters("fldD23").Value = Today.AddDays(1)
            da1.SelectCommand.Parameters("fldD24").Value = Today.AddDays(1)
        End If
        ' The Fill runs only after the command text and all ten parameter values are set.
        da1.Fill(ds, "tblPlan")

        Me.Cursor = Cursors.Default
    End Sub


    '//Jobs
    Private Sub MenuItem20_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem20.Click
        ShowJob()
    End Sub

    ''' <summary>
    ''' Opens the service history form for the selected plan and the place, person or device chosen
    ''' in txtPlace.
    ''' </summary>
    Private Sub ShowJob()
        Dim b_ins As Boolean = False
        ' Returning before the cursor changes means an empty selection never leaves the wait
        ' cursor showing.
        If lsv1.SelectedItems.Count <= 0 Then Return
        Me.Cursor = Cursors.WaitCursor : Me.Refresh()

        Dim sPlace, sPeople, sDevice As String
        sPlace = "xxx" : sPeople = "xxx" : sDevice = "xxx"

        Dim strKodPlan As String = lsv1.SelectedItems(0).Tag
        ' Whichever of rPlace, rPeople and rDevice is checked receives txtPlace.Tag. The other
        ' keys stay "xxx", which is how they appear in tblHistoryService.
        If txtPlace.Tag <> "xxx" Then
            'Place
            If rPlace.Checked = True Then sPlace = txtPlace.Tag
            'People
            If rPeople.Checked = True Then sPeople = txtPlace.Tag
            'Device
            If rDevice.Checked = True Then sDevice = txtPlace.Tag
        End If

        ' A non-empty result means history already exists for this plan and target, so the form
        ' opens without asking. An empty result asks the user first.
        If tblCommand1("SELECT fldKodHistory FROM tblHistoryService WHERE fldKodPlace='" & sPlace & "' AND fldKodPeople='" & sPeople & "' AND fldKodDevice='" & sDevice & "' AND fldKodPlan='" & strKodPlan & "' ") <> "" Then
            b_ins = True
        Else
            If MsgShow(Me, s68, 1, s2) = True Then
                b_ins = True
            End If
        End If

        ' The keys are stored in the shared fields before the dialog opens. StrKodOrder is reset
        ' to "xxx" so that no order key from earlier carries over.
        If b_ins = True Then
            strKodPlace = sPlace
            strKodPeople = sPeople
            strKodDevice = sDevice
            strKodPlanService = strKodPlan
            StrKodOrder = "xxx"
            ' Using disposes the dialog once ShowDialog returns.
            Using frmHistory As New frmShowHistoryService
                frmHistory.ShowDialog(Me)
            End Using
        End If

        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' The save, add and delete menu items pass straight through to saveP, addP and deleP.
    ''' </summary>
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
    ''' Opens the order form for the selected plan, then stores the chosen order key on that plan.
    ''' </summary>
    Private Sub MenuItem25_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem25.Click
        Dim b_ins As Boolean = False : Dim s As String = "xxx" : Dim ss As String = ""
        If lsv1.SelectedItems.Count <= 0 Then Return
        Me.Cursor = Cursors.WaitCursor : Me.Refresh()

        ' An empty result leaves s at "xxx". The existence check below then finds no order and
        ' falls through to the confirmation.
        ss = tblCommand1("SELECT top 1 fldKodOrder FROM tblPlanService WHERE fldKodPlan='" + lsv1.SelectedItems(0).Tag + "' ")
        If ss <> "" Then
            s = ss
        End If

        ' Looks for an order row with the plan's current key. If none exists, the user must
        ' confirm before the order form opens.
        If tblCommand1("SELECT top 1 fldKodOrder FROM tblSprOrder WHERE fldKodOrder='" & s & "' ") <> "" Then
            b_ins = True
        Else
            If MsgShow(Me, s71, 1, s2) = True Then
                b_ins = True
            End If
        End If

        If b_ins = True Then
            Dim a As ListViewItem
            ' Only the first selected item is kept selected, so that SelectedItems(0) still names
            ' the same plan when the UPDATE below runs after the dialog.
            a = lsv1.SelectedItems(0)
            lsv1.SelectedItems.Clear()
            a.Selected = True

            StrKodOrder = s
            EnableSeleOrder = True
            Using frmOrder As New frmShowOrder
                frmOrder.ShowDialog(Me)
            End Using

            ' Both shared values are read again after the dialog closes. The plan's order key is
            ' written only when EnableSeleOrder is still True and StrKodOrder holds a real key.
            If EnableSeleOrder = True And Not StrKodOrder = "xxx" Then
                tblCommand(("UPDATE tblPlanService SET fldKodOrder='" & StrKodOrder & "' WHERE fldKodPlan='") + lsv1.SelectedItems(0).Tag + "' ")
            End If
        End If

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button17_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button17.Click
        ' Opens the help page for this form.
        showHTM("\f1\planser.htm")
    End Sub

    ''' <summary>
    ''' Acts only when the box has just become checked while cOkChanged is True, a plan is selected
    ''' and the user confirms.
    ''' </summary>
    Private Sub cOk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cOk.CheckedChanged
        If cOk.Checked = False Or cOkChanged = False Then Return
        If lsv1.SelectedItems.Count <= 0 Then Return
        If MsgShow(Me, s72, 1, s2) = False Then Return

        Me.Cursor = Cursors.WaitCursor
        Dim r, rr, r_p, r1 As DataRow : r = Nothing : rr = Nothing : r_p = Nothing : r1 = Nothing
        Dim ex As Exception

        Try
            ds.Tables("tblPlanServicePeopleX").Rows.Clear()
        Catch ex
        End Try
        ' The people rows are loaded only when TypeOfVersion is "0". In any other case the table
        ' stays empty after the clear above, and the loop below copies nothing.
        If TypeOfVersion = "0" Then
            daPlanX.SelectCommand.CommandText = "select tblPlanServicePeople.*, tblSprPeople.fldFio, tblSprPeople.fldAdr, tblSprPeople.fldDol, tblSprPeople.fldPhone  from tblPlanServicePeople, tblSprPeople where tblPlanServicePeople.fldKodPeopleSP=tblSprPeople.fldKodPeople and tblPlanServicePeople.fldKodPlan='" + lsv1.SelectedItems(0).Tag + "' "
            daPlanX.Fill(ds, "tblPlanServicePeopleX")
        End If

        ds.Tables("tblHistoryService").Rows.Clear()
        'Add History
        r = ds.Tables("tblHistoryService").NewRow : add_tmp(r, "fldKodHistory")
        r("fldD1") = txtD1.Value
        r("fldD2") = txtD2.Value
        r("fldTime") = txtTime.Text
        r("fldHar") = txtHar.Text
        r("fldNote") = txtNote.Text
        r("fldNAkt") = EmptyString
        r("fldGar") = EmptyString
        r("fldDateAkt") = EmptyString
        r("fldPrice") = txtPrice.Text
        r("fldPrice1") = txtPrice1.Text
        r("fldKodPlan") = strKodPlanServiceF
        ' MaxLength is used here as a mode flag: 200 means place, 300 means people and 400 means
        ' device. The chosen key goes into one column and "xxx" into the other two. Any other
        ' value leaves all three key columns unassigned.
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
        r("fldKodOrder") = CurrentKodOrderF
        r("fldKodService") = arr_Service(cmbService.SelectedIndex)
        r("fldKodSupplier") = arr_Supp(cmbSupp.SelectedIndex)
        r("fldOperator") = user_fio
        ' r is added, and in version "0" also written, before any people row is built. Each r1
        ' then copies fldKodHistory from r as it stands after that.
        add_Row(ds, r, "tblHistoryService", "fldKodHistory")

        If TypeOfVersion = "0" Then
            update_table(ds, daHist, "tblHistoryService", "fldKodHistory", r, True, 1)
        End If

        ' Each people row of the plan becomes one tblHistoryServicePeople row carrying its check
        ' and pay values. The table is cleared on each pass, so every update_table call sees a
        ' single row.
        For Each rr In ds.Tables("tblPlanServicePeopleX").Rows
            ds.Tables("tblHistoryServicePeople").Rows.Clear()
            'Add tblHistoryServicePeople
            r1 = ds.Tables("tblHistoryServicePeople").NewRow : add_tmp(r1, "fldKodHistoryServicePeople")
            r1("fldKodHistory") = r("fldKodHistory")
            r1("fldCheck") = rr("fldCheck")
            r1("fldKodPeopleS") = rr("fldKodPeopleSP")
            r1("fldPay") = rr("fldPay")
            r1("fldPay1") = rr("fldPay1")
            r1("fldOperator") = user_fio
            add_Row(ds, r1, "tblHistoryServicePeople", "fldKodHistoryServicePeople")

            If TypeOfVersion = "0" Then
                update_table(ds, daHistP, "tblHistoryServicePeople", "fldKodHistoryServicePeople", r1, True, 1)
            End If
        Next

        If lsv1.SelectedItems.Count > 0 Then
            lsv1.Hide()
            Dim SelInd As Integer = lsv1.SelectedItems(0).Index
            Dim item As ListViewItem = lsv1.SelectedItems(0)
            ' History rows that point at this plan are re-pointed to "xxx" before the plan and its
            ' people rows are deleted, so none is left referring to a missing plan. If
            ' strKodPlanServiceF equals this Tag, the row written above is re-pointed as well.
            tblCommand("update tblHistoryService set fldKodPlan='xxx' where fldKodPlan='" + item.Tag + "' ")
            tblCommand("DELETE from tblPlanServicePeople where fldKodPlan='" + item.Tag + "' ")
            tblCommand("DELETE from tblPlanService where fldKodPlan='" + item.Tag + "' ")
            item.Remove()
            ' The item after the removed one moves into its index, and that item is selected. If
            ' the last item was removed, the new last item is selected instead. For example, with
            ' five items and index 4 removed, four remain, 4 is greater than 3, and index 3 is
            ' selected.
            If SelInd <= lsv1.Items.Count - 1 Then
                lsv1.Items(SelInd).Selected = True
            Else
                If lsv1.Items.Count > 0 Then
                    lsv1.Items(lsv1.Items.Count - 1).Selected = True
                End If
            End If
            ' The list is hidden during the removal and reselection and shown again here, after
            ' focus returns to it.
            lsv1.Select()
            lsv1.Show()
        End If

        Me.Cursor = Cursors.Default
    End Sub
End Class
