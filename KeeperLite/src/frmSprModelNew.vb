' Runs a catalogue editor for device types and their models, shown as a two-level tree: type nodes
' at the root and model nodes under them. Each node's Tag holds its record code. Selecting a node
' loads that type, and model if any, into one-row DataSet tables and the edit panels. BeforeSelect
' writes the panels back through the command-builder adapters before the next node loads, and
' closing the form does the same. A model also has parameter/value links, listed in lsvPar and
' edited through a separate one-row table. Permission flags read at startup decide which edit
' actions are shown or allowed. Deletes first check tblDevice for rows that still use the code.
Imports System.IO
Imports System.ComponentModel
Imports System.Data.OleDb
Public Class frmSprModelNew

    ''' <summary>
    ''' intInd is shared: init_comp uses it as a loop counter, and refrPct uses it for the icon slot
    ''' it replaces in iml1.
    ''' </summary>
    Dim intInd, intJnd As Integer
    Dim i1, j1 As Integer
    ''' <summary>
    ''' sx holds the type name last read while the tree is built; subAdd passes it as a node's first
    ''' text before replacing it.
    ''' </summary>
    Dim sx As String
    Dim filterExp As String
    Dim sortExp As String
    ''' <summary>
    ''' Holds the result of each DataTable.Select in init_comp: the models of one type, sorted by
    ''' name.
    ''' </summary>
    Dim drarray() As DataRow
    Dim iml1 As ImageList
    ''' <summary>
    ''' Set in init_comp when the model named by strKodModel is found and preselected, so the
    ''' fallback selection of the first node is skipped.
    ''' </summary>
    Dim f As Boolean = False
    ''' <summary>
    ''' Parallel arrays for the two combo boxes: item i of cmbCorp has code arrCorp(i), and item i
    ''' of cmbEdizm has code arrEdizm(i). Indexes 0 to 2000 give room for 2001 entries.
    ''' </summary>
    Dim arrCorp(2000), arrEdizm(2000) As String
    ''' <summary>
    ''' Node under the mouse at the last MouseDown; MenuItem1_Click selects it again before acting
    ''' on it.
    ''' </summary>
    Dim mySelectedNode As TreeNode
    ''' <summary>
    ''' Message and caption strings start in Russian; init_comp swaps them for English when Lang is
    ''' "2".
    ''' </summary>
    Dim s1 As String = "Вы не выбрали тип устройства."
    Dim s2 As String = "Ошибка ..."
    Dim s3 As String = "В таблицах есть устройства этого типа," & Chr(13) & "удалите сначала их."
    Dim s4 As String = "Тип содержит модели, удалите сначала все модели."
    Dim s5 As String = "Выберите конкретную модель."
    Dim s6 As String = "Вы не выбрали тип устройства."
    Dim s7 As String = "В таблицах есть такие модели, удалите сначала их."
    Dim s8 As String = "Вы не выбрали модель."
    Dim s9 As String = " ( выбор - правая кнопка мыши )"
    Dim s10 As String = "Внимание ..."
    Dim s11 As String = "Запись будет удалена. Вы уверены?"
    Dim s91 As String = "Значение"
    Dim s101 As String = "Примечание"
    Dim s102 As String = "Параметр"
    Dim s103 As String = "Сохранить изменения данных?"
    Dim s107 As String = "Введите текст для поиска."
    Dim s108 As String = "По Вашему запросу данные не найдены."
    Dim s109 As String = "Файл не найден."
    ''' <summary>
    ''' Results of Access for tblSprType, tblSprModel and tblParametersModels; they show or hide the
    ''' edit controls and gate the database writes for types, models and parameter links.
    ''' </summary>
    Dim fff1, fff2, fff3 As Boolean
    ''' <summary>
    ''' After startup each table in ds is a working set: tblSprType and tblSprModel hold only the
    ''' selected record at Rows(0), and tblParameters is the buffer for parameter-link writes.
    ''' </summary>
    Dim ds As New DataSet
    Dim odc As OleDbConnection
    ''' <summary>
    ''' Adapters on SELECT * with command builders cb1 and cb2; refresh_Type and refresh_model add a
    ''' where clause to their select text for each load.
    ''' </summary>
    Dim sdaSprType, sdaSprModel As OleDbDataAdapter
    ''' <summary>
    ''' Used only once, to load the ordered name lists that the tree is built from.
    ''' </summary>
    Dim sdaSprType1, sdaSprModel1 As OleDbDataAdapter
    Dim sdaSprCorp As OleDbDataAdapter
    Dim sdaEdizm As OleDbDataAdapter
    ''' <summary>
    ''' sdaPar fills tblParametersModels for display, and its select text is replaced on each use;
    ''' sdaPar1 with cb3 reads and writes single link rows through the tblParameters table.
    ''' </summary>
    Dim sdaPar, sdaPar1 As OleDbDataAdapter
    ''' <summary>
    ''' Parameterised existence checks on tblDevice by type code and by model code, run before a
    ''' delete.
    ''' </summary>
    Dim scDeviceType, scDeviceModel As OleDb.OleDbCommand
    Dim cb1, cb2, cb3 As OleDbCommandBuilder
    ''' <summary>
    ''' Holds the single icon taken from pctpar; every lsvPar item uses image index 0.
    ''' </summary>
    Dim iml As New ImageList
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        init_comp()
    End Sub

