Imports System.Reflection
Imports System.Windows.Forms
Imports KeeperLite

' Импорт: формат файла (frmCfk), импорт .cfk на рабочее место (frmImport), общий импорт
' (frmImportMag) с журналом (frmMagazineImport), поиск событий (frmSetEvent, frmSeekEvent).
' Каждый тест - на новой базе, построенной frmTest из database.xml, с рабочим местом P1 (файл
' импорта pc1.cfk), состоянием и складом. Формат .cfk заводится окном frmCfk: заголовок раздела
' "---------------[Класс]-----" - группа (тип устройства по умолчанию), строки "Name = ..." -
' модель, "SerialNumber = ..." - серийный номер. Модальные окна ведёт таймер: frmMsg отвечает
' "да", для другого окна вызывается Actor. Нужны LANG и DISPLAY (Xvfb).
<Collection("Module_Main")>
Public Class ImportTests
    Implements IDisposable

    Private Shared Template As String
    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "imp" & Guid.NewGuid.ToString("N"))
    Private ReadOnly KL As Assembly = GetType(frmCfk).Assembly
    Private WithEvents Tm As New Timer With {.Interval = 30}
    Private Actor As Action(Of Form)
    Private ReadOnly Done As New HashSet(Of Form)

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(Dir, "cfk"))
        Lang = "1" : NameGr = Str_Name_Adm : user_fio = "test" : UsName = "Admin" : TypeOfVersion = "0"
        Dim ts As New ToolStrip
        pProgress = New ToolStripProgressBar
        ts.Items.Add(pProgress)
        Tm.Start()
        If Template Is Nothing Then
            XML_Dir = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "database.xml")
            Dim t As String = Path.Combine(Path.GetTempPath(), "impTemplate" & Guid.NewGuid.ToString("N") & ".mdb")
            File.WriteAllBytes(t, New Byte() {})
            Cur_Dir = t
            set_Con()
            Using ft As New frmTest
                Call_(ft, "Button1_Click", ft, EventArgs.Empty)
            End Using
            Template = t
        End If
        Cur_Dir = Path.Combine(Dir, "Keeper Lite.mdb")
        File.Copy(Template, Cur_Dir)
        set_Con()
        Cfk_dir = Path.Combine(Dir, "cfk")
        Db("insert into tblSprFirm (fldKodFirm, fldName, fldKodShop) values ('F1', 'Завод', 'xxx')")
        Db("insert into tblSprShop (fldKodShop, fldKodFirm, fldName, fldKodSite, fldAdr) values ('S1', 'F1', 'Цех', 'xxx', '')")
        Db("insert into tblSite (fldKodSite, fldKodShop, fldKodFirm, fldNameSite, fldPhone, fldAdr) values ('T1', 'S1', 'F1', 'Участок', '', '')")
        Db("insert into tblSprPlace (fldKodPlace, fldKodFirm, fldKodShop, fldKodSite, fldKodPeople, fldName, fldNFileI, fldHar, fldAdr, fldNetName) values ('P1', 'F1', 'S1', 'T1', 'xxx', 'Место 1', 'pc1.cfk', '', '', '')")
        Db("insert into tblSprState (fldKodState, fldName, fldR, fldG, fldB, fldColor) values ('ST1', 'Исправно', 0, 0, 0, 0)")
        Db("insert into tblSprDepot (fldKodDepot, fldName) values ('D1', 'Склад')")
        File.WriteAllText(Path.Combine(Cfk_dir, "pc1.cfk"), Hdr("Processor") & vbCrLf & vbCrLf & "Name = Intel Core 2" & vbCrLf & vbCrLf & _
            Hdr("Monitor") & vbCrLf & vbCrLf & "Name = Samsung 710N" & vbCrLf & "SerialNumber = M-1" & vbCrLf & vbCrLf & Hdr("Changes") & vbCrLf)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Tm.Stop()
        Try
            Directory.Delete(Dir, True)
        Catch
        End Try
    End Sub

    Private Shared Function Hdr(ByVal cls As String) As String
        Return ("---------------[" & cls & "]").PadRight(80, "-"c)
    End Function

    Private Sub Tm_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Tm.Tick
        For Each w As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not w.Visible OrElse Not w.Modal OrElse Done.Contains(w) Then Continue For
            Done.Add(w)
            If TypeOf w Is frmMsg Then
                BM = True
                w.Close()
            ElseIf Actor IsNot Nothing Then
                Actor.Invoke(w)
                If Not w.IsDisposed AndAlso w.Visible Then w.Close()
            Else
                w.Close()
            End If
        Next
    End Sub

    Private Shared Function Call_(ByVal o As Object, ByVal name As String, ByVal ParamArray a() As Object) As Object
        Return o.GetType.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(o, a)
    End Function

    ' Элемент окна (дизайнер объявляет их Friend WithEvents) и поле окна.
    Private Shared Function C(ByVal o As Object, ByVal name As String) As Object
        Return o.GetType.GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(o, Nothing)
    End Function

    Private Shared Sub SetF(ByVal o As Object, ByVal name As String, ByVal v As Object)
        o.GetType.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(o, v)
    End Sub

    Private Shared Sub Press(ByVal o As Object, ByVal name As String)
        CType(C(o, name), Button).PerformClick()
    End Sub

    ' SQL через слой базы программы (заменитель System.Data.OleDb в KeeperLite).
    Private Function Db(ByVal sql As String, ByVal ParamArray v() As Object) As Object
        Dim cn As Object = Activator.CreateInstance(KL.GetType("System.Data.OleDb.OleDbConnection"), S_Con)
        Dim cm As Object = Activator.CreateInstance(KL.GetType("System.Data.OleDb.OleDbCommand"), sql, cn)
        For Each x As Object In v
            cm.Parameters.AddWithValue("?", x)
        Next
        cn.Open()
        Dim r As Object
        If sql.StartsWith("select") Then r = cm.ExecuteScalar() Else r = cm.ExecuteNonQuery()
        cn.Close()
        Return r
    End Function

    ' Формат "Снимок" (*.cfk, разделы с "-") в окне "Формат файлов": группы Процессор и Монитор.
    Private Sub MakeFormat()
        Using f As New frmCfk
            f.Show()
            C(f, "t_Name").Text = "Снимок" : C(f, "t_Rasd1").Text = "-" : C(f, "t_F").Text = "cfk"
            Press(f, "Button1")
            Group(f, "Процессор", "Processor")
            Par(f, 0, "Type", "Процессор")
            Par(f, 1, "Name", "")
            Group(f, "Монитор", "Monitor")
            Par(f, 0, "Type", "Монитор")
            Par(f, 1, "Name", "")
            Par(f, 2, "SerialNumber", "")
            C(f, "ckProg").Checked = True
            Group(f, "Программы", "Product")
            Par(f, 5, "Name", "")
            f.Close()
        End Using
    End Sub

    Private Shared Sub Group(ByVal f As Form, ByVal name As String, ByVal cls As String)
        C(f, "t_nameGr").Text = name : C(f, "t_Gr").Text = Hdr(cls)
        Press(f, "Button3")
    End Sub

    ' Параметр группы: поле (номер в списке), имя до "=", значение по умолчанию.
    Private Shared Sub Par(ByVal f As Form, ByVal tip As Integer, ByVal name As String, ByVal def As String)
        C(f, "cmb2").SelectedIndex = tip : C(f, "txt_par").Text = name : C(f, "txt_razd").Text = "="
        C(f, "txt_default").Text = def : C(f, "cT").Checked = True
        Press(f, "Button7")
    End Sub

    Private Function Devices(ByVal where As String) As Long
        Return CLng(Db("select count(*) from tblDevice where " & where))
    End Function

    ' Что даёт кнопка выбора файла окна "Импорт данных" для формата "Снимок" и файла pc1.cfk
    ' (диалог выбора файла не ведётся): разбор файла в дерево устройств.
    Private Function ImportWindow() As frmImport
        MakeFormat()
        Return Parse("Снимок", "pc1.cfk")
    End Function

    ' Окно "Импорт данных" с разобранным по формату fmt файлом file из Cfk_dir.
    Private Function Parse(ByVal fmt As String, ByVal file As String) As frmImport
        Dim f As New frmImport
        f.Show()
        SetF(f, "Rasd1", "-") : SetF(f, "cur_Coding", sccc1)
        SetF(f, "strKodCfk", CStr(Db("select fldKodCfk from tblCfk where fldName=?", fmt)))
        SetF(f, "s_fN", Path.Combine(Cfk_dir, file))
        Call_(f, "decod")
        Return f
    End Function

    ' Формат "Диски" (*.dsk): группа Диск раздела DiskDrive с правилом типа, затем правила pars.
    Private Sub DiskFormat(ByVal pars As Action(Of Form))
        Using f As New frmCfk
            f.Show()
            C(f, "t_Name").Text = "Диски" : C(f, "t_Rasd1").Text = "-" : C(f, "t_F").Text = "dsk"
            Press(f, "Button1")
            Group(f, "Диск", "DiskDrive")
            Par(f, 0, "Type", "Диск")
            pars(f)
            f.Close()
        End Using
    End Sub

    ' Тип "Принтер" (TP) с моделью LJ (MP).
    Private Sub AddPrinterType()
        Dim ms As New MemoryStream
        Dim bmp As New Drawing.Bitmap(16, 16)
        bmp.Save(ms, Drawing.Imaging.ImageFormat.Png)
        Db("insert into tblSprType (fldKodType, fldNameType, fldIcoType) values ('TP', 'Принтер', ?)", ms.ToArray)
        Db("insert into tblSprModel (fldKodModel, fldKodType, fldNameModel) values ('MP', 'TP', 'LJ')")
    End Sub

    ' Принтер k на месте place или на складе depot с планом обслуживания (P, исполнитель PP) и
    ' проведённым обслуживанием (H, исполнитель HP, работа W).
    Private Sub AddServicedPrinter(ByVal k As String, ByVal place As String, ByVal depot As String)
        Db("insert into tblDevice (fldKodDevice, fldKodDevice1, fldKodPlace, fldKodPeople, fldKodDepot, fldKodType, fldKodModel, fldKodState, fldSerNom, fldInvNom, fldRas, fldKompl, fldHistoryMove) values (?, 'xxx', ?, 'xxx', ?, 'TP', 'MP', 'ST1', ?, ?, 0, 0, 0)", k, place, depot, k, k)
        Db("insert into tblPlanService (fldKodPlan, fldKodDevice) values (?, ?)", "P" & k, k)
        Db("insert into tblPlanServicePeople (fldKodPlanServicePeople, fldKodPlan) values (?, ?)", "PP" & k, "P" & k)
        Db("insert into tblHistoryService (fldKodHistory, fldKodDevice) values (?, ?)", "H" & k, k)
        Db("insert into tblHistoryServicePeople (fldKodHistoryServicePeople, fldKodHistory) values (?, ?)", "HP" & k, "H" & k)
        Db("insert into tblWorks (fldKodWorks, fldKodHistory) values (?, ?)", "W" & k, "H" & k)
    End Sub

    ' Выбор рабочего места P1 в окне рабочих мест.
    Private Sub PickP1(ByVal w As Form)
        Dim trv As TreeView = C(w, "trv1")
        trv.SelectedNode = Flat(trv.Nodes).First(Function(n) CStr(n.Tag) = "P1" AndAlso n.Level = 3)
        Call_(w, "MenuItem1_Click", w, EventArgs.Empty)
    End Sub

    Private Sub AssertImported()
        Assert.Equal(2L, Devices("fldKodPlace='P1'"))
        Assert.Equal(1L, Devices("fldKodPlace='P1' and trim(fldSerNom)='M-1' and fldKodType=(select fldKodType from tblSprType where fldNameType='Монитор') and fldKodModel=(select fldKodModel from tblSprModel where fldNameModel='Samsung 710N')"))
        Assert.Equal(1L, Devices("fldKodPlace='P1' and fldKodType=(select fldKodType from tblSprType where fldNameType='Процессор')"))
    End Sub

    ' Импорт (.cfk по формату) и "Привязать к рабочему месту": разделы стали устройствами своих типов.
    <Fact>
    Public Sub CfkImport_SectionsBecomeDevicesOfTheirTypes_OnWorkplace()
        Using f As frmImport = ImportWindow()
            Assert.Equal(2, CType(C(f, "trv"), TreeView).Nodes.Count)
            Actor = AddressOf PickP1
            CType(C(f, "MenuItem3"), ToolStripMenuItem).PerformClick()
        End Using
        AssertImported()
    End Sub

    ' "Сравнение - Рабочее место": окно сравнения устройств добавляет не найденные на рабочем месте.
    <Fact>
    Public Sub CompareDevice_AddsNotFoundDevicesOfImport()
        Using f As frmImport = ImportWindow()
            Actor = Sub(w)
                        If TypeOf w Is frmShowPlace Then PickP1(w) : Return
                        Assert.Equal(2, CType(C(w, "trv2"), TreeView).Nodes.Count)
                        Call_(w, "MenuItem3_Click", w, EventArgs.Empty)
                    End Sub
            CType(C(f, "MenuItem12"), ToolStripMenuItem).PerformClick()
        End Using
        AssertImported()
    End Sub

    ' Окно сравнения устройств: "Удалить устройства" (A отмечено в дереве места) и "Удалить
    ' отсутствующие в импорте" (B) удаляют люди плана и истории обслуживания и работы этих
    ' устройств, а строки устройства C другого места остаются.
    <Fact>
    Public Sub CompareDevice_DeletesServiceRowsOfDeletedDevicesOnly()
        AddPrinterType()
        AddServicedPrinter("A", "P1", "xxx")
        AddServicedPrinter("B", "P1", "xxx")
        AddServicedPrinter("C", "xxx", "D1")
        Using f As frmImport = ImportWindow()
            Actor = Sub(w)
                        If TypeOf w Is frmShowPlace Then PickP1(w) : Return
                        ' Вопросы "удалить?" отвечает второй таймер: первый занят этим вызовом.
                        Dim t2 As New Timer With {.Interval = 30}
                        AddHandler t2.Tick, AddressOf Tm_Tick
                        t2.Start()
                        CType(C(w, "trv"), TreeView).Nodes.Cast(Of TreeNode).Single(Function(n) CStr(n.Tag) = "A").Checked = True
                        Call_(w, "MenuItem1_Click", w, EventArgs.Empty)
                        Call_(w, "MenuItem4_Click", w, EventArgs.Empty)
                        t2.Dispose()
                    End Sub
            CType(C(f, "MenuItem12"), ToolStripMenuItem).PerformClick()
        End Using
        Assert.Equal(1L, Devices("fldKodDevice in ('A', 'B', 'C')"))
        Assert.Equal("PPC", Db("select fldKodPlanServicePeople from tblPlanServicePeople"))
        Assert.Equal(1L, CLng(Db("select count(*) from tblPlanServicePeople")))
        Assert.Equal("HPC", Db("select fldKodHistoryServicePeople from tblHistoryServicePeople"))
        Assert.Equal(1L, CLng(Db("select count(*) from tblHistoryServicePeople")))
        Assert.Equal(0L, CLng(Db("select count(*) from tblWorks where fldKodWorks='WB'")))
        Assert.Equal(1L, CLng(Db("select count(*) from tblWorks where fldKodWorks='WC'")))
    End Sub

    Private Shared Function Flat(ByVal nodes As TreeNodeCollection) As IEnumerable(Of TreeNode)
        Return nodes.Cast(Of TreeNode).SelectMany(Function(n) {n}.Concat(Flat(n.Nodes)))
    End Function

    ' Общий импорт по отметкам окна, запуск кнопкой старта (поток job) до его конца.
    Private Sub RunGeneral(ByVal add As Boolean, ByVal del As Boolean, Optional ByVal prog As Boolean = False)
        Using f As New frmImportMag
            f.Show()
            C(f, "CheckBox1").Checked = True : C(f, "CheckBox2").Checked = False
            C(f, "CheckBox3").Checked = True : C(f, "CheckBox8").Checked = prog : C(f, "CheckBox9").Checked = prog
            C(f, "CheckBox4").Checked = add : C(f, "CheckBox15").Checked = True
            C(f, "CheckBox5").Checked = del : C(f, "CheckBox16").Checked = True
            Press(f, "Button1")
            Dim b As Button = C(f, "Button1")
            Do
                Application.DoEvents()
            Loop Until b.Enabled
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub GeneralImport_NewDevicesAdded_AndJournaled()
        MakeFormat()
        RunGeneral(True, False)
        Assert.Equal(2L, Devices("fldKodPlace='P1' and fldKodPeople='xxx'"))
        Assert.Equal(1L, CLng(Db("select count(*) from tblImportMag where fldKodMgEvent='00003' and fldDo<>0 and fldKodPlace='P1'")))
        Assert.Equal(2L, CLng(Db("select count(*) from tblImportDevProg where fldDev<>0 and fldImp<>0")))
        ' Журнал импорта (окно периода, по сегодня).
        Using p As New frmPeriodImpMag
            p.Show()
            Press(p, "Button4")
            Dim m As frmMagazineImport = Application.OpenForms.OfType(Of frmMagazineImport).Single
            Dim l As ListView = C(m, "lsv1")
            Assert.Contains(l.Items.Cast(Of ListViewItem), Function(i) i.SubItems(5).Text = "Добавлены" AndAlso i.SubItems(3).Text.Contains("Место 1"))
            m.Close()
            p.Close()
        End Using
    End Sub

    ' Без "Добавлять" новые только отмечаются; отсутствующие в файле удаляются, а устройство с
    ' расходом материалов переносится на склад удаления.
    <Fact>
    Public Sub GeneralImport_MarkOnly_DeletesMissing_MovesOneWithOutlay()
        MakeFormat()
        AddPrinterType()
        For Each k As String In {"A", "B"}
            Db("insert into tblDevice (fldKodDevice, fldKodDevice1, fldKodPlace, fldKodPeople, fldKodDepot, fldKodType, fldKodModel, fldKodState, fldSerNom, fldInvNom, fldRas, fldKompl, fldHistoryMove) values ('" & k & "', 'xxx', 'P1', 'xxx', 'xxx', 'TP', 'MP', 'ST1', '" & k & "', '" & k & "', 0, 0, 0)")
        Next
        Db("insert into tblMotionOutlay (fldKodMotion, fldKodDevice) values ('MO1', 'B')")
        PDepotDeviceDelete = "D1"
        RunGeneral(False, True)
        Assert.Equal(0L, Devices("fldKodPlace='P1'"))
        Assert.Equal(0L, Devices("fldKodDevice='A'"))
        Assert.Equal(1L, Devices("fldKodDevice='B' and fldKodDepot='D1' and fldKodPlace='xxx'"))
        Assert.Equal(1L, CLng(Db("select count(*) from tblImportMag where fldKodMgEvent='00003' and fldDo=0")))
        Assert.Equal(1L, CLng(Db("select count(*) from tblImportMag where fldKodMgEvent='00004' and fldDo<>0")))
    End Sub

    ' Удаление отсутствующего в файле устройства убирает его плановое и проведённое обслуживание
    ' (исполнители, работы) и не трогает обслуживание устройства на складе.
    <Fact>
    Public Sub GeneralImport_DeletesMissing_RemovesOnlyItsServiceRows()
        MakeFormat()
        AddPrinterType()
        AddServicedPrinter("A", "P1", "xxx")
        AddServicedPrinter("C", "xxx", "D1")
        PDepotDeviceDelete = "D1"
        RunGeneral(False, True)
        Assert.Equal(0L, Devices("fldKodDevice='A'"))
        Assert.Equal(1L, Devices("fldKodDevice='C'"))
        For Each k As String In {"A", "C"}
            Dim n As Long = If(k = "A", 0L, 1L)
            Assert.Equal(n, CLng(Db("select count(*) from tblPlanService where fldKodPlan=?", "P" & k)))
            Assert.Equal(n, CLng(Db("select count(*) from tblPlanServicePeople where fldKodPlanServicePeople=?", "PP" & k)))
            Assert.Equal(n, CLng(Db("select count(*) from tblHistoryService where fldKodHistory=?", "H" & k)))
            Assert.Equal(n, CLng(Db("select count(*) from tblHistoryServicePeople where fldKodHistoryServicePeople=?", "HP" & k)))
            Assert.Equal(n, CLng(Db("select count(*) from tblWorks where fldKodWorks=?", "W" & k)))
        Next
    End Sub

    ' Правило события (Настройка поиска событий) и поиск по нему в файлах .cfk (Поиск событий):
    ' правило раздела Monitor находит строку своего раздела и не берёт ту же строку другого раздела.
    <Fact>
    Public Sub SeekEvent_RuleOfSectionMatchesItsLinesOnly()
        Using f As New frmSetEvent
            f.Show()
            Press(f, "btnAdd")
            C(f, "tName").Text = "Снимки" : C(f, "tRasd1").Text = "-" : C(f, "tf").Text = "cfk"
            Press(f, "btnOk")
            Press(f, "btn_Add")
            C(f, "t_Name").Text = "Монитор" : C(f, "t_Gr").Text = Hdr("Monitor") : C(f, "t_Par").Text = "Name"
            C(f, "t_Razd").Text = "=" : C(f, "t_T").Text = "=" : C(f, "t_V").Text = "Samsung"
            Press(f, "btn_OK")
            CType(C(f, "lsv2"), ListView).Items(0).Checked = True
            f.Close()
        End Using
        File.AppendAllText(Path.Combine(Cfk_dir, "pc1.cfk"), Hdr("Processor") & vbCrLf & "Name = Samsung Exynos" & vbCrLf)
        Using f As New frmSeekEvent
            f.Show()
            Press(f, "Button1")
            Dim l As ListView = C(f, "lsv1")
            Assert.Equal(1, l.Items.Count)
            Assert.EndsWith("pc1.cfk", l.Items(0).SubItems(1).Text)
            Assert.Equal("Samsung 710N", l.Items(0).SubItems(2).Text.Trim)
            f.Close()
        End Using
    End Sub

    ' pc1.cfk кончается разделом программ с двумя программами.
    Private Sub EndWithPrograms()
        File.AppendAllText(Path.Combine(Cfk_dir, "pc1.cfk"), Hdr("Product") & vbCrLf & vbCrLf & "Name = 7-Zip 4.57" & vbCrLf & "Version = 4.57" & vbCrLf & vbCrLf & "Name = Skype 3.8" & vbCrLf)
    End Sub

    Private Sub AssertProgramsOnP1()
        Assert.Equal(2L, CLng(Db("select count(*) from tblProgramms where fldKodPlace='P1'")))
        Assert.Equal(1L, CLng(Db("select count(*) from tblProgramms where fldKodPlace='P1' and fldKodProgramm=(select fldKodProgramm from tblSprProgramms where fldNameProg='Skype 3.8')")))
    End Sub

    ' Кнопка "Импорт данных" карточки рабочего места: файл импорта карточки сразу импортируется на
    ' это место (с последней программой файла), окно импорта закрывается само.
    <Fact>
    Public Sub PlaceCard_ImportButton_ImportsItsFile_WithLastProgram()
        MakeFormat()
        EndWithPrograms()
        Db("update tblSprPlace set fldE=True, fldKodDomain='xxx' where fldKodPlace='P1'")
        PublicEnablePeople = True : PublicEnablePlace = True : PublicEnableDepot = True : PublicEnableTree = False : StrKodOrder = "xxx"
        Using p As New frmSprPeopleNew
            p.Show()
            Dim trv As TreeView = C(p, "trv1")
            trv.SelectedNode = Flat(trv.Nodes).First(Function(n) CStr(n.Tag) = "P1" AndAlso n.Level = 3)
            ' Окно импорта работает само: ждём, пока его таймер отработает.
            Actor = Sub(w)
                        Dim till As Date = Now.AddSeconds(30)
                        Do While CType(C(w, "Timer1"), Timer).Enabled AndAlso Now < till
                            Application.DoEvents()
                        Loop
                    End Sub
            Press(p, "Button27")
            p.Close()
        End Using
        AssertImported()
        AssertProgramsOnP1()
    End Sub

    ' Общий импорт файла, который кончается разделом программ: добавлены обе программы.
    <Fact>
    Public Sub GeneralImport_FileEndingInPrograms_AddsLastProgram()
        MakeFormat()
        EndWithPrograms()
        RunGeneral(False, False, True)
        AssertProgramsOnP1()
    End Sub

    ' Журнал импорта, очистка по фильтру "Не найдены программы.": удалены строки события и их
    ' программы импорта, строка другого события остаётся.
    <Fact>
    Public Sub ImportJournal_ClearByFilter_DeletesFilteredLinesOnly()
        For Each k As String In {"M1", "M2", "M3"}
            Db("insert into tblImportMag (fldKodImportMag, fldChange, fldDo, fldKodMgEvent, fldKodPeople, fldKodPlace, fldMgMessage, fldOperator, fldUser) values (?, ?, 0, '00006', 'xxx', 'P1', ?, 'test', 'Admin')", k, Now, If(k = "M3", "Программы совпадают.", "Не найдены программы."))
            Db("insert into tblImportDevProg (fldKodImportDevProg, fldKodImportMag, fldDev, fldImp, fldNameProgI) values (?, ?, 0, 0, 'p')", "D" & k, k)
        Next
        Using p As New frmPeriodImpMag
            p.Show()
            CType(C(p, "trv2"), TreeView).Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "Не найдены программы.").Checked = True
            Press(p, "Button4")
            Dim m As frmMagazineImport = Application.OpenForms.OfType(Of frmMagazineImport).Single
            Press(m, "Button4")
            m.Close()
            p.Close()
        End Using
        Assert.Equal(1L, CLng(Db("select count(*) from tblImportMag")))
        Assert.Equal("M3", Db("select fldKodImportMag from tblImportMag"))
        Assert.Equal("DM3", Db("select fldKodImportDevProg from tblImportDevProg where fldKodImportMag='M3'"))
        Assert.Equal(1L, CLng(Db("select count(*) from tblImportDevProg")))
    End Sub

    ' "Сравнение программ - Рабочее место" для места с программами: окно перечисляет программы
    ' импорта, установленные, не найденные и отсутствующие в импорте; "Добавить не найденные"
    ' пишет не найденные на место.
    <Fact>
    Public Sub CompareProg_ListsProgramsOfPlace_AddsNotFound()
        MakeFormat()
        File.AppendAllText(Path.Combine(Cfk_dir, "pc1.cfk"), Hdr("Product") & vbCrLf & "Name = 7-Zip" & vbCrLf & "Name = Firefox" & vbCrLf & Hdr("Changes") & vbCrLf)
        Db("insert into tblSprCorp (fldKodCorp, fldName, fldNote, fldOperator, fldWWW) values ('C1', 'Igor Pavlov', '', 'test', '')")
        For Each k As String In {"7-Zip", "Old Tool"}
            Db("insert into tblSprProgramms (fldKodProgramm, fldNameProg, fldKodCorp, fldCorp, fldKey, fldNote, fldOperator, fldKodTypeProgram) values (?, ?, 'C1', '', '', '', 'test', 'xxx')", k, k)
            Db("insert into tblProgramms (fldKodProg, fldKodProgramm, fldKodPlace, fldKodPeople, fldDateSetup, fldNote, fldOperator) values (?, ?, 'P1', 'xxx', ?, '', 'test')", k, k, Today)
        Next
        Using f As frmImport = Parse("Снимок", "pc1.cfk")
            Dim shown As String = ""
            Actor = Sub(w)
                        If TypeOf w Is frmShowPlace Then PickP1(w) : Return
                        For Each n As String In {"lsv1", "trv1", "trv2", "trv3"}
                            Dim l As IEnumerable(Of String) = If(n = "lsv1", CType(C(w, n), ListView).Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(1).Text & "/" & i.SubItems(2).Text), CType(C(w, n), TreeView).Nodes.Cast(Of TreeNode).Select(Function(t) t.Text))
                            shown &= n & ":" & String.Join(",", l) & " "
                        Next
                        ' Вопрос "дополнить?" отвечает второй таймер: первый занят этим вызовом.
                        Dim t2 As New Timer With {.Interval = 30}
                        AddHandler t2.Tick, AddressOf Tm_Tick
                        t2.Start()
                        Call_(w, "MenuItem2_Click", w, EventArgs.Empty)
                        t2.Dispose()
                    End Sub
            CType(C(f, "MenuItem9"), ToolStripMenuItem).PerformClick()
            Assert.Equal("lsv1:7-Zip/Igor Pavlov,Old Tool/Igor Pavlov trv1:7-Zip,Firefox trv2:Firefox trv3:Old Tool ", shown)
        End Using
        Assert.Equal(3L, CLng(Db("select count(*) from tblProgramms where fldKodPlace='P1'")))
        Assert.Equal(1L, CLng(Db("select count(*) from tblProgramms, tblSprProgramms where tblProgramms.fldKodProgramm=tblSprProgramms.fldKodProgramm and fldKodPlace='P1' and fldNameProg='Firefox'")))
    End Sub

    ' Ёмкость с десятичной точкой ("Size = 1.5") импорт .cfk записывает в модель как 1.5, а не 15.
    <Fact>
    Public Sub CfkImport_CapacityWithDecimalPoint_StoredAsIs()
        DiskFormat(Sub(f)
                       Par(f, 1, "Name", "")
                       Par(f, 10, "Size", "")
                   End Sub)
        File.WriteAllText(Path.Combine(Cfk_dir, "pc1.dsk"), Hdr("DiskDrive") & vbCrLf & vbCrLf & "Name = HDD 1" & vbCrLf & "Size = 1.5" & vbCrLf & vbCrLf & Hdr("Changes") & vbCrLf)
        Using f As frmImport = Parse("Диски", "pc1.dsk")
            Actor = AddressOf PickP1
            CType(C(f, "MenuItem3"), ToolStripMenuItem).PerformClick()
        End Using
        Assert.Equal(1.5, CDbl(Db("select fldCapacity from tblSprModel where fldNameModel='HDD 1'")))
    End Sub

    ' Правило со столбцом начала дальше конца строки пропускается само, а следующие за ним правила
    ' раздела по-прежнему разбирают строку: "Name = HDD 1" короче столбца 40 правила SerialNumber.
    <Fact>
    Public Sub CfkImport_RuleColumnPastShortLine_OtherRulesStillRead()
        DiskFormat(Sub(f)
                       C(f, "t_Column").Text = "40"
                       Par(f, 2, "SerialNumber", "")
                       ' Правила раздела читаются по коду (время заведения до секунды): SerialNumber раньше Name.
                       Threading.Thread.Sleep(1100)
                       C(f, "t_Column").Text = "0"
                       Par(f, 1, "Name", "")
                   End Sub)
        File.WriteAllText(Path.Combine(Cfk_dir, "pc1.dsk"), Hdr("DiskDrive") & vbCrLf & vbCrLf & "Name = HDD 1" & vbCrLf & vbCrLf & Hdr("Changes") & vbCrLf)
        Using f As frmImport = Parse("Диски", "pc1.dsk")
            Assert.Equal({"Диск ( HDD 1 )"}, Flat(CType(C(f, "trv"), TreeView).Nodes).Select(Function(n) n.Text))
        End Using
    End Sub

    ' Правило с дополнительным признаком "Disk" и "Exact coincidence" не берёт строку без признака,
    ' даже когда в ней на месте длины признака стоит пробел ("Name = HDD 1").
    <Fact>
    Public Sub CfkImport_RuleWithExactMarker_SkipsLineWithoutMarker()
        DiskFormat(Sub(f)
                       Par(f, 2, "SerialNumber", "")
                       C(f, "txt_add").Text = "Disk" : C(f, "cT1").Checked = True
                       Par(f, 1, "Name", "")
                   End Sub)
        File.WriteAllText(Path.Combine(Cfk_dir, "pc1.dsk"), Hdr("DiskDrive") & vbCrLf & vbCrLf & "Name = HDD 1" & vbCrLf & "SerialNumber = S-1" & vbCrLf & vbCrLf & Hdr("Changes") & vbCrLf)
        Using f As frmImport = Parse("Диски", "pc1.dsk")
            Assert.Equal({"Диск ( ? )"}, Flat(CType(C(f, "trv"), TreeView).Nodes).Select(Function(n) n.Text))
        End Using
    End Sub
End Class
