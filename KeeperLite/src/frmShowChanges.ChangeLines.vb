Option Strict Off
Option Explicit On

Partial Public Class frmShowChanges

    ' Строка раздела Changes имеет вид "Раздел = dd.MM.yyyy HH:mm:ss текст" (add_S, add_x программы
    ' сканирования); в список попадают строки с датой в периоде d1..d2.
    Private Function date_change(ByVal v As String, ByRef d As DateTime) As Boolean
        ' The timestamp pattern is 19 characters long, so a shorter value cannot hold one.
        If v.Length < 19 Then Return False
        ' Parses only the leading timestamp, and the invariant culture keeps the dots and colons
        ' literal.
        Return DateTime.TryParseExact(v.Substring(0, 19), "dd.MM.yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d)
    End Function

    Private Sub fill(ByVal s_1 As String, ByVal d1 As Date, ByVal d2 As Date, ByVal Fn As String)
        ' Header lines (begin_section True) and lines of other sections are not listed.
        If begin_section Or Name_Section <> c_Sect Then Exit Sub
        set_par1(s_1)
        If Not date_change(Value_Par, dx) Then Exit Sub
        ' Both ends are inclusive and only dates are compared.
        If dx.Date < d1.Date Or dx.Date > d2.Date Then Exit Sub
        s(0) = dx.ToShortDateString
        s(1) = dx.ToLongTimeString
        s(2) = IO.Path.GetFileNameWithoutExtension(Fn)
        ' Substring(19) drops the timestamp that was already parsed and keeps the change text.
        s(3) = Name_Par.Trim & " : " & Value_Par.Substring(19).Trim
        itm1 = New ListViewItem(s, kod_P)
        lsw1.Items.Add(itm1)
    End Sub

    ' Очистка журнала: из раздела Changes файлов конфигурации удаляются строки периода c_dx1..c_dx2.
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim d1, d2 As Date
        Dim s_1, Fn As String
        Dim Ln As Integer
        If c_dx1.Checked Then d1 = c_dx1.Value.Date Else d1 = d_Def
        d2 = c_dx2.Value.Date
        If Not System.IO.Directory.Exists(Cfk_dir) Then
            MsgBox(Me.s6, MsgBoxStyle.Exclamation, Me.s7)
            Exit Sub
        End If
        ' If the user declines the confirmation, every file is left untouched.
        If Not MsgShow(Me, s8 + IIf(c_dx1.Checked, d1.ToShortDateString, " ") + " - " + d2.ToShortDateString, 1, s7) Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        For Each Fn In System.IO.Directory.GetFiles(Cfk_dir, "*" + r)
            Ln = Fn.LastIndexOf(IO.Path.DirectorySeparatorChar)
            If (n_Comp.Trim = "") Or (Fn.Substring(Ln + 1, Fn.Length - Ln - r.Length - 1)).ToUpper = n_Comp.Trim.ToUpper Then
                begin_section = False
                Name_Section = ""
                ' Kept lines go to a sibling file with .tmp appended, which then replaces the
                ' original.
                F = New IO.FileInfo(Fn + ".tmp")
                Sr = New IO.StreamReader(Fn)
                Sw = New IO.StreamWriter(F.FullName, False)
                While Sr.Peek > -1
                    s_1 = Sr.ReadLine
                    ' section runs before the test, so a header line sets begin_section and is
                    ' always kept.
                    section(s_1.Trim)
                    If Not begin_section And Name_Section = c_Sect And s_1.Trim <> "" Then
                        set_par1(s_1.Trim)
                        ' Dated lines inside the inclusive period are dropped by skipping
                        ' WriteLine; lines without a timestamp stay.
                        If date_change(Value_Par, dx) AndAlso dx.Date >= d1 AndAlso dx.Date <= d2 Then Continue While
                    End If
                    Sw.WriteLine(s_1)
                End While
                ' Both streams are closed before the copy, so the temporary file is complete and
                ' the original can be overwritten.
                Sr.Close()
                Sw.Close()
                System.IO.File.Copy(F.FullName, Fn, True)
                F.Delete()
            End If
        Next
        Me.Cursor = Cursors.Default
        ' Rebuilds the list with the viewing period, not the period that was cleared.
        Button1_Click(Button1, e)
    End Sub
End Class
