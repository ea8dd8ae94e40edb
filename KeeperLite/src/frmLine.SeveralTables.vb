' Fills a spreadsheet template with rows from up to five DataSet tables and runs as
' BackgroundWorker work, reporting progress from 3 to 100. It drives either Excel through COM
' automation or a com.sun.star UNO service manager, chosen by ToExcel, and uses 1-based (row,
' column) cells for Excel and 0-based (column, row) positions for UNO. The template is opened and
' a first scan swaps fixed cell texts for values from Arr_Z. A second scan finds cells whose text
' equals a column name; that marks each table's section (first to last matched row) and each
' column's row offset and column. Each table's rows are then written into its section, main table
' first and then the subordinate tables in order, and the section is copied below itself once per
' extra row while the sections lying further down are moved by the same amount.
Imports System.IO
Imports System.Threading
Imports System.Globalization

Partial Public Class frmLine
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp carries every input. N_Table is the main table, N_Table1 to N_Table4 are optional
    ''' subordinate tables where an empty string means none, m_I/m_J and m_I1/m_J1 bound the two
    ''' scans, and Arr_Z holds the fixed replacements. The only use of worker is ReportProgress; e
    ''' is not read.
    ''' </summary>
    Private Sub Do_At_Excel2(ByVal pp As At_ExcelPar, ByVal worker As System.ComponentModel.BackgroundWorker, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim Name_Xlt As String = pp.Name_Xlt 'име на дох.шаблон
        Dim Name_Sheet As String = pp.Name_Sheet ' име на целевият лист
        ' Only this copy is read from here on, so later changes to pp.Ds do not affect the values
        ' written.
        Dim ds As DataSet = pp.Ds.Copy()  'Dataseta
        Dim N_Table1 As String = pp.N_Table  'Името на главната таблица селектирана
        ' Z_I and Z_J are the inclusive last row and column of the marker scan. In Excel the scan
        ' starts at 1 and in UNO at 0, so a bound of 3 covers rows 1 to 3 in Excel but rows 0 to 3
        ' in UNO.
        Dim Z_I As Integer = pp.m_I
        Dim Z_J As Integer = pp.m_J
        Dim bVisible As Boolean = pp.vis

        ' K_I and K_J are the inclusive last row and column of the first, fixed-replacement scan.
        ' They start from the same base as Z_I and Z_J.
        Dim K_I As Integer = pp.m_I1
        Dim K_J As Integer = pp.m_J1
        ' Arr_Z rows hold a cell text to look for in column 0 and its replacement in column 2. Row
        ' Arr_Full is the highest row read, and the first row with an empty key ends the lookup.
        Dim Arr_Z(,) As String = pp.Arr_Z.Clone()
        Dim Arr_Full As Integer = pp.m_Arr_Z
        Dim OpenUserXlt As Boolean = pp.OpenUserXlt
        Dim ff As Form = pp.ff

        ' An empty name turns off every step for that subordinate table: column listing, marker
        ' scan, filling and row shifting.
        Dim N_Table2 As String = pp.N_Table1
        Dim N_Table3 As String = pp.N_Table2
        Dim N_Table4 As String = pp.N_Table3
        Dim N_Table5 As String = pp.N_Table4

        Dim ExcelApp As Object
        Dim oDesktop As Object = Nothing
        Dim EOsheet As Object = Nothing
        Dim oDoc2 As Object = Nothing
        Dim cellAddress As Object
        Dim rangeAddress As Object
        Dim cellAddress1 As Object

        ' The message texts come from the ps8 to ps12 fields. NotInstalTemp is built here from the
        ' template name as passed in, before any .xlt to .ots swap below.
        Dim Err_NoExcel As String = ps8
        Dim SheetNotExits As String = ps9
        Dim NotInstalTemp As String = ps10 & Name_Xlt.Trim() & ps12
        Dim NoudalXlStr As String = ps11

        ' att holds the two load properties passed to loadComponentFromUrl in the UNO branch.
        Dim att(1) As Object
        Dim Nameur As String = ""

        ' TabVert is a section's height minus one, the last row minus the first row. Each
        ' duplicated row moves things down by TabVert + 1.
        Dim TabVert As Integer

        Dim k As Integer
        Dim kk As Integer
        Dim m_I As Integer
        Dim m_J As Integer

        ' Each column bound is Columns.Count - 1. A name absent from ds leaves Tables(name) as
        ' Nothing and throws here, before the Try below, so the exception leaves this method.
        Dim Kol_Kol As Integer = ds.Tables(N_Table1).Columns.Count - 1  'Брой на колоните на главната таблица
        Dim Kol_Kol2 As Integer = 0
        If N_Table2 <> "" Then
            Kol_Kol2 = ds.Tables(N_Table2).Columns.Count - 1  'Брой на колоните на 1-ва подчинена таблица
        End If

        Dim Kol_Kol3 As Integer = 0
        If N_Table3 <> "" Then
            Kol_Kol3 = ds.Tables(N_Table3).Columns.Count - 1  'Брой на колоните на 2-ра подчинена таблица
        End If

        Dim Kol_Kol4 As Integer = 0
        If N_Table4 <> "" Then
            Kol_Kol4 = ds.Tables(N_Table4).Columns.Count - 1  'Брой на колоните на 3-та подчинена таблица
        End If

        Dim Kol_Kol5 As Integer = 0
        If N_Table5 <> "" Then
            Kol_Kol5 = ds.Tables(N_Table5).Columns.Count - 1  'Брой на колоните на 4-та подчинена таблица
        End If

        ' Per column, index 0 is the column name, 1 is "1" once a cell with that name is found
        ' ("0" before), 2 is the row offset from the section's first row, and 3 is the column
        ' where the name was found.
        Dim Arr_Name_Col1(Kol_Kol, 4) As String 'Запис на имената на колони на главна табл. селект-на
        Dim Arr_Name_Col2(Kol_Kol2, 4) As String 'Запис на имената на колони на 1-ва подчинена табл. селект-на
        Dim Arr_Name_Col3(Kol_Kol3, 4) As String 'Запис на имената на колони на 2-ра подчинена табл. селект-на
        Dim Arr_Name_Col4(Kol_Kol4, 4) As String 'Запис на имената на колони на 3-та подчинена табл. селект-на
        Dim Arr_Name_Col5(Kol_Kol5, 4) As String 'Запис на имената на колони на 4-та подчинена табл. селект-на

        ' Every column starts unmatched, so the marker scan can assign it at most one cell.
        For j = 0 To ds.Tables(N_Table1).Columns.Count - 1 'Прехвърляне на имената на колони на глaвната таблица от ds в масива за работа
            Arr_Name_Col1(j, 0) = ds.Tables(N_Table1).Columns(j).ColumnName
            Arr_Name_Col1(j, 1) = "0"
        Next
        If N_Table2 <> "" Then
            For j = 0 To ds.Tables(N_Table2).Columns.Count - 1
                Arr_Name_Col2(j, 0) = ds.Tables(N_Table2).Columns(j).ColumnName
                Arr_Name_Col2(j, 1) = "0"
            Next
        End If
        If N_Table3 <> "" Then
            For j = 0 To ds.Tables(N_Table3).Columns.Count - 1
                Arr_Name_Col3(j, 0) = ds.Tables(N_Table3).Columns(j).ColumnName
                Arr_Name_Col3(j, 1) = "0"
            Next
        End If
        If N_Table4 <> "" Then
            For j = 0 To ds.Tables(N_Table4).Columns.Count - 1
                Arr_Name_Col4(j, 0) = ds.Tables(N_Table4).Columns(j).ColumnName
                Arr_Name_Col4(j, 1) = "0"
            Next
        End If

        If N_Table5 <> "" Then
            For j = 0 To ds.Tables(N_Table5).Columns.Count - 1
                Arr_Name_Col5(j, 0) = ds.Tables(N_Table5).Columns(j).ColumnName
                Arr_Name_Col5(j, 1) = "0"
            Next
        End If

        k = 0
        ' ChangeCult records whether the thread culture was switched, so that only then is the
        ' saved culture put back at the end.
        Dim ChangeCult As Boolean = False
        Dim ChangeCultureInfo As CultureInfo = Nothing
        ' The culture is saved before any COM call, because the DisplayAlerts retry below may
        ' switch it.
        If ToExcel Then
            ChangeCultureInfo = Thread.CurrentThread.CurrentCulture
        End If
        Try

            If ToExcel Then
                ' Excel is created through its ProgID. The UNO path needs the service manager
                ' first and then a desktop object from it.
                ExcelApp = CreateObject("Excel.Application")
            Else
                ExcelApp = CreateObject("com.sun.star.ServiceManager")
                oDesktop = ExcelApp.CreateInstance("com.sun.star.frame.DeskTop")
            End If

            ' The Else branch at the end covers CreateObject returning Nothing. A COM class that
            ' cannot be created throws instead and reaches the outer Catch.
            If Not ExcelApp Is Nothing Then
                If ToExcel Then
                    Try
                        ' Alerts are turned off so prompts from opening the template and from the
                        ' row insert and paste steps don't stop automation.
                        ExcelApp.DisplayAlerts = False
                    Catch ex As Exception
                        Try
                            ' If the first call fails, the thread culture is set to en-US and the
                            ' call is retried once. ChangeCult makes sure the culture is restored
                            ' after the Try.
                            Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                            ChangeCult = True
                            ExcelApp.DisplayAlerts = False
                        Catch exp As Exception
                            ' Failure of the retry only shows the error and the Err_NoExcel text;
                            ' the template is still opened after it.
                            MsgBox(exp.Message)
                            MsgBox(Err_NoExcel, MsgBoxStyle.Critical)
                        End Try
                    End Try

                    ' With bVisible the user watches Excel during the fill. Cleanup makes Excel
                    ' visible in every Excel case.
                    If bVisible Then
                        ExcelApp.Visible = True
                    End If
                Else
                    ' The UNO branch asks the service manager for a desktop again, and oDoc2 is
                    ' loaded from this second object.
                    oDesktop = ExcelApp.CreateInstance("com.sun.star.frame.Desktop")
                End If
                Try
                    ' OpenUserXlt selects UserXLT_Dir over XLT_Dir; apart from the folder, both
                    ' branches run the same steps.
                    If OpenUserXlt Then         'Ако се взема потребителския шаблон

                        If ToExcel Then
                            ' UpdateLinks is passed as 3 when opening; the new workbook becomes
                            ' the one ActiveSheet refers to.
                            ExcelApp.Workbooks.Open(fileName:=UserXLT_Dir & "\" & Name_Xlt.Trim, UpdateLinks:=3)
                        Else
                            ' For UNO only: if the .xlt file is missing, the .ots name is loaded
                            ' instead. File.Exists is not checked again, so a missing .ots fails
                            ' in loadComponentFromUrl and ends at NotInstalTemp.
                            If Not File.Exists(UserXLT_Dir & "\" & Name_Xlt.Trim) Then
                                Name_Xlt = Name_Xlt.Replace(".xlt", ".ots")
                            End If
                            Nameur = FileNameToURL(UserXLT_Dir & "\" & Name_Xlt.Trim)
                            ' AsTemplate opens an untitled document based on the file, and Hidden
                            ' keeps its window closed until cleanup makes the frame visible.
                            att(0) = MakePropertyValue("AsTemplate", True)
                            att(1) = MakePropertyValue("Hidden", True)
                            oDoc2 = oDesktop.loadComponentFromUrl(Nameur, "_blank", 0, att)
                        End If
                    Else
                        If ToExcel Then
                            ExcelApp.Workbooks.Open(fileName:=XLT_Dir & "\" & Name_Xlt.Trim, UpdateLinks:=3)
                        Else
                            If Not File.Exists(XLT_Dir & "\" & Name_Xlt.Trim) Then
                                Name_Xlt = Name_Xlt.Replace(".xlt", ".ots")
                            End If

                            Nameur = FileNameToURL(XLT_Dir & "\" & Name_Xlt.Trim)
                            att(0) = MakePropertyValue("AsTemplate", True)
                            att(1) = MakePropertyValue("Hidden", True)

                            oDoc2 = oDesktop.loadComponentFromUrl(Nameur, "_blank", 0, att)
                        End If
                    End If
                    worker.ReportProgress(3)
                    If ToExcel Then
                        Try
                            ' The Currencytext add-in is installed, or turned off and on again if
                            ' already installed. Any failure, including a missing add-in, is
                            ' ignored.
                            If ExcelApp.AddIns("Currencytext").Installed = False Then
                                ExcelApp.AddIns("Currencytext").Installed = True
                            Else
                                ExcelApp.AddIns("Currencytext").Installed = False
                                ExcelApp.AddIns("Currencytext").Installed = True
                            End If

                        Catch expAddin As Exception

                        End Try
                    End If

                    ' Any exception in this block, including failures while filling, ends at the
                    ' SheetNotExits message, so that message is not limited to a missing sheet.
                    Try
                        If ToExcel Then
                            ' Selecting the named sheet makes every later ActiveSheet call work on
                            ' it. The UNO side instead keeps the sheet object in EOsheet.
                            ExcelApp.Sheets(Name_Sheet.Trim).select
                        Else
                            EOsheet = oDoc2.getSheets().getByname(Name_Sheet.Trim)
                        End If
                        Dim dp As String = ""
                        Try
                            If ToExcel Then
                                ' Cell bases differ. Excel Cells(row, column) starts at 1, while
                                ' UNO GetCellByPosition(column, row) starts at 0 and takes its
                                ' arguments the other way round.
                                m_I = 1
                            Else
                                m_I = 0
                            End If

                            ' First pass: each cell's text is looked up in Arr_Z and replaced in
                            ' place. This happens before the marker scan, so a replacement text
                            ' equal to a column name becomes a marker.
                            Do Until m_I > K_I
                                If ToExcel Then
                                    m_J = 1
                                Else
                                    m_J = 0
                                End If
                                Do Until m_J > K_J
                                    Try
                                        If ToExcel Then
                                            ' Late binding turns the cell value into a String. An
                                            ' empty Excel cell gives Nothing, which compares equal
                                            ' to "" in VB.
                                            dp = ExcelApp.ActiveSheet.Cells(m_I, m_J).value
                                        Else
                                            dp = EOsheet.GetCellByPosition(m_J, m_I).string
                                        End If

                                    Catch exep As Exception
                                        ' A read that throws, such as a value that cannot become a
                                        ' String, is treated as an empty cell.
                                        dp = ""
                                    End Try
                                    ' The first matching key wins and the rest of Arr_Z is skipped
                                    ' for that cell. Write errors are ignored, and the cell keeps
                                    ' its text.
                                    For kk = 0 To Arr_Full
                                        If Arr_Z(kk, 0) = "" Then Exit For
                                        If dp = Arr_Z(kk, 0) Then
                                            Try
                                                If ToExcel Then
                                                    ExcelApp.ActiveSheet.Cells(m_I, m_J).value = Arr_Z(kk, 2)
                                                Else
                                                    SetCellValue(EOsheet, m_J, m_I, Arr_Z(kk, 2))
                                                End If
                                            Catch exp As Exception

                                            End Try
                                            Exit For
                                        End If
                                    Next

                                    m_J = m_J + 1
                                Loop
                                m_I = m_I + 1
                            Loop
                        Catch ex As Exception

                        End Try
                        ' The whole first scan shares one Try, so an error outside the per-cell
                        ' Try ends the scan early and progress still goes on to 5.
                        worker.ReportProgress(5)

                        ' flg_i, flg_j, flg_k, flg_l and flg_w turn True when the main table or
                        ' the first to fourth subordinate table gets its first marker. They decide
                        ' which tables are filled and whether the run counts as found.
                        Dim flg_i As Boolean = False 'Промяна за 1-ва таблица
                        Dim flg_i2 As Boolean = False
                        Dim flg_j As Boolean = False
                        Dim flg_j2 As Boolean = False
                        Dim flg_k As Boolean = False
                        Dim flg_k2 As Boolean = False
                        Dim flg_l As Boolean = False
                        Dim flg_l2 As Boolean = False
                        Dim flg_w As Boolean = False
                        Dim flg_w2 As Boolean = False
                        ' For each table, i_z is the row of its first marker and In_a the row of
                        ' its latest marker. Since rows are scanned downward, they end as the
                        ' section's top and bottom rows.
                        Dim i_z1 As Integer = 0
                        Dim In_a1 As Integer = 0
                        Dim i_z2 As Integer = 0
                        Dim In_a2 As Integer = 0
                        Dim i_z3 As Integer = 0
                        Dim In_a3 As Integer = 0
                        Dim i_z4 As Integer = 0
                        Dim In_a4 As Integer = 0
                        Dim i_z5 As Integer = 0
                        Dim In_a5 As Integer = 0

                        ' Second pass over the marker area, row by row and left to right, with the
                        ' same base rules as the first scan.
                        If ToExcel Then
                            m_I = 1
                        Else
                            m_I = 0
                        End If

                        'За всяка клетка от Excel 

                        Do Until m_I > Z_I   'От първия ред до последния на Excela 
                            If ToExcel Then
                                m_J = 1
                            Else
                                m_J = 0
                            End If
                            Do Until m_J > Z_J   'От първия stulb до последния на Excela  
                                ' These per-cell flags are reset for every cell.
                                flg_i2 = False
                                flg_j2 = False
                                flg_k2 = False
                                flg_l2 = False
                                flg_w2 = False
                                Try
                                    If ToExcel Then
                                        dp = ExcelApp.ActiveSheet.Cells(m_I, m_J).value
                                    Else
                                        dp = EOsheet.GetCellByPosition(m_J, m_I).string
                                    End If

                                Catch exep As Exception
                                    dp = ""

                                End Try

                                ' One cell can mark a column in several tables, but within a table
                                ' only the first still-unmatched column with that name takes it.
                                For k = 0 To Kol_Kol
                                    ' Columns already found are skipped, so if a name occurs twice
                                    ' only its first cell in scan order is used.
                                    If Arr_Name_Col1(k, 1) = "1" Then
                                        Continue For
                                    End If
                                    If dp = Arr_Name_Col1(k, 0) Then
                                        flg_i2 = True 'Има поне 1 съвпадение
                                        If Not flg_i Then
                                            ' The first marker of a table fixes its section top.
                                            ' Every later offset is measured from this row.
                                            i_z1 = m_I
                                            flg_i = True
                                        End If
                                        In_a1 = m_I
                                        Arr_Name_Col1(k, 1) = "1" 'Има поне 1 съвпадение бе. 
                                        ' The offset is kept as text in the string array and
                                        ' turned back with CInt when writing. For example, top row
                                        ' 5 and a marker at row 7 give "2".
                                        Arr_Name_Col1(k, 2) = (m_I - i_z1).ToString 'Пазя разстояние от първия ред на секцията до теков ред
                                        Arr_Name_Col1(k, 3) = m_J.ToString
                                        Exit For

                                    End If
                                Next

                                ' Subordinate tables repeat the main-table matching with their own
                                ' arrays, flags and section rows.
                                If N_Table2 <> "" Then
                                    For k = 0 To Kol_Kol2
                                        If Arr_Name_Col2(k, 1) = "1" Then
                                            Continue For
                                        End If
                                        If dp = Arr_Name_Col2(k, 0) Then
                                            flg_j2 = True
                                            If Not flg_j Then
                                                i_z2 = m_I
                                                flg_j = True
                                            End If
                                            In_a2 = m_I
                                            Arr_Name_Col2(k, 1) = "1"
                                            Arr_Name_Col2(k, 2) = (m_I - i_z2).ToString 'Пазя разстоянието до началния ред на секцията
                                            Arr_Name_Col2(k, 3) = m_J.ToString
                                            Exit For
                                        End If
                                    Next
                                End If

                                If N_Table3 <> "" Then
                                    For k = 0 To Kol_Kol3
                                        If Arr_Name_Col3(k, 1) = "1" Then
                                            Continue For
                                        End If
                                        If dp = Arr_Name_Col3(k, 0) Then
                                            flg_k2 = True
                                            If Not flg_k Then
                                                i_z3 = m_I
                                                flg_k = True
                                            End If
                                            In_a3 = m_I
                                            Arr_Name_Col3(k, 1) = "1"
                                            Arr_Name_Col3(k, 2) = (m_I - i_z3).ToString 'Пазя разстоянието до началния ред на секцията
                                            Arr_Name_Col3(k, 3) = m_J.ToString
                                            Exit For
                                        End If
                                    Next
                                End If

                                If N_Table4 <> "" Then
                                    For k = 0 To Kol_Kol4
                                        If Arr_Name_Col4(k, 1) = "1" Then
                                            Continue For
                                        End If
                                        If dp = Arr_Name_Col4(k, 0) Then
                                            flg_l2 = True
                                            If Not flg_l Then
                                                i_z4 = m_I
                                                flg_l = True
                                            End If
                                            In_a4 = m_I
                                            Arr_Name_Col4(k, 1) = "1"
                                            Arr_Name_Col4(k, 2) = (m_I - i_z4).ToString 'Пазя разстоянието до началния ред на секцията
                                            Arr_Name_Col4(k, 3) = m_J.ToString
                                            Exit For
                                        End If
                                    Next
                                End If

                                If N_Table5 <> "" Then
                                    For k = 0 To Kol_Kol5
                                        If Arr_Name_Col5(k, 1) = "1" Then
                                            Continue For
                                        End If
                                        If dp = Arr_Name_Col5(k, 0) Then
                                            flg_w2 = True
                                            If Not flg_w Then
                                                i_z5 = m_I
                                                flg_w = True
                                            End If
                                            In_a5 = m_I
                                            Arr_Name_Col5(k, 1) = "1"
                                            Arr_Name_Col5(k, 2) = (m_I - i_z5).ToString 'Пазя разстоянието до началния ред на секцията
                                            Arr_Name_Col5(k, 3) = m_J.ToString
                                            Exit For
                                        End If
                                    Next
                                End If

                                'Проверка за съвпадения в Excela и БД

                                m_J = m_J + 1
                            Loop
                            m_I = m_I + 1
                        Loop  'Обхващане на цял Excel
                        worker.ReportProgress(10)
                        '{{Главна таблица}}
                        If flg_i Then 'Ако има съвпадение за секция на главната таблица, тогава..

                            ' Example: markers on Excel rows 5 and 6 give i_z1 = 5, In_a1 = 6 and
                            ' TabVert = 1, so each data row takes a two-row block.
                            TabVert = In_a1 - i_z1 'Брой на редовете на 1-ва Таблица
                            ' Each data row is written into the current block. A block is copied
                            ' down for every row except the last, so n rows give n blocks.
                            For kk = 0 To ds.Tables(N_Table1).Rows.Count - 1    ' От броят редове на 1-ва Таблица от датасета
                                For k = 0 To Kol_Kol 'От Nom na kolone  на 1-ва до последна колона основната таблица 

                                    If Arr_Name_Col1(k, 1) = "1" Then
                                        Try
                                            If ToExcel Then
                                                ' The cell is the section top plus the column's
                                                ' offset, in the column where its marker was found.
                                                ' Only matched columns are written, and write errors
                                                ' are ignored one cell at a time.
                                                ExcelApp.ActiveSheet.Cells(i_z1 + CInt(Arr_Name_Col1(k, 2)), CInt(Arr_Name_Col1(k, 3))).value = ds.Tables(N_Table1).Rows(kk)(Arr_Name_Col1(k, 0))
                                            Else
                                                SetCellValue(EOsheet, CInt(Arr_Name_Col1(k, 3)), i_z1 + CInt(Arr_Name_Col1(k, 2)), ds.Tables(N_Table1).Rows(kk)(Arr_Name_Col1(k, 0)))
                                            End If
                                        Catch exp As Exception
                                        End Try

                                    End If
                                Next
                                ' The last row stays in the current block and no copy is added
                                ' below it. When the table has no rows the loop does not run and
                                ' the main markers stay as they are.
                                If kk = ds.Tables(N_Table1).Rows.Count - 1 Then
                                    Exit For
                                End If
                                ' The loop runs TabVert + 1 times, and each pass inserts one empty
                                ' row directly below the section. Together they make room for one
                                ' copy of the block.
                                For p = i_z1 To In_a1
                                    If ToExcel Then
                                        ExcelApp.ActiveSheet.rows(In_a1 + 1).Insert()
                                    Else
                                        ' The UNO insert covers columns 0 to Z_J of the row below
                                        ' the section, passing 3 as the insert mode.
                                        cellAddress = EOsheet.getCellRangeByPosition(0, In_a1 + 1, Z_J, In_a1 + 1).getRangeAddress()
                                        EOsheet.InsertCells(cellAddress, 3)
                                    End If
                                Next

                                If ToExcel Then
                                    ' The block, which already holds the row just written, is
                                    ' copied into the new rows. The next data row overwrites the
                                    ' matched cells, while unmatched cells keep their template
                                    ' content. In the example the copy goes from rows 5:6 to row
                                    ' 7.
                                    ExcelApp.ActiveSheet.rows(i_z1.ToString.Trim() + ":" + In_a1.ToString.Trim()).copy()
                                    ExcelApp.ActiveSheet.cells(In_a1 + 1, 1).select()
                                    ExcelApp.ActiveSheet.paste()
                                Else
                                    ' The UNO copy takes columns 0 to Z_J of the section rows and
                                    ' places them at column 0 of the first inserted row.
                                    rangeAddress = EOsheet.getCellRangeByPosition(0, i_z1, Z_J, In_a1).getRangeAddress()
                                    cellAddress1 = EOsheet.getCellByPosition(0, In_a1 + 1).getCellAddress()
                                    EOsheet.CopyRange(cellAddress1, rangeAddress)
                                End If

                                ' The section moves onto the copy. In the example it goes from 5
                                ' to 6 to 7 to 8.
                                i_z1 = i_z1 + TabVert + 1 'Пренареждане за нов ред като се отсрани кода, че процедерира само за първоя цикъл
                                In_a1 = In_a1 + TabVert + 1 'Пренареждане за нов ред като се отсрани кода, че процедерира само за първоя цикъл
                                ' Sections starting at or below the new top row are moved down by
                                ' the same amount. In the example a subordinate section first at
                                ' row 8 is moved to 10, and one at row 7 to 9.
                                If (N_Table2 <> "") And (i_z2 >= i_z1) Then
                                    i_z2 = i_z2 + TabVert + 1
                                    In_a2 = In_a2 + TabVert + 1
                                End If
                                If (N_Table3 <> "") And (i_z3 >= i_z1) Then
                                    i_z3 = i_z3 + TabVert + 1
                                    In_a3 = In_a3 + TabVert + 1
                                End If
                                If (N_Table4 <> "") And (i_z4 >= i_z1) Then
                                    i_z4 = i_z4 + TabVert + 1
                                    In_a4 = In_a4 + TabVert + 1
                                End If
                                If (N_Table5 <> "") And (i_z5 >= i_z1) Then
                                    i_z5 = i_z5 + TabVert + 1
                                    In_a5 = In_a5 + TabVert + 1
                                End If
                            Next
                        End If
                        worker.ReportProgress(28)
                        '{{ 1-ви Под.Таблица}}

                        If (N_Table2 <> "") And flg_j Then
                            ' Subordinate sections are measured now, after any shifting done by
                            ' earlier tables, so TabVert reflects their current rows.
                            TabVert = In_a2 - i_z2
                            ' With no rows, the marker cells of this table are cleared so the
                            ' column names do not stay in the output. The main table has no such
                            ' step.
                            If ds.Tables(N_Table2).Rows.Count = 0 Then
                                For k = 0 To Kol_Kol2
                                    If Arr_Name_Col2(k, 1) = "1" Then
                                        Try
                                            If ToExcel Then
                                                ExcelApp.ActiveSheet.Cells(i_z2 + CInt(Arr_Name_Col2(k, 2)), CInt(Arr_Name_Col2(k, 3))).value = ""
                                            Else
                                                SetCellValue(EOsheet, CInt(Arr_Name_Col2(k, 3)), i_z2 + CInt(Arr_Name_Col2(k, 2)), "")
                                            End If
                                        Catch exp As Exception
                                        End Try

                                    End If
                                Next
                            End If
                            ' Filling, inserting, copying and shifting follow the main-table
                            ' steps, using this table's section rows.
                            For kk = 0 To ds.Tables(N_Table2).Rows.Count - 1
                                For k = 0 To Kol_Kol2

                                    If Arr_Name_Col2(k, 1) = "1" Then
                                        Try
                                            If ToExcel Then
                                                ExcelApp.ActiveSheet.Cells(i_z2 + CInt(Arr_Name_Col2(k, 2)), CInt(Arr_Name_Col2(k, 3))).value = ds.Tables(N_Table2).Rows(kk)(Arr_Name_Col2(k, 0))
                                            Else
                                                SetCellValue(EOsheet, CInt(Arr_Name_Col2(k, 3)), i_z2 + CInt(Arr_Name_Col2(k, 2)), ds.Tables(N_Table2).Rows(kk)(Arr_Name_Col2(k, 0)))
                                            End If
                                        Catch exp As Exception
                                        End Try

                                    End If

                                Next
                                If kk = ds.Tables(N_Table2).Rows.Count - 1 Then
                                    Exit For
                                End If
                                For p = i_z2 To In_a2
                                    If ToExcel Then
                                        ExcelApp.ActiveSheet.rows(In_a2 + 1).Insert()
                                    Else
                                        cellAddress = EOsheet.getCellRangeByPosition(0, In_a2 + 1, Z_J, In_a2 + 1).getRangeAddress()
                                        EOsheet.InsertCells(cellAddress, 3)
                                    End If

                                Next

                                If ToExcel Then
                                    ExcelApp.ActiveSheet.rows(i_z2.ToString.Trim() + ":" + In_a2.ToString.Trim()).copy()
                                    ExcelApp.ActiveSheet.cells(In_a2 + 1, 1).select()
                                    ExcelApp.ActiveSheet.paste()
                                Else
                                    rangeAddress = EOsheet.getCellRangeByPosition(0, i_z2, Z_J, In_a2).getRangeAddress()
                                    cellAddress1 = EOsheet.getCellByPosition(0, In_a2 + 1).getCellAddress()
                                    EOsheet.CopyRange(cellAddress1, rangeAddress)
                                End If
                                'ОТНОСИТЕЛНО РЕДОВЕТЕ МИ НА ПОД.ТАБЛИЦА
                                i_z2 = i_z2 + TabVert + 1 'Пренареждане за нов ред като се отсрани кода, че процедерира само за първоя цикъл
                                In_a2 = In_a2 + TabVert + 1 'Пренареждане за нов ред като се отсрани кода, че процедерира само за първоя цикъл
                                'ОТНОСИТЕЛНО РЕДОВЕТЕ МИ НА ГЛАВНАТА  ТАБЛИЦА
                                i_z1 = i_z1 + TabVert + 1
                                ' The main section's rows are moved too, whatever their position.
                                ' The main table is already filled at this point.
                                In_a1 = In_a1 + TabVert + 1
                                ' Later tables are moved only if their section starts at or below
                                ' this table's new top row.
                                If (N_Table3 <> "") And (i_z3 >= i_z2) Then
                                    i_z3 = i_z3 + TabVert + 1
                                    In_a3 = In_a3 + TabVert + 1
                                End If
                                If (N_Table4 <> "") And (i_z4 >= i_z2) Then
                                    i_z4 = i_z4 + TabVert + 1
                                    In_a4 = In_a4 + TabVert + 1
                                End If
                                If (N_Table5 <> "") And (i_z5 >= i_z2) Then
                                    i_z5 = i_z5 + TabVert + 1
                                    In_a5 = In_a5 + TabVert + 1
                                End If
                            Next
                        End If

                        worker.ReportProgress(46)
                        '2-ра Подчинена Таблица

                        If (N_Table3 <> "") And flg_k Then

                            ' Second subordinate table, handled the same way as the first.
                            TabVert = In_a3 - i_z3

                            If ds.Tables(N_Table3).Rows.Count = 0 Then
                                For k = 0 To Kol_Kol3
                                    If Arr_Name_Col3(k, 1) = "1" Then
                                        Try
                                            If ToExcel Then
                                                ExcelApp.ActiveSheet.Cells(i_z3 + CInt(Arr_Name_Col3(k, 2)), CInt(Arr_Name_Col3(k, 3))).value = ""
                                            Else
                                                SetCellValue(EOsheet, CInt(Arr_Name_Col3(k, 3)), i_z3 + CInt(Arr_Name_Col3(k, 2)), "")
                                            End If
                                        Catch exp As Exception
                                        End Try

                                    End If
                                Next
                            End If
                            For kk = 0 To ds.Tables(N_Table3).Rows.Count - 1 'Брой на редовете на 2-ра подЧинена
                                For k = 0 To Kol_Kol3 'Брой на колоните на 2-ра подЧинена
                                    If Arr_Name_Col3(k, 1) = "1" Then
                                        Try
                                            If ToExcel Then
                                                ExcelApp.ActiveSheet.Cells(i_z3 + CInt(Arr_Name_Col3(k, 2)), CInt(Arr_Name_Col3(k, 3))).value = ds.Tables(N_Table3).Rows(kk)(Arr_Name_Col3(k, 0))
                                            Else
                                                SetCellValue(EOsheet, CInt(Arr_Name_Col3(k, 3)), i_z3 + CInt(Arr_Name_Col3(k, 2)), ds.Tables(N_Table3).Rows(kk)(Arr_Name_Col3(k, 0)))
                                            End If
                                        Catch exp As Exception
                                        End Try

                                    End If
                                Next
                                If kk = ds.Tables(N_Table3).Rows.Count - 1 Then
                                    Exit For
                                End If
                                'ОТНОСИТЕЛНО РЕДОВЕТЕ НА 2-ра подчинена если ще се къртят нови редове

                                For p = i_z3 To In_a3

                                    If ToExcel Then
                                        ExcelApp.ActiveSheet.rows(In_a3 + 1).Insert()
                                    Else
                                        cellAddress = EOsheet.getCellRangeByPosition(0, In_a3 + 1, Z_J, In_a3 + 1).getRangeAddress()
                                        EOsheet.InsertCells(cellAddress, 3)
                                    End If
                                Next

                                If ToExcel Then
                                    ExcelApp.ActiveSheet.rows(i_z3.ToString.Trim() + ":" + In_a3.ToString.Trim()).copy()
                                    ExcelApp.ActiveSheet.cells(In_a3 + 1, 1).select()
                                    ExcelApp.ActiveSheet.paste()
                                Else
                                    rangeAddress = EOsheet.getCellRangeByPosition(0, i_z3, Z_J, In_a3).getRangeAddress()
                                    cellAddress1 = EOsheet.getCellByPosition(0, In_a3 + 1).getCellAddress()
                                    EOsheet.CopyRange(cellAddress1, rangeAddress)
                                End If
                                i_z3 = i_z3 + TabVert + 1 'Пренареждане за нов ред като се отсрани кода, че процедерира само за първоя цикъл
                                In_a3 = In_a3 + TabVert + 1 'Пренареждане за нов ред като се отсрани кода, че процедерира само за първоя цикъл
                                i_z1 = i_z1 + TabVert + 1
                                In_a1 = In_a1 + TabVert + 1
                                ' Sections of tables already filled can still be moved here. Their
                                ' values are not rewritten.
                                If (N_Table2 <> "") And (i_z2 >= i_z3) Then
                                    i_z2 = i_z2 + TabVert + 1
                                    In_a2 = In_a2 + TabVert + 1
                                End If
                                If (N_Table4 <> "") And (i_z4 >= i_z3) Then
                                    i_z4 = i_z4 + TabVert + 1
                                    In_a4 = In_a4 + TabVert + 1
                                End If
                                If (N_Table5 <> "") And (i_z5 >= i_z3) Then
                                    i_z5 = i_z5 + TabVert + 1
                                    In_a5 = In_a5 + TabVert + 1
                                End If

                            Next
                        End If
                        worker.ReportProgress(64)
                        'Код за 3-та подчинена таблица 
                        If (N_Table4 <> "") And flg_l Then

                            ' Third subordinate table, handled the same way as the first.
                            TabVert = In_a4 - i_z4

                            If ds.Tables(N_Table4).Rows.Count = 0 Then
                                For k = 0 To Kol_Kol4
                                    If Arr_Name_Col4(k, 1) = "1" Then
                                        Try

                                            If ToExcel Then
                                                ExcelApp.ActiveSheet.Cells(i_z4 + CInt(Arr_Name_Col4(k, 2)), CInt(Arr_Name_Col4(k, 3))).value = ""
                                            Else
                                                SetCellValue(EOsheet, CInt(Arr_Name_Col4(k, 3)), i_z4 + CInt(Arr_Name_Col4(k, 2)), "")
                                            End If
                                        Catch exp As Exception
                                        End Try

                                    End If
                                Next
                            End If
                            For kk = 0 To ds.Tables(N_Table4).Rows.Count - 1 'Брой на редовете на 3-та подЧинена
                                For k = 0 To Kol_Kol4 'Брой на колоните на 3-та подЧинена
                                    If Arr_Name_Col4(k, 1) = "1" Then
                                        Try

                                            If ToExcel Then
                                                ExcelApp.ActiveSheet.Cells(i_z4 + CInt(Arr_Name_Col4(k, 2)), CInt(Arr_Name_Col4(k, 3))).value = ds.Tables(N_Table4).Rows(kk)(Arr_Name_Col4(k, 0))
                                            Else
                                                SetCellValue(EOsheet, CInt(Arr_Name_Col4(k, 3)), i_z4 + CInt(Arr_Name_Col4(k, 2)), ds.Tables(N_Table4).Rows(kk)(Arr_Name_Col4(k, 0)))
                                            End If
                                        Catch exp As Exception
                                        End Try

                                    End If
                                Next
                                If kk = ds.Tables(N_Table4).Rows.Count - 1 Then
                                    Exit For
                                End If

                                For p = i_z4 To In_a4

                                    If ToExcel Then
                                        ExcelApp.ActiveSheet.rows(In_a4 + 1).Insert()
                                    Else
                                        cellAddress = EOsheet.getCellRangeByPosition(0, In_a4 + 1, Z_J, In_a4 + 1).getRangeAddress()
                                        EOsheet.InsertCells(cellAddress, 3)
                                    End If
                                Next

                                If ToExcel Then
                                    ExcelApp.ActiveSheet.rows(i_z4.ToString.Trim() + ":" + In_a4.ToString.Trim()).copy()
                                    ExcelApp.ActiveSheet.cells(In_a4 + 1, 1).select()
                                    ExcelApp.ActiveSheet.paste()
                                Else
                                    rangeAddress = EOsheet.getCellRangeByPosition(0, i_z4, Z_J, In_a4).getRangeAddress()
                                    cellAddress1 = EOsheet.getCellByPosition(0, In_a4 + 1).getCellAddress()
                                    EOsheet.CopyRange(cellAddress1, rangeAddress)
                                End If
                                i_z4 = i_z4 + TabVert + 1 'Пренареждане за нов ред като се отсрани кода, че процедерира само за първоя цикъл
                                In_a4 = In_a4 + TabVert + 1 'Пренареждане за нов ред като се отсрани кода, че процедерира само за първоя цикъл
                                i_z1 = i_z1 + TabVert + 1
                                In_a1 = In_a1 + TabVert + 1
                                If (N_Table3 <> "") And (i_z3 >= i_z4) Then
                                    i_z3 = i_z3 + TabVert + 1
                                    In_a3 = In_a3 + TabVert + 1
                                End If
                                If (N_Table2 <> "") And (i_z2 >= i_z4) Then
                                    i_z2 = i_z2 + TabVert + 1
                                    In_a2 = In_a2 + TabVert + 1
                                End If
                                If (N_Table5 <> "") And (i_z5 >= i_z4) Then
                                    i_z5 = i_z5 + TabVert + 1
                                    In_a5 = In_a5 + TabVert + 1
                                End If

                            Next
                        End If

                        ' Fourth subordinate table, handled the same way as the first.
                        worker.ReportProgress(82)
                        If (N_Table5 <> "") And flg_w Then

                            TabVert = In_a5 - i_z5

                            If ds.Tables(N_Table5).Rows.Count = 0 Then
                                For k = 0 To Kol_Kol5
                                    If Arr_Name_Col5(k, 1) = "1" Then
                                        Try
                                            If ToExcel Then
                                                ExcelApp.ActiveSheet.Cells(i_z5 + CInt(Arr_Name_Col5(k, 2)), CInt(Arr_Name_Col5(k, 3))).value = ""
                                            Else
                                                SetCellValue(EOsheet, CInt(Arr_Name_Col5(k, 3)), i_z5 + CInt(Arr_Name_Col5(k, 2)), "")
                                            End If
                                        Catch exp As Exception
                                        End Try

                                    End If
                                Next
                            End If
                            For kk = 0 To ds.Tables(N_Table5).Rows.Count - 1
                                For k = 0 To Kol_Kol5
                                    If Arr_Name_Col5(k, 1) = "1" Then
                                        Try
                                            If ToExcel Then
                                                ExcelApp.ActiveSheet.Cells(i_z5 + CInt(Arr_Name_Col5(k, 2)), CInt(Arr_Name_Col5(k, 3))).value = ds.Tables(N_Table5).Rows(kk)(Arr_Name_Col5(k, 0))
                                            Else
                                                SetCellValue(EOsheet, CInt(Arr_Name_Col5(k, 3)), i_z5 + CInt(Arr_Name_Col5(k, 2)), ds.Tables(N_Table5).Rows(kk)(Arr_Name_Col5(k, 0)))
                                            End If
                                        Catch exp As Exception
                                        End Try

                                    End If
                                Next
                                If kk = ds.Tables(N_Table5).Rows.Count - 1 Then
                                    Exit For
                                End If
                                For p = i_z5 To In_a5

                                    If ToExcel Then
                                        ExcelApp.ActiveSheet.rows(In_a5 + 1).Insert()
                                    Else
                                        cellAddress = EOsheet.getCellRangeByPosition(0, In_a5 + 1, Z_J, In_a5 + 1).getRangeAddress()
                                        EOsheet.InsertCells(cellAddress, 3)
                                    End If
                                Next

                                If ToExcel Then
                                    ExcelApp.ActiveSheet.rows(i_z5.ToString.Trim() + ":" + In_a5.ToString.Trim()).copy()
                                    ExcelApp.ActiveSheet.cells(In_a5 + 1, 1).select()
                                    ExcelApp.ActiveSheet.paste()
                                Else
                                    rangeAddress = EOsheet.getCellRangeByPosition(0, i_z5, Z_J, In_a5).getRangeAddress()
                                    cellAddress1 = EOsheet.getCellByPosition(0, In_a5 + 1).getCellAddress()
                                    EOsheet.CopyRange(cellAddress1, rangeAddress)
                                End If
                                i_z5 = i_z5 + TabVert + 1 'Пренареждане за нов ред като се отсрани кода, че процедерира само за първоя цикъл
                                In_a5 = In_a5 + TabVert + 1 'Пренареждане за нов ред като се отсрани кода, че процедерира само за първоя цикъл
                                i_z1 = i_z1 + TabVert + 1
                                In_a1 = In_a1 + TabVert + 1
                                If (N_Table3 <> "") And (i_z3 >= i_z5) Then
                                    i_z3 = i_z3 + TabVert + 1
                                    In_a3 = In_a3 + TabVert + 1
                                End If
                                If (N_Table4 <> "") And (i_z4 >= i_z5) Then
                                    i_z4 = i_z4 + TabVert + 1
                                    In_a4 = In_a4 + TabVert + 1
                                End If
                                If (N_Table2 <> "") And (i_z2 >= i_z5) Then
                                    i_z2 = i_z2 + TabVert + 1
                                    In_a2 = In_a2 + TabVert + 1
                                End If

                            Next
                        End If

                        ' Success depends on a section of any table having been found.
                        ' Otherwise NoudalXlStr is shown and progress stops below 100.
                        If flg_i Or flg_j Or flg_k Or flg_l Or flg_w Then
                            ' 100 is reported only when at least one section was found and filled.
                            worker.ReportProgress(100)
                            If ToExcel Then
                                Try
                                    ' Cell A1 is selected and copied at the end, and errors from
                                    ' this are ignored.
                                    ExcelApp.ActiveSheet.cells(1, 1).select()
                                    ExcelApp.ActiveSheet.cells(1, 1).copy()

                                Catch exp As Exception

                                End Try
                            End If
                        Else
                            ' No column name was found anywhere in the marker area, so nothing was
                            ' filled, apart from the fixed replacements of the first scan.
                            MsgBox(NoudalXlStr, MsgBoxStyle.Exclamation)

                        End If


                    Catch Exp As Exception
                        MsgBox(SheetNotExits, MsgBoxStyle.Critical)

                    End Try


                Catch exp As Exception
                    ' This is reached when the template cannot be opened, and also for errors
                    ' between opening and the sheet step outside the inner Try blocks.
                    MsgBox(NotInstalTemp, MsgBoxStyle.Critical)

                End Try
                ' Excel cleanup runs after both success and the messages above. Alerts are turned
                ' back on, Excel is made visible, and the COM reference is released before a
                ' forced collection.
                If ToExcel Then
                    ExcelApp.DisplayAlerts = True
                    ExcelApp.Visible = True
                    If System.Runtime.InteropServices.Marshal.IsComObject(ExcelApp) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelApp)
                    ExcelApp = Nothing
                    GC.Collect()
                Else
                    ' The UNO document was loaded hidden, so its frame window is shown here for
                    ' the user to work with.
                    If Not oDoc2 Is Nothing Then
                        oDoc2.getCurrentController().getFrame().getContainerWindow().setVisible(True)
                    End If
                    ' On the UNO path the references are only set to Nothing; no explicit release
                    ' is done.
                    EOsheet = Nothing
                    oDoc2 = Nothing
                    oDesktop = Nothing
                    ExcelApp = Nothing
                    cellAddress = Nothing
                    rangeAddress = Nothing
                    cellAddress1 = Nothing

                End If

            Else
                ' CreateObject returned Nothing, so no template work was attempted.
                MsgBox(Err_NoExcel, MsgBoxStyle.Critical)
            End If

        Catch exp As System.Exception
            ' Creation failures and any exception not caught inside, including from the cleanup
            ' calls, show the Err_NoExcel message.
            MsgBox(Err_NoExcel, MsgBoxStyle.Critical)
        End Try
        ' This runs after the Try on every path, so a culture switched by the DisplayAlerts retry
        ' is always put back on this thread.
        If ChangeCult Then
            Thread.CurrentThread.CurrentCulture = ChangeCultureInfo
        End If
    End Sub

End Class
