Imports System.Reflection
Imports System.Text
Imports System.Windows.Forms
Imports KeeperLite

' Окна отчётов меню Печать с готовыми шаблонами (repo_SeleDeviceAll, ...Inv, ...HarDevice, ...Programms,
' ...PlanService, ...HistoryService, ...CertificateInput1, ...Deactivating): выборка окна по данным теста
' и его условиям идёт его же печатью через frmLine в шаблон XLT\<папка>, строки шаблона читаются из
' книги, которую пишет замена Excel (stubs/Office). База и справочники - помощники RepoTests.
' Нужны LANG=en_US.UTF-8 и DISPLAY (Xvfb).
<Collection("Module_Main")>
Public Class TemplateTests

    ''' <summary>
    ''' Cells of a line in the written workbook are separated by tabs.
    ''' </summary>
    Private Const T As String = vbTab

    ' Помощники RepoTests (Private Shared там): Db(sql), Ctl(форма, имя), Per(форма, с, по), Base.
    Private Shared Function R(ByVal name As String, ParamArray ByVal a() As Object) As Object
        ' Calls a private shared helper of RepoTests by name, with a as its arguments, so R("Per",
        ' f, Nothing, d) calls Per(f, Nothing, d). With an unknown name GetMethod returns Nothing
        ' and the call throws.
        Return GetType(RepoTests).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, a)
    End Function
    ''' <summary>
    ''' Read once, when the class is first used.
    ''' </summary>
    Private Shared ReadOnly Base As String = CStr(GetType(RepoTests).GetField("Base", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing))

    ' Поставщик, состояние, размещение, счёт B1 у d1, d2 и B2 у d3; все устройства - не комплектующие.
    Private Const Dev As String = _
        "insert into tblSprSupplier (fldKodSupplier, fldName) values ('U','Поставщик');" & _
        "insert into tblSprState (fldKodState, fldName) values ('st','Работает');" & _
        "insert into tblSprPlacing (fldKodPlacing, fldName) values ('pl','Размещено');" & _
        "update tblDevice set fldKodSupplier='U', fldKodState='st', fldKodPlacing='pl', fldKodDevice1='xxx', fldBillNom='B1', fldBillDate='02.01.2024';" & _
        "update tblDevice set fldBillNom='B2' where fldKodDevice='d3';"

    ' Печать окна: обработчик h с пунктом меню шаблона tag; строки показанной книги.
    Private Shared Function Print(ByVal f As Form, ByVal h As String, ByVal tag As String) As String()
        ' A new folder name for each print; the folder is not created here, so the wait below also
        ' waits for it to appear.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "htpl_" & Guid.NewGuid.ToString("N"))
        ' Pointed at the fresh folder, so the first file that appears there belongs to this print.
        Environment.SetEnvironmentVariable("KEEPER_REPORTS", dir)
        ' Templates are taken from the source tree, not from the output folder.
        Module_Main.XLT_Dir = Xlt()
        Module_Main.ToExcel = True
        ' The handler receives this item as sender, and its Tag is the template path under
        ' XLT_Dir.
        Dim it As New ToolStripMenuItem() With {.Tag = tag}
        ' Handlers are private instance methods, so they are reached by reflection and called like
        ' a click event.
        f.GetType().GetMethod(h, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, New Object() {it, EventArgs.Empty})
        Dim t0 As Date = Now.AddSeconds(20)
        ' Messages are pumped while waiting so that frmLine and the print it drives can run on
        ' this thread; the loop ends at the first file or after 20 seconds.
        While Now < t0 AndAlso Not (Directory.Exists(dir) AndAlso Directory.GetFiles(dir).Length > 0)
            Application.DoEvents() : Threading.Thread.Sleep(100)
        End While
        ' A short pause lets the writer finish the file that has just appeared. If nothing
        ' appeared, the next line throws and the test fails.
        Threading.Thread.Sleep(200)
        ' Only the first file is read, as UTF-8.
        Return File.ReadAllLines(Directory.GetFiles(dir)(0), Encoding.UTF8)
    End Function

    Private Shared Function Xlt(<Runtime.CompilerServices.CallerFilePath> Optional ByVal f As String = "") As String
        ' CallerFilePath supplies this source file's path, so tests\..\KeeperLite\src\XLT is found
        ' whatever the working folder is.
        Return Path.Combine(Path.GetDirectoryName(f), "..", "KeeperLite", "src", "XLT")
    End Function

    ' Таблица или вид tbl по database.xml, как их строит frmTest (Db помощника RepoTests не строит ни ключей,
    ' ни видов): таблица заново с ключом fldK - построитель команд окна сохраняет строку только по ключу.
    Private Shared Function Schema(ByVal tbl As String) As String
        Dim x As New Xml.XmlDocument
        ' database.xml lies one folder above XLT.
        x.Load(Path.Combine(Xlt(), "..", "database.xml"))
        Dim v As Xml.XmlElement = x.SelectSingleNode("/Root/View[@TABLE_NAME='" & tbl & "']")
        ' A View element carries the view's query in its COLUMN_NAME attribute, and the view is
        ' created as is.
        If v IsNot Nothing Then Return "create view " & tbl & " as " & v.GetAttribute("COLUMN_NAME") & ";"
        ' Every column becomes Text. fldK is left out here because it is added as the primary key:
        ' for columns A and B the result is drop table t; create table t (fldK Text primary key, A
        ' Text, B Text);.
        Dim c = x.SelectNodes("/Root/Column[@TABLE_NAME='" & tbl & "' and @COLUMN_NAME!='fldK']").Cast(Of Xml.XmlElement).Select(Function(e) e.GetAttribute("COLUMN_NAME") & " Text")
        Return "drop table " & tbl & "; create table " & tbl & " (fldK Text primary key, " & String.Join(", ", c) & ");"
    End Function

    ' Строки книги после строки заголовка колонок cap (до пустой строки).
    Private Shared Function After(ByVal lines() As String, ByVal cap As String) As String()
        ' The first line starting with cap is taken as the header and skipped, and rows run to the
        ' first empty line. If no line starts with cap the result is empty; the moves check relies
        ' on this through Assert.Empty.
        Return lines.SkipWhile(Function(l) Not l.StartsWith(cap)).Skip(1).TakeWhile(Function(l) l <> "").ToArray
    End Function

    Private Shared Sub Check(ByVal f As Form, ByVal name As String, ByVal v As Boolean)
        ' The cast throws if the named control is not a CheckBox.
        CType(R("Ctl", f, name), CheckBox).Checked = v
    End Sub

    ' Окно, которое при создании спрашивает MsgShow: ответ "Да".
    Private Shared Function Yes(Of F As Form)(ByVal make As Func(Of F)) As F
        Using tm As New Timer With {.Interval = 100}
            AddHandler tm.Tick, Sub()
                                    ' ToList copies the forms because closing one changes
                                    ' OpenForms; BM is set before each Close, so it already holds
                                    ' the answer when the window closes.
                                    For Each w As frmMsg In Application.OpenForms.OfType(Of frmMsg).ToList
                                        Module_Main.BM = True : w.Close()
                                    Next
                                End Sub
            tm.Start()
            ' The question is shown modally while make runs, and the timer ticks in that modal
            ' loop; the timer is disposed once the window is built.
            Return make()
        End Using
    End Function

    ' ---- Устройства: сводка по счетам с местами, наличие, данные устройства ----

    <Fact>
    Public Sub DeviceAll_BillGroupsWithTheirDevices()
        R("Db", Base & Dev)
        Using f As New repo_SeleDeviceAll
            ' No start date is passed; the period ends on 31 December 2024.
            R("Per", f, Nothing, New Date(2024, 12, 31))
            ' Only bill B1 is selected, so d3 with B2 is left out.
            Check(f, "cBillNom", True) : CType(R("Ctl", f, "txtBillNom"), TextBox).Text = "B1"
            Check(f, "cRas", True)
            Dim rows() As String = After(Print(f, "MenuItem2_Click", "DeviceAll\DeviceAll.xlt"), "Поставщик" & T)
            ' The group row for B1 holds count 2 and sum 300, which is 200 + 100 from the two
            ' device rows under it.
            Assert.Equal(New String() {"Поставщик" & T & "B1" & T & "02.01.2024" & T & "Принтер" & T & "LJ" & T & "2" & T & "300", _
                                       T & "I2" & T & T & "Иванов" & T & "2024-03-10" & T & "Работает" & T & "200", _
                                       T & "I1" & T & T & "Место 1" & T & "2024-01-10" & T & "Работает" & T & "100"}, rows)
        End Using
    End Sub

    <Fact>
    Public Sub DeviceInv_DevicesOnWorkplacesOnly()
        R("Db", Base & Dev)
        Using f As New repo_SeleDeviceInv
            ' Selection limited to workplaces; only I1 is expected in the list.
            CType(R("Ctl", f, "RadioButton3"), RadioButton).Checked = True
            Dim p() As String = Print(f, "MenuItem2_Click", "DeviceInv\Inventory.xlt")
            ' The selection line repeats the caption of the chosen radio button.
            Assert.Contains("Отбор:" & T & CType(R("Ctl", f, "RadioButton3"), RadioButton).Text, p)
            Assert.Equal(New String() {"I1" & T & "Принтер" & T & "LJ" & T & T & "Поставщик" & T & "B1" & T & "02.01.2024" & T & "100" & T & "Работает"}, After(p, "Инв. №" & T))
        End Using
    End Sub

    <Fact>
    Public Sub HarDevice_DeviceComponentsAndRepairsWithoutMoves()
        ' On top of Dev, d3 becomes a component of d1, and d1 gets one move and one repair.
        R("Db", Base & Dev & _
          "insert into tblSprLiquidate (fldKodLiquidate, fldName) values ('lq','-');" & _
          "insert into tblSprCorp (fldKodCorp, fldName) values ('C','HP');" & _
          "update tblSprModel set fldKodCorp='C'; update tblDevice set fldKodLiquidate='lq';" & _
          "update tblDevice set fldKodDevice1='d1' where fldKodDevice='d3';" & _
          "insert into tblHistoryMove (fldKodMove, fldKodDevice, fldKodPlace, fldKodPeople, fldKodDepot, fldDatePlacing) values ('h1','d1','P1','xxx','xxx','2024-01-10 00:00:00');" & _
          "insert into tblSprService (fldKodService, fldNameService) values ('V','Ремонт');" & _
          "insert into tblHistoryService (fldKodHistory, fldKodDevice, fldKodService, fldKodSupplier, fldD1) values ('w','d1','V','U','2024-02-01 00:00:00');")
        ' Device to report, set before the form is created.
        Module_Main.strKodDevice = "d1"
        Using f As New repo_SeleHarDevice
            ' Move history is switched off, so its section stays empty although h1 exists.
            Check(f, "cHistory", False)
            Dim p() As String = Print(f, "MenuItem1_Click", "DeviceHar\DeviceHar.xlt")
            Assert.Contains("Рабочее место:" & T & "Место 1", p)
            Assert.Contains("Принтер" & T & "LJ" & T & T & "HP" & T & "Поставщик" & T & "Работает" & T & "100", p)
            ' The component table holds d3 with inventory number I3.
            Assert.Equal(New String() {"Принтер" & T & "LJ" & T & T & "I3" & T & "2023-12-01"}, After(p, "Тип" & T & "Модель" & T & "Серийный №" & T & "Инв. №"))
            Assert.Empty(After(p, "Дата" & T & "Место / сотрудник"))
            ' Several sections have a header starting with Дата and a tab, so the lines are first
            ' cut at the repair section heading; otherwise After would read the first such table.
            Assert.Equal(New String() {"2024-02-01" & T & "Ремонт" & T & "Поставщик"}, After(p.SkipWhile(Function(l) l <> "Ремонт и модернизация").ToArray, "Дата" & T))
        End Using
    End Sub

    ' ---- Программы: установленные по местам, описание программ ----

    <Fact>
    Public Sub Programms_InstalledByPlaceAndDescriptionOfPickedProgram()
        ' tblSprPeopleV is built from database.xml before the rows are inserted.
        R("Db", Base & Schema("tblSprPeopleV") & "insert into tblSprSupplier (fldKodSupplier, fldName) values ('U','Поставщик');" & _
          "insert into tblSprCorp (fldKodCorp, fldName) values ('C','Corp');" & _
          "insert into tblTypeProgram (fldKodTypeProgram, fldName) values ('TP','Офис');" & _
          "insert into tblSprProgramms (fldKodProgramm, fldNameProg, fldKodTypeProgram, fldKodCorp, fldKey) values ('p1','Word','TP','C','K1'), ('p2','Excel','TP','C','K2');" & _
          "insert into tblProgramms (fldKodProg, fldKodProgramm, fldKodPlace, fldKodPeople, fldKodPeopleV, fldKodSupplier, fldDateSetup, fldInvNom) values " & _
          "('i1','p1','P1','xxx','xxx','U','2024-01-05 00:00:00','W1'), ('i2','p2','P1','xxx','xxx','U','2024-02-05 00:00:00','E1');")
        Using f As New repo_SeleProgramms
            R("Per", f, Nothing, New Date(2024, 12, 31))
            Dim p() As String = Print(f, "MenuItem7_Click", "ListOfPrograms\ListOfPrograms.xlt")
            ' The wording of the selection line depends on the interface language.
            Assert.Contains("Отбор:" & T & If(Module_Main.Lang = "2", "All", "Всё"), p)
            ' One place row, then its programs, with Excel before Word.
            Assert.Equal(New String() {"Фирма" & T & "Цех" & T & "Отдел" & T & "Место 1", _
                                       T & "Excel" & T & "Офис" & T & "2024-02-05" & T & "E1" & T & "Поставщик", _
                                       T & "Word" & T & "Офис" & T & "2024-01-05" & T & "W1" & T & "Поставщик"}, After(p, "Фирма" & T))
            ' The same form then prints the description of one picked program.
            Check(f, "cSprProg", True) : CType(R("Ctl", f, "cmbSprProg"), ComboBox).SelectedItem = "Word"
            Assert.Equal(New String() {"Word" & T & "Офис" & T & "Corp" & T & "K1"}, After(Print(f, "MenuItem8_Click", "Programs\Programs.xlt"), "Название"))
        End Using
    End Sub

    ' ---- Обслуживание: план и выполненные работы с сотрудниками и видами работ ----

    Private Const Serv As String = _
        "insert into tblSprService (fldKodService, fldNameService) values ('V','Чистка');" & _
        "insert into tblSprSupplier (fldKodSupplier, fldName) values ('U','Сервис');"

    <Fact>
    Public Sub PlanService_DevicePlansWithTheirPeople()
        ' Plan a is for a place with no device, and plan b is for device d1 with one person, R1.
        R("Db", Base & Serv & _
          "insert into tblPlanService (fldKodPlan, fldD1, fldD2, fldKodPlace, fldKodPeople, fldKodDevice, fldKodServiceP, fldKodSupplierP, fldPrice) values " & _
          "('a','2024-03-01 00:00:00','2024-03-02 00:00:00','P1','xxx','xxx','V','U',10), ('b','2024-04-01 00:00:00','2024-04-02 00:00:00','xxx','xxx','d1','V','U',20);" & _
          "insert into tblPlanServicePeople (fldKodPlanServicePeople, fldKodPlan, fldKodPeopleSP) values ('x','b','R1');")
        Using f As New repo_SelePlanService
            R("Per", f, Nothing, New Date(2024, 12, 31))
            CType(R("Ctl", f, "RadioButton8"), RadioButton).Checked = True ' только устройства
            ' Only plan b is printed: its row with price 20, then a row for its person.
            Assert.Equal(New String() {"2024-04-01" & T & "2024-04-02" & T & "Чистка" & T & "Сервис" & T & "Место 1" & T & "Принтер" & T & "LJ" & T & "I1" & T & "20", _
                                       T & "Иванов" & T & "инженер"}, After(Print(f, "MenuItem2_Click", "PlanService\PlanService.xlt"), "Начало"))
        End Using
    End Sub

    <Fact>
    Public Sub HistoryService_WorksInPeriodWithKindsAndPeople()
        R("Db", Base & Serv & _
          "insert into tblHistoryService (fldKodHistory, fldD1, fldD2, fldKodPlace, fldKodPeople, fldKodDevice, fldKodService, fldKodSupplier, fldPrice) values " & _
          "('a','2023-03-01 00:00:00','2023-03-02 00:00:00','P1','xxx','xxx','V','U',10), ('b','2024-04-01 00:00:00','2024-04-02 00:00:00','P1','xxx','xxx','V','U',20);" & _
          "insert into tblHistoryServicePeople (fldKodHistoryServicePeople, fldKodHistory, fldKodPeopleS) values ('x','b','R1');" & _
          "insert into tblSprKindService (fldKodKindService, fldKodService, fldNameKindService) values ('k','V','Продувка');" & _
          "insert into tblWorks (fldKodWorks, fldKodHistory, fldKodKindService, fldPrice) values ('w','b','k',5);")
        Using f As New repo_SeleHistoryService
            ' Period 2024: record a from 2023 falls outside, and record b remains.
            R("Per", f, New Date(2024, 1, 1), New Date(2024, 12, 31))
            ' Blank cells stand for the missing device; the second row holds the work kind with
            ' price 5 and the person.
            Assert.Equal(New String() {"2024-04-01" & T & "2024-04-02" & T & "Чистка" & T & "Сервис" & T & "Место 1" & T & " " & T & " " & T & " " & T & "20", _
                                       T & "Продувка" & T & "5" & T & "Иванов" & T & "инженер"}, After(Print(f, "MenuItem2_Click", "HistoryService\HistoryService.xlt"), "Начало"))
        End Using
    End Sub

    ' ---- Акты ОС-1 и ОС-4: данные устройства в полях акта, акт сохраняется и печатается ----

    <Fact>
    Public Sub CertificateInput1_ActFromDeviceSavedAndPrinted()
        ' tblCertificate1 is rebuilt with a key so the act can be saved and read back below; every
        ' device gets serial number S1.
        R("Db", Base & Dev & Schema("tblCertificate1") & "update tblDevice set fldSerNom='S1';")
        Module_Main.strKodDevice = "d1"
        Using f As repo_SeleCertificateInput1 = Yes(Function() New repo_SeleCertificateInput1)
            CType(R("Ctl", f, "NameOrg1"), TextBox).Text = "Сдатчик"
            Dim p() As String = Print(f, "MenuItem1_Click", "Oc01\Oc01.xlt")
            Assert.Contains("Организация-сдатчик:" & T & "Сдатчик", p)
            Assert.Contains("Инвентарный №:" & T & "I1", p)
            ' Only the start of the object line is checked.
            Assert.Contains(p, Function(l) l.StartsWith("Объект:" & T & "Принтер ( LJ ) " & T))
            ' Printing also stored the act with the entered organisation.
            Assert.Equal("Сдатчик", Module_Main.tblCommand1("select fldNameOrg1 from tblCertificate1"))
        End Using
    End Sub

    <Fact>
    Public Sub Deactivating_ActFromDeviceSavedAndPrinted()
        R("Db", Base & Dev & Schema("tblDeactivating") & "update tblDevice set fldSerNom='S1';")
        Module_Main.strKodDevice = "d1"
        Using f As repo_SeleDeactivating = Yes(Function() New repo_SeleDeactivating)
            Dim p() As String = Print(f, "MenuItem1_Click", "Oc04\Oc04.xlt")
            Assert.Contains("Причина списания:" & T & "Работает", p)
            ' Index 1 is the second row after the header.
            Assert.Equal("LJ" & T & "I1" & T & "S1" & T & "100", After(p, "Объект" & T)(1))
            ' The stored act keeps the device's inventory number.
            Assert.Equal("I1", Module_Main.tblCommand1("select fldInv2 from tblDeactivating"))
        End Using
    End Sub

End Class
