''' <summary>
''' Runs a LIKE search on the lookup table named by SprT while the form is built, and lists each
''' matching row's SprN value in a one-column details view, keeping its SprK key. Double-clicking a
''' result looks for the top-level SprTrv node with the same tag, stores it in SprIt and closes the
''' form, so callers read SprIt once the form has closed.
''' </summary>
Public Class frmSeekSpr
    Inherits KeeperLite.Parent

    Dim iml1 As New ImageList
    Dim c As OleDb.OleDbConnection
    Dim da As OleDb.OleDbDataAdapter
    Dim cb As OleDb.OleDbCommandBuilder
    Dim ds As New DataSet

    Dim cSQL As SqlClient.SqlConnection
    Dim daSQL As SqlClient.SqlDataAdapter
    Dim cbSQL As SqlClient.SqlCommandBuilder

    Dim s1 As String = "Наименование"

    Sub New()
        InitializeComponent()
        init_comp()
    End Sub

    Private Sub init_comp()

        If Lang = "2" Then
            s1 = "Name"
            Me.Text = "Results of search (Record selection - double click left button mouse)"
        End If

        iml1.Images.Add(pct.Image)
        lsv.SmallImageList = iml1

        lsv.View = View.Details

        lsv.Columns.Add(s1, 400, HorizontalAlignment.Left)


        ' Only one provider branch runs. "0" uses OleDb with S_Con and a positional ? parameter,
        ' and "1" uses SqlClient with S_Con1 and a named parameter. Both fill the same tblSpr
        ' table that the loop below reads.
        If TypeOfVersion = "0" Then
            c = New OleDb.OleDbConnection(S_Con)
            da = New OleDb.OleDbDataAdapter("select * from " & SprT & _
            " where " & SprN & " LIKE ? order by " & SprN, c)
            ' When SprC is True, the pattern matches only values that begin with the trimmed text.
            ' Otherwise it matches the text anywhere: " ab " gives "%ab%", but "ab%" when SprC is
            ' True.
            da.SelectCommand.Parameters.AddWithValue("?", IIf(SprC = True, "", "%") & SprTxtN.Trim & "%")

            cb = New OleDb.OleDbCommandBuilder(da)

            da.Fill(ds, "tblSpr")
        End If

        If TypeOfVersion = "1" Then
            cSQL = New SqlClient.SqlConnection(S_Con1)
            daSQL = New SqlClient.SqlDataAdapter("select * from " & SprT & _
            " where " & SprN & " LIKE @txt order by " & SprN, cSQL)
            daSQL.SelectCommand.Parameters.AddWithValue("@txt", IIf(SprC = True, "", "%") & SprTxtN.Trim & "%")

            cbSQL = New SqlClient.SqlCommandBuilder(daSQL)


            daSQL.Fill(ds, "tblSpr")

        End If

        Dim row As DataRow
        Dim item As ListViewItem
        For Each row In ds.Tables("tblSpr").Rows
            ' Image index 0 is the pct picture added to iml1. The key stored in Tag is what the
            ' double-click handler compares with tree node tags.
            item = New ListViewItem(row(SprN).ToString, 0)
            item.Tag = row(SprK)
            lsv.Items.Add(item)
        Next

        ' The first row is selected and the list focused so the user can act on it straight away.
        ' An empty result leaves nothing selected.
        If lsv.Items.Count > 0 Then
            lsv.Items(0).Selected = True
            lsv.Select()
        End If

    End Sub

    Private Sub lsv_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsv.ColumnClick
        ' Each header click replaces the sorter with one for the clicked column index.
        lsv.ListViewItemSorter = New MListViewItemComparer(CType(e.Column, Integer))
        Mset_header(CType(e.Column, Integer), CType(sender, ListView))
    End Sub

    Private Sub lsv_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsv.DoubleClick
        If lsv.SelectedItems.Count > 0 Then
            Dim S As String = lsv.SelectedItems.Item(0).Tag
            Dim It As TreeNode
            ' Only root-level nodes are searched. If none matches, SprIt keeps its earlier value,
            ' but the form still closes.
            For Each It In SprTrv.Nodes
                If It.Tag = S Then
                    SprIt = It
                    Exit For
                End If
            Next
            Me.Close()
        End If
    End Sub

End Class
