' Lets the user find and pick a workplace, either by browsing a tree of organization, subdivision,
' site and workplace or by a field search that fills a list view. The constructor loads four
' reference tables into one DataSet, builds the tree from them, preselects the node whose code
' equals strKodPlace, and then empties the DataSet. The search button builds a parameterized OLE
' DB query through sdaPlace and fills the table tblPlace, which the list and the print command
' both read. Choosing from either view writes strKodPlace, strTextPlace and enable_SelectPlace and
' closes the form, while Space opens frmSprPeopleNew as a modal dialog for the highlighted
' workplace.
Imports KeeperLite.Module_Main
Imports System.Data.OleDb

Public Class frmShowPlace
    Inherits Parent
    ''' <summary>
    ''' Tree icons, added in level order so image indexes 0 to 3 match organization, subdivision,
    ''' site and workplace nodes.
    ''' </summary>
    Private iml1 As New ImageList
    ''' <summary>
    ''' Node under the pointer at the last mouse press in the tree.
    ''' </summary>
    Private mySelectedNode As TreeNode
    ''' <summary>
    ''' Messages and column captions in Russian by default; init_comp replaces them with English
    ''' when Lang is "2".
    ''' </summary>
    Private s1 As String = "Вы не выбрали рабочее место"
    Private s2 As String = "Ошибка ..."
    Private s3 As String = "Внимание ..."
    Private s4 As String = "По Вашему запросу данные не найдены."
    Private s5 As String = "Наименование"
    Private s6 As String = "Характеристика"
    Private s8 As String = "Организация"
    Private s9 As String = "Подразделение"
    Private s10 As String = "Участок"
    Private s11 As String = "Расположение"
    Private s12 As String = "Комната"
    Private s13 As String = "Этаж"
    Private s14 As String = "Телефон"
    Private s15 As String = "Имя в сети"
    Private s16 As String = "IP Адрес"

    ''' <summary>
    ''' Holds the reference tables while the tree is built, then tblPlace for search results.
    ''' </summary>
    Private ds As New DataSet
    Private odc As OleDbConnection
    Private sdaSprFirm As OleDbDataAdapter
    Private sdaSprShop As OleDbDataAdapter
    Private sdaSprSite As OleDbDataAdapter
    Private sdaSprPlace As OleDbDataAdapter
    Private sdaPlace As OleDbDataAdapter
    Private iml2 As New ImageList
    ''' <summary>
    ''' When False, both select commands exit at once and their menu items are hidden on Load, so
    ''' the form can only be used to browse and view.
    ''' </summary>
    Public EnableSelect As Boolean = True
    Public Sub New()
        InitializeComponent()
        ' Runs in the constructor, so the tree is built and the preselection made before the
        ' caller can show the form.
        Call init_comp()
    End Sub
    Private Sub init_comp()
        InitPgr(100)
        Me.Cursor = Cursors.WaitCursor
        If Lang = "2" Then
            s1 = "You have not chosen a workplace"
            s2 = "Mistake ..."
            s3 = s_err2
            s4 = "On your query the data are not found."
            s5 = "Name"
            s6 = "Description"
            s8 = "Company"
            s9 = "Subdivision"
            s10 = "Department"
            s11 = "Location"
            s12 = "Room"
            s13 = "Floor"
            s14 = "Phone"
            s15 = "Network name"
            s16 = "IP"
            Me.Text = "Search of a workplace"
            Me.MenuItem1.Text = "To choose a workplace - Double click"
            Me.MenuItem2.Text = "To choose a workplace - Double click"
            Me.MenuItem11.Text = "The data on a workplace - Space"
            Me.MenuItem21.Text = "The data on a workplace - Space"
            Me.MenuItem22.Text = "Print of results of search"
            Me.MenuItem23.Text = "Edit template"
            Me.ToolTip2.ToolTipTitle = "In detail"
            Me.ToolTip1.ToolTipTitle = "Purpose of the button"
            Me.ToolTip1.SetToolTip(Me.Button6, "Search")
            Me.ToolTip1.SetToolTip(Me.bRefresh, "Search of a workplace")
            Me.ToolTip1.SetToolTip(Me.Button1, "Expand tree")
            Me.ToolTip1.SetToolTip(Me.Button2, "Collapse tree")
            Me.CheckBox10.Text = "First symbol"
            Me.GroupBox3.Text = " Search "
            Me.GroupBox5.Text = " Results of search "
            Me.cFio.Text = "Name"
            Me.cDol.Text = "Description"
            Me.cAdr.Text = "Location"
            Me.cPhone.Text = "Phone"
            Me.cNetName.Text = "Name in a network"
            Me.CIp.Text = "IP"
            Me.cRoom.Text = "Room"
            Me.cFloor.Text = "Floor"
            Me.bRefresh.Text = "Search"
            Me.Button3.Text = "Helpmate"
        End If

        SetPgr(5)

        ' Details view is needed for the eleven columns below to appear.
        lsvS.View = View.Details

        ' The single image at index 0 is given to every result row.
        iml2.Images.Add(pct5.Image)
        lsvS.SmallImageList = iml2

        lsvS.Columns.Add(s5, 150, HorizontalAlignment.Left)
        lsvS.Columns.Add(s6, 100, HorizontalAlignment.Left)
        lsvS.Columns.Add(s8, 110, HorizontalAlignment.Left)
        lsvS.Columns.Add(s9, 110, HorizontalAlignment.Left)
        lsvS.Columns.Add(s10, 110, HorizontalAlignment.Left)
        lsvS.Columns.Add(s11, 90, HorizontalAlignment.Left)
        lsvS.Columns.Add(s12, 70, HorizontalAlignment.Left)
        lsvS.Columns.Add(s13, 50, HorizontalAlignment.Left)
        lsvS.Columns.Add(s14, 80, HorizontalAlignment.Left)
        lsvS.Columns.Add(s15, 80, HorizontalAlignment.Left)
        lsvS.Columns.Add(s16, 90, HorizontalAlignment.Left)
        ' SetHeader receives the list view only after all eleven columns exist.
        SetHeader(Me, lsvS)

        'строим дерево
        SetPgr(10)
        'определяем настоящее положение - если задано ранее
        Dim pl_exist As Boolean = False
        Dim i3 As Integer
        Dim f As String
        Dim p As String
        Dim s As String
        ' Row arrays for the subdivisions, sites and workplaces found under the current parent in
        ' the nested loops.
        Dim b_b() As DataRow
        Dim b_s() As DataRow
        Dim b_p() As DataRow

        ' Position of the preselected workplace: indexes among organizations, subdivisions under
        ' it, sites under that, and workplaces under that site.
        Dim g_f As Integer
        Dim g_s As Integer
        Dim g_p As Integer

        Dim g_o As Integer

        Dim k As Double
        Dim k1 As String
        Dim st As String
        Dim tmp_byte() As Byte
        ReDim tmp_byte(1500)

        ' Connection and adapters are created only when TypeOfVersion is "0"; sdaPlace is given
        ' its base join here but filled only by a search.
        If TypeOfVersion = "0" Then 'работаем в многопользовательской версии
            odc = New OleDbConnection(S_Con)
            sdaSprFirm = New OleDbDataAdapter("SELECT fldAdr, fldEmail, fldKodFirm, fldName, fldNote, fldOperator, fldPhone FROM tblSprFirm ORDER BY fldName", odc)
            sdaSprFirm.Fill(ds, "tblSprFirm")
            sdaSprShop = New OleDbDataAdapter("SELECT fldAdr, fldEmail, fldKodFirm, fldKodShop, fldName, fldNote, fldOperator, fldPhone FROM tblSprShop", odc)
            sdaSprShop.Fill(ds, "tblSprShop")
            SetPgr(20)
            sdaSprSite = New OleDbDataAdapter("SELECT fldAdr, fldEmail, fldKodBoss, fldKodFirm, fldKodShop, fldKodSite, fldNameSite, fldNote, fldOperator, fldPhone FROM tblSite", odc)
            sdaSprSite.Fill(ds, "tblSite")
            sdaSprPlace = New OleDbDataAdapter("SELECT fldAdr, fldHar, fldKodDomain, fldKodFirm, fldKodPeople, fldKodPlace, fldKodShop, fldKodSite, fldName, fldNetName, fldNote, fldOperator FROM tblSprPlace", odc)
            sdaSprPlace.Fill(ds, "tblSprPlace")
            SetPgr(30)
            ' Joins each workplace to its site, subdivision and organization so result rows carry
            ' all three names.
            sdaPlace = New OleDbDataAdapter("select tblSprPlace.*, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite from tblSprPlace, tblSprFirm, tblSprShop, tblSite where tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprPlace.fldKodSite=tblSite.fldKodSite  ", odc)

        End If

        iml1.Images.Add(pct1.Image)
        iml1.Images.Add(pct2.Image)
        iml1.Images.Add(pct3.Image)
        iml1.Images.Add(pct5.Image)
        trv1.ImageList = iml1

        SetPgr(40)
        'определяем количество фирм
        i3 = 0
        ' Spreads 55 progress points over the sites: with 11 sites k is 5, so after the 4th site
        ' the bar is at 40 + 20 = 60, and it ends at 95. With no sites k is infinite, but the site
        ' loop then never runs.
        k = 55 / ds.Tables("tblSite").Rows.Count
        For ifirm = 0 To ds.Tables("tblSprFirm").Rows.Count - 1
            s = ds.Tables("tblSprFirm").Rows(ifirm).Item("fldName")
            Dim root As New TreeNode(s, 0, 0)
            root.Tag = ds.Tables("tblSprFirm").Rows(ifirm).Item("fldKodFirm")

            ' Codes are compared as quoted strings, so each level's filter repeats the keys of all
            ' the levels above it.
            f = "fldKodFirm = '" + ds.Tables("tblSprFirm").Rows(ifirm).Item("fldKodFirm") + "'"
            p = "fldName"
            b_b = ds.Tables("tblSprShop").Select(f, p, DataViewRowState.CurrentRows)
            For ishop = 0 To b_b.Length - 1
                st = Trim(b_b(ishop).Item("fldName"))
                ' The address is joined with ", " only when it is non-empty: name "Shop A" with an
                ' empty address gives "Shop A", and with address "Street 1" it gives "Shop A,
                ' Street 1".
                st += IIf(Trim(b_b(ishop).Item("fldAdr")) = "", "", ", " + Trim(b_b(ishop).Item("fldAdr")))
                Dim shop As New TreeNode(st, 1, 1)
                shop.Tag = b_b(ishop).Item("fldKodShop")

                f = "fldKodFirm = '" + ds.Tables("tblSprFirm").Rows(ifirm).Item("fldKodFirm") + "' and fldKodShop='" + b_b(ishop).Item("fldKodShop") + "'"
                p = "fldNameSite"
                b_s = ds.Tables("tblSite").Select(f, p, DataViewRowState.CurrentRows)
                For isite = 0 To b_s.Length - 1
                    ' i3 counts sites across all organizations, not per organization, so the
                    ' progress value keeps rising.
                    i3 += 1
                    SetPgr(40 + CInt(i3 * k))
                    st = Trim(b_s(isite).Item("fldNameSite"))
                    ' The site label is the name followed by the phone and address, each added
                    ' only if non-blank.
                    k1 = Trim(b_s(isite).Item("fldPhone"))
                    st += IIf(k1 = "", "", ", " + k1)
                    k1 = Trim(b_s(isite).Item("fldAdr"))
                    st += IIf(k1 = "", "", ", " + k1)
                    Dim site As New TreeNode(st, 2, 2)
                    site.Tag = b_s(isite).Item("fldKodSite")

                    f = "fldKodFirm = '" + ds.Tables("tblSprFirm").Rows(ifirm).Item("fldKodFirm") + "' and fldKodShop='" + b_b(ishop).Item("fldKodShop") + "' and fldKodSite='" + b_s(isite).Item("fldKodSite") + "'"
                    p = "fldName"
                    b_p = ds.Tables("tblSprPlace").Select(f, p, DataViewRowState.CurrentRows)
                    For iplace = 0 To b_p.Length - 1
                        ' The workplace label is the name, characteristic, address and network
                        ' name, with blank parts skipped.
                        st = Trim(b_p(iplace).Item("fldName"))
                        k1 = Trim(b_p(iplace).Item("fldHar"))
                        st += IIf(k1 = "", "", ", " + k1)
                        k1 = Trim(b_p(iplace).Item("fldAdr"))
                        st += IIf(k1 = "", "", ", " + k1)
                        k1 = Trim(b_p(iplace).Item("fldNetName"))
                        st += IIf(k1 = "", "", ", " + k1)
                        Dim place As New TreeNode(st, 3, 3)
                        place.Tag = b_p(iplace).Item("fldKodPlace")
                        ' Matches the workplace stored in strKodPlace, so reopening the form can
                        ' return to the last chosen node; if codes repeat, the last match wins.
                        If place.Tag = strKodPlace Then
                            g_f = ifirm
                            g_s = ishop
                            g_p = isite
                            g_o = iplace

                            pl_exist = True
                        End If
                        ' Children are added to their parents before the organization root is
                        ' added to trv1, so each branch is complete when it enters the tree.
                        site.Nodes.Add(place)
                    Next
                    shop.Nodes.Add(site)
                Next
                root.Nodes.Add(shop)
            Next
            trv1.Nodes.Add(root)

        Next

        ' Only a tree with a single organization gets the expand and collapse pass.
        If trv1.Nodes.Count = 1 Then
            If trv1.Nodes(0).GetNodeCount(False) = 0 Then ' нет ни одного участка
                ' The temporary "-" child gives an empty root something to expand and collapse,
                ' and it is removed right after, so it never stays visible.
                Dim nod As New TreeNode("-")
                trv1.Nodes(0).Nodes.Add(nod)
                trv1.ExpandAll()
                trv1.CollapseAll()
                nod.Remove()
            Else
                trv1.ExpandAll()
                trv1.CollapseAll()
            End If

        End If
        If pl_exist = True Then
            ' The saved indexes follow the same sorted order used to add the nodes, so this path
            ' reaches the matching workplace node.
            trv1.SelectedNode = trv1.Nodes(g_f).Nodes(g_s).Nodes(g_p).Nodes(g_o)
            trv1.Select()
        End If
        SetPgr(100)
        ' Reset so the caller sees True only after a workplace is actually chosen.
        enable_SelectPlace = False

        ' Fills the print and edit template menu items for the "SearchPlace" set and wires their
        ' click handlers.
        Call fillItem(Me.MenuItem22, AddressOf Me.MenuItem22_Click, _
                                     Me.MenuItem23, AddressOf Me.MenuItem23_Click, _
                      "SearchPlace")

        ' The reference rows are no longer needed; the tree nodes keep their own text and code
        ' tags.
        ds.Clear()
        ClearPgr()
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub MenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Printing reads tblPlace, so there is nothing to print until a search has shown rows.
        If lsvS.Items.Count <= 0 Then Exit Sub

        Dim krit_napr As String = ""

        Dim proc_osob As String = ""

        Dim c_krit_napr As Integer
        c_krit_napr = 1
        ' Two rows, for the "&D_Sort" and "&D_Proc" markers; column 2 of each holds its text, both
        ' empty here.
        Dim lin(c_krit_napr, 2) As String
        lin(0, 0) = "&D_Sort"
        lin(0, 2) = krit_napr
        lin(1, 0) = "&D_Proc"
        lin(1, 2) = proc_osob


        Dim lin_f As New frmLine
        ' The report settings go into the shared GlPar, built from the menu item's Tag and the
        ' DataSet table tblPlace, before frmLine is shown.
        GlPar = New At_ExcelPar(CType(sender, ToolStripMenuItem).Tag, "Place", _
                                          ds, "tblPlace", 20, 20, False, 20, 20, _
                                          lin, c_krit_napr, False, Me, _
                                          "", "", "", "", 0, "", "", "", "", "", "", "", "")
        lin_f.Text = lin_f.Text + " - " + MenuItem22.Text
        ' The line form is owned by PPMain when it exists, otherwise by this form.
        If PPMain IsNot Nothing Then
            lin_f.Show(PPMain)
        Else
            lin_f.Show(Me)
        End If
    End Sub
    Private Sub MenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Opens the template named by the menu item's Tag for editing, in the "Place" group.
        modifyXLT(CType(sender, ToolStripMenuItem).Tag, "Place", True)
    End Sub
    ''' <summary>
    ''' Only a node with three ancestors is a workplace; choosing an organization, subdivision or
    ''' site, or nothing, shows the error message instead.
    ''' </summary>
    Private Sub selePlace() 'выбрать рабочее место в дереве
        If Not EnableSelect Then Exit Sub
        If Not trv1.SelectedNode Is Nothing Then
            If Not trv1.SelectedNode.Parent Is Nothing Then
                If Not trv1.SelectedNode.Parent.Parent Is Nothing Then
                    If Not trv1.SelectedNode.Parent.Parent.Parent Is Nothing Then
                        ' The tag holds fldKodPlace and the chosen text is the node label built in
                        ' init_comp.
                        strKodPlace = trv1.SelectedNode.Tag
                        enable_SelectPlace = True
                        strTextPlace = trv1.SelectedNode.Text
                        Me.Close()
                    Else : err()
                    End If
                Else : err()
                End If
            Else : err()
            End If
        Else : err()
        End If

    End Sub
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        selePlace()
    End Sub
    Private Sub err()
        ' Shows the "no workplace chosen" message, with s2 as the caption.
        MsgShow(Me, s1, 2, s2)
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Hiding the tree while it expands or collapses avoids redrawing it once for each node.
        trv1.Hide()
        trv1.ExpandAll()
        trv1.Show()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        trv1.Hide()
        trv1.CollapseAll()
        trv1.Show()
    End Sub
