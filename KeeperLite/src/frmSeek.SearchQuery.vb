' Builds SQL condition fragments for a device search from the form's combos, check boxes, text
' fields and two tree views, then opens the result list. btnList_Click first appends conditions on
' device columns, copies them into s_where2 and s_where3, and then adds separate place, people,
' depot, MOL and service conditions to s_where1 through s_where5. These strings and the date
' bounds stay in form-level fields, and frmList is created without arguments. add_kod, add_kod3,
' add_kod1 and add_text each append " and condition" to a ByRef string, so every fragment grows in
' call order. The picker buttons store a chosen code in a text box Tag, and the search reads that
' Tag later.
Partial Public Class frmSeek
    Inherits Parent

    ''' <summary>
    ''' The order of steps matters here: conditions on device columns are appended before the copy
    ''' into s_where2 and s_where3, so all three fragments share them; conditions on firm, shop,
    ''' site, place, people and depot are added to each fragment afterwards.
    ''' </summary>
    Private Sub btnList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnList.Click
        Dim frmFound As frmList
        Dim s_KodTypeTree, s_KodModelTree, s_KodPlaceTree, s_KodPeopleTree, s_Depot, s_KodDevice As String
        Dim s2 As String

        Cursor = Cursors.WaitCursor
        ' ToShortDateString followed by CDate drops the time of day from each picker value. An
        ' unchecked lower-bound picker falls back to d_Def, while the upper bounds are always
        ' taken.
        If txtDatePost.Checked = True Then d_x1 = CDate(txtDatePost.Value.ToShortDateString) Else d_x1 = d_Def
        d_x2 = CDate(txtDatePost1.Value.ToShortDateString)
        If txtDatePlacing.Checked = True Then d_x1_r = CDate(txtDatePlacing.Value.ToShortDateString) Else d_x1_r = d_Def
        d_x2_r = CDate(txtDatePlacing1.Value.ToShortDateString)

        s_where1 = ""

        ' add_kod3 filters only when its companion check box is ticked. The payer combo uses
        ' add_kod instead, which has no check box and reads the array one position lower.
        add_kod3(s_where1, cmbSupp, "tblDevice.fldKodSupplier", arrSupp, cSupp)
        add_kod3(s_where1, cmbDriver, "tbldevice.fldKodDriver", arrDriver, cDriver)
        add_kod3(s_where1, cmbLiquidate, "tbldevice.fldKodLiquidate", arrLiquidate, cLiquidate)
        add_kod(s_where1, cmbPayer, "tbldevice.fldKodpayer", arrPayer)
        add_kod3(s_where1, cmbState, "tbldevice.fldKodState", arrState, cState)
        add_kod3(s_where1, cmbAdd, "tbldevice.fldKodAdd", arrAdd, cDop)
        add_kod3(s_where1, cmbPlacing, "tbldevice.fldKodPlacing", arrPlacing, cPlacing)

        ' A ticked CheckSerNom asks for an exact match (kind "0"). Otherwise kind "6" builds a
        ' substring match, so "AB12" becomes fldSerNom LIKE '%AB12%'. The inventory number follows
        ' the same rule.
        If CheckSerNom.Checked = True Then add_text(s_where1, "tblDevice.fldSerNom", cSerNom, txtSerNom, "0") _
        Else add_text(s_where1, "tblDevice.fldSerNom", cSerNom, txtSerNom, "6")
        If CheckInvNom.Checked = True Then add_text(s_where1, "tblDevice.fldInvNom", cInvNom, txtInvNom, "0") _
        Else add_text(s_where1, "tblDevice.fldInvNom", cInvNom, txtInvNom, "6")

        add_text(s_where1, "tblDevice.fldBillNom", cBillNom, txtBillNom, "0")
        add_text(s_where1, "tblDevice.fldWayBillNom", cWayBillNom, txtWayBillNom, "0")
        add_text(s_where1, "tblDevice.fldPayNom", cPayNom, txtPayNom, "0")

        ' Date fields pass the string returned by Add_RecDate rather than the control, which is
        ' why kind "5" trims c itself instead of c.text.
        add_text(s_where1, "tblDevice.fldBillDate", cBillDate, Add_RecDate(txtBillDate), "5")
        add_text(s_where1, "tblDevice.fldWayBillDate", cWayBillDate, Add_RecDate(txtWayBillDate), "5")
        add_text(s_where1, "tblDevice.fldPayDate", cPayDate, Add_RecDate(txtPayDate), "5")

        add_text(s_where1, "tblDevice.fldGarNom", cGarNom, txtGarNom, "0")
        add_text(s_where1, "tblDevice.fldGarDate", cGarDate, Add_RecDate(txtGarDate), "5")
        add_text(s_where1, "tblDevice.fldGarPeriod", cGarPeriod, txtGarPeriod, "0")
        add_text(s_where1, "tblDevice.fldGarTo", cGarTo, Add_RecDate(txtGarTo), "5")

        add_text(s_where1, "tblDevice.fldMakeDate", cMakeDate, Add_RecDate(txtMakeDate), "5")
        add_text(s_where1, "tblDevice.fldLiquidate", cLiquidate, Add_RecDate(txtLiquidate), "5")

        add_text(s_where1, "tblDevice.fldFioPlacing", cFioPlacing, txtFioPlacing, "0")
        add_text(s_where1, "tblDevice.fldProf", cProf, txtProf, "0")

        add_text(s_where1, "tblDevice.fldNote", cNote, txtNote, "0")

        add_text(s_where1, "tblDevice.fldPrice", cPrice, txtPrice, "1")
        add_text(s_where1, "tblDevice.fldCourseU", cCourseU, txtCourseU, "1")
        add_text(s_where1, "tblDevice.fldPriceU", cPriceU, txtPriceU, "1")

        add_text(s_where1, "tblDevice.fldKompl", cKompl, ckbKompl, "2")
        add_text(s_where1, "tblDevice.fldMove", cMove, ckbMove, "2")
        add_text(s_where1, "tblDevice.fldRas", cRas, ckbRas, "2")

        ' Both copies are taken at this point, so the people and depot fragments carry every
        ' device condition above but none of the place-specific ones added below.
        s_where2 = s_where1
        s_where3 = s_where1


        add_kod(s_where1, cmbFirm, "tblSprFirm.fldKodFirm", arrFirm)
        add_kod(s_where1, CmbShop, "tblSprShop.fldKodShop", arrShop)
        add_kod(s_where1, cmbSite, "tblSite.fldKodSite", arrSite)

        ' txtPlace.Tag holds the code stored by the place picker in Button10_Click, and it is
        ' placed inside the quoted literal as it stands.
        If cPlace.Checked = True Then s_where1 = s_where1 + " and tblSprPlace.fldKodPlace='" + txtPlace.Tag + "' "

        add_kod(s_where2, cmbFirm, "tblSprFirm.fldKodFirm", arrFirm)
        add_kod(s_where2, CmbShop, "tblSprShop.fldKodShop", arrShop)
        add_kod(s_where2, cmbSite, "tblSite.fldKodSite", arrSite)

        If cPeople.Checked = True Then s_where2 = s_where2 + " and tblSprPeople.fldKodPeople='" + txtPeople.Tag + "' "

        ' The depot fragment uses add_kod1, which maps combo index n to arr(n-2); for example,
        ' SelectedIndex 3 reads arr(1).
        add_kod1(s_where3, cmbDepot, "tblSprDepot.fldKodDepot", arrDepot)

        ' Both strings are reset on every search, so clearing a check box drops an earlier MOL or
        ' service condition.
        s_where4 = "" : s_where5 = ""
        If cPeopleMol.Checked = True Then s_where4 = " and tblDeviceMolPeople.fldKodPeopleM='" + txtPeopleMol.Tag + "' "
        If cPeopleService.Checked = True Then s_where5 = " and tblDeviceServicePeople.fldKodPeopleV='" + txtPeopleService.Tag + "' "


        s_KodTypeTree = ""
        s_KodModelTree = ""
        s_KodDevice = ""
        s_KodPlaceTree = ""
        s_KodPeopleTree = ""
        s_Depot = ""
        ss = ""
        ' find_check walks trv and fills the six ByRef strings with condition fragments, and test
        ' receives all of them before they are inspected below.
        find_check(trv, Nothing, s_KodTypeTree, s_KodModelTree, s_KodDevice, s_KodPlaceTree, s_KodPeopleTree, s_Depot)

        test(s_KodTypeTree, s_KodModelTree, s_KodDevice, s_KodPlaceTree, s_KodPeopleTree, s_Depot)

        ' Suppose the tree has some selection but nothing in the type, model or device branches.
        ' Then each empty place or people fragment is forced to match the code 'xxx', the value
        ' the form uses for "nothing chosen", instead of staying unrestricted. The depot fragment
        ' is forced the same way whenever any tree selection exists.
        If (s_KodTypeTree <> "" Or s_KodModelTree <> "" Or s_KodDevice <> "" Or s_KodPlaceTree <> "" Or s_KodPeopleTree <> "" Or s_Depot <> "") Then
            If (s_KodTypeTree = "" And s_KodModelTree = "" And s_KodDevice = "") Then
                If s_KodPlaceTree = "" Then s_KodPlaceTree = " AND tblSprPlace.fldKodPlace='xxx' "
                If s_KodPeopleTree = "" Then s_KodPeopleTree = " AND tblSprPeople.fldKodPeople='xxx' "
            End If
            If s_Depot = "" Then s_Depot = " AND tblSprDepot.fldKodDepot='xxx' "
        End If
        s2 = ""
        ' get_Dev reads trv1 and puts its type and model conditions into s2, which all three
        ' fragments receive.
        get_Dev(trv1, s2, "tblSprType", "tblSprModel")
        ' s_where1 takes the place-tree conditions and s_where2 takes the people-tree ones.
        ' s_where3 gets neither and receives only the depot condition.
        s_where1 = s_where1 + s_KodTypeTree + s_KodModelTree + s_KodDevice + s_KodPlaceTree + s2
        s_where2 = s_where2 + s_KodTypeTree + s_KodModelTree + s_KodDevice + s_KodPeopleTree + s2
        s_where3 = s_where3 + s_Depot + s2

        ' These form-level values are set before frmList is built, because it is constructed
        ' without arguments.
        StrKodOrder = "xxx"
        PEnableGar = False
        frmFound = New frmList

        ' With EnableSeekDeviceF off, the list opens modelessly under this form's owner, or under
        ' this form if there is no owner. Otherwise EnableTestRas is copied from EnableTestRasF
        ' and the list opens modally.
        If EnableSeekDeviceF = False Then
            If Owner IsNot Nothing Then frmFound.Show(Owner) Else frmFound.Show(Me)
        Else
            EnableTestRas = EnableTestRasF
            frmFound.ShowDialog(Me)
        End If

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Builds a device filter like btnList_Click, but s_where1 starts from conditions read directly
    ''' from the top two levels of trv1. Every combo goes through add_kod with no check box gate,
    ''' serial and inventory numbers use exact matches, and no form is opened. At the end the place,
    ''' people, device and depot codes are reset to 'xxx'.
    ''' </summary>
    Private Sub btnTree_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i, j, k1, k2, k As Integer
        Dim ss1 As String
        Dim s0, s1 As String
        Dim s2 As String = ""

        strWhere = ""
        s0 = ""
        If trv1.GetNodeCount(False) = 0 Then GoTo lbll

        ' k1 counts checked types so far, and k2 counts checked types and models so far. k counts
        ' checked models under the current type only. The separator ss1 is chosen from these three
        ' counts.
        k1 = 0 : k2 = 0
        For i = 0 To trv1.GetNodeCount(False) - 1
            s1 = "" : s2 = "" : k = 0
            If trv1.Nodes(i).Checked = True Then k1 = k1 + 1 : k2 = k2 + 1 : s1 = s1 + " tblSprType.fldNameType='" + trv1.Nodes(i).Text + "'"

            If trv1.Nodes(i).GetNodeCount(False) > 0 Then
                s2 = ""
                k = 0
                For j = 0 To trv1.Nodes(i).GetNodeCount(False) - 1
                    ' Checked models under one type are joined with " or " into s2. k is reset for
                    ' each type, so the first checked model under each type gets no separator.
                    If trv1.Nodes(i).Nodes(j).Checked = True Then k = k + 1 : k2 = k2 + 1 : If k <= 1 Then s2 = s2 + " tblSprModel.fldNameModel='" + trv1.Nodes(i).Nodes(j).Text + "'" _
                          Else s2 = s2 + " or tblSprModel.fldNameModel='" + trv1.Nodes(i).Nodes(j).Text + "'"
                Next

            End If
            ' Worked trace: type A is checked with its model m1 checked, then type B is checked
            ' alone. On the first pass k1=1 and k2=2, so ss1 stays empty and s0 becomes "(( A) and
            ' ( m1))"; k2>1 then sets ss1 to " or ". On the second pass k1=2, so ss1 is " or " and
            ' s0 gains " or  tblSprType.fldNameType='B'".
            If k1 <= 1 Then ss1 = "" Else ss1 = " or "
            If Len(s1) > 0 And Len(s2) > 0 Then
                If Trim(s0).Length > 0 And Trim(ss1).Length = 0 Then ss1 = " or "
                s0 = s0 + ss1 + "((" + s1 + ") and (" + s2 + "))"
            End If
            If k1 <= 1 And k2 > 1 Then ss1 = " or "
            If k1 < 1 And k > 1 Then ss1 = " "
            If Len(s1) > 0 And Len(s2) = 0 Then s0 = s0 + ss1 + s1

            If Len(s1) = 0 And Len(s2) > 0 Then
                If Trim(s0).Length > 0 And Trim(ss1).Length = 0 Then ss1 = " or "
                s0 = s0 + ss1 + "(" + s2 + ")"
            End If
        Next

lbll:
        ' A non-empty result is wrapped as " and ( ... )", so it can lead s_where1 the same way
        ' the appended conditions do.
        If Trim(s0) <> "" Then s0 = " and ( " + s0 + " )"

        If txtDatePost.Checked = True Then d_x1 = CDate(txtDatePost.Value.ToShortDateString) Else d_x1 = d_Def
        d_x2 = CDate(txtDatePost1.Value.ToShortDateString)
        If txtDatePlacing.Checked = True Then d_x1_r = CDate(txtDatePlacing.Value.ToShortDateString) Else d_x1_r = d_Def
        d_x2_r = CDate(txtDatePlacing1.Value.ToShortDateString)

        s_where1 = s0

        add_kod(s_where1, cmbSupp, "tbldevice.fldKodSupplier", arrSupp)
        add_kod(s_where1, cmbDriver, "tbldevice.fldKodDriver", arrDriver)
        add_kod(s_where1, cmbLiquidate, "tbldevice.fldKodLiquidate", arrLiquidate)
        add_kod(s_where1, cmbPayer, "tbldevice.fldKodpayer", arrPayer)
        add_kod(s_where1, cmbState, "tbldevice.fldKodState", arrState)
        add_kod(s_where1, cmbAdd, "tbldevice.fldKodAdd", arrAdd)
        add_kod(s_where1, cmbPlacing, "tbldevice.fldKodPlacing", arrPlacing)

        add_text(s_where1, "tblDevice.fldSerNom", cSerNom, txtSerNom, "0")
        add_text(s_where1, "tblDevice.fldInvNom", cInvNom, txtInvNom, "0")
        add_text(s_where1, "tblDevice.fldBillNom", cBillNom, txtBillNom, "0")
        add_text(s_where1, "tblDevice.fldWayBillNom", cWayBillNom, txtWayBillNom, "0")
        add_text(s_where1, "tblDevice.fldPayNom", cPayNom, txtPayNom, "0")

        add_text(s_where1, "tblDevice.fldBillDate", cBillDate, Add_RecDate(txtBillDate), "5")
        add_text(s_where1, "tblDevice.fldWayBillDate", cWayBillDate, Add_RecDate(txtWayBillDate), "5")
        add_text(s_where1, "tblDevice.fldPayDate", cPayDate, Add_RecDate(txtPayDate), "5")

        add_text(s_where1, "tblDevice.fldGarNom", cGarNom, txtGarNom, "0")
        add_text(s_where1, "tblDevice.fldGarDate", cGarDate, Add_RecDate(txtGarDate), "5")
        add_text(s_where1, "tblDevice.fldGarPeriod", cGarPeriod, txtGarPeriod, "0")
        add_text(s_where1, "tblDevice.fldGarTo", cGarTo, Add_RecDate(txtGarTo), "5")


        add_text(s_where1, "tblDevice.fldMakeDate", cMakeDate, Add_RecDate(txtMakeDate), "5")
        add_text(s_where1, "tblDevice.fldLiquidate", cLiquidate, Add_RecDate(txtLiquidate), "5")

        add_text(s_where1, "tblDevice.fldFioPlacing", cFioPlacing, txtFioPlacing, "0")
        add_text(s_where1, "tblDevice.fldProf", cProf, txtProf, "0")

        add_text(s_where1, "tblDevice.fldNote", cNote, txtNote, "0")

        add_text(s_where1, "tblDevice.fldPrice", cPrice, txtPrice, "1")
        add_text(s_where1, "tblDevice.fldCourseU", cCourseU, txtCourseU, "1")
        add_text(s_where1, "tblDevice.fldPriceU", cPriceU, txtPriceU, "1")

        add_text(s_where1, "tblDevice.fldKompl", cKompl, ckbKompl, "2")
        add_text(s_where1, "tblDevice.fldMove", cMove, ckbMove, "2")
        add_text(s_where1, "tblDevice.fldRas", cRas, ckbRas, "2")

        s_where2 = s_where1
        s_where3 = s_where1

        add_kod(s_where1, cmbFirm, "tblSprFirm.fldKodFirm", arrFirm)
        add_kod(s_where1, CmbShop, "tblSprShop.fldKodShop", arrShop)
        add_kod(s_where1, cmbSite, "tblSite.fldKodSite", arrSite)

        add_kod(s_where2, cmbFirm, "tblSprFirm.fldKodFirm", arrFirm)
        add_kod(s_where2, CmbShop, "tblSprShop.fldKodShop", arrShop)
        add_kod(s_where2, cmbSite, "tblSite.fldKodSite", arrSite)

        add_kod1(s_where3, cmbDepot, "tblSprDepot.fldKodDepot", arrDepot)
        strKodPlace = "xxx" : strKodPeople = "xxx" : strKodDevice = "xxx" : strKodDepot = "xxx"
    End Sub


    ''' <summary>
    ''' No condition is added when the combo is empty or its selected item equals s. An item equal
    ''' to ss compares the field to 'xxx'. Any other item maps combo index n to arr(n-1); for
    ''' example, SelectedIndex 2 reads arr(1).
    ''' </summary>
    Private Sub add_kod(ByRef sz As String, ByVal cmb As ComboBox, ByVal sf As String, ByRef arr() As String)
        If cmb.Items.Count > 0 AndAlso (cmb.SelectedItem <> s) Then
            If (cmb.SelectedItem <> ss) Then
                sz = sz + " and " + sf + "='" + arr(cmb.SelectedIndex - 1) + "' "
            Else
                sz = sz + " and " + sf + "='xxx' "
            End If

        End If
    End Sub

    ''' <summary>
    ''' Follows the same rules as add_kod, but only when ccc is ticked, and it reads arr at the
    ''' combo's own index with no offset.
    ''' </summary>
    Private Sub add_kod3(ByRef sz As String, ByVal cmb As ComboBox, ByVal sf As String, ByRef arr() As String, ByVal ccc As CheckBox)
        If ccc.Checked = True AndAlso cmb.Items.Count > 0 AndAlso cmb.SelectedItem <> s Then
            If cmb.SelectedItem <> ss Then
                sz = sz + " and " + sf + "='" + arr(cmb.SelectedIndex) + "' "
            Else
                sz = sz + " and " + sf + "='xxx' "
            End If
        End If
    End Sub

    Private Sub add_kod1(ByRef sz As String, ByVal cmb As ComboBox, ByVal sf As String, ByRef arr() As String)
        If cmb.Items.Count > 0 AndAlso (cmb.SelectedItem <> s) Then
            If cmb.SelectedItem <> ss Then
                sz = sz + " and " + sf + "='" + arr(cmb.SelectedIndex - 2) + "' "
            Else
                sz = sz + " and " + sf + "='xxx' "
            End If


        End If
    End Sub

    ''' <summary>
    ''' Nothing is appended while ck is unticked. kod chooses the literal form: "0" and "6" trim the
    ''' text and double single quotes, "1" goes through number_literal, and "2" writes True or False
    ''' from c.checked. "5" expects c to already be a string.
    ''' </summary>
    Private Sub add_text(ByRef sz As String, ByVal sf As String, ByVal ck As CheckBox, ByVal c As Object, ByVal kod As String)
        Dim str1 As String
        str1 = ""
        If ck.Checked = True Then
            Select Case kod
                Case "0" : str1 = sf + "='" + Replace(Trim(c.text), "'", "''") + "' "
                Case "1" : str1 = sf + "=" + number_literal(Trim(c.text)) + " "
                Case "2" : str1 = sf + "=" + c.checked.ToString + " "
                Case "5" : str1 = sf + "='" + Trim(c) + "' "
                Case "6" : str1 = sf + " LIKE '%" + Replace(Trim(c.text), "'", "''") + "%' "
            End Select
            sz = sz + " and " + str1
        End If
    End Sub

    ''' <summary>
    ''' Parses with the invariant culture first, then the current culture, and always writes the
    ''' invariant form. With a comma-decimal culture, "1,5" fails the invariant Float parse because
    ''' thousands separators are not allowed, then parses as 1.5 and returns "1.5". Text that
    ''' neither culture accepts becomes NULL.
    ''' </summary>
    Private Function number_literal(ByVal txt As String) As String
        Dim d As Decimal
        If Decimal.TryParse(txt, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.InvariantCulture, d) _
            OrElse Decimal.TryParse(txt, System.Globalization.NumberStyles.Float, System.Globalization.CultureInfo.CurrentCulture, d) Then
            Return d.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If
        Return "NULL"
    End Function

    ''' <summary>
    ''' test_int checks each numeric text box when focus leaves it, before add_text reads the box as
    ''' kind "1".
    ''' </summary>
    Private Sub txtPrice_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.Leave
        test_int(txtPrice)

    End Sub
    Private Sub txtCourseU_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCourseU.Leave
        test_int(txtCourseU)

    End Sub
    Private Sub txtPriceU_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPriceU.Leave
        test_int(txtPriceU)

    End Sub


    Private Sub Button1_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs)
        trv1.ExpandAll()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs)
        trv1.CollapseAll()
    End Sub

    ''' <summary>
    ''' The current Tag is passed through strKodPeople so the picker can start from it; when the Tag
    ''' is 'xxx', strKodPeople keeps whatever it held before. The result is copied back only if
    ''' enable_SelectPeople is set and the code is not 'xxx'. The Tag then feeds the people
    ''' condition in btnList_Click.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Cursor = Cursors.WaitCursor
        If txtPeople.Tag <> "xxx" Then strKodPeople = txtPeople.Tag
        Dim frm As New frmShowPeople
        frm.ShowDialog(Me)

        If enable_SelectPeople = True And strKodPeople <> "xxx" Then txtPeople.Text = strTextPeople : txtPeople.Tag = strKodPeople
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same exchange as Button11_Click, but it fills txtPeopleMol, whose Tag feeds s_where4.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Cursor = Cursors.WaitCursor
        If txtPeopleMol.Tag <> "xxx" Then strKodPeople = txtPeopleMol.Tag
        Dim frm As New frmShowPeople
        frm.ShowDialog(Me)

        If enable_SelectPeople = True And strKodPeople <> "xxx" Then txtPeopleMol.Text = strTextPeople : txtPeopleMol.Tag = strKodPeople
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same exchange, but it fills txtPeopleService, whose Tag feeds s_where5.
    ''' </summary>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        Cursor = Cursors.WaitCursor
        If txtPeopleService.Tag <> "xxx" Then strKodPeople = txtPeopleService.Tag
        Dim frm As New frmShowPeople
        frm.ShowDialog(Me)

        If enable_SelectPeople = True And strKodPeople <> "xxx" Then txtPeopleService.Text = strTextPeople : txtPeopleService.Tag = strKodPeople
        Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Uses the place picker with strKodPlace, strTextPlace and enable_SelectPlace in the same way.
    ''' The Tag it sets becomes the place condition on s_where1.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Cursor = Cursors.WaitCursor
        If txtPlace.Tag <> "xxx" Then strKodPlace = txtPlace.Tag
        Dim frm As New frmShowPlace
        frm.ShowDialog(Me)

        If enable_SelectPlace = True And strKodPlace <> "xxx" Then txtPlace.Text = strTextPlace : txtPlace.Tag = strKodPlace
        Cursor = Cursors.Default
    End Sub

End Class
