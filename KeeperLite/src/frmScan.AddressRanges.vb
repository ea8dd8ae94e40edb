' Keeps a list of named address records in the lsv1 list view and the tblIP table in step. Button6
' adds a record, Button7 saves edits to the selected record, and Button8 deletes it after the user
' confirms. Selecting an item loads its record into the text boxes. The menu items and the Insert
' and Delete keys all go through those buttons by PerformClick. Every handler reuses the shared ds
' and dr and clears ds first. The database is written only when TypeOfVersion is "0".
Partial Public Class frmScan
    Inherits Parent
#Region " Windows Form Designer generated code "

    Public Class ListViewItemComparer
        Implements IComparer
        ''' <summary>
        ''' Index of the sub-item whose text is compared; if it is past an item's SubItems count,
        ''' Compare throws.
        ''' </summary>
        Public col As Integer
        Public Sub New()
            col = 0
        End Sub
        Public Sub New(ByVal column As Integer)
            col = column
        End Sub
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
            ' Uses culture-sensitive String.Compare on the column text, so "10" sorts before "9".
            Return [String].Compare(CType(x, ListViewItem).SubItems(col).Text, CType(y, ListViewItem).SubItems(col).Text)
        End Function
    End Class

#End Region
    '______________________________________________________________________________________
#Region " own Event "
    ''' <summary>
    ''' Handler shapes for scan-completion events, each ending in an integer argument; the JHandler
    ''' delegates below repeat the same four signatures.
    ''' </summary>
    Delegate Sub CompleteEventHandler(ByVal Arr(,) As String, ByVal i_d As Integer, ByVal i_c As Integer)
    Delegate Sub Complete1EventHandler(ByVal n_F As String, ByVal kk1 As Integer)
    Delegate Sub Complete2EventHandler(ByVal s As String, ByVal kk1 As Integer)
    Delegate Sub Complete3EventHandler(ByVal kk1 As Integer)

    Delegate Sub JHandler(ByVal arr(,) As String, ByVal i_d As Integer, ByVal i_c As Integer)
    Delegate Sub JHandler1(ByVal n_F As String, ByVal kk1 As Integer)
    Delegate Sub JHandler2(ByVal s As String, ByVal kk1 As Integer)
    Delegate Sub JHandler3(ByVal kk1 As Integer)
#End Region

