' Rebuilds the outlay-motion list on this form from the current filter controls. refr sets the
' date-range parameters of sdaMotion, gathers extra WHERE clauses from trv2, trv1 and the
' check-box filters, and writes a six-branch UNION ALL query. The branches differ only in where a
' motion is attached: directly to a person, a place or a depot, or to a device that sits in a
' depot, at a place or with a person. After sdaMotion fills ds, each row becomes a ListViewItem
' with an icon per outlay type and an optional state colour. A progress bar is driven from 3 to
' 100 throughout and cleared at the end, and the wait cursor is held for the whole run.
Imports System.IO

Partial Public Class frmShowOutlay
    Inherits KeeperLite.Parent

    ''' <summary>
    ''' Runs top to bottom and has no Return. Each refresh starts from an empty ds, item list,
    ''' tooltip and image list, so items and icons from an earlier run are not carried over.
    ''' </summary>
    Private Sub refr()

        ' The cursor is set back to the default only at the end of the method, after the list has
        ' been shown again.
        Me.Cursor = Cursors.WaitCursor

        ' Progress runs on a 0-100 scale: 3 and 5 during setup, 10 after the date parameters, 20
        ' once the query is built, 20 to 95 while rows become items, then 100 before ClearPgr.
        InitPgr(100)
        SetPgr(3)

        ds.Clear()

        lsv1.Items.Clear()
        ToolTip2.SetToolTip(lsv1, "")
        ' The image list is emptied together with the items because icons are added below only
        ' when their type-code key is missing. A stale icon would otherwise be reused under the
        ' same key.
        iml1.Images.Clear()

        ' dstr1 collects the filter clauses shared by all six query branches. Each clause begins
        ' with ' and ' so it can be appended straight after the fixed WHERE conditions.
        Dim dstr1 As String = ""

        SetPgr(5)

        ' Each of the six query branches carries its own four ? markers, so every bound is written
        ' to six parameters. The unnumbered and even-numbered names take the lower bounds, and the
        ' odd-numbered names take the upper bounds.
        If cDateA.Checked = True Then
            ' When the range filter is on but DateA's own check box is cleared, the lower bound
            ' falls back to d_Def while the upper bound still comes from DateA1.
            If DateA.Checked <> True Then
                sdaMotion.SelectCommand.Parameters("fldDateMotion").Value = d_Def
                sdaMotion.SelectCommand.Parameters("fldDateMotion2").Value = d_Def
                sdaMotion.SelectCommand.Parameters("fldDateMotion4").Value = d_Def
                sdaMotion.SelectCommand.Parameters("fldDateMotion6").Value = d_Def
                sdaMotion.SelectCommand.Parameters("fldDateMotion8").Value = d_Def
                sdaMotion.SelectCommand.Parameters("fldDateMotion10").Value = d_Def
            Else
                ' The lower bound is midnight at the start of the chosen day, so with >= every
                ' motion on that day is included. For example, a picker showing mid-afternoon
                ' still yields that day at 00:00.
                sdaMotion.SelectCommand.Parameters("fldDateMotion").Value = CDate(DateA.Value.ToShortDateString)
                sdaMotion.SelectCommand.Parameters("fldDateMotion2").Value = CDate(DateA.Value.ToShortDateString)
                sdaMotion.SelectCommand.Parameters("fldDateMotion4").Value = CDate(DateA.Value.ToShortDateString)
                sdaMotion.SelectCommand.Parameters("fldDateMotion6").Value = CDate(DateA.Value.ToShortDateString)
                sdaMotion.SelectCommand.Parameters("fldDateMotion8").Value = CDate(DateA.Value.ToShortDateString)
                sdaMotion.SelectCommand.Parameters("fldDateMotion10").Value = CDate(DateA.Value.ToShortDateString)
            End If
            ' The upper bound is midnight of the day after DateA1. With < this lets a motion
            ' stamped at any time on the chosen last day through. A motion stamped exactly at that
            ' next midnight does not pass. ToShortDateString followed by CDate drops the picker's
            ' time of day.
            sdaMotion.SelectCommand.Parameters("fldDateMotion1").Value = CDate(DateA1.Value.ToShortDateString).AddDays(1)
            sdaMotion.SelectCommand.Parameters("fldDateMotion3").Value = CDate(DateA1.Value.ToShortDateString).AddDays(1)
            sdaMotion.SelectCommand.Parameters("fldDateMotion5").Value = CDate(DateA1.Value.ToShortDateString).AddDays(1)
            sdaMotion.SelectCommand.Parameters("fldDateMotion7").Value = CDate(DateA1.Value.ToShortDateString).AddDays(1)
            sdaMotion.SelectCommand.Parameters("fldDateMotion9").Value = CDate(DateA1.Value.ToShortDateString).AddDays(1)
            sdaMotion.SelectCommand.Parameters("fldDateMotion11").Value = CDate(DateA1.Value.ToShortDateString).AddDays(1)
        Else
            ' With the range filter off, the lower bound is d_Def and the upper bound is midnight
            ' at the end of today. Motions dated after today are therefore left out even when no
            ' range is asked for.
            sdaMotion.SelectCommand.Parameters("fldDateMotion").Value = d_Def
            sdaMotion.SelectCommand.Parameters("fldDateMotion2").Value = d_Def
            sdaMotion.SelectCommand.Parameters("fldDateMotion4").Value = d_Def
            sdaMotion.SelectCommand.Parameters("fldDateMotion6").Value = d_Def
            sdaMotion.SelectCommand.Parameters("fldDateMotion8").Value = d_Def
            sdaMotion.SelectCommand.Parameters("fldDateMotion10").Value = d_Def
            sdaMotion.SelectCommand.Parameters("fldDateMotion1").Value = Today.AddDays(1)
            sdaMotion.SelectCommand.Parameters("fldDateMotion3").Value = Today.AddDays(1)
            sdaMotion.SelectCommand.Parameters("fldDateMotion5").Value = Today.AddDays(1)
            sdaMotion.SelectCommand.Parameters("fldDateMotion7").Value = Today.AddDays(1)
            sdaMotion.SelectCommand.Parameters("fldDateMotion9").Value = Today.AddDays(1)
            sdaMotion.SelectCommand.Parameters("fldDateMotion11").Value = Today.AddDays(1)
        End If

        ' The fldDateLife range uses the same pattern and the same parameter numbering as the
        ' motion-date range above, with DateLife1 plus one day as the exclusive upper bound.
        If cDateLife.Checked = True Then
            If DateLife.Checked <> True Then
                sdaMotion.SelectCommand.Parameters("fldDateLife").Value = d_Def
                sdaMotion.SelectCommand.Parameters("fldDateLife2").Value = d_Def
                sdaMotion.SelectCommand.Parameters("fldDateLife4").Value = d_Def
                sdaMotion.SelectCommand.Parameters("fldDateLife6").Value = d_Def
                sdaMotion.SelectCommand.Parameters("fldDateLife8").Value = d_Def
                sdaMotion.SelectCommand.Parameters("fldDateLife10").Value = d_Def
            Else
                sdaMotion.SelectCommand.Parameters("fldDateLife").Value = CDate(DateLife.Value.ToShortDateString)
                sdaMotion.SelectCommand.Parameters("fldDateLife2").Value = CDate(DateLife.Value.ToShortDateString)
                sdaMotion.SelectCommand.Parameters("fldDateLife4").Value = CDate(DateLife.Value.ToShortDateString)
                sdaMotion.SelectCommand.Parameters("fldDateLife6").Value = CDate(DateLife.Value.ToShortDateString)
                sdaMotion.SelectCommand.Parameters("fldDateLife8").Value = CDate(DateLife.Value.ToShortDateString)
                sdaMotion.SelectCommand.Parameters("fldDateLife10").Value = CDate(DateLife.Value.ToShortDateString)
            End If
            sdaMotion.SelectCommand.Parameters("fldDateLife1").Value = CDate(DateLife1.Value.ToShortDateString).AddDays(1)
            sdaMotion.SelectCommand.Parameters("fldDateLife3").Value = CDate(DateLife1.Value.ToShortDateString).AddDays(1)
            sdaMotion.SelectCommand.Parameters("fldDateLife5").Value = CDate(DateLife1.Value.ToShortDateString).AddDays(1)
            sdaMotion.SelectCommand.Parameters("fldDateLife7").Value = CDate(DateLife1.Value.ToShortDateString).AddDays(1)
            sdaMotion.SelectCommand.Parameters("fldDateLife9").Value = CDate(DateLife1.Value.ToShortDateString).AddDays(1)
            sdaMotion.SelectCommand.Parameters("fldDateLife11").Value = CDate(DateLife1.Value.ToShortDateString).AddDays(1)
        Else
            sdaMotion.SelectCommand.Parameters("fldDateLife").Value = d_Def
            sdaMotion.SelectCommand.Parameters("fldDateLife2").Value = d_Def
            sdaMotion.SelectCommand.Parameters("fldDateLife4").Value = d_Def
            sdaMotion.SelectCommand.Parameters("fldDateLife6").Value = d_Def
            sdaMotion.SelectCommand.Parameters("fldDateLife8").Value = d_Def
            sdaMotion.SelectCommand.Parameters("fldDateLife10").Value = d_Def
            ' With this filter off, the upper bound is pushed 36500 days (about a century) past
            ' today, so any fldDateLife before that point passes. The lower bound stays d_Def.
            sdaMotion.SelectCommand.Parameters("fldDateLife1").Value = Today.AddDays(36500)
            sdaMotion.SelectCommand.Parameters("fldDateLife3").Value = Today.AddDays(36500)
            sdaMotion.SelectCommand.Parameters("fldDateLife5").Value = Today.AddDays(36500)
            sdaMotion.SelectCommand.Parameters("fldDateLife7").Value = Today.AddDays(36500)
            sdaMotion.SelectCommand.Parameters("fldDateLife9").Value = Today.AddDays(36500)
            sdaMotion.SelectCommand.Parameters("fldDateLife11").Value = Today.AddDays(36500)
        End If

        SetPgr(10)

        ' dstr1 is handed to get_Out together with trv2 before the check-box clauses below are
        ' appended to it.
        get_Out(trv2, dstr1)

        Dim db2 As String = ""
        Dim dpl2 As String = ""
        Dim dpp2 As String = ""
        Dim dpla2 As String = ""
        Dim ldv2 As String = ""
        Dim dst2 As String = ""

        ' The six strings go to find_check with trv1 and then to test. Whatever they hold
        ' afterwards is read below as per-branch clauses, which, like the defaults written below,
        ' start with ' AND '.
        find_check(trv1, Nothing, db2, dpl2, dpp2, dpla2, ldv2, dst2)

        test(db2, dpl2, dpp2, dpla2, ldv2, dst2)

        ' When any clause exists, branches that received none are narrowed to code 'xxx' rather
        ' than left open. Example: if only dst2 is set, db2, dpl2 and dpp2 are empty, so dpla2 and
        ' ldv2 become 'xxx' clauses. The person and place branches then return only rows whose
        ' code is 'xxx', while the depot branches are filtered by dst2. If db2, dpl2 or dpp2 is
        ' set, dpla2 and ldv2 stay as they are. With all six strings empty, nothing is added.
        If db2 <> "" Or dpl2 <> "" Or dpp2 <> "" Or dpla2 <> "" Or ldv2 <> "" Or dst2 <> "" Then
            If db2 = "" And dpl2 = "" And dpp2 = "" Then
                If dpla2 = "" Then
                    dpla2 = " AND tblSprPlace.fldKodPlace='xxx' "
                End If
                If ldv2 = "" Then
                    ldv2 = " AND tblSprPeople.fldKodPeople='xxx' "
                End If
            End If
            ' dst2 is the only clause the two depot branches receive, so it is filled in whenever
            ' any other clause exists, even when db2, dpl2 or dpp2 is set.
            If dst2 = "" Then
                dst2 = " AND tblSprDepot.fldKodDepot='xxx' "
            End If
        End If


        Dim ddst2 As String
        Dim dldv2 As String
        Dim ddpt2 As String

        ' Each branch kind gets its own tail: ddst2 goes to the two place branches, dldv2 to the
        ' two person branches and ddpt2 to the two depot branches. db2, dpl2 and dpp2 are shared
        ' by person and place but never reach the depot branches.
        ddst2 = (db2 + dpl2 + dpp2 + dpla2)
        dldv2 = (db2 + dpl2 + dpp2 + ldv2)
        ddpt2 = (dst2)

        ' A check-box filter narrows the result only when its box is ticked and the Tag differs
        ' from 'xxx'. Single quotes in the Tag are doubled before it goes inside the quoted
        ' literal.
        If cDevice.Checked = True AndAlso txtDevice.Tag <> "xxx" Then
            dstr1 = dstr1 + " and tblMotionOutlay.fldKodDevice='" + Replace(CStr(txtDevice.Tag), "'", "''") + "' "
        End If

        If cPeople.Checked = True AndAlso txtPeople.Tag <> "xxx" Then
            dstr1 = dstr1 + " and tblMotionOutlay.fldKodPeople='" + Replace(CStr(txtPeople.Tag), "'", "''") + "' "
        End If

        If ccPeople.Checked = True AndAlso tPeople.Tag <> "xxx" Then
            dstr1 = dstr1 + " and tblMotionOutlay.fldKodPeopleMO='" + Replace(CStr(tPeople.Tag), "'", "''") + "' "
        End If

        If cPlace.Checked = True AndAlso txtPlace.Tag <> "xxx" Then
            dstr1 = dstr1 + " and tblMotionOutlay.fldKodPlace='" + Replace(CStr(txtPlace.Tag), "'", "''") + "' "
        End If

        If cDepot.Checked = True AndAlso txtDepot.Tag <> "xxx" Then
            dstr1 = dstr1 + " and tblMotionOutlay.fldKodDepot='" + Replace(CStr(txtDepot.Tag), "'", "''") + "' "
        End If

        ' arr_supp is indexed by cmbSupplier's SelectedIndex, so it has to line up with the
        ' combo's items, and an item must be selected while cSupp is ticked. The same holds for
        ' arr_firm with cmbFirm and arr_state with cmbState.
        If cSupp.Checked = True Then
            dstr1 += " and tblArrivalOutlay.fldKodSupplier='" & Replace(arr_supp(cmbSupplier.SelectedIndex), "'", "''") & "' "
        End If

        If cFirm.Checked = True Then
            dstr1 += " and tblArrivalOutlay.fldKodPayer='" & Replace(arr_firm(cmbFirm.SelectedIndex), "'", "''") & "' "
        End If

        If cState.Checked = True Then
            dstr1 += " and tblMotionOutlay.fldKodStateOutlay='" & Replace(arr_state(cmbState.SelectedIndex), "'", "''") & "' "
        End If

        ' Every branch selects the same 32 columns in the same order, which UNION ALL requires. A
        ' branch with no device, person, place or depot fills those columns with ''. This first
        ' branch covers motions attached directly to a person, with firm, shop and site reached
        ' through the person's site.
        sdaMotion.SelectCommand.CommandText = "SELECT '' as fldSerNom, '' as fldInvNom, '' as fldNameType, '' as fldNameModel, " & _
                                        "'' as fldNameDepot, " & _
                                        "tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, " & _
                                        "tblSite.fldNameSite as fldNameSite, " & _
                                    "tblSprPeople.fldFio as fldFio, tblSprPeople.fldDol as fldDol, tblSprPeople.fldAdr as fldAdr, " & _
                                    "tblSprPeople.fldPhone as fldPhone, tblSprSupplier.fldName as fldNameSupplier, " & _
                                        "tblSprStateOutlay.fldNameState, tblSprStateOutlay.fldColor, tblSprStateOutlay.fldR, " & _
                                        "tblSprStateOutlay.fldG, tblSprStateOutlay.fldB, tblArrivalOutlay.fldPrice, " & _
                                        "tblArrivalOutlay.fldKodSupplier, " & _
                                    "tblArrivalOutlay.fldDateLife, " & _
                                        "tblTypeOutlay.fldKodTypeOutlay, tblTypeOutlay.fldNameTypeOutlay, " & _
                                        "tblTypeOutlay.fldIcoTypeOutlay, tblModelOutlay.fldNameModelOutlay, tblMotionOutlay.fldDateMotion, " & _
                                        "tblMotionOutlay.fldQMotion, tblMotionOutlay.fldPrice2, " & _
                                        "tblMotionOutlay.fldPrice3, " & _
                                        "tblMotionOutlay.fldNote, tblMotionOutlay.fldKodMotion, tblMotionOutlay.fldKodDevice " & _
                                        "FROM " & _
                                        "tblMotionOutlay, tblArrivalOutlay, tblModelOutlay, tblTypeOutlay, " & _
                                        "tblSprStateOutlay, tblSprSupplier, tblSprPeople, tblSprFirm, tblSprShop, tblSite " & _
                                        "WHERE tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay " & _
                                        "AND tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay " & _
                                        "AND tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay " & _
                                        "AND tblMotionOutlay.fldKodStateOutlay=tblSprStateOutlay.fldKodStateOutlay " & _
                                        "AND tblArrivalOutlay.fldKodSupplier=tblSprSupplier.fldKodSupplier " & _
                                        "AND tblMotionOutlay.fldKodPeople=tblSprPeople.fldKodPeople " & _
                                        "AND tblSprPeople.fldKodSite=tblSite.fldKodSite " & _
                                        "AND tblSite.fldKodShop=tblSprShop.fldKodShop " & _
                                        "AND tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm " & _
                                        "AND tblMotionOutlay.fldDateMotion >= ? AND tblMotionOutlay.fldDateMotion < ? " & _
                                        "AND tblArrivalOutlay.fldDateLife>=? AND tblArrivalOutlay.fldDateLife<? " & _
                                         dstr1 & dldv2
        ' Second branch: motions attached directly to a place. The place name, fldHar, fldAdr and
        ' fldNetName come back under the person aliases fldFio, fldDol, fldAdr and fldPhone, so
        ' the list code treats both kinds alike. UNION ALL keeps duplicates, so a motion matched
        ' by more than one branch is listed once per matching branch.
        sdaMotion.SelectCommand.CommandText += " UNION ALL " & _
                                        "SELECT '' as fldSerNom, '' as fldInvNom, '' as fldNameType, '' as fldNameModel, " & _
                                    "'' as fldNameDepot, " & _
                                    "tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, " & _
                                    "tblSite.fldNameSite as fldNameSite, " & _
                                    "tblSprPlace.fldName as fldFio, tblSprPlace.fldHar as fldDol, " & _
                                    "tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldPhone, " & _
                                    "tblSprSupplier.fldName as fldNameSupplier, " & _
                                        "tblSprStateOutlay.fldNameState, tblSprStateOutlay.fldColor, tblSprStateOutlay.fldR, " & _
                                        "tblSprStateOutlay.fldG, tblSprStateOutlay.fldB, tblArrivalOutlay.fldPrice, " & _
                                        "tblArrivalOutlay.fldKodSupplier, " & _
                                    "tblArrivalOutlay.fldDateLife, " & _
                                        "tblTypeOutlay.fldKodTypeOutlay, tblTypeOutlay.fldNameTypeOutlay, " & _
                                        "tblTypeOutlay.fldIcoTypeOutlay, tblModelOutlay.fldNameModelOutlay, tblMotionOutlay.fldDateMotion, " & _
                                        "tblMotionOutlay.fldQMotion, tblMotionOutlay.fldPrice2, " & _
                                        "tblMotionOutlay.fldPrice3, " & _
                                        "tblMotionOutlay.fldNote, tblMotionOutlay.fldKodMotion, tblMotionOutlay.fldKodDevice " & _
                                        "FROM " & _
                                        "tblMotionOutlay, tblArrivalOutlay, tblModelOutlay, tblTypeOutlay, " & _
                                        "tblSprStateOutlay, tblSprSupplier, tblSprPlace, tblSprFirm, tblSprShop, tblSite " & _
                                        "WHERE tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay " & _
                                        "AND tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay " & _
                                        "AND tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay " & _
                                        "AND tblMotionOutlay.fldKodStateOutlay=tblSprStateOutlay.fldKodStateOutlay " & _
                                        "AND tblArrivalOutlay.fldKodSupplier=tblSprSupplier.fldKodSupplier " & _
                                        "AND tblMotionOutlay.fldKodPlace=tblSprPlace.fldKodPlace " & _
                                        "AND tblSprPlace.fldKodSite=tblSite.fldKodSite " & _
                                        "AND tblSite.fldKodShop=tblSprShop.fldKodShop " & _
                                        "AND tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm " & _
                                        "AND tblMotionOutlay.fldDateMotion >= ? AND tblMotionOutlay.fldDateMotion < ? " & _
                                        "AND tblArrivalOutlay.fldDateLife>=? AND tblArrivalOutlay.fldDateLife<? " & _
                                         dstr1 & ddst2

        ' Third branch: motions attached directly to a depot through tblMotionOutlay.fldKodDepot.
        ' It returns no firm, shop, site or person columns, and only ddpt2 applies to it.
        sdaMotion.SelectCommand.CommandText += " UNION ALL " & _
                                        "SELECT '' as fldSerNom, '' as fldInvNom, '' as fldNameType, '' as fldNameModel, " & _
                                        "tblSprDepot.fldName as fldNameDepot, " & _
                                        "'' as fldNameFirm, '' as fldNameShop, '' as fldNameSite, " & _
                                         "'' as fldFio, '' as fldDol, " & _
                                        "'' as fldAdr, '' as fldPhone, " & _
                                        "tblSprSupplier.fldName as fldNameSupplier, " & _
                                        "tblSprStateOutlay.fldNameState, tblSprStateOutlay.fldColor, tblSprStateOutlay.fldR, " & _
                                        "tblSprStateOutlay.fldG, tblSprStateOutlay.fldB, tblArrivalOutlay.fldPrice, " & _
                                        "tblArrivalOutlay.fldKodSupplier, " & _
                                    "tblArrivalOutlay.fldDateLife, " & _
                                        "tblTypeOutlay.fldKodTypeOutlay, tblTypeOutlay.fldNameTypeOutlay, " & _
                                        "tblTypeOutlay.fldIcoTypeOutlay, tblModelOutlay.fldNameModelOutlay, tblMotionOutlay.fldDateMotion, " & _
                                        "tblMotionOutlay.fldQMotion, tblMotionOutlay.fldPrice2, " & _
                                        "tblMotionOutlay.fldPrice3, " & _
                                        "tblMotionOutlay.fldNote, tblMotionOutlay.fldKodMotion, tblMotionOutlay.fldKodDevice " & _
                                        "FROM " & _
                                        "tblMotionOutlay, tblArrivalOutlay, tblModelOutlay, tblTypeOutlay, " & _
                                        "tblSprStateOutlay, tblSprSupplier, tblSprDepot " & _
                                        "WHERE tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay " & _
                                        "AND tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay " & _
                                        "AND tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay " & _
                                        "AND tblMotionOutlay.fldKodStateOutlay=tblSprStateOutlay.fldKodStateOutlay " & _
                                        "AND tblArrivalOutlay.fldKodSupplier=tblSprSupplier.fldKodSupplier " & _
                                        "AND tblMotionOutlay.fldKodDepot=tblSprDepot.fldKodDepot " & _
                                        "AND tblMotionOutlay.fldDateMotion >= ? AND tblMotionOutlay.fldDateMotion < ? " & _
                                        "AND tblArrivalOutlay.fldDateLife>=? AND tblArrivalOutlay.fldDateLife<? " & _
                                         dstr1 & ddpt2

        ' Fourth branch: motions tied to a device. The device's own depot supplies fldNameDepot,
        ' and tblDevice supplies the serial number, inventory number, type and model. ddpt2
        ' filters the same tblSprDepot, here reached through tblDevice.
        sdaMotion.SelectCommand.CommandText += " UNION ALL " & _
                                        "SELECT tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, " & _
                                        "tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, " & _
                                        "tblSprDepot.fldName as fldNameDepot, " & _
                                        "'' as fldNameFirm, '' as fldNameShop, '' as fldNameSite, " & _
                                        "'' as fldFio, '' as fldDol, " & _
                                        "'' as fldAdr, '' as fldPhone, " & _
                                        "tblSprSupplier.fldName as fldNameSupplier, " & _
                                        "tblSprStateOutlay.fldNameState, tblSprStateOutlay.fldColor, tblSprStateOutlay.fldR, " & _
                                        "tblSprStateOutlay.fldG, tblSprStateOutlay.fldB, tblArrivalOutlay.fldPrice, " & _
                                        "tblArrivalOutlay.fldKodSupplier, " & _
                                    "tblArrivalOutlay.fldDateLife, " & _
                                        "tblTypeOutlay.fldKodTypeOutlay, tblTypeOutlay.fldNameTypeOutlay, " & _
                                        "tblTypeOutlay.fldIcoTypeOutlay, tblModelOutlay.fldNameModelOutlay, tblMotionOutlay.fldDateMotion, " & _
                                        "tblMotionOutlay.fldQMotion, tblMotionOutlay.fldPrice2, " & _
                                        "tblMotionOutlay.fldPrice3, " & _
                                        "tblMotionOutlay.fldNote, tblMotionOutlay.fldKodMotion, tblMotionOutlay.fldKodDevice " & _
                                        "FROM " & _
                                        "tblMotionOutlay, tblArrivalOutlay, tblModelOutlay, tblTypeOutlay, " & _
                                        "tblSprStateOutlay, tblSprSupplier, tblSprDepot, tblSprType, tblSprModel, tblDevice " & _
                                        "WHERE tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay " & _
                                        "AND tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay " & _
                                        "AND tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay " & _
                                        "AND tblMotionOutlay.fldKodStateOutlay=tblSprStateOutlay.fldKodStateOutlay " & _
                                        "AND tblArrivalOutlay.fldKodSupplier=tblSprSupplier.fldKodSupplier " & _
                                        "AND tblMotionOutlay.fldKodDevice=tblDevice.fldKodDevice " & _
                                        "AND tblDevice.fldKodDepot=tblSprDepot.fldKodDepot " & _
                                        "AND tblDevice.fldKodType=tblSprType.fldKodType " & _
                                        "AND tblDevice.fldKodModel=tblSprModel.fldKodModel " & _
                                        "AND tblMotionOutlay.fldDateMotion >= ? AND tblMotionOutlay.fldDateMotion < ? " & _
                                        "AND tblArrivalOutlay.fldDateLife>=? AND tblArrivalOutlay.fldDateLife<? " & _
                                         dstr1 & ddpt2
        ' Fifth branch: device motions where the device sits at a place. Firm, shop and site are
        ' reached through that place, and the place columns are aliased as in the second branch.
        ' This branch shares ddst2 with the second branch.
        sdaMotion.SelectCommand.CommandText += " UNION ALL " & _
                                        "SELECT tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, " & _
                                        "tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, " & _
                                        "'' as fldNameDepot, " & _
                                        "tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, " & _
                                        "tblSite.fldNameSite as fldNameSite, " & _
                                        "tblSprPlace.fldName as fldFio, tblSprPlace.fldHar as fldDol, " & _
                                        "tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldPhone, " & _
                                        "tblSprSupplier.fldName as fldNameSupplier, " & _
                                        "tblSprStateOutlay.fldNameState, tblSprStateOutlay.fldColor, tblSprStateOutlay.fldR, " & _
                                        "tblSprStateOutlay.fldG, tblSprStateOutlay.fldB, tblArrivalOutlay.fldPrice, " & _
                                        "tblArrivalOutlay.fldKodSupplier, " & _
                                    "tblArrivalOutlay.fldDateLife, " & _
                                        "tblTypeOutlay.fldKodTypeOutlay, tblTypeOutlay.fldNameTypeOutlay, " & _
                                        "tblTypeOutlay.fldIcoTypeOutlay, tblModelOutlay.fldNameModelOutlay, tblMotionOutlay.fldDateMotion, " & _
                                        "tblMotionOutlay.fldQMotion, tblMotionOutlay.fldPrice2, " & _
                                        "tblMotionOutlay.fldPrice3, " & _
                                        "tblMotionOutlay.fldNote, tblMotionOutlay.fldKodMotion, tblMotionOutlay.fldKodDevice " & _
                                        "FROM " & _
                                        "tblMotionOutlay, tblArrivalOutlay, tblModelOutlay, tblTypeOutlay, " & _
                                        "tblSprStateOutlay, tblSprSupplier, tblSprPlace, tblSprFirm, tblSprShop, tblSite, " & _
                                        "tblDevice, tblSprType, tblSprModel " & _
                                        "WHERE tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay " & _
                                        "AND tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay " & _
                                        "AND tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay " & _
                                        "AND tblMotionOutlay.fldKodStateOutlay=tblSprStateOutlay.fldKodStateOutlay " & _
                                        "AND tblArrivalOutlay.fldKodSupplier=tblSprSupplier.fldKodSupplier " & _
                                        "AND tblMotionOutlay.fldKodDevice=tblDevice.fldKodDevice " & _
                                        "AND tblDevice.fldKodPlace=tblSprPlace.fldKodPlace " & _
                                        "AND tblDevice.fldKodType=tblSprType.fldKodType " & _
                                        "AND tblDevice.fldKodModel=tblSprModel.fldKodModel " & _
                                        "AND tblSprPlace.fldKodSite=tblSite.fldKodSite " & _
                                        "AND tblSite.fldKodShop=tblSprShop.fldKodShop " & _
                                        "AND tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm " & _
                                        "AND tblMotionOutlay.fldDateMotion >= ? AND tblMotionOutlay.fldDateMotion < ? " & _
                                        "AND tblArrivalOutlay.fldDateLife>=? AND tblArrivalOutlay.fldDateLife<? " & _
                                         dstr1 & ddst2
        ' Sixth branch: device motions where the device is assigned to a person, reached through
        ' tblDevice.fldKodPeople. This branch shares dldv2 with the first branch.
        sdaMotion.SelectCommand.CommandText += " UNION ALL " & _
                                        "SELECT tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, " & _
                                        "tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, " & _
                                        "'' as fldNameDepot, " & _
                                        "tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, " & _
                                        "tblSite.fldNameSite as fldNameSite, " & _
                                        "tblSprPeople.fldFio as fldFio, tblSprPeople.fldDol as fldDol, " & _
                                        "tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldPhone, " & _
                                        "tblSprSupplier.fldName as fldNameSupplier, " & _
                                        "tblSprStateOutlay.fldNameState, tblSprStateOutlay.fldColor, tblSprStateOutlay.fldR, " & _
                                        "tblSprStateOutlay.fldG, tblSprStateOutlay.fldB, tblArrivalOutlay.fldPrice, " & _
                                        "tblArrivalOutlay.fldKodSupplier, " & _
                                    "tblArrivalOutlay.fldDateLife, " & _
                                        "tblTypeOutlay.fldKodTypeOutlay, tblTypeOutlay.fldNameTypeOutlay, " & _
                                        "tblTypeOutlay.fldIcoTypeOutlay, tblModelOutlay.fldNameModelOutlay, tblMotionOutlay.fldDateMotion, " & _
                                        "tblMotionOutlay.fldQMotion, tblMotionOutlay.fldPrice2, " & _
                                        "tblMotionOutlay.fldPrice3, " & _
                                        "tblMotionOutlay.fldNote, tblMotionOutlay.fldKodMotion, tblMotionOutlay.fldKodDevice " & _
                                        "FROM " & _
                                        "tblMotionOutlay, tblArrivalOutlay, tblModelOutlay, tblTypeOutlay, " & _
                                        "tblSprStateOutlay, tblSprSupplier, tblSprPeople, tblSprFirm, tblSprShop, tblSite, " & _
                                        "tblDevice, tblSprType, tblSprModel " & _
                                        "WHERE tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay " & _
                                        "AND tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay " & _
                                        "AND tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay " & _
                                        "AND tblMotionOutlay.fldKodStateOutlay=tblSprStateOutlay.fldKodStateOutlay " & _
                                        "AND tblArrivalOutlay.fldKodSupplier=tblSprSupplier.fldKodSupplier " & _
                                        "AND tblMotionOutlay.fldKodDevice=tblDevice.fldKodDevice " & _
                                        "AND tblDevice.fldKodPeople=tblSprPeople.fldKodPeople " & _
                                        "AND tblDevice.fldKodType=tblSprType.fldKodType " & _
                                        "And tblDevice.fldKodModel=tblSprModel.fldKodModel " & _
                                        "AND tblSprPeople.fldKodSite=tblSite.fldKodSite " & _
                                        "AND tblSite.fldKodShop=tblSprShop.fldKodShop " & _
                                        "AND tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm " & _
                                        "AND tblMotionOutlay.fldDateMotion >= ? AND tblMotionOutlay.fldDateMotion < ? " & _
                                        "AND tblArrivalOutlay.fldDateLife>=? AND tblArrivalOutlay.fldDateLife<? " & _
                                         dstr1 & dldv2

        ' ORDER BY follows the last branch, so it sorts the whole union: newest motion date first,
        ' then outlay type name, then model name.
        sdaMotion.SelectCommand.CommandText += " ORDER BY tblMotionOutlay.fldDateMotion desc, tblTypeOutlay.fldNameTypeOutlay, tblModelOutlay.fldNameModelOutlay "

        SetPgr(20)

        ' The query now holds 24 ? markers, four per branch, matching the 24 date parameters set
        ' at the top. Adding or removing a branch changes that count.
        sdaMotion.Fill(ds, "tblMotionOutlay")

        Dim ico As Integer = 0

        If ds.Tables("tblMotionOutlay").Rows.Count > 0 Then
            lsv1.Hide()
            Dim pr As Integer = 0
            ' crPr spreads 75 progress points over the rows. With 300 rows it is 0.25, so row 4
            ' reports 20 + CInt(1.0) = 21 and row 300 reports 20 + 75 = 95.
            Dim crPr As Double = 75 / ds.Tables("tblMotionOutlay").Rows.Count
            Dim Drow As DataRow
            ' vv holds the 18 list columns, indices 0 to 17. Every index is written on every row,
            ' so no value carries over from the previous row.
            Dim vv(17) As String
            For Each Drow In ds.Tables("tblMotionOutlay").Rows
                pr += 1
                SetPgr(20 + CInt(pr * crPr))
                ' loadText reads the text columns, while dates, numbers and the firm, shop, site
                ' and depot names are taken straight from the row.
                vv(0) = Drow.Item("fldDateMotion")
                vv(1) = loadText(Drow, "fldNameTypeOutlay")
                vv(2) = loadText(Drow, "fldNameModelOutlay")
                vv(3) = Drow.Item("fldDateLife")
                vv(4) = Drow.Item("fldQMotion")
                vv(5) = Drow.Item("fldPrice")
                ' Column 6 is the line amount, quantity times unit price. For example, fldQMotion
                ' 3 and fldPrice 12.5 give 37.5.
                vv(6) = Drow.Item("fldQMotion") * Drow.Item("fldPrice")
                vv(7) = Drow.Item("fldPrice2")
                vv(8) = Drow.Item("fldPrice3")
                vv(9) = loadText(Drow, "fldNameState")
                vv(10) = loadText(Drow, "fldNote")
                vv(11) = Drow.Item("fldNameFirm")
                vv(12) = Drow.Item("fldNameShop")
                vv(13) = Drow.Item("fldNameSite")
                vv(14) = Drow.Item("fldNameDepot")
                ' Column 15 joins four contact fields with ', ' whenever fldFio is non-empty. For
                ' place rows these are the place fields aliased in the query, and the depot
                ' branches return '' for fldFio, so they leave the column empty.
                If Drow.Item("fldFio") <> "" Then
                    vv(15) = loadText(Drow, "fldFio") + ", " + loadText(Drow, "fldDol") + ", " + loadText(Drow, "fldAdr") + ", " + loadText(Drow, "fldPhone")
                Else
                    vv(15) = ""
                End If

                ' Column 16 describes the device as type ( model ), followed by s21, the serial
                ' number, s22 and the inventory number. Rows whose fldKodDevice is 'xxx' get an
                ' empty column.
                If Drow.Item("fldKodDevice") <> "xxx" Then
                    vv(16) = Drow.Item("fldNameType") + " ( " + Drow.Item("fldNameModel") + " )" + s21 + loadText(Drow, "fldSerNom") + s22 + loadText(Drow, "fldInvNom")
                Else
                    vv(16) = ""
                End If
                vv(17) = loadText(Drow, "fldNameSupplier")

                ' Icons are keyed by outlay type code and decoded from the fldIcoTypeOutlay bytes
                ' only the first time a code is met, so all rows of one type share a single image.
                If iml1.Images.Item(Drow.Item("fldKodTypeOutlay")) Is Nothing Then
                    iml1.Images.Add(Drow.Item("fldKodTypeOutlay"), Image.FromStream(New System.IO.MemoryStream(CType(Drow.Item("fldIcoTypeOutlay"), Byte()))))
                End If

                ' The item's image key is the same type-code string used as the image-list key
                ' above, and Tag keeps fldKodMotion for the row.
                Dim it As ListViewItem = New ListViewItem(vv, Drow.Item("fldKodTypeOutlay").ToString)
                it.Tag = Drow.Item("fldKodMotion")

                ' States with fldColor set paint the row with their own R, G and B components;
                ' other rows keep the default back colour.
                If Drow.Item("fldColor") = True Then
                    it.BackColor = Color.FromArgb(Drow.Item("fldR"), Drow.Item("fldG"), Drow.Item("fldB"))
                End If

                lsv1.Items.Add(it)

            Next

            ' The context menu is attached only when rows came back. With an empty result it is
            ' removed and MsgShow is called with s23 and s24 instead.
            lsv1.ContextMenuStrip = ContextMenuStrip1

        Else
            lsv1.ContextMenuStrip = Nothing
            MsgShow(Me, s23, 0, s24)
        End If

        ' Progress is set to 100 even when no rows came back, and ClearPgr resets the bar at the
        ' end.
        SetPgr(100)

        ' The first item is selected and the list takes focus, so the keyboard starts on the
        ' newest motion.
        If lsv1.Items.Count > 0 Then
            lsv1.Items(0).Selected = True
            lsv1.Select()
        End If

        ' Show undoes the Hide done before the rows were added; with an empty result the list was
        ' never hidden.
        lsv1.Show()

        ' ds is emptied again once every row has become a ListViewItem, because the items hold
        ' their own strings and the list no longer reads from it.
        ds.Clear()

        Me.Cursor = Cursors.Default

        ClearPgr()

    End Sub

End Class