#Region "Поиск рабочего места по отдельным полям"
    Private Sub bRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bRefresh.Click
        'надо выполнить поиск рабочего места
        Me.Cursor = Cursors.WaitCursor
        ' The search keeps the wait cursor and progress bar up until results are shown or the
        ' not-found message appears.
        InitPgr(100)
        Try
            ' Before the first search tblPlace does not exist, so the access throws and the empty
            ' handler lets the search go on; on later searches it removes the old rows so Fill
            ' does not add to them.
            ds.Tables("tblPlace").Rows.Clear()
        Catch ex As Exception

        End Try
        SetPgr(5)
        ' This local s1, which hides the message field of the same name, saves the adapter's
        ' command text so it can be restored at the end.
        Dim s1 As String = sdaPlace.SelectCommand.CommandText
        Dim st As String = "select tblSprPlace.*, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite from tblSprPlace, tblSprFirm, tblSprShop, tblSite where tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprPlace.fldKodSite=tblSite.fldKodSite  "
        ' OLE DB parameters bind by position to each "?", so they are added in the same order
        ' their placeholders are appended to st.
        sdaPlace.SelectCommand.Parameters.Clear()

        ' The IP filter uses a query with an extra join on tblAddNet, and its parameter comes
        ' first because its "?" is first in the text.
        If CIp.Checked Then
            st = "select tblSprPlace.*, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite, tblAddNet.fldIP from tblSprPlace, tblSprFirm, tblSprShop, tblSite, tblAddNet where tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprPlace.fldKodSite=tblSite.fldKodSite  "
            st += " AND tblSprPlace.fldKodPlace=tblAddNet.fldKodPlace "
            st += " and tblAddNet.fldIp LIKE ? "
            ' IP is matched as a prefix: typing "10.0" binds "10.0%".
            sdaPlace.SelectCommand.Parameters.AddWithValue("p" & sdaPlace.SelectCommand.Parameters.Count, txtIPS.Text.Trim + "%")
        End If


        SetPgr(10)
        lsvS.Hide()
        lsvS.Items.Clear()
        ToolTip2.SetToolTip(lsvS, "")


        ' Each checked field adds a contains-match condition and its parameter, in this fixed
        ' order.
        add_f(st, "tblSprPlace.fldName", cFio, txtFioS)
        add_f(st, "tblSprPlace.fldHar", cDol, txtDolS)
        add_f(st, "tblSprPlace.fldAdr", cAdr, txtAdrS)
        add_f(st, "tblSprPlace.fldRoom", cRoom, txtRoomS)
        add_f(st, "tblSprPlace.fldFloor", cFloor, txtFloorS)
        add_f(st, "tblSprPlace.fldNetName", cNetName, txtNetNameS)
        add_f(st, "tblSprPlace.fldPhoneP", cPhone, txtPhoneS)

        ' Sorting by workplace name is applied last, after every condition.
        sdaPlace.SelectCommand.CommandText = st + " order by tblSprPlace.fldName "

        sdaPlace.Fill(ds, "tblPlace")

        SetPgr(20)
        Dim i As Integer = 0
        ' Spreads 75 progress points over the rows: with 15 rows each row adds 5. With zero rows k
        ' is infinite, but the loop below is skipped.
        Dim k As Double = 75 / ds.Tables("tblPlace").Rows.Count

        Dim d As DataRow
        ' One array is reused for every row; the ListViewItem is built from its values at that
        ' moment, so later rows do not change earlier items.
        Dim it(10) As String
        Dim tmp_byte() As Byte
        ReDim tmp_byte(1500)

        If ds.Tables("tblPlace").Rows.Count > 0 Then
            For Each d In ds.Tables("tblPlace").Rows
                i = i + 1
                SetPgr(20 + CInt(i * k))
                it(0) = loadText(d, "fldName")
                it(1) = loadText(d, "fldHar")
                it(2) = loadText(d, "fldNameFirm")
                it(3) = loadText(d, "fldNameShop")
                it(4) = loadText(d, "fldNameSite")
                it(5) = loadText(d, "fldAdr")
                it(6) = loadText(d, "fldRoom")
                it(7) = loadText(d, "fldFloor")
                it(8) = loadText(d, "fldPhoneP")
                it(9) = loadText(d, "fldNetName")
                If CIp.Checked Then
                    ' Column 10 is filled only when the IP search was used, since fldIP exists
                    ' only in that query.
                    it(10) = loadText(d, "fldIP")
                End If

                Dim poluch As New ListViewItem(it, 0)
                ' The row keeps fldKodPlace in its Tag for selecting and viewing.
                poluch.Tag = d("fldKodPlace")
                lsvS.Items.Add(poluch)

            Next
            SetPgr(100)
            lsvS.Show()

            ClearPgr()
            Me.Cursor = Cursors.Default
        Else
            SetPgr(100)
            lsvS.Show()
            ClearPgr()
            Me.Cursor = Cursors.Default

            MsgShow(Me, s4, 0, s3)
        End If
        ' Restoring the saved command text and clearing the parameters lets the next search start
        ' again from the base query.
        sdaPlace.SelectCommand.CommandText = s1
        sdaPlace.SelectCommand.Parameters.Clear()
    End Sub
    ''' <summary>
    ''' Appends "AND field LIKE ?" to the query passed ByRef and binds "%text%", so "12" matches any
    ''' value containing "12".
    ''' </summary>
    Private Sub add_f(ByRef s As String, ByVal fld As String, ByVal c As CheckBox, ByVal t As TextBox)
        If c.Checked Then
            s += " AND " + fld + " LIKE ? "
            sdaPlace.SelectCommand.Parameters.AddWithValue("p" & sdaPlace.SelectCommand.Parameters.Count, "%" + t.Text.Trim + "%")
        End If
    End Sub
