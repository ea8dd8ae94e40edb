''' <summary>
''' Report window for device service works within a period. fill_ds loads tblHistoryService, with
''' device, type, model and service names, into ds. MenuItem1_Click prints those rows with the
''' period and the price total, and MenuItem2_Click shows them; both refetch first.
''' </summary>
Public Class repo_SeleCosts
    Inherits Parent

    ' Отчёт "Затраты по устройствам" (меню Печать главного окна); шаблоны - в XLT_Dir\Costs.
    Dim ds As New DataSet

    Sub New()
        InitializeComponent()
        init_comp()
    End Sub

    Private Sub init_comp()
        If Lang = "2" Then
            Me.Text = "Expenses on devices"
            MenuItem1.Text = "Print report"
            MenuItem3.Text = "Edit template"
            MenuItem2.Text = "Show data"
            GroupBox10.Text = " Period of works "
        End If
        set_perN(D1, D2)
        ' The two click handlers below MenuItem1 and MenuItem3 are referenced in this class only
        ' through these AddressOf arguments, passed with "Costs".
        fillItem(MenuItem1, AddressOf MenuItem1_Click, MenuItem3, AddressOf MenuItem3_Click, "Costs")
    End Sub

    Private Sub Button10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button10.Click
        sele_per(Me, D1, D2)
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        fill_ds()
        ' Two header rows: label in column 0 and value in column 2, with column 1 left Nothing.
        Dim par(1, 2) As String
        par(0, 0) = "&D_Per" : par(0, 2) = repo_Per(D1, D2)
        ' Only fldPrice is totalled; fldPrice1 is fetched but not added.
        par(1, 0) = "&D_Sum" : par(1, 2) = repo_Sum(ds, "tblHistoryService", "fldPrice")
        repo_Print(Me, sender, ds, "tblHistoryService", par)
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
        ' Works are filtered on fldD1, from repo_D1 up to but excluding D2's day plus one. Rows
        ' are ordered by type, model and inventory number before date, so each device's works stay
        ' together. Works whose device, type, model or service has no matching row are dropped by
        ' the WHERE joins.
        repo_Fill(ds, "tblHistoryService", "SELECT tblSprType.fldNameType, tblSprModel.fldNameModel, tblDevice.fldInvNom, tblDevice.fldSerNom, " & _
            "tblHistoryService.fldD1, tblSprService.fldNameService, tblHistoryService.fldPrice, tblHistoryService.fldPrice1 " & _
            "FROM tblHistoryService, tblDevice, tblSprType, tblSprModel, tblSprService WHERE tblHistoryService.fldKodDevice=tblDevice.fldKodDevice " & _
            "AND tblDevice.fldKodType=tblSprType.fldKodType AND tblDevice.fldKodModel=tblSprModel.fldKodModel " & _
            "AND tblHistoryService.fldKodService=tblSprService.fldKodService AND tblHistoryService.fldD1>=? AND tblHistoryService.fldD1<? " & _
            "ORDER BY tblSprType.fldNameType, tblSprModel.fldNameModel, tblDevice.fldInvNom, tblHistoryService.fldD1", repo_D1(D1), D2.Value.Date.AddDays(1))
        Cursor = Cursors.Default
    End Sub
End Class
