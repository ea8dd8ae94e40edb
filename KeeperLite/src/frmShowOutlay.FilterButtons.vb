' Handles the filter, lookup and edit controls of the outlay form, which shows outlay motions in a
' list and two tree views. Most handlers pass this form's controls to shared routines that fill
' the trees, search them or show a lookup. Lookup dialogs are opened modally and exchange their
' choice through shared variables: a code and a text, plus an enable flag checked afterwards, with
' "xxx" standing for no choice. refr_Line reloads one motion from the database into the selected
' list row, and delZZ deletes the selected motions and returns their quantities to the arrival's
' remaining stock. MenuItem41 hands the selected motion keys to the order form through shared
' variables set before the dialog opens.
Partial Public Class frmShowOutlay
    Inherits Parent

    Private Sub trv1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trv1.MouseDown
        ' Keeps the node under the pointer and selects it for any mouse button, including the
        ' right button, which a TreeView does not select by itself; a click on empty space leaves
        ' the selection as it was.
        MySel1 = Me.trv1.GetNodeAt(e.X, e.Y)
        If Not (MySel1 Is Nothing) Then Me.trv1.SelectedNode = MySel1
    End Sub
    Private Sub trv2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trv2.MouseDown
        ' Same as for trv1, but for the second tree and its own stored node MySel2.
        MySel2 = Me.trv2.GetNodeAt(e.X, e.Y)
        If Not (MySel2 Is Nothing) Then Me.trv2.SelectedNode = MySel2
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Builds the motion-date range and the life-date range for refilling trv2; each upper
        ' bound is one day past the chosen end day, so a range ending on day D includes everything
        ' up to midnight of D+1.
        Dim dA, dAlast As Date
        If cDateA.Checked Then
            ' Round-tripping through ToShortDateString and CDate drops the time of day; when the
            ' picker's own check box is cleared, the range has no chosen start and d_Def is used
            ' instead.
            If Not DateA.Checked Then dA = d_Def Else dA = (CDate(DateA.Value.ToShortDateString))
            dAlast = CDate(DateA1.Value.ToShortDateString).AddDays(1)
        Else
            ' With the motion-date filter off, the range runs from d_Def to the start of tomorrow,
            ' so it takes in everything up to the end of today.
            dA = d_Def : dAlast = Today.AddDays(1)
        End If
        Dim dL, dLlast As Date
        If cDateLife.Checked Then
            If Not DateLife.Checked Then dL = d_Def Else dL = CDate(DateLife.Value.ToShortDateString)
            dLlast = CDate(DateLife1.Value.ToShortDateString).AddDays(1)
        Else
            ' With the life-date filter off, the upper bound is 36500 days, roughly a hundred
            ' years, past today, so in practice no life date is excluded.
            dL = d_Def : dLlast = Today.AddDays(36500)
        End If
        ' The four bounds are handed on in the order motion start, motion end, life start, life
        ' end.
        fill_trvOutlayMotD(Me, trv2, iml3, dA, dAlast, dL, dLlast)
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        ' Refills trv1 through the shared tree builder, passing the image list and the picture
        ' boxes it uses along with the True flag.
        fill_trvX(Me, trv1, iml2, pctDepot, pct1, pct2, pct3, pct4, pct5, True)
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' Hiding the tree while every node expands, and showing it afterwards, avoids a repaint
        ' for each node.
        trv1.Hide()
        trv1.ExpandAll()
        trv1.Show()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Collapses trv1 while it is hidden, for the same reason as the expand.
        trv1.Hide()
        trv1.CollapseAll()
        trv1.Show()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Expands trv2 while it is hidden, as for trv1.
        trv2.Hide()
        trv2.ExpandAll()
        trv2.Show()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Collapses trv2 while it is hidden, as for trv1.
        trv2.Hide()
        trv2.CollapseAll()
        trv2.Show()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Searches trv1 for the text in TextBox1, with CheckBox2 passed as the search option.
        seek_InTrv(TextBox1, trv1, CheckBox2)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Searches trv2 for the text in TextBoxName, with CheckBox1 passed as the search option.
        seek_InTrv(TextBoxName, trv2, CheckBox1)
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        ' Seeds the shared code with the person already in the box, so the dialog can start from
        ' it; if the tag is "xxx", the shared code keeps whatever it held before.
        If txtPeople.Tag <> "xxx" Then strKodPeople = txtPeople.Tag
        Using frmShowPeople As New frmShowPeople
            frmShowPeople.ShowDialog(Me)
        End Using
        ' The dialog reports back only through the shared enable flag, code and text; the box
        ' changes only when selection was enabled and a real code came back.
        If enable_SelectPeople = True And strKodPeople <> "xxx" Then
            txtPeople.Text = strTextPeople
            txtPeople.Tag = strKodPeople
        End If
    End Sub

    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        ' Same person lookup as for txtPeople, but it fills the second person box, tPeople.
        If tPeople.Tag <> "xxx" Then strKodPeople = tPeople.Tag
        Using frmShowPeople As New frmShowPeople
            frmShowPeople.ShowDialog(Me)
        End Using
        If enable_SelectPeople = True And strKodPeople <> "xxx" Then
            tPeople.Text = strTextPeople
            tPeople.Tag = strKodPeople
        End If
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        ' Place lookup, using the same seed-then-read-back pattern through the shared place code,
        ' text and enable flag.
        If txtPlace.Tag <> "xxx" Then strKodPlace = txtPlace.Tag
        Using frmShowPlace As New frmShowPlace
            frmShowPlace.ShowDialog(Me)
        End Using
        If enable_SelectPlace = True And strKodPlace <> "xxx" Then
            txtPlace.Text = strTextPlace
            txtPlace.Tag = strKodPlace
        End If
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        ' Opens the shared lookup on the supplier table, naming its key and display columns, so
        ' that cmbSupplier and arr_supp can be refreshed.
        ShowSprX("tblSprSupplier", "fldKodSupplier", "fldName", Me, cmbSupplier, arr_supp)
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        ' Same shared lookup for the motion-state table, whose display column is fldNameState,
        ' refreshing cmbState and arr_state.
        ShowSprX("tblSprStateOutlay", "fldKodStateOutlay", "fldNameState", Me, cmbState, arr_state)
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' Lets the user pick a period that sets the start and end pickers of the motion-date
        ' filter together.
        sele_per(Me, DateA, DateA1)
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        ' Same period selection for the start and end pickers of the life-date filter.
        sele_per(Me, DateLife, DateLife1)
    End Sub

    ''' <summary>
    ''' Re-reads the motion whose key is strK and writes its current values into the list row that
    ''' is selected; a row must be selected, because SelectedItems(0) is used directly.
    ''' </summary>
    Private Sub refr_Line(ByVal strK As String)
        ' Clearing the dataset first keeps rows from an earlier reload out of Rows(0).
        ds.Clear()
        ' Doubling each single quote lets a key that contains quotes sit inside the quoted SQL
        ' literals below.
        strK = Replace(strK, "'", "''")
        ' First of six UNION ALL branches, for a motion issued to a person; every branch returns
        ' the same columns in the same order, with '' where a column does not apply.
        sdaMotion.SelectCommand.CommandText = "SELECT '' as fldSerNom, '' as fldInvNom, '' as fldNameType, '' as fldNameModel, '' as fldNameDepot, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite, tblSprPeople.fldFio as fldFio, tblSprPeople.fldDol as fldDol, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldPhone, tblSprSupplier.fldName as fldNameSupplier, tblSprStateOutlay.fldNameState, tblSprStateOutlay.fldColor, tblSprStateOutlay.fldR, tblSprStateOutlay.fldG, tblSprStateOutlay.fldB, tblArrivalOutlay.fldPrice, tblArrivalOutlay.fldKodSupplier, tblArrivalOutlay.fldDateLife, tblTypeOutlay.fldNameTypeOutlay, tblTypeOutlay.fldKodTypeOutlay, tblModelOutlay.fldNameModelOutlay, tblMotionOutlay.fldDateMotion, tblMotionOutlay.fldQMotion, tblMotionOutlay.fldPrice2, tblMotionOutlay.fldPrice3, tblMotionOutlay.fldNote, tblMotionOutlay.fldKodMotion, tblMotionOutlay.fldKodDevice FROM tblMotionOutlay, tblArrivalOutlay, tblModelOutlay, tblTypeOutlay, tblSprStateOutlay, tblSprSupplier, tblSprPeople, tblSprFirm, tblSprShop, tblSite WHERE tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay AND tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay AND tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay AND tblMotionOutlay.fldKodStateOutlay=tblSprStateOutlay.fldKodStateOutlay AND tblArrivalOutlay.fldKodSupplier=tblSprSupplier.fldKodSupplier AND tblMotionOutlay.fldKodPeople=tblSprPeople.fldKodPeople AND tblSprPeople.fldKodSite=tblSite.fldKodSite AND tblSite.fldKodShop=tblSprShop.fldKodShop AND tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm AND tblMotionOutlay.fldKodMotion='" & strK & "' "
        ' Branch for a motion issued to a place; the place's name, characteristics, address and
        ' network name go into the person columns, so the list shows them the same way.
        sdaMotion.SelectCommand.CommandText = sdaMotion.SelectCommand.CommandText & " UNION ALL SELECT '' as fldSerNom, '' as fldInvNom, '' as fldNameType, '' as fldNameModel, '' as fldNameDepot, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite, tblSprPlace.fldName as fldFio, tblSprPlace.fldHar as fldDol, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldPhone, tblSprSupplier.fldName as fldNameSupplier, tblSprStateOutlay.fldNameState, tblSprStateOutlay.fldColor, tblSprStateOutlay.fldR, tblSprStateOutlay.fldG, tblSprStateOutlay.fldB, tblArrivalOutlay.fldPrice, tblArrivalOutlay.fldKodSupplier, tblArrivalOutlay.fldDateLife, tblTypeOutlay.fldNameTypeOutlay, tblTypeOutlay.fldKodTypeOutlay, tblModelOutlay.fldNameModelOutlay, tblMotionOutlay.fldDateMotion, tblMotionOutlay.fldQMotion, tblMotionOutlay.fldPrice2, tblMotionOutlay.fldPrice3, tblMotionOutlay.fldNote, tblMotionOutlay.fldKodMotion, tblMotionOutlay.fldKodDevice FROM tblMotionOutlay, tblArrivalOutlay, tblModelOutlay, tblTypeOutlay, tblSprStateOutlay, tblSprSupplier, tblSprPlace, tblSprFirm, tblSprShop, tblSite WHERE tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay AND tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay AND tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay AND tblMotionOutlay.fldKodStateOutlay=tblSprStateOutlay.fldKodStateOutlay AND tblArrivalOutlay.fldKodSupplier=tblSprSupplier.fldKodSupplier AND tblMotionOutlay.fldKodPlace=tblSprPlace.fldKodPlace AND tblSprPlace.fldKodSite=tblSite.fldKodSite AND tblSite.fldKodShop=tblSprShop.fldKodShop AND tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm AND tblMotionOutlay.fldKodMotion='" & strK & "' "
        ' Branch for a motion sent to a depot; the firm, shop, site and person columns stay blank.
        sdaMotion.SelectCommand.CommandText = sdaMotion.SelectCommand.CommandText & " UNION ALL SELECT '' as fldSerNom, '' as fldInvNom, '' as fldNameType, '' as fldNameModel, tblSprDepot.fldName as fldNameDepot, '' as fldNameFirm, '' as fldNameShop, '' as fldNameSite, '' as fldFio, '' as fldDol, '' as fldAdr, '' as fldPhone, tblSprSupplier.fldName as fldNameSupplier, tblSprStateOutlay.fldNameState, tblSprStateOutlay.fldColor, tblSprStateOutlay.fldR, tblSprStateOutlay.fldG, tblSprStateOutlay.fldB, tblArrivalOutlay.fldPrice, tblArrivalOutlay.fldKodSupplier, tblArrivalOutlay.fldDateLife, tblTypeOutlay.fldNameTypeOutlay, tblTypeOutlay.fldKodTypeOutlay, tblModelOutlay.fldNameModelOutlay, tblMotionOutlay.fldDateMotion, tblMotionOutlay.fldQMotion, tblMotionOutlay.fldPrice2, tblMotionOutlay.fldPrice3, tblMotionOutlay.fldNote, tblMotionOutlay.fldKodMotion, tblMotionOutlay.fldKodDevice FROM tblMotionOutlay, tblArrivalOutlay, tblModelOutlay, tblTypeOutlay, tblSprStateOutlay, tblSprSupplier, tblSprDepot WHERE tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay AND tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay AND tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay AND tblMotionOutlay.fldKodStateOutlay=tblSprStateOutlay.fldKodStateOutlay AND tblArrivalOutlay.fldKodSupplier=tblSprSupplier.fldKodSupplier AND tblMotionOutlay.fldKodDepot=tblSprDepot.fldKodDepot AND tblMotionOutlay.fldKodMotion='" & strK & "' "
        ' Branch for a motion tied to a device kept in a depot, which adds the device's serial and
        ' inventory numbers, type and model.
        sdaMotion.SelectCommand.CommandText = sdaMotion.SelectCommand.CommandText & " UNION ALL SELECT tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblSprDepot.fldName as fldNameDepot, '' as fldNameFirm, '' as fldNameShop, '' as fldNameSite, '' as fldFio, '' as fldDol, '' as fldAdr, '' as fldPhone, tblSprSupplier.fldName as fldNameSupplier, tblSprStateOutlay.fldNameState, tblSprStateOutlay.fldColor, tblSprStateOutlay.fldR, tblSprStateOutlay.fldG, tblSprStateOutlay.fldB, tblArrivalOutlay.fldPrice, tblArrivalOutlay.fldKodSupplier, tblArrivalOutlay.fldDateLife, tblTypeOutlay.fldNameTypeOutlay, tblTypeOutlay.fldKodTypeOutlay, tblModelOutlay.fldNameModelOutlay, tblMotionOutlay.fldDateMotion, tblMotionOutlay.fldQMotion, tblMotionOutlay.fldPrice2, tblMotionOutlay.fldPrice3, tblMotionOutlay.fldNote, tblMotionOutlay.fldKodMotion, tblMotionOutlay.fldKodDevice FROM tblMotionOutlay, tblArrivalOutlay, tblModelOutlay, tblTypeOutlay, tblSprStateOutlay, tblSprSupplier, tblSprDepot, tblSprType, tblSprModel, tblDevice WHERE tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay AND tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay AND tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay AND tblMotionOutlay.fldKodStateOutlay=tblSprStateOutlay.fldKodStateOutlay AND tblArrivalOutlay.fldKodSupplier=tblSprSupplier.fldKodSupplier AND tblMotionOutlay.fldKodDevice=tblDevice.fldKodDevice AND tblDevice.fldKodDepot=tblSprDepot.fldKodDepot AND tblDevice.fldKodType=tblSprType.fldKodType AND tblDevice.fldKodModel=tblSprModel.fldKodModel AND tblMotionOutlay.fldKodMotion='" & strK & "' "
        ' Branch for a motion tied to a device at a place, where the firm, shop and site come
        ' through the place.
        sdaMotion.SelectCommand.CommandText = sdaMotion.SelectCommand.CommandText & " UNION ALL SELECT tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, '' as fldNameDepot, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite, tblSprPlace.fldName as fldFio, tblSprPlace.fldHar as fldDol, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldPhone, tblSprSupplier.fldName as fldNameSupplier, tblSprStateOutlay.fldNameState, tblSprStateOutlay.fldColor, tblSprStateOutlay.fldR, tblSprStateOutlay.fldG, tblSprStateOutlay.fldB, tblArrivalOutlay.fldPrice, tblArrivalOutlay.fldKodSupplier, tblArrivalOutlay.fldDateLife, tblTypeOutlay.fldNameTypeOutlay, tblTypeOutlay.fldKodTypeOutlay, tblModelOutlay.fldNameModelOutlay, tblMotionOutlay.fldDateMotion, tblMotionOutlay.fldQMotion, tblMotionOutlay.fldPrice2, tblMotionOutlay.fldPrice3, tblMotionOutlay.fldNote, tblMotionOutlay.fldKodMotion, tblMotionOutlay.fldKodDevice FROM tblMotionOutlay, tblArrivalOutlay, tblModelOutlay, tblTypeOutlay, tblSprStateOutlay, tblSprSupplier, tblSprPlace, tblSprFirm, tblSprShop, tblSite, tblDevice, tblSprType, tblSprModel WHERE tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay AND tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay AND tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay AND tblMotionOutlay.fldKodStateOutlay=tblSprStateOutlay.fldKodStateOutlay AND tblArrivalOutlay.fldKodSupplier=tblSprSupplier.fldKodSupplier AND tblMotionOutlay.fldKodDevice=tblDevice.fldKodDevice AND tblDevice.fldKodPlace=tblSprPlace.fldKodPlace AND tblDevice.fldKodType=tblSprType.fldKodType AND tblDevice.fldKodModel=tblSprModel.fldKodModel AND tblSprPlace.fldKodSite=tblSite.fldKodSite AND tblSite.fldKodShop=tblSprShop.fldKodShop AND tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm AND tblMotionOutlay.fldKodMotion='" & strK & "' "
        ' Branch for a motion tied to a device held by a person, where the firm, shop and site
        ' come through the person.
        sdaMotion.SelectCommand.CommandText = sdaMotion.SelectCommand.CommandText & " UNION ALL SELECT tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, '' as fldNameDepot, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite, tblSprPeople.fldFio as fldFio, tblSprPeople.fldDol as fldDol, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldPhone, tblSprSupplier.fldName as fldNameSupplier, tblSprStateOutlay.fldNameState, tblSprStateOutlay.fldColor, tblSprStateOutlay.fldR, tblSprStateOutlay.fldG, tblSprStateOutlay.fldB, tblArrivalOutlay.fldPrice, tblArrivalOutlay.fldKodSupplier, tblArrivalOutlay.fldDateLife, tblTypeOutlay.fldNameTypeOutlay, tblTypeOutlay.fldKodTypeOutlay, tblModelOutlay.fldNameModelOutlay, tblMotionOutlay.fldDateMotion, tblMotionOutlay.fldQMotion, tblMotionOutlay.fldPrice2, tblMotionOutlay.fldPrice3, tblMotionOutlay.fldNote, tblMotionOutlay.fldKodMotion, tblMotionOutlay.fldKodDevice FROM tblMotionOutlay, tblArrivalOutlay, tblModelOutlay, tblTypeOutlay, tblSprStateOutlay, tblSprSupplier, tblSprPeople, tblSprFirm, tblSprShop, tblSite, tblDevice, tblSprType, tblSprModel WHERE tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay AND tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay AND tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay AND tblMotionOutlay.fldKodStateOutlay=tblSprStateOutlay.fldKodStateOutlay AND tblArrivalOutlay.fldKodSupplier=tblSprSupplier.fldKodSupplier AND tblMotionOutlay.fldKodDevice=tblDevice.fldKodDevice AND tblDevice.fldKodPeople=tblSprPeople.fldKodPeople AND tblDevice.fldKodType=tblSprType.fldKodType And tblDevice.fldKodModel=tblSprModel.fldKodModel AND tblSprPeople.fldKodSite=tblSite.fldKodSite AND tblSite.fldKodShop=tblSprShop.fldKodShop AND tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm AND tblMotionOutlay.fldKodMotion='" & strK & "' "
        sdaMotion.Fill(ds, "tblMotionOutlay")
        ' If the motion is not found, for example because it was deleted, the row is left
        ' untouched; if several branches match, only the first row is used.
        If ds.Tables("tblMotionOutlay").Rows.Count > 0 Then
            Dim k As DataRow = ds.Tables("tblMotionOutlay").Rows(0)
            lsv1.SelectedItems(0).SubItems(0).Text = k.Item("fldDateMotion")
            lsv1.SelectedItems(0).SubItems(4).Text = k.Item("fldQMotion")
            ' The cost column is quantity times arrival price, so a quantity of 3 at a price of
            ' 12.5 shows 37.5.
            lsv1.SelectedItems(0).SubItems(6).Text = k.Item("fldQMotion") * k.Item("fldPrice")
            lsv1.SelectedItems(0).SubItems(7).Text = k.Item("fldPrice2")
            lsv1.SelectedItems(0).SubItems(8).Text = k.Item("fldPrice3")
            lsv1.SelectedItems(0).SubItems(9).Text = loadText(k, "fldNameState")
            lsv1.SelectedItems(0).SubItems(10).Text = loadText(k, "fldNote")
            lsv1.SelectedItems(0).SubItems(11).Text = k.Item("fldNameFirm")
            lsv1.SelectedItems(0).SubItems(12).Text = k.Item("fldNameShop")
            lsv1.SelectedItems(0).SubItems(13).Text = k.Item("fldNameSite")
            lsv1.SelectedItems(0).SubItems(14).Text = k.Item("fldNameDepot")
            ' The depot branches return '' for fldFio, so this column is blank for them and
            ' otherwise joins name, position, address and phone with commas.
            If k.Item("fldFio") <> "" Then
                lsv1.SelectedItems(0).SubItems(15).Text = loadText(k, "fldFio") & ", " & loadText(k, "fldDol") & ", " & loadText(k, "fldAdr") & ", " & loadText(k, "fldPhone")
            Else
                lsv1.SelectedItems(0).SubItems(15).Text = ""
            End If
            ' A device code of "xxx" is treated as no device; otherwise the column shows type and
            ' model, then the serial and inventory numbers separated by s21 and s22.
            If k.Item("fldKodDevice") <> "xxx" Then
                lsv1.SelectedItems(0).SubItems(16).Text = k.Item("fldNameType") & " ( " & k.Item("fldNameModel") & " )" & s21 & loadText(k, "fldSerNom") & s22 & loadText(k, "fldInvNom")
            Else
                lsv1.SelectedItems(0).SubItems(16).Text = ""
            End If
        End If
    End Sub


    ''' <summary>
    ''' Deletes every selected motion after the user confirms, returning its quantity to the arrival
    ''' it came from.
    ''' </summary>
    Private Sub delZZ()
        If lsv1.SelectedItems.Count > 0 Then
            If MsgShow(Me, s25, 1, s24) Then
                Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
                ' Hiding the list while rows are removed avoids a repaint for each removal.
                lsv1.Hide()
                For Each Item As ListViewItem In lsv1.SelectedItems
                    Dim strKodA, strK As String
                    Dim strTag As String = Replace(CStr(Item.Tag), "'", "''")
                    strK = Item.SubItems(4).Text
                    ' The quantity is read back from the displayed column 4, so it is parsed with
                    ' the current culture it was shown in.
                    Dim qRest As Decimal = Decimal.Parse(strK.ToString.Trim, System.Globalization.CultureInfo.CurrentCulture)
                    ' The arrival key has to be read before the motion row is deleted, because the
                    ' lookup goes through that row.
                    strKodA = tblCommand1("SELECT fldKodArrivalOutlay FROM tblMotionOutlay WHERE fldKodMotion='" & strTag & "' ")
                    ' Adds the quantity back to the arrival's remaining stock; writing it in the
                    ' invariant culture puts a "." decimal separator into the SQL, so 2,5 in a
                    ' comma culture is sent as 2.5.
                    tblCommand("UPDATE tblArrivalOutlay SET fldRest=fldRest+" & qRest.ToString(System.Globalization.CultureInfo.InvariantCulture) & " where fldKodArrivalOutlay='" & Replace(strKodA, "'", "''") & "' ")
                    tblCommand("DELETE from tblMotionOutlay WHERE fldKodMotion='" & strTag & "' ")
                    ' Takes the index of the first selected row before removal, then selects
                    ' whatever row now holds that index, or the last row if the index has run past
                    ' the end; with five rows and index 4 removed, index 3 is selected.
                    Dim ii As Integer = lsv1.SelectedItems(0).Index
                    Item.Remove()
                    If ii <= lsv1.Items.Count - 1 Then
                        lsv1.Items.Item(ii).Selected = True
                    Else
                        If lsv1.Items.Count > 0 Then lsv1.Items.Item(lsv1.Items.Count - 1).Selected = True
                    End If
                Next
                lsv1.Show()
                Me.Cursor = System.Windows.Forms.Cursors.Default
            End If
            ' Focus returns to the list whether or not the deletion was confirmed.
            lsv1.Select()
        End If
    End Sub

    Private Sub ItemDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemDelete.Click
        delZZ()
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        ' Depot lookup, using the same seed-then-read-back pattern through the shared depot code,
        ' text and enable flag.
        If txtDepot.Tag <> "xxx" Then strKodDepot = txtDepot.Tag
        Using frmSeleDepot As New frmSeleDepot
            frmSeleDepot.ShowDialog(Me)
        End Using
        If enable_Depot = True And strKodDepot <> "xxx" Then
            txtDepot.Text = strTextDepot
            txtDepot.Tag = strKodDepot
        End If
    End Sub

    Private Sub MenuItem41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem41.Click
        If lsv1.SelectedItems.Count > 0 Then
            ' The order form reads all its input from shared variables, so the form code, the
            ' count and the motion keys must be set before the dialog opens.
            Kod_Form = "1" : Kod_S = "1"
            K_Motion = lsv1.SelectedItems.Count
            For k As Integer = 0 To lsv1.SelectedItems.Count - 1
                ' Arr_Motion must already hold at least as many slots as there are selected rows,
                ' because it is indexed directly from 0.
                Arr_Motion(k) = lsv1.SelectedItems.Item(k).Tag
            Next
            Using frmArrivalOrder As New frmArrivalOrder
                frmArrivalOrder.ShowDialog(Me)
            End Using
            ' Clears the shared motion code once the order dialog has closed.
            Kod_Motion = ""
        End If
    End Sub

End Class
