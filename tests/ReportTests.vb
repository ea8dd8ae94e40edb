Imports System.Text
Imports System.Windows.Forms
Imports KeeperLite
Imports KeeperLite.Module_Main

' Printing through report templates: the program's own filling code fills a shipped
' template (XLT\Device\DeviceList.xlt, copied beside KeeperLite.exe) in the Excel and the
' OpenOffice stand-ins (stubs/Office), and the shown workbook is read back from the folder that
' KEEPER_REPORTS names. Needs Xvfb (frmLine is a form) and LANG.
Public Class ReportTests
    Implements IDisposable

    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "rpt" & Guid.NewGuid.ToString("N"))
    Private ReadOnly OldXlt As String = XLT_Dir
    Private ReadOnly OldToExcel As Boolean = ToExcel

    Public Sub New()
        Directory.CreateDirectory(Dir)
        Environment.SetEnvironmentVariable("KEEPER_REPORTS", Dir)
        XLT_Dir = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "XLT")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        XLT_Dir = OldXlt
        ToExcel = OldToExcel
        Environment.SetEnvironmentVariable("KEEPER_REPORTS", Nothing)
        Directory.Delete(Dir, True)
    End Sub

    Private Shared Function Devices() As DataSet
        Dim ds As New DataSet
        Dim t As DataTable = ds.Tables.Add("tblDevice")
        For Each c As String In New String() {"fldNameType", "fldNameModel", "fldSerNom", "fldInvNom", "fldNameState"}
            t.Columns.Add(c, GetType(String))
        Next
        t.Rows.Add("Монитор", "L1", "S1", "001", "Работает")
        t.Rows.Add("Принтер", "P2", "S2", "002", "В ремонте")
        t.Rows.Add("Сканер", "C3", "S3", "003", "Работает")
        Return ds
    End Function

    Private Shared Function Markers() As String(,)
        Dim z(1, 2) As String
        z(0, 0) = "&D_Sort" : z(0, 2) = "по типу"
        z(1, 0) = "&D_Proc" : z(1, 2) = "все места"
        Return z
    End Function

    ' The one workbook the stand-in wrote when the report was shown, as lines.
    Private Function Shown() As String()
        Dim files() As String = Directory.GetFiles(Dir, "DeviceList_*.txt")
        Assert.Equal(1, files.Length)
        Return File.ReadAllLines(files(0), Encoding.UTF8)
    End Function

    ' Markers replaced, one copy of the field row per data row, the rows below pushed down.
    Private Sub AssertFilled(ByVal lines() As String)
        Assert.Equal("[Device]", lines(0))
        Assert.Contains("Сортировка:" & vbTab & "по типу", lines)
        Assert.Contains("Отбор:" & vbTab & "все места", lines)
        Dim at As Integer = Array.IndexOf(lines, "Тип" & vbTab & "Модель" & vbTab & "Серийный №" & vbTab & "Инв. №" & vbTab & "Состояние")
        Assert.True(at > 0)
        Assert.Equal("Монитор" & vbTab & "L1" & vbTab & "S1" & vbTab & "001" & vbTab & "Работает", lines(at + 1))
        Assert.Equal("Принтер" & vbTab & "P2" & vbTab & "S2" & vbTab & "002" & vbTab & "В ремонте", lines(at + 2))
        Assert.Equal("Сканер" & vbTab & "C3" & vbTab & "S3" & vbTab & "003" & vbTab & "Работает", lines(at + 3))
        Assert.Equal("", lines(at + 4))
        Assert.Equal("Конец отчёта", lines(at + 5))
    End Sub

    <Fact>
    Public Sub ExcelExportFillsTemplateRowsAndMarkers()
        ToExcel = True
        ' Shown Excel (vis = True): no progress window, the workbook is written when Excel is shown.
        Export_At_Excel("Device\DeviceList.xlt", "Device", Devices(), "tblDevice", 20, 20, True, 20, 20, Markers(), 1, False, Nothing)
        AssertFilled(Shown())
    End Sub

    <Fact>
    Public Sub OpenOfficeReportThroughFrmLineFillsTemplate()
        ToExcel = False
        GlPar = New At_ExcelPar("Device\DeviceList.xlt", "Device", Devices(), "tblDevice", 20, 20, False, 20, 20, Markers(), 1, False, Nothing, "", "", "", "")
        Dim f As New frmLine
        f.Show()
        ' The background worker fills the document; the form closes when it is done.
        Dim until As Date = Date.Now.AddSeconds(30)
        While Not f.IsDisposed AndAlso Date.Now < until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Assert.True(f.IsDisposed)
        AssertFilled(Shown())
    End Sub

    ' The certificate export (Export_At_Excel1) switches to en-US only while it talks to Excel: a
    ' Russian user's dates and numbers keep their format afterwards.
    <Fact>
    Public Sub ExcelExportLeavesTheCultureAsItWas()
        ToExcel = True
        Dim old As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("ru-RU")
        Try
            Export_At_Excel1("Device\DeviceList.xlt", "Device", Devices(), "tblDevice", 20, 20, True, 20, 20, Markers(), 1, False, Nothing)
            Assert.Equal("ru-RU", Threading.Thread.CurrentThread.CurrentCulture.Name)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = old
        End Try
    End Sub

End Class
