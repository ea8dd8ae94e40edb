' Finds the computers to scan, either by walking the WinNT: directory provider domain by domain or
' by expanding the stored IP address ranges that are marked as permitted. init_comp localises the
' form, loads the saved ranges into lsv1, fills the a_S section names and restores the schedule
' and timeout settings. It then calls add_dom, which seeds the tree and starts job on a background
' thread. job fills the shared Arr_dom and Arr_comp arrays under SyncLock Me and raises Complete.
' jobHandler hands that event to the UI thread through BeginInvoke, and there J1Handler builds the
' domain and computer tree, sets the progress maximum and goes on to scan_all when All is set.
Imports System.DirectoryServices
Partial Public Class frmScan
    Inherits Parent

    ''' <summary>
    ''' Runs the form setup in a fixed order: strings first, because the list columns take their
    ''' headers from snl1 to snl3 and sm_0 to sm_2; then data and event wiring; and add_dom last,
    ''' because it starts the search thread whose results need the tree root and handlers in place.
    ''' </summary>
    Private Sub init_comp()
        ' Only language code "2" replaces the message strings and captions; for any other value
        ' the fields and the designer captions keep whatever they already hold.
        If Lang = "2" Then
            s1 = "It is impossible to create a file."
            s2 = "Error."
            s3 = "You really wish to delete a file"
            s4 = "Attention ..."
            s5 = "Record will be deleted. Are you sure?"
            s6 = "You wish to save changes of data?"
            s7 = "Record is not found, probably, it was deleted by other user on a network. "
            s_d1 = "The disk drive is not found"
            s_d2 = "The disk drive is found"
            s_ld1 = "The logic disk is not found"
            s_ld2 = "The logic disk is found"
            s_pd1 = "The printer is not found"
            s_pd2 = "The printer is found"
            s_sd1 = "Access to a resource is closed"
            s_sd2 = "Access to a resource is opened"
            s_pr1 = "The program is deleted"
            s_pr2 = "The program is installed"
            s_pr3 = "version"
            s_pr4 = "from"
            s_pg1 = "The group of programs is deleted"
            s_pg2 = "The group of programs is added"
            s_pg3 = "user -"
            s_pg4 = "from"
            s_ps1 = "Removal from Startup"
            s_ps2 = "Addition in Startup"
            s_ps3 = "name -"
            s_ps4 = "command -"
            s_ps5 = "location -"
            s_ps6 = "user -"
            s_m1 = "buttons"
            s_cd1 = "Is not found CDROM"
            s_cd2 = "Is found CDROM"
            s_fl1 = "Is not found"
            s_fl2 = "Is found"
            s_mod1 = "The modem is not found"
            s_mod2 = "The modem is found:"
            s_pcm1 = "Is not found"
            s_pcm2 = "Is found"
            s_flash1 = "Is not found"
            s_flash2 = "Is found"
            s_raid1 = "Is not found"
            s_raid2 = "Is found"
            s_ir1 = "Is not found"
            s_ir2 = "Is found"
            s_strim1 = "Is not found"
            s_strim2 = "Is found"
            sm_0 = "Date"
            sm_1 = "Time"
            sm_2 = "The text of the message"
            sm_d1 = "The beginning of search of domains in a network"
            sm_d2 = "Number of domains in a network"
            sm_d3 = "The domain is not found"
            sm_d4 = "Number of computers in a network"
            sm_d5 = "Try connections to a computer"
            sm_d6 = "Reception of a configuration"
            sm_d7 = "A mistake of connection to"
            sm_d8 = "A mistake at scanning - "
            sm_d9 = "A cancelling of operation of scanning"
            sm_d10 = "Scanning a network is completed"
            sm_d11 = "The configuration is successfully received"
            sm_d12 = "The waiting time has ended."
            s_tr_1 = "All network"
            s_s1 = "Choose a computer."
            s_s2 = "Attention ..."

            snl1 = "Name"
            snl2 = "Permit"
            snl3 = "The operator"

            sst1 = "Yes"
            sst2 = "No"
            sst3 = "All network"
            sst4 = "Range of admissible values from 0 up to 255."
            sst5 = "An error, wrong number ..."

            Me.Text = "Network explorer NT"
            Label3.Text = "Journal of a current session"
            checkIPFix.Text = "To scan a range of addresses"
            Label4.Text = "Name"
            checkIP.Text = "The range is permit"
            CheckBox1.Text = "Scanning under the schedule"
            Label1.Text = "Next time over"
            Label2.Text = "hours"
            Label8.Text = "Timeout"
            Label7.Text = "minutes"
            ToolTip1.ToolTipTitle = "Purpose of the button"
            ToolTip1.SetToolTip(Button7, "To save changes")
            ToolTip1.SetToolTip(Button6, "To add range IP addresses")
            ToolTip1.SetToolTip(Button8, "To delete range IP addresses")
            ToolTip1.SetToolTip(Button9, "Help")
            ToolTip1.SetToolTip(Button4, "Viewing of file of configuration")
            ToolTip1.SetToolTip(Button5, "Deleting of file of configuration")
            ToolTip1.SetToolTip(Button2, "Reception of configuration of the chosen computer")
            ToolTip1.SetToolTip(Button3, "To stop process of scanning")
            ToolTip1.SetToolTip(Button1, "To receive configuration of all computers in network")
            Button7.Text = "Save data"
            Button6.Text = "Add data"
            Button8.Text = "To delete"
            MenuItem1.Text = "Save data"
            MenuItem2.Text = "Add data - Insert"
            MenuItem3.Text = "Delete data - Delete"
            Button9.Text = "Helpmate"

        End If

        clearIml1()
        ' All eight octet boxes share RefrTxtIP on Leave, while the name box uses the shared
        ' Module_Main.RefrTxt handler.
        AddHandler txtNameIP.Leave, AddressOf Module_Main.RefrTxt
        AddHandler txtIP1.Leave, AddressOf RefrTxtIP
        AddHandler txtIP2.Leave, AddressOf RefrTxtIP
        AddHandler txtIP3.Leave, AddressOf RefrTxtIP
        AddHandler txtIP4.Leave, AddressOf RefrTxtIP
        AddHandler txtIP5.Leave, AddressOf RefrTxtIP
        AddHandler txtIP6.Leave, AddressOf RefrTxtIP
        AddHandler txtIP7.Leave, AddressOf RefrTxtIP
        AddHandler txtIP8.Leave, AddressOf RefrTxtIP
        ' The fixed-range option is restored from the stored event value name162 and is checked
        ' only when that value equals the string form of True, "True".
        checkIPFix.Checked = (GetEvent(name162) = True.ToString)
        checkIP.Checked = True
        ' Holds a single icon, so every range row below is created with image index 0.
        imlIP = New ImageList
        imlIP.Images.Add(pctIP.Image)
        lsv1.SmallImageList = imlIP
        lsv1.View = View.Details
        lsv1.Columns.Add(snl1, 110, HorizontalAlignment.Left)
        lsv1.Columns.Add("IP1", 100, HorizontalAlignment.Center)
        lsv1.Columns.Add("IP2", 100, HorizontalAlignment.Center)
        lsv1.Columns.Add(snl2, 70, HorizontalAlignment.Center)
        lsv1.Columns.Add(snl3, 120, HorizontalAlignment.Center)
        SetHeader(Me, lsv1)
        ' Only variant "0" fills ds here through OleDb; for other variants the loop below reads
        ' ds.Tables("tblIP") as it already stands.
        If TypeOfVersion = "0" Then
            c = New OleDb.OleDbConnection(S_Con)
            da = New OleDb.OleDbDataAdapter("select * from tblIP order by fldNameIP", c)
            cm = New OleDb.OleDbCommandBuilder(da)
            ' FillSchema runs before Fill so that the table carries the source's key information,
            ' which OleDbCommandBuilder needs to generate update and delete commands for later
            ' saves.
            da.FillSchema(ds, SchemaType.Source, "tblIP")
            da.Fill(ds, "tblIP")
        End If
        Dim str3(4) As String
        Dim item3 As ListViewItem
        For Each dr In ds.Tables("tblIP").Rows
            str3(0) = loadText(dr, "fldNameIP")
            str3(1) = loadText(dr, "fldIP1").ToString.Trim & "." & loadText(dr, "fldIP2").ToString.Trim & "." & _
                    loadText(dr, "fldIP3").ToString.Trim & "." & loadText(dr, "fldIP4").ToString.Trim


            str3(2) = loadText(dr, "fldIP5").ToString.Trim & "." & loadText(dr, "fldIP6").ToString.Trim & "." & _
                    loadText(dr, "fldIP7").ToString.Trim & "." & loadText(dr, "fldIP8").ToString.Trim

            ' The permit column shows sst1 or sst2 from the boolean fldIP, and job later expands
            ' only the rows where fldIP is True.
            str3(3) = CType(IIf(dr("fldIP") = True, sst1, sst2), String)
            str3(4) = loadText(dr, "fldOperator")

            item3 = New ListViewItem(str3, 0)
            ' The record key fldKodIP rides in Tag so that a row in lsv1 can be matched back to
            ' its tblIP record.
            item3.Tag = dr("fldKodIP")
            lsv1.Items.Add(item3)
        Next
        ' Resets the first 37 section slots before indices 0 to 35 and slot m_m are filled with
        ' the section names.
        Array.Clear(a_S, 0, 37)
        a_S(0) = "ComputerSystem"
        a_S(1) = "BaseBoard"
        a_S(2) = "Bios"
        a_S(3) = "PhysicalMemory"
        a_S(4) = "Processor"
        a_S(5) = "NetworkAdapterConfiguration"
        a_S(6) = "OperatingSystem"
        a_S(7) = "Patch"
        a_S(8) = "VideoController"
        a_S(9) = "DesktopMonitor"
        a_S(10) = "DiskDrive"
        a_S(11) = "LogicalDisk"
        a_S(12) = "MappedLogicalDisk"

        a_S(13) = "PointingDevice"
        a_S(14) = "Keyboard"
        a_S(15) = "SoundDevice"
        a_S(16) = "Printer"
        a_S(17) = "Device_CDROM"
        a_S(18) = "Device_Floppy"
        a_S(19) = "Device_Modem"
        a_S(20) = "Device_IDE"
        a_S(21) = "Device_FloppyController"
        a_S(22) = "Device_USB"
        a_S(23) = "Device_COM"
        a_S(24) = "Device_PCMCIA"


        a_S(m_Data) = "Device_System"
        a_S(26) = "Device_Flash"
        a_S(27) = "Device_RAID"
        a_S(28) = "Device_IR"
        a_S(29) = "Device_Strimmer"

        a_S(30) = "Share"
        a_S(31) = "Product"
        a_S(32) = "LogicalProgramGroup"
        a_S(33) = "StartupCommand"

        a_S(34) = "Process"
        a_S(35) = "Device_Computer"

        a_S(m_m) = c_Sect

        init_data()

        ' The root of the ADSI WinNT provider; its children are the domains and workgroups visible
        ' on the network, which both get_comp and job enumerate.
        entryPC.Path = "WinNT:"
        iml1 = New ImageList
        iml2 = New ImageList

        ' The tree icons are used by index: 0 for the "All network" root, 1 for a domain or range,
        ' and 2 for a computer.
        iml1.Images.Add(pct1.Image)
        iml1.Images.Add(pct2.Image)
        iml1.Images.Add(pct3.Image)

        viewPC.ImageList = iml1
        viewPC.ImageIndex = 0

        ' l_scan's journal rows draw their icons from these six images.
        iml2.Images.Add(pct4.Image)
        iml2.Images.Add(pct2.Image)
        iml2.Images.Add(pct5.Image)
        iml2.Images.Add(pct3.Image)
        iml2.Images.Add(pct6.Image)
        iml2.Images.Add(pct7.Image)

        l_scan.SmallImageList = iml2
        l_scan.View = View.Details
        l_scan.Columns.Add(sm_0, 80, HorizontalAlignment.Center)
        l_scan.Columns.Add(sm_1, 65, HorizontalAlignment.Center)
        l_scan.Columns.Add(sm_2, 700, HorizontalAlignment.Left)
        SetHeader(Me, l_scan)
        ' Left False so that job raises Complete when it finishes; when it is True, job ends
        ' without reporting.
        End_Scan = False
        ' These events are raised on worker threads, so each handler only re-posts its arguments
        ' to the UI thread.
        AddHandler Complete, AddressOf Me.jobHandler
        AddHandler Complete1, AddressOf Me.jobHandler1
        AddHandler Complete2, AddressOf Me.jobHandler2
        AddHandler Complete3, AddressOf Me.jobHandler3
        pgb1.Value = 0
        All = False
        anf = False
        Button3.Enabled = False
        Button4.Enabled = False
        Button5.Enabled = False
        Dim value14 As String
        Dim value15 As String
        Dim valBool As Boolean
        Dim valAnge As Integer
        ' Restores the schedule flag from the VB registry settings under MyName and MySection; a
        ' value that does not convert to Boolean is ignored, and the checkbox keeps its current
        ' state.
        value14 = GetSetting(MyName, MySection, name5, "")
        If value14 <> "" Then
            Try
                valBool = CType(value14, Boolean)

                Me.CheckBox1.Checked = valBool
            Catch ex As Exception

            End Try
        End If
        valAnge = 0
        ' Restores the schedule interval; a non-numeric value, or one that falls outside nup1's
        ' Minimum and Maximum (assigning it throws), is silently ignored.
        value15 = GetSetting(MyName, MySection, name6, "")
        If value15 <> "" Then
            Try
                valAnge = CType(value15, Integer)
                nup1.Value = CType(valAnge, Decimal)
            Catch ex As Exception
            End Try
        End If
        ' The interval can be edited only while scheduled scanning is on.
        If CheckBox1.Checked = True Then
            nup1.Enabled = True
        Else
            nup1.Enabled = False
        End If
        'Timeout
        value15 = GetSetting(MyName, MySection, name168, "")
        ' The timeout defaults to 5, which is written back whenever the stored value is missing or
        ' unreadable, so later reads always find a number.
        If value15 <> "" Then
            Try
                nup2.Value() = CType(value15, Integer)
            Catch ex As Exception
                nup2.Value() = 5
                SaveSetting(MyName, MySection, name168, nup2.Value.ToString)
            End Try

        Else
            nup2.Value() = CType(5, Integer)
            SaveSetting(MyName, MySection, name168, nup2.Value.ToString)
        End If

        ' The search thread reports through BeginInvoke, which needs the window handle.
        CreateHandle()
        ' Starts the domain search; this must come after CreateHandle, because the search reports
        ' back through BeginInvoke.
        add_dom()

    End Sub

    ''' <summary>
    ''' Complete3 fires on a worker thread, and BeginInvoke queues J1Handler3 on the UI thread
    ''' without making the worker wait; the arguments travel in an Object array that must match the
    ''' JHandler3 signature.
    ''' </summary>
    Protected Sub jobHandler3(ByVal kk1 As Integer)
        Me.BeginInvoke(New JHandler3(AddressOf J1Handler3), New Object() {kk1})
    End Sub
    ''' <summary>
    ''' Same hand-off for Complete2, passing the string and index on to J1Handler2.
    ''' </summary>
    Protected Sub jobHandler2(ByVal s As String, ByVal kk1 As Integer)
        Me.BeginInvoke(New JHandler2(AddressOf J1Handler2), New Object() {s, kk1})
    End Sub
    ''' <summary>
    ''' Same hand-off for Complete1, passing the name and index on to J1Handler1.
    ''' </summary>
    Protected Sub jobHandler1(ByVal n_F As String, ByVal kk1 As Integer)
        Me.BeginInvoke(New JHandler1(AddressOf J1Handler1), New Object() {n_F, kk1})
    End Sub

    ''' <summary>
    ''' Starts job1 on a new thread and stores it in Thread2; the call returns at once without
    ''' waiting for the thread.
    ''' </summary>
    Public Sub ThreadStart1()
        ' создаем объект делегата
        Dim oTS1 As New Threading.ThreadStart(AddressOf job1)
        ' создаем объект потока, передавая
        ' в его конструктор делегат
        ' и запускаем поток на выполнение
        Thread2 = New Threading.Thread(oTS1)
        Thread2.Start()

    End Sub
    ''' <summary>
    ''' Logs the start of the search and resets the tree to a single "All network" root held in
    ''' Node1, which J1Handler later fills with domains. It then starts job on Thread1.
    ''' </summary>
    Private Sub add_dom()

        s_wr = sm_d1
        add_l(0)
        ' Hiding the tree during the rebuild avoids repainting it node by node.
        viewPC.Hide()
        viewPC.Nodes.Clear()
        Node1 = New TreeNode(s_tr_1, 0, 0)
        viewPC.Nodes.Add(Node1)
        viewPC.Show()

        ' While the search runs, only the stop button Button3 is active; J1Handler re-enables
        ' Button1 when no full scan follows.
        Button3.Enabled = True
        Button4.Enabled = False
        Button5.Enabled = False
        Button1.Enabled = False
        ThreadStart()

    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        begin_scan()
    End Sub
    ''' <summary>
    ''' Builds the tree synchronously on the calling thread, placing only children whose
    ''' SchemaClassName is "Computer" under each domain. The root is added only after both loops
    ''' finish, so an exception leaves the tree empty and is swallowed without a message.
    ''' </summary>
    Private Sub get_comp()

        Dim d_e As DirectoryEntry, d_e1 As DirectoryEntry
        Dim nodeDomain As TreeNode, node2 As TreeNode
        Try
            viewPC.Nodes.Clear()

            Node1 = New TreeNode(sst3, 0, 0)
            For Each d_e In entryPC.Children
                nodeDomain = New TreeNode(d_e.Name, 1, 1)
                For Each d_e1 In d_e.Children
                    Select Case d_e1.SchemaClassName
                        Case "Computer"
                            node2 = New TreeNode(d_e1.Name, 2, 2)
                            nodeDomain.Nodes.Add(node2)
                        Case Else
                    End Select
                Next d_e1
                Node1.Nodes.Add(nodeDomain)
            Next
            viewPC.Nodes.Add(Node1)
            viewPC.ExpandAll()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Hands job's result to J1Handler on the UI thread; the array is passed by reference, not
    ''' copied.
    ''' </summary>
    Protected Sub jobHandler(ByVal arr(,) As String, ByVal i_d As Integer, ByVal i_c As Integer)

        Me.BeginInvoke(New JHandler(AddressOf J1Handler), New Object() {arr, i_d, i_c})

    End Sub
    ''' <summary>
    ''' Runs job on a new thread held in Thread1, so the slow directory enumeration does not freeze
    ''' the form.
    ''' </summary>
    Public Sub ThreadStart()

        ' создаем объект делегата
        Dim oTs As New Threading.ThreadStart(AddressOf job)
        ' создаем объект потока, передавая
        ' в его конструктор делегат
        ' и запускаем поток на выполнение
        Thread1 = New Threading.Thread(oTs)
        Thread1.Start()

    End Sub
    ''' <summary>
    ''' i_d is the last domain index (-1 when none was found), and Arr holds each domain's computer
    ''' names from column 0. For example, two domains with 3 and 4 computers give i_d = 1, a logged
    ''' domain count of 2, and i_All = 7, which becomes pgb2.Maximum.
    ''' </summary>
    Public Sub J1Handler(ByVal Arr(,) As String, ByVal i_d As Integer, ByVal i_c As Integer)
        Dim i As Integer, j As Integer, i_All As Integer
        If i_d < 0 Then
            s_wr = sm_d3
            add_l(2)
        Else
            s_wr = sm_d2 & " - " & (i_d + 1).ToString
            add_l(1)
        End If
        i_All = 0
        viewPC.Hide()
        Dim Node3 As TreeNode
        For i = 0 To i_d Step 1
            Node3 = Nothing
            ' Domains past m_Arr_Dom get no node, because job never stored their names.
            If i <= m_Arr_Dom Then
                Node3 = New TreeNode(Arr_dom(i), 1, 1)
                Node1.Nodes.Add(Node3)

            End If

            j = 0
            ' A domain's computers end at its first empty slot. In VB string comparison Nothing
            ' equals "", so the slots cleared by Array.Clear in job also stop the loop.
            Do While Arr(i, j) <> ""
                If i <= m_Arr_Dom And j <= m_Arr_Comp Then
                    Dim Node4 As TreeNode
                    Node4 = New TreeNode(Arr(i, j), 2, 2)
                    Node3.Nodes.Add(Node4)

                End If
                j = j + 1
                i_All = i_All + 1
            Loop
        Next
        If i_d >= 0 Then
            kol_Comp = i_All
            pgb2.Maximum = kol_Comp
            s_wr = sm_d4 & " - " & i_All.ToString
            add_l(3)
            viewPC.ExpandAll()
        Else
            kol_Comp = 0
        End If
        viewPC.Show()
        ' The computer count is copied into i_Comp before scan_all runs; otherwise the buttons
        ' return to their idle state.
        i_Comp = kol_Comp
        If All = True Then scan_all()
        If All = False Then
            Button3.Enabled = False
            Button1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Runs on Thread1. When PcIPFix is False it fills Arr_dom and Arr_comp from the WinNT
    ''' directory; otherwise it fills them from the permitted IP ranges, treating each range as a
    ''' domain. i_Dom ends as the last domain index, i_Comp as the last index counted across all
    ''' domains, and iComp as the index within the current domain.
    ''' </summary>
    Public Sub job()

        i_Dom = -1
        i_Comp = -1

        Dim iComp As Integer = -1     'индекс "компа" в домене
        Dim IP1 As Integer, IP2 As Integer, IP3 As Integer, IP4 As Integer, IP5 As Integer, IP6 As Integer, IP7 As Integer, IP8 As Integer
        ' Clears the previous run's names so that J1Handler's empty-slot test sees only this run's
        ' entries.
        Array.Clear(Arr_dom, 0, 201)
        Array.Clear(Arr_comp, 0, 10050201)
        If PcIPFix = False Then
            Try
                For Each ddde As DirectoryEntry In entryPC.Children()
                    'если это домен
                    i_Dom = i_Dom + 1


                    ' Writes to the shared arrays are made under SyncLock Me; a domain past
                    ' m_Arr_Dom is still counted in i_Dom, but its name is not stored.
                    SyncLock Me
                        If i_Dom <= m_Arr_Dom Then Arr_dom(i_Dom) = ddde.Name
                    End SyncLock

                    iComp = -1
                    ' Only children of the Computer schema class are counted and stored; users,
                    ' groups and other objects under the domain are skipped.
                    For Each ddde_sub As DirectoryEntry In ddde.Children()
                        Select Case ddde_sub.SchemaClassName

                            Case CType("Computer", String)
                                i_Comp = i_Comp + 1
                                iComp = iComp + 1


                                SyncLock Me
                                    If i_Dom <= m_Arr_Dom And iComp <= m_Arr_Comp Then Arr_comp(i_Dom, iComp) = ddde_sub.Name

                                End SyncLock
                        End Select

                    Next

                Next
            Catch ex As Exception When Not TypeOf ex Is Threading.ThreadAbortException
                ' The When filter excludes ThreadAbortException, so aborting Thread1 ends the walk
                ' without a message box, while other errors are reported and the scan still
                ' completes with whatever was collected.
                MsgBox(ex.Message)
            End Try

        Else

            ' Range mode reads tblIP again into its own DataSet on this thread, instead of using
            ' the form's ds, through OleDb for variant "0" or SqlClient for variant "1".
            Dim ds1 As New DataSet
            Dim B1 As Boolean = False
            If TypeOfVersion = "0" Then
                Dim cn1 As New OleDb.OleDbConnection(S_Con)
                Dim da1 As New OleDb.OleDbDataAdapter("select * from tblIP order by fldNameIP", cn1)
                Dim cm1 As New OleDb.OleDbCommandBuilder(da1)

                da1.Fill(ds1, "tblIP")
            End If
            If TypeOfVersion = "1" Then
                Dim cn1 As New SqlClient.SqlConnection(S_Con1)
                Dim da1 As New SqlClient.SqlDataAdapter("select * from tblIP order by fldNameIP", cn1)
                Dim cm1 As New SqlClient.SqlCommandBuilder(da1)

                da1.Fill(ds1, "tblIP")
            End If
            For Each dr As DataRow In ds1.Tables("tblIP").Rows
                ' Each permitted row becomes one pseudo-domain named by fldNameIP, and its
                ' addresses fill that domain's column of slots.
                If dr("fldIP") = True Then
                    i_Dom = i_Dom + 1
                    SyncLock Me

                        If i_Dom <= m_Arr_Dom Then Arr_dom(i_Dom) = loadText(dr, "fldNameIP")
                    End SyncLock
                    Dim Ss1 As String = loadText(dr, "fldIP1")
                    Dim Ss2 As String = loadText(dr, "fldIP2")
                    Dim Ss3 As String = loadText(dr, "fldIP3")
                    Dim Ss4 As String = loadText(dr, "fldIP4")

                    Dim Ss5 As String = loadText(dr, "fldIP5")
                    Dim Ss6 As String = loadText(dr, "fldIP6")
                    Dim Ss7 As String = loadText(dr, "fldIP7")
                    Dim Ss8 As String = loadText(dr, "fldIP8")

                    ' A row with any empty octet is skipped after its name is stored and i_Dom is
                    ' advanced, so it appears in the tree with no computers.
                    If Ss1 = EmptyString Or Ss2 = EmptyString Or Ss3 = EmptyString Or Ss4 = EmptyString Then Continue For
                    If Ss5 = EmptyString Or Ss6 = EmptyString Or Ss7 = EmptyString Or Ss8 = EmptyString Then Continue For
                    iComp = -1
                    Try
                        B1 = False
                        ' Any octet that fails to convert sets B1 and is reported; that range is
                        ' then skipped, but the scan goes on to the next row.
                        IP1 = CType(Ss1.Trim, Integer)
                        IP2 = CType(Ss2.Trim, Integer)
                        IP3 = CType(Ss3.Trim, Integer)
                        IP4 = CType(Ss4.Trim, Integer)

                        IP5 = CType(Ss5.Trim, Integer)
                        IP6 = CType(Ss6.Trim, Integer)
                        IP7 = CType(Ss7.Trim, Integer)
                        IP8 = CType(Ss8.Trim, Integer)

                    Catch ex As Exception
                        B1 = True
                        MsgBox(ex.Message)
                    End Try

                    If B1 = False Then

                        While IP1 <= IP5
                            ' An inner octet may run past its end value up to 255 as long as the
                            ' higher octets are still below the end address's; the prefix is
                            ' compared as a single number, for example IP1 * 256 + IP2.
                            While (IP2 <= IP6) Or IIf(IP1 < IP5, IP2 <= 255, False)
                                While (IP3 <= IP7) Or IIf(IP1 * 256 + IP2 < IP5 * 256 + IP6, IP3 <= 255, False)
                                    While (IP4 <= IP8) Or IIf(IP1 * 65536 + IP2 * 256 + IP3 < IP5 * 65536 + IP6 * 256 + IP7, IP4 <= 255, False)
                                        iComp = iComp + 1
                                        i_Comp = i_Comp + 1

                                        SyncLock Me
                                            ' Each address is stored as a dotted string in the
                                            ' current row's column, at position iComp.
                                            If i_Dom < m_Arr_Dom And iComp < m_Arr_Comp Then Arr_comp(i_Dom, iComp) = IP1.ToString.Trim & "." & IP2.ToString.Trim & "." & IP3.ToString.Trim & "." & IP4.ToString.Trim
                                        End SyncLock

                                        IP4 = IP4 + 1
                                        ' Carry into the next octet: when IP4 passes 255 and the
                                        ' first three octets have not reached the end's, IP4 restarts
                                        ' at 0 and the outer loop advances IP3. On the last of them
                                        ' the loop instead stops once IP4 passes IP8.
                                        If (IP4 > 255) And (IP1 * 65536 + IP2 * 256 + IP3 < IP5 * 65536 + IP6 * 256 + IP7) Then
                                            IP4 = 0
                                            Exit While
                                        End If
                                    End While
                                    IP3 = IP3 + 1
                                    ' Same carry one octet up: once IP3 passes 255 while the first
                                    ' two octets are still below the end's, it restarts at 0 and
                                    ' IP2 advances.
                                    If (IP3 > 255) And (IP1 * 256 + IP2 < IP5 * 256 + IP6) Then
                                        IP3 = 0
                                        Exit While
                                    End If
                                End While
                                IP2 = IP2 + 1
                                ' Once IP2 passes 255 while IP1 is still below IP5, it restarts at
                                ' 0 and IP1 advances; IP1 itself never wraps.
                                If (IP2 > 255) And (IP1 < IP5) Then
                                    IP2 = 0
                                    Exit While
                                End If
                            End While
                            IP1 = IP1 + 1
                        End While

                    End If
                End If
            Next

        End If

        ' A set End_Scan suppresses the report, so J1Handler never runs for a cancelled search.
        If End_Scan = False Then

            ' Passes the whole array, the last domain index and the last global computer index;
            ' J1Handler counts the computers again from the array itself.
            RaiseEvent Complete(Arr_comp, i_Dom, i_Comp)
        End If
    End Sub

End Class
