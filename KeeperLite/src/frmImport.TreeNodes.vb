' Turns rows read from an import file into tree nodes for preview and passes the checked device
' nodes on through add_dev. add_t_trv adds each row's text to one member of the shared node t,
' chosen by the row's fldTip. prov then looks up t's group, gives the node its icon and default
' values, and adds it to trv (Pgr false) or trv1 (Pgr true); it then releases t, so the next row
' needs a new node. btnOpen_Click and the Load handler pick a format from tblCfk and call decod,
' and context menu handlers regroup nodes in trv. Lookups clear their DataSet table first and
' refill it only when TypeOfVersion is "0".
Partial Public Class frmImport
    Inherits KeeperLite.Parent

    ''' <summary>
    ''' Each call adds one piece of text to t and does not replace it, so several rows with the same
    ''' fldTip build up one value. Apostrophes in s_Name become spaces before the text is stored.
    ''' </summary>
    Private Sub add_t_trv(ByVal dr As System.Data.DataRow)
        t.KodGr = dr("fldKodGr")
        s_Name = s_Name.Replace("'", " ")
        s_Name = s_Name.Trim()
        ' A fldTip that matches none of the eleven s_Tip codes changes only t.KodGr.
        Select Case dr("fldTip")
            Case s_Tip1
                add_text(t.NameType, s_Name, dr("fldK"))
            Case s_Tip2
                add_text(t.NameModel, s_Name, dr("fldK"))
            Case s_Tip3
                add_text(t.SerNom, s_Name, dr("fldK"))
            Case s_Tip4
                add_text(t.NameCorp, s_Name, dr("fldK"))
            Case s_Tip5
                add_text(t.Note, s_Name, dr("fldK"))
            Case s_Tip6
                add_text(t.NameProg, s_Name, dr("fldK"))
            Case s_Tip7
                add_text(t.Corp, s_Name, dr("fldK"))
            Case s_Tip8
                add_text(t.Key, s_Name, dr("fldK"))
            Case s_Tip9
                add_text(t.NoteProg, s_Name, dr("fldK"))
            Case s_Tip10
                add_text(t.DateSetup, s_Name, dr("fldK"))
            Case s_Tip11
                ' Capacity is the one numeric member, and a later row of this type overwrites it
                ' instead of adding to it.
                Try
                    ' The comma is turned into a dot before parsing with the invariant culture.
                    ' If the value does not convert, the Catch leaves Capacity as it was.
                    s_Name = s_Name.Replace(",", ".")
                    t.Capacity = Double.Parse(s_Name, Globalization.CultureInfo.InvariantCulture)
                Catch ex As Exception

                End Try
        End Select
    End Sub

    ''' <summary>
    ''' Expects add_t_trv to have filled t already. Any exception ends the work without adding the
    ''' node, and t is set to Nothing in every case.
    ''' </summary>
    Private Sub prov()
        Dim b() As Byte
        Dim pp As IO.MemoryStream
        Try
            Try
                ds.Tables("tblImportGr1").Rows.Clear()
            Catch ex As Exception

            End Try
            If TypeOfVersion = "0" Then
                da5.SelectCommand.CommandText = "select * from tblImportGr where " & _
               "fldKodGr='" & Replace(t.KodGr, "'", "''") & "' "
                da5.Fill(ds, "tblImportGr1")
            End If
            ' With no group row, the node is dropped without a message.
            If ds.Tables("tblImportGr1").Rows.Count > 0 Then
                ReDim b(1500)
                b = ds.Tables("tblImportGr1").Rows(0)("fldIcoGr")
                pp = New IO.MemoryStream(b)
                t.Pgr = ds.Tables("tblImportGr1").Rows(0)("fldPgr")
                ' Group icons go to one of two image lists by Pgr. The node's image index is the
                ' image just added, so each imported node adds its own copy of the icon.
                If Not t.Pgr Then
                    iml1.Images.Add(Image.FromStream(pp))
                    t.SelectedImageIndex = iml1.Images.Count - 1
                    t.ImageIndex = iml1.Images.Count - 1
                Else
                    iml2.Images.Add(Image.FromStream(pp))
                    t.SelectedImageIndex = iml2.Images.Count - 1
                    t.ImageIndex = iml2.Images.Count - 1
                End If
                t.image = b
                t.KodGr1 = ds.Tables("tblImportGr1").Rows(0)("fldKodGr1")
                ' Defaults are filled in before the Text is built, so a node whose type, model or
                ' program name held the s_Not marker shows the default instead.
                prov1()
                t.Checked = True
                If Not t.Pgr Then
                    t.Text = t.NameType & " ( " & t.NameModel & " )"
                    trv.Nodes.Add(t)

                Else
                    t.Text = t.NameProg
                    trv1.Nodes.Add(t)

                End If
            End If
        Catch ex As Exception

        End Try
        t = Nothing
    End Sub
    ''' <summary>
    ''' Only the ten text members get defaults. Capacity, the s_Tip11 member, is not covered.
    ''' </summary>
    Private Sub prov1()
        prov2(t.NameType, s_Tip1)
        prov2(t.NameModel, s_Tip2)
        prov2(t.SerNom, s_Tip3)
        prov2(t.NameCorp, s_Tip4)
        prov2(t.Note, s_Tip5)
        prov2(t.NameProg, s_Tip6)
        prov2(t.Corp, s_Tip7)
        prov2(t.Key, s_Tip8)
        prov2(t.NoteProg, s_Tip9)
        prov2(t.DateSetup, s_Tip10)
    End Sub

    ''' <summary>
    ''' s is written back into the member of t that was passed in. The lookup runs only when s is
    ''' exactly s_Not with no surrounding spaces, and a blank fldDefault keeps the marker.
    ''' </summary>
    Private Sub prov2(ByRef s As String, ByVal s2 As String)
        If s = s_Not Then
            Try
                ds.Tables("tblImportPar1").Rows.Clear()
            Catch ex As Exception

            End Try
            If TypeOfVersion = "0" Then
                da4.SelectCommand.CommandText = "select * from tblImportPar where " & _
                "fldKodGr='" & Replace(t.KodGr, "'", "''") & "' and fldTip='" & Replace(s2, "'", "''") & "' "

                da4.Fill(ds, "tblImportPar1")
            End If
            If ds.Tables("tblImportPar1").Rows.Count > 0 Then
                If Not Trim(ds.Tables("tblImportPar1").Rows(0)("fldDefault")) = "" Then
                    s = Trim(ds.Tables("tblImportPar1").Rows(0)("fldDefault"))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the new value as old value + s1 + " " + suffix + " ", then trims it. An old value
    ''' equal to s_Not after trimming counts as empty. Example: s = "Printer ", s1 = "HP", s22 = 7
    ''' gives "Printer HP 7 ", which trims to "Printer HP 7". A Nothing or empty suffix adds only
    ''' one space, and trimming removes that space.
    ''' </summary>
    Private Sub add_text(ByRef s As String, ByRef s1 As String, ByRef s22 As Object)
        Dim s11 As String
        Dim s21 As String
        s11 = ""
        s21 = ""
        If s.Trim <> s_Not Then s11 = s
        If Not s22 Is Nothing Then
            s21 = s22.ToString
            If s21 = "" Then
                s21 = " "
            Else
                s21 = " " + s21 + " "
            End If
        Else
            s21 = " "
        End If
        s = s11 + s1 + s21
        s = s.Trim()

    End Sub


    Private Sub btnOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Dim OFD As System.Windows.Forms.OpenFileDialog
        OFD = New System.Windows.Forms.OpenFileDialog()
        Dim s2 As String
        Dim cc_s_Name As String
        Dim ext As String
        Dim dir As String
        Dim cc_Coding As String

        Try
            ds.Tables("tblCfk").Rows.Clear()
        Catch ex As Exception

        End Try
        cc_s_Name = ""
        ' With nothing chosen in cmb1, the query asks for an empty fldName.
        If cmb1.SelectedIndex >= 0 Then cc_s_Name = cmb1.SelectedItem
        If TypeOfVersion = "0" Then
            da3.SelectCommand.CommandText = "select * from tblCfk where " & _
            "fldName='" & Replace(cc_s_Name, "'", "''") & "'"
            da3.Fill(ds, "tblCfk")
        End If
        ext = ""
        cc_Coding = ""
        ' Nothing happens when no format matches. The format row also sets the shared Rasd1,
        ' cur_Coding and strKodCfk that decod uses.
        If ds.Tables("tblCfk").Rows.Count > 0 Then
            ext = Trim(ds.Tables("tblCfk").Rows(0)("fldF"))
            Rasd1 = Trim(ds.Tables("tblCfk").Rows(0)("fldRasd1"))
            cur_Coding = Trim(ds.Tables("tblCfk").Rows(0)("fldCoding"))
            strKodCfk = ds.Tables("tblCfk").Rows(0)("fldKodCfk")
            ' With ext = "csv", the filter reads "csv files (*.csv)|*.csv".
            OFD.Filter = ext + " files (*." + ext + ")|*." + ext
            dir = Cfk_dir
            OFD.Title = ss1
            OFD.InitialDirectory = dir
            OFD.ShowDialog()
            s2 = Trim(OFD.FileName)
            OFD.Dispose()
            Me.Refresh()
            ' A cancelled dialog leaves FileName empty, so decod is not called.
            If Len(s2) > 0 Then
                s_fN = s2
                cc_Coding = Trim(ds.Tables("tblCfk").Rows(0)("fldCoding"))
                decod()
            End If
        End If
    End Sub

    ''' <summary>
    ''' A file handed over by an employee's or workplace's card (PNameFileImport, a name in
    ''' Cfk_dir) is decoded with the format of its extension, as the general import picks it; with
    ''' PImportStart the timer imports it at once. With no file the window opens empty.
    ''' </summary>
    Private Sub frmImport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If PNameFileImport = "" Then Exit Sub
        s_fN = IO.Path.Combine(Cfk_dir, PNameFileImport)
        If Not IO.File.Exists(s_fN) Then
            MsgShow(Me, ss7 + PNameFileImport + ss8, 0, ss2)
            Exit Sub
        End If
        ' Mid(…, 2) removes the dot from the extension, so ".csv" is looked up as "csv" in fldF. A
        ' result of "xxx" is treated as no matching format.
        strKodCfk = kod_spr("tblCfk", "fldKodCfk", "fldF", Mid(IO.Path.GetExtension(s_fN), 2))
        If strKodCfk = "xxx" Then Exit Sub
        cmb1.SelectedItem = Trim(kod_spr("tblCfk", "fldName", "fldKodCfk", strKodCfk))
        Rasd1 = Trim(kod_spr("tblCfk", "fldRasd1", "fldKodCfk", strKodCfk))
        cur_Coding = Trim(kod_spr("tblCfk", "fldCoding", "fldKodCfk", strKodCfk))
        decod()
        Timer1.Enabled = PImportStart
    End Sub

    ''' <summary>
    ''' Imports the decoded devices and programs to the holder the card set (strKodPlace or
    ''' strKodPeople), then closes the window when PImportHide is set.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The timer is switched off first, so the import runs once per tick enabled by Load.
        Timer1.Enabled = False
        add_dev()
        add_prog()
        If PImportHide Then Me.Close()
    End Sub

    ''' <summary>
    ''' Fills the detail boxes from the chosen node. Capacity, a number, is turned into text for
    ''' t_Capacity.
    ''' </summary>
    Private Sub trv_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trv.AfterSelect
        If Not trv.SelectedNode Is Nothing Then
            ts = trv.SelectedNode
            t_nametype.Text = ts.NameType
            t_namemodel.Text = ts.NameModel
            t_sernom.Text = ts.SerNom
            t_namecorp.Text = ts.NameCorp
            t_note.Text = ts.Note
            t_Capacity.Text = ts.Capacity
        End If
    End Sub

    ''' <summary>
    ''' Any mouse button selects the node under the pointer, so a right-click context menu acts on
    ''' that node and not on the one chosen earlier.
    ''' </summary>
    Private Sub trv_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trv.MouseDown
        mySelectedNode = trv.GetNodeAt(e.X, e.Y)
        If Not mySelectedNode Is Nothing Then
            trv.SelectedNode = mySelectedNode
            trv.Select()
        End If
    End Sub

    ''' <summary>
    ''' Remembers the node to move. item_move_Click later puts it under whatever node is selected
    ''' then.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        If Not trv.SelectedNode Is Nothing Then
            t_drop = trv.SelectedNode
        End If
    End Sub

    Private Sub item_move_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles item_move.Click
        ' The move is refused when the target is t_drop itself or one of its descendants, because
        ' adding a node inside its own subtree would form a loop. t_drop is then cleared, so every
        ' move needs a new pick.
        If Not trv.SelectedNode Is Nothing AndAlso _
        Not t_drop Is Nothing AndAlso _
        Not IsSelfOrAncestor(t_drop, trv.SelectedNode) Then
            Dim target As TreeNode = trv.SelectedNode
            t_drop.Remove()
            target.Nodes.Add(t_drop)
            t_drop = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Walks up from n through its parents and returns True when it reaches a.
    ''' </summary>
    Private Function IsSelfOrAncestor(ByVal a As TreeNode, ByVal n As TreeNode) As Boolean
        While Not n Is Nothing
            If n Is a Then Return True
            n = n.Parent
        End While
        Return False
    End Function

    ''' <summary>
    ''' Detaches the selected node and appends it as the last top-level node. Clearing t_drop here
    ''' also drops any pick waiting for item_move_Click.
    ''' </summary>
    Private Sub item_remove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles item_remove.Click
        If Not trv.SelectedNode Is Nothing Then
            t_drop = trv.SelectedNode
            t_drop.Remove()
            trv.Nodes.Add(t_drop)
            t_drop = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Every holder key is reset to "xxx" before the depot dialog, so only a key set in that dialog
    ''' applies.
    ''' </summary>
    Private Sub MenuItem5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        If Not trv.SelectedNode Is Nothing Then
            strKodDepot = "xxx"
            strKodPeople = "xxx"
            strKodPlace = "xxx"
            strKodFirm = "xxx"
            strKodShop = "xxx"
            strKodSite = "xxx"
            enable_Depot = False
            Using f_Depot As New frmSeleDepot
                f_Depot.ShowDialog(Me)
            End Using
            Me.Refresh()
            If Not ParentForm Is Nothing Then
                ParentForm.Refresh()
            End If
            ' When the depot already holds devices in tblDevice, the import goes ahead only after
            ' the user confirms. Either way only the device tree is imported here.
            If enable_Depot Then
                If Me.test("select * from tblDevice where " & _
                "fldKodDepot='" & Replace(strKodDepot, "'", "''") & "' ") Then
                    If MsgShow(Me, ss3, 1, ss2) Then
                        Me.Refresh()
                        add_dev()
                    End If
                Else
                    add_dev()
                End If
            End If
            ' The detail boxes are cleared even when no import took place.
            t_nametype.Text = EmptyString
            t_namemodel.Text = EmptyString
            t_sernom.Text = EmptyString
            t_namecorp.Text = EmptyString
            t_note.Text = EmptyString
            t_Capacity.Text = 0
        End If
    End Sub

    ''' <summary>
    ''' The local t hides the form's shared t field used by add_t_trv and prov.
    ''' </summary>
    Private Sub add_dev()
        Dim i As Integer
        Dim c As Double
        Dim t As MytreeNode
        Me.Cursor = Cursors.WaitCursor
        InitPgr(100)
        i = 0
        If trv.GetNodeCount(False) > 0 Then
            ' 95 percent is shared among the top-level nodes. With 4 nodes c = 23.75, so the bar
            ' shows 24, 48, 71 and 95, then 100.
            c = 95 / trv.Nodes.Count
            For Each t In trv.Nodes
                i = i + 1
                SetPgr(CInt(i * c))
                add_dev1(t)
            Next
        End If
        SetPgr(100)
        trv1.Hide()
        ' Every node, imported or not, is removed from trv afterwards.
        trv.Nodes.Clear()
        trv1.Show()
        ClearPgr()
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' tt is the parent node, Nothing for top-level nodes. An unchecked node is skipped together
    ''' with its whole subtree, even children that are checked, and each node is added before its
    ''' children.
    ''' </summary>
    Private Sub add_dev1(ByRef tn As MytreeNode, Optional ByRef tt As MytreeNode = Nothing)
        Dim tn1 As MytreeNode
        If tn.Checked Then
            add_dev2(tn, tt)
            For Each tn1 In tn.Nodes
                add_dev1(tn1, tn)
            Next
        End If
    End Sub


End Class
