''' <summary>
''' Lists the parameters of every workplace together with its firm, shop and site, with no period or
''' selection. Both menu actions refill tblSprPlace through fill_ds and then either print it through
''' repo_Print or show it through repo_Repo_Show.
''' </summary>
Public Class repo_SeleParam
    Inherits Parent

    ' Отчёт "Параметры рабочих мест" (меню Печать главного окна); шаблоны - в XLT_Dir\Param.
    Dim ds As New DataSet

    Sub New()
        InitializeComponent()
        init_comp()
    End Sub

    Private Sub init_comp()
        If Lang = "2" Then
            Me.Text = "Parameters of workplaces"
            MenuItem1.Text = "Print report"
            MenuItem3.Text = "Edit template"
            MenuItem2.Text = "Show data"
        End If
        fillItem(MenuItem1, AddressOf MenuItem1_Click, MenuItem3, AddressOf MenuItem3_Click, "Param")
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        fill_ds()
        ' No slot of par is set; the array is passed with every element still Nothing.
        Dim par(0, 2) As String
        repo_Print(Me, sender, ds, "tblSprPlace", par)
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
        ' The WHERE conditions chain place to site, site to shop and shop to firm, so a place
        ' whose chain has no match at any link is left out. Sorting by firm, shop, site and place
        ' name groups places under their owners.
        repo_Fill(ds, "tblSprPlace", "SELECT tblSprFirm.fldName AS fldNameFirm, tblSprShop.fldName AS fldNameShop, tblSite.fldNameSite, tblSprPlace.fldName, " & _
            "tblSprPlace.fldRoom, tblSprPlace.fldFloor, tblSprPlace.fldPhoneP, tblSprPlace.fldNetName, tblSprPlace.fldAdr, tblSprPlace.fldHar " & _
            "FROM tblSprPlace, tblSite, tblSprShop, tblSprFirm WHERE tblSprPlace.fldKodSite=tblSite.fldKodSite " & _
            "AND tblSprShop.fldKodShop=tblSite.fldKodShop AND tblSprFirm.fldKodFirm=tblSprShop.fldKodFirm " & _
            "ORDER BY tblSprFirm.fldName, tblSprShop.fldName, tblSite.fldNameSite, tblSprPlace.fldName")
        Cursor = Cursors.Default
    End Sub
End Class
