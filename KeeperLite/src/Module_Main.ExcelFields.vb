Imports System.Management
Imports System.DirectoryServices
Partial Module Module_Main
#Region " Шаблоны Excel "

#End Region


#Region " Служебные функции "
    ' шаблон, наименование листа, к чему присоединять(найти таблицу в БД), с какой строки вставлять, с какого столбца вставлять, видим ли результат, открывать пользовательский файл шаблона
    Public Sub Export_At_Excel(ByVal Name_Xlt As String, ByVal Name_Sheet As String, ByVal Ds As DataSet, ByVal N_Table As Object, ByVal m_I As Integer, ByVal m_J As Integer, ByVal vis As Boolean, ByVal OpenUserXlt As Boolean)

        Dim Error_app As String = "Excel не найден." 'Объявление переменной Error_App (Вывод ошибки 'Excel не найден')
        Dim Error_Field As String = "При заполнении полей произошла ошибка." 'Объявление переменной Error_Field (вывод ошибка 'При заполнении полей произошла ошибка.')
        Dim Name_error As String = "Шаблон " & Name_Xlt.Trim & " не найден." 'Объявление переменной Name_Error и ее инициализация (вывод ошибки 'Шаблон XXXXXXXX.XLS не найден')
        Dim Bazadann_Error As String = "Поля базы данных не найдены." 'Объявление переменной Bazadann_Error (вывод ошибки 'Поля базы данных не найдены')
        Dim frm_line As New frmLine 'Объявление переменной frm_line, присвоение ей нового эл-та frmLine()
        ' Messages default to Russian; only Lang = "2" switches them to English. Any other value
        ' keeps Russian.
        If Lang = "2" Then
            Error_app = "MS Excel is not found." 'MS excel is not found в случае, если язык английский
            Error_Field = "For want of filling of fields there was an error."
            Name_error = "Template " & Name_Xlt.Trim & " is not found."
            Bazadann_Error = "Fields of database is not found."
        End If


        ' This is the highest column index, not the count. The second dimension uses slot 0 for
        ' the name, 1 for the found flag ("1"/"0"), 2 for the row offset and 3 for the sheet
        ' column.
        Dim columns As Integer = Ds.Tables(N_Table).Columns.Count - 1 'Объявление переменной columns, ее инициализация (количество столбцов таблицы N_Table минус 1)
        Dim citations(columns, 4) As String 'Объявление двухмерного массива citations и присвоение ему количества значений

        Dim I, J, K, F As Integer 'Объявление переменных

        ' N_Table is resolved by Tables() at run time, so it can be a table name or an index.
        For I = 0 To Ds.Tables(N_Table).Columns.Count - 1 'Счетчик от 0 до последнего столбца таблицы
            citations(I, 0) = Ds.Tables(N_Table).Columns(I).ColumnName 'Запись имён столбцов таблицы
        Next 'Закрытие счетчика

        Dim ExcelApp As Object
        I = 0



        Try 'Попробовать
            ' If Excel cannot be created, the outer Catch reports Error_app. A failing template
            ' open is reported as Name_error, and a failure from selecting the sheet onward is
            ' reported as Error_Field.
            ExcelApp = CreateObject("Excel.Application") 'Присвоение переменной ExcelApp приложение эксель
            If Not ExcelApp Is Nothing Then 'Если ExcelApp создан, то
                If vis Then 'Если vis, то
                    ExcelApp.Visible = True 'Сделать Excel видимым
                End If 'Конец условия
                'Trying to open User XLT File
                Try 'Попробовать
                        If OpenUserXlt Then
                            ExcelApp.WorkBooks.Open(UserXLT_Dir & "\" & Name_Xlt.Trim) 'Открыть файл в приложении Excel (Файл, путь которого задан переменной UserXLT_Dir и имя файла-шаблона
                        Else

                            ExcelApp.WorkBooks.Open(XLT_Dir & "\" & Name_Xlt.Trim) 'Открыть файл в приложении Excel (Файл, путь которого задан переменной XLT_Dir и имя файла-шаблона

                        End If
                    ' The progress form is shown only while Excel stays hidden.
                    If Not vis Then 'Если not vis, то
                        frm_line.Show() 'Показать frm_line
                        addPgr(frm_line, 0, vis) 'Вызвать процедуру addPgr
                    End If 'Конец условия
                    addPgr(frm_line, 10, vis) 'Вызвать процедуру addPgr
                    Try 'Попробовать
                        ExcelApp.Sheets(Name_Sheet.Trim).select() 'Выделить лист ексэл
                        Dim found As Boolean = False 'Присвоение переменной found значения false
                        Dim foundSearch As Boolean = False 'Присвоение переменной foundSeach значения false
                        Dim data As String = "" 'Присвоение переменной data пустого значения
                        Dim CellFromBegin As Integer = 0 'Присвоение переменной CellFromBegin значения 0
                        Dim CellFromEnd As Integer = 0 'Присвоение переменной CellFromEnd значения 0
                        Dim eoc As Integer 'Объявление переменной
                        ' Only the m_I by m_J rectangle from A1 is searched. Field names outside
                        ' it are never filled.
                        For I = 1 To m_I 'Счётчик от 1 до m_I
                            For J = 1 To m_J 'Счётчик от 1 до m_J
                                foundSearch = False 'Присвоение переменной foundSeach значения false
                                Try 'Попробовать
                                    ' Вносим всю строку в переменную data
                                    data = CStr(ExcelApp.ActiveSheet.Cells(I, J).value) 'Переменной data присвоить значение ячейки активного листа
                                Catch ex As Exception 'Иначе exception
                                    data = "" 'Переменной data присвоить значения пустого значения
                                End Try 'Закрытие попробывания

                                For K = 0 To columns 'Счётчик от 0 до columns
                                    ' Если строка таблицы не используется или содержит условие отбора, то значение data = "" 
                                    If Not citations(K, 1) = "1" Then 'Если элементу citations(K, 1) не присвоено "1", то
                                        If data = citations(K, 0) Then 'Если значение переменной data = значению первого элемения двумерного массива citations, то
                                            foundSearch = True 'Присвоение найденного объекта значению true
                                            If Not found Then 'Если начало ещё не найдено
                                                CellFromBegin = I 'Переменной cellFromBegin присвоить счётчик I
                                                found = True 'Присвоение переменной Found значения true
                                            End If 'Закрытие условия
                                            CellFromEnd = I 'Присвоение переменной CellFromEnd значения счётчика I
                                            citations(K, 1) = "1" 'Присвоение переменной citations и K значения 1
                                            ' The offset is relative to the first row holding any
                                            ' field name. For example, names on rows 5 and 7 give
                                            ' offsets 0 and 2.
                                            citations(K, 2) = (CInt(I - CellFromBegin)).ToString 'Присвоение второму эл-ту переменной citations значения (I-CellFromBegin) в виде строки
                                            citations(K, 3) = J.ToString 'Присвоение третьему эл-ту переменной citations значения J в виде строки
                                            Exit For 'Выход из цикла for
                                        Else
                                            citations(K, 1) = "0" 'Присвоение переменной citations и K значения 0
                                        End If 'Закрытие условия

                                    End If 'Закрытие условия
                                Next 'Закрытие счётчика
                            Next 'Закрытие счётчика
                        Next 'Закрытие счётчика
                        addPgr(frm_line, 50, vis) 'Вызвать процедуру addPgr
                        ' Sheet rows start at 1, so zero here means no field name was found at
                        ' all.
                        If Not CellFromBegin = 0 And Not CellFromEnd = 0 Then 'Если CellFromBegin и CellFromEnd не равны 0, то
                            ' The block runs from the first to the last row holding a name,
                            ' including rows in between. Rows 5..7 give eoc = 2, a three-row
                            ' block.
                            eoc = CellFromEnd - CellFromBegin 'Переменной eoc присвоить значение разницы значений CellFromEnd и CellFromBegin
                            ' Запускаем поиск строки в тбалице 
                            For J = 0 To Ds.Tables(N_Table).Rows.Count - 1 'Счётчик от 0 до последней строки таблицы
                                ' Проверяем все колонки таблицы
                                For F = 0 To columns 'Счётчик от 0 до columns
                                    ' Проверяем какие колонки должны быть вставлены
                                    If citations(F, 1) = "1" Then 'Если элемент citations(F, 1) равен "1", то
                                        ' A write that fails leaves that cell unchanged and the
                                        ' loop goes on to the next column.
                                        Try 'Попробовать
                                            ' Вставляем строки согласно найденным необходимым колонкам
                                            ExcelApp.ActiveSheet.Cells(CellFromBegin + CInt(citations(F, 2)), CInt(citations(F, 3))).value = Ds.Tables(N_Table).Rows(J).Item(citations(F, 0))
                                        Catch ex As Exception
                                            ' Ошибки, если таблица не в БД или в таблице нет соответствующей колонки
                                        End Try 'Закрытие попробывания
                                    End If 'Закрытие условия
                                Next F 'Закрытие счётчика

                                ' The last record is written into the current block, and no new
                                ' block is added after it.
                                If J = CType(Ds.Tables(N_Table).Rows.Count() - 1, Object) Then Exit For 'Если J равно номеру последней строки таблицы, то выйти из цикла.
                                'Вставляем необходимое чисто строк
                                For I = CellFromBegin To CellFromEnd 'Счётчик от СellFromBegin до CellFromEnd


                                    ' Each insert at CellFromEnd + 1 pushes everything below the
                                    ' block down. This runs eoc + 1 times, so the rows below end
                                    ' up one block height lower.
                                    ExcelApp.ActiveSheet.rows(CellFromEnd + 1).Insert() 'Вставить новые строки на основе строк массива

                                Next 'Закрытие счётчика

                                'Копируем первую строку для заполнения
                                ExcelApp.ActiveSheet.rows(CellFromBegin.ToString.Trim & ":" & CellFromEnd.ToString.Trim).copy() 'Копирование с первой строки по последнюю из CellFromBegin do CellFromEnd
                                ' Pasting whole rows at column 1 of the first inserted row fills
                                ' the new empty rows. Mapped cells are overwritten on the next
                                ' pass, while other cells keep the block's text and formatting.
                                ExcelApp.ActiveSheet.cells(CellFromEnd + 1, 1).select()
                                ExcelApp.ActiveSheet.paste() 'Вставка первой строки текущего массива в новые строки.

                                'Устанавливаем новое начало отбора строк для заполнения таблицы
                                CellFromBegin = CellFromBegin + eoc + 1 'Переменной CellFromBegin присвоить значения CellFromBegin, eoc и прибавить 1
                                CellFromEnd = CellFromEnd + eoc + 1 'Переменной CellFromEnd присвоить значения CellFromEnd, eoc и прибавить 1
                            Next 'Закрытие счётчика


                            addPgr(frm_line, 70, vis) 'Вызвать процедуру add_pgr
                            addPgr(frm_line, 100, vis) 'Вызвать процедуру add_pgr
                            ' делаем активной ячейку А1

                            Try 'Попробовать
                                ' This leaves A1 selected and replaces the copied block on the
                                ' clipboard with a single cell.
                                ExcelApp.ActiveSheet.cells(1, 1).select() 'Выделить ячейку A1
                                ExcelApp.ActiveSheet.cells(1, 1).copy() 'Скопировать ячейку A1
                            Catch ex As Exception
                            End Try 'Закрытие попробывания
                        Else

                            ' Сообщение, если таблица не в БД или не заполнена
                            MsgBox(Bazadann_Error, 48)

                        End If 'Закрытие условия
                    Catch ex As Exception 'Иначе
                        MsgBox(Error_Field, MsgBoxStyle.Critical) 'Вывод сообщения об ошибке заполнения полей
                    End Try 'Закрытие попробывания
                Catch ex As Exception
                    MsgBox(Name_error, MsgBoxStyle.Critical) 'Вывод сообщения об ошибке шаблона
                End Try  'Закрытие попробывания
                ' The progress form is reset and closed even when one of the inner blocks reported
                ' an error.
                If Not vis Then 'Если не vis, то
                    addPgr(frm_line, 0, vis) 'Вызвать процедуру add_pgr
                    If Not frm_line Is Nothing Then 'Если frm_line существует, то
                        frm_line.Close() 'Закрытие frm_line
                    End If 'Конечное условие
                End If 'Закрытие условия
                ' Excel is made visible whatever vis was, so the user gets the workbook, and this
                ' routine never quits the Excel instance.
                ExcelApp.Visible = True 'Сделать Excel видимым
            Else
                MsgBox(Error_app, MsgBoxStyle.Critical) 'Вывод сообщения об ошибке приложения excel
            End If 'Закрытие условия
        Catch ex As Exception 'Иначе
            MsgBox(Error_app, MsgBoxStyle.Critical) 'Вывод сообщения об ошибке приложения excel
        End Try 'Закрытие попробывания

    End Sub 'Закрытие объявления процедуры 'Export_At_Excel'


#End Region

End Module 'Закрытие объявления модуля
