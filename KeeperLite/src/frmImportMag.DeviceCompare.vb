' Parses lines of imported text into device-description tree nodes, then compares the resulting
' trees with devices already recorded for a place or a person. Rules come from the tblImportPar
' table; for each matching rule, fill cuts a value out of the line and add_t_trv/add_text append
' it to one field of the current MytreeNode. compare_Place and compare_People reset the P*
' document defaults and hand off to compare_Device. compare_Device copies those defaults into the
' S* fields, builds the comparison trees and raises Say events for unmatched devices before adding
' or deleting them. The shared dr, s_Name, StrKodGr, Arr and cur_Arr fields carry state between
' these methods.
Partial Public Class frmImportMag
    Inherits Parent

    ''' <summary>
    ''' Tests one text line s1 against every parsing rule and adds each value it extracts to node t.
    ''' When a rule's group code differs from the previous match, or its parameter name was already
    ''' seen, the current node is first flushed with prov and a fresh node is started. A row that
    ''' raises an exception is skipped and the loop continues.
    ''' </summary>
    Private Sub fill(ByVal s1 As String, ByRef trv As TreeView, ByRef trv1 As TreeView, ByRef t As MytreeNode, ByRef iml1 As ImageList, ByRef iml2 As ImageList)
        Dim Index As Integer = 0
        Dim i_par As Integer = 0
        Dim i_add As Integer = 0
        Dim i_Check As Integer = 0
        ' s_Name is cleared first, so it is empty whenever no rule matches.
        s_Name = ""
        If Name_Section = "" Then Exit Sub
            ' The loop variable is the shared dr field, which add_t_trv reads for the row
            ' currently being processed.
            For Each dr In ds.Tables("tblImportPar").Rows
                Try
                If Not dr("fldPar") Is Nothing Then
                    If Trim(dr("fldPar")) = "" Then Continue For
                    ' A non-blank fldAdd acts as an extra marker that must also appear in the
                    ' line, searched from column fldAddColumn; a blank fldAdd counts as found
                    ' (position 0).
                    If Trim(dr("fldAdd")) <> "" Then
                        If dr("fldT1") = False Then
                            i_add = s1.IndexOf(dr("fldAdd").ToString.Trim, dr("fldAddColumn"))
                        Else
                            ' With fldT1 set, the marker must be followed by a blank at one
                            ' character past its end. For marker "X" found at 3, the character at
                            ' index 5 is tested. If that index is past the end of the line, the
                            ' Substring call fails, the "?" placeholder remains and the match is
                            ' rejected.
                            i_add = s1.IndexOf(dr("fldAdd").ToString.Trim, dr("fldAddColumn"))
                            Dim sss As String = "?"
                            Try
                                sss = s1.Substring(i_add + dr("fldAdd").ToString.Trim.Length + 1, 1)
                            Catch ex As Exception

                            End Try
                            If i_add >= 0 AndAlso sss.Trim = "" Then
                                i_add = 0
                            Else
                                i_add = -1
                            End If
                        End If
                    Else
                        i_add = 0
                    End If
                    ' With fldT "0", the parameter name only has to occur somewhere from
                    ' fldColumnPar on. Otherwise the trimmed text before the fldRazd separator
                    ' must equal the name exactly. For example, "Model : ABC" with separator ":"
                    ' and name "Model" gives p = "Model ", which matches after trimming.
                    If dr("fldT") = "0" Then
                        i_par = s1.IndexOf(dr("fldPar").ToString.Trim, dr("fldColumnPar"))
                    Else
                        If s1.IndexOf(dr("fldRazd").ToString.Trim, dr("fldColumn")) >= 0 Then
                            Dim p As String = s1.Substring(0, s1.IndexOf(dr("fldRazd").ToString.Trim, dr("fldColumn")))
                            If p.Trim = Trim(dr("fldPar")) Then
                                i_par = 0
                            Else
                                i_par = -1
                            End If
                        Else
                            i_par = -1
                        End If

                    End If
                    ' A rule is applied only when both the parameter test and the marker test
                    ' succeed; either one at -1 skips the rule.
                    If i_par >= 0 And i_add >= 0 Then
                        Try
                            Index = s1.IndexOf(dr("fldRazd").ToString.Trim, dr("fldColumn"))
                            ' The first applied rule sets the current group, so the group test
                            ' below does not flush on the first match.
                            If StrKodGr = "" Then StrKodGr = dr("fldKodGr")
                            If Index >= 0 Then
                                ' A change of group, or a parameter already collected for this
                                ' node, marks the start of a new device. prov receives the
                                ' finished node before Arr and cur_Arr are reset.
                                If StrKodGr <> dr("fldKodGr") Or Array.IndexOf(Arr, dr("fldPar").ToString.Trim) >= 0 Then 'check razdel
                                    prov(trv, trv1, t, iml1, iml2)
                                    Array.Clear(Arr, 0, k_Arr)
                                    cur_Arr = 0
                                    t = New MytreeNode
                                End If
                                StrKodGr = dr("fldKodGr")
                                ' Arr records the parameter names already filled in the current
                                ' node; this list is what detects a repeated parameter.
                                Arr(cur_Arr) = Trim(dr("fldPar"))
                                cur_Arr += 1
                                ' The value is everything after the separator, trimmed. In "Model
                                ' : ABC 123" it is "ABC 123".
                                s_Name = s1.Substring(Index + Trim(dr("fldRazd")).Length).Trim
                                ' если есть флаг удаления
                                Try
                                    ' fldRemove names a token to strip from the value. With fldDT
                                    ' set, the token only counts when it ends the value or is
                                    ' followed by a blank.
                                    If Trim(dr("fldRemove")) <> "" Then
                                        i_Check = 0
                                        If dr("fldDT") = False Then
                                            i_Check = s_Name.IndexOf(dr("fldRemove").ToString.Trim)
                                        Else
                                            i_Check = s_Name.IndexOf(dr("fldRemove").ToString.Trim)
                                            Dim sss As String = "?"
                                            Try
                                                ' A token ending exactly at the end of the value is
                                                ' accepted here without reading past the string.
                                                If i_Check + dr("fldRemove").ToString.Trim.Length >= s_Name.Length Then
                                                    sss = ""
                                                    Exit Try
                                                Else
                                                    sss = s_Name.Substring(i_Check + dr("fldRemove").ToString.Trim.Length, 1)
                                                End If

                                            Catch ex As Exception

                                            End Try
                                            If sss.Trim = "" Then

                                            Else
                                                i_Check = -1
                                            End If
                                        End If
                                        ' fldEndString chooses between two outcomes. Without it,
                                        ' only the token is removed: "ABC 123" with token "123"
                                        ' becomes "ABC " and keeps its space. With it, everything
                                        ' from the token on is cut off.
                                        If i_Check >= 0 Then
                                            Dim s11 As String = ""
                                            If dr("fldEndString") = False Then
                                                s_Name = s_Name.Remove(i_Check, dr("fldRemove").ToString.Trim.Length)
                                            Else
                                                s_Name = s_Name.Substring(0, i_Check)
                                            End If
                                        End If
                                    End If
                                Catch ex As Exception

                                End Try

                                ' This runs even when removal failed, because the removal step has
                                ' its own Try; the value is stored either as cut or uncut.
                                add_t_trv(t)
                            End If
                        Catch ex As Exception

                        End Try
                    End If

                End If

                Catch ex As Exception

                End Try
            Next

    End Sub
    ''' <summary>
    ''' Stores s_Name into the field of t chosen by the current row's fldTip and stamps t with the
    ''' row's group code. A type that matches none of s_Tip1 to s_Tip11 leaves the fields of t
    ''' unchanged.
    ''' </summary>
    Private Sub add_t_trv(ByRef t As MytreeNode)
        t.KodGr = dr("fldKodGr")
        s_Name = s_Name.Replace("'", " ") 'replace ' to " "
        Select Case dr("fldTip")
            Case s_Tip1 : add_text(t.NameType, s_Name, dr("fldK"))
            Case s_Tip2 : add_text(t.NameModel, s_Name, dr("fldK"))
            Case s_Tip3 : add_text(t.SerNom, s_Name, dr("fldK"))
            Case s_Tip4 : add_text(t.NameCorp, s_Name, dr("fldK"))
            Case s_Tip5 : add_text(t.Note, s_Name, dr("fldK"))
            Case s_Tip6 : add_text(t.NameProg, s_Name, dr("fldK"))
            Case s_Tip7 : add_text(t.Corp, s_Name, dr("fldK"))
            Case s_Tip8 : add_text(t.Key, s_Name, dr("fldK"))
            Case s_Tip9 : add_text(t.NoteProg, s_Name, dr("fldK"))
            Case s_Tip10 : add_text(t.DateSetup, s_Name, dr("fldK"))
            Case s_Tip11
                Try
                    ' A decimal comma becomes a point, so "3,5" and "3.5" both give 3.5.
                    s_Name = s_Name.Replace(",", ".")
                    ' Parsing with the invariant culture makes the point the decimal separator
                    ' whatever the machine locale is. Text that still does not parse leaves
                    ' Capacity as it was.
                    t.Capacity = Double.Parse(s_Name, Globalization.CultureInfo.InvariantCulture)
                Catch ex As Exception

                End Try

        End Select
    End Sub
    ''' <summary>
    ''' Appends s1 and a suffix to field s in place. If s trimmed equals the s_Not placeholder, it
    ''' is replaced rather than appended to. For example, with s at the placeholder, s1 "Intel" and
    ''' no unit, s becomes "Intel ". Then s1 "Core" with unit "GHz" gives "Intel Core GHz ".
    ''' </summary>
    Private Sub add_text(ByRef s As String, ByRef s1 As String, ByRef s22 As Object)
        Dim s_text As String
        Dim s222 As String
        s_text = ""
        s222 = ""
        If s.Trim <> s_Not Then s_text = s
        ' A null or empty unit still adds one trailing space, so consecutive values stay
        ' separated.
        If Not s22 Is Nothing Then
            s222 = s22.ToString
            If s222 = "" Then
                s222 = " "
            Else
                s222 = " " & s222 & " "
            End If
        Else
            s222 = " "
        End If
        s = s_text & s1 & s222
    End Sub
    ''' <summary>
    ''' Runs the device comparison for a place. The people and depot codes are the "xxx"
    ''' placeholder, and the firm, shop and site codes come from row dr. The method returns at once
    ''' when the imported tree trv has no root nodes.
    ''' </summary>
    Private Sub compare_Place(ByRef trv As TreeView, ByVal iml1 As ImageList, ByVal dr As DataRow, ByRef trvDev As TreeView, ByRef trvDev1 As TreeView, ByRef trvDev2 As TreeView, ByRef trvDev3 As TreeView, ByRef imlDev As ImageList, ByVal s_M As String)
        If trv.GetNodeCount(False) <= 0 Then Exit Sub
        Dim KodPlace As String = dr("fldKodPlace")
        Dim KodPeople As String = "xxx"
        Dim KodDepot As String = "xxx"
        Dim KodFirm As String = dr("fldKodFirm")
        Dim KodShop As String = dr("fldKodShop")
        Dim KodSite As String = dr("fldKodSite")
        Dim trv1 As TreeView = trv
        Dim iml2 As ImageList = iml1
        ' Resets the document defaults before each comparison: number and date fields become
        ' empty, each reference code becomes the first entry by name of its table, and both dates
        ' become today.
        PInvNom = EmptyString : PBillNom = EmptyString : PBillDate = EmptyString : PWayBillNom = EmptyString : PWayBillDate = EmptyString : PKodSupplier = tblCommand1("select top 1 fldKodSupplier from tblSprSupplier order by fldName") : PKodPayer = tblCommand1("select top 1 fldKodFirm from tblSprFirm order by fldName") : PKodAdd = tblCommand1("select top 1 fldKodAdd from tblSprDop order by fldNameDop") : PPayNom = EmptyString : PPayDate = EmptyString : PKodPlacing = tblCommand1("select top 1 fldKodPlacing from tblSprPlacing order by fldName") : PKodState = tblCommand1("select top 1 fldKodState from tblSprState order by fldName") : PKodDriver = tblCommand1("select top 1 fldKodDriver from tblSprDriver order by fldName") : PKodLiquidate = tblCommand1("select top 1 fldKodLiquidate from tblSprLiquidate order by fldName") : PDatePost = Today : PDatePlacing = Today
        ' The imported tree is passed as the program tree that compare_Device copies into trvDev1.
        compare_Device(trvDev, trvDev1, trvDev2, trvDev3, imlDev, KodPlace, KodPeople, KodDepot, s_M, trv1, iml2, KodFirm, KodShop, KodSite)
        trv1 = Nothing
        iml2 = Nothing
    End Sub
    ''' <summary>
    ''' Same sequence as compare_Place, except that the person code is taken from the row and the
    ''' place code is the placeholder.
    ''' </summary>
    Private Sub compare_People(ByRef trv As TreeView, ByVal iml1 As ImageList, ByVal dr As DataRow, ByRef trvDev As TreeView, ByRef trvDev1 As TreeView, ByRef trvDev2 As TreeView, ByRef trvDev3 As TreeView, ByRef imlDev As ImageList, ByVal s_M As String)
        If trv.GetNodeCount(False) <= 0 Then Exit Sub
        Dim KodPlace As String = "xxx"
        Dim KodPeople As String = dr("fldKodPeople")
        Dim KodDepot As String = "xxx"
        Dim KodFirm As String = dr("fldKodFirm")
        Dim KodShop As String = dr("fldKodShop")
        Dim KodSite As String = dr("fldKodSite")
        Dim trv1 As TreeView = trv
        Dim iml2 As ImageList = iml1
        PInvNom = EmptyString : PBillNom = EmptyString : PBillDate = EmptyString : PWayBillNom = EmptyString : PWayBillDate = EmptyString : PKodSupplier = tblCommand1("select top 1 fldKodSupplier from tblSprSupplier order by fldName") : PKodPayer = tblCommand1("select top 1 fldKodFirm from tblSprFirm order by fldName") : PKodAdd = tblCommand1("select top 1 fldKodAdd from tblSprDop order by fldNameDop") : PPayNom = EmptyString : PPayDate = EmptyString : PKodPlacing = tblCommand1("select top 1 fldKodPlacing from tblSprPlacing order by fldName") : PKodState = tblCommand1("select top 1 fldKodState from tblSprState order by fldName") : PKodDriver = tblCommand1("select top 1 fldKodDriver from tblSprDriver order by fldName") : PKodLiquidate = tblCommand1("select top 1 fldKodLiquidate from tblSprLiquidate order by fldName") : PDatePost = Today : PDatePlacing = Today
        compare_Device(trvDev, trvDev1, trvDev2, trvDev3, imlDev, KodPlace, KodPeople, KodDepot, s_M, trv1, iml2, KodFirm, KodShop, KodSite)
        trv1 = Nothing
        iml2 = Nothing
    End Sub
    ''' <summary>
    ''' The steps run in a fixed order. First the existing devices are loaded into trv, then the
    ''' imported tree is copied into trv1, then trv2 and trv3 are filled by comparison. Only after
    ''' the results are reported are devices added or deleted.
    ''' </summary>
    Private Sub compare_Device(ByRef trv As TreeView, ByRef trv1 As TreeView, ByRef trv2 As TreeView, ByRef trv3 As TreeView, ByRef iml As ImageList, ByRef KodPlace As String, ByRef KodPeople As String, ByRef KodDepot As String, ByVal s_m As String, ByRef ProgTree As TreeView, ByRef ImgProg As ImageList, ByVal KodFirm As String, ByVal KodShop As String, ByVal KodSite As String)
        ' These S* values must be set before add_devv and dele_D run further down.
        SInvNom = PInvNom : SBillNom = PBillNom : SBillDate = PBillDate : SWayBillNom = PWayBillNom : SWayBillDate = PWayBillDate : SKodSupplier = PKodSupplier : SKodPayer = PKodPayer : SKodAdd = PKodAdd : SPayNom = PPayNom : SPayDate = PPayDate : SKodPlacing = PKodPlacing : SKodState = PKodState : SKodDriver = PKodDriver : SKodLiquidate = PKodLiquidate : SDatePost = PDatePost : SDatePlacing = PDatePlacing 'Присвоение значений для вызова приходного ордера
        trv.ImageList = iml
        add_dev(trv, KodPlace, KodPeople, KodDepot)
        If Not ImgProg Is Nothing Then
            trv1.ImageList = ImgProg : trv2.ImageList = ImgProg
        End If
        ' A null program tree leaves trv1 without copied nodes; the comparison still runs.
        If Not ProgTree Is Nothing Then Call set_copy(Nothing, Nothing, trv1, ProgTree)
        Call compare_Dev(Nothing, trv, trv1, trv2, trv3)
        ' Must follow set_copy, because trv3 is filled with the devices in trv that compare_DevM1
        ' cannot match in trv1.
        Call compare_DevM(Nothing, trv, trv3, trv1)
        ' Each chained If raises Say only when all its conditions hold. The Boolean argument
        ' repeats PDeviceNotFoundAdd, so exactly one of these two lines fires when trv2 has nodes.
        If PDeviceNotFoundMag = True Then If PDeviceNotFoundAdd = True Then If trv2.GetNodeCount(False) > 0 Then RaiseEvent Say("00003", KodPlace, KodPeople, s_m, s28, True, trv2, Nothing, Nothing, Nothing)
        If PDeviceNotFoundMag = True Then If PDeviceNotFoundAdd = False Then If trv2.GetNodeCount(False) > 0 Then RaiseEvent Say("00003", KodPlace, KodPeople, s_m, s28, False, trv2, Nothing, Nothing, Nothing)
        ' Code "00011" is raised whenever both result trees are empty, whatever the flags are set
        ' to.
        If trv2.GetNodeCount(False) = 0 And trv3.GetNodeCount(False) = 0 Then
            RaiseEvent Say("00011", KodPlace, KodPeople, s_m, s29, False, Nothing, Nothing, Nothing, Nothing)
        End If
        ' Adding is controlled only by PDeviceNotFoundAdd, so it runs even when reporting via
        ' PDeviceNotFoundMag is off.
        If PDeviceNotFoundAdd = True Then Call add_devv(True, KodPlace, KodPeople, KodDepot, trv2, trv, KodFirm, KodShop, KodSite, ImgProg)
        If PDeviceNotMag = True Then If PDeviceNotDelete = True Then If trv3.GetNodeCount(False) > 0 Then RaiseEvent Say("00004", KodPlace, KodPeople, s_m, s30, True, Nothing, trv3, Nothing, Nothing)
        If PDeviceNotMag = True Then If PDeviceNotDelete = False Then If trv3.GetNodeCount(False) > 0 Then RaiseEvent Say("00004", KodPlace, KodPeople, s_m, s30, False, Nothing, trv3, Nothing, Nothing)
        ' Deletion likewise depends only on PDeviceNotDelete, independently of PDeviceNotMag.
        If PDeviceNotDelete = True Then Call dele_D(False, trv3, trv)
    End Sub
    ''' <summary>
    ''' Recursively copies ProgTree into trv1 and marks every copy as checked. The first call passes
    ''' t and tt as Nothing, which starts from the root nodes and adds the copies as roots of trv1.
    ''' Each recursive call passes the source node and its copy, so children attach under the copy.
    ''' </summary>
    Private Sub set_copy(ByRef t As MytreeNode, ByRef tt As MytreeNode, ByRef trv1 As TreeView, ByRef ProgTree As TreeView)
        If t Is Nothing Then
            For Each t1 As MytreeNode In ProgTree.Nodes
                Dim tmp As New MytreeNode
                tmp.Text = t1.Text
                tmp.Tag = t1.Tag
                tmp.ImageIndex = t1.ImageIndex
                tmp.SelectedImageIndex = t1.SelectedImageIndex
                tmp.TrClone(t1)
                ' Children are copied into tmp before tmp is attached, so each subtree is complete
                ' when it is added.
                set_copy(t1, tmp, trv1, ProgTree)
                tmp.Checked = True
                If tt Is Nothing Then trv1.Nodes.Add(tmp) Else tt.Nodes.Add(tmp)
            Next
        Else
            For Each t1 As MytreeNode In t.Nodes
                Dim tmp As New MytreeNode
                tmp.Text = t1.Text
                tmp.Tag = t1.Tag
                tmp.ImageIndex = t1.ImageIndex
                tmp.SelectedImageIndex = t1.SelectedImageIndex
                tmp.TrClone(t1)
                set_copy(t1, tmp, trv1, ProgTree)
                tmp.Checked = True
                If tt Is Nothing Then trv1.Nodes.Add(tmp) Else tt.Nodes.Add(tmp)
            Next
        End If

    End Sub
    ''' <summary>
    ''' Walks every node of trv at every depth and adds a checked clone to trv3 for each device that
    ''' compare_DevM1 cannot find in trv1.
    ''' </summary>
    Private Sub compare_DevM(ByVal t As MDev, ByRef trv As TreeView, ByRef trv3 As TreeView, ByRef trv1 As TreeView) 'delete from device if device delete
        If t Is Nothing Then

            For Each t1 As MDev In trv.Nodes
                If Not compare_DevM1(Nothing, t1, trv1) Then
                    Dim tmp As MDev
                    tmp = t1.Clone
                    tmp.KodDevice = t1.KodDevice
                    tmp.SKodDevice1 = t1.SKodDevice1
                    tmp.SType = t1.SType
                    tmp.SModel = t1.SModel
                    tmp.SSerNom = t1.SSerNom
                    ' ttt keeps a link to the original node in trv, so later steps can reach the
                    ' device the clone stands for.
                    tmp.ttt = t1
                    ' Child nodes are removed from the clone, so trv3 stays a flat list. Unmatched
                    ' nested devices still get their own entries through the recursive call below.
                    If tmp.GetNodeCount(False) > 0 Then tmp.Nodes.Clear()
                    tmp.Checked = True
                    trv3.Nodes.Add(tmp)
                End If

                ' Recursion runs whether or not the parent matched, so an unmatched child of a
                ' matched device is still collected.
                Call compare_DevM(t1, trv, trv3, trv1)
            Next

        Else
            For Each t1 As MDev In t.Nodes
                If Not compare_DevM1(Nothing, t1, trv1) Then
                    Dim tmp As MDev
                    tmp = t1.Clone
                    tmp.KodDevice = t1.KodDevice
                    tmp.SKodDevice1 = t1.SKodDevice1
                    tmp.SType = t1.SType
                    tmp.SModel = t1.SModel
                    tmp.SSerNom = t1.SSerNom
                    tmp.ttt = t1
                    If tmp.GetNodeCount(False) > 0 Then tmp.Nodes.Clear()
                    tmp.Checked = True
                    trv3.Nodes.Add(tmp)
                End If
                Call compare_DevM(t1, trv, trv3, trv1)
            Next

        End If

    End Sub

End Class
