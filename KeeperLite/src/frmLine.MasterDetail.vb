' Fills a spreadsheet template with the rows of a master table and, when the template has a detail
' area, with each master row's matching rows from a detail table. It drives either Excel or the
' com.sun.star office service manager through late-bound COM calls, and it runs inside a
' BackgroundWorker. The template is opened and placeholder cells in the header area are replaced
' from Arr_Z. The placeholder area is then scanned for cells whose text equals a column name of
' either table, and each field's row offset and column are recorded. For each master row the
' master block is written, its detail rows are selected with a key filter and written into the
' detail block, and template rows are inserted and copied below so the next row has fresh blocks
' to fill. Progress is reported from 1 to 100, cancellation is checked between master rows, and
' the application is left open and visible at the end.
Option Strict Off
Option Explicit On
Imports System.ComponentModel
Imports System.Threading
Imports System.Globalization
Imports System.Runtime.InteropServices
Partial Public Class frmLine
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Runs on the worker thread: pp carries every setting, worker receives progress, and e.Cancel
    ''' is set when cancellation is requested. Excel Cells use 1-based rows and columns and
    ''' GetCellByPosition uses 0-based ones, which is why every scan below starts at 1 or at 0
    ''' depending on ToExcel.
    ''' </summary>
    Private Sub Do_At_Excel3(ByVal pp As Module_Main.At_ExcelPar, ByVal worker As BackgroundWorker, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim Name_Xlt As String = pp.Name_Xlt    'имя xlt
        Dim Name_Sheet As String = pp.Name_Sheet    'имя через для вставки
        ' ds is a DataSet.Copy and Arr_Z below is a clone of the caller's array, so the worker
        ' reads its own data and not the caller's objects.
        Dim ds As DataSet = pp.Ds.Copy    'набор - имя таблицы через
        Dim N_Table As String = pp.N_Table  'имя таблицы данных
        ' m_I and m_J are the inclusive last row and column of the area searched for field
        ' placeholders; m_I1 and m_J1 below bound the header replacement scan in the same way.
        Dim m_I As Integer = pp.m_I    'длина строк
        Dim m_J As Integer = pp.m_J   'длина колонок
        Dim vis As Boolean = pp.vis
        Dim m_I1 As Integer = pp.m_I1    'длина строк
        Dim m_J1 As Integer = pp.m_J1   'длина колонок
        ' Column 0 of each Arr_Z row holds the placeholder text and column 2 holds its
        ' replacement. The first row with an empty column 0 ends the list, so m_Arr_Z is only an
        ' upper bound.
        Dim Arr_Z(,) As String = CType(pp.Arr_Z.Clone, String(,))   'массив Значение|Ячейа=<дата>
        Dim m_Arr_Z As Integer = pp.m_Arr_Z  'длина
        Dim OpenUserXlt As Boolean = pp.OpenUserXlt
        Dim ff As Form = pp.ff
        ' N_TableZ11 names the detail table. NKey and NKey1 to NKey5 are the columns that link a
        ' master row to its detail rows, and Sort orders the selected detail rows.
        Dim N_TableZ11 As String = pp.N_TableZ11
        Dim NKey As String = pp.nK
        Dim Sort As String = pp.Sort
        Dim NKey1 As String = pp.nK1
        Dim NKey2 As String = pp.nK2
        Dim NKey3 As String = pp.nK3
        Dim NKey4 As String = pp.nK4
        Dim NKey5 As String = pp.nK5

        Dim BuRes As Object
        Dim StarDesktop As Object = Nothing
        Dim s_Sheet As Object = Nothing
        Dim BuDoc As Object = Nothing

        Dim sMsgBoxErr1 As String = ps8
        Dim sMsgBoxErr3 As String = ps9
        Dim sMsgBoxErr2 As String = ps10 & Name_Xlt.Trim & ps12
        Dim sMsgBoxErr3_1 As String = ps11
        ' Holds the two load properties passed to loadComponentFromUrl.
        Dim Args(1) As Object
        Dim StrURL As String = ""
        Dim ihh, jhh As Integer
        Dim NStrF As Integer
        Dim mass_foundrows() As DataRow
        Dim strow As DataRow
        Dim i1 As Integer
        ' NStarF and NStarF_crit hold the height minus one of the master and detail blocks, so a
        ' block spans NStarF + 1 rows.
        Dim NStarF As Integer
        Dim NStarF_crit As Integer
        Dim ns As Integer
        Dim sqlp As String
        Dim sort1z As String
        Dim acell As Object
        Dim arange As Object
        Dim ash As Object
        Dim CultureChanged As Boolean

        Dim nWidthz As Integer     'длинна в модуле
        nWidthz = ds.Tables(N_Table).Columns.Count - 1
        Dim nWidthz1 As Integer
        nWidthz1 = ds.Tables(N_TableZ11).Columns.Count - 1
        ' Each row of Arr (master) and Arr_Z11 (detail) describes one column: index 0 its name, 1
        ' is "1" once its placeholder cell was found, 2 the row offset from the block's first row,
        ' 3 the sheet column.
        Dim Arr(nWidthz, 4) As String
        Dim Arr_Z11(nWidthz1, 4) As String
        worker.ReportProgress(1)

        ' заполняем массив полей
        For ii = 0 To ds.Tables(N_Table).Columns.Count - 1
            Arr(ii, 0) = ds.Tables(N_Table).Columns(ii).ColumnName
        Next ii
        For ii = 0 To ds.Tables(N_TableZ11).Columns.Count - 1
            Arr_Z11(ii, 0) = ds.Tables(N_TableZ11).Columns(ii).ColumnName
        Next ii


        ihh = 0
        CultureChanged = False
        Dim currentthread As CultureInfo = Nothing

        ' The culture is saved only for Excel, because only the Excel branch can switch it to
        ' en-US.
        If ToExcel Then
            currentthread = System.Threading.Thread.CurrentThread.CurrentCulture
        End If


        Try

            If ToExcel Then
                ' BuRes is Object and Option Strict is Off, so every call on it and on the objects
                ' it returns is resolved at run time.
                BuRes = CreateObject("Excel.Application")
            Else
                BuRes = CreateObject("com.sun.star.ServiceManager")
                StarDesktop = BuRes.CreateInstance("com.sun.star.frame.DeskTop")
            End If

            If Not (BuRes Is Nothing) Then

                If ToExcel Then
                    Try
                        ' If this first call fails, it is retried with the thread culture set to
                        ' en-US. CultureChanged makes sure the saved culture is restored at the
                        ' end. If the retry also fails, both messages are shown and the work still
                        ' goes on.
                        BuRes.DisplayAlerts = False
                    Catch ex As Exception
                        Try
                            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                            CultureChanged = True
                            BuRes.DisplayAlerts = False
                        Catch ex1 As Exception
                            MsgBox(ex1.Message)
                            MsgBox(sMsgBoxErr1, 16)
                        End Try
                    End Try
                Else
                    StarDesktop = BuRes.CreateInstance("com.sun.star.frame.Desktop")
                End If


                ' Excel is shown while it fills only when vis is set. On the UNO path the document
                ' stays hidden until the end.
                If vis = True Then
                    If ToExcel Then BuRes.Visible = True
                End If

                Try
                    ' OpenUserXlt chooses UserXLT_Dir or XLT_Dir as the folder of the template.
                    ' UpdateLinks:=3 asks Excel to update the workbook's external references when
                    ' it opens.
                    If OpenUserXlt = True Then
                        If ToExcel Then
                            BuRes.Workbooks.Open(fileName:=UserXLT_Dir + "\" + Name_Xlt.Trim, UpdateLinks:=3)
                        Else

                            ' When the .xlt file is missing from the folder, the same name with
                            ' .ots is used instead. The new name is not checked again, so a
                            ' missing .ots only shows up when the load fails.
                            If Not System.IO.File.Exists(UserXLT_Dir + "\" + Name_Xlt.Trim) Then
                                Name_Xlt = Name_Xlt.Replace(".xlt", ".ots")
                            End If

                            ' loadComponentFromUrl takes a URL rather than a file path, so the
                            ' path is converted first. "_blank" opens the document in a new frame.
                            StrURL = FileNameToURL(UserXLT_Dir + "\" + Name_Xlt.Trim)
                            ' AsTemplate opens an untitled copy and leaves the template file
                            ' unchanged. Hidden keeps the window invisible until it is shown at
                            ' the end.
                            Args(0) = MakePropertyValue("AsTemplate", True)
                            Args(1) = MakePropertyValue("Hidden", True)
                            BuDoc = StarDesktop.loadComponentFromUrl(StrURL, "_blank", 0, Args)
                        End If
                    Else
                        If ToExcel Then
                            BuRes.Workbooks.Open(fileName:=XLT_Dir + "\" + Name_Xlt.Trim, UpdateLinks:=3)
                        Else

                            If Not System.IO.File.Exists(XLT_Dir + "\" + Name_Xlt.Trim) Then
                                Name_Xlt = Name_Xlt.Replace(".xlt", ".ots")
                            End If

                            StrURL = FileNameToURL(XLT_Dir + "\" + Name_Xlt.Trim)
                            Args(0) = MakePropertyValue("AsTemplate", True)
                            Args(1) = MakePropertyValue("Hidden", True)
                            BuDoc = StarDesktop.loadComponentFromUrl(StrURL, "_blank", 0, Args)
                        End If
                    End If

                    If ToExcel Then
                        Try
                            ' The Currencytext add-in is switched on if it is off, or switched off
                            ' and back on if it is already on, so it is reloaded in either case.
                            ' Any error here, such as the add-in being absent, is ignored.
                            If BuRes.AddIns("Currencytext").Installed = False Then
                                BuRes.AddIns("Currencytext").Installed = True
                            Else
                                BuRes.AddIns("Currencytext").Installed = False
                                BuRes.AddIns("Currencytext").Installed = True
                            End If
                        Catch ex As Exception
                        End Try
                    End If

                    'Заполняем настоящий лист
                    'поиск листа
                    Try

                        If ToExcel Then
                            ' From here on Excel works through ActiveSheet, so this select is what
                            ' points every later Cells and rows call at the named sheet. A missing
                            ' sheet throws, and sMsgBoxErr3 is shown.
                            BuRes.Sheets(Name_Sheet.Trim).select()
                        Else
                            s_Sheet = BuDoc.getSheets.getByname(Name_Sheet.Trim)
                        End If

                        Dim cella As String = ""
                        ' заполняем повторяющуюся часть (шапку)
                        ' поиск ячеек для заполнения
                        Try

                            If ToExcel Then
                                ihh = 1
                            Else
                                ihh = 0
                            End If

                            ' Header pass: every cell up to row m_I1 and column m_J1 is compared
                            ' with the Arr_Z placeholders, and a matching cell is overwritten with
                            ' its replacement. Example: a cell whose text equals Arr_Z(0,0)
                            ' receives Arr_Z(0,2).
                            While ihh <= m_I1
                                If ToExcel Then
                                    jhh = 1
                                Else
                                    jhh = 0
                                End If
                                While jhh <= m_J1
                                    Try
                                        If ToExcel Then
                                            cella = BuRes.ActiveSheet.Cells(ihh, jhh).value
                                        Else
                                            cella = s_Sheet.GetCellByPosition(jhh, ihh).string
                                        End If
                                    Catch ex As Exception
                                        ' A cell that cannot be read counts as empty. The Arr_Z
                                        ' loop stops at the first empty key before any comparison,
                                        ' so an empty cell matches nothing.
                                        cella = ""
                                    End Try
                                    ' Only the first matching placeholder is applied to a cell,
                                    ' and a failed write is ignored.
                                    For ij = 0 To m_Arr_Z
                                        If Arr_Z(ij, 0) = "" Then Exit For
                                        If cella = Arr_Z(ij, 0) Then
                                            ' заменяем
                                            Try
                                                If ToExcel Then
                                                    BuRes.ActiveSheet.Cells(ihh, jhh).value = Arr_Z(ij, 2)
                                                Else
                                                    SetCellValue(s_Sheet, jhh, ihh, Arr_Z(ij, 2))
                                                End If
                                            Catch ex As Exception
                                            End Try
                                            Exit For
                                        End If
                                    Next ij
                                    jhh = jhh + 1
                                End While
                                ihh = ihh + 1
                            End While

                        Catch ex As Exception
                        End Try

                        worker.ReportProgress(5)

                        'заполняем шапку таблицы
                        '1 заполняется шапка
                        Dim sta As Boolean = False
                        ' sta becomes True at the first master placeholder found. nsta keeps that
                        ' row and NStrF keeps the last row that held one, so rows nsta to NStrF
                        ' form the master block. The _crit variables track the detail block in the
                        ' same way.
                        Dim sta1 As Boolean = False
                        Dim nsta As Integer = 0
                        NStrF = 0
                        Dim sta_crit As Boolean = False
                        Dim sta1_crit As Boolean = False
                        Dim nsta_crit As Integer = 0
                        Dim NStrF_crit As Integer = 0
                        If ToExcel Then
                            ihh = 1
                        Else
                            ihh = 0
                        End If

                        ' Field pass, row by row and left to right: each cell's text is compared
                        ' with the column names of both tables. Example: master placeholders on
                        ' rows 3 and 4 give nsta = 3 and NStrF = 4, and a field found on row 4 in
                        ' column 2 gets offset "1" and column "2".
                        While ihh <= m_I

                            If ToExcel Then
                                jhh = 1
                            Else
                                jhh = 0
                            End If

                            ' цикл по все поля данных
                            While jhh <= m_J
                                sta1 = False : sta1_crit = False
                                Try
                                    If ToExcel Then
                                        cella = BuRes.ActiveSheet.Cells(ihh, jhh).value
                                    Else
                                        cella = s_Sheet.GetCellByPosition(jhh, ihh).string
                                    End If

                                Catch ex As Exception
                                    cella = ""
                                End Try
                                'цикл по всем полям шаблона
                                'ищем
                                'надо найти самую верхнюю строку, которую можно заполнить
                                'все поля верхней строки
                                For i = 0 To nWidthz
                                    ' A column binds to the first cell that carries its name and
                                    ' is skipped after that. A non-match only writes "0", which
                                    ' still differs from "1", so the column keeps being searched
                                    ' in later cells.
                                    If Arr(i, 1) <> "1" Then ' найдено не найденное
                                        If cella = Arr(i, 0) Then ' есть такое поле
                                            'нашло, заполняем запись
                                            sta1 = True ' нашли запись
                                            If sta = False Then
                                                nsta = ihh
                                                sta = True
                                            End If
                                            NStrF = ihh
                                            Arr(i, 1) = "1"
                                            Arr(i, 2) = (ihh - nsta).ToString
                                            Arr(i, 3) = jhh.ToString
                                            ' One cell binds at most one master column. The detail
                                            ' search below runs on the same cell on its own, so
                                            ' one cell can bind both a master column and a detail
                                            ' column.
                                            Exit For
                                        Else ' не нашло поле в доках
                                            Arr(i, 1) = "0"
                                        End If
                                    End If
                                Next i

                                'цикл по всем полям шаблона
                                'ищем
                                'надо найти самую верхнюю строку, которую можно заполнить
                                'все поля верхней строки
                                For i = 0 To nWidthz1
                                    If Arr_Z11(i, 1) <> "1" Then ' найдено не найденное
                                        If cella = Arr_Z11(i, 0) Then ' есть такое поле
                                            'нашло, заполняем запись
                                            sta1_crit = True ' нашли запись
                                            If sta_crit = False Then
                                                nsta_crit = ihh
                                                sta_crit = True
                                            End If
                                            NStrF_crit = ihh
                                            Arr_Z11(i, 1) = "1"
                                            Arr_Z11(i, 2) = (ihh - nsta_crit).ToString
                                            Arr_Z11(i, 3) = jhh.ToString
                                            Exit For
                                        Else ' не нашло поле в доках
                                            Arr_Z11(i, 1) = "0"
                                        End If
                                    End If
                                Next i

                                jhh = jhh + 1
                            End While

                            ihh = ihh + 1
                        End While
                        ' pr3 is the master row count. pr2 is the last percent reported, starting
                        ' at 10, and the remaining 90 points are spread over the rows.
                        worker.ReportProgress(10)
                        Dim pr1 As Integer = 0
                        Dim pr2 As Integer = 10
                        Dim pr3 As Integer = ds.Tables(N_Table).Rows.Count
                        Dim pr4 As Integer = 0
                        'заполнение строк
                        'вставляем в конец

                        If sta Then

                            ' NStarF is the master block height minus one. Example: nsta = 3 and
                            ' NStrF = 4 give NStarF = 1, a block of two rows.
                            NStarF = NStrF - nsta
                            ' The detail part is used only when nsta_crit and NStrF_crit are both
                            ' nonzero. Otherwise only the master block is repeated for each row.
                            If (nsta_crit <> 0) And (NStrF_crit <> 0) Then
                                NStarF_crit = NStrF_crit - nsta_crit
                            End If

                            ' Each master row fills the current blocks. Except on the last row, it
                            ' then leaves fresh copies below, so nsta/NStrF and
                            ' nsta_crit/NStrF_crit always point at the blocks the next row fills.
                            For ihh = 0 To ds.Tables(N_Table).Rows.Count - 1

                                For jhh = 0 To nWidthz
                                    If Arr(jhh, 1) = "1" Then
                                        Try
                                            If ToExcel Then
                                                ' Each bound column is written at the block start
                                                ' plus its stored offset, in its stored column. A
                                                ' failed write is skipped and the other fields are
                                                ' still written.
                                                BuRes.ActiveSheet.Cells(nsta + CInt(Arr(jhh, 2)), CInt(Arr(jhh, 3))).value = ds.Tables(N_Table).Rows(ihh)(Arr(jhh, 0))
                                            Else
                                                ' SetCellValue receives the column before the row,
                                                ' in the same order as GetCellByPosition.
                                                SetCellValue(s_Sheet, CInt(Arr(jhh, 3)), nsta + CInt(Arr(jhh, 2)), ds.Tables(N_Table).Rows(ihh)(Arr(jhh, 0)))
                                            End If


                                        Catch ex As Exception
                                        End Try
                                    End If

                                Next jhh

                                ' заполнение крит данных длинная часть
                                If (nsta_crit <> 0) And (NStrF_crit <> 0) Then
                                    ' Builds the filter for DataTable.Select. Each key column is
                                    ' compared as text, and single quotes are doubled so the value
                                    ' stays one literal. Example: NKey "ID" with value a'b and
                                    ' NKey1 "Year" with 2020 give ID='a''b' AND Year='2020'. A
                                    ' DBNull value becomes '' through & "".
                                    sqlp = NKey + "='" + CStr(ds.Tables(N_Table).Rows(ihh)(NKey) & "").Replace("'", "''") + "'"
                                    If NKey1 <> "" Then
                                        sqlp = sqlp + " AND " + NKey1 + "='" + CStr(ds.Tables(N_Table).Rows(ihh)(NKey1) & "").Replace("'", "''") + "'"
                                    End If
                                    If NKey2 <> "" Then
                                        sqlp = sqlp + " AND " + NKey2 + "='" + CStr(ds.Tables(N_Table).Rows(ihh)(NKey2) & "").Replace("'", "''") + "'"
                                    End If
                                    If NKey3 <> "" Then
                                        sqlp = sqlp + " AND " + NKey3 + "='" + CStr(ds.Tables(N_Table).Rows(ihh)(NKey3) & "").Replace("'", "''") + "'"
                                    End If
                                    If NKey4 <> "" Then
                                        sqlp = sqlp + " AND " + NKey4 + "='" + CStr(ds.Tables(N_Table).Rows(ihh)(NKey4) & "").Replace("'", "''") + "'"
                                    End If
                                    If NKey5 <> "" Then
                                        sqlp = sqlp + " AND " + NKey5 + "='" + CStr(ds.Tables(N_Table).Rows(ihh)(NKey5) & "").Replace("'", "''") + "'"
                                    End If

                                    sort1z = Sort

                                    ' Returns the matching detail rows in Sort order. Deleted rows
                                    ' are excluded by CurrentRows.
                                    mass_foundrows = ds.Tables(N_TableZ11).Select(sqlp, sort1z, DataViewRowState.CurrentRows)

                                    ' ns counts the detail rows written so far, so the last one
                                    ' can be recognised.
                                    ns = 0 'начальная строка в строку
                                    If mass_foundrows.Length > 0 Then
                                        For Each strow In mass_foundrows

                                            ns = ns + 1


                                            For i1 = 0 To nWidthz1
                                                If Arr_Z11(i1, 1) = "1" Then
                                                    Try
                                                        If ToExcel Then
                                                            ' Each detail row overwrites the bound cells of the
                                                            ' current detail block. The block is then either
                                                            ' duplicated below for the next detail row or
                                                            ' followed by a new master block.
                                                            BuRes.ActiveSheet.Cells(nsta_crit + CInt(Arr_Z11(i1, 2)), CInt(Arr_Z11(i1, 3))).value = strow(Arr_Z11(i1, 0))
                                                        Else
                                                            SetCellValue(s_Sheet, CInt(Arr_Z11(i1, 3)), nsta_crit + CInt(Arr_Z11(i1, 2)), strow(Arr_Z11(i1, 0)))
                                                        End If
                                                    Catch ex As Exception
                                                    End Try
                                                End If
                                            Next i1

                                            ' есть значения и вставляем
                                            If ns = mass_foundrows.Length Then 'последняя строка

                                                ' After the last detail row of any master row but
                                                ' the last: a copy of the master block is placed
                                                ' right after the detail block, then a copy of the
                                                ' detail block after that, so the next master row
                                                ' gets a fresh pair.
                                                If ihh < ds.Tables(N_Table).Rows.Count - 1 Then

                                                    ' The loop only fixes the count, NStarF + 1 rows,
                                                    ' each inserted at NStrF_crit + 1 to open a gap just
                                                    ' below the detail block. On the UNO path,
                                                    ' InsertCells with mode 3 (CellInsertMode ROWS)
                                                    ' shifts whole rows down across columns 0 to m_J.
                                                    For jhh = nsta To NStrF

                                                        If ToExcel Then
                                                            BuRes.ActiveSheet.rows(NStrF_crit + 1).Insert()
                                                        Else
                                                            ash = s_Sheet.getCellRangeByPosition(0, NStrF_crit + 1, m_J, NStrF_crit + 1).getRangeAddress
                                                            s_Sheet.InsertCells(ash, 3)

                                                        End If

                                                    Next jhh ' end for jhh

                                                    'copy и paste
                                                    If ToExcel Then
                                                        ' Whole rows nsta:NStrF are copied, filled values
                                                        ' included, and pasted at column 1 of the first
                                                        ' inserted row. Only the bound cells are overwritten
                                                        ' later; all other template content in the copy
                                                        ' stays as it is.
                                                        BuRes.ActiveSheet.rows(nsta.ToString.Trim + ":" + NStrF.ToString.Trim).copy()
                                                        BuRes.ActiveSheet.cells(NStrF_crit + 1, 1).select()
                                                        BuRes.ActiveSheet.paste()
                                                    Else

                                                        arange = s_Sheet.getCellRangeByPosition(0, nsta, m_J, NStrF).getRangeAddress
                                                        acell = s_Sheet.getCellByPosition(0, NStrF_crit + 1).getCellAddress

                                                        ' CopyRange takes the destination cell address first
                                                        ' and the source range second.
                                                        s_Sheet.CopyRange(acell, arange)

                                                    End If

                                                    ' The new master block starts right after the old
                                                    ' detail block. Example: master block 3..4 and
                                                    ' detail block 5..5: two rows are inserted at 6 and
                                                    ' the master block is copied there, so nsta = 6 and
                                                    ' NStrF = 7.
                                                    nsta = NStrF_crit + 1
                                                    NStrF = nsta + NStarF

                                                    For jhh = nsta_crit To NStrF_crit

                                                        If ToExcel Then
                                                            BuRes.ActiveSheet.rows(NStrF + 1).Insert()
                                                        Else
                                                            ash = s_Sheet.getCellRangeByPosition(0, NStrF + 1, m_J, NStrF + 1).getRangeAddress
                                                            s_Sheet.InsertCells(ash, 3)

                                                        End If
                                                    Next jhh ' end for jhh


                                                    'copy и paste
                                                    If ToExcel Then
                                                        BuRes.ActiveSheet.rows(nsta_crit.ToString.Trim + ":" + NStrF_crit.ToString.Trim).copy()
                                                        BuRes.ActiveSheet.cells(NStrF + 1, 1).select()
                                                        BuRes.ActiveSheet.paste()
                                                    Else

                                                        arange = s_Sheet.getCellRangeByPosition(0, nsta_crit, m_J, NStrF_crit).getRangeAddress
                                                        acell = s_Sheet.getCellByPosition(0, NStrF + 1).getCellAddress

                                                        s_Sheet.CopyRange(acell, arange)
                                                    End If

                                                    ' Continuing the example: one row is inserted at 8
                                                    ' and detail row 5 is copied there, giving nsta_crit
                                                    ' = 8 and NStrF_crit = 7 + 0 + 1 = 8.
                                                    nsta_crit = NStrF + 1
                                                    NStrF_crit = NStrF + NStarF_crit + 1
                                                End If

                                            Else

                                                ' When this is not yet the last detail row, the
                                                ' detail block is duplicated right below itself and
                                                ' both detail pointers move down by its height.
                                                ' Example: detail block 5..5 gets one row inserted
                                                ' at 6 and copied, so nsta_crit = NStrF_crit = 6.
                                                For jhh = nsta_crit To NStrF_crit

                                                    If ToExcel Then
                                                        BuRes.ActiveSheet.rows(NStrF_crit + 1).Insert()
                                                    Else
                                                        ash = s_Sheet.getCellRangeByPosition(0, NStrF_crit + 1, m_J, NStrF_crit + 1).getRangeAddress
                                                        s_Sheet.InsertCells(ash, 3)

                                                    End If

                                                Next jhh ' end for jhh

                                                'copy и paste
                                                If ToExcel Then
                                                    BuRes.ActiveSheet.rows(nsta_crit.ToString.Trim + ":" + NStrF_crit.ToString.Trim).copy()
                                                    BuRes.ActiveSheet.cells(NStrF_crit + 1, 1).select()
                                                    BuRes.ActiveSheet.paste()
                                                Else

                                                    arange = s_Sheet.getCellRangeByPosition(0, nsta_crit, m_J, NStrF_crit).getRangeAddress
                                                    acell = s_Sheet.getCellByPosition(0, NStrF_crit + 1).getCellAddress

                                                    s_Sheet.CopyRange(acell, arange)

                                                End If

                                                nsta_crit = nsta_crit + NStarF_crit + 1
                                                NStrF_crit = NStrF_crit + NStarF_crit + 1

                                            End If


                                        Next strow ' перебираем найденные строки

                                    Else ' стирание
                                        'заполнить все пустое
                                        For i1 = 0 To nWidthz1
                                            ' No detail rows for this master row: the bound detail
                                            ' cells are blanked, so the block stays as an empty
                                            ' detail line. The same master-then-detail copy as
                                            ' above follows unless this is the last master row.
                                            If Arr_Z11(i1, 1) = "1" Then
                                                Try
                                                    If ToExcel Then
                                                        BuRes.ActiveSheet.Cells(nsta_crit + CInt(Arr_Z11(i1, 2)), CInt(Arr_Z11(i1, 3))).value = ""
                                                    Else
                                                        SetCellValue(s_Sheet, CInt(Arr_Z11(i1, 3)), nsta_crit + CInt(Arr_Z11(i1, 2)), "")
                                                    End If


                                                Catch ex As Exception
                                                End Try
                                            End If
                                        Next i1

                                        ' Leaving here on the last master row skips the progress
                                        ' and cancel check at the end of the loop body. The
                                        ' ReportProgress(100) after the loop still runs.
                                        If ihh = ds.Tables(N_Table).Rows.Count - 1 Then Exit For

                                        For jhh = nsta To NStrF

                                            If ToExcel Then
                                                BuRes.ActiveSheet.rows(NStrF_crit + 1).Insert()
                                            Else
                                                ash = s_Sheet.getCellRangeByPosition(0, NStrF_crit + 1, m_J, NStrF_crit + 1).getRangeAddress
                                                s_Sheet.InsertCells(ash, 3)

                                            End If

                                        Next jhh ' end for jhh

                                        'copy и paste
                                        If ToExcel Then
                                            BuRes.ActiveSheet.rows(nsta.ToString.Trim + ":" + NStrF.ToString.Trim).copy()
                                            BuRes.ActiveSheet.cells(NStrF_crit + 1, 1).select()
                                            BuRes.ActiveSheet.paste()
                                        Else

                                            arange = s_Sheet.getCellRangeByPosition(0, nsta, m_J, NStrF).getRangeAddress
                                            acell = s_Sheet.getCellByPosition(0, NStrF_crit + 1).getCellAddress

                                            s_Sheet.CopyRange(acell, arange)
                                        End If

                                        ' NStrF - nsta always equals NStarF, so nsta = NStrF only
                                        ' when NStarF is 0. Both branches therefore give
                                        ' NStrF_crit + 1.
                                        If nsta = NStrF Then
                                            nsta = NStrF_crit + NStarF + 1
                                        Else
                                            nsta = NStrF_crit + 1
                                        End If
                                        NStrF = nsta + NStarF

                                        For jhh = nsta_crit To NStrF_crit

                                            If ToExcel Then
                                                BuRes.ActiveSheet.rows(NStrF + 1).Insert()
                                            Else
                                                ash = s_Sheet.getCellRangeByPosition(0, NStrF + 1, m_J, NStrF + 1).getRangeAddress
                                                s_Sheet.InsertCells(ash, 3)

                                            End If

                                        Next jhh ' end for jhh

                                        'copy и paste
                                        If ToExcel Then
                                            BuRes.ActiveSheet.rows(nsta_crit.ToString.Trim + ":" + NStrF_crit.ToString.Trim).copy()
                                            BuRes.ActiveSheet.cells(NStrF + 1, 1).select()
                                            BuRes.ActiveSheet.paste()
                                        Else

                                            arange = s_Sheet.getCellRangeByPosition(0, nsta_crit, m_J, NStrF_crit).getRangeAddress
                                            acell = s_Sheet.getCellByPosition(0, NStrF + 1).getCellAddress

                                            s_Sheet.CopyRange(acell, arange)
                                        End If

                                        ' The next detail block starts right after the new master
                                        ' block and spans NStarF_crit + 1 rows, as in the branch
                                        ' with found rows.
                                        nsta_crit = NStrF + 1
                                        NStrF_crit = NStrF + NStarF_crit + 1

                                    End If

                                Else

                                    ' Without a detail block, nothing is inserted after the last
                                    ' master row, so no unfilled template copy is left behind.
                                    If ihh = ds.Tables(N_Table).Rows.Count - 1 Then Exit For

                                    ' The master block is duplicated right below itself. Example:
                                    ' block 3..4 (NStarF = 1) gets two rows inserted at 5, rows
                                    ' 3:4 are copied to 5, and nsta and NStrF move to 5 and 6.
                                    For jhh = nsta To NStrF

                                        If ToExcel Then
                                            BuRes.ActiveSheet.rows(NStrF + 1).Insert()
                                        Else
                                            ash = s_Sheet.getCellRangeByPosition(0, NStrF + 1, m_J, NStrF + 1).getRangeAddress
                                            s_Sheet.InsertCells(ash, 3)

                                        End If

                                    Next jhh ' end for jhh

                                    'copy и paste
                                    If ToExcel Then
                                        BuRes.ActiveSheet.rows(nsta.ToString.Trim + ":" + NStrF.ToString.Trim).copy()
                                        BuRes.ActiveSheet.cells(NStrF + 1, 1).select()
                                        BuRes.ActiveSheet.paste()
                                    Else

                                        arange = s_Sheet.getCellRangeByPosition(0, nsta, m_J, NStrF).getRangeAddress
                                        acell = s_Sheet.getCellByPosition(0, NStrF + 1).getCellAddress

                                        s_Sheet.CopyRange(acell, arange)
                                    End If

                                    nsta = nsta + NStarF + 1
                                    NStrF = NStrF + NStarF + 1

                                End If 'crit

                                pr1 = pr1 + 1
                                ' pr4 maps the rows done onto 0..90. Example: pr3 = 45 gives pr3 /
                                ' 90 = 0.5, so after the first row pr4 = 2. Because pr2 rises by
                                ' only 1 per row, 11 is reported, and with fewer than 90 rows the
                                ' bar trails the real share.
                                pr4 = Math.Round(pr1 / (pr3 / 90), 0)
                                If 10 + pr4 > pr2 Then
                                    pr2 = pr2 + 1
                                    ' Keeps every value passed to ReportProgress within 100.
                                    If pr2 <= 100 Then
                                        worker.ReportProgress(pr2)
                                    Else
                                        worker.ReportProgress(100)
                                    End If
                                End If
                                ' Cancellation is checked only between master rows. The sheet
                                ' keeps what was written so far, and the application is still
                                ' shown below.
                                If worker.CancellationPending Then
                                    e.Cancel = True
                                    Exit For
                                End If
                            Next ihh

                            worker.ReportProgress(100)
                            If ToExcel Then
                                'ставим точку якорь
                                Try
                                    ' Selecting and copying A1 leaves A1 as the selection and the
                                    ' clipboard source, in place of the last pasted block.
                                    BuRes.ActiveSheet.cells(1, 1).select()
                                    BuRes.ActiveSheet.cells(1, 1).copy()

                                Catch ex As Exception
                                    MsgBox(ex.Message)
                                End Try
                            End If

                        Else

                            ' No master placeholder was found in the scanned area, so a warning
                            ' (style 48) is shown and nothing is filled.
                            MsgBox(sMsgBoxErr3_1, 48)

                        End If

                    Catch ex As Exception
                        ' Reached when the sheet is not found, or when a call outside the inner
                        ' handlers fails during filling.
                        MsgBox(sMsgBoxErr3, 16)
                    End Try
                Catch ex As Exception
                    ' Reached when the template cannot be opened.
                    MsgBox(sMsgBoxErr2, 16)
                End Try

                If ToExcel Then
                    ' Alerts come back on and Excel is made visible with the filled workbook.
                    ' Releasing the COM reference and running GC.Collect drops this thread's hold
                    ' on Excel, while Excel itself stays open.
                    BuRes.DisplayAlerts = True
                    BuRes.Visible = True
                    If Marshal.IsComObject(BuRes) Then Marshal.ReleaseComObject(BuRes)
                    BuRes = Nothing
                    GC.Collect()
                Else
                    ' The document was loaded hidden, so its window is shown here. If loading
                    ' failed, BuDoc is Nothing and nothing is shown.
                    If Not BuDoc Is Nothing Then BuDoc.getCurrentController.getFrame.getContainerWindow.setVisible(True)

                    ' Only the references are dropped; the document itself stays open.
                    s_Sheet = Nothing
                    BuDoc = Nothing
                    StarDesktop = Nothing
                    BuRes = Nothing
                    ash = Nothing
                    arange = Nothing
                    acell = Nothing
                End If

            Else 'не удалось создать переменные

                MsgBox(sMsgBoxErr1, 16)

            End If

        Catch ex As Exception

            MsgBox(sMsgBoxErr1, 16)

        End Try

        ' Puts back the culture saved before the Excel calls. This runs after both the normal path
        ' and the error handlers above.
        If CultureChanged = True Then
            Thread.CurrentThread.CurrentCulture = currentthread
        End If


    End Sub

End Class
