' Handles the main form's menu commands and its built-in help browser. Most handlers set shared
' values, show the wait cursor and open another form owned by this one, either modeless with Show
' or modal with ShowDialog inside Using. The people and place pickers lead to a report only when
' the dialog sets a shared flag. The help browser builds trv1 lazily from a folder of .htm pages,
' labelling folders and pages with their <title> text, and a search over the same folder replaces
' the tree with a flat list of hits. lsv2 opens norm, arrival and list forms through itClick,
' keyed by the selected item's Tag, and the template submenu is rebuilt from *.xlt files each time
' it opens.
Option Strict Off
Option Explicit On

Imports System.IO

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Message texts. s23 is the prompt before frmClear, s25 reports no search hits, s26 asks for a
    ''' search text, s27 heads the hit list, and s28 and s29 wrap the template folder path in the
    ''' missing-folder message.
    ''' </summary>
    Dim s23 As String
    Dim s25 As String
    Dim s26 As String
    Dim s27 As String
    Dim s28 As String
    Dim s29 As String
    ''' <summary>
    ''' Node under the pointer at the last mouse press in trv1, or Nothing when the press missed
    ''' every node.
    ''' </summary>
    Dim trv1SelNode As TreeNode

    Friend WithEvents lsv2 As System.Windows.Forms.ListView
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents trv1 As System.Windows.Forms.TreeView
    Friend WithEvents btclose As System.Windows.Forms.Button
    ''' <summary>
    ''' pp5 and pp4 only supply the images for btclose's hover swap.
    ''' </summary>
    Friend WithEvents pp5 As System.Windows.Forms.PictureBox
    Friend WithEvents pp4 As System.Windows.Forms.PictureBox
    Friend WithEvents MenuItem154 As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Opens the service kind form like MenuItem94_Click, but without the wait cursor. It has no
    ''' Handles clause, so a click reaches it only through an AddHandler hookup.
    ''' </summary>
    Private Sub MenuItem_Click94(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim F_ As New frmSprKindService()
        F_.Show(CType(Me, IWin32Window))
    End Sub
    Private Sub MenuItem95_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem95.Click
        ' The shared device, people, place, plan and order codes are all set to the same "xxx"
        ' value before the plan form is created, so values an earlier form left there are not
        ' carried into it. The wait cursor covers only construction and Load, because Show returns
        ' without waiting for the form to close.
        Me.Cursor = Cursors.WaitCursor
        strKodDevice = "xxx"
        strKodPeople = "xxx"
        strKodPlace = "xxx"
        strKodPlanService = "xxx"
        StrKodOrder = "xxx"
        Dim F_ As New frmShowPlanService()
        F_.Show(CType(Me, IWin32Window))
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem96_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem96.Click
        ' Same reset as MenuItem95_Click, followed by the service history form.
        Me.Cursor = Cursors.WaitCursor
        strKodDevice = "xxx"
        strKodPeople = "xxx"
        strKodPlace = "xxx"
        strKodPlanService = "xxx"
        StrKodOrder = "xxx"
        Dim F_ As New frmShowHistoryService()
        F_.Show(CType(Me, IWin32Window))
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub MenuItem97_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem97.Click
        Me.Cursor = Cursors.WaitCursor
        ' ShowSpr stores the table name in SprNameTable and opens frmSpr. MenuItem100 takes the
        ' same path with another table.
        ShowSpr("tblTypeOrder")
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub MenuItem98_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem98.Click
        Me.Cursor = Cursors.WaitCursor
        ' EnableSeleOrder is cleared before frmShowOrder is created. This follows the same pattern
        ' as EnableSelect = False on the people and place lists further down.
        StrKodOrder = "xxx"
        EnableSeleOrder = False
        Dim F_ As New frmShowOrder()
        F_.Show(CType(Me, IWin32Window))
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem100_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem100.Click
        Me.Cursor = Cursors.WaitCursor
        ShowSpr("tblSprStateOutlay")
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub MenuItem102_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem102.Click
        Me.Cursor = Cursors.WaitCursor
        strKodPeople = "xxx"
        strKodPlace = "xxx"
        strKodDepot = "xxx"
        ' strKodNorm is "0" here, while itClick opens the same frmShowNorm with "3" to "6" taken
        ' from the list item's Tag.
        strKodNorm = "0"
        Dim F_ As New frmShowNorm()
        F_.Show(CType(Me, IWin32Window))
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem32_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem32.Click
        Me.Cursor = Cursors.WaitCursor
        ' Flag handshake with the place picker. The flag is cleared first, then ShowDialog blocks
        ' until frmShowPlace closes, and the place report opens only if enable_SelectPlace was
        ' left True. Clearing it again afterwards keeps a stale True from opening the report on
        ' the next call.
        enable_SelectPlace = False
        Dim F_ As New frmShowPlace()
        F_.ShowDialog(CType(Me, IWin32Window))
        If enable_SelectPlace Then
            Dim F_repo_SelePlace As New repo_SelePlace()
            F_repo_SelePlace.Show(CType(Me, IWin32Window))
            enable_SelectPlace = False
        End If
        enable_SelectPlace = False
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem103_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem103.Click
        ' The report forms from here down to MenuItem52 open modeless, with no cursor change and
        ' no shared state set first.
        Dim F_repo_SeleIP As New repo_SeleIP()
        F_repo_SeleIP.Show(CType(Me, IWin32Window))
    End Sub

    Private Sub MenuItem104_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem104.Click
        Dim F_repo_SeleInvSer As New repo_SeleInvSer()
        F_repo_SeleInvSer.Show(CType(Me, IWin32Window))
    End Sub
    Private Sub MenuItem105_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem105.Click
        Dim F_repo_SeleParam As New repo_SeleParam()
        F_repo_SeleParam.Show(CType(Me, IWin32Window))
    End Sub

    Private Sub MenuItem106_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem106.Click
        Dim F_repo_SeleDevicePrice As New repo_SeleDevicePrice()
        F_repo_SeleDevicePrice.Show(CType(Me, IWin32Window))
    End Sub

    Private Sub MenuItem107_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem107.Click
        Dim F_repo_SeleDeviceMol As New repo_SeleDeviceMol()
        F_repo_SeleDeviceMol.Show(CType(Me, IWin32Window))
    End Sub

    Private Sub MenuItem108_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem108.Click
        Dim F_repo_SeleMove As New repo_SeleMove()
        F_repo_SeleMove.Show(CType(Me, IWin32Window))
    End Sub
    Private Sub MenuItem109_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem109.Click
        Dim F_repo_SelePlanService As New repo_SelePlanService()
        F_repo_SelePlanService.Show(CType(Me, IWin32Window))
    End Sub

    Private Sub MenuItem110_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem110.Click
        Dim F_repo_SeleHistoryService As New repo_SeleHistoryService()
        F_repo_SeleHistoryService.Show(CType(Me, IWin32Window))
    End Sub

    Private Sub MenuItem111_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem111.Click
        Dim F_repo_SeleList As New repo_SeleList()
        F_repo_SeleList.Show(CType(Me, IWin32Window))
    End Sub
    Private Sub MenuItem34_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem34.Click
        Dim F_repo_SeleProgramms As New repo_SeleProgramms()
        F_repo_SeleProgramms.Show(CType(Me, IWin32Window))
    End Sub
    Private Sub MenuItem54_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem54.Click
        Dim F_repo_SeleMove1 As New repo_SeleMove1()
        F_repo_SeleMove1.Show(CType(Me, IWin32Window))
    End Sub

    Private Sub MenuItem37_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem37.Click
        Dim F_repo_SeleOutlay As New repo_SeleOutlay()
        F_repo_SeleOutlay.Show(CType(Me, IWin32Window))
    End Sub

    Private Sub MenuItem50_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem50.Click
        Dim F_repo_SeleOutlayRas As New repo_SeleOutlayRas()
        F_repo_SeleOutlayRas.Show(CType(Me, IWin32Window))
    End Sub

    Private Sub MenuItem53_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem53.Click
        Dim F_repo_SeleCostOutlay As New repo_SeleCostOutlay()
        F_repo_SeleCostOutlay.Show(CType(Me, IWin32Window))
    End Sub
    Private Sub MenuItem38_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem38.Click
        Dim F_repo_SeleDeviceAll As New repo_SeleDeviceAll()
        F_repo_SeleDeviceAll.Show(CType(Me, IWin32Window))
    End Sub

    Private Sub MenuItem49_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem49.Click
        Dim F_repo_SeleDeviceUst As New repo_SeleDeviceUst()
        F_repo_SeleDeviceUst.Show(CType(Me, IWin32Window))
    End Sub

    Private Sub MenuItem39_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem39.Click
        Dim F_repo_SeleDeviceInv As New repo_SeleDeviceInv()
        F_repo_SeleDeviceInv.Show(CType(Me, IWin32Window))
    End Sub

    Private Sub MenuItem52_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem52.Click
        Dim F_repo_SeleCosts As New repo_SeleCosts()
        F_repo_SeleCosts.Show(CType(Me, IWin32Window))
    End Sub

    Private Sub MenuItem33_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem33.Click
        Me.Cursor = Cursors.WaitCursor
        ' Same handshake as MenuItem32_Click, using enable_SelectPeople and the people report.
        enable_SelectPeople = False
        Dim F_ As New frmShowPeople()
        F_.ShowDialog(CType(Me, IWin32Window))
        If enable_SelectPeople Then
            Dim F_repo_SelePeople As New repo_SelePeople()
            F_repo_SelePeople.Show(CType(Me, IWin32Window))
            enable_SelectPeople = False
        End If
        enable_SelectPeople = False
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem59_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem59.Click
        Me.Cursor = Cursors.WaitCursor
        Dim F_ As New frmImport()
        F_.Show(CType(Me, IWin32Window))
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem61_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem61.Click
        Me.Cursor = Cursors.WaitCursor
        Dim F_frmCfk As New frmCfk()
        F_frmCfk.Show(CType(Me, IWin32Window))
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem85_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem85.Click
        Me.Cursor = Cursors.WaitCursor
        Dim F_frmMergeModel As New frmMergeModel()
        F_frmMergeModel.Show(CType(Me, IWin32Window))
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub MenuItem87_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem87.Click
        Me.Cursor = Cursors.WaitCursor
        Dim F_frmImportMag As New frmImportMag()
        F_frmImportMag.Show(CType(Me, IWin32Window))
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub MenuItem88_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem88.Click
        Me.Cursor = Cursors.WaitCursor
        Dim F_frmPeriodImpMag As New frmPeriodImpMag()
        F_frmPeriodImpMag.Show(CType(Me, IWin32Window))
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub MenuItem84_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem84.Click
        Me.Cursor = Cursors.WaitCursor
        Dim F_Query As New frmQuery()
        F_Query.Show(CType(Me, IWin32Window))
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub MenuItem67_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem67.Click
        Me.Cursor = Cursors.WaitCursor
        Dim F_frmSetEvent As New frmSetEvent()
        F_frmSetEvent.Show(CType(Me, IWin32Window))
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem68_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem68.Click
        Me.Cursor = Cursors.WaitCursor
        Dim F_frmSeekEvent As New frmSeekEvent()
        F_frmSeekEvent.Show(CType(Me, IWin32Window))
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem121_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem121.Click
        Me.Cursor = Cursors.WaitCursor
        Dim F_Query As New frmShowPeople()
        ' Opens the people list modeless with EnableSelect switched off. Unlike MenuItem33, no
        ' flag is checked afterwards and no report follows.
        F_Query.EnableSelect = False
        F_Query.Show(CType(Me, IWin32Window))
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem122_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem122.Click
        Me.Cursor = Cursors.WaitCursor
        Dim F_Query As New frmShowPlace()
        F_Query.EnableSelect = False
        F_Query.Show(CType(Me, IWin32Window))
        Me.Cursor = Cursors.Default
    End Sub
    Private Sub MenuItem94_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem94.Click
        Me.Cursor = Cursors.WaitCursor
        Dim F_ As New frmSprKindService()
        F_.Show(CType(Me, IWin32Window))
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub lsv2_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsv2.ColumnClick
        ' A new comparer for the clicked column is assigned on every click, and assigning
        ' ListViewItemSorter makes the ListView sort with it at once. Mset_header then receives
        ' the column index and the list.
        lsv2.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, CType(sender, ListView))
    End Sub

    ''' <summary>
    ''' Shared by lsv2's double-click and MenuItem's click, and does nothing when nothing is
    ''' selected. The first selected item's Tag picks the form, compared with the strings "1" to "6"
    ''' through the late binding that Option Strict Off allows. Any other Tag opens nothing, but the
    ''' cursor is still restored.
    ''' </summary>
    Private Sub itClick()
        If lsv2.SelectedItems.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor
            Select Case lsv2.SelectedItems(0).Tag
                Case "1"
                    ' Date window around today, stored as strings in the current culture's short
                    ' date format. With PGarDevice2 = 30 and PGarDevice1 = 10, d_x1 is today minus
                    ' 30 days and d_x2 is today plus 10 days; d_x1_r and d_x2_r span from d_Def to
                    ' today.
                    d_x1 = CStr(Today.AddDays(-PGarDevice2))
                    d_x2 = CStr(Today.AddDays(PGarDevice1))
                    d_x1_r = CStr(d_Def)
                    d_x2_r = CStr(Today)
                    ' The five extra filters are emptied and PEnableGar is raised before frmList
                    ' is created, so values left from an earlier use of frmList do not remain.
                    s_where1 = ""
                    s_where2 = ""
                    s_where3 = ""
                    s_where4 = ""
                    s_where5 = ""
                    StrKodOrder = "xxx"
                    PEnableGar = True
                    Dim F_list As New frmList
                    F_list.Show(CType(Me, IWin32Window))
                Case "2"
                    ' Same window scheme, reaching PDateLife2 days back and PDateLife1 days ahead;
                    ' PEnableLife is then raised for frmArrivalOutlay.
                    d_x1 = CStr(Today.AddDays(-PDateLife2))
                    d_x2 = CStr(Today.AddDays(PDateLife1))
                    strKodArrivalOutlay = "xxx"
                    StrKodOrder = "xxx"
                    PEnableLife = True
                    Dim F_frmArrivalOutlay As New frmArrivalOutlay()
                    F_frmArrivalOutlay.Show(CType(Me, IWin32Window))
                Case "3"
                    strKodPeople = "xxx"
                    strKodPlace = "xxx"
                    strKodDepot = "xxx"
                    ' Cases 3 to 6 differ only in strKodNorm, which copies the Tag value.
                    strKodNorm = "3"
                    Dim F_ As New frmShowNorm()
                    F_.Show(CType(Me, IWin32Window))

                Case "4"
                    strKodPeople = "xxx"
                    strKodPlace = "xxx"
                    strKodDepot = "xxx"
                    strKodNorm = "4"
                    Dim F_ As New frmShowNorm()
                    F_.Show(CType(Me, IWin32Window))
                Case "5"
                    strKodPeople = "xxx"
                    strKodPlace = "xxx"
                    strKodDepot = "xxx"
                    strKodNorm = "5"
                    Dim F_ As New frmShowNorm()
                    F_.Show(CType(Me, IWin32Window))
                Case "6"
                    strKodPeople = "xxx"
                    strKodPlace = "xxx"
                    strKodDepot = "xxx"
                    strKodNorm = "6"
                    Dim F_ As New frmShowNorm()
                    F_.Show(CType(Me, IWin32Window))
            End Select
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Both this and lsv2_DoubleClick run itClick on the current selection of lsv2.
    ''' </summary>
    Private Sub MenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem.Click
        itClick()
    End Sub

    Private Sub lsv2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsv2.DoubleClick
        itClick()
    End Sub

    Private Sub MenuItem63_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem63.Click
        Me.Cursor = Cursors.WaitCursor
        ' Modal dialogs are created inside Using so each is disposed once ShowDialog returns,
        ' since a form closed after ShowDialog is not disposed by itself.
        Using F_Adm As New frmAdm
            F_Adm.ShowDialog(CType(Me, IWin32Window))
        End Using
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem62_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem62.Click
        Using F_CP As New frmCP
            F_CP.ShowDialog(CType(Me, IWin32Window))
        End Using
    End Sub

    Private Sub MenuItem45_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem45.Click
        ' frmClear opens only when MsgShow returns True for the s23 prompt.
        If MsgShow(CType(Me, Form), s23, 1, s_err2) Then
            Using F_Adm As New frmClear
                F_Adm.ShowDialog(CType(Me, IWin32Window))
            End Using
        End If
    End Sub

    Private Sub MenuItem48_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem48.Click
        Using F_test As New frmTest
            F_test.ShowDialog(CType(Me, IWin32Window))
        End Using
    End Sub

    Private Sub btclose_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btclose.MouseEnter
        ' Hover swap: entering shows pp5's image on btclose, and leaving restores pp4's.
        btclose.Image = pp5.Image
    End Sub

    Private Sub btclose_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btclose.MouseLeave
        btclose.Image = pp4.Image
    End Sub

    Private Sub MenuItem70_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem70.Click
        ' Opens the help panel. The tree is emptied, the panel shown, and only the top level of
        ' the help folder is loaded; deeper folders load on click in trv1_Click. The path is a
        ' plain concatenation, so the separator must already be part of Setup_Dir or instr_file.
        trv1.Nodes.Clear()
        setVis(True)
        refrHtm(Setup_Dir & instr_file)
    End Sub

    ''' <summary>
    ''' Adds one node per usable entry of path: to the tree root when tt is Nothing, otherwise under
    ''' tt. An entry without an extension is treated as a folder, gets image 1 and is labelled with
    ''' the title of its own info.htm. An .htm file gets image 0 and its own title. Entries with any
    ''' other extension, entries whose title comes out empty, and info.htm itself are skipped. Each
    ''' node's Tag keeps the full path.
    ''' </summary>
    Private Sub refrHtm(ByVal path As String, Optional ByRef tt As TreeNode = Nothing)
        Dim di As DirectoryInfo
        Dim fsis() As FileSystemInfo
        Dim fsi As FileSystemInfo
        Const all_h As String = "info.htm"
        Dim node As TreeNode
        Dim ii As Integer
        Dim ii2 As Integer
        Dim txt As String
        Dim fn As String
        ' Only DirectoryNotFoundException is absorbed, which leaves the tree unchanged. An error
        ' thrown by retText while reading a file reaches the caller.
        Try
            di = New DirectoryInfo(path)
            fsis = di.GetFileSystemInfos("*.*")
            For Each fsi In fsis
                txt = ""
                fn = ""
                ' A file without an extension also lands here; retFName then finds no info.htm
                ' under it and returns "", so it is skipped. A folder whose name contains a dot
                ' has an extension and is skipped unless that extension is .htm.
                If fsi.Extension = "" Then
                    ii = 1
                    ii2 = 1
                    txt = retFName(fsi.FullName)
                    fn = fsi.FullName
                ElseIf fsi.Extension = ".htm" Then
                    ii = 0
                    ii2 = 0
                    txt = retText(fsi.FullName)
                    fn = fsi.FullName
                End If
                ' txt and fn are reset for each entry, so an entry that matched neither branch
                ' stays out of the tree.
                If txt <> "" And fn <> "" Then
                    If fsi.Name <> all_h Then
                        node = New TreeNode(txt, ii, ii2)
                        node.Tag = fn
                        If tt Is Nothing Then
                            trv1.Nodes.Add(node)
                        Else
                            tt.Nodes.Add(node)
                        End If
                    End If
                End If
            Next
        Catch exception1 As System.IO.DirectoryNotFoundException

        End Try
    End Sub

    ''' <summary>
    ''' Label for a folder: the &lt;title&gt; of fold\info.htm, or "" when that file does not exist,
    ''' which makes refrHtm skip the folder.
    ''' </summary>
    Private Function retFName(ByVal fold As String) As String
        Dim Str As String = "info.htm"
        Dim str1 As String
        If System.IO.File.Exists(fold & "\" & Str) Then
            str1 = retText(fold & "\" & Str)
            Return str1
        End If
        Return ""
    End Function

    ''' <summary>
    ''' Returns the text between the first "&lt;title&gt;" and the next "&lt;" on the same line. For
    ''' example, the line "&lt;head&gt;&lt;title&gt;Setup&lt;/title&gt;" yields "Setup". The match
    ''' is case-sensitive, so "&lt;TITLE&gt;" is not found. A title whose closing tag sits on a
    ''' later line is passed over while the scan continues for another "&lt;title&gt;". Returns ""
    ''' when nothing matches. The file is read as UTF-8 unless a byte order mark says otherwise.
    ''' </summary>
    Private Function retText(ByVal nf As String) As String
        Dim i1 As Integer
        Dim i2 As Integer
        Dim str As String
        Dim Str1 As String = "<title>"
        Dim Str2 As String = "<"
        Dim sr As StreamReader = New StreamReader(nf)
        ' Peek returns -1 at the end of the stream, which ends the loop.
        Do While sr.Peek > -1
            str = sr.ReadLine()
            i1 = str.IndexOf(Str1)
            If i1 >= 0 Then
                str = str.Substring(i1 + Str1.Length)
                i2 = str.IndexOf(Str2)
                If i2 >= 0 Then
                    str = str.Substring(0, i2)
                    sr.Close()
                    Return str
                End If
            End If
        Loop
        sr.Close()
        sr.Dispose()
        Return ""
    End Function

    ''' <summary>
    ''' ImageIndex doubles as node state: 0 is a page, 1 a folder not yet loaded, and 2 a loaded
    ''' folder. A childless folder in state 1 loads its entries and expands. A page with a Tag sets
    ''' InstrFile and opens frmHTML. A folder in state 2 with children is emptied back to state 1,
    ''' so the next click reads the disk again. The search header has no Tag, so clicking it opens
    ''' nothing.
    ''' </summary>
    Private Sub trv1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles trv1.Click
        If trv1.SelectedNode IsNot Nothing Then
            Dim node As TreeNode = trv1.SelectedNode
            If node.GetNodeCount(True) = 0 Then
                If node.ImageIndex = 1 Then
                    refrHtm(CStr(node.Tag), node)
                    ' A folder that turns out empty stays in state 2 with no children, and later
                    ' clicks on it do nothing.
                    node.ImageIndex = 2
                    node.SelectedImageIndex = 2
                    node.Expand()
                End If
                If node.ImageIndex = 0 AndAlso node.Tag IsNot Nothing Then
                    InstrFile = CStr(node.Tag)
                    Dim F_frmHTML As New frmHTML()
                    F_frmHTML.Show(CType(Me, IWin32Window))
                End If
            Else
                If node.ImageIndex = 2 Then
                    node.Nodes.Clear()
                    node.ImageIndex = 1
                    node.SelectedImageIndex = 1
                End If
            End If
        End If
    End Sub

    Private Sub trv1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trv1.MouseDown
        ' Selects the node under the pointer on mouse press, so the Click handler finds that node
        ' in SelectedNode. A press on blank space keeps the old selection, and Click then acts on
        ' that node.
        trv1SelNode = trv1.GetNodeAt(e.X, e.Y)
        If trv1SelNode IsNot Nothing Then
            trv1.SelectedNode = trv1SelNode
            trv1.Select()
        End If
    End Sub
    ''' <summary>
    ''' Shows or hides the whole help panel at once. Hiding also empties trv1, and showing moves
    ''' focus to the search box.
    ''' </summary>
    Private Sub setVis(ByVal b As Boolean)
        TextBox1.Visible = b
        Button1.Visible = b
        btclose.Visible = b
        trv1.Visible = b
        If Not b Then
            trv1.Nodes.Clear()
        End If
        ToolStrip2.Visible = b
        If b Then
            TextBox1.Focus()
        End If
    End Sub

    Private Sub btclose_Click(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles btclose.Click
        setVis(False)
    End Sub

    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        ' Enter runs the same search as Button1.
        If e.KeyCode = Keys.Return Then
            findText()
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        findText()
    End Sub

    ''' <summary>
    ''' A query that is blank after trimming only shows s26. Otherwise testText turns &lt; and &gt;
    ''' into spaces. Because TextBox1.Text is a property passed ByRef, Visual Basic writes the
    ''' changed string back into the box, and setItem reads it trimmed, so "&lt;b&gt;" is searched
    ''' as "B" against upper-cased lines. Results replace the tree as a flat list. A header goes on
    ''' top showing s27 and the hit count, which is taken before the header is inserted; three hits
    ''' give s27 &amp; " (3) ".
    ''' </summary>
    Private Sub findText()
        If TextBox1.Text.Trim() <> "" Then
            Dim node As TreeNode
            Me.Cursor = Cursors.WaitCursor
            testText(TextBox1.Text)
            trv1.Nodes.Clear()
            findStr(Setup_Dir & instr_file)
            Me.Cursor = Cursors.Default
            If trv1.Nodes.Count = 0 Then
                MsgShow(CType(Me, System.Windows.Forms.Form), s25, 0, s_err2)
            Else
                node = New TreeNode(s27 & " (" & trv1.Nodes.Count.ToString.Trim & ") ", 0, 0)
                trv1.Nodes.Insert(0, node)
            End If
        Else
            MsgShow(CType(Me, System.Windows.Forms.Form), s26, 0, s_err2)
            TextBox1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Walks path recursively. Entries without an extension are descended into as folders, and
    ''' every other entry except info.htm goes to setItem, so unlike refrHtm, files of any extension
    ''' are searched. All hits land at the tree root in the order the entries are listed, and a
    ''' missing directory is passed over.
    ''' </summary>
    Private Sub findStr(ByVal path As String)
        Dim di As DirectoryInfo
        Dim fsis() As FileSystemInfo
        Dim fsi As FileSystemInfo
        Const all_h As String = "info.htm"
        Try
            di = New DirectoryInfo(path)
            fsis = di.GetFileSystemInfos("*.*")
            For Each fsi In fsis
                If fsi.Extension = "" Then
                    findStr(fsi.FullName)
                Else
                    If fsi.Name <> all_h Then
                        setItem(fsi.FullName)
                    End If
                End If
            Next
        Catch exception1 As System.IO.DirectoryNotFoundException

        End Try
    End Sub

    ''' <summary>
    ''' Adds at most one node per file. Lines are compared upper-cased, so matching ignores case,
    ''' and the loop exits on the first line that contains the trimmed query. A query is found only
    ''' within a single line. A query made only of &lt; and &gt; becomes blank after testText, and
    ''' IndexOf of an empty string is 0, so every file with at least one line matches. Any exception
    ''' drops the file from the results silently.
    ''' </summary>
    Private Sub setItem(ByVal nf As String)
        Dim poz As Integer = 0
        Try
            Dim sr As StreamReader = New StreamReader(nf)
            Do While sr.Peek > -1
                Dim str As String = sr.ReadLine()
                poz = str.ToUpper.IndexOf((TextBox1.Text.Trim.ToUpper))
                If poz >= 0 Then
                    Dim node As TreeNode
                    ' The label comes from retText, which opens the file again, and is empty for a
                    ' file without a title.
                    node = New TreeNode(retText(nf), 0, 0)
                    node.Tag = nf
                    trv1.Nodes.Add(node)
                    Exit Do
                End If
            Loop
            sr.Close()
            sr.Dispose()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Replaces every &lt; and &gt; in s with a space, in place; for example, "a&lt;b&gt;" becomes
    ''' "a b ".
    ''' </summary>
    Private Sub testText(ByRef s As String)
        Dim ch As Char
        Dim str As String = "<>"
        Dim str2 As String = " "
        For Each ch In str
            If s.IndexOf(ch) >= 0 Then
                s = s.Replace(CStr(ch), str2)
            End If
        Next
    End Sub

    Private Sub MenuItem43_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem43.Click
        ' frmActiv here, and frmZag and frmCompression below, also open modal and are disposed on
        ' return.
        Using F_Adm As New frmActiv
            F_Adm.ShowDialog(CType(Me, IWin32Window))
        End Using
    End Sub

    Private Sub MenuItem41_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem41.Click
        Using F_Adm As New frmZag
            F_Adm.ShowDialog(CType(Me, IWin32Window))
        End Using
    End Sub

    Private Sub MenuItem101_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem101.Click
        Using F_comp As New frmCompression
            F_comp.ShowDialog(CType(Me, IWin32Window))
        End Using
    End Sub

    Public Sub ShowSpr(ByVal nametable As String)
        ' The table name is passed through the shared SprNameTable, which is set before frmSpr is
        ' created.
        SprNameTable = nametable
        Dim F_ As New frmSpr()
        F_.Show(CType(Me, IWin32Window))
    End Sub

    Private Sub MenuItem150_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem150.Click
        Me.Cursor = Cursors.WaitCursor
        ' The scan, log, changes and reports forms open modeless, behind a wait cursor that lasts
        ' only until Show returns.
        Dim F_ As New frmScan()
        F_.Show(CType(Me, IWin32Window))
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem151_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem151.Click
        Me.Cursor = Cursors.WaitCursor
        Dim F_ As New frmShowLog()
        F_.Show(CType(Me, IWin32Window))
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem152_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem152.Click
        Me.Cursor = Cursors.WaitCursor
        Dim F_ As New frmShowChanges()
        F_.Show(CType(Me, IWin32Window))
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem153_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem153.Click
        Me.Cursor = Cursors.WaitCursor
        Dim F_ As New frmReports()
        F_.Show(CType(Me, IWin32Window))
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Runs on DropDownOpening despite its name, so the template list is read from disk again each
    ''' time the submenu opens.
    ''' </summary>
    Private Sub MenuItem154_Select(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem154.DropDownOpening
        show_UserXlt()
    End Sub

    ''' <summary>
    ''' Shared click handler for the template items. It passes the item text, which is the bare file
    ''' name without the folder, to open_XLT.
    ''' </summary>
    Private Sub Menu_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim mi As ToolStripMenuItem
        mi = CType(sender, ToolStripMenuItem)
        open_XLT(mi.Text)
    End Sub

    ''' <summary>
    ''' Rebuilds MenuItem154's submenu. Old items are cleared first, then one item is added per
    ''' *.xlt file in UserXLT_Dir, each with the parent's image and Menu_Click. A missing folder
    ''' restores the cursor before showing s28, the folder and s29 in a message box, and leaves the
    ''' submenu empty; only that exception is caught. An existing but empty folder also yields an
    ''' empty submenu, with no message.
    ''' </summary>
    Private Sub show_UserXlt()
        Me.Cursor = Cursors.WaitCursor
        MenuItem154.DropDownItems.Clear()
        Dim di As DirectoryInfo
        Dim fsis() As FileSystemInfo
        Dim fsi As FileSystemInfo
        Dim mi As ToolStripMenuItem
        Try
            di = New DirectoryInfo(UserXLT_Dir)
            ' With a three-letter extension, the pattern also matches longer extensions that begin
            ' with it, so a .xltx file is listed as well.
            fsis = di.GetFileSystemInfos("*.xlt")
        Catch exception1 As System.IO.DirectoryNotFoundException
            Me.Cursor = Cursors.Default
            MsgBox(s28 & UserXLT_Dir & s29, MsgBoxStyle.Exclamation, s_err2)
            Return
        End Try
        For Each fsi In fsis
            mi = New ToolStripMenuItem(fsi.Name, MenuItem154.Image, AddressOf Menu_Click)
            MenuItem154.DropDownItems.Add(mi)
        Next
        Me.Cursor = Cursors.Default
    End Sub
End Class
