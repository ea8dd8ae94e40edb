''' <summary>
''' Builds the report of one employee's devices. fill_ds loads that employee's devices into
''' tblDevice and the employee's own record into tblSprPeople, both found by the code in
''' StrKodPeopleF. The print item reads fldFio, fldDol and fldNameSite from that record through Head
''' and passes them as header values to repo_Print. Show-data passes both tables to repo_Show.
''' </summary>
Public Class repo_SelePeople
    Inherits Parent

    ' Отчёт "Данные по сотруднику" (меню Печать главного окна); шаблоны - в XLT_Dir\People.
    ' Сотрудник выбран в frmShowPeople перед открытием окна; код берётся при создании формы.
    Dim StrKodPeopleF As String = strKodPeople
    Dim ds As New DataSet

    Sub New()
        InitializeComponent()
        init_comp()
    End Sub

    Private Sub init_comp()
        If Lang = "2" Then
            Me.Text = "Data on the employee"
            MenuItem1.Text = "Print report"
            MenuItem3.Text = "Edit template"
            MenuItem2.Text = "Show data"
        End If
        fillItem(MenuItem1, AddressOf MenuItem1_Click, MenuItem3, AddressOf MenuItem3_Click, "People")
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        fill_ds()
        Dim par(2, 2) As String
        ' These reads must follow fill_ds, since Head looks at the tblSprPeople table that fill_ds
        ' has just loaded.
        par(0, 0) = "&D_Fio" : par(0, 2) = Head("fldFio")
        par(1, 0) = "&D_Dol" : par(1, 2) = Head("fldDol")
        par(2, 0) = "&D_NameSite" : par(2, 2) = Head("fldNameSite")
        repo_Print(Me, sender, ds, "tblDevice", par)
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        modifyXLT(CStr(CType(sender, ToolStripMenuItem).Tag), "List", True)
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        fill_ds()
        repo_Show(ds)
    End Sub

    Private Sub fill_ds()
        Cursor = Cursors.WaitCursor
        repo_Fill(ds, "tblDevice", repo_DevSql & "WHERE tblDevice.fldKodPeople=? ORDER BY tblSprType.fldNameType, tblSprModel.fldNameModel", StrKodPeopleF)
        ' Both queries use the same StrKodPeopleF, so the device list and the header always
        ' describe the same employee. The join with tblSite means an employee without a matching
        ' site yields no header row.
        repo_Fill(ds, "tblSprPeople", "SELECT tblSprPeople.fldFio, tblSprPeople.fldDol, tblSite.fldNameSite FROM tblSprPeople, tblSite " & _
            "WHERE tblSprPeople.fldKodSite=tblSite.fldKodSite AND tblSprPeople.fldKodPeople=?", StrKodPeopleF)
        Cursor = Cursors.Default
    End Sub

    ' Поле шапки отчёта из выбранной записи tblSprPeople.
    Private Function Head(ByVal fld As String) As String
        ' With no row, as for a code that matches nobody, every header value becomes an empty
        ' string instead of raising an error.
        If ds.Tables("tblSprPeople").Rows.Count = 0 Then Return ""
        ' Only the first row is read. Convert.ToString turns a DBNull field into an empty string.
        Return Convert.ToString(ds.Tables("tblSprPeople").Rows(0)(fld))
    End Function
End Class
