Imports System.Data.OleDb
''' <summary>
''' Выбор склада из tblSprDepot: strKodDepot (текущий склад при открытии), strTextDepot и
''' enable_Depot = True при выборе (frmImport, frmMove, frmShowOutlay, frmSprPeopleNew).
''' </summary>
Public Class frmSeleDepot
    ''' <summary>
    ''' The connection and adapter are created only in init_comp's TypeOfVersion "0" branch, and
    ''' nothing reassigns them afterwards.
    ''' </summary>
    Dim c As OleDbConnection
    Dim da As OleDbDataAdapter
    Dim ds As New DataSet
    Dim iml1 As New ImageList

#Region "Init .."
    Public Sub New()
        ' Этот вызов является обязательным для конструктора форм Windows Forms.
        InitializeComponent()
        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        init_comp()
    End Sub
    Private Sub init_comp()
        If Lang = "2" Then
            Me.Text = "Choice of the warehouse"
            btnOk.Text = "Select"
        End If
        ' This is reset on every opening, so a caller that sees False after the form closes knows
        ' no depot was chosen. Only sele sets it back to True.
        enable_Depot = False
        ' A blank 16x16 bitmap gives the image list an entry at index 0, which each node below
        ' uses for both its normal and its selected image.
        iml1.Images.Add(New Bitmap(16, 16))
        trv.ImageList = iml1
        If TypeOfVersion = "0" Then
            c = New OleDbConnection(S_Con)
            da = New OleDbDataAdapter("select fldKodDepot, fldName, fldAdr from tblSprDepot order by fldName", c)
            da.Fill(ds, "tblSprDepot")
        End If
        For Each r As DataRow In ds.Tables("tblSprDepot").Rows
            Dim n As New TreeNode(r("fldName").ToString.Trim & ", " & r("fldAdr").ToString.Trim, 0, 0)
            n.Tag = r("fldKodDepot").ToString
            trv.Nodes.Add(n)
            ' Nodes are added in fldName order from the query, and the node whose code equals the
            ' current strKodDepot is preselected. If several codes match, the last one wins.
            If n.Tag = strKodDepot Then trv.SelectedNode = n
        Next
        ' With no match, the first depot is preselected. An empty table leaves no selection, and
        ' sele then returns without closing the form.
        If trv.SelectedNode Is Nothing And trv.Nodes.Count > 0 Then trv.SelectedNode = trv.Nodes(0)
    End Sub
#End Region

    ''' <summary>
    ''' The button, a double-click and the Enter key all call this. It copies the selected node's
    ''' code and its "name, address" text into the shared variables before closing.
    ''' </summary>
    Friend Sub sele()
        If trv.SelectedNode Is Nothing Then Return
        strKodDepot = trv.SelectedNode.Tag
        strTextDepot = trv.SelectedNode.Text
        enable_Depot = True
        Me.Close()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        sele()
    End Sub

    Private Sub trv_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles trv.DoubleClick
        sele()
    End Sub

    Private Sub trv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles trv.KeyDown
        If e.KeyCode = Keys.Enter Then sele()
    End Sub

    Private Sub frmSeleDepot_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ds.Dispose()
        iml1.Dispose()
    End Sub
End Class
