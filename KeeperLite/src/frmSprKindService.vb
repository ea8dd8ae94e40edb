Imports System.Data.OleDb
''' <summary>
''' Справочник видов работ tblSprKindService по видам обслуживания tblSprService. При
''' PEnableSprSele = True - выбор вида работ: код в PSprKod, наименование в PSprName (frmShowWorks).
''' </summary>
Public Class frmSprKindService
    Dim c As OleDbConnection
    ''' <summary>
    ''' daS only reads the service list and has no command builder; daK with cbK is the only pair
    ''' that writes back, and all three exist only when TypeOfVersion is "0".
    ''' </summary>
    Dim daS, daK As OleDbDataAdapter
    Dim cbK As OleDbCommandBuilder
    Dim ds As New DataSet
    Dim dr As DataRow
    Dim iml1 As New ImageList
    ''' <summary>
    ''' fff reflects Access for tblSprKindService and here only controls whether the add, save and
    ''' delete buttons are visible.
    ''' </summary>
    Dim fff As Boolean = False

    Dim s2 As String = "Внимание ..."
    Dim s3 As String = "Запись будет удалена. Вы уверены?"
    Dim s4 As String = "Выберите вид работ."
    Dim s5 As String = "В таблицах есть работы этого вида, удалите сначала их."

#Region "Init .."
    ''' <summary>
    ''' init_comp reads PEnableSprSele and PSprName, so the caller sets them before creating the
    ''' form.
    ''' </summary>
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
            s4 = "Choose kind of work."
            s5 = "There are works of this kind in tables, delete them first."
            Me.Text = "Kinds of works"
            Label1.Text = "Name"
            btnAdd.Text = "Add"
            btnSave.Text = "Save"
            btnDel.Text = "Delete"
            btnSele.Text = "Select"
        Else
            Me.Text = "Виды работ"
        End If
        ' Image 0 marks service roots and image 1 marks work children; both bitmaps are blank.
        iml1.Images.Add(New Bitmap(16, 16))
        iml1.Images.Add(New Bitmap(16, 16))
        trv.ImageList = iml1
        fff = Access("tblSprKindService")
        btnAdd.Visible = fff
        btnSave.Visible = fff
        btnDel.Visible = fff
        btnSele.Visible = PEnableSprSele

        If TypeOfVersion = "0" Then
            c = New OleDbConnection(S_Con)
            daS = New OleDbDataAdapter("select fldKodService, fldNameService from tblSprService order by fldNameService", c)
            daS.Fill(ds, "tblSprService")
            daK = New OleDbDataAdapter("select * from tblSprKindService order by fldNameKindService", c)
            cbK = New OleDbCommandBuilder(daK)
            ' FillSchema before Fill brings key and AutoIncrement information into the table,
            ' which the default loop in add uses to leave autoincrement columns unset.
            daK.FillSchema(ds, SchemaType.Source, "tblSprKindService")
            daK.Fill(ds, "tblSprKindService")
        End If
        ' Builds two levels: each service is a root and its works are children matched by
        ' fldKodService compared as text. Every work row is scanned once per service, and a work
        ' whose service code matches no service gets no node.
        For Each r As DataRow In ds.Tables("tblSprService").Rows
            Dim n As New TreeNode(r("fldNameService").ToString, 0, 0)
            n.Tag = r("fldKodService").ToString
            trv.Nodes.Add(n)
            For Each r1 As DataRow In ds.Tables("tblSprKindService").Rows
                If r1("fldKodService").ToString = n.Tag Then
                    Dim n1 As New TreeNode(r1("fldNameKindService").ToString, 1, 1)
                    n1.Tag = r1("fldKodKindService").ToString
                    n.Nodes.Add(n1)
                    If PEnableSprSele And n1.Text = PSprName Then trv.SelectedNode = n1
                End If
            Next
        Next
        ' If nothing matched PSprName, the first service root is selected; AfterSelect then clears
        ' txtName because roots are not records of this table.
        If trv.SelectedNode Is Nothing And trv.Nodes.Count > 0 Then trv.SelectedNode = trv.Nodes(0)
    End Sub
