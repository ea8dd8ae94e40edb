' Rebuilds report field trees from a spreadsheet block, read either through Excel's Cells or
' through GetCellByPosition depending on ToExcel. fill_TX adds one TNode per column to the given
' TreeView and stops at the first column whose top cell is empty.
Partial Public Class frmReports
    Inherits KeeperLite.Parent

    ''' <summary>
    ''' Rows StartCode to StartCode+3 hold Tag, KodField, Formula and a flag for each column, and
    ''' scanning moves across columns, so an empty top cell in the first column adds no nodes.
    ''' </summary>
    Private Sub fill_TX(ByRef t As TreeView, ByVal StartCode As Integer, ByRef ex As Object)
        Dim icursor As Integer
        ' Cells takes (row, column) and starts here at column 1, while GetCellByPosition takes
        ' (column, row) and starts at column 0.
        If ToExcel Then
            icursor = 1
        Else
            icursor = 0
        End If
        If ToExcel Then
            While CStr(ex.ActiveSheet.Cells(StartCode, icursor).value) <> ""
                Dim t1 As New TNode
                t1.Tag = ex.ActiveSheet.Cells(StartCode, icursor).value
                t1.KodField = ex.ActiveSheet.Cells(StartCode + 1, icursor).value
                t1.Formula = ex.ActiveSheet.Cells(StartCode + 2, icursor).value
                ' Any non-empty flag checks the node; "2" also sets MultiSelect, or Zag when the
                ' target is trv2, and "3" sets VList.
                t1.Checked = IIf(CStr(ex.ActiveSheet.Cells(StartCode + 3, icursor).value) <> "", True, False)
                If Not t Is trv2 Then
                    t1.MultiSelect = IIf(ex.ActiveSheet.Cells(StartCode + 3, icursor).value = "2", True, False)
                    t1.VList = IIf(ex.ActiveSheet.Cells(StartCode + 3, icursor).value = "3", True, False)
                Else
                    t1.Zag = IIf(ex.ActiveSheet.Cells(StartCode + 3, icursor).value = "2", True, False)
                End If
                t1.ImageIndex = 1
                t1.SelectedImageIndex = 1

                ' With Formula "SUM" and Arr_TableInfo entries "A" at Tag and "B" at Tag+1, the
                ' label is "SUM(A) - B"; without a formula it is "A - B".
                If t1.Formula <> "" Then
                    t1.Text = t1.Formula & "(" & Arr_TableInfo(t1.Tag, t1.KodField) & _
                        ") - " & Arr_TableInfo(t1.Tag + 1, t1.KodField)
                Else
                    t1.Text = Arr_TableInfo(t1.Tag, t1.KodField) & " - " & Arr_TableInfo(t1.Tag + 1, t1.KodField)
                End If

                t.Nodes.Add(t1)
                icursor += 1
            End While
        Else
            While CStr(ex.GetCellByPosition(icursor, StartCode).string) <> ""
                Dim t1 As New TNode
                ' Cell text arrives as strings on this path, so Tag and KodField pass through
                ' TestStrForInt before they index Arr_TableInfo.
                t1.Tag = TestStrForInt(ex.GetCellByPosition(icursor, StartCode).string)
                t1.KodField = TestStrForInt(ex.GetCellByPosition(icursor, StartCode + 1).string)
                t1.Formula = ex.GetCellByPosition(icursor, StartCode + 2).string
                Dim tmp As String = ex.GetCellByPosition(icursor, StartCode + 3).string
                t1.Checked = IIf(tmp <> "", True, False)
                If Not t Is trv2 Then
                    t1.MultiSelect = IIf(tmp = "2", True, False)
                    t1.VList = IIf(tmp = "3", True, False)
                Else
                    t1.Zag = IIf(tmp = "2", True, False)
                End If
                t1.ImageIndex = 1
                t1.SelectedImageIndex = 1
                If t1.Formula <> "" Then
                    t1.Text = t1.Formula & "(" & Arr_TableInfo(t1.Tag, t1.KodField) & _
                        ") - " & Arr_TableInfo(t1.Tag + 1, t1.KodField)
                Else
                    t1.Text = Arr_TableInfo(t1.Tag, t1.KodField) & " - " & Arr_TableInfo(t1.Tag + 1, t1.KodField)
                End If
                t.Nodes.Add(t1)
                icursor += 1
            End While
        End If
    End Sub

End Class
