' Loads and saves the records behind the nodes of the tree trv1. The levels are firm, shop, site,
' person, place and depot, and each node holds one key per level, with "xxx" meaning the level is
' unused. setPage arranges the tab pages for a node. The setInfoS/Pe/PP loaders fill controls from
' a row and end in showPct; save_data writes controls back through the setInfo*1 writers, stores
' the row and refreshes the node. Linked people and places are shown as text, while their keys
' travel in the TextBox Tag. Edits pending when the selection moves are saved first, and deletion
' is refused while dependent rows exist.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Partial Public Class frmSprPeopleNew
    Inherits KeeperLite.Parent
    ''' <summary>
    ''' Fills the site controls from a tblSite row. ret_Name turns the linked person key into
    ''' display text and leaves that key in txtFioBSite.Tag, which setInfoS1 later writes back to
    ''' fldKodPeopleB.
    ''' </summary>
    Private Sub setInfoS(ByRef dr As DataRow)
        'tblSite
        txtNameSite.Text = loadText(dr, "fldNameSite")
        txtAdrSite.Text = loadText(dr, "fldAdr")
        txtUAdrSite.Text = loadText(dr, "fldUAdr")
        txtPhoneSite.Text = loadText(dr, "fldPhone")
        txtNoteSite.Text = loadText(dr, "fldNote")
        txtEMailSite.Text = loadText(dr, "fldEmail")
        txtRoomSite.Text = loadText(dr, "fldRoom")
        txtFloorSite.Text = loadText(dr, "fldFloor")
        txtFaxSite.Text = loadText(dr, "fldFax")
        txtPhoneBSite.Text = loadText(dr, "fldPhoneB")
        txtFioBSite.Text = ret_Name(dr("fldKodPeopleB"), txtFioBSite)

        showPct(dr)

    End Sub
    ''' <summary>
    ''' Fills the person controls from a tblSprPeople row. Each column read here is written back by
    ''' setInfoPe1, so a column renamed in one place must be renamed in the other; note that fax and
    ''' e-mail use fldFaxS and fldEmailS here, not the site names.
    ''' </summary>
    Private Sub setInfoPe(ByRef dr As DataRow)
        'tblSprPeople
        txtFioS.Text = loadText(dr, "fldFio")
        txtAdrS.Text = loadText(dr, "fldAdr")
        txtPhoneS.Text = loadText(dr, "fldPhone")
        txtRoomS.Text = loadText(dr, "fldRoom")
        txtFloorS.Text = loadText(dr, "fldFloor")
        txtFaxS.Text = loadText(dr, "fldFaxS")
        txtEMailS.Text = loadText(dr, "fldEmailS")

        txtSotS.Text = loadText(dr, "fldSot")
        txtPadS.Text = loadText(dr, "fldPad")
        txtNetNameS.Text = loadText(dr, "fldNetName")
        txtTnS.Text = loadText(dr, "fldTn")
        ' Dates go through Set_RecDate instead of loadText, and setInfoPe1 reads them back with
        ' Add_RecDate.
        Set_RecDate(dr("fldDatePr"), txtDatePr)
        Set_RecDate(dr("fldDateUv"), txtDateUv)
        txtNFileS.Text = loadText(dr, "fldNFile")
        txtNFileIS.Text = loadText(dr, "fldNFileI")
        txtNoteS.Text = loadText(dr, "fldNote")
        ' The three check boxes take the row values directly, so these columns must convert to
        ' Boolean.
        cMol.Checked = dr("fldMol")
        cService.Checked = dr("fldService")
        cPeopleI.Checked = dr("fldE")
        txtDolS.Text = loadText(dr, "fldDol")
        ' arrDS maps combo positions to domain keys; setInfoPe1 indexes the same array with
        ' SelectedIndex to turn the choice back into a key.
        set_index(arrDS, dr("fldKodDomain"), cmbDomainS)
        ' ret_NamePlace also sets txtPlaceS.Tag to the place key, or to "xxx" when there is none.
        ' setInfoPe1 stores that Tag in fldKodPlace.
        txtPlaceS.Text = ret_NamePlace(dr("fldKodPlace"), txtPlaceS)
        showPct(dr)
    End Sub

    ''' <summary>
    ''' Fills the place controls from a tblSprPlace row. Phone, fax and e-mail come from the
    ''' P-suffixed columns, matching what setInfoPP1 writes.
    ''' </summary>
    Private Sub setInfoPP(ByRef dr As DataRow)
        'tblSprPlace
        txtNameP.Text = loadText(dr, "fldName")
        txtHarP.Text = loadText(dr, "fldHar")
        txtAdrP.Text = loadText(dr, "fldAdr")
        txtPhoneP.Text = loadText(dr, "fldPhoneP")
        txtFaxP.Text = loadText(dr, "fldFaxP")
        txtRoomP.Text = loadText(dr, "fldRoom")
        txtFloorP.Text = loadText(dr, "fldFloor")
        txtEMailP.Text = loadText(dr, "fldEmailP")
        txtNetNameP.Text = loadText(dr, "fldNetName")
        txtNFileP.Text = loadText(dr, "fldNFile")
        txtNFileIP.Text = loadText(dr, "fldNFileI")
        txtNoteP.Text = loadText(dr, "fldNote")
        cPlaceI.Checked = dr("fldE")

        set_index(arrDP, dr("fldKodDomain"), cmbDomainP)
        ' The person linked to this place keeps its key in txtPeopleP.Tag; setInfoPP1 writes it to
        ' fldKodPeople.
        txtPeopleP.Text = ret_Name(dr("fldKodPeople"), txtPeopleP)
        showPct(dr)

    End Sub
    ''' <summary>
    ''' Looks up one person by key and returns "fio, position, address, phone" joined with ", ". It
    ''' also sets txt.Tag to the key when a row is found, or to "xxx" otherwise, so the Tag always
    ''' holds a storable key afterwards.
    ''' </summary>
    Public Function ret_Name(ByVal fldK As String, ByRef txt As TextBox) As String
        Dim ds As New DataSet
        Dim dr As DataRow
        ' Doubling single quotes keeps a key that contains an apostrophe inside the SQL literal;
        ' for example, O'N becomes 'O''N'.
        sdaPX.SelectCommand.CommandText = "select * from tblSprPeople where fldKodPeople='" & Replace(fldK, "'", "''") & "' "
        sdaPX.Fill(ds, "tblSprPeople")
        ' The query has already run by this point, so even the "xxx" key is looked up; this test
        ' alone decides that "xxx" yields no name.
        If fldK <> "xxx" Then
            If ds.Tables("tblSprPeople").Rows.Count > 0 Then
                dr = ds.Tables("tblSprPeople").Rows(0)
                txt.Tag = fldK
                ' Example: for a row with fldFio "A", fldDol "B", fldAdr "C" and fldPhone "D", the
                ' result is "A, B, C, D". A null column turns into an empty piece between the
                ' commas.
                Return dr("fldFio").ToString & ", " & dr("fldDol").ToString & ", " & dr("fldAdr").ToString & ", " & dr("fldPhone").ToString
            Else

                txt.Tag = "xxx"
                Return EmptyString
            End If
        Else
            txt.Tag = "xxx"
            Return EmptyString
        End If
    End Function
    ''' <summary>
    ''' Works the same way as ret_Name, but for tblSprPlace: it returns "name, description, address,
    ''' phone" and leaves the place key, or "xxx", in txt.Tag.
    ''' </summary>
    Public Function ret_NamePlace(ByVal fldK As String, ByRef txt As TextBox) As String
        Dim ds As New DataSet
        Dim dr As DataRow
        sdaPLX.SelectCommand.CommandText = "select * from tblSprPlace where fldKodPlace='" & Replace(fldK, "'", "''") & "' "
        sdaPLX.Fill(ds, "tblSprPlace")
        If fldK <> "xxx" Then
            If ds.Tables("tblSprPlace").Rows.Count > 0 Then
                dr = ds.Tables("tblSprPlace").Rows(0)
                txt.Tag = fldK
                Return dr("fldName").ToString & ", " & dr("fldHar").ToString & ", " & dr("fldAdr").ToString & ", " & dr("fldPhoneP").ToString
            Else

                txt.Tag = "xxx"
                Return EmptyString
            End If
        Else
            txt.Tag = "xxx"
            Return EmptyString
        End If
    End Function

    ''' <summary>
    ''' Every loader ends here, because the picture name fldNFile1 is a column of each level's table
    ''' and shares one TextBox and one PictureBox across all tabs.
    ''' </summary>
    Private Sub showPct(ByVal dr As DataRow)
        txtNFile1.Text = loadText(dr, "fldNFile1")
        Show_NPict1(txtNFile1, pNFile1, GroupBox1)
    End Sub

    ''' <summary>
    ''' Loads the named picture from the User_Pictures folder and sizes the PictureBox to fit inside
    ''' the GroupBox. The GroupBox leaves a 10-pixel width margin and a 24-pixel height margin. If
    ''' the file is missing, the PictureBox is hidden instead.
    ''' </summary>
    Public Sub Show_NPict1(ByRef txt As TextBox, ByRef pct As PictureBox, ByRef gr As GroupBox)
        Dim pict As Image
        Dim s As String = User_Pictures & "\" & txt.Text
        Dim k As Double
        If System.IO.File.Exists(s) Then
            Try
                ' Backslashes become the platform separator only for loading; the existence check
                ' above used the path as built.
                pict = Image.FromFile(s.Replace("\"c, IO.Path.DirectorySeparatorChar))
                ' Pictures larger than the usable area are stretched, and smaller ones are centred
                ' at their own size inside the box computed below.
                If pict.Width > (gr.Width - 10) Or pict.Height > (gr.Height - 24) Then
                    pct.SizeMode = PictureBoxSizeMode.StretchImage
                Else
                    pct.SizeMode = PictureBoxSizeMode.CenterImage
                End If
                ' Tall or square picture: the box takes the full usable height and a width scaled
                ' by the aspect ratio. Example: in a 410x324 group, a 300x600 picture gives k=0.5,
                ' height 300 and width 150.
                If pict.Height >= pict.Width Then
                    k = pict.Width / pict.Height
                    pct.Height = gr.Height - 24
                    pct.Width = Math.Round(pct.Height * k, 0)
                    If pct.Width > gr.Width Then pct.Width = gr.Width - 10
                Else
                    ' Wide picture: the box takes the full usable width, and the height is clamped
                    ' when it overflows. Example: in a 410x224 group, an 800x600 picture gives
                    ' k=0.75, width 400 and height 300. That is more than 200, so the height
                    ' becomes 200 and the width becomes round(200/0.75)=267.
                    k = pict.Height / pict.Width
                    pct.Width = gr.Width - 10
                    pct.Height = Math.Round(pct.Width * k, 0)
                    If pct.Height > gr.Height - 24 Then
                        pct.Height = gr.Height - 24
                        pct.Width = Math.Round(pct.Height / k, 0)
                    End If
                End If
                ' The new image is assigned before the old one is disposed, so the PictureBox
                ' never holds a disposed image. Disposing also releases the file that
                ' Image.FromFile kept open.
                Dim oldPict As Image = pct.Image
                pct.Image = pict
                If Not oldPict Is Nothing Then oldPict.Dispose()
                pct.Visible = True
            Catch ex As Exception
            End Try

        Else
            ' No file at the built path means the picture area is hidden, not cleared.
            Try
                pct.Visible = False
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' BeforeSelect fires while SelectedNode still points at the old node, so the pending edits are
    ''' saved against the record they belong to.
    ''' </summary>
    Private Sub trv1_BeforeSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles trv1.BeforeSelect
        testChanges()
    End Sub
    Private Sub testChanges()
        If Not trv1.SelectedNode Is Nothing Then
            ' IsChange marks unsaved edits. save_data still asks for confirmation and does nothing
            ' when the save button is hidden.
            If IsChange Then
                save_data()
            End If
        End If
    End Sub

    Private Sub trv1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles trv1.KeyDown

        ' F6 repeats the tree search with the text in TextBoxName.
        If e.KeyCode = Keys.F6 Then
            seek_InTrvNext(TextBoxName, trv1, CheckBox1)
        End If

        ' Insert and Delete go through the same paths as the add and delete buttons and menu
        ' items, including their checks.
        If e.KeyCode = Keys.Insert Then add_data()
        If e.KeyCode = Keys.Delete Then delete_data()

    End Sub

    Private Sub trv1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trv1.MouseDown
        ' Any mouse button makes the node under the pointer current before later code reads
        ' SelectedNode. Setting it also raises BeforeSelect, which saves the previous node. A
        ' click on empty space leaves the selection as it is.
        mySel = trv1.GetNodeAt(e.X, e.Y)
        If Not mySel Is Nothing Then
            trv1.SelectedNode = mySel
            trv1.Select()
        End If
    End Sub


    ''' <summary>
    ''' Arranges the tab pages for node t. Each level becomes a "1"/"0" flag, and the pages are
    ''' rebuilt only when this set of flags differs from the previous call. Moving between two nodes
    ''' of the same kind therefore keeps the current tab. Example: two person nodes both give
    ''' kPeople="1" with the other flags "0", so there is no rebuild.
    ''' </summary>
    Private Sub setPage(ByRef t As MTr)
        setKod(t.KodFirm, kFirm)
        setKod(t.KodShop, kShop)
        setKod(t.KodSite, kSite)
        setKod(t.KodPeople, kPeople)
        setKod(t.KodPlace, kPlace)
        setKod(t.KodDepot, kDepot)
        ' xT records whether the second page, TabPage19, was showing on a two-page layout, so that
        ' the rebuild can return to it.
        Dim xT As Boolean = False
        If TabControl1.TabPages.Count = 2 Then
            If TabControl1.SelectedTab Is TabPage19 Then
                xT = True
            End If
        End If

        ' The control is hidden while its pages are cleared and re-added, and shown again after
        ' the new set is complete.
        If kFirm <> kFirm1 Or kShop <> kShop1 Or kSite <> kSite1 Or kPeople <> kPeople1 Or kPlace <> kPlace1 Or kDepot <> kDepot1 Then
            TabControl1.Hide()
            TabControl1.TabPages.Clear()

            If t.KodFirm <> "xxx" Then
                TabControl1.TabPages.Add(TabPage1)

                ' A control has only one parent, so adding GroupBox2 to this page moves it off the
                ' page that held it before. The parent check skips the move when it is already
                ' here.
                If Not GroupBox2.Parent Is Nothing Then
                    If GroupBox2.Parent Is TabPage1 Then
                    Else
                        TabPage1.Controls.Add(GroupBox2)
                    End If
                Else
                    TabPage1.Controls.Add(GroupBox2)
                End If
            End If
            If t.KodShop <> "xxx" Then
                TabControl1.TabPages.Add(TabPage2)
                If Not GroupBox2.Parent Is Nothing Then
                    If GroupBox2.Parent Is TabPage2 Then
                    Else
                        TabPage2.Controls.Add(GroupBox2)
                    End If
                Else
                    TabPage2.Controls.Add(GroupBox2)
                End If
            End If
            If t.KodSite <> "xxx" Then
                TabControl1.TabPages.Add(TabPage3)
                If Not GroupBox2.Parent Is Nothing Then
                    If GroupBox2.Parent Is TabPage3 Then
                    Else
                        TabPage3.Controls.Add(GroupBox2)
                    End If
                Else
                    TabPage3.Controls.Add(GroupBox2)
                End If
            End If
            If t.KodPeople <> "xxx" Then
                TabControl1.TabPages.Add(TabPage5)
                If Not GroupBox2.Parent Is Nothing Then
                    If GroupBox2.Parent Is TabPage5 Then
                    Else
                        TabPage5.Controls.Add(GroupBox2)
                    End If
                Else
                    TabPage5.Controls.Add(GroupBox2)
                End If
                ' TabPage19 is added only when the level page is the first page, giving the
                ' two-page layout for people, places and depots. It is selected when it was
                ' selected before or when EnableTree is set.
                If TabControl1.TabPages.Count = 1 Then TabControl1.TabPages.Add(TabPage19)
                If xT Or EnableTree Then TabControl1.SelectedTab = TabPage19
            End If
            If t.KodPlace <> "xxx" Then
                TabControl1.TabPages.Add(TabPage4)
                If Not GroupBox2.Parent Is Nothing Then
                    If GroupBox2.Parent Is TabPage4 Then
                    Else
                        TabPage4.Controls.Add(GroupBox2)
                    End If
                Else
                    TabPage4.Controls.Add(GroupBox2)
                End If
                If TabControl1.TabPages.Count = 1 Then TabControl1.TabPages.Add(TabPage19)
                If xT Or EnableTree Then TabControl1.SelectedTab = TabPage19
            End If
            If t.KodDepot <> "xxx" Then
                TabControl1.TabPages.Add(TabPage18)
                If Not GroupBox2.Parent Is Nothing Then
                    If GroupBox2.Parent Is TabPage18 Then
                    Else
                        TabPage18.Controls.Add(GroupBox2)
                    End If
                Else
                    TabPage18.Controls.Add(GroupBox2)
                End If
                If TabControl1.TabPages.Count = 1 Then TabControl1.TabPages.Add(TabPage19)
                If xT Or EnableTree Then TabControl1.SelectedTab = TabPage19
            End If

            TabControl1.Show()
        End If
        ' The current flags are stored as the baseline for the next call's comparison.
        kFirm1 = kFirm
        kShop1 = kShop
        kSite1 = kSite
        kPeople1 = kPeople
        kPlace1 = kPlace
        kDepot1 = kDepot
    End Sub

    ''' <summary>
    ''' Turns a node key into a flag: "0" for the unused marker "xxx" and "1" for any real key.
    ''' </summary>
    Private Sub setKod(ByVal tk As String, ByRef kk As String)
        If tk <> "xxx" Then
            kk = "1"
        Else
            kk = "0"
        End If
    End Sub
    ''' <summary>
    ''' Writes the form back to the record of the selected node after confirmation. For each level
    ''' with a real key, it re-reads the row, copies the controls into it, sets the shared picture
    ''' name, stores the row and passes the row to the node's SetString. If the row is gone, the
    ''' user is told, the node is removed and the method stops.
    ''' </summary>
    Private Sub save_data()
        ' With the save button hidden nothing is written, whether the call comes from the button
        ' or from a selection change.
        If Not Button1.Visible Then Exit Sub
        If trv1.SelectedNode Is Nothing Then Exit Sub

        ' The mode 1 call asks a question, and the save goes ahead only when it returns True.
        If (MsgShow(Me, s3, 1, s2)) = True Then
            Dim mt As MTr = trv1.SelectedNode
            Dim dr As DataRow
            Try
                ' The shared DataSet is emptied so that Rows(0) below is the row just read for
                ' this node and not a leftover one.
                ds.Clear()
            Catch ex As Exception

            End Try

            If mt.KodFirm <> "xxx" Then 'фирма
                ' The row is re-read and written back only when TypeOfVersion is "0". Otherwise
                ' the check below works on whatever the DataSet already holds.
                If TypeOfVersion = "0" Then
                    sdaFirm.SelectCommand.CommandText = "select * from tblSprFirm where fldKodFirm='" & Replace(mt.KodFirm, "'", "''") & "' "
                    sdaFirm.Fill(ds, "tblSprFirm")
                End If
                If ds.Tables("tblSprFirm").Rows.Count > 0 Then
                    dr = ds.Tables("tblSprFirm").Rows(0)
                    setInfoF1(dr)
                    ' The picture name is common to all levels, so it is set here, outside
                    ' setInfoF1; each later level does the same.
                    dr("fldNFile1") = txtNFile1.Text
                    If TypeOfVersion = "0" Then update_table(ds, sdaFirm, "tblSprFirm", "fldKodFirm", dr, True, 1)
                    mt.SetString(dr)
                Else
                    ' The row was deleted elsewhere, so the stale node is removed and the
                    ' remaining levels are skipped.
                    MsgShow(Me, s4, 0, s2)
                    mt.Remove()
                    Exit Sub
                End If
            End If
            If mt.KodShop <> "xxx" Then 'магазин
                If TypeOfVersion = "0" Then
                    sdaShop.SelectCommand.CommandText = "select * from tblSprShop where fldKodShop='" & Replace(mt.KodShop, "'", "''") & "' "
                    sdaShop.Fill(ds, "tblSprShop")
                End If

                If ds.Tables("tblSprShop").Rows.Count > 0 Then
                    dr = ds.Tables("tblSprShop").Rows(0)
                    setInfoSH1(dr)
                    dr("fldNFile1") = txtNFile1.Text
                    If TypeOfVersion = "0" Then update_table(ds, sdaShop, "tblSprShop", "fldKodShop", dr, True, 1)
                    mt.SetString(dr)
                Else
                    MsgShow(Me, s10, 0, s2)
                    mt.Remove()
                    Exit Sub
                End If
            End If

            If mt.KodSite <> "xxx" Then 'площадка
                If TypeOfVersion = "0" Then
                    sdaSite.SelectCommand.CommandText = "select * from tblSite where fldKodSite='" & Replace(mt.KodSite, "'", "''") & "' "
                    sdaSite.Fill(ds, "tblSite")
                End If

                If ds.Tables("tblSite").Rows.Count > 0 Then
                    dr = ds.Tables("tblSite").Rows(0)
                    setInfoS1(dr)
                    dr("fldNFile1") = txtNFile1.Text
                    If TypeOfVersion = "0" Then update_table(ds, sdaSite, "tblSite", "fldKodSite", dr, True, 1)
                    mt.SetString(dr)
                Else
                    MsgShow(Me, s12, 0, s2)
                    mt.Remove()
                    Exit Sub
                End If
            End If

            If mt.KodPeople <> "xxx" Then 'People
                If TypeOfVersion = "0" Then
                    sdaPeople.SelectCommand.CommandText = "select * from tblSprPeople where fldKodPeople='" & Replace(mt.KodPeople, "'", "''") & "' "
                    sdaPeople.Fill(ds, "tblSprPeople")
                End If

                If ds.Tables("tblSprPeople").Rows.Count > 0 Then
                    dr = ds.Tables("tblSprPeople").Rows(0)
                    setInfoPe1(dr)
                    dr("fldNFile1") = txtNFile1.Text
                    If TypeOfVersion = "0" Then update_table(ds, sdaPeople, "tblSprPeople", "fldKodPeople", dr, True, 1)
                    mt.SetString(dr)
                Else
                    MsgShow(Me, s23, 0, s2)
                    mt.Remove()
                    Exit Sub
                End If
            End If
            If mt.KodPlace <> "xxx" Then 'Place
                If TypeOfVersion = "0" Then
                    sdaPlace.SelectCommand.CommandText = "select * from tblSprPlace where fldKodPlace='" & Replace(mt.KodPlace, "'", "''") & "' "
                    sdaPlace.Fill(ds, "tblSprPlace")
                End If

                If ds.Tables("tblSprPlace").Rows.Count > 0 Then
                    dr = ds.Tables("tblSprPlace").Rows(0)
                    setInfoPP1(dr)
                    dr("fldNFile1") = txtNFile1.Text
                    If TypeOfVersion = "0" Then update_table(ds, sdaPlace, "tblSprPlace", "fldKodPlace", dr, True, 1)
                    mt.SetString(dr)
                Else
                    MsgShow(Me, s31, 0, s2)
                    mt.Remove()
                    Exit Sub
                End If
            End If
            If mt.KodDepot <> "xxx" Then 'Depot
                If TypeOfVersion = "0" Then
                    sdaDepot.SelectCommand.CommandText = "select * from tblSprDepot where fldKodDepot='" & Replace(mt.KodDepot, "'", "''") & "' "
                    sdaDepot.Fill(ds, "tblSprDepot")
                End If
                If ds.Tables("tblSprDepot").Rows.Count > 0 Then
                    dr = ds.Tables("tblSprDepot").Rows(0)
                    setInfoD1(dr)
                    dr("fldNFile1") = txtNFile1.Text
                    If TypeOfVersion = "0" Then update_table(ds, sdaDepot, "tblSprDepot", "fldKodDepot", dr, True, 1)
                    mt.SetString(dr)
                Else
                    MsgShow(Me, s34, 0, s2)
                    mt.Remove()
                    Exit Sub
                End If
            End If

        End If

    End Sub
    ''' <summary>
    ''' The button and MenuItem26 share this handler.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click, MenuItem26.Click
        save_data()
        ' The flag is cleared even when the user declines the save, so leaving the node afterwards
        ' will not ask again.
        IsChange = False
    End Sub
    ''' <summary>
    ''' Copies the firm controls into a tblSprFirm row, the reverse of the firm loader.
    ''' </summary>
    Private Sub setInfoF1(ByRef dr As DataRow)
        dr("fldName") = txtNameFirm.Text
        dr("fldAdr") = txtAdrFirm.Text
        dr("fldUAdr") = txtUAdrFirm.Text
        dr("fldPhone") = txtPhoneFirm.Text
        dr("fldNote") = txtNoteFirm.Text
        dr("fldEmail") = txtEMailFirm.Text
        dr("fldRoom") = txtRoomFirm.Text
        dr("fldFloor") = txtFloorFirm.Text
        dr("fldFax") = txtFaxFirm.Text
        dr("fldPhoneS") = txtPhoneSFirm.Text
        dr("fldPhoneB") = txtPhoneBFirm.Text
        dr("fldPhoneR") = txtPhoneRFirm.Text
        ' These three columns take the Tag keys of the linked people, not their displayed names.
        dr("fldKodPeopleB") = txtFioBFirm.Tag
        dr("fldKodPeopleS") = txtFioSFirm.Tag
        dr("fldKodPeopleR") = txtFioRFirm.Tag
    End Sub

    ''' <summary>
    ''' Copies the depot controls into a tblSprDepot row; the responsible person is taken from
    ''' txtPeopleD.Tag.
    ''' </summary>
    Private Sub setInfoD1(ByRef dr As DataRow)
        dr("fldName") = txtNameD.Text
        dr("fldAdr") = txtAdrD.Text
        dr("fldNote") = txtNoteD.Text
        dr("fldKodPeopleB") = txtPeopleD.Tag
    End Sub
    ''' <summary>
    ''' Copies the shop controls into a tblSprShop row, with the linked person key from
    ''' txtFioBShop.Tag.
    ''' </summary>
    Private Sub setInfoSH1(ByRef dr As DataRow)
        dr("fldName") = txtNameShop.Text
        dr("fldAdr") = txtAdrShop.Text
        dr("fldUAdr") = txtUAdrShop.Text
        dr("fldPhone") = txtPhoneShop.Text
        dr("fldNote") = txtNoteShop.Text
        dr("fldEmail") = txtEMailShop.Text
        dr("fldRoom") = txtRoomShop.Text
        dr("fldFloor") = txtFloorShop.Text
        dr("fldFax") = txtFaxShop.Text
        dr("fldPhoneB") = txtPhoneBShop.Text
        dr("fldKodPeopleB") = txtFioBShop.Tag
    End Sub
    ''' <summary>
    ''' Copies the site controls into a tblSite row; it is the reverse of setInfoS, column for
    ''' column.
    ''' </summary>
    Private Sub setInfoS1(ByRef dr As DataRow)
        dr("fldNameSite") = txtNameSite.Text
        dr("fldAdr") = txtAdrSite.Text
        dr("fldUAdr") = txtUAdrSite.Text
        dr("fldPhone") = txtPhoneSite.Text
        dr("fldNote") = txtNoteSite.Text
        dr("fldEmail") = txtEMailSite.Text
        dr("fldRoom") = txtRoomSite.Text
        dr("fldFloor") = txtFloorSite.Text
        dr("fldFax") = txtFaxSite.Text
        dr("fldPhoneB") = txtPhoneBSite.Text
        dr("fldKodPeopleB") = txtFioBSite.Tag
    End Sub

    ''' <summary>
    ''' Copies the person controls into a tblSprPeople row; it is the reverse of setInfoPe.
    ''' </summary>
    Private Sub setInfoPe1(ByRef dr As DataRow)
        dr("fldFio") = txtFioS.Text
        dr("fldAdr") = txtAdrS.Text
        dr("fldPhone") = txtPhoneS.Text
        dr("fldRoom") = txtRoomS.Text
        dr("fldFloor") = txtFloorS.Text
        dr("fldFaxS") = txtFaxS.Text
        dr("fldEmailS") = txtEMailS.Text
        dr("fldSot") = txtSotS.Text
        dr("fldPad") = txtPadS.Text
        dr("fldNetName") = txtNetNameS.Text
        dr("fldTn") = txtTnS.Text
        dr("fldDatePr") = Add_RecDate(txtDatePr)
        dr("fldDateUv") = Add_RecDate(txtDateUv)
        dr("fldNFile") = txtNFileS.Text
        dr("fldNFileI") = txtNFileIS.Text
        dr("fldNote") = txtNoteS.Text
        dr("fldMol") = cMol.Checked
        dr("fldService") = cService.Checked
        dr("fldE") = cPeopleI.Checked
        dr("fldDol") = txtDolS.Text
        ' Позиция в списке доменов переводится в код через параллельный массив arrDS.
        If cmbDomainS.SelectedIndex >= 0 Then dr("fldKodDomain") = arrDS(cmbDomainS.SelectedIndex)
        ' Код рабочего места хранится в Tag, его ставят ret_NamePlace и setPP.
        dr("fldKodPlace") = txtPlaceS.Tag
    End Sub

    ''' <summary>
    ''' Copies the place controls into a tblSprPlace row; it is the reverse of setInfoPP.
    ''' </summary>
    Private Sub setInfoPP1(ByRef dr As DataRow)
        dr("fldName") = txtNameP.Text
        dr("fldHar") = txtHarP.Text
        dr("fldAdr") = txtAdrP.Text
        dr("fldPhoneP") = txtPhoneP.Text
        dr("fldFaxP") = txtFaxP.Text
        dr("fldRoom") = txtRoomP.Text
        dr("fldFloor") = txtFloorP.Text
        dr("fldEmailP") = txtEMailP.Text
        dr("fldNetName") = txtNetNameP.Text
        dr("fldNFile") = txtNFileP.Text
        dr("fldNFileI") = txtNFileIP.Text
        dr("fldNote") = txtNoteP.Text
        dr("fldE") = cPlaceI.Checked
        ' With no domain selected (SelectedIndex -1), the stored domain key is left unchanged.
        If cmbDomainP.SelectedIndex >= 0 Then dr("fldKodDomain") = arrDP(cmbDomainP.SelectedIndex)
        dr("fldKodPeople") = txtPeopleP.Tag
    End Sub

    ''' <summary>
    ''' Insert, Button3 и MenuItem27: добавляет запись того же уровня, что и выбранный узел, через
    ''' пункт меню добавления этого уровня (пункт скрыт, если нет прав).
    ''' </summary>
    Private Sub add_data()
        If trv1.SelectedNode Is Nothing Then Exit Sub
        Dim mt As MTr = trv1.SelectedNode
        ' Each level is tested on its own, so a node with several real keys would trigger several
        ' add handlers in this order.
        If mt.KodFirm <> "xxx" And MenuItem1.Available Then MenuItem1_Click(MenuItem1, EventArgs.Empty)
        If mt.KodShop <> "xxx" And MenuItem2.Available Then MenuItem2_Click(MenuItem2, EventArgs.Empty)
        If mt.KodSite <> "xxx" And MenuItem3.Available Then MenuItem3_Click(MenuItem3, EventArgs.Empty)
        If mt.KodPeople <> "xxx" And MenuItem4.Available Then MenuItem4_Click(MenuItem4, EventArgs.Empty)
        If mt.KodPlace <> "xxx" And MenuItem5.Available Then MenuItem5_Click(MenuItem5, EventArgs.Empty)
        If mt.KodDepot <> "xxx" And MenuItem10.Available Then MenuItem10_Click(MenuItem10, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Delete, Button2 и MenuItem28: удаляет запись выбранного узла после подтверждения (s5).
    ''' Запись не удаляется, пока под ней есть записи, устройства или материалы (s6 - s36).
    ''' </summary>
    Private Sub delete_data()
        ' A hidden delete button blocks deletion from the key and the menu as well.
        If Not Button2.Visible Then Exit Sub
        If trv1.SelectedNode Is Nothing Then Exit Sub
        Dim mt As MTr = trv1.SelectedNode
        Dim sTbl As String = "", sKey As String = "", sKod As String = "", sErr As String = ""
        ' Each level with a real key overwrites sTbl, sKey and sKod, so the last such level
        ' decides what gets deleted. sErr is only ever set and never cleared.
        If mt.KodFirm <> "xxx" Then
            sTbl = "tblSprFirm" : sKey = "fldKodFirm" : sKod = mt.KodFirm
            ' The firm is refused when the count query returns at most 1, so the last firm cannot
            ' be removed.
            If tblCommand1("select count(fldKodFirm) as k from tblSprFirm ") <= 1 Then
                sErr = s6
            ElseIf hasRow("select top 1 fldKodDevice from tblDevice where fldKodPayer=? ", sKod) Then
                sErr = s7
            ElseIf hasRow("select top 1 fldKodShop from tblSprShop where fldKodFirm=? ", sKod) Then
                sErr = s8
            End If
        End If
        If mt.KodShop <> "xxx" Then
            sTbl = "tblSprShop" : sKey = "fldKodShop" : sKod = mt.KodShop
            If hasRow("select top 1 fldKodSite from tblSite where fldKodShop=? ", sKod) Then sErr = s11
        End If
        If mt.KodSite <> "xxx" Then
            sTbl = "tblSite" : sKey = "fldKodSite" : sKod = mt.KodSite
            If hasRow("select top 1 fldKodPeople from tblSprPeople where fldKodSite=? ", sKod) Then
                sErr = s13
            ElseIf hasRow("select top 1 fldKodPlace from tblSprPlace where fldKodSite=? ", sKod) Then
                sErr = s14
            End If
        End If
        If mt.KodPeople <> "xxx" Then
            sTbl = "tblSprPeople" : sKey = "fldKodPeople" : sKod = mt.KodPeople
            If hasRow("select top 1 fldKodMotion from tblMotionOutlay where fldKodPeople=? ", sKod) Then
                sErr = s24
            ElseIf hasRow("select top 1 fldKodDevice from tblDevice where fldKodPeople=? ", sKod) Then
                sErr = s27
            End If
        End If
        If mt.KodPlace <> "xxx" Then
            sTbl = "tblSprPlace" : sKey = "fldKodPlace" : sKod = mt.KodPlace
            If hasRow("select top 1 fldKodMotion from tblMotionOutlay where fldKodPlace=? ", sKod) Then
                sErr = s32
            ElseIf hasRow("select top 1 fldKodDevice from tblDevice where fldKodPlace=? ", sKod) Then
                sErr = s33
            End If
        End If
        If mt.KodDepot <> "xxx" Then
            sTbl = "tblSprDepot" : sKey = "fldKodDepot" : sKod = mt.KodDepot
            If hasRow("select top 1 fldKodMotion from tblMotionOutlay where fldKodDepot=? ", sKod) Then
                sErr = s35
            ElseIf hasRow("select top 1 fldKodDevice from tblDevice where fldKodDepot=? ", sKod) Then
                sErr = s36
            End If
        End If
        ' A node with no real key at any level has nothing to delete.
        If sTbl = "" Then Exit Sub
        If sErr <> "" Then
            MsgShow(Me, sErr, 0, s2)
            Exit Sub
        End If
        If MsgShow(Me, s5, 1, s2) Then
            ' Table and key names come from the fixed literals above; only the key value travels
            ' as a parameter.
            execSql("delete from " & sTbl & " where " & sKey & "=? ", sKod)
            ' Сетевые данные принадлежат карточке сотрудника или рабочего места.
            If mt.KodPeople <> "xxx" Then execSql("delete from tblAddNet where fldKodPeople=? ", sKod)
            If mt.KodPlace <> "xxx" Then execSql("delete from tblAddNet where fldKodPlace=? ", sKod)
            ' Без сброса BeforeSelect при выборе соседнего узла сохранял бы удалённую запись.
            IsChange = False
            mt.Remove()
            trv1.Select()
        End If
    End Sub

    ''' <summary>
    ''' Есть ли хотя бы одна строка по запросу; значения идут параметрами "?" по порядку.
    ''' </summary>
    Private Function hasRow(ByVal sql As String, ByVal ParamArray v() As Object) As Boolean
        ' ExecuteScalar gives the first column of the first row, or Nothing when no row matches.
        ' So a match whose selected column is NULL also counts as "no row" here.
        Dim r As Object = execScalar(sql, v)
        Return Not (r Is Nothing OrElse IsDBNull(r))
    End Function

    ''' <summary>
    ''' Runs a query on a new connection built from S_Con and returns its scalar result. When hasRow
    ''' passes its array v, VB hands that array over as the ParamArray itself, not as a single
    ''' element.
    ''' </summary>
    Private Function execScalar(ByVal sql As String, ByVal ParamArray v() As Object) As Object
        Dim cmd As New OleDbCommand(sql, New OleDbConnection(S_Con))
        For Each x As Object In v
            ' OLE DB matches "?" markers by position and ignores the parameter names, so the
            ' values in v must follow the order of the markers in sql.
            cmd.Parameters.AddWithValue("?", x)
        Next
        cmd.Connection.Open()
        Dim r As Object = cmd.ExecuteScalar()
        cmd.Connection.Close()
        Return r
    End Function

    ''' <summary>
    ''' Same as execScalar, but runs a statement that returns no result, used for the deletes.
    ''' </summary>
    Private Sub execSql(ByVal sql As String, ByVal ParamArray v() As Object)
        Dim cmd As New OleDbCommand(sql, New OleDbConnection(S_Con))
        For Each x As Object In v
            cmd.Parameters.AddWithValue("?", x)
        Next
        cmd.Connection.Open()
        cmd.ExecuteNonQuery()
        cmd.Connection.Close()
    End Sub

    ''' <summary>
    ''' The button and MenuItem27 both add a record through add_data.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click, MenuItem27.Click
        add_data()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click, MenuItem28.Click
        delete_data()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' Рисунок выбирается только из папки рисунков User_Pictures.
        open_Nfile(txtNFile1)
        ' The picture is redrawn right away; the new name reaches the database only at the next
        ' save_data.
        Show_NPict1(txtNFile1, pNFile1, GroupBox1)
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' Builds the full path from the picture folder and the trimmed name, then shows it in
        ' frmPict only if the file exists.
        Dim f As String = User_Pictures & "\" & txtNFile1.Text.Trim
        If System.IO.File.Exists(f) Then
            ' ShowPicture passes the path to frmPict and is reset after the modal dialog closes;
            ' Using disposes the form.
            ShowPicture = f
            Using frm As New frmPict
                frm.ShowDialog(Me)
            End Using
            ShowPicture = ""
        Else
            MsgShow(Me, s9, 0, s2)
        End If
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' Clears the picture name; Show_NPict1 then hides the box whenever the resulting path
        ' names no existing file. The cleared name is stored by the next save_data.
        txtNFile1.Text = EmptyString
        Show_NPict1(txtNFile1, pNFile1, GroupBox1)
    End Sub

End Class
