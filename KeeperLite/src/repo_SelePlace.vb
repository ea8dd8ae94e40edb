''' <summary>
''' Builds the report of one workplace's devices. fill_ds loads the devices with that place code
''' into tblDevice and the place's own record into tblSprPlace, both found by StrKodPlaceF. The
''' print item reads fldName, fldRoom and fldNameSite from that record through Head as header values
''' for repo_Print. Show-data passes both tables to repo_Show.
''' </summary>
Public Class repo_SelePlace
    Inherits Parent

    ' Отчёт "Данные по рабочему месту" (меню Печать главного окна); шаблоны - в XLT_Dir\Place.
    ' Рабочее место выбрано в frmShowPlace перед открытием окна; код берётся при создании формы.
    Dim StrKodPlaceF As String = strKodPlace
    Dim ds As New DataSet

    Sub New()
        InitializeComponent()
        init_comp()
    End Sub

    Private Sub init_comp()
        If Lang = "2" Then
            Me.Text = "Data on the workplace"
            MenuItem1.Text = "Print report"
            MenuItem3.Text = "Edit template"
            MenuItem2.Text = "Show data"
        End If
        fillItem(MenuItem1, AddressOf MenuItem1_Click, MenuItem3, AddressOf MenuItem3_Click, "Place")
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        fill_ds()
        Dim par(2, 2) As String
        par(0, 0) = "&D_NamePlace" : par(0, 2) = Head("fldName")
        par(1, 0) = "&D_Room" : par(1, 2) = Head("fldRoom")
        par(2, 0) = "&D_NameSite" : par(2, 2) = Head("fldNameSite")
        ' The header values above come from the tables that fill_ds refilled at the start of this
        ' click, so they match the printed device rows.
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
        repo_Fill(ds, "tblDevice", repo_DevSql & "WHERE tblDevice.fldKodPlace=? ORDER BY tblSprType.fldNameType, tblSprModel.fldNameModel", StrKodPlaceF)
        repo_Fill(ds, "tblSprPlace", "SELECT tblSprPlace.fldName, tblSprPlace.fldRoom, tblSite.fldNameSite FROM tblSprPlace, tblSite " & _
            "WHERE tblSprPlace.fldKodSite=tblSite.fldKodSite AND tblSprPlace.fldKodPlace=?", StrKodPlaceF)
        Cursor = Cursors.Default
    End Sub

    ' Поле шапки отчёта из выбранной записи tblSprPlace.
    Private Function Head(ByVal fld As String) As String
        ' An empty table yields "" for every field, so printing still goes ahead when the code
        ' matches no place.
        If ds.Tables("tblSprPlace").Rows.Count = 0 Then Return ""
        ' Only the first row is read. Convert.ToString turns a DBNull field into an empty string.
        Return Convert.ToString(ds.Tables("tblSprPlace").Rows(0)(fld))
    End Function
End Class
