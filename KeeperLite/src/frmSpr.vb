Imports System.Data.OleDb
''' <summary>
''' Список одного справочника (SprNameTable): добавление, изменение и удаление записей.
''' При PEnableSprSele = True - выбор записи: код выбранной записи возвращается в PSprKod,
''' наименование - в PSprName (ShowSprX, ShowSprXX).
''' </summary>
Public Class frmSpr
    ''' <summary>
    ''' The connection, adapter and command builder exist only when TypeOfVersion is "0"; otherwise
    ''' they stay Nothing, so each later use of da sits behind the same check and FormClosing tests
    ''' c before closing it.
    ''' </summary>
    Dim c As OleDbConnection
    Dim da As OleDbDataAdapter
    Dim cb As OleDbCommandBuilder
    ''' <summary>
    ''' ds holds one table named by NameTable; each tree node stands for one of its rows and carries
    ''' that row's key, as text, in its Tag, which is how find_row links a node back to its row.
    ''' </summary>
    Dim ds As New DataSet
    Dim dr As DataRow
    Dim iml1 As New ImageList
    ''' <summary>
    ''' fff holds the result of Access for this table; it decides whether the add, save and delete
    ''' buttons are visible and whether the Insert, Delete and Enter-to-save keys do anything.
    ''' </summary>
    Dim fff As Boolean = False
    Dim NameTable As String = ""
    Dim KodFld As String = ""
    Dim NameFld As String = ""

    Dim s1 As String = "Наименование"
    Dim s2 As String = "Внимание ..."
    Dim s3 As String = "Запись будет удалена. Вы уверены?"
    Dim s4 As String = "Вы не выбрали запись."
    Dim s5 As String = "Введите текст для поиска."

