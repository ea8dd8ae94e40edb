''' <summary>
''' Shows the movement history of one device: the device code is copied from the global strKodDevice
''' when the form is built, a three-branch UNION ALL query (workplace, employee, depot) fills the
''' DataSet, and each row becomes a ListView item tagged with its fldKodMove key. The menu handlers
''' hand the same DataSet to a report window or open its template, and delete the selected moves in
''' the database before removing them from the list. Clicking a column re-sorts the list. On
''' closing, the connection is closed, the list layout is saved and the list, image list and DataSet
''' are disposed.
''' </summary>
Public Class frmShowHistoryMove : Inherits Parent
    Dim iml1 As New ImageList
    ''' <summary>
    ''' Column captions s1 to s11 default to Russian and are replaced with English when Lang is "2".
    ''' Their order matches subitem indices 0 to 10 used in the fill loop.
    ''' </summary>
    Dim s1 As String = "Дата установки"
    Dim s2 As String = "Состояние"
    Dim s3 As String = "Лицо произв.устан."
    Dim s4 As String = "Причина установки"
    Dim s5 As String = "Организация"
    Dim s6 As String = "Подразделение"
    Dim s7 As String = "Участок"
    Dim s8 As String = "Место хранения"
    Dim s9 As String = "Рабочее место"
    Dim s10 As String = "Сотрудник"
    Dim s11 As String = "Примечание"
    Dim fff As Boolean
    Dim ds As New DataSet()
    Dim odc As OleDb.OleDbConnection
    Dim sdaHistory As OleDb.OleDbDataAdapter
    ''' <summary>
    ''' Copied once at construction, so a later change to strKodDevice does not alter the device
    ''' this form queries.
    ''' </summary>
    Dim strKodDeviceF As String = strKodDevice

    Public Sub New()
        ' Этот вызов является обязательным для конструктора форм Windows Form.
        InitializeComponent()
        ' Добавьте какую-либо инициализацию после вызова InitializeComponent().
        init_comp()
    End Sub
    Private Sub init_comp()
        ' The result of Access for tblHistoryMove decides whether the delete item is shown.
        fff = Access("tblHistoryMove")
        MenuItem1.Visible = fff
        If Lang = "2" Then
            s1 = "Date placing"
            s2 = "Device status"
            s3 = "The employee made placing"
            s4 = "Reason of placing"
            s5 = "Company"
            s6 = "Subdivision"
            s7 = "Department"
            s8 = "Warehouse"
            s9 = "Workplace"
            s10 = "Employee"
            s11 = "Note"
            Me.Text = "History of movings"
            MenuItem1.Text = "To remove the chosen lines"
            MenuItem2.Text = "Print report"
            MenuItem3.Text = "Edit template"
        End If
        ' The image list holds a single image, index 0, which every list item uses.
        iml1.Images.Add(pct1.Image)
        ' Only when TypeOfVersion is "0" is the connection created and the tblHistoryMove table
        ' filled.
        If TypeOfVersion = "0" Then
            odc = New OleDb.OleDbConnection(S_Con)
            ' First branch: moves placed at a workplace. The device code has single quotes doubled
            ' before being embedded. All three branches must return the same columns in the same
            ' order for UNION ALL to work.
            sdaHistory = New OleDb.OleDbDataAdapter("SELECT tblHistoryMove.fldKodMove, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite, tblSprPlace.fldName as fldName, tblSprPlace.fldHar as fldHar, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldNetName, (tblSprPlace.fldName + ', ' + tblSprPlace.fldHar + ', ' + tblSprPlace.fldAdr + ', ' + tblSprPlace.fldNetName) as fldNamePlace, ' ' as fldNamePeople, ' ' as fldNameDepot, tblSprPlacing.fldName as fldNamePlacing, tblSprState.fldName as fldNameState, tblHistoryMove.fldKodPlace, tblHistoryMove.fldKodPeople, tblHistoryMove.fldKodDepot, tblHistoryMove.fldDatePlacing, tblHistoryMove.fldFioPlacing, tblHistoryMove.fldNote FROM tblHistoryMove, tblSprState, tblSprPlacing, tblSprPlace, tblSprFirm, tblSprShop, tblSite WHERE tblHistoryMove.fldKodFirm=tblSprFirm.fldKodFirm AND tblHistoryMove.fldKodShop=tblSprShop.fldKodShop AND tblHistoryMove.fldKodSite=tblSite.fldKodSite AND tblHistoryMove.fldKodPlace=tblSprPlace.fldKodPlace AND tblHistoryMove.fldKodPlacing=tblSprPlacing.fldKodPlacing AND tblHistoryMove.fldKodState=tblSprState.fldKodState AND tblHistoryMove.fldKodDevice='" & Replace(strKodDeviceF, "'", "''") & "' ", odc)
            ' Second branch: moves to an employee. The employee's fldFio, fldDol, fldAdr and
            ' fldPhone are aliased as fldName, fldHar, fldAdr and fldNetName, so the fill loop can
            ' read the same column names as for a workplace.
            sdaHistory.SelectCommand.CommandText = sdaHistory.SelectCommand.CommandText & " UNION ALL SELECT tblHistoryMove.fldKodMove, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite, tblSprPeople.fldFio as fldName, tblSprPeople.fldDol as fldHar, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldNetName, ' ' as fldNamePlace, (tblSprPeople.fldFio + ', ' + tblSprPeople.fldDol + ', ' + tblSprPeople.fldAdr + ', ' + tblSprPeople.fldPhone) as fldNamePeople, ' ' as fldNameDepot, tblSprPlacing.fldName as fldNamePlacing, tblSprState.fldName as fldNameState, tblHistoryMove.fldKodPlace, tblHistoryMove.fldKodPeople, tblHistoryMove.fldKodDepot, tblHistoryMove.fldDatePlacing, tblHistoryMove.fldFioPlacing, tblHistoryMove.fldNote FROM tblHistoryMove, tblSprState, tblSprPlacing, tblSprPeople, tblSprFirm, tblSprShop, tblSite WHERE tblHistoryMove.fldKodFirm=tblSprFirm.fldKodFirm AND tblHistoryMove.fldKodShop=tblSprShop.fldKodShop AND tblHistoryMove.fldKodSite=tblSite.fldKodSite AND tblHistoryMove.fldKodPeople=tblSprPeople.fldKodPeople AND tblHistoryMove.fldKodPlacing=tblSprPlacing.fldKodPlacing AND tblHistoryMove.fldKodState=tblSprState.fldKodState AND tblHistoryMove.fldKodDevice='" & Replace(strKodDeviceF, "'", "''") & "' "
            ' Third branch: moves to a depot. It joins no firm, shop or site, so those columns
            ' come back as a single space.
            sdaHistory.SelectCommand.CommandText = sdaHistory.SelectCommand.CommandText & " UNION ALL SELECT tblHistoryMove.fldKodMove, ' ' as fldNameFirm, ' ' as fldNameShop, ' ' as fldNameSite, tblSprDepot.fldName as fldName, ' ' as fldHar, tblSprDepot.fldAdr as fldAdr, ' ' as fldNetName, ' ' as fldNamePlace, ' ' as fldNamePeople, (tblSprDepot.fldName + ', ' + tblSprDepot.fldAdr) as fldNameDepot, tblSprPlacing.fldName as fldNamePlacing, tblSprState.fldName as fldNameState, tblHistoryMove.fldKodPlace, tblHistoryMove.fldKodPeople, tblHistoryMove.fldKodDepot, tblHistoryMove.fldDatePlacing, tblHistoryMove.fldFioPlacing, tblHistoryMove.fldNote FROM tblHistoryMove, tblSprState, tblSprPlacing, tblSprDepot WHERE tblHistoryMove.fldKodDepot=tblSprDepot.fldKodDepot AND tblHistoryMove.fldKodPlacing=tblSprPlacing.fldKodPlacing AND tblHistoryMove.fldKodState=tblSprState.fldKodState AND tblHistoryMove.fldKodDevice='" & Replace(strKodDeviceF, "'", "''") & "' "
            sdaHistory.Fill(ds, "tblHistoryMove")
        End If
        Dim dRow As DataRow
        Dim lvitem As ListViewItem
        ' Slots 0 to 10 are filled. The array is reused for every row, and each new ListViewItem
        ' builds its own subitems from the values it holds at that moment.
        Dim subitem(12) As String
        lsv1.SmallImageList = iml1
        lsv1.View = View.Details

        lsv1.Columns.Add(s1, 100, HorizontalAlignment.Center)
        lsv1.Columns.Add(s2, 100, HorizontalAlignment.Left)
        lsv1.Columns.Add(s3, 100, HorizontalAlignment.Left)
        lsv1.Columns.Add(s4, 100, HorizontalAlignment.Left)
        lsv1.Columns.Add(s5, 100, HorizontalAlignment.Left)
        lsv1.Columns.Add(s6, 100, HorizontalAlignment.Left)
        lsv1.Columns.Add(s7, 100, HorizontalAlignment.Left)
        lsv1.Columns.Add(s8, 100, HorizontalAlignment.Left)
        lsv1.Columns.Add(s9, 100, HorizontalAlignment.Left)
        lsv1.Columns.Add(s10, 100, HorizontalAlignment.Left)
        lsv1.Columns.Add(s11, 150, HorizontalAlignment.Left)
        SetHeader(Me, lsv1)
        For Each dRow In ds.Tables("tblHistoryMove").Rows
            subitem(0) = CDate(dRow("fldDatePlacing")).ToShortDateString
            subitem(1) = loadText(dRow, "fldNameState")
            subitem(2) = loadText(dRow, "fldFioPlacing")
            subitem(3) = loadText(dRow, "fldNamePlacing")
            ' For depot rows these three values are the single space supplied by the third branch.
            subitem(4) = dRow("fldNameFirm")
            subitem(5) = dRow("fldNameShop")
            subitem(6) = dRow("fldNameSite")
            ' "xxx" in a key field marks the link as absent. The depot is tested first, then the
            ' workplace. For example, a row with fldKodDepot = "xxx" and fldKodPlace = "xxx" falls
            ' through to the Employee column, showing the fio, position, address and phone joined
            ' by commas.
            If dRow("fldKodDepot") <> "xxx" Then
                subitem(7) = dRow("fldName") + ", " + dRow("fldAdr")
                subitem(8) = ""
                subitem(9) = ""
            Else
                subitem(7) = ""
                If dRow("fldKodPlace") <> "xxx" Then
                    subitem(8) = dRow("fldName") + ", " + dRow("fldHar") + ", " + dRow("fldAdr") + ", " + dRow("fldNetName")
                    subitem(9) = ""
                Else
                    subitem(8) = ""
                    subitem(9) = dRow("fldName") + ", " + dRow("fldHar") + ", " + dRow("fldAdr") + ", " + dRow("fldNetName")
                End If
            End If
            subitem(10) = loadText(dRow, "fldNote")
            lvitem = New ListViewItem(subitem, 0)
            ' The move key kept in Tag is what MenuItem1_Click passes to del.
            lvitem.Tag = dRow("fldKodMove")
            lsv1.Items.Add(lvitem)
        Next
        ' Preselecting the first row gives the list an active item whenever it is not empty.
        If ds.Tables("tblHistoryMove").Rows.Count > 0 Then lsv1.Items(0).Selected = True
        ' MenuItem2_Click and MenuItem3_Click have no Handles clause and are attached here through
        ' fillItem. Both read the template name from the clicked ToolStripMenuItem's Tag.
        fillItem(MenuItem2, AddressOf MenuItem2_Click, MenuItem3, AddressOf MenuItem3_Click, "HistoryMove")
    End Sub
    ''' <summary>
    ''' Does nothing on an empty list. Otherwise it stores the report settings, including the whole
    ''' DataSet, in the global GlPar before frmLine is shown. The owner is PPMain when it is set,
    ''' otherwise this form.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If lsv1.Items.Count > 0 Then
            Dim F_Sort As String = ""
            Dim extr As String = ""
            Dim kkRec As Integer = 1
            ' With kkRec = 1 this is a 2-by-3 array. Rows 0 and 1 carry the &D_Sort and &D_Proc
            ' names in column 0 and empty values in column 2.
            Dim pppp(kkRec, 2) As String
            pppp(0, 0) = "&D_Sort"
            pppp(0, 2) = F_Sort
            pppp(1, 0) = "&D_Proc"
            pppp(1, 2) = extr
            Dim inst As New frmLine
            GlPar = New At_ExcelPar(CStr(CType(sender, ToolStripMenuItem).Tag), "Move", ds, "tblHistoryMove", 20, 20, False, 20, 20, pppp, kkRec, False, Me)
            inst.Text = inst.Text + " - " + Me.Text
            If Not PPMain Is Nothing Then
                inst.Show(PPMain)
            Else
                inst.Show(Me)
            End If
        End If
    End Sub
    Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Opens the template named by the menu item's Tag for the "Move" report.
        modifyXLT(CStr(CType(sender, ToolStripMenuItem).Tag), "Move", True)
    End Sub
    Private Sub lsv1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsv1.ColumnClick
        ' A new comparer is created for the clicked column index on each click.
        lsv1.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, CType(sender, ListView))
    End Sub
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' Each selected move is first deleted from the database by its Tag key, and only then are
        ' the items removed from the list.
        If lsv1.SelectedItems.Count > 0 Then
            Cursor = Cursors.WaitCursor
            For i As Integer = 0 To lsv1.SelectedItems.Count - 1
                del(lsv1.SelectedItems(i).Tag)
            Next
            lsv1.Hide()
            ' Index 0 is removed repeatedly because every Remove shrinks SelectedItems. The list
            ' is hidden during the loop so it is not redrawn for each removal.
            Do While lsv1.SelectedItems.Count > 0
                lsv1.SelectedItems(0).Remove()
            Loop
            lsv1.Show()
            lsv1.Select()
            Cursor = Cursors.Default
        End If
    End Sub
    Private Sub del(ByVal kMove As String)
        ' Deletes one history row by its key, with single quotes doubled.
        tblCommand("delete from tblHistoryMove where fldKodMove='" & Replace(kMove, "'", "''") & "' ")
    End Sub
    Private Sub frmShowHistoryMove_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Cursor = Cursors.WaitCursor
        ' Closes the connection only if it was left open.
        If odc.State = ConnectionState.Open Then odc.Close()
        ' The list layout is saved before lsv1 is disposed on the next line, since saving needs
        ' the live control.
        SaveLsv(Me, lsv1)
        lsv1.Dispose()
        iml1.Dispose()
        ds.Dispose()
        Cursor = Cursors.Default
    End Sub
End Class
