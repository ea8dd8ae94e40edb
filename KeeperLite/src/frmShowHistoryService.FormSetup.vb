Imports System.Data.OleDb

Partial Public Class frmShowHistoryService
    Inherits Parent



    ''' <summary>
    ''' Builds the form: captions, data adapters, list columns, lookup combos and access-driven
    ''' visibility. The caption strings must be assigned before the list columns are added, because
    ''' a column header takes its text when Add is called.
    ''' </summary>
    Private Sub init_comp()

        ' D1 and D2 are the period pickers that refr and fill_ds read for the date bounds whenever
        ' cDateP is checked.
        set_perN(D1, D2)
        ' The period filter starts switched on, so the first refr bounds the list by D1 and D2
        ' instead of by d_Def and tomorrow.
        cDateP.Checked = True

        ' The bar runs from 0 to 100. init_comp moves it through 3, 5, 10 and 20, and then either
        ' refr1 takes it over or the form closes it at 100.
        InitPgr(100)

        SetPgr(3)

        ' Shows the picker values as short dates in the current culture. The ValueChanged handlers
        ' keep these boxes in step afterwards.
        txt1.Text = txtD1.Value.ToShortDateString
        ' The second box mirrors txtD2 in the same way. txtD2_ValueChanged keeps it current after
        ' this first assignment.
        txt2.Text = txtD2.Value.ToShortDateString

        SetPgr(5)

        ' Only language "2" replaces the captions. Otherwise the designer texts and the s fields
        ' are left as they are.
        If Lang = "2" Then
            ' refr and fill_ds compare the selected item of cmbSer and cmbSu with s1 to decide
            ' whether to skip the service or supplier condition. This text therefore takes part in
            ' filtering, not only in display.
            s1 = "All"
            ' s2 is passed as the last argument of every MsgShow call in these files, alongside
            ' the message text.
            s2 = s_err2
            ' s3 through s17, and s28 to s30, become lsv1 column headers further down in
            ' init_comp. Changing them here renames the headers but leaves their positions as they
            ' are.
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

            ' addS shows s18 when no device, workplace or employee has been chosen. Chr(13) splits
            ' it into two lines.
            s18 = "You have not specified object of works." + Chr(13) + "Choose the device, a workplace, or the employee."
            s19 = "Record will be deleted. Are you sure?"
            s20 = "Record is not found, probably, it has been deleted by other employee on a network."
            s21 = "You wish to save changes of data?"

            ' s22 and s23 are spliced between the model and the serial number, and between the
            ' serial and the inventory number, in the list's device column. Their leading and
            ' trailing spaces separate those parts.
            s22 = " ser.N "
            s23 = " inv.N "

            ' s24 to s26 become the three lsv2 column headers, in that order.
            s24 = "Employee"
            s25 = "Salary"
            s26 = "Salary1"
            s27 = "You have not chosen the employee."

            s28 = "Number document"
            s29 = "Date document"
            s30 = "Warranty"

            ' refr shows s31 when the filled query returns no rows.
            s31 = "By your query data are not found."

            s67 = "The planned jobs are not present."
            s71 = "Request are not present. Will choose new?"

            ' Only the caption changes here. The form's layout comes from InitializeComponent,
            ' which New runs before init_comp.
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
            ' Button10 runs sele_per on the same D1 and D2 pickers that the period filter uses.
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

        ' Every lsv1 line is created with image index 0, so the single image added here is the
        ' icon shown on each row.
        iml1 = New ImageList()
        iml1.Images.Add(pct1.Image)

        ' lsv2 gets its own one-image list, taken from pctPeople, instead of sharing iml1.
        iml2 = New ImageList()
        iml2.Images.Add(pctPeople.Image)

        ' The adapters and the lookup tables are created only when TypeOfVersion is "0".
        If TypeOfVersion = "0" Then

            ' One connection serves every adapter and command in the form. The adapters open and
            ' close it around each Fill when it is closed, and MenuItem26 opens it itself.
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
            ' Because of top 1, this Fill loads at most one row. The table mainly provides the
            ' schema that addS uses for NewRow.
            da.Fill(ds, "tblHistoryService")


            ' The order by fixes the order of the supplier combo items, and the code arrays filled
            ' from this table follow the same order.
            daSupp = New OleDbDataAdapter("select fldName, fldKodSupplier from tblSprSupplier order by fldName ", c)
            daSupp.Fill(ds, "tblSprSupplier")

            ' Work types are likewise sorted by name, and cmbService, cmbSer, arr_Service and
            ' arr_Service1 are filled in that sorted order.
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
            ' fill_ds reads these parameters by position in pairs, k and k+1 for k = 0, 2, 4, 6,
            ' 8. The add order here is what makes each pair a start and end bound. For example, k
            ' = 2 gives fldD11 and fldD21.
            da1.SelectCommand.Parameters.Add("fldD2", OleDbType.DBDate)

            ' The remaining four pairs match the ten date markers of the five-branch text that
            ' refr and fill_ds assign before each fill. Each pair is one branch's start and end
            ' bound.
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

            ' The builder derives its commands from daPlan's select text, just as cb does for da.
            cbPlan = New OleDbCommandBuilder(daPlan)

            ' As with da, the schema load comes first so the empty pay table gets the source keys
            ' and column types.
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

        ' The edit fields start blank. refr clears the same fields again whenever a search finds
        ' nothing.
        txtHar.Text = EmptyString
        txtNote.Text = EmptyString
        txtPlace.Text = EmptyString
        ' "xxx" in the Tag marks that no object is chosen yet.
        txtPlace.Tag = "xxx"

        ' The same RefrTxt handler is attached to the Leave event of four text boxes: txtHar,
        ' txtNote, txtGar and txtNAkt.
        AddHandler txtHar.Leave, AddressOf RefrTxt
        AddHandler txtNote.Leave, AddressOf RefrTxt

        ' The numeric fields start at zero; the Integer 0 is converted to the text "0".
        txtPrice.Text = 0
        ' Setting the sums and the duration to 0 matches the values refr restores when a search
        ' returns nothing.
        txtPrice1.Text = 0
        txtTime.Text = 0

        txtGar.Text = EmptyString
        txtNAkt.Text = EmptyString
        AddHandler txtGar.Leave, AddressOf RefrTxt
        AddHandler txtNAkt.Leave, AddressOf RefrTxt

        ' refr makes the same Set_RecDate call to reset the document date when a search finds
        ' nothing.
        Set_RecDate(EmptyString, txtDateakt)

        SetPgr(10)

        ' Same "xxx" marker: no employee chosen for the search or for the pay row.
        tPeople.Tag = "xxx"
        tPeople.Text = EmptyString
        ttPeople.Tag = "xxx"
        ttPeople.Text = EmptyString
        ' Both pay fields start at 0, converted to text in the same way as txtPrice.
        ttPay.Text = 0
        ttPay1.Text = 0

        cCheck.Checked = True

        ' Columns of lsv2 are employee, pay and pay1, and their subitem indexes follow the Add
        ' order.
        lsv2.SmallImageList = iml2
        lsv2.View = View.Details
        ' lsv2's header texts come from s24 to s26, so they reflect whichever language init_comp
        ' applied above.
        lsv2.Columns.Add(s24, 350, System.Windows.Forms.HorizontalAlignment.Left)
        lsv2.Columns.Add(s25, 80, System.Windows.Forms.HorizontalAlignment.Center)
        lsv2.Columns.Add(s26, 80, System.Windows.Forms.HorizontalAlignment.Center)

        ' SetHeader runs only after all three columns exist, so it sees the finished header row.
        SetHeader(Me, lsv2)

        ' lsv1 uses iml1, whose single image is the index 0 that refr and addS give every line.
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

        ' MenuItem26 writes recalculated values straight into these two subitems by index, and
        ' copies them back into txtPrice and txtPrice1.
        lsv1.Columns.Add(s15, 80, System.Windows.Forms.HorizontalAlignment.Right)
        lsv1.Columns.Add(s16, 80, System.Windows.Forms.HorizontalAlignment.Right)

        lsv1.Columns.Add(s28, 80, System.Windows.Forms.HorizontalAlignment.Left)
        lsv1.Columns.Add(s29, 80, System.Windows.Forms.HorizontalAlignment.Center)
        lsv1.Columns.Add(s30, 120, System.Windows.Forms.HorizontalAlignment.Left)

        ' The note column is added last, so it is subitem 17, the last slot of arr_s.
        lsv1.Columns.Add(s17, 300, System.Windows.Forms.HorizontalAlignment.Left)

        SetHeader(Me, lsv1)


        Dim drd As DataRow

        ' i is the shared index that keeps each combo item paired with its code in the arrays.
        Dim i As Integer = 0

        ' Each supplier row fills both combos and both code arrays at the same index i. This keeps
        ' codes paired with items in the order set by the query's order by.
        For Each drd In ds.Tables("tblSprSupplier").Rows

            ' The arrays hold indexes 0 to 20000, as sized in New, so this loop relies on the
            ' table having no more than 20001 rows.
            arr_Supp(i) = drd("fldKodSupplier")
            ' The edit combo cmbSupp pairs with arr_Supp, which addS reads. The search combo cmbSu
            ' pairs with arr_Supp1, which refr and fill_ds read. Both hold the same codes.
            arr_Supp1(i) = drd("fldKodSupplier")
            cmbSupp.Items.Add(drd("fldName"))
            cmbSu.Items.Add(drd("fldName"))

            i = i + 1
        Next
        ' With no suppliers both combos stay empty and are disabled, and no selection index is
        ' set.
        If ds.Tables("tblSprSupplier").Rows.Count > 0 Then
            ' Selecting the first item gives addS a valid index into arr_Supp from the start.
            cmbSupp.SelectedIndex = 0
            cmbSu.SelectedIndex = 0
        Else
            cmbSupp.Enabled = False
            cmbSu.Enabled = False
        End If

        ' i goes back to zero so the service codes start at index 0, in step with the first item
        ' of cmbService and cmbSer.
        i = 0

        For Each drd In ds.Tables("tblSprService").Rows

            ' Same pairing as for suppliers: arr_Service is read for cmbService by addS, and
            ' arr_Service1 for cmbSer by refr and fill_ds.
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
        ' Button1 and Button2 open the work type and executor lookups through ShowSprX, and
        ' Button8 chooses the object of the work. All three follow the right on tblHistoryService.
        Button1.Visible = fff
        Button2.Visible = fff
        Button8.Visible = fff

        ' Button7 runs addS. It is hidden along with the save and delete buttons when the user has
        ' no right on tblHistoryService.
        Button5.Visible = fff
        Button6.Visible = fff
        Button7.Visible = fff

        MenuItem3.Visible = fff
        MenuItem4.Visible = fff
        MenuItem5.Visible = fff
        ' MenuItem26 rewrites fldPrice and fldPrice1 in tblHistoryService, so it shares the same
        ' right.
        MenuItem26.Visible = fff

        ' Pay-row controls follow the separate right on tblHistoryServicePeople.
        fff1 = Access("tblHistoryServicePeople")
        ' Button3 and the pay buttons are grouped under the second right, independently of fff.
        Button3.Visible = fff1
        Button4.Visible = fff1
        Button11.Visible = fff1
        Button12.Visible = fff1

        ' Progress stays at 20 here. The next step is either refr1, when a filter code was passed
        ' in, or the close below.
        SetPgr(20)

        ' When any filter was passed in, the list loads at once. The two conditions are exact
        ' complements, so exactly one of refr1 and the progress close runs.
        If strKodDeviceF <> "xxx" Or strKodPlaceF <> "xxx" Or strKodPeopleF <> "xxx" Or strKodPlanServiceF <> "xxx" Or strKodOrderF <> "xxx" Then refr1()

        ' If all five codes are "xxx", no list is loaded at open. The bar is finished and hidden,
        ' and the list stays empty until Button9 runs refr.
        If strKodDeviceF = "xxx" And strKodPlaceF = "xxx" And strKodPeopleF = "xxx" And strKodPlanServiceF = "xxx" And strKodOrderF = "xxx" Then
            SetPgr(100)
            ClearPgr()
        End If


    End Sub
    ''' <summary>
    ''' The text box always shows txtD1's date without its time, in the current culture's short date
    ''' format.
    ''' </summary>
    Private Sub txtD1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtD1.ValueChanged
        txt1.Text = txtD1.Value.ToShortDateString
    End Sub

    ''' <summary>
    ''' Same mirroring for the end date picker into txt2.
    ''' </summary>
    Private Sub txtD2_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtD2.ValueChanged
        txt2.Text = txtD2.Value.ToShortDateString
    End Sub

    Private Sub txtPrice_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.Leave

        ' The same test_int call runs on each numeric field as it loses focus. txtPrice1 and
        ' txtTime use it too.
        test_int(txtPrice)
    End Sub

    Private Sub txtPrice1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice1.Leave

        test_int(txtPrice1)
    End Sub


    Private Sub txtTime_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTime.Leave

        test_int(txtTime)
    End Sub

    ''' <summary>
    ''' Every header click builds a new comparer for that column, so a click on another column
    ''' switches the sort key.
    ''' </summary>
    Private Sub lsv1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsv1.ColumnClick
        ' Each click installs a new comparer for the clicked column.
        lsv1.ListViewItemSorter = New MListViewItemComparer(e.Column)
        ' Mset_header receives the clicked column and the list view it belongs to.
        Mset_header(e.Column, CType(sender, ListView))
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The combo and its code array are passed together and must stay index-aligned.
        ShowSprX("tblSprService", "fldKodService", "fldNameService", Me, cmbService, arr_Service)
    End Sub

    ''' <summary>
    ''' The edit combo cmbSupp and its array arr_Supp are passed together, not the search pair cmbSu
    ''' and arr_Supp1.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ShowSprX("tblSprSupplier", "fldKodSupplier", "fldName", Me, cmbSupp, arr_Supp)
    End Sub


    ''' <summary>
    ''' The constructor's order matters. Captions come first so init_comp can replace them. ds and
    ''' the code arrays must exist before init_comp fills them. The five filter codes must be copied
    ''' before init_comp decides whether to call refr1.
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
        s18 = "Вы не указали объект работ." + Chr(13) + "Выберите устройство, рабочее место, или сотрудника."
        s19 = "Запись будет удалена. Вы уверены?"
        s20 = "Запись не найдена, возможно, она была удалена другим сотрудником по сети."
        s21 = "Вы хотите сохранить изменения данных?"
        ' These serial and inventory labels keep their surrounding spaces, like the English pair
        ' set in init_comp.
        s22 = " сер.№ "
        s23 = " инв.№ "
        s24 = "Сотрудник"
        s25 = "Оплата"
        s26 = "Оплата1"
        s27 = "Вы не выбрали сотрудника."
        s28 = "№ документа"
        s29 = "Дата документа"
        s30 = "Гарантия"
        ' This is the Russian text of the not-found message that refr shows.
        s31 = "По Вашему запросу данные не найдены."
        s67 = "Запланированных работ нет."
        s71 = "Заявки нет. Будете выбирать новую?"
        ' init_comp's FillSchema and Fill calls need this DataSet, so it is created before
        ' init_comp runs.
        ds = New DataSet
        ' Codes run parallel to the combo items, as in the other lists (20001 entries).
        ReDim arr_Service(20000), arr_Supp(20000), arr_Service1(20000), arr_Supp1(20000)
        ' The callers set these shared codes before they create the form ("xxx" = none).
        strKodPlaceF = strKodPlace
        ' The codes are copied into the form's own F fields, so a later change to the shared
        ' values does not alter this form's filter.
        strKodPeopleF = strKodPeople
        strKodDeviceF = strKodDevice
        strKodPlanServiceF = strKodPlanService
        strKodOrderF = StrKodOrder
        ' init_comp runs last, after the captions, ds, the arrays and the filter codes are all in
        ' place.
        init_comp()
    End Sub

    ''' <summary>
    ''' Adds a completed work from the edit fields for the chosen device, workplace or employee
    ''' (txtPlace.MaxLength 400, 200 or 300, as in saveS), then reads it back through the list's
    ''' joins and selects its new line.
    ''' </summary>
    Private Sub addS()
        ' "xxx" in txtPlace.Tag means no object has been chosen, so nothing is written.
        If txtPlace.Tag = "xxx" Then
            MsgShow(Me, s18, 0, s2)
            ' Focus moves to Button8, the object chooser, so the user can pick a device, workplace
            ' or employee next.
            Button8.Select()
            Return
        End If
        ' DataSet.Clear empties every table in ds, the lookup tables included. The combos and code
        ' arrays were filled earlier, so they keep their items.
        ds.Clear()
        ' tblHistoryService exists in ds only after init_comp's FillSchema, which runs when
        ' TypeOfVersion is "0". NewRow therefore depends on that branch having run.
        Dim r As DataRow = ds.Tables("tblHistoryService").NewRow
        ' The key that add_tmp puts in fldKodHistory is used later both for the save and as the
        ' value of the five read-back parameters.
        add_tmp(r, "fldKodHistory")
        ' The pickers' full values are stored, time of day included. refr later compares these
        ' against whole-day bounds.
        r("fldD1") = txtD1.Value
        r("fldD2") = txtD2.Value
        r("fldTime") = txtTime.Text
        r("fldHar") = txtHar.Text
        r("fldNote") = txtNote.Text
        r("fldNAkt") = txtNAkt.Text
        r("fldGar") = txtGar.Text
        r("fldDateAkt") = Add_RecDate(txtDateakt)
        r("fldPrice") = txtPrice.Text
        r("fldPrice1") = txtPrice1.Text
        ' All three object codes start as "xxx", and exactly one is overwritten below according to
        ' txtPlace.MaxLength. For example, after a device is chosen, MaxLength is 400, so only
        ' fldKodDevice gets the tag.
        r("fldKodPlace") = "xxx"
        r("fldKodPeople") = "xxx"
        r("fldKodDevice") = "xxx"
        If txtPlace.MaxLength = 200 Then r("fldKodPlace") = txtPlace.Tag
        If txtPlace.MaxLength = 300 Then r("fldKodPeople") = txtPlace.Tag
        If txtPlace.MaxLength = 400 Then r("fldKodDevice") = txtPlace.Tag
        ' The codes come from the edit combos' arrays at the selected index, so arr_Service and
        ' arr_Supp must still be aligned with cmbService and cmbSupp.
        r("fldKodService") = arr_Service(cmbService.SelectedIndex)
        r("fldKodSupplier") = arr_Supp(cmbSupp.SelectedIndex)
        ' The plan and order codes the form was opened with are stored with the work, so fill_ds's
        ' fldKodPlan and fldKodOrder filters find it later.
        r("fldKodPlan") = strKodPlanServiceF
        r("fldKodOrder") = strKodOrderF
        ' The current user's name from user_fio is recorded in fldOperator.
        r("fldOperator") = user_fio
        add_Row(ds, r, "tblHistoryService", "fldKodHistory")
        If TypeOfVersion = "0" Then
            ' The database write happens only in the "0" version, through da and the commands its
            ' builder derived.
            update_table(ds, da, "tblHistoryService", "fldKodHistory", r, True, 1)
        End If
        Try
            ' tblHistoryService1 exists only after refr or an earlier addS has filled it. When it
            ' is missing, the lookup returns Nothing and the empty Catch absorbs the error.
            ds.Tables("tblHistoryService1").Rows.Clear()
        Catch ex As Exception
        End Try
        ' The same five branches as saveS, with the new key as a parameter of each.
        Dim daR As New OleDbDataAdapter("select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, ' ' as fldNameType, ' ' as fldNameModel, ' ' as fldSerNom, ' ' as fldInvNom, ' ' as fldNameDepot, tblSprPlace.fldName as fldNamePLace, tblSprPlace.fldHar as fldHarPlace, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldNet, tblHistoryService.fldNote, tblHistoryService.fldDateAkt, tblHistoryService.fldD1, tblHistoryService.fldD2, tblHistoryService.fldTime, tblHistoryService.fldHar, tblHistoryService.fldKodDevice, tblHistoryService.fldPrice, tblHistoryService.fldPrice1, tblHistoryService.fldNAkt, tblHistoryService.fldGar,tblHistoryService.fldKodHistory, tblHistoryService.fldKodService, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblHistoryService, tblSprPlace,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite where tblHistoryService.fldKodService=tblSprService.fldKodService and tblHistoryService.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblHistoryService.fldKodPlace=tblSprPlace.fldKodPlace and tblSprPlace.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblHistoryService.fldKodHistory=? ", c)
        ' This branch reads the work through an employee, in the same column order as the
        ' workplace branch.
        daR.SelectCommand.CommandText &= " UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, ' ' as fldNameType, ' ' as fldNameModel, ' ' as fldSerNom, ' ' as fldInvNom, ' ' as fldNameDepot, tblSprPeople.fldFio as fldNamePLace, tblSprPeople.fldDol as fldHarPlace, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldNet, tblHistoryService.fldNote, tblHistoryService.fldDateAkt, tblHistoryService.fldD1, tblHistoryService.fldD2, tblHistoryService.fldTime, tblHistoryService.fldHar, tblHistoryService.fldKodDevice, tblHistoryService.fldPrice, tblHistoryService.fldPrice1, tblHistoryService.fldNAkt, tblHistoryService.fldGar,tblHistoryService.fldKodHistory, tblHistoryService.fldKodService, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblHistoryService, tblSprPeople,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite where tblHistoryService.fldKodService=tblSprService.fldKodService and tblHistoryService.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblHistoryService.fldKodPeople=tblSprPeople.fldKodPeople and tblSprPeople.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblHistoryService.fldKodHistory=? "
        ' This branch covers a device that is assigned to an employee.
        daR.SelectCommand.CommandText &= " UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, ' ' as fldNameDepot, tblSprPeople.fldFio as fldNamePLace, tblSprPeople.fldDol as fldHarPlace, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldNet, tblHistoryService.fldNote, tblHistoryService.fldDateAkt, tblHistoryService.fldD1, tblHistoryService.fldD2, tblHistoryService.fldTime, tblHistoryService.fldHar, tblHistoryService.fldKodDevice, tblHistoryService.fldPrice, tblHistoryService.fldPrice1, tblHistoryService.fldNAkt, tblHistoryService.fldGar,tblHistoryService.fldKodHistory, tblHistoryService.fldKodService, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblHistoryService, tblSprPeople,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite, tblDevice, tblSprType, tblSprModel where tblHistoryService.fldKodService=tblSprService.fldKodService and tblHistoryService.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblHistoryService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodPeople=tblSprPeople.fldKodPeople and tblSprPeople.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblHistoryService.fldKodHistory=? "
        ' This branch covers a device that sits at a workplace.
        daR.SelectCommand.CommandText &= " UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, ' ' as fldNameDepot, tblSprPlace.fldName as fldNamePLace, tblSprPlace.fldHar as fldHarPlace, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldNet, tblHistoryService.fldNote, tblHistoryService.fldDateAkt, tblHistoryService.fldD1, tblHistoryService.fldD2, tblHistoryService.fldTime, tblHistoryService.fldHar, tblHistoryService.fldKodDevice, tblHistoryService.fldPrice, tblHistoryService.fldPrice1, tblHistoryService.fldNAkt, tblHistoryService.fldGar,tblHistoryService.fldKodHistory, tblHistoryService.fldKodService, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblHistoryService, tblSprPlace,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite, tblDevice, tblSprType, tblSprModel where tblHistoryService.fldKodService=tblSprService.fldKodService and tblHistoryService.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblHistoryService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodPlace=tblSprPlace.fldKodPlace and tblSprPlace.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblHistoryService.fldKodHistory=? "
        ' The depot branch returns blank firm, shop and site columns, as in refr.
        daR.SelectCommand.CommandText &= " UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, tblSprDepot.fldName as fldNameDepot, ' ' as fldNamePLace, ' ' as fldHarPlace, ' ' as fldAdr, ' ' as fldNet, tblHistoryService.fldNote, tblHistoryService.fldDateAkt, tblHistoryService.fldD1, tblHistoryService.fldD2, tblHistoryService.fldTime, tblHistoryService.fldHar, tblHistoryService.fldKodDevice, tblHistoryService.fldPrice, tblHistoryService.fldPrice1, tblHistoryService.fldNAkt, tblHistoryService.fldGar,tblHistoryService.fldKodHistory, tblHistoryService.fldKodService, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, ' ' as fldNameFirm, ' ' as fldNameShop, ' ' as fldNameSite from tblHistoryService, tblSprDepot,tblSprService, tblSprSupplier, tblDevice, tblSprType, tblSprModel where tblHistoryService.fldKodService=tblSprService.fldKodService and tblHistoryService.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblHistoryService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodDepot=tblSprDepot.fldKodDepot and tblHistoryService.fldKodHistory=? "
        ' Each branch ends with one key marker, so five values are added, all the same key. Their
        ' names only need to differ, because OleDb binds by position.
        For k As Integer = 0 To 4
            daR.SelectCommand.Parameters.AddWithValue("fldKodHistory" & k, r("fldKodHistory"))
        Next
        ' Fill creates tblHistoryService1 if it does not exist yet, with the columns of the union.
        daR.Fill(ds, "tblHistoryService1")
        ' If no branch joins, for example a workplace without a full site, shop and firm chain, no
        ' line is added and the list stays as it was.
        If ds.Tables("tblHistoryService1").Rows.Count > 0 Then
            ' Only the first returned row is shown, even when the new work matches more than one
            ' branch.
            r = ds.Tables("tblHistoryService1").Rows(0)
            Dim arr_s(17) As String
            ' The slots are filled in the same order as in refr, matching lsv1's column order.
            arr_s(0) = loadText(r, "fldD1")
            arr_s(1) = loadText(r, "fldD2")
            arr_s(2) = loadText(r, "fldTime")
            arr_s(3) = loadText(r, "fldNameService")
            arr_s(4) = loadText(r, "fldHar")
            arr_s(5) = loadText(r, "fldNameSupplier")
            arr_s(6) = loadText(r, "fldNameFirm")
            arr_s(7) = loadText(r, "fldNameShop")
            arr_s(8) = loadText(r, "fldNameSite")
            arr_s(9) = loadText(r, "fldNameDepot")
            If r("fldNamePlace").ToString.Trim <> "" Then
                arr_s(10) = loadText(r, "fldNamePlace") + ", " + loadText(r, "fldHarPlace") + ", " + loadText(r, "fldAdr") + ", " + loadText(r, "fldNet")
            Else
                arr_s(10) = " "
            End If
            If r("fldKodDevice") <> "xxx" Then
                arr_s(11) = loadText(r, "fldNameType") + " ( " + loadText(r, "fldNameModel") + " )" + s22 + loadText(r, "fldSerNom") + s23 + loadText(r, "fldInvNom")
            Else
                arr_s(11) = " "
            End If
            arr_s(12) = loadText(r, "fldPrice")
            arr_s(13) = loadText(r, "fldPrice1")
            arr_s(14) = loadText(r, "fldNAkt")
            arr_s(15) = loadText(r, "fldDateAkt")
            arr_s(16) = loadText(r, "fldGar")
            arr_s(17) = loadText(r, "fldNote")
            ' Image index 0 refers to the single icon in iml1.
            Dim lst As New ListViewItem(arr_s, 0)
            lst.Tag = r("fldKodHistory")
            If r("fldColor") = True Then
                lst.BackColor = Color.FromArgb(r("fldR"), r("fldG"), r("fldB"))
            End If
            lsv1.Items.Add(lst)
            ' Clearing the old selection first leaves the new line as the only selected item.
            ' TopItem then scrolls the new line into view at the top.
            lsv1.SelectedItems.Clear()
            lst.Selected = True
            lsv1.TopItem = lst
        End If
        ' The list gets focus whether or not a line was added.
        lsv1.Select()
    End Sub

    ''' <summary>
    ''' Button7 is the Add button, and refr also selects it after a search that finds nothing.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        addS()
    End Sub

    ''' <summary>
    ''' Chooses the object of the work by the radio buttons: a workplace (MaxLength 200), an
    ''' employee (300) or a device (400), as saveS reads them.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' The call receives the shared connection and the same serial and inventory labels the
        ' list uses for its device column.
        SeleWorkObject(Me, txtPlace, rPlace, rPeople, c, s22, s23)
    End Sub

    ''' <summary>
    ''' Recalculates the sums of the selected completed works from their lines in tblWorks.
    ''' </summary>
    Private Sub MenuItem26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem26.Click
        ' With nothing selected, the handler returns before opening the connection.
        If lsv1.SelectedItems.Count <= 0 Then Return
        ' The connection is opened only when it is closed, and it is closed again after the loop.
        If c.State = ConnectionState.Closed Then c.Open()
        For Each item As ListViewItem In lsv1.SelectedItems
            ' A fresh command is built for each selected item. Its only parameter is the item's
            ' key.
            Dim cmd As New OleDbCommand("SELECT SUM(fldPrice), SUM(fldPrice1) FROM tblWorks WHERE fldKodHistory=?", c)
            ' Tag holds fldKodHistory, as set by refr and addS, so the selection maps straight to
            ' work records.
            cmd.Parameters.AddWithValue("fldKodHistory", CStr(item.Tag))
            ' Both sums start at 0, which is what a work without tblWorks lines keeps.
            Dim p(1) As Double
            Using rd As OleDbDataReader = cmd.ExecuteReader()
                ' A SUM query without GROUP BY returns one row even when no lines match, and both
                ' values are then NULL.
                If rd.Read() Then
                    ' A work without lines sums to nothing, that is 0.
                    If Not IsDBNull(rd(0)) Then p(0) = rd(0)
                    If Not IsDBNull(rd(1)) Then p(1) = rd(1)
                End If
            End Using
            ' The markers bind by position, so the values are added as fldPrice, fldPrice1, then
            ' the key, matching their order in the text. For example, tblWorks lines of 50 and 70
            ' set fldPrice to 120.
            cmd = New OleDbCommand("UPDATE tblHistoryService SET fldPrice=?, fldPrice1=? WHERE fldKodHistory=?", c)
            cmd.Parameters.AddWithValue("fldPrice", p(0))
            cmd.Parameters.AddWithValue("fldPrice1", p(1))
            cmd.Parameters.AddWithValue("fldKodHistory", CStr(item.Tag))
            cmd.ExecuteNonQuery()
            ' The list cells are updated in place, so the new sums show without a refr.
            item.SubItems(12).Text = p(0).ToString
            item.SubItems(13).Text = p(1).ToString
        Next
        c.Close()
        ' After the loop, the edit fields take the sums of the first selected item.
        txtPrice.Text = lsv1.SelectedItems(0).SubItems(12).Text
        txtPrice1.Text = lsv1.SelectedItems(0).SubItems(13).Text
    End Sub

    ''' <summary>
    ''' Loads tblHist for the report with the list's own conditions (refr or refr1).
    ''' </summary>
    Private Sub fill_ds()
        ' Refresh repaints the form at once, so the wait cursor shows before the report query
        ' runs.
        Me.Cursor = Cursors.WaitCursor : Me.Refresh()
        Try
            ' tblHist may not exist before the first report fill. In that case the lookup gives
            ' Nothing and the empty Catch absorbs the error.
            ds.Tables("tblHist").Rows.Clear()
        Catch ex As Exception
        End Try
        Dim str_where As String = ""
        Dim strFromPeople As String = ""
        ' v collects the values for the ? markers of str_where, in the order those markers appear.
        Dim v As New List(Of Object)
        ' With no place, employee, device or plan code passed in, the search panel's filters
        ' apply, as in refr. Otherwise the passed codes replace them.
        If strKodPlaceF = "xxx" And strKodPeopleF = "xxx" And strKodDeviceF = "xxx" And strKodPlanServiceF = "xxx" Then
            ' Here the text goes in as a parameter wrapped in %, so no quote doubling is needed,
            ' unlike refr's spliced literals.
            If cHarS.Checked Then str_where = str_where & " and tblHistoryService.fldHar LIKE ? " : v.Add("%" & tHar.Text & "%")
            ' The code comes from the search combo's array at the selected index, as in refr.
            If cService.Checked AndAlso cmbSer.SelectedItem <> s1 Then str_where = str_where & " and tblHistoryService.fldKodService=? " : v.Add(arr_Service1(cmbSer.SelectedIndex))
            If cNAkt.Checked Then str_where = str_where & " and tblHistoryService.fldNAkt LIKE ? " : v.Add("%" & ttAkt.Text & "%")
            If cSupp.Checked AndAlso cmbSu.SelectedItem <> s1 Then str_where = str_where & " and tblHistoryService.fldKodSupplier=? " : v.Add(arr_Supp1(cmbSu.SelectedIndex))
            ' The person filter joins the link table in every branch, and only the person code is
            ' a parameter. The join condition has no marker.
            If cPeople.Checked And tPeople.Tag <> "xxx" Then
                str_where = str_where + " and tblHistoryServicePeople.fldKodPeopleS=? " : v.Add(tPeople.Tag)
                strFromPeople = ", tblHistoryServicePeople "
                str_where = str_where & " and tblHistoryService.fldKodHistory=tblHistoryServicePeople.fldKodHistory "
            End If
        Else
            ' All three codes must match exactly, including those that are "xxx". For example, a
            ' device filter with place and employee "xxx" finds works that addS stored with only
            ' fldKodDevice set.
            str_where = " AND tblHistoryService.fldKodPlace=? AND tblHistoryService.fldKodPeople=? AND tblHistoryService.fldKodDevice=? "
            v.Add(strKodPlaceF) : v.Add(strKodPeopleF) : v.Add(strKodDeviceF)
            ' The plan condition is added only when a plan code was passed in, and its value
            ' follows the three object codes in v.
            If strKodPlanServiceF <> "xxx" Then str_where = str_where + " AND tblHistoryService.fldKodPlan=? " : v.Add(strKodPlanServiceF)
        End If
        ' An order code replaces every other condition. v is emptied so the order code is its only
        ' value, while the date markers are still set below.
        If strKodOrderF <> "xxx" Then str_where = " AND tblHistoryService.fldKodOrder=? " : v.Clear() : v.Add(strKodOrderF)
		' This is the same five-branch text as refr builds, but str_where now carries ? markers.
		' Each branch therefore takes two dates followed by the values in v.
		da1.SelectCommand.CommandText = "select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, " & _
									"' ' as fldNameType, ' ' as fldNameModel, ' ' as fldSerNom, ' ' as fldInvNom, ' ' as fldNameDepot, tblSprPlace.fldName as fldNamePLace, tblSprPlace.fldHar as fldHarPlace, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldNet, tblHistoryService.fldNote, " & _
									"tblHistoryService.fldDateAkt, tblHistoryService.fldD1, tblHistoryService.fldD2, tblHistoryService.fldTime, tblHistoryService.fldHar, tblHistoryService.fldKodDevice, tblHistoryService.fldPrice, tblHistoryService.fldPrice1, tblHistoryService.fldNAkt, tblHistoryService.fldGar," & _
									"tblHistoryService.fldKodHistory, tblHistoryService.fldKodService, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite " & _
									"from tblHistoryService, tblSprPlace,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite" & strFromPeople & _
									" where tblHistoryService.fldKodService=tblSprService.fldKodService and tblHistoryService.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblHistoryService.fldKodPlace=tblSprPlace.fldKodPlace and tblSprPlace.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblHistoryService.fldD1>=? and tblHistoryService.fldD2<=? " & str_where
		' Each later branch carries its own pair of ? date bounds, and str_where is repeated so
		' that every filter applies to every branch.
		da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & _
									" UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, " & _
									"' ' as fldNameType, ' ' as fldNameModel, ' ' as fldSerNom, ' ' as fldInvNom, ' ' as fldNameDepot, tblSprPeople.fldFio as fldNamePLace, tblSprPeople.fldDol as fldHarPlace, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldNet, tblHistoryService.fldNote, " & _
									"tblHistoryService.fldDateAkt, tblHistoryService.fldD1, tblHistoryService.fldD2, tblHistoryService.fldTime, tblHistoryService.fldHar, tblHistoryService.fldKodDevice, tblHistoryService.fldPrice, tblHistoryService.fldPrice1, tblHistoryService.fldNAkt, tblHistoryService.fldGar," & _
									"tblHistoryService.fldKodHistory, tblHistoryService.fldKodService, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite " & _
									"from tblHistoryService, tblSprPeople,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite" & strFromPeople & _
									" where tblHistoryService.fldKodService=tblSprService.fldKodService and tblHistoryService.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblHistoryService.fldKodPeople=tblSprPeople.fldKodPeople and tblSprPeople.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblHistoryService.fldD1>=? and tblHistoryService.fldD2<=? " & str_where
		' The third branch covers a device assigned to an employee, with str_where again appended.
		da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & _
									" UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, " & _
									"tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, ' ' as fldNameDepot, tblSprPeople.fldFio as fldNamePLace, tblSprPeople.fldDol as fldHarPlace, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldNet, tblHistoryService.fldNote, " & _
									"tblHistoryService.fldDateAkt, tblHistoryService.fldD1, tblHistoryService.fldD2, tblHistoryService.fldTime, tblHistoryService.fldHar, tblHistoryService.fldKodDevice, tblHistoryService.fldPrice, tblHistoryService.fldPrice1, tblHistoryService.fldNAkt, tblHistoryService.fldGar," & _
									"tblHistoryService.fldKodHistory, tblHistoryService.fldKodService, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite " & _
									"from tblHistoryService, tblSprPeople,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite, tblDevice, tblSprType, tblSprModel" & strFromPeople & _
									" where tblHistoryService.fldKodService=tblSprService.fldKodService and tblHistoryService.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblHistoryService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodPeople=tblSprPeople.fldKodPeople and tblSprPeople.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblHistoryService.fldD1>=? and tblHistoryService.fldD2<=? " & str_where
		' The fourth branch covers a device that sits at a workplace.
		da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & _
									" UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, " & _
									"tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, ' ' as fldNameDepot, tblSprPlace.fldName as fldNamePLace, tblSprPlace.fldHar as fldHarPlace, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldNet, tblHistoryService.fldNote, " & _
									"tblHistoryService.fldDateAkt, tblHistoryService.fldD1, tblHistoryService.fldD2, tblHistoryService.fldTime, tblHistoryService.fldHar, tblHistoryService.fldKodDevice, tblHistoryService.fldPrice, tblHistoryService.fldPrice1, tblHistoryService.fldNAkt, tblHistoryService.fldGar," & _
									"tblHistoryService.fldKodHistory, tblHistoryService.fldKodService, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite " & _
									"from tblHistoryService, tblSprPlace,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite, tblDevice, tblSprType, tblSprModel" & strFromPeople & _
									" where tblHistoryService.fldKodService=tblSprService.fldKodService and tblHistoryService.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblHistoryService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodPlace=tblSprPlace.fldKodPlace and tblSprPlace.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblHistoryService.fldD1>=? and tblHistoryService.fldD2<=? " & str_where
		' Depot rows are not joined to firm, shop or site, so those columns come back blank.
		da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & _
									" UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, " & _
									"tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, tblSprDepot.fldName as fldNameDepot, ' ' as fldNamePLace, ' ' as fldHarPlace, ' ' as fldAdr, ' ' as fldNet, tblHistoryService.fldNote, " & _
									"tblHistoryService.fldDateAkt, tblHistoryService.fldD1, tblHistoryService.fldD2, tblHistoryService.fldTime, tblHistoryService.fldHar, tblHistoryService.fldKodDevice, tblHistoryService.fldPrice, tblHistoryService.fldPrice1, tblHistoryService.fldNAkt, tblHistoryService.fldGar," & _
									"tblHistoryService.fldKodHistory, tblHistoryService.fldKodService, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, ' ' as fldNameFirm, ' ' as fldNameShop, ' ' as fldNameSite " & _
									"from tblHistoryService, tblSprDepot,tblSprService, tblSprSupplier, tblDevice, tblSprType, tblSprModel" & strFromPeople & _
									" where tblHistoryService.fldKodService=tblSprService.fldKodService and tblHistoryService.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblHistoryService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodDepot=tblSprDepot.fldKodDepot and tblHistoryService.fldD1>=? and tblHistoryService.fldD2<=? " & str_where
		
		' This ORDER BY sorts the combined result: newest start date first, then end date, service
		' and description.

        If cDateP.Checked And strKodDeviceF = "xxx" And strKodPlaceF = "xxx" And strKodPeopleF = "xxx" And strKodPlanServiceF = "xxx" And strKodOrderF = "xxx" Then
            ' The pickers set the bounds only when the period filter is on and no code was passed
            ' in. A report opened for a device, workplace, employee, plan or order ignores the
            ' period.
            For Each n As String In New String() {"fldD1", "fldD11", "fldD12", "fldD13", "fldD14"}
                If D1.Checked = False Then
                    ' An unticked start picker leaves the lower bound at d_Def, as in refr.
                    da1.SelectCommand.Parameters(n).Value = d_Def
                Else
                    ' The ToShortDateString round trip drops the time, so the lower bound is
                    ' midnight of the picked day.
                    da1.SelectCommand.Parameters(n).Value = CDate(D1.Value.ToShortDateString)
                End If
            Next
            For Each n As String In New String() {"fldD2", "fldD21", "fldD22", "fldD23", "fldD24"}
                ' The upper bound is midnight after D2, so works ending at any time on D2 still
                ' pass.
                da1.SelectCommand.Parameters(n).Value = CDate(D2.Value.ToShortDateString).AddDays(1)
            Next
        Else
            For Each n As String In New String() {"fldD1", "fldD11", "fldD12", "fldD13", "fldD14"}
                ' Without the period filter, every branch gets d_Def as its lower bound and
                ' tomorrow at midnight as its upper bound.
                da1.SelectCommand.Parameters(n).Value = d_Def
            Next
            For Each n As String In New String() {"fldD2", "fldD21", "fldD22", "fldD23", "fldD24"}
                da1.SelectCommand.Parameters(n).Value = Today.AddDays(1)
            Next
        End If
        ' Каждая из пяти ветвей берёт свою пару дат (fldD1/fldD2, fldD11/fldD21, ...) и значения условий v.
        Dim p As New List(Of Object)
        ' k takes the values 0, 2, 4, 6 and 8, and Parameters(k) and (k + 1) are the pair
        ' init_comp added together. For example, with two values in v, p ends up with 5 × (2 + 2)
        ' = 20 values.
        For k As Integer = 0 To 8 Step 2
            p.Add(da1.SelectCommand.Parameters(k).Value) : p.Add(da1.SelectCommand.Parameters(k + 1).Value)
            p.AddRange(v)
        Next
        ' The command text and the ordered values are handed to repo_Fill, which fills tblHist in
        ' ds.
        repo_Fill(ds, "tblHist", da1.SelectCommand.CommandText, p.ToArray)
        ' The cursor goes back to the default after the fill.
        Me.Cursor = Cursors.Default
    End Sub
End Class
