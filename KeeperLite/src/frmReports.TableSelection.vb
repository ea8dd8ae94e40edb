' Builds the report wizard's table and field selection from the database schema. fill_TableInfo
' fills the shared Arr_TableInfo array, and init_comp loads the main-table combo from it. Choosing
' a main table runs reload_cmb, which rebuilds trv1 (linked tables, each with its fields) and trv2
' (the main table's fields) and clears the dialog (TD), sort (TS) and group (TG) trees.
' Button1_Click then turns the checked nodes into SQL fragments and dialog rows before calling
' ok(). Every step reads the same layout: three rows per table, walked in steps of 3 until column
' 0 is empty.
Option Explicit On 

Imports System.Data.OleDb
Imports System.Runtime.InteropServices.Marshal

Partial Public Class frmReports
    Inherits Parent

#Region " lang "
#End Region
#Region " dis "
#End Region
    Private Sub init_comp()
        ' Lang "2" swaps in English captions and sets the s1–s27 message strings that the handlers
        ' below use in their MsgBox calls.
        If Lang = "2" Then
            Me.Text = "Wizard of reports"
            ToolTip1.ToolTipTitle = "Purpose of the button"
            ToolTip1.SetToolTip(Button13, "Help")
            ToolTip1.SetToolTip(Button9, "To open template")
            ToolTip1.SetToolTip(Button1, "Viewing of template")
            ToolTip1.SetToolTip(Button8, "To save template")
            ToolTip1.SetToolTip(Button2, "To move down")
            ToolTip1.SetToolTip(Button3, "To move up")
            ToolTip1.SetToolTip(Button10, "Delete")
            ToolTip1.SetToolTip(Button5, "To move down")
            ToolTip1.SetToolTip(Button4, "To move up")
            ToolTip1.SetToolTip(Button11, "Delete")
            ToolTip1.SetToolTip(Button7, "To move down")
            ToolTip1.SetToolTip(Button6, "To move up")
            ToolTip1.SetToolTip(Button12, "Delete")
            ToolTip1.SetToolTip(Button14, "Edit template")
#Region " lang "
            s1 = "You wish to replace the main table, lists will be overloaded!"
            s2 = "Are you sure, what it needs to be executed?"
            s3 = "Attention ..."
            s4 = "You have not chosen a field"
            s5 = "It field is already chosen."
            s6 = "You have not chosen a field in tables."
            s7 = "You have not set name of file for saving of template."
            s11 = "A file, with a name - "
            s12 = " already exists. You wish it to change?"
            s13 = "You wish to save the user template?"
            s14 = "Enter new name of a file and again execute operation of saving of template."
            s15 = "An incorrect name of a file."
            s16 = "Excel is not found."
            s17 = "At filling fields there was a mistake."
            s18 = "Template "
            s19 = " is not found."
            s20 = "Specify a way to a folder with files of the user templates."
            s21 = "The field will be deleted. Are you sure?"
            s22 = "Plural choice"
            s23 = "Usual choice"
            s24 = "As textbox"
            s25 = "As list"
            s26 = "Header"
            s27 = "Field"
