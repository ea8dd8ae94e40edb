' A form that lists configuration changes for a chosen date range, read from the change files in
' the Cfk_dir folder. The constructor calls init_comp, which swaps the Russian captions for
' English ones when Lang is "2", builds the list columns and loads today's changes through
' add_changes. add_changes goes through each file ending in r, keeps files whose name matches
' n_Comp and whose first line contains ProgID, and passes every later non-empty line to section
' and then fill. The parsing fields begin_section and Name_Section carry state from section into
' the same line's handling. The period buttons only move the dates chosen in frmPeriod into the
' date pickers, and Button1 reloads the list for the chosen range.
Partial Public Class frmShowChanges

    ''' <summary>
    ''' Sorts list items by the text of one subitem column, which defaults to column 0.
    ''' </summary>
    Public Class ListViewItemComparer
            Implements IComparer
            Public col As Integer
            Public Sub New()
                col = 0
            End Sub

            Public Sub New(ByVal column As Integer)
                col = column
            End Sub

            Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare
                ' String.Compare compares the text by culture and by case, so a date column sorts
                ' by its characters rather than by date. An item with fewer subitems than col
                ' makes the indexer throw.
                Return [String].Compare(CType(x, ListViewItem).SubItems(col).Text, CType(y, ListViewItem).SubItems(col).Text)
            End Function 'IComparer.Compare
    End Class 'ListViewItemComparer

    Private iml2 As System.Windows.Forms.ImageList
    Public F2 As System.IO.FileInfo
    Public F As System.IO.FileInfo
    Dim Sr As System.IO.StreamReader
    Dim Sw As System.IO.StreamWriter
    Dim s1 As String = "Период изменений : "
    Dim s2 As String = "Дата"
    Dim s3 As String = "Время"
    Dim s4 As String = "Компьютер"
    Dim s5 As String = "Изменения"
    Dim s6 As String = "Папка файлов конфигураций не найдена."
    Dim s7 As String = "Внимание ..."
    ''' <summary>
    ''' vbCr breaks the confirmation prompt onto a second line, after which the period is appended.
    ''' </summary>
    Dim s8 As String = "Вы действительно хотите удалить изменения" + _
                 vbCr + "конфигурации за период : "

    Dim s9 As String = "Изменения конфигурации"

    ''' <summary>
    ''' Per-line parsing state. section resets begin_section on every call, so it stays true only
    ''' while the current line is a section header.
    ''' </summary>
    Dim begin_section As Boolean = False
    Dim Name_Section As String = ""
    Dim Name_Par As String = ""
    Dim Value_Par As String = ""
    Dim kod_P As Integer = 0
    Dim dx, dxt As DateTime
    Dim s(3) As String
    Dim itm1 As ListViewItem

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        init_comp()

        ' Button2's Click is wired here with AddHandler instead of a Handles clause, so it must
        ' not also get a Handles clause or the handler would run twice.
        AddHandler Button2.Click, AddressOf Button2_Click
    End Sub

