Imports System.Reflection
Imports System.Windows.Forms
Imports Mono.Data.Sqlite
Imports KeeperLite

' Главное окно (frmMain): список напоминаний, права групп на пункты меню, пункт меню открывает окно,
' очистка журнала изменений конфигурации.
' Нужны LANG=en_US.UTF-8 и DISPLAY (Xvfb).
Public Class MainWindowTests

    ' Новая база (файл SQLite за заменой OleDb) с данными таблицами; S_Con указывает на неё.
    Private Shared Sub NewDb(ByVal sql As String, ByVal ParamArray p() As Object)
        ' Each call builds a new database file under a GUID name, so rows from one test never
        ' reach the next, and Cur_Dir is set first because the connection below opens that path.
        Module_Main.Cur_Dir = Path.Combine(Path.GetTempPath(), "hmain_" & Guid.NewGuid.ToString("N") & ".mdb")
        Using c As New SqliteConnection("Data Source=" & Module_Main.Cur_Dir)
            c.Open()
            Using cmd As New SqliteCommand(sql, c)
                For Each v In p
                    ' Every argument becomes a DateTime parameter, bound in order to the ? marks
                    ' of the whole script, so NewDb can pass only dates. In the warranty test the
                    ' three dates fill the 'in', 'out' and 'past' inserts in that order.
                    cmd.Parameters.Add(New SqliteParameter(System.Data.DbType.DateTime, v))
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Module_Main.TypeOfVersion = "0"
        ' Called last, once the file exists and Cur_Dir names it, so S_Con is rebuilt for this
        ' database.
        Module_Main.set_Con()
    End Sub

    ' Фоновая задача окна и её завершение, как их вызывает BackgroundWorker.
    Private Shared Function Reminders(ByVal f As frmMain) As ListView
        ' The private handlers run synchronously on the test thread through reflection. No worker
        ' thread is started, so lsv2 is filled by the time this returns.
        Dim t As Type = GetType(frmMain)
        Dim e As New System.ComponentModel.DoWorkEventArgs(Nothing)
        ' The DoWorkEventArgs instance is kept because the handler leaves its result in e.Result,
        ' and that value is the only link to the completion step.
        t.GetMethod("bW_DoWork", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, New Object() {Nothing, e})
        ' The completion args carry that result with no error and cancelled False, as a normal
        ' finish would. The completed handler is expected to fill lsv2.
        t.GetMethod("bW_RunWorkerCompleted", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, _
            New Object() {Nothing, New System.ComponentModel.RunWorkerCompletedEventArgs(e.Result, Nothing, False)})
        Return f.lsv2
    End Function

    <Fact>
    Public Sub Reminder_WarrantyInsideWindowOnly()
        ' Relative to today the devices end at +5, +40 and -25 days. With PGarDevice1 at 30, the
        ' test expects only 'in' to be listed: 40 lies beyond 30 days, and -25 has already passed.
        NewDb("create table tblDevice (fldKodDevice text, fldGarTo datetime);" & _
              "insert into tblDevice values ('in', ?); insert into tblDevice values ('out', ?); insert into tblDevice values ('past', ?);", _
              Today.AddDays(5), Today.AddDays(40), Today.AddDays(-25))
        ' Only the warranty check is switched on, so the other reminder kinds add no rows to the
        ' count asserted below.
        Module_Main.EnableGarDevice = True : Module_Main.EnableDateLife = False
        Module_Main.EnableNormDev = False : Module_Main.EnableNormOut = False
        Module_Main.PGarDevice1 = 30 : Module_Main.PGarDevice2 = 20
        Using f As New frmMain
            Dim l As ListView = Reminders(f)
            Assert.Equal(1, l.Items.Count)
            Assert.Equal("1", l.Items(0).Tag)
            Assert.Equal("1", l.Items(0).SubItems(1).Text)
        End Using
    End Sub

    <Fact>
    Public Sub Reminder_DeviceNormReachedAndCritical()
        ' Норма 3, критическое 1: 2 устройства - норма достигнута; норма 5, критическое 3: 2 - критично.
        NewDb("create table tblDevice (fldKodDevice text, fldKodType text, fldKodModel text, fldKodPeople text, fldKodPlace text, fldKodDepot text);" & _
              "create table tblNorm (fldKodNorm text, fldOK boolean, fldNorm double, fldCRValue double, fldKodType text, fldKodModel text, fldKodTypeOutlay text, fldKodModelOutlay text, fldKodPeople text, fldKodPlace text, fldKodDepot text);" & _
              "insert into tblDevice values ('d1','T1','xxx','P','xxx','xxx'); insert into tblDevice values ('d2','T1','xxx','P','xxx','xxx');" & _
              "insert into tblDevice values ('d3','T2','xxx','P','xxx','xxx'); insert into tblDevice values ('d4','T2','xxx','P','xxx','xxx');" & _
              "insert into tblNorm values ('n1',1,3,1,'T1','xxx','xxx','xxx','P','xxx','xxx');" & _
              "insert into tblNorm values ('n2',1,5,3,'T2','xxx','xxx','xxx','P','xxx','xxx');" & _
              "insert into tblNorm values ('n3',1,1,0,'T1','xxx','xxx','xxx','P','xxx','xxx');")
        ' Only the device-norm check is on. Norm n3 (norm 1, critical 0, type T1) is expected to
        ' add no row, since the list must hold exactly two.
        Module_Main.EnableGarDevice = False : Module_Main.EnableDateLife = False
        Module_Main.EnableNormDev = True : Module_Main.EnableNormOut = False
        Using f As New frmMain
            Dim l As ListView = Reminders(f)
            Assert.Equal(2, l.Items.Count)
            Assert.Equal("3", l.Items(0).Tag)
            Assert.Equal("1", l.Items(0).SubItems(1).Text)
            ' The second row is told apart by its Tag and by the critical colour, not by its text.
            Assert.Equal("4", l.Items(1).Tag)
            Assert.Equal(Module_Main.PDeviceCrVColor, l.Items(1).BackColor)
        End Using
    End Sub

    <Fact>
    Public Sub Rights_HideMenuItemsForOtherGroup()
        ' Группа "Guests" не видит пункт "Журнал работы сканера" (MenuItem151).
        NewDb("create table tblGrUsers (fldKodGr text primary key, fldGrName text);" & _
              "create table tblUsers (fldKodUsers text primary key, fldUsName text, fldDisabled boolean, fldP text, fldKodGr text, fldXlt boolean, fldXls boolean);" & _
              "create table tblGrMenu (fldKodGr text, fldItemName text, fldItemE boolean);" & _
              "insert into tblGrUsers values ('g1','Admin'); insert into tblGrUsers values ('g2','Guests');" & _
              "insert into tblUsers values ('u1','Admin',0,' ','g1',1,1); insert into tblUsers values ('u2','guest',0,' ','g2',1,1);" & _
              "insert into tblGrMenu values ('g2','MenuItem151',0);")
        ' logon shows frmP as a modal dialog. Application.Idle fires inside that dialog's message
        ' loop, so this handler fills in the user name "guest" and closes the first visible frmP
        ' it finds.
        Dim login As EventHandler = Sub(s, e)
                                        For Each fo As Form In Application.OpenForms
                                            If TypeOf fo Is frmP AndAlso fo.Visible Then
                                                CType(fo, frmP).tU.Text = "guest"
                                                fo.Close()
                                                Exit For
                                            End If
                                        Next
                                    End Sub
        AddHandler Application.Idle, login
        Using owner As New Form, f As New frmMain
            f.Owner = owner
            Try
                f.logon()
            Finally
                ' The handler is removed in Finally, so a failing logon cannot leave it attached
                ' to later tests that open forms.
                RemoveHandler Application.Idle, login
            End Try
            Assert.Equal("Guests", Module_Main.NameGr)
            Assert.False(f.MenuItem151.Enabled)
            Assert.True(f.MenuItem150.Enabled)
            ' The lsv1 items carry menu item names in their Tag. The hidden item must therefore be
            ' missing from this list as well as disabled in the menu.
            Dim icons = f.lsv1.Items.Cast(Of ListViewItem).Select(Function(i) CStr(i.Tag)).ToList
            Assert.DoesNotContain("MenuItem151", icons)
            Assert.Contains("MenuItem150", icons)
        End Using
    End Sub

    <Fact>
    Public Sub MenuItem_ScannerLogOpensItsWindow()
        Module_Main.Log_Dir = Path.GetTempPath()
        ' The file is written under Log_Name in Log_Dir, which is where the menu item is expected
        ' to read from. The window must show the exact text.
        File.WriteAllText(Path.Combine(Module_Main.Log_Dir, Module_Main.Log_Name), "4 01.01.2026 10:00:00 scan")
        Using f As New frmMain
            f.MenuItem151.PerformClick()
            ' Single fails if no frmShowLog or more than one is owned by frmMain. This checks that
            ' the click opened exactly one window.
            Dim lf As frmShowLog = f.OwnedForms.OfType(Of frmShowLog).Single
            Assert.Equal("4 01.01.2026 10:00:00 scan", lf.txtLog.Text)
            lf.Close()
        End Using
    End Sub

    <Fact>
    Public Sub UserReports_SubmenuListsTemplatesOfUserXltDir()
        Module_Main.UserXLT_Dir = Path.Combine(Path.GetTempPath(), "hmain_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Module_Main.UserXLT_Dir)
        ' Of the two files, only the .xlt one is expected to appear in the submenu; note.txt must
        ' be filtered out.
        File.WriteAllText(Path.Combine(Module_Main.UserXLT_Dir, "my.xlt"), "")
        File.WriteAllText(Path.Combine(Module_Main.UserXLT_Dir, "note.txt"), "")
        Using f As New frmMain
            ' Opening the drop-down is the step the test relies on to fill the submenu. It is
            ' hidden again before the items are read.
            f.MenuItem154.ShowDropDown()
            f.MenuItem154.HideDropDown()
            Assert.Equal(New String() {"my.xlt"}, f.MenuItem154.DropDownItems.Cast(Of ToolStripItem).Select(Function(i) i.Text).ToArray)
        End Using
    End Sub

    ' Импорт данных > Изменения конфигурации (frmShowChanges): кнопка очистки журнала удаляет из раздела Changes файлов .cfk
    ' строки выбранного периода (после вопроса "да"), остальное в файле остаётся.
    <Fact>
    Public Sub ChangesJournal_ClearedForPeriod()
        Module_Main.Cfk_dir = Path.Combine(Path.GetTempPath(), "hmain_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Module_Main.Cfk_dir)
        Dim cfk As String = Path.Combine(Module_Main.Cfk_dir, "pc1.cfk")
        ' This builds a section header padded with dashes to 80 characters. For example,
        ' hdr("Changes") is 15 dashes plus "[Changes]" (24 characters) followed by 56 more dashes.
        Dim hdr = Function(s As String) ("---------------[" & s & "]").PadRight(80, "-"c)
        File.WriteAllLines(cfk, {"Configuration Keeper", hdr("Monitor"), "Name = Samsung", hdr("Changes"),
                                 "Monitor = 10.01.2024 10:00:00 M-1", "Monitor = 10.03.2024 10:00:00 M-2"})
        ' A Forms timer ticks on the UI thread even while a modal frmMsg runs its own loop. Each
        ' tick answers yes by setting BM True before closing the box.
        Dim yes As New Timer With {.Interval = 50}
        AddHandler yes.Tick, Sub()
                                 For Each w As frmMsg In Application.OpenForms.OfType(Of frmMsg).ToList
                                     Module_Main.BM = True : w.Close()
                                 Next
                             End Sub
        Using f As New frmMain
            f.MenuItem152.PerformClick()
            Dim c As frmShowChanges = f.OwnedForms.OfType(Of frmShowChanges).Single
            ' The period runs from 1 to 31 January 2024, so only the line dated 10.01.2024 falls
            ' inside it. The line dated 10.03.2024 (day first) lies outside it.
            c.c_dx1.Value = New Date(2024, 1, 1) : c.c_dx1.Checked = True
            c.c_dx2.Value = New Date(2024, 1, 31)
            yes.Start()
            c.Button2.PerformClick()
            ' The timer is disposed right after the click, so it cannot answer dialogs opened
            ' later.
            yes.Dispose()
            ' Only the M-1 line may go. The header, the Monitor section and the line outside the
            ' period must remain, in their original order.
            Assert.Equal({"Configuration Keeper", hdr("Monitor"), "Name = Samsung", hdr("Changes"), "Monitor = 10.03.2024 10:00:00 M-2"}, File.ReadAllLines(cfk))
            c.Close()
        End Using
    End Sub
End Class
