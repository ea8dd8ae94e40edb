''' <summary>
''' Builds the data for two installed-software reports: one lists installations under firm, shop,
''' site and workplace or person, and the other describes the distinct programs. init_comp loads the
''' program-type and program lookup tables into two combo boxes and keeps each row's key in a
''' parallel array at the same index. It also prepares three OleDb adapters with four date
''' parameters each. fill_ds reads the checked nodes of trv2, the type and program filters, the
''' period D1–D2 and the sort choice, then rewrites the adapters' SQL and fills tblProg, tblProg1
''' and tblProg2 in ds. The handlers that show or print results call fill_ds first, because it also
''' sets sSort, sProc and sProcF, the caption strings they pass on.
''' </summary>
Public Class repo_SeleProgramms
    Inherits Parent

    ''' <summary>
    ''' Image list given to trv2 in init_comp and passed to fill_trvX when the tree is refreshed.
    ''' </summary>
    Dim iml2 As New ImageList
    Dim mySelectedNode2 As TreeNode = Nothing
    Dim odc As OleDb.OleDbConnection
    ''' <summary>
    ''' Both adapters only fill ds1 once, in init_comp, to load the two lookup combos.
    ''' </summary>
    Dim daTypeProg, daSprProg As OleDb.OleDbDataAdapter
    ''' <summary>
    ''' Each of these has four date parameters added in a fixed order, and fill_ds rewrites their
    ''' SQL on every call: da fills tblProg, da1 fills tblProg1, and da2 fills tblProg2.
    ''' </summary>
    Dim da, da1, da2 As OleDb.OleDbDataAdapter
    ''' <summary>
    ''' Receives the report tables. fill_ds clears it before each refill, so each run replaces the
    ''' rows from the previous run.
    ''' </summary>
    Dim ds As New DataSet
    Dim ds1 As New DataSet
    ''' <summary>
    ''' Holds the key of each cmbTypeProg item at the item's index, so SelectedIndex can be turned
    ''' into a key. It holds at most 200001 keys.
    ''' </summary>
    Dim arrTypeProg(200000) As String
    ''' <summary>
    ''' Key of each cmbSprProg item at the same index. Button6_Click refills it through another
    ''' reference to the same array.
    ''' </summary>
    Dim arrSprProg(2000000) As String
    ''' <summary>
    ''' Text of the chosen sort option, as shown to the user. It is set by fill_ds and passed to the
    ''' report as &amp;D_Sort.
    ''' </summary>
    Dim sSort As String = ""
    Dim sProc As String = ""
    Dim sProcF As String = ""
    ''' <summary>
    ''' These three strings default to Russian and are replaced in init_comp when Lang is "2". s1
    ''' and s2 are the text and title of the empty-result message, and s3 is the processing caption
    ''' used when no list filter is ticked.
    ''' </summary>
    Dim s1 As String = "По Вашему запросу данные не найдены."
    Dim s2 As String = "Внимание ..."
    Dim s3 As String = "Всё"
    ''' <summary>
    ''' ORDER BY list that fill_ds uses for tblProg1 only. The other two queries use fixed orders.
    ''' </summary>
    Dim sS As String = ""

    Sub New()
        MyBase.New()

        'Вызов метода InitializeComponent необходим для конструктора форм Windows Forms.
        InitializeComponent()

        'Добавьте все инициализирующие действия после вызова метода InitializeComponent().
        init_comp()

    End Sub
    ''' <summary>
    ''' The lookup loading and the adapter setup only run when TypeOfVersion is "0", which is the
    ''' OleDb path. The combo loops that follow read the ds1 tables that this branch fills.
    ''' </summary>
    Private Sub init_comp()
        ' Lang "2" switches every caption, menu item, tooltip and message to English. Otherwise
        ' the designer texts and the Russian defaults stay.
        If Lang = "2" Then
            s1 = "By your query data are not found."
            s2 = s_err2
            s3 = "All"

            Me.Text = "Installed programs"
            MenuItem5.Text = "Help"
            MenuItem3.Text = "Edit template"
            MenuItem1.Text = "Print report"
            MenuItem9.Text = "Installed programs"
            MenuItem10.Text = "Description of programs"
            MenuItem7.Text = "Installed programs"
            MenuItem8.Text = "Description of programs"

            GroupBox7.Text = " The company, subdivision, department "
            GroupBox10.Text = " Period of installations "
            GroupBox1.Text = " Processing "
            GroupBox2.Text = " Sorting "

            cTypeProg.Text = "Type of the software"
            cSprProg.Text = "Name, version"

            RadioButton5.Text = "Name, version"
            RadioButton6.Text = "Installation date"

            CheckBox3.Text = "First symbol"

            ToolTip1.ToolTipTitle = "Purpose of the button"

            ToolTip1.SetToolTip(Button5, "Search")
            ToolTip1.SetToolTip(Button4, "Expand tree")
            ToolTip1.SetToolTip(Button3, "Collapse tree")
            ToolTip1.SetToolTip(Button2, "Refresh")
            ToolTip1.SetToolTip(Button10, "Choice of the period")
            ToolTip1.SetToolTip(Button15, "Search in the list")
            ToolTip1.SetToolTip(Button6, "Search in the list")
        End If

        ' Sets up the period pickers D1 and D2 before any query reads them.
        set_perN(D1, D2)
        trv2.ImageList = iml2

        If TypeOfVersion = "0" Then
            ' One connection serves all five adapters. Fill opens and closes it on its own, so it
            ' is never opened here.
            odc = New OleDb.OleDbConnection(S_Con)

            daTypeProg = New OleDb.OleDbDataAdapter("SELECT * FROM tblTypeProgram ORDER BY fldName ", odc)
            daTypeProg.Fill(ds1, "tblTypeProgram")

            daSprProg = New OleDb.OleDbDataAdapter("SELECT * FROM tblSprProgramms ORDER BY fldNameProg ", odc)
            daSprProg.Fill(ds1, "tblSprProgramms")

            da = New OleDb.OleDbDataAdapter("", odc)
            ' OleDb binds parameters by position, not by name. Each query in fill_ds has two
            ' SELECTs with "fldDateSetup >= ? AND fldDateSetup <= ?", so the first and second
            ' parameters bound the first SELECT and the third and fourth bound the second. The
            ' order of these Add calls must match that order.
            da.SelectCommand.Parameters.Add("fldDateSetup", OleDb.OleDbType.DBDate)
            da.SelectCommand.Parameters.Add("fldDateSetup1", OleDb.OleDbType.DBDate)
            da.SelectCommand.Parameters.Add("fldDateSetup2", OleDb.OleDbType.DBDate)
            da.SelectCommand.Parameters.Add("fldDateSetup3", OleDb.OleDbType.DBDate)

            da1 = New OleDb.OleDbDataAdapter("", odc)
            da1.SelectCommand.Parameters.Add("fldDateSetup", OleDb.OleDbType.DBDate)
            da1.SelectCommand.Parameters.Add("fldDateSetup1", OleDb.OleDbType.DBDate)
            da1.SelectCommand.Parameters.Add("fldDateSetup2", OleDb.OleDbType.DBDate)
            da1.SelectCommand.Parameters.Add("fldDateSetup3", OleDb.OleDbType.DBDate)

            da2 = New OleDb.OleDbDataAdapter("", odc)
            da2.SelectCommand.Parameters.Add("fldDateSetup", OleDb.OleDbType.DBDate)
            da2.SelectCommand.Parameters.Add("fldDateSetup1", OleDb.OleDbType.DBDate)
            da2.SelectCommand.Parameters.Add("fldDateSetup2", OleDb.OleDbType.DBDate)
            da2.SelectCommand.Parameters.Add("fldDateSetup3", OleDb.OleDbType.DBDate)
        End If

        Dim i As Integer = 0
        Dim oRow As DataRow
        ' The combo item and its key are written at the same index i. Every later lookup of
        ' arrTypeProg(SelectedIndex) depends on the two staying in step.
        For Each oRow In ds1.Tables("tblTypeProgram").Rows
            cmbTypeProg.Items.Add(oRow.Item("fldName"))
            arrTypeProg(i) = oRow.Item("fldKodTypeProgram")
            i = i + 1
        Next
        ' The first entry is selected only when the table has rows, which leaves an empty combo
        ' with SelectedIndex -1.
        If ds1.Tables("tblTypeProgram").Rows.Count > 0 Then
            cmbTypeProg.SelectedIndex = 0
        End If

        i = 0
        Dim oRow1 As DataRow
        For Each oRow1 In ds1.Tables("tblSprProgramms").Rows
            cmbSprProg.Items.Add(oRow1.Item("fldNameProg"))
            arrSprProg(i) = oRow1.Item("fldKodProgramm")
            i = i + 1
        Next
        If ds1.Tables("tblSprProgramms").Rows.Count > 0 Then
            cmbSprProg.SelectedIndex = 0
        End If

        ' Pairs each report menu item with its template-editing item and a template name.
        fillItem(MenuItem7, AddressOf MenuItem7_Click, MenuItem9, AddressOf MenuItem9_Click, "ListOfPrograms")
        fillItem(MenuItem8, AddressOf MenuItem8_Click, MenuItem10, AddressOf MenuItem10_Click, "Programs")
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        sele_per(Me, D1, D2)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Hiding the tree while ExpandAll opens every node stops it from being shown half-redrawn,
        ' and Show displays the result once.
        trv2.Hide()
        trv2.ExpandAll()
        trv2.Show()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        trv2.Hide()
        trv2.CollapseAll()
        trv2.Show()
    End Sub


    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Searches trv2 for the text in TextBox2. CheckBox3 ("First symbol") is passed as a search
        ' option. Pressing Enter in TextBox2 runs the same search.
        seek_InTrv(TextBox2, trv2, CheckBox3)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim f As Form = Me
        ' Rebuilds trv2 and its icons from the picture boxes. The trailing False is passed to
        ' fill_trvX as given.
        fill_trvX(f, trv2, iml2, pctDepot, pct1, pct2, pct3, pct5, pct4, False)
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        Cursor = Cursors.WaitCursor
        ' Passes the type table, its key and name columns, the combo and its key array, so the
        ' lookup can reload both.
        ShowSprX("tblTypeProgram", "fldKodTypeProgram", "fldName", Me, cmbTypeProg, arrTypeProg)
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the program lookup dialog, then reloads cmbSprProg and arrSprProg from the database
    ''' and selects an entry again. The dialog works through module-level state: PSprCmb,
    ''' SprNameTable, PSprName and PSprKod.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Cursor = Cursors.WaitCursor

        Dim SprNameTable As String = "tblSprProgramms"
        Dim sCmb As ComboBox = cmbSprProg
        ' Arrays are reference types, so arrS is the same array as arrSprProg. The writes below
        ' update the form's key array directly.
        Dim arrS() As String = arrSprProg
        Dim sKod As String
        Dim sName As String = "fldNameProg"
        Dim sKodT As String = "fldKodProgramm"
        PEnableSprSele = True
        Module_Main.SprNameTable = SprNameTable
        PSprCmb = sCmb
        ' "xxx" marks that no key was chosen. If the dialog still leaves "xxx" here after it
        ' closes, the previous selection is restored instead.
        PSprKod = "xxx"
        PSprName = sCmb.SelectedItem

        Dim f As New frmSprPrograms()
        Call f.ShowDialog(Me)
        ' The current key is recorded before the combo is cleared, because Items.Clear resets
        ' SelectedIndex.
        If sCmb.SelectedIndex >= 0 Then
            sKod = arrS(sCmb.SelectedIndex)
        Else
            sKod = ""
        End If

        Dim dt As New DataSet
        Dim ad As OleDb.OleDbDataAdapter
        Dim ad1 As SqlClient.SqlDataAdapter
        Dim b As OleDb.OleDbCommandBuilder
        Dim b1 As SqlClient.SqlCommandBuilder

        ' The table is read through OleDb when TypeOfVersion is "0" and through SqlClient with
        ' S_Con1 when it is "1". The same query text is used for both.
        If TypeOfVersion = "0" Then
            ad = New OleDb.OleDbDataAdapter("select * from " & SprNameTable & " order by " & sName, New OleDb.OleDbConnection(S_Con))
            b = New OleDb.OleDbCommandBuilder(ad)
            ad.Fill(dt, SprNameTable)
        End If

        If TypeOfVersion = "1" Then
            ad1 = New SqlClient.SqlDataAdapter("select * from " & SprNameTable & " order by " & sName, New SqlClient.SqlConnection(S_Con1))
            b1 = New SqlClient.SqlCommandBuilder(ad1)
            ad1.Fill(dt, SprNameTable)
        End If

        Dim i As Integer = 0
        Dim oRow As DataRow

        ' Only the combo items are cleared. The array keeps its old entries, but indexes 0 to
        ' Items.Count-1 are overwritten in step with the new items.
        sCmb.Items.Clear()
        If dt.Tables(SprNameTable).Rows.Count > 0 Then
            For Each oRow In dt.Tables(SprNameTable).Rows
                sCmb.Items.Add(oRow.Item(sName))
                arrS(i) = oRow.Item(sKodT)
                i = i + 1
            Next
        Else
            ' An empty table disables the combo. Nothing in this handler enables it again.
            sCmb.Enabled = False
        End If

        ' A key chosen in the dialog wins over the earlier selection. For example, if PSprKod
        ' comes back as "17", the item whose key is "17" is selected. If it is still "xxx" and
        ' sKod was "5", item "5" is selected again. If both are empty, the combo is left with no
        ' selection.
        If PSprKod <> "xxx" Then
            set_indexM(arrS, PSprKod, sCmb)
        ElseIf sKod <> "" Then
            set_indexM(arrS, sKod, sCmb)
        End If

        ' The shared selection state is reset so that later lookups start clean.
        PEnableSprSele = False
        PSprKod = "xxx"

        Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Fills ds and hands it to frmShowSele through PdsQ, shown modally.
    ''' </summary>
    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        fill_ds()
        PdsQ = ds
        Dim f As New frmShowSele
        f.ShowDialog()
    End Sub
    ''' <summary>
    ''' Makes the selection on the form into SQL conditions and fills three tables of ds. Only the
    ''' OleDb branch (TypeOfVersion "0") runs queries. It also sets sProcF, sProc and sSort for the
    ''' report headers.
    ''' </summary>
    Private Sub fill_ds()
        Cursor = Cursors.WaitCursor
        ' Repaints the form so the wait cursor and any pending redraw show before the queries
        ' block the UI thread.
        Refresh()

        ds.Clear()
        Dim sSh As String = ""
        Dim sRng As String = ""
        Dim sCor As String = ""
        Dim sTyp As String = ""
        Dim sDep As String = ""
        Dim sPeo As String = ""
        Dim A1 As String = ""
        Dim A2 As String = ""
        Dim A3 As String = ""
        Dim A4 As String = ""
        Dim A5 As String = ""
        Dim A6 As String = ""

        ' find_check1 returns SQL condition fragments from the checked tree nodes (sSh to sPeo)
        ' and caption texts A1 to A6. test receives the six fragments before they are used.
        find_check1(trv2, Nothing, sSh, sRng, sCor, sTyp, sDep, sPeo, A1, A2, A3, A4, A5, A6)
        test(sSh, sRng, sCor, sTyp, sDep, sPeo)

        If sSh <> "" Or sRng <> "" Or sCor <> "" Or sTyp <> "" Or sDep <> "" Or sPeo <> "" Then
            ' When some tree filter is set but none of the first three levels is, a branch with no
            ' condition of its own is limited to rows whose key is the literal 'xxx'. For example,
            ' with only sDep set, the place SELECT gets fldKodPlace='xxx' while the people SELECT
            ' uses sDep.
            If sSh = "" And sRng = "" And sCor = "" Then
                If sTyp = "" Then sTyp = " AND tblSprPlace.fldKodPlace='xxx' "
                If sDep = "" Then sDep = " AND tblSprPeople.fldKodPeople='xxx' "
            End If
            If sPeo = "" Then sPeo = " AND tblSprDepot.fldKodDepot='xxx' "
        End If

        ' sProcF joins the non-empty captions with ", ". For example, A1="" with A2="X" and A3="Y"
        ' gives "X, Y". With no captions at all it is "-".
        If A1 <> "" Or A2 <> "" Or A3 <> "" Or A4 <> "" Or A5 <> "" Or A6 <> "" Then
            sProcF = A1
            If A2 <> "" Then sProcF += IIf(sProcF <> "", ", " & A2, A2)
            If A3 <> "" Then sProcF += IIf(sProcF <> "", ", " & A3, A3)
            If A4 <> "" Then sProcF += IIf(sProcF <> "", ", " & A4, A4)
            If A5 <> "" Then sProcF += IIf(sProcF <> "", ", " & A5, A5)
            If A6 <> "" Then sProcF += IIf(sProcF <> "", ", " & A6, A6)
        Else
            sProcF = "-"
        End If

        Dim TypeP As String = ""
        sProc = ""
        ' Without either list filter the processing text is s3 ("Всё"). Otherwise it is the type name,
        ' then the product name: with both ticked it reads "T1, P1".
        If Not cTypeProg.Checked And Not cSprProg.Checked Then
            sProc = s3
        Else
            If cTypeProg.Checked Then sProc = cmbTypeProg.SelectedItem
            If cSprProg.Checked Then sProc = sProc + IIf((sProc.Trim()) <> "", ", ", "") + cmbSprProg.SelectedItem
        End If

        sS = ""
        ' The sort label is taken from the radio button text, so it follows the language chosen in
        ' init_comp.
        If RadioButton5.Checked = True Then sSort = RadioButton5.Text : sS = " fldNameProg"
        If RadioButton6.Checked = True Then sSort = RadioButton6.Text : sS = " fldDateSetup, fldNameProg"

        ' Keys are looked up through SelectedIndex in the parallel arrays and inserted into the
        ' SQL in quotes. The same TypeP is appended to every SELECT below.
        If cTypeProg.Checked Then TypeP = " AND tblTypeProgram.fldKodTypeProgram='" & arrTypeProg(cmbTypeProg.SelectedIndex) & "' "
        If cSprProg.Checked Then TypeP += " AND tblSprProgramms.fldKodProgramm='" & arrSprProg(cmbSprProg.SelectedIndex) & "' "

        If TypeOfVersion = "0" Then
            ' With D1 unticked, the lower bound is d_Def. The upper bound always comes from D2.
            If D1.Checked = False Then
                da.SelectCommand.Parameters("fldDateSetup").Value = d_Def
                da.SelectCommand.Parameters("fldDateSetup2").Value = d_Def
                da1.SelectCommand.Parameters("fldDateSetup").Value = d_Def
                da1.SelectCommand.Parameters("fldDateSetup2").Value = d_Def
                da2.SelectCommand.Parameters("fldDateSetup").Value = d_Def
                da2.SelectCommand.Parameters("fldDateSetup2").Value = d_Def
            Else
                ' The value goes through ToShortDateString and CDate, which drops the time of day,
                ' so each bound is compared as a date at midnight.
                da.SelectCommand.Parameters("fldDateSetup").Value = CDate(D1.Value.ToShortDateString())
                da.SelectCommand.Parameters("fldDateSetup2").Value = CDate(D1.Value.ToShortDateString())
                da1.SelectCommand.Parameters("fldDateSetup").Value = CDate(D1.Value.ToShortDateString())
                da1.SelectCommand.Parameters("fldDateSetup2").Value = CDate(D1.Value.ToShortDateString())
                da2.SelectCommand.Parameters("fldDateSetup").Value = CDate(D1.Value.ToShortDateString())
                da2.SelectCommand.Parameters("fldDateSetup2").Value = CDate(D1.Value.ToShortDateString())
            End If
            da.SelectCommand.Parameters("fldDateSetup1").Value = CDate(D2.Value.ToShortDateString())
            da.SelectCommand.Parameters("fldDateSetup3").Value = CDate(D2.Value.ToShortDateString())
            da1.SelectCommand.Parameters("fldDateSetup1").Value = CDate(D2.Value.ToShortDateString())
            da1.SelectCommand.Parameters("fldDateSetup3").Value = CDate(D2.Value.ToShortDateString())
            da2.SelectCommand.Parameters("fldDateSetup1").Value = CDate(D2.Value.ToShortDateString())
            da2.SelectCommand.Parameters("fldDateSetup3").Value = CDate(D2.Value.ToShortDateString())


            ' The first SELECT takes installations tied to a workplace (tblSprPlace). It returns
            ' 'xxx' as fldKodPeople so that its columns line up with the people SELECT below.
            da.SelectCommand.CommandText = "SELECT tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName AS fldNameShop, " & _
            "tblSite.fldNameSite as fldNameSite, tblSprPlace.fldName AS fldName, tblSprPlace.fldNetName as fldNetName, " & _
            "tblSprPlace.fldHar as fldHar, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldKodPlace as fldKodPlace, " & _
            "'xxx' as fldKodPeople " & _
            "FROM tblProgramms, tblSprProgramms, tblTypeProgram, tblSprPlace, tblSprFirm, tblSprShop, tblSite " & _
            "WHERE tblProgramms.fldKodProgramm = tblSprProgramms.fldKodProgramm AND " & _
            "tblSprProgramms.fldKodTypeProgram=tblTypeProgram.fldKodTypeProgram AND " & _
            "tblProgramms.fldKodPlace = tblSprPlace.fldKodPlace AND tblSprPlace.fldKodSite=tblSite.fldKodSite AND " & _
            "tblSprShop.fldKodShop=tblSite.fldKodShop AND tblSprFirm.fldKodFirm=tblSprShop.fldKodFirm AND " & _
            "tblProgramms.fldDateSetup >= ? AND tblProgramms.fldDateSetup <= ? " & sSh & sRng & sCor & sTyp & TypeP

            ' The second SELECT takes installations tied to a person and returns 'xxx' as
            ' fldKodPlace. UNION drops duplicate rows, so each workplace or person appears once
            ' however many programs it has.
            da.SelectCommand.CommandText += _
            " UNION " & _
            "SELECT tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName AS fldNameShop, " & _
            "tblSite.fldNameSite as fldNameSite, tblSprPeople.fldFio AS fldName, " & _
            "tblSprPeople.fldNetName as fldNetName, tblSprPeople.fldDol as fldHar, tblSprPeople.fldAdr as fldAdr, " & _
            "'xxx' as fldKodPlace, tblSprPeople.fldKodPeople as fldKodPeople " & _
            "FROM tblProgramms, tblSprProgramms, tblTypeProgram, tblSprPeople, tblSprFirm, tblSprShop, tblSite " & _
            "WHERE tblProgramms.fldKodProgramm = tblSprProgramms.fldKodProgramm AND " & _
            "tblSprProgramms.fldKodTypeProgram=tblTypeProgram.fldKodTypeProgram AND " & _
            "tblProgramms.fldKodPeople = tblSprPeople.fldKodPeople AND tblSprPeople.fldKodSite=tblSite.fldKodSite AND " & _
            "tblSprShop.fldKodShop=tblSite.fldKodShop AND tblSprFirm.fldKodFirm=tblSprShop.fldKodFirm AND " & _
            "tblProgramms.fldDateSetup >= ? AND tblProgramms.fldDateSetup <= ? " & sSh & sRng & sCor & sDep & TypeP

            ' The ORDER BY applies to the whole UNION and uses the shared column aliases.
            da.SelectCommand.CommandText += " ORDER BY fldNameFirm, fldNameShop, fldNameSite, fldName "

            da.Fill(ds, "tblProg")


            ' Installation details. This part takes rows where fldKodPeopleV is 'xxx' and fills
            ' the person columns with empty strings. fldKodPlace and fldKodPeople are kept so that
            ' these rows can be linked to tblProg rows.
            da1.SelectCommand.CommandText = "SELECT '' as fldFio, '' as fldDol, '' as fldAdr1, '' as fldPhone, " & _
            "tblProgramms.fldKodPlace, tblProgramms.fldKodPeople, tblSprProgramms.fldNameProg, " & _
            "tblSprProgramms.fldKey, tblTypeProgram.fldName as fldNameTypeProg, " & _
            "tblSprSupplier.fldName as fldNameSupplier, tblProgramms.fldDateSetup, " & _
            "tblProgramms.fldNote, tblProgramms.fldInvNom, tblProgramms.fldBillNom, tblProgramms.fldBillDate, " & _
            "tblProgramms.fldPrice, tblProgramms.fldPrice1 " & _
            "FROM tblProgramms, tblSprProgramms, tblTypeProgram, tblSprSupplier " & _
            "WHERE tblProgramms.fldKodProgramm = tblSprProgramms.fldKodProgramm AND " & _
            "tblSprProgramms.fldKodTypeProgram=tblTypeProgram.fldKodTypeProgram AND " & _
            "tblProgramms.fldKodSupplier=tblSprSupplier.fldKodSupplier AND " & _
            "tblProgramms.fldDateSetup >= ? AND tblProgramms.fldDateSetup <= ? AND tblProgramms.fldKodPeopleV='xxx' " & _
            TypeP

            ' This part takes rows with a linked tblSprPeopleV record. UNION ALL keeps every
            ' installation, including rows that look the same.
            da1.SelectCommand.CommandText += _
            " UNION ALL " & _
            "SELECT tblSprPeopleV.fldFio as fldFio, tblSprPeopleV.fldDol as fldDol, tblSprPeopleV.fldAdr as fldAdr1, " & _
            "tblSprPeopleV.fldPhone as fldPhone, " & _
            "tblProgramms.fldKodPlace, tblProgramms.fldKodPeople, tblSprProgramms.fldNameProg, " & _
            "tblSprProgramms.fldKey, tblTypeProgram.fldName as fldNameTypeProg, " & _
            "tblSprSupplier.fldName as fldNameSupplier, tblProgramms.fldDateSetup, " & _
            "tblProgramms.fldNote, tblProgramms.fldInvNom, tblProgramms.fldBillNom, tblProgramms.fldBillDate, " & _
            "tblProgramms.fldPrice, tblProgramms.fldPrice1 " & _
            "FROM tblProgramms, tblSprProgramms, tblTypeProgram, tblSprSupplier, tblSprPeopleV " & _
            "WHERE tblProgramms.fldKodProgramm = tblSprProgramms.fldKodProgramm AND " & _
            "tblSprProgramms.fldKodTypeProgram=tblTypeProgram.fldKodTypeProgram AND " & _
            "tblProgramms.fldKodSupplier=tblSprSupplier.fldKodSupplier AND " & _
            "tblProgramms.fldDateSetup >= ? AND tblProgramms.fldDateSetup <= ? AND " & _
            "tblProgramms.fldKodPeopleV=tblSprPeopleV.fldKodPeopleV " & _
            TypeP

            ' This sort comes from the radio buttons. For example, RadioButton6 gives "ORDER BY
            ' fldDateSetup, fldNameProg".
            da1.SelectCommand.CommandText += " ORDER BY " & sS

            da1.Fill(ds, "tblProg1")

            ' Program descriptions with the company name from tblSprCorp. The workplace and person
            ' joins apply the same tree filters as tblProg, so only programs installed within the
            ' selection are listed.
            da2.SelectCommand.CommandText = "SELECT tblSprProgramms.fldNameProg, " & _
            "tblSprProgramms.fldKey, " & _
            "tblSprProgramms.fldNote, " & _
            "tblTypeProgram.fldName as fldNameTypeProg, " & _
            "tblSprCorp.fldName as fldNameCorp " & _
            "FROM tblProgramms, tblSprProgramms, tblTypeProgram, " & _
            "tblSprPlace, tblSprFirm, tblSprShop, tblSite, tblSprCorp " & _
            "WHERE tblProgramms.fldKodProgramm = tblSprProgramms.fldKodProgramm AND " & _
            "tblSprProgramms.fldKodTypeProgram=tblTypeProgram.fldKodTypeProgram AND " & _
            "tblProgramms.fldKodPlace = tblSprPlace.fldKodPlace AND " & _
            "tblSprPlace.fldKodSite=tblSite.fldKodSite AND tblSprShop.fldKodShop=tblSite.fldKodShop AND " & _
            "tblSprFirm.fldKodFirm=tblSprShop.fldKodFirm AND " & _
            "tblProgramms.fldDateSetup >= ? AND tblProgramms.fldDateSetup <= ? AND " & _
           "tblSprProgramms.fldKodCorp=tblSprCorp.fldKodCorp " & sSh & sRng & sCor & sTyp & TypeP

            ' UNION leaves one row for each distinct set of name, key, note, type and company,
            ' even when the program has many installations.
            da2.SelectCommand.CommandText += _
            " UNION " & _
            "SELECT tblSprProgramms.fldNameProg, " & _
            "tblSprProgramms.fldKey, " & _
            "tblSprProgramms.fldNote, " & _
            "tblTypeProgram.fldName as fldNameTypeProg, " & _
            "tblSprCorp.fldName as fldNameCorp " & _
            "FROM tblProgramms, tblSprProgramms, tblTypeProgram, " & _
            "tblSprPeople, tblSprFirm, tblSprShop, tblSite, tblSprCorp " & _
            "WHERE tblProgramms.fldKodProgramm = tblSprProgramms.fldKodProgramm AND " & _
            "tblSprProgramms.fldKodTypeProgram=tblTypeProgram.fldKodTypeProgram AND " & _
            "tblProgramms.fldKodPeople = tblSprPeople.fldKodPeople AND " & _
            "tblSprPeople.fldKodSite=tblSite.fldKodSite AND tblSprShop.fldKodShop=tblSite.fldKodShop AND " & _
            "tblSprFirm.fldKodFirm=tblSprShop.fldKodFirm AND " & _
            "tblProgramms.fldDateSetup >= ? AND tblProgramms.fldDateSetup <= ? AND " & _
           "tblSprProgramms.fldKodCorp=tblSprCorp.fldKodCorp " & sSh & sRng & sCor & sDep & TypeP

            da2.SelectCommand.CommandText += " ORDER BY fldNameProg "

            da2.Fill(ds, "tblProg2")
        End If

        Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem9_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Opens the "List" template named by the menu item's Tag for editing.
        modifyXLT(CType(sender, ToolStripMenuItem).Tag, "List", True)
    End Sub

    ''' <summary>
    ''' Builds the installed-programs report: it refills ds, then passes tblProg as the main table
    ''' with tblProg1 as the detail table, linked by fldKodPlace and fldKodPeople.
    ''' </summary>
    Private Sub MenuItem7_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        fill_ds()
        Dim A(,) As String
        Dim y As Integer = 4
        ' ReDim A(4, 2) gives rows 0 to 4. Column 0 holds the template marker and column 2 its
        ' text. y is passed along as the last row index.
        ReDim A(y, 2)

        A(0, 0) = "&D_Sort"
        A(0, 2) = sSort
        A(1, 0) = "&D_Proc"
        A(1, 2) = sProc
        ' With D1 unticked, the start-date marker gets an empty text, which matches the open lower
        ' bound used in fill_ds.
        If D1.Checked = True Then
            A(2, 0) = "&D_Date1"
            A(2, 2) = D1.Value.ToShortDateString
        Else
            A(2, 0) = "&D_Date1"
            A(2, 2) = ""
        End If
        A(3, 0) = "&D_Date2"
        A(3, 2) = D2.Value.ToShortDateString
        A(4, 0) = "&D_ProcF"
        A(4, 2) = sProcF

        If ds.Tables("tblProg").Rows.Count > 0 Then
            Dim childForm As New frmLine
            ' GlPar is assigned before the child form is shown, which passes the template, data
            ' set, table names, header array and detail-link columns to frmLine.
            GlPar = New At_ExcelPar(CType(sender, ToolStripMenuItem).Tag, "List", ds, "tblProg", 20, 20, False, 20, 20, A, y, False, Me, _
            "", "", "", "", 3, "tblProg1", "fldKodPlace", "", "fldKodPeople", "", "", "", "")
            childForm.Text = childForm.Text + " - " + Me.Text
            ' The report window is owned by PPMain when it is set, and otherwise by this form.
            If Not PPMain Is Nothing Then
                childForm.Show(PPMain)
            Else
                childForm.Show(Me)
            End If
        Else
            ' When tblProg has no rows, s1 is shown under the title s2 and no report window opens.
            MsgShow(Me, s1, 0, s2)
        End If
    End Sub

    Private Sub MenuItem10_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Opens the "Programs" template named by the menu item's Tag for editing.
        modifyXLT(CType(sender, ToolStripMenuItem).Tag, "Programs", True)
    End Sub

    ''' <summary>
    ''' Same steps as MenuItem7_Click, but for the program description report. It checks and passes
    ''' tblProg2, and passes no detail table: 0 and empty link names.
    ''' </summary>
    Private Sub MenuItem8_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        fill_ds()
        Dim A(,) As String
        Dim y As Integer = 4
        ReDim A(y, 2)

        A(0, 0) = "&D_Sort"
        A(0, 2) = sSort
        A(1, 0) = "&D_Proc"
        A(1, 2) = sProc
        If D1.Checked = True Then
            A(2, 0) = "&D_Date1"
            A(2, 2) = D1.Value.ToShortDateString
        Else
            A(2, 0) = "&D_Date1"
            A(2, 2) = ""
        End If
        A(3, 0) = "&D_Date2"
        A(3, 2) = D2.Value.ToShortDateString
        A(4, 0) = "&D_ProcF"
        A(4, 2) = sProcF

        If ds.Tables("tblProg2").Rows.Count > 0 Then
            Dim childForm As New frmLine
            GlPar = New At_ExcelPar(CType(sender, ToolStripMenuItem).Tag, "Programs", ds, "tblProg2", 20, 20, False, 20, 20, A, y, False, Me, _
            "", "", "", "", 0, "", "", "", "", "", "", "", "")
            childForm.Text = childForm.Text + " - " + Me.Text
            If Not PPMain Is Nothing Then
                childForm.Show(PPMain)
            Else
                childForm.Show(Me)
            End If
        Else
            MsgShow(Me, s1, 0, s2)
        End If
    End Sub

    Private Sub TextBox2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox2.KeyDown
        ' Enter runs the same tree search as Button5.
        If e.KeyCode = Keys.Enter Then
            seek_InTrv(TextBox2, trv2, CheckBox3)
        End If
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        ' Shows the help page for this form.
        showHTM("\f5\pprog.htm")
    End Sub
End Class
