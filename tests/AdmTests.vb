Imports System.Windows.Forms
Imports Mono.Data.Sqlite
Imports KeeperLite

' Окна меню "Помощь" (сервис): администрирование, смена пароля, настройки, активация, сжатие,
' проверка данных, очистка базы. Нужны LANG=en_US.UTF-8 и DISPLAY (Xvfb).
Public Class AdmTests

    ''' <summary>
    ''' Shared by every test in the class: the database is built once, on the first Db call, and
    ''' each later call only copies it. It stays Nothing if that first build throws, so the next
    ''' test retries the build.
    ''' </summary>
    Private Shared Template As String

    Private Shared Function Tmp(ByVal name As String) As String
        ' The GUID in "N" format (32 hex digits, no dashes) keeps each name unique. Putting name
        ' last keeps its extension, e.g. "hadm_<guid>_db.mdb" in the temp folder.
        Return Path.Combine(Path.GetTempPath(), "hadm_" & Guid.NewGuid.ToString("N") & "_" & name)
    End Function

    ' Рабочая база: копия базы, построенной один раз проверкой данных (frmTest) из database.xml.
    Private Shared Function Db() As String
        Module_Main.TypeOfVersion = "0"
        ' The template is built from this file, so XML_Dir must name the database.xml next to the
        ' test assembly before frmTest runs.
        Module_Main.XML_Dir = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "database.xml")
        If Template Is Nothing Then
            Dim t As String = Tmp("tpl.mdb")
            ' A zero-length file gives Cur_Dir an existing path for set_Con. frmTest then creates
            ' the tables inside it.
            File.WriteAllBytes(t, New Byte() {})
            Module_Main.Cur_Dir = t : Module_Main.set_Con()
            Using f As New frmTest
                f.Show()
                ' Every message frmTest shows during the build is answered OK, so the click never
                ' waits on a modal window.
                Answer(True, Sub() f.Button1.PerformClick())
            End Using
            Template = t
        End If
        ' Each test works on its own copy, so its inserts and schema changes never reach the
        ' template or other tests. set_Con must run again after Cur_Dir changes, or the program
        ' would keep its old connection.
        Module_Main.Cur_Dir = Tmp("db.mdb")
        File.Copy(Template, Module_Main.Cur_Dir)
        Module_Main.set_Con()
        Return Module_Main.Cur_Dir
    End Function

    ''' <summary>
    ''' Reads and writes the database straight through SQLite, not through the program's own
    ''' database layer. Parameters have no names and bind to the ? marks in the order they are
    ''' given. ExecuteScalar returns the first column of the first row, and SQLite counts come back
    ''' as Long, hence 0L and 1L in the asserts.
    ''' </summary>
    Private Shared Function Sql(ByVal q As String, ByVal ParamArray p() As Object) As Object
        Using c As New SqliteConnection("Data Source=" & Module_Main.Cur_Dir)
            c.Open()
            Using cmd As New SqliteCommand(q, c)
                For Each v In p
                    cmd.Parameters.AddWithValue(Nothing, v)
                Next
                Return cmd.ExecuteScalar()
            End Using
        End Using
    End Function

    ' Выполняет act, отвечая на окна программы по мере их появления: frmMsg (MsgShow) - кнопкой
    ' OK (yes) или Отмена, окно MsgBox - закрытием, прочие диалоги - через dlg. Тексты - в ответе.
    ' Сообщение stopAt (за ним программа выполняет End) не закрывается: вместо него - исключение Refused.
    Private Shared Function Answer(ByVal yes As Boolean, ByVal act As Action, Optional ByVal dlg As Func(Of Form, Boolean) = Nothing, Optional ByVal stopAt As String = Nothing) As List(Of String)
        Dim seen As New List(Of String)
        ' Runs on each Application.Idle and answers at most one window per pass (Exit Sub after
        ' handling one). Open forms are walked newest first, so the topmost dialog is served
        ' before the window that opened it. Hidden forms are skipped.
        Dim h As EventHandler = Sub(s, e)
                                    For Each fo As Form In Application.OpenForms.Cast(Of Form).Reverse.ToList
                                        If Not fo.Visible Then Continue For
                                        If TypeOf fo Is frmMsg Then
                                            Dim m As frmMsg = CType(fo, frmMsg)
                                            seen.Add(m.lbl.Text)
                                            ' The message is hidden first so later passes skip it.
                                            ' The exception thrown here leaves act and reaches the
                                            ' test, which expects Refused.
                                            If m.lbl.Text = stopAt Then m.Hide() : Throw New Refused
                                            ' Cancel is pressed only when yes is False and the
                                            ' message has a visible Cancel button; a message with
                                            ' only OK is always confirmed.
                                            If yes Or Not m.btnCancel.Visible Then m.btnOk.PerformClick() Else m.btnCancel.PerformClick()
                                            Exit Sub
                                        ElseIf fo.GetType.Name = "MessageBoxForm" Then
                                            ' A Mono MsgBox window is closed, and its Text is
                                            ' recorded.
                                            seen.Add(fo.Text) : fo.Close()
                                            Exit Sub
                                        ElseIf dlg IsNot Nothing AndAlso dlg(fo) Then
                                            Exit Sub
                                        End If
                                    Next
                                End Sub
        AddHandler Application.Idle, h
        Try
            act()
        Finally
            ' The handler is removed even when act throws Refused, so it cannot answer windows of
            ' later tests.
            RemoveHandler Application.Idle, h
        End Try
        ' Messages are in order of appearance, and tests compare the whole list, so any extra or
        ' missing message fails them.
        Return seen
    End Function

    ''' <summary>
    ''' Marker exception with no members: tests catch it by type with Assert.Throws.
    ''' </summary>
    Private Class Refused : Inherits Exception
    End Class

    ' Вход через frmMain.logon: окно frmP получает имя и по очереди пароли из pw.
    Private Shared Function Logon(ByVal m As frmMain, ByVal stopAt As String, ByVal user As String, ByVal ParamArray pw() As String) As List(Of String)
        ' n counts the password prompts served so far. busy is True only while Close runs: an Idle
        ' pass inside that Close sees it and reports the form as handled without using another
        ' password. A prompt beyond the length of pw throws IndexOutOfRangeException inside the
        ' handler.
        Dim n As Integer = 0, busy As Boolean = False
        Return Answer(True, Sub()
                                Using owner As New Form
                                    ' m gets a temporary owner form for the length of logon only;
                                    ' the Using disposes it when logon returns.
                                    m.Owner = owner
                                    m.logon()
                                End Using
                            End Sub, Function(fo)
                                         If Not TypeOf fo Is frmP Then Return False
                                         If busy Then Return True
                                         CType(fo, frmP).tU.Text = user
                                         CType(fo, frmP).tP.Text = pw(n)
                                         n += 1
                                         busy = True : fo.Close() : busy = False
                                         Return True
                                     End Function, stopAt)
    End Function

    Private Shared Sub AddUser(ByVal name As String, ByVal pw As String, ByVal disabled As Boolean)
        ' Group g9 and user u9 have fixed keys. The password is stored encrypted with Simple3Des
        ' key "123", the same key the asserts use to decrypt.
        Sql("insert into tblGrUsers (fldKodGr, fldGrName) values ('g9', 'Clerks')")
        Sql("insert into tblUsers (fldKodUsers, fldUsName, fldP, fldKodGr, fldDisabled, fldXlt, fldXls) values ('u9', ?, ?, 'g9', ?, 1, 1)", _
            name, New Module_Main.Simple3Des("123").EncryptData(pw), disabled)
    End Sub

    <Fact>
    Public Sub Adm_GroupWithRightsAndUser_LogsInAndSeesOnlyItsMenus()
        Db()
        Using m As New frmMain, f As New frmAdm
            f.Show(m)
            ' MenuItem1 adds a group as the last root node. MenuItem2, with that group selected,
            ' adds a user as its first child, which is then selected for the name and password
            ' fields.
            f.MenuItem1.PerformClick()
            f.trv1.SelectedNode = f.trv1.Nodes.Cast(Of TreeNode).Last
            f.tGrName.Text = "Operators"
            f.MenuItem2.PerformClick()
            f.trv1.SelectedNode = f.trv1.Nodes.Cast(Of TreeNode).Last.Nodes(0)
            f.tUsName.Text = "oper"
            f.tP.Text = "pw1"
            ' Rights are matched by caption against the two menu items that must end up enabled.
            ' Each node is selected before it is checked, as a user's click would do.
            For Each nd As TreeNode In f.trv3.Nodes
                If {m.MenuItem40.Text, m.MenuItem62.Text}.Contains(nd.Text) Then f.trv3.SelectedNode = nd : nd.Checked = True
            Next
            For Each nd As TreeNode In f.trv5.Nodes
                If nd.Text.EndsWith(" - tblSprPeople") Then f.trv5.SelectedNode = nd : nd.Checked = True
            Next
            ' The checks below read the database after Close, so the form's edits must have been
            ' written by then.
            f.Close()
        End Using
        Dim stored As String = CStr(Sql("select fldP from tblUsers where fldUsName = 'oper'"))
        ' The password is never stored as typed; it decrypts back to pw1 with key "123".
        Assert.NotEqual("pw1", stored)
        Assert.Equal("pw1", New Module_Main.Simple3Des("123").DecryptData(stored))

        Using m As New frmMain
            ' "bad" gives one "Incorrect password." message and "pw1" then succeeds, so exactly
            ' one message is expected.
            Dim msgs = Logon(m, Nothing, "oper", "bad", "pw1")
            Assert.Equal({"Incorrect password."}, msgs)
            Assert.Equal("Operators", Module_Main.NameGr)
            Assert.True(m.MenuItem40.Enabled)
            Assert.True(m.MenuItem62.Enabled)
            ' Menus that were not granted stay disabled, and Access is True only for the table
            ' checked on trv5.
            Assert.False(m.MenuItem63.Enabled)
            Assert.False(m.MenuItem6.Enabled)
            Assert.True(Module_Main.Access("tblSprPeople"))
            Assert.False(Module_Main.Access("tblDevice"))
        End Using
    End Sub

    <Fact>
    Public Sub Login_ThreeWrongPasswordsEndTheProgram()
        Db() : AddUser("clerk", "right", False)
        Using m As New frmMain
            ' After three wrong passwords the program shows this message and then ends. Answer
            ' throws Refused at that message, so the test process survives.
            Assert.Throws(Of Refused)(Sub() Logon(m, "The program is stopped.", "clerk", "a", "b", "c"))
        End Using
    End Sub

    <Fact>
    Public Sub CP_ChangesPasswordOfCurrentUser()
        Db() : AddUser("clerk", "old", False)
        ' The current user is set directly, not through a logon: PUs holds the stored encrypted
        ' password that frmCP checks the old password against.
        Module_Main.KodUs = "u9"
        Module_Main.PUs = CStr(Sql("select fldP from tblUsers where fldKodUsers = 'u9'"))
        Using f As New frmCP
            f.Show()
            f.tP1.Text = "wrong" : f.tP2.Text = "new1" : f.tP3.Text = "new1"
            Assert.Equal({"Incorrect old password."}, Answer(True, Sub() f.Button1.PerformClick()))
            f.tP1.Text = "old"
            Assert.Equal({"Password was successfully changed."}, Answer(True, Sub() f.Button1.PerformClick()))
        End Using
        Dim stored As String = CStr(Sql("select fldP from tblUsers where fldKodUsers = 'u9'"))
        Assert.Equal("new1", New Module_Main.Simple3Des("123").DecryptData(stored))
        ' After a change, PUs must match the newly stored value, so the session keeps working with
        ' the new password.
        Assert.Equal(stored, Module_Main.PUs)
    End Sub
    <Fact>
    Public Sub Login_DisabledUserRefused()
        Db() : AddUser("clerk", "right", True)
        Using m As New frmMain
            ' The password is correct, so the refusal can only come from the user's fldDisabled
            ' flag.
            Assert.Throws(Of Refused)(Sub() Logon(m, "Access to the user is cancelled.", "clerk", "right"))
        End Using
    End Sub

    ' Диалог выбора файла или папки (окно Mono): в поле имени - path, затем кнопка OK/Open/Save.
    Private Shared Function Pick(ByVal path As String) As Func(Of Form, Boolean)
        Return Function(fo)
                   ' Only dialogs of the WinForms assembly itself (file and folder dialogs) are
                   ' handled. The program's own forms and Mono message boxes are left to other
                   ' handlers.
                   If fo.GetType.Assembly IsNot GetType(Form).Assembly OrElse fo.GetType.Name = "MessageBoxForm" Then Return False
                   Dim all As New List(Of Control)
                   ' Collects every control depth first, because the name field and buttons sit
                   ' inside nested panels.
                   Dim walk As Action(Of Control) = Sub(c)
                                                        all.Add(c)
                                                        For Each x As Control In c.Controls : walk(x) : Next
                                                    End Sub
                   walk(fo)
                   If path IsNot Nothing Then
                       ' The name field is taken as the last control whose exact type is ComboBox.
                       ' With path Nothing the dialog is accepted with the folder it opened at.
                       all.Where(Function(x) x.GetType Is GetType(ComboBox)).Last.Text = path
                   End If
                   ' First throws when no button has one of these captions. The & forms cover
                   ' captions that carry a mnemonic.
                   all.OfType(Of Button)().First(Function(b) {"OK", "Open", "Save", "&Open", "&Save"}.Contains(b.Text)).PerformClick()
                   Return True
               End Function
    End Function

    <Fact>
    Public Sub Setup_FolderAndReminderDaysSavedForTheStart()
        Db()
        Dim dir As String = Tmp("cfk") : Directory.CreateDirectory(dir)
        ' The program's settings persist beyond the test, so the old values are read here and
        ' written back in Finally, whatever the outcome.
        Dim old3 As String = GetSetting(Module_Main.MyName, Module_Main.MySection, Module_Main.name3, "")
        Dim old309 As String = GetSetting(Module_Main.MyName, Module_Main.MySection, Module_Main.name309, "")
        Try
            Module_Main.Cfk_dir = dir
            Using f As New frmSetup
                f.Show()
                ' Pick(Nothing) accepts the folder dialog as it opens; the name3 assert expects
                ' that folder to be dir, the value just put in Cfk_dir.
                Answer(True, Sub() f.Button2.PerformClick(), Pick(Nothing))
                f.txtDev1.Text = "12"
                f.Close()
            End Using
            Assert.Equal(dir, GetSetting(Module_Main.MyName, Module_Main.MySection, Module_Main.name3))
            Assert.Equal("12", GetSetting(Module_Main.MyName, Module_Main.MySection, Module_Main.name309))
            ' The saved text "12" must also reach PGarDevice1 as the number 12.
            Assert.Equal(12, Module_Main.PGarDevice1)
        Finally
            SaveSetting(Module_Main.MyName, Module_Main.MySection, Module_Main.name3, old3)
            SaveSetting(Module_Main.MyName, Module_Main.MySection, Module_Main.name309, old309)
        End Try
    End Sub

    <Fact>
    Public Sub Compression_CompactsAndDatabaseStillOpens()
        Dim p As String = Db()
        Using f As New frmCompression
            f.Show()
            Assert.Equal({"Compression of a database is successfully completed."}, Answer(True, Sub() f.Button1.PerformClick()))
        End Using
        ' Compaction must not leave a temporary file, e.g. "..._db.mdbtmp", next to the database.
        Assert.False(File.Exists(p & "tmp"))
        ' The compacted file must still open through the program's own query helper and keep the
        ' current schema version.
        Assert.Equal(Module_Main.N_VerDB, CStr(Module_Main.tblCommand1("SELECT top 1 fldVer FROM tblVer ")))
    End Sub

    ' Столбцы или индексы базы (таблица и столбец, у индекса - и признак ключа).
    Private Shared Function Schema(ByVal what As String) As String
        ' Columns come back as "table.column" and indexes as "table.origin:column", where origin
        ' is SQLite's marker of how the index was made (c, u or pk). Sorting and joining give one
        ' string, so two schemas compare with one Equal.
        Dim q As String = If(what = "Columns", _
            "select m.name || '.' || p.name as x from sqlite_master m, pragma_table_info(m.name) p where m.type = 'table'", _
            "select m.name || '.' || i.origin || ':' || c.name as x from sqlite_master m, pragma_index_list(m.name) i, pragma_index_info(i.name) c")
        Return CStr(Sql("select group_concat(x, ';') from (" & q & " order by x)"))
    End Function

    <Fact>
    Public Sub Test_CheckOfDataAddsMissingColumnAndIndex()
        Db()
        Dim cols As String = Schema("Columns"), idx As String = Schema("Indexes")
        ' Replacing tblDomain with a one-column table drops its other columns and indexes. The
        ' index assert confirms the damage is visible before frmTest repairs it.
        Sql("drop table tblDomain; create table tblDomain (fldKodDomain text(50))")
        Assert.NotEqual(idx, Schema("Indexes"))
        Using f As New frmTest
            f.Show()
            Answer(True, Sub() f.Button1.PerformClick())
        End Using
        ' frmTest must restore both columns and indexes exactly, in name and key marker.
        Assert.Equal(cols, Schema("Columns"))
        Assert.Equal(idx, Schema("Indexes"))
    End Sub

    <Fact>
    Public Sub Test_XmlWrittenByButton2ReadBackWithNoChange()
        Db()
        Dim cols As String = Schema("Columns")
        ' Button2 writes to this temporary path, not to the database.xml the template was built
        ' from.
        Module_Main.XML_Dir = Tmp("database.xml")
        Using f As New frmTest
            ' Button2 is hidden on this form, and PerformClick does nothing on a hidden button, so
            ' it is made visible first.
            f.Show() : f.Button2.Visible = True
            Answer(True, Sub() f.Button2.PerformClick())
            Dim xml As String = File.ReadAllText(Module_Main.XML_Dir)
            ' Round trip: the schema is written, checked against the file (no column may change),
            ' and written again, and the second file must match the first byte for byte as text.
            Answer(True, Sub() f.Button1.PerformClick())
            Assert.Equal(cols, Schema("Columns"))
            Answer(True, Sub() f.Button2.PerformClick())
            Assert.Equal(xml, File.ReadAllText(Module_Main.XML_Dir))
        End Using
    End Sub

    <Fact>
    Public Sub Clear_EmptiesDataKeepsCheckedLists()
        Db()
        Sql("insert into tblDevice (fldKodDevice) values ('d1')")
        Sql("insert into tblSprModel (fldKodModel) values ('m1')")
        Using f As New frmClear
            f.Show()
            Answer(True, Sub() f.btn1.PerformClick())
        End Using
        ' tblDevice is emptied, while the list tables keep their rows: the model inserted here and
        ' the one tblDomain row already in the copied database.
        Assert.Equal(0L, Sql("select count(*) from tblDevice"))
        Assert.Equal(1L, Sql("select count(*) from tblSprModel"))
        Assert.Equal(1L, Sql("select count(*) from tblDomain"))
    End Sub

    <Fact>
    Public Sub Activ_RequestFileWrittenInvalidKeyRefusedStaysTrial()
        Db()
        Dim req As String = Tmp("ForKey.sgr"), key As String = Tmp("Key.sgr")
        ' Captured so the test can show that a failed activation leaves this setting unchanged.
        Dim iii As String = KeeperLite.My.MySettingsProperty.Settings.iii
        ' A real .resources file with one entry, c1, so it can be read but holds nothing that
        ' decrypts as a key.
        Using w As New System.Resources.ResourceWriter(key)
            w.AddResource("c1", "not a key")
        End Using
        Module_Main.bool_reg = False
        Using f As New frmActiv
            f.Show()
            ' Button1 saves the request to the path typed into the save dialog. The file must hold
            ' exactly the two entries a and b.
            Answer(True, Sub() f.Button1.PerformClick(), Pick(req))
            Using r As New System.Resources.ResourceReader(req)
                Assert.Equal({"a", "b"}, r.Cast(Of DictionaryEntry).Select(Function(d) CStr(d.Key)).OrderBy(Function(k) k))
            End Using
            ' Ключ не расшифровывается: после соглашения (файла license.htm нет) - отказ.
            Dim pickKey = Pick(key)
            ' frmAgree is accepted with OK, and every other dialog gets the key file's path. Both
            ' messages must appear in this order.
            Assert.Equal({"The file of the license is not found. Activation is not successful!", "Activation is not successful."}, _
                Answer(True, Sub() f.Button2.PerformClick(), Function(fo)
                                                                 If Not TypeOf fo Is frmAgree Then Return pickKey(fo)
                                                                 CType(fo, frmAgree).btnOk.PerformClick()
                                                                 Return True
                                                             End Function))
        End Using
        ' Neither the flag nor a fresh reg() check may report registration after the refusal.
        Assert.False(Module_Main.bool_reg)
        Assert.False(Module_Main.reg())
        Assert.Equal(iii, KeeperLite.My.MySettingsProperty.Settings.iii)
    End Sub
End Class
