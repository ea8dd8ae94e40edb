Imports System.Reflection
Imports System.Windows.Forms
Imports KeeperLite

' Расходные материалы: партии frmArrivalOutlay, перемещение frmMove, окно frmShowOutlay,
' нормы frmShowNorm, заявки frmShowOrder. Каждый тест - на новой базе, построенной frmTest из
' database.xml, со справочниками (сотрудник, рабочее место, склад, тип и вид материала), и идёт
' через обработчики самих форм. Модальные окна отвечает таймер: frmMsg - MsgAnswer, другим -
' действие, заданное тестом для их типа (что выбрал бы пользователь).
<Collection("Module_Main")>
Public Class ConsumablesTests
    Implements IDisposable

    ''' <summary>
    ''' Shared by all instances: xUnit builds the class anew for each test, so the first constructor
    ''' builds the database and the others copy it.
    ''' </summary>
    Private Shared Template As String
    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "hcons" & Guid.NewGuid.ToString("N"))
    Private ReadOnly KL As Assembly = GetType(frmArrivalOutlay).Assembly
    ''' <summary>
    ''' Keyed by form type Name. A test puts here what a user would do in a modal window of that
    ''' type, and Tm_Tick looks it up.
    ''' </summary>
    Private ReadOnly Answers As New Dictionary(Of String, Action(Of Form))
    ''' <summary>
    ''' Each modal window is handled once, since the timer keeps ticking while a posted answer is
    ''' still running.
    ''' </summary>
    Private ReadOnly Seen As New HashSet(Of Form)
    Private ReadOnly Msgs As New List(Of String)
    ''' <summary>
    ''' Copied into BM before each frmMsg closes. Dispose sets it False so messages raised while
    ''' forms close are answered No.
    ''' </summary>
    Private MsgAnswer As Boolean = True
    ''' <summary>
    ''' A WinForms Timer ticks on the UI thread's message loop, so it also fires while the program
    ''' waits in a modal window of its own.
    ''' </summary>
    Private WithEvents Tm As New Timer With {.Interval = 30}
    Private ReadOnly Forms As New List(Of Form)

    Public Sub New()
        Directory.CreateDirectory(Dir)
        ' The program's module-level state outlives each test and is shared across the collection,
        ' so it is set again in every constructor.
        Lang = "1"
        NameGr = Str_Name_Adm
        user_fio = "test"
        TypeOfVersion = "0"
        ' The progress bar gets a throwaway ToolStrip as its parent before the program uses
        ' pProgress.
        Dim ts As New ToolStrip
        pProgress = New ToolStripProgressBar
        ts.Items.Add(pProgress)
        XML_Dir = FindXml()
        Tm.Start()
        If Template Is Nothing Then
            Dim t As String = Path.Combine(Path.GetTempPath(), "hconsTemplate" & Guid.NewGuid.ToString("N") & ".mdb")
            File.WriteAllBytes(t, New Byte() {})
            Cur_Dir = t
            set_Con()
            Using ft As New frmTest
                ' The build runs frmTest's Button1 handler by reflection, without showing the
                ' form.
                Call_(ft, "Button1_Click", ft, EventArgs.Empty)
            End Using
            Template = t
        End If
        Cur_Dir = Path.Combine(Dir, "Keeper Lite.mdb")
        File.Copy(Template, Cur_Dir)
        set_Con()
        ' A 16×16 PNG supplies valid image bytes for the material type's icon column.
        Dim ms As New MemoryStream
        Dim bmp As New Drawing.Bitmap(16, 16)
        bmp.Save(ms, Drawing.Imaging.ImageFormat.Png)
        Ins("tblSprFirm", "fldKodFirm", "F1", "fldName", "Фирма")
        Ins("tblSprShop", "fldKodShop", "SH1", "fldKodFirm", "F1", "fldName", "Цех")
        Ins("tblSite", "fldKodSite", "S1", "fldKodShop", "SH1", "fldKodFirm", "F1", "fldNameSite", "Отдел")
        ' "xxx" is the code these tables use for no link: deleting an order sets a batch's order
        ' code back to "xxx".
        Ins("tblSprPeople", "fldKodPeople", "P1", "fldKodSite", "S1", "fldKodShop", "SH1", "fldKodFirm", "F1", "fldKodPlace", "xxx", "fldFio", "Иванов")
        Ins("tblSprPlace", "fldKodPlace", "PL1", "fldKodSite", "S1", "fldKodShop", "SH1", "fldKodFirm", "F1", "fldKodPeople", "xxx", "fldName", "РМ-1")
        Ins("tblSprDepot", "fldKodDepot", "D1", "fldName", "Склад")
        Ins("tblTypeOutlay", "fldKodTypeOutlay", "TO1", "fldNameTypeOutlay", "Картридж", "fldIcoTypeOutlay", ms.ToArray)
        Ins("tblModelOutlay", "fldKodModelOutlay", "MO1", "fldKodTypeOutlay", "TO1", "fldNameModelOutlay", "Q2612A", "fldLife", 365)
        ' Selection codes are reset to "xxx" and the date window to today, so no choice from an
        ' earlier test leaks into form loading.
        strKodPeople = "xxx" : strKodPlace = "xxx" : strKodDepot = "xxx" : strKodDevice = "xxx"
        strKodArrivalOutlay = "xxx" : StrKodOrder = "xxx" : strKodMotion = "xxx" : PEnableLife = False
        s_where = "" : d_x1 = "" : d_x2 = Today.ToShortDateString
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Set to False first so any confirmation raised while forms close is answered No.
        MsgAnswer = False
        For Each f As Form In Forms
            f.Close()
            f.Dispose()
        Next
        Tm.Stop()
        ' Any failure to delete the folder is ignored, so cleanup never fails a test.
        Try
            Directory.Delete(Dir, True)
        Catch
        End Try
    End Sub

    Private Shared Function FindXml() As String
        Dim d As String = AppDomain.CurrentDomain.BaseDirectory
        ' The file next to the test assembly comes first. Otherwise each parent folder is tried
        ' for KeeperLite/src/database.xml.
        If File.Exists(Path.Combine(d, "database.xml")) Then Return Path.Combine(d, "database.xml")
        Do While d IsNot Nothing
            Dim p As String = Path.Combine(d, "KeeperLite", "src", "database.xml")
            If File.Exists(p) Then Return p
            ' TrimEnd makes "a/b/" give "a" rather than "a/b". At the root GetDirectoryName
            ' returns Nothing, which ends the loop.
            d = Path.GetDirectoryName(d.TrimEnd(Path.DirectorySeparatorChar))
        Loop
        Return "database.xml"
    End Function

    Private Sub Tm_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Tm.Tick
        ' A copy of the list is walked, because closing windows changes OpenForms during the loop.
        For Each w As Form In Application.OpenForms.Cast(Of Form)().ToList()
            ' Windows opened by Open are shown without a modal loop, so only windows the program
            ' opened as dialogs are answered here.
            If Not w.Visible OrElse Not w.Modal OrElse Seen.Contains(w) Then Continue For
            Seen.Add(w)
            If TypeOf w Is frmMsg Then
                ' Records the message text from S1M and sets BM as the answer before closing.
                Msgs.Add(S1M)
                BM = MsgAnswer
                w.Close()
            ElseIf Answers.ContainsKey(w.GetType.Name) Then
                ' Из цикла сообщений, не из Tick: ответ может открыть следующее модальное окно.
                Dim a As Action(Of Form) = Answers(w.GetType.Name)
                Dim x As Form = w
                w.BeginInvoke(Sub()
                                  Try
                                      a(x)
                                  Catch ex As Exception
                                      Msgs.Add(ex.ToString)
                                      x.Close()
                                  End Try
                              End Sub)
            Else
                ' A modal window that no test answers is closed unanswered.
                w.Close()
            End If
        Next
    End Sub

    Private Shared Function Call_(ByVal o As Object, ByVal name As String, ByVal ParamArray a() As Object) As Object
        ' GetMethod gives Nothing for a missing name, which then throws NullReferenceException. An
        ' exception in the handler reaches the test wrapped in TargetInvocationException.
        Return o.GetType.GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(o, a)
    End Function

    Private Shared Sub Click(ByVal f As Form, ByVal name As String)
        ' Passes the form as sender with EventArgs.Empty, the arguments a click handler receives.
        Call_(f, name, f, EventArgs.Empty)
    End Sub

    ' Элемент формы (Friend WithEvents) или её поле.
    Private Shared Function C(ByVal f As Form, ByVal name As String) As Object
        ' VB compiles Friend WithEvents controls into properties over a hidden field, so
        ' properties are tried first and plain fields second.
        Dim p As PropertyInfo = f.GetType.GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance)
        If p IsNot Nothing Then Return p.GetValue(f, Nothing)
        Return f.GetType.GetField(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(f)
    End Function

    ' SQL через слой базы самой программы (System.Data.OleDb в KeeperLite).
    Private Function Db(ByVal sql As String, ByVal ParamArray v() As Object) As Object
        ' Late binding on Object lets the program's own OleDb types be used without referencing
        ' them at compile time. Parameters named "?" bind by position.
        Dim cn As Object = Activator.CreateInstance(KL.GetType("System.Data.OleDb.OleDbConnection"), S_Con)
        Dim cm As Object = Activator.CreateInstance(KL.GetType("System.Data.OleDb.OleDbCommand"), sql, cn)
        For Each x As Object In v
            cm.Parameters.AddWithValue("?", x)
        Next
        cn.Open()
        Dim r As Object
        ' StartsWith is case-sensitive: only lower-case "select" returns a value, and anything
        ' else returns the count of rows changed.
        If sql.StartsWith("select") Then r = cm.ExecuteScalar() Else r = cm.ExecuteNonQuery()
        cn.Close()
        Return r
    End Function

    ' Строка справочника, как её пишет программа: все текстовые поля (по database.xml) - пустые
    ' строки, логические - False, числа - 0, кроме заданных парами имя, значение.
    Private Sub Ins(ByVal table As String, ByVal ParamArray nv() As Object)
        Dim v As New Dictionary(Of String, Object)
        ' Arguments come in name, value pairs. An odd count throws IndexOutOfRangeException on the
        ' last name.
        For i As Integer = 0 To nv.Length - 1 Step 2
            v(nv(i)) = nv(i + 1)
        Next
        Dim x As New Xml.XmlDocument
        x.Load(XML_Dir)
        ' For example, Ins("tblSprDepot", "fldKodDepot", "D1", "fldName", "Склад") gives every
        ' other Text or Memo column "", every Bit False and every number 0. Columns of other
        ' types, such as dates, are left out of the insert.
        For Each el As Xml.XmlElement In x.GetElementsByTagName("Column")
            If el.GetAttribute("TABLE_NAME") <> table Then Continue For
            Dim n As String = el.GetAttribute("COLUMN_NAME")
            If v.ContainsKey(n) Then Continue For
            Select Case el.GetAttribute("DATA_TYPE")
                Case "Text", "Memo" : v(n) = ""
                Case "Bit" : v(n) = False
                Case "Double", "Integer", "Long", "Byte", "Currency", "Single" : v(n) = 0
            End Select
        Next
        ' Column names go into the SQL text and values go in as parameters. Keys and Values of one
        ' Dictionary enumerate in the same order, so each ? matches its column.
        Db("insert into " & table & " (" & String.Join(", ", v.Keys) & ") values (" & String.Join(", ", v.Keys.Select(Function(k) "?")) & ")", v.Values.ToArray)
    End Sub

    Private Function Open(Of T As {Form, New})() As T
        Dim f As New T
        ' Registered so Dispose closes and disposes the form even when the test fails.
        Forms.Add(f)
        f.Show()
        Return f
    End Function

    ' Партия: вид материала выбран, количество q, цена 100; "Добавить".
    Private Function NewBatch(ByVal f As frmArrivalOutlay, ByVal q As Integer) As String
        ' Tag holds the code and Text the name, as after choosing from the lists. The sum is set
        ' explicitly, e.g. q = 10 gives "1000".
        C(f, "txtType").Tag = "TO1" : C(f, "txtType").Text = "Картридж"
        C(f, "txtModel").Tag = "MO1" : C(f, "txtModel").Text = "Q2612A"
        C(f, "txtQuantity").Text = q.ToString
        C(f, "txtPrice").Text = "100"
        C(f, "txtSum").Text = (q * 100).ToString
        Click(f, "btnAdd_Click")
        ' This relies on btnAdd_Click leaving the new batch selected in lsv1; its Tag is the batch
        ' code.
        Return CStr(CType(C(f, "lsv1"), ListView).SelectedItems(0).Tag)
    End Function

    ' Перемещение из партии (меню "Переместить"): в окне frmMove количество q и кнопка
    ' People/Place/Depot; окно выбора держателя отвечает кодом kod.
    Private Sub MoveBatch(ByVal f As frmArrivalOutlay, ByVal q As Integer, ByVal btn As String, ByVal kod As String)
        ' Each selection window stands for a user's choice: it sets the chosen code and the flag
        ' that a choice was made, then closes.
        Answers("frmShowPeople") = Sub(w)
                                       strKodPeople = kod : enable_SelectPeople = True : w.Close()
                                   End Sub
        Answers("frmShowPlace") = Sub(w)
                                      strKodPlace = kod : enable_SelectPlace = True : w.Close()
                                  End Sub
        Answers("frmSeleDepot") = Sub(w)
                                      strKodDepot = kod : enable_Depot = True : w.Close()
                                  End Sub
        Answers("frmMove") = Sub(w)
                                 ' Как ввод пользователя: правка, которую txtQ.Undo отменяет.
                                 C(w, "txtQ").SelectAll()
                                 C(w, "txtQ").Paste(q.ToString)
                                 ' btn is combined into the handler name, e.g. "People" calls
                                 ' People_Click.
                                 Click(w, btn & "_Click")
                                 w.Close()
                             End Sub
        ' Moves the batch that is selected in lsv1, which NewBatch left on the new batch.
        Click(f, "ItemMove_Click")
    End Sub

    ' Работа: партия из 10 картриджей, 3 - сотруднику, 2 - на рабочее место; в партии остаётся 5,
    ' в списке партии столбец "Остаток" - 5.
    <Fact>
    Public Sub Batch_AddedAndMoved_RestIsFive()
        Dim f As frmArrivalOutlay = Open(Of frmArrivalOutlay)()
        Dim kod As String = NewBatch(f, 10)
        ' fldRest starts at the full quantity, 10, and after the two moves must be 10 − 3 − 2 = 5.
        Assert.Equal(10.0, CDbl(Db("select fldRest from tblArrivalOutlay where fldKodArrivalOutlay=?", kod)))
        MoveBatch(f, 3, "People", "P1")
        MoveBatch(f, 2, "Place", "PL1")
        Assert.Equal(3.0, CDbl(Db("select fldQMotion from tblMotionOutlay where fldKodPeople='P1'")))
        Assert.Equal(2.0, CDbl(Db("select fldQMotion from tblMotionOutlay where fldKodPlace='PL1'")))
        Assert.Equal(5.0, CDbl(Db("select fldRest from tblArrivalOutlay where fldKodArrivalOutlay=?", kod)))
        ' SubItems(6) is the "Остаток" column of the selected batch row.
        Assert.Equal("5", CType(C(f, "lsv1"), ListView).SelectedItems(0).SubItems(6).Text)
    End Sub

    ' Правило: перемещение больше остатка (20 из 10) окно перемещения отвергает сообщением.
    <Fact>
    Public Sub Move_MoreThanRest_Refused()
        Dim f As frmArrivalOutlay = Open(Of frmArrivalOutlay)()
        NewBatch(f, 10)
        MoveBatch(f, 20, "People", "P1")
        Assert.Contains(Msgs, Function(m) m.StartsWith("Количество не может превышать наличие - 10"))
        ' No movement record larger than the rest of 10 may have been written.
        Assert.Equal(0, CInt(Db("select count(*) from tblMotionOutlay where fldQMotion>10")))
    End Sub

    ' Работа: окно "Расходные материалы" показывает долю каждого держателя; удаление записи
    ' движения возвращает её количество в остаток партии.
    <Fact>
    Public Sub ShowOutlay_ListsShares_DeleteReturnsToRest()
        Dim a As frmArrivalOutlay = Open(Of frmArrivalOutlay)()
        Dim kod As String = NewBatch(a, 10)
        MoveBatch(a, 3, "People", "P1")
        MoveBatch(a, 2, "Place", "PL1")
        Dim f As frmShowOutlay = Open(Of frmShowOutlay)()
        Dim lsv As ListView = C(f, "lsv1")
        Assert.Equal(2, lsv.Items.Count)
        ' Holder name is the text before the first comma of SubItems(15), and quantity is
        ' SubItems(4). ToDictionary throws if two rows had the same holder.
        Dim shares = lsv.Items.Cast(Of ListViewItem).ToDictionary(Function(i) i.SubItems(15).Text.Split(","c)(0), Function(i) i.SubItems(4).Text)
        Assert.Equal("3", shares("Иванов"))
        Assert.Equal("2", shares("РМ-1"))
        lsv.SelectedItems.Clear()
        lsv.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(4).Text = "3").Selected = True
        Click(f, "ItemDelete_Click")
        Assert.Equal(1, lsv.Items.Count)
        ' Deleting the row for 3 gives its quantity back: 5 + 3 = 8.
        Assert.Equal(8.0, CDbl(Db("select fldRest from tblArrivalOutlay where fldKodArrivalOutlay=?", kod)))
    End Sub

    ' Работа и правило: норма 6 (критическое значение 6) на складе, где 5 картриджей, добавлена
    ' и показана как достигшая критического значения (факт 5, отклонение -1, цвет POutlayCrVColor).
    <Fact>
    Public Sub Norm_OnWarehouse_CriticalValueReached()
        Dim a As frmArrivalOutlay = Open(Of frmArrivalOutlay)()
        NewBatch(a, 5)
        MoveBatch(a, 5, "Depot", "D1")
        ' strKodNorm is read when frmShowNorm opens. "0" opens it for a new norm, and "6" below
        ' opens the reminder list.
        strKodNorm = "0"
        Dim f As frmShowNorm = Open(Of frmShowNorm)()
        C(f, "txtNameNorm").Text = "Картриджи на складе"
        C(f, "cTypeOutlay").Checked = True
        C(f, "cDepot").Checked = True
        C(f, "txtDepot").Tag = "D1"
        C(f, "txtNorm").Text = "6"
        C(f, "txtCRValue").Text = "6"
        Click(f, "Button7_Click")
        Dim lsv As ListView = C(f, "lsv1")
        Assert.Equal(1, lsv.Items.Count)
        ' Fact 5 against norm 6 gives a deviation of 5 − 6 = −1.
        Assert.Equal("5", lsv.Items(0).SubItems(5).Text)
        Assert.Equal("-1", lsv.Items(0).SubItems(6).Text)
        Assert.Equal(POutlayCrVColor, lsv.Items(0).BackColor)
        ' Напоминание "материалы ниже критического значения" (strKodNorm "6") показывает эту норму.
        strKodNorm = "6"
        Assert.Equal(1, CType(C(Open(Of frmShowNorm)(), "lsv1"), ListView).Items.Count)
        ' Сохранение: критическое значение 4 - факт 5 уже не ниже его, норма ещё не выполнена.
        C(f, "txtCRValue").Text = "4"
        Click(f, "Button5_Click")
        Assert.Equal(4.0, CDbl(Db("select fldCRValue from tblNorm")))
        Assert.Equal(POutlayNormColor, lsv.Items(0).BackColor)
    End Sub

    ' Работа и правило: заявка связана с партией (меню партии "Заявка", выбор в окне заявок);
    ' удаление заявки снимает связь.
    <Fact>
    Public Sub Order_LinksBatch_DeleteClearsLink()
        ' The order row is written directly, with the first order type found and today's dates.
        ' Its number and texts are arbitrary.
        Db("insert into tblSprOrder (fldKodOrder, fldNOrder, fldName, fldDesc, fldKodTypeOrder, fldKodPeopleO, fldDateOrder, fldDateEnd, fldOK, fldPrice, fldPrice1, fldPay, fldPay1, fldBillNomO, fldDateBillO, fldNote, fldOperator) " &
           "values ('O1', '1', 'Картриджи', '', ?, 'P1', ?, ?, False, 0, 0, 0, 0, '', '', '', '')", Db("select fldKodTypeOrder from tblTypeOrder"), Today, Today)
        Dim a As frmArrivalOutlay = Open(Of frmArrivalOutlay)()
        Dim kod As String = NewBatch(a, 10)
        ' MenuItem1 opens the order window as a dialog. The answer lists the orders (Button9),
        ' selects the only one and picks it with MenuItem5.
        Answers("frmShowOrder") = Sub(w)
                                      Click(w, "Button9_Click")
                                      Dim l As ListView = C(w, "lsv1")
                                      l.Items(0).Selected = True
                                      Click(w, "MenuItem5_Click")
                                  End Sub
        Click(a, "MenuItem1_Click")
        Assert.Equal("O1", Db("select fldKodOrder from tblArrivalOutlay where fldKodArrivalOutlay=?", kod))
        ' Cleared so the order window opens in its plain mode rather than for choosing an order.
        StrKodOrder = "xxx"
        EnableSeleOrder = False
        Dim f As frmShowOrder = Open(Of frmShowOrder)()
        Click(f, "Button9_Click")
        Dim lsv As ListView = C(f, "lsv1")
        lsv.Items(0).Selected = True
        ' Button6 deletes the selected order, which must also set the batch's order code back to
        ' "xxx".
        Click(f, "Button6_Click")
        Assert.Equal("xxx", Db("select fldKodOrder from tblArrivalOutlay where fldKodArrivalOutlay=?", kod))
        Assert.Equal(0, CInt(Db("select count(*) from tblSprOrder")))
    End Sub
    ' Работа: из окна "Расходные материалы" по выбранной выдаче (3 картриджа по 100) - приходный
    ' ордер и требование М-11; строки документов записаны в tblOrder и tblDemand.
    <Fact>
    Public Sub ShowOutlay_ReceiptOrderAndM11()
        Dim a As frmArrivalOutlay = Open(Of frmArrivalOutlay)()
        NewBatch(a, 10)
        MoveBatch(a, 3, "People", "P1")
        Dim f As frmShowOutlay = Open(Of frmShowOutlay)()
        CType(C(f, "lsv1"), ListView).Items(0).Selected = True
        ' The document windows are closed at once. Their rows are already in the tables, 3 × 100 =
        ' 300 in sum.
        Answers("frmArrivalOrder") = Sub(w) w.Close()
        Answers("frmArrivalDemand") = Sub(w) w.Close()
        Click(f, "MenuItem41_Click")
        Click(f, "MenuItem5_Click")
        Assert.Equal("3", Db("select fldQ from tblOrder"))
        Assert.Equal(300.0, CDbl(Db("select fldS from tblOrder")))
        Assert.Equal("3", Db("select fldQ from tblDemand"))
        Assert.Equal(300.0, CDbl(Db("select fldPrice from tblDemand")))
    End Sub

    ' Работа: выбор видов материала и периода (frmShow) для партии открывает окно "Расходные
    ' материалы" с движениями только этой партии.
    <Fact>
    Public Sub Show_KindAndPeriod_OpensBatchMovements()
        Dim a As frmArrivalOutlay = Open(Of frmArrivalOutlay)()
        Dim kod As String = NewBatch(a, 10)
        MoveBatch(a, 3, "People", "P1")
        MoveBatch(a, 2, "Place", "PL1")
        ' Limits frmShow and the window it opens to this batch's movements.
        strKodArrivalOutlay = kod
        Dim f As frmShow = Open(Of frmShow)()
        Dim trv As TreeView = C(f, "trv1")
        Assert.Equal("Картридж", trv.Nodes(0).Text)
        trv.Nodes(0).Checked = True
        ' −1 stays if frmShowOutlay never opened, and the assert then fails.
        Dim rows As Integer = -1
        Answers("frmShowOutlay") = Sub(w)
                                       rows = CType(C(w, "lsv1"), ListView).Items.Count
                                       w.Close()
                                   End Sub
        Click(f, "Button1_Click")
        Assert.Equal(2, rows)
    End Sub
    ' Работа: напоминание о сроке годности открывает окно партий в режиме срока (PEnableLife):
    ' видны партии со сроком в окне d_x1..d_x2, партия со сроком позже - нет.
    <Fact>
    Public Sub Batches_ServiceLifeMode_ListsExpiring()
        Dim a As frmArrivalOutlay = Open(Of frmArrivalOutlay)()
        ' The first batch expires in 5 days, inside the −30..+30 window. The second expires in 400
        ' days, outside it.
        CType(C(a, "txtDateLife"), DateTimePicker).Value = Today.AddDays(5)
        Dim kod As String = NewBatch(a, 10)
        CType(C(a, "txtDateLife"), DateTimePicker).Value = Today.AddDays(400)
        NewBatch(a, 4)
        d_x1 = CStr(Today.AddDays(-30)) : d_x2 = CStr(Today.AddDays(30))
        PEnableLife = True
        Dim f As frmArrivalOutlay = Open(Of frmArrivalOutlay)()
        ' The list is built when the form opens, so the flag can be reset right after Open.
        PEnableLife = False
        Dim lsv As ListView = C(f, "lsv1")
        Assert.Equal(1, lsv.Items.Count)
        Assert.Equal(kod, lsv.Items(0).Tag)
    End Sub

    ' Правило: фильтр по дате поставки до вчерашнего дня не показывает партию, поставленную сегодня.
    <Fact>
    Public Sub Batches_DateRangeEndsYesterday_TodaysBatchNotListed()
        Dim f As frmArrivalOutlay = Open(Of frmArrivalOutlay)()
        NewBatch(f, 10)
        C(f, "cDateA").Checked = True
        CType(C(f, "DateA"), DateTimePicker).Value = Today.AddDays(-10)
        ' The range −10..−1 days ends before today, so the batch added today must not be listed.
        CType(C(f, "DateA1"), DateTimePicker).Value = Today.AddDays(-1)
        Click(f, "Button9_Click")
        Assert.Equal(0, CType(C(f, "lsv1"), ListView).Items.Count)
    End Sub

    ' Правило: норма на вид материала (тип и вид заданы) считает факт по этому виду: на складе 5
    ' картриджей другого вида того же типа - факт 0, не 5.
    <Fact>
    Public Sub Norm_OnKind_CountsOnlyThatKind()
        Dim a As frmArrivalOutlay = Open(Of frmArrivalOutlay)()
        NewBatch(a, 5)
        MoveBatch(a, 5, "Depot", "D1")
        ' A second kind of the same type, with no stock anywhere.
        Ins("tblModelOutlay", "fldKodModelOutlay", "MO2", "fldKodTypeOutlay", "TO1", "fldNameModelOutlay", "CE285A", "fldLife", 365)
        strKodNorm = "0"
        Dim f As frmShowNorm = Open(Of frmShowNorm)()
        C(f, "txtNameNorm").Text = "CE285A на складе"
        C(f, "cTypeOutlay").Checked = True
        C(f, "cModelOutlay").Checked = True
        C(f, "txtModelOutlay").Tag = "MO2"
        C(f, "cDepot").Checked = True
        C(f, "txtDepot").Tag = "D1"
        C(f, "txtNorm").Text = "2"
        C(f, "txtCRValue").Text = "1"
        Click(f, "Button7_Click")
        Dim lsv As ListView = C(f, "lsv1")
        ' NotEmpty comes first so that All cannot pass on an empty list.
        Assert.NotEmpty(lsv.Items)
        Assert.All(lsv.Items.Cast(Of ListViewItem), Sub(i) Assert.Equal("0", i.SubItems(5).Text))
    End Sub
End Class
