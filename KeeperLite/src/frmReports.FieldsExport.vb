' Writes each top-level tree node into its own spreadsheet column, four rows down from startCode,
' through either Excel's Cells or a zero-based getCellByPosition API, as ToExcel selects.
Option Explicit On

Partial Public Class frmReports
    Inherits Parent



    Private Sub fill_xlt(ByVal t As TreeView, ByVal startCode As Integer, ByRef ex As Object)
        Dim y As Integer
        Dim TN As TNode
        Try
            y = 0

            ' Excel columns start at 1 and getCellByPosition columns at 0, so both paths fill the
            ' same first column.
            If ToExcel Then
                y = 1
            Else
                y = 0
            End If

            For Each TN In t.Nodes
                If ToExcel Then
                    ex.ActiveSheet.Cells(startCode, y).value = TN.Tag
                    ex.ActiveSheet.Cells(startCode + 1, y).value = TN.KodField
                    ex.ActiveSheet.Cells(startCode + 2, y).value = TN.Formula
                    ' Checked nodes get "1", or "2" if MultiSelect or Zag is set, or "3" if VList
                    ' is set; unchecked nodes get empty.
                    ex.ActiveSheet.Cells(startCode + 3, y).value = IIf(TN.Checked, IIf(TN.MultiSelect Or TN.Zag Or TN.VList, IIf(Not TN.VList, "2", "3"), "1"), "")
                Else
                    ex.getCellByPosition(y, startCode).string = TN.Tag
                    ex.getCellByPosition(y, startCode + 1).string = TN.KodField
                    ex.getCellByPosition(y, startCode + 2).string = TN.Formula
                    ex.getCellByPosition(y, startCode + 3).string = IIf(TN.Checked, IIf(TN.MultiSelect Or TN.Zag Or TN.VList, IIf(Not TN.VList, "2", "3"), "1"), "")
                End If
                y = y + 1
            Next

        Catch ex1 As Exception
            ' Cells written before an error remain.
            MsgBox(ex1.Message)
        End Try


    End Sub

End Class
