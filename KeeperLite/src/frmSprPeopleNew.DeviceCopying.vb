' Deletes the checked devices in the device tree, copies one device as a new top-level record,
' clones a top-level device together with its nested components, and checks or unchecks all root
' nodes. Deletion takes two passes: deleMDev walks the tree recursively, runs the SQL deletes and
' sets SetDele on each node it removed from the database, and removeNode later drops the marked
' nodes from the tree. Copying and cloning share dsDev, which is cleared before every load. They
' read from the database only when TypeOfVersion is "0", build a new row under a new fldKodDevice
' and save it through add_Row and update_table. cloneDev recurses through child nodes, passing
' each new code down as the container of the next copies.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.IO
Partial Public Class frmSprPeopleNew
    Inherits Parent

    ''' <summary>
    ''' k, anf and del are ByRef so one set of values is shared across the whole recursion. k counts
    ''' every checked node visited, anf records that the confirmation was already shown, and del
    ''' holds the answer. If the user declines, del stays False and later checked nodes are only
    ''' counted.
    ''' </summary>
    Private Sub deleMDev(ByRef sc As Object, ByRef t As MDev, ByRef k As Integer, ByRef anf As Boolean, ByRef del As Boolean)
        Dim A As MDev
        If t.Checked Then
            k = k + 1
            If Not anf Then
                anf = True
                ' Only the first checked node reached asks for confirmation, so one answer covers
                ' the whole tree.
                If MsgShow(Me, s52, 1, s2) Then
                    del = True
                End If
                Me.Refresh()
            End If
            If del Then
                Me.Cursor = Cursors.WaitCursor
                ' A node that still has child nodes is refused before its children are visited.
                ' For a checked parent P with one checked child C, P gets message s53 and stays in
                ' the database while C is deleted.
                If t.GetNodeCount(False) > 0 Then
                    addMessage(t.Text & s53, CStr(t.Tag))
                Else
                    ' Quotes are doubled because the code is spliced into SQL string literals.
                    Dim kod As String = Replace(t.KodDevice, "'", "''")
                    sc.CommandText = "select top 1 fldKodMotion from tblMotionOutlay where fldKodDevice='" & kod & "' "
                    If sc.Connection.State = ConnectionState.Closed Then sc.Connection.Open()
                    ' Any tblMotionOutlay row for the device blocks its deletion with message s54.
                    ' When there is no row, ExecuteScalar returns Nothing, which VB compares equal
                    ' to "", so the device counts as unused.
                    If sc.ExecuteScalar <> "" Then
                        addMessage(t.Text & s54, CStr(t.Tag))
                    Else
                        sc.CommandText = "delete from tblDevice where fldKodDevice='" & kod & "' "
                        If sc.Connection.State = ConnectionState.Closed Then sc.Connection.Open()
                        sc.ExecuteNonQuery()
                        sc.CommandText = "delete from tblMotionOutlay where fldKodDevice='" & kod & "' "
                        If sc.Connection.State = ConnectionState.Closed Then sc.Connection.Open()
                        sc.ExecuteNonQuery()
                        sc.CommandText = "delete from tblHistoryMove where fldKodDevice='" & kod & "' "
                        If sc.Connection.State = ConnectionState.Closed Then sc.Connection.Open()
                        sc.ExecuteNonQuery()
                        sc.CommandText = "delete from tblDeviceMolPeople where fldKodDevice='" & kod & "' "
                        If sc.Connection.State = ConnectionState.Closed Then sc.Connection.Open()
                        sc.ExecuteNonQuery()
                        sc.CommandText = "delete from tblDeviceServicePeople where fldKodDevice='" & kod & "' "
                        If sc.Connection.State = ConnectionState.Closed Then sc.Connection.Open()
                        sc.ExecuteNonQuery()
                        If TypeOfVersion = "0" Then
                            ' Child rows of tblHistoryService are found through an EXISTS on
                            ' tblHistoryService, so they must be deleted before the
                            ' tblHistoryService rows below.
                            sc.CommandText = "delete tblHistoryServicePeople.* from tblHistoryServicePeople where exists (select * from tblHistoryService where tblHistoryService.fldKodHistory=tblHistoryServicePeople.fldKodHistory and tblHistoryService.fldKodDevice='" & kod & "' ) "
                            If sc.Connection.State = ConnectionState.Closed Then sc.Connection.Open()
                            sc.ExecuteNonQuery()
                            sc.CommandText = "delete tblWorks.* from tblWorks where exists (select * from tblHistoryService where tblHistoryService.fldKodHistory=tblWorks.fldKodHistory and tblHistoryService.fldKodDevice='" & kod & "' ) "
                            If sc.Connection.State = ConnectionState.Closed Then sc.Connection.Open()
                            sc.ExecuteNonQuery()
                        End If
                        sc.CommandText = "delete from tblHistoryService where fldKodDevice='" & kod & "' "
                        If sc.Connection.State = ConnectionState.Closed Then sc.Connection.Open()
                        sc.ExecuteNonQuery()

                        If TypeOfVersion = "0" Then
                            ' Same order rule as above: tblPlanServicePeople is matched through
                            ' tblPlanService, so it goes first.
                            sc.CommandText = "DELETE  tblPlanServicePeople.*  FROM  tblPlanServicePeople WHERE exists (select * from  tblPlanService where tblPlanService.fldKodPlan=tblPlanServicePeople.fldKodPlan and  tblPlanService.fldKodDevice='" & kod & "' )"
                            If sc.Connection.State = ConnectionState.Closed Then sc.Connection.Open()
                            sc.ExecuteNonQuery()
                        End If
                        sc.CommandText = "delete from tblPlanService where fldKodDevice='" & kod & "' "
                        If sc.Connection.State = ConnectionState.Closed Then sc.Connection.Open()
                        sc.ExecuteNonQuery()
                        ' The tree node is only marked here, not removed, so the For Each at the
                        ' end of this method and in the calling levels runs over unchanged Nodes
                        ' collections. removeNode does the removal later.
                        t.SetDele = True

                    End If
                End If
            End If
        End If
        ' Recursion runs for every node, checked or not, so checked nodes under unchecked parents
        ' are also processed.
        For Each A In t.Nodes
            deleMDev(sc, A, k, anf, del)
        Next
    End Sub

    ''' <summary>
    ''' Examines only the children of tt, never tt itself. A marked child is removed together with
    ''' its whole subtree, and an unmarked child is searched further.
    ''' </summary>
    Private Sub removeNode(ByRef tt As MDev)
        If tt.GetNodeCount(False) > 0 Then
            Dim t, s As MDev
            t = CType(tt.Nodes.Item(0), MDev)
            Do Until t Is Nothing
                ' The next sibling is saved first because a removed node is detached and no longer
                ' leads to its siblings.
                s = t.NextNode
                If t.SetDele Then
                    t.Remove()
                Else
                    removeNode(t)
                End If
                t = s
            Loop
        End If
    End Sub


    Private Sub Button57_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button57.Click
        ' Copies the selected device field by field into a new top-level record and adds it as a
        ' root node. Its components are not copied; item_clone does that.
        If trv1dev.SelectedNode Is Nothing = False Then
            Me.Cursor = Cursors.WaitCursor
            Dim rk As DataRow
            Dim cc As DataRow
            Dim k As MDev
            k = CType(trv1dev.SelectedNode, MDev)
            Try
                dsDev.Clear()
            Catch ex As Exception
            End Try

            ' The source row is loaded only when TypeOfVersion is "0".
            If TypeOfVersion = "0" Then

            da2Dev.SelectCommand.CommandText = "select tblDevice.* from tblDevice WHERE tblDevice.fldKodDevice='" & Replace(k.KodDevice, "'", "''") & "' "
            da2Dev.Fill(dsDev, "tblDevice1")
            End If

            If dsDev.Tables("tblDevice1").Rows.Count > 0 Then
                cc = dsDev.Tables("tblDevice1").Rows(0)
                rk = dsDev.Tables("tblDevice").NewRow
                add_tmp(rk, "fldKodDevice")
                If TypeOfVersion = "0" Then
                    rk.Item("fldKodModel") = cc.Item("fldKodModel")
                    rk.Item("fldKodType") = cc.Item("fldKodType")
                End If
                rk.Item("fldKodPlace") = cc.Item("fldKodPlace")

                rk.Item("fldKodPeople") = cc.Item("fldKodPeople")
                rk.Item("fldKodDepot") = cc.Item("fldKodDepot")
                rk.Item("fldKodSupplier") = cc.Item("fldKodSupplier")
                rk.Item("fldSerNom") = cc.Item("fldSerNom")
                ' With P_InvNom set, the copy gets a fresh inventory number from getInvNomNew
                ' instead of the source's number.
                If P_InvNom = False Then
                    rk.Item("fldInvNom") = cc.Item("fldInvNom")
                Else
                    rk.Item("fldInvNom") = getInvNomNew("1")
                End If
                rk.Item("fldWayBillNom") = cc.Item("fldWayBillNom")
                rk.Item("fldWayBillDate") = cc.Item("fldWayBillDate")
                rk.Item("fldBillNom") = cc.Item("fldBillNom")
                rk.Item("fldBillDate") = cc.Item("fldBillDate")
                rk.Item("fldDatePost") = cc.Item("fldDatePost")
                rk.Item("fldPayNom") = cc.Item("fldPayNom")
                rk.Item("fldPayDate") = cc.Item("fldPayDate")
                rk.Item("fldGarNom") = cc.Item("fldGarNom")
                rk.Item("fldGarDate") = cc.Item("fldGarDate")
                rk.Item("fldGarPeriod") = cc.Item("fldGarPeriod")
                rk.Item("fldGarTo") = cc.Item("fldGarTo")
                rk.Item("fldPrice") = cc.Item("fldPrice")
                rk.Item("fldPrice2") = cc.Item("fldPrice2")
                rk.Item("fldPrice3") = cc.Item("fldPrice3")
                rk.Item("fldKodState") = cc.Item("fldKodState")

                rk.Item("fldKodDriver") = cc.Item("fldKodDriver")
                rk.Item("fldMakeDate") = cc.Item("fldMakeDate")
                rk.Item("fldLiquidate") = cc.Item("fldLiquidate")
                rk.Item("fldKodLiquidate") = cc.Item("fldKodLiquidate")
                If TypeOfVersion = "0" Then
                    rk.Item("fldKompl") = cc.Item("fldKompl")
                End If
                If TypeOfVersion = "1" Then

                    rk.Item("fldKompl") = cc.Item("fldKompl")
                End If

                rk.Item("fldDatePlacing") = cc.Item("fldDatePlacing")
                rk.Item("fldFioPlacing") = cc.Item("fldFioPlacing")
                rk.Item("fldKodPlacing") = cc.Item("fldKodPlacing")

                rk.Item("fldProf") = cc.Item("fldProf")
                rk.Item("fldHistoryProf") = cc.Item("fldHistoryProf")
                rk.Item("fldHistoryMove") = cc.Item("fldHistoryMove")
                ' "xxx" as container code makes the copy a top-level device. This is the same
                ' value item_clone_Click checks for.
                rk.Item("fldKodDevice1") = "xxx"

                If TypeOfVersion = "0" Then
                    rk.Item("fldNote") = cc.Item("fldNote")
                End If
                If TypeOfVersion = "1" Then
                    rk.Item("fldNote") = cc.Item("fldNote")
                End If
                rk.Item("fldRas") = cc.Item("fldRas")

                ' fldKodDeviceOld keeps the source device's code, so each copy can be traced back
                ' to its source.
                rk.Item("fldKodDeviceOld") = cc.Item("fldKodDevice")
                rk.Item("fldCourseU") = cc.Item("fldCourseU")
                rk.Item("fldPriceU") = cc.Item("fldPriceU")
                rk.Item("fldKodPayer") = cc.Item("fldKodPayer")
                rk.Item("fldKodAdd") = cc.Item("fldKodAdd")
                ' The order and operator come from the current session, not from the source row.
                rk.Item("fldKodOrder") = strKodOrderF
                rk.Item("fldOperator") = user_fio

                add_Row(dsDev, rk, "tblDevice", "fldKodDevice")
                If TypeOfVersion = "0" Then
                    update_table(dsDev, daDev, "tblDevice", "fldKodDevice", rk, True, 1)
                End If
                ' The new code is kept as a string because the Clear below empties the DataSet
                ' that holds rk.
                Dim kk As String = CStr(rk.Item("fldKodDevice"))
                Try
                    dsDev.Clear()
                Catch ex As Exception
                End Try
                If TypeOfVersion = "0" Then

                ' The query uses inner joins with type, model and state. If any of these lookups
                ' finds no match for the new device, no row comes back and no tree node is added.
                da2Dev.SelectCommand.CommandText = "select tblSprState.fldR, tblSprState.fldG, tblSprState.fldB, tblSprState.fldColor, tblDevice.fldKodDevice, tblDevice.fldSerNom, tblDevice.fldInvNom, tblDevice.fldHistoryMove, tblDevice.fldKompl, tblDevice.fldRas, tblDevice.fldKodType, tblDevice.fldKodModel, tblDevice.fldKodDevice1, tblSprType.fldNameType, tblSprModel.fldNameModel, tblSprType.fldIcoType from tblDevice, tblSprType, tblSprModel, tblSprState where tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel AND tblSprState.fldKodState=tblDevice.fldKodState and tblDevice.fldKodDevice='" & Replace(kk, "'", "''") & "' "
                da2Dev.Fill(dsDev, "tblDevice1")
                End If

                If dsDev.Tables("tblDevice1").Rows.Count > 0 Then
                    cc = dsDev.Tables("tblDevice1").Rows(0)
                    Dim z1 As MDev = Nothing
                    z1 = New MDev
                    z1.SetString(cc)
                    ' Icons are cached in iml1Dev under the type code. Each image is decoded from
                    ' fldIcoType only the first time its type appears.
                    If iml1Dev.Images.Item(cc.Item("fldKodType")) Is Nothing Then _
                    iml1Dev.Images.Add(CStr(cc.Item("fldKodType")), Image.FromStream(New MemoryStream(CType(cc.Item("fldIcoType"), Byte()))))
                    z1.ImageKey = cc.Item("fldKodType")
                    z1.SelectedImageKey = cc.Item("fldKodType")
                    trv1dev.Nodes.Add(z1)
                    trv1dev.SelectedNode = z1
                    trv1dev.Select()
                End If
            End If
            Me.Cursor = Cursors.Default
        Else
            ' Without a selection, the list is cleared and message s55 is shown.
            lsv1dev.Items.Clear()
            addMessage(s55, "xxx")
        End If
    End Sub

    ''' <summary>
    ''' Checks only the root nodes. Child nodes keep their own check state.
    ''' </summary>
    Private Sub Button59_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button59.Click
        Dim t As TreeNode
        For Each t In trv1dev.Nodes
            t.Checked = True
        Next
    End Sub

    ''' <summary>
    ''' Unchecks only the root nodes, like Button59 checks them.
    ''' </summary>
    Private Sub Button61_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button61.Click
        Dim t As TreeNode
        For Each t In trv1dev.Nodes
            t.Checked = False
        Next
    End Sub

    ''' <summary>
    ''' "Клонировать": n копий (frmCopysOfClone, от 1 до 10) выбранного устройства верхнего уровня
    ''' вместе с его комплектующими; копии остаются там же, где оригинал.
    ''' </summary>
    Private Sub item_clone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles item_clone.Click
        If trv1dev.SelectedNode Is Nothing Then
            lsv1dev.Items.Clear()
            addMessage(s55, "xxx")
            Exit Sub
        End If
        Dim k As MDev = CType(trv1dev.SelectedNode, MDev)
        ' Only top-level devices, whose container code is "xxx", can be cloned. Components are
        ' copied only as part of their parent.
        If k.SKodDevice1 <> "xxx" Then
            MsgShow(Me, s61, 0, s2)
            Exit Sub
        End If
        Using f As New frmCopysOfClone
            f.ShowDialog(Me)
        End Using
        Me.Refresh()
        ' frmCopysOfClone leaves its result in enable_Clone and n_Copy, which are read after the
        ' dialog closes.
        If Not enable_Clone Then Exit Sub
        ' The flag is reset so a later click can't reuse an earlier confirmation.
        enable_Clone = False
        ' Counts outside 1..10 are rejected. For example, 0 or 11 shows s60 and nothing is copied.
        If n_Copy < 1 Or n_Copy > 10 Then
            MsgShow(Me, s60, 0, s2)
            Exit Sub
        End If
        Me.Cursor = Cursors.WaitCursor
        ' Each pass reloads the original by its code, so n_Copy = 3 gives three separate top-level
        ' copies of the original, not copies of copies.
        For i As Integer = 1 To n_Copy
            cloneDev(k, "xxx")
        Next
        ' Remembers the original's code and clears SelDev before refr_devv rebuilds the tree.
        StrKodDeviceDev = k.KodDevice
        SelDev = Nothing
        refr_devv()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Копирует запись устройства под новым кодом в контейнер kod1 ("xxx" - верхний уровень) и
    ''' затем его комплектующие в новую запись.
    ''' </summary>
    Private Sub cloneDev(ByVal t As MDev, ByVal kod1 As String)
        Dim cc, rk As DataRow
        Try
            dsDev.Clear()
        Catch ex As Exception
        End Try
        If TypeOfVersion = "0" Then
            ' The code is passed as an OleDb positional parameter "?" instead of being spliced
            ' into the SQL.
            daDev.SelectCommand.CommandText = "select * from tblDevice where fldKodDevice=? "
            daDev.SelectCommand.Parameters.Clear()
            ' A Nothing code is sent as an empty string, which then matches no device.
            daDev.SelectCommand.Parameters.AddWithValue("@fldKodDevice", If(t.KodDevice, String.Empty))
            daDev.Fill(dsDev, "tblDevice")
            ' Parameters are cleared again so later uses of daDev.SelectCommand don't inherit this
            ' one.
            daDev.SelectCommand.Parameters.Clear()
        End If
        ' If the record is missing, this branch stops with message s62. Sibling components in the
        ' caller's loop are still cloned.
        If dsDev.Tables("tblDevice").Rows.Count = 0 Then
            addMessage(t.Text & s62, t.KodDevice)
            Exit Sub
        End If
        cc = dsDev.Tables("tblDevice").Rows(0)
        rk = dsDev.Tables("tblDevice").NewRow
        ' Every column is copied first, including the old key. The lines below then overwrite the
        ' key, the container, the link to the source, the order and the operator.
        For Each col As DataColumn In dsDev.Tables("tblDevice").Columns
            rk(col.ColumnName) = cc(col.ColumnName)
        Next
        add_tmp(rk, "fldKodDevice")
        If P_InvNom = True Then rk("fldInvNom") = getInvNomNew("1")
        rk("fldKodDevice1") = kod1
        rk("fldKodDeviceOld") = cc("fldKodDevice")
        rk("fldKodOrder") = strKodOrderF
        rk("fldOperator") = user_fio
        add_Row(dsDev, rk, "tblDevice", "fldKodDevice")
        If TypeOfVersion = "0" Then update_table(dsDev, daDev, "tblDevice", "fldKodDevice", rk, True, 1)
        ' The new code is read before recursing because each nested call clears dsDev. It becomes
        ' the container of the child copies. For example, cloning A with components B and C gives
        ' A' under "xxx", then B' and C' with fldKodDevice1 set to A's new code.
        Dim kk As String = CStr(rk("fldKodDevice"))
        ' Components are taken from the tree nodes currently under t, not from a query for the
        ' device's children.
        For Each tt As MDev In t.Nodes
            cloneDev(tt, kk)
        Next
    End Sub

End Class
