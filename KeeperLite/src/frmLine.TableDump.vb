' Exports the first table of a DataSet into a spreadsheet built from a template, on a
' BackgroundWorker thread, through late-bound COM to either Excel or an OpenOffice-style
' ServiceManager, chosen by ToExcel. Do_At_Excel4 unpacks an At_ExcelPar bundle, starts the
' application, opens the template and picks the sheet. It then writes a header row and the data
' rows, reporting progress and honouring cancellation, sizes the columns and hands the document
' over visible. Errors surface as message boxes instead of being thrown, and the thread culture is
' changed only when Excel rejects DisplayAlerts, then restored at the end.
Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.InteropServices.Marshal
Imports System.Threading
Imports System.Globalization

Partial Public Class frmLine
    Inherits System.Windows.Forms.Form

    '*********************************************
    '************ REALIZZAZIONE FILE EXCEL********
    '*********************************************
    Private Sub Do_At_Excel4( _
   ByVal pp As At_ExcelPar, _
   ByVal worker As System.ComponentModel.BackgroundWorker, _
   ByVal e As System.ComponentModel.DoWorkEventArgs _
 )

        Dim Name_Xlt As String = pp.Name_Xlt

        Dim Name_Sheet As String = pp.Name_Sheet

        ' Copy gives the worker its own snapshot of structure and data, so changes to pp.Ds
        ' elsewhere cannot alter the rows while they are being written.
        Dim DS1 As DataSet = pp.Ds.Copy
        Dim NTable1 As String = pp.N_Table
        Dim m_I As Integer = pp.m_I
        Dim m_J As Integer = pp.m_J

        Dim m_I1 As Integer = pp.m_I1
        Dim m_J1 As Integer = pp.m_J1
        Dim arr_z(,) As String
        If Not pp.Arr_Z Is Nothing Then
            arr_z = pp.Arr_Z.Clone
        End If
        Dim m_Arr_Z As Integer = pp.m_Arr_Z
        Dim visib As Boolean = pp.vis
        Dim OpenUserXLT As Boolean = pp.OpenUserXlt
        Dim ff As Form = pp.ff
        Dim NTable2 As String = pp.N_Table1
        Dim NTable3 As String = pp.N_Table2
        Dim NTable4 As String = pp.N_Table3
        Dim NTable5 As String = pp.N_Table4

        Dim LoadArgs(1) As Object

        Dim url As String = ""

        Dim xDesktop As Object = Nothing
        Dim xComponent As Object = Nothing
        Dim xSheet As Object = Nothing
        Dim xColumn As Object = Nothing
        Dim xspreadsheetdocument As Object

        Dim i As Integer
        Dim myCulture As CultureInfo = Nothing
        Dim CambiaTh As Boolean = False

        Dim fmt_alert As String
        Dim fmt_name As String
        Dim fmt_xlt As String
        fmt_alert = Me.ps8
        fmt_name = Me.ps9
        ' Message shown when the template cannot be opened: the trimmed template name wrapped
        ' between ps10 and ps12.
        fmt_xlt = Me.ps10 & Name_Xlt.Trim & Me.ps12
        i = 0
        ' The culture is saved only for Excel, because only the Excel path may switch it.
        If ToExcel = True Then
            myCulture = System.Threading.Thread.CurrentThread.CurrentCulture
        End If

        Try
            'attivazione excel o ooo
            If ToExcel = True Then
                xspreadsheetdocument = CreateObject("Excel.Application", "")
            Else
                ' The OpenOffice path needs the ServiceManager first and then a Desktop instance,
                ' which is what loads documents.
                xspreadsheetdocument = CreateObject("com.sun.star.ServiceManager", "")
                xDesktop = xspreadsheetdocument.CreateInstance("com.sun.star.frame.DeskTop")
            End If

            If Not xspreadsheetdocument Is Nothing Then
                If ToExcel = True Then

                    Try
                        ' Suppressing alerts keeps Excel dialogs from blocking the background
                        ' thread; if the call fails, it is retried under en-US and CambiaTh
                        ' records that the culture must be restored.
                        xspreadsheetdocument.DisplayAlerts = False
                    Catch ex As Exception
                        Try
                            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                            CambiaTh = True
                            xspreadsheetdocument.DisplayAlerts = False
                        Catch ex1 As Exception
                            MsgBox(ex1.Message)
                            MsgBox(fmt_alert, MsgBoxStyle.Critical)
                        End Try

                    End Try
                Else
                    ' The desktop is created again here, and this instance is the one used to load
                    ' the template.
                    xDesktop = xspreadsheetdocument.CreateInstance("com.sun.star.frame.Desktop")

                End If

                ' Only Excel can be shown early; the OpenOffice document stays hidden until the
                ' end.
                If visib = True AndAlso ToExcel = True Then
                    xspreadsheetdocument.Visible = True
                End If

                Try
                    ' User templates come from UserXLT_Dir, standard ones from XLT_Dir; both
                    ' branches otherwise do the same work.
                    If OpenUserXLT = True Then
                        If ToExcel = True Then
                            xspreadsheetdocument.Workbooks.Open(fileName:=UserXLT_Dir & "\" & Name_Xlt.Trim, UpdateLinks:=3)

                        Else
                            'verificare estensione xlt utente
                            If Not File.Exists(UserXLT_Dir & "\" & Name_Xlt.Trim) Then
                                ' Without a matching .xlt file the OpenOffice template extension
                                ' is tried instead, e.g. "Report.xlt" becomes "Report.ots".
                                Name_Xlt = Name_Xlt.Replace(".xlt", ".ots")
                            End If

                            url = FileNameToURL(UserXLT_Dir & "\" & Name_Xlt.Trim())
                            LoadArgs(0) = MakePropertyValue("AsTemplate", True)
                            LoadArgs(1) = MakePropertyValue("Hidden", True)
                            xComponent = xDesktop.loadComponentFromUrl(url, "_blank", 0, LoadArgs)
                        End If
                    Else
                        If ToExcel = True Then
                            xspreadsheetdocument.Workbooks.Open(fileName:=XLT_Dir & "\" & Name_Xlt.Trim, UpdateLinks:=3)
                        Else
                            'verificare estensione xlt utente
                            If Not File.Exists(XLT_Dir & "\" & Name_Xlt.Trim) Then
                                Name_Xlt = Name_Xlt.Replace(".xlt", ".ots")
                            End If
                            url = FileNameToURL(XLT_Dir & "\" & Name_Xlt.Trim())
                            LoadArgs(0) = MakePropertyValue("AsTemplate", True)
                            LoadArgs(1) = MakePropertyValue("Hidden", True)
                            xComponent = xDesktop.loadComponentFromUrl(url, "_blank", 0, LoadArgs)
                        End If

                    End If

                    If ToExcel = True Then
                        Try
                            ' An installed Currencytext add-in is uninstalled and reinstalled,
                            ' which forces a reload; a missing add-in or any failure here is
                            ' ignored.
                            If xspreadsheetdocument.AddIns("Currencytext").Installed = False Then
                                xspreadsheetdocument.AddIns("Currencytext").Installed = True
                            Else
                                xspreadsheetdocument.AddIns("Currencytext").Installed = False
                                xspreadsheetdocument.AddIns("Currencytext").Installed = True
                            End If
                        Catch ex As Exception
                            'cmq va avanti

                        End Try
                    End If


                    Try

                        ' Selecting the sheet by name makes it the ActiveSheet used by every Excel
                        ' write below; if the sheet is missing, the fmt_name message is shown.
                        If ToExcel = True Then
                            'attivazione foglio giusto
                            xspreadsheetdocument.Sheets(Name_Sheet.Trim()).select()
                        Else
                            xSheet = xComponent.getSheets.getByname(Name_Sheet.Trim())
                        End If


                        ' Ten percent is reported once the sheet is ready; the data rows account
                        ' for the remaining 90.
                        worker.ReportProgress(10)
                        Dim cont_dataR As Integer = 0
                        Dim perc As Integer = 10
                        Dim num_tot_dataR As Integer = DS1.Tables(0).Rows.Count
                        Dim perc_tot_dataR As Integer = 0
                        Dim errorMessage As String = ""

                        Try

                            Dim az As Integer
                            Dim row As DataRow
                            ' az is the target row: Excel Cells are 1-based and getCellByPosition
                            ' is 0-based, so the header lands at row 1 or row 0.
                            If ToExcel = True Then

                                'inserimento nomi colonne

                                az = 1
                            Else
                                az = 0
                            End If
                            'rispettare az
                            If DS1.Tables(0).Rows.Count > 0 Then
                                ' Headers are written only when there is at least one data row,
                                ' and the column count comes from the first row; an empty table
                                ' produces an empty sheet.
                                For i = 0 To DS1.Tables(0).Rows(0).ItemArray.Length - 1
                                    If ToExcel = True Then
                                        'inserimento nomi colonne
                                        xspreadsheetdocument.ActiveSheet.Cells(az, i + 1).value = DS1.Tables(0).Columns(i).ColumnName
                                    Else
                                        SetCellValue(xSheet, CStr(i), CStr(az), DS1.Tables(0).Columns(i).ColumnName)
                                    End If
                                Next
                                az = az + 1
                            End If
                            For Each row In DS1.Tables(0).Rows
                                For i = 0 To row.ItemArray.Length - 1
                                    If ToExcel = True Then
                                        ' Excel receives the typed value, while the OpenOffice
                                        ' branch writes ToString text, so numbers and dates arrive
                                        ' there as strings.
                                        xspreadsheetdocument.ActiveSheet.Cells(az, i + 1).value = row.Item(i)
                                    Else
                                        xSheet.getCellByPosition(i, az).string = row.Item(i).ToString()

                                    End If
                                Next
                                az = az + 1
                                cont_dataR = cont_dataR + 1
                                'calcolo percentuale
                                perc_tot_dataR = Math.Round(cont_dataR / (num_tot_dataR / 90), 0)
                                If 10 + perc_tot_dataR > perc Then
                                    perc = perc + 1
                                    ' The cap keeps ReportProgress from getting more than 100 when
                                    ' rounding overshoots.
                                    If perc <= 100 Then
                                        worker.ReportProgress(perc)
                                    Else
                                        worker.ReportProgress(100)
                                    End If
                                End If

                                ' Cancellation is checked after each complete row; after leaving
                                ' the loop, column sizing and handover still run on the part
                                ' already written.
                                If worker.CancellationPending Then
                                    e.Cancel = True
                                    Exit For
                                End If
                            Next

                            If ToExcel = True Then
                                xspreadsheetdocument.activesheet.cells.Columns.AutoFit()
                            Else
                                ' OpenOffice has no single autofit call, so columns 0 to 100 are
                                ' set to optimal width one at a time, reusing az as the index.
                                For az = 0 To 100
                                    xColumn = xSheet.Columns(az)
                                    xColumn.OptimalWidth = True
                                Next

                            End If

                        Catch ex As Exception
                            ' The nested handlers pick the message: write errors show the
                            ' exception text, sheet lookup fails with fmt_name, template opening
                            ' with fmt_xlt.
                            MsgBox(ex.Message, MsgBoxStyle.Critical)
                        End Try
                    Catch ex As Exception
                        MsgBox(fmt_name, MsgBoxStyle.Critical)
                    End Try
                Catch ex As Exception
                    MsgBox(fmt_xlt, MsgBoxStyle.Critical)
                End Try

                ' Excel is left running and visible for the user; the COM reference is released
                ' and a collection forced so the worker thread does not keep the process alive.
                If ToExcel = True Then

                    xspreadsheetdocument.DisplayAlerts = True
                    xspreadsheetdocument.Visible = True

                    If IsComObject(xspreadsheetdocument) Then ReleaseComObject(xspreadsheetdocument)
                    xspreadsheetdocument = Nothing
                    GC.Collect()

                Else
                    ' The hidden OpenOffice document is shown only if loading succeeded, then all
                    ' references are dropped.
                    If Not xComponent Is Nothing Then
                        xComponent.getCurrentController.getFrame.getContainerWindow.setVisible(True)
                    End If
                    xSheet = Nothing
                    xComponent = Nothing
                    xDesktop = Nothing
                    xspreadsheetdocument = Nothing
                End If
            Else
                ' Reached when creating the application object returned Nothing.
                MsgBox(fmt_alert, MsgBoxStyle.Critical)
            End If

        Catch ex As Exception
            MsgBox(fmt_alert, MsgBoxStyle.Critical)
        End Try

Fine_Tutto:
        ' The original culture is put back only when the DisplayAlerts retry changed it.
        If CambiaTh = True Then
            System.Threading.Thread.CurrentThread.CurrentCulture = myCulture
        End If

    End Sub

End Class
