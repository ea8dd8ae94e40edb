Partial Public Class frmImportMag

    Inherits KeeperLite.Parent


    ''' <summary>
    ''' Removes every checked device in trv3 from the database and from the tree trv. Each trv3
    ''' node's ttt is that device's node in trv. A removed device's children are first moved up one
    ''' level, both in tblDevice and in trv, so they stay in the tree. Devices that still have
    ''' outlay records are kept and moved to a depot; all others are deleted together with their
    ''' dependent rows.
    ''' </summary>
    Private Sub dele_D(ByVal b As Boolean, ByRef trv3 As System.Windows.Forms.TreeView, ByRef trv As System.Windows.Forms.TreeView)
        Dim n As Integer = 0
        Dim tt As MDev
        ' Only checked top-level nodes of trv3 are counted; n just decides whether the removal
        ' runs at all.
        For Each tt In trv3.Nodes
            If tt.Checked = True Then
                n = n + 1
            End If
        Next

        'удаляем
        Dim s_Dep As String = tblCommand1("select top 1 fldName from tblSprDepot where fldKodDepot='" & PDepotDeviceDelete & "' ")
        ' Looks up the name of the depot that receives removed devices; when PDepotDeviceDelete
        ' matches no depot, the first depot by name is used instead.
        If s_Dep = "" Then
            s_Dep = tblCommand1("select top 1 fldName from tblSprDepot ORDER BY fldName ")
        End If

        ' Whatever b was passed, it is True from here on once at least one node is checked, so the
        ' removal block runs whenever n > 0.
        If n > 0 Then
            If b = True Then
            Else
                b = True
            End If
            If b = True Then
                'поставить каждый дочерний item перед родительским -> удалить

                For Each tt In trv3.Nodes
                    If tt.Checked = True Then
                        Dim tt_Parent As MDev
                        ' Only a device that has child nodes in trv needs re-parenting; a leaf
                        ' goes straight to the removal step.
                        If tt.ttt.GetNodeCount(False) > 0 Then
                            If tt.ttt.Parent Is Nothing Then
                                tt_Parent = Nothing
                            Else
                                tt_Parent = tt.ttt.Parent
                            End If
                            Dim tt4 As MDev
                            For Each tt4 In tt.ttt.Nodes
                                ' A removed top-level device passes 'xxx' to its children, which
                                ' makes them top-level; otherwise they take the removed device's
                                ' parent as their new fldKodDevice1.
                                If tt_Parent Is Nothing Then
                                    tblCommand("update tblDevice set fldKodDevice1='xxx' where fldKodDevice='" & tt4.KodDevice & "' ")
                                Else
                                    tblCommand("update tblDevice set fldKodDevice1='" & tt_Parent.KodDevice & "' where fldKodDevice='" & tt4.KodDevice & "' ")
                                End If
                            Next
                            'подчиненных в родительские

                            Dim tt1 As MDev
                            Dim tt2 As MDev
                            ' The next sibling is saved before Remove, because a detached node no
                            ' longer leads to its old siblings and the walk would stop after the
                            ' first child.
                            tt1 = tt.ttt.Nodes(0)
                            Do While Not tt1 Is Nothing
                                tt2 = tt1.NextNode
                                Dim tt3 As MDev = tt1
                                ' A TreeNode can belong to only one collection, so each child is
                                ' detached before it is added to the grandparent or to the root of
                                ' trv.
                                tt1.Remove()
                                If tt_Parent Is Nothing Then
                                    trv.Nodes.Add(tt3)
                                Else
                                    tt_Parent.Nodes.Add(tt3)
                                End If
                                tt1 = tt2
                            Loop
                        End If

                        'запустить удаление
                        If tblCommand1("select top 1 fldKodMotion from tblMotionOutlay where fldKodDevice='" & tt.KodDevice & "' ") <> "" Then
                            ' A device with rows in tblMotionOutlay is kept so those rows still
                            ' point to it: its people, place, firm, shop and site codes become
                            ' 'xxx' and it moves to the depot PDepotDeviceDelete.
                            tblCommand("update tblDevice set fldKodPeople='xxx', fldKodPlace='xxx', fldKodFirm='xxx', fldKodShop='xxx', fldKodSite='xxx', fldKodDepot='" & PDepotDeviceDelete & "' where fldKodDevice='" & tt.KodDevice & "' ")
                            tt.SetDele = True

                        Else
                            ' A device without outlay records is deleted along with its movement,
                            ' responsible-person, service-person, plan and history rows.
                            tblCommand("delete from tblDevice where fldKodDevice='" & tt.KodDevice & "' ")
                            tblCommand("delete from tblMotionOutlay where fldKodDevice='" & tt.KodDevice & "' ")
                            tblCommand("delete from tblHistoryMove where fldKodDevice='" & tt.KodDevice & "' ")
                            tblCommand("delete from tblDeviceMolPeople where fldKodDevice='" & tt.KodDevice & "' ")
                            tblCommand("delete from tblDeviceServicePeople where fldKodDevice='" & tt.KodDevice & "' ")
                            If TypeOfVersion = "0" Then
                                ' Plan people are deleted before tblPlanService, because the
                                ' exists subquery finds them through the device's plans; in the
                                ' reverse order it would match nothing and those rows would
                                ' remain.
                                tblCommand("DELETE  tblPlanServicePeople.*  FROM  tblPlanServicePeople WHERE exists (select * from  tblPlanService where tblPlanService.fldKodPlan=tblPlanServicePeople.fldKodPlan and  tblPlanService.fldKodDevice='" & tt.KodDevice & "' )")
                            End If
                            tblCommand("delete from tblPlanService where fldKodDevice='" & tt.KodDevice & "' ")
                            If TypeOfVersion = "0" Then
                                ' History people and works are likewise deleted while
                                ' tblHistoryService still holds this device's histories, which are
                                ' removed last at the next step.
                                tblCommand("delete tblHistoryServicePeople.* from tblHistoryServicePeople where exists (select * from tblHistoryService where tblHistoryService.fldKodHistory=tblHistoryServicePeople.fldKodHistory and tblHistoryService.fldKodDevice='" & tt.KodDevice & "' ) ")
                            End If
                            If TypeOfVersion = "0" Then
                                tblCommand("delete tblWorks.* from tblWorks where exists (select * from tblHistoryService where tblHistoryService.fldKodHistory=tblWorks.fldKodHistory and tblHistoryService.fldKodDevice='" & tt.KodDevice & "' ) ")
                            End If
                            tblCommand("delete from tblHistoryService where fldKodDevice='" & tt.KodDevice & "' ")
                            tt.SetDele = True

                        End If

                    End If
                Next

                ' In the second pass, a node marked SetDele leaves both trv3 and trv. An unmarked
                ' node is searched by removeNode for marked descendants.
                If trv3.GetNodeCount(False) > 0 Then
                    Dim tt1 As MDev
                    Dim tt2 As MDev
                    tt1 = trv3.Nodes(0)
                    Do While Not tt1 Is Nothing
                        tt2 = tt1.NextNode
                        If tt1.SetDele = True Then
                            tt1.ttt.Remove()
                            tt1.Remove()
                        Else
                            removeNode(tt1)
                        End If
                        tt1 = tt2
                    Loop

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Recursively walks tt's subtree and detaches every node marked SetDele. An unmarked node is
    ''' searched further down, so a marked node at any depth is removed with its subtree.
    ''' </summary>
    Private Sub removeNode(ByRef tt As MDev)
        If tt.GetNodeCount(False) > 0 Then
            Dim tt1 As MDev
            Dim tt2 As MDev
            tt1 = tt.Nodes(0)
            Do While Not tt1 Is Nothing
                tt2 = tt1.NextNode
                If tt1.SetDele = True Then
                    tt1.Remove()
                Else
                    removeNode(tt1)
                End If
                tt1 = tt2
            Loop
        End If

    End Sub

    ''' <summary>
    ''' Compares the programs registered to the row's place alone; the people code 'xxx' limits the
    ''' query to records with no person attached.
    ''' </summary>
    Private Sub compare_progPlace(ByVal drx As DataRow, ByRef lsv1 As ListView, ByRef ProgTree As TreeView, ByRef trv1 As TreeView, ByRef trv2 As TreeView, ByRef trv3 As TreeView, ByVal s_m As String)
        Dim KodPlace, KodPeople As String
        KodPlace = drx("fldKodPlace")
        KodPeople = "xxx"
        compare_prog1(KodPlace, KodPeople, lsv1, ProgTree, trv1, trv2, trv3, s_m)
    End Sub

    ''' <summary>
    ''' The people counterpart of compare_progPlace: the place code is 'xxx', so only programs tied
    ''' to this person and no place are compared.
    ''' </summary>
    Private Sub compare_progPeople(ByVal drx As DataRow, ByRef lsv1 As ListView, ByRef ProgTree As TreeView, ByRef trv1 As TreeView, ByRef trv2 As TreeView, ByRef trv3 As TreeView, ByVal s_m As String)
        Dim KodPlace, KodPeople As String
        KodPlace = "xxx"
        KodPeople = drx("fldKodPeople")
        compare_prog1(KodPlace, KodPeople, lsv1, ProgTree, trv1, trv2, trv3, s_m)
    End Sub

    ''' <summary>
    ''' Loads the registered programs for one place or person into lsv1 and matches them by trimmed
    ''' name against the programs found on the device. It fills trv1, trv2 and trv3 as described
    ''' below, reports the outcome through Say and, if the settings allow, adds the missing programs
    ''' and deletes the extra ones.
    ''' </summary>
    Private Sub compare_prog1(ByVal KodPlace As String, ByVal KodPeople As String, ByRef lsv1 As ListView, ByRef ProgTree As TreeView, ByRef trv1 As TreeView, ByRef trv2 As TreeView, ByRef trv3 As TreeView, ByVal s_m As String)
        Try
            ' The Try keeps a tblProgramms table that is not yet in ds from ending the comparison;
            ' Fill then creates it.
            ds.Tables("tblProgramms").Rows.Clear()
        Catch ex As Exception

        End Try
        If TypeOfVersion = "0" Then
            daProg.SelectCommand.CommandText = "select tblProgramms.*, tblSprProgramms.* from tblProgramms, tblSprProgramms where tblProgramms.fldKodProgramm = tblSprProgramms.fldKodProgramm and tblProgramms.fldKodPlace='" & KodPlace & "' AND tblProgramms.fldKodPeople='" & KodPeople & "' order by tblProgramms.fldDateSetup, tblSprProgramms.fldNameProg "
            daProg.Fill(ds, "tblProgramms")
        End If
        Dim drw As DataRow
        Dim itm As ListViewItem
        With lsv1
            .View = View.Details
            ' Columns are date, name, corporation, key and note. Column 1, the name, is the only
            ' one used for matching below.
            Dim sArray(7) As String
            For Each drw In ds.Tables("tblProgramms").Rows
                sArray(0) = drw("fldDateSetup")
                sArray(1) = drw("fldNameProg")
                sArray(2) = drw("fldCorp")
                sArray(3) = CStr(drw("fldKey"))
                If TypeOfVersion = "0" Then
                    sArray(4) = CStr(drw("tblProgramms.fldNote"))
                End If


                itm = New ListViewItem(sArray)

                itm.Tag = drw("fldKodProg")

                .Items.Add(itm)
            Next
        End With
        'функция сравнения с программами устройства

        'коллекция1 все проги устройства ProgTree
        'коллекция2 все найденные проги trv1
        'коллекция3 все ненайденные проги trv2
        'коллекция4 лишние проги trv3
        Dim tt1, tt2 As MytreeNode
        ' trv1 receives a copy of each top-level program node from ProgTree, so the original tree
        ' is not changed by the steps below.
        If IsNothing(ProgTree) = False Then
            For Each tt1 In ProgTree.Nodes
                tt2 = tt1.Clone
                tt2.TrClone(tt1)
                trv1.Nodes.Add(tt2)
            Next
        End If
        Dim b As Boolean = False
        ' trv2 collects the device programs whose name matches no registered program. For example,
        ' with device "A","B" and register "B","C", trv2 gets A and trv3 gets C.
        For Each tt1 In trv1.Nodes
            b = False
            Dim ttt As ListViewItem
            For Each ttt In lsv1.Items
                If ttt.SubItems(1).Text.Trim = tt1.Text.Trim Then
                    b = True
                    Exit For
                End If
            Next
            If b = False Then
                tt2 = tt1.Clone
                tt2.TrClone(tt1)
                trv2.Nodes.Add(tt2)
            End If
        Next
        Dim ln As ListViewItem
        ' trv3 collects the registered programs that are absent from the device. Each node carries
        ' fldKodProg in Tag for dele_P and starts checked, so it is deleted unless unchecked.
        For Each ln In lsv1.Items
            b = False
            Dim ttt As MytreeNode
            For Each ttt In trv1.Nodes
                If ln.SubItems(1).Text.Trim = ttt.Text.Trim Then
                    b = True
                    Exit For
                End If
            Next
            If b = False Then
                Dim tt As New TreeNode(ln.SubItems(1).Text.Trim)
                tt.Tag = ln.Tag
                tt.Checked = True
                trv3.Nodes.Add(tt)
            End If
        Next
        ' tt4 is a separate copy of trv3's nodes for the message, so the tree it passes is not
        ' emptied when dele_P later removes nodes from trv3.
        Dim tt4 As New TreeView
        For Each tt As TreeNode In trv3.Nodes
            Dim tt3 As New TreeNode
            tt3 = tt.Clone
            tt4.Nodes.Add(tt3)
        Next
        ' Progress is set to 80 once matching is done and to 90 after the add step.
        RaiseEvent SetPgr1(80)

        ' Code 00005 reports unregistered device programs; fldDo tells the receiver whether they
        ' will be added, following PProgNotFoundAdd.
        If PProgNotFoundMag = True AndAlso trv2.GetNodeCount(False) > 0 Then
            If PProgNotFoundAdd = True Then
                RaiseEvent Say("00005", KodPlace, KodPeople, s_m, s31, True, Nothing, Nothing, trv2, Nothing)
            Else
                RaiseEvent Say("00005", KodPlace, KodPeople, s_m, s31, False, Nothing, Nothing, trv2, Nothing)
            End If
        End If
        ' Code 00011 is raised only when both differences are empty, meaning the device and the
        ' register list the same names.
        If trv2.GetNodeCount(False) = 0 And trv3.GetNodeCount(False) = 0 Then
            RaiseEvent Say("00011", KodPlace, KodPeople, s_m, s32, False, Nothing, Nothing, Nothing, Nothing)
        End If
        ' Code 00006 reports registered programs missing from the device; fldDo follows
        ' PProgNotDelete.
        If PProgNotMag = True AndAlso trv3.GetNodeCount(False) > 0 Then
            If PProgNotDelete = True Then
                RaiseEvent Say("00006", KodPlace, KodPeople, s_m, s33, True, Nothing, Nothing, Nothing, tt4)
            Else
                RaiseEvent Say("00006", KodPlace, KodPeople, s_m, s33, False, Nothing, Nothing, Nothing, tt4)
            End If
        End If

        'добавить ненайденные программы
        If PProgNotFoundAdd Then Call add_p(trv2, KodPlace, KodPeople, lsv1)

        RaiseEvent SetPgr1(90)

        'удаляем ненужные программы
        If PProgNotDelete Then Call dele_P(trv3, lsv1)


    End Sub
    ''' <summary>
    ''' Registers the checked programs of trv2 through add_prog, then drops the checked nodes from
    ''' trv2. Nodes left unchecked, or unchecked by add_prog on failure, stay in the tree.
    ''' </summary>
    Private Sub add_p(ByRef trv2 As TreeView, ByVal KodPlace As String, ByVal KodPeople As String, ByRef lsv1 As ListView)
        'добавить ненайденные программы
        Dim b As Boolean = False
        Dim tt As MytreeNode
        Dim b1 As Boolean = False
        For Each tt In trv2.Nodes
            ' b1 becomes True if any top-level node is checked; b only keeps the assignment from
            ' repeating.
            If tt.Checked = True And b = False Then
                b = True
                b1 = True
            End If
        Next
        If b1 = True Then
            add_prog(trv2, KodPlace, KodPeople, lsv1)
        End If
        'remove trv2 items
        If b1 = True Then
            Dim tt1 As TreeNode
            Dim tt2 As TreeNode
            ' b1 is True only when some node exists, so Nodes(0) is present here. The next node is
            ' saved before each Remove so the walk can continue.
            tt1 = trv2.Nodes(0)
            Do While Not tt1 Is Nothing
                tt2 = tt1.NextNode
                If tt1.Checked = True Then
                    tt1.Remove()
                End If
                tt1 = tt2
            Loop
        End If
    End Sub

    ''' <summary>
    ''' For each checked node, finds or creates the catalog entry in tblSprProgramms, creating the
    ''' corporation too when needed. It then inserts a tblProgramms row for the place or person and
    ''' appends it to lsv1. A local ds is used, so the form's dataset is left untouched.
    ''' </summary>
    Private Sub add_prog(ByRef trv As TreeView, ByVal KodPlace As String, ByVal KodPeople As String, ByRef lsv1 As ListView)
        'добавить ненайденные программы

        Dim ds As New DataSet
        Dim cn As New System.Data.OleDb.OleDbConnection(S_Con)
        ' The starting selects set up each table's schema through FillSchema. Each lookup below
        ' swaps in a new CommandText on the same adapter, and its command builder derives the
        ' insert statements from that adapter.
        Dim da As New System.Data.OleDb.OleDbDataAdapter("select * from tblSprProgramms where fldKodProgramm='' ", cn)
        Dim cb As New System.Data.OleDb.OleDbCommandBuilder(da)
        da.FillSchema(ds, System.Data.SchemaType.Source, "tblSprProgramms")
        da.Fill(ds, "tblSprProgramms")

        Dim da1 As New System.Data.OleDb.OleDbDataAdapter("select * from tblProgramms where fldKodProg='xxx' ", cn)
        Dim cb1 As New System.Data.OleDb.OleDbCommandBuilder(da1)
        da1.FillSchema(ds, System.Data.SchemaType.Source, "tblProgramms")
        da1.Fill(ds, "tblProgramms")

        Dim da4 As New System.Data.OleDb.OleDbDataAdapter("SELECT top 1 * FROM tblSprCorp ORDER BY fldName", cn)
        Dim cb4 As New System.Data.OleDb.OleDbCommandBuilder(da4)
        da4.FillSchema(ds, System.Data.SchemaType.Source, "tblSprCorp")
        da4.Fill(ds, "tblSprCorp")

        Dim itm As ListViewItem
        Dim KodProgramm As String = "xxx"
        Dim NameProg, Corp, Key As String
        Dim sArray(7) As String

        NameProg = EmptyString
        Corp = EmptyString
        Key = EmptyString
        Dim drNewP, drNewD, drTmp As DataRow
        Dim y As String
        For Each tt As MytreeNode In trv.Nodes
            If tt.Checked = True Then
                Try
                    Try
                        ' Clearing ds empties all three tables, so rows from the previous node
                        ' cannot satisfy this node's lookups.
                        ds.Clear()
                    Catch ex As Exception

                    End Try

                    'ищем программу в справочнике
                    y = tt.NameProg.Trim
                    ' Quotes become spaces and the name is cut to 150 characters, so "Bob's Tool"
                    ' is searched and stored as "Bob s Tool". The same cleaned text becomes
                    ' fldNameProg for a new entry, so a later lookup finds it.
                    y = y.Replace("'", " ")
                    If y.Length > 150 Then y = y.Substring(0, 150)
                    da.SelectCommand.CommandText = "select * from tblSprProgramms where fldNameProg='" & y & "' "
                    da.Fill(ds, "tblSprProgramms")
                    'если найдено
                    If ds.Tables("tblSprProgramms").Rows.Count > 0 Then
                        KodProgramm = ds.Tables("tblSprProgramms").Rows(0).Item("fldKodProgramm")
                        NameProg = ds.Tables("tblSprProgramms").Rows(0).Item("fldNameProg")
                        Corp = ds.Tables("tblSprProgramms").Rows(0).Item("fldCorp")
                        Key = ds.Tables("tblSprProgramms").Rows(0).Item("fldKey")
                    Else
                        'если не найдено, то новая программа в справочник

                        Try
                            ds.Clear()
                        Catch ex As Exception

                        End Try

                        drNewP = ds.Tables("tblSprProgramms").NewRow
                        add_tmp(drNewP, "fldKodProgramm")
                        drNewP("fldNameProg") = y
                        drNewP("fldNote") = tt.NoteProg
                        ' A new catalog entry always gets "?" as fldCorp, so that is what the list
                        ' shows in the corporation column. The corporation found from the node's
                        ' text is linked only through fldKodCorp.
                        drNewP("fldCorp") = "?"
                        ds.Tables("tblSprCorp").Rows.Clear()
                        Dim tmp1 As String = tt.Corp.Trim
                        tmp1 = tmp1.Replace("'", " ")
                        ' The corporation name gets the same cleaning with a 40-character limit; a
                        ' name not found is created as a new tblSprCorp row.
                        If tmp1.Length > 40 Then tmp1 = tmp1.Substring(0, 40)
                        If TypeOfVersion = "0" Then
                            da4.SelectCommand.CommandText = "select * from tblSprCorp where fldName='" & tmp1 & "' "
                            da4.Fill(ds, "tblSprCorp")
                        End If

                        If ds.Tables("tblSprCorp").Rows.Count > 0 Then
                            drNewP("fldKodCorp") = ds.Tables("tblSprCorp").Rows(0).Item("fldKodCorp")
                        Else
                            ds.Tables("tblSprCorp").Rows.Clear()
                            drTmp = ds.Tables("tblSprCorp").NewRow
                            add_tmp(drTmp, "fldKodCorp")
                            drTmp("fldOperator") = user_fio
                            drTmp("fldName") = tmp1
                            drTmp("fldNote") = EmptyString
                            drTmp("fldWWW") = " "
                            test_key("tblSprCorp", "fldKodCorp", drTmp("fldKodCorp"), drTmp)
                            add_Row(ds, drTmp, "tblSprCorp", "fldKodCorp")
                            ' As with every read here, the database write runs only when
                            ' TypeOfVersion is "0".
                            If TypeOfVersion = "0" Then
                                update_table(ds, da4, "tblSprCorp", "fldKodCorp", drTmp, True, 1)
                            End If
                            drNewP("fldKodCorp") = drTmp("fldKodCorp")
                        End If
                        drNewP("fldOperator") = user_fio
                        ' A new entry takes the first program type by name; the supplier below is
                        ' chosen the same way.
                        drNewP("fldKodTypeProgram") = tblCommand1("SELECT top 1 fldKodTypeProgram FROM tblTypeProgram ORDER BY fldName")
                        drNewP("fldKey") = tt.Key
                        add_Row(ds, drNewP, "tblSprProgramms", "fldKodProgramm")
                        If TypeOfVersion = "0" Then
                            update_table(ds, da, "tblSprProgramms", "fldKodProgramm", drNewP, True, 1)
                        End If
                        KodProgramm = drNewP("fldKodProgramm")
                        NameProg = drNewP("fldNameProg")
                        Corp = drNewP("fldCorp")
                        Key = drNewP("fldKey")


                    End If
                    'новая запись в prog
                    Try
                        ' The tables are cleared again before the tblProgramms row is built, so
                        ' this node's catalog rows do not go into the same update.
                        ds.Clear()
                    Catch ex As Exception

                    End Try
                    drNewD = ds.Tables("tblProgramms").NewRow
                    add_tmp(drNewD, "fldKodProg")
                    Dim dre As Date
                    Try
                        ' A DateSetup value that cannot be turned into a Date falls back to today.
                        dre = tt.DateSetup
                    Catch ex As Exception
                        dre = Today
                    End Try
                    drNewD("fldDateSetup") = dre
                    drNewD("fldNote") = EmptyString
                    ' Only one of KodPlace and KodPeople holds a real code; the other is 'xxx', as
                    ' set by compare_progPlace or compare_progPeople.
                    drNewD("fldKodPlace") = KodPlace
                    drNewD("fldKodPeople") = KodPeople
                    drNewD("fldKodProgramm") = KodProgramm
                    drNewD("fldOperator") = user_fio
                    drNewD("fldInvNom") = EmptyString
                    drNewD("fldBillNom") = EmptyString
                    drNewD("fldBillDate") = EmptyString
                    drNewD("fldKodSupplier") = tblCommand1("SELECT top 1 fldKodSupplier FROM tblSprSupplier ORDER BY fldName")
                    drNewD("fldPrice") = 0
                    drNewD("fldPrice1") = 0
                    drNewD("fldKodPeopleV") = "xxx"
                    drNewD("fldKodOrder") = "xxx"

                    add_Row(ds, drNewD, "tblProgramms", "fldKodProg")
                    If TypeOfVersion = "0" Then
                        update_table(ds, da1, "tblProgramms", "fldKodProg", drNewD, True, 1)
                    End If


                    ' The new row is shown in lsv1 at once, with the same column order that
                    ' compare_prog1 uses.
                    sArray(0) = drNewD("fldDateSetup")
                    sArray(1) = NameProg
                    sArray(2) = Corp
                    sArray(3) = Key
                    sArray(4) = drNewD("fldNote")
                    itm = New ListViewItem(sArray)
                    itm.Tag = drNewD("fldKodProg")
                    lsv1.Items.Add(itm)
                Catch ex As Exception
                    ' Any failure for a node unchecks it, so add_p leaves it in trv2 and only the
                    ' programs that were added are removed from the tree.
                    tt.Checked = False
                End Try

            End If
        Next

    End Sub
    ''' <summary>
    ''' Deletes the tblProgramms row of each checked trv3 node, removes the matching list row from
    ''' lsv1, and then drops the checked nodes from trv3.
    ''' </summary>
    Private Sub dele_P(ByRef trv3 As TreeView, ByRef lsv1 As ListView)

        Dim b As Boolean = False
        Dim tt As TreeNode
        Dim b1 As Boolean = False
        For Each tt In trv3.Nodes
            If tt.Checked = True Then
                If b = False Then
                    b = True
                    b1 = True
                End If
                If b1 = True Then
                    ' Tag holds the fldKodProg value that compare_prog1 stored when it built the
                    ' node.
                    tblCommand("delete FROM tblProgramms WHERE fldKodProg='" + tt.Tag + "' ")
                    Dim itm As ListViewItem
                    For Each itm In lsv1.Items
                        ' Only the first list row with the same trimmed name is removed, so of two
                        ' registrations with one name, one row stays visible.
                        If itm.SubItems(1).Text.Trim = tt.Text.Trim Then
                            itm.Remove()
                            Exit For
                        End If
                    Next
                End If
            End If
        Next
        If b1 = True Then
            Dim tt1 As TreeNode
            Dim tt2 As TreeNode
            ' Reached only when a checked node exists, so Nodes(0) is present; the next node is
            ' saved before each Remove.
            tt1 = trv3.Nodes(0)
            Do While Not tt1 Is Nothing
                tt2 = tt1.NextNode
                If tt1.Checked = True Then
                    tt1.Remove()
                End If
                tt1 = tt2
            Loop
        End If
    End Sub
    Private Sub frmImportMag_Closing(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' The stop flag is raised before the worker thread started by stImp is aborted; when no
        ' import has run, ThreadImport is Nothing and only the flag changes.
        End_Import = True
        If Not ThreadImport Is Nothing Then ThreadImport.Abort()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Only sets End_Import for the running import; stImp clears it before the next run.
        ' Disabling the button keeps the request from being repeated.
        End_Import = True
        Me.Button2.Enabled = False
    End Sub

End Class
