''' <summary>
''' Builds a report on devices grouped by supplier, invoice, type and model, with an optional list
''' of where each device currently sits. The constructor localizes the captions and fills the
''' supplier combo together with the parallel code array ArrSupp. It also prepares two parameterized
''' adapters. The tree of device types and models is filled on refresh, and its checked nodes narrow
''' the query. fill_ds turns the controls into SQL, loads "tblDevice" (summary) and "tblDevice1"
''' (detail) into ds, and stores caption strings in sSort, sProc and sProcF. The print and preview
''' menu handlers then read those strings and ds, so fill_ds must run before them.
''' </summary>
Public Class repo_SeleDeviceAll
    Inherits KeeperLite.Parent
    ''' <summary>
    ''' D1 and D2 bound the delivery date range, which feeds every fldDatePost parameter in fill_ds
    ''' and the tree refresh.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Module_Main.sele_per(Me, Me.D1, Me.D2)
    End Sub
    ''' <summary>
    ''' DD1 and DD2 bound the placement date range, which only the detail query da1 uses.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Module_Main.sele_per(Me, Me.DD1, Me.DD2)
    End Sub
    ''' <summary>
    ''' Assigned to trv1 in init_comp and passed to fill_trvDevice so the tree nodes can show
    ''' images.
    ''' </summary>
    Private iml1 As New ImageList
    Private mySelectedNode1 As TreeNode = Nothing
    Private odc As OleDb.OleDbConnection
    ''' <summary>
    ''' da yields the grouped summary, da1 the per-device detail, and daSupp the supplier list; all
    ''' three are created only when TypeOfVersion is "0".
    ''' </summary>
    Private da, da1, daSupp As OleDb.OleDbDataAdapter
    ''' <summary>
    ''' ds receives "tblDevice" and "tblDevice1" for the reports; ds1 holds only "tblSprSupplier"
    ''' for the combo.
    ''' </summary>
    Private ds As New DataSet, ds1 As New DataSet
    ''' <summary>
    ''' sSort, sProc and sProcF are human-readable captions passed to the report as parameters; sS
    ''' is the ORDER BY column list for the summary query.
    ''' </summary>
    Private sSort As String = "", sProc As String = "", sProcF As String = "", sS As String = ""
    ''' <summary>
    ''' Parallel to cmbSupp.Items: slot i holds the fldKodSupplier of the i-th supplier row, so
    ''' cmbSupp.SelectedIndex maps directly to a supplier code; it has room for 2,000,001 codes.
    ''' </summary>
    Private ArrSupp(2000000) As String
    ''' <summary>
    ''' s1 is the no-data message, s2 its caption, and s3 the filter caption used when no filter box
    ''' is checked; init_comp swaps in English text when Lang is "2".
    ''' </summary>
    Private s1 As String = "По Вашему запросу данные не найдены.", s2 As String = "Внимание ...", s3 As String = "Все"
    ''' <summary>
    ''' InitializeComponent must run first because init_comp writes to the controls it creates.
    ''' </summary>
    Sub New()
        InitializeComponent()
        init_comp()
    End Sub
    ''' <summary>
    ''' Runs once from the constructor. It sets captions, sets the default period, opens the data
    ''' adapters, loads suppliers and registers the report menu handlers.
    ''' </summary>
    Private Sub init_comp()
        If Lang = "2" Then
            s1 = "By your query data are not found."
            s2 = Module_Main.s_err2
            s3 = "All"

            Me.Text = "Data on devices"
            MenuItem5.Text = "Help"
            MenuItem3.Text = "Edit template"
            MenuItem1.Text = "Print report"

            GroupBox10.Text = " Delivery period "
            GroupBox1.Text = " Processing "
            GroupBox7.Text = " Period of placing "
            GroupBox2.Text = " Sorting "
            GroupBox4.Text = " Type, model of the device "

            cSupp.Text = "Supplier"
            cBillNom.Text = "Account N"
            cBillDate.Text = "Date"
            cRas.Text = "To show current location"
            RadioButton5.Text = "On the supplier"
            RadioButton6.Text = "Type, model of devices"
            RadioButton1.Text = "On account number"
            CheckBox2.Text = "First symbol"

            ToolTip1.ToolTipTitle = "Purpose of the button"
            ToolTip1.SetToolTip(Button1, "Search")
            ToolTip1.SetToolTip(Button8, "Expand tree")
            ToolTip1.SetToolTip(Button7, "Collapse tree")
            ToolTip1.SetToolTip(Button13, "Refresh")
            ToolTip1.SetToolTip(Button10, "Choice of the period")
            ToolTip1.SetToolTip(Button2, "Choice of the period")
            ToolTip1.SetToolTip(Button6, "Search in the list")
        End If
        Call Module_Main.set_perN(D1, D2)
        trv1.ImageList = iml1
        txtBillNom.Text = EmptyString
        AddHandler txtBillNom.Leave, AddressOf RefrTxt

        If TypeOfVersion = "0" Then
            '============================================================================
            odc = New System.Data.OleDb.OleDbConnection(S_Con)
            daSupp = New OleDb.OleDbDataAdapter("select * from tblSprSupplier order by fldName", odc)
            daSupp.Fill(ds1, "tblSprSupplier")

            da = New OleDb.OleDbDataAdapter("", odc)
            ' OleDb binds parameters by position, not by name, so the order of these Add calls
            ' must match the order of the ? marks in the command text set later; da has exactly
            ' two date marks, and fill_ds appends the bill-number parameter after them.
            da.SelectCommand.Parameters.Add("fldDatePost", OleDb.OleDbType.DBDate)
            da.SelectCommand.Parameters.Add("fldDatePost1", OleDb.OleDbType.DBDate)
            ' da1 gets twelve date parameters in groups of four (post from, post to, placing from,
            ' placing to), one group for each of the three UNION ALL branches built in fill_ds.
            da1 = New OleDb.OleDbDataAdapter("", odc)
            da1.SelectCommand.Parameters.Add("fldDatePost", OleDb.OleDbType.DBDate)
            da1.SelectCommand.Parameters.Add("fldDatePost1", OleDb.OleDbType.DBDate)
            da1.SelectCommand.Parameters.Add("fldDatePlacing", OleDb.OleDbType.DBDate)
            da1.SelectCommand.Parameters.Add("fldDatePlacing1", OleDb.OleDbType.DBDate)
            da1.SelectCommand.Parameters.Add("fldDatePost2", OleDb.OleDbType.DBDate)
            da1.SelectCommand.Parameters.Add("fldDatePost3", OleDb.OleDbType.DBDate)
            da1.SelectCommand.Parameters.Add("fldDatePlacing2", OleDb.OleDbType.DBDate)
            da1.SelectCommand.Parameters.Add("fldDatePlacing3", OleDb.OleDbType.DBDate)
            da1.SelectCommand.Parameters.Add("fldDatePost4", OleDb.OleDbType.DBDate)
            da1.SelectCommand.Parameters.Add("fldDatePost5", OleDb.OleDbType.DBDate)
            da1.SelectCommand.Parameters.Add("fldDatePlacing4", OleDb.OleDbType.DBDate)
            da1.SelectCommand.Parameters.Add("fldDatePlacing5", OleDb.OleDbType.DBDate)
        End If

        ' Items and codes are added in the same loop so combo index i and ArrSupp(i) always refer
        ' to the same supplier row, ordered by fldName.
        Dim r As DataRow, i As Integer = 0
        For Each r In ds1.Tables("tblSprSupplier").Rows
            cmbSupp.Items.Add(r("fldName"))
            ArrSupp(i) = r("fldKodSupplier")
            i += 1
        Next
        ' With no suppliers, SelectedIndex stays -1 and fill_ds skips the supplier filter even if
        ' cSupp is checked.
        If ds1.Tables("tblSprSupplier").Rows.Count > 0 Then
            cmbSupp.SelectedIndex = 0
        End If
        ' MenuItem2_Click and MenuItem4_Click have no Handles clause; they are reached only
        ' through the delegates passed here with the key "DeviceAll".
        Call fillItem(MenuItem1, AddressOf MenuItem2_Click, MenuItem3, AddressOf MenuItem4_Click, "DeviceAll")
    End Sub
    ''' <summary>
    ''' Selects the node under the pointer for any mouse button, so a right-click also changes the
    ''' selection before any menu acts on it.
    ''' </summary>
    Private Sub trv1_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trv1.MouseDown
        '--Select the clicked node
        mySelectedNode1 = trv1.GetNodeAt(e.X, e.Y)
        If Not (mySelectedNode1 Is Nothing) Then
            trv1.SelectedNode = mySelectedNode1
        End If
    End Sub
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' Hiding the tree around ExpandAll avoids repainting it once per node; the collapse button
        ' below does the same.
        trv1.Hide() : trv1.ExpandAll() : trv1.Show()
    End Sub
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        trv1.Hide() : trv1.CollapseAll() : trv1.Show()
    End Sub
    ''' <summary>
    ''' Rebuilds the type/model tree for the current period. Round-tripping a value through
    ''' ToShortDateString drops its time, so a D2 of 10:30 on a given day becomes midnight of that
    ''' day. DD2 is passed with its time intact. An unchecked start date becomes d_Def.
    ''' </summary>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        Dim dtD1 As Date, dtD2 As Date, dDD1 As Date, dDD2 As Date
        If D1.Checked Then dtD1 = D1.Value.ToShortDateString Else dtD1 = d_Def
        dtD2 = D2.Value.ToShortDateString
        If DD1.Checked Then dDD1 = DD1.Value.ToShortDateString Else dDD1 = d_Def
        dDD2 = DD2.Value
        Module_Main.fill_trvDevice(Me, Me.trv1, iml1, dtD1, dtD2, dDD1, dDD2, False, "fldCheck")
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Module_Main.seek_InTrv(TextBox1, trv1, CheckBox2)
    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Me.Cursor = Cursors.WaitCursor
        ' The lookup dialog receives the combo and ArrSupp so that a chosen supplier can be
        ' matched back to a combo index.
        Call Module_Main.ShowSprX("tblSprSupplier", "fldKodSupplier", "fldName", Me, cmbSupp, ArrSupp)
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Despite its name, this handles MenuItem4. It refreshes ds and hands it through PdsQ to a
    ''' modal frmShowSele.
    ''' </summary>
    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        Call fill_ds()
        PdsQ = ds
        Dim frm As New frmShowSele
        frm.ShowDialog()
    End Sub
    ''' <summary>
    ''' Refreshes ds, then builds par as seven rows: column 0 holds the template placeholder and
    ''' column 2 its value, while column 1 is left empty here. The 6 passed to At_ExcelPar is the
    ''' last row index of par.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call fill_ds()
        Dim par(6, 2) As String
        par(0, 0) = "&D_Sort" : par(0, 2) = sSort
        par(1, 0) = "&D_Proc" : par(1, 2) = sProc
        If D1.Checked Then
            par(2, 0) = "&D_Date1" : par(2, 2) = D1.Value.ToShortDateString
        Else
            par(2, 0) = "&D_Date1" : par(2, 2) = ""
        End If

        par(3, 0) = "&D_Date2" : par(3, 2) = D2.Value.ToShortDateString
        If DD1.Checked Then
            par(4, 0) = "&D_Date11" : par(4, 2) = DD1.Value.ToShortDateString
        Else
            par(4, 0) = "&D_Date11" : par(4, 2) = ""
        End If

        par(5, 0) = "&D_Date21" : par(5, 2) = DD2.Value.ToShortDateString
        par(6, 0) = "&D_ProcF" : par(6, 2) = sProcF

        ' A report is built only when the summary has rows; the detail table alone never triggers
        ' one.
        If ds.Tables("tblDevice").Rows.Count > 0 Then
            Dim frm As New frmLine
            ' The menu item's Tag names the template. "tblDevice1" is tied to "tblDevice" through
            ' fldKodSupplier, fldKodType, fldKodModel and the aliased fldBillNom1/fldBillDate1,
            ' which both queries select.
            GlPar = New At_ExcelPar(CStr(CType(sender, ToolStripMenuItem).Tag), "List", ds, "tblDevice", _
                20, 20, False, 20, 20, par, 6, False, Me, "", "", "", "", 3, _
                "tblDevice1", "fldKodSupplier", "", "fldKodType", "fldKodModel", "fldBillNom1", "fldBillDate1", "")
            frm.Text = frm.Text & " - " & Me.Text
            ' frmLine is shown modeless, owned by PPMain when that exists and by this form
            ' otherwise.
            If Not PPMain Is Nothing Then
                frm.Show(PPMain)
            Else
                frm.Show(Me)
            End If
        Else
            Call Module_Main.MsgShow(Me, s1, 0, s2)
        End If
    End Sub
    ''' <summary>
    ''' Opens the template named by the menu item's Tag for editing instead of printing.
    ''' </summary>
    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        modifyXLT(CStr(CType(sender, ToolStripMenuItem).Tag), "List", True)
    End Sub
    Private Sub fill_ds()
        Me.Cursor = Cursors.WaitCursor
        Me.Refresh()
        ' Clearing first keeps rows from an earlier run from piling up with the new Fill results.
        ds.Clear()
        Dim sstr As String = ""
        ' get_Dev1 returns in sstr an SQL fragment for the checked tree nodes and in sProcF its
        ' caption; "-" marks an empty selection in the report.
        sProcF = "" : Call Module_Main.get_Dev1(trv1, sstr, sProcF, "tblSprType", "tblSprModel")
        If sProcF = "" Then sProcF = "-"

        sS = ""
        ' Each sort radio button sets both the report caption and one of three ORDER BY lists.
        If RadioButton5.Checked Then
            sSort = RadioButton5.Text
            sS = " tblSprSupplier.fldName, fldBillNom, fldBillDate, fldNameType, fldNameModel "
        End If
        If RadioButton6.Checked Then
            sSort = RadioButton6.Text
            sS = " fldNameType, fldNameModel, tblSprSupplier.fldName, fldBillNom, fldBillDate "
        End If
        If RadioButton1.Checked Then
            sSort = RadioButton1.Text
            sS = " fldBillNom, fldBillDate, fldNameType, fldNameModel "
        End If

        Dim sS1 As String = "", sS2 As String = "", sS3 As String = ""
        sProc = ""
        ' sProc builds a comma-joined caption of the active filters. For example, supplier "Alpha"
        ' plus bill number "12" gives "Alpha, 12". It falls back to "All" only when all three
        ' boxes are clear.
        If (Not cSupp.Checked) And (Not cBillNom.Checked) And (Not cBillDate.Checked) Then sProc = s3

        If cSupp.Checked AndAlso cmbSupp.SelectedIndex >= 0 Then
            sProc = cmbSupp.SelectedItem
            ' The supplier code is inlined as a quoted literal, so this fragment adds no ? mark
            ' and does not shift parameter positions.
            sS1 = " AND tblDevice.fldKodSupplier='" & ArrSupp(cmbSupp.SelectedIndex) & "' "
        End If

        If cBillNom.Checked Then
            sProc &= IIf(sProc.Trim <> "", ", ", "") & txtBillNom.Text.Trim
            ' The bill number is the only filter that adds a ? mark; its value is bound at the end
            ' of the parameter list further down.
            sS2 = " AND tblDevice.fldBillNom LIKE ? "
        End If

        If cBillDate.Checked Then
            ' Add_RecDate is called twice, once for the caption and once for the quoted literal in
            ' the WHERE clause.
            sProc &= IIf(sProc.Trim <> "", ", ", "") & (Module_Main.Add_RecDate(txtBillDate).ToString)
            sS3 = " AND tblDevice.fldBillDate='" & (Module_Main.Add_RecDate(txtBillDate).ToString) & "' "
        End If


        If TypeOfVersion = "0" Then
            '---------------------------------------------------------------------------------------
            If D1.Checked Then
                ' The same start date goes into every "post from" slot: one in da and three in
                ' da1, one per UNION branch. An unchecked D1 uses d_Def instead.
                da.SelectCommand.Parameters("fldDatePost").Value = CDate(D1.Value.ToShortDateString)
                da1.SelectCommand.Parameters("fldDatePost").Value = CDate(D1.Value.ToShortDateString)
                da1.SelectCommand.Parameters("fldDatePost2").Value = CDate(D1.Value.ToShortDateString)
                da1.SelectCommand.Parameters("fldDatePost4").Value = CDate(D1.Value.ToShortDateString)
            Else
                da.SelectCommand.Parameters("fldDatePost").Value = d_Def
                da1.SelectCommand.Parameters("fldDatePost").Value = d_Def
                da1.SelectCommand.Parameters("fldDatePost2").Value = d_Def
                da1.SelectCommand.Parameters("fldDatePost4").Value = d_Def
            End If

            da.SelectCommand.Parameters("fldDatePost1").Value = CDate(D2.Value.ToShortDateString)
            da1.SelectCommand.Parameters("fldDatePost1").Value = CDate(D2.Value.ToShortDateString)
            da1.SelectCommand.Parameters("fldDatePost3").Value = CDate(D2.Value.ToShortDateString)
            da1.SelectCommand.Parameters("fldDatePost5").Value = CDate(D2.Value.ToShortDateString)

            If DD1.Checked Then
                da1.SelectCommand.Parameters("fldDatePlacing").Value = CDate(DD1.Value.ToShortDateString)
                da1.SelectCommand.Parameters("fldDatePlacing2").Value = CDate(DD1.Value.ToShortDateString)
                da1.SelectCommand.Parameters("fldDatePlacing4").Value = CDate(DD1.Value.ToShortDateString)
            Else
                da1.SelectCommand.Parameters("fldDatePlacing").Value = d_Def
                da1.SelectCommand.Parameters("fldDatePlacing2").Value = d_Def
                da1.SelectCommand.Parameters("fldDatePlacing4").Value = d_Def
            End If
            da1.SelectCommand.Parameters("fldDatePlacing1").Value = CDate(DD2.Value.ToShortDateString)
            da1.SelectCommand.Parameters("fldDatePlacing3").Value = CDate(DD2.Value.ToShortDateString)
            da1.SelectCommand.Parameters("fldDatePlacing5").Value = CDate(DD2.Value.ToShortDateString)

            ' The parameter from a previous run is removed and re-added only when needed. This
            ' keeps it last, matching the ? in sS2, which follows the two date marks. A stale one
            ' would shift binding.
            If da.SelectCommand.Parameters.Contains("fldBillNom") Then da.SelectCommand.Parameters.RemoveAt("fldBillNom")
            ' The wildcards make this a substring match, so "12" finds "A-12" and "120".
            If cBillNom.Checked Then da.SelectCommand.Parameters.Add("fldBillNom", OleDb.OleDbType.VarWChar).Value = "%" & txtBillNom.Text.Trim & "%"

            ' Joins devices to their type, model and supplier. It groups by supplier, bill number
            ' and date, type and model, counting devices and summing four price columns. Bill
            ' number and date are also exposed as fldBillNom1/fldBillDate1 for linking to the
            ' detail table.
            da.SelectCommand.CommandText = "SELECT tblSprType.fldKodType, tblSprType.fldNameType, tblSprModel.fldKodModel, tblSprModel.fldNameModel, " & _
                "tblSprSupplier.fldKodSupplier, tblSprSupplier.fldName as fldNameSupplier, tblDevice.fldBillNom as fldBillNom1, " & _
                "tblDevice.fldBillNom, tblDevice.fldBillDate as fldBillDate1, tblDevice.fldBillDate, " & _
                "COUNT(tblDevice.fldKodDevice) AS kDevice, SUM(tblDevice.fldPrice) as fldSPrice, SUM(tblDevice.fldPriceU) as fldSPriceU, " & _
                "SUM(tblDevice.fldPrice2) as fldSPrice2, SUM(tblDevice.fldPrice3) as fldSPrice3 " & _
                "FROM tblDevice, tblSprType, tblSprModel, tblSprSupplier " & _
                "WHERE tblDevice.fldKodType=tblSprType.fldKodType AND tblDevice.fldKodModel=tblSprModel.fldKodModel " & _
                "AND tblDevice.fldKodSupplier=tblSprSupplier.fldKodSupplier " & _
                "AND tblDevice.fldDatePost>=? AND tblDevice.fldDatePost<=? " & sstr & sS1 & sS2 & sS3
            da.SelectCommand.CommandText &= " GROUP BY tblSprSupplier.fldKodSupplier, tblSprSupplier.fldName, fldBillNom, fldBillDate, tblSprType.fldKodType, fldNameType, tblSprModel.fldKodModel, fldNameModel "
            da.SelectCommand.CommandText &= " ORDER BY " & sS

            da.Fill(ds, "tblDevice")

            ' The first branch lists devices installed at a place, the second devices assigned to
            ' a person, and the third devices in a depot. Every branch maps its columns to the
            ' same aliases, so UNION ALL lines up. The depot branch fills the firm, shop and site
            ' columns with empty strings. Only the two date ranges filter these rows.
            da1.SelectCommand.CommandText = "SELECT tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite, " & _
                "tblSprPlace.fldName as fldName, tblSprPlace.fldHar as fldHar, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldNetName, " & _
                "tblDevice.fldKodType, tblDevice.fldKodModel, " & _
                "tblDevice.fldBillNom as fldBillNom1, tblDevice.fldBillDate as fldBillDate1, " & _
                "tblDevice.fldKodSupplier, tblDevice.fldFioPlacing, tblDevice.fldDatePlacing, tblDevice.fldInvNom, " & _
                "tblDevice.fldSerNom, tblDevice.fldPrice, tblDevice.fldPriceU, tblDevice.fldPrice2, tblDevice.fldPrice3, " & _
                "tblDevice.fldCourseU, tblDevice.fldKodDevice, tblSprState.fldName as fldNameState, tblSprPlacing.fldName as fldNamePlacing " & _
                "FROM tblDevice, tblSprState, tblSprPlacing, tblSprPlace, tblSprFirm, tblSprShop, tblSite WHERE " & _
                "tblDevice.fldKodState=tblSprState.fldKodState AND tblDevice.fldKodPlacing=tblSprPlacing.fldKodPlacing " & _
                "AND tblDevice.fldDatePost>=? AND tblDevice.fldDatePost<=? AND tblDevice.fldDatePlacing>=? AND tblDevice.fldDatePlacing<=? " & _
                "AND tblDevice.fldKodPlace=tblSprPlace.fldKodPlace " & _
                "AND tblSprPlace.fldKodSite=tblSite.fldKodSite AND tblSprShop.fldKodShop=tblSite.fldKodShop AND tblSprFirm.fldKodFirm=tblSprShop.fldKodFirm "
            da1.SelectCommand.CommandText &= " UNION ALL SELECT tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite, " & _
                "tblSprPeople.fldFio as fldName, tblSprPeople.fldDol as fldHar, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldNetName, " & _
                "tblDevice.fldKodType, tblDevice.fldKodModel, " & _
                "tblDevice.fldBillNom as fldBillNom1, tblDevice.fldBillDate as fldBillDate1, " & _
                "tblDevice.fldKodSupplier, tblDevice.fldFioPlacing, tblDevice.fldDatePlacing, tblDevice.fldInvNom, " & _
                "tblDevice.fldSerNom, tblDevice.fldPrice, tblDevice.fldPriceU, tblDevice.fldPrice2, tblDevice.fldPrice3, " & _
                "tblDevice.fldCourseU, tblDevice.fldKodDevice, tblSprState.fldName as fldNameState, tblSprPlacing.fldName as fldNamePlacing " & _
                "FROM tblDevice, tblSprState, tblSprPlacing, tblSprPeople, tblSprFirm, tblSprShop, tblSite WHERE " & _
                "tblDevice.fldKodState=tblSprState.fldKodState AND tblDevice.fldKodPlacing=tblSprPlacing.fldKodPlacing " & _
                "AND tblDevice.fldDatePost>=? AND tblDevice.fldDatePost<=? AND tblDevice.fldDatePlacing>=? AND tblDevice.fldDatePlacing<=? " & _
                "AND tblDevice.fldKodPeople=tblSprPeople.fldKodPeople " & _
                "AND tblSprPeople.fldKodSite=tblSite.fldKodSite AND tblSprShop.fldKodShop=tblSite.fldKodShop AND tblSprFirm.fldKodFirm=tblSprShop.fldKodFirm "
            da1.SelectCommand.CommandText &= " UNION ALL SELECT '' as fldNameFirm, '' as fldNameShop, '' as fldNameSite, " & _
                "tblSprDepot.fldName as fldName, '' as fldHar, tblSprDepot.fldAdr as fldAdr, '' as fldNetName, " & _
                "tblDevice.fldKodType, tblDevice.fldKodModel, " & _
                "tblDevice.fldBillNom as fldBillNom1, tblDevice.fldBillDate as fldBillDate1, " & _
                "tblDevice.fldKodSupplier, tblDevice.fldFioPlacing, tblDevice.fldDatePlacing, tblDevice.fldInvNom, " & _
                "tblDevice.fldSerNom, tblDevice.fldPrice, tblDevice.fldPriceU, tblDevice.fldPrice2, tblDevice.fldPrice3, " & _
                "tblDevice.fldCourseU, tblDevice.fldKodDevice, tblSprState.fldName as fldNameState, tblSprPlacing.fldName as fldNamePlacing " & _
                "FROM tblDevice, tblSprState, tblSprPlacing, tblSprDepot WHERE " & _
                "tblDevice.fldKodState=tblSprState.fldKodState AND tblDevice.fldKodPlacing=tblSprPlacing.fldKodPlacing " & _
                "AND tblDevice.fldDatePost>=? AND tblDevice.fldDatePost<=? AND tblDevice.fldDatePlacing>=? AND tblDevice.fldDatePlacing<=? " & _
                "AND tblDevice.fldKodDepot=tblSprDepot.fldKodDepot "
            ' The most recent placement is listed first.
            da1.SelectCommand.CommandText &= " ORDER BY fldDatePlacing desc "
            da1.Fill(ds, "tblDevice1")
        End If

        ' With "show current location" off, the detail table is emptied but kept, so the report
        ' still finds a "tblDevice1" table.
        If Not cRas.Checked Then
            ds.Tables("tblDevice1").Rows.Clear()
        End If
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub TextBox1_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        ' Enter runs the same tree search as the search button.
        If e.KeyCode = Keys.Enter Then
            Module_Main.seek_InTrv(TextBox1, trv1, CheckBox2)
        End If
    End Sub
    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        Call Module_Main.showHTM("\f5\pdev1.htm")
    End Sub
End Class
