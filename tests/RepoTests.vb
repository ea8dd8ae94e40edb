Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms
Imports Mono.Data.Sqlite
Imports KeeperLite

' Окна отчётов меню Печать (repo_Sele*): выборка окна (его fill_ds) по данным теста и его условиям,
' её просмотр (frmShowSele), период окна по умолчанию (frmSavePeriod).
' Нужны LANG=en_US.UTF-8 и DISPLAY (Xvfb).
<Collection("Module_Main")>
Public Class RepoTests

    ' Справочники и устройства: d1 на рабочем месте P1, d2 у сотрудника R1, d3 на складе D.
    Private Const Base As String = _
        "insert into tblSprType (fldKodType, fldNameType) values ('T','Принтер');" & _
        "insert into tblSprModel (fldKodModel, fldNameModel) values ('M','LJ');" & _
        "insert into tblSprFirm (fldKodFirm, fldName) values ('F','Фирма');" & _
        "insert into tblSprShop (fldKodShop, fldKodFirm, fldName) values ('H','F','Цех');" & _
        "insert into tblSite (fldKodSite, fldKodShop, fldNameSite) values ('S','H','Отдел');" & _
        "insert into tblSprPlace (fldKodPlace, fldKodSite, fldName, fldRoom) values ('P1','S','Место 1','101');" & _
        "insert into tblSprPeople (fldKodPeople, fldKodSite, fldFio, fldDol) values ('R1','S','Иванов','инженер');" & _
        "insert into tblSprDepot (fldKodDepot, fldName) values ('D','Склад');" & _
        "insert into tblDevice (fldKodDevice, fldKodType, fldKodModel, fldInvNom, fldDatePost, fldDatePlacing, fldPrice, fldKodPlace, fldKodPeople, fldKodDepot) values " & _
        "('d1','T','M','I1','2024-01-05 00:00:00','2024-01-10 00:00:00',100,'P1','xxx','xxx'), " & _
        "('d2','T','M','I2','2024-03-01 00:00:00','2024-03-10 00:00:00',200,'xxx','R1','xxx'), " & _
        "('d3','T','M','I3','2023-11-01 00:00:00','2023-12-01 00:00:00',50,'xxx','xxx','D');"

    ' Расходные материалы: поступление 05.01.2024 (10 шт.), расход 20.01.2024 (3 шт.) и 01.12.2023 (1 шт.).
    Private Const Outlay As String = _
        "insert into tblTypeOutlay (fldKodTypeOutlay, fldNameTypeOutlay) values ('O','Картридж');" & _
        "insert into tblModelOutlay (fldKodModelOutlay, fldNameModelOutlay) values ('OM','Q2612');" & _
        "insert into tblSprSupplier (fldKodSupplier, fldName) values ('U','Поставщик');" & _
        "insert into tblArrivalOutlay (fldKodArrivalOutlay, fldKodTypeOutlay, fldKodModelOutlay, fldKodSupplier, fldDate, fldQuantity, fldSum) " & _
        "values ('A','O','OM','U','2024-01-05 00:00:00',10,50);" & _
        "insert into tblMotionOutlay (fldKodMotion, fldKodArrivalOutlay, fldDateMotion, fldQMotion, fldSMotion) values " & _
        "('m1','A','2024-01-20 00:00:00',3,15), ('m2','A','2023-12-01 00:00:00',1,5);"

    ' Новая база (файл SQLite за заменой OleDb) со всеми таблицами database.xml и данными теста; S_Con на неё.
    ' Папка исходников KeeperLite (database.xml, XLT) рядом с папкой тестов.
    Private Shared Function Src(<CallerFilePath> Optional ByVal f As String = "") As String
        ' Builds the path from the source file's folder that CallerFilePath supplies, not from the
        ' folder the tests run in, going one level up and into KeeperLite/src; callers leave the
        ' argument out so that path is filled in.
        Return Path.Combine(Path.GetDirectoryName(f), "..", "KeeperLite", "src")
    End Function

    ''' <summary>
    ''' Creates a new SQLite file per call with one table for each table named in database.xml, then
    ''' runs the test's inserts in the same command, so every test starts from its own rows and sees
    ''' no other test's data.
    ''' </summary>
    Private Shared Sub Db(ByVal sql As String)
        Dim x As New Xml.XmlDocument
        x.Load(Path.Combine(Src(), "database.xml"))
        Dim t As New Dictionary(Of String, List(Of String))
        ' Columns whose DATA_TYPE is PrimaryKey are skipped, so they never appear in the created
        ' tables.
        For Each c As Xml.XmlElement In x.SelectNodes("/Root/Column[@DATA_TYPE!='PrimaryKey']")
            ' A table's list is created on its first column; later columns of the same TABLE_NAME
            ' are appended in document order.
            If Not t.ContainsKey(c.GetAttribute("TABLE_NAME")) Then t(c.GetAttribute("TABLE_NAME")) = New List(Of String)
            t(c.GetAttribute("TABLE_NAME")).Add(c.GetAttribute("COLUMN_NAME") & " " & c.GetAttribute("DATA_TYPE"))
        Next
        ' For example, columns A of type X and B of type Y in table T give "create table T (A X, B
        ' Y);", and all tables are joined into one string.
        Dim ddl As String = String.Join("", t.Select(Function(p) "create table " & p.Key & " (" & String.Join(", ", p.Value) & ");"))
        ' The GUID in "N" form is 32 hex digits, which keeps each test's file name distinct;
        ' Cur_Dir is replaced on every call.
        Module_Main.Cur_Dir = Path.Combine(Path.GetTempPath(), "hrepo_" & Guid.NewGuid.ToString("N") & ".mdb")
        Using c As New SqliteConnection("Data Source=" & Module_Main.Cur_Dir)
            c.Open()
            ' The schema text comes before the test's SQL, so the tables exist when the inserts
            ' run; an insert into a table not in database.xml fails here.
            Using cmd As New SqliteCommand(ddl & sql, c)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        ' set_Con is called only after Cur_Dir points at the new file; ScanTests sets up its
        ' connection in the same two steps.
        Module_Main.TypeOfVersion = "0"
        Module_Main.set_Con()
    End Sub

    ''' <summary>
    ''' Reads a form member by name, public or not, as a property; an unknown name makes GetProperty
    ''' return Nothing and the call throw.
    ''' </summary>
    Private Shared Function Ctl(ByVal f As Form, ByVal name As String) As Object
        Return f.GetType().GetProperty(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(f, Nothing)
    End Function

    ' Период окна: начало d1 (Nothing - без начала), конец d2.
    Private Shared Sub Per(ByVal f As Form, ByVal d1 As Date?, ByVal d2 As Date)
        Dim p1 As DateTimePicker = Ctl(f, "D1")
        ' In a single-line If, both statements after Then run when d1 has a value; an unchecked D1
        ' stands for a period with no start, which DevicePrice and OutlayRas use.
        If d1.HasValue Then p1.Value = d1.Value : p1.Checked = True Else p1.Checked = False
        ' The end date is always set, at midnight of the given day; whether that day counts is up
        ' to the form, as the DeviceUst and HistoryService tests check.
        CType(Ctl(f, "D2"), DateTimePicker).Value = d2
    End Sub

    ' Выборка окна (его fill_ds): таблица nt его набора.
    Private Shared Function Rows(ByVal f As Form, ByVal nt As String) As DataTable
        Dim t As Type = f.GetType()
        ' Every call runs fill_ds again, so a filter changed between calls (DeviceMol, CostOutlay)
        ' gives a fresh selection.
        t.GetMethod("fill_ds", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, Nothing)
        ' The table comes from the form's non-public ds field; a name not in the set gives
        ' Nothing.
        Return CType(t.GetField("ds", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), DataSet).Tables(nt)
    End Function

    Private Shared Function Col(ByVal t As DataTable, ByVal c As String) As String
        ' Values are joined with commas in row order and DBNull becomes an empty string; an empty
        ' table gives "". Rows I1 and I3 give "I1,I3".
        Return String.Join(",", t.Rows.Cast(Of DataRow).Select(Function(r) Convert.ToString(r(c))))
    End Function

    ' ---- Устройства: рабочее место, сотрудник, номера, установки, стоимость ----

    <Fact>
    Public Sub Place_DevicesOfPickedPlaceAndHead()
        Db(Base)
        Module_Main.strKodPlace = "P1"
        Using f As New repo_SelePlace
            Module_Main.strKodPlace = "xxx" ' окно держит код, взятый при создании
            ' Only d1 has place P1 in Base, so one inventory number; the second Rows call refills
            ' and reads the place table of the same selection.
            Assert.Equal("I1", Col(Rows(f, "tblDevice"), "fldInvNom"))
            Assert.Equal("Место 1", Col(Rows(f, "tblSprPlace"), "fldName"))
        End Using
    End Sub

    <Fact>
    Public Sub People_DevicesOfPickedEmployee()
        Db(Base)
        Module_Main.strKodPeople = "R1"
        Using f As New repo_SelePeople
            ' d2 is the only device whose employee is R1.
            Assert.Equal("I2", Col(Rows(f, "tblDevice"), "fldInvNom"))
            Assert.Equal("инженер", Col(Rows(f, "tblSprPeople"), "fldDol"))
        End Using
    End Sub

    ' Модальное окно типа T, когда оно откроется, получает действие act и закрывается.
    Private Shared Sub OnDialog(Of T As Form)(ByVal act As Action(Of T))
        ' The Windows Forms timer ticks on the UI thread, and the modal dialog's message loop
        ' keeps pumping, so the handler runs while PerformClick is still waiting. It must be
        ' started before the click because the click does not return until the dialog closes.
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                ' The ToList snapshot lets Close run while OpenForms is being
                                ' walked; the timer stops only once a form of type T is found.
                                For Each w As T In Application.OpenForms.OfType(Of T).ToList
                                    tm.Stop() : act(w) : w.Close()
                                Next
                            End Sub
        tm.Start()
    End Sub

    ' "Показать данные": выборка в frmShowSele, пустые (NULL) поля LEFT JOIN - пустые ячейки.
    <Fact>
    Public Sub InvSer_AllDevicesWithWhereTheyStand()
        Db(Base)
        ' pProgress is given a progress bar hosted in a ToolStrip before the window runs; the test
        ' does not read it.
        Dim bar As New ToolStrip : Module_Main.pProgress = New ToolStripProgressBar : bar.Items.Add(Module_Main.pProgress)
        Dim shown As New List(Of String)
        Using f As New repo_SeleInvSer
            OnDialog(Of frmShowSele)(Sub(w)
                                         For Each i As ListViewItem In w.lsv1.Items
                                             ' Sub-items 2, 9, 10 and 11 hold the inventory number
                                             ' and the place, employee and depot names, as the
                                             ' expected strings show.
                                             shown.Add(i.SubItems(2).Text & "|" & i.SubItems(9).Text & "|" & i.SubItems(10).Text & "|" & i.SubItems(11).Text)
                                         Next
                                     End Sub)
            CType(Ctl(f, "MenuItem2"), ToolStripMenuItem).PerformClick()
        End Using
        ' d1 has only place P1, d2 only employee R1, d3 only depot D, so each row fills one of the
        ' three name cells.
        Assert.Equal(New String() {"I1|Место 1||", "I2||Иванов|", "I3|||Склад"}, shown.ToArray)
    End Sub

    ' Помощь > Период по умолчанию (frmSavePeriod): окно отчёта открывается с сохранённым периодом.
    <Fact>
    Public Sub DefaultPeriod_ReportWindowOpensWithSavedPeriod()
        Using m As New frmMain
            OnDialog(Of frmSavePeriod)(Sub(w)
                                           w.RadioButton4.Checked = True
                                           w.dtp1.Value = New Date(2024, 2, 1) : w.dtp2.Value = New Date(2024, 2, 29)
                                           w.btnOK.PerformClick()
                                       End Sub)
            ' MenuItem91 opens frmSavePeriod modally; the handler picks RadioButton4, the February
            ' dates and OK before the menu click returns.
            m.MenuItem91.PerformClick()
            m.MenuItem52.PerformClick() ' Печать > Затраты по устройствам
            ' Single throws unless exactly one repo_SeleCosts is owned by the main window.
            Dim f As repo_SeleCosts = m.OwnedForms.OfType(Of repo_SeleCosts).Single
            Assert.Equal(New Date(2024, 2, 1), f.D1.Value.Date)
            Assert.True(f.D1.Checked)
            Assert.Equal(New Date(2024, 2, 29), f.D2.Value.Date)
            ' The stored start is compared as a short date string, so the thread culture set by
            ' LANG decides its format.
            Assert.Equal(f.D1.Value.ToShortDateString, GetSetting(Module_Main.MyName, Module_Main.MySection, Module_Main.name164))
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub DeviceUst_PlacedInPeriodEndDayIncluded()
        Db(Base)
        Using f As New repo_SeleDeviceUst
            ' d1 was placed at 2024-01-10 00:00, the end day itself, so it is listed only if the
            ' end day counts; d2 (March) and d3 (December 2023) are outside.
            Per(f, New Date(2024, 1, 1), New Date(2024, 1, 10))
            Assert.Equal("I1", Col(Rows(f, "tblDevice"), "fldInvNom"))
        End Using
    End Sub

    <Fact>
    Public Sub DevicePrice_ReceivedUpToDateWithoutStart()
        Db(Base)
        Using f As New repo_SeleDevicePrice
            ' With no start, d1 (received 2024-01-05) and d3 (2023-11-01) are before 2024-02-01;
            ' d2, received 2024-03-01, is after.
            Per(f, Nothing, New Date(2024, 2, 1))
            Assert.Equal("I1,I3", Col(Rows(f, "tblDevice"), "fldInvNom"))
        End Using
    End Sub

    ' ---- Устройства по сотрудникам: материально ответственные, сопровождение ----

    <Fact>
    Public Sub DeviceMol_AllOrPickedResponsible()
        Db(Base & "insert into tblDeviceMolPeople (fldKodDeviceMolPeople, fldKodDevice, fldKodPeopleM) values ('k','d1','R1');")
        Using f As New repo_SeleDeviceMol
            ' With no employee in TxtPeople, every responsible link is listed; here the only one
            ' is d1 to R1.
            Assert.Equal("Иванов", Col(Rows(f, "tblDevice"), "fldFio"))
            ' The filter is read from the text box's Tag, not its Text; no employee R2 exists, so
            ' the refill gives no rows.
            CType(Ctl(f, "TxtPeople"), TextBox).Tag = "R2"
            Assert.Equal(0, Rows(f, "tblDevice").Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub List_DevicesOfPickedServingEmployee()
        Db(Base & "insert into tblDeviceServicePeople (fldKodDeviceServicePeople, fldKodDevice, fldKodPeopleV) values ('k','d2','R1');")
        Using f As New repo_SeleList
            ' The only service link is d2 to R1.
            CType(Ctl(f, "TxtPeople"), TextBox).Tag = "R1"
            Assert.Equal("I2", Col(Rows(f, "tblDevice"), "fldInvNom"))
        End Using
    End Sub

    ' ---- Перемещения: история (дата размещения) и перемещения (дата перемещения) ----

    Private Const Moves As String = _
        "insert into tblHistoryMove (fldKodMove, fldKodDevice, fldKodPlace, fldKodPeople, fldKodDepot, fldDatePlacing, fldDatePlacing1) values " & _
        "('h1','d1','P1','xxx','xxx','2023-05-01 00:00:00','2024-01-10 00:00:00'), ('h2','d2','xxx','xxx','D','2024-02-01 00:00:00','2024-03-10 00:00:00');"

    <Fact>
    Public Sub Move1_HistoryByDateOfPlacing()
        Db(Base & Moves)
        Using f As New repo_SeleMove1
            ' This window filters on fldDatePlacing: h1 (2023-05-01) is outside 2024, h2
            ' (2024-02-01) is inside, and its depot D joins to Склад.
            Per(f, New Date(2024, 1, 1), New Date(2024, 12, 31))
            Dim t As DataTable = Rows(f, "tblHistoryMove")
            Assert.Equal("I2", Col(t, "fldInvNom"))
            Assert.Equal("Склад", Col(t, "fldNameDepot"))
        End Using
    End Sub

    <Fact>
    Public Sub Move_MovesByDateOfMove()
        Db(Base & Moves)
        Using f As New repo_SeleMove
            ' This window filters on fldDatePlacing1: h1 (2024-01-10) falls in January, h2
            ' (2024-03-10) does not.
            Per(f, New Date(2024, 1, 1), New Date(2024, 1, 31))
            Dim t As DataTable = Rows(f, "tblHistoryMove")
            Assert.Equal("I1", Col(t, "fldInvNom"))
            Assert.Equal("Место 1", Col(t, "fldNamePlace"))
        End Using
    End Sub

    ' ---- Затраты по устройствам (работы) ----

    <Fact>
    Public Sub Costs_WorksInPeriod()
        Db(Base & "insert into tblSprService (fldKodService, fldNameService) values ('V','Ремонт');" & _
           "insert into tblHistoryService (fldKodHistory, fldKodDevice, fldKodService, fldD1, fldPrice) values " & _
           "('w1','d1','V','2024-01-15 00:00:00',500), ('w2','d1','V','2023-01-15 00:00:00',300);")
        Using f As New repo_SeleCosts
            ' w1 (2024-01-15, price 500) is inside the year; w2 from 2023 is left out.
            Per(f, New Date(2024, 1, 1), New Date(2024, 12, 31))
            Assert.Equal("500", Col(Rows(f, "tblHistoryService"), "fldPrice"))
        End Using
    End Sub

    ' История обслуживания: работа, оконченная в последний день периода, входит; оконченная 16.03 в 00:00 - нет.
    <Fact>
    Public Sub HistoryService_WorksEndedByLastDayOfPeriod()
        Db(Base & "insert into tblSprService (fldKodService, fldNameService) values ('V','Ремонт');" & _
           "insert into tblSprSupplier (fldKodSupplier, fldName) values ('U','Сервис');" & _
           "insert into tblHistoryService (fldKodHistory, fldKodPlace, fldKodPeople, fldKodDevice, fldKodService, fldKodSupplier, fldD1, fldD2) values " & _
           "('w1','P1','xxx','xxx','V','U','2024-03-10 00:00:00','2024-03-15 17:30:00'), ('w2','P1','xxx','xxx','V','U','2024-03-10 00:00:00','2024-03-16 00:00:00');")
        Using f As New repo_SeleHistoryService
            ' The end is passed as 2024-03-15 00:00, yet w1 ending at 17:30 that day must be
            ' included, so the comparison has to cover the whole last day while excluding w2 at
            ' 2024-03-16 00:00.
            Per(f, New Date(2024, 3, 1), New Date(2024, 3, 15))
            Assert.Equal("w1", Col(Rows(f, "tblHistoryService"), "fldKodHistory"))
        End Using
    End Sub

    ' ---- Расходные материалы: поступление и расход, расход, затраты ----

    <Fact>
    Public Sub Outlay_ArrivalAndExpenseInPeriod()
        Db(Outlay)
        Using f As New repo_SeleOutlay
            ' The arrival of 10 (2024-01-05) and motion m1 of 3 (2024-01-20) fall in January; m2
            ' (2023-12-01) does not.
            Per(f, New Date(2024, 1, 1), New Date(2024, 1, 31))
            Dim t As DataTable = Rows(f, "tblOutlay")
            Assert.Equal("10,0", Col(t, "fldIn"))
            Assert.Equal("0,3", Col(t, "fldOut"))
        End Using
    End Sub

    <Fact>
    Public Sub OutlayRas_ExpenseSummedPerModel()
        Db(Outlay)
        Using f As New repo_SeleOutlayRas
            ' With no start, both motions precede 2024-01-31, so model OM sums 3 + 1 = 4.
            Per(f, Nothing, New Date(2024, 1, 31))
            Assert.Equal("4", Col(Rows(f, "tblMotionOutlay"), "fldQ"))
        End Using
    End Sub

    <Fact>
    Public Sub CostOutlay_ArrivalsInPeriod()
        Db(Outlay)
        Using f As New repo_SeleCostOutlay
            ' The only arrival is 2024-01-05, so February gives no rows; the same window, refilled
            ' for January, joins its supplier name.
            Per(f, New Date(2024, 2, 1), New Date(2024, 2, 28))
            Assert.Equal(0, Rows(f, "tblArrivalOutlay").Rows.Count)
            Per(f, New Date(2024, 1, 1), New Date(2024, 1, 31))
            Assert.Equal("Поставщик", Col(Rows(f, "tblArrivalOutlay"), "fldNameSupplier"))
        End Using
    End Sub

    ' ---- Рабочие места: сетевые настройки, параметры ----

    <Fact>
    Public Sub Param_PlacesWithFirmShopSite()
        Db(Base)
        Using f As New repo_SeleParam
            Dim t As DataTable = Rows(f, "tblSprPlace")
            ' Place P1's site S belongs to shop H of firm F, giving the chain Фирма/Цех/Отдел and
            ' room 101.
            Assert.Equal("Фирма/Цех/Отдел/101", t.Rows(0)("fldNameFirm") & "/" & t.Rows(0)("fldNameShop") & "/" & t.Rows(0)("fldNameSite") & "/" & t.Rows(0)("fldRoom"))
        End Using
    End Sub

    ' ---- Печать: выборка окна идёт в его шаблон (XLT\IP\IP.xlt) через frmLine и замену Excel ----

    <Fact>
    Public Sub IP_PrintFillsTemplateRows()
        ' One address is tied to place P1 and the other to employee R1, so the report must name
        ' both kinds of owner.
        Db(Base & "insert into tblAddNet (fldKodAddNet, fldKodPlace, fldKodPeople, fldIp) values ('n1','P1','xxx','10.0.0.2'), ('n2','xxx','R1','10.0.0.1');")
        Dim dir As String = Path.Combine(Path.GetTempPath(), "hrepo_" & Guid.NewGuid.ToString("N"))
        ' The report folder is not created here; the loop below waits for it to appear.
        Environment.SetEnvironmentVariable("KEEPER_REPORTS", dir)
        Module_Main.XLT_Dir = Path.Combine(Src(), "XLT")
        Module_Main.ToExcel = True
        Using f As New repo_SeleIP
            Dim it As New ToolStripMenuItem() With {.Tag = "IP\IP.xlt"}
            ' The handler takes the template path from the sender's Tag, relative to XLT_Dir.
            f.GetType().GetMethod("MenuItem1_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, New Object() {it, EventArgs.Empty})
            Dim t As Date = Now.AddSeconds(20)
            ' Polls for up to 20 seconds, and DoEvents lets the form and its callbacks run while
            ' the report is written.
            While Now < t AndAlso Not (Directory.Exists(dir) AndAlso Directory.GetFiles(dir).Length > 0)
                Application.DoEvents() : Threading.Thread.Sleep(100)
            End While
            ' If no file appeared in time, GetFiles throws or the index fails, and the test fails.
            Dim rep As String = File.ReadAllText(Directory.GetFiles(dir)(0))
            ' Report cells are tab-separated, with one empty cell between the owner name and the
            ' address; Contains does not check row order.
            Assert.Contains("Иванов" & vbTab & vbTab & "10.0.0.1", rep)
            Assert.Contains("Место 1" & vbTab & vbTab & "10.0.0.2", rep)
        End Using
    End Sub

End Class
