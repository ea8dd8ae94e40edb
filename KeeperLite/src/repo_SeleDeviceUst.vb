''' <summary>
''' Report window for devices placed within a period. fill_ds filters the shared device query on
''' fldDatePlacing and orders by placing date. MenuItem1_Click prints the rows with only the period
''' in the header, and MenuItem2_Click shows them.
''' </summary>
Public Class repo_SeleDeviceUst
    Inherits Parent

    ' Отчёт "Сведения по установкам" (меню Печать главного окна); шаблоны - в XLT_Dir\DeviceUst.
    Dim ds As New DataSet

    Sub New()
        InitializeComponent()
        init_comp()
    End Sub

    Private Sub init_comp()
        If Lang = "2" Then
            Me.Text = "Data on installations"
            MenuItem1.Text = "Print report"
            MenuItem3.Text = "Edit template"
            MenuItem2.Text = "Show data"
            GroupBox10.Text = " Period of placing "
        End If
        set_perN(D1, D2)
        ' "DeviceUst" goes with the two handlers, whose only reference in this class is this call.
        fillItem(MenuItem1, AddressOf MenuItem1_Click, MenuItem3, AddressOf MenuItem3_Click, "DeviceUst")
    End Sub

    Private Sub Button10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button10.Click
        sele_per(Me, D1, D2)
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        fill_ds()
        ' A single header row, holding the period; this report has no total.
        Dim par(0, 2) As String
        par(0, 0) = "&D_Per" : par(0, 2) = repo_Per(D1, D2)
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
        ' Filters fldDatePlacing from repo_D1 up to D2's day plus one, exclusive. Devices lacking
        ' a type or model row are dropped by the inner joins.
        repo_Fill(ds, "tblDevice", repo_DevSql & "WHERE tblDevice.fldDatePlacing>=? AND tblDevice.fldDatePlacing<? " & _
            "ORDER BY tblDevice.fldDatePlacing, tblSprType.fldNameType, tblSprModel.fldNameModel", repo_D1(D1), D2.Value.Date.AddDays(1))
        Cursor = Cursors.Default
    End Sub
End Class
