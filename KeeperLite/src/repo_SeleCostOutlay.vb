''' <summary>
''' Report window for material arrivals within a period. fill_ds loads tblArrivalOutlay, with type,
''' model and supplier names, into ds. MenuItem1_Click prints those rows with the period and total
''' as header values, and MenuItem2_Click shows them on screen. Both reload ds first, so each run
''' reflects the current period settings.
''' </summary>
Public Class repo_SeleCostOutlay
    Inherits Parent

    ' Отчёт "Затраты на материалы" (меню Печать главного окна); шаблоны - в XLT_Dir\CostOutlay.
    Dim ds As New DataSet

    Sub New()
        InitializeComponent()
        init_comp()
    End Sub

    Private Sub init_comp()
        If Lang = "2" Then
            Me.Text = "Expenses on materials"
            MenuItem1.Text = "Print report"
            MenuItem3.Text = "Edit template"
            MenuItem2.Text = "Show data"
            GroupBox10.Text = " Delivery period "
        End If
        set_perN(D1, D2)
        ' MenuItem1_Click and MenuItem3_Click have no Handles clause; their only reference in this
        ' class is the AddressOf passed here, together with "CostOutlay".
        fillItem(MenuItem1, AddressOf MenuItem1_Click, MenuItem3, AddressOf MenuItem3_Click, "CostOutlay")
    End Sub

    Private Sub Button10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button10.Click
        sele_per(Me, D1, D2)
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        fill_ds()
        ' par is 2 by 3: column 0 holds a label, column 2 its value, and column 1 stays Nothing.
        ' repo_Print therefore gets UBound 1, that is two rows.
        Dim par(1, 2) As String
        par(0, 0) = "&D_Per" : par(0, 2) = repo_Per(D1, D2)
        ' Sums fldSum over the fetched rows, skipping nulls, so the total covers exactly the
        ' printed rows.
        par(1, 0) = "&D_Sum" : par(1, 2) = repo_Sum(ds, "tblArrivalOutlay", "fldSum")
        repo_Print(Me, sender, ds, "tblArrivalOutlay", par)
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The menu item's Tag carries the template path, the same value repo_Print reads in
        ' MenuItem1_Click.
        modifyXLT(CStr(CType(sender, ToolStripMenuItem).Tag), "List", True)
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        fill_ds()
        repo_Show(ds)
    End Sub

    Private Sub fill_ds()
        Cursor = Cursors.WaitCursor
        ' The joins in WHERE act as inner joins, so an arrival without a matching supplier, type
        ' or model row is left out. The end bound is D2's day plus one with a strict "<", so
        ' arrivals at any time on D2's day are included. When D1 is unchecked, the start is d_Def.
        repo_Fill(ds, "tblArrivalOutlay", "SELECT tblTypeOutlay.fldNameTypeOutlay, tblModelOutlay.fldNameModelOutlay, tblArrivalOutlay.fldDate, tblSprSupplier.fldName AS fldNameSupplier, " & _
            "tblArrivalOutlay.fldBillNom, tblArrivalOutlay.fldQuantity, tblArrivalOutlay.fldPrice, tblArrivalOutlay.fldSum " & _
            "FROM tblArrivalOutlay, tblTypeOutlay, tblModelOutlay, tblSprSupplier WHERE tblArrivalOutlay.fldKodSupplier=tblSprSupplier.fldKodSupplier AND " & _
            "tblArrivalOutlay.fldKodTypeOutlay=tblTypeOutlay.fldKodTypeOutlay AND tblArrivalOutlay.fldKodModelOutlay=tblModelOutlay.fldKodModelOutlay " & _
            "AND tblArrivalOutlay.fldDate>=? AND tblArrivalOutlay.fldDate<? " & _
            "ORDER BY tblArrivalOutlay.fldDate, tblTypeOutlay.fldNameTypeOutlay, tblModelOutlay.fldNameModelOutlay", repo_D1(D1), D2.Value.Date.AddDays(1))
        Cursor = Cursors.Default
    End Sub
End Class
