''' <summary>
''' Lets the user pick a target node in a tree and returns it through the shared MMt1 variable,
''' which is cleared when the form is built and set just before it closes. The tree is filled by
''' fill_trvX at construction and again on refresh. Each selection is compared with the shared MMt
''' node, and the context menu is attached only when the codes fit. moveP treats that menu's
''' presence as the sign that a node is valid, and both double click and the menu item go through
''' it.
''' </summary>
Public Class frmMoving
    Dim iml1 As New ImageList
    ''' <summary>
    ''' Holds the node under the mouse at the last press, or Nothing if the press missed every node.
    ''' </summary>
    Dim mySelectedNode1 As TreeNode = Nothing

    Sub New()
        InitializeComponent()
        init_comp()
    End Sub

    Private Sub init_comp()
        ' Only Lang "2" replaces the captions and tooltips; any other value keeps the designer
        ' texts.
        If Lang = "2" Then
            Me.Text = "Displacement"
            GroupBox8.Text = " Company, subdivision, department"

            ToolTip1.ToolTipTitle = "Purpose of the button"
            ToolTip1.SetToolTip(Button10, "Search")
            ToolTip1.SetToolTip(Button1, "Expand tree")
            ToolTip1.SetToolTip(Button2, "Collapse tree")
            ToolTip1.SetToolTip(Button3, "Refresh")


            MenuItem1.Text = "Displace - Double click"

            CheckBox3.Text = "First symbol"

        End If

        trv1.ImageList = iml1
        Call fill_trvX(Me, trv1, iml1, pctDepot, pct1, pct2, pct3, pct5, pct4, False)
        ' Cleared so that closing the form without a choice leaves MMt1 as Nothing.
        MMt1 = Nothing

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        fill_trvX(Me, trv1, iml1, pctDepot, pct1, pct2, pct3, pct5, pct4, False)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The tree is hidden while it expands so it is redrawn once rather than node by node.
        trv1.Hide()
        Me.trv1.ExpandAll()
        trv1.Show()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        trv1.Hide()
        Me.trv1.CollapseAll()
        trv1.Show()
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        seek_InTrv(TextBoxName, trv1, CheckBox3)
    End Sub

    Private Sub trv1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles trv1.DoubleClick
        moveP()
    End Sub

    Private Sub trv1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trv1.MouseDown
        ' A TreeView does not select on right click, so selecting here makes AfterSelect set the
        ' menu before it opens.
        mySelectedNode1 = trv1.GetNodeAt(e.X, e.Y)
        If Not mySelectedNode1 Is Nothing Then
            trv1.SelectedNode = mySelectedNode1
        End If
    End Sub

    Private Sub trv1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trv1.AfterSelect

        If Not trv1.SelectedNode Is Nothing Then
            Dim MMn As MTr = CType(trv1.SelectedNode, MTr)

            ' The three checks run in order, and a later match overrides an earlier one; for
            ' example, if MMt has KodPeople and KodSite other than "xxx", MMn.KodShop decides.
            If Not MMt Is Nothing Then
                If MMt.KodPeople <> "xxx" Or MMt.KodPlace <> "xxx" Then
                    If MMn.KodSite <> "xxx" Then
                        trv1.ContextMenuStrip = ContextMenuStrip1
                    Else
                        trv1.ContextMenuStrip = Nothing
                    End If
                End If

                If MMt.KodSite <> "xxx" Then
                    If MMn.KodShop <> "xxx" Then
                        trv1.ContextMenuStrip = ContextMenuStrip1
                    Else
                        trv1.ContextMenuStrip = Nothing
                    End If
                End If

                If MMt.KodShop <> "xxx" Then
                    If MMn.KodFirm <> "xxx" Then
                        trv1.ContextMenuStrip = ContextMenuStrip1
                    Else
                        trv1.ContextMenuStrip = Nothing
                    End If
                End If

            Else
                trv1.ContextMenuStrip = Nothing
            End If
        End If

    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        moveP()
    End Sub

    Private Sub moveP()
        ' With no menu attached the node failed the AfterSelect checks, so double click does
        ' nothing.
        If Not trv1.ContextMenuStrip Is Nothing Then
            If Not trv1.SelectedNode Is Nothing Then
                MMt1 = CType(trv1.SelectedNode, MTr)
                Me.Close()
            End If
        End If
    End Sub

    Private Sub TextBoxName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxName.KeyDown
        ' Enter runs the same search as Button10.
        If e.KeyCode = Keys.Enter Then
            seek_InTrv(TextBoxName, trv1, CheckBox3)
        End If
    End Sub

End Class
