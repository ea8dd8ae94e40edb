'Акт № 1 на списание ОС
''' <summary>
''' Form for the write-off act. It keeps a single act row in tblDeactivating: the row is loaded into
''' the text boxes, can be prefilled from the selected device, is saved back on print, and is handed
''' to the "Oc04" template.
''' </summary>
Public Class repo_SeleDeactivating
    Inherits Parent

    Private c As OleDb.OleDbConnection     'объявляем подключение к БД
    Private da, da1 As OleDb.OleDbDataAdapter    'объявляем посредника
    ''' <summary>
    ''' cb1 builds the insert, update and delete commands that da1 needs when changed rows of
    ''' tblDeactivating are written back through it; cb does the same for da, from whatever select
    ''' text da holds at the time.
    ''' </summary>
    Private cb, cb1 As OleDb.OleDbCommandBuilder   'Строитель команд для БД
    ''' <summary>
    ''' A single in-memory set that holds "tblDeactivating", and later "tblDevice" as well.
    ''' "tblDeactivating" is added first, so it is ds.Tables(0), which the print code relies on.
    ''' </summary>
    Private ds As New DataSet            'дата сет - набор данных в памяти
    ''' <summary>
    ''' s1 and s2 are the text and caption of the load prompt in init_comp. init_comp replaces them
    ''' with English text when Lang is "2".
    ''' </summary>
    Dim s1 As String = "Хотите загрузить данные из таблиц ?"
    Dim s2 As String = "Внимание ..."

    ''' <summary>
    ''' The designer must build the controls before init_comp runs, because init_comp sets their
    ''' captions and text.
    ''' </summary>
    Public Sub New()

        ' Этот вызов является обязательным для конструктора форм Windows Forms.
        InitializeComponent()
        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        init_comp()

    End Sub

    ''' <summary>
    ''' Runs once per form. It sets the captions and creates the adapters. It makes sure
    ''' tblDeactivating has at least one row, shows Rows(0) in the text boxes, and can overwrite
    ''' some boxes from the current device. Last, it attaches the print and template menu handlers.
    ''' </summary>
    Private Sub init_comp()

        ' Only Lang "2" switches to English captions; any other value keeps the texts set by the
        ' designer.
        If Lang = "2" Then
            Me.Text = "Deactivating"
            s1 = "Load data from table?"
            s2 = s_err2

            Label1.Text = "Company"
            Label2.Text = "Department"
            Label3.Text = "Responsible employee"
            Label4.Text = "Director"
            Label5.Text = "Reason for document"
            Label6.Text = "Reason deactivation"
            Label7.Text = "Name object"
            Label8.Text = "Inv. number"
            Label9.Text = "Works number"
            Label10.Text = "Original cost"
            Label11.Text = "Conclusion of commission"
            Label12.Text = "Manager"
            Label13.Text = "Members of commission"
            Label15.Text = "Chief accountant"
            Label14.Text = "List of enclosed documents"

            MenuItem5.Text = "Help"
            MenuItem3.Text = "Edit template"
            MenuItem1.Text = "Print report"

        End If

        ' The connection, adapters and the "tblDeactivating" table in ds are created only in this
        ' branch. Every later step of init_comp, fill_ds and printing reads that table.
        If TypeOfVersion = "0" Then

            c = New OleDb.OleDbConnection(S_Con)
            ' This unfiltered select is only a starting text: it is replaced by the filtered query
            ' before da ever fills anything.
            da = New OleDb.OleDbDataAdapter( _
                "select tblDevice.*, tblSprType.fldNameType, tblSprModel.fldNameModel, tblSprState.fldName FROM ((tblDevice INNER JOIN tblSprState ON tblDevice.fldKodState = tblSprState.fldKodState) INNER JOIN tblSprType ON tblDevice.fldKodType = tblSprType.fldKodType) INNER JOIN tblSprModel ON tblDevice.fldKodModel = tblSprModel.fldKodModel ", c)
            cb = New OleDb.OleDbCommandBuilder(da)

            da1 = New OleDb.OleDbDataAdapter("select * from tblDeactivating ", c)
            cb1 = New OleDb.OleDbCommandBuilder(da1)

            ' FillSchema runs before Fill so that the table gets its columns and the primary key
            ' from the database. Fill can then match rows by key, and a later ds.Clear keeps that
            ' structure.
            da1.FillSchema(ds, SchemaType.Source, "tblDeactivating")
            da1.Fill(ds, "tblDeactivating")

        End If


        Dim r As DataRow
        ' The form always works on Rows(0). When the table is empty, one blank row is created.
        ' Each column is set to EmptyString so that no field starts as DBNull.
        If ds.Tables("tblDeactivating").Rows.Count = 0 Then
            r = ds.Tables("tblDeactivating").NewRow
            r.Item("fldK") = EmptyString
            r.Item("fldNameOrg") = EmptyString
            r.Item("fldNp") = EmptyString
            r.Item("fldDolDir") = EmptyString
            r.Item("fldRash") = EmptyString
            r.Item("fldOsn") = EmptyString
            r.Item("fldMol") = EmptyString
            r.Item("fldReason") = EmptyString
            r.Item("fldN1") = EmptyString
            r.Item("fldN2") = EmptyString
            r.Item("fldN3") = EmptyString
            r.Item("fldN4") = EmptyString
            r.Item("fldInv1") = EmptyString
            r.Item("fldInv2") = EmptyString
            r.Item("fldInv3") = EmptyString
            r.Item("fldInv4") = EmptyString
            r.Item("fldSn1") = EmptyString
            r.Item("fldSn2") = EmptyString
            r.Item("fldSn3") = EmptyString
            r.Item("fldSn4") = EmptyString
            r.Item("fldCost1") = EmptyString
            r.Item("fldCost2") = EmptyString
            r.Item("fldCost3") = EmptyString
            r.Item("fldCost4") = EmptyString
            r.Item("fldZ1") = EmptyString
            r.Item("fldZ2") = EmptyString
            r.Item("fldD") = EmptyString
            r.Item("fldDol") = EmptyString
            r.Item("fldFio") = EmptyString
            r.Item("fldDol1") = EmptyString
            r.Item("fldFio1") = EmptyString
            r.Item("fldDol2") = EmptyString
            r.Item("fldFio2") = EmptyString
            r.Item("fldDol3") = EmptyString
            r.Item("fldFio3") = EmptyString

            ' The row is first added to the local table and then passed to update_table with da1
            ' and key column "fldK", the same call fill_ds makes when saving.
            ds.Tables("tblDeactivating").Rows.Add(r)
            update_table(ds, da1, "tblDeactivating", "fldK", r, True, 1)

        End If


        ' Only the first row is shown, and any further rows are ignored. ToString turns DBNull
        ' into an empty string, and Trim removes padding from fixed-width text columns.
        If ds.Tables("tblDeactivating").Rows.Count > 0 Then

            txtNameOrg.Text = ds.Tables("tblDeactivating").Rows(0).Item("fldNameOrg").ToString.Trim
            txtNp.Text = ds.Tables("tblDeactivating").Rows(0).Item("fldNp").ToString.Trim
            txtDolDir.Text = ds.Tables("tblDeactivating").Rows(0).Item("fldDolDir").ToString.Trim
            txtRash.Text = ds.Tables("tblDeactivating").Rows(0).Item("fldRash").ToString.Trim
            txtOsn.Text = ds.Tables("tblDeactivating").Rows(0).Item("fldOsn").ToString.Trim
            txtMol.Text = ds.Tables("tblDeactivating").Rows(0).Item("fldMol").ToString.Trim
            txtReason.Text = ds.Tables("tblDeactivating").Rows(0).Item("fldReason").ToString.Trim
            txtN1.Text = ds.Tables("tblDeactivating").Rows(0).Item("fldN1").ToString.Trim
            txtN2.Text = ds.Tables("tblDeactivating").Rows(0).Item("fldN2").ToString.Trim
            txtN3.Text = ds.Tables("tblDeactivating").Rows(0).Item("fldN3").ToString.Trim
            txtN4.Text = ds.Tables("tblDeactivating").Rows(0).Item("fldN4").ToString.Trim
            txtInv1.Text = ds.Tables("tblDeactivating").Rows(0).Item("fldInv1").ToString.Trim
            txtInv2.Text = ds.Tables("tblDeactivating").Rows(0).Item("fldInv2").ToString.Trim
            txtInv3.Text = ds.Tables("tblDeactivating").Rows(0).Item("fldInv3").ToString.Trim
            txtInv4.Text = ds.Tables("tblDeactivating").Rows(0).Item("fldInv4").ToString.Trim
            txtSn1.Text = ds.Tables("tblDeactivating").Rows(0).Item("fldSn1").ToString.Trim
            txtSn2.Text = ds.Tables("tblDeactivating").Rows(0).Item("fldSn2").ToString.Trim
            txtSn3.Text = ds.Tables("tblDeactivating").Rows(0).Item("fldSn3").ToString.Trim
            txtSn4.Text = ds.Tables("tblDeactivating").Rows(0).Item("fldSn4").ToString.Trim
            txtCost1.Text = ds.Tables("tblDeactivating").Rows(0).Item("fldCost1").ToString.Trim
            txtCost2.Text = ds.Tables("tblDeactivating").Rows(0).Item("fldCost2").ToString.Trim
            txtCost3.Text = ds.Tables("tblDeactivating").Rows(0).Item("fldCost3").ToString.Trim
            txtCost4.Text = ds.Tables("tblDeactivating").Rows(0).Item("fldCost4").ToString.Trim
            txtZ1.Text = ds.Tables("tblDeactivating").Rows(0).Item("fldZ1").ToString.Trim
            txtZ2.Text = ds.Tables("tblDeactivating").Rows(0).Item("fldZ2").ToString.Trim
            txtD.Text = ds.Tables("tblDeactivating").Rows(0).Item("fldD").ToString.Trim
            txtDol.Text = ds.Tables("tblDeactivating").Rows(0).Item("fldDol").ToString.Trim
            txtFio.Text = ds.Tables("tblDeactivating").Rows(0).Item("fldFio").ToString.Trim
            txtDol1.Text = ds.Tables("tblDeactivating").Rows(0).Item("fldDol1").ToString.Trim
            txtFio1.Text = ds.Tables("tblDeactivating").Rows(0).Item("fldFio1").ToString.Trim
            txtDol2.Text = ds.Tables("tblDeactivating").Rows(0).Item("fldDol2").ToString.Trim
            txtFio2.Text = ds.Tables("tblDeactivating").Rows(0).Item("fldFio2").ToString.Trim
            txtDol3.Text = ds.Tables("tblDeactivating").Rows(0).Item("fldDol3").ToString.Trim
            txtFio3.Text = ds.Tables("tblDeactivating").Rows(0).Item("fldFio3").ToString.Trim
        End If

        ' When the user confirms, device data overwrites some of the boxes just loaded. The stored
        ' act row is not changed until fill_ds saves the boxes at print time.
        If MsgShow(Me, s1, 1, s2) Then

            ' The "?" marker is positional for OleDb, so the parameter name passed below does not
            ' matter, only its order. A Nothing device code is sent as an empty string instead.
            da.SelectCommand.CommandText = _
            "select tblDevice.*, tblSprType.fldNameType, tblSprModel.fldNameModel, tblSprState.fldName FROM ((tblDevice INNER JOIN tblSprState ON tblDevice.fldKodState = tblSprState.fldKodState) INNER JOIN tblSprType ON tblDevice.fldKodType = tblSprType.fldKodType) INNER JOIN tblSprModel ON tblDevice.fldKodModel = tblSprModel.fldKodModel where tblDevice.fldKodDevice=? "
            ' Clear is needed so that a second run does not pile up a second "?" value on the same
            ' command.
            da.SelectCommand.Parameters.Clear()
            da.SelectCommand.Parameters.AddWithValue("?", If(strKodDevice, ""))

            ' The rows go into a separate "tblDevice" table in the same ds. Because all the joins
            ' are inner joins, a device with no matching state, type or model row returns no rows
            ' at all.
            da.Fill(ds, "tblDevice")

            Dim y As String = ""
            Dim z As String = ""

            ' Only the first matching device is used. Inventory and serial numbers overwrite the
            ' boxes only when they are non-empty, while the type, model, state and price always
            ' overwrite them. For example, a device with a blank serial number keeps the saved
            ' txtSn2.
            If ds.Tables("tblDevice").Rows.Count > 0 Then
                y = Trim(ds.Tables("tblDevice").Rows(0).Item("fldInvNom").ToString)
                If y <> "" Then
                    txtInv2.Text = y.Trim
                End If
                y = Trim(ds.Tables("tblDevice").Rows(0).Item("fldSerNom").ToString)
                If y <> "" Then
                    txtSn2.Text = y.Trim
                End If

                txtN1.Text = ds.Tables("tblDevice").Rows(0).Item("fldNameType").ToString.Trim
                txtN2.Text = ds.Tables("tblDevice").Rows(0).Item("fldNameModel").ToString.Trim
                ' The device's state name, from tblSprState, becomes the write-off reason.
                txtReason.Text = ds.Tables("tblDevice").Rows(0).Item("fldName").ToString.Trim

                ' The price is shown through ToString, so its format follows the current culture,
                ' for example a decimal comma.
                txtCost2.Text = ds.Tables("tblDevice").Rows(0).Item("fldPrice").ToString.Trim

            End If

        End If

        ' MenuItem1_Click and MenuItem3_Click have no Handles clause, so this call is where they
        ' are attached, together with the template name "Oc04".
        fillItem(MenuItem1, AddressOf MenuItem1_Click, MenuItem3, AddressOf MenuItem3_Click, "Oc04")

    End Sub

    ''' <summary>
    ''' Print handler. It first saves the boxes through fill_ds so that ds holds the current values.
    ''' It then builds placeholder/value pairs and GlPar, and opens frmLine.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        fill_ds()

        ' i_par is an upper bound: VB array bounds are inclusive, so _sparam has 34 rows (0 to 33)
        ' and 3 columns (0 to 2). Column 0 holds the placeholder, column 2 the value, and column 1
        ' stays Nothing.
        Dim i_par As Integer = 33

        Dim _sparam(i_par, 2) As String

        ' ds.Tables(0) is "tblDeactivating" because it was added to ds before "tblDevice". Values
        ' are trimmed here, while fill_ds stores the text as typed.
        _sparam(0, 0) = "&D_fldNameOrg" : _sparam(0, 2) = ds.Tables(0).Rows(0).Item("fldNameOrg").ToString.Trim
        _sparam(1, 0) = "&D_fldNp" : _sparam(1, 2) = ds.Tables(0).Rows(0).Item("fldNp").ToString.Trim
        _sparam(2, 0) = "&D_fldDolDir" : _sparam(2, 2) = ds.Tables(0).Rows(0).Item("fldDolDir").ToString.Trim
        _sparam(3, 0) = "&D_fldRash" : _sparam(3, 2) = ds.Tables(0).Rows(0).Item("fldRash").ToString.Trim
        _sparam(4, 0) = "&D_fldOsn" : _sparam(4, 2) = ds.Tables(0).Rows(0).Item("fldOsn").ToString.Trim
        _sparam(5, 0) = "&D_fldMol" : _sparam(5, 2) = ds.Tables(0).Rows(0).Item("fldMol").ToString.Trim
        _sparam(6, 0) = "&D_fldReason" : _sparam(6, 2) = ds.Tables(0).Rows(0).Item("fldReason").ToString.Trim
        _sparam(7, 0) = "&D_fldN1" : _sparam(7, 2) = ds.Tables(0).Rows(0).Item("fldN1").ToString.Trim
        _sparam(8, 0) = "&D_fldN2" : _sparam(8, 2) = ds.Tables(0).Rows(0).Item("fldN2").ToString.Trim
        _sparam(9, 0) = "&D_fldN3" : _sparam(9, 2) = ds.Tables(0).Rows(0).Item("fldN3").ToString.Trim
        _sparam(10, 0) = "&D_fldN4" : _sparam(10, 2) = ds.Tables(0).Rows(0).Item("fldN4").ToString.Trim
        _sparam(11, 0) = "&D_fldInv1" : _sparam(11, 2) = ds.Tables(0).Rows(0).Item("fldInv1").ToString.Trim
        _sparam(12, 0) = "&D_fldInv2" : _sparam(12, 2) = ds.Tables(0).Rows(0).Item("fldInv2").ToString.Trim
        _sparam(13, 0) = "&D_fldInv3" : _sparam(13, 2) = ds.Tables(0).Rows(0).Item("fldInv3").ToString.Trim
        _sparam(14, 0) = "&D_fldInv4" : _sparam(14, 2) = ds.Tables(0).Rows(0).Item("fldInv4").ToString.Trim
        _sparam(15, 0) = "&D_fldSn1" : _sparam(15, 2) = ds.Tables(0).Rows(0).Item("fldSn1").ToString.Trim
        _sparam(16, 0) = "&D_fldSn2" : _sparam(16, 2) = ds.Tables(0).Rows(0).Item("fldSn2").ToString.Trim
        _sparam(17, 0) = "&D_fldSn3" : _sparam(17, 2) = ds.Tables(0).Rows(0).Item("fldSn3").ToString.Trim
        _sparam(18, 0) = "&D_fldSn4" : _sparam(18, 2) = ds.Tables(0).Rows(0).Item("fldSn4").ToString.Trim
        _sparam(19, 0) = "&D_fldCost1" : _sparam(19, 2) = ds.Tables(0).Rows(0).Item("fldCost1").ToString.Trim
        _sparam(20, 0) = "&D_fldCost2" : _sparam(20, 2) = ds.Tables(0).Rows(0).Item("fldCost2").ToString.Trim
        _sparam(21, 0) = "&D_fldCost3" : _sparam(21, 2) = ds.Tables(0).Rows(0).Item("fldCost3").ToString.Trim
        _sparam(22, 0) = "&D_fldCost4" : _sparam(22, 2) = ds.Tables(0).Rows(0).Item("fldCost4").ToString.Trim
        _sparam(23, 0) = "&D_fldZ1" : _sparam(23, 2) = ds.Tables(0).Rows(0).Item("fldZ1").ToString.Trim
        _sparam(24, 0) = "&D_fldZ2" : _sparam(24, 2) = ds.Tables(0).Rows(0).Item("fldZ2").ToString.Trim
        _sparam(25, 0) = "&D_fldD" : _sparam(25, 2) = ds.Tables(0).Rows(0).Item("fldD").ToString.Trim
        _sparam(26, 0) = "&D_fldDol" : _sparam(26, 2) = ds.Tables(0).Rows(0).Item("fldDol").ToString.Trim
        _sparam(27, 0) = "&D_fldFio" : _sparam(27, 2) = ds.Tables(0).Rows(0).Item("fldFio").ToString.Trim
        _sparam(28, 0) = "&D_fldDol1" : _sparam(28, 2) = ds.Tables(0).Rows(0).Item("fldDol1").ToString.Trim
        _sparam(29, 0) = "&D_fldFio1" : _sparam(29, 2) = ds.Tables(0).Rows(0).Item("fldFio1").ToString.Trim
        _sparam(30, 0) = "&D_fldDol2" : _sparam(30, 2) = ds.Tables(0).Rows(0).Item("fldDol2").ToString.Trim
        _sparam(31, 0) = "&D_fldFio2" : _sparam(31, 2) = ds.Tables(0).Rows(0).Item("fldFio2").ToString.Trim
        _sparam(32, 0) = "&D_fldDol3" : _sparam(32, 2) = ds.Tables(0).Rows(0).Item("fldDol3").ToString.Trim
        _sparam(33, 0) = "&D_fldFio3" : _sparam(33, 2) = ds.Tables(0).Rows(0).Item("fldFio3").ToString.Trim

        Dim frm As New frmLine

        ' GlPar is a shared value built from the clicked item's Tag, template "Oc04", ds with
        ' table "tblDeactivating", and the placeholder array with its upper bound. It is assigned
        ' before frm is shown.
        GlPar = New At_ExcelPar( _
        CType(sender, ToolStripMenuItem).Tag, "Oc04", ds, "tblDeactivating", _
         85, 15, False, _
           85, 15, _
          _sparam, i_par, False, _
            Me, "", "", "", "", 1, "", "", "", "", "", "", "", "")

        ' The window title adds this form's own title, for example "<frmLine title> -
        ' Deactivating" when English captions are in use.
        frm.Text = frm.Text & " - " & Me.Text

        ' The report window gets PPMain as its owner when that exists, and otherwise this form.
        If Not PPMain Is Nothing Then
            frm.Show(PPMain)
        Else
            frm.Show(Me)
        End If


    End Sub

    ''' <summary>
    ''' Opens the "Oc04" template for editing, passing the Tag of the clicked item as fillItem set
    ''' it up.
    ''' </summary>
    Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        modifyXLT(CType(sender, ToolStripMenuItem).Tag, "Oc04", True)

    End Sub

    ''' <summary>
    ''' Saves the boxes into the stored act row. ds.Clear empties every table in ds, "tblDevice"
    ''' included. The act table is then refilled from the database so that Rows(0) matches the
    ''' stored row before the box values are copied over it.
    ''' </summary>
    Private Sub fill_ds()

        ' Clear removes rows but keeps the columns and the primary key loaded by FillSchema, so
        ' the refill below lands in the same structure.
        ds.Clear()
        da1.Fill(ds, "tblDeactivating")


        ' With an empty table nothing is copied or saved. The boxes are then held only on screen.
        If ds.Tables("tblDeactivating").Rows.Count > 0 Then


            ' Text is stored exactly as typed, untrimmed. Trimming happens only when values are
            ' read back into the boxes or into the print parameters.
            ds.Tables("tblDeactivating").Rows(0).Item("fldNameOrg") = txtNameOrg.Text
            ds.Tables("tblDeactivating").Rows(0).Item("fldNp") = txtNp.Text
            ds.Tables("tblDeactivating").Rows(0).Item("fldDolDir") = txtDolDir.Text
            ds.Tables("tblDeactivating").Rows(0).Item("fldRash") = txtRash.Text
            ds.Tables("tblDeactivating").Rows(0).Item("fldOsn") = txtOsn.Text
            ds.Tables("tblDeactivating").Rows(0).Item("fldMol") = txtMol.Text
            ds.Tables("tblDeactivating").Rows(0).Item("fldReason") = txtReason.Text
            ds.Tables("tblDeactivating").Rows(0).Item("fldN1") = txtN1.Text
            ds.Tables("tblDeactivating").Rows(0).Item("fldN2") = txtN2.Text
            ds.Tables("tblDeactivating").Rows(0).Item("fldN3") = txtN3.Text
            ds.Tables("tblDeactivating").Rows(0).Item("fldN4") = txtN4.Text
            ds.Tables("tblDeactivating").Rows(0).Item("fldInv1") = txtInv1.Text
            ds.Tables("tblDeactivating").Rows(0).Item("fldInv2") = txtInv2.Text
            ds.Tables("tblDeactivating").Rows(0).Item("fldInv3") = txtInv3.Text
            ds.Tables("tblDeactivating").Rows(0).Item("fldInv4") = txtInv4.Text
            ds.Tables("tblDeactivating").Rows(0).Item("fldSn1") = txtSn1.Text
            ds.Tables("tblDeactivating").Rows(0).Item("fldSn2") = txtSn2.Text
            ds.Tables("tblDeactivating").Rows(0).Item("fldSn3") = txtSn3.Text
            ds.Tables("tblDeactivating").Rows(0).Item("fldSn4") = txtSn4.Text
            ds.Tables("tblDeactivating").Rows(0).Item("fldCost1") = txtCost1.Text
            ds.Tables("tblDeactivating").Rows(0).Item("fldCost2") = txtCost2.Text
            ds.Tables("tblDeactivating").Rows(0).Item("fldCost3") = txtCost3.Text
            ds.Tables("tblDeactivating").Rows(0).Item("fldCost4") = txtCost4.Text
            ds.Tables("tblDeactivating").Rows(0).Item("fldZ1") = txtZ1.Text
            ds.Tables("tblDeactivating").Rows(0).Item("fldZ2") = txtZ2.Text

            ds.Tables("tblDeactivating").Rows(0).Item("fldD") = txtD.Text
            ds.Tables("tblDeactivating").Rows(0).Item("fldFio") = txtFio.Text
            ds.Tables("tblDeactivating").Rows(0).Item("fldDol") = txtDol.Text
            ds.Tables("tblDeactivating").Rows(0).Item("fldFio1") = txtFio1.Text
            ds.Tables("tblDeactivating").Rows(0).Item("fldDol1") = txtDol1.Text
            ds.Tables("tblDeactivating").Rows(0).Item("fldFio2") = txtFio2.Text
            ds.Tables("tblDeactivating").Rows(0).Item("fldDol2") = txtDol2.Text
            ds.Tables("tblDeactivating").Rows(0).Item("fldFio3") = txtFio3.Text
            ds.Tables("tblDeactivating").Rows(0).Item("fldDol3") = txtDol3.Text

            ' The key column "fldK" and the arguments match the call init_comp makes for a new
            ' row, so both paths store the act row the same way.
            update_table(ds, da1, "tblDeactivating", "fldK", ds.Tables("tblDeactivating").Rows(0), True, 1)

        End If

    End Sub

    ''' <summary>
    ''' Builds the same 34 placeholder/value pairs as MenuItem1_Click, read from
    ''' ds.Tables(0).Rows(0) without calling fill_ds first.
    ''' </summary>
    Private Sub excel()


        Dim i_par As Integer = 33

        Dim _sparam(i_par, 2) As String

        _sparam(0, 0) = "&D_fldNameOrg" : _sparam(0, 2) = ds.Tables(0).Rows(0).Item("fldNameOrg").ToString.Trim
        _sparam(1, 0) = "&D_fldNp" : _sparam(1, 2) = ds.Tables(0).Rows(0).Item("fldNp").ToString.Trim
        _sparam(2, 0) = "&D_fldDolDir" : _sparam(2, 2) = ds.Tables(0).Rows(0).Item("fldDolDir").ToString.Trim
        _sparam(3, 0) = "&D_fldRash" : _sparam(3, 2) = ds.Tables(0).Rows(0).Item("fldRash").ToString.Trim
        _sparam(4, 0) = "&D_fldOsn" : _sparam(4, 2) = ds.Tables(0).Rows(0).Item("fldOsn").ToString.Trim
        _sparam(5, 0) = "&D_fldMol" : _sparam(5, 2) = ds.Tables(0).Rows(0).Item("fldMol").ToString.Trim
        _sparam(6, 0) = "&D_fldReason" : _sparam(6, 2) = ds.Tables(0).Rows(0).Item("fldReason").ToString.Trim
        _sparam(7, 0) = "&D_fldN1" : _sparam(7, 2) = ds.Tables(0).Rows(0).Item("fldN1").ToString.Trim
        _sparam(8, 0) = "&D_fldN2" : _sparam(8, 2) = ds.Tables(0).Rows(0).Item("fldN2").ToString.Trim
        _sparam(9, 0) = "&D_fldN3" : _sparam(9, 2) = ds.Tables(0).Rows(0).Item("fldN3").ToString.Trim
        _sparam(10, 0) = "&D_fldN4" : _sparam(10, 2) = ds.Tables(0).Rows(0).Item("fldN4").ToString.Trim
        _sparam(11, 0) = "&D_fldInv1" : _sparam(11, 2) = ds.Tables(0).Rows(0).Item("fldInv1").ToString.Trim
        _sparam(12, 0) = "&D_fldInv2" : _sparam(12, 2) = ds.Tables(0).Rows(0).Item("fldInv2").ToString.Trim
        _sparam(13, 0) = "&D_fldInv3" : _sparam(13, 2) = ds.Tables(0).Rows(0).Item("fldInv3").ToString.Trim
        _sparam(14, 0) = "&D_fldInv4" : _sparam(14, 2) = ds.Tables(0).Rows(0).Item("fldInv4").ToString.Trim
        _sparam(15, 0) = "&D_fldSn1" : _sparam(15, 2) = ds.Tables(0).Rows(0).Item("fldSn1").ToString.Trim
        _sparam(16, 0) = "&D_fldSn2" : _sparam(16, 2) = ds.Tables(0).Rows(0).Item("fldSn2").ToString.Trim
        _sparam(17, 0) = "&D_fldSn3" : _sparam(17, 2) = ds.Tables(0).Rows(0).Item("fldSn3").ToString.Trim
        _sparam(18, 0) = "&D_fldSn4" : _sparam(18, 2) = ds.Tables(0).Rows(0).Item("fldSn4").ToString.Trim
        _sparam(19, 0) = "&D_fldCost1" : _sparam(19, 2) = ds.Tables(0).Rows(0).Item("fldCost1").ToString.Trim
        _sparam(20, 0) = "&D_fldCost2" : _sparam(20, 2) = ds.Tables(0).Rows(0).Item("fldCost2").ToString.Trim
        _sparam(21, 0) = "&D_fldCost3" : _sparam(21, 2) = ds.Tables(0).Rows(0).Item("fldCost3").ToString.Trim
        _sparam(22, 0) = "&D_fldCost4" : _sparam(22, 2) = ds.Tables(0).Rows(0).Item("fldCost4").ToString.Trim
        _sparam(23, 0) = "&D_fldZ1" : _sparam(23, 2) = ds.Tables(0).Rows(0).Item("fldZ1").ToString.Trim
        _sparam(24, 0) = "&D_fldZ2" : _sparam(24, 2) = ds.Tables(0).Rows(0).Item("fldZ2").ToString.Trim
        _sparam(25, 0) = "&D_fldD" : _sparam(25, 2) = ds.Tables(0).Rows(0).Item("fldD").ToString.Trim
        _sparam(26, 0) = "&D_fldDol" : _sparam(26, 2) = ds.Tables(0).Rows(0).Item("fldDol").ToString.Trim
        _sparam(27, 0) = "&D_fldFio" : _sparam(27, 2) = ds.Tables(0).Rows(0).Item("fldFio").ToString.Trim
        _sparam(28, 0) = "&D_fldDol1" : _sparam(28, 2) = ds.Tables(0).Rows(0).Item("fldDol1").ToString.Trim
        _sparam(29, 0) = "&D_fldFio1" : _sparam(29, 2) = ds.Tables(0).Rows(0).Item("fldFio1").ToString.Trim
        _sparam(30, 0) = "&D_fldDol2" : _sparam(30, 2) = ds.Tables(0).Rows(0).Item("fldDol2").ToString.Trim
        _sparam(31, 0) = "&D_fldFio2" : _sparam(31, 2) = ds.Tables(0).Rows(0).Item("fldFio2").ToString.Trim
        _sparam(32, 0) = "&D_fldDol3" : _sparam(32, 2) = ds.Tables(0).Rows(0).Item("fldDol3").ToString.Trim
        _sparam(33, 0) = "&D_fldFio3" : _sparam(33, 2) = ds.Tables(0).Rows(0).Item("fldFio3").ToString.Trim



        Cursor = Cursors.WaitCursor


        Cursor = Cursors.Default


    End Sub

    ''' <summary>
    ''' Unlike the print and template items, this handler is attached through its Handles clause. It
    ''' opens the help page by a path relative to the application's help files.
    ''' </summary>
    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click

        showHTM("\f5\devoc4.htm")

    End Sub


End Class
