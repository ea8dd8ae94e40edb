' Lets the user pick a date period and tick event messages from the import log, then opens the
' import journal filtered by those choices. On load, set_Info reads the distinct messages logged
' within the period and lists each one as a tree node. Refresh repeats that query after the user
' changes the period. The Next button turns the ticked nodes and the dates into the shared
' s_where, d_x1 and d_x2, and only then opens frmMagazineImport, which is left to read them. A
' single connection, adapter and DataSet belong to the form and are closed and disposed when it
' closes.
Imports System.Data.OleDb
Public Class frmPeriodImpMag
    ' Придумываем иконки
    Dim iml2 As New ImageList
    ' Настраиваем подключение к БД
    Dim c As OleDbConnection, da As OleDbDataAdapter, _
        cm As OleDbCommandBuilder, _
    ds As New DataSet
    Dim dr As DataRow
    Dim mySelView2 As TreeNode = Nothing

#Region "Init .."
    Public Sub New()
        ' Этот вызов является обязательным для конструктора форм Windows Forms.
        InitializeComponent()
        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        init_comp()
    End Sub
    Private Sub init_comp()
        Call InitPgr(100)
        Call SetPgr(3)
        If Lang = "2" Then
            Me.Text = "The filter of journal of import"
            Label1.Text = "Period of events"
            Label2.Text = "Events"
            ToolTip1.ToolTipTitle = "Purpose of the button"
            ToolTip1.SetToolTip(Me.Button3, "Choice of the period")
            ToolTip1.SetToolTip(Me.Button2, "Refresh")
            ToolTip1.SetToolTip(Me.Button4, "Next >>")
        End If
        ' Иконки
        iml2.Images.Add(pctEvent.Image)
        Me.trv2.ImageList = iml2
        ' Собственно подключение к БД
        Call SetPgr(5)
        If TypeOfVersion = "0" Then
            c = New OleDbConnection(S_Con)
            da = New OleDbDataAdapter("select * from tblImportMag ", c)
            cm = New OleDbCommandBuilder(da)
            ' OleDb binds "?" placeholders by position, not by name, so these two must stay in
            ' this order: the start date, then the end bound. The names only serve to look the
            ' parameters up in set_Info.
            da.SelectCommand.Parameters.Add("fldChange", OleDbType.DBDate)
            da.SelectCommand.Parameters.Add("fldChange1", OleDbType.DBDate)
        End If
        Call SetPgr(10)
        Call set_perN(Me.txtDX1, txtDX2)
        ' Passing True skips set_Info's own InitPgr, because init_comp has already started the
        ' progress bar.
        Call set_Info(True)
    End Sub
#End Region

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Call sele_per(Me, txtDX1, txtDX2)
    End Sub

#Region "Основная обработка"
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Cursor = Cursors.WaitCursor
        s_where = ""
        ' Начинаем с периода
        Dim s As String = "", j As Integer = 0
        Dim n As System.Windows.Forms.TreeNode
        ' Checked nodes are counted first so the loop below knows when it has reached the last one
        ' and adds no trailing " or ".
        For Each n In trv2.Nodes
            If n.Checked = True Then
                j += 1
            End If
        Next
        Dim i As Integer = 0
        If j > 0 Then
            s &= " and ( "
            For Each n In trv2.Nodes
                If n.Checked = True Then
                    ' Doubling single quotes keeps a message containing an apostrophe from ending
                    ' the SQL literal. With A and B ticked, the result is " and (
                    ' fldMgMessage='A'  or  fldMgMessage='B'  )".
                    s &= " fldMgMessage='" & n.Text.Trim.Replace("'", "''") & "' "
                    i += 1
                    If i < j Then
                        s &= " or "
                    End If
                End If
            Next
            s &= " )"
        End If
        ' When nothing is ticked, s stays empty and no message filter is applied.
        s_where &= s
        If txtDX1.Checked Then
            d_x1 = txtDX1.Value.ToShortDateString
        Else
            ' An empty d_x1 stands for "no start date" when the start picker is unchecked.
            d_x1 = ""
        End If
        d_x2 = txtDX2.Value.ToShortDateString
        Dim f2 As New frmMagazineImport
        If Not Me.Owner Is Nothing Then
            f2.Show(Me.Owner)
        Else
            f2.Show(Me)
        End If
        Me.Cursor = Cursors.Default
    End Sub
#End Region

#Region "Обновление информации: set_Info"
    Private Sub set_Info(Optional ByVal b As Boolean = False)
        Me.Cursor = Cursors.WaitCursor
        If b = False Then
            Call InitPgr(100)
            Call SetPgr(10)
        End If
        Try
            ds.Clear()
        Catch ex As Exception
        End Try
        If TypeOfVersion = "0" Then
            ' The upper bound is exclusive and is moved one day past the end date, so that times
            ' on the last day still match. An end date of 5 March gives fldChange < 6 March.
            da.SelectCommand.CommandText = "select distinct fldMgMessage from tblImportMag where fldChange>=? and fldChange<? order by fldMgMessage "
            If txtDX1.Checked = False Then
                ' With no start date chosen, d_Def serves as the lower bound.
                da.SelectCommand.Parameters.Item("fldChange").Value = d_Def
            Else
                da.SelectCommand.Parameters.Item("fldChange").Value = CDate(txtDX1.Value.ToShortDateString)
            End If
            da.SelectCommand.Parameters.Item("fldChange1").Value = CDate(txtDX2.Value.ToShortDateString).AddDays(1)
            da.Fill(ds, "tblImportMag")
        End If
        Call SetPgr(20)
        ' The tree is hidden while it is refilled so it is not redrawn for every node.
        trv2.Hide()
        trv2.Nodes.Clear()
        Dim dRw As DataRow, rTree As TreeNode
        If ds.Tables("tblImportMag").Rows.Count > 0 Then
            Dim i As Integer = 0, itg As Double = 0.0#
            ' The bar moves from 20 to 95 in equal steps, one per message. With 3 rows the step is
            ' 25, giving 45, 70 and 95, and then 100.
            itg = (75) / ds.Tables("tblImportMag").Rows.Count
            For Each dRw In ds.Tables("tblImportMag").Rows
                i += 1
                SetPgr(20 + CInt(i * itg))
                rTree = New TreeNode(dRw.Item("fldMgMessage").ToString.Trim, 0, 0)
                trv2.Nodes.Add(rTree)
            Next
        End If
        Call SetPgr(100)
        trv2.Show()
        ClearPgr()
        Me.Cursor = Cursors.Default
    End Sub
#End Region

    Private Sub trv2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trv2.MouseDown
        ' The node under the pointer is selected on any mouse button, so the highlighted node is
        ' the one that was clicked.
        mySelView2 = trv2.GetNodeAt(e.X, e.Y)
        If mySelView2 IsNot Nothing Then
            trv2.SelectedNode = mySelView2
            trv2.Select()
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call set_Info()
    End Sub

    Private Sub frmPeriodImpMag_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Me.Cursor = Cursors.WaitCursor
        ' The adapter opens and closes the connection itself during Fill, so it is closed here
        ' only if it is still open.
        If c.State = ConnectionState.Open Then
            c.Close()
        End If
        ds.Dispose()
        trv2.Dispose()
        iml2.Dispose()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call showHTM("\f4\comimport.htm")
    End Sub
End Class
