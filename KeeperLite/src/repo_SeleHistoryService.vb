' Builds a report of completed service works from a device tree (trv1), a tree of organisational
' units, workplaces and employees (trv2), a date period and optional filters on work type,
' executor, description and employee. init_comp switches captions to English when Lang is "2",
' loads the work-type and executor lists and prepares OleDb adapters that share one connection.
' fill_ds turns the tree selections and control states into SQL fragments, runs a five-branch
' UNION ALL query and two detail queries into the shared DataSet ds, then calls merge_tables to
' build tblRez. MenuItem2_Click and the MenuItem4 click handler both call fill_ds first and then
' pass ds on, so selections must be made before either is used.
Imports System.Data.OleDb

Public Class repo_SeleHistoryService
    Inherits Parent
    ''' <summary>
    ''' Image lists for trv2 and trv1; init_comp attaches them to the trees and they are passed to
    ''' the tree fill routines.
    ''' </summary>
    Dim iml2 As New ImageList
    Dim iml1 As New ImageList
    ''' <summary>
    ''' Last node found under the mouse in each tree; the MouseDown handlers set them so any mouse
    ''' button moves the selection.
    ''' </summary>
    Dim mySelectedNode1 As TreeNode = Nothing
    Dim mySelectedNode2 As TreeNode = Nothing
    ''' <summary>
    ''' Connection shared by every adapter below; created only when TypeOfVersion is "0".
    ''' </summary>
    Dim odc As OleDbConnection
    ''' <summary>
    ''' daService and daSupp load the lists; da runs the main report query, da1 the employees on
    ''' each work and da2 the work lines.
    ''' </summary>
    Dim daService, daSupp, da, da1, da2 As OleDbDataAdapter
    ''' <summary>
    ''' ds receives the report tables and is cleared on every fill_ds; ds1 holds the work-type and
    ''' executor lists loaded once in init_comp.
    ''' </summary>
    Dim ds As New DataSet
    Dim ds1 As New DataSet
    ''' <summary>
    ''' Parallel key arrays: index i holds the key of item i in cmbService or cmbSupplier. sSort
    ''' keeps the caption of the chosen sort option for the report.
    ''' </summary>
    Dim arrService(200000) As String, arrSupp(2000000) As String, sSort As String = ""
    ''' <summary>
    ''' Captions sent to the report as &amp;D_Proc, &amp;D_ProcF and &amp;D_ProcF1; a "-" means
    ''' nothing was chosen.
    ''' </summary>
    Dim sProc As String = "", sProcF As String = "", sProcF1 As String = ""
    ''' <summary>
    ''' Message text and title shown when the report finds no rows; init_comp replaces them when
    ''' Lang is "2".
    ''' </summary>
    Dim s1 As String = "По Вашему запросу данные не найдены.", s2 As String = "Внимание ..."

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        ' init_comp sets captions and fills controls, so it must run after InitializeComponent has
        ' created them.
        init_comp()
    End Sub

    Private Sub init_comp()
        'Установка языковой версии
        If Lang = "2" Then
            s1 = "By your query data are not found." : s2 = s_err2 : Me.Text = "Completed works"
            MenuItem5.Text = "Help" : MenuItem3.Text = "Edit template" : MenuItem1.Text = "Print report"

            GroupBox7.Text = " Company, subdivision, department "
            GroupBox10.Text = " Period of works " : GroupBox1.Text = " Processing " : GroupBox2.Text = " Sorting "
            GroupBox4.Text = " Type, model of the device "

            RadioButton1.Text = "All" : RadioButton2.Text = "Workplaces" : RadioButton3.Text = "Employees"
            RadioButton8.Text = "Devices"

            cService.Text = "Type of works" : cSupplier.Text = "Executor" : checkHar.Text = "Description of works"
            CheckPeople.Text = "Employee"

            RadioButton5.Text = "On place, employee, device" : RadioButton6.Text = "On type of works"
            RadioButton4.Text = "On executor"

            RadioButton7.Text = "By date of works" : CheckBox3.Text = "First symbol" : CheckBox2.Text = "First symbol"
            'ToolTip На форме
            ToolTip1.ToolTipTitle = "Purpose of the button"
            ToolTip1.SetToolTip(Button5, "Search") : ToolTip1.SetToolTip(Button1, "Search") : ToolTip1.SetToolTip(Button4, "Expand tree")
            ToolTip1.SetToolTip(Button3, "Collapse tree") : ToolTip1.SetToolTip(Button2, "Refresh") : ToolTip1.SetToolTip(Button8, "Expand tree")
            ToolTip1.SetToolTip(Button7, "Collapse tree") : ToolTip1.SetToolTip(Button13, "Refresh") : ToolTip1.SetToolTip(Button10, "Choice of the period")
            ToolTip1.SetToolTip(Button15, "Search in the list") : ToolTip1.SetToolTip(Button6, "Search in the list")

            ToolTip1.SetToolTip(Button9, "Search of the employee")
        End If

        set_perN(D1, D2)
        'Установка дерева
        trv1.ImageList = iml1 : trv2.ImageList = iml2

        ' Tag "xxx" marks "no employee chosen"; fill_ds adds the employee filter only when the Tag
        ' differs from it.
        TxtPeople.Text = EmptyString : TxtPeople.Tag = "xxx" : txtHar.Text = EmptyString : AddHandler txtHar.Leave, AddressOf RefrTxt

        ' Adapters are created only for TypeOfVersion "0", and fill_ds runs its queries only under
        ' the same condition.
        If TypeOfVersion = "0" Then
            'Создание соединения
            odc = New OleDbConnection(S_Con)
            'Создание DataAdapter
            daService = New OleDbDataAdapter("SELECT * FROM tblSprService ORDER BY fldNameService ", odc)
            'Заполнение DataSet
            daService.Fill(ds1, "tblSprService")
            'Создание DataAdapter
            daSupp = New OleDbDataAdapter("SELECT * FROM tblSprSupplier ORDER BY fldName ", odc)
            'Заполнение DataSet
            daSupp.Fill(ds1, "tblSprSupplier")

            ' Created with empty text because fill_ds rebuilds CommandText on every call.
            da = New OleDbDataAdapter("", odc)
            ' Add parameter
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

            da1 = New OleDbDataAdapter("", odc)

            da2 = New OleDbDataAdapter("", odc)
        End If
        ' ii keeps the array aligned with the combo: the third row becomes item 2 and
        ' arrService(2), so SelectedIndex can later look up the key.
        Dim ii As Integer = 0
        For Each r3 As DataRow In ds1.Tables("tblSprService").Rows
            'Заполнение списка типов работ
            cmbService.Items.Add(r3("fldNameService")) : arrService(ii) = r3("fldKodService")
            ii = ii + 1
        Next
        ' The first item is selected only when the list has rows; fill_ds uses SelectedIndex as an
        ' array index.
        If ds1.Tables("tblSprService").Rows.Count > 0 Then cmbService.SelectedIndex = 0

        ii = 0
        For Each r3 As DataRow In ds1.Tables("tblSprSupplier").Rows
            'Заполнение списка исполнителей
            cmbSupplier.Items.Add(r3("fldName")) : arrSupp(ii) = r3("fldKodSupplier")
            ii = ii + 1
        Next
        ' Same alignment rule as for work types, for executors and arrSupp.
        If ds1.Tables("tblSprSupplier").Rows.Count > 0 Then cmbSupplier.SelectedIndex = 0

        'Установка пунктов меню
        fillItem(MenuItem1, AddressOf MenuItem2_Click, MenuItem3, AddressOf MenuItem4_Click, "HistoryService")
    End Sub
    Private Sub Button10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button10.Click
        sele_per(Me, D1, D2)
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        fill_trvX(Me, trv2, iml2, pctDepot, pct1, pct2, pct3, pct5, pct4, True)
    End Sub
    'Код разворачивания в trv2
    Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' The tree is hidden while ExpandAll runs, so it is not redrawn as each node opens.
        trv2.Hide() : trv2.ExpandAll() : trv2.Show()
    End Sub
    'Код свёртывания trv2
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        trv2.Hide() : trv2.CollapseAll() : trv2.Show()
    End Sub
    'Поиск в trv2
    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' Searches trv2 for the text in TextBox2; CheckBox3 is the "First symbol" option passed
        ' with it.
        seek_InTrv(TextBox2, trv2, CheckBox3)
    End Sub

    Private Sub trv1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trv1.MouseDown
        ' GetNodeAt returns Nothing over empty space, and the current selection is then left
        ' unchanged.
        mySelectedNode1 = trv1.GetNodeAt(e.X, e.Y)
        If Not (mySelectedNode1 Is Nothing) Then trv1.SelectedNode = mySelectedNode1
    End Sub

    Private Sub trv2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trv2.MouseDown
        mySelectedNode2 = trv2.GetNodeAt(e.X, e.Y)
        If Not (mySelectedNode2 Is Nothing) Then trv2.SelectedNode = mySelectedNode2
    End Sub
    'Заполнение trv1
    Private Sub Button13_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button13.Click
        Dim d11, d22 As Date
        ' An unchecked D1 means no lower bound, so d_Def is used. Passing the value through
        ' ToShortDateString drops the time: 15.03 14:30 becomes 15.03 00:00.
        If D1.Checked = False Then d11 = d_Def Else d11 = CDate(D1.Value.ToShortDateString())

        ' The end is the day after D2, the same exclusive bound that the report query uses.
        d22 = CDate(D2.Value.ToShortDateString()).AddDays(1)
        fill_trvDeviceHS(Me, trv1, iml1, d11, d22, False, "fldCheck")
    End Sub

    Private Sub Button8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button8.Click
        trv1.Hide() : trv1.ExpandAll() : trv1.Show()
    End Sub

    Private Sub Button7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button7.Click
        trv1.Hide() : trv1.CollapseAll() : trv1.Show()
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        seek_InTrv(TextBox1, trv1, CheckBox2)
    End Sub
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        ' fill_ds later reads TxtPeople.Tag as the employee key, so whatever sets the employee
        ' must set the Tag, not only the Text.
        Cursor = Cursors.WaitCursor
        setP(TxtPeople, Me)
        Cursor = Cursors.Default
    End Sub

    Private Sub Button15_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button15.Click
        Cursor = Cursors.WaitCursor
        ' The array passed here must be the one paired with the combo, because fill_ds indexes it
        ' with the combo's SelectedIndex.
        ShowSprX("tblSprService", "fldKodService", "fldNameService", Me, cmbService, arrService)
        Cursor = Cursors.Default
    End Sub
    Private Sub Button6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button6.Click
        Cursor = Cursors.WaitCursor
        ShowSprX("tblSprSupplier", "fldKodSupplier", "fldName", Me, cmbSupplier, arrSupp)
        Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        ' ds must be filled before it is stored in PdsQ and the preview form is opened modally.
        fill_ds() : PdsQ = ds : Dim frm As New frmShowSele : frm.ShowDialog()
    End Sub

    ''' <summary>
    ''' Builds the report data in ds. Each UNION branch has its own FROM and WHERE, and the filter
    ''' strings are appended to the branches they apply to; a condition on a key equal to 'xxx'
    ''' limits that branch to rows with that key, which in practice shuts the branch off.
    ''' </summary>
    Private Sub fill_ds()
        Cursor = Cursors.WaitCursor
        Refresh()

        ' Clearing removes the rows of the previous run, so repeated reports do not pile up.
        ds.Clear()
        Dim fil0, fil1, fil_ser, fil_supp, fil_pl, fil_de, fil_ob, fil_fio, fir, sho, sit, pla, ser, pos1, ee, ff, gg, hh, jj, kk As String
        ' get_Dev1 reads the trv1 selection into the device condition fil0 and the caption
        ' sProcF1; with no caption, "-" is used.
        fil0 = "" : sProcF1 = "" : get_Dev1(trv1, fil0, sProcF1, "tblDevice", "tblDevice") : If sProcF1 = "" Then sProcF1 = "-"

        fil1 = "" : fil_fio = "" : fil_de = "" : fil_pl = "" : fil_ser = "" : fil_supp = "" : fil_ob = ""

        fir = "" : sho = "" : sit = "" : pla = "" : ser = "" : pos1 = "" : ee = "" : ff = "" : gg = "" : hh = "" : jj = "" : kk = ""
        ' find_check1 fills fir, sho, sit, pla, ser and pos1 with SQL conditions and ee..kk with
        ' caption parts from trv2.
        find_check1(trv2, Nothing, fir, sho, sit, pla, ser, pos1, ee, ff, gg, hh, jj, kk)
        test(fir, sho, sit, pla, ser, pos1)

        ' When any scope is chosen, unchosen kinds are shut off. Example: only a workplace ticked
        ' gives pla set and ser empty, so ser becomes 'xxx' and the employee branches close; pos1
        ' becomes 'xxx' and the depot branch closes. When a firm, shop or site is chosen, pla and
        ' ser stay empty, so workplaces and employees under it remain. With nothing ticked, no
        ' branch is restricted.
        If fir <> "" Or sho <> "" Or sit <> "" Or pla <> "" Or ser <> "" Or pos1 <> "" Then
            If fir = "" And sho = "" And sit = "" Then
                If pla = "" Then pla = " AND tblSprPlace.fldKodPlace='xxx' "
                If ser = "" Then ser = " AND tblSprPeople.fldKodPeople='xxx' "
            End If
            If pos1 = "" Then pos1 = " AND tblSprDepot.fldKodDepot='xxx' "
        End If

        ' Non-empty parts are joined with ", ": ee "A", ff empty, gg "B" gives "A, B". All empty
        ' gives "-".
        If ee <> "" Or ff <> "" Or gg <> "" Or hh <> "" Or jj <> "" Or kk <> "" Then
            sProcF = ee
            If ff <> "" Then sProcF = sProcF & IIf(sProcF <> "", ", " & ff, ff)
            If gg <> "" Then sProcF = sProcF & IIf(sProcF <> "", ", " & gg, gg)
            If hh <> "" Then sProcF = sProcF & IIf(sProcF <> "", ", " & hh, hh)
            If jj <> "" Then sProcF = sProcF & IIf(sProcF <> "", ", " & jj, jj)
            If kk <> "" Then sProcF = sProcF & IIf(sProcF <> "", ", " & kk, kk)
        Else
            sProcF = "-"
        End If

        ' Single quotes are doubled so the text stays inside the SQL literal; % on both sides
        ' matches the text anywhere in fldHar.
        If checkHar.Checked = True Then fil1 = fil1 & " and tblHistoryService.fldHar LIKE '%" & Replace(txtHar.Text, "'", "''") & "%' "

        If cService.Checked = True Then fil1 = fil1 & " and tblHistoryService.fldKodService='" & arrService(cmbService.SelectedIndex) & "' "
        ' The executor filter is added only when a list item is selected, so arrSupp is never read
        ' at -1.
        If cSupplier.Checked = True AndAlso cmbSupplier.SelectedIndex >= 0 Then fil1 = fil1 & " and tblHistoryService.fldKodSupplier='" & arrSupp(cmbSupplier.SelectedIndex) & "' "

        Dim table1 As String = ""
        ' The employee filter adds tblHistoryServicePeople through table1 to the FROM of every
        ' branch and joins it on fldKodHistory.
        If CheckPeople.Checked = True And TxtPeople.Tag <> "xxx" Then
            fil1 = fil1 & " and tblHistoryServicePeople.fldKodPeopleS='" & TxtPeople.Tag & "' "
            table1 = ", tblHistoryServicePeople "
            fil1 = fil1 & " and tblHistoryService.fldKodHistory=tblHistoryServicePeople.fldKodHistory "
        End If
        ' Each "Processing" option closes branches. Workplaces: fil_fio closes both employee
        ' branches and fil_de the depot branch. Employees: fil_pl closes both workplace branches
        ' and fil_de the depot. Devices: fil_ser and fil_supp close the two branches without a
        ' device, leaving branches 3 to 5.
        If RadioButton1.Checked = True Then sProc = RadioButton1.Text
        If RadioButton2.Checked = True Then sProc = RadioButton2.Text : fil_fio = " AND tblSprPeople.fldKodPeople='xxx' " : fil_de = " AND tblSprDepot.fldKodDepot='xxx' "
        If RadioButton3.Checked = True Then sProc = RadioButton3.Text : fil_de = " AND tblSprDepot.fldKodDepot='xxx' " : fil_pl = " AND tblSprPlace.fldKodPlace='xxx' "
        If RadioButton8.Checked = True Then sProc = RadioButton8.Text : fil_ser = " AND tblSprPlace.fldKodPlace='xxx' " : fil_supp = " AND tblSprPeople.fldKodPeople='xxx' "

        ' fil_ob becomes the ORDER BY list; each option sorts by its own key first and then by the
        ' location and device names.
        If RadioButton5.Checked = True Then sSort = RadioButton5.Text : fil_ob = " fldNameFirm, fldNameShop, fldNameSite, fldNamePlace, fldNameType, fldNameModel "
        If RadioButton6.Checked = True Then sSort = RadioButton6.Text : fil_ob = " fldNameService, fldNameFirm, fldNameShop, fldNameSite, fldNamePlace, fldNameType, fldNameModel "
        If RadioButton4.Checked = True Then sSort = RadioButton4.Text : fil_ob = " fldNameSupplier, fldNameFirm, fldNameShop, fldNameSite, fldNamePlace, fldNameType, fldNameModel "
        If RadioButton7.Checked = True Then sSort = RadioButton7.Text : fil_ob = " fldD1 desc, fldD2 desc, fldNameFirm, fldNameShop, fldNameSite, fldNamePlace, fldNameType, fldNameModel "

        If TypeOfVersion = "0" Then
            ' Branch 1: works done at a workplace, with the device columns blank. Every branch
            ' selects the same columns in the same order, as UNION ALL requires.
            da.SelectCommand.CommandText = "select ' ' as fldNameType, ' ' as fldNameModel, ' ' as fldSerNom, ' ' as fldInvNom, ' ' as fldNameDepot, tblSprPlace.fldName as fldNamePLace, tblSprPlace.fldHar as fldHarPlace, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldNet, tblHistoryService.*, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblHistoryService, tblSprPlace,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite" & table1 & " where tblHistoryService.fldKodService=tblSprService.fldKodService and tblHistoryService.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblHistoryService.fldKodPlace=tblSprPlace.fldKodPlace and tblSprPlace.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblHistoryService.fldD1>=? and tblHistoryService.fldD2<? " & fil1 & fir & sho & sit & pla & fil_pl & fil_ser


            ' Branch 2: works done for an employee; the employee's name, post, address and phone
            ' fill the place columns.
            da.SelectCommand.CommandText = da.SelectCommand.CommandText & " UNION ALL  select ' ' as fldNameType, ' ' as fldNameModel, ' ' as fldSerNom, ' ' as fldInvNom, ' ' as fldNameDepot, tblSprPeople.fldFio as fldNamePLace, tblSprPeople.fldDol as fldHarPlace, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldNet, tblHistoryService.*, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblHistoryService, tblSprPeople,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite" & table1 & " where tblHistoryService.fldKodService=tblSprService.fldKodService and tblHistoryService.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblHistoryService.fldKodPeople=tblSprPeople.fldKodPeople and tblSprPeople.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblHistoryService.fldD1>=? and tblHistoryService.fldD2<? " & fil1 & fir & sho & sit & ser & fil_fio & fil_supp

            ' Branch 3: works on a device assigned to an employee, reaching firm, shop and site
            ' through that employee.
            da.SelectCommand.CommandText = da.SelectCommand.CommandText & " UNION ALL  select tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, ' ' as fldNameDepot, tblSprPeople.fldFio as fldNamePLace, tblSprPeople.fldDol as fldHarPlace, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldNet, tblHistoryService.*, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblHistoryService, tblSprPeople,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite, tblDevice, tblSprType, tblSprModel" & table1 & " where tblHistoryService.fldKodService=tblSprService.fldKodService and tblHistoryService.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblHistoryService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodPeople=tblSprPeople.fldKodPeople and tblSprPeople.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblHistoryService.fldD1>=? and tblHistoryService.fldD2<? " & fil1 & fir & sho & sit & ser & fil0 & fil_fio


            ' Branch 4: works on a device located at a workplace.
            da.SelectCommand.CommandText = da.SelectCommand.CommandText & " UNION ALL  select tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, ' ' as fldNameDepot, tblSprPlace.fldName as fldNamePLace, tblSprPlace.fldHar as fldHarPlace, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldNet, tblHistoryService.*, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblHistoryService, tblSprPlace,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite, tblDevice, tblSprType, tblSprModel" & table1 & " where tblHistoryService.fldKodService=tblSprService.fldKodService and tblHistoryService.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblHistoryService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodPlace=tblSprPlace.fldKodPlace and tblSprPlace.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblHistoryService.fldD1>=? and tblHistoryService.fldD2<? " & fil1 & fir & sho & sit & pla & fil0 & fil_pl


            ' Branch 5: works on a device held in a depot. It has no firm, shop or site join, so
            ' those columns are blank and only pos1, fil0 and fil_de restrict it.
            da.SelectCommand.CommandText = da.SelectCommand.CommandText & " UNION ALL  select tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, tblSprDepot.fldName as fldNameDepot, ' ' as fldNamePLace, ' ' as fldHarPlace, ' ' as fldAdr, ' ' as fldNet, tblHistoryService.*, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, ' ' as fldNameFirm, ' ' as fldNameShop, ' ' as fldNameSite from tblHistoryService, tblSprDepot,tblSprService, tblSprSupplier, tblDevice, tblSprType, tblSprModel" & table1 & " where tblHistoryService.fldKodService=tblSprService.fldKodService and tblHistoryService.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblHistoryService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodDepot=tblSprDepot.fldKodDepot and tblHistoryService.fldD1>=? and tblHistoryService.fldD2<? " & fil1 & pos1 & fil0 & fil_de

            ' The ORDER BY names output aliases, so it sorts the combined union rather than the
            ' last branch.
            da.SelectCommand.CommandText = da.SelectCommand.CommandText & " ORDER BY " & fil_ob

            ' All five start parameters get the same value, one for each branch's fldD1>=?.
            If D1.Checked = False Then
                da.SelectCommand.Parameters("fldD1").Value = d_Def
                da.SelectCommand.Parameters("fldD11").Value = d_Def
                da.SelectCommand.Parameters("fldD12").Value = d_Def
                da.SelectCommand.Parameters("fldD13").Value = d_Def
                da.SelectCommand.Parameters("fldD14").Value = d_Def
            Else
                da.SelectCommand.Parameters("fldD1").Value = CDate(D1.Value.ToShortDateString())
                da.SelectCommand.Parameters("fldD11").Value = CDate(D1.Value.ToShortDateString())
                da.SelectCommand.Parameters("fldD12").Value = CDate(D1.Value.ToShortDateString())
                da.SelectCommand.Parameters("fldD13").Value = CDate(D1.Value.ToShortDateString())
                da.SelectCommand.Parameters("fldD14").Value = CDate(D1.Value.ToShortDateString())
            End If

            ' The end bound is the day after D2 at midnight, compared with fldD2<. For D2 = 15.03
            ' the bound is 16.03 00:00, so works finished at any time on 15.03 are included.
            da.SelectCommand.Parameters("fldD2").Value = CDate(D2.Value.ToShortDateString()).AddDays(1)
            da.SelectCommand.Parameters("fldD21").Value = CDate(D2.Value.ToShortDateString()).AddDays(1)
            da.SelectCommand.Parameters("fldD22").Value = CDate(D2.Value.ToShortDateString()).AddDays(1)
            da.SelectCommand.Parameters("fldD23").Value = CDate(D2.Value.ToShortDateString()).AddDays(1)
            da.SelectCommand.Parameters("fldD24").Value = CDate(D2.Value.ToShortDateString()).AddDays(1)

            ' Fills the main table; MenuItem2_Click uses its row count to decide whether there is
            ' anything to report.
            da.Fill(ds, "tblHistoryService")
            ' Employees on each work, with no date or scope filter. The blank work columns give
            ' this query the same column layout as the da2 query.
            da1.SelectCommand.CommandText = "Select '' as fldHarWorks, '' as fldNoteWorks, '' as fldPriceWorks, '' as fldPrice1Works, '' as fldTimeWorks, '' as fldNameKindService, '' as fldNameService1, tblHistoryServicePeople.fldCheck, tblHistoryServicePeople.fldPay1, tblHistoryServicePeople.fldPay, tblHistoryServicePeople.fldKodHistory, tblSprPeople.fldFio as fldFio, tblSprPeople.fldDol as fldDol, tblSprPeople.fldAdr as fldAdr1, tblSprPeople.fldPhone as fldPhone FROM tblHistoryService, tblHistoryServicePeople, tblSprPeople WHERE tblHistoryService.fldKodHistory=tblHistoryServicePeople.fldKodHistory and tblHistoryServicePeople.fldKodPeopleS=tblSprPeople.fldKodPeople "
            da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " ORDER BY fldFio "
            da1.Fill(ds, "tblSprPeople")
            ' Work lines for each history record, with blank employee columns so both detail
            ' tables share the same columns.
            da2.SelectCommand.CommandText = " Select tblWorks.fldHar as fldHarWorks, tblWorks.fldNote as fldNoteWorks, tblWorks.fldPrice as fldPriceWorks, tblWorks.fldPrice1 as fldPrice1Works, tblWorks.fldTime as fldTimeWorks, tblSprKindService.fldNameKindService, tblSprService.fldNameService as fldNameService1, '' as fldCheck, '' as fldPay1, '' as fldPay, tblHistoryService.fldKodHistory, '' as fldFio, '' as fldDol, '' as fldAdr1, '' as fldPhone FROM tblWorks, tblSprKindService, tblSprService, tblHistoryService WHERE tblWorks.fldKodHistory=tblHistoryService.fldKodHistory AND tblWorks.fldKodKindService=tblSprKindService.fldKodKindService AND tblSprKindService.fldKodService=tblSprService.fldKodService "
            da2.SelectCommand.CommandText = da2.SelectCommand.CommandText & " ORDER BY fldNameKindService "
            da2.Fill(ds, "tblWorks")
        End If

        ' Called with the result table name tblRez, the main table and its key fldKodHistory, and
        ' each detail table with the column it is sorted by; tblRez and fldKodHistory are also
        ' passed to At_ExcelPar in MenuItem2_Click.
        merge_tables(ds, "tblRez", "tblHistoryService", "fldKodHistory", "tblSprPeople", "fldFio", "tblWorks", "fldNameKindService", "", False)

        Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        fill_ds()
        Dim ff As frmLine
        Dim u1 As Integer
        ' strMas has four rows (0..u1) and three columns: column 0 holds the template marker and
        ' column 2 its value. Column 1 is not set here.
        u1 = 3 : Dim strMas(u1, 2) As String
        strMas(0, 0) = "&D_Sort" : strMas(0, 2) = sSort
        strMas(1, 0) = "&D_Proc" : strMas(1, 2) = sProc
        strMas(2, 0) = "&D_ProcF" : strMas(2, 2) = sProcF
        strMas(3, 0) = "&D_ProcF1" : strMas(3, 2) = sProcF1

        ' Only the main table's row count decides; with no rows, the s1 message is shown instead
        ' of the report.
        If (ds.Tables("tblHistoryService").Rows.Count > 0) Then
            ff = New frmLine()
            ' GlPar is assigned before ff is shown; the menu item's Tag is passed as its first
            ' argument.
            GlPar = New At_ExcelPar(CType(sender, ToolStripMenuItem).Tag, "Data", ds, "tblHistoryService", _
                                     20, 20, False, 20, 20, strMas, u1, False, Me, "", "", "", "", 3, _
                                     "tblRez", "fldKodHistory", "", "", "", "", "", "")
            ff.Text = ff.Text & " - " & Me.Text
            ' The report window is owned by PPMain when one exists, otherwise by this form.
            If Not PPMain Is Nothing Then ff.Show(PPMain) Else ff.Show(Me)
        Else
            MsgShow(Me, s1, 0, s2)
        End If
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Opens the template named by the menu item's Tag for editing; fill_ds is not run here.
        modifyXLT(CType(sender, ToolStripMenuItem).Tag, "Data", True)
    End Sub

    Private Sub TextBox2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox2.KeyDown
        ' Pressing Enter in the search box runs the same search as its button.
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
        ' Opens this form's help page.
        showHTM("\f5\histser.htm")
    End Sub
End Class
