' Scans the computers listed in the viewPC tree, one at a time, and logs every step to a text log
' and to the l_scan list. A scan starts either for the selected third-level node (Button2) or,
' when All is true, walks Arr_comp row by row (domain index, then computer index) using the shared
' cursors C_Arr_i and C_Arr_j. Each start sets comp_Sn, starts Timer2 and calls ThreadStart1. On
' the worker, job1 runs cfk into a temp file and raises Complete1 with that file. J1Handler1,
' which takes the same file name and counter, copies a non-empty result, then either restores the
' buttons or moves on to the next computer. Every log message must first be put into the shared
' s_wr field and then passed to add_l, which writes it to the file and to the list.
Imports System.Threading
Imports System.Management
Imports System.IO
Imports Microsoft.Win32
Imports System.DirectoryServices

Partial Public Class frmScan
	Inherits Parent

    ''' <summary>
    ''' Compares column 0 against column 1 for rows 0 through m inclusive, using column 2 as a
    ''' per-row "already matched" flag. Unmatched column-0 values become s1 lines and unmatched
    ''' column-1 values become s2 lines, appended to Arr_FileChanges at Cur_Line1. Example: col0 {A,
    ''' A, B} and col1 {A, C, ""} give "…s1 A", "…s1 B" and then "…s2 C".
    ''' </summary>
    Private Sub test4(ByRef arr(,) As String, _
    ByVal m As Integer, ByVal s As String, _
    ByVal s1 As String, ByVal s2 As String)
        'добавление и удаление

        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim aa As Boolean = False

        ' The flags are reset first so that matches left from an earlier call on the same array do
        ' not hide rows from this one.
        For i = 0 To m
            'массив-2
            arr(i, 2) = "False"
        Next

        For i = 0 To m
            If arr(i, 0) <> "" Then
                aa = False
                For j = 0 To m
                    If arr(j, 1) <> "" Then
                        ' Each value stops at the first equal entry not yet matched. So two equal
                        ' values in column 0 match two separate rows in column 1.
                        If arr(i, 0) = arr(j, 1) And arr(j, 2) = "False" Then
                            aa = True
                            arr(j, 2) = "True"
                            Exit For
                        End If
                    End If
                Next

                ' No unused equal value was found in column 1, so the value counts as new and gets
                ' the s1 label.
                If aa = False Then
                    'в массив текущего рабочего стола добавление нового пользователя
                    '----- добавление -----
                    Arr_FileChanges(Cur_Line1) = s & add_S & add_X1 & s1 & " " & arr(i, 0)
                    Cur_Line1 += 1
                End If
            End If
        Next

        ' A column-1 row still flagged "False" after the first pass was never claimed by any
        ' column-0 value, so it counts as removed.
        For j = 0 To m
            If arr(j, 1) <> "" Then
                If arr(j, 2) = "False" Then
                    '----- удаление -----
                    Arr_FileChanges(Cur_Line1) = s & add_S & add_X1 & s2 & " " & arr(j, 1)
                    Cur_Line1 += 1
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Formats the shared Dat value as day.month.year hour:minute:second with a trailing space,
    ''' each part except the year padded to two digits (a minute of 7 becomes "07"). The local names
    ''' do not match their contents: hh holds the day, mu the hour and dd the minute.
    ''' </summary>
    Private Function add_x() As String
        'добавление времени и даты

        Dim hh As Integer
        Dim mu As Integer
        Dim dd As Integer
        Dim mm As Integer
        Dim yyyy As Integer

        hh = Dat.Day
        mm = Dat.Month
        yyyy = Dat.Year
        mu = Dat.Hour
        dd = Dat.Minute
        Dim ss As Integer = Dat.Second

        add_x = hh.ToString.PadLeft(2, "0") & "." & _
        mm.ToString.PadLeft(2, "0") & "." & _
        yyyy.ToString & " " & _
        mu.ToString.PadLeft(2, "0") & ":" & _
        dd.ToString.PadLeft(2, "0") & ":" & _
        ss.ToString.PadLeft(2, "0") & " "
    End Function

    ''' <summary>
    ''' Same fixed format as add_x, but it takes the current clock at the moment of the call.
    ''' add_file uses it for each log line.
    ''' </summary>
    Private Function add_xx() As String
        'добавление времени и даты

        Dim hh As Integer
        Dim mu As Integer
        Dim dd As Integer
        Dim mm As Integer
        Dim yyyy As Integer
        Dim Dat1 As DateTime = Now

        hh = Dat1.Day
        mm = Dat1.Month
        yyyy = Dat1.Year
        mu = Dat1.Hour
        dd = Dat1.Minute
        Dim ss As Integer = Dat1.Second

        add_xx = hh.ToString.PadLeft(2, "0") & "." & _
        mm.ToString.PadLeft(2, "0") & "." & _
        yyyy.ToString & " " & _
        mu.ToString.PadLeft(2, "0") & ":" & _
        dd.ToString.PadLeft(2, "0") & ":" & _
        ss.ToString.PadLeft(2, "0") & " "
    End Function

    ''' <summary>
    ''' Uses the current culture's short date and long time patterns, so the text can differ between
    ''' machines, unlike the fixed format of add_xx.
    ''' </summary>
    Private Function add_xx2() As String
        'добавление времени и даты

        Dim Dat1 As DateTime = Now
        add_xx2 = Dat1.ToShortDateString & " " & Dat1.ToLongTimeString & " "
    End Function

    ''' <summary>
    ''' Date part only; add_l puts it in the first list column.
    ''' </summary>
    Private Function add_xx21() As String
        'добавление времени и даты

        Dim Dat1 As DateTime = Now
        add_xx21 = Dat1.ToShortDateString
    End Function

    ''' <summary>
    ''' Time part only; add_l puts it in the second list column.
    ''' </summary>
    Private Function add_xx22() As String
        'добавление времени и даты

        Dim Dat1 As DateTime = Now
        add_xx22 = Dat1.ToLongTimeString
    End Function

    ''' <summary>
    ''' Takes the temp file produced by job1 (an empty name is logged as a failure with icon 2) and
    ''' continues the run. Timer2 is stopped first so that it runs only while a scan is pending.
    ''' </summary>
    Public Sub J1Handler1(ByVal n_F As String, ByVal kk1 As Integer)
        'при завершении сканирования таймер остановлен
        Timer2.Stop()

        pgb1.Value = 0

        If All Then
            pgb2.Value = pgb2.Value + 1
        End If

        If n_F <> "" Then

            Dim n_F0 As String
            n_F0 = ds1 & "\" & comp_Name & r
            Dim fi As FileInfo = New FileInfo(n_F)

            ' A zero-length result is deleted without being copied or logged. A non-empty one
            ' overwrites ds1\comp_Name & r and is logged with icon 4.
            If File.Exists(n_F) Then
                If fi.Length > 0 Then
                    File.Copy(n_F, n_F0, True)
                    s_wr = sm_d11 & " " & comp_Name

                    add_l(4)
                End If
                File.Delete(n_F)
                If All Then
                Else
                End If
            End If
        Else
            s_wr = sm_d12
            add_l(2)
        End If


        ' In single-computer mode the run ends here. test_b4 is called before Button2 and Button1
        ' are re-enabled, and after Button3 is disabled, so it can enable the view and delete
        ' buttons.
        If All = False Then
            viewPC.Select()
            pgb2.Value = 0
            Button3.Enabled = False
            test_b4()
            Button2.Enabled = True
            Button1.Enabled = True
        End If

        ' In batch mode the cursor moves to the next column of the same Arr_comp row. An empty
        ' cell ends that domain, and the row index then skips rows with no first computer.
        ' Example: if row 0 holds PC1 and PC2, row 1 is a named domain with no computers and row 2
        ' starts with PC3, then after PC2 the cursor ends at (2,0) and PC3 is scanned.
        If All Then
            If End_Scan = False Then
                'проверка на заполненность массива
                C_Arr_j = C_Arr_j + 1
                If Arr_comp(C_Arr_i, C_Arr_j) <> "" Then
                    new_scan()
                Else
                    C_Arr_i = C_Arr_i + 1
                    C_Arr_j = 0
                    If Arr_dom(C_Arr_i) <> "" Then
                        If Arr_comp(C_Arr_i, C_Arr_j) = "" Then
                            GoTo fff
                        Else
                            new_scan()
                            ' After a new scan is started, the jump bypasses the row-skipping
                            ' block, which only serves the case of an empty first computer.
                            GoTo jjj
                        End If
fff:
                        ' Stops on the first row whose column 0 holds a computer, or once C_Arr_i
                        ' passes i_Dom.
                        While (Arr_comp(C_Arr_i, C_Arr_j) = "") And (C_Arr_i <= i_Dom)
                            C_Arr_i = C_Arr_i + 1
                        End While

                        If Arr_comp(C_Arr_i, C_Arr_j) <> "" Then
                            new_scan()
                        Else
                            endOfLan()
                        End If
                    Else
                        'завершение сканирования
                        endOfLan()
                    End If
                End If
jjj:

            End If
        End If

    End Sub

    ''' <summary>
    ''' Ends a batch run: it logs sm_d10 with icon 0, clears All so that no further chaining
    ''' happens, and returns the buttons to their idle state.
    ''' </summary>
    Private Sub endOfLan()
        'окончание сканирования по отдельной подсети

            s_wr = sm_d10
            add_l(0)

            pgb2.Value = 0
            All = False
            Button3.Enabled = False
            Button2.Enabled = True
            Button1.Enabled = True
            Button4.Enabled = True
            Button5.Enabled = True
    End Sub

    ''' <summary>
    ''' Starts the scan at the current cursor (C_Arr_i, C_Arr_j). comp_Sn must be set before
    ''' ThreadStart1 because job1 copies it when it begins.
    ''' </summary>
    Private Sub new_scan()
        comp_Sn = Arr_comp(C_Arr_i, C_Arr_j)
        s_wr = sm_d5 & " " & comp_Sn

        add_l(0)

        'задание интервала таймера
        Timer2.Interval = n_tmr * nup2.Value
        Timer2.Start()
        ThreadStart1()
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. kk and comp_Sn are copied into locals at the start, so later
    ''' changes to those shared fields do not affect this run.
    ''' </summary>
    Private Sub job1()
        Dim Kk11 As Integer = kk
        Dim n_F1 As String = ""
        Dim n_F As String
        ' GetTempFileName creates an empty file. A result that cfk never writes to therefore
        ' reaches J1Handler1 as a zero-length file, which is deleted without a copy.
        n_F = Path.GetTempFileName()

        Dim CompSn As String = comp_Sn

        Try
            cfk(CompSn, n_F)
        Catch ex As ThreadAbortException
            Try
                If Sw IsNot Nothing Then Sw.Close()
                File.Delete(n_F)
            Catch ex1 As Exception
            End Try
        End Try
        ' When End_Scan is set on closing, the form is not re-entered during its shutdown.
        If End_Scan = False Then
            RaiseEvent Complete1(n_F, Kk11)
        End If
    End Sub

    ''' <summary>
    ''' Only a third-level tree node (one with a parent and a grandparent) is treated as a computer.
    ''' Any other selection shows the warning.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If viewPC.SelectedNode Is Nothing Then
            mes()
        ElseIf viewPC.SelectedNode.Parent Is Nothing Then
            mes()
        ElseIf viewPC.SelectedNode.Parent.Parent Is Nothing Then
            mes()
        Else

            comp_Sn = viewPC.SelectedNode.Text.Trim

            If comp_Sn <> "" Then

                Button2.Enabled = False
                Button3.Enabled = True
                Button4.Enabled = False
                Button5.Enabled = False
                Button1.Enabled = False

                s_wr = sm_d5 & " " & comp_Sn

                add_l(0)

                ' Clearing All makes J1Handler1 restore the buttons after this single result
                ' instead of moving to the next computer.
                All = False

                'задание интервала таймера
                Timer2.Interval = n_tmr * nup2.Value
                Timer2.Start()
                ThreadStart1()
            Else
                mes()
            End If
        End If
    End Sub

    Private Sub mes()
        MsgBox((s_s1), _
        MsgBoxStyle.Exclamation, s_s2)
    End Sub

    ''' <summary>
    ''' End_Scan is set before the threads are aborted, so a worker that is finishing does not raise
    ''' Complete1 into a closing form. Both list views are then saved.
    ''' </summary>
    Private Sub frmScan_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) _
    Handles Me.Closing

        End_Scan = True

        If Thread1 IsNot Nothing Then
            Thread1.Abort()
        End If

        If Thread2 IsNot Nothing Then
            Thread2.Abort()
        End If

        SaveLsv(Me, l_scan)
        SaveLsv(Me, lsv1)

    End Sub

    ''' <summary>
    ''' k is used both as the code written to the log file and as the image index of the list item.
    ''' Inserting at index 0 keeps the newest entry at the top. The text is always taken from s_wr,
    ''' so callers assign it first.
    ''' </summary>
    Private Sub add_l(ByVal k As Integer)
        'добавление в файл лога и ListView

        add_file(k)
        Dim s1(2) As String
        'сохраняется в l_scan.Items.Insert(0, item1)
        s1(0) = add_xx21()
        s1(1) = add_xx22()
        s1(2) = s_wr
        item1 = New ListViewItem(s1, k)
        l_scan.Items.Insert(0, item1)
    End Sub

    ''' <summary>
    ''' Logs a message supplied by the caller, with the given icon code, through the same add_l
    ''' path.
    ''' </summary>
    Public Sub J1Handler2(ByVal s As String, ByVal kk1 As Integer)
        s_wr = s
        add_l(kk1)
    End Sub

    ''' <summary>
    ''' Moves the per-computer progress bar to the value passed in.
    ''' </summary>
    Public Sub J1Handler3(ByVal kk1 As Integer)
        pgb1.Value = kk1
    End Sub

    ''' <summary>
    ''' Sets the cursors to the first Arr_comp row that has a computer in column 0 and starts it.
    ''' J1Handler1 then continues from there. Nothing starts when i_Comp is not positive or no such
    ''' row exists, and in that case only Button2 stays disabled.
    ''' </summary>
    Private Sub scan_all()
        'сканирование всех доменов

        Button2.Enabled = False

        C_Arr_i = 0
        C_Arr_j = 0
        C_ArrD_i = 0

        If i_Comp > 0 Then
            If Arr_dom(C_ArrD_i) = "" Then
                ' Skips leading rows whose domain name and first computer are both empty.
                While (Arr_dom(C_ArrD_i) = "") And (C_ArrD_i <= i_Dom) And (Arr_comp(C_ArrD_i, C_Arr_j) = "")
                    C_ArrD_i = C_ArrD_i + 1
                End While
            End If

            If Arr_dom(C_ArrD_i) <> "" Then
                C_Arr_i = C_ArrD_i
                If Arr_comp(C_Arr_i, C_Arr_j) = "" Then
                    ' The domain exists but has no computers, so the search moves on to the next
                    ' row that has a first computer.
                    While (C_ArrD_i <= i_Dom) And (Arr_comp(C_ArrD_i, C_Arr_j) = "")
                        C_ArrD_i = C_ArrD_i + 1
                    End While
                End If

                C_Arr_i = C_ArrD_i

                If Arr_comp(C_Arr_i, C_Arr_j) <> "" Then
                    comp_Sn = Arr_comp(C_Arr_i, C_Arr_j)
                    s_wr = sm_d5 & " " & comp_Sn
                    add_l(0)

                    'задание интервала таймера
                    Timer2.Interval = n_tmr * nup2.Value
                    Timer2.Start()

                    ThreadStart1()
                End If

            End If
        End If

    End Sub

    ''' <summary>
    ''' Selects each third-level node in turn and calls ThreadStart1 for it immediately, without
    ''' Timer2 and without waiting for the previous scan to finish.
    ''' </summary>
    Private Sub scan_all1()
        'сканирование всех доменов
        For Each node As TreeNode In viewPC.Nodes
            For Each node1 As TreeNode In node.Nodes
                For Each node2 As TreeNode In node1.Nodes
                    viewPC.SelectedNode = node2
                    viewPC.Select()

                    If viewPC.SelectedNode Is Nothing Then
                        mes()
                    ElseIf viewPC.SelectedNode.Parent Is Nothing Then
                        mes()
                    ElseIf viewPC.SelectedNode.Parent.Parent Is Nothing Then
                        mes()
                    Else
                        comp_Sn = viewPC.SelectedNode.Text.Trim

                        If comp_Sn <> "" Then

                            Button2.Enabled = False

                            s_wr = sm_d5 & " " & comp_Sn
                            add_l(0)

                            ThreadStart1()

                        Else
                            mes()
                        End If
                    End If

                Next

            Next
        Next

    End Sub


    ''' <summary>
    ''' Stop button: All is cleared before the threads are aborted, so no chaining follows. The stop
    ''' is logged with icon 5. Button3 is disabled before test_b4 runs, because test_b4 enables the
    ''' view and delete buttons only while Button3 is off.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        All = False
        Button1.Enabled = True
        Button2.Enabled = True

        'сбросить потоки
        If Thread1 IsNot Nothing Then
            Thread1.Abort()
        End If
        If Thread2 IsNot Nothing Then
            Thread2.Abort()
        End If

        pgb1.Value = 0
        pgb2.Value = 0

        s_wr = sm_d9

        add_l(5)

        Button3.Enabled = False

        viewPC.Select()
        test_b4()
    End Sub

    ''' <summary>
    ''' Selects the node under the pointer on any mouse button, so the buttons act on the node that
    ''' was clicked.
    ''' </summary>
    Private Sub viewPC_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles viewPC.MouseDown
        mySelectedNode = viewPC.GetNodeAt(e.X, e.Y)
        If Not mySelectedNode Is Nothing Then
            viewPC.SelectedNode = mySelectedNode
            viewPC.Select()
        End If
    End Sub

    Private Sub viewPC_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles viewPC.AfterSelect
        test_b4()
    End Sub


    ''' <summary>
    ''' Buttons 4 and 5 are enabled only for a third-level node whose file Cfk_dir\name &amp; r
    ''' exists, and only while no scan is running (Button3 disabled). In every other case both stay
    ''' off.
    ''' </summary>
    Private Sub test_b4()
        Button4.Enabled = False
        Button5.Enabled = False

        If viewPC.SelectedNode Is Nothing Then
        ElseIf viewPC.SelectedNode.Parent Is Nothing Then
        ElseIf viewPC.SelectedNode.Parent.Parent Is Nothing Then
        ElseIf File.Exists(Cfk_dir & "\" & viewPC.SelectedNode.Text.Trim & r) = False Then
        Else
            If Button3.Enabled = False Then
                Button4.Enabled = True
                Button5.Enabled = True
            Else
                Button4.Enabled = False
                Button5.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Passes the node text in the shared n_Comp field for the duration of the modal frmShowCfk
    ''' dialog, then clears it.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        'показ файла конфигурации
        If viewPC.SelectedNode Is Nothing Then
        ElseIf viewPC.SelectedNode.Parent Is Nothing Then
        ElseIf viewPC.SelectedNode.Parent.Parent Is Nothing Then
        Else

            n_Comp = viewPC.SelectedNode.Text.Trim
            Dim f As New frmShowCfk
            f.ShowDialog(Me)
            n_Comp = ""

            viewPC.Select()

        End If
    End Sub

    ''' <summary>
    ''' Shows a message once Cur_Line1 has passed Max_ArrChan.
    ''' </summary>
    Private Sub test_line1()

        If Cur_Line1 > Max_ArrChan Then
            MsgBox("ok")
        End If
    End Sub


    ''' <summary>
    ''' Fills columns 3 to 5 of rows 0 to 17 with the "changed", "found" and "not found" labels for
    ''' each item. Processor row 6 is repeated in Proc_Data row 0. Lang "1" gives Russian and "2"
    ''' gives English. Any other value leaves the entries cleared.
    ''' </summary>
    Private Sub init_data()

        ' Array.Clear counts elements across all dimensions in row-major order, so only the first
        ' 12 and the first 156 elements are reset.
        Array.Clear(Proc_Data, 0, 12)
        Array.Clear(Arr_Data, 0, 156)

        If Lang = "1" Then

            Arr_Data(0, 3) = "Изменено имя компьютера"
            Arr_Data(0, 4) = "Найдено имя компьютера"
            Arr_Data(0, 5) = "Не найдено имя компьютера"

            Arr_Data(1, 3) = "Смена пользователя"
            Arr_Data(1, 4) = "Найден пользователь"
            Arr_Data(1, 5) = "Не найден пользователь"

            Arr_Data(2, 3) = "Смена домена"
            Arr_Data(2, 4) = "Найден домен"
            Arr_Data(2, 5) = "Не найден домен"

            Arr_Data(3, 3) = "Изменён размер памяти"
            Arr_Data(3, 4) = "Найдена память"
            Arr_Data(3, 5) = "Не найдена память"

            Arr_Data(4, 3) = "Смена материнской платы"
            Arr_Data(4, 4) = "Найдена материнская плата"
            Arr_Data(4, 5) = "Не найдена материнская плата"

            Arr_Data(5, 3) = "Смена Bios"
            Arr_Data(5, 4) = "Найден Bios"
            Arr_Data(5, 5) = "Не найден Bios"

            Arr_Data(6, 3) = "Замена процессора"
            Arr_Data(6, 4) = "Найден процессор"
            Arr_Data(6, 5) = "Не найден процессор"

            Proc_Data(0, 3) = "Замена процессора"
            Proc_Data(0, 4) = "Найден процессор"
            Proc_Data(0, 5) = "Не найден процессор"

            Arr_Data(7, 3) = "Замена сетевой карты"
            Arr_Data(7, 4) = "Найдена сетевая карта"
            Arr_Data(7, 5) = "Не найдена сетевая карта"

            Arr_Data(8, 3) = "Смена IP адреса"
            Arr_Data(8, 4) = "Найден IP адрес"
            Arr_Data(8, 5) = "Не найден IP адрес"

            Arr_Data(9, 3) = "Смена MAC адреса"
            Arr_Data(9, 4) = "Найден MAC адрес"
            Arr_Data(9, 5) = "Не найден MAC адрес"

            Arr_Data(10, 3) = "Смена DHCP сервера"
            Arr_Data(10, 4) = "Найден DHCP сервер"
            Arr_Data(10, 5) = "Не найден DHCP сервер"


            Arr_Data(11, 3) = "Смена версий"
            Arr_Data(11, 4) = "Найдена"
            Arr_Data(11, 5) = "Не найдена"

            Arr_Data(12, 3) = "Замена видеокарты"
            Arr_Data(12, 4) = "Найдена видеокарта"
            Arr_Data(12, 5) = "Не найдена видеокарта"

            Arr_Data(13, 3) = "Смена монитора"
            Arr_Data(13, 4) = "Найден монитор"
            Arr_Data(13, 5) = "Не найден монитор"

            Arr_Data(14, 3) = "Замена мыши"
            Arr_Data(14, 4) = "Найдена мышь"
            Arr_Data(14, 5) = "Не найдена мышь"

            Arr_Data(15, 3) = "Замена клавиатуры"
            Arr_Data(15, 4) = "Найдена клавиатура"
            Arr_Data(15, 5) = "Не найдена клавиатура"


            Arr_Data(16, 3) = "Замена звуковой карты"
            Arr_Data(16, 4) = "Найдена звуковая карта"
            Arr_Data(16, 5) = "Не найдена звуковая карта"

            Arr_Data(17, 3) = "Замена CDROM"
            Arr_Data(17, 4) = "Найден CDROM"
            Arr_Data(17, 5) = "Не найден CDROM"

        End If

        If Lang = "2" Then

            Arr_Data(0, 3) = "The name of a computer is changed"
            Arr_Data(0, 4) = "The name of a computer is found"
            Arr_Data(0, 5) = " The name of a computer is not found"

            Arr_Data(1, 3) = "Change of the user"
            Arr_Data(1, 4) = "The user is found"
            Arr_Data(1, 5) = "The user is not found"

            Arr_Data(2, 3) = "Change of the domain"
            Arr_Data(2, 4) = "The domain is found"
            Arr_Data(2, 5) = "The domain is not found"

            Arr_Data(3, 3) = "The size of memory is changed"
            Arr_Data(3, 4) = "Memory is found"
            Arr_Data(3, 5) = "Memory is Not found"

            Arr_Data(4, 3) = "Change of a motherboard"
            Arr_Data(4, 4) = "The motherboard is found"
            Arr_Data(4, 5) = "The motherboard is not found"

            Arr_Data(5, 3) = "Change Bios"
            Arr_Data(5, 4) = "Is found Bios"
            Arr_Data(5, 5) = "Is not found Bios"

            Arr_Data(6, 3) = "Change of the processor"
            Arr_Data(6, 4) = "The processor is found"
            Arr_Data(6, 5) = "The processor is not found"

            Proc_Data(0, 3) = "Change of the processor"
            Proc_Data(0, 4) = "The processor is found"
            Proc_Data(0, 5) = "The processor is not found"

            Arr_Data(7, 3) = "Change of network adapter"
            Arr_Data(7, 4) = "The network adapter is found"
            Arr_Data(7, 5) = "The network adapter is not found"

            Arr_Data(8, 3) = "Change IP address"
            Arr_Data(8, 4) = "Is found IP address"
            Arr_Data(8, 5) = "Is not found IP address"

            Arr_Data(9, 3) = "Change MAC address"
            Arr_Data(9, 4) = "Is found MAC address"
            Arr_Data(9, 5) = "Is not found MAC address"

            Arr_Data(10, 3) = "Change DHCP server"
            Arr_Data(10, 4) = "Is found DHCP server"
            Arr_Data(10, 5) = "Is not found DHCP server"

            Arr_Data(11, 3) = "Change of versions"
            Arr_Data(11, 4) = "Is found"
            Arr_Data(11, 5) = "Is not found"

            Arr_Data(12, 3) = "Change of video adapter"
            Arr_Data(12, 4) = "Is found video adapter"
            Arr_Data(12, 5) = "Is not found video adapter"

            Arr_Data(13, 3) = "Change of the monitor"
            Arr_Data(13, 4) = "The monitor is found"
            Arr_Data(13, 5) = "The monitor is not found"


            Arr_Data(14, 3) = "Change of the mouse"
            Arr_Data(14, 4) = "The mouse is found"
            Arr_Data(14, 5) = "The mouse is not found"

            Arr_Data(15, 3) = "Change of the keyboard"
            Arr_Data(15, 4) = "The keyboard is found"
            Arr_Data(15, 5) = "The keyboard is not found"

            Arr_Data(16, 3) = "Change of soundblaster"
            Arr_Data(16, 4) = "The soundblaster is found"
            Arr_Data(16, 5) = "The soundblaster is not found"

            Arr_Data(17, 3) = "Change CDROM"
            Arr_Data(17, 4) = "Is found CDROM"
            Arr_Data(17, 5) = "Is not found CDROM"

        End If

    End Sub


    ''' <summary>
    ''' Deletes the selected computer's file Cfk_dir\name &amp; r after an OK/Cancel confirmation. A
    ''' failed delete is ignored silently. test_b4 then runs again because the file may now be gone.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        'удаление

        If viewPC.SelectedNode Is Nothing Then
        ElseIf viewPC.SelectedNode.Parent Is Nothing Then
        ElseIf viewPC.SelectedNode.Parent.Parent Is Nothing Then
        Else

            If File.Exists(Cfk_dir & "\" & viewPC.SelectedNode.Text.Trim & r) Then
                If MsgBox(s3 & " " & viewPC.SelectedNode.Text.Trim & r, _
                MsgBoxStyle.Question Or MsgBoxStyle.OkCancel, _
                s4) = MsgBoxResult.Ok Then
                    Try
                        File.Delete(Cfk_dir & "\" & viewPC.SelectedNode.Text.Trim & r)
                    Catch ex As Exception
                    End Try
                End If
            End If

            test_b4()
            viewPC.Select()

        End If
    End Sub

    ''' <summary>
    ''' Automatic scan: acts only while idle (Button1 and Button2 on, Button3 off) and with
    ''' CheckBox1 checked. It reads the last scan time from the registry and starts a batch once
    ''' nup1 hours have passed. For example, a saved time of 10:00 with nup1 = 6 triggers on the
    ''' first tick at or after 16:00.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        'таймер

        If Button1.Enabled = True And Button2.Enabled = True And _
        Button3.Enabled = False Then
            'проверка на задание
            Dim nn1 As Boolean = False

            If CheckBox1.Checked = True Then

                Dim dd1 As String = GetSetting(MyName, MySection, name4, "")

                If dd1 <> "" Then
                    Dim DDat As DateTime

                    Try
                        ' The string is converted to a date using the current culture. Text that
                        ' cannot be parsed sets nn1 and skips this tick.
                        DDat = dd1
                    Catch ex As Exception
                        nn1 = True
                    End Try

                    If nn1 = False Then

                        If DDat.AddHours(nup1.Value) <= Now Then
                            begin_scan()
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Stored with the current culture's ToString, which is the format that Timer1_Tick parses
    ''' back.
    ''' </summary>
    Private Sub save_time()
        SaveSetting(MyName, MySection, name4, Now.ToString)
    End Sub

    ''' <summary>
    ''' The time is saved before the scan starts, so later ticks measure the next interval from now.
    ''' add_dom then takes over.
    ''' </summary>
    Private Sub begin_scan()
        All = True
        pgb2.Value = 0
        'сохранение времени последнего сканирования
        save_time()
        add_dom()
    End Sub

    ''' <summary>
    ''' Stores the checkbox state and allows the hour interval to be edited only while automatic
    ''' scanning is on.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles CheckBox1.CheckedChanged

        SaveSetting(MyName, MySection, name5, CheckBox1.Checked.ToString)

        If CheckBox1.Checked = True Then
            nup1.Enabled = True
        Else
            nup1.Enabled = False
        End If

    End Sub

    Private Sub nup1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) _
    Handles nup1.ValueChanged

        SaveSetting(MyName, MySection, name6, nup1.Value.ToString)

    End Sub

    ''' <summary>
    ''' Ensures the log file exists, then appends one line in the form "k dd.MM.yyyy HH:mm:ss
    ''' message". The file is opened with FileShare.ReadWrite so other readers are not blocked.
    ''' Closing the writer also closes the FileStream beneath it.
    ''' </summary>
    Private Sub add_file(ByVal k As Integer)

        Dim Nm As String = Log_Dir & "\" & Log_Name
        If File.Exists(Nm) = False Then
            Fl1 = New FileInfo(Nm)
            Swl = Fl1.CreateText
            Swl.Close()
        End If

        Fsl = New FileStream(Nm, FileMode.Append, FileAccess.Write, FileShare.ReadWrite)
        Sw1 = New StreamWriter(Fsl)

        Sw1.WriteLine(k.ToString & " " & add_xx() & s_wr)

        Sw1.Close()

    End Sub

    ''' <summary>
    ''' Assigning a new comparer makes the ListView sort right away by the clicked column.
    ''' </summary>
    Private Sub l_scan_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles l_scan.ColumnClick
        l_scan.ListViewItemSorter = New ListViewItemComparer(e.Column)
    End Sub

    ''' <summary>
    ''' Blanks the name field and the eight IP octet boxes.
    ''' </summary>
    Private Sub clearIml1()
        txtNameIP.Text = EmptyString
        txtIP1.Text = EmptyString
        txtIP2.Text = EmptyString
        txtIP3.Text = EmptyString
        txtIP4.Text = EmptyString
        txtIP5.Text = EmptyString
        txtIP6.Text = EmptyString
        txtIP7.Text = EmptyString
        txtIP8.Text = EmptyString
    End Sub

    ''' <summary>
    ''' Validates one IP octet box: a value outside 0 to 255, or text that CInt cannot convert,
    ''' shows the warning, restores the text through undo_txt and returns focus. An empty box is
    ''' accepted. CInt rounds decimal text instead of rejecting it.
    ''' </summary>
    Public Sub RefrTxtIP(ByVal sender As Object, ByVal e As EventArgs)
        'обработка введённого адреса IP и Сети в текст боксах
        'обработка диапазонов именно

        Dim sd1 As Integer
        Dim rnT1 As TextBox = CType(sender, TextBox)

        If rnT1.Text = EmptyString Then
        Else

            Try
                sd1 = CInt(rnT1.Text)

                If sd1 < 0 Or sd1 > 255 Then
                    MsgBox(sst4, MsgBoxStyle.Exclamation, sst5)
                    undo_txt(rnT1)
                    rnT1.Focus()
                End If

            Catch ex As Exception
                MsgBox(sst4, MsgBoxStyle.Exclamation, sst5)
                undo_txt(rnT1)
                rnT1.Focus()
            Finally

            End Try

        End If

    End Sub

End Class
