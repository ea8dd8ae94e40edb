' Lists devices in a sortable ListView, one row per device, loaded from an Access query that
' unions three sets of devices: those assigned to a place, those assigned to a person and those
' held at a depot. The constructor calls init_comp, which localizes captions, prepares the OleDb
' adapters and their date parameters, adds 41 columns and calls refr to load rows. refr rebuilds
' the query text from filter strings captured when the form was created. Each item's Tag holds the
' device code, which the menu handlers copy into shared module variables before opening other
' forms or running updates and deletes. detDev refreshes a single row after the details dialog,
' and FormClosing saves the list layout before disposing it.
Option Explicit On
Imports System.Data
Imports System.Data.OleDb
Imports System.IO

Public Class frmList

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' init_comp must run after InitializeComponent because it reads and changes the
        ' designer-created menu items, lsv and ToolTip2.
        init_comp()

    End Sub

#Region "INITINIT"
    Private c1 As OleDbConnection
    Private da1 As OleDbDataAdapter
    Private ds1 As DataSet
    Private cb1 As OleDbCommandBuilder
    ''' <summary>
    ''' iml1 holds one icon per device type, keyed by the type code as a string; refr clears and
    ''' refills it while loading rows, and detDev adds to it when an edited device has a type not
    ''' yet seen.
    ''' </summary>
    Private iml1 As ImageList
    Private dr As DataRow

    ''' <summary>
    ''' Captions sz1 to sz41 belong to columns 0 to 40 in the order init_comp adds them; init_comp
    ''' overwrites them with English text when Lang is "2", before the columns are created, so the
    ''' chosen language reaches the headers.
    ''' </summary>
    Private sz1 As String = "Тип"
    Private sz2 As String = "Модель"
    Private sz3 As String = "Дат.пост."
    Private sz4 As String = "Дат.уст."
    Private sz5 As String = "Сер.№"
    Private sz6 As String = "Инв.№"
    Private sz7 As String = "Цена"
    Private sz8 As String = "Курс УЕ"
    Private sz9 As String = "Цена УЕ"
    Private sz10 As String = "Организация"
    Private sz11 As String = "Подразделение"
    Private sz12 As String = "Участок"
    Private sz13 As String = "Рабочее место"
    Private sz14 As String = "Сотрудник"
    Private sz15 As String = "Склад"
    Private sz16 As String = "Адрес"
    Private sz17 As String = "Характ."
    Private sz18 As String = "Сет.имя"
    Private sz19 As String = "Должность"
    Private sz20 As String = "Телефон"
    Private sz21 As String = "№ счёта"
    Private sz22 As String = "Д.счёта"
    Private sz23 As String = "№ накл."
    Private sz24 As String = "Д.накл."
    Private sz25 As String = "№ плат."
    Private sz26 As String = "Д.плат."
    Private sz27 As String = "Поставщик"
    Private sz28 As String = "Драйвер"
    Private sz29 As String = "Ликвидация"
    Private sz30 As String = "Состояние"
    Private sz31 As String = "Дополнение"
    Private sz32 As String = "Установка"
    Private sz33 As String = "Гар.тал."
    Private sz34 As String = "От"
    Private sz35 As String = "Срок гар."
    Private sz36 As String = "Гар.до"
    Private sz37 As String = "Д.изг."
    Private sz38 As String = "Д.ликв."
    Private sz39 As String = "Устан."
    Private sz40 As String = "Проф."
    Private sz41 As String = "Примечание"

    ''' <summary>
    ''' s2 is the caption of every message box this form shows through MsgShow; all these texts are
    ''' replaced with English ones when Lang is "2".
    ''' </summary>
    Private s2 As String = "Внимание ..."
    Private s3 As String = "Запись будет удалена. Вы уверены?"
    Private s53 As String = "Устройство нельзя удалить, т.к. есть комплектующие, удалите сначала их."
    Private s54 As String = "Устройство нельзя удалить, т.к. у устройства есть товары, удалите сначала их."
    Private s65 As String = "История перемещений не заведена."
    Private s66 As String = "У устройства нет расходных материалов."
    Private s67 As String = "Запланированных работ нет." + Chr(13) + "Будете заводить новые?"
    Private s68 As String = "Выполненных работ нет." + Chr(13) + "Будете заводить новые?"
    Private s70 As String = "Устройство не допускает расходные материалы." + Chr(13) + "Выберите другое устройство."
    Private s71 As String = "Заявки нет. Будете выбирать новую?"

