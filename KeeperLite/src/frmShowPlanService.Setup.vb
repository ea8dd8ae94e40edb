' Builds the scheduled-jobs form: it picks the screen texts, sets up the OleDb adapters for the
' planned-job, job-employee and history tables, and loads the supplier and work-type lookups into
' combo boxes. Each combo box item index lines up with a code array, so an index chosen in a combo
' box maps to a database key. The constructor sets the default texts, creates the DataSet and
' arrays, and copies the caller's filter codes before it runs init_comp. That order matters,
' because init_comp uses all of them. The click, leave and value-changed handlers then keep the
' date labels, numeric boxes, sorting and lookup dialogs in step.
Imports System.Data.OleDb
Partial Public Class frmShowPlanService
    Inherits Parent

    Private Sub init_comp()

        ' Runs before any text or data setup. After this, progress is advanced at the stages 3, 5,
        ' 10, 20 and 30. The bar is closed at 100 here only when no initial load follows.
        set_perN(D1, D2)
        cDateP.Checked = True
        InitPgr(100)
        txt1.Text = txtD1.Value.ToShortDateString
        txt2.Text = txtD2.Value.ToShortDateString
        SetPgr(3)
        ' Swaps every text in the s-variables and on the controls for English. It must come before
        ' the list columns are added below, because the column headers are read from s3–s26 at the
        ' time they are added.
        If Lang = "2" Then

            s1 = "All"

            ' This English warning title comes from the shared s_err2, not from a literal.
            s2 = s_err2
            s3 = "Date, time of beginning"
            s4 = "Date, time of ending"
            s5 = "Working period"
            s6 = "Type of works"
            s7 = "Description of works"
            s8 = "Executor"
            s9 = "Company"
            s10 = "Subdivison"
            s11 = "Department"
            s12 = "Warehouse"
            s13 = "Working place/Employee"
            s14 = "Device"
            s15 = "Sum"
            s16 = "Sum1"
            s17 = "Note"
            s18 = "You have not chosen the object of works." & Chr(13) & "Choose the device, working place or employee."
            s19 = "Record will be deleted. Are you sure?" 'text to delete record
            s20 = "Record is not found, probably, it has been deleted by other employee on a network."
            s21 = "You wish to save changes of data?" 'text to know - save changes or not
            s22 = " ser.N "
            s23 = " inv.N "
            s24 = "Employee"
            s25 = "Salary"
            s26 = "Salary1"
            s27 = "You have not chosen the employee."
            s68 = "The completed works are not present." & Chr(13) & "Will enter new?" '- when no data comes by definite request.
            s69 = "By your query data are not found."
            s71 = "Request are not present. Will choose new?"
            s72 = "Move job to completed works?"


            Text = "Scheduled jobs"
            GroupBox3.Text = " Search "
            cDateP.Text = "Period of works"
            CheckOk.Text = "Is executed"
            cService.Text = "Type works"
            cHarS.Text = "Description of works"
            cSupp.Text = "Executor"
            cPeople.Text = "Employee"
            GroupBox1.Text = " In detail "
            TabPage1.Text = "Jobs"
            TabPage2.Text = "Employees"

            Label1.Text = "Type of works"
            Label2.Text = "Date, time of beginning"
            Label4.Text = "Date, time of ending"
            Label9.Text = "Description of works"
            Label5.Text = "Working period"
            Label7.Text = "Sum"
            Label3.Text = "Sum1"
            Label6.Text = "Executor"
            cOk.Text = "Is executed"

            Label10.Text = "Device/Working place/Employee"
            Label8.Text = "Note"
            rPeople.Text = "Employee"
            rPlace.Text = "Working place"
            rDevice.Text = "Device"
            Label11.Text = "Employee"
            Label12.Text = "Salary"
            Label13.Text = "Salary1"

            MenuItem20.Text = "Completed works - Double click"
            MenuItem1.Text = "Save data"
            MenuItem2.Text = "Add data - Insert"
            MenuItem3.Text = "Delete data - Delete"
            MenuItem23.Text = "Print report"
            MenuItem24.Text = "Edit template"
            MenuItem25.Text = "To show the request"

            MenuItem31.Text = "Save data"
            MenuItem32.Text = "Add data - Insert"
            MenuItem33.Text = "Delete data - Delete"

            ToolTip2.ToolTipTitle = "In detail"
            Button4.Text = "Save data"
            Button11.Text = "Add data"
            Button12.Text = "To delete"

            Button5.Text = "Save data"
            Button7.Text = "Add data"
            Button6.Text = "To delete"

            ToolTip1.ToolTipTitle = "Purpose of the button"
            ToolTip1.SetToolTip(Button10, "Choice of the period")
            ToolTip1.SetToolTip(Button15, "Search in the list")
            ToolTip1.SetToolTip(Button16, "Search in the list")
            ToolTip1.SetToolTip(Button14, "Search of the employee")
            ToolTip1.SetToolTip(Button9, "Refresh data")
            ToolTip1.SetToolTip(Button13, "To calculate")
            ToolTip1.SetToolTip(Button1, "Search in the list")
            ToolTip1.SetToolTip(Button2, "Search in the list")
            ToolTip1.SetToolTip(Button8, "Choice of the device, workplace, the employee")
            ToolTip1.SetToolTip(Button3, "Search of the employee")

            Button17.Text = "Helpmate"
        End If
        ' Each image list holds a single icon copied from a picture box. It becomes the small
        ' image for the rows of lsv1 or lsv2.
        iml1 = New ImageList
        iml1.Images.Add(pct1.Image)
        iml2 = New ImageList
        iml2.Images.Add(pct4.Image)

        SetPgr(5)
        ' All adapters are built only in this branch. With another version value, none of the
        ' tables below are loaded here.
        If TypeOfVersion = "0" Then
            c = New OleDbConnection(S_Con)
            ' Fetching only the top row together with FillSchema loads the table's columns and key
            ' information without reading the whole table. This gives the command builder what it
            ' needs to generate the insert, update and delete commands for the plan table.
            da = New OleDbDataAdapter("select top 1 * from tblPlanService ", c)
            cb = New OleDbCommandBuilder(da)
            da.FillSchema(ds, SchemaType.Source, "tblPlanService")
            da.Fill(ds, "tblPlanService")

            ' The supplier and work-type lookups are sorted by name and have no command builder,
            ' so they are only read. Their row order decides the combo box order and the index
            ' into the code arrays.
            daSupp = New OleDbDataAdapter("select fldName, fldKodSupplier from tblSprSupplier order by fldName ", c)
            daSupp.Fill(ds, "tblSprSupplier")

            daType = New OleDbDataAdapter("select fldNameService, fldKodService from tblSprService order by fldNameService ", c)
            daType.Fill(ds, "tblSprService")


            SetPgr(10)
            ' The first half of the union returns jobs tied to a workplace. The device columns are
            ' returned as empty strings, so both halves have the same column list and the rows can
            ' be shown in one list.
            da1 = New OleDbDataAdapter("select '' as fldNameType, '' as fldNameModel, '' as fldSerNom, '' as fldInvNom, '' as fldNameDepot, tblSprPlace.fldName as fldNamePLace, tblSprPlace.fldHar as fldHar, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldNet, " & _
                                    "tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite, tblPlanService.*, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier " & _
                                    "from tblPlanService, tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite, tblSprPlace " & _
                                    "where tblPlanService.fldKodServiceP=tblSprService.fldKodService and tblSprSupplier.fldKodSupplier=tblPlanService.fldKodSupplierP and tblPlanService.fldKodPlace=tblSprPlace.fldKodPlace and " & _
                                    "tblSprPlace.fldKodSite=tblSite.fldKodSite and tblSprShop.fldKodSite=tblSite.fldKodSite and tblSprFirm.fldKodShop=tblSprShop.fldKodShop " & _
                                                "and tblPlanService.fldD1>=? and tblPlanService.fldD2<=? ", c)
            ' The second half returns jobs tied to an employee. It maps the employee's name,
            ' position, address and phone onto the workplace aliases fldNamePLace, fldHar, fldAdr
            ' and fldNet, so both halves line up column for column. UNION ALL keeps duplicate
            ' rows.
            da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & _
                                " UNION ALL " & _
                                " select '' as fldNameType, '' as fldNameModel, '' as fldSerNom, '' as fldInvNom, '' as fldNameDepot, tblSprPeople.fldFio as fldNamePLace, tblSprPeople.fldDol as fldHar, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldNet, " & _
                                    "tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite, tblPlanService.*, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier " & _
                                    "from tblPlanService, tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite, tblSprPeople " & _
                                    "where tblPlanService.fldKodServiceP=tblSprService.fldKodService and tblSprSupplier.fldKodSupplier=tblPlanService.fldKodSupplierP and tblPlanService.fldKodPeople=tblSprPeople.fldKodPeople and " & _
                                    "tblSprPeople.fldKodSite=tblSite.fldKodSite and tblSprShop.fldKodSite=tblSite.fldKodSite and tblSprFirm.fldKodShop=tblSprShop.fldKodShop " & _
                                                "and tblPlanService.fldD1>=? and tblPlanService.fldD2<=? "
            ' OleDb binds parameters to the ? markers by position, not by name. The names here are
            ' only labels. They are added as start/end pairs, matching the fldD1>=? and fldD2<=?
            ' order in each branch.
            da1.SelectCommand.Parameters.Add("fldD1", OleDbType.DBDate)
            da1.SelectCommand.Parameters.Add("fldD2", OleDbType.DBDate)
            da1.SelectCommand.Parameters.Add("fldD11", OleDbType.DBDate)
            da1.SelectCommand.Parameters.Add("fldD21", OleDbType.DBDate)
            da1.SelectCommand.Parameters.Add("fldD12", OleDbType.DBDate)
            da1.SelectCommand.Parameters.Add("fldD22", OleDbType.DBDate)
            da1.SelectCommand.Parameters.Add("fldD13", OleDbType.DBDate)
            da1.SelectCommand.Parameters.Add("fldD23", OleDbType.DBDate)
            da1.SelectCommand.Parameters.Add("fldD14", OleDbType.DBDate)
            da1.SelectCommand.Parameters.Add("fldD24", OleDbType.DBDate)

            ' Uses the same top-1 and schema method as the plan table, so the job-employee rows
            ' can be written back through cbPlan.
            daPlan = New OleDbDataAdapter("select top 1 * from tblPlanServicePeople ", c)
            cbPlan = New OleDbCommandBuilder(daPlan)
            daPlan.FillSchema(ds, SchemaType.Source, "tblPlanServicePeople")
            daPlan.Fill(ds, "tblPlanServicePeople")

            ' Joins job-employee rows to employee names, addresses, positions and phones. No
            ' command builder is attached, and the adapter is not filled here.
            daPlanX = New OleDbDataAdapter("select tblPlanServicePeople.*, tblSprPeople.fldFio, tblSprPeople.fldAdr, tblSprPeople.fldDol, tblSprPeople.fldPhone  from tblPlanServicePeople, tblSprPeople where tblPlanServicePeople.fldKodPeopleSP=tblSprPeople.fldKodPeople ", c)

            ' The two history tables get the schema-only setup, so rows can later be added to them
            ' through their command builders.
            daHist = New OleDbDataAdapter("select top 1 * from tblHistoryService ", c)
            cbHist = New OleDbCommandBuilder(daHist)
            daHist.FillSchema(ds, SchemaType.Source, "tblHistoryService")
            daHist.Fill(ds, "tblHistoryService")

            daHistP = New OleDbDataAdapter("select top 1 * from tblHistoryServicePeople ", c)
            cbHistP = New OleDbCommandBuilder(daHistP)
            daHistP.FillSchema(ds, SchemaType.Source, "tblHistoryServicePeople")
            daHistP.Fill(ds, "tblHistoryServicePeople")

        End If

        txtHar.Text = EmptyString
        txtNote.Text = EmptyString
        txtPlace.Text = EmptyString
        ' A tag of "xxx" marks that no object has been chosen yet. This is the same marker the
        ' filter codes use.
        txtPlace.Tag = "xxx"
        ' RefrTxt runs when focus leaves the description or the note, not on each keystroke.
        AddHandler txtHar.Leave, AddressOf RefrTxt
        AddHandler txtNote.Leave, AddressOf RefrTxt
        ' The numeric boxes start at 0, so the integer checks on Leave begin from a valid value.
        txtPrice.Text = 0
        txtPrice1.Text = 0
        txtTime.Text = 0

        tPeople.Tag = "xxx"
        tPeople.Text = EmptyString
        ttPeople.Tag = "xxx"
        ttPeople.Text = EmptyString
        ttPay.Text = 0
        ttPay1.Text = 0
        cCheck.Checked = True

        lsv2.SmallImageList = iml2
        lsv2.View = View.Details

        ' The employee list has three columns: name, then the two pay amounts.
        lsv2.Columns.Add(s24, 350, HorizontalAlignment.Left)
        lsv2.Columns.Add(s25, 80, HorizontalAlignment.Center)
        lsv2.Columns.Add(s26, 80, HorizontalAlignment.Center)
        SetHeader(Me, lsv2)


        lsv1.SmallImageList = iml1
        lsv1.View = View.Details

        ' The job list columns are, in order: start, end, period, work type, description,
        ' executor, then company through device, then the two sums and the note. Items must supply
        ' their sub-items in this same order.
        lsv1.Columns.Add(s3, 130, HorizontalAlignment.Left)
        lsv1.Columns.Add(s4, 130, HorizontalAlignment.Left)
        lsv1.Columns.Add(s5, 100, HorizontalAlignment.Center)
        lsv1.Columns.Add(s6, 180, HorizontalAlignment.Left)
        lsv1.Columns.Add(s7, 250, HorizontalAlignment.Left)
        lsv1.Columns.Add(s8, 180, HorizontalAlignment.Left)

        lsv1.Columns.Add(s9, 170, HorizontalAlignment.Left)
        lsv1.Columns.Add(s10, 170, HorizontalAlignment.Left)
        lsv1.Columns.Add(s11, 170, HorizontalAlignment.Left)
        lsv1.Columns.Add(s12, 170, HorizontalAlignment.Left)
        lsv1.Columns.Add(s13, 250, HorizontalAlignment.Left)
        lsv1.Columns.Add(s14, 250, HorizontalAlignment.Left)

        lsv1.Columns.Add(s15, 80, HorizontalAlignment.Right)
        lsv1.Columns.Add(s16, 80, HorizontalAlignment.Right)

        lsv1.Columns.Add(s17, 300, HorizontalAlignment.Left)
        SetHeader(Me, lsv1)


        Dim i As Integer = 0

        SetPgr(20)

        Dim rr As DataRow
        ' The combo box item i and arr_Supp(i) refer to the same row. For example, the third
        ' supplier by name sits at combo index 2, and its code is in arr_Supp(2). The arrays were
        ' sized for 20001 entries, so a larger table would run past their bounds.
        For Each rr In ds.Tables("tblSprSupplier").Rows
            arr_Supp(i) = rr("fldKodSupplier")
            arr_Supp1(i) = rr("fldKodSupplier")
            cmbSupp.Items.Add(rr("fldName"))
            cmbSu.Items.Add(rr("fldName"))
            i = i + 1
        Next
        ' With an empty lookup, the combos are disabled instead of being left with no selection.
        ' With at least one row, the first name is preselected.
        If ds.Tables("tblSprSupplier").Rows.Count > 0 Then
            cmbSupp.SelectedIndex = 0
            cmbSu.SelectedIndex = 0
        Else
            cmbSupp.Enabled = False
            cmbSu.Enabled = False
        End If

        i = 0
        For Each rr In ds.Tables("tblSprService").Rows
            arr_Service(i) = rr("fldKodService")
            arr_Service1(i) = rr("fldKodService")
            cmbService.Items.Add(rr("fldNameService"))
            cmbSer.Items.Add(rr("fldNameService"))
            i = i + 1
        Next
        If ds.Tables("tblSprService").Rows.Count > 0 Then
            cmbService.SelectedIndex = 0
            cmbSer.SelectedIndex = 0
        Else
            cmbService.Enabled = False
            cmbSer.Enabled = False
        End If

        ' The result of Access for the plan table controls the lookup buttons, the object choice,
        ' and the job save, add and delete buttons and menu items.
        fff = Access("tblPlanService")
        Button1.Visible = fff
        Button2.Visible = fff
        Button8.Visible = fff

        Button5.Visible = fff
        Button6.Visible = fff
        Button7.Visible = fff

        MenuItem1.Visible = fff
        MenuItem2.Visible = fff
        MenuItem3.Visible = fff

        ' The job-employee table has its own access result, which controls only the employee-side
        ' buttons.
        fff1 = Access("tblPlanServicePeople")
        Button3.Visible = fff1

        Button4.Visible = fff1

        Button11.Visible = fff1
        Button12.Visible = fff1

        SetPgr(30)

        ' Any filter code other than "xxx" loads the jobs for that object at once. For example,
        ' with only strKodPeopleF set, refr1 runs and the second test below is false.
        If strKodDeviceF <> "xxx" Or strKodPlaceF <> "xxx" Or strKodPeopleF <> "xxx" Or strKodOrderF <> "xxx" Then
            refr1()
        End If
        ' This is the complement of the test above. The progress bar is finished and cleared here
        ' only when no refr1 load took place.
        If strKodDeviceF = "xxx" And strKodPlaceF = "xxx" And strKodPeopleF = "xxx" And strKodOrderF = "xxx" Then
            SetPgr(100)
            ClearPgr()
        End If

    End Sub

    Private Sub txtD1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtD1.ValueChanged
        ' Keeps the text copy of the start date in step with the picker, using the short date
        ' format.
        txt1.Text = txtD1.Value.ToShortDateString

    End Sub

    Private Sub txtD2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtD2.ValueChanged
        txt2.Text = txtD2.Value.ToShortDateString
    End Sub


    Private Sub txtPrice_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.Leave
        ' Each numeric box is passed to test_int when focus leaves it, in the same way for
        ' txtPrice1 and txtTime.
        test_int(txtPrice)
    End Sub


    Private Sub txtPrice1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice1.Leave
        test_int(txtPrice1)
    End Sub


    Private Sub txtTime_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTime.Leave
        test_int(txtTime)
    End Sub

    Private Sub lsv1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsv1.ColumnClick
        ' A new comparer is made for the clicked column on each click. Assigning it to
        ' ListViewItemSorter sorts the list at once. Mset_header then updates the header for that
        ' column.
        lsv1.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, CType(sender, ListView))
    End Sub
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Cursor = Cursors.WaitCursor
        ' Passes the combo box together with its parallel code array, so the lookup dialog can
        ' work on both while keeping them index-aligned. The wait cursor covers the dialog call.
        ShowSprX("tblSprService", "fldKodService", "fldNameService", Me, cmbService, arr_Service)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Cursor = Cursors.WaitCursor
        ShowSprX("tblSprSupplier", "fldKodSupplier", "fldName", Me, cmbSupp, arr_Supp)
        Me.Cursor = Cursors.Default

    End Sub
    ''' <summary>
    ''' InitializeComponent runs first, so the controls exist before any text is set. The texts,
    ''' DataSet, arrays and filter codes must all be in place before init_comp, which reads every
    ''' one of them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        ' Тексты по-русски; при Lang = "2" init_comp заменяет их английскими.
        s1 = "Все"
        s2 = "Внимание ..."
        s3 = "Дата, время начала"
        s4 = "Дата, время окончания"
        s5 = "Продолжительность"
        s6 = "Вид работ"
        s7 = "Описание работ"
        s8 = "Исполнитель"
        s9 = "Организация"
        s10 = "Подразделение"
        s11 = "Участок"
        s12 = "Склад"
        s13 = "Рабочее место/сотрудник"
        s14 = "Устройство"
        s15 = "Стоимость"
        s16 = "Стоимость1"
        s17 = "Примечание"
        s18 = "Вы не указали объект работ." & Chr(13) & "Выберите устройство, рабочее место, или сотрудника."
        s19 = "Запись будет удалена. Вы уверены?"
        s20 = "Запись не найдена, возможно, она была удалена другим сотрудником по сети."
        s21 = "Вы хотите сохранить изменения данных?"
        s22 = " сер.№ "
        s23 = " инв.№ "
        s24 = "Сотрудник"
        s25 = "Оплата"
        s26 = "Оплата1"
        s27 = "Вы не выбрали сотрудника."
        s68 = "Выполненных работ нет." & Chr(13) & "Будете заводить новые?"
        s69 = "По Вашему запросу данные не найдены."
        s71 = "Заявки нет. Будете выбирать новую?"
        s72 = "Перенести работу в выполненные?"
        ' A single DataSet holds the schema and rows of every adapter set up in init_comp, each
        ' under its own table name.
        ds = New DataSet
        ' Codes run parallel to the combo items, as in the other lists (20001 entries).
        ReDim arr_Service(20000), arr_Supp(20000), arr_Service1(20000), arr_Supp1(20000)
        ' The callers set these shared codes before they create the form ("xxx" = none).
        strKodPlaceF = strKodPlace
        strKodPeopleF = strKodPeople
        strKodDeviceF = strKodDevice
        strKodPlanServiceF = strKodPlanService
        strKodOrderF = StrKodOrder
        ' Runs last, once the filter codes have been copied, because its final step decides from
        ' them whether to load data right away.
        init_comp()
    End Sub

    ''' <summary>
    ''' Chooses the object of the work by the radio buttons: a workplace (MaxLength 200), an
    ''' employee (300) or a device (400), as saveJ reads them.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' Passes the connection and the serial and inventory labels s22 and s23 in the current
        ' language, together with the place box and the object radio buttons.
        SeleWorkObject(Me, txtPlace, rPlace, rPeople, c, s22, s23)
    End Sub
End Class
