Imports System.IO
Imports System.Data.OleDb
Partial Public Class frmShowOutlay
    Inherits Parent

    ''' <summary>
    ''' Builds the movement list for one holder or one batch. It takes its keys and dates from the
    ''' window's own F-suffixed copies, runs a six-branch UNION ALL query and turns each row into a
    ''' list item with an icon, a colour and the movement key. It also drives the progress bar from
    ''' 30 to 100. It does not read the window's filter controls, so it works with the keys captured
    ''' in the Load handler.
    ''' </summary>
    Private Sub refr1()
        ' Hiding the filter group boxes and the split container puts the window into list-only
        ' mode. Button9_Click uses SplitContainer1 being hidden to keep calling this method
        ' instead of refr.
        GroupBox7.Visible = False
        GroupBox1.Visible = False
        GroupBox2.Visible = False
        SplitContainer1.Hide()
        ' The adapter fills the same DataSet table on every call, so the old rows are emptied
        ' first. Otherwise the new rows would be added to the previous result.
        ds.Clear()
        lsv1.Items.Clear()
        ' Clears the tooltip text left from the previous list, so an item that no longer exists is
        ' not described.
        Me.ToolTip2.SetToolTip(lsv1, "")
        ' Icons are loaded again below, one per outlay type, so the image list is emptied together
        ' with the items.
        iml1.Images.Clear()
        Dim i As Integer
        Dim lvtmp As ListViewItem
        Dim sFilter As String = ""
        Dim rowMotion As DataRow
        Dim pp1 As Integer
        Dim kkK1 As Double
        ' "xxx" marks an empty key. With no batch key, the filter narrows by device, place, person
        ' and depot; a key left at "xxx" only matches rows stored with "xxx". With a batch key,
        ' only that batch is used.
        If StrKodArrivalOutlayF = "xxx" Then
            ' Each key is put into a quoted SQL literal with single quotes doubled, so a key
            ' containing a quote does not end the literal early.
            sFilter = " AND tblMotionOutlay.fldKodDevice='" & Replace(strKodDeviceF, "'", "''") & "' AND tblMotionOutlay.fldKodPlace='" & Replace(strKodPlaceF, "'", "''") & "' AND tblMotionOutlay.fldKodPeople='" & Replace(strKodPeopleF, "'", "''") & "' AND tblMotionOutlay.fldKodDepot='" & Replace(strKodDepotF, "'", "''") & "' "
        Else
            sFilter = " AND tblMotionOutlay.fldKodArrivalOutlay='" & Replace(StrKodArrivalOutlayF, "'", "''") & "' "
        End If
        ' An empty start date falls back to d_Def as the lower bound of the issue date. The upper
        ' bound always comes from D2F, so D2F must hold a string that CDate can convert.
        If D1F = "" Then
            ' The names are set by name here, but OleDb binds the "?" markers by position. Each
            ' name therefore has to match the position it was given in the Load loop, such as
            ' fldDateMotion2 being the first marker of the second branch.
            Me.sdaMotion.SelectCommand.Parameters("fldDateMotion").Value = d_Def
            Me.sdaMotion.SelectCommand.Parameters("fldDateMotion2").Value = d_Def
            Me.sdaMotion.SelectCommand.Parameters("fldDateMotion4").Value = d_Def
            Me.sdaMotion.SelectCommand.Parameters("fldDateMotion6").Value = d_Def
            Me.sdaMotion.SelectCommand.Parameters("fldDateMotion8").Value = d_Def
            Me.sdaMotion.SelectCommand.Parameters("fldDateMotion10").Value = d_Def
        Else
            Me.sdaMotion.SelectCommand.Parameters("fldDateMotion").Value = CDate(D1F)
            Me.sdaMotion.SelectCommand.Parameters("fldDateMotion2").Value = CDate(D1F)
            Me.sdaMotion.SelectCommand.Parameters("fldDateMotion4").Value = CDate(D1F)
            Me.sdaMotion.SelectCommand.Parameters("fldDateMotion6").Value = CDate(D1F)
            Me.sdaMotion.SelectCommand.Parameters("fldDateMotion8").Value = CDate(D1F)
            Me.sdaMotion.SelectCommand.Parameters("fldDateMotion10").Value = CDate(D1F)
        End If
        ' The odd-numbered parameters are the upper bounds, one per UNION branch.
        Me.sdaMotion.SelectCommand.Parameters("fldDateMotion1").Value = CDate(D2F)
        Me.sdaMotion.SelectCommand.Parameters("fldDateMotion3").Value = CDate(D2F)
        Me.sdaMotion.SelectCommand.Parameters("fldDateMotion5").Value = CDate(D2F)
        Me.sdaMotion.SelectCommand.Parameters("fldDateMotion7").Value = CDate(D2F)
        Me.sdaMotion.SelectCommand.Parameters("fldDateMotion9").Value = CDate(D2F)
        Me.sdaMotion.SelectCommand.Parameters("fldDateMotion11").Value = CDate(D2F)

        ' No shelf-life filter is applied here. The range runs from d_Def up to 36500 days (about
        ' a hundred years) after today, so in practice every batch passes this check.
        Me.sdaMotion.SelectCommand.Parameters("fldDateLife").Value = d_Def
        Me.sdaMotion.SelectCommand.Parameters("fldDateLife2").Value = d_Def
        Me.sdaMotion.SelectCommand.Parameters("fldDateLife4").Value = d_Def
        Me.sdaMotion.SelectCommand.Parameters("fldDateLife6").Value = d_Def
        Me.sdaMotion.SelectCommand.Parameters("fldDateLife8").Value = d_Def
        Me.sdaMotion.SelectCommand.Parameters("fldDateLife10").Value = d_Def
        Me.sdaMotion.SelectCommand.Parameters("fldDateLife1").Value = Today.AddDays(36500)
        Me.sdaMotion.SelectCommand.Parameters("fldDateLife3").Value = Today.AddDays(36500)
        Me.sdaMotion.SelectCommand.Parameters("fldDateLife5").Value = Today.AddDays(36500)
        Me.sdaMotion.SelectCommand.Parameters("fldDateLife7").Value = Today.AddDays(36500)
        Me.sdaMotion.SelectCommand.Parameters("fldDateLife9").Value = Today.AddDays(36500)
        Me.sdaMotion.SelectCommand.Parameters("fldDateLife11").Value = Today.AddDays(36500)
        ' First branch: movements issued to a person. The firm, shop and site come through the
        ' person's site. Device and depot columns are filled with empty strings so that all six
        ' branches return the same 32 columns in the same order.
        Me.sdaMotion.SelectCommand.CommandText = "SELECT '' as fldSerNom, '' as fldInvNom, '' as fldNameType, '' as fldNameModel, '' as fldNameDepot, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite, tblSprPeople.fldFio as fldFio, tblSprPeople.fldDol as fldDol, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldPhone, tblSprSupplier.fldName as fldNameSupplier, tblSprStateOutlay.fldNameState, tblSprStateOutlay.fldColor, tblSprStateOutlay.fldR, tblSprStateOutlay.fldG, tblSprStateOutlay.fldB, tblArrivalOutlay.fldPrice, tblArrivalOutlay.fldKodSupplier, tblArrivalOutlay.fldDateLife, tblTypeOutlay.fldKodTypeOutlay, tblTypeOutlay.fldNameTypeOutlay, tblTypeOutlay.fldIcoTypeOutlay, tblModelOutlay.fldNameModelOutlay, tblMotionOutlay.fldDateMotion, tblMotionOutlay.fldQMotion, tblMotionOutlay.fldPrice2, tblMotionOutlay.fldPrice3, tblMotionOutlay.fldNote, tblMotionOutlay.fldKodMotion, tblMotionOutlay.fldKodDevice FROM tblMotionOutlay, tblArrivalOutlay, tblModelOutlay, tblTypeOutlay, tblSprStateOutlay, tblSprSupplier, tblSprPeople, tblSprFirm, tblSprShop, tblSite WHERE tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay AND tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay AND tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay AND tblMotionOutlay.fldKodStateOutlay=tblSprStateOutlay.fldKodStateOutlay AND tblArrivalOutlay.fldKodSupplier=tblSprSupplier.fldKodSupplier AND tblMotionOutlay.fldKodPeople=tblSprPeople.fldKodPeople AND tblSprPeople.fldKodSite=tblSite.fldKodSite AND tblSite.fldKodShop=tblSprShop.fldKodShop AND tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm AND tblMotionOutlay.fldDateMotion >= ? AND tblMotionOutlay.fldDateMotion <= ? AND tblArrivalOutlay.fldDateLife>=? AND tblArrivalOutlay.fldDateLife<=? " & sFilter & sAddF
        ' Second branch: movements to a place. The place's name, characteristic, address and
        ' network name are put into the fldFio, fldDol, fldAdr and fldPhone columns, so the list
        ' shows them in the same holder column as a person.
        Me.sdaMotion.SelectCommand.CommandText = Me.sdaMotion.SelectCommand.CommandText & " UNION ALL SELECT '' as fldSerNom, '' as fldInvNom, '' as fldNameType, '' as fldNameModel, '' as fldNameDepot, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite, tblSprPlace.fldName as fldFio, tblSprPlace.fldHar as fldDol, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldPhone, tblSprSupplier.fldName as fldNameSupplier, tblSprStateOutlay.fldNameState, tblSprStateOutlay.fldColor, tblSprStateOutlay.fldR, tblSprStateOutlay.fldG, tblSprStateOutlay.fldB, tblArrivalOutlay.fldPrice, tblArrivalOutlay.fldKodSupplier, tblArrivalOutlay.fldDateLife, tblTypeOutlay.fldKodTypeOutlay, tblTypeOutlay.fldNameTypeOutlay, tblTypeOutlay.fldIcoTypeOutlay, tblModelOutlay.fldNameModelOutlay, tblMotionOutlay.fldDateMotion, tblMotionOutlay.fldQMotion, tblMotionOutlay.fldPrice2, tblMotionOutlay.fldPrice3, tblMotionOutlay.fldNote, tblMotionOutlay.fldKodMotion, tblMotionOutlay.fldKodDevice FROM tblMotionOutlay, tblArrivalOutlay, tblModelOutlay, tblTypeOutlay, tblSprStateOutlay, tblSprSupplier, tblSprPlace, tblSprFirm, tblSprShop, tblSite WHERE tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay AND tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay AND tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay AND tblMotionOutlay.fldKodStateOutlay=tblSprStateOutlay.fldKodStateOutlay AND tblArrivalOutlay.fldKodSupplier=tblSprSupplier.fldKodSupplier AND tblMotionOutlay.fldKodPlace=tblSprPlace.fldKodPlace AND tblSprPlace.fldKodSite=tblSite.fldKodSite AND tblSite.fldKodShop=tblSprShop.fldKodShop AND tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm AND tblMotionOutlay.fldDateMotion >= ? AND tblMotionOutlay.fldDateMotion <= ? AND tblArrivalOutlay.fldDateLife>=? AND tblArrivalOutlay.fldDateLife<=? " & sFilter & sAddF
        ' Third branch: movements to a depot. Only the depot name is filled; firm, shop, site and
        ' holder columns are empty.
        Me.sdaMotion.SelectCommand.CommandText = Me.sdaMotion.SelectCommand.CommandText & " UNION ALL SELECT '' as fldSerNom, '' as fldInvNom, '' as fldNameType, '' as fldNameModel, tblSprDepot.fldName as fldNameDepot, '' as fldNameFirm, '' as fldNameShop, '' as fldNameSite, '' as fldFio, '' as fldDol, '' as fldAdr, '' as fldPhone, tblSprSupplier.fldName as fldNameSupplier, tblSprStateOutlay.fldNameState, tblSprStateOutlay.fldColor, tblSprStateOutlay.fldR, tblSprStateOutlay.fldG, tblSprStateOutlay.fldB, tblArrivalOutlay.fldPrice, tblArrivalOutlay.fldKodSupplier, tblArrivalOutlay.fldDateLife, tblTypeOutlay.fldKodTypeOutlay, tblTypeOutlay.fldNameTypeOutlay, tblTypeOutlay.fldIcoTypeOutlay, tblModelOutlay.fldNameModelOutlay, tblMotionOutlay.fldDateMotion, tblMotionOutlay.fldQMotion, tblMotionOutlay.fldPrice2, tblMotionOutlay.fldPrice3, tblMotionOutlay.fldNote, tblMotionOutlay.fldKodMotion, tblMotionOutlay.fldKodDevice FROM tblMotionOutlay, tblArrivalOutlay, tblModelOutlay, tblTypeOutlay, tblSprStateOutlay, tblSprSupplier, tblSprDepot WHERE tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay AND tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay AND tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay AND tblMotionOutlay.fldKodStateOutlay=tblSprStateOutlay.fldKodStateOutlay AND tblArrivalOutlay.fldKodSupplier=tblSprSupplier.fldKodSupplier AND tblMotionOutlay.fldKodDepot=tblSprDepot.fldKodDepot AND tblMotionOutlay.fldDateMotion >= ? AND tblMotionOutlay.fldDateMotion <= ? AND tblArrivalOutlay.fldDateLife>=? AND tblArrivalOutlay.fldDateLife<=? " & sFilter & sAddF

        ' Fourth branch: movements to a device, where the device itself is joined to a depot. This
        ' adds serial number, inventory number, type and model.
        Me.sdaMotion.SelectCommand.CommandText = Me.sdaMotion.SelectCommand.CommandText & " UNION ALL SELECT tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblSprDepot.fldName as fldNameDepot, '' as fldNameFirm, '' as fldNameShop, '' as fldNameSite, '' as fldFio, '' as fldDol, '' as fldAdr, '' as fldPhone, tblSprSupplier.fldName as fldNameSupplier, tblSprStateOutlay.fldNameState, tblSprStateOutlay.fldColor, tblSprStateOutlay.fldR, tblSprStateOutlay.fldG, tblSprStateOutlay.fldB, tblArrivalOutlay.fldPrice, tblArrivalOutlay.fldKodSupplier, tblArrivalOutlay.fldDateLife, tblTypeOutlay.fldKodTypeOutlay, tblTypeOutlay.fldNameTypeOutlay, tblTypeOutlay.fldIcoTypeOutlay, tblModelOutlay.fldNameModelOutlay, tblMotionOutlay.fldDateMotion, tblMotionOutlay.fldQMotion, tblMotionOutlay.fldPrice2, tblMotionOutlay.fldPrice3, tblMotionOutlay.fldNote, tblMotionOutlay.fldKodMotion, tblMotionOutlay.fldKodDevice FROM tblMotionOutlay, tblArrivalOutlay, tblModelOutlay, tblTypeOutlay, tblSprStateOutlay, tblSprSupplier, tblSprDepot, tblSprType, tblSprModel, tblDevice WHERE tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay AND tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay AND tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay AND tblMotionOutlay.fldKodStateOutlay=tblSprStateOutlay.fldKodStateOutlay AND tblArrivalOutlay.fldKodSupplier=tblSprSupplier.fldKodSupplier AND tblMotionOutlay.fldKodDevice=tblDevice.fldKodDevice AND tblDevice.fldKodDepot=tblSprDepot.fldKodDepot AND tblDevice.fldKodType=tblSprType.fldKodType AND tblDevice.fldKodModel=tblSprModel.fldKodModel AND tblMotionOutlay.fldDateMotion >= ? AND tblMotionOutlay.fldDateMotion <= ? AND tblArrivalOutlay.fldDateLife>=? AND tblArrivalOutlay.fldDateLife<=? " & sFilter & sAddF

        ' Fifth branch: movements to a device placed at a place. Here the place is found through
        ' tblDevice.fldKodPlace, not through the movement's own place key.
        Me.sdaMotion.SelectCommand.CommandText = Me.sdaMotion.SelectCommand.CommandText & " UNION ALL SELECT tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, '' as fldNameDepot, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite, tblSprPlace.fldName as fldFio, tblSprPlace.fldHar as fldDol, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldPhone, tblSprSupplier.fldName as fldNameSupplier, tblSprStateOutlay.fldNameState, tblSprStateOutlay.fldColor, tblSprStateOutlay.fldR, tblSprStateOutlay.fldG, tblSprStateOutlay.fldB, tblArrivalOutlay.fldPrice, tblArrivalOutlay.fldKodSupplier, tblArrivalOutlay.fldDateLife, tblTypeOutlay.fldKodTypeOutlay, tblTypeOutlay.fldNameTypeOutlay, tblTypeOutlay.fldIcoTypeOutlay, tblModelOutlay.fldNameModelOutlay, tblMotionOutlay.fldDateMotion, tblMotionOutlay.fldQMotion, tblMotionOutlay.fldPrice2, tblMotionOutlay.fldPrice3, tblMotionOutlay.fldNote, tblMotionOutlay.fldKodMotion, tblMotionOutlay.fldKodDevice FROM tblMotionOutlay, tblArrivalOutlay, tblModelOutlay, tblTypeOutlay, tblSprStateOutlay, tblSprSupplier, tblSprPlace, tblSprFirm, tblSprShop, tblSite, tblDevice, tblSprType, tblSprModel WHERE tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay AND tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay AND tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay AND tblMotionOutlay.fldKodStateOutlay=tblSprStateOutlay.fldKodStateOutlay AND tblArrivalOutlay.fldKodSupplier=tblSprSupplier.fldKodSupplier AND tblMotionOutlay.fldKodDevice=tblDevice.fldKodDevice AND tblDevice.fldKodPlace=tblSprPlace.fldKodPlace AND tblDevice.fldKodType=tblSprType.fldKodType AND tblDevice.fldKodModel=tblSprModel.fldKodModel AND tblSprPlace.fldKodSite=tblSite.fldKodSite AND tblSite.fldKodShop=tblSprShop.fldKodShop AND tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm AND tblMotionOutlay.fldDateMotion >= ? AND tblMotionOutlay.fldDateMotion <= ? AND tblArrivalOutlay.fldDateLife>=? AND tblArrivalOutlay.fldDateLife<=? " & sFilter & sAddF
        ' Sixth branch: movements to a device assigned to a person, found through
        ' tblDevice.fldKodPeople. sFilter and sAddF are added to every branch because a WHERE
        ' clause in one part of a UNION ALL does not filter the other parts.
        Me.sdaMotion.SelectCommand.CommandText = Me.sdaMotion.SelectCommand.CommandText & " UNION ALL SELECT tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, '' as fldNameDepot, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite, tblSprPeople.fldFio as fldFio, tblSprPeople.fldDol as fldDol, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldPhone, tblSprSupplier.fldName as fldNameSupplier, tblSprStateOutlay.fldNameState, tblSprStateOutlay.fldColor, tblSprStateOutlay.fldR, tblSprStateOutlay.fldG, tblSprStateOutlay.fldB, tblArrivalOutlay.fldPrice, tblArrivalOutlay.fldKodSupplier, tblArrivalOutlay.fldDateLife, tblTypeOutlay.fldKodTypeOutlay, tblTypeOutlay.fldNameTypeOutlay, tblTypeOutlay.fldIcoTypeOutlay, tblModelOutlay.fldNameModelOutlay, tblMotionOutlay.fldDateMotion, tblMotionOutlay.fldQMotion, tblMotionOutlay.fldPrice2, tblMotionOutlay.fldPrice3, tblMotionOutlay.fldNote, tblMotionOutlay.fldKodMotion, tblMotionOutlay.fldKodDevice FROM tblMotionOutlay, tblArrivalOutlay, tblModelOutlay, tblTypeOutlay, tblSprStateOutlay, tblSprSupplier, tblSprPeople, tblSprFirm, tblSprShop, tblSite, tblDevice, tblSprType, tblSprModel WHERE tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay AND tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay AND tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay AND tblMotionOutlay.fldKodStateOutlay=tblSprStateOutlay.fldKodStateOutlay AND tblArrivalOutlay.fldKodSupplier=tblSprSupplier.fldKodSupplier AND tblMotionOutlay.fldKodDevice=tblDevice.fldKodDevice AND tblDevice.fldKodPeople=tblSprPeople.fldKodPeople AND tblDevice.fldKodType=tblSprType.fldKodType And tblDevice.fldKodModel=tblSprModel.fldKodModel AND tblSprPeople.fldKodSite=tblSite.fldKodSite AND tblSite.fldKodShop=tblSprShop.fldKodShop AND tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm AND tblMotionOutlay.fldDateMotion >= ? AND tblMotionOutlay.fldDateMotion <= ? AND tblArrivalOutlay.fldDateLife>=? AND tblArrivalOutlay.fldDateLife<=? " & sFilter & sAddF
        ' One ORDER BY at the end sorts the combined result: newest issue date first, then outlay
        ' type name, then model name.
        Me.sdaMotion.SelectCommand.CommandText = Me.sdaMotion.SelectCommand.CommandText & " ORDER BY tblMotionOutlay.fldDateMotion desc, tblTypeOutlay.fldNameTypeOutlay, tblModelOutlay.fldNameModelOutlay "
        SetPgr(30)
        ' Fill runs the 24-marker query. Its values come from the parameters set above.
        Me.sdaMotion.Fill(ds, "tblMotionOutlay")
        SetPgr(40)
        i = 0
        ' With no rows, the else branch removes the context menu and shows the "nothing found"
        ' message.
        If ds.Tables("tblMotionOutlay").Rows.Count > 0 Then
            pp1 = 0
            ' Spreads 45 progress points over the rows. For example, 90 rows give 0.5 per row, so
            ' row 90 reaches 40 + 45 = 85 before the final 100.
            kkK1 = 45 / ds.Tables("tblMotionOutlay").Rows.Count
            ' Eighteen texts, one for each column added in the Load handler, in the same order (s1
            ' to s18). setToolTip1 depends on each item having as many subitems as there are
            ' columns.
            Dim s0(17) As String
            ' The list stays hidden while items are added, so it is not redrawn after each one. It
            ' is shown again after the loop.
            lsv1.Hide()
            For Each rowMotion In ds.Tables("tblMotionOutlay").Rows
                pp1 = pp1 + 1
                SetPgr(40 + CInt(pp1 * kkK1))
                s0(0) = CStr(rowMotion.Item("fldDateMotion"))
                s0(1) = loadText(rowMotion, "fldNameTypeOutlay")
                s0(2) = loadText(rowMotion, "fldNameModelOutlay")
                ' Shelf life, quantity and prices are turned into text by implicit conversion, so
                ' they appear in the current culture's format.
                s0(3) = rowMotion.Item("fldDateLife")
                s0(4) = rowMotion.Item("fldQMotion")
                s0(5) = rowMotion.Item("fldPrice")
                ' The sum is quantity times the batch price. For example, 3 × 12.5 gives the text
                ' "37.5" (written with the culture's decimal mark).
                s0(6) = (rowMotion.Item("fldQMotion") * rowMotion.Item("fldPrice"))
                s0(7) = rowMotion.Item("fldPrice2")
                s0(8) = rowMotion.Item("fldPrice3")
                s0(9) = loadText(rowMotion, "fldNameState")
                s0(10) = loadText(rowMotion, "fldNote")
                ' For depot branches, firm, shop and site are empty strings. For person and place
                ' branches, they come through the holder's site.
                s0(11) = rowMotion.Item("fldNameFirm")
                s0(12) = rowMotion.Item("fldNameShop")
                s0(13) = rowMotion.Item("fldNameSite")
                s0(14) = rowMotion.Item("fldNameDepot")
                ' Depot branches leave fldFio empty, so they get no holder text. Person and place
                ' rows get "name, post or characteristic, address, phone or network name".
                If rowMotion.Item("fldFio") <> "" Then
                    s0(15) = loadText(rowMotion, "fldFio") + ", " + loadText(rowMotion, "fldDol") + ", " + loadText(rowMotion, "fldAdr") + ", " + loadText(rowMotion, "fldPhone")
                Else
                    s0(15) = ""
                End If
                ' Only rows linked to a real device get the "Type ( Model ), s/n: …, inv. №: …"
                ' text. The labels in it come from s21 and s22.
                If rowMotion.Item("fldKodDevice") <> "xxx" Then
                    s0(16) = rowMotion.Item("fldNameType") + " ( " + rowMotion.Item("fldNameModel") + " )" + s21 + loadText(rowMotion, "fldSerNom") + s22 + loadText(rowMotion, "fldInvNom")
                Else
                    s0(16) = ""
                End If
                s0(17) = loadText(rowMotion, "fldNameSupplier")
                ' Each outlay type's icon is decoded from its stored bytes only once per refresh.
                ' It is stored under the type key as a string, which is also the image key given
                ' to each list item.
                If iml1.Images.Item(rowMotion.Item("fldKodTypeOutlay")) Is Nothing Then
                    iml1.Images.Add(CStr(rowMotion.Item("fldKodTypeOutlay")), Image.FromStream(New MemoryStream(CType(rowMotion.Item("fldIcoTypeOutlay"), Byte()))))
                End If
                ' The second argument is the image key, so every row of a type shares the icon
                ' added above.
                lvtmp = New ListViewItem(s0, rowMotion.Item("fldKodTypeOutlay").ToString)
                ' The movement key in Tag is what the move, batch and demand menu items later read
                ' back.
                lvtmp.Tag = rowMotion.Item("fldKodMotion")
                ' A state marked as coloured paints the whole row with its stored R, G and B
                ' values. Other rows keep the default background.
                If rowMotion.Item("fldColor") = True Then
                    lvtmp.BackColor = System.Drawing.Color.FromArgb(CType(rowMotion.Item("fldR"), Integer), CType(rowMotion.Item("fldG"), Integer), CType(rowMotion.Item("fldB"), Integer))
                End If
                lsv1.Items.Add(lvtmp)
            Next
            ' The context menu is attached only when there are rows, so its commands always have
            ' an item to act on.
            lsv1.ContextMenuStrip = ContextMenuStrip1
            lsv1.Show()
        Else
            lsv1.ContextMenuStrip = Nothing
            MsgShow(Me, s23, 0, s24)
        End If
        ' Selects and focuses the first row so the keyboard and the context menu work at once.
        If lsv1.Items.Count > 0 Then
            lsv1.Items(0).Selected = True
            lsv1.Select()
        End If
        SetPgr(100)
        ' The list items now hold everything shown, so the DataSet rows are dropped.
        ds.Clear()
        ClearPgr()
    End Sub
    ''' <summary>
    ''' Saves the list's layout and then frees the lists, image lists and DataSet built in the Load
    ''' handler.
    ''' </summary>
    Private Sub frmShowOutlay_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Cursor = Cursors.WaitCursor
        ' This must run before lsv1.Dispose below, because it reads the list.
        SaveLsv(Me, lsv1)
        lsv1.Dispose()
        iml1.Dispose()
        ds.Dispose()
        trv1.Dispose()
        trv2.Dispose()
        iml2.Dispose()
        iml3.Dispose()
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Copies the shared keys and conditions into this window's own fields. Other windows can then
    ''' change the shared variables, as the batch window opened from MenuItem1 does, without
    ''' changing what this window shows. It then sets the labels, builds the adapters and lookup
    ''' combos, and picks the initial fill path.
    ''' </summary>
    Private Sub frmShowOutlay_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Окно открывают главное меню (все ключи 'xxx') и frmShow (держатель или партия, s_where,
        ' период d_x1..d_x2): ключи и условия берутся из общих переменных.
        strKodDeviceF = strKodDevice : strKodPlaceF = strKodPlace : strKodPeopleF = strKodPeople
        ' StrKodArrivalOutlayF is also used by MenuItem1_Click to restore the shared batch key
        ' after the batch window closes.
        strKodDepotF = strKodDepot : StrKodArrivalOutlayF = strKodArrivalOutlay
        ' sAddF is an extra SQL condition that refr1 adds to every UNION branch as it is, so it
        ' must start with AND or be empty. D1F may be empty, and D2F is passed to CDate.
        sAddF = s_where : D1F = d_x1 : D2F = d_x2
        ' s1 to s18 are the column headers, in the order of the s0 indices used in refr1.
        s1 = "Дата выдачи" : s2 = "Тип материала" : s3 = "Вид материала" : s4 = "Срок годности"
        s5 = "Количество" : s6 = "Цена" : s7 = "Сумма" : s8 = "Цена 1" : s9 = "Цена 2"
        s10 = "Состояние" : s11 = "Примечание" : s12 = "Организация" : s13 = "Подразделение"
        s14 = "Отдел" : s15 = "Склад" : s16 = "Сотрудник, рабочее место" : s17 = "Устройство" : s18 = "Поставщик"
        s21 = ", с/н: " : s22 = ", инв. №: "
        s23 = "По Вашему запросу данные не найдены." : s24 = "Внимание ..."
        s25 = "Вы действительно хотите удалить запись?"
        ' Delete and move are shown only when Access allows changes to the movement table.
        fff = Access("tblMotionOutlay")
        ItemDelete.Visible = fff : MenuItem2.Visible = fff

        ds = New DataSet
        iml1 = New ImageList : iml2 = New ImageList : iml3 = New ImageList
        lsv1.SmallImageList = iml1
        trv1.ImageList = iml2
        trv2.ImageList = iml3
        lsv1.View = View.Details
        ' Adds the 18 columns at width 100. SetHeader, called next, then adjusts the header for
        ' this form.
        For Each h As String In New String() {s1, s2, s3, s4, s5, s6, s7, s8, s9, s10, s11, s12, s13, s14, s15, s16, s17, s18}
            lsv1.Columns.Add(h, 100, HorizontalAlignment.Left)
        Next
        SetHeader(Me, lsv1)
        ' "xxx" marks the holder text boxes as having nothing chosen yet.
        txtPeople.Tag = "xxx" : tPeople.Tag = "xxx" : txtPlace.Tag = "xxx" : txtDepot.Tag = "xxx" : txtDevice.Tag = "xxx"

        ' The adapters and date parameters are created only when TypeOfVersion is "0". Both refr1
        ' and the combo lists below expect them to exist.
        If TypeOfVersion = "0" Then
            odc = New OleDbConnection(S_Con)
            sdaMotion = New OleDbDataAdapter("", odc)
            ' Шесть ветвей UNION ALL, в каждой по четыре ? : выдача с, по, срок годности с, по.
            For k As Integer = 0 To 5
                ' For each branch k from 0 to 5, four parameters are added in the order of its "?"
                ' markers: issue from, issue to, shelf life from, shelf life to. Branch 0 uses
                ' names with no suffix and 1; branch 1 uses 2 and 3, and so on up to 10 and 11,
                ' giving 24 parameters in all.
                sdaMotion.SelectCommand.Parameters.Add("fldDateMotion" & IIf(k = 0, "", CStr(2 * k)), OleDbType.DBDate)
                sdaMotion.SelectCommand.Parameters.Add("fldDateMotion" & CStr(2 * k + 1), OleDbType.DBDate)
                sdaMotion.SelectCommand.Parameters.Add("fldDateLife" & IIf(k = 0, "", CStr(2 * k)), OleDbType.DBDate)
                sdaMotion.SelectCommand.Parameters.Add("fldDateLife" & CStr(2 * k + 1), OleDbType.DBDate)
            Next
            ' Lookup tables for suppliers, firms and states are read once, sorted by name, to fill
            ' the combo boxes.
            sdaSupp = New OleDbDataAdapter("SELECT fldName, fldKodSupplier FROM tblSprSupplier ORDER BY fldName", odc)
            sdaSupp.Fill(ds, "tblSprSupplier")
            sdaFirm = New OleDbDataAdapter("SELECT fldName, fldKodFirm FROM tblSprFirm ORDER BY fldName", odc)
            sdaFirm.Fill(ds, "tblSprFirm")
            sdaState = New OleDbDataAdapter("SELECT fldNameState, fldKodStateOutlay FROM tblSprStateOutlay ORDER BY fldNameState", odc)
            sdaState.Fill(ds, "tblSprStateOutlay")
        End If
        ' Fills the three combos together with their key arrays.
        init_cmb("tblSprSupplier", "fldName", "fldKodSupplier", cmbSupplier, arr_supp)
        init_cmb("tblSprFirm", "fldName", "fldKodFirm", cmbFirm, arr_firm)
        init_cmb("tblSprStateOutlay", "fldNameState", "fldKodStateOutlay", cmbState, arr_state)
        ' The combos keep their own texts, so the lookup tables are emptied. This leaves ds empty
        ' for later query results.
        ds.Clear()
        set_perN(DateA, DateA1)
        set_perN(DateLife, DateLife1)

        ' When all five keys are "xxx", the window was opened without a holder or batch. It then
        ' runs the two button handlers and refr. Otherwise it goes straight to the holder or batch
        ' list.
        If strKodDeviceF = "xxx" And strKodPlaceF = "xxx" And strKodPeopleF = "xxx" And strKodDepotF = "xxx" And StrKodArrivalOutlayF = "xxx" Then
            Button13_Click(Nothing, Nothing)
            Button2_Click(Nothing, Nothing)
            refr()
        Else
            refr1()
        End If
    End Sub

    ''' <summary>
    ''' Fills a combo with the trimmed names from a table in ds, and fills arr with the matching
    ''' keys at the same index, so the selected index gives the key. arr is ByRef because ReDim
    ''' replaces the caller's array. ReDim(count) makes count + 1 slots, and the last one stays
    ''' unset.
    ''' </summary>
    Private Sub init_cmb(ByVal nt As String, ByVal nf As String, ByVal nk As String, ByRef cmb As ComboBox, ByRef arr() As String)
        ReDim arr(ds.Tables(nt).Rows.Count)
        For k As Integer = 0 To ds.Tables(nt).Rows.Count - 1
            cmb.Items.Add(Trim(ds.Tables(nt).Rows(k).Item(nf)))
            arr(k) = ds.Tables(nt).Rows(k).Item(nk)
        Next
        ' An empty lookup table leaves the combo disabled with nothing selected, instead of
        ' selecting index 0.
        If cmb.Items.Count > 0 Then cmb.SelectedIndex = 0 Else cmb.Enabled = False
    End Sub

    ' Обновить: список по фильтрам окна или, если окно открыто для держателя или партии, по ним.
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        ' refr1 hides SplitContainer1, so a window opened for a holder or batch keeps refreshing
        ' by those keys. A window with the splitter visible uses its filter controls through refr.
        If SplitContainer1.Visible Then refr() Else refr1()
    End Sub

    ' Переместить выбранную запись движения (весь остаток записи или его часть).
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        ' Reads the selected movement's remaining quantity and its batch key from the database.
        ' These go into shared variables for frmMove, so the move dialog starts from the current
        ' values and not from the list text.
        If lsv1.SelectedItems.Count > 0 Then
            strKodMotion = lsv1.SelectedItems(0).Tag
            showQ = CDbl(tblCommand1("SELECT fldQMotion FROM tblMotionOutlay WHERE fldKodMotion=? ", strKodMotion))
            strKodArrivalOutlay = tblCommand1("SELECT fldKodArrivalOutlay FROM tblMotionOutlay WHERE fldKodMotion=? ", strKodMotion)
            ' The dialog must be closed before the shared variables are reset below.
            Using frm As New frmMove
                frm.ShowDialog(Me)
            End Using
            ' "xxx" clears the shared movement key after the dialog closes.
            strKodMotion = "xxx"
            ' enable_Move is set to True outside this method when a move took place. It is reset
            ' before refreshing, so a later cancelled move does not trigger a refresh.
            If enable_Move Then
                enable_Move = False
                Button9_Click(sender, e)
            End If
        End If
    End Sub

    ' Сведения о партии: окно партий, открытое на партии выбранной записи.
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' Looks up the batch of the selected movement and opens the batch window on it.
        If lsv1.SelectedItems.Count > 0 Then
            strKodArrivalOutlay = tblCommand1("SELECT fldKodArrivalOutlay FROM tblMotionOutlay WHERE fldKodMotion=? ", CStr(lsv1.SelectedItems(0).Tag))
            ' Clears the shared order key and turns off PEnableLife before opening
            ' frmArrivalOutlay.
            StrKodOrder = "xxx" : PEnableLife = False
            Using frm As New frmArrivalOutlay
                frm.ShowDialog(Me)
            End Using
            ' Puts back this window's own batch key. This replaces the value that MenuItem1 set in
            ' the shared variable and that the batch window may have changed.
            strKodArrivalOutlay = StrKodArrivalOutlayF
        End If
    End Sub

    ' Требование М-11 по выбранным записям движения (как приходный ордер, MenuItem41).
    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        ' Passes the selected movements to frmArrivalDemand through shared variables: a count and
        ' an array of movement keys in selection order.
        If lsv1.SelectedItems.Count > 0 Then
            Kod_Form = "1" : Kod_S = "1"
            K_Motion = lsv1.SelectedItems.Count
            ' The keys are taken from each item's Tag, which refr1 set to fldKodMotion.
            For k As Integer = 0 To lsv1.SelectedItems.Count - 1
                Arr_Motion(k) = lsv1.SelectedItems.Item(k).Tag
            Next
            Using frm As New frmArrivalDemand
                frm.ShowDialog(Me)
            End Using
            ' Clears Kod_Motion after the demand window closes.
            Kod_Motion = ""
        End If
    End Sub

    ''' <summary>
    ''' Passes this form's tooltip and list, together with the hover event, to setToolTip.
    ''' </summary>
    Private Sub lsv1_ItemMouseHover(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemMouseHoverEventArgs) Handles lsv1.ItemMouseHover
        setToolTip(Me.ToolTip2, lsv1, e)
    End Sub
    ''' <summary>
    ''' Builds a tooltip with one "Header - value" line per column for the first selected item, with
    ''' lines ended by Chr(13). With no selection, the tooltip is cleared.
    ''' </summary>
    Public Sub setToolTip1(ByRef tool As ToolTip, ByRef lsv As ListView)
        If lsv.SelectedItems.Count > 0 Then
            Dim iii As Integer
            Dim s As String = ""
            iii = 0
            ' Indexes SubItems by column number, so each item needs at least as many subitems as
            ' the list has columns. Items built in refr1 have 18 of each.
            For iii = 0 To lsv.Columns.Count - 1
                s = s & lsv.Columns(iii).Text & " - " & lsv.SelectedItems(0).SubItems(iii).Text & Chr(13)
            Next
            ' The text is set on the whole list control, not on a single item, so it stays until
            ' the next call changes it.
            tool.SetToolTip(lsv, s)
        Else
            tool.SetToolTip(lsv, "")
        End If
    End Sub
End Class
