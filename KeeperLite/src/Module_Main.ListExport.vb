' Exports the rows of a list view into an Excel template through late-bound COM automation, and
' adds helpers for a spreadsheet driven through the com.sun.star UNO service manager.
' Export_At_Excel opens a template, scans a region of a named sheet for cells whose text equals
' field IDs in arr_fld, and records where each one sits. It then writes each list item into that
' band of rows and duplicates the band below for the next item. arr_fld is changed in place, and
' failures are shown in message boxes rather than thrown.
Imports System.IO
Imports Microsoft.Win32 
Imports System.Security.Cryptography

Partial Module Module_Main

    ''' <summary>
    ''' arr_fld is indexed 0 to m_fld inclusive, with column 0 holding the ID text and column 4 the
    ''' sub-item index. Columns 1 to 3 are filled here with the match flag, the row offset and the
    ''' sheet column. m_I and m_J bound the scanned rows and columns.
    ''' </summary>
    Public Sub Export_At_Excel(ByVal arr_fld As Object, ByVal m_fld As Integer, ByVal Name_Xlt As String, ByVal Name_Sheet As String, ByVal lsv As Object, ByVal m_I As Integer, ByVal m_J As Integer, ByVal vis As Boolean, ByVal OpenUserXlt As Boolean)


        Dim xls As Object
        Dim text_err1 As String = "Excel не найден."
        Dim text_err2 As String = "При заполнении полей произошла ошибка."
        Dim text_err3 As String = "Шаблон " & Name_Xlt.Trim & " не найден."
        Dim text_err4 As String = "Поля базы данных не найдены."
        Try
            xls = CreateObject("Excel.Application")
            If Not (xls Is Nothing) Then          'Открываем шаблон
                If vis Then
                    xls.Visible = True
                End If

                Try         'Если файл найден
                    If OpenUserXlt Then
                        ' Any failure opening the template, including a later unhandled one, lands
                        ' in the text_err3 handler.
                        xls.WorkBooks.Open(UserXLT_Dir & "\" & Name_Xlt.Trim) 'Открываем шаблон
                    Else
                        xls.WorkBooks.Open(XLT_Dir & "\" & Name_Xlt.Trim) 'Открываем шаблон
                    End If

                    Dim i_a, j_a As Integer
                    Dim i_b As Integer
                    Dim found As Boolean = False   'поиск Эксель по ID
                    Dim fnd_exl As Boolean = False
                    Dim x1_cop As Integer = 0
                    Dim x2_cop As Integer = 0
                    Dim val1 As String = ""
                    Dim x, y, j As Integer
                    Dim i, n, k, l As Integer
                    Try 'Если лист найден
                        xls.Sheets(Name_Sheet.Trim).select()

                        found = False
                        fnd_exl = False
                        val1 = ""
                        x1_cop = 0
                        x2_cop = 0
                        i_a = 1
                        While i_a <= m_I
                            j_a = 1
                            While j_a <= m_J
                                fnd_exl = False
                                Try
                                    ' An unreadable cell counts as empty text, so it matches only
                                    ' an ID that is itself empty.
                                    val1 = xls.ActiveSheet.Cells(i_a, j_a).value
                                Catch ex As Exception
                                    val1 = ""
                                End Try

                                For j = 0 To m_fld
                                    ' A field already flagged "1" is skipped, so each field binds
                                    ' to the first matching cell in row-by-row scan order.
                                    If arr_fld(j, 1) <> "1" Then
                                        If val1 = arr_fld(j, 0) Then
                                            fnd_exl = True  'по ID

                                            ' x1_cop ends as the first matched row and x2_cop as
                                            ' the last. For matches on rows 5 and 7, offsets are 0
                                            ' and 2, n is 2 and the band spans three rows.
                                            If found = False Then   'первое вхождение
                                                x1_cop = i_a
                                                found = True
                                            End If
                                            x2_cop = i_a  'последнее вхождение
                                            arr_fld(j, 1) = "1"
                                            arr_fld(j, 2) = (i_a - x1_cop).ToString   'позиция относительно начала
                                            arr_fld(j, 3) = j_a.ToString              'столбец
                                            Exit For
                                        Else
                                            arr_fld(j, 1) = "0"
                                        End If
                                    End If
                                Next

                                j_a = j_a + 1
                            End While
                            i_a = i_a + 1
                        End While

                        '-------найдено вхождение--------
                        If x1_cop <> 0 And x2_cop <> 0 Then
                            n = x2_cop - x1_cop   'длина копирования

                            'заполнение полей
                            i = 0
                            ' With no items, i_b is -1, so the loop is skipped and the ID text
                            ' stays on the sheet.
                            i_b = lsv.Items.Count - 1

                            While i <= i_b
                                k = 0
                                l = m_fld
                                While k <= l
                                    If arr_fld(k, 1) = "1" Then
                                        Try
                                            ' Writes at the band's current top row plus the stored
                                            ' offset. Missing or bad indices are swallowed, so
                                            ' that cell stays as it was.
                                            xls.ActiveSheet.Cells(x1_cop + CInt(arr_fld(k, 2)), CInt(arr_fld(k, 3))).value = lsv.Items(i).SubItems(CInt(arr_fld(k, 4))).Text
                                        Catch ex As Exception   ' при пустых данных в массиве arr_fld() может сыпануть, поэтому такой трай-есеп
                                        End Try
                                    End If
                                    k = k + 1
                                End While

                                ' Leaves after the last item so no spare band is inserted below
                                ' it.
                                If i = (lsv.Items.Count - 1) Then Exit While

                                ' Inserts n+1 empty rows right below the band. Each insert at
                                ' x2_cop+1 pushes the earlier ones down.
                                For j = x1_cop To x2_cop  'добавление строки
                                    xls.ActiveSheet.rows(x2_cop + 1).Insert()
                                Next

                                ' The copied band already holds the current item's values, and the
                                ' next pass overwrites them at the same offsets.
                                xls.ActiveSheet.rows(x1_cop.ToString.Trim & ":" & x2_cop.ToString.Trim).copy() 'копирование строки
                                xls.ActiveSheet.cells(x2_cop + 1, 1).select() 'вставка строки
                                xls.ActiveSheet.paste()

                                ' Moves to the pasted band, for example rows 5 to 7 become rows 8
                                ' to 10.
                                x1_cop = x1_cop + n + 1  'смещение координат
                                x2_cop = x2_cop + n + 1

                                i = i + 1
                            End While

                            Try  'пустая строка
                                ' Moves the selection off the band and puts a single cell on the
                                ' clipboard instead of the copied rows.
                                xls.ActiveSheet.cells(1, 1).select()
                                xls.ActiveSheet.cells(1, 1).copy()
                            Catch ex As Exception
                            End Try

                        Else 'нет вхождений по ID 
                            MsgBox(text_err4, MsgBoxStyle.Exclamation)
                        End If
                    Catch ex_excel As Exception
                        MsgBox(text_err2, MsgBoxStyle.Critical)
                    End Try
                Catch ex_txt As Exception
                    MsgBox(text_err3, MsgBoxStyle.Critical)
                End Try

                ' The workbook is shown whenever Excel started; vis only decides whether it is
                ' visible while filling.
                xls.Visible = True
            Else
                MsgBox(text_err1, MsgBoxStyle.Critical)
            End If
        Catch ex As Exception
            MsgBox(text_err1, MsgBoxStyle.Critical)
        End Try

    End Sub

    ''' <summary>
    ''' Builds a named PropertyValue struct through the bridge, creating a new service manager on
    ''' each call.
    ''' </summary>
    Public Function MakePropertyValue(ByVal name As String, ByVal value As Object) As Object

        Dim oService As Object
        Dim oStruct As Object
        oService = CreateObject("com.sun.star.ServiceManager")
        oStruct = oService.Bridge_GetStruct("com.sun.star.beans.PropertyValue")
        oStruct.Name = name
        oStruct.Value = value
        Return oStruct
    End Function

    Public Function FileNameToURL(ByVal fileName As String) As String

        If Not fileName.ToLower.StartsWith("file:///", StringComparison.Ordinal) Then
            fileName = fileName.Replace("\", "/")
            fileName = "file:///" & fileName
        End If
        Return fileName
    End Function

    ''' <summary>
    ''' x and y are passed to GetCellByPosition as column and row. A cell whose NumberFormat equals
    ''' 100 always gets the text form. Otherwise the numeric test runs before the date test, so "12"
    ''' is stored as a number.
    ''' </summary>
    Public Sub SetCellValue(ByVal st As Object, ByVal x As String, ByVal y As String, ByVal valx As Object)
        Dim cell As Object
        cell = st.GetCellByPosition(x, y)

        If cell.NumberFormat = 100 Then      'Текст
            st.GetCellByPosition(x, y).string = valx.ToString
        Else
            If IsNumeric(valx) Then       'Число
                st.GetCellByPosition(x, y).value = valx
            ElseIf IsDate(valx) Then      'Дата
                st.GetCellByPosition(x, y).value = CDate(valx)
            Else                         'Текст
                st.GetCellByPosition(x, y).string = valx.ToString
            End If
        End If

    End Sub

    ''' <summary>
    ''' Blank or whitespace-only input becomes "0". Any other string is returned untrimmed and
    ''' unconverted.
    ''' </summary>
    Public Function TestStrForInt(ByVal s As String) As Object
        If s.Trim = "" Then s = "0"
        Return s
    End Function

End Module
