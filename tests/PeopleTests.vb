Imports System.Reflection
Imports System.Windows.Forms
Imports KeeperLite

' frmSprPeopleNew (Данные по оборудованию > Размещение оборудования): each test opens the window as
' frmMain's menu does, on a fresh database built by the program's own frmTest from database.xml,
' and drives it through the form's own handlers. Modal dialogs the form opens are answered by a
' timer: frmMsg takes MsgAnswer, other dialogs are closed and then given the answer the test set
' for their type (what the user would have picked).
Public Class PeopleTests
    Implements IDisposable

    Private Shared Template As String
    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "ppl" & Guid.NewGuid.ToString("N"))
    Private ReadOnly KL As Assembly = GetType(frmSprPeopleNew).Assembly
    Private ReadOnly Answers As New Dictionary(Of String, Action(Of Form))
    Private ReadOnly Opened As New List(Of String)
    Private ReadOnly Msgs As New List(Of String)
    Private MsgAnswer As Boolean = True
    Private WithEvents Tm As New Timer With {.Interval = 30}
    Private f As frmSprPeopleNew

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
        Cur_Dir = Path.Combine(Dir, "Keeper Lite.mdb")
        Tm.Start()
        If Template Is Nothing Then
            ' The database is built once by frmTest (its "execute" button) and copied per test.
            Dim t As String = Path.Combine(Path.GetTempPath(), "pplTemplate" & Guid.NewGuid.ToString("N") & ".mdb")
            File.WriteAllBytes(t, New Byte() {})
            Cur_Dir = t
            set_Con()
            Using ft As New frmTest
                Call_(ft, "Button1_Click", ft, EventArgs.Empty)
            End Using
            Template = t
            Cur_Dir = Path.Combine(Dir, "Keeper Lite.mdb")
        End If
        File.Copy(Template, Cur_Dir)
        set_Con()
        Msgs.Clear()
        Opened.Clear()
        ' As frmMain's MenuItem12 opens the window.
        PublicEnablePeople = True
        PublicEnablePlace = True
        PublicEnableDepot = True
        PublicEnableTree = False
        StrKodOrder = "xxx"
        f = New frmSprPeopleNew
        f.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        MsgAnswer = False
        f.Close()
        f.Dispose()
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
            If w Is f OrElse Not w.Visible Then Continue For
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

    ' A private handler or method of the form (or of another window), by name.
    Private Shared Function Call_(ByVal o As Object, ByVal name As String, ByVal ParamArray a() As Object) As Object
        Return o.GetType.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(o, a)
    End Function

    Private Sub Click(ByVal name As String)
        Call_(f, name, f, EventArgs.Empty)
    End Sub

    ' A control of the form (the designer declares them Friend WithEvents).
    Private Function C(ByVal name As String) As Object
        Return f.GetType.GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(f, Nothing)
    End Function

    Private Function Str_(ByVal name As String) As String
        Return f.GetType.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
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

    Private ReadOnly Property Trv As TreeView
        Get
            Return C("trv1")
        End Get
    End Property

    ' The firm that frmTest seeds, then a subdivision and a department added through the menu;
    ' the department node is left selected.
    Private Function NewSite() As MTr
        Dim firm As MTr = Trv.Nodes.Cast(Of MTr).First(Function(n) n.KodFirm <> "xxx")
        Trv.SelectedNode = firm
        Click("MenuItem2_Click")
        Click("MenuItem3_Click")
        Return Trv.SelectedNode
    End Function

    Private Function NewPerson() As MTr
        NewSite()
        Click("MenuItem4_Click")
        Return Trv.SelectedNode
    End Function

    ' A device type with an icon, a model, and a device of that model held by the person.
    Private Function NewDevice(ByVal p As MTr, Optional ByVal history As Boolean = True) As String
        Dim ms As New MemoryStream
        Dim bmp As New Drawing.Bitmap(16, 16)
        bmp.Save(ms, Drawing.Imaging.ImageFormat.Png)
        If Db("select count(*) from tblSprType where fldKodType=?", "T1") = 0 Then
            Db("insert into tblSprType (fldKodType, fldNameType, fldIcoType) values (?, ?, ?)", "T1", "Принтер", ms.ToArray)
            Db("insert into tblSprModel (fldKodModel, fldKodType, fldNameModel) values (?, ?, ?)", "M1", "T1", "LJ 1010")
        End If
        Dim kod As String = "D" & Guid.NewGuid.ToString("N").Substring(0, 8)
        Db("insert into tblDevice (fldKodDevice, fldKodType, fldKodModel, fldKodPeople, fldKodPlace, fldKodDepot, fldKodDevice1, fldKodState, fldKodPlacing, fldKodLiquidate, fldSerNom, fldInvNom, fldHistoryMove, fldKompl, fldRas, fldDatePlacing, fldFioPlacing, fldLiquidate, fldNote, fldKodOrder) " &
           "values (?, 'T1', 'M1', ?, 'xxx', 'xxx', 'xxx', ?, ?, ?, 'S1', 'I1', ?, False, False, ?, ?, ?, ?, 'xxx')",
           kod, p.KodPeople, Db("select fldKodState from tblSprState"), Db("select fldKodPlacing from tblSprPlacing"),
           Db("select fldKodLiquidate from tblSprLiquidate"), history, Today, "?", "?", "?")
        Return kod
    End Function

    Private Function DevTree() As TreeView
        Return C("trv1dev")
    End Function

    ' Job: the organisation tree - subdivision, department, employee added, the card edited on its
    ' tab (with network data) and saved, then deleted.
    <Fact>
    Public Sub Tree_AddEditSaveDelete_Employee()
        Dim p As MTr = NewPerson()
        C("txtFioS").Text = "Иванов И.И."
        C("txtIPS").Text = "10.0.0.5"
        Click("Button22_Click")
        Click("Button1_Click")
        Assert.Equal("Иванов И.И.", Db("select fldFio from tblSprPeople where fldKodPeople=?", p.KodPeople))
        Assert.Equal("10.0.0.5", Db("select fldIP from tblAddNet where fldKodPeople=?", p.KodPeople))
        Assert.StartsWith("Иванов И.И.", p.Text)
        Call_(f, "delete_data")
        Assert.Equal(0, CInt(Db("select count(*) from tblSprPeople")))
        Assert.Null(p.TreeView)
    End Sub

    ' Job: an employee moved to another department through frmMoving.
    <Fact>
    Public Sub Tree_MoveEmployeeToAnotherDepartment()
        Dim p As MTr = NewPerson()
        Dim s2 As MTr = NewSite()
        Answers("frmMoving") = Sub(w) MMt1 = New MTr With {.KodSite = s2.KodSite}
        Trv.SelectedNode = p
        Click("MenuItem25_Click")
        Assert.Equal(s2.KodSite, Db("select fldKodSite from tblSprPeople where fldKodPeople=?", p.KodPeople))
        Assert.Same(s2, p.Parent)
    End Sub

    ' Rule: the trial version (bool_reg False) refuses the 26th employee.
    <Fact>
    Public Sub TrialLimit_Refuses26thEmployee()
        Assert.False(bool_reg)
        NewSite()
        For i As Integer = 1 To 26
            Click("MenuItem4_Click")
        Next
        Assert.Equal(25, CInt(Db("select count(*) from tblSprPeople")))
        Assert.Equal(Str_("s38") & "25", Msgs.Last)
    End Sub

    ' Rule: a department with employees, and an employee with devices, are not deleted.
    <Fact>
    Public Sub Delete_NodeWithDevices_Refused()
        Dim p As MTr = NewPerson()
        NewDevice(p)
        Trv.SelectedNode = p.Parent
        Call_(f, "delete_data")
        Assert.Equal(Str_("s13"), Msgs.Last)
        Trv.SelectedNode = p
        Call_(f, "delete_data")
        Assert.Equal(Str_("s27"), Msgs.Last)
        Assert.Equal(1, CInt(Db("select count(*) from tblSprPeople where fldKodPeople=?", p.KodPeople)))
    End Sub

    ' Job: devices - added from a model (then its card), cloned twice through frmCopysOfClone,
    ' deleted.
    <Fact>
    Public Sub Devices_AddFromModel_Clone_Delete()
        Dim p As MTr = NewPerson()
        NewDevice(p)
        Db("delete from tblDevice")
        Answers("frmSprModelNew") = Sub(w)
                                         strKodType = "T1" : strKodModel = "M1"
                                         strTextType = "Принтер" : strTextModel = "LJ 1010"
                                         enable_SelectModel = True
                                     End Sub
        Answers("frmCopysOfClone") = Sub(w)
                                          enable_Clone = True : n_Copy = 2
                                      End Sub
        Call_(f, "addDev")
        Assert.Contains("frmDetailsDevice", Opened)
        Assert.Equal(1, CInt(Db("select count(*) from tblDevice where fldKodPeople=? and fldKodModel='M1'", p.KodPeople)))
        Click("item_clone_Click")
        Assert.Equal(3, DevTree.Nodes.Count)
        Assert.Equal(3, CInt(Db("select count(*) from tblDevice where fldKodPeople=?", p.KodPeople)))
        For Each n As TreeNode In DevTree.Nodes
            n.Checked = True
        Next
        Click("Button56_Click")
        Assert.Equal(0, DevTree.Nodes.Count)
        Assert.Equal(0, CInt(Db("select count(*) from tblDevice")))
    End Sub

    ' Rule: a deleted device takes its service and plan rows' people and works rows with it; those
    ' of another device stay.
    <Fact>
    Public Sub Devices_Delete_KeepsServiceRowsOfOtherDevice()
        Dim p As MTr = NewPerson()
        Dim gone As String = NewDevice(p)
        Dim kept As String = NewDevice(p)
        For Each d As String In {gone, kept}
            Db("insert into tblHistoryService (fldKodHistory, fldKodDevice) values (?, ?)", "H" & d, d)
            Db("insert into tblHistoryServicePeople (fldKodHistoryServicePeople, fldKodHistory) values (?, ?)", "HP" & d, "H" & d)
            Db("insert into tblWorks (fldKodWorks, fldKodHistory) values (?, ?)", "W" & d, "H" & d)
            Db("insert into tblPlanService (fldKodPlan, fldKodDevice) values (?, ?)", "P" & d, d)
            Db("insert into tblPlanServicePeople (fldKodPlanServicePeople, fldKodPlan) values (?, ?)", "PP" & d, "P" & d)
        Next
        Click("Button60_Click")
        DevTree.Nodes.Cast(Of MDev).First(Function(n) n.KodDevice = gone).Checked = True
        Click("Button56_Click")
        Assert.Equal(kept, DevTree.Nodes.Cast(Of MDev).Single.KodDevice)
        Assert.Equal(1, CInt(Db("select count(*) from tblHistoryServicePeople")))
        Assert.Equal("HP" & kept, Db("select fldKodHistoryServicePeople from tblHistoryServicePeople"))
        Assert.Equal(1, CInt(Db("select count(*) from tblWorks")))
        Assert.Equal("W" & kept, Db("select fldKodWorks from tblWorks"))
        Assert.Equal(1, CInt(Db("select count(*) from tblPlanServicePeople")))
        Assert.Equal("PP" & kept, Db("select fldKodPlanServicePeople from tblPlanServicePeople"))
    End Sub

    ' Job and rule: a device moved to a warehouse (moving mark through frmShowPlacing) leaves a
    ' line in tblHistoryMove.
    <Fact>
    Public Sub MoveToDepot_WritesDevice_AndHistoryLine()
        Dim p As MTr = NewPerson()
        Dim kod As String = NewDevice(p)
        Click("Button60_Click")
        Dim depot As String = Db("select fldKodDepot from tblSprDepot")
        Answers("frmSeleDepot") = Sub(w)
                                       strKodDepot = depot : enable_Depot = True
                                   End Sub
        DevTree.Nodes(0).Checked = True
        Click("Button55_Click")
        Assert.Contains("frmShowPlacing", Opened)
        Assert.Equal(depot, Db("select fldKodDepot from tblDevice where fldKodDevice=?", kod))
        Assert.Equal("xxx", Db("select fldKodPeople from tblDevice where fldKodDevice=?", kod))
        Assert.Equal(p.KodPeople, Db("select fldKodPeople from tblHistoryMove where fldKodDevice=? and fldKodDepot1=?", kod, depot))
        Assert.Equal(0, DevTree.Nodes.Count)
    End Sub

    ' Job: move into a container and back out of it.
    <Fact>
    Public Sub Container_MoveInAndOut()
        Dim p As MTr = NewPerson()
        Dim box As String = NewDevice(p)
        Dim part As String = NewDevice(p)
        Db("update tblDevice set fldKompl=True where fldKodDevice=?", box)
        Click("Button60_Click")
        Dim nBox As MDev = DevTree.Nodes.Cast(Of MDev).First(Function(n) n.KodDevice = box)
        DevTree.Nodes.Cast(Of MDev).First(Function(n) n.KodDevice = part).Checked = True
        DevTree.SelectedNode = nBox
        Click("item_move_Click")
        Assert.Equal(box, Db("select fldKodDevice1 from tblDevice where fldKodDevice=?", part))
        Assert.Equal(1, nBox.Nodes.Count)
        nBox.Nodes(0).Checked = True
        Click("Button52_Click")
        Assert.Equal("xxx", Db("select fldKodDevice1 from tblDevice where fldKodDevice=?", part))
        Assert.Equal(2, DevTree.Nodes.Count)
    End Sub

    ' Job: the links - move history, norms, consumables ask or say so when there is nothing yet.
    <Fact>
    Public Sub Links_NoHistoryOrConsumables_Said()
        Dim p As MTr = NewPerson()
        NewDevice(p)
        Click("Button60_Click")
        DevTree.SelectedNode = DevTree.Nodes(0)
        Click("itemHistoryMove_Click")
        Assert.Equal(Str_("s65"), Msgs.Last)
        Click("item_showOutlay_Click")
        Assert.Equal(Str_("s66"), Msgs.Last)
        MsgAnswer = False
        Click("MenuItem32_Click")
        Assert.Equal(Str_("s69"), Msgs.Last)
        Assert.DoesNotContain("frmShowNorm", Opened)
    End Sub

    ' Job: a .cfk file linked to a workplace is saved on its card and shown by frmShowCfk.
    <Fact>
    Public Sub Workplace_CfkLink_SavedAndShown()
        NewSite()
        Click("MenuItem5_Click")
        Dim pl As MTr = Trv.SelectedNode
        Dim shown As String = Nothing
        Answers("frmShowCfk") = Sub(w) shown = n_Comp
        C("txtNFileP").Text = "PC1"
        Click("Button1_Click")
        Assert.Equal("PC1", Db("select fldNFile from tblSprPlace where fldKodPlace=?", pl.KodPlace))
        Click("Button30_Click")
        Assert.Equal("PC1", shown)
    End Sub

    ' Job: the acts - M-11 and the receipt order take the checked devices, OS-1 and OS-4 the
    ' selected one.
    <Fact>
    Public Sub Acts_OpenForCheckedDevices()
        Dim p As MTr = NewPerson()
        Dim kod As String = NewDevice(p)
        Click("Button60_Click")
        DevTree.Nodes(0).Checked = True
        DevTree.SelectedNode = DevTree.Nodes(0)
        Click("MenuItem22_Click")
        Click("MenuItem21_Click")
        Click("MenuItem19_Click")
        Click("MenuItem20_Click")
        Assert.Equal({"frmArrivalDemand", "frmArrivalOrder", "repo_SeleCertificateInput1", "repo_SeleDeactivating"}, Opened.ToArray)
        Assert.Equal(1, K_Motion)
        Assert.Equal(kod, Arr_Motion(0))
        Assert.Equal(kod, strKodDevice)
    End Sub

    ' Job: "find next" (F6) in the organisation tree goes on through the remaining employees of
    ' the department.
    <Fact>
    Public Sub Search_FindNext_ReachesLaterEmployeeOfDepartment()
        NewSite()
        For Each fio As String In {"Андреев", "Борисов", "Петров"}
            Click("MenuItem4_Click")
            C("txtFioS").Text = fio
            Click("Button1_Click")
        Next
        Trv.SelectedNode = Trv.SelectedNode.Parent.Nodes(0)
        C("TextBoxName").Text = "Петров"
        Call_(f, "trv1_KeyDown", Trv, New KeyEventArgs(Keys.F6))
        Assert.StartsWith("Петров", Trv.SelectedNode.Text)
    End Sub

    ' Job: an employee's card saved with a network name; the tree shows it as a reload does.
    <Fact>
    Public Sub Tree_SavedEmployee_ShowsNetName()
        Dim p As MTr = NewPerson()
        C("txtFioS").Text = "Иванов И.И."
        C("txtPhoneS").Text = "123-45"
        C("txtNetNameS").Text = "PC-IVANOV"
        Click("Button1_Click")
        Assert.EndsWith("PC-IVANOV", p.Text)
    End Sub

    ' Rule: of several devices moved at once, only those with the history mark get a history line.
    <Fact>
    Public Sub MoveToDepot_HistoryOnlyForMarkedDevices()
        Dim p As MTr = NewPerson()
        Dim marked As String = NewDevice(p)
        Dim other As String = NewDevice(p, False)
        Click("Button60_Click")
        Assert.Equal(marked, CType(DevTree.Nodes(0), MDev).KodDevice)
        Dim depot As String = Db("select fldKodDepot from tblSprDepot")
        Answers("frmSeleDepot") = Sub(w)
                                       strKodDepot = depot : enable_Depot = True
                                   End Sub
        For Each n As TreeNode In DevTree.Nodes
            n.Checked = True
        Next
        Click("Button55_Click")
        Assert.Equal(depot, Db("select fldKodDepot from tblDevice where fldKodDevice=?", other))
        Assert.Equal(1, CInt(Db("select count(*) from tblHistoryMove")))
        Assert.Equal(marked, Db("select fldKodDevice from tblHistoryMove"))
    End Sub

End Class
