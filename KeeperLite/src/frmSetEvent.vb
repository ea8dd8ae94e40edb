' Edits two linked tables through two list views: file types from tblCfkEvent in lsv1, and the
' tblEvent rows that carry the selected type's fldKodCfkE in lsv2. Selecting a type loads its
' fields into the upper edit boxes and calls fill_event to list its events; selecting an event
' loads the lower edit boxes. Add, save and delete run from buttons, menu items and the
' Insert/Delete keys, and each one refetches the affected row by key before changing it. Each
' DataSet/adapter pair has one role, and an adapter is repointed by rewriting
' SelectCommand.CommandText before each Fill. Database access happens only when TypeOfVersion is
' "0".
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Data.OleDb
Imports System.Windows.Forms.ListView

Public Class frmSetEvent
    Inherits Parent

    ''' <summary>
    ''' iml1 holds the single icon shared by every lsv1 row; iml2 holds one decoded picture per lsv2
    ''' row, in item order.
    ''' </summary>
    Private iml1, iml2 As ImageList
    ''' <summary>
    ''' ds2 lists, adds and saves types and ds1 reads the selected type; ds3 adds, saves, rechecks
    ''' and repictures events and ds4 lists and reads them.
    ''' </summary>
    Private ds1, ds2, ds3, ds4 As DataSet
    Private dr1, dr2, dr3, dr4 As DataRow
    ''' <summary>
    ''' c1 serves only da1; c2 is shared by da2, da3 and da4.
    ''' </summary>
    Private c1, c2 As OleDbConnection
    Private da1, da2, da3, da4 As OleDbDataAdapter
    ''' <summary>
    ''' Builders are attached only to da2 and da3, so those are the adapters handed to update_table;
    ''' da1 and da4 are used only for reading.
    ''' </summary>
    Private cb1, cb2, cb3, cb4 As OleDbCommandBuilder
    ''' <summary>
    ''' Default captions and messages; init_comp replaces them with English text when Lang is "2",
    ''' and s14 then takes s_err2.
    ''' </summary>
    Dim s1 As String = "Наименование"
    Dim s2 As String = "Файлы"
    Dim s3 As String = "Признак группы"
    Dim s4 As String = "Кодировка файла"
    Dim s5 As String = "В таблице событий есть события." & vbCr & "Удалите сначала их."
    Dim s7 As String = "Название"
    Dim s8 As String = "Группа"
    Dim s9 As String = "Параметр"
    Dim s10 As String = "Разделитель"
    Dim s11 As String = "Точность"
    Dim s12 As String = "Значение"
    Dim s13 As String = "Запись будет удалена. Вы уверены?"
    Dim s14 As String = "Внимание ..."
    Dim s15 As String = "Вы хотите сохранить изменения данных?"
    ''' <summary>
    ''' InitializeComponent has to run first because init_comp sets captions on the designer's
    ''' controls and fills them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        init_comp()
    End Sub

    Private Sub init_comp()
        If Lang = "2" Then
            s1 = "Name"
            s2 = "Files"
            s3 = "Attribute of group"
            s4 = "Coding of a file"
            s5 = "In the table of events there are events." & vbCr & "Delete all over again them."
            s7 = "Name"
            s8 = "Group"
            s9 = "Parameter"
            s10 = "Separator"
            s11 = "Exactness"
            s12 = "Value"
            s13 = "Record will be deleted. Are you sure?"
            s14 = s_err2
            s15 = "You wish to save changes of data?"
            Me.Text = "Settings of search of events/data"
            GroupBox1.Text = " Types of files "
            Label1.Text = "Name"
            Label3.Text = "Files"
            Label2.Text = "Attribute of group"
            Label4.Text = "Coding of a file"
            GroupBox2.Text = " Events/data "
            GroupBox3.Text = " In detail "
            Label7.Text = "Name"
            Label6.Text = "Group"
            Label5.Text = "Parameter"
            Label8.Text = "Separator"
            Label9.Text = "Exactness"
            Label10.Text = "Value"
            btnOk.Text = "Save data"
            btnAdd.Text = "Add data"
            btnDel.Text = "To delete"
            btn_OK.Text = "Save data"
            btn_Add.Text = "Add data"
            btn_Del.Text = "To delete"
            btn_Img.Text = "Picture"
            MenuItem3.Text = "Save data"
            MenuItem4.Text = "Add data - Insert"
            MenuItem5.Text = "Delete data - Delete"
            MenuItem6.Text = "Save data"
            MenuItem7.Text = "Add data - Insert"
            MenuItem8.Text = "Delete data - Delete"
            MenuItem9.Text = "Picture"
            Button1.Text = "Helpmate"
        End If

        ' ds1 gets its table only on the first Fill in lsv1_SelectedIndexChanged, so it starts
        ' with no tables.
        ds1 = New DataSet
        If TypeOfVersion = "0" Then
            c1 = New OleDbConnection(S_Con)
            da1 = New OleDbDataAdapter("Select * from tblCfkEvent", c1)
        End If

        ds2 = New DataSet
        If TypeOfVersion = "0" Then
            c2 = New OleDbConnection(S_Con)
            da2 = New OleDbDataAdapter("Select * from tblCfkEvent", c2)
            cb2 = New OleDbCommandBuilder(da2)
            ' FillSchema runs before Fill so the table has its columns and key before NewRow is
            ' called in add.
            da2.FillSchema(ds2, SchemaType.Source, "tblCfkEvent")
            da2.Fill(ds2, "tblCfkEvent")
        End If

        ds3 = New DataSet
        If TypeOfVersion = "0" Then
            ' The literal 'xxx' filter matches only rows with that key; the query gives ds3 the
            ' tblEvent schema and is rewritten before every later Fill.
            da3 = New OleDbDataAdapter("Select * from tblEvent where fldKodEvent='xxx' ", c2)
            cb3 = New OleDbCommandBuilder(da3)
            da3.FillSchema(ds3, SchemaType.Source, "tblEvent")
            da3.Fill(ds3, "tblEvent")
        End If
        ds4 = New DataSet
        If TypeOfVersion = "0" Then
            ' da4 gets no builder and no initial Fill; fill_event and lsv2_SelectedIndexChanged
            ' set its query each time.
            da4 = New OleDbDataAdapter("Select * from tblEvent ", c2)
        End If

        iml1 = New ImageList
        ' Every lsv1 item uses image index 0, which is this image taken from p1.
        iml1.Images.Add(p1.Image)

        lsv1.SmallImageList = iml1
        lsv1.View = View.Details
        lsv1.Columns.Add(s1, 140, HorizontalAlignment.Left)
        lsv1.Columns.Add(s2, 70, HorizontalAlignment.Left)
        lsv1.Columns.Add(s3, 250, HorizontalAlignment.Left)
        lsv1.Columns.Add(s4, 140, HorizontalAlignment.Left)

        ' SetHeader is given the form and lsv1 once the columns exist.
        SetHeader(Me, lsv1)


        cmb1.Items.Add(sccc1)
        cmb1.Items.Add(sccc2)
        cmb1.Items.Add(sccc3)
        cmb1.Items.Add(sccc4)
        cmb1.Items.Add(sccc5)
        ' Index 0 is sccc1, the same coding that add gives to a new type.
        cmb1.SelectedIndex = 0

        ' The array upper bound is 4, so it has five slots; only 0 to 3 are set, in column order:
        ' name, files, group attribute, coding.
        Dim ss2(4) As String
        Dim wlv2 As ListViewItem

        ' The loop loads every tblCfkEvent row filled above, and each item's Tag holds the row key
        ' fldKodCfkE used by later queries.
        For Each dr2 In ds2.Tables("tblCfkEvent").Rows
            ss2(0) = dr2("fldName")
            ss2(1) = dr2("fldF")
            ss2(2) = dr2("fldRasd1")
            ss2(3) = dr2("fldCoding")
            wlv2 = New ListViewItem(ss2, 0)
            wlv2.Tag = dr2("fldKodCfkE")
            lsv1.Items.Add(wlv2)
        Next
        ' The first type is preselected only when there is at least one row.
        If ds2.Tables("tblCfkEvent").Rows.Count > 0 Then
            lsv1.Items(0).Selected = True
        End If
        lsv1.Select()

        ' cp1 clears and disables the type edit boxes; cp2 does the same for the event boxes after
        ' lsv2 is set up.
        cp1()
        ' iml2 starts empty, and fill_event refills it together with lsv2 so that image indices
        ' match item order.
        iml2 = New ImageList

        lsv2.SmallImageList = iml2
        lsv2.View = View.Details
        lsv2.Columns.Add(s7, 190, HorizontalAlignment.Left)
        lsv2.Columns.Add(s8, 130, HorizontalAlignment.Left)
        lsv2.Columns.Add(s9, 130, HorizontalAlignment.Left)
        lsv2.Columns.Add(s10, 130, HorizontalAlignment.Left)
        lsv2.Columns.Add(s11, 90, HorizontalAlignment.Left)
        lsv2.Columns.Add(s12, 130, HorizontalAlignment.Left)
        SetHeader(Me, lsv2)

        cp2()

    End Sub
    Private Sub lsv1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsv1.ColumnClick
        ' Each click creates a new comparer for the clicked column, and assigning
        ' ListViewItemSorter re-sorts the list at once.
        lsv1.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, sender)
    End Sub

    Private Sub lsv1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lsv1.KeyDown
        ' Insert adds a type and Delete removes the selected type, the same as the buttons and
        ' menu items.
        If e.KeyCode = Keys.Insert Then
            add()
        End If
        If e.KeyCode = Keys.Delete Then
            del()
        End If
    End Sub
    Private Sub lsv1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsv1.SelectedIndexChanged

        ' With no selection, or when the key is no longer found, the edit boxes are cleared and
        ' disabled by cp1.
        If lsv1.SelectedItems.Count > 0 Then
            Try
                ' Before the first Fill ds1 has no such table, so this access throws; the empty
                ' Catch ignores that case.
                ds1.Tables("tblCfkEvent").Rows.Clear()
            Catch ex As Exception
            End Try

            If TypeOfVersion = "0" Then
                ' ds1 has no key schema, so without the Clear above each Fill would add rows and
                ' Rows(0) could be an older type.
                da1.SelectCommand.CommandText = "select * from tblCfkEvent where fldKodCfkE='" & lsv1.SelectedItems(0).Tag & "' "
                da1.Fill(ds1, "tblCfkEvent")
            End If

            If ds1.Tables("tblCfkEvent").Rows.Count > 0 Then
                tName.Text = ds1.Tables("tblCfkEvent").Rows(0)("fldName")
                tRasd1.Text = ds1.Tables("tblCfkEvent").Rows(0)("fldRasd1")
                tf.Text = ds1.Tables("tblCfkEvent").Rows(0)("fldF")
                Dim i As Integer
                For i = 0 To cmb1.Items.Count - 1
                    ' The stored coding is trimmed before the comparison; if no entry matches,
                    ' cmb1 keeps its previous selection.
                    If cmb1.Items(i) = Trim(ds1.Tables("tblCfkEvent").Rows(0)("fldCoding")) Then
                        cmb1.SelectedIndex = i
                        Exit For
                    End If
                Next
                tName.Enabled = True
                tRasd1.Enabled = True
                tf.Enabled = True
                cmb1.Enabled = True
                ' The event list is reloaded only when the type row was found; fill_event filters
                ' tblEvent by this key.
                fill_event(lsv1.SelectedItems(0).Tag)
            Else
                cp1()
            End If
        Else
            cp1()
        End If
    End Sub

    ''' <summary>
    ''' Creates a type row with "?" placeholders, stores it, and appends and selects a matching lsv1
    ''' item.
    ''' </summary>
    Private Sub add()

        Try
            ' Clearing ds2 first means the table holds only the new row when it is passed to
            ' update_table.
            ds2.Tables("tblCfkEvent").Rows.Clear()
        Catch ex As Exception
        End Try

        dr2 = ds2.Tables("tblCfkEvent").NewRow()
        ' add_tmp and test_key receive the row and its key column fldKodCfkE before add_Row and
        ' update_table; the key they leave becomes the item's Tag.
        add_tmp(dr2, "fldKodCfkE")
        dr2("fldName") = "?"
        dr2("fldRasd1") = "?"
        dr2("fldF") = "?"
        ' The default coding is sccc1, the first cmb1 entry.
        dr2("fldCoding") = sccc1
        test_key("tblCfkEvent", "fldKodCfkE", dr2("fldKodCfkE"), dr2)
        add_Row(ds2, dr2, "tblCfkEvent", "fldKodCfkE")
        If TypeOfVersion = "0" Then update_table(ds2, da2, "tblCfkEvent", "fldKodCfkE", dr2, True, 1)
        Dim s(4) As String
        Dim mlv As ListViewItem

        s(0) = dr2("fldName")
        s(1) = dr2("fldF")
        s(2) = dr2("fldRasd1")
        s(3) = dr2("fldCoding")
        mlv = New ListViewItem(s, 0)
        mlv.Tag = dr2("fldKodCfkE")
        lsv1.Items.Add(mlv)

        ' Selecting the new item, scrolling it to the top and focusing the list puts it in view
        ' for editing.
        mlv.Selected = True
        lsv1.TopItem = mlv
        lsv1.Select()
    End Sub
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        add()
    End Sub

    Private Sub del()
        If lsv1.SelectedItems.Count > 0 Then
            Dim idx As Integer
            ' Nothing is deleted unless MsgShow returns True for the s13 prompt.
            If MsgShow(Me, s13, 1, s14) Then
                tblCommand("DELETE * from tblCfkEvent where fldKodCfkE='" & lsv1.SelectedItems(0).Tag & "' ")
                ' Events are deleted by the same fldKodCfkE, so a type is removed together with
                ' all of its events.
                tblCommand("DELETE * from tblEvent where fldKodCfkE='" & lsv1.SelectedItems(0).Tag & "' ")
                ' lsv2 is emptied because the events it showed were just deleted.
                lsv2.Items.Clear()
                idx = lsv1.SelectedItems(0).Index
                lsv1.SelectedItems(0).Remove()
                ' The selection moves to the item that takes the removed index, or to the last
                ' item. With 3 items and index 2 removed, 2 is greater than the new last index 1,
                ' so item 1 is selected.
                If idx <= lsv1.Items.Count - 1 Then
                    lsv1.Items(idx).Selected = True
                ElseIf lsv1.Items.Count > 0 Then
                    lsv1.Items(lsv1.Items.Count - 1).Selected = True
                End If
                If lsv1.Items.Count = 0 Then
                End If
            End If
            lsv1.Select()
        End If
    End Sub
    Private Sub btnDel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDel.Click
        del()
    End Sub

    ''' <summary>
    ''' Writes the trimmed edit-box values to the selected type's row after confirmation, then
    ''' mirrors them into the list item.
    ''' </summary>
    Private Sub save()
        If lsv1.SelectedItems.Count > 0 Then

            If MsgShow(Me, s15, 1, s14) Then
                Try
                    ds2.Tables("tblCfkEvent").Rows.Clear()
                Catch ex As Exception
                End Try

                If TypeOfVersion = "0" Then
                    ' da2 is repointed to the single selected key, so ds2 now holds one row in
                    ' place of the full list loaded at startup.
                    da2.SelectCommand.CommandText = "select * from tblCfkEvent where fldKodCfkE='" & lsv1.SelectedItems(0).Tag & "' "
                    da2.Fill(ds2, "tblCfkEvent")
                End If

                If ds2.Tables("tblCfkEvent").Rows.Count > 0 Then

                    ds2.Tables("tblCfkEvent").Rows(0)("fldName") = tName.Text.Trim
                    ds2.Tables("tblCfkEvent").Rows(0)("fldRasd1") = tRasd1.Text.Trim
                    ds2.Tables("tblCfkEvent").Rows(0)("fldF") = tf.Text.Trim
                    ' The coding written is the entry at cmb1's current index, and the same text
                    ' goes into subitem 3.
                    ds2.Tables("tblCfkEvent").Rows(0)("fldCoding") = cmb1.Items(cmb1.SelectedIndex)
                    If TypeOfVersion = "0" Then update_table(ds2, da2, "tblCfkEvent", "fldKodCfkE", ds2.Tables("tblCfkEvent").Rows(0), True, 1)
                    ' The subitem order matches the load loop: 0 name, 1 files (tf), 2 group
                    ' attribute (tRasd1), 3 coding.
                    lsv1.SelectedItems(0).SubItems(0).Text = tName.Text.Trim
                    lsv1.SelectedItems(0).SubItems(1).Text = tf.Text.Trim
                    lsv1.SelectedItems(0).SubItems(2).Text = tRasd1.Text.Trim
                    lsv1.SelectedItems(0).SubItems(3).Text = cmb1.Items(cmb1.SelectedIndex)
                    lsv1.Select()
                End If
            End If
        End If

    End Sub
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        save()
    End Sub

    ''' <summary>
    ''' Clears and disables the type edit boxes when no type row is shown.
    ''' </summary>
    Private Sub cp1()
        tName.Text = ""
        tName.Enabled = False

        tRasd1.Text = ""
        tRasd1.Enabled = False

        tf.Text = ""
        tf.Enabled = False

        cmb1.Enabled = False
    End Sub

    ''' <summary>
    ''' Rebuilds lsv2 and iml2 together from the tblEvent rows whose fldKodCfkE equals kod.
    ''' </summary>
    Private Sub fill_event(ByVal kod As String)

        ' Both are cleared so that image indices start again at 0, in step with the items added
        ' below.
        iml2.Images.Clear()
        lsv2.Items.Clear()

        Try
            ds4.Tables("tblEvent").Rows.Clear()
        Catch ex As Exception
        End Try

        If TypeOfVersion = "0" Then ' К фильтрации
            ' The Rows.Clear just above comes first so that only this type's events remain in ds4.
            da4.SelectCommand.CommandText = " select * from tblEvent where fldKodCfkE='" & kod & "' "
            da4.Fill(ds4, "tblEvent")
        End If
        ' The preallocated array is replaced on every row by the byte array read from fldImage.
        Dim b1(1500) As Byte
        Dim l2(5) As String
        Dim wlv2 As ListViewItem
        Dim bmpstream As MemoryStream
        For Each dr4 In ds4.Tables("tblEvent").Rows
            l2(0) = dr4("fldName")
            l2(1) = dr4("fldGr")
            l2(2) = dr4("fldPar")
            l2(3) = dr4("fldRazd")
            l2(4) = dr4("fldT")
            l2(5) = dr4("fldV")
            ' fldImage holds the encoded picture bytes; they are decoded through a MemoryStream
            ' into a bitmap.
            b1 = dr4("fldImage")
            bmpstream = New MemoryStream(b1)
            iml2.Images.Add(Bitmap.FromStream(bmpstream))
            ' Each picture is added just before its item, so Count - 1 is that item's own image.
            ' The third row gets image index 2.
            wlv2 = New ListViewItem(l2, iml2.Images.Count - 1)
            wlv2.Tag = dr4("fldKodEvent")
            ' The checkbox shows fldAct, which lsv2_ItemCheck writes back when it is toggled.
            wlv2.Checked = dr4("fldAct")
            lsv2.Items.Add(wlv2)
        Next
    End Sub

    ''' <summary>
    ''' Creates an inactive event under the selected type, with placeholder fields and the picture
    ''' from p2, stores it, and appends and selects its lsv2 item.
    ''' </summary>
    Private Sub addEv()

        If lsv1.SelectedItems.Count > 0 Then
            Try
                ds3.Tables("tblEvent").Rows.Clear()
            Catch ex As Exception
            End Try


            ' NewRow depends on the schema that init_comp loaded into ds3.
            dr3 = ds3.Tables("tblEvent").NewRow()
            add_tmp(dr3, "fldKodEvent")
            ' The selected type's key links the new event to that type, which is what fill_event
            ' filters on.
            dr3("fldKodCfkE") = lsv1.SelectedItems(0).Tag
            dr3("fldName") = "?"
            dr3("fldGr") = "?"
            dr3("fldPar") = "?"
            dr3("fldRazd") = "?"
            ' The defaults are "=" in fldT, a single space in fldV and an unchecked fldAct.
            dr3("fldT") = "="
            dr3("fldV") = " "
            dr3("fldAct") = False


            ' The picture is saved to a temp file and read back to get its encoded bytes for
            ' fldImage.
            Dim tempstr As String = System.IO.Path.GetTempFileName
            p2.Image.Save(tempstr)
            Dim TempFs As New System.IO.FileStream(tempstr, IO.FileMode.OpenOrCreate, IO.FileAccess.Read)
            Try
                ' The upper bound is Length - 1, so the array holds exactly Length bytes: a
                ' 1078-byte file gives b1(1077), which has 1078 elements.
                Dim b1(CInt(TempFs.Length) - 1) As Byte
                TempFs.Read(b1, 0, b1.Length)
                dr3("fldImage") = b1
                iml2.Images.Add(Bitmap.FromStream(New MemoryStream(b1)))
            Finally
                ' The Finally block closes the stream and deletes the temp file even when reading
                ' or decoding fails.
                TempFs.Close()
                IO.File.Delete(tempstr)
            End Try
            ' Same key handling as add, using fldKodEvent and ds3.
            test_key("tblEvent", "fldKodEvent", dr3("fldKodEvent"), dr3)
            add_Row(ds3, dr3, "tblEvent", "fldKodEvent")
            If TypeOfVersion = "0" Then update_table(ds3, da3, "tblEvent", "fldKodEvent", dr3, True, 1)

            Dim it3(5) As String
            Dim mlv As ListViewItem

            it3(0) = dr3("fldName")
            it3(1) = dr3("fldGr")
            it3(2) = dr3("fldPar")
            it3(3) = dr3("fldRazd")
            it3(4) = dr3("fldT")
            it3(5) = dr3("fldV")

            ' The picture added at iml2's end above is this item's image, so it must be added
            ' before the item is created.
            mlv = New ListViewItem(it3, iml2.Images.Count - 1)
            mlv.Tag = dr3("fldKodEvent")

            mlv.Checked = dr3("fldAct")
            lsv2.Items.Add(mlv)

            mlv.Selected = True
            lsv2.TopItem = mlv
            lsv2.Select()

        End If

    End Sub
    Private Sub btn_Add_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Add.Click
        addEv()
    End Sub
    ''' <summary>
    ''' Replaces the selected event's picture with one chosen in frmIcon, in both the database row
    ''' and iml2.
    ''' </summary>
    Private Sub changePct()
        If lsv2.SelectedItems.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor
            ' enable_select is reset before the dialog, so only a True value after it closes leads
            ' to storing a picture.
            enable_select = False
            Try
                ds3.Tables("tblEvent").Rows.Clear()
            Catch ex As Exception
            End Try


            If TypeOfVersion = "0" Then
                ' The selected event's row is refetched by fldKodEvent; nothing is done if the row
                ' is not found.
                da3.SelectCommand.CommandText = " select * from tblEvent where fldKodEvent='" & lsv2.SelectedItems(0).Tag & "' "
                da3.Fill(ds3, "tblEvent")
            End If

            If ds3.Tables("tblEvent").Rows.Count > 0 Then


                Using frmIconFiles As frmIcon = New frmIcon()
                    frmIconFiles.ShowDialog(Me)
                End Using

                If enable_select Then
                    Dim ind As Integer
                    ' The item's existing image index is kept, so the picture is replaced in place
                    ' and no other item's index changes.
                    ind = lsv2.SelectedItems(0).ImageIndex
                    Dim tempstr As String = System.IO.Path.GetTempFileName
                    ' selected_image is saved as an icon to a temp file and then read back into
                    ' bytes for fldImage.
                    selected_image.Save(tempstr, System.Drawing.Imaging.ImageFormat.Icon)
                    Dim TempFs As New System.IO.FileStream(tempstr, IO.FileMode.OpenOrCreate, IO.FileAccess.Read)
                    Dim b1(CInt(TempFs.Length) - 1) As Byte
                    TempFs.Read(b1, 0, b1.Length)
                    ds3.Tables("tblEvent").Rows(0)("fldImage") = b1
                    TempFs.Close()
                    IO.File.Delete(tempstr)
                    Dim bmpstream As New MemoryStream(b1)
                    ' Assigning to iml2 by index replaces the picture shown by this item.
                    iml2.Images(ind) = Bitmap.FromStream(bmpstream)
                    If TypeOfVersion = "0" Then update_table(ds3, da3, "tblEvent", "fldKodEvent", ds3.Tables("tblEvent").Rows(0), True, 1)
                End If
                ' Resetting enable_select here keeps a later call from acting on a stale choice.
                enable_select = False
            End If
            Me.Cursor = Cursors.Default
            lsv2.Select()

        End If

    End Sub
    Private Sub btn_Img_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Img.Click
        changePct()
    End Sub


    Private Sub lsv2_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsv2.ColumnClick
        lsv2.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, sender)
    End Sub

    ''' <summary>
    ''' Loads the selected event's six fields into the lower edit boxes, or clears them with cp2
    ''' when nothing is selected or found.
    ''' </summary>
    Private Sub lsv2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsv2.SelectedIndexChanged

        If lsv2.SelectedItems.Count > 0 Then
            Try
                ds4.Tables("tblEvent").Rows.Clear()
            Catch ex As Exception
            End Try


            If TypeOfVersion = "0" Then
                ' da4 is shared with fill_event; each caller sets its own query first, so this
                ' filter by fldKodEvent does not affect the list load.
                da4.SelectCommand.CommandText = " select * from tblEvent where fldKodEvent='" & lsv2.SelectedItems(0).Tag & "' "
                da4.Fill(ds4, "tblEvent")
            End If

            ' The boxes follow the lsv2 column order: name, group, parameter, separator,
            ' exactness, value.
            If ds4.Tables("tblEvent").Rows.Count > 0 Then
                t_Name.Text = ds4.Tables("tblEvent").Rows(0)("fldName")
                t_Name.Enabled = True
                t_Gr.Text = ds4.Tables("tblEvent").Rows(0)("fldGr")
                t_Gr.Enabled = True
                t_Par.Text = ds4.Tables("tblEvent").Rows(0)("fldPar")
                t_Par.Enabled = True
                t_Razd.Text = ds4.Tables("tblEvent").Rows(0)("fldRazd")
                t_Razd.Enabled = True
                t_T.Text = ds4.Tables("tblEvent").Rows(0)("fldT")
                t_T.Enabled = True
                t_V.Text = ds4.Tables("tblEvent").Rows(0)("fldV")
                t_V.Enabled = True
            Else
                cp2()
            End If
        Else
            cp2()
        End If
    End Sub

    ''' <summary>
    ''' Clears and disables the event edit boxes.
    ''' </summary>
    Private Sub cp2()
        t_Name.Text = ""
        t_Name.Enabled = False

        t_Gr.Text = ""
        t_Gr.Enabled = False

        t_Par.Text = ""
        t_Par.Enabled = False

        t_Razd.Text = ""
        t_Razd.Enabled = False

        t_T.Text = ""
        t_T.Enabled = False

        t_V.Text = ""
        t_V.Enabled = False
    End Sub

    ''' <summary>
    ''' Saves the trimmed lower edit-box values to the selected event after confirmation, then
    ''' updates its six subitems.
    ''' </summary>
    Private Sub saveEv()
        If lsv2.SelectedItems.Count > 0 Then
            If MsgShow(Me, s15, 1, s14) Then
                Try
                    ds3.Tables("tblEvent").Rows.Clear()
                Catch ex As Exception
                End Try


                If TypeOfVersion = "0" Then
                    ' The row is refetched into ds3 by key so that Rows(0) is the one being
                    ' edited.
                    da3.SelectCommand.CommandText = " select * from tblEvent where fldKodEvent='" & lsv2.SelectedItems(0).Tag & "' "
                    da3.Fill(ds3, "tblEvent")
                End If

                If ds3.Tables("tblEvent").Rows.Count > 0 Then
                    ds3.Tables("tblEvent").Rows(0)("fldName") = t_Name.Text.Trim
                    ds3.Tables("tblEvent").Rows(0)("fldGr") = t_Gr.Text.Trim
                    ds3.Tables("tblEvent").Rows(0)("fldPar") = t_Par.Text.Trim
                    ds3.Tables("tblEvent").Rows(0)("fldRazd") = t_Razd.Text.Trim
                    ds3.Tables("tblEvent").Rows(0)("fldT") = t_T.Text.Trim
                    ds3.Tables("tblEvent").Rows(0)("fldV") = t_V.Text.Trim
                    If TypeOfVersion = "0" Then update_table(ds3, da3, "tblEvent", "fldKodEvent", ds3.Tables("tblEvent").Rows(0), True, 1)
                    ' Subitems 0 to 5 match the columns and the fields written just above.
                    lsv2.SelectedItems(0).SubItems(0).Text = t_Name.Text.Trim
                    lsv2.SelectedItems(0).SubItems(1).Text = t_Gr.Text.Trim
                    lsv2.SelectedItems(0).SubItems(2).Text = t_Par.Text.Trim
                    lsv2.SelectedItems(0).SubItems(3).Text = t_Razd.Text.Trim
                    lsv2.SelectedItems(0).SubItems(4).Text = t_T.Text.Trim
                    lsv2.SelectedItems(0).SubItems(5).Text = t_V.Text.Trim

                End If
            End If
        End If
    End Sub

    Private Sub btn_OK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_OK.Click
        saveEv()
    End Sub
    ''' <summary>
    ''' Deletes the selected event after confirmation; the selection then moves as in del.
    ''' </summary>
    Private Sub deleEv()
        If lsv2.SelectedItems.Count > 0 Then
            If MsgShow(Me, s13, 1, s14) Then
                ' Only this event's row is deleted; its image stays in iml2 until fill_event
                ' rebuilds the list.
                tblCommand("DELETE * from tblEvent where fldKodEvent='" & lsv2.SelectedItems(0).Tag & "' ")
                Dim idx As Integer
                idx = lsv2.SelectedItems(0).Index
                lsv2.SelectedItems(0).Remove()
                ' The item now at the removed index is selected, or the last item if the removed
                ' one was last.
                If idx <= lsv2.Items.Count - 1 Then
                    lsv2.Items(idx).Selected = True
                ElseIf lsv2.Items.Count > 0 Then
                    lsv2.Items(lsv2.Items.Count - 1).Selected = True
                End If
                If lsv2.Items.Count = 0 Then
                End If
            End If
            lsv2.Select()
        End If
    End Sub
    Private Sub btn_Del_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btn_Del.Click
        deleEv()
    End Sub
    ''' <summary>
    ''' ItemCheck is raised before the checkbox changes, so the new state comes from e.NewValue
    ''' rather than from the item.
    ''' </summary>
    Private Sub lsv2_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lsv2.ItemCheck

        Try
            ds3.Tables("tblEvent").Rows.Clear()
        Catch ex As Exception
        End Try

        If TypeOfVersion = "0" Then
            ' e.Index is used because the toggled item need not be the selected one.
            da3.SelectCommand.CommandText = " select * from tblEvent where fldKodEvent='" & lsv2.Items(e.Index).Tag & "' "
            da3.Fill(ds3, "tblEvent")
        End If

        If ds3.Tables("tblEvent").Rows.Count > 0 Then
            ' fldAct is saved immediately with no confirmation, unlike the field edits.
            ds3.Tables("tblEvent").Rows(0)("fldAct") = e.NewValue
            If TypeOfVersion = "0" Then update_table(ds3, da3, "tblEvent", "fldKodEvent", ds3.Tables("tblEvent").Rows(0), True, 1)
        End If
    End Sub

    ''' <summary>
    ''' Menu items 3 to 5 act on types and 6 to 9 on events, the same as the buttons.
    ''' </summary>
    Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        save()
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        add()
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        del()
    End Sub

    Private Sub MenuItem6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem6.Click
        saveEv()
    End Sub

    Private Sub MenuItem7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        addEv()
    End Sub

    Private Sub MenuItem8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem8.Click
        deleEv()
    End Sub

    Private Sub MenuItem9_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem9.Click
        changePct()
    End Sub

    ''' <summary>
    ''' Closes c1 if it is open, stores both list views through SaveLsv, then disposes the lists,
    ''' image lists and ds1.
    ''' </summary>
    Private Sub frmSetEvent_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Cursor = Cursors.WaitCursor
        ' SaveLsv runs before the lists are disposed because it is passed them.
        If c1.State = ConnectionState.Open Then c1.Close()
        SaveLsv(Me, lsv1)
        SaveLsv(Me, lsv2)
        lsv1.Dispose()
        lsv2.Dispose()
        iml1.Dispose()
        iml2.Dispose()
        ds1.Dispose()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the help page for this form through showHTM.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        showHTM("\f3\seekev.htm")
    End Sub

    ''' <summary>
    ''' The same key mapping as lsv1, but for events: Insert adds one and Delete removes one.
    ''' </summary>
    Private Sub lsv2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lsv2.KeyDown
        If e.KeyCode = Keys.Insert Then
            addEv()
        End If
        If e.KeyCode = Keys.Delete Then
            deleEv()
        End If

    End Sub
End Class
