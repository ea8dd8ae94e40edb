' Fills an Excel template with data from a DataSet by driving Excel through late-bound COM. It
' opens a template workbook and selects one sheet. A first pass over that sheet replaces cells
' whose text matches a key in a substitution array. A second pass finds cells whose text equals a
' column name of up to five DataTables, and remembers each table's block of rows. Each table's
' block is then filled with the table's first row and copied downward for every further row,
' shifting the recorded blocks of the other tables to keep pace. The thread culture is switched to
' en-US while Excel is driven and is restored at the end.
Imports Microsoft.Win32
Imports System.Drawing.Printing
Imports System.Data.SqlClient

Partial Module Module_Main

    ''' <summary>
    ''' Name_Xlt is opened from UserXLT_Dir when OpenUserXlt is True, otherwise from XLT_Dir. Cells
    ''' 1..m_I1 by 1..m_J1 go through the substitution pass, and cells 1..m_I by 1..m_J are searched
    ''' for column names. Arr_Z is read as a two-dimensional array: index 0 holds the text to find
    ''' and index 2 the replacement, up to index m_Arr_Z. ff owns the progress window, which is
    ''' shown only when vis is False. N_Table is required; N_Table1 to N_Table4 are used only when
    ''' not empty.
    ''' </summary>
    Public Sub Export_At_Excel2(ByVal Name_Xlt As String, ByVal Name_Sheet As String, _
              ByVal Ds As DataSet, ByVal N_Table As String, ByVal m_I As Integer, _
              ByVal m_J As Integer, ByVal vis As Boolean, ByVal m_I1 As Integer, _
              ByVal m_J1 As Integer, ByVal Arr_Z As Object, ByVal m_Arr_Z As Integer, _
              ByVal OpenUserXlt As Boolean, ByRef ff As Form, Optional ByVal N_Table1 As String = "", _
              Optional ByVal N_Table2 As String = "", Optional ByVal N_Table3 As String = "", Optional ByVal N_Table4 As String = "")

        '//////////////////////////////////////////////
        Dim oldCulture As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        '//////////////////////////////////////////////

        Dim mes2 As String
        ' CKol_Z to CKol_Z4 hold each table's last column index, or 0 for an absent table. CKol_
        ' is the band height minus one for the table being filled.
        Dim CKol_, CKol_Z, CKol_Z1, CKol_Z2, CKol_Z3, CKol_Z4 As Integer
        Dim m, n, mm, mmm As Integer
        Dim Ch_WriteZP, Ch_WriteZP1, Ch_WriteZP2, Ch_WriteZP3, Ch_WriteZP4 As Boolean 'proverki
        Dim Ch_M_, Ch_M1_, Ch_M2_, Ch_M3_, Ch_M4_ As Boolean 'proverki
        ' Kol* is the first sheet row where a field of that table was found (band start) and Ls_*
        ' the last such row (band end). Zero means no field was found; this works because sheet
        ' rows are numbered from 1.
        Dim Kol, Kol1, Kol2, Kol3, Kol4 As Integer 'primenyav.
        Dim Ls_, Ls_1, Ls_2, Ls_3, Ls_4 As Integer 'poz. na liste
        Dim mes_err_Not_Xlt, mes_err_Not_Excel, mes_err_Fill_Fields, mes_err_Not_Ds As String
        Dim E_, E1_, E2_ As Exception
        ' Progress window advanced through addPgr; it is shown only for an invisible Excel
        ' session.
        Dim frm As New frmLine

        mes_err_Not_Excel = "Excel не найден."
        mes_err_Fill_Fields = "При заполнении полей произошла ошибка."
        mes_err_Not_Xlt = "Шаблон " + Name_Xlt.Trim + " не найден."
        mes_err_Not_Ds = "Поля базы данных не найдены."
        ' Only Lang "2" switches to the English texts; any other value keeps the Russian ones.
        If Lang = "2" Then
            mes_err_Not_Excel = "MS Excel is not found."
            mes_err_Fill_Fields = "For want of filling of fields there was an error."
            mes_err_Not_Xlt = "Template " + Name_Xlt.Trim + " is not found."
            mes_err_Not_Ds = "Fields of database is not found."
        End If


        ' These lookups run before any Try. A DataTableCollection returns Nothing for an unknown
        ' name, so a wrong table name raises an exception to the caller instead of showing a
        ' message.
        CKol_Z = Ds.Tables.Item(N_Table).Columns.Count - 1
        CKol_Z1 = 0
        If N_Table1 <> "" Then CKol_Z1 = Ds.Tables.Item(N_Table1).Columns.Count - 1
        CKol_Z2 = 0
        If N_Table2 <> "" Then CKol_Z2 = Ds.Tables.Item(N_Table2).Columns.Count - 1
        CKol_Z3 = 0
        If N_Table3 <> "" Then CKol_Z3 = Ds.Tables.Item(N_Table3).Columns.Count - 1
        CKol_Z4 = 0
        If N_Table4 <> "" Then CKol_Z4 = Ds.Tables.Item(N_Table4).Columns.Count - 1

        ' Layout per column: 0 is the column name, 1 is a found flag "0"/"1", 2 is the row offset
        ' from the band start, and 3 is the sheet column. An absent table gets a one-row array
        ' that the guarded loops never read.
        Dim Mas_Col(CKol_Z, 0 To 4) As String
        Dim Mas_Col1(CKol_Z1, 0 To 4) As String
        Dim Mas_Col2(CKol_Z2, 0 To 4) As String
        Dim Mas_Col3(CKol_Z3, 0 To 4) As String
        Dim Mas_Col4(CKol_Z4, 0 To 4) As String

        ' Every column starts as not found, so the search pass can claim each name once.
        For m = 0 To Ds.Tables.Item(N_Table).Columns.Count - 1
            Mas_Col(m, 0) = Ds.Tables.Item(N_Table).Columns.Item(m).ColumnName
            Mas_Col(m, 1) = "0"
        Next

        If N_Table1 <> "" Then
            For m = 0 To Ds.Tables.Item(N_Table1).Columns.Count - 1
                Mas_Col1(m, 0) = Ds.Tables.Item(N_Table1).Columns.Item(m).ColumnName
                Mas_Col1(m, 1) = "0"
            Next
        End If

        If N_Table2 <> "" Then
            For m = 0 To Ds.Tables.Item(N_Table2).Columns.Count - 1
                Mas_Col2(m, 0) = Ds.Tables.Item(N_Table2).Columns.Item(m).ColumnName
                Mas_Col2(m, 1) = "0"
            Next
        End If

        If N_Table3 <> "" Then
            For m = 0 To Ds.Tables.Item(N_Table3).Columns.Count - 1
                Mas_Col3(m, 0) = Ds.Tables.Item(N_Table3).Columns.Item(m).ColumnName
                Mas_Col3(m, 1) = "0"
            Next
        End If

        If N_Table4 <> "" Then
            For m = 0 To Ds.Tables.Item(N_Table4).Columns.Count - 1
                Mas_Col4(m, 0) = Ds.Tables.Item(N_Table4).Columns.Item(m).ColumnName
                Mas_Col4(m, 1) = "0"
            Next
        End If

        m = 0

        Try
            ' Every Excel call happens under en-US. The Finally below puts the saved culture back
            ' even when Excel cannot be started.
            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
            ' If Excel is not registered, CreateObject throws and the outer Catch reports that
            ' Excel was not found.
            Dim oExcel_ As Object = CreateObject("Excel.Application")    ' Start Excel.

            If Not (oExcel_ Is Nothing) Then

                If vis = True Then oExcel_.Visible = True
                ' Suppresses Excel's prompts, for example on link updates or row inserts, while
                ' the sheet is rebuilt. It is switched back on before Excel is handed to the user.
                oExcel_.DisplayAlerts = False

                Try

                    ' Any failure from here up to the sheet selection, including a missing
                    ' template file, lands in the E1_ handler with the template-not-found message.
                    If OpenUserXlt Then
                        oExcel_.Workbooks.Open(fileName:=UserXLT_Dir + "\" + Name_Xlt.Trim, UpdateLinks:=3)
                    Else
                        oExcel_.Workbooks.Open(fileName:=XLT_Dir + "\" + Name_Xlt.Trim, UpdateLinks:=3)
                    End If

                    ' With Excel hidden, the progress window is the only feedback, so it is shown
                    ' modeless over ff and reset to 0.
                    If vis = False Then
                        frm.Show(ff)
                        addPgr(frm, 0, vis)
                    End If

                    addPgr(frm, 10, vis)

                    Try
                        ' An installed add-in is uninstalled and installed again, so it ends up
                        ' installed and freshly loaded either way. Any error here is ignored and
                        ' the export goes on.
                        If oExcel_.AddIns("Currencytext").Installed = False Then
                            oExcel_.AddIns("Currencytext").Installed = True
                        Else
                            oExcel_.AddIns("Currencytext").Installed = False
                            oExcel_.AddIns("Currencytext").Installed = True
                        End If

                    Catch

                    End Try


                    addPgr(frm, 20, vis)

                    Try
                        ' After Select, ActiveSheet refers to this sheet for the rest of the
                        ' method. An unknown sheet name throws into the E2_ handler, which shows
                        ' the fill-fields message.
                        oExcel_.Sheets(Name_Sheet.Trim).select()
                        mes2 = ""
                        '***********
                        Try
                            ' Substitution pass: cells are visited row by row, and a cell whose
                            ' text equals a key is replaced with that key's index-2 value. An
                            ' error anywhere in the pass ends it silently, and the export
                            ' continues.
                            For m = 1 To m_I1
                                For n = 1 To m_J1
                                    Try
                                        ' The cell value is assigned to a String. An empty cell
                                        ' gives an empty string, and a value that cannot be
                                        ' converted is treated as empty.
                                        mes2 = oExcel_.ActiveSheet.Cells(m, n).value
                                    Catch E_
                                        mes2 = ""
                                    End Try
                                    ' The first empty key ends the list, so entries after a gap
                                    ' are never tried. The first key that matches wins, even if
                                    ' later keys are equal.
                                    For mmm = 0 To m_Arr_Z
                                        If Not (Arr_Z(mmm, 0) = "") Then
                                            If mes2 = Arr_Z(mmm, 0) Then
                                                Try
                                                    oExcel_.ActiveSheet.Cells(m, n).value = Arr_Z(mmm, 2)
                                                Catch ex As Exception
                                                End Try
                                                Exit For
                                            End If
                                        Else
                                            Exit For
                                        End If
                                    Next
                                Next
                            Next

                        Catch E_
                        End Try
                        '***********
                        addPgr(frm, 50, vis)

                        ' Flags and band bounds start cleared, because the tests below treat 0 as
                        ' no field found.
                        Ch_M_ = False
                        Ch_M1_ = False
                        Ch_M2_ = False
                        Ch_M3_ = False
                        Ch_M4_ = False
                        Ch_WriteZP = False
                        Ch_WriteZP1 = False
                        Ch_WriteZP2 = False
                        Ch_WriteZP3 = False
                        Ch_WriteZP4 = False
                        Kol = 0
                        Ls_ = 0
                        Kol1 = 0
                        Ls_1 = 0
                        Kol2 = 0
                        Ls_2 = 0
                        Kol3 = 0
                        Ls_3 = 0
                        Kol4 = 0
                        Ls_4 = 0

                        ' Field-name pass over 1..m_I by 1..m_J. Each cell's text is compared with
                        ' the not-yet-found column names of every active table.
                        For m = 1 To m_I
                            For n = 1 To m_J
                                Ch_M_ = False
                                Ch_M1_ = False
                                Ch_M2_ = False
                                Ch_M3_ = False
                                Ch_M4_ = False

                                Try
                                    ' Same read as in the substitution pass, so a field
                                    ' placeholder must be the exact column name, with case and
                                    ' spaces as in the DataTable.
                                    mes2 = oExcel_.ActiveSheet.Cells(m, n).value
                                Catch E_
                                    mes2 = ""
                                End Try

                                '*****************
                                For mm = 0 To CKol_Z
                                    ' Already-found names are skipped. Only the first occurrence
                                    ' of a name, in row-by-row order, becomes its placeholder.
                                    If Mas_Col(mm, 1) = "1" Then Continue For
                                    If mes2 = Mas_Col(mm, 0) Then
                                        Ch_M_ = True
                                        ' The first match fixes Kol, and every match moves Ls_ to
                                        ' its row. Example: matches in rows 5 and 6 give Kol=5 and
                                        ' Ls_=6, and a field at row 6, column 3 stores offset 1
                                        ' and column 3.
                                        If Ch_WriteZP = False Then Kol = m : Ch_WriteZP = True
                                        Ls_ = m
                                        Mas_Col(mm, 1) = "1"
                                        Mas_Col(mm, 2) = (m - Kol).ToString
                                        Mas_Col(mm, 3) = n.ToString
                                        Exit For
                                    End If
                                Next
                                '*****************
                                If N_Table1 <> "" Then
                                    For mm = 0 To CKol_Z1
                                        If Mas_Col1(mm, 1) = "1" Then Continue For
                                        If mes2 = Mas_Col1(mm, 0) Then
                                            Ch_M1_ = True
                                            If Ch_WriteZP1 = False Then Kol1 = m : Ch_WriteZP1 = True
                                            Ls_1 = m
                                            Mas_Col1(mm, 1) = "1"
                                            Mas_Col1(mm, 2) = (m - Kol1).ToString
                                            Mas_Col1(mm, 3) = n.ToString
                                            Exit For
                                        End If
                                    Next
                                End If
                                '*****************
                                If N_Table2 <> "" Then
                                    For mm = 0 To CKol_Z2
                                        If Mas_Col2(mm, 1) = "1" Then Continue For
                                        If mes2 = Mas_Col2(mm, 0) Then
                                            Ch_M2_ = True
                                            If Ch_WriteZP2 = False Then Kol2 = m : Ch_WriteZP2 = True
                                            Ls_2 = m
                                            Mas_Col2(mm, 1) = "1"
                                            Mas_Col2(mm, 2) = (m - Kol2).ToString
                                            Mas_Col2(mm, 3) = n.ToString
                                            Exit For
                                        End If
                                    Next
                                End If

                                '*****************
                                If N_Table3 <> "" Then
                                    For mm = 0 To CKol_Z3
                                        If Mas_Col3(mm, 1) = "1" Then Continue For
                                        If mes2 = Mas_Col3(mm, 0) Then
                                            Ch_M3_ = True
                                            If Ch_WriteZP3 = False Then Kol3 = m : Ch_WriteZP3 = True
                                            Ls_3 = m
                                            Mas_Col3(mm, 1) = "1"
                                            Mas_Col3(mm, 2) = (m - Kol3).ToString
                                            Mas_Col3(mm, 3) = n.ToString
                                            Exit For
                                        End If
                                    Next
                                End If

                                '*****************
                                If N_Table4 <> "" Then
                                    For mm = 0 To CKol_Z4
                                        If Mas_Col4(mm, 1) = "1" Then Continue For
                                        If mes2 = Mas_Col4(mm, 0) Then
                                            Ch_M4_ = True
                                            If Ch_WriteZP4 = False Then Kol4 = m : Ch_WriteZP4 = True
                                            Ls_4 = m
                                            Mas_Col4(mm, 1) = "1"
                                            Mas_Col4(mm, 2) = (m - Kol4).ToString
                                            Mas_Col4(mm, 3) = n.ToString
                                            Exit For
                                        End If
                                    Next
                                End If
                            Next
                        Next

                        addPgr(frm, 70, vis)

                        ' The main table goes first, and its insertions move down the bands of the
                        ' other tables that start below it, as the other tables do.
                        If Not (Kol = 0) And Not (Ls_ = 0) Then
                            ' Band height is CKol_+1 rows. For Kol=5 and Ls_=6, CKol_=1, so each
                            ' copy adds 2 rows.
                            CKol_ = Ls_ - Kol
                            Dim i, j As Integer
                            ' With no data rows, the placeholder names are blanked so they do not
                            ' stay on the sheet.
                            If Ds.Tables.Item(N_Table).Rows.Count = 0 Then
                                For i = 0 To CKol_Z
                                    If Mas_Col(i, 1) = "1" Then
                                        Try
                                            oExcel_.ActiveSheet.Cells(Kol + CInt(Mas_Col(i, 2)), CInt(Mas_Col(i, 3))).value = ""
                                        Catch
                                        End Try
                                    End If
                                Next
                            End If
                            ' Row j is written into the current band at Kol plus each field's
                            ' offset. The band is then copied below for the next row, so rows
                            ' appear in table order going down.
                            For j = 0 To Ds.Tables.Item(N_Table).Rows.Count - 1
                                For i = 0 To CKol_Z
                                    If Mas_Col(i, 1) = "1" Then
                                        Try
                                            ' The value comes from the DataRow by column name. If
                                            ' a cell rejects it, the error is swallowed and that
                                            ' cell keeps what the copy left there.
                                            oExcel_.ActiveSheet.Cells(Kol + CInt(Mas_Col(i, 2)), CInt(Mas_Col(i, 3))).value = Ds.Tables.Item(N_Table).Rows.Item(j).Item(Mas_Col(i, 0))
                                        Catch
                                        End Try
                                    End If
                                Next

                                ' After the last row, nothing is copied, so the sheet keeps
                                ' exactly one band per data row.
                                If j = Ds.Tables.Item(N_Table).Rows.Count - 1 Then Exit For
                                ' The loop runs Ls_-Kol+1 times, inserting that many empty rows
                                ' directly under the band.
                                For m = Kol To Ls_
                                    oExcel_.ActiveSheet.rows(Ls_ + 1).Insert
                                Next
                                ' The band just filled is copied into the new rows, carrying
                                ' formatting and fixed text. The next pass then overwrites the
                                ' field cells with the next row's values.
                                oExcel_.ActiveSheet.rows((Kol.ToString.Trim + ":" + Ls_.ToString.Trim)).copy
                                oExcel_.ActiveSheet.cells(Ls_ + 1, 1).select
                                oExcel_.ActiveSheet.paste
                                ' Example with Kol=5, Ls_=6 and three rows: row 0 goes to 5-6, the
                                ' band moves to 7-8 for row 1, then to 9-10 for row 2. The loop
                                ' then exits, leaving 6 rows used.
                                Kol = Kol + CKol_ + 1
                                Ls_ = Ls_ + CKol_ + 1
                                ' Tables whose band start is at or beyond the already-advanced Kol
                                ' shift down with the inserted rows. Continuing the example,
                                ' Kol1=12 is compared with Kol=7 and becomes 14, then with Kol=9
                                ' and becomes 16.
                                If Not (N_Table1 = "") And Kol1 >= Kol Then
                                    Kol1 = Kol1 + CKol_ + 1
                                    Ls_1 = Ls_1 + CKol_ + 1
                                End If
                                If Not (N_Table2 = "") And Kol2 >= Kol Then
                                    Kol2 = Kol2 + CKol_ + 1
                                    Ls_2 = Ls_2 + CKol_ + 1
                                End If
                                If Not (N_Table3 = "") And Kol3 >= Kol Then
                                    Kol3 = Kol3 + CKol_ + 1
                                    Ls_3 = Ls_3 + CKol_ + 1
                                End If
                                If Not (N_Table4 = "") And Kol4 >= Kol Then
                                    Kol4 = Kol4 + CKol_ + 1
                                    Ls_4 = Ls_4 + CKol_ + 1
                                End If
                            Next
                        End If

                        ' Same fill-and-copy scheme for the first extra table. Here the main
                        ' table's Kol and Ls_ are moved by every insert regardless of where its
                        ' band lies, and only tables 2 to 4 are compared with the advanced Kol1.
                        If Not (N_Table1 = "") And Not (Kol1 = 0) And Not (Ls_1 = 0) Then
                            CKol_ = Ls_1 - Kol1
                            Dim i, j As Integer

                            ' Placeholders of an empty table are blanked, as for the main table.
                            If Ds.Tables.Item(N_Table1).Rows.Count = 0 Then
                                For i = 0 To CKol_Z1
                                    If Mas_Col1(i, 1) = "1" Then
                                        Try
                                            oExcel_.ActiveSheet.Cells(Kol1 + CInt(Mas_Col1(i, 2)), CInt(Mas_Col1(i, 3))).value = ""
                                        Catch
                                        End Try
                                    End If
                                Next
                            End If
                            For j = 0 To Ds.Tables.Item(N_Table1).Rows.Count - 1
                                For i = 0 To CKol_Z1
                                    If Mas_Col1(i, 1) = "1" Then
                                        Try
                                            oExcel_.ActiveSheet.Cells(Kol1 + CInt(Mas_Col1(i, 2)), CInt(Mas_Col1(i, 3))).value = Ds.Tables.Item(N_Table1).Rows.Item(j).Item(Mas_Col1(i, 0))
                                        Catch
                                        End Try
                                    End If
                                Next
                                ' The last row ends the loop before any rows are inserted.
                                If j = Ds.Tables.Item(N_Table1).Rows.Count - 1 Then Exit For
                                For m = Kol1 To Ls_1
                                    oExcel_.ActiveSheet.rows(Ls_1 + 1).Insert
                                Next
                                oExcel_.ActiveSheet.rows((Kol1.ToString.Trim + ":" + Ls_1.ToString.Trim)).copy
                                oExcel_.ActiveSheet.cells(Ls_1 + 1, 1).select
                                oExcel_.ActiveSheet.paste
                                ' Kol1 and Ls_1 move by the band height to the freshly pasted
                                ' copy, which receives the next row.
                                Kol1 = Kol1 + CKol_ + 1
                                Ls_1 = Ls_1 + CKol_ + 1
                                Kol = Kol + CKol_ + 1
                                Ls_ = Ls_ + CKol_ + 1
                                If Not (N_Table2 = "") And Kol2 >= Kol1 Then
                                    Kol2 = Kol2 + CKol_ + 1
                                    Ls_2 = Ls_2 + CKol_ + 1
                                End If
                                If Not (N_Table3 = "") And Kol3 >= Kol1 Then
                                    Kol3 = Kol3 + CKol_ + 1
                                    Ls_3 = Ls_3 + CKol_ + 1
                                End If
                                If Not (N_Table4 = "") And Kol4 >= Kol1 Then
                                    Kol4 = Kol4 + CKol_ + 1
                                    Ls_4 = Ls_4 + CKol_ + 1
                                End If
                            Next
                        End If

                        ' Progress is raised between tables only; it does not advance per row.
                        addPgr(frm, 75, vis)

                        ' The second extra table repeats the scheme. Its inserts also move Kol and
                        ' Ls_ unconditionally, and tables 1, 3 and 4 are shifted when they start
                        ' at or beyond the advanced Kol2.
                        If Not (N_Table2 = "") And Not (Kol2 = 0) And Not (Ls_2 = 0) Then
                            CKol_ = Ls_2 - Kol2
                            Dim i, j As Integer

                            If Ds.Tables.Item(N_Table2).Rows.Count = 0 Then
                                For i = 0 To CKol_Z2
                                    If Mas_Col2(i, 1) = "1" Then
                                        Try
                                            oExcel_.ActiveSheet.Cells(Kol2 + CInt(Mas_Col2(i, 2)), CInt(Mas_Col2(i, 3))).value = ""
                                        Catch
                                        End Try
                                    End If
                                Next
                            End If
                            For j = 0 To Ds.Tables.Item(N_Table2).Rows.Count - 1
                                For i = 0 To CKol_Z2
                                    If Mas_Col2(i, 1) = "1" Then
                                        Try
                                            oExcel_.ActiveSheet.Cells(Kol2 + CInt(Mas_Col2(i, 2)), CInt(Mas_Col2(i, 3))).value = Ds.Tables.Item(N_Table2).Rows.Item(j).Item(Mas_Col2(i, 0))
                                        Catch
                                        End Try
                                    End If
                                Next
                                ' Copying stops at the last row, as in the other blocks.
                                If j = Ds.Tables.Item(N_Table2).Rows.Count - 1 Then Exit For
                                For m = Kol2 To Ls_2
                                    oExcel_.ActiveSheet.rows(Ls_2 + 1).Insert
                                Next
                                oExcel_.ActiveSheet.rows((Kol2.ToString.Trim + ":" + Ls_2.ToString.Trim)).copy
                                oExcel_.ActiveSheet.cells(Ls_2 + 1, 1).select
                                oExcel_.ActiveSheet.paste
                                Kol2 = Kol2 + CKol_ + 1
                                Ls_2 = Ls_2 + CKol_ + 1
                                ' This adjustment touches only the bounds held in these variables;
                                ' the main table's cells are already written.
                                Kol = Kol + CKol_ + 1
                                Ls_ = Ls_ + CKol_ + 1
                                If Not (N_Table1 = "") And Kol1 >= Kol2 Then
                                    Kol1 = Kol1 + CKol_ + 1
                                    Ls_1 = Ls_1 + CKol_ + 1
                                End If
                                If Not (N_Table3 = "") And Kol3 >= Kol2 Then
                                    Kol3 = Kol3 + CKol_ + 1
                                    Ls_3 = Ls_3 + CKol_ + 1
                                End If
                                If Not (N_Table4 = "") And Kol4 >= Kol2 Then
                                    Kol4 = Kol4 + CKol_ + 1
                                    Ls_4 = Ls_4 + CKol_ + 1
                                End If
                            Next
                        End If


                        addPgr(frm, 80, vis)

                        ' The third extra table follows the same rules. The tables checked for
                        ' shifting are 2, 1 and 4, compared with the advanced Kol3.
                        If Not (N_Table3 = "") And Not (Kol3 = 0) And Not (Ls_3 = 0) Then
                            CKol_ = Ls_3 - Kol3
                            Dim i, j As Integer

                            If Ds.Tables.Item(N_Table3).Rows.Count = 0 Then
                                For i = 0 To CKol_Z3
                                    If Mas_Col3(i, 1) = "1" Then
                                        Try
                                            oExcel_.ActiveSheet.Cells(Kol3 + CInt(Mas_Col3(i, 2)), CInt(Mas_Col3(i, 3))).value = ""
                                        Catch
                                        End Try
                                    End If
                                Next
                            End If
                            For j = 0 To Ds.Tables.Item(N_Table3).Rows.Count - 1
                                For i = 0 To CKol_Z3
                                    If Mas_Col3(i, 1) = "1" Then
                                        Try
                                            oExcel_.ActiveSheet.Cells(Kol3 + CInt(Mas_Col3(i, 2)), CInt(Mas_Col3(i, 3))).value = Ds.Tables.Item(N_Table3).Rows.Item(j).Item(Mas_Col3(i, 0))
                                        Catch
                                        End Try
                                    End If
                                Next
                                ' No copy after the final row.
                                If j = Ds.Tables.Item(N_Table3).Rows.Count - 1 Then Exit For
                                For m = Kol3 To Ls_3
                                    oExcel_.ActiveSheet.rows(Ls_3 + 1).Insert
                                Next
                                oExcel_.ActiveSheet.rows((Kol3.ToString.Trim + ":" + Ls_3.ToString.Trim)).copy
                                oExcel_.ActiveSheet.cells(Ls_3 + 1, 1).select
                                oExcel_.ActiveSheet.paste
                                Kol3 = Kol3 + CKol_ + 1
                                Ls_3 = Ls_3 + CKol_ + 1
                                Kol = Kol + CKol_ + 1
                                Ls_ = Ls_ + CKol_ + 1
                                If Not (N_Table2 = "") And Kol2 >= Kol3 Then
                                    Kol2 = Kol2 + CKol_ + 1
                                    Ls_2 = Ls_2 + CKol_ + 1
                                End If
                                If Not (N_Table1 = "") And Kol1 >= Kol3 Then
                                    Kol1 = Kol1 + CKol_ + 1
                                    Ls_1 = Ls_1 + CKol_ + 1
                                End If
                                If Not (N_Table4 = "") And Kol4 >= Kol3 Then
                                    Kol4 = Kol4 + CKol_ + 1
                                    Ls_4 = Ls_4 + CKol_ + 1
                                End If
                            Next
                        End If

                        addPgr(frm, 85, vis)

                        ' Last of the repeated blocks. Tables 2, 3 and 1 are shifted when they
                        ' start at or beyond the advanced Kol4.
                        If Not (N_Table4 = "") And Not (Kol4 = 0) And Not (Ls_4 = 0) Then
                            CKol_ = Ls_4 - Kol4
                            Dim i, j As Integer

                            If Ds.Tables.Item(N_Table4).Rows.Count = 0 Then
                                For i = 0 To CKol_Z4
                                    If Mas_Col4(i, 1) = "1" Then
                                        Try
                                            oExcel_.ActiveSheet.Cells(Kol4 + CInt(Mas_Col4(i, 2)), CInt(Mas_Col4(i, 3))).value = ""
                                        Catch
                                        End Try
                                    End If
                                Next
                            End If
                            For j = 0 To Ds.Tables.Item(N_Table4).Rows.Count - 1
                                For i = 0 To CKol_Z4
                                    If Mas_Col4(i, 1) = "1" Then
                                        Try
                                            oExcel_.ActiveSheet.Cells(Kol4 + CInt(Mas_Col4(i, 2)), CInt(Mas_Col4(i, 3))).value = Ds.Tables.Item(N_Table4).Rows.Item(j).Item(Mas_Col4(i, 0))
                                        Catch
                                        End Try
                                    End If
                                Next
                                ' No copy after the final row.
                                If j = Ds.Tables.Item(N_Table4).Rows.Count - 1 Then Exit For
                                For m = Kol4 To Ls_4
                                    oExcel_.ActiveSheet.rows(Ls_4 + 1).Insert
                                Next
                                oExcel_.ActiveSheet.rows((Kol4.ToString.Trim + ":" + Ls_4.ToString.Trim)).copy
                                oExcel_.ActiveSheet.cells(Ls_4 + 1, 1).select
                                oExcel_.ActiveSheet.paste
                                Kol4 = Kol4 + CKol_ + 1
                                Ls_4 = Ls_4 + CKol_ + 1
                                Kol = Kol + CKol_ + 1
                                Ls_ = Ls_ + CKol_ + 1
                                If Not (N_Table2 = "") And Kol2 >= Kol4 Then
                                    Kol2 = Kol2 + CKol_ + 1
                                    Ls_2 = Ls_2 + CKol_ + 1
                                End If
                                If Not (N_Table3 = "") And Kol3 >= Kol4 Then
                                    Kol3 = Kol3 + CKol_ + 1
                                    Ls_3 = Ls_3 + CKol_ + 1
                                End If
                                If Not (N_Table1 = "") And Kol1 >= Kol4 Then
                                    Kol1 = Kol1 + CKol_ + 1
                                    Ls_1 = Ls_1 + CKol_ + 1
                                End If
                            Next
                        End If

                        ' Success is judged by whether fields of any table were found. Otherwise
                        ' the message says no database fields were found.
                        If Not (Kol = 0 And Kol1 = 0 And Kol2 = 0 And Kol3 = 0 And Kol4 = 0) Then
                            ' Progress is completed only on this path. The no-fields path leaves
                            ' it where it was until the window is closed below.
                            addPgr(frm, 100, vis)
                            Try
                                ' Selecting and copying A1 moves the selection off the last pasted
                                ' band. Any error here is ignored.
                                oExcel_.ActiveSheet.cells(1, 1).select
                                oExcel_.ActiveSheet.cells(1, 1).copy
                            Catch ex As Exception
                            End Try
                        Else
                            MsgBox(mes_err_Not_Ds, MsgBoxStyle.Exclamation)
                        End If

                    Catch E2_
                        ' Any unhandled error from the sheet selection through the fills ends up
                        ' here. Rows already written or inserted stay in the workbook.
                        MsgBox(mes_err_Fill_Fields, MsgBoxStyle.Critical)
                    End Try

                Catch E1_
                    ' Reached by failures after Excel started but outside the inner handler, such
                    ' as opening the template, showing progress or the add-in step.
                    MsgBox(mes_err_Not_Xlt, MsgBoxStyle.Critical)
                End Try
                ' The progress window is reset and closed on every path, whether or not an error
                ' occurred.
                If vis = False Then
                    addPgr(frm, 0, vis)
                    If Not (frm Is Nothing) Then frm.Close()
                End If
                ' Excel is always left visible with alerts restored, so the user gets the workbook
                ' even after an error; it is not closed here.
                oExcel_.DisplayAlerts = True
                oExcel_.Visible = True
            Else
                ' Shown when CreateObject returns Nothing instead of throwing.
                MsgBox(mes_err_Not_Excel, MsgBoxStyle.Critical)
            End If
        Catch E_
            ' Also catches errors from the cleanup lines above, which are outside the inner
            ' handlers.
            MsgBox(mes_err_Not_Excel, MsgBoxStyle.Critical)
        Finally
            ' Restores the caller's culture on success, error or early failure alike.
            System.Threading.Thread.CurrentThread.CurrentCulture = oldCulture
        End Try
    End Sub

End Module
