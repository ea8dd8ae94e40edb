' Builds a device presence report, filtered by what the user picks in two trees and some option
' controls. In trv2 the user checks places, employees or depots, and in trv1 types and models;
' radio buttons set the processing mode and the sort order; optional checkboxes filter by state,
' inventory number and serial number. fill_ds turns these choices into one three-part UNION ALL
' query over devices at workplaces, devices held by employees and devices in depots, and loads the
' result into ds as "tblDevice". The report path passes ds and the caption fields set in fill_ds
' to frmLine, and the preview path passes ds to frmShowSele, so fill_ds runs first in both. The
' constructor translates captions when Lang is "2" and loads the state lookup into cmbState and
' ArrState in the same row order.
Imports System.Data.OleDb

Public Class repo_SeleDeviceInv
    Inherits KeeperLite.Parent

    ''' <summary>
    ''' iml1 is attached to trv1 and iml2 to trv2 in init_comp, and each is passed to the routine
    ''' that refills its tree.
    ''' </summary>
    Private iml1 As New ImageList
    Private iml2 As New ImageList

    ''' <summary>
    ''' Node last pressed with the mouse in each tree; the MouseDown handlers set it and make it the
    ''' selected node.
    ''' </summary>
    Private mySelectedNode1 As TreeNode = Nothing
    Private mySelectedNode2 As TreeNode = Nothing

    Private odc As OleDbConnection
    ''' <summary>
    ''' ArrState(i) holds the fldKodState code of the row shown as cmbState item i, so the combo
    ''' index maps straight to a code. The loading loop assumes there are no more than 200001 state
    ''' rows.
    ''' </summary>
    Private ArrState(200000) As String
    ''' <summary>
    ''' da has its SQL text and parameters rebuilt on every fill_ds call; daState only loads the
    ''' state lookup into ds1.
    ''' </summary>
    Private da As OleDbDataAdapter
    Private daState As OleDbDataAdapter
    Private ds As New DataSet
    Private ds1 As New DataSet

    ''' <summary>
    ''' sSort, sProc, sProcF and sProcF1 hold the captions of the sort order, processing mode,
    ''' location choice and device choice, and are sent to the report as &amp;D_ parameters. sS
    ''' holds the ORDER BY column list.
    ''' </summary>
    Private sSort As String = ""
    Private sProc As String = ""
    Private sProcF As String = ""
    Private sProcF1 As String = ""
    Private sS As String = ""
    ''' <summary>
    ''' Default Russian texts for the empty-result message and its title; init_comp replaces them in
    ''' English mode.
    ''' </summary>
    Private s1 As String = "По Вашему запросу данные не найдены."
    Private s2 As String = "Внимание ..."

    Public Sub New()
        InitializeComponent()
        init_comp()
    End Sub

    Private Sub init_comp()
        ' Lang "2" switches every caption and tooltip to English; otherwise the designer texts
        ' stay.
        If Lang = "2" Then
            s1 = "By your query data are not found."
            s2 = s_err2

            Text = "Sheet of presence of devices"
            MenuItem5.Text = "Help"
            MenuItem3.Text = "Edit template"
            MenuItem1.Text = "Print report"

            GroupBox1.Text = " Processing "
            GroupBox2.Text = " Sorting "
            GroupBox8.Text = " Company, subdivision, department "
            GroupBox4.Text = " Type, model of the device "

            RadioButton4.Text = "All"
            RadioButton3.Text = "Devices on workplaces "
            RadioButton2.Text = "Equipment at employees"
            RadioButton7.Text = "Devices in warehouses"

            cState.Text = "Status"
            cInvNom.Text = "Invent. N"
            cSerNom.Text = "Serial number"
            cRas.Text = "To show components"

            RadioButton5.Text = "Type, model"
            RadioButton6.Text = "On location"
            RadioButton1.Text = "On organization, department"
            RadioButton8.Text = "On inventory number"

            CheckBox2.Text = "First symbol"
            CheckBox3.Text = "First symbol"

            ToolTip1.ToolTipTitle = "Purpose of the button"

            ToolTip1.SetToolTip(Button9, "Search")
            ToolTip1.SetToolTip(Button1, "Search")

            ToolTip1.SetToolTip(Button5, "Expand tree")
            ToolTip1.SetToolTip(Button4, "Collapse tree")
            ToolTip1.SetToolTip(Button3, "Refresh")

            ToolTip1.SetToolTip(Button8, "Expand tree")
            ToolTip1.SetToolTip(Button7, "Collapse tree")
            ToolTip1.SetToolTip(Button13, "Refresh")
            ToolTip1.SetToolTip(Button6, "Search in the list")
        End If

        trv1.ImageList = iml1
        trv2.ImageList = iml2

        txtInvNom.Text = EmptyString
        txtSerNom.Text = EmptyString

        ' RefrTxt runs when focus leaves either filter text box.
        AddHandler txtInvNom.Leave, AddressOf RefrTxt
        AddHandler txtSerNom.Leave, AddressOf RefrTxt

        ' The connection and both adapters are created only when TypeOfVersion is "0". The lookup
        ' loop below reads the tblSprState table that this Fill creates.
        If TypeOfVersion = "0" Then
            odc = New OleDbConnection(S_Con)

            da = New OleDbDataAdapter("", odc)

            daState = New OleDbDataAdapter("SELECT * FROM tblSprState ORDER BY fldName", odc)
            daState.Fill(ds1, "tblSprState")
        End If

        ' The combo items and ArrState are filled from the same rows in the same order (sorted by
        ' fldName), which keeps combo index j and ArrState(j) on the same state.
        Dim ra As DataRow
        Dim j As Integer = 0
        For Each ra In ds1.Tables("tblSprState").Rows
            cmbState.Items.Add(ra("fldName"))
            ArrState(j) = ra("fldKodState")
            j += 1
        Next ra

        ' Preselects the first state so that SelectedIndex points into ArrState when the state
        ' filter is used.
        If ds1.Tables("tblSprState").Rows.Count > 0 Then
            cmbState.SelectedIndex = 0
        End If

        ' Hands the print and edit-template menu items to fillItem with their click handlers and
        ' the "DeviceInv" key.
        fillItem(MenuItem1, AddressOf MenuItem2_Click, MenuItem3, AddressOf MenuItem4_Click, "DeviceInv")
    End Sub

    Private Sub trv1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trv1.MouseDown
        ' Selects the node under the pointer for any mouse button. A press on empty space returns
        ' Nothing and leaves the previous selection as it was.
        Me.mySelectedNode1 = trv1.GetNodeAt(e.X, e.Y)
        If (Not (Me.mySelectedNode1) Is Nothing) Then
            trv1.SelectedNode = Me.mySelectedNode1
        End If
    End Sub

    Private Sub trv2_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trv2.MouseDown
        Me.mySelectedNode2 = trv2.GetNodeAt(e.X, e.Y)
        If (Not (Me.mySelectedNode2) Is Nothing) Then
            trv2.SelectedNode = Me.mySelectedNode2
        End If
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' The tree stays hidden while all nodes expand, so it is redrawn once when shown again
        ' rather than node by node.
        trv1.Hide()
        trv1.ExpandAll()
        trv1.Show()
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        trv1.Hide()
        trv1.CollapseAll()
        trv1.Show()
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        ' Refreshes the type/model tree over the widest date range: from d_Def up to tomorrow, so
        ' today's records are included. The same range is given for both date pairs.
        Dim d1 As Date = d_Def
        Dim d2 As Date = Today.AddDays(1)
        Dim d11 As Date = d_Def
        Dim d22 As Date = Today.AddDays(1)

        fill_trvDevice(Me, trv1, iml1, d1, d2, d11, d22, False, "fldCheck")
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        seek_InTrv(TextBox1, trv1, CheckBox2)
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        trv2.Hide()
        trv2.ExpandAll()
        trv2.Show()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        trv2.Hide()
        trv2.CollapseAll()
        trv2.Show()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Rebuilds the location tree (trv2) with its picture boxes for depots and other node
        ' kinds.
        fill_trvX(Me, trv2, iml2, pctDepot, pct1, pct2, pct3, pct5, pct4, True)
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        seek_InTrv(TextBox2, trv2, CheckBox3)
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Me.Cursor = Cursors.WaitCursor
        ' Opens the state lookup editor for tblSprState. It receives cmbState and ArrState, so any
        ' change stays in the shared index-to-code mapping.
        ShowSprX("tblSprState", "fldKodState", "fldName", Me, cmbState, ArrState)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        ' The query runs first, and ds is then shared through PdsQ with the preview form.
        fill_ds()

        PdsQ = ds

        Dim f As New frmShowSele
        f.ShowDialog()
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The menu item's Tag holds the template key given to modifyXLT for editing the "List"
        ' template.
        modifyXLT(DirectCast(sender, ToolStripMenuItem).Tag, "List", True)
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        fill_ds()

        ' arrDop(3, 2) has rows 0 to 3 and columns 0 to 2. Column 0 holds the placeholder name,
        ' column 2 its value, and column 1 stays unset. iCountPar is the last row index, not the
        ' row count.
        Dim iCountPar As Integer = 3
        Dim arrDop(iCountPar, 2) As String

        arrDop(0, 0) = "&D_Sort"
        arrDop(0, 2) = sSort
        arrDop(1, 0) = "&D_Proc"
        arrDop(1, 2) = sProc

        arrDop(2, 0) = "&D_ProcF"
        arrDop(2, 2) = sProcF

        arrDop(3, 0) = "&D_ProcF1"
        arrDop(3, 2) = sProcF1

        ' The report window opens only when the query returned rows; otherwise the empty-result
        ' message is shown.
        If ds.Tables("tblDevice").Rows.Count > 0 Then
            Dim f As New frmLine
            GlPar = New At_ExcelPar(DirectCast(sender, ToolStripMenuItem).Tag, "List", ds, "tblDevice", 20, 20, False, 20, 20, arrDop, iCountPar, False, Me, "", "", "", "", 0, "", "", "", "", "", "", "", "")
            f.Text += " - " + Me.Text
            If PPMain IsNot Nothing Then
                f.Show(PPMain)
            Else
                f.Show(Me)
            End If
        Else
            MsgShow(Me, s1, 0, s2)
        End If
    End Sub

    Private Sub fill_ds()
        Me.Cursor = Cursors.WaitCursor
        Me.Refresh()
        ' Clears the previous result so that Fill does not add new rows to old ones.
        ds.Clear()
        Dim s_Dep, s_Place, s_Place1, s_People, s_People1, s_People2, s_Dev, s_Dev2, s_Dev1 As String
        Dim s_Place2 As String = ""

        Dim Firm, Shop, Site, Place, Full_Adr, Net_Name, Sup_Name As String

        s_Dep = ""
        s_Place = ""
        s_Place1 = ""
        s_People = ""
        s_People1 = ""
        s_People2 = ""
        s_Dev = ""
        s_Dev1 = ""
        s_Dev2 = ""
        sS = ""

        Firm = ""
        Shop = ""
        Site = ""
        Place = ""
        Full_Adr = ""
        Net_Name = ""

        ' find_check1 and test take the location-tree choices and fill the SQL fragment strings;
        ' the code below reads those strings afterwards. s_People filters the workplace branch,
        ' s_People1 the employee branch and s_People2 the depot branch.
        find_check1(trv2, Nothing, s_Dep, s_Place, s_Place1, s_People, s_People1, s_People2, Firm, Shop, Site, Place, Full_Adr, Net_Name)
        test(s_Dep, s_Place, s_Place1, s_People, s_People1, s_People2)

        ' Once any location is chosen, each UNION branch with nothing chosen gets an impossible
        ' 'xxx' key condition, so it returns no rows. Example: only an employee is checked.
        ' s_People1 is then set, s_Dep, s_Place and s_Place1 are empty, so the workplace branch
        ' gets fldKodPlace='xxx'. The depot branch gets fldKodDepot='xxx' because s_People2 is
        ' empty. Only that employee's devices remain.
        If s_Dep <> "" Or s_Place <> "" Or s_Place1 <> "" Or s_People <> "" Or s_People1 <> "" Or s_People2 <> "" Then
            If s_Dep = "" And s_Place = "" And s_Place1 = "" Then
                If s_People = "" Then
                    s_People = " AND tblSprPlace.fldKodPlace='xxx' "
                End If
                If s_People1 = "" Then
                    s_People1 = " AND tblSprPeople.fldKodPeople='xxx' "
                End If
            End If
            If s_People2 = "" Then
                s_People2 = " AND tblSprDepot.fldKodDepot='xxx' "
            End If
        End If

        ' Joins the non-empty location names with ", ". Example: Firm "A", Shop "", Site "B" gives
        ' "A, B". When every name is empty the caption is "-".
        If Firm <> "" Or Shop <> "" Or Site <> "" Or Place <> "" Or Full_Adr <> "" Or Net_Name <> "" Then
            sProcF = Firm
            If Shop <> "" Then
                sProcF += IIf(sProcF <> "", ", " + Shop, Shop)
            End If
            If Site <> "" Then
                sProcF += IIf(sProcF <> "", ", " + Site, Site)
            End If
            If Place <> "" Then
                sProcF += IIf(sProcF <> "", ", " + Place, Place)
            End If
            If Full_Adr <> "" Then
                sProcF += IIf(sProcF <> "", ", " + Full_Adr, Full_Adr)
            End If
            If Net_Name <> "" Then
                sProcF += IIf(sProcF <> "", ", " + Net_Name, Net_Name)
            End If
        Else
            sProcF = "-"
        End If

        s_Dev = ""
        sProcF1 = ""

        ' get_Dev1 reads the choices in the type/model tree into the s_Dev filter and the sProcF1
        ' caption; "-" stands for no choice.
        get_Dev1(trv1, s_Dev, sProcF1, "tblSprType", "tblSprModel")

        If sProcF1 = "" Then
            sProcF1 = "-"
        End If

        sS = ""

        ' Each sort option sets both its caption for the report and the column list used in the
        ' final ORDER BY. These are column aliases shared by all three branches.
        If RadioButton5.Checked Then
            sSort = RadioButton5.Text
            sS = " fldNameType, fldNameModel, fldInvNom "
        End If
        If RadioButton6.Checked Then
            sSort = RadioButton6.Text
            sS = " fldName, fldNameType, fldNameModel "
        End If
        If RadioButton1.Checked Then
            sSort = RadioButton1.Text
            sS = " fldNameFirm, fldNameShop, fldNameSite, fldName "
        End If
        If RadioButton8.Checked Then
            sSort = RadioButton8.Text
            sS = " fldInvNom, fldNameType, fldNameModel "
        End If

        Dim s_Proc As String = ""
        Dim s_Proc1 As String = ""
        Dim s_Proc2 As String = ""

        ' The processing mode keeps one branch by blanking the other two with 'xxx' key
        ' conditions. Example: "Devices on workplaces" blanks the employee and depot branches.
        ' "All" adds no condition.
        If RadioButton4.Checked Then
            sProc = RadioButton4.Text
        End If
        If RadioButton3.Checked Then
            sProc = RadioButton3.Text
            s_Proc1 = " AND tblSprPeople.fldKodPeople='xxx' "
            s_Proc2 = " AND tblSprDepot.fldKodDepot='xxx' "
        End If
        If RadioButton2.Checked Then
            sProc = RadioButton2.Text
            s_Proc = " AND tblSprPlace.fldKodPlace='xxx' "
            s_Proc2 = " AND tblSprDepot.fldKodDepot='xxx' "
        End If
        If RadioButton7.Checked Then
            sProc = RadioButton7.Text
            s_Proc = " AND tblSprPlace.fldKodPlace='xxx' "
            s_Proc1 = " AND tblSprPeople.fldKodPeople='xxx' "
        End If

        s_Dev1 = ""
        ' When components are not to be shown, every branch keeps only rows whose fldKodDevice1
        ' equals 'xxx'.
        If Not cRas.Checked Then
            s_Dev1 = " AND tblDevice.fldKodDevice1='xxx' "
        End If

        s_Dev2 = ""
        If cState.Checked Then
            ' The state, inventory-number and serial-number filters use positional ? placeholders,
            ' appended in that order in each of the three branches.
            s_Dev2 = " AND tblDevice.fldKodState=? "
        End If

        Dim s_InvNom As String = ""
        If cInvNom.Checked Then
            s_InvNom = " AND tblDevice.fldInvNom LIKE ? "
        End If

        Dim s_Place3 As String = ""
        If cSerNom.Checked Then
            s_Place3 = " AND tblDevice.fldSerNom LIKE ? "
        End If

        If TypeOfVersion = "0" Then
            ' OleDb binds parameters by position, not by name. The placeholders appear once per
            ' branch, so the same set is added three times, in the same state, inventory, serial
            ' order as in the SQL text. Example: state and serial filters on gives six parameters:
            ' State1, SerNom1, State2, SerNom2, State3, SerNom3.
            da.SelectCommand.Parameters.Clear()
            For iPart As Integer = 1 To 3
                If cState.Checked Then
                    ' Appending "" turns a Nothing code into an empty string before binding.
                    da.SelectCommand.Parameters.AddWithValue("@State" & iPart, ArrState(cmbState.SelectedIndex) & "")
                End If
                If cInvNom.Checked Then
                    ' The trimmed text is wrapped in % on both sides, so it matches anywhere in
                    ' the field. Example: "12" matches "A120".
                    da.SelectCommand.Parameters.AddWithValue("@InvNom" & iPart, "%" & txtInvNom.Text.Trim & "%")
                End If
                If cSerNom.Checked Then
                    da.SelectCommand.Parameters.AddWithValue("@SerNom" & iPart, "%" & txtSerNom.Text.Trim & "%")
                End If
            Next

            ' Workplace branch: the device joins its place, and the place joins site, shop and
            ' firm.
            da.SelectCommand.CommandText = "SELECT tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite, tblSprPlace.fldName as fldName, tblSprPlace.fldHar as fldHar, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldNetName, tblSprSupplier.fldName as fldNameSupplier, tblDevice.fldKodPlace, tblDevice.fldKodPeople, tblDevice.fldKodDepot, tblSprType.fldNameType, tblSprModel.fldNameModel, tblDevice.fldBillNom as fldBillNom, tblDevice.fldBillDate as fldBillDate, tblDevice.fldKodSupplier, tblDevice.fldFioPlacing, tblDevice.fldDatePlacing, tblDevice.fldInvNom, tblDevice.fldSerNom, tblDevice.fldPrice, tblDevice.fldPriceU, tblDevice.fldPrice2, tblDevice.fldPrice3, tblDevice.fldCourseU, tblDevice.fldKodDevice, tblSprState.fldName as fldNameState, tblSprPlacing.fldName as fldNamePlacing FROM tblDevice, tblSprState, tblSprPlacing, tblSprPlace, tblSprFirm, tblSprShop, tblSite, tblSprType, tblSprModel, tblSprSupplier WHERE tblDevice.fldKodState=tblSprState.fldKodState AND tblDevice.fldKodPlacing=tblSprPlacing.fldKodPlacing AND tblDevice.fldKodPlace=tblSprPlace.fldKodPlace AND tblSprPlace.fldKodSite=tblSite.fldKodSite AND tblSprShop.fldKodShop=tblSite.fldKodShop AND tblSprFirm.fldKodFirm=tblSprShop.fldKodFirm AND tblDevice.fldKodType=tblSprType.fldKodType AND tblDevice.fldKodModel=tblSprModel.fldKodModel AND tblDevice.fldKodSupplier=tblSprSupplier.fldKodSupplier " & s_Proc & s_Dep & s_Place & s_Place1 & s_People & s_Dev & s_Dev1 & s_Dev2 & s_InvNom & s_Place3
            ' Employee branch: employee columns are aliased to the workplace column names (fldFio
            ' as fldName, fldDol as fldHar, fldPhone as fldNetName), so the UNION columns line up
            ' by position and name.
            da.SelectCommand.CommandText = da.SelectCommand.CommandText & " UNION ALL SELECT tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite, tblSprPeople.fldFio as fldName, tblSprPeople.fldDol as fldHar, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldNetName, tblSprSupplier.fldName as fldNameSupplier, tblDevice.fldKodPlace, tblDevice.fldKodPeople, tblDevice.fldKodDepot, tblSprType.fldNameType, tblSprModel.fldNameModel, tblDevice.fldBillNom as fldBillNom, tblDevice.fldBillDate as fldBillDate, tblDevice.fldKodSupplier, tblDevice.fldFioPlacing, tblDevice.fldDatePlacing, tblDevice.fldInvNom, tblDevice.fldSerNom, tblDevice.fldPrice, tblDevice.fldPriceU, tblDevice.fldPrice2, tblDevice.fldPrice3, tblDevice.fldCourseU, tblDevice.fldKodDevice, tblSprState.fldName as fldNameState, tblSprPlacing.fldName as fldNamePlacing FROM tblDevice, tblSprState, tblSprPlacing, tblSprPeople, tblSprFirm, tblSprShop, tblSite, tblSprType, tblSprModel, tblSprSupplier WHERE tblDevice.fldKodState=tblSprState.fldKodState AND tblDevice.fldKodPlacing=tblSprPlacing.fldKodPlacing AND tblDevice.fldKodPeople=tblSprPeople.fldKodPeople AND tblSprPeople.fldKodSite=tblSite.fldKodSite AND tblSprShop.fldKodShop=tblSite.fldKodShop AND tblSprFirm.fldKodFirm=tblSprShop.fldKodFirm AND tblDevice.fldKodType=tblSprType.fldKodType AND tblDevice.fldKodModel=tblSprModel.fldKodModel AND tblDevice.fldKodSupplier=tblSprSupplier.fldKodSupplier " & s_Proc1 & s_Dep & s_Place & s_Place1 & s_People1 & s_Dev & s_Dev1 & s_Dev2 & s_InvNom & s_Place3
            ' Depot branch: depots have no firm, shop or site, so empty literals fill those
            ' columns. The department and place filters are not applied here, only s_Proc2,
            ' s_People2 and the device filters.
            da.SelectCommand.CommandText = da.SelectCommand.CommandText & " UNION ALL SELECT '' as fldNameFirm, '' as fldNameShop, '' as fldNameSite, tblSprDepot.fldName as fldName, '' as fldHar, tblSprDepot.fldAdr as fldAdr, '' as fldNetName, tblSprSupplier.fldName as fldNameSupplier, tblDevice.fldKodPlace, tblDevice.fldKodPeople, tblDevice.fldKodDepot, tblSprType.fldNameType, tblSprModel.fldNameModel, tblDevice.fldBillNom as fldBillNom, tblDevice.fldBillDate as fldBillDate, tblDevice.fldKodSupplier, tblDevice.fldFioPlacing, tblDevice.fldDatePlacing, tblDevice.fldInvNom, tblDevice.fldSerNom, tblDevice.fldPrice, tblDevice.fldPriceU, tblDevice.fldPrice2, tblDevice.fldPrice3, tblDevice.fldCourseU, tblDevice.fldKodDevice, tblSprState.fldName as fldNameState, tblSprPlacing.fldName as fldNamePlacing FROM tblDevice, tblSprState, tblSprPlacing, tblSprDepot, tblSprType, tblSprModel, tblSprSupplier WHERE tblDevice.fldKodState=tblSprState.fldKodState AND tblDevice.fldKodPlacing=tblSprPlacing.fldKodPlacing AND tblDevice.fldKodDepot=tblSprDepot.fldKodDepot AND tblDevice.fldKodType=tblSprType.fldKodType AND tblDevice.fldKodModel=tblSprModel.fldKodModel AND tblDevice.fldKodSupplier=tblSprSupplier.fldKodSupplier " & s_Proc2 & s_People2 & s_Dev & s_Dev1 & s_Dev2 & s_InvNom & s_Place3
            ' ORDER BY sorts the whole union, using the alias names of the first branch.
            da.SelectCommand.CommandText = da.SelectCommand.CommandText + " ORDER BY " + sS
            da.Fill(ds, "tblDevice")
        End If

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub TextBox2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox2.KeyDown
        ' Enter runs the same search as the search button next to the box.
        If e.KeyCode = Keys.Enter Then
            seek_InTrv(TextBox2, trv2, CheckBox3)
        End If
    End Sub

    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            seek_InTrv(TextBox1, trv1, CheckBox2)
        End If
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        ' Opens the help page for this report.
        showHTM("\f5\pdev3.htm")
    End Sub
End Class
