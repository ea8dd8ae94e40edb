' Lets the user pick material types and models that appear in movement records within a date
' period, then opens a detail form for that choice. Construction copies global selection codes
' into the form's fields, init_comp localizes captions and builds two OleDb adapters, and refrTrv
' fills a type/model tree through them. The search and expand/collapse buttons act on that tree.
' Button1 checks that the filter from get_Out, with the current codes and period, finds at least
' one record before writing codes, filter and dates back to the globals and showing frmShowOutlay
' modally. refrTrv and Button1 share ds, da1 and da, changing each adapter's CommandText before
' every fill.
Imports System.IO
Imports System.Data.OleDb

Public Class frmShow
    ''' <summary>
    ''' Field initializers run before the constructor body, so these capture the global codes as
    ''' they stand when the form is created; later changes to the globals do not reach this form
    ''' until Button1 writes them back.
    ''' </summary>
    Public strKodDeviceF As String = strKodDevice
    Public strKodPlaceF As String = strKodPlace
    Public strKodPeopleF As String = strKodPeople
    Public strKodDepotF As String = strKodDepot
    Public strKodArrivalOutlayF As String = strKodArrivalOutlay

    ''' <summary>
    ''' Message text and caption for an empty result; init_comp replaces both when Lang is "2".
    ''' </summary>
    Private s1 As String = "Выбранные Вами материалы не найдены."
    Private s2 As String = "Внимание ..."
    Private c As OleDbConnection
    Private da, da1 As OleDbDataAdapter
    Private ds As New DataSet
    Private dr, dr1 As DataRow
    Private iml1 As New ImageList
    Public Sub New()
        InitializeComponent()
        init_comp()
    End Sub
    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal, e.g. O'Neil
    ''' becomes O''Neil.
    ''' </summary>
    Private Function SqlStr(ByVal s As String) As String
        Return Replace(s, "'", "''")
    End Function
    ''' <summary>
    ''' Order matters: the progress bar is set up first, the period pickers before the adapters, and
    ''' the adapters must exist before refrTrv sets their parameters.
    ''' </summary>
    Private Sub init_comp()
        InitPgr(100)

        SetPgr(3)
        If Lang = "2" Then
            s1 = "The materials chosen by you are not found."
            s2 = s_err2

            Text = "Choose concrete kinds of materials"
            GroupBox1.Text = " Set the period "
            Label1.Text = "Initial date"
            Label2.Text = "Final date"

            CheckBox1.Text = "First symbol"


            ToolTip1.ToolTipTitle = "Purpose of the button"
            ToolTip1.SetToolTip(Button6, "Search")
            ToolTip1.SetToolTip(Button4, "Expand tree")
            ToolTip1.SetToolTip(Button3, "Collapse tree")
            ToolTip1.SetToolTip(Button2, "Refresh")
            ToolTip1.SetToolTip(Button10, "Choice of the period")
            ToolTip1.SetToolTip(Button1, "Next >>")

        End If


        Call set_perN(D1, D2)

        trv1.ImageList = iml1
        SetPgr(5)
        ' The adapters are created only in this branch; refrTrv and Button1 use da and da1 without
        ' checking.
        If TypeOfVersion = "0" Then
            c = New OleDbConnection(S_Con)
            da1 = New OleDbDataAdapter("SELECT distinctrow tblTypeOutlay.fldKodTypeOutlay, tblTypeOutlay.fldNameTypeOutlay, tblTypeOutlay.fldIcoTypeOutlay FROM tblMotionOutlay, tblArrivalOutlay, tblTypeOutlay where tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay and tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay and tblMotionOutlay.fldDateMotion >= ?  and tblMotionOutlay.fldDateMotion <= ? AND tblMotionOutlay.fldKodDevice='" & SqlStr(strKodDeviceF) & "' AND tblMotionOutlay.fldKodPlace='" & SqlStr(strKodPlaceF) & "' AND tblMotionOutlay.fldKodPeople='" & SqlStr(strKodPeopleF) & "' AND tblMotionOutlay.fldKodDepot='" & SqlStr(strKodDepotF) & "' ", c)
            ' OleDb binds parameters by position, not by name, so the first one added fills the
            ' first "?" (start date) and the second fills the second (end date); the names only
            ' let later code look them up.
            da1.SelectCommand.Parameters.Add("fldDateMotion", OleDbType.DBDate)
            da1.SelectCommand.Parameters.Add("fldDateMotion1", OleDbType.DBDate)
            da = New OleDbDataAdapter("SELECT distinctrow tblModelOutlay.fldKodModelOutlay, tblModelOutlay.fldKodTypeOutlay, tblModelOutlay.fldNameModelOutlay FROM tblMotionOutlay, tblArrivalOutlay, tblModelOutlay where tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay and tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay and tblMotionOutlay.fldDateMotion >= ?  and tblMotionOutlay.fldDateMotion <= ? AND tblMotionOutlay.fldKodDevice='" & SqlStr(strKodDeviceF) & "' AND tblMotionOutlay.fldKodPlace='" & SqlStr(strKodPlaceF) & "' AND tblMotionOutlay.fldKodPeople='" & SqlStr(strKodPeopleF) & "' AND tblMotionOutlay.fldKodDepot='" & SqlStr(strKodDepotF) & "' ", c)
            da.SelectCommand.Parameters.Add("fldDateMotion", OleDbType.DBDate)
            da.SelectCommand.Parameters.Add("fldDateMotion1", OleDbType.DBDate)

        End If

        refrTrv()
    End Sub
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Call sele_per(Me, D1, D2)

    End Sub
    ''' <summary>
    ''' Rebuilds the tree: it reloads the distinct types and models in the period, then makes one
    ''' root per type with its models as children.
    ''' </summary>
    Private Sub refrTrv()
        Dim dr, dr1 As DataRow
        Dim drr() As DataRow, f1 As String
        Dim z1 As Integer
        Dim z2 As Double
        Dim tNode As TreeNode, tNode1 As TreeNode
        Dim s_sort As String

        Try
            ' On the first call these tables are not yet in ds, so the lookup throws and the empty
            ' Catch ignores it; Fill creates them below.
            ds.Tables("tblTypeOutlay").Rows.Clear()
            ds.Tables("tblModelOutlay").Rows.Clear()
        Catch ex As Exception
        End Try


        trv1.Hide()
        trv1.Nodes.Clear()
        iml1.Images.Clear()


        Dim s1 As String = ""
        ' "xxx" means no single arrival is chosen: filter by device, place, person and depot;
        ' otherwise filter only by the given arrival code.
        If strKodArrivalOutlayF = "xxx" Then
            s1 = " AND tblMotionOutlay.fldKodDevice='" & SqlStr(strKodDeviceF) & "' AND tblMotionOutlay.fldKodPlace='" & SqlStr(strKodPlaceF) & "' AND tblMotionOutlay.fldKodPeople='" & SqlStr(strKodPeopleF) & "' AND tblMotionOutlay.fldKodDepot='" & SqlStr(strKodDepotF) & "' "
        Else
            s1 = " AND tblMotionOutlay.fldKodArrivalOutlay='" & SqlStr(strKodArrivalOutlayF) & "' "
        End If

        SetPgr(10)
        ' Both queries get the same suffix, so the model rows always match the type rows' filter.
        da1.SelectCommand.CommandText = "SELECT distinctrow tblTypeOutlay.fldKodTypeOutlay, tblTypeOutlay.fldNameTypeOutlay, tblTypeOutlay.fldIcoTypeOutlay FROM tblMotionOutlay, tblArrivalOutlay, tblTypeOutlay where tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay and tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay and tblMotionOutlay.fldDateMotion >= ?  and tblMotionOutlay.fldDateMotion <= ? " & s1
        da.SelectCommand.CommandText = "SELECT distinctrow tblModelOutlay.fldKodModelOutlay, tblModelOutlay.fldKodTypeOutlay, tblModelOutlay.fldNameModelOutlay FROM tblMotionOutlay, tblArrivalOutlay, tblModelOutlay where tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay and tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay and tblMotionOutlay.fldDateMotion >= ?  and tblMotionOutlay.fldDateMotion <= ? " & s1

        If D1.Checked Then
            ' Round-tripping through ToShortDateString drops the time of day, so the bound is
            ' midnight of the chosen date. An unchecked D1 means no lower limit and uses d_Def
            ' instead.
            da1.SelectCommand.Parameters("fldDateMotion").Value = CDate(D1.Value.ToShortDateString)
            da.SelectCommand.Parameters("fldDateMotion").Value = CDate(D1.Value.ToShortDateString)
        Else
            da1.SelectCommand.Parameters("fldDateMotion").Value = d_Def
            da.SelectCommand.Parameters("fldDateMotion").Value = d_Def
        End If
        da1.SelectCommand.Parameters("fldDateMotion1").Value = CDate(D2.Value.ToShortDateString)
        da.SelectCommand.Parameters("fldDateMotion1").Value = CDate(D2.Value.ToShortDateString)

        da1.Fill(ds, "tblTypeOutlay")
        SetPgr(20)

        da.Fill(ds, "tblModelOutlay")
        SetPgr(30)


        z1 = 0
        ' Spreads 65 progress points over the types, e.g. 5 types gives 13 each, reaching 95 after
        ' the last. With no rows this divides by zero as a Double, but the loop below then never
        ' runs.
        z2 = 65 / ds.Tables("tblTypeOutlay").Rows.Count

        trv1.Hide()
        For Each dr In ds.Tables("tblTypeOutlay").Rows
            z1 += 1
            SetPgr(30 + CInt(z1 * z2))

            tNode = New TreeNode(dr!fldNameTypeOutlay)
            ' Icons are keyed by type code, so each type's image bytes are decoded into the
            ' ImageList only once.
            If iml1.Images.Item(dr!fldKodTypeOutlay) Is Nothing Then
                iml1.Images.Add(dr!fldKodTypeOutlay, Image.FromStream(New MemoryStream(CType(dr!fldIcoTypeOutlay, Byte()))))
            End If
            ' Roots carry the type code in Tag; their children reuse the parent type's icon key
            ' but carry the model code in Tag.
            tNode.SelectedImageKey = CStr(dr!fldKodTypeOutlay)
            tNode.ImageKey = CStr(dr!fldKodTypeOutlay)
            tNode.Tag = dr!fldKodTypeOutlay

            f1 = "fldKodTypeOutlay = '" + dr!fldKodTypeOutlay + "'"
            s_sort = "fldNameModelOutlay"
            ' Picks this type's models from the already filled table, sorted by model name,
            ' instead of running another query.
            drr = ds.Tables("tblModelOutlay").Select(f1, s_sort, DataViewRowState.CurrentRows)
            For Each dr1 In drr
                tNode1 = New TreeNode(dr1!fldNameModelOutlay)
                tNode1.SelectedImageKey = CStr(dr!fldKodTypeOutlay)
                tNode1.ImageKey = CStr(dr!fldKodTypeOutlay)
                tNode1.Tag = dr1!fldKodModelOutlay
                tNode.Nodes.Add(tNode1)
            Next

            trv1.Nodes.Add(tNode)
        Next


        ' With only one type the whole tree is expanded, so its models show at once.
        If trv1.Nodes.Count = 1 Then
            trv1.CollapseAll()
            trv1.ExpandAll()
        End If
        trv1.Show()

        SetPgr(100)
        ' Emptying ds after the tree is built leaves the nodes as the only copy of the results.
        ds.Clear()
        ClearPgr()
    End Sub

    ''' <summary>
    ''' Releases the tree, icon list and dataset under a wait cursor while the form closes.
    ''' </summary>
    Private Sub frmShow_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Cursor = Cursors.WaitCursor
        trv1.Dispose()
        iml1.Dispose()
        ds.Dispose()
        Cursor = Cursors.Default
    End Sub

    Private Sub frmShow_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Call seek_InTrv(TextBoxName, trv1, CheckBox1)
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.trv1.Hide()
        Me.trv1.ExpandAll()
        Me.trv1.Show()
    End Sub
    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.trv1.Hide()
        refrTrv()
        Me.trv1.Show()

    End Sub
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.trv1.CollapseAll()
    End Sub
    ''' <summary>
    ''' get_Out fills s1 from the tree; the query then joins the model table so s1 can filter on it,
    ''' and asks only for the first match to test whether anything exists.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim s1 As String = ""
        get_Out(trv1, s1)

        Try
            ' Clears the rows left by any earlier press; on the first press the table is missing
            ' and the exception is ignored.
            ds.Tables("tblTypeOutlay").Rows.Clear()
        Catch ex As Exception
        End Try


        Dim s As String = ""
        If strKodArrivalOutlayF = "xxx" Then
            s = " AND tblMotionOutlay.fldKodDevice='" & SqlStr(strKodDeviceF) & "' AND tblMotionOutlay.fldKodPlace='" & SqlStr(strKodPlaceF) & "' AND tblMotionOutlay.fldKodPeople='" & SqlStr(strKodPeopleF) & "' AND tblMotionOutlay.fldKodDepot='" & SqlStr(strKodDepotF) & "' "
        Else
            s = " AND tblMotionOutlay.fldKodArrivalOutlay='" & SqlStr(strKodArrivalOutlayF) & "' "
        End If
        da1.SelectCommand.CommandText = "SELECT top 1 tblTypeOutlay.fldKodTypeOutlay, tblTypeOutlay.fldNameTypeOutlay FROM tblMotionOutlay, tblArrivalOutlay, tblTypeOutlay, tblModelOutlay where tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay and tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay and tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay and tblMotionOutlay.fldDateMotion >= ?  and tblMotionOutlay.fldDateMotion <= ? " & s & s1
        If D1.Checked Then
            da1.SelectCommand.Parameters("fldDateMotion").Value = CDate(D1.Value.ToShortDateString)
        Else
            da1.SelectCommand.Parameters("fldDateMotion").Value = d_Def
        End If
        da1.SelectCommand.Parameters("fldDateMotion1").Value = CDate(D2.Value.ToShortDateString)

        da1.Fill(ds, "tblTypeOutlay")

        ' On success, the codes, the extra filter s_where and the period strings go into globals
        ' before frmShowOutlay is opened. d_x1 is an empty string when there is no start date.
        If ds.Tables("tblTypeOutlay").Rows.Count > 0 Then

            strKodDepot = strKodDepotF
            strKodPlace = strKodPlaceF
            strKodPeople = strKodPeopleF
            strKodDevice = strKodDeviceF
            strKodArrivalOutlay = strKodArrivalOutlayF
            s_where = s1
            If D1.Checked Then
                d_x1 = D1.Value.ToShortDateString
            Else
                d_x1 = ""
            End If
            d_x2 = D2.Value.ToShortDateString

            Using Form As New frmShowOutlay
                Form.ShowDialog(Me)
            End Using

        Else
            ' Me.s1 is needed because the local s1 filter hides the message field of the same
            ' name.
            MsgShow(Me, Me.s1, 0, s2)

        End If

    End Sub
    Private Sub TextBoxName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxName.KeyDown
        Select Case e.KeyCode
            ' Enter in the name box runs the same tree search as Button6.
            Case Keys.Enter
                Call seek_InTrv(TextBoxName, trv1, CheckBox1)

        End Select
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Call refrTrv()
    End Sub
End Class
