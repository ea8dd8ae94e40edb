' Lets the user pick scheduled service jobs by organisation tree, device tree, date period, job
' type, executor, employee, completion flag and description text, then loads the matches into a
' DataSet for a preview dialog or a spreadsheet report. The constructor calls init_comp, which
' sets captions, fills the two lookup combo boxes with key arrays kept in step, and creates the
' adapters. fill_ds is the shared step that both report actions call before they read ds. It
' builds a five-branch UNION ALL query and sets sSort, sProc, sProcF and sProcF1, which
' MenuItem2_Click then passes on as report parameters.
Imports System.Data.OleDb

Public Class repo_SelePlanService
    Private iml2 As New ImageList
    Private iml1 As New ImageList
    Private mySelectedNode1 As TreeNode = Nothing
    Private mySelectedNode2 As TreeNode = Nothing
    Private odc As OleDbConnection
    Private daService, daSupp As OleDbDataAdapter
    Private da, da1 As OleDbDataAdapter
    Private ds, ds1 As New DataSet
    ''' <summary>
    ''' Index i of each array holds the key code of combo item i, so a combo's SelectedIndex reads
    ''' its key straight from the array.
    ''' </summary>
    Private arrService(200000), arrSupp(2000000) As String
    Private sSort As String = ""
    Private sProc As String = ""
    Private sProcF As String = ""
    Private sProcF1 As String = ""
    ''' <summary>
    ''' These default message texts are swapped for English ones in init_comp when Lang is "2" and
    ''' are shown by MsgShow when a report finds no rows. Inside fill_ds, local variables with the
    ''' same names hide these fields.
    ''' </summary>
    Private s1 As String = "По Вашему запросу данные не найдены."
    Private s2 As String = "Внимание ..."

    Public Sub New()
        InitializeComponent()
        init_comp()
    End Sub
    Private Sub init_comp()
        If Lang = "2" Then
            s1 = "By your query data are not found."
            s2 = s_err2
            Me.Text = "Scheduled jobs"
            MenuItem5.Text = "Help"
            MenuItem3.Text = "Edit template"
            MenuItem1.Text = "Print report"
            GroupBox7.Text = " The company, subdivision, department "
            GroupBox4.Text = " Type, model of the device "
            GroupBox10.Text = " Period of jobs "
            GroupBox1.Text = " Processing "
            GroupBox2.Text = " Sorting "
            RadioButton1.Text = "All"
            RadioButton2.Text = "Workplaces"
            RadioButton3.Text = "Employees"
            RadioButton8.Text = "Devices"
            RadioButton5.Text = "On place, employee, device"
            RadioButton6.Text = "On type scheduled jobs"
            RadioButton4.Text = "On the executor of jobs"
            RadioButton7.Text = "By date of scheduled jobs"
            cService.Text = "Type of works"
            CheckOk.Text = "Is executed"
            cSupplier.Text = "Executor"
            checkHar.Text = "Description of jobs"
            CheckPeople.Text = "Employee"
            CheckBox3.Text = "First symbol"
            CheckBox2.Text = "First symbol"
            ToolTip1.ToolTipTitle = "Purpose of the button"
            ToolTip1.SetToolTip(Button5, "Search")
            ToolTip1.SetToolTip(Button1, "Search")
            ToolTip1.SetToolTip(Button4, "Expand tree")
            ToolTip1.SetToolTip(Button3, "Collapse tree")
            ToolTip1.SetToolTip(Button2, "Refresh")
            ToolTip1.SetToolTip(Button8, "Expand tree")
            ToolTip1.SetToolTip(Button7, "Collapse tree")
            ToolTip1.SetToolTip(Button13, "Refresh")
            ToolTip1.SetToolTip(Button10, "Choice of the period")
            ToolTip1.SetToolTip(Button15, "Search in the list")
            ToolTip1.SetToolTip(Button6, "Search in the list")
            ToolTip1.SetToolTip(Button9, "Search of the employee")
        End If
        Dim dRow As DataRow
        Dim i As Integer
        set_perN(D1, D2)
        trv1.ImageList = iml1
        trv2.ImageList = iml2
        TxtPeople.Text = EmptyString
        ' The Tag value "xxx" means no employee is chosen, and fill_ds skips the employee filter
        ' while the Tag still holds it.
        TxtPeople.Tag = "xxx"
        txtHar.Text = EmptyString
        AddHandler txtHar.Leave, AddressOf RefrTxt

        ' The connection and the adapters are only set up when TypeOfVersion is "0", and fill_ds
        ' runs its queries only under the same condition.
        If TypeOfVersion = "0" Then

            odc = New OleDbConnection(S_Con)
            daService = New OleDbDataAdapter("SELECT * FROM tblSprService " & _
            "ORDER BY fldNameService ", odc)
            daService.Fill(ds1, "tblSprService")

            daSupp = New OleDbDataAdapter("SELECT * FROM tblSprSupplier " & _
            "ORDER BY fldName ", odc)
            daSupp.Fill(ds1, "tblSprSupplier")

            da = New OleDbDataAdapter("", odc)
            ' OleDb binds the "?" placeholders by position, so these ten parameters must stay in
            ' this order: fldD1/fldD2 for the first UNION branch, fldD11/fldD21 for the second,
            ' and so on up to fldD14/fldD24 for the fifth. The names only let fill_ds find each
            ' one when it sets its value.
            da.SelectCommand.Parameters.Add("fldD1", OleDbType.DBDate)
            da.SelectCommand.Parameters.Add("fldD2", OleDbType.DBDate)
            da.SelectCommand.Parameters.Add("fldD11", OleDbType.DBDate)
            da.SelectCommand.Parameters.Add("fldD21", OleDbType.DBDate)
            da.SelectCommand.Parameters.Add("fldD12", OleDbType.DBDate)
            da.SelectCommand.Parameters.Add("fldD22", OleDbType.DBDate)
            da.SelectCommand.Parameters.Add("fldD13", OleDbType.DBDate)
            da.SelectCommand.Parameters.Add("fldD23", OleDbType.DBDate)
            da.SelectCommand.Parameters.Add("fldD14", OleDbType.DBDate)
            da.SelectCommand.Parameters.Add("fldD24", OleDbType.DBDate)

            ' The command text is left empty here and set in fill_ds just before the fill.
            da1 = New OleDbDataAdapter("", odc)


        End If

        'COMBO-1
        i = 0
        ' The combo items and the key array are filled in the same loop, so both keep the row
        ' order of the ORDER BY query.
        For Each dRow In ds1.Tables("tblSprService").Rows
            cmbService.Items.Add(dRow("fldNameService"))
            arrService(i) = dRow("fldKodService")
            i = i + 1
        Next
        ' Selects the first entry when the lookup is not empty, so SelectedIndex points at a real
        ' key before fill_ds reads it.
        If ds1.Tables("tblSprService").Rows.Count > 0 Then
            cmbService.SelectedIndex = 0
        End If

        'COMBO-2
        i = 0
        For Each dRow In ds1.Tables("tblSprSupplier").Rows
            cmbSupplier.Items.Add(dRow("fldName"))
            arrSupp(i) = dRow("fldKodSupplier")
            i = i + 1
        Next
        If ds1.Tables("tblSprSupplier").Rows.Count > 0 Then
            cmbSupplier.SelectedIndex = 0
        End If


        ' MenuItem2_Click and MenuItem4_Click have no Handles clause; they are handed to fillItem
        ' together with MenuItem1, MenuItem3 and the "PlanService" key, and both read the template
        ' name from the sender's Tag.
        fillItem(MenuItem1, AddressOf MenuItem2_Click, MenuItem3, AddressOf MenuItem4_Click, "PlanService")
    End Sub
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        sele_per(Me, D1, D2)
    End Sub

    ''' <summary>
    ''' Any mouse button makes the node under the pointer the selected node. When the click lands on
    ''' empty space, GetNodeAt returns Nothing and the selection stays as it was.
    ''' </summary>
    Private Sub trv1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trv1.MouseDown
        mySelectedNode1 = trv1.GetNodeAt(e.X, e.Y)
        If Not mySelectedNode1 Is Nothing Then
            trv1.SelectedNode = mySelectedNode1
        End If
    End Sub
    Private Sub trv2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trv2.MouseDown
        mySelectedNode2 = trv2.GetNodeAt(e.X, e.Y)
        If Not mySelectedNode2 Is Nothing Then
            trv2.SelectedNode = mySelectedNode2
        End If
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Reloads the organisation tree trv2 with its icons; fill_ds reads the checked nodes of
        ' this tree through find_check1.
        fill_trvX(Me, trv2, iml2, pctDepot, pct1, pct2, pct3, pct5, pct4, True)
    End Sub
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        Dim dt1, dt2 As Date
        ' Round-tripping through ToShortDateString drops the time of day. The upper bound is D2's
        ' date plus one day, so a D2 of day N at 14:30 becomes midnight at the start of day N+1.
        ' Jobs on day N are kept this way. An unchecked D1 uses d_Def as the lower bound.
        If D1.Checked = False Then dt1 = d_Def Else dt1 = CDate(D1.Value.ToShortDateString)
        dt2 = CDate(D2.Value.ToShortDateString).AddDays(1)
        fill_trvDevicePS(Me, trv1, iml1, dt1, dt2, False, "fldCheck")
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        seek_InTrv(TextBox2, trv2, CheckBox3)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        seek_InTrv(TextBox1, trv1, CheckBox2)
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' The tree is hidden while every node expands, so it is drawn once when shown again
        ' instead of repainting for each node.
        trv2.Hide()
        trv2.ExpandAll()
        trv2.Show()
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        trv2.Hide()
        trv2.CollapseAll()
        trv2.Show()
    End Sub
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        trv1.Hide()
        trv1.ExpandAll()
        trv1.Show()
    End Sub
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        trv1.Hide()
        trv1.CollapseAll()
        trv1.Show()
    End Sub
    Private Sub Button9_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button9.Click
        Me.Cursor = Cursors.WaitCursor
        setP(TxtPeople, Me)
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' This handler is wired to MenuItem4. It rebuilds ds, hands it to frmShowSele through the PdsQ
    ''' variable and shows that form as a modal dialog.
    ''' </summary>
    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        fill_ds()
        PdsQ = ds
        Dim frm As New frmShowSele
        frm.ShowDialog()
    End Sub
    Private Sub fill_ds()
        Me.Cursor = Cursors.WaitCursor
        Me.Refresh()
        ' Clears the rows of the last run so the new fill does not add to them.
        ds.Clear()
        Dim s, s1, s2, s3, s4, s5, s7, s8, s9, s10, s11, s12, s13, s14, s15, s16, s17, s18, sws As String
        Dim sW0 As String = ""
        sProcF1 = ""
        ' get_Dev1 reads the device tree. It returns sW0, a condition added only to the three
        ' branches that join tblDevice, and sProcF1, which is sent as the &D_ProcF1 report
        ' parameter. An empty sProcF1 is shown as "-".
        get_Dev1(trv1, sW0, sProcF1, "tblDevice", "tblDevice")
        If sProcF1 = "" Then
            sProcF1 = "-"
        End If

        s = "" : s1 = "" : s2 = "" : s3 = "" : s4 = "" : s5 = "" : sws = ""
        s7 = "" : s8 = "" : s9 = "" : s10 = "" : s11 = "" : s12 = ""
        s13 = "" : s14 = "" : s15 = "" : s16 = "" : s17 = "" : s18 = ""

        ' find_check1 reads the checked nodes of the organisation tree. s7 to s12 come back as
        ' WHERE fragments for the query, and s13 to s18 as display text that is joined into sProcF
        ' below.
        find_check1(trv2, Nothing, s7, s8, s9, s10, s11, s12, s13, s14, s15, s16, s17, s18)

        test(s7, s8, s9, s10, s11, s12)
        ' If any organisation filter is set, the branches whose category has no filter of its own
        ' get a condition on the literal key 'xxx' instead. For example, if only s10 (a place) is
        ' set, s11 and s12 become 'xxx' conditions. The people branches and the depot branch then
        ' return only rows keyed 'xxx', while the place branches use s10. If s7, s8 or s9 is set,
        ' s10 and s11 are left empty.
        If s7 <> "" Or s8 <> "" Or s9 <> "" Or s10 <> "" _
        Or s11 <> "" Or s12 <> "" Then

            If s7 = "" And s8 = "" And s9 = "" Then
                If s10 = "" Then s10 = " AND tblSprPlace.fldKodPlace='xxx' "
                If s11 = "" Then s11 = " AND tblSprPeople.fldKodPeople='xxx' "
            End If
            If s12 = "" Then
                s12 = " AND tblSprDepot.fldKodDepot='xxx' "
            End If

        End If

        ' Joins the non-empty texts with ", ". For example, s13 = "A", s14 empty and s15 = "B"
        ' gives "A, B". If all six are empty the value is "-".
        If s13 <> "" Or s14 <> "" Or s15 <> "" Or s16 <> "" _
            Or s17 <> "" Or s18 <> "" Then

            sProcF = s13 : If s14 <> "" Then sProcF = sProcF & IIf(sProcF <> "", ", " & s14, s14)
            If s15 <> "" Then sProcF = sProcF & IIf(sProcF <> "", ", " & s15, s15)
            If s16 <> "" Then sProcF = sProcF & IIf(sProcF <> "", ", " & s16, s16)

            If s17 <> "" Then sProcF = sProcF & IIf(sProcF <> "", ", " & s17, s17)
            If s18 <> "" Then sProcF = sProcF & IIf(sProcF <> "", ", " & s18, s18)

        Else : sProcF = "-"
        End If


        ' Doubling each single quote keeps the typed text inside the SQL string literal of the
        ' LIKE pattern.
        If checkHar.Checked Then s = s & " and tblPlanService.fldHar LIKE '%" & _
        Replace(txtHar.Text, "'", "''") & "%' "

        If cService.Checked Then s = s & " and tblPlanService.fldKodServiceP='" & arrService(cmbService.SelectedIndex) & "' "
        If cSupplier.Checked AndAlso cmbSupplier.SelectedIndex >= 0 Then s = s & " and tblPlanService.fldKodSupplierP='" & arrSupp(cmbSupplier.SelectedIndex) & "' "

        Dim s_People_1 As String = ""
        ' The employee filter adds tblPlanServicePeople to the FROM list of every branch through
        ' s_People_1 and joins it on fldKodPlan. Because of that join, a plan appears once for
        ' each matching link row.
        If CheckPeople.Checked = True And TxtPeople.Tag <> "xxx" Then
            s = s & " and tblPlanServicePeople.fldKodPeopleSP='" & _
            TxtPeople.Tag & "' "
            s_People_1 = ", tblPlanServicePeople "
            s = s & " and tblPlanService.fldKodPlan=tblPlanServicePeople.fldKodPlan "
        End If
        ' CheckOk1 turns the completion filter on. CheckOk then supplies the value, written into
        ' the SQL as True or False.
        If CheckOk1.Checked Then
            s = s & " and tblPlanService.fldOk=" & CheckOk.Checked.ToString()
        End If

        ' The processing choice turns branches off with 'xxx' conditions. Workplaces
        ' (RadioButton2) sets s1 and s5, which removes the two people branches and the depot
        ' branch. Employees (RadioButton3) sets s2 and s5, which removes the two place branches
        ' and the depot branch. Devices (RadioButton8) sets s3 and s4, which removes the two
        ' branches that have no device. All (RadioButton1) removes none.
        If RadioButton1.Checked = True Then sProc = RadioButton1.Text
        If RadioButton2.Checked = True Then sProc = RadioButton2.Text : s1 = " AND tblSprPeople.fldKodPeople='xxx' " : s5 = " AND tblSprDepot.fldKodDepot='xxx' "
        If RadioButton3.Checked = True Then sProc = RadioButton3.Text : s5 = " AND tblSprDepot.fldKodDepot='xxx' " : s2 = " AND tblSprPlace.fldKodPlace='xxx' "
        If RadioButton8.Checked = True Then sProc = RadioButton8.Text : s3 = " AND tblSprPlace.fldKodPlace='xxx' " : s4 = " AND tblSprPeople.fldKodPeople='xxx' "

        ' sws becomes the ORDER BY list. It uses the aliases that every branch gives its columns,
        ' because a UNION is sorted by the names of its output columns.
        If RadioButton5.Checked = True Then sSort = RadioButton5.Text : sws = " fldNameFirm, fldNameShop, fldNameSite, fldNamePlace, fldNameType, fldNameModel "
        If RadioButton6.Checked = True Then sSort = RadioButton6.Text : sws = " fldNameService, fldNameFirm, fldNameShop, fldNameSite, fldNamePlace, fldNameType, fldNameModel "
        If RadioButton4.Checked = True Then sSort = RadioButton4.Text : sws = " fldNameSupplier, fldNameFirm, fldNameShop, fldNameSite, fldNamePlace, fldNameType, fldNameModel "
        If RadioButton7.Checked = True Then sSort = RadioButton7.Text : sws = " fldD1 desc, fldD2 desc, fldNameFirm, fldNameShop, fldNameSite, fldNamePlace, fldNameType, fldNameModel "

        If TypeOfVersion = "0" Then
            ' First branch: jobs linked to a workplace through fldKodPlace. The device columns are
            ' filled with blanks so that all five branches give the same column list in the same
            ' order, which UNION ALL needs.
            da.SelectCommand.CommandText = "select ' ' as fldNameType, ' ' as fldNameModel, ' ' as fldSerNom, ' ' as fldInvNom, ' ' as fldNameDepot, tblSprPlace.fldName as fldNamePLace, tblSprPlace.fldHar as fldHarPlace, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldNet, tblPlanService.*, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblPlanService, tblSprPlace,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite" & s_People_1 & _
            " where tblPlanService.fldKodServiceP=tblSprService.fldKodService and tblPlanService.fldKodSupplierP=tblSprSupplier.fldKodSupplier and tblPlanService.fldKodPlace=tblSprPlace.fldKodPlace and tblSprPlace.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblPlanService.fldD1>=? and tblPlanService.fldD2<=? " & s & s7 & s8 & s9 & s10 & s2 & s3


            ' Second branch: jobs linked to an employee through fldKodPeople. The employee's name,
            ' position, address and phone go into the columns the first branch fills with place
            ' data.
            da.SelectCommand.CommandText = da.SelectCommand.CommandText & _
            " UNION ALL  select ' ' as fldNameType, ' ' as fldNameModel, ' ' as fldSerNom, ' ' as fldInvNom, ' ' as fldNameDepot, tblSprPeople.fldFio as fldNamePLace, tblSprPeople.fldDol as fldHarPlace, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldNet, tblPlanService.*, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblPlanService, tblSprPeople,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite" & s_People_1 & _
            " where tblPlanService.fldKodServiceP=tblSprService.fldKodService and tblPlanService.fldKodSupplierP=tblSprSupplier.fldKodSupplier and tblPlanService.fldKodPeople=tblSprPeople.fldKodPeople and tblSprPeople.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblPlanService.fldD1>=? and tblPlanService.fldD2<=? " & s & s7 & s8 & s9 & s11 & s1 & s4

            ' Third branch: jobs on a device that is assigned to an employee. The organisation
            ' chain is reached through the employee's site.
            da.SelectCommand.CommandText = da.SelectCommand.CommandText & _
            " UNION ALL  select tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, ' ' as fldNameDepot, tblSprPeople.fldFio as fldNamePLace, tblSprPeople.fldDol as fldHarPlace, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldNet, tblPlanService.*, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblPlanService, tblSprPeople,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite, tblDevice, tblSprType, tblSprModel" & s_People_1 & _
            " where tblPlanService.fldKodServiceP=tblSprService.fldKodService and tblPlanService.fldKodSupplierP=tblSprSupplier.fldKodSupplier and tblPlanService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodPeople=tblSprPeople.fldKodPeople and tblSprPeople.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblPlanService.fldD1>=? and tblPlanService.fldD2<=? " & s & s7 & s8 & s9 & s11 & sW0 & s1


            ' Fourth branch: jobs on a device that stands at a workplace. The organisation chain
            ' is reached through the place's site.
            da.SelectCommand.CommandText = da.SelectCommand.CommandText & _
                " UNION ALL  select tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, ' ' as fldNameDepot, tblSprPlace.fldName as fldNamePLace, tblSprPlace.fldHar as fldHarPlace, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldNet, tblPlanService.*, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblPlanService, tblSprPlace,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite, tblDevice, tblSprType, tblSprModel" & s_People_1 & _
                " where tblPlanService.fldKodServiceP=tblSprService.fldKodService and tblPlanService.fldKodSupplierP=tblSprSupplier.fldKodSupplier and tblPlanService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodPlace=tblSprPlace.fldKodPlace and tblSprPlace.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblPlanService.fldD1>=? and tblPlanService.fldD2<=? " & s & s7 & s8 & s9 & s10 & sW0 & s2

            ' Fifth branch: jobs on a device kept in a depot. The depot is not joined to the firm,
            ' shop or site tables, so those columns are blank, and only the depot filter s12
            ' applies instead of s7 to s9.
            da.SelectCommand.CommandText = da.SelectCommand.CommandText & _
                " UNION ALL  select tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, tblSprDepot.fldName as fldNameDepot, ' ' as fldNamePLace, ' ' as fldHarPlace, ' ' as fldAdr, ' ' as fldNet, tblPlanService.*, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, ' ' as fldNameFirm, ' ' as fldNameShop, ' ' as fldNameSite from tblPlanService, tblSprDepot,tblSprService, tblSprSupplier, tblDevice, tblSprType, tblSprModel" & s_People_1 & _
                " where tblPlanService.fldKodServiceP=tblSprService.fldKodService and tblPlanService.fldKodSupplierP=tblSprSupplier.fldKodSupplier and tblPlanService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodDepot=tblSprDepot.fldKodDepot and tblPlanService.fldD1>=? and tblPlanService.fldD2<=? " & s & s12 & sW0 & s5



            ' The sort clause comes after the last branch, so it orders the whole combined result.
            da.SelectCommand.CommandText = da.SelectCommand.CommandText & _
            " ORDER BY " & sws

            ' Every branch needs its own copy of each bound, because each "?" is a separate
            ' positional parameter. A job is kept only if its fldD1 is on or after the lower bound
            ' and its fldD2 is before the upper bound.
            If D1.Checked = False Then
                da.SelectCommand.Parameters("fldD1").Value = d_Def
                da.SelectCommand.Parameters("fldD11").Value = d_Def
                da.SelectCommand.Parameters("fldD12").Value = d_Def
                da.SelectCommand.Parameters("fldD13").Value = d_Def
                da.SelectCommand.Parameters("fldD14").Value = d_Def
            Else
                da.SelectCommand.Parameters("fldD1").Value = CDate(D1.Value.ToShortDateString)
                da.SelectCommand.Parameters("fldD11").Value = CDate(D1.Value.ToShortDateString)
                da.SelectCommand.Parameters("fldD12").Value = CDate(D1.Value.ToShortDateString)
                da.SelectCommand.Parameters("fldD13").Value = CDate(D1.Value.ToShortDateString)
                da.SelectCommand.Parameters("fldD14").Value = CDate(D1.Value.ToShortDateString)
            End If
            da.SelectCommand.Parameters("fldD2").Value = CDate(D2.Value.ToShortDateString).AddDays(1)
            da.SelectCommand.Parameters("fldD21").Value = CDate(D2.Value.ToShortDateString).AddDays(1)
            da.SelectCommand.Parameters("fldD22").Value = CDate(D2.Value.ToShortDateString).AddDays(1)
            da.SelectCommand.Parameters("fldD23").Value = CDate(D2.Value.ToShortDateString).AddDays(1)
            da.SelectCommand.Parameters("fldD24").Value = CDate(D2.Value.ToShortDateString).AddDays(1)


            ' The combined rows go into the table "tblPlanService", and MenuItem2_Click checks the
            ' row count of that table.
            da.Fill(ds, "tblPlanService")

            ' Loads the employee links of every plan, with no date or other filter. The table name
            ' "tblSprPeople" and the columns fldKodPlan and fldFio are the names passed to
            ' At_ExcelPar for the report.
            da1.SelectCommand.CommandText = "Select tblPlanServicePeople.*, " & _
            "tblSprPeople.fldFio as fldFio, " & _
            "tblSprPeople.fldDol as fldDol, " & _
            "tblSprPeople.fldAdr as fldAdr1, " & _
            "tblSprPeople.fldPhone as fldPhone " & _
            "FROM tblPlanService, tblPlanServicePeople, tblSprPeople " & _
            "WHERE tblPlanService.fldKodPlan=tblPlanServicePeople.fldKodPlan and tblPlanServicePeople.fldKodPeopleSP=tblSprPeople.fldKodPeople "

            da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & _
            " ORDER BY fldFio "

            da1.Fill(ds, "tblSprPeople")
        End If

        Me.Cursor = Cursors.Default
    End Sub
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        Me.Cursor = Cursors.WaitCursor
        ' ShowSprX gets both the combo box and its key array, so any change it makes can keep the
        ' two in step.
        ShowSprX("tblSprService", "fldKodService", "fldNameService", Me, cmbService, arrService)
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Me.Cursor = Cursors.WaitCursor
        ShowSprX("tblSprSupplier", "fldKodSupplier", "fldName", Me, cmbSupplier, arrSupp)
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        fill_ds()
        ' ReDim rGlPar(3, 2) gives four rows (0 to 3) and three columns. Column 0 holds the
        ' placeholder name and column 2 its value, column 1 is left unset, and i = 3 is passed as
        ' the last row index.
        Dim rGlPar(,) As String
        Dim i As Integer = 3
        ReDim rGlPar(i, 2)
        rGlPar(0, 0) = "&D_Sort"
        rGlPar(0, 2) = sSort
        rGlPar(1, 0) = "&D_Proc"
        rGlPar(1, 2) = sProc
        rGlPar(2, 0) = "&D_ProcF"
        rGlPar(2, 2) = sProcF
        rGlPar(3, 0) = "&D_ProcF1"
        rGlPar(3, 2) = sProcF1

        ' The report is built only when the query returned rows; otherwise the localized no-data
        ' message is shown.
        If ds.Tables("tblPlanService").Rows.Count > 0 Then

            Dim frmLine As New frmLine
            ' The template name comes from the Tag of the menu item that raised the event. The
            ' parameter object is stored in the shared GlPar before frmLine is shown.
            GlPar = New At_ExcelPar(CType(sender, ToolStripMenuItem).Tag, "Data", _
            ds, "tblPlanService", 20, 20, False, 20, 20, rGlPar, i, False, Me, "", "", "", " ", 3, _
            "tblSprPeople", "fldKodPlan", "fldFio", "", "", "", "", "")
            frmLine.Text = frmLine.Text & " - " & Me.Text

            ' PPMain is used as the owner window when it is set, otherwise this form.
            If Not PPMain Is Nothing Then
                frmLine.Show(PPMain)
            Else : frmLine.Show(Me)
            End If
        Else
            MsgShow(Me, s1, 0, s2)
        End If
    End Sub
    Private Sub MenuItem4_Click(ByVal sender As System.Object, _
    ByVal e As System.EventArgs)
        ' Opens the report template named by the sender's Tag for editing.
        modifyXLT(CType(sender, ToolStripMenuItem).Tag, "Data", True)
    End Sub
    Private Sub TextBox2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox2.KeyDown
        ' Pressing Enter in a search box runs the same tree search as its search button.
        If e.KeyCode = Keys.Return Then
            seek_InTrv(TextBox2, trv2, CheckBox3)
        End If
    End Sub

    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyCode = Keys.Return Then
            seek_InTrv(TextBox1, trv1, CheckBox2)
        End If
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        showHTM("\f5\planser.htm")
    End Sub
End Class
