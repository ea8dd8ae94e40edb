Imports System.Data.OleDb
''' <summary>
''' Справочник параметров моделей tblSprParameters и их значений tblSprValues. При
''' EnableParameter = True - выбор значения: StrKodValue - текущее значение при открытии, код
''' выбранного значения возвращается в StrKodParameter (frmSprModelNew).
''' </summary>
Public Class frmSprParametersNew
    ''' <summary>
    ''' Holds one connection, one adapter and one command builder per table, all sharing the DataSet
    ''' ds, so edits to ds rows can be written back through daP or daV.
    ''' </summary>
    Dim c As OleDbConnection
    Dim daP, daV As OleDbDataAdapter
    Dim cbP, cbV As OleDbCommandBuilder
    Dim ds As New DataSet
    Dim dr As DataRow
    Dim iml1 As New ImageList
    ''' <summary>
    ''' Holds the result of Access for tblSprParameters; it decides whether the add, save and delete
    ''' buttons are shown.
    ''' </summary>
    Dim fff As Boolean = False

    Dim s2 As String = "Внимание ..."
    Dim s3 As String = "Запись будет удалена. Вы уверены?"
    Dim s4 As String = "Выберите значение параметра."
    Dim s5 As String = "Параметр содержит значения, удалите сначала их."
    Dim s6 As String = "Это значение есть у моделей, удалите сначала его у моделей."

#Region "Init .."
    Public Sub New()
        ' Этот вызов является обязательным для конструктора форм Windows Forms.
        InitializeComponent()
        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        init_comp()
    End Sub
    Private Sub init_comp()
        ' When Lang is "2", the messages and captions are replaced with English text before the
        ' form is shown.
        If Lang = "2" Then
            s2 = s_err2
            s3 = "Record will be deleted. Are you sure?"
            s4 = "Choose value of parameter."
            s5 = "The parameter contains values, delete them first."
            s6 = "Models have this value, delete it at models first."
            Me.Text = "Parameters of models"
            Label1.Text = "Parameter"
            Label2.Text = "Value"
            chkType.Text = "Numerical value"
            btnAddPar.Text = "Add parameter"
            btnAddValue.Text = "Add value"
            btnSave.Text = "Save"
            btnDel.Text = "Delete"
            btnSele.Text = "Select"
        End If
        ' Two blank 16x16 images give index 0 for parameter nodes and index 1 for value nodes.
        iml1.Images.Add(New Bitmap(16, 16))
        iml1.Images.Add(New Bitmap(16, 16))
        trv.ImageList = iml1
        fff = Access("tblSprParameters")
        btnAddPar.Visible = fff
        btnAddValue.Visible = fff
        btnSave.Visible = fff
        btnDel.Visible = fff
        ' The Select button appears only in selection mode, whatever the edit rights.
        btnSele.Visible = EnableParameter

        ' The connection and adapters are created only when TypeOfVersion is "0", and every later
        ' write is guarded by the same test.
        If TypeOfVersion = "0" Then
            c = New OleDbConnection(S_Con)
            daP = New OleDbDataAdapter("select * from tblSprParameters order by fldNameParameter", c)
            cbP = New OleDbCommandBuilder(daP)
            ' FillSchema runs before Fill so the tables get their key and column types; new_row
            ' relies on each column's DataType and AutoIncrement.
            daP.FillSchema(ds, SchemaType.Source, "tblSprParameters")
            daP.Fill(ds, "tblSprParameters")
            daV = New OleDbDataAdapter("select * from tblSprValues order by fldValueS", c)
            cbV = New OleDbCommandBuilder(daV)
            daV.FillSchema(ds, SchemaType.Source, "tblSprValues")
            daV.Fill(ds, "tblSprValues")
        End If
        ' Parameters become root nodes in name order, and their values become child nodes in
        ' fldValueS order. Every value row is scanned once per parameter, with codes compared as
        ' strings.
        For Each r As DataRow In ds.Tables("tblSprParameters").Rows
            Dim n As New TreeNode(r("fldNameParameter").ToString, 0, 0)
            n.Tag = r("fldKodParameter").ToString
            trv.Nodes.Add(n)
            For Each r1 As DataRow In ds.Tables("tblSprValues").Rows
                If r1("fldKodParameter").ToString = n.Tag Then
                    Dim n1 As New TreeNode(value_text(r1), 1, 1)
                    n1.Tag = r1("fldKodValue").ToString
                    n.Nodes.Add(n1)
                    ' In selection mode, the value whose code equals StrKodValue is preselected,
                    ' so the form opens on the current value.
                    If EnableParameter And n1.Tag = StrKodValue Then trv.SelectedNode = n1
                End If
            Next
        Next
        ' When nothing was preselected, the first parameter is selected so that AfterSelect fills
        ' the edit fields.
        If trv.SelectedNode Is Nothing And trv.Nodes.Count > 0 Then trv.SelectedNode = trv.Nodes(0)
    End Sub
#End Region

    ''' <summary>
    ''' fldType True - числовое значение fldValueN, иначе строка fldValueS (как в frmSprModelNew).
    ''' </summary>
    Private Function value_text(ByVal r As DataRow) As String
        ' IIf evaluates both branches, so both columns are read. fldType picks which text is
        ' shown: a numeric value shows fldValueN, otherwise fldValueS.
        Return IIf(r("fldType"), r("fldValueN").ToString, r("fldValueS").ToString)
    End Function

    Private Function find_row(ByVal tbl As String, ByVal fld As String, ByVal kod As String) As DataRow
        For Each r As DataRow In ds.Tables(tbl).Rows
            ' Deleted rows are skipped because reading a field of a deleted row throws. A missing
            ' code returns Nothing, and every caller then returns early.
            If r.RowState <> DataRowState.Deleted AndAlso r(fld).ToString = kod Then Return r
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Gives each column a non-null default before saving: strings get EmptyString, Booleans get
    ''' False, and other columns get 0. Byte arrays, dates and auto-increment columns are left
    ''' untouched.
    ''' </summary>
    Private Function new_row(ByVal tbl As String, ByVal fld As String) As DataRow
        Dim r As DataRow = ds.Tables(tbl).NewRow
        For Each col As DataColumn In r.Table.Columns
            If col.DataType Is GetType(String) Then
                r(col) = EmptyString
            ElseIf col.DataType Is GetType(Boolean) Then
                r(col) = False
            ElseIf col.DataType IsNot GetType(Byte()) And col.DataType IsNot GetType(Date) And Not col.AutoIncrement Then
                r(col) = 0
            End If
        Next
        add_tmp(r, fld)
        ' fldOperator is filled only in tables that have that column.
        If r.Table.Columns.Contains("fldOperator") Then r("fldOperator") = user_fio
        Return r
    End Function

    Private Sub set_value(ByVal r As DataRow)
        r("fldType") = chkType.Checked
        If chkType.Checked Then
            ' A comma is treated as the decimal point, so "3,5" becomes "3.5" and then 3.5. Val
            ' stops at the first character it cannot read, so "12abc" gives 12 and empty text
            ' gives 0.
            r("fldValueN") = Val(txtValue.Text.Trim.Replace(",", "."))
            ' The number's text is mirrored into fldValueS, so values of both kinds sort together
            ' in the load query.
            r("fldValueS") = r("fldValueN").ToString
        Else
            ' In string mode fldValueN is not touched and keeps its previous value, which is 0 for
            ' a new row.
            r("fldValueS") = IIf(txtValue.Text.Trim = "", EmptyString, txtValue.Text.Trim)
        End If
    End Sub

    Friend Sub addPar()
        dr = new_row("tblSprParameters", "fldKodParameter")
        dr("fldNameParameter") = IIf(txtName.Text.Trim = "", EmptyString, txtName.Text.Trim)
        add_Row(ds, dr, "tblSprParameters", "fldKodParameter")
        If TypeOfVersion = "0" Then update_table(ds, daP, "tblSprParameters", "fldKodParameter", dr, True, 1)
        Dim n As New TreeNode(dr("fldNameParameter").ToString, 0, 0)
        n.Tag = dr("fldKodParameter").ToString
        ' The new node is appended at the end of the tree, not in name order; the order is
        ' restored on the next load.
        trv.Nodes.Add(n)
        trv.SelectedNode = n
    End Sub

    Friend Sub addValue()
        If trv.SelectedNode Is Nothing Then Return
        ' A value is added to the selected parameter, or to the parent parameter when a value node
        ' is selected.
        Dim nP As TreeNode = IIf(trv.SelectedNode.Parent Is Nothing, trv.SelectedNode, trv.SelectedNode.Parent)
        dr = new_row("tblSprValues", "fldKodValue")
        dr("fldKodParameter") = nP.Tag
        set_value(dr)
        add_Row(ds, dr, "tblSprValues", "fldKodValue")
        If TypeOfVersion = "0" Then update_table(ds, daV, "tblSprValues", "fldKodValue", dr, True, 1)
        Dim n As New TreeNode(value_text(dr), 1, 1)
        n.Tag = dr("fldKodValue").ToString
        nP.Nodes.Add(n)
        trv.SelectedNode = n
    End Sub

    Friend Sub save()
        If trv.SelectedNode Is Nothing Then Return
        ' Root nodes are parameters and child nodes are values, and each node's Tag holds the key
        ' used to find its row.
        If trv.SelectedNode.Parent Is Nothing Then
            dr = find_row("tblSprParameters", "fldKodParameter", trv.SelectedNode.Tag)
            If dr Is Nothing Then Return
            dr("fldNameParameter") = IIf(txtName.Text.Trim = "", EmptyString, txtName.Text.Trim)
            If TypeOfVersion = "0" Then update_table(ds, daP, "tblSprParameters", "fldKodParameter", dr, True, 1)
            trv.SelectedNode.Text = dr("fldNameParameter").ToString
        Else
            dr = find_row("tblSprValues", "fldKodValue", trv.SelectedNode.Tag)
            If dr Is Nothing Then Return
            set_value(dr)
            If TypeOfVersion = "0" Then update_table(ds, daV, "tblSprValues", "fldKodValue", dr, True, 1)
            trv.SelectedNode.Text = value_text(dr)
        End If
    End Sub

    ''' <summary>
    ''' Параметр удаляется без значений; значение - только когда его нет в tblParametersModels.
    ''' Возвращает текст отказа или "".
    ''' </summary>
    Friend Function del_node(ByVal n As TreeNode) As String
        If n.Parent Is Nothing Then
            ' A parameter that still has value nodes is refused, so no value is left without its
            ' parameter.
            If n.Nodes.Count > 0 Then Return s5
            dr = find_row("tblSprParameters", "fldKodParameter", n.Tag)
            If dr IsNot Nothing Then dr.Delete() : daP.Update(ds, "tblSprParameters")
        Else
            Dim cmd As New OleDbCommand("select fldKodValue from tblParametersModels where fldKodValue=?", c)
            cmd.Parameters.AddWithValue("?", n.Tag)
            c.Open()
            ' ExecuteScalar returns Nothing when no model row uses the value code, so any returned
            ' row blocks the delete.
            Dim used As Boolean = cmd.ExecuteScalar IsNot Nothing
            c.Close()
            If used Then Return s6
            dr = find_row("tblSprValues", "fldKodValue", n.Tag)
            If dr IsNot Nothing Then dr.Delete() : daV.Update(ds, "tblSprValues")
        End If
        ' The node is removed only on the delete paths; a refusal returns earlier with its message
        ' text.
        n.Remove()
        Return ""
    End Function

    Private Sub del()
        If trv.SelectedNode Is Nothing Then Return
        ' The delete goes ahead only when MsgShow returns True for the confirmation. A refusal
        ' text from del_node is then shown as a message.
        If MsgShow(Me, s3, 1, s2) Then
            Dim s As String = del_node(trv.SelectedNode)
            If s <> "" Then MsgShow(Me, s, 2, s2)
        End If
        trv.Select()
    End Sub

    Friend Sub sele()
        ' Only a value node can be chosen. Its code is written to StrKodParameter before the form
        ' closes.
        If trv.SelectedNode Is Nothing OrElse trv.SelectedNode.Parent Is Nothing Then
            MsgShow(Me, s4, 0, s2)
            Return
        End If
        StrKodParameter = trv.SelectedNode.Tag
        Me.Close()
    End Sub

    Private Sub trv_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trv.AfterSelect
        If trv.SelectedNode Is Nothing Then Return
        ' A parameter node fills the name and clears the value text. A value node shows its
        ' parent's name, its type flag and its formatted value.
        If trv.SelectedNode.Parent Is Nothing Then
            txtName.Text = trv.SelectedNode.Text
            txtValue.Text = ""
        Else
            txtName.Text = trv.SelectedNode.Parent.Text
            dr = find_row("tblSprValues", "fldKodValue", trv.SelectedNode.Tag)
            If dr Is Nothing Then Return
            chkType.Checked = dr("fldType")
            txtValue.Text = value_text(dr)
        End If
    End Sub

    Private Sub trv_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles trv.DoubleClick
        ' A double click picks a value only in selection mode; otherwise it does nothing.
        If EnableParameter Then sele()
    End Sub

    Private Sub btnAddPar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddPar.Click
        addPar()
    End Sub

    Private Sub btnAddValue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddValue.Click
        addValue()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        save()
    End Sub

    Private Sub btnDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDel.Click
        del()
    End Sub

    Private Sub btnSele_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSele.Click
        sele()
    End Sub

    Private Sub frmSprParametersNew_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The connection is closed here only if it is still open. The DataSet and image list are
        ' then disposed.
        If c IsNot Nothing AndAlso c.State = ConnectionState.Open Then c.Close()
        ds.Dispose()
        iml1.Dispose()
    End Sub
End Class