#End Region

#Region "Способы поиска в дереве"
    Private Sub refrS()
        ' Searches the tree for the text in TextBoxName, with CheckBox10 passed as the "first
        ' symbol" option.
        seek_InTrv(TextBoxName, trv1, CheckBox10)
    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        refrS()
    End Sub
#End Region

    Private Sub lsvS_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsvS.ColumnClick
        ' A new comparer on each click sorts by the clicked column, and Mset_header updates that
        ' column's header.
        lsvS.ListViewItemSorter = New Module_Main.MListViewItemComparer(e.Column)
        Mset_header(e.Column, CType(sender, ListView))
    End Sub
    Private Sub selePlaceLsv() 'выбрать рабочее место в спнске
        If Not EnableSelect Then Exit Sub
        If lsvS.SelectedItems.Count > 0 Then
            strKodPlace = lsvS.SelectedItems(0).Tag
            enable_SelectPlace = True
            ' The chosen text is built from the name, characteristic, location and network name
            ' columns.
            strTextPlace = lsvS.SelectedItems(0).SubItems(0).Text + ", " + _
                           lsvS.SelectedItems(0).SubItems(1).Text + ", " + _
                           lsvS.SelectedItems(0).SubItems(5).Text + ", " + _
                           lsvS.SelectedItems(0).SubItems(9).Text

            Me.Close()
        Else
            err()
        End If
    End Sub
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        selePlaceLsv()
    End Sub

    Private Sub trv1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles trv1.DoubleClick
        selePlace()
    End Sub
    Private Sub trv1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles trv1.KeyDown
        If e.KeyCode = Keys.Space Then ShowPlace()
    End Sub
    Private Sub trv1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trv1.MouseDown
        ' A press with any mouse button selects the node under the pointer, so menu commands and
        ' Space act on that node.
        mySelectedNode = Me.trv1.GetNodeAt(e.X, e.Y)
        If Not mySelectedNode Is Nothing Then
            trv1.SelectedNode = mySelectedNode
            trv1.Select()
        End If
    End Sub
    ''' <summary>
    ''' Repaints first so the form is drawn before the modal dialog opens.
    ''' </summary>
    Private Sub ShowPlaceLsv()
        Me.Refresh()
        If lsvS.SelectedItems.Count > 0 Then
            strKodPlace = lsvS.SelectedItems(0).Tag
            'сейчас надо создать форму просмотра карточки сотрудника
            PublicEnablePeople = False 'блокируем заполнение сотрудников для данного рабочего места
            PublicEnablePlace = True 'разрешение заполнения рабочего места
            PublicEnableDepot = False 'блокируем работаем на подразделением
            PublicEnableTree = False 'блокируем дерево подразделений
            PublicEnableDevice = False
            strKodDevice = "xxx"
            StrKodOrder = "xxx"
            Dim sp As New frmSprPeopleNew
            sp.ShowDialog(Me)
        End If
    End Sub
    Private Sub MenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem21.Click
        ShowPlaceLsv()
    End Sub
    ''' <summary>
    ''' Same level check as selePlace: only a workplace node opens the dialog.
    ''' </summary>
    Private Sub ShowPlace()
        Me.Refresh()
        If Not trv1.SelectedNode Is Nothing Then
            If Not trv1.SelectedNode.Parent Is Nothing Then
                If Not trv1.SelectedNode.Parent.Parent Is Nothing Then
                    If Not trv1.SelectedNode.Parent.Parent.Parent Is Nothing Then
                        strKodPlace = trv1.SelectedNode.Tag
                        'сейчас надо создать форму просмотра карточки сотрудника
                        PublicEnablePeople = False 'блокируем заполнение сотрудников для данного рабочего места
                        PublicEnablePlace = True 'разрешение заполнения рабочего места
                        PublicEnableDepot = False 'блокируем работаем на подразделением
                        PublicEnableTree = False 'блокируем дерево подразделений
                        PublicEnableDevice = False
                        strKodDevice = "xxx"
                        StrKodOrder = "xxx"
                        Dim sp As New frmSprPeopleNew
                        sp.ShowDialog(Me)
                    Else : err()
                    End If
                Else : err()
                End If
            Else : err()
            End If
        Else : err()
        End If

    End Sub
    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
        ShowPlace()
    End Sub

    Private Sub lsvS_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvS.DoubleClick
        selePlaceLsv()
    End Sub

    Private Sub lsvS_ItemMouseHover(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListViewItemMouseHoverEventArgs) Handles lsvS.ItemMouseHover
        ' Fills ToolTip2 for the row under the pointer.
        setToolTip(ToolTip2, lsvS, e)
    End Sub
    Private Sub lsvS_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lsvS.KeyDown
        If e.KeyCode = Keys.Space Then ShowPlaceLsv()
    End Sub

    Private Sub frmShowPlace_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Saves the list view layout, then releases the DataSet; the connection is closed only if
        ' it is still open.
        SaveLsv(Me, lsvS)
        ds.Dispose()
        If odc.State = ConnectionState.Open Then odc.Close()
    End Sub

    Private Sub frmShowPlace_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Load runs after the constructor, so an EnableSelect value set by the caller after
        ' construction still takes effect here.
        If Not EnableSelect Then
            MenuItem1.Visible = False
            MenuItem2.Visible = False
        End If
    End Sub
    Private Sub TextBoxName_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxName.KeyDown
        ' Enter in the name box runs the same tree search as Button6.
        If e.KeyCode = Keys.Enter Then refrS()
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Opens the help page for this form.
        showHTM("\f3\splace.htm")
    End Sub
End Class
