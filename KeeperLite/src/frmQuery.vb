' Keeps a list of saved search definitions from tblQuery, each with a name, a full-coincidence
' flag and a note, and lets the user add, save and delete them, edit their model criteria, or run
' one. Startup loads every tblQuery row into the shared DataSet and the list view. Selecting an
' item then reloads that one row by its key into the edit fields. Every handler clears ds and
' refills only the table it needs, and database reads and writes happen only when TypeOfVersion is
' "0". Running a search turns the query's tblModel rows into a filter clause in shared module
' variables and opens frmList.
Imports System.Data.OleDb

Public Class frmQuery
    Inherits KeeperLite.Parent
    ''' <summary>
    ''' Connection shared by both adapters; it is created only in init_comp.
    ''' </summary>
    Private c As OleDbConnection
    ''' <summary>
    ''' da serves tblQuery and has its SelectCommand text overwritten by later handlers with a
    ''' single-key filter; da1 serves tblModel and is filled only when a search is run.
    ''' </summary>
    Private da, da1 As OleDbDataAdapter
    Private cm, cm1 As OleDbCommandBuilder
    Dim ds As New DataSet
    Dim dr As DataRow
    Dim iml1 As New ImageList
    ''' <summary>
    ''' Result of Access("tblQuery"); it controls whether the add, save and delete buttons and menu
    ''' items are visible, and whether the Insert and Delete keys act.
    ''' </summary>
    Dim fff As Boolean
    ''' <summary>
    ''' Russian defaults for the captions and messages s1 to s7; init_comp replaces them with
    ''' English when Lang is "2".
    ''' </summary>
    Dim s1 As String = "Наименование поиска"
    Dim s2 As String = "Внимание ..."
    Dim s3 As String = "Совпадение"
    Dim s4 As String = "Примечание"
    Dim s5 As String = "Вы хотите сохранить изменения данных?"
    Dim s6 As String = "Запись не найдена, возможно, она была удалена другим сотрудником по сети."
    Dim s7 As String = "Запись будет удалена. Вы уверены?"

    Sub New()
        InitializeComponent()
        init_comp()
    End Sub

    Private Sub init_comp()
        If Lang = "2" Then
            s1 = "Name of search"
            s2 = s_err2
            s3 = "Coincidence"
            s4 = "Note"
            s5 = "You wish to keep changes of data?"
            s6 = "Record is not found, probably, it has been deleted by other employee on a network."
            s7 = "Record will be removed. Are you sure?"

            Me.Text = "Search on parameters"
            Label1.Text = "Name of search"
            Label2.Text = "Note"
            cAnd.Text = "Full coincidence"
            btnSave.Text = "Save data"
            btnAdd.Text = "Add data"
            btnDele.Text = "To delete"
            MenuItem1.Text = "Settings of search - Double click"
            MenuItem2.Text = "To execute search"
            MenuItem3.Text = "Save data"
            MenuItem4.Text = "Add data - Insert"
            MenuItem5.Text = "Delete data - Delete"
            Button1.Text = "Helpmate"
        End If

        cAnd.Checked = False
        txtName.Text = EmptyString
        txtNote.Text = EmptyString

        AddHandler txtName.Leave, AddressOf Module_Main.RefrTxt
        AddHandler txtNote.Leave, AddressOf Module_Main.RefrTxt

        fff = Access("tblQuery")

        If TypeOfVersion = "0" Then
            c = New OleDbConnection(S_Con)
            da = New OleDbDataAdapter("select * from tblQuery order by fldNameQuery ", c)
            cm = New OleDbCommandBuilder(da)

            ' FillSchema runs before Fill so the table carries its columns and key. ds.Clear later
            ' removes only rows and keeps this schema, which lets add call NewRow on an emptied
            ' table.
            da.FillSchema(ds, SchemaType.Source, "tblQuery")
            da.Fill(ds, "tblQuery")
            da1 = New OleDbDataAdapter("select * from tblModel order by fldKodQuery, fldKodType ", c)
        End If

        iml1.Images.Add(pctSeek.Image)
        lsv1.SmallImageList = iml1
        lsv1.View = View.Details
        lsv1.Columns.Add(s1, 300, HorizontalAlignment.Center)
        lsv1.Columns.Add(s3, 80, HorizontalAlignment.Left)
        lsv1.Columns.Add(s4, 250, HorizontalAlignment.Left)

        SetHeader(Me, lsv1)

        btnAdd.Visible = fff
        btnSave.Visible = fff
        btnDele.Visible = fff
        MenuItem3.Visible = fff
        MenuItem4.Visible = fff
        MenuItem5.Visible = fff

        Dim lstitm As ListViewItem
        Dim lstsubitm(2) As String
        For Each dr In ds.Tables("tblQuery").Rows
            lstsubitm(0) = loadText(dr, "fldNameQuery")
            lstsubitm(1) = dr("fldAnd").ToString
            lstsubitm(2) = loadText(dr, "fldNote")
            lstitm = New ListViewItem(lstsubitm, 0)
            ' The Tag holds fldKodQuery, the key used by every later query, update and delete for
            ' this item.
            lstitm.Tag = dr("fldKodQuery")
            lsv1.Items.Add(lstitm)
        Next

        ' Selecting the first item raises SelectedIndexChanged, which loads that row into the edit
        ' fields.
        If lsv1.Items.Count > 0 Then
            lsv1.Items(0).Selected = True
            lsv1.Select()
        End If
    End Sub

    ''' <summary>
    ''' After the user confirms, refetches the selected row by key, overwrites its three editable
    ''' fields, writes it through update_table and mirrors the new values in the list item.
    ''' </summary>
    Private Sub save()
        If lsv1.SelectedItems.Count > 0 Then
            If MsgShow(Me, s5, 1, s2) = True Then
                Try
                    ds.Clear()
                Catch ex As Exception
                End Try

                If TypeOfVersion = "0" Then
                    ' Replace doubles every single quote so the key can sit inside a SQL string
                    ' literal.
                    da.SelectCommand.CommandText = "select * from tblQuery where fldKodQuery='" + Replace(CStr(lsv1.SelectedItems(0).Tag), "'", "''") + "' "
                    da.Fill(ds, "tblQuery")
                End If

                If ds.Tables("tblQuery").Rows.Count > 0 Then
                    dr = ds.Tables("tblQuery").Rows(0)
                    dr("fldNameQuery") = txtName.Text
                    dr("fldAnd") = cAnd.Checked
                    dr("fldNote") = txtNote.Text
                    If TypeOfVersion = "0" Then update_table(ds, da, "tblQuery", "fldKodQuery", dr, True, 1)
                    With lsv1.SelectedItems(0)
                        .SubItems(0).Text = txtName.Text
                        .SubItems(1).Text = cAnd.Checked.ToString
                        .SubItems(2).Text = txtNote.Text
                    End With
                Else
                    MsgShow(Me, s6, 0, s2)
                    ' Moves the selection to a neighbour. With three items, removing index 0
                    ' selects the new index 0, which was the old second item. Removing index 2
                    ' leaves Count 2, so indx exceeds the last index 1 and the last item is
                    ' selected instead.
                    Dim indx As Integer = lsv1.SelectedItems(0).Index
                    lsv1.SelectedItems(0).Remove()
                    If indx <= lsv1.Items.Count - 1 Then
                        lsv1.Items(indx).Selected = True
                    ElseIf lsv1.Items.Count > 0 Then
                        lsv1.Items(lsv1.Items.Count - 1).Selected = True
                    End If
                End If
            End If
            lsv1.Select()
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        save()
    End Sub

    ''' <summary>
    ''' Builds a new row from the current edit fields, gets its key from add_tmp, stores it through
    ''' add_Row and update_table, and then appends a matching list item tagged with that key.
    ''' </summary>
    Private Sub add()
        Dim lstitm As ListViewItem
        Dim lstsubitm(2) As String

        Try
            ds.Clear()
        Catch ex As Exception
        End Try

        dr = ds.Tables("tblQuery").NewRow
        add_tmp(dr, "fldKodQuery")
        dr("fldNameQuery") = txtName.Text
        dr("fldNote") = txtNote.Text
        dr("fldAnd") = cAnd.Checked
        ' fldOperator is written only here; save leaves it unchanged.
        dr("fldOperator") = user_fio
        add_Row(ds, dr, "tblQuery", "fldKodQuery")
        If TypeOfVersion = "0" Then update_table(ds, da, "tblQuery", "fldKodQuery", dr, True, 1)

        lstsubitm(0) = txtName.Text
        lstsubitm(1) = cAnd.Checked.ToString
        lstsubitm(2) = txtNote.Text
        lstitm = New ListViewItem(lstsubitm, 0)
        lstitm.Tag = dr("fldKodQuery")

        lsv1.Items.Add(lstitm)
        ' Selecting the new item raises SelectedIndexChanged, which refetches the row by its new
        ' key.
        lsv1.Items(lsv1.Items.Count - 1).Selected = True
        lsv1.TopItem = lstitm
        lsv1.Select()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        add()
    End Sub

    Private Sub lsv1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsv1.DoubleClick
        dblclick()
    End Sub

    ''' <summary>
    ''' Loads the selected row into the edit fields. A row that has vanished is handled the same way
    ''' as in save: the item is removed and a neighbour is selected.
    ''' </summary>
    Private Sub lsv1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsv1.SelectedIndexChanged
        If lsv1.SelectedItems.Count > 0 Then
            Try
                ds.Clear()
            Catch ex As Exception
            End Try

            If TypeOfVersion = "0" Then
                da.SelectCommand.CommandText = "select * from tblQuery where fldKodQuery='" + Replace(CStr(lsv1.SelectedItems(0).Tag), "'", "''") + "' "
                da.Fill(ds, "tblQuery")
            End If

            If ds.Tables("tblQuery").Rows.Count > 0 Then
                dr = ds.Tables("tblQuery").Rows(0)
                txtName.Text = loadText(dr, "fldNameQuery")
                cAnd.Checked = dr("fldAnd")
                txtNote.Text = loadText(dr, "fldNote")
            Else
                MsgShow(Me, s6, 0, s2)
                Dim indx As Integer = lsv1.SelectedItems(0).Index
                lsv1.SelectedItems(0).Remove()
                If indx <= lsv1.Items.Count - 1 Then
                    lsv1.Items(indx).Selected = True
                ElseIf lsv1.Items.Count > 0 Then
                    lsv1.Items(lsv1.Items.Count - 1).Selected = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' After confirmation, deletes the query row and all tblModel rows with the same key, then
    ''' removes the list item.
    ''' </summary>
    Private Sub del()
        If lsv1.SelectedItems.Count > 0 Then
            If MsgShow(Me, s7, 1, s2) = True Then
                tblCommand("delete from tblQuery where fldKodQuery='" + Replace(CStr(lsv1.SelectedItems(0).Tag), "'", "''") + "' ")
                tblCommand("delete from tblModel where fldKodQuery='" + Replace(CStr(lsv1.SelectedItems(0).Tag), "'", "''") + "' ")
                Dim indx As Integer = lsv1.SelectedItems(0).Index
                lsv1.SelectedItems(0).Remove()
                If indx <= lsv1.Items.Count - 1 Then
                    lsv1.Items(indx).Selected = True
                ElseIf lsv1.Items.Count > 0 Then
                    lsv1.Items(lsv1.Items.Count - 1).Selected = True
                End If
                ' With no items left, no selection event fires to reload the fields, so they are
                ' reset here.
                If lsv1.Items.Count = 0 Then
                    txtName.Text = EmptyString
                    txtNote.Text = EmptyString
                    cAnd.Checked = False
                End If
            End If
            lsv1.Select()
        End If
    End Sub

    Private Sub btnDele_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDele.Click
        del()
    End Sub

    ''' <summary>
    ''' Publishes the selected key in the shared strKodQuery while frmModel is open as a modal
    ''' dialog, then sets it back to "xxx" once the dialog closes.
    ''' </summary>
    Private Sub dblclick()
        If lsv1.SelectedItems.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor
            strKodQuery = lsv1.SelectedItems(0).Tag
            Using f As New frmModel
                f.ShowDialog(Me)
            End Using
            strKodQuery = "xxx"
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        dblclick()
    End Sub

    Private Sub lsv1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsv1.ColumnClick
        ' Sorting compares the clicked column. Mset_header is given the same column index.
        lsv1.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, CType(sender, ListView))
    End Sub

    ''' <summary>
    ''' Runs the selected search by loading its tblModel rows and building the filter clauses.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        If lsv1.SelectedItems.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor
            Me.Refresh()
            Try
                ds.Clear()
            Catch ex As Exception
            End Try

            If TypeOfVersion = "0" Then
                da1.SelectCommand.CommandText = "select * from tblModel where fldKodQuery='" + Replace(CStr(lsv1.SelectedItems(0).Tag), "'", "''") + "' order by fldKodType"
                da1.Fill(ds, "tblModel")
            End If

            ' Without any model rows nothing is opened, and only the cursor is restored.
            If ds.Tables("tblModel").Rows.Count > 0 Then
                ' Resets the shared date ranges and the other filter clauses before filling
                ' s_where1.
                d_x1 = d_Def
                d_x2 = Today
                d_x1_r = d_Def
                d_x2_r = Today

                EnGar = False
                s_where = ""
                s_where1 = ""
                s_where2 = ""
                s_where3 = ""
                s_where4 = ""
                s_where5 = ""

                For Each dr In ds.Tables("tblModel").Rows
                    ' Each model row adds one OR term. Rows of type A with capacity 1 to 5 and
                    ' type B with 10 to 20 give terms for A between 1 and 5 and for B between 10
                    ' and 20, joined by or. The capacities are concatenated without quotes, so
                    ' they must be numeric text.
                    s_where1 = s_where1 + IIf(s_where1 <> "", " or ", "") + " ( tblDevice.fldKodType='" + Replace(dr("fldKodType").ToString, "'", "''") + "' and tblSprModel.fldCapacity>=" + dr("fldCapacity1").ToString + " and tblSprModel.fldCapacity<=" + dr("fldCapacity2").ToString + " ) "
                Next

                ' Wraps the OR terms in parentheses behind a leading "and", so the clause can be
                ' appended to an existing WHERE condition. The same text goes into s_where,
                ' s_where2 and s_where3.
                s_where1 = " and ( " + s_where1 + " ) "
                s_where = s_where1
                s_where2 = s_where1
                s_where3 = s_where1

                Try
                    ' If reading the query's fldAnd flag throws, the search falls back to partial
                    ' matching.
                    PListAnd = tblCommand1("select fldAnd from tblQuery where fldKodQuery='" + Replace(CStr(lsv1.SelectedItems(0).Tag), "'", "''") + "' ")
                Catch ex As Exception
                    PListAnd = False
                End Try

                strKodQuery = lsv1.SelectedItems(0).Tag
                PbMol = False
                PbService = False
                StrKodOrder = "xxx"
                PEnableGar = False
                ' frmList is owned by this form's owner when there is one, so it can outlive this
                ' form.
                Dim frmL As New frmList
                If Not Owner Is Nothing Then
                    frmL.Show(Owner)
                Else
                    frmL.Show(Me)
                End If
                ' Show is modeless, so this line runs while frmList is still open. Only what
                ' frmList reads before Show returns sees the loaded flag.
                PListAnd = False
            End If
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        save()
    End Sub

    Private Sub MenuItem4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        add()
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        del()
    End Sub

    Private Sub frmQuery_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Cursor = Cursors.WaitCursor

        ' Closes the shared connection if an adapter left it open.
        If c.State = ConnectionState.Open Then c.Close()

        ' Saves the list view's column layout, so it must run before lsv1 is disposed.
        SaveLsv(Me, lsv1)

        lsv1.Dispose()
        ds.Dispose()
        iml1.Dispose()

        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        showHTM("\f3\spar.htm")
    End Sub

    Private Sub lsv1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lsv1.KeyDown
        ' The Insert and Delete keys work only when fff allows editing, matching the hidden
        ' buttons.
        If fff Then
            If e.KeyCode = Keys.Insert Then
                add()
            End If
            If e.KeyCode = Keys.Delete Then
                del()
            End If
        End If
    End Sub
End Class
