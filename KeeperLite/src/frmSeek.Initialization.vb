' Builds the device search form: it localizes the captions, fills the lookup combo boxes from
' reference tables and builds a type and model tree. The constructor runs init_comp, which calls
' fill_cmb once per lookup table while the progress bar steps from 3 to 100. Each fill_cmb call
' loads one combo with display names and stores the matching codes in a parallel array field, so a
' combo selection can be turned back into a code. fill_trv reads two grouped queries and nests
' each type's models under that type's node in trv1.
Imports System.Data.OleDb

Partial Public Class frmSeek
    Inherits KeeperLite.Parent

    ''' <summary>
    ''' s and ss are the leading entries that fill_cmb can put before the table rows. init_comp
    ''' overwrites both before any fill_cmb call, so the combos show text in the chosen language.
    ''' </summary>
    Dim s As String = "Все"
    Dim ss As String = "Не включать в запрос"
    ''' <summary>
    ''' These are code arrays for the combos. Slot i holds the code of table row i, not of combo
    ''' item i. Leading entries shift the combo index, so they must be skipped when mapping an item
    ''' back to its code.
    ''' </summary>
    Dim arrFirm(2000) As String
    Dim arrShop(20000) As String
    Dim arrSite(20000) As String
    Dim arrPlace(500000) As String
    Dim arrPeople(500000) As String
    Dim arrDepot(20000) As String
    Dim arrSupp(200000) As String
    Dim arrDriver(20000) As String
    Dim arrLiquidate(20000) As String
    Dim arrPayer(20000) As String
    Dim arrState(20000) As String
    Dim arrAdd(20000) As String
    Dim arrPlacing(20000) As String
    Dim iml1 As New ImageList
    Dim iml As New ImageList
    ''' <summary>
    ''' These copies are read once, when the form object is built, so later changes to the source
    ''' values do not reach this instance.
    ''' </summary>
    Private EnableSeekDeviceF As Boolean = EnableSeekDevice
    Private StrKodDeviceF As String = strKodDevice
    Dim EnableTestRasF As Boolean = EnableTestRas

    Public Sub New()
        InitializeComponent()
        ' init_comp depends on InitializeComponent having already created every control it
        ' relabels or fills.
        init_comp()
    End Sub

    Private Sub init_comp()

        InitPgr(100)
        SetPgr(3)
        ' The captions are replaced only when Lang is "2". Otherwise they keep the values set by
        ' the designer.
        If Lang = "2" Then
            s = "All"
            ss = "Not include in query"

            Me.Text = "Search of devices"
            Me.GroupBox1.Text = " Set the search options "
            Me.GroupBox8.Text = " Company, subdivision, department "

            Me.CheckBox3.Text = "First symbol"
            Me.CheckBox2.Text = "First symbol"

            Me.GroupBox4.Text = "Type, model of the device"

            ToolTip1.ToolTipTitle = "Purpose of the button"
            Me.ToolTip1.SetToolTip(Me.Button15, "Expand tree")
            Me.ToolTip1.SetToolTip(Me.Button14, "Collapse tree")
            Me.ToolTip1.SetToolTip(Me.Button6, "Refresh")
            Me.ToolTip1.SetToolTip(Me.Button16, "Search")

            Me.ToolTip1.SetToolTip(Me.Button19, "Expand tree")
            Me.ToolTip1.SetToolTip(Me.Button18, "Collapse tree")
            Me.ToolTip1.SetToolTip(Me.Button17, "Refresh")
            Me.ToolTip1.SetToolTip(Me.Button20, "Search")

            Me.ToolTip1.SetToolTip(Me.btnList, "To execute search")

            Me.ToolTip1.SetToolTip(Me.Button10, "Search of a workplace")
            Me.ToolTip1.SetToolTip(Me.Button11, "Search of the employee")
            Me.ToolTip1.SetToolTip(Me.Button9, "Search in the list")

            Me.ToolTip1.SetToolTip(Me.Button3, "Search in the list")
            Me.ToolTip1.SetToolTip(Me.Button4, "Search in the list")
            Me.ToolTip1.SetToolTip(Me.Button5, "Search in the list")
            Me.ToolTip1.SetToolTip(Me.Button7, "Search in the list")
            Me.ToolTip1.SetToolTip(Me.Button8, "Search in the list")

            Me.ToolTip1.SetToolTip(Me.Button12, "Search of the employee")
            Me.ToolTip1.SetToolTip(Me.Button13, "Search of the employee")


            Me.Label28.Text = "Delivery period"
            Me.Label22.Text = "Period of placing"
            Me.CheckSerNom.Text = "Exact"
            Me.CheckInvNom.Text = "Exact"
            Me.Label1.Text = "Responsible employee"
            Me.Label2.Text = "Service employee"
            Me.Label4.Text = "Serial number"
            Me.Label5.Text = "Inventory number"
            Me.Label6.Text = "Account number"
            Me.Label8.Text = "Invoice number"
            Me.Label10.Text = "Payment number"

            Me.Label7.Text = "Date"
            Me.Label9.Text = "Date"
            Me.Label11.Text = "Date"
            Me.Label13.Text = "Date"

            Me.Label12.Text = "Warranty card"
            Me.Label14.Text = "Warranty period"
            Me.Label15.Text = "Warranty up to"

            Me.Label16.Text = "Price"
            Me.Label19.Text = "Date of making"
            Me.Label20.Text = "Date of liquid"
            Me.Label26.Text = "Rate of exchange"
            Me.Label29.Text = "Price on rate"
            Me.Label23.Text = "The employee made placing"
            Me.Label25.Text = "Periodicity of service"
            Me.Label30.Text = "Note"
            Me.Label31.Text = "Contains components"
            Me.Label27.Text = "To keep history of movings"
            Me.Label33.Text = "There can be account materials"

            Me.Label32.Text = "Company"
            Me.Label36.Text = "Subdivision"
            Me.Label37.Text = "Department"
            Me.Label40.Text = "Workplace"
            Me.Label39.Text = "Employee"
            Me.Label38.Text = "Warehouse"

            Me.Label3.Text = "Supplier"

            Me.Label18.Text = "Characteristic of driver"
            Me.Label21.Text = "Reason of liquidation"
            Me.Label34.Text = "Payer"

            Me.Label17.Text = "Device status"
            Me.Label35.Text = "Addition"
            Me.Label24.Text = "Reason of placing"

            Me.btnList.Text = "Search"
            Me.Button1.Text = "Helpmate"
        End If


        SetPgr(5)

        ' The last two flags choose the leading entries. Here d1 is True and d is False, so the
        ' firm combo gets only the s entry before its rows.
        fill_cmb("select * from tblSprFirm order by fldName ", "fldName", "fldKodFirm", cmbFirm, Me.arrFirm, False, True)
        SetPgr(10)


        ' The depot combo gets both entries, s first and then ss, so its table rows start at combo
        ' index 2.
        fill_cmb("select * from tblSprDepot order by fldName ", "fldName", "fldKodDepot", Me.cmbDepot, Me.arrDepot, True, True)
        SetPgr(20)

        fill_cmb("select * from tblSprSupplier order by fldName ", "fldName", "fldKodSupplier", Me.cmbSupp, Me.arrSupp, False, False)
        SetPgr(30)

        fill_cmb("select * from tblSprDriver order by fldName ", "fldName", "fldKodDriver", Me.cmbDriver, Me.arrDriver, False, False)
        SetPgr(40)

        fill_cmb("select * from tblSprLiquidate order by fldName ", "fldName", "fldKodLiquidate", Me.cmbLiquidate, Me.arrLiquidate, False, False)
        SetPgr(50)

        ' Firms are loaded a second time for the payer combo. The payer combo keeps its own
        ' arrPayer, so its selection index stays independent of cmbFirm.
        fill_cmb("select * from tblSprFirm order by fldName ", "fldName", "fldKodFirm", Me.cmbPayer, Me.arrPayer, False, True)
        SetPgr(60)

        fill_cmb("select * from tblSprState order by fldName ", "fldName", "fldKodState", Me.cmbState, Me.arrState, False, False)
        SetPgr(70)

        fill_cmb("select * from tblSprDop order by fldNameDop ", "fldNameDop", "fldKodAdd", Me.cmbAdd, Me.arrAdd, False, False)
        SetPgr(80)

        fill_cmb("select * from tblSprPlacing order by fldName ", "fldName", "fldKodPlacing", Me.cmbPlacing, Me.arrPlacing, False, False)
        SetPgr(90)

        set_perN(Me.txtDatePost, Me.txtDatePost1)

        ' The people and place text boxes start empty, with Tag set to "xxx".
        Me.txtPeople.Tag = "xxx"
        Me.txtPeople.Text = EmptyString
        Me.txtPeopleMol.Tag = "xxx"
        Me.txtPeopleMol.Text = EmptyString
        Me.txtPeopleService.Tag = "xxx"
        Me.txtPeopleService.Text = EmptyString
        Me.txtPlace.Tag = "xxx"
        Me.txtPlace.Text = EmptyString
        SetPgr(100)
        Me.trv.ImageList = iml
        Me.trv1.ImageList = iml1
        ' The numeric boxes start at 0. The integer becomes the string "0" when assigned to Text.
        Me.txtPrice.Text = 0
        Me.txtCourseU.Text = 0
        Me.txtPriceU.Text = 0

        ClearPgr()
    End Sub
    ''' <summary>
    ''' The fill loads rows into the combo and the codes into arr at the same row index. Take d1 =
    ''' True, d = True and three rows: the items are s, ss, row0, row1, row2, and arr(0..2) hold the
    ''' row codes. In that case combo index 3 maps to arr(1).
    ''' </summary>
    Private Sub fill_cmb(ByVal sel As String, ByVal fld As String, ByVal kod As String, ByRef cmb As ComboBox, ByRef arr() As String, ByVal d As Boolean, ByVal d1 As Boolean)
        Dim lconn As OleDbConnection = New OleDbConnection(S_Con)
        Dim ds As DataSet = New DataSet
        Dim da As OleDbDataAdapter = New OleDbDataAdapter(sel, lconn)
        Dim dscm As OleDbCommandBuilder = New OleDbCommandBuilder(da)
        ' Fill opens the connection itself and closes it again, because the connection was closed
        ' before the call.
        da.Fill(ds)
        Dim i As Integer

        cmb.Items.Clear()

        ' An empty result leaves the combo disabled with no items, and nothing is selected. The
        ' arr array is left untouched.
        If ds.Tables(0).Rows.Count > 0 Then
            cmb.Enabled = True


            If d1 Then cmb.Items.Add(s)


            If d Then cmb.Items.Add(ss)
            For i = 0 To ds.Tables(0).Rows.Count - 1
                cmb.Items.Add(Trim(ds.Tables(0).Rows(i).Item(fld)))

                arr(i) = ds.Tables(0).Rows(i).Item(kod)

            Next
            ' This selects the first item. That is s when d1 is set, otherwise ss when d is set,
            ' otherwise the first row.
            cmb.SelectedIndex = 0
        Else
            cmb.Enabled = False
        End If
        ' The connection is closed only if it is still open.
        If lconn.State = ConnectionState.Open Then lconn.Close()
        ds.Dispose()
    End Sub
    Private Sub fill_trv()
        Dim lconn As OleDbConnection = New OleDbConnection(S_Con)
        ' This query returns one row per type name that has at least one device. These rows become
        ' the top-level nodes.
        Dim da As OleDbDataAdapter = New OleDbDataAdapter("select max(tblSprType.fldNameType) as fldNameType from tblSprType, tblDevice where tblSprType.fldKodType=tblDevice.fldKodType group by fldNameType ", lconn)
        Dim ds As DataSet = New DataSet
        Dim dscm As OleDbCommandBuilder = New OleDbCommandBuilder(da)
        da.Fill(ds)
        Dim lconnn As OleDbConnection = New OleDbConnection(S_Con)
        ' This query returns each distinct pair of type and model used by devices. The loop below
        ' filters it per type rather than querying once per type.
        Dim dann As OleDbDataAdapter = New OleDbDataAdapter("select max(tblSprType.fldNameType) as fldNameType, max(tblSprModel.fldNameModel) as fldNameModel from tblSprModel, tblSprType, tblDevice where tblSprType.fldKodType=tblDevice.fldKodType and tblSprModel.fldKodModel=tblDevice.fldKodModel group by fldNameType, fldNameModel ", lconnn)
        Dim dsn As DataSet = New DataSet
        Dim n As OleDbCommandBuilder = New OleDbCommandBuilder(dann)
        dann.Fill(dsn)

        For Each drrow As DataRow In ds.Tables(0).Rows
            Dim s As String
            Dim i As Integer
            Dim sort As String
            ' Quotes are doubled so that DataTable.Select parses the name as a literal. For
            ' example, O'Ray becomes the filter fldNameType = 'O''Ray'. The local s hides the
            ' field s inside this loop.
            s = "fldNameType = '" + Replace(drrow("fldNameType").ToString(), "'", "''") + "'"
            sort = "fldNameModel"

            ' The matching models come back sorted by name, so the child nodes appear in
            ' alphabetical order.
            drarray = dsn.Tables(0).Select(s, sort, DataViewRowState.CurrentRows)

            Dim tnT, tn As TreeNode
            tnT = New TreeNode(Trim(drrow("fldNameType")))
            ' A type with no matching model rows is still added, as a node with no children.
            If drarray.Length > 0 Then
                For i = 0 To drarray.Length - 1
                    tn = New TreeNode(drarray(i)("fldNameModel"))
                    tnT.Nodes.Add(tn)
                Next
            End If
            Me.trv1.Nodes.Add(tnT)
        Next

    End Sub

End Class
