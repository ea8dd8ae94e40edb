Imports System.Drawing
Imports KeeperLite

' Проход по справочникам (issue 6) как пользователь: рисунок модели frmPict открывается по пути
' ImageDevices & "\" & имя файла, как его собирают frmSprModelNew и frmMergeModel. Нужны
' LANG=en_US.UTF-8 и DISPLAY (Xvfb).
<Collection("Module_Main")>
Public Class GsprTests

    <Fact>
    Public Sub Pict_ShowsPictureByBackslashPath()
        Dim d As String = Path.Combine(Path.GetTempPath(), "gspr_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(d)
        Using b As New Bitmap(40, 20)
            b.Save(Path.Combine(d, "m.png"), Imaging.ImageFormat.Png)
        End Using
        Module_Main.ShowPicture = d & "\" & "m.png"
        Using f As New frmPict
            Assert.NotNull(f.pct.Image)
            Assert.Equal(40, f.pct.Image.Width)
        End Using
    End Sub
End Class
