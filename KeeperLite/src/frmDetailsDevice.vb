' Edits a single device record: construction fills the lookup combo boxes, loads the device row
' and its linked responsible and service people, and the buttons then save the row or add and
' remove people links. Each lookup combo box is paired with a code array, so item i in the box
' holds the code at slot i of its array. The lookups are loaded into the shared dataset ds before
' the device row, because each lookup load clears ds. The adapters and the connection are created
' only when TypeOfVersion is "0". Saving writes the device row only; adding or removing a person
' writes to the database at once.
Imports System.Data.OleDb


Public Class frmDetailsDevice

    ''' <summary>
    ''' Code arrays that run in parallel with the combo boxes: slot i holds the key of item i.
    ''' arrSupp has 2,000,001 slots and the others 200,001, so a lookup list with more rows than
    ''' that overflows its array in fillCmb.
    ''' </summary>
    Private arrSupp(2000000) As String
    Private arrState(200000) As String
    Private arrDriver(200000) As String
    Private arrLiquidate(200000) As String
    Private arrPlacing(200000) As String
    Private arrAdd(200000) As String
    Private arrPayer(200000) As String

    'объявляем объект для работы с данными
    Private sdaMol As OleDbDataAdapter
    Private sdaMolX As OleDbDataAdapter
    Private cbMol As OleDbCommandBuilder
    Dim dsMol As New DataSet
    'объявляем объект для работы с данными
    Private sdaService As OleDbDataAdapter
    Private sdaServiceX As OleDbDataAdapter
    Private cbService As OleDbCommandBuilder
    ' для таблицы
    Private iml1, iml2 As ImageList
    'Выделение текущего элемента 
    Private mySelectedNode, mySelectedNode1 As TreeNode

    ''' <summary>
    ''' Message texts for the dialogs; init_comp replaces them with English when Lang is "2".
    ''' </summary>
    Dim s2 As String = "Внимание ..."
    Dim s3 As String = "Вы не выбрали модель устройства."
    Dim s4 As String = "Вы действительно хотите сохранить изменения?"
    Dim s5 As String = "Запись будет удалена. Вы уверены?"

    ''' <summary>
    ''' Tree node that carries a Kode string, which starts as "xxx".
    ''' </summary>
    Class tAdd
        Inherits TreeNode

        Public Kode As String = "xxx"

    End Class

    'объявляем конекшн к базе
    Dim c As OleDbConnection
    Dim da, da1 As OleDbDataAdapter
    Dim cm, cm1 As OleDbCommandBuilder
    Dim ds As New DataSet, dr, dr1 As DataRow
    ''' <summary>
    ''' Permission flags returned by Access for the device table and the two people-link tables;
    ''' they decide which save, add and delete buttons are shown.
    ''' </summary>
    Dim fffDevice, fffMol, fffService As Boolean

    ''' <summary>
    ''' Field initializers run when the form is built, so the form keeps the device code it was
    ''' opened with even if a dialog opened from here later changes the global strKodDevice.
    ''' </summary>
    Dim StrKodDeviceF As String = strKodDevice

    ''' <summary>
    ''' InitializeComponent must come first, because init_comp reads and writes the designer
    ''' controls.
    ''' </summary>
    Public Sub New()
        Call InitializeComponent()
        Call init_comp()
    End Sub

    Private Sub init_comp()
        Me.Cursor = Cursors.WaitCursor
        ' The progress bar is set to a 0–100 range and moved forward at fixed steps as each
        ' loading stage finishes.
        InitPgr(100)
        SetPgr(3)
        If Lang = "2" Then
            s2 = s_err2
            s3 = "You have not chosen model of the device."
            s4 = "You really want to keep changes?"
            s5 = "The record will be deleted. Are you sure?"
            Me.Text = "Data on the device"
            ToolTip1.ToolTipTitle = "Purpose of the button"
            ToolTip1.SetToolTip(Button1, "To choose type, model of the device")
            ToolTip1.SetToolTip(Button2, "Search of serial number")
            ToolTip1.SetToolTip(Button3, "Search of inventory number")
            ToolTip1.SetToolTip(Button21, "Search in the list")
            ToolTip1.SetToolTip(Button10, "Search in the list")
            ToolTip1.SetToolTip(Button24, "Search in the list")
            ToolTip1.SetToolTip(Button25, "Search in the list")
            ToolTip1.SetToolTip(Button26, "Search in the list")
            ToolTip1.SetToolTip(Button27, "Search in the list")
            ToolTip1.SetToolTip(Button35, "To add record")
            ToolTip1.SetToolTip(Button38, "To add record")
            ToolTip1.SetToolTip(Button36, "To delete record")
            ToolTip1.SetToolTip(Button37, "To delete record")
            btnSave.Text = "Save data"
            btnCancel.Text = "Cancelling"
            Label1.Text = "Type"
            Label2.Text = "Model"
            Label32.Text = "Delivery date"
            Label4.Text = "Serial number"
            Label5.Text = "Inventory number"
            Label23.Text = "The employee made placing"
            Label22.Text = "Date of placing"
            Label6.Text = "Account number"
            Label7.Text = "Date"
            Label8.Text = "Invoice number"
            Label9.Text = "Date"
            Label10.Text = "Payment"
            Label11.Text = "Date"
            Label16.Text = "Price"
            Label24.Text = "Reason of placing"
            Label3.Text = "Supplier"
            Label35.Text = "Addition"
            Label26.Text = "Rate of exchange"
            Label34.Text = "Payer"
            Label17.Text = "Device status"
            Label18.Text = "Characteristic of driver"
            Label29.Text = "Price on rate"
            Label25.Text = "Periodicity of service"
            Label21.Text = "Reason of liquidation"
            Label28.Text = "Warehouse"
            Label27.Text = "Price1"
            Label19.Text = "Date of making"
            Label20.Text = "Date of liquidation"
            Label12.Text = "Warranty card"
            Label13.Text = "Date"
            Label14.Text = "Warranty period"
            Label15.Text = "Warranty up to"
            Label31.Text = "Price2"
            Label30.Text = "Note"
            ckbKompl.Text = "Contains components"
            ckbMove.Text = "To keep history of movings"
            ckbRas.Text = "There can be account materials"
            GroupBox3.Text = " Responsible employees "
            GroupBox6.Text = " Service employees "
        End If
        SetPgr(5)
        ' Buttons for tables the user may not change are hidden, not disabled.
        fffDevice = Access("tblDevice")
        fffMol = Access("tblDeviceMolPeople")
        fffService = Access("tblDeviceServicePeople")
        btnSave.Visible = fffDevice
        Button35.Visible = fffMol
        Button36.Visible = fffMol
        Button38.Visible = fffService
        Button37.Visible = fffService
        iml1 = New System.Windows.Forms.ImageList
        iml2 = New System.Windows.Forms.ImageList
        trvMol.ImageList = iml1
        trvService.ImageList = iml2

        ' The type and model come from globals set by the caller; the Tag holds the trimmed code
        ' that btnSave writes back.
        txtType.Text = strTextType
        txtType.Tag = strKodType.Trim
        txtModel.Text = strTextModel
        txtModel.Tag = strKodModel.Trim

        ' Stays False unless btnSave runs, so the caller can tell whether the record was saved.
        enable_Device = False
        SetPgr(10)
        ' Defaults for a form whose device row is not found; a loaded row overwrites them below.
        txtDatePost.Value = Today.ToShortDateString
        txtInvNom.Text = EmptyString
        txtSerNom.Text = EmptyString
        txtDatePlacing.Value = Today.ToShortDateString
        txtBillNom.Text = EmptyString
        Set_RecDate(EmptyString, txtBillDate)
        txtPrice.Text = 0
        txtFioPlacing.Text = EmptyString
        txtPayNom.Text = EmptyString
        Set_RecDate(EmptyString, txtPayDate)
        txtCourseU.Text = 0
        txtWayBillNom.Text = EmptyString
        Set_RecDate(EmptyString, txtWayBillDate)
        txtPriceU.Text = 0
        txtGarNom.Text = EmptyString
        Set_RecDate(EmptyString, txtGarDate)
        txtGarPeriod.Text = EmptyString
        txtGarTo.Value = Today.ToShortDateString
        txtProf.Text = EmptyString
        Set_RecDate(EmptyString, txtMakeDate)
        Set_RecDate(EmptyString, txtLiquidate)
        txtDepot.Text = EmptyString
        SetPgr(20)

        txtPrice2.Text = 0
        txtPrice3.Text = 0

        ' All these text boxes share one Leave handler.
        AddHandler txtSerNom.Leave, AddressOf RefrTxt
        AddHandler txtInvNom.Leave, AddressOf RefrTxt
        AddHandler txtBillNom.Leave, AddressOf RefrTxt
        AddHandler txtFioPlacing.Leave, AddressOf RefrTxt
        AddHandler txtPayNom.Leave, AddressOf RefrTxt
        AddHandler txtWayBillNom.Leave, AddressOf RefrTxt
        AddHandler txtGarNom.Leave, AddressOf RefrTxt
        AddHandler txtGarPeriod.Leave, AddressOf RefrTxt
        AddHandler txtProf.Leave, AddressOf RefrTxt
        AddHandler txtNote.Leave, AddressOf RefrTxt

        If TypeOfVersion = "0" Then
            c = New OleDbConnection(S_Con)
            da = New OleDbDataAdapter("select * from tblSprPlacing ", c)
            ' The command builder is bound to da, whose select text fillCmb later swaps for each
            ' lookup query.
            cm = New OleDbCommandBuilder(da)
        End If
        SetPgr(30)
        ' These lookup loads must run before tblDevice is filled: each fillCmb call starts with
        ' ds.Clear, which would also empty the device row.
        fillCmb(cmbPlacing, arrPlacing, "select fldName, fldKodPlacing from tblSprPlacing order by fldName", "fldName", "fldKodPlacing")
        fillCmb(cmbSupp, arrSupp, "select fldName, fldKodSupplier from tblSprSupplier order by fldName", "fldName", "fldKodSupplier")
        fillCmb(cmbPayer, arrPayer, "select fldName, fldKodFirm from tblSprFirm order by fldName", "fldName", "fldKodFirm")
        fillCmb(cmbState, arrState, "select fldName, fldKodState from tblSprState order by fldName", "fldName", "fldKodState")
        fillCmb(cmbAdd, arrAdd, "select fldNameDop, fldKodAdd from tblSprDop order by fldNameDop", "fldNameDop", "fldKodAdd")
        fillCmb(cmbDriver, arrDriver, "select fldName, fldKodDriver from tblSprDriver order by fldName", "fldName", "fldKodDriver")
        fillCmb(cmbLiquidate, arrLiquidate, "select fldName, fldKodLiquidate from tblSprLiquidate order by fldName", "fldName", "fldKodLiquidate")
        SetPgr(40)
        If TypeOfVersion = "0" Then
            ' The parameter is the code captured in StrKodDeviceF, so at most the one matching
            ' device row is loaded.
            da1 = New OleDbDataAdapter("select * from tblDevice where fldKodDevice=? ", c)
            da1.SelectCommand.Parameters.AddWithValue("@kod", StrKodDeviceF)
            cm1 = New OleDbCommandBuilder(da1)
            ' FillSchema brings the table's key from the source, which the command builder needs
            ' to create the update command that btnSave relies on.
            da1.FillSchema(ds, SchemaType.Source, "tblDevice")
            da1.Fill(ds, "tblDevice")
        End If
        SetPgr(50)
        ' When no row matches, the defaults set above stay in the controls.
        If ds.Tables("tblDevice").Rows.Count > 0 Then
            dr1 = ds.Tables("tblDevice").Rows(0)
            Set_RecDate(loadText(dr1, "fldDatePost"), txtDatePost)
            txtInvNom.Text = loadText(dr1, "fldInvNom")
            txtSerNom.Text = loadText(dr1, "fldSerNom")
            Set_RecDate(loadText(dr1, "fldDatePlacing"), txtDatePlacing)
            txtBillNom.Text = loadText(dr1, "fldBillNom")
            Set_RecDate(loadText(dr1, "fldBillDate"), txtBillDate)
            ' Price and rate fields are copied straight from the row rather than through loadText
            ' like the text fields.
            txtPrice.Text = dr1("fldPrice")
            txtPrice2.Text = dr1("fldPrice2")
            txtPrice3.Text = dr1("fldPrice3")
            txtFioPlacing.Text = loadText(dr1, "fldFioPlacing")
            txtPayNom.Text = loadText(dr1, "fldPayNom")
            Set_RecDate(loadText(dr1, "fldPayDate"), txtPayDate)
            txtCourseU.Text = dr1("fldCourseU")
            txtWayBillNom.Text = loadText(dr1, "fldWayBillNom")
            Set_RecDate(loadText(dr1, "fldWayBillDate"), txtWayBillDate)
            txtPriceU.Text = dr1("fldPriceU")
            txtGarNom.Text = loadText(dr1, "fldGarNom")
            Set_RecDate(loadText(dr1, "fldGarDate"), txtGarDate)
            txtGarPeriod.Text = loadText(dr1, "fldGarPeriod")
            Set_RecDate(loadText(dr1, "fldGarTo"), txtGarTo)
            txtProf.Text = loadText(dr1, "fldProf")
            Set_RecDate(loadText(dr1, "fldMakeDate"), txtMakeDate)
            Set_RecDate(loadText(dr1, "fldLiquidate"), txtLiquidate)
            ' Only the warehouse name is shown, found through a second query with the stored code
            ' quoted by SqlText; btnSave does not write fldKodDepot, so the warehouse cannot be
            ' changed here.
            txtDepot.Text = tblCommand1("select fldName from tblSprDepot where fldKodDepot='" & SqlText(dr1("fldKodDepot")) & "' ")
            txtNote.Text = loadText(dr1, "fldNote")
            ckbKompl.Checked = dr1("fldKompl")
            ckbMove.Checked = dr1("fldHistoryMove")
            ckbRas.Checked = dr1("fldRas")
        End If
        SetPgr(60)
        If TypeOfVersion = "0" Then
            ' Joined query for display only: each link row comes with the person's name, position,
            ' address and phone, and the link key that later becomes the node Tag.
            sdaMolX = New OleDbDataAdapter("select tblDeviceMolPeople.fldKodDeviceMolPeople, tblDeviceMolPeople.fldKodPeopleM, tblSprPeople.fldFio, tblSprPeople.fldDol, tblSprPeople.fldAdr, tblSprPeople.fldPhone from tblDeviceMolPeople, tblSprPeople where tblDeviceMolPeople.fldKodPeopleM=tblSprPeople.fldKodPeople and tblDeviceMolPeople.fldKodDevice=? ", c)
            sdaMolX.SelectCommand.Parameters.AddWithValue("@kod", StrKodDeviceF)
            sdaMolX.Fill(dsMol, "tblDeviceMol")

            ' Used for its schema and as the adapter that inserts new link rows; the one row it
            ' fetches is cleared before a row is added in Button35_Click.
            sdaMol = New OleDbDataAdapter("select top 1 * from tblDeviceMolPeople ", c)
            cbMol = New OleDbCommandBuilder(sdaMol)
            sdaMol.FillSchema(dsMol, SchemaType.Source, "tblDeviceMolPeople")
            sdaMol.Fill(dsMol, "tblDeviceMolPeople")
            SetPgr(70)
            sdaServiceX = New OleDbDataAdapter("select tblDeviceServicePeople.fldKodPeopleV, tblDeviceServicePeople.fldKodDeviceServicePeople, tblSprPeople.fldFio, tblSprPeople.fldDol, tblSprPeople.fldAdr, tblSprPeople.fldPhone from tblDeviceServicePeople,tblSprPeople where tblDeviceServicePeople.fldKodPeopleV=tblSprPeople.fldKodPeople and tblDeviceServicePeople.fldKodDevice=? ", c)
            sdaServiceX.SelectCommand.Parameters.AddWithValue("@kod", StrKodDeviceF)
            sdaServiceX.Fill(dsMol, "tblDeviceService")

            ' Same pattern as the responsible table: a display join above and an insert adapter
            ' here.
            sdaService = New OleDbDataAdapter("select top 1 * from tblDeviceServicePeople  ", c)
            cbService = New OleDbCommandBuilder(sdaService)
            sdaService.FillSchema(dsMol, SchemaType.Source, "tblDeviceServicePeople")
            sdaService.Fill(dsMol, "tblDeviceServicePeople")
        End If
        SetPgr(80)
        ' Runs after fillCmb so that the combo boxes and arrays exist when the stored codes are
        ' matched to them.
        If ds.Tables("tblDevice").Rows.Count > 0 Then
            set_cmb()
        End If
        Dim r As DataRow
        ' Both trees use one image at index 0, which every node below uses.
        iml1.Images.Add(pct4.Image)
        iml2.Images.Add(pct4.Image)
        SetPgr(90)
        For Each r In dsMol.Tables("tblDeviceMol").Rows
            ' The node keeps the person code twice, in KodPeople and in KodPeopleM, and its Tag
            ' keeps the link row key that Button36_Click deletes by.
            Dim a As New MTr
            a.KodPeople = r("fldKodPeopleM")
            a.SetString(r)
            a.KodPeopleM = r("fldKodPeopleM")
            a.ImageIndex = 0
            a.SelectedImageIndex = 0
            a.Tag = r("fldKodDeviceMolPeople")
            trvMol.Nodes.Add(a)
        Next r
        SetPgr(100)
        For Each r In dsMol.Tables("tblDeviceService").Rows
            Dim a As New MTr
            ' Service nodes store the person code in KodPeopleV instead of KodPeopleM;
            ' Button38_Click reads it from there.
            a.KodPeople = r("fldKodPeopleV")
            a.SetString(r)
            a.KodPeopleV = r("fldKodPeopleV")
            a.ImageIndex = 0
            a.SelectedImageIndex = 0
            a.Tag = r("fldKodDeviceServicePeople")
            trvService.Nodes.Add(a)
        Next r
        Me.Cursor = Cursors.Default
        ClearPgr()
    End Sub

    ''' <summary>
    ''' Fills a combo box and its code array from a two-column query. For example, rows
    ''' ("Alpha","01") and ("Beta","02") add items Alpha and Beta, set arr(0)="01" and arr(1)="02",
    ''' and select index 0. An empty result disables the box and leaves the array as it was. Items
    ''' are appended, never cleared, so a second call on the same box would duplicate them.
    ''' </summary>
    Private Sub fillCmb(ByRef cmb As ComboBox, ByRef arr() As String, ByVal sc As String, ByVal sNF As String, ByVal sK As String)
        Dim ii As Integer
        Try
            ' The error from Clear is swallowed so the load goes on.
            ds.Clear()
        Catch ex As Exception

        End Try
        If TypeOfVersion = "0" Then
            da.SelectCommand.CommandText = sc
            ' An unnamed Fill goes into the dataset's default table; since the lookups run before
            ' tblDevice is added, that table is ds.Tables(0).
            da.Fill(ds)
        End If
        If ds.Tables(0).Rows.Count > 0 Then
            ii = 0
            ' The loop variable is the form field dr1, so after the loop dr1 no longer holds the
            ' device row; set_cmb reloads it.
            For Each dr1 In ds.Tables(0).Rows
                cmb.Items.Add(dr1(sNF))
                arr(ii) = dr1(sK)
                ii = ii + 1
            Next dr1
            cmb.SelectedIndex = 0
        Else
            cmb.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Moves each lookup combo box to the code stored in the device row.
    ''' </summary>
    Private Sub set_cmb()
        If ds.Tables("tblDevice").Rows.Count > 0 Then
            dr1 = ds.Tables("tblDevice").Rows(0)
            Call set_index(arrSupp, dr1("fldKodSupplier"), cmbSupp)
            Call set_index(arrState, dr1("fldKodState"), cmbState)
            Call set_index(arrDriver, dr1("fldKodDriver"), cmbDriver)
            Call set_index(arrLiquidate, dr1("fldKodLiquidate"), cmbLiquidate)
            Call set_index(arrPlacing, dr1("fldKodPlacing"), cmbPlacing)
            Call set_index(arrPayer, dr1("fldKodPayer"), cmbPayer)
            Call set_index(arrAdd, dr1("fldKodAdd"), cmbAdd)
        End If
    End Sub

    ''' <summary>
    ''' Linear search for kod in m_s. It stops at the end of the array, at the combo's item count,
    ''' or at the first empty slot. On a match it selects that index; otherwise it selects index 0.
    ''' For example, with m_s = {"01","02",Nothing}, kod "02" selects 1 and kod "09" selects 0. An
    ''' empty combo is left alone.
    ''' </summary>
    Private Sub set_index(ByVal m_s() As String, ByVal kod As String, ByRef cmb As ComboBox)
        If cmb.Items.Count > 0 Then
            Dim i As Integer = 0
            While i <= m_s.Length - 1 AndAlso i < cmb.Items.Count AndAlso m_s(i) IsNot Nothing
                If m_s(i) = kod Then
                    cmb.SelectedIndex = i
                    Exit Sub
                End If
                i = i + 1
            End While
            cmb.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a quoted SQL literal; O'Neil becomes
    ''' O''Neil. Convert.ToString turns Nothing and DBNull into an empty string.
    ''' </summary>
    Private Shared Function SqlText(ByVal v As Object) As String
        Return Convert.ToString(v).Replace("'", "''")
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Leaving the flag False tells the caller nothing was saved.
        enable_Device = False
        Me.Close()
    End Sub

    Private Sub txtPrice_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.Leave
        ' The result of test_int is ignored here, unlike in txtCourseU_Leave.
        test_int(txtPrice)
        ' Price on rate = price / exchange rate, rounded to 2 places; price 1000 at rate 3 gives
        ' 333.33. A zero rate leaves the previous value in place.
        If CDbl(txtCourseU.Text) <> 0 Then
            txtPriceU.Text = Math.Round(CDbl(txtPrice.Text) / CDbl(txtCourseU.Text), 2)
        End If
    End Sub

    Private Sub txtCourseU_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCourseU.Leave
        Dim b As Object
        b = test_int(txtCourseU)
        ' The price on rate is recalculated only when test_int accepts the new rate.
        If b = True Then
            If CDbl(txtCourseU.Text) <> 0 Then
                txtPriceU.Text = Math.Round(CDbl(txtPrice.Text) / CDbl(txtCourseU.Text), 2)
            End If
        End If
    End Sub

    Private Sub txtPriceU_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPriceU.Leave
        test_int(txtPriceU)
    End Sub

    ''' <summary>
    ''' Passes the current type and model to the model dialog through globals; the dialog reports a
    ''' choice by setting enable_SelectModel. Both flags are reset afterwards so later dialogs start
    ''' clean.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Cursor = Cursors.WaitCursor
        enable_SelectModel = False
        enable_Model = True
        strKodType = txtType.Tag
        strKodModel = txtModel.Tag
        Using f As New frmSprModelNew
            f.ShowDialog(Me)
        End Using
        If enable_SelectModel Then
            txtType.Text = strTextType
            txtType.Tag = strKodType
            txtModel.Text = strTextModel
            txtModel.Tag = strKodModel
        Else
            MsgShow(Me, s3, 0, s2)
        End If
        enable_SelectModel = False
        enable_Model = False
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the device list filtered by the current serial number. The date range is set to d_Def
    ''' through today, and the same quote-escaped condition goes into the first three where clauses;
    ''' the other two are emptied.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Cursor = Cursors.WaitCursor
        d_x1 = d_Def
        d_x2 = Today
        d_x1_r = d_Def
        d_x2_r = Today
        s_where1 = " and tbldevice.fldsernom='" & txtSerNom.Text.Trim.Replace("'", "''") & "' "
        s_where2 = " and tbldevice.fldsernom='" & txtSerNom.Text.Trim.Replace("'", "''") & "' "
        s_where3 = " and tbldevice.fldsernom='" & txtSerNom.Text.Trim.Replace("'", "''") & "' "
        s_where4 = ""
        s_where5 = ""
        StrKodOrder = "xxx"
        PEnableGar = False
        Using frm As New frmList
            frm.ShowDialog(Me)
        End Using
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same as Button2_Click, but filters on the inventory number.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Cursor = Cursors.WaitCursor
        d_x1 = d_Def
        d_x2 = Today
        d_x1_r = d_Def
        d_x2_r = Today
        s_where1 = " and tbldevice.fldinvnom='" & txtInvNom.Text.Trim.Replace("'", "''") & "' "
        s_where2 = " and tbldevice.fldinvnom='" & txtInvNom.Text.Trim.Replace("'", "''") & "' "
        s_where3 = " and tbldevice.fldinvnom='" & txtInvNom.Text.Trim.Replace("'", "''") & "' "
        s_where4 = ""
        s_where5 = ""
        StrKodOrder = "xxx"
        PEnableGar = False
        Using frm As New frmList
            frm.ShowDialog(Me)
        End Using
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Selects the node under the pointer on any mouse button, so the add and delete buttons act on
    ''' the node that was clicked.
    ''' </summary>
    Private Sub trv1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trvMol.MouseDown
        mySelectedNode = trvMol.GetNodeAt(e.X, e.Y)
        If mySelectedNode IsNot Nothing Then
            trvMol.SelectedNode = mySelectedNode
            trvMol.Select()
        End If
    End Sub

    Private Sub trv2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trvService.MouseDown
        mySelectedNode1 = trvService.GetNodeAt(e.X, e.Y)
        If mySelectedNode1 IsNot Nothing Then
            trvService.SelectedNode = mySelectedNode1
            trvService.Select()
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If MsgShow(Me, s4, 1, s2) Then
            Try
                ' Clears the dataset and reloads the device row, so the changes are written onto a
                ' fresh copy of the row rather than the one loaded when the form opened.
                ds.Clear()
            Catch ex As Exception

            End Try
            If TypeOfVersion = "0" Then
                da1.SelectCommand.CommandText = "select * from tblDevice where fldKodDevice=? "
                ' Clearing the parameters first keeps the parameter list from growing on each
                ' save.
                da1.SelectCommand.Parameters.Clear()
                da1.SelectCommand.Parameters.AddWithValue("@kod", StrKodDeviceF)
                da1.Fill(ds, "tblDevice")
            End If
            If ds.Tables("tblDevice").Rows.Count > 0 Then
                dr = ds.Tables("tblDevice").Rows(0)
                dr("fldDatePost") = Add_RecDate(txtDatePost)
                dr("fldInvNom") = txtInvNom.Text
                dr("fldSerNom") = txtSerNom.Text
                dr("fldDatePlacing") = Add_RecDate(txtDatePlacing)
                dr("fldBillNom") = txtBillNom.Text
                dr("fldBillDate") = Add_RecDate(txtBillDate)
                dr("fldPrice") = txtPrice.Text
                dr("fldPrice2") = txtPrice2.Text
                dr("fldPrice3") = txtPrice3.Text
                dr("fldFioPlacing") = txtFioPlacing.Text
                dr("fldPayNom") = txtPayNom.Text
                dr("fldPayDate") = Add_RecDate(txtPayDate)
                dr("fldCourseU") = txtCourseU.Text
                dr("fldWayBillNom") = txtWayBillNom.Text
                dr("fldWayBillDate") = Add_RecDate(txtWayBillDate)
                dr("fldPriceU") = txtPriceU.Text
                dr("fldGarNom") = txtGarNom.Text
                dr("fldGarDate") = Add_RecDate(txtGarDate)
                dr("fldGarPeriod") = txtGarPeriod.Text
                dr("fldGarTo") = Add_RecDate(txtGarTo)
                dr("fldProf") = txtProf.Text
                dr("fldMakeDate") = Add_RecDate(txtMakeDate)
                dr("fldLiquidate") = Add_RecDate(txtLiquidate)
                dr("fldKompl") = ckbKompl.Checked
                dr("fldHistoryMove") = ckbMove.Checked
                dr("fldRas") = ckbRas.Checked
                ' The selected index is turned back into a code through the parallel array; a
                ' combo with no selection leaves the stored code unchanged.
                If cmbPlacing.SelectedIndex >= 0 Then dr("fldKodPlacing") = arrPlacing(cmbPlacing.SelectedIndex)
                If cmbSupp.SelectedIndex >= 0 Then dr("fldKodSupplier") = arrSupp(cmbSupp.SelectedIndex)
                If cmbPayer.SelectedIndex >= 0 Then dr("fldKodPayer") = arrPayer(cmbPayer.SelectedIndex)
                If cmbState.SelectedIndex >= 0 Then dr("fldKodState") = arrState(cmbState.SelectedIndex)
                If cmbAdd.SelectedIndex >= 0 Then dr("fldKodAdd") = arrAdd(cmbAdd.SelectedIndex)
                If cmbDriver.SelectedIndex >= 0 Then dr("fldKodDriver") = arrDriver(cmbDriver.SelectedIndex)
                If cmbLiquidate.SelectedIndex >= 0 Then dr("fldKodLiquidate") = arrLiquidate(cmbLiquidate.SelectedIndex)
                ' Type and model codes come from the Tags that Button1_Click may have changed.
                dr("fldKodType") = txtType.Tag
                dr("fldKodModel") = txtModel.Tag
                If TypeOfVersion = "0" Then
                    update_table(ds, da1, "tblDevice", "fldKodDevice", dr, True, 1)
                End If
            End If
            ' Set True whenever the save is confirmed, including when no device row was found to
            ' update.
            enable_Device = True
            Me.Close()
        End If
    End Sub

    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        ' Each of these buttons passes the lookup table, its key and name columns, and the
        ' matching combo box and code array to ShowSprX.
        ShowSprX("tblSprPlacing", "fldKodPlacing", "fldName", Me, cmbPlacing, arrPlacing)
    End Sub

    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        ShowSprX("tblSprDop", "fldKodAdd", "fldNameDop", Me, cmbAdd, arrAdd)
    End Sub

    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click
        ShowSprX("tblSprState", "fldKodState", "fldName", Me, cmbState, arrState)
    End Sub

    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click
        ShowSprX("tblSprDriver", "fldKodDriver", "fldName", Me, cmbDriver, arrDriver)
    End Sub

    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click
        ShowSprX("tblSprLiquidate", "fldKodLiquidate", "fldName", Me, cmbLiquidate, arrLiquidate)
    End Sub

    ''' <summary>
    ''' Adds a responsible person. The selected node's person is passed in as strKodPeople so the
    ''' dialog can start on it; with an empty tree the marker "xxx" is passed. If the tree has nodes
    ''' but none is selected, strKodPeople keeps whatever value it last had.
    ''' </summary>
    Private Sub Button35_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button35.Click
        Dim a As DataRow, s_kod_date As String = ""
        enable_SelectPeople = False
        trvMol.Select()
        If trvMol.GetNodeCount(True) > 0 Then
            If trvMol.SelectedNode IsNot Nothing Then
                strKodPeople = DirectCast(trvMol.SelectedNode, MTr).KodPeopleM
                s_kod_date = strKodPeople
            End If
        Else
            strKodPeople = "xxx"
        End If
        Using frm As New frmShowPeople
            frm.ShowDialog(Me)
        End Using
        Me.Refresh()
        If enable_SelectPeople Then
            ' A row is inserted only when a person was chosen, it is not the one that was
            ' preselected, and no link for this device and person exists yet. VB's And evaluates
            ' every part, so the existence query runs even when an earlier test already failed.
            If strKodPeople <> "xxx" And strKodPeople <> s_kod_date And tblCommand1("select fldKodDeviceMolPeople from tblDeviceMolPeople where fldKodPeopleM='" & SqlText(strKodPeople) & "' and fldKodDevice='" & SqlText(StrKodDeviceF) & "' ") = "" Then
                Dim s_kod As String
                Try
                    ' Emptying the insert table first means the update sends only the new row.
                    dsMol.Tables("tblDeviceMolPeople").Rows.Clear()
                Catch ex As Exception

                End Try
                a = dsMol.Tables("tblDeviceMolPeople").NewRow
                add_tmp(a, "fldKodDeviceMolPeople")
                a("fldKodPeopleM") = strKodPeople
                a("fldKodDevice") = StrKodDeviceF
                a("fldOperator") = user_fio
                add_Row(dsMol, a, "tblDeviceMolPeople", "fldKodDeviceMolPeople")
                If TypeOfVersion = "0" Then
                    update_table(dsMol, sdaMol, "tblDeviceMolPeople", "fldKodDeviceMolPeople", a, True, 1)
                End If
                ' The new link key is read after the update, which then finds the display data for
                ' the new link.
                s_kod = a("fldKodDeviceMolPeople")
                Try
                    dsMol.Tables("tblDeviceMol").Rows.Clear()
                Catch ex As Exception

                End Try
                If TypeOfVersion = "0" Then
                    ' The display query is narrowed to the new link key; the results replace the
                    ' rows in tblDeviceMol, and the node's Tag comes from s_kod.
                    sdaMolX.SelectCommand.CommandText = "select tblDeviceMolPeople.fldKodPeopleM, tblSprPeople.fldFio, tblSprPeople.fldAdr, tblSprPeople.fldDol, tblSprPeople.fldPhone  from tblDeviceMolPeople, tblSprPeople where tblDeviceMolPeople.fldKodPeopleM=tblSprPeople.fldKodPeople and tblDeviceMolPeople.fldKodDeviceMolPeople=? "
                    sdaMolX.SelectCommand.Parameters.Clear()
                    sdaMolX.SelectCommand.Parameters.AddWithValue("@kod", s_kod)
                    sdaMolX.Fill(dsMol, "tblDeviceMol")
                End If
                Dim b As New MTr
                If dsMol.Tables("tblDeviceMol").Rows.Count > 0 Then
                    a = dsMol.Tables("tblDeviceMol").Rows(0)
                    b.KodPeople = a("fldKodPeopleM")
                    b.SetString(a)
                    b.KodPeopleM = a("fldKodPeopleM")
                    b.Tag = s_kod
                    b.ImageIndex = 0
                    b.SelectedImageIndex = 0
                    trvMol.Nodes.Add(b)
                    trvMol.SelectedNode = b
                End If
            End If
            enable_SelectPlace = False
        End If
        trvMol.Select()
    End Sub

    ''' <summary>
    ''' Deletes the link in the database at once and removes the node; Cancel does not undo this.
    ''' </summary>
    Private Sub Button36_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button36.Click
        If trvMol.SelectedNode IsNot Nothing Then
            If MsgShow(Me, s5, 1, s2) Then
                Me.Refresh()
                tblCommand("delete from tblDeviceMolPeople where fldKodDeviceMolPeople='" & SqlText(trvMol.SelectedNode.Tag) & "' ")
                trvMol.SelectedNode.Remove()
                trvMol.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Service-people version of Button35_Click, using the KodPeopleV code, the service link table
    ''' and sdaService.
    ''' </summary>
    Private Sub Button38_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button38.Click
        Dim a As DataRow, s_kod_date As String = ""
        enable_SelectPeople = False
        trvService.Select()
        If trvService.GetNodeCount(True) > 0 Then
            If trvService.SelectedNode IsNot Nothing Then
                strKodPeople = DirectCast(trvService.SelectedNode, MTr).KodPeopleV
                s_kod_date = strKodPeople
            End If
        Else
            strKodPeople = "xxx"
        End If
        Using frm As New frmShowPeople
            frm.ShowDialog(Me)
        End Using
        Me.Refresh()
        If enable_SelectPeople Then
            ' Same three-way test as for responsible people, run against the service link table.
            If strKodPeople <> "xxx" And strKodPeople <> s_kod_date And tblCommand1("select fldKodDeviceServicePeople from tblDeviceServicePeople where fldKodPeopleV='" & SqlText(strKodPeople) & "' and fldKodDevice='" & SqlText(StrKodDeviceF) & "' ") = "" Then
                Dim s_kod As String
                Try
                    dsMol.Tables("tblDeviceServicePeople").Rows.Clear()
                Catch ex As Exception

                End Try
                a = dsMol.Tables("tblDeviceServicePeople").NewRow
                add_tmp(a, "fldKodDeviceServicePeople")
                a("fldKodPeopleV") = strKodPeople
                a("fldKodDevice") = StrKodDeviceF
                a("fldOperator") = user_fio
                add_Row(dsMol, a, "tblDeviceServicePeople", "fldKodDeviceServicePeople")
                If TypeOfVersion = "0" Then
                    update_table(dsMol, sdaService, "tblDeviceServicePeople", "fldKodDeviceServicePeople", a, True, 1)
                End If
                s_kod = a("fldKodDeviceServicePeople")
                Try
                    dsMol.Tables("tblDeviceService").Rows.Clear()
                Catch ex As Exception

                End Try
                If TypeOfVersion = "0" Then
                    sdaServiceX.SelectCommand.CommandText = "select tblDeviceServicePeople.fldKodPeopleV, tblSprPeople.fldFio, tblSprPeople.fldAdr, tblSprPeople.fldDol, tblSprPeople.fldPhone  from tblDeviceServicePeople, tblSprPeople where tblDeviceServicePeople.fldKodPeopleV=tblSprPeople.fldKodPeople and tblDeviceServicePeople.fldKodDeviceServicePeople=? "
                    sdaServiceX.SelectCommand.Parameters.Clear()
                    sdaServiceX.SelectCommand.Parameters.AddWithValue("@kod", s_kod)
                    sdaServiceX.Fill(dsMol, "tblDeviceService")
                End If
                Dim b As New MTr
                If dsMol.Tables("tblDeviceService").Rows.Count > 0 Then
                    a = dsMol.Tables("tblDeviceService").Rows(0)
                    b.KodPeople = a("fldKodPeopleV")
                    b.SetString(a)
                    b.KodPeopleV = a("fldKodPeopleV")
                    b.Tag = s_kod
                    b.ImageIndex = 0
                    b.SelectedImageIndex = 0
                    trvService.Nodes.Add(b)
                    trvService.SelectedNode = b
                End If
            End If
            enable_SelectPlace = False
        End If
        trvService.Select()
    End Sub

    ''' <summary>
    ''' The tree is focused first, and the selected node's Tag (the link key) is then deleted from
    ''' the database at once.
    ''' </summary>
    Private Sub Button37_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button37.Click
        trvService.Select()
        If trvService.SelectedNode IsNot Nothing Then
            If MsgShow(Me, s5, 1, s2) Then
                tblCommand("delete from tblDeviceServicePeople where fldKodDeviceServicePeople='" & SqlText(trvService.SelectedNode.Tag) & "' ")
                trvService.SelectedNode.Remove()
                trvService.Select()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only validated; unlike the main price, these prices do not feed the price-on-rate
    ''' calculation.
    ''' </summary>
    Private Sub txtPrice2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice2.Leave
        test_int(txtPrice2)
    End Sub

    Private Sub txtPrice3_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice3.Leave
        test_int(txtPrice3)
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ShowSprX("tblSprSupplier", "fldKodSupplier", "fldName", Me, cmbSupp, arrSupp)
    End Sub

    ''' <summary>
    ''' Closes the connection if it is still open and disposes the dataset.
    ''' </summary>
    Private Sub frmDetailsDevice_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If c.State = ConnectionState.Open Then c.Close()
        ds.Dispose()
    End Sub
End Class
