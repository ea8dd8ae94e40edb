Option Explicit On

Imports System.Data.OleDb

Public Class frmCompareProg
    Inherits KeeperLite.Parent

    Dim c As OleDbConnection
    Dim da As OleDbDataAdapter
    Dim cm As OleDbCommandBuilder
    Dim ds As New DataSet
    Dim dr As DataRow
    Dim iml1 As ImageList
    ''' <summary>
    ''' The person and place codes are copied from the shared values once, when the form is built,
    ''' so every query, delete and insert on this form uses the codes that were current when it
    ''' opened, even if the shared values change later.
    ''' </summary>
    Dim StrKodPeopleF As String = strKodPeople
    Dim StrKodPlaceF As String = strKodPlace
    Dim mySelectedNode1 As TreeNode = Nothing
    Dim mySelectedNode2 As TreeNode = Nothing
    Dim mySelectedNode3 As TreeNode = Nothing
    ''' <summary>
    ''' Set from Access("tblProgramms") in init_comp; when False, all four context menu commands are
    ''' disabled, so no command on this form can change the table.
    ''' </summary>
    Dim fff As Boolean
    Dim s1 As String = "Записи будут удалены." & vbCr & "Вы уверены? "
    Dim s2 As String = "Внимание..."
    Dim s3 As String = "Помеченные записи будут удалены." & vbCr & "Вы уверены? "
    Dim s4 As String = "Данные по программам уже существуют." & vbCr & "Хотите дополнить?"
    Dim s5 As String = "Данные по программам уже существуют." & vbCr & "Список программ будет заменен данными импорта. Вы уверены?"
    Dim s6 As String = "Дата установки"
    Dim s7 As String = "Наименование"
    Dim s8 As String = "Данные о разработчике"
    Dim s9 As String = "Регистрационный ключ"
    Dim s10 As String = "Примечание"

    Public Sub New()
        MyBase.New()

        'Вызов требуется для конструктора форм Windows Forms.
        InitializeComponent()

        'Добавьте все инициализирующие действия после вызова InitializeComponent().
        init_comp()

    End Sub

    ''' <summary>
    ''' Builds the comparison in three steps. It loads the installed programs for this person and
    ''' place into lsv1, copies the imported tree into trv1, and then matches both sides by trimmed
    ''' program name. Imported programs with no installed match go to trv2, and installed programs
    ''' with no imported match go to trv3. For example, if Word and Excel are installed and Word and
    ''' Paint are imported, trv2 gets Paint and trv3 gets Excel.
    ''' </summary>
    Private Sub init_comp()

        ' Only the value "2" switches the messages, column titles and menu captions to English;
        ' any other value keeps the Russian defaults set in the field declarations.
        If Lang = "2" Then
            s1 = "Records will be deleted." & vbCr & "Are you sure?"
            s2 = s_err2
            s3 = "The marked records will be deleted." & vbCr & "Are you sure?"
            s4 = "Data about programs already exist." & vbCr & "Wish to add?"
            s5 = "Data about programs already exist." & vbCr & "The list of programs will be replaced by data of import. Are you sure?"
            s6 = "Installation date"
            s7 = "Name"
            s8 = "Software vendor"
            s9 = "Registration key"
            s10 = "Note"
            Me.Text = "Comparison of the software ( the contextual menu-right the button of the mouse )"
            Me.GroupBox1.Text = " The installed programs "
            Me.GroupBox2.Text = " Data of import "
            GroupBox3.Text = " Programs which are not found "
            GroupBox4.Text = " Programs which are not present in import "
            MenuItem1.Text = "To save data of import"
            MenuItem2.Text = "To add not found programs"
            MenuItem3.Text = "To delete programs which are not present in import"
            MenuItem4.Text = "To delete programs"
        End If

        fff = Access("tblProgramms")

        ' The database is read only when TypeOfVersion is "0"; the adapter and command builder
        ' stay in fields, and c is later closed in FormClosing.
        If TypeOfVersion = "0" Then
            c = New OleDbConnection(S_Con)
            ' Apostrophes in the place and person codes are doubled so they stay inside the quoted
            ' SQL literals; rows come back sorted by setup date, then by program name.
            da = New OleDbDataAdapter("select tblProgramms.*, tblSprProgramms.*, tblSprCorp.fldName as fldCorp from tblProgramms, tblSprProgramms, tblSprCorp where tblProgramms.fldKodProgramm = tblSprProgramms.fldKodProgramm AND tblSprProgramms.fldKodCorp=tblSprCorp.fldKodCorp and tblProgramms.fldKodPlace='" & Replace(StrKodPlaceF, "'", "''") & "' AND tblProgramms.fldKodPeople='" & Replace(StrKodPeopleF, "'", "''") & "' order by tblProgramms.fldDateSetup, tblSprProgramms.fldNameProg ", c)
            cm = New OleDbCommandBuilder(da)
            da.Fill(ds, "tblProgramms")
        End If

        iml1 = New ImageList
        ' The list and trv3 share one image list holding a single picture, which is why every item
        ' and node here uses image index 0.
        iml1.Images.Add(pctProg.Image)

        lsv1.SmallImageList = iml1

        lsv1.View = View.Details
        trv3.ImageList = iml1

        lsv1.Columns.Add(s6, 100, HorizontalAlignment.Center)
        lsv1.Columns.Add(s7, 200, HorizontalAlignment.Left)
        lsv1.Columns.Add(s8, 250, HorizontalAlignment.Left)
        lsv1.Columns.Add(s9, 250, HorizontalAlignment.Left)
        lsv1.Columns.Add(s10, 150, HorizontalAlignment.Left)

        SetHeader(Me, lsv1)

        Dim lsv As ListViewItem

        If Not fff Then
            MenuItem4.Enabled = False
            MenuItem3.Enabled = False
            MenuItem2.Enabled = False
            MenuItem1.Enabled = False
        End If

        ' One array is reused for every row. Only the first five slots map to the five columns.
        ' Slot 4 is refilled only when TypeOfVersion is "0", so otherwise it keeps whatever value
        ' it already had.
        Dim items(7) As String

        For Each dr In ds.Tables("tblProgramms").Rows
            items(0) = CType(dr("fldDateSetup"), String)
            items(1) = CType(dr("fldNameProg"), String)
            items(2) = CType(dr("fldCorp"), String)
            items(3) = CType(dr("fldKey"), String)
            If TypeOfVersion = "0" Then
                items(4) = CType(dr("tblProgramms.fldNote"), String)
            End If
            lsv = New ListViewItem(items, 0)
            ' The Tag holds the fldKodProg key, and every delete on this form finds its database
            ' row through this Tag.
            lsv.Tag = dr("fldKodProg")
            lsv1.Items.Add(lsv)
        Next

        If ImgProg IsNot Nothing Then
            trv1.ImageList = ImgProg
            trv2.ImageList = ImgProg
        End If

        Dim nTR As MytreeNode
        Dim nTR1 As MytreeNode

        ' Only the top-level nodes of ProgTree are cloned; TrClone is called on each clone with
        ' its source node, and the copies fill trv1.
        If ProgTree IsNot Nothing Then
            For Each nTR In ProgTree.Nodes
                nTR1 = CType(nTR.Clone, MytreeNode)
                nTR1.TrClone(nTR)
                trv1.Nodes.Add(nTR1)
            Next
        End If

        Dim fs As Boolean = False

        ' A nested scan compares each imported name with the name column (SubItems(1)) of every
        ' installed item, with surrounding spaces removed on both sides. The first match stops the
        ' inner loop.
        For Each nTR In trv1.Nodes
            fs = False
            For Each lsv In lsv1.Items
                If lsv.SubItems(1).Text.Trim = nTR.Text.Trim Then
                    fs = True
                    Exit For
                End If
            Next
            If Not fs Then
                nTR1 = CType(nTR.Clone, MytreeNode)
                nTR1.TrClone(nTR)
                trv2.Nodes.Add(nTR1)
            End If
        Next

        ' This is the reverse scan. Installed items with no imported name become plain TreeNodes
        ' in trv3. Each carries the same fldKodProg Tag and starts checked, so a later MenuItem3
        ' deletes all of them unless the user unchecks some.
        For Each lsv In lsv1.Items
            fs = False
            For Each nTR In trv1.Nodes
                If lsv.SubItems(1).Text.Trim = nTR.Text.Trim Then
                    fs = True
                    Exit For
                End If
            Next
            If Not fs Then
                Dim node2 As New TreeNode(lsv.SubItems(1).Text.Trim, 0, 0)
                node2.Tag = lsv.Tag
                node2.Checked = True
                trv3.Nodes.Add(node2)
            End If
        Next

    End Sub

    Private Sub lsv1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsv1.ColumnClick
        ' A new comparer is built on every click from the clicked column index and replaces the
        ' sorter, which makes the list re-sort by that column.
        lsv1.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, CType(sender, System.Windows.Forms.ListView))
    End Sub

    ''' <summary>
    ''' Deletes the selected installed programs from tblProgramms by their Tag keys after a single
    ''' confirmation. It then removes them from the list and moves the selection to a nearby row.
    ''' </summary>
    Private Sub MenuItem4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem4.Click

        Dim booOk As Boolean = False
        Dim VozVratR As Boolean = False

        Dim lsvItem As ListViewItem

        If lsv1.SelectedItems.Count <= 0 Then
            Exit Sub
        End If

        ' booOk is always False at this point, so the confirmation is always shown, exactly once;
        ' declining leaves the database and the list untouched.
        If Not booOk Then
            booOk = True
            If Not MsgShow(Me, Me.s1, 1, Me.s2) Then
                Exit Sub
            Else
                VozVratR = True
            End If
        End If

        Cursor = Cursors.WaitCursor

        For Each lsvItem In lsv1.SelectedItems
            If VozVratR Then
                tblCommand("delete FROM tblProgramms WHERE fldKodProg='" + lsvItem.Tag + "' ")
            End If
        Next

        Cursor = Cursors.Default

        If VozVratR Then

            ' The index of the first selected item is saved before removal. For example, with five
            ' items and items 1 and 2 selected, three remain, and index 1 now selects the item
            ' that was at 3. If the saved index is past the end, the last item is selected
            ' instead.
            Dim i As Integer = lsv1.SelectedItems(0).Index

            For Each lsvItem In lsv1.SelectedItems
                lsvItem.Remove()
            Next

            If i <= lsv1.Items.Count - 1 Then
                lsv1.Items(i).Selected = True
            ElseIf lsv1.Items.Count > 0 Then
                lsv1.Items(lsv1.Items.Count - 1).Selected = True
            End If

        End If

        lsv1.Select()

    End Sub

    ''' <summary>
    ''' Deletes the checked trv3 nodes from tblProgramms. The confirmation is asked only when the
    ''' first checked node is reached; declining stops the loop before anything is deleted.
    ''' </summary>
    Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        Dim booOk As Boolean = False
        Dim VozVratR As Boolean = False

        Dim lsvItem As ListViewItem

        Dim tn As TreeNode
        For Each tn In trv3.Nodes
            If tn.Checked = True Then
                If Not booOk Then
                    booOk = True
                    If MsgShow(Me, Me.s3, 1, Me.s2) Then
                        VozVratR = True
                    Else
                        VozVratR = False
                        Exit For
                    End If
                End If

                If VozVratR Then
                    tblCommand("delete FROM tblProgramms WHERE fldKodProg='" + tn.Tag + "' ")
                    ' The list item is found by name, not by key, and only the first item with
                    ' that trimmed name is removed.
                    For Each lsvItem In lsv1.Items
                        If lsvItem.SubItems(1).Text.Trim = tn.Text.Trim Then
                            lsvItem.Remove()
                            Exit For
                        End If
                    Next

                End If
            End If
        Next

        ' Nodes are removed while walking the collection, so NextNode is read before Remove,
        ' because a removed node is detached and no longer leads to its sibling. VozVratR is True
        ' only if some node was checked, so Nodes(0) exists here.
        If VozVratR Then
            Dim tn1 As TreeNode
            Dim tn2 As TreeNode
            tn1 = trv3.Nodes(0)
            While tn1 IsNot Nothing
                tn2 = tn1.NextNode
                If tn1.Checked = True Then
                    tn1.Remove()
                End If
                tn1 = tn2
            End While
        End If
    End Sub


    ''' <summary>
    ''' Adds the checked imported programs from trv2 to this person and place. If tblCommand1
    ''' returns a non-empty result for their existing program rows, the user is first asked whether
    ''' to add to that data.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem2.Click

        Dim booOk As Boolean = False
        Dim VozVratR As Boolean = False

        Dim tn As MytreeNode

        For Each tn In trv2.Nodes
            If tn.Checked = True Then
                If Not booOk Then
                    booOk = True
                    If tblCommand1("select * from tblProgramms where fldKodPeople='" & Replace(StrKodPeopleF, "'", "''") & "' and fldKodPlace='" & Replace(StrKodPlaceF, "'", "''") & "' ") <> "" Then
                        If MsgShow(Me, Me.s4, 1, Me.s2) Then
                            VozVratR = True
                        Else
                            VozVratR = False
                            Exit For
                        End If
                    Else
                        VozVratR = True
                    End If
                End If
            End If
        Next

        If VozVratR Then
            add_prog(trv2)
        End If

        If VozVratR Then
            Dim tn1 As TreeNode
            Dim tn2 As TreeNode
            ' The checked nodes are cleared only after add_prog has processed them. A node whose
            ' insert failed inside add_prog is still removed here.
            tn1 = trv2.Nodes(0)
            While tn1 IsNot Nothing
                tn2 = tn1.NextNode
                If tn1.Checked = True Then
                    tn1.Remove()
                End If

                tn1 = tn2

            End While
        End If
    End Sub

    ''' <summary>
    ''' Writes one tblProgramms row for each checked node of the given tree. Each program is found
    ''' in the tblSprProgramms catalog by name or created there, together with its vendor in
    ''' tblSprCorp when needed. A list item is then appended to lsv1, so the new rows can be deleted
    ''' later by key.
    ''' </summary>
    Private Sub add_prog(ByRef trv As TreeView)
        Dim c1 As OleDbConnection
        Dim da1 As OleDbDataAdapter
        Dim cm1 As OleDbCommandBuilder
        Dim da2 As OleDbDataAdapter
        Dim dr1 As DataRow
        Dim cm2 As OleDbCommandBuilder
        Dim da3 As OleDbDataAdapter
        Dim cm3 As OleDbCommandBuilder

        Dim ds1 As New DataSet
        Dim dr2 As DataRow
        Dim DateSetup As Date
        Dim lsv As ListViewItem

        c1 = New OleDbConnection(S_Con)
        ' The "top 1" queries with FillSchema give ds1 the structure of all three tables for
        ' building new rows. The command builders supply the insert commands that the adapters use
        ' when saving.
        da1 = New OleDbDataAdapter("select top 1 * from tblSprProgramms ", c1)
        cm1 = New OleDbCommandBuilder(da1)
        da1.FillSchema(ds1, SchemaType.Source, "tblSprProgramms")
        da1.Fill(ds1, "tblSprProgramms")

        da2 = New OleDbDataAdapter("select top 1 * from tblProgramms ", c1)
        cm2 = New OleDbCommandBuilder(da2)
        da2.FillSchema(ds1, SchemaType.Source, "tblProgramms")
        da2.Fill(ds1, "tblProgramms")

        da3 = New OleDbDataAdapter("SELECT top 1 * FROM tblSprCorp ORDER BY fldName", c1)
        cm3 = New OleDbCommandBuilder(da3)
        da3.FillSchema(ds1, SchemaType.Source, "tblSprCorp")
        da3.Fill(ds1, "tblSprCorp")

        Cursor = Cursors.WaitCursor

        Dim key As String = "xxx"
        Dim NameProg As String
        Dim razr As String
        Dim Key1 As String

        Dim items1(7) As String

        NameProg = EmptyString
        razr = EmptyString
        Key1 = EmptyString

        Dim NameProgr As String
        For Each nTR As MytreeNode In trv.Nodes
            If nTR.Checked = True Then
                ' Each node is processed inside its own Try, so one failure shows a message with
                ' that program's name and the loop moves on to the next checked node.
                Try
                    Try
                        ds1.Clear()
                    Catch ex As Exception
                    End Try

                    ' The name is trimmed, its apostrophes are replaced by spaces so it cannot
                    ' break the quoted literal, and it is cut to 150 characters. For example, a
                    ' 180-character name keeps its first 150 characters, and lookup and insert
                    ' both use that shortened form.
                    NameProgr = nTR.NameProg.Trim
                    NameProgr = NameProgr.Replace("'", " ")
                    If NameProgr.Length > 150 Then
                        NameProgr = NameProgr.Substring(0, 150)
                    End If

                    If TypeOfVersion = "0" Then
                        da1.SelectCommand.CommandText = "select * from tblSprProgramms where fldNameProg='" & NameProgr & "' "
                        da1.Fill(ds1, "tblSprProgramms")
                    End If

                    ' When the lookup finds the name, the first catalog row supplies the key,
                    ' name, vendor text and registration key for the new list item. Otherwise a
                    ' catalog row is created below.
                    If ds1.Tables("tblSprProgramms").Rows.Count > 0 Then
                        key = CType(ds1.Tables("tblSprProgramms").Rows(0).Item("fldKodProgramm"), String)
                        NameProg = CType(ds1.Tables("tblSprProgramms").Rows(0).Item("fldNameProg"), String)
                        razr = CType(ds1.Tables("tblSprProgramms").Rows(0).Item("fldCorp"), String)
                        Key1 = CType(ds1.Tables("tblSprProgramms").Rows(0).Item("fldKey"), String)
                    Else

                        Try
                            ds1.Clear()
                        Catch Ex As Exception
                        End Try

                        dr1 = ds1.Tables("tblSprProgramms").NewRow

                        add_tmp(dr1, "fldKodProgramm")
                        dr1("fldNameProg") = NameProgr
                        dr1("fldNote") = nTR.NoteProg
                        ' A new catalog entry gets "?" as its vendor text, while the vendor itself
                        ' is linked through fldKodCorp.
                        dr1("fldCorp") = "?"
                        ds1.Tables("tblSprCorp").Rows.Clear()
                        ' The vendor name is cleaned the same way as the program name but cut to
                        ' 40 characters. If no tblSprCorp row has that exact name, a new vendor
                        ' row is created, checked by test_key and saved before its key is copied
                        ' into the catalog row.
                        Dim Corp As String = nTR.Corp.Trim
                        Corp = Corp.Replace("'", " ")
                        If Corp.Length > 40 Then
                            Corp = Corp.Substring(0, 40)
                        End If
                        If TypeOfVersion = "0" Then
                            da3.SelectCommand.CommandText = "select * from tblSprCorp where fldName='" & Corp & "' "
                            da3.Fill(ds1, "tblSprCorp")
                        End If

                        If ds1.Tables("tblSprCorp").Rows.Count > 0 Then
                            dr1("fldKodCorp") = ds1.Tables("tblSprCorp").Rows(0).Item("fldKodCorp")
                        Else

                            ds1.Tables("tblSprCorp").Rows.Clear()

                            Dim dr5a As DataRow
                            dr5a = ds1.Tables("tblSprCorp").NewRow

                            add_tmp(dr5a, "fldKodCorp")

                            dr5a("fldOperator") = user_fio
                            dr5a("fldName") = Corp
                            dr5a("fldNote") = EmptyString
                            dr5a("fldWWW") = " "
                            test_key("tblSprCorp", "fldKodCorp", CType(dr5a("fldKodCorp"), String), dr5a)

                            add_Row(ds1, dr5a, "tblSprCorp", "fldKodCorp")

                            If TypeOfVersion = "0" Then
                                update_table(ds1, da3, "tblSprCorp", "fldKodCorp", dr5a, True, 1)
                            End If

                            dr1("fldKodCorp") = dr5a("fldKodCorp")

                        End If

                        dr1("fldOperator") = user_fio
                        ' New catalog entries take the first program type by name; the supplier
                        ' code below is chosen the same way.
                        dr1("fldKodTypeProgram") = tblCommand1("SELECT top 1 fldKodTypeProgram FROM tblTypeProgram ORDER BY fldName")

                        dr1("fldKey") = nTR.Key

                        add_Row(ds1, dr1, "tblSprProgramms", "fldKodProgramm")

                        If TypeOfVersion = "0" Then
                            update_table(ds1, da1, "tblSprProgramms", "fldKodProgramm", dr1, True, 1)
                        End If

                        key = CType(dr1("fldKodProgramm"), String)
                        NameProg = CType(dr1("fldNameProg"), String)
                        razr = CType(dr1("fldCorp"), String)
                        Key1 = CType(dr1("fldKey"), String)

                    End If

                    Try
                        ds1.Clear()
                    Catch ex As Exception
                    End Try

                    dr2 = ds1.Tables("tblProgramms").NewRow

                    add_tmp(dr2, "fldKodProg")
                    ' The imported setup date is converted with CType; if that conversion throws,
                    ' today's date is stored instead of skipping the program.
                    Try
                        DateSetup = CType(nTR.DateSetup, Date)
                    Catch EX As Exception
                        DateSetup = Today
                    End Try
                    dr2("fldDateSetup") = DateSetup
                    dr2("fldNote") = EmptyString
                    dr2("fldKodPlace") = StrKodPlaceF
                    dr2("fldKodPeople") = StrKodPeopleF
                    dr2("fldKodProgramm") = key
                    dr2("fldOperator") = user_fio

                    ' An inventory number is requested from getInvNomProgNew only when
                    ' P_InvNomProg is set; otherwise the field is left empty.
                    If P_InvNomProg Then
                        dr2("fldInvNom") = getInvNomProgNew("1")
                    Else
                        dr2("fldInvNom") = EmptyString
                    End If

                    dr2("fldBillNom") = EmptyString
                    dr2("fldBillDate") = EmptyString
                    dr2("fldKodSupplier") = tblCommand1("SELECT top 1 fldKodSupplier FROM tblSprSupplier ORDER BY fldName")
                    dr2("fldPrice") = 0
                    dr2("fldPrice1") = 0
                    dr2("fldKodPeopleV") = "xxx"
                    dr2("fldKodOrder") = "xxx"

                    add_Row(ds1, dr2, "tblProgramms", "fldKodProg")

                    If TypeOfVersion = "0" Then
                        update_table(ds1, da2, "tblProgramms", "fldKodProg", dr2, True, 1)
                    End If

                    items1(0) = CType(dr2("fldDateSetup"), String)
                    items1(1) = NameProg
                    items1(2) = razr
                    items1(3) = Key1
                    ' fldNote was just set to EmptyString, so the note column of the new list item
                    ' is always empty.
                    items1(4) = CType(dr2("fldNote"), String)
                    lsv = New ListViewItem(items1, 0)
                    lsv.Tag = dr2("fldKodProg")
                    lsv1.Items.Add(lsv)
                Catch ex As Exception
                    MsgBox(nTR.NameProg & vbCr & ex.Message, MsgBoxStyle.Critical, s2)
                End Try

            End If
        Next
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Replaces the installed list with the checked imported programs from trv1, after asking with
    ''' s5 whenever existing program rows are found.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Dim booOk As Boolean = False
        Dim VozVratR As Boolean = False

        Dim lsvItem As ListViewItem
        Dim tn As MytreeNode

        For Each tn In trv1.Nodes
            If tn.Checked = True Then
                If Not booOk Then
                    booOk = True
                    If tblCommand1("select * from tblProgramms where fldKodPeople='" & Replace(StrKodPeopleF, "'", "''") & "' and fldKodPlace='" & Replace(StrKodPlaceF, "'", "''") & "' ") <> "" Then
                        If MsgShow(Me, Me.s5, 1, Me.s2) Then
                            VozVratR = True
                        Else
                            VozVratR = False
                            Exit For
                        End If
                    Else
                        VozVratR = True
                    End If
                End If
            End If
        Next

        If VozVratR Then
            Cursor = Cursors.WaitCursor
            ' Only rows whose keys are held by lsv1 items are deleted, meaning those loaded or
            ' added on this form. The list is then emptied before add_prog refills it from trv1.
            For Each lsvItem In lsv1.Items
                tblCommand("delete FROM tblProgramms WHERE fldKodProg='" + lsvItem.Tag + "' ")
            Next
            lsv1.Items.Clear()
            Cursor = Cursors.Default
            add_prog(trv1)
        End If

        If VozVratR Then
            Dim tn1 As TreeNode
            Dim tn2 As TreeNode
            tn1 = trv1.Nodes(0)
            While tn1 IsNot Nothing
                tn2 = tn1.NextNode
                If tn1.Checked = True Then
                    tn1.Remove()
                End If
                tn1 = tn2
            End While
        End If

    End Sub

    ''' <summary>
    ''' Right-clicking does not select a node by itself, so the node under the pointer is selected
    ''' and focused here. This lets the context menu act on the node that was clicked; trv2 and trv3
    ''' do the same below.
    ''' </summary>
    Private Sub trv1_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles trv1.MouseDown
        mySelectedNode1 = trv1.GetNodeAt(e.X, e.Y)
        If Not mySelectedNode1 Is Nothing Then
            trv1.SelectedNode = mySelectedNode1
            trv1.Select()
        End If
    End Sub

    Private Sub trv2_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles trv2.MouseDown
        mySelectedNode2 = trv2.GetNodeAt(e.X, e.Y)
        If Not mySelectedNode2 Is Nothing Then
            trv2.SelectedNode = mySelectedNode2
            trv2.Select()
        End If
    End Sub

    Private Sub trv3_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles trv3.MouseDown
        mySelectedNode3 = trv3.GetNodeAt(e.X, e.Y)
        If Not mySelectedNode3 Is Nothing Then
            trv3.SelectedNode = mySelectedNode3
            trv3.Select()
        End If
    End Sub

    ''' <summary>
    ''' Releases the data set, the connection if open, and the controls and image list as the form
    ''' closes.
    ''' </summary>
    Private Sub frmCompareProg_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Cursor = Cursors.WaitCursor
        ds.Dispose()
        If c.State = ConnectionState.Open Then
            c.Close()
        End If

        ' The list layout is saved before lsv1 is disposed, because SaveLsv receives the list
        ' itself.
        SaveLsv(Me, lsv1)

        lsv1.Dispose()
        trv1.Dispose()
        trv2.Dispose()
        trv3.Dispose()

        iml1.Dispose()

        Cursor = Cursors.Default
    End Sub


End Class
