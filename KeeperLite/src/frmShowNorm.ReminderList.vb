' Loads the norm list for the current filter and colours each norm by how its actual quantity
' compares with its norm and critical values. refr1 first shows only the filter controls for
' whichever of person, place or depot was preset ("xxx" means not set), then builds a WHERE
' fragment from strKodNormF. That fragment is appended to two UNION ALL queries: one for the norms
' with their owner and item names, and one for the actual quantities per norm. It then fills ds,
' joins the two tables row by row into lsv1 and drives the progress bar from 20 to 100. Finally it
' either selects the first item or blanks the editing fields.
Partial Public Class frmShowNorm

    Inherits Keeperlite.Parent
    ''' <summary>
    ''' Rebuilds lsv1 from scratch on every call; ds, lsv1 and iml1 are cleared first, so repeated
    ''' calls never accumulate rows or icons.
    ''' </summary>
    Private Sub refr1()
        SetPgr(20)
        GroupBox3.Visible = False
        ' With a preset person, the owner text is read from tblSprPeople and the place and depot
        ' pickers are hidden. If more than one code is preset, each later block also hides the
        ' controls shown by the earlier ones.
        If strKodPeopleF <> "xxx" Then
            cPeople.Checked = True
            txtPeople.Tag = strKodPeopleF
            ' Single quotes in the code are doubled, so a code containing an apostrophe still
            ' yields valid SQL.
            txtPeople.Text = tblCommand1("SELECT fldFio+', '+fldDol+', '+fldAdr+', '+fldPhone FROM tblSprPeople WHERE fldKodPeople='" & Replace(strKodPeopleF, "'", "''") & "' ")
            Button4.Visible = False
            cPlace.Visible = False
            txtPlace.Visible = False
            Button3.Visible = False
            Label9.Visible = False
            cDepot.Visible = False
            txtDepot.Visible = False
            Button10.Visible = False
            Label11.Visible = False
        End If
        If strKodPlaceF <> "xxx" Then
            cPlace.Checked = True
            txtPlace.Tag = strKodPlaceF
            txtPlace.Text = tblCommand1("SELECT fldName+', '+fldHar+', '+fldAdr+', '+fldNetName FROM tblSprPlace WHERE fldKodPlace='" & Replace(strKodPlaceF, "'", "''") & "' ")
            Button3.Visible = False
            cPeople.Visible = False
            txtPeople.Visible = False
            Button4.Visible = False
            Label10.Visible = False
            cDepot.Visible = False
            txtDepot.Visible = False
            Button10.Visible = False
            Label11.Visible = False
        End If
        If strKodDepotF <> "xxx" Then
            cDepot.Checked = True
            txtDepot.Tag = strKodDepotF
            txtDepot.Text = tblCommand1("SELECT tblSprDepot.fldName+', '+tblSprDepot.fldAdr FROM tblSprDepot where fldKodDepot='" & Replace(strKodDepotF, "'", "''") & "' ")
            Button10.Visible = False
            cPeople.Visible = False
            txtPeople.Visible = False
            Button4.Visible = False
            Label10.Visible = False
            cPlace.Visible = False
            txtPlace.Visible = False
            Button3.Visible = False
            Label9.Visible = False
        End If

        ' Both tables in ds are emptied before refilling, because Fill would otherwise append to
        ' the rows from the previous call.
        ds.Clear()
        lsv1.Items.Clear()
        iml1.Images.Clear()
        ToolTip2.SetToolTip(lsv1, "")
        Dim sSos As String = ""
        ' sSos is appended to every SELECT in both queries, because each SELECT has its own WHERE.
        ' Any value of strKodNormF not listed here leaves sSos empty; such a value also matches no
        ' branch of the later Select Case, so the list stays empty.
        Select Case strKodNormF
            Case "0"
                ' Mode "0" keeps only norms whose depot, place and person codes all equal the
                ' current ones, "xxx" included. A norm for a given person therefore matches only
                ' if its place and depot are also "xxx".
                sSos = " AND tblNorm.fldKodDepot='" & Replace(strKodDepotF, "'", "''") & "' AND tblNorm.fldKodPlace='" & Replace(strKodPlaceF, "'", "''") & "' AND tblNorm.fldKodPeople='" & Replace(strKodPeopleF, "'", "''") & "' "
            Case "3"
                ' Modes "3" and "4" keep device norms (type or model set); modes "5" and "6" keep
                ' outlay norms. The split between norm and critical rows is made later by colour.
                sSos = " AND (tblNorm.fldKodType<>'xxx' OR tblNorm.fldKodModel<>'xxx') "
            Case "4"
                sSos = " AND (tblNorm.fldKodType<>'xxx' OR tblNorm.fldKodModel<>'xxx') "
            Case "5"
                sSos = " AND (tblNorm.fldKodTypeOutlay<>'xxx' OR tblNorm.fldKodModelOutlay<>'xxx') "
            Case "6"
                sSos = " AND (tblNorm.fldKodTypeOutlay<>'xxx' OR tblNorm.fldKodModelOutlay<>'xxx') "
        End Select

        ' There are twelve SELECTs: outlay type, outlay model, device type and device model, each
        ' joined to person, place or depot. Every SELECT aliases its columns to the same names so
        ' UNION ALL can stack them. Place rows put fldName, fldHar and fldNetName into fldFio,
        ' fldDol and fldPhone. Depot rows leave fldDol and fldPhone empty, and type-level rows
        ' leave the model name empty.
        da1.SelectCommand.CommandText = "select tblTypeOutlay.fldIcoTypeOutlay as fldIco, tblTypeOutlay.fldKodTypeOutlay as fldKodImage, '' as fldNameModelOutlay, tblSprPeople.fldFio as fldFio, tblSprPeople.fldDol as fldDol, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldPhone, tblTypeOutlay.fldNameTypeOutlay as fldNameTypeOutlay, tblNorm.fldKodPlace, tblNorm.fldKodPeople, tblNorm.fldKodDepot, tblNorm.fldOK, tblNorm.fldNameNorm, tblNorm.fldKodTypeOutlay, tblNorm.fldKodModelOutlay, tblNorm.fldKodType, tblNorm.fldKodModel, tblNorm.fldNote, tblNorm.fldKodNorm, tblNorm.fldCRValue, tblNorm.fldNorm from tblNorm, tblTypeOutlay, tblSprPeople where tblNorm.fldKodTypeOutlay=tblTypeOutlay.fldKodTypeOutlay and tblNorm.fldKodPeople=tblSprPeople.fldKodPeople " & sSos
        da1.SelectCommand.CommandText += " union all select tblTypeOutlay.fldIcoTypeOutlay as fldIco, tblTypeOutlay.fldKodTypeOutlay as fldKodImage, '' as fldNameModelOutlay, tblSprPlace.fldName as fldFio, tblSprPlace.fldHar as fldDol, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldPhone, tblTypeOutlay.fldNameTypeOutlay as fldNameTypeOutlay, tblNorm.fldKodPlace, tblNorm.fldKodPeople, tblNorm.fldKodDepot, tblNorm.fldOK, tblNorm.fldNameNorm, tblNorm.fldKodTypeOutlay, tblNorm.fldKodModelOutlay, tblNorm.fldKodType, tblNorm.fldKodModel, tblNorm.fldNote, tblNorm.fldKodNorm, tblNorm.fldCRValue, tblNorm.fldNorm from tblNorm, tblTypeOutlay, tblSprPlace where tblNorm.fldKodTypeOutlay=tblTypeOutlay.fldKodTypeOutlay and tblNorm.fldKodPlace=tblSprPlace.fldKodPlace " & sSos
        da1.SelectCommand.CommandText += " union all select tblTypeOutlay.fldIcoTypeOutlay as fldIco, tblTypeOutlay.fldKodTypeOutlay as fldKodImage, '' as fldNameModelOutlay, tblSprDepot.fldName as fldFio, '' as fldDol, tblSprDepot.fldAdr as fldAdr, '' as fldPhone, tblTypeOutlay.fldNameTypeOutlay as fldNameTypeOutlay, tblNorm.fldKodPlace, tblNorm.fldKodPeople, tblNorm.fldKodDepot, tblNorm.fldOK, tblNorm.fldNameNorm, tblNorm.fldKodTypeOutlay, tblNorm.fldKodModelOutlay, tblNorm.fldKodType, tblNorm.fldKodModel, tblNorm.fldNote, tblNorm.fldKodNorm, tblNorm.fldCRValue, tblNorm.fldNorm from tblNorm, tblTypeOutlay, tblSprDepot where tblNorm.fldKodTypeOutlay=tblTypeOutlay.fldKodTypeOutlay and tblNorm.fldKodDepot=tblSprDepot.fldKodDepot " & sSos
        da1.SelectCommand.CommandText += " union all select tblTypeOutlay.fldIcoTypeOutlay as fldIco, tblTypeOutlay.fldKodTypeOutlay as fldKodImage, tblModelOutlay.fldNameModelOutlay as fldNameModelOutlay, tblSprPeople.fldFio as fldFio, tblSprPeople.fldDol as fldDol, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldPhone, tblTypeOutlay.fldNameTypeOutlay as fldNameTypeOutlay, tblNorm.fldKodPlace, tblNorm.fldKodPeople, tblNorm.fldKodDepot, tblNorm.fldOK, tblNorm.fldNameNorm, tblNorm.fldKodTypeOutlay, tblNorm.fldKodModelOutlay, tblNorm.fldKodType, tblNorm.fldKodModel, tblNorm.fldNote, tblNorm.fldKodNorm, tblNorm.fldCRValue, tblNorm.fldNorm from tblNorm, tblTypeOutlay, tblSprPeople, tblModelOutlay where tblNorm.fldKodModelOutlay=tblModelOutlay.fldKodModelOutlay and tblNorm.fldKodPeople=tblSprPeople.fldKodPeople and tblTypeOutlay.fldKodTypeOutlay=tblModelOutlay.fldKodTypeOutlay " & sSos
        da1.SelectCommand.CommandText += " union all select tblTypeOutlay.fldIcoTypeOutlay as fldIco, tblTypeOutlay.fldKodTypeOutlay as fldKodImage, tblModelOutlay.fldNameModelOutlay as fldNameModelOutlay, tblSprPlace.fldName as fldFio, tblSprPlace.fldHar as fldDol, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldPhone, tblTypeOutlay.fldNameTypeOutlay as fldNameTypeOutlay, tblNorm.fldKodPlace, tblNorm.fldKodPeople, tblNorm.fldKodDepot, tblNorm.fldOK, tblNorm.fldNameNorm, tblNorm.fldKodTypeOutlay, tblNorm.fldKodModelOutlay, tblNorm.fldKodType, tblNorm.fldKodModel, tblNorm.fldNote, tblNorm.fldKodNorm, tblNorm.fldCRValue, tblNorm.fldNorm from tblNorm, tblTypeOutlay, tblSprPlace, tblModelOutlay where tblNorm.fldKodModelOutlay=tblModelOutlay.fldKodModelOutlay and tblNorm.fldKodPlace=tblSprPlace.fldKodPlace and tblTypeOutlay.fldKodTypeOutlay=tblModelOutlay.fldKodTypeOutlay " & sSos
        da1.SelectCommand.CommandText += " union all select tblTypeOutlay.fldIcoTypeOutlay as fldIco, tblTypeOutlay.fldKodTypeOutlay as fldKodImage, tblModelOutlay.fldNameModelOutlay as fldNameModelOutlay, tblSprDepot.fldName as fldFio, '' as fldDol, tblSprDepot.fldAdr as fldAdr, '' as fldPhone, tblTypeOutlay.fldNameTypeOutlay as fldNameTypeOutlay, tblNorm.fldKodPlace, tblNorm.fldKodPeople, tblNorm.fldKodDepot, tblNorm.fldOK, tblNorm.fldNameNorm, tblNorm.fldKodTypeOutlay, tblNorm.fldKodModelOutlay, tblNorm.fldKodType, tblNorm.fldKodModel, tblNorm.fldNote, tblNorm.fldKodNorm, tblNorm.fldCRValue, tblNorm.fldNorm from tblNorm, tblTypeOutlay, tblSprDepot, tblModelOutlay where tblNorm.fldKodModelOutlay=tblModelOutlay.fldKodModelOutlay and tblNorm.fldKodDepot=tblSprDepot.fldKodDepot and tblTypeOutlay.fldKodTypeOutlay=tblModelOutlay.fldKodTypeOutlay " & sSos

        ' Device norms reuse the outlay column names: fldNameType lands in fldNameTypeOutlay and
        ' fldIcoType in fldIco. The display loop can therefore read one set of columns for both
        ' kinds.
        da1.SelectCommand.CommandText += " union all select tblSprType.fldIcoType as fldIco, tblSprType.fldKodType as fldKodImage, '' as fldNameModelOutlay, tblSprPeople.fldFio as fldFio, tblSprPeople.fldDol as fldDol, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldPhone, tblSprType.fldNameType as fldNameTypeOutlay, tblNorm.fldKodPlace, tblNorm.fldKodPeople, tblNorm.fldKodDepot, tblNorm.fldOK, tblNorm.fldNameNorm, tblNorm.fldKodTypeOutlay, tblNorm.fldKodModelOutlay, tblNorm.fldKodType, tblNorm.fldKodModel, tblNorm.fldNote, tblNorm.fldKodNorm, tblNorm.fldCRValue, tblNorm.fldNorm from tblNorm, tblSprType, tblSprPeople where tblNorm.fldKodType=tblSprType.fldKodType and tblNorm.fldKodPeople=tblSprPeople.fldKodPeople " & sSos
        da1.SelectCommand.CommandText += " union all select tblSprType.fldIcoType as fldIco, tblSprType.fldKodType as fldKodImage, '' as fldNameModelOutlay, tblSprPlace.fldName as fldFio, tblSprPlace.fldHar as fldDol, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldPhone, tblSprType.fldNameType as fldNameTypeOutlay, tblNorm.fldKodPlace, tblNorm.fldKodPeople, tblNorm.fldKodDepot, tblNorm.fldOK, tblNorm.fldNameNorm, tblNorm.fldKodTypeOutlay, tblNorm.fldKodModelOutlay, tblNorm.fldKodType, tblNorm.fldKodModel, tblNorm.fldNote, tblNorm.fldKodNorm, tblNorm.fldCRValue, tblNorm.fldNorm from tblNorm, tblSprType, tblSprPlace where tblNorm.fldKodType=tblSprType.fldKodType and tblNorm.fldKodPlace=tblSprPlace.fldKodPlace " & sSos
        da1.SelectCommand.CommandText += " union all select tblSprType.fldIcoType as fldIco, tblSprType.fldKodType as fldKodImage, '' as fldNameModelOutlay, tblSprDepot.fldName as fldFio, '' as fldDol, tblSprDepot.fldAdr as fldAdr, '' as fldPhone, tblSprType.fldNameType as fldNameTypeOutlay, tblNorm.fldKodPlace, tblNorm.fldKodPeople, tblNorm.fldKodDepot, tblNorm.fldOK, tblNorm.fldNameNorm, tblNorm.fldKodTypeOutlay, tblNorm.fldKodModelOutlay, tblNorm.fldKodType, tblNorm.fldKodModel, tblNorm.fldNote, tblNorm.fldKodNorm, tblNorm.fldCRValue, tblNorm.fldNorm from tblNorm, tblSprType, tblSprDepot where tblNorm.fldKodType=tblSprType.fldKodType and tblNorm.fldKodDepot=tblSprDepot.fldKodDepot " & sSos

        da1.SelectCommand.CommandText += " union all select tblSprType.fldIcoType as fldIco, tblSprType.fldKodType as fldKodImage, tblSprModel.fldNameModel as fldNameModelOutlay, tblSprPeople.fldFio as fldFio, tblSprPeople.fldDol as fldDol, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldPhone, tblSprType.fldNameType as fldNameTypeOutlay, tblNorm.fldKodPlace, tblNorm.fldKodPeople, tblNorm.fldKodDepot, tblNorm.fldOK, tblNorm.fldNameNorm, tblNorm.fldKodTypeOutlay, tblNorm.fldKodModelOutlay, tblNorm.fldKodType, tblNorm.fldKodModel, tblNorm.fldNote, tblNorm.fldKodNorm, tblNorm.fldCRValue, tblNorm.fldNorm from tblNorm, tblSprType, tblSprPeople, tblSprModel where tblNorm.fldKodModel=tblSprModel.fldKodModel and tblNorm.fldKodPeople=tblSprPeople.fldKodPeople and tblSprType.fldKodType=tblSprModel.fldKodType " & sSos
        da1.SelectCommand.CommandText += " union all select tblSprType.fldIcoType as fldIco, tblSprType.fldKodType as fldKodImage, tblSprModel.fldNameModel as fldNameModelOutlay, tblSprPlace.fldName as fldFio, tblSprPlace.fldHar as fldDol, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldPhone, tblSprType.fldNameType as fldNameTypeOutlay, tblNorm.fldKodPlace, tblNorm.fldKodPeople, tblNorm.fldKodDepot, tblNorm.fldOK, tblNorm.fldNameNorm, tblNorm.fldKodTypeOutlay, tblNorm.fldKodModelOutlay, tblNorm.fldKodType, tblNorm.fldKodModel, tblNorm.fldNote, tblNorm.fldKodNorm, tblNorm.fldCRValue, tblNorm.fldNorm from tblNorm, tblSprType, tblSprPlace, tblSprModel where tblNorm.fldKodModel=tblSprModel.fldKodModel and tblNorm.fldKodPlace=tblSprPlace.fldKodPlace and tblSprType.fldKodType=tblSprModel.fldKodType " & sSos
        da1.SelectCommand.CommandText += " union all select tblSprType.fldIcoType as fldIco, tblSprType.fldKodType as fldKodImage, tblSprModel.fldNameModel as fldNameModelOutlay, tblSprDepot.fldName as fldFio, '' as fldDol, tblSprDepot.fldAdr as fldAdr, '' as fldPhone, tblSprType.fldNameType as fldNameTypeOutlay, tblNorm.fldKodPlace, tblNorm.fldKodPeople, tblNorm.fldKodDepot, tblNorm.fldOK, tblNorm.fldNameNorm, tblNorm.fldKodTypeOutlay, tblNorm.fldKodModelOutlay, tblNorm.fldKodType, tblNorm.fldKodModel, tblNorm.fldNote, tblNorm.fldKodNorm, tblNorm.fldCRValue, tblNorm.fldNorm from tblNorm, tblSprType, tblSprDepot, tblSprModel where tblNorm.fldKodModel=tblSprModel.fldKodModel and tblNorm.fldKodDepot=tblSprDepot.fldKodDepot and tblSprType.fldKodType=tblSprModel.fldKodType " & sSos

        ' The sort by norm name is the order in which items are added to lsv1.
        da1.SelectCommand.CommandText += " order by tblNorm.fldNameNorm "
        da1.Fill(ds, "tblNorm1")
        SetPgr(30)

        ' Actual quantities per norm come from four grouped SELECTs. Outlay norms sum fldQMotion
        ' over movements of matching arrivals, and device norms count matching devices. In every
        ' case the movement or device must carry the same person, place and depot codes as the
        ' norm. Type-level norms (model "xxx") match on type, and model-level norms match on
        ' model.
        da2.SelectCommand.CommandText = "select sum(tblMotionOutlay.fldQMotion) as s, tblNorm.fldKodNorm FROM tblNorm, tblMotionOutlay, tblArrivalOutlay WHERE tblNorm.fldKodTypeOutlay=tblArrivalOutlay.fldKodTypeOutlay AND tblNorm.fldKodModelOutlay='xxx' AND tblMotionOutlay.fldKodArrivalOutlay=tblArrivalOutlay.fldKodArrivalOutlay AND tblMotionOutlay.fldKodPeople=tblNorm.fldKodPeople AND tblMotionOutlay.fldKodPlace=tblNorm.fldKodPlace AND tblMotionOutlay.fldKodDepot=tblNorm.fldKodDepot " & sSos & " GROUP BY fldKodNorm "
        da2.SelectCommand.CommandText += " UNION ALL select sum(tblMotionOutlay.fldQMotion) as s, tblNorm.fldKodNorm FROM tblNorm, tblMotionOutlay, tblArrivalOutlay WHERE tblNorm.fldKodModelOutlay=tblArrivalOutlay.fldKodModelOutlay AND tblMotionOutlay.fldKodArrivalOutlay=tblArrivalOutlay.fldKodArrivalOutlay AND tblMotionOutlay.fldKodPeople=tblNorm.fldKodPeople AND tblMotionOutlay.fldKodPlace=tblNorm.fldKodPlace AND tblMotionOutlay.fldKodDepot=tblNorm.fldKodDepot " & sSos & " GROUP BY fldKodNorm "
        da2.SelectCommand.CommandText += " UNION ALL SELECT COUNT(tblDevice.fldKodDevice) as s, tblNorm.fldKodNorm FROM tblNorm, tblDevice WHERE tblNorm.fldKodType=tblDevice.fldKodType AND tblNorm.fldKodModel='xxx' AND tblNorm.fldKodPeople=tblDevice.fldKodPeople AND tblNorm.fldKodPlace=tblDevice.fldKodPlace AND tblNorm.fldKodDepot=tblDevice.fldKodDepot " & sSos & " GROUP BY fldKodNorm "
        da2.SelectCommand.CommandText += " UNION ALL SELECT COUNT(tblDevice.fldKodDevice) as s, tblNorm.fldKodNorm FROM tblNorm, tblDevice WHERE tblNorm.fldKodModel=tblDevice.fldKodModel AND tblNorm.fldKodPeople=tblDevice.fldKodPeople AND tblNorm.fldKodPlace=tblDevice.fldKodPlace AND tblNorm.fldKodDepot=tblDevice.fldKodDepot " & sSos & " GROUP BY fldKodNorm "
        da2.SelectCommand.CommandText += " ORDER BY fldKodNorm "
        ' tblNorm2 holds at most the rows these SELECTs produce, keyed by fldKodNorm. A norm with
        ' no movements or devices has no row there.
        da2.Fill(ds, "tblNorm2")

        SetPgr(40)
        Dim drr() As DataRow
        Dim sst As String
        Dim ssort As String
        Dim lvi As ListViewItem
        Dim drw As DataRow
        Dim i As Integer
        Dim proc As Double
        Dim i1 As Integer = 0
        If ds.Tables("tblNorm1").Rows.Count > 0 Then
            i = 0
            proc = 0
            ' The 55 percent of the bar between 40 and 95 is spread over the rows. With 11 rows,
            ' proc is 5, row i sets 40+5i, and the last row reaches 95 before the final 100.
            proc = 55 / ds.Tables("tblNorm1").Rows.Count
            ' The nine strings become the list columns in order: active flag, name, item, norm,
            ' critical value, actual, difference, owner and note.
            Dim str(8) As String
            For Each drw1 As DataRow In ds.Tables("tblNorm1").Rows
                drw = drw1
                i = i + 1
                SetPgr(40 + CInt(i * proc))
                str(0) = drw("fldOK")
                str(1) = loadText(drw, "fldNameNorm")
                ' Both branches read the same aliased columns. They differ only in which code
                ' decides whether the model name is appended in brackets, e.g. "Type ( Model ) ".
                If drw("fldKodTypeOutlay") <> "xxx" Or drw("fldKodModelOutlay") <> "xxx" Then
                    str(2) = loadText(drw, "fldNameTypeOutlay")
                    If drw("fldKodModelOutlay") <> "xxx" Then str(2) = str(2) + " ( " + loadText(drw, "fldNameModelOutlay") + " ) "
                Else
                    str(2) = loadText(drw, "fldNameTypeOutlay")
                    If drw("fldKodModel") <> "xxx" Then str(2) = str(2) + " ( " + loadText(drw, "fldNameModelOutlay") + " ) "
                End If
                str(3) = drw("fldNorm")
                str(4) = drw("fldCRValue")

                ' Uses the norm code to find its actual quantity in tblNorm2; only the first
                ' matching row is used.
                sst = "fldKodNorm = '" + drw("fldKodNorm") + "'"
                ssort = ""
                drr = ds.Tables("tblNorm2").Select(sst, ssort, DataViewRowState.CurrentRows)
                If drr.Length > 0 Then
                    str(5) = drr(0)("s")
                Else
                    str(5) = ""
                End If
                ' A missing actual becomes "0" so that the CDbl conversions below and in the
                ' colouring succeed.
                If str(5) = "" Then str(5) = "0"

                'add Faktor
                str(6) = CDbl(str(5)) - CDbl(str(3))

                'if Depot
                If drw("fldKodDepot") = "xxx" Then
                    str(7) = drw("fldFio") + ", " + drw("fldDol") + ", " + drw("fldAdr") + ", " + drw("fldPhone")
                Else
                    str(7) = drw("fldFio") + ", " + drw("fldAdr")
                End If
                str(8) = loadText(drw, "fldNote")

                ' Each icon is decoded from the byte column only the first time its fldKodImage
                ' key appears. Later rows with the same type just reference the key passed to the
                ' ListViewItem constructor.
                If Not iml1.Images.Item(drw("fldKodImage")) Is Nothing Then
                Else
                    iml1.Images.Add(drw("fldKodImage"), Image.FromStream(New System.IO.MemoryStream(CType(drw("fldIco"), Byte()))))
                End If
                lvi = New ListViewItem(str, drw("fldKodImage").ToString())
                ' The norm code is kept on the item so a selected row can be mapped back to its
                ' tblNorm record.
                lvi.Tag = drw("fldKodNorm")

                ' Only active norms get a colour. For example, norm 10 and critical 3: actual 5
                ' gives the norm colour (10>5 and 3<=5), and actual 2 gives the critical colour
                ' (3>2). Actual 12 leaves the default colour. Outlay and device norms use separate
                ' colour pairs.
                If drw("fldOK") = True Then
                    If CDbl(str(3)) > CDbl(str(5)) And CDbl(str(4)) <= CDbl(str(5)) Then
                        If drw("fldKodTypeOutlay") <> "xxx" Or drw("fldKodModelOutlay") <> "xxx" Then
                            lvi.BackColor = POutlayNormColor
                        Else
                            lvi.BackColor = PDeviceNormColor
                        End If
                    ElseIf CDbl(str(4)) > CDbl(str(5)) Then
                        If drw("fldKodTypeOutlay") <> "xxx" Or drw("fldKodModelOutlay") <> "xxx" Then
                            lvi.BackColor = POutlayCrVColor
                        Else
                            lvi.BackColor = PDeviceCrVColor
                        End If
                    End If
                End If

                ' Filter modes are applied through the colour just assigned. Mode "0" adds every
                ' row, while modes "3" to "6" add only rows with one specific colour. Inactive
                ' norms and norms already met are therefore never shown in those modes.
                Select Case strKodNormF
                    Case "0"
                        lsv1.Items.Add(lvi)
                    Case "3"
                        If lvi.BackColor = PDeviceNormColor Then lsv1.Items.Add(lvi)
                    Case "4"
                        If lvi.BackColor = PDeviceCrVColor Then lsv1.Items.Add(lvi)
                    Case "5"
                        If lvi.BackColor = POutlayNormColor Then lsv1.Items.Add(lvi)
                    Case "6"
                        If lvi.BackColor = POutlayCrVColor Then lsv1.Items.Add(lvi)
                End Select



            Next drw1
        End If
        SetPgr(100)

        ' When the list has items, the first one is selected and the list is focused.
        If lsv1.Items.Count > 0 Then
            lsv1.Items.Item(0).Selected = True
            lsv1.Select()

        Else
            ' With no items, the editing fields are reset: text is blanked, numbers set to 0, the
            ' active box checked and every code Tag set back to "xxx". Focus moves to Button7.
            txtNameNorm.Text = EmptyString
            txtNote.Text = EmptyString
            txtModelOutlay.Text = EmptyString
            txtModelOutlay.Tag = "xxx"
            checkOK.Checked = True
            txtNorm.Text = 0
            txtCRValue.Text = 0
            txtModelDevice.Text = EmptyString
            txtModelDevice.Tag = "xxx"
            tPlace.Text = EmptyString
            tPlace.Tag = "xxx"
            tPeople.Text = EmptyString
            tPeople.Tag = "xxx"
            tDepot.Text = EmptyString
            tDepot.Tag = "xxx"
            tModelOutlay.Text = EmptyString
            tModelOutlay.Tag = "xxx"
            tModelDevice.Text = EmptyString
            tModelDevice.Tag = "xxx"
            Button7.Select()
        End If

        ' ds is emptied once the list is built; the items already hold their strings, so the
        ' fetched rows are not kept between refreshes.
        ds.Clear()
        ClearPgr()
    End Sub
End Class
