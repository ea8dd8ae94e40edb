' Loads a report layout from a template file chosen by the user and rebuilds the form's tree views
' and text fields from it. The template is opened through COM automation, either in Excel or
' through a com.sun.star service manager, depending on ToExcel. Both branches read the same cells
' of the sheet named "XLT": Excel through 1-based Cells(row, column), the other through 0-based
' GetCellByPosition(column, row). Once the form is filled, the automation application or document
' is closed. CloseTemplateApp does the same cleanup when reading fails partway.
Imports System.Threading

Partial Public Class frmReports
    Inherits Parent

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Dim fd As New OpenFileDialog
        ' The filter is a description|pattern list; the non-Excel branch offers two entries and
        ' selects .ots by default.
        If ToExcel Then fd.Filter = "*.xlt|*.xlt" Else fd.Filter = "*.ots|*.ots|*.xlt|*.xlt"
        Dim sPath As String = UserXLT_Dir
        fd.Title = s20
        fd.InitialDirectory = sPath
        ' The dialog result is not checked; a cancelled dialog leaves FileName empty, and the
        ' length test below then skips all template work.
        fd.ShowDialog()
        Refresh()

        ' These stay Nothing in the Excel branch, so CloseTemplateApp must cope with a Nothing
        ' document.
        Dim oTmp As Object = Nothing
        Dim FileName As String = ""
        Dim oSheet As Object = Nothing
        Dim oDocument As Object = Nothing
        ' Two slots (indexes 0 and 1) for the AsTemplate and Hidden load properties.
        Dim Args(1) As Object

        Dim FileName1 As String
        FileName1 = Trim(fd.FileName)

        fd.Dispose()

        Dim CultureSwitched As Boolean = False

        Dim CultInfo As Globalization.CultureInfo = Nothing
        ' The thread culture is saved only for Excel, the only branch that may switch it; it is
        ' put back after all the template work.
        If ToExcel Then CultInfo = Thread.CurrentThread.CurrentCulture
        If Len(FileName1) > 0 Then
            Dim Application As Object
            Dim sNameSheet As String
            Dim sFile As String
            sFile = FileName1
            sNameSheet = "List"
            Dim sSuff As String = "XLT"

            Dim s, s1, s2 As String

            s1 = s16
            s2 = s17
            ' Error text for the case where the workbook or document cannot be opened; it embeds
            ' the chosen file name.
            s = s18 + sFile.Trim + s19
            Try

                If ToExcel Then
                    Application = CreateObject("Excel.Application")
                Else
                    Application = CreateObject("com.sun.star.ServiceManager")
                    oTmp = Application.CreateInstance("com.sun.star.frame.DeskTop")
                End If

                If Not Application Is Nothing Then
                    If Not ToExcel Then oTmp = Application.CreateInstance("com.sun.star.frame.Desktop")

                    Try

                        Try
                            If ToExcel Then
                                Application.WorkBooks.Open(fileName:=sFile, _
                                                           Editable:=False, UpdateLinks:=3)
                            Else
                                ' loadComponentFromUrl takes a URL, not a file system path.
                                FileName = FileNameToURL(sFile)
                                ' "AsTemplate" opens the file as a new untitled document, and
                                ' "Hidden" keeps its window off screen.
                                Args(0) = Module_Main.MakePropertyValue("AsTemplate", True)
                                Args(1) = Module_Main.MakePropertyValue("Hidden", True)

                                ' The "_blank" target frame opens the template in a new frame.
                                oDocument = oTmp.loadComponentFromUrl(FileName, "_blank", 0, Args)
                            End If
                        Catch ex As Exception
                            ' Excel's first open failure is retried under the en-US culture.
                            ' CultureSwitched records the change so it can be undone below.
                            If ToExcel Then
                                Try
                                    Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
                                    CultureSwitched = True
                                    Application.WorkBooks.Open(fileName:=sFile, _
                                                               Editable:=False, UpdateLinks:=3)
                                Catch ex1 As Exception
                                    MsgBox(ex1.Message)
                                    ' After this failure, control goes on to the sheet lookup,
                                    ' whose error is caught further down.
                                    MsgBox(s1, MsgBoxStyle.Critical)
                                End Try
                            Else
                                ' The rethrown error reaches the outer catch, which reports it
                                ' with the file-specific message s.
                                Throw
                            End If
                        End Try
                        '»щем страницу
                        Try
                            If ToExcel Then
                                ' Selecting the sheet makes it ActiveSheet, which every later
                                ' Excel Cells read depends on.
                                Application.Sheets(sSuff.Trim).visible = True
                                Application.Sheets(sSuff.Trim).select()
                            Else
                                oSheet = oDocument.getSheets.getByname(sSuff.Trim)
                            End If
                            Try
                                ' Turns off Excel prompts, including any during the Quit below.
                                If ToExcel Then Application.DisplayAlerts = False

                                Refresh()
                                Cursor = Cursors.WaitCursor

                                tNameFile.Text = FileName1
                                Dim i As Integer
                                i = 0

                                'џвл€етс€ шаблонами помеченные галочкой в 5-й ексельной к€нижке
                                If ToExcel Then
                                    ' Cells(13, 1) here and GetCellByPosition(0, 12) below are the
                                    ' same cell, A13. Its number is used as the first index into
                                    ' Arr_TableInfo.
                                    i = Application.ActiveSheet.Cells(13, 1).value
                                Else
                                    i = TestStrForInt(oSheet.GetCellByPosition(0, 12).string)
                                End If

                                Dim s15 As String = ""
                                Dim j As Integer = 0

                                'помещает название типа шаблона в  комбобоксе 
                                'согласно тому что пришло из 5й страницы
                                OpenXlt = True
                                ' OpenXlt is True only while the combo box selection is being
                                ' changed, and is reset after the loop.
                                kodM = i
                                For Each strTmp As Object In cmbMainTable.Items
                                    s15 = strTmp
                                    ' Keeps the item text after the first s_Add marker. That text
                                    ' is compared with the table name stored in Arr_TableInfo(i,
                                    ' 0).
                                    s15 = s15.Substring(s15.IndexOf(s_Add) + s_Add.Length).Trim
                                    If s15 = Arr_TableInfo(i, 0) Then
                                        Me.cmbMainTable.SelectedIndex = j
                                        Exit For
                                    End If
                                    j += 1
                                Next
                                OpenXlt = False

                                ' The trees are hidden while they are cleared and refilled, then
                                ' shown again one by one below.
                                trv1.Hide()
                                TD.Hide()
                                TS.Hide()
                                TG.Hide()
                                trv2.Hide()

                                trv1.Nodes.Clear()
                                trv2.Nodes.Clear()
                                TD.Nodes.Clear()
                                TS.Nodes.Clear()
                                TG.Nodes.Clear()

                                ' Each Excel row argument is one more than its counterpart in the
                                ' other branch: 1/0, 5/4, 9/8, 13/12. This matches Excel's 1-based
                                ' rows and GetCellByPosition's 0-based rows.
                                If ToExcel Then
                                    fill_TX(TS, 1, Application)
                                    fill_TX(TG, 5, Application)
                                    fill_TX(TD, 9, Application)
                                    fill_TX(trv2, 13, Application)
                                Else
                                    fill_TX(TS, 0, oSheet)
                                    fill_TX(TG, 4, oSheet)
                                    fill_TX(TD, 8, oSheet)
                                    fill_TX(trv2, 12, oSheet)
                                End If

                                '5 дополнительных строк в шаблоне
                                If ToExcel Then
                                    ' Excel (17, 2) is cell B17, the same as position (1, 16) in
                                    ' the other branch. Rows 17 and 18 hold the two extra job and
                                    ' head lines.
                                    Job1.Text = Application.ActiveSheet.Cells(17, 2).value
                                    job2.Text = Application.ActiveSheet.Cells(18, 2).value

                                    'голова в не€сне€ковом представлении
                                    Head1.Text = Application.ActiveSheet.Cells(17, 3).value
                                    Head2.Text = Application.ActiveSheet.Cells(18, 3).value
                                Else
                                    Job1.Text = oSheet.GetCellByPosition(1, 16).string
                                    job2.Text = oSheet.GetCellByPosition(1, 17).string

                                    'голова в не€сне€ковом представлении
                                    Head1.Text = oSheet.GetCellByPosition(2, 16).string
                                    Head2.Text = oSheet.GetCellByPosition(2, 17).string
                                End If


                                '«аполн€ем дерево сс таблицами
                                '********************************************************************

                                'заполн€ем шапку
                                If ToExcel Then
                                    ' The count in A17 plus 5 is passed on. If A17 holds 3,
                                    ' fill_TX2 receives 8.
                                    fill_TX2(Nothing, 18, Application, CInt(Application.ActiveSheet.Cells(17, 1).value) + 5, 1)
                                Else
                                    fill_TX2(Nothing, 17, oSheet, CInt(TestStrForInt(oSheet.GetCellByPosition(0, 16).string)) + 5, 0)
                                End If


                                ' A single-root trv1 is expanded and then collapsed directly, with
                                ' no temporary child.
                                If trv1.Nodes.Count = 1 Then
                                    trv1.ExpandAll()
                                    trv1.CollapseAll()
                                End If
                                trv1.Show()

                                If TD.Nodes.Count = 1 Then
                                    ' A temporary "-" child gives the single root something to
                                    ' expand and collapse. It is removed afterwards, leaving the
                                    ' root's real children as they were.
                                    Dim tmpn As New TreeNode("-")
                                    TD.Nodes(0).Nodes.Add(tmpn)
                                    TD.ExpandAll()
                                    TD.CollapseAll()
                                    tmpn.Remove()
                                End If
                                TD.Show()

                                If TS.Nodes.Count = 1 Then
                                    Dim tmpn As New TreeNode("-")
                                    TS.Nodes(0).Nodes.Add(tmpn)
                                    TS.ExpandAll()
                                    TS.CollapseAll()
                                    tmpn.Remove()
                                End If
                                TS.Show()

                                If TG.Nodes.Count = 1 Then
                                    Dim tmpn As New TreeNode("-")
                                    TG.Nodes(0).Nodes.Add(tmpn)
                                    TG.ExpandAll()
                                    TG.CollapseAll()
                                    tmpn.Remove()
                                End If
                                TG.Show()

                                If trv2.Nodes.Count = 1 Then
                                    Dim tmpn As New TreeNode("-")
                                    trv2.Nodes(0).Nodes.Add(tmpn)
                                    trv2.ExpandAll()
                                    trv2.CollapseAll()
                                    tmpn.Remove()
                                End If
                                trv2.Show()

                                ' The wait cursor is also reset at the end of the method, so error
                                ' paths restore it too.
                                Cursor = Cursors.Default

                                If ToExcel Then
                                    ' The sheet is hidden again before Excel quits. Alerts were
                                    ' turned off earlier, so Quit does not prompt.
                                    Application.Sheets(sSuff.Trim).Visible = False
                                    Application.quit()
                                    Application = Nothing
                                Else
                                    ' The hidden document is closed, and all references are
                                    ' cleared so the COM objects are no longer held here.
                                    oDocument.Close(True)
                                    oSheet = Nothing
                                    oDocument = Nothing
                                    oTmp = Nothing
                                    Application = Nothing
                                End If

                            Catch ex As Exception
                                MsgBox(ex.Message)
                                ' On a read failure, the application or document is closed instead
                                ' of being left open and hidden.
                                CloseTemplateApp(Application, oDocument)
                            End Try
                        Catch ex As Exception
                            MsgBox(ex.Message)
                            CloseTemplateApp(Application, oDocument)
                        End Try
                    Catch ex As Exception
                        MsgBox(s, MsgBoxStyle.Critical)
                    End Try
                Else
                    MsgBox(s1, MsgBoxStyle.Critical)
                End If

            Catch ex As Exception
                MsgBox(s1, MsgBoxStyle.Critical)
            End Try
            ' Runs after every path above, because each inner error is caught before reaching this
            ' point.
            If CultureSwitched Then Thread.CurrentThread.CurrentCulture = CultInfo
        End If
        ' Also runs when no file was chosen.
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Excel is quit whatever oDoc holds, while in the other branch only a loaded document is
    ''' closed. Errors during cleanup are swallowed, so the user sees just the message already shown
    ''' by the caller.
    ''' </summary>
    Private Sub CloseTemplateApp(ByVal oApp As Object, ByVal oDoc As Object)
        Try
            If ToExcel Then
                oApp.DisplayAlerts = False
                oApp.Quit()
            ElseIf oDoc IsNot Nothing Then
                oDoc.Close(True)
            End If
        Catch
        End Try
    End Sub

End Class