#End Region

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a '...' SQL literal, e.g. a'b becomes
    ''' a''b. Every code spliced into SQL text in this form goes through it.
    ''' </summary>
    Private Function SqlQuote(ByVal value As Object) As String
        Return Convert.ToString(value).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Startup sequence: permissions, localisation, database objects, combo lists, then the tree.
    ''' SetPgr steps a progress display from 3 to 100 along the way. The tree ends with a selected
    ''' node, so the panels are loaded before the user sees them.
    ''' </summary>
    Private Sub init_comp()
        InitPgr(100)

        SetPgr(3)

        ' The tree stays hidden until Timer1_Tick shows it.
        trvType.Hide()
        fff1 = Access("tblSprType")
        fff2 = Access("tblSprModel")
        fff3 = Access("tblParametersModels")

        btnAddType.Visible = fff1
        btnDelType.Visible = fff1
        btnImg.Visible = fff1

        btnAddModel.Visible = fff2
        btnDelModel.Visible = fff2

        MenuItem2.Visible = fff1
        MenuItem3.Visible = fff1
        MenuItem4.Visible = fff1

        MenuItem5.Visible = fff2
        MenuItem6.Visible = fff2

        SetPgr(5)

        'ДОПОЛНИТЕЛЬНЫЕ ПАРАМЕТРЫ
        Button5.Visible = fff3
        Button7.Visible = fff3
        Button8.Visible = fff3

        txtNameType.Text = EmptyString
        txtNote.Text = EmptyString

        txtNameModel.Text = EmptyString
        txtNoteModel.Text = EmptyString

        txtNFile1.Text = EmptyString

        ' The Tags of txtName and txtValue hold the chosen parameter and value codes. "xxx" means
        ' nothing chosen yet, and Button7 refuses to add a link while either Tag still holds it.
        txtName.Tag = "xxx"
        txtValue.Tag = "xxx"

        txtCapacity.Text = 0


        'ДОПОЛНИТЕЛЬНЫЕ ПАРАМЕТРЫ
        txtNotePar.Text = EmptyString


        ' The same RefrTxt handler is attached to the Leave event of each free-text box listed
        ' here.
        AddHandler txtNotePar.Leave, AddressOf RefrTxt
        AddHandler txtNameType.Leave, AddressOf RefrTxt
        AddHandler txtNote.Leave, AddressOf RefrTxt
        AddHandler txtNameModel.Leave, AddressOf RefrTxt
        AddHandler txtNoteModel.Leave, AddressOf RefrTxt
        AddHandler txtNFile1.Leave, AddressOf RefrTxt

        SetPgr(10)

        ' Lang "2" switches every message, caption, label and tooltip to English before any of
        ' them is shown.
        If Lang = "2" Then

            s1 = "You have not chosen a type of the device."
            s2 = "Mistake ..."
            s3 = "In tables there are devices of this type," & Chr(13) & "delete at first them."
            s4 = "The type contains models, delete at first all models."
            s5 = "Choose concrete model."
            s6 = "You have not chosen a type of the device."
            s7 = "In tables there are such models, delete at first them."
            s8 = "You have not chosen model."
            s9 = "( choice - right button of the mouse )"
            s10 = s_err2
            s11 = "The record will be deleted. Are you sure?"
            s91 = "Value"
            s101 = "Note"
            s102 = "Parameter"
            s103 = "You wish to save changes of data?"
            s107 = "Enter the text for search."
            s108 = "On your query the data are not found."
            s109 = "The file is not found."

            Me.Text = "The list of models of devices "
            GroupBox2.Text = " Types in detail "
            GroupBox3.Text = " Models in detail "

            MenuItem1.Text = "To choose model - Double click"
            MenuItem2.Text = "To add type - Insert"
            MenuItem3.Text = "To delete type - Delete"
            MenuItem4.Text = "Picture"
            MenuItem5.Text = "To add model - Insert"
            MenuItem6.Text = "To delete model - Delete"

            Label1.Text = "Name of type"
            Label3.Text = "Note"

            btnAddType.Text = "Add data"
            btnDelType.Text = "To delete"
            btnImg.Text = "Picture"

            btnAddModel.Text = "Add data"
            btnDelModel.Text = "To delete"
            Label6.Text = "Name of model"
            Label8.Text = "Producer of the equipment"
            Label4.Text = "Note"

            ToolTip1.ToolTipTitle = "Purpose of the button"
            ToolTip1.SetToolTip(btnAddType, "Add type")
            ToolTip1.SetToolTip(btnDelType, "Delete type")
            ToolTip1.SetToolTip(btnImg, "Replace picture")
            ToolTip1.SetToolTip(btnAddModel, "Add model")
            ToolTip1.SetToolTip(btnDelModel, "Delete model")
            ToolTip1.SetToolTip(Button2, "Expand tree")
            ToolTip1.SetToolTip(Button3, "Collapse tree")
            ToolTip1.SetToolTip(Button6, "Search")
            ToolTip1.SetToolTip(Button5, "Save changes of data")
            ToolTip1.SetToolTip(Button7, "Add parameter")
            ToolTip1.SetToolTip(Button8, "Delete parameter")
            ToolTip1.SetToolTip(Button4, "Search in the list")
            ToolTip1.SetToolTip(Button1, "Search in the list")
            ToolTip1.SetToolTip(Button9, "Search in the list")
            ToolTip1.SetToolTip(Button12, "To open file")
            ToolTip1.SetToolTip(Button10, "No picture")
            ToolTip1.SetToolTip(Button11, "Viewing of picture")

            Label2.Text = "Capacity"
            Label5.Text = "Unit"
            Label9.Text = "Parameters of model"
            Label10.Text = "Parameter"
            Label11.Text = "Value"
            Label12.Text = "Note"
            Label13.Text = "File of picture"

            CheckBox1.Text = "First symbol"

            Button13.Text = "Helpmate"

        End If
        SetPgr(20)

        ' Connection, adapters, commands and command builders are created only in this branch, and
        ' every later load, save and existence check uses them.
        If TypeOfVersion = "0" Then

            odc = New OleDbConnection(S_Con)

            ' TOP 1 reads one sample row, enough for FillSchema to give ds the full column set and
            ' key of tblSprType and for cb1 to derive its update commands.
            sdaSprType = New OleDbDataAdapter("SELECT top 1 * FROM tblSprType ", odc)
            cb1 = New OleDbCommandBuilder(sdaSprType)
            sdaSprType.FillSchema(ds, SchemaType.Source, "tblSprType")
            sdaSprType.Fill(ds, "tblSprType")
            SetPgr(30)
            sdaSprModel = New OleDbDataAdapter("SELECT top 1 * FROM tblSprModel ", odc)
            cb2 = New OleDbCommandBuilder(sdaSprModel)
            sdaSprModel.FillSchema(ds, SchemaType.Source, "tblSprModel")
            sdaSprModel.Fill(ds, "tblSprModel")
            ' Clear drops the sample rows but keeps the schemas, so the three-column list fills
            ' below go into tables that already have every source column.
            ds.Clear()

            ' Only code, name and icon are needed to build the tree; ORDER BY fldNameType sets the
            ' order of the type nodes.
            sdaSprType1 = New OleDbDataAdapter("SELECT fldKodType, fldNameType, fldIcoType FROM tblSprType ORDER BY fldNameType", odc)

            sdaSprType1.Fill(ds, "tblSprType")

            sdaSprModel1 = New OleDbDataAdapter("SELECT fldKodType, fldKodModel, fldNameModel FROM tblSprModel ORDER BY fldNameModel", odc)

            sdaSprModel1.Fill(ds, "tblSprModel")

            ' The TOP 1 is dropped from the working adapters; refresh_Type and refresh_model add a
            ' where clause to this text for each load and restore it afterwards.
            sdaSprType.SelectCommand.CommandText = "SELECT * FROM tblSprType "

            sdaSprModel.SelectCommand.CommandText = "SELECT * FROM tblSprModel "

            sdaSprCorp = New OleDbDataAdapter("SELECT fldKodCorp, fldName FROM tblSprCorp ORDER BY fldName", odc)
            sdaSprCorp.Fill(ds, "tblSprCorp")

            ' ExecuteScalar on these commands returns Nothing when no tblDevice row has the code,
            ' and that is the condition delTt and delMd need before deleting.
            scDeviceType = New OleDbCommand("SELECT tblDevice.* FROM tblDevice WHERE (fldKodType = ?)", odc)
            scDeviceType.Parameters.Add("fldKodType", OleDbType.VarChar)

            scDeviceModel = New OleDbCommand("SELECT tblDevice.* FROM tblDevice WHERE (fldKodModel = ?)", odc)
            scDeviceModel.Parameters.Add("fldKodModel", OleDbType.VarChar)
            'EDIZM
            sdaEdizm = New OleDbDataAdapter("Select fldName, fldKodEdizm from tblEdizm", odc)
            sdaEdizm.Fill(ds, "tblEdizm")

            'ДОПОЛНИТЕЛЬНЫЕ ПАРАМЕТРЫ
            sdaPar = New OleDbDataAdapter("select * from tblParametersModels ", odc)

            ' The filter on code 'xxx' is used only to get the schema of tblParametersModels into
            ' a separate table called tblParameters. That table is the one-row buffer that Button7
            ' and Button5 write through cb3, apart from the display table that sdaPar fills.
            sdaPar1 = New OleDbDataAdapter("select top 1 * from tblParametersModels where fldKodParameterModel='xxx' ", odc)

            cb3 = New OleDbCommandBuilder(sdaPar1)
            sdaPar1.FillSchema(ds, SchemaType.Source, "tblParameters")
            sdaPar1.Fill(ds, "tblParameters")

        End If

        SetPgr(40)


        'ДОПОЛНИТЕЛЬНЫЕ ПАРАМЕТРЫ
        iml.Images.Add(pctpar.Image)
        lsvPar.SmallImageList = iml
        lsvPar.View = View.Details

        ' Column widths are 120, 70 and 350 for parameter, value and note; SetHeader is called
        ' with the list once its columns exist.
        lsvPar.Columns.Add(s102, 120, HorizontalAlignment.Left)
        lsvPar.Columns.Add(s91, 70, HorizontalAlignment.Center)
        lsvPar.Columns.Add(s101, 350, HorizontalAlignment.Left)
        SetHeader(Me, lsvPar)

        ' Each corporation name goes into cmbCorp and its code into arrCorp at the same index, so
        ' a combo index maps straight to a code. When the table is empty, the combo and its lookup
        ' button are disabled.
        If ds.Tables("tblSprCorp").Rows.Count > 0 Then
            For intInd = 0 To ds.Tables("tblSprCorp").Rows.Count - 1
                cmbCorp.Items.Add(Trim(ds.Tables("tblSprCorp").Rows(intInd)("fldName")))
                arrCorp(intInd) = ds.Tables("tblSprCorp").Rows(intInd)("fldKodCorp")
            Next
            cmbCorp.Enabled = True
            cmbCorp.SelectedIndex = 0
            Button1.Enabled = True
        Else
            cmbCorp.Enabled = False
            Button1.Enabled = False
        End If
        'EDIZM
        If ds.Tables("tblEdizm").Rows.Count > 0 Then
            For intInd = 0 To ds.Tables("tblEdizm").Rows.Count - 1
                cmbEdizm.Items.Add(Trim(ds.Tables("tblEdizm").Rows(intInd)("fldName")))
                arrEdizm(intInd) = ds.Tables("tblEdizm").Rows(intInd)("fldKodEdizm")
            Next
            cmbEdizm.Enabled = True
            cmbEdizm.SelectedIndex = 0
            Button4.Enabled = True
        Else
            cmbEdizm.Enabled = False
            Button4.Enabled = False
        End If

        trvType.ContextMenuStrip = ContextMenuStrip1
        ' In selection mode (enable_Model) the title gets the right-click hint s9 and the "choose
        ' model" menu item is shown.
        If enable_Model Then
            Me.Text = Me.Text & s9
            MenuItem1.Visible = True
        Else
            MenuItem1.Visible = False
        End If

        Dim dr, drx As DataRow
        iml1 = New ImageList
        trvType.ImageList = iml1

        SetPgr(50)
        ' Each type moves the progress bar by 45 divided by the type count, from 50 up to 95. For
        ' example, 9 types give steps of 5: 55, 60, …, 95.
        Dim k As Integer = 0
        Dim xxx As Double = 0
        If ds.Tables("tblSprType").Rows.Count > 0 Then
            xxx = 45 / ds.Tables("tblSprType").Rows.Count
            For Each dr In ds.Tables("tblSprType").Rows
                k = k + 1
                SetPgr(50 + CInt(k * xxx))
                sx = dr("fldNameType")
                ' fldIcoType holds the encoded icon bytes; each decoded image is added to iml1, so
                ' the type's node uses the last index in the list.
                iml1.Images.Add(Image.FromStream(New MemoryStream(CType(dr("fldIcoType"), Byte()))))
                Dim nodeTT As New TreeNode(sx, iml1.Images.Count - 1, iml1.Images.Count - 1)
                nodeTT.Tag = dr("fldKodType")
                filterExp = "fldKodType = '" + dr("fldKodType") + "'"
                sortExp = "fldNameModel"
                ' Picks this type's models from the model list loaded above, ordered by name;
                ' CurrentRows leaves out deleted rows.
                drarray = ds.Tables("tblSprModel").Select(filterExp, sortExp, DataViewRowState.CurrentRows)
                For Each drx In drarray
                    ' Model nodes reuse their type's image index, so replacing a type icon in iml1
                    ' also changes the icon of every model under it.
                    Dim nodeTM As New TreeNode(drx("fldNameModel"), iml1.Images.Count - 1, iml1.Images.Count - 1)
                    nodeTM.Tag = drx("fldKodModel")
                    ' When the caller has asked for a model (strKodModel) in selection mode, that
                    ' node is preselected and f is set.
                    If enable_Model And nodeTM.Tag = strKodModel Then
                        f = True
                        trvType.SelectedNode = nodeTM
                    End If
                    nodeTT.Nodes.Add(nodeTM)
                Next
                trvType.Nodes.Add(nodeTT)

            Next
        End If

        SetPgr(100)

        ' With no types at all, subAdd creates one blank type so the panels have a record to edit.
        If trvType.GetNodeCount(False) < 1 Then
            subAdd()
        End If

        If f = False AndAlso trvType.GetNodeCount(False) >= 1 Then
            trvType.SelectedNode = trvType.Nodes(0)
        End If


        ' ds.Clear() drops the list rows loaded for the tree; from here on the tables hold only
        ' what the refresh methods load for the current node.
        enable_select = False
        trvType.Select()
        ds.Clear()
        ClearPgr()
    End Sub
    ''' <summary>
    ''' Creates a blank type with the default icon from pct1. It writes the row to the database when
    ''' fff1 allows, appends a root node tagged with the new code, then selects it. The selection
    ''' raises BeforeSelect, which saves the node being left, and AfterSelect, which loads the new
    ''' type.
    ''' </summary>
    Private Sub subAdd()
        Me.Cursor = Cursors.WaitCursor

        Dim dr1 As DataRow
        dr1 = ds.Tables("tblSprType").NewRow
        ' add_tmp sets fldKodType; that value later becomes the node's Tag, which is what every
        ' later load and delete uses.
        add_tmp(dr1, "fldKodType")
        dr1("fldOperator") = user_fio
        dr1("fldNameType") = EmptyString
        dr1("fldNote") = EmptyString
        dr1("fldCheck") = False
        dr1("fldCheck1") = False

        Dim data() As Byte
        Dim fs As FileStream
        Dim tf As String
        tf = System.IO.Path.GetTempFileName
        ' The image goes to a temp file and is read back as bytes, so the stored icon is in the
        ' file format Image.Save writes.
        pct1.Image.Save(tf)
        ' New Byte(1500) gives 1501 bytes (indexes 0 to 1500). A smaller icon file is stored as
        ' 1501 bytes, zero-padded after the image; a larger one gets a buffer of its own length.
        data = New Byte(1500) {}
        fs = New FileStream(tf, FileMode.OpenOrCreate, FileAccess.Read)
        If fs.Length > data.Length Then data = New Byte(CInt(fs.Length) - 1) {}
        fs.Read(data, 0, CInt(fs.Length))
        dr1("fldIcoType") = data
        ' The new icon is added last, so its index is Count - 1, the index the new node is created
        ' with below.
        iml1.Images.Add(Image.FromStream(New MemoryStream(data)))
        fs.Close()
        fs.Dispose()
        File.Delete(tf)

        Dim nodeTT As New TreeNode(sx, iml1.Images.Count - 1, iml1.Images.Count - 1)

        ' The node text starts as the new row's empty name, not the sx value passed to the
        ' constructor.
        nodeTT.Text = dr1("fldNameType")
        nodeTT.Tag = dr1("fldKodType")

        add_Row(ds, dr1, "tblSprType", "fldKodType")
        If fff1 Then
            update_table(ds, sdaSprType, "tblSprType", "fldKodType", dr1, True, 1)
        End If

        trvType.Nodes.Add(nodeTT)

        ' The new node is the last root node, so its index is the root count minus one.
        trvType.SelectedNode = trvType.Nodes(trvType.GetNodeCount(False) - 1)
        trvType.Select()
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub btnAddType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddType.Click
        subAdd()
    End Sub

    ''' <summary>
    ''' Loads the panels for the new node. A type node loads its type and passes "xxx" as the model
    ''' code: when no model row has that code, refresh_model blanks and disables the model panel. A
    ''' model node loads its parent type and itself.
    ''' </summary>
    Private Sub trvType_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvType.AfterSelect
        If Not trvType.SelectedNode Is Nothing Then
            Me.Cursor = Cursors.WaitCursor

            If trvType.SelectedNode.Parent Is Nothing Then
                refresh_Type(trvType.SelectedNode.Tag)
                refresh_model("xxx")
            Else
                refresh_Type(trvType.SelectedNode.Parent.Tag)
                refresh_model(trvType.SelectedNode.Tag)
            End If
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Runs before the selection moves: it writes the panel edits of the node being left into the
    ''' one-row tables and the database. It must run here, while Rows(0) still holds that node's
    ''' record, because AfterSelect replaces the rows.
    ''' </summary>
    Private Sub trvType_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles trvType.BeforeSelect
        If Not trvType.SelectedNode Is Nothing Then
            Me.Cursor = Cursors.WaitCursor
            save_nodeType()
            If Not trvType.SelectedNode.Parent Is Nothing Then
                save_nodeModel()
            End If
            Me.Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Copies the type panel into the node text (the parent node when a model is selected) and into
    ''' tblSprType Rows(0). It relies on refresh_Type having loaded the selected type there.
    ''' </summary>
    Private Sub save_nodeType()
        If Not trvType.SelectedNode Is Nothing Then

            If trvType.SelectedNode.Parent Is Nothing Then
                trvType.SelectedNode.Text = txtNameType.Text
            Else
                trvType.SelectedNode.Parent.Text = txtNameType.Text
            End If

            ds.Tables("tblSprType").Rows(0)("fldNameType") = txtNameType.Text
            ds.Tables("tblSprType").Rows(0)("fldNote") = txtNote.Text
            updateType()
        End If

    End Sub
    ''' <summary>
    ''' Copies the model panel into the node text and into tblSprModel Rows(0), then saves through
    ''' updateModel. It is only called when a model node is selected, since for a type node Rows(0)
    ''' may not exist.
    ''' </summary>
    Private Sub save_nodeModel()
        If Not trvType.SelectedNode Is Nothing Then

            If trvType.SelectedNode.Parent Is Nothing Then
            Else
                trvType.SelectedNode.Text = txtNameModel.Text
            End If
            ds.Tables("tblSprModel").Rows(0)("fldNameModel") = txtNameModel.Text
            ' If assigning the capacity text throws, for example on a non-numeric entry, the model
            ' is stored with capacity 0.
            Try
                ds.Tables("tblSprModel").Rows(0)("fldCapacity") = txtCapacity.Text
            Catch ex As Exception
                ds.Tables("tblSprModel").Rows(0)("fldCapacity") = 0
            End Try

            ds.Tables("tblSprModel").Rows(0)("fldNote") = txtNoteModel.Text
            ds.Tables("tblSprModel").Rows(0)("fldNFile") = txtNFile1.Text
            updateModel()

        End If

    End Sub
    ''' <summary>
    ''' Reloads tblSprType with exactly the given type, fills the type panel and enables its
    ''' controls. When no row comes back, the panel is blanked and disabled. The adapter's base text
    ''' is restored at the end, so where clauses do not pile up across calls.
    ''' </summary>
    Private Sub refresh_Type(ByVal kodType As String)
        Try
            ds.Tables("tblSprType").Rows.Clear()
        Catch ex As Exception
        End Try

        Dim s As String
        s = sdaSprType.SelectCommand.CommandText
        ' Example: the base text "SELECT * FROM tblSprType " becomes "SELECT * FROM tblSprType
        ' where fldKodType='T1' ".
        sdaSprType.SelectCommand.CommandText = s & " where fldKodType='" & SqlQuote(kodType) & "' "
        sdaSprType.Fill(ds, "tblSprType")
        If ds.Tables("tblSprType").Rows.Count > 0 Then
            txtNameType.Text = ds.Tables("tblSprType").Rows(0)("fldNameType")
            txtNote.Text = loadText(ds.Tables("tblSprType").Rows(0), "fldNote")
            txtNameType.Enabled = True
            txtNote.Enabled = True
            btnImg.Enabled = True
            btnDelType.Enabled = True
        Else
            txtNameType.Text = ""
            txtNote.Text = ""
            txtNameType.Enabled = False
            txtNote.Enabled = False
            btnImg.Enabled = False
            btnDelType.Enabled = False

        End If
        sdaSprType.SelectCommand.CommandText = s

    End Sub
    ''' <summary>
    ''' Reloads tblSprModel with the given model, fills the model panel and selects the matching
    ''' corporation and unit in the combos. It also rebuilds lsvPar from that model's parameter
    ''' links. When no row is found, every model and parameter control is blanked and disabled.
    ''' </summary>
    Private Sub refresh_model(ByVal kodModel As String)
        Try
            ds.Tables("tblSprModel").Rows.Clear()
        Catch ex As Exception
        End Try

        Dim s As String
        s = sdaSprModel.SelectCommand.CommandText
        sdaSprModel.SelectCommand.CommandText = s & " where fldKodModel='" & SqlQuote(kodModel) & "' "
        sdaSprModel.Fill(ds, "tblSprModel")
        Dim dr As DataRow
        If ds.Tables("tblSprModel").Rows.Count > 0 Then
            txtNameModel.Text = ds.Tables("tblSprModel").Rows(0)("fldNameModel")
            txtNoteModel.Text = loadText(ds.Tables("tblSprModel").Rows(0), "fldNote")
            txtNFile1.Text = loadText(ds.Tables("tblSprModel").Rows(0), "fldNFile")
            set_index(arrCorp, ds.Tables("tblSprModel").Rows(0)("fldKodCorp"), cmbCorp)
            txtNameModel.Enabled = True
            txtNoteModel.Enabled = True
            txtNFile1.Enabled = True
            Button12.Enabled = True
            Button11.Enabled = True
            Button10.Enabled = True
            cmbCorp.Enabled = True
            Button1.Enabled = True
            btnDelModel.Enabled = True
            'EDIZM
            txtCapacity.Text = ds.Tables("tblSprModel").Rows(0)("fldCapacity")
            set_index(arrEdizm, ds.Tables("tblSprModel").Rows(0)("fldKodEdizm"), cmbEdizm)
            txtCapacity.Enabled = True
            cmbEdizm.Enabled = True
            Button4.Enabled = True

            'ДОПОЛНИТЕЛЬНЫЕ ПАРАМЕТРЫ
            Try
                ds.Tables("tblParametersModels").Rows.Clear()
            Catch ex As Exception
            End Try
            lsvPar.Items.Clear()
            lsvPar.Enabled = True
            txtNotePar.Enabled = True
            Button5.Enabled = True
            Button7.Enabled = True
            Button8.Enabled = True
            Button9.Enabled = True


            ' Joins each link of this model to its parameter name and value, ordered by parameter
            ' name and then by numeric and text value.
            sdaPar.SelectCommand.CommandText = "select tblParametersModels.*, tblSprParameters.fldNameParameter, tblSprValues.fldValueS, tblSprValues.fldValueN, tblSprValues.fldType from tblParametersModels, tblSprParameters, tblSprValues where tblParametersModels.fldKodParameter=tblSprParameters.fldKodParameter and tblParametersModels.fldKodValue=tblSprValues.fldKodValue and tblParametersModels.fldKodModel='" & SqlQuote(kodModel) & "' order by tblSprParameters.fldNameParameter, tblSprValues.fldValueN, tblSprValues.fldValueS "

            sdaPar.Fill(ds, "tblParametersModels")
            Dim lvix(2) As String
            If ds.Tables("tblParametersModels").Rows.Count > 0 Then
                For Each dr In ds.Tables("tblParametersModels").Rows
                    lvix(0) = dr("fldNameParameter")
                    ' fldType chooses the numeric value (fldValueN) when true and the text value
                    ' (fldValueS) otherwise. IIf evaluates both ToString calls before choosing.
                    lvix(1) = (IIf(dr("fldType"), dr("fldValueN").ToString, dr("fldValueS").ToString)).ToString
                    lvix(2) = dr("fldNote")
                    Dim xitem As New ListViewItem(lvix, 0)
                    ' The list item's Tag keeps the link code (fldKodParameterModel) that the
                    ' select, save and delete handlers for lsvPar look up.
                    xitem.Tag = dr("fldKodParameterModel")
                    lsvPar.Items.Add(xitem)
                Next
            End If



        Else

            cmbCorp.Enabled = False
            Button1.Enabled = False
            txtNameModel.Text = ""
            txtNoteModel.Text = ""
            txtNameModel.Enabled = False
            txtNoteModel.Enabled = False
            txtNFile1.Text = ""
            txtNFile1.Enabled = False
            Button12.Enabled = False
            Button11.Enabled = False
            Button10.Enabled = False

            btnDelModel.Enabled = False
            'EDIZM
            txtCapacity.Enabled = False
            txtCapacity.Text = 0
            cmbEdizm.Enabled = False
            Button4.Enabled = False

            'ДОПОЛНИТЕЛЬНЫЕ ПАРАМЕТРЫ
            lsvPar.Items.Clear()
            lsvPar.Enabled = False
            txtNotePar.Text = EmptyString
            txtNotePar.Enabled = False
            Button5.Enabled = False
            Button7.Enabled = False
            Button8.Enabled = False
            Button9.Enabled = False
            txtName.Text = EmptyString
            txtValue.Text = EmptyString

        End If
        sdaSprModel.SelectCommand.CommandText = s

    End Sub
    ''' <summary>
    ''' Saves tblSprType Rows(0) only when fff1 is set; otherwise the edits stay in the DataSet and
    ''' are replaced on the next refresh.
    ''' </summary>
    Private Sub updateType()
        If fff1 Then
            update_table(ds, sdaSprType, "tblSprType", "fldKodType", ds.Tables("tblSprType").Rows(0), True, 1)
        End If
    End Sub
    ''' <summary>
    ''' Opens frmIcon. If enable_select is set when the dialog closes, selected_image is stored as
    ''' an ICO into the type's fldIcoType and replaces the type's slot in iml1, so the type and all
    ''' its models show the new icon. The type is then saved. enable_select is reset so the next
    ''' dialog starts unset.
    ''' </summary>
    Private Sub refrPct()
        If Not trvType.SelectedNode Is Nothing Then
            Me.Cursor = Cursors.WaitCursor
            Using frm As New frmIcon
                frm.ShowDialog(Me)
            End Using
            If enable_select Then

                If trvType.SelectedNode.Parent Is Nothing Then
                    'node2 index
                    intInd = trvType.SelectedNode.ImageIndex
                Else
                    'node1 index
                    intInd = trvType.SelectedNode.Parent.ImageIndex
                End If
                Dim data() As Byte
                Dim fs As FileStream
                Dim tf As String
                tf = System.IO.Path.GetTempFileName
                ' The icon is stored in ICO format, in the same 1501-byte buffer as in subAdd, or a
                ' larger one for a larger file.
                selected_image.Save(tf, Imaging.ImageFormat.Icon)
                fs = New FileStream(tf, FileMode.OpenOrCreate, FileAccess.Read)
                data = New Byte(1500) {}
                If fs.Length > data.Length Then data = New Byte(CInt(fs.Length) - 1) {}
                fs.Read(data, 0, CInt(fs.Length))
                ds.Tables("tblSprType").Rows(0)("fldIcoType") = data
                fs.Close()
                File.Delete(tf)
                ' The image list entry is rebuilt from the bytes now stored in the row, so the
                ' screen shows what was saved.
                data = ds.Tables("tblSprType").Rows(0)("fldIcoType")
                Dim ms2 As New System.IO.MemoryStream(data)
                iml1.Images(intInd) = Image.FromStream(ms2)
                updateType()
            End If
            enable_select = False
            trvType.Select()
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub btnImg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImg.Click
        refrPct()
    End Sub

    ''' <summary>
    ''' Mirrors typing into the type's node text straight away, whether the type or one of its
    ''' models is selected.
    ''' </summary>
    Private Sub txtNameType_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNameType.TextChanged
        If Not trvType.SelectedNode Is Nothing Then
            If trvType.SelectedNode.Parent Is Nothing Then
                trvType.SelectedNode.Text = txtNameType.Text
            Else
                trvType.SelectedNode.Parent.Text = txtNameType.Text
            End If

        End If

    End Sub

    ''' <summary>
    ''' Deletes the selected type only when it is a root node with no model children; otherwise it
    ''' shows s4. After the user confirms, the type is removed only if tblDevice has no row with its
    ''' code. Its tblNorm rows are deleted too, and selection moves to the previous root node.
    ''' </summary>
    Private Sub delTt()
        If Not trvType.SelectedNode Is Nothing Then
            Me.Cursor = Cursors.WaitCursor
            If trvType.SelectedNode.Parent Is Nothing And trvType.SelectedNode.GetNodeCount(False) < 1 Then
                scDeviceType.Parameters("fldKodType").Value = trvType.SelectedNode.Tag
                ' The existence check shares odc and opens it on demand; the Closing handler
                ' closes it.
                If scDeviceType.Connection.State = ConnectionState.Closed Then
                    scDeviceType.Connection.Open()
                End If

                If MsgShow(Me, s11, 1, s10) Then
                    If scDeviceType.ExecuteScalar Is Nothing Then

                        tblCommand("Delete from tblSprType where fldKodType='" & SqlQuote(trvType.SelectedNode.Tag) & "' ")
                        tblCommand("Delete from tblNorm where fldKodType='" & SqlQuote(trvType.SelectedNode.Tag) & "' ")

                        Dim x As Integer = trvType.SelectedNode.Index
                        trvType.SelectedNode.Remove()

                        If trvType.GetNodeCount(False) > 0 Then
                            ' Chooses the neighbour after removal: deleting index 3 selects index
                            ' 2. Deleting index 0 sets x to 1, so index 0, the former second node,
                            ' is selected.
                            If x - 1 < 0 Then
                                x = 1
                            End If
                            trvType.SelectedNode = trvType.Nodes(x - 1)
                        Else
                            ' No types remain, so the type panel is blanked and disabled by hand,
                            ' since no AfterSelect will run.
                            txtNameType.Text = ""
                            txtNote.Text = ""
                            txtNameType.Enabled = False
                            txtNote.Enabled = False
                            btnImg.Enabled = False
                            btnDelType.Enabled = False
                        End If

                        trvType.Select()
                    Else
                        MsgShow(Me, s3, 2, s2)
                    End If
                End If
            Else
                MsgShow(Me, s4, 2, s2)
                trvType.Select()
            End If
            Me.Cursor = Cursors.Default
        End If
    End Sub
    Private Sub btnDelType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelType.Click
        delTt()
    End Sub

    ''' <summary>
    ''' In selection mode a double-click on a model publishes its type and model names and codes in
    ''' the shared variables, sets enable_SelectModel and closes the form. On a type node or with
    ''' nothing selected, it shows s8 instead.
    ''' </summary>
    Private Sub trvType_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles trvType.DoubleClick
        If enable_Model Then
            If Not trvType.SelectedNode Is Nothing Then
                If Not trvType.SelectedNode.Parent Is Nothing Then
                    enable_SelectModel = True
                    strTextType = Trim(trvType.SelectedNode.Parent.Text)
                    strKodType = trvType.SelectedNode.Parent.Tag
                    strTextModel = Trim(trvType.SelectedNode.Text)
                    strKodModel = trvType.SelectedNode.Tag
                    Me.Close()

                Else 'Тип
                    err()
                End If
            Else
                err()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Insert adds and Delete removes, at the level of the selected node: a type node acts on types
    ''' when fff1 is set, a model node acts on models when fff2 is set.
    ''' </summary>
    Private Sub trvType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles trvType.KeyDown
        If Not trvType.SelectedNode Is Nothing Then
            If e.KeyCode = Keys.Insert Then
                If trvType.SelectedNode.Parent Is Nothing Then
                    If fff1 Then
                        subAdd()
                    End If

                Else
                    If fff2 Then
                        addMd()
                    End If

                End If
            End If
            If e.KeyCode = Keys.Delete Then
                If trvType.SelectedNode.Parent Is Nothing Then
                    If fff1 Then
                        delTt()
                    End If
                Else
                    If fff2 Then
                        delMd()
                    End If
                End If

            End If

        End If

    End Sub
    ''' <summary>
    ''' Selects the node under the pointer on any button press, so a right-click context menu acts
    ''' on the clicked node. It also remembers the node for MenuItem1_Click.
    ''' </summary>
    Private Sub trvType_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trvType.MouseDown
        mySelectedNode = trvType.GetNodeAt(e.X, e.Y)
        If Not (mySelectedNode Is Nothing) Then
            trvType.SelectedNode = mySelectedNode
        End If
    End Sub
    ''' <summary>
    ''' Finds kod in the code array and selects the matching combo index, falling back to index 0. i
    ''' is increased before the compare, so the first index checked is 1; a code at index 0 still
    ''' ends at 0 through the fallback. Example: with codes {A, B, C}, C gives index 2 and A gives
    ''' 0.
    ''' </summary>
    Private Sub set_index(ByVal m_s() As String, ByVal kod As String, ByRef cmb As ComboBox)
        Dim i As Integer = 0
        While (m_s(i) IsNot Nothing) And i <= m_s.Length - 1
            i = i + 1
            If m_s(i) = kod Then
                cmb.SelectedIndex = i
                Exit Sub
            End If
        End While
        cmb.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Mirrors typing into the selected model's node text; when a type node is selected it does
    ''' nothing.
    ''' </summary>
    Private Sub txtNameModel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNameModel.TextChanged
        If Not trvType.SelectedNode Is Nothing Then
            If Not trvType.SelectedNode.Parent Is Nothing Then
                trvType.SelectedNode.Text = txtNameModel.Text
            End If
        End If

    End Sub
    ''' <summary>
    ''' Turns the combo selections back into codes through the parallel arrays, for example cmbCorp
    ''' index 2 gives arrCorp(2), then saves Rows(0) when fff2 is set.
    ''' </summary>
    Private Sub updateModel()

        If ds.Tables("tblSprModel").Rows.Count > 0 Then
            ds.Tables("tblSprModel").Rows(0)("fldKodCorp") = arrCorp(cmbCorp.SelectedIndex)
            ds.Tables("tblSprModel").Rows(0)("fldKodEdizm") = arrEdizm(cmbEdizm.SelectedIndex)
        End If

        If fff2 Then
            update_table(ds, sdaSprModel, "tblSprModel", "fldKodModel", ds.Tables("tblSprModel").Rows(0), True, 1)
        End If

    End Sub

    ''' <summary>
    ''' Adds a blank model under the selected type, or under the parent of a selected model. It
    ''' defaults to the first corporation and unit codes, capacity 0 and empty text. It saves when
    ''' fff2 is set, appends the node with the type's icon index and selects it, so the usual save
    ''' and load run through BeforeSelect and AfterSelect.
    ''' </summary>
    Private Sub addMd()
        If Not trvType.SelectedNode Is Nothing Then
            Me.Cursor = Cursors.WaitCursor
            Dim dr1 As DataRow
            dr1 = ds.Tables("tblSprModel").NewRow

            add_tmp(dr1, "fldKodModel")


            If trvType.SelectedNode.Parent Is Nothing Then
                dr1("fldKodType") = trvType.SelectedNode.Tag
            Else
                dr1("fldKodType") = trvType.SelectedNode.Parent.Tag
            End If

            dr1("fldOperator") = user_fio
            dr1("fldNameModel") = EmptyString
            dr1("fldKodEdizm") = "xxx"
            dr1("fldKompl") = False
            dr1("fldNote") = EmptyString
            dr1("fldKodCorp") = arrCorp(0)
            'EDIZM
            dr1("fldKodEdizm") = arrEdizm(0)
            dr1("fldCapacity") = 0
            dr1("fldCheck") = False
            dr1("fldCheck1") = False
            dr1("fldNFile") = EmptyString
            Dim i As Integer = 0
            If trvType.SelectedNode.Parent Is Nothing Then
                i = trvType.SelectedNode.ImageIndex
            Else
                i = trvType.SelectedNode.Parent.ImageIndex
            End If
            add_Row(ds, dr1, "tblSprModel", "fldKodModel")
            If fff2 Then
                update_table(ds, sdaSprModel, "tblSprModel", "fldKodModel", dr1, True, 1)
            End If

            ' The new model shares its type's image index i.
            Dim nodeTM As New TreeNode(dr1("fldNameModel"), i, i)

            nodeTM.Text = dr1("fldNameModel")
            nodeTM.Tag = dr1("fldKodModel")
            If trvType.SelectedNode.Parent Is Nothing Then
                trvType.SelectedNode.Nodes.Add(nodeTM)
                trvType.SelectedNode = trvType.SelectedNode.Nodes(trvType.SelectedNode.GetNodeCount(False) - 1)
            Else
                trvType.SelectedNode.Parent.Nodes.Add(nodeTM)
                trvType.SelectedNode = trvType.SelectedNode.Parent.Nodes(trvType.SelectedNode.Parent.GetNodeCount(False) - 1)
            End If


            trvType.Select()
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub btnAddModel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddModel.Click
        addMd()
    End Sub
    ''' <summary>
    ''' Deletes the selected model node, after the user confirms, when tblDevice has no row using
    ''' it. With fff2 set, the model's rows in tblSprModel, tblParametersModels and tblNorm are
    ''' deleted. The node is then removed.
    ''' </summary>
    Private Sub delMd()

        If Not trvType.SelectedNode Is Nothing Then
            Me.Cursor = Cursors.WaitCursor
            If Not trvType.SelectedNode.Parent Is Nothing Then
                scDeviceModel.Parameters("fldKodModel").Value = trvType.SelectedNode.Tag
                If scDeviceModel.Connection.State = ConnectionState.Closed Then
                    scDeviceModel.Connection.Open()
                End If

                If (MsgShow(Me, s11, 1, s10)) Then
                    If scDeviceModel.ExecuteScalar Is Nothing Then
                        If fff2 Then
                            tblCommand("Delete from tblSprModel where fldKodModel='" & SqlQuote(trvType.SelectedNode.Tag) & "' ")
                            tblCommand("Delete from tblParametersModels where fldKodModel='" & SqlQuote(trvType.SelectedNode.Tag) & "' ")
                            tblCommand("Delete from tblNorm where fldKodModel='" & SqlQuote(trvType.SelectedNode.Tag) & "' ")
                        End If

                        trvType.SelectedNode.Remove()
                        ' After the removal the code checks what is now selected. If it is a type
                        ' with models, its last model is selected; if the type is now empty, the
                        ' model and parameter panels are blanked and disabled by hand.
                        If Not trvType.SelectedNode Is Nothing AndAlso trvType.SelectedNode.Parent Is Nothing Then 'выбираем при удалении тип
                            If trvType.SelectedNode.GetNodeCount(False) > 0 Then
                                trvType.SelectedNode = trvType.SelectedNode.Nodes(trvType.SelectedNode.GetNodeCount(False) - 1)
                            Else
                                cmbCorp.Enabled = False
                                Button1.Enabled = False
                                txtNameModel.Text = ""
                                txtNoteModel.Text = ""
                                txtNameModel.Enabled = False
                                txtNoteModel.Enabled = False
                                txtNFile1.Text = ""
                                txtNFile1.Enabled = False
                                Button12.Enabled = False
                                Button11.Enabled = False
                                Button10.Enabled = False
                                btnDelModel.Enabled = False
                                'EDIZM
                                txtCapacity.Enabled = False
                                txtCapacity.Text = 0
                                cmbEdizm.Enabled = False
                                Button4.Enabled = False

                                'ДОПОЛНИТЕЛЬНЫЕ ПАРАМЕТРЫ
                                lsvPar.Items.Clear()
                                lsvPar.Enabled = False
                                txtNotePar.Text = EmptyString
                                txtNotePar.Enabled = False
                                Button5.Enabled = False
                                Button7.Enabled = False
                                Button8.Enabled = False
                                Button9.Enabled = False
                                txtName.Text = EmptyString
                                txtValue.Text = EmptyString

                            End If


                        End If

                        trvType.Select()
                    Else
                        MsgShow(Me, s7, 2, s2)
                    End If
                End If
            End If
            Me.Cursor = Cursors.Default
        End If

    End Sub
    Private Sub btnDelModel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelModel.Click
        delMd()
    End Sub

    Private Sub btnImg1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not trvType.SelectedNode Is Nothing Then
            Me.Cursor = Cursors.WaitCursor
            Using frm As New frmIcon
                frm.ShowDialog(Me)
            End Using

            If enable_select Then
                intInd = trvType.SelectedNode.ImageIndex
                Dim data() As Byte
                Dim fs As FileStream
                Dim tf As String
                tf = System.IO.Path.GetTempFileName
                selected_image.Save(tf, Imaging.ImageFormat.Icon)
                fs = New FileStream(tf, FileMode.OpenOrCreate, FileAccess.Read)
                data = New Byte(1500) {}
                fs.Read(data, 0, CInt(fs.Length))
                fs.Close()
                File.Delete(tf)
                Dim ms2 As New System.IO.MemoryStream(data)
                iml1.Images(intInd) = Image.FromStream(ms2)
                updateModel()
            End If
            enable_select = False
            trvType.Select()
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Saves the current node's edits on the way out. The Try also covers a missing selection,
    ''' where SelectedNode.Parent fails. It then closes the connection, hands lsvPar to SaveLsv, and
    ''' disposes the tree, the icon list and the DataSet.
    ''' </summary>
    Private Sub frmSprModelNew_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        Me.Cursor = Cursors.WaitCursor
        Try
            save_nodeType()
            If Not trvType.SelectedNode.Parent Is Nothing Then
                save_nodeModel()
            End If
        Catch ex As Exception
        End Try

        If odc.State = ConnectionState.Open Then
            odc.Close()
        End If

        SaveLsv(Me, lsvPar)
        trvType.Dispose()
        iml1.Dispose()
        ds.Dispose()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The context-menu form of the double-click choice: it selects the node remembered at
    ''' MouseDown, then publishes the model, or shows s8 for a type or no node.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Me.Refresh()
        trvType.SelectedNode = mySelectedNode
        trvType.Select()

        If Not trvType.SelectedNode Is Nothing Then
            If Not trvType.SelectedNode.Parent Is Nothing Then
                enable_SelectModel = True
                strTextType = Trim(trvType.SelectedNode.Parent.Text)
                strKodType = trvType.SelectedNode.Parent.Tag
                strTextModel = Trim(trvType.SelectedNode.Text)
                strKodModel = trvType.SelectedNode.Tag

                Me.Close()
            Else 'Тип
                err()
            End If
        Else
            err()
        End If
    End Sub
    Private Sub err()
        MsgShow(Me, s8, 2, s2)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Cursor = Cursors.WaitCursor
        ' ShowSprX gets the combo and its parallel code array together, so the pair keeps matching
        ' indexes.
        ShowSprX("tblSprCorp", "fldKodCorp", "fldName", Me, cmbCorp, arrCorp)
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Searches node texts, ignoring case, for the text in TextBoxName. CheckBox1 limits it to a
    ''' match at the start of the text. Each type is tested before its own models, and the first hit
    ''' is selected. Example: "pr" in "Printers" stops at that type before its models.
    ''' </summary>
    Private Sub seekTr()
        Dim s As String = ""
        If TextBoxName.Text.Trim <> "" Then
            s = TextBoxName.Text.Trim

            Dim fff As Boolean = False
            Dim currentNode, currentNode1 As TreeNode
            Dim nuc As TreeNode = Nothing
            For Each currentNode In trvType.Nodes
                If Not CheckBox1.Checked Then
                    If currentNode.Text.ToUpper.IndexOf(s.ToUpper) >= 0 Then
                        nuc = currentNode
                        fff = True
                        Exit For
                    End If
                Else
                    ' Prefix mode: IndexOf must return 0. For example, "la" matches "Laser" but
                    ' not "Flat".
                    If currentNode.Text.ToUpper.IndexOf(s.ToUpper) = 0 Then 'Совпадение первых символов
                        nuc = currentNode
                        fff = True
                        Exit For
                    End If
                End If
                For Each currentNode1 In currentNode.Nodes
                    If Not CheckBox1.Checked Then
                        If currentNode1.Text.ToUpper.IndexOf(s.ToUpper) >= 0 Then
                            nuc = currentNode1
                            fff = True
                            Exit For
                        End If
                    Else
                        If currentNode1.Text.ToUpper.IndexOf(s.ToUpper) = 0 Then 'Совпадение первых символов
                            nuc = currentNode1
                            fff = True
                            Exit For
                        End If
                    End If
                Next
                ' A match among the models only leaves the inner loop, so the flag is checked here
                ' to stop the outer loop as well.
                If fff Then
                    Exit For
                End If
            Next
            If Not fff Then
                MsgShow(Me, s108, 0, s10)
            ElseIf Not nuc Is Nothing Then
                trvType.SelectedNode = nuc
            End If
            trvType.Select()
        Else
            MsgShow(Me, s107, 0, s10)
            TextBoxName.Select()
        End If
    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        seekTr()
    End Sub
    ''' <summary>
    ''' Opens the parameter picker with EnableParameter set and StrKodParameter set to "xxx"; the
    ''' current value code goes in through StrKodValue. If StrKodParameter no longer holds "xxx"
    ''' afterwards, that code is looked up as a tblSprValues.fldKodValue. The parameter and value
    ''' names and codes fill txtName and txtValue, with the codes in their Tags.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Me.Cursor = Cursors.WaitCursor
        EnableParameter = True
        StrKodParameter = "xxx"
        StrKodValue = txtValue.Tag

        Using frm As New frmSprParametersNew
            frm.ShowDialog(Me)
        End Using

        If StrKodParameter <> "xxx" Then
            Dim dr As DataRow
            Try
                ds.Tables("tblParametersModels").Rows.Clear()
            Catch ex As Exception
            End Try
            sdaPar.SelectCommand.CommandText = "select tblSprParameters.fldKodParameter, tblSprParameters.fldNameParameter, tblSprValues.fldKodValue, tblSprValues.fldValueS, tblSprValues.fldValueN, tblSprValues.fldType from tblSprParameters, tblSprValues where tblSprValues.fldKodParameter=tblSprParameters.fldKodParameter and tblSprValues.fldKodValue='" & SqlQuote(StrKodParameter) & "' "

            sdaPar.Fill(ds, "tblParametersModels")
            If ds.Tables("tblParametersModels").Rows.Count > 0 Then
                dr = ds.Tables("tblParametersModels").Rows(0)
                txtName.Text = dr("fldNameParameter")
                txtName.Tag = dr("fldKodParameter")


                txtValue.Text = (IIf(dr("fldType"), dr("fldValueN").ToString, dr("fldValueS").ToString)).ToString
                txtValue.Tag = dr("fldKodValue")

            End If
        End If
        EnableParameter = False
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub txtCapacity_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCapacity.Leave
        test_int(txtCapacity)
    End Sub

    ''' <summary>
    ''' Adds a parameter link to the selected model. It needs a model node and real codes in both
    ''' Tags. The link is built in the tblParameters buffer with a code from add_tmp, written
    ''' through sdaPar1 when TypeOfVersion is "0", then appended to lsvPar, selected and scrolled
    ''' into view.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        If (Not trvType.SelectedNode Is Nothing) AndAlso (Not trvType.SelectedNode.Parent Is Nothing) Then
            Me.Cursor = Cursors.WaitCursor
            If txtName.Tag <> "xxx" And txtValue.Tag <> "xxx" Then
                ' The buffer is emptied first, so the update that follows sees only the new row.
                ds.Tables("tblParameters").Rows.Clear()
                Dim dr As DataRow
                dr = ds.Tables("tblParameters").NewRow
                add_tmp(dr, "fldKodParameterModel")
                dr("fldKodModel") = trvType.SelectedNode.Tag
                dr("fldKodParameter") = txtName.Tag
                dr("fldKodValue") = txtValue.Tag
                dr("fldNote") = txtNotePar.Text
                dr("fldOperator") = user_fio
                add_Row(ds, dr, "tblParameters", "fldKodParameterModel")

                If TypeOfVersion = "0" Then

                    update_table(ds, sdaPar1, "tblParameters", "fldKodParameterModel", dr, True, 1)
                End If

                Dim iitm(2) As String
                iitm(0) = txtName.Text
                iitm(1) = txtValue.Text
                iitm(2) = txtNotePar.Text

                Dim xitem As New ListViewItem(iitm, 0)
                xitem.Tag = dr("fldKodParameterModel")
                lsvPar.Items.Add(xitem)
                xitem.Selected = True
                lsvPar.EnsureVisible(xitem.Index)
                lsvPar.Select()
            End If
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Sorts by the clicked column with a new comparer each time; Mset_header gets the column and
    ''' the list.
    ''' </summary>
    Private Sub lsvPar_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsvPar.ColumnClick
        lsvPar.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, sender)
    End Sub

    ''' <summary>
    ''' Loads the selected link (found by the code in the item's Tag) into txtName, txtValue and
    ''' txtNotePar, with the codes in the Tags. With no selection, as during a deselect, it does
    ''' nothing.
    ''' </summary>
    Private Sub lsvPar_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvPar.SelectedIndexChanged
        If lsvPar.SelectedItems.Count > 0 Then
            Try
                ds.Tables("tblParametersModels").Rows.Clear()
            Catch ex As Exception

            End Try

            sdaPar.SelectCommand.CommandText = "select tblParametersModels.*, tblSprParameters.fldNameParameter, tblSprValues.fldValueS, tblSprValues.fldValueN, tblSprValues.fldType from tblParametersModels, tblSprParameters, tblSprValues where tblParametersModels.fldKodParameter=tblSprParameters.fldKodParameter and tblParametersModels.fldKodValue=tblSprValues.fldKodValue and tblParametersModels.fldKodParameterModel='" & SqlQuote(lsvPar.SelectedItems(0).Tag) & "' "

            sdaPar.Fill(ds, "tblParametersModels")
            If ds.Tables("tblParametersModels").Rows.Count > 0 Then
                Dim dr As DataRow
                dr = ds.Tables("tblParametersModels").Rows(0)
                txtName.Text = dr("fldNameParameter")
                txtName.Tag = dr("fldKodParameter")


                txtValue.Text = (IIf(dr("fldType"), dr("fldValueN").ToString, dr("fldValueS").ToString)).ToString
                txtValue.Tag = dr("fldKodValue")

                txtNotePar.Text = dr("fldNote")

            End If
        End If
    End Sub

    ''' <summary>
    ''' After confirmation, reloads the selected link into the tblParameters buffer by its code. The
    ''' chosen parameter, value and note are written into it and saved through sdaPar1 when
    ''' TypeOfVersion is "0". The list item's three cells then show the new values.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        If lsvPar.SelectedItems.Count > 0 Then
            If MsgShow(Me, s103, 1, s10) Then
                Me.Cursor = Cursors.WaitCursor

                ds.Tables("tblParameters").Rows.Clear()

                sdaPar1.SelectCommand.CommandText = "select * from tblParametersModels where fldKodParameterModel='" & SqlQuote(lsvPar.SelectedItems(0).Tag) & "' "

                sdaPar1.Fill(ds, "tblParameters")

                Dim dr As DataRow
                If ds.Tables("tblParameters").Rows.Count > 0 Then
                    dr = ds.Tables("tblParameters").Rows(0)
                    dr("fldKodParameter") = txtName.Tag
                    dr("fldKodValue") = txtValue.Tag
                    dr("fldNote") = txtNotePar.Text
                    dr("fldOperator") = user_fio
                    If TypeOfVersion = "0" Then

                        update_table(ds, sdaPar1, "tblParameters", "fldKodParameterModel", dr, True, 1)
                    End If


                    lsvPar.SelectedItems(0).SubItems(0).Text = txtName.Text
                    lsvPar.SelectedItems(0).SubItems(1).Text = txtValue.Text
                    lsvPar.SelectedItems(0).SubItems(2).Text = txtNotePar.Text
                    lsvPar.Select()
                End If
                Me.Cursor = Cursors.Default
            End If
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected link after confirmation and selects the item that moves into its place,
    ''' or the new last item. Example: with 5 items, deleting index 4 selects index 3, and deleting
    ''' index 1 selects the item that was at index 2.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        If lsvPar.SelectedItems.Count > 0 Then
            Dim x As Integer
            If MsgShow(Me, s11, 1, s10) Then
                Me.Cursor = Cursors.WaitCursor

                tblCommand("delete from tblParametersModels where fldKodParameterModel='" & SqlQuote(lsvPar.SelectedItems(0).Tag) & "' ")

                x = lsvPar.SelectedItems(0).Index
                lsvPar.SelectedItems(0).Remove()
                If x <= lsvPar.Items.Count - 1 Then
                    lsvPar.Items(x).Selected = True
                Else
                    If lsvPar.Items.Count > 0 Then
                        lsvPar.Items(lsvPar.Items.Count - 1).Selected = True
                    End If
                End If
                Me.Cursor = Cursors.Default
            End If
            lsvPar.Select()
        End If
    End Sub

    ''' <summary>
    ''' The tree is hidden while every node expands, and shown again afterwards.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        trvType.Hide()
        trvType.ExpandAll()
        trvType.Show()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        trvType.Hide()
        trvType.CollapseAll()
        trvType.Show()
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        open_Nfile(txtNFile1, ImageDevices)

    End Sub

    ''' <summary>
    ''' Clears the picture file name; the change reaches the database at the next save_nodeModel.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        txtNFile1.Text = EmptyString
    End Sub

    ''' <summary>
    ''' The picture path is ImageDevices plus the trimmed file name. frmPict gets it through
    ''' ShowPicture, which is reset after the dialog; errors while showing it are swallowed.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Dim f As String = ImageDevices & "\" & txtNFile1.Text.Trim
        If System.IO.File.Exists(f) Then
            Try
                ShowPicture = f
                Using frm As New frmPict
                    frm.ShowDialog(Me)
                End Using
                ShowPicture = ""
            Catch ex As Exception

            End Try
        Else
            MsgShow(Me, s109, 0, s2)
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Cursor = Cursors.WaitCursor
        ShowSprX("tblEdizm", "fldKodEdizm", "fldName", Me, cmbEdizm, arrEdizm)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Turns itself off at once, so the tree is shown and focused only on the first tick.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Me.Cursor = Cursors.WaitCursor
        Timer1.Enabled = False
        trvType.Show()
        trvType.Select()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Enter in the search box runs the same search as Button6.
    ''' </summary>
    Private Sub TextBoxName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxName.KeyDown

        If e.KeyCode = Keys.Enter Then
            seekTr()
        End If


    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        subAdd()
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        delTt()
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        refrPct()
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        addMd()
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        delMd()
    End Sub

    ''' <summary>
    ''' Shows the help page for this form through showHTM.
    ''' </summary>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        showHTM("\f2\model.htm")
    End Sub
End Class
