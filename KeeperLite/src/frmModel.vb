''' <summary>
''' Lists the tblModel records that belong to the current query code, each joined with its device
''' type from tblSprType, in a list view that shows an icon for each type. When permitted, it lets
''' the user add, edit and delete these records. init_comp loads everything through three adapters:
''' a joined list query, a one-row editable table with schema and command builder, and a type
''' lookup. Selecting a list item reloads that record into the edit controls, and add and save write
''' through da1 and then fetch the joined row again to refresh the item's icon. All methods share
''' the DataSet ds, which is cleared before each load, and the row field dr; the database is used
''' only when TypeOfVersion is "0".
''' </summary>
Public Class frmModel
    Inherits Parent

    ''' <summary>
    ''' Built from S_Con only when TypeOfVersion is "0", and closed in FormClosing if it is still
    ''' open.
    ''' </summary>
    Dim c As System.Data.OleDb.OleDbConnection
    ''' <summary>
    ''' da fills the joined display table "tblModel", da1 reads and writes single tblModel rows
    ''' through table "tblModel1", and da2 fills the type lookup "tblSprType".
    ''' </summary>
    Dim da, da1, da2 As System.Data.OleDb.OleDbDataAdapter
    Dim cm, cm1, cm2 As System.Data.OleDb.OleDbCommandBuilder
    ''' <summary>
    ''' Shared by every method; it is cleared before each single-record read, so the row wanted is
    ''' always found at index 0.
    ''' </summary>
    Dim ds As New DataSet
    Dim dr, dr1 As DataRow
    Dim iml1 As New ImageList
    Dim fff As Boolean
    ''' <summary>
    ''' Copies the global query code once when the form is built; every select filter and every new
    ''' row uses this copy.
    ''' </summary>
    Dim StrKodQueryF As String = strKodQuery
    ''' <summary>
    ''' Runs parallel to cmbType: ArrType(i) holds the fldKodType of combo item i, so SelectedIndex
    ''' turns into a type code.
    ''' </summary>
    Dim ArrType(5000000) As String
    ''' <summary>
    ''' Default Russian texts; init_comp replaces them with English ones when Lang is "2".
    ''' </summary>
    Dim s1 As String = "В справочнике типов устройств нет записей."
    Dim s2 As String = "Внимание ..."
    Dim s3 As String = "Тип устройства"
    Dim s4 As String = "Значение 1"
    Dim s5 As String = "Значение 2"
    Dim s6 As String = "Примечание"
    Dim s7 As String = "Запись будет удалена. Вы уверены?"
    Dim s8 As String = "Запись не найдена, возможно, она была удалена другим сотрудником по сети."
    Dim s9 As String = "Вы хотите сохранить изменения данных?"

    Sub New()

        ' Этот вызов является обязательным для конструктора форм Windows Form.
        InitializeComponent()

        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        init_comp()

    End Sub
    ''' <summary>
    ''' The order matters here: the tables must be filled before the combo and list are built, and
    ''' the columns must exist before SetHeader and the items are added.
    ''' </summary>
    Private Sub init_comp()

        InitPgr(100)
        SetPgr(3)
        If Lang = "2" Then
            btnSave.Text = "Save data"
            btnAdd.Text = "Add data"
            btnDele.Text = "To delete"
            Me.Text = "Settings of search"
            Label3.Text = "Type of the device"
            Label2.Text = "Note"
            Label4.Text = "Range of changes of parameter"
            Label1.Text = "Initial value"
            Label5.Text = "Finite value"
            MenuItem3.Text = "Save data"
            MenuItem4.Text = "Add data - Insert"
            MenuItem5.Text = "Delete data - Delete"
            Button1.Text = "Helpmate"
            s1 = "In the list of types of devices there are no records."
            s2 = s_err3
            s3 = "Type of the device"
            s4 = "Value 1"
            s5 = "Value 2"
            s6 = "Note"
            s7 = "Record will be deleted. Are you sure?"
            s8 = "Record has not been found, probably, it is deleted by other employee on a network."
            s9 = "You wish to keep changes of data?"
        End If
        txtCapacity1.Text = 0
        txtCapacity2.Text = 0
        txtNote.Text = EmptyString
        AddHandler txtNote.Leave, AddressOf RefrTxt
        SetPgr(5)
        ' The result of Access("tblModel") decides whether the add, save and delete buttons and
        ' menu items are visible, and whether lsv1_KeyDown reacts to Insert and Delete.
        fff = Access("tblModel")

        If TypeOfVersion = "0" Then
            c = New System.Data.OleDb.OleDbConnection(S_Con)
            ' The join supplies the type name and the icon bytes. The single ? is bound by
            ' position to the query code, and Nothing is sent as an empty string.
            da = New System.Data.OleDb.OleDbDataAdapter("select tblModel.*, tblSprType.fldNameType, tblSprType.fldIcoType from tblModel, tblSprType where tblModel.fldKodType=tblSprType.fldKodType and tblModel.fldKodQuery=? order by tblSprType.fldNameType ", c)
            da.SelectCommand.Parameters.AddWithValue("@KodQuery", If(StrKodQueryF, ""))
            da.Fill(ds, "tblModel")
            SetPgr(10)
            ' Only the schema and an updatable table are needed here. FillSchema gives "tblModel1"
            ' its columns and key, so NewRow in add and the command builder on da1 can work.
            da1 = New System.Data.OleDb.OleDbDataAdapter("select top 1 * from tblModel ", c)
            cm1 = New System.Data.OleDb.OleDbCommandBuilder(da1)
            da1.FillSchema(ds, SchemaType.Source, "tblModel1")
            da1.Fill(ds, "tblModel1")
            ' Sorting by name fixes the combo order, and so the order of ArrType.
            da2 = New System.Data.OleDb.OleDbDataAdapter("select fldNameType, fldKodType from tblSprType order by fldNameType", c)
            da2.Fill(ds, "tblSprType")
        End If
        SetPgr(20)
        lsv1.SmallImageList = iml1
        lsv1.View = View.Details
        lsv1.Columns.Add(s3, 300, HorizontalAlignment.Center)
        lsv1.Columns.Add(s4, 100, HorizontalAlignment.Center)
        lsv1.Columns.Add(s5, 100, HorizontalAlignment.Center)
        lsv1.Columns.Add(s6, 300, HorizontalAlignment.Left)

        SetHeader(Me, lsv1)

        btnAdd.Visible = fff
        btnSave.Visible = fff
        btnDele.Visible = fff
        MenuItem3.Visible = fff
        MenuItem4.Visible = fff
        MenuItem5.Visible = fff

        ' i_type keeps each ArrType slot at the same index as the combo item just added.
        Dim i_type As Integer = 0
        If ds.Tables("tblSprType").Rows.Count > 0 Then
            For Each dr In ds.Tables("tblSprType").Rows
                cmbType.Items.Add(dr("fldNameType"))
                ArrType(i_type) = dr("fldKodType")
                i_type += 1
            Next
            cmbType.SelectedIndex = 0
        End If


        SetPgr(30)
        Dim str(3) As String
        If ds.Tables("tblModel").Rows.Count > 0 Then
            Dim cur As Integer = 0
            Dim p_cur As Double = 0
            ' Spreads 65 progress points over the rows, so the bar moves from 30 to 95. With 13
            ' rows, p_cur is 5: the first row sets 35 and the last sets 95. The Count > 0 guard
            ' prevents division by zero.
            p_cur = 65 / ds.Tables("tblModel").Rows.Count
            For Each dr In ds.Tables("tblModel").Rows
                cur += 1
                SetPgr(30 + CInt(cur * p_cur))
                str(0) = loadText(dr, "fldNameType")
                str(1) = loadText(dr, "fldCapacity1")
                str(2) = loadText(dr, "fldCapacity2")
                str(3) = loadText(dr, "fldNote")
                ' Icons are cached by type code: each type's fldIcoType bytes are decoded once,
                ' and later items reuse the same image key.
                If iml1.Images.Item(dr("fldKodType")) Is Nothing Then
                    iml1.Images.Add(dr("fldKodType"), Image.FromStream(New IO.MemoryStream(CType(dr("fldIcoType"), Byte()))))
                End If
                Dim i As New ListViewItem(str, dr("fldKodType").ToString)
                ' The Tag carries the record key fldKodQModel, which selection, save and delete
                ' use to find the database row.
                i.Tag = dr("fldKodQModel")
                lsv1.Items.Add(i)
            Next
        End If

        ' Selecting the first item raises SelectedIndexChanged, which loads that record into the
        ' edit controls.
        If lsv1.Items.Count > 0 Then
            lsv1.Items(0).Selected = True
            lsv1.Select()
        End If

        SetPgr(100)
        ClearPgr()
    End Sub
    Private Sub txtCapacity1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCapacity1.Leave
        test_int(txtCapacity1)
    End Sub
    Private Sub txtCapacity2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCapacity2.Leave
        test_int(txtCapacity2)
    End Sub

    ''' <summary>
    ''' Each header click installs a comparer for that column and passes the column and the list to
    ''' Mset_header.
    ''' </summary>
    Private Sub lsv1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsv1.ColumnClick
        lsv1.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, sender)
    End Sub

    ''' <summary>
    ''' Needs at least one device type. It builds a row in "tblModel1" from the controls, writes it
    ''' with update_table, reads the key back, and fetches that one record through da to get its
    ''' icon.
    ''' </summary>
    Private Sub add()
        If cmbType.Items.Count > 0 Then
            Try
                ' Any exception from clearing is ignored so the add can go on.
                ds.Clear()
            Catch ex As System.Exception
            End Try
            dr = ds.Tables("tblModel1").NewRow
            add_tmp(dr, "fldKodQModel")
            dr("fldKodQuery") = StrKodQueryF
            dr("fldOperator") = user_fio
            dr("fldKodType") = ArrType(cmbType.SelectedIndex)
            ' fldKodModel is always set to "xxx" here and in save.
            dr("fldKodModel") = "xxx"
            dr("fldCapacity1") = txtCapacity1.Text
            dr("fldCapacity2") = txtCapacity2.Text
            dr("fldNote") = txtNote.Text
            add_Row(ds, dr, "tblModel1", "fldKodQModel")
            If TypeOfVersion = "0" Then
                update_table(ds, da1, "tblModel1", "fldKodQModel", dr, True, 1)
            End If
            ' The key is read from the row after update_table and used as the filter for the
            ' joined refetch.
            Dim s_t As String = dr("fldKodQModel")
            Try
                ds.Clear()
            Catch ex As System.Exception
            End Try
            If TypeOfVersion = "0" Then
                ' da's command is switched to a single-record query. Its parameters are rebuilt in
                ' the same order as the two ? marks: the query code first, then the record key.
                da.SelectCommand.CommandText = "select tblModel.*, tblSprType.fldNameType, tblSprType.fldIcoType from tblModel, tblSprType where tblModel.fldKodType=tblSprType.fldKodType and tblModel.fldKodQuery=? and tblModel.fldKodQModel=? "
                da.SelectCommand.Parameters.Clear()
                da.SelectCommand.Parameters.AddWithValue("@KodQuery", If(StrKodQueryF, ""))
                da.SelectCommand.Parameters.AddWithValue("@KodQModel", If(s_t, ""))
                da.Fill(ds, "tblModel")
            End If
            If ds.Tables("tblModel").Rows.Count > 0 Then
                dr = ds.Tables("tblModel").Rows(0)
                Dim str(3) As String
                ' The new list item shows the control values; the fetched row supplies only the
                ' icon key and the Tag.
                str(0) = cmbType.Items(cmbType.SelectedIndex)
                str(1) = txtCapacity1.Text
                str(2) = txtCapacity2.Text
                str(3) = txtNote.Text
                If iml1.Images.Item(dr("fldKodType")) Is Nothing Then
                    iml1.Images.Add(dr("fldKodType"), Image.FromStream(New IO.MemoryStream(CType(dr("fldIcoType"), Byte()))))
                End If
                Dim i As New ListViewItem(str, dr("fldKodType").ToString)
                i.Tag = dr("fldKodQModel")
                lsv1.Items.Add(i)
                ' Selects the last item and scrolls the new item into view.
                lsv1.Items(lsv1.Items.Count - 1).Selected = True
                lsv1.TopItem = i
                lsv1.Select()
            End If
        Else
            ' With no device types there is nothing to pick, so only the warning s1 is shown.
            MsgShow(Me, s1, 0, s2)
        End If
    End Sub
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        add()
    End Sub
    ''' <summary>
    ''' After the confirmed delete, the selection moves to the item that took the removed item's
    ''' place, or to the last item. For example, deleting index 2 of 3 items leaves 2, so s = 2 is
    ''' past the end and index 1 is selected.
    ''' </summary>
    Private Sub del()
        If lsv1.SelectedItems.Count > 0 Then
            If MsgShow(Me, s7, 1, s2) = True Then
                tblCommand("delete from tblModel where fldKodQModel='" + lsv1.SelectedItems(0).Tag + "' ")
                Dim s As Integer
                s = lsv1.SelectedItems(0).Index
                lsv1.SelectedItems(0).Remove()
                If s <= lsv1.Items.Count - 1 Then
                    lsv1.Items(s).Selected = True
                Else
                    If lsv1.Items.Count > 0 Then
                        lsv1.Items(lsv1.Items.Count - 1).Selected = True
                    End If
                End If
                ' When the list becomes empty, the type combo falls back to its first entry and
                ' both numbers go back to zero; the note keeps its text.
                If lsv1.Items.Count = 0 Then
                    set_index(ArrType, "xxx", cmbType)
                    txtCapacity1.Text = 0
                    txtCapacity2.Text = 0
                End If
            End If
            lsv1.Select()
        End If

    End Sub
    Private Sub btnDele_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDele.Click
        del()
    End Sub

    ''' <summary>
    ''' Insert and Delete work only when Access granted rights, which matches the visibility of the
    ''' buttons.
    ''' </summary>
    Private Sub lsv1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lsv1.KeyDown
        If fff = True Then
            If e.KeyCode = Keys.Insert Then
                add()
            End If
            If e.KeyCode = Keys.Delete Then
                del()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Each new selection reads the record again from the database by its Tag, so the edit controls
    ''' show its current values, not the cached list text.
    ''' </summary>
    Private Sub lsv1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsv1.SelectedIndexChanged
        If lsv1.SelectedItems.Count > 0 Then
            Try
                ds.Clear()
            Catch ex As System.Exception
            End Try
            If TypeOfVersion = "0" Then
                da1.SelectCommand.CommandText = "select * from tblModel where fldKodQModel='" + lsv1.SelectedItems(0).Tag + "' "
                da1.Fill(ds, "tblModel1")
            End If
            If ds.Tables("tblModel1").Rows.Count > 0 Then
                dr = ds.Tables("tblModel1").Rows(0)
                set_index(ArrType, dr("fldKodType"), cmbType)
                txtCapacity1.Text = dr("fldCapacity1")
                txtCapacity2.Text = dr("fldCapacity2")
                txtNote.Text = loadText(dr, "fldNote")
            Else
                MsgShow(Me, s8, 0, s2)
                Dim s As Integer
                s = lsv1.SelectedItems(0).Index
                lsv1.SelectedItems(0).Remove()
                If s <= lsv1.Items.Count - 1 Then
                    lsv1.Items(s).Selected = True
                Else
                    If lsv1.Items.Count > 0 Then
                        lsv1.Items(lsv1.Items.Count - 1).Selected = True
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' After confirmation, the record is reread by its Tag and its fields are overwritten from the
    ''' controls. It is written back with update_table, then the joined row is fetched again so the
    ''' item's icon follows the new type.
    ''' </summary>
    Private Sub save()
        If lsv1.SelectedItems.Count > 0 Then
            If MsgShow(Me, s9, 1, s2) = True Then
                Try
                    ds.Clear()
                Catch ex As System.Exception
                End Try
                If TypeOfVersion = "0" Then
                    da1.SelectCommand.CommandText = "select * from tblModel where fldKodQModel='" + lsv1.SelectedItems(0).Tag + "' "
                    da1.Fill(ds, "tblModel1")
                End If
                If ds.Tables("tblModel1").Rows.Count > 0 Then
                    dr = ds.Tables("tblModel1").Rows(0)
                    dr("fldKodType") = ArrType(cmbType.SelectedIndex)
                    dr("fldKodModel") = "xxx"
                    dr("fldCapacity1") = txtCapacity1.Text
                    dr("fldCapacity2") = txtCapacity2.Text
                    dr("fldNote") = txtNote.Text
                    If TypeOfVersion = "0" Then
                        update_table(ds, da1, "tblModel1", "fldKodQModel", dr, True, 1)
                    End If
                    ' The key taken from the updated row filters the joined refetch, as in add.
                    Dim s_t As String = dr("fldKodQModel")
                    Try
                        ds.Clear()
                    Catch ex As System.Exception
                    End Try
                    If TypeOfVersion = "0" Then
                        da.SelectCommand.CommandText = "select tblModel.*, tblSprType.fldNameType, tblSprType.fldIcoType from tblModel, tblSprType where tblModel.fldKodType=tblSprType.fldKodType and tblModel.fldKodQuery=? and tblModel.fldKodQModel=? "
                        da.SelectCommand.Parameters.Clear()
                        da.SelectCommand.Parameters.AddWithValue("@KodQuery", If(StrKodQueryF, ""))
                        da.SelectCommand.Parameters.AddWithValue("@KodQModel", If(s_t, ""))
                        da.Fill(ds, "tblModel")
                    End If
                    If ds.Tables("tblModel").Rows.Count > 0 Then
                        dr = ds.Tables("tblModel").Rows(0)
                        If iml1.Images.Item(dr("fldKodType")) Is Nothing Then
                            iml1.Images.Add(dr("fldKodType"), Image.FromStream(New IO.MemoryStream(CType(dr("fldIcoType"), Byte()))))
                        End If
                        ' Changing ImageKey is what makes the item show the icon of the newly
                        ' chosen type.
                        lsv1.SelectedItems(0).ImageKey = dr("fldKodType")
                        lsv1.Refresh()
                    End If
                    ' The sub-item texts come from the controls, in the same column order used
                    ' when the list was built.
                    With lsv1.SelectedItems(0)
                        .SubItems.Item(0).Text = cmbType.Items(cmbType.SelectedIndex)
                        .SubItems.Item(1).Text = txtCapacity1.Text
                        .SubItems.Item(2).Text = txtCapacity2.Text
                        .SubItems.Item(3).Text = txtNote.Text
                    End With
                Else
                    MsgShow(Me, s8, 0, s2)
                    Dim s As Integer
                    s = lsv1.SelectedItems(0).Index
                    lsv1.SelectedItems(0).Remove()
                    If s <= lsv1.Items.Count - 1 Then
                        lsv1.Items(s).Selected = True
                    Else
                        If lsv1.Items.Count > 0 Then
                            lsv1.Items(lsv1.Items.Count - 1).Selected = True
                        End If
                    End If
                End If
            End If
            lsv1.Select()
        End If
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        save()
    End Sub


    ''' <summary>
    ''' Searches m_s for kod, stopping at the first empty slot, and selects the matching combo
    ''' index; if there is no match, it selects the first entry. Nothing happens when the combo is
    ''' empty.
    ''' </summary>
    Private Sub set_index(ByVal m_s() As String, ByVal kod As String, ByRef cmb As ComboBox)
        If cmb.Items.Count > 0 Then
            Dim i As Integer = 0
            While Not m_s(i) Is Nothing And i <= m_s.Length - 1
                i = i + 1
                If m_s(i) = kod Then
                    cmb.SelectedIndex = i
                    Exit Sub
                End If
            End While
            cmb.SelectedIndex = 0
        End If
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        save()
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        add()
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        del()
    End Sub

    ''' <summary>
    ''' Closes the connection and passes the list to SaveLsv before the list, DataSet and image list
    ''' are disposed. The wait cursor covers this work.
    ''' </summary>
    Private Sub frmModel_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Cursor = Cursors.WaitCursor
        If c.State = ConnectionState.Open Then c.Close()
        SaveLsv(Me, lsv1)
        lsv1.Dispose()
        ds.Dispose()
        iml1.Dispose()
        Cursor = Cursors.Default
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Opens the help page through showHTM using a relative path.
        showHTM("\f3\spar.htm")
    End Sub
End Class
