Imports System.Text
Imports System.Security.Cryptography
Imports System.IO
Partial Module Module_Main

    ''' <summary>
    ''' For each .xlt file in the subfolder sF of XLT_Dir, adds one drop-down entry under both it
    ''' and it1, wired to h and h1. For each .xlt file in sF2, adds one entry under it2 only, wired
    ''' to h2. Each entry's Tag holds the path relative to XLT_Dir, so a handler can rebuild the
    ''' full file path. For example, with it.Text "Report", sF "X" and a file "a.xlt", the entry
    ''' reads "Report - a.xlt" and its Tag is "X\a.xlt".
    ''' </summary>
    Public Sub fillItem2(ByRef it As ToolStripMenuItem, ByRef h As EventHandler _
                          , ByRef it1 As ToolStripMenuItem, ByRef h1 As EventHandler _
                          , ByVal sF As String, ByRef it2 As ToolStripMenuItem, _
                         ByRef h2 As EventHandler, ByVal sF2 As String)
        Try


            Dim DirectoryFile As New System.IO.DirectoryInfo(XLT_Dir & "\" & sF)
            Dim info As System.IO.FileSystemInfo
            Dim item1 As ToolStripMenuItem
            ' With a three-letter extension pattern, Windows name matching also returns files
            ' whose extension only begins with xlt, such as .xltx.
            Dim aFile() As System.IO.FileSystemInfo = DirectoryFile.GetFileSystemInfos("*.xlt")

            For Each info In aFile
                ' Both menus get an entry for the same file with the same Tag, so h and h1 receive
                ' the same relative path.
                item1 = New ToolStripMenuItem(it.Text & " - " & info.Name, it.Image, h)
                item1.Tag = sF & "\" & info.Name
                it.DropDownItems.Add(item1)
                item1 = New ToolStripMenuItem(it1.Text & " - " & info.Name, it1.Image, h1)
                item1.Tag = sF & "\" & info.Name
                it1.DropDownItems.Add(item1)
            Next info
        Catch e As System.IO.DirectoryNotFoundException

        End Try
        ' This block is separate from the first, so a missing sF folder, which the first Catch
        ' swallows, does not stop the sF2 entries from loading. Other IO exceptions are not caught
        ' here.
        Try
            Dim DirectoryFile As New System.IO.DirectoryInfo(XLT_Dir & "\" & sF2)
            Dim info As System.IO.FileSystemInfo
            Dim item1 As ToolStripMenuItem
            Dim aFile() As System.IO.FileSystemInfo = DirectoryFile.GetFileSystemInfos("*.xlt")

            For Each info In aFile
                item1 = New ToolStripMenuItem(it2.Text & " - " & info.Name, it2.Image, h2)
                item1.Tag = sF2 & "\" & info.Name
                it2.DropDownItems.Add(item1)
            Next info
        Catch e As System.IO.DirectoryNotFoundException

        End Try

    End Sub

    ''' <summary>
    ''' Builds the hover text as one "Header - value" line per column, ended by a carriage return,
    ''' and sets it on the whole ListView. For example, columns Name and Model with an item "PC" /
    ''' "X1" give "Name - PC", CR, "Model - X1", CR. Each item must have a subitem for every column,
    ''' or the SubItems indexer throws.
    ''' </summary>
    Public Sub setToolTip(ByRef tool As ToolTip, ByRef lsv As ListView, ByVal e As System.Windows.Forms.ListViewItemMouseHoverEventArgs)
        Dim lst As ListViewItem = e.Item
        If Not lst Is Nothing Then
            Dim ss As String = ""
            Dim i1 As Integer
            i1 = 0

            For i1 = 0 To lsv.Columns.Count - 1
                ss = ss & lsv.Columns(i1).Text & " - " & lst.SubItems(i1).Text & Chr(13)
            Next

            tool.SetToolTip(lsv, ss)
        Else
            ' When no item is under the mouse, the tooltip is cleared so stale item text does not
            ' stay shown.
            tool.SetToolTip(lsv, "")

        End If
    End Sub

    ''' <summary>
    ''' Text-change style handler. The sender must be a TextBox. It puts a single space in place of
    ''' empty text or ErrorEmptyString, so the box is never left holding either.
    ''' </summary>
    Public Sub RefrTxtSpace(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim txt As TextBox = sender
        If txt.Text = "" Or txt.Text = ErrorEmptyString Then
            txt.Text = " "
        End If
    End Sub

    ''' <summary>
    ''' Returns the field NF of dr as a String inside an Object. Any failure, such as a missing
    ''' column or a DBNull value that cannot convert to String, gives " " instead of an exception.
    ''' </summary>
    Public Function loadTextSpace(ByRef dr As DataRow, ByVal NF As String) As Object
        Dim s As String
        Try
            s = dr(NF)
        Catch ex As Exception
            s = " "
        End Try
        Return s
    End Function
    ''' <summary>
    ''' Like loadTextSpace, but the fallback is "0". The value read is also converted to String, so
    ''' callers always receive text, not an Integer.
    ''' </summary>
    Public Function loadInt(ByRef dr As DataRow, ByVal NF As String) As Object
        Dim s As String
        Try
            s = dr(NF)
        Catch ex As Exception
            s = CStr(0)
        End Try
        Return s
    End Function
    ''' <summary>
    ''' Loads a Boolean option from the VB application settings store and mirrors it into check. A
    ''' missing or unparsable value falls back to True and is written back, so the next run finds a
    ''' valid entry. For example, a stored "False" gives False, while a stored "abc" makes CBool
    ''' throw and "True" is saved.
    ''' </summary>
    Public Sub set_check(ByVal name As String, ByRef z As Boolean, ByRef check As CheckBox)
        Dim s As String = GetSetting(MyName, MySection & "", name, "")
        If s <> "" Then
            Try
                z = CBool(s)
            Catch ex As Exception
                z = True
                SaveSetting(MyName, MySection, name, z.ToString & "")
            End Try
        Else
            z = True
            SaveSetting(MyName, MySection, name, z.ToString & "")
        End If
        check.Checked = z
    End Sub

    ''' <summary>
    ''' Restores column order and width for lsv. Keys are the form name, the ListView name, the
    ''' column index and "I" (order) or "W" (width), under MySection plus N_Ver. For example, form
    ''' frmMain, list lsvDev, column 2 gives "frmMainlsvDev2I". A negative value read back counts as
    ''' "not stored", and the current value is saved so it becomes the default.
    ''' </summary>
    Public Sub SetHeader(ByVal f As Windows.Forms.Form, ByRef lsv As ListView)
        Dim i As Integer
        Dim NN As Integer = 0
        Dim w As Integer = 0
        For i = 0 To lsv.Columns.Count - 1
            NN = 0 : w = 0
            NN = getSet(MyName, MySection & N_Ver, (f.Name & lsv.Name.ToString & i.ToString & "I"))
            w = getSet(MyName, MySection & N_Ver, (f.Name & lsv.Name.ToString & i.ToString & "W"))
            If w < 0 Then SaveSetting(MyName, MySection & N_Ver, (f.Name & lsv.Name.ToString & i.ToString & "W"), lsv.Columns(i).Width.ToString)
            ' A stored width is applied only when a stored order exists for that column. When the
            ' order is missing, only the current DisplayIndex is saved and the width is left as
            ' designed.
            If NN >= 0 Then
                lsv.Columns(i).DisplayIndex = NN
                If w >= 0 Then
                    lsv.Columns(i).Width = w
                End If
            Else

                SaveSetting(MyName, MySection & N_Ver, (f.Name & lsv.Name.ToString & i.ToString & "I"), lsv.Columns(i).DisplayIndex.ToString)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Handler for ColumnReordered. Unlike SetHeader, the key is built from the form name plus the
    ''' column's Tag. These entries match SetHeader's keys only when each Tag holds the ListView
    ''' name followed by the column index.
    ''' </summary>
    Public Sub SaveReord(ByVal f As Windows.Forms.Form, ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnReorderedEventArgs)
        Dim i As Integer = 0
        Dim lvs As ListView = sender
        For i = 0 To lvs.Columns.Count - 1
            SaveSetting(MyName, MySection & N_Ver, (f.Name + lvs.Columns(i).Tag + "I"), lvs.Columns(i).DisplayIndex.ToString)
        Next
    End Sub

    ''' <summary>
    ''' Writes every column's DisplayIndex under the same name-plus-index keys that SetHeader reads.
    ''' </summary>
    Public Sub SaveReord1(ByVal f As Windows.Forms.Form, _
     ByVal lsv As ListView)
        Dim i As Integer = 0
        For i = 0 To lsv.Columns.Count - 1
            SaveSetting(MyName, MySection & N_Ver, (f.Name & lsv.Name.ToString & i.ToString & "I"), lsv.Columns(i).DisplayIndex.ToString)
        Next
    End Sub

    Public Sub SaveWidthChange(ByVal f As Windows.Forms.Form, ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnWidthChangedEventArgs)
        'Save width change
        Dim lvs As ListView = sender
        ' Only the resized column is written, keyed by its Tag as in SaveReord.
        SaveSetting(MyName, MySection & N_Ver, (f.Name + lvs.Columns(e.ColumnIndex).Tag + "W"), lvs.Columns(e.ColumnIndex).Width.ToString)
    End Sub

    ''' <summary>
    ''' Writes every column's width under the name-plus-index keys that SetHeader reads back.
    ''' </summary>
    Public Sub SaveWidthChange1(ByVal f As Windows.Forms.Form, ByVal lsv As ListView)
        Dim i As Integer = 0
        For i = 0 To lsv.Columns.Count - 1
            SaveSetting(MyName, MySection & N_Ver, (f.Name & lsv.Name.ToString & i.ToString & "W"), lsv.Columns(i).Width.ToString)
        Next
    End Sub

    ''' <summary>
    ''' Counterpart of SetHeader: it saves both order and width, so the next SetHeader call on this
    ''' form and list restores the layout.
    ''' </summary>
    Public Sub SaveLsv(ByVal f As Windows.Forms.Form, ByVal lsv As ListView)
        SaveReord1(f, lsv)
        SaveWidthChange1(f, lsv)
    End Sub

    ''' <summary>
    ''' Reads a color stored as the decimal string of its ARGB integer. For example, "-16777216" is
    ''' 0xFF000000, which is opaque black. If the entry is missing or CInt fails, PColor keeps its
    ''' value and that value is saved as the new default.
    ''' </summary>
    Public Sub ReadColor(ByVal name As String, ByRef PColor As System.Drawing.Color)
        Dim C As System.Drawing.Color
        Dim s As String = ""
        s = GetSetting(MyName, MySection, name, "")

        If s <> "" Then
            Try
                C = Color.FromArgb(CInt(s))
                PColor = C
            Catch ex As Exception
                SaveSetting(MyName, MySection, name, PColor.ToArgb.ToString)
            End Try
        Else
            SaveSetting(MyName, MySection, name, PColor.ToArgb.ToString)
        End If
    End Sub
    ''' <summary>
    ''' Updates the caller's variable and the stored setting together, so ReadColor returns the new
    ''' color next time.
    ''' </summary>
    Public Sub SaveColor(ByVal name As String, ByRef PColor As System.Drawing.Color, ByVal cL As System.Drawing.Color)
        PColor = cL
        SaveSetting(MyName, MySection, name, PColor.ToArgb.ToString)
    End Sub

    ''' <summary>
    ''' Loads an Integer option into k. An unparsable stored value leaves both k and the stored
    ''' entry unchanged. A missing entry is created from the current k.
    ''' </summary>
    Public Sub set_int(ByVal name As String, ByRef k As Integer)
        Dim s As String = GetSetting(MyName, MySection, name, "")
        If s <> "" Then
            Try
                k = CInt(s)
            Catch ex As Exception
            End Try

        Else
            SaveSetting(MyName, MySection, name, k.ToString)
        End If
    End Sub

    Public Sub showHTM(ByVal nfile As String)
        ' InstrFile is a shared variable and is assigned even when the file does not exist.
        ' frmHTML is opened only after the existence check.
        InstrFile = Setup_Dir & "\" & instr_file & "\" & nfile
        If Not File.Exists(InstrFile) Then
            Exit Sub
        End If
        Dim frm As New frmHTML
        ' The form is owned by PPMain when that is available, so it stays above the main window.
        If Not (PPMain Is Nothing) Then
            frm.Show(PPMain)
        Else
            frm.Show()
        End If

    End Sub

    ''' <summary>
    ''' Marks the owning form as changed. FindForm's result is converted to Parent, so the TextBox
    ''' must sit on a form of that type, or the conversion throws.
    ''' </summary>
    Sub setChange(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim txt As TextBox = sender
        Dim prnt As Parent = txt.FindForm

        prnt.IsChange = True
    End Sub

    ''' <summary>
    ''' Same as setChange, but it accepts any Control as the sender, not only a TextBox.
    ''' </summary>
    Sub setChangeNew(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim txt As Control = sender
        Dim prnt As Parent = txt.FindForm

        prnt.IsChange = True
    End Sub

    ''' <summary>
    ''' Asks for a search string in the modal frmSeekValue and selects the first matching combo
    ''' item. The dialog reports back through the shared pEnableSeekValue and PSeekValue. The flag
    ''' is cleared beforehand, so closing the dialog without confirming does nothing. Matching
    ''' ignores case. PCheckToch requires a full match, PCheckPerv a prefix, and otherwise any
    ''' substring is enough. For example, with items "Laser printer" and "Printer" and the value
    ''' "printer", substring mode picks index 0, while prefix and full modes pick index 1.
    ''' </summary>
    Public Sub cmbSeek(ByRef cmb As ComboBox)
        pEnableSeekValue = False
        Dim FrmSV As New frmSeekValue
        FrmSV.ShowDialog()

        If pEnableSeekValue Then
            pEnableSeekValue = False
            If PSeekValue <> "" Then
                Dim i As Integer
                Dim s As Boolean = False
                For i = 0 To cmb.Items.Count - 1
                    Dim j As Integer = cmb.Items(i).ToString.ToUpper.IndexOf(PSeekValue.ToUpper)
                    If j >= 0 Then

                        If Not (PCheckToch) Then

                            If PCheckPerv Then
                                If j = 0 Then
                                    cmb.SelectedIndex = i
                                    s = True : Exit For
                                Else
                                    ' In prefix mode, an item that only contains the value further
                                    ' in is skipped, and the scan continues with the next item.
                                    Continue For
                                End If
                            Else
                                If j >= 0 Then
                                    cmb.SelectedIndex = i
                                    s = True : Exit For
                                End If
                            End If
                        Else
                            ' A full match means the value starts the untrimmed item and the
                            ' trimmed lengths are equal. For example, "Printer " matches "printer"
                            ' because IndexOf is 0 and both trimmed lengths are 7.
                            If (j = 0) And (cmb.Items(i).ToString.Trim.Length = PSeekValue.Trim.Length) Then
                                cmb.SelectedIndex = i
                                s = True : Exit For
                            End If
                        End If
                    End If
                Next i
                ' An information message is shown only when a search string was given and no item
                ' matched. The current selection is then left unchanged.
                If Not (s) Then
                    MsgBox("Значение поля не найдено.", MsgBoxStyle.Information, "Внимание ...")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Suggests the next device inventory number: the largest numeric fldInvNom in tblDevice plus
    ''' 1, taken from the scalar returned by tblCommand1. Non-numeric entries such as "A-17" are
    ''' excluded by IsNumeric in the query. A result that is not numeric, such as a null maximum, or
    ''' a failing conversion gives def. For example, a maximum of 41 gives "42".
    ''' </summary>
    Public Function getInvNomNew(Optional ByVal def As String = "1") As String

        Dim v As Object = tblCommand1("Select Max(cdbl(fldInvNom)) as MaxNom from tblDevice where IsNumeric(fldInvNom) ")
        If v IsNot Nothing Then
            If IsNumeric(v) Then
                Try
                    getInvNomNew = CDbl(v) + 1
                Catch ex As Exception
                    getInvNomNew = def
                End Try

            Else
                getInvNomNew = def
            End If
        Else
            getInvNomNew = def
        End If
        getInvNomNew = getInvNomNew.Trim
        ' Zero-padding happens only when P_InvNumber is set, and only to the left, up to P_TNumber
        ' characters. With P_TNumber 5, "42" becomes "00042", while a longer number stays as it
        ' is.
        If ((P_InvNumber AndAlso getInvNomNew.Length < P_TNumber)) Then
            getInvNomNew = getInvNomNew.PadLeft(P_TNumber, "0")
        End If
        getInvNomNew = getInvNomNew.ToString
        Exit Function
    End Function

    ''' <summary>
    ''' Same scheme as getInvNomNew for tblProgramms, with P_InvNomProg and P_TNumberProg
    ''' controlling the padding.
    ''' </summary>
    Public Function getInvNomProgNew(Optional ByVal def As String = "1") As String
        Dim v As Object = tblCommand1("Select Max(cdbl(fldInvNom)) as MaxNom from tblProgramms where IsNumeric(fldInvNom) ")
        If v IsNot DBNull.Value Then
            If IsNumeric(v) Then
                Try
                    getInvNomProgNew = CDbl(v) + 1
                Catch ex As Exception
                    getInvNomProgNew = def
                End Try

            Else
                getInvNomProgNew = def
            End If
        Else
            getInvNomProgNew = def
        End If
        getInvNomProgNew = getInvNomProgNew.Trim
        If ((P_InvNomProg AndAlso getInvNomProgNew.Length < P_TNumberProg)) Then
            getInvNomProgNew = getInvNomProgNew.PadLeft(P_TNumberProg, "0")
        End If
        getInvNomProgNew = getInvNomProgNew.ToString
        Exit Function
    End Function

    ''' <summary>
    ''' Same scheme for tblLicense, with padding controlled by P_InvNomLicense and P_TNumberLicense.
    ''' </summary>
    Public Function getInvNomLicenseNew(Optional ByVal def As String = "1") As String
        Dim v As Object = tblCommand1("Select Max(cdbl(fldInvNom)) as MaxNom from tblLicense where IsNumeric(fldInvNom) ")
        If v IsNot DBNull.Value Then
            If IsNumeric(v) Then
                Try
                    getInvNomLicenseNew = CDbl(v) + 1
                Catch ex As Exception
                    getInvNomLicenseNew = def
                End Try

            Else
                getInvNomLicenseNew = def
            End If
        Else
            getInvNomLicenseNew = def
        End If
        getInvNomLicenseNew = getInvNomLicenseNew.Trim
        If ((P_InvNomLicense AndAlso getInvNomLicenseNew.Length < P_TNumberLicense)) Then
            getInvNomLicenseNew = getInvNomLicenseNew.PadLeft(P_TNumberLicense, "0")
        End If
        getInvNomLicenseNew = getInvNomLicenseNew.ToString
        Exit Function
    End Function

    ''' <summary>
    ''' Same scheme for the order number fldNOrder in tblSprOrder, with padding controlled by
    ''' P_InvNomOrder and P_TNumberOrder.
    ''' </summary>
    Public Function getInvNomOrderNew(Optional ByVal def As String = "1") As String

        Dim v As Object = tblCommand1("Select Max(cdbl(fldNOrder)) as MaxNom from tblSprOrder where IsNumeric(fldNOrder) ")
        If v IsNot DBNull.Value Then
            If IsNumeric(v) Then
                Try
                    getInvNomOrderNew = CDbl(v) + 1
                Catch ex As Exception
                    getInvNomOrderNew = def
                End Try

            Else
                getInvNomOrderNew = def
            End If
        Else
            getInvNomOrderNew = def
        End If
        getInvNomOrderNew = getInvNomOrderNew.Trim
        If ((P_InvNomOrder AndAlso getInvNomOrderNew.Length < P_TNumberOrder)) Then
            getInvNomOrderNew = getInvNomOrderNew.PadLeft(P_TNumberOrder, "0")
        End If
        getInvNomOrderNew = getInvNomOrderNew.ToString
        Exit Function
    End Function

    ''' <summary>
    ''' Finds the next node after the current selection whose text contains the search text, or
    ''' starts with it when CheckBox1 is checked, ignoring case. It then selects that node, so
    ''' repeated calls move from match to match. If nothing is selected, the first root is selected
    ''' and the search starts after it. An empty tree exits silently. For example, "lap" matches
    ''' "Notebook Laptop" only when CheckBox1 is unchecked, and "Laptop 1" in both modes.
    ''' </summary>
    Public Sub seek_InTrvNext(ByVal TextBoxName As TextBox, ByRef trvType As TreeView, ByVal CheckBox1 As CheckBox)
        Dim strFind As String
        Dim sT, sF1, sF2 As String

        sT = "Внимание ..."
        sF1 = "Введите текст для поиска."
        sF2 = "По Вашему запросу данные не найдены."


        strFind = ""

        ' A Lang value of "2" swaps the three messages for their English texts. Any other value
        ' keeps the defaults.
        If Lang = "2" Then
            sT = "Attention ..."
            sF1 = "Enter the text for search."
            sF2 = "On your query the data are not found."
        End If

        If TextBoxName.Text.Trim <> "" Then
            strFind = TextBoxName.Text.Trim
            Dim pr As Boolean = False
            Dim Node1, Node1_1, Node2, Node2_1 As Windows.Forms.TreeNode

            Dim ret As Windows.Forms.TreeNode = Nothing
            If trvType.SelectedNode Is Nothing Then
                If trvType.GetNodeCount(False) > 0 Then
                    trvType.SelectedNode = trvType.Nodes(0)
                Else
                    Exit Sub
                End If
            End If
            Node1 = trvType.SelectedNode

            ' Chooses where the search starts: the selected node's first child, or else its next
            ' sibling. For a last sibling, the code climbs up to three parent levels to find an
            ' ancestor that has a next sibling, and starts there. If none is found, Node1 becomes
            ' Nothing and the loop below does not run.
            If Node1.GetNodeCount(False) > 0 Then
                Node1 = Node1.Nodes(0)
            ElseIf Node1.NextNode Is Nothing Then
                If Node1.Parent Is Nothing Then
                    Node1 = Nothing
                Else
                    Node1 = Node1.Parent

                    If Node1.NextNode Is Nothing Then
                        If Node1.Parent Is Nothing Then
                            Node1 = Nothing
                        Else
                            Node1 = Node1.Parent

                            If Node1.NextNode Is Nothing Then
                                If Node1.Parent Is Nothing Then
                                    Node1 = Nothing
                                Else
                                    Node1 = Node1.Parent
                                    If Node1.NextNode Is Nothing Then
                                        Node1 = Nothing
                                    Else
                                        Node1 = Node1.NextNode

                                    End If
                                End If

                            Else
                                Node1 = Node1.NextNode

                            End If
                        End If

                    Else
                        Node1 = Node1.NextNode

                    End If
                End If
            Else
                Node1 = Node1.NextNode
            End If

            ' Each pass tests Node1 and up to three levels of its descendants, in order, then
            ' moves on. pr and ret record the first hit. Each inner Exit While leaves only its own
            ' loop, which is why every level checks pr afterwards.
            While Not (Node1 Is Nothing)
                If Not (CheckBox1.Checked) Then
                    If Node1.Text.ToUpper.IndexOf(strFind.ToUpper) >= 0 Then
                        ret = Node1 : pr = True : Exit While
                    End If
                Else
                    If Node1.Text.ToUpper.IndexOf(strFind.ToUpper) = 0 Then
                        ret = Node1 : pr = True : Exit While
                    End If

                End If

                ' Only Node1 and three levels below it are examined. Nodes nested deeper than that
                ' are never tested.
                If Node1.GetNodeCount(False) > 0 Then
                    Node1_1 = Node1.Nodes(0)

                    While Not (Node1_1 Is Nothing)
                        If Not (CheckBox1.Checked) Then
                            If Node1_1.Text.ToUpper.IndexOf(strFind.ToUpper) >= 0 Then
                                ret = Node1_1 : pr = True : Exit While
                            End If
                        Else
                            If Node1_1.Text.ToUpper.IndexOf(strFind.ToUpper) = 0 Then
                                ret = Node1_1 : pr = True : Exit While
                            End If
                        End If

                        If Node1_1.GetNodeCount(False) > 0 Then
                            Node2 = Node1_1.Nodes(0)

                            While Not (Node2 Is Nothing)

                                If Not (CheckBox1.Checked) Then
                                    If Node2.Text.ToUpper.IndexOf(strFind.ToUpper) >= 0 Then
                                        ret = Node2 : pr = True : Exit While
                                    End If
                                Else
                                    If Node2.Text.ToUpper.IndexOf(strFind.ToUpper) = 0 Then
                                        ret = Node2 : pr = True : Exit While
                                    End If

                                End If

                                If Node2.GetNodeCount(False) > 0 Then
                                    Node2_1 = Node2.Nodes(0)
                                    While Not (Node2_1 Is Nothing)

                                        If Not (CheckBox1.Checked) Then
                                            If Node2_1.Text.ToUpper.IndexOf(strFind.ToUpper) >= 0 Then
                                                ret = Node2_1 : pr = True : Exit While
                                            End If
                                        Else
                                            If Node2_1.Text.ToUpper.IndexOf(strFind.ToUpper) = 0 Then
                                                ret = Node2_1 : pr = True : Exit While
                                            End If
                                        End If

                                        Node2_1 = Node2_1.NextNode
                                    End While
                                End If
                                Node2 = Node2.NextNode
                                If pr Then Exit While
                            End While

                        End If
                        Node1_1 = Node1_1.NextNode
                        If pr Then Exit While
                    End While
                Else
                    ' Climbing out of a last sibling happens only for nodes without children.
                    ' After a node with children has been scanned, the walk moves only to its next
                    ' sibling and ends when there is none.
                    If Node1.NextNode Is Nothing AndAlso Not (Node1.Parent Is Nothing) Then
                        Node1 = Node1.Parent
                        If Node1.NextNode Is Nothing Then
                            If Node1.Parent Is Nothing Then
                                Node1 = Nothing
                            Else
                                Node1 = Node1.Parent
                                If Node1.NextNode Is Nothing Then
                                    If Node1.Parent Is Nothing Then
                                        Node1 = Nothing
                                    Else
                                        Node1 = Node1.Parent
                                        If Node1.NextNode Is Nothing Then
                                            Node1 = Nothing
                                        End If
                                    End If

                                End If
                            End If

                        End If
                    End If
                End If
                ' Advances to the next sibling. When the climb above ended on an ancestor, this
                ' moves past that ancestor, whose own text was already passed over on the way
                ' down.
                If Not (Node1 Is Nothing) Then
                    Node1 = Node1.NextNode
                End If
                If pr Then Exit While

            End While

            If pr Then

            Else

                MsgBox(sF2, MsgBoxStyle.Information, sT)
            End If


            ' Selecting ret and focusing the tree makes the found node the starting point for the
            ' next call.
            If Not (ret Is Nothing) Then
                trvType.SelectedNode = ret
            End If
            trvType.Select()
        Else
            ' Blank or whitespace-only input only shows a prompt and returns focus to the text
            ' box. The tree is left untouched.
            MsgBox(sF1, MsgBoxStyle.Information, sT) : TextBoxName.Select()
        End If
    End Sub

    ''' <summary>
    ''' Symmetric string encryption with Triple DES. Text is encoded as UTF-16, encrypted and
    ''' returned as Base64, and DecryptData reverses those steps. The key and IV both come from the
    ''' SHA-1 hash of a string. A fresh instance built from the same key string can therefore
    ''' decrypt what another instance encrypted.
    ''' </summary>
    Public NotInheritable Class Simple3Des
        Private TripleDes As New TripleDESCryptoServiceProvider

        ''' <summary>
        ''' SHA-1 gives 20 bytes. ReDim Preserve fits them to length: for the 24-byte key of the
        ''' default 192-bit size, 4 zero bytes are appended, and for the 8-byte block-size IV, the
        ''' first 8 hash bytes are kept.
        ''' </summary>
        Private Function TruncateHash(ByVal key As String, ByVal length As Integer) As Byte()
            Dim hash() As Byte
            Dim keyBytes() As Byte
            Dim sha1 As New SHA1CryptoServiceProvider
            keyBytes = Encoding.Unicode.GetBytes(key)
            hash = sha1.ComputeHash(keyBytes)
            ReDim Preserve hash(length - 1)
            Return hash
        End Function

        Public Sub New(ByVal key As String)
            ' KeySize and BlockSize are in bits, so integer division by 8 gives the byte counts
            ' that TruncateHash must return.
            TripleDes.Key = TruncateHash(key, TripleDes.KeySize \ 8)
            ' The IV depends on no input, so it is the same for every instance. That is what lets
            ' a separate instance decrypt the output.
            TripleDes.IV = TruncateHash("", TripleDes.BlockSize \ 8)
        End Sub

        Public Function EncryptData(ByVal plaintext As String) As String
            Dim encStream As CryptoStream
            Dim ms As MemoryStream
            ' Encoding.Unicode (UTF-16LE) is used here and in DecryptData. Both sides must use the
            ' same encoding for the round trip to restore the text.
            Dim plaintextBytes() As Byte = Encoding.Unicode.GetBytes(plaintext)
            ms = New MemoryStream
            encStream = New CryptoStream(ms, TripleDes.CreateEncryptor(), CryptoStreamMode.Write)
            encStream.Write(plaintextBytes, 0, plaintextBytes.Length)
            ' FlushFinalBlock writes the padded last block. Without it, ms would lack the final
            ' bytes, and decryption would fail.
            encStream.FlushFinalBlock()
            Return Convert.ToBase64String(ms.ToArray)
        End Function

        ''' <summary>
        ''' Any failure, such as invalid Base64, a bad padding check or a bad transform, returns ""
        ''' instead of throwing. Callers therefore cannot tell an error from empty plaintext.
        ''' </summary>
        Public Function DecryptData(ByVal encryptedtext As String) As String
            Dim result As String
            Try
                Dim decStream As CryptoStream
                Dim encryptedBytes() As Byte = Convert.FromBase64String(encryptedtext)
                Dim ms As New MemoryStream
                decStream = New CryptoStream(ms, TripleDes.CreateDecryptor(), CryptoStreamMode.Write)
                decStream.Write(encryptedBytes, 0, encryptedBytes.Length)
                decStream.FlushFinalBlock()
                result = Encoding.Unicode.GetString(ms.ToArray)
            Catch ex As Exception
                result = ""
            End Try
            Return result
        End Function
    End Class

    ''' <summary>
    ''' TreeNode subclass that carries record fields alongside the node. The constructor sets text
    ''' fields to the shared placeholder s_Not and code fields to "xxx". The P-prefixed fields start
    ''' from EmptyString, with PKodDevice set to "xxx". TrClone copies all of these fields from
    ''' another node.
    ''' </summary>
    Public Class MytreeNode
        Inherits Windows.Forms.TreeNode
        Public NameType, NameModel, NameCorp, SerNom, Note As String
        ''' <summary>
        ''' Declaring image(1500) allocates 1501 bytes, with indexes 0 to 1500.
        ''' </summary>
        Public image(1500) As Byte
        Public KodGr, KodGr1, KodDevice As String
        Public Capacity As Double = CDbl(0)
        Public NameProg, Corp, Key, NoteProg, DateSetup As String
        Public Pgr As Boolean
        Public PNameType As String = EmptyString
        Public PNameModel As String = EmptyString
        Public PNameCorp As String = EmptyString
        Public PSerNom As String = EmptyString
        Public PNote As String = EmptyString
        Public PKodDevice As String = "xxx"
        Public PCapacity As Double = CDbl(0)
        Public tP As MDev = Nothing
        Public ttt As MDev = Nothing
        Public Kompl As Boolean = False
        ''' <summary>
        ''' Shared by every instance, so a change applies to nodes constructed afterwards. Nodes
        ''' that already exist keep the placeholder they were given.
        ''' </summary>
        Public Shared s_Not As String = "?"
        Public Sub New()
            NameType = s_Not
            NameModel = s_Not
            SerNom = s_Not
            NameCorp = s_Not
            Note = s_Not

            KodGr = "xxx"
            KodGr1 = "xxx"

            KodDevice = "xxx"
            Capacity = 0

            NameProg = s_Not
            Corp = s_Not
            Key = s_Not
            NoteProg = s_Not
            DateSetup = s_Not
            Pgr = False
        End Sub


        ''' <summary>
        ''' Copies only the custom fields. Text, child nodes and other TreeNode state are not
        ''' copied. The image array and the tP and ttt objects are assigned by reference, so both
        ''' nodes share them.
        ''' </summary>
        Public Sub TrClone(ByVal t As MytreeNode)
            NameType = t.NameType
            NameModel = t.NameModel
            NameCorp = t.NameCorp
            SerNom = t.SerNom
            Note = t.Note

            image = t.image
            KodGr = t.KodGr
            KodGr1 = t.KodGr1

            KodDevice = t.KodDevice
            Capacity = t.Capacity

            NameProg = t.NameProg
            Corp = t.Corp
            Key = t.Key
            NoteProg = t.NoteProg
            DateSetup = t.DateSetup
            Pgr = t.Pgr

            PNameType = t.PNameType

            PNameModel = t.PNameModel
            PNameCorp = t.PNameCorp

            PSerNom = t.PSerNom
            PNote = t.PNote
            PKodDevice = t.PKodDevice
            PCapacity = t.PCapacity
            tP = t.tP
            ttt = t.ttt
            Kompl = t.Kompl
        End Sub
    End Class
    ''' <summary>
    ''' Groups a template name, sheet name, DataSet, several table names, integer positions and
    ''' flags into one object so they travel together. The constructor only assigns its arguments.
    ''' Optional strings default to "" and typeRep defaults to 0. Ds, Arr_Z and ff are references,
    ''' so later changes to them are visible through this object.
    ''' </summary>
    Public Class At_ExcelPar
        Public Name_Xlt As String
        Public Name_Sheet As String
        Public Ds As DataSet
        Public N_Table As String
        Public m_I, m_J As Integer
        Public vis As Boolean
        Public m_I1, m_J1 As Integer
        Public Arr_Z(,) As String
        Public m_Arr_Z As Integer
        Public OpenUserXlt As Boolean
        Public ff As Windows.Forms.Form

        Public N_Table1 As String
        Public N_Table2 As String
        Public N_Table3 As String
        Public N_Table4 As String
        Public TypeReport As Integer
        Public N_TableZ11 As String
        Public nK, Sort As String
        Public nK1, nK2, nK3, nK4, nK5 As String
        Public Sub New(ByVal Name_Xlt1 As String, ByVal Name_Sheet1 As String, _
        ByVal Ds1 As DataSet, ByVal N_Tablex1 As String, ByVal m_Ix1 As Integer, _
        ByVal m_Jx1 As Integer, ByVal vis1 As Boolean, ByVal m_I11 As Integer, _
        ByVal m_J11 As Integer, ByVal Arr_Z1(,) As String, ByVal m_Arr_Z1 As Integer, _
        ByVal OpenUserXlt1 As Boolean, ByRef ff1 As Windows.Forms.Form, _
        Optional ByVal N_Table11 As String = "", Optional ByVal N_Table21 As String = "", Optional ByVal N_Table31 As String = "", _
        Optional ByVal N_Table41 As String = "", Optional typeRep As Integer = 0, _
        Optional N_Tablex11 As String = "", Optional nKx As String = "", _
        Optional Sortx As String = "", Optional nK1x As String = "", Optional nK2x As String = "", _
        Optional nK3x As String = "", Optional nK4x As String = "", Optional nK5x As String = "")
            Name_Xlt = Name_Xlt1
            Name_Sheet = Name_Sheet1
            Ds = Ds1
            N_Table = N_Tablex1
            m_I = m_Ix1
            m_J = m_Jx1
            vis = vis1
            m_I1 = m_I11
            m_J1 = m_J11
            Arr_Z = Arr_Z1
            m_Arr_Z = m_Arr_Z1
            OpenUserXlt = OpenUserXlt1
            ff = ff1
            N_Table1 = N_Table11
            N_Table2 = N_Table21
            N_Table3 = N_Table31
            N_Table4 = N_Table41
            TypeReport = typeRep
            N_TableZ11 = N_Tablex11
            nK = nKx
            Sort = Sortx
            nK1 = nK1x
            nK2 = nK2x
            nK3 = nK3x
            nK4 = nK4x
            nK5 = nK5x
        End Sub
    End Class

    ''' <summary>
    ''' Chooses the object of a work by the radio buttons: a workplace (MaxLength 200), an
    ''' employee (300) or a device (400), as the works windows save it.
    ''' </summary>
    Public Sub SeleWorkObject(ByVal f As Form, ByVal txtPlace As TextBox, ByVal rPlace As RadioButton, ByVal rPeople As RadioButton, _
        ByVal c As System.Data.OleDb.OleDbConnection, ByVal s22 As String, ByVal s23 As String)
        If rPlace.Checked Then
            ' MaxLength doubles as a marker of which kind of code Tag holds: 200, 300 or 400. The
            ' current code is pre-loaded into the shared strKodPlace only when Tag holds a
            ' workplace code.
            If txtPlace.Tag <> "xxx" And txtPlace.MaxLength = 200 Then strKodPlace = txtPlace.Tag
            Using fm As New frmShowPlace
                fm.ShowDialog(f)
            End Using
            ' frmShowPlace reports back through the shared enable_SelectPlace, strTextPlace and
            ' strKodPlace. The text box changes only when a real code, not "xxx", was confirmed.
            If enable_SelectPlace And strKodPlace <> "xxx" Then
                txtPlace.Text = strTextPlace
                txtPlace.Tag = strKodPlace
                txtPlace.MaxLength = 200
            End If
        ElseIf rPeople.Checked Then
            ' Same pattern as the workplace branch, using MaxLength 300 and the employee variables
            ' filled in by frmShowPeople.
            If txtPlace.Tag <> "xxx" And txtPlace.MaxLength = 300 Then strKodPeople = txtPlace.Tag
            Using fm As New frmShowPeople
                fm.ShowDialog(f)
            End Using
            If enable_SelectPeople And strKodPeople <> "xxx" Then
                txtPlace.Text = strTextPeople
                txtPlace.Tag = strKodPeople
                txtPlace.MaxLength = 300
            End If
        Else
            ' These shared variables are reset before frmSeek opens, so cancelling leaves
            ' enable_Device False and strKodDevice "xxx", and the text box is not changed.
            enable_Device = False
            strKodDevice = "xxx"
            EnableSeekDevice = True
            EnableTestRas = False
            Using fm As New frmSeek
                fm.ShowDialog(f)
            End Using
            If enable_Device And strKodDevice <> "xxx" Then
                txtPlace.Tag = strKodDevice
                ' The display text is type, then " ( model )", then s22, serial number, s23 and
                ' inventory number, all joined inside the SQL query. s22 and s23 sit inside a
                ' quoted SQL literal, so they must contain no apostrophe. The device code is bound
                ' to the positional OleDb "?" parameter.
                Dim cmd As New System.Data.OleDb.OleDbCommand("SELECT tblSprType.fldNameType+' ( '+tblSprModel.fldNameModel+' )" & s22 & "'+tblDevice.fldSerNom+'" & s23 & "'+tblDevice.fldInvNom FROM tblDevice, tblSprType, tblSprModel WHERE tblDevice.fldKodType=tblSprType.fldKodType AND tblDevice.fldKodModel=tblSprModel.fldKodModel AND tblDevice.fldKodDevice=? ", c)
                cmd.Parameters.AddWithValue("fldKodDevice", strKodDevice)
                ' The connection is opened only if it is closed, but it is always closed
                ' afterwards. Convert.ToString turns a missing row (Nothing) or DBNull into an
                ' empty string.
                If c.State = ConnectionState.Closed Then c.Open()
                txtPlace.Text = Convert.ToString(cmd.ExecuteScalar())
                c.Close()
                txtPlace.MaxLength = 400
            End If
        End If
    End Sub

End Module
