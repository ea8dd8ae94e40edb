' Runs an import pass over the place reference rows, then over the people reference rows. For each
' row it takes the extension of the row's file name, looks up the first matching tblCfk record,
' and copies its values into the shared fields Rasd1, Cur_Coding, StrKodCfk and S_fn before decod
' fills the scratch trees. The compare routines then work on those trees, gated by PDeviceImport
' and PProgImport. Progress goes out through SetPgr1 and SetPgr2, messages through Say, and
' Complete is raised at the end. add_Mag writes one tblImportMag journal row plus a list item, and
' then one tblImportDevProg row per tree node through set_ImpDevDr.
Imports System.Data.OleDb
Imports System.IO

Partial Public Class frmImportMag
    Inherits KeeperLite.Parent


    Public Sub job()
        ' Records the start time of the run as a string in the application's stored settings under
        ' name112.
        SaveSetting(MyName, MySection, name112, Now.ToString)
        ' These trees, image lists and the list view are never shown. They are scratch containers
        ' created once and reused for every row in both loops.
        Dim mes As String = "", trv1Dev As New TreeView, im1 As New ImageList

        trv1Dev.ImageList = im1
        Dim trv2Dev As New TreeView, im2 As New ImageList
        trv2Dev.ImageList = im2
        Dim nt As MytreeNode = Nothing
        Dim trv1Dev2 As New TreeView()
        Dim trv1Dev3 As New TreeView()
        Dim trv2Dev2 As New TreeView()
        Dim trv2Dev3 As New TreeView()
        Dim im3 As New ImageList
        trv1Dev2.ImageList = im3
        Dim trv2Prog As New TreeView
        Dim trv3Prog As New TreeView
        Dim trv4Prog As New TreeView
        Dim lsv2 As New ListView



        'Êîëè÷åñòâî ñòðîê äëÿ îáðàáîòêè --------------------------------------------------------------------
        If PComparePeople Then
            Try
                ' If the table is not in ds yet, the indexer returns Nothing and Clear throws. The
                ' empty Catch treats that the same as an already empty table.
                ds.Tables("tblSprPeople").Clear()
            Catch ex As Exception
            End Try
            ' Data is reloaded only when TypeOfVersion is "0". In any other mode the table stays
            ' empty after the Clear above.
            If TypeOfVersion = "0" Then
                daPeople.Fill(ds, "tblSprPeople")
            End If
        End If
        If PComparePlace Then
            Try
                ds.Tables("tblSprPlace").Clear()
            Catch ex3 As Exception
            End Try
            If TypeOfVersion = "0" Then
                daPlace.Fill(ds, "tblSprPlace")
            End If
            ' The overall bar's range is 100 units per row, because each row drives SetPgr1 from 0
            ' to 100. For example, 3 places and 2 people give 500.
            RaiseEvent SetPgr2(((ds.Tables("tblSprPeople").Rows.Count + ds.Tables("tblSprPlace").Rows.Count) * 100))

            ' An empty place table skips the loop and only reports s19.
            If ds.Tables("tblSprPlace").Rows.Count > 0 Then
                RaiseEvent Say("00001", "xxx", "xxx", "", s14, False, Nothing, Nothing, Nothing, Nothing)
                For Each dr As DataRow In ds.Tables("tblSprPlace").Rows
                    ' Per-row scratch state is reset here. trv1Dev and trv2Dev are not cleared in
                    ' this method; they go to decod as they are.
                    trv1Dev2.Nodes.Clear()
                    trv1Dev3.Nodes.Clear()
                    trv2Dev2.Nodes.Clear()
                    trv2Dev3.Nodes.Clear()
                    im3.Images.Clear()
                    trv2Prog.Nodes.Clear()
                    trv3Prog.Nodes.Clear()
                    trv4Prog.Nodes.Clear()
                    lsv2.Items.Clear()

                    RaiseEvent SetPgr1(0)
                    ' Cancellation is checked once per row. A cancelled run still reports the
                    ' closing "00002" message, enters the people section, whose own check exits at
                    ' once, and raises Complete.
                    If End_Import Then Exit For
                    RaiseEvent SetPgr1(10)

                    ' In other modes mes is not rebuilt and keeps its previous value, starting as
                    ' the empty string.
                    If TypeOfVersion = "0" Then
                        mes = dr("fldNameFirm").ToString().Trim + "-" + dr("fldNameShop").ToString().Trim + "-" + dr("fldNameSite").ToString().Trim() + s15 + dr("fldName")
                    End If
                    RaiseEvent Say("00013", dr("fldKodPlace"), "xxx", mes, s16, False, Nothing, Nothing, Nothing, Nothing)

                    ds.Tables("tblCfk").Rows.Clear()

                    ' Only the text after the last dot is kept. For example, "data.abc" becomes
                    ' "abc", "a." becomes the empty string, and a name without a dot becomes
                    ' "xxx".
                    Dim nnn As String = dr("fldNFileI").ToString().Trim
                    If nnn.LastIndexOf(".") >= 0 Then
                        Try
                            nnn = nnn.Substring(nnn.LastIndexOf(".") + 1)
                        Catch ex As Exception
                            nnn = "xxx"
                        End Try

                    Else
                        nnn = "xxx"
                    End If

                    ' DataAdapter.Fill appends rows, so the table is emptied before the lookup.
                    ' Otherwise Rows(0) could still be the previous row's match.
                    ds.Tables("tblCfk").Rows.Clear()

                    If TypeOfVersion = "0" Then
                        'èùåì íîìåð á/î

                        daCfk.SelectCommand.CommandText = "select * from tblCfk where fldF='" + nnn.Replace("'", "''") + "' "
                        daCfk.Fill(ds, "tblCfk")

                    End If
                    ' Only the first matching tblCfk record is used. No match reports s23, the
                    ' file name and s17 for this place.
                    If ds.Tables("tblCfk").Rows.Count > 0 Then
                        Dim dr2 As DataRow
                        dr2 = ds.Tables("tblCfk").Rows(0)


                        ' These shared fields are set before decod is called, and the file path is
                        ' built from Cfk_dir and the raw file name.
                        Rasd1 = Trim(dr2("fldRasd1"))
                        Cur_Coding = Trim(dr2("fldCoding"))
                        StrKodCfk = dr2("fldKodCfk")
                        S_fn = Cfk_dir + "\" + dr("fldNFileI").ToString().Trim
                        ' If the file does not exist, no message is raised; the row still advances
                        ' the bar to 100.
                        If File.Exists(S_fn) Then

                            decod(trv1Dev, trv2Dev, nt, im1, im2)


                            RaiseEvent SetPgr1(60)
                            If PDeviceImport Then
                                ' Device comparison reads the trees decod just filled, together
                                ' with the cleared scratch trees and im3.
                                compare_Place(trv1Dev, im1, dr, trv1Dev2, trv1Dev3, trv2Dev2, trv2Dev3, im3, mes)
                            End If
                            RaiseEvent SetPgr1(70)

                            If PProgImport Then
                                ' Program comparison uses trv2Dev from decod and the cleared
                                ' program trees and lsv2.
                                compare_progPlace(dr, lsv2, trv2Dev, trv2Prog, trv3Prog, trv4Prog, mes)
                            End If
                        End If
                    Else
                        RaiseEvent Say("00013", dr("fldKodPlace"), "xxx", mes, s23 + dr("fldNFileI") + s17, False, Nothing, Nothing, Nothing, Nothing)
                    End If

                    RaiseEvent SetPgr1(100)
                Next
                RaiseEvent SetPgr1(0)
                RaiseEvent Say("00002", "xxx", "xxx", "", s18, False, Nothing, Nothing, Nothing, Nothing)
            Else
                RaiseEvent Say("00013", "xxx", "xxx", "", s19, False, Nothing, Nothing, Nothing, Nothing)
            End If
        End If

        RaiseEvent SetPgr1(0)

        If PComparePeople Then
            If ds.Tables("tblSprPeople").Rows.Count > 0 Then
                RaiseEvent Say("00001", "xxx", "xxx", "", s20, False, Nothing, Nothing, Nothing, Nothing)
                ' Mirrors the place loop, with "00014" messages keyed by fldKodPeople instead of
                ' fldKodPlace. Here SetPgr1(10) is raised only once the file is found.
                For Each dr As DataRow In ds.Tables("tblSprPeople").Rows
                    trv1Dev2.Nodes.Clear()
                    trv1Dev3.Nodes.Clear()
                    trv2Dev2.Nodes.Clear()
                    trv2Dev3.Nodes.Clear()
                    im3.Images.Clear()
                    trv2Prog.Nodes.Clear()
                    trv3Prog.Nodes.Clear()
                    trv4Prog.Nodes.Clear()
                    lsv2.Items.Clear()

                    RaiseEvent SetPgr1(0)
                    ' Cancellation stops the people loop at a row boundary. The closing "00002"
                    ' message and Complete are still raised.
                    If End_Import Then Exit For

                    If TypeOfVersion = "0" Then

                        mes = dr("fldNameFirm").ToString().Trim + "-" + dr("fldNameShop").ToString().Trim + "-" + dr("fldNameSite").ToString().Trim() + s21 + dr("fldFio")

                    End If
                    RaiseEvent Say("00014", "xxx", dr("fldKodPeople"), mes, s22, False, Nothing, Nothing, Nothing, Nothing)


                    ds.Tables("tblCfk").Rows.Clear()
                    ' Same extension extraction as the place loop: the text after the last dot, or
                    ' "xxx" when there is no dot.
                    Dim nnn As String = dr("fldNFileI").ToString().Trim
                    If nnn.LastIndexOf(".") >= 0 Then
                        Try
                            nnn = nnn.Substring(nnn.LastIndexOf(".") + 1)
                        Catch ex As Exception
                            nnn = "xxx"
                        End Try

                    Else
                        nnn = "xxx"
                    End If

                    ds.Tables("tblCfk").Rows.Clear()

                    If TypeOfVersion = "0" Then
                        'èùåì íîìåð á/î
                        daCfk.SelectCommand.CommandText = "select * from tblCfk where fldF='" + nnn.Replace("'", "''") + "' "
                        daCfk.Fill(ds, "tblCfk")

                    End If
                    ' The first tblCfk match supplies the shared fields. No match reports s23, the
                    ' file name and s17 for this person.
                    If ds.Tables("tblCfk").Rows.Count > 0 Then
                        Dim dr2 As DataRow
                        dr2 = ds.Tables("tblCfk").Rows(0)
                        Rasd1 = Trim(dr2("fldRasd1"))
                        Cur_Coding = Trim(dr2("fldCoding"))
                        StrKodCfk = dr2("fldKodCfk")
                        S_fn = Cfk_dir + "\" + dr("fldNFileI").ToString().Trim
                        If File.Exists(S_fn) Then

                            RaiseEvent SetPgr1(10)

                            decod(trv1Dev, trv2Dev, nt, im1, im2)

                            RaiseEvent SetPgr1(60)
                            If PDeviceImport Then
                                compare_People(trv1Dev, im1, dr, trv1Dev2, trv1Dev3, trv2Dev2, trv2Dev3, im3, mes)
                            End If
                            RaiseEvent SetPgr1(70)


                            If PProgImport Then

                                compare_progPeople(dr, lsv2, trv2Dev, trv2Prog, trv3Prog, trv4Prog, mes)
                            End If
                        End If
                    Else
                        RaiseEvent Say("00014", "xxx", dr("fldKodPeople"), mes, s23 + dr("fldNFileI") + s17, False, Nothing, Nothing, Nothing, Nothing)
                    End If

                    RaiseEvent SetPgr1(100)
                Next

                RaiseEvent SetPgr1(0)
                RaiseEvent Say("00002", "xxx", "xxx", "", s24, False, Nothing, Nothing, Nothing, Nothing)
            Else
                RaiseEvent Say("00014", "xxx", "xxx", "", s25, False, Nothing, Nothing, Nothing, Nothing)
            End If
        End If
        ' Raised whatever the flags, the row counts or the cancellation state.
        RaiseEvent Complete()

    End Sub
    ''' <summary>
    ''' Journals one import message, shows it in lsv1, and records the devices and programs in any
    ''' non-Nothing trees against the new journal key. kod must be at least five characters long, or
    ''' Substring throws.
    ''' </summary>
    Private Sub add_Mag(ByVal kod As String, ByVal kodPlace As String, ByVal kodPeople As String, ByVal Pmess As String, ByVal mess As String, ByVal fldDo As Boolean, ByVal trv2Dev As TreeView, ByVal trv3Dev As TreeView, ByVal trv2Prog As TreeView, ByVal trv3Prog As TreeView)
        ' The local DataSet shadows the form's ds, so the journal write does not touch the tables
        ' the job loops read.
        Dim ds As New DataSet
        Dim cn As New OleDbConnection(S_Con)
        ' The key 'xxx' selects the target rows, and the table is cleared below. Only the schema
        ' is kept for building a new row, and the command builder supplies the insert command used
        ' by update_table.
        Dim daImportMag As New OleDbDataAdapter("select * from tblImportMag where fldKodImportMag='xxx' ", cn)
        Dim cbld22 As OleDbCommandBuilder = New OleDbCommandBuilder(daImportMag)
        daImportMag.FillSchema(ds, SchemaType.Source, "tblImportMag")
        daImportMag.Fill(ds, "tblImportMag")

        Dim daImportDevProg As New OleDbDataAdapter("select * from tblImportDevProg where fldKodImportDevProg='xxx' ", cn)
        Dim cbld33_1 As OleDbCommandBuilder = New OleDbCommandBuilder(daImportDevProg)
        daImportDevProg.Fill(ds, "tblImportDevProg")
        ds.Tables("tblImportMag").Clear()
        Dim dr As DataRow
        dr = ds.Tables("tblImportMag").NewRow
        add_tmp(dr, "fldKodImportMag")
        ' Only the first five characters are stored. The Select Case below tests the full kod, so
        ' a value such as "00003x" is stored as "00003" but falls into Case Else.
        dr("fldKodMgEvent") = kod.Substring(0, 5)

        dr("fldKodPlace") = kodPlace
        dr("fldKodPeople") = kodPeople
        dr("fldMgMessage") = mess
        dr("fldDo") = fldDo
        dr("fldOperator") = user_fio
        dr("fldChange") = Now
        dr("fldUser") = UsName
        add_Row(ds, dr, "tblImportMag", "fldKodImportMag")

        ' When the journal write fails, no list item or device and program rows are added for
        ' this entry.
        Try
            If TypeOfVersion = "0" Then
                ' The journal write is serialized on the form instance. It happens only when
                ' TypeOfVersion is "0", yet the list item and child rows below are still added in
                ' other modes.
                SyncLock Me
                    update_table(ds, daImportMag, "tblImportMag", "fldKodImportMag", dr, True, 1)
                End SyncLock
            End If
        Catch ex As Exception
            Exit Sub
        End Try

        Dim li As ListViewItem
        Dim pro As Integer
        ' Six columns, indices 0 to 5: time, user, operator, parent message, message and an extra
        ' text.
        Dim sty(5) As String
        ' The DateTime in fldChange is converted to its string form for the list column.
        sty(0) = dr("fldChange")
        sty(1) = dr("fldUser")
        sty(2) = dr("fldOperator")
        sty(3) = Pmess
        sty(4) = mess
        'òàáëèöà ïðèîðèòåòîâ

        '1 Ïðèìåíèòü ê ïðèáîðàì            (äîáàâëÿåì â ImportDevProg çàïèñü Î Ïðèáîðå)
        '2 Ïðèìåíèòü ê ïðîãðàììíûì ìîäóëÿì (äîáàâëÿåì â ImportDevProg çàïèñü Î Ïðîãðàììå)
        '3 Â ïðèáîðàõ ïîâòîðû çàïèñåé       (alarm ñ âîïðîñîì ÷òî äåëàòü)
        '4 Ïðîãðàììû îòñóòñòâóþò  â áèáë.   (alarm ñî ñïèñêîì îòñóòñòâóþùèõ)
        '5 Ïðîãðàììû íàéäåíû â íåñêîëüêèõ (alarm ñî ñïèñêîì íàéäåííûõ)

        '1
        'êîä êîìïàðàòîðà ÏÐÈÁÎÐÛ . çàïèñü íå íàéäåíà
        'ÏÐÈÁÎÐ íå íàéäåí è íå îáíàðóæåí 

        '2
        'êîä åâåíòà ÔÄÄÕ . çàïèñü íå íàéäåíà

        '3
        'â áàçå ñóùåñòâóåò çàïèñü î ïðèáîðå (ñåðèéíûé íîìåð è ò.ï.) ñîîòâåòñòâóþùèé äàííîìó ïóíêòó ïî­
        'áîðîì ñ ïîìîùüþ àëãîðèòìà FUZZY. 	
        'êîä êîìïàðàòîðà ÏÐÈÁÎÐÛ 
        'çàïèñü íàéäåíà ïðè ïîìîùè fuzzy

        '4 
        'äàííóþ êîìàíäó (ïðîãðàììó) ÍÅ íàéäåíà â ñïðàâî÷íèêå êîìàíä (ýêñïîðòèðîâàíî). äîáàâüòå êîìàíäó ê ñïðàâî÷íèê1 êîìàíä è ïîâòîðèòå ïðèâÿçêó ...)(ñïèñîê íå íàéäåííûõ çíà÷åíèé)

        '5 
        'äàííóþ êîìàíäó íàéäåííóþ â ñïðàâî÷íèêå êîìàíä, 
        'ÍÎ ÍÀÉÄÅÍÍÀß ÊÎÌÀÍÄÀ (ïðîãðàììà) ÎÊÀÇÀËÀÑÜ â ÍÅÑÊÎËÜÊÈÕ ãðóïïàõ êîìàíä. â íàñòîÿùèé ìîìåíò ñëèÿíèå íàéäåííûõ èäåíòè÷íûõ êîìàíä íå äîñòóïíî. îáîçíà÷üòå ÷åðåç ñåðâèñ íóæíóþ ãðóïïó êîìàíä äëÿ ïîñëåäóþùåãî àíàëèçà çàïðîñîì...
        Select Case kod
            ' The image index for the list item. "00001" gives 0 and "00002" gives 1. For "00003"
            ' to "00010", fldDo True gives 5, with s26 for odd codes and s27 for even ones, and
            ' fldDo False gives 3. Every other code gives 4.
            Case "00001"
                sty(5) = ""
                pro = 0
            Case "00002" 'óñïåõ 
                sty(5) = ""
                pro = 1
            Case "00003"
                If fldDo Then
                    sty(5) = s26
                    pro = 5
                Else
                    sty(5) = ""
                    pro = 3
                End If
            Case "00004"
                If fldDo Then
                    sty(5) = s27
                    pro = 5
                Else
                    sty(5) = ""
                    pro = 3
                End If
            Case "00005"
                If fldDo Then
                    sty(5) = s26
                    pro = 5
                Else
                    sty(5) = ""
                    pro = 3
                End If
            Case "00006"
                If fldDo Then
                    sty(5) = s27
                    pro = 5
                Else
                    sty(5) = ""
                    pro = 3
                End If
            Case "00007"
                If fldDo Then
                    sty(5) = s26
                    pro = 5
                Else
                    sty(5) = ""
                    pro = 3
                End If
            Case "00008"
                If fldDo Then
                    sty(5) = s27
                    pro = 5
                Else
                    sty(5) = ""
                    pro = 3
                End If
            Case "00009"
                If fldDo Then
                    sty(5) = s26
                    pro = 5
                Else
                    sty(5) = ""
                    pro = 3
                End If
            Case "00010"
                If fldDo Then
                    sty(5) = s27
                    pro = 5
                Else
                    sty(5) = ""
                    pro = 3
                End If
            Case "00011"
                sty(5) = ""
                pro = 4
            Case "00012"
                sty(5) = ""
                pro = 4
            Case "00013"
                sty(5) = ""
                pro = 4
            Case "00014"
                sty(5) = ""
                pro = 4
            Case Else
                sty(5) = ""
                pro = 4
        End Select
        ' The second argument is the image index into lsv1's image list.
        li = New ListViewItem(sty, pro)
        ' The journal key is kept on the item so that it can be traced back to its tblImportMag
        ' row.
        li.Tag = dr("fldKodImportMag")
        lsv1.Items.Add(li)

        If (Not trv2Dev Is Nothing) Or (Not trv3Dev Is Nothing) Or (Not trv2Prog Is Nothing) Or (Not trv3Prog Is Nothing) Then

            If Not trv2Dev Is Nothing Then
                For Each nt As MytreeNode In trv2Dev.Nodes
                    ' The icon is taken from the tree's own ImageList at the node's ImageIndex, so
                    ' trv2Dev must have an ImageList. Every node must be a MytreeNode, or the loop
                    ' cast throws.
                    set_ImpDevDr(dr, kod, True, nt.NameType, nt.NameModel, trv2Dev.ImageList.Images(nt.ImageIndex), nt.SerNom, EmptyString)
                Next
            End If

            If Not trv3Dev Is Nothing Then
                For Each nt As MDev In trv3Dev.Nodes
                    ' MDev nodes carry their own type, model and serial fields and always use
                    ' pp2's image as the icon.
                    set_ImpDevDr(dr, kod, True, nt.SType, nt.SModel, pp2.Image, nt.SSerNom, EmptyString)
                Next
            End If
            If Not trv2Prog Is Nothing Then

                For Each nt As MytreeNode In trv2Prog.Nodes
                    ' Program rows have no type, model, serial or icon. Only the program name is
                    ' stored.
                    set_ImpDevDr(dr, kod, False, EmptyString, EmptyString, Nothing, EmptyString, nt.NameProg)
                Next
            End If

            If Not trv3Prog Is Nothing Then

                For Each nt1 As TreeNode In trv3Prog.Nodes

                    ' Plain TreeNode text is stored as the program name.
                    set_ImpDevDr(dr, kod, False, EmptyString, EmptyString, Nothing, EmptyString, nt1.Text)
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Inserts one tblImportDevProg row linked to the journal row through fldKodImportMag, storing
    ''' the device or program details and an icon as bytes. The insert reaches the database only
    ''' when TypeOfVersion is "0".
    ''' </summary>
    Private Sub set_ImpDevDr(ByVal dr As DataRow, ByVal kod As String, ByVal Dev As Boolean, ByVal NameType As String, ByVal NameModel As String, _
                                                ByVal IcoType As Image, ByVal SerNom As String, ByVal NameProg As String)

        Dim ds1 As New DataSet
        Dim cn As New OleDbConnection(S_Con)
        ' As in add_Mag, the key 'xxx' selects the target rows, which are cleared below, so only
        ' the schema is kept for the new row.
        Dim daImpDevProg1 As New OleDbDataAdapter("select * from tblImportDevProg where fldKodImportDevProg='xxx' ", cn)
        Dim cbldlft1 As OleDbCommandBuilder = New OleDbCommandBuilder(daImpDevProg1)
        daImpDevProg1.FillSchema(ds1, SchemaType.Source, "tblImportDevProg")
        daImpDevProg1.Fill(ds1, "tblImportDevProg")
        ds1.Tables("tblImportDevProg").Clear()
        Dim drI As DataRow
        drI = ds1.Tables("tblImportDevProg").NewRow
        add_tmp(drI, "fldKodImportDevProg")
        drI("fldDev") = Dev
        drI("fldKodImportMag") = dr("fldKodImportMag")

        ' fldImp is True only for codes "00003" and "00005". Every other code stores False.
        Select Case kod
            Case "00003"
                drI("fldImp") = True
            Case "00004"
                drI("fldImp") = False
            Case "00005"
                drI("fldImp") = True
            Case "00006"
                drI("fldImp") = False
            Case Else
                drI("fldImp") = False
        End Select


        drI("fldNameTypeI") = NameType
        drI("fldOperator") = user_fio
        Dim ba_b As Image
        ' With no icon given, as for program rows, pp1's image is stored instead.
        If Not IcoType Is Nothing Then
            ba_b = IcoType
        Else
            ba_b = pp1.Image
        End If
        ' The image is written to a temporary file so its bytes can be read back. The Finally
        ' block deletes the file even if the read fails.
        Dim t As String = Path.GetTempFileName
        ba_b.Save(t)
        ' The array holds at least 1501 bytes (indices 0 to 1500), and the whole array is stored. A smaller
        ' saved image leaves trailing zero bytes in fldIcoTypeI.
        Dim _ico(1500) As Byte
        Dim fs1 As New System.IO.FileStream(t, IO.FileMode.OpenOrCreate, IO.FileAccess.Read)
        Try
            ' The buffer grows to the file length when the saved image is bigger than 1501 bytes.
            ' For a 2000-byte file it becomes indices 0 to 1999.
            If fs1.Length > _ico.Length Then ReDim _ico(CInt(fs1.Length) - 1)
            fs1.Read(_ico, 0, fs1.Length)
            drI("fldIcoTypeI") = _ico
        Finally
            fs1.Close()
            File.Delete(t)
        End Try
        drI("fldNameModelI") = NameModel
        drI("fldSerNomI") = SerNom
        drI("fldNameProgI") = NameProg
        add_Row(ds1, drI, "tblImportDevProg", "fldKodImportDevProg")

        If TypeOfVersion = "0" Then
            update_table(ds1, daImpDevProg1, "tblImportDevProg", "fldKodImportDevProg", drI, True, 1)
        End If

    End Sub


    ''' <summary>
    ''' Each click sorts lsv1 by the clicked column using a new comparer, then updates that column's
    ''' header through Mset_header.
    ''' </summary>
    Private Sub lsv1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsv1.ColumnClick
        lsv1.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, CType(sender, ListView))
    End Sub

End Class
