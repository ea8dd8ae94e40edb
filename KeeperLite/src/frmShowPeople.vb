' Lets the user look up employees and either pick one for the calling code or open the employee's
' detail form. There are two ways to look them up: a four-level tree of firm, shop, site and
' person, or a filtered search into a list view. The constructor loads the reference tables into
' the shared DataSet, builds the tree, preselects the node whose key matches strKodPeople, and
' then empties the DataSet. Each search refills the "tblPeople" table through sdaPeople with a
' query built at run time, and printing reads that same table. Picking a person writes
' strKodPeople, strTextPeople and enable_SelectPeople and closes the form; pressing Space instead
' sets the Public* flags and opens frmSprPeopleNew modally.
Imports System.Data.OleDb
Public Class frmShowPeople
    Inherits KeeperLite.Parent
    ''' <summary>
    ''' Tree icons in this order: index 0 firm, 1 shop, 2 site, 3 person. The TreeNode constructors
    ''' below rely on this order.
    ''' </summary>
    Dim iml1 As ImageList
    Dim iml2 As New ImageList
    Dim mySelectedNode As System.Windows.Forms.TreeNode
    ''' <summary>
    ''' Default message and column captions. init_comp replaces them all with English text when Lang
    ''' is "2", before any of them is used.
    ''' </summary>
    Dim s1 As String = "Вы не выбрали сотрудника."
    Dim s2 As String = "Ошибка ..."
    Dim s3 As String = "Внимание ..."
    Dim s4 As String = "По Вашему запросу данные не найдены."
    Dim s5 As String = "Фамилия, имя"
    Dim s6 As String = "Должность"
    Dim s7 As String = "Таб.№"
    Dim s8 As String = "Организация"
    Dim s9 As String = "Подразделение"
    Dim s10 As String = "Участок"
    Dim s11 As String = "Расположение"
    Dim s12 As String = "Комната"
    Dim s13 As String = "Этаж"
    Dim s14 As String = "Телефон"
    Dim s15 As String = "Имя в сети"
    Dim s16 As String = "IP Адрес"

    ''' <summary>
    ''' Shared by the tree build, the search and the print command. After construction only
    ''' "tblPeople" is refilled.
    ''' </summary>
    Dim ds As New DataSet
    Dim sdaSprFirm, sdaSprShop, sdaSprSite, sdaSprPeople, sdaPeople As OleDbDataAdapter
    Dim odc As OleDbConnection
    ''' <summary>
    ''' Set by the caller before the form is shown. When False, selecting does nothing, and the Load
    ''' handler hides both select menu items.
    ''' </summary>
    Public EnableSelect As Boolean = True
    Sub New()
        InitializeComponent()
        ' Must follow InitializeComponent because init_comp configures controls that method
        ' creates.
        init_comp()
    End Sub
    Private Sub init_comp()
        ' Progress runs 0–100 across construction: 5 after texts, 10 after columns, 20–30 while
        ' loading tables, 40–95 while building the tree, 100 at the end.
        InitPgr(100)
        Me.Cursor = Cursors.WaitCursor
        If Lang = "2" Then
            s1 = "You have not chosen the employee."
            s2 = "Mistake ..."
            s3 = s_err2
            s4 = "On your query the data are not found."
            s5 = "Name"
            s6 = "Post"
            s7 = "Number"
            s8 = "Company"
            s9 = "Subdivision"
            s10 = "Department"
            s11 = "Location"
            s12 = "Room"
            s13 = "Floor"
            s14 = "Phone"
            s15 = "Name in a network"
            s16 = "IP"

            Me.Text = "Search of the employee"
            MenuItem1.Text = "To choose the employee - Double click"
            MenuItem2.Text = "To choose the employee - Double click"
            MenuItem11.Text = "The data on a employee - Space"
            MenuItem21.Text = "The data on a employee - Space"
            MenuItem22.Text = "Print of results of search"
            MenuItem23.Text = "Edit template"
            ToolTip2.ToolTipTitle = "In detail"
            ToolTip1.ToolTipTitle = "Purpose of the button"
            ToolTip1.SetToolTip(Button6, "Search")
            ToolTip1.SetToolTip(bRefresh, "Search of the employee")
            ToolTip1.SetToolTip(Button1, "Expand tree")
            ToolTip1.SetToolTip(Button2, "Collapse tree")
            CheckBox10.Text = "First symbol"
            GroupBox2.Text = " Search "
            GroupBox3.Text = " Results of search "

            cFio.Text = "Name"
            cDol.Text = "Post"
            cAdr.Text = "Location"
            cPhone.Text = "Phone"
            cNetName.Text = "Name in a network"
            CIp.Text = "IP"
            cTn.Text = "Number"
            cRoom.Text = "Room"
            cFloor.Text = "Floor"
            ccMol.Text = "Responsible employee"
            ccService.Text = "Service employee"
            bRefresh.Text = "Search"
            Button3.Text = "Helpmate"
        End If

        SetPgr(5)

        Dim dr3(), dr2(), dr1() As DataRow
        Dim s, t, v1, v2, v3 As String
        Dim t1 As String
        Dim i, j As Integer
        Dim SngDel As Double
        Dim i1r, j1r, k1r As Integer
        Dim b(1500) As Byte
        Dim fnEnd As String
        Dim fnStr As Boolean = False
        Dim n1 As Integer = 0
        Dim n2, n3, n4 As Integer
        ' Adds twelve columns whose order matches indexes 0–11 of the row array in bRefresh_Click.
        ' selePeopleLsv also reads sub-items 0, 1, 6 and 9 by position.
        lsvS.View = View.Details
        iml2.Images.Add(pct4.Image)
        lsvS.SmallImageList = iml2
        lsvS.Columns.Add(s5, 150, HorizontalAlignment.Left)
        lsvS.Columns.Add(s6, 100, HorizontalAlignment.Left)
        lsvS.Columns.Add(s7, 50, HorizontalAlignment.Center)
        lsvS.Columns.Add(s8, 110, HorizontalAlignment.Left)
        lsvS.Columns.Add(s9, 110, HorizontalAlignment.Left)
        lsvS.Columns.Add(s10, 110, HorizontalAlignment.Left)
        lsvS.Columns.Add(s11, 90, HorizontalAlignment.Left)
        lsvS.Columns.Add(s12, 70, HorizontalAlignment.Left)
        lsvS.Columns.Add(s13, 50, HorizontalAlignment.Left)
        lsvS.Columns.Add(s14, 80, HorizontalAlignment.Left)
        lsvS.Columns.Add(s15, 80, HorizontalAlignment.Left)
        lsvS.Columns.Add(s16, 90, HorizontalAlignment.Left)

        SetHeader(Me, lsvS)
        SetPgr(10)
        ' The connection, the reference tables and sdaPeople exist only in this mode. sdaPeople is
        ' created but not filled here; its command text is the base join that bRefresh_Click
        ' starts from.
        If TypeOfVersion = "0" Then
            odc = New OleDbConnection(S_Con)
            sdaSprFirm = New OleDbDataAdapter("SELECT fldAdr, fldEmail, fldKodFirm, fldName, fldNote, fldOperator, fldPhone FROM tblSprFirm ORDER BY fldName", odc)
            sdaSprFirm.Fill(ds, "tblSprFirm")
            sdaSprShop = New OleDbDataAdapter("SELECT fldAdr, fldEmail, fldKodFirm, fldKodShop, fldName, fldNote, fldOperator, fldPhone FROM tblSprShop ORDER BY fldName", odc)
            sdaSprShop.Fill(ds, "tblSprShop")
            SetPgr(20)
            sdaSprSite = New OleDbDataAdapter("SELECT fldAdr, fldEmail, fldKodBoss, fldKodFirm, fldKodShop, fldKodSite, fldNameSite, fldNote, fldOperator, fldPhone FROM tblSite ORDER BY fldNameSite", odc)
            sdaSprSite.Fill(ds, "tblSite")
            sdaSprPeople = New OleDbDataAdapter("SELECT fldAdr, fldDol, fldFio, fldKodDomain, fldKodFirm, fldKodPeople, fldKodPlace, fldKodShop, fldKodSite, fldNetName, fldNote, fldOperator, fldPhone, fldTn FROM tblSprPeople ORDER BY fldFio", odc)
            sdaSprPeople.Fill(ds, "tblSprPeople")
            SetPgr(30)
            ' Inner join of person, site, shop and firm, so a person appears in search results
            ' only if the whole chain of keys resolves.
            sdaPeople = New OleDbDataAdapter("select tblSprPeople.*, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite from tblSprPeople, tblSprFirm, tblSprShop, tblSite where tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprPeople.fldKodSite=tblSite.fldKodSite  ", odc)
        End If

        iml1 = New ImageList
        iml1.Images.Add(pct1.Image)
        iml1.Images.Add(pct2.Image)
        iml1.Images.Add(pct3.Image)
        iml1.Images.Add(pct4.Image)
        trv1.ImageList = iml1

        SetPgr(40)

        i1r = 0
        ' Spreads 55 progress points over all sites. With 110 sites, SngDel is 0.5, and the 10th
        ' site reaches SetPgr(40 + 5) = 45. If tblSite is empty the result is Infinity, but the
        ' loop that uses it then never runs.
        SngDel = 55 / ds.Tables("tblSite").Rows.Count
        For i = 0 To ds.Tables("tblSprFirm").Rows.Count - 1
            s = CStr(ds.Tables("tblSprFirm").Rows(i).Item("fldName"))
            Dim tn1 As New TreeNode(s, 0, 0)
            tn1.Tag = ds.Tables("tblSprFirm").Rows(i).Item("fldKodFirm")
            ' DataTable.Select filter expression that quotes the key as a string literal. The same
            ' pattern narrows shops by firm, sites by firm and shop, and people by all three keys,
            ' each sorted by its name column.
            t = "fldKodFirm = '" + ds.Tables("tblSprFirm").Rows(i).Item("fldKodFirm") + "'"
            v1 = "fldName"
            dr1 = ds.Tables("tblSprShop").Select(t, v1, DataViewRowState.CurrentRows)
            For j = 0 To dr1.Length - 1
                fnEnd = Trim(dr1(j).Item("fldName"))
                ' Node text is the trimmed name plus ", address" only when the address is not
                ' blank. Sites and people below add phone, post and address the same way.
                fnEnd = fnEnd + IIf(Trim(dr1(j).Item("fldAdr")) = "", "", ", " + Trim(dr1(j).Item("fldAdr")))
                Dim tn2 As New TreeNode(fnEnd, 1, 1)
                tn2.Tag = dr1(j).Item("fldKodShop")
                t = "fldKodFirm = '" + ds.Tables("tblSprFirm").Rows(i).Item("fldKodFirm") + "' and fldKodShop='" + dr1(j).Item("fldKodShop") + "'"
                v2 = "fldNameSite"
                dr2 = ds.Tables("tblSite").Select(t, v2, DataViewRowState.CurrentRows)
                For j1r = 0 To dr2.Length - 1
                    i1r += 1
                    SetPgr(40 + CInt(i1r * SngDel))
                    fnEnd = Trim(dr2(j1r).Item("fldNameSite"))
                    t1 = Trim(dr2(j1r).Item("fldPhone"))
                    fnEnd = fnEnd + IIf(t1 = "", "", ", " + t1)
                    t1 = Trim(dr2(j1r).Item("fldAdr"))
                    fnEnd = fnEnd + IIf(t1 = "", "", ", " + t1)
                    Dim tn3 As New TreeNode(fnEnd, 2, 2)
                    tn3.Tag = dr2(j1r).Item("fldKodSite")
                    t = "fldKodFirm = '" + ds.Tables("tblSprFirm").Rows(i).Item("fldKodFirm") + "' and fldKodShop='" + dr1(j).Item("fldKodShop") + "' and fldKodSite='" + dr2(j1r).Item("fldKodSite") + "'"
                    v3 = "fldFio"
                    dr3 = ds.Tables("tblSprPeople").Select(t, v3, DataViewRowState.CurrentRows)
                    For k1r = 0 To dr3.Length - 1
                        fnEnd = Trim(dr3(k1r).Item("fldFio"))
                        t1 = Trim(dr3(k1r).Item("fldDol"))
                        fnEnd = fnEnd + IIf(t1 = "", "", ", " + t1)
                        t1 = Trim(dr3(k1r).Item("fldAdr"))
                        fnEnd = fnEnd + IIf(t1 = "", "", ", " + t1)
                        t1 = Trim(dr3(k1r).Item("fldPhone"))
                        fnEnd = fnEnd + IIf(t1 = "", "", ", " + t1)
                        Dim tn4 As New TreeNode(fnEnd, 3, 3)
                        tn4.Tag = dr3(k1r).Item("fldKodPeople")
                        ' Remembers the loop indexes of the person already held in strKodPeople.
                        ' These indexes equal the node positions because every row gets a node,
                        ' added in loop order. If the key matches more than once, the last match
                        ' wins.
                        If tn4.Tag = strKodPeople Then
                            n1 = i
                            n2 = j
                            n3 = j1r
                            n4 = k1r
                            fnStr = True
                        End If

                        tn3.Nodes.Add(tn4)
                    Next
                    tn2.Nodes.Add(tn3)
                Next
                tn1.Nodes.Add(tn2)
            Next
            trv1.Nodes().Add(tn1)
        Next
        ' Only when the tree has exactly one firm. If it has no children, a temporary "-" child is
        ' added before ExpandAll and CollapseAll and removed afterwards.
        If trv1.Nodes.Count = 1 Then
            If trv1.Nodes(0).GetNodeCount(False) = 0 Then
                Dim tn3 As New TreeNode("-")
                trv1.Nodes(0).Nodes.Add(tn3)
                trv1.ExpandAll()
                trv1.CollapseAll()
                tn3.Remove()
            Else
                trv1.ExpandAll()
                trv1.CollapseAll()
            End If

        End If
        If fnStr Then
            ' Walks the saved indexes firm → shop → site → person to reselect the previously
            ' chosen employee and focus the tree.
            trv1.SelectedNode = trv1.Nodes(n1).Nodes(n2).Nodes(n3).Nodes(n4)
            trv1.Select()
        End If
        SetPgr(100)
        ' Reset so the caller sees True only after an actual selection in selePeople or
        ' selePeopleLsv.
        enable_SelectPeople = False
        fillItem(MenuItem22, New EventHandler(AddressOf MenuItem22_Click), MenuItem23, New EventHandler(AddressOf MenuItem23_Click), "SearchPeople")
        ' Removes the rows but keeps the table schemas. The tree keeps its own copies of texts and
        ' keys, so it stays populated.
        ds.Clear()
        ClearPgr()
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub MenuItem22_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Prints only when a search has produced rows; "tblPeople" in ds is the source handed to
        ' At_ExcelPar.
        If lsvS.Items.Count > 0 Then
            Dim ar1(,) As String
            Dim findStr, findNum As String

            findStr = ""
            findNum = ""
            Dim n1 As Integer = 1
            ' ReDim with upper bounds (1, 2) gives 2 rows × 3 columns. Each row holds a name in
            ' column 0 and an empty value in column 2, column 1 stays Nothing, and n1 = 1 is
            ' passed as the last row index.
            ReDim ar1(n1, 2)
            ar1(0, 0) = "&D_Sort"
            ar1(0, 2) = findStr
            ar1(1, 0) = "&D_Proc"
            ar1(1, 2) = findNum
            Dim frmLine As New frmLine

            ' The clicked menu item's Tag identifies the template. The result goes into the global
            ' GlPar, which the print form created above works from.
            GlPar = New At_ExcelPar(DirectCast(sender, ToolStripMenuItem).Tag, "People", ds, "tblPeople", 20, 20, False, 20, 20, ar1, n1, False, Me)
            'Вызвать форму для печати
            frmLine.Text = frmLine.Text + " - " + CStr(MenuItem22.Text)
            If Not PPMain Is Nothing Then
                frmLine.Show(PPMain)
            Else
                frmLine.Show(Me)
            End If
        End If

    End Sub
    Private Sub MenuItem23_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Opens the template editing for the same Tag and "People" key that the print command
        ' uses.
        modifyXLT(DirectCast(sender, ToolStripMenuItem).Tag, "People", True)
    End Sub
    Private Sub nn()

    End Sub

    ''' <summary>
    ''' Accepts only a person node, meaning one with three ancestors (site, shop, firm). Any higher
    ''' node or no selection shows the s1 message. On success it publishes the key and the node text
    ''' and closes the form.
    ''' </summary>
    Private Sub selePeople()
        If EnableSelect Then
            If Not (trv1.SelectedNode Is Nothing) Then
                If Not (trv1.SelectedNode.Parent Is Nothing) Then
                    If Not (trv1.SelectedNode.Parent.Parent Is Nothing) Then
                        If Not (trv1.SelectedNode.Parent.Parent.Parent Is Nothing) Then
                            strKodPeople = trv1.SelectedNode.Tag
                            enable_SelectPeople = True

                            strTextPeople = trv1.SelectedNode.Text
                            Me.Close()
                        Else
                            err()
                        End If
                    Else
                        err()
                    End If
                Else
                    err()
                End If
            Else
                err()
            End If
        End If

    End Sub
    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        selePeople()

    End Sub
    Private Sub err()
        MsgShow(Me, s1, 2, s2)
    End Sub

    Private Sub trv1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles trv1.DoubleClick
        selePeople()
    End Sub
    Private Sub trv1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles trv1.KeyDown
        If e.KeyCode = Keys.Space Then
            ShowPeople()
        End If
    End Sub
    ''' <summary>
    ''' Selects the node under the pointer on any mouse button, so that a following double-click,
    ''' Space or menu command acts on that node.
    ''' </summary>
    Private Sub trv1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trv1.MouseDown
        mySelectedNode = trv1.GetNodeAt(e.X, e.Y)
        If Not mySelectedNode Is Nothing Then

            trv1.SelectedNode = mySelectedNode

            trv1.Select()

        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The tree is hidden while every node expands, then shown again.
        trv1.Hide()
        trv1.ExpandAll()
        trv1.Show()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        trv1.Hide()
        trv1.CollapseAll()
        trv1.Show()
    End Sub
    Private Sub bRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bRefresh.Click
        Me.Cursor = Cursors.WaitCursor

        InitPgr(100)
        Try
            ' On the first search "tblPeople" does not exist yet, so the exception is swallowed;
            ' later searches empty it before Fill appends.
            ds.Tables("tblPeople").Rows.Clear()
        Catch ex As Exception
        End Try
        Dim dr As DataRow
        Dim i1r As Integer
        Dim SngDel As Double
        Dim b(1500) As Byte
        Dim s(11) As String
        Dim s1 As String
        SetPgr(5)
        ' Keeps the command text so it can be restored at the end; the parameters are cleared at
        ' both ends so none carry over between searches.
        s1 = sdaPeople.SelectCommand.CommandText
        sdaPeople.SelectCommand.Parameters.Clear()
        Dim t3 As String = "select tblSprPeople.*, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite from tblSprPeople, tblSprFirm, tblSprShop, tblSite where tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprPeople.fldKodSite=tblSite.fldKodSite  "
        ' OleDb parameters are positional, so they must be added in the same order as their ?
        ' marks in the text. The IP ? comes first in t3, so its parameter is added before those
        ' from add_f. The IP value is a prefix match; for example, "10.1" becomes "10.1%".
        If CIp.Checked Then
            t3 = "select tblSprPeople.*, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite, tblAddNet.fldIP from tblSprPeople, tblSprFirm, tblSprShop, tblSite, tblAddNet where tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprPeople.fldKodSite=tblSite.fldKodSite  "
            t3 = t3 & " AND tblSprPeople.fldKodPeople=tblAddNet.fldKodPeople "
            t3 = t3 & " and tblAddNet.fldIp LIKE ? "
            sdaPeople.SelectCommand.Parameters.AddWithValue("fldIp", txtIPS.Text.Trim & "%")

        End If
        SetPgr(10)
        lsvS.Hide()
        lsvS.Items.Clear()
        ToolTip2.SetToolTip(lsvS, "")
        ' Each checked box appends one "AND field LIKE ?" with a "%text%" value, in the same order
        ' as the parameters. Unchecked boxes add nothing, and with none checked the base join
        ' returns every linked person.
        add_f(t3, "tblSprPeople.fldFio", cFio, txtFioS)
        add_f(t3, "tblSprPeople.fldDol", cDol, txtDolS)
        add_f(t3, "tblSprPeople.fldAdr", cAdr, txtAdrS)
        add_f(t3, "tblSprPeople.fldRoom", cRoom, txtRoomS)
        add_f(t3, "tblSprPeople.fldFloor", cFloor, txtFloorS)
        add_f(t3, "tblSprPeople.fldTn", cTn, txtTnS)
        add_f(t3, "tblSprPeople.fldNetName", cNetName, txtNetNameS)
        add_f(t3, "tblSprPeople.fldPhone", cPhone, txtPhoneS)

        If cMol.Checked Then
            ' cMol turns the filter on and ccMol supplies the value; Boolean.ToString puts the
            ' literal True or False into the SQL.
            t3 = t3 & " and fldMol=" & ccMol.Checked.ToString
        End If
        If cService.Checked Then
            t3 = t3 & " and fldService=" & ccService.Checked.ToString
        End If


        sdaPeople.SelectCommand.CommandText = t3 & " order by tblSprPeople.fldFio "
        sdaPeople.Fill(ds, "tblPeople")
        SetPgr(20)

        i1r = 0
        ' Spreads 75 progress points over the rows found. With 150 rows, SngDel is 0.5, so the
        ' last row reaches SetPgr(95). With no rows the result is Infinity but goes unused,
        ' because the Else branch runs.
        SngDel = 75 / ds.Tables("tblPeople").Rows.Count
        If ds.Tables("tblPeople").Rows.Count > 0 Then
            ' The twelve strings are reused for every row. s(11) is filled only when the IP join
            ' is active, otherwise it stays Nothing. Each item's Tag holds fldKodPeople for
            ' selection and details.
            For Each dr In ds.Tables("tblPeople").Rows
                i1r = i1r + 1
                SetPgr(20 + CInt(i1r * SngDel))
                s(0) = loadText(dr, "fldFio")
                s(1) = loadText(dr, "fldDol")
                s(2) = loadText(dr, "fldTn")
                s(3) = loadText(dr, "fldNameFirm")
                s(4) = loadText(dr, "fldNameShop")
                s(5) = loadText(dr, "fldNameSite")
                s(6) = loadText(dr, "fldAdr")
                s(7) = loadText(dr, "fldRoom")
                s(8) = loadText(dr, "fldFloor")
                s(9) = loadText(dr, "fldPhone")
                s(10) = loadText(dr, "fldNetName")
                If CIp.Checked Then
                    s(11) = loadText(dr, "fldIP")
                End If
                Dim itm As New ListViewItem(s, 0)
                itm.Tag = dr.Item("fldKodPeople")
                lsvS.Items.Add(itm)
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
        ' Restores the base command so the next search or form close starts from the original
        ' state.
        sdaPeople.SelectCommand.CommandText = s1
        sdaPeople.SelectCommand.Parameters.Clear()
    End Sub

    ''' <summary>
    ''' ByRef, because it appends its condition to the caller's query string; the fld name doubles
    ''' as the parameter name.
    ''' </summary>
    Private Sub add_f(ByRef s As String, ByVal fld As String, ByVal c As CheckBox, ByVal t As TextBox)
        If c.Checked Then
            s = s & " AND " & fld & " LIKE ? "
            sdaPeople.SelectCommand.Parameters.AddWithValue(fld, "%" & t.Text.Trim & "%")
        End If
    End Sub
    Private Sub selePeopleLsv()
        If EnableSelect Then
            If lsvS.SelectedItems.Count > 0 Then
                strKodPeople = lsvS.SelectedItems(0).Tag
                enable_SelectPeople = True
                ' Text is name, post, location and phone, taken from columns 0, 1, 6 and 9 in
                ' their creation order.
                strTextPeople = lsvS.SelectedItems(0).SubItems(0).Text + ", " + lsvS.SelectedItems(0).SubItems(1).Text + ", " + lsvS.SelectedItems(0).SubItems(6).Text + ", " + lsvS.SelectedItems(0).SubItems(9).Text
                Me.Close()
            Else
                err()
            End If
        End If

    End Sub
    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        selePeopleLsv()
    End Sub
    Private Sub lsvS_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsvS.ColumnClick
        ' Sorts by the clicked column index; the comparer is replaced on every click.
        lsvS.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, sender)
    End Sub
    Private Sub seekTr()
        ' Searches the tree for TextBoxName's text, with CheckBox10 as an extra option; both
        ' Button6 and Enter in the text box call it.
        seek_InTrv(TextBoxName, trv1, CheckBox10)
    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        seekTr()
    End Sub
    ''' <summary>
    ''' Unlike selection, this ignores EnableSelect and keeps the form open. It sets the shared
    ''' flags so that frmSprPeopleNew opens for a person, with the device and order codes set to
    ''' "xxx", and it silently does nothing without a selection.
    ''' </summary>
    Private Sub ShowPeopleLsv()
        Me.Refresh()
        If lsvS.SelectedItems.Count > 0 Then
            strKodPeople = lsvS.SelectedItems(0).Tag
            PublicEnablePeople = True
            PublicEnablePlace = False
            PublicEnableDepot = False
            PublicEnableTree = False
            PublicEnableDevice = False
            strKodDevice = "xxx"
            StrKodOrder = "xxx"
            Using frm As New frmSprPeopleNew
                frm.ShowDialog(Me)
            End Using

        End If

    End Sub
    Private Sub MenuItem21_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem21.Click
        ShowPeopleLsv()
    End Sub
    ''' <summary>
    ''' Same person-level depth check as selePeople, but each failing level shows err() and the
    ''' success path opens the detail form instead of closing.
    ''' </summary>
    Private Sub ShowPeople()
        Me.Refresh()
        If Not (trv1.SelectedNode Is Nothing) Then
            If Not (trv1.SelectedNode.Parent Is Nothing) Then
                If Not (trv1.SelectedNode.Parent.Parent Is Nothing) Then
                    If Not (trv1.SelectedNode.Parent.Parent.Parent Is Nothing) Then
                        strKodPeople = trv1.SelectedNode.Tag
                        PublicEnablePeople = True
                        PublicEnablePlace = False
                        PublicEnableDepot = False
                        PublicEnableTree = False
                        PublicEnableDevice = False
                        strKodDevice = "xxx"
                        StrKodOrder = "xxx"
                        Using frm As New frmSprPeopleNew
                            frm.ShowDialog(Me)
                        End Using
                    Else
                        err()
                    End If
                Else
                    err()
                End If
            Else
                err()
            End If
        Else
            err()
        End If

    End Sub

    Private Sub MenuItem11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
        ShowPeople()
    End Sub

    Private Sub lsvS_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvS.DoubleClick
        selePeopleLsv()
    End Sub

    Private Sub lsvS_ItemMouseHover(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemMouseHoverEventArgs) Handles lsvS.ItemMouseHover
        setToolTip(ToolTip2, lsvS, e)
    End Sub

    Private Sub lsvS_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lsvS.KeyDown
        If e.KeyCode = Keys.Space Then
            ShowPeopleLsv()
        End If

    End Sub

    ''' <summary>
    ''' Saves the list view via SaveLsv, then closes the connection only if it was left open.
    ''' </summary>
    Private Sub frmShowPeople_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        SaveLsv(Me, lsvS)
        If odc.State = ConnectionState.Open Then

            odc.Close()
        End If
    End Sub

    Private Sub frmShowPeople_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If EnableSelect = False Then
            MenuItem1.Visible = False
            MenuItem2.Visible = False
        End If
    End Sub

    Private Sub TextBoxName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxName.KeyDown
        If e.KeyCode = Keys.Enter Then
            seekTr()
        End If
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Help page path passed to showHTM.
        showHTM("\f3\speople.htm")
    End Sub
End Class
