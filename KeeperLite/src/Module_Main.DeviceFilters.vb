' Builds device filter trees of types with their models from records in a date range, turns the
' ticked nodes back into SQL filter text, merges matching rows of two tables side by side into one
' string table, and fills menus from template files in a folder. The two fill routines put type
' and model codes into node Tags, and get_Dev and get_Dev1 read those Tags back, so both pairs
' must agree on the node layout: types at root, models one level below. The routines share module
' state: the connection string, the version flag, the template folder and the menu flags, plus a
' progress indicator that is started, advanced and cleared in that order.
Option Explicit On 
Imports System        
Imports System.IO
Imports System.Windows.Forms
Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports Microsoft.VisualBasic



Imports System.Runtime.InteropServices

Partial Module Module_Main

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++
    'общие переменные
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++

    '+++++++++++++++++++++++++++++++++++++++++++++++++++++
    'края общих переменных
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++

    Public Sub fill_trvDeviceHM(ByRef f As Form, ByRef trv1 As TreeView, ByRef iml As ImageList, ByVal d1 As Date, ByVal d2 As Date, Optional ByVal bb As Boolean = False, Optional ByVal ff As String = "fldCheck")

        '01012012
        Dim da As OleDb.OleDbDataAdapter
        ' Rebuilds trv1 from devices that have move history dated within d1..d2, with one root
        ' node per device type and a child node per model of that type. Types and models are
        ' loaded into two tables of one DataSet and linked in memory through fldKodType.
        Dim da1 As OleDb.OleDbDataAdapter

        Dim ds As DataSet
        Dim dr As DataRow

        Dim trv As TreeNode

        Dim rA1() As DataRow
        Dim rB1 As DataRow
        Dim f1 As String
        Dim fs As String
        Dim cn As OleDbConnection

        f.Cursor = Cursors.WaitCursor


        InitPgr(100)

        SetPgr(3)

        ' Clearing the image list along with the nodes lets icons keyed by type code be reloaded
        ' from the data on every call.
        trv1.Nodes.Clear()
        iml.Images.Clear()

        trv1.Hide()
        SetPgr(5)

        ds = New DataSet()

        ' The tables read by the node loop below are filled only in this branch, so the loop
        ' depends on TypeOfVersion being "0".
        If TypeOfVersion = "0" Then
            cn = New OleDbConnection(S_Con)

            ' DISTINCTROW makes each type appear once, even when many of its devices have several
            ' moves in the range.
            da = New OleDbDataAdapter("SELECT distinctrow " & _
                                         "tblSprType.fldKodType, " & _
                                            "tblSprType.fldNameType, " & _
                                            "tblSprType.fldIcoType, " & _
                                            "tblSprType.fldCheck, " & _
                                            "tblSprType.fldCheck1 " & _
                                            " FROM tblSprType, tblDevice, tblHistoryMove " & _
                                            "WHERE " & _
                                            "tblSprType.fldKodType=tblDevice.fldKodType and " & _
                                            "tblDevice.fldKodType=tblSprType.fldKodType AND " & _
                                            "tblHistoryMove.fldKodDevice=tblDevice.fldKodDevice AND " & _
                                            "tblHistoryMove.fldDatePlacing1>=? AND " & _
                                            "tblHistoryMove.fldDatePlacing1<=? " & _
                                            "ORDER BY fldNameType ", cn)

            ' OleDb binds "?" placeholders by position, not by name, so d1 must be added before
            ' d2; both bounds are inclusive.
            da.SelectCommand.Parameters.Add("fldDatePlacing1", OleDbType.DBDate)
            da.SelectCommand.Parameters.Add("fldDatePlacing11", OleDbType.DBDate)
            da.SelectCommand.Parameters("fldDatePlacing1").Value = d1
            da.SelectCommand.Parameters("fldDatePlacing11").Value = d2

            da.Fill(ds, "tblSprType")


            SetPgr(10)


            ' The models are filtered by the same join and dates, and each keeps fldKodType so it
            ' can be found under its type node.
            da1 = New OleDbDataAdapter("SELECT distinctrow " & _
                                          "tblSprModel.fldKodType, " & _
                                          "tblSprModel.fldKodModel, " & _
                                          "tblSprModel.fldNameModel, " & _
                                               "tblSprModel.fldCheck, " & _
                                               "tblSprModel.fldCheck1 " & _
                                               "FROM tblSprModel, tblDevice, tblHistoryMove WHERE " & _
                                               "tblSprModel.fldKodModel=tblDevice.fldKodModel AND tblDevice.fldKodModel=tblSprModel.fldKodModel " & _
                                            "AND " & _
                                             "tblHistoryMove.fldKodDevice=tblDevice.fldKodDevice AND " & _
                                             "tblHistoryMove.fldDatePlacing1>=? AND " & _
                                             "tblHistoryMove.fldDatePlacing1<=? " & _
                                            "ORDER BY fldNameModel ", cn)

            da1.SelectCommand.Parameters.Add("fldDatePlacing1", OleDbType.DBDate)
            da1.SelectCommand.Parameters.Add("fldDatePlacing11", OleDbType.DBDate)
            da1.SelectCommand.Parameters("fldDatePlacing1").Value = d1
            da1.SelectCommand.Parameters("fldDatePlacing11").Value = d2

            da1.Fill(ds, "tblSprModel")


            SetPgr(20)

        End If

        Dim k As Integer
        Dim step1 As Double

        step1 = 0

        k = 0

        '19102011
        'для одинаковых названии

        Dim trv2 As TreeNode

        If ds.Tables("tblSprType").Rows.Count > 0 Then


            ' Progress runs from 20 to 95 across the type rows; with 3 types step1 is 25, giving
            ' 45, 70 and 95, and then 100 after the loop.
            step1 = (100.0 - 25.0) / ds.Tables("tblSprType").Rows.Count


            For Each dr In ds.Tables("tblSprType").Rows
                k = k + 1
                SetPgr(20 + CInt(k * step1))

                trv = New TreeNode(CStr(dr("fldNameType")))
                ' Each type icon is decoded from the bytes in fldIcoType and stored under the type
                ' code, only the first time that code is seen.
                If iml.Images.Item(dr("fldKodType")) Is Nothing = True Then
                    iml.Images.Add(CStr(dr("fldKodType")), _
                                   Image.FromStream(New MemoryStream(CType(dr("fldIcoType"), Byte())))
                                   )
                End If
                trv.SelectedImageKey = CStr(dr("fldKodType"))
                trv.ImageKey = CStr(dr("fldKodType"))
                ' The Tag keeps the type code that get_Dev and get_Dev1 later put into the filter
                ' text.
                trv.Tag = dr("fldKodType")

                ' When bb is True, each tick comes from the column named by ff, which must exist
                ' in both the type and model queries.
                If bb = True Then trv.Checked = CBool(dr(ff))


                ' For a type code 05 the filter is fldKodType = '05', which picks that type's
                ' models from the in-memory table, sorted by name.
                f1 = "fldKodType = '" + dr("fldKodType") + "'"
                fs = "fldNameModel"

                rA1 = ds.Tables("tblSprModel").Select(f1, fs, DataViewRowState.CurrentRows)

                For Each rB1 In rA1

                    trv2 = New TreeNode(CStr(rB1("fldNameModel")))
                    ' Model nodes have no icon of their own and reuse their parent type's icon.
                    trv2.SelectedImageKey = CStr(dr("fldKodType"))
                    trv2.ImageKey = CStr(dr("fldKodType"))
                    trv2.Tag = rB1("fldKodModel")
                    If bb = True Then trv2.Checked = CBool(rB1(ff))

                    trv.Nodes.Add(trv2)
                Next

                trv1.Nodes.Add(trv)

            Next

        End If

        SetPgr(100)

        If trv1.Nodes.Count = 1 Then trv1.ExpandAll() : trv1.CollapseAll() 'в случае если всего 1 узел

        trv1.Show()
        ClearPgr()

        f.Cursor = Cursors.Default

    End Sub

    Public Sub fill_trvDevicePS(ByRef f As Form, ByRef trv1 As TreeView, ByRef iml As ImageList, ByVal d1 As Date, ByVal d2 As Date, Optional ByVal bb As Boolean = False, Optional ByVal ff As String = "fldCheck")

        '01012012
        Dim da As OleDb.OleDbDataAdapter
        ' Works the same way as fill_trvDeviceHM, but takes devices from tblPlanService, whose
        ' plan period must lie wholly inside the range: fldD1 on or after d1 and fldD2 on or
        ' before d2.
        Dim da1 As OleDb.OleDbDataAdapter

        Dim ds As DataSet
        Dim dr As DataRow

        Dim trv As TreeNode

        Dim rA1() As DataRow
        Dim rB1 As DataRow
        Dim f1 As String
        Dim fs As String
        Dim cn As OleDbConnection

        f.Cursor = Cursors.WaitCursor


        InitPgr(100)

        SetPgr(3)

        trv1.Nodes.Clear()
        iml.Images.Clear()

        trv1.Hide()
        SetPgr(5)

        ds = New DataSet()

        If TypeOfVersion = "0" Then

            cn = New OleDbConnection(S_Con)

            da = New OleDbDataAdapter("SELECT distinctrow " & _
                                         "tblSprType.fldKodType, " & _
                                            "tblSprType.fldNameType, " & _
                                            "tblSprType.fldIcoType, " & _
                                            "tblSprType.fldCheck, " & _
                                            "tblSprType.fldCheck1 " & _
                                            " FROM tblSprType, tblDevice, tblPlanService " & _
                                            "WHERE " & _
                                            "tblSprType.fldKodType=tblDevice.fldKodType and " & _
                                            "tblDevice.fldKodType=tblSprType.fldKodType AND " & _
                                            "tblPlanService.fldKodDevice=tblDevice.fldKodDevice AND " & _
                                            "tblPlanService.fldD1>=? AND " & _
                                            "tblPlanService.fldD2<=? " & _
                                            "ORDER BY fldNameType ", cn)


            ' The parameter names are only labels; the first placeholder gets d1 and the second
            ' gets d2 by position.
            da.SelectCommand.Parameters.Add("fldD1", OleDbType.DBDate)
            da.SelectCommand.Parameters.Add("fldD2", OleDbType.DBDate)
            da.SelectCommand.Parameters("fldD1").Value = d1
            da.SelectCommand.Parameters("fldD2").Value = d2

            da.Fill(ds, "tblSprType")


            SetPgr(10)


            da1 = New OleDbDataAdapter("SELECT distinctrow " & _
                                          "tblSprModel.fldKodType, " & _
                                          "tblSprModel.fldKodModel, " & _
                                          "tblSprModel.fldNameModel, " & _
                                               "tblSprModel.fldCheck, " & _
                                               "tblSprModel.fldCheck1 " & _
                                               "FROM tblSprModel, tblDevice, tblPlanService WHERE " & _
                                               "tblSprModel.fldKodModel=tblDevice.fldKodModel AND tblDevice.fldKodModel=tblSprModel.fldKodModel " & _
                                              "AND " & _
                                              "tblPlanService.fldKodDevice=tblDevice.fldKodDevice AND " & _
                                              "tblPlanService.fldD1>=? AND " & _
                                              "tblPlanService.fldD2<=? " & _
                                              "ORDER BY fldNameModel ", cn)

            da1.SelectCommand.Parameters.Add("fldD1", OleDbType.DBDate)
            da1.SelectCommand.Parameters.Add("fldD2", OleDbType.DBDate)
            da1.SelectCommand.Parameters("fldD1").Value = d1
            da1.SelectCommand.Parameters("fldD2").Value = d2

            da1.Fill(ds, "tblSprModel")

            SetPgr(20)

        End If

        Dim k As Integer
        Dim step1 As Double

        step1 = 0

        k = 0

        '19102011
        'для одинаковых названии

        Dim trv2 As TreeNode

        If ds.Tables("tblSprType").Rows.Count > 0 Then


            ' The progress split and node building match fill_trvDeviceHM step for step.
            step1 = (100.0 - 25.0) / ds.Tables("tblSprType").Rows.Count


            For Each dr In ds.Tables("tblSprType").Rows
                k = k + 1
                SetPgr(20 + CInt(k * step1))

                trv = New TreeNode(CStr(dr("fldNameType")))
                If iml.Images.Item(dr("fldKodType")) Is Nothing = True Then
                    iml.Images.Add(CStr(dr("fldKodType")), _
                                   Image.FromStream(New MemoryStream(CType(dr("fldIcoType"), Byte())))
                                   )
                End If
                trv.SelectedImageKey = CStr(dr("fldKodType"))
                trv.ImageKey = CStr(dr("fldKodType"))
                trv.Tag = dr("fldKodType")

                If bb = True Then trv.Checked = CBool(dr(ff))


                f1 = "fldKodType = '" + dr("fldKodType") + "'"
                fs = "fldNameModel"

                rA1 = ds.Tables("tblSprModel").Select(f1, fs, DataViewRowState.CurrentRows)

                For Each rB1 In rA1

                    trv2 = New TreeNode(CStr(rB1("fldNameModel")))
                    trv2.SelectedImageKey = CStr(dr("fldKodType"))
                    trv2.ImageKey = CStr(dr("fldKodType"))
                    trv2.Tag = rB1("fldKodModel")
                    If bb = True Then trv2.Checked = CBool(rB1(ff))

                    trv.Nodes.Add(trv2)
                Next

                trv1.Nodes.Add(trv)

            Next

        End If

        SetPgr(100)

        If trv1.Nodes.Count = 1 Then trv1.ExpandAll() : trv1.CollapseAll() 'в случае если всего 1 узел

        trv1.Show()
        ClearPgr()

        f.Cursor = Cursors.Default

    End Sub


    ''' <summary>
    ''' Appends SQL conditions for the ticked types and ticked models to s. Ticking types A and B
    ''' and model X appends " AND (tblSprType.fldKodType='A'  OR tblSprType.fldKodType='B' ) AND
    ''' (tblSprModel.fldKodModel='X' ) ". Types and models each make their own OR group, so both
    ''' groups must match. A model is looked at even when its type is not ticked.
    ''' </summary>
    Public Sub get_Dev(ByRef trv1 As TreeView, ByRef s As String, Optional ByVal Nt1 As String = "tblSprType", Optional ByVal Nt2 As String = "tblSprModel")

        Dim trv As TreeNode
        Dim trv2 As TreeNode
        Dim s1 As String
        Dim s2 As String

        s1 = "" : s2 = ""

        For Each trv In trv1.Nodes
            If trv.Checked = True Then
                ' The first ticked node opens the group with "AND (" and later ones add "OR";
                ' quotes in a code are doubled so it stays one SQL literal.
                s1 = s1 + IIf(s1 = "", " AND (" + Nt1 + ".fldKodType='" + Replace(CStr(trv.Tag), "'", "''") + "' ", " OR " + Nt1 + ".fldKodType='" + Replace(CStr(trv.Tag), "'", "''") + "' ")

            End If
            For Each trv2 In trv.Nodes
                If trv2.Checked = True Then
                    s2 = s2 + IIf(s2 = "", " AND (" + Nt2 + ".fldKodModel='" + Replace(CStr(trv2.Tag), "'", "''") + "' ", " OR " + Nt2 + ".fldKodModel='" + Replace(CStr(trv2.Tag), "'", "''") + "' ")
                End If
            Next
        Next

        ' A group gets its closing bracket only if it was opened, so with nothing ticked s is left
        ' unchanged.
        s1 = s1 + IIf(s1 <> "", ") ", "")
        s2 = s2 + IIf(s2 <> "", ") ", "")
        s = s + s1 + s2

    End Sub
    ''' <summary>
    ''' Builds the same conditions as get_Dev and also appends the captions of every ticked node to
    ''' f1, comma-separated, types before their models.
    ''' </summary>
    Public Sub get_Dev1(ByRef trv1 As TreeView, ByRef s As String, ByRef f1 As String, Optional ByVal Nt1 As String = "tblSprType", Optional ByVal Nt2 As String = "tblSprModel")

        Dim trv As TreeNode
        Dim trv2 As TreeNode
        Dim s1 As String
        Dim s2 As String

        s1 = "" : s2 = ""

        For Each trv In trv1.Nodes
            If trv.Checked = True Then
                s1 = s1 + IIf(s1 = "", " AND (" + Nt1 + ".fldKodType='" + Replace(CStr(trv.Tag), "'", "''") + "' ", " OR " + Nt1 + ".fldKodType='" + Replace(CStr(trv.Tag), "'", "''") + "' ")
                ' The comma is added only when f1 already has text, so text the caller passed in
                ' is kept and extended.
                f1 = f1 + IIf(f1 <> "", ", ", "") + trv.Text
            End If
            For Each trv2 In trv.Nodes
                If trv2.Checked = True Then
                    s2 = s2 + IIf(s2 = "", " AND (" + Nt2 + ".fldKodModel='" + Replace(CStr(trv2.Tag), "'", "''") + "' ", " OR " + Nt2 + ".fldKodModel='" + Replace(CStr(trv2.Tag), "'", "''") + "' ")
                    f1 = f1 + IIf(f1 <> "", ", ", "") + trv2.Text
                End If
            Next
        Next

        s1 = s1 + IIf(s1 <> "", ") ", "")
        s2 = s2 + IIf(s2 <> "", ") ", "")
        s = s + s1 + s2

    End Sub

    ''' <summary>
    ''' For each row of nT, finds the rows of nT1 and nT2 with the same nKod, and also the same
    ''' nKod1 when nB is True, sorted by fSort1 and fSort2. It then writes them pairwise into
    ''' nMerTab: 3 matches in nT1 and 1 in nT2 give 3 rows, and only the first holds values from
    ''' both. Rows of nT with a repeated key write their matches again.
    ''' </summary>
    Public Sub merge_tables(ByRef ds As DataSet, _
                            ByVal nMerTab As String, _
                            ByVal nT As String, ByVal nKod As String, _
                            ByVal nT1 As String, ByVal fSort1 As String, _
                            ByVal nT2 As String, ByVal fSort2 As String, _
                            Optional ByVal nKod1 As String = "", _
                            Optional ByVal nB As Boolean = True)

        Dim dr As DataRow
        Dim drN1() As DataRow
        Dim dr11 As DataRow
        Dim drN2() As DataRow
        Dim f As String
        Dim cT1 As Integer
        Dim k2 As Integer
        Dim k As Integer
        Dim fS As String
        Dim B As Boolean

        cT1 = 0

        ' A missing table makes ds.Tables(nMerTab) return Nothing, so reading Rows throws. The
        ' handler then creates the table with nT1's column names, all typed as String.
        Try
            If ds.Tables(nMerTab).Rows.Count > 0 Then

            End If
        Catch ex As Exception
            ds.Tables.Add(nMerTab)
            For cT1 = 0 To ds.Tables(nT1).Columns.Count - 1
                ' nMerTab takes only nT1's columns, so nT2 must have every one of those names,
                ' because the copy below reads each by name.
                ds.Tables(nMerTab).Columns.Add(ds.Tables(nT1).Columns(cT1).ColumnName, System.Type.GetType("System.String"))

            Next
        End Try


        B = False
        k2 = 0

        For Each dr In ds.Tables(nT).Rows

            ' The key value is joined into the filter with +, so nKod (and nKod1) values must be
            ' text.
            f = nKod + " = '" + dr(nKod) + "' "
            If nB = True Then f = f + " AND " + nKod1 + "='" + dr(nKod1) + "' "
            fS = fSort1


            drN1 = ds.Tables(nT1).Select(f, fS, DataViewRowState.CurrentRows)


            f = nKod + "= '" + dr(nKod) + "' "
            If nB = True Then f = f + " AND " + nKod1 + "='" + dr(nKod1) + "' "
            fS = fSort2

            drN2 = ds.Tables(nT2).Select(f, fS, DataViewRowState.CurrentRows)

            ' A key with no match in either table writes no row.
            If drN1.Length > 0 Or drN2.Length > 0 Then


                k2 = 0 : cT1 = 0

                B = True

                Do While B
                    dr11 = ds.Tables(nMerTab).NewRow

                    ' Every column starts as "", so a side that has run out of matches leaves
                    ' blanks.
                    For k = 0 To ds.Tables(nMerTab).Columns.Count - 1
                        dr11(ds.Tables(nMerTab).Columns(k).ColumnName) = ""
                    Next

                    If drN1.Length > 0 And cT1 <= drN1.Length - 1 Then
                        For k = 0 To ds.Tables(nMerTab).Columns.Count - 1
                            If drN1(cT1)(ds.Tables(nMerTab).Columns(k).ColumnName).ToString.Trim <> "" Then
                                dr11(ds.Tables(nMerTab).Columns(k).ColumnName) = drN1(cT1)(ds.Tables(nMerTab).Columns(k).ColumnName)
                            End If
                        Next
                    End If

                    If drN2.Length > 0 And k2 <= drN2.Length - 1 Then
                        For k = 0 To ds.Tables(nMerTab).Columns.Count - 1
                            ' The nT2 values are copied after the nT1 values, so a non-blank nT2
                            ' value overwrites the nT1 value in the same column.
                            If drN2(k2)(ds.Tables(nMerTab).Columns(k).ColumnName).ToString.Trim <> "" Then
                                dr11(ds.Tables(nMerTab).Columns(k).ColumnName) = drN2(k2)(ds.Tables(nMerTab).Columns(k).ColumnName)
                            End If
                        Next
                    End If


                    ds.Tables(nMerTab).Rows.Add(dr11)

                    cT1 = cT1 + 1
                    k2 = k2 + 1
                    ' The loop stops only once both indexes have passed their arrays, so the
                    ' number of rows written equals the longer of the two match lists.
                    If cT1 > drN1.Length - 1 And k2 > drN2.Length - 1 Then B = False : Exit Do

                Loop
            End If

        Next
    End Sub


    ''' <summary>
    ''' Adds a submenu entry for each template in XLT_Dir\sF: to it with handler h when pXls is
    ''' True, and to it1 with handler h1 when pXlt is True. The caption is the parent text, " - "
    ''' and the file name, and the Tag is the path relative to XLT_Dir. Existing entries are not
    ''' removed, so each call adds more.
    ''' </summary>
    Public Sub fillItem(ByRef it As ToolStripMenuItem, ByRef h As EventHandler, ByRef it1 As ToolStripMenuItem, ByRef h1 As EventHandler, ByVal sF As String)
        Dim di_20 As DirectoryInfo
        Dim di_30 As FileSystemInfo()
        Dim di_40 As FileSystemInfo

        Dim it2 As ToolStripMenuItem

        Try

            di_20 = New DirectoryInfo(XLT_Dir + "\" + sF)
            'xlt
            di_30 = di_20.GetFileSystemInfos("*.xlt")
            For Each di_40 In di_30
                If pXls = True Then
                    it2 = New ToolStripMenuItem(it.Text + " - " + di_40.Name, it.Image, h)
                    it2.Tag = sF + "\" + di_40.Name
                    it.DropDownItems.Add(it2)
                End If
                If pXlt = True Then
                    it2 = New ToolStripMenuItem(it1.Text + " - " + di_40.Name, it1.Image, h1)
                    it2.Tag = sF + "\" + di_40.Name
                    it1.DropDownItems.Add(it2)
                End If
            Next
            ' The .ots templates are offered only when ToExcel is False.
            If ToExcel = False Then
                'ots
                di_30 = di_20.GetFileSystemInfos("*.ots")
                For Each di_40 In di_30
                    If pXls = True Then
                        it2 = New ToolStripMenuItem(it.Text + " - " + di_40.Name, it.Image, h)
                        it2.Tag = sF + "\" + di_40.Name
                        it.DropDownItems.Add(it2)
                    End If
                    If pXlt = True Then
                        it2 = New ToolStripMenuItem(it1.Text + " - " + di_40.Name, it1.Image, h1)
                        it2.Tag = sF + "\" + di_40.Name
                        it1.DropDownItems.Add(it2)
                    End If
                Next
            End If
        Catch ex As DirectoryNotFoundException

        End Try
    End Sub

    ''' <summary>
    ''' A reduced form of fillItem: it lists only the .xlt templates of XLT_Dir\sF under a single
    ''' menu, with no check of pXls, pXlt or ToExcel.
    ''' </summary>
    Public Sub fillItem1(ByRef it As ToolStripMenuItem, ByRef h As EventHandler, ByVal sF As String)
        Dim di_20 As DirectoryInfo
        Dim di_30 As FileSystemInfo()
        Dim di_40 As FileSystemInfo

        Dim it2 As ToolStripMenuItem

        Try

            di_20 = New DirectoryInfo(XLT_Dir + "\" + sF)

            di_30 = di_20.GetFileSystemInfos("*.xlt")
            For Each di_40 In di_30

                it2 = New ToolStripMenuItem(it.Text + " - " + di_40.Name, it.Image, h)
                it2.Tag = sF + "\" + di_40.Name
                it.DropDownItems.Add(it2)
            Next

        Catch ex As DirectoryNotFoundException

        End Try
    End Sub


End Module
