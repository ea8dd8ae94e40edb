Imports System.Reflection
Imports System.Windows.Forms
Imports KeeperLite

' The device windows: frmSeek, frmList, frmDetailsDevice, frmQuery/frmModel, frmShowPeople,
' frmShowHistoryMove. Each test starts on a fresh database built by the program's own frmTest from
' database.xml; the employee is added in the Placement window (frmSprPeopleNew) and the devices through
' its "add device" (model chosen, then the card filled and saved), as a user would. Modal dialogs are
' worked by a timer: frmMsg takes MsgAnswer, a dialog with an actor gets it (the actor works the
' dialog's own handlers, then the dialog is closed), any other dialog is closed.
Public Class DeviceTests
    Implements IDisposable

    Private Shared Template As String
    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "dev" & Guid.NewGuid.ToString("N"))
    Private ReadOnly KL As Assembly = GetType(frmList).Assembly
    Private ReadOnly Actors As New Dictionary(Of String, Action(Of Form))
    Private ReadOnly Done As New HashSet(Of Form)
    Private MsgAnswer As Boolean = True
    Private WithEvents Tm As New Timer With {.Interval = 30}
    Private pf As frmSprPeopleNew
    Private Person As String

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
            Dim t As String = Path.Combine(Path.GetTempPath(), "devTemplate" & Guid.NewGuid.ToString("N") & ".mdb")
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
        ' A device type with an icon and two models whose parameter (capacity) is 15 and 100.
        Dim ms As New MemoryStream
        Dim bmp As New Drawing.Bitmap(16, 16)
        bmp.Save(ms, Drawing.Imaging.ImageFormat.Png)
        Db("insert into tblSprType (fldKodType, fldNameType, fldIcoType, fldNote, fldOperator, fldCheck, fldCheck1) values ('T1', 'Монитор', ?, '', '', False, False)", ms.ToArray)
        For Each m As String() In {New String() {"M1", "L15", "15"}, New String() {"M2", "L100", "100"}}
            Db("insert into tblSprModel (fldKodModel, fldKodType, fldNameModel, fldCapacity, fldNote, fldOperator, fldKodCorp, fldKodEdizm, fldNFile, fldCheck, fldCheck1, fldKompl) values (?, 'T1', ?, ?, '', '', 'xxx', 'xxx', '', False, False, False)", m(0), m(1), CDbl(m(2)))
        Next
        ' Placement (menu Размещение оборудования): subdivision, department, employee.
        PublicEnablePeople = True
        PublicEnablePlace = True
        PublicEnableDepot = True
        PublicEnableTree = False
        StrKodOrder = "xxx"
        pf = New frmSprPeopleNew
        pf.Show()
        Dim trv As TreeView = C(pf, "trv1")
        trv.SelectedNode = trv.Nodes.Cast(Of MTr).First(Function(n) n.KodFirm <> "xxx")
        Call_(pf, "MenuItem2_Click", pf, EventArgs.Empty)
        Call_(pf, "MenuItem3_Click", pf, EventArgs.Empty)
        Call_(pf, "MenuItem4_Click", pf, EventArgs.Empty)
        Person = CType(trv.SelectedNode, MTr).KodPeople
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        MsgAnswer = False
        For Each w As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If Not TypeOf w Is frmSprPeopleNew Then w.Close()
        Next
        pf.Close()
        pf.Dispose()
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
            If Not w.Visible OrElse Not w.Modal OrElse Done.Contains(w) Then Continue For
            Done.Add(w)
            If TypeOf w Is frmMsg Then
                BM = MsgAnswer
                w.Close()
            ElseIf Actors.ContainsKey(w.GetType.Name) Then
                ' Run after this tick returns: a dialog the actor opens needs the timer again.
                Dim a As Action(Of Form) = Actors(w.GetType.Name)
                Dim d As Form = w
                w.BeginInvoke(New MethodInvoker(Sub()
                                                    a(d)
                                                    If Not d.IsDisposed AndAlso d.Visible Then d.Close()
                                                End Sub))
            Else
                w.Close()
            End If
        Next
    End Sub

    Private Shared Function Call_(ByVal o As Object, ByVal name As String, ByVal ParamArray a() As Object) As Object
        Return o.GetType.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(o, a)
    End Function

    Private Shared Sub Click(ByVal o As Object, ByVal name As String)
        Call_(o, name, o, EventArgs.Empty)
    End Sub

    ' A control of a form (the designers declare them Friend WithEvents).
    Private Shared Function C(ByVal o As Object, ByVal name As String) As Object
        Return o.GetType.GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(o, Nothing)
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

    ' A device for the employee, entered in Placement: model chosen, then its card filled and saved.
    Private Function NewDevice(ByVal model As String, ByVal serial As String, ByVal post As Date) As String
        Actors("frmSprModelNew") = Sub(w)
                                         w.Close()
                                         strKodType = "T1" : strKodModel = model
                                         strTextType = "Монитор" : strTextModel = model
                                         enable_SelectModel = True
                                     End Sub
        Actors("frmDetailsDevice") = Sub(w)
                                           C(w, "txtSerNom").Text = serial
                                           C(w, "txtDatePost").Value = post
                                           C(w, "ckbMove").Checked = True
                                           Click(w, "btnSave_Click")
                                       End Sub
        Dim before As Integer = CInt(Db("select count(*) from tblDevice"))
        Call_(pf, "addDev")
        Assert.Equal(before + 1, CInt(Db("select count(*) from tblDevice")))
        Return Db("select fldKodDevice from tblDevice where fldSerNom=?", serial)
    End Function

    ' The device list that a window opened without waiting (frmSeek, frmQuery).
    Private Function Listed() As String()
        Dim l As frmList = Application.OpenForms.OfType(Of frmList)().Last()
        Dim r() As String = CType(C(l, "lsv"), ListView).Items.Cast(Of ListViewItem).Select(Function(i) CStr(i.Tag)).ToArray()
        l.Close()
        Return r
    End Function

    ' The employee picker (frmShowPeople) chooses the employee in its tree, as a double click does.
    Private Sub PickPerson()
        Actors("frmShowPeople") = Sub(w)
                                        Dim t As TreeView = C(w, "trv1")
                                        t.SelectedNode = t.Nodes(0).Nodes(0).Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Tag = Person)
                                        Click(w, "MenuItem1_Click")
                                    End Sub
    End Sub

    ' Job: Поиск устройств - by serial number, then by a delivery date range, then by the employee
    ' picked in frmShowPeople (the picker returns the chosen employee's code into frmSeek).
    <Fact>
    Public Sub Seek_BySerial_ByDateRange_ByPickedEmployee()
        Dim d1 As String = NewDevice("M1", "SN-100", Today)
        Dim d2 As String = NewDevice("M1", "SN-200", Today.AddYears(-1))
        Dim f As New frmSeek
        f.Show()
        C(f, "cSerNom").Checked = True
        C(f, "txtSerNom").Text = "SN-200"
        Click(f, "btnList_Click")
        Assert.Equal({d2}, Listed())
        C(f, "cSerNom").Checked = False
        C(f, "txtDatePost").Checked = True
        C(f, "txtDatePost").Value = Today.AddDays(-10)
        C(f, "txtDatePost1").Value = Today
        Click(f, "btnList_Click")
        Assert.Equal({d1}, Listed())
        PickPerson()
        Click(f, "Button11_Click")
        Assert.Equal(Person, C(f, "txtPeople").Tag)
        C(f, "cPeople").Checked = True
        C(f, "txtDatePost").Checked = False
        Click(f, "btnList_Click")
        Assert.Equal({d1, d2}, Listed().OrderBy(Function(k) k = d2).ToArray())
        f.Close()
    End Sub

    ' Rule: a list opened for a responsible employee (linked on the card) keeps its own filter on
    ' refresh after the next search has reset the shared one.
    <Fact>
    Public Sub Seek_ByResponsibleEmployee_ListRefreshKeepsItsFilter()
        Dim d1 As String = NewDevice("M1", "SN-1", Today)
        NewDevice("M1", "SN-2", Today)
        strKodDevice = d1
        Using card As New frmDetailsDevice
            card.Show()
            PickPerson()
            Click(card, "Button35_Click")
        End Using
        Assert.Equal(Person, Db("select fldKodPeopleM from tblDeviceMolPeople where fldKodDevice=?", d1))
        Dim f As New frmSeek
        f.Show()
        PickPerson()
        Click(f, "Button12_Click")
        C(f, "cPeopleMol").Checked = True
        Click(f, "btnList_Click")
        f.Close()
        Dim l As frmList = Application.OpenForms.OfType(Of frmList)().Last()
        s_where4 = ""
        Click(l, "MenuItem10_Click")
        Assert.Equal({d1}, Listed())
    End Sub

    ' Job: the workplace picker (frmShowPlace) returns the chosen workplace into frmSeek, whose search
    ' then lists the device placed there (the place condition limits the workplace branch only).
    <Fact>
    Public Sub Seek_ByPickedWorkplace()
        NewDevice("M1", "SN-1", Today)
        Dim trv As TreeView = C(pf, "trv1")
        trv.SelectedNode = trv.SelectedNode.Parent
        Click(pf, "MenuItem5_Click")
        Dim place As String = CType(trv.SelectedNode, MTr).KodPlace
        Dim d2 As String = NewDevice("M1", "SN-2", Today)
        Assert.Equal(place, Db("select fldKodPlace from tblDevice where fldKodDevice=?", d2))
        Dim f As New frmSeek
        f.Show()
        Actors("frmShowPlace") = Sub(w)
                                       Dim t As TreeView = C(w, "trv1")
                                       t.SelectedNode = t.Nodes(0).Nodes(0).Nodes(0).Nodes.Cast(Of TreeNode).First(Function(n) n.Tag = place)
                                       Click(w, "MenuItem1_Click")
                                   End Sub
        Click(f, "Button10_Click")
        Assert.Equal(place, C(f, "txtPlace").Tag)
        C(f, "cPlace").Checked = True
        Click(f, "btnList_Click")
        Assert.Contains(d2, Listed())
        f.Close()
    End Sub

    ' Job: Поиск по параметрам - a saved search with one condition (type, parameter 10..20) finds the
    ' device whose model's parameter lies in the range, not the one at 100.
    <Fact>
    Public Sub Query_FindsDevicesWithModelParameterInRange()
        Dim d1 As String = NewDevice("M1", "SN-1", Today)
        NewDevice("M2", "SN-2", Today)
        Dim q As New frmQuery
        q.Show()
        C(q, "txtName").Text = "Мониторы 10-20"
        Click(q, "btnAdd_Click")
        Actors("frmModel") = Sub(w)
                                   C(w, "txtCapacity1").Text = "10"
                                   C(w, "txtCapacity2").Text = "20"
                                   Click(w, "btnAdd_Click")
                               End Sub
        Click(q, "MenuItem1_Click")
        Assert.Equal("20", Db("select fldCapacity2 from tblModel where fldKodType='T1'").ToString)
        Click(q, "MenuItem2_Click")
        Assert.Equal({d1}, Listed())
        q.Close()
    End Sub

    ' Job: the card - the warranty date edited and saved; the list shows the saved date.
    <Fact>
    Public Sub Card_SavesWarrantyDate()
        Dim d1 As String = NewDevice("M1", "SN-1", Today)
        Dim gar As Date = Today.AddYears(2)
        strKodDevice = d1
        strTextType = "Монитор" : strTextModel = "L15" : strKodType = "T1" : strKodModel = "M1"
        Using f As New frmDetailsDevice
            f.Show()
            C(f, "txtGarTo").Checked = True
            C(f, "txtGarTo").Value = gar
            Click(f, "btnSave_Click")
        End Using
        Assert.True(enable_Device)
        Assert.Equal(gar, CDate(Db("select fldGarTo from tblDevice where fldKodDevice=?", d1)))
    End Sub

    ' Job: the move history of a device (moved to a warehouse in Placement) opened from the list,
    ' its lines listed, then deleted.
    <Fact>
    Public Sub HistoryMove_ListsMoves_DeletesLines()
        Dim d1 As String = NewDevice("M1", "SN-1", Today)
        Dim depot As String = Db("select fldKodDepot from tblSprDepot")
        Actors("frmSeleDepot") = Sub(w)
                                       w.Close()
                                       strKodDepot = depot : enable_Depot = True
                                   End Sub
        Click(pf, "Button60_Click")
        Dim dev As TreeView = C(pf, "trv1dev")
        dev.Nodes(0).Checked = True
        Click(pf, "Button55_Click")
        Assert.Equal(1, CInt(Db("select count(*) from tblHistoryMove where fldKodDevice=?", d1)))
        Dim shown As New List(Of String)
        Actors("frmShowHistoryMove") = Sub(w)
                                             Dim l As ListView = C(w, "lsv1")
                                             For Each i As ListViewItem In l.Items
                                                 shown.Add(i.SubItems(9).Text)
                                                 i.Selected = True
                                             Next
                                             Click(w, "MenuItem1_Click")
                                         End Sub
        s_where1 = "" : s_where2 = "" : s_where3 = "" : s_where4 = "" : s_where5 = ""
        d_x1 = d_Def : d_x2 = Today : d_x1_r = d_Def : d_x2_r = Today
        PEnableGar = False
        Using l As New frmList
            l.Show()
            Click(l, "MenuItem5_Click")
        End Using
        Assert.Equal(1, shown.Count)
        Assert.StartsWith(Db("select fldFio from tblSprPeople where fldKodPeople=?", Person).ToString.Trim, shown(0))
        Assert.Equal(0, CInt(Db("select count(*) from tblHistoryMove where fldKodDevice=?", d1)))
    End Sub

    ' Rule: a device is deleted with its linked rows (moves, staff, works and plans with their
    ' people); another device's rows stay.
    <Fact>
    Public Sub ListDelete_RemovesDeviceAndOnlyItsLinkedRows()
        Dim d1 As String = NewDevice("M1", "SN-1", Today)
        Dim d2 As String = NewDevice("M1", "SN-2", Today)
        For Each d As String In {d1, d2}
            Db("insert into tblHistoryService (fldKodHistory, fldKodDevice) values (?, ?)", "H" & d, d)
            Db("insert into tblHistoryServicePeople (fldKodHistoryServicePeople, fldKodHistory) values (?, ?)", "HP" & d, "H" & d)
            Db("insert into tblWorks (fldKodWorks, fldKodHistory) values (?, ?)", "W" & d, "H" & d)
            Db("insert into tblPlanService (fldKodPlan, fldKodDevice) values (?, ?)", "P" & d, d)
            Db("insert into tblPlanServicePeople (fldKodPlanServicePeople, fldKodPlan) values (?, ?)", "PP" & d, "P" & d)
            Db("insert into tblDeviceMolPeople (fldKodDeviceMolPeople, fldKodDevice, fldKodPeopleM) values (?, ?, ?)", "M" & d, d, Person)
        Next
        s_where1 = " and tblDevice.fldSerNom='SN-1' " : s_where2 = s_where1 : s_where3 = s_where1 : s_where4 = "" : s_where5 = ""
        d_x1 = d_Def : d_x2 = Today : d_x1_r = d_Def : d_x2_r = Today
        PEnableGar = False
        Using l As New frmList
            l.Show()
            Click(l, "MenuItem11_Click")
            Assert.Equal(0, CType(C(l, "lsv"), ListView).Items.Count)
        End Using
        For Each t As String In {"tblDevice", "tblHistoryService", "tblPlanService", "tblDeviceMolPeople"}
            Assert.Equal(0, CInt(Db("select count(*) from " & t & " where fldKodDevice=?", d1)))
            Assert.Equal(1, CInt(Db("select count(*) from " & t & " where fldKodDevice=?", d2)))
        Next
        Assert.Equal("HP" & d2, Db("select fldKodHistoryServicePeople from tblHistoryServicePeople"))
        Assert.Equal(1, CInt(Db("select count(*) from tblHistoryServicePeople")))
        Assert.Equal(1, CInt(Db("select count(*) from tblWorks")))
        Assert.Equal(1, CInt(Db("select count(*) from tblPlanServicePeople")))
    End Sub

End Class
