' Fills a spreadsheet template on a background thread by replacing placeholder cell texts with
' substitute values. It drives either Excel or an OpenOffice-style UNO office through late-bound
' COM, depending on ToExcel. Do_At_Excel1 copies its settings from an At_ExcelPar bundle, opens
' the template as a new document, selects the named sheet and scans a rectangle of cells. Each
' cell's text is compared with the keys in column 0 of Arr_Z, and the column 2 value is written on
' the first match. Progress goes to the BackgroundWorker from 10 up to at most 100, the scan stops
' when cancellation is requested, and the office window is then left visible for the user.
Imports KeeperLite.Module_Main

Partial Public Class frmLine
    Inherits Form

    ''' <summary>
    ''' Runs as a BackgroundWorker DoWork body; failures are caught and shown in message boxes
    ''' instead of being thrown to the caller.
    ''' </summary>
    Private Sub Do_At_Excel1(ByVal pp As At_ExcelPar, ByVal worker As System.ComponentModel.BackgroundWorker, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim j, k, Count As Integer, ExcVar As Object
        Dim Pervii As String, ds As DataSet, DocUrl As String = ""
        Dim m_I, m_J, m_I1, m_J1, m_Arr_Z As Integer, m_Name_Sheet As String
        Dim N_Table1, N_Table2, N_Table3, N_Table4 As String
        Dim Vis As Boolean, Arr_Z(,) As String
        '============================= New ==========================
        Dim Doc, oDocument As Object, OpenUserXlt As Boolean, ff As Form
        Dim m_Name_Xlt As String
        Dim oSheet As Object
        m_Name_Xlt = pp.Name_Xlt
        m_Name_Sheet = pp.Name_Sheet
        ' Works on its own copies of the data set and the substitution table, so the caller's
        ' objects are not touched while this thread runs.
        ds = pp.Ds.Copy
        Pervii = pp.N_Table
        m_I = pp.m_I
        m_J = pp.m_J
        Vis = pp.vis
        m_I1 = pp.m_I1
        m_J1 = pp.m_J1
        Arr_Z = DirectCast(pp.Arr_Z.Clone, String(,))
        m_Arr_Z = pp.m_Arr_Z
        OpenUserXlt = pp.OpenUserXlt
        ff = pp.ff
        '============= Определяем 4 переменных N_Table1-2-3-4 =========
        N_Table1 = pp.N_Table1
        N_Table2 = pp.N_Table2
        N_Table3 = pp.N_Table3
        N_Table4 = pp.N_Table4
        '==============================================================
        oDocument = Nothing
        oSheet = Nothing
        Doc = Nothing
        Dim MG As String = ps8
        Dim ERR_Excel As String = ps9
        ' Message for a template that fails to open, with the trimmed template name placed between
        ' the ps10 and ps12 texts.
        Dim Err_OooXlt As String = ps10 + m_Name_Xlt.Trim + ps12
        '==============================================================
        Dim Par2(1) As Object, Proc_Load As Integer
        Dim KorrCurrencyText As Boolean
        Dim OLdInfo As Globalization.CultureInfo = Nothing
        ' The culture is saved only for Excel, because only the Excel path below can change it,
        ' and it is restored at the end when KorrCurrencyText is set.
        If ToExcel Then OLdInfo = System.Threading.Thread.CurrentThread.CurrentCulture
        Try
            If ToExcel Then
                ExcVar = CreateObject("Excel.Application")
            Else
                ExcVar = CreateObject("com.sun.star.ServiceManager")
                oDocument = ExcVar.CreateInstance("com.sun.star.frame.DeskTop")
            End If
            If Not (ExcVar Is Nothing) Then
                If ToExcel Then
                    Try
                        ExcVar.DisplayAlerts = False
                    Catch ex As Exception
                        Try
                            ' When setting DisplayAlerts fails, the call is retried once under
                            ' en-US culture; KorrCurrencyText records the switch so the original
                            ' culture is put back after the work.
                            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                            KorrCurrencyText = True
                            ExcVar.DisplayAlerts = False
                        Catch ex1 As Exception
                            MsgBox(ex1.Message)
                            MsgBox(MG, MsgBoxStyle.Critical)
                        End Try
                    End Try
                Else
                    oDocument = ExcVar.CreateInstance("com.sun.star.frame.Desktop")
                End If
                If Vis AndAlso ToExcel Then ExcVar.Visible = True
                Try
                    If OpenUserXlt Then
                        If ToExcel Then ' В Excel
                            ' UpdateLinks:=3 asks Excel to update external and remote references
                            ' while opening the template from the user's template folder.
                            ExcVar.Workbooks.Open(fileName:=UserXLT_Dir + "\" + m_Name_Xlt.Trim, UpdateLinks:=3)
                        Else
                            ' When the .xlt file is absent, the same name with the .ots extension
                            ' is tried; a load failure then ends in the Err_OooXlt message.
                            If Not IO.File.Exists(UserXLT_Dir & "\" & m_Name_Xlt.Trim) Then m_Name_Xlt = m_Name_Xlt.Replace(".xlt", ".ots")
                            DocUrl = FileNameToURL(UserXLT_Dir & "\" & m_Name_Xlt.Trim)
                            '' ------------------------ START --------------------------
                            Par2(0) = MakePropertyValue("AsTemplate", True)
                            Par2(1) = MakePropertyValue("Hidden", True)
                            Doc = oDocument.loadComponentFromUrl(DocUrl, "_blank", 0, Par2)
                        End If
                    Else
                        If ToExcel Then
                            ExcVar.Workbooks.Open(fileName:=XLT_Dir + "\" + m_Name_Xlt.Trim, UpdateLinks:=3) ' В Excel
                        Else
                            If Not IO.File.Exists(XLT_Dir & "\" & m_Name_Xlt.Trim) Then m_Name_Xlt = m_Name_Xlt.Replace(".xlt", ".ots")
                            DocUrl = FileNameToURL(XLT_Dir & "\" & m_Name_Xlt.Trim)
                            Par2(0) = MakePropertyValue("AsTemplate", True)
                            Par2(1) = MakePropertyValue("Hidden", True)
                            Doc = oDocument.loadComponentFromUrl(DocUrl, "_blank", 0, Par2)
                        End If
                    End If
                    If ToExcel Then
                        Try
                            ' Switching the Currencytext add-in off and on reloads it when it is
                            ' already installed; any failure, such as the add-in being absent, is
                            ' ignored.
                            If ExcVar.AddIns("Currencytext").Installed = False Then ' В Excel
                                ExcVar.AddIns("Currencytext").Installed = True
                            Else
                                ExcVar.AddIns("Currencytext").Installed = False
                                ExcVar.AddIns("Currencytext").Installed = True
                            End If
                        Catch ex1 As Exception
                        End Try
                    End If

                    Try
                        If ToExcel Then
                            ' Excel reads and writes go through ActiveSheet, so the named sheet
                            ' must be selected before the scan; the UNO path holds the sheet
                            ' object instead.
                            ExcVar.Sheets(m_Name_Sheet.Trim).select() ' В Excel
                        Else
                            oSheet = Doc.getSheets().getByname(m_Name_Sheet.Trim)
                        End If
                        worker.ReportProgress(10)
                        Count = 0
                        Dim Proc As Integer = 10
                        ' Progress base: the first 10 percent covers opening, and the remaining 90
                        ' are spread over m_I1 rows.
                        Proc_Load = m_I1
                        Dim PProc_Load As Integer = 0, Val_Arr As String = ""
                        Try

                            ' Excel cell indices start at 1 and UNO positions at 0; in both cases
                            ' rows run up to m_I1 and columns up to m_J1 inclusive.
                            If ToExcel Then
                                j = 1 ' В Excel - начинается с 1
                            Else
                                j = 0
                            End If
                            Do While j <= m_I1 ' Строки
                                If ToExcel Then
                                    k = 1 ' В Excel - начинается с 1
                                Else
                                    k = 0
                                End If
                                Do While k <= m_J1 'Столбцы
                                    Try
                                        If ToExcel Then
                                            Val_Arr = ExcVar.ActiveSheet.Cells(j, k).value
                                        Else
                                            ' GetCellByPosition takes the column first and then
                                            ' the row, the reverse of Excel's Cells(row, column).
                                            Val_Arr = oSheet.GetCellByPosition(k, j).string
                                        End If
                                    Catch Err As Exception
                                        ' An unreadable cell becomes empty text, which never
                                        ' matches, because an empty key ends the table search
                                        ' before any comparison.
                                        Val_Arr = ""
                                    End Try
                                    ' Linear search over rows 0 to m_Arr_Z of Arr_Z; the first
                                    ' empty key marks the end of the used entries, and only the
                                    ' first matching entry is applied, so later duplicates of a
                                    ' key are never used.
                                    For nn = 0 To m_Arr_Z
                                        If Arr_Z(nn, 0) = "" Then Exit For 'Пустой массив
                                        If Val_Arr = Arr_Z(nn, 0) Then
                                            Try
                                                If ToExcel Then
                                                    ExcVar.ActiveSheet.Cells(j, k).value = Arr_Z(nn, 2)
                                                Else
                                                    SetCellValue(oSheet, k, j, Arr_Z(nn, 2))
                                                End If
                                                Exit For
                                            Catch
                                                ' A failed write still ends the search for this
                                                ' cell, so no later entry is tried.
                                                Exit For
                                            End Try
                                        End If
                                    Next nn
                                    k = k + 1 '                    
                                Loop ' k = 0 To m_J1
                                j = j + 1 ' В Excel - начинается с 1
                                Count = Count + 1
                                ' Example: with m_I1 = 180, every two rows add one percent (2 /
                                ' (180 / 90) = 1). Proc rises by at most one per row, so with m_I1
                                ' = 50 the bar stops at 60.
                                PProc_Load = Math.Round(Count / (Proc_Load / 90), 0)
                                If (10 + PProc_Load) > Proc Then
                                    Proc = Proc + 1
                                    If Proc <= 100 Then
                                        worker.ReportProgress(Proc)
                                    Else
                                        worker.ReportProgress(100)
                                    End If
                                End If
                                ' Cancellation is checked once per finished row, so a row in
                                ' progress is completed; e.Cancel marks the run as cancelled for
                                ' the completion handler.
                                If worker.CancellationPending Then
                                    e.Cancel = True
                                    Exit Do
                                End If
                            Loop  ' i = 0 To m_I1
                        Catch er As Exception
                        End Try
                    Catch Err3 As Exception
                        ' Shown when fetching or selecting the named sheet fails; errors inside
                        ' the scan are swallowed by the inner handler.
                        MsgBox(ERR_Excel, MsgBoxStyle.Critical)
                    End Try
                Catch Err2 As Exception
                    MsgBox(Err_OooXlt, MsgBoxStyle.Critical)
                End Try
                If ToExcel Then '  ======= В Excel ======
                    ' Excel is handed to the user visible with alerts back on; releasing the COM
                    ' wrapper and collecting drops this thread's hold on Excel without closing the
                    ' workbook.
                    ExcVar.DisplayAlerts = True
                    ExcVar.Visible = True
                    If System.Runtime.InteropServices.Marshal.IsComObject(ExcVar) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcVar)
                    ExcVar = Nothing
                    System.GC.Collect()
                Else
                    ' The hidden UNO document is shown now that the cells are filled; it stays
                    ' open, and only the local references are cleared.
                    If Not (Doc Is Nothing) Then Doc.getCurrentController.getFrame.getContainerWindow.setVisible(True)
                    oSheet = Nothing
                    oDocument = Nothing
                    Doc = Nothing
                    ExcVar = Nothing
                End If
            Else
                ' Reached when creating the application object returns Nothing; a thrown creation
                ' error goes to the handler below with the same message.
                MsgBox(MG, MsgBoxStyle.Critical)
            End If
        Catch Err1 As Exception
            MsgBox(MG, MsgBoxStyle.Critical)
        End Try
        ' Restores the culture only when the en-US retry above changed it.
        If KorrCurrencyText Then
            System.Threading.Thread.CurrentThread.CurrentCulture = OLdInfo
        End If
    End Sub

End Class
