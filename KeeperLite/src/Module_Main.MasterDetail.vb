' Builds a master–detail Excel report from two DataSet tables by driving Excel through late-bound
' COM. The template is opened, placeholder cells are replaced from a substitution array, and then
' cells whose text equals a column name of the master or detail table are found. Those cells
' define a master band and a detail band of rows. For each master row the master band is filled,
' the detail rows matching its keys are picked with a filter built by KeyFilter, and both bands
' are copied downward to make room for the next row. Progress is shown on frmLine only when Excel
' is hidden, and the finished workbook is left open in a visible Excel.
Imports KeeperLite.Module_Torg
Imports KeeperLite.Module_GR
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports System.Threading
Imports System.Globalization

Partial Module Module_Main

#Region "Export в Excel"
    ''' <summary>
    ''' Ds must contain both N_Table and N_Table1, because their column counts are read before the
    ''' outer Try. Arr_Z is a 2-D array whose column 0 holds placeholder text and column 2 holds its
    ''' replacement, for indices 0 to m_Arr_Z. The nK to nK5 columns must exist in both tables with
    ''' the same names.
    ''' </summary>
    Public Sub Export_At_Excel3(ByVal Name_Xlt As String, ByVal Name_Sheet As String, ByVal Ds As System.Data.DataSet, ByVal N_Table As String, ByVal m_I As Integer, ByVal m_J As Integer, ByVal vis As Boolean, ByVal m_I1 As Integer, ByVal m_J1 As Integer, ByVal Arr_Z As Object, ByVal m_Arr_Z As Integer, ByVal OpenUserXlt As Boolean, ByRef ff As Form, ByVal N_Table1 As String, ByVal nK As String, ByVal Sort As String, Optional ByVal nK1 As String = "", Optional ByVal nK2 As String = "", Optional ByVal nK3 As String = "", Optional ByVal nK4 As String = "", Optional ByVal nK5 As String = "")
        ' The thread's culture is switched to en-US for the export and put back when it ends.
        Dim oldCulture As CultureInfo = Thread.CurrentThread.CurrentCulture

        ' One row per master column: (i,0) is the column name, (i,1) is "1" once the name is found
        ' on the sheet, (i,2) is the row offset from the first field row, and (i,3) is the sheet
        ' column.
        Dim Shablon(,) As String
        Dim ExcelApp As Object

        ' Same layout as Shablon, but for the columns of the detail table N_Table1.
        Dim B(,) As String

        Dim drc As System.Data.DataRow
        Dim drsc() As System.Data.DataRow

        Dim i As Integer
        Dim ii As Integer
        Dim jj As Integer
        Dim kk As Integer
        ' First and last sheet rows of the master band currently being filled; they move down each
        ' time the band is copied.
        Dim Line_begin_Nap_Rul, Line_end_Nap_Rul As Integer

        Dim SStr As String
        ' d_Line is the master band height minus one; i_End_R (below) is the detail band height
        ' minus one, and stays 0 when there is no detail band.
        Dim d_Line As Integer
        Dim frm As frmLine = New frmLine
        Dim i_End_R As Integer
        Dim namemes As String = "Excel не найден."
        Dim namemes1 As String = "При заполнении полей произошла ошибка."
        Dim namemes2 As String = "Шаблон " & Name_Xlt.Trim & " не найден."
        Dim namemes3 As String = "Поля базы данных не найдены."
        ' Messages stay in Russian unless Lang is "2", which switches them to English.
        If Lang = "2" Then
            namemes = "MS Excel is not found."
            namemes1 = "For want of filling of fields there was an error."
            namemes2 = "Template " & Name_Xlt.Trim & " is not found."
            namemes3 = "Fields of database is not found."
        End If
        Dim n_m_Pol_Rul As Integer
        Dim n_m_Pol_RulR1 As Integer
        ' These are upper bounds for the 0-based loops over Shablon and B.
        n_m_Pol_Rul = Ds.Tables(N_Table).Columns.Count - 1
        n_m_Pol_RulR1 = Ds.Tables(N_Table1).Columns.Count - 1

        ReDim Shablon(n_m_Pol_Rul, 4)
        ReDim B(n_m_Pol_RulR1, 4)
        For i = 0 To Ds.Tables(N_Table).Columns.Count - 1
            Shablon(i, 0) = Ds.Tables(N_Table).Columns(i).ColumnName
        Next
        For i = 0 To Ds.Tables(N_Table1).Columns.Count - 1
            B(i, 0) = Ds.Tables(N_Table1).Columns(i).ColumnName
        Next
        ii = 0
        Try
            Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
            ' A failure to create the COM object falls to the outer Catch and shows the "Excel not
            ' found" message.
            ExcelApp = CreateObject("Excel.Application")
            If ExcelApp IsNot Nothing Then
                If vis = True Then
                    ExcelApp.visible = True
                End If
                ' Suppresses Excel dialogs during inserts and pastes; they are turned back on
                ' after the fill.
                ExcelApp.DisplayAlerts = False
                Try
                    ' OpenUserXlt chooses between the user template folder and the standard one.
                    ' UpdateLinks:=3 updates external and remote references on open.
                    If OpenUserXlt = True Then
                        ExcelApp.Workbooks.Open(fileName:=UserXLT_Dir & "\" & Name_Xlt.Trim, UpdateLinks:=3)
                    Else
                        ExcelApp.Workbooks.Open(fileName:=XLT_Dir & "\" & Name_Xlt.Trim, UpdateLinks:=3)
                    End If
                    ' The progress form is shown, owned by ff, only when Excel runs hidden. addPgr
                    ' is then stepped through 10, 20, 50, 70 and 100.
                    If vis = False Then
                        frm.Show(ff)
                        addPgr(frm, 0, vis)
                    End If
                    addPgr(frm, 10, vis)
                    Try
                        ' Either way the add-in ends up installed; an installed one is put through
                        ' an uninstall/install cycle. Any error, such as the add-in being absent,
                        ' is ignored.
                        If ExcelApp.AddIns("Currencytext").Installed = False Then
                            ExcelApp.AddIns("Currencytext").Installed = True
                        Else
                            ExcelApp.AddIns("Currencytext").Installed = False
                            ExcelApp.AddIns("Currencytext").Installed = True
                        End If
                    Catch ex As Exception
                    End Try
                    addPgr(frm, 20, vis)
                    Try
                        ' A missing sheet name is caught by the Catch that shows namemes1, not the
                        ' template message.
                        ExcelApp.Sheets(Name_Sheet.Trim).select()
                        Dim st_arr_Z As String
                        st_arr_Z = ""
                        Try
                            ' Substitution runs before the field scan, so the scan sees the
                            ' replaced values.
                            For ii = 1 To m_I1
                                For jj = 1 To m_J1
                                    Try
                                        st_arr_Z = ExcelApp.ActiveSheet.Cells(ii, jj).value
                                    Catch ex As Exception
                                        st_arr_Z = ""
                                    End Try
                                    ' The scan of Arr_Z stops at the first entry with an empty
                                    ' key, and the first matching key wins.
                                    For kk = 0 To m_Arr_Z
                                        If Arr_Z(kk, 0) <> "" Then
                                            If st_arr_Z = Arr_Z(kk, 0) Then
                                                Try
                                                    ExcelApp.ActiveSheet.Cells(ii, jj).value = Arr_Z(kk, 2)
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
                        Catch ex As Exception
                        End Try
                        addPgr(frm, 50, vis)
                        ' Z_i and Z_i1 record whether the first row of the master or detail band
                        ' has been fixed.
                        Dim Line_Zap_Ar As Boolean = False
                        Dim Z_i As Boolean = False
                        Dim Line_Zap_Ar1 As Boolean = False
                        Dim Z_i1 As Boolean = False
                        Line_begin_Nap_Rul = 0
                        Line_end_Nap_Rul = 0
                        Dim Line_begin_Nap_Rul1, Line_end_Nap_Rul1 As Integer
                        Line_begin_Nap_Rul1 = 0
                        Line_end_Nap_Rul1 = 0
                        ' Row-major scan, so Line_begin_Nap_Rul becomes the smallest row that
                        ' holds a master field name.
                        For ii = 1 To m_I
                            For jj = 1 To m_J
                                Line_Zap_Ar = False
                                Line_Zap_Ar1 = False
                                Try
                                    SStr = ExcelApp.ActiveSheet.Cells(ii, jj).value
                                Catch ex As Exception
                                    SStr = ""
                                End Try
                                For i = 0 To n_m_Pol_Rul
                                    ' Only columns not yet found are tested, so the first cell
                                    ' holding a name wins and later duplicates are ignored.
                                    ' Example: master names in rows 5 and 6 give a band of 5–6,
                                    ' and a name at row 6, column 3 is stored as offset "1",
                                    ' column "3".
                                    If Shablon(i, 1) <> "1" Then
                                        If SStr = Shablon(i, 0) Then
                                            Line_Zap_Ar = True
                                            If Z_i = False Then
                                                Line_begin_Nap_Rul = ii
                                                Z_i = True
                                            End If
                                            Line_end_Nap_Rul = ii
                                            Shablon(i, 1) = "1"
                                            Shablon(i, 2) = (ii - Line_begin_Nap_Rul).ToString
                                            Shablon(i, 3) = jj.ToString
                                            Exit For
                                        Else
                                            Shablon(i, 1) = "0"
                                        End If
                                    End If
                                Next
                                For i = 0 To n_m_Pol_RulR1
                                    If B(i, 1) <> "1" Then
                                        If SStr = B(i, 0) Then
                                            Line_Zap_Ar1 = True
                                            If Z_i1 = False Then
                                                Line_begin_Nap_Rul1 = ii
                                                Z_i1 = True
                                            End If
                                            Line_end_Nap_Rul1 = ii
                                            B(i, 1) = "1"
                                            B(i, 2) = (ii - Line_begin_Nap_Rul1).ToString
                                            B(i, 3) = jj.ToString
                                            Exit For
                                        Else
                                            B(i, 1) = "0"
                                        End If
                                    End If
                                Next
                            Next
                        Next
                        addPgr(frm, 70, vis)
                        ' Sheet rows start at 1, so 0 means no master field name was found; in
                        ' that case the namemes3 message is shown.
                        If Line_begin_Nap_Rul <> 0 And Line_end_Nap_Rul <> 0 Then
                            d_Line = Line_end_Nap_Rul - Line_begin_Nap_Rul
                            If Line_begin_Nap_Rul1 <> 0 And Line_end_Nap_Rul1 <> 0 Then
                                i_End_R = Line_end_Nap_Rul1 - Line_begin_Nap_Rul1
                            End If

                            ' Each pass fills the current master band and, when the master row is
                            ' not the last one, prepares fresh band copies below it.
                            For jj = 0 To Ds.Tables(N_Table).Rows.Count - 1
                                For ii = 0 To n_m_Pol_Rul
                                    If Shablon(ii, 1) = "1" Then
                                        Try
                                            ' A value that cannot be written is skipped for that
                                            ' cell only.
                                            ExcelApp.ActiveSheet.Cells(Line_begin_Nap_Rul + CInt(Shablon(ii, 2)), CInt(Shablon(ii, 3))).value = Ds.Tables(N_Table).Rows(jj).Item(Shablon(ii, 0))
                                        Catch ex As Exception
                                        End Try
                                    End If
                                Next
                                ' A detail band exists, so the detail rows matching this master
                                ' row are placed between this master band and the next one.
                                If Line_begin_Nap_Rul1 <> 0 And Line_end_Nap_Rul1 <> 0 Then
                                    Dim strDet As String
                                    ' Example: nK="DocId" holding 15 and nK1="Line" holding DBNull
                                    ' give "DocId='15' AND Line IS NULL".
                                    strDet = KeyFilter(nK, Ds.Tables(N_Table).Rows(jj).Item(nK))
                                    If nK1 <> "" Then
                                        strDet = strDet + " AND " + KeyFilter(nK1, Ds.Tables(N_Table).Rows(jj).Item(nK1))
                                    End If
                                    If nK2 <> "" Then
                                        strDet = strDet + " AND " + KeyFilter(nK2, Ds.Tables(N_Table).Rows(jj).Item(nK2))
                                    End If
                                    If nk3 <> "" Then
                                        strDet = strDet + " AND " + KeyFilter(nK3, Ds.Tables(N_Table).Rows(jj).Item(nK3))
                                    End If
                                    If nk4 <> "" Then
                                        strDet = strDet + " AND " + KeyFilter(nK4, Ds.Tables(N_Table).Rows(jj).Item(nK4))
                                    End If
                                    If nk5 <> "" Then
                                        strDet = strDet + " AND " + KeyFilter(nK5, Ds.Tables(N_Table).Rows(jj).Item(nK5))
                                    End If
                                    Dim st_Order As String = Sort
                                    ' Sort is passed as the DataTable sort expression; CurrentRows
                                    ' leaves out deleted rows.
                                    drsc = Ds.Tables(N_Table1).Select(strDet, st_Order, DataViewRowState.CurrentRows)
                                    Dim ch_drsc As Integer
                                    ch_drsc = 0
                                    If drsc.Length > 0 Then
                                        For Each drc In drsc
                                            ch_drsc = ch_drsc + 1
                                            For ii = 0 To n_m_Pol_RulR1
                                                If B(ii, 1) = "1" Then
                                                    Try
                                                        ExcelApp.ActiveSheet.Cells(Line_begin_Nap_Rul1 + CInt(B(ii, 2)), CInt(B(ii, 3))).value = drc.Item(B(ii, 0))
                                                    Catch ex As Exception
                                                    End Try
                                                End If
                                            Next

                                            ' On the last detail row the master band and then the
                                            ' detail band are copied below, but only when another
                                            ' master row follows.
                                            If ch_drsc = drsc.Length Then
                                                If jj < Ds.Tables(N_Table).Rows.Count - 1 Then

                                                    ' Example: master band 5–6 and detail band 8. Two
                                                    ' rows are inserted at 9 and rows 5:6 are pasted
                                                    ' there, giving a master band of 9–10. Then one row
                                                    ' is inserted at 11 and row 8 is pasted there,
                                                    ' giving a detail band of 11–11.
                                                    For kk = Line_begin_Nap_Rul To Line_end_Nap_Rul
                                                        ExcelApp.ActiveSheet.rows(Line_end_Nap_Rul1 + 1).Insert()
                                                    Next
                                                    ExcelApp.ActiveSheet.rows(Line_begin_Nap_Rul.ToString.Trim & ":" & Line_end_Nap_Rul.ToString.Trim).copy()

                                                    ExcelApp.ActiveSheet.cells(Line_end_Nap_Rul1 + 1, 1).select()
                                                    ExcelApp.ActiveSheet.paste()
                                                    Line_begin_Nap_Rul = Line_end_Nap_Rul1 + 1
                                                    Line_end_Nap_Rul = Line_begin_Nap_Rul + d_Line


                                                    For kk = Line_begin_Nap_Rul1 To Line_end_Nap_Rul1
                                                        ExcelApp.ActiveSheet.rows(Line_end_Nap_Rul + 1).Insert()
                                                    Next
                                                    ExcelApp.ActiveSheet.rows(Line_begin_Nap_Rul1.ToString.Trim & ":" & Line_end_Nap_Rul1.ToString.Trim).copy()
                                                    ExcelApp.ActiveSheet.cells(Line_end_Nap_Rul + 1, 1).select()
                                                    ExcelApp.ActiveSheet.paste()
                                                    Line_begin_Nap_Rul1 = Line_end_Nap_Rul + 1
                                                    Line_end_Nap_Rul1 = Line_end_Nap_Rul + i_End_R + 1

                                                End If
                                            Else
                                                ' For a non-final detail row the detail band is
                                                ' duplicated directly below itself and the band
                                                ' moves onto the copy. Example: band 8–8 becomes 9–9
                                                ' after inserting and pasting one row.
                                                For kk = Line_begin_Nap_Rul1 To Line_end_Nap_Rul1
                                                    ExcelApp.ActiveSheet.rows(Line_end_Nap_Rul1 + 1).Insert()
                                                Next
                                                ExcelApp.ActiveSheet.rows(Line_begin_Nap_Rul1.ToString.Trim & ":" & Line_end_Nap_Rul1.ToString.Trim).copy()
                                                ExcelApp.ActiveSheet.cells(Line_end_Nap_Rul1 + 1, 1).select()
                                                ExcelApp.ActiveSheet.paste()
                                                Line_begin_Nap_Rul1 = Line_begin_Nap_Rul1 + i_End_R + 1
                                                Line_end_Nap_Rul1 = Line_end_Nap_Rul1 + i_End_R + 1
                                            End If
                                        Next
                                    Else
                                        ' With no matching detail rows, the detail fields are
                                        ' cleared so the template names don't stay in the band.
                                        For ii = 0 To n_m_Pol_RulR1
                                            If B(ii, 1) = "1" Then
                                                Try
                                                    ExcelApp.ActiveSheet.Cells(Line_begin_Nap_Rul1 + CInt(B(ii, 2)), CInt(B(ii, 3))).value = ""
                                                Catch ex As Exception
                                                End Try

                                            End If
                                        Next
                                        ' Exit For leaves the master loop, so on the last master
                                        ' row no empty band copies are added.
                                        If jj = Ds.Tables(N_Table).Rows.Count - 1 Then
                                            Exit For
                                        End If
                                        ' As in the last-detail case, a copy of the master band
                                        ' goes right after the detail band, and a copy of the
                                        ' detail band goes after that new master band.
                                        For kk = Line_begin_Nap_Rul To Line_end_Nap_Rul
                                            ExcelApp.ActiveSheet.rows(Line_end_Nap_Rul1 + 1).Insert()
                                        Next

                                        ExcelApp.ActiveSheet.rows(Line_begin_Nap_Rul.ToString.Trim & ":" & Line_end_Nap_Rul.ToString.Trim).copy()
                                        ExcelApp.ActiveSheet.cells(Line_end_Nap_Rul1 + 1, 1).select()
                                        ExcelApp.ActiveSheet.paste()
                                        ' Both branches place the new master band right after the
                                        ' current detail band, because d_Line is 0 when the band
                                        ' is a single row.
                                        If Line_begin_Nap_Rul = Line_end_Nap_Rul Then
                                            Line_begin_Nap_Rul = Line_end_Nap_Rul1 + d_Line + 1
                                        Else
                                            Line_begin_Nap_Rul = Line_end_Nap_Rul1 + 1
                                        End If
                                        Line_end_Nap_Rul = Line_begin_Nap_Rul + d_Line

                                        For kk = Line_begin_Nap_Rul1 To Line_end_Nap_Rul1
                                            ExcelApp.ActiveSheet.rows(Line_end_Nap_Rul + 1).Insert()
                                        Next

                                        ExcelApp.ActiveSheet.rows(Line_begin_Nap_Rul1.ToString.Trim & ":" & Line_end_Nap_Rul1.ToString.Trim).copy()
                                        ExcelApp.ActiveSheet.cells(Line_end_Nap_Rul + 1, 1).select()
                                        ExcelApp.ActiveSheet.paste()
                                        Line_begin_Nap_Rul1 = Line_end_Nap_Rul + 1
                                        Line_end_Nap_Rul1 = Line_end_Nap_Rul + i_End_R + 1

                                    End If
                                Else
                                    ' Without a detail band, master bands are stacked directly.
                                    ' Example: band 5–6 with d_Line 1 is copied to 7–8 for the
                                    ' next row, and nothing is copied after the last row.
                                    If jj = Ds.Tables(N_Table).Rows.Count - 1 Then
                                        Exit For
                                    End If
                                    For kk = Line_begin_Nap_Rul To Line_end_Nap_Rul
                                        ExcelApp.ActiveSheet.rows(Line_end_Nap_Rul + 1).Insert()
                                    Next

                                    ExcelApp.ActiveSheet.rows(Line_begin_Nap_Rul.ToString.Trim & ":" & Line_end_Nap_Rul.ToString.Trim).copy()
                                    ExcelApp.ActiveSheet.cells(Line_end_Nap_Rul + 1, 1).select()
                                    ExcelApp.ActiveSheet.paste()
                                    Line_begin_Nap_Rul = Line_begin_Nap_Rul + d_Line + 1
                                    Line_end_Nap_Rul = Line_end_Nap_Rul + d_Line + 1

                                End If
                            Next
                            addPgr(frm, 100, vis)

                            ' Errors are ignored here; cell A1 ends up selected and on the
                            ' clipboard in place of the last band copied.
                            Try
                                ExcelApp.ActiveSheet.cells(1, 1).select()
                                ExcelApp.ActiveSheet.cells(1, 1).copy()
                            Catch ex As Exception
                            End Try
                        Else
                            MsgBox(namemes3, MsgBoxStyle.Exclamation)
                        End If

                    Catch ex As Exception
                        ' Covers any failure from sheet selection through the fill.
                        MsgBox(namemes1, MsgBoxStyle.Critical)
                    End Try
                Catch ex As Exception
                    ' Covers a failure to open the template, as well as the progress form calls
                    ' around it.
                    MsgBox(namemes2, MsgBoxStyle.Critical)

                End Try
                ' The progress bar is reset and the form closed whichever message path ran above.
                If vis = False Then
                    addPgr(frm, 0, vis)
                    If frm IsNot Nothing Then
                        frm.Close()
                    End If
                End If
                ' Excel is made visible even after an error, leaving the workbook open for the
                ' user.
                ExcelApp.DisplayAlerts = True
                ExcelApp.Visible = True
            Else
                MsgBox(namemes, MsgBoxStyle.Critical)
            End If
        Catch ex As Exception
            ' Also catches failures before Excel exists, such as setting the culture, and reports
            ' them as Excel not being found.
            MsgBox(namemes, MsgBoxStyle.Critical)
        Finally
            ' Runs on every path, so the caller's culture is restored even after an exception.
            Thread.CurrentThread.CurrentCulture = oldCulture
        End Try


    End Sub

    ''' <summary>
    ''' Builds one equality term for DataTable.Select from a master-row key: a null or DBNull value
    ''' becomes "col IS NULL" so rows with missing keys still match.
    ''' </summary>
    Private Function KeyFilter(ByVal col As String, ByVal v As Object) As String
        If v Is Nothing OrElse IsDBNull(v) Then
            Return col & " IS NULL"
        End If
        ' The value is compared as a quoted string, with embedded quotes doubled; for example
        ' O'Brien gives col='O''Brien'.
        Return col & "='" & v.ToString().Replace("'", "''") & "'"
    End Function
#End Region


End Module
