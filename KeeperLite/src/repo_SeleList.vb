''' <summary>
''' Report window listing devices per serving employee through tblDeviceServicePeople. Button9 picks
''' an employee into TxtPeople; fill_ds then loads everyone's devices or only that employee's into
''' ds. MenuItem1_Click prints them with the employee name in the header, and MenuItem2_Click shows
''' them.
''' </summary>
Public Class repo_SeleList
    Inherits Parent

    ' Отчёт "Список сопровождаемой техники" (меню Печать главного окна); шаблоны - в XLT_Dir\List.
    Dim ds As New DataSet

    Sub New()
        InitializeComponent()
        init_comp()
    End Sub

    Private Sub init_comp()
        If Lang = "2" Then
            Me.Text = "List of the serviced equipment"
            MenuItem1.Text = "Print report"
            MenuItem3.Text = "Edit template"
            MenuItem2.Text = "Show data"
            GroupBox1.Text = " Serving employee "
        End If
        ' Без выбранного сотрудника (Tag "xxx") в отчёт идут все.
        TxtPeople.Text = EmptyString : TxtPeople.Tag = "xxx"
        ' "List" goes with the two handlers, whose only reference in this class is this call.
        fillItem(MenuItem1, AddressOf MenuItem1_Click, MenuItem3, AddressOf MenuItem3_Click, "List")
    End Sub

    Private Sub Button9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button9.Click
        Cursor = Cursors.WaitCursor
        setP(TxtPeople, Me)
        Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        fill_ds()
        Dim par(0, 2) As String
        ' The header gets TxtPeople's text, which is EmptyString while no employee is chosen.
        par(0, 0) = "&D_Proc" : par(0, 2) = TxtPeople.Text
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
        ' The "xxx" sentinel means no filter. Any other Tag is bound as text to fldKodPeopleV's
        ' "?".
        If TxtPeople.Tag = "xxx" Then
            ' The same shape as the responsible-employee report, but through the service link
            ' table and its fldKodPeopleV field. A device served by several employees appears once
            ' per employee.
            repo_Fill(ds, "tblDevice", repo_DevPeopleSql("tblDeviceServicePeople", "fldKodPeopleV") & "ORDER BY tblSprPeople.fldFio, tblSprType.fldNameType, tblSprModel.fldNameModel")
        Else
            repo_Fill(ds, "tblDevice", repo_DevPeopleSql("tblDeviceServicePeople", "fldKodPeopleV") & "AND tblDeviceServicePeople.fldKodPeopleV=? " & _
                "ORDER BY tblSprPeople.fldFio, tblSprType.fldNameType, tblSprModel.fldNameModel", CStr(TxtPeople.Tag))
        End If
        Cursor = Cursors.Default
    End Sub
End Class