#Region " Events "
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Try
            ' Clear throwing is ignored; afterwards tblIP holds only the row built here, which
            ' add_Row and update_table then work on.
            ds.Clear()
        Catch
        End Try
        dr = ds.Tables("tblIP").NewRow
        add_tmp(dr, "fldKodIP")
        dr("fldNameIP") = txtNameIP.Text.Trim
        dr("fldIP1") = txtIP1.Text.Trim
        dr("fldIP2") = txtIP2.Text.Trim
        dr("fldIP3") = txtIP3.Text.Trim
        dr("fldIP4") = txtIP4.Text.Trim
        dr("fldIP5") = txtIP5.Text.Trim
        dr("fldIP6") = txtIP6.Text.Trim
        dr("fldIP7") = txtIP7.Text.Trim
        dr("fldIP8") = txtIP8.Text.Trim
        dr("fldIP") = checkIP.Checked
        dr("fldOperator") = user_fio
        ' The list item below is built from dr even when TypeOfVersion is not "0" and nothing is
        ' written to the database.
        add_Row(ds, dr, "tblIP", "fldKodIP")
        '"fldIP", "fldNameIP", "fldOperator", "fldTime","fldKodIP" 
        '_________________________________________
        If TypeOfVersion = "0" Then
            update_table(ds, da, "tblIP", "fldKodIP", dr, True, 1)
        End If

        Dim lsx As ListViewItem, ar(4) As String
        ar(0) = loadText(dr, "fldNameIP")
        ar(1) = loadText(dr, "fldIP1").ToString.Trim & "." & loadText(dr, "fldIP2").ToString.Trim & "." & loadText(dr, "fldIP3").ToString.Trim & "." & loadText(dr, "fldIP4").ToString.Trim
        ar(2) = loadText(dr, "fldIP5").ToString.Trim & "." & loadText(dr, "fldIP6").ToString.Trim & "." & loadText(dr, "fldIP7").ToString.Trim & "." & loadText(dr, "fldIP8").ToString.Trim
        ar(3) = IIf(dr("fldIP") = True, sst1, sst2)
        ar(4) = dr("fldOperator")
        lsx = New ListViewItem(ar, 0)
        ' The key stored in Tag is how the select, save and delete handlers find this record
        ' again.
        lsx.Tag = dr("fldKodIP")
        lsv1.Items.Add(lsx)
        lsx.Selected = True
        lsv1.EnsureVisible(lsx.Index)
        lsv1.Select()
    End Sub
    Private Sub lsv1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lsv1.KeyDown
        ' Insert goes through MenuItem2 to Button6 (add); Delete goes through MenuItem3 to Button8
        ' (delete).
        If e.KeyCode = Keys.Insert Then
            MenuItem2.PerformClick()
        End If
        If e.KeyCode = Keys.Delete Then
            MenuItem3.PerformClick()
        End If
    End Sub
    Private Sub lsv1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lsv1.SelectedIndexChanged
        If lsv1.SelectedItems.Count > 0 Then
            Try
                ds.Clear()
            Catch ex As Exception
            End Try
            If TypeOfVersion = "0" Then
                ' Doubling single quotes keeps a key containing ' from ending the SQL string
                ' literal early.
                da.SelectCommand.CommandText = "select * from tblIP where fldKodIP='" + Replace(CStr(lsv1.SelectedItems(0).Tag), "'", "''") + "' "
                da.Fill(ds, "tblIP")
            End If
            ' Reads go through daSQL when TypeOfVersion is "1"; for any other value the cleared
            ' table stays empty, so the item is dropped below.
            If TypeOfVersion = "1" Then
                daSQL.SelectCommand.CommandText = "select * from tblIP where fldKodIP='" + Replace(CStr(lsv1.SelectedItems(0).Tag), "'", "''") + "' "
                daSQL.Fill(ds, "tblIP")
            End If
            '"fldIP", "fldNameIP", "fldOperator", "fldTime","fldKodIP" "fldIP1", "fldIP2", "fldIP3", "fldIP4", "fldIP5", "fldIP6","fldIP7", "fldIP8"
            If ds.Tables("tblIP").Rows.Count > 0 Then
                dr = ds.Tables("tblIP").Rows(0)


                txtNameIP.Text = loadText(dr, "fldNameIP")
                txtIP1.Text = loadText(dr, "fldIP1")
                txtIP2.Text = loadText(dr, "fldIP2")
                txtIP3.Text = loadText(dr, "fldIP3")
                txtIP4.Text = loadText(dr, "fldIP4")
                txtIP5.Text = loadText(dr, "fldIP5")
                txtIP6.Text = loadText(dr, "fldIP6")
                txtIP7.Text = loadText(dr, "fldIP7")
                txtIP8.Text = loadText(dr, "fldIP8")
                checkIP.Checked = dr("fldIP")

            Else
                ' The record is gone from the table, so its item is removed. The item that moves
                ' into the same index is selected, or else the new last item. With 3 items and
                ' index 2 removed, 2 > 1, so index 1 is selected. That selection raises this
                ' handler again for the new item.
                Dim itm1 As Integer
                itm1 = lsv1.SelectedItems(0).Index
                lsv1.SelectedItems(0).Remove()
                If itm1 <= lsv1.Items.Count - 1 Then
                    lsv1.Items(itm1).Selected = True
                Else
                    If lsv1.Items.Count > 0 Then lsv1.Items(lsv1.Items.Count - 1).Selected = True
                End If
            End If
        End If
    End Sub

    Private Sub lsv1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsv1.ColumnClick
        ' Assigning a new sorter makes the list re-sort at once on the clicked column.
        lsv1.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, CType(sender, ListView))
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        If lsv1.SelectedItems.Count > 0 Then
            If MsgBox(s5, MsgBoxStyle.Question + MsgBoxStyle.OkCancel, s4) = MsgBoxResult.Ok Then
                ' The row is deleted before the list item is removed, and nothing checks whether
                ' the command succeeded.
                tblCommand("delete from tblIP where fldKodIP='" + Replace(CStr(lsv1.SelectedItems(0).Tag), "'", "''") + "' ")
                Dim itm1 As Integer
                itm1 = lsv1.SelectedItems(0).Index
                lsv1.SelectedItems(0).Remove()
                If itm1 <= lsv1.Items.Count - 1 Then
                    lsv1.Items(itm1).Selected = True
                Else
                    If lsv1.Items.Count > 0 Then lsv1.Items(lsv1.Items.Count - 1).Selected = True
                End If
                '___clearIml___
                If lsv1.Items.Count = 0 Then
                    ' Runs only after the last item is gone.
                    clearIml1()
                End If
            End If
        End If
    End Sub
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        If lsv1.SelectedItems.Count > 0 Then
            If MsgBox(s6, MsgBoxStyle.Question + MsgBoxStyle.OkCancel, s4) = MsgBoxResult.Ok Then
                Try
                    ds.Clear()
                Catch ex As Exception
                End Try
                ' Only version "0" reloads the row here; for any other version the table stays
                ' empty and the "not found" branch runs.
                If TypeOfVersion = "0" Then
                    da.SelectCommand.CommandText = "select * from tblIP where fldKodIP='" + Replace(CStr(lsv1.SelectedItems(0).Tag), "'", "''") + "' "
                    da.Fill(ds, "tblIP")
                End If
                If ds.Tables("tblIP").Rows.Count > 0 Then
                    dr = ds.Tables("tblIP").Rows(0)

                    ' Overwrites the loaded row with the current text box values and the current
                    ' operator; the key fldKodIP is left unchanged.
                    dr("fldNameIP") = txtNameIP.Text.Trim
                    dr("fldIP1") = txtIP1.Text.Trim
                    dr("fldIP2") = txtIP2.Text.Trim
                    dr("fldIP3") = txtIP3.Text.Trim
                    dr("fldIP4") = txtIP4.Text.Trim
                    dr("fldIP5") = txtIP5.Text.Trim
                    dr("fldIP6") = txtIP6.Text.Trim
                    dr("fldIP7") = txtIP7.Text.Trim
                    dr("fldIP8") = txtIP8.Text.Trim
                    dr("fldIP") = checkIP.Checked
                    dr("fldOperator") = user_fio

                    If TypeOfVersion = "0" Then
                        update_table(ds, da, "tblIP", "fldKodIP", dr, True, 1)
                    End If
                    '"fldIP", "fldNameIP", "fldOperator", "fldTime","fldKodIP" "fldIP1", "fldIP2", "fldIP3", "fldIP4", "fldIP5", "fldIP6","fldIP7", "fldIP8"

                    With lsv1.SelectedItems(0)
                        .SubItems(0).Text = loadText(dr, "fldNameIP")
                        .SubItems(1).Text = loadText(dr, "fldIP1").ToString.Trim & "." & loadText(dr, "fldIP2").ToString.Trim & "." & loadText(dr, "fldIP3").ToString.Trim & "." & loadText(dr, "fldIP4").ToString.Trim
                        .SubItems(2).Text = loadText(dr, "fldIP5").ToString.Trim & "." & loadText(dr, "fldIP6").ToString.Trim & "." & loadText(dr, "fldIP7").ToString.Trim & "." & loadText(dr, "fldIP8").ToString.Trim
                        .SubItems(3).Text = IIf(dr("fldIP") = True, sst1, sst2)
                        .SubItems(4).Text = dr("fldOperator")
                    End With
                Else
                    ' The record no longer exists, so the user is told and the stale item is
                    ' removed, with the neighbouring item selected as in the selection handler.
                    MsgBox(s7, MsgBoxStyle.Information, s4)
                    Dim itm1 As Integer
                    itm1 = lsv1.SelectedItems(0).Index
                    lsv1.SelectedItems(0).Remove()
                    If itm1 <= lsv1.Items.Count - 1 Then
                        lsv1.Items(itm1).Selected = True
                    Else
                        If lsv1.Items.Count > 0 Then lsv1.Items(lsv1.Items.Count - 1).Selected = True
                    End If
                End If
            End If
        End If
    End Sub
    Private Sub checkIPFix_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkIPFix.CheckedChanged
        ' Passes the new check state on every change, including changes made in code.
        set_EventValue(name162, PcIPFix, checkIPFix.Checked)
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        showHTM("\f4\ascaner.htm")
    End Sub

    Private Sub nup2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nup2.ValueChanged
        ' Stores the value as a string in the VB settings under MyName/MySection every time it
        ' changes.
        SaveSetting(MyName, MySection, name168, nup2.Value.ToString)
    End Sub


    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' On each tick any Thread2 is aborted. If End_Scan is still False, Complete1 is raised
        ' with an empty string and 0. Nothing here stops the timer.
        If Thread2 IsNot Nothing Then Thread2.Abort()
        If End_Scan = False Then
            RaiseEvent Complete1("", 0)
        End If
    End Sub


    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        ' Edit menu item reuses the Button7 save path, confirmation included.
        Button7.PerformClick()
    End Sub
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Button6.PerformClick()
    End Sub
    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        Button8.PerformClick()
    End Sub

#End Region
    '______________________________________________________________________________________

End Class
