' Holds the report form's tree-node type and the handlers that edit the report trees. TNode adds a
' field code, a formula and several flags to the standard TreeNode, and every handler casts nodes
' to TNode to read or flip them. The mouse-down handlers make the clicked node the SelectedNode,
' and the context-menu popups and menu clicks then act on that SelectedNode, so they depend on
' that selection having been made first. fill_Inner1 walks the checked nodes of trv1 recursively
' and writes two header rows per field into either an Excel sheet or a cell-addressed spreadsheet
' object, sharing one column counter across the recursion. The buttons move nodes up or down among
' the top-level nodes of TD, TS and TG, delete them after confirmation, and open a named .xlt
' template.
Imports System.IO

Partial Public Class frmReports
    Inherits Parent

#Region "Designer"

#End Region

    ''' <summary>
    ''' Tree node that carries report settings beside the usual Text and Tag; Tag is used as a row
    ''' index into Arr_TableInfo wherever a node is read.
    ''' </summary>
    Public Class TNode
        Inherits System.Windows.Forms.TreeNode

        Public Dialog As Boolean
        ''' <summary>
        ''' Column index into Arr_TableInfo kept as text and converted with CInt where read; an
        ''' empty value marks a grouping node whose children are walked instead of being written.
        ''' </summary>
        Public KodField As String
        Public Formula As String
        Public MultiSelect As Boolean
        ''' <summary>
        ''' Toggled from the trv1 and trv2 context menus, and only on nodes whose KodField is not
        ''' empty.
        ''' </summary>
        Public Zag As Boolean
        Public VList As Boolean

        ''' <summary>
        ''' Defaults leave a new node with no field code and all flags off, so until KodField is set
        ''' fill_Inner1 treats it as a grouping node and descends into its children.
        ''' </summary>
        Sub New()
            MyBase.New()
            MyClass.Dialog = False
            MyClass.KodField = ""
            MyClass.Formula = ""
            MyClass.Tag = ""
            MyClass.MultiSelect = False
            MyClass.VList = False
            MyClass.Zag = False

        End Sub
    End Class


    '________________________________________________________________________________________________________________________
    Private Sub fill_Inner1(ByRef t As TNode, ByRef Start As Integer, ByVal kt As Integer, ByRef trv1 As TreeView, _
                           ByRef i As Integer, ByRef ex As Object)
        ' Called with t = Nothing to start at trv1's root nodes; each recursive call passes a
        ' child as t, so the two branches differ only in which Nodes collection they walk.
        ' Unchecked nodes are skipped with their whole subtree, and i is ByRef so the column
        ' number keeps advancing across all recursion levels.
        Dim node As TNode
        If t Is Nothing Then
            For Each node In trv1.Nodes
                With node
                    If .Checked Then
                        ' And binds tighter than Or, so an empty KodField always recurses, while
                        ' "0" recurses only when ToExcel is False; with ToExcel True a "0" node is
                        ' written using column 0 of Arr_TableInfo.
                        If (.KodField = "") Or (.KodField = "0") And Not ToExcel Then
                            fill_Inner1(node, Start, .Tag, trv1, i, ex)
                        Else

                            If ToExcel Then

                                ' ex is late-bound, so these calls are resolved at run time.
                                ' Example: Tag 3 and KodField "2" put Arr_TableInfo(4,0) & "_" &
                                ' Arr_TableInfo(4,2) in row Start and Arr_TableInfo(3,0) & "_" &
                                ' Arr_TableInfo(3,2) in row Start+1 of column i.
                                ex.ActiveSheet.Cells(Start, i).value = Arr_TableInfo(.Tag + 1, 0) _
                                                  & "_" & Arr_TableInfo(.Tag + 1, CInt(.KodField))
                                ex.ActiveSheet.Cells(Start + 1, i).value = Arr_TableInfo(.Tag, 0) & "_" _
                                                 & Arr_TableInfo(.Tag, CInt(.KodField))


                            Else 'To Simple 



                                ' GetCellByPosition is given column i first and row Start second,
                                ' the reverse of Cells, so this branch fills the same two rows of
                                ' column i as the Excel branch.
                                ex.GetCellByPosition(i, Start).[string] = Arr_TableInfo(.Tag + 1, 0) _
                                                      & "_" & Arr_TableInfo(.Tag + 1, CInt(.KodField))
                                ex.GetCellByPosition(i, Start + 1).[string] = Arr_TableInfo(.Tag, 0) & "_" _
                                                      & Arr_TableInfo(.Tag, CInt(.KodField))

                            End If
                            ' Advances only after a field was written, so grouping nodes take no
                            ' column and written fields stay contiguous.
                            i = i + 1
                        End If
                    End If
                End With
            Next
        Else
            For Each node In t.Nodes
                With node
                    If .Checked Then
                        ' Same test as in the root branch; both copies must be changed together or
                        ' root-level and nested nodes will be treated differently.
                        If (.KodField = "") Or (.KodField = "0") And Not ToExcel Then
                            fill_Inner1(node, Start, .Tag, trv1, i, ex)
                        Else

                            If ToExcel Then

                                ex.ActiveSheet.Cells(Start, i).value = Arr_TableInfo(.Tag + 1, 0) _
                                                  & "_" & Arr_TableInfo(.Tag + 1, CInt(.KodField))
                                ex.ActiveSheet.Cells(Start + 1, i).value = Arr_TableInfo(.Tag, 0) _
                                                  & "_" & Arr_TableInfo(.Tag, CInt(.KodField))


                            Else 'To Simple 
                                ex.GetCellByPosition(i, Start).[string] = Arr_TableInfo(.Tag + 1, 0) _
                                                  & "_" & Arr_TableInfo(.Tag + 1, CInt(.KodField))
                                ex.GetCellByPosition(i, Start + 1).[string] = Arr_TableInfo(.Tag, 0) _
                                                 & "_" & Arr_TableInfo(.Tag, CInt(.KodField))
                            End If
                            i = i + 1
                        End If
                    End If
                End With
            Next
        End If
    End Sub
    '____________________________________________________________________________________________________
    Private Sub trv1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trv1.MouseDown
        ' A mouse press does not move the selection by itself, so the node under the pointer is
        ' selected here; a right-click popup then reads this node instead of the previously
        ' selected one. Empty space gives Nothing and leaves the selection unchanged.
        mySelNodeTRV1 = CType(trv1.GetNodeAt(e.X, e.Y), TNode)
        If Not mySelNodeTRV1 Is Nothing Then
            trv1.SelectedNode = mySelNodeTRV1
            trv1.Select()
        End If

    End Sub
    '_____________________________________________________________________________________________
    Private Sub trv2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trv2.MouseDown
        ' Same pattern as trv1, feeding the trv2 context menu.
        mySelNodeTRV2 = CType(trv2.GetNodeAt(e.X, e.Y), TNode)
        If Not mySelNodeTRV2 Is Nothing Then
            trv2.SelectedNode = mySelNodeTRV2
            trv2.Select()
        End If

    End Sub
    '_____________________________________________________________________________________________
    Private Sub TD_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TD.MouseDown
        ' Same pattern; the TD context menu and the TD move and delete buttons act on the node
        ' selected here.
        mySelNodeTD = CType(TD.GetNodeAt(e.X, e.Y), TNode)
        If Not mySelNodeTD Is Nothing Then
            TD.SelectedNode = mySelNodeTD
            TD.Select()
        End If

    End Sub
    '_____________________________________________________________________________________________
    Private Sub TS_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TS.MouseDown
        ' Same pattern for TS, whose move and delete buttons use this selection.
        mySelNodeTS = CType(TS.GetNodeAt(e.X, e.Y), TNode)
        If Not mySelNodeTS Is Nothing Then
            TS.SelectedNode = mySelNodeTS
            TS.Select()
        End If

    End Sub
    '_____________________________________________________________________________________________
    Private Sub TG_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles TG.MouseDown
        ' Same pattern for TG, whose move and delete buttons use this selection.
        mySelNodeTG = CType(TG.GetNodeAt(e.X, e.Y), TNode)
        If Not mySelNodeTG Is Nothing Then
            TG.SelectedNode = mySelNodeTG
            TG.Select()
        End If

    End Sub
    '_____________________________________________________________________________________________
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        move_bott(TD)
    End Sub
    '____________________________________________________________________________________________________
    Private Sub move_bott(ByRef td1 As TreeView)
        Dim i As Integer = 0

        ' Nothing happens without a selection or when the node is already last among its siblings.
        If (td1.SelectedNode Is Nothing) OrElse (td1.SelectedNode.NextNode Is Nothing) Then Exit Sub

        Dim tn As TNode = CType(td1.SelectedNode, TNode)
        ' The six TNode fields are copied by hand so the moved node keeps its settings along with
        ' the base node's text and tag.
        Dim cloned As TNode = CType(tn.Clone, TNode)
        cloned.Dialog = tn.Dialog
        cloned.KodField = tn.KodField
        cloned.Formula = tn.Formula
        cloned.MultiSelect = tn.MultiSelect
        cloned.VList = tn.VList
        cloned.Zag = tn.Zag
        ' Example: selected at index 2, next node at 3; the clone is inserted at 4, then removing
        ' the original at 2 shifts the clone to 3, one place down.
        i = td1.SelectedNode.NextNode.Index
        ' Inserts into the tree's top-level Nodes collection.
        td1.Nodes.Insert(i + 1, cloned)
        ' SelectedNode still refers to the original at this point, so the original is removed and
        ' the clone selected after it.
        td1.SelectedNode.Remove()
        td1.SelectedNode = cloned
        td1.Select()

    End Sub
    '______________________________________________________________________________________________________
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        move_up(TD)
    End Sub
    '____________________________________________________________________________________________________
    Private Sub move_up(ByRef td1 As TreeView)


        Dim i As Integer = 0
        ' Nothing happens without a selection or when the node is already first among its
        ' siblings.
        If (td1.SelectedNode Is Nothing) OrElse (td1.SelectedNode.PrevNode Is Nothing) Then Exit Sub
        Dim tn As TNode = CType(td1.SelectedNode, TNode)
        Dim cloned As TNode = CType(tn.Clone, TNode)
        cloned.Dialog = tn.Dialog
        cloned.KodField = tn.KodField
        cloned.Formula = tn.Formula
        cloned.MultiSelect = tn.MultiSelect
        cloned.VList = tn.VList
        cloned.Zag = tn.Zag

        ' Example: selected at index 2, previous node at 1; inserting at 1 pushes the others down,
        ' the original moves to 3 and is removed, leaving the clone at 1.
        i = td1.SelectedNode.PrevNode.Index
        td1.Nodes.Insert(i, cloned)
        td1.SelectedNode.Remove()
        td1.SelectedNode = cloned
        td1.Select()
    End Sub
    '_______________________________________________________________________________________________________
    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        move_bott(TS)
    End Sub
    '_______________________________________________________________________________________________________
    Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click
        move_up(TS)
    End Sub
    '_______________________________________________________________________________________________________
    Private Sub Button7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button7.Click
        move_bott(TG)
    End Sub
    '_______________________________________________________________________________________________________
    Private Sub Button6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button6.Click
        move_up(TG)
    End Sub
    '_______________________________________________________________________________________________________
    Private Sub Button10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button10.Click
        'TD
        del_item(TD)

    End Sub
    '____________________________________________________________________________________________________
    Private Sub del_item(ByRef trv As TreeView)

        If (Not trv.SelectedNode Is Nothing) Then

            ' Only an OK answer removes the node, and Remove takes its children with it.
            If MsgBox(s21, MsgBoxStyle.Question + MsgBoxStyle.OkCancel, s3) = MsgBoxResult.Ok Then
                trv.SelectedNode.Remove()
            End If
        End If
    End Sub
    '_______________________________________________________________________________________________________
    Private Sub Button11_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button11.Click
        'ts
        del_item(TS)
    End Sub
    '_______________________________________________________________________________________________________
    Private Sub Button12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button12.Click
        'TG
        del_item(TG)

    End Sub


    '____________________________________________________________________________________________________
    Private Sub Job1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Job1.Leave
        ' Each of the four text boxes is handed to test_int as soon as focus leaves it.
        test_int(Job1)
    End Sub
    '_____________________________________________________________________________________________________
    Private Sub job2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles job2.Leave
        test_int(job2)
    End Sub
    '_____________________________________________________________________________________________________
    Private Sub Head1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Head1.Leave
        test_int(Head1)
    End Sub
    '_____________________________________________________________________________________________________
    Private Sub Head2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Head2.Leave
        test_int(Head2)
    End Sub
    '_____________________________________________________________________________________________________
    Private Sub MenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem21.Click
        If Not TD.SelectedNode Is Nothing Then
            With CType(TD.SelectedNode, TNode)
                ' The ContextMenu3 popup shows a different caption for MultiSelect depending on
                ' the current value set here.
                .MultiSelect = Not .MultiSelect
            End With
        End If
    End Sub
    '______________________________________________________________________________________________________
    Private Sub ContextMenu3_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu3.Popup
        If Not TD.SelectedNode Is Nothing Then
            MenuItem21.Visible = True
            MenuItem25.Visible = True
            With CType(TD.SelectedNode, TNode)
                ' Needs the selected node to have a numeric KodField for CInt. Any text in row
                ' Tag+2 at that column hides both menu items, so MultiSelect and VList can be
                ' toggled only for fields where that cell is empty.
                If Arr_TableInfo(.Tag + 2, CInt(.KodField)) <> "" Then
                    MenuItem21.Visible = False
                    MenuItem25.Visible = False

                Else
                    If .MultiSelect Then
                        ' The caption reflects the node's current flag, so clicking the item flips
                        ' to the other state.
                        MenuItem21.Text = s22
                    Else
                        MenuItem21.Text = s23
                    End If
                    If .VList Then
                        MenuItem25.Text = s24
                    Else
                        MenuItem25.Text = s25
                    End If
                End If
            End With

        Else
            MenuItem21.Visible = False
            MenuItem25.Visible = False
        End If
    End Sub
    '___________________________________________________________________________________________________
    Private Sub MenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem22.Click
        If Not trv1.SelectedNode Is Nothing Then
            With CType(trv1.SelectedNode, TNode)
                ' Only nodes with a field code can be toggled; grouping nodes get the s4 warning
                ' instead.
                If .KodField <> "" Then
                    .Zag = Not .Zag
                Else
                    MsgBox(s4, MsgBoxStyle.Exclamation, s3)
                End If
            End With
        End If
    End Sub
    '______________________________________________________________________________
    Private Sub MenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem23.Click
        If Not trv2.SelectedNode Is Nothing Then
            With CType(trv2.SelectedNode, TNode)
                If .KodField <> "" Then
                    ' Same rule as MenuItem22_Click, applied to trv2.
                    .Zag = Not .Zag
                Else
                    MsgBox(s4, MsgBoxStyle.Exclamation, s3)
                End If
            End With
        End If
    End Sub
    '________________________________________________________________________________________________________________
    Private Sub ContextMenu1_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu1.Popup
        If Not trv1.SelectedNode Is Nothing Then
            MenuItem22.Visible = True
            With CType(trv1.SelectedNode, TNode)
                ' The caption tracks Zag so the item reads as the opposite of the current state;
                ' it is hidden when nothing is selected.
                If .Zag Then
                    MenuItem22.Text = s26
                Else
                    MenuItem22.Text = s27
                End If
            End With
        Else
            MenuItem22.Visible = False
        End If
    End Sub
    '________________________________________________________________________________________________________________
    Private Sub ContextMenu2_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu2.Popup
        If Not trv2.SelectedNode Is Nothing Then
            MenuItem23.Visible = True
            With CType(trv2.SelectedNode, TNode)
                ' Same caption rule as ContextMenu1_Popup, applied to trv2.
                If .Zag Then
                    MenuItem23.Text = s26
                Else
                    MenuItem23.Text = s27
                End If
            End With
        Else
            MenuItem23.Visible = False
        End If
    End Sub
    '________________________________________________________________________________________________________________
    Private Sub MenuItem24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem24.Click
        If trv1.SelectedNode Is Nothing Then Exit Sub

        With CType(trv1.SelectedNode, TNode)
            ' GetNodeCount(True) counts all descendants, so a value of 0 means a leaf; a leaf
            ' refreshes its parent, and a root-level leaf has no parent, so nothing happens.
            If .GetNodeCount(True) = 0 Then
                If Not .Parent Is Nothing Then
                    Dim parentNode As TNode = CType(.Parent, TNode)
                    fill_trv(parentNode, parentNode.Tag)
                End If

            Else
                ' A node that has children is refreshed itself, with its own Tag.
                fill_trv(CType(trv1.SelectedNode, TNode), CType(trv1.SelectedNode, TNode).Tag)
            End If
        End With

    End Sub
    '___________________________________________________________________________________________________
    Private Sub MenuItem25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem25.Click
        If Not TD.SelectedNode Is Nothing Then
            With CType(TD.SelectedNode, TNode)
                ' The ContextMenu3 popup shows a different caption for VList depending on the
                ' value set here.
                .VList = Not .VList

            End With

        End If
    End Sub
    '________________________________________________________________________________________________
    Private Sub Button13_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button13.Click
        ' The help page is passed to showHTM as a relative path.
        showHTM("\f5\comoreport.htm")
    End Sub
    '_______________________________________________________________________________________________
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        Dim FileName As String = ""
        If (tNameFile.Text.Trim <> "") Then


            ' Text that contains a slash or backslash is taken as a full path. Example: "sales"
            ' becomes UserXLT_Dir & "\sales.xlt", while "C:\t\a.xlt" is used unchanged.
            If tNameFile.Text.Trim.IndexOfAny("\/".ToCharArray) >= 0 Then
                FileName = tNameFile.Text.Trim
            Else
                FileName = UserXLT_Dir & "\" & tNameFile.Text.Trim & ".xlt"
            End If

            ' A missing file, or a name that is blank after trimming, leaves the button doing
            ' nothing, with no message.
            If File.Exists(FileName) Then

                modifyXLT(FileName, "List", False)

            End If
        End If

    End Sub

End Class
