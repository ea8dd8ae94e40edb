' Fills an Excel template with the rows of one DataSet table and reports progress on a frmLine
' progress bar when Excel is kept hidden. Export_At_Excel starts Excel through late-bound COM and
' opens the template from the user or standard directory. It then replaces header cells that match
' keys in Arr_Z and finds the cells whose text equals a column name of the table. It writes each
' data row into those positions, copying the template block below the previous one for each
' further row. addPgr is the only helper, and it moves the bar only while vis is False.
Partial Module Module_Main

    Public Sub Export_At_Excel(ByVal Name_Xlt As String, ByVal Name_Sheet As String, ByVal Ds As DataSet, ByVal N_Table As String, ByVal m_I As Integer, ByVal m_J As Integer, ByVal vis As Boolean, ByVal m_I1 As Integer, ByVal m_J1 As Integer, ByVal Arr_Z As Object, ByVal m_Arr_Z As Integer, ByVal OpenUserXlt As Boolean, ByRef ff As Form)
        Dim exApp As Object
        Dim m_I_File_Numbers As Integer
        Dim N_Col As Integer
        Dim N_r As Integer
        Dim I As Integer
        Dim j As Integer
        Dim Arr_Format(,) As String

        Dim I_prg As Integer
        Dim Per_prg As Integer
        Dim Znach_prg As Integer
        Dim Row_count As Integer
        Dim Rec_count As Integer
        ' Russian texts are the default; Lang "2" swaps all four for English before any message
        ' can be shown.
        Dim MsgBox_NoExcel As String = "Excel не найден."
        Dim MsgBox_Fill_Error As String = "При заполнении полей произошла ошибка."
        Dim MsgBox_NoTemp As String = "Шаблон " & Name_Xlt.Trim & " не найден."
        Dim MsgBox_NotFd_DbFields As String = "Поля базы данных не найдены."
        Dim _frmLine As New frmLine
        If Lang = "2" Then
            MsgBox_NoExcel = "MS Excel is not found."
            MsgBox_Fill_Error = "For want of filling of fields there was an error."
            MsgBox_NoTemp = "Template " & Name_Xlt.Trim & " is not found."
            MsgBox_NotFd_DbFields = "Fields of database is not found."
        End If
        m_I_File_Numbers = Ds.Tables(N_Table).Columns.Count - 1
        ' Per column, slot 0 holds the column name, slot 1 holds "1" once the name is found in the
        ' template, slot 2 holds the row offset inside the record block and slot 3 holds the sheet
        ' column.
        ReDim Arr_Format(m_I_File_Numbers, 4) 'МАССИВ ПОЛЕЙ

        For N_Col = 0 To Ds.Tables(N_Table).Columns.Count - 1
            Arr_Format(N_Col, 0) = Ds.Tables(N_Table).Columns(N_Col).ColumnName 'ЗАПОЛНЕНИЕ ф-Х
        Next

        N_r = 0
        Try
            exApp = CreateObject("Excel.Application")
            If Not exApp Is Nothing Then
                If vis Then exApp.Visible = True
                ' Alerts stay off while the workbook is filled and are switched back on at the
                ' end.
                exApp.DisplayAlerts = False

                Try
                    If OpenUserXlt Then ''Открытие пользовательского шаблона
                        ' Only the folder differs between the two branches; the trimmed file name
                        ' and the link update setting are the same.
                        exApp.Workbooks.Open(fileName:=UserXLT_Dir & "\" & Name_Xlt.Trim, UpdateLinks:=3)
                    Else
                        exApp.Workbooks.Open(fileName:=XLT_Dir & "\" & Name_Xlt.Trim, UpdateLinks:=3)
                    End If
                    ' The progress form is shown only for a hidden Excel, matching addPgr, which
                    ' ignores calls when vis is True.
                    If Not vis Then
                        Try 'ОТОБРАЖЕНИЕ ПРОГРЕСС БАРА
                            _frmLine.Show()
                        Catch ex1 As Exception
                        End Try
                        addPgr(_frmLine, 0, vis)
                    End If

                    addPgr(_frmLine, 2, vis)
                    Try 'Подключение Надстройки если она имеется
                        ' When the add-in is already installed it is switched off and on again; a
                        ' missing add-in raises an error that is ignored.
                        If exApp.AddIns("Currencytext").Installed = False Then
                            exApp.AddIns("Currencytext").Installed = True
                        Else
                            exApp.AddIns("Currencytext").Installed = False
                            exApp.AddIns("Currencytext").Installed = True
                        End If
                    Catch ex2 As Exception
                    End Try

                    addPgr(_frmLine, 2, vis)
                    Try
                        exApp.Sheets(Name_Sheet.Trim).select() 'ВЫБОР ЛИСТА В РАБОЧЕЙ КНИГЕ

                        Dim name1 As String = "" 'ЗАПОЛНЕНИЕ ШАПКИ
                        Try
                            ' Header pass: every cell in rows 1..m_I1 and columns 1..m_J1 is
                            ' compared with the keys in Arr_Z(0..m_Arr_Z, 0), and a match is
                            ' overwritten with the value in slot 2.
                            For i = 1 To m_I1
                                For j = 1 To m_J1
                                    Try
                                        name1 = exApp.ActiveSheet.Cells(i, j).value()

                                    Catch ex3 As Exception
                                        name1 = ""
                                    End Try

                                    For N_Col = 0 To m_Arr_Z
                                        ' An empty key ends the search for that cell, so keys
                                        ' after the first empty entry are never used.
                                        If Arr_Z(N_Col, 0) <> "" Then
                                            If name1 = Arr_Z(N_Col, 0) Then
                                                Try
                                                    exApp.ActiveSheet.Cells(i, j).value() = Arr_Z(N_Col, 2)
                                                Catch ex4 As Exception
                                                End Try
                                                Exit For
                                            End If
                                        Else
                                            Exit For
                                        End If
                                    Next

                                Next

                            Next
                        Catch ex5 As Exception
                        End Try

                        addPgr(_frmLine, 5, vis)

                        Dim Nach As Boolean = False 'ОПРЕДЕЛЕНИЕ КОЛИЧЕСТВА ЗАПИСЕЙ
                        Dim Prov2 As Boolean = False
                        Dim Line_Start As Integer = 0
                        Dim Line_End As Integer = 0

                        ' Template pass in row-major order; each column name is bound to its first
                        ' matching cell only, because slot 1 set to "1" excludes it from later
                        ' comparisons.
                        For i = 1 To m_I
                            For j = 1 To m_J
                                Prov2 = False
                                Try
                                    name1 = exApp.ActiveSheet.Cells(i, j).value()
                                Catch ex6 As Exception
                                    name1 = ""
                                End Try
                                For N_Col = 0 To m_I_File_Numbers
                                    If Arr_Format(N_Col, 1) <> "1" Then
                                        If name1 = Arr_Format(N_Col, 0) Then
                                            Prov2 = True
                                            If Nach = False Then
                                                ' Line_Start is the first row holding any field and
                                                ' Line_End is the last such row, so the record block
                                                ' spans both rows and any rows between them.
                                                Line_Start = i
                                                Nach = True
                                            End If
                                            Line_End = i
                                            Arr_Format(N_Col, 1) = "1"
                                            ' The row is stored as an offset so the same mapping
                                            ' can be reused for each copied block further down.
                                            Arr_Format(N_Col, 2) = (i - Line_Start).ToString 'ИНДЕКС СТРОКИ
                                            Arr_Format(N_Col, 3) = j.ToString 'ИНДЕКС СТОЛБЦА
                                            Exit For
                                        Else
                                            Arr_Format(N_Col, 1) = "0"
                                        End If
                                    End If
                                Next

                            Next
                        Next
                        addPgr(_frmLine, 10, vis)

                        I_prg = 0
                        Znach_prg = 10
                        Rec_count = Ds.Tables(N_Table).Rows.Count
                        Per_prg = 0
                        ' Because i starts at 1, both bounds are nonzero exactly when at least one
                        ' column name was found in the scanned area.
                        If Line_Start <> 0 And Line_End <> 0 Then 'ЕСЛИ НАЙДЕНЫ ЗАПИСИ-- ЗАПИСЬ В EXCEL

                            ' Example: fields in rows 5 to 7 give Row_count 2, so each record
                            ' block is 3 rows tall.
                            Row_count = Line_End - Line_Start 'РАСЧЕТ РАЗМЕРА ЗАПИСИ(ВКЛ. все пустые строки в ШАБЛОНЕ)

                            ' With no data rows the loop does not run and the placeholder text
                            ' stays in the sheet.
                            For N_r = 0 To Ds.Tables(N_Table).Rows.Count - 1
                                For I = 0 To m_I_File_Numbers
                                    If Arr_Format(I, 1) = "1" Then
                                        Try
                                            ' Fields are addressed by stored position, not by
                                            ' text, so cells in a pasted copy that already hold
                                            ' the previous record's values are still overwritten.
                                            exApp.ActiveSheet.Cells(Line_Start + CInt(Arr_Format(I, 2)), CInt(Arr_Format(I, 3))).value() = Ds.Tables(N_Table).Rows(N_r)(Arr_Format(I, 0)) 'ЗАПИСЬ В EXCEL
                                        Catch ex7 As Exception
                                        End Try
                                    End If
                                Next
                                ' Leaving after the last record avoids inserting an empty trailing
                                ' block.
                                If N_r = Ds.Tables(N_Table).Rows.Count - 1 Then Exit For
                                ' Inserts Row_count + 1 rows below the block, for example rows 8
                                ' to 10 for the block 5 to 7, and keeps the rows under the table
                                ' below the new copy.
                                For I = Line_Start To Line_End
                                    exApp.ActiveSheet.rows(Line_End + 1).Insert() 'ДОБАВЛЕНИЕ СТРОК ДЛЯ ЗАПИСИ СЛЕДУЮЩЕЙ ЗАПИСИ
                                Next
                                exApp.ActiveSheet.rows((Line_Start).ToString.Trim & ":" & (Line_End).ToString.Trim).copy() 'КОПИРОВАНИЕ ЗАПИСИ
                                exApp.ActiveSheet.cells(Line_End + 1, 1).select() 'ВЫДЕЛЕНИЕ ЯЧЕЙКИ(А1!) ПЕРВОЙ СТРОКИ СЛЕДУЮЩЕЙ ЗАПИСИ
                                ' The filled block, with its formatting, is pasted into the
                                ' inserted rows.
                                exApp.ActiveSheet.paste() 'ВСТАВКА КОПИИ ЗАПИСИ ПЕРЕД ЗАПИСЬЮ В EXCEL

                                ' Both bounds move down by the block height, so in the example the
                                ' next record uses rows 8 to 10.
                                Line_Start = Line_Start + Row_count + 1
                                Line_End = Line_End + Row_count + 1

                                I_prg = I_prg + 1
                                ' Records are spread over 90 points added to the 10 already shown.
                                ' Example: with 45 records the first gives Per_prg 2 and 10 + 2 >
                                ' 10, so the bar moves to 11.
                                Per_prg = CInt(Math.Round(I_prg / (Rec_count / 90), 0))
                                If (10 + Per_prg) > Znach_prg Then
                                    ' The bar moves at most one point per record, so it can trail
                                    ' the real share and is set to 100 after the loop.
                                    Znach_prg = Znach_prg + 1
                                    If Znach_prg <= 100 Then
                                        addPgr(_frmLine, Znach_prg, vis)
                                    Else
                                        addPgr(_frmLine, 100, vis)
                                    End If
                                End If

                            Next
                            addPgr(_frmLine, 100, vis)
                            Try 'ПОПЫТКА ВЫДЕЛИТЬ ЯЧ. А1 С ЦЕЛЬЮ ОБЕСПЕЧЕНИЯ ОБЩЕГО ПРОСМОТРА ВСЕГО ФАЙЛА  
                                ' Selecting and copying A1 replaces the copied record block on the
                                ' clipboard and puts the view back at the top of the sheet.
                                exApp.ActiveSheet.cells(1, 1).select()
                                exApp.ActiveSheet.cells(1, 1).copy()
                            Catch ex10 As Exception

                            End Try

                        Else
                            MsgBox(MsgBox_NotFd_DbFields, MsgBoxStyle.Exclamation)
                        End If

                    Catch ex11 As Exception
                        MsgBox(MsgBox_Fill_Error, MsgBoxStyle.Critical)
                    End Try

                Catch ex12 As Exception
                    ' Any error that leaves the inner blocks lands here, including a failed open,
                    ' and is reported as a missing template.
                    MsgBox(MsgBox_NoTemp, MsgBoxStyle.Critical)
                End Try
                If Not vis Then
                    addPgr(_frmLine, 0, vis)
                    If Not _frmLine Is Nothing Then _frmLine.Close()
                End If
                ' Excel is left open and visible with alerts on, so the user gets the filled
                ' workbook.
                exApp.DisplayAlerts = True
                exApp.Visible = True
                Exit Sub
            End If
            ' Reached only when CreateObject returned Nothing; an exception from CreateObject or
            ' from the cleanup above reaches the outer Catch and shows the same text.
            MsgBox(MsgBox_NoExcel, MsgBoxStyle.Critical)

        Catch ex17 As Exception
            MsgBox(MsgBox_NoExcel, MsgBoxStyle.Critical)
        End Try

    End Sub

    'Процедура отображения ПРОГРЕСС БАРа
    Private Sub addPgr(ByRef f As frmLine, ByVal k As Integer, ByVal vis As Boolean)
        ' Updates the bar only for a hidden Excel; k must fit the bar's range, which the callers
        ' keep between 0 and 100.
        If vis = False Then
            If Not f Is Nothing Then
                f.pgr.Value = k
                f.Refresh()
            End If
        End If
    End Sub

End Module
