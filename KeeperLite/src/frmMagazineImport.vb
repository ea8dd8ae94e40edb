' Shows the import journal: at load it reads tblImportMag rows in the filtered date range, joined
' to person or place names, into a list view with an icon and a note chosen by event code. Each
' list item's Tag holds the record key, which the two detail actions use to reread one row through
' the same adapter before opening another form, passing the key in shared variables. Two buttons
' delete journal data, either all of it or only the part matching the date range and extra filter,
' removing tblImportDevProg rows before their tblImportMag rows. Captions switch to English when
' Lang is "2", and the list is handed to SaveLsv when the form closes.
Imports System.Data.OleDb

Public Class frmMagazineImport
    Inherits Parent

    ''' <summary>
    ''' Icon list for lsv1; the order of the adds in init_comp fixes the indices 0 to 7 that the
    ''' event codes pick.
    ''' </summary>
    Private iml As New ImageList

    ''' <summary>
    ''' Connection shared by the adapter and HasImportDevProg; it is created only when TypeOfVersion
    ''' is "0".
    ''' </summary>
    Private c As OleDbConnection
    ''' <summary>
    ''' Filled once with the journal query; each detail action then overwrites its select command,
    ''' so the list query is not kept afterwards.
    ''' </summary>
    Private da As OleDbDataAdapter
    Private daPeople As OleDbDataAdapter
    Private daPlace As OleDbDataAdapter
    Private cm As OleDbCommandBuilder
    Private cmPeople As OleDbCommandBuilder
    Private cmPlace As OleDbCommandBuilder
    Private ds As New DataSet
    Private dr As DataRow

    ''' <summary>
    ''' The extra filter clause and the date bounds are copied from the shared values when the form
    ''' is created, so the list and the filtered delete use the same filter even if the shared
    ''' values change later.
    ''' </summary>
    Private s_whereF As String = s_where
    Private d_x1F As String = d_x1
    Private d_x2F As String = d_x2

    ''' <summary>
    ''' Captions and messages default to Russian; init_comp replaces them when Lang is "2".
    ''' </summary>
    Private s1 As String = "Дата, время" 
    Private s2 As String = "Внимание ..."
    Private s3 As String = "Пользователь" 
    Private s4 As String = "Оператор" 
    Private s5 As String = "Рабочее место/Сотрудник" 
    Private s6 As String = "Событие" 
    Private s7 As String = "Дополнительно" 
    Private s8 As String = " Рабочее место: " 
    Private s9 As String = " Сотрудник: " 
    Private s10 As String = "Добавлены" 
    Private s11 As String = "Удалены" 
    Private s12 As String = "Данных нет."
    Private s13 As String = "Журнал импорта будет полностью очищен. Удалить все данные?" 
    Private s14 As String = "Журнал импорта будет очищен по " + Chr(13) + "установленному фильтру. Удалить данные?" 
    

    Sub New()

        ' Этот вызов необходим для конструктора форм Windows Forms.
        InitializeComponent()

        ' Добавьте все инициализирующие действия после вызова процедуры InitializeComponent().
        init_comp()

    End Sub

    ''' <summary>
    ''' Builds the form in one pass: localises captions, fills the icon list, defines the columns,
    ''' runs the journal query and turns each row into a list item, moving the progress bar from 3
    ''' to 100 along the way.
    ''' </summary>
    Private Sub init_comp()

        InitPgr(100)
        SetPgr(3)

        ' Must run before the columns are added, because the column headers are read from s1 and
        ' s3 to s7 at that point.
        If Lang = "2" Then
            ToolTip2.ToolTipTitle = "In detail"
            ToolTip1.ToolTipTitle = "Purpose of the button"
            ToolTip1.SetToolTip(Button4, "To clear journal on the set filter")
            ToolTip1.SetToolTip(Button1, "To clear all journal")
            s1 = "Date, time"
            s2 = s_err2
            s3 = "User"
            s4 = "Operator"
            s5 = "Working place/employee"
            s6 = "Event"
            s7 = "In addition"
            s8 = " Workplace: "
            s9 = " The employee: "
            s10 = "Added"
            s11 = "Deleted"
            s12 = "Data are not present."
            s13 = "The journal of import will be completely cleared. To delete all data?"
            s14 = "The journal of import will be cleared on " + Chr(13) + "to the set filter. To delete data?"
            MenuItem1.Text = "In detail"
            MenuItem2.Text = "The list of objects - Double click"
            Me.Text = "Journal of import"
        End If

        ' Order matters: the position of each image is the index later stored in na.
        iml.Images.Add(p1.Image)
        iml.Images.Add(p2.Image)
        iml.Images.Add(p3.Image)
        iml.Images.Add(p4.Image)
        iml.Images.Add(p5.Image)
        iml.Images.Add(p6.Image)
        iml.Images.Add(p7.Image)
        iml.Images.Add(p8.Image)

        SetPgr(5)
        lsv1.SmallImageList = iml

        ' ПРЕДСТАВЛЕНИЕ
        lsv1.View = View.Details
        ' ШАПКА
        lsv1.Columns.Add(s1, 130, HorizontalAlignment.Center)
        lsv1.Columns.Add(s3, 120, HorizontalAlignment.Left)
        lsv1.Columns.Add(s4, 180, HorizontalAlignment.Left)
        lsv1.Columns.Add(s5, 400, HorizontalAlignment.Left)
        lsv1.Columns.Add(s6, 300, HorizontalAlignment.Left)
        lsv1.Columns.Add(s7, 120, HorizontalAlignment.Left)

        SetHeader(Me, lsv1)

        ' ------------------------------------------------------
        If TypeOfVersion = "0" Then
            c = New OleDbConnection(S_Con)
            da = New OleDbDataAdapter(" ", c)
            ' First part of a three-part UNION ALL: journal rows whose person and place codes are
            ' both "xxx", with empty name columns so that all three parts return the same columns.
            da.SelectCommand.CommandText = "select tblImportMag.*, '' as fldName, '' as fldNameFirm, '' as fldNameShop, '' as fldNameSite from tblImportMag where tblImportMag.fldChange>=? and tblImportMag.fldChange<? and tblImportMag.fldKodPeople='xxx' and tblImportMag.fldKodPlace='xxx' " + s_whereF

            ' Second part: rows tied to a person, joined from person to site, shop and firm to get
            ' the names.
            da.SelectCommand.CommandText = da.SelectCommand.CommandText + " UNION ALL SELECT tblImportMag.*, tblSprPeople.fldFio as fldName, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblImportMag, tblSprFirm, tblSprPeople, tblSprShop, tblSite where tblImportMag.fldChange>=? and tblImportMag.fldChange<? and tblSprFirm.fldKodFirm=tblSprShop.fldKodFirm and tblSprShop.fldKodShop=tblSite.fldKodShop and tblSite.fldKodSite=tblSprPeople.fldKodSite AND tblImportMag.fldKodPeople=tblSprPeople.fldKodPeople " + s_whereF

            ' Third part: the same chain for rows tied to a place. Each part repeats the date
            ' range and s_whereF, so each needs its own pair of ? markers.
            da.SelectCommand.CommandText = da.SelectCommand.CommandText + " UNION ALL SELECT tblImportMag.*, tblSprPlace.fldName as fldName, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblImportMag, tblSprFirm, tblSprPlace, tblSprShop, tblSite where tblImportMag.fldChange>=? and tblImportMag.fldChange<? and tblSprFirm.fldKodFirm=tblSprShop.fldKodFirm and tblSprShop.fldKodShop=tblSite.fldKodShop and tblSite.fldKodSite=tblSprPlace.fldKodSite AND tblImportMag.fldKodPlace=tblSprPlace.fldKodPlace " + s_whereF

            da.SelectCommand.CommandText = da.SelectCommand.CommandText + " order by tblImportMag.fldChange desc "

            ' OleDb binds ? markers by position, not by name, so the six parameters must be added
            ' in this order: start and end for the first, second and third part.
            da.SelectCommand.Parameters.Add("fldChange", OleDbType.DBDate)
            da.SelectCommand.Parameters.Add("fldChange1", OleDbType.DBDate)
            da.SelectCommand.Parameters.Add("fldChange2", OleDbType.DBDate)
            da.SelectCommand.Parameters.Add("fldChange3", OleDbType.DBDate)
            da.SelectCommand.Parameters.Add("fldChange4", OleDbType.DBDate)
            da.SelectCommand.Parameters.Add("fldChange5", OleDbType.DBDate)

            ' An empty start date falls back to d_Def for all three lower bounds.
            If d_x1F.Trim = "" Then
                da.SelectCommand.Parameters("fldChange").Value = d_Def
                da.SelectCommand.Parameters("fldChange2").Value = d_Def
                da.SelectCommand.Parameters("fldChange4").Value = d_Def
            Else
                da.SelectCommand.Parameters("fldChange").Value = CDate(d_x1F)
                da.SelectCommand.Parameters("fldChange2").Value = CDate(d_x1F)
                da.SelectCommand.Parameters("fldChange4").Value = CDate(d_x1F)
            End If

            ' The upper bound is exclusive and one day past the end date, so records from any time
            ' on the end date are included; an end date of day D gives fldChange < midnight of
            ' D+1.
            da.SelectCommand.Parameters("fldChange1").Value = CDate(d_x2F).AddDays(1)
            da.SelectCommand.Parameters("fldChange3").Value = CDate(d_x2F).AddDays(1)
            da.SelectCommand.Parameters("fldChange5").Value = CDate(d_x2F).AddDays(1)
            da.Fill(ds, "tblImportMag")
        End If

        SetPgr(10)

        ' ------------------------------------------------------
        Dim dr As DataRow
        Dim li As ListViewItem
        Dim na As Integer
        Dim k As Boolean = False
        Dim sPlace As String = " "

        Dim itms() As String = New String(5) {}
        Dim g_c As Integer = 0
        Dim pb1 As Double = 0

        ' Guards the step size below, which divides by the row count.
        If ds.Tables("tblImportMag").Rows.Count > 0 Then
            g_c = 0
            pb1 = 0
            ' The loop maps onto 10..95 of the bar: with 170 rows the step is 0.5, row 1 gives 10
            ' + CInt(0.5) = 10 and row 170 gives 95; SetPgr(100) after the loop completes it.
            pb1 = 85 / ds.Tables("tblImportMag").Rows.Count
            For Each dr In ds.Tables("tblImportMag").Rows
                g_c = g_c + 1
                SetPgr(10 + CInt(g_c * pb1))

                itms(0) = dr("fldChange")
                itms(1) = dr("fldUser")
                itms(2) = dr("fldOperator")
                ' Reset for each row, so a row from the first query part, with neither code set,
                ' shows a blank column. If both codes were set, the person text written second
                ' would win.
                sPlace = " "
                If dr("fldKodPlace") <> "xxx" Then
                    sPlace = dr("fldNameFirm").ToString.Trim + " - " + dr("fldNameShop").ToString.Trim + " - " + dr("fldNameSite").ToString.Trim + "," + s8 + dr("fldName")
                End If
                If dr("fldKodPeople") <> "xxx" Then
                    sPlace = dr("fldNameFirm").ToString.Trim + " - " + dr("fldNameShop").ToString.Trim + " - " + dr("fldNameSite").ToString.Trim + "," + s9 + dr("fldName")
                End If
                itms(3) = sPlace
                itms(4) = dr("fldMgMessage")
                ' fldDo chooses, for codes 00003 to 00010, between the Added/Deleted note with
                ' icon 5 and a plain row with icon 3.
                k = dr("fldDo")

                ' Event code to icon index and note: 00001 gives 0, 00002 gives 1, 00003 to 00010
                ' give 5 with s10 on odd codes and s11 on even codes when fldDo is true, otherwise
                ' 3; every other code gives 4. For example 00006 with fldDo true shows s11 with
                ' icon 5.
                Select Case dr("fldKodMgEvent")
                    Case "00001"
                        itms(5) = ""
                        na = 0
                    Case "00002"
                        itms(5) = ""
                        na = 1
                    Case "00003"
                        If k = True Then
                            itms(5) = s10
                            na = 5
                        Else
                            itms(5) = ""
                            na = 3
                        End If
                    Case "00004"
                        If k = True Then
                            itms(5) = s11
                            na = 5
                        Else
                            itms(5) = ""
                            na = 3
                        End If
                    Case "00005"
                        If k = True Then
                            itms(5) = s10
                            na = 5
                        Else
                            itms(5) = ""
                            na = 3
                        End If
                    Case "00006"
                        If k = True Then
                            itms(5) = s11
                            na = 5
                        Else
                            itms(5) = ""
                            na = 3
                        End If
                    Case "00007"
                        If k = True Then
                            itms(5) = s10
                            na = 5
                        Else
                            itms(5) = ""
                            na = 3
                        End If
                    Case "00008"
                        If k = True Then
                            itms(5) = s11
                            na = 5
                        Else
                            itms(5) = ""
                            na = 3
                        End If
                    Case "00009"
                        If k = True Then
                            itms(5) = s10
                            na = 5
                        Else
                            itms(5) = ""
                            na = 3
                        End If
                    Case "00010"
                        If k = True Then
                            itms(5) = s11
                            na = 5
                        Else
                            itms(5) = ""
                            na = 3
                        End If
                    Case "00011"
                        itms(5) = ""
                        na = 4
                    Case "00012"
                        itms(5) = ""
                        na = 4
                    Case "00013"
                        itms(5) = ""
                        na = 4
                    Case "00014"
                        itms(5) = ""
                        na = 4
                    Case Else
                        itms(5) = ""
                        na = 4
                End Select
                ' The Tag keeps fldKodImportMag, the only link the detail actions use back to the
                ' database.
                li = New ListViewItem(itms, na)
                li.Tag = dr("fldKodImportMag")
                lsv1.Items.Add(li)
            Next
        End If

        SetPgr(100)
        ClearPgr()

    End Sub

    ''' <summary>
    ''' Each click installs a new comparer for the clicked column index, which re-sorts the list.
    ''' </summary>
    Private Sub lsv1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsv1.ColumnClick
        lsv1.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, CType(sender, ListView))
    End Sub

    ''' <summary>
    ''' Shows the person or place behind the selected journal record. The record is reread by key
    ''' rather than taken from the list, and the place code is checked before the person code.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        If lsv1.SelectedItems.Count > 0 Then
            Cursor = Cursors.WaitCursor
            ' Empties the table so that Rows(0) below is the reread record and not an old list
            ' row.
            ds.Tables("tblImportMag").Rows.Clear()
            If TypeOfVersion = "0" Then
                da.SelectCommand.CommandText = "select * from tblImportMag where fldKodImportMag=? "
                ' Parameters of the list query are dropped; the single ? now binds to the key from
                ' the Tag.
                da.SelectCommand.Parameters.Clear()
                da.SelectCommand.Parameters.AddWithValue("fldKodImportMag", lsv1.SelectedItems(0).Tag)
                da.Fill(ds, "tblImportMag")
            End If

            Dim dr As DataRow
            If ds.Tables("tblImportMag").Rows.Count > 0 Then
                dr = ds.Tables("tblImportMag").Rows(0)
                ' ---------------------------------------------------------------------------

                If dr("fldKodPlace") <> "xxx" Then
                    ' The target is passed through shared variables set before frmSprPeopleNew is
                    ' shown: the key, the enable flags with only the place flag on, and "xxx" for
                    ' the device and order codes.
                    strKodPlace = dr("fldKodPlace")
                    PublicEnablePeople = False
                    PublicEnablePlace = True
                    PublicEnableDepot = False
                    PublicEnableTree = False
                    PublicEnableDevice = False
                    strKodDevice = "xxx"
                    StrKodOrder = "xxx"
                    Using f As frmSprPeopleNew = New frmSprPeopleNew
                        f.ShowDialog(Me)
                    End Using
                    ' --------------------------------------------------------------------------
                ElseIf dr("fldKodPeople") <> "xxx" Then
                    ' Same setup as for a place, with only the person flag on.
                    strKodPeople = dr("fldKodPeople")
                    PublicEnablePeople = True
                    PublicEnablePlace = False
                    PublicEnableDepot = False
                    PublicEnableTree = False
                    PublicEnableDevice = False
                    strKodDevice = "xxx"
                    StrKodOrder = "xxx"
                    Using f As frmSprPeopleNew = New frmSprPeopleNew
                        f.ShowDialog(Me)
                    End Using
                    ' --------------------------------------------------------------------------
                Else
                    ' Reached for records with neither code, which are the rows from the first
                    ' part of the list query.
                    MsgShow(Me, s12, 0, s2)
                End If
            Else
                ' The key found no record, so the row no longer exists in the database.
                MsgShow(Me, s12, 0, s2)
            End If
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Opens frmShowDevProg for the selected record, but only after checking that the journal row
    ''' still exists and that tblImportDevProg has detail rows for it; otherwise s12 is shown.
    ''' Shared by the list double-click and MenuItem2.
    ''' </summary>
    Private Sub dblclick()
        If lsv1.SelectedItems.Count > 0 Then
            Cursor = Cursors.WaitCursor
            ds.Tables("tblImportMag").Rows.Clear()
            If TypeOfVersion = "0" Then
                da.SelectCommand.CommandText = "select top 1 fldKodImportMag from tblImportMag where fldKodImportMag=? "
                da.SelectCommand.Parameters.Clear()
                da.SelectCommand.Parameters.AddWithValue("fldKodImportMag", lsv1.SelectedItems(0).Tag)
                da.Fill(ds, "tblImportMag")
            End If

            Dim dr As DataRow
            If ds.Tables("tblImportMag").Rows.Count > 0 Then
                dr = ds.Tables("tblImportMag").Rows(0)
                ' --------------------------------------------------------------------------
                If HasImportDevProg(dr("fldKodImportMag")) Then
                    ' The key reaches the next form through StrKodImportMag, so it is set before
                    ' the dialog is created.
                    StrKodImportMag = dr("fldKodImportMag")
                    Using f As frmShowDevProg = New frmShowDevProg
                        f.ShowDialog(Me)
                    End Using
                Else
                    MsgShow(Me, s12, 0, s2)
                End If
            Else
                MsgShow(Me, s12, 0, s2)
            End If
            Cursor = Cursors.Default
        End If
    End Sub


    ''' <summary>
    ''' True when tblImportDevProg has a row with this key. ExecuteScalar yields the first column of
    ''' the first row, or Nothing when no row matches; DBNull and empty text also count as absent.
    ''' </summary>
    Private Function HasImportDevProg(ByVal kod As Object) As Boolean
        Dim opened As Boolean = False
        Using cmd As New OleDbCommand("select fldKodImportMag from tblImportDevProg where fldKodImportMag=? ", c)
            cmd.Parameters.AddWithValue("fldKodImportMag", kod)
            ' Opens the connection only if it is closed and closes it only in that case, even when
            ' the query throws, leaving it in the state it was found.
            If c.State = ConnectionState.Closed Then
                c.Open()
                opened = True
            End If
            Try
                Dim o As Object = cmd.ExecuteScalar()
                Return Not (o Is Nothing OrElse IsDBNull(o)) AndAlso o.ToString <> ""
            Finally
                If opened Then
                    c.Close()
                End If
            End Try
        End Using
    End Function

    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        dblclick()
    End Sub

    ''' <summary>
    ''' After confirmation, empties both journal tables with no filter and clears the list.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If MsgShow(Me, s13, 1, s2) = True Then
            Cursor = Cursors.WaitCursor
            If TypeOfVersion = "0" Then
                tblCommand("delete * from tblImportMag ")
                tblCommand("delete * from tblImportDevProg ")
            End If
            ' The list is hidden while its items are cleared and shown again afterwards.
            lsv1.Hide()
            lsv1.Items.Clear()
            lsv1.Show()
            Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' After confirmation, deletes journal data matching the form's date range and s_whereF. The
    ''' commands run on their own connection, which is disposed in Finally together with the
    ''' command.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        If MsgShow(Me, s14, 1, s2) = True Then
            Cursor = Cursors.WaitCursor
            Dim c_o As OleDbCommand = Nothing
            If TypeOfVersion = "0" Then
                If TypeOfVersion = "0" Then
                    ' Detail rows go first: the EXISTS test finds them through their tblImportMag
                    ' rows, which would already be gone if the journal rows were deleted first.
                    c_o = New OleDbCommand("DELETE  tblImportDevProg.*  FROM  tblImportDevProg WHERE exists (select * from  tblImportMag where tblImportMag.fldKodImportMag=tblImportDevProg.fldKodImportMag and fldChange>=? and fldChange<? " + s_whereF + " ) ", New OleDbConnection(S_Con))
                End If
                c_o.Parameters.Add("fldChange", OleDb.OleDbType.DBDate)
                c_o.Parameters.Add("fldChange1", OleDb.OleDbType.DBDate)
                ' Same bounds as the list query: d_Def when the start is empty, and the end date
                ' plus one day as the exclusive upper bound.
                If d_x1F.Trim = "" Then
                    c_o.Parameters("fldChange").Value = d_Def
                Else
                    c_o.Parameters("fldChange").Value = CDate(d_x1F)
                End If
                c_o.Parameters("fldChange1").Value = CDate(d_x2F).AddDays(1)
            End If
            If c_o.Connection.State = ConnectionState.Closed Then
                c_o.Connection.Open()
            End If
            Try
            c_o.ExecuteNonQuery()

            If TypeOfVersion = "0" Then
                ' The two parameters already set are reused, since the journal delete has the same
                ' two ? markers in the same order.
                c_o.commandtext = "DELETE * FROM tblImportMag WHERE fldChange>=? and fldChange<? " + s_whereF
            End If
            If c_o.Connection.State = ConnectionState.Closed Then
                c_o.Connection.Open()
            End If
            c_o.ExecuteNonQuery()
            Finally
                c_o.Connection.Dispose()
                c_o.Dispose()
            End Try
            lsv1.Hide()
            lsv1.Items.Clear()
            lsv1.Show()
            Cursor = Cursors.Default
        End If
    End Sub

    Private Sub lsv1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsv1.DoubleClick
        dblclick()
    End Sub

    Private Sub lsv1_ItemMouseHover(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ListViewItemMouseHoverEventArgs) Handles lsv1.ItemMouseHover
        setToolTip(ToolTip2, lsv1, e)
    End Sub

    ''' <summary>
    ''' Hands the list to SaveLsv before disposing it, then releases the icons and data set and
    ''' closes the shared connection if it is still open.
    ''' </summary>
    Private Sub frmMagazineImport_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Cursor = Cursors.WaitCursor
        SaveLsv(Me, lsv1)
        lsv1.Dispose()
        iml.Dispose()
        ds.Dispose()
        If c.State = ConnectionState.Open Then
            c.Close()
        End If
        Cursor = Cursors.Default
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Opens the help page for this form through showHTM.
        showHTM("\f4\comimport.htm")
    End Sub
End Class
