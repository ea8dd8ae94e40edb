' Saves the current report setup as a spreadsheet template, driving either Excel through COM or a
' Calc document through the UNO service manager, as chosen by ToExcel. A new name opens the base
' ShowSelect.xlt, adds a hidden "XLT" sheet filled from the form's trees and fields, fills the
' "List" sheet and saves under the user's name. For an existing file the user picks between
' keeping its List sheet and rewriting only XLT, or rebuilding both from the base template. All
' automation calls are late bound on Object variables. The thread culture may be switched for
' Excel, and the office instance is shut down at the end.
#Region " Imports "

Imports System.IO
Imports System.Management
Imports System.Globalization
Imports System.Threading
#End Region

Partial Public Class frmReports
    Inherits Keeperlite.Parent

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click

        Dim xlt_ShowSel As String
        ' Base template that every new or fully rebuilt user template starts from; it must hold a
        ' sheet named "List".
        xlt_ShowSel = XLT_Dir & "\" & "ShowSelect.xlt"

        ' Full path the template is saved to, resolved from tNameFile below.
        Dim user_file_name As String = ""


        Dim Sheet_List_save As String
        Dim Sheet_xlt_save As String
        ' Fixed sheet names: "List" is the visible report sheet, "XLT" the hidden data sheet
        ' rebuilt on every save.
        Sheet_List_save = "List"
        Sheet_xlt_save = "XLT"
        Dim Show_file_name As Boolean = False
        Dim Show_Sheet_List As Boolean = False
        Dim is_user_file As Boolean = False
        ' The culture is captured only when ToExcel is set; only the Excel branch below switches
        ' it, so the restore never assigns Nothing.
        Dim saveCulture As System.Globalization.CultureInfo = Nothing
        If ToExcel = True Then
            Dim myCultureInfo As System.Globalization.CultureInfo
            myCultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture
            saveCulture = myCultureInfo
        End If
        '///////////////////////////////////////////////////////


        If tNameFile.Text.Trim = "" Then
            ' An empty or blank name stops here with a warning and focus returns to the name box;
            ' nothing is opened or written.
            MsgBox(s7, MsgBoxStyle.Exclamation, s3) : tNameFile.Select()
        Else

            tNameFile.Text = tNameFile.Text.Trim
            ' A name containing "\" is used as a full path exactly as typed. A name with a dot
            ' goes into UserXLT_Dir unchanged. Any other name also gets ".xlt" appended, so
            ' "Week1" becomes UserXLT_Dir\Week1.xlt.
            ' "/" тоже: путь из диалога открытия файла под Mono/Linux.
            If tNameFile.Text.Trim.IndexOfAny("\/".ToCharArray) >= 0 Then user_file_name = tNameFile.Text.Trim : GoTo a1

            If tNameFile.Text.Trim.IndexOf(".") >= 0 Then user_file_name = UserXLT_Dir & "\" & tNameFile.Text.Trim : GoTo a1
            user_file_name = UserXLT_Dir & "\" & tNameFile.Text.Trim & ".xlt"
