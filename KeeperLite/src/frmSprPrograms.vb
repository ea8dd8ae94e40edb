Imports System.Data.OleDb
''' <summary>
''' Каталог программ tblSprProgramms по типам программ tblTypeProgram. При PEnableSprSele = True -
''' выбор программы: код в PSprKod, наименование в PSprName (frmShowLicense, frmShowPrograms,
''' repo_SeleProgramms).
''' </summary>
Public Class frmSprPrograms
    ''' <summary>
    ''' Created only when TypeOfVersion is "0". It is shared by the three adapters and by the
    ''' existence checks in del_row.
    ''' </summary>
    Dim c As OleDbConnection
    ''' <summary>
    ''' daT and daC only load the type and producer lookup tables; daP is the only adapter that
    ''' writes tblSprProgramms back.
    ''' </summary>
    Dim daT, daP, daC As OleDbDataAdapter
    ''' <summary>
    ''' Generates daP's insert, update and delete commands from its select * query; daP.Update in
    ''' del_row depends on them.
    ''' </summary>
    Dim cbP As OleDbCommandBuilder
    Dim ds As New DataSet
    ''' <summary>
    ''' Scratch row shared by add, save, del_row and trv_AfterSelect. Each of them reassigns it, so
    ''' its value means nothing between calls.
    ''' </summary>
    Dim dr As DataRow
    Dim iml1 As New ImageList
    Dim fff As Boolean = False
    ''' <summary>
    ''' Kept in step with cmbCorp: entry i holds the producer code of combo item i.
    ''' </summary>
    Dim arrCorp(200000) As String

    Dim s2 As String = "Внимание ..."
    Dim s3 As String = "Запись будет удалена. Вы уверены?"
    Dim s4 As String = "Выберите программу."
    Dim s5 As String = "В таблицах есть такие программы или лицензии, удалите сначала их."

#Region "Init .."
    Public Sub New()
        ' Этот вызов является обязательным для конструктора форм Windows Forms.
        InitializeComponent()
        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        init_comp()
    End Sub
    Private Sub init_comp()
        If Lang = "2" Then
            s2 = s_err2
            s3 = "Record will be deleted. Are you sure?"
            s4 = "Choose the program."
            s5 = "There are such programs or licenses in tables, delete them first."
            Me.Text = "Catalogue of programs"
            Label1.Text = "Name"
            Label2.Text = "Producer"
            Label3.Text = "Key"
            Label4.Text = "Note"
            btnAdd.Text = "Add"
            btnSave.Text = "Save"
            btnDel.Text = "Delete"
            btnSele.Text = "Select"
        End If
        ' The two blank images give the tree two image indexes: 0 for type nodes and 1 for program
        ' nodes.
        iml1.Images.Add(New Bitmap(16, 16))
        iml1.Images.Add(New Bitmap(16, 16))
        trv.ImageList = iml1
        ' The add, save and delete buttons show only when Access allows it for tblSprProgramms;
        ' the select button shows only in selection mode.
        fff = Access("tblSprProgramms")
        btnAdd.Visible = fff
        btnSave.Visible = fff
        btnDel.Visible = fff
        btnSele.Visible = PEnableSprSele

        If TypeOfVersion = "0" Then
            c = New OleDbConnection(S_Con)
            daT = New OleDbDataAdapter("select fldKodTypeProgram, fldName from tblTypeProgram order by fldName", c)
            daT.Fill(ds, "tblTypeProgram")
            daC = New OleDbDataAdapter("select fldKodCorp, fldName from tblSprCorp order by fldName", c)
            daC.Fill(ds, "tblSprCorp")
            daP = New OleDbDataAdapter("select * from tblSprProgramms order by fldNameProg", c)
            cbP = New OleDbCommandBuilder(daP)
            ' FillSchema runs before Fill so the table gets its key, column types and
            ' AutoIncrement flags, which the default-filling loop in add reads.
            daP.FillSchema(ds, SchemaType.Source, "tblSprProgramms")
            daP.Fill(ds, "tblSprProgramms")
        End If
        ' i counts rows so that arrCorp(i) lines up with combo item i. set_fields and
        ' trv_AfterSelect map between producer code and combo index through this pairing.
        Dim i As Integer = 0
        For Each r As DataRow In ds.Tables("tblSprCorp").Rows
            cmbCorp.Items.Add(r("fldName"))
            arrCorp(i) = r("fldKodCorp")
            i += 1
        Next
        ' Builds a two-level tree. Each root is a type tagged with fldKodTypeProgram, and each
        ' child is a program tagged with fldKodProgramm. Elsewhere, Parent Is Nothing marks a type
        ' node. A program whose type code matches no type gets no node.
        For Each r As DataRow In ds.Tables("tblTypeProgram").Rows
            Dim n As New TreeNode(r("fldName").ToString, 0, 0)
            n.Tag = r("fldKodTypeProgram").ToString
            trv.Nodes.Add(n)
            For Each r1 As DataRow In ds.Tables("tblSprProgramms").Rows
                If r1("fldKodTypeProgram").ToString = n.Tag Then
                    Dim n1 As New TreeNode(r1("fldNameProg").ToString, 1, 1)
                    n1.Tag = r1("fldKodProgramm").ToString
                    n.Nodes.Add(n1)
                    ' In selection mode, the program named PSprName is preselected. If several
                    ' programs share that name, the last one scanned wins.
                    If PEnableSprSele And n1.Text = PSprName Then trv.SelectedNode = n1
                End If
            Next
        Next
        ' With no match, the first type node is selected.
        If trv.SelectedNode Is Nothing And trv.Nodes.Count > 0 Then trv.SelectedNode = trv.Nodes(0)
    End Sub
