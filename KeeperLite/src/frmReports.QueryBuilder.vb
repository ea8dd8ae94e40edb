' Builds the parts of a SQL SELECT from checked tree-view nodes, and lets menu commands mark nodes
' as plain fields or aggregates. fill_Inner walks the checked nodes recursively. A node without a
' field code is a table: it adds a join condition and recurses with its own table row. A field
' node adds a select item and its table. add_from and add_from1 keep the table list free of
' repeats. The menu handlers set a node's Formula, which fill_Inner later wraps around the column,
' and ok copies the built query parts into P-prefixed fields before opening frmSeleDialog.
Partial Public Class frmReports
    Inherits KeeperLite.Parent
#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Recursively appends to sInner, sFields and sFrom, counting table joins in CountInner. All
    ''' three strings are ByRef, so every recursion level extends the same strings. kt is the
    ''' Arr_TableInfo row of the table the current nodes hang under. In each row, index 0 is used as
    ''' the table prefix and indexes 1 upward as column names, ending at the first empty entry.
    ''' </summary>
    Private Sub fill_Inner(ByRef t As TNode, ByRef sInner As String, ByRef sFields As String, ByVal kt As Integer, ByRef trv1 As TreeView, ByRef sFrom As String)
        Dim k As Integer
        Dim i As Integer
        Dim ff As String = ""
        Dim Find As Boolean = False
        k = 0

        Dim TNode1 As TNode
        ' With t Nothing, the top-level nodes of trv1 are walked; otherwise the children of t are
        ' walked.
        If t Is Nothing Then
            For Each TNode1 In trv1.Nodes
                If TNode1.Checked = True Then
                    ' And binds tighter than Or, so this reads KodField = "" Or (KodField = "0"
                    ' And ToExcel = False). An empty code always means a table node, a code of "0"
                    ' means one only when ToExcel is False, and any other code is a field.
                    If TNode1.KodField = "" Or TNode1.KodField = "0" And ToExcel = False Then
                        CountInner = CountInner + 1
                        i = 1
                        Find = False
                        ' Scans the parent row's column names from index 1 for the child table's
                        ' first column, stopping at the first empty entry.
                        Do While Arr_TableInfo(kt, i) <> ""
                            If Arr_TableInfo(kt, i) = Arr_TableInfo(TNode1.Tag, 1) Then
                                Find = True
                                Exit Do
                            End If
                            i = i + 1
                        Loop
                        ' If the child's first column also exists in the parent, the two are
                        ' joined on it; otherwise they are joined on the parent's first column.
                        ' For parent Orders with columns OrderId, ClientId: child Clients with
                        ' first column ClientId gives Clients.ClientId=Orders.ClientId, and child
                        ' Items with first column ItemId gives Items.OrderId=Orders.OrderId.
                        ' Conditions are chained with AND.
                        If Find = True Then
                            sInner = sInner & IIf(sInner.Trim <> "", " AND ", "") & Arr_TableInfo(TNode1.Tag, 0) & "." & Arr_TableInfo(TNode1.Tag, 1) & "=" & Arr_TableInfo(kt, 0) & "." & Arr_TableInfo(TNode1.Tag, 1)
                            add_from(TNode1, sFrom, Arr_TableInfo(TNode1.Tag, 0), Arr_TableInfo(kt, 0))
                        Else
                            sInner = sInner & IIf(sInner.Trim <> "", " AND ", "") & Arr_TableInfo(TNode1.Tag, 0) & "." & Arr_TableInfo(kt, 1) & "=" & Arr_TableInfo(kt, 0) & "." & Arr_TableInfo(kt, 1)
                            add_from(TNode1, sFrom, Arr_TableInfo(TNode1.Tag, 0), Arr_TableInfo(kt, 0))
                        End If
                        ' Recurses with the child's own row as kt, so its checked children join to
                        ' it rather than to the table above.
                        fill_Inner(TNode1, sInner, sFields, TNode1.Tag, trv1, sFrom)
                    Else
                        ' A field whose alias already appears in sFields is not added
                        ' again.
                        If (sFields & ",").IndexOf(" As " & Arr_TableInfo(TNode1.Tag, 0) & "_" & Arr_TableInfo(TNode1.Tag, CInt(TNode1.KodField)) & ",") < 0 Then
                            ' The first item gets a leading space, later ones a comma. A node with
                            ' Formula SUM on column Price of table Orders adds SUM(Orders.Price)
                            ' As Orders_Price. The check above appends a comma so the last alias
                            ' also matches. Because the alias ignores the formula, the same column
                            ' checked again with another aggregate is dropped.
                            sFields = sFields & IIf(sFields.Trim.Length = 0, " ", ", ") & _
                            IIf(TNode1.Formula <> "", TNode1.Formula & "(", "") & Arr_TableInfo(TNode1.Tag, 0) & "." & Arr_TableInfo(TNode1.Tag, CInt(TNode1.KodField)) & _
                            IIf(TNode1.Formula <> "", ")", "") & " As " & Arr_TableInfo(TNode1.Tag, 0) & "_" & Arr_TableInfo(TNode1.Tag, CInt(TNode1.KodField))
                        End If

                        ' The field's table is added to the table list whether or not the field
                        ' itself was new, and the empty second name is skipped by add_from1.
                        add_from(TNode1, sFrom, Arr_TableInfo(TNode1.Tag, 0), "")
                    End If
                End If
            Next
        Else
            ' Repeats the top-level rules for the children of t, with kt being the row of t's
            ' table.
            For Each TNode1 In t.Nodes
                If TNode1.Checked = True Then
                    If TNode1.Checked = True Then
                        If TNode1.KodField = "" Or TNode1.KodField = "0" And ToExcel = False Then
                            CountInner = CountInner + 1
                            i = 1
                            Find = False
                            Do While Arr_TableInfo(kt, i) <> ""
                                If Arr_TableInfo(kt, i) = Arr_TableInfo(TNode1.Tag, 1) Then
                                    Find = True
                                    Exit Do
                                End If
                                i = i + 1
                            Loop
                            If Find = True Then

                                sInner = sInner & IIf(sInner.Trim <> "", " AND ", "") & Arr_TableInfo(TNode1.Tag, 0) & "." & Arr_TableInfo(TNode1.Tag, 1) & "=" & Arr_TableInfo(kt, 0) & "." & Arr_TableInfo(TNode1.Tag, 1)
                                add_from(TNode1, sFrom, Arr_TableInfo(TNode1.Tag, 0), Arr_TableInfo(kt, 0))
                            Else
                                sInner = sInner & IIf(sInner.Trim <> "", " AND ", "") & Arr_TableInfo(TNode1.Tag, 0) & "." & Arr_TableInfo(kt, 1) & "=" & Arr_TableInfo(kt, 0) & "." & Arr_TableInfo(kt, 1)
                                add_from(TNode1, sFrom, Arr_TableInfo(TNode1.Tag, 0), Arr_TableInfo(kt, 0))
                            End If
                            fill_Inner(TNode1, sInner, sFields, TNode1.Tag, trv1, sFrom)
                        Else
                            If (sFields & ",").IndexOf(" As " & Arr_TableInfo(TNode1.Tag, 0) & "_" & Arr_TableInfo(TNode1.Tag, CInt(TNode1.KodField)) & ",") < 0 Then
                                sFields = sFields & IIf(sFields.Trim.Length = 0, " ", ", ") & _
                                IIf(TNode1.Formula <> "", TNode1.Formula & "(", "") & Arr_TableInfo(TNode1.Tag, 0) & "." & Arr_TableInfo(TNode1.Tag, CInt(TNode1.KodField)) & _
                                IIf(TNode1.Formula <> "", ")", "") & " As " & Arr_TableInfo(TNode1.Tag, 0) & "_" & Arr_TableInfo(TNode1.Tag, CInt(TNode1.KodField))
                            End If

                            add_from(TNode1, sFrom, Arr_TableInfo(TNode1.Tag, 0), "")
                        End If
                    End If
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Adds up to two table names to sFrom, s1 before s2; field nodes pass an empty s2, which
    ''' add_from1 ignores.
    ''' </summary>
    Private Sub add_from(ByRef tt As TNode, ByRef sFrom As String, ByVal s1 As String, ByVal s2 As String)
        add_from1(tt, sFrom, s1)
        add_from1(tt, sFrom, s2)
    End Sub

    Private Sub add_from1(ByRef tt As TNode, ByRef sFrom As String, ByVal s As String)
        Dim ff As String = ""
        If s <> "" Then
            ' Every name is stored with a trailing space and follows a space or the start, so the
            ' lookup is for " name ". Two tables
            ' give "Orders , Items ". An empty name is skipped.
            ff = IIf((" " & sFrom).IndexOf(" " & s & " ") < 0, s, "")
            If ff <> "" Then sFrom = sFrom & IIf(sFrom.Trim <> "", ", ", "") & ff & " "
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Each menu handler does nothing when its tree has no selected node, and otherwise passes that
    ''' node on.
    ''' </summary>
    Private Sub MenuItem2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        If trv2.SelectedNode Is Nothing Then Exit Sub
        sele1(trv2.SelectedNode, TD)
    End Sub

    Private Sub MenuItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem19.Click
        If trv2.SelectedNode Is Nothing Then Exit Sub
        sele1(trv2.SelectedNode, TS)
    End Sub

    Private Sub MenuItem10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        If trv1.SelectedNode Is Nothing Then Exit Sub
        sele1(trv1.SelectedNode, TS)
    End Sub

    Private Sub MenuItem11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem11.Click
        If trv1.SelectedNode Is Nothing Then Exit Sub
        sele1(trv1.SelectedNode, TG)
    End Sub
    Private Sub MenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem20.Click
        If trv2.SelectedNode Is Nothing Then Exit Sub
        sele1(trv2.SelectedNode, TG)
    End Sub

    Private Sub MenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        If trv1.SelectedNode Is Nothing Then Exit Sub
        sele2(trv1.SelectedNode)
    End Sub

    Private Sub MenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem18.Click
        If trv2.SelectedNode Is Nothing Then Exit Sub
        sele2(trv2.SelectedNode)
    End Sub
    ''' <summary>
    ''' Turns a field node back into a plain column. Its text becomes the column name from the
    ''' node's table row, then " - " and the entry in the same column of the next row. Formula is
    ''' cleared so fill_Inner emits the bare column. A node with an empty KodField, which fill_Inner
    ''' treats as a table, gets the s4 message instead.
    ''' </summary>
    Private Sub sele2(ByRef tt As TNode)
        If tt.KodField <> "" Then
            tt.Text = Arr_TableInfo(tt.Tag, tt.KodField) & " - " & Arr_TableInfo(tt.Tag + 1, tt.KodField)
            tt.Formula = ""
        Else
            MsgBox(s4, MsgBoxStyle.Exclamation, s3)
        End If
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        If trv1.SelectedNode Is Nothing Then Exit Sub
        sele3(trv1.SelectedNode, "AVG")
    End Sub

    Private Sub MenuItem13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem13.Click
        If trv2.SelectedNode Is Nothing Then Exit Sub
        sele3(trv2.SelectedNode, "AVG")

    End Sub
    ''' <summary>
    ''' Marks a field node with an aggregate. For s_F SUM and column Price, the text becomes
    ''' SUM(Price) - followed by the next row's entry, and Formula SUM makes fill_Inner wrap the
    ''' column in SUM(...). Table nodes, with an empty KodField, get the s4 message and stay
    ''' unchanged.
    ''' </summary>
    Private Sub sele3(ByRef tt As TNode, ByVal s_F As String)
        If tt.KodField <> "" Then
            tt.Text = s_F & "(" & Arr_TableInfo(tt.Tag, tt.KodField) & ") - " & Arr_TableInfo(tt.Tag + 1, tt.KodField)
            tt.Formula = s_F
        Else
            MsgBox(s4, MsgBoxStyle.Exclamation, s3)
        End If
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        If trv1.SelectedNode Is Nothing Then Exit Sub
        sele3(trv1.SelectedNode, "COUNT")
    End Sub

    Private Sub MenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem14.Click
        If trv2.SelectedNode Is Nothing Then Exit Sub
        sele3(trv2.SelectedNode, "COUNT")

    End Sub

    Private Sub MenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        If trv1.SelectedNode Is Nothing Then Exit Sub
        sele3(trv1.SelectedNode, "MIN")
    End Sub

    Private Sub MenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem15.Click
        If trv2.SelectedNode Is Nothing Then Exit Sub
        sele3(trv2.SelectedNode, "MIN")

    End Sub
    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        If trv1.SelectedNode Is Nothing Then Exit Sub
        sele3(trv1.SelectedNode, "MAX")
    End Sub

    Private Sub MenuItem16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem16.Click
        If trv2.SelectedNode Is Nothing Then Exit Sub
        sele3(trv2.SelectedNode, "MAX")

    End Sub
    Private Sub MenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem17.Click
        If trv2.SelectedNode Is Nothing Then Exit Sub
        sele3(trv2.SelectedNode, "SUM")
    End Sub

    Private Sub MenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        If trv1.SelectedNode Is Nothing Then Exit Sub
        sele3(trv1.SelectedNode, "SUM")
    End Sub

    ''' <summary>
    ''' Copies the current query parts, join count and kodM into the P-prefixed fields, and resets
    ''' ShowInExcel and NameInExcel, before frmSeleDialog is created. Those values are therefore set
    ''' by the time the dialog is constructed and shown. Show(Me) is modeless with this form as
    ''' owner, so the wait cursor covers only creating and showing the dialog.
    ''' </summary>
    Private Sub ok()
        PSQFrom = SQFrom
        PSQInner = SQInner
        PSQFields = SQFields
        PSQOrder = SQOrder
        PSQGroup = SQGroup
        PCountInner = CountInner
        PKodM = kodM
        ShowInExcel = False
        NameInExcel = ""
        Cursor = Cursors.WaitCursor
        Dim ff As New frmSeleDialog
        ff.Show(Me)
        Cursor = Cursors.Default
    End Sub
End Class
