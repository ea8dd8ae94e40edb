' Wraps the app's modal dialogs, registry-backed flags, the shared progress bar and two tree
' builders as module-level helpers. Dialog forms exchange data through module globals: the caller
' sets values such as PSprKod, strKodPeople, EnablePeriod or KM/S1M/S2M, calls ShowDialog, then
' reads what the form left behind, with "xxx" meaning nothing was chosen. Progress runs in the
' order InitPgr, then repeated SetPgr, then ClearPgr, all on pProgress. The tree builders read
' tables over OleDb only when TypeOfVersion is "0", then nest rows in memory with
' DataTable.Select.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports System.IO
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System
Imports System.Management
Imports System.DirectoryServices
Partial Module Module_Main

    ''' <summary>
    ''' Selects the combo item whose position matches kod's position in m_s, falling back to item 0.
    ''' The index is incremented before the comparison, so m_s(0) is never matched and the scan
    ''' stops at the first Nothing entry. Example: m_s = {"", "A", "B"}, kod "B": i becomes 1 ("A",
    ''' no match), then 2 ("B"), so SelectedIndex = 2.
    ''' </summary>
    Public Sub set_index(ByVal m_s() As String, ByVal kod As String, ByRef cmb As ComboBox)
        Dim i As Integer
        i = 0
        Do While m_s(i) Is Nothing = False And i < m_s.Length - 1
            i = i + 1
            If m_s(i) = kod Then
                cmb.SelectedIndex = i
                Exit Sub
            End If
        Loop
        cmb.SelectedIndex = 0
    End Sub

   
    ''' <summary>
    ''' frmSpr reads SprNameTable, PSprKod and PSprName on open and writes PSprKod on a pick.
    ''' Seeding PSprKod with "xxx" lets the code tell a real pick from a cancel.
    ''' </summary>
    Public Sub ShowSprXX(ByVal nametable As String, ByVal kod As String, ByVal SOrd As String, ByRef f As Form, ByRef txt As String)
        Dim f1 As frmSpr
        Dim StText As String
        Dim strName As String
        PEnableSprSele = True
        SprNameTable = nametable
        PSprKod = "xxx"
        PSprName = txt
        f1 = New frmSpr
        f1.ShowDialog(f)
        StText = txt
        ' The picked code's name is looked up in tblSprPost with single quotes doubled. txt,
        ' passed ByRef, is replaced only when a non-empty name comes back.
        If PSprKod <> "xxx" Then
            strName = tblCommand1("select fldName from tblSprPost where fldKodPost='" & PSprKod.Replace("'", "''") & "' ")
            If strName <> "" Then
                txt = strName
            End If
        End If
        ' The flags are reset so the next directory dialog does not inherit this selection.
        PEnableSprSele = False
        PSprKod = "xxx"
    End Sub

    ''' <summary>
    ''' Puts the chosen configuration file's name without its extension into txt. Lang "2" switches
    ''' every caption to English, and any other value keeps the Russian text.
    ''' </summary>
    Public Sub open_NfileCfk(ByRef txt As TextBox)
        Dim OpenFileDialog1 As New OpenFileDialog()
        Dim s_Dir As String
        Dim s_File As String
        Dim s_FileExt As String
        Dim s2 As String
        Dim s1 As String = "Внимание ..."
        Dim s0 As String = "Файл не найден."
        Dim s3 As String = "Файлы могут быть только из папки для файлов конфигураций!" & Chr(13) & "Будете продолжать выбор?"
        OpenFileDialog1.Filter = "Файлы конфигурации (*.cfk)|*.cfk"
        If Lang = "2" Then
            OpenFileDialog1.Filter = "Files of a configuration (*.cfk)|*.cfk"
            s1 = "Attention ..."
            s0 = "The file is not found."
            s3 = "The files can be only from a folder for files of configurations!" & Chr(13) & "Will continue a choice?"
        End If
        s_Dir = Cfk_dir
        OpenFileDialog1.Title = "Укажите путь к файлу *.cfk из папки файлов конфигурации."
        If Lang = "2" Then
            OpenFileDialog1.Title = "Specify a way to a file *.cfk from a folder of files of a configuration."
        End If
        OpenFileDialog1.InitialDirectory = s_Dir
        OpenFileDialog1.Multiselect = False
        ' A cancelled dialog leaves FileName empty, so the Len check below skips all processing.
        OpenFileDialog1.ShowDialog()
        s2 = Trim(OpenFileDialog1.FileName)
        s_File = ""
        If Len(s2) > 0 Then
            ' The file's folder must equal Cfk_dir as an exact, case-sensitive string. Example:
            ' with Cfk_dir "C:\cfg", "C:\cfg\a.cfk" gives txt "a", but "C:\cfg\sub\a.cfk" falls to
            ' the retry prompt.
            If s2.Substring(0, s2.LastIndexOf(IO.Path.DirectorySeparatorChar)) = Cfk_dir Then
                If System.IO.File.Exists(s2) = True Then
                    s_File = s2.Substring(s2.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1).Trim
                    txt.Text = s_File.Substring(0, s_File.LastIndexOf("."))
                    If System.IO.File.Exists(s2) Then

                        Try
                        Catch ex As Exception

                        End Try
                    End If
                Else
                    MsgBox(s0, MsgBoxStyle.Information, s1)
                End If
            Else
                ' OK reopens a fresh dialog through a recursive call, and Cancel leaves txt
                ' unchanged.
                If MsgBox(s3, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, s1) = MsgBoxResult.Ok Then
                    open_NfileCfk(txt)
                Else
                    Exit Sub
                End If
            End If
        End If
        OpenFileDialog1.Dispose()
    End Sub
    ''' <summary>
    ''' Stores the flag as "True" or "False" under MyName/MySection and mirrors it into the caller's
    ''' variable through ByRef.
    ''' </summary>
    Public Sub set_EventValue(ByRef name As String, ByRef BEvent As Boolean, ByRef Value As Boolean)
        SaveSetting(MyName, MySection, name, Value.ToString)
        BEvent = Value
    End Sub
    ''' <summary>
    ''' Loads a stored flag into BEvent. A value CBool cannot parse is swallowed and BEvent keeps
    ''' its incoming value. When nothing is stored, the current value is written so later reads find
    ''' it.
    ''' </summary>
    Public Sub set_Event(ByRef name As String, ByRef BEvent As Boolean)
        Dim res As String = ""
        res = GetSetting(MyName, MySection, name, "")
        If res <> "" Then
            Try
                BEvent = CBool(res.Trim)
            Catch ex As Exception

            End Try
        Else
            SaveSetting(MyName, MySection, name, BEvent.ToString)
        End If
    End Sub
    ''' <summary>
    ''' Returns the raw stored string, or "" when the key has never been saved.
    ''' </summary>
    Public Function GetEvent(ByRef name As String)
        Return GetSetting(MyName, MySection, name, "")
    End Function
    ''' <summary>
    ''' Works like open_NfileCfk, but the filter list comes from tblCfk and txt receives the file
    ''' name with its extension.
    ''' </summary>
    Public Sub open_NfileImport(ByRef txt As TextBox)
        Dim DSet As New DataSet()
        If TypeOfVersion = "0" Then
            Dim cnMDB As New OleDbConnection(S_Con)
            Dim old_Row As OleDbCommand
            Dim daMDB As New OleDbDataAdapter("select * from tblCfk order by fldName ", cnMDB)
            Dim mycommand As New OleDbCommandBuilder(daMDB)
            Dim mydatarow1 As DataRow
            daMDB.Fill(DSet, "tblCfk")
        End If

        Dim DRow As DataRow
        Dim s1 As String = "Внимание ..."
        Dim s0 As String = "Файл не найден."
        Dim s3 As String = "Файлы могут быть только из папки для файлов конфигураций!" & Chr(13) & "Будете продолжать выбор?"
        If Lang = "2" Then
            s1 = "Attention ..."
            s0 = "The file is not found."
            s3 = "The files can be only from a folder for files of configurations!" & Chr(13) & "Will continue a choice?"
        End If
        Dim OpenFileDialog1 As New OpenFileDialog()
        Dim s_Dir As String
        Dim s_File As String
        Dim s_FileExt As String
        Dim s2 As String
        ' Each tblCfk row adds "Name (*.ext )|*.ext", and entries are joined with "|". Example:
        ' rows (Text, txt) and (Data, csv) give "Text (*.txt )|*.txt|Data (*.csv )|*.csv".
        If DSet.Tables("tblCfk").Rows.Count > 0 Then
            OpenFileDialog1.Filter = ""
            For Each DRow In DSet.Tables("tblCfk").Rows
                OpenFileDialog1.Filter = OpenFileDialog1.Filter + IIf(OpenFileDialog1.Filter = "", "", "|") + DRow("fldName").trim + " (*." + DRow("fldF").trim + " )|*." + DRow("fldF").trim
            Next
        Else
            ' With an empty table, only Lang "1" or "2" sets a filter. Any other value leaves the
            ' dialog's filter empty.
            If Lang = "1" Then OpenFileDialog1.Filter = "Файлы конфигурации (*.cfk)|*.cfk"
            If Lang = "2" Then OpenFileDialog1.Filter = "Files of a configuration (*.cfk)|*.cfk"
        End If
        s_Dir = Cfk_dir
        If Lang = "1" Then OpenFileDialog1.Title = "Укажите путь к файлу для импорта из папки файлов конфигурации."
        If Lang = "2" Then OpenFileDialog1.Title = "Specify a way to a file for import from a folder of files of a configuration."
        OpenFileDialog1.InitialDirectory = s_Dir

        OpenFileDialog1.Multiselect = False

        OpenFileDialog1.ShowDialog()
        s2 = Trim(OpenFileDialog1.FileName)
        s_File = ""
        If Len(s2) > 0 Then
            ' Uses the same Cfk_dir folder rule and recursive retry as open_NfileCfk.
            If s2.Substring(0, s2.LastIndexOf(IO.Path.DirectorySeparatorChar)) = Cfk_dir Then
                If System.IO.File.Exists(s2) = True Then
                    s_File = s2.Substring(s2.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1).Trim
                    txt.Text = s_File
                    If System.IO.File.Exists(s2) Then

                        Try
                        Catch ex As Exception

                        End Try
                    End If
                Else
                    MsgBox(s0, MsgBoxStyle.Information, s1)
                End If
            Else
                If MsgBox(s3, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, s1) = MsgBoxResult.Ok Then
                    open_NfileImport(txt)
                Else
                    Exit Sub
                End If
            End If
        End If
        OpenFileDialog1.Dispose()

    End Sub

    ''' <summary>
    ''' Turns an empty query result into the "xxx" sentinel that the other helpers treat as "no
    ''' value".
    ''' </summary>
    Public Function setZn(ByVal cmd As String) As String
        Dim res As String
        res = tblCommand1(cmd)
        If res = "" Then res = "xxx"
        Return res
    End Function

  
    ''' <summary>
    ''' The TextBox's Tag holds the selected person's code and Text holds the display name. A Tag of
    ''' "xxx" leaves strKodPeople at whatever value it last held. Both fields change only when the
    ''' form reports a selection with a real code.
    ''' </summary>
    Public Sub setP(ByRef txt As TextBox, ByRef ff As Form)
        Dim f1 As frmShowPeople
        If txt.Tag <> "xxx" Then strKodPeople = txt.Tag
        f1 = New frmShowPeople
        f1.ShowDialog(ff)
        If enable_SelectPeople = True And strKodPeople <> "xxx" Then
            txt.Text = strTextPeople
            txt.Tag = strKodPeople
        End If
    End Sub

    ''' <summary>
    ''' The bar always runs 0 to 100, and the caller's own scale is kept in Tag. Callers pass values
    ''' in that scale to SetPgr.
    ''' </summary>
    Public Sub InitPgr(ByVal max As Double)
        pProgress.Maximum = 100
        pProgress.Tag = max
        pProgress.Value = 0
        pProgress.Step = 10
        pProgress.Visible = True
        pProgress.Owner.Refresh()
    End Sub

    ''' <summary>
    ''' Resets to zero and hides the bar, so the next InitPgr starts from empty.
    ''' </summary>
    Public Sub ClearPgr()
        pProgress.Value = 0
        pProgress.Visible = False
        pProgress.Owner.Refresh()
    End Sub

    ''' <summary>
    ''' Scales v into 0 to 100 by Maximum/Tag, then advances at most one Step per call, and only
    ''' when the scaled value passes Value + Step. Example: Tag 100, Value 0: v=5 gives no move (5
    ''' is not &gt; 10), v=20 moves to 10, then v=30 moves to 20.
    ''' </summary>
    Public Sub SetPgr(ByVal v As Double)
        If System.Math.Round((pProgress.Maximum / pProgress.Tag) * v, 0) > pProgress.Value + pProgress.Step Then
            pProgress.Value = pProgress.Value + pProgress.Step
            ' Refresh repaints the owner so the bar updates while the tree builders keep the UI
            ' thread busy.
            pProgress.Owner.Refresh()
        End If

    End Sub
   
    ''' <summary>
    ''' EnablePeriod is cleared before the dialog so a stale True from an earlier call cannot copy
    ''' old dates. frmPeriod sets it along with d_x1Per/d_x2Per on confirm. The start picker is also
    ''' marked Checked.
    ''' </summary>
    Public Sub sele_per(ByRef ff As Form, ByRef txt_d_x1 As DateTimePicker, ByRef txt_d_x2 As DateTimePicker)
        EnablePeriod = False
        Dim f1 As frmPeriod
        f1 = New frmPeriod
        f1.ShowDialog(ff)
        If EnablePeriod = True Then
            txt_d_x1.Value = d_x1Per
            txt_d_x1.Checked = True
            txt_d_x2.Value = d_x2Per
        End If
        EnablePeriod = False
    End Sub

    ''' <summary>
    ''' Builds a Firm, Shop, Site tree where each site holds its places and then its people. Depots
    ''' follow as top-level nodes when b is True. Every node is an MTr carrying its own code in Tag
    ''' and in the matching Kod property.
    ''' </summary>
    Public Sub fill_trvX(ByRef f As Form, ByRef trv1 As TreeView, ByRef iml As ImageList, ByRef pctDepot As PictureBox, ByRef pctFirm As PictureBox, ByRef pctShop As PictureBox, ByRef pctSite As PictureBox, ByRef pctPlace As PictureBox, ByRef pctPeople As PictureBox, Optional ByVal b As Boolean = True)
        Dim mtrFirm As MTr
        Dim mtrShop As MTr
        Dim mtrSite As MTr
        Dim mtrPlace As MTr
        Dim mtrPeople As MTr

        Dim DRowFirm As DataRow
        Dim DRowShop As DataRow
        Dim DRowSite As DataRow
        Dim DRowPlace As DataRow
        Dim DRowPeople As DataRow

        Dim DRowShops() As DataRow
        Dim DRowSites() As DataRow
        Dim DRowPlaces() As DataRow
        Dim DRowPeoples() As DataRow
        Dim Wf, Wd As String
        Dim DSet As New DataSet
        Dim DRowsDepot() As DataRow

        f.Cursor = Cursors.WaitCursor
        InitPgr(100)
        SetPgr(3)
        If trv1.Nodes.Count > 0 Then trv1.Nodes.Clear()
        SetPgr(5)
        ' Images are added only to an empty list, so repeated calls keep a fixed order. The index
        ' values 0 to 5 used below are firm, shop, site, place, people and depot.
        If iml.Images.Count = 0 Then

            iml.Images.Add(pctFirm.Image)
            iml.Images.Add(pctShop.Image)
            iml.Images.Add(pctSite.Image)
            iml.Images.Add(pctPlace.Image)
            iml.Images.Add(pctPeople.Image)
            iml.Images.Add(pctDepot.Image)
        End If
        ' The tree is hidden while being filled so it is not repainted after each node is added.
        trv1.Hide()
        Dim cnMDB As OleDbConnection = Nothing
        Dim daMDB, daMDB_Firm, daMDB_Shop, daMDB_Site, daMDB_Place, daMDB_People As OleDbDataAdapter
        ' DataAdapter.Fill opens and closes a closed connection by itself, so no explicit Open is
        ' needed here.
        If (TypeOfVersion = "0") Then
            cnMDB = New OleDbConnection(S_Con)
            daMDB_Firm = New OleDbDataAdapter("SELECT fldKodFirm, fldName, fldAdr, fldPhone FROM tblSprFirm ORDER BY fldName", cnMDB)
            daMDB_Firm.Fill(DSet, "tblSprFirm")
            SetPgr(10)
            daMDB_Shop = New OleDbDataAdapter("SELECT fldKodFirm, fldKodShop, fldAdr, fldPhone, fldName FROM tblSprShop", cnMDB)
            daMDB_Shop.Fill(DSet, "tblSprShop")
            SetPgr(20)
            daMDB_Site = New OleDbDataAdapter("SELECT fldAdr, fldPhone, fldKodFirm, fldKodShop, fldKodSite, fldNameSite FROM tblSite", cnMDB)
            daMDB_Site.Fill(DSet, "tblSite")
            SetPgr(30)
            daMDB_Place = New OleDbDataAdapter("SELECT fldKodFirm, fldKodShop, fldKodSite, fldKodPlace, fldName, fldHar, fldAdr, fldNetName FROM tblSprPlace", cnMDB)
            daMDB_Place.Fill(DSet, "tblSprPlace")
            SetPgr(40)
            daMDB_People = New OleDbDataAdapter("select fldKodFirm, fldKodShop, fldKodSite, fldKodPeople, fldFio, fldDol, fldAdr, fldPhone from tblSprPeople  ", cnMDB)
            daMDB_People.Fill(DSet, "tblSprPeople")
            daMDB = New OleDbDataAdapter("select * from tblSprDepot Order By fldName", cnMDB)
            daMDB.Fill(DSet, "tblSprDepot")
        End If

        SetPgr(50)
        Dim i_sit As Integer = 0
        Dim d_sit As Double = 0
        ' Site rows drive progress from 50 to 95. Example: 9 sites give d_sit = 5, so the third
        ' site calls SetPgr(65). With no sites d_sit stays 0.
        If DSet.Tables("tblSite").Rows.Count > 0 Then d_sit = 45 / DSet.Tables("tblSite").Rows.Count
        For Each DRowFirm In DSet.Tables("tblSprFirm").Rows
            mtrFirm = New MTr
            mtrFirm.KodFirm = DRowFirm("fldKodFirm")
            mtrFirm.SetString(DRowFirm)
            mtrFirm.SelectedImageIndex = 0
            mtrFirm.ImageIndex = 0
            mtrFirm.Tag = DRowFirm("fldKodFirm")

            ' Codes are compared as quoted strings in the Select filter. Each level filters by
            ' every ancestor code, so a child row whose parent codes match no parent row is never
            ' shown.
            Wf = "fldKodFirm = '" + DRowFirm("fldKodFirm") + "'"
            Wd = "fldName"
            DRowShops = DSet.Tables("tblSprShop").Select(Wf, Wd, DataViewRowState.CurrentRows)
            For Each DRowShop In DRowShops
                mtrShop = New MTr
                mtrShop.KodShop = DRowShop("fldKodShop")
                mtrShop.SetString(DRowShop)
                mtrShop.SelectedImageIndex = 1
                mtrShop.ImageIndex = 1
                mtrShop.Tag = DRowShop("fldKodShop")

                Wf = "fldKodFirm = '" + DRowFirm("fldKodFirm") + "' and fldKodShop='" + DRowShop("fldKodShop") + "'"
                Wd = "fldNameSite"
                DRowSites = DSet.Tables("tblSite").Select(Wf, Wd, DataViewRowState.CurrentRows)
                For Each DRowSite In DRowSites
                    i_sit = i_sit + 1
                    SetPgr(50 + CInt(i_sit * d_sit))
                    mtrSite = New MTr
                    mtrSite.KodSite = DRowSite("fldKodSite")
                    mtrSite.SetString(DRowSite)
                    mtrSite.SelectedImageIndex = 2
                    mtrSite.ImageIndex = 2
                    mtrSite.Tag = DRowSite("fldKodSite")


                    Wf = "fldKodFirm = '" + DRowFirm("fldKodFirm") + "' and fldKodShop='" + _
                                                    DRowShop("fldKodShop") + "' and fldKodSite='" + DRowSite("fldKodSite") + "'"
                    Wd = "fldName"
                    DRowPlaces = DSet.Tables("tblSprPlace").Select(Wf, Wd, DataViewRowState.CurrentRows)

                    For Each DRowPlace In DRowPlaces
                        mtrPlace = New MTr
                        mtrPlace.KodPlace = DRowPlace("fldKodPlace")
                        mtrPlace.SetString(DRowPlace)
                        mtrPlace.SelectedImageIndex = 3
                        mtrPlace.ImageIndex = 3
                        mtrPlace.Tag = DRowPlace("fldKodPlace")
                        mtrSite.Nodes.Add(mtrPlace)
                    Next

                    ' Person rows reuse the DRowPlaces and mtrPlace variables, but they fill
                    ' KodPeople and use image 4. They are added after the places under the same
                    ' site node.
                    Wf = "fldKodFirm = '" + DRowFirm("fldKodFirm") + "' and fldKodShop='" + _
                                                    DRowShop("fldKodShop") + "' and fldKodSite='" + DRowSite("fldKodSite") + "'"
                    Wd = "fldFio"
                    DRowPlaces = DSet.Tables("tblSprPeople").Select(Wf, Wd, DataViewRowState.CurrentRows)

                    For Each DRowPlace In DRowPlaces
                        mtrPlace = New MTr
                        mtrPlace.KodPeople = DRowPlace("fldKodPeople")
                        mtrPlace.SetString(DRowPlace)
                        mtrPlace.SelectedImageIndex = 4
                        mtrPlace.ImageIndex = 4
                        mtrPlace.Tag = DRowPlace("fldKodPeople")
                        mtrSite.Nodes.Add(mtrPlace)
                    Next
                   
                    mtrShop.Nodes.Add(mtrSite)
                Next
                mtrFirm.Nodes.Add(mtrShop)
            Next
            trv1.Nodes.Add(mtrFirm)
        Next
        If b = True Then

            For Each DRowFirm In DSet.Tables("tblSprDepot").Rows
                mtrFirm = New MTr
                mtrFirm.KodDepot = DRowFirm("fldKodDepot")
                mtrFirm.SetString(DRowFirm)
                mtrFirm.SelectedImageIndex = 5
                mtrFirm.ImageIndex = 5
                mtrFirm.Tag = DRowFirm("fldKodDepot")
                trv1.Nodes.Add(mtrFirm)
            Next
        End If

        ' With a single root, ExpandAll followed by CollapseAll leaves every node collapsed.
        If trv1.Nodes.Count = 1 Then
            trv1.ExpandAll()
            trv1.CollapseAll()
        End If

        trv1.Show()
        DSet.Dispose()
        SetPgr(100)
        f.Cursor = Cursors.Default
        ' The connection only exists when TypeOfVersion is "0", and AndAlso keeps cnMDB from being
        ' touched otherwise.
        If (TypeOfVersion = "0") AndAlso (cnMDB.State = ConnectionState.Open) Then cnMDB.Close()
        ClearPgr()
    End Sub

    ''' <summary>
    ''' Passes the kind and texts to frmMsg through KM, S1M and S2M. It returns whatever BM holds
    ''' once the modal form closes.
    ''' </summary>
    Public Function MsgShow(ByRef f As Form, ByVal s1 As String, ByVal k As Integer, Optional ByVal s2 As String = "") As Boolean
        Dim f1 As frmMsg
        KM = k
        S1M = s1
        S2M = s2
        f1 = New frmMsg
        f1.ShowDialog(f)
        Return BM
    End Function

    ''' <summary>
    ''' Lists only the outlay types and models that appear in tblArrivalOutlay, grouped as type then
    ''' model. Each type node's icon comes from its stored image bytes.
    ''' </summary>
    Public Sub fill_trvOutlayArr(ByRef trv1 As TreeView, ByRef iml As ImageList)
        Dim Arr_C As OleDbConnection
        Dim Arr_DA_TypeOutlay, Arr_DA_ModelOutlay As OleDbDataAdapter
        Dim DSet As New DataSet
        Dim mtrTypeOutlay, mtrModelOutlay As System.Windows.Forms.TreeNode

        Dim DRowTypeOutlay, DRowModelOutlay As DataRow
        Dim DRowsModelOutlay() As DataRow
        Dim Wf, Wd As String
        Dim i_mod As Integer
        Dim d_mod As Double

        InitPgr(100)
        SetPgr(3)
        trv1.Hide()
        trv1.Nodes.Clear()
        ' The image list is cleared because its keys are type codes loaded fresh on each call.
        iml.Images.Clear()

        SetPgr(5)
        If TypeOfVersion = "0" Then
            Arr_C = New OleDbConnection(S_Con)

            Arr_DA_TypeOutlay = New OleDbDataAdapter("SELECT distinctrow tblTypeOutlay.fldKodTypeOutlay, tblTypeOutlay.fldNameTypeOutlay, tblTypeOutlay.fldIcoTypeOutlay " & _
                "FROM tblTypeOutlay, tblArrivalOutlay " & _
                "WHERE tblTypeoutlay.fldKodTypeOutlay=tblArrivalOutlay.fldKodTypeOutlay ORDER BY tblTypeOutlay.fldNameTypeOutlay ", Arr_C)
            Arr_DA_TypeOutlay.Fill(DSet, "tblTypeOutlay")

            SetPgr(10)
            Arr_DA_ModelOutlay = New OleDbDataAdapter("SELECT distinctrow tblModelOutlay.fldKodTypeOutlay, tblModelOutlay.fldNameModelOutlay, tblModelOutlay.fldKodModelOutlay " & _
                "FROM tblModelOutlay, tblArrivalOutlay " & _
                "WHERE tblModelOutlay.fldKodModelOutlay=tblArrivalOutlay.fldKodModelOutlay ORDER BY tblModelOutlay.fldNameModelOutlay ", Arr_C)
            Arr_DA_ModelOutlay.Fill(DSet, "tblModelOutlay")
        End If


        SetPgr(20)
        i_mod = 0
        ' Types spread progress over 20 to 95. Example: 3 types give 25 each, so SetPgr(45), (70),
        ' (95). With zero types the Double division yields infinity, but the loop never runs.
        d_mod = 75 / DSet.Tables("tblTypeOutlay").Rows.Count
        For Each DRowTypeOutlay In DSet.Tables("tblTypeOutlay").Rows
            i_mod = i_mod + 1
            SetPgr(20 + CInt(i_mod * d_mod))
            mtrTypeOutlay = New System.Windows.Forms.TreeNode(DRowTypeOutlay("fldNameTypeOutlay"))

            ' Looking up a missing key returns Nothing, so each type code's icon is decoded from
            ' bytes only once.
            If iml.Images.Item(DRowTypeOutlay("fldKodTypeOutlay")) Is Nothing Then
                iml.Images.Add(DRowTypeOutlay("fldKodTypeOutlay"), System.Drawing.Image.FromStream(New MemoryStream(CType(DRowTypeOutlay("fldIcoTypeOutlay"), Byte()))))
            End If
            mtrTypeOutlay.SelectedImageKey = DRowTypeOutlay("fldKodTypeOutlay")
            mtrTypeOutlay.ImageKey = DRowTypeOutlay("fldKodTypeOutlay")
            mtrTypeOutlay.Tag = DRowTypeOutlay("fldKodTypeOutlay")

            Wf = "fldKodTypeOutlay = '" + DRowTypeOutlay("fldKodTypeOutlay") + "'"
            Wd = "fldNameModelOutlay"
            DRowsModelOutlay = DSet.Tables("tblModelOutlay").Select(Wf, Wd, DataViewRowState.CurrentRows)
            For Each DRowModelOutlay In DRowsModelOutlay
                mtrModelOutlay = New System.Windows.Forms.TreeNode(DRowModelOutlay("fldNameModelOutlay"))
                ' Model nodes have no icon of their own and reuse their parent type's image key.
                mtrModelOutlay.SelectedImageKey = DRowTypeOutlay("fldKodTypeOutlay")
                mtrModelOutlay.ImageKey = DRowTypeOutlay("fldKodTypeOutlay")
                mtrModelOutlay.Tag = DRowModelOutlay("fldKodModelOutlay")

                mtrTypeOutlay.Nodes.Add(mtrModelOutlay)
            Next
            trv1.Nodes.Add(mtrTypeOutlay)
        Next
        SetPgr(100)

        trv1.Show()
        ClearPgr()
    End Sub
End Module