#End Region

    ''' <summary>
    ''' ds holds the "tblDevice" table filled by refr, which MenuItem8_Click also hands to the print
    ''' parameters, and the "tblDeviceS" table that detDev fills for a single device.
    ''' </summary>
    Dim ds As New DataSet
    Dim odc As OleDbConnection
    ''' <summary>
    ''' sdaDev is the list adapter whose command text refr rewrites on every load; sdaD reads one
    ''' device for detDev. Both are created only when TypeOfVersion is "0".
    ''' </summary>
    Private sdaDev As OleDbDataAdapter, sdaD As OleDbDataAdapter

    'локальные переменные
    Public s_where1F As String = s_where1
    ''' <summary>
    ''' These fields copy the module-level filters, date bounds, mode flags and current device and
    ''' order codes when the form is constructed, so later changes to the shared values do not alter
    ''' what refr queries. s_where1F to s_where3F filter the place, person and depot branches of the
    ''' union, while s_where4F and s_where5F apply to all three branches and also add a join each.
    ''' </summary>
    Public s_where2F As String = s_where2
    Public s_where3F As String = s_where3
    Public s_where4F As String = s_where4
    Public s_where5F As String = s_where5
    ''' <summary>
    ''' d_x1F and d_x2F bound the delivery date, or fldGarTo in warranty mode, and d_x1_rF and
    ''' d_x2_rF bound the placing date; refr converts them with CDate, so they must be strings CDate
    ''' can parse.
    ''' </summary>
    Public d_x1F As String = d_x1
    Public d_x2F As String = d_x2
    Public d_x1_rF As String = d_x1_r
    Public d_x2_rF As String = d_x2_r
    ''' <summary>
    ''' EnableSeekDeviceF puts the form in device-selection mode, with MenuItem20 shown and
    ''' MenuItem1 hidden; EnableTestRasF additionally requires fldRas to be true before a device may
    ''' be chosen; PEnableGarF swaps delivery and placing date filtering for warranty-date
    ''' filtering.
    ''' </summary>
    Dim EnableSeekDeviceF As Boolean = EnableSeekDevice
    Dim EnableTestRasF As Boolean = EnableTestRas
    ''' <summary>
    ''' StrKodDeviceF names the device refr selects and scrolls to after every load, including later
    ''' refreshes; strKodOrderF, unless it is "xxx", limits the list to devices carrying that order
    ''' code.
    ''' </summary>
    Dim StrKodDeviceF As String = strKodDevice
    Dim strKodOrderF As String = StrKodOrder
    Dim PEnableGarF As Boolean = PEnableGar
    ''' <summary>
    ''' fffDevice keeps the result of Access("tblDevice") and decides whether the delete item is
    ''' shown and enabled.
    ''' </summary>
    Dim fffDevice As Boolean = False
    ''' <summary>
    ''' sc is typed Object, so its CommandText, Connection and ExecuteNonQuery calls in
    ''' MenuItem11_Click are bound at run time; init_comp assigns it an OleDbCommand on odc, and
    ''' every delete sets its own command text first.
    ''' </summary>
    Private sc As Object = Nothing
    ''' <summary>
    ''' Sets up menus, language and columns, then performs the first load through refr(True) so refr
    ''' keeps the cursor and progress range already started here.
    ''' </summary>
    Private Sub init_comp()
        InitPgr(100)
        SetPgr(3)

        ' In selection mode the choose-device item replaces the placing item; outside selection
        ' mode the choose item is hidden.
        If Not EnableSeekDeviceF Then
            MenuItem20.Visible = False
        Else
            MenuItem1.Visible = False
        End If

        SetPgr(5)

        ' Lang "2" switches the title, column captions, menu texts and messages to English; any
        ' other value keeps the Russian defaults from the field initializers.
        If Lang = "2" Then
            Me.Text = "Device ( for sorting click on title of column )"

            sz1 = "Type"
            sz2 = "Model"
            sz3 = "Delivery Date"
            sz4 = "Date placing"
            sz5 = "Serial number"
            sz6 = "Inventory number"
            sz7 = "Price"
            sz8 = "Rate"
            sz9 = "Price on rate"
            sz10 = "Company"
            sz11 = "Subdivision"
            sz12 = "Department"
            sz13 = "Workplace"
            sz14 = "Employee"
            sz15 = "Warehouse"
            sz16 = "Address"
            sz17 = "Description"
            sz18 = "Network name"
            sz19 = "Post"
            sz20 = "Phone"
            sz21 = "Account number"
            sz22 = "Date"
            sz23 = "Invoice number"
            sz24 = "Date"
            sz25 = "Payment number"
            sz26 = "Date"
            sz27 = "Supplier"
            sz28 = "Characteristic of driver"
            sz29 = "Reason of liquidation"
            sz30 = "Device status"
            sz31 = "Addition"
            sz32 = "Reason of placing"
            sz33 = "Warranty card"
            sz34 = "Date"
            sz35 = "Warranty period"
            sz36 = "Warranty up to"
            sz37 = "Date of making"
            sz38 = "Date of liquidation"
            sz39 = "The employee made placing"
            sz40 = "Periodicity of service"
            sz41 = "Note"

            ToolTip2.ToolTipTitle = "In detail"

            MenuItem20.Text = "Choice of the device"
            MenuItem1.Text = "Placing of equipment"
            MenuItem2.Text = "In detail - Double click"
            MenuItem4.Text = "Scheduled jobs"
            MenuItem7.Text = "Completed works"
            MenuItem5.Text = "History of movings"
            MenuItem3.Text = "To show account materials"
            MenuItem10.Text = "Refresh - F5"
            MenuItem6.Text = "Data on the device"
            MenuItem8.Text = "Print"
            MenuItem9.Text = "Edit template"
            MenuItem50.Text = "To show the request"
            MenuItem11.Text = "To delete the device"

            ' The message-box caption comes from the shared s_err2 in English mode.
            s2 = s_err2
            s3 = "Record will be deleted. Are you sure?"
            s53 = "The device is impossible to delete, since there are components, delete at first them."
            s54 = "The device is impossible to delete, since the device has materials, delete at first them."
            s65 = "In history of movings there are no records"
            s66 = "The device does not have account materials."
            s67 = "The scheduled jobs are not present." + Chr(13) + "Will start new?"
            s68 = "The completed works are not present." + Chr(13) + "Will start new?"
            s70 = "The device does not allow account materials." + Chr(13) + "Choose other device."
            s71 = "Request are not present. Will choose new?"
        End If

        fffDevice = Access("tblDevice")

        MenuItem11.Enabled = fffDevice
        MenuItem11.Visible = fffDevice

        ' The image list is attached before any items exist so their image keys resolve against
        ' it; Details view is what makes the columns visible.
        iml1 = New ImageList
        lsv.SmallImageList = iml1
        lsv.View = View.Details

        'Create the ols connection and data adapters

        If TypeOfVersion = "0" Then
            ' The adapter starts with empty command text because refr writes the full query on
            ' every load; only the parameter collection is built here, once.
            odc = New OleDbConnection(S_Con)
            sdaDev = New OleDbDataAdapter("", odc)

            ' OleDb binds ? placeholders by position, not by name, so parameters must be added in
            ' the order their placeholders appear in the text. Each of the three union branches
            ' repeats the date condition, so date mode adds 4 × 3 = 12 parameters (post from/to,
            ' placing from/to per branch) and warranty mode adds 2 × 3 = 6. The names serve only
            ' for lookup in refr.
            If Not PEnableGarF Then
                sdaDev.SelectCommand.Parameters.Add("fldDatePost", OleDbType.DBDate)
                sdaDev.SelectCommand.Parameters.Add("fldDatePost1", OleDbType.DBDate)
                sdaDev.SelectCommand.Parameters.Add("fldDatePlacing", OleDbType.DBDate)
                sdaDev.SelectCommand.Parameters.Add("fldDatePlacing1", OleDbType.DBDate)

                sdaDev.SelectCommand.Parameters.Add("fldDatePost2", OleDbType.DBDate)
                sdaDev.SelectCommand.Parameters.Add("fldDatePost3", OleDbType.DBDate)
                sdaDev.SelectCommand.Parameters.Add("fldDatePlacing2", OleDbType.DBDate)
                sdaDev.SelectCommand.Parameters.Add("fldDatePlacing3", OleDbType.DBDate)

                sdaDev.SelectCommand.Parameters.Add("fldDatePost4", OleDbType.DBDate)
                sdaDev.SelectCommand.Parameters.Add("fldDatePost5", OleDbType.DBDate)
                sdaDev.SelectCommand.Parameters.Add("fldDatePlacing4", OleDbType.DBDate)
                sdaDev.SelectCommand.Parameters.Add("fldDatePlacing5", OleDbType.DBDate)
            Else
                sdaDev.SelectCommand.Parameters.Add("fldGarTo", OleDbType.DBDate)
                sdaDev.SelectCommand.Parameters.Add("fldGarTo1", OleDbType.DBDate)

                sdaDev.SelectCommand.Parameters.Add("fldGarTo2", OleDbType.DBDate)
                sdaDev.SelectCommand.Parameters.Add("fldGarTo3", OleDbType.DBDate)

                sdaDev.SelectCommand.Parameters.Add("fldGarTo4", OleDbType.DBDate)
                sdaDev.SelectCommand.Parameters.Add("fldGarTo5", OleDbType.DBDate)
            End If


            ' sdaD starts with a whole-table query; detDev replaces its text with a single-device
            ' query before each Fill.
            sdaD = New OleDbDataAdapter("select * from tblDevice", odc)
            ' This initial command text is never executed as is; MenuItem11_Click overwrites it
            ' before every ExecuteNonQuery.
            sc = New OleDbCommand("select * from tblSprFirm where fldKodFirm='xxx' ", odc)
        End If

        ' The column order fixes the subitem indices used in refr (a(0) to a(40)) and in detDev,
        ' and matches the caption order in set_header; widths are in pixels, and the three price
        ' columns 6 to 8 are right-aligned.
        lsv.Columns.Add(sz1, 130, HorizontalAlignment.Left)
        lsv.Columns.Add(sz2, 180, HorizontalAlignment.Left)
        lsv.Columns.Add(sz3, 70, HorizontalAlignment.Left)
        lsv.Columns.Add(sz4, 70, HorizontalAlignment.Left)
        lsv.Columns.Add(sz5, 100, HorizontalAlignment.Left)
        lsv.Columns.Add(sz6, 70, HorizontalAlignment.Left)
        lsv.Columns.Add(sz7, 70, HorizontalAlignment.Right)
        lsv.Columns.Add(sz8, 70, HorizontalAlignment.Right)
        lsv.Columns.Add(sz9, 70, HorizontalAlignment.Right)
        lsv.Columns.Add(sz10, 120, HorizontalAlignment.Left)
        lsv.Columns.Add(sz11, 120, HorizontalAlignment.Left)
        lsv.Columns.Add(sz12, 120, HorizontalAlignment.Left)
        lsv.Columns.Add(sz13, 120, HorizontalAlignment.Left)
        lsv.Columns.Add(sz14, 120, HorizontalAlignment.Left)
        lsv.Columns.Add(sz15, 100, HorizontalAlignment.Left)
        lsv.Columns.Add(sz16, 100, HorizontalAlignment.Left)
        lsv.Columns.Add(sz17, 100, HorizontalAlignment.Left)
        lsv.Columns.Add(sz18, 100, HorizontalAlignment.Left)
        lsv.Columns.Add(sz19, 100, HorizontalAlignment.Left)
        lsv.Columns.Add(sz20, 100, HorizontalAlignment.Left)
        lsv.Columns.Add(sz21, 100, HorizontalAlignment.Left)
        lsv.Columns.Add(sz22, 100, HorizontalAlignment.Left)
        lsv.Columns.Add(sz23, 100, HorizontalAlignment.Left)
        lsv.Columns.Add(sz24, 100, HorizontalAlignment.Left)
        lsv.Columns.Add(sz25, 100, HorizontalAlignment.Left)
        lsv.Columns.Add(sz26, 100, HorizontalAlignment.Left)
        lsv.Columns.Add(sz27, 100, HorizontalAlignment.Left)
        lsv.Columns.Add(sz28, 100, HorizontalAlignment.Left)
        lsv.Columns.Add(sz29, 100, HorizontalAlignment.Left)
        lsv.Columns.Add(sz30, 100, HorizontalAlignment.Left)
        lsv.Columns.Add(sz31, 100, HorizontalAlignment.Left)
        lsv.Columns.Add(sz32, 100, HorizontalAlignment.Left)
        lsv.Columns.Add(sz33, 100, HorizontalAlignment.Left)
        lsv.Columns.Add(sz34, 100, HorizontalAlignment.Left)
        lsv.Columns.Add(sz35, 100, HorizontalAlignment.Left)
        lsv.Columns.Add(sz36, 100, HorizontalAlignment.Left)
        lsv.Columns.Add(sz37, 100, HorizontalAlignment.Left)
        lsv.Columns.Add(sz38, 100, HorizontalAlignment.Left)
        lsv.Columns.Add(sz39, 100, HorizontalAlignment.Left)
        lsv.Columns.Add(sz40, 100, HorizontalAlignment.Left)
        lsv.Columns.Add(sz41, 300, HorizontalAlignment.Left)

        ' SetHeader is called only after all 41 columns exist.
        SetHeader(Me, lsv)
        refr(True)
        'fill-in List

        SetPgr(10)

    End Sub

    ''' <summary>
    ''' Reloads the whole list. It clears old rows, items and icons, rebuilds the three-branch UNION
    ''' ALL query with the current filters, fills ds "tblDevice", creates one item per row and
    ''' reselects the remembered device. With b False (menu or F5) it sets the wait cursor and
    ''' starts its own progress range.
    ''' </summary>
    Private Sub refr(Optional ByVal b As Boolean = False)

        If Not b Then
            Me.Cursor = Cursors.WaitCursor
            InitPgr(100)
            SetPgr(10)
        End If

        Dim lvi, lvi1 As ListViewItem

        ' On the first load the table does not exist yet, so ds.Tables returns Nothing and the
        ' resulting exception is swallowed. On later loads this empties the rows so the new Fill
        ' does not add to the previous result.
        Try
            ds.Tables("tblDevice").Rows.Clear()
        Catch ex As Exception

        End Try

        ' Hiding the list while items are cleared and re-added avoids repainting it per item; it
        ' is shown again at the end, also when no rows come back.
        lsv.Hide()
        lsv.Items.Clear()
        Me.Refresh()

        ToolTip2.SetToolTip(lsv, "")

        iml1.Images.Clear()

        '------------------ order

        Dim c_order As String = ""

        ' "xxx" means no order filter; any other code becomes an extra AND condition with single
        ' quotes doubled so the code stays inside the SQL literal. Example: the code A'1 becomes
        ' fldKodOrder='A''1'.
        If Not (strKodOrderF = "xxx") Then
            c_order = " AND tblDevice.fldKodOrder='" & Replace(strKodOrderF, "'", "''") & "' "
        End If

        If TypeOfVersion = "0" Then
            '------------------------------------------------------------------

            Dim sz_local_data As String = ""

            ' sz_local_data opens every branch's WHERE clause, so s_where1F to s_where5F and
            ' c_order must each be empty or begin with a connector such as AND. Each branch has
            ' its own placeholders, which is why the same bound values are set three times.
            If Not PEnableGarF Then
                sz_local_data = " (fldDatePost >= ?) AND (fldDatePost <= ?) AND (fldDatePlacing >= ?) AND (fldDatePlacing <= ?) "
                sdaDev.SelectCommand.Parameters("fldDatePost").Value = CDate(d_x1F)
                sdaDev.SelectCommand.Parameters("fldDatePost1").Value = CDate(d_x2F)
                sdaDev.SelectCommand.Parameters("fldDatePlacing").Value = CDate(d_x1_rF)
                sdaDev.SelectCommand.Parameters("fldDatePlacing1").Value = CDate(d_x2_rF)

                sdaDev.SelectCommand.Parameters("fldDatePost2").Value = CDate(d_x1F)
                sdaDev.SelectCommand.Parameters("fldDatePost3").Value = CDate(d_x2F)
                sdaDev.SelectCommand.Parameters("fldDatePlacing2").Value = CDate(d_x1_rF)
                sdaDev.SelectCommand.Parameters("fldDatePlacing3").Value = CDate(d_x2_rF)

                sdaDev.SelectCommand.Parameters("fldDatePost4").Value = CDate(d_x1F)
                sdaDev.SelectCommand.Parameters("fldDatePost5").Value = CDate(d_x2F)
                sdaDev.SelectCommand.Parameters("fldDatePlacing4").Value = CDate(d_x1_rF)
                sdaDev.SelectCommand.Parameters("fldDatePlacing5").Value = CDate(d_x2_rF)
            Else
                ' In warranty mode only d_x1F and d_x2F are used, as bounds on fldGarTo; the
                ' placing bounds play no part.
                sz_local_data = " fldGarTo>=? AND fldGarTo<=? "
                sdaDev.SelectCommand.Parameters("fldGarTo").Value = CDate(d_x1F)
                sdaDev.SelectCommand.Parameters("fldGarTo1").Value = CDate(d_x2F)

                sdaDev.SelectCommand.Parameters("fldGarTo2").Value = CDate(d_x1F)
                sdaDev.SelectCommand.Parameters("fldGarTo3").Value = CDate(d_x2F)

                sdaDev.SelectCommand.Parameters("fldGarTo4").Value = CDate(d_x1F)
                sdaDev.SelectCommand.Parameters("fldGarTo5").Value = CDate(d_x2F)
            End If

            ' First branch: devices joined to a place (tblSprPlace) and through it to firm, shop
            ' and site; person and depot columns come back as ''. Access SQL needs joins nested in
            ' parentheses, one fewer than the join count, so 12 joins open 11. Each optional join
            ' on tblDeviceMolPeople or tblDeviceServicePeople adds one "(" in front and its own
            ' ")" before its INNER JOIN. Example: with only s_where4F set, the text begins with 12
            ' parentheses before tblDevice and has 13 joins.
            sdaDev.SelectCommand.CommandText = "SELECT tblSprState.fldR, tblSprState.fldG, tblSprState.fldB, tblSprState.fldColor, tblDevice.fldLiquidate, tblSprType.fldNameType, tblSprModel.fldNameModel, tblSprType.fldIcoType, tblDevice.fldBillDate, tblDevice.fldBillNom, tblDevice.fldCourseU, tblDevice.fldDatePlacing, tblDevice.fldDatePost, tblDevice.fldFioPlacing, tblDevice.fldGarDate, tblDevice.fldGarNom, tblDevice.fldGarPeriod, tblDevice.fldGarTo, tblDevice.fldHistoryMove, tblDevice.fldHistoryProf, tblDevice.fldInvNom, tblDevice.fldKodAdd, tblDevice.fldKodDepot, tblDevice.fldKodDevice, tblDevice.fldKodDevice1, tblDevice.fldKodDeviceOld, tblDevice.fldKodDriver, tblDevice.fldKodLiquidate, tblDevice.fldKodModel, tblDevice.fldKodPayer, tblDevice.fldKodPeople, tblDevice.fldKodPlace, tblDevice.fldKodPlacing, tblDevice.fldKodState, tblDevice.fldKodSupplier, tblDevice.fldKodType, tblDevice.fldKompl, tblDevice.fldMakeDate, tblDevice.fldNote, tblDevice.fldOperator, tblDevice.fldPayDate, tblDevice.fldPayNom, tblDevice.fldPrice, tblDevice.fldPriceU, tblDevice.fldProf, tblDevice.fldRas, tblDevice.fldSerNom, tblDevice.fldWayBillDate, tblDevice.fldWayBillNom, tblSprFirm.fldName AS fldNameFirm, tblSprShop.fldName AS fldNameShop, tblSite.fldNameSite AS fldNameSite, tblSprPlace.fldName AS fldNamePlace, tblSprPlace.fldAdr AS fldAdr, tblSprPlace.fldHar AS fldHar, tblSprPlace.fldNetName AS fldNetName, '' AS fldFio, '' AS fldDol, '' AS fldPhone, '' AS fldNameDepot, tblSprSupplier.fldName AS fldSupp, tblSprDriver.fldName AS fldDriver, tblSprLiquidate.fldName AS fldLiquid, '' AS fldPayer, tblSprState.fldName AS fldNameState, tblSprDop.fldNameDop AS fldAdd, tblSprPlacing.fldName AS fldNamePlacing FROM " & IIf(Not s_where5F = "", "(", "") & IIf(Not s_where4F = "", "(", "") & "(((((((((((tblDevice INNER JOIN tblSprPlace ON tblDevice.fldKodPlace=tblSprPlace.fldKodPlace) INNER JOIN tblSprFirm on tblSprPlace.fldKodFirm=tblSprFirm.fldKodFirm ) INNER JOIN tblSprShop on tblSprPlace.fldKodShop=tblSprShop.fldKodShop) INNER JOIN tblSite on tblSprPlace.fldKodSite=tblSite.fldKodSite) INNER JOIN tblSprSupplier on tblDevice.fldKodSupplier=tblSprSupplier.fldKodSupplier) INNER JOIN tblSprDriver on tblDevice.fldKodDriver=tblSprDriver.fldKodDriver) INNER JOIN tblSprLiquidate on tblDevice.fldKodLiquidate=tblSprLiquidate.fldKodLiquidate) INNER JOIN tblSprState on tblDevice.fldKodState=tblSprState.fldKodState) INNER JOIN tblSprDop on tblDevice.fldKodAdd=tblSprdop.fldKodAdd) INNER JOIN tblSprPlacing On tblDevice.fldKodPlacing=tblSprPlacing.fldKodPlacing) INNER JOIN tblSprType ON tblDevice.fldKodType=tblSprType.fldKodType) INNER JOIN tblSprModel ON tblDevice.fldKodModel=tblSprModel.fldKodModel" & IIf(Not s_where4F = "", ") INNER JOIN tblDeviceMolPeople ON tblDevice.fldKodDevice=tblDeviceMolPeople.fldKodDevice", "") & IIf(Not s_where5F = "", ") INNER JOIN tblDeviceServicePeople ON tblDevice.fldKodDevice=tblDeviceServicePeople.fldKodDevice", "") & " WHERE " & sz_local_data & s_where1F & s_where4F & s_where5F & c_order


            ' Second branch: devices joined to a person (tblSprPeople), whose firm, shop, site,
            ' address, network name, name, post and phone fill the columns the first branch leaves
            ' ''. UNION ALL matches columns by position, so all three SELECTs must list the same
            ' number of columns in the same order; a new column must be added at the same place in
            ' each.
            sdaDev.SelectCommand.CommandText = sdaDev.SelectCommand.CommandText & " UNION ALL SELECT tblSprState.fldR, tblSprState.fldG, tblSprState.fldB, tblSprState.fldColor, tblDevice.fldLiquidate, tblSprType.fldNameType, tblSprModel.fldNameModel, tblSprType.fldIcoType, tblDevice.fldBillDate, tblDevice.fldBillNom, tblDevice.fldCourseU, tblDevice.fldDatePlacing, tblDevice.fldDatePost, tblDevice.fldFioPlacing, tblDevice.fldGarDate, tblDevice.fldGarNom, tblDevice.fldGarPeriod, tblDevice.fldGarTo, tblDevice.fldHistoryMove, tblDevice.fldHistoryProf, tblDevice.fldInvNom, tblDevice.fldKodAdd, tblDevice.fldKodDepot, tblDevice.fldKodDevice, tblDevice.fldKodDevice1, tblDevice.fldKodDeviceOld, tblDevice.fldKodDriver, tblDevice.fldKodLiquidate, tblDevice.fldKodModel, tblDevice.fldKodPayer, tblDevice.fldKodPeople, tblDevice.fldKodPlace, tblDevice.fldKodPlacing, tblDevice.fldKodState, tblDevice.fldKodSupplier, tblDevice.fldKodType, tblDevice.fldKompl, tblDevice.fldMakeDate, tblDevice.fldNote, tblDevice.fldOperator, tblDevice.fldPayDate, tblDevice.fldPayNom, tblDevice.fldPrice, tblDevice.fldPriceU, tblDevice.fldProf, tblDevice.fldRas, tblDevice.fldSerNom, tblDevice.fldWayBillDate, tblDevice.fldWayBillNom, tblSprFirm.fldName AS fldNameFirm, tblSprShop.fldName AS fldNameShop, tblSite.fldNameSite AS fldNameSite, '' AS fldNamePlace, tblSprPeople.fldAdr AS fldAdr, '' AS fldHar, tblSprPeople.fldNetName AS fldNetName, tblSprPeople.fldFio AS fldFio, tblSprPeople.fldDol AS fldDol, tblSprPeople.fldPhone AS fldPhone, '' AS fldNameDepot, tblSprSupplier.fldName AS fldSupp, tblSprDriver.fldName AS fldDriver, tblSprLiquidate.fldName AS fldLiquid, '' AS fldPayer, tblSprState.fldName AS fldNameState, tblSprDop.fldNameDop AS fldAdd, tblSprPlacing.fldName AS fldNamePlacing FROM " & IIf(Not s_where5F = "", "(", "") & IIf(Not s_where4F = "", "(", "") & "(((((((((((tblDevice INNER JOIN tblSprPeople ON tblDevice.fldKodPeople=tblSprPeople.fldKodPeople) INNER JOIN tblSprFirm on tblSprPeople.fldKodFirm=tblSprFirm.fldKodFirm ) INNER JOIN tblSprShop on tblSprPeople.fldKodShop=tblSprShop.fldKodShop) INNER JOIN tblSite on tblSprPeople.fldKodSite=tblSite.fldKodSite) INNER JOIN tblSprSupplier on tblDevice.fldKodSupplier=tblSprSupplier.fldKodSupplier) INNER JOIN tblSprDriver on tblDevice.fldKodDriver=tblSprDriver.fldKodDriver) INNER JOIN tblSprLiquidate on tblDevice.fldKodLiquidate=tblSprLiquidate.fldKodLiquidate) INNER JOIN tblSprState on tblDevice.fldKodState=tblSprState.fldKodState) INNER JOIN tblSprDop on tblDevice.fldKodAdd=tblSprdop.fldKodAdd) INNER JOIN tblSprPlacing On tblDevice.fldKodPlacing=tblSprPlacing.fldKodPlacing) INNER JOIN tblSprType ON tblDevice.fldKodType=tblSprType.fldKodType) INNER JOIN tblSprModel ON tblDevice.fldKodModel=tblSprModel.fldKodModel" & IIf(Not s_where4F = "", ") INNER JOIN tblDeviceMolPeople ON tblDevice.fldKodDevice=tblDeviceMolPeople.fldKodDevice", "") & IIf(Not s_where5F = "", ") INNER JOIN tblDeviceServicePeople ON tblDevice.fldKodDevice=tblDeviceServicePeople.fldKodDevice", "") & " WHERE " & sz_local_data & s_where2F & s_where4F & s_where5F & c_order

            ' Third branch: devices at a depot (tblSprDepot), with nine joins and so eight opening
            ' parentheses; organisation, place and person columns are ''. Because every join is
            ' INNER, a device drops out of a branch when any lookup code has no matching row, and
            ' UNION ALL keeps a device that qualifies in several branches once per branch.
            sdaDev.SelectCommand.CommandText = sdaDev.SelectCommand.CommandText & " UNION ALL SELECT tblSprState.fldR, tblSprState.fldG, tblSprState.fldB, tblSprState.fldColor, tblDevice.fldLiquidate, tblSprType.fldNameType, tblSprModel.fldNameModel, tblSprType.fldIcoType, tblDevice.fldBillDate, tblDevice.fldBillNom, tblDevice.fldCourseU, tblDevice.fldDatePlacing, tblDevice.fldDatePost, tblDevice.fldFioPlacing, tblDevice.fldGarDate, tblDevice.fldGarNom, tblDevice.fldGarPeriod, tblDevice.fldGarTo, tblDevice.fldHistoryMove, tblDevice.fldHistoryProf, tblDevice.fldInvNom, tblDevice.fldKodAdd, tblDevice.fldKodDepot, tblDevice.fldKodDevice, tblDevice.fldKodDevice1, tblDevice.fldKodDeviceOld, tblDevice.fldKodDriver, tblDevice.fldKodLiquidate, tblDevice.fldKodModel, tblDevice.fldKodPayer, tblDevice.fldKodPeople, tblDevice.fldKodPlace, tblDevice.fldKodPlacing, tblDevice.fldKodState, tblDevice.fldKodSupplier, tblDevice.fldKodType, tblDevice.fldKompl, tblDevice.fldMakeDate, tblDevice.fldNote, tblDevice.fldOperator, tblDevice.fldPayDate, tblDevice.fldPayNom, tblDevice.fldPrice, tblDevice.fldPriceU, tblDevice.fldProf, tblDevice.fldRas, tblDevice.fldSerNom, tblDevice.fldWayBillDate, tblDevice.fldWayBillNom, '' AS fldNameFirm, '' AS fldNameShop, '' AS fldNameSite, '' AS fldNamePlace, tblSprDepot.fldAdr AS fldAdr, '' AS fldHar, '' AS fldNetName, '' AS fldFio, '' AS fldDol, '' AS fldPhone, tblSprDepot.fldName AS fldNameDepot, tblSprSupplier.fldName AS fldSupp, tblSprDriver.fldName AS fldDriver, tblSprLiquidate.fldName AS fldLiquid, '' AS fldPayer, tblSprState.fldName AS fldNameState, tblSprDop.fldNameDop AS fldAdd, tblSprPlacing.fldName AS fldNamePlacing FROM " & IIf(Not s_where5F = "", "(", "") & IIf(Not s_where4F = "", "(", "") & "((((((((tblDevice INNER JOIN tblSprDepot ON tblDevice.fldKodDepot=tblSprDepot.fldKodDepot) INNER JOIN tblSprSupplier on tblDevice.fldKodSupplier=tblSprSupplier.fldKodSupplier) INNER JOIN tblSprDriver on tblDevice.fldKodDriver=tblSprDriver.fldKodDriver) INNER JOIN tblSprLiquidate on tblDevice.fldKodLiquidate=tblSprLiquidate.fldKodLiquidate) INNER JOIN tblSprState on tblDevice.fldKodState=tblSprState.fldKodState) INNER JOIN tblSprDop on tblDevice.fldKodAdd=tblSprdop.fldKodAdd) INNER JOIN tblSprPlacing On tblDevice.fldKodPlacing=tblSprPlacing.fldKodPlacing) INNER JOIN tblSprType ON tblDevice.fldKodType=tblSprType.fldKodType) INNER JOIN tblSprModel ON tblDevice.fldKodModel=tblSprModel.fldKodModel" & IIf(Not s_where4F = "", ") INNER JOIN tblDeviceMolPeople ON tblDevice.fldKodDevice=tblDeviceMolPeople.fldKodDevice", "") & IIf(Not s_where5F = "", ") INNER JOIN tblDeviceServicePeople ON tblDevice.fldKodDevice=tblDeviceServicePeople.fldKodDevice", "") & " WHERE " & sz_local_data & s_where3F & s_where4F & s_where5F & c_order

            ' The ORDER BY applies to the whole union and uses the column names given by the first
            ' SELECT.
            sdaDev.SelectCommand.CommandText = sdaDev.SelectCommand.CommandText & " order by fldNameType, fldNameModel, fldInvNom, fldSerNom "

            SetPgr(20)

            ' Fill creates "tblDevice" on the first call, taking its column names from the first
            ' branch's aliases.
            sdaDev.Fill(ds, "tblDevice")

        End If

        SetPgr(30)

        ' a(41) gives indices 0 to 41; slots 0 to 40 line up with the 41 columns added in
        ' init_comp.
        Dim a(41) As String
        If ds.Tables("tblDevice").Rows.Count > 0 Then
            Dim i As Integer = 0
            Dim kk As Double = 0
            ' Row processing moves the progress value from 30 to 95, with kk as each row's share
            ' of 65 points. Example: 130 rows give kk = 0.5, so row 130 reports 30 + 65 = 95
            ' before the final SetPgr(100).
            kk = 65 / ds.Tables("tblDevice").Rows.Count
            For Each dr In ds.Tables("tblDevice").Rows
                i = i + 1
                SetPgr(30 + CInt(i * kk))
                a(0) = test_noth(dr("fldNameType"))
                a(1) = test_noth(dr("fldNameModel"))
                ' fldDatePost, fldDatePlacing and fldGarTo go through CDate, so each row needs a
                ' date there; the other text columns pass through test_noth, which turns DBNull
                ' into "" and trims.
                a(2) = CDate(dr("fldDatePost")).ToShortDateString
                a(3) = CDate(dr("fldDatePlacing")).ToShortDateString
                a(4) = test_noth(dr("fldSerNom"))
                a(5) = test_noth(dr("fldInvNom"))
                a(6) = CStr(dr("fldPrice"))
                a(7) = CStr(dr("fldCourseU"))
                a(8) = CStr(dr("fldPriceU"))
                a(9) = test_noth(dr("fldNameFirm"))
                a(10) = test_noth(dr("fldNameShop"))
                a(11) = test_noth(dr("fldNameSite"))
                a(12) = test_noth(dr("fldNamePlace"))
                a(13) = test_noth(dr("fldFio"))
                a(14) = test_noth(dr("fldNameDepot"))
                a(15) = test_noth(dr("fldAdr"))
                a(16) = test_noth(dr("fldHar"))
                a(17) = test_noth(dr("fldNetName"))
                a(18) = test_noth(dr("fldDol"))
                a(19) = test_noth(dr("fldPhone"))
                a(20) = test_noth(dr("fldBillNom"))
                a(21) = test_noth(dr("fldBillDate"))
                a(22) = test_noth(dr("fldWayBillNom"))
                a(23) = test_noth(dr("fldWayBillDate"))
                a(24) = test_noth(dr("fldPayNom"))
                a(25) = test_noth(dr("fldPayDate"))
                a(26) = test_noth(dr("fldSupp"))
                a(27) = test_noth(dr("fldDriver"))
                a(28) = test_noth(dr("fldLiquid"))
                a(29) = test_noth(dr("fldNameState"))
                a(30) = test_noth(dr("fldAdd"))
                a(31) = test_noth(dr("fldNamePlacing"))
                a(32) = test_noth(dr("fldGarNom"))
                a(33) = test_noth(dr("fldGarDate"))
                a(34) = test_noth(dr("fldGarPeriod"))
                a(35) = test_noth(CDate(dr("fldGarTo")).ToShortDateString)
                a(36) = test_noth(dr("fldMakeDate"))
                a(37) = test_noth(dr("fldLiquidate"))
                a(38) = test_noth(dr("fldFioPlacing"))
                a(39) = test_noth(dr("fldProf"))
                a(40) = test_noth(dr("fldNote"))

                ' A type's icon is decoded from the fldIcoType bytes only the first time that type
                ' code appears; later rows reuse the image, because the item's image key is the
                ' same code as a string.
                If iml1.Images(dr("fldKodType")) Is Nothing Then
                    iml1.Images.Add(CStr(dr("fldKodType")), Image.FromStream(New MemoryStream(CType(dr("fldIcoType"), Byte()))))
                End If
                lvi = New ListViewItem(a, dr("fldKodType").ToString())
                ' The Tag carries the device code that every menu handler reads from the selected
                ' item.
                lvi.Tag = dr("fldKodDevice")

                ' When the device's state has fldColor set, the row is tinted with that state's
                ' fldR, fldG and fldB, which Color.FromArgb accepts only in the range 0 to 255.
                If dr("fldColor") = True Then
                    lvi.BackColor = Color.FromArgb(dr("fldR"), dr("fldG"), dr("fldB"))
                End If

                ' Remembers the row for the device captured at construction; if several rows
                ' match, the last one wins.
                If lvi.Tag = StrKodDeviceF Then
                    lvi1 = lvi
                End If

                lsv.Items.Add(lvi)
            Next

            SetPgr(100)

            ' If the remembered device is missing from the result, the first row is selected
            ' instead; lsv.Select gives the list focus so the selection shows.
            If lvi1 IsNot Nothing Then
                lvi1.Selected = True
                lsv.TopItem = lvi1
            Else
                lsv.Items.Item(0).Selected = True
            End If
            lsv.Select()
        End If

        lsv.Show()
        ClearPgr()

        Me.Cursor = Cursors.Default
    End Sub


    ''' <summary>
    ''' Returns "" for Nothing and otherwise the trimmed ToString of the value; DBNull.Value also
    ''' yields "" because its ToString is empty. The untyped parameter accepts any object.
    ''' </summary>
    Private Function test_noth(ByVal s) As String
        If s Is Nothing Then
            test_noth = ""
        Else
            test_noth = s.ToString.Trim
        End If
    End Function
    

    ''' <summary>
    ''' Each click builds a new comparer for the clicked column, which sorts the list at once;
    ''' Mset_header then receives that column index and the list.
    ''' </summary>
    Private Sub lsv_ColumnClick(ByVal sender As Object, _
       ByVal e As System.Windows.Forms.ColumnClickEventArgs) _
       Handles lsv.ColumnClick

        ' Set the ListViewItemSorter property to a new ListViewItemComparer 
        ' object. Setting this property immediately sorts the 
        ' ListView using the ListViewItemComparer object.
        Me.lsv.ListViewItemSorter = New MListViewItemComparer(e.Column)

        Mset_header(e.Column, CType(sender, ListView))

    End Sub
    ''' <summary>
    ''' Orders items by the text of subitem col using String.Compare, so numbers and dates sort as
    ''' text: the price "100" comes before "20". The parameterless constructor sorts on column 0.
    ''' </summary>
    Public Class ListViewItemComparer
        Implements IComparer
        Public col As Integer
        Public Sub New()
            col = 0
        End Sub
        Public Sub New(ByVal column As Integer)
            col = column
        End Sub
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            Return [String].Compare(CType(x, ListViewItem).SubItems(col).Text, CType(y, ListViewItem).SubItems(col).Text)
        End Function

    End Class
    

    ''' <summary>
    ''' Rewrites all 41 captions, putting "*" before the caption of column i and restoring the rest,
    ''' so at most one column is marked. Example: i = 2 shows "*" &amp; sz3 on the third column; an
    ''' i outside 0 to 40 removes every mark.
    ''' </summary>
    Private Sub set_header(ByVal i As Integer)
        set_header1(sz1, 0, i)
        set_header1(sz2, 1, i)
        set_header1(sz3, 2, i)
        set_header1(sz4, 3, i)
        set_header1(sz5, 4, i)
        set_header1(sz6, 5, i)
        set_header1(sz7, 6, i)
        set_header1(sz8, 7, i)
        set_header1(sz9, 8, i)
        set_header1(sz10, 9, i)
        set_header1(sz11, 10, i)
        set_header1(sz12, 11, i)
        set_header1(sz13, 12, i)
        set_header1(sz14, 13, i)
        set_header1(sz15, 14, i)
        set_header1(sz16, 15, i)
        set_header1(sz17, 16, i)
        set_header1(sz18, 17, i)
        set_header1(sz19, 18, i)
        set_header1(sz20, 19, i)
        set_header1(sz21, 20, i)
        set_header1(sz22, 21, i)
        set_header1(sz23, 22, i)
        set_header1(sz24, 23, i)
        set_header1(sz25, 24, i)
        set_header1(sz26, 25, i)
        set_header1(sz27, 26, i)
        set_header1(sz28, 27, i)
        set_header1(sz29, 28, i)
        set_header1(sz30, 29, i)
        set_header1(sz31, 30, i)
        set_header1(sz32, 31, i)
        set_header1(sz33, 32, i)
        set_header1(sz34, 33, i)
        set_header1(sz35, 34, i)
        set_header1(sz36, 35, i)
        set_header1(sz37, 36, i)
        set_header1(sz38, 37, i)
        set_header1(sz39, 38, i)
        set_header1(sz40, 39, i)
        set_header1(sz41, 40, i)

    End Sub

    ''' <summary>
    ''' Sets column k to caption s, prefixed with "*" only when k equals the marked index i.
    ''' </summary>
    Private Sub set_header1(ByVal s As String, ByVal k As Integer, ByVal i As Integer)
        If k <> i Then
            lsv.Columns(k).Text = s
        Else
            lsv.Columns(k).Text = "*" & s
        End If
    End Sub

#Region "DetDev"

    ''' <summary>
    ''' Opens the details dialog for the selected device. If the dialog sets enable_Device, detDev
    ''' re-reads that device and updates only its own row instead of reloading the list. The shared
    ''' strKodDevice, strTextType, strTextModel, strKodType and strKodModel carry the selection into
    ''' frmDetailsDevice. Det_Add is set False before anything else.
    ''' </summary>
    Private Sub detDev()
        Det_Add = False
        If lsv.SelectedItems.Count > 0 Then
            ' "tblDeviceS" does not exist before the first call, and the swallowed exception
            ' covers that case; later calls empty it so Fill leaves only this device's row.
            Try
                ds.Tables("tblDeviceS").Rows.Clear()
            Catch ex As Exception

            End Try
            strKodDevice = lsv.SelectedItems(0).Tag

            ' Joins only the device's own lookup tables, not place, person or depot. An empty
            ' result, for example when the device was deleted or a lookup code has no match, skips
            ' the dialog.
            sdaD.SelectCommand.CommandText = "SELECT tblSprState.fldR, tblSprState.fldG, tblSprState.fldB, tblSprState.fldColor, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldBillDate, tblDevice.fldBillNom, tblDevice.fldCourseU, tblDevice.fldDatePlacing, tblDevice.fldDatePost, tblDevice.fldFioPlacing, tblDevice.fldGarDate, tblDevice.fldGarNom, tblDevice.fldGarPeriod, tblDevice.fldGarTo, tblDevice.fldHistoryMove, tblDevice.fldHistoryProf, tblDevice.fldInvNom, tblDevice.fldKodAdd, tblDevice.fldKodDepot, tblDevice.fldKodDevice, tblDevice.fldKodDevice1, tblDevice.fldKodDeviceOld, tblDevice.fldKodDriver, tblDevice.fldKodLiquidate, tblDevice.fldKodModel, tblDevice.fldKodPayer, tblDevice.fldKodPeople, tblDevice.fldKodPlace, tblDevice.fldKodPlacing, tblDevice.fldKodState, tblDevice.fldKodSupplier, tblDevice.fldKodType, tblDevice.fldKompl, tblDevice.fldLiquidate, tblDevice.fldMakeDate, tblDevice.fldNote, tblDevice.fldOperator, tblDevice.fldPayDate, tblDevice.fldPayNom, tblDevice.fldPrice, tblDevice.fldPriceU, tblDevice.fldProf, tblDevice.fldRas, tblDevice.fldSerNom, tblDevice.fldWayBillDate, tblDevice.fldWayBillNom, tblSprSupplier.fldName AS fldSupp, tblSprDriver.fldName AS fldDriver, tblSprLiquidate.fldName AS fldLiquid, tblSprState.fldName as fldNameState, tblSprDop.fldNameDop as fldNameDop, tblSprPlacing.fldName as fldNamePlacing FROM (((((((tblDevice INNER JOIN tblSprSupplier On tblSprSupplier.fldKodSupplier=tblDevice.fldKodSupplier) INNER JOIN tblSprDriver on tblSprDriver.fldKodDriver=tblDevice.fldKodDriver) INNER JOIN tblSprLiquidate On tblSprLiquidate.fldKodLiquidate=tblDevice.fldKodLiquidate) INNER JOIN tblSprState on tblSprState.fldKodState=tblDevice.fldKodState) INNER JOIN tblSprDop on tblSprDop.fldKodAdd=tblDevice.fldKodAdd) INNER JOIN tblSprPlacing on tblSprPlacing.fldKodPlacing=tblDevice.fldKodPlacing) INNER JOIN tblSprType on tblSprType.fldKodType=tblDevice.fldKodType) INNER JOIN tblSprModel on tblSprModel.fldKodModel=tblDevice.fldKodModel  where tblDevice.fldKodDevice='" & Replace(strKodDevice, "'", "''") & "' "
            sdaD.Fill(ds, "tblDeviceS")

            If ds.Tables("tblDeviceS").Rows.Count > 0 Then

                strTextType = ds.Tables("tblDeviceS").Rows(0).Item("fldNameType")
                strTextModel = ds.Tables("tblDeviceS").Rows(0).Item("fldNameModel")
                strKodType = ds.Tables("tblDeviceS").Rows(0).Item("fldKodType")
                strKodModel = ds.Tables("tblDeviceS").Rows(0).Item("fldKodModel")
                ' enable_Device is cleared before the dialog so only a True set during it triggers
                ' the row update; it is cleared again at the end so the next reader of the shared
                ' flag starts from False.
                enable_Device = False
                Using fmList As New frmDetailsDevice
                    fmList.ShowDialog(Me)
                End Using
                If enable_Device Then
                    Dim dr As DataRow
                    Try
                        ds.Tables("tblDeviceS").Rows.Clear()
                    Catch ex As Exception

                    End Try
                    ' Repeats the first query with fldIcoType added, which is needed to build an
                    ' icon when the device's type is not yet in iml1.
                    sdaD.SelectCommand.CommandText = "SELECT tblSprState.fldR, tblSprState.fldG, tblSprState.fldB, tblSprState.fldColor, tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblSprType.fldIcoType, tblDevice.fldBillDate, tblDevice.fldBillNom, tblDevice.fldCourseU, tblDevice.fldDatePlacing, tblDevice.fldDatePost, tblDevice.fldFioPlacing, tblDevice.fldGarDate, tblDevice.fldGarNom, tblDevice.fldGarPeriod, tblDevice.fldGarTo, tblDevice.fldHistoryMove, tblDevice.fldHistoryProf, tblDevice.fldInvNom, tblDevice.fldKodAdd, tblDevice.fldKodDepot, tblDevice.fldKodDevice, tblDevice.fldKodDevice1, tblDevice.fldKodDeviceOld, tblDevice.fldKodDriver, tblDevice.fldKodLiquidate, tblDevice.fldKodModel, tblDevice.fldKodPayer, tblDevice.fldKodPeople, tblDevice.fldKodPlace, tblDevice.fldKodPlacing, tblDevice.fldKodState, tblDevice.fldKodSupplier, tblDevice.fldKodType, tblDevice.fldKompl, tblDevice.fldLiquidate, tblDevice.fldMakeDate, tblDevice.fldNote, tblDevice.fldOperator, tblDevice.fldPayDate, tblDevice.fldPayNom, tblDevice.fldPrice, tblDevice.fldPriceU, tblDevice.fldProf, tblDevice.fldRas, tblDevice.fldSerNom, tblDevice.fldWayBillDate, tblDevice.fldWayBillNom, tblSprSupplier.fldName AS fldSupp, tblSprDriver.fldName AS fldDriver, tblSprLiquidate.fldName AS fldLiquid, tblSprState.fldName as fldNameState, tblSprDop.fldNameDop as fldNameDop, tblSprPlacing.fldName as fldNamePlacing FROM (((((((tblDevice INNER JOIN tblSprSupplier On tblSprSupplier.fldKodSupplier=tblDevice.fldKodSupplier) INNER JOIN tblSprDriver on tblSprDriver.fldKodDriver=tblDevice.fldKodDriver) INNER JOIN tblSprLiquidate On tblSprLiquidate.fldKodLiquidate=tblDevice.fldKodLiquidate) INNER JOIN tblSprState on tblSprState.fldKodState=tblDevice.fldKodState) INNER JOIN tblSprDop on tblSprDop.fldKodAdd=tblDevice.fldKodAdd) INNER JOIN tblSprPlacing on tblSprPlacing.fldKodPlacing=tblDevice.fldKodPlacing) INNER JOIN tblSprType on tblSprType.fldKodType=tblDevice.fldKodType) INNER JOIN tblSprModel on tblSprModel.fldKodModel=tblDevice.fldKodModel  where tblDevice.fldKodDevice='" & Replace(strKodDevice, "'", "''") & "' "
                    sdaD.Fill(ds, "tblDeviceS")
                    If ds.Tables("tblDeviceS").Rows.Count > 0 Then
                        dr = ds.Tables("tblDeviceS").Rows(0)
                        lsv.SelectedItems(0).SubItems(0).Text = test_noth(dr("fldNameType"))
                        lsv.SelectedItems(0).SubItems(1).Text = test_noth(dr("fldNameModel"))
                        lsv.SelectedItems(0).SubItems(2).Text = CDate(dr("fldDatePost")).ToShortDateString
                        lsv.SelectedItems(0).SubItems(3).Text = CDate(dr("fldDatePlacing")).ToShortDateString
                        lsv.SelectedItems(0).SubItems(4).Text = test_noth(dr("fldSerNom"))
                        lsv.SelectedItems(0).SubItems(5).Text = test_noth(dr("fldInvNom"))
                        lsv.SelectedItems(0).SubItems(6).Text = test_noth(dr("fldPrice"))
                        lsv.SelectedItems(0).SubItems(7).Text = test_noth(dr("fldCourseU"))
                        lsv.SelectedItems(0).SubItems(8).Text = test_noth(dr("fldPriceU"))
                        ' Columns 9 to 19 (firm, shop, site, place, person, depot, address and
                        ' contact data) are left as they were, so a change there shows only after
                        ' a full refresh.
                        lsv.SelectedItems(0).SubItems(20).Text = test_noth(dr("fldBillNom"))
                        lsv.SelectedItems(0).SubItems(21).Text = test_noth(dr("fldBillDate"))
                        lsv.SelectedItems(0).SubItems(22).Text = test_noth(dr("fldWayBillNom"))
                        lsv.SelectedItems(0).SubItems(23).Text = test_noth(dr("fldWayBillDate"))
                        lsv.SelectedItems(0).SubItems(24).Text = test_noth(dr("fldPayNom"))
                        lsv.SelectedItems(0).SubItems(25).Text = test_noth(dr("fldPayDate"))
                        lsv.SelectedItems(0).SubItems(26).Text = test_noth(dr("fldSupp"))
                        lsv.SelectedItems(0).SubItems(27).Text = test_noth(dr("fldDriver"))
                        lsv.SelectedItems(0).SubItems(28).Text = test_noth(dr("fldLiquid"))
                        lsv.SelectedItems(0).SubItems(29).Text = test_noth(dr("fldNameState"))
                        lsv.SelectedItems(0).SubItems(30).Text = test_noth(dr("fldNameDop"))
                        lsv.SelectedItems(0).SubItems(31).Text = test_noth(dr("fldNamePlacing"))
                        lsv.SelectedItems(0).SubItems(32).Text = test_noth(dr("fldGarNom"))
                        lsv.SelectedItems(0).SubItems(33).Text = test_noth(dr("fldGarDate"))
                        lsv.SelectedItems(0).SubItems(34).Text = test_noth(dr("fldGarPeriod"))
                        lsv.SelectedItems(0).SubItems(35).Text = test_noth(CDate(dr("fldGarTo")).ToShortDateString)
                        lsv.SelectedItems(0).SubItems(36).Text = test_noth(dr("fldMakeDate"))
                        lsv.SelectedItems(0).SubItems(37).Text = test_noth(dr("fldLiquidate"))
                        lsv.SelectedItems(0).SubItems(38).Text = test_noth(dr("fldFioPlacing"))
                        lsv.SelectedItems(0).SubItems(39).Text = test_noth(dr("fldProf"))
                        lsv.SelectedItems(0).SubItems(40).Text = test_noth(dr("fldNote"))

                        If iml1.Images(dr("fldKodType")) Is Nothing Then
                            iml1.Images.Add(CStr(dr("fldKodType")), Image.FromStream(New MemoryStream(CType(dr("fldIcoType"), Byte()))))
                        End If
                        ' ImageKey is the type code, matching the key under which the icon was
                        ' added just above.
                        lsv.SelectedItems(0).ImageKey = dr("fldKodType")
                        If dr("fldColor") = True Then
                            lsv.SelectedItems(0).BackColor = Color.FromArgb(dr("fldR"), dr("fldG"), dr("fldB"))
                        Else
                            ' A state without colour gets the default background, copied from a
                            ' fresh ListViewItem, so an earlier tint is removed.
                            lsv.SelectedItems(0).BackColor = New ListViewItem("ss").BackColor
                        End If

                        lsv.Refresh()
                    End If
                End If
            End If
            enable_Device = False
        End If
    End Sub


#End Region

    ''' <summary>
    ''' Same action as double-clicking a row.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click

        detDev()

    End Sub

    ''' <summary>
    ''' Opens the materials view only when tblMotionOutlay has a row for the device, treating a
    ''' non-empty tblCommand1 result as found. The place, person, depot and arrival codes are set to
    ''' "xxx" before frmShow opens, leaving strKodDevice as the only code set.
    ''' </summary>
    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        If lsv.SelectedItems.Count > 0 Then
            If tblCommand1("SELECT fldKodMotion FROM tblMotionOutlay WHERE fldKodDevice='" & Replace(CStr(lsv.SelectedItems(0).Tag), "'", "''") & "' ") <> "" Then
                strKodDevice = lsv.SelectedItems(0).Tag
                strKodPlace = "xxx"
                strKodPeople = "xxx"
                strKodDepot = "xxx"
                strKodArrivalOutlay = "xxx"
                Using fmList As New frmShow
                    fmList.ShowDialog(Me)
                End Using
            Else
                MsgShow(Me, s66, 0, s2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens planned jobs when any exist, or after the user agrees to start new ones. Setting the
    ''' shared StrKodOrder to "xxx" does not touch strKodOrderF, so this list's order filter is
    ''' unchanged.
    ''' </summary>
    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        Dim ok As Boolean = False
        If lsv.SelectedItems.Count > 0 Then
            If tblCommand1("Select fldKodPlan FROM tblPlanService WHERE fldKodDevice='" & Replace(CStr(lsv.SelectedItems(0).Tag), "'", "''") & "' ") <> "" Then
                ok = True
            ElseIf MsgShow(Me, s67, 1, s2) Then
                ok = True
            End If
            If ok Then
                strKodDevice = lsv.SelectedItems(0).Tag
                strKodPeople = "xxx"
                strKodPlace = "xxx"
                strKodPlanService = "xxx"
                StrKodOrder = "xxx"
                Using fmList As New frmShowPlanService
                    fmList.ShowDialog(Me)
                End Using
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens the movement history only when tblHistoryMove has a row for the device; otherwise s65
    ''' is shown.
    ''' </summary>
    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click

        If lsv.SelectedItems.Count > 0 Then
            If tblCommand1("Select fldKodMove FROM tblHistoryMove WHERE fldKodDevice='" & Replace(CStr(lsv.SelectedItems(0).Tag), "'", "''") & "' ") <> "" Then
                strKodDevice = lsv.SelectedItems(0).Tag
                Using fmList As New frmShowHistoryMove
                    fmList.ShowDialog(Me)
                End Using
            Else
                MsgShow(Me, s65, 0, s2)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Checks that the device is still in tblDevice before opening the device data report; if it
    ''' has been deleted, nothing happens.
    ''' </summary>
    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        If lsv.SelectedItems.Count > 0 Then
            strKodDevice = lsv.SelectedItems(0).Tag
            If tblCommand1("select fldKodDevice from tblDevice where fldKodDevice='" & Replace(strKodDevice, "'", "''") & "' ") <> "" Then
                Using p As New repo_SeleHarDevice
                    p.ShowDialog(Me)
                End Using
            End If
        End If

    End Sub

    ''' <summary>
    ''' Copies the device's place, person and depot codes into the shared variables and opens
    ''' frmSprPeopleNew non-modally with all four tree selections enabled, owned by this form's
    ''' owner when there is one. If the device row is gone, its item is removed from the list
    ''' instead.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        If lsv.SelectedItems.Count > 0 Then
            strKodDevice = lsv.SelectedItems(0).Tag
            ' A separate connection and a local ds, which shadows the field, are used here, so the
            ' form's tables and odc are not touched by this read.
            Dim c_strconn As New OleDbConnection(S_Con)
            Dim cm_select As New OleDbDataAdapter("select * from tbldevice where fldkoddevice='" & Replace(strKodDevice, "'", "''") & "' ", c_strconn)
            Dim cb1 As OleDbCommandBuilder = New OleDbCommandBuilder(cm_select)
            Dim ds As New DataSet
            cm_select.Fill(ds)
            If ds.Tables(0).Rows.Count > 0 Then
                strKodPlace = ds.Tables(0).Rows(0).Item("fldKodPlace")
                strKodPeople = ds.Tables(0).Rows(0).Item("fldKodPeople")
                strKodDepot = ds.Tables(0).Rows(0).Item("fldKodDepot")

                PublicEnableTree = True
                PublicEnablePlace = True
                PublicEnablePeople = True
                PublicEnableDepot = True
                StrKodOrder = "xxx"

                Dim aj As New frmSprPeopleNew
                If Not (Owner Is Nothing) Then
                    aj.Show(Owner)
                Else
                    aj.Show(Me)
                End If
            Else
                lsv.SelectedItems(0).Remove()

            End If

        End If
    End Sub

    Private Sub lsv_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsv.DoubleClick
        detDev()
    End Sub

    ''' <summary>
    ''' Hover tooltips are handled by setToolTip with ToolTip2, which refr resets to empty text on
    ''' each load.
    ''' </summary>
    Private Sub lsv_ItemMouseHover(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemMouseHoverEventArgs) Handles lsv.ItemMouseHover
        setToolTip(ToolTip2, lsv, e)
    End Sub

    ''' <summary>
    ''' refr is called with b False, so it shows the wait cursor and runs its own progress range.
    ''' </summary>
    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        refr()

    End Sub

    ''' <summary>
    ''' Opens completed works when any exist in tblHistoryService, or after the user agrees to start
    ''' new ones; the other shared codes are reset to "xxx" first.
    ''' </summary>
    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        Dim ok As Boolean = False
        If lsv.SelectedItems.Count > 0 Then
            If tblCommand1("Select fldKodHistory FROM tblHistoryService WHERE fldKodDevice='" & Replace(CStr(lsv.SelectedItems(0).Tag), "'", "''") & "' ") <> "" Then
                ok = True
            ElseIf MsgShow(Me, s68, 1, s2) Then
                ok = True
            End If
            If ok Then
                strKodDevice = lsv.SelectedItems(0).Tag
                strKodPlace = "xxx"
                strKodPeople = "xxx"
                strKodPlanService = "xxx"
                StrKodOrder = "xxx"
                Using fmList As New frmShowHistoryService
                    fmList.ShowDialog(Me)
                End Using
            End If
        End If

    End Sub

    ''' <summary>
    ''' The print and template submenus are emptied and rebuilt on every opening so entries do not
    ''' pile up; fillItem attaches MenuItem8_Click and MenuItem9_Click for the "Device" templates.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        MenuItem8.DropDownItems.Clear()
        MenuItem9.DropDownItems.Clear()

        fillItem(MenuItem8, AddressOf MenuItem8_Click, MenuItem9, AddressOf MenuItem9_Click, "Device")

    End Sub
    ''' <summary>
    ''' The clicked entry's Tag names the template passed to modifyXLT.
    ''' </summary>
    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        modifyXLT(CStr(CType(sender, ToolStripMenuItem).Tag), "Device", True)
    End Sub

    ''' <summary>
    ''' s_par is a 2 × 3 array, since k1 = 1 gives rows 0 and 1: column 0 holds the names
    ''' "&amp;D_Sort" and "&amp;D_Proc", column 2 their values, both empty here. GlPar receives the
    ''' form's ds and the name "tblDevice", that is, the rows of the last refr in query order;
    ''' sorting the list by a column does not reorder them.
    ''' </summary>
    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If lsv.Items.Count > 0 Then
            Dim sd_where1 As String = ""
            Dim sd_where2 As String = ""
            Dim k1 As Integer = 1
            Dim s_par(k1, 2) As String
            s_par(0, 0) = "&D_Sort"
            s_par(0, 2) = sd_where1
            s_par(1, 0) = "&D_Proc"
            s_par(1, 2) = sd_where2

            Dim fmList As New frmLine
            ' GlPar is assigned before the report window is shown; the window is owned by PPMain
            ' when that is set, otherwise by this form.
            GlPar = New At_ExcelPar(CType(sender, ToolStripMenuItem).Tag, "Device", ds, "tblDevice", 20, 20, False, 20, 20, s_par, k1, False, Me, "", "", "", "", 0, "", "", "", "", "", "", "", "")
            fmList.Text = fmList.Text & " - " & Me.Text

            If Not (PPMain Is Nothing) Then
                fmList.Show(PPMain)
            Else
                fmList.Show(Me)
            End If
        End If

    End Sub

    ''' <summary>
    ''' In selection mode, reports the chosen device through strKodDevice and enable_Device = True,
    ''' then closes the owner and this form, so Owner must be set. With EnableTestRasF the device's
    ''' fldRas must evaluate to True; otherwise s70 is shown and nothing closes.
    ''' </summary>
    Private Sub MenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem20.Click
        If lsv.SelectedItems.Count > 0 Then

            If EnableTestRasF Then
                If tblCommand1("SELECT fldRas from tblDevice WHERE fldKodDevice='" & Replace(CStr(lsv.SelectedItems(0).Tag), "'", "''") & "' ") = True Then
                    strKodDevice = lsv.SelectedItems(0).Tag
                    enable_Device = True
                    Me.Owner.Close()
                    Me.Close()

                Else
                    MsgShow(Me, s70, 2, s2)
                End If
            Else
                strKodDevice = lsv.SelectedItems(0).Tag
                enable_Device = True
                Me.Owner.Close()
                Me.Close()
            End If

        End If
    End Sub

    ''' <summary>
    ''' SaveLsv runs first because it reads the list, which is disposed right after along with the
    ''' icons and ds.
    ''' </summary>
    Private Sub frmList_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Me.Cursor = Cursors.WaitCursor
        SaveLsv(Me, lsv)
        lsv.Dispose()
        iml1.Dispose()
        ds.Dispose()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Links the device to a request. The device's current fldKodOrder is used if present,
    ''' otherwise "xxx"; unless tblSprOrder has a row with that code, the user is asked whether to
    ''' choose one. After frmShowOrder, the chosen code is written to the device only if
    ''' EnableSeleOrder is still True and StrKodOrder is not "xxx". Example: a device with no order
    ''' gives "xxx", so the prompt s71 appears.
    ''' </summary>
    Private Sub MenuItem50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem50.Click
        Dim ok As Boolean = False
        Dim EnterFromOrder As String = "xxx"
        Dim strOrderOfDevice As String = ""
        If lsv.SelectedItems.Count > 0 Then
            '-------------------------FROM_Orders--------------------------------
            strOrderOfDevice = tblCommand1("SELECT top 1 fldKodOrder FROM tblDevice WHERE fldKodDevice='" & Replace(CStr(lsv.SelectedItems(0).Tag), "'", "''") & "' ")

            If strOrderOfDevice <> "" Then
                EnterFromOrder = strOrderOfDevice
            End If

            If tblCommand1("SELECT top 1 fldKodOrder FROM tblSprOrder WHERE fldKodOrder='" & Replace(EnterFromOrder, "'", "''") & "' ") <> "" Then
                ok = True
            ElseIf MsgShow(Me, s71, 1, s2) Then
                ok = True
            End If

            If ok Then

                ' StrKodOrder goes into the dialog with the current code, and its value after the
                ' dialog closes is what gets written.
                StrKodOrder = EnterFromOrder
                EnableSeleOrder = True
                Using frmSele As New frmShowOrder
                    frmSele.ShowDialog(Me)
                End Using
                If EnableSeleOrder And Not (StrKodOrder = "xxx") Then
                    tblCommand("UPDATE tblDevice SET fldKodOrder='" & Replace(StrKodOrder, "'", "''") & _
                        "' WHERE fldKodDevice='" & Replace(CStr(lsv.SelectedItems(0).Tag), "'", "''") & "' ")
                End If

            End If

        End If

    End Sub

    Private Sub lsv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lsv.KeyDown
        If e.KeyCode = Keys.F5 Then
            refr()
        End If

    End Sub

    ''' <summary>
    ''' Deletes the selected device after confirmation, refusing while another device points to it
    ''' through fldKodDevice1 (s53) or tblMotionOutlay has rows for it (s54). Otherwise it removes
    ''' the device row and its dependent rows table by table, then removes the item from the list
    ''' without a reload.
    ''' </summary>
    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
        If lsv.SelectedItems.Count > 0 Then
            If MsgShow(Me, s3, 1, s2) Then
                If tblCommand1("SELECT top 1 fldKodDevice FROM tblDevice WHERE fldKodDevice1='" & Replace(CStr(lsv.SelectedItems(0).Tag), "'", "''") & "' ") <> "" Then

                    MsgShow(Me, s53, 0, s2)
                ElseIf tblCommand1("select top 1 fldKodMotion from tblMotionOutlay where fldKodDevice='" & Replace(CStr(lsv.SelectedItems(0).Tag), "'", "''") & "' ") <> "" Then
                    MsgShow(Me, s54, 0, s2)
                Else
                    sc.CommandText = "delete from tblDevice where fldKodDevice='" & Replace(CStr(lsv.SelectedItems(0).Tag), "'", "''") & "' "
                    ' Each delete reopens the shared connection only if it is closed, so the
                    ' commands can run in sequence on one connection.
                    If sc.Connection.State = ConnectionState.Closed Then sc.Connection.Open()
                    sc.ExecuteNonQuery()

                    sc.CommandText = "delete from tblMotionOutlay where fldKodDevice='" & Replace(CStr(lsv.SelectedItems(0).Tag), "'", "''") & "' "
                    If sc.Connection.State = ConnectionState.Closed Then sc.Connection.Open()
                    sc.ExecuteNonQuery()

                    sc.CommandText = "delete from tblHistoryMove where fldKodDevice='" & Replace(CStr(lsv.SelectedItems(0).Tag), "'", "''") & "' "
                    If sc.Connection.State = ConnectionState.Closed Then sc.Connection.Open()
                    sc.ExecuteNonQuery()

                    sc.CommandText = "delete from tblDeviceMolPeople where fldKodDevice='" & Replace(CStr(lsv.SelectedItems(0).Tag), "'", "''") & "' "
                    If sc.Connection.State = ConnectionState.Closed Then sc.Connection.Open()
                    sc.ExecuteNonQuery()

                    sc.CommandText = "delete from tblDeviceServicePeople where fldKodDevice='" & Replace(CStr(lsv.SelectedItems(0).Tag), "'", "''") & "' "
                    If sc.Connection.State = ConnectionState.Closed Then sc.Connection.Open()
                    sc.ExecuteNonQuery()

                    If TypeOfVersion = "0" Then '0-MSAcess 1-SQL

                        ' The service people and works of each service record are found through
                        ' EXISTS on tblHistoryService, so these deletes must run before
                        ' tblHistoryService rows go; afterwards the EXISTS would match nothing and
                        ' the rows would remain.
                        sc.CommandText = "delete tblHistoryServicePeople.* from tblHistoryServicePeople where exists (select * from tblHistoryService where tblHistoryService.fldKodHistory=tblHistoryServicePeople.fldKodHistory and tblHistoryService.fldKodDevice='" & Replace(CStr(lsv.SelectedItems(0).Tag), "'", "''") & "' ) "
                        If sc.Connection.State = ConnectionState.Closed Then sc.Connection.Open()
                        sc.ExecuteNonQuery()

                        sc.CommandText = "delete tblWorks.* from tblWorks where exists (select * from tblHistoryService where tblHistoryService.fldKodHistory=tblWorks.fldKodHistory and tblHistoryService.fldKodDevice='" & Replace(CStr(lsv.SelectedItems(0).Tag), "'", "''") & "' ) "
                        If sc.Connection.State = ConnectionState.Closed Then sc.Connection.Open()
                        sc.ExecuteNonQuery()
                    End If

                    sc.CommandText = "delete from tblHistoryService where fldKodDevice='" & Replace(CStr(lsv.SelectedItems(0).Tag), "'", "''") & "' "
                    If sc.Connection.State = ConnectionState.Closed Then sc.Connection.Open()
                    sc.ExecuteNonQuery()

                    If TypeOfVersion = "0" Then '0-MSAcess 1-SQL
                        ' For the same reason as the service records, plan people are removed
                        ' before their tblPlanService rows, since the EXISTS needs those rows to
                        ' find them.
                        sc.CommandText = "DELETE  tblPlanServicePeople.*  FROM  tblPlanServicePeople WHERE exists (select * from  tblPlanService where tblPlanService.fldKodPlan=tblPlanServicePeople.fldKodPlan and  tblPlanService.fldKodDevice='" & Replace(CStr(lsv.SelectedItems(0).Tag), "'", "''") & "' )"
                        If sc.Connection.State = ConnectionState.Closed Then sc.Connection.Open()
                        sc.ExecuteNonQuery()

                    End If

                    sc.CommandText = "delete from tblPlanService where fldKodDevice='" & Replace(CStr(lsv.SelectedItems(0).Tag), "'", "''") & "' "
                    If sc.Connection.State = ConnectionState.Closed Then sc.Connection.Open()
                    sc.ExecuteNonQuery()

                    '-----------------refresh---------------------------
                    Dim z As Integer = lsv.SelectedItems(0).Index
                    ' z keeps the removed item's index, and after Remove the next item moves into
                    ' it. Example: with 5 items and the last (index 4) removed, 4 > 3, so index 3,
                    ' the new last item, is selected; an empty list selects nothing.
                    lsv.SelectedItems(0).Remove()

                    If z <= lsv.Items.Count - 1 Then
                        lsv.Items.Item(z).Selected = True
                    ElseIf lsv.Items.Count > 0 Then

                        lsv.Items.Item(lsv.Items.Count - 1).Selected = True

                    End If
                    lsv.Select()

                End If
            End If
        End If
    End Sub
End Class
