' Manages records of tblCfk, shown as nodes under t1 in trv1, together with the tree of
' tblImportGr groups for the selected record (trv2) and the tblImportPar rows of the selected
' group (lsv1). Groups form a hierarchy through fldKodGr1, which holds the parent group's code or
' "xxx" for a top-level group. Almost every operation first clears the matching table in ds1, then
' refills it with a filtered query when TypeOfVersion is "0", edits a row and writes it back with
' update_table. Group icons are kept as byte arrays in fldIcoGr and mirrored in iml2, whose
' indices the trv2 nodes use. Several methods share the form fields dr, t, tt, itm, t_drop,
' enable_select and selected_image.
Imports System.IO

Partial Public Class frmCfk
    Inherits KeeperLite.Parent

    ''' <summary>
    ''' Builds a single new tblCfk row from the editors, saves it when TypeOfVersion is "0", then
    ''' adds and selects a node for it under t1; clearing the table first leaves ds1 holding only
    ''' this row.
    ''' </summary>
    Private Sub add_Cfk()
        Try
            ds1.Tables("tblCfk").Rows.Clear()
        Catch ex As Exception

        End Try
        dr = ds1.Tables("tblCfk").NewRow
        add_tmp(dr, "fldKodCfk")
        dr.Item("fldName") = t_Name.Text
        dr.Item("fldRasd1") = t_Rasd1.Text
        dr.Item("fldOperator") = user_fio
        dr.Item("fldF") = t_F.Text
        ' A selection in cmb1 is required, because SelectedIndex -1 makes Items(-1) throw.
        dr.Item("fldCoding") = cmb1.Items(cmb1.SelectedIndex)
        dr.Item("fldNoGr") = cNoGr.Checked
        Try
            ' Math.Ceiling rounds up, so "2.1" is stored as 3; text that CDbl cannot convert, such
            ' as an empty box, is stored as 0.
            dr.Item("fldColumnRasd1") = Math.Ceiling(CDbl(t_ColumnRasd1.Text))
        Catch ex As Exception
            dr.Item("fldColumnRasd1") = 0
        End Try


        add_Row(ds1, dr, "tblCfk", "fldKodCfk")

        If TypeOfVersion = "0" Then
            update_table(ds1, da1, "tblCfk", "fldKodCfk", dr, True, 1)
        End If
        t = New TreeNode(Trim(dr.Item("fldName")), 1, 1)
        ' The record key is kept in Tag, and del_Cfk, refr_gr and add_gr query by it.
        t.Tag = dr.Item("fldKodCfk")
        t1.Nodes.Add(t)
        trv1.SelectedNode = t
        trv1.Select()
    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        add_Cfk()
    End Sub

    ''' <summary>
    ''' Top-level nodes are skipped because only their children stand for tblCfk records. After the
    ''' s5 confirmation, a record with groups needs a second confirmation (s6) and is removed
    ''' child-first: parameters, then groups, then the record itself.
    ''' </summary>
    Private Sub del_Cfk()
        If trv1.SelectedNode Is Nothing Then Return
        If trv1.SelectedNode.Parent Is Nothing Then Return
        If MsgShow(Me, s5, 1, s2) Then
            ' A non-empty result from tblCommand1 is taken to mean that at least one group
            ' references this record; single quotes in the key are doubled for the SQL literal.
            If tblCommand1("select * from tblImportGr where fldKodCfk='" + Replace(Convert.ToString(trv1.SelectedNode.Tag), "'", "''") + "' ") <> "" Then
                If MsgShow(Me, s6, 1, s2) Then
                    ' Parameters are reached through a join on their group, so they have to be
                    ' deleted while the groups still exist.
                    tblCommand("DELETE tblImportPar.* FROM tblImportPar INNER JOIN tblImportGr ON tblImportPar.fldKodGr = tblImportGr.fldKodGr WHERE tblImportGr.fldKodCfk='" + Replace(Convert.ToString(trv1.SelectedNode.Tag), "'", "''") + "' ")
                    tblCommand("delete from tblImportGr where fldKodCfk='" + Replace(Convert.ToString(trv1.SelectedNode.Tag), "'", "''") + "' ")
                    tblCommand("delete from tblCfk where fldKodCfk='" + Replace(Convert.ToString(trv1.SelectedNode.Tag), "'", "''") + "' ")
                    trv1.SelectedNode.Remove()
                    trv1.Select()
                End If
            Else
                tblCommand("delete from tblCfk where fldKodCfk='" + Replace(Convert.ToString(trv1.SelectedNode.Tag), "'", "''") + "' ")
                trv1.SelectedNode.Remove()
                trv1.Select()
            End If
        End If
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        del_Cfk()
    End Sub

    ''' <summary>
    ''' Rebuilds trv2, iml2 and lsv1 for the trv1 node that is selected, which must not be Nothing,
    ''' and resets the group editors when the record has no groups.
    ''' </summary>
    Private Sub refr_gr()
        Try
            ds1.Tables("tblImportGr").Rows.Clear()
        Catch ex As Exception

        End Try
        trv2.Nodes.Clear()
        iml2.Images.Clear()
        lsv1.Items.Clear()

        If TypeOfVersion = "0" Then
            da2.SelectCommand.CommandText = "select * from tblImportGr where fldKodCfk='" + Replace(Convert.ToString(trv1.SelectedNode.Tag), "'", "''") + "'"
            da2.Fill(ds1, "tblImportGr")
        End If

        If ds1.Tables("tblImportGr").Rows.Count > 0 Then
            add_nodes()
        Else
            t_nameGr.Text = EmptyString
            t_Gr.Text = EmptyString
            ckProg.Checked = False
            t_ColumnGr.Text = 0

        End If

        ' With exactly one top-level group, a placeholder child is added, the tree is expanded and
        ' collapsed, and the placeholder is removed. The tree stays hidden so the placeholder
        ' never shows.
        If trv2.Nodes.Count = 1 Then
            trv2.Hide()
            Dim tmpNode As New TreeNode("-")
            trv2.Nodes(0).Nodes.Add(tmpNode)
            trv2.ExpandAll()
            trv2.CollapseAll()
            tmpNode.Remove()
            trv2.Show()
        End If
    End Sub

    ''' <summary>
    ''' Adds a new top-level group for the selected tblCfk record, storing the picture from pp1 as
    ''' its icon, and appends and selects its node at the end of trv2.
    ''' </summary>
    Private Sub add_gr()
        If trv1.SelectedNode Is Nothing Then Return
        If trv1.SelectedNode.Parent Is Nothing Then Return
        Try
            ds1.Tables("tblImportGr").Rows.Clear()
        Catch ex As Exception

        End Try
        Dim dr As DataRow = ds1.Tables("tblImportGr").NewRow
        add_tmp(dr, "fldKodGr")
        dr.Item("fldKodCfk") = trv1.SelectedNode.Tag
        ' "xxx" marks a group with no parent; add_nodes starts from this value and MenuItem3_Click
        ' restores it.
        dr.Item("fldKodGr1") = "xxx"
        dr.Item("fldNameGr") = t_nameGr.Text
        dr.Item("fldPgr") = ckProg.Checked
        dr.Item("fldOperator") = user_fio
        dr.Item("fldGr") = t_Gr.Text
        Try
            dr.Item("fldColumnGr") = Math.Ceiling(CDbl(t_ColumnGr.Text))
        Catch ex As Exception
            dr.Item("fldColumnGr") = 0
        End Try

        'Define Temp File

        Dim myTempFile As String = System.IO.Path.GetTempFileName

        pp1.Image.Save(myTempFile)

        'Now ready to convert to byte

        Dim myfile() As Byte
        ' The buffer holds at least 1501 bytes (indices 0 to 1500) and grows to fit the saved image.
        ' The whole buffer, trailing zeros included, is stored in fldIcoGr.
        ReDim myfile(Math.Max(1500, CInt(New System.IO.FileInfo(myTempFile).Length) - 1))

        'Open Created Temp File to Bytearray

        Dim fs As New System.IO.FileStream(myTempFile, IO.FileMode.OpenOrCreate, IO.FileAccess.Read)
        Try
            ' For example, a 600-byte file fills indices 0 to 599 of the 1501-byte buffer and
            ' leaves the other 901 bytes zero, while a 3000-byte file gets a 3000-byte buffer.
            fs.Read(myfile, 0, CType(fs.Length, Integer))
            dr.Item("fldIcoGr") = myfile

            iml2.Images.Add(Bitmap.FromStream(New MemoryStream(myfile)))
        Finally
            fs.Close()
            ' The Finally block deletes the temp file even if reading or decoding fails.
            System.IO.File.Delete(myTempFile)
        End Try
        tt = New TreeNode(dr.Item("fldNameGr"), iml2.Images.Count - 1, iml2.Images.Count - 1)

        tt.Tag = dr.Item("fldKodGr")

        add_Row(ds1, dr, "tblImportGr", "fldKodGr")

        If TypeOfVersion = "0" Then
            update_table(ds1, da2, "tblImportGr", "fldKodGr", dr, True, 1)
        End If

        trv2.Nodes.Add(tt)
        trv2.SelectedNode = trv2.Nodes(trv2.GetNodeCount(False) - 1)
        trv2.Select()
    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        add_gr()
    End Sub

    ''' <summary>
    ''' Starts the recursive build at the top level, where the parent code is "xxx".
    ''' </summary>
    Private Sub add_nodes()
        add_compl(Nothing, "xxx")
    End Sub
    ''' <summary>
    ''' Builds trv2 depth-first. It selects the loaded groups whose parent code equals fexp and that
    ''' belong to the selected tblCfk record, ordered by fldNameGr. For each group it adds the icon
    ''' to iml2, builds the node, fills its children recursively, then attaches it to t, or to trv2
    ''' when t is Nothing. Parent codes must form a tree, because a cycle would recurse without end.
    ''' </summary>
    Private Sub add_compl(ByRef t As TreeNode, ByVal fexp As String)
        Dim arr1() As DataRow
        Dim fexp1 As String
        Dim sort = "fldNameGr"
        Dim i As Integer
        Dim ico_arr() As Byte
        ReDim ico_arr(1500)
        fexp1 = "fldKodGr1 = '" + Trim(fexp) + "' and fldKodCfk='" + trv1.SelectedNode.Tag + "' "


        arr1 = ds1.Tables("tblImportGr").Select(fexp1, sort, DataViewRowState.CurrentRows)

        If arr1.Length > 0 Then
            Dim imstr As MemoryStream

            For i = 0 To arr1.Length - 1
                ' Each stored icon is decoded in turn, so each node's image index is the iml2
                ' count right after its own icon is added.
                ico_arr = arr1(i).Item("fldIcoGr")

                imstr = New MemoryStream(ico_arr)

                iml2.Images.Add(Bitmap.FromStream(imstr))

                Dim fexp_ As String
                fexp_ = Trim(arr1(i).Item("fldNameGr"))

                Dim tt As New TreeNode(fexp_, iml2.Images.Count - 1, iml2.Images.Count - 1)

                tt.Tag = arr1(i).Item("fldKodGr")

                ' Children are attached to tt before tt joins the tree, so each level stays in
                ' fldNameGr order.
                add_compl(tt, arr1(i).Item("fldKodGr"))

                If t Is Nothing Then
                    trv2.Nodes.Add(tt)
                Else
                    t.Nodes.Add(tt)
                End If


            Next
        End If
    End Sub

    Private Sub trv2_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trv2.AfterSelect
        refr_grtext()
    End Sub

    ''' <summary>
    ''' Refreshes the editors from the database row of the selected group. A group whose row is no
    ''' longer found loses its node. The editors are cleared when nothing is selected, and the
    ''' parameter list is reloaded in every case.
    ''' </summary>
    Private Sub refr_grtext()
        If trv2.SelectedNode IsNot Nothing Then
            Try
                ds1.Tables("tblImportGr").Rows.Clear()
            Catch ex As Exception

            End Try

            Dim i As Integer = 0
            If TypeOfVersion = "0" Then
                da2.SelectCommand.CommandText = "select * from tblImportGr where fldKodGr='" + Replace(Convert.ToString(trv2.SelectedNode.Tag), "'", "''") + "'"
                da2.Fill(ds1, "tblImportGr")
            End If

            If ds1.Tables("tblImportGr").Rows.Count > 0 Then
                Dim dr = ds1.Tables("tblImportGr").Rows(0)
                t_nameGr.Text = loadText(dr, "fldNameGr")
                t_Gr.Text = loadText(dr, "fldGr")
                ckProg.Checked = dr.Item("fldPgr")
                t_ColumnGr.Text = loadText(dr, "fldColumnGr"
                                           )
            Else
                trv2.SelectedNode.Remove()
                trv2.Select()
            End If
        Else
            t_nameGr.Text = EmptyString
            t_Gr.Text = EmptyString
            ckProg.Checked = False
            t_ColumnGr.Text = 0
        End If
        fill_lsv()
    End Sub

    ''' <summary>
    ''' Only groups without child nodes can be deleted; otherwise message s8 is shown. A group that
    ''' has parameters needs the s7 confirmation, and its parameters are deleted before the group.
    ''' </summary>
    Private Sub del_gr()
        If trv2.SelectedNode Is Nothing Then Return

        If trv2.SelectedNode.GetNodeCount(True) = 0 Then

            If MsgShow(Me, s5, 1, s2) Then
                If tblCommand1("select * from tblImportPar where fldKodGr='" + Replace(Convert.ToString(trv2.SelectedNode.Tag), "'", "''") + "' ") <> "" Then
                    If MsgShow(Me, s7, 1, s2) Then
                        tblCommand("delete from tblImportPar where fldKodGr='" + Replace(Convert.ToString(trv2.SelectedNode.Tag), "'", "''") + "' ")
                        tblCommand("delete from tblImportGr where fldKodGr='" + Replace(Convert.ToString(trv2.SelectedNode.Tag), "'", "''") + "' ")
                        lsv1.Items.Clear()
                        trv2.SelectedNode.Remove()
                        trv2.Select()
                    End If
                Else
                    tblCommand("delete from tblImportGr where fldKodGr='" + Replace(Convert.ToString(trv2.SelectedNode.Tag), "'", "''") + "' ")
                    trv2.SelectedNode.Remove()
                    trv2.Select()


                End If
            End If
        Else

            MsgShow(Me, s8, 0, s2)
        End If

    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        del_gr()
    End Sub

    ''' <summary>
    ''' Lets the user pick a new icon in frmIcon and writes it to both the database row and iml2.
    ''' enable_select is reset before any exit, so a value left over from an earlier call cannot
    ''' trigger a save.
    ''' </summary>
    Private Sub change_Ico()
        enable_select = False
        If trv2.SelectedNode Is Nothing Then Return
        Me.Cursor = Cursors.WaitCursor

        Try
            ds1.Tables("tblImportGr").Rows.Clear()
        Catch ex As Exception

        End Try

        Dim i As Integer = 0
        If TypeOfVersion = "0" Then
            da2.SelectCommand.CommandText = "select * from tblImportGr where fldKodGr='" + Replace(Convert.ToString(trv2.SelectedNode.Tag), "'", "''") + "'"
            da2.Fill(ds1, "tblImportGr")
        End If

        If ds1.Tables("tblImportGr").Rows.Count >
        0 Then

            Dim dr = ds1.Tables("tblImportGr").Rows(0)

            Using frm1 As New frmIcon
                frm1.ShowDialog(Me)
            End Using

            ' Only when enable_select is True after the dialog closes is selected_image saved.
            If enable_select Then
                ' The node's existing image index is reused, so the iml2 entry is replaced in
                ' place and no node needs its index changed.
                Dim imagen As Integer = trv2.SelectedNode.ImageIndex

                'Define Temp File
                Dim myTempFile As String = System.IO.Path.GetTempFileName

                ' The icon is written in Icon format, whereas add_gr saves pp1.Image with the
                ' single-argument Save.
                selected_image.Save(myTempFile, System.Drawing.Imaging.ImageFormat.Icon)

                'Now ready to convert to byte
                Dim fs As New System.IO.FileStream(myTempFile, IO.FileMode.OpenOrCreate, IO.FileAccess.Read)
                Dim myfile() As Byte
                ' Same 1501-byte minimum as in add_gr, grown when the icon file is longer.
                ReDim myfile(Math.Max(1500, CInt(fs.Length) - 1))

                'Open Created Temp File to Bytearray
                fs.Read(myfile, 0, CType(fs.Length, Integer))
                dr.Item("fldIcoGr") = myfile
                fs.Close()
                System.IO.File.Delete(myTempFile)

                Dim ms As New MemoryStream(myfile)
                iml2.Images.Item(imagen) = Bitmap.FromStream(ms)

                If TypeOfVersion = "0" Then
                    update_table(ds1, da2, "tblImportGr", "fldKodGr", dr, True, 1)
                End If
            End If
            enable_select = False
            trv2.Select()
        Else
            ' As in refr_grtext, a group whose row has vanished loses its node.
            trv2.SelectedNode.Remove()
            trv2.Select()
        End If
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        change_Ico()
    End Sub

    ''' <summary>
    ''' Marks the selected group as the one to move; item_move then places it under another node.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        If trv2.SelectedNode Is Nothing Then Return
        t_drop = trv2.SelectedNode

    End Sub

    ''' <summary>
    ''' Moves the marked group under the selected node and stores the new parent code in fldKodGr1.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles item_move.Click
        If t_drop Is Nothing Then Return
        If trv2.SelectedNode Is Nothing Then Return
        Dim n As TreeNode = trv2.SelectedNode
        ' Walking up from the target cancels the move when the target is the marked node itself or
        ' one of its descendants, because such a move would detach the subtree from the tree.
        Do While n IsNot Nothing
            If n Is t_drop Then Return
            n = n.Parent
        Loop


        t_drop.Remove()
        trv2.SelectedNode.Nodes.Add(t_drop)

        Try
            ds1.Tables("tblImportGr").Rows.Clear()
        Catch ex As Exception

        End Try

        If TypeOfVersion = "0" Then
            da2.SelectCommand.CommandText = "select * from tblImportGr where fldKodGr='" + Replace(Convert.ToString(t_drop.Tag), "'", "''") + "'"
            da2.Fill(ds1, "tblImportGr")
        End If

        If ds1.Tables("tblImportGr").Rows.Count >
        0 Then
            Dim dr = ds1.Tables("tblImportGr").Rows(0)

            dr.Item("fldKodGr1") = trv2.SelectedNode.Tag
            If TypeOfVersion = "0" Then
                update_table(ds1, da2, "tblImportGr", "fldKodGr", dr, True, 1)
            End If
        End If
        ' The mark is cleared after each attempt that gets past the two checks, so a later move
        ' needs a new mark.
        t_drop = Nothing
    End Sub

    ''' <summary>
    ''' Turns the selected group into a top-level group, in the tree and in the database, by setting
    ''' its parent code back to "xxx".
    ''' </summary>
    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles item_remove.Click
        If trv2.SelectedNode Is Nothing Then Return
        t_drop = trv2.SelectedNode

        t_drop.Remove()
        trv2.Nodes.Add(t_drop)

        Try
            ds1.Tables("tblImportGr").Rows.Clear()
        Catch ex As Exception

        End Try

        If TypeOfVersion = "0" Then
            da2.SelectCommand.CommandText = "select * from tblImportGr where fldKodGr='" + Replace(Convert.ToString(t_drop.Tag), "'", "''") + "'"
            da2.Fill(ds1, "tblImportGr")
        End If

        If ds1.Tables("tblImportGr").Rows.Count >
        0 Then
            Dim dr = ds1.Tables("tblImportGr").Rows(0)

            dr.Item("fldKodGr1") = "xxx"
            If TypeOfVersion = "0" Then
                update_table(ds1, da2, "tblImportGr", "fldKodGr", dr, True, 1)
            End If
        End If
        t_drop = Nothing
    End Sub

    ''' <summary>
    ''' Fills lsv1 with one 14-column item per parameter of the selected group. The s array is
    ''' reused for every row, and fldTip serves as both the type label and the item's image index.
    ''' </summary>
    Private Sub fill_lsv()
        Dim dr As DataRow
        Dim s(13) As String


        If trv2.SelectedNode Is Nothing Then Return
        lsv1.Items.Clear()
        Try
            ds1.Tables("tblImportPar").Rows.Clear()
        Catch ex As Exception

        End Try
        Dim kod_gr As String = trv2.SelectedNode.Tag

        If TypeOfVersion = "0" Then
            da3.SelectCommand.CommandText = "SELECT * FROM tblImportPar WHERE fldKodGr='" + Replace(kod_gr, "'", "''") + "' "
            da3.Fill(ds1, "tblImportPar")
        End If

        For Each dr In ds1.Tables("tblImportPar").Rows
            ' s is carried over from row to row, so an fldTip outside 1 to 11 keeps the previous
            ' row's label, or Nothing on the first row.
            add_z(s(0), dr.Item("fldTip"))
            s(1) = loadTextSpace(dr, "fldPar")
            s(2) = loadInt(dr, "fldColumnPar")
            s(3) = loadTextSpace(dr, "fldDefault")
            s(4) = loadTextSpace(dr, "fldRazd")
            s(5) = loadInt(dr, "fldColumn")
            ' An fldT of "0" is shown as "False", and any other value as "True".
            If dr.Item("fldT") = "0" Then
                s(6) = "False"
            Else
                s(6) = "True"
            End If
            s(7) = loadTextSpace(dr, "fldK")
            s(8) = loadTextSpace(dr, "fldAdd")
            s(9) = loadInt(dr, "fldAddColumn")
            s(10) = dr.Item("fldT1").ToString
            s(11) = loadTextSpace(dr, "fldRemove")
            s(12) = dr.Item("fldDT").ToString
            s(13) = dr.Item("fldEndString").ToString
            itm = New ListViewItem(s, CInt(dr.Item("fldTip")))
            itm.Tag = dr.Item("fldKodPar")
            lsv1.Items.Add(itm)
        Next
    End Sub

    ''' <summary>
    ''' Maps a trimmed type code from "1" to "11" onto the matching scb label, so " 3 " gives scb3;
    ''' any other code leaves s unchanged.
    ''' </summary>
    Private Sub add_z(ByRef s As String, ByVal s1 As String)

        s1 = s1.Trim
        If s1 = "1" Then
            s = scb1
        ElseIf s1 = "2" Then
            s = scb2
        ElseIf s1 = "3" Then
            s = scb3
        ElseIf s1 = "4" Then
            s = scb4
        ElseIf s1 = "5" Then
            s = scb5
        ElseIf s1 = "6" Then
            s = scb6
        ElseIf s1 = "7" Then
            s = scb7
        ElseIf s1 = "8" Then
            s = scb8
        ElseIf s1 = "9" Then
            s = scb9
        ElseIf s1 = "10" Then
            s = scb10
        ElseIf s1 = "11" Then
            s = scb11
        End If

    End Sub
    
End Class
