' Scans the text files of one directory for lines that match event rules kept in database tables,
' and lists every hit with its rule name, file name, value and icon. The constructor fills the
' combo with the configurations from tblCfkEvent and keeps their codes in arrCfk at the same
' indexes. It then reselects the last saved choice. Button1_Click looks up the selected
' configuration, reads each file whose extension it names, and fetches the rules of a section
' whenever a section header line appears. Closing stores the combo choice and the list layout and
' closes the connection.
Imports System.IO

Public Class frmSeekEvent

    Public Sub New()
        InitializeComponent()
        init_comp()
    End Sub

    ''' <summary>
    ''' Gets one image per listed hit, not one per rule, so it grows with every match until the form
    ''' closes.
    ''' </summary>
    Dim iml1 As ImageList
    ''' <summary>
    ''' Column captions in the grid; init_comp replaces all three with English text when Lang is
    ''' "2".
    ''' </summary>
    Dim s1 As String = "Название"
    Dim s2 As String = "Файл"
    Dim s3 As String = "Значение"
    Dim ds1, ds2 As DataSet
    Dim dr1, dr2 As DataRow
    Dim c1 As OleDb.OleDbConnection
    Dim da1, da2 As OleDb.OleDbDataAdapter
    Dim cb1, cb2 As OleDb.OleDbCommandBuilder
    ''' <summary>
    ''' Parallel to cmb1: entry i holds the fldKodCfkE of the i-th tblCfkEvent row, so
    ''' cmb1.SelectedIndex indexes it directly.
    ''' </summary>
    Dim arrCfk(20000) As String
    Dim Sr As StreamReader
    Dim S_r As String

    Private Sub init_comp()
        If Lang = "2" Then
            s1 = "Name" : s2 = "File" : s3 = "Value"
            Me.Text = "Events/data"
            Label1.Text = "Types of files" : ToolTip1.ToolTipTitle = "Purpose of the button"
            ToolTip1.SetToolTip(Button1, "Refresh")
        End If

        iml1 = New ImageList
        lsv1.SmallImageList = iml1
        lsv1.View = View.Details

        lsv1.Columns.Add(s1, 170, HorizontalAlignment.Left)
        lsv1.Columns.Add(s2, 170, HorizontalAlignment.Left)
        lsv1.Columns.Add(s3, 700, HorizontalAlignment.Left)
        SetHeader(Me, lsv1)

        ' ds1, ds2, c1, da1 and da2 are only created here when TypeOfVersion is "0", and
        ' Button1_Click reuses them.
        ds1 = New DataSet
        If TypeOfVersion = "0" Then
            c1 = New OleDb.OleDbConnection(S_Con)
            da1 = New OleDb.OleDbDataAdapter(" select * from tblCfkEvent ", c1)
            da1.Fill(ds1)
        End If

        ds2 = New DataSet
        If TypeOfVersion = "0" Then
            da2 = New OleDb.OleDbDataAdapter(" select * from tblEvent where fldKodEvent='xxx' ", c1)
            da2.Fill(ds2)
        End If
        ' Whatever the 'xxx' query returned is cleared, so ds2 starts with tblEvent's columns and
        ' no rows until a section header fills it.
        ds2.Tables(0).Rows.Clear()

        cmb1.Enabled = False
        Dim i As Integer = 0
        For Each dr1 In ds1.Tables(0).Rows
            cmb1.Items.Add(dr1("fldName"))
            arrCfk(i) = dr1("fldKodCfkE")
            i += 1
        Next
        Dim flg9 As Boolean = False
        If cmb1.Items.Count > 0 Then
            cmb1.Enabled = True
            ' Restores the choice saved on close by exact item text; an empty setting or a text no
            ' longer in the list falls back to item 0.
            Dim s6 As String = GetSetting(MyName, MySection, name12, "")
            If s6 <> "" Then
                If cmb1.Items.Count > 0 Then
                    For i = 0 To cmb1.Items.Count - 1
                        If cmb1.Items(i) = s6 Then
                            cmb1.SelectedIndex = i
                            flg9 = True
                            Exit For
                        End If
                    Next
                End If
            End If
            If flg9 = False Then cmb1.SelectedIndex = 0
        End If
    End Sub

    Private Sub frmSeekEvent_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Concatenating with "" stores an empty string when nothing is selected.
        SaveSetting(MyName, MySection, name12, "" & cmb1.SelectedItem)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The list is hidden while it is refilled and is shown again after the Try block, even
        ' when an error message was shown.
        lsv1.Hide()
        lsv1.Items.Clear()
        Me.Cursor = Cursors.WaitCursor
        Dim iq1 As Integer = 0
        Dim j As Integer = 0
        Dim s1 As String
        Dim flg2 As Boolean
        Dim ar1(3) As String
        Dim ar11(1500) As Byte
        Try
            If System.IO.Directory.Exists(Cfk_dir) = True Then
                ' The Try swallows the error when ds1 holds no table.
                Try : ds1.Tables(0).Rows.Clear() : Catch : End Try

                If TypeOfVersion = "0" Then
                    ' Re-reads only the selected configuration; every later step uses row 0 of the
                    ' result.
                    da1.SelectCommand.CommandText = " select * from tblCfkEvent where fldKodCfkE=? "
                    da1.SelectCommand.Parameters.Clear()
                    da1.SelectCommand.Parameters.AddWithValue("fldKodCfkE", arrCfk(cmb1.SelectedIndex) & "")
                    da1.Fill(ds1)
                End If
                If ds1.Tables(0).Rows.Count > 0 Then
                    Dim s6 As String
                    ' The first pass only counts matching files so the progress bar gets its
                    ' maximum; with 3 files Maximum is 3 and Value goes 1, 2, 3 in the second
                    ' pass.
                    For Each s6 In System.IO.Directory.GetFiles(Cfk_dir, "*." + ds1.Tables(0).Rows(0)("fldF"))
                        iq1 += 1
                    Next
                    pgb1.Value = 0 : pgb1.Maximum = iq1
                    For Each s6 In System.IO.Directory.GetFiles(Cfk_dir, "*." + ds1.Tables(0).Rows(0)("fldF"))
                        j += 1
                        pgb1.Value = j : pgb1.Refresh()
                        If File.Exists(s6) = True Then
                            ' fldCoding is matched against sccc1 to sccc5; any other value reads
                            ' the file with Encoding.Default.
                            Select Case ds1.Tables(0).Rows(0)("fldCoding")
                                Case sccc1 : Sr = New StreamReader(s6, System.Text.Encoding.Default)
                                Case sccc2 : Sr = New StreamReader(s6, System.Text.Encoding.UTF8)
                                Case sccc3 : Sr = New StreamReader(s6, System.Text.Encoding.UTF7)
                                Case sccc4 : Sr = New StreamReader(s6, System.Text.Encoding.ASCII)
                                Case sccc5 : Sr = New StreamReader(s6, System.Text.Encoding.Unicode)
                                Case Else : Sr = New StreamReader(s6, System.Text.Encoding.Default)
                            End Select
                            ' This is the local s1 declared above, not the column caption field:
                            ' the prefix that marks a section header line.
                            s1 = ds1.Tables(0).Rows(0)("fldRasd1")
                            ' Rules are cleared per file, so lines before the first header in a
                            ' file are never matched.
                            Try : ds2.Tables(0).Rows.Clear() : Catch : End Try
                            While Sr.Peek > (-1)
                                S_r = Sr.ReadLine()
                                S_r = S_r.Trim()
                                If S_r <> "" Then
                                    ' A line that starts with the prefix is a header; the whole
                                    ' trimmed line is the fldGr key, and the previous section's
                                    ' rules are dropped before the new ones load.
                                    If S_r.IndexOf(s1) = 0 Then
                                        Try : ds2.Tables(0).Rows.Clear() : Catch : End Try
                                        If TypeOfVersion = "0" Then
                                            da2.SelectCommand.CommandText = " select * from tblEvent where fldGr=? "
                                            da2.SelectCommand.Parameters.Clear()
                                            da2.SelectCommand.Parameters.AddWithValue("fldGr", S_r)
                                            da2.Fill(ds2)
                                        End If

                                    Else
                                        ' Example: with the line "Temp=42", fldPar "Temp" and
                                        ' fldRazd "=", the value s12 is "42", taken after the
                                        ' first "="; with fldT ">" and fldV "40" the line matches.
                                        For Each dr2 In ds2.Tables(0).Rows
                                            If dr2("fldAct") = True Then
                                                If S_r.IndexOf(dr2("fldPar")) >= 0 AndAlso S_r.IndexOf(dr2("fldRazd")) >= 0 Then
                                                    Dim s12 As String = S_r.Substring(S_r.IndexOf(dr2("fldRazd")) + Len(dr2("fldRazd")))
                                                    flg2 = False
                                                    Dim s11 As String = dr2("fldV")
                                                    Select Case dr2("fldT")
                                                        Case "="
                                                            ' "=" means the value contains fldV, not that it
                                                            ' equals it; unknown operators behave the same way.
                                                            If s12.IndexOf(s11) >= 0 Then flg2 = True
                                                        Case ">"
                                                            ' If either side is not a number, CDbl throws and
                                                            ' flg2 stays False, so the line is silently skipped.
                                                            Try
                                                                Dim x1 As Double = CDbl(s12)
                                                                Dim x2 As Double = CDbl(s11)
                                                                If x1 > x2 Then flg2 = True
                                                            Catch
                                                            End Try
                                                        Case "<"
                                                            Try
                                                                Dim x1 As Double = CDbl(s12)
                                                                Dim x2 As Double = CDbl(s11)
                                                                If x1 < x2 Then flg2 = True
                                                            Catch
                                                            End Try
                                                        Case Else
                                                            If s12.IndexOf(s11) >= 0 Then flg2 = True
                                                    End Select
                                                    If flg2 = True Then
                                                        ar1(0) = dr2("fldName")
                                                        ' Only the file name after the last directory
                                                        ' separator is shown.
                                                        ar1(1) = s6.Substring(s6.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)
                                                        ar1(2) = s12
                                                        ' Each hit decodes the rule's stored image again and
                                                        ' points its item at the newest image index.
                                                        ar11 = dr2("fldImage")
                                                        Dim mstream = New MemoryStream(ar11)
                                                        iml1.Images.Add(Image.FromStream(mstream))
                                                        Dim li1 As New ListViewItem(ar1, iml1.Images.Count - 1)
                                                        lsv1.Items.Add(li1)
                                                    End If
                                                End If
                                            End If
                                        Next
                                    End If
                                End If
                            End While
                            ' On an exception the Catch below closes the current reader instead.
                            Sr.Close()
                        End If
                    Next
                End If

            End If

        Catch e2 As Exception
            If Sr IsNot Nothing Then Sr.Close()
            MsgBox(e2.Message)
        End Try
        pgb1.Value = 0 : lsv1.Show() : Me.Cursor = Cursors.Default
    End Sub

    Private Sub lsv1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsv1.ColumnClick
        ' Sorts by the clicked column with a new comparer on every click.
        lsv1.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, CType(sender, ListView))
    End Sub

    Private Sub frmSeekEvent_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Me.Cursor = Cursors.WaitCursor
        ' Runs before lsv1 is disposed, since it reads the list.
        SaveLsv(Me, lsv1)
        lsv1.Dispose()
        ' Closed only if still open, because the adapters open and close the connection themselves
        ' around each Fill.
        If c1.State = ConnectionState.Open Then c1.Close()
        iml1.Dispose() : ds1.Dispose() : Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        showHTM("\f3\seekev.htm")
    End Sub
End Class
