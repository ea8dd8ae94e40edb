Imports System.Text
Imports System.Windows.Forms
Imports Mono.Data.Sqlite
Imports KeeperLite
Imports KeeperLite.Module_Main

' Мастер отчётов: frmReports строит запрос по выбранным таблицам и полям, frmSeleDialog
' добавляет условия диалога и показывает строки в frmShowSele, шаблон сохраняется в UserXLT_Dir.
' База - файл SQLite за заменой OleDb. Нужны LANG=en_US.UTF-8 и DISPLAY (Xvfb).
<Collection("Module_Main")>
Public Class WizardTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own folder and database
    ''' file.
    ''' </summary>
    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "hwiz" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Dir)
        Dim db As String = Path.Combine(Dir, "Keeper Lite.mdb")
        ' The SQLite file is created when the connection is first opened.
        Using c As New SqliteConnection("Data Source=" & db)
            c.Open()
            For Each s As String In New String() {
                "create table tblDevice (fldKodDevice text primary key, fldInvNom text, fldKodModel text, fldKodPlace text, fldDatePost datetime, fldPrice double)",
                "create table tblSprModel (fldKodModel text primary key, fldName text)",
                "create table tblSprPlace (fldKodPlace text primary key, fldName text)",
                "insert into tblSprModel values ('M1', 'Монитор'), ('M2', 'Принтер')",
                "insert into tblSprPlace values ('P1', 'Склад'), ('P2', 'Офис')"}
                Using cmd As New SqliteCommand(s, c)
                    cmd.ExecuteNonQuery()
                End Using
            Next
            ' Four devices. D4, dated 1 May, falls outside the March period used by the dialog
            ' tests, while D1 (5 March), D3 (9 March) and D2 (20 March) fall inside it.
            For Each d In New Object() {New Object() {"D1", "001", "M1", "P1", New Date(2024, 3, 5), 100.0},
                                        New Object() {"D2", "002", "M1", "P1", New Date(2024, 3, 20), 50.0},
                                        New Object() {"D3", "003", "M2", "P2", New Date(2024, 3, 9), 70.0},
                                        New Object() {"D4", "004", "M2", "P2", New Date(2024, 5, 1), 30.0}}
                ' Parameters are positional and follow the column order of tblDevice.
                Using cmd As New SqliteCommand("insert into tblDevice values (?, ?, ?, ?, ?, ?)", c)
                    For Each v In CType(d, Object())
                        ' One parameter per value, added in the order of the row array.
                        cmd.Parameters.Add(New SqliteParameter() With {.Value = v})
                    Next
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
        ' These are shared fields of Module_Main, reassigned by each test instance; the
        ' Module_Main collection keeps xUnit from running these classes in parallel.
        Cur_Dir = db : TypeOfVersion = "0" : set_Con()
        ' Saved user templates go to this test's folder, and built-in templates come from the
        ' output folder.
        UserXLT_Dir = Dir : XLT_Dir = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "XLT")
        ToExcel = True : PPMain = Nothing
        ' Полоса хода работы главного окна, которую показывает frmShowSele.
        Dim bar As New ToolStrip : pProgress = New ToolStripProgressBar : bar.Items.Add(pProgress)
        ' The workbook written on printing lands here, where the user-template test looks for
        ' Devices_*.txt.
        Environment.SetEnvironmentVariable("KEEPER_REPORTS", Dir)
        ' Called after set_Con so the wizard's table list matches this database; the field test
        ' calls it again after adding a table.
        frmReports.fill_TableInfo()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToArray copies the list, since each Close removes a form from OpenForms.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            f.Close()
        Next
        ' Cleared so later tests are not sent to a deleted folder.
        Environment.SetEnvironmentVariable("KEEPER_REPORTS", Nothing)
        ' Array.Clear resets the shared table info in place; its length stays the same.
        System.Array.Clear(Arr_TableInfo, 0, Arr_TableInfo.Length)
        ' Deleted with everything in it, including saved templates and printed files.
        Directory.Delete(Dir, True)
    End Sub

    Private Shared Function Node(ByVal nodes As TreeNodeCollection, ByVal start As String) As frmReports.TNode
        ' Node texts pair a name and a caption around a space, such as Device - tblDevice.
        ' Matching on the name plus a space keeps fldKodDevice from matching
        ' fldKodDeviceMolPeople, and First throws when nothing matches.
        Return nodes.Cast(Of frmReports.TNode).First(Function(n) n.Text.StartsWith(start & " ") OrElse n.Text.EndsWith(" " & start))
    End Function

    Private Shared Function Opened(Of T As Form)() As T
        ' The most recently opened form of type T.
        Return Application.OpenForms.OfType(Of T).Last()
    End Function

    ' Как пользователь: главная таблица tblDevice, из связанных справочников - их названия, поля
    ' устройства, SUM по цене, дата поступления в диалог, сортировка и группировка по инв. номеру.
    Private Shared Function Build() As frmReports
        Dim f As New frmReports
        f.Show()
        ' The main table is chosen by its list text.
        f.cmbMainTable.SelectedIndex = f.cmbMainTable.Items.IndexOf("Device - tblDevice")
        For Each t As String In New String() {"tblSprModel", "tblSprPlace"}
            Dim tn As frmReports.TNode = Node(f.trv1.Nodes, t)
            ' A related table and its name field are checked, and the field is then selected for
            ' the menu command.
            tn.Checked = True : Node(tn.Nodes, "fldName").Checked = True
            f.trv1.SelectedNode = Node(tn.Nodes, "fldName") : f.MenuItem11.PerformClick()
        Next
        For Each fld As String In New String() {"fldInvNom", "fldPrice"}
            Node(f.trv2.Nodes, fld).Checked = True
        Next
        ' Menu commands act on the selected node, so each one follows a selection.
        f.trv2.SelectedNode = Node(f.trv2.Nodes, "fldPrice") : f.MenuItem17.PerformClick()
        f.trv2.SelectedNode = Node(f.trv2.Nodes, "fldDatePost") : f.MenuItem2.PerformClick()
        f.trv2.SelectedNode = Node(f.trv2.Nodes, "fldInvNom") : f.MenuItem19.PerformClick() : f.MenuItem20.PerformClick()
        ' The first node of TD and of TS, and every node of TG, are checked.
        f.TD.Nodes(0).Checked = True : f.TS.Nodes(0).Checked = True
        For Each n As TreeNode In f.TG.Nodes
            n.Checked = True
        Next
        Return f
    End Function

    <Fact>
    Public Sub Wizard_SqlFromTablesFieldsSortAndFormula()
        Using f As frmReports = Build()
            f.Button1.PerformClick()
            ' Related names come first, then the device fields, with fldPrice wrapped in SUM.
            Assert.Equal(" tblSprModel.fldName As tblSprModel_fldName, tblSprPlace.fldName As tblSprPlace_fldName, tblDevice.fldInvNom As tblDevice_fldInvNom, SUM(tblDevice.fldPrice) As tblDevice_fldPrice", PSQFields)
            Assert.Equal("tblSprModel.fldKodModel=tblDevice.fldKodModel AND tblSprPlace.fldKodPlace=tblDevice.fldKodPlace", PSQInner)
            Assert.Equal("tblSprModel , tblDevice , tblSprPlace ", PSQFrom)
            Assert.Equal(" tblDevice.fldInvNom", PSQOrder)
            ' The group list has every chosen field except the summed price.
            Assert.Equal(" tblSprModel.fldName, tblSprPlace.fldName, tblDevice.fldInvNom", PSQGroup)
            Assert.Equal("1", Arr_Dialog(0, 3))
        End Using
    End Sub

    <Fact>
    Public Sub Dialog_PeriodConditionRowsInGrid()
        Using f As frmReports = Build()
            f.Button1.PerformClick()
            Dim d As frmSeleDialog = Opened(Of frmSeleDialog)()
            Dim dates = d.Controls.OfType(Of frmSeleDialog.TextBoxDate)().ToArray()
            ' The tag prefix tells the start box (1-) from the end box (2-).
            dates.First(Function(x) x.Tag.ToString.StartsWith("1-")).Value = New Date(2024, 3, 1)
            dates.First(Function(x) x.Tag.ToString.StartsWith("2-")).Value = New Date(2024, 3, 31)
            d.btnNext.PerformClick()
            Dim g As frmShowSele = Opened(Of frmShowSele)()
            ' Only as many sub-items as there are columns are joined.
            Dim rows = g.lsv1.Items.Cast(Of ListViewItem).Select(Function(it) String.Join("|", it.SubItems.Cast(Of ListViewItem.ListViewSubItem).Take(g.lsv1.Columns.Count).Select(Function(s) s.Text))).ToArray()
            ' The March period leaves out D4. Rows are sorted by inventory number, and with one
            ' device per group each sum equals its own price.
            Assert.Equal(New String() {"Монитор|Склад|001|100", "Монитор|Склад|002|50", "Принтер|Офис|003|70"}, rows)
        End Using
    End Sub

    ' Сохранённый шаблон находится в меню пользовательских отчётов главного окна, выполняется с
    ' периодом и печатается в книгу (Excel-заменитель пишет показанную книгу в KEEPER_REPORTS).
    <Fact>
    Public Sub UserTemplate_FromMenuWithPeriodPrinted()
        Using f As frmReports = Build()
            f.tNameFile.Text = "Devices"
            ' Button8 saves the template under the typed name.
            f.Button8.PerformClick()
        End Using
        Using m As New frmMain
            ' Opening the drop-down lists the saved templates, and Devices.xlt is expected first.
            m.MenuItem154.ShowDropDown()
            Assert.Equal("Devices.xlt", m.MenuItem154.DropDownItems(0).Text)
            m.MenuItem154.DropDownItems(0).PerformClick()
            Dim d As frmSeleDialog = Opened(Of frmSeleDialog)()
            Dim dates = d.Controls.OfType(Of frmSeleDialog.TextBoxDate)().ToArray()
            dates.First(Function(x) x.Tag.ToString.StartsWith("1-")).Value = New Date(2024, 3, 1)
            dates.First(Function(x) x.Tag.ToString.StartsWith("2-")).Value = New Date(2024, 3, 31)
            d.btnNext.PerformClick()
            Dim ln As frmLine = Opened(Of frmLine)()
            Dim until As Date = Date.Now.AddSeconds(30)
            ' frmLine is disposed when printing ends; messages are pumped meanwhile, for at most
            ' 30 seconds.
            While Not ln.IsDisposed AndAlso Date.Now < until
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            End While
            ' Single fails unless exactly one Devices_*.txt was written.
            Dim lines() As String = File.ReadAllLines(Directory.GetFiles(Dir, "Devices_*.txt").Single(), Encoding.UTF8)
            Dim at As Integer = Array.IndexOf(lines, "[List]")
            ' The column header sits two lines after [List]. Names lose their tbl and fld
            ' prefixes, so tblDevice.fldInvNom appears as Device_InvNom.
            Assert.Equal(New String() {"Device_InvNom" & vbTab & "Device_Price" & vbTab & "SprModel_Name" & vbTab & "SprPlace_Name",
                                       "001" & vbTab & "100" & vbTab & "Монитор" & vbTab & "Склад",
                                       "002" & vbTab & "50" & vbTab & "Монитор" & vbTab & "Склад",
                                       "003" & vbTab & "70" & vbTab & "Принтер" & vbTab & "Офис"}, lines.Skip(at + 2).Take(4).ToArray())
        End Using
    End Sub

    ' Первое окно, чей тип назван name (и окна Mono: диалог файла, MsgBox), получает act.
    Private Shared Sub OnForm(ByVal name As String, ByVal act As Action(Of Form))
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms
                                    ' Partial match on the full type name, so DialogForm also
                                    ' finds Mono's file dialog.
                                    If f.GetType.FullName.Contains(name) Then
                                        ' The timer stops before act, so act can arm another
                                        ' OnForm for the next window without this one firing
                                        ' again.
                                        tm.Stop() : act(f) : Exit For
                                    End If
                                Next
                            End Sub
        tm.Start()
    End Sub

    ' Выбор файла в диалоге открытия (окно Mono) или ответ OK в MsgBox.
    Private Shared Sub Answer(ByVal d As Form, ByVal fileName As String)
        ' The file name goes into the combo box that is still empty.
        If fileName <> "" Then d.Controls.OfType(Of ComboBox)().First(Function(c) c.Text = "").Text = fileName
        ' The first button captioned Open or OK confirms the window.
        d.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open" OrElse b.Text = "OK").PerformClick()
    End Sub

    ' Существующий пользовательский шаблон открывается в мастере, правится (сортировка ещё и по
    ' модели) и сохраняется на месте.
    <Fact>
    Public Sub Template_OpenedEditedSaved()
        Using f As frmReports = Build()
            f.tNameFile.Text = "Devices"
            f.Button8.PerformClick()
        End Using
        Using f As New frmReports
            f.Show()
            ' Armed before Button9, whose open dialog is modal and blocks until answered.
            OnForm("DialogForm", Sub(d) Answer(d, "Devices.xlt"))
            f.Button9.PerformClick()
            Assert.Equal(Path.Combine(Dir, "Devices.xlt"), f.tNameFile.Text)
            ' Loading restored the summed price, the sort field and the dialog field.
            Assert.Equal("SUM(fldPrice) - Price", Node(f.trv2.Nodes, "SUM(fldPrice)").Text)
            Assert.Equal("fldInvNom - InvNom", f.TS.Nodes(0).Text)
            Assert.True(CType(f.TD.Nodes(0), frmReports.TNode).Checked)
            Dim model As frmReports.TNode = Node(Node(f.trv1.Nodes, "tblSprModel").Nodes, "fldName")
            Assert.True(model.Checked)
            ' The new sort entry appears as the second TS node and is checked.
            f.trv1.SelectedNode = model : f.MenuItem10.PerformClick() : f.TS.Nodes(1).Checked = True
            ' Two message boxes are answered OK in turn during saving; each handler arms the next.
            OnForm("MessageBoxForm", Sub(m1)
                                         Answer(m1, "")
                                         OnForm("MessageBoxForm", Sub(m2) Answer(m2, ""))
                                     End Sub)
            f.Button8.PerformClick()
        End Using
        Dim lines() As String = File.ReadAllLines(Path.Combine(Dir, "Devices.xlt"), Encoding.UTF8)
        ' The first three lines of the rewritten template are compared as they stand.
        Assert.Equal(New String() {"[XLT]", "0" & vbTab & "3", "2" & vbTab & "2"}, lines.Take(3).ToArray())
        Assert.Equal("Device_InvNom" & vbTab & "Device_Price" & vbTab & "SprModel_Name" & vbTab & "SprPlace_Name", lines(Array.IndexOf(lines, "[List]") + 2))
    End Sub

    ' Два поля одной таблицы, имя одного - начало имени другого: в запрос идут оба.
    <Fact>
    Public Sub Wizard_FieldWhoseNameStartsAnotherIsKept()
        Using c As New SqliteConnection("Data Source=" & Path.Combine(Dir, "Keeper Lite.mdb"))
            c.Open()
            ' The table is added straight to the database file.
            Using cmd As New SqliteCommand("create table tblDeviceMolPeople (fldKodDeviceMolPeople text primary key, fldKodDevice text, fldKodMolPeople text)", c)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        ' Reread so the wizard lists the new table.
        frmReports.fill_TableInfo()
        Using f As New frmReports
            f.Show()
            ' One message box during the table choice is answered OK.
            OnForm("MessageBoxForm", Sub(m) Answer(m, ""))
            f.cmbMainTable.SelectedIndex = f.cmbMainTable.Items.IndexOf("DeviceMolPeople - tblDeviceMolPeople")
            Node(f.trv2.Nodes, "fldKodDeviceMolPeople").Checked = True
            Node(f.trv2.Nodes, "fldKodDevice").Checked = True
            f.Button1.PerformClick()
            ' fldKodDevice is the start of fldKodDeviceMolPeople, yet both fields appear.
            Assert.Equal(" tblDeviceMolPeople.fldKodDeviceMolPeople As tblDeviceMolPeople_fldKodDeviceMolPeople, tblDeviceMolPeople.fldKodDevice As tblDeviceMolPeople_fldKodDevice", PSQFields)
        End Using
    End Sub

    ' Пересборка существующего шаблона, прерванная ошибкой (номер строки не число), оставляет
    ' файл пользователя на месте.
    <Fact>
    Public Sub Template_RebuildFailed_UserFileKept()
        Using f As frmReports = Build()
            f.tNameFile.Text = "Devices"
            f.Button8.PerformClick()
        End Using
        ' Bytes of the saved template before the failed rebuild.
        Dim before() As Byte = File.ReadAllBytes(Path.Combine(Dir, "Devices.xlt"))
        Using f As frmReports = Build()
            f.tNameFile.Text = "Devices" : f.Job1.Text = "x"
            ' The first box is answered OK, the second is cancelled, and the third is answered OK.
            OnForm("MessageBoxForm", Sub(m1)
                                         Answer(m1, "")
                                         OnForm("MessageBoxForm", Sub(m2)
                                                                      m2.Controls.OfType(Of Button)().First(Function(b) b.Text = "Cancel").PerformClick()
                                                                      OnForm("MessageBoxForm", Sub(m3) Answer(m3, ""))
                                                                  End Sub)
                                     End Sub)
            f.Button8.PerformClick()
        End Using
        ' The file is unchanged, byte for byte.
        Assert.Equal(before, File.ReadAllBytes(Path.Combine(Dir, "Devices.xlt")))
    End Sub

End Class
