' Rebuilds report tree nodes from a spreadsheet and then fits that sheet's column widths, working
' either through the Excel object model or, when ToExcel is False, through the GetCellByPosition
' cell interface. fill_list calls fill_Inner1 for trv2 and then trv1 with a start position that
' depends on the backend, and then auto-sizes the columns. fill_TX2 reads nodes that are stored as
' four-row blocks down one column. It passes StartCode ByRef, so a recursive call for child nodes
' leaves the row position where the children ended.
Partial Public Class frmReports
    Inherits Parent


    ''' <summary>
    ''' Reads sibling nodes from column i, starting at row StartCode. Each node takes four rows:
    ''' Tag, KodField, Formula and a flag. For example, with StartCode = 2, rows 2 to 5 form one
    ''' node and StartCode becomes 6. New nodes go under t, or into trv1 when t is Nothing.
    ''' </summary>
    Private Sub fill_TX2(ByRef t As frmReports.TNode, ByRef StartCode As Integer, ByRef ex As Object, ByVal MaxString As Integer, ByVal i As Integer)
        If ToExcel = True Then
            ' Rows at or beyond MaxString * 4 are never read. For example, MaxString = 10 stops
            ' the loop before row 40.
            While StartCode < MaxString * 4
                Dim t2 As frmReports.TNode
                ' An empty first cell ends this level, which hands control back to the parent
                ' column.
                If CStr(ex.ActiveSheet.Cells(StartCode, i).value) <> "" Then
                    t2 = New frmReports.TNode
                    t2.Tag = ex.ActiveSheet.Cells(StartCode, i).value
                    StartCode = StartCode + 1
                    t2.KodField = ex.ActiveSheet.Cells(StartCode, i).value
                    StartCode = StartCode + 1
                    t2.Formula = ex.ActiveSheet.Cells(StartCode, i).value
                    StartCode = StartCode + 1
                    ' Any non-empty flag marks the node as checked, and only the value "2" also
                    ' sets Zag.
                    t2.Checked = CBool(IIf(CStr(ex.ActiveSheet.Cells(StartCode, i).value) <> "", True, False))
                    t2.Zag = CBool(IIf((CStr(ex.ActiveSheet.Cells(StartCode, i).value) <> ""), IIf(ex.ActiveSheet.Cells(StartCode, i).value = "2", True, False), False))
                    StartCode = StartCode + 1
                    ' Nodes without a field code get image 0, and all others get image 1.
                    If t2.KodField = "" Then
                        t2.ImageIndex = 0
                        t2.SelectedImageIndex = 0

                    Else
                        t2.ImageIndex = 1
                        t2.SelectedImageIndex = 1
                    End If
                    If t2.Formula <> "" Then
                        ' Both lookups use KodField as the column index, with rows Tag and Tag +
                        ' 1. A formula, when present, wraps the first value.
                        t2.Text = t2.Formula & "(" & Arr_TableInfo(CInt(t2.Tag), CInt(t2.KodField)) & ") - " & _
                            Arr_TableInfo(CInt(t2.Tag + 1), CInt(t2.KodField))
                    Else
                        t2.Text = Arr_TableInfo(CInt(t2.Tag), CInt(t2.KodField)) & " - " & _
                            Arr_TableInfo(CInt(t2.Tag + 1), CInt(t2.KodField))
                    End If

                    ' A Nothing parent means this is a top-level node.
                    If t Is Nothing Then
                        Me.trv1.Nodes.Add(t2)
                    Else
                        t.Nodes.Add(t2)
                    End If
                    ' An empty cell in column i directly after a node means its children follow in
                    ' column i + 1 from this same row. Because the recursion returns the updated
                    ' StartCode, the outer loop then resumes at the next sibling.
                    If StartCode < MaxString * 4 Then
                        If CStr(ex.ActiveSheet.Cells(StartCode, i).value) = "" Then

                            fill_TX2(t2, StartCode, ex, MaxString, i + 1)
                        End If
                    End If
                Else
                    ' Exit While is what lets a child level return once its column has a gap.
                    Exit While
                End If
            End While
        Else
            ' This path reads the same layout, but GetCellByPosition takes the column first and
            ' uses zero-based positions.
            While StartCode < MaxString * 4
                Dim t2 As frmReports.TNode
                Dim it As String
                If ex.GetCellByPosition(i, StartCode).string <> "" Then
                    t2 = New frmReports.TNode
                    t2.Tag = TestStrForInt(ex.GetCellByPosition(i, StartCode).string)
                    StartCode = StartCode + 1
                    t2.KodField = TestStrForInt(ex.GetCellByPosition(i, StartCode).string)
                    StartCode = StartCode + 1
                    t2.Formula = ex.GetCellByPosition(i, StartCode).string
                    StartCode = StartCode + 1
                    ' The flag is read once into it and then reused for both Checked and Zag.
                    it = ex.GetCellByPosition(i, StartCode).string
                    t2.Checked = CBool(IIf(it <> "", True, False))
                    t2.Zag = CBool(IIf(it <> "", IIf(it = "2", True, False), False))
                    StartCode = StartCode + 1
                    If t2.KodField = "" Then
                        t2.ImageIndex = 0
                        t2.SelectedImageIndex = 0

                    Else
                        t2.ImageIndex = 1
                        t2.SelectedImageIndex = 1
                    End If
                    If t2.Formula <> "" Then
                        t2.Text = t2.Formula & "(" & Arr_TableInfo(CInt(t2.Tag), CInt(t2.KodField)) & ") - " & _
                            Arr_TableInfo(CInt(t2.Tag + 1), CInt(t2.KodField))
                    Else

                        t2.Text = Arr_TableInfo(CInt(t2.Tag), CInt(t2.KodField)) & " - " & _
                           Arr_TableInfo(CInt(t2.Tag + 1), CInt(t2.KodField))
                    End If

                    If t Is Nothing Then
                        Me.trv1.Nodes.Add(t2)
                    Else
                        t.Nodes.Add(t2)
                    End If
                    If StartCode < MaxString * 4 Then
                        If ex.GetCellByPosition(i, StartCode).string = "" Then

                            fill_TX2(t2, StartCode, ex, MaxString, i + 1)
                        End If
                    End If
                Else
                    Exit While
                End If
            End While
        End If

    End Sub


    ''' <summary>
    ''' ex is the open sheet object for whichever backend ToExcel selects.
    ''' </summary>
    Private Sub fill_list(ByRef ex As Object)
        Dim MaxString, k As Integer
        k = 0
        Dim X As Object
        MaxString = 0
        X = Nothing
        ' The Excel path passes MaxString 1 and start 2, while the other path passes 0 and 1.
        If ToExcel = True Then
            MaxString = 1
        Else
            MaxString = 0
        End If
        If ToExcel = True Then
            ' trv2 is filled before trv1, and both calls receive the same kodM.
            Me.fill_Inner1(Nothing, 2, kodM, Me.trv2, MaxString, ex)
            Me.fill_Inner1(Nothing, 2, kodM, Me.trv1, MaxString, ex)

            ex.activesheet.cells.Columns.AutoFit()
            Exit Sub
        Else
            Me.fill_Inner1(Nothing, 1, kodM, Me.trv2, MaxString, ex)
            Me.fill_Inner1(Nothing, 1, kodM, Me.trv1, MaxString, ex)

            ' The loop sets optimal width on columns 0 through 100, which is 101 columns in all.
            While k <= 100
                X = ex.Columns(k)
                X.OptimalWidth = True
                k = k + 1
            End While
            X = Nothing
        End If

    End Sub


End Class