#End Region

    Private Function find_row(ByVal kod As String) As DataRow
        For Each r As DataRow In ds.Tables("tblSprKindService").Rows
            ' Keys are compared as text against node Tags; deleted rows are skipped because their
            ' fields cannot be read, and Nothing is returned when no live row matches.
            If r.RowState <> DataRowState.Deleted AndAlso r("fldKodKindService").ToString = kod Then Return r
        Next
        Return Nothing
    End Function

    Friend Sub add()
        If trv.SelectedNode Is Nothing Then Return
        ' The work is filed under the selected service, or under the parent service when a work
        ' node is selected, so nS is always a root; with nothing selected add does nothing.
        Dim nS As TreeNode = IIf(trv.SelectedNode.Parent Is Nothing, trv.SelectedNode, trv.SelectedNode.Parent)
        dr = ds.Tables("tblSprKindService").NewRow
        ' Defaults by type: text gets EmptyString, Boolean False, and other types 0 except byte
        ' arrays, dates and autoincrement columns, which stay unset.
        For Each col As DataColumn In dr.Table.Columns
            If col.DataType Is GetType(String) Then
                dr(col) = EmptyString
            ElseIf col.DataType Is GetType(Boolean) Then
                dr(col) = False
            ElseIf col.DataType IsNot GetType(Byte()) And col.DataType IsNot GetType(Date) And Not col.AutoIncrement Then
                dr(col) = 0
            End If
        Next
        ' add_tmp runs after the default loop, which does not skip the key column; in the other
        ' order a non-autoincrement numeric key would be reset to 0.
        add_tmp(dr, "fldKodKindService")
        If dr.Table.Columns.Contains("fldOperator") Then dr("fldOperator") = user_fio
        ' The service link comes from the root's Tag, the fldKodService text stored in init_comp.
        dr("fldKodService") = nS.Tag
        dr("fldNameKindService") = IIf(txtName.Text.Trim = "", EmptyString, txtName.Text.Trim)
        add_Row(ds, dr, "tblSprKindService", "fldKodKindService")
        If TypeOfVersion = "0" Then update_table(ds, daK, "tblSprKindService", "fldKodKindService", dr, True, 1)
        Dim n As New TreeNode(dr("fldNameKindService").ToString, 1, 1)
        n.Tag = dr("fldKodKindService").ToString
        nS.Nodes.Add(n)
        trv.SelectedNode = n
        txtName.Select()
    End Sub

    Friend Sub save()
        ' Only work nodes are saved; service roots have no Parent and their names are not changed
        ' from this form.
        If trv.SelectedNode Is Nothing OrElse trv.SelectedNode.Parent Is Nothing Then Return
        dr = find_row(trv.SelectedNode.Tag)
        If dr Is Nothing Then Return
        dr("fldNameKindService") = IIf(txtName.Text.Trim = "", EmptyString, txtName.Text.Trim)
        If dr.Table.Columns.Contains("fldOperator") Then dr("fldOperator") = user_fio
        If TypeOfVersion = "0" Then update_table(ds, daK, "tblSprKindService", "fldKodKindService", dr, True, 1)
        trv.SelectedNode.Text = dr("fldNameKindService").ToString
    End Sub

    ''' <summary>
    ''' Вид работ удаляется, только когда его нет в tblWorks.
    ''' </summary>
    Friend Function del_row(ByVal kod As String) As Boolean
        ' ExecuteScalar returns Nothing when tblWorks has no row with this code, so any match
        ' means the work is in use and the method returns False without touching ds. OleDb binds
        ' parameters by position, so "?" is only a label.
        Dim cmd As New OleDbCommand("select fldKodKindService from tblWorks where fldKodKindService=?", c)
        cmd.Parameters.AddWithValue("?", kod)
        ' c is opened only around this query and closed before daK.Update, which opens a closed
        ' connection on its own.
        c.Open()
        Dim used As Boolean = cmd.ExecuteScalar IsNot Nothing
        c.Close()
        If used Then Return False
        dr = find_row(kod)
        If dr IsNot Nothing Then
            dr.Delete()
            daK.Update(ds, "tblSprKindService")
        End If
        ' True is also returned when the code has no live row in ds, so the caller removes the
        ' node in either case.
        Return True
    End Function

    Private Sub del()
        ' Service roots cannot be deleted here; selecting one shows s4.
        If trv.SelectedNode Is Nothing OrElse trv.SelectedNode.Parent Is Nothing Then
            MsgShow(Me, s4, 0, s2)
            Return
        End If
        If MsgShow(Me, s3, 1, s2) Then
            ' When del_row refuses, the node stays and s5 tells the user to remove the dependent
            ' works first.
            If del_row(trv.SelectedNode.Tag) Then
                trv.SelectedNode.Remove()
            Else
                MsgShow(Me, s5, 2, s2)
            End If
        End If
        trv.Select()
    End Sub

    Friend Sub sele()
        ' Only a work node can be returned; a root gives the s4 message and the form stays open.
        If trv.SelectedNode Is Nothing OrElse trv.SelectedNode.Parent Is Nothing Then
            MsgShow(Me, s4, 0, s2)
            Return
        End If
        PSprKod = trv.SelectedNode.Tag
        PSprName = trv.SelectedNode.Text
        Me.Close()
    End Sub

    Private Sub trv_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trv.AfterSelect
        ' A root clears txtName so the service name is not carried into a new work or saved as
        ' one.
        If trv.SelectedNode IsNot Nothing AndAlso trv.SelectedNode.Parent IsNot Nothing Then
            txtName.Text = trv.SelectedNode.Text
        Else
            txtName.Text = ""
        End If
    End Sub

    Private Sub trv_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles trv.DoubleClick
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

    Private Sub frmSprKindService_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The connection is closed only if it exists and is still open; ds and the image list are
        ' disposed with the form.
        If c IsNot Nothing AndAlso c.State = ConnectionState.Open Then c.Close()
        ds.Dispose()
        iml1.Dispose()
    End Sub
End Class
