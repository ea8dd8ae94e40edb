' Loads planned service records into the list view lsv1 and lets the user pick the filters that
' narrow them. refr builds one UNION ALL query of five SELECT branches. Each branch ties a plan to
' its firm, shop and site through a different route: a place, a person, a device held by a person,
' a device at a place, or a device in a depot. refr then binds the date window, fills the dataset
' ds, turns each row into a coloured list item and reports progress. Button9 reruns refr, Button14
' picks the person whose code in tPeople.Tag the people filter reads, and Button10 hands the D1/D2
' pickers to sele_per.
Partial Public Class frmShowPlanService
    Inherits Parent

    Private Sub refr()

        ' Progress runs on a 0–100 scale: 3 and 5 for setup, 15–20 around the fill, 20–95 across
        ' the rows, then 100.
        Me.Cursor = Cursors.WaitCursor

        InitPgr(100.0)

        SetPgr(3.0)

        ' The dataset only stages the query result and is cleared again at the end, so the list
        ' view is the only lasting copy. The list stays hidden while it is rebuilt.
        ds.Clear()
        lsv1.Hide()
        lsv1.Items.Clear()

        SetPgr(5.0)

        ToolTip2.SetToolTip(lsv1, "")

        Dim lst As ListViewItem

        ' Every clause starts with " and" because sel1 is appended after the fixed join conditions
        ' of all five branches, so each filter applies to every branch alike.
        Dim sel1 As String = ""

        If cHarS.Checked Then
            ' Single quotes in the typed text are doubled so they stay inside the SQL literal. The
            ' % on both sides matches the text anywhere in fldHar.
            sel1 = sel1 + " and tblPlanService.fldHar LIKE '%" + tHar.Text.Replace("'", "''") + "%' "
        End If

        ' The combo index is used directly as an index into arr_Service1, so that array must line
        ' up item for item with cmbSer. Nothing is added when the selected entry equals s1.
        If cService.Checked AndAlso cmbSer.SelectedItem <> s1 Then
            sel1 = sel1 + " and tblPlanService.fldKodServiceP='" + arr_Service1(cmbSer.SelectedIndex) + "' "
        End If

        If cSupp.Checked AndAlso cmbSu.SelectedItem <> s1 Then
            sel1 = sel1 + " and tblPlanService.fldKodSupplierP='" + arr_Supp1(cmbSu.SelectedIndex) + "' "
        End If


        ' sel2 is an extra FROM table. It stays empty unless the people filter is on.
        Dim sel2 As String = ""

        ' A tag of "xxx" means no person is chosen. When one is chosen, tblPlanServicePeople is
        ' joined on fldKodPlan in every branch, so only plans linked to that person remain.
        If cPeople.Checked And tPeople.Tag <> "xxx" Then
            sel1 = sel1 + " and tblPlanServicePeople.fldKodPeopleSP='" + tPeople.Tag + "' "
            sel2 = ", tblPlanServicePeople "
            sel1 = sel1 + " and tblPlanService.fldKodPlan=tblPlanServicePeople.fldKodPlan "
        End If

        If cccOk.Checked Then
            ' Boolean.ToString yields "True" or "False", which is written straight into the
            ' condition on fldOk.
            sel1 = sel1 + " and tblPlanService.fldOk=" + CheckOk.Checked.ToString

        End If


        Dim rDat As DataRow

        ' First branch: plans tied directly to a place. Device and depot columns are filled with '
        ' ' so that all branches return the same column list in the same order, as UNION ALL
        ' requires.
        da1.SelectCommand.CommandText = "select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, ' ' as fldNameType, ' ' as fldNameModel, ' ' as fldSerNom, ' ' as fldInvNom, ' ' as fldNameDepot, tblSprPlace.fldName as fldNamePLace, tblSprPlace.fldHar as fldHarPlace, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldNet, tblPlanService.fldKodDevice, tblPlanService.fldKodServiceP, tblPlanService.fldD1, tblPlanService.fldD2, tblPlanService.fldTime, tblPlanService.fldHar, tblPlanService.fldPrice, tblPlanService.fldPrice1, tblPlanService.fldKodPlan, tblPlanService.fldNote, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblPlanService, tblSprPlace,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite" + sel2 + " where tblPlanService.fldKodServiceP=tblSprService.fldKodService and tblPlanService.fldKodSupplierP=tblSprSupplier.fldKodSupplier and tblPlanService.fldKodPlace=tblSprPlace.fldKodPlace and tblSprPlace.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblPlanService.fldD1>=? and tblPlanService.fldD2<=? " + sel1

        ' Second branch: plans tied directly to a person. The person's name, position, address and
        ' phone fill the place columns.
        da1.SelectCommand.CommandText += " UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, ' ' as fldNameType, ' ' as fldNameModel, ' ' as fldSerNom, ' ' as fldInvNom, ' ' as fldNameDepot, tblSprPeople.fldFio as fldNamePLace, tblSprPeople.fldDol as fldHarPlace, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldNet, tblPlanService.fldKodDevice, tblPlanService.fldKodServiceP, tblPlanService.fldD1, tblPlanService.fldD2, tblPlanService.fldTime, tblPlanService.fldHar, tblPlanService.fldPrice, tblPlanService.fldPrice1, tblPlanService.fldKodPlan, tblPlanService.fldNote, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblPlanService, tblSprPeople,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite" + sel2 + " where tblPlanService.fldKodServiceP=tblSprService.fldKodService and tblPlanService.fldKodSupplierP=tblSprSupplier.fldKodSupplier and tblPlanService.fldKodPeople=tblSprPeople.fldKodPeople and tblSprPeople.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblPlanService.fldD1>=? and tblPlanService.fldD2<=? " + sel1


        ' Third branch: plans on a device, reached through the person who holds the device rather
        ' than through the plan itself.
        da1.SelectCommand.CommandText += " UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, ' ' as fldNameDepot, tblSprPeople.fldFio as fldNamePLace, tblSprPeople.fldDol as fldHarPlace, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldNet, tblPlanService.fldKodDevice, tblPlanService.fldKodServiceP, tblPlanService.fldD1, tblPlanService.fldD2, tblPlanService.fldTime, tblPlanService.fldHar, tblPlanService.fldPrice, tblPlanService.fldPrice1, tblPlanService.fldKodPlan, tblPlanService.fldNote, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblPlanService, tblSprPeople,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite, tblDevice, tblSprType, tblSprModel" + sel2 + " where tblPlanService.fldKodServiceP=tblSprService.fldKodService and tblPlanService.fldKodSupplierP=tblSprSupplier.fldKodSupplier and tblPlanService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodPeople=tblSprPeople.fldKodPeople and tblSprPeople.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblPlanService.fldD1>=? and tblPlanService.fldD2<=? " + sel1

        ' Fourth branch: plans on a device, reached through the place where the device stands.
        da1.SelectCommand.CommandText += " UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, ' ' as fldNameDepot, tblSprPlace.fldName as fldNamePLace, tblSprPlace.fldHar as fldHarPlace, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldNet, tblPlanService.fldKodDevice, tblPlanService.fldKodServiceP, tblPlanService.fldD1, tblPlanService.fldD2, tblPlanService.fldTime, tblPlanService.fldHar, tblPlanService.fldPrice, tblPlanService.fldPrice1, tblPlanService.fldKodPlan, tblPlanService.fldNote, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblPlanService, tblSprPlace,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite, tblDevice, tblSprType, tblSprModel" + sel2 + " where tblPlanService.fldKodServiceP=tblSprService.fldKodService and tblPlanService.fldKodSupplierP=tblSprSupplier.fldKodSupplier and tblPlanService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodPlace=tblSprPlace.fldKodPlace and tblSprPlace.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblPlanService.fldD1>=? and tblPlanService.fldD2<=? " + sel1

        ' Fifth branch: plans on a device kept in a depot. It has no site chain, so firm, shop,
        ' site and all place columns are ' '.
        da1.SelectCommand.CommandText += " UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, tblSprDepot.fldName as fldNameDepot, ' ' as fldNamePLace, ' ' as fldHarPlace, ' ' as fldAdr, ' ' as fldNet, tblPlanService.fldKodDevice, tblPlanService.fldKodServiceP, tblPlanService.fldD1, tblPlanService.fldD2, tblPlanService.fldTime, tblPlanService.fldHar, tblPlanService.fldPrice, tblPlanService.fldPrice1, tblPlanService.fldKodPlan, tblPlanService.fldNote, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, ' ' as fldNameFirm, ' ' as fldNameShop, ' ' as fldNameSite from tblPlanService, tblSprDepot,tblSprService, tblSprSupplier, tblDevice, tblSprType, tblSprModel" + sel2 + " where tblPlanService.fldKodServiceP=tblSprService.fldKodService and tblPlanService.fldKodSupplierP=tblSprSupplier.fldKodSupplier and tblPlanService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodDepot=tblSprDepot.fldKodDepot and tblPlanService.fldD1>=? and tblPlanService.fldD2<=? " + sel1

        ' ORDER BY sorts the whole union: latest start date first, then end date, service code and
        ' text.
        da1.SelectCommand.CommandText += " ORDER BY tblPlanService.fldD1 desc, tblPlanService.fldD2, tblPlanService.fldKodServiceP, tblPlanService.fldHar "


        ' There are ten '?' placeholders, one start and one end per branch. Placeholders are
        ' matched by position, so the order of the named parameters must pair up with the
        ' branches.
        If cDateP.Checked = True Then
            ' With the start picker unchecked, the lower bound falls back to d_Def.
            If D1.Checked = False Then
                da1.SelectCommand.Parameters("fldD1").Value = d_Def
                da1.SelectCommand.Parameters("fldD11").Value = d_Def
                da1.SelectCommand.Parameters("fldD12").Value = d_Def
                da1.SelectCommand.Parameters("fldD13").Value = d_Def
                da1.SelectCommand.Parameters("fldD14").Value = d_Def

            Else
                da1.SelectCommand.Parameters("fldD1").Value = CDate(D1.Value.ToShortDateString())
                da1.SelectCommand.Parameters("fldD11").Value = CDate(D1.Value.ToShortDateString())
                da1.SelectCommand.Parameters("fldD12").Value = CDate(D1.Value.ToShortDateString())
                da1.SelectCommand.Parameters("fldD13").Value = CDate(D1.Value.ToShortDateString())
                da1.SelectCommand.Parameters("fldD14").Value = CDate(D1.Value.ToShortDateString())
            End If

            ' The end date is cut to midnight and then moved one day on. For example, D2 = 5 March
            ' 14:30 becomes 6 March 00:00, so plans ending at any time on 5 March still pass
            ' fldD2<=?.
            da1.SelectCommand.Parameters("fldD2").Value = CDate(D2.Value.ToShortDateString()).AddDays(1)
            da1.SelectCommand.Parameters("fldD21").Value = CDate(D2.Value.ToShortDateString()).AddDays(1)
            da1.SelectCommand.Parameters("fldD22").Value = CDate(D2.Value.ToShortDateString()).AddDays(1)
            da1.SelectCommand.Parameters("fldD23").Value = CDate(D2.Value.ToShortDateString()).AddDays(1)
            da1.SelectCommand.Parameters("fldD24").Value = CDate(D2.Value.ToShortDateString()).AddDays(1)
        Else
            ' With no date filter, the window runs from d_Def to tomorrow's midnight. Plans whose
            ' end date lies after today are left out.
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
        End If


        SetPgr(15.0)
        da1.Fill(ds, "tblPlanService1")
        SetPgr(20.0)

        If ds.Tables("tblPlanService1").Rows.Count > 0 Then
            Dim i1 As Integer = 0
            Dim i2 As Double = 0
            ' i2 spreads 75 progress units over the rows. For example, with 4 rows i2 = 18.75, row
            ' 1 sets 20+CInt(18.75)=39 and row 4 sets 95.
            i2 = CDbl(75 / ds.Tables("tblPlanService1").Rows.Count)

            Dim arr(14) As String
            For Each rDat In ds.Tables("tblPlanService1").Rows
                i1 += 1
                SetPgr(20 + CInt(i1 * i2))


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

                ' The depot branch returns ' ' here, which trims to empty, so its place column
                ' shows a single space instead of a string of commas.
                If rDat("fldNamePlace").ToString.Trim <> "" Then
                    arr(10) = loadText(rDat, "fldNamePlace") + ", " + loadText(rDat, "fldHarPlace") + ", " + loadText(rDat, "fldAdr") + ", " + loadText(rDat, "fldNet")
                Else
                    arr(10) = " "
                End If

                ' A device code of "xxx" marks a plan with no device. Those rows come from the
                ' place and person branches, whose device columns are blank.
                If rDat("fldKodDevice") <> "xxx" Then
                    arr(11) = loadText(rDat, "fldNameType") + " ( " + loadText(rDat, "fldNameModel") + " )" + s22 + loadText(rDat, "fldSerNom") + s23 + loadText(rDat, "fldInvNom")
                Else
                    arr(11) = " "
                End If

                arr(12) = loadText(rDat, "fldPrice")
                arr(13) = loadText(rDat, "fldPrice1")
                arr(14) = loadText(rDat, "fldNote")

                ' The 15 strings fill the columns in order, and 0 is the image index. The Tag
                ' keeps fldKodPlan so a selected row can be traced back to its plan.
                lst = New ListViewItem(arr, 0)
                lst.Tag = rDat("fldKodPlan")

                ' The row colour comes from the service's stored R, G and B values, and only when
                ' that service has fldColor set.
                If rDat("fldColor") = True Then
                    lst.BackColor = Color.FromArgb(CInt(rDat("fldR")), CInt(rDat("fldG")), CInt(rDat("fldB")))
                End If

                lsv1.Items.Add(lst)

            Next
        Else
            ' The message only appears when the query returns no rows. The list is then empty and
            ' the edit fields are reset below.
            MsgShow(Me, s69, 0, s2)
        End If

        SetPgr(100)


        ' Selecting the first item gives the user a current record to work with right away.
        If lsv1.Items.Count > 0 Then
            lsv1.Items.Item(0).Selected = True
            lsv1.Select()
        Else
            ' With nothing to show, the edit fields are put back to their defaults.
            cmbService.SelectedIndex = 0
            cmbSupp.SelectedIndex = 0
            txtPrice.Text = 0
            txtPrice1.Text = 0
            txtTime.Text = 0
            txtHar.Text = EmptyString
            txtNote.Text = EmptyString
            tPeople.Text = EmptyString
            ' tPeople is shared with the people filter, so resetting its tag to "xxx" also turns
            ' that filter off for the next refresh.
            tPeople.Tag = "xxx"
            cOk.Checked = False
            rDevice.Checked = True


            txtD1.Value = Now
            txtD2.Value = Now

            Button7.Select()

        End If

        ' The rows now live only in lsv1. Clearing ds here keeps the next refresh from stacking
        ' rows on top of old ones.
        ds.Clear()
        lsv1.Show()

        ClearPgr()

        Me.Cursor = Cursors.Default

    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        refr()
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click

        Me.Cursor = Cursors.WaitCursor

        ' The current choice is copied into the shared strKodPeople before the picker opens. With
        ' no choice, strKodPeople keeps whatever value it already had.
        If tPeople.Tag <> "xxx" Then strKodPeople = tPeople.Tag

        Using dialog As New frmShowPeople
            dialog.ShowDialog(Me)
        End Using


        ' The picker's result is copied into tPeople only when enable_SelectPeople is set and a
        ' real code (not "xxx") came back. Otherwise the previous choice stays.
        If enable_SelectPeople And strKodPeople <> "xxx" Then

            tPeople.Text = strTextPeople
            tPeople.Tag = strKodPeople

        End If

        Me.Cursor = Cursors.Default


    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' Both date pickers are passed in so sele_per can work on the period bounds that refr
        ' reads.
        sele_per(Me, D1, D2)
    End Sub
End Class
