Imports System.Windows.Forms
Imports KeeperLite

' Запуск программы (Sub Main): проверка версии новой базы (test_ver -> frmTest) и вход через frmP
' при загрузке главного окна. Нужны LANG=en_US.UTF-8 и DISPLAY (Xvfb).
<Collection("Module_Main")>
Public Class StartTests

    ' Выполняет act; таймер отвечает на верхнее открытое окно: окно MsgBox (Mono) и frmMsg - кнопкой OK,
    ' прочие - через answer. Ответ идёт через BeginInvoke: таймер Mono не тикает, пока идёт его Tick,
    ' а ответ может открыть следующее модальное окно. Окна, открытые до act, не трогаются. Тексты
    ' сообщений - в ответе; через 60 с - исключение.
    Private Shared Function Drive(ByVal act As Action, ByVal answer As Action(Of Form)) As List(Of String)
        ' Texts of the answered message windows, in the order they were answered; the frmP and
        ' frmTest windows handled by answer are not added.
        Dim seen As New List(Of String)
        Dim until As Date = Now.AddSeconds(60)
        ' True from the moment a reply is queued until the queued delegate starts, so a tick that
        ' comes before then does not queue a second reply to the same window.
        Dim busy As Boolean = False
        Dim before = Application.OpenForms.Cast(Of Form).ToList
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                If Now > until Then tm.Stop() : Throw New TimeoutException(String.Join("|", seen))
                                ' LastOrDefault takes the most recently opened visible window,
                                ' which is the top of a modal stack; a window that is not yet
                                ' visible is left for a later tick.
                                Dim fo As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Visible AndAlso Not before.Contains(x))
                                If busy OrElse fo Is Nothing Then Exit Sub
                                busy = True
                                fo.BeginInvoke(New MethodInvoker(Sub()
                                                                     ' Cleared before the reply, not after it. Answering
                                                                     ' can open a nested modal window, and the reply does
                                                                     ' not return until that window closes, so clearing
                                                                     ' afterwards would stop every later tick from
                                                                     ' answering it.
                                                                     busy = False
                                                                     ' Mono's message box is found by its type name;
                                                                     ' assigning DialogResult closes a modal form.
                                                                     If fo.GetType.Name = "MessageBoxForm" Then
                                                                         seen.Add("MsgBox") : fo.DialogResult = DialogResult.OK
                                                                     ElseIf TypeOf fo Is frmMsg Then
                                                                         seen.Add(CType(fo, frmMsg).lbl.Text) : CType(fo, frmMsg).btnOk.PerformClick()
                                                                     Else
                                                                         answer(fo)
                                                                     End If
                                                                 End Sub))
                            End Sub
        ' Started before act because act blocks inside modal windows, and the ticks are then
        ' delivered by their message loops.
        tm.Start()
        Try
            act()
        Finally
            ' Disposed even when act throws, so the timer cannot answer windows of a later test.
            tm.Dispose()
        End Try
        Return seen
    End Function

    ' Новая база, как её находит Sub Main: копия пустой "Keeper Lite.mdb" рядом с программой,
    ' схема database.xml рядом с программой; проверка версии - как при запуске.
    Private Shared Function StartCheck() As List(Of String)
        Dim bin As String = AppDomain.CurrentDomain.BaseDirectory
        ' A fresh folder per call, so File.Copy never meets an existing file and each test starts
        ' from the empty database.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "hstart_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(dir)
        Module_Main.XML_Dir = Path.Combine(bin, Module_Main.NameXML)
        Module_Main.Cur_Dir = Path.Combine(dir, Module_Main.name_Data)
        File.Copy(Path.Combine(bin, Module_Main.name_Data), Module_Main.Cur_Dir)
        Module_Main.TypeOfVersion = "0"
        Module_Main.set_Con()
        ' frmTest may still be the top window on later ticks; the flag limits the click to the
        ' first one.
        Dim clicked As Boolean = False
        Return Drive(AddressOf Module_Main.test_ver, Sub(fo)
                                                          If TypeOf fo Is frmTest AndAlso Not clicked Then
                                                              clicked = True : CType(fo, frmTest).Button1.PerformClick()
                                                          End If
                                                      End Sub)
    End Function

    <Fact>
    Public Sub TestVer_NewDatabaseIsBuiltByCheck()
        Dim seen = StartCheck()
        ' Order matters: one Mono message box, then the question asked through frmMsg, then the
        ' completion message.
        Assert.Equal({"MsgBox", "To execute check of data?", "Check is completed."}, seen)
        Assert.Equal(Module_Main.N_VerDB, Module_Main.tblCommand1("SELECT top 1 fldVer FROM tblVer "))
        ' Column elements repeat their table for each column, hence Distinct.
        Dim tables = System.Xml.Linq.XDocument.Load(Module_Main.XML_Dir).Root.Elements("Column") _
                     .Select(Function(x) x.Attribute("TABLE_NAME").Value).Distinct()
        For Each t In tables
            ' count(*) fails on a table the check did not create; t names the failing table in the
            ' assertion message.
            Assert.True(IsNumeric(Module_Main.tblCommand1("select count(*) from " & t)), t)
        Next
    End Sub

    <Fact>
    Public Sub MainLoad_LoginTakesAdminAndRefusesUnknownUser()
        StartCheck()
        Dim n As Integer = 0
        Dim seen = Drive(Sub()
                             Using owner As New Form, m As New frmMain
                                 m.Show(owner)
                                 Assert.Equal(Module_Main.Str_Name_Adm, Module_Main.NameGr)
                                 Assert.Equal(Module_Main.Str_Name_AdmUs, Module_Main.UsName)
                                 Assert.True(m.MenuStrip1.Items.Count > 5)
                                 Assert.True(m.MenuStrip1.Items.Cast(Of ToolStripItem).All(Function(i) i.Enabled))
                                 Assert.True(m.ToolStrip1.Items.Count > 0)
                             End Using
                         End Sub, Sub(fo)
                                      If Not TypeOf fo Is frmP Then Exit Sub
                                      n += 1
                                      ' The first pass enters an unknown user with an empty
                                      ' password, which produces the single message asserted below
                                      ' and a second login window; the second pass enters the
                                      ' administrator.
                                      CType(fo, frmP).tU.Text = If(n = 1, "Nobody", Module_Main.Str_Name_AdmUs)
                                      CType(fo, frmP).tP.Text = ""
                                      fo.Close()
                                  End Sub)
        Assert.Equal({"The user is not found."}, seen)
        ' Exactly two login windows: one refused and one accepted.
        Assert.Equal(2, n)
    End Sub

End Class