#Region " Определение функций "

    Private Sub init_comp()
        If Lang = "2" Then
            Me.Text = "Changes in configuration"
            s1 = "The period of changes : "
            s2 = "Date"
            s3 = "Time"
            s4 = "Computer"
            s5 = "Changes"
            s6 = "The folder of files of configurations is not found."
            s7 = "Attention ..."
            s8 = "You really wish to delete changes" + vbCr + " configurations for the period : "

            s9 = "Changes of configuration"

            Me.GroupBox2.Text = " Period of messages "
            Me.GroupBox4.Text = " Period of clearing "

            ToolTip1.ToolTipTitle = "Purpose of the button"
            ToolTip1.SetToolTip(Button7, "Choice of the period")
            ToolTip1.SetToolTip(Button8, "Choice of the period")
            ToolTip1.SetToolTip(Button9, "Help")
            ToolTip1.SetToolTip(Button1, "To refresh the list")
            ToolTip1.SetToolTip(Button2, "To clear journal")


            Label1.Text = "First date"
            Label2.Text = "End date"
            Label5.Text = "First date"
            Label4.Text = "End date"
            Me.Button9.Text = "Helpmate"
        End If
        Me.Text = s9 + " " + n_Comp.Trim
        Me.iml2 = New System.Windows.Forms.ImageList
        ' The image indexes follow the order of this list, from p1 as 0 to p4 as 3.
        Me.iml2.Images.Add(Me.p1.Image)
        Me.iml2.Images.Add(Me.p2.Image)
        Me.iml2.Images.Add(Me.p3.Image)
        Me.iml2.Images.Add(Me.p4.Image)

        set_perN(d_X1, d_X2)
        lsw1.SmallImageList = Me.iml2

        lsw1.View = System.Windows.Forms.View.Details



        ' When the start picker is unchecked, a blank stands in for the start date, so the label
        ' reads as an open-ended period.
        Me.Label3.Text = s1 + IIf(d_X1.Checked, d_X1.Value.ToShortDateString, " ") + " - " + d_X2.Value.ToShortDateString

        lsw1.Columns.Add(s2, 80, HorizontalAlignment.Center)
        lsw1.Columns.Add(s3, 65, HorizontalAlignment.Center)
        lsw1.Columns.Add(s4, 120, HorizontalAlignment.Center)
        lsw1.Columns.Add(s5, 900, HorizontalAlignment.Left)

        SetHeader(Me, lsw1)

        ' The first load covers only today, whatever range the pickers show.
        add_changes(Today, Today)
    End Sub

    Private Sub add_changes(ByVal d1 As Date, ByVal d2 As Date)
        Dim s_1 As String
        Dim Fn As String
        Dim Ln As Integer
        Dim Sr As IO.StreamReader
        Dim ex As Exception

        Try
            If System.IO.Directory.Exists(Cfk_dir) Then
                Me.Cursor = Cursors.WaitCursor
                ' The sorter is removed so that items are not re-sorted on every insert; a column
                ' click installs a new one.
                lsw1.ListViewItemSorter = Nothing
                ' The list is hidden while it is refilled and is shown again on both the success
                ' path and the error path.
                lsw1.Hide()
                lsw1.Items.Clear()
                For Each Fn In System.IO.Directory.GetFiles(Cfk_dir, "*" + r)
                    Ln = Fn.LastIndexOf(IO.Path.DirectorySeparatorChar)

                    ' Takes the file name between the last separator and the r suffix. For
                    ' example, a path ending in "\PC1" followed by r yields "PC1", which is then
                    ' compared to n_Comp without regard to case. An empty n_Comp accepts every
                    ' file.
                    If (n_Comp.Trim = "") Or (Fn.Substring(Ln + 1, Fn.Length - Ln - r.Length - 1)).ToUpper = n_Comp.Trim.ToUpper Then

                        If System.IO.File.Exists(Fn) Then

                            ' Resets the section state so that nothing carries over from the
                            ' previous file.
                            begin_section = False

                            F2 = New IO.FileInfo(Fn)
                            Sr = F2.OpenText
                            s_1 = Sr.ReadLine

                            ' Files whose first line lacks ProgID, or that are empty, are skipped
                            ' without reading further.
                            If s_1 IsNot Nothing AndAlso s_1.ToUpper.IndexOf(ProgID.ToUpper) >= 0 Then
                                While Sr.Peek > -1
                                    s_1 = Sr.ReadLine.Trim
                                    If s_1 <> "" Then
                                        section(s_1)
                                        ' A failure in fill drops only that line, so the rest of
                                        ' the file is still read.
                                        Try
                                            fill(s_1, d1, d2, Fn)
                                        Catch ex
                                        End Try
                                    End If
                                End While
                            End If
                            Sr.Close()
                        End If
                    End If

                Next
                lsw1.Show()
                Me.Cursor = Cursors.Default
            Else
                MsgBox(Me.s6, MsgBoxStyle.Exclamation, Me.s7)
            End If

        Catch ex
            ' Restores the list and cursor that the success path would have restored, then reports
            ' the error.
            lsw1.Show()
            Me.Cursor = Cursors.Default
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, Me.s7)
        End Try
    End Sub

    Private Sub section(ByVal s1 As String)
        Dim s_0 As String
        Dim i As Integer

        begin_section = False
        s_0 = c_Sect
        ' A header naming c_Sect sets Name_Section to c_Sect. Any other line that contains add_S1,
        ' add_S2 and add_B is still treated as a header, but with an empty Name_Section.
        i = s1.IndexOf(add_S1 + s_0 + add_S2)
        If i >= 0 And s1.IndexOf(add_B) >= 0 Then
            begin_section = True
            Name_Section = s_0
        ElseIf s1.IndexOf(add_S1) >= 0 And s1.IndexOf(add_S2) >= 0 And s1.IndexOf(add_B) >= 0 Then
            begin_section = True
            Name_Section = ""
        Else
            begin_section = False
        End If
    End Sub

    Private Sub set_par1(ByVal s As String)
        Dim i As Integer
        ' Searches for the upper-cased separator, so the text before it becomes the name and the
        ' trimmed text after it the value. If the separator is absent, both are cleared.
        i = s.IndexOf(add_S.ToUpper)
        If i >= 0 Then
            Name_Par = s.Substring(0, i)
            Value_Par = s.Substring(i + add_S.Length).Trim
        Else
            Name_Par = ""
            Value_Par = ""
        End If
    End Sub
#End Region

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim d1 As DateTime
        Try
            If Not (d_X1.Checked) Then
                ' With no start date chosen, d_Def serves as the lower bound.
                d1 = d_Def
            Else
                ' Converting through the short date string drops the time of day, so the range
                ' starts at midnight.
                d1 = d_X1.Value.ToShortDateString
            End If
            Me.Label3.Text = s1 + IIf(d_X1.Checked, d_X1.Value.ToShortDateString, " ") + " - " + d_X2.Value.ToShortDateString
            add_changes(d1, d_X2.Value.ToShortDateString)

        Catch ex As Exception
        End Try
    End Sub

    Private Sub lsw1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsw1.ColumnClick
        ' Set the ListViewItemSorter property to a new comparer 
        ' object. Setting this property immediately sorts the 
        ' ListView using the comparer object.
        lsw1.ListViewItemSorter = New MListViewItemComparer(e.Column)
        ' Passes the clicked column and the list to Mset_header.
        Mset_header(e.Column, sender)

    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' EnablePeriod is reset before and after the dialog, so only a confirmation made in this
        ' dialog copies d_x1Per and d_x2Per.
        EnablePeriod = False
        Dim f As New frmPeriod
        f.ShowDialog(Me)
        If EnablePeriod Then
            d_X1.Value = d_x1Per
            d_X1.Checked = True
            ' The pickers only change here; the list is reloaded when Button1 is clicked.
            d_X2.Text = d_x2Per
        End If
        EnablePeriod = False
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        EnablePeriod = False
        Dim f As New frmPeriod
        f.ShowDialog(Me)
        If EnablePeriod Then
            ' Fills the clearing-period pickers instead of the display ones.
            c_dx1.Value = d_x1Per
            c_dx1.Checked = True
            c_dx2.Value = d_x2Per
        End If
        EnablePeriod = False
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        showHTM("\f4\change.htm")
    End Sub

    Private Sub frmShowChanges_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Passes the form and its list to SaveLsv as the form closes.
        SaveLsv(Me, Me.lsw1)
    End Sub
End Class