#Region "Init .."
    ''' <summary>
    ''' init_comp runs in the constructor and reads SprNameTable, PEnableSprSele and PSprName, so
    ''' the caller must set these globals before creating the form.
    ''' </summary>
    Public Sub New()
        ' Этот вызов является обязательным для конструктора форм Windows Forms.
        InitializeComponent()
        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        init_comp()
    End Sub

    ''' <summary>
    ''' Поле кода и поле наименования каждого справочника, который открывают ShowSpr и ShowSprX.
    ''' </summary>
    Private Sub set_fields()
        ' NameFld defaults to fldName and is overridden only for tables whose name column differs,
        ' for example tblTypeOrder uses fldNameOrder; a table absent from the list keeps KodFld
        ' empty and the form title unchanged.
        NameFld = "fldName"
        Select Case NameTable
            Case "tblSprPlacing" : KodFld = "fldKodPlacing" : Me.Text = "Список причин установки"
                If Lang = "2" Then Me.Text = "Reasons of placing"
            Case "tblSprLiquidate" : KodFld = "fldKodLiquidate" : Me.Text = "Причины ликвидации"
                If Lang = "2" Then Me.Text = "Reasons liquidation"
            Case "tblSprDriver" : KodFld = "fldKodDriver" : Me.Text = "Характеристики драйверов"
                If Lang = "2" Then Me.Text = "Characteristics of drivers"
            Case "tblSprState" : KodFld = "fldKodState" : Me.Text = "Список состояний"
                If Lang = "2" Then Me.Text = "Statuses of devices"
            Case "tblSprStateOutlay" : KodFld = "fldKodStateOutlay" : NameFld = "fldNameState" : Me.Text = "Список состояний расходных материалов"
                If Lang = "2" Then Me.Text = "The list of statuses of account materials"
            Case "tblTypeProgram" : KodFld = "fldKodTypeProgram" : Me.Text = "Типы программ"
                If Lang = "2" Then Me.Text = "Types of programs"
            Case "tblTypeOrder" : KodFld = "fldKodTypeOrder" : NameFld = "fldNameOrder" : Me.Text = "Типы заявок"
                If Lang = "2" Then Me.Text = "Types of the requests"
            Case "tblSprService" : KodFld = "fldKodService" : NameFld = "fldNameService" : Me.Text = "Виды обслуживания"
                If Lang = "2" Then Me.Text = "Kind of service"
            Case "tblSprSupplier" : KodFld = "fldKodSupplier" : Me.Text = "Список поставщиков"
                If Lang = "2" Then Me.Text = "Suppliers"
            Case "tblDomain" : KodFld = "fldKodDomain" : Me.Text = "Список доменов"
                If Lang = "2" Then Me.Text = "Domains"
            Case "tblSprCorp" : KodFld = "fldKodCorp" : Me.Text = "Список производителей"
                If Lang = "2" Then Me.Text = "Producers of equipment"
            Case "tblSprDop" : KodFld = "fldKodAdd" : NameFld = "fldNameDop" : Me.Text = "Список дополнений"
                If Lang = "2" Then Me.Text = "Additions"
            Case "tblSprPost" : KodFld = "fldKodPost" : Me.Text = "Должности сотрудников"
                If Lang = "2" Then Me.Text = "Posts of the employees"
            Case "tblEdizm" : KodFld = "fldKodEdizm" : Me.Text = "Список единиц измерения"
                If Lang = "2" Then Me.Text = "Units"
        End Select
    End Sub

    Private Sub init_comp()
        If Lang = "2" Then
            s1 = "Name"
            s2 = s_err2
            s3 = "Record will be deleted. Are you sure?"
            s4 = "You have not chosen record."
            s5 = "Enter the text for search."
            Label1.Text = "Name"
            btnAdd.Text = "Add"
            btnSave.Text = "Save"
            btnDel.Text = "Delete"
            btnSele.Text = "Select"
            btnSeek.Text = "Search"
            CheckBox1.Text = "From the beginning"
        End If
        ' NameTable and set_fields must come before the query below, because the select sorts by
        ' NameFld and the tree and find_row read KodFld and NameFld.
        NameTable = SprNameTable
        set_fields()
        iml1.Images.Add(New Bitmap(16, 16))
        trv.ImageList = iml1

        fff = Access(NameTable)
        btnAdd.Visible = fff
        btnSave.Visible = fff
        btnDel.Visible = fff
        btnSele.Visible = PEnableSprSele

        If TypeOfVersion = "0" Then
            c = New OleDbConnection(S_Con)
            da = New OleDbDataAdapter("select * from " & NameTable & " order by " & NameFld, c)
            cb = New OleDbCommandBuilder(da)
            ' FillSchema before Fill brings key and AutoIncrement information into the DataTable;
            ' add relies on col.AutoIncrement to leave such columns unset.
            da.FillSchema(ds, SchemaType.Source, NameTable)
            da.Fill(ds, NameTable)
        End If

        ' Rows arrive sorted by name, so the initial list is alphabetical; BeginUpdate and
        ' EndUpdate keep the tree from repainting for each added node.
        trv.BeginUpdate()
        For Each r As DataRow In ds.Tables(NameTable).Rows
            Dim n As New TreeNode(r(NameFld).ToString, 0, 0)
            n.Tag = r(KodFld).ToString
            trv.Nodes.Add(n)
            ' В режиме выбора курсор ставится на текущее значение вызывающей формы.
            If PEnableSprSele And r(NameFld).ToString = PSprName Then trv.SelectedNode = n
        Next
        trv.EndUpdate()
        ' When selection mode is off or no name equals PSprName, the first node is selected so
        ' AfterSelect fills txtName; an empty table leaves nothing selected.
        If trv.SelectedNode Is Nothing And trv.Nodes.Count > 0 Then trv.SelectedNode = trv.Nodes(0)
        trv.Select()
    End Sub
#End Region

    Private Function find_row(ByVal kod As String) As DataRow
        For Each r As DataRow In ds.Tables(NameTable).Rows
            ' Keys are compared as text because node Tags hold r(KodFld).ToString; rows already
            ' marked Deleted are skipped because reading their fields throws. Returns Nothing when
            ' no live row has the key.
            If r.RowState <> DataRowState.Deleted AndAlso r(KodFld).ToString = kod Then Return r
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Новая запись: код из add_tmp, наименование из поля ввода (или EmptyString), пустые поля
    ''' заполняются значениями по умолчанию, как при добавлении в других справочниках.
    ''' </summary>
    Friend Sub add()
        dr = ds.Tables(NameTable).NewRow
        ' add_tmp sets the key before the default loop, which is why that loop skips KodFld:
        ' otherwise a numeric key would be overwritten with 0.
        add_tmp(dr, KodFld)
        ' Defaults by column type: text gets EmptyString, Boolean False, Date today, byte arrays
        ' stay unset and any other type gets 0.
        For Each col As DataColumn In ds.Tables(NameTable).Columns
            If col.ColumnName = KodFld Or col.AutoIncrement Then Continue For
            If col.DataType Is GetType(String) Then
                dr(col) = EmptyString
            ElseIf col.DataType Is GetType(Boolean) Then
                dr(col) = False
            ElseIf col.DataType Is GetType(Date) Then
                dr(col) = Today
            ElseIf col.DataType Is GetType(Byte()) Then
            Else
                dr(col) = 0
            End If
        Next
        If ds.Tables(NameTable).Columns.Contains("fldOperator") Then dr("fldOperator") = user_fio
        dr(NameFld) = IIf(txtName.Text.Trim = "", EmptyString, txtName.Text.Trim)
        ' add_Row puts the row into ds before update_table writes it when connected; the node is
        ' built from dr only afterwards, so it shows the key and name as they stand after both
        ' calls.
        add_Row(ds, dr, NameTable, KodFld)
        If TypeOfVersion = "0" Then update_table(ds, da, NameTable, KodFld, dr, True, 1)
        Dim n As New TreeNode(dr(NameFld).ToString, 0, 0)
        n.Tag = dr(KodFld).ToString
        ' The new node is appended at the end rather than in sorted position; the sorted order
        ' returns only when the form is loaded again.
        trv.Nodes.Add(n)
        trv.SelectedNode = n
        txtName.Select()
    End Sub

    Friend Sub save()
        ' Only the row behind the selected node is changed; with no selection, or when its key has
        ' no live row, nothing is written and the tree is untouched.
        If trv.SelectedNode Is Nothing Then Return
        dr = find_row(trv.SelectedNode.Tag)
        If dr Is Nothing Then Return
        dr(NameFld) = IIf(txtName.Text.Trim = "", EmptyString, txtName.Text.Trim)
        If ds.Tables(NameTable).Columns.Contains("fldOperator") Then dr("fldOperator") = user_fio
        If TypeOfVersion = "0" Then update_table(ds, da, NameTable, KodFld, dr, True, 1)
        ' The node text is refreshed from dr, so it shows the stored value, e.g. EmptyString for a
        ' blank entry.
        trv.SelectedNode.Text = dr(NameFld).ToString
    End Sub

    Friend Sub del_row(ByVal kod As String)
        dr = find_row(kod)
        If dr Is Nothing Then Return
        ' Delete only marks the row; da.Update then sends the table's pending changes through the
        ' commands generated by cb. An unknown key does nothing.
        dr.Delete()
        If TypeOfVersion = "0" Then da.Update(ds, NameTable)
    End Sub

    Private Sub del()
        If trv.SelectedNode Is Nothing Then
            MsgShow(Me, s4, 0, s2)
            Return
        End If
        If MsgShow(Me, s3, 1, s2) Then
            ' The index is kept before removal so the selection moves to the node that took its
            ' place, or to the new last node: deleting index 4 of 5 nodes leaves 4 and selects
            ' index Min(4, 3) = 3.
            Dim x As Integer = trv.SelectedNode.Index
            del_row(trv.SelectedNode.Tag)
            trv.SelectedNode.Remove()
            If trv.Nodes.Count > 0 Then trv.SelectedNode = trv.Nodes(Math.Min(x, trv.Nodes.Count - 1))
        End If
        trv.Select()
    End Sub

    ''' <summary>
    ''' Выбор записи: код и наименование отдаются вызывающей форме через PSprKod и PSprName.
    ''' </summary>
    Friend Sub sele()
        If trv.SelectedNode Is Nothing Then
            MsgShow(Me, s4, 0, s2)
            Return
        End If
        PSprKod = trv.SelectedNode.Tag
        PSprName = trv.SelectedNode.Text
        Me.Close()
    End Sub

    ''' <summary>
    ''' Поиск по списку через frmSeekSpr: найденный узел возвращается в SprIt.
    ''' </summary>
    Private Sub seek()
        If TextBoxSeek.Text.Trim = "" Then
            MsgShow(Me, s5, 0, s2)
            Return
        End If
        ' The search parameters and the tree are handed to frmSeekSpr through shared globals;
        ' SprIt is cleared first so that a node left by an earlier search is not taken as a result
        ' when nothing is found.
        SprT = NameTable : SprN = NameFld : SprK = KodFld
        SprTxtN = TextBoxSeek.Text : SprC = CheckBox1.Checked
        SprTrv = trv : SprIt = Nothing
        Using f As New frmSeekSpr
            f.ShowDialog(Me)
        End Using
        If SprIt IsNot Nothing Then trv.SelectedNode = SprIt
        trv.Select()
    End Sub

    Private Sub trv_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trv.AfterSelect
        ' Copying the node text into txtName is what lets save edit the selected record.
        If trv.SelectedNode IsNot Nothing Then txtName.Text = trv.SelectedNode.Text
    End Sub

    Private Sub trv_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles trv.DoubleClick
        If PEnableSprSele Then sele()
    End Sub

    Private Sub trv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles trv.KeyDown
        ' Enter picks a record only in selection mode; Insert and Delete work only with edit
        ' rights, matching the visibility of the buttons.
        If e.KeyCode = Keys.Enter And PEnableSprSele Then sele()
        If fff Then
            If e.KeyCode = Keys.Insert Then add()
            If e.KeyCode = Keys.Delete Then del()
        End If
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        add()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        save()
        trv.Select()
    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        del()
    End Sub

    Private Sub btnSele_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSele.Click
        sele()
    End Sub

    Private Sub btnSeek_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSeek.Click
        seek()
    End Sub

    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        ' Saving goes through PerformClick so the tree regains focus, as with a mouse click;
        ' without edit rights Enter does nothing.
        If e.KeyCode = Keys.Enter And fff Then btnSave.PerformClick()
    End Sub

    Private Sub frmSpr_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If c IsNot Nothing AndAlso c.State = ConnectionState.Open Then c.Close()
        ds.Dispose()
        iml1.Dispose()
    End Sub
End Class
