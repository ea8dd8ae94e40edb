Imports System.Reflection
Imports System.Windows.Forms
Imports Mono.Data.Sqlite
Imports KeeperLite

' Справочники (issue 6): список frmSpr, выбор периода frmPeriod, объединение моделей frmMergeModel,
' каталог программ frmSprPrograms. База - файл SQLite за заменой OleDb. Нужны LANG=en_US.UTF-8 и
' DISPLAY (Xvfb).
<Collection("Module_Main")>
Public Class SprTests

    Private Shared Sub NewDb(ByVal sql As String, ByVal ParamArray p() As Object)
        Dim db As String = Path.Combine(Path.GetTempPath(), "hspr_" & Guid.NewGuid.ToString("N") & ".mdb")
        Using c As New SqliteConnection("Data Source=" & db)
            c.Open()
            Using cmd As New SqliteCommand(sql, c)
                For Each v In p
                    cmd.Parameters.Add(New SqliteParameter() With {.Value = v})
                Next
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Module_Main.Cur_Dir = db
        Module_Main.TypeOfVersion = "0"
        Module_Main.set_Con()
        Module_Main.NameGr = Module_Main.Str_Name_Adm
    End Sub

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
        Dim tm As New Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                For Each f As Form In Application.OpenForms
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
        NewDb("create table tblSprPlacing (fldKodPlacing text primary key, fldName text, fldNote text, fldOperator text)")
        Module_Main.SprNameTable = "tblSprPlacing"
        Module_Main.PEnableSprSele = False
        Using f As New frmSpr
            f.Show()
            Dim txt As TextBox = f.Controls("txtName")
            txt.Text = "Ремонт"
            f.add()
            Dim t As DataTable = Rows("select * from tblSprPlacing")
            Assert.Equal(1, t.Rows.Count)
            Assert.Equal("Ремонт", t.Rows(0)("fldName"))
            Dim kod As String = t.Rows(0)("fldKodPlacing")
            Assert.Equal(20, kod.Length)
            txt.Text = "Замена"
            f.save()
            Assert.Equal("Замена", Rows("select fldName from tblSprPlacing where fldKodPlacing='" & kod & "'").Rows(0)(0))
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
            Dim arr(10) As String
            cmb.Items.Add("Исправно") : arr(0) = "s1" : cmb.SelectedIndex = 0
            OnDialog(Of frmSpr)(Sub(f)
                                    Dim trv As TreeView = f.Controls("trv")
                                    trv.SelectedNode = trv.Nodes(1)
                                    f.sele()
                                End Sub)
            Module_Main.ShowSprX("tblSprState", "fldKodState", "fldName", owner, cmb, arr)
            Assert.Equal("Неисправно", cmb.SelectedItem)
            Assert.Equal("xxx", Module_Main.PSprKod)
        End Using
    End Sub

    <Fact>
    Public Sub Period_ChosenIntoPickers()
        Using owner As New Form, d1 As New DateTimePicker, d2 As New DateTimePicker
            d1.ShowCheckBox = True : d1.Checked = False
            owner.Controls.Add(d1) : owner.Controls.Add(d2) : owner.Show()
            OnDialog(Of frmPeriod)(Sub(f)
                                       CType(f.Controls("D1"), DateTimePicker).Value = New Date(2024, 3, 1)
                                       CType(f.Controls("D2"), DateTimePicker).Value = New Date(2024, 3, 31)
                                       CType(f.Controls("btnOk"), Button).PerformClick()
                                   End Sub)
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
            lsv.Items(0).Selected = False : lsv.Items(0).Selected = True
            Dim trv As TreeView = f.Controls.Find("trv1", True)(0)
            Assert.Equal(2, trv.Nodes.Count)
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
            Assert.False(f.del_row("p1"))
            Assert.True(f.del_row("p2"))
            Dim t As DataTable = Rows("select fldKodProgramm from tblSprProgramms")
            Assert.Equal(1, t.Rows.Count)
            Assert.Equal("p1", t.Rows(0)(0))
        End Using
    End Sub
End Class
