' Creates firm, shop, site, person, place, depot and device records and shows the device tree for
' the node selected in trv1. Each add handler for trv1 clears ds, fills a fresh row with
' EmptyString, False or "xxx" defaults, and passes the row to add_Row. When TypeOfVersion is "0"
' it also passes the row to update_table. It then builds an MTr node from the row and selects it.
' Device display runs refr_devv, then refr_dev, add_dev and add_compl; the place, person and depot
' codes pass through form fields, and the device to reselect through StrKodDeviceDev and SelDev.
' Button52 detaches checked devices in two passes: removeMDev updates rows and marks nodes, then a
' node walk moves or drops the marked nodes. Throughout, "xxx" marks a code that is not set.
Imports System
Imports System.IO
Imports System.Data.OleDb
Partial Public Class frmSprPeopleNew
    Inherits Parent


    Private Sub MenuItem4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        Dim k As Integer
        Dim s As Boolean
        Dim row As DataRow
        Dim bStream() As Byte = New Byte(1500) {}
        Dim tr As MTr
        Dim trr As MTr = Nothing
        Dim trr1 As MTr = Nothing
        Dim trr2 As MTr = Nothing
        s = True
        ' Unless bool_reg is True, a new person is allowed only while the count returned by
        ' tblCommand1 for tblSprPeople is below maxPeople; with maxPeople 100 and 100 rows, s
        ' becomes False and only the limit message is shown.
        If bool_reg = False Then
            If tblCommand1("select count(fldKodPeople) as k from tblSprPeople ") < maxPeople Then
                s = True
            Else
                s = False
            End If
        End If
        ' The count query runs before this exit, so with no selected node the handler still
        ' queries but adds nothing.
        If Me.trv1.SelectedNode Is Nothing Then Exit Sub
        If s = True Then
            tr = CType(trv1.SelectedNode, MTr)

            Try
                ' Clearing ds empties every table, so the new row is the only one handed to
                ' add_Row and update_table; an exception from Clear is ignored.
                ds.Clear()
            Catch ex As Exception

            End Try
            row = ds.Tables("tblSprPeople").NewRow
            ' add_tmp prepares fldKodPeople for the new row, and that key is read back from the
            ' row when the tree node is built.
            add_tmp(row, "fldKodPeople")
            ' Text fields start as EmptyString and flags as False; fldKodFirm, fldKodShop and
            ' fldKodSite are filled only after the target site is resolved below.
            row("fldFio") = EmptyString
            row("fldAdr") = EmptyString
            row("fldPhone") = EmptyString
            row("fldRoom") = EmptyString
            row("fldFloor") = EmptyString
            row("fldFaxS") = EmptyString
            row("fldEmailS") = EmptyString
            row("fldSot") = EmptyString
            row("fldPad") = EmptyString
            row("fldNetName") = EmptyString
            row("fldTn") = EmptyString
            row("fldDatePr") = EmptyString
            row("fldDateUv") = EmptyString
            row("fldNFile") = EmptyString
            row("fldNFileI") = EmptyString
            row("fldNote") = EmptyString
            row("fldMol") = False
            row("fldService") = False
            row("fldE") = False
            row("fldDol") = EmptyString
            row("fldOperator") = EmptyString
            row("fldKodDomain") = arrDS(0)
            ' The four checks run in order and a later match overrides an earlier one; together
            ' they resolve trr (firm), trr1 (shop) and trr2 (site) from whichever level is
            ' selected. For a firm node its first child and that child's first child are taken, so
            ' a firm whose first shop has no site leaves trr2 Nothing and nothing is added.
            If tr.KodFirm <> "xxx" Then
                trr = tr
                If tr.GetNodeCount(False) > 0 Then
                    trr1 = CType(tr.Nodes(0), MTr)
                    If trr1.GetNodeCount(False) > 0 Then
                        trr2 = CType(trr1.Nodes(0), MTr)
                    Else
                        trr2 = Nothing
                    End If
                Else
                    trr1 = Nothing
                    trr2 = Nothing
                End If
            End If
            ' For a shop node the parent is the firm and the shop's first child becomes the target
            ' site.
            If tr.KodShop <> "xxx" Then
                trr = CType(tr.Parent, MTr)
                trr1 = tr
                If trr1.GetNodeCount(False) > 0 Then
                    trr2 = CType(trr1.Nodes(0), MTr)
                Else
                    trr2 = Nothing
                End If
            End If
            ' A selected site is itself the target, with its parent as shop and its grandparent as
            ' firm.
            If tr.KodSite <> "xxx" Then
                trr = CType(tr.Parent.Parent, MTr)
                trr1 = CType(tr.Parent, MTr)
                trr2 = tr
            End If
            ' For a person or place node the target is its parent site, so the new person becomes
            ' a sibling: trr is the great-grandparent firm, trr1 the grandparent shop, trr2 the
            ' parent site.
            If tr.KodPeople <> "xxx" Or tr.KodPlace <> "xxx" Then
                trr = CType(tr.Parent.Parent.Parent, MTr)
                trr1 = CType(tr.Parent.Parent, MTr)
                trr2 = CType(tr.Parent, MTr)
            End If

            ' If any level could not be resolved, the handler ends silently with no row and no
            ' node.
            If trr IsNot Nothing And trr1 IsNot Nothing And trr2 IsNot Nothing Then

                row("fldKodFirm") = trr.KodFirm
                row("fldKodShop") = trr1.KodShop
                row("fldKodSite") = trr2.KodSite
                row("fldNFile1") = EmptyString
                row("fldNFile") = EmptyString
                ' fldKodPlace is "xxx" because the person is attached to the site, not to a place.
                row("fldKodPlace") = "xxx"
                row("fldNFileI") = EmptyString


                ' The row goes to add_Row in every case, while the write through sdaPeople by
                ' update_table happens only when TypeOfVersion is "0".
                add_Row(ds, row, "tblSprPeople", "fldKodPeople")
                If TypeOfVersion = "0" Then update_table(ds, sdaPeople, "tblSprPeople", "fldKodPeople", row, True, 1)

                ' The new node carries only KodPeople; SetString takes its text from the row,
                ' image 3 marks a person, and the node is added under the resolved site and
                ' selected.
                tr = New MTr
                tr.KodPeople = row("fldKodPeople")
                tr.SetString(row)
                tr.ImageIndex = 3
                tr.SelectedImageIndex = 3
                trr2.Nodes.Add(tr)
                Me.trv1.SelectedNode = tr
            End If

        Else
            ' Str puts a leading space before a positive number, so Trim is needed: maxPeople 50
            ' gives " 50" and then "50", which is appended to s38.
            MsgShow(Me, s38 + Trim(Str(maxPeople)), 2, s37)
        End If
    End Sub

    ''' <summary>
    ''' Adds a place under a site the same way MenuItem4 adds a person, with its own limit maxPlace,
    ''' table tblSprPlace, adapter sdaPlace and image 4.
    ''' </summary>
    Private Sub MenuItem5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        Dim k As Integer
        Dim s As Boolean
        Dim row As DataRow
        Dim bStream() As Byte = New Byte(1500) {}
        Dim tr As MTr
        Dim trr As MTr = Nothing
        Dim trr1 As MTr = Nothing
        Dim trr2 As MTr = Nothing
        s = True
        If bool_reg = False Then
            ' The empty Then branch leaves s True; only a count at or above maxPlace blocks the
            ' add, and bool_reg True skips the check.
            If tblCommand1("select count(fldKodPlace) as k from tblSprPlace ") < maxPlace Then
            Else
                s = False
            End If
        End If
        If Me.trv1.SelectedNode Is Nothing Then Exit Sub
        If s = True Then
            tr = CType(trv1.SelectedNode, MTr)

            Try
                ds.Clear()
            Catch ex As Exception

            End Try
            row = ds.Tables("tblSprPlace").NewRow
            add_tmp(row, "fldKodPlace")
            row("fldName") = EmptyString
            row("fldHar") = EmptyString
            row("fldAdr") = EmptyString
            row("fldPhoneP") = EmptyString
            row("fldFaxP") = EmptyString
            row("fldRoom") = EmptyString
            row("fldFloor") = EmptyString
            row("fldEmailP") = EmptyString
            row("fldNetName") = EmptyString
            row("fldNFile") = EmptyString
            row("fldNFileI") = EmptyString
            row("fldNote") = EmptyString
            ' Unlike a new person, a place records user_fio as fldOperator and takes its domain
            ' from arrDP rather than arrDS.
            row("fldOperator") = user_fio
            row("fldKodDomain") = arrDP(0)
            row("fldE") = False
            ' Target site resolution matches MenuItem4: later matches override earlier ones, and a
            ' firm or shop with no first site adds nothing.
            If tr.KodFirm <> "xxx" Then
                trr = tr
                If tr.GetNodeCount(False) > 0 Then
                    trr1 = CType(tr.Nodes(0), MTr)
                    If trr1.GetNodeCount(False) > 0 Then
                        trr2 = CType(trr1.Nodes(0), MTr)
                    Else
                        trr2 = Nothing
                    End If
                Else
                    trr1 = Nothing
                    trr2 = Nothing
                End If
            End If
            If tr.KodShop <> "xxx" Then
                trr = CType(tr.Parent, MTr)
                trr1 = tr
                If trr1.GetNodeCount(False) > 0 Then
                    trr2 = CType(trr1.Nodes(0), MTr)
                Else
                    trr2 = Nothing
                End If
            End If
            If tr.KodSite <> "xxx" Then
                trr = CType(tr.Parent.Parent, MTr)
                trr1 = CType(tr.Parent, MTr)
                trr2 = tr
            End If
            If tr.KodPeople <> "xxx" Or tr.KodPlace <> "xxx" Then
                trr = CType(tr.Parent.Parent.Parent, MTr)
                trr1 = CType(tr.Parent.Parent, MTr)
                trr2 = CType(tr.Parent, MTr)
            End If

            If trr IsNot Nothing And trr1 IsNot Nothing And trr2 IsNot Nothing Then


                row("fldKodFirm") = trr.KodFirm
                row("fldKodShop") = trr1.KodShop
                row("fldKodSite") = trr2.KodSite
                row("fldNFile1") = EmptyString
                ' fldKodPeople is "xxx" because the place belongs to the site rather than to a
                ' person.
                row("fldKodPeople") = "xxx"

                add_Row(ds, row, "tblSprPlace", "fldKodPlace")
                If TypeOfVersion = "0" Then update_table(ds, sdaPlace, "tblSprPlace", "fldKodPlace", row, True, 1)

                tr = New MTr
                tr.KodPlace = row("fldKodPlace")
                tr.SetString(row)
                tr.ImageIndex = 4
                tr.SelectedImageIndex = 4
                trr2.Nodes.Add(tr)
                Me.trv1.SelectedNode = tr
            End If
        Else
            ' The limit message is s39 followed by maxPlace without the leading space Str adds,
            ' with s40 as the last argument.
            MsgShow(Me, s39 + Trim(Str(maxPlace)), 2, s40)

        End If

    End Sub

    ''' <summary>
    ''' Adds a depot as a new root node of trv1; unlike the other add handlers it needs no selected
    ''' node and checks no limit.
    ''' </summary>
    Private Sub MenuItem10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        Dim row As DataRow
        Dim tr As MTr

        Try
            ds.Clear()
        Catch ex As Exception

        End Try
        row = ds.Tables("tblSprDepot").NewRow
        add_tmp(row, "fldKodDepot")
        row("fldName") = EmptyString
        row("fldAdr") = EmptyString
        row("fldFio") = EmptyString
        row("fldNote") = EmptyString
        row("fldNFile1") = EmptyString
        row("fldOperator") = user_fio
        ' fldKodPeopleB starts as "xxx", meaning no linked person.
        row("fldKodPeopleB") = "xxx"

        add_Row(ds, row, "tblSprDepot", "fldKodDepot")
        If TypeOfVersion = "0" Then update_table(ds, sdaDepot, "tblSprDepot", "fldKoddepot", row, True, 1)

        tr = New MTr
        tr.KodDepot = row("fldKodDepot")
        tr.SetString(row)

        ' Image 5 marks depot nodes; the other add handlers use 0 for a firm, 1 for a shop, 2 for
        ' a site, 3 for a person and 4 for a place.
        tr.ImageIndex = 5
        tr.SelectedImageIndex = 5
        Me.trv1.Nodes.Add(tr)
        Me.trv1.SelectedNode = tr
        Me.trv1.Select()
    End Sub


    ''' <summary>
    ''' Adds TabPage19 to TabControl1 only when a node is selected and exactly one tab page is
    ''' present, so a call with two pages present adds nothing.
    ''' </summary>
    Private Sub Button64_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim tr As MTr
        If Me.trv1.SelectedNode IsNot Nothing Then
            tr = CType(trv1.SelectedNode, MTr)
            If TabControl1.TabPages.Count = 1 Then TabControl1.TabPages.Add(TabPage19)

        End If

    End Sub


    ''' <summary>
    ''' Chooses which device list to load from the selected trv1 node. A place, person or depot code
    ''' is copied to its form field, the other two fields are set to "xxx", and refr_dev rebuilds
    ''' trv1dev. The three checks are independent, so a node with none of these codes leaves trv1dev
    ''' unchanged.
    ''' </summary>
    Private Sub refr_devv()
        Dim t As MTr
        If Me.trv1.SelectedNode IsNot Nothing Then
            Me.Cursor = Cursors.WaitCursor
            t = trv1.SelectedNode
            If t.KodPlace <> "xxx" Then

                strKodPeople = "xxx"
                strKodDepot = "xxx"
                strKodPlace = t.KodPlace
                strWhere = ""
                refr_dev()
            End If

            If t.KodPeople <> "xxx" Then

                strKodPeople = t.KodPeople
                strKodDepot = "xxx"
                strKodPlace = "xxx"
                strWhere = ""
                refr_dev()
            End If

            If t.KodDepot <> "xxx" Then

                strKodPeople = "xxx"
                strKodDepot = t.KodDepot
                strKodPlace = "xxx"
                strWhere = ""
                refr_dev()
            End If
            Me.Cursor = Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' Fills tblDevice1 in dsDev with the devices matching the current place, person and depot
    ''' codes, then rebuilds trv1dev. The progress bar goes from 5 to 30 during the query, from 30
    ''' towards 95 while nodes are added, and then to 100.
    ''' </summary>
    Private Sub refr_dev()
        Dim iSite As Integer
        Dim kSite As Double
        Dim spr As String
        StrKodPlaceDev = strKodPlace
        StrKodPeopleDev = strKodPeople
        StrKodDepotDev = strKodDepot
        Dim kodDevice As String = strKodDevice
        Try
            ' Old rows are cleared so only devices of the new selection remain; when TypeOfVersion
            ' is not "0" no query runs and the table stays empty.
            dsDev.Tables("tblDevice1").Rows.Clear()
        Catch ex As Exception

        End Try

        spr = ""
        ' A set strKodOrderF narrows the list to one order, with single quotes doubled as in the
        ' other literals of the query.
        If Me.strKodOrderF <> "xxx" Then spr = " AND tblDevice.fldKodOrder='" & Replace(strKodOrderF, "'", "''") & "' "
        InitPgr(100)
        Me.Cursor = Cursors.WaitCursor
        SetPgr(5)

        If TypeOfVersion = "0" Then

            ' All three codes take part in the WHERE clause, so with strKodPlace "P1" and the
            ' other two "xxx" only devices at P1 that have no person and no depot are loaded. The
            ' joins supply the type and model names, the icon bytes and the state colour columns.
            da2Dev.SelectCommand.CommandText = "select tblSprState.fldR, tblSprState.fldG, tblSprState.fldB, tblSprState.fldColor, tblDevice.fldKodDevice, tblDevice.fldSerNom, tblDevice.fldInvNom, tblDevice.fldHistoryMove, tblDevice.fldKompl, tblDevice.fldRas, tblDevice.fldKodType, tblDevice.fldKodModel, tblDevice.fldKodDevice1, tblSprType.fldNameType, tblSprModel.fldNameModel, tblSprType.fldIcoType from tblDevice, tblSprType, tblSprModel, tblSprState where tblDevice.fldKodPlace='" & Replace(StrKodPlaceDev, "'", "''") & "' and tblDevice.fldKodPeople='" & Replace(StrKodPeopleDev, "'", "''") & "' and tblDevice.fldKodDepot='" & Replace(StrKodDepotDev, "'", "''") & "' and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel AND tblDevice.fldKodState=tblSprState.fldKodState " & spr
            da2Dev.SelectCommand.CommandText = da2Dev.SelectCommand.CommandText & " order by tblSprType.fldNameType, tblSprModel.fldNameModel, tblDevice.fldSerNom, tblDevice.fldInvNom, tblDevice.fldKodState "
            da2Dev.Fill(dsDev, "tblDevice1")


        End If
        SetPgr(30)
        iSite = 0
        ' Each device adds kSite to the bar: 13 devices give 65/13 = 5, so the thirteenth brings
        ' it to 30 + 65 = 95. With no rows the quotient is infinite, but add_dev then adds no
        ' nodes and never reads it.
        kSite = 65 / dsDev.Tables("tblDevice1").Rows.Count

        ' The tree stays hidden during the rebuild so nodes are not drawn one by one.
        Me.trv1dev.Hide()
        add_dev(iSite, kSite)
        ' SelDev is the node add_compl matched to StrKodDeviceDev, which keeps the chosen device
        ' selected after a reload.
        If SelDev IsNot Nothing Then Me.trv1dev.SelectedNode = SelDev : Me.trv1dev.Select()

        SetPgr(100)

        ' With exactly one root, a temporary "-" child is added so ExpandAll and CollapseAll have
        ' a child to act on; the child is then removed, leaving that root collapsed.
        If Me.trv1dev.Nodes.Count = 1 Then
            Dim t As TreeNode = New TreeNode("-")
            Me.trv1dev.Nodes(0).Nodes.Add(t)
            Me.trv1dev.ExpandAll()
            Me.trv1dev.CollapseAll()
            t.Remove()
        End If
        Me.trv1dev.Show()
        ClearPgr()

    End Sub

    ''' <summary>
    ''' Clears trv1dev and its image list. If tblDevice1 has rows, it starts add_compl at the top
    ''' level, whose devices have "xxx" as fldKodDevice1, with an empty extra filter s.
    ''' </summary>
    Private Sub add_dev(ByRef iSite As Integer, ByVal kSite As Double)
        Dim s As String
        If dsDev.Tables("tblDevice1").Rows.Count > 0 Then
            s = ""
            Me.trv1dev.Nodes.Clear()

            iml1Dev.Images.Clear()
            add_compl(Nothing, "xxx", s, iSite, kSite)
        Else
            Me.trv1dev.Nodes.Clear()

            iml1Dev.Images.Clear()

        End If

    End Sub


    ''' <summary>
    ''' Builds the device hierarchy recursively. Rows whose fldKodDevice1 equals fexp are the
    ''' children of device fexp, sorted by type and model name. Each child's own subtree is built
    ''' before the child is attached to t, or to the tree root when t is Nothing. f1 is appended to
    ''' the filter unchanged, and iSite counts devices across all levels for the progress bar. A row
    ''' whose fldKodDevice1 names a device that was not loaded is never reached.
    ''' </summary>
    Private Sub add_compl(ByRef t As TreeNode, ByVal fexp As String, ByVal f1 As String, ByRef iSite As Integer, ByVal kSite As Double)
        Dim row As DataRow
        Dim rowSs() As DataRow
        Dim sel As String
        Dim s As String
        Dim bStream() As Byte = New Byte(1500) {}
        Dim tr As MDev

        sel = "fldKodDevice1 = '" & Trim(fexp) & "' " & f1
        s = "fldNameType, fldNameModel"

        rowSs = dsDev.Tables("tblDevice1").Select(sel, s, DataViewRowState.CurrentRows)
        If rowSs.Length > 0 Then

            For Each row In rowSs
                iSite = iSite + 1
                SetPgr(30 + CInt(iSite * kSite))


                tr = New MDev
                tr.SetString(row)
                ' The node matching StrKodDeviceDev is remembered in SelDev for refr_dev to
                ' select.
                If tr.KodDevice = StrKodDeviceDev Then SelDev = tr
                ' Icons are keyed by fldKodType, so each type's fldIcoType bytes are turned into
                ' an image once per rebuild; add_dev clears the list beforehand.
                If iml1Dev.Images.Item(row("fldKodType")) Is Nothing Then
                    iml1Dev.Images.Add(row("fldKodType"), Image.FromStream(New MemoryStream(CType(row("fldIcoType"), Byte()))))
                End If
                tr.ImageKey = row("fldKodType")
                tr.SelectedImageKey = row("fldKodType")


                ' The recursive call passes the row's own fldKodDevice as the new parent key and
                ' the same iSite reference, so a parent with two children advances iSite by three
                ' in total.
                add_compl(tr, row("fldKodDevice"), f1, iSite, kSite)

                If t Is Nothing Then
                    Me.trv1dev.Nodes.Add(tr)
                Else
                    t.Nodes.Add(tr)
                End If
            Next

        End If
    End Sub


    Private Sub trv1dev_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles trv1dev.DoubleClick

        ViewDevice()

    End Sub


    ''' <summary>
    ''' F6 continues the search and Delete acts as Button56 only while that button is visible.
    ''' Insert adds a device only when fffDevice is True, and F5 acts as Button60, which reloads the
    ''' list.
    ''' </summary>
    Private Sub trv1dev_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles trv1dev.KeyDown
        If e.KeyCode = Keys.F6 Then seek_InTrvNext(Me.TextBox1, Me.trv1dev, Me.CheckBox2)

        If e.KeyCode = Keys.Delete Then
            If Me.Button56.Visible = True Then Me.Button56.PerformClick()
        End If

        If e.KeyCode = Keys.Insert Then
            If fffDevice = True Then
                addDev()
            End If
        End If
        If e.KeyCode = Keys.F5 Then Me.Button60.PerformClick()

    End Sub


    ''' <summary>
    ''' Selecting the node under the pointer for any mouse button makes handlers that read
    ''' SelectedNode act on the node that was clicked; the node is also kept in mySelDev.
    ''' </summary>
    Private Sub trv1dev_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trv1dev.MouseDown
        mySelDev = trv1dev.GetNodeAt(e.X, e.Y)
        If Not mySelDev Is Nothing Then
            trv1dev.SelectedNode = mySelDev
            trv1dev.Select()

        End If
    End Sub


    ''' <summary>
    ''' Detaches every checked device in trv1dev from its parent device in two passes. First,
    ''' removeMDev walks all nodes, counts the checked ones in k, updates their rows and marks the
    ''' nodes with SetRemove and SetDele. startP makes the placing dialog appear only for the first
    ''' detached device. The loop below then takes the marked nodes out of their parents.
    ''' </summary>
    Private Sub Button52_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button52.Click
        Dim k As Integer
        Dim startP As Boolean
        Dim tr As MDev
        Dim t As MDev
        Dim p As MDev
        k = 0
        startP = False
        Me.lsv1dev.Items.Clear()
        For Each tr In trv1dev.Nodes
            removeMDev(tr, k, startP)
        Next

        ' With nothing checked, only message s42 is listed in lsv1dev.
        If k = 0 Then
            Me.lsv1dev.Items.Clear()
            addMessage(s42)
        Else
            ' Marked root-level nodes are handled here and deeper levels by removeNode1. A node
            ' marked SetRemove without SetDele is re-added at the root with its subtree and its
            ' flags reset; a node with SetDele is dropped.
            t = CType(trv1dev.Nodes(0), MDev)
            Do While Not t Is Nothing
                ' The next sibling is read before the current node is removed, because after
                ' Remove or re-adding at the root, NextNode no longer leads to the old sibling.
                p = CType(t.NextNode, MDev)
                If t.SetRemove = True Then
                    t.Remove()
                    If t.SetDele = False Then
                        t.SetDele = False
                        t.SetRemove = False
                        Me.trv1dev.Nodes.Add(t)

                    End If
                End If
                ' removeNode1 still visits the children of a moved node, so checked children
                ' inside it are detached as well.
                Me.removeNode1(t)
                t = p
            Loop

        End If
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Adds one line to lsv1dev with image 0 and stores kk in its Tag, which is "xxx" when no
    ''' device key applies.
    ''' </summary>
    Private Sub addMessage(ByVal ss As String, Optional ByVal kk As String = "xxx")
        Dim lvs(1) As String
        Dim lv As ListViewItem
        lvs(0) = ss
        lv = New ListViewItem(ss, 0)
        lv.Tag = kk
        Me.lsv1dev.Items.Add(lv)
    End Sub
    ''' <summary>
    ''' Applies the same move-or-drop rule to every level below tt, reading each next sibling before
    ''' the current node leaves the collection.
    ''' </summary>
    Private Sub removeNode1(ByRef tt As MDev)
        Dim t As MDev
        Dim p As MDev
        If tt.GetNodeCount(False) > 0 Then
            t = CType(tt.Nodes(0), MDev)
            Do While Not t Is Nothing

                p = CType(t.NextNode, MDev)
                If t.SetRemove = True Then
                    t.Remove()
                    If t.SetDele = False Then
                        t.SetDele = False
                        t.SetRemove = False
                        Me.trv1dev.Nodes.Add(t)

                    End If
                End If
                Me.removeNode1(t)
                t = p
            Loop

        End If
    End Sub

    ''' <summary>
    ''' For a checked node whose parent code SKodDevice1 is set, reloads its tblDevice row, clears
    ''' fldKodDevice1, writes the fields chosen in frmShowPlacing and marks the node. A checked
    ''' device with no parent is counted but left unchanged. Children are visited whether or not t
    ''' is checked.
    ''' </summary>
    Private Sub removeMDev(ByRef t As MDev, ByRef k As Integer, ByRef startP As Boolean)
        Dim row As DataRow
        Dim tt As MDev
        If t.Checked = True Then
            k = k + 1
            If t.SKodDevice1 <> "xxx" Then
                Try
                    ' dsDev is cleared so that Rows(0) below can only be this device.
                    dsDev.Clear()
                Catch ex As Exception

                End Try
                If TypeOfVersion = "0" Then
                    Me.daDev.SelectCommand.CommandText = "select * from tblDevice where fldKodDevice='" & Replace(t.KodDevice, "'", "''") & "' "
                    Me.daDev.Fill(dsDev, "tblDevice")
                End If


                ' When no row is found, including when TypeOfVersion is not "0" and nothing is
                ' filled, the node is also marked SetDele and is later dropped from the tree.
                If dsDev.Tables("tblDevice").Rows.Count > 0 Then
                    row = dsDev.Tables("tblDevice").Rows(0)

                    ' The dialog is shown once per Button52 click. Its inputs come from the first
                    ' device's row through the StrShow fields. Its results are copied to the F
                    ' fields and EShow flags, which later devices in the same pass reuse.
                    If startP = False Then
                        StrShowDatePlacing = row("fldDatePlacing")
                        StrShowFioPlacing = row("fldFioPlacing")
                        StrShowKodPlacing = row("fldKodPlacing")
                        StrShowKodState = row("fldKodState")
                        StrShowLiquidate = row("fldLiquidate")
                        StrShowKodLiquidate = row("fldKodLiquidate")

                        StrShowNote = row("fldNote")
                        startP = True
                        Using d As frmShowPlacing = New frmShowPlacing
                            d.ShowDialog(Me)
                        End Using
                        Me.Refresh()
                        Me.Cursor = Cursors.WaitCursor

                        StrShowDatePlacingF = StrShowDatePlacing
                        StrShowFioPlacingF = StrShowFioPlacing
                        StrShowKodPlacingF = StrShowKodPlacing
                        StrShowKodStateF = StrShowKodState
                        StrShowLiquidateF = StrShowLiquidate
                        StrShowKodLiquidateF = StrShowKodLiquidate
                        StrShowNoteF = StrShowNote

                        EShowDatePlacingF = EShowDatePlacing
                        EShowFioPlacingF = EShowFioPlacing
                        EShowKodPlacingF = EShowKodPlacing
                        EShowKodStateF = EShowKodState
                        EShowLiquidateF = EShowLiquidate
                        EShowKodLiquidateF = EShowKodLiquidate
                        EShowNoteF = EShowNote

                    End If
                    row("fldKodDevice1") = "xxx"
                    ' Only fields whose EShow...F flag is True are overwritten; the others keep
                    ' the values already in the row.
                    If EShowDatePlacingF = True Then row("fldDatePlacing") = StrShowDatePlacingF
                    If EShowFioPlacingF = True Then row("fldFioPlacing") = StrShowFioPlacingF
                    If EShowKodPlacingF = True Then row("fldKodPlacing") = StrShowKodPlacingF
                    If EShowKodStateF = True Then row("fldKodState") = StrShowKodStateF
                    If EShowLiquidateF = True Then row("fldLiquidate") = StrShowLiquidateF
                    If EShowKodLiquidateF = True Then row("fldKodLiquidate") = StrShowKodLiquidateF
                    If EShowNoteF = True Then row("fldNote") = StrShowNoteF
                    If TypeOfVersion = "0" Then update_table(dsDev, daDev, "tblDevice", "fldKodDevice", row, True, 1)

                    ' The node's parent code and text are brought in line with the row before it
                    ' is marked for moving to the root.
                    t.SKodDevice1 = "xxx"
                    t.SetTxt()
                    t.SetRemove = True
                    t.SetDele = False
                Else
                    t.SetDele = True
                    t.SetRemove = True
                End If

            End If
        End If
        For Each tt In t.Nodes
            removeMDev(tt, k, startP)
        Next
    End Sub

    Private Sub Button53_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button53.Click
        moveX(1)
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Dim row As DataRow
        Dim tr As MTr
        ' Организация не зависит от выбранного узла и встаёт в корень дерева.
        Try
            ds.Clear()
        Catch ex As Exception
        End Try
        row = ds.Tables("tblSprFirm").NewRow
        add_tmp(row, "fldKodFirm")
        row("fldName") = EmptyString
        row("fldAdr") = EmptyString
        row("fldUAdr") = EmptyString
        row("fldPhone") = EmptyString
        row("fldNote") = EmptyString
        row("fldEmail") = EmptyString
        row("fldRoom") = EmptyString
        row("fldFloor") = EmptyString
        row("fldFax") = EmptyString
        row("fldPhoneS") = EmptyString
        row("fldPhoneB") = EmptyString
        row("fldPhoneR") = EmptyString
        ' The three person references start as "xxx", and Tag holds the new firm key, as it does
        ' for new shop and site nodes.
        row("fldKodPeopleB") = "xxx"
        row("fldKodPeopleS") = "xxx"
        row("fldKodPeopleR") = "xxx"
        row("fldNFile1") = EmptyString
        row("fldOperator") = user_fio
        add_Row(ds, row, "tblSprFirm", "fldKodFirm")
        If TypeOfVersion = "0" Then update_table(ds, sdaFirm, "tblSprFirm", "fldKodFirm", row, True, 1)

        tr = New MTr
        tr.KodFirm = row("fldKodFirm")
        tr.SetString(row)
        tr.Tag = row("fldKodFirm")
        tr.ImageIndex = 0
        tr.SelectedImageIndex = 0
        Me.trv1.Nodes.Add(tr)
        Me.trv1.SelectedNode = tr
        Me.trv1.Select()
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Dim row As DataRow
        Dim tr As MTr
        Dim trr As MTr = Nothing
        If Me.trv1.SelectedNode Is Nothing Then Exit Sub
        tr = CType(trv1.SelectedNode, MTr)
        ' Подразделение добавляется в организацию выбранного узла (склад организации не имеет).
        Do While Not tr Is Nothing
            If tr.KodFirm <> "xxx" Then trr = tr
            tr = CType(tr.Parent, MTr)
        Loop
        If trr Is Nothing Then Exit Sub
        Try
            ds.Clear()
        Catch ex As Exception
        End Try
        row = ds.Tables("tblSprShop").NewRow
        add_tmp(row, "fldKodShop")
        row("fldKodFirm") = trr.KodFirm
        row("fldName") = EmptyString
        row("fldAdr") = EmptyString
        row("fldUAdr") = EmptyString
        row("fldPhone") = EmptyString
        row("fldNote") = EmptyString
        row("fldEmail") = EmptyString
        row("fldRoom") = EmptyString
        row("fldFloor") = EmptyString
        row("fldFax") = EmptyString
        row("fldPhoneB") = EmptyString
        row("fldKodPeopleB") = "xxx"
        row("fldNFile1") = EmptyString
        row("fldOperator") = user_fio
        add_Row(ds, row, "tblSprShop", "fldKodShop")
        If TypeOfVersion = "0" Then update_table(ds, sdaShop, "tblSprShop", "fldKodShop", row, True, 1)

        tr = New MTr
        tr.KodShop = row("fldKodShop")
        tr.SetString(row)
        tr.Tag = row("fldKodShop")
        tr.ImageIndex = 1
        tr.SelectedImageIndex = 1
        trr.Nodes.Add(tr)
        Me.trv1.SelectedNode = tr
        Me.trv1.Select()
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        Dim row As DataRow
        Dim tr As MTr
        Dim trr As MTr = Nothing
        Dim trr1 As MTr = Nothing
        If Me.trv1.SelectedNode Is Nothing Then Exit Sub
        tr = CType(trv1.SelectedNode, MTr)
        ' Отдел добавляется в подразделение выбранного узла; у организации - в её первое
        ' подразделение, как у сотрудника и рабочего места.
        If tr.KodFirm <> "xxx" And tr.GetNodeCount(False) > 0 Then tr = CType(tr.Nodes(0), MTr)
        ' Walking up collects the shop and firm above the node; a firm without shops, or any node
        ' missing either ancestor, adds nothing.
        Do While Not tr Is Nothing
            If tr.KodShop <> "xxx" Then trr1 = tr
            If tr.KodFirm <> "xxx" Then trr = tr
            tr = CType(tr.Parent, MTr)
        Loop
        If trr Is Nothing Or trr1 Is Nothing Then Exit Sub
        Try
            ds.Clear()
        Catch ex As Exception
        End Try
        row = ds.Tables("tblSite").NewRow
        add_tmp(row, "fldKodSite")
        row("fldKodFirm") = trr.KodFirm
        row("fldKodShop") = trr1.KodShop
        row("fldNameSite") = EmptyString
        row("fldAdr") = EmptyString
        row("fldUAdr") = EmptyString
        row("fldPhone") = EmptyString
        row("fldNote") = EmptyString
        row("fldEmail") = EmptyString
        row("fldRoom") = EmptyString
        row("fldFloor") = EmptyString
        row("fldFax") = EmptyString
        row("fldPhoneB") = EmptyString
        row("fldKodPeopleB") = "xxx"
        row("fldNFile1") = EmptyString
        row("fldOperator") = user_fio
        add_Row(ds, row, "tblSite", "fldKodSite")
        If TypeOfVersion = "0" Then update_table(ds, sdaSite, "tblSite", "fldKodSite", row, True, 1)

        tr = New MTr
        tr.KodSite = row("fldKodSite")
        tr.SetString(row)
        tr.Tag = row("fldKodSite")
        tr.ImageIndex = 2
        tr.SelectedImageIndex = 2
        trr1.Nodes.Add(tr)
        Me.trv1.SelectedNode = tr
        Me.trv1.Select()
    End Sub

    ''' <summary>
    ''' Insert и MenuItem11: новое устройство по модели, выбранной в frmSprModelNew, у сотрудника,
    ''' на рабочем месте или складе выбранного узла; затем открывается карточка устройства.
    ''' </summary>
    Private Sub addDev()
        If trv1.SelectedNode Is Nothing Then Exit Sub
        Dim t As MTr = trv1.SelectedNode
        ' Devices can be added only at a person, place or depot node, and all three of the node's
        ' codes are copied into the new row.
        If t.KodPeople = "xxx" And t.KodPlace = "xxx" And t.KodDepot = "xxx" Then Exit Sub
        ' enable_SelectModel is set False before frmSprModelNew opens and checked after it closes.
        ' While it is still False the add is abandoned with s63. Otherwise strKodType and
        ' strKodModel, reset to "xxx" beforehand, are taken as the chosen model.
        enable_SelectModel = False
        enable_Model = True
        strKodType = "xxx"
        strKodModel = "xxx"
        Using f As New frmSprModelNew
            f.ShowDialog(Me)
        End Using
        Me.Refresh()
        enable_Model = False
        If Not enable_SelectModel Then
            MsgShow(Me, s63, 0, s2)
            Exit Sub
        End If
        enable_SelectModel = False
        Me.Cursor = Cursors.WaitCursor
        Try
            dsDev.Clear()
        Catch ex As Exception
        End Try
        Dim rk As DataRow = dsDev.Tables("tblDevice").NewRow
        add_tmp(rk, "fldKodDevice")
        rk("fldKodType") = strKodType
        rk("fldKodModel") = strKodModel
        rk("fldKodPlace") = t.KodPlace
        rk("fldKodPeople") = t.KodPeople
        rk("fldKodDepot") = t.KodDepot
        ' Ссылки на справочники берутся по первой записи, карточка устройства их меняет.
        rk("fldKodSupplier") = setZn("select top 1 fldKodSupplier from tblSprSupplier ")
        rk("fldKodPayer") = setZn("select top 1 fldKodFirm from tblSprFirm ")
        rk("fldKodAdd") = setZn("select top 1 fldKodAdd from tblSprDop ")
        rk("fldKodPlacing") = setZn("select top 1 fldKodPlacing from tblSprPlacing ")
        rk("fldKodState") = setZn("select top 1 fldKodState from tblSprState ")
        rk("fldKodDriver") = setZn("select top 1 fldKodDriver from tblSprDriver ")
        rk("fldKodLiquidate") = setZn("select top 1 fldKodLiquidate from tblSprLiquidate ")
        rk("fldSerNom") = EmptyString
        ' With P_InvNom set, the inventory number comes from getInvNomNew("1"); otherwise it
        ' starts empty.
        If P_InvNom = False Then
            rk("fldInvNom") = EmptyString
        Else
            rk("fldInvNom") = getInvNomNew("1")
        End If
        rk("fldWayBillNom") = EmptyString
        rk("fldWayBillDate") = EmptyString
        rk("fldBillNom") = EmptyString
        rk("fldBillDate") = EmptyString
        rk("fldDatePost") = Today
        rk("fldPayNom") = EmptyString
        rk("fldPayDate") = EmptyString
        rk("fldGarNom") = EmptyString
        rk("fldGarDate") = EmptyString
        rk("fldGarPeriod") = EmptyString
        rk("fldGarTo") = Today
        rk("fldPrice") = 0
        rk("fldPrice2") = 0
        rk("fldPrice3") = 0
        rk("fldMakeDate") = EmptyString
        rk("fldLiquidate") = EmptyString
        rk("fldKompl") = False
        rk("fldDatePlacing") = Today
        rk("fldFioPlacing") = EmptyString
        rk("fldProf") = EmptyString
        rk("fldHistoryProf") = False
        rk("fldHistoryMove") = False
        rk("fldKodDevice1") = "xxx"
        rk("fldNote") = EmptyString
        rk("fldRas") = False
        rk("fldKodDeviceOld") = "xxx"
        rk("fldCourseU") = 0
        rk("fldPriceU") = 0
        ' The device takes the current order filter, so when strKodOrderF is set the device still
        ' passes the order condition in refr_dev; with no filter it stores "xxx".
        rk("fldKodOrder") = strKodOrderF
        rk("fldOperator") = user_fio
        add_Row(dsDev, rk, "tblDevice", "fldKodDevice")
        If TypeOfVersion = "0" Then update_table(dsDev, daDev, "tblDevice", "fldKodDevice", rk, True, 1)
        ' Remembering the new key and clearing SelDev makes the rebuild select the new device, so
        ' its card opens straight away.
        StrKodDeviceDev = rk("fldKodDevice")
        SelDev = Nothing
        refr_devv()
        Me.Cursor = Cursors.Default
        If trv1dev.SelectedNode IsNot Nothing Then ViewDevice()
    End Sub

    ''' <summary>
    ''' Двойной щелчок и "Подробно": карточка frmDetailsDevice выбранного устройства; после
    ''' сохранения (enable_Device) дерево устройств перечитывается.
    ''' </summary>
    Private Sub ViewDevice()
        If trv1dev.SelectedNode Is Nothing Then Exit Sub
        ' The node's Tag is used as the device key for the lookup.
        Dim kod As String = CStr(trv1dev.SelectedNode.Tag)
        Dim dt As New DataSet
        Dim da As New OleDbDataAdapter("select tblDevice.fldKodType, tblDevice.fldKodModel, tblSprType.fldNameType, tblSprModel.fldNameModel from tblDevice, tblSprType, tblSprModel where tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodDevice=? ", odc)
        ' OleDb binds ? placeholders by position, so the parameter name plays no part in matching.
        da.SelectCommand.Parameters.AddWithValue("@fldKodDevice", kod)
        da.Fill(dt, "tblDeviceS")
        ' A device missing from tblDevice, or one without a matching type or model, yields no row;
        ' the node text plus s62 is then listed, with the key in the item's Tag.
        If dt.Tables("tblDeviceS").Rows.Count = 0 Then
            lsv1dev.Items.Clear()
            addMessage(trv1dev.SelectedNode.Text & s62, kod)
            Exit Sub
        End If
        Dim r As DataRow = dt.Tables("tblDeviceS").Rows(0)
        ' frmDetailsDevice works from these shared fields. enable_Device is cleared before the
        ' dialog, checked after it, and cleared again so the next call starts from False.
        strKodDevice = kod
        strTextType = r("fldNameType")
        strTextModel = r("fldNameModel")
        strKodType = r("fldKodType")
        strKodModel = r("fldKodModel")
        enable_Device = False
        Using f As New frmDetailsDevice
            f.ShowDialog(Me)
        End Using
        Me.Refresh()
        If enable_Device Then
            StrKodDeviceDev = kod
            SelDev = Nothing
            refr_devv()
        End If
        enable_Device = False
    End Sub

    ''' <summary>
    ''' Starts a search in trv1dev for the text in TextBox1, passing CheckBox2; Button63 and F6
    ''' continue it with seek_InTrvNext.
    ''' </summary>
    Private Sub seekDev()
        seek_InTrv(TextBox1, trv1dev, CheckBox2)
    End Sub

    Private Sub Button63_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button63.Click
        seek_InTrvNext(TextBox1, trv1dev, CheckBox2)
    End Sub

    Private Sub Button60_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button60.Click
        ' Saving the selected key and clearing SelDev lets add_compl find the same device again,
        ' so it stays selected across the reload.
        If trv1dev.SelectedNode IsNot Nothing Then StrKodDeviceDev = CStr(trv1dev.SelectedNode.Tag)
        SelDev = Nothing
        refr_devv()
    End Sub

    Private Sub Button58_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button58.Click
        ' Hiding the tree around ExpandAll, as around CollapseAll in Button62, avoids redrawing
        ' each node as it changes.
        trv1dev.Hide()
        trv1dev.ExpandAll()
        trv1dev.Show()
    End Sub

    Private Sub Button62_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button62.Click
        trv1dev.Hide()
        trv1dev.CollapseAll()
        trv1dev.Show()
    End Sub

    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
        addDev()
    End Sub

    Private Sub Item_Details_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Item_Details.Click
        ViewDevice()
    End Sub

End Class
