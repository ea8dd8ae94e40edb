' Sets up a license list form: it localizes captions, loads lookup tables into combo boxes, and
' fills a list view from a filtered license query. Init_Comp runs once. It builds the OleDb
' adapters over the shared DataSet ds and fills each lookup combo together with a parallel code
' array. It then hides the editing controls the user may not use, and either loads data at once or
' leaves the list for the user to refresh. refr rebuilds the query with positional parameters,
' fills tblLicense1, turns each row into a list item tagged with its license code, and clears ds
' again. In strKodOrderF, strKodLicenseF and txtPeopleL.Tag, "xxx" marks that no code is set.
Imports System.Data.OleDb
Imports System.Windows.Forms.ListViewItem
Imports System.Management
Partial Public Class frmShowLicense
    Inherits Parent

    ''' <summary>
    ''' Prepares the form in a fixed order: captions, then data adapters, then combos, then access
    ''' rights, then the optional first load. refr depends on da1, the combos and the code arrays
    ''' that are set up here before it runs.
    ''' </summary>
    Private Sub Init_Comp()
        ' DateLicense and DateLicense1 are the pickers that refr reads as the lower and upper
        ' bounds of the date filter.
        Set_perN(DateLicense, DateLicense1)

        ' The date filter starts switched on, so a free search is limited to the picker range
        ' unless the user unticks it.
        cDateLicense.Checked = True

        ' The progress bar goes up in SetPgr steps. It is finished and cleared either by refr or
        ' by the no-load branch near the end of this method.
        InitPgr(100)
        Me.Cursor = Cursors.WaitCursor
        ' Only when Lang is "2" are captions, column titles and message texts replaced with
        ' English. For any other value the designer texts stay. The variables s1, s2, s23 and sl1
        ' to sl11 are read later by refr and by the list columns.
        If Lang = "2" Then
            s1 = "All"
            s2 = "Attention ..."
            sl1 = "Name of license"
            sl2 = "Name software"
            sl3 = "Number buy version"
            sl4 = "Inventory number"
            sl5 = "Quantity license"
            sl6 = "Quantity of users"
            sl7 = "Rest of installation"
            sl8 = "Sum"
            sl9 = "Supplier"
            sl10 = "Payer"
            sl11 = "Addition"
            s18 = "Record will be deleted. Are you sure?"
            s19 = "Record is not found, probably, it has been deleted by other employee on a network."
            s20 = "You wish to save changes of data?"
            s23 = "By your query data are not found."
            s24 = "Record can't be deleted, since this license is used."
            s25 = "You not set quantity of license."
            s26 = "You not set quantity of users."
            s27 = "Operation can't be execute, since there are more quantity installation program."
            s71 = "Request are not present. Will choose new?"
            s72 = "Program are not present. Will install new?"

            Me.Text = "License"
            Me.GroupBox3.Text = " Search "
            cDateLicense.Text = "Date license"
            cNameL.Text = "Name of license"
            cNLicense.Text = "Number of license"
            cInvNom.Text = "Inv. number"
            cSupp.Text = "Supplier"

            Me.TabPage1.Text = "Information"
            Me.TabPage2.Text = "Additional"
            Me.Label13.Text = "Date license"
            Me.Label2.Text = "Name of license"
            Me.Label7.Text = "Number buy version"
            Me.Label6.Text = "Quantity license"
            Me.Label20.Text = "Date placing"
            Me.Label10.Text = "Renewals date"
            Me.Label11.Text = "Date end of license"
            Me.Label3.Text = "Inventory number"
            Me.Label4.Text = "Registration key"
            Me.Label5.Text = "Number cur. version"
            Me.Label8.Text = "Quantity of users"
            Me.Label27.Text = "Sum"
            Me.Label29.Text = "Rate of exchange"
            Me.Label30.Text = "Sum on rate"
            Me.Label1.Text = "Number of license"
            Me.Label9.Text = "Software"
            Me.Label21.Text = "Supplier"
            Me.Label28.Text = "Sum1"
            Me.checkAct.Text = "Need activation"
            Me.checkHasp.Text = "Has hasp"
            Me.checkBindHard.Text = "Bind to hardware"
            Me.Label26.Text = "Responsible employee"
            Me.Label34.Text = "Payer"
            Me.Label24.Text = "Reason of placing"
            Me.Label17.Text = "Account number"
            Me.Label16.Text = "Account date"
            Me.Label15.Text = "Invoice number"
            Me.Label14.Text = "Invoice date"
            Me.Label19.Text = "Payment number"
            Me.Label18.Text = "Payment date"
            Me.Label12.Text = "Note"
            Me.Label22.Text = "State"
            Me.Label25.Text = "Liquidate"
            Me.Label35.Text = "Additional"
            Me.Label23.Text = "Reason of liquidate"

            Me.ToolTip2.ToolTipTitle = "In detail"
            Me.ToolTip1.ToolTipTitle = "Purpose of the button"
            Me.ToolTip1.SetToolTip(Me.Button10, "Choice of the period")
            Me.ToolTip1.SetToolTip(Me.Button12, "Search in the list")
            Me.ToolTip1.SetToolTip(Me.Button9, "Refresh data")
            Me.ToolTip1.SetToolTip(Me.Button1, "Search in the list")
            Me.ToolTip1.SetToolTip(Me.Button2, "Search in the list")
            Me.ToolTip1.SetToolTip(Me.Button21, "Search in the list")
            Me.ToolTip1.SetToolTip(Me.Button16, "Calculate")
            Me.ToolTip1.SetToolTip(Me.Button3, "Search of the employee")
            Me.ToolTip1.SetToolTip(Me.Button4, "No employee")
            Me.ToolTip1.SetToolTip(Me.Button25, "Search in the list")
            Me.ToolTip1.SetToolTip(Me.Button24, "Search in the list")
            Me.ToolTip1.SetToolTip(Me.Button27, "Search in the list")

            Me.MenuItem1.Text = "Save data"
            Me.MenuItem2.Text = "Add data - Insert"
            Me.MenuItem3.Text = "Delete data - Delete"
            Me.MenuItem23.Text = "Print report"
            Me.MenuItem24.Text = "Edit template"
            Me.MenuItem7.Text = "To show the installation place"
            Me.MenuItem4.Text = "To show the request"
            Me.MenuItem5.Text = "Select license"

            Me.Button5.Text = "Save data"
            Me.Button7.Text = "Add data"
            Me.Button6.Text = "To delete"
            Me.Button13.Text = "Helpmate"
        End If

        Dim i As Integer
        ' A one-image list; every list item uses image index 0.
        iml1 = New ImageList
        iml1.Images.Add(Me.pct1.Image)
        SetPgr(5)

        ' The adapters and the program check command are created only in this branch. refr calls
        ' da1 directly, so it depends on this branch having run.
        If TypeOfVersion = "0" Then
            c = New OleDbConnection(S_Con)
            ' "top 1 *" loads the table schema with at most one row. FillSchema brings in key
            ' information, and the OleDbCommandBuilder needs that to generate update commands for
            ' tblLicense.
            da = New OleDbDataAdapter("select top 1 * from tblLicense ", c)
            cb = New OleDbCommandBuilder(da)
            da.FillSchema(ds, SchemaType.Source, "tblLicense")
            da.Fill(ds, "tblLicense")

            ' Each lookup query is ordered by name, so combo item i and array slot i filled below
            ' refer to the same row.
            daProg = New OleDbDataAdapter("select * from tblSprProgramms order by fldNameProg ", c)
            daProg.Fill(ds, "tblSprProgramms")

            daSupp = New OleDbDataAdapter("select * from tblSprSupplier order by fldName ", c)
            daSupp.Fill(ds, "tblSprSupplier")

            ' tblSprFirm is stored under the name "tblSprFirm1" in ds, and the combo fill loop
            ' reads it under that name.
            daFirm1 = New OleDbDataAdapter("select * from tblSprFirm order by fldName ", c)
            daFirm1.Fill(ds, "tblSprFirm1")

            daPlacing = New OleDbDataAdapter("select * from tblSprPlacing order by fldName ", c)
            daPlacing.Fill(ds, "tblSprPlacing")

            daState = New OleDbDataAdapter("select * from tblSprState order by fldName ", c)
            daState.Fill(ds, "tblSprState")

            daDop = New OleDbDataAdapter("select * from tblSprDop order by fldNameDop ", c)
            daDop.Fill(ds, "tblSprDop")

            daLiquidate = New OleDbDataAdapter("select * from tblSprLiquidate order by fldName ", c)
            daLiquidate.Fill(ds, "tblSprLiquidate")

            ' da1 starts with an empty command and only the two date parameters. These two must
            ' stay first because the query built in refr puts the date placeholders first.
            da1 = New OleDbDataAdapter("", c)
            da1.SelectCommand.Parameters.Add("fldDateLicense", OleDbType.DBDate)
            da1.SelectCommand.Parameters.Add("fldDateLicense1", OleDbType.DBDate)

            ' Returns at most one row, and only when some program row references the given license
            ' code. sQ keeps the command text.
            scmSelectProg = New OleDbCommand("SELECT TOP 1 fldKodLicense FROM tblProgramms WHERE (fldKodLicense = ?) ", c)
            scmSelectProg.Parameters.Add("fldKodLicense", OleDbType.VarChar)
            sQ = scmSelectProg.CommandText
        End If

        SetPgr(10)
        Me.txtInvNom.Text = "?"
        Me.TxtNLicense.Text = "?"
        Me.txtBillNom.Text = "?"
        Me.txtNote.Text = "?"
        Me.TxtNameL.Text = "?"
        Me.TxtKeyL.Text = "?"
        Me.txtBuyVer.Text = "?"
        Me.TxtCurVer.Text = "?"
        Me.txtWayBillNom.Text = "?"
        Me.txtPayNom.Text = "?"

        ' The same RefrTxt handler runs when focus leaves any of these ten editor text boxes.
        AddHandler Me.txtInvNom.Leave, AddressOf RefrTxt
        AddHandler Me.TxtNLicense.Leave, AddressOf RefrTxt
        AddHandler Me.txtBillNom.Leave, AddressOf RefrTxt
        AddHandler Me.txtWayBillNom.Leave, AddressOf RefrTxt
        AddHandler Me.txtNote.Leave, AddressOf RefrTxt
        AddHandler Me.TxtNameL.Leave, AddressOf RefrTxt
        AddHandler Me.TxtKeyL.Leave, AddressOf RefrTxt
        AddHandler Me.txtBuyVer.Leave, AddressOf RefrTxt
        AddHandler Me.TxtCurVer.Leave, AddressOf RefrTxt
        AddHandler Me.txtPayNom.Leave, AddressOf RefrTxt

        ' The column order here must match strarr indices 0 to 10 in refr, and the header texts
        ' come from sl1 to sl11.
        lsv1.SmallImageList = iml1
        lsv1.View = View.Details
        lsv1.Columns.Add(sl1, 180, HorizontalAlignment.Left)
        lsv1.Columns.Add(sl2, 180, HorizontalAlignment.Left)
        lsv1.Columns.Add(sl3, 70, HorizontalAlignment.Left)
        lsv1.Columns.Add(sl4, 70, HorizontalAlignment.Left)
        lsv1.Columns.Add(sl5, 70, HorizontalAlignment.Right)
        lsv1.Columns.Add(sl6, 70, HorizontalAlignment.Right)
        lsv1.Columns.Add(sl7, 70, HorizontalAlignment.Right)
        lsv1.Columns.Add(sl8, 70, HorizontalAlignment.Right)
        lsv1.Columns.Add(sl9, 120, HorizontalAlignment.Left)
        lsv1.Columns.Add(sl10, 120, HorizontalAlignment.Left)
        lsv1.Columns.Add(sl11, 120, HorizontalAlignment.Left)

        SetPgr(15)
        SetHeader(Me, lsv1)

        Dim Row As DataRow
        ' Each lookup loop fills a combo and a code array side by side, so SelectedIndex can be
        ' turned into the record code. For example, the third supplier name maps to arr_Supp(2).
        ' Suppliers fill two pairs: cmbSupp with arr_Supp for the editor, and cmSupp with
        ' arr_Supp1 for the search panel.
        i = 0
        For Each Row In ds.Tables("tblSprSupplier").Rows
            arr_Supp(i) = Row.Item("fldKodSupplier")
            arr_Supp1(i) = Row.Item("fldKodSupplier")
            cmbSupp.Items.Add(Row.Item("fldName"))
            cmSupp.Items.Add(Row.Item("fldName"))
            i += 1
        Next
        ' An empty lookup table leaves the combo with no selection, so the combo is disabled
        ' rather than left with an invalid SelectedIndex.
        If ds.Tables("tblSprSupplier").Rows.Count > 0 Then
            cmbSupp.SelectedIndex = 0
            cmSupp.SelectedIndex = 0
        Else
            cmbSupp.Enabled = False
            cmSupp.Enabled = False
        End If
        i = 0
        For Each Row In ds.Tables("tblSprProgramms").Rows
            arr_Prog(i) = Row.Item("fldKodProgramm")
            cmbProg.Items.Add(Row.Item("fldNameProg"))
            i += 1
        Next
        If ds.Tables("tblSprProgramms").Rows.Count > 0 Then
            cmbProg.SelectedIndex = 0
        Else
            cmbProg.Enabled = False
        End If
        i = 0
        For Each Row In ds.Tables("tblSprFirm1").Rows
            arr_Firm1(i) = Row.Item("fldKodFirm")
            cmbFirm1.Items.Add(Row.Item("fldName"))
            i += 1
        Next
        If ds.Tables("tblSprFirm1").Rows.Count > 0 Then
            cmbFirm1.SelectedIndex = 0
        Else
            cmbFirm1.Enabled = False
        End If
        i = 0
        For Each Row In ds.Tables("tblSprPlacing").Rows
            arr_Placing(i) = Row.Item("fldKodPlacing")
            cmbPlacing.Items.Add(Row.Item("fldName"))
            i += 1
        Next
        If ds.Tables("tblSprPlacing").Rows.Count > 0 Then
            cmbPlacing.SelectedIndex = 0
        Else
            cmbPlacing.Enabled = False
        End If
        i = 0
        For Each Row In ds.Tables("tblSprState").Rows
            arr_State(i) = Row.Item("fldKodState")
            cmbState.Items.Add(Row.Item("fldName"))
            i += 1
        Next
        If ds.Tables("tblSprState").Rows.Count > 0 Then
            cmbState.SelectedIndex = 0
        Else
            cmbState.Enabled = False
        End If
        i = 0
        For Each Row In ds.Tables("tblSprDop").Rows
            arr_Dop(i) = Row.Item("fldKodAdd")
            cmbAdd.Items.Add(Row.Item("fldNameDop"))
            i += 1
        Next
        If ds.Tables("tblSprDop").Rows.Count > 0 Then
            cmbAdd.SelectedIndex = 0
        Else
            cmbAdd.Enabled = False
        End If
        i = 0
        For Each Row In ds.Tables("tblSprLiquidate").Rows
            arr_Liquidate(i) = Row.Item("fldKodLiquidate")
            cmbLiquidate.Items.Add(Row.Item("fldName"))
            i += 1
        Next
        If ds.Tables("tblSprLiquidate").Rows.Count > 0 Then
            cmbLiquidate.SelectedIndex = 0
        Else
            cmbLiquidate.Enabled = False
        End If
        i = 0

        SetPgr(20)
        ' An empty name with Tag "xxx" means no responsible employee, the same state Button4 sets.
        Me.txtPeopleL.Text = EmptyString
        txtPeopleL.Tag = "xxx"

        ' One access check on tblLicense controls all save, add, delete and lookup-picker
        ' controls. Refresh, period selection and the search supplier picker stay visible, so a
        ' user without access can still browse.
        fff = Access("tblLicense")
        Me.Button5.Visible = fff
        Me.Button6.Visible = fff
        Me.Button7.Visible = fff
        Me.Button1.Visible = fff
        Me.Button2.Visible = fff
        Me.Button3.Visible = fff
        Me.Button16.Visible = fff
        Me.Button21.Visible = fff
        Me.Button24.Visible = fff
        Me.Button25.Visible = fff
        Me.Button27.Visible = fff
        Me.MenuItem1.Visible = fff
        Me.MenuItem2.Visible = fff
        Me.MenuItem3.Visible = fff

        SetPgr(25)
        ' When the form is opened for a program or for an order, the search panel is hidden and
        ' the list loads at once. If both flags hold, refr runs twice.
        If PEnableProg = True Then
            Me.GroupBox3.Visible = False
            refr()
        End If
        If strKodOrderF <> "xxx" Then
            Me.GroupBox3.Visible = False
            refr()
        End If
        ' In plain browse mode nothing is loaded here. The progress bar is completed and the
        ' cursor restored, and the user has to press refresh.
        If PEnableLicense = False And strKodOrderF = "xxx" And strKodLicenseF = "xxx" Then
            SetPgr(100)
            Me.Cursor = Cursors.Default
            ClearPgr()
        End If
        ' License selection mode shows the "Select license" menu item. It loads the given license
        ' when a code was passed in, and resets EnableSeleLicense.
        If EnableSeleLicenseF = True Then
            If strKodLicenseF <> "xxx" Then
                refr()
            End If
            Me.MenuItem5.Visible = True
            EnableSeleLicense = False
        Else
            Me.MenuItem5.Visible = False
        End If
    End Sub


    ''' <summary>
    ''' Reloads the list. It runs in free search mode when neither an order code nor a license code
    ''' is preset. Otherwise it filters by the preset order code, or failing that by the license
    ''' code.
    ''' </summary>
    Private Sub refr()
        ' The progress bar and wait cursor are started here only for free search. In the other
        ' modes Init_Comp has already started them.
        If PEnableLicense = False And strKodOrderF = "xxx" And strKodLicenseF = "xxx" Then
            InitPgr(100)
            Me.Cursor = Cursors.WaitCursor
            SetPgr(5)
        End If

        ' Clearing ds also empties the lookup tables. Their names and codes were already copied
        ' into the combos and arrays by Init_Comp.
        ds.Clear()
        lsv1.Visible = False
        lsv1.Items.Clear()
        ToolTip2.SetToolTip(lsv1, "")
        Dim strDopWhere As String = ""

        ' OleDb binds "?" placeholders by position. Parameters left from an earlier search would
        ' shift values onto the wrong placeholders, so only the two date parameters are kept.
        Do While da1.SelectCommand.Parameters.Count > 2
            da1.SelectCommand.Parameters.RemoveAt(2)
        Loop

        If strKodOrderF = "xxx" And strKodLicenseF = "xxx" Then
            If PEnableProg = True Then
                strDopWhere = strDopWhere & " and tblLicense.fldKodLicense=? "
                da1.SelectCommand.Parameters.Add("pKodLicense", OleDbType.VarWChar).Value = strKodLicenseF
            End If

            ' The "%" on both sides makes a contains match. For example, the text "abc" matches a
            ' license name "xabcy".
            If cNameL.Checked = True Then
                strDopWhere = strDopWhere & " and tblLicense.fldNameL LIKE ? "
                da1.SelectCommand.Parameters.Add("pNameL", OleDbType.VarWChar).Value = "%" & tNameL.Text & "%"
            End If

            If cNLicense.Checked = True Then
                strDopWhere = strDopWhere & " and tblLicense.fldNLicense LIKE ? "
                da1.SelectCommand.Parameters.Add("pNLicense", OleDbType.VarWChar).Value = "%" & tNLicense.Text & "%"
            End If

            If cInvNom.Checked = True Then
                strDopWhere = strDopWhere & " and tblLicense.fldInvNom LIKE ? "
                da1.SelectCommand.Parameters.Add("pInvNom", OleDbType.VarWChar).Value = "%" & tInvNom.Text & "%"
            End If

            ' Selecting the item equal to s1 applies no supplier filter. Any other item is turned
            ' into its code through arr_Supp1, which holds the same indices as cmSupp.
            If cSupp.Checked = True Then
                If cmSupp.SelectedItem <> s1 Then
                    strDopWhere = strDopWhere & " and tblLicense.fldKodSupplier=? "
                    da1.SelectCommand.Parameters.Add("pKodSupplier", OleDbType.VarWChar).Value = arr_Supp1(cmSupp.SelectedIndex)
                End If
            End If
        Else
            ' An order code takes priority, and only one of the two preset filters is ever
            ' applied.
            If strKodOrderF <> "xxx" Then
                strDopWhere = " AND tblLicense.fldKodOrder=? "
                da1.SelectCommand.Parameters.Add("pKodOrder", OleDbType.VarWChar).Value = strKodOrderF
            Else
                If strKodLicenseF <> "xxx" Then
                    strDopWhere = " AND tblLicense.fldKodLicense=? "
                    da1.SelectCommand.Parameters.Add("pKodLicense", OleDbType.VarWChar).Value = strKodLicenseF
                End If
            End If
        End If

        ' The joins are written as WHERE conditions, so a license appears only if its supplier,
        ' firm, addition and program codes all match lookup rows. Placeholders bind in this order:
        ' the two dates, then the extra conditions in the order they were added above.
        da1.SelectCommand.CommandText = "SELECT tblLicense.*, tblSprProgramms.fldNameProg, tblSprSupplier.fldName AS fldNameSupplier, " & _
                        "tblSprFirm.fldName AS fldNameFirm1, tblSprDop.fldNameDop FROM tblLicense, tblSprSupplier, tblSprDop, " & _
                        "tblSprProgramms, tblSprFirm WHERE tblLicense.fldKodSupplier=tblSprSupplier.fldKodSupplier AND " & _
                        "tblLicense.fldKodFirm1=tblSprFirm.fldKodFirm AND tblLicense.fldKodAdd=tblSprDop.fldKodAdd AND " & _
                        "tblLicense.fldKodProgramm=tblSprProgramms.fldKodProgramm AND tblLicense.fldDateLicense>=? AND " & _
                        "tblLicense.fldDateLicense<=? " & strDopWhere

        ' The picker range is used only in free search with the date box ticked. An unticked start
        ' picker falls back to d_Def as the lower bound. CDate of ToShortDateString drops the time
        ' of day, so a picker showing a day at 15:30 gives that day at 00:00.
        If cDateLicense.Checked = True And PEnableLicense = False And strKodOrderF = "xxx" And strKodLicenseF = "xxx" Then
            If Me.DateLicense.Checked = False Then
                da1.SelectCommand.Parameters.Item("fldDateLicense").Value = d_Def
            Else
                da1.SelectCommand.Parameters.Item("fldDateLicense").Value = CDate(DateLicense.Value.ToShortDateString())
            End If

            da1.SelectCommand.Parameters.Item("fldDateLicense1").Value = CDate(DateLicense1.Value.ToShortDateString())
        Else
            ' Without the user's date filter the range runs from d_Def to Today, so licenses dated
            ' after today are not listed.
            da1.SelectCommand.Parameters.Item("fldDateLicense").Value = d_Def
            da1.SelectCommand.Parameters.Item("fldDateLicense1").Value = Today
        End If

        SetPgr(30)
        da1.Fill(ds, "tblLicense1")

        SetPgr(50)

        Dim Row As DataRow
        Dim item As ListViewItem
        Dim i As Integer = 0
        Dim forPgr1 As Double
        ' Spreads 45 progress points over the rows so the bar moves from 50 to 95. For example, 9
        ' rows add 5 points each. With no rows the result is never used, because the loop is
        ' skipped.
        forPgr1 = 45 / (ds.Tables("tblLicense1").Rows.Count)

        ' Eleven slots, 0 to 10, one per list column. The array is refilled for each row.
        Dim strarr(10) As String
        Dim count As Integer = 0
        If ds.Tables("tblLicense1").Rows.Count > 0 Then
            For Each Row In ds.Tables("tblLicense1").Rows
                i += 1

                SetPgr(50 + CInt(i * forPgr1))

                strarr(0) = loadText(Row, "fldNameL")
                strarr(1) = loadText(Row, "fldNameProg")
                strarr(2) = loadText(Row, "fldBuyVer")
                strarr(3) = loadText(Row, "fldInvNom")
                strarr(4) = loadText(Row, "fldQ")
                strarr(5) = loadText(Row, "fldQUsers")
                strarr(6) = loadText(Row, "fldRest")
                strarr(7) = loadText(Row, "fldSum")
                strarr(8) = loadText(Row, "fldNameSupplier")
                strarr(9) = loadText(Row, "fldNameFirm1")
                strarr(10) = loadText(Row, "fldNameDop")

                item = New ListViewItem(strarr, 0)
                ' The license code in Tag is the only link from a list item back to its record
                ' once ds is cleared.
                item.Tag = Row.Item("fldKodLicense")
                lsv1.Items.Add(item)
            Next
        Else
            ' The "not found" message appears only in free search mode. Preset filters that find
            ' nothing stay silent.
            If PEnableProg = False And strKodOrderF = "xxx" And strKodLicenseF = "xxx" Then
                MsgShow(Me, s23, 0, s2)
            End If
        End If

        lsv1.Visible = True

        ' With results, the first item is selected and the list gets focus. With none, every
        ' editor field is reset to blank, zero or the first combo entry, the employee is set to
        ' "xxx", and focus moves to Button7.
        If lsv1.Items.Count > 0 Then
            lsv1.Items(0).Selected = True
            lsv1.Select()
        Else
            If cmbProg.Items.Count > 0 Then cmbProg.SelectedIndex = 0
            txtInvNom.Text = EmptyString
            TxtNLicense.Text = EmptyString
            txtBillNom.Text = EmptyString
            txtNote.Text = EmptyString
            TxtNameL.Text = EmptyString
            TxtKeyL.Text = EmptyString
            txtBuyVer.Text = EmptyString
            TxtCurVer.Text = EmptyString
            txtWayBillNom.Text = EmptyString
            txtPayNom.Text = EmptyString
            txtBillNom.Text = EmptyString
            txtSum.Text = 0
            txtCourseU.Text = 0
            txtSumU.Text = 0
            txtSum1.Text = 0
            Set_RecDate(EmptyString, txtBillDate)
            Set_RecDate(EmptyString, txtWayBillDate)
            Set_RecDate(EmptyString, txtPayDate)
            If cmbSupp.Items.Count > 0 Then cmbSupp.SelectedIndex = 0
            If cmbProg.Items.Count > 0 Then cmbProg.SelectedIndex = 0
            If cmbFirm1.Items.Count > 0 Then cmbFirm1.SelectedIndex = 0
            If cmbPlacing.Items.Count > 0 Then cmbPlacing.SelectedIndex = 0
            If cmbState.Items.Count > 0 Then cmbState.SelectedIndex = 0
            If cmbAdd.Items.Count > 0 Then cmbAdd.SelectedIndex = 0
            If cmbLiquidate.Items.Count > 0 Then cmbLiquidate.SelectedIndex = 0
            txtPeopleL.Text = EmptyString
            txtPeopleL.Tag = "xxx"
            Button7.Select()
        End If
        SetPgr(100)
        ' ds is emptied again after the list is built, so the list holds only display texts and
        ' the codes in each item's Tag.
        ds.Clear()
        Me.Cursor = Cursors.Default
        ClearPgr()
    End Sub

    ''' <summary>
    ''' Reloads using the current search settings.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        refr()
    End Sub
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' Lets the user change the range held in the two date pickers that refr reads.
        sele_per(Me, DateLicense, DateLicense1)
    End Sub
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        ' Button12 works on the search combo cmSupp with arr_Supp1, and Button2 works on the
        ' editor combo cmbSupp with arr_Supp. Each pair has to stay matched.
        ShowSprX("tblSprSupplier", "fldKodSupplier", "fldName", Me, cmSupp, arr_Supp1)
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ShowSprX("tblSprSupplier", "fldKodSupplier", "fldName", Me, cmbSupp, arr_Supp)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' setP fills txtPeopleL with the chosen employee.
        setP(txtPeopleL, Me)
    End Sub

    ''' <summary>
    ''' Sets the form back to "no responsible employee", the same state Init_Comp and refr use.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        txtPeopleL.Text = EmptyString
        txtPeopleL.Tag = "xxx"
    End Sub
End Class
