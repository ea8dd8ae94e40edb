' Edits a two-level catalogue of material types and the kinds under each type. The data comes from
' the OleDb tables tblTypeOutlay and tblModelOutlay and is shown in one tree view. init_comp reads
' every type and kind once to build the tree, with types as roots carrying their stored icons and
' kinds as their children, and then empties the DataSet. After that, each selection loads only the
' selected type and kind into the detail boxes through refresh_Type and refresh_model.
' BeforeSelect and Closing copy the boxes into row 0 of each table and call update_table, so the
' outgoing node is saved before the next one is loaded. When enable_Model is set, the form also
' works as a picker: it publishes the chosen kind to shared variables and closes.
Imports System.Data.OleDb
Imports System.IO
Public Class frmSprModelOutlayNew
    Inherits KeeperLite.Parent
    ''' <summary>
    ''' Serves as the row counter when the corporation list is filled, and as the image-list slot
    ''' being replaced in refrIco.
    ''' </summary>
    Dim intInd As Integer
    Dim intJnd As Integer
    Dim i1 As Integer
    Dim j1 As Integer
    Dim sx As String
    Dim filterExp As String
    Dim sortExp As String
    Dim drarray() As DataRow
    Dim iml1 As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Set during loading when the kind named by strKodModel is found and preselected, so the
    ''' fallback selection of the first type is skipped.
    ''' </summary>
    Dim f As Boolean = False
    ''' <summary>
    ''' Node under the pointer at the last mouse press, found by hit-testing in trvType_MouseDown;
    ''' the pick actions select it before reading it, so a right-clicked node is the one chosen.
    ''' </summary>
    Dim mySelectedNode As TreeNode
    ''' <summary>
    ''' Corporation codes kept index-aligned with the cmbCorp items, because both are filled in the
    ''' same loop; cmbCorp.SelectedIndex 2 therefore maps to arrCorp(2). Bounds run from 0 to
    ''' 200000.
    ''' </summary>
    Dim arrCorp(200000) As String
    Dim arrEdizm(20000) As String

    ''' <summary>
    ''' Message texts start in Russian and are swapped for English in init_comp when Lang is "2".
    ''' </summary>
    Dim s1 As String = "Вы не выбрали тип."
    Dim s2 As String = "Ошибка ..."
    Dim s3 As String = "Выберите конкретный вид."
    Dim s6 As String = "Тип содержит виды, удалите сначала все виды."
    Dim s8 As String = "В партиях метериалов есть такой вид," + Chr(13) + "удалите сначала его."
    Dim s10 As String = "Внимание ..."
    Dim s11 As String = "Вы действительно хотите удалить запись."
    Dim s12 As String = " ( выбор - правой кнопкой мыши )"
    Dim s107 As String = "Введите текст для поиска."
    Dim s108 As String = "По Вашему запросу данные не найдены."
    Dim s109 As String = "Файл не найден."


    ''' <summary>
    ''' Results of Access for the type table and the kind table; they decide which add, delete and
    ''' picture controls are visible and whether edits are written to the database.
    ''' </summary>
    Dim fff1, fff2 As Boolean
    '---для доступа к данным---
    Dim odc As OleDbConnection
    ''' <summary>
    ''' Once loading ends, the type and kind tables hold the rows for the current selection, and the
    ''' save, update and icon methods address them as Rows(0).
    ''' </summary>
    Dim ds As New DataSet
    ''' <summary>
    ''' The first pair carries the full-row queries with CommandBuilders for reading and writing
    ''' single rows; the second pair reads only the columns needed to build the tree.
    ''' </summary>
    Dim sdaTypeOutlay, sdaModelOutlay As OleDbDataAdapter
    Dim sdaTypeOutlay1, sdaModelOutlay1 As OleDbDataAdapter
    Dim sdaSprCorp As OleDbDataAdapter
    ''' <summary>
    ''' Existence checks on tblArrivalOutlay by kind code and by type code; ExecuteScalar returning
    ''' Nothing means no arrival row carries the code, and only then is a delete carried out.
    ''' </summary>
    Dim scModel, scType As OleDbCommand
    Dim cbl1, cbl2 As OleDbCommandBuilder
    '------------------------------------------------------
    Public Sub New()
        ' Этот вызов является обязательным для конструктора форм Windows.
        InitializeComponent()
        'Добавьте все инициализирующие действия после вызова InitializeComponent().
        init_comp()
    End Sub
    '-------------------------------------------------------
    Private Sub init_comp()
        ' Progress moves from 3 to 100 across loading and is cleared at the end of this method.
        InitPgr(100)
        SetPgr(3)
        ' The tree stays hidden while it is filled; Timer1_Tick shows it again.
        trvType.Hide()
        fff1 = Access("tblTypeOutlay")
        fff2 = Access("tblModelOutlay")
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
        txtNameType.Text = EmptyString
        txtNote.Text = EmptyString
        AddHandler txtNameType.Leave, AddressOf RefrTxt
        AddHandler txtNote.Leave, AddressOf RefrTxt
        txtNameModel.Text = EmptyString
        txtNoteModel.Text = EmptyString
        AddHandler txtNameModel.Leave, AddressOf RefrTxt
        AddHandler txtNoteModel.Leave, AddressOf RefrTxt
        txtNFile1.Text = EmptyString
        AddHandler txtNFile1.Leave, AddressOf RefrTxt
        txtLife.Text = 0
        SetPgr(10)
        If Lang = "2" Then
            s1 = "You have not chosen type."
            s2 = "Mistake ..."
            s3 = "Choose a concrete kind."
            s6 = "The type contains kinds, remove at first all kinds."
            s8 = "In parties of materials there is such kind," + Chr(13) + "delete at first it."
            s10 = s_err2
            s11 = "The record will be deleted. Are you sure?"
            s12 = " ( choice - right button mouse )"
            s107 = "Enter the text for search."
            s108 = "On your query the data are not found."
            Me.Text = "The list of kinds of account materials"
            MenuItem1.Text = "To choose an account material - Double click"
            MenuItem2.Text = "To add type of materials - Insert"
            MenuItem3.Text = "To delete type of materials - Delete"
            MenuItem4.Text = "To replace picture"
            MenuItem5.Text = "To add kind of materials - Insert"
            MenuItem6.Text = "To delete kind of materials - Delete"
            btnAddType.Text = "Add data"
            btnDelType.Text = "To delete"
            btnImg.Text = "Picture"
            btnAddModel.Text = "Add data"
            btnDelModel.Text = "To delete"
            GroupBox2.Text = " Types in detail "
            Label1.Text = "Name of type"
            Label3.Text = "Note"
            GroupBox3.Text = " Kinds in detail "
            Label6.Text = "Name of kind"
            Label8.Text = "Producer"
            Label14.Text = "Working life (days)"
            Label4.Text = "Note"
            Label13.Text = "File of picture"
            CheckBox1.Text = "First symbol"
            ToolTip1.ToolTipTitle = "Purpose of the button"
            ToolTip1.SetToolTip(btnAddType, "Add type")
            ToolTip1.SetToolTip(btnDelType, "Delete type")
            ToolTip1.SetToolTip(btnImg, "Replace picture")
            ToolTip1.SetToolTip(btnAddModel, "To add kind of materials")
            ToolTip1.SetToolTip(btnDelModel, "To delete kind of materials")
            ToolTip1.SetToolTip(Button1, "Search in the list")
            ToolTip1.SetToolTip(Button12, "To open a file")
            ToolTip1.SetToolTip(Button10, "No picture")
            ToolTip1.SetToolTip(Button11, "Viewing of a picture")
            ToolTip1.SetToolTip(Button2, "Expand tree")
            ToolTip1.SetToolTip(Button3, "Collapse tree")
            ToolTip1.SetToolTip(Button6, "Search")
            Button4.Text = "Helpmate"
        End If
        '--------------------------
        SetPgr(20)
        ' The database steps below run only when TypeOfVersion is "0", and the same test guards
        ' most later reads and writes in this form.
        If TypeOfVersion = "0" Then
            odc = New OleDbConnection(S_Con)
            ' The TOP 1 queries serve FillSchema, which gives the tables the source's full column
            ' set and key; ds.Clear then drops the single row read and keeps the schema.
            sdaTypeOutlay = New OleDbDataAdapter("SELECT top 1 * FROM tblTypeOutlay ", odc)
            ' The CommandBuilder derives insert, update and delete commands from this adapter's
            ' select, and update_table later writes through that adapter.
            cbl1 = New OleDbCommandBuilder(sdaTypeOutlay)
            sdaTypeOutlay.FillSchema(ds, SchemaType.Source, "tblTypeOutlay")
            sdaTypeOutlay.Fill(ds, "tblTypeOutlay")
            sdaModelOutlay = New OleDbDataAdapter("SELECT top 1 * FROM tblModelOutlay ", odc)
            cbl2 = New OleDbCommandBuilder(sdaModelOutlay)
            sdaModelOutlay.FillSchema(ds, SchemaType.Source, "tblModelOutlay")
            sdaModelOutlay.Fill(ds, "tblModelOutlay")
            ds.Clear()
            ' The tree is built from these narrower reads, sorted by name, which go into the
            ' tables whose schema was set above.
            sdaTypeOutlay1 = New OleDbDataAdapter("SELECT fldIcoTypeOutlay, fldNameTypeOutlay, fldKodTypeOutlay FROM tblTypeOutlay ORDER BY fldNameTypeOutlay ", odc)
            sdaTypeOutlay1.Fill(ds, "tblTypeOutlay")
            SetPgr(30)
            sdaModelOutlay1 = New OleDbDataAdapter("SELECT fldKodModelOutlay, fldNameModelOutlay, fldKodTypeOutlay FROM tblModelOutlay ORDER BY fldNameModelOutlay ", odc)
            sdaModelOutlay1.Fill(ds, "tblModelOutlay")
            SetPgr(40)
            ' The full-row queries without TOP become the base text; refresh_Type and
            ' refresh_model extend it with a WHERE clause and restore it afterwards.
            sdaTypeOutlay.SelectCommand.CommandText = "SELECT * FROM tblTypeOutlay "
            sdaModelOutlay.SelectCommand.CommandText = "SELECT * FROM tblModelOutlay "
            sdaSprCorp = New OleDbDataAdapter("SELECT fldKodCorp, fldName FROM tblSprCorp ORDER BY fldName", odc)
            sdaSprCorp.Fill(ds, "tblSprCorp")
            ' Only whether this query returns a row matters: a returned row means the kind or type
            ' is still referenced by an arrival.
            scModel = New OleDbCommand("SELECT fldBillDate, fldBillNom, fldDate, fldKodArrivalOutlay, fldKodDepot, fldKodEdizm, fldKodModelOutlay, fldKodSupplier, fldKodTypeOutlay, fldOperator, fldPayDate, fldPayNom, fldPrice, fldQuantity, fldRest, fldSum, fldWayBillNom, fldWayBillDate, fldNote FROM tblArrivalOutlay WHERE (fldKodModelOutlay = ?)", odc)
            scModel.Parameters.Add("fldKodModelOutlay", OleDbType.VarChar)
            scType = New OleDbCommand("SELECT fldBillDate, fldBillNom, fldDate, fldKodArrivalOutlay, fldKodDepot, fldKodEdizm, fldKodModelOutlay, fldKodSupplier, fldKodTypeOutlay, fldOperator, fldPayDate, fldPayNom, fldPrice, fldQuantity, fldRest, fldSum, fldWayBillNom, fldWayBillDate, fldNote FROM tblArrivalOutlay WHERE (fldKodTypeOutlay = ?)", odc)
            scType.Parameters.Add("fldKodTypeOutlay", OleDbType.VarChar)
        End If

        ' With no corporations, the combo and its browse button are disabled; otherwise the first
        ' corporation in name order is preselected.
        If ds.Tables("tblSprCorp").Rows.Count > 0 Then
            For intInd = 0 To ds.Tables("tblSprCorp").Rows.Count - 1
                cmbCorp.Items.Add(Trim(ds.Tables("tblSprCorp").Rows(intInd).Item("fldName")))
                arrCorp(intInd) = ds.Tables("tblSprCorp").Rows(intInd).Item("fldKodCorp")
            Next
            cmbCorp.SelectedIndex = 0
        Else
            cmbCorp.Enabled = False
            Button1.Enabled = False
            cmbCorp.Text = ""
        End If

        trvType.ContextMenuStrip = ContextMenuStrip1
        ' enable_Model puts the form in picking mode: the choose item is shown and the title gets
        ' the right-click hint.
        If enable_Model Then
            MenuItem1.Visible = True
            Text = Text + s12
        Else
            MenuItem1.Visible = False
        End If
        ' Each type adds one icon to iml1 in load order, and its kinds reuse that index, so a type
        ' and its kinds share one picture.
        iml1 = New ImageList
        trvType.ImageList = iml1
        SetPgr(50)
        Dim i As Integer = 0
        Dim speed As Double = 0
        If ds.Tables("tblTypeOutlay").Rows.Count > 0 Then
            ' speed spreads 45 progress points over the types, so the bar ends near 95. With 9
            ' types, speed is 5 and the third type sets 50 + 15 = 65.
            speed = 45 / ds.Tables("tblTypeOutlay").Rows.Count
            For Each DataRow As DataRow In ds.Tables("tblTypeOutlay").Rows
                Dim node1, node2 As TreeNode
                i += 1
                SetPgr(50 + CInt(i * speed))
                sx = DataRow("fldNameTypeOutlay")
                ' The stored icon bytes are decoded into an Image; the slot just added, Count - 1,
                ' becomes this type's image index.
                iml1.Images.Add(Image.FromStream(New System.IO.MemoryStream(CType(DataRow("fldIcoTypeOutlay"), Byte()))))
                node1 = New TreeNode(sx, iml1.Images.Count - 1, iml1.Images.Count - 1)
                node1.Tag = DataRow("fldKodTypeOutlay")
                '--------
                filterExp = "fldKodTypeOutlay = '" + DataRow("fldKodTypeOutlay") + "'"
                sortExp = "fldNameModelOutlay"
                drarray = ds.Tables("tblModelOutlay").Select(filterExp, sortExp, DataViewRowState.CurrentRows)
                '(счетчик перебора)
                For Each dataRowView As DataRow In drarray
                    node2 = New TreeNode(dataRowView.Item("fldNameModelOutlay"), iml1.Images.Count - 1, iml1.Images.Count - 1)
                    node2.Tag = dataRowView.Item("fldKodModelOutlay")
                    ' In picking mode, the kind whose code equals strKodModel is preselected and f
                    ' is set.
                    If enable_Model And (node2.Tag = strKodModel) Then
                        trvType.SelectedNode = node2
                        f = True
                    End If
                    node1.Nodes.Add(node2)
                Next
                '--------
                trvType.Nodes.Add(node1)

            Next
        End If

        ' A database without types gets one blank type at once, so the tree has a node after
        ' loading.
        If trvType.GetNodeCount(False) < 1 Then
            subAdd()
        End If

        ' Falls back to the first type when no kind was preselected.
        If trvType.GetNodeCount(False) >= 1 AndAlso Not f Then
            trvType.SelectedNode = trvType.Nodes(0)
        End If

        SetPgr(100)
        ' Cleared so the icon dialog in refrIco starts from False.
        enable_select = False
        trvType.Select()
        ' Drops the bulk rows used only to build the tree; refresh_Type and refresh_model load
        ' type and kind rows one at a time from here on.
        ds.Clear()
        ClearPgr()

    End Sub
    '------------------------------------------------
    Private Sub subAdd()

        ' Creates a blank type row, gives it the icon currently in pct1, stores it and appends a
        ' selected root node for it. The row's code comes from add_tmp and is copied to the node's
        ' Tag before add_Row and update_table run.
        Dim row As DataRow = ds.Tables("tblTypeOutlay").NewRow
        add_tmp(row, "fldKodTypeOutlay")
        row("fldOperator") = user_fio
        row("fldNameTypeOutlay") = EmptyString
        row("fldNote") = EmptyString

        'рисунок
        Dim pic As String
        ' The picture goes through a temporary file to obtain its bytes; the file is deleted after
        ' reading.
        pic = IO.Path.GetTempFileName()
        pct1.Image.Save(pic)
        ' Bounds 0 to 1500 give 1501 bytes. A shorter icon is stored at that length, zero-filled
        ' past the end of the file; a longer one gets a buffer of its own length.
        Dim bContent(1500) As Byte
        Dim fs As New FileStream(pic, FileMode.OpenOrCreate, FileAccess.Read)
        If fs.Length > bContent.Length Then bContent = New Byte(CInt(fs.Length) - 1) {}
        fs.Read(bContent, 0, fs.Length)
        row("fldIcoTypeOutlay") = bContent
        ' The new icon takes the next image slot, and the node below refers to it as Count - 1.
        iml1.Images.Add(Image.FromStream(New System.IO.MemoryStream(bContent)))
        fs.Close()
        IO.File.Delete(pic)
        Dim node As New TreeNode(sx, iml1.Images.Count - 1, iml1.Images.Count - 1)
        node.Text = row("fldNameTypeOutlay")
        node.Tag = row("fldKodTypeOutlay")

        add_Row(ds, row, "tblTypeOutlay", "fldKodTypeOutlay")
        ' The database write happens only with fff1 and version "0"; otherwise the row exists only
        ' in the DataSet.
        If fff1 Then
            If TypeOfVersion = "0" Then
                update_table(ds, sdaTypeOutlay, "tblTypeOutlay", "fldKodTypeOutlay", row, True, 1)
            End If
        End If
        ' Selecting the appended node raises BeforeSelect, which saves the previous node, and then
        ' AfterSelect, which loads the new row.
        trvType.Nodes.Add(node)
        trvType.SelectedNode = trvType.Nodes(trvType.GetNodeCount(False) - 1)
        trvType.Select()
    End Sub
    '----------------------------------------
    Private Sub btnAddType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddType.Click
        subAdd()
    End Sub
    ''' <summary>
    ''' A root loads its own type and passes the fixed code "xxx" for the kind, so the kind panel
    ''' fills only if some kind row has that code and is otherwise cleared and disabled. A child
    ''' loads its parent's type and its own kind.
    ''' </summary>
    Private Sub trvType_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trvType.AfterSelect
        If trvType.SelectedNode IsNot Nothing Then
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
    ''' Replaces the table contents with the one type row whose code is kodType, then fills or
    ''' clears and disables the type controls. A Nothing code is sent as an empty string. The base
    ''' CommandText is kept in tmp and restored at the end, so repeated calls do not stack WHERE
    ''' clauses.
    ''' </summary>
    Private Sub refresh_Type(ByVal kodType As String)
        Try
            ' Clearing first keeps row 0 as the selected type's row, because Fill adds to rows
            ' already present. Errors from clearing are ignored.
            ds.Tables("tblTypeOutlay").Rows.Clear()
        Catch ex As Exception

        End Try
        Dim tmp As String = ""
        If TypeOfVersion = "0" Then
            tmp = sdaTypeOutlay.SelectCommand.CommandText
            sdaTypeOutlay.SelectCommand.CommandText = tmp + " where fldKodTypeOutlay=? "
            sdaTypeOutlay.SelectCommand.Parameters.Clear()
            sdaTypeOutlay.SelectCommand.Parameters.AddWithValue("fldKodTypeOutlay", If(kodType, String.Empty))
            sdaTypeOutlay.Fill(ds, "tblTypeOutlay")
            sdaTypeOutlay.SelectCommand.Parameters.Clear()
        End If
        ' An unknown code leaves the table empty, which disables editing, the picture button and
        ' deletion of the type.
        If ds.Tables("tblTypeOutlay").Rows.Count > 0 Then
            txtNameType.Text = ds.Tables("tblTypeOutlay").Rows(0).Item("fldNameTypeOutlay")
            txtNote.Text = ds.Tables("tblTypeOutlay").Rows(0).Item("fldNote")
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
        If TypeOfVersion = "0" Then
            sdaTypeOutlay.SelectCommand.CommandText = tmp
        End If

    End Sub
    ''' <summary>
    ''' Same pattern as refresh_Type for one kind row: it fills the kind boxes, the corporation
    ''' combo and the life field, or clears and disables them all when no row matches.
    ''' </summary>
    Private Sub refresh_model(ByVal kodModel As String)
        Try
            ds.Tables("tblModelOutlay").Rows.Clear()
        Catch ex As Exception

        End Try
        Dim tmp As String = ""
        If TypeOfVersion = "0" Then
            tmp = sdaModelOutlay.SelectCommand.CommandText
            sdaModelOutlay.SelectCommand.CommandText = tmp + " where fldKodModelOutlay=? "
            sdaModelOutlay.SelectCommand.Parameters.Clear()
            sdaModelOutlay.SelectCommand.Parameters.AddWithValue("fldKodModelOutlay", If(kodModel, String.Empty))
            sdaModelOutlay.Fill(ds, "tblModelOutlay")
            sdaModelOutlay.SelectCommand.Parameters.Clear()
        End If
        If ds.Tables("tblModelOutlay").Rows.Count > 0 Then
            txtNameModel.Text = ds.Tables("tblModelOutlay").Rows(0).Item("fldNameModelOutlay")
            txtNoteModel.Text = ds.Tables("tblModelOutlay").Rows(0).Item("fldNote")
            txtNFile1.Text = ds.Tables("tblModelOutlay").Rows(0).Item("fldNFile")
            ' Moves cmbCorp to the kind's corporation by finding its code's position in arrCorp.
            set_index(arrCorp, ds.Tables("tblModelOutlay").Rows(0).Item("fldKodCorp"), cmbCorp)
            txtLife.Text = ds.Tables("tblModelOutlay").Rows(0).Item("fldLife")
            txtNameModel.Enabled = True
            txtNoteModel.Enabled = True
            txtNFile1.Enabled = True
            Button12.Enabled = True
            Button11.Enabled = True
            Button10.Enabled = True
            txtLife.Enabled = True
            cmbCorp.Enabled = True
            Button1.Enabled = True
            btnDelModel.Enabled = True
        Else
            cmbCorp.Enabled = False
            Button1.Enabled = False
            cmbCorp.Text = ""
            txtNameModel.Text = ""
            txtNoteModel.Text = ""
            ' An empty kind panel shows a working life of 0.
            txtLife.Text = 0
            txtNameModel.Enabled = False
            txtNoteModel.Enabled = False
            txtNFile1.Text = ""
            txtNFile1.Enabled = False
            Button12.Enabled = False
            Button11.Enabled = False
            Button10.Enabled = False
            txtLife.Enabled = False
            btnDelModel.Enabled = False
        End If
        If TypeOfVersion = "0" Then
            sdaModelOutlay.SelectCommand.CommandText = tmp
        End If

    End Sub
    ''' <summary>
    ''' Looks up kod in the code array and selects the combo item at the same position. The loop
    ''' advances i before each comparison and stops at the first Nothing entry. With codes at 0 to 2
    ''' and Nothing at 3, a match at position 2 selects item 2. Without a match, the first item is
    ''' selected if the combo has any.
    ''' </summary>
    Private Sub set_index(ByVal m_s() As String, ByVal kod As String, ByRef cmb As ComboBox)
        Dim i As Integer = 0
        While Not m_s(i) Is Nothing And i <= m_s.Length - 1
            i += 1
            If m_s(i) = kod Then
                cmb.SelectedIndex = i
                Exit Sub
            End If
        End While
        If cmb.Items.Count > 0 Then
            cmb.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Runs before the selection moves, while row 0 still holds the outgoing node's data, so edits
    ''' reach the database before AfterSelect clears and refills the tables. A type node saves only
    ''' the type; a kind node saves both.
    ''' </summary>
    Private Sub trvType_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles trvType.BeforeSelect
        If trvType.SelectedNode IsNot Nothing Then
            save_nodeType()
            If trvType.SelectedNode.Parent IsNot Nothing Then
                save_nodeModel()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Copies the type name and note into the tree and into row 0, then writes through updateType.
    ''' It expects refresh_Type to have loaded that row for the current selection.
    ''' </summary>
    Private Sub save_nodeType()
        If trvType.SelectedNode IsNot Nothing Then
            If trvType.SelectedNode.Parent Is Nothing Then
                trvType.SelectedNode.Text = txtNameType.Text
            Else
                trvType.SelectedNode.Parent.Text = txtNameType.Text
            End If
            ds.Tables("tblTypeOutlay").Rows(0).Item("fldNameTypeOutlay") = txtNameType.Text
            ds.Tables("tblTypeOutlay").Rows(0).Item("fldNote") = txtNote.Text
            updateType()
        End If
    End Sub
    ''' <summary>
    ''' Copies the kind's text fields and life into row 0 and the kind node's text; the empty Then
    ''' branch leaves a root node's text alone. It expects refresh_model to have loaded a row.
    ''' </summary>
    Private Sub save_nodeModel()
        If trvType.SelectedNode IsNot Nothing Then
            If trvType.SelectedNode.Parent Is Nothing Then
            Else
                trvType.SelectedNode.Text = txtNameModel.Text
            End If
            ds.Tables("tblModelOutlay").Rows(0).Item("fldNameModelOutlay") = txtNameModel.Text
            ds.Tables("tblModelOutlay").Rows(0).Item("fldNote") = txtNoteModel.Text
            ds.Tables("tblModelOutlay").Rows(0).Item("fldNFile") = txtNFile1.Text
            ' The life text is stored as entered; txtLife_Leave runs test_int on it when focus
            ' leaves the box.
            ds.Tables("tblModelOutlay").Rows(0).Item("fldLife") = txtLife.Text
            updateModel()
        End If
    End Sub
    ''' <summary>
    ''' Writes type row 0 only when fff1 is set, a row exists and the version is "0".
    ''' </summary>
    Private Sub updateType()
        If fff1 Then
            If ds.Tables("tblTypeOutlay").Rows.Count > 0 Then
                If TypeOfVersion = "0" Then
                    update_table(ds, sdaTypeOutlay, "tblTypeOutlay", "fldKodTypeOutlay", ds.Tables("tblTypeOutlay").Rows(0), True, 1)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Before saving, the chosen combo position is turned into a corporation code through arrCorp.
    ''' That assignment happens even when fff2 blocks the database write.
    ''' </summary>
    Private Sub updateModel()

        If ds.Tables("tblModelOutlay").Rows.Count > 0 Then
            If cmbCorp.SelectedIndex >= 0 Then
                ds.Tables("tblModelOutlay").Rows(0).Item("fldKodCorp") = arrCorp(cmbCorp.SelectedIndex)
            End If
            If fff2 Then
                If TypeOfVersion = "0" Then
                    update_table(ds, sdaModelOutlay, "tblModelOutlay", "fldKodModelOutlay", ds.Tables("tblModelOutlay").Rows(0), True, 1)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Adds a blank kind under the selected type, or under the selected kind's parent, stores it,
    ''' and appends and selects its node so the usual save and load cycle runs.
    ''' </summary>
    Private Sub addVm()
        If trvType.SelectedNode IsNot Nothing Then

            Dim row As DataRow = ds.Tables("tblModelOutlay").NewRow
            add_tmp(row, "fldKodModelOutlay")
            If trvType.SelectedNode.Parent Is Nothing Then
                row("fldKodTypeOutlay") = trvType.SelectedNode.Tag
            Else
                row("fldKodTypeOutlay") = trvType.SelectedNode.Parent.Tag
            End If
            row("fldOperator") = user_fio
            row("fldNameModelOutlay") = EmptyString
            ' New kinds start with "xxx" in fldKodEdizm, the first corporation in name order, and
            ' a life of 0.
            row("fldKodEdizm") = "xxx"
            row("fldNote") = EmptyString
            row("fldKodCorp") = arrCorp(0)
            row("fldNFile") = EmptyString
            row("fldLife") = 0
            '----
            Dim with1 As Integer = 0
            If trvType.SelectedNode.Parent Is Nothing Then
                with1 = trvType.SelectedNode.ImageIndex
            Else
                with1 = trvType.SelectedNode.Parent.ImageIndex
            End If

            add_Row(ds, row, "tblModelOutlay", "fldKodModelOutlay")
            If fff2 Then
                If TypeOfVersion = "0" Then
                    update_table(ds, sdaModelOutlay, "tblModelOutlay", "fldKodModelOutlay", row, True, 1)
                End If
            End If
            ' The node's text and Tag are read from the row after update_table has run.
            Dim node As New TreeNode(row("fldNameModelOutlay"), with1, with1)

            node.Text = row("fldNameModelOutlay")
            node.Tag = row("fldKodModelOutlay")

            ' The node is appended as the last child of the type; selecting that last child
            ' triggers BeforeSelect and AfterSelect for the new kind.
            If trvType.SelectedNode.Parent Is Nothing Then
                trvType.SelectedNode.Nodes.Add(node)
                trvType.SelectedNode = trvType.SelectedNode.Nodes(trvType.SelectedNode.GetNodeCount(False) - 1)
            Else
                trvType.SelectedNode.Parent.Nodes.Add(node)
                trvType.SelectedNode = trvType.SelectedNode.Parent.Nodes(trvType.SelectedNode.Parent.GetNodeCount(False) - 1)
            End If
            trvType.Select()
        End If
    End Sub

    Private Sub btnAddModel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddModel.Click
        addVm()
    End Sub
    ''' <summary>
    ''' Mirrors the typed name onto the type node while typing, whichever level is selected.
    ''' </summary>
    Private Sub txtNameType_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNameType.TextChanged
        If trvType.SelectedNode IsNot Nothing Then
            If trvType.SelectedNode.Parent Is Nothing Then
                trvType.SelectedNode.Text = txtNameType.Text
            Else
                trvType.SelectedNode.Parent.Text = txtNameType.Text
            End If
        End If
    End Sub
    ''' <summary>
    ''' Mirrors the typed kind name onto the node only when a kind is selected.
    ''' </summary>
    Private Sub txtNameModel_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNameModel.TextChanged
        If trvType.SelectedNode IsNot Nothing Then
            If trvType.SelectedNode.Parent Is Nothing Then
            Else
                trvType.SelectedNode.Text = txtNameModel.Text
            End If
        End If
    End Sub
    ''' <summary>
    ''' Deletes the selected type after confirmation, removes its node and selects a neighbouring
    ''' type.
    ''' </summary>
    Private Sub delM()
        If trvType.SelectedNode IsNot Nothing Then
            Dim i As Integer
            ' Only a type without kinds can be deleted; a kind node, or a type with children, gets
            ' the s6 message instead.
            If trvType.SelectedNode.Parent Is Nothing And trvType.SelectedNode.GetNodeCount(False) < 1 Then
                If MsgShow(Me, s11, 1, s10) Then
                    'обработка в базе
                    If TypeOfVersion = "0" Then
                        scType.Parameters.Item("fldKodTypeOutlay").Value = trvType.SelectedNode.Tag
                        If scType.Connection.State = ConnectionState.Closed Then
                            scType.Connection.Open()
                        End If
                        ' Any arrival row carrying this type code blocks the delete. Otherwise the
                        ' type and its tblNorm rows are deleted, with quotes in the code doubled
                        ' for the SQL literal.
                        If scType.ExecuteScalar Is Nothing Then
                            If fff1 Then
                                tblCommand("delete from tblTypeOutlay where fldKodTypeOutlay='" + Replace(CStr(trvType.SelectedNode.Tag), "'", "''") + "' ")
                                tblCommand("delete from tblNorm where fldKodTypeOutlay='" + Replace(CStr(trvType.SelectedNode.Tag), "'", "''") + "' ")
                            End If
                            ' The previous sibling is selected: removing index 3 selects index 2,
                            ' and removing index 0 sets i to 1 and so selects index 0. The node is
                            ' removed even when fff1 skipped the database delete.
                            i = trvType.SelectedNode.Index
                            trvType.SelectedNode.Remove()
                            ' With no types left, the type controls are cleared and disabled.
                            If trvType.GetNodeCount(False) > 0 Then
                                If i - 1 < 0 Then
                                    i = 1
                                End If
                                trvType.SelectedNode = trvType.Nodes(i - 1)
                            Else
                                txtNameType.Text = ""
                                txtNote.Text = ""
                                txtNameType.Enabled = False
                                txtNote.Enabled = False
                                btnImg.Enabled = False
                                btnDelType.Enabled = False
                            End If
                            trvType.Select()
                        Else
                            ' Arrivals still refer to this type, so the node stays and s6 is
                            ' shown.
                            MsgShow(Me, s6, 2, s2)
                        End If
                    End If
                End If
            Else
                MsgShow(Me, s6, 2, s2)
                trvType.Select()
            End If
        End If
    End Sub
    Private Sub btnDelType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelType.Click
        delM()
    End Sub
    ''' <summary>
    ''' Deletes the selected kind after confirmation, provided no arrival row refers to its code,
    ''' and also removes its tblNorm rows when fff2 is set.
    ''' </summary>
    Private Sub deleVm()
        If trvType.SelectedNode IsNot Nothing AndAlso trvType.SelectedNode.Parent IsNot Nothing Then
            If MsgShow(Me, s11, 1, s10) Then
                'обработка в базе
                If TypeOfVersion = "0" Then
                    scModel.Parameters.Item("fldKodModelOutlay").Value = trvType.SelectedNode.Tag
                    If scModel.Connection.State = ConnectionState.Closed Then
                        scModel.Connection.Open()
                    End If
                    If scModel.ExecuteScalar Is Nothing Then

                        If fff2 Then
                            tblCommand("delete from tblModelOutlay where fldKodModelOutlay='" + Replace(CStr(trvType.SelectedNode.Tag), "'", "''") + "' ")
                            tblCommand("delete from tblNorm where fldKodModelOutlay='" + Replace(CStr(trvType.SelectedNode.Tag), "'", "''") + "' ")
                        End If

                        ' After Remove, whatever node the tree view selects decides what follows.
                        ' A type with kinds gets its last kind selected; a type without kinds
                        ' clears and disables the kind panel.
                        trvType.SelectedNode.Remove()
                        If trvType.SelectedNode IsNot Nothing Then

                            If trvType.SelectedNode.Parent Is Nothing Then
                                If trvType.SelectedNode.GetNodeCount(False) > 0 Then
                                    trvType.SelectedNode = trvType.SelectedNode.Nodes(trvType.SelectedNode.GetNodeCount(False) - 1)
                                Else
                                    cmbCorp.Enabled = False
                                    Button1.Enabled = False
                                    cmbCorp.Text = ""
                                    txtNameModel.Text = ""
                                    txtNoteModel.Text = ""
                                    txtLife.Text = 0
                                    txtNameModel.Enabled = False
                                    txtNoteModel.Enabled = False
                                    txtNFile1.Text = ""
                                    txtNFile1.Enabled = False
                                    Button12.Enabled = False
                                    Button11.Enabled = False
                                    Button10.Enabled = False
                                    txtLife.Enabled = False
                                    btnDelModel.Enabled = False
                                End If
                            End If

                        End If
                        trvType.Select()
                    Else
                        ' Arrivals still use this kind, so the node stays and s8 is shown.
                        MsgShow(Me, s8, 2, s10)
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub btnDelModel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelModel.Click
        deleVm()
    End Sub
    ''' <summary>
    ''' Saves pending edits of the current node, closes the connection and disposes the tree, the
    ''' image list and the DataSet. The pick actions close through Me.Close, so this save also runs
    ''' after a choice is published.
    ''' </summary>
    Private Sub frmSprModelOutlayNew_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        save_nodeType()
        If trvType.SelectedNode IsNot Nothing Then
            If trvType.SelectedNode.Parent IsNot Nothing Then
                save_nodeModel()
            End If
        End If
        If odc.State = ConnectionState.Open Then
            odc.Close()
        End If
        trvType.Dispose()
        iml1.Dispose()
        ds.Dispose()
    End Sub
    ''' <summary>
    ''' Lets the user pick a new icon for the selected type, stores it in type row 0, and refreshes
    ''' the picture shared by the type and its kinds.
    ''' </summary>
    Private Sub refrIco()
        If trvType.SelectedNode IsNot Nothing Then
            ' The enable_select and selected_image values are read after frmIcon closes;
            ' enable_select decides whether a picture was chosen.
            Using frm As New frmIcon
                frm.ShowDialog(Me)
            End Using
            If enable_select Then
                ' Kinds share their type's image slot, so the root's slot is used in either case.
                If trvType.SelectedNode.Parent Is Nothing Then
                    intInd = trvType.SelectedNode.ImageIndex
                Else
                    intInd = trvType.SelectedNode.Parent.ImageIndex
                End If
                '-----------------
                Dim pic As String
                pic = IO.Path.GetTempFileName()
                ' The picture is saved in icon format and read back into a byte buffer sized by
                ' the same rule as in subAdd.
                selected_image.Save(pic, System.Drawing.Imaging.ImageFormat.Icon)
                Dim fs As New FileStream(pic, FileMode.OpenOrCreate, FileAccess.Read)
                Dim ss() As Byte
                ss = New Byte(1500) {}
                If fs.Length > ss.Length Then ss = New Byte(CInt(fs.Length) - 1) {}
                fs.Read(ss, 0, fs.Length)
                ' The bytes go into type row 0 and are then decoded from that row into the
                ' image-list slot, so every node of the type shows the new icon; updateType saves
                ' the row.
                ds.Tables("tblTypeOutlay").Rows(0).Item("fldIcoTypeOutlay") = ss
                fs.Close()
                File.Delete(pic)

                Dim PhotoImage() As Byte
                PhotoImage = CType(ds.Tables("tblTypeOutlay").Rows(0).Item("fldIcoTypeOutlay"), Byte())
                Dim msPhoto As New System.IO.MemoryStream(PhotoImage)
                iml1.Images(intInd) = Image.FromStream(msPhoto)
                updateType()
            End If
            ' Reset so the next dialog starts from False.
            enable_select = False
            trvType.Select()
        End If
    End Sub
    Private Sub btnImg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImg.Click
        refrIco()

    End Sub
    ''' <summary>
    ''' Same dialog flow as refrIco, but it uses the selected node's own image index, and the new
    ''' bytes update only the image list before updateModel saves the current kind row.
    ''' </summary>
    Private Sub btnImg1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If trvType.SelectedNode IsNot Nothing Then
            Using frm As New frmIcon
                frm.ShowDialog(Me)
            End Using
            If enable_select Then
                intInd = trvType.SelectedNode.ImageIndex
                '-----------------
                Dim pic As String
                pic = IO.Path.GetTempFileName()
                selected_image.Save(pic, System.Drawing.Imaging.ImageFormat.Icon)
                Dim fs As New FileStream(pic, FileMode.OpenOrCreate, FileAccess.Read)
                Dim ss() As Byte
                ss = New Byte(1500) {}
                If fs.Length > ss.Length Then ss = New Byte(CInt(fs.Length) - 1) {}
                fs.Read(ss, 0, fs.Length)
                fs.Close()
                File.Delete(pic)
                Dim msPhoto As New System.IO.MemoryStream(ss)
                iml1.Images(intInd) = Image.FromStream(msPhoto)
                updateModel()
            End If
            enable_select = False
            trvType.Select()
        End If
    End Sub

    ''' <summary>
    ''' Picking action: publishes the selected kind, its type and its life to the shared variables,
    ''' then closes. A type or an empty spot gets the s3 message.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        trvType.SelectedNode = mySelectedNode
        trvType.Select()
        If trvType.SelectedNode IsNot Nothing Then
            If trvType.SelectedNode.Parent IsNot Nothing Then
                enable_SelectModel = True
                strTextType = Trim(trvType.SelectedNode.Parent.Text)
                strKodType = CStr(trvType.SelectedNode.Parent.Tag)
                strTextModel = Trim(trvType.SelectedNode.Text)
                strKodModel = CStr(trvType.SelectedNode.Tag)
                ' fldLife is read with a direct query on the kind code, with quotes doubled.
                strLife = tblCommand1("select fldLife from tblModelOutlay where fldKodModelOutlay='" + Replace(CStr(trvType.SelectedNode.Tag), "'", "''") + "' ")
                Me.Close()
            Else
                err()
            End If
        Else
            err()
        End If
    End Sub
    ''' <summary>
    ''' Double-click picks exactly as MenuItem1 does, but only in picking mode; otherwise it does
    ''' nothing.
    ''' </summary>
    Private Sub trvType_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles trvType.DoubleClick
        If enable_Model Then
            trvType.SelectedNode = mySelectedNode
            trvType.Select()
            If trvType.SelectedNode IsNot Nothing Then
                If trvType.SelectedNode.Parent IsNot Nothing Then
                    enable_SelectModel = True
                    strTextType = Trim(trvType.SelectedNode.Parent.Text)
                    strKodType = CStr(trvType.SelectedNode.Parent.Tag)
                    strTextModel = Trim(trvType.SelectedNode.Text)
                    strKodModel = CStr(trvType.SelectedNode.Tag)
                    strLife = tblCommand1("select fldLife from tblModelOutlay where fldKodModelOutlay='" + Replace(CStr(trvType.SelectedNode.Tag), "'", "''") + "' ")
                    Me.Close()
                Else
                    err()
                End If
            Else
                err()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows the "choose a concrete kind" message.
    ''' </summary>
    Private Sub err()

        MsgShow(Me, s3, 2, s2)
    End Sub
    ''' <summary>
    ''' Insert adds a type when a type is selected, or a kind when a kind is selected; Delete
    ''' removes the same level. Each key is allowed only when fff1 or fff2 grants that table.
    ''' </summary>
    Private Sub trvType_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles trvType.KeyDown
        If trvType.SelectedNode IsNot Nothing Then
            If e.KeyCode = Keys.Insert Then
                If trvType.SelectedNode.Parent Is Nothing Then
                    If fff1 Then
                        subAdd()
                    End If
                Else
                    If fff2 Then
                        addVm()
                    End If
                End If
            End If
            If e.KeyCode = Keys.Delete Then
                If trvType.SelectedNode.Parent Is Nothing Then
                    If fff1 Then
                        delM()
                    End If
                Else
                    If fff2 Then
                        deleVm()
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Hit-tests on every press, including right clicks, so the context menu and double-click act
    ''' on the node under the pointer. A press on empty space keeps the selection but stores Nothing
    ''' in mySelectedNode.
    ''' </summary>
    Private Sub trvType_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trvType.MouseDown
        mySelectedNode = trvType.GetNodeAt(e.X, e.Y)
        If mySelectedNode IsNot Nothing Then
            trvType.SelectedNode = mySelectedNode
        End If
    End Sub
    ''' <summary>
    ''' Hands the corporation table, the combo and the code array to ShowSprX, keeping cmbCorp and
    ''' arrCorp paired.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Cursor = Cursors.WaitCursor
        ShowSprX("tblSprCorp", "fldKodCorp", "fldName", Me, cmbCorp, arrCorp)
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The tree is hidden while expanding, so it is not redrawn node by node.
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
    ''' <summary>
    ''' Finds the first node whose text contains the search text, ignoring case, or starts with it
    ''' when CheckBox1 is checked. Each type is checked before its kinds. For example, "bo" matches
    ''' "Notebook" at position 4 when CheckBox1 is clear, but not when the match must start at
    ''' position 0.
    ''' </summary>
    Private Sub seekFr()
        If Not TextBoxName.Text.Trim = "" Then
            Dim TB As String = ""
            TB = TextBoxName.Text.Trim
            Dim entry As Boolean = False
            Dim myNode, fNode, mNode As TreeNode
            fNode = Nothing
            For Each myNode In trvType.Nodes
                If Not CheckBox1.Checked Then
                    If myNode.Text.ToUpper.IndexOf(TB.ToUpper) >= 0 Then
                        fNode = myNode
                        entry = True
                        Exit For
                    End If
                Else
                    If myNode.Text.ToUpper.IndexOf(TB.ToUpper) = 0 Then
                        fNode = myNode
                        entry = True
                        Exit For
                    End If
                End If
                ' Exit For here leaves only the loop over kinds; the entry flag then stops the
                ' loop over types.
                For Each mNode In myNode.Nodes
                    If Not CheckBox1.Checked Then
                        If mNode.Text.ToUpper.IndexOf(TB.ToUpper) >= 0 Then
                            fNode = mNode
                            entry = True
                            Exit For
                        End If
                    Else
                        If mNode.Text.ToUpper.IndexOf(TB.ToUpper) = 0 Then
                            fNode = mNode
                            entry = True
                            Exit For
                        End If
                    End If
                Next
                If entry Then Exit For
            Next
            ' Empty search text and no-match searches each show their own message; a found node is
            ' selected, which loads its details.
            If entry = False Then
                MsgShow(Me, s108, 0, s10)
            Else
                If fNode IsNot Nothing Then
                    trvType.SelectedNode = fNode
                End If
            End If
            trvType.Select()
        Else
            MsgShow(Me, s107, 0, s10)
            TextBoxName.Select()
        End If
    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        seekFr()
    End Sub


    ''' <summary>
    ''' test_int checks the life field when focus leaves it.
    ''' </summary>
    Private Sub txtLife_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLife.Leave
        test_int(txtLife)
    End Sub
    ''' <summary>
    ''' In picking mode, the choose item is enabled only when a kind is selected.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        If enable_Model Then
            If trvType.SelectedNode IsNot Nothing Then
                If trvType.SelectedNode.Parent IsNot Nothing Then
                    MenuItem1.Enabled = True
                Else
                    MenuItem1.Enabled = False
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' open_Nfile fills txtNFile1 from the ImageOutlay folder.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        open_Nfile(txtNFile1, ImageOutlay)
    End Sub
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        ' Clears the kind's picture file name; it is saved with the next save_nodeModel.
        txtNFile1.Text = EmptyString
    End Sub
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        ' The picture path is the ImageOutlay folder joined with the trimmed file name.
        Dim f1 As String = ImageOutlay + "\" + txtNFile1.Text.Trim

        If System.IO.File.Exists(f1) Then
            Try
                ' ShowPicture passes the path to frmPict and is reset afterwards; errors while
                ' showing are ignored.
                ShowPicture = f1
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

    ''' <summary>
    ''' Enter in the search box runs the same search as Button6.
    ''' </summary>
    Private Sub TextBoxName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxName.KeyDown
        If e.KeyCode = Keys.Enter Then
            seekFr()
        End If
    End Sub
    ''' <summary>
    ''' The context menu items call the same routines as the buttons; their visibility was set from
    ''' fff1 and fff2 in init_comp.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        subAdd()

    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        delM()

    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        refrIco()

    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        addVm()

    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        deleVm()

    End Sub

    ''' <summary>
    ''' Runs once: it disables itself, then shows and focuses the tree that init_comp hid.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Me.Cursor = Cursors.WaitCursor
        Timer1.Enabled = False
        trvType.Show()
        trvType.Select()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Opens the help page for this form.
        showHTM("\f2\outlmodel.htm")
    End Sub
End Class
