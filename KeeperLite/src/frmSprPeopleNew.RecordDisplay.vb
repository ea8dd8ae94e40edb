' Displays the record behind the node selected in the trv1 tree, and lets the user reassign linked
' people, workplaces, and responsible or service staff. trv1_AfterSelect does most of the work: it
' reads the codes on the selected node, shows or hides the editing buttons according to the
' matching fff* flags, reloads each relevant DataSet table with a single-key query, and passes the
' first row to a setInfo* filler. The pickers setP and setPP exchange their results with
' frmShowPeople and frmShowPlace through the shared strKod*, strText* and enable_Select* fields,
' and "xxx" marks a missing code throughout. addMolService and delMolService write or delete link
' rows immediately and keep the side trees in step.
Imports System.Data.OleDb
Imports System.Security
Partial Public Class frmSprPeopleNew
    Inherits KeeperLite.Parent

    Private Sub Button9_Click(ByVal sender As Object, _
ByVal e As System.EventArgs) Handles Button9.Click
        setP(txtFioBFirm)
    End Sub

    ''' <summary>
    ''' Opens the people picker and copies the chosen name and code back into the given box. Values
    ''' pass through shared fields: strKodPeople is seeded from the box's Tag before ShowDialog, and
    ''' strKodPeople and strTextPeople are read back after it. If the Tag is "xxx", the previous
    ''' strKodPeople is left in place. A Tag of Nothing is not equal to "xxx", so it is copied in as
    ''' well.
    ''' </summary>
    Private Sub setP(ByRef txt As TextBox)
        If txt.Tag <> "xxx" Then
            strKodPeople = txt.Tag
        End If
        ' Using disposes the dialog once it closes, so the result survives only in the shared
        ' fields.
        Using ff As New frmShowPeople
            ff.ShowDialog(Me)
        End Using
        ' The box changes only when the dialog left enable_SelectPeople true and strKodPeople
        ' holds a real code. Otherwise Text and Tag keep their old values.
        If enable_SelectPeople And (strKodPeople <> "xxx") Then
            txt.Text = strTextPeople
            txt.Tag = strKodPeople
        End If
    End Sub

    ''' <summary>
    ''' Works like setP, but with frmShowPlace and the strKodPlace, strTextPlace and
    ''' enable_SelectPlace fields. Only the workplace box on the person page uses it.
    ''' </summary>
    Private Sub setPP(ByRef txt As TextBox)
        If txt.Tag <> "xxx" Then
            strKodPlace = txt.Tag
        End If
        Using ff As New frmShowPlace
            ff.ShowDialog(Me)
        End Using
        If enable_SelectPlace And (strKodPlace <> "xxx") Then
            txt.Text = strTextPlace
            txt.Tag = strKodPlace
        End If
    End Sub

    Private Sub Button21_Click(ByVal sender As Object, _
ByVal e As System.EventArgs) Handles Button21.Click
        setPP(txtPlaceS)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, _
ByVal e As System.EventArgs) Handles Button6.Click
        seekTrv1()
    End Sub

    Private Sub seekTrv1()
        ' Searches trv1 for the text in TextBoxName; CheckBox1 is passed straight through to
        ' seek_InTrv.
        seek_InTrv(TextBoxName, trv1, CheckBox1)
    End Sub

    Private Sub Button69_Click(ByVal sender As System.Object, _
ByVal e As System.EventArgs) Handles Button69.Click
        ' Hiding the tree around ExpandAll lets every branch open without the control repainting
        ' as it goes; the tree is then shown once.
        trv1.Hide()
        trv1.ExpandAll()
        trv1.Show()
    End Sub

    Private Sub Button70_Click(ByVal sender As System.Object, _
ByVal e As System.EventArgs) Handles Button70.Click
        ' Collapsing uses the same hide-and-show wrapping.
        trv1.Hide()
        trv1.CollapseAll()
        trv1.Show()
    End Sub

    ''' <summary>
    ''' Rebuilds the detail pane for the newly selected node. A node can carry several codes, and
    ''' each code other than "xxx" runs its own block, in the order Firm, Shop, Site, People, Place,
    ''' Depot. When more than one code is set, the flag of the later block decides the shared
    ''' Button1 to Button8. IsChange is cleared last, including when no node is selected.
    ''' </summary>
    Private Sub trv1_AfterSelect(ByVal sender As System.Object, _
ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trv1.AfterSelect

        If trv1.SelectedNode IsNot Nothing Then
            ' This cast assumes every node in trv1 is an MTr; a plain TreeNode would raise
            ' InvalidCastException here.
            Dim m As MTr
            m = trv1.SelectedNode
            ' MenuItem25 starts disabled. It is enabled only for nodes whose firm and depot codes
            ' are both "xxx", and then only when one of the other codes is set and its flag is
            ' true. Example: KodFirm "xxx", KodDepot "xxx", KodPeople "P1" and fffPe True enable
            ' it; the same node with a firm code keeps it disabled.
            MenuItem25.Enabled = False
            If (m.KodFirm = "xxx") And (m.KodDepot = "xxx") Then
                If (m.KodShop <> "xxx") And (fffSH) Then : MenuItem25.Enabled = True : End If
                If (m.KodSite <> "xxx") And (fffS) Then : MenuItem25.Enabled = True : End If
                If (m.KodPeople <> "xxx") And (fffPe) Then : MenuItem25.Enabled = True : End If
                If (m.KodPlace <> "xxx") And (fffPl) Then : MenuItem25.Enabled = True : End If
            End If

            setPage(m)

            Dim dr As DataRow
            ' The tab control stays hidden while the blocks below change button visibility and
            ' refill the boxes. It is shown again only at the end.
            TabControl1.Hide()

            If m.KodFirm <> "xxx" Then
                Button1.Visible = fffF
                Button3.Visible = fffF
                Button2.Visible = fffF
                Button4.Visible = fffF
                Button8.Visible = fffF
                Button7.Visible = fffF
                Button9.Visible = fffF
                Button39.Visible = fffF
                Button10.Visible = fffF
                Button40.Visible = fffF
                Button11.Visible = fffF
                Button41.Visible = fffF
                ' The table is emptied even when TypeOfVersion is not "0". In that case the row
                ' check below finds nothing, and the firm boxes keep the values from the previous
                ' selection.
                ds.Tables("tblSprFirm").Rows.Clear()
                If TypeOfVersion = "0" Then
                    ' Single quotes in the code are doubled so the key stays inside the SQL
                    ' literal. Example: a code O'K is sent as O''K. The adapter's SelectCommand
                    ' text is rewritten on every selection.
                    sdaFirm.SelectCommand.CommandText = "select * from tblSprFirm where fldKodFirm='" & Replace(m.KodFirm, "'", "''") & "' "
                    sdaFirm.Fill(ds, "tblSprFirm")
                End If
                ' Only the first matching row is shown; if no row is found, setInfoF is not
                ' called.
                If ds.Tables("tblSprFirm").Rows.Count > 0 Then
                    dr = ds.Tables("tblSprFirm").Rows(0)
                    setInfoF(dr)
                End If
            End If

            If m.KodShop <> "xxx" Then
                Button1.Visible = fffSH
                Button3.Visible = fffSH
                Button2.Visible = fffSH
                Button4.Visible = fffSH
                Button8.Visible = fffSH
                Button7.Visible = fffSH
                Button12.Visible = fffSH
                Button42.Visible = fffSH
                ds.Tables("tblSprShop").Rows.Clear()
                If TypeOfVersion = "0" Then
                    sdaShop.SelectCommand.CommandText = "select * from tblSprShop where fldKodShop='" & Replace(m.KodShop, "'", "''") & "' "
                    sdaShop.Fill(ds, "tblSprShop")
                End If
                If ds.Tables("tblSprShop").Rows.Count > 0 Then
                    dr = ds.Tables("tblSprShop").Rows(0)
                    setInfoSH(dr)
                End If
            End If

            ' Button13 and Button47, the picker and clear buttons for txtFioBSite, follow fffS
            ' together with the shared buttons.
            If m.KodSite <> "xxx" Then
                Button1.Visible = fffS
                Button3.Visible = fffS
                Button2.Visible = fffS
                Button4.Visible = fffS
                Button8.Visible = fffS
                Button7.Visible = fffS
                Button13.Visible = fffS
                Button47.Visible = fffS
                ds.Tables("tblSite").Rows.Clear()
                If TypeOfVersion = "0" Then
                    sdaSite.SelectCommand.CommandText = "select * from tblSite where fldKodSite='" & Replace(m.KodSite, "'", "''") & "' "
                    sdaSite.Fill(ds, "tblSite")
                End If
                If ds.Tables("tblSite").Rows.Count > 0 Then
                    dr = ds.Tables("tblSite").Rows(0)
                    setInfoS(dr)
                End If
            End If

            ' The people block loads the most data: the person row, then network rows into
            ' lsvNetS, then responsible links (tblMolPeopleX) into trvMolS and service links
            ' (tblServicePeopleX) into trvServiceS, and finally it calls refr_devv. The network,
            ' responsible and service buttons follow fffNet, fffMol and fffSer rather than fffPe.
            If m.KodPeople <> "xxx" Then
                Button1.Visible = fffPe
                Button3.Visible = fffPe
                Button2.Visible = fffPe
                Button4.Visible = fffPe
                Button8.Visible = fffPe
                Button7.Visible = fffPe
                Button14.Visible = fffPe
                Button21.Visible = fffPe
                Button48.Visible = fffPe
                Button18.Visible = fffPe
                Button19.Visible = fffPe
                Button20.Visible = fffPe

                Button22.Visible = fffNet
                Button23.Visible = fffNet
                Button24.Visible = fffNet
                Button45.Visible = fffMol
                Button46.Visible = fffMol

                Button43.Visible = fffSer
                Button44.Visible = fffSer

                ds.Tables("tblSprPeople").Rows.Clear()
                If TypeOfVersion = "0" Then
                    sdaPeople.SelectCommand.CommandText = "select * from tblSprPeople where fldKodPeople='" & Replace(m.KodPeople, "'", "''") & "' "
                    sdaPeople.Fill(ds, "tblSprPeople")
                End If
                If ds.Tables("tblSprPeople").Rows.Count > 0 Then
                    dr = ds.Tables("tblSprPeople").Rows(0)
                    setInfoPe(dr)
                End If

                ' The place block uses tblAddNet as well, so the table is cleared and refilled for
                ' whichever node is current.
                ds.Tables("tblAddNet").Rows.Clear()
                If TypeOfVersion = "0" Then
                    daNet.SelectCommand.CommandText = "select * from tblAddNet where fldKodPeople='" & Replace(m.KodPeople, "'", "''") & "' "
                    daNet.Fill(ds, "tblAddNet")
                End If

                ' The single-entry network boxes are blanked so that values from the previously
                ' selected node do not remain.
                lsvNetS.Items.Clear()
                txtIPS.Text = EmptyString : txtMS.Text = EmptyString
                txtShS.Text = EmptyString : txtDNS1S.Text = EmptyString
                txtDNS2S.Text = EmptyString : txtMACS.Text = EmptyString
                txtParS.Text = EmptyString
                txtDopIS.Text = EmptyString

                ' str(7) declares eight elements, indices 0 to 7, one for each network field in
                ' list-column order.
                Dim str(7) As String, lvi As ListViewItem
                For Each dr In ds.Tables("tblAddNet").Rows
                    ' Each field must be non-null, because converting DBNull.Value to String
                    ' raises InvalidCastException.
                    str(0) = dr("fldIp")
                    str(1) = dr("fldM")
                    str(2) = dr("fldSh")
                    str(3) = dr("fldDns1")
                    str(4) = dr("fldDns2")
                    str(5) = dr("fldMac")
                    str(6) = dr("fldPar")
                    str(7) = dr("fldDopI")
                    lvi = New ListViewItem(str, 0)
                    ' The tblAddNet key is stored in the item's Tag so the item can be matched
                    ' back to its row.
                    lvi.Tag = dr("fldKodAddNet")
                    lsvNetS.Items.Add(lvi)
                Next
                ' Any failure of the clear is swallowed, for example when tblMolPeopleX is not yet
                ' in ds and the lookup returns Nothing. Fill(ds, name) creates the table if it is
                ' missing.
                Try
                    ds.Tables("tblMolPeopleX").Rows.Clear()
                Catch ex As Exception

                End Try

                If TypeOfVersion = "0" Then
                    ' The join adds fldFio, fldAdr, fldDol and fldPhone of the linked person
                    ' (fldKodPeopleM) to each link row. Rows are filtered by the selected person's
                    ' code in fldKodPeople.
                    daMolX.SelectCommand.CommandText = "select tblMolPeople.*, " & _
                      "tblSprPeople.fldFio, tblSprPeople.fldAdr, " & _
                      "tblSprPeople.fldDol, tblSprPeople.fldPhone  from tblMolPeople, " & _
                      "tblSprPeople where tblMolPeople.fldKodPeopleM=tblSprPeople.fldKodPeople " & _
                      "and tblMolPeople.fldKodPeople='" & Replace(m.KodPeople, "'", "''") & "' "
                    daMolX.Fill(ds, "tblMolPeopleX")
                End If

                trvMolS.Nodes.Clear()
                Dim MT As MTr
                For Each dr In ds.Tables("tblMolPeopleX").Rows
                    MT = New MTr
                    ' On these nodes, KodPeople holds the linked person, not the person being
                    ' viewed. The link row's own key goes into Tag, which delMolService later uses
                    ' to delete the row.
                    MT.KodPeople = dr("fldKodPeopleM")
                    MT.Tag = dr("fldKodMolPeople")
                    MT.SetString(dr)
                    MT.KodPeopleM = dr("fldKodPeopleM")
                    MT.ImageIndex = 0 : MT.SelectedImageIndex = 0
                    trvMolS.Nodes.Add(MT)
                Next

                Try
                    ds.Tables("tblServicePeopleX").Rows.Clear()
                Catch ex As Exception

                End Try

                If TypeOfVersion = "0" Then
                    daServiceX.SelectCommand.CommandText = "select tblServicePeople.*, " & _
                      "tblSprPeople.fldFio, tblSprPeople.fldAdr, " & _
                      "tblSprPeople.fldDol, tblSprPeople.fldPhone  from tblServicePeople, " & _
                      "tblSprPeople where tblServicePeople.fldKodPeopleV=tblSprPeople.fldKodPeople " & _
                      "and tblServicePeople.fldKodPeople='" & Replace(m.KodPeople, "'", "''") & "' "
                    daServiceX.Fill(ds, "tblServicePeopleX")
                End If

                trvServiceS.Nodes.Clear()
                For Each dr In ds.Tables("tblServicePeopleX").Rows
                    MT = New MTr
                    ' Service links mirror the responsible loop: the linked person comes from
                    ' fldKodPeopleV and the link key from fldKodServicePeople.
                    MT.KodPeople = dr("fldKodPeopleV")
                    MT.Tag = dr("fldKodServicePeople")
                    MT.SetString(dr)
                    MT.KodPeopleV = dr("fldKodPeopleV")
                    MT.ImageIndex = 0 : MT.SelectedImageIndex = 0
                    trvServiceS.Nodes.Add(MT)
                Next
                ' refr_devv runs at the end of the people, place and depot blocks, but not for
                ' firm, shop or site.
                refr_devv()
            End If

            ' This block mirrors the people block, using fldKodPlace as the filter and lsvP,
            ' trvMolP and trvServiceP as targets. Button25 and Button49, the picker and clear
            ' buttons for txtPeopleP, follow fffPl.
            If m.KodPlace <> "xxx" Then
                Button1.Visible = fffPl
                Button3.Visible = fffPl
                Button2.Visible = fffPl
                Button4.Visible = fffPl
                Button8.Visible = fffPl
                Button7.Visible = fffPl
                Button25.Visible = fffPl
                Button49.Visible = fffPl
                Button31.Visible = fffPl
                Button27.Visible = fffPl
                Button29.Visible = fffPl
                Button34.Visible = fffNet
                Button32.Visible = fffNet
                Button33.Visible = fffNet
                Button35.Visible = fffMol
                Button36.Visible = fffMol
                Button38.Visible = fffSer
                Button37.Visible = fffSer

                ds.Tables("tblSprPlace").Rows.Clear()
                If TypeOfVersion = "0" Then
                    sdaPlace.SelectCommand.CommandText = "select * from tblSprPlace where fldKodPlace='" & Replace(m.KodPlace, "'", "''") & "' "
                    sdaPlace.Fill(ds, "tblSprPlace")
                End If
                If ds.Tables("tblSprPlace").Rows.Count > 0 Then
                    dr = ds.Tables("tblSprPlace").Rows(0)
                    setInfoPP(dr)
                End If

                ds.Tables("tblAddNet").Rows.Clear()
                If TypeOfVersion = "0" Then
                    daNet.SelectCommand.CommandText = "select * from tblAddNet where fldKodPlace='" & Replace(m.KodPlace, "'", "''") & "' "
                    daNet.Fill(ds, "tblAddNet")
                End If
                lsvP.Items.Clear()
                txtIpP.Text = EmptyString : txtMP.Text = EmptyString
                txtShP.Text = EmptyString : txtDNS1P.Text = EmptyString
                txtDNS2P.Text = EmptyString : txtMACP.Text = EmptyString
                txtParP.Text = EmptyString
                txtDopIP.Text = EmptyString
                ' str, lvi and MT are declared again here; each If block is its own scope, so they
                ' do not clash with the people block's variables.
                Dim str(7) As String, lvi As ListViewItem
                For Each dr In ds.Tables("tblAddNet").Rows
                    str(0) = dr("fldIp")
                    str(1) = dr("fldM")
                    str(2) = dr("fldSh")
                    str(3) = dr("fldDns1")
                    str(4) = dr("fldDns2")
                    str(5) = dr("fldMac")
                    str(6) = dr("fldPar")
                    str(7) = dr("fldDopI")
                    lvi = New ListViewItem(str, 0)
                    lvi.Tag = dr("fldKodAddNet")
                    lsvP.Items.Add(lvi)
                Next

                Try
                    ds.Tables("tblMolPeopleX").Rows.Clear()
                Catch ex As Exception

                End Try

                If TypeOfVersion = "0" Then
                    daMolX.SelectCommand.CommandText = "select tblMolPeople.*, " & _
                      "tblSprPeople.fldFio, tblSprPeople.fldAdr, " & _
                      "tblSprPeople.fldDol, tblSprPeople.fldPhone  from tblMolPeople, " & _
                      "tblSprPeople where tblMolPeople.fldKodPeopleM=tblSprPeople.fldKodPeople " & _
                      "and tblMolPeople.fldKodPlace='" & Replace(m.KodPlace, "'", "''") & "' "
                    daMolX.Fill(ds, "tblMolPeopleX")
                End If

                trvMolP.Nodes.Clear()
                Dim MT As MTr
                For Each dr In ds.Tables("tblMolPeopleX").Rows
                    MT = New MTr
                    MT.KodPeople = dr("fldKodPeopleM")
                    MT.Tag = dr("fldKodMolPeople")
                    MT.SetString(dr)
                    MT.KodPeopleM = dr("fldKodPeopleM")
                    MT.ImageIndex = 0 : MT.SelectedImageIndex = 0
                    trvMolP.Nodes.Add(MT)
                Next

                Try
                    ds.Tables("tblServicePeopleX").Rows.Clear()
                Catch ex As Exception

                End Try

                If TypeOfVersion = "0" Then
                    daServiceX.SelectCommand.CommandText = "select tblServicePeople.*, " & _
                      "tblSprPeople.fldFio, tblSprPeople.fldAdr, " & _
                      "tblSprPeople.fldDol, tblSprPeople.fldPhone  from tblServicePeople, " & _
                      "tblSprPeople where tblServicePeople.fldKodPeopleV=tblSprPeople.fldKodPeople " & _
                      "and tblServicePeople.fldKodPlace='" & Replace(m.KodPlace, "'", "''") & "' "
                    daServiceX.Fill(ds, "tblServicePeopleX")
                End If

                trvServiceP.Nodes.Clear()
                For Each dr In ds.Tables("tblServicePeopleX").Rows
                    MT = New MTr
                    MT.KodPeople = dr("fldKodPeopleV")
                    MT.Tag = dr("fldKodServicePeople")
                    MT.SetString(dr)
                    MT.KodPeopleV = dr("fldKodPeopleV")
                    MT.ImageIndex = 0 : MT.SelectedImageIndex = 0
                    trvServiceP.Nodes.Add(MT)
                Next
                refr_devv()
            End If

            ' The depot block loads only the depot record. Button51 and Button50, the picker and
            ' clear buttons for txtPeopleD, follow fffDepot.
            If m.KodDepot <> "xxx" Then
                Button1.Visible = fffDepot
                Button3.Visible = fffDepot
                Button2.Visible = fffDepot
                Button4.Visible = fffDepot
                Button8.Visible = fffDepot
                Button7.Visible = fffDepot
                Button51.Visible = fffDepot
                Button50.Visible = fffDepot

                ds.Tables("tblSprDepot").Rows.Clear()
                If TypeOfVersion = "0" Then
                    sdaDepot.SelectCommand.CommandText = "select * from tblSprDepot where fldKodDepot='" & Replace(m.KodDepot, "'", "''") & "' "
                    sdaDepot.Fill(ds, "tblSprDepot")
                End If
                If ds.Tables("tblSprDepot").Rows.Count > 0 Then
                    dr = ds.Tables("tblSprDepot").Rows(0)
                    setInfoD(dr)
                End If
                refr_devv()
            End If
            If Not EnableTree Then
                trv1.Select()
            End If
            TabControl1.Show()
        End If
        IsChange = False
    End Sub

    ''' <summary>
    ''' Fills the firm page from one tblSprFirm row. Plain fields go through loadText, while the
    ''' three person codes fldKodPeopleB, fldKodPeopleS and fldKodPeopleR go through ret_Name
    ''' together with their target box. The same row is then passed to showPct.
    ''' </summary>
    Private Sub setInfoF(ByRef dr As DataRow)
        txtNameFirm.Text = loadText(dr, "fldName")
        txtAdrFirm.Text = loadText(dr, "fldAdr")
        txtUAdrFirm.Text = loadText(dr, "fldUAdr")
        txtPhoneFirm.Text = loadText(dr, "fldPhone")
        txtNoteFirm.Text = loadText(dr, "fldNote")
        txtEMailFirm.Text = loadText(dr, "fldEmail")
        txtRoomFirm.Text = loadText(dr, "fldRoom")
        txtFloorFirm.Text = loadText(dr, "fldFloor")
        txtFaxFirm.Text = loadText(dr, "fldFax")
        txtPhoneSFirm.Text = loadText(dr, "fldPhoneS")
        txtPhoneBFirm.Text = loadText(dr, "fldPhoneB")
        txtPhoneRFirm.Text = loadText(dr, "fldPhoneR")
        txtFioBFirm.Text = ret_Name(dr("fldKodPeopleB"), txtFioBFirm)
        txtFioSFirm.Text = ret_Name(dr("fldKodPeopleS"), txtFioSFirm)
        txtFioRFirm.Text = ret_Name(dr("fldKodPeopleR"), txtFioRFirm)
        showPct(dr)
    End Sub

    ''' <summary>
    ''' Shop version of setInfoF, with a single person code, fldKodPeopleB.
    ''' </summary>
    Private Sub setInfoSH(ByRef dr As DataRow)
        txtNameShop.Text = loadText(dr, "fldName")
        txtAdrShop.Text = loadText(dr, "fldAdr")
        txtUAdrShop.Text = loadText(dr, "fldUAdr")
        txtPhoneShop.Text = loadText(dr, "fldPhone")
        txtNoteShop.Text = loadText(dr, "fldNote")
        txtEMailShop.Text = loadText(dr, "fldEmail")
        txtRoomShop.Text = loadText(dr, "fldRoom")
        txtFloorShop.Text = loadText(dr, "fldFloor")
        txtFaxShop.Text = loadText(dr, "fldFax")
        txtPhoneBShop.Text = loadText(dr, "fldPhoneB")
        txtFioBShop.Text = ret_Name(dr("fldKodPeopleB"), txtFioBShop)
        showPct(dr)
    End Sub

    ''' <summary>
    ''' Fills the depot page with name, address and note, plus the fldKodPeopleB person shown in
    ''' txtPeopleD, then passes the row to showPct.
    ''' </summary>
    Private Sub setInfoD(ByRef dr As DataRow)
        txtNameD.Text = loadText(dr, "fldName")
        txtAdrD.Text = loadText(dr, "fldAdr")
        txtNoteD.Text = loadText(dr, "fldNote")
        txtPeopleD.Text = ret_Name(dr("fldKodPeopleB"), txtPeopleD)
        showPct(dr)
    End Sub

    ''' <summary>
    ''' Button9, Button10 and Button11 fill the three firm people boxes; Button12, Button13,
    ''' Button25 and Button51 do the same for the shop, site, place and depot boxes.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button10.Click
        setP(txtFioSFirm)
    End Sub

    Private Sub Button11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button11.Click
        setP(txtFioRFirm)
    End Sub

    Private Sub Button12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button12.Click
        setP(txtFioBShop)
    End Sub

    Private Sub Button13_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button13.Click
        setP(txtFioBSite)
    End Sub

    Private Sub Button25_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button25.Click
        setP(txtPeopleP)
    End Sub

    Private Sub Button51_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button51.Click
        setP(txtPeopleD)
    End Sub

    ''' <summary>
    ''' Кнопки "Нет сотрудника" / "Нет раб.места": поле очищается, а в Tag ставится "xxx", который
    ''' setInfo*1 записывает как код.
    ''' </summary>
    Private Sub clearP(ByRef txt As TextBox)
        txt.Text = EmptyString
        txt.Tag = "xxx"
    End Sub

    ''' <summary>
    ''' Each clear button pairs with a picker: Button39, Button40 and Button41 for the firm boxes,
    ''' Button42 shop, Button47 site, Button48 the workplace box, Button49 place and Button50 depot.
    ''' </summary>
    Private Sub Button39_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button39.Click
        clearP(txtFioBFirm)
    End Sub

    Private Sub Button40_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button40.Click
        clearP(txtFioSFirm)
    End Sub

    Private Sub Button41_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button41.Click
        clearP(txtFioRFirm)
    End Sub

    Private Sub Button42_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button42.Click
        clearP(txtFioBShop)
    End Sub

    Private Sub Button47_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button47.Click
        clearP(txtFioBSite)
    End Sub

    Private Sub Button48_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button48.Click
        clearP(txtPlaceS)
    End Sub

    Private Sub Button49_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button49.Click
        clearP(txtPeopleP)
    End Sub

    Private Sub Button50_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button50.Click
        clearP(txtPeopleD)
    End Sub

    Private Sub Button14_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button14.Click
        ' Должность выбирается из справочника должностей tblSprPost.
        Dim s As String = txtDolS.Text
        ' The current text goes to ShowSprXX through the local s, and txtDolS is overwritten with
        ' s afterwards whether or not it changed.
        ShowSprXX("tblSprPost", "fldKodPost", "fldName", Me, s)
        txtDolS.Text = s
    End Sub

    ''' <summary>
    ''' Добавляет ответственного (M) или обслуживающего (V) сотрудника к выбранному сотруднику или
    ''' рабочему месту: строка tblMolPeople / tblServicePeople пишется сразу, узел - в trv.
    ''' </summary>
    Private Sub addMolService(ByVal kind As String, ByRef trv As TreeView)
        ' A node must be selected in trv1, because its KodPeople and KodPlace become the owner
        ' columns of the new link row.
        If trv1.SelectedNode Is Nothing Then Exit Sub
        Dim m As MTr = trv1.SelectedNode
        ' IIf picks the service table and column names for any kind other than "M". The handlers
        ' pass only "M" or "V", but any other value would behave like "V".
        Dim sTbl As String = IIf(kind = "M", "tblMolPeople", "tblServicePeople")
        Dim sKey As String = IIf(kind = "M", "fldKodMolPeople", "fldKodServicePeople")
        Dim sPeople As String = IIf(kind = "M", "fldKodPeopleM", "fldKodPeopleV")
        ' The shared selection state is reset before the dialog opens, unlike in setP, so a
        ' leftover earlier pick cannot pass the check below.
        enable_SelectPeople = False
        strKodPeople = "xxx"
        Using f As New frmShowPeople
            f.ShowDialog(Me)
        End Using
        Me.Refresh()
        If enable_SelectPeople And strKodPeople <> "xxx" Then
            Try
                ' Any failure of the clear is ignored, as in trv1_AfterSelect.
                ds.Tables(sTbl).Rows.Clear()
            Catch ex As Exception
            End Try
            Dim r As DataRow = ds.Tables(sTbl).NewRow
            add_tmp(r, sKey)
            ' Both owner columns are copied from the node whatever its kind, so a person node and
            ' a place node are written the same way.
            r("fldKodPeople") = m.KodPeople
            r("fldKodPlace") = m.KodPlace
            r(sPeople) = strKodPeople
            add_Row(ds, r, sTbl, sKey)
            If TypeOfVersion = "0" Then
                ' The adapter is chosen by kind: daMol for "M", daService for anything else.
                If kind = "M" Then
                    update_table(ds, daMol, sTbl, sKey, r, True, 1)
                Else
                    update_table(ds, daService, sTbl, sKey, r, True, 1)
                End If
            End If
            ' The new node is built like those in trv1_AfterSelect, except that its text comes
            ' from strTextPeople instead of SetString. Its Tag is read from r(sKey) after add_Row
            ' and update_table have run.
            Dim MT As New MTr
            MT.KodPeople = strKodPeople
            If kind = "M" Then MT.KodPeopleM = strKodPeople Else MT.KodPeopleV = strKodPeople
            MT.Tag = r(sKey)
            MT.Text = strTextPeople
            MT.ImageIndex = 0 : MT.SelectedImageIndex = 0
            trv.Nodes.Add(MT)
            trv.SelectedNode = MT
        End If
        ' enable_SelectPeople is cleared on both paths, so the next setP or addMolService does not
        ' pick up this selection.
        enable_SelectPeople = False
        trv.Select()
    End Sub

    ''' <summary>
    ''' Deletes the link row for the selected side-tree node by the key in its Tag, then removes the
    ''' node. Nothing happens when no node is selected or MsgShow returns false.
    ''' </summary>
    Private Sub delMolService(ByVal kind As String, ByRef trv As TreeView)
        If trv.SelectedNode Is Nothing Then Exit Sub
        If MsgShow(Me, s5, 1, s2) Then
            If kind = "M" Then
                ' The statement uses an OleDb ? placeholder, with the node's Tag as its argument.
                execSql("delete from tblMolPeople where fldKodMolPeople=? ", CStr(trv.SelectedNode.Tag))
            Else
                execSql("delete from tblServicePeople where fldKodServicePeople=? ", CStr(trv.SelectedNode.Tag))
            End If
            ' The node is removed only after the delete call; if execSql throws, it stays in the
            ' tree.
            trv.SelectedNode.Remove()
            trv.Select()
        End If
    End Sub

    ''' <summary>
    ''' Button46 and Button45 add and remove responsible people for a person, and Button44 and
    ''' Button43 do the same for service people. Button35 with Button36, and Button38 with Button37,
    ''' are the matching pairs on the place page.
    ''' </summary>
    Private Sub Button46_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button46.Click
        addMolService("M", trvMolS)
    End Sub

    Private Sub Button45_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button45.Click
        delMolService("M", trvMolS)
    End Sub

    Private Sub Button44_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button44.Click
        addMolService("V", trvServiceS)
    End Sub

    Private Sub Button43_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button43.Click
        delMolService("V", trvServiceS)
    End Sub

    Private Sub Button35_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button35.Click
        addMolService("M", trvMolP)
    End Sub

    Private Sub Button36_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button36.Click
        delMolService("M", trvMolP)
    End Sub

    Private Sub Button38_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button38.Click
        addMolService("V", trvServiceP)
    End Sub

    Private Sub Button37_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button37.Click
        delMolService("V", trvServiceP)
    End Sub

End Class
