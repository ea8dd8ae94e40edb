Imports System.Data.OleDb
Imports System.Data.Sql
Imports Microsoft.Win32
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds a select-field list and header entries from a block of four rows that starts at row
    ''' StartCode, one column per field: row StartCode holds the table index, +1 the column index,
    ''' +2 an optional function name, and +3 a flag. sFields and arrzag are extended in place, and
    ''' countzag is the next free arrzag row.
    ''' </summary>
    Private Sub fill_SQTX3(ByRef arrzag(,) As String, ByRef countzag As Integer, ByVal StartCode As Integer, ByRef ex As Object, ByRef sFields As String)

        Dim iStartColEx As Integer

        'Находим стартовый столбец
        If ToExcel = True Then
            ' Excel's Cells(row, col) is 1-based, while GetCellByPosition(col, row) in the other
            ' branch takes 0-based positions in the reverse order.
            iStartColEx = 1 'индекс столбца с 1-го
        Else
            'В тюнинке ведем с нуля
            iStartColEx = 0 'индекс столбца с 0.
        End If

        If ToExcel = True Then
            ' The scan stops at the first column whose table-index cell is empty, so the fields
            ' must sit in adjacent columns.
            Do While CStr(ex.ActiveSheet.Cells(StartCode, iStartColEx).value) <> ""

                ' A column whose flag cell is empty is skipped, and nothing is added for it.
                If CStr(ex.ActiveSheet.Cells(StartCode + 3, iStartColEx).value) <> "" Then

                    ' The first field is prefixed with a space and later ones with ", ". For
                    ' example, table 3, column 5, function SUM gives "SUM(T.C) As T_C", where T is
                    ' Arr_TableInfo(3, 0) and C is Arr_TableInfo(3, 5). With no function, the
                    ' parentheses are left out.
                    sFields = sFields + IIf(sFields.Trim.Length = 0, " ", ", ") + IIf(ex.ActiveSheet.Cells(StartCode + 2, iStartColEx).value <> "", ex.ActiveSheet.Cells(StartCode + 2, iStartColEx).value + "(", "") + Arr_TableInfo(ex.ActiveSheet.Cells(StartCode, iStartColEx).value, 0) + "." + Arr_TableInfo(ex.ActiveSheet.Cells(StartCode, iStartColEx).value, ex.ActiveSheet.Cells(StartCode + 1, iStartColEx).value) + IIf(ex.ActiveSheet.Cells(StartCode + 2, iStartColEx).value <> "", ")", "") + " As " + Arr_TableInfo(ex.ActiveSheet.Cells(StartCode, iStartColEx).value, 0) + "_" + Arr_TableInfo(ex.ActiveSheet.Cells(StartCode, iStartColEx).value, ex.ActiveSheet.Cells(StartCode + 1, iStartColEx).value)

                    ' Only flag "2" also records the raw table and column indices as a header row
                    ' in arrzag, with slot 3 set to "1". Slot 2 is not written here.
                    If CStr(ex.ActiveSheet.Cells(StartCode + 3, iStartColEx).value) = "2" Then
                        arrzag(countzag, 0) = ex.ActiveSheet.Cells(StartCode, iStartColEx).value
                        arrzag(countzag, 1) = ex.ActiveSheet.Cells(StartCode + 1, iStartColEx).value  'Без скобки
                        arrzag(countzag, 3) = "1"
                        countzag = countzag + 1
                    End If
                End If
                ' Moves to the next column whether or not the current one produced a field.
                iStartColEx = iStartColEx + 1
            Loop
        Else
            ' Unlike the Excel branch, the loop also continues while TestStrForInt on the table
            ' cell returns anything other than "0".
            Do While CStr(ex.GetCellByPosition(iStartColEx, StartCode).string) <> "" Or TestStrForInt(ex.GetCellByPosition(iStartColEx, StartCode).string) <> "0"
                If CStr(ex.GetCellByPosition(iStartColEx, StartCode + 3).string) <> "" Or TestStrForInt(ex.GetCellByPosition(iStartColEx, StartCode + 3).string) <> "0" Then
                    sFields = sFields + IIf(sFields.Trim.Length = 0, " ", ", ") + IIf(CStr(ex.GetCellByPosition(iStartColEx, StartCode + 2).string) <> "" Or TestStrForInt(ex.GetCellByPosition(iStartColEx, StartCode + 2).string) <> "0", CStr(ex.GetCellByPosition(iStartColEx, StartCode + 2).string) & "(", "") + Arr_TableInfo(TestStrForInt(ex.GetCellByPosition(iStartColEx, StartCode).string), 0) + "." + Arr_TableInfo(TestStrForInt(ex.GetCellByPosition(iStartColEx, StartCode).string), TestStrForInt(ex.GetCellByPosition(iStartColEx, StartCode + 1).string)) + IIf(CStr(ex.GetCellByPosition(iStartColEx, StartCode + 2).string) <> "" Or TestStrForInt(ex.GetCellByPosition(iStartColEx, StartCode + 2).string) <> "0", ")", "") + " As " + Arr_TableInfo(TestStrForInt(ex.GetCellByPosition(iStartColEx, StartCode).string), 0) + "_" + Arr_TableInfo(TestStrForInt(ex.GetCellByPosition(iStartColEx, StartCode).string), TestStrForInt(ex.GetCellByPosition(iStartColEx, StartCode + 1).string))

                    ' Same header recording as the Excel branch, but the indices are taken from
                    ' the cells' string text.
                    If CStr(ex.GetCellByPosition(iStartColEx, StartCode + 3).string) = "2" Then
                        arrzag(countzag, 0) = ex.GetCellByPosition(iStartColEx, StartCode).string  'ID Table
                        arrzag(countzag, 1) = ex.GetCellByPosition(iStartColEx, StartCode + 1).string  'Без скобки (ID Col)
                        arrzag(countzag, 3) = "1"
                        countzag = countzag + 1
                    End If
                End If

                iStartColEx = iStartColEx + 1
            Loop
        End If

    End Sub

End Class
