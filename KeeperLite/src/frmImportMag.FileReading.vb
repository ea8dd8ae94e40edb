' Loads an import file into two tree views. The file is read either as text, in the encoding
' chosen by Cur_Coding, or for sccc6 cell by cell through Excel automation, and each non-empty
' line goes to section and fill. section spots a line that opens a group (one starting with the
' Rasd1 marker, or only the first line in "?" mode), looks the group up in tblImportGr, loads its
' parameter rows and sizes Arr, and starts a fresh node in the ByRef t. prov finishes the previous
' node: it sets the icon and parent code, fills s_Not fields with defaults via prov1 and prov2,
' adds the node to trv or trv1 and clears t. setup_tree then nests trv roots under the root whose
' KodGr matches their KodGr1.
Imports System.IO


Partial Public Class frmImportMag
    Inherits Parent


    ''' <summary>
    ''' Makes two passes over the input: the first only counts records for the progress bar, the
    ''' second parses. Both trees are cleared before parsing, so each call replaces earlier results,
    ''' but if Excel cannot be started the method returns before the trees are touched.
    ''' </summary>
    Private Sub decod(ByRef trv As TreeView, ByVal trv1 As TreeView, ByRef t As MytreeNode, ByRef iml1 As ImageList, ByRef iml2 As ImageList)

        '--------------- (True = MAG, False = PUS ) ------------------------
        Dim Exist_MainStr As Boolean
        ' S_In_Str is the current sheet row and Stop_Counter the current column in both Excel
        ' passes.
        Dim S_In_Str, Stop_Counter As Integer

        Dim sr1 As System.IO.StreamReader = Nothing
        Dim fn As String

        fn = S_fn

        Dim sr2 As StreamReader = Nothing

        ' This reader exists only to count lines; Excel input is counted through the sheet
        ' instead.
        If Cur_Coding <> sccc6 Then

            sr2 = New StreamReader(fn)

        End If

        'Primary Cycle
        Dim xlsApp As Object = Nothing
        Dim CountRecords As Integer = 0

        Dim s As String = ""
        Dim s1 As String = ""

        ' A sheet has no end of file, so input is taken to end after 10 consecutive blank rows;
        ' Max_In_Str bounds how many cells are looked at in a row.
        Dim Max_Empty_Count_Str As Integer = 10
        Dim Max_In_Str As Integer = 5
        Dim Empty_Counter As Integer = 0
        Dim Empty_Counter_in As Integer = 0


        ' Kept so the thread culture can be put back at the end if it had to be switched for
        ' Excel.
        Dim flag_LocaleCultureInfo As Boolean = False
        Dim myLocaleCultureInfo As System.Globalization.CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture

        If Cur_Coding = sccc6 Then

            Try
                xlsApp = CreateObject("Excel.Application")
            Catch ex As System.Exception
                xlsApp = Nothing
            End Try

            If Not (xlsApp Is Nothing) Then
                xlsApp.Visible = False

                Try
                    Try
                        xlsApp.WorkBooks.Open(fn)
                    Catch ex As System.Exception
                        ' A failed open is retried once under en-US; the flag makes the culture
                        ' restore near the end of the method run.
                        Try
                            System.Threading.Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                            flag_LocaleCultureInfo = True

                            xlsApp.WorkBooks.Open(fn)

                        Catch ex1 As System.Exception
                        End Try

                    End Try

                    Try
                        xlsApp.Sheets(1).select()
                        Try
                            'Bad AS HELL
                            S_In_Str = 1
                            ' A row counts as blank when its first Max_In_Str cells concatenate to
                            ' empty; a cell read that throws counts as empty.
                            Do 'cikl1                  
                                Stop_Counter = 1
                                s1 = ""
                                While Stop_Counter <= Max_In_Str

                                    Try
                                        s1 += xlsApp.ActiveSheet.Cells(S_In_Str, Stop_Counter).value
                                    Catch ex As System.Exception
                                        s1 += ""
                                    End Try
                                    Stop_Counter = Stop_Counter + 1

                                End While

                                If s1 = "" Then
                                    Empty_Counter = Empty_Counter + 1
                                Else
                                    Empty_Counter = 0
                                End If

                                If Empty_Counter >= Max_Empty_Count_Str Then
                                    ' Example: last data on row 7 and rows 8 to 17 blank, so the
                                    ' loop leaves at row 17 with Empty_Counter 10, and
                                    ' CountRecords becomes 17 - 10 = 7.
                                    CountRecords = S_In_Str - Empty_Counter
                                    Exit Do
                                End If

                                S_In_Str = S_In_Str + 1
                            Loop

                        Catch ex As System.Exception

                        End Try


                    Catch ex As System.Exception

                    End Try

                Catch ex As System.Exception

                End Try

            Else
                ' Without Excel there is nothing to read, so the trees keep their earlier
                ' contents.
                Exit Sub
            End If

        End If

        If Cur_Coding <> sccc6 Then
            ' Blank lines are counted too, matching how cou advances in the parsing loop.
            While sr2.Peek > -1       'WHILE
                sr2.ReadLine()
                CountRecords += 1
            End While
            sr2.Close()
        End If

        ' sr1 stays Nothing for sccc6; every later use of sr1 sits behind the same Cur_Coding
        ' test.
        Select Case Cur_Coding
            Case sccc1 'ANSI
                sr1 = New StreamReader(fn, System.Text.Encoding.Default)
            Case sccc2  'UTF8
                sr1 = New StreamReader(fn, System.Text.Encoding.UTF8)

            Case sccc3 'UTF7
                sr1 = New StreamReader(fn, System.Text.Encoding.UTF7)

            Case sccc4 'ASCII
                sr1 = New StreamReader(fn, System.Text.Encoding.ASCII)

            Case sccc5 'UNICODE
                sr1 = New StreamReader(fn, System.Text.Encoding.Unicode)

        End Select

        trv.Nodes.Clear()
        trv1.Nodes.Clear()

        Dim cou As Integer = 0
        ' Group state is reset so an earlier import does not carry over into this one.
        StrKodGr = ""
        Exist_MainStr = False

        If Cur_Coding <> sccc6 Then

            While sr1.Peek > -1       'WHILE

                S_r = sr1.ReadLine

                cou += 1

                ' A blank line has already advanced cou, so progress stays in step with
                ' CountRecords.
                If S_r = "" Then Continue While

                ' With a marker, every line is offered to section, which ignores lines not
                ' starting with Rasd1; in "?" mode only the first non-empty line opens the single
                ' group.
                If Not (Rasd1 = "?") Or Not Exist_MainStr Then
                    section(S_r, t, trv, trv1, iml1, iml2)
                    Exist_MainStr = True
                End If

                fill(S_r, trv, trv1, t, iml1, iml2)

                If CountRecords > 0 Then
                    ' Maps progress into the 10 to 60 range: cou 50 of CountRecords 100 gives 50 /
                    ' 2 + 10 = 35, and cou equal to CountRecords gives 60.
                    RaiseEvent SetPgr1(CInt(Math.Round((cou / CountRecords * 100) / 2, 0) + 10))
                End If

            End While
        End If

        'my 23032005 -------------------------------
        If Cur_Coding = sccc6 Then 'EXCEL

            Try
                Empty_Counter = 0
                S_In_Str = 1
                Do 'cikl1        

                    Stop_Counter = 1
                    s = ""
                    Empty_Counter_in = 0
                    S_r = ""
' Cells are read left to right, each appended with a trailing space, until Max_In_Str consecutive
' cells are empty, so a row may be wider than five columns if no five-cell gap occurs; cells A, B,
' empty, D give "A B  D " followed by five more spaces.
Start_Cikl2:
                    Try
                        ' A cell value of Nothing becomes a Nothing string, which compares equal
                        ' to "", so such cells count as empty.
                        s = xlsApp.ActiveSheet.Cells(S_In_Str, Stop_Counter).value
                    Catch ex As System.Exception
                        s = ""
                    End Try

                    If s = "" Then
                        Empty_Counter_in += 1
                    Else
                        Empty_Counter_in = 0
                    End If

                    S_r += s + " "
                    Stop_Counter = Stop_Counter + 1

                    If Empty_Counter_in < Max_In_Str Then GoTo Start_Cikl2

                    ' Trim is needed because even a blank row carries the appended spaces.
                    If Trim(S_r) = "" Then
                        Empty_Counter = Empty_Counter + 1
                    Else
                        Empty_Counter = 0
                    End If

                    cou += 1

                    If Trim(S_r) <> "" Then

                        ' Same group rule as in the text pass.
                        If Not (Rasd1 = "?") Or Not Exist_MainStr Then
                            section(S_r, t, trv, trv1, iml1, iml2)
                            Exist_MainStr = True
                        End If

                        fill(S_r, trv, trv1, t, iml1, iml2)

                        If CountRecords > 0 Then
                            RaiseEvent SetPgr1(CInt(Math.Round((cou / CountRecords * 100) / 2, 0) + 10))
                        End If

                    End If

                    If Empty_Counter >= Max_Empty_Count_Str Then
                        CountRecords = S_In_Str - Empty_Counter
                        Exit Do
                    End If

                    S_In_Str = S_In_Str + 1

                Loop

            Catch ex As System.Exception

            End Try

            ' Reached even if the row loop threw, since its Catch swallows the error, so Excel is
            ' always quit on this path.
            xlsApp.quit()
            xlsApp = Nothing

        End If

        '' END my 23032005 ---------------------------  

        If flag_LocaleCultureInfo = True Then
            System.Threading.Thread.CurrentThread.CurrentCulture = myLocaleCultureInfo
        End If


        ' The node still open at the end of the input (in "?" mode the only one) is added to a
        ' tree here; prov clears t, so a node already handed over is not added twice.
        If Not t Is Nothing Then
            prov(trv, trv1, t, iml1, iml2)
        End If

        If Cur_Coding <> sccc6 Then

            sr1.Close()

        End If

        ' Only trv is nested by parent code; trv1 nodes stay at root level.
        If trv.GetNodeCount(False) > 0 Then
            setup_tree(trv)
        End If


    End Sub
    ''' <summary>
    ''' On a group found in tblImportGr, the previous node is finished via prov, the group's
    ''' parameter rows are loaded ordered by group and parameter code, Arr gets one slot per
    ''' parameter with cur_Arr reset, and a new empty node is started in t. For an unknown name the
    ''' previous node is still finished and Name_Section is cleared, leaving t Nothing. Lookups run
    ''' only when TypeOfVersion is "0"; all exceptions are swallowed.
    ''' </summary>
    Private Sub section(ByVal s1 As String, ByRef t As MytreeNode, ByRef trv As TreeView, ByRef trv1 As TreeView, ByRef iml1 As ImageList, ByRef iml2 As ImageList)

        Try
            If s1.IndexOf(Rasd1) = 0 Or Rasd1 = "?" Then

                If Rasd1 = "?" Then
                    ' In "?" mode the whole file is one group, looked up under the name "?".
                    s1 = "?"
                End If

                Try
                    ' Cleared first because Fill appends rows to an existing table.
                    ds.Tables("tblImportGr").Rows.Clear()
                Catch ex As System.Exception
                End Try
                Try
                    ds.Tables("tblImportPar").Rows.Clear()
                Catch ex As System.Exception

                End Try

                If TypeOfVersion = "0" Then

                    daImportGr.SelectCommand.CommandText = " select * from tblImportGr where fldGr=? and fldKodCfk=? "
                    daImportGr.SelectCommand.Parameters.Clear()
                    daImportGr.SelectCommand.Parameters.AddWithValue("fldGr", If(s1, ""))
                    daImportGr.SelectCommand.Parameters.AddWithValue("fldKodCfk", If(StrKodCfk, ""))
                    daImportGr.Fill(ds, "tblImportGr")

                End If


                If ds.Tables("tblImportGr").Rows.Count > 0 Then

                    Name_Section = CStr(ds.Tables("tblImportGr").Rows(0).Item("fldGr"))

                    StrKodGr = ""

                    If Not t Is Nothing Then
                        prov(trv, trv1, t, iml1, iml2)
                    End If

                    Try
                        If TypeOfVersion = "0" Then

                            daImportPar.SelectCommand.CommandText = " SELECT tblImportPar.* from tblImportPar, tblImportGr where tblImportGr.fldKodCfk=? and tblImportPar.fldKodGr=tblImportGr.fldKodGr and tblImportGr.fldGr=?  order by tblImportPar.fldKodGr, tblImportPar.fldKodPar "
                            daImportPar.SelectCommand.Parameters.Clear()
                            daImportPar.SelectCommand.Parameters.AddWithValue("fldKodCfk", If(StrKodCfk, ""))
                            daImportPar.SelectCommand.Parameters.AddWithValue("fldGr", If(Name_Section, ""))
                            daImportPar.Fill(ds, "tblImportPar")

                        End If

                        Try
                            Array.Clear(Arr, 0, k_Arr)
                        Catch ex As System.Exception

                        End Try

                        k_Arr = ds.Tables("tblImportPar").Rows.Count

                        ' With zero parameter rows this is ReDim Arr(-1), an empty array.
                        ReDim Arr(k_Arr - 1)

                        cur_Arr = 0

                        t = New MytreeNode

                    Catch ex As System.Exception

                    End Try

                Else

                    If Not t Is Nothing Then
                        prov(trv, trv1, t, iml1, iml2)
                    End If

                    Name_Section = ""
                End If

            End If

        Catch ex As System.Exception

        End Try


    End Sub


    ''' <summary>
    ''' Finishes node t from its group row: the fldIcoGr bytes become its image, fldPgr picks the
    ''' image list and the tree it joins, and fldKodGr1 is kept as the parent code used by
    ''' setup_tree. t is set to Nothing in every case, even when the group row is missing or a step
    ''' throws, so a node is never added twice, and a node whose group is not found is dropped.
    ''' </summary>
    Private Sub prov(ByRef trv As TreeView, ByRef trv1 As TreeView, ByRef t As MytreeNode, ByRef iml1 As ImageList, ByVal iml2 As ImageList)
        Try
            Try
                ds.Tables("tblImportGr1").Rows.Clear()

            Catch ex As Exception
            End Try


            If TypeOfVersion = "0" Then 'Access

                daImportGr1.SelectCommand.CommandText = "select * from tblImportGr where fldKodGr=? "
                daImportGr1.SelectCommand.Parameters.Clear()
                daImportGr1.SelectCommand.Parameters.AddWithValue("fldKodGr", If(t.KodGr, ""))
                daImportGr1.Fill(ds, "tblImportGr1")

            End If


            If ds.Tables("tblImportGr1").Rows.Count > 0 Then

                Dim ar(1500) As Byte
                ar = CType(ds.Tables("tblImportGr1").Rows(0).Item("fldIcoGr"), Byte())
                Dim ms As New MemoryStream(ar)

                t.Pgr = CBool(ds.Tables("tblImportGr1").Rows(0).Item("fldPgr"))

                If Not t.Pgr Then
                    iml1.Images.Add(Image.FromStream(ms))
                    ' The index is that of the image just added, so each node points at its own
                    ' icon entry.
                    t.SelectedImageIndex = iml1.Images.Count - 1
                    t.ImageIndex = iml1.Images.Count - 1

                Else
                    ' iml2 is passed ByVal, but ImageList is a reference type, so the caller's
                    ' list still receives the image.
                    iml2.Images.Add(Image.FromStream(ms))
                    t.SelectedImageIndex = iml2.Images.Count - 1
                    t.ImageIndex = iml2.Images.Count - 1
                End If

                t.image = ar
                t.KodGr1 = CStr(ds.Tables("tblImportGr1").Rows(0).Item("fldKodGr1"))


                '28122004 Bugtrack
                prov1(t)

                ' Defaults were filled in just before this, so the text built below shows
                ' configured defaults instead of the s_Not marker.
                t.Checked = True

                If Not t.Pgr Then
                    '28122004 Bugtrack
                    t.Text = t.NameType & " ( " & t.NameModel & " )"
                    trv.Nodes.Add(t)
                Else
                    '28122004 Bugtrack
                    t.Text = t.NameProg
                    trv1.Nodes.Add(t)
                End If

            End If

        Catch ex As Exception
        End Try
        t = Nothing

    End Sub

    ''' <summary>
    ''' Runs the default lookup for ten node fields, each paired with its s_TipN type code. VB
    ''' copies a property passed ByRef in and back out, so prov2's assignment updates the node.
    ''' </summary>
    Private Sub prov1(ByRef t As MytreeNode)
        prov2(t.NameType, s_Tip1, t)
        prov2(t.NameModel, s_Tip2, t)
        prov2(t.SerNom, s_Tip3, t)
        prov2(t.NameCorp, s_Tip4, t)
        prov2(t.Note, s_Tip5, t)
        prov2(t.NameProg, s_Tip6, t)
        prov2(t.Corp, s_Tip7, t)
        prov2(t.Key, s_Tip8, t)
        prov2(t.NoteProg, s_Tip9, t)
        prov2(t.DateSetup, s_Tip10, t)

    End Sub

    ''' <summary>
    ''' Replaces s only when it equals s_Not, taking fldDefault from the first tblImportPar row for
    ''' the node's group and type; a blank default leaves s unchanged.
    ''' </summary>
    Private Sub prov2(ByRef s As String, ByVal s2 As String, ByRef t As MytreeNode)

        If s = s_Not Then
            Try
                ds.Tables("tblImportPar1").Rows.Clear()
            Catch ex As Exception
            End Try

            If TypeOfVersion = "0" Then

                daImportPar1.SelectCommand.CommandText = "select * from tblImportPar where fldKodGr=? and fldTip=? "
                daImportPar1.SelectCommand.Parameters.Clear()
                daImportPar1.SelectCommand.Parameters.AddWithValue("fldKodGr", If(t.KodGr, ""))
                daImportPar1.SelectCommand.Parameters.AddWithValue("fldTip", If(s2, ""))
                daImportPar1.Fill(ds, "tblImportPar1")

            End If

            If ds.Tables("tblImportPar1").Rows.Count > 0 Then
                If Trim(CStr(ds.Tables("tblImportPar1").Rows(0).Item("fldDefault"))) <> "" Then
                    s = Trim(CStr(ds.Tables("tblImportPar1").Rows(0).Item("fldDefault")))
                End If
            End If

        End If

    End Sub

    '17082004 Bugtrack
    Private Sub setup_tree(ByRef trv As TreeView)
        ' Walks the root nodes of trv, letting setup_tree1 pull each node's children under it; the
        ' count is re-read after each call because moved nodes leave the root list.
        Dim max_kol_node As Integer
        max_kol_node = trv.GetNodeCount(False) - 1
        ij = 0
        While ij <= max_kol_node
            Dim n As MytreeNode = CType(trv.Nodes(ij), MytreeNode)
            setup_tree1(n, trv)
            max_kol_node = trv.GetNodeCount(False) - 1
            ' Resumes after n's current position: roots before n may have moved under it, so its
            ' old index plus one would skip a node.
            ij = n.Index + 1
        End While
    End Sub
    ''' <summary>
    ''' Moves every root whose KodGr1 equals tt.KodGr under tt, then recurses so each moved node
    ''' collects its own children. Example: roots A (KodGr 1), B (KodGr 2, KodGr1 1) and C (KodGr1
    ''' 2): for A, B moves under A, then the recursion moves C under B.
    ''' </summary>
    Private Sub setup_tree1(ByRef tt As MytreeNode, ByRef trv As TreeView)
        Dim max_kol_node, k As Integer
        max_kol_node = trv.GetNodeCount(False) - 1
        k = 0
        While k <= max_kol_node
            Dim n As MytreeNode = CType(trv.Nodes(k), MytreeNode)
            If tt.KodGr = n.KodGr1 Then
                n.Remove()
                tt.Nodes.Add(n)
                setup_tree1(n, trv)
                ' Removing a root shifts the rest, so the scan restarts at index 0 once k is
                ' incremented.
                k = -1
            End If
            max_kol_node = trv.GetNodeCount(False) - 1
            k = k + 1
        End While
    End Sub

End Class
