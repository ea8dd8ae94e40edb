' Lists, filters and edits records of installed software in tblProgramms, each joined to its
' program, type, supplier and either a workplace or an employee. init_comp loads the lookup tables
' into the shared DataSet ds, fills the combo boxes and their parallel code arrays, and in the
' PEnableProg, order or license modes calls refr at once; Load then prefills prices and bill data
' from a license. refr and fill_ds build the same two-branch UNION ALL query on da1, one for the
' list and one for reports. addP, saveP and deleP change single rows and patch lsv1 in place
' rather than reloading it. Global codes read when the form is created are copied into the ...F
' fields, and those copies decide which mode the form runs in.
Imports System.Data.OleDb
Imports System.Drawing.Color
Imports System.Data.SqlClient

Public Class frmShowPrograms
    ''' <summary>
    ''' Holds the single picture taken from pct1; every list item is created with image index 0 from
    ''' it.
    ''' </summary>
    Private iml1 As ImageList
    ''' <summary>
    ''' Shared by nearly every method. It holds tblProgramms, the lookup tables, tblProgramms1 for
    ''' list rows, tblProg for reports and tblLicense. ds.Clear() empties the rows of all these
    ''' tables at once, so lookup rows loaded in init_comp do not outlive the first clear; from then
    ''' on the combos and arrays are the only copy of them.
    ''' </summary>
    Private ds As New DataSet
    Private c As OleDbConnection
    ''' <summary>
    ''' da reads one tblProgramms row at a time; its SelectCommand text is rewritten to a key filter
    ''' before each fill, and cb is built on it so that update_table can write changes back. da1
    ''' serves every joined list and report query, and daLicense gets its text only in Load.
    ''' </summary>
    Private da, da1, daProg, daSupp, daType, daLicense As OleDbDataAdapter
    Private cb As OleDbCommandBuilder
    ''' <summary>
    ''' Each array runs parallel to one combo: arr_Prog to cmbProg, arr_Supp to cmbSupp, arr_Supp1
    ''' to cmSupp, arr_Type to cmType. The combo holds the name at position i and the array holds
    ''' the code at the same i. Any code that refills one of them must refill the other in the same
    ''' order. 200000 and 20000 are the last valid indexes.
    ''' </summary>
    Dim arr_Prog(200000), arr_Supp(200000), arr_Supp1(200000), arr_Type(20000) As String
    ''' <summary>
    ''' Set from Access("tblProgramms") in init_comp. When it is False, the edit buttons and menu
    ''' items are hidden and lsv1_KeyDown ignores Insert and Delete.
    ''' </summary>
    Dim fff As Boolean
    ''' <summary>
    ''' Text of the "all" entry. refr and fill_ds skip the type or supplier filter when the selected
    ''' combo text equals it. s1 to s73 default to Russian, and init_comp replaces most of them when
    ''' Lang is "2".
    ''' </summary>
    Dim s1 As String = "Все"
    Dim s2 As String = "Внимание ..."
    Dim s3 As String = "Название, версия"
    Dim s5 As String = "Дата установки"
    Dim s6 As String = "Инв.номер"
    Dim s7 As String = "Рабочее место/сотрудник"
    Dim s8 As String = "Организация"
    Dim s9 As String = "Подразделение"
    Dim s10 As String = "Участок"
    Dim s13 As String = "№ счёта"
    Dim s15 As String = "Стоимость"
    Dim s17 As String = "Вы не указали место установки программного обеспечения." + Chr(13) + "Выберите рабочее место, или сотрудника."
    Dim s18 As String = "Запись будет удалена. Вы уверены?"
    Dim s19 As String = "Запись не найдена, возможно, она была удалена другим сотрудником по сети."
    Dim s20 As String = "Вы хотите сохранить изменения данных?"
    Dim s23 As String = "По Вашему запросу данные не найдены."

    Dim s71 As String = "Заявки нет. Будете выбирать новую?"
    Dim s72 As String = "Лицензии нет. Будете выбирать новую?"
    Dim s73 As String = "Остаток возможных инсталляций лицензии равен нулю."

    ''' <summary>
    ''' Field initializers run before the constructor body, so these four copy the global codes as
    ''' they stand when the form is created. Later writes to the globals, such as Button8 setting
    ''' strKodPlace or MenuItem4 setting StrKodOrder, leave them unchanged. Only Load reassigns one
    ''' of them, strKodOrderF. "xxx" in any of them means no code.
    ''' </summary>
    Dim strKodPlaceF As String = strKodPlace
    Dim strKodPeopleF As String = strKodPeople
    Dim strKodOrderF As String = StrKodOrder
    Dim strKodLicenseF As String = StrKodLicense

    Public Sub New()
        ' Данный вызов является обязательным для конструктора форм Windows Form.
        InitializeComponent()
        ' Добавьте все процедуры инициализации после вызова InitializeComponent().
        init_comp()
    End Sub
    ''' <summary>
    ''' Runs in this order: captions, adapters, list columns, combos, access-based visibility, then
    ''' the mode-specific first load. The progress bar started by InitPgr(100) here is closed in
    ''' this method only in plain mode. In the other modes refr is called below; it skips its own
    ''' InitPgr for those modes and finishes the bar with ClearPgr.
    ''' </summary>
    Private Sub init_comp()
        Dim r As DataRow, i As Integer
        set_perN(DateSetup, DateSetup1)
        ' Starts with the install-date filter switched on, so refr limits the list to the
        ' DateSetup to DateSetup1 range unless the user unticks it.
        cDateSetup.Checked = True
        InitPgr(100)
        Me.Cursor = Cursors.WaitCursor

        ' Must run before the lsv1.Columns.Add calls below, because the column headers take their
        ' captions from s3 to s15 at that moment. Changing s3 to s15 later would not rename
        ' existing columns.
        If Lang = "2" Then
            s1 = "All"
            s2 = s_err2
            s3 = "Name, version"
            s5 = "Installation date"
            s6 = "Inventory number"
            s7 = "Working place/Employee"
            s8 = "Company"
            s9 = "Subdivision"
            s10 = "Department"
            s13 = "Account number"
            s15 = "Sum"
            s17 = "You have not specified an installation seat of the software." + Chr(13) + "Choose a workplace, or the employee."
            s18 = "Record will be deleted. Are you sure?"
            s19 = "Record is not found, probably, it has been deleted by other employee on a network."
            s20 = "You wish to save changes of data?"
            s23 = "By your query data are not found."
            s71 = "Request are not present. Will choose new?"

            Me.Text = "Software"
            Me.GroupBox3.Text = " Search "
            Me.cDateSetup.Text = "Period of installation"
            Me.cNameProg.Text = "Name, version"
            Me.cInvNom.Text = "Inventory number"
            Me.cTypeProg.Text = "Type of the software"
            Me.cSupp.Text = "Supplier"
            Me.GroupBox1.Text = " In detail "
            Me.Label2.Text = "Installation date"
            Me.Label3.Text = "Inventory number"
            Me.Label7.Text = "Sum"
            Me.Label11.Text = "Sum1"
            Me.Label1.Text = "Name, version"
            Me.Label6.Text = "Supplier"
            Me.Label9.Text = "Responsible employee"
            Me.Label4.Text = "Account number"
            Me.Label5.Text = "Date"
            Me.Label10.Text = "Working place/Employee"
            Me.Label8.Text = "Note"
            Me.rPeople.Text = "Employee"
            Me.rPlace.Text = "Working place"


            Me.MenuItem1.Text = "Save data"
            Me.MenuItem2.Text = "Add data - Insert"
            Me.MenuItem3.Text = "Delete data - Delete"
            Me.MenuItem23.Text = "Print report"
            Me.MenuItem24.Text = "Edit template"
            Me.MenuItem5.Text = "To show the license"
            Me.MenuItem4.Text = "To show the request"
            Me.Button5.Text = "Save data"
            Me.Button7.Text = "Add data"
            Me.Button6.Text = "To delete"
            Me.ToolTip2.ToolTipTitle = "In detail"

            Me.ToolTip1.ToolTipTitle = "Purpose of the button"
            Me.ToolTip1.SetToolTip(Button10, "Choice of the period")
            Me.ToolTip1.SetToolTip(Button11, "Search in the list")
            Me.ToolTip1.SetToolTip(Button12, "Search in the list")
            Me.ToolTip1.SetToolTip(Button9, "Refresh data")
            Me.ToolTip1.SetToolTip(Button1, "Search in the list")
            Me.ToolTip1.SetToolTip(Button2, "Search in the list")
            Me.ToolTip1.SetToolTip(Button3, "Search of the employee")
            Me.ToolTip1.SetToolTip(Button4, "No employee")
            Me.ToolTip1.SetToolTip(Button8, "Search of a working place/employee")
            Me.Button13.Text = "Helpmate"
        End If

        iml1 = New ImageList
        iml1.Images.Add(pct1.Image)

        SetPgr(5)
        ' The connection c and all adapters are created only when TypeOfVersion is "0". With any
        ' other value, da, da1 and daLicense stay Nothing, and only the combos and labels are set
        ' up.
        If TypeOfVersion = "0" Then
            c = New OleDb.OleDbConnection(S_Con)
            ' TOP 1 combined with FillSchema loads the table's column structure plus at most one
            ' row. addP relies on that schema when it calls NewRow on tblProgramms after ds.Clear.
            da = New OleDbDataAdapter("select top 1 * from tblProgramms ", c)
            cb = New OleDbCommandBuilder(da)
            da.FillSchema(ds, SchemaType.Source, "tblProgramms")
            da.Fill(ds, "tblProgramms")
            daProg = New OleDbDataAdapter("select * from tblSprProgramms order by fldNameProg ", c)
            daProg.Fill(ds, "tblSprProgramms")
            daSupp = New OleDbDataAdapter("select * from tblSprSupplier order by fldName ", c)
            daSupp.Fill(ds, "tblSprSupplier")
            daType = New OleDbDataAdapter("select * from tblTypeProgram order by fldName ", c)
            daType.Fill(ds, "tblTypeProgram")
            ' The first half of the UNION ALL covers installations bound to a workplace
            ' (fldKodPlace joined to tblSprPlace). The second half covers those bound to an
            ' employee (fldKodPeople joined to tblSprPeople). Both halves alias their columns to
            ' fldNamePlace, fldHar, fldAdr and fldNet, so a single result shape serves both. refr
            ' and fill_ds replace this text before every date-bound fill.
            da1 = New OleDbDataAdapter("select tblSprPlace.fldName as fldNamePLace, tblSprPlace.fldHar as fldHar, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldNet, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite, tblProgramms.*, tblTypeProgram.fldName, tblSprProgramms.fldNameProg, tblSprProgramms.fldKey, tblSprSupplier.fldName as fldNameSupp, tblSprCorp.fldName as fldNameCorp from tblProgramms, tblSprProgramms, tblTypeProgram, tblSprSupplier, tblSprCorp, tblSprFirm, tblSprShop, tblSite, tblSprPlace where tblProgramms.fldKodProgramm=tblSprProgramms.fldKodProgramm and tblSprProgramms.fldKodTypeProgram=tblTypeProgram.fldKodTypeProgram and tblSprProgramms.fldKodCorp=tblSprCorp.fldKodCorp and tblProgramms.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblProgramms.fldKodPlace=tblSprPlace.fldKodPlace and tblSprPLace.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblProgramms.fldDateSetup>=? and tblProgramms.fldDateSetup<=? ", c)
            da1.SelectCommand.CommandText += " UNION ALL select tblSprPeople.fldFio as fldNamePLace, tblSprPeople.fldDol as fldHar, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldNet, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite, tblProgramms.*, tblTypeProgram.fldName, tblSprProgramms.fldNameProg, tblSprProgramms.fldKey, tblSprSupplier.fldName as fldNameSupp, tblSprCorp.fldName as fldNameCorp from tblProgramms, tblSprProgramms, tblTypeProgram, tblSprSupplier, tblSprCorp, tblSprFirm, tblSprShop, tblSite, tblSprPeople where tblProgramms.fldKodProgramm=tblSprProgramms.fldKodProgramm and tblSprProgramms.fldKodTypeProgram=tblTypeProgram.fldKodTypeProgram and tblSprProgramms.fldKodCorp=tblSprCorp.fldKodCorp and tblProgramms.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblProgramms.fldKodPeople=tblSprPeople.fldKodPeople and tblSprPeople.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblProgramms.fldDateSetup>=? and tblProgramms.fldDateSetup<=? "
            da1.SelectCommand.CommandText += " ORDER BY fldNamePlace, tblSprProgramms.fldNameProg "

            ' OLE DB binds ? placeholders by position, not by name. fldDateSetup and fldDateSetup1
            ' are the lower and upper bounds for the first half; fldDateSetup2 and fldDateSetup3
            ' are the same bounds for the second half. These four parameters stay on da1's
            ' SelectCommand for the life of the form; refr and fill_ds only set their values.
            da1.SelectCommand.Parameters.Add("fldDateSetup", OleDb.OleDbType.DBDate)
            da1.SelectCommand.Parameters.Add("fldDateSetup1", OleDb.OleDbType.DBDate)
            da1.SelectCommand.Parameters.Add("fldDateSetup2", OleDb.OleDbType.DBDate)
            da1.SelectCommand.Parameters.Add("fldDateSetup3", OleDb.OleDbType.DBDate)

            daLicense = New OleDbDataAdapter("", c)
        End If

        SetPgr(10)
        txtInvNom.Text = "?"
        txtBillNom.Text = "?"
        txtNote.Text = "?"

        ' RefrTxt runs whenever focus leaves the inventory number, bill number or note box.
        AddHandler txtInvNom.Leave, AddressOf RefrTxt
        AddHandler txtBillNom.Leave, AddressOf RefrTxt
        AddHandler txtNote.Leave, AddressOf RefrTxt


        lsv1.SmallImageList = iml1
        lsv1.View = View.Details

        ' The column order here matches s(0) to s(8) in refr and addP and SubItems(0) to (8) in
        ' saveP. Column 3 holds the joined place or employee text that lsv1_SelectedIndexChanged
        ' copies into txtPlace.
        lsv1.Columns.Add(s3, 250, HorizontalAlignment.Left)
        lsv1.Columns.Add(s5, 100, HorizontalAlignment.Center)
        lsv1.Columns.Add(s6, 100, HorizontalAlignment.Left)
        lsv1.Columns.Add(s7, 250, HorizontalAlignment.Left)
        lsv1.Columns.Add(s8, 150, HorizontalAlignment.Left)
        lsv1.Columns.Add(s9, 150, HorizontalAlignment.Left)
        lsv1.Columns.Add(s10, 150, HorizontalAlignment.Left)
        lsv1.Columns.Add(s13, 100, HorizontalAlignment.Left)
        lsv1.Columns.Add(s15, 100, HorizontalAlignment.Right)

        SetPgr(15)
        SetHeader(Me, Me.lsv1)

        txtPrice.Text = 0
        txtPrice1.Text = 0
        i = 0
        ' One pass over the supplier rows fills both supplier combos and both arrays, so arr_Supp
        ' and arr_Supp1 start identical. They diverge only when Button2 or Button12 refills one of
        ' them through ShowSprX.
        For Each r In ds.Tables("tblSprSupplier").Rows
            arr_Supp(i) = r("fldKodSupplier")
            arr_Supp1(i) = r("fldKodSupplier")
            cmbSupp.Items.Add(r("fldName"))
            cmSupp.Items.Add(r("fldName"))
            i += 1
        Next

        ' An empty lookup table disables the combo instead of selecting an entry, since
        ' SelectedIndex 0 is out of range on an empty combo.
        If ds.Tables("tblSprSupplier").Rows.Count > 0 Then
            cmbSupp.SelectedIndex = 0
            cmSupp.SelectedIndex = 0
        Else
            cmbSupp.Enabled = False
            cmSupp.Enabled = False
        End If

        i = 0
        For Each r In ds.Tables("tblSprProgramms").Rows
            arr_Prog(i) = r("fldKodProgramm")
            cmbProg.Items.Add(r("fldNameProg"))
            i += 1
        Next
        If ds.Tables("tblSprProgramms").Rows.Count > 0 Then
            cmbProg.SelectedIndex = 0
        Else
            cmbProg.Enabled = False
        End If

        i = 0
        SetPgr(20)
        For Each r In ds.Tables("tblTypeProgram").Rows
            arr_Type(i) = r("fldKodTypeProgram")
            cmType.Items.Add(r("fldName"))
            i += 1
        Next

        If ds.Tables("tblTypeProgram").Rows.Count > 0 Then
            cmType.SelectedIndex = 0
        Else
            cmType.Enabled = False
        End If

        ' Leaves the detail panel blank for a new entry. The "xxx" in txtPeople.Tag and
        ' txtPlace.Tag marks no responsible employee and no place; addP refuses to insert while
        ' txtPlace.Tag is "xxx".
        If cmbProg.Items.Count > 0 Then cmbProg.SelectedIndex = 0
        txtInvNom.Text = EmptyString
        txtPrice.Text = 0
        txtBillNom.Text = EmptyString
        Set_RecDate(EmptyString, txtBillDate)
        txtNote.Text = EmptyString
        cmbSupp.SelectedIndex = 0
        txtPeople.Text = EmptyString
        txtPeople.Tag = "xxx"
        txtPlace.Text = EmptyString
        rPlace.Checked = True
        txtPlace.Tag = "xxx"

        ' The same flag is applied to the buttons here and again to the menu items after the
        ' mode-specific block below.
        fff = Access("tblProgramms")

        Button5.Visible = fff
        Button6.Visible = fff
        Button7.Visible = fff
        Button1.Visible = fff
        Button2.Visible = fff
        Button3.Visible = fff
        Button4.Visible = fff
        Button8.Visible = fff

        MenuItem1.Visible = fff
        MenuItem2.Visible = fff
        MenuItem3.Visible = fff

        'программы на рабочем месте/фо
        SetPgr(25)
        ' PEnableProg mode hides the search groups and Button8, so the list and any new rows stay
        ' tied to the place and employee codes copied at creation. The list is loaded immediately.
        If PEnableProg Then
            GroupBox3.Visible = False
            Button8.Visible = False
            GroupBox2.Visible = False
            refr()
        End If

        'программы вызванные из заявки, из лицензии
        If Not strKodOrderF = "xxx" Or Not strKodLicenseF = "xxx" Then
            GroupBox3.Visible = False
            refr()
        End If

        MenuItem1.Visible = fff
        MenuItem2.Visible = fff
        MenuItem3.Visible = fff

        ' Only plain mode reaches here without a refr call, so the progress bar started above is
        ' closed here instead.
        If Not PEnableProg And strKodOrderF = "xxx" And strKodLicenseF = "xxx" Then
            SetPgr(100)
            Me.Cursor = Cursors.Default
            ClearPgr()
        End If


    End Sub

    ''' <summary>
    ''' In license mode, reads the license row and prefills the detail panel as one installation's
    ''' share. kInst is fldQ * fldQUsers. For example, fldSum 1200, fldQ 3 and fldQUsers 4 give
    ''' kInst 12 and txtPrice 100. Supplier and program are selected through their parallel arrays,
    ''' and ret_Name also sets txtPeople.Tag to the responsible employee's code.
    ''' </summary>
    Private Sub frmShowPrograms_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Not strKodLicenseF = "xxx" Then
            daLicense.SelectCommand.CommandText = "SELECT TOP 1 * FROM tblLicense WHERE fldKodLicense=?"
            daLicense.SelectCommand.Parameters.AddWithValue("fldKodLicense", If(strKodLicenseF, ""))
            daLicense.Fill(ds, "tblLicense")
            If ds.Tables("tblLicense").Rows.Count > 0 Then
                Dim r As DataRow = ds.Tables("tblLicense").Rows(0)
                Dim kInst As Integer = r.Item("fldQ") * r.Item("fldQUsers")
                txtPrice1.Text = Math.Round((r.Item("fldSum1") / kInst), 2)
                txtPrice.Text = Math.Round((r.Item("fldSum") / kInst), 2)
                txtBillNom.Text = loadText(r, "fldBillNom")
                Set_RecDate(loadText(r, "fldBillDate"), txtBillDate)
                set_index(arr_Supp, r.Item("fldKodSupplier"), cmbSupp)

                set_index(arr_Prog, r.Item("fldKodProgramm"), Me.cmbProg)
                txtPeople.Text = ret_Name(r.Item("fldKodPeopleL"), txtPeople)

                ' New rows from addP now carry this order code next to the license code. A later
                ' Button9 refresh filters by this order unless the code is "xxx", because refr
                ' tests the order code before the license code.
                strKodOrderF = r.Item("fldKodOrder")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each header click installs a new comparer for that column, and Mset_header marks the sorted
    ''' column.
    ''' </summary>
    Private Sub lsv1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsv1.ColumnClick
        Me.lsv1.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, CType(sender, ListView))
    End Sub

    ''' <summary>
    ''' Inserts one row from the detail fields and appends one matching list item without reloading
    ''' the list. A workplace or employee must be chosen first; otherwise s17 is shown and focus
    ''' moves to Button8.
    ''' </summary>
    Private Sub addP()
        Dim r As DataRow, s() As String, li As ListViewItem
        If txtPlace.Tag <> "xxx" Then

            ' License capacity check before inserting. fldRest must be above zero, and the number
            ' of rows already linked must be below fldQ*fldQUsers. For example, fldQ 2 and
            ' fldQUsers 3 allow 6 installations; with 6 linked rows, kInst <= kUsed holds and s73
            ' stops the insert even if fldRest is still positive.
            If strKodLicenseF <> "xxx" Then
                Dim rest As Integer = tblCommand1("SELECT TOP 1 fldRest FROM tblLicense WHERE fldKodLicense='" & strKodLicenseF & "'")
                If rest > 0 Then
                    Dim kUsed As Integer = tblCommand1("SELECT COUNT(fldKodLicense) FROM tblProgramms WHERE fldKodLicense='" & strKodLicenseF & "'")
                    Dim kInst As Integer = tblCommand1("SELECT TOP 1 (fldQ*fldQUsers) AS k FROM tblLicense WHERE fldKodLicense='" & strKodLicenseF & "'")

                    If kInst <= kUsed Then
                        MsgShow(Me, s73, 2, s2)
                        Exit Sub
                    End If
                Else
                    MsgShow(Me, s73, 2, s2)
                    Exit Sub
                End If
            End If

            ' Emptying every table leaves the new row as the only pending change for update_table.
            ' NewRow uses the schema loaded by FillSchema in init_comp.
            ds.Clear()
            r = ds.Tables("tblProgramms").NewRow
            add_tmp(r, "fldKodProg")
            ' With P_InvNomProg set, the inventory number comes from getInvNomProgNew and the text
            ' typed in txtInvNom is ignored.
            If P_InvNomProg Then
                r.Item("fldInvNom") = getInvNomProgNew("1")
            Else
                r.Item("fldInvNom") = txtInvNom.Text
            End If
            r.Item("fldNote") = txtNote.Text
            r.Item("fldDateSetup") = Add_RecDate(txtDateSetup)
            r.Item("fldPrice") = txtPrice.Text
            r.Item("fldPrice1") = txtPrice1.Text
            r.Item("fldBillNom") = txtBillNom.Text
            r.Item("fldBillDate") = Add_RecDate(txtBillDate)
            r.Item("fldKodPeopleV") = txtPeople.Tag

            r.Item("fldKodOrder") = strKodOrderF
            r.Item("fldKodLicense") = strKodLicenseF

            ' txtPlace.MaxLength also records what txtPlace.Tag holds: 200 after a workplace is
            ' chosen, 300 after an employee. One of fldKodPlace and fldKodPeople gets the code and
            ' the other gets "xxx". That choice decides which half of the UNION ALL later returns
            ' the row.
            If txtPlace.MaxLength = 200 Then
                r.Item("fldKodPlace") = txtPlace.Tag
                r.Item("fldKodPeople") = "xxx"
            Else
                r.Item("fldKodPeople") = txtPlace.Tag
                r.Item("fldKodPlace") = "xxx"
            End If

            ' Needs an item selected in both cmbSupp and cmbProg; the selected index is turned
            ' into a stored code through the parallel array.
            r.Item("fldKodSupplier") = arr_Supp(cmbSupp.SelectedIndex)
            r.Item("fldKodProgramm") = arr_Prog(cmbProg.SelectedIndex)
            r.Item("fldOperator") = user_fio

            ' The license's fldRest is decremented only after update_table has written the row,
            ' and only on the TypeOfVersion "0" path.
            add_Row(ds, r, "tblProgramms", "fldKodProg")
            If TypeOfVersion = "0" Then
                update_table(ds, da, "tblProgramms", "fldKodProg", r, True, 1)
                If strKodLicenseF <> "xxx" Then
                    tblCommand("UPDATE tblLicense SET fldRest=fldRest-1 WHERE fldKodLicense='" & strKodLicenseF & "'")
                End If
            End If
            ' tblProgramms1 exists only after some earlier da1 fill; the empty Catch absorbs the
            ' case where it does not exist yet.
            Try
                ds.Tables("tblProgramms1").Rows.Clear()
            Catch ex As Exception

            End Try
            ' Reloads only the new row through the two-branch join, keyed by fldKodProg instead of
            ' dates. The added item therefore appears even when its install date lies outside the
            ' current filter. This text has no ? placeholders; the next refr or fill_ds rewrites
            ' it.
            da1.SelectCommand.CommandText = "select tblTypeProgram.fldR, tblTypeProgram.fldG, tblTypeProgram.fldB, tblTypeProgram.fldColor, tblSprPlace.fldName as fldNamePLace, tblSprPlace.fldHar as fldHar, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldNet, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite, tblProgramms.*, tblTypeProgram.fldName, tblSprProgramms.fldNameProg, tblSprProgramms.fldKey, tblSprSupplier.fldName as fldNameSupp, tblSprCorp.fldName as fldNameCorp from tblProgramms, tblSprProgramms, tblTypeProgram, tblSprSupplier, tblSprCorp, tblSprFirm, tblSprShop, tblSite, tblSprPlace where tblProgramms.fldKodProgramm=tblSprProgramms.fldKodProgramm and tblSprProgramms.fldKodTypeProgram=tblTypeProgram.fldKodTypeProgram and tblSprProgramms.fldKodCorp=tblSprCorp.fldKodCorp and tblProgramms.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblProgramms.fldKodPlace=tblSprPlace.fldKodPlace and tblSprPLace.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblProgramms.fldKodProg='" + r.Item("fldKodProg") + "' "
            da1.SelectCommand.CommandText = da1.SelectCommand.CommandText + " UNION ALL select tblTypeProgram.fldR, tblTypeProgram.fldG, tblTypeProgram.fldB, tblTypeProgram.fldColor, tblSprPeople.fldFio as fldNamePLace, tblSprPeople.fldDol as fldHar, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldNet, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite, tblProgramms.*, tblTypeProgram.fldName, tblSprProgramms.fldNameProg, tblSprProgramms.fldKey, tblSprSupplier.fldName as fldNameSupp, tblSprCorp.fldName as fldNameCorp from tblProgramms, tblSprProgramms, tblTypeProgram, tblSprSupplier, tblSprCorp, tblSprFirm, tblSprShop, tblSite, tblSprPeople where tblProgramms.fldKodProgramm=tblSprProgramms.fldKodProgramm and tblSprProgramms.fldKodTypeProgram=tblTypeProgram.fldKodTypeProgram and tblSprProgramms.fldKodCorp=tblSprCorp.fldKodCorp and tblProgramms.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblProgramms.fldKodPeople=tblSprPeople.fldKodPeople and tblSprPeople.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblProgramms.fldKodProg='" + r.Item("fldKodProg") + "' "
            da1.Fill(ds, "tblProgramms1")
            ReDim s(8)
            If ds.Tables("tblProgramms1").Rows.Count > 0 Then
                r = ds.Tables("tblProgramms1").Rows(0)
                s(0) = loadText(r, "fldNameProg")
                s(1) = loadText(r, "fldDateSetup")
                s(2) = loadText(r, "fldInvNom")
                s(3) = loadText(r, "fldNamePlace") + ", " + loadText(r, "fldHar") + ", " + loadText(r, "fldAdr") + ", " + loadText(r, "fldNet")
                s(4) = loadText(r, "fldNameFirm")
                s(5) = loadText(r, "fldNameShop")
                s(6) = loadText(r, "fldNameSite")
                s(7) = loadText(r, "fldBillNom")
                s(8) = loadText(r, "fldPrice")
                ' Built the same way as in refr: image 0, Tag set to the row key for later
                ' lookups, and the type's colour used as background when fldColor is True.
                li = New ListViewItem(s, 0)
                li.Tag = r("fldKodProg")
                If (r("fldColor") = True) Then
                    li.BackColor = FromArgb(r("fldR"), r("fldG"), r("fldB"))
                End If
                Me.lsv1.Items.Add(li)
                ' Leaves only the new item selected and scrolls it to the top. Selecting it fires
                ' lsv1_SelectedIndexChanged, which reloads the detail fields from the stored row.
                lsv1.SelectedItems.Clear()
                li.Selected = True
                lsv1.TopItem = li
            End If
            lsv1.Select()
        Else
            MsgShow(Me, s17, 0, s2)
            Button8.Select()
        End If
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        addP()
    End Sub

    Private Sub txtPrice_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.Leave
        ' test_int checks the price text when focus leaves the box.
        test_int(txtPrice)
    End Sub

    Private Sub lsv1_ItemMouseHover(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemMouseHoverEventArgs) Handles lsv1.ItemMouseHover
        setToolTip(Me.ToolTip2, Me.lsv1, e)
    End Sub

    Private Sub lsv1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lsv1.KeyDown
        ' Insert and Delete keys act only when fff allowed editing, matching the hidden buttons
        ' and menu items.
        If fff Then
            If e.KeyCode = Keys.Insert Then
                addP()
            End If
            If e.KeyCode = Keys.Delete Then
                deleP()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the stored row for the selected item into the detail panel. The place text comes from
    ''' list column 3 rather than a new query. The radio buttons and txtPlace.MaxLength are set from
    ''' whichever of fldKodPlace and fldKodPeople is not "xxx", so addP and saveP later write the
    ''' code back to the same column.
    ''' </summary>
    Private Sub lsv1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsv1.SelectedIndexChanged
        If lsv1.SelectedItems.Count > 0 Then 'если выделена строка лсв
            Dim r As DataRow
            Try
                ds.Clear()
            Catch ex As Exception

            End Try
            If TypeOfVersion = "0" Then
                ' Only the TypeOfVersion "0" path reloads the row. Otherwise the table stays empty
                ' after the Clear above and the panel is left as it was.
                da.SelectCommand.CommandText = "select  * from tblProgramms WHERE fldKodProg='" + Me.lsv1.SelectedItems(0).Tag + "' "
                da.Fill(ds, "tblProgramms")
            End If

            If ds.Tables("tblProgramms").Rows.Count > 0 Then
                r = ds.Tables("tblProgramms").Rows(0)
                txtDateSetup.Value = r("fldDateSetup")
                txtInvNom.Text = loadText(r, "fldInvNom")
                txtPrice.Text = r("fldPrice")
                txtPrice1.Text = r("fldPrice1")
                txtBillNom.Text = loadText(r, "fldBillNom")
                Set_RecDate(r("fldBillDate"), txtBillDate)
                txtNote.Text = loadText(r, "fldNote")
                txtPeople.Text = ret_Name(r("fldKodPeopleV"), txtPeople)

                txtPlace.Text = lsv1.SelectedItems(0).SubItems(3).Text
                set_index(arr_Supp, r("fldKodSupplier"), cmbSupp)
                set_index(arr_Prog, r("fldKodProgramm"), cmbProg)

                If (r("fldKodPlace") <> "xxx") Then
                    rPlace.Checked = True
                    txtPlace.Tag = r("fldKodPlace")
                    txtPlace.MaxLength = 200
                Else
                    rPeople.Checked = True
                    txtPlace.Tag = r("fldKodPeople")
                    txtPlace.MaxLength = 300
                End If
            End If
        End If
    End Sub


    ''' <summary>
    ''' Looks up an employee by code in a private DataSet, so ds is untouched. Returns fldFio,
    ''' fldDol, fldAdr and fldPhone joined with ", ". It also writes txt.Tag: the code when a row is
    ''' found, and "xxx" when the code is "xxx" or nothing matches, so the box's text and Tag agree.
    ''' </summary>
    Function ret_Name(ByVal fldK As String, ByRef txt As TextBox) As String
        Dim r As DataRow, da As OleDbDataAdapter, dsL As New DataSet
        da = New OleDbDataAdapter("", c)
        da.SelectCommand.CommandText = "select * from tblSprPeople where fldKodPeople=? "
        da.SelectCommand.Parameters.AddWithValue("fldKodPeople", If(fldK, ""))
        da.Fill(dsL, "tblSprPeople")

        If fldK <> "xxx" Then
            If dsL.Tables("tblSprPeople").Rows.Count > 0 Then
                r = dsL.Tables("tblSprPeople").Rows(0)
                txt.Tag = fldK
                Return r("fldFio").ToString + ", " + r("fldDol").ToString + ", " + r("fldAdr").ToString + ", " + r("fldPhone").ToString
            Else
                txt.Tag = "xxx"
                Return EmptyString
            End If
        Else
            txt.Tag = "xxx"
            Return EmptyString
        End If
    End Function

    ''' <summary>
    ''' The current code is handed to the chooser through the global strKodPlace or strKodPeople.
    ''' The result comes back through strText..., strKod... and the enable_Select... flag, and is
    ''' accepted only when the flag is set and the code is not "xxx"; otherwise txtPlace keeps its
    ''' value. MaxLength is set to the marker that addP and saveP read.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim f As frmShowPlace, f1 As frmShowPeople
        If rPlace.Checked Then
            If txtPlace.Tag <> "xxx" Then strKodPlace = txtPlace.Tag
            f = New frmShowPlace
            f.ShowDialog(Me)
            If enable_SelectPlace And strKodPlace <> "xxx" Then
                txtPlace.Text = strTextPlace
                txtPlace.Tag = strKodPlace
                txtPlace.MaxLength = 200
            End If
        Else
            If txtPlace.Tag <> "xxx" Then strKodPeople = txtPlace.Tag
            f1 = New frmShowPeople
            f1.ShowDialog(Me)
            If enable_SelectPeople And strKodPeople <> "xxx" Then
                txtPlace.Text = strTextPeople
                txtPlace.Tag = strKodPeople
                txtPlace.MaxLength = 300
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes every selected row. Each row's fldKodLicense is read before its DELETE, since the
    ''' row is gone afterwards, and a real code (neither empty nor "xxx") gets fldRest incremented
    ''' to return that seat. The list is hidden while items are removed.
    ''' </summary>
    Private Sub deleP()
        If Me.lsv1.SelectedItems.Count > 0 Then
            If MsgShow(Me, s18, 1, s2) Then
                lsv1.Hide()
                Dim lis As ListViewItem, kt As Integer

                Dim s As String = ""
                kt = lsv1.SelectedItems(0).Index

                For Each lis In lsv1.SelectedItems
                    s = tblCommand1("SELECT TOP 1 fldKodLicense FROM tblProgramms WHERE fldKodProg='" + lis.Tag + "' ")
                    tblCommand("DELETE from tblProgramms where fldKodProg='" + lis.Tag + "' ")
                    If s <> "" And s <> "xxx" Then
                        tblCommand("UPDATE tblLicense SET fldRest=fldRest+1 where fldKodLicense='" & s & "' ")
                    End If
                    lis.Remove()
                Next

                ' kt is the index of the first selected item, and the selection moves to that
                ' index or to the last remaining item. For example, with 10 items and indexes 8
                ' and 9 deleted, kt is 8, only 8 items remain, and item 7 is selected.
                If kt <= lsv1.Items.Count - 1 Then
                    lsv1.Items(kt).Selected = True
                Else
                    If lsv1.Items.Count > 0 Then
                        lsv1.Items(lsv1.Items.Count - 1).Selected = True
                    End If
                End If

                lsv1.Select()
                lsv1.Show()
            End If
        End If
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        deleP()
    End Sub
    ''' <summary>
    ''' Rereads the stored row by the selected item's key. If the row is gone, s19 is shown and the
    ''' item is removed from the list. Otherwise the detail fields are written with the same mapping
    ''' as in addP, except that fldKodOrder, fldKodLicense and license counts are left untouched.
    ''' </summary>
    Private Sub saveP()
        If Me.lsv1.SelectedItems.Count > 0 Then
            If MsgShow(Me, s20, 1, s2) Then
                Dim r As DataRow, kt As Integer, s() As String
                ds.Clear()
                da.SelectCommand.CommandText = "select * from tblProgramms where fldKodProg='" + lsv1.SelectedItems(0).Tag + "' "
                da.Fill(ds, "tblProgramms")
                If ds.Tables("tblProgramms").Rows.Count > 0 Then
                    r = ds.Tables("tblProgramms").Rows(0)

                    r.Item("fldInvNom") = txtInvNom.Text
                    r.Item("fldNote") = txtNote.Text
                    r.Item("fldDateSetup") = Add_RecDate(txtDateSetup)
                    r.Item("fldPrice") = txtPrice.Text
                    r.Item("fldPrice1") = txtPrice1.Text
                    r.Item("fldBillNom") = txtBillNom.Text
                    r.Item("fldBillDate") = Add_RecDate(txtBillDate)
                    r.Item("fldKodPeopleV") = txtPeople.Tag

                    If txtPlace.MaxLength = 200 Then
                        r.Item("fldKodPlace") = txtPlace.Tag
                        r.Item("fldKodPeople") = "xxx"
                    Else
                        r.Item("fldKodPeople") = txtPlace.Tag
                        r.Item("fldKodPlace") = "xxx"
                    End If

                    r.Item("fldKodSupplier") = arr_Supp(cmbSupp.SelectedIndex)
                    r.Item("fldKodProgramm") = arr_Prog(cmbProg.SelectedIndex)
                    r.Item("fldOperator") = user_fio

                    If TypeOfVersion = "0" Then
                        update_table(ds, da, "tblProgramms", "fldKodProg", r, True, 1)
                    End If
                    Try
                        ds.Tables("tblProgramms1").Rows.Clear()
                    Catch ex As Exception

                    End Try
                    ' Reloads the edited row through the joined query so the nine list columns and
                    ' the colour reflect the new program, type, place and price.
                    da1.SelectCommand.CommandText = "select tblTypeProgram.fldR, tblTypeProgram.fldG, tblTypeProgram.fldB, tblTypeProgram.fldColor, tblSprPlace.fldName as fldNamePLace, tblSprPlace.fldHar as fldHar, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldNet, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite, tblProgramms.*, tblTypeProgram.fldName, tblSprProgramms.fldNameProg, tblSprProgramms.fldKey, tblSprSupplier.fldName as fldNameSupp, tblSprCorp.fldName as fldNameCorp from tblProgramms, tblSprProgramms, tblTypeProgram, tblSprSupplier, tblSprCorp, tblSprFirm, tblSprShop, tblSite, tblSprPlace where tblProgramms.fldKodProgramm=tblSprProgramms.fldKodProgramm and tblSprProgramms.fldKodTypeProgram=tblTypeProgram.fldKodTypeProgram and tblSprProgramms.fldKodCorp=tblSprCorp.fldKodCorp and tblProgramms.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblProgramms.fldKodPlace=tblSprPlace.fldKodPlace and tblSprPLace.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblProgramms.fldKodProg='" + lsv1.SelectedItems(0).Tag + "' "
                    da1.SelectCommand.CommandText = da1.SelectCommand.CommandText + " UNION ALL select tblTypeProgram.fldR, tblTypeProgram.fldG, tblTypeProgram.fldB, tblTypeProgram.fldColor, tblSprPeople.fldFio as fldNamePLace, tblSprPeople.fldDol as fldHar, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldNet, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite, tblProgramms.*, tblTypeProgram.fldName, tblSprProgramms.fldNameProg, tblSprProgramms.fldKey, tblSprSupplier.fldName as fldNameSupp, tblSprCorp.fldName as fldNameCorp from tblProgramms, tblSprProgramms, tblTypeProgram, tblSprSupplier, tblSprCorp, tblSprFirm, tblSprShop, tblSite, tblSprPeople where tblProgramms.fldKodProgramm=tblSprProgramms.fldKodProgramm and tblSprProgramms.fldKodTypeProgram=tblTypeProgram.fldKodTypeProgram and tblSprProgramms.fldKodCorp=tblSprCorp.fldKodCorp and tblProgramms.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblProgramms.fldKodPeople=tblSprPeople.fldKodPeople and tblSprPeople.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblProgramms.fldKodProg='" + lsv1.SelectedItems(0).Tag + "' "
                    da1.Fill(ds, "tblProgramms1")
                    ReDim s(8)
                    If ds.Tables("tblProgramms1").Rows.Count > 0 Then
                        r = ds.Tables("tblProgramms1").Rows(0)
                        lsv1.SelectedItems(0).SubItems(0).Text = loadText(r, "fldNameProg")
                        lsv1.SelectedItems(0).SubItems(1).Text = loadText(r, "fldDateSetup")
                        lsv1.SelectedItems(0).SubItems(2).Text = loadText(r, "fldInvNom")
                        lsv1.SelectedItems(0).SubItems(3).Text = loadText(r, "fldNamePlace") + ", " + loadText(r, "fldHar") + ", " + loadText(r, "fldAdr") + ", " + loadText(r, "fldNet")
                        lsv1.SelectedItems(0).SubItems(4).Text = loadText(r, "fldNameFirm")
                        lsv1.SelectedItems(0).SubItems(5).Text = loadText(r, "fldNameShop")
                        lsv1.SelectedItems(0).SubItems(6).Text = loadText(r, "fldNameSite")
                        lsv1.SelectedItems(0).SubItems(7).Text = loadText(r, "fldBillNom")
                        lsv1.SelectedItems(0).SubItems(8).Text = loadText(r, "fldPrice")
                        If r("fldColor") = True Then
                            lsv1.SelectedItems(0).BackColor = FromArgb(r("fldR"), r("fldG"), r("fldB"))
                        Else
                            ' A fresh ListViewItem's BackColor is the default colour, which clears
                            ' an earlier type colour when the row's type no longer has one.
                            lsv1.SelectedItems(0).BackColor = New ListViewItem("ss").BackColor
                        End If

                    End If
                    ' Clearing and reselecting the item fires lsv1_SelectedIndexChanged, so the
                    ' detail panel reloads what was actually stored.
                    kt = Me.lsv1.SelectedItems(0).Index
                    lsv1.SelectedItems.Clear()
                    lsv1.Items(kt).Selected = True
                    lsv1.Select()
                Else
                    MsgShow(Me, s19, 0, s2)
                    lsv1.SelectedItems(0).Remove()
                End If
            End If
        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        saveP()
    End Sub


    ''' <summary>
    ''' Clears the responsible employee; "xxx" is what addP and saveP then store in fldKodPeopleV.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        txtPeople.Text = EmptyString
        txtPeople.Tag = "xxx"
    End Sub

    ''' <summary>
    ''' Opens the program directory in selection mode through the globals PEnableSprSele,
    ''' SprNameTable, PSprCmb, PSprKod and PSprName. ss keeps the code of the current selection from
    ''' before the dialog. The list is reloaded over a new connection (OleDb for "0", SqlClient for
    ''' "1"). The combo then reselects PSprKod if the dialog set one, else ss.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim ar_L() As String, dta, na As String, val As String, i As Integer
        Dim cmb As ComboBox
        Dim cm As OleDbCommandBuilder, cm2 As SqlCommandBuilder
        Dim da As OleDbDataAdapter, da2 As SqlDataAdapter
        Dim r As DataRow, ds1 As DataSet

        na = "tblSprProgramms" : val = "fldNameProg" : dta = "fldKodProgramm"
        ' ar_L refers to the same array object as arr_Prog, so the writes to ar_L(i) below refill
        ' arr_Prog itself.
        cmb = cmbProg : ar_L = arr_Prog
        PEnableSprSele = True

        SprNameTable = na
        PSprCmb = cmb
        PSprKod = "xxx"
        PSprName = cmb.SelectedItem

        Dim f As frmSprPrograms
        f = New frmSprPrograms
        f.ShowDialog(Me)
        Dim ss As String = If(cmb.SelectedIndex >= 0, ar_L(cmb.SelectedIndex), Nothing)


        ds1 = New DataSet
        If TypeOfVersion = "0" Then
            da = New OleDbDataAdapter("select * from " + na + " order by " + val, New OleDb.OleDbConnection(S_Con))
            cm = New OleDbCommandBuilder(da)
            da.Fill(ds1, na)
        End If

        If TypeOfVersion = "1" Then
            da2 = New SqlDataAdapter("select * from " + na + " order by " + val, New SqlClient.SqlConnection(S_Con1))
            cm2 = New SqlCommandBuilder(da2)
            da2.Fill(ds1, na)
        End If

        i = 0
        cmb.Items.Clear()

        If ds1.Tables(na).Rows.Count > 0 Then

            For Each r In ds1.Tables(na).Rows
                cmb.Items.Add(r(val))
                ar_L(i) = r(dta)
                i += 1
            Next
        Else
            cmb.Enabled = False
        End If
        If PSprKod <> "xxx" Then
            set_indexM(ar_L, PSprKod, cmb)
        ElseIf ss IsNot Nothing Then
            set_indexM(ar_L, ss, cmb)
        End If
        ' Both globals are put back to their idle values after the dialog, so later openings of
        ' the directory do not start in selection mode.
        PEnableSprSele = False
        PSprKod = "xxx"
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ShowSprX("tblSprSupplier", "fldKodSupplier", "fldName", Me, cmbSupp, arr_Supp)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        setP(txtPeople, Me)
    End Sub

    ''' <summary>
    ''' Rebuilds the whole list. prc holds the extra WHERE text appended to both halves of the UNION
    ''' ALL. An order code takes precedence over a license code, and both take precedence over the
    ''' search criteria.
    ''' </summary>
    Private Sub refr()

        If Not PEnableProg And strKodOrderF = "xxx" And strKodLicenseF = "xxx" Then
            InitPgr(100)
            Me.Cursor = Cursors.WaitCursor
            SetPgr(5)
        End If
        ds.Clear()
        lsv1.Visible = False
        lsv1.Items.Clear()
        ToolTip2.SetToolTip(lsv1, "")

        Dim k As Integer, i As Integer
        Dim li As ListViewItem
        Dim ss As Double, prc As String = ""
        Dim r As DataRow, s() As String

        If strKodOrderF = "xxx" And strKodLicenseF = "xxx" Then

            If PEnableProg Then
                ' addP puts "xxx" into whichever of fldKodPlace and fldKodPeople is unused.
                ' Matching both columns against the copied pair therefore returns exactly the rows
                ' of that place, or of that employee.
                prc += " and tblProgramms.fldKodPlace='" + strKodPlaceF + "' and tblProgramms.fldKodPeople='" + strKodPeopleF + "' "
            End If

            ' Quotes are doubled so an apostrophe in the typed text stays inside the SQL literal.
            ' The % on both sides makes it a substring match.
            If cNameProg.Checked Then prc += " and tblSprProgramms.fldNameProg LIKE '%" + tNameProg.Text.Replace("'", "''") + "%' "
            If cInvNom.Checked Then prc += " and tblProgramms.fldInvNom LIKE '%" + tInvNom.Text.Replace("'", "''") + "%' "

            If cTypeProg.Checked Then
                ' SelectedIndex into arr_Type and arr_Supp1 gives the stored code for the type or
                ' supplier filter.
                If cmType.SelectedItem <> s1 Then prc += " and tblSprProgramms.fldKodTypeProgram='" + arr_Type(cmType.SelectedIndex) + "' "
            End If
            If cSupp.Checked Then
                If cmSupp.SelectedItem <> s1 Then prc += " and tblSprSupplier.fldKodSupplier='" + arr_Supp1(cmSupp.SelectedIndex) + "' "
            End If
        Else
            If strKodOrderF <> "xxx" Then
                prc = " AND tblProgramms.fldKodOrder='" + strKodOrderF + "' "
            Else
                If strKodLicenseF <> "xxx" Then
                    prc = " AND tblProgramms.fldKodLicense='" + strKodLicenseF + "' "
                End If
            End If
        End If

        ' Fetches only the columns the list and its colour need. The supplier join is here only
        ' for the supplier filter. ORDER BY sorts by place or employee name, then program name,
        ' across both halves.
        da1.SelectCommand.CommandText = "select tblTypeProgram.fldR, tblTypeProgram.fldG, tblTypeProgram.fldB, tblTypeProgram.fldColor, tblSprPlace.fldName as fldNamePlace, tblSprPlace.fldHar as fldHar, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldNet, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite, tblProgramms.fldDateSetup, tblProgramms.fldBillNom, tblProgramms.fldPrice, tblProgramms.fldKodProg, tblProgramms.fldInvNom, tblSprProgramms.fldNameProg from tblProgramms, tblSprProgramms, tblTypeProgram, tblSprFirm, tblSprShop, tblSite, tblSprPlace, tblSprSupplier where tblProgramms.fldKodProgramm=tblSprProgramms.fldKodProgramm and tblSprProgramms.fldKodTypeProgram=tblTypeProgram.fldKodTypeProgram and tblProgramms.fldKodPlace=tblSprPlace.fldKodPlace and tblSprPLace.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblProgramms.fldDateSetup>=? and tblProgramms.fldDateSetup<=? and tblProgramms.fldKodSupplier=tblSprSupplier.fldKodSupplier" + prc
        da1.SelectCommand.CommandText += " UNION ALL select tblTypeProgram.fldR, tblTypeProgram.fldG, tblTypeProgram.fldB, tblTypeProgram.fldColor, tblSprPeople.fldFio as fldNamePlace, tblSprPeople.fldDol as fldHar, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldNet, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite, tblProgramms.fldDateSetup, tblProgramms.fldBillNom, tblProgramms.fldPrice, tblProgramms.fldKodProg, tblProgramms.fldInvNom, tblSprProgramms.fldNameProg from tblProgramms, tblSprProgramms, tblTypeProgram, tblSprFirm, tblSprShop, tblSite, tblSprPeople, tblSprSupplier where tblProgramms.fldKodProgramm=tblSprProgramms.fldKodProgramm and tblSprProgramms.fldKodTypeProgram=tblTypeProgram.fldKodTypeProgram and tblProgramms.fldKodPeople=tblSprPeople.fldKodPeople and tblSprPeople.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblProgramms.fldDateSetup>=? and tblProgramms.fldDateSetup<=? and tblProgramms.fldKodSupplier=tblSprSupplier.fldKodSupplier" + prc
        da1.SelectCommand.CommandText += " ORDER BY fldNamePlace, tblSprProgramms.fldNameProg "

        ' In plain search mode with the date filter on, the lower bound is d_Def when DateSetup's
        ' checkbox is cleared, else DateSetup's date; the upper bound is DateSetup1. In every
        ' other case the range is d_Def to Today, so rows dated after today are not returned.
        ' ToShortDateString followed by CDate drops the time of day.
        If cDateSetup.Checked And Not PEnableProg And strKodOrderF = "xxx" And strKodLicenseF = "xxx" Then
            If DateSetup.Checked = False Then
                da1.SelectCommand.Parameters("fldDateSetup").Value = d_Def
                da1.SelectCommand.Parameters("fldDateSetup2").Value = d_Def
            Else
                da1.SelectCommand.Parameters("fldDateSetup").Value = CDate(DateSetup.Value.ToShortDateString)
                da1.SelectCommand.Parameters("fldDateSetup2").Value = CDate(DateSetup.Value.ToShortDateString)
            End If
            da1.SelectCommand.Parameters("fldDateSetup1").Value = CDate(DateSetup1.Value.ToShortDateString)
            da1.SelectCommand.Parameters("fldDateSetup3").Value = CDate(DateSetup1.Value.ToShortDateString)
        Else
            da1.SelectCommand.Parameters("fldDateSetup").Value = d_Def
            da1.SelectCommand.Parameters("fldDateSetup2").Value = d_Def
            da1.SelectCommand.Parameters("fldDateSetup1").Value = Today
            da1.SelectCommand.Parameters("fldDateSetup3").Value = Today
        End If

        SetPgr(30)
        da1.Fill(ds, "tblProgramms1")
        SetPgr(50)
        i = 0
        ' The progress bar moves from 50 to 95 over the rows. With 90 rows, ss is 0.5; row 45
        ' gives CInt(22.5) = 22 by banker's rounding, so the bar shows 72, and row 90 gives 95.
        ss = 45 / ds.Tables("tblProgramms1").Rows.Count
        k = 0
        If ds.Tables("tblProgramms1").Rows.Count > 0 Then
            ReDim s(8)
            For Each r In ds.Tables("tblProgramms1").Rows
                i += 1
                SetPgr(50 + CInt(i * ss))
                s(0) = loadText(r, "fldNameProg")
                s(1) = loadText(r, "fldDateSetup")
                s(2) = loadText(r, "fldInvNom")
                s(3) = loadText(r, "fldNamePlace") + ", " + loadText(r, "fldHar") + ", " + loadText(r, "fldAdr") + ", " + loadText(r, "fldNet")
                s(4) = loadText(r, "fldNameFirm")
                s(5) = loadText(r, "fldNameShop")
                s(6) = loadText(r, "fldNameSite")
                s(7) = loadText(r, "fldBillNom")
                s(8) = loadText(r, "fldPrice")
                li = New ListViewItem(s, 0)
                li.Tag = r("fldKodProg")
                If (r("fldColor") = True) Then
                    li.BackColor = FromArgb(r("fldR"), r("fldG"), r("fldB"))
                End If
                Me.lsv1.Items.Add(li)
            Next

        Else 'иначе сообщение, что выб по запросу ничего нет

            ' The "nothing found" message appears only in plain search mode; in the other modes an
            ' empty list is shown silently.
            If Not PEnableProg And strKodOrderF = "xxx" And strKodLicenseF = "xxx" Then
                MsgShow(Me, s23, 0, s2)
            End If
        End If

        lsv1.Visible = True
        If lsv1.Items.Count > 0 Then 'если в лсв есть строки
            lsv1.Items(0).Selected = True 'то выделяем в нем первую строку
            lsv1.Select()
        Else
            ' With an empty result the panel is reset for a new entry and focus goes to Button7
            ' (add).
            If cmbProg.Items.Count > 0 Then cmbProg.SelectedIndex = 0
            txtInvNom.Text = EmptyString
            txtPrice.Text = 0
            txtBillNom.Text = EmptyString
            Set_RecDate(EmptyString, txtBillDate)
            txtNote.Text = EmptyString
            cmbSupp.SelectedIndex = 0
            txtPeople.Text = EmptyString
            txtPeople.Tag = "xxx"
            rPlace.Checked = True
            If Not PEnableProg Then
                txtPlace.Text = EmptyString
                txtPlace.Tag = "xxx"
            Else

                ' In single-place mode the place field is prefilled from the codes taken at
                ' creation: a workplace when one is set, otherwise the employee.
                If strKodPlaceF <> "xxx" Then
                    txtPlace.Tag = strKodPlaceF
                    txtPlace.Text = ret_NamePlace(strKodPlaceF, txtPlace)
                    txtPlace.MaxLength = 200
                Else
                    txtPlace.Tag = strKodPeopleF
                    txtPlace.Text = ret_Name(strKodPeopleF, txtPlace)
                    txtPlace.MaxLength = 300
                End If
            End If
            Button7.Select()
        End If
        SetPgr(100)
        ' The list items hold copies of the strings, so the rows are released; details are reread
        ' per selection in lsv1_SelectedIndexChanged.
        ds.Clear()
        Me.Cursor = Cursors.Default
        ClearPgr()
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        refr()
    End Sub

    ''' <summary>
    ''' Same contract as ret_Name, for a workplace: returns fldName, fldHar, fldAdr and fldPhoneP
    ''' joined with ", ", and sets txt.Tag to the code, or to "xxx" when the code is "xxx" or no row
    ''' is found. The list query uses fldNetName as the fourth part, so this text can differ from
    ''' list column 3.
    ''' </summary>
    Function ret_NamePlace(ByVal fldK As String, ByRef txt As TextBox) As String
        Dim r As DataRow, da As OleDbDataAdapter, dsL As New DataSet
        da = New OleDbDataAdapter("", c)
        da.SelectCommand.CommandText = "select * from tblSprPlace where fldKodPlace=? "
        da.SelectCommand.Parameters.AddWithValue("fldKodPlace", If(fldK, ""))
        da.Fill(dsL, "tblSprPlace")

        If fldK <> "xxx" Then
            If dsL.Tables("tblSprPlace").Rows.Count > 0 Then
                r = dsL.Tables("tblSprPlace").Rows(0)
                txt.Tag = fldK
                ret_NamePlace = r("fldName").ToString + ", " + r("fldHar").ToString + ", " + r("fldAdr").ToString + ", " + r("fldPhoneP").ToString
            Else
                txt.Tag = "xxx"
                ret_NamePlace = EmptyString
            End If
        Else
            txt.Tag = "xxx"
            ret_NamePlace = EmptyString
        End If
    End Function

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' sele_per lets the user set DateSetup and DateSetup1 together.
        sele_per(Me, DateSetup, DateSetup1)
    End Sub


    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        ' These two refill the search-side combos and their arrays; Button2 refills cmbSupp and
        ' arr_Supp for the detail panel.
        ShowSprX("tblTypeProgram", "fldKodTypeProgram", "fldName", Me, cmType, arr_Type)
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        ShowSprX("tblSprSupplier", "fldKodSupplier", "fldName", Me, cmSupp, arr_Supp1)
    End Sub

    Private Sub txtPrice1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice1.Leave
        test_int(txtPrice1)
    End Sub


    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        saveP()
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        addP()
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        deleP()
    End Sub

    ''' <summary>
    ''' The report and template submenus are rebuilt each time the menu opens, from entries
    ''' registered under "SelePrograms". Their clicks go to MenuItem23_Click (print) and
    ''' MenuItem24_Click (edit template).
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        MenuItem23.DropDownItems.Clear()
        MenuItem24.DropDownItems.Clear()
        fillItem(MenuItem23, AddressOf MenuItem23_Click, MenuItem24, AddressOf MenuItem24_Click, "SelePrograms")
    End Sub

    Private Sub MenuItem24_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        modifyXLT(CType(sender, ToolStripMenuItem).Tag, "Data", True)
    End Sub

    ''' <summary>
    ''' Runs only when the list has items. fill_ds reruns the query into tblProg with more columns
    ''' than the list shows. arr is declared with ln = 1, so it is 2 by 3; each row has a
    ''' placeholder name in column 0 and its value in column 2, and both values are empty here.
    ''' GlPar is assigned before the frmLine window is shown, with PPMain as owner when it is set.
    ''' </summary>
    Private Sub MenuItem23_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If lsv1.Items.Count > 0 Then
            fill_ds()
            If ds.Tables("tblProg").Rows.Count > 0 Then
                Dim sD, sP As String, ln As Integer = 1
                Dim arr(ln, 2) As String, f As frmLine


                sD = "" : sP = ""

                arr(0, 0) = "&D_Sort"
                arr(0, 2) = sD
                arr(1, 0) = "&D_Proc"
                arr(1, 2) = sP

                f = New frmLine
                GlPar = New At_ExcelPar(CType(sender, ToolStripMenuItem).Tag, "Data", ds, "tblProg", 20, 20, False, 20, 20, arr, ln, False, Me, "", "", "", "", 0, "", "", "", "", "", "", "", "")

                f.Text = f.Text + " - " + Me.Text
                If PPMain IsNot Nothing Then
                    f.Show(PPMain)
                Else
                    f.Show(Me)
                End If
            Else
                MsgShow(Me, s23, 0, s2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills tblProg for reports with the same date logic as refr but a different filter
    ''' precedence. The place and employee filter applies whenever either copied code is not "xxx".
    ''' An order code then replaces prc, and a license code replaces it after that, so the license
    ''' wins here, whereas the order wins in refr.
    ''' </summary>
    Private Sub fill_ds()
        Me.Refresh()
        Me.Cursor = Cursors.WaitCursor
        Try
            ds.Tables("tblProg").Rows.Clear()
        Catch ex As Exception

        End Try
        Dim prc As String = ""
        If strKodPlaceF = "xxx" And strKodPeopleF = "xxx" Then

            If PEnableProg Then
                prc += " and tblProgramms.fldKodPlace='" + strKodPlaceF + "' and tblProgramms.fldKodPeople='" + strKodPeopleF + "' "
            End If

            If cNameProg.Checked Then prc += " and tblSprProgramms.fldNameProg LIKE '%" + tNameProg.Text.Replace("'", "''") + "%' "
            If cInvNom.Checked Then prc += " and tblProgramms.fldInvNom LIKE '%" + tInvNom.Text.Replace("'", "''") + "%' "

            If cTypeProg.Checked Then
                If cmType.SelectedItem <> s1 Then prc += " and tblSprProgramms.fldKodTypeProgram='" + arr_Type(cmType.SelectedIndex) + "' "
            End If
            If cSupp.Checked Then
                If cmSupp.SelectedItem <> s1 Then prc += " and tblSprSupplier.fldKodSupplier='" + arr_Supp1(cmSupp.SelectedIndex) + "' "
            End If
        Else
            prc = " AND tblProgramms.fldKodPlace='" + strKodPlaceF + "' AND tblProgramms.fldKodPeople='" + strKodPeopleF + "' "
        End If

        If strKodOrderF <> "xxx" Then
            prc = " AND tblProgramms.fldKodOrder='" + strKodOrderF + "' "
        End If

        If strKodLicenseF <> "xxx" Then
            prc = " AND tblProgramms.fldKodLicense='" + strKodLicenseF + "' "
        End If

        da1.SelectCommand.CommandText = "select tblTypeProgram.fldR, tblTypeProgram.fldG, tblTypeProgram.fldB, tblTypeProgram.fldColor, tblSprPlace.fldName as fldNamePlace, tblSprPlace.fldHar as fldHar, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldNet, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite, tblProgramms.fldKodProg, tblProgramms.fldDateSetup, tblProgramms.fldNote, tblProgramms.fldBillDate, tblProgramms.fldBillNom, tblProgramms.fldPrice, tblProgramms.fldPrice1, tblProgramms.fldInvNom, tblTypeProgram.fldName, tblSprProgramms.fldNameProg, tblSprProgramms.fldKey, tblSprSupplier.fldName as fldNameSupp, tblSprCorp.fldName as fldNameCorp from tblProgramms, tblSprProgramms, tblTypeProgram, tblSprSupplier, tblSprCorp, tblSprFirm, tblSprShop, tblSite, tblSprPlace where tblProgramms.fldKodProgramm=tblSprProgramms.fldKodProgramm and tblSprProgramms.fldKodTypeProgram=tblTypeProgram.fldKodTypeProgram and tblSprProgramms.fldKodCorp=tblSprCorp.fldKodCorp and tblProgramms.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblProgramms.fldKodPlace=tblSprPlace.fldKodPlace and tblSprPLace.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblProgramms.fldDateSetup>=? and tblProgramms.fldDateSetup<=? " + prc
        da1.SelectCommand.CommandText += " UNION ALL select tblTypeProgram.fldR, tblTypeProgram.fldG, tblTypeProgram.fldB, tblTypeProgram.fldColor, tblSprPeople.fldFio as fldNamePlace, tblSprPeople.fldDol as fldHar, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldNet, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite, tblProgramms.fldKodProg, tblProgramms.fldDateSetup, tblProgramms.fldNote, tblProgramms.fldBillDate, tblProgramms.fldBillNom, tblProgramms.fldPrice, tblProgramms.fldPrice1, tblProgramms.fldInvNom, tblTypeProgram.fldName, tblSprProgramms.fldNameProg, tblSprProgramms.fldKey, tblSprSupplier.fldName as fldNameSupp, tblSprCorp.fldName as fldNameCorp from tblProgramms, tblSprProgramms, tblTypeProgram, tblSprSupplier, tblSprCorp, tblSprFirm, tblSprShop, tblSite, tblSprPeople where tblProgramms.fldKodProgramm=tblSprProgramms.fldKodProgramm and tblSprProgramms.fldKodTypeProgram=tblTypeProgram.fldKodTypeProgram and tblSprProgramms.fldKodCorp=tblSprCorp.fldKodCorp and tblProgramms.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblProgramms.fldKodPeople=tblSprPeople.fldKodPeople and tblSprPeople.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblProgramms.fldDateSetup>=? and tblProgramms.fldDateSetup<=? " + prc
        da1.SelectCommand.CommandText += " ORDER BY fldNamePlace, tblSprProgramms.fldNameProg "

        If cDateSetup.Checked And Not PEnableProg And strKodOrderF = "xxx" And strKodLicenseF = "xxx" Then
            If DateSetup.Checked = False Then
                da1.SelectCommand.Parameters("fldDateSetup").Value = d_Def
                da1.SelectCommand.Parameters("fldDateSetup2").Value = d_Def
            Else
                da1.SelectCommand.Parameters("fldDateSetup").Value = CDate(DateSetup.Value.ToShortDateString)
                da1.SelectCommand.Parameters("fldDateSetup2").Value = CDate(DateSetup.Value.ToShortDateString)
            End If
            da1.SelectCommand.Parameters("fldDateSetup1").Value = CDate(DateSetup1.Value.ToShortDateString)
            da1.SelectCommand.Parameters("fldDateSetup3").Value = CDate(DateSetup1.Value.ToShortDateString)
        Else
            da1.SelectCommand.Parameters("fldDateSetup").Value = d_Def
            da1.SelectCommand.Parameters("fldDateSetup2").Value = d_Def
            da1.SelectCommand.Parameters("fldDateSetup1").Value = Today
            da1.SelectCommand.Parameters("fldDateSetup3").Value = Today
        End If

        da1.Fill(ds, "tblProg")
        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' SaveLsv stores the list layout before lsv1 is disposed. The connection is closed only when
    ''' it is still open.
    ''' </summary>
    Private Sub frmShowPrograms_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Cursor = Cursors.WaitCursor
        SaveLsv(Me, Me.lsv1)
        Me.lsv1.Dispose()
        Me.iml1.Dispose()
        ds.Dispose()
        If c.State = ConnectionState.Open Then c.Close()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Links the selected row to an order. The row's current fldKodOrder is checked against
    ''' tblSprOrder. If that order is not found, s71 asks whether to pick one; if it is found, the
    ''' order form opens without asking.
    ''' </summary>
    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        Dim action As Boolean = False, strKodAction As String = "xxx"
        Dim s As String = ""
        If Me.lsv1.SelectedItems.Count > 0 Then
            'Проверяем код прихода
            s = tblCommand1("SELECT top 1 fldKodOrder FROM tblProgramms WHERE fldKodProg='" + lsv1.SelectedItems(0).Tag + "' ")
            ' An empty result leaves strKodAction at "xxx", so the existence check below fails and
            ' the question is asked.
            If s <> "" Then strKodAction = s

            If tblCommand1("SELECT top 1 fldKodOrder FROM tblSprOrder WHERE fldKodOrder='" & strKodAction & "' ") <> "" Then
                action = True
            Else
                If MsgShow(Me, s71, 1, s2) Then
                    action = True
                End If
            End If

            If action Then
                ' Keeps only the current item selected, so the UPDATE after the dialog targets
                ' that row.
                Dim li As ListViewItem = Me.lsv1.SelectedItems(0)
                Me.lsv1.SelectedItems.Clear()
                li.Selected = True
                ' The code goes to frmShowOrder through StrKodOrder and EnableSeleOrder.
                ' fldKodOrder is written only if the flag is still set and a code was returned.
                ' The list is not refreshed because the order is not one of its columns.
                StrKodOrder = strKodAction
                EnableSeleOrder = True
                Dim f As New frmShowOrder
                f.ShowDialog(Me)
                If EnableSeleOrder And StrKodOrder <> "xxx" Then
                    tblCommand("UPDATE tblProgramms SET fldKodOrder='" + StrKodOrder + "' WHERE fldKodProg='" + lsv1.SelectedItems(0).Tag + "' ")
                End If
            End If
        End If
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        ' Opens the help page under the application's relative path.
        showHTM("\f1\progr.htm")
    End Sub

    ''' <summary>
    ''' Links the selected row to a license the same way MenuItem4 does for orders, but it also
    ''' moves a seat. Nothing changes unless the chosen license differs from the row's current one.
    ''' </summary>
    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        Dim action As Boolean = False, strKodAction As String = "xxx"
        Dim s As String = ""
        If Me.lsv1.SelectedItems.Count > 0 Then

            s = tblCommand1("SELECT top 1 fldKodLicense FROM tblProgramms WHERE fldKodProg='" + lsv1.SelectedItems(0).Tag + "' ").ToString
            If s <> "" Then strKodAction = s

            If tblCommand1("SELECT top 1 fldKodLicense FROM tblLicense WHERE fldKodLicense='" & strKodAction & "' ") <> "" Then
                action = True
            Else
                If MsgShow(Me, s72, 1, s2) Then
                    action = True
                End If
            End If

            If action Then
                Dim li As ListViewItem = lsv1.SelectedItems(0)
                Me.lsv1.SelectedItems.Clear()
                li.Selected = True
                ' StrKodOrder is set to "xxx" before the license form opens; StrKodLicense carries
                ' the current code in.
                StrKodOrder = "xxx"
                StrKodLicense = strKodAction
                EnableSeleLicense = True
                Dim f As New frmShowLicense
                f.ShowDialog(Me)
                If EnableSeleLicense And StrKodLicense <> "xxx" Then
                    If s <> StrKodLicense Then
                        'Проверки на число самих лицензий
                        Dim kolLicense As Integer = tblCommand1("SELECT TOP 1 fldRest FROM tblLicense WHERE fldKodLicense='" & StrKodLicense & "'")
                        If kolLicense > 0 Then

                            Dim kUsed As Integer = tblCommand1("SELECT COUNT(fldKodLicense) FROM tblProgramms WHERE fldKodLicense='" & StrKodLicense & "'")
                            Dim kInst As Integer = tblCommand1("SELECT TOP 1 (fldQ*fldQUsers) AS k FROM tblLicense WHERE fldKodLicense='" & StrKodLicense & "'")

                            If kInst <= kUsed Then
                                MsgShow(Me, s73, 2, s2)
                                Exit Sub
                            End If
                        Else
                            MsgShow(Me, s73, 2, s2)
                            Exit Sub
                        End If
                        ' The new license loses a seat and the old one, if it was a real code,
                        ' gets one back. For example, moving a row from license A with fldRest 0
                        ' to license B with fldRest 2 leaves B at 1 and A at 1.
                        tblCommand("UPDATE tblProgramms SET fldKodLicense='" + StrKodLicense + "' WHERE fldKodProg='" + lsv1.SelectedItems(0).Tag + "' ")

                        tblCommand("UPDATE tblLicense SET fldRest=fldRest-1 WHERE fldKodLicense='" + StrKodLicense + "'")

                        If s <> "" And s <> "xxx" Then
                            tblCommand("UPDATE tblLicense SET fldRest=fldRest+1 WHERE fldKodLicense='" & s & "'")
                        End If
                    End If
                End If
            End If
        End If
    End Sub
End Class
