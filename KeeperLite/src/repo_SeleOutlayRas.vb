''' <summary>
''' Builds the totals of material expense per type and model over a period. fill_ds fills
''' tblMotionOutlay with one summed row per type and model pair. The print item then adds two header
''' values, the period and a figure repo_Sum takes from that table, before calling repo_Print, while
''' show-data passes the DataSet to repo_Show. Both refill first, so the header figure comes from
''' the same rows that are printed.
''' </summary>
Public Class repo_SeleOutlayRas
    Inherits Parent

    ' Отчёт "Расход материалов за период" (меню Печать главного окна); шаблоны - в XLT_Dir\OutlayRas.
    Dim ds As New DataSet

    Sub New()
        InitializeComponent()
        init_comp()
    End Sub

    Private Sub init_comp()
        If Lang = "2" Then
            Me.Text = "Expense of materials for the period"
            MenuItem1.Text = "Print report"
            MenuItem3.Text = "Edit template"
            MenuItem2.Text = "Show data"
            GroupBox10.Text = " Period "
        End If
        set_perN(D1, D2)
        fillItem(MenuItem1, AddressOf MenuItem1_Click, MenuItem3, AddressOf MenuItem3_Click, "OutlayRas")
    End Sub

    Private Sub Button10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button10.Click
        sele_per(Me, D1, D2)
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        fill_ds()
        Dim par(1, 2) As String
        par(0, 0) = "&D_Per" : par(0, 2) = repo_Per(D1, D2)
        ' This must follow fill_ds, because repo_Sum is given the fldS column of the rows fill_ds
        ' has just loaded.
        par(1, 0) = "&D_Sum" : par(1, 2) = repo_Sum(ds, "tblMotionOutlay", "fldS")
        repo_Print(Me, sender, ds, "tblMotionOutlay", par)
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
        ' Grouping by type and model name merges all expenses of one model, so expenses of 2 and 3
        ' in the period become one row with fldQ 5. A model with no expense in the period gets no
        ' row at all.
        repo_Fill(ds, "tblMotionOutlay", "SELECT tblTypeOutlay.fldNameTypeOutlay, tblModelOutlay.fldNameModelOutlay, SUM(tblMotionOutlay.fldQMotion) AS fldQ, SUM(tblMotionOutlay.fldSMotion) AS fldS " & _
            "FROM tblMotionOutlay, tblArrivalOutlay, tblTypeOutlay, tblModelOutlay WHERE tblMotionOutlay.fldKodArrivalOutlay=tblArrivalOutlay.fldKodArrivalOutlay AND " & _
            "tblArrivalOutlay.fldKodTypeOutlay=tblTypeOutlay.fldKodTypeOutlay AND tblArrivalOutlay.fldKodModelOutlay=tblModelOutlay.fldKodModelOutlay " & _
            "AND tblMotionOutlay.fldDateMotion>=? AND tblMotionOutlay.fldDateMotion<? " & _
            "GROUP BY tblTypeOutlay.fldNameTypeOutlay, tblModelOutlay.fldNameModelOutlay ORDER BY tblTypeOutlay.fldNameTypeOutlay, tblModelOutlay.fldNameModelOutlay", repo_D1(D1), D2.Value.Date.AddDays(1))
        Cursor = Cursors.Default
    End Sub
End Class
