' Builds a query-by-form dialog and runs the resulting query. For each field listed in Arr_Dialog,
' it adds a row of input controls to the form, choosing the kind of row from the field's type code
' in Arr_TableInfo. On btnNext, every control's Tag ("prefix-table-field") is parsed, and
' fill_Dialog writes the entered value back into the working array Arr_Dialog1, which is first
' restored from the untouched copy Arr_Dialog2. later() then walks Arr_Dialog1 and appends one
' WHERE condition per ticked field, records a "&D_" key/value pair per condition in Arr_Z2, fills
' a DataSet and hands it to an export form or a results form. The nested classes each add one
' labelled row of controls directly to the form passed to them.
Imports System.Data.OleDb
Imports KeeperLite.Module_Main
Public Class frmSeleDialog

    Public lSize As Integer = 30
    ''' <summary>
    ''' Copies of the module's query pieces: select list, FROM text, extra WHERE text, ORDER BY and
    ''' GROUP BY. init_comp takes them once, and later() joins them around the generated conditions.
    ''' </summary>
    Dim SQInner, SQFields, SQOrder, SQGroup, SQFrom As String
    'массив с полями
    Dim Arr_Dialog1(300, 4), Arr_Dialog2(300, 4), Arr_Zag1(300, 4) As String
    Dim CountInner, kodM, CountControl As Integer
    ''' <summary>
    ''' Upper bound of the Arr_Z1/Arr_Z2 rows. The nested row classes also reuse it as the pixel
    ''' width of combo, text and tree controls.
    ''' </summary>
    Private Const m_Arr_z1 = 300
    ''' <summary>
    ''' In Arr_Z2, column 0 gets a key "&amp;D_table_field" (with "1"/"2" appended for range ends)
    ''' and column 2 gets the entered value. Column 1 is never written in this form.
    ''' </summary>
    Dim Arr_Z1(300, 2), Arr_Z2(300, 2) As String
    ''' <summary>
    ''' These captions are Shared, so the nested label_text can read them without a form instance.
    ''' Once Lang "2" has switched them to English, they stay English for later instances too.
    ''' </summary>
    Public Shared s1 As String = "Точн"
    Public Shared s2 As String = "Перв"
    Dim s3 As String = "Нажмите кнопку - Далее для продолжения."
    Dim s4 As String = "Внимание ..."
    Dim s5 As String = "При выполнении запроса произошла ошибка."
    Dim s6 As String = "Запрос составлен не верно."
    Dim s7 As String = "По Вашему запросу данные не найдены."

    Public Sub New()
        InitializeComponent()
        ' Must run after InitializeComponent, because it touches ToolTip1, btnNext, p2 and p3,
        ' which the designer code creates.
        init_comp()
    End Sub

    Private Sub init_comp()
        ' Lang "2" replaces the Russian defaults with English captions and messages. Any other
        ' value keeps the defaults.
        If Lang = "2" Then
            s1 = "Exact" : s2 = "First"
            s3 = "Press the button - Next for continuation."
            s4 = "Attention ..."
            s5 = "At execution of query there was a mistake."
            s6 = "The query is made not correctly."
            s7 = "By your query data are not found."
            Me.Text = "Set values of fields interesting you"
            ToolTip1.ToolTipTitle = "Purpose of the button"
            ToolTip1.SetToolTip(btnNext, "Next >>")
        End If

        SQFrom = PSQFrom
        SQInner = PSQInner
        SQFields = PSQFields
        SQOrder = PSQOrder
        SQGroup = PSQGroup

        ' Array.Copy treats 2-D arrays as flat row-major storage. Copying 1200 elements therefore
        ' fills rows 0-239 (five columns each) of both working arrays, which start out identical.
        System.Array.Copy(Arr_Dialog, Arr_Dialog1, 1200)
        System.Array.Copy(Arr_Dialog, Arr_Dialog2, 1200)
        Arr_Zag1 = Arr_Zag
        CountInner = PCountInner
        kodM = PKodM

        Dim lbl_Check1 As label_Check
        Dim lbl_Cmb1 As label_cmb
        Dim lbl_Text1 As label_text
        Dim lbl_Int1 As label_int
        Dim lbl_Tree1 As label_tree
        Dim sLabel As String
        Dim sParts() As String
        Dim tbx1_tbn2_lbl As tbx_tbn_label
        Dim val1, val2 As Integer

        ' val1 is the fixed left margin of every row. val2 is the running top of the next row,
        ' starting at 20.
        Dim ii As Integer = 0
        val2 = 20
        val1 = 30
        CountControl = 0
        While Arr_Dialog1(ii, 0) <> ""
            ' Row KT of Arr_TableInfo supplies field names, row KT+1 supplies captions (column 0
            ' being the table's caption). The label reads "TableCaption: FieldName -
            ' FieldCaption". The row classes split it at the first hyphen, so a hyphen in the
            ' caption or field name moves that split.
            sParts = New String() _
            {Arr_TableInfo(Arr_Dialog1(ii, 0) + 1, 0), ": ", Arr_TableInfo(Arr_Dialog1(ii, 0), Arr_Dialog1(ii, 1)), " - ", Arr_TableInfo(Arr_Dialog1(ii, 0) + 1, Arr_Dialog1(ii, 1))}
            sLabel = String.Concat(sParts)

            ' Type code from row KT+2. An empty code means a value field whose control kind comes
            ' from column 3: "1" combo, "2" tree, anything else text box. "1" is a date range, "2"
            ' a numeric range and "3" a yes/no checkbox. Any other code adds no controls and no
            ' height, but is still counted in CountControl.
            Dim sw1 As String = Arr_TableInfo(Arr_Dialog1(ii, 0) + 2, Arr_Dialog1(ii, 1))
            If sw1 = "" Then
                If Arr_Dialog1(ii, 3) = "1" Then
                    lbl_Cmb1 = New label_cmb(val1, val2, Me, sLabel, Arr_Dialog1(ii, 0), Arr_Dialog1(ii, 1))
                    lbl_Cmb1.bt.Image = p2.Image
                    val2 = val2 + 30
                ElseIf Arr_Dialog1(ii, 3) = "2" Then
                    lbl_Tree1 = New label_tree(val1, val2, Me, sLabel, Arr_Dialog1(ii, 0), Arr_Dialog1(ii, 1))
                    ' Tree rows step 110 pixels because the TreeView is 100 high. All other rows
                    ' step 30.
                    val2 = val2 + 110
                Else
                    lbl_Text1 = New label_text(val1, val2, Me, sLabel, Arr_Dialog1(ii, 0), Arr_Dialog1(ii, 1))
                    val2 = val2 + 30
                End If
            ElseIf sw1 = "1" Then
                tbx1_tbn2_lbl = New tbx_tbn_label(val1, val2, Me, sLabel, Arr_Dialog1(ii, 0), Arr_Dialog1(ii, 1))
                tbx1_tbn2_lbl.bt.Image = p3.Image
                val2 = val2 + 30
            ElseIf sw1 = "2" Then
                lbl_Int1 = New label_int(val1, val2, Me, sLabel, Arr_Dialog1(ii, 0), Arr_Dialog1(ii, 1))
                val2 = val2 + 30
            ElseIf sw1 = "3" Then
                lbl_Check1 = New label_Check(val1, val2, Me, sLabel, Arr_Dialog1(ii, 0), Arr_Dialog1(ii, 1))
                val2 = val2 + 30
            End If
            ii = ii + 1
            CountControl = CountControl + 1
        End While

        ' Example: three text rows and one tree row give val2 = 20 + 3×30 + 110 = 220, so the form
        ' is 290 high and the button sits 40 pixels plus its own height above the bottom edge.
        Me.Height = val2 + 70

        btnNext.Location = New Point(btnNext.Location.X, Me.Height - btnNext.Size.Height - 40)

        ' Both assignments before Else belong to the Then branch. With no field rows, the caption
        ' becomes the "press Next" hint and ClearForm points at this form.
        If CountControl = 0 Then Me.Text = s3 : ClearForm = Me Else ClearForm = Nothing
    End Sub

    ''' <summary>
    ''' Reads every generated control back into Arr_Dialog1, then runs later() to build and execute
    ''' the query.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim skt, skf As Integer
        ' This local s1 hides the Shared caption s1 inside this method only.
        Dim pInd, s, s1 As String
        Dim con1 As Control
        s = "" : s1 = ""

        ' Restoring is required on every click. Earlier clicks overwrote columns 2-4, and later()
        ' eats tree values out of column 3. Without this copy, column 3 would no longer hold the
        ' kind code that the selection checkbox copies into column 2.
        System.Array.Copy(Arr_Dialog2, Arr_Dialog1, 1200)

        Dim ss, s11 As String
        ' Controls enumerates in the order the controls were added, and each row adds its cSele
        ' before its value control. The selection flag is therefore copied from column 3 before
        ' the entered value overwrites that column.
        For Each con1 In Me.Controls
            If con1.Tag Is Nothing Then ss = "" Else ss = con1.Tag.ToString
            s = con1.GetType.ToString()
            ' Types are matched by their runtime names. Nested classes show up as
            ' "KeeperLite.frmSeleDialog+Name", so renaming the namespace, the form or a nested
            ' class stops those branches from matching.
            If s = "System.Windows.Forms.CheckBox" Then
                ' The first Tag character is taken, so every CheckBox on the form needs a
                ' non-empty Tag. cToch and cPerv carry "0" and match neither branch.
                s11 = ss.Substring(0, 1)
                If s11 = "s" Then
                    ss = ss.Substring(2)
                    ' Example: Tag "s-3-5" leaves ss = "3-5", so skt = 3 and skf = 5.
                    skt = CInt(ss.Substring(0, ss.IndexOf("-")))
                    skf = CInt(ss.Substring(ss.IndexOf("-") + 1))
                    If CType(con1, CheckBox).Checked Then
                        ' The "1" only means ticked. fill_Dialog with Ind 2 stores column 3's
                        ' current content in column 2, while "" marks the field as not used.
                        fill_Dialog(skt, skf, "1", 2)
                    Else
                        fill_Dialog(skt, skf, "", 2)
                    End If

                ElseIf s11 = "p" Then
                    ss = ss.Substring(2)
                    skt = CInt(ss.Substring(0, ss.IndexOf("-")))
                    skf = CInt(ss.Substring(ss.IndexOf("-") + 1))
                    If CType(con1, CheckBox).Checked Then
                        ' Under TypeOfVersion "0", the flag is stored as True/False, otherwise as
                        ' 1/0. later() writes it into the SQL text as it stands.
                        fill_Dialog(skt, skf, IIf(TypeOfVersion = "0", "True", "1"), 3)
                    Else
                        fill_Dialog(skt, skf, IIf(TypeOfVersion = "0", "False", "0"), 3)
                    End If
                End If
            ElseIf s = "System.Windows.Forms.ComboBox" Then
                skt = CInt(ss.Substring(0, ss.IndexOf("-")))
                skf = CInt(ss.Substring(ss.IndexOf("-") + 1))
                fill_Dialog(skt, skf, CStr(CType(con1, ComboBox).SelectedItem), 3)
            ElseIf s = "KeeperLite.frmSeleDialog+TextBoxText" Then
                skt = CInt(ss.Substring(0, ss.IndexOf("-")))
                skf = CInt(ss.Substring(ss.IndexOf("-") + 1))
                ' ttt comes from the "Exact" box and ppp from the "First" box. Exact passes the
                ' text as typed. Otherwise, First gives "abc%" and neither gives "%abc%". All
                ' three forms go to a LIKE in later().
                If Not CType(con1, TextBoxText).ttt Then
                    If CType(con1, TextBoxText).ppp Then
                        fill_Dialog(skt, skf, CType(con1, TextBoxText).Text + "%", 3)
                    Else
                        fill_Dialog(skt, skf, "%" + CType(con1, TextBoxText).Text + "%", 3)
                    End If
                Else
                    fill_Dialog(skt, skf, CType(con1, TextBoxText).Text, 3)
                End If

            ElseIf s = "System.Windows.Forms.TreeView" Then
                skt = CInt(ss.Substring(0, ss.IndexOf("-")))
                skf = CInt(ss.Substring(ss.IndexOf("-") + 1))
                Dim tr As TreeView = CType(con1, TreeView)
                s1 = "" : Dim nd As TreeNode
                ' Only top-level ticked nodes are read, joined by "&&&" (for example "A&&&B").
                ' With nothing ticked, the result is "", which later() skips.
                For Each nd In tr.Nodes
                    If nd.Checked Then
                        s1 = s1 + IIf(Not s1.Trim = "", "&&&", "") + nd.Text.Trim()
                    End If
                Next
                fill_Dialog(skt, skf, s1, 3)
            ElseIf s = "KeeperLite.frmSeleDialog+TextBoxInt" Then
                ' The prefix picks the target column: "1-" writes the range start to column 3,
                ' "2-" writes the range end to column 4.
                pInd = ss.Substring(0, 1)
                If pInd = "1" Then
                    ss = ss.Substring(2)
                    skt = CInt(ss.Substring(0, ss.IndexOf("-")))
                    skf = CInt(ss.Substring(ss.IndexOf("-") + 1))
                    fill_Dialog(skt, skf, CType(con1, TextBox).Text, 3)

                ElseIf pInd = "2" Then
                    ss = ss.Substring(2)
                    skt = CInt(ss.Substring(0, ss.IndexOf("-")))
                    skf = CInt(ss.Substring(ss.IndexOf("-") + 1))
                    fill_Dialog(skt, skf, CType(con1, TextBox).Text, 4)
                End If
            ElseIf s = "KeeperLite.frmSeleDialog+TextBoxDate" Then
                pInd = ss.Substring(0, 1)
                If pInd = "1" Then
                    ss = ss.Substring(2)
                    skt = CInt(ss.Substring(0, ss.IndexOf("-")))
                    skf = CInt(ss.Substring(ss.IndexOf("-") + 1))
                    ' An unticked start picker falls back to d_Def. Both dates are stored via
                    ' ToShortDateString and later converted back with CType to Date, so the
                    ' current culture governs both directions.
                    fill_Dialog(skt, skf, CType(IIf(CType(con1, DateTimePicker).Checked, CType(con1, DateTimePicker).Value.ToShortDateString, d_Def.ToShortDateString), String), 3)
                ElseIf pInd = "2" Then
                    ss = ss.Substring(2)
                    skt = CInt(ss.Substring(0, ss.IndexOf("-")))
                    skf = CInt(ss.Substring(ss.IndexOf("-") + 1))
                    fill_Dialog(skt, skf, CType(con1, DateTimePicker).Value.ToShortDateString, 4)
                End If
            End If
        Next

        later()
    End Sub
    ''' <summary>
    ''' Scans for the first row whose table and field cells equal ktt/kff (the string cells are
    ''' compared as numbers) and writes CVal into column Ind. Ind 2 is special: "" clears the flag,
    ''' and any other value copies column 3 instead. If no row matches, nothing is written.
    ''' </summary>
    Private Sub fill_Dialog(ByVal ktt As Integer, ByVal kff As Integer, ByVal CVal As String, ByVal Ind As Integer)
        Dim i As Integer = 0
        While Arr_Dialog1(i, 0) <> ""
            If Arr_Dialog1(i, 0) = ktt And Arr_Dialog1(i, 1) = kff Then
                If Ind <> 2 Then
                    Arr_Dialog1(i, Ind) = CVal
                    Exit While
                Else
                    If CVal = "" Then Arr_Dialog1(i, Ind) = CVal Else Arr_Dialog1(i, Ind) = Arr_Dialog1(i, 3)
                    Exit While
                End If
            End If
            i = i + 1
        End While
    End Sub
    ''' <summary>
    ''' Turns the filled Arr_Dialog1 into one SELECT statement, collects Arr_Z2 key/value pairs for
    ''' each condition, runs the query, and routes a non-empty result to frmLine (export) or
    ''' frmShowSele.
    ''' </summary>
    Private Sub later()
        Dim con As OleDbConnection
        Dim da As OleDbDataAdapter = Nothing
        Dim ds As New DataSet
        ' Only TypeOfVersion "0" gets an adapter. Otherwise da stays Nothing and SqlParam writes
        ' quoted literals into the SQL instead of "?" markers.
        If TypeOfVersion = "0" Then
            con = New OleDbConnection(S_Con)
            da = New OleDbDataAdapter("", con)
        End If
        Dim sWhere, sStr, pInn As String : sWhere = ""
        Dim i, f, f1 As Integer
        i = 0 : f = 0 : f1 = 0

        pInn = ""

        ' This copies Arr_Z1's empty storage, so each click starts with a fresh header array.
        Arr_Z2 = CType(Arr_Z1.Clone(), String(,))
        While Arr_Dialog1(i, 0) <> ""
            ' An empty column 2 means the row's selection checkbox was unticked, so the field adds
            ' no condition.
            If Arr_Dialog1(i, 2) <> "" Then
                Select Case CType(Arr_TableInfo(Arr_Dialog1(i, 0) + 2, Arr_Dialog1(i, 1)), String)
                    Case ""
                        ' Column 2 holds the kind code copied from column 3: "1" (combo) gives an
                        ' equality, "2" (tree) an OR list, and any other non-empty value a LIKE.
                        If Arr_Dialog1(i, 2) = "1" Then
                            sWhere = sWhere + IIf(sWhere.Length = 0, " WHERE ", " AND ") + Arr_TableInfo(Arr_Dialog1(i, 0), 0) + "." + Arr_TableInfo(Arr_Dialog1(i, 0), Arr_Dialog1(i, 1)) + "=" + SqlParam(da, Arr_Dialog1(i, 3), OleDbType.VarWChar)
                            Arr_Z2(f, 0) = "&D_" + Arr_TableInfo(Arr_Dialog1(i, 0), 0) + "_" + Arr_TableInfo(Arr_Dialog1(i, 0), Arr_Dialog1(i, 1))
                            Arr_Z2(f, 2) = Arr_Dialog1(i, 3)
                            f = f + 1
                        ElseIf Arr_Dialog1(i, 2) = "2" Then
                            If Not Arr_Dialog1(i, 3).Trim = "" Then
                                ' Example: "A&&&B&&&C" makes pInn " T.F=? OR T.F=?" inside the
                                ' loop. The tail adds " OR T.F=?", and sWhere gets " WHERE ( " +
                                ' pInn + " ) ". Arr_Z2 ends with the value "A, B, C".
                                If Arr_Dialog1(i, 3).IndexOf("&&&") >= 0 Then
                                    pInn = "" : sWhere = sWhere + IIf(sWhere.Length = 0, " WHERE ( ", " AND  ( ") : f1 = 1
                                    While Arr_Dialog1(i, 3).IndexOf("&&&") >= 0
                                        pInn = pInn + IIf(Not pInn.Trim = "", " OR ", " ") + Arr_TableInfo(Arr_Dialog1(i, 0), 0) + "." + Arr_TableInfo(Arr_Dialog1(i, 0), Arr_Dialog1(i, 1)) + "=" + SqlParam(da, Arr_Dialog1(i, 3).Substring(0, Arr_Dialog1(i, 3).IndexOf("&&&")), OleDbType.VarWChar)
                                        Arr_Z2(f, 0) = "&D_" + Arr_TableInfo(Arr_Dialog1(i, 0), 0) + "_" + Arr_TableInfo(Arr_Dialog1(i, 0), Arr_Dialog1(i, 1))
                                        Arr_Z2(f, 2) = Arr_Z2(f, 2) + Arr_Dialog1(i, 3).Substring(0, Arr_Dialog1(i, 3).IndexOf("&&&")) + ", "
                                        ' Cuts the handled value off column 3, leaving only the
                                        ' last one for the tail below. btnNext_Click restores the
                                        ' column on the next click.
                                        Arr_Dialog1(i, 3) = Arr_Dialog1(i, 3).Substring(Arr_Dialog1(i, 3).IndexOf("&&&") + 3)
                                    End While
                                    pInn = pInn + " OR " + Arr_TableInfo(Arr_Dialog1(i, 0), 0) + "." + Arr_TableInfo(Arr_Dialog1(i, 0), Arr_Dialog1(i, 1)) + "=" + SqlParam(da, Arr_Dialog1(i, 3), OleDbType.VarWChar)
                                    sWhere = sWhere + pInn + " ) "
                                    Arr_Z2(f, 0) = "&D_" + Arr_TableInfo(Arr_Dialog1(i, 0), 0) + "_" + Arr_TableInfo(Arr_Dialog1(i, 0), Arr_Dialog1(i, 1))
                                    Arr_Z2(f, 2) = Arr_Z2(f, 2) + Arr_Dialog1(i, 3)
                                    f = f + 1
                                Else
                                    sWhere = sWhere + IIf(sWhere.Length = 0, " WHERE ", " AND ") + Arr_TableInfo(Arr_Dialog1(i, 0), 0) + "." + Arr_TableInfo(Arr_Dialog1(i, 0), Arr_Dialog1(i, 1)) + "=" + SqlParam(da, Arr_Dialog1(i, 3), OleDbType.VarWChar)
                                    Arr_Z2(f, 0) = "&D_" + Arr_TableInfo(Arr_Dialog1(i, 0), 0) + "_" + Arr_TableInfo(Arr_Dialog1(i, 0), Arr_Dialog1(i, 1))
                                    Arr_Z2(f, 2) = Arr_Dialog1(i, 3)
                                    f = f + 1
                                End If
                            End If
                        Else
                            ' Text fields use LIKE with whatever wildcards btnNext_Click added, so
                            ' an Exact entry has none and matches the whole value.
                            sWhere = sWhere + IIf(sWhere.Length = 0, " WHERE ", " AND ") + Arr_TableInfo(Arr_Dialog1(i, 0), 0) + "." + Arr_TableInfo(Arr_Dialog1(i, 0), Arr_Dialog1(i, 1)) + " LIKE " + SqlParam(da, Arr_Dialog1(i, 3), OleDbType.VarWChar)
                            Arr_Z2(f, 0) = "&D_" + Arr_TableInfo(Arr_Dialog1(i, 0), 0) + "_" + Arr_TableInfo(Arr_Dialog1(i, 0), Arr_Dialog1(i, 1))
                            Arr_Z2(f, 2) = Arr_Dialog1(i, 3)
                            f = f + 1
                        End If
                    Case "1"
                        ' The date condition and its two parameters are only added on the OleDb
                        ' path. Other versions still record the Arr_Z2 entries below. OleDb binds
                        ' "?" markers by position, so the names only need to differ from each
                        ' other.
                        If TypeOfVersion = "0" Then
                            sWhere = sWhere + IIf(sWhere.Length = 0, " WHERE ", " AND ") + Arr_TableInfo(Arr_Dialog1(i, 0), 0) + "." + Arr_TableInfo(Arr_Dialog1(i, 0), Arr_Dialog1(i, 1)) + " >=? AND " + Arr_TableInfo(Arr_Dialog1(i, 0), 0) + "." + Arr_TableInfo(Arr_Dialog1(i, 0), Arr_Dialog1(i, 1)) + " <=? "
                            da.SelectCommand.Parameters.Add(Arr_TableInfo(Arr_Dialog1(i, 0), Arr_Dialog1(i, 1)), OleDbType.DBDate)
                            da.SelectCommand.Parameters(Arr_TableInfo(Arr_Dialog1(i, 0), Arr_Dialog1(i, 1))).Value = CType(Arr_Dialog1(i, 3), Date)
                            da.SelectCommand.Parameters.Add(Arr_TableInfo(Arr_Dialog1(i, 0), Arr_Dialog1(i, 1)) + "1", OleDbType.DBDate)
                            da.SelectCommand.Parameters(Arr_TableInfo(Arr_Dialog1(i, 0), Arr_Dialog1(i, 1)) + "1").Value = CType(Arr_Dialog1(i, 4), Date)
                        End If
                        ' Range fields produce two Arr_Z2 rows: key suffix "1" holds the start
                        ' value and suffix "2" holds the end value.
                        Arr_Z2(f, 0) = "&D_" + Arr_TableInfo(Arr_Dialog1(i, 0), 0) + "_" + Arr_TableInfo(Arr_Dialog1(i, 0), Arr_Dialog1(i, 1)) + "1"
                        Arr_Z2(f, 2) = Arr_Dialog1(i, 3)
                        f = f + 1
                        Arr_Z2(f, 0) = "&D_" + Arr_TableInfo(Arr_Dialog1(i, 0), 0) + "_" + Arr_TableInfo(Arr_Dialog1(i, 0), Arr_Dialog1(i, 1)) + "2"
                        Arr_Z2(f, 2) = Arr_Dialog1(i, 4)
                        f = f + 1
                    Case "2"
                        ' Both SqlParam calls run left to right while the string is built, so the
                        ' parameters are added in the same order as their "?" markers.
                        sWhere = sWhere + IIf(sWhere.Length = 0, " WHERE ", " AND ") + Arr_TableInfo(Arr_Dialog1(i, 0), 0) + "." + Arr_TableInfo(Arr_Dialog1(i, 0), Arr_Dialog1(i, 1)) + ">=" + SqlParam(da, Arr_Dialog1(i, 3), OleDbType.Double) + " AND " + Arr_TableInfo(Arr_Dialog1(i, 0), 0) + "." + Arr_TableInfo(Arr_Dialog1(i, 0), Arr_Dialog1(i, 1)) + "<=" + SqlParam(da, Arr_Dialog1(i, 4), OleDbType.Double) + " "
                        Arr_Z2(f, 0) = "&D_" + Arr_TableInfo(Arr_Dialog1(i, 0), 0) + "_" + Arr_TableInfo(Arr_Dialog1(i, 0), Arr_Dialog1(i, 1)) + "1"
                        Arr_Z2(f, 2) = Arr_Dialog1(i, 3)
                        f = f + 1
                        Arr_Z2(f, 0) = "&D_" + Arr_TableInfo(Arr_Dialog1(i, 0), 0) + "_" + Arr_TableInfo(Arr_Dialog1(i, 0), Arr_Dialog1(i, 1)) + "2"
                        Arr_Z2(f, 2) = Arr_Dialog1(i, 4)
                        f = f + 1
                    Case "3"
                        ' The value is one of the fixed strings chosen in btnNext_Click
                        ' (True/False or 1/0) and goes into the SQL without quotes.
                        sWhere = sWhere + IIf(sWhere.Length = 0, " WHERE ", " AND ") + Arr_TableInfo(Arr_Dialog1(i, 0), 0) + "." + Arr_TableInfo(Arr_Dialog1(i, 0), Arr_Dialog1(i, 1)) + "=" + Arr_Dialog1(i, 3)
                        Arr_Z2(f, 0) = "&D_" + Arr_TableInfo(Arr_Dialog1(i, 0), 0) + "_" + Arr_TableInfo(Arr_Dialog1(i, 0), Arr_Dialog1(i, 1))
                        Arr_Z2(f, 2) = Arr_Dialog1(i, 3)
                        f = f + 1
                End Select
            End If
            i = i + 1
        End While

        ' The fixed inner text is ANDed to the generated conditions, or starts the WHERE clause
        ' when no field was selected.
        If Not SQInner.Trim = "" Then sWhere = sWhere + IIf(Not sWhere.Trim = "", " AND ", " WHERE ") + SQInner

        ' Example: " WHERE T.A LIKE ?" with SQFields "T.A", SQFrom "T" and an empty group and
        ' order gives "SELECT T.A FROM  T  WHERE T.A LIKE ?" plus trailing spaces.
        sStr = "SELECT " + SQFields + " FROM " + " " + SQFrom + " " + sWhere + " " + IIf(SQGroup.Length = 0, "", " GROUP BY ") + SQGroup + " " + IIf(SQOrder.Length = 0, "", " ORDER BY ") + SQOrder 'сам sql код

        Me.Cursor = Cursors.WaitCursor
        If TypeOfVersion = "0" Then da.SelectCommand.CommandText = sStr
        Try
            ' Fill opens and closes the connection itself. Every parameter added above is sent
            ' with this command.
            If TypeOfVersion = "0" Then da.Fill(ds, "Table")
        Catch ms As Exception
            ' On failure, the cursor is restored, the provider message is shown, then the generic
            ' error, and nothing else runs.
            Me.Cursor = Cursors.Default
            MsgBox(ms.Message)
            MsgBox(s5 + Chr(13) + s6, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, s4)
            Exit Sub
        End Try

        If ds.Tables(0).Rows.Count > 0 Then
            PdsQ = ds
            If ShowInExcel Then
                Dim ii As Integer = 0
                ' Skips past the condition entries to the first free Arr_Z2 row, stopping at
                ' m_Arr_z1.
                While Not Arr_Z2(ii, 0) = "" And ii < m_Arr_z1
                    ii = ii + 1
                End While
                Dim jjj As Integer = 0
                ' For each heading field, this takes its value from the first result row's
                ' "table_field" column, then removes that column so it stays out of the exported
                ' table. The select list must therefore produce such a column for every Arr_Zag1
                ' row.
                While Arr_Zag1(jjj, 0) <> ""
                    Arr_Z2(ii, 0) = "&D_" + Arr_TableInfo(Arr_Zag1(jjj, 0), 0) + "_" + Arr_TableInfo(Arr_Zag1(jjj, 0), Arr_Zag1(jjj, 1))
                    Arr_Z2(ii, 2) = PdsQ.Tables.Item("Table").Rows(0).Item(Arr_TableInfo(Arr_Zag1(jjj, 0), 0) + "_" + Arr_TableInfo(Arr_Zag1(jjj, 0), Arr_Zag1(jjj, 1))).ToString.Trim
                    PdsQ.Tables.Item("Table").Columns.Remove(Arr_TableInfo(Arr_Zag1(jjj, 0), 0) + "_" + Arr_TableInfo(Arr_Zag1(jjj, 0), Arr_Zag1(jjj, 1)))
                    ii = ii + 1
                    jjj = jjj + 1
                End While
                Me.Cursor = Cursors.Default
                Dim ff As New frmLine

                ' GlPar carries the dataset, Arr_Z2 and its bound to frmLine. The form is shown
                ' modeless, owned by PPMain when set, or else by this dialog.
                GlPar = New  _
                At_ExcelPar(NameInExcel, "List", PdsQ, "Table", _
                            PJob1, PJob2, False, PHead2, PHead2, _
                            Arr_Z2, m_Arr_z1, True, Me, _
                            "", "", "", "", 0, "", "", "", "", "", "", "", "")
                ff.Text = ff.Text
                If Not PPMain Is Nothing Then ff.Show(PPMain) Else ff.Show(Me)
            Else
                Me.Cursor = Cursors.WaitCursor
                ' Without export, the result stays in PdsQ and frmShowSele opens, owned by this
                ' dialog.
                Dim ffs As New frmShowSele
                ffs.Show(Me) : Me.Cursor = Cursors.Default
            End If
        Else
            Me.Cursor = Cursors.Default
            ' An empty result only shows the "not found" message and keeps the dialog open for new
            ' input.
            MsgBox(s7, MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, s4)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' With an adapter, this adds a parameter named "p" plus the current count and returns "?".
    ''' Example: after one date range (two parameters), the next call adds "p2". Without an adapter,
    ''' it returns the value in single quotes, with embedded quotes doubled, so O'Neil becomes
    ''' 'O''Neil'.
    ''' </summary>
    Private Function SqlParam(ByVal da As OleDbDataAdapter, ByVal value As String, ByVal pType As OleDbType) As String
        If da Is Nothing Then Return "'" + If(value, "").Replace("'", "''") + "'"
        da.SelectCommand.Parameters.Add("p" + da.SelectCommand.Parameters.Count.ToString, pType).Value = If(value, "")
        Return "?"
    End Function


    Private Sub frmSeleDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Text box whose flags ttt (exact) and ppp (first part) are kept in step by label_text's two
    ''' checkboxes and read by btnNext_Click. Input is capped at 250 characters.
    ''' </summary>
    Public Class TextBoxText
        Inherits Windows.Forms.TextBox
        Public ttt, ppp As Boolean
        Sub New()
            Me.MaxLength = 250 : ttt = False : ppp = False
        End Sub
        Public Sub set_tp(ByVal t As Boolean, ByVal p As Boolean)
            ttt = t : ppp = p
        End Sub
    End Class
    ''' <summary>
    ''' Short-format date picker, 100 wide. tbx_tbn_label uses that width to place the next control.
    ''' </summary>
    Public Class TextBoxDate
        Inherits Windows.Forms.DateTimePicker
        Sub New()
            Me.Size = New Size(100, 20) : Me.Format = DateTimePickerFormat.Short
        End Sub
    End Class
    ''' <summary>
    ''' Wraps one TextBoxDate and adds it to the form as soon as it is constructed.
    ''' </summary>
    Public Class tbx_tbn
        Public tbx1 As TextBoxDate
        Public Sub New(ByVal x As Integer, ByVal y As Integer, ByRef f As Form)
            Me.tbx1 = New TextBoxDate : tbx1.Location = New Point(x, y) : f.Controls.Add(tbx1)
        End Sub
        Public Sub show(ByRef f As Form)
            f.Controls.Add(tbx1)
        End Sub
    End Class
    ''' <summary>
    ''' Date-range row: selection checkbox, two caption labels, start and end pickers, and a button
    ''' that opens frmPeriod. With x = 30, the start picker sits at 260, the end picker at 390 and
    ''' the button at 510.
    ''' </summary>
    Public Class tbx_tbn_label
        Public tbx_tbn1, tbx_tbn2 As tbx_tbn
        Public lbl, lbl1 As Label
        Public cSele As CheckBox
        Public bt As Button : Public ff As Form
        Public Sub New(ByVal x As Integer, ByVal y As Integer, _
                       ByRef f As Form, ByVal s As String, ByVal KT As Integer, ByVal KF As Integer)
            ff = f
            cSele = New CheckBox : cSele.Text = "" : cSele.Size = New Size(20, 20) : cSele.Location = New Point(x, y) : cSele.Tag = "s-" + KT.ToString + "-" + KF.ToString : cSele.Checked = True : f.Controls.Add(cSele)

            lbl = New Label : lbl.Text = s.Substring(0, s.IndexOf("-")).Trim : lbl.Size = New Size(200, 14) : lbl.Location = New Point(x + cSele.Size.Width, y) : lbl.TextAlign = ContentAlignment.TopLeft : f.Controls.Add(lbl)
            lbl1 = New Label : lbl1.Text = s.Substring(s.IndexOf("-") + 1).Trim : lbl1.Size = New Size(200, 14) : lbl1.Location = New Point(x + cSele.Size.Width, lbl.Location.Y + 14) : lbl1.TextAlign = ContentAlignment.TopLeft : f.Controls.Add(lbl1)

            tbx_tbn1 = New tbx_tbn((x + cSele.Size.Width) + lbl.Size.Width + 10, y, f)
            ' The start picker shows its own checkbox. Unticked, it makes btnNext_Click store
            ' d_Def as the range start.
            tbx_tbn1.tbx1.ShowCheckBox = True : tbx_tbn1.tbx1.Checked = True : tbx_tbn1.tbx1.Tag = "1-" + KT.ToString + "-" + KF.ToString

            tbx_tbn2 = New tbx_tbn(tbx_tbn1.tbx1.Location.X + tbx_tbn1.tbx1.Size.Width + 30, y, f)
            tbx_tbn2.tbx1.Tag = "2-" + KT.ToString + "-" + KF.ToString

            bt = New Button : bt.Size = New Size(22, 22) : bt.Location = New Point(tbx_tbn2.tbx1.Location.X + tbx_tbn2.tbx1.Size.Width + 20, y) : f.Controls.Add(bt)
            AddHandler bt.Click, AddressOf btClick

            ' Hands both pickers to set_perN once the row is complete.
            set_perN(tbx_tbn1.tbx1, tbx_tbn2.tbx1)
        End Sub
        ''' <summary>
        ''' Opens frmPeriod modally over the owning form and copies its chosen period into the
        ''' pickers.
        ''' </summary>
        Public Sub btClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
            EnablePeriod = False
            Dim ss As New frmPeriod : ss.ShowDialog(ff)
            ' All three assignments after Then are conditional. The start picker is re-ticked so
            ' its value is not replaced by d_Def.
            If EnablePeriod Then tbx_tbn1.tbx1.Value = d_x1Per : tbx_tbn1.tbx1.Checked = True : tbx_tbn2.tbx1.Value = d_x2Per
            ' Cleared again so the flag does not linger after the dialog closes.
            EnablePeriod = False
        End Sub
    End Class

    ''' <summary>
    ''' Numeric box that places itself, starts at "0", right-aligns and allows up to 15 characters.
    ''' </summary>
    Public Class TextBoxInt
        Inherits Windows.Forms.TextBox
        Sub New(ByVal x As Integer, ByVal y As Integer, ByRef f As Form)
            Me.Size = New Size(80, 25) : Me.Location = New Point(x, y) : Me.MaxLength = 15 : Me.Text = 0 : Me.TextAlign = HorizontalAlignment.Right : f.Controls.Add(Me)
        End Sub
        Public Sub tbx_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Leave
            If test_int(Me) = True Then

            End If
        End Sub
    End Class
    ''' <summary>
    ''' Numeric-range row. The lower box is tagged "1-KT-KF" and the upper box "2-KT-KF", which
    ''' btnNext_Click stores in columns 3 and 4.
    ''' </summary>
    Public Class label_int
        Public tt, tt1 As TextBoxInt
        Public cSele As CheckBox : Public lbl, lbl1 As Label
        Sub New(ByVal x As Integer, ByVal y As Integer, ByRef f As Form, ByVal s As String, ByVal KT As Integer, ByVal KF As Integer)
            cSele = New CheckBox : cSele.Text = "" : cSele.Size = New Size(20, 20) : cSele.Location = New Point(x, y) : cSele.Checked = True : cSele.Tag = "s-" + KT.ToString + "-" + KF.ToString : f.Controls.Add(cSele)

            lbl = New Label : lbl.Text = s.Substring(0, s.IndexOf("-")).Trim : lbl.Size = New Size(200, 14) : lbl.Location = New Point(x + cSele.Size.Width, y) : lbl.TextAlign = ContentAlignment.TopLeft : f.Controls.Add(lbl)
            lbl1 = New Label : lbl1.Text = s.Substring(s.IndexOf("-") + 1).Trim : lbl1.Size = New Size(200, 14) : lbl1.Location = New Point(x + cSele.Size.Width, lbl.Location.Y + 14) : lbl1.TextAlign = ContentAlignment.TopLeft : f.Controls.Add(lbl1)

            tt = New TextBoxInt((x + cSele.Size.Width) + lbl.Size.Width + 10, y, f)
            tt.Tag = "1-" + KT.ToString + "-" + KF.ToString
            tt1 = New TextBoxInt(tt.Location.X + tt.Size.Width + 34, y, f)
            tt1.Tag = "2-" + KT.ToString + "-" + KF.ToString
        End Sub
    End Class
    ''' <summary>
    ''' Yes/no row. cSele ("s-") decides whether the field is filtered at all, and check ("p-")
    ''' gives the value compared.
    ''' </summary>
    Public Class label_Check
        Public check As CheckBox
        Public cSele As CheckBox : Public lbl, lbl1 As Label
        Sub New(ByVal x As Integer, ByVal y As Integer, ByRef f As Form, ByVal s As String, ByVal KT As Integer, ByVal KF As Integer)
            cSele = New CheckBox : cSele.Text = "" : cSele.Size = New Size(20, 20) : cSele.Location = New Point(x, y) : cSele.Checked = True : cSele.Tag = "s-" + KT.ToString + "-" + KF.ToString : f.Controls.Add(cSele)

            lbl = New Label : lbl.Text = s.Substring(0, s.IndexOf("-")).Trim : lbl.Size = New Size(200, 14) : lbl.Location = New Point(x + cSele.Size.Width, y) : lbl.TextAlign = ContentAlignment.TopLeft : f.Controls.Add(lbl)
            lbl1 = New Label : lbl1.Text = s.Substring(s.IndexOf("-") + 1).Trim : lbl1.Size = New Size(200, 14) : lbl1.Location = New Point(x + cSele.Size.Width, lbl.Location.Y + 14) : lbl1.TextAlign = ContentAlignment.TopLeft : f.Controls.Add(lbl1)

            check = New CheckBox : check.Text = "" : check.Size = New Size(20, 20) : check.Location = New Point((x + cSele.Size.Width) + lbl.Size.Width + 10, y) : check.Tag = "p-" + KT.ToString + "-" + KF.ToString : f.Controls.Add(check)
        End Sub
    End Class
    ''' <summary>
    ''' Drop-down row filled with the field's stored values. The side button runs cmbSeek on the
    ''' combo.
    ''' </summary>
    Public Class label_cmb
        Public cmb As ComboBox : Public lbl, lbl1 As Label : Public cSele As CheckBox
        Public bt As Button : Public ff As Form
        Sub New(ByVal x As Integer, ByVal y As Integer, ByRef f As Form, ByVal s As String, ByVal KT As Integer, ByVal KF As Integer)
            ff = f
            cSele = New CheckBox : cSele.Text = "" : cSele.Size = New Size(20, 20) : cSele.Location = New Point(x, y) : cSele.Checked = True : cSele.Tag = "s-" + KT.ToString + "-" + KF.ToString : f.Controls.Add(cSele)

            lbl = New Label : lbl.Text = s.Substring(0, s.IndexOf("-")).Trim : lbl.Size = New Size(200, 14) : lbl.Location = New Point(x + cSele.Size.Width, y) : lbl.TextAlign = ContentAlignment.TopLeft : f.Controls.Add(lbl)
            lbl1 = New Label : lbl1.Text = s.Substring(s.IndexOf("-") + 1).Trim : lbl1.Size = New Size(200, 14) : lbl1.Location = New Point(x + cSele.Size.Width, lbl.Location.Y + 14) : lbl1.TextAlign = ContentAlignment.TopLeft : f.Controls.Add(lbl1)

            cmb = New ComboBox : cmb.Text = "" : cmb.Size = New Size(m_Arr_z1, 20)
            cmb.DropDownStyle = ComboBoxStyle.DropDownList
            cmb.Location = New Point(x + cSele.Size.Width + lbl.Size.Width + 10, y)
            cmb.MaxDropDownItems = 30
            cmb.Tag = KT.ToString + "-" + KF.ToString

            Dim ds As New DataSet, s11 As String
            ' For any field other than 1, one item per distinct value is produced. Example: table
            ' T, field 1 ID, field NAME gives "Select Max(T.ID) As T_ID, T.NAME AS T_NAME From T
            ' Group By T.NAME". Field 1 itself lists every row's value ungrouped.
            If KF <> 1 Then
                s11 = "Select Max(" + Arr_TableInfo(KT, 0) + "." + Arr_TableInfo(KT, 1) + ") As " + Arr_TableInfo(KT, 0) + "_" + Arr_TableInfo(KT, 1) + ", " + Arr_TableInfo(KT, 0) + "." + Arr_TableInfo(KT, KF) + " AS " + Arr_TableInfo(KT, 0) + "_" + Arr_TableInfo(KT, KF) + " From " + Arr_TableInfo(KT, 0) + " Group By " + Arr_TableInfo(KT, 0) + "." + Arr_TableInfo(KT, KF)
            Else
                s11 = "Select " + Arr_TableInfo(KT, 0) + "." + Arr_TableInfo(KT, KF) + " AS " + Arr_TableInfo(KT, 0) + "_" + Arr_TableInfo(KT, KF) + " From " + Arr_TableInfo(KT, 0)
            End If
            ' TypeOfVersion "0" reads through OleDb with S_Con, "1" through SqlClient with S_Con1.
            ' Each adapter opens and closes its connection during Fill.
            If TypeOfVersion = "0" Then
                Dim con As New OleDbConnection(S_Con)
                Dim da As New OleDbDataAdapter(s11, con)
                Dim cb As New OleDbCommandBuilder(da)
                da.Fill(ds, "Table")
            End If
            If TypeOfVersion = "1" Then
                Dim conn As New SqlClient.SqlConnection(S_Con1)
                Dim dad As New SqlClient.SqlDataAdapter(s11, conn)
                Dim cbd As New SqlClient.SqlCommandBuilder(dad)
                dad.Fill(ds, "Table")
            End If
            Dim ii As Integer
            For ii = 0 To ds.Tables(0).Rows.Count - 1
                ' Items are read from the alias column "table_field" set up in the query above.
                cmb.Items.Add(ds.Tables(0).Rows(ii).Item(Arr_TableInfo(KT, 0) + "_" + Arr_TableInfo(KT, KF)))
            Next
            ' The first value is preselected, so a ticked but untouched row filters by it.
            If cmb.Items.Count > 0 Then cmb.SelectedIndex = 0
            f.Controls.Add(cmb)

            bt = New Button : bt.Size = New Size(22, 22) : bt.Location = New Point(x + cSele.Size.Width + lbl.Size.Width + 10 + cmb.Size.Width, y) : f.Controls.Add(bt)
            AddHandler bt.Click, AddressOf bt_Click
        End Sub
        Public Sub bt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
            cmbSeek(cmb)
        End Sub
    End Class

    ''' <summary>
    ''' Free-text row with Exact and First options that control the LIKE pattern built in
    ''' btnNext_Click.
    ''' </summary>
    Public Class label_text
        Public cmb As TextBoxText : Public lbl, lbl1 As Label
        Public cSele As CheckBox
        Public cToch, cPerv As CheckBox
        Public ff As Form
        Sub New(ByVal x As Integer, ByVal y As Integer, ByRef f As Form, ByVal s As String, ByVal KT As Integer, ByVal KF As Integer)
            ff = f
            cSele = New CheckBox : cSele.Text = "" : cSele.Size = New Size(20, 20) : cSele.Location = New Point(x, y) : cSele.Checked = True : cSele.Tag = "s-" + KT.ToString + "-" + KF.ToString : f.Controls.Add(cSele)

            lbl = New Label : lbl.Text = s.Substring(0, s.IndexOf("-")).Trim : lbl.Size = New Size(200, 14) : lbl.Location = New Point(x + cSele.Size.Width, y) : lbl.TextAlign = ContentAlignment.TopLeft : f.Controls.Add(lbl)
            lbl1 = New Label : lbl1.Text = s.Substring(s.IndexOf("-") + 1).Trim : lbl1.Size = New Size(200, 14) : lbl1.Location = New Point(x + cSele.Size.Width, lbl.Location.Y + 14) : lbl1.TextAlign = ContentAlignment.TopLeft : f.Controls.Add(lbl1)

            cmb = New TextBoxText : cmb.Text = EmptyString : cmb.Size = New Size(m_Arr_z1, 20)
            cmb.Location = New Point(x + cSele.Size.Width + lbl.Size.Width + 10, y)
            cmb.Tag = KT.ToString + "-" + KF.ToString
            ' On leaving the box, RefrTxt receives the event.
            AddHandler cmb.Leave, AddressOf RefrTxt
            f.Controls.Add(cmb)

            ' Exact sits 7 pixels above the row and First 8 below, beside the text box. The Tag
            ' "0" gives btnNext_Click a first character that matches neither checkbox branch.
            cToch = New CheckBox : cToch.Size = New Size(60, 16) : cToch.Text = s1 : cToch.Location = New Point(x + cSele.Size.Width + lbl.Size.Width + 10 + cmb.Size.Width + 4, y - 7) : cToch.Tag = "0" : AddHandler cToch.CheckedChanged, AddressOf cToch_Checked : f.Controls.Add(cToch)
            cPerv = New CheckBox : cPerv.Size = New Size(60, 16) : cPerv.Text = s2 : cPerv.Tag = "0" : cPerv.Location = New Point(x + cSele.Size.Width + lbl.Size.Width + 10 + cmb.Size.Width + 4, y + 8) : AddHandler cPerv.CheckedChanged, AddressOf cPerv_Checked : f.Controls.Add(cPerv)
        End Sub
        Public Sub cToch_Checked(ByVal sender As System.Object, ByVal e As System.EventArgs)
            cmb.ttt = cToch.Checked
        End Sub
        Public Sub cPerv_Checked(ByVal sender As System.Object, ByVal e As System.EventArgs)
            cmb.ppp = cPerv.Checked
        End Sub
    End Class

    ''' <summary>
    ''' Multi-select row: a checkbox tree of the field's stored values, whose ticked nodes become an
    ''' OR list in later().
    ''' </summary>
    Public Class label_tree
        Public tr As TreeView
        Public lbl, lbl1 As Label : Public cSele As CheckBox
        Sub New(ByVal x As Integer, ByVal y As Integer, ByRef f As Form, ByVal s As String, ByVal KT As Integer, ByVal KF As Integer)
            cSele = New CheckBox : cSele.Text = "" : cSele.Size = New Size(20, 20) : cSele.Location = New Point(x, y) : cSele.Checked = True : cSele.Tag = "s-" + KT.ToString + "-" + KF.ToString : f.Controls.Add(cSele)

            lbl = New Label : lbl.Text = s.Substring(0, s.IndexOf("-")).Trim : lbl.Size = New Size(200, 14) : lbl.Location = New Point(x + cSele.Size.Width, y) : lbl.TextAlign = ContentAlignment.TopLeft : f.Controls.Add(lbl)
            lbl1 = New Label : lbl1.Text = s.Substring(s.IndexOf("-") + 1).Trim : lbl1.Size = New Size(200, 14) : lbl1.Location = New Point(x + cSele.Size.Width, lbl.Location.Y + 14) : lbl1.TextAlign = ContentAlignment.TopLeft : f.Controls.Add(lbl1)

            tr = New TreeView : tr.Size = New Size(m_Arr_z1, 100)
            tr.FullRowSelect = True : tr.HideSelection = False : tr.HotTracking = True
            tr.CheckBoxes = True
            tr.Location = New Point(x + cSele.Size.Width + lbl.Size.Width + 10, y) : tr.Tag = KT.ToString + "-" + KF.ToString
            Dim ds As New DataSet, s11 As String
            If KF <> 1 Then
                ' Uses the same distinct-value query as label_cmb, so with field 1 every row's
                ' value becomes a node.
                s11 = "Select Max(" + Arr_TableInfo(KT, 0) + "." + Arr_TableInfo(KT, 1) + ") As " + Arr_TableInfo(KT, 0) + "_" + Arr_TableInfo(KT, 1) + ", " + Arr_TableInfo(KT, 0) + "." + Arr_TableInfo(KT, KF) + " AS " + Arr_TableInfo(KT, 0) + "_" + Arr_TableInfo(KT, KF) + " From " + Arr_TableInfo(KT, 0) + " Group By " + Arr_TableInfo(KT, 0) + "." + Arr_TableInfo(KT, KF)
            Else
                s11 = "Select " + Arr_TableInfo(KT, 0) + "." + Arr_TableInfo(KT, KF) + " AS " + Arr_TableInfo(KT, 0) + "_" + Arr_TableInfo(KT, KF) + " From " + Arr_TableInfo(KT, 0)
            End If
            If TypeOfVersion = "0" Then
                Dim con As New OleDbConnection(S_Con)
                Dim da As New OleDbDataAdapter(s11, con)
                Dim cb As New OleDbCommandBuilder(da)
                da.Fill(ds, "Table")
            End If
            If TypeOfVersion = "1" Then
                Dim conn As New SqlClient.SqlConnection(S_Con1)
                Dim dad As New SqlClient.SqlDataAdapter(s11, conn)
                Dim cbd As New SqlClient.SqlCommandBuilder(dad)
                dad.Fill(ds, "Table")
            End If
            Dim ii As Integer
            For ii = 0 To ds.Tables.Item("Table").Rows.Count - 1
                ' Each value becomes one unticked top-level node. btnNext_Click reads only that
                ' level.
                tr.Nodes.Add(ds.Tables.Item("Table").Rows(ii).Item(Arr_TableInfo(KT, 0) + "_" + Arr_TableInfo(KT, KF)))
            Next
            If tr.GetNodeCount(False) > 0 Then
            End If
            f.Controls.Add(tr)
        End Sub
    End Class

End Class
