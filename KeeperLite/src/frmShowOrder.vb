' Maintains the requests stored in tblSprOrder: it filters them and lists them joined with their
' customer and request type, shows the selected request in editable detail fields, and adds, saves
' and deletes records. All database work uses one OleDb connection and one shared DataSet whose
' tables are refilled just before use and cleared again afterwards, so the ListView, not the
' DataSet, holds what the user sees. Selecting a list item reloads that single record through da;
' searching, adding, saving and reporting each rebuild da1's query text before filling.
' Module-level variables such as StrKodOrder, EnableSeleOrder and strKodPeople carry keys to and
' from other forms. One mode opens the form on a single request and hands the chosen request back
' to the caller; the context menu opens related-record dialogs and Excel-based reports.
Option Explicit On
Imports System.Data.OleDb

Public Class frmShowOrder
    ''' <summary>
    ''' Holds the single image taken from pct1 in init_comp; every list item is created with image
    ''' index 0 from it, and it is disposed in FormClosing.
    ''' </summary>
    Dim iml1 As ImageList

    ''' <summary>
    ''' Shared by every method, with tables tblSprOrder (the one record being edited, with schema
    ''' from FillSchema), tblTypeOrder, tblSprOrder1 (search results) and tblOr (report rows).
    ''' ds.Clear empties the rows of all of these at once, so each method fills the table it needs
    ''' right before reading it.
    ''' </summary>
    Dim ds As New DataSet
    ''' <summary>
    ''' Created only when TypeOfVersion is "0" and closed in FormClosing if it is still open.
    ''' </summary>
    Dim c As OleDb.OleDbConnection
    ''' <summary>
    ''' da reads and writes a single tblSprOrder record, and its select text is rewritten with the
    ''' current key before each fill; da1 runs the joined list query with four positional date
    ''' parameters; daType fills the request types once in init_comp.
    ''' </summary>
    Dim da, da1, daType As OleDb.OleDbDataAdapter
    ''' <summary>
    ''' Bound to da, so the insert, update and delete commands come from da's current select, which
    ''' always returns every tblSprOrder column through "*".
    ''' </summary>
    Dim cb As OleDb.OleDbCommandBuilder

    ''' <summary>
    ''' arr_type runs parallel to cmbType (the detail field) and arr_typeOrder to cmbTypeOrder (the
    ''' search filter): entry i holds the fldKodTypeOrder of combo item i, so SelectedIndex turns
    ''' into a key. Each array has 200001 slots; more type rows than that would raise
    ''' IndexOutOfRangeException in the fill loop.
    ''' </summary>
    Dim arr_type(200000) As String
    Dim arr_typeOrder(200000) As String
    ''' <summary>
    ''' Set from Access("tblSprOrder") in init_comp. It controls whether the add, save and delete
    ''' buttons and menu items are visible, and whether the Insert and Delete keys do anything in
    ''' lsv1_KeyDown.
    ''' </summary>
    Dim fff As Boolean

    'Языковые переменные
    Dim s1 As String = "Все" 'All
    ''' <summary>
    ''' s2 is the caption of every message box this form shows. s1 is compared with cmbTypeOrder's
    ''' selected item so that the type filter is skipped when that item is chosen. The strings below
    ''' start with Russian defaults, and init_comp overwrites most of them when Lang is "2".
    ''' </summary>
    Dim s2 As String = "Внимание ..." 'Attention ...

    Dim s3 As String = "Номер заявки" 'Number request
    Dim s4 As String = "Дата" 'Date
    Dim s5 As String = "Срок выполнения" 'Due date
    Dim s61 As String = "Наименование" 'Name
    Dim s6 As String = "Тип заявки" 'Type of request
    Dim s7 As String = "Выполнена" 'Is executed
    Dim s81 As String = "Описание" 'Description
    Dim s8 As String = "№ счёта" 'Account number
    Dim s9 As String = "Дата счёта" 'Date
    Dim s10 As String = "Сумма" 'Sum
    Dim s11 As String = "Сумма1" 'Sum1
    Dim s12 As String = "Оплачено" 'Is paid
    Dim s13 As String = "Оплачено1" 'Is paid1
    Dim s14 As String = "Заказчик" 'Customer
    Dim s15 As String = "Примечание" 'Note

    Dim s19 As String = "Запись будет удалена. Вы уверены?" 'Record will be deleted. Are you sure?
    Dim s20 As String = "Запись не найдена, возможно, она была удалена другим сотрудником по сети." 'Record is not found, probably, it has been deleted by other employee on a network.
    Dim s21 As String = "Вы хотите сохранить изменения данных?" 'You wish to save changes of data?
    Dim s22 As String = "Вы не выбрали заказчика." 'You have not chosen the customer.

    Dim s23 As String = "Партий материалов для заявки нет." & vbCr & "Будете заводить новые?" 'There are no parties for materials or request. Will enter new?
    Dim s24 As String = "Программного обеспечения нет." & vbCr & "Будете заводить новое?" 'The software is not present. Will enter new?
    Dim s25 As String = "Запланированных работ нет." & vbCr & "Будете заводить новые?" 'The scheduled jobs are not present. Will enter new?
    Dim s26 As String = "Выполненных работ нет." & vbCr & "Будете заводить новые?" 'The completed works are not present. Will enter new?
    Dim s27 As String = "Устройств нет. Будете заводить новые?" 'Devices are not present. Will enter new?

    Dim s28 As String = "Устройств нет." 'Devices are not present.

    ''' <summary>
    ''' s30 is not among the strings init_comp replaces, so it keeps its default text in both
    ''' languages.
    ''' </summary>
    Dim s30 As String = "Лицензий нет." & ChrW(13) & "Будете заводить новые?" 'There are no license. Will there be enter new?

    Dim s29 As String = "По Вашему запросу данные не найдены." 'By your query data are not found.

    ''' <summary>
    ''' Copied from the shared StrKodOrder when the form is built. refr1 lists only this order, and
    ''' fill_ds limits the report to it while it is not "xxx". refr sets it to "xxx", so after a
    ''' manual search the report follows the search filters instead.
    ''' </summary>
    Dim strKodOrderF As String = StrKodOrder
    ''' <summary>
    ''' Captured before init_comp resets the shared EnableSeleOrder to False, so this instance
    ''' remembers that it was opened in selection mode. fill_ds uses it to ignore the date filters.
    ''' </summary>
    Dim EnableSeleOrderF As Boolean = EnableSeleOrder

    '***********************
    Public Sub New()
        ' init_comp must run after InitializeComponent because it sets captions, columns and combo
        ' items on the designer-created controls.
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.
        init_comp()
    End Sub
    ''' <summary>
    ''' Prepares the form once. It localises the texts, creates the data objects, builds the list
    ''' columns, loads the request types into both combos, applies access rights and, in selection
    ''' mode, loads the one requested order. The progress bar moves through 10, 20 and 30. After
    ''' that, refr1 carries it on, or it is set to 100 and cleared.
    ''' </summary>
    Private Sub init_comp()
        Dim row As DataRow
        Dim i As Integer
        'Поиск по дате планировочной
        set_perN(DateOrder, DateOrder1)
        ' Filtering by request date is on by default, so the first search in refr uses the
        ' DateOrder to DateOrder1 period unless the user clears this box.
        cDateOrder.Checked = True

        InitPgr(100)
        SetPgr(10)
        'языковая локализация
        If Lang = "2" Then
            s1 = "All"
            s2 = s_err2 'Attention ...

            s3 = "Number request"
            s4 = "Date"
            s5 = "Due date"
            s61 = "Name"
            s6 = "Type of request"
            s7 = "Is executed"
            s81 = "Description"
            s8 = "Account number"
            s9 = "Date"
            s10 = "Sum"
            s11 = "Sum1"
            s12 = "Is paid"
            s13 = "Is paid1"
            s14 = "Customer"
            s15 = "Note"

            s19 = "Record will be deleted. Are you sure?"
            s20 = "Record is not found, probably, it has been deleted by other employee on a network."
            s21 = "You wish to save changes of data?"
            s22 = "You have not chosen the customer."

            s23 = "Parties of materials for request are not present." & vbCr & "Will enter new?"
            s24 = "The software is not present." & vbCr & "Will enter new?"
            s25 = "The scheduled jobs are not present." & vbCr & "Will enter new?"
            s26 = "The completed works are not present." & vbCr & "Will enter new?"
            s27 = "Devices are not present. Will enter new?"

            s28 = "Devices are not present."

            s29 = "By your query data are not found."

            Me.Text = "Requests"
            Me.GroupBox3.Text = " Search "
            Me.cDateOrder.Text = "Date of request"
            Me.cDateEnd.Text = "Due date"
            Me.cTypeOrder.Text = "Type of request"
            Me.Chok.Text = "Is executed"
            Me.cPeople.Text = "Customer"
            Me.cNOrder.Text = "Number"
            Me.GroupBox1.Text = " In detail "
            Me.TabPage1.Text = "Requests"
            Me.Label10.Text = "Number request"
            Me.Label11.Text = "Name"
            Me.Label2.Text = "Date"
            Me.Label12.Text = "Description"
            Me.Label4.Text = "Due date"
            Me.Label14.Text = "Account number"
            Me.Label16.Text = "Date"
            Me.Label7.Text = "Sum"
            Me.Label3.Text = "Sum1"
            Me.Label9.Text = "Is paid"
            Me.Label5.Text = "Is paid1"
            Me.Label6.Text = "Customer"
            Me.Label1.Text = "Type of request"
            Me.Label8.Text = "Note"

            Me.checkOK.Text = "Is executed"

            Me.Button5.Text = "Save data"
            Me.Button7.Text = "Add data"
            Me.Button6.Text = "To delete"

            Me.MenuItem5.Text = "To choose the request"
            Me.MenuItem1.Text = "Save data"
            Me.MenuItem2.Text = "Add data - Insert"
            Me.MenuItem3.Text = "Delete data - Delete"
            Me.MenuItem4.Text = "Parties of account materials"
            Me.MenuItem10.Text = "License"
            Me.MenuItem6.Text = "Software"
            Me.MenuItem7.Text = "Scheduled jobs"
            Me.MenuItem8.Text = "Completed works"
            Me.MenuItem9.Text = "Devices"
            Me.MenuItem30.Text = "List of devices"
            Me.MenuItem31.Text = "Placing of equipment"
            Me.MenuItem23.Text = "Print report"
            Me.MenuItem24.Text = "Edit template"

            Me.ToolTip2.ToolTipTitle = "In detail"
            Me.ToolTip1.ToolTipTitle = "Purpose of the button"

            Me.ToolTip1.SetToolTip(Me.Button10, "Choice of the period")
            Me.ToolTip1.SetToolTip(Me.Button3, "Choice of the period")

            Me.ToolTip1.SetToolTip(Me.Button15, "Search in the list")
            Me.ToolTip1.SetToolTip(Me.Button14, "Search of the employee")

            Me.ToolTip1.SetToolTip(Me.Button9, "Refresh data")

            Me.ToolTip1.SetToolTip(Me.Button2, "Search of the employee")
            Me.ToolTip1.SetToolTip(Me.Button1, "Search in the list")
            Me.Button4.Text = "Helpmate"
        End If

        iml1 = New ImageList()
        ' The list's SmallImageList is set to this list later in init_comp, after the connection
        ' and controls are prepared.
        iml1.Images.Add(Me.pct1.Image)

        ' The connection and all three adapters are created only in this branch. The code further
        ' down that fills or updates through da or da1 depends on it having run.
        If TypeOfVersion = "0" Then
            c = New OleDb.OleDbConnection(S_Con)

            ' "top 1 *" fetches at most one row but every column. FillSchema runs first, so
            ' tblSprOrder carries column types and the primary key that addZ's NewRow and the
            ' command builder depend on.
            da = New OleDb.OleDbDataAdapter("select top 1 * from tblSprOrder ", c)
            cb = New OleDb.OleDbCommandBuilder(da)

            da.FillSchema(Me.ds, SchemaType.Source, "tblSprOrder")
            da.Fill(Me.ds, "tblSprOrder")
            'выборка данных для справочника тип заявки
            daType = New OleDb.OleDbDataAdapter("select fldNameOrder, fldKodTypeOrder from tblTypeOrder order by fldNameOrder ", c)
            daType.Fill(Me.ds, "tblTypeOrder")

            'Заявки
            da1 = New OleDb.OleDbDataAdapter("select tblSprPeople.fldFio, tblSprPeople.fldDol, tblSprPeople.fldAdr, tblSprPeople.fldPhone, tblSprOrder.*, tblTypeOrder.fldNameOrder " & _
                "from tblSprOrder, tblSprPeople, tblTypeOrder " & _
                "where tblSprOrder.fldKodTypeOrder=tblTypeOrder.fldKodTypeOrder and tblSprOrder.fldKodPeopleO=tblSprPeople.fldKodPeople and tblSprOrder.fldDateOrder>=? and tblSprOrder.fldDateOrder<=? and tblSprOrder.fldDateEnd>=? and tblSprOrder.fldDateEnd<=? ", c)

            da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & _
                        " ORDER BY tblSprOrder.fldDateOrder, tblSprOrder.fldDateEnd, tblSprOrder.fldNOrder "

            ' OleDb binds "?" markers by position, not by name, so these four must stay in this
            ' order: request date from/to, then due date from/to. The names only serve to look the
            ' parameters up in refr, fill_ds and refr1.
            da1.SelectCommand.Parameters.Add("fldDateOrder", OleDb.OleDbType.DBDate)
            da1.SelectCommand.Parameters.Add("fldDateOrder1", OleDb.OleDbType.DBDate)
            da1.SelectCommand.Parameters.Add("fldDateEnd", OleDb.OleDbType.DBDate)
            da1.SelectCommand.Parameters.Add("fldDateEnd1", OleDb.OleDbType.DBDate)
        End If

        txtNOrder.Text = EmptyString
        txtBillNomO.Text = EmptyString
        txtNote.Text = EmptyString

        ' "xxx" in Tag marks that no customer has been chosen. addZ refuses to add while the tag
        ' still holds it, and Button2_Click replaces it only with a real key.
        txtPeopleO.Tag = "xxx"
        txtPeopleO.Text = EmptyString
        txtName.Text = EmptyString
        txtDesc.Text = EmptyString

        ' Each free-text detail box runs RefrTxt when focus leaves it.
        AddHandler txtNOrder.Leave, AddressOf RefrTxt
        AddHandler txtNote.Leave, AddressOf RefrTxt
        AddHandler txtBillNomO.Leave, AddressOf RefrTxt
        AddHandler txtName.Leave, AddressOf RefrTxt
        AddHandler txtDesc.Leave, AddressOf RefrTxt

        ' The four amount fields start at 0. addZ and saveZ write their text straight into
        ' fldPrice, fldPrice1, fldPay and fldPay1.
        txtPrice.Text = 0
        txtPrice1.Text = 0
        txtPay.Text = 0
        txtPay1.Text = 0
        checkOK.Checked = True

        lsv1.SmallImageList = iml1
        lsv1.View = View.Details

        ' The column order is a contract. Column index k matches s(k) in refr, refr1 and addZ, and
        ' matches SubItems(k) written in saveZ. lsv1_SelectedIndexChanged also reads the customer
        ' text back from SubItems(13).
        lsv1.Columns.Add(s3, 100, HorizontalAlignment.Left) '"Номер заявки"
        lsv1.Columns.Add(s4, 80, HorizontalAlignment.Center) '"Дата"
        lsv1.Columns.Add(s5, 90, HorizontalAlignment.Center) '"Срок выполнения"
        lsv1.Columns.Add(s61, 150, HorizontalAlignment.Left) '"Наименование"
        lsv1.Columns.Add(s6, 200, HorizontalAlignment.Left) '"Тип заявки"
        lsv1.Columns.Add(s7, 80, HorizontalAlignment.Center) '"Выполнена"
        lsv1.Columns.Add(s81, 200, HorizontalAlignment.Left) '"Описание"
        lsv1.Columns.Add(s8, 100, HorizontalAlignment.Left) '"№ счёта"
        lsv1.Columns.Add(s9, 80, HorizontalAlignment.Center) '"Дата счёта"
        lsv1.Columns.Add(s10, 80, HorizontalAlignment.Right) '"Сумма"
        lsv1.Columns.Add(s11, 80, HorizontalAlignment.Right) '"Сумма1"
        lsv1.Columns.Add(s12, 80, HorizontalAlignment.Right) '"Оплачено"
        lsv1.Columns.Add(s13, 80, HorizontalAlignment.Right) '"Оплачено1"
        lsv1.Columns.Add(s14, 300, HorizontalAlignment.Left) '"Заказчик"
        lsv1.Columns.Add(s15, 350, HorizontalAlignment.Left) '"Примечание"

        SetHeader(Me, lsv1)

        SetPgr(20)

        'Заполнение справочников
        i = 0
        'тип заявки
        For Each row In ds.Tables("tblTypeOrder").Rows
            arr_type(i) = CStr(row("fldKodTypeOrder"))
            arr_typeOrder(i) = CStr(row("fldKodTypeOrder"))
            cmbType.Items.Add(row("fldNameOrder")) 'Тип заявки
            cmbTypeOrder.Items.Add(row("fldNameOrder")) 'Тип заявки

            i += 1
        Next

        ' With no types, both combos are disabled so that nothing reads an index into the empty
        ' key arrays.
        If ds.Tables("tblTypeOrder").Rows.Count > 0 Then
            cmbType.SelectedIndex = 0 'Тип заявки
            cmbTypeOrder.SelectedIndex = 0 'Тип заявки
        Else
            cmbType.Enabled = False
            cmbTypeOrder.Enabled = False
        End If

        tPeople.Text = EmptyString
        tPeople.Tag = "xxx"

        ' Access rights for tblSprOrder decide only the editing controls. Searching, reports and
        ' the related-record menus stay available either way.
        fff = Access("tblSprOrder")

        Button1.Visible = fff
        Button2.Visible = fff

        Button5.Visible = fff
        Button6.Visible = fff
        Button7.Visible = fff

        MenuItem1.Visible = fff
        MenuItem2.Visible = fff
        MenuItem3.Visible = fff

        SetPgr(30)

        ' In selection mode only the requested order is listed, MenuItem5 is shown so the user can
        ' hand the choice back, and the shared flag is reset so that forms opened later start in
        ' normal mode. Otherwise the list stays empty until Button9 runs refr.
        If EnableSeleOrderF Then
            refr1()
            MenuItem5.Visible = True
            EnableSeleOrder = False

        Else
            MenuItem5.Visible = False
            SetPgr(100)
            ClearPgr()
        End If

    End Sub

    Private Sub txtPrice_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.Leave
        ' The four amount boxes each pass themselves to test_int on Leave. Nothing else in this
        ' form handles their text before addZ or saveZ store it.
        test_int(txtPrice)

    End Sub
    Private Sub txtPrice1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice1.Leave
        test_int(txtPrice1)

    End Sub
    Private Sub txtPay_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPay.Leave
        test_int(txtPay)

    End Sub
    Private Sub txtPay1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPay1.Leave
        test_int(txtPay1)

    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Cursor = Cursors.WaitCursor

        ' Button1 works on the detail combo cmbType with arr_type, and Button15 on the search
        ' combo cmbTypeOrder with arr_typeOrder. Each combo stays paired with its own key array,
        ' because addZ and saveZ read one pair and refr and fill_ds read the other.
        ShowSprX("tblTypeOrder", "fldKodTypeOrder", "fldNameOrder", Me, cmbType, arr_type)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button15_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button15.Click
        Me.Cursor = Cursors.WaitCursor

        ShowSprX("tblTypeOrder", "fldKodTypeOrder", "fldNameOrder", Me, cmbTypeOrder, arr_typeOrder)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Cursor = Cursors.WaitCursor
        ' The current customer key is handed over through the shared strKodPeople before
        ' frmShowPeople opens. Afterwards, the choice is taken only when enable_SelectPeople is
        ' True and strKodPeople is not "xxx". Otherwise txtPeopleO keeps its previous customer.
        If Me.txtPeopleO.Tag <> "xxx" Then
            strKodPeople = CStr(Me.txtPeopleO.Tag)
        End If

        Using ShowPeopleSm As New frmShowPeople
            ShowPeopleSm.ShowDialog(Me)
        End Using
        If enable_SelectPeople And strKodPeople <> "xxx" Then
            Me.txtPeopleO.Text = strTextPeople
            Me.txtPeopleO.Tag = strKodPeople
        End If

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button14_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button14.Click
        Me.Cursor = Cursors.WaitCursor
        ' This works like Button2_Click but fills tPeople, the customer search filter. refr and
        ' fill_ds read that filter when cPeople is checked.
        If Me.tPeople.Tag <> "xxx" Then
            strKodPeople = CStr(Me.tPeople.Tag)
        End If

        Using ShowPeopleSm As New frmShowPeople
            ShowPeopleSm.ShowDialog(Me)
        End Using
        If enable_SelectPeople And strKodPeople <> "xxx" Then
            Me.tPeople.Text = strTextPeople
            Me.tPeople.Tag = strKodPeople
        End If

        Me.Cursor = Cursors.Default
    End Sub
    Private Sub lsv1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsv1.ColumnClick
        ' Set the ListViewItemSorter property to a new ListViewItemComparer
        ' object. Setting this property immediately sorts the 
        ' ListView using the ListViewItemComparer object.
        lsv1.ListViewItemSorter = New Module_Main.MListViewItemComparer(e.Column)
        'Установка стрелки в заголовок списка
        Mset_header(e.Column, CType(sender, ListView))

    End Sub
    Private Sub Button10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' Opens the period chooser for the request-date pair. Button3 does the same for the
        ' due-date pair read by refr and fill_ds.
        sele_per(Me, DateOrder, DateOrder1)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        sele_per(Me, DateEnd, DateEnd1)
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        refr()
    End Sub
    ''' <summary>
    ''' Runs the search and rebuilds the list. It builds extra WHERE clauses from the checked
    ''' filters, sets the four date parameters, fills tblSprOrder1, turns each row into a list item
    ''' and then selects the first item. The list is hidden while it is rebuilt and shown again at
    ''' the end.
    ''' </summary>
    Private Sub refr()
        InitPgr(100)
        Me.Cursor = Cursors.WaitCursor
        SetPgr(3)

        ' This clears every DataSet table, including the tblSprOrder record loaded for the detail
        ' fields. Setting strKodOrderF to "xxx" makes a later report use the search filters
        ' instead of a single order.
        ds.Clear()
        lsv1.Hide()
        lsv1.Items.Clear()
        Me.ToolTip2.SetToolTip(Me.lsv1, "")
        strKodOrderF = "xxx"

        SetPgr(10)
        Dim i As Integer
        Dim row As DataRow
        Dim n_item As ListViewItem

        'Формируем условия отбора
        Dim srt As String = ""
        'номер
        If cNOrder.Checked Then
            ' srt collects " and ..." clauses that are appended after the fixed join conditions.
            ' The number filter matches anywhere in fldNOrder and doubles single quotes, so typing
            ' 12 also finds "A-12-3".
            srt = srt & " and tblSprOrder.fldNOrder LIKE '%" & Replace(ttNOrder.Text, "'", "''") & "%' "
        End If
        'тип заявки
        If Me.cTypeOrder.Checked AndAlso Me.cmbTypeOrder.SelectedItem <> s1 Then '"Все"
            ' The filter uses the key stored at the combo's index in arr_typeOrder, not the
            ' displayed type name.
            srt = srt & " and tblSprOrder.fldKodTypeOrder='" & arr_typeOrder(cmbTypeOrder.SelectedIndex) & "' "

        End If

        'сотрудник окомпании
        If Me.cPeople.Checked AndAlso Me.tPeople.Tag <> "xxx" Then
            ' tPeople.Tag is inserted only when a customer has been picked, because "xxx" skips
            ' this clause.
            srt = srt + " and tblSprOrder.fldKodPeopleO='" + Me.tPeople.Tag + "' "
        End If
        'выполнение
        If cOk.Checked Then
            ' Chok's Boolean is written into the SQL as the text True or False.
            srt = srt & " and tblSprOrder.fldOK=" & Me.Chok.Checked.ToString & " "
        End If

        ' Unlike the text set in init_comp, this query also returns fldR, fldG, fldB and fldColor,
        ' which are used below for each item's background.
        da1.SelectCommand.CommandText = "select tblSprPeople.fldFio, tblSprPeople.fldDol, tblSprPeople.fldAdr, tblSprPeople.fldPhone, tblSprOrder.*, tblTypeOrder.fldNameOrder, tblTypeOrder.fldR, tblTypeOrder.fldG, tblTypeOrder.fldB, tblTypeOrder.fldColor " & _
                "from tblSprOrder, tblSprPeople, tblTypeOrder " & _
                "where tblSprOrder.fldKodTypeOrder=tblTypeOrder.fldKodTypeOrder and tblSprOrder.fldKodPeopleO=tblSprPeople.fldKodPeople and tblSprOrder.fldDateOrder>=? and tblSprOrder.fldDateOrder<=? and tblSprOrder.fldDateEnd>=? and tblSprOrder.fldDateEnd<=? " & srt

        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & _
                    " ORDER BY tblSprOrder.fldDateOrder, tblSprOrder.fldDateEnd, tblSprOrder.fldNOrder "

        ' When cDateOrder is checked, the lower bound is d_Def if DateOrder's own checkbox is
        ' cleared, and otherwise the chosen date at midnight (the ToShortDateString round trip
        ' drops the time). The upper bound is midnight of the day after DateOrder1, so the whole
        ' last day is included: if DateOrder1 shows day D 14:30, the parameter becomes D+1 00:00,
        ' and an order at D 23:59 passes "<=". When cDateOrder is unchecked, the range runs from
        ' d_Def to tomorrow.
        If Me.cDateOrder.Checked Then
            If Not Me.DateOrder.Checked Then
                da1.SelectCommand.Parameters("fldDateOrder").Value = d_Def
            Else
                da1.SelectCommand.Parameters("fldDateOrder").Value = CDate(Me.DateOrder.Value.ToShortDateString)
            End If

            da1.SelectCommand.Parameters("fldDateOrder1").Value = CDate(Me.DateOrder1.Value.ToShortDateString).AddDays(1)
        Else
            da1.SelectCommand.Parameters("fldDateOrder").Value = d_Def
            da1.SelectCommand.Parameters("fldDateOrder1").Value = Today.AddDays(1)
        End If
        ' Due dates follow the same rules as request dates, using cDateEnd, DateEnd and DateEnd1.
        If Me.cDateEnd.Checked Then
            If Not Me.DateEnd.Checked Then
                da1.SelectCommand.Parameters("fldDateEnd").Value = d_Def
            Else
                da1.SelectCommand.Parameters("fldDateEnd").Value = CDate(Me.DateEnd.Value.ToShortDateString)
            End If

            da1.SelectCommand.Parameters("fldDateEnd1").Value = CDate(Me.DateEnd1.Value.ToShortDateString).AddDays(1)
        Else
            da1.SelectCommand.Parameters("fldDateEnd").Value = d_Def
            da1.SelectCommand.Parameters("fldDateEnd1").Value = Today.AddDays(1)
        End If

        SetPgr(20)
        da1.Fill(Me.ds, "tblSprOrder1")
        'Заполняем список
        i = 0
        If ds.Tables("tblSprOrder1").Rows.Count > 0 Then
            Dim ii As Integer

            Dim zn_proc As Double = 0
            ' The bar spreads 75 points over the rows after its start at 10. With 4 rows, zn_proc
            ' is 18.75, and the steps are 10+CInt(18.75)=29, then 48 (CInt rounds 37.5 to the even
            ' 38), 66 and 85, followed by SetPgr(100). The Count > 0 test keeps this division from
            ' dividing by zero.
            zn_proc = 75 / ds.Tables("tblSprOrder1").Rows.Count

            ii = 0

            ' One array is reused for every row. The ListViewItem constructor turns each string
            ' into a subitem, so refilling s for the next row does not change items already added.
            Dim s(14) As String

            For Each row In ds.Tables("tblSprOrder1").Rows
                ii = ii + 1
                SetPgr(10 + CInt(ii * zn_proc))

                s(0) = loadText(row, "fldNOrder") 'номер заявки
                s(1) = loadText(row, "fldDateOrder") 'дата заявки
                s(2) = loadText(row, "fldDateEnd") 'срок выполнения
                s(3) = loadText(row, "fldName") '"Наименование"
                s(4) = loadText(row, "fldNameOrder") 'тип заявки
                s(5) = row("fldOk").ToString
                s(6) = row("fldDesc").ToString
                s(7) = loadText(row, "fldBillNomO") 'номер счёта
                s(8) = loadText(row, "fldDateBillO") 'дата счёта
                s(9) = CStr(row("fldPrice")) 'сумма
                s(10) = CStr(row("fldPrice1")) 'сумма1
                s(11) = CStr(row("fldPay")) 'оплачено
                s(12) = CStr(row("fldPay1")) 'оплачено1
                s(13) = loadText(row, "fldFio") + ", " + _
                        loadText(row, "fldDol") + ", " + _
                        loadText(row, "fldAdr") + ", " + _
                        loadText(row, "fldPhone") 'заказчик
                s(14) = loadText(row, "fldNote") 'примечание

                n_item = New ListViewItem(s, 0)
                ' The order key in Tag is what every other method reads from the selected item to
                ' reach the database.
                n_item.Tag = row("fldKodOrder")
                'заливка
                If row("fldColor") = True Then
                    n_item.BackColor = Color.FromArgb(CInt(row("fldR")), CInt(row("fldG")), CInt(row("fldB")))
                End If

                lsv1.Items.Add(n_item)
            Next
        Else
            MsgShow(Me, s29, 0, s2)

        End If


        SetPgr(100)

        ' Selecting the first item raises SelectedIndexChanged, which loads that record into the
        ' detail fields. With no results, the detail fields are reset to blanks and zeros and
        ' focus moves to the add button.
        If lsv1.Items.Count > 0 Then
            lsv1.Items(0).Selected = True
            lsv1.Select()
        Else
            cmbType.SelectedIndex = 0
            txtPrice.Text = 0
            txtPrice1.Text = 0
            txtPay.Text = 0
            txtPay1.Text = 0
            txtNote.Text = EmptyString
            txtNOrder.Text = EmptyString
            txtBillNomO.Text = EmptyString
            tPeople.Text = EmptyString
            txtName.Text = EmptyString
            txtDesc.Text = EmptyString
            tPeople.Tag = "xxx"
            checkOK.Checked = False

            txtDateOrder.Value = Now
            txtDateEnd.Value = Now
            Button7.Select()
        End If

        lsv1.Show()
        ' The displayed values live only in the list items, so the result rows are dropped here.
        ds.Clear()
        ClearPgr()
        Me.Cursor = Cursors.Default

    End Sub


    ''' <summary>
    ''' Adds a new request built from the detail fields. It requires a chosen customer; otherwise it
    ''' shows s22 and moves focus to the customer picker. The row is written through da only when
    ''' TypeOfVersion is "0". The joined row is then re-read by its key and appended to the list,
    ''' selected and scrolled into view.
    ''' </summary>
    Private Sub addZ()
        If Me.txtPeopleO.Tag <> "xxx" Then
            Dim row As DataRow = Nothing

            ' Clearing first leaves the new row as the only one in tblSprOrder when it is handed
            ' to add_Row and update_table.
            ds.Clear()
            row = ds.Tables("tblSprOrder").NewRow()
            add_tmp(row, "fldKodOrder")
            ' The request number comes from getInvNomOrderNew when P_InvNomOrder is set. Otherwise
            ' it is the typed text, which may be empty.
            If P_InvNomOrder Then
                row("fldNOrder") = getInvNomOrderNew("1")
            Else
                row("fldNOrder") = txtNOrder.Text
            End If

            row("fldDateOrder") = [Add_RecDate](txtDateOrder)
            row("fldDateEnd") = [Add_RecDate](txtDateEnd)
            row("fldPrice") = txtPrice.Text
            row("fldPrice1") = txtPrice1.Text
            row("fldPay") = txtPay.Text
            row("fldPay1") = txtPay1.Text
            row("fldOk") = checkOK.Checked
            row("fldBillNomO") = txtBillNomO.Text
            row("fldDateBillO") = [Add_RecDate](txtDateBillO)

            row("fldNote") = txtNote.Text
            ' The type key is looked up through the detail combo's own array, arr_type, not
            ' arr_typeOrder.
            row("fldKodTypeOrder") = arr_type(cmbType.SelectedIndex)
            row("fldKodPeopleO") = txtPeopleO.Tag
            row("fldOperator") = Module_Main.user_fio

            row("fldName") = txtName.Text
            row("fldDesc") = txtDesc.Text

            ' Add tmp record
            add_Row(Me.ds, row, "tblSprOrder", "fldKodOrder")

            ' Update dataset
            If TypeOfVersion = "0" Then
                ' The key in row("fldKodOrder") is used after this call to re-read the joined
                ' record.
                update_table(Me.ds, da, "tblSprOrder", "fldKodOrder", row, True, 1)
            End If

            Dim n_item As ListViewItem

            'Перезаполняем строку
            Try
                ' tblSprOrder1 exists only after some da1 fill has created it. If no search has
                ' run yet, Tables returns Nothing, and the empty Catch lets the add continue.
                ds.Tables("tblSprOrder1").Rows.Clear()
            Catch ex As Exception
            End Try

            'Заявки
            da1.SelectCommand.CommandText = "select tblSprPeople.fldFio, tblSprPeople.fldDol, tblSprPeople.fldAdr, tblSprPeople.fldPhone, tblSprOrder.*, tblTypeOrder.fldNameOrder, tblTypeOrder.fldR, tblTypeOrder.fldG, tblTypeOrder.fldB, tblTypeOrder.fldColor " & _
                "from tblSprOrder, tblSprPeople, tblTypeOrder " & _
                "where tblSprOrder.fldKodTypeOrder=tblTypeOrder.fldKodTypeOrder and tblSprOrder.fldKodPeopleO=tblSprPeople.fldKodPeople and tblSprOrder.fldKodOrder='" + row("fldKodOrder") + "' "

            ' The query selects by key with no date conditions, so the new request is shown even
            ' when it falls outside the current filters.
            da1.Fill(Me.ds, "tblSprOrder1")
            Dim s(14) As String
            If ds.Tables("tblSprOrder1").Rows.Count > 0 Then
                row = ds.Tables("tblSprOrder1").Rows(0)
                s(0) = loadText(row, "fldNOrder") 'номер заявки
                s(1) = loadText(row, "fldDateOrder") 'дата заявки
                s(2) = loadText(row, "fldDateEnd") 'срок выполнения
                s(3) = loadText(row, "fldName") '"Наименование"
                s(4) = loadText(row, "fldNameOrder") 'тип заявки
                s(5) = row("fldOk").ToString
                s(6) = CStr(row("fldDesc")) 'описание
                s(7) = loadText(row, "fldBillNomO") 'номер счёта
                s(8) = loadText(row, "fldDateBillO") 'дата счёта
                s(9) = CStr(row("fldPrice")) 'сумма
                s(10) = CStr(row("fldPrice1")) 'сумма1
                s(11) = CStr(row("fldPay")) 'оплачено
                s(12) = CStr(row("fldPay1")) 'оплачено1
                s(13) = loadText(row, "fldFio") + ", " + _
                        loadText(row, "fldDol") + ", " + _
                        loadText(row, "fldAdr") + ", " + _
                        loadText(row, "fldPhone") 'заказчик
                s(14) = loadText(row, "fldNote") 'примечание

                ' The item is appended at the end rather than in sort order. Clearing the
                ' selection and selecting it raises SelectedIndexChanged, which loads the stored
                ' record back into the detail fields.
                n_item = New ListViewItem(s, 0)
                n_item.Tag = row("fldKodOrder")
                'заливка
                If row("fldColor") = True Then
                    n_item.BackColor = Color.FromArgb(CInt(row("fldR")), CInt(row("fldG")), CInt(row("fldB")))
                End If

                lsv1.Items.Add(n_item)

                lsv1.SelectedItems.Clear()
                n_item.Selected = True
                lsv1.TopItem = n_item

            End If
            lsv1.Select()
        Else
            MsgShow(Me, s22, 2, s2)
            Button2.Select()
        End If
    End Sub

    Private Sub Button7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button7.Click
        addZ()
    End Sub

    Private Sub lsv1_ItemMouseHover(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemMouseHoverEventArgs) Handles lsv1.ItemMouseHover
        'вывод подсказки
        setToolTip(ToolTip2, lsv1, e)
    End Sub
    Private Sub lsv1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lsv1.KeyDown

        ' Keyboard add and delete work only with access rights (fff). Insert calls addZ and Delete
        ' calls deleZ, the same paths as the buttons and menu items.
        If fff = False Then
            Exit Sub
        Else
            If e.KeyCode = Keys.Insert Then
                addZ()
            End If

            If e.KeyCode = Keys.Delete Then
                deleZ()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Loads the selected request's current database record into the detail fields, so the fields
    ''' show stored values rather than the list's text. If the record no longer exists, it shows s20
    ''' and removes the item.
    ''' </summary>
    Private Sub lsv1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsv1.SelectedIndexChanged
        If lsv1.SelectedItems.Count > 0 Then
            Dim row As DataRow

            Try
                ' ds.Clear is wrapped in a Try with an empty Catch, so any error from it is
                ' ignored.
                ds.Clear()
            Catch ex As Exception
            End Try
            If TypeOfVersion = "0" Then
                ' Rewriting da's select to the single key also sets what the command builder bases
                ' later updates on. saveZ repeats this rewrite before saving.
                da.SelectCommand.CommandText = "select  * from tblSprOrder WHERE fldKodOrder='" + lsv1.SelectedItems(0).Tag + "' "
                da.Fill(ds, "tblSprOrder")
            End If
            ' With TypeOfVersion other than "0" nothing is filled after ds.Clear, so this count is
            ' 0 and the item is treated as missing.
            If Me.ds.Tables("tblSprOrder").Rows.Count > 0 Then
                row = Me.ds.Tables("tblSprOrder").Rows(0)
                txtNOrder.Text = CStr(row("fldNOrder"))
                txtDateOrder.Value = CDate(row("fldDateOrder"))
                txtDateEnd.Value = CDate(row("fldDateEnd"))
                ' The stored type key and arr_type are passed with cmbType, so that the combo
                ' follows the record's type.
                set_index(arr_type, CStr(row("fldKodTypeOrder")), cmbType)
                checkOK.Checked = CBool(row("fldOk"))

                txtBillNomO.Text = loadText(row, "fldBillNomO")
                Set_RecDate(CStr(row("fldDateBillO")), txtDateBillO)

                txtPrice.Text = CStr(row("fldPrice"))
                txtPrice1.Text = CStr(row("fldPrice1"))
                txtPay.Text = CStr(row("fldPay"))
                txtPay1.Text = CStr(row("fldPay1"))
                txtNote.Text = loadText(row, "fldNote")
                ' tblSprOrder holds only the customer key, so the readable customer text is copied
                ' from the list's customer column (index 13), and the key goes to Tag for saving.
                txtPeopleO.Text = lsv1.SelectedItems(0).SubItems(13).Text
                txtPeopleO.Tag = row("fldKodPeopleO")
                txtName.Text = loadText(row, "fldName")
                txtDesc.Text = loadText(row, "fldDesc")
            Else
                MsgShow(Me, s20, 0, s2)
                lsv1.SelectedItems(0).Remove()
            End If
        End If

    End Sub
    ''' <summary>
    ''' Saves the detail fields into the selected request after confirmation through s21. It
    ''' re-reads the record first, so that a record deleted elsewhere is detected and the columns
    ''' not edited here keep their stored values. After writing, it refreshes the item's cells from
    ''' the joined query and reselects the item.
    ''' </summary>
    Private Sub saveZ()
        If lsv1.SelectedItems.Count > 0 Then
            If MsgShow(Me, s21, 1, s2) Then
                Dim row As DataRow
                Dim i As Integer

                ds.Clear()
                da.SelectCommand.CommandText = "select * from tblSprOrder where fldKodOrder='" + lsv1.SelectedItems(0).Tag + "' "
                da.Fill(ds, "tblSprOrder")

                If ds.Tables("tblSprOrder").Rows.Count > 0 Then
                    row = Me.ds.Tables("tblSprOrder").Rows(0)

                    row("fldNOrder") = txtNOrder.Text
                    row("fldDateOrder") = [Add_RecDate](txtDateOrder)
                    row("fldDateEnd") = [Add_RecDate](txtDateEnd)
                    row("fldPrice") = txtPrice.Text
                    row("fldPrice1") = txtPrice1.Text
                    row("fldPay") = txtPay.Text
                    row("fldPay1") = txtPay1.Text
                    row("fldOk") = checkOK.Checked

                    row("fldBillNomO") = txtBillNomO.Text
                    row("fldDateBillO") = [Add_RecDate](txtDateBillO)

                    row("fldNote") = txtNote.Text
                    ' The type key comes from arr_type at cmbType's index.
                    row("fldKodTypeOrder") = arr_type(cmbType.SelectedIndex)
                    row("fldKodPeopleO") = txtPeopleO.Tag
                    row("fldOperator") = user_fio

                    row("fldName") = txtName.Text
                    row("fldDesc") = txtDesc.Text

                    ' update dataset
                    If TypeOfVersion = "0" Then
                        ' As in addZ, the write happens only when TypeOfVersion is "0". The list
                        ' refresh below runs either way.
                        update_table(Me.ds, da, "tblSprOrder", "fldKodOrder", row, True, 1)
                    End If

                    'Перезаполняем строку
                    Try
                        ' The Try covers the case where tblSprOrder1 has not been created yet.
                        ds.Tables("tblSprOrder1").Rows.Clear()
                    Catch ex As Exception
                    End Try
                    'Заявки
                    da1.SelectCommand.CommandText = "select tblSprPeople.fldFio, tblSprPeople.fldDol, tblSprPeople.fldAdr, tblSprPeople.fldPhone, tblSprOrder.*, tblTypeOrder.fldNameOrder, tblTypeOrder.fldR, tblTypeOrder.fldG, tblTypeOrder.fldB, tblTypeOrder.fldColor " & _
                        "from tblSprOrder, tblSprPeople, tblTypeOrder " & _
                        "where tblSprOrder.fldKodTypeOrder=tblTypeOrder.fldKodTypeOrder and tblSprOrder.fldKodPeopleO=tblSprPeople.fldKodPeople and tblSprOrder.fldKodOrder='" + row("fldKodOrder") + "' "

                    ' The joined row provides the type name, colour and customer details that
                    ' tblSprOrder alone lacks. The colour is set only when fldColor is True, so an
                    ' item keeps its old background otherwise.
                    da1.Fill(Me.ds, "tblSprOrder1")

                    If ds.Tables("tblSprOrder1").Rows.Count > 0 Then
                        row = Me.ds.Tables("tblSprOrder1").Rows(0)
                        lsv1.SelectedItems(0).SubItems(0).Text = loadText(row, "fldNOrder") 'номер заявки
                        lsv1.SelectedItems(0).SubItems(1).Text = loadText(row, "fldDateOrder") 'дата заявки
                        lsv1.SelectedItems(0).SubItems(2).Text = loadText(row, "fldDateEnd") 'срок выполнения
                        lsv1.SelectedItems(0).SubItems(3).Text = loadText(row, "fldName") '"Наименование"
                        lsv1.SelectedItems(0).SubItems(4).Text = loadText(row, "fldNameOrder") 'тип заявки
                        lsv1.SelectedItems(0).SubItems(5).Text = row("fldOk").ToString 'выполненость
                        lsv1.SelectedItems(0).SubItems(6).Text = loadText(row, "fldDesc") 'описание
                        lsv1.SelectedItems(0).SubItems(7).Text = loadText(row, "fldBillNomO") 'номер счёта
                        lsv1.SelectedItems(0).SubItems(8).Text = loadText(row, "fldDateBillO") 'дата счёта
                        lsv1.SelectedItems(0).SubItems(9).Text = CStr(row("fldPrice")) 'сумма
                        lsv1.SelectedItems(0).SubItems(10).Text = CStr(row("fldPrice1")) 'сумма1
                        lsv1.SelectedItems(0).SubItems(11).Text = CStr(row("fldPay")) 'оплачено
                        lsv1.SelectedItems(0).SubItems(12).Text = CStr(row("fldPay1")) 'оплачено1
                        lsv1.SelectedItems(0).SubItems(13).Text = loadText(row, "fldFio") + ", " + _
                                loadText(row, "fldDol") + ", " + _
                                loadText(row, "fldAdr") + ", " + _
                                loadText(row, "fldPhone") 'заказчик
                        lsv1.SelectedItems(0).SubItems(14).Text = loadText(row, "fldNote") 'примечание

                        'заливка
                        If row("fldColor") = True Then
                            lsv1.SelectedItems(0).BackColor = Color.FromArgb(CInt(row("fldR")), CInt(row("fldG")), CInt(row("fldB")))
                        End If

                    End If
                    ' Clearing and reselecting the same index raises SelectedIndexChanged again,
                    ' which reloads the detail fields from the saved record.
                    i = lsv1.SelectedItems(0).Index
                    lsv1.SelectedItems.Clear()
                    lsv1.Items(i).Selected = True
                    lsv1.Select()
                Else

                    MsgShow(Me, s20, 0, s2)
                    ' The record vanished between selection and save, so the stale item is
                    ' removed.
                    lsv1.SelectedItems(0).Remove()
                End If


            End If


        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        saveZ()
    End Sub

    ''' <summary>
    ''' Deletes every selected request after confirmation through s19, running SQL directly through
    ''' tblCommand rather than through the DataSet. Before each delete, rows in the five linked
    ''' tables are detached by setting their fldKodOrder to "xxx", the same no-link mark used
    ''' elsewhere. The linked rows themselves are kept.
    ''' </summary>
    Private Sub deleZ()
        If lsv1.SelectedItems.Count > 0 Then
            Dim frmD As Form = Me
            If MsgShow(frmD, s19, 1, s2) Then 'Запись будет удалена. Вы уверены?
                Me.Cursor = Cursors.WaitCursor
                Me.Refresh()

                Dim item As ListViewItem

                ' Hiding the list avoids repainting after each removal. i records the index of the
                ' first selected item, so a neighbour can be selected afterwards.
                lsv1.Hide()
                Dim i As Integer = lsv1.SelectedItems(0).Index
                For Each item In lsv1.SelectedItems
                    'обновление   
                    tblCommand("update tblDevice set fldKodOrder='xxx' where fldKodOrder='" + item.Tag + "' ")
                    tblCommand("update tblProgramms set fldKodOrder='xxx' where fldKodOrder='" + item.Tag + "' ")
                    tblCommand("update tblArrivalOutlay set fldKodOrder='xxx' where fldKodOrder='" + item.Tag + "' ")
                    tblCommand("update tblPlanService set fldKodOrder='xxx' where fldKodOrder='" + item.Tag + "' ")
                    tblCommand("update tblHistoryService set fldKodOrder='xxx' where fldKodOrder='" + item.Tag + "' ")
                    'удаление   
                    tblCommand("DELETE from tblSprOrder where fldKodOrder='" + item.Tag + "' ")
                    item.Remove()

                Next
                ' If the first deleted item was at index 1 of 5, index 1 now holds the former
                ' index 2 and is selected. If it was at index 4, the 4 remaining items end at 3,
                ' so the last item is selected.
                If i <= lsv1.Items.Count - 1 Then
                    lsv1.Items(i).Selected = True
                ElseIf lsv1.Items.Count > 0 Then
                    lsv1.Items(lsv1.Items.Count - 1).Selected = True
                End If
                lsv1.Select()
                lsv1.Show()
                Me.Cursor = Cursors.Default

                ' An empty list has no item to hover, so the leftover tooltip text is cleared.
                If lsv1.Items.Count = 0 Then
                    Me.ToolTip2.SetToolTip(Me.lsv1, "")
                End If

            End If
        End If
    End Sub

    Private Sub Button6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button6.Click
        deleZ()
    End Sub

    Private Sub frmShowOrder_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Cursor = Cursors.WaitCursor
        ' The connection is closed only if it is open. The list is passed to Module_Main.SaveLsv
        ' before lsv1, iml1 and ds are disposed.
        If c.State = ConnectionState.Open Then
            c.Close()
        End If
        Module_Main.SaveLsv(Me, lsv1)
        lsv1.Dispose()
        iml1.Dispose()
        ds.Dispose()

        Me.Cursor = Cursors.Default
    End Sub


    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        saveZ()
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        addZ()
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        deleZ()
    End Sub

    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' Both submenus are rebuilt every time the menu opens. fillItem adds the entries for the
        ' "SeleOrder" key and wires them to MenuItem23_Click and MenuItem24_Click, which have no
        ' Handles clause of their own.
        MenuItem23.DropDownItems.Clear()
        MenuItem24.DropDownItems.Clear()
        fillItem(MenuItem23, AddressOf Me.MenuItem23_Click, MenuItem24, AddressOf Me.MenuItem24_Click, "SeleOrder")
    End Sub
    Private Sub MenuItem24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The clicked entry's Tag identifies the template passed to modifyXLT.
        modifyXLT(CStr(CType(sender, System.Windows.Forms.ToolStripMenuItem).Tag), "Data", True)
    End Sub

    ''' <summary>
    ''' Prints a report for the current filters, or for the single order in selection mode. fill_ds
    ''' loads tblOr, and the template name comes from the clicked entry's Tag. If no rows match, the
    ''' form shows s29 instead.
    ''' </summary>
    Private Sub MenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If lsv1.Items.Count > 0 Then
            fill_ds()
            If ds.Tables("tblOr").Rows.Count > 0 Then
                Dim strSort As String
                Dim strProc As String
                strSort = ""
                strProc = ""
                Dim col_param As Integer = 1
                ' With col_param 1, the array is 2 by 3. Row 0 names &D_Sort and row 1 names
                ' &D_Proc, with their values in column 2, and both values are empty strings here.
                Dim arr_param(col_param, 2) As String
                arr_param(0, 0) = "&D_Sort"
                arr_param(0, 2) = strSort
                arr_param(1, 0) = "&D_Proc"
                arr_param(1, 2) = strProc

                Dim ff As New frmLine
                ' GlPar is assigned before ff is shown, passing ds and the table name tblOr.
                ' fill_ds must therefore have run first.
                GlPar = New At_ExcelPar(CStr(CType(sender, System.Windows.Forms.ToolStripMenuItem).Tag), "Data", ds, "tblOr", 20, 20, False, 20, 20, arr_param, col_param, False, Me, "", "", "", "", 0, "", "", "", "", "", "", "", "")
                ff.Text &= " - " & Me.Text
                ' ff is shown non-modally and is owned by PPMain when that is set, otherwise by
                ' this form.
                If PPMain IsNot Nothing Then
                    ff.Show(PPMain)
                Else
                    ff.Show(Me)
                End If
            Else
                MsgShow(Me, s29, 0, s2) 'По Вашему запросу данные не найдены.
            End If

        End If

    End Sub

    ''' <summary>
    ''' Fills tblOr with the same joined query and filters as refr, for the report in
    ''' MenuItem23_Click. It differs from refr in two ways: a single order in strKodOrderF overrides
    ''' the other filters, and selection mode ignores the date filters.
    ''' </summary>
    Private Sub fill_ds()

        Me.Cursor = Cursors.WaitCursor
        Me.Refresh()

        ' On the first report tblOr does not exist yet, so the empty Catch lets the clear step be
        ' skipped.
        Try
            ds.Tables("tblOr").Rows.Clear()
        Catch ex As Exception
        End Try

        'Формируем условия отбора
        Dim srt As String = ""
        'номер
        If cNOrder.Checked Then
            srt = srt & " and tblSprOrder.fldNOrder LIKE '%" & Replace(ttNOrder.Text, "'", "''") & "%' "
        End If
        'тип заявки
        If cTypeOrder.Checked AndAlso Me.cmbTypeOrder.SelectedItem <> s1 Then '"Все"
            srt = srt & " and tblSprOrder.fldKodTypeOrder='" & arr_typeOrder(cmbTypeOrder.SelectedIndex) & "' "
        End If

        'сотрудник окомпании
        If cPeople.Checked AndAlso tPeople.Tag <> "xxx" Then
            srt = srt + " and tblSprOrder.fldKodPeopleO='" + tPeople.Tag + "' "
        End If
        'выполнение
        If cOk.Checked Then
            srt = srt & " and tblSprOrder.fldOK=" & Chok.Checked.ToString & " "
        End If

        If strKodOrderF <> "xxx" Then
            ' Plain assignment, not "&", so every filter built above is discarded. In selection
            ' mode with order K, the report holds only K even if the number filter is checked.
            srt = " AND tblSprOrder.fldKodOrder='" & strKodOrderF & "' "
        End If

        da1.SelectCommand.CommandText = "select tblSprPeople.fldFio, tblSprPeople.fldDol, tblSprPeople.fldAdr, tblSprPeople.fldPhone, tblSprOrder.*, tblTypeOrder.fldNameOrder, tblTypeOrder.fldR, tblTypeOrder.fldG, tblTypeOrder.fldB, tblTypeOrder.fldColor " & _
            "from tblSprOrder, tblSprPeople, tblTypeOrder " & _
            "where tblSprOrder.fldKodTypeOrder=tblTypeOrder.fldKodTypeOrder and tblSprOrder.fldKodPeopleO=tblSprPeople.fldKodPeople and tblSprOrder.fldDateOrder>=? and tblSprOrder.fldDateOrder<=? and tblSprOrder.fldDateEnd>=? and tblSprOrder.fldDateEnd<=? " & srt

        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & _
                    " ORDER BY tblSprOrder.fldDateOrder, tblSprOrder.fldDateEnd, tblSprOrder.fldNOrder "

        ' While EnableSeleOrderF is True, the dates always span d_Def to tomorrow, as in refr1.
        ' This stays the case even after refr has reset strKodOrderF, so reports in that mode
        ' never apply the date checkboxes.
        If cDateOrder.Checked And Not EnableSeleOrderF Then
            If Not DateOrder.Checked Then
                da1.SelectCommand.Parameters("fldDateOrder").Value = d_Def
            Else
                da1.SelectCommand.Parameters("fldDateOrder").Value = CDate(DateOrder.Value.ToShortDateString)
            End If

            da1.SelectCommand.Parameters("fldDateOrder1").Value = CDate(DateOrder1.Value.ToShortDateString).AddDays(1)
        Else
            da1.SelectCommand.Parameters("fldDateOrder").Value = d_Def
            da1.SelectCommand.Parameters("fldDateOrder1").Value = Today.AddDays(1)
        End If
        If cDateEnd.Checked And Not EnableSeleOrderF Then
            If Not DateEnd.Checked Then
                da1.SelectCommand.Parameters("fldDateEnd").Value = d_Def
            Else
                da1.SelectCommand.Parameters("fldDateEnd").Value = CDate(DateEnd.Value.ToShortDateString)
            End If

            da1.SelectCommand.Parameters("fldDateEnd1").Value = CDate(DateEnd1.Value.ToShortDateString).AddDays(1)
        Else
            da1.SelectCommand.Parameters("fldDateEnd").Value = d_Def
            da1.SelectCommand.Parameters("fldDateEnd1").Value = Today.AddDays(1)
        End If


        ' tblOr was emptied above, so the fill does not add to rows from an earlier report.
        da1.Fill(Me.ds, "tblOr")

        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Opens the material batches for the selected request. If none exist, the user is first asked
    ''' whether to create new ones. MenuItem6, MenuItem7, MenuItem8, MenuItem10 and MenuItem31
    ''' follow the same pattern with other tables and dialogs.
    ''' </summary>
    Private Sub MenuItem4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        Dim ok_k As Boolean = False
        If lsv1.SelectedItems.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor

            ' A non-empty result from tblCommand1 for "top 1" is taken to mean that linked rows
            ' exist.
            If tblCommand1("Select top 1 fldKodArrivalOutlay FROM tblArrivalOutlay WHERE fldKodOrder='" + lsv1.SelectedItems(0).Tag + "' ") <> "" Then
                ok_k = True
            Else
                Dim frmD As Form = Me
                If MsgShow(frmD, s23, 1, s2) Then 'Партий материалов для заявки нет. Будете заводить новые?
                    ok_k = True
                End If
            End If
            If ok_k Then
                Me.Refresh()

                Dim i_item As ListViewItem = lsv1.SelectedItems(0)

                ' Reselecting the item raises SelectedIndexChanged, which reloads its record. The
                ' dialog then receives the request key through the shared StrKodOrder.
                lsv1.SelectedItems.Clear()
                i_item.Selected = True

                StrKodOrder = CStr(lsv1.SelectedItems(0).Tag)

                ' The other shared keys and the PEnableLife flag are reset so that
                ' frmArrivalOutlay starts from this request alone. The dialog is modal and
                ' disposed by Using.
                strKodArrivalOutlay = "xxx"
                PEnableLife = False
                Using Dlg As New frmArrivalOutlay()
                    Dlg.ShowDialog(Me)
                End Using

            End If
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        ' Hands the selection back to whoever opened this form in selection mode: EnableSeleOrder
        ' is set to True and StrKodOrder to the key, then the form closes. Nothing happens without
        ' a selection.
        If lsv1.SelectedItems.Count > 0 Then
            EnableSeleOrder = True
            StrKodOrder = CStr(lsv1.SelectedItems(0).Tag)
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' The selection-mode counterpart of refr. It lists only the order in strKodOrderF, with the
    ''' widest date range. It continues the progress bar from 30, and unlike refr it neither hides
    ''' the list nor changes the cursor, because it runs inside init_comp.
    ''' </summary>
    Private Sub refr1()

        SetPgr(30)

        ds.Clear()
        lsv1.Items.Clear()

        Me.ToolTip2.SetToolTip(Me.lsv1, "")

        Dim i As Integer
        Dim row As DataRow
        Dim n_item As ListViewItem

        'Формируем условия отбора
        Dim srt As String = ""

        ' The key is the only extra condition.
        srt = " AND tblSprOrder.fldKodOrder='" & strKodOrderF & "' "

        da1.SelectCommand.CommandText = "select tblSprPeople.fldFio, tblSprPeople.fldDol, tblSprPeople.fldAdr, tblSprPeople.fldPhone, tblSprOrder.*, tblTypeOrder.fldNameOrder, tblTypeOrder.fldR, tblTypeOrder.fldG, tblTypeOrder.fldB, tblTypeOrder.fldColor " & _
                "from tblSprOrder, tblSprPeople, tblTypeOrder " & _
                "where tblSprOrder.fldKodTypeOrder=tblTypeOrder.fldKodTypeOrder and tblSprOrder.fldKodPeopleO=tblSprPeople.fldKodPeople and tblSprOrder.fldDateOrder>=? and tblSprOrder.fldDateOrder<=? and tblSprOrder.fldDateEnd>=? and tblSprOrder.fldDateEnd<=? " & srt

        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & _
                    " ORDER BY tblSprOrder.fldDateOrder, tblSprOrder.fldDateEnd, tblSprOrder.fldNOrder "

        ' d_Def to tomorrow is used as the widest date range for both pairs of positional
        ' parameters.
        da1.SelectCommand.Parameters("fldDateOrder").Value = d_Def
        da1.SelectCommand.Parameters("fldDateOrder1").Value = Today.AddDays(1)
        da1.SelectCommand.Parameters("fldDateEnd").Value = d_Def
        da1.SelectCommand.Parameters("fldDateEnd1").Value = Today.AddDays(1)

        da1.Fill(Me.ds, "tblSprOrder1")
        SetPgr(40)
        'Заполняем список
        i = 0
        If ds.Tables("tblSprOrder1").Rows.Count > 0 Then
            Dim ii As Integer

            Dim zn_proc As Double = 0
            ' The bar spreads 55 points from 40, so it ends at 95 before SetPgr(100). For example,
            ' a single row gives 55 and the step 95.
            zn_proc = 55 / ds.Tables("tblSprOrder1").Rows.Count

            ii = 0

            Dim s(14) As String

            For Each row In ds.Tables("tblSprOrder1").Rows
                ii = ii + 1
                SetPgr(40 + CInt(ii * zn_proc))

                s(0) = loadText(row, "fldNOrder") 'номер заявки
                s(1) = loadText(row, "fldDateOrder") 'дата заявки
                s(2) = loadText(row, "fldDateEnd") 'срок выполнения
                s(3) = loadText(row, "fldName") '"Наименование"
                s(4) = loadText(row, "fldNameOrder") 'тип заявки
                s(5) = row("fldOk").ToString
                s(6) = row("fldDesc").ToString
                s(7) = loadText(row, "fldBillNomO") 'номер счёта
                s(8) = loadText(row, "fldDateBillO") 'дата счёта
                s(9) = CStr(row("fldPrice")) 'сумма
                s(10) = CStr(row("fldPrice1")) 'сумма1
                s(11) = CStr(row("fldPay")) 'оплачено
                s(12) = CStr(row("fldPay1")) 'оплачено1
                s(13) = loadText(row, "fldFio") + ", " + _
                        loadText(row, "fldDol") + ", " + _
                        loadText(row, "fldAdr") + ", " + _
                        loadText(row, "fldPhone") 'заказчик
                s(14) = loadText(row, "fldNote") 'примечание

                n_item = New ListViewItem(s, 0)
                n_item.Tag = row("fldKodOrder")
                'заливка
                If row("fldColor") = True Then
                    n_item.BackColor = Color.FromArgb(CInt(row("fldR")), CInt(row("fldG")), CInt(row("fldB")))
                End If

                lsv1.Items.Add(n_item)
            Next
        End If


        SetPgr(100)

        ' Selecting the first item loads its details, as in refr. If the order was not found, the
        ' detail fields are reset and focus moves to the add button.
        If lsv1.Items.Count > 0 Then
            lsv1.Items(0).Selected = True
            lsv1.Select()
        Else
            cmbType.SelectedIndex = 0
            txtPrice.Text = 0
            txtPrice1.Text = 0
            txtPay.Text = 0
            txtPay1.Text = 0
            txtNote.Text = EmptyString
            txtNOrder.Text = EmptyString
            txtBillNomO.Text = EmptyString
            tPeople.Text = EmptyString
            txtName.Text = EmptyString
            txtDesc.Text = EmptyString
            tPeople.Tag = "xxx"
            checkOK.Checked = False

            txtDateOrder.Value = Now
            txtDateEnd.Value = Now
            Button7.Select()
        End If

        ds.Clear()
        ClearPgr()

    End Sub

    ''' <summary>
    ''' Software linked to the request. The key goes through StrKodOrder, and the place, person and
    ''' license keys are reset to "xxx" and PEnableProg to False before frmShowPrograms opens
    ''' modally.
    ''' </summary>
    Private Sub MenuItem6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        Dim ok_k As Boolean = False
        If lsv1.SelectedItems.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor

            If tblCommand1("Select top 1 fldKodProg FROM tblProgramms WHERE fldKodOrder='" + lsv1.SelectedItems(0).Tag + "' ") <> "" Then
                ok_k = True
            Else
                Dim frmD As Form = Me
                If MsgShow(frmD, s24, 1, s2) Then 'Программного обеспечения нет. Будете заводить новое?
                    ok_k = True
                End If
            End If
            If ok_k Then
                Me.Refresh()

                Dim i_item As ListViewItem = lsv1.SelectedItems(0)

                lsv1.SelectedItems.Clear()
                i_item.Selected = True

                StrKodOrder = CStr(lsv1.SelectedItems(0).Tag)

                strKodPlace = "xxx"
                strKodPeople = "xxx"
                StrKodLicense = "xxx"

                PEnableProg = False
                Using Dlg As New frmShowPrograms()
                    Dlg.ShowDialog(Me)
                End Using

            End If
            Me.Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Planned works linked to the request. The device, person, place and plan keys are reset to
    ''' "xxx" before frmShowPlanService opens, so only the request key narrows what that form
    ''' receives.
    ''' </summary>
    Private Sub MenuItem7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        Dim ok_k As Boolean = False
        If lsv1.SelectedItems.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor

            If tblCommand1("Select top 1 fldKodPlan FROM tblPlanService WHERE fldKodOrder='" + lsv1.SelectedItems(0).Tag + "' ") <> "" Then
                ok_k = True
            Else
                Dim frmD As Form = Me
                If MsgShow(frmD, s25, 1, s2) Then 'Запланированных работ нет. Будете заводить новые?
                    ok_k = True
                End If
            End If
            If ok_k Then
                Me.Refresh()

                Dim i_item As ListViewItem = lsv1.SelectedItems(0)

                lsv1.SelectedItems.Clear()
                i_item.Selected = True

                StrKodOrder = CStr(lsv1.SelectedItems(0).Tag)

                strKodDevice = "xxx"
                strKodPeople = "xxx"
                strKodPlace = "xxx"
                strKodPlanService = "xxx"
                Using Dlg As New frmShowPlanService()
                    Dlg.ShowDialog(Me)
                End Using

            End If
            Me.Cursor = Cursors.Default
        End If

    End Sub
    ''' <summary>
    ''' Completed works linked to the request. It resets the same keys as MenuItem7 and then opens
    ''' frmShowHistoryService modally.
    ''' </summary>
    Private Sub MenuItem8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        Dim ok_k As Boolean = False
        If lsv1.SelectedItems.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor

            If tblCommand1("Select top 1 fldKodHistory FROM tblHistoryService WHERE fldKodOrder='" + lsv1.SelectedItems(0).Tag + "' ") <> "" Then
                ok_k = True
            Else
                Dim frmD As Form = Me
                If MsgShow(frmD, s26, 1, s2) Then 'Выполненных работ нет. Будете заводить новые?
                    ok_k = True
                End If
            End If
            If ok_k Then
                Me.Refresh()

                Dim i_item As ListViewItem = lsv1.SelectedItems(0)

                lsv1.SelectedItems.Clear()
                i_item.Selected = True

                StrKodOrder = CStr(lsv1.SelectedItems(0).Tag)

                strKodDevice = "xxx"
                strKodPlace = "xxx"
                strKodPeople = "xxx"
                strKodPlanService = "xxx"
                Using Dlg As New frmShowHistoryService()
                    Dlg.ShowDialog(Me)
                End Using

            End If
            Me.Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Equipment placement for the request. It checks tblDevice, resets the device, place, person
    ''' and depot keys, sets the four PublicEnable flags to True and then shows frmSprPeopleNew
    ''' modally.
    ''' </summary>
    Private Sub MenuItem31_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem31.Click
        Dim ok_k As Boolean = False
        If lsv1.SelectedItems.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor

            If tblCommand1("Select top 1 fldKodDevice FROM tblDevice WHERE fldKodOrder='" + lsv1.SelectedItems(0).Tag + "' ") <> "" Then
                ok_k = True
            Else
                Dim frmD As Form = Me
                If MsgShow(frmD, s27, 1, s2) Then 'Устройств нет. Будете заводить новые?
                    ok_k = True
                End If
            End If
            If ok_k Then
                Me.Refresh()

                Dim i_item As ListViewItem = lsv1.SelectedItems(0)

                lsv1.SelectedItems.Clear()
                i_item.Selected = True

                StrKodOrder = CStr(lsv1.SelectedItems(0).Tag)

                strKodDevice = "xxx"
                strKodPlace = "xxx"
                strKodPeople = "xxx"

                strKodDepot = "xxx"

                PublicEnableTree = True
                PublicEnablePlace = True
                PublicEnablePeople = True
                PublicEnableDepot = True

                Dim frn As New frmSprPeopleNew

                frn.ShowDialog(Me)

            End If
            Me.Cursor = Cursors.Default

        End If

    End Sub

    ''' <summary>
    ''' Device list for the request. Unlike the other related-record menus, it only reports s28 when
    ''' there are no devices and offers no creation.
    ''' </summary>
    Private Sub MenuItem30_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem30.Click
        Dim ok_k As Boolean = False
        If lsv1.SelectedItems.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor

            If tblCommand1("Select top 1 fldKodDevice FROM tblDevice WHERE fldKodOrder='" + lsv1.SelectedItems(0).Tag + "' ") <> "" Then
                ok_k = True
            Else
                Dim frmD As Form = Me
                MsgShow(frmD, s28, 0, s2) 'Устройств нет.
            End If
            If ok_k Then
                Me.Refresh()

                Dim i_item As ListViewItem = lsv1.SelectedItems(0)

                lsv1.SelectedItems.Clear()
                i_item.Selected = True

                StrKodOrder = CStr(lsv1.SelectedItems(0).Tag)
                ' Before frmList opens, the shared date bounds are set to span d_Def to today, the
                ' five s_where filters are emptied and PEnableGar is set to False.
                d_x1 = CStr(d_Def)
                d_x2 = CStr(Today)
                d_x1_r = CStr(d_Def)
                d_x2_r = CStr(Today)

                s_where1 = ""
                s_where2 = ""
                s_where3 = ""
                s_where4 = ""
                s_where5 = ""

                PEnableGar = False
                Using Dlg As New frmList()
                    Dlg.ShowDialog(Me)
                End Using

            End If
            Me.Cursor = Cursors.Default

        End If

    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Opens the help page for this form.
        showHTM("\f1\showorder.htm")
    End Sub
    ''' <summary>
    ''' Licenses linked to the request. It uses s30 for the create prompt and sets PEnableLicense to
    ''' False before frmShowLicense opens modally.
    ''' </summary>
    Private Sub MenuItem10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        Dim ok_k As Boolean = False
        If lsv1.SelectedItems.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor

            If tblCommand1("Select top 1 fldKodLicense FROM tblLicense WHERE fldKodOrder='" + lsv1.SelectedItems(0).Tag + "' ") <> "" Then
                ok_k = True
            Else
                Dim frmD As Form = Me
                If MsgShow(frmD, s30, 1, s2) Then
                    ok_k = True
                End If
            End If
            If ok_k Then
                Me.Refresh()

                Dim i_item As ListViewItem = lsv1.SelectedItems(0)

                lsv1.SelectedItems.Clear()
                i_item.Selected = True

                StrKodOrder = CStr(lsv1.SelectedItems(0).Tag)

                PEnableLicense = False
                Using Dlg As New frmShowLicense()
                    Dlg.ShowDialog(Me)
                End Using

            End If
            Me.Cursor = Cursors.Default
        End If

    End Sub
End Class
