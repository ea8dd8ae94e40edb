Imports System.Data.OleDb
Partial Public Class frmShowNorm
    Inherits Parent

#Region " Windows Form Designer generated code "

#End Region

#Region " Переменные "

#End Region

#Region " Кнопки и меню "
    ''' <summary>
    ''' Button6, MenuItem5 and the Delete key in lsv1_KeyDown all lead to the same delete.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        delete()
    End Sub
#Region " Контекстное меню "
    ''' <summary>
    ''' Nothing happens when no row is selected or when MsgShow returns false for the s15 question
    ''' set in frmShowNorm_Load. Each selected norm is deleted from tblNorm by the code in its Tag,
    ''' and its item is dropped from lsv1 without reloading the list.
    ''' </summary>
    Private Sub delete()
        Dim Item As ListViewItem
        Dim p As Integer
        If lsv1.SelectedItems.Count > 0 Then
            If MsgShow(Me, s15, 1, s1) Then
                Cursor = Cursors.WaitCursor
                ' This Hide is paired with the Show after the loop, so any early exit added
                ' between them would leave the list hidden and the wait cursor on.
                lsv1.Hide()
                ' Index of the first selected row is taken before removal, so a neighbouring row
                ' can be selected afterwards.
                p = lsv1.SelectedItems.Item(0).Index
                For Each Item In lsv1.SelectedItems
                    ' Single quotes in the tag are doubled so the value stays inside the SQL
                    ' string literal.
                    tblCommand("DELETE from tblNorm where fldKodNorm='" & Replace(CStr(Item.Tag), "'", "''") & "' ")
                    Item.Remove()
                Next
                ' The row that moved into position p is selected; if p is past the end, the last
                ' row is; an empty list selects nothing.
                If p <= lsv1.Items.Count - 1 Then
                    ' Example: with rows A to E and B, C selected, p is 1. After removal the list
                    ' is A, D, E, so D is selected.
                    lsv1.Items.Item(p).Selected = True
                Else
                    If lsv1.Items.Count > 0 Then
                        ' Example: with rows A to E and D, E selected, p is 3 but only 3 rows
                        ' remain, so index 2 (C) is selected.
                        lsv1.Items.Item(lsv1.Items.Count - 1).Selected = True
                    End If
                End If
                lsv1.Show()
                ' Focus goes back to lsv1 so that Insert and Delete reach lsv1_KeyDown again.
                lsv1.Select()
                Cursor = Cursors.Default
            End If
        End If
    End Sub
#End Region

#Region " Запуск "
    Private Sub MenuItem5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem5.Click
        ' удалить
        delete()
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem3.Click
        ' сохранение
        save()
    End Sub

    ''' <summary>
    ''' The menu item, Button7 and the Insert key all call the same add.
    ''' </summary>
    Private Sub MenuItem4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem4.Click
        ' добавление
        add()
    End Sub

#End Region

#End Region

