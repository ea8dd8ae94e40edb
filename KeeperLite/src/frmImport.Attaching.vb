Option Strict Off
Option Explicit On
Imports System.Data.OleDb

Partial Public Class frmImport
    Inherits Parent

    ' Истина, когда запрос sql возвращает хотя бы одну запись (MenuItem5_Click: на складе уже есть устройства). Значения v идут в "?" по порядку.
    Private Function test(ByVal sql As String, ByVal ParamArray v() As Object) As Boolean
        Dim dt As New DataTable
        ' For any other TypeOfVersion no query runs, and the empty table makes the result False.
        If TypeOfVersion = "0" Then
            ' Fill opens and closes the adapter's connection itself.
            Dim dp As New OleDbDataAdapter(sql, New OleDbConnection(S_Con))
            For Each x As Object In v
                ' OleDb ignores the "?" name and binds values by position, so v must follow the
                ' marker order in sql.
                dp.SelectCommand.Parameters.AddWithValue("?", x)
            Next
            dp.Fill(dt)
        End If
        Return dt.Rows.Count > 0
    End Function

    ' Код записи справочника table по имени; при отсутствии записи - "xxx".
    Private Function kod_spr(ByVal table As String, ByVal kod As String, ByVal fld As String, ByVal value As String) As String
        ' Only value is bound. Table and column names are spliced into the text, for example
        ' "select fldKodCorp from tblSprCorp where fldName=?".
        Dim cm1 As New OleDbCommand("select " & kod & " from " & table & " where " & fld & "=?", New OleDbConnection(S_Con))
        cm1.Parameters.AddWithValue("?", value)
        cm1.Connection.Open()
        Dim r1 As Object = cm1.ExecuteScalar()
        cm1.Connection.Close()
        ' No row or a null code gives "xxx", which callers test to decide whether to create the
        ' record.
        If r1 Is Nothing OrElse IsDBNull(r1) Then Return "xxx"
        Return CStr(r1)
    End Function

    ' Ключ выбранного элемента списка (fill_cmb кладёт ключи в arr по индексу элемента).
    Private Function kod_cmb(ByRef cmb As ComboBox, ByRef arr As String()) As String
        ' With no selection this returns "xxx", the same marker the device and program rows use
        ' for an empty reference.
        If cmb.SelectedIndex < 0 Then Return "xxx"
        Return arr(cmb.SelectedIndex)
    End Function

    ' Запись одного отмеченного узла дерева устройств в tblDevice (со справочниками фирм, типов и
    ' моделей) на склад strKodDepot, рабочее место strKodPlace и сотрудника strKodPeople;
    ' tt - узел-контейнер, в который входит устройство.
    Private Sub add_dev2(ByRef tn As MytreeNode, Optional ByRef tt As MytreeNode = Nothing)
        ' Nothing is written unless TypeOfVersion is "0".
        If TypeOfVersion <> "0" Then Exit Sub
        Dim dr4 As DataRow
        Dim TTT As String
        ' фирма
        TTT = tn.NameCorp.Trim.Replace("'", " ") : If TTT.Length > 40 Then TTT = TTT.Substring(0, 40)
        Dim KodCorp As String = kod_spr("tblSprCorp", "fldKodCorp", "fldName", TTT)
        If KodCorp = "xxx" Then
            ' The in-memory table is emptied so it holds only this new row. Then add_tmp assigns a
            ' key, test_key checks it, and add_Row and update_table store it. The same sequence is
            ' repeated for every table below.
            ds.Tables("tblSprCorp").Rows.Clear()
            dr4 = ds.Tables("tblSprCorp").NewRow
            add_tmp(dr4, "fldKodCorp")
            dr4.Item("fldName") = TTT
            dr4.Item("fldNote") = EmptyString
            dr4.Item("fldWWW") = " "
            dr4.Item("fldOperator") = user_fio
            test_key("tblSprCorp", "fldKodCorp", dr4.Item("fldKodCorp"), dr4)
            add_Row(ds, dr4, "tblSprCorp", "fldKodCorp")
            update_table(ds, da11, "tblSprCorp", "fldKodCorp", dr4, True, 1)
            ' The code is read back from the row after saving, rather than kept from add_tmp.
            KodCorp = dr4.Item("fldKodCorp")
        End If
        ' тип
        TTT = tn.NameType.Trim.Replace("'", " ") : If TTT.Length > 248 Then TTT = TTT.Substring(0, 248)
        Dim KodType As String = kod_spr("tblSprType", "fldKodType", "fldNameType", TTT)
        If KodType = "xxx" Then
            ds.Tables("tblSprType").Rows.Clear()
            dr4 = ds.Tables("tblSprType").NewRow
            add_tmp(dr4, "fldKodType")
            dr4.Item("fldNameType") = TTT
            dr4.Item("fldCheck1") = False
            dr4.Item("fldCheck") = False
            dr4.Item("fldNote") = EmptyString
            dr4.Item("fldOperator") = user_fio
            ' The node's image becomes the icon of the new type.
            dr4.Item("fldIcoType") = tn.image
            test_key("tblSprType", "fldKodType", dr4.Item("fldKodType"), dr4)
            add_Row(ds, dr4, "tblSprType", "fldKodType")
            update_table(ds, da9, "tblSprType", "fldKodType", dr4, True, 1)
            KodType = dr4.Item("fldKodType")
        End If
        ' модель
        TTT = tn.NameModel.Trim.Replace("'", " ") : If TTT.Length > 248 Then TTT = TTT.Substring(0, 248)
        Dim KodModel As String = kod_spr("tblSprModel", "fldKodModel", "fldNameModel", TTT)
        If KodModel = "xxx" Then
            ds.Tables("tblSprModel").Rows.Clear()
            dr4 = ds.Tables("tblSprModel").NewRow
            add_tmp(dr4, "fldKodModel")
            ' The model needs the type code resolved above, and it also uses KodCorp below, so
            ' corp, type and model must be resolved in this order.
            dr4.Item("fldKodType") = KodType
            dr4.Item("fldNameModel") = TTT
            dr4.Item("fldCheck1") = False
            dr4.Item("fldCheck") = False
            ' A new model gets the first unit of measure in name order.
            dr4.Item("fldKodEdizm") = tblCommand1("SELECT top 1 fldKodEdizm FROM tblEdizm ORDER BY fldName")
            dr4.Item("fldKompl") = False
            dr4.Item("fldCapacity") = tn.Capacity
            dr4.Item("fldOperator") = user_fio
            dr4.Item("fldNFile") = EmptyString
            TTT = tn.Note.Trim : If TTT.Length > 250 Then TTT = TTT.Substring(0, 250)
            dr4.Item("fldNote") = TTT
            dr4.Item("fldKodCorp") = KodCorp
            test_key("tblSprModel", "fldKodModel", dr4.Item("fldKodModel"), dr4)
            add_Row(ds, dr4, "tblSprModel", "fldKodModel")
            update_table(ds, da10, "tblSprModel", "fldKodModel", dr4, True, 1)
            KodModel = dr4.Item("fldKodModel")
        End If
        ' устройство
        ds.Tables("tblDevice").Rows.Clear()
        dr4 = ds.Tables("tblDevice").NewRow
        add_tmp(dr4, "fldKodDevice")
        ' tn.KodDevice is set as soon as add_tmp gives a key.
        tn.KodDevice = dr4.Item("fldKodDevice")
        dr4.Item("fldKodPlace") = strKodPlace
        dr4.Item("fldKodPeople") = strKodPeople
        dr4.Item("fldKodDepot") = strKodDepot
        dr4.Item("fldKodType") = KodType
        dr4.Item("fldKodModel") = KodModel
        dr4.Item("fldKodSupplier") = kod_cmb(cmbSupp, arrSupp)
        dr4.Item("fldSerNom") = tn.SerNom
        dr4.Item("fldInvNom") = tinvnom.Text
        dr4.Item("fldWayBillNom") = twaybillnom.Text
        ' Dates are stored as short date strings in the current culture's format.
        dr4.Item("fldWayBillDate") = twaybilldate.Value.ToShortDateString
        dr4.Item("fldBillNom") = tbillnom.Text
        dr4.Item("fldBillDate") = tbilldate.Value.ToShortDateString
        dr4.Item("fldDatePost") = tdatepost.Value.ToShortDateString
        dr4.Item("fldPayNom") = tpaynom.Text
        dr4.Item("fldPayDate") = tpayldate.Value.ToShortDateString
        dr4.Item("fldGarNom") = EmptyString
        dr4.Item("fldGarDate") = EmptyString
        dr4.Item("fldGarPeriod") = EmptyString
        ' The warranty end is set one year before today.
        dr4.Item("fldGarTo") = Today.AddYears(-1)
        dr4.Item("fldPrice") = 0
        dr4.Item("fldKodState") = kod_cmb(cmb_State, arrState)
        dr4.Item("fldKodDriver") = kod_cmb(cmb_driver, arrDriver)
        dr4.Item("fldMakeDate") = EmptyString
        dr4.Item("fldLiquidate") = EmptyString
        dr4.Item("fldKodLiquidate") = kod_cmb(cmb_liquidate, arrLiquidate)
        ' A node that has child nodes is marked as a set made up of parts.
        dr4.Item("fldKompl") = tn.Nodes.Count > 0
        dr4.Item("fldDatePlacing") = tdateplacing.Value.ToShortDateString
        dr4.Item("fldFioPlacing") = EmptyString
        dr4.Item("fldKodPlacing") = kod_cmb(cmb_Placing, arrPlacing)
        dr4.Item("fldProf") = EmptyString
        dr4.Item("fldHistoryProf") = False
        dr4.Item("fldHistoryMove") = False
        ' A top-level device gets "xxx" as its parent. A nested one links to the container's
        ' KodDevice.
        If tt Is Nothing Then dr4.Item("fldKodDevice1") = "xxx" Else dr4.Item("fldKodDevice1") = tt.KodDevice
        dr4.Item("fldOperator") = user_fio
        dr4.Item("fldNote") = EmptyString
        dr4.Item("fldRas") = False
        dr4.Item("fldKodDeviceOld") = "xxx"
        dr4.Item("fldCourseU") = 0
        dr4.Item("fldPriceU") = 0
        dr4.Item("fldKodPayer") = kod_cmb(cmbPayer, arrPayer)
        dr4.Item("fldKodAdd") = kod_cmb(cmb_Add, arrAdd)
        dr4.Item("fldPrice2") = 0
        dr4.Item("fldPrice3") = 0
        dr4.Item("fldKodOrder") = "xxx"
        test_key("tblDevice", "fldKodDevice", dr4.Item("fldKodDevice"), dr4)
        add_Row(ds, dr4, "tblDevice", "fldKodDevice")
        update_table(ds, da12, "tblDevice", "fldKodDevice", dr4, True, 1)
        ' The key is taken again after saving, because devices written later under this node use
        ' it as their fldKodDevice1.
        tn.KodDevice = dr4.Item("fldKodDevice")
    End Sub
    ' Запись отмеченных узлов дерева программ в tblProgramms (со справочником программ) на
    ' рабочее место strKodPlace и сотрудника strKodPeople.
    Private Sub add_prog()
        If TypeOfVersion <> "0" Then Exit Sub
        Dim dr4 As DataRow
        Dim y As String
        ' Only the root nodes of trv1 are visited.
        For Each tt As MytreeNode In trv1.Nodes
            If tt.Checked Then
                ' The name is cleaned the same way as corp names, but cut to 150 characters.
                y = tt.NameProg.Trim.Replace("'", " ") : If y.Length > 150 Then y = y.Substring(0, 150)
                Dim KodProgramm As String = kod_spr("tblSprProgramms", "fldKodProgramm", "fldNameProg", y)
                If KodProgramm = "xxx" Then
                    ds.Tables("tblSprProgramms").Rows.Clear()
                    dr4 = ds.Tables("tblSprProgramms").NewRow
                    add_tmp(dr4, "fldKodProgramm")
                    dr4("fldNameProg") = y
                    dr4("fldNote") = tt.NoteProg
                    dr4("fldCorp") = tt.Corp
                    ' The corp is only looked up here, not created. If it is not found, fldKodCorp
                    ' gets "xxx".
                    dr4("fldKodCorp") = kod_spr("tblSprCorp", "fldKodCorp", "fldName", tt.Corp.Trim.Replace("'", " "))
                    dr4("fldOperator") = user_fio
                    dr4("fldKodTypeProgram") = tblCommand1("SELECT top 1 fldKodTypeProgram FROM tblTypeProgram ORDER BY fldName")
                    dr4("fldKey") = tt.Key
                    test_key("tblSprProgramms", "fldKodProgramm", dr4("fldKodProgramm"), dr4)
                    add_Row(ds, dr4, "tblSprProgramms", "fldKodProgramm")
                    update_table(ds, da13, "tblSprProgramms", "fldKodProgramm", dr4, True, 1)
                    KodProgramm = dr4("fldKodProgramm")
                End If
                ds.Tables("tblProgramms").Rows.Clear()
                dr4 = ds.Tables("tblProgramms").NewRow
                add_tmp(dr4, "fldKodProg")
                Dim dre As Date
                ' If DateSetup cannot become a date, the setup date falls back to today.
                Try
                    dre = tt.DateSetup
                Catch ex As Exception
                    dre = Today
                End Try
                dr4("fldDateSetup") = dre
                dr4("fldNote") = EmptyString
                dr4("fldKodPlace") = strKodPlace
                dr4("fldKodPeople") = strKodPeople
                dr4("fldKodProgramm") = KodProgramm
                dr4("fldOperator") = user_fio
                dr4("fldInvNom") = tinvnom.Text
                dr4("fldBillNom") = tbillnom.Text
                dr4("fldBillDate") = tbilldate.Value.ToShortDateString
                dr4("fldKodSupplier") = kod_cmb(cmbSupp, arrSupp)
                dr4("fldPrice") = 0
                dr4("fldPrice1") = 0
                dr4("fldKodPeopleV") = "xxx"
                dr4("fldKodOrder") = "xxx"
                dr4("fldKodLicense") = "xxx"
                test_key("tblProgramms", "fldKodProg", dr4("fldKodProg"), dr4)
                add_Row(ds, dr4, "tblProgramms", "fldKodProg")
                update_table(ds, da14, "tblProgramms", "fldKodProg", dr4, True, 1)
            End If
        Next
        ' The whole program tree, unchecked nodes included, is cleared after writing, so a second
        ' attach has nothing left to add.
        trv1.Nodes.Clear()
    End Sub

    ' Выбор рабочего места (frmShowPlace) или сотрудника (frmShowPeople); Истина при выборе.
    Private Function sele_owner(ByVal place As Boolean) As Boolean
        ' Each branch clears the other owner code, so a device or program goes either to a
        ' workplace or to a person, never both.
        strKodDepot = "xxx"
        If place Then
            ' The flag is reset before the dialog and again after it is read. The result is True
            ' only when this dialog set it.
            enable_SelectPlace = False
            Using f As New frmShowPlace
                f.ShowDialog(Me)
            End Using
            strKodPeople = "xxx"
            sele_owner = enable_SelectPlace
            enable_SelectPlace = False
        Else
            enable_SelectPeople = False
            Using f As New frmShowPeople
                f.ShowDialog(Me)
            End Using
            strKodPlace = "xxx"
            sele_owner = enable_SelectPeople
            enable_SelectPeople = False
        End If
        Me.Refresh()
    End Function

    ' Устройства (и при CheckBox1 - программы) на рабочее место или сотруднику.
    Private Sub attach_dev(ByVal place As Boolean)
        ' An empty device tree gives nothing to attach, so no owner is asked for.
        If trv.GetNodeCount(False) = 0 Then Return
        If Not sele_owner(place) Then Return
        ' The unused owner code is "xxx". For workplace P1 the query matches rows with
        ' fldKodPlace=P1 and fldKodPeople="xxx". If such rows exist, the user must confirm, and
        ' declining stops the attach.
        If test("select * from tblDevice where fldKodPlace=? and fldKodPeople=? ", strKodPlace, strKodPeople) Then
            If Not MsgShow(Me, ss3, 1, ss2) Then Return
        End If
        add_dev()
        ' Programs go with the devices only when CheckBox1 is checked.
        If CheckBox1.Checked Then add_prog()
    End Sub

    ' Программы на рабочее место или сотруднику.
    Private Sub attach_prog(ByVal place As Boolean)
        If trv1.GetNodeCount(False) = 0 Then Return
        If Not sele_owner(place) Then Return
        ' Same check for programs. Declining the message leaves the program tree untouched.
        If test("select * from tblProgramms where fldKodPlace=? and fldKodPeople=? ", strKodPlace, strKodPeople) Then
            If Not MsgShow(Me, ss31, 1, ss2) Then Return
        End If
        add_prog()
    End Sub

    ' Сравнение данных импорта с устройствами (frmCompareDevice) или программами (frmCompareProg).
    Private Sub compare(ByVal place As Boolean, ByVal dev As Boolean)
        If Not sele_owner(place) Then Return
        ' The form's current field values and list keys are copied into the P… variables before
        ' either comparison dialog opens.
        PInvNom = tinvnom.Text
        PBillNom = tbillnom.Text
        PBillDate = tbilldate.Value.ToShortDateString
        PWayBillNom = twaybillnom.Text
        PWayBillDate = twaybilldate.Value.ToShortDateString
        PKodSupplier = kod_cmb(cmbSupp, arrSupp)
        PKodPayer = kod_cmb(cmbPayer, arrPayer)
        PKodAdd = kod_cmb(cmb_Add, arrAdd)
        PPayNom = tpaynom.Text
        PPayDate = tpayldate.Value.ToShortDateString
        PKodPlacing = kod_cmb(cmb_Placing, arrPlacing)
        PKodState = kod_cmb(cmb_State, arrState)
        PKodDriver = kod_cmb(cmb_driver, arrDriver)
        PKodLiquidate = kod_cmb(cmb_liquidate, arrLiquidate)
        PDatePost = tdatepost.Value
        PDatePlacing = tdateplacing.Value
        If dev Then
            ' ProgTree and ImgProg point at the chosen tree and its image list only while the
            ' dialog is open.
            ProgTree = trv : ImgProg = iml1
            Using f As New frmCompareDevice
                f.ShowDialog(Me)
            End Using
        Else
            ProgTree = trv1 : ImgProg = iml2
            Using f As New frmCompareProg
                f.ShowDialog(Me)
            End Using
        End If
        ' Both are cleared afterwards so they do not keep references to this form's controls.
        ProgTree = Nothing : ImgProg = Nothing
    End Sub

    ''' <summary>
    ''' In each pair of menu handlers, True means a workplace and False means a person. For compare,
    ''' the second argument picks devices (True) or programs (False).
    ''' </summary>
    Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        attach_dev(True)
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        attach_dev(False)
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        attach_prog(True)
    End Sub

    Private Sub MenuItem7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        attach_prog(False)
    End Sub

    Private Sub MenuItem12_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem12.Click
        compare(True, True)
    End Sub

    Private Sub MenuItem13_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem13.Click
        compare(False, True)
    End Sub

    Private Sub MenuItem9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        compare(True, False)
    End Sub

    Private Sub MenuItem10_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem10.Click
        compare(False, False)
    End Sub

    ' Кнопки поиска в списках рядом с ними.
    Private Sub Button9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button9.Click
        cmbSeek(cmbSupp)
    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click
        cmbSeek(cmb_Add)
    End Sub

    Private Sub Button6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button6.Click
        cmbSeek(cmb_Placing)
    End Sub

    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        cmbSeek(cmb_State)
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        cmbSeek(cmb_driver)
    End Sub

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        cmbSeek(cmb_liquidate)
    End Sub

    ' Сохранение правки выбранного устройства в узле дерева.
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' With no node selected, the edited fields are discarded.
        If trv.SelectedNode Is Nothing Then Return
        ts = trv.SelectedNode
        ts.NameType = t_nametype.Text
        ts.NameModel = t_namemodel.Text
        ts.SerNom = t_sernom.Text
        ts.NameCorp = t_namecorp.Text
        ts.Note = t_note.Text
        Try
            ' If the capacity text does not convert, the node keeps its previous capacity.
            ts.Capacity = CDbl(t_Capacity.Text)
        Catch ex As Exception
        End Try
        ' Type "Printer" and model "LJ 1020" give the label "Printer ( LJ 1020 )".
        ts.Text = ts.NameType & " ( " & ts.NameModel & " )"
    End Sub

    Private Sub Button7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button7.Click
        showHTM("\f4\import.htm")
    End Sub

    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' Items that act on a node are enabled only when one is selected. item_move also needs
        ' t_drop to be set.
        Dim b As Boolean = trv.SelectedNode IsNot Nothing
        MenuItem1.Enabled = b
        item_move.Enabled = b And t_drop IsNot Nothing
        item_remove.Enabled = b
        MenuItem5.Enabled = b
    End Sub

    Private Sub t_Capacity_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles t_Capacity.Leave
        ' Text such as "abc" becomes "0" when focus leaves the box.
        If Not IsNumeric(t_Capacity.Text) Then t_Capacity.Text = 0
    End Sub

    ' Отметка узла переносится на вложенные узлы.
    Private Sub trv_AfterCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trv.AfterCheck
        For Each n As TreeNode In e.Node.Nodes
            ' Setting n.Checked raises AfterCheck for n, so the change spreads through every
            ' level. The comparison skips nodes that already match.
            If n.Checked <> e.Node.Checked Then n.Checked = e.Node.Checked
        Next
    End Sub

    Private Sub trv1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trv1.MouseDown
        ' Pressing any mouse button makes the node under the pointer current before a menu or
        ' action uses trv1.SelectedNode. Clicking empty space leaves the selection as it was.
        mySelectedNode1 = trv1.GetNodeAt(e.X, e.Y)
        If Not mySelectedNode1 Is Nothing Then
            trv1.SelectedNode = mySelectedNode1
            trv1.Select()
        End If
    End Sub

    ' Последний выбранный формат файла запоминается (init_comp читает name10).
    Private Sub frmImport_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' The format is saved only when one is selected.
        If cmb1.SelectedIndex >= 0 Then SaveSetting(MyName, MySection, name10, cmb1.SelectedItem)
    End Sub

    Private Sub frmImport_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The connection c is closed when the form closes, but only if it exists and is open.
        If c IsNot Nothing AndAlso c.State = ConnectionState.Open Then c.Close()
    End Sub
End Class
