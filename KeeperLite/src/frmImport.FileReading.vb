' Reads an import file either as text in a chosen encoding or, for coding sccc6, row by row from
' the first sheet of an Excel workbook driven through COM, and presents the result in the trv and
' trv1 tree views. decod first counts lines to scale the progress bar, then passes each non-empty
' line to section and fill. section recognises group header lines and loads that group's parsing
' rules from tblImportGr and tblImportPar. fill applies those rules to extract parameter values.
' Records build up in the shared node t, with Arr holding the parameter names already seen; the
' record is handed to prov whenever a new one starts. Finally setup_tree nests the flat top-level
' nodes of trv under their parent groups by matching codes.
Imports System.IO
Imports System.Data.OleDb

Partial Public Class frmImport
    Inherits Parent

    Private Sub decod()
        ' The wait cursor set here is put back at the end of the sub; the label shows the caption
        ' followed by the file name with everything up to the last directory separator cut off.
        Me.Cursor = Cursors.WaitCursor
        pg1.Value = 0
        Label23.Text = s_FileLabel + " - " + s_fN.Substring(s_fN.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1)
        Me.Refresh()

        Dim fileName As String = s_fN

        Dim sr11 As StreamReader = Nothing
        ' For every coding except sccc6 this reader only counts lines into lin_Fil for the
        ' progress bar; the real read reopens the file with an explicit encoding.
        If cur_Coding <> sccc6 Then sr11 = New StreamReader(fileName)

        Dim xlApp As Object = Nothing
        lin_Fil = 0

        Dim str1 As String = ""
        Dim str2 As String = ""

        ' While scanning a sheet, reading stops after 10 consecutive empty rows. The counting pass
        ' judges a row by its first 5 cells, while the reading pass ends a row after 5 consecutive
        ' empty cells.
        Dim max_count_lin As Integer = 10
        Dim max_count_column As Integer = 5
        Dim count_lin As Integer = 0
        Dim count_column As Integer = 0

        Dim fg_set_lin_style As [Boolean] = False
        ' The current culture is saved so it can be restored if the en-US retry below changes it.
        Dim ci_clone As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture

        If cur_Coding = sccc6 Then
            Try
                ' xlApp is typed Object, so every Excel member used below is resolved at run time;
                ' if Excel cannot be created the import is abandoned.
                xlApp = CreateObject("Excel.Application")
            Catch ex As Exception
                xlApp = Nothing
            End Try
            If xlApp Is Nothing Then
                Exit Sub
            End If
            xlApp.Visible = False
            Try

                Try
                    xlApp.WorkBooks.Open(fileName)
                Catch err1 As Exception
                    Try
                        ' The open is retried under the en-US culture; fg_set_lin_style records
                        ' the switch so the culture is put back after reading.
                        Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")

                        fg_set_lin_style = True
                        xlApp.WorkBooks.Open(fileName)
                    Catch err2 As Exception
                        MsgBox((err2).Message)

                    End Try

                End Try

                Try
                    xlApp.Sheets(1).select()

                    Dim t_lin As Integer
                    Dim t_column As Integer

                    Try
                        t_lin = 1
                        Do
                            t_column = 1

                            str2 = ""
                            ' A row's text is the concatenation of its first five cell values; a
                            ' cell that throws on read counts as empty.
                            Do While t_column <= max_count_column

                                Try
                                    str2 = str2 + xlApp.ActiveSheet.Cells(t_lin, t_column).value
                                Catch erp1 As Exception
                                    str2 = str2 + ""
                                    Exit Try
                                End Try
                                t_column = t_column + 1

                            Loop

                            If str2 = "" Then
                                count_lin = count_lin + 1
                            Else
                                count_lin = 0
                            End If
                            ' lin_Fil becomes the number of the last non-empty row: with rows 1 to
                            ' 3 filled and 4 to 13 empty, t_lin is 13 and count_lin is 10, so
                            ' lin_Fil is 3.
                            If count_lin >= max_count_lin Then
                                lin_Fil = t_lin - count_lin
                                Exit Do
                            End If

                            t_lin = t_lin + 1
                        Loop
                    Catch err3 As Exception
                    End Try

                Catch err0 As Exception
                End Try

            Catch errs As Exception

            End Try
        End If

        If cur_Coding <> sccc6 Then

            ' Counts lines by reading to the end; an empty file leaves lin_Fil at 0, which turns
            ' off the progress updates below.
            While sr11.Peek() > -1
                sr11.ReadLine()
                lin_Fil = lin_Fil + 1
            End While
            sr11.Close()
        End If

        pg1.Value = 0


        ' Reopens the file for the real read; sccc1 uses the system default ANSI code page and
        ' sccc5 uses UTF-16 little-endian. With sccc6 Sr is not set here, and each later use of Sr
        ' is guarded by the same coding test.
        Select Case cur_Coding
            Case sccc1
                Sr = New StreamReader(fileName, System.Text.Encoding.Default)
            Case sccc2
                Sr = New StreamReader(fileName, System.Text.Encoding.UTF8)
            Case sccc3
                Sr = New StreamReader(fileName, System.Text.Encoding.UTF7)
            Case sccc4
                Sr = New StreamReader(fileName, System.Text.Encoding.ASCII)
            Case sccc5
                Sr = New StreamReader(fileName, System.Text.Encoding.Unicode)

        End Select


        ' The trees stay hidden while nodes are added and are shown again at the end; both are
        ' emptied, along with their image lists, so nothing from a previous import remains.
        trv.Hide()
        trv1.Hide()
        trv.Nodes.Clear()
        trv1.Nodes.Clear()

        iml1.Images.Clear()
        iml2.Images.Clear()


        ' iii counts every line read, blank ones included, for the progress bar; emptying StrKodGr
        ' lets the first matched rule set the group.
        iii = 0
        StrKodGr = ""
        Dim fl_firstStr As [Boolean] = False
        If cur_Coding <> sccc6 Then
            Do While Sr.Peek() > -1
                S_r = Sr.ReadLine
                iii = iii + 1
                If S_r <> "" Then

                    ' When Rasd1 is "?", section runs only on the first non-empty line, which
                    ' selects the group keyed "?" for the whole file; otherwise every line is
                    ' tested as a possible header before fill applies the current group's rules to
                    ' it.
                    If Rasd1 <> "?" Or Not fl_firstStr Then
                        section(S_r.Trim)
                        fl_firstStr = True
                    End If
                    fill(S_r.Trim)


                    If lin_Fil > 0 Then
                        pg1.Value = (Math.Round(CDec(CLng((iii * 100)) \ CLng(lin_Fil)), 0))
                    End If
                End If
            Loop
        End If


        If cur_Coding = sccc6 Then
            Try
                Dim t_lin As Integer
                Dim t_column As Integer

                t_lin = 1
                count_lin = 0

                Do
                    t_column = 1
                    str1 = ""
                    count_column = 0

                    S_r = ""
                    ' Reads cells left to right until five consecutive empty ones, so gaps of up
                    ' to four empty cells stay inside a row. Each value is followed by a space, so
                    ' S_r is never the empty string and the blank test below uses Trim.
                    Do

                        Try
                            str1 = xlApp.ActiveSheet.Cells(t_lin, t_column).value

                        Catch ert As Exception
                            str1 = ""
                        End Try
                        If str1 = "" Then
                            count_column = count_column + 1
                        Else
                            count_column = 0
                        End If

                        S_r = S_r + str1 + " "
                        t_column = t_column + 1
                        If count_column >= max_count_column Then
                            Exit Do
                        End If

                    Loop


                    If S_r.Trim = "" Then
                        count_lin = count_lin + 1
                    Else
                        count_lin = 0
                    End If

                    iii = iii + 1
                    ' Unlike the text path, the row text reaches section and fill untrimmed,
                    ' trailing spaces included.
                    If S_r <> "" Then
                        If Rasd1 <> "?" Or Not fl_firstStr Then
                            section(S_r)
                            fl_firstStr = True
                        End If
                        fill(S_r)


                        If lin_Fil > 0 Then
                            pg1.Value = (Math.Round(CDec(CLng((iii * 100)) \ CLng(lin_Fil)), 0))
                        End If
                    End If
                    ' Same stop rule as the counting pass, and lin_Fil is recomputed to the last
                    ' non-empty row.
                    If count_lin >= max_count_lin Then
                        lin_Fil = t_lin - count_lin
                        Exit Do
                    End If

                    t_lin = t_lin + 1

                Loop
            Catch errr As Exception
            End Try
            ' The one Excel instance served both the counting and the reading pass, so it is quit
            ' only here.
            xlApp.quit()
            xlApp = Nothing
        End If
        ' The culture is restored only if the en-US retry changed it.
        If fg_set_lin_style Then
            Threading.Thread.CurrentThread.CurrentCulture = ci_clone
        End If


        ' No later section line hands the record still open at the end of the file to prov, so it
        ' is done here; prov clears t, so a record already handed over is not added twice.
        If Not IsNothing(t) Then prov()

        If cur_Coding <> sccc6 Then Sr.Close()


        ' setup_tree nests the flat top-level nodes under their parents; it is skipped when
        ' nothing was added.
        If trv.GetNodeCount(False) > 0 Then setup_tree()
        pg1.Value = 0


        ' With a single root, a temporary child lets ExpandAll and CollapseAll act on that root;
        ' it is left collapsed once the placeholder is removed.
        If trv1.Nodes.Count = 1 Then
            Dim tn As TreeNode = New TreeNode("-")
            trv1.Nodes(0).Nodes.Add(tn)
            trv1.ExpandAll()
            trv1.CollapseAll()
            tn.Remove()
        End If
        If trv.Nodes.Count = 1 Then
            Dim tn As TreeNode = New TreeNode("-")
            trv.Nodes(0).Nodes.Add(tn)
            trv.ExpandAll()
            trv.CollapseAll()
            tn.Remove()
        End If

        trv.Show()
        trv1.Show()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Walks the top-level nodes of trv and has setup_tree1 pull each one's children under it.
    ''' setup_tree1 removes top-level nodes, so the count is re-read after each call. The next
    ''' position comes from tn.Index + 1, which is where tn's successor now sits.
    ''' </summary>
    Private Sub setup_tree()
        Dim mm As Integer

        mm = trv.GetNodeCount(False) - 1
        ij = 0

        Do While ij <= mm


            Dim tn As MytreeNode = CType(trv.Nodes(ij), MytreeNode)
            setup_tree1(tn)
            mm = trv.GetNodeCount(False) - 1


            ij = tn.Index + 1
        Loop
    End Sub
    ''' <summary>
    ''' Moves every top-level node whose KodGr1 equals tt.KodGr under tt, then recurses on the moved
    ''' node, so a whole branch is built depth-first. After each move the scan restarts at index 0
    ''' (i = -1, then incremented), because removing a node shifts the indexes after it. The loop
    ''' ends only when a full pass finds no match.
    ''' </summary>
    Private Sub setup_tree1(ByRef tt As MytreeNode)
        Dim i, mm As Integer

        mm = trv.GetNodeCount(False) - 1
        i = 0

        Do While i <= mm


            Dim tn As MytreeNode = CType(trv.Nodes(i), MytreeNode)

            If tt.KodGr = tn.KodGr1 Then

                tn.Remove()
                tt.Nodes.Add(tn)
                setup_tree1(tn)
                i = -1
            End If
            mm = trv.GetNodeCount(False) - 1

            i = i + 1
        Loop
    End Sub

    ''' <summary>
    ''' A line is a header candidate if it starts with Rasd1, or always when Rasd1 is "?", in which
    ''' case the key looked up is "?". The whole line must then equal an fldGr for strKodCfk;
    ''' otherwise Name_Section is emptied and fill ignores lines until the next recognised header.
    ''' </summary>
    Private Sub section(ByVal s1 As String)
        Try
            If ((s1.IndexOf(Rasd1) = 0) Or (Rasd1 = "?")) Then
                If Rasd1 = "?" Then s1 = "?"
                Try
                    ' ds.Tables returns Nothing for a table not yet filled, so these clears are
                    ' wrapped in Try for the first call.
                    ds.Tables("tblImportGr").Rows.Clear()
                Catch err0 As Exception
                End Try
                Try
                    ds.Tables("tblImportPar").Rows.Clear()
                Catch err00 As Exception
                End Try


                If TypeOfVersion = "0" Then
                    ' OleDb parameters are positional, so the AddWithValue order must match the ?
                    ' order in the SQL. When TypeOfVersion is not "0" nothing is queried, the
                    ' emptied table has no rows, and the line is treated as a non-header.
                    da1.SelectCommand.CommandText = " select * from tblImportGr where fldGr=? and fldKodCfk=? "
                    da1.SelectCommand.Parameters.Clear()
                    da1.SelectCommand.Parameters.AddWithValue("@fldGr", If(s1, ""))
                    da1.SelectCommand.Parameters.AddWithValue("@fldKodCfk", If(strKodCfk, ""))
                    da1.Fill(ds, "tblImportGr")
                End If

                If ds.Tables("tblImportGr").Rows.Count > 0 Then
                    Name_Section = ds.Tables("tblImportGr").Rows(0).Item("fldGr")
                    StrKodGr = ""

                    ' A recognised header closes the record in progress before the new group's
                    ' rules are loaded.
                    If Not IsNothing(t) Then prov()
                    Try
                        If TypeOfVersion = "0" Then
                            ' Loads every rule of the named group, ordered by group code and
                            ' parameter code, which is the order fill tries them in.
                            da2.SelectCommand.CommandText = " SELECT tblImportPar.* from tblImportPar, tblImportGr where tblImportGr.fldKodCfk=? and tblImportPar.fldKodGr=tblImportGr.fldKodGr and tblImportGr.fldGr=?  order by tblImportPar.fldKodGr, tblImportPar.fldKodPar "
                            da2.SelectCommand.Parameters.Clear()
                            da2.SelectCommand.Parameters.AddWithValue("@fldKodCfk", If(strKodCfk, ""))
                            da2.SelectCommand.Parameters.AddWithValue("@fldGr", If(Name_Section, ""))
                            da2.Fill(ds, "tblImportPar")
                        End If

                        Try
                            Array.Clear(Arr, 0, k_Arr)
                        Catch err1 As Exception
                        End Try
                        ' Arr gets one slot per rule; with no rules, ReDim Arr(-1) gives an empty
                        ' array. A fresh node t starts the section's first record.
                        k_Arr = ds.Tables("tblImportPar").Rows.Count
                        ReDim Arr(k_Arr - 1)

                        cur_Arr = 0
                        t = New MytreeNode
                    Catch err2 As Exception
                    End Try

                Else
                    If Not IsNothing(t) Then prov()
                    Name_Section = ""
                End If


            End If
        Catch err00 As Exception
        End Try
    End Sub
    ''' <summary>
    ''' For each rule, the match needs the optional marker fldAdd and the parameter name fldPar. The
    ''' value is the text after the separator fldRazd, optionally stripped of fldRemove. add_t_trv
    ''' is then called with the rule row while the value sits in s_Name.
    ''' </summary>
    Private Sub fill(ByVal s1 As String)


        Dim dr As DataRow
        Dim m_cur_res_rs As Integer = 0

        Dim m_cur_begin_add, m_cur_begin_rs As Integer
        m_cur_begin_add = 0
        s_Name = ""

        If Name_Section <> "" Then
            Try

                For Each dr In ds.Tables("tblImportPar").Rows
                    ' Each rule has its own Try, so a faulty rule, or a start column past the end
                    ' of the line (which makes IndexOf throw), skips only that rule.
                    Try
                    If Not dr.Item("fldPar") Is Nothing Then
                        If Trim(dr.Item("fldPar")) <> "" Then

                            If Trim(dr.Item("fldAdd")) <> "" Then

                                If dr.Item("fldT1") = False Then

                                    m_cur_begin_add = s1.IndexOf(dr.Item("fldAdd").ToString.Trim, dr.Item("fldAddColumn"))
                                Else

                                    ' With fldT1 set, the character one place after the marker's
                                    ' end must be blank: for "AB  X" and marker "AB", the index is
                                    ' 0 and character 3 is a space, so the rule passes. A marker
                                    ' too near the line's end makes Substring throw, so ss stays
                                    ' "?" and the rule fails.
                                    m_cur_begin_add = s1.IndexOf(dr.Item("fldAdd").ToString.Trim, dr.Item("fldAddColumn"))
                                    Dim ss As String
                                    ss = "?"
                                    Try

                                        ss = s1.Substring(m_cur_begin_add + dr.Item("fldAdd").ToString.Trim.Length + 1, 1)

                                    Catch errr As Exception

                                    End Try
                                    If ss.Trim = "" And m_cur_begin_add >= 0 Then
                                        m_cur_begin_add = 0
                                    Else
                                        m_cur_begin_add = -1
                                    End If


                                End If

                            Else
                                m_cur_begin_add = 0
                            End If

                            ' With fldT "0", fldPar may appear anywhere from fldColumnPar on;
                            ' otherwise the trimmed text before the first separator, searched from
                            ' fldColumn, must equal fldPar exactly.
                            If dr.Item("fldT") = "0" Then
                                m_cur_begin_rs = s1.IndexOf(dr.Item("fldPar").ToString.Trim, dr.Item("fldColumnPar"))
                            Else
                                If s1.IndexOf(dr.Item("fldRazd").ToString.Trim, dr.Item("fldColumn")) >= 0 Then
                                    Dim s_temp As String = s1.Substring(0, s1.IndexOf(dr.Item("fldRazd").ToString.Trim, dr.Item("fldColumn")))

                                    If s_temp.Trim = Trim(dr.Item("fldPar")) Then
                                        m_cur_begin_rs = 0
                                    Else
                                        m_cur_begin_rs = -1
                                    End If
                                Else
                                    m_cur_begin_rs = -1
                                End If
                            End If
                            If m_cur_begin_rs >= 0 And m_cur_begin_add >= 0 Then


                                Try
                                    m_cur_res_rs = s1.IndexOf(dr.Item("fldRazd").ToString.Trim, dr.Item("fldColumn"))

                                    If StrKodGr = "" Then
                                        StrKodGr = dr.Item("fldKodGr")
                                    End If
                                    If m_cur_res_rs >= 0 Then
                                        ' A new record starts when the rule belongs to another
                                        ' group or its parameter already appears in the current
                                        ' one, so repeated parameter lines become separate
                                        ' records.
                                        If StrKodGr <> dr.Item("fldKodGr") Or Array.IndexOf(Arr, dr.Item("fldPar").ToString.Trim) >= 0 Then
                                            prov()

                                            Array.Clear(Arr, 0, k_Arr)
                                            cur_Arr = 0
                                            t = New MytreeNode
                                        End If
                                        StrKodGr = dr.Item("fldKodGr")
                                        Arr(cur_Arr) = Trim(dr.Item("fldPar"))
                                        cur_Arr = cur_Arr + 1

                                        ' Value is the trimmed text after the separator: "Name:
                                        ' John Smith" with fldRazd ":" finds index 4 and gives
                                        ' s_Name "John Smith".
                                        s_Name = s1.Substring(m_cur_res_rs + Trim(dr.Item("fldRazd")).Length).Trim


                                        Try
                                            If Trim(dr.Item("fldRemove")) <> "" Then

                                                Dim m_cur_res_remove As Integer = 0
                                                ' With fldDT set, fldRemove counts only if it is
                                                ' followed by whitespace or the end of the value;
                                                ' otherwise it is treated as absent.
                                                If dr.Item("fldDT") = False Then
                                                    m_cur_res_remove = s_Name.IndexOf(dr.Item("fldRemove").ToString.Trim)


                                                Else
                                                    m_cur_res_remove = s_Name.IndexOf(dr.Item("fldRemove").ToString.Trim)
                                                    Dim ss As String
                                                    ss = "?"
                                                    Try
                                                        If m_cur_res_remove + dr.Item("fldRemove").ToString.Trim.Length >= s_Name.Length Then
                                                            ss = ""
                                                        Else
                                                            ss = s_Name.Substring(m_cur_res_remove + dr.Item("fldRemove").ToString.Trim.Length, 1)
                                                        End If
                                                    Catch errr As Exception
                                                    End Try
                                                    If ss.Trim = "" Then
                                                        GoTo 99
                                                    Else
                                                        m_cur_res_remove = -1
                                                    End If

                                                End If
99:

                                                If m_cur_res_remove >= 0 Then
                                                    Dim s As String = ""
                                                    ' With fldEndString False only the fldRemove text is
                                                    ' cut; with True it and everything after it are
                                                    ' dropped. For "10 kg net" and "kg", the first gives
                                                    ' "10  net" and the second gives "10 ".
                                                    If dr.Item("fldEndString") = False Then
                                                        s_Name = s_Name.Remove(m_cur_res_remove, Trim(dr.Item("fldRemove")).Length)
                                                    Else
                                                        s_Name = s_Name.Substring(0, m_cur_res_remove)
                                                    End If


                                                End If
                                            End If
                                        Catch errrrr As Exception
                                        End Try


                                        add_t_trv(dr)
                                    End If


                                Catch err As Exception
                                End Try

                            End If

                        End If
                    End If
                    Catch errRule As Exception
                    End Try

                Next

            Catch err0 As Exception
            End Try
        End If

    End Sub
End Class
