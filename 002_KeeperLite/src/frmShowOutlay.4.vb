Imports System.IO
Partial Public Class frmShowOutlay
    Inherits Parent

    Private Sub refr1()
        GroupBox7.Visible = False
        GroupBox1.Visible = False
        GroupBox2.Visible = False
        SplitContainer1.Hide()
        ds.Clear()
        lsv1.Items.Clear()
        Me.ToolTip2.SetToolTip(lsv1, "")
        iml1.Images.Clear()
        Dim i As Integer
        Dim lvtmp As ListViewItem
        Dim s1 As String = ""
        Dim rowMotion As DataRow
        Dim pp1 As Integer
        Dim kkK1 As Double
        If StrKodArrivalOutlayF = "xxx" Then
            s1 = " AND tblMotionOutlay.fldKodDevice='" & Replace(strKodDeviceF, "'", "''") & "' AND tblMotionOutlay.fldKodPlace='" & Replace(strKodPlaceF, "'", "''") & "' AND tblMotionOutlay.fldKodPeople='" & Replace(strKodPeopleF, "'", "''") & "' AND tblMotionOutlay.fldKodDepot='" & Replace(strKodDepotF, "'", "''") & "' "
        Else
            s1 = " AND tblMotionOutlay.fldKodArrivalOutlay='" & Replace(StrKodArrivalOutlayF, "'", "''") & "' "
        End If
        If D1F = "" Then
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
        Me.sdaMotion.SelectCommand.Parameters("fldDateMotion1").Value = CDate(D2F)
        Me.sdaMotion.SelectCommand.Parameters("fldDateMotion3").Value = CDate(D2F)
        Me.sdaMotion.SelectCommand.Parameters("fldDateMotion5").Value = CDate(D2F)
        Me.sdaMotion.SelectCommand.Parameters("fldDateMotion7").Value = CDate(D2F)
        Me.sdaMotion.SelectCommand.Parameters("fldDateMotion9").Value = CDate(D2F)
        Me.sdaMotion.SelectCommand.Parameters("fldDateMotion11").Value = CDate(D2F)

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
        Me.sdaMotion.SelectCommand.CommandText = "SELECT '' as fldSerNom, '' as fldInvNom, '' as fldNameType, '' as fldNameModel, '' as fldNameDepot, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite, tblSprPeople.fldFio as fldFio, tblSprPeople.fldDol as fldDol, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldPhone, tblSprSupplier.fldName as fldNameSupplier, tblSprStateOutlay.fldNameState, tblSprStateOutlay.fldColor, tblSprStateOutlay.fldR, tblSprStateOutlay.fldG, tblSprStateOutlay.fldB, tblArrivalOutlay.fldPrice, tblArrivalOutlay.fldKodSupplier, tblArrivalOutlay.fldDateLife, tblTypeOutlay.fldKodTypeOutlay, tblTypeOutlay.fldNameTypeOutlay, tblTypeOutlay.fldIcoTypeOutlay, tblModelOutlay.fldNameModelOutlay, tblMotionOutlay.fldDateMotion, tblMotionOutlay.fldQMotion, tblMotionOutlay.fldPrice2, tblMotionOutlay.fldPrice3, tblMotionOutlay.fldNote, tblMotionOutlay.fldKodMotion, tblMotionOutlay.fldKodDevice FROM tblMotionOutlay, tblArrivalOutlay, tblModelOutlay, tblTypeOutlay, tblSprStateOutlay, tblSprSupplier, tblSprPeople, tblSprFirm, tblSprShop, tblSite WHERE tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay AND tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay AND tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay AND tblMotionOutlay.fldKodStateOutlay=tblSprStateOutlay.fldKodStateOutlay AND tblArrivalOutlay.fldKodSupplier=tblSprSupplier.fldKodSupplier AND tblMotionOutlay.fldKodPeople=tblSprPeople.fldKodPeople AND tblSprPeople.fldKodSite=tblSite.fldKodSite AND tblSite.fldKodShop=tblSprShop.fldKodShop AND tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm AND tblMotionOutlay.fldDateMotion >= ? AND tblMotionOutlay.fldDateMotion <= ? AND tblArrivalOutlay.fldDateLife>=? AND tblArrivalOutlay.fldDateLife<=? " & s1 & sAddF
        Me.sdaMotion.SelectCommand.CommandText = Me.sdaMotion.SelectCommand.CommandText & " UNION ALL SELECT '' as fldSerNom, '' as fldInvNom, '' as fldNameType, '' as fldNameModel, '' as fldNameDepot, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite, tblSprPlace.fldName as fldFio, tblSprPlace.fldHar as fldDol, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldPhone, tblSprSupplier.fldName as fldNameSupplier, tblSprStateOutlay.fldNameState, tblSprStateOutlay.fldColor, tblSprStateOutlay.fldR, tblSprStateOutlay.fldG, tblSprStateOutlay.fldB, tblArrivalOutlay.fldPrice, tblArrivalOutlay.fldKodSupplier, tblArrivalOutlay.fldDateLife, tblTypeOutlay.fldKodTypeOutlay, tblTypeOutlay.fldNameTypeOutlay, tblTypeOutlay.fldIcoTypeOutlay, tblModelOutlay.fldNameModelOutlay, tblMotionOutlay.fldDateMotion, tblMotionOutlay.fldQMotion, tblMotionOutlay.fldPrice2, tblMotionOutlay.fldPrice3, tblMotionOutlay.fldNote, tblMotionOutlay.fldKodMotion, tblMotionOutlay.fldKodDevice FROM tblMotionOutlay, tblArrivalOutlay, tblModelOutlay, tblTypeOutlay, tblSprStateOutlay, tblSprSupplier, tblSprPlace, tblSprFirm, tblSprShop, tblSite WHERE tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay AND tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay AND tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay AND tblMotionOutlay.fldKodStateOutlay=tblSprStateOutlay.fldKodStateOutlay AND tblArrivalOutlay.fldKodSupplier=tblSprSupplier.fldKodSupplier AND tblMotionOutlay.fldKodPlace=tblSprPlace.fldKodPlace AND tblSprPlace.fldKodSite=tblSite.fldKodSite AND tblSite.fldKodShop=tblSprShop.fldKodShop AND tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm AND tblMotionOutlay.fldDateMotion >= ? AND tblMotionOutlay.fldDateMotion <= ? AND tblArrivalOutlay.fldDateLife>=? AND tblArrivalOutlay.fldDateLife<=? " & s1 & sAddF
        Me.sdaMotion.SelectCommand.CommandText = Me.sdaMotion.SelectCommand.CommandText & " UNION ALL SELECT '' as fldSerNom, '' as fldInvNom, '' as fldNameType, '' as fldNameModel, tblSprDepot.fldName as fldNameDepot, '' as fldNameFirm, '' as fldNameShop, '' as fldNameSite, '' as fldFio, '' as fldDol, '' as fldAdr, '' as fldPhone, tblSprSupplier.fldName as fldNameSupplier, tblSprStateOutlay.fldNameState, tblSprStateOutlay.fldColor, tblSprStateOutlay.fldR, tblSprStateOutlay.fldG, tblSprStateOutlay.fldB, tblArrivalOutlay.fldPrice, tblArrivalOutlay.fldKodSupplier, tblArrivalOutlay.fldDateLife, tblTypeOutlay.fldKodTypeOutlay, tblTypeOutlay.fldNameTypeOutlay, tblTypeOutlay.fldIcoTypeOutlay, tblModelOutlay.fldNameModelOutlay, tblMotionOutlay.fldDateMotion, tblMotionOutlay.fldQMotion, tblMotionOutlay.fldPrice2, tblMotionOutlay.fldPrice3, tblMotionOutlay.fldNote, tblMotionOutlay.fldKodMotion, tblMotionOutlay.fldKodDevice FROM tblMotionOutlay, tblArrivalOutlay, tblModelOutlay, tblTypeOutlay, tblSprStateOutlay, tblSprSupplier, tblSprDepot WHERE tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay AND tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay AND tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay AND tblMotionOutlay.fldKodStateOutlay=tblSprStateOutlay.fldKodStateOutlay AND tblArrivalOutlay.fldKodSupplier=tblSprSupplier.fldKodSupplier AND tblMotionOutlay.fldKodDepot=tblSprDepot.fldKodDepot AND tblMotionOutlay.fldDateMotion >= ? AND tblMotionOutlay.fldDateMotion <= ? AND tblArrivalOutlay.fldDateLife>=? AND tblArrivalOutlay.fldDateLife<=? " & s1 & sAddF

        Me.sdaMotion.SelectCommand.CommandText = Me.sdaMotion.SelectCommand.CommandText & " UNION ALL SELECT tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblSprDepot.fldName as fldNameDepot, '' as fldNameFirm, '' as fldNameShop, '' as fldNameSite, '' as fldFio, '' as fldDol, '' as fldAdr, '' as fldPhone, tblSprSupplier.fldName as fldNameSupplier, tblSprStateOutlay.fldNameState, tblSprStateOutlay.fldColor, tblSprStateOutlay.fldR, tblSprStateOutlay.fldG, tblSprStateOutlay.fldB, tblArrivalOutlay.fldPrice, tblArrivalOutlay.fldKodSupplier, tblArrivalOutlay.fldDateLife, tblTypeOutlay.fldKodTypeOutlay, tblTypeOutlay.fldNameTypeOutlay, tblTypeOutlay.fldIcoTypeOutlay, tblModelOutlay.fldNameModelOutlay, tblMotionOutlay.fldDateMotion, tblMotionOutlay.fldQMotion, tblMotionOutlay.fldPrice2, tblMotionOutlay.fldPrice3, tblMotionOutlay.fldNote, tblMotionOutlay.fldKodMotion, tblMotionOutlay.fldKodDevice FROM tblMotionOutlay, tblArrivalOutlay, tblModelOutlay, tblTypeOutlay, tblSprStateOutlay, tblSprSupplier, tblSprDepot, tblSprType, tblSprModel, tblDevice WHERE tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay AND tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay AND tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay AND tblMotionOutlay.fldKodStateOutlay=tblSprStateOutlay.fldKodStateOutlay AND tblArrivalOutlay.fldKodSupplier=tblSprSupplier.fldKodSupplier AND tblMotionOutlay.fldKodDevice=tblDevice.fldKodDevice AND tblDevice.fldKodDepot=tblSprDepot.fldKodDepot AND tblDevice.fldKodType=tblSprType.fldKodType AND tblDevice.fldKodModel=tblSprModel.fldKodModel AND tblMotionOutlay.fldDateMotion >= ? AND tblMotionOutlay.fldDateMotion <= ? AND tblArrivalOutlay.fldDateLife>=? AND tblArrivalOutlay.fldDateLife<=? " & s1 & sAddF

        Me.sdaMotion.SelectCommand.CommandText = Me.sdaMotion.SelectCommand.CommandText & " UNION ALL SELECT tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, '' as fldNameDepot, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite, tblSprPlace.fldName as fldFio, tblSprPlace.fldHar as fldDol, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldPhone, tblSprSupplier.fldName as fldNameSupplier, tblSprStateOutlay.fldNameState, tblSprStateOutlay.fldColor, tblSprStateOutlay.fldR, tblSprStateOutlay.fldG, tblSprStateOutlay.fldB, tblArrivalOutlay.fldPrice, tblArrivalOutlay.fldKodSupplier, tblArrivalOutlay.fldDateLife, tblTypeOutlay.fldKodTypeOutlay, tblTypeOutlay.fldNameTypeOutlay, tblTypeOutlay.fldIcoTypeOutlay, tblModelOutlay.fldNameModelOutlay, tblMotionOutlay.fldDateMotion, tblMotionOutlay.fldQMotion, tblMotionOutlay.fldPrice2, tblMotionOutlay.fldPrice3, tblMotionOutlay.fldNote, tblMotionOutlay.fldKodMotion, tblMotionOutlay.fldKodDevice FROM tblMotionOutlay, tblArrivalOutlay, tblModelOutlay, tblTypeOutlay, tblSprStateOutlay, tblSprSupplier, tblSprPlace, tblSprFirm, tblSprShop, tblSite, tblDevice, tblSprType, tblSprModel WHERE tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay AND tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay AND tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay AND tblMotionOutlay.fldKodStateOutlay=tblSprStateOutlay.fldKodStateOutlay AND tblArrivalOutlay.fldKodSupplier=tblSprSupplier.fldKodSupplier AND tblMotionOutlay.fldKodDevice=tblDevice.fldKodDevice AND tblDevice.fldKodPlace=tblSprPlace.fldKodPlace AND tblDevice.fldKodType=tblSprType.fldKodType AND tblDevice.fldKodModel=tblSprModel.fldKodModel AND tblSprPlace.fldKodSite=tblSite.fldKodSite AND tblSite.fldKodShop=tblSprShop.fldKodShop AND tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm AND tblMotionOutlay.fldDateMotion >= ? AND tblMotionOutlay.fldDateMotion <= ? AND tblArrivalOutlay.fldDateLife>=? AND tblArrivalOutlay.fldDateLife<=? " & s1 & sAddF
        Me.sdaMotion.SelectCommand.CommandText = Me.sdaMotion.SelectCommand.CommandText & " UNION ALL SELECT tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, '' as fldNameDepot, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite, tblSprPeople.fldFio as fldFio, tblSprPeople.fldDol as fldDol, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldPhone, tblSprSupplier.fldName as fldNameSupplier, tblSprStateOutlay.fldNameState, tblSprStateOutlay.fldColor, tblSprStateOutlay.fldR, tblSprStateOutlay.fldG, tblSprStateOutlay.fldB, tblArrivalOutlay.fldPrice, tblArrivalOutlay.fldKodSupplier, tblArrivalOutlay.fldDateLife, tblTypeOutlay.fldKodTypeOutlay, tblTypeOutlay.fldNameTypeOutlay, tblTypeOutlay.fldIcoTypeOutlay, tblModelOutlay.fldNameModelOutlay, tblMotionOutlay.fldDateMotion, tblMotionOutlay.fldQMotion, tblMotionOutlay.fldPrice2, tblMotionOutlay.fldPrice3, tblMotionOutlay.fldNote, tblMotionOutlay.fldKodMotion, tblMotionOutlay.fldKodDevice FROM tblMotionOutlay, tblArrivalOutlay, tblModelOutlay, tblTypeOutlay, tblSprStateOutlay, tblSprSupplier, tblSprPeople, tblSprFirm, tblSprShop, tblSite, tblDevice, tblSprType, tblSprModel WHERE tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay AND tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay AND tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay AND tblMotionOutlay.fldKodStateOutlay=tblSprStateOutlay.fldKodStateOutlay AND tblArrivalOutlay.fldKodSupplier=tblSprSupplier.fldKodSupplier AND tblMotionOutlay.fldKodDevice=tblDevice.fldKodDevice AND tblDevice.fldKodPeople=tblSprPeople.fldKodPeople AND tblDevice.fldKodType=tblSprType.fldKodType And tblDevice.fldKodModel=tblSprModel.fldKodModel AND tblSprPeople.fldKodSite=tblSite.fldKodSite AND tblSite.fldKodShop=tblSprShop.fldKodShop AND tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm AND tblMotionOutlay.fldDateMotion >= ? AND tblMotionOutlay.fldDateMotion <= ? AND tblArrivalOutlay.fldDateLife>=? AND tblArrivalOutlay.fldDateLife<=? " & s1 & sAddF
        Me.sdaMotion.SelectCommand.CommandText = Me.sdaMotion.SelectCommand.CommandText & " ORDER BY tblMotionOutlay.fldDateMotion desc, tblTypeOutlay.fldNameTypeOutlay, tblModelOutlay.fldNameModelOutlay "
        SetPgr(30)
        Me.sdaMotion.Fill(ds, "tblMotionOutlay")
        SetPgr(40)
        i = 0
        If ds.Tables("tblMotionOutlay").Rows.Count > 0 Then
            pp1 = 0
            kkK1 = 45 / ds.Tables("tblMotionOutlay").Rows.Count
            Dim s0(17) As String
            lsv1.Hide()
            For Each rowMotion In ds.Tables("tblMotionOutlay").Rows
                pp1 = pp1 + 1
                SetPgr(40 + CInt(pp1 * kkK1))
                s0(0) = CStr(rowMotion.Item("fldDateMotion"))
                s0(1) = loadText(rowMotion, "fldNameTypeOutlay")
                s0(2) = loadText(rowMotion, "fldNameModelOutlay")
                s0(3) = rowMotion.Item("fldDateLife")
                s0(4) = rowMotion.Item("fldQMotion")
                s0(5) = rowMotion.Item("fldPrice")
                s0(6) = (rowMotion.Item("fldQMotion") * rowMotion.Item("fldPrice"))
                s0(7) = rowMotion.Item("fldPrice2")
                s0(8) = rowMotion.Item("fldPrice3")
                s0(9) = loadText(rowMotion, "fldNameState")
                s0(10) = loadText(rowMotion, "fldNote")
                s0(11) = rowMotion.Item("fldNameFirm")
                s0(12) = rowMotion.Item("fldNameShop")
                s0(13) = rowMotion.Item("fldNameSite")
                s0(14) = rowMotion.Item("fldNameDepot")
                If rowMotion.Item("fldFio") <> "" Then
                    s0(15) = loadText(rowMotion, "fldFio") + ", " + loadText(rowMotion, "fldDol") + ", " + loadText(rowMotion, "fldAdr") + ", " + loadText(rowMotion, "fldPhone")
                Else
                    s0(15) = ""
                End If
                If rowMotion.Item("fldKodDevice") <> "xxx" Then
                    s0(16) = rowMotion.Item("fldNameType") + " ( " + rowMotion.Item("fldNameModel") + " )" + s21 + loadText(rowMotion, "fldSerNom") + s22 + loadText(rowMotion, "fldInvNom")
                Else
                    s0(16) = ""
                End If
                s0(17) = loadText(rowMotion, "fldNameSupplier")
                If iml1.Images.Item(rowMotion.Item("fldKodTypeOutlay")) Is Nothing Then
                    iml1.Images.Add(CStr(rowMotion.Item("fldKodTypeOutlay")), Image.FromStream(New MemoryStream(CType(rowMotion.Item("fldIcoTypeOutlay"), Byte()))))
                End If
                lvtmp = New ListViewItem(s0, rowMotion.Item("fldKodTypeOutlay").ToString)
                lvtmp.Tag = rowMotion.Item("fldKodMotion")
                If rowMotion.Item("fldColor") = True Then
                    lvtmp.BackColor = System.Drawing.Color.FromArgb(CType(rowMotion.Item("fldR"), Integer), CType(rowMotion.Item("fldG"), Integer), CType(rowMotion.Item("fldB"), Integer))
                End If
                lsv1.Items.Add(lvtmp)
            Next
            lsv1.ContextMenuStrip = ContextMenuStrip1
            lsv1.Show()
        Else
            lsv1.ContextMenuStrip = Nothing
            MsgShow(Me, s23, 0, s24)
        End If
        If lsv1.Items.Count > 0 Then
            lsv1.Items(0).Selected = True
            lsv1.Select()
        End If
        SetPgr(100)
        ds.Clear()
        ClearPgr()
    End Sub
    Private Sub frmShowOutlay_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        Me.Cursor = Cursors.WaitCursor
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
    Private Sub frmShowOutlay_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub lsv1_ItemMouseHover(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemMouseHoverEventArgs)
        setToolTip(Me.ToolTip2, lsv1, e)
    End Sub
    Public Sub setToolTip1(ByRef tool As ToolTip, ByRef lsv As ListView)
        If lsv.SelectedItems.Count > 0 Then
            Dim iii As Integer
            Dim s As String = ""
            iii = 0
            For iii = 0 To lsv.Columns.Count - 1
                s = s & lsv.Columns(iii).Text & " - " & lsv.SelectedItems(0).SubItems(iii).Text & Chr(13)
            Next
            tool.SetToolTip(lsv, s)
        Else
            tool.SetToolTip(lsv, "")
        End If
    End Sub
End Class
