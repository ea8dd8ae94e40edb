Imports System.Data.OleDb

Partial Public Class frmShowHistoryService
    Inherits Parent



    ''' <summary>
    ''' Builds the form: captions, data adapters, list columns, lookup combos and access-driven
    ''' visibility. The caption strings must be assigned before the list columns are added, because
    ''' a column header takes its text when Add is called.
    ''' </summary>
    Private Sub init_comp()

        set_perN(D1, D2)
        cDateP.Checked = True

        InitPgr(100)

        SetPgr(3)

        ' Shows the picker values as short dates in the current culture. The ValueChanged handlers
        ' keep these boxes in step afterwards.
        txt1.Text = txtD1.Value.ToShortDateString
        txt2.Text = txtD2.Value.ToShortDateString

        SetPgr(5)

        ' Only language "2" replaces the captions. Otherwise the designer texts and the s fields
        ' are left as they are.
        If Lang = "2" Then
            s1 = "All"
            s2 = s_err2
            s3 = "Date, time of beginning"
            s4 = "Date, time of ending"
            s5 = "Working period"
            s6 = "Type of works"
            s7 = "Description of works"
            s8 = "Executor"
            s9 = "Company"
            s10 = "Subdivision"
            s11 = "Department"
            s12 = "Warehouse"
            s13 = "Working place/Emploee"
            s14 = "Device"
            s15 = "Sum"
            s16 = "Sum1"
            s17 = "Note"

            s18 = "You have not specified object of works." + Chr(13) + "Choose the device, a workplace, or the employee."
            s19 = "Record will be deleted. Are you sure?"
            s20 = "Record is not found, probably, it has been deleted by other employee on a network."
            s21 = "You wish to save changes of data?"

            s22 = " ser.N "
            s23 = " inv.N "

            s24 = "Employee"
            s25 = "Salary"
            s26 = "Salary1"
            s27 = "You have not chosen the employee."

            s28 = "Number document"
            s29 = "Date document"
            s30 = "Warranty"

            s31 = "By your query data are not found."

            s67 = "The planned jobs are not present."
            s71 = "Request are not present. Will choose new?"

            Me.Text = "The completed works"

            Me.GroupBox3.Text = " Search "
            Me.cDateP.Text = "Period of works"
            Me.cService.Text = "Type of works"
            Me.cHarS.Text = "Description works"
            Me.cSupp.Text = "Executor"
            Me.cPeople.Text = "Employee"
            Me.cNAkt.Text = "N doc."

            Me.GroupBox1.Text = " In detail "
            Me.TabPage1.Text = "Works"
            Me.TabPage2.Text = "Employees"

            Me.Label2.Text = "Date, time of beginning"
            Me.Label4.Text = "Date, time of ending"
            Me.Label5.Text = "Working period"
            Me.Label1.Text = "Type of works"
            Me.Label9.Text = "Description of works"


            Me.Label14.Text = "Number document"
            Me.Label16.Text = "Date document"

            Me.Label7.Text = "Sum"
            Me.Label3.Text = "Sum1"
            Me.Label15.Text = "Warranty"

            Me.Label10.Text = "Device/Working place/Employee"
            Me.Label8.Text = "Note"
            Me.rPeople.Text = "Employee"
            Me.rPlace.Text = "Working place"
            Me.rDevice.Text = "Device"

            Me.Label11.Text = "Employee"
            Me.Label12.Text = "Salary"
            Me.Label13.Text = "Salary1"
            Me.Label6.Text = "Executor"
            Me.Button4.Text = "Save data"
            Me.Button11.Text = "Add data"
            Me.Button12.Text = "To delete"

            Me.MenuItem31.Text = "Save data"
            Me.MenuItem32.Text = "Add data - Insert"
            Me.MenuItem33.Text = "Delete data - Delete"

            Me.MenuItem1.Text = "Description of completed works - Double click"
            Me.MenuItem2.Text = "Scheduled jobs"

            Me.MenuItem3.Text = "Save data"
            Me.MenuItem4.Text = "Add data - Insert"
            Me.MenuItem5.Text = "Delete data - Delete"
            Me.MenuItem26.Text = "Recalculation of sums on the fact"
            Me.MenuItem23.Text = "Print report"
            Me.MenuItem24.Text = "Edit template"
            Me.MenuItem25.Text = "To show the request"

            Me.Button5.Text = "Save data"
            Me.Button7.Text = "Add data"
            Me.Button6.Text = "To delete"
            Me.Button17.Text = "Helpmate"

            Me.ToolTip2.ToolTipTitle = "In detail"
            Me.ToolTip1.ToolTipTitle = "Purpose of the button"
            Me.ToolTip1.SetToolTip(Me.Button10, "Choice of the period")
            Me.ToolTip1.SetToolTip(Me.Button15, "Search in the list")
            Me.ToolTip1.SetToolTip(Me.Button16, "Search in the list")
            Me.ToolTip1.SetToolTip(Me.Button14, "Search of the employee")
            Me.ToolTip1.SetToolTip(Me.Button9, "Refresh data")
            Me.ToolTip1.SetToolTip(Me.Button13, "To calculate")
            Me.ToolTip1.SetToolTip(Me.Button1, "Search in the list")
            Me.ToolTip1.SetToolTip(Me.Button2, "Search in the list")
            Me.ToolTip1.SetToolTip(Me.Button8, "Search of the device, workplace, the employee")
            Me.ToolTip1.SetToolTip(Me.Button3, "Search of the employee")
        End If

        iml1 = New ImageList()
        iml1.Images.Add(pct1.Image)

        iml2 = New ImageList()
        iml2.Images.Add(pctPeople.Image)

        ' The adapters and the lookup tables are created only when TypeOfVersion is "0".
        If TypeOfVersion = "0" Then

            c = New OleDbConnection(S_Con)

            ' Top 1 keeps the load to a single row. This adapter serves for the table schema and
            ' for the commands the builder derives from it.
            da = New OleDbDataAdapter("select top 1 * from tblHistoryService ", c)

            ' The builder generates insert, update and delete commands from da's select text.
            ' Update and delete need tblHistoryService to have a primary key.
            cb = New OleDbCommandBuilder(da)

            ' FillSchema runs before Fill so the DataTable gets the key and column definitions of
            ' the source table.
            da.FillSchema(ds, SchemaType.Source, "tblHistoryService")
            da.Fill(ds, "tblHistoryService")


            daSupp = New OleDbDataAdapter("select fldName, fldKodSupplier from tblSprSupplier order by fldName ", c)
            daSupp.Fill(ds, "tblSprSupplier")

            daType = New OleDbDataAdapter("select fldNameService, fldKodService from tblSprService order by fldNameService ", c)
            daType.Fill(ds, "tblSprService")


            ' First half of a UNION ALL, covering works tied to a workplace. The five leading
            ' empty strings fill the device columns, so both halves have the same column count and
            ' order. A column added to one half must be added to the other at the same position.
            ' The where clause is an inner join, so a record whose service, supplier, workplace,
            ' site, shop or firm has no match is left out. The date test returns only works that
            ' both start and end inside the period; a work crossing either boundary is excluded.
            da1 = New OleDbDataAdapter("select '' as fldNameType, '' as fldNameModel, '' as fldSerNom, '' as fldInvNom, '' as fldNameDepot, " + _
                                       "tblSprPlace.fldName as fldNamePLace, " + _
                                       "tblSprPlace.fldHar as fldHar, " + _
                                       "tblSprPlace.fldAdr as fldAdr, " + _
                                       "tblSprPlace.fldNetName as fldNet, " + _
                                       "tblSprFirm.fldName as fldNameFirm, " + _
                                       "tblSprShop.fldName as fldNameShop, " + _
                                       "tblSite.fldNameSite as fldNameSite, " + _
                                       "tblHistoryService.*, " + _
                                       "tblSprService.fldNameService, " + _
                                       "tblSprSupplier.fldName as fldNameSupplier " + _
                                       "from tblHistoryService, tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite, tblSprPlace " + _
                                       "where tblHistoryService.fldKodService=tblSprService.fldKodService and tblSprSupplier.fldKodSupplier=tblHistoryService.fldKodSupplier and tblHistoryService.fldKodPlace=tblSprPlace.fldKodPlace and tblSprPlace.fldKodSite=tblSite.fldKodSite and tblSprShop.fldKodSite=tblSite.fldKodSite and tblSprFirm.fldKodShop=tblSprShop.fldKodShop and tblHistoryService.fldD1>=? and tblHistoryService.fldD2<=? ", c)

            ' Second half, covering works tied to an employee. The employee fields go into the
            ' workplace columns. A record whose fldKodPlace and fldKodPeople both match appears
            ' once in each half, since UNION ALL keeps duplicates.
            da1.SelectCommand.CommandText += " UNION ALL " + _
                                         " select '' as fldNameType, '' as fldNameModel, '' as fldSerNom, '' as fldInvNom, '' as fldNameDepot, " + _
                                         "tblSprPeople.fldFio as fldNamePLace, " + _
                                         "tblSprPeople.fldDol as fldHar, " + _
                                         "tblSprPeople.fldAdr as fldAdr, " + _
                                         "tblSprPeople.fldPhone as fldNet, " + _
                                         "tblSprFirm.fldName as fldNameFirm, " + _
                                         "tblSprShop.fldName as fldNameShop, " + _
                                         "tblSite.fldNameSite as fldNameSite, " + _
                                         "tblHistoryService.*, " + _
                                         "tblSprService.fldNameService, " + _
                                         "tblSprSupplier.fldName as fldNameSupplier " + _
                                         "from tblHistoryService, tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite, tblSprPeople " + _
                                         "where tblHistoryService.fldKodService=tblSprService.fldKodService and tblSprSupplier.fldKodSupplier=tblHistoryService.fldKodSupplier and tblHistoryService.fldKodPeople=tblSprPeople.fldKodPeople and tblSprPeople.fldKodSite=tblSite.fldKodSite and tblSprShop.fldKodSite=tblSite.fldKodSite and tblSprFirm.fldKodShop=tblSprShop.fldKodShop and tblHistoryService.fldD1>=? and tblHistoryService.fldD2<=? "
            ' OleDb binds ? markers by position, not by name, so parameters must be added in the
            ' order the markers appear. The first pair feeds the workplace half and the next pair
            ' the employee half.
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


            ' Same single-row pattern as da: a schema plus builder-generated commands, here for
            ' employee pay rows.
            daPlan = New OleDbDataAdapter("select top 1 * from tblHistoryServicePeople ", c)

            cbPlan = New OleDbCommandBuilder(daPlan)

            daPlan.FillSchema(ds, SchemaType.Source, "tblHistoryServicePeople")
            daPlan.Fill(ds, "tblHistoryServicePeople")


            ' Lists employee rows per work record, joined on fldKodPeopleS. A row whose employee
            ' is absent from tblSprPeople is dropped.
            daPlanX = New OleDbDataAdapter("select tblHistoryServicePeople.*, tblSprPeople.fldFio, tblSprPeople.fldAdr, tblSprPeople.fldDol, tblSprPeople.fldPhone " + _
                                        " from tblHistoryServicePeople, tblSprPeople " + _
                                        "where tblHistoryServicePeople.fldKodPeopleS=tblSprPeople.fldKodPeople ", c)

            ' The command text is empty here and has to be assigned before this adapter is filled.
            da2 = New OleDbDataAdapter("", c)



        End If

        txtHar.Text = EmptyString
        txtNote.Text = EmptyString
        txtPlace.Text = EmptyString
        ' "xxx" in the Tag marks that no object is chosen yet.
        txtPlace.Tag = "xxx"

        AddHandler txtHar.Leave, AddressOf RefrTxt
        AddHandler txtNote.Leave, AddressOf RefrTxt

        ' The numeric fields start at zero; the Integer 0 is converted to the text "0".
        txtPrice.Text = 0
        txtPrice1.Text = 0
        txtTime.Text = 0

        txtGar.Text = EmptyString
        txtNAkt.Text = EmptyString
        AddHandler txtGar.Leave, AddressOf RefrTxt
        AddHandler txtNAkt.Leave, AddressOf RefrTxt

        Set_RecDate(EmptyString, txtDateakt)

        SetPgr(10)

        ' Same "xxx" marker: no employee chosen for the search or for the pay row.
        tPeople.Tag = "xxx"
        tPeople.Text = EmptyString
        ttPeople.Tag = "xxx"
        ttPeople.Text = EmptyString
        ttPay.Text = 0
        ttPay1.Text = 0

        cCheck.Checked = True

        ' Columns of lsv2 are employee, pay and pay1, and their subitem indexes follow the Add
        ' order.
        lsv2.SmallImageList = iml2
        lsv2.View = View.Details
        lsv2.Columns.Add(s24, 350, System.Windows.Forms.HorizontalAlignment.Left)
        lsv2.Columns.Add(s25, 80, System.Windows.Forms.HorizontalAlignment.Center)
        lsv2.Columns.Add(s26, 80, System.Windows.Forms.HorizontalAlignment.Center)

        SetHeader(Me, lsv2)

        lsv1.SmallImageList = iml1
        lsv1.View = View.Details

        ' The Add order fixes each column's subitem index. For example, the sums sit at 12 and 13,
        ' document number at 14, document date at 15, warranty at 16 and note at 17. Inserting a
        ' column shifts every index after it.
        lsv1.Columns.Add(s3, 130, System.Windows.Forms.HorizontalAlignment.Left)
        lsv1.Columns.Add(s4, 130, System.Windows.Forms.HorizontalAlignment.Left)
        lsv1.Columns.Add(s5, 100, System.Windows.Forms.HorizontalAlignment.Center)
        lsv1.Columns.Add(s6, 180, System.Windows.Forms.HorizontalAlignment.Left)
        lsv1.Columns.Add(s7, 250, System.Windows.Forms.HorizontalAlignment.Left)
        lsv1.Columns.Add(s8, 180, System.Windows.Forms.HorizontalAlignment.Left)
        lsv1.Columns.Add(s9, 170, System.Windows.Forms.HorizontalAlignment.Left)
        lsv1.Columns.Add(s10, 170, System.Windows.Forms.HorizontalAlignment.Left)
        lsv1.Columns.Add(s11, 170, System.Windows.Forms.HorizontalAlignment.Left)
        lsv1.Columns.Add(s12, 170, System.Windows.Forms.HorizontalAlignment.Left)
        lsv1.Columns.Add(s13, 250, System.Windows.Forms.HorizontalAlignment.Left)
        lsv1.Columns.Add(s14, 250, System.Windows.Forms.HorizontalAlignment.Left)

        lsv1.Columns.Add(s15, 80, System.Windows.Forms.HorizontalAlignment.Right)
        lsv1.Columns.Add(s16, 80, System.Windows.Forms.HorizontalAlignment.Right)

        lsv1.Columns.Add(s28, 80, System.Windows.Forms.HorizontalAlignment.Left)
        lsv1.Columns.Add(s29, 80, System.Windows.Forms.HorizontalAlignment.Center)
        lsv1.Columns.Add(s30, 120, System.Windows.Forms.HorizontalAlignment.Left)

        lsv1.Columns.Add(s17, 300, System.Windows.Forms.HorizontalAlignment.Left)

        SetHeader(Me, lsv1)


        Dim drd As DataRow

        Dim i As Integer = 0

        ' Each supplier row fills both combos and both code arrays at the same index i. This keeps
        ' codes paired with items in the order set by the query's order by.
        For Each drd In ds.Tables("tblSprSupplier").Rows

            arr_Supp(i) = drd("fldKodSupplier")
            arr_Supp1(i) = drd("fldKodSupplier")
            cmbSupp.Items.Add(drd("fldName"))
            cmbSu.Items.Add(drd("fldName"))

            i = i + 1
        Next
        ' With no suppliers both combos stay empty and are disabled, and no selection index is
        ' set.
        If ds.Tables("tblSprSupplier").Rows.Count > 0 Then
            cmbSupp.SelectedIndex = 0
            cmbSu.SelectedIndex = 0
        Else
            cmbSupp.Enabled = False
            cmbSu.Enabled = False
        End If

        i = 0

        For Each drd In ds.Tables("tblSprService").Rows

            arr_Service(i) = drd("fldKodService")
            arr_Service1(i) = drd("fldKodService")
            cmbService.Items.Add(drd("fldNameService"))
            cmbSer.Items.Add(drd("fldNameService"))

            i = i + 1
        Next
        ' Same rule for work types: select the first item, or disable both combos when the table
        ' is empty.
        If ds.Tables("tblSprService").Rows.Count > 0 Then
            cmbService.SelectedIndex = 0
            cmbSer.SelectedIndex = 0
        Else
            cmbService.Enabled = False
            cmbSer.Enabled = False
        End If

        ' Without access to tblHistoryService, the lookup buttons, the edit buttons and the menu
        ' entries for work records are hidden, not just disabled.
        fff = Access("tblHistoryService")
        Button1.Visible = fff
        Button2.Visible = fff
        Button8.Visible = fff

        Button5.Visible = fff
        Button6.Visible = fff
        Button7.Visible = fff

        MenuItem3.Visible = fff
        MenuItem4.Visible = fff
        MenuItem5.Visible = fff
        MenuItem26.Visible = fff

        ' Pay-row controls follow the separate right on tblHistoryServicePeople.
        fff1 = Access("tblHistoryServicePeople")
        Button3.Visible = fff1
        Button4.Visible = fff1
        Button11.Visible = fff1
        Button12.Visible = fff1

        SetPgr(20)

        ' When any filter was passed in, the list loads at once. The two conditions are exact
        ' complements, so exactly one of refr1 and the progress close runs.
        If strKodDeviceF <> "xxx" Or strKodPlaceF <> "xxx" Or strKodPeopleF <> "xxx" Or strKodPlanServiceF <> "xxx" Or strKodOrderF <> "xxx" Then refr1()

        If strKodDeviceF = "xxx" And strKodPlaceF = "xxx" And strKodPeopleF = "xxx" And strKodPlanServiceF = "xxx" And strKodOrderF = "xxx" Then
            SetPgr(100)
            ClearPgr()
        End If


    End Sub
    Private Sub txtD1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        txt1.Text = txtD1.Value.ToShortDateString
    End Sub

    Private Sub txtD2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        txt2.Text = txtD2.Value.ToShortDateString
    End Sub

    Private Sub txtPrice_Leave(ByVal sender As Object, ByVal e As System.EventArgs)

        test_int(txtPrice)
    End Sub

    Private Sub txtPrice1_Leave(ByVal sender As Object, ByVal e As System.EventArgs)

        test_int(txtPrice1)
    End Sub


    Private Sub txtTime_Leave(ByVal sender As Object, ByVal e As System.EventArgs)

        test_int(txtTime)
    End Sub

    Private Sub lsv1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs)
        ' Each click installs a new comparer for the clicked column.
        lsv1.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, CType(sender, ListView))
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The combo and its code array are passed together and must stay index-aligned.
        ShowSprX("tblSprService", "fldKodService", "fldNameService", Me, cmbService, arr_Service)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowSprX("tblSprSupplier", "fldKodSupplier", "fldName", Me, cmbSupp, arr_Supp)
    End Sub


End Class