a1:

            Try
                ' The three flags encode the mode: not is_user_file means new file; is_user_file
                ' with Show_file_name means overwrite. Cancelling the first prompt exits without
                ' touching the file.
                If File.Exists(user_file_name) Then
                    is_user_file = True
                    If MsgBox(s11 & user_file_name & vbCr & s12, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, s3) = MsgBoxResult.Ok Then
                        Show_file_name = True
                        ' OK on the second question keeps the existing List sheet and rewrites
                        ' only XLT. Any other answer sets Show_Sheet_List, so both sheets are
                        ' rebuilt from the base template.
                        If MsgBox(s13, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, s3) <> MsgBoxResult.Ok Then Show_Sheet_List = True
                    Else
                        MsgBox(s14, MsgBoxStyle.Information, s3) : Exit Sub
                    End If
                End If
            Catch ex As Exception
                ' On any failure here the save still goes on, using whatever flags were set before
                ' the exception.
                MsgBox(s15, MsgBoxStyle.Exclamation, s3)
            End Try


            Dim msg_NoExcel As String = s16
            Dim msg_FillError As String = s17
            Dim msg_NoTemplate As String = s18 & xlt_ShowSel.Trim & s19

            Dim culture_switched As Boolean = False
            Dim oExcel As Object
            Dim oDesktop As Object = Nothing
            Dim oSheet As Object
            Dim oWorkbook As Object = Nothing
            ' args carries one property (Hidden on load, OverWrite on store). args2 carries the
            ' three used when reopening an existing user file in Calc.
            Dim args(0) As Object
            Dim args2(2) As Object
            Dim sUrl As String = ""
            Dim oSheet_List As Object = Nothing
            Dim oRange As Object
            Dim Row_tot As Object

            Try


                ' oExcel holds either the Excel application or the UNO service manager. Every
                ' later member call is resolved at run time, so its meaning depends on which
                ' branch ran here.
                If ToExcel Then
                    oExcel = CreateObject("Excel.Application")
                Else
                    oExcel = CreateObject("com.sun.star.ServiceManager")
                    oDesktop = oExcel.CreateInstance("com.sun.star.frame.DeskTop")
                End If

                If Not oExcel Is Nothing Then

                    Try

                        If ToExcel Then
                            oExcel.DisplayAlerts = False
                        Else

                            oDesktop = oExcel.CreateInstance("com.sun.star.frame.Desktop")
                        End If

                    Catch ex As Exception
                        ' If Excel rejects the call, the thread culture is switched to en-US and
                        ' the call is retried. culture_switched records the switch so the culture is
                        ' restored at the end.
                        If ToExcel Then
                            Try
                                Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
                                culture_switched = True
                                oExcel.DisplayAlerts = False
                            Catch es As Exception
                                MsgBox(es.Message)
                                MsgBox(msg_NoExcel, MsgBoxStyle.Critical)
                            End Try
                        End If

                        Exit Try
                    End Try

                    Try

                        ' Only the keep-List case opens the user's own file. The other two cases
                        ' start from the base template, so its List sheet is the one filled or
                        ' replaced.
                        If Not is_user_file Then
                            '--------------------------------------------------------------------
                            If ToExcel Then
                                oExcel.WorkBooks.Open(fileName:=xlt_ShowSel, Editable:=True, UpdateLinks:=3)
                            Else
                                sUrl = FileNameToURL(xlt_ShowSel)
                                ' Hidden loads the Calc document without showing a window, and
                                ' "_blank" asks for a new frame.
                                args(0) = MakePropertyValue("Hidden", True)
                                oWorkbook = oDesktop.loadComponentFromUrl(sUrl, "_blank", 0, args)
                            End If
                        ElseIf Show_file_name Then
                            '--------------------------------------------------------------------
                            If Show_Sheet_List Then
                                '--------------------------------------------------------------------
                                If ToExcel Then
                                    oExcel.WorkBooks.Open(fileName:=xlt_ShowSel, Editable:=True, [ReadOnly]:=False, UpdateLinks:=3)
                                Else
                                    sUrl = FileNameToURL(xlt_ShowSel)
                                    args(0) = MakePropertyValue("Hidden", True)
                                    oWorkbook = oDesktop.loadComponentFromUrl(sUrl, "_blank", 0, args)
                                End If
                                ' The old user file is deleted in the Show_Sheet_List save branch
                                ' below, just before the rebuilt workbook is saved under the same name.
                                '--------------------------------------------------------------------
                            Else
                                '--------------------------------------------------------------------
                                If ToExcel Then
                                    oExcel.WorkBooks.Open(fileName:=user_file_name, Editable:=True, [ReadOnly]:=False, UpdateLinks:=3)
                                Else
                                    sUrl = FileNameToURL(user_file_name)
                                    args2(0) = MakePropertyValue("OverWrite", True)
                                    args2(1) = MakePropertyValue("As Template", True)
                                    args2(2) = MakePropertyValue("Hidden", True)
                                    oWorkbook = oDesktop.loadComponentFromUrl(sUrl, "_blank", 0, args2)
                                End If
                                '--------------------------------------------------------------------
                            End If
                            '--------------------------------------------------------------------
                        End If

                        '-------------------------------------------------------------------------------

                        Try

                            ' In the keep-List case the opened user file already has an XLT sheet,
                            ' which is removed first so the add below does not clash on the name.
                            ' Excel has to select it because it deletes the active sheet; alerts
                            ' are off to avoid the confirmation prompt.
                            If is_user_file AndAlso (Not Show_Sheet_List) Then
                                If ToExcel Then
                                    oExcel.Sheets(Sheet_xlt_save.Trim).select()
                                    oExcel.DisplayAlerts = False
                                    oExcel.activesheet.delete()
                                Else
                                    oWorkbook.Sheets.RemoveByname(Sheet_xlt_save.Trim)

                                End If
                            End If
                            '-------------------------------------------------------------------------------
                            If ToExcel Then
                                ' The newly added Excel sheet becomes the active sheet, so the
                                ' naming and the later ActiveSheet writes all hit XLT. All of its
                                ' rows are hidden.
                                oExcel.sheets.add()
                                oExcel.activesheet.name = Sheet_xlt_save.Trim

                                oExcel.Sheets(Sheet_xlt_save.Trim).select()
                                oExcel.activesheet.cells.EntireRow.hidden = True
                            Else
                                ' In Calc the sheet is created through the document, inserted by
                                ' name, then looked up again. Its column and row at index 1 are
                                ' hidden and then the sheet itself; the same steps run again after
                                ' filling.
                                oSheet = oWorkbook.createInstance("com.sun.star.sheet.Spreadsheet")
                                oWorkbook.Sheets.insertByName(Sheet_xlt_save.Trim, oSheet)
                                oSheet_List = oWorkbook.getSheets().getByname(Sheet_xlt_save.Trim)
                                oRange = oSheet_List.Columns(1)
                                oRange.IsVisible = False
                                Row_tot = oSheet_List.Rows(1)
                                Row_tot.IsVisible = False
                                oSheet_List.IsVisible = False
                            End If
                            '-------------------------------------------------------------------------------
                            Try

                                ' The form is repainted before the slow fill so the wait cursor
                                ' shows over a drawn window.
                                Me.Refresh()
                                Cursor = Cursors.WaitCursor

                                If ToExcel Then
                                    fill_xlt(TS, 1, oExcel)
                                    fill_xlt(TG, 5, oExcel)
                                    fill_xlt(TD, 9, oExcel)
                                    fill_xlt(trv2, 13, oExcel)
                                Else
                                    fill_xlt(TS, 0, oSheet_List)
                                    fill_xlt(TG, 4, oSheet_List)
                                    fill_xlt(TD, 8, oSheet_List)
                                    fill_xlt(trv2, 12, oSheet_List)

                                End If

                                If ToExcel Then
                                    ' GetNodeCount(True) counts trv1's nodes at every depth. The
                                    ' total goes to A17, and fill_xlt1 writes from row 18 down in
                                    ' column A. Calc's (0, 16) and row 17 are the same cells.
                                    oExcel.ActiveSheet.Cells(17, 1).value = trv1.GetNodeCount(True).ToString
                                    Call fill_xlt1(Nothing, 18, oExcel, 1)
                                Else
                                    oSheet_List.getCellByPosition(0, 16).string = trv1.GetNodeCount(True).ToString
                                    Call fill_xlt1(Nothing, 17, oSheet_List, 0)
                                End If

                                If ToExcel Then
                                    ' The four numeric fields go to B17, B18, C17 and C18, rounded
                                    ' to whole numbers. Math.Round uses banker's rounding, so 2.5
                                    ' becomes 2 and 3.5 becomes 4. CDbl parses with the current
                                    ' culture. Non-numeric text throws, which reaches the inner
                                    ' handler: the message is shown and nothing is saved.
                                    oExcel.ActiveSheet.Cells(17, 2).value = Math.Round(CDbl(Job1.Text), 0)
                                    oExcel.ActiveSheet.Cells(18, 2).value = Math.Round(CDbl(job2.Text), 0)
                                    oExcel.ActiveSheet.Cells(17, 3).value = Math.Round(CDbl(Head1.Text), 0)
                                    oExcel.ActiveSheet.Cells(18, 3).value = Math.Round(CDbl(Head2.Text), 0)
                                Else
                                    oSheet_List.getCellByPosition(1, 16).string = Math.Round(CDbl(Job1.Text), 0)
                                    oSheet_List.getCellByPosition(1, 17).string = Math.Round(CDbl(job2.Text), 0)
                                    oSheet_List.getCellByPosition(2, 16).string = Math.Round(CDbl(Head1.Text), 0)
                                    oSheet_List.getCellByPosition(2, 17).string = Math.Round(CDbl(Head2.Text), 0)

                                End If

                                If ToExcel Then
                                    ' List is made visible and selected so the ActiveSheet calls
                                    ' that follow, including the delete in the rebuild case, act
                                    ' on List rather than XLT.
                                    oExcel.Sheets(Sheet_List_save.Trim).visible = True
                                    oExcel.Sheets(Sheet_List_save.Trim).select()
                                Else
                                    oSheet_List = oWorkbook.getSheets().getByname(Sheet_List_save.Trim)
                                End If

                                ' In the keep-List case neither branch runs, so the user's
                                ' existing List sheet is left as it was.
                                If Not is_user_file Then
                                    If ToExcel Then
                                        fill_list(oExcel)
                                    Else
                                        fill_list(oSheet_List)
                                    End If
                                ElseIf Show_Sheet_List Then
                                    If ToExcel Then
                                        oExcel.DisplayAlerts = False
                                        ' This deletes the base template's List sheet, which is
                                        ' active after the select above. A fresh sheet with the
                                        ' same name is then added and filled.
                                        oExcel.activesheet.delete()
                                        oExcel.sheets.add()
                                        oExcel.activesheet.name = Sheet_List_save.Trim

                                        oExcel.Sheets(Sheet_List_save.Trim).select()

                                        fill_list(oExcel)
                                    Else
                                        oWorkbook.Sheets.RemoveByname(Sheet_List_save.Trim)
                                        oSheet = oWorkbook.createInstance("com.sun.star.sheet.Spreadsheet")
                                        oWorkbook.Sheets.InsertByname(Sheet_List_save.Trim, oSheet)

                                        oSheet_List = oWorkbook.getSheets().getByname(Sheet_List_save.Trim)
                                        fill_list(oSheet_List)
                                    End If
                                End If
                                Cursor = Cursors.Default

                                ' XLT is hidden only after all fills, because the Excel fills
                                ' write through the active sheet. List is reselected so the saved
                                ' file opens on it.
                                If ToExcel Then
                                    oExcel.Sheets(Sheet_xlt_save.Trim).Visible = False

                                    oExcel.Sheets(Sheet_List_save.Trim).select()
                                Else

                                    oSheet_List = oWorkbook.getSheets().getByname(Sheet_xlt_save.Trim)
                                    oRange = oSheet_List.Columns(1)
                                    oRange.IsVisible = False

                                    Row_tot = oSheet_List.Rows(1)
                                    Row_tot.IsVisible = False

                                    oSheet_List.IsVisible = False

                                End If

                                If Not is_user_file Then
                                    If ToExcel Then
                                        oExcel.activeworkbook.saveas(user_file_name)
                                    Else

                                        sUrl = FileNameToURL(user_file_name)
                                        args(0) = MakePropertyValue("OverWrite", True)
                                        oWorkbook.StoreAsUrl(sUrl, args)
                                    End If
                                    ' After a first save the box holds the full path. Because it
                                    ' contains a backslash, the next click takes the path as typed
                                    ' and goes down the existing-file route.
                                    tNameFile.Text = user_file_name
                                ElseIf Show_Sheet_List Then
                                    File.Delete(user_file_name)
                                    If ToExcel Then
                                        oExcel.activeworkbook.saveas(user_file_name)
                                    Else

                                        sUrl = FileNameToURL(user_file_name)
                                        args(0) = MakePropertyValue("OverWrite", True)
                                        oWorkbook.StoreAsUrl(sUrl, args)
                                    End If

                                Else
                                    If ToExcel Then
                                        ' Here the workbook was opened from user_file_name itself,
                                        ' so Excel's plain save writes back in place. Calc stores
                                        ' to the same URL with OverWrite.
                                        oExcel.activeworkbook.save()
                                    Else
                                        sUrl = FileNameToURL(user_file_name)
                                        args(0) = MakePropertyValue("OverWrite", True)
                                        oWorkbook.StoreAsUrl(sUrl, args)

                                    End If

                                End If

                                ' The Excel instance is quit and the Calc document is closed here
                                ' after a successful save; after an error they are closed at the end.
                                If ToExcel Then
                                    ' Clearing oExcel after quitting tells the cleanup at the end
                                    ' that nothing is left to close.
                                    oExcel.quit()
                                    oExcel = Nothing
                                Else
                                    oWorkbook.Close(True)
                                    Row_tot = Nothing
                                    oRange = Nothing
                                    oSheet = Nothing
                                    oSheet_List = Nothing
                                    oWorkbook = Nothing
                                    oDesktop = Nothing
                                    oExcel = Nothing
                                End If
                            Catch es As Exception
                                MsgBox(es.Message)
                            End Try
                        Catch ex As Exception
                            MsgBox(ex.Message)
                        End Try

                    Catch ex As Exception
                        ' Reached when the base template or the user file cannot be opened. The
                        ' message names the base template path.
                        MsgBox(msg_NoTemplate, MsgBoxStyle.Critical)
                        Exit Try
                    End Try
                Else
                    MsgBox(msg_NoExcel, MsgBoxStyle.Critical)
                End If
            Catch ex As Exception
                MsgBox(msg_NoExcel, MsgBoxStyle.Critical)
            End Try
            ' Runs only when oExcel was not cleared, meaning an error came before the normal
            ' shutdown. Errors while quitting or closing are swallowed so the culture restore
            ' below still runs.
            If oExcel IsNot Nothing Then
                Try
                    If ToExcel Then
                        oExcel.quit()
                    ElseIf oWorkbook IsNot Nothing Then
                        oWorkbook.Close(True)
                    End If
                Catch
                End Try
                oWorkbook = Nothing
                oExcel = Nothing
            End If
            ' Restores the culture captured at the start, and only if the Excel retry path changed
            ' it.
            If culture_switched Then Thread.CurrentThread.CurrentCulture = saveCulture
        End If
        ' Also resets the cursor when an exception skipped the reset inside the fill block.
        Cursor = Cursors.Default
    End Sub

End Class
