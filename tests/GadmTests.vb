Imports System.Windows.Forms
Imports Mono.Data.Sqlite
Imports KeeperLite

' Меню "Помощь", пройденное от запуска программы: ошибки, найденные в этом проходе.
' Нужны LANG=en_US.UTF-8 и DISPLAY (Xvfb).
Public Class GadmTests

    ''' <summary>
    ''' Builds a fresh database holding only the tables frmAdm works with and a single group. It
    ''' opens the form, selects one menu node and ticks another. It then expects the ticked item to
    ''' be the enabled row saved once the form is disposed.
    ''' </summary>
    <Fact>
    Public Sub Adm_CheckedMenuItemSavedEvenWhenAnotherNodeIsSelected()
        Module_Main.TypeOfVersion = "0"
        ' A GUID in the name gives each run its own file, so rows from an earlier run cannot
        ' satisfy the final check.
        Module_Main.Cur_Dir = Path.Combine(Path.GetTempPath(), "gadm_" & Guid.NewGuid.ToString("N") & ".mdb")
        Module_Main.set_Con()
        Using c As New SqliteConnection("Data Source=" & Module_Main.Cur_Dir)
            c.Open()
            ' tblGrMenu starts empty, so any enabled row read at the end was written while the
            ' form was open.
            For Each q In {"create table tblGrUsers (fldKodGr varchar(50) primary key, fldGrName varchar(255))", _
                           "create table tblUsers (fldKodUsers varchar(50) primary key, fldUsName varchar(255), fldP varchar(255), fldKodGr varchar(50), fldDisabled bit, fldXlt bit, fldXls bit)", _
                           "create table tblGrMenu (fldKodGrMenu varchar(50) primary key, fldKodGr varchar(50), fldItemName varchar(255), fldItemE bit)", _
                           "create table tblGrTables (fldKodGrTables varchar(50) primary key, fldKodGr varchar(50), fldItemName varchar(255), fldItemE bit)", _
                           "create table tblUsersPeople (fldKodUsersPeople varchar(50) primary key, fldKodUsers varchar(50), fldKodPeople varchar(50), fldOperator varchar(255))", _
                           "insert into tblGrUsers values ('g1', 'Clerks')"}
                Using cmd As New SqliteCommand(q, c) : cmd.ExecuteNonQuery() : End Using
            Next
        End Using
        ' Arr_TMenu is shared module state that keeps values between tests; each row pairs an item
        ' code (column 0) with its caption (column 1).
        Module_Main.Arr_TMenu(0, 0) = "MenuItem40" : Module_Main.Arr_TMenu(0, 1) = "Помощь"
        Module_Main.Arr_TMenu(1, 0) = "MenuItem62" : Module_Main.Arr_TMenu(1, 1) = "Изменение пароля"
        ' Clearing row 2 leaves exactly the two entries above, even if another test filled more
        ' rows earlier.
        Module_Main.Arr_TMenu(2, 0) = ""
        Using f As New frmAdm
            f.Show()
            ' Only one group exists, so the first node is expected to be Clerks.
            f.trv1.SelectedNode = f.trv1.Nodes(0)
            ' Под Mono щелчок по флажку меняет его раньше, чем узел становится выбранным.
            f.trv3.SelectedNode = f.trv3.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Изменение пароля")
            ' Help is ticked while "Change password" stays selected, so saving must follow the
            ' ticked node rather than the selected one.
            f.trv3.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = "Помощь").Checked = True
        End Using
        Using c As New SqliteConnection("Data Source=" & Module_Main.Cur_Dir)
            c.Open()
            Using cmd As New SqliteCommand("select fldItemName from tblGrMenu where fldItemE <> 0", c)
                ' ExecuteScalar returns the first enabled row's name, or Nothing when no row was
                ' saved, which fails the comparison.
                Assert.Equal("MenuItem40", cmd.ExecuteScalar())
            End Using
        End Using
    End Sub

    ' Правило: "abc" в днях гарантии (Настройка программы) отвергает test_int, в поле снова прежнее число.
    <Fact>
    Public Sub Setup_WrongWarrantyDaysGiveBackTheOldNumber()
        ' PGarDevice1 = 30 is the earlier value that the field must show again.
        Module_Main.TypeOfVersion = "0" : Module_Main.Lang = "1" : Module_Main.PGarDevice1 = 30
        Module_Main.Cur_Dir = Path.Combine(Path.GetTempPath(), "gadm_" & Guid.NewGuid.ToString("N") & ".mdb")
        Module_Main.set_Con()
        Using c As New SqliteConnection("Data Source=" & Module_Main.Cur_Dir)
            c.Open()
            Using cmd As New SqliteCommand("create table tblSprDepot (fldKodDepot varchar(50) primary key, fldName varchar(255))", c) : cmd.ExecuteNonQuery() : End Using
        End Using
        ' Закрывает сообщение test_int.
        Dim t As New Timer With {.Interval = 50}
        ' Every tick closes each open modal form, so the test_int message cannot block the test.
        AddHandler t.Tick, Sub() Application.OpenForms.Cast(Of Form)().Where(Function(w) w.Modal).ToList().ForEach(Sub(w) w.Close())
        t.Start()
        Using f As New frmSetup
            f.Show()
            ' "abc", набранное поверх выделенного числа, как с клавиатуры.
            f.txtDev1.Focus() : f.txtDev1.SelectAll()
            For Each ch As Char In "abc"
                ' &H102 is WM_CHAR. WndProc is protected, so reflection delivers each character as
                ' if it were typed.
                GetType(Control).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.txtDev1, New Object() {Message.Create(f.txtDev1.Handle, &H102, New IntPtr(AscW(ch)), IntPtr.Zero)})
            Next
            ' Calls the private Leave handler directly, passing the text box as sender.
            f.GetType.GetMethod("txtDev1_Leave", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, New Object() {f.txtDev1, EventArgs.Empty})
            Assert.Equal("30", f.txtDev1.Text)
        End Using
        t.Stop()
    End Sub
End Class
