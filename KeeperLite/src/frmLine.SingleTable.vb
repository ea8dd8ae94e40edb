' Fills a spreadsheet template with the rows of one DataSet table, driving either Excel or an
' office suite reached through the com.sun.star service manager, depending on ToExcel. Do_At_Excel
' runs on a BackgroundWorker and works in a fixed order. It opens the template and selects the
' named sheet. It replaces literal cell texts listed in Arr_Z. It then finds the cells whose text
' equals a column name, and those cells form a row block. Each record is written into that block,
' which is copied below itself before the next record, so the block repeats once per row.
Imports System.Globalization
Imports System.Threading

Imports KeeperLite.Module_Main

Partial Public Class frmLine
    Inherits Form

    ''' <summary>
    ''' pp carries every input; the method reads it into locals once and never writes back. The
    ''' bounds m_I1/m_J1 (replacement pass) and m_I/m_J (field search) are inclusive and count from
    ''' 1 for Excel and from 0 for the other suite, because Excel Cells takes (row, column) from 1
    ''' while getCellByPosition takes (column, row) from 0.
    ''' </summary>
    Private Sub Do_At_Excel(ByVal pp As At_ExcelPar, ByVal worker As System.ComponentModel.BackgroundWorker, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim x As String, NoTemplateMsg As String, NoFieldsMsg As String, ss As String, ss1 As String
        Dim XX, xcp, sst
        Dim sk As Integer

        Dim Visible As Boolean, hh As Integer

        Dim i As Integer
        Dim j As Integer
        Dim k As Integer
        Dim iD1 As Integer
        ' Wd has one row per table column: index 0 holds the column name, 1 is "1" once its
        ' placeholder cell is found, 2 is that cell's row offset from Start, and 3 is its column
        ' index.
        Dim Wd(,) As String
        Dim Ds As DataSet, Arr_Z As String(,), m_Arr_Z As Integer
        Dim NCB As CultureInfo = Nothing, USc As Boolean = False
        Dim OpenUserXlt As Boolean
        Dim Name_Xlt As String, Name_Sheet As String, N_Table As String
        Dim m_I As Integer, m_J As Integer, m_I1 As Integer, m_J1 As Integer
        Dim ff As Form
        Dim ss_ActiveSheet, ss_Row, ss_Rows, sss

        Dim vv(1)
        Dim TemplateUrl As String = ""

        Name_Xlt = pp.Name_Xlt
        Name_Sheet = pp.Name_Sheet
        ' The DataSet is copied and Arr_Z cloned, so this worker thread reads its own instances
        ' rather than the caller's.
        Ds = pp.Ds.Copy
        N_Table = pp.N_Table : m_I = pp.m_I : m_J = pp.m_J
        Visible = pp.vis
        m_I1 = pp.m_I1 : m_J1 = pp.m_J1
        Arr_Z = pp.Arr_Z.Clone
        m_Arr_Z = pp.m_Arr_Z
        OpenUserXlt = pp.OpenUserXlt
        ff = pp.ff
        xcp = Nothing : sst = Nothing : ss_ActiveSheet = Nothing

        ss = ps8
        ss1 = ps9

        NoTemplateMsg = ps10 + Name_Xlt.Trim + ps12
        NoFieldsMsg = ps11

        ' sk is the last column index; a table with no columns gives -1, and the name loops below
        ' then do nothing.
        sk = Ds.Tables(N_Table).Columns.Count - 1
        ReDim Wd(sk, 4)

        For i = 0 To Ds.Tables(N_Table).Columns.Count - 1
            Wd(i, 0) = Ds.Tables(N_Table).Columns(i).ColumnName
        Next

        i = 0
        USc = False
        ' The current culture is saved before any Excel call so it can be put back if the en-US
        ' fallback below replaces it.
        If ToExcel = True Then NCB = Thread.CurrentThread.CurrentCulture
        Try

            If ToExcel = True Then
                ' XX is late bound, so every member call below is resolved at run time and a
                ' missing member throws instead of failing to compile.
                XX = CreateObject("Excel.Application")
            Else
                XX = CreateObject("com.sun.star.ServiceManager")
                xcp = XX.CreateInstance("com.sun.star.frame.DeskTop")
            End If


            If Not XX Is Nothing Then


                If ToExcel = True Then

                    Try
                        ' If setting DisplayAlerts throws, the thread culture is switched to en-US
                        ' and the call is retried; USc records the switch so the culture is
                        ' restored in cleanup.
                        XX.DisplayAlerts = False
                    Catch eq As Exception
                        Try
                            Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                            USc = True
                            XX.DisplayAlerts = False
                        Catch eq1 As Exception
                            MsgBox(eq1.Message) : MsgBox(ss, MsgBoxStyle.Critical)
                        End Try
                    End Try

                    If Visible = True Then
                        XX.Visible = True
                    End If
                Else
                    xcp = XX.CreateInstance("com.sun.star.frame.Desktop")
                End If

                Try

                    If OpenUserXlt = True Then
                        If ToExcel = True Then
                            XX.Workbooks.Open(fileName:=UserXLT_Dir & "\" & Name_Xlt.Trim, UpdateLinks:=3)
                        Else
                            ' When the .xlt name does not exist in the folder, the same name with
                            ' .ots is used instead; a name without .xlt is left unchanged.
                            If System.IO.File.Exists(UserXLT_Dir & "\" & Name_Xlt.Trim) = False Then Name_Xlt = Name_Xlt.Replace(".xlt", ".ots")
                            TemplateUrl = FileNameToURL(UserXLT_Dir & "\" & Name_Xlt.Trim)
                            ' The file is loaded hidden and as a template, so a new untitled
                            ' document is created from it; it is shown only in cleanup.
                            vv(0) = MakePropertyValue("AsTemplate", True)
                            vv(1) = MakePropertyValue("Hidden", True)
                            sst = xcp.loadComponentFromUrl(TemplateUrl, "_blank", 0, vv)
                        End If
                    Else
                        If ToExcel = True Then
                            XX.Workbooks.Open(fileName:=XLT_Dir & "\" & Name_Xlt.Trim, UpdateLinks:=3)
                        Else
                            If System.IO.File.Exists(XLT_Dir & "\" & Name_Xlt.Trim) = False Then Name_Xlt = Name_Xlt.Replace(".xlt", ".ots")
                            TemplateUrl = FileNameToURL(XLT_Dir & "\" & Name_Xlt.Trim)
                            vv(0) = MakePropertyValue("AsTemplate", True)
                            vv(1) = MakePropertyValue("Hidden", True)
                            sst = xcp.loadComponentFromUrl(TemplateUrl, "_blank", 0, vv)
                        End If
                    End If

                    If Visible = False Then worker.ReportProgress(0)
                    worker.ReportProgress(2)

                    If ToExcel = True Then
                        Try
                            ' The Currencytext add-in always ends up installed; if it already was,
                            ' it is switched off and on again. Any failure, such as the add-in not
                            ' existing, is ignored.
                            If XX.AddIns("Currencytext").Installed = False Then
                                XX.AddIns("Currencytext").Installed = True
                            Else
                                XX.AddIns("Currencytext").Installed = False
                                XX.AddIns("Currencytext").Installed = True
                            End If
                        Catch eq1 As Exception
                        End Try
                    End If


                    worker.ReportProgress(2)

                    Try

                        If ToExcel = True Then
                            ' Selecting the sheet makes it Excel's ActiveSheet, which every later
                            ' Excel cell access goes through.
                            XX.Sheets(Name_Sheet.Trim).select()
                        Else
                            ss_ActiveSheet = sst.getSheets().getByname(Name_Sheet.Trim)
                        End If

                        x = ""

                        Try

                            If ToExcel = True Then
                                i = 1
                            Else
                                i = 0
                            End If
                            ' First pass: each cell in the rectangle is compared with column 0 of
                            ' Arr_Z, and the first matching entry's column 2 text is written over
                            ' it. The search stops at the first empty entry or at m_Arr_Z. A cell
                            ' that cannot be read counts as empty text.
                            While i <= m_I1

                                If ToExcel = True Then
                                    j = 1
                                Else
                                    j = 0
                                End If

                                While j <= m_J1
                                    Try

                                        If ToExcel = True Then
                                            x = XX.ActiveSheet.Cells(i, j).value
                                        Else
                                            x = ss_ActiveSheet.GetCellByPosition(j, i).string
                                        End If

                                    Catch
                                        x = ""
                                    End Try

                                    For k = 0 To m_Arr_Z
                                        If Arr_Z(k, 0) = "" Then Exit For
                                        If x = Arr_Z(k, 0) Then

                                            Try

                                                If ToExcel = True Then
                                                    XX.ActiveSheet.Cells(i, j).value = Arr_Z(k, 2)
                                                Else
                                                    SetCellValue(ss_ActiveSheet, CStr(j), CStr(i), Arr_Z(k, 2))
                                                End If


                                            Catch

                                            End Try
                                            Exit For

                                        End If
                                    Next
                                    j = j + 1
                                End While
                                i = i + 1
                            End While

                        Catch

                        End Try

                        worker.ReportProgress(5)

                        Dim Found As Boolean = False
                        Dim Sel As Boolean = False
                        Dim Start As Integer = 0, fin1 As Integer = 0

                        Dim ch As Integer, ch_max As Integer
                        Dim t_Rows As Integer


                        hh = 0

                        ch = 0
                        ch_max = 10

                        t_Rows = Ds.Tables(N_Table).Rows.Count

                        If ToExcel = True Then
                            i = 1
                        Else
                            i = 0
                        End If
                        ' Second pass: each cell text in the m_I by m_J rectangle is matched
                        ' against column names not yet found. Start becomes the row of the first
                        ' match and fin1 the row of the latest, so together they bound the
                        ' template block. Only the first cell showing a given name is used.
                        ' Example: names in rows 5 and 6 give Start 5, fin1 6, and offsets 0 and
                        ' 1.
                        While i <= m_I
                            If ToExcel = True Then
                                j = 1
                            Else
                                j = 0
                            End If
                            While j <= m_J

                                Sel = False
                                Try

                                    If ToExcel = True Then
                                        x = XX.ActiveSheet.Cells(i, j).value
                                    Else
                                        x = ss_ActiveSheet.GetCellByPosition(j, i).string
                                    End If

                                Catch
                                    x = ""
                                End Try

                                For k = 0 To sk
                                    If Wd(k, 1) <> "1" Then
                                        If x = Wd(k, 0) Then
                                            Sel = True
                                            If Found = False Then
                                                Start = i
                                                Found = True
                                            End If
                                            fin1 = i
                                            Wd(k, 1) = "1"
                                            Wd(k, 2) = (i - Start).ToString
                                            Wd(k, 3) = j.ToString
                                            Exit For
                                        Else
                                            Wd(k, 1) = "0"
                                        End If
                                    End If
                                Next
                                j = j + 1
                            End While
                            i = i + 1
                        End While

                        worker.ReportProgress(10)

                        If Found = True Then

                            Dim Quantity As Integer

                            ' Quantity is the block height minus one, so each record's block spans
                            ' Quantity + 1 rows.
                            Quantity = fin1 - Start

                            ' Each record is written into the current block at Start plus each
                            ' field's offset, in the field's own column. Write errors on a single
                            ' cell are ignored.
                            For i = 0 To Ds.Tables(N_Table).Rows.Count - 1
                                For j = 0 To sk

                                    If Wd(j, 1) = "1" Then
                                        Try

                                            If ToExcel = True Then
                                                XX.ActiveSheet.Cells(Start + CInt(Wd(j, 2)), CInt(Wd(j, 3))).value = Ds.Tables(N_Table).Rows(i)(Wd(j, 0))
                                            Else
                                                SetCellValue(ss_ActiveSheet, CStr(CInt(Wd(j, 3))), CStr(Start + CInt(Wd(j, 2))), Ds.Tables(N_Table).Rows(i)(Wd(j, 0)))
                                            End If

                                        Catch

                                        End Try
                                    End If
                                Next

                                ' After the last record no copy is made, so the sheet ends with
                                ' one filled block per record.
                                If i = Ds.Tables(N_Table).Rows.Count - 1 Then Exit For

                                ' One row is inserted below fin1 per block row, Quantity + 1 in
                                ' all, pushing whatever followed the block down so the copy does
                                ' not overwrite it. In the other suite, insertCells mode 3 shifts
                                ' whole rows.
                                For iD1 = Start To fin1

                                    If ToExcel = True Then
                                        XX.ActiveSheet.rows(fin1 + 1).Insert()
                                    Else
                                        ss_Row = ss_ActiveSheet.getCellRangeByPosition(0, fin1 + 1, m_J, fin1 + 1).getRangeAddress()
                                        ss_ActiveSheet.InsertCells(ss_Row, 3)
                                    End If

                                Next

                                ' The block just filled is copied into the new rows. The next
                                ' record then overwrites the field cells, while the other cells
                                ' keep the template content. Example: block 5 to 6 is copied to
                                ' row 7, then Start becomes 7 and fin1 becomes 8.
                                If ToExcel = True Then
                                    XX.ActiveSheet.rows(Start.ToString.Trim & ":" & fin1.ToString.Trim).copy()
                                    XX.ActiveSheet.cells(fin1 + 1, 1).select()
                                    XX.ActiveSheet.paste()
                                Else
                                    ss_Rows = ss_ActiveSheet.getCellRangeByPosition(0, Start, m_J, fin1).getRangeAddress()
                                    sss = ss_ActiveSheet.getCellByPosition(0, fin1 + 1).getCellAddress()
                                    ss_ActiveSheet.CopyRange(sss, ss_Rows)
                                End If

                                Start = Start + Quantity + 1 : fin1 = fin1 + Quantity + 1
                                ch = ch + 1
                                ' hh scales the copied blocks to 0..90 of the bar, on top of the
                                ' 10 already reported. ch_max rises by at most one per record and
                                ' is capped at 100. Example: with 180 rows and ch = 4, hh =
                                ' round(4 / 2) = 2, and 12 > 10, so 11 is reported.
                                hh = CInt(Math.Round(CDbl(ch / (t_Rows / 90.0)), 0))

                                If 10 + hh > ch_max Then
                                    ch_max = ch_max + 1
                                    If ch_max <= 100 Then
                                        worker.ReportProgress(ch_max)
                                    Else
                                        worker.ReportProgress(100)
                                    End If
                                End If


                                ' Cancellation is read from the form's Worker1. When it is
                                ' requested, e.Cancel is set and the remaining records are
                                ' skipped, leaving the blocks already filled in place.
                                If Worker1.CancellationPending = True Then
                                    e.Cancel = True
                                    Exit For
                                End If

                            Next

                            worker.ReportProgress(100)

                            Try

                                ' Selecting and copying A1 leaves the active cell at the top and
                                ' puts that cell on the clipboard in place of the last copied row
                                ' block.
                                If ToExcel = True Then
                                    XX.ActiveSheet.cells(1, 1).select()
                                    XX.ActiveSheet.cells(1, 1).copy()
                                End If

                            Catch

                            End Try

                        Else
                            ' No cell in the search rectangle showed a column name, so nothing is
                            ' filled.
                            MsgBox(NoFieldsMsg, MsgBoxStyle.Exclamation)
                        End If

                    Catch
                        ' Reached when a step outside the per-cell catches throws, such as a sheet
                        ' name that does not exist; filling stops there.
                        MsgBox(ss1, MsgBoxStyle.Critical)
                    End Try

                Catch e1 As Exception

                    ' Reached when opening or loading the template throws, or when any other step
                    ' in this block outside the inner Try throws.
                    MsgBox(NoTemplateMsg, MsgBoxStyle.Critical)
                End Try

                If Visible = False Then worker.ReportProgress(0)

                ' Excel is handed back visible with alerts on, whatever happened above. The COM
                ' reference is then released and a collection forced.
                If ToExcel = True Then
                    XX.DisplayAlerts = True
                    XX.Visible = True
                    If USc = True Then
                        Thread.CurrentThread.CurrentCulture = NCB
                    End If
                    If Runtime.InteropServices.Marshal.IsComObject(XX) Then Runtime.InteropServices.Marshal.ReleaseComObject(XX)
                    XX = Nothing : GC.Collect()
                Else
                    ' The document was loaded hidden, so its window is shown here; sst stays
                    ' Nothing if loading failed, and then nothing is shown.
                    If Not sst Is Nothing Then sst.getCurrentController().getFrame().getContainerWindow().setVisible(True)

                    ss_ActiveSheet = Nothing : sst = Nothing : xcp = Nothing
                    XX = Nothing : ss_Row = Nothing : ss_Rows = Nothing : sss = Nothing
                End If
            Else
                ' CreateObject returned Nothing, so no application is available to fill.
                MsgBox(ss, MsgBoxStyle.Critical)
            End If

        Catch r As Exception
            ' Also reached when CreateObject itself throws, as it does when the application is not
            ' registered.
            MsgBox(ss, MsgBoxStyle.Critical)
        End Try
        ' Restores the culture if the en-US fallback set it. This also covers paths where an
        ' exception skipped the restore inside the block.
        If USc = True AndAlso ToExcel = True Then
            Thread.CurrentThread.CurrentCulture = NCB
        End If

    End Sub

End Class
