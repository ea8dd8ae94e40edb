' Writes a tree of nodes into a spreadsheet, either through Excel's ActiveSheet or through a sheet
' object reached with getCellByPosition. Each node takes a block of four rows in one column: Tag,
' KodField, Formula and a check flag. Its children follow directly below, one column further
' right.
Partial Public Class frmReports
    Inherits Parent

    ''' <summary>
    ''' startCode is passed ByRef, so it stays the next free row across all recursive calls. That
    ''' lets each sibling start below the rows its predecessor's descendants used. A Nothing t
    ''' starts from trv1's top-level nodes.
    ''' </summary>
    Private Sub fill_xlt1(ByRef t As TNode, ByRef startCode As Int32, ByRef ex As Object, ByVal i As Int32)
        Dim node As TNode
        Try
            If t Is Nothing Then
                For Each node In trv1.Nodes
                    If ToExcel Then
                        ex.ActiveSheet.Cells(startCode, i).value = node.Tag
                        startCode += 1 : ex.ActiveSheet.Cells(startCode, i).value = node.KodField
                        startCode += 1 : ex.ActiveSheet.Cells(startCode, i).value = node.Formula
                        ' The flag cell holds "2" when the node is checked and Zag is set, "1"
                        ' when it is only checked, and stays empty when it is unchecked.
                        startCode += 1 : ex.ActiveSheet.Cells(startCode, i).value = IIf(node.Checked, IIf(node.Zag, "2", "1"), "")
                        startCode += 1
                        ' For example, a top node at column 1 fills rows 1–4, so its first child
                        ' writes rows 5–8 in column 2.
                        fill_xlt1(node, startCode, ex, i + 1)
                    Else
                        ' getCellByPosition takes column then row, the reverse of Cells(row,
                        ' column).
                        ex.getCellByPosition(i, startCode).string = node.Tag
                        startCode += 1
                        ' A KodField of "0" leaves the cell blank, but the row is still skipped so
                        ' every block keeps four rows.
                        If node.KodField <> "0" Then ex.getCellByPosition(i, startCode).string = node.KodField
                        startCode += 1
                        ex.getCellByPosition(i, startCode).string = node.Formula
                        startCode += 1
                        ex.getCellByPosition(i, startCode).string = IIf(node.Checked, IIf(node.Zag, "2", "1"), "")
                        startCode += 1
                        fill_xlt1(node, startCode, ex, i + 1)
                    End If
                Next
            Else
                For Each node In t.Nodes
                    If ToExcel Then
                        ex.ActiveSheet.Cells(startCode, i).value = node.Tag
                        startCode += 1 : ex.ActiveSheet.Cells(startCode, i).value = node.KodField
                        startCode += 1 : ex.ActiveSheet.Cells(startCode, i).value = node.Formula
                        startCode += 1 : ex.ActiveSheet.Cells(startCode, i).value = IIf(node.Checked, IIf(node.Zag, "2", "1"), "")
                        startCode += 1
                        fill_xlt1(node, startCode, ex, i + 1)
                    Else
                        ex.getCellByPosition(i, startCode).string = node.Tag
                        startCode += 1
                        If node.KodField <> "0" Then ex.getCellByPosition(i, startCode).string = node.KodField
                        startCode += 1
                        ex.getCellByPosition(i, startCode).string = node.Formula
                        startCode += 1
                        ex.getCellByPosition(i, startCode).string = IIf(node.Checked, IIf(node.Zag, "2", "1"), "")
                        startCode += 1
                        fill_xlt1(node, startCode, ex, i + 1)
                    End If
                Next
            End If

        Catch w As Exception
            ' Each call catches its own errors, so after the message the caller's loop carries on
            ' with the next node.
            MsgBox(w.Message)
        End Try
    End Sub
End Class