#Region " Запись "
    ' Коды нормы из полей панели "Подробно": вид нормы задают флажки cTypeOutlay, cModelOutlay,
    ' cTypeDevice, cTypeModel; держателя - cPlace, cPeople, cDepot. Не выбранное - 'xxx'.
    Private Sub set_row(ByRef row As DataRow)
        ' The row comes either new from add or fetched from tblNorm by save, and every editable
        ' column is overwritten from the detail panel.
        row("fldNameNorm") = txtNameNorm.Text
        ' arr_typeO is filled by init_cmb in step with the combo items, so combo index 2 gives the
        ' code of the third listed name. An unchecked box or no selection stores 'xxx'.
        If cTypeOutlay.Checked And cmbTypeOutlay.SelectedIndex >= 0 Then row("fldKodTypeOutlay") = arr_typeO(cmbTypeOutlay.SelectedIndex) Else row("fldKodTypeOutlay") = "xxx"
        ' The Tag is 'xxx' from frmShowNorm_Load until a picker succeeds, so a checked box with
        ' nothing picked still stores 'xxx'.
        If cModelOutlay.Checked Then row("fldKodModelOutlay") = txtModelOutlay.Tag Else row("fldKodModelOutlay") = "xxx"
        If cTypeDevice.Checked And cmbTypeDevice.SelectedIndex >= 0 Then row("fldKodType") = arr_type(cmbTypeDevice.SelectedIndex) Else row("fldKodType") = "xxx"
        If cTypeModel.Checked Then row("fldKodModel") = txtModelDevice.Tag Else row("fldKodModel") = "xxx"
        If cPlace.Checked Then row("fldKodPlace") = txtPlace.Tag Else row("fldKodPlace") = "xxx"
        If cPeople.Checked Then row("fldKodPeople") = txtPeople.Tag Else row("fldKodPeople") = "xxx"
        If cDepot.Checked Then row("fldKodDepot") = txtDepot.Tag Else row("fldKodDepot") = "xxx"
        row("fldOK") = checkOK.Checked
        ' Val reads the leading number and stops at the first character it cannot use: "12.5"
        ' gives 12.5, "12,5" gives 12, and empty or non-numeric text gives 0.
        row("fldNorm") = Val(txtNorm.Text)
        row("fldCRValue") = Val(txtCRValue.Text)
        row("fldNote") = txtNote.Text
    End Sub

    ''' <summary>
    ''' The new row is built, filled by set_row and written through add_Row and update_table. After
    ''' that the row's fldKodNorm is read back to reselect the new norm once refr_all has reloaded
    ''' the list.
    ''' </summary>
    Private Sub add()
        Dim row As DataRow
        ' ds.Clear empties every table in ds, the lookup tables included. The combos are
        ' unaffected because init_cmb copied their names and codes in frmShowNorm_Load. The
        ' tblNorm schema stays, so NewRow still works.
        ds.Clear()
        row = ds.Tables("tblNorm").NewRow()
        add_tmp(row, "fldKodNorm")
        set_row(row)
        add_Row(ds, row, "tblNorm", "fldKodNorm")
        update_table(ds, da, "tblNorm", "fldKodNorm", row, True, 1)
        Dim kod As String = row("fldKodNorm")
        refr_all()
        ' Новая норма выделяется в списке.
        For Each it As ListViewItem In lsv1.Items
            ' Setting Selected raises lsv1_SelectedIndexChanged, which reloads the detail panel
            ' from the database.
            it.Selected = (it.Tag = kod)
        Next
    End Sub

    ''' <summary>
    ''' Only the first selected norm is saved. Its row is refetched by code and then overwritten
    ''' from the panel. If no row comes back, the s14 message is shown instead.
    ''' </summary>
    Private Sub save()
        If lsv1.SelectedItems.Count > 0 Then
            Dim kod As String = lsv1.SelectedItems(0).Tag
            ds.Clear()
            ' The same text and adapter are used by lsv1_SelectedIndexChanged, so da keeps this
            ' one-row query after either runs.
            da.SelectCommand.CommandText = "select * from tblNorm where fldKodNorm=?"
            ' Each call adds a parameter, so without this Clear a second call would bind two
            ' values to the single ? placeholder.
            da.SelectCommand.Parameters.Clear()
            da.SelectCommand.Parameters.AddWithValue("?", kod)
            da.Fill(ds, "tblNorm")
            If ds.Tables("tblNorm").Rows.Count > 0 Then
                Dim row As DataRow = ds.Tables("tblNorm").Rows(0)
                set_row(row)
                update_table(ds, da, "tblNorm", "fldKodNorm", row, True, 1)
                refr_all()
                For Each it As ListViewItem In lsv1.Items
                    it.Selected = (it.Tag = kod)
                Next
            Else
                MsgShow(Me, s14, 0, s1)
            End If
        End If
    End Sub

    ' Список: из напоминания (strKodNormF <> "0" или держатель задан) - refr1, иначе по фильтрам - refr.
    Private Sub refr_all()
        ' Only frmShowNorm_Load sets the F variables here, so the choice between refr and refr1
        ' stays fixed while the form is open.
        If strKodNormF = "0" And strKodPeopleF = "xxx" And strKodPlaceF = "xxx" And strKodDepotF = "xxx" Then
            refr()
        Else
            refr1()
        End If
    End Sub
#End Region

#Region " Form "
    Private Sub frmShowNorm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Cursor = Cursors.WaitCursor
        ' The layout is saved before lsv1 is disposed below.
        SaveLsv(Me, lsv1)
        ' The connection is closed only if it is open, so closing works whether or not a query
        ' left it open.
        If c.State = ConnectionState.Open Then c.Close()
        lsv1.Dispose()
        iml1.Dispose()
        ds.Dispose()
        Cursor = Cursors.Default
    End Sub
    Private Sub frmShowNorm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Меню передаёт держателя и вид напоминания через общие переменные (strKodNorm: "0" - все
        ' нормы, "3".."6" - напоминания).
        strKodPeopleF = strKodPeople : strKodPlaceF = strKodPlace : strKodDepotF = strKodDepot
        strKodNormF = strKodNorm
        ' An empty code falls into mode "0", which refr_all and fill_ds treat as listing all
        ' norms.
        If strKodNormF = "" Then strKodNormF = "0"
        s1 = "Внимание ..."
        s14 = "По Вашему запросу данные не найдены."
        s15 = "Вы действительно хотите удалить выбранные нормы?"
        ' fff hides the editing buttons and menu items, and lsv1_KeyDown checks it too, so no edit
        ' path stays open when Access returns false.
        fff = Access("tblNorm")
        Button5.Visible = fff : Button6.Visible = fff : Button7.Visible = fff
        MenuItem3.Visible = fff : MenuItem4.Visible = fff : MenuItem5.Visible = fff

        ds = New DataSet
        iml1 = New ImageList
        lsv1.SmallImageList = iml1
        lsv1.View = View.Details
        ' These nine headers fix the column indexes. Index 7, "Держатель", is read back in
        ' lsv1_SelectedIndexChanged.
        For Each h As String In New String() {"Действует", "Наименование", "Материал, устройство", "Норма", "Критическое значение", "Факт", "Отклонение", "Держатель", "Примечание"}
            lsv1.Columns.Add(h, 100, HorizontalAlignment.Left)
        Next
        SetHeader(Me, lsv1)
        ' 'xxx' in a Tag means nothing is chosen. The sele_ pickers pass a Tag on only when it
        ' differs from 'xxx', and set_row and fill_ds read codes from these Tags.
        For Each t As TextBox In New TextBox() {txtModelOutlay, txtModelDevice, txtPlace, txtPeople, txtDepot, tPlace, tPeople, tDepot, tModelOutlay, tModelDevice}
            t.Tag = "xxx"
        Next

        ' The adapters and lookup tables are created only when TypeOfVersion is "0". init_cmb
        ' below reads the tblTypeOutlay and tblSprType tables filled here.
        If TypeOfVersion = "0" Then
            c = New OleDbConnection(S_Con)
            da = New OleDbDataAdapter("select * from tblNorm", c)
            cb = New OleDbCommandBuilder(da)
            ' FillSchema gives tblNorm its columns before any rows are loaded, so add can call
            ' NewRow even before a fill.
            da.FillSchema(ds, SchemaType.Source, "tblNorm")
            ' da1 and da2 start with empty SQL. fill_ds sets their command text on every call.
            da1 = New OleDbDataAdapter("", c)
            da2 = New OleDbDataAdapter("", c)
            daTypeO = New OleDbDataAdapter("SELECT fldKodTypeOutlay, fldNameTypeOutlay FROM tblTypeOutlay ORDER BY fldNameTypeOutlay", c)
            daTypeO.Fill(ds, "tblTypeOutlay")
            daType = New OleDbDataAdapter("SELECT fldKodType, fldNameType FROM tblSprType ORDER BY fldNameType", c)
            daType.Fill(ds, "tblSprType")
        End If
        ' Each lookup feeds two combos. The detail panel uses arr_typeO and arr_type, and the
        ' search filters read by fill_ds use arr_typeO1 and arr_type1.
        init_cmb("tblTypeOutlay", "fldNameTypeOutlay", "fldKodTypeOutlay", cmbTypeOutlay, arr_typeO)
        init_cmb("tblTypeOutlay", "fldNameTypeOutlay", "fldKodTypeOutlay", cmbTOutlay, arr_typeO1)
        init_cmb("tblSprType", "fldNameType", "fldKodType", cmbTypeDevice, arr_type)
        init_cmb("tblSprType", "fldNameType", "fldKodType", cmbTModel, arr_type1)
        ' The lookup rows are no longer needed once the arrays hold their codes.
        ds.Clear()
        refr_all()
    End Sub

    ''' <summary>
    ''' arr is ByRef, so the ReDim replaces the caller's array. ReDim arr(n) makes n+1 slots: with 3
    ''' rows, arr(0..2) get codes and arr(3) stays Nothing.
    ''' </summary>
    Private Sub init_cmb(ByVal nt As String, ByVal nf As String, ByVal nk As String, ByRef cmb As ComboBox, ByRef arr() As String)
        ReDim arr(ds.Tables(nt).Rows.Count)
        For k As Integer = 0 To ds.Tables(nt).Rows.Count - 1
            cmb.Items.Add(Trim(ds.Tables(nt).Rows(k).Item(nf)))
            arr(k) = ds.Tables(nt).Rows(k).Item(nk)
        Next
        ' Selecting the first item lets set_row's SelectedIndex >= 0 test pass. An empty table
        ' leaves the index at -1.
        If cmb.Items.Count > 0 Then cmb.SelectedIndex = 0
    End Sub

    ' Выбранная норма - в поля панели "Подробно".
    Private Sub lsv1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsv1.SelectedIndexChanged
        ' This handler also runs when the selection is cleared, and then the panel keeps its old
        ' values.
        If lsv1.SelectedItems.Count = 0 Then Exit Sub
        ds.Clear()
        da.SelectCommand.CommandText = "select * from tblNorm where fldKodNorm=?"
        da.SelectCommand.Parameters.Clear()
        da.SelectCommand.Parameters.AddWithValue("?", CStr(lsv1.SelectedItems(0).Tag))
        da.Fill(ds, "tblNorm")
        ' If the norm is gone from tblNorm, the panel is left unchanged.
        If ds.Tables("tblNorm").Rows.Count = 0 Then Exit Sub
        Dim row As DataRow = ds.Tables("tblNorm").Rows(0)
        txtNameNorm.Text = loadText(row, "fldNameNorm")
        txtNote.Text = loadText(row, "fldNote")
        checkOK.Checked = row("fldOK")
        txtNorm.Text = row("fldNorm")
        txtCRValue.Text = row("fldCRValue")
        ' 'xxx' in a code column means that kind was not set, so its box starts unchecked.
        cTypeOutlay.Checked = (row("fldKodTypeOutlay") <> "xxx")
        If cTypeOutlay.Checked Then set_index(arr_typeO, row("fldKodTypeOutlay"), cmbTypeOutlay)
        cModelOutlay.Checked = (row("fldKodModelOutlay") <> "xxx")
        ' The Tag is copied even when it is 'xxx', so an unchanged panel saves the same code back.
        txtModelOutlay.Tag = row("fldKodModelOutlay")
        ' IIf evaluates both arguments, so the name lookup runs with the stored code even when the
        ' box is unchecked, and its result is then dropped.
        txtModelOutlay.Text = IIf(cModelOutlay.Checked, tblCommand1("SELECT fldNameModelOutlay FROM tblModelOutlay WHERE fldKodModelOutlay=? ", CStr(row("fldKodModelOutlay"))), "")
        cTypeDevice.Checked = (row("fldKodType") <> "xxx")
        If cTypeDevice.Checked Then set_index(arr_type, row("fldKodType"), cmbTypeDevice)
        cTypeModel.Checked = (row("fldKodModel") <> "xxx")
        txtModelDevice.Tag = row("fldKodModel")
        txtModelDevice.Text = IIf(cTypeModel.Checked, tblCommand1("SELECT fldNameModel FROM tblSprModel WHERE fldKodModel=? ", CStr(row("fldKodModel"))), "")
        ' Держатель показан в столбце 7 списка.
        cPeople.Checked = (row("fldKodPeople") <> "xxx") : txtPeople.Tag = row("fldKodPeople")
        cPlace.Checked = (row("fldKodPlace") <> "xxx") : txtPlace.Tag = row("fldKodPlace")
        cDepot.Checked = (row("fldKodDepot") <> "xxx") : txtDepot.Tag = row("fldKodDepot")
        ' When several holder codes are set, each checked box shows the same column 7 text.
        txtPeople.Text = IIf(cPeople.Checked, lsv1.SelectedItems(0).SubItems(7).Text, "")
        txtPlace.Text = IIf(cPlace.Checked, lsv1.SelectedItems(0).SubItems(7).Text, "")
        txtDepot.Text = IIf(cDepot.Checked, lsv1.SelectedItems(0).SubItems(7).Text, "")
    End Sub

    Private Sub lsv1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lsv1.KeyDown
        If fff Then
            If e.KeyCode = Keys.Insert Then add()
            If e.KeyCode = Keys.Delete Then delete()
        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        save()
    End Sub

    ' Поиск / обновление списка по фильтрам группы "Поиск".
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        refr_all()
    End Sub

    ' Выбор вида материала (frmSprModelOutlayNew) в txt (Text и Tag).
    Private Sub sele_ModelOutlay(ByVal txt As TextBox)
        ' The picker dialog talks through shared variables. enable_Model is true only while it is
        ' open, and on return it reports through enable_SelectModel, strKodModel, strTextType and
        ' strTextModel. For example, type "Paper" and model "A4" give "Paper ( A4 ) ".
        enable_SelectModel = False
        enable_Model = True
        ' A Tag of 'xxx' leaves strKodModel at whatever an earlier picker set.
        If txt.Tag <> "xxx" Then strKodModel = txt.Tag
        Using f As New frmSprModelOutlayNew()
            f.ShowDialog(Me)
        End Using
        If enable_SelectModel And strKodModel <> "xxx" Then
            enable_SelectModel = False
            txt.Text = strTextType + " ( " + strTextModel + " ) "
            txt.Tag = strKodModel
        End If
        enable_Model = False
    End Sub

    ' Выбор модели устройства (frmSprModelNew), как Button1 для поиска.
    Private Sub sele_ModelDevice(ByVal txt As TextBox)
        ' This is the same protocol as sele_ModelOutlay, with frmSprModelNew as the dialog.
        enable_SelectModel = False
        enable_Model = True
        If txt.Tag <> "xxx" Then strKodModel = txt.Tag
        Using f As New frmSprModelNew
            f.ShowDialog(Me)
        End Using
        If enable_SelectModel And strKodModel <> "xxx" Then
            enable_SelectModel = False
            txt.Text = strTextType + " ( " + strTextModel + " ) "
            txt.Tag = strKodModel
        End If
        enable_Model = False
    End Sub

    ''' <summary>
    ''' The dialog's result is read from strKodPeople and strTextPeople, and txt is unchanged unless
    ''' enable_SelectPeople is true and the code is not 'xxx'. frmShowNorm_Load copied strKodPeople
    ''' into strKodPeopleF, so changing it here does not change the refr_all mode.
    ''' </summary>
    Private Sub sele_People(ByVal txt As TextBox)
        If txt.Tag <> "xxx" Then strKodPeople = txt.Tag
        Using f As New frmShowPeople
            f.ShowDialog(Me)
        End Using
        If enable_SelectPeople = True And strKodPeople <> "xxx" Then
            txt.Text = strTextPeople
            txt.Tag = strKodPeople
        End If
    End Sub

    ''' <summary>
    ''' This follows the pattern of sele_People, using strKodPlace, strTextPlace and
    ''' enable_SelectPlace.
    ''' </summary>
    Private Sub sele_Place(ByVal txt As TextBox)
        If txt.Tag <> "xxx" Then strKodPlace = txt.Tag
        Using f As New frmShowPlace
            f.ShowDialog(Me)
        End Using
        If enable_SelectPlace = True And strKodPlace <> "xxx" Then
            txt.Text = strTextPlace
            txt.Tag = strKodPlace
        End If
    End Sub

    ''' <summary>
    ''' This follows the same pattern, but with the enable_Depot flag and strKodDepot and
    ''' strTextDepot.
    ''' </summary>
    Private Sub sele_Depot(ByVal txt As TextBox)
        If txt.Tag <> "xxx" Then strKodDepot = txt.Tag
        Using f As New frmSeleDepot
            f.ShowDialog(Me)
        End Using
        If enable_Depot = True And strKodDepot <> "xxx" Then
            txt.Text = strTextDepot
            txt.Tag = strKodDepot
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The same picker fills the detail field here and the search filter field through
        ' Button14.
        sele_ModelOutlay(txtModelOutlay)
    End Sub

    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        sele_ModelOutlay(tModelOutlay)
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' Only the detail field uses this picker. The search field tModelDevice is filled by
        ' Button1_Click.
        sele_ModelDevice(txtModelDevice)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        sele_People(txtPeople)
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        sele_People(tPeople)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        sele_Place(txtPlace)
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        sele_Place(tPlace)
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        sele_Depot(txtDepot)
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        sele_Depot(tDepot)
    End Sub
#End Region

End Class
