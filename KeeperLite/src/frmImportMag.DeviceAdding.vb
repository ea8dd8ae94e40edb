' Finds the devices in an imported tree that are not yet stored at a given place, person and
' depot, and saves them. add_dev loads the stored devices for one location into the shared DataSet
' table tblDevice and rebuilds a TreeView of MDev nodes through add_compl. compare_Dev walks the
' imported MytreeNode tree and uses compare_Dev1 to find each node's stored match. It copies every
' unmatched node, flattened and checked, into a work list. add_devv writes each checked entry to
' the database, creating missing company, type and model rows, hangs the new device in the stored
' tree and removes saved entries from the list.
Imports System.IO
Imports System.IO.Ports
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports VB = Microsoft.VisualBasic
Imports System.Management

Partial Public Class frmImportMag
    Inherits Parent

    ''' <summary>
    ''' Depth-first search of the imported tree trv1 for a node with the same type and model as the
    ''' stored device t1, compared trimmed and ignoring case, and with the same serial number only
    ''' while SEnableSn is True. Nothing for t starts at the root nodes; otherwise only the subtree
    ''' below t is searched. Returns True at the first match and False when no node matches, so an
    ''' empty tree gives False. Unlike compare_Dev1 it records nothing on the matched node.
    ''' </summary>
    Private Function compare_DevM1(ByVal t As MytreeNode, ByVal t1 As MDev, ByRef trv1 As TreeView) As Boolean
        If t Is Nothing Then
            For Each t2 As MytreeNode In trv1.Nodes
                If t1.SType.ToUpper.Trim = t2.NameType.ToUpper.Trim And t1.SModel.ToUpper.Trim = t2.NameModel.ToUpper.Trim AndAlso CBool(IIf(SEnableSn = True, t1.SSerNom.ToUpper.Trim = t2.SerNom.ToUpper.Trim, True)) Then
                    Return True
                Else
                    ' A non-matching node is not a dead end: its own children are searched before
                    ' the loop moves to its next sibling.
                    If compare_DevM1(t2, t1, trv1) Then
                        Return True
                    End If
                End If
            Next
        Else
            For Each t2 As MytreeNode In t.Nodes
                If t1.SType.ToUpper.Trim = t2.NameType.ToUpper.Trim And t1.SModel.ToUpper.Trim = t2.NameModel.ToUpper.Trim AndAlso CBool(IIf(SEnableSn = True, t1.SSerNom.ToUpper.Trim = t2.SerNom.ToUpper.Trim, True)) Then
                    Return True
                Else
                    If compare_DevM1(t2, t1, trv1) Then
                        Return True
                    End If
                End If
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' Walks every node of the imported tree trv1 in pre-order and copies each one that has no
    ''' match in the stored tree trv into trv2, as a flat, checked list for add_devv. A matched node
    ''' is not copied, but its descendants are still visited, so a new part inside an existing
    ''' assembly is still picked up. A parent is visited before its children, so compare_Dev1 has
    ''' already stored the parent's match in its tP by the time the child copies it.
    ''' </summary>
    Private Sub compare_Dev(ByRef t As MytreeNode, ByRef trv As TreeView, ByRef trv1 As TreeView, ByRef trv2 As TreeView, ByRef trv3 As TreeView)
        If t Is Nothing Then
            For Each t1 As MytreeNode In trv1.Nodes
                ' compare_Dev1 also writes the match onto t1 itself, and that is what lets the
                ' children of a matched node inherit it further down.
                If compare_Dev1(Nothing, t1, trv) = False Then
                    Dim ttt1 As MytreeNode = t1.Clone
                    ttt1.TrClone(t1)
                    ' trv2 is kept flat: when the copy carries child nodes they are dropped, and
                    ' Kompl = True records that the imported node had some, which add_devv writes
                    ' to fldKompl. A computer holding two unmatched disks becomes one checked
                    ' entry, and each disk becomes its own entry when the recursion reaches it.
                    If ttt1.GetNodeCount(False) > 0 Then ttt1.Nodes.Clear() : ttt1.Kompl = True
                    ttt1.Checked = True
                    ' The copy takes over what the original parent holds in tP and PKodDevice.
                    ' When the parent was matched, that is the stored device, so add_devv can hang
                    ' the new node under it and use its code as fldKodDevice1.
                    If t1.Parent Is Nothing Then
                        ttt1.tP = Nothing
                    Else
                        Dim ttt As MytreeNode = t1.Parent
                        ttt1.tP = ttt.tP
                        ttt1.PKodDevice = ttt.PKodDevice
                    End If
                    trv2.Nodes.Add(ttt1)
                End If
                ' The recursion runs whether or not t1 matched, so the whole imported tree is
                ' covered.
                compare_Dev(t1, trv, trv1, trv2, trv3)
            Next
        Else
            ' Same steps as the root branch, applied to the children of t.
            For Each t1 As MytreeNode In t.Nodes
                If compare_Dev1(Nothing, t1, trv) = False Then
                    Dim ttt1 As MytreeNode = t1.Clone
                    ttt1.TrClone(t1)
                    If ttt1.GetNodeCount(False) > 0 Then ttt1.Nodes.Clear() : ttt1.Kompl = True
                    ttt1.Checked = True
                    If t1.Parent Is Nothing Then
                        ttt1.tP = Nothing
                    Else
                        Dim ttt As MytreeNode = t1.Parent
                        ttt1.tP = ttt.tP
                        ttt1.PKodDevice = ttt.PKodDevice
                    End If
                    trv2.Nodes.Add(ttt1)
                End If
                compare_Dev(t1, trv, trv1, trv2, trv3)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Depth-first search of the stored tree trv of MDev nodes for the first device whose type and
    ''' model match those of imported node t1, trimmed and ignoring case. The serial number must
    ''' also match while SEnableSn is True. Nothing for t starts at the roots. On a match it writes
    ''' the found MDev into t1.tP and its KodDevice into t1.PKodDevice before returning True. With
    ''' no match, t1 is left unchanged and False is returned.
    ''' </summary>
    Private Function compare_Dev1(ByRef t As MDev, ByRef t1 As MytreeNode, ByRef trv As TreeView) As Boolean
        If t Is Nothing Then
            For Each t2 As MDev In trv.Nodes
                If t2.SType.ToUpper.Trim = t1.NameType.ToUpper.Trim And t2.SModel.ToUpper.Trim = t1.NameModel.ToUpper.Trim AndAlso CBool(IIf(SEnableSn = True, t2.SSerNom.ToUpper.Trim = t1.SerNom.ToUpper.Trim, True)) Then
                    t1.tP = t2
                    t1.PKodDevice = t2.KodDevice
                    Return True
                Else
                    ' Children of a non-matching device are searched before its next sibling, so
                    ' parts inside an assembly are reachable.
                    If compare_Dev1(t2, t1, trv) Then
                        Return True
                    End If
                End If
            Next
        Else
            For Each t2 As MDev In t.Nodes
                If t2.SType.ToUpper.Trim = t1.NameType.ToUpper.Trim And t2.SModel.ToUpper.Trim = t1.NameModel.ToUpper.Trim AndAlso CBool(IIf(SEnableSn = True, t2.SSerNom.ToUpper.Trim = t1.SerNom.ToUpper.Trim, True)) Then
                    t1.tP = t2
                    t1.PKodDevice = t2.KodDevice
                    Return True
                Else
                    If compare_Dev1(t2, t1, trv) Then
                        Return True
                    End If
                End If
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' Reloads the shared table tblDevice with every device stored at the given place, person and
    ''' depot, joined to its type, model and state, and rebuilds trv from it. Single quotes in the
    ''' codes are doubled before they go into the SQL text. The query runs only when TypeOfVersion
    ''' is "0"; otherwise the cleared table has no rows and trv just ends up empty.
    ''' </summary>
    Private Sub add_dev(ByRef trv As TreeView, ByRef KodPlace As String, ByRef KodPeople As String, ByRef KodDepot As String)
        ' The empty Catch lets the clear pass silently when the table is not in the DataSet yet;
        ' Fill with a table name then creates it.
        Try
            ds.Tables("tblDevice").Rows.Clear()
        Catch ex As Exception
        End Try
        If TypeOfVersion = "0" Then
            daDev.SelectCommand.CommandText = "select tblSprState.fldR, tblSprState.fldG, tblSprState.fldB, tblSprState.fldColor, tblDevice.fldKodType, tblDevice.fldKodModel, tblDevice.fldRas, tblDevice.fldKompl, tblDevice.fldHistoryMove, tblDevice.fldInvNom, tblDevice.fldSerNom, tblDevice.fldKodDevice1, tblDevice.fldKodDevice, tblSprType.fldNameType, tblSprType.fldIcoType, tblSprModel.fldNameModel from tblDevice, tblSprType, tblSprModel, tblSprState where tblDevice.fldKodPlace='" & Replace(KodPlace, "'", "''") & "' and tblDevice.fldKodPeople='" & Replace(KodPeople, "'", "''") & "' and tblDevice.fldKodDepot='" & Replace(KodDepot, "'", "''") & "' and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel AND tblDevice.fldKodState=tblSprState.fldKodState "
            daDev.Fill(ds, "tblDevice")
        End If
        If ds.Tables("tblDevice").Rows.Count > 0 Then
            ' "xxx" is the parent code of top-level devices, so the build starts from the rows
            ' that have no parent.
            trv.Nodes.Clear() : add_compl(Nothing, "xxx", trv)
        Else
            trv.Nodes.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Builds the device tree recursively from tblDevice. It takes the rows whose fldKodDevice1
    ''' equals fexp, sorted by type name then model name, and turns each into an MDev node. It fills
    ''' that node's subtree by calling itself with the row's own fldKodDevice, then attaches the
    ''' node under t, or at the root of trv when t is Nothing. A row with fldKodDevice "A" and
    ''' fldKodDevice1 "xxx" becomes a root, and a row whose fldKodDevice1 is "A" becomes its child.
    ''' Rows whose parent code is neither "xxx" nor present in the table never appear.
    ''' </summary>
    Private Sub add_compl(ByRef t As TreeNode, ByVal fexp As String, ByRef trv As TreeView)
        Dim exp As String = "fldKodDevice1 = '" & Trim(fexp) & "'"
        Dim sort As String = "fldNameType, fldNameModel"
        Dim drs() As DataRow
        ' CurrentRows leaves rows marked deleted out of the selection.
        drs = ds.Tables("tblDevice").Select(exp, sort, DataViewRowState.CurrentRows)
        If drs.Length > 0 Then
            For Each dr In drs
                Dim tt As New MDev
                tt.SetString(dr)
                ' Each type's icon is decoded from the fldIcoType bytes only the first time that
                ' type is seen and is kept in iml under the type code, which the node then uses as
                ' its image key.
                If iml.Images.Item(dr.Item("fldKodType")) Is Nothing Then _
                iml.Images.Add(CStr(dr.Item("fldKodType")), Image.FromStream(New IO.MemoryStream(CType(dr.Item("fldIcoType"), Byte()))))
                tt.ImageKey = CStr(dr.Item("fldKodType"))
                tt.SelectedImageKey = CStr(dr.Item("fldKodType"))
                add_compl(tt, CStr(dr.Item("fldKodDevice")), trv)
                If t Is Nothing Then
                    trv.Nodes.Add(tt)
                Else
                    t.Nodes.Add(tt)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Saves each checked entry of the flat list trv2 as a new device at KodPlace, KodPeople and
    ''' KodDepot, with the remaining header fields taken from the S-prefixed values, and adds it to
    ''' the stored tree trv. For each entry the company, type and model are looked up by name and
    ''' created when missing. A tblDevice row is then written and read back to build the MDev shown
    ''' in trv. An entry whose steps throw is unchecked and stays in trv2; the checked ones are
    ''' removed at the end.
    ''' </summary>
    Private Sub add_devv(ByVal b As Boolean, ByRef KodPlace As String, ByRef KodPeople As String, ByRef KodDepot As String, ByRef trv2 As TreeView, ByRef trv As TreeView, ByVal KodFirm As String, ByVal KodShop As String, ByVal KodSite As String, ByRef ImgProg As ImageList)
        If trv2.GetNodeCount(False) > 0 Then
            If b = True Then b = True Else b = True
            If b Then
                Dim dr As DataRow
                Dim dr4 As DataRow = Nothing
                Dim ok3 As Boolean = False
                Dim KodType As String = "xxx"
                Dim KodModel As String = "xxx"
                Dim KodCorp As String = "xxx"
                Dim bb(1500) As Byte

                Dim KodDevice As String = "xxx"
                ' The order of trv2 matters: the group link below can only point at an entry saved
                ' earlier in this loop, because KodDevice and ttt are set as each entry is saved.
                For Each t As MytreeNode In trv2.Nodes
                    If t.Checked Then
                        Try
                            ds.Tables("tblSprCorp").Rows.Clear()
                            Dim TTT As String = t.NameCorp.Trim
                            ' Quotes become spaces so the name can go into the SQL text. The name
                            ' is cut to 40 characters before both the lookup and the insert, so a
                            ' later import of the same long name finds the stored row.
                            TTT = TTT.Replace("'", " ") : If TTT.Length > 40 Then TTT = TTT.Substring(0, 40)
                            If TypeOfVersion = "0" Then
                                daDev1.SelectCommand.CommandText = "select * from tblSprCorp where fldName='" & TTT & "' "
                                daDev1.Fill(ds, "tblSprCorp")
                            End If
                            If ds.Tables("tblSprCorp").Rows.Count > 0 Then
                                ' An existing company is reused through the code of the first row
                                ' with that name.
                                KodCorp = ds.Tables("tblSprCorp").Rows(0).Item("fldKodCorp")
                            Else
                                ds.Tables("tblSprCorp").Rows.Clear()
                                ' A new row goes through add_tmp, test_key and add_Row with its
                                ' key column, and through update_table when TypeOfVersion is "0".
                                ' The key is read from the row afterwards, and the type, model and
                                ' device rows below follow the same sequence.
                                dr4 = ds.Tables("tblSprCorp").NewRow
                                add_tmp(dr4, "fldKodCorp")
                                dr4.Item("fldName") = TTT
                                dr4.Item("fldNote") = EmptyString
                                dr4.Item("fldWWW") = " "
                                dr4.Item("fldOperator") = user_fio
                                test_key("tblSprCorp", "fldKodCorp", dr4.Item("fldKodCorp"), dr4)
                                add_Row(ds, dr4, "tblSprCorp", "fldKodCorp")
                                If TypeOfVersion = "0" Then update_table(ds, daDev1, "tblSprCorp", "fldKodCorp", dr4, True, 1)
                                KodCorp = dr4.Item("fldKodCorp")
                            End If
                            ds.Tables("tblSprType").Rows.Clear()
                            TTT = t.NameType.Trim
                            ' Type names are cut to 248 characters, so a longer name is stored and
                            ' looked up by its first 248.
                            TTT = TTT.Replace("'", " ") : If TTT.Length > 248 Then TTT = TTT.Substring(0, 248)
                            If TypeOfVersion = "0" Then
                                daDev2.SelectCommand.CommandText = "select * from tblSprType where fldNameType='" & TTT & "' "
                                daDev2.Fill(ds, "tblSprType")
                            End If
                            If ds.Tables("tblSprType").Rows.Count > 0 Then
                                KodType = ds.Tables("tblSprType").Rows(0).Item("fldKodType")
                            Else
                                ds.Tables("tblSprType").Rows.Clear()
                                dr4 = ds.Tables("tblSprType").NewRow
                                add_tmp(dr4, "fldKodType")
                                dr4.Item("fldNameType") = TTT
                                dr4.Item("fldCheck1") = False
                                dr4.Item("fldCheck") = False
                                dr4.Item("fldNote") = EmptyString
                                dr4.Item("fldOperator") = user_fio
                                ' A new type takes its icon from the imported node's image.
                                dr4.Item("fldIcoType") = t.image
                                test_key("tblSprType", "fldKodType", dr4.Item("fldKodType"), dr4)
                                add_Row(ds, dr4, "tblSprType", "fldKodType")
                                If TypeOfVersion = "0" Then update_table(ds, daDev2, "tblSprType", "fldKodType", dr4, True, 1)
                                KodType = dr4.Item("fldKodType")

                                ' When the type is new, a model is created under it straight away,
                                ' linked through KodType and KodCorp.
                                ds.Tables("tblSprModel").Rows.Clear()
                                TTT = t.NameModel.Trim
                                TTT = TTT.Replace("'", " ") : If TTT.Length > 248 Then TTT = TTT.Substring(0, 248)
                                If TypeOfVersion = "0" Then
                                    daDev3.SelectCommand.CommandText = "select * from tblSprModel where fldNameModel='" & TTT & "' "
                                    daDev3.Fill(ds, "tblSprModel")
                                End If
                                If ds.Tables("tblSprModel").Rows.Count > 0 Then
                                KodModel = ds.Tables("tblSprModel").Rows(0).Item("fldKodModel")
                                Else
                                ds.Tables("tblSprModel").Rows.Clear()
                                dr4 = ds.Tables("tblSprModel").NewRow
                                add_tmp(dr4, "fldKodModel")
                                dr4.Item("fldKodType") = KodType
                                dr4.Item("fldNameModel") = TTT
                                dr4.Item("fldCheck1") = False
                                dr4.Item("fldCheck") = False
                                ' The unit of measure is the code of the first tblEdizm row
                                ' ordered by fldName.
                                dr4.Item("fldKodEdizm") = tblCommand1("SELECT top 1 fldKodEdizm FROM tblEdizm ORDER BY fldName")
                                dr4.Item("fldKompl") = False
                                dr4.Item("fldCapacity") = t.Capacity
                                dr4.Item("fldOperator") = user_fio
                                dr4.Item("fldNFile") = EmptyString
                                TTT = t.Note.Trim
                                ' Notes are cut to 250 characters.
                                If TTT.Length > 250 Then TTT = TTT.Substring(0, 250)
                                dr4.Item("fldNote") = TTT
                                dr4.Item("fldKodCorp") = KodCorp

                                test_key("tblSprModel", "fldKodModel", dr4.Item("fldKodModel"), dr4)
                                add_Row(ds, dr4, "tblSprModel", "fldKodModel")
                                If TypeOfVersion = "0" Then update_table(ds, daDev3, "tblSprModel", "fldKodModel", dr4, True, 1)
                                KodModel = dr4.Item("fldKodModel")
                                End If
                            End If
                            ' This model step runs for every entry and looks the model up by name
                            ' only, so an existing model with that name is reused whatever type it
                            ' belongs to.
                            ds.Tables("tblSprModel").Rows.Clear()
                            TTT = t.NameModel.Trim
                            TTT = TTT.Replace("'", " ") : If TTT.Length > 248 Then TTT = TTT.Substring(0, 248)
                            If TypeOfVersion = "0" Then
                                daDev3.SelectCommand.CommandText = "select * from tblSprModel where fldNameModel='" & TTT & "' "
                                daDev3.Fill(ds, "tblSprModel")
                            End If
                            If ds.Tables("tblSprModel").Rows.Count > 0 Then
                                KodModel = ds.Tables("tblSprModel").Rows(0).Item("fldKodModel")
                            Else
                                ds.Tables("tblSprModel").Rows.Clear()
                                dr4 = ds.Tables("tblSprModel").NewRow
                                add_tmp(dr4, "fldKodModel")
                                dr4.Item("fldKodType") = KodType
                                dr4.Item("fldNameModel") = TTT
                                dr4.Item("fldCheck1") = False
                                dr4.Item("fldCheck") = False
                                dr4.Item("fldKodEdizm") = tblCommand1("SELECT top 1 fldKodEdizm FROM tblEdizm ORDER BY fldName")
                                dr4.Item("fldKompl") = False
                                TTT = t.Note.Trim
                                If TTT.Length > 250 Then TTT = TTT.Substring(0, 250)
                                dr4.Item("fldNote") = TTT
                                dr4.Item("fldKodCorp") = KodCorp
                                dr4.Item("fldOperator") = user_fio
                                dr4.Item("fldCapacity") = t.Capacity
                                dr4.Item("fldNFile") = EmptyString
                                test_key("tblSprModel", "fldKodModel", dr4.Item("fldKodModel"), dr4)
                                add_Row(ds, dr4, "tblSprModel", "fldKodModel")
                                If TypeOfVersion = "0" Then update_table(ds, daDev3, "tblSprModel", "fldKodModel", dr4, True, 1)
                                KodModel = dr4.Item("fldKodModel")
                            End If
                            Try
                                ' tblDevice is emptied so that it holds only the new row while
                                ' add_Row and update_table run.
                                ds.Tables("tblDevice").Rows.Clear()
                            Catch ex As Exception
                            End Try
                            dr4 = ds.Tables("tblDevice").NewRow
                            add_tmp(dr4, "fldKodDevice")
                            ' The new code is written back onto the entry so that later entries
                            ' naming this one's group can use it as their parent code.
                            t.KodDevice = dr4.Item("fldKodDevice")
                            dr4.Item("fldKodPlace") = KodPlace
                            dr4.Item("fldKodPeople") = KodPeople
                            dr4.Item("fldKodType") = KodType
                            dr4.Item("fldKodModel") = KodModel
                            dr4.Item("fldKodSupplier") = SKodSupplier
                            dr4.Item("fldSerNom") = t.SerNom
                            dr4.Item("fldInvNom") = SInvNom
                            dr4.Item("fldWayBillNom") = SWayBillNom
                            dr4.Item("fldWayBillDate") = SWayBillDate
                            dr4.Item("fldBillNom") = SBillNom
                            dr4.Item("fldBillDate") = SBillDate
                            dr4.Item("fldDatePost") = SDatePost
                            dr4.Item("fldPayNom") = SPayNom
                            dr4.Item("fldPayDate") = SPayDate
                            dr4.Item("fldGarNom") = EmptyString
                            dr4.Item("fldGarDate") = EmptyString
                            dr4.Item("fldGarPeriod") = EmptyString
                            ' The warranty end is set one year before the current date, so it is
                            ' already past when saved.
                            dr4.Item("fldGarTo") = Today.AddYears(-1)
                            dr4.Item("fldPrice") = 0
                            dr4.Item("fldKodState") = SKodState
                            dr4.Item("fldKodDriver") = SKodDriver
                            dr4.Item("fldMakeDate") = EmptyString
                            dr4.Item("fldLiquidate") = EmptyString
                            dr4.Item("fldKodLiquidate") = SKodLiquidate
                            dr4.Item("fldKompl") = t.Kompl
                            dr4.Item("fldDatePlacing") = SDatePlacing
                            dr4.Item("fldFioPlacing") = EmptyString
                            dr4.Item("fldKodPlacing") = SKodPlacing
                            dr4.Item("fldProf") = EmptyString
                            dr4.Item("fldHistoryProf") = False
                            dr4.Item("fldHistoryMove") = False

                            ' fldKodDevice1 is the parent device code, and "xxx" means no parent.
                            ' If the entry names a group in KodGr1, the first checked entry of
                            ' trv2 with that KodGr supplies its saved KodDevice. An entry whose
                            ' KodDevice is still "xxx" leaves the device without a parent.
                            dr4.Item("fldKodDevice1") = "xxx"
                            If t.KodGr1 <> "xxx" Then
                                For Each tt1 As MytreeNode In trv2.Nodes
                                    If tt1.Checked Then
                                        If tt1.KodGr = t.KodGr1 Then
                                            If tt1.KodDevice = "xxx" Then
                                                Exit For
                                            Else
                                                dr4.Item("fldKodDevice1") = tt1.KodDevice
                                                Exit For
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                            ' A parent found among the stored devices by compare_Dev1 takes
                            ' precedence over the group link.
                            If t.PKodDevice <> "xxx" Then dr4.Item("fldKodDevice1") = t.PKodDevice
                            dr4.Item("fldKodDepot") = KodDepot
                            dr4.Item("fldOperator") = user_fio
                            dr4.Item("fldNote") = EmptyString
                            dr4.Item("fldRas") = False
                            dr4.Item("fldKodDeviceOld") = "xxx"
                            dr4.Item("fldCourseU") = 0
                            dr4.Item("fldPriceU") = 0
                            dr4.Item("fldKodPayer") = SKodPayer
                            dr4.Item("fldKodAdd") = SKodAdd
                            dr4.Item("fldPrice2") = 0
                            dr4.Item("fldPrice3") = 0
                            dr4.Item("fldKodOrder") = "xxx"
                            test_key("tblDevice", "fldKodDevice", dr4.Item("fldKodDevice"), dr4)
                            add_Row(ds, dr4, "tblDevice", "fldKodDevice")
                            If TypeOfVersion = "0" Then update_table(ds, daDev4, "tblDevice", "fldKodDevice", dr4, True, 1)
                        Catch ex As Exception
                            ' Any exception in the steps above unchecks the entry and skips to the
                            ' next one, so the final removal loop leaves that entry in trv2.
                            t.Checked = False : Continue For
                        End Try

                        ' tt is built from the row as read back through the same joined query
                        ' add_dev uses, so it carries the type, model and state columns that
                        ' SetString reads.
                        Dim tt As New MDev
                        Dim KodDevice1 As String = dr4.Item("fldKodDevice")
                        Try
                            ds.Tables("tblDevice").Rows.Clear()
                        Catch ex As Exception : End Try
                        If TypeOfVersion = "0" Then daDev.SelectCommand.CommandText = "select tblSprState.fldR, tblSprState.fldG, tblSprState.fldB, tblSprState.fldColor, tblDevice.fldKodType, tblDevice.fldKodModel, tblDevice.fldRas, tblDevice.fldKompl, tblDevice.fldHistoryMove, tblDevice.fldInvNom, tblDevice.fldSerNom, tblDevice.fldKodDevice1, tblDevice.fldKodDevice, tblSprType.fldNameType, tblSprType.fldIcoType, tblSprModel.fldNameModel from tblDevice, tblSprType, tblSprModel, tblSprState where tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel AND tblDevice.fldKodState=tblSprState.fldKodState and tblDevice.fldKodDevice='" & Replace(KodDevice1, "'", "''") & "' " : daDev.Fill(ds, "tblDevice")

                        ' If the saved row cannot be read back, the node is unchecked and kept in
                        ' trv2, and the loop goes on with the next node.
                        If ds.Tables("tblDevice").Rows.Count > 0 Then dr = ds.Tables("tblDevice").Rows(0) : tt.KodDevice = dr.Item("fldKodDevice") : tt.SetString(dr) Else t.Checked = False : Continue For
                        ' A copy of the imported icon is appended to iml for each saved device,
                        ' and the node points at it by its new index, Count - 1.
                        iml.Images.Add(ImgProg.Images(t.ImageIndex))
                        tt.ImageIndex = iml.Images.Count - 1
                        tt.SelectedImageIndex = iml.Images.Count - 1
                        ' Keeping the new MDev on the imported entry lets later entries of the
                        ' same group attach under it in trv.
                        t.ttt = tt
                        Dim ok As Boolean = False
                        ' The node goes under the stored device found by compare_Dev1 when tP is
                        ' set. Otherwise it goes under the new MDev of the entry whose KodGr
                        ' equals KodGr1, if that entry is already saved, and failing that at the
                        ' root.
                        If t.tP Is Nothing Then
                            If t.KodGr1 <> "xxx" Then
                                For Each tt1 As MytreeNode In trv2.Nodes
                                    If tt1.Checked Then
                                        If tt1.KodGr = t.KodGr1 Then
                                            If tt1.ttt Is Nothing Then
                                                Exit For
                                            Else
                                                tt1.ttt.Nodes.Add(tt) : ok = True : Exit For
                                            End If
                                        End If
                                    End If
                                Next
                            End If
                            If ok = False Then trv.Nodes.Add(tt)
                        Else
                            t.tP.Nodes.Add(tt)
                        End If

                    End If
                Next
                ' Removes the saved entries from trv2 and leaves the unchecked and failed ones for
                ' another try. NextNode is read before Remove because a removed node no longer has
                ' a next sibling. trv2 held nodes on entry and the loop above removes none, so
                ' Nodes(0) exists.
                Dim t1 As TreeNode = trv2.Nodes(0)
                Do While t1 IsNot Nothing
                    Dim t2 As TreeNode = t1.NextNode
                    If t1.Checked Then t1.Remove()
                    t1 = t2
                Loop
            End If
        End If
    End Sub

End Class
