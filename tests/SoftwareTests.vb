Imports System.Reflection
Imports System.Windows.Forms
Imports KeeperLite

' Программное обеспечение, Лицензии, Запланированные работы, Выполненные работы, the lines of a
' completed work and the objects of an import entry: each test opens the window as frmMain's menu
' (or the calling window) does, on a fresh database built by the program's own frmTest from
' database.xml, and drives it through the form's own handlers. Modal dialogs are answered by a
' timer: frmMsg takes MsgAnswer, other dialogs are closed and then given the answer the test set
' for their type (what the user would have picked).
Public Class SoftwareTests
    Implements IDisposable

    Private Shared Template As String
    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "soft" & Guid.NewGuid.ToString("N"))
    Private ReadOnly KL As Assembly = GetType(frmShowPrograms).Assembly
    Private ReadOnly Answers As New Dictionary(Of String, Action(Of Form))
    Private ReadOnly Opened As New List(Of String)
    Private ReadOnly Msgs As New List(Of String)
    Private ReadOnly Forms As New List(Of Form)
    Private MsgAnswer As Boolean = True
    Private WithEvents Tm As New Timer With {.Interval = 30}
    Private Place, People As String

    Public Sub New()
        Directory.CreateDirectory(Dir)
        Lang = "1"
        NameGr = Str_Name_Adm
        user_fio = "test"
        TypeOfVersion = "0"
        Dim ts As New ToolStrip
        pProgress = New ToolStripProgressBar
        ts.Items.Add(pProgress)
        XML_Dir = FindXml()
        Tm.Start()
        If Template Is Nothing Then
            Dim t As String = Path.Combine(Path.GetTempPath(), "softTemplate" & Guid.NewGuid.ToString("N") & ".mdb")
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
        ' A department of the firm frmTest seeds, with one workplace and one employee in it.
        Dim firm As String = Db("select fldKodFirm from tblSprFirm")
        Db("insert into tblSprShop (fldKodShop, fldKodFirm, fldName) values ('SH1', ?, 'Отдел')", firm)
        Db("insert into tblSite (fldKodSite, fldKodShop, fldKodFirm, fldNameSite) values ('SI1', 'SH1', ?, 'Участок')", firm)
        Place = "PL1" : People = "PE1"
        Db("insert into tblSprPlace (fldKodPlace, fldKodSite, fldName, fldHar, fldAdr, fldNetName, fldPhoneP) values ('PL1', 'SI1', 'Место 1', 'х', 'к.1', 'PC1', '1')")
        Db("insert into tblSprPeople (fldKodPeople, fldKodSite, fldFio, fldDol, fldAdr, fldPhone) values ('PE1', 'SI1', 'Петров П.П.', 'инженер', 'к.2', '2')")
        ' What the program's own cards write: "?" in the empty text fields, False in the marks.
        For Each t As String() In {New String() {"tblSprShop", "fldAdr", "fldEmail", "fldFax", "fldFloor", "fldKodPeopleB", "fldKodSite", "fldNFile1", "fldNote", "fldOperator", "fldPhone", "fldPhoneB", "fldRoom", "fldUAdr"},
                                   New String() {"tblSite", "fldAdr", "fldEmail", "fldFax", "fldFloor", "fldKodBoss", "fldKodPeopleB", "fldNFile1", "fldNote", "fldOperator", "fldPhone", "fldPhoneB", "fldRoom", "fldUAdr"},
                                   New String() {"tblSprPlace", "fldEmailP", "fldFaxP", "fldFloor", "fldKodDomain", "fldKodFirm", "fldKodPeople", "fldKodShop", "fldNFile", "fldNFile1", "fldNFileI", "fldNote", "fldOperator", "fldRoom"},
                                   New String() {"tblSprPeople", "fldDatePr", "fldDateUv", "fldEmailS", "fldFaxS", "fldFloor", "fldKodDomain", "fldKodFirm", "fldKodPlace", "fldKodShop", "fldNetName", "fldNFile", "fldNFile1", "fldNFileI", "fldNote", "fldOperator", "fldPad", "fldRoom", "fldSot", "fldTn"}}
            For i As Integer = 1 To t.Length - 1
                Db("update " & t(0) & " set " & t(i) & "='?' where " & t(i) & " is null")
            Next
        Next
        Db("update tblSprPlace set fldE=False")
        Db("update tblSprPeople set fldE=False, fldMol=False, fldService=False")
        strKodPlace = "xxx" : strKodPeople = "xxx" : strKodDevice = "xxx"
        strKodPlanService = "xxx" : StrKodOrder = "xxx" : StrKodLicense = "xxx"
        PEnableProg = False : PEnableLicense = False : EnableSeleLicense = False
        Answers("frmShowPlace") = Sub(w)
                                       enable_SelectPlace = True : strKodPlace = Place : strTextPlace = "Место 1"
                                   End Sub
        Answers("frmShowPeople") = Sub(w)
                                        enable_SelectPeople = True : strKodPeople = People : strTextPeople = "Петров П.П."
                                    End Sub
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        MsgAnswer = False
        For Each w As Form In Forms
            w.Close()
            w.Dispose()
        Next
        Tm.Stop()
        Try
            Directory.Delete(Dir, True)
        Catch
        End Try
    End Sub

    Private Shared Function FindXml() As String
        Dim d As String = AppDomain.CurrentDomain.BaseDirectory
        If File.Exists(Path.Combine(d, "database.xml")) Then Return Path.Combine(d, "database.xml")
        Do While d IsNot Nothing
            Dim p As String = Path.Combine(d, "KeeperLite", "src", "database.xml")
            If File.Exists(p) Then Return p
            d = Path.GetDirectoryName(d.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        Return "database.xml"
    End Function

    Private Sub Tm_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Tm.Tick
        For Each w As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Forms.Contains(w) OrElse Not w.Visible Then Continue For
            If TypeOf w Is frmMsg Then
                Msgs.Add(S1M)
                BM = MsgAnswer
                w.Close()
            ElseIf w.Modal Then
                Opened.Add(w.GetType.Name)
                w.Close()
                If Answers.ContainsKey(w.GetType.Name) Then Answers(w.GetType.Name).Invoke(w)
            End If
        Next
    End Sub

    ' Opens a window of the program and keeps it for Dispose.
    Private Function Open(Of T As {Form, New})() As T
        Dim w As New T
        w.Show()
        Forms.Add(w)
        Return w
    End Function

    Private Shared Function Call_(ByVal o As Object, ByVal name As String, ByVal ParamArray a() As Object) As Object
        Return o.GetType.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(o, a)
    End Function

    Private Shared Sub Click(ByVal f As Form, ByVal name As String)
        Call_(f, name, f, EventArgs.Empty)
    End Sub

    Private Shared Function C(ByVal f As Form, ByVal name As String) As Object
        Return f.GetType.GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(f, Nothing)
    End Function

    Private Shared Function Str_(ByVal f As Form, ByVal name As String) As String
        Return f.GetType.GetField(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(f)
    End Function

    Private Shared Function Lsv(ByVal f As Form, Optional ByVal name As String = "lsv1") As ListView
        Return C(f, name)
    End Function

    ' SQL through the program's own database layer (the System.Data.OleDb stand-in in KeeperLite).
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

    ' A licence entered in the Лицензии window for q seats of u users; returns its code.
    Private Function NewLicense(ByVal q As Integer, ByVal u As Integer) As String
        Dim f As frmShowLicense = Open(Of frmShowLicense)()
        C(f, "TxtNameL").Text = "Офис"
        C(f, "TxtQ").Text = q.ToString
        C(f, "TxtQUsers").Text = u.ToString
        Click(f, "Button7_Click")
        Return Lsv(f).Items(Lsv(f).Items.Count - 1).Tag
    End Function

    ' An installation on the workplace in the Программное обеспечение window f.
    Private Sub Install(ByVal f As frmShowPrograms)
        CType(C(f, "rPlace"), RadioButton).Checked = True
        Click(f, "Button8_Click")
        Click(f, "Button7_Click")
    End Sub

    Private Function NewDevice() As String
        Dim ms As New MemoryStream
        Dim bmp As New Drawing.Bitmap(16, 16)
        bmp.Save(ms, Drawing.Imaging.ImageFormat.Png)
        Db("insert into tblSprType (fldKodType, fldNameType, fldIcoType) values ('T1', 'Принтер', ?)", ms.ToArray)
        Db("insert into tblSprModel (fldKodModel, fldKodType, fldNameModel) values ('M1', 'T1', 'LJ 1010')")
        Db("insert into tblDevice (fldKodDevice, fldKodType, fldKodModel, fldKodPeople, fldKodPlace, fldKodDepot, fldKodDevice1, fldSerNom, fldInvNom) values ('D1', 'T1', 'M1', 'xxx', ?, 'xxx', 'xxx', 'S1', 'I1')", Place)
        Return "D1"
    End Function

    ' Job: a program installed on a workplace, its note saved, then deleted.
    <Fact>
    Public Sub Programs_Install_Save_Delete()
        Dim f As frmShowPrograms = Open(Of frmShowPrograms)()
        Install(f)
        Assert.Contains("frmShowPlace", Opened)
        Assert.Equal(Place, Db("select fldKodPlace from tblProgramms"))
        Assert.Equal(1, Lsv(f).Items.Count)
        StringAssert(Lsv(f).Items(0).SubItems(3).Text, "Место 1")
        C(f, "txtNote").Text = "обновлено"
        Click(f, "Button5_Click")
        Assert.Equal("обновлено", Db("select fldNote from tblProgramms"))
        Click(f, "Button6_Click")
        Assert.Equal(0, CInt(Db("select count(*) from tblProgramms")))
        Assert.Equal(0, Lsv(f).Items.Count)
    End Sub

    Private Shared Sub StringAssert(ByVal s As String, ByVal part As String)
        Assert.Contains(part, s)
    End Sub

    ' Job: a licence added (seats x users = remainder), saved with more seats, deleted.
    <Fact>
    Public Sub License_Add_Save_Delete()
        Dim kod As String = NewLicense(1, 2)
        Assert.Equal(2.0, CDbl(Db("select fldRest from tblLicense where fldKodLicense=?", kod)))
        Dim f As frmShowLicense = Forms.Last
        Lsv(f).Items(0).Selected = True
        C(f, "TxtQ").Text = "2"
        Click(f, "Button5_Click")
        Assert.Equal(4.0, CDbl(Db("select fldRest from tblLicense where fldKodLicense=?", kod)))
        Assert.Equal("4", Lsv(f).Items(0).SubItems(6).Text)
        Click(f, "Button6_Click")
        Assert.Equal(0, CInt(Db("select count(*) from tblLicense")))
    End Sub

    ' Rule: a licence for 2 users gives 2 installations; the third is refused with s73 and a
    ' deleted installation gives its seat back.
    <Fact>
    Public Sub License_ThirdInstallation_OverCount()
        Dim kod As String = NewLicense(1, 2)
        StrKodLicense = kod
        Dim f As frmShowPrograms = Open(Of frmShowPrograms)()
        Install(f)
        Install(f)
        Assert.Equal(0.0, CDbl(Db("select fldRest from tblLicense where fldKodLicense=?", kod)))
        Install(f)
        Assert.Equal(Str_(f, "s73"), Msgs.Last)
        Assert.Equal(2, CInt(Db("select count(*) from tblProgramms where fldKodLicense=?", kod)))
        Lsv(f).SelectedItems.Clear()
        Lsv(f).Items(0).Selected = True
        Click(f, "Button6_Click")
        Assert.Equal(1.0, CDbl(Db("select fldRest from tblLicense where fldKodLicense=?", kod)))
    End Sub

    ' Rule: a licence cannot be saved with fewer seats than its installations (s27), nor deleted
    ' while installed (s24).
    <Fact>
    Public Sub License_InUse_SaveBelowCount_AndDelete_Refused()
        Dim kod As String = NewLicense(1, 2)
        Dim lf As frmShowLicense = Forms.Last
        StrKodLicense = kod
        Dim f As frmShowPrograms = Open(Of frmShowPrograms)()
        Install(f)
        Install(f)
        Lsv(lf).Items(0).Selected = True
        C(lf, "TxtQUsers").Text = "1"
        Click(lf, "Button5_Click")
        Assert.Equal(Str_(lf, "s27"), Msgs.Last)
        Assert.Equal(2.0, CDbl(Db("select fldQUsers from tblLicense where fldKodLicense=?", kod)))
        Click(lf, "Button6_Click")
        Assert.Equal(Str_(lf, "s24"), Msgs.Last)
        Assert.Equal(1, CInt(Db("select count(*) from tblLicense")))
    End Sub

    ' Job: a licence linked to an installation from the Программное обеспечение window through
    ' the licence window's "Выбрать лицензию".
    <Fact>
    Public Sub Programs_LinkLicense_TakesSeat()
        Dim kod As String = NewLicense(1, 2)
        Dim f As frmShowPrograms = Open(Of frmShowPrograms)()
        Install(f)
        Answers("frmShowLicense") = Sub(w)
                                         Click(w, "Button9_Click")
                                         Lsv(w).Items(0).Selected = True
                                         Click(w, "MenuItem5_Click")
                                     End Sub
        MsgAnswer = True
        Lsv(f).Items(0).Selected = True
        Click(f, "MenuItem5_Click")
        Assert.Equal(kod, Db("select fldKodLicense from tblProgramms"))
        Assert.Equal(1.0, CDbl(Db("select fldRest from tblLicense where fldKodLicense=?", kod)))
    End Sub

    ' Jobs and rule: a scheduled work for a device with an employee, saved, marked done: it
    ' leaves the scheduled list and appears in completed works with its employee; its lines are
    ' added in frmShowWorks and the work's sums recalculated from them; then it is deleted.
    <Fact>
    Public Sub PlanService_MarkDone_AppearsInCompleted_WithEmployeesAndLines()
        Dim dev As String = NewDevice()
        strKodDevice = dev
        Dim f As frmShowPlanService = Open(Of frmShowPlanService)()
        C(f, "txtHar").Text = "Чистка"
        Click(f, "Button7_Click")
        Dim plan As String = Db("select fldKodPlan from tblPlanService where fldKodDevice=?", dev)
        Assert.NotNull(plan)
        Assert.Equal(1, Lsv(f).Items.Count)
        C(f, "txtNote").Text = "срочно"
        Click(f, "Button5_Click")
        Assert.Equal("срочно", Db("select fldNote from tblPlanService"))
        CType(C(f, "TabControl1"), TabControl).SelectedIndex = 1
        Click(f, "Button3_Click")
        C(f, "ttPay").Text = "100"
        Click(f, "Button11_Click")
        Assert.Equal(1, Lsv(f, "lsv2").Items.Count)
        CType(C(f, "cOk"), CheckBox).Checked = True
        Assert.Equal(0, CInt(Db("select count(*) from tblPlanService")))
        Assert.Equal(0, Lsv(f).Items.Count)
        Dim hist As String = Db("select fldKodHistory from tblHistoryService where fldKodDevice=?", dev)
        Assert.Equal(People, Db("select fldKodPeopleS from tblHistoryServicePeople where fldKodHistory=?", hist))

        Dim h As frmShowHistoryService = Open(Of frmShowHistoryService)()
        Click(h, "Button9_Click")
        CType(C(h, "TabControl1"), TabControl).SelectedIndex = 1
        Assert.Equal(1, Lsv(h).Items.Count)
        Assert.Equal("Чистка", Lsv(h).Items(0).SubItems(4).Text)
        Assert.Equal(1, Lsv(h, "lsv2").Items.Count)
        Assert.Equal("100", Lsv(h, "lsv2").Items(0).SubItems(1).Text)

        strKodHistory = hist
        Dim w As frmShowWorks = Open(Of frmShowWorks)()
        Db("update tblSprKindService set fldPrice=250, fldPrice1=5")
        Click(w, "Button7_Click")
        Click(w, "Button7_Click")
        Assert.Equal(2, Lsv(w).Items.Count)
        Lsv(h).Items(0).Selected = True
        Click(h, "MenuItem26_Click")
        Assert.Equal(500.0, CDbl(Db("select fldPrice from tblHistoryService where fldKodHistory=?", hist)))
        Assert.Equal("500", Lsv(h).Items(0).SubItems(12).Text)

        Click(h, "Button6_Click")
        Assert.Equal(0, CInt(Db("select count(*) from tblHistoryService")))
        Assert.Equal(0, CInt(Db("select count(*) from tblWorks")))
        Assert.Equal(0, CInt(Db("select count(*) from tblHistoryServicePeople")))
    End Sub

    ' Job: a scheduled work for an employee from the menu window (object chosen by Button8),
    ' deleted with its employees.
    <Fact>
    Public Sub PlanService_AddForEmployee_Delete()
        Dim f As frmShowPlanService = Open(Of frmShowPlanService)()
        CType(C(f, "rPeople"), RadioButton).Checked = True
        Click(f, "Button8_Click")
        Click(f, "Button7_Click")
        Assert.Equal(People, Db("select fldKodPeople from tblPlanService"))
        CType(C(f, "TabControl1"), TabControl).SelectedIndex = 1
        Click(f, "Button3_Click")
        Click(f, "Button11_Click")
        Click(f, "Button6_Click")
        Assert.Equal(0, CInt(Db("select count(*) from tblPlanService")))
        Assert.Equal(0, CInt(Db("select count(*) from tblPlanServicePeople")))
        Assert.Equal(0, Lsv(f).Items.Count)
    End Sub

    ' Job: a completed work entered directly for a workplace, its employee saved, found by the
    ' search, the employee and the work deleted.
    <Fact>
    Public Sub HistoryService_Add_Search_Delete()
        Dim h As frmShowHistoryService = Open(Of frmShowHistoryService)()
        CType(C(h, "rPlace"), RadioButton).Checked = True
        Click(h, "Button8_Click")
        C(h, "txtHar").Text = "Замена"
        Click(h, "Button7_Click")
        Assert.Equal(Place, Db("select fldKodPlace from tblHistoryService"))
        CType(C(h, "TabControl1"), TabControl).SelectedIndex = 1
        Click(h, "Button3_Click")
        Click(h, "Button11_Click")
        C(h, "ttPay").Text = "7"
        Click(h, "Button4_Click")
        Assert.Equal(7.0, CDbl(Db("select fldPay from tblHistoryServicePeople")))
        Click(h, "Button9_Click")
        Assert.Equal(1, Lsv(h).Items.Count)
        Lsv(h, "lsv2").Items(0).Selected = True
        Click(h, "Button12_Click")
        Assert.Equal(0, CInt(Db("select count(*) from tblHistoryServicePeople")))
        Lsv(h).Items(0).Selected = True
        Click(h, "Button6_Click")
        Assert.Equal(0, CInt(Db("select count(*) from tblHistoryService")))
    End Sub

    ' Job: a line of a completed work saved with a new price and deleted.
    <Fact>
    Public Sub Works_Save_Delete()
        strKodHistory = "H1"
        Dim w As frmShowWorks = Open(Of frmShowWorks)()
        Click(w, "Button7_Click")
        C(w, "txtPrice").Text = "40"
        Click(w, "Button5_Click")
        Assert.Equal(40.0, CDbl(Db("select fldPrice from tblWorks where fldKodHistory='H1'")))
        Click(w, "Button6_Click")
        Assert.Equal(0, CInt(Db("select count(*) from tblWorks")))
    End Sub

    ' Job: the devices of an import journal entry listed with their icons.
    <Fact>
    Public Sub DevProg_ListsImportedDevices()
        Dim ms As New MemoryStream
        Dim bmp As New Drawing.Bitmap(16, 16)
        bmp.Save(ms, Drawing.Imaging.ImageFormat.Png)
        For i As Integer = 1 To 2
            Db("insert into tblImportDevProg (fldKodImportDevProg, fldKodImportMag, fldDev, fldImp, fldIcoTypeI, fldNameTypeI, fldNameModelI, fldSerNomI, fldNameProgI) values (?, 'IM1', True, True, ?, 'Принтер', 'LJ', ?, '')", "X" & i, ms.ToArray, "S" & i)
        Next
        StrKodImportMag = "IM1"
        Dim f As frmShowDevProg = Open(Of frmShowDevProg)()
        Dim trv As TreeView = C(f, "trv1")
        Assert.Equal(2, trv.Nodes.Count)
        Assert.Contains("S2", trv.Nodes(1).Text)
        Assert.StartsWith(Str_(f, "s1"), C(f, "Label1").Text)
    End Sub
    ' Job: the scheduled works printed through the SelePlanService template of the Excel
    ' stand-in (its file lands in KEEPER_REPORTS).
    <Fact>
    Public Sub PlanService_Print()
        Dim rep As String = Path.Combine(Dir, "rep")
        Directory.CreateDirectory(rep)
        Environment.SetEnvironmentVariable("KEEPER_REPORTS", rep)
        Dim oldXlt As String = XLT_Dir, oldToExcel As Boolean = ToExcel
        XLT_Dir = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "XLT")
        ToExcel = True
        strKodDevice = NewDevice()
        Dim f As frmShowPlanService = Open(Of frmShowPlanService)()
        Click(f, "Button7_Click")
        Dim it As New ToolStripMenuItem With {.Tag = "SelePlanService\PlanService.xlt"}
        Call_(f, "MenuItem23_Click", it, EventArgs.Empty)
        Dim t As Date = Now.AddSeconds(20)
        Do While Directory.GetFiles(rep).Length = 0 AndAlso Now < t
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Loop
        Environment.SetEnvironmentVariable("KEEPER_REPORTS", Nothing)
        XLT_Dir = oldXlt : ToExcel = oldToExcel
        Dim lines() As String = File.ReadAllLines(Directory.GetFiles(rep)(0), Text.Encoding.UTF8)
        Assert.Contains(lines, Function(l) l.StartsWith("Принтер" & vbTab & "LJ 1010" & vbTab & "I1"))
    End Sub
    ' Rule: a line of a completed work whose kind differs from the one shown keeps its own price
    ' when selected and saved; the catalogue price of its kind does not replace it.
    <Fact>
    Public Sub Works_SelectLine_KeepsItsOwnPrice()
        Db("insert into tblSprKindService (fldKodKindService, fldNameKindService, fldPrice, fldPrice1, fldTime) values ('K1', 'Альфа', 10, 1, '1')")
        Db("insert into tblSprKindService (fldKodKindService, fldNameKindService, fldPrice, fldPrice1, fldTime) values ('K2', 'Бета', 20, 2, '2')")
        Db("insert into tblWorks (fldKodWorks, fldKodHistory, fldKodKindService, fldHar, fldNote, fldPrice, fldPrice1, fldTime) values ('W1', 'H1', 'K1', 'а', 'а', 111, 11, '5')")
        Db("insert into tblWorks (fldKodWorks, fldKodHistory, fldKodKindService, fldHar, fldNote, fldPrice, fldPrice1, fldTime) values ('W2', 'H1', 'K2', 'б', 'б', 222, 22, '6')")
        strKodHistory = "H1"
        Dim w As frmShowWorks = Open(Of frmShowWorks)()
        Lsv(w).Items(0).Selected = False
        Lsv(w).Items(1).Selected = True
        Assert.Equal("222", C(w, "txtPrice").Text)
        Click(w, "Button5_Click")
        Assert.Equal(222.0, CDbl(Db("select fldPrice from tblWorks where fldKodWorks='W2'")))
    End Sub
End Class
