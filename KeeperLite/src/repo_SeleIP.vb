''' <summary>
''' Report window for network settings from tblAddNet, for both places and employees. fill_ds runs
''' one unparameterised query into ds. MenuItem1_Click prints it with an empty header row, and
''' MenuItem2_Click shows it.
''' </summary>
Public Class repo_SeleIP
    Inherits Parent

    ' Отчёт "Сетевые настройки" (меню Печать главного окна); шаблоны - в XLT_Dir\IP.
    Dim ds As New DataSet

    Sub New()
        InitializeComponent()
        init_comp()
    End Sub

    Private Sub init_comp()
        If Lang = "2" Then
            Me.Text = "Network settings"
            MenuItem1.Text = "Print report"
            MenuItem3.Text = "Edit template"
            MenuItem2.Text = "Show data"
        End If
        ' "IP" goes with the two handlers, whose only reference in this class is this call.
        fillItem(MenuItem1, AddressOf MenuItem1_Click, MenuItem3, AddressOf MenuItem3_Click, "IP")
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        fill_ds()
        ' par has one row with every entry Nothing, so repo_Print receives UBound 0 and no label
        ' or value.
        Dim par(0, 2) As String
        repo_Print(Me, sender, ds, "tblAddNet", par)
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
        ' The UNION ALL joins two selects, and the combined columns take the first select's names.
        ' The first column therefore holds either a place name or an employee name under fldName.
        ' The final ORDER BY sorts all rows by fldIP. An address row linked to both a place and an
        ' employee appears twice, and one linked to neither does not appear.
        repo_Fill(ds, "tblAddNet", "SELECT tblSprPlace.fldName, tblSprPlace.fldNetName, tblAddNet.fldIP, tblAddNet.fldM, tblAddNet.fldSh, " & _
            "tblAddNet.fldDns1, tblAddNet.fldDns2, tblAddNet.fldMac FROM tblAddNet, tblSprPlace WHERE tblAddNet.fldKodPlace=tblSprPlace.fldKodPlace " & _
            "UNION ALL SELECT tblSprPeople.fldFio, tblSprPeople.fldNetName, tblAddNet.fldIP, tblAddNet.fldM, tblAddNet.fldSh, " & _
            "tblAddNet.fldDns1, tblAddNet.fldDns2, tblAddNet.fldMac FROM tblAddNet, tblSprPeople WHERE tblAddNet.fldKodPeople=tblSprPeople.fldKodPeople " & _
            "ORDER BY fldIP")
        Cursor = Cursors.Default
    End Sub
End Class
