Imports System.Reflection
Imports System.Windows.Forms
Imports Mono.Data.Sqlite
Imports KeeperLite

' Справочники: список frmSpr, выбор периода frmPeriod, объединение моделей frmMergeModel,
' каталог программ frmSprPrograms; на базе, построенной frmTest: виды работ frmSprKindService, параметры
' моделей frmSprParametersNew, окно моделей frmSprModelNew (рисунок типа - frmIcon, рисунок модели - frmPict).
' База - файл SQLite за заменой OleDb. Нужны LANG=en_US.UTF-8 и
' DISPLAY (Xvfb).
<Collection("Module_Main")>
Public Class SprTests

    ''' <summary>
    ''' Each call gets its own uniquely named temporary database file, so no test sees another
    ''' test's rows. The ".mdb" extension is only part of the name; OnDb opens the file through the
    ''' SQLite provider.
    ''' </summary>
    Private Shared Sub NewDb(ByVal sql As String, ByVal ParamArray p() As Object)
        OnDb(Path.Combine(Path.GetTempPath(), "hspr_" & Guid.NewGuid.ToString("N") & ".mdb"), sql, p)
    End Sub

    ' База db (файл SQLite за заменой OleDb) с данными sql; S_Con на неё.
    Private Shared Sub OnDb(ByVal db As String, ByVal sql As String, ByVal p() As Object)
        ' Opening the connection creates the file if it is missing, so NewDb needs no existing
        ' file. Parameters are added in the order of p, so each value binds to the "?"
        ' placeholders of sql from left to right.
        Using c As New SqliteConnection("Data Source=" & db)
            c.Open()
            Using cmd As New SqliteCommand(sql, c)
                For Each v In p
                    cmd.Parameters.Add(New SqliteParameter() With {.Value = v})
                Next
                ' With an empty sql nothing is executed, so a copied template is used exactly as
                ' it was built.
                If sql <> "" Then cmd.ExecuteNonQuery()
            End Using
        End Using
        ' The application globals are set only after the setup connection is disposed, so set_Con
        ' points the program at a file whose schema and rows are already written.
        Module_Main.Cur_Dir = db
        Module_Main.TypeOfVersion = "0"
        Module_Main.set_Con()
        Module_Main.NameGr = Module_Main.Str_Name_Adm
    End Sub

    ' Новая база, как её строит проверка данных (frmTest) из database.xml (строится раз, копируется на тест),
    ' и данные теста sql.
    Private Shared Template As String
    Private Shared Sub BuiltDb(ByVal sql As String, ByVal ParamArray p() As Object)
        ' Template is a shared field, so the frmTest build runs once per test run. Later calls
        ' only copy the finished file.
        If Template Is Nothing Then
            Module_Main.Cur_Dir = Path.Combine(Path.GetTempPath(), "hsprT_" & Guid.NewGuid.ToString("N") & ".mdb")
            ' An empty file is written first so that Cur_Dir exists before set_Con connects to it
            ' and frmTest fills it from database.xml.
            File.WriteAllBytes(Module_Main.Cur_Dir, New Byte() {})
            Module_Main.set_Con()
            Module_Main.XML_Dir = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "database.xml")
            Using ft As New frmTest
                ' Button1_Click is not public, so it is invoked through reflection with the form
                ' itself as sender. It runs inside Answering so that any modal message boxes
                ' raised during the build are answered and closed.
                Answering(Sub() GetType(frmTest).GetMethod("Button1_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(ft, New Object() {ft, EventArgs.Empty}))
            End Using
            ' Cur_Dir still holds the freshly built file at this point, and that path becomes the
            ' template for every later copy.
            Template = Module_Main.Cur_Dir
        End If
        Dim db As String = Path.Combine(Path.GetTempPath(), "hspr_" & Guid.NewGuid.ToString("N") & ".mdb")
        ' Each test works on its own copy, so its inserts, updates and deletes never reach the
        ' template.
        File.Copy(Template, db)
        OnDb(db, sql, p)
        Module_Main.user_fio = "test"
        ' A progress bar placed in a throwaway ToolStrip is installed as pProgress, so any form
        ' code that uses pProgress finds a live control.
        Dim ts As New ToolStrip : Module_Main.pProgress = New ToolStripProgressBar : ts.Items.Add(Module_Main.pProgress)
    End Sub

    ' Пока идёт job, модальные окна ведёт таймер: frmMsg отвечает "да", другое окно получает act и закрывается.
    Private Shared Sub Answering(ByVal job As Action, Optional ByVal act As Action(Of Form) = Nothing)
        ' seen makes sure each dialog is handled only once. A form that is closing can still
        ' appear in OpenForms on a later tick, and without this check act would run on it again.
        Dim seen As New HashSet(Of Form)
        ' A Windows Forms timer ticks only while a message loop is pumping, which is what happens
        ' inside the modal loops that job opens. Disposing the timer when job returns stops it
        ' from acting on later tests.
        Using tm As New Timer With {.Interval = 50}
            AddHandler tm.Tick, Sub()
                                    ' OpenForms is copied with ToList because closing a form
                                    ' inside the loop changes that collection.
                                    For Each w As Form In Application.OpenForms.Cast(Of Form).ToList
                                        If w.Visible AndAlso w.Modal AndAlso seen.Add(w) Then
                                            ' For frmMsg only BM is set to True before the close.
                                            ' For any other modal form act runs first, for example
                                            ' pressing its OK button, and the form is closed
                                            ' afterwards only if act left it open.
                                            If TypeOf w Is frmMsg Then Module_Main.BM = True Else If act IsNot Nothing Then act(w)
                                            If Not w.IsDisposed AndAlso w.Visible Then w.Close()
                                        End If
                                    Next
                                End Sub
            tm.Start()
            job()
        End Using
    End Sub

    ''' <summary>
    ''' Reads go through a separate connection on the current Cur_Dir, so the assertions see what
    ''' the form code wrote to the file rather than any state held in the form.
    ''' </summary>
    Private Shared Function Rows(ByVal sql As String) As DataTable
        Dim t As New DataTable
        Using c As New SqliteConnection("Data Source=" & Module_Main.Cur_Dir)
            Using da As New SqliteDataAdapter(sql, c)
                da.Fill(t)
            End Using
        End Using
        Return t
    End Function

    ' Модальное окно типа T, когда оно откроется, получает действие act (как пользователь).
    Private Shared Sub OnDialog(Of T As Form)(ByVal act As Action(Of T))
        ' This timer is never disposed, and it stops at its first match, so it fires act at most
        ' once. It must be armed before the call that opens the dialog, because that call blocks
        ' until the dialog closes.
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms
                                    ' The match is on type alone, not on Modal, so the first open
                                    ' form of type T receives act.
                                    If TypeOf f Is T Then
                                        tm.Stop()
                                        act(CType(f, T))
                                        Exit For
                                    End If
                                Next
                            End Sub
        tm.Start()
    End Sub

    <Fact>
    Public Sub Spr_RowAddedEditedDeleted()
        ' The columns follow the tblSprPlacing layout that frmSpr reads, and SprNameTable points
        ' frmSpr at this table.
        NewDb("create table tblSprPlacing (fldKodPlacing text primary key, fldName text, fldNote text, fldOperator text)")
        Module_Main.SprNameTable = "tblSprPlacing"
        Module_Main.PEnableSprSele = False
        Using f As New frmSpr
            f.Show()
            Dim txt As TextBox = f.Controls("txtName")
            txt.Text = "Ремонт"
            ' add inserts a row named from txtName. The assertions that follow expect exactly one
            ' row, with a generated key of 20 characters.
            f.add()
            Dim t As DataTable = Rows("select * from tblSprPlacing")
            Assert.Equal(1, t.Rows.Count)
            Assert.Equal("Ремонт", t.Rows(0)("fldName"))
            Dim kod As String = t.Rows(0)("fldKodPlacing")
            Assert.Equal(20, kod.Length)
            txt.Text = "Замена"
            ' save rewrites the current row in place. The key kod stays the same and only fldName
            ' changes, which the next query checks.
            f.save()
            Assert.Equal("Замена", Rows("select fldName from tblSprPlacing where fldKodPlacing='" & kod & "'").Rows(0)(0))
            ' del_row takes the key directly and removes the row, leaving the table empty.
            f.del_row(kod)
            Assert.Equal(0, Rows("select * from tblSprPlacing").Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ShowSprX_PicksRowIntoCombo()
        NewDb("create table tblSprState (fldKodState text primary key, fldName text);" &
              "insert into tblSprState values ('s1','Исправно'); insert into tblSprState values ('s2','Неисправно');")
        Using owner As New Form, cmb As New ComboBox
            owner.Controls.Add(cmb) : owner.Show()
            ' arr maps combo positions to keys: index 0 holds "s1", matching the item "Исправно".
            Dim arr(10) As String
            cmb.Items.Add("Исправно") : arr(0) = "s1" : cmb.SelectedIndex = 0
            OnDialog(Of frmSpr)(Sub(f)
                                    Dim trv As TreeView = f.Controls("trv")
                                    ' Selecting node 1 and expecting "Неисправно" means the tree
                                    ' lists the rows in the order s1, s2.
                                    trv.SelectedNode = trv.Nodes(1)
                                    f.sele()
                                End Sub)
            ' ShowSprX opens frmSpr modally. The OnDialog timer armed above picks the node and
            ' calls sele while ShowSprX is waiting, after which the chosen name lands in cmb.
            Module_Main.ShowSprX("tblSprState", "fldKodState", "fldName", owner, cmb, arr)
            Assert.Equal("Неисправно", cmb.SelectedItem)
            Assert.Equal("xxx", Module_Main.PSprKod)
        End Using
    End Sub

    <Fact>
    Public Sub Period_ChosenIntoPickers()
        Using owner As New Form, d1 As New DateTimePicker, d2 As New DateTimePicker
            ' d1 starts unchecked so that the final assertion shows sele_per checking it once a
            ' period is chosen.
            d1.ShowCheckBox = True : d1.Checked = False
            owner.Controls.Add(d1) : owner.Controls.Add(d2) : owner.Show()
            OnDialog(Of frmPeriod)(Sub(f)
                                       CType(f.Controls("D1"), DateTimePicker).Value = New Date(2024, 3, 1)
                                       CType(f.Controls("D2"), DateTimePicker).Value = New Date(2024, 3, 31)
                                       CType(f.Controls("btnOk"), Button).PerformClick()
                                   End Sub)
            ' sele_per blocks while frmPeriod is open. The OnDialog action sets 1 to 31 March 2024
            ' and presses btnOk, and both dates are then copied into d1 and d2.
            Module_Main.sele_per(owner, d1, d2)
            Assert.Equal(New Date(2024, 3, 1), d1.Value.Date)
            Assert.True(d1.Checked)
            Assert.Equal(New Date(2024, 3, 31), d2.Value.Date)
            Assert.False(Module_Main.EnablePeriod)
        End Using
    End Sub

    <Fact>
    Public Sub MergeModel_DevicesMovedToKeptModel()
        Dim ico() As Byte
        ' A blank 16x16 PNG serves as the icon blob of type T.
        Using b As New Drawing.Bitmap(16, 16), ms As New MemoryStream
            b.Save(ms, Drawing.Imaging.ImageFormat.Png) : ico = ms.ToArray
        End Using
        NewDb("create table tblSprType (fldKodType text primary key, fldNameType text, fldIcoType blob, fldNote text);" &
              "create table tblSprModel (fldKodModel text primary key, fldKodType text, fldNameModel text, fldNote text, fldNFile text, fldCapacity double, fldKodCorp text, fldKodEdizm text);" &
              "create table tblSprCorp (fldKodCorp text primary key, fldName text); create table tblEdizm (fldKodEdizm text primary key, fldName text);" &
              "create table tblDevice (fldKodDevice text primary key, fldKodType text, fldKodModel text);" &
              "create table tblParametersModels (fldKodParameterModel text primary key, fldKodModel text);" &
              "insert into tblSprType values ('T','Принтер',null,'');" &
              "insert into tblSprCorp values ('c','HP'); insert into tblEdizm values ('e','шт');" &
              "insert into tblSprModel values ('m1','T','LJ 1010','','?',0,'c','e'); insert into tblSprModel values ('m2','T','LJ-1010','','?',0,'c','e');" &
              "insert into tblDevice values ('d1','T','m1'); insert into tblDevice values ('d2','T','m2');" &
              "insert into tblParametersModels values ('p2','m2');")
        ' The blob is bound as a parameter in a separate statement, since the NewDb call above
        ' passes no parameters.
        Using c As New SqliteConnection("Data Source=" & Module_Main.Cur_Dir), cmd As New SqliteCommand("update tblSprType set fldIcoType=?", c)
            c.Open() : cmd.Parameters.Add(New SqliteParameter() With {.Value = ico}) : cmd.ExecuteNonQuery()
        End Using
        Dim ts As New ToolStrip
        Module_Main.pProgress = New ToolStripProgressBar
        ts.Items.Add(Module_Main.pProgress)
        Using f As New frmMergeModel
            f.Show()
            ' Тип выбирается в списке, как щелчком пользователя.
            Dim lsv As ListView = f.Controls.Find("lsv1", True)(0)
            lsv.Show() ' как Timer1 после открытия окна
            ' Switching Selected off and then on raises a selection change even if the item was
            ' already selected, and that change fills trv1 with the models of the type.
            lsv.Items(0).Selected = False : lsv.Items(0).Selected = True
            Dim trv As TreeView = f.Controls.Find("trv1", True)(0)
            ' The two nodes are m1 and m2, the two spellings of the same model under type T.
            Assert.Equal(2, trv.Nodes.Count)
            ' Both models are checked, and node 0 (m1) is the selected one. The assertions after
            ' Button1_Click show that m1 is kept: d2 moves to m1, m2 and its parameter row p2 are
            ' deleted, and the tree keeps one node.
            trv.Nodes(0).Checked = True : trv.Nodes(1).Checked = True
            trv.SelectedNode = trv.Nodes(0)
            GetType(frmMergeModel).GetMethod("Button1_Click", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, New Object() {Nothing, EventArgs.Empty})
            Assert.Equal(2, Rows("select * from tblDevice where fldKodModel='m1'").Rows.Count)
            Assert.Equal(1, Rows("select * from tblSprModel").Rows.Count)
            Assert.Equal(0, Rows("select * from tblParametersModels").Rows.Count)
            Assert.Equal(1, trv.Nodes.Count)
        End Using
    End Sub

    <Fact>
    Public Sub Programs_RowInUseNotDeleted()
        ' p1 is used by the installed-program row i1, while p2 is referenced by nothing.
        NewDb("create table tblTypeProgram (fldKodTypeProgram text primary key, fldName text);" &
              "create table tblSprCorp (fldKodCorp text primary key, fldName text);" &
              "create table tblSprProgramms (fldKodProgramm text primary key, fldNameProg text, fldKodTypeProgram text, fldKodCorp text, fldCorp text, fldKey text, fldNote text, fldOperator text);" &
              "create table tblProgramms (fldKodProg text primary key, fldKodProgramm text);" &
              "create table tblLicense (fldKodLicense text primary key, fldKodProgramm text);" &
              "insert into tblTypeProgram values ('t','ОС'); insert into tblSprCorp values ('c','Corp');" &
              "insert into tblSprProgramms values ('p1','Офис','t','c','Corp','?','?','');" &
              "insert into tblSprProgramms values ('p2','Архиватор','t','c','Corp','?','?','');" &
              "insert into tblProgramms values ('i1','p1');")
        Module_Main.PEnableSprSele = False
        Using f As New frmSprPrograms
            ' del_row returns False and keeps a program that is still referenced, and returns True
            ' after deleting an unused one.
            Assert.False(f.del_row("p1"))
            Assert.True(f.del_row("p2"))
            Dim t As DataTable = Rows("select fldKodProgramm from tblSprProgramms")
            Assert.Equal(1, t.Rows.Count)
            Assert.Equal("p1", t.Rows(0)(0))
        End Using
    End Sub

    ' ---- Окна меню Справочники главного окна на базе, построенной frmTest ----

    <Fact>
    Public Sub KindService_AddedRenamedDeleted()
        BuiltDb("")
        Using m As New frmMain
            ' The menu item opens frmSprKindService as a form owned by m, so Single fails unless
            ' exactly one such form is open.
            m.MenuItem94.PerformClick()
            Dim f As frmSprKindService = m.OwnedForms.OfType(Of frmSprKindService).Single
            ' Adding while node 0 is selected stores that node's Tag as the new row's
            ' fldKodService, which the assertion below compares.
            f.trv.SelectedNode = f.trv.Nodes(0) ' вид обслуживания, заведённый frmTest
            f.txtName.Text = "Чистка"
            f.btnAdd.PerformClick()
            ' After btnAdd the new node is the selected one, and its Tag carries the new row's
            ' key.
            Dim kod As String = f.trv.SelectedNode.Tag
            Dim sql As String = "select fldNameKindService, fldKodService from tblSprKindService where fldKodKindService='" & kod & "'"
            Assert.Equal(f.trv.Nodes(0).Tag, Rows(sql).Rows(0)("fldKodService"))
            f.txtName.Text = "Замена"
            f.btnSave.PerformClick()
            Assert.Equal("Замена", Rows(sql).Rows(0)("fldNameKindService"))
            ' The delete runs under Answering because it raises a modal confirmation, which
            ' Answering answers and closes.
            Answering(AddressOf f.btnDel.PerformClick)
            Assert.Equal(0, Rows(sql).Rows.Count)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Parameters_ValueAddedParameterWithValueNotDeleted()
        BuiltDb("")
        Using m As New frmMain
            m.MenuItem130.PerformClick()
            Dim f As frmSprParametersNew = m.OwnedForms.OfType(Of frmSprParametersNew).Single
            f.txtName.Text = "Цвет"
            f.btnAddPar.PerformClick()
            Dim par As TreeNode = f.trv.SelectedNode
            f.txtValue.Text = "Белый"
            ' The value is added under the parameter that btnAddPar just created and selected,
            ' captured in par.
            f.btnAddValue.PerformClick()
            Assert.Equal("Цвет", Rows("select fldNameParameter from tblSprParameters where fldKodParameter='" & par.Tag & "'").Rows(0)(0))
            Assert.Equal("Белый", Rows("select fldValueS from tblSprValues where fldKodParameter='" & par.Tag & "'").Rows(0)(0))
            f.trv.SelectedNode = par
            ' Deleting a parameter that still has a value leaves its row in place, as the count of
            ' 1 below shows.
            Answering(AddressOf f.btnDel.PerformClick)
            Assert.Equal(1, Rows("select * from tblSprParameters where fldKodParameter='" & par.Tag & "'").Rows.Count)
            ' The value node is deleted first, and after that the parameter itself can be deleted,
            ' leaving both tables empty.
            f.trv.SelectedNode = par.Nodes(0)
            Answering(AddressOf f.btnDel.PerformClick)
            f.trv.SelectedNode = par
            Answering(AddressOf f.btnDel.PerformClick)
            Assert.Equal(0, Rows("select * from tblSprParameters").Rows.Count)
            Assert.Equal(0, Rows("select * from tblSprValues").Rows.Count)
            f.Close()
        End Using
    End Sub

    ' Справочники > Список моделей устройств (frmSprModelNew), когда его дерево показано (таймер окна).
    Private Shared Function Models(ByVal m As frmMain) As frmSprModelNew
        ' MenuItem14 opens frmSprModelNew as an owned form of m.
        m.MenuItem14.PerformClick()
        Dim f As frmSprModelNew = m.OwnedForms.OfType(Of frmSprModelNew).Single
        Dim t0 As Date = Now.AddSeconds(10)
        ' Messages are pumped for up to 10 seconds so the window's own timer can run and show
        ' trvType. If that time runs out, the form is returned anyway and the caller's assertions
        ' fail.
        While Not f.trvType.Visible AndAlso Now < t0
            Application.DoEvents()
        End While
        Return f
    End Function

    ' Окно моделей: рисунок типа выбирается в frmIcon из папки User_Pictures.
    <Fact>
    Public Sub ModelWindow_TypeIconChosenInIcon()
        BuiltDb("")
        Module_Main.User_Pictures = Path.Combine(Path.GetTempPath(), "hspr_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Module_Main.User_Pictures)
        Using b As New Drawing.Bitmap(16, 16)
            ' Every pixel is red, so whichever pixel is checked later has a known colour.
            For x As Integer = 0 To 15 : For y As Integer = 0 To 15 : b.SetPixel(x, y, Drawing.Color.Red) : Next : Next
            b.Save(Path.Combine(Module_Main.User_Pictures, "red.png"), Drawing.Imaging.ImageFormat.Png)
        End Using
        Using m As New frmMain
            Dim f As frmSprModelNew = Models(m)
            ' The selected node's Tag is the key of the type whose icon is replaced.
            Dim kod As String = f.trvType.SelectedNode.Tag ' пустой каталог: окно заводит тип само
            ' frmIcon lists User_Pictures, which holds only red.png, and its OK button is pressed
            ' with that choice.
            Answering(AddressOf f.btnImg.PerformClick, Sub(w) CType(w, frmIcon).btnOk.PerformClick())
            ' Decoding the stored blob as a bitmap and finding red at (8,8) proves the chosen
            ' picture was written to fldIcoType.
            Using ms As New MemoryStream(CType(Rows("select fldIcoType from tblSprType where fldKodType='" & kod & "'").Rows(0)(0), Byte())),
                  img As New Drawing.Bitmap(ms)
                Assert.Equal(Drawing.Color.Red.ToArgb, img.GetPixel(8, 8).ToArgb)
            End Using
            f.Close()
        End Using
    End Sub

    ' Окно моделей: рисунок модели (файл в ImageDevices) открывается в frmPict.
    <Fact>
    Public Sub ModelWindow_ModelPictureShown()
        Dim ico() As Byte
        Using b As New Drawing.Bitmap(16, 16), ms As New MemoryStream
            b.Save(ms, Drawing.Imaging.ImageFormat.Png) : ico = ms.ToArray
        End Using
        ' ico binds to the single "?" in fldIcoType, and fldNFile 'm.png' names the file written
        ' into ImageDevices below.
        BuiltDb("insert into tblSprType (fldKodType, fldNameType, fldIcoType, fldNote, fldOperator, fldCheck, fldCheck1) values ('T', 'Принтер', ?, '', '', 0, 0);" &
                "insert into tblSprModel (fldKodModel, fldKodType, fldNameModel, fldNote, fldNFile, fldCapacity, fldKodCorp, fldKodEdizm, fldOperator, fldCheck, fldCheck1, fldKompl) values ('M', 'T', 'LJ', '', 'm.png', 0, 'xxx', 'xxx', '', 0, 0, 0);", ico)
        Module_Main.ImageDevices = Path.Combine(Path.GetTempPath(), "hspr_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Module_Main.ImageDevices)
        ' The width of 40 sets this picture apart from the 16-pixel type icon.
        Using b As New Drawing.Bitmap(40, 20)
            b.Save(Path.Combine(Module_Main.ImageDevices, "m.png"), Drawing.Imaging.ImageFormat.Png)
        End Using
        Using m As New frmMain
            Dim f As frmSprModelNew = Models(m)
            ' The first model under the first type is selected, which is model M under type T.
            f.trvType.SelectedNode = f.trvType.Nodes(0).Nodes(0)
            Dim w As Integer = 0
            ' The picture width is read from frmPict inside the Answering action, before the
            ' window is closed.
            Answering(AddressOf f.Button11.PerformClick, Sub(p) w = CType(p, frmPict).pct.Image.Width)
            Assert.Equal(40, w)
            f.Close()
        End Using
    End Sub

    ' Окно моделей: пёстрый рисунок типа 32x32, чей файл длиннее 1501 байта, тоже сохраняется.
    <Fact>
    Public Sub ModelWindow_ColourfulTypeIconChosenInIcon()
        BuiltDb("")
        Module_Main.User_Pictures = Path.Combine(Path.GetTempPath(), "hspr_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Module_Main.User_Pictures)
        ' A fixed seed makes the noise, and so the file size, the same on every run. Random
        ' colours leave PNG little to compress, which keeps the file large.
        Dim rnd As New Random(1)
        Using b As New Drawing.Bitmap(32, 32)
            For x As Integer = 0 To 31 : For y As Integer = 0 To 31 : b.SetPixel(x, y, Drawing.Color.FromArgb(rnd.Next(256), rnd.Next(256), rnd.Next(256))) : Next : Next
            ' Pixel (8,8) is set to red after the noise so the check has one known colour to
            ' compare.
            b.SetPixel(8, 8, Drawing.Color.Red)
            b.Save(Path.Combine(Module_Main.User_Pictures, "pc.png"), Drawing.Imaging.ImageFormat.Png)
        End Using
        Using m As New frmMain
            Dim f As frmSprModelNew = Models(m)
            Dim kod As String = f.trvType.SelectedNode.Tag
            Answering(AddressOf f.btnImg.PerformClick, Sub(w) CType(w, frmIcon).btnOk.PerformClick())
            Using ms As New MemoryStream(CType(Rows("select fldIcoType from tblSprType where fldKodType='" & kod & "'").Rows(0)(0), Byte())),
                  img As New Drawing.Bitmap(ms)
                Assert.Equal(Drawing.Color.Red.ToArgb, img.GetPixel(8, 8).ToArgb)
            End Using
            f.Close()
        End Using
    End Sub
End Class
