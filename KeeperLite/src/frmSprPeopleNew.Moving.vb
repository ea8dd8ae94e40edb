' Moves, deletes and regroups records behind the two trees on this form. moveX, the two button
' handlers and item_move work on the device tree trv1dev: one selection or placing dialog fills
' shared fields, and those values are applied to every checked top-level device. moveOn then
' rewrites each device row and its sub-devices. The dialogs hand results back only through shared
' fields such as strKodPlace, enable_SelectPlace, the StrShow* and EShow* fields and MMt1, so each
' field is seeded before ShowDialog and read after it. MenuItem25 moves a node of the trv1 tree
' with direct SQL updates and reattaches it through findMTr.
Imports System.Data.OleDb

Partial Public Class frmSprPeopleNew
    Inherits Parent

    ' Перенос предметов учета

    Private Sub moveX(ByVal kMove As Integer)
        Dim rw, rp, r1 As DataRow

        Cursor = Cursors.WaitCursor

        Me.lsv1dev.Items.Clear()

        Dim NewKodPeople, NewKodPlace, NewKodDepot As String

        Dim StrKodFirm, StrKodShop, StrKodSite As String

        Dim enableView As Boolean = False
        Dim enableUpdate As Boolean = False

        Dim XKodDev As String

        Dim XKodDepot As String

        Dim XKodPlace As String

        Dim XKodPeople As String

        Dim XKodFirm, XKodShop, XKodSite As String

        Dim tn As MDev

        Dim ChHM As Boolean

        Dim EnterNote As Boolean

        Dim NoteHM As String

        Dim ViewDate As Boolean

        Dim ii As Integer

        Dim XTypeMove As Integer

        ' Only the New* code that matches kMove is replaced. moveOn writes the other two as "xxx",
        ' so the device is detached from its former person, place or depot. The StrKod* values
        ' stay "xxx" and are passed to moveOn, which does not write them.
        NewKodPlace = "xxx"
        NewKodPeople = "xxx"
        NewKodDepot = "xxx"
        StrKodFirm = "xxx"
        StrKodShop = "xxx"
        StrKodSite = "xxx"

        ChHM = False

        EnterNote = False

        NoteHM = EmptyString

        ViewDate = False

        ii = 0

        r1 = Nothing

        ' Only top-level nodes are visited here. Sub-devices follow their parent through moveOn's
        ' recursion.
        For Each tn In Me.trv1dev.Nodes
            If tn.Checked Then

                ' ii counts checked nodes whether or not they are later written; it only decides
                ' between the final message and the removal pass.
                ii = ii + 1

                ' The target dialog runs for the first checked node only. After a successful pick,
                ' enableView stays True and that target applies to every later node.
                If enableView = False Then
                    Select Case kMove
                        Case 1
                            ' Перенос в отделы
                            strKodPeople = StrKodPeopleDev

                            ' The dialog returns its choice through the shared strKodPeople and
                            ' enable_SelectPeople. strKodPeople was seeded with the device's
                            ' current code just above, so picking the same person can be detected.
                            enable_SelectPeople = False
                            Dim fr As New frmShowPeople()
                            Try
                                fr.ShowDialog(Me)
                            Finally
                                If fr IsNot Nothing Then
                                    CType(fr, IDisposable).Dispose()
                                End If
                            End Try
                            Refresh()
                            If enable_SelectPeople Then
                                ' Picking the code the dialog was seeded with, or cancelling, ends
                                ' the whole command with a message. Because this happens at the
                                ' first checked node, nothing has been written yet.
                                If Not (strKodPeople = StrKodPeopleDev) Then
                                    enableView = True
                                    enableUpdate = True
                                    NewKodPeople = strKodPeople
                                Else
                                    addMessage(s43, "xxx")
                                    Cursor = Cursors.Default
                                    Return
                                End If
                            Else
                                enable_SelectPeople = False
                                addMessage(s44, "xxx")
                                Cursor = Cursors.Default
                                Return
                            End If
                            ' The flag is reset so a later call starts from "nothing selected".
                            enable_SelectPeople = False
                        Case 2
                            'СИ
                            strKodPlace = StrKodPlaceDev
                            ' This is the same pattern as the person case, using strKodPlace,
                            ' enable_SelectPlace and StrKodPlaceDev.
                            enable_SelectPlace = False
                            Dim fr As New frmShowPlace()
                            Try
                                fr.ShowDialog(Me)
                            Finally
                                If fr IsNot Nothing Then
                                    CType(fr, IDisposable).Dispose()
                                End If
                            End Try
                            Refresh()
                            If enable_SelectPlace Then
                                If strKodPlace <> StrKodPlaceDev Then
                                    enableView = True
                                    enableUpdate = True
                                    NewKodPlace = strKodPlace
                                Else
                                    addMessage(s45, "xxx")
                                    Cursor = Cursors.Default
                                    Return
                                End If
                            Else
                                addMessage(s46, "xxx")
                                enable_SelectPlace = False
                                Cursor = Cursors.Default
                                Return
                            End If
                            enable_SelectPlace = False
                        Case 3
                            'в Депо
                            strKodDepot = StrKodDepotDev
                            ' This is the same pattern again, using strKodDepot, enable_Depot and
                            ' StrKodDepotDev.
                            enable_Depot = False
                            Dim fr As New frmSeleDepot()
                            Try
                                fr.ShowDialog(Me)
                            Finally
                                If fr IsNot Nothing Then
                                    CType(fr, IDisposable).Dispose()
                                End If
                            End Try
                            Refresh()
                            If enable_Depot Then
                                If Not (strKodDepot = StrKodDepotDev) Then
                                    enableView = True
                                    enableUpdate = True
                                    NewKodDepot = strKodDepot
                                Else
                                    addMessage(s47, "xxx")
                                    Cursor = Cursors.Default
                                    Return
                                End If
                            Else
                                addMessage(s48, "xxx")
                                enable_Depot = False
                                Cursor = Cursors.Default
                                Return
                            End If
                            enable_Depot = False
                    End Select
                End If

                If enableUpdate Then
                    Try
                        ' Errors from Clear are swallowed. The table is then reloaded with only
                        ' this device's row.
                        dsDev.Clear()
                    Catch ex As Exception
                    End Try
                    ' For any other TypeOfVersion no query runs, so the row count test below sees
                    ' only what is left in dsDev after the Clear.
                    If TypeOfVersion = "0" Then
                        daDev.SelectCommand.CommandText = "select * from tblDevice where fldKodDevice=? "
                        daDev.SelectCommand.Parameters.Clear()
                        daDev.SelectCommand.Parameters.AddWithValue("@fldKodDevice", If(tn.KodDevice, String.Empty))
                        daDev.Fill(dsDev, "tblDevice")
                        daDev.SelectCommand.Parameters.Clear()
                    End If

                    If dsDev.Tables("tblDevice").Rows.Count > 0 Then

                        rw = dsDev.Tables("tblDevice").Rows(0)

                        ' History is decided per device through SHistoryMove, but the question is
                        ' asked only once. ChHM flips on the first such device, and the answer
                        ' (EnterNote) and the typed note (NoteHM) are reused for every later
                        ' device.
                        If tn.SHistoryMove Then

                            If ChHM = False Then
                                ' Вызов формы ввода примечаний
                                ChHM = True
                                If MsgShow(Me, s49, 1, s2) Then
                                    ' Внимание
                                    ' Записать в историю перемещения информацию об этом перемещении?
                                    StrShowNoteHM = EmptyString
                                    Dim fr As New frmShowNoteHM()
                                    Try
                                        fr.ShowDialog(Me)
                                    Finally
                                        If fr IsNot Nothing Then
                                            CType(fr, IDisposable).Dispose()
                                        End If
                                    End Try
                                    Refresh()
                                    NoteHM = StrShowNoteHM
                                    EnterNote = True
                                Else
                                    EnterNote = False
                                End If

                            End If

                            If EnterNote Then
                                ' These are the device's codes before the move. They must be read
                                ' here, because moveOn overwrites this row later in the same
                                ' iteration.
                                XKodDepot = rw.Item("fldKodDepot")
                                XKodPlace = rw.Item("fldKodPlace")
                                XKodPeople = rw.Item("fldKodPeople")


                                XKodFirm = "xxx"
                                XKodShop = "xxx"
                                XKodSite = "xxx"
                                XKodDev = tn.KodDevice
                                ' XTypeMove records which old location held the device: 0 neither,
                                ' 1 depot, 2 place. A place wins over a depot. For example, depot
                                ' "D1" with place "xxx" gives 1, while depot "D1" with place "P7"
                                ' ends as 2.
                                XTypeMove = 0

                                If XKodDepot <> "xxx" Then
                                    XTypeMove = 1
                                End If

                                ' Firm, shop and site are taken from the old place record. If the
                                ' device also had a person, the person block below overwrites
                                ' them.
                                If XKodPlace <> "xxx" Then

                                    ds.Tables("tblSprPlace").Rows.Clear()

                                    If TypeOfVersion = "0" Then
                                        sdaPlace.SelectCommand.CommandText = "select * from tblSprPlace where fldKodPlace=? "
                                        sdaPlace.SelectCommand.Parameters.Clear()
                                        sdaPlace.SelectCommand.Parameters.AddWithValue("@fldKodPlace", If(XKodPlace, String.Empty))
                                        sdaPlace.Fill(dsDev, "tblSprPlace")
                                        sdaPlace.SelectCommand.Parameters.Clear()
                                    End If
                                    If dsDev.Tables("tblSprPlace").Rows.Count > 0 Then
                                        rp = dsDev.Tables("tblSprPlace").Rows(0)
                                        XKodFirm = rp.Item("fldKodFirm")
                                        XKodShop = rp.Item("fldKodShop")
                                        XKodSite = rp.Item("fldKodSite")
                                    End If
                                    XTypeMove = 2
                                End If

                                ' A person's firm, shop and site replace any taken from the place.
                                ' If neither record is found, all three stay "xxx".
                                If XKodPeople <> "xxx" Then

                                    ds.Tables("tblSprPeople").Rows.Clear()

                                    If TypeOfVersion = "0" Then
                                        sdaPeople.SelectCommand.CommandText = "select * from tblSprPeople where fldKodPeople=? "
                                        sdaPeople.SelectCommand.Parameters.Clear()
                                        sdaPeople.SelectCommand.Parameters.AddWithValue("@fldKodPeople", If(XKodPeople, String.Empty))
                                        sdaPeople.Fill(dsDev, "tblSprPeople")
                                        sdaPeople.SelectCommand.Parameters.Clear()
                                    End If
                                    If dsDev.Tables("tblSprPeople").Rows.Count > 0 Then
                                        r1 = dsDev.Tables("tblSprPeople").Rows(0)
                                        XKodFirm = r1.Item("fldKodFirm")
                                        XKodShop = r1.Item("fldKodShop")
                                        XKodSite = r1.Item("fldKodSite")
                                    End If

                                End If

                                ' r1 becomes a new, unattached history row. It receives the old
                                ' location here and the new location after the placing dialog, and
                                ' only then is added and saved.
                                dsDev.Tables("tblHistoryMove").Rows.Clear()

                                r1 = dsDev.Tables("tblHistoryMove").NewRow

                                add_tmp(r1, "fldKodMove")

                                r1.Item("fldKodPlace") = XKodPlace
                                r1.Item("fldKodDepot") = XKodDepot
                                r1.Item("fldKodPeople") = XKodPeople
                                r1.Item("fldKodFirm") = XKodFirm
                                r1.Item("fldKodShop") = XKodShop
                                r1.Item("fldKodSite") = XKodSite
                                r1.Item("fldKodDevice1") = "xxx"
                                r1.Item("fldDatePlacing") = rw.Item("fldDatePlacing")
                                r1.Item("fldKodState") = rw.Item("fldKodState")
                                r1.Item("fldFioPlacing") = rw.Item("fldFioPlacing")
                                r1.Item("fldKodPlacing") = rw.Item("fldKodPlacing")
                                r1.Item("fldKodDevice") = XKodDev
                                r1.Item("fldNote") = NoteHM
                                r1.Item("fldTypeMove") = XTypeMove

                            End If
                        End If

                        ' The placing dialog is shown once per batch, seeded from the first
                        ' device's row. Its edited values and EShow* flags are copied into the *F
                        ' fields, which moveOn and the history code read for every device.
                        If ViewDate = False Then

                            StrShowDatePlacing = rw.Item("fldDatePlacing")
                            StrShowFioPlacing = rw.Item("fldFioPlacing")
                            StrShowKodPlacing = rw.Item("fldKodPlacing")
                            StrShowKodState = rw.Item("fldKodState")
                            StrShowLiquidate = rw.Item("fldLiquidate")
                            StrShowKodLiquidate = rw.Item("fldKodLiquidate")
                            StrShowNote = rw.Item("fldNote")

                            ViewDate = True

                            Dim fr As New frmShowPlacing()
                            Try
                                fr.ShowDialog(Me)
                            Finally
                                If fr IsNot Nothing Then
                                    CType(fr, IDisposable).Dispose()
                                End If
                            End Try
                            Refresh()

                            ' Сохраняем изменения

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

                        ' The cursor is set again because the dialogs above may have changed it.
                        Cursor = Cursors.WaitCursor

                        ' The *1 columns hold the state after the move. New codes come from the
                        ' selection. Each placing attribute takes the edited value if its EShow*F
                        ' flag is set, otherwise the old value. For example, if only
                        ' EShowKodStateF is True, fldKodState1 becomes StrShowKodStateF and
                        ' fldDatePlacing1 equals fldDatePlacing.
                        If EnterNote AndAlso tn.SHistoryMove Then

                            r1.Item("fldKodPlace1") = NewKodPlace
                            r1.Item("fldKodDepot1") = NewKodDepot
                            r1.Item("fldKodPeople1") = NewKodPeople
                            r1.Item("fldOperator") = user_fio

                            If EShowDatePlacingF Then
                                r1.Item("fldDatePlacing1") = StrShowDatePlacingF
                            Else
                                r1.Item("fldDatePlacing1") = r1.Item("fldDatePlacing")
                            End If

                            If EShowKodPlacingF Then
                                r1.Item("fldKodPlacing1") = StrShowKodPlacingF
                            Else
                                r1.Item("fldKodPlacing1") = r1.Item("fldKodPlacing")
                            End If

                            If EShowKodStateF Then
                                r1.Item("fldKodState1") = StrShowKodStateF
                            Else
                                r1.Item("fldKodState1") = r1.Item("fldKodState")
                            End If

                            If EShowFioPlacingF Then
                                r1.Item("fldFioPlacing1") = StrShowFioPlacingF
                            Else
                                r1.Item("fldFioPlacing1") = r1.Item("fldFioPlacing")
                            End If


                        End If

                        ' r1 is the history row only when this same condition held above, where it
                        ' was created in this iteration.
                        If EnterNote AndAlso tn.SHistoryMove Then

                            add_Row(dsDev, r1, "tblHistoryMove", "fldKodMove")


                        End If
                        ' The history row is saved before moveOn, because moveOn clears dsDev,
                        ' including tblHistoryMove.
                        If EnterNote AndAlso tn.SHistoryMove Then

                            If TypeOfVersion = "0" Then
                                update_table(dsDev, da1Dev, "tblHistoryMove", "fldKodMove", r1, True, 1)
                            End If
                        End If
                        ' moveOn rewrites this device and every sub-device below it. The node is
                        ' then flagged to be removed from this view.
                        moveOn(tn, NewKodPlace, NewKodPeople, NewKodDepot, StrKodFirm, StrKodShop, StrKodSite)
                        tn.SetDele = True

                    Else
                        ' A device whose row is not found is only dropped from the tree; no
                        ' database change is made.
                        tn.SetDele = True
                    End If
                End If
            End If
        Next

        ' With no checked nodes the command ends with a message. Otherwise ii > 0 guarantees that
        ' Nodes(0) exists.
        If ii = 0 Then
            addMessage(s50, "xxx")
        Else
            ' Удаление элементов, которые перенесли
            Dim tnX, tnNext As MDev

            tnX = trv1dev.Nodes(0)

            Do While Not tnX Is Nothing

                ' The next node is taken before Remove, because a removed node no longer links to
                ' its old siblings.
                tnNext = tnX.NextNode

                If tnX.SetDele = True Then
                    tnX.Remove()
                End If

                tnX = tnNext
            Loop

        End If

        trv1dev.Select()

        enableView = False

        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' moveOn reloads the device row by code, sets its place, person and depot codes, and applies
    ''' each placing attribute whose EShow*F flag is set. It saves the row only when TypeOfVersion
    ''' is "0" and then repeats this for each child node. XKodFirm, XKodShop and XKodSite are passed
    ''' down unchanged and are not written.
    ''' </summary>
    Private Sub moveOn(ByVal t As MDev, ByVal XKodPlace As String, ByVal XKodPeople As String, ByVal XKodDepot As String, ByVal XKodFirm As String, ByVal XKodShop As String, ByVal XKodSite As String)

        Dim r As DataRow

        Dim tn As MDev

        Try
            ' dsDev is cleared on every call, including each recursive call, so a caller's rows in
            ' dsDev do not survive this method.
            dsDev.Clear()
        Catch ex As Exception
        End Try
        If TypeOfVersion = "0" Then
            daDev.SelectCommand.CommandText = "select * from tblDevice where fldKodDevice=? "
            daDev.SelectCommand.Parameters.Clear()
            daDev.SelectCommand.Parameters.AddWithValue("@fldKodDevice", If(t.KodDevice, String.Empty))
            daDev.Fill(dsDev, "tblDevice")
            daDev.SelectCommand.Parameters.Clear()
        End If

        If dsDev.Tables("tblDevice").Rows.Count > 0 Then

            r = dsDev.Tables("tblDevice").Rows(0)

            ' All three location codes are written every time. A code the caller left as "xxx"
            ' clears that link.
            r.Item("fldKodPlace") = XKodPlace
            r.Item("fldKodPeople") = XKodPeople
            r.Item("fldKodDepot") = XKodDepot

            If EShowDatePlacingF Then
                r.Item("fldDatePlacing") = StrShowDatePlacingF
            End If

            If EShowFioPlacingF Then
                r.Item("fldFioPlacing") = StrShowFioPlacingF
            End If

            If EShowKodPlacingF Then
                r.Item("fldKodPlacing") = StrShowKodPlacingF
            End If

            If EShowKodStateF Then
                r.Item("fldKodState") = StrShowKodStateF
            End If

            If EShowLiquidateF Then
                r.Item("fldLiquidate") = StrShowLiquidateF
            End If

            If EShowKodLiquidateF Then
                r.Item("fldKodLiquidate") = StrShowKodLiquidateF
            End If

            If EShowNoteF Then
                r.Item("fldNote") = StrShowNoteF
            End If

            If TypeOfVersion = "0" Then
                update_table(dsDev, daDev, "tblDevice", "fldKodDevice", r, True, 1)
            End If

        End If

        ' The recursion depth equals the depth of the node's subtree. Each child reloads and saves
        ' its own row.
        For Each tn In t.Nodes
            moveOn(tn, XKodPlace, XKodPeople, XKodDepot, XKodFirm, XKodShop, XKodSite)
        Next

    End Sub

    ''' <summary>
    ''' This moves the checked devices to a place chosen in frmShowPlace.
    ''' </summary>
    Private Sub Button54_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button54.Click
        ' Перенести в СИ
        moveX(2)
    End Sub

    ''' <summary>
    ''' This moves the checked devices to a depot chosen in frmSeleDepot.
    ''' </summary>
    Private Sub Button55_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button55.Click
        ' В Депо
        moveX(3)
    End Sub

    ''' <summary>
    ''' The same k1, boolAsked and boolConfirmed variables are passed to deleMDev for every
    ''' top-level node, so anything one call records in them carries over to the next. If k1 is
    ''' still 0 after the loop, only a message is shown.
    ''' </summary>
    Private Sub Button56_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button56.Click
        ' Удаление в трэш

        Dim boolAsked As Boolean = False
        Dim boolConfirmed As Boolean = False
        Dim k1 As Integer = 0

        Me.lsv1dev.Items.Clear()

        ' cmd is an OleDbCommand only when TypeOfVersion is "0"; otherwise deleMDev receives
        ' Nothing.
        Dim cmd As Object = Nothing
        If TypeOfVersion = "0" Then
            cmd = New OleDbCommand("select * from tblSprFirm where fldKodFirm='xxx' ", odc)
        End If

        ' Проверка возможности удаления
        For Each tn As MDev In Me.trv1dev.Nodes
            deleMDev(cmd, tn, k1, boolAsked, boolConfirmed)
        Next

        If k1 = 0 Then
            Me.lsv1dev.Items.Clear()
            addMessage(s51, "xxx")
        Else
            ' удаление отмеченных 
            Dim tnX, tnNext As MDev

            ' Nodes flagged SetDele are removed outright, and every other node is passed to
            ' removeNode. The next sibling is read before either call, so removal does not break
            ' the walk.
            tnX = trv1dev.Nodes(0)
            trv1dev.Hide()
            Do While Not tnX Is Nothing

                tnNext = tnX.NextNode

                If tnX.SetDele = True Then
                    tnX.Remove()
                Else
                    removeNode(tnX)
                End If

                tnX = tnNext
            Loop
            trv1dev.Show()

            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' MenuItem25 "Переместить": подразделение в другую организацию, отдел в другое подразделение,
    ''' сотрудник или рабочее место в другой отдел. Цель выбирается в frmMoving (MMt - что
    ''' переносим, MMt1 - куда); коды переписываются у записи и у всех записей под ней.
    ''' </summary>
    Private Sub MenuItem25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem25.Click
        If trv1.SelectedNode Is Nothing Then Exit Sub
        testChanges()
        IsChange = False
        Dim t As MTr = trv1.SelectedNode
        ' MMt is set before the dialog and MMt1 is read after it. Both are cleared at once so the
        ' next use starts empty. A Nothing target ends the command with no change.
        MMt = t
        Using f As New frmMoving
            f.ShowDialog(Me)
        End Using
        Me.Refresh()
        Dim p As MTr = MMt1
        MMt = Nothing
        MMt1 = Nothing
        If p Is Nothing Then Exit Sub
        Dim kF, kSh, kS As String
        Me.Cursor = Cursors.WaitCursor
        ' These If blocks are independent and run in order, so a node with several codes set runs
        ' each matching block. A shop moves to p's firm, and that firm code is copied to the
        ' shop's sites, people and places.
        If t.KodShop <> "xxx" Then
            kF = p.KodFirm
            execSql("update tblSprShop set fldKodFirm=? where fldKodShop=? ", kF, t.KodShop)
            execSql("update tblSite set fldKodFirm=? where fldKodShop=? ", kF, t.KodShop)
            execSql("update tblSprPeople set fldKodFirm=? where fldKodShop=? ", kF, t.KodShop)
            execSql("update tblSprPlace set fldKodFirm=? where fldKodShop=? ", kF, t.KodShop)
        End If
        ' A site takes its firm from the target shop's own record, so the site and its people and
        ' places get a matching pair. For example, target shop S2 under firm F1 gives F1 and S2 to
        ' all of them.
        If t.KodSite <> "xxx" Then
            kSh = p.KodShop
            kF = execScalar("select fldKodFirm from tblSprShop where fldKodShop=? ", kSh)
            execSql("update tblSite set fldKodFirm=?, fldKodShop=? where fldKodSite=? ", kF, kSh, t.KodSite)
            execSql("update tblSprPeople set fldKodFirm=?, fldKodShop=? where fldKodSite=? ", kF, kSh, t.KodSite)
            execSql("update tblSprPlace set fldKodFirm=?, fldKodShop=? where fldKodSite=? ", kF, kSh, t.KodSite)
        End If
        ' A person or a workplace moves to the target site. Firm and shop are both read from that
        ' site's record.
        If t.KodPeople <> "xxx" Or t.KodPlace <> "xxx" Then
            kS = p.KodSite
            kF = execScalar("select fldKodFirm from tblSite where fldKodSite=? ", kS)
            kSh = execScalar("select fldKodShop from tblSite where fldKodSite=? ", kS)
            If t.KodPeople <> "xxx" Then execSql("update tblSprPeople set fldKodFirm=?, fldKodShop=?, fldKodSite=? where fldKodPeople=? ", kF, kSh, kS, t.KodPeople)
            If t.KodPlace <> "xxx" Then execSql("update tblSprPlace set fldKodFirm=?, fldKodShop=?, fldKodSite=? where fldKodPlace=? ", kF, kSh, kS, t.KodPlace)
        End If
        ' Узел переносится под узел цели этого же дерева.
        Dim n As MTr = findMTr(trv1.Nodes, p)
        If n IsNot Nothing Then
            t.Remove()
            n.Nodes.Add(t)
            trv1.SelectedNode = t
        End If
        trv1.Select()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' findMTr searches depth-first, checking each node before its children. It returns the first
    ''' node where any code that p has set (not "xxx") equals the node's code. For example, a p with
    ''' only KodSite "S5" returns the first node with KodSite "S5", and Nothing if none exists.
    ''' </summary>
    Private Function findMTr(ByVal nodes As TreeNodeCollection, ByVal p As MTr) As MTr
        For Each n As MTr In nodes
            If (p.KodFirm <> "xxx" And n.KodFirm = p.KodFirm) Or (p.KodShop <> "xxx" And n.KodShop = p.KodShop) Or (p.KodSite <> "xxx" And n.KodSite = p.KodSite) Then Return n
            Dim c As MTr = findMTr(n.Nodes, p)
            If c IsNot Nothing Then Return c
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' "Переместить в контейнер": отмеченные устройства верхнего уровня становятся комплектующими
    ''' выбранного устройства (fldKodDevice1); отметка о перемещении берётся из frmShowPlacing,
    ''' как при выводе из контейнера.
    ''' </summary>
    Private Sub item_move_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles item_move.Click
        Me.lsv1dev.Items.Clear()
        If trv1dev.SelectedNode Is Nothing Then
            addMessage(s59, "xxx")
            Exit Sub
        End If
        Dim kont As MDev = trv1dev.SelectedNode
        ' The target must be a container node (SKompl); otherwise a message names it.
        If Not kont.SKompl Then
            addMessage(kont.Text & s56, kont.KodDevice)
            Exit Sub
        End If
        ' Контейнер не может сам (или вместе с тем, в чём он лежит) быть отмечен на перенос.
        Dim pn As TreeNode = kont
        Do While pn IsNot Nothing
            If pn.Checked Then
                addMessage(kont.Text & s58, kont.KodDevice)
                Exit Sub
            End If
            pn = pn.Parent
        Loop
        ' Checked top-level nodes are collected first, because the loop below removes nodes from
        ' trv1dev.Nodes, which a For Each over that collection cannot survive.
        Dim lst As New List(Of MDev)
        For Each tn As MDev In trv1dev.Nodes
            If tn.Checked Then lst.Add(tn)
        Next
        If lst.Count = 0 Then
            addMessage(s57, "xxx")
            Exit Sub
        End If
        ' startP makes the placing dialog appear once, seeded from the first device whose row is
        ' found. Its result is applied to every device in the list.
        Dim startP As Boolean = False
        Dim row As DataRow
        For Each tn As MDev In lst
            Try
                dsDev.Clear()
            Catch ex As Exception
            End Try
            If TypeOfVersion = "0" Then
                daDev.SelectCommand.CommandText = "select * from tblDevice where fldKodDevice=? "
                daDev.SelectCommand.Parameters.Clear()
                daDev.SelectCommand.Parameters.AddWithValue("@fldKodDevice", If(tn.KodDevice, String.Empty))
                daDev.Fill(dsDev, "tblDevice")
                daDev.SelectCommand.Parameters.Clear()
            End If
            If dsDev.Tables("tblDevice").Rows.Count > 0 Then
                row = dsDev.Tables("tblDevice").Rows(0)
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
                ' fldKodDevice1 links the device to the container. The row is saved only when
                ' TypeOfVersion is "0", but the tree node is moved in either case.
                row("fldKodDevice1") = kont.KodDevice
                If EShowDatePlacingF = True Then row("fldDatePlacing") = StrShowDatePlacingF
                If EShowFioPlacingF = True Then row("fldFioPlacing") = StrShowFioPlacingF
                If EShowKodPlacingF = True Then row("fldKodPlacing") = StrShowKodPlacingF
                If EShowKodStateF = True Then row("fldKodState") = StrShowKodStateF
                If EShowLiquidateF = True Then row("fldLiquidate") = StrShowLiquidateF
                If EShowKodLiquidateF = True Then row("fldKodLiquidate") = StrShowKodLiquidateF
                If EShowNoteF = True Then row("fldNote") = StrShowNoteF
                If TypeOfVersion = "0" Then update_table(dsDev, daDev, "tblDevice", "fldKodDevice", row, True, 1)
                ' The node is unchecked and re-parented under the container, and SKodDevice1 is
                ' set so the tree matches the saved row.
                tn.Remove()
                tn.Checked = False
                tn.SKodDevice1 = kont.KodDevice
                kont.Nodes.Add(tn)
            Else
                ' A device whose row is missing is reported and dropped from the tree without any
                ' write.
                addMessage(tn.Text & s62, tn.KodDevice)
                tn.Remove()
            End If
        Next
        kont.Expand()
        trv1dev.SelectedNode = kont
        trv1dev.Select()
        Me.Cursor = Cursors.Default
    End Sub

End Class