#End Region
            Label6.Text = "Name of file of template"
            Label2.Text = "Choose the additional, linked tables and fields"
            Label1.Text = "Choose the table for selection of rows"
            Label7.Text = "Choose fields"
            Label3.Text = "Fields for choice in dialog"
            Label4.Text = "Sorting on fields"
            Label5.Text = "Grouping on fields"
            Label10.Text = "Working area"
            Label11.Text = "Headers"

            MenuItem24.Text = "To add tables"
            MenuItem1.Text = "Choice in dialog"
            MenuItem3.Text = "Formula"
            MenuItem9.Text = "No formula"
            MenuItem10.Text = "Sorting"
            MenuItem11.Text = "Grouping"
            MenuItem22.Text = "Field"
            MenuItem21.Text = "Plural choice"
            MenuItem25.Text = "As list"
            MenuItem2.Text = "Choice in dialog"
            MenuItem12.Text = "Formula"
            MenuItem18.Text = "No formula"
            MenuItem19.Text = "Sorting"
            MenuItem20.Text = "Grouping"
            MenuItem23.Text = "Field"
        End If

        ' The schema is read only while the first table slot is empty, so a filled array is reused
        ' when the form opens again.
        If Arr_TableInfo(0, 0) = "" Then fill_TableInfo()
        ' Image order matters: index 0 marks table nodes, 1 marks field nodes and 2 marks fields
        ' chosen for the dialog, as add_t, fill_trv2 and sele set them.
        iml1 = New ImageList
        iml1.Images.Add(pct1.Image)
        iml1.Images.Add(pct2.Image)
        iml1.Images.Add(pct3.Image)

        trv1.ImageList = iml1
        trv2.ImageList = iml1

        cmbMainTable.Items.Clear()
        ' Each combo item is caption, s_Add, then table name; reload_cmb and the change handler
        ' take the text after s_Add to find the table again.
        i = 0
        Do While Arr_TableInfo(i, 0) <> ""
            cmbMainTable.Items.Add(Arr_TableInfo(i + 1, 0) & s_Add & Arr_TableInfo(i, 0))
            i += 3
        Loop
        If cmbMainTable.Items.Count > 0 Then
            cmbMainTable.Enabled = True
            cmbMainTable.SelectedIndex = 0
        End If
        Job1.Text = 20
        job2.Text = 10
        Head1.Text = 10
        Head2.Text = 5
    End Sub

    ''' <summary>
    ''' Заполняет Arr_TableInfo по структуре базы (GetSchema): по три строки на таблицу - имена
    ''' (таблица в столбце 0, первичный ключ в столбце 1, остальные поля по порядку), подписи
    ''' (подписей в базе нет: имя без приставки tbl/fld, чтобы строка подписей шаблона не совпала
    ''' со строкой имён полей) и вид поля для диалога: "" текст, "1" дата, "2" число, "3" да/нет.
    ''' Таблицы, не поместившиеся в массив, не попадают в мастер.
    ''' </summary>
    Friend Shared Sub fill_TableInfo()
        ' Clearing first leaves every unused slot empty, which is the end marker the row and
        ' column loops rely on.
        System.Array.Clear(Arr_TableInfo, 0, Arr_TableInfo.Length)
        ' For any other TypeOfVersion the array stays cleared, so the combo gets no items and
        ' stays as it was.
        If TypeOfVersion <> "0" Then Exit Sub
        Dim dtC, dtI As DataTable
        Using con As New OleDbConnection(S_Con)
            con.Open()
            dtC = con.GetSchema("Columns")
            dtI = con.GetSchema("Indexes")
        End Using
        Dim r As Integer = -3, c As Integer = 0
        ' ToTable(True, ...) yields each table name once, though the Columns schema has one row
        ' per column.
        For Each t As DataRow In dtC.DefaultView.ToTable(True, "TABLE_NAME").Rows
            Dim tn As String = CStr(t(0))
            ' The check keeps one empty row after the last block as the terminator. With UBound 8:
            ' the first table gets r=0 (0 is within range), the second r=3 (0+6=6 ≤ 8), and the
            ' third stops (3+6=9 > 8), so row 6 stays empty.
            If r + 6 > UBound(Arr_TableInfo, 1) Then Exit For
            r += 3 : c = 1
            ' The lookahead removes "tbl" only when more text follows, so a table named exactly
            ' "tbl" keeps its caption.
            Arr_TableInfo(r, 0) = tn : Arr_TableInfo(r + 1, 0) = System.Text.RegularExpressions.Regex.Replace(tn, "^tbl(?=.)", "")
            Dim pk As String = ""
            ' If the key spans several columns, the last one read wins. With no key, pk stays ""
            ' and no column matches it, so ordinal order is kept.
            For Each x As DataRow In dtI.Select("TABLE_NAME='" & tn & "' AND PRIMARY_KEY=True")
                pk = CStr(x("COLUMN_NAME"))
            Next
            ' Первичный ключ идёт первым, остальные поля - по порядку.
            Dim cols As New List(Of DataRow)
            For Each x As DataRow In dtC.Select("TABLE_NAME='" & tn & "'", "ORDINAL_POSITION")
                If CStr(x("COLUMN_NAME")) = pk Then cols.Insert(0, x) Else cols.Add(x)
            Next
            For Each x As DataRow In cols
                ' Stopping before the last column leaves it empty, so loops that read a row until
                ' "" end inside the array.
                If c >= UBound(Arr_TableInfo, 2) Then Exit For
                Arr_TableInfo(r, c) = CStr(x("COLUMN_NAME")) : Arr_TableInfo(r + 1, c) = System.Text.RegularExpressions.Regex.Replace(Arr_TableInfo(r, c), "^fld(?=.)", "")
                ' Any other DATA_TYPE leaves the kind slot empty, which counts as text.
                Select Case CInt(x("DATA_TYPE"))
                    Case 7 : Arr_TableInfo(r + 2, c) = "1"
                    Case 2, 3, 4, 5, 6, 131 : Arr_TableInfo(r + 2, c) = "2"
                    Case 11 : Arr_TableInfo(r + 2, c) = "3"
                End Select
                c += 1
            Next
        Next
    End Sub

    Private Sub cmbMainTable_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMainTable.SelectedValueChanged
        Dim s As Object
        Dim str1 As String
        ' start1 is set just before code resets SelectedIndex, so the event that reset raises only
        ' clears the flag and does nothing else.
        If Not start1 Then
            ' Start is still False for the selection made in init_comp, so the first table loads
            ' without asking.
            If Start Then
                ' OpenXlt being set skips the reload, so the trees built for an opened template
                ' are kept.
                If Not OpenXlt Then
                    If MsgBox(s1 & Chr(13) & s2, MsgBoxStyle.Question + MsgBoxStyle.OkCancel, s3) = MsgBoxResult.Ok Then
                        reload_cmb()
                    Else
                        ' On Cancel, the item whose table name equals row kodM is found and
                        ' reselected, which puts back the previous main table.
                        Dim KT As Integer = 0
                        str1 = ""
                        For Each s In cmbMainTable.Items
                            str1 = s
                            str1 = str1.Substring(str1.IndexOf(s_Add) + s_Add.Length).Trim
                            If str1 = Arr_TableInfo(kodM, 0) Then
                                start1 = True
                                cmbMainTable.SelectedIndex = KT
                                Exit For
                            End If
                            KT += 1
                        Next
                    End If
                End If
            Else
                reload_cmb()
            End If
        Else
            start1 = False
        End If
        ' Every call leaves Start True, so later changes made by the user ask for confirmation.
        Start = True
    End Sub

    Private Sub reload_cmb()
        i = 0
        ' If no row matches, kodM becomes -1.
        Dim KodTable As Integer = -1
        Dim str1 As String = cmbMainTable.Items(cmbMainTable.SelectedIndex)
        str1 = str1.Substring(str1.IndexOf(s_Add) + s_Add.Length).Trim
        Do While Arr_TableInfo(i, 0) <> ""
            If Arr_TableInfo(i, 0) = str1 Then
                KodTable = i
                Exit Do
            End If
            i += 3
        Loop
        kodM = KodTable

        ' The trees stay hidden while they are cleared and refilled, and are shown again once
        ' filled.
        trv1.Hide()
        trv2.Hide()
        TD.Hide()
        TS.Hide()
        TG.Hide()

        trv1.Nodes.Clear()
        fill_trv(Nothing, KodTable)
        trv2.Nodes.Clear()
        fill_trv2(Nothing, KodTable)
        TD.Nodes.Clear()
        TS.Nodes.Clear()
        TG.Nodes.Clear()
        ' With a single root, the expand then collapse runs before the tree is shown again.
        If trv1.Nodes.Count = 1 Then
            trv1.ExpandAll()
            trv1.CollapseAll()
        End If
        trv1.Show()
        TD.Show()
        TS.Show()
        TG.Show()
        ' The field nodes have no children, so a temporary "-" child gives the first node
        ' something to expand and collapse. Removing it afterwards leaves the node list as
        ' fill_trv2 built it.
        If trv2.Nodes.Count = 1 Then
            Dim tt As New TreeNode("-")
            trv2.Nodes.Item(0).Nodes.Add(tt)
            trv2.ExpandAll()
            trv2.CollapseAll()
            tt.Remove()
        End If
        trv2.Show()
    End Sub

    ''' <summary>
    ''' Adds one node per field of the table at row MT, from column 1 (the key) onward. KodField
    ''' holds the column index and Tag holds the table row; Button1_Click and fill_sq use both to
    ''' find the names in Arr_TableInfo again.
    ''' </summary>
    Private Sub fill_trv2(ByRef t As TNode, ByVal MT As Integer)
        Dim j As Integer
        j = 1
        Do While Arr_TableInfo(MT, j) <> ""
            Dim t1 As New TNode
            t1.Text = Arr_TableInfo(MT, j) & " - " & Arr_TableInfo(MT + 1, j)
            t1.ImageIndex = 1
            t1.SelectedImageIndex = 1
            t1.KodField = j
            t1.Tag = MT
            If t Is Nothing Then
                trv2.Nodes.Add(t1)
            Else
                t.Nodes.Add(t1)
            End If
            j += 1
        Loop
    End Sub

    ''' <summary>
    ''' A table is linked when its key (column 1) equals one of the main table's non-key fields, or
    ''' when the main table's key appears among its non-key fields. Matching is by field name only,
    ''' and the linked flag keeps a table from being added twice.
    ''' </summary>
    Private Sub fill_trv(ByRef t As TNode, ByVal KodMainTableX As Integer)
        Dim i, j As Integer
        Dim linked As Boolean

        i = 0
        Do While Arr_TableInfo(i, 0) <> ""
            If i <> KodMainTableX Then
                linked = False
                j = 2
                Do While Arr_TableInfo(KodMainTableX, j) <> ""
                    If Arr_TableInfo(i, 1) = Arr_TableInfo(KodMainTableX, j) Then
                        add_t(t, i, KodMainTableX)
                        linked = True
                        Exit Do
                    End If
                    j += 1
                Loop
                j = 2
                Do While Not linked AndAlso Arr_TableInfo(i, j) <> ""
                    If Arr_TableInfo(i, j) = Arr_TableInfo(KodMainTableX, 1) Then
                        add_t(t, i, KodMainTableX)
                        Exit Do
                    End If
                    j += 1
                Loop
            End If
            i += 3
        Loop
    End Sub

    ''' <summary>
    ''' Table nodes get Tag = table row but no KodField. sele and sele1 use the empty KodField to
    ''' refuse table nodes with message s4.
    ''' </summary>
    Private Sub add_t(ByRef t As TNode, ByVal i As Integer, ByVal kT As Integer)
        Dim t1 As New TNode
        t1.Text = Arr_TableInfo(i + 1, 0) & s_Add & Arr_TableInfo(i, 0)
        t1.ImageIndex = 0
        t1.SelectedImageIndex = 0
        t1.Tag = i
        If t Is Nothing Then
            trv1.Nodes.Add(t1)
        Else
            t.Nodes.Add(t1)
        End If
        ' The table's fields become its children, so a linked table can be expanded to pick
        ' fields.
        fill_trv2(t1, i)
        If Not t1.Parent Is Nothing Then
            If Not t1.Parent.Parent Is Nothing Then
                If Not t1.Parent.Parent.Parent Is Nothing Then
                    If Not t1.Parent.Parent.Parent.Parent Is Nothing Then
                        If Not t1.Parent.Parent.Parent.Parent.Parent Is Nothing Then
                            Exit Sub
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lists in lsv1 the tables whose key appears among row KT's non-key fields. It then makes two
    ''' passes that add tables reached from the ones already listed.
    ''' </summary>
    Private Sub tmp()
        Dim item1 As ListViewItem
        Dim KT As Integer
        Dim item2 As ListViewItem = Nothing
        i = 0
        Do While Arr_TableInfo(i, 0) <> ""
            If i <> KT Then
                j = 2
                Do While Arr_TableInfo(KT, j) <> ""
                    If Arr_TableInfo(i, 1) = Arr_TableInfo(KT, j) Then
                        item1 = New ListViewItem(Arr_TableInfo(i + 1, 0) & s_Add & Arr_TableInfo(i, 0), 0)
                        item1.Tag = i
                        lsv1.Items.Add(item1)
                        Exit Do
                    End If
                    j += 1
                Loop
            End If
            i += 3
        Loop
        For t = 0 To 1
            k = 0
            ' n is fixed when each pass starts, so tables added during a pass are examined only in
            ' the next pass.
            n = lsv1.Items.Count - 1
            For k = 0 To n
                i = 0
                m = lsv1.Items(k).Tag
                Do While Arr_TableInfo(i, 0) <> ""
                    If i <> m Then
                        j = 2
                        Do While Arr_TableInfo(m, j) <> ""
                            If Arr_TableInfo(i, 1) = Arr_TableInfo(m, j) Then
                                For Each item2 In lsv1.Items
                                    If item2.Tag = i Then
                                        Exit For
                                    End If
                                Next
                                ' If no item matched, item2 is left on the last listed item, so
                                ' this test also checks that one. A table already listed is not
                                ' added again.
                                If item2.Tag = i Then
                                    Exit Do
                                End If
                                item1 = New ListViewItem(Arr_TableInfo(i + 1, 0) & s_Add & Arr_TableInfo(i, 0), 0)
                                item1.Tag = i
                                lsv1.Items.Add(item1)
                                Exit Do
                            End If
                            j += 1
                        Loop
                    End If
                    i += 3
                Loop
            Next
        Next
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        If Not (trv1.SelectedNode Is Nothing) Then
            sele1(trv1.SelectedNode, TD)
        End If
    End Sub

    Private Sub sele(ByRef tt As TNode)
        ' Only field nodes carry a KodField. The toggle switches the Dialog flag and the icon
        ' between 2 (in dialog) and 1 (plain field).
        If tt.KodField <> "" Then
            If Not tt.Dialog Then
                tt.Dialog = True
                tt.ImageIndex = 2
                tt.SelectedImageIndex = 2
            Else
                tt.Dialog = False
                tt.ImageIndex = 1
                tt.SelectedImageIndex = 1
            End If
        Else
            MsgBox(s4, MsgBoxStyle.Exclamation, s3)
        End If
    End Sub

    Private Sub sele1(ByRef tt As TNode, ByRef TD As TreeView)
        Dim fl As Boolean
        Dim t As TNode
        Dim t1 As TreeNode
        fl = False
        ' A copy is keyed by table name, "_", then node text. A field already in TD is refused
        ' with s5, and a table node is refused with s4.
        If tt.KodField <> "" Then
            For Each t In TD.Nodes
                If Arr_TableInfo(tt.Tag, 0) & "_" & tt.Text = t.Text Then
                    fl = True
                    Exit For
                End If
            Next
            If Not fl Then
                ' The clone keeps the source node's Tag, so the prefix and later lookups use the
                ' same table row.
                t = tt.Clone
                t.Text = Arr_TableInfo(t.Tag, 0) & "_" & t.Text
                t.KodField = tt.KodField
                TD.Nodes.Add(t)
                ' Only the first node added gets the temporary-child expand and collapse, in the
                ' same way as trv2 in reload_cmb.
                If TD.Nodes.Count = 1 Then
                    TD.Hide()
                    t1 = New TreeNode("-")
                    TD.Nodes(0).Nodes.Add(t1)
                    TD.ExpandAll()
                    TD.CollapseAll()
                    t1.Remove()
                    TD.Show()
                End If
            Else
                MsgBox(s5, MsgBoxStyle.Exclamation, s3)
            End If
        Else
            MsgBox(s4, MsgBoxStyle.Exclamation, s3)
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        SQFrom = ""
        SQInner = ""
        SQFields = ""
        SQOrder = ""
        SQGroup = ""
        CountInner = 0
        ' Both trees are passed in turn with the main table row kodM. The join and field strings
        ' build up across the two calls.
        fill_Inner(Nothing, SQInner, SQFields, kodM, trv1, SQFrom)
        fill_Inner(Nothing, SQInner, SQFields, kodM, trv2, SQFrom)
        fill_sq(TS, SQOrder)
        fill_sq(TG, SQGroup)

        Dim tmp(300, 4) As String
        Dim N1 As Integer

        Dim t As TNode
        N1 = 0
        ' Only checked TD nodes become dialog rows. Column 0 holds the table row, 1 the field
        ' column, and 3 the mode: 1 plain, 2 multiple choice, 3 list.
        For Each t In TD.Nodes
            If t.Checked Then
                tmp(N1, 0) = t.Tag
                tmp(N1, 1) = t.KodField
                If t.MultiSelect Or t.VList Then
                    If t.MultiSelect Then tmp(N1, 3) = 2
                    ' When both flags are set, the list mode (3) is written last and wins.
                    If t.VList Then tmp(N1, 3) = 3
                Else
                    tmp(N1, 3) = 1
                End If
                N1 += 1
            End If
        Next
        ' Arr_Dialog is replaced even when the check below stops the run.
        Arr_Dialog = tmp
        ' With no fields picked in either tree there is nothing to query, so the message shows and
        ' ok() is not called.
        If SQFields = "" Then
            MsgBox(s6, MsgBoxStyle.Exclamation, s3)
            Exit Sub
        End If
        ok()
    End Sub

    Private Sub fill_sq(ByRef tv As TreeView, ByRef s As String)
        Dim t As TNode
        For Each t In tv.Nodes
            If t.Checked Then
                ' Checked nodes are joined in tree order from raw table and field names, not
                ' captions. Two checked nodes give " A.x, B.y": a leading space, then ", " between
                ' entries.
                s += IIf(s.Length = 0, " ", ", ") & Arr_TableInfo(t.Tag, 0) & "." & Arr_TableInfo(t.Tag, t.KodField)
            End If
        Next
    End Sub

End Class
