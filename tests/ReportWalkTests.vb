Imports System.Windows.Forms
Imports KeeperLite

' Проход по меню Печать (issue 13/14): просмотр выборки в frmShowSele, когда в ней есть пустые
' (NULL) поля - так бывает у отчётов с LEFT JOIN (устройство у сотрудника без рабочего места).
' Нужны LANG=en_US.UTF-8 и DISPLAY (Xvfb).
<Collection("Module_Main")>
Public Class ReportWalkTests

    <Fact>
    Public Sub ShowSele_NullCellShownEmpty()
        Dim t As New DataTable("Table")
        t.Columns.Add("fldInvNom", GetType(String)) : t.Columns.Add("fldNamePlace", GetType(String))
        t.Rows.Add("I1", DBNull.Value)
        Dim ds As New DataSet : ds.Tables.Add(t)
        Module_Main.PdsQ = ds
        ' Полоса хода работы главного окна, которую показывает frmShowSele.
        Dim bar As New ToolStrip : Module_Main.pProgress = New ToolStripProgressBar : bar.Items.Add(Module_Main.pProgress)
        Using f As New frmShowSele
            Assert.Equal("I1|", f.lsv1.Items(0).SubItems(0).Text & "|" & f.lsv1.Items(0).SubItems(1).Text)
        End Using
    End Sub

End Class
