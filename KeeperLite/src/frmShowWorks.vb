' Shows the work records tied to one history code (strKodHistoryF) in a list and lets the user
' view, add, edit and delete them. The constructor runs init_comp, which loads a one-row tblWorks
' template, this history's works joined to their kind names, and the kind lookup into the shared
' DataSet ds. It also fills cmbKind and arr_Kind so that they line up by index. Selecting a list
' item reloads that record by the code kept in its Tag, and addW, saveW and deleW write changes
' back and mirror them in the list. Every operation clears ds before refilling it, so its tables
' only hold data for the current step.
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports System.Data.SqlClient

Public Class frmShowWorks : Inherits Parent
    Private iml1 As ImageList
    Private ds As New DataSet
    Private c As OleDb.OleDbConnection
    Private da, da1, daKind, da2 As OleDb.OleDbDataAdapter
    Private cb As OleDb.OleDbCommandBuilder
    ''' <summary>
    ''' Kind codes that line up by index with cmbKind.Items: the combo entry at index i has code
    ''' arr_Kind(i). The upper bound of 2000000 gives 2000001 slots.
    ''' </summary>
    Private arr_Kind(2000000) As String
    ''' <summary>
    ''' Result of Access("tblWorks"). It controls whether the save, add and delete buttons are
    ''' visible and whether the Insert and Delete keys work in the list.
    ''' </summary>
    Private fff As Boolean
    ''' <summary>
    ''' Copied from strKodHistory when the form is built. Later changes to the shared value do not
    ''' reach this form.
    ''' </summary>
    Dim strKodHistoryF As String = strKodHistory
    ''' <summary>
    ''' s2 to s11 hold the default Russian captions and messages. init_comp replaces them when Lang
    ''' is "2", before the list columns are created from s6 to s11.
    ''' </summary>
    Dim s2 As String = "Внимание ..."
    Dim s3 As String = "Запись будет удалена. Вы уверены?"
    Dim s4 As String = "Запись не найдена, возможно, она была удалена другим сотрудником по сети."
    Dim s5 As String = "Вы хотите сохранить изменения данных?"
    Dim s6 As String = "Вид работ"
    Dim s7 As String = "Описание работ"
    Dim s8 As String = "Стоимость"
    Dim s9 As String = "Стоимость1"
    Dim s10 As String = "Продолжительность"
    Dim s11 As String = "Примечание"
    Sub New()
        ' Этот вызов является обязательным для Windows Form Designer.
        InitializeComponent()
        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        init_comp()
    End Sub
    ''' <summary>
    ''' Runs once from the constructor. SetPgr steps rise from 3 to 100 as loading goes on, and
    ''' ClearPgr ends the progress display.
    ''' </summary>
    Private Sub init_comp()
        InitPgr(100)
        SetPgr(3)
        If Lang = "2" Then
            s2 = s_err2
            s3 = "Record will be deleted. Are you sure?"
            s4 = "Record is not found, probably, it has been deleted by other employee on a network."
            s5 = "You wish to save changes of data?"
            s6 = "Kind of works "
            s7 = "Description of works"
            s8 = "Sum"
            s9 = "Sum1"
            s10 = "Working period"
            s11 = "Note"
            Me.Text = "Description of completed works"
            GroupBox1.Text = " In detail "
            Label9.Text = "Description of works"
            Label7.Text = "Sum"
            Label3.Text = "Sum1"
            Label5.Text = "Working period"
            Label1.Text = "Kind of works"
            Label8.Text = "Note"
            Button5.Text = "Save data"
            Button7.Text = "Add data"
            Button6.Text = "To delete"
            ToolTip2.ToolTipTitle = "In detail"
            ToolTip1.ToolTipTitle = "Purpose of the button"
            ToolTip1.SetToolTip(Button1, "Search in the list")
            MenuItem1.Text = "Save data"
            MenuItem2.Text = "Add data - Insert"
            MenuItem3.Text = "Delete data - Delete"
        End If
        SetPgr(5)
        iml1 = New ImageList
        iml1.Images.Add(pct1.Image)
        Dim r As DataRow
        ' These defaults are usually overwritten straight away. Setting cmbKind.SelectedIndex
        ' further down fires cmbKind_SelectedIndexChanged, which fills in the first kind's price
        ' and time.
        txtPrice.Text = CStr(0)
        txtPrice1.Text = CStr(0)
        txtTime.Text = CStr(0)
        txtHar.Text = EmptyString
        txtNote.Text = EmptyString
        AddHandler txtHar.Leave, AddressOf RefrTxt
        AddHandler txtNote.Leave, AddressOf RefrTxt
        If TypeOfVersion = "0" Then
            c = New OleDb.OleDbConnection(S_Con)
            ' Returns at most one row. It is used mainly for the schema and for the command
            ' builder that update_table gets through da. saveW later changes its select command to
            ' a lookup by key.
            da = New OleDb.OleDbDataAdapter("select top 1 * from tblWorks ", c)
            cb = New OleDb.OleDbCommandBuilder(da)
            da.FillSchema(ds, SchemaType.Source, "tblWorks")
            da.Fill(ds, "tblWorks")

            ' Loads the works for this history, sorted by kind name. If() sends an empty string
            ' when the history code is Nothing.
            da1 = New OleDb.OleDbDataAdapter("select tblWorks.*, tblSprKindService.fldNameKindService from tblWorks, tblSprKindService where tblWorks.fldKodKindService=tblSprKindService.fldKodKindService and tblWorks.fldKodHistory=? order by tblSprKindService.fldNameKindService ", c)
            da1.SelectCommand.Parameters.AddWithValue("?", If(strKodHistoryF, ""))
            da1.Fill(ds, "tblWorks1")
            SetPgr(10)
            daKind = New OleDb.OleDbDataAdapter("select fldNameKindService, fldKodKindService from tblSprKindService order by fldNameKindService ", c)
            daKind.Fill(ds, "tblSprKindService")
            ' Starts with no query text. cmbKind_SelectedIndexChanged sets the text each time it
            ' runs, so this adapter must exist before the first SelectedIndex assignment below.
            da2 = New OleDb.OleDbDataAdapter("", c)
        End If
        SetPgr(20)
        Dim i As Integer = 0
        ' Builds arr_Kind and the combo items in the same loop, which keeps their indexes in step.
        For Each r In ds.Tables("tblSprKindService").Rows
            arr_Kind(i) = r("fldKodKindService")
            cmbKind.Items.Add(r("fldNameKindService"))
            i += 1
        Next r
        If ds.Tables("tblSprKindService").Rows.Count > 0 Then
            ' Fires cmbKind_SelectedIndexChanged, which loads the first kind's default price and
            ' time into the text boxes.
            cmbKind.SelectedIndex = 0
        Else
            cmbKind.Enabled = False
        End If
        lsv1.SmallImageList = iml1
        lsv1.View = View.Details
        lsv1.Columns.Add(s6, 200, HorizontalAlignment.Left)
        lsv1.Columns.Add(s7, 230, HorizontalAlignment.Left)
        lsv1.Columns.Add(s8, 90, HorizontalAlignment.Center)
        lsv1.Columns.Add(s9, 90, HorizontalAlignment.Center)
        lsv1.Columns.Add(s10, 90, HorizontalAlignment.Center)
        lsv1.Columns.Add(s11, 250, HorizontalAlignment.Left)
        ' Called after all six columns exist.
        SetHeader(Me, lsv1)
        SetPgr(30)
        ' One reused array of six values. Each row becomes a list item, and its Tag holds
        ' fldKodWorks, which every later lookup, update and delete uses.
        Dim m(5) As String
        If ds.Tables("tblWorks1").Rows.Count > 0 Then
            Dim j As Integer = 0
            Dim step1 As Double = 0

            ' Spreads 65 progress points over the rows. For example, with 13 rows step1 is 5, so
            ' progress reads 35, 40 and so on up to 95, then jumps to 100.
            step1 = 65 / ds.Tables("tblWorks1").Rows.Count
            For Each r In ds.Tables("tblWorks1").Rows
                j += 1
                SetPgr(30 + CInt(j * step1))
                m(0) = r("fldNameKindService")
                m(1) = r("fldHar")
                m(2) = r("fldPrice")
                m(3) = r("fldPrice1")
                m(4) = r("fldTime")
                m(5) = r("fldNote")
                Dim itmx As New ListViewItem(m, 0)
                itmx.Tag = r("fldKodWorks")
                lsv1.Items.Add(itmx)
            Next r
        End If
        SetPgr(100)
        If lsv1.Items.Count > 0 Then
            ' Selecting the first item fires lsv1_SelectedIndexChanged, which loads its details
            ' into the edit fields.
            lsv1.Items(0).Selected = True
            lsv1.Select()
        End If
        fff = Access("tblWorks")
        Button5.Visible = fff
        Button6.Visible = fff
        Button7.Visible = fff
        ClearPgr()
    End Sub

    Private Sub txtPrice_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.Leave
        test_int(txtPrice)
    End Sub

    Private Sub txtPrice1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice1.Leave
        test_int(txtPrice1)
    End Sub

    Private Sub txtTime_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTime.Leave
        test_int(txtTime)
    End Sub

    Private Sub lsv1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsv1.ColumnClick
        Me.lsv1.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, CType(sender, ListView))
    End Sub

    ''' <summary>
    ''' Opens the kind reference dialog and passes it the combo and table through shared P* fields.
    ''' PSprKod is set to the marker "xxx" beforehand, so any other value afterwards means the
    ''' dialog chose a kind. The combo and arr_Kind are then rebuilt and the selection restored.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Cursor = Cursors.WaitCursor
        Dim mstrName As String = "tblSprKindService"
        Dim cmbx As ComboBox = cmbKind
        Dim arrx As String() = arr_Kind
        Dim strNameFld As String = "fldNameKindService", strKodFld = "fldKodKindService"
        PEnableSprSele = True
        SprNameTable = mstrName
        PSprCmb = cmbx
        PSprKod = "xxx"
        PSprName = cmbx.SelectedItem
        Using ffff As New frmSprKindService
            ffff.ShowDialog(Me)
        End Using
        ' The previous code is captured before the combo is cleared, so that the old choice can be
        ' restored if the dialog chose nothing.
        Dim ind As String = If(cmbx.SelectedIndex >= 0, arrx(cmbx.SelectedIndex), Nothing)
        Dim dss As New DataSet
        Dim da, daSpr As OleDbDataAdapter
        Dim dab, dab1 As SqlDataAdapter
        Dim cb As OleDbCommandBuilder
        Dim cbb As SqlCommandBuilder
        ' Reloads the reference table, using OleDb when TypeOfVersion is "0" or SqlClient when it
        ' is "1", each on a new connection.
        If TypeOfVersion = "0" Then
            daSpr = New OleDbDataAdapter("select * from " & mstrName & " order by " & strNameFld, New OleDbConnection(S_Con))
            cb = New OleDbCommandBuilder(daSpr)
            daSpr.Fill(dss, mstrName)
        End If
        If TypeOfVersion = "1" Then
            dab = New SqlDataAdapter("select * from " & mstrName & " order by " & strNameFld, New SqlConnection(S_Con1))
            cbb = New SqlCommandBuilder(dab)
            dab.Fill(dss, mstrName)
        End If
        Dim r As DataRow
        Dim l As Integer = 0
        ' arrx points to the same array as arr_Kind, so this loop refreshes the field itself.
        ' Slots beyond the new row count keep old codes, but no combo index reaches them.
        cmbx.Items.Clear()
        If dss.Tables(mstrName).Rows.Count > 0 Then
            For Each r In dss.Tables(mstrName).Rows
                cmbx.Items.Add(r(strNameFld))
                arrx(l) = r(strKodFld)
                l += 1
            Next r
        Else
            cmbx.Enabled = False
        End If
        ' A code chosen in the dialog takes priority over the previous selection. PSprKod is reset
        ' afterwards so the next call starts from the marker again.
        If PSprKod <> "xxx" Then
            set_indexM(arrx, PSprKod, cmbx)
        ElseIf ind IsNot Nothing Then
            set_indexM(arrx, ind, cmbx)
        End If
        PEnableSprSele = False
        PSprKod = "xxx"
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub lsv1_ItemMouseHover(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemMouseHoverEventArgs) Handles lsv1.ItemMouseHover
        setToolTip(ToolTip2, lsv1, e)
    End Sub

    Private Sub lsv1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lsv1.KeyDown
        If fff Then
            If e.KeyCode = Keys.Insert Then
                addW()
            End If
            If e.KeyCode = Keys.Delete Then
                deleW()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads the selected record by its Tag rather than trusting the list text. This replaces
    ''' da1's history query with a lookup by key, so the original query is not run again after this
    ''' point.
    ''' </summary>
    Private Sub lsv1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsv1.SelectedIndexChanged
        If lsv1.SelectedItems.Count > 0 Then
            ds.Clear()
            da1.SelectCommand.CommandText = "select tblWorks.*, tblSprKindService.fldNameKindService from tblWorks, tblSprKindService where tblWorks.fldKodKindService=tblSprKindService.fldKodKindService and tblWorks.fldKodWorks=? "
            da1.SelectCommand.Parameters.Clear()
            da1.SelectCommand.Parameters.AddWithValue("?", lsv1.SelectedItems(0).Tag)
            da1.Fill(ds, "tblWorks1")
            If ds.Tables("tblWorks1").Rows.Count > 0 Then
                Dim r As DataRow
                r = ds.Tables("tblWorks1").Rows(0)
                ' The combo is set first because changing it loads the kind's default price and
                ' time. The lines below then overwrite them with the record's own values.
                set_index(arr_Kind, r("fldKodKindService"), cmbKind)
                txtHar.Text = r("fldHar")
                txtNote.Text = r("fldNote")
                txtPrice.Text = r("fldPrice")
                txtPrice1.Text = r("fldPrice1")
                txtTime.Text = r("fldTime")
            Else
                MsgShow(Me, s4, 0, s2)
                ' The record no longer exists, so its list item is dropped.
                lsv1.SelectedItems(0).Remove()
            End If
            lsv1.Select()
        End If
    End Sub

    ''' <summary>
    ''' Does nothing without a selected kind. ds.Clear empties the rows, but tblWorks keeps the
    ''' schema from FillSchema, so NewRow still has every column.
    ''' </summary>
    Private Sub addW()
        If cmbKind.SelectedIndex < 0 Then Exit Sub
        ds.Clear()
        If TypeOfVersion = "0" Then
            ' Replaces daKind's list query with a lookup by key to get the selected kind's full
            ' row.
            daKind.SelectCommand.CommandText = "select * from tblSprKindService where fldKodKindService=? "
            daKind.SelectCommand.Parameters.Clear()
            daKind.SelectCommand.Parameters.AddWithValue("?", arr_Kind(cmbKind.SelectedIndex))
            daKind.Fill(ds, "tblSprKindService")
        End If
        Dim r, r1 As DataRow
        r = ds.Tables("tblWorks").NewRow()
        add_tmp(r, "fldKodWorks")
        r("fldHar") = txtHar.Text
        r("fldNote") = txtNote.Text
        ' When the kind row is found, its default price and time are used in place of whatever the
        ' text boxes hold. The text boxes are used only when it is not found.
        If ds.Tables("tblSprKindService").Rows.Count > 0 Then
            r1 = ds.Tables("tblSprKindService").Rows(0)
            r("fldPrice") = r1("fldPrice")
            r("fldPrice1") = r1("fldPrice1")
            r("fldTime") = r1("fldTime")
        Else
            r("fldPrice") = txtPrice.Text
            r("fldPrice1") = txtPrice1.Text
            r("fldTime") = txtTime.Text
        End If
        r("fldOperator") = user_fio
        r("fldKodKindService") = arr_Kind(cmbKind.SelectedIndex)
        r("fldKodHistory") = strKodHistoryF
        ' The new item's Tag is read from r after add_Row and update_table, so it carries whatever
        ' fldKodWorks the row holds at that point.
        add_Row(ds, r, "tblWorks", "fldKodWorks")
        If TypeOfVersion = "0" Then
            update_table(ds, da, "tblWorks", "fldKodWorks", r, True, 1)
        End If
        Dim m(5) As String
        m(0) = cmbKind.SelectedItem
        m(1) = r("fldHar")
        m(2) = r("fldPrice")
        m(3) = r("fldPrice1")
        m(4) = r("fldTime")
        m(5) = r("fldNote")
        Dim itmx As New ListViewItem(m, 0)
        itmx.Tag = r("fldKodWorks")
        lsv1.Items.Add(itmx)
        lsv1.SelectedItems.Clear()
        itmx.Selected = True
        lsv1.TopItem = itmx
        lsv1.Select()
    End Sub

    Private Sub Button7_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button7.Click
        addW()
    End Sub

    ''' <summary>
    ''' Needs a selected item and a positive answer from MsgShow. Unlike addW, this takes price and
    ''' time as typed and leaves fldKodHistory as it is.
    ''' </summary>
    Private Sub saveW()
        If lsv1.SelectedItems.Count > 0 Then
            If MsgShow(Me, s5, 1, s2) Then
                ds.Clear()
                ' Points the template adapter at the single record so that update_table writes
                ' through the same adapter and command builder.
                da.SelectCommand.CommandText = "select * from tblWorks where fldKodWorks=? "
                da.SelectCommand.Parameters.Clear()
                da.SelectCommand.Parameters.AddWithValue("?", lsv1.SelectedItems(0).Tag)
                da.Fill(ds, "tblWorks")
                da.SelectCommand.Parameters.Clear()
                If ds.Tables("tblWorks").Rows.Count > 0 Then
                    Dim r As DataRow
                    r = ds.Tables("tblWorks").Rows(0)
                    r("fldHar") = txtHar.Text
                    r("fldNote") = txtNote.Text
                    r("fldPrice") = txtPrice.Text
                    r("fldPrice1") = txtPrice1.Text
                    r("fldTime") = txtTime.Text
                    r("fldOperator") = user_fio
                    r("fldKodKindService") = arr_Kind(cmbKind.SelectedIndex)
                    If TypeOfVersion = "0" Then
                        update_table(ds, da, "tblWorks", "fldKodWorks", r, True, 1)
                    End If
                    ' Mirrors the saved values in the list item, in the same column order that
                    ' init_comp uses.
                    lsv1.SelectedItems(0).SubItems(0).Text = cmbKind.SelectedItem
                    lsv1.SelectedItems(0).SubItems(1).Text = txtHar.Text
                    lsv1.SelectedItems(0).SubItems(2).Text = txtPrice.Text
                    lsv1.SelectedItems(0).SubItems(3).Text = txtPrice1.Text
                    lsv1.SelectedItems(0).SubItems(4).Text = txtTime.Text
                    lsv1.SelectedItems(0).SubItems(5).Text = txtNote.Text
                Else
                    MsgShow(Me, s4, 0, s2)
                    lsv1.SelectedItems(0).Remove()
                End If
            End If
            lsv1.Select()
        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        saveW()
    End Sub

    ''' <summary>
    ''' Deletes each selected record directly by its Tag code, doubling quotes inside the literal.
    ''' The list is hidden while items are removed.
    ''' </summary>
    Private Sub deleW()
        If lsv1.SelectedItems.Count > 0 Then
            If MsgShow(Me, s3, 1, s2) Then
                Me.Cursor = Cursors.WaitCursor
                lsv1.Hide()
                Dim itm As ListViewItem
                Dim ind As Integer = lsv1.SelectedItems(0).Index
                For Each itm In lsv1.SelectedItems
                    tblCommand("DELETE from tblWorks where fldKodWorks='" & Convert.ToString(itm.Tag).Replace("'", "''") & "' ")
                    itm.Remove()
                Next itm
                ' Selects the item that moved into the first deleted position, or else the new
                ' last item. For example, with items 0 to 4 and item 4 deleted, ind is 4, Count-1
                ' is 3, so item 3 is selected.
                If ind <= lsv1.Items.Count - 1 Then
                    lsv1.Items(ind).Selected = True
                Else
                    If lsv1.Items.Count > 0 Then
                        lsv1.Items(lsv1.Items.Count - 1).Selected = True
                    End If
                End If
                If lsv1.Items.Count = 0 Then
                    ToolTip2.SetToolTip(lsv1, "")
                End If
                Me.Cursor = Cursors.Default
                lsv1.Show()
                lsv1.Select()
            End If
        End If
    End Sub

    Private Sub Button6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button6.Click
        deleW()
    End Sub

    ''' <summary>
    ''' The list layout is saved with SaveLsv before the list is disposed.
    ''' </summary>
    Private Sub frmShowWorks_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Cursor = Cursors.WaitCursor
        SaveLsv(Me, lsv1)
        If c.State = ConnectionState.Open Then c.Close()
        lsv1.Dispose()
        iml1.Dispose()
        ds.Dispose()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        saveW()
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        addW()
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        deleW()
    End Sub

    ''' <summary>
    ''' Fired when the kind changes by user choice, by init_comp, by Button1 or by set_index. It
    ''' reloads the chosen kind's row by name and copies its default price and time.
    ''' </summary>
    Private Sub cmbKind_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbKind.SelectedIndexChanged
        If cmbKind.Items.Count > 0 Then
            Try
                ' tblW does not exist until the first Fill below. On the first call Tables("tblW")
                ' returns Nothing, and the resulting exception is ignored here.
                ds.Tables("tblW").Rows.Clear()
            Catch ex As Exception

            End Try
            da2.SelectCommand.CommandText = "SELECT * FROM tblSprKindService WHERE fldNameKindService=? "
            da2.SelectCommand.Parameters.Clear()
            da2.SelectCommand.Parameters.AddWithValue("?", If(cmbKind.SelectedItem, ""))
            da2.Fill(ds, "tblW")
            If ds.Tables("tblW").Rows.Count > 0 Then
                Dim r As DataRow = ds.Tables("tblW").Rows(0)
                txtPrice.Text = r("fldPrice")
                txtPrice1.Text = r("fldPrice1")
                txtTime.Text = r("fldTime")
            End If
        End If
    End Sub
End Class