#End Region

    ''' <summary>
    ''' Linear search by program code compared as text, because node tags hold strings. Rows marked
    ''' Deleted are skipped, since reading their fields would throw.
    ''' </summary>
    Private Function find_row(ByVal kod As String) As DataRow
        For Each r As DataRow In ds.Tables("tblSprProgramms").Rows
            If r.RowState <> DataRowState.Deleted AndAlso r("fldKodProgramm").ToString = kod Then Return r
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Copies the editor into a row, and blank trimmed text becomes EmptyString. The producer code
    ''' and its name copy in fldCorp change only when a combo item is chosen; otherwise the row
    ''' keeps what it had.
    ''' </summary>
    Private Sub set_fields(ByVal r As DataRow)
        r("fldNameProg") = IIf(txtName.Text.Trim = "", EmptyString, txtName.Text.Trim)
        If cmbCorp.SelectedIndex >= 0 Then
            r("fldKodCorp") = arrCorp(cmbCorp.SelectedIndex)
            r("fldCorp") = cmbCorp.SelectedItem.ToString
        End If
        r("fldKey") = IIf(txtKey.Text.Trim = "", EmptyString, txtKey.Text.Trim)
        r("fldNote") = IIf(txtNote.Text.Trim = "", EmptyString, txtNote.Text.Trim)
        r("fldOperator") = user_fio
    End Sub

    Friend Sub add()
        If trv.SelectedNode Is Nothing Then Return
        ' The new program goes under the selected type, or under the parent type when a program
        ' node is selected.
        Dim nT As TreeNode = IIf(trv.SelectedNode.Parent Is Nothing, trv.SelectedNode, trv.SelectedNode.Parent)
        dr = ds.Tables("tblSprProgramms").NewRow
        ' Pre-fills the new row's columns: text gets EmptyString, Boolean gets False and other
        ' types get 0. Binary, date and auto-increment columns are left untouched.
        For Each col As DataColumn In dr.Table.Columns
            If col.DataType Is GetType(String) Then
                dr(col) = EmptyString
            ElseIf col.DataType Is GetType(Boolean) Then
                dr(col) = False
            ElseIf col.DataType IsNot GetType(Byte()) And col.DataType IsNot GetType(Date) And Not col.AutoIncrement Then
                dr(col) = 0
            End If
        Next
        add_tmp(dr, "fldKodProgramm")
        dr("fldKodTypeProgram") = nT.Tag
        ' Picks the first producer when none is chosen, so set_fields writes one whenever the list
        ' is not empty.
        If cmbCorp.SelectedIndex < 0 And cmbCorp.Items.Count > 0 Then cmbCorp.SelectedIndex = 0
        set_fields(dr)
        add_Row(ds, dr, "tblSprProgramms", "fldKodProgramm")
        If TypeOfVersion = "0" Then update_table(ds, daP, "tblSprProgramms", "fldKodProgramm", dr, True, 1)
        ' The node text is read from the row after set_fields, so a blank name shows as
        ' EmptyString.
        Dim n As New TreeNode(dr("fldNameProg").ToString, 1, 1)
        n.Tag = dr("fldKodProgramm").ToString
        nT.Nodes.Add(n)
        trv.SelectedNode = n
        txtName.Select()
    End Sub

    Friend Sub save()
        ' Type nodes have no row in tblSprProgramms, so saving applies only to program nodes.
        If trv.SelectedNode Is Nothing OrElse trv.SelectedNode.Parent Is Nothing Then Return
        dr = find_row(trv.SelectedNode.Tag)
        If dr Is Nothing Then Return
        set_fields(dr)
        If TypeOfVersion = "0" Then update_table(ds, daP, "tblSprProgramms", "fldKodProgramm", dr, True, 1)
        trv.SelectedNode.Text = dr("fldNameProg").ToString
    End Sub

    ''' <summary>
    ''' Программа удаляется, только когда её нет ни в tblProgramms, ни в tblLicense.
    ''' </summary>
    Friend Function del_row(ByVal kod As String) As Boolean
        ' A program still referenced from tblProgramms or tblLicense is kept. ExecuteScalar
        ' returns Nothing when no row matches, so a result from either table blocks deletion and
        ' the function returns False.
        Dim used As Boolean = False
        c.Open()
        For Each t As String In New String() {"tblProgramms", "tblLicense"}
            Dim cmd As New OleDbCommand("select fldKodProgramm from " & t & " where fldKodProgramm=?", c)
            cmd.Parameters.AddWithValue("?", kod)
            If cmd.ExecuteScalar IsNot Nothing Then used = True
        Next
        ' The connection is closed before daP.Update, which opens and closes it by itself.
        c.Close()
        If used Then Return False
        dr = find_row(kod)
        If dr IsNot Nothing Then
            ' Delete only marks the row, and daP.Update then sends the DELETE. The function
            ' returns True even when the code is absent from ds.
            dr.Delete()
            daP.Update(ds, "tblSprProgramms")
        End If
        Return True
    End Function

    Private Sub del()
        If trv.SelectedNode Is Nothing OrElse trv.SelectedNode.Parent Is Nothing Then
            MsgShow(Me, s4, 0, s2)
            Return
        End If
        ' The node leaves the tree only after confirmation and a True result from del_row. A
        ' blocked deletion shows s5 and leaves both tree and data unchanged.
        If MsgShow(Me, s3, 1, s2) Then
            If del_row(trv.SelectedNode.Tag) Then
                trv.SelectedNode.Remove()
            Else
                MsgShow(Me, s5, 2, s2)
            End If
        End If
        trv.Select()
    End Sub

    Friend Sub sele()
        If trv.SelectedNode Is Nothing OrElse trv.SelectedNode.Parent Is Nothing Then
            MsgShow(Me, s4, 0, s2)
            Return
        End If
        ' The choice is returned through the globals PSprKod and PSprName, which the caller reads
        ' after the form closes.
        PSprKod = trv.SelectedNode.Tag
        PSprName = trv.SelectedNode.Text
        Me.Close()
    End Sub

    Private Sub trv_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trv.AfterSelect
        ' The boxes are cleared first, so a type node shows an empty editor. cmbCorp is not
        ' cleared and keeps the last producer.
        txtName.Text = "" : txtKey.Text = "" : txtNote.Text = ""
        If trv.SelectedNode Is Nothing OrElse trv.SelectedNode.Parent Is Nothing Then Return
        dr = find_row(trv.SelectedNode.Tag)
        If dr Is Nothing Then Return
        txtName.Text = dr("fldNameProg").ToString
        txtKey.Text = dr("fldKey").ToString
        txtNote.Text = dr("fldNote").ToString
        ' Finds the combo index whose arrCorp code equals the row's producer. With no match, the
        ' previous selection stays, and save would write that producer.
        For i As Integer = 0 To cmbCorp.Items.Count - 1
            If arrCorp(i) = dr("fldKodCorp").ToString Then cmbCorp.SelectedIndex = i
        Next
    End Sub

    Private Sub trv_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles trv.DoubleClick
        ' A double-click chooses a program only in selection mode; otherwise it does nothing.
        If PEnableSprSele Then sele()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        add()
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

    Private Sub frmSprPrograms_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closes c if it is still open, then frees the data set and image list.
        If c IsNot Nothing AndAlso c.State = ConnectionState.Open Then c.Close()
        ds.Dispose()
        iml1.Dispose()
    End Sub
End Class
