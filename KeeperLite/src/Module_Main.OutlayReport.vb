' Loads outlay arrival records and their motion records from an OLE DB database into one DataSet.
' All inputs come from module-level state: the connection string, the kShow mode flag, two date
' ranges and the filter strings. Queries run only when TypeOfVersion is "0". The arrival query
' fills "tblArrivalOutlay" first, then a six-branch UNION ALL query fills "tblMotionOutlay" with
' every movement dated inside a second range. With kShow at 0, arrivals are filtered by date, bill
' fields and strWhere; otherwise arrivals are grouped and both queries take s_where. On exit
' strWhere is always cleared, and kShow ends at 0 whenever the queries ran, so a filter or grouped
' mode must be set again before each call.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Partial Module Module_Main
    ''' <summary>
    ''' f is only used to switch its cursor. The date bounds come from d_x1/d_x2 for arrivals and
    ''' d_x1_r/d_x2_r for motions. A blank lower bound falls back to d_Def, but each upper bound is
    ''' passed through CDate with no fallback, so it must hold text CDate can convert.
    ''' </summary>
    Public Sub excelOutlay(ByRef f As System.Windows.Forms.Form)
        Dim n As Integer
        ' Receives two tables named after their source tables. Both tables carry
        ' fldKodArrivalOutlay, so motion rows can be matched to their arrival row.
        Dim MyDS As DataSet = New Data.DataSet
        ' Records at entry that the grouped mode was taken. It is read at the end of the method
        ' because kShow itself is reset to 0 before then.
        Dim DataFill As Boolean = False
        If TypeOfVersion = "0" Then
            ' The connection is not opened here. Each Fill opens it if it is closed and closes it
            ' again afterwards.
            Dim con As OleDbConnection = New OleDbConnection(S_Con)
            Dim cb, cb1 As OleDbCommandBuilder
            ' This is the base arrival query, with no WHERE yet. The detailed branch appends to
            ' it, while the grouped branch replaces it entirely. All four joins are inner, so an
            ' arrival whose type, model, supplier or unit key has no matching lookup row is left
            ' out. Lookup keys are selected alongside the names so each row still carries its ids.
            Dim query As String = "SELECT tblTypeOutlay.fldNameTypeOutlay, tblModelOutlay.fldNameModelOutlay, tblArrivalOutlay.fldBillNom, tblArrivalOutlay.fldBillDate, " &
                    "tblArrivalOutlay.fldPayNom, tblArrivalOutlay.fldWayBillNom,tblArrivalOutlay.fldPayDate, tblArrivalOutlay.fldWayBillDate, tblArrivalOutlay.fldPrice, " &
                    "tblArrivalOutlay.fldQuantity, tblArrivalOutlay.fldSum, tblArrivalOutlay.fldDate, tblArrivalOutlay.fldOperator, " &
                    "tblArrivalOutlay.fldNote, tblArrivalOutlay.fldRest, tblEdizm.fldName AS fldNameEdizm, " &
                    "tblSprSupplier.fldName AS fldNameSupplier, tblArrivalOutlay.fldKodArrivalOutlay, tblEdizm.fldKodEdizm, tblModelOutlay.fldKodModelOutlay, tblSprSupplier.fldKodSupplier, tblTypeOutlay.fldKodTypeOutlay " &
                    "FROM (((tblArrivalOutlay INNER JOIN tblTypeOutlay ON tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay) INNER JOIN tblModelOutlay ON tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay) INNER JOIN tblSprSupplier ON tblArrivalOutlay.fldKodSupplier = tblSprSupplier.fldKodSupplier) INNER JOIN tblEdizm ON tblArrivalOutlay.fldKodEdizm = tblEdizm.fldKodEdizm "
            ' The adapter's SelectCommand holds its own copy of the text. The branches below edit
            ' that command text, not the query variable.
            Dim DA As OleDbDataAdapter = New OleDbDataAdapter(query, con)
            ' kShow = 0 is the detailed mode. Any other value selects the grouped mode, which
            ' lists only arrivals that have motion rows.
            If kShow = 0 Then
                ' OLE DB placeholders are bound by position. Each optional clause adds a ? exactly
                ' when the matching parameter is added below under the same Trim test. Example:
                ' billNom "15" with a blank billDate gives three placeholders, in order:
                ' from-date, to-date, bill number.
                DA.SelectCommand.CommandText = DA.SelectCommand.CommandText + " WHERE (tblArrivalOutlay.fldDate >= ?) AND (tblArrivalOutlay.fldDate <= ?) " + IIf(Trim(billNom) <> "", " AND tblArrivalOutlay.fldBillNom=?", "") + IIf(Trim(billDate) <> "", " AND tblArrivalOutlay.fldBillDate=?", "")
                ' strWhere is spliced in as raw SQL after the bill clauses, so it must be a whole
                ' condition without a leading AND. It gets no parameter of its own, so it must
                ' contain no placeholder. The ORDER BY is written in both branches because it has
                ' to follow the optional condition.
                If Trim(strWhere) <> "" Then
                    DA.SelectCommand.CommandText = DA.SelectCommand.CommandText & " AND " & strWhere & " ORDER BY tblArrivalOutlay.fldDate, tblArrivalOutlay.fldKodTypeOutlay, tblArrivalOutlay.fldKodModelOutlay"
                Else
                    DA.SelectCommand.CommandText = DA.SelectCommand.CommandText & " ORDER BY tblArrivalOutlay.fldDate, tblArrivalOutlay.fldKodTypeOutlay, tblArrivalOutlay.fldKodModelOutlay"
                End If
            Else
                DataFill = True
                ' The grouped query inner-joins tblMotionOutlay, so an arrival appears only if it
                ' has at least one motion, and the join repeats it once per motion. Grouping on
                ' the arrival key, date, type and model folds those rows back together. Every
                ' non-grouped column must be aggregated, so max() carries each field through under
                ' an alias. The result has the same 22 column names as the detailed query, in a
                ' different order.
                DA.SelectCommand.CommandText = "SELECT max(tblTypeOutlay.fldNameTypeOutlay) as fldNameTypeOutlay, max(tblModelOutlay.fldNameModelOutlay) as fldNameModelOutlay, max(tblArrivalOutlay.fldBillNom) as fldBillNom, " &
                    "max(tblArrivalOutlay.fldPayDate) as fldPayDate, max(tblArrivalOutlay.fldBillDate) as fldBillDate, " &
                    "max(tblArrivalOutlay.fldPayNom) as fldPayNom, max(tblArrivalOutlay.fldWayBillNom) as fldWayBillNom, " &
                    "tblArrivalOutlay.fldKodTypeOutlay, max(tblArrivalOutlay.fldWayBillDate) as fldWayBillDate, max(tblArrivalOutlay.fldPrice) as fldPrice, " &
                    "max(tblArrivalOutlay.fldQuantity) as fldQuantity, max(tblArrivalOutlay.fldSum) as fldSum, tblArrivalOutlay.fldDate, max(tblArrivalOutlay.fldOperator) as fldOperator, " &
                    "max(tblArrivalOutlay.fldNote) as fldNote, max(tblArrivalOutlay.fldRest) as fldRest, max(tblEdizm.fldName) AS fldNameEdizm, " &
                    "max(tblSprSupplier.fldName) AS fldNameSupplier, tblArrivalOutlay.fldKodArrivalOutlay, " &
                    "max(tblEdizm.fldKodEdizm) as fldKodEdizm, max(tblModelOutlay.fldKodModelOutlay) as fldKodModelOutlay, max(tblSprSupplier.fldKodSupplier) as fldKodSupplier " &
                    "FROM ((((tblArrivalOutlay INNER JOIN tblMotionOutlay ON tblArrivalOutlay.fldKodArrivalOutlay=tblMotionOutlay.fldKodArrivalOutlay) " &
                    "INNER JOIN tblTypeOutlay ON tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay) INNER JOIN tblModelOutlay " &
                    "ON tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay) INNER JOIN " &
                    "tblSprSupplier ON tblArrivalOutlay.fldKodSupplier = tblSprSupplier.fldKodSupplier) " &
                    "INNER JOIN tblEdizm ON tblArrivalOutlay.fldKodEdizm = tblEdizm.fldKodEdizm " &
                    "WHERE (tblArrivalOutlay.fldDate >= ?) AND (tblArrivalOutlay.fldDate <= ?) "
                ' s_where sits right after the date range and before GROUP BY, so it must be empty
                ' or begin with its own AND. This mode uses only the two date placeholders; the
                ' bill filters and strWhere are not applied.
                DA.SelectCommand.CommandText = DA.SelectCommand.CommandText & s_where & " GROUP BY tblArrivalOutlay.fldKodArrivalOutlay, tblArrivalOutlay.fldDate, tblArrivalOutlay.fldKodTypeOutlay, tblArrivalOutlay.fldKodModelOutlay ORDER BY tblArrivalOutlay.fldDate, tblArrivalOutlay.fldKodTypeOutlay, tblArrivalOutlay.fldKodModelOutlay"
            End If
            ' Parameters are matched to placeholders by position, not by name; the names only let
            ' the values be set below. The two dates come first because they are the first two ?
            ' in both forms of the query.
            DA.SelectCommand.Parameters.Add("fldDate", OleDbType.DBDate)
            DA.SelectCommand.Parameters.Add("fldDate1", OleDbType.DBDate)
            ' These are added only in the detailed mode, whose text contains the bill
            ' placeholders, and under the same tests that added those placeholders. They must stay
            ' after the two dates to keep their positions.
            If kShow = 0 Then
                If Trim(billNom) <> "" Then DA.SelectCommand.Parameters.AddWithValue("fldBillNom", Trim(billNom))
                If Trim(billDate) <> "" Then DA.SelectCommand.Parameters.AddWithValue("fldBillDate", Trim(billDate))
            End If
            ' Example: d_x1 blank and d_x2 a valid date gives the range d_Def up to d_x2, both
            ' ends inclusive through >= and <=.
            If Trim(d_x1) <> "" Then
                DA.SelectCommand.Parameters("fldDate").Value = CDate(d_x1)
            Else
                DA.SelectCommand.Parameters("fldDate").Value = d_Def
            End If
            DA.SelectCommand.Parameters("fldDate1").Value = CDate(d_x2)
            ' The builder attaches to DA and derives insert, update and delete commands from the
            ' select when asked. Fill needs only the select command.
            cb = New OleDbCommandBuilder(DA)
            ' Creates table "tblArrivalOutlay" in MyDS on first fill, with columns named as in the
            ' select list.
            DA.Fill(MyDS, "tblArrivalOutlay")
            ' This second adapter shares the same connection. Its text starts empty and is set in
            ' full by whichever branch runs below.
            Dim DA1 As OleDbDataAdapter = New OleDbDataAdapter("", con)
            If kShow = 0 Then
                ' Branch Kod '0' covers movements to a place, joined through that place to its
                ' firm, shop and site. All six UNION ALL branches return the same 24 columns in
                ' the same order. 'xxx' fills columns that do not apply to a branch, because UNION
                ' ALL needs matching column lists and takes column names from the first branch.
                ' The literal Kod tells the rows apart afterwards.
                DA1.SelectCommand.CommandText = "SELECT tblArrivalOutlay.fldPrice, tblMotionOutlay.fldKodArrivalOutlay, tblMotionOutlay.fldDateMotion, tblMotionOutlay.fldKodPlace, " &
                "tblMotionOutlay.fldKodDevice, tblMotionOutlay.fldKodPeople, tblMotionOutlay.fldKodDepot, tblMotionOutlay.fldQMotion, " &
                "tblMotionOutlay.fldOperator, tblMotionOutlay.fldSMotion, tblMotionOutlay.fldNote, tblSprPlace.fldName AS fldNamePlace, tblSprPlace.fldNetName AS fldNetName, " &
                "tblSprPlace.fldHar AS fldHar, tblSprPlace.fldAdr AS fldAdr, tblSprShop.fldName AS fldNameShop, " &
                "tblSprFirm.fldName AS fldNameFirm, tblSite.fldNameSite AS fldNameSite, 'xxx' AS fldNameDepot, " &
                "'xxx' AS fldNameType, 'xxx' AS fldNameModel, 'xxx' AS fldSerNom, 'xxx' AS fldInvNom, '0' AS Kod " &
                "FROM ((((tblMotionOutlay INNER JOIN tblSprPlace ON tblMotionOutlay.fldKodPlace = tblSprPlace.fldKodPlace) " &
                "INNER JOIN tblSprFirm ON tblSprPlace.fldKodFirm = tblSprFirm.fldKodFirm) " &
                "INNER JOIN tblSprShop ON tblSprPlace.fldKodShop = tblSprShop.fldKodShop) " &
                "INNER JOIN tblSite ON tblSprPlace.fldKodSite = tblSite.fldKodSite) " &
                "INNER JOIN tblArrivalOutlay ON tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay " &
                "WHERE (tblMotionOutlay.fldDateMotion >= ?) AND (tblMotionOutlay.fldDateMotion <= ?) "
                ' Branch Kod '1' covers movements to a person. The person's name and position fill
                ' fldNamePlace and fldHar, so people rows share the place columns.
                DA1.SelectCommand.CommandText = DA1.SelectCommand.CommandText & " UNION ALL " &
                "SELECT tblArrivalOutlay.fldPrice, tblMotionOutlay.fldKodArrivalOutlay, tblMotionOutlay.fldDateMotion, tblMotionOutlay.fldKodPlace, " &
                "tblMotionOutlay.fldKodDevice, tblMotionOutlay.fldKodPeople, tblMotionOutlay.fldKodDepot, tblMotionOutlay.fldQMotion, " &
                "tblMotionOutlay.fldOperator, tblMotionOutlay.fldSMotion, tblMotionOutlay.fldNote, tblSprPeople.fldFio AS fldNamePlace, tblSprPeople.fldNetName as fldNetName, " &
                "tblSprPeople.fldDol AS fldHar, tblSprPeople.fldAdr AS fldAdr, tblSprShop.fldName AS fldNameShop, " &
                "tblSprFirm.fldName AS fldNameFirm, tblSite.fldNameSite AS fldNameSite, 'xxx' AS fldNameDepot, " &
                "'xxx' AS fldNameType, 'xxx' AS fldNameModel, 'xxx' AS fldSerNom, 'xxx' AS fldInvNom, '1' AS Kod " &
                "FROM ((((tblMotionOutlay INNER JOIN tblSprPeople ON tblMotionOutlay.fldKodPeople = tblSprPeople.fldKodPeople) " &
                "INNER JOIN tblSprFirm ON tblSprPeople.fldKodFirm = tblSprFirm.fldKodFirm) " &
                "INNER JOIN tblSprShop ON tblSprPeople.fldKodShop = tblSprShop.fldKodShop) " &
                "INNER JOIN tblSite ON tblSprPeople.fldKodSite = tblSite.fldKodSite) " &
                "INNER JOIN tblArrivalOutlay ON tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay " &
                "WHERE (tblMotionOutlay.fldDateMotion >= ?) AND (tblMotionOutlay.fldDateMotion <= ?) "
                ' Branch Kod '2' covers movements to a depot. Only the depot name and address are
                ' real here; no firm, shop or site is joined, so those columns are 'xxx'.
                DA1.SelectCommand.CommandText = DA1.SelectCommand.CommandText & " UNION ALL " &
                "SELECT tblArrivalOutlay.fldPrice, tblMotionOutlay.fldKodArrivalOutlay, tblMotionOutlay.fldDateMotion, tblMotionOutlay.fldKodPlace, " &
                "tblMotionOutlay.fldKodDevice, tblMotionOutlay.fldKodPeople, tblMotionOutlay.fldKodDepot, tblMotionOutlay.fldQMotion, " &
                "tblMotionOutlay.fldOperator, tblMotionOutlay.fldSMotion, tblMotionOutlay.fldNote, 'xxx' AS fldNamePlace, 'xxx' AS fldNetName, " &
                "'xxx' AS fldHar, tblSprDepot.fldAdr AS fldAdr, 'xxx' AS fldNameShop, " &
                "'xxx' AS fldNameFirm, 'xxx' AS fldNameSite, tblSprDepot.fldName AS fldNameDepot, " &
                "'xxx' AS fldNameType, 'xxx' AS fldNameModel, 'xxx' AS fldSerNom, 'xxx' AS fldInvNom, '2' AS Kod " &
                "FROM (tblMotionOutlay INNER JOIN tblSprDepot ON tblMotionOutlay.fldKodDepot = tblSprDepot.fldKodDepot) " &
                "INNER JOIN tblArrivalOutlay ON tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay " &
                "WHERE (tblMotionOutlay.fldDateMotion >= ?) AND (tblMotionOutlay.fldDateMotion <= ?) "
                ' Branch Kod '3' covers movements to a device. Location columns come from the
                ' device's own place, not the motion's fldKodPlace, and type, model, serial and
                ' inventory number come from the device. UNION ALL keeps duplicates, so a motion
                ' row whose keys match several branches appears once per matching branch, each
                ' with its own Kod.
                DA1.SelectCommand.CommandText = DA1.SelectCommand.CommandText & " UNION ALL " &
                "SELECT tblArrivalOutlay.fldPrice, tblMotionOutlay.fldKodArrivalOutlay, tblMotionOutlay.fldDateMotion, tblMotionOutlay.fldKodPlace, " &
                "tblMotionOutlay.fldKodDevice, tblMotionOutlay.fldKodPeople, tblMotionOutlay.fldKodDepot, tblMotionOutlay.fldQMotion, " &
                "tblMotionOutlay.fldOperator, tblMotionOutlay.fldSMotion, tblMotionOutlay.fldNote, tblSprPlace.fldName AS fldNamePlace, tblSprPlace.fldNetName AS fldNetName, " &
                "tblSprPlace.fldHar AS fldHar, tblSprPlace.fldAdr AS fldAdr, tblSprShop.fldName AS fldNameShop, " &
                "tblSprFirm.fldName AS fldNameFirm, tblSite.fldNameSite AS fldNameSite, 'xxx' AS fldNameDepot, " &
                "tblSprType.fldNameType AS fldNameType, tblSprModel.fldNameModel AS fldNameModel, " &
                "tblDevice.fldSerNom AS fldSerNom, tblDevice.fldInvNom AS fldInvNom, '3' AS Kod " &
                "FROM (((((((tblMotionOutlay INNER JOIN tblDevice ON tblMotionOutlay.fldKodDevice = tblDevice.fldKodDevice) " &
                "INNER JOIN tblSprPlace ON tblDevice.fldKodPlace = tblSprPlace.fldKodPlace) " &
                "INNER JOIN tblSprShop ON tblSprPlace.fldKodShop = tblSprShop.fldKodShop) " &
                "INNER JOIN tblSprFirm ON tblSprPlace.fldKodFirm = tblSprFirm.fldKodFirm) " &
                "INNER JOIN tblSite ON tblSprPlace.fldKodSite = tblSite.fldKodSite) " &
                "INNER JOIN tblSprType ON tblDevice.fldKodType = tblSprType.fldKodType) " &
                "INNER JOIN tblSprModel ON tblDevice.fldKodModel = tblSprModel.fldKodModel) " &
                "INNER JOIN tblArrivalOutlay ON tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay " &
                "WHERE (tblMotionOutlay.fldDateMotion >= ?) AND (tblMotionOutlay.fldDateMotion <= ?) "
                ' Branch Kod '4' covers a device located through the person it is assigned to
                ' (tblDevice.fldKodPeople), with that person's firm, shop and site.
                DA1.SelectCommand.CommandText = DA1.SelectCommand.CommandText & " UNION ALL " &
                "SELECT tblArrivalOutlay.fldPrice, tblMotionOutlay.fldKodArrivalOutlay, tblMotionOutlay.fldDateMotion, tblMotionOutlay.fldKodPlace, " &
                "tblMotionOutlay.fldKodDevice, tblMotionOutlay.fldKodPeople, tblMotionOutlay.fldKodDepot, tblMotionOutlay.fldQMotion, " &
                "tblMotionOutlay.fldOperator, tblMotionOutlay.fldSMotion, tblMotionOutlay.fldNote, tblSprPeople.fldFio AS fldNamePlace, " &
                "tblSprPeople.fldNetName AS fldNetName, tblSprPeople.fldDol AS fldHar, tblSprPeople.fldAdr AS fldAdr, tblSprShop.fldName AS fldNameShop, " &
                "tblSprFirm.fldName AS fldNameFirm, tblSite.fldNameSite AS fldNameSite, 'xxx' AS fldNameDepot, " &
                "tblSprType.fldNameType AS fldNameType, tblSprModel.fldNameModel AS fldNameModel, " &
                "tblDevice.fldSerNom AS fldSerNom, tblDevice.fldInvNom AS fldInvNom, '4' AS Kod " &
                "FROM (((((((tblMotionOutlay INNER JOIN tblDevice ON tblMotionOutlay.fldKodDevice = tblDevice.fldKodDevice) " &
                "INNER JOIN tblSprPeople ON tblDevice.fldKodPeople = tblSprPeople.fldKodPeople) " &
                "INNER JOIN tblSprShop ON tblSprPeople.fldKodShop = tblSprShop.fldKodShop) " &
                "INNER JOIN tblSprFirm ON tblSprPeople.fldKodFirm = tblSprFirm.fldKodFirm) " &
                "INNER JOIN tblSite ON tblSprPeople.fldKodSite = tblSite.fldKodSite) " &
                "INNER JOIN tblSprType ON tblDevice.fldKodType = tblSprType.fldKodType) " &
                "INNER JOIN tblSprModel ON tblDevice.fldKodModel = tblSprModel.fldKodModel) INNER JOIN tblArrivalOutlay ON tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay " &
                "WHERE (tblMotionOutlay.fldDateMotion >= ?) AND (tblMotionOutlay.fldDateMotion <= ?) "
                ' Branch Kod '5' covers a device held in a depot. Only the depot columns and the
                ' device details are real.
                DA1.SelectCommand.CommandText = DA1.SelectCommand.CommandText & " UNION ALL " &
                "SELECT tblArrivalOutlay.fldPrice, tblMotionOutlay.fldKodArrivalOutlay, tblMotionOutlay.fldDateMotion, tblMotionOutlay.fldKodPlace, " &
                "tblMotionOutlay.fldKodDevice, tblMotionOutlay.fldKodPeople, tblMotionOutlay.fldKodDepot, tblMotionOutlay.fldQMotion, " &
                "tblMotionOutlay.fldOperator, tblMotionOutlay.fldSMotion, tblMotionOutlay.fldNote, 'xxx' AS fldNamePlace, " &
                "'xxx' AS fldNetName, 'xxx' AS fldHar, tblSprDepot.fldAdr AS fldAdr, " &
                "'xxx' AS fldNameShop, 'xxx' AS fldNameFirm, 'xxx' AS fldNameSite, tblSprDepot.fldName AS fldNameDepot, " &
                "tblSprType.fldNameType AS fldNameType, tblSprModel.fldNameModel AS fldNameModel, " &
                "tblDevice.fldSerNom AS fldSerNom, tblDevice.fldInvNom AS fldInvNom, '5' AS Kod " &
                "FROM ((((tblMotionOutlay INNER JOIN tblDevice ON tblMotionOutlay.fldKodDevice = tblDevice.fldKodDevice) " &
                "INNER JOIN tblSprDepot ON tblDevice.fldKodDepot = tblSprDepot.fldKodDepot) " &
                "INNER JOIN tblSprType ON tblDevice.fldKodType = tblSprType.fldKodType) " &
                "INNER JOIN tblSprModel ON tblDevice.fldKodModel = tblSprModel.fldKodModel) " &
                "INNER JOIN tblArrivalOutlay ON tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay " &
                "WHERE (tblMotionOutlay.fldDateMotion >= ?) AND (tblMotionOutlay.fldDateMotion <= ?) "
                ' This ORDER BY applies to the whole union. It sorts by arrival first, then by
                ' target keys and date, so each arrival's movements come out together.
                DA1.SelectCommand.CommandText = DA1.SelectCommand.CommandText & " ORDER BY tblMotionOutlay.fldKodArrivalOutlay, tblMotionOutlay.fldKodPlace, tblMotionOutlay.fldKodPeople, tblMotionOutlay.fldKodDepot, tblMotionOutlay.fldKodDevice, tblMotionOutlay.fldDateMotion"
            Else
                ' The grouped-mode motion query has the same six branches and columns. Each branch
                ' also inner-joins tblTypeOutlay through the arrival and ends with s_where. So
                ' s_where may refer to tblArrivalOutlay and tblTypeOutlay columns and filters
                ' every branch. It is copied six times, each copy placed after its own branch's
                ' date range.
                DA1.SelectCommand.CommandText = "SELECT tblArrivalOutlay.fldPrice, tblMotionOutlay.fldKodArrivalOutlay, tblMotionOutlay.fldDateMotion, tblMotionOutlay.fldKodPlace, " &
                "tblMotionOutlay.fldKodDevice, tblMotionOutlay.fldKodPeople, tblMotionOutlay.fldKodDepot, tblMotionOutlay.fldQMotion, " &
                "tblMotionOutlay.fldOperator, tblMotionOutlay.fldSMotion, tblMotionOutlay.fldNote, tblSprPlace.fldName AS fldNamePlace, tblSprPlace.fldNetName AS fldNetName, " &
                "tblSprPlace.fldHar AS fldHar, tblSprPlace.fldAdr AS fldAdr, tblSprShop.fldName AS fldNameShop, " &
                "tblSprFirm.fldName AS fldNameFirm, tblSite.fldNameSite AS fldNameSite, 'xxx' AS fldNameDepot, " &
                "'xxx' AS fldNameType, 'xxx' AS fldNameModel, 'xxx' AS fldSerNom, 'xxx' AS fldInvNom, '0' AS Kod " &
                "FROM (((((tblMotionOutlay INNER JOIN tblSprPlace ON tblMotionOutlay.fldKodPlace = tblSprPlace.fldKodPlace) " &
                "INNER JOIN tblSprFirm ON tblSprPlace.fldKodFirm = tblSprFirm.fldKodFirm) " &
                "INNER JOIN tblSprShop ON tblSprPlace.fldKodShop = tblSprShop.fldKodShop) " &
                "INNER JOIN tblSite ON tblSprPlace.fldKodSite = tblSite.fldKodSite) INNER JOIN tblArrivalOutlay ON tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay) INNER JOIN tblTypeOutlay ON tblArrivalOutlay.fldKodTypeOutlay=tblTypeOutlay.fldKodTypeOutlay " &
                "WHERE (tblMotionOutlay.fldDateMotion >= ?) AND (tblMotionOutlay.fldDateMotion <= ?) " & s_where
                ' Branch Kod '1' (person), with the added type join and s_where.
                DA1.SelectCommand.CommandText = DA1.SelectCommand.CommandText & " UNION ALL " &
                "SELECT tblArrivalOutlay.fldPrice, tblMotionOutlay.fldKodArrivalOutlay, tblMotionOutlay.fldDateMotion, tblMotionOutlay.fldKodPlace, " &
                "tblMotionOutlay.fldKodDevice, tblMotionOutlay.fldKodPeople, tblMotionOutlay.fldKodDepot, tblMotionOutlay.fldQMotion, " &
                "tblMotionOutlay.fldOperator, tblMotionOutlay.fldSMotion, tblMotionOutlay.fldNote, tblSprPeople.fldFio AS fldNamePlace, tblSprPeople.fldNetName as fldNetName, " &
                "tblSprPeople.fldDol AS fldHar, tblSprPeople.fldAdr AS fldAdr, tblSprShop.fldName AS fldNameShop, " &
                "tblSprFirm.fldName AS fldNameFirm, tblSite.fldNameSite AS fldNameSite, 'xxx' AS fldNameDepot, " &
                "'xxx' AS fldNameType, 'xxx' AS fldNameModel, 'xxx' AS fldSerNom, 'xxx' AS fldInvNom, '1' AS Kod " &
                "FROM (((((tblMotionOutlay INNER JOIN tblSprPeople ON tblMotionOutlay.fldKodPeople = tblSprPeople.fldKodPeople) " &
                "INNER JOIN tblSprFirm ON tblSprPeople.fldKodFirm = tblSprFirm.fldKodFirm) " &
                "INNER JOIN tblSprShop ON tblSprPeople.fldKodShop = tblSprShop.fldKodShop) " &
                "INNER JOIN tblSite ON tblSprPeople.fldKodSite = tblSite.fldKodSite) INNER JOIN tblArrivalOutlay ON tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay) INNER JOIN tblTypeOutlay ON tblArrivalOutlay.fldKodTypeOutlay=tblTypeOutlay.fldKodTypeOutlay " &
                "WHERE (tblMotionOutlay.fldDateMotion >= ?) AND (tblMotionOutlay.fldDateMotion <= ?) " & s_where
                ' Branch Kod '2' (depot), with the added type join and s_where.
                DA1.SelectCommand.CommandText = DA1.SelectCommand.CommandText & " UNION ALL " &
                "SELECT tblArrivalOutlay.fldPrice, tblMotionOutlay.fldKodArrivalOutlay, tblMotionOutlay.fldDateMotion, tblMotionOutlay.fldKodPlace, " &
                "tblMotionOutlay.fldKodDevice, tblMotionOutlay.fldKodPeople, tblMotionOutlay.fldKodDepot, tblMotionOutlay.fldQMotion, " &
                "tblMotionOutlay.fldOperator, tblMotionOutlay.fldSMotion, tblMotionOutlay.fldNote, 'xxx' AS fldNamePlace, " &
                "'xxx' AS fldNetName, 'xxx' AS fldHar, tblSprDepot.fldAdr AS fldAdr, " &
                "'xxx' AS fldNameShop, 'xxx' AS fldNameFirm, 'xxx' AS fldNameSite, tblSprDepot.fldName AS fldNameDepot, " &
                "'xxx' AS fldNameType, 'xxx' AS fldNameModel, 'xxx' AS fldSerNom, 'xxx' AS fldInvNom, '2' AS Kod " &
                "FROM ((tblMotionOutlay INNER JOIN tblSprDepot ON tblMotionOutlay.fldKodDepot = tblSprDepot.fldKodDepot) INNER JOIN tblArrivalOutlay ON tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay) " &
                " INNER JOIN tblTypeOutlay ON tblArrivalOutlay.fldKodTypeOutlay=tblTypeOutlay.fldKodTypeOutlay " &
                "WHERE (tblMotionOutlay.fldDateMotion >= ?) AND (tblMotionOutlay.fldDateMotion <= ?) " & s_where
                ' Branch Kod '3' (device at a place), with the added type join and s_where.
                DA1.SelectCommand.CommandText = DA1.SelectCommand.CommandText & " UNION ALL " &
                "SELECT tblArrivalOutlay.fldPrice, tblMotionOutlay.fldKodArrivalOutlay, tblMotionOutlay.fldDateMotion, tblMotionOutlay.fldKodPlace, " &
                "tblMotionOutlay.fldKodDevice, tblMotionOutlay.fldKodPeople, tblMotionOutlay.fldKodDepot, tblMotionOutlay.fldQMotion, " &
                "tblMotionOutlay.fldOperator, tblMotionOutlay.fldSMotion, tblMotionOutlay.fldNote, tblSprPlace.fldName AS fldNamePlace, tblSprPlace.fldNetName AS fldNetName, " &
                "tblSprPlace.fldHar AS fldHar, tblSprPlace.fldAdr AS fldAdr, tblSprShop.fldName AS fldNameShop, " &
                "tblSprFirm.fldName AS fldNameFirm, tblSite.fldNameSite AS fldNameSite, 'xxx' AS fldNameDepot, " &
                "tblSprType.fldNameType AS fldNameType, tblSprModel.fldNameModel AS fldNameModel, " &
                "tblDevice.fldSerNom AS fldSerNom, tblDevice.fldInvNom AS fldInvNom, '3' AS Kod " &
                "FROM ((((((((tblMotionOutlay INNER JOIN tblDevice ON tblMotionOutlay.fldKodDevice = tblDevice.fldKodDevice) " &
                "INNER JOIN tblSprPlace ON tblDevice.fldKodPlace = tblSprPlace.fldKodPlace) " &
                "INNER JOIN tblSprShop ON tblSprPlace.fldKodShop = tblSprShop.fldKodShop) " &
                "INNER JOIN tblSprFirm ON tblSprPlace.fldKodFirm = tblSprFirm.fldKodFirm) " &
                "INNER JOIN tblSite ON tblSprPlace.fldKodSite = tblSite.fldKodSite) " &
                "INNER JOIN tblSprType ON tblDevice.fldKodType = tblSprType.fldKodType) " &
                "INNER JOIN tblSprModel ON tblDevice.fldKodModel = tblSprModel.fldKodModel) " &
                "INNER JOIN tblArrivalOutlay ON tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay) INNER JOIN tblTypeOutlay ON tblArrivalOutlay.fldKodTypeOutlay=tblTypeOutlay.fldKodTypeOutlay " &
                "WHERE (tblMotionOutlay.fldDateMotion >= ?) AND (tblMotionOutlay.fldDateMotion <= ?) " & s_where
                ' Branch Kod '4' (device by person), with the added type join and s_where.
                DA1.SelectCommand.CommandText = DA1.SelectCommand.CommandText & " UNION ALL " &
                "SELECT tblArrivalOutlay.fldPrice, tblMotionOutlay.fldKodArrivalOutlay, tblMotionOutlay.fldDateMotion, tblMotionOutlay.fldKodPlace, " &
                "tblMotionOutlay.fldKodDevice, tblMotionOutlay.fldKodPeople, tblMotionOutlay.fldKodDepot, tblMotionOutlay.fldQMotion, " &
                "tblMotionOutlay.fldOperator, tblMotionOutlay.fldSMotion, tblMotionOutlay.fldNote, tblSprPeople.fldFio AS fldNamePlace, " &
                "tblSprPeople.fldNetName AS fldNetName, tblSprPeople.fldDol AS fldHar, tblSprPeople.fldAdr AS fldAdr, tblSprShop.fldName AS fldNameShop, " &
                "tblSprFirm.fldName AS fldNameFirm, tblSite.fldNameSite AS fldNameSite, 'xxx' AS fldNameDepot, " &
                "tblSprType.fldNameType AS fldNameType, tblSprModel.fldNameModel AS fldNameModel, " &
                "tblDevice.fldSerNom AS fldSerNom, tblDevice.fldInvNom AS fldInvNom, '4' AS Kod " &
                "FROM ((((((((tblMotionOutlay INNER JOIN tblDevice ON tblMotionOutlay.fldKodDevice = tblDevice.fldKodDevice) " &
                "INNER JOIN tblSprPeople ON tblDevice.fldKodPeople = tblSprPeople.fldKodPeople) " &
                "INNER JOIN tblSprShop ON tblSprPeople.fldKodShop = tblSprShop.fldKodShop) " &
                "INNER JOIN tblSprFirm ON tblSprPeople.fldKodFirm = tblSprFirm.fldKodFirm) " &
                "INNER JOIN tblSite ON tblSprPeople.fldKodSite = tblSite.fldKodSite) " &
                "INNER JOIN tblSprType ON tblDevice.fldKodType = tblSprType.fldKodType) " &
                "INNER JOIN tblSprModel ON tblDevice.fldKodModel = tblSprModel.fldKodModel) INNER JOIN tblArrivalOutlay ON tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay) INNER JOIN tblTypeOutlay ON tblArrivalOutlay.fldKodTypeOutlay=tblTypeOutlay.fldKodTypeOutlay " &
                "WHERE (tblMotionOutlay.fldDateMotion >= ?) AND (tblMotionOutlay.fldDateMotion <= ?) " & s_where
                ' Branch Kod '5' (device in a depot), with the added type join and s_where.
                DA1.SelectCommand.CommandText = DA1.SelectCommand.CommandText & " UNION ALL " &
                "SELECT tblArrivalOutlay.fldPrice, tblMotionOutlay.fldKodArrivalOutlay, tblMotionOutlay.fldDateMotion, tblMotionOutlay.fldKodPlace, " &
                "tblMotionOutlay.fldKodDevice, tblMotionOutlay.fldKodPeople, tblMotionOutlay.fldKodDepot, tblMotionOutlay.fldQMotion, " &
                "tblMotionOutlay.fldOperator, tblMotionOutlay.fldSMotion, tblMotionOutlay.fldNote, 'xxx' AS fldNamePlace, " &
                "'xxx' AS fldNetName, 'xxx' AS fldHar, tblSprDepot.fldAdr AS fldAdr, 'xxx' as fldNameShop, " &
                "'xxx' AS fldNameFirm, 'xxx' AS fldNameSite, tblSprDepot.fldName AS fldNameDepot, " &
                "tblSprType.fldNameType AS fldNameType, tblSprModel.fldNameModel AS fldNameModel, " &
                "tblDevice.fldSerNom AS fldSerNom, tblDevice.fldInvNom AS fldInvNom, '5' AS Kod " &
                "FROM (((((tblMotionOutlay INNER JOIN tblDevice ON tblMotionOutlay.fldKodDevice = tblDevice.fldKodDevice) " &
                "INNER JOIN tblSprDepot ON tblDevice.fldKodDepot = tblSprDepot.fldKodDepot) " &
                "INNER JOIN tblSprType ON tblDevice.fldKodType = tblSprType.fldKodType) " &
                "INNER JOIN tblSprModel ON tblDevice.fldKodModel = tblSprModel.fldKodModel) INNER JOIN tblArrivalOutlay ON tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay) INNER JOIN tblTypeOutlay ON tblArrivalOutlay.fldKodTypeOutlay=tblTypeOutlay.fldKodTypeOutlay " &
                "WHERE (tblMotionOutlay.fldDateMotion >= ?) AND (tblMotionOutlay.fldDateMotion <= ?) " & s_where
                ' The same union-wide ordering as the detailed mode, so both modes produce motion
                ' rows in the same order.
                DA1.SelectCommand.CommandText = DA1.SelectCommand.CommandText & " ORDER BY tblMotionOutlay.fldKodArrivalOutlay, tblMotionOutlay.fldKodPlace, tblMotionOutlay.fldKodPeople, tblMotionOutlay.fldKodDepot, tblMotionOutlay.fldKodDevice, tblMotionOutlay.fldDateMotion "

                ' kShow is reset only after every test of it in this method has run, so only
                ' DataFill still remembers the grouped mode from here on.
                kShow = 0
            End If
            ' Both modes have twelve placeholders, two per branch, in text order. Even-numbered
            ' names are the lower bounds and odd-numbered names the upper bounds for branches Kod
            ' 0 to 5. Adding or removing a branch means adding or removing a pair here. s_where
            ' gets no parameters, so it must contain no placeholder.
            DA1.SelectCommand.Parameters.Add("fldDateMotion", OleDbType.DBDate)
            DA1.SelectCommand.Parameters.Add("fldDateMotion1", OleDbType.DBDate)
            DA1.SelectCommand.Parameters.Add("fldDateMotion2", OleDbType.DBDate)
            DA1.SelectCommand.Parameters.Add("fldDateMotion3", OleDbType.DBDate)
            DA1.SelectCommand.Parameters.Add("fldDateMotion4", OleDbType.DBDate)
            DA1.SelectCommand.Parameters.Add("fldDateMotion5", OleDbType.DBDate)
            DA1.SelectCommand.Parameters.Add("fldDateMotion6", OleDbType.DBDate)
            DA1.SelectCommand.Parameters.Add("fldDateMotion7", OleDbType.DBDate)
            DA1.SelectCommand.Parameters.Add("fldDateMotion8", OleDbType.DBDate)
            DA1.SelectCommand.Parameters.Add("fldDateMotion9", OleDbType.DBDate)
            DA1.SelectCommand.Parameters.Add("fldDateMotion10", OleDbType.DBDate)
            DA1.SelectCommand.Parameters.Add("fldDateMotion11", OleDbType.DBDate)
            ' The motion range d_x1_r/d_x2_r is independent of the arrival range. A blank d_x1_r
            ' sets all six lower bounds to d_Def.
            If Trim(d_x1_r) <> "" Then
                DA1.SelectCommand.Parameters("fldDateMotion").Value = CDate(d_x1_r)
                DA1.SelectCommand.Parameters("fldDateMotion2").Value = CDate(d_x1_r)
                DA1.SelectCommand.Parameters("fldDateMotion4").Value = CDate(d_x1_r)
                DA1.SelectCommand.Parameters("fldDateMotion6").Value = CDate(d_x1_r)
                DA1.SelectCommand.Parameters("fldDateMotion8").Value = CDate(d_x1_r)
                DA1.SelectCommand.Parameters("fldDateMotion10").Value = CDate(d_x1_r)
            Else
                DA1.SelectCommand.Parameters("fldDateMotion").Value = d_Def
                DA1.SelectCommand.Parameters("fldDateMotion2").Value = d_Def
                DA1.SelectCommand.Parameters("fldDateMotion4").Value = d_Def
                DA1.SelectCommand.Parameters("fldDateMotion6").Value = d_Def
                DA1.SelectCommand.Parameters("fldDateMotion8").Value = d_Def
                DA1.SelectCommand.Parameters("fldDateMotion10").Value = d_Def
            End If
            ' Every upper bound is CDate(d_x2_r), with no fallback for blank text.
            DA1.SelectCommand.Parameters("fldDateMotion1").Value = CDate(d_x2_r)
            DA1.SelectCommand.Parameters("fldDateMotion3").Value = CDate(d_x2_r)
            DA1.SelectCommand.Parameters("fldDateMotion5").Value = CDate(d_x2_r)
            DA1.SelectCommand.Parameters("fldDateMotion7").Value = CDate(d_x2_r)
            DA1.SelectCommand.Parameters("fldDateMotion9").Value = CDate(d_x2_r)
            DA1.SelectCommand.Parameters("fldDateMotion11").Value = CDate(d_x2_r)

            ' Like cb, this builder derives change commands for DA1 on demand; filling needs only
            ' the select.
            cb1 = New OleDbCommandBuilder(DA1)
            ' Creates table "tblMotionOutlay" in MyDS. Its column names come from the first union
            ' branch.
            DA1.Fill(MyDS, "tblMotionOutlay")
        End If
        ' strWhere is cleared on every call, even when TypeOfVersion is not "0", so a filter set
        ' by the caller applies to one run only.
        strWhere = ""
        n = 1
        ' VB array bounds are inclusive, so with n = 1 this is a 2-by-3 array. Row 0 holds d_x1
        ' and row 1 holds d_x2, each with its name in column 0 and its value in column 2. Column 1
        ' stays Nothing.
        Dim cWhere(n, 2) As String
        cWhere(0, 0) = "d_x1"
        cWhere(0, 2) = d_x1
        cWhere(1, 0) = "d_x2"
        cWhere(1, 2) = d_x2
        f.Cursor = Cursors.WaitCursor
        f.Cursor = Cursors.Default

        ' Runs only when the grouped mode was taken with the queries run. The motion range is laid
        ' out in the same name-and-value shape as cWhere, with k = 1 giving two rows.
        If DataFill = True Then
            Dim k As Integer = 1
            Dim cWhere1(k, 2) As String
            cWhere1(0, 0) = "d_x1_r"
            cWhere1(0, 2) = d_x1_r
            cWhere1(1, 0) = "d_x2_r"
            cWhere1(1, 2) = d_x2_r
            f.Cursor = Cursors.WaitCursor
            f.Cursor = Cursors.Default
        End If
    End Sub
End Module
