' Reads a user spreadsheet template through either Excel or OpenOffice automation, chosen by
' ToExcel, and turns its cells into query fragments and dialog definitions. open_XLT builds the
' path from UserXLT_Dir, opens the file hidden and goes to the sheet named "XLT". It reads fixed
' cells, fills the SQL pieces and the arr_Dial and arrZag arrays, and then closes the office
' application. The form-level fields are overwritten only after the whole read has succeeded,
' which is tracked by loaded. After that it shows frmSeleDialog. The thread culture can be
' switched to en-US by an Excel retry, and it is restored before the method returns.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "======Открыть XLT"
    Private Sub open_XLT(ByVal nameXlt As String)
        Dim userpath As String = UserXLT_Dir
        Dim sPath As String = userpath + "\" + nameXlt
        Dim sqlFrom As String = ""
        Dim i, lokI As Integer
        Dim sqlOrder As String = ""
        Dim sqlGroup As String = ""
        Dim sqlInner As String = ""
        Dim sqlFields As String = ""
        ' Both arrays are 301 by 5. arr_Dial gets one row for each dialog column found, using
        ' indexes 0, 1 and 3. arrZag is filled by fill_SQTX2 and fill_SQTX3.
        Dim arr_Dial(300, 4) As String
        Dim arrZag(300, 4) As String
        Dim Kodm, cstat As Integer
        Dim cultureChanged As Boolean = False
        Dim loaded As Boolean = False
        Dim oldCulture As System.Globalization.CultureInfo = Nothing

        ' The culture is captured only on the Excel path, because only the Excel retry below can
        ' change it.
        If ToExcel Then oldCulture = System.Threading.Thread.CurrentThread.CurrentCulture

        If Len(sPath) > 0 Then
            Dim sPathT As String = sPath
            Dim Lst As String = "XLT"
            Dim theDesktop As Object = Nothing
            Dim sFile As String = ""
            Dim xSheet As Object = Nothing
            Dim theDoc As Object = Nothing
            Dim loadProps(0) As Object
            Dim oManager As Object
            ' The messages default to Russian and switch to English when Lang is "2".
            ' templateNotFound embeds the trimmed full path.
            Dim excelNotFound As String = "Excel не найден."
            Dim templateNotFound As String = "Шаблон " + sPathT.Trim + " не найден."
            If Lang = "2" Then
                excelNotFound = "Excel is not found."
                templateNotFound = "Template " + sPathT.Trim + " is not found."
            End If
            Try
                If ToExcel Then
                    'Создаём Excel
                    oManager = CreateObject("Excel.Application")
                Else
                    'Создаём офис
                    oManager = CreateObject("com.sun.star.ServiceManager")
                    theDesktop = oManager.CreateInstance("com.sun.star.frame.DeskTop")
                End If
                ' A Nothing manager shows excelNotFound. If CreateObject throws instead, the outer
                ' Catch shows the same message on either path.
                If Not oManager Is Nothing Then
                    If ToExcel Then
                        '*****excel
                    Else
                        '*****oppenOffice
                        theDesktop = oManager.CreateInstance("com.sun.star.frame.Desktop")
                    End If
                    Try
                        Try
                            'оТКРЫТИЕ НЕ ЭКСЕЛЬ ФАЙЛА
                            If ToExcel Then
                                '***excel
                                oManager.WorkBooks.Open(fileName:=sPathT, UpdateLinks:=3)
                            Else
                                '***oppenOffice
                                sFile = FileNameToURL(sPathT)
                                ' The single load property opens the document in a hidden
                                ' OpenOffice window. "_blank" asks for a new frame to hold it.
                                loadProps(0) = MakePropertyValue("Hidden", True)
                                theDoc = theDesktop.loadComponentFromUrl(sFile, "_blank", 0, loadProps)
                            End If
                        Catch
                            If ToExcel Then
                                'МОЖЕТБЫТЬ МЕНЯЕТСЯ МАКРОС И НЕ ОТКРЫВАЕТ
                                Try
                                    ' This second attempt runs under en-US culture, because an
                                    ' Excel open can fail under a non-English thread culture.
                                    ' cultureChanged records the switch so the culture is put back
                                    ' after the work is done.
                                    System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                                    cultureChanged = True
                                    oManager.WorkBooks.Open(fileName:=sPathT, UpdateLinks:=3)
                                Catch ex As Exception
                                    MsgBox(ex.Message)
                                    MsgBox(templateNotFound, MsgBoxStyle.Critical)
                                End Try
                            Else
                                ' For OpenOffice, a failed load is rethrown. It reaches the Catch
                                ' that reports templateNotFound, and the Finally block then closes
                                ' whatever was opened.
                                Throw
                            End If
                        End Try
                        Try
                            If ToExcel Then
                                'Переход на закладку
                                oManager.Sheets(Lst.Trim).visible = True
                                oManager.Sheets(Lst.Trim).select()
                            Else
                                'Переход на закладку
                                xSheet = theDoc.getSheets.getByname(Lst.Trim)
                            End If

                            Try
                                If ToExcel Then
                                    'Настройка оповещения
                                    oManager.DisplayAlerts = False
                                End If

                                ' The form is repainted before the wait cursor is set, since the
                                ' reads below can take a while.
                                Refresh()
                                Cursor = Cursors.WaitCursor

                                ' The two branches read the same cells. Excel Cells(row, column)
                                ' counts from 1, while GetCellByPosition(column, row) counts from
                                ' 0. For example, Cells(13, 1) and GetCellByPosition(0, 12) are
                                ' both cell A13. Kodm comes from A13, PJob1 and PJob2 from B17 and
                                ' B18, and PHead1 and PHead2 from C17 and C18.
                                If ToExcel Then
                                    '1.Открытие таблиц
                                    Kodm = oManager.ActiveSheet.Cells(13, 1).value
                                    ' sqlOrder and sqlGroup are built from the column given by the
                                    ' second argument: column 1 and column 5 in Excel, which are
                                    ' the same columns as 0-based positions 0 and 4.
                                    fill_SQ(sqlOrder, 1, oManager)
                                    fill_SQ(sqlGroup, 5, oManager)
                                    'Прочесть номера работ
                                    PJob1 = oManager.ActiveSheet.Cells(17, 2).value
                                    PJob2 = oManager.ActiveSheet.Cells(18, 2).value
                                    'Прочесть номера ячеек с шапками
                                    PHead1 = oManager.ActiveSheet.Cells(17, 3).value
                                    PHead2 = oManager.ActiveSheet.Cells(18, 3).value
                                Else
                                    '****************OPenOffice
                                    '1.Открытие таблиц
                                    Kodm = TestStrForInt(xSheet.GetCellByPosition(0, 12).string)
                                    fill_SQ(sqlOrder, 0, xSheet)
                                    fill_SQ(sqlGroup, 4, xSheet)
                                    'Прочесть номера работ
                                    PJob1 = TestStrForInt(xSheet.GetCellByPosition(1, 16).string)
                                    PJob2 = TestStrForInt(xSheet.GetCellByPosition(1, 17).string)
                                    'Прочесть номера ячеек с шапками
                                    PHead1 = TestStrForInt(xSheet.GetCellByPosition(2, 16).string)
                                    PHead2 = TestStrForInt(xSheet.GetCellByPosition(2, 17).string)
                                End If

                                'Составить запрос вcе условия и объединение
                                If ToExcel Then
                                    ' lokI is the starting column for the scan of row 9: 1 (column
                                    ' A) for Excel and 0 for OpenOffice.
                                    lokI = 1
                                Else
                                    lokI = 0
                                End If
                                cstat = 0
                                If ToExcel Then
                                    ' The Excel scan moves right along row 9 and stops at the
                                    ' first empty cell. A column becomes a dialog entry only when
                                    ' its row-12 cell is filled. For example, if A9 to C9 are
                                    ' filled and only B12 is set, cstat ends at 1, and arr_Dial(0,
                                    ' ·) holds B9, B10 and B12.
                                    While CStr(oManager.ActiveSheet.Cells(9, lokI).value) <> ""
                                        If CStr(oManager.ActiveSheet.Cells(12, lokI).value) <> "" Then
                                            'ФОРМИРОВАНИЕ ДИАЛОГОВЫХ ОКОН С КОМБОБОКСОМ И ПОЛЕМ
                                            arr_Dial(cstat, 0) = oManager.ActiveSheet.Cells(9, lokI).value
                                            arr_Dial(cstat, 1) = oManager.ActiveSheet.Cells(10, lokI).value
                                            arr_Dial(cstat, 3) = oManager.ActiveSheet.Cells(12, lokI).value
                                            cstat = cstat + 1
                                        End If
                                        lokI = lokI + 1
                                    End While
                                Else
                                    ' The OpenOffice scan continues while the row-9 cell text is
                                    ' non-empty or its TestStrForInt value differs from "0". The
                                    ' same test on row 12 decides whether the column is recorded.
                                    While Not (CStr(xSheet.GetCellByPosition(lokI, 8).string) = "") Or TestStrForInt(xSheet.GetCellByPosition(lokI, 8).string) <> "0"
                                        If Not (CStr(xSheet.GetCellByPosition(lokI, 11).string) = "") Or TestStrForInt(xSheet.GetCellByPosition(lokI, 11).string) <> "0" Then
                                            'ФОРМИРОВАНИЕ ДИАЛОГОВЫХ ОКОН С КОМБОБОКСОМ И ПОЛЕМ
                                            arr_Dial(cstat, 0) = xSheet.GetCellByPosition(lokI, 8).string
                                            arr_Dial(cstat, 1) = xSheet.GetCellByPosition(lokI, 9).string
                                            arr_Dial(cstat, 3) = xSheet.GetCellByPosition(lokI, 11).string
                                            cstat = cstat + 1
                                        End If
                                        lokI = lokI + 1
                                    End While
                                End If

                                'составление всех переменных на открываемом xlt
                                i = 0
                                ' cstat is reset before it is handed to fill_SQTX2 and then to
                                ' fill_SQTX3, so the dialog count from the scan above does not
                                ' carry into them.
                                cstat = 0
                                If ToExcel Then
                                    ' The row-count argument is the value in A17 plus 5 on both
                                    ' paths. For example, if A17 holds 3, the value passed is 8.
                                    ' The starting row differs (18 against 17) and so does the
                                    ' column base (1 against 0), matching each API's indexing.
                                    fill_SQTX2(arrZag, cstat, sqlInner, sqlFields, Kodm, 18, oManager, CInt(oManager.ActiveSheet.Cells(17, 1).value) + 5, 1, i, sqlFrom)
                                Else
                                    fill_SQTX2(arrZag, cstat, sqlInner, sqlFields, Kodm, 17, xSheet, CInt(TestStrForInt(xSheet.GetCellByPosition(0, 16).string)) + 5, 0, i, sqlFrom)
                                End If

                                ' When fill_SQTX2 leaves sqlFrom blank, the FROM part falls back
                                ' to the table stored in Arr_TableInfo for Kodm.
                                If sqlFrom.Trim = "" Then
                                    add_from(sqlFrom, Arr_TableInfo(Kodm, 0), "")
                                End If

                                If ToExcel Then
                                    fill_SQTX3(arrZag, cstat, 13, oManager, sqlFields)
                                Else
                                    fill_SQTX3(arrZag, cstat, 12, xSheet, sqlFields)
                                End If
                                ' loaded is set only here, after every read has finished. Any
                                ' exception raised earlier leaves it False, so the method exits
                                ' before the form fields are touched.
                                loaded = True
                                Cursor = Cursors.Default

                                If ToExcel Then
                                    'Закрытие excel файла
                                    oManager.quit()
                                    ' Setting these references to Nothing after closing keeps the
                                    ' Finally block from quitting Excel or closing the document a
                                    ' second time.
                                    oManager = Nothing
                                Else
                                    'Закрытие офиса
                                    theDoc.Close(True)
                                    xSheet = Nothing
                                    theDoc = Nothing
                                    theDesktop = Nothing
                                    oManager = Nothing
                                End If
                            Catch ex As Exception
                                MsgBox(ex.Message)
                            End Try
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try
                    Catch ex As Exception
                        MsgBox(ex.Message)
                        MsgBox(templateNotFound, MsgBoxStyle.Critical)
                    Finally
                        ' Excel or the loaded document is closed here when the work above stopped early.
                        Try
                            ' On the success path the references are already Nothing, so this only
                            ' acts when an exception stopped the work early. Errors from closing
                            ' are swallowed so they cannot hide the original message.
                            If ToExcel Then
                                If Not oManager Is Nothing Then oManager.quit()
                            ElseIf Not theDoc Is Nothing Then
                                theDoc.Close(True)
                            End If
                        Catch
                        End Try
                        xSheet = Nothing
                        theDoc = Nothing
                        oManager = Nothing
                    End Try
                Else
                    MsgBox(excelNotFound, MsgBoxStyle.Critical)
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
                MsgBox(excelNotFound, MsgBoxStyle.Critical)
            End Try
            ' This restores the culture only when the retry switched it. cultureChanged is never set
            ' on the OpenOffice path, so oldCulture being Nothing there is never used.
            If cultureChanged = True Then
                System.Threading.Thread.CurrentThread.CurrentCulture = oldCulture
            End If
        End If
        ' The cursor is reset on every path, including failures, because the wait cursor may have
        ' been set before an exception.
        Cursor = Cursors.Default
        If Not loaded Then Exit Sub

        ' These run only when the template was opened and read.
        PSQFrom = sqlFrom
        ' PCountInner receives i, which starts at 0 and is handed to fill_SQTX2 together with the
        ' other query parts.
        PSQInner = sqlInner
        PSQFields = sqlFields
        PSQOrder = sqlOrder
        PSQGroup = sqlGroup
        PCountInner = i
        PKodM = Kodm
        ShowInExcel = True
        NameInExcel = nameXlt
        ' The arrays are assigned by reference, so Arr_Dialog and Arr_Zag share storage with the
        ' locals filled above.
        Arr_Dialog = arr_Dial
        Arr_Zag = arrZag

        ' сдесь запускаем диалоговое окно таблицы
        Dim frmSele As New frmSeleDialog
        ' Show with an owner opens the dialog without blocking, so open_XLT returns while the
        ' dialog stays open. The dialog works from the fields assigned just above.
        frmSele.Show(Me)
    End Sub
#End Region
End Class
