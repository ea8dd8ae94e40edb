' Sets up the import form: the constructor calls init_comp, which switches captions and messages
' to English when Lang is "2", clears the entry fields and hooks their Leave events. When
' TypeOfVersion is "0", it also builds OleDb adapters over the import, lookup, device and program
' tables. Lookup tables are loaded one after another through fill_cmb, which reuses the shared
' "tblSpr" table in ds and the da8 adapter to fill each combo box plus a parallel array of keys.
' The progress bar is stepped up to 100, the format saved in settings is reselected in cmb1, and
' ds is then emptied of rows.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports System.IO

Partial Public Class frmImport
    Inherits Parent
    Public Shared s_Not As String = "?"
    ''' <summary>
    ''' Holds the keys behind cmbSupp: fill_cmb writes the key of row j to index j, so it has room
    ''' for 2000001 suppliers, while each array below has room for 200001 entries.
    ''' </summary>
    Dim arrSupp(2000000) As String
    Dim arrPayer(200000) As String
    Dim arrAdd(200000) As String
    Dim arrPlacing(200000) As String
    Dim arrState(200000) As String
    Dim arrDriver(200000) As String
    Dim arrLiquidate(200000) As String

    Dim Name_Section As String = ""

    Dim ds As DataSet = New DataSet
    Dim Rasd1 As String = "["
    Dim Rasd2 As String = "]"
    Dim s_Tip1 As String = "1"
    Dim s_Tip2 As String = "2"
    Dim s_Tip3 As String = "3"
    Dim s_Tip4 As String = "4"
    Dim s_Tip5 As String = "5"
    Dim s_Tip6 As String = "6"
    Dim s_Tip7 As String = "7"
    Dim s_Tip8 As String = "8"
    Dim s_Tip9 As String = "9"
    Dim s_Tip10 As String = "10"
    Dim s_Tip11 As String = "11"

    Dim s_K As String = "1"

    Dim k_Arr As Integer = 0 '  индекс по котроый вычисляется

    Dim cur_Arr As Integer = 0 'загруженный индекс
    ''' <summary>
    ''' Russian defaults for the messages; init_comp replaces ss1 to ss9 only when Lang is "2", so
    ''' any other value keeps these texts.
    ''' </summary>
    Dim ss1 As String = "Выберите файл с конфигурацией компьютера."
    Dim ss2 As String = "Внимание ..."
    Dim ss3 As String = "Данные по устройствам уже существуют." & vbCr & "Хотите дополнить?"
    Dim ss31 As String = "Данные по программам уже существуют." & vbCr & "Хотите дополнить?"
    Dim ss4 As String = "На рабочем месте нет установленных программ."
    Dim ss5 As String = "У сотрудника нет установленных программ."
    Dim ss6 As String = "У сотрудника нет устройств."
    Dim ss7 As String = "Файл "
    Dim ss8 As String = " не найден."
    Dim ss9 As String = "На рабочем месте нет устройств."

    Public Sub New()
        InitializeComponent()
        ' Runs after InitializeComponent because it sets text, tooltips and handlers on controls
        ' that exist only once the designer code has built them.
        init_comp()
    End Sub

    Private Sub init_comp()
        Dim j As Integer
        Dim row As DataRow
        Dim strLan As String
        ' Opens the progress bar with a range of 100; the SetPgr calls below advance it from 5 to
        ' 100 and ClearPgr ends it after the data is loaded.
        Module_Main.InitPgr(100.0#)
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' When Lang is "2", every message and caption is switched to English; otherwise the
        ' initial field values stay. s_FileLabel must be set here, before Label23 copies it further
        ' down.
        If Lang = "2" Then
            s_FileLabel = "File"
            ss1 = "Choose a file with a configuration of a computer."
            ss2 = Module_Main.s_err2
            ss3 = "Data on devices already exist." & vbCr & "Wish to add?"
            ss31 = "Data about programs already exist." & vbCr & "Wish to add?"
            ss4 = "On a workplace there are no installed programs."
            ss5 = "The employee does not have installed programs."
            ss6 = "The employee does not have devices."
            ss7 = "File "
            ss8 = " is not found."
            ss9 = "On a workplace there are no devices."
            Me.Text = "Import of data ( the contextual menu-right the button of the mouse )"
            ToolTip1.ToolTipTitle = "Purpose of the button"
            ToolTip1.SetToolTip(btnOpen, "To choose a file")
            ToolTip1.SetToolTip(Button9, "Search in the list")
            ToolTip1.SetToolTip(Button4, "Search in the list")
            ToolTip1.SetToolTip(Button6, "Search in the list")
            ToolTip1.SetToolTip(Button5, "Search in the list")
            ToolTip1.SetToolTip(Button3, "Search in the list")
            ToolTip1.SetToolTip(Button1, "Search in the list")
            Button2.Text = "Save data"
            MenuItem1.Text = "To take object"
            item_move.Text = "To move to the container"
            item_remove.Text = "To move from the container"
            MenuItem5.Text = "To move on a warehouse"
            MenuItem3.Text = "To attach to a workplace"
            MenuItem4.Text = "To attach to the employee"
            MenuItem11.Text = "Comparison"
            MenuItem12.Text = "Work place"
            MenuItem13.Text = "Employee"


            MenuItem2.Text = "To attach to a workplace"
            MenuItem7.Text = "To attach to the employee"
            MenuItem8.Text = "Comparison"
            MenuItem9.Text = "Work place"
            MenuItem10.Text = "Employee"
            Button7.Text = "Helpmate"
            Label1.Text = "Format of file"
            Label7.Text = "Inventory number"
            Label8.Text = "Account number"
            Label9.Text = "Date"
            Label17.Text = "Invoice number"
            Label16.Text = "Date"
            Label12.Text = "Supplier"
            Label13.Text = "Delivery date"
            Label14.Text = "Date of placing"
            Label15.Text = "Payer"
            Label18.Text = "Addition"
            Label10.Text = "Payment"
            Label11.Text = "Date"
            Label19.Text = "Reason of placing"
            Label20.Text = "Device status"
            Label22.Text = "Characteristic of driver"
            Label21.Text = "Reason of liquidation"
            Label2.Text = "Type"
            Label3.Text = "Model"
            Label4.Text = "Serial number"
            Label5.Text = "Producer"
            Label6.Text = "Note"
            Label24.Text = "Capacity"
            CheckBox1.Text = "Devices and programs together"
            GroupBox4.Text = " Devices "
            GroupBox5.Text = " Programs "
        End If
        tinvnom.Text = Module_Main.EmptyString
        tbillnom.Text = Module_Main.EmptyString
        twaybillnom.Text = Module_Main.EmptyString
        tpaynom.Text = Module_Main.EmptyString
        t_nametype.Text = Module_Main.EmptyString
        t_namemodel.Text = Module_Main.EmptyString
        t_sernom.Text = Module_Main.EmptyString
        t_namecorp.Text = Module_Main.EmptyString
        t_note.Text = Module_Main.EmptyString
        Module_Main.SetPgr(5.0#)
        AddHandler tinvnom.Leave, AddressOf Module_Main.RefrTxt
        AddHandler tbillnom.Leave, AddressOf Module_Main.RefrTxt
        AddHandler twaybillnom.Leave, AddressOf Module_Main.RefrTxt
        AddHandler tpaynom.Leave, AddressOf Module_Main.RefrTxt
        AddHandler t_nametype.Leave, AddressOf Module_Main.RefrTxt
        AddHandler t_namemodel.Leave, AddressOf Module_Main.RefrTxt
        AddHandler t_sernom.Leave, AddressOf Module_Main.RefrTxt
        AddHandler t_namecorp.Leave, AddressOf Module_Main.RefrTxt
        AddHandler t_note.Leave, AddressOf Module_Main.RefrTxt
        Module_Main.SetPgr(10.0#)
        ' With Option Strict Off the integer 0 is converted to the text "0".
        t_Capacity.Text = 0
        ' s_FileLabel is declared further down, but its field initializer runs before this
        ' constructor body, so it already holds "Файл" or, after the English branch, "File".
        Label23.Text = s_FileLabel
        If Module_Main.TypeOfVersion = "0" Then
            ' Connection and adapters are created only for TypeOfVersion "0"; da1 and da2 are only
            ' prepared here and filled nowhere in this method.
            c = New OleDbConnection(Module_Main.S_Con)
            da1 = New OleDbDataAdapter("select * from tblImportGr ", c)
            da2 = New OleDbDataAdapter("select * from tblImportPar ", c)
            da3 = New OleDbDataAdapter("select * from tblCfk order by fldKodCfk", c)
            ' Rows come in fldKodCfk order, so cmb1 lists the trimmed fldName values in that same
            ' order.
            da3.Fill(ds, "tblCfk")
        End If
        For Each row In ds.Tables("tblCfk").Rows
            cmb1.Items.Add(Trim(row("fldName")))

        Next row
        ' With an empty tblCfk nothing is selected; otherwise the first format is the default
        ' until the saved setting below overrides it.
        If cmb1.Items.Count > 0 Then
            cmb1.SelectedIndex = 0
        End If

        ' Set up ImageLists.
        iml1 = New ImageList()
        iml2 = New ImageList()
        ' For the TreeView, also sets ImageList properties.
        trv.ImageList = iml1
        trv1.ImageList = iml2


        Module_Main.SetPgr(20.0#)
        If Module_Main.TypeOfVersion = "0" Then

            da4 = New OleDbDataAdapter("select * from tblImportPar ", c)
            da5 = New OleDbDataAdapter("select * from tblImportGr ", c)
            ' select all  
            da8 = New OleDbDataAdapter("select * from tblSprSupplier order by fldName ", c)
        End If
        ' Each call lists the name column in the combo and stores the key column at the same index
        ' in the array, so arr(cmb.SelectedIndex) gives the key of the chosen item.
        fill_cmb("select * from tblSprSupplier order by fldName ", cmbSupp, "fldName", arrSupp, "fldKodSupplier")
        fill_cmb("select * from tblSprFirm order by fldName ", cmbPayer, "fldName", arrPayer, "fldKodFirm")
        Module_Main.SetPgr(30.0#)
        fill_cmb("select * from tblSprDop order by fldNameDop ", cmb_Add, "fldNameDop", arrAdd, "fldKodAdd")
        fill_cmb("select * from tblSprPlacing order by fldName ", cmb_Placing, "fldName", arrPlacing, "fldKodPlacing")
        Module_Main.SetPgr(40.0#)
        fill_cmb("select * from tblSprState order by fldName ", cmb_State, "fldName", arrState, "fldKodstate")
        fill_cmb("select * from tblSprDriver order by fldName ", cmb_driver, "fldName", arrDriver, "fldKodDriver")
        Module_Main.SetPgr(50.0#)
        fill_cmb("select * from tblSprLiquidate order by fldName ", cmb_liquidate, "fldName", arrLiquidate, "fldKodLiquidate")
        'settings ( table) of types of devices 
        If Module_Main.TypeOfVersion = "0" Then
            da9 = New OleDbDataAdapter("select * from tblSprType ", c)
            ' The command builder derives insert, update and delete commands from the adapter's
            ' select text; FillSchema loads only the column layout of tblSprType into ds, without
            ' rows.
            cb1 = New OleDbCommandBuilder(da9)
            da9.FillSchema(ds, SchemaType.Source, "tblSprType")
            Module_Main.SetPgr(60.0#)
            da10 = New OleDbDataAdapter("select * from tblSprModel ", c)
            cb2 = New OleDbCommandBuilder(da10)
            da10.FillSchema(ds, SchemaType.Source, "tblSprModel")
            da11 = New OleDbDataAdapter("select * from tblSprCorp ", c)
            cb3 = New OleDbCommandBuilder(da11)
            da11.FillSchema(ds, SchemaType.Source, "tblSprCorp")
            Module_Main.SetPgr(70.0#)
            ' "top 1" fetches at most one device row, enough for FillSchema and Fill to give
            ' tblDevice its structure; the row itself is dropped by ds.Clear at the end.
            da12 = New OleDbDataAdapter("select top 1 * from tblDevice ", c)
            cb4 = New OleDbCommandBuilder(da12)
            da12.FillSchema(ds, SchemaType.Source, "tblDevice")
            da12.Fill(ds, "tblDevice")
        End If
        ' Both date fields start at today's date.
        tdatepost.Value = Today.ToShortDateString
        tdateplacing.Value = Today.ToShortDateString
        Module_Main.SetPgr(80.0#)
        If Module_Main.TypeOfVersion = "0" Then
            ' DataAdapter for table ( tblSprProgramms )
            da13 = New OleDbDataAdapter("select * from tblSprProgramms ", c)
            cb5 = New OleDbCommandBuilder(da13)
            da13.FillSchema(ds, SchemaType.Source, "tblSprProgramms")

            ' DataAdapter for table ( tblProgramms )
            da14 = New OleDbDataAdapter("select top 1 * from tblProgramms ", c)
            cb6 = New OleDbCommandBuilder(da14)
            da14.FillSchema(ds, SchemaType.Source, "tblProgramms")
            da14.Fill(ds, "tblProgramms")
            Module_Main.SetPgr(90.0#)
        End If
        ' Reads the last chosen format name, with "" when none is saved; only an item equal to it
        ' is selected, otherwise the first item chosen above stays.
        strLan = GetSetting(MyName, MySection, name10, "")
        If strLan <> "" Then
            If Me.cmb1.Items.Count > 0 Then
                For j = 0 To cmb1.Items.Count - 1

                    If Me.cmb1.Items.Item(j) = strLan Then
                        Me.cmb1.SelectedIndex = j
                        Exit For
                    End If
                Next j
            End If
        End If
        Module_Main.SetPgr(100.0#)
        ' Removes rows from every table in ds while keeping their schemas, so tblCfk, tblSpr and
        ' the one-row tables are empty once the combo boxes hold their copies.
        ds.Clear()
        Module_Main.ClearPgr()
        Me.Cursor = System.Windows.Forms.Cursors.Default
    End Sub
    ''' <summary>
    ''' Loads one lookup table: sx is the query, sName the column shown in cmb, k the key column
    ''' copied into arr at matching indexes.
    ''' </summary>
    Private Sub fill_cmb(ByVal sx As String, ByRef cmb As ComboBox, ByVal sName As String, ByRef arr As String(), ByVal k As String)
        Dim row As DataRow
        Dim j As Integer
        Try
            ' Fill appends to existing rows, so rows left by the previous lookup must go first; on
            ' the first call "tblSpr" does not exist yet, Tables returns Nothing and the resulting
            ' exception is swallowed.
            ds.Tables("tblSpr").Rows.Clear()
        Catch ex As Exception
        End Try
        If Module_Main.TypeOfVersion = "0" Then
            ' The single da8 adapter serves every lookup by swapping its select text, which is why
            ' calls must run one after another.
            da8.SelectCommand.CommandText = sx
            da8.Fill(ds, "tblSpr")
        End If
        j = 0
        ' j counts rows and doubles as the array index; with suppliers A, B, C the keys land in
        ' arr(0) to arr(2), and choosing C (index 2) maps to arr(2).
        For Each row In ds.Tables("tblSpr").Rows
            cmb.Items.Add(row(sName))
            arr(j) = row(k)
            j += 1
        Next row
        ' A lookup with no rows leaves its combo disabled and unselected; otherwise the first item
        ' is selected. Items are appended, not cleared, so each combo should be filled only once.
        If j = 0 Then
            cmb.Enabled = False
        Else
            cmb.Enabled = True
            cmb.SelectedIndex = 0
        End If
    End Sub
    Dim s_fN As String = ""
    Dim cur_Coding As String = ""
    Dim s_Name As String = ""
    Dim lin_Fil As Double = 0.0#
    Dim iii As Double = 0
    Dim ij As Integer = 0
    Dim StrKodGr As String = ""
    Dim strKodCfk As String = ""
    ''' <summary>
    ''' Russian caption used for Label23 unless init_comp replaces it with "File" for Lang "2".
    ''' </summary>
    Dim s_FileLabel As String = "Файл"
    Dim flag As Boolean = False
End Class
