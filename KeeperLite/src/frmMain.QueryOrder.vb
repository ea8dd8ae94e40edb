' Appends qualified column references to SQ by walking across row StartCode of a sheet, either
' through a 1-based Cells interface or a 0-based GetCellByPosition interface, as ToExcel selects.
' In each column, row StartCode gives the table index, StartCode+1 the column index, and a
' non-blank StartCode+3 includes it.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Private Sub fill_SQ(ByRef SQ As String, ByVal StartCode As Integer, ByRef ex As Object)

        Dim Column As Integer = 0
        If ToExcel Then
            Column = 1
            ' The scan stops at the first blank cell in row StartCode.
            While CStr(ex.ActiveSheet.Cells(StartCode, Column).value) <> ""
                If CStr(ex.ActiveSheet.Cells(StartCode + 3, Column).value) <> "" Then
                    ' The first entry gets a leading space and later ones a ", " separator, so
                    ' starting from an empty SQ two hits give " T1.C1, T2.C2".
                    SQ = SQ + IIf(SQ.Length = 0, " ", ", ") + Arr_TableInfo(ex.ActiveSheet.Cells(StartCode, Column).value, 0) + "." + Arr_TableInfo(ex.ActiveSheet.Cells(StartCode, Column).value, ex.ActiveSheet.Cells(StartCode + 1, Column).value)
                End If
                Column = Column + 1
            End While
        Else
            ' GetCellByPosition takes the column first and counts from zero.
            Column = 0
            ' Because the test uses Or rather than OrElse, TestStrForInt runs on every cell, blank
            ' or not.
            While Not ex.GetCellByPosition(Column, StartCode).string = "" Or TestStrForInt(ex.GetCellByPosition(Column, StartCode).string) <> "0"
                If Not ex.GetCellByPosition(Column, StartCode + 3).string = "" Or TestStrForInt(ex.GetCellByPosition(Column, StartCode + 3).string) <> "0" Then
                    SQ = SQ + IIf(SQ.Length = 0, " ", ", ") + Arr_TableInfo(TestStrForInt(ex.GetCellByPosition(Column, StartCode).string), 0) + "." + Arr_TableInfo(TestStrForInt(ex.GetCellByPosition(Column, StartCode).string), TestStrForInt(ex.GetCellByPosition(Column, StartCode + 1).string))
                End If
                Column = Column + 1
            End While

        End If

    End Sub


End Class
