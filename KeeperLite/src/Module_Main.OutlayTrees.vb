' Builds a two-level TreeView of outlay types with their models nested underneath, using data read
' over OLE DB, and then reads the user's checked nodes back as SQL filter text. Each fill routine
' loads a types table and a models table into one DataSet, nests models under types by matching
' fldKodTypeOutlay, and stores each type's icon in the ImageList under its code. The fill routines
' also put the type or model code in each node's Tag. The get_Out routines rely on that Tag
' layout: they turn checked nodes into AND/OR clauses appended to a caller's WHERE text. The fill
' routines query only when TypeOfVersion is "0" and report progress through InitPgr, SetPgr and
' ClearPgr. find_check walks a tree of MTr nodes recursively, passing each one to look along with
' six shared strings.
Partial Module Module_Main
    ''' <summary>
    ''' Fills the tree with item types as roots and their models as children. Only rows whose
    ''' receipt date lies in d1..d2 and whose lifetime date lies in dd1..dd2 are used, the upper
    ''' ends excluded. The tree is hidden while it is rebuilt.
    ''' </summary>
    Public Sub fill_trvOutlayArrD(ByRef f As Form, ByRef trv1 As TreeView, ByRef iml As ImageList, ByVal d1 As Date, ByVal d2 As Date, ByVal dd1 As Date, ByVal dd2 As Date)
        f.Cursor = Cursors.WaitCursor
        Call InitPgr(100)
        Call SetPgr(3)
        trv1.Hide()
        trv1.Nodes.Clear()
        ' Clearing the images drops keys left by an earlier fill, so every icon key used below
        ' comes from this query's rows.
        iml.Images.Clear()
        Dim ds As New DataSet
        Dim cnn As System.Data.OleDb.OleDbConnection = Nothing
        Dim dar1, dar2 As System.Data.OleDb.OleDbDataAdapter
        Dim dr, dr1 As DataRow
        Dim drr As DataRow()
        Dim s As String
        Dim nText, s1 As String
        Dim nTag As Object
        Dim rCount, i As Integer
        Dim pText As Double
        Dim tn, tn1 As TreeNode
        Call SetPgr(5)
        If TypeOfVersion = "0" Then
            cnn = New OleDb.OleDbConnection(S_Con)
            ' OleDb binds the ? placeholders by position, not by name, so the four parameters
            ' added next must stay in this order: receipt from, receipt to, life from, life to.
            ' DISTINCTROW returns each type once even when many arrivals share it. Both upper
            ' bounds are exclusive, so d1 = 1 Jan and d2 = 1 Feb cover January if the stored dates
            ' carry no time.
            dar1 = New OleDb.OleDbDataAdapter("SELECT distinctrow tblTypeOutlay.fldKodTypeOutlay, tblTypeOutlay.fldNameTypeOutlay, tblTypeOutlay.fldIcoTypeOutlay FROM tblTypeOutlay, tblArrivalOutlay WHERE tblTypeoutlay.fldKodTypeOutlay=tblArrivalOutlay.fldKodTypeOutlay AND tblArrivalOutlay.fldDate>=? and tblArrivalOutlay.fldDate<?  and tblArrivalOutlay.fldDateLife>=? and tblArrivalOutlay.fldDateLife<? ORDER BY tblTypeOutlay.fldNameTypeOutlay ", cnn)
            dar1.SelectCommand.Parameters.Add("fldDate", OleDb.OleDbType.DBDate)
            dar1.SelectCommand.Parameters.Add("fldDate1", OleDb.OleDbType.DBDate)
            dar1.SelectCommand.Parameters.Add("fldDateLife", OleDb.OleDbType.DBDate)
            dar1.SelectCommand.Parameters.Add("fldDateLife1", OleDb.OleDbType.DBDate)
            dar1.SelectCommand.Parameters("fldDate").Value = d1
            dar1.SelectCommand.Parameters("fldDate1").Value = d2
            dar1.SelectCommand.Parameters("fldDateLife").Value = dd1
            dar1.SelectCommand.Parameters("fldDateLife1").Value = dd2
            ' The DataSet table name given here is the one the tree-building loop looks up, so the
            ' two must match.
            dar1.Fill(ds, "tblTypeOutlay")
            Call SetPgr(10)
            ' Filters on the same dates but joins on the model code, so a model appears if any
            ' arrival of it falls in range. It also returns the model's own fldKodTypeOutlay,
            ' which the Select further down uses to place it under its type.
            dar2 = New OleDb.OleDbDataAdapter("SELECT distinctrow tblModelOutlay.fldKodTypeOutlay, tblModelOutlay.fldNameModelOutlay, tblModelOutlay.fldKodModelOutlay FROM tblModelOutlay, tblArrivalOutlay WHERE tblModelOutlay.fldKodModelOutlay=tblArrivalOutlay.fldKodModelOutlay AND tblArrivalOutlay.fldDate>=? and tblArrivalOutlay.fldDate<?  and tblArrivalOutlay.fldDateLife>=? and tblArrivalOutlay.fldDateLife<? ORDER BY tblModelOutlay.fldNameModelOutlay ", cnn)
            dar2.SelectCommand.Parameters.Add("fldDate", OleDb.OleDbType.DBDate)
            dar2.SelectCommand.Parameters.Add("fldDate1", OleDb.OleDbType.DBDate)
            dar2.SelectCommand.Parameters.Add("fldDateLife", OleDb.OleDbType.DBDate)
            dar2.SelectCommand.Parameters.Add("fldDateLife1", OleDb.OleDbType.DBDate)
            dar2.SelectCommand.Parameters("fldDate").Value = d1
            dar2.SelectCommand.Parameters("fldDate1").Value = d2
            dar2.SelectCommand.Parameters("fldDateLife").Value = dd1
            dar2.SelectCommand.Parameters("fldDateLife1").Value = dd2
            dar2.Fill(ds, "tblModelOutlay")
        End If
        Call SetPgr(20)
        If ds.Tables("tblTypeOutlay").Rows.Count > 0 Then
            i = 0
            ' Spreads 75 of the 100 progress units over the type rows on top of the 20 already
            ' shown. With 3 types, pText is 25, so progress reads 45, 70 and 95 before the final
            ' 100.
            pText = 75 / ds.Tables("tblTypeOutlay").Rows.Count
            For Each dr In ds.Tables("tblTypeOutlay").Rows
                i = i + 1
                Call SetPgr(20 + CInt(i * pText))
                nText = dr("fldNameTypeOutlay")
                tn = New TreeNode(nText)
                ' The lookup keeps the same key from being added twice if a type code repeats.
                If iml.Images(dr("fldKodTypeOutlay")) Is Nothing Then
                    ' The icon column must hold image bytes that Image.FromStream can decode,
                    ' because the cast to Byte() and the decode run for every new key.
                    iml.Images.Add(CStr(dr("fldKodTypeOutlay")), Image.FromStream(New IO.MemoryStream(CType(dr("fldIcoTypeOutlay"), Byte()))))
                End If
                tn.SelectedImageKey = CStr(dr("fldKodTypeOutlay"))
                tn.ImageKey = CStr(dr("fldKodTypeOutlay"))
                ' The type code in Tag is what get_Out and get_Out1 later put into the SQL text
                ' for checked roots.
                tn.Tag = dr("fldKodTypeOutlay")
                ' The code is quoted as a string literal in the DataTable filter. For a type code
                ' 7 the filter is fldKodTypeOutlay = '7', and the matching model rows come back
                ' sorted by model name.
                s = "fldKodTypeOutlay = '" + dr("fldKodTypeOutlay") + "'"
                s1 = "fldNameModelOutlay"
                drr = ds.Tables("tblModelOutlay").Select(s, s1, DataViewRowState.CurrentRows)
                For Each dr1 In drr
                    tn1 = New TreeNode(dr1("fldNameModelOutlay"))
                    ' Model nodes show their parent type's icon, since icons are stored only per
                    ' type.
                    tn1.SelectedImageKey = dr("fldKodTypeOutlay")
                    tn1.ImageKey = dr("fldKodTypeOutlay")
                    ' The model code in Tag is what the get_Out routines read for checked child
                    ' nodes.
                    tn1.Tag = dr1("fldKodModelOutlay")
                    tn.Nodes.Add(tn1)
                Next
                trv1.Nodes.Add(tn)
            Next
        End If
        Call SetPgr(100)
        ' When there is exactly one root, the tree is expanded and then collapsed, which leaves
        ' every node collapsed.
        If trv1.Nodes.Count = 1 Then
            trv1.ExpandAll()
            trv1.CollapseAll()
        End If
        trv1.Show()
        ' DataAdapter.Fill opens a closed connection and closes it again afterwards, so normally
        ' this finds the connection already closed.
        If cnn.State = ConnectionState.Open Then cnn.Close()
        ds.Dispose()
        f.Cursor = Cursors.Default
        Call ClearPgr()
    End Sub

    ''' <summary>
    ''' Same tree shape as fill_trvOutlayArrD, but it joins tblMotionOutlay through
    ''' fldKodArrivalOutlay. Here d1..d2 bounds the receipt date and dd1..dd2 bounds the motion
    ''' date, with both ends inclusive. Unlike the other fill routines, it does not change the
    ''' form's cursor.
    ''' </summary>
    Public Sub fill_trvOutlayMotDD(ByRef f As Form, ByRef trv1 As TreeView, ByRef iml As ImageList, ByVal d1 As Date, ByVal d2 As Date, ByVal dd1 As Date, ByVal dd2 As Date)
        Call InitPgr(100)
        Call SetPgr(3)
        trv1.Nodes.Clear()
        iml.Images.Clear()
        Call SetPgr(5)
        Dim ds As New DataSet
        Dim cnn As System.Data.OleDb.OleDbConnection
        Dim dar1, dar2 As System.Data.OleDb.OleDbDataAdapter
        Dim dr, dr1 As DataRow
        Dim drr As DataRow()
        Dim s As String
        Dim nText, s1 As String
        Dim nTag As Object
        Dim i, rCount As Integer
        Dim pText As Double
        Dim tn, tn1 As TreeNode
        If TypeOfVersion = "0" Then
            cnn = New OleDb.OleDbConnection(S_Con)
            ' One arrival can have many motion rows, so DISTINCTROW keeps each type to a single
            ' row. Both ranges use <=, so a motion dated exactly dd2 is included.
            dar1 = New OleDb.OleDbDataAdapter("SELECT distinctrow tblTypeOutlay.fldKodTypeOutlay, tblTypeOutlay.fldNameTypeOutlay, tblTypeOutlay.fldIcoTypeOutlay FROM tblTypeOutlay, tblArrivalOutlay, tblMotionOutlay WHERE tblTypeoutlay.fldKodTypeOutlay=tblArrivalOutlay.fldKodTypeOutlay AND tblArrivalOutlay.fldKodArrivalOutlay=tblMotionOutlay.fldKodArrivalOutlay AND tblArrivalOutlay.fldDate>=? AND tblArrivalOutlay.fldDate<=? AND tblMotionOutlay.fldDateMotion>=? AND tblMotionOutlay.fldDateMotion<=? ORDER BY tblTypeOutlay.fldNameTypeOutlay ", cnn)
            ' The Add order must match the placeholder order: receipt from, receipt to, motion
            ' from, motion to.
            dar1.SelectCommand.Parameters.Add("fldDate", OleDb.OleDbType.DBDate)
            dar1.SelectCommand.Parameters.Add("fldDate1", OleDb.OleDbType.DBDate)
            dar1.SelectCommand.Parameters.Add("fldDateMotion", OleDb.OleDbType.DBDate)
            dar1.SelectCommand.Parameters.Add("fldDateMotion1", OleDb.OleDbType.DBDate)
            dar1.SelectCommand.Parameters("fldDate").Value = d1
            dar1.SelectCommand.Parameters("fldDate1").Value = d2
            dar1.SelectCommand.Parameters("fldDateMotion").Value = dd1
            dar1.SelectCommand.Parameters("fldDateMotion1").Value = dd2
            dar1.Fill(ds, "tblTypeOutlay")
            Call SetPgr(10)
            dar2 = New OleDb.OleDbDataAdapter("SELECT distinctrow tblModelOutlay.fldKodTypeOutlay, tblModelOutlay.fldNameModelOutlay, tblModelOutlay.fldKodModelOutlay FROM tblModelOutlay, tblArrivalOutlay, tblMotionOutlay WHERE tblModelOutlay.fldKodModelOutlay=tblArrivalOutlay.fldKodModelOutlay AND tblArrivalOutlay.fldKodArrivalOutlay=tblMotionOutlay.fldKodArrivalOutlay AND tblArrivalOutlay.fldDate>=? AND tblArrivalOutlay.fldDate<=? AND tblMotionOutlay.fldDateMotion>=? AND tblMotionOutlay.fldDateMotion<=? ORDER BY tblModelOutlay.fldNameModelOutlay ", cnn)
            dar2.SelectCommand.Parameters.Add("fldDate", OleDb.OleDbType.DBDate)
            dar2.SelectCommand.Parameters.Add("fldDate1", OleDb.OleDbType.DBDate)
            dar2.SelectCommand.Parameters.Add("fldDateMotion", OleDb.OleDbType.DBDate)
            dar2.SelectCommand.Parameters.Add("fldDateMotion1", OleDb.OleDbType.DBDate)
            dar2.SelectCommand.Parameters("fldDate").Value = d1
            dar2.SelectCommand.Parameters("fldDate1").Value = d2
            dar2.SelectCommand.Parameters("fldDateMotion").Value = dd1
            dar2.SelectCommand.Parameters("fldDateMotion1").Value = dd2
            dar2.Fill(ds, "tblModelOutlay")
        End If
        Call SetPgr(20)
        ' Here the tree is hidden only after both queries finish, so the cleared, empty tree stays
        ' visible while the data loads.
        trv1.Hide()
        If ds.Tables("tblTypeOutlay").Rows.Count > 0 Then
            i = 0
            ' Same progress arithmetic as in fill_trvOutlayArrD: 75 units are shared across the
            ' type rows, starting from 20.
            pText = 75 / ds.Tables("tblTypeOutlay").Rows.Count
            For Each dr In ds.Tables("tblTypeOutlay").Rows
                i += 1
                Call SetPgr(20 + CInt(i * pText))
                nText = dr("fldNameTypeOutlay")
                tn = New TreeNode(nText)
                ' The code is converted to a string so the lookup goes by image key.
                If iml.Images(CStr(dr("fldKodTypeOutlay"))) Is Nothing Then
                    iml.Images.Add(CStr(dr("fldKodTypeOutlay")), Image.FromStream(New IO.MemoryStream(CType(dr("fldIcoTypeOutlay"), Byte()))))
                End If
                tn.SelectedImageKey = CStr(dr("fldKodTypeOutlay"))
                tn.ImageKey = CStr(dr("fldKodTypeOutlay"))
                tn.Tag = dr("fldKodTypeOutlay")
                s = "fldKodTypeOutlay = '" + dr("fldKodTypeOutlay") + "'"
                s1 = "fldNameModelOutlay"
                drr = ds.Tables("tblModelOutlay").Select(s, s1, DataViewRowState.CurrentRows)
                For Each dr1 In drr
                    tn1 = New TreeNode(dr1("fldNameModelOutlay"))
                    tn1.SelectedImageKey = dr("fldKodTypeOutlay")
                    tn1.ImageKey = dr("fldKodTypeOutlay")
                    tn1.Tag = dr1("fldKodModelOutlay")
                    tn.Nodes.Add(tn1)
                Next
                trv1.Nodes.Add(tn)
            Next
        End If
        Call SetPgr(100)
        If trv1.Nodes.Count = 1 Then
            trv1.ExpandAll()
            trv1.CollapseAll()
        End If
        trv1.Show()
        Call ClearPgr()
    End Sub

    ''' <summary>
    ''' Same tree shape, but d1..d2 bounds the motion date and dd1..dd2 bounds the arrival's life
    ''' date, with both upper ends exclusive. The parameter order therefore differs from the other
    ''' two routines.
    ''' </summary>
    Public Sub fill_trvOutlayMotD(ByRef f As Form, ByRef trv1 As TreeView, ByRef iml As ImageList, ByVal d1 As Date, ByVal d2 As Date, ByVal dd1 As Date, ByVal dd2 As Date)
        f.Cursor = Cursors.WaitCursor
        Call InitPgr(100)
        Call SetPgr(3)
        trv1.Nodes.Clear()
        iml.Images.Clear()
        Call SetPgr(5)
        trv1.Hide()
        Dim ds As New DataSet
        Dim cnn As System.Data.OleDb.OleDbConnection = Nothing
        Dim dar1, dar2 As System.Data.OleDb.OleDbDataAdapter
        Dim dr, dr1 As DataRow
        Dim drr As DataRow()
        Dim s As String
        Dim nText, s1 As String
        Dim nTag As Object
        Dim i, rCount As Integer
        Dim pText As Double
        Dim tn, tn1 As TreeNode
        If TypeOfVersion = "0" Then
            cnn = New OleDb.OleDbConnection(S_Con)
            ' The motion-date placeholders come first in this WHERE clause, so the motion
            ' parameters must be added before the life-date ones.
            dar1 = New OleDb.OleDbDataAdapter("SELECT distinctrow tblTypeOutlay.fldKodTypeOutlay, tblTypeOutlay.fldNameTypeOutlay, tblTypeOutlay.fldIcoTypeOutlay FROM tblTypeOutlay, tblArrivalOutlay, tblMotionOutlay WHERE tblTypeoutlay.fldKodTypeOutlay=tblArrivalOutlay.fldKodTypeOutlay AND tblArrivalOutlay.fldKodArrivalOutlay=tblMotionOutlay.fldKodArrivalOutlay AND tblMotionOutlay.fldDateMotion >= ? AND tblMotionOutlay.fldDateMotion < ? AND tblArrivalOutlay.fldDateLife>=? AND tblArrivalOutlay.fldDateLife<? ORDER BY tblTypeOutlay.fldNameTypeOutlay ", cnn)
            dar1.SelectCommand.Parameters.Add("fldDateMotion", OleDb.OleDbType.DBDate)
            dar1.SelectCommand.Parameters.Add("fldDateMotion1", OleDb.OleDbType.DBDate)
            dar1.SelectCommand.Parameters.Add("fldDateLife", OleDb.OleDbType.DBDate)
            dar1.SelectCommand.Parameters.Add("fldDateLife1", OleDb.OleDbType.DBDate)
            dar1.SelectCommand.Parameters("fldDateMotion").Value = d1
            dar1.SelectCommand.Parameters("fldDateMotion1").Value = d2
            dar1.SelectCommand.Parameters("fldDateLife").Value = dd1
            dar1.SelectCommand.Parameters("fldDateLife1").Value = dd2
            dar1.Fill(ds, "tblTypeOutlay")
            Call SetPgr(10)
            dar2 = New OleDb.OleDbDataAdapter("SELECT distinctrow tblModelOutlay.fldKodTypeOutlay, tblModelOutlay.fldNameModelOutlay, tblModelOutlay.fldKodModelOutlay FROM tblModelOutlay, tblArrivalOutlay, tblMotionOutlay WHERE tblModelOutlay.fldKodModelOutlay=tblArrivalOutlay.fldKodModelOutlay AND tblArrivalOutlay.fldKodArrivalOutlay=tblMotionOutlay.fldKodArrivalOutlay AND tblMotionOutlay.fldDateMotion >= ? AND tblMotionOutlay.fldDateMotion < ? AND tblArrivalOutlay.fldDateLife>=? AND tblArrivalOutlay.fldDateLife<? ORDER BY tblModelOutlay.fldNameModelOutlay ", cnn)
            dar2.SelectCommand.Parameters.Add("fldDateMotion", OleDb.OleDbType.DBDate)
            dar2.SelectCommand.Parameters.Add("fldDateMotion1", OleDb.OleDbType.DBDate)
            dar2.SelectCommand.Parameters.Add("fldDateLife", OleDb.OleDbType.DBDate)
            dar2.SelectCommand.Parameters.Add("fldDateLife1", OleDb.OleDbType.DBDate)
            dar2.SelectCommand.Parameters("fldDateMotion").Value = d1
            dar2.SelectCommand.Parameters("fldDateMotion1").Value = d2
            dar2.SelectCommand.Parameters("fldDateLife").Value = dd1
            dar2.SelectCommand.Parameters("fldDateLife1").Value = dd2
            dar2.Fill(ds, "tblModelOutlay")
        End If
        Call SetPgr(20)
        If ds.Tables("tblTypeOutlay").Rows.Count > 0 Then
            i = 0
            pText = 75 / ds.Tables("tblTypeOutlay").Rows.Count
            For Each dr In ds.Tables("tblTypeOutlay").Rows
                i = i + 1
                Call SetPgr(20 + CInt(i * pText))
                nText = dr("fldNameTypeOutlay")
                tn = New TreeNode(nText)
                If iml.Images(CStr(dr("fldKodTypeOutlay"))) Is Nothing Then
                    iml.Images.Add(CStr(dr("fldKodTypeOutlay")), Image.FromStream(New IO.MemoryStream(CType(dr("fldIcoTypeOutlay"), Byte()))))
                End If
                tn.SelectedImageKey = CStr(dr("fldKodTypeOutlay"))
                tn.ImageKey = CStr(dr("fldKodTypeOutlay"))
                tn.Tag = dr("fldKodTypeOutlay")
                s = "fldKodTypeOutlay = '" + dr("fldKodTypeOutlay") + "'"
                s1 = "fldNameModelOutlay"
                drr = ds.Tables("tblModelOutlay").Select(s, s1, DataViewRowState.CurrentRows)
                For Each dr1 In drr
                    tn1 = New TreeNode(dr1("fldNameModelOutlay"))
                    ' The child icon key comes from the model row's own type code. Because the
                    ' Select matched on that same code, it equals the parent's key.
                    tn1.SelectedImageKey = dr1("fldKodTypeOutlay")
                    tn1.ImageKey = dr1("fldKodTypeOutlay")
                    tn1.Tag = dr1("fldKodModelOutlay")
                    tn.Nodes.Add(tn1)
                Next
                trv1.Nodes.Add(tn)
            Next
        End If
        ' The connection is closed and the DataSet disposed before progress is set to 100, earlier
        ' than in fill_trvOutlayArrD.
        If cnn.State = ConnectionState.Open Then cnn.Close()
        ds.Dispose()
        Call SetPgr(100)
        If trv1.Nodes.Count = 1 Then
            trv1.ExpandAll()
            trv1.CollapseAll()
        End If
        trv1.Show()
        f.Cursor = Cursors.Default
        Call ClearPgr()
    End Sub

    ''' <summary>
    ''' Appends to s one bracketed OR group for checked roots and another for checked direct
    ''' children, taking the codes from the nodes' Tags. If nothing is checked, s is left unchanged.
    ''' </summary>
    Public Sub get_Out(ByRef trv1 As TreeView, ByRef s As String)
        Dim s1, s2 As String
        s1 = ""
        s2 = ""
        Dim tn, tn1 As TreeNode
        ' Only two levels are read: the roots and their direct children. A child is checked for on
        ' its own, whether or not its parent is checked.
        For Each tn In trv1.Nodes
            If tn.Checked = True Then
                ' The first checked root opens the group with " AND (" and each later one adds "
                ' OR ". For checked roots tagged A and B this builds  AND
                ' (tblTypeOutlay.fldKodTypeOutlay='A'  OR tblTypeOutlay.fldKodTypeOutlay='B' .
                s1 = s1 + IIf(s1 = "", " AND (tblTypeOutlay.fldKodTypeOutlay='" + tn.Tag + "' ", " OR tblTypeOutlay.fldKodTypeOutlay='" + tn.Tag + "' ")
            End If
            For Each tn1 In tn.Nodes
                If tn1.Checked = True Then
                    s2 = s2 + IIf(s2 = "", " AND (tblModelOutlay.fldKodModelOutlay='" + tn1.Tag + "' ", " OR tblModelOutlay.fldKodModelOutlay='" + tn1.Tag + "' ")
                End If
            Next
        Next
        ' The closing bracket is added only when a group was started, so an empty group
        ' contributes nothing.
        s1 = s1 + IIf(s1 <> "", ") ", "")
        s2 = s2 + IIf(s2 <> "", ") ", "")
        ' The type group goes first and the model group second. Since both start with AND, s must
        ' already hold a WHERE condition for the result to be valid SQL.
        s = s & s1 & s2
    End Sub

    ''' <summary>
    ''' Builds the same filter text as get_Out and also appends the checked nodes' display texts to
    ''' f1, separated by commas.
    ''' </summary>
    Public Sub get_Out1(ByRef trv1 As TreeView, ByRef s As String, ByRef f1 As String)
        Dim s1, s2 As String
        s1 = ""
        s2 = ""
        Dim tn, tn1 As TreeNode
        For Each tn In trv1.Nodes
            If tn.Checked = True Then
                s1 = s1 + IIf(s1 = "", " AND (tblTypeOutlay.fldKodTypeOutlay='" + tn.Tag + "' ", " OR tblTypeOutlay.fldKodTypeOutlay='" + tn.Tag + "' ")
                ' f1 is not reset first, so names are added after whatever text the caller passed
                ' in. Starting from an empty f1, one checked type and one checked model give
                ' "TypeName, ModelName".
                f1 = f1 + IIf(f1 <> "", ", ", "") + tn.Text
            End If
            For Each tn1 In tn.Nodes
                If tn1.Checked = True Then
                    s2 = s2 + IIf(s2 = "", " AND (tblModelOutlay.fldKodModelOutlay='" + tn1.Tag + "' ", " OR tblModelOutlay.fldKodModelOutlay='" + tn1.Tag + "' ")
                    ' Model names are added inside the same tree walk, so each checked type's
                    ' models follow it in f1.
                    f1 = f1 + IIf(f1 <> "", ", ", "") + tn1.Text
                End If
            Next
        Next
        s1 = s1 + IIf(s1 <> "", ") ", "")
        s2 = s2 + IIf(s2 <> "", ") ", "")
        s = s & s1 & s2
    End Sub

    ''' <summary>
    ''' Walks the subtree below t depth-first, or the whole tree when t is Nothing. Each node is
    ''' passed to look before its own children are visited, and the six ByRef strings carry whatever
    ''' look accumulates through the whole walk.
    ''' </summary>
    Public Sub find_check(ByVal trv1 As TreeView, ByVal t As MTr, ByRef s1 As String, ByRef s2 As String, ByRef s3 As String, _
    ByRef s4 As String, ByRef s5 As String, ByRef s6 As String)
        Dim tn As MTr
        If t Is Nothing Then
            ' For Each casts every node to MTr, so each node in trv1 must be an MTr.
            For Each tn In trv1.Nodes
                look(tn, s1, s2, s3, s4, s5, s6)
                ' Recursing with tn as the new start visits all descendants, and the recursion
                ' ends at nodes that have no children.
                find_check(trv1, tn, s1, s2, s3, s4, s5, s6)
            Next
        Else
            For Each tn In t.Nodes
                look(tn, s1, s2, s3, s4, s5, s6)
                find_check(trv1, tn, s1, s2, s3, s4, s5, s6)
            Next
        End If
    End Sub

End Module
