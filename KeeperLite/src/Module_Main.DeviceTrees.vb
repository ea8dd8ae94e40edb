' Opens a spreadsheet template in Excel or in a com.sun.star office suite, and fills two-level
' tree views of device types and models from the local database. modifyXLT works on its own: the
' shared ToExcel flag picks the automation server, then it opens the template, shows the requested
' sheet and drops its references. The two fill routines follow one pattern: clear the tree and
' image list, load a type table and a model table into a DataSet for a date window, then nest each
' type's models under its node. Throughout, they advance the progress bar through InitPgr, SetPgr
' and ClearPgr. They differ only in the date filter: fill_trvDevice uses the tblDevice fldDatePost
' and fldDatePlacing ranges, while fill_trvDeviceHS uses tblHistoryService fldD1 and fldD2.
Imports System.IO
Imports System.Data.OleDb
Imports System.Drawing.Text
Imports System.Threading
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports System.DirectoryServices
Imports System.Management

Partial Module Module_Main
    '---------------
    Public Sub modifyXLT(ByVal nXLT As String, ByVal nSheet As String, Optional bb As Boolean = True)
        Dim sH As String = ""
        ' With bb True, nXLT is a bare name resolved against XLT_Dir; otherwise it is taken as a
        ' full path.
        If bb = True Then sH = XLT_Dir & "\" & nXLT Else sH = nXLT
        Dim strSheet As String = nSheet
        Dim oManager = Nothing
        Dim oDesktop = Nothing
        Dim objApp ' Excel Object 
        Dim strDocURL As String
        Dim strMsgExcel As String = "Excel не найден."
        Dim strMsgFill As String = "При заполнении полей произошла ошибка."
        Dim strMsgXLT_Dir As String = "Шаблон  не найден."
        Dim strMsgSQ_Con As String = "Поля базы данных не найдены."

        ' Lang "2" switches the messages to English; any other value keeps the Russian ones, and
        ' only the English template message names the file.
        If Lang = "2" Then
            strMsgExcel = "MS Excel is not found."
            strMsgFill = "For want of filling of fields there was an error."
            strMsgXLT_Dir = "Template " & sH.Trim & " is not found."
            strMsgSQ_Con = "Fields of database is not found."
        End If

        strDocURL = ""
        Dim Args(0) As Object
        Dim bReturn As Boolean = False
        Dim myOldCulture As System.Globalization.CultureInfo = Nothing

        ' The culture is saved only for Excel, because only the Excel retry below changes it.
        If ToExcel Then
            myOldCulture = Thread.CurrentThread.CurrentCulture
        End If
        Dim MySheet
        Try
            If ToExcel Then
                ' CreateObject throws when the ProgID is not registered, which lands in the outer
                ' Catch and reports the Excel-not-found message for either branch.
                objApp = CreateObject("Excel.Application")
            Else
                objApp = CreateObject("com.sun.star.ServiceManager")
                oManager = objApp.CreateInstance("com.sun.star.frame.DeskTop")
            End If

            If Not objApp Is Nothing Then
                If ToExcel Then
                    ' Excel is made visible because the opened template is left open for the user;
                    ' at the end only the references are dropped.
                    objApp.Visible = True
                Else
                    ' oManager is created again here, and this second instance is the one used to
                    ' load the document.
                    oManager = objApp.CreateInstance("com.sun.star.frame.Desktop")
                End If
                Try
                    sH = sH
                    Try
                        If ToExcel Then
                            objApp.WorkBooks.Open(sH, Editable:=True)
                        Else
                            If File.Exists(sH) = False Then
                                ' When the .xlt file is absent, the suite falls back to the .ots
                                ' counterpart; for example C:\T\a.xlt becomes C:\T\a.ots.
                                sH = sH.Replace(".xlt", ".ots")
                            End If
                            strDocURL = FileNameToURL(sH)
                            Args(0) = MakePropertyValue("Overwrite", True)
                            ' loadComponentFromUrl needs a URL rather than a Windows path, hence
                            ' FileNameToURL; "_blank" opens the document in a new frame and Args
                            ' carries the Overwrite property.
                            oDesktop = oManager.loadComponentFromUrl(strDocURL, "_blank", 0, Args)
                        End If

                    Catch ex1 As Exception
                        ' Only Excel retries: the second Open runs under en-US, and bReturn
                        ' records that the culture must be restored at the end. A load failure in
                        ' the suite branch is not reported here.
                        If ToExcel Then
                            Try
                                Thread.CurrentThread.CurrentCulture = New System.Globalization.CultureInfo("en-US")
                                bReturn = True
                                objApp.WorkBooks.Open(sH, Editable:=True)
                            Catch ex As Exception
                                MsgBox(ex.Message())
                                MsgBox(strMsgXLT_Dir, MsgBoxStyle.Critical)
                            End Try
                        End If
                    End Try
                    Try
                        If ToExcel Then
                            ' The Excel sheet is unhidden before Select, since a hidden sheet
                            ' cannot be selected; the suite branch only looks the sheet up by
                            ' name.
                            objApp.Sheets(strSheet.Trim).Visible = True
                            objApp.Sheets(strSheet.Trim).select()
                        Else
                            MySheet = oDesktop.getSheets.getByname(strSheet.Trim)
                        End If
                    Catch ex As Exception
                        MsgBox(ex.Message())
                    End Try
                Catch ex As Exception
                    MsgBox(ex.Message())
                    MsgBox(strMsgXLT_Dir, MsgBoxStyle.Critical)
                End Try
                If ToExcel Then
                    ' ReleaseComObject plus GC.Collect lets the runtime drop its hold on Excel
                    ' while the workbook stays open in the visible instance; the suite branch only
                    ' clears its late-bound references.
                    If Marshal.IsComObject(objApp) Then Marshal.ReleaseComObject(objApp)
                    objApp = Nothing
                    GC.Collect()
                Else
                    MySheet = Nothing
                    oDesktop = Nothing
                    oManager = Nothing
                    objApp = Nothing
                End If
            Else
                MsgBox(strMsgExcel, MsgBoxStyle.Critical)
            End If
        Catch ex As Exception
            MsgBox(ex.Message())
            MsgBox(strMsgExcel, MsgBoxStyle.Critical)
        End Try
        ' The culture is restored only after the en-US retry; on every other path it was never
        ' changed.
        If bReturn Then
            Thread.CurrentThread.CurrentCulture = myOldCulture
        End If
    End Sub
    '---------------
    Public Sub fill_trvDevice(ByRef f As Form, ByRef trv1 As TreeView, ByRef iml As ImageList, ByVal d1 As DateTime, ByVal d2 As DateTime, ByVal dd1 As DateTime, ByVal dd2 As DateTime, Optional ByVal bb As Boolean = False, Optional ff As String = "fldCheck")
        ' A wait cursor, a progress bar from 0 to 100 and a hidden tree bracket the whole rebuild;
        ' the tree is shown and the cursor reset only at the end.
        f.Cursor = Cursors.WaitCursor
        ' трвМеню
        InitPgr(100)
        SetPgr(3)
        trv1.Nodes.Clear()
        ' Images are keyed by type code, so clearing them along with the nodes keeps keys from an
        ' earlier fill from lingering.
        iml.Images.Clear()
        trv1.Hide()
        SetPgr(5)

        Dim rowTypeDevice As DataRow
        Dim rowModelDevice As DataRow
        Dim rows() As DataRow

        Dim dataSet As New DataSet()
        ' Only the local version (TypeOfVersion "0") queries the database here; the table lookups
        ' below read whatever this block loaded.
        If TypeOfVersion = "0" Then ' локальная версия
            Dim dataAdapterTypeDevice As OleDbDataAdapter
            Dim dataConnection As OleDbConnection = New OleDbConnection(S_Con)

            ' DISTINCTROW returns each type once even when many of its devices match. A type
            ' appears only if at least one device has fldDatePost in [d1, d2] and fldDatePlacing
            ' in [dd1, dd2], with all bounds inclusive.
            dataAdapterTypeDevice = New OleDbDataAdapter("SELECT distinctrow tblSprType.fldKodType, tblSprType.fldNameType, tblSprType.fldIcoType, tblSprType.fldCheck, tblSprType.fldCheck1 " & _
                             " FROM tblSprType, tblDevice WHERE tblSprType.fldKodType=tblDevice.fldKodType and tblDevice.fldKodType=tblSprType.fldKodType AND tblDevice.fldDatePost>=? AND tblDevice.fldDatePost<=? AND tblDevice.fldDatePlacing>=? AND tblDevice.fldDatePlacing<=? ORDER BY fldNameType ", dataConnection)
            ' OleDb binds ? placeholders by position, so these Add calls must stay in the order of
            ' the ? marks; the names only serve the Item lookups below.
            dataAdapterTypeDevice.SelectCommand.Parameters.Add("fldDatePost", OleDbType.DBDate)
            dataAdapterTypeDevice.SelectCommand.Parameters.Add("fldDatePost1", OleDbType.DBDate)
            dataAdapterTypeDevice.SelectCommand.Parameters.Add("fldDatePlacing", OleDbType.DBDate)
            dataAdapterTypeDevice.SelectCommand.Parameters.Add("fldDatePlacing1", OleDbType.DBDate)
            dataAdapterTypeDevice.SelectCommand.Parameters.Item("fldDatePost").Value = d1
            dataAdapterTypeDevice.SelectCommand.Parameters.Item("fldDatePost1").Value = d2
            dataAdapterTypeDevice.SelectCommand.Parameters.Item("fldDatePlacing").Value = dd1
            dataAdapterTypeDevice.SelectCommand.Parameters.Item("fldDatePlacing1").Value = dd2
            ' Fill opens and closes the connection itself, so the connection is never opened
            ' explicitly.
            dataAdapterTypeDevice.Fill(dataSet, "tblSprType")
            SetPgr(10)

            Dim dataAdapterModelDevice As OleDbDataAdapter
            ' Models are filtered by the same device date window, and fldKodType is selected so
            ' each model can be matched to its type node below.
            dataAdapterModelDevice = New OleDbDataAdapter("SELECT distinctrow tblSprModel.fldKodType, tblSprModel.fldKodModel, tblSprModel.fldNameModel, tblSprModel.fldCheck, tblSprModel.fldCheck1" & _
                    " FROM tblSprModel, tblDevice WHERE tblSprModel.fldKodModel=tblDevice.fldKodModel AND tblDevice.fldKodModel=tblSprModel.fldKodModel AND tblDevice.fldDatePost>=? AND tblDevice.fldDatePost<=? AND tblDevice.fldDatePlacing>=? AND tblDevice.fldDatePlacing<=? ORDER BY fldNameModel ", dataConnection)
            dataAdapterModelDevice.SelectCommand.Parameters.Add("fldDatePost", OleDbType.DBDate)
            dataAdapterModelDevice.SelectCommand.Parameters.Add("fldDatePost1", OleDbType.DBDate)
            dataAdapterModelDevice.SelectCommand.Parameters.Add("fldDatePlacing", OleDbType.DBDate)
            dataAdapterModelDevice.SelectCommand.Parameters.Add("fldDatePlacing1", OleDbType.DBDate)
            dataAdapterModelDevice.SelectCommand.Parameters.Item("fldDatePost").Value = d1
            dataAdapterModelDevice.SelectCommand.Parameters.Item("fldDatePost1").Value = d2
            dataAdapterModelDevice.SelectCommand.Parameters.Item("fldDatePlacing").Value = dd1
            dataAdapterModelDevice.SelectCommand.Parameters.Item("fldDatePlacing1").Value = dd2
            dataAdapterModelDevice.Fill(dataSet, "tblSprModel")
            SetPgr(20)
        End If
        ' With no matching types, the tree stays empty and the bar jumps to 100.
        If dataSet.Tables("tblSprType").Rows.Count > 0 Then
            Dim i As Integer = 0
            Dim d As Double = 0
            ' The remaining 75 percent is spread over the types: with 3 types d = 25, so the bar
            ' reads 45, 70 and 95, then 100 after the loop.
            d = 75 / dataSet.Tables("tblSprType").Rows.Count
            For Each rowTypeDevice In dataSet.Tables("tblSprType").Rows
                i = i + 1
                SetPgr(20 + CInt(i * d))
                Dim NodeImageType As New TreeNode(rowTypeDevice("fldNameType"))
                ' Each type's icon bytes are decoded only once into the image list under its type
                ' code, and nodes then reference the image by that key.
                If iml.Images.Item(rowTypeDevice("fldKodType")) Is Nothing Then
                    iml.Images.Add(rowTypeDevice("fldKodType"), System.Drawing.Image.FromStream(New MemoryStream(CType(rowTypeDevice("fldIcoType"), Byte()))))
                End If

                NodeImageType.SelectedImageKey = rowTypeDevice("fldKodType")
                NodeImageType.ImageKey = rowTypeDevice("fldKodType")
                ' Tag holds the type code here and the model code on child nodes, so callers tell
                ' them apart by node level.
                NodeImageType.Tag = rowTypeDevice("fldKodType")
                If bb = True Then
                    ' With bb set, check boxes mirror column ff of the row, which is fldCheck by
                    ' default or fldCheck1; both columns are selected by the queries.
                    NodeImageType.Checked = rowTypeDevice(ff)
                End If

                Dim stix1 As String = "fldKodType = '" + rowTypeDevice("fldKodType") + "'"
                Dim ssort1 As String = "fldNameModel"
                ' Picks this type's models from the in-memory table, sorted by name; for example,
                ' type code "07" gives the filter fldKodType = '07'.
                rows = dataSet.Tables("tblSprModel").Select(stix1, ssort1, DataViewRowState.CurrentRows)
                For Each rowModelDevice In rows
                    Dim NodeImageModel As New TreeNode(rowModelDevice("fldNameModel"))
                    ' Model nodes reuse their type's icon key, so the image list holds type icons
                    ' only.
                    NodeImageModel.SelectedImageKey = rowTypeDevice("fldKodType")
                    NodeImageModel.ImageKey = rowTypeDevice("fldKodType")
                    NodeImageModel.Tag = rowModelDevice("fldKodModel")
                    If bb = True Then
                        NodeImageModel.Checked = rowModelDevice(ff)
                    End If
                    NodeImageType.Nodes.Add(NodeImageModel)
                Next
                trv1.Nodes.Add(NodeImageType)
            Next
        End If
        SetPgr(100)
        ' A lone type node is expanded and then at once collapsed again, so it ends up collapsed.
        If trv1.Nodes.Count = 1 Then
            trv1.ExpandAll()
            trv1.CollapseAll()
        End If

        trv1.Show()
        ClearPgr()
        f.Cursor = Cursors.Default
    End Sub
    '------------------
    Public Sub fill_trvDeviceHS(ByRef f As Form, ByRef trv1 As TreeView, ByRef iml As ImageList, ByVal d1 As DateTime, ByVal d2 As DateTime, Optional ByVal bb As Boolean = False, Optional ff As String = "fldCheck")
        ' Same rebuild as fill_trvDevice, but driven by service history instead of device dates.
        f.Cursor = Cursors.WaitCursor
        ' трвМеню
        InitPgr(100)
        SetPgr(3)
        trv1.Nodes.Clear()
        iml.Images.Clear()
        trv1.Hide()
        SetPgr(5)

        Dim rowTypeDevice As DataRow
        Dim rowModelDevice As DataRow
        Dim rows() As DataRow

        Dim dataSet As New DataSet()
        If TypeOfVersion = "0" Then ' локальная версия
            Dim dataAdapterTypeDevice As OleDbDataAdapter
            Dim dataConnection As OleDbConnection = New OleDbConnection(S_Con)

            ' Types qualify through tblHistoryService rows of their devices whose fldD1 is on or
            ' after d1 and whose fldD2 is strictly before d2. This upper bound is exclusive,
            ' unlike the inclusive bounds in fill_trvDevice.
            dataAdapterTypeDevice = New OleDbDataAdapter("SELECT distinctrow tblSprType.fldKodType, tblSprType.fldNameType, tblSprType.fldIcoType, tblSprType.fldCheck, tblSprType.fldCheck1 " & _
                             " FROM tblSprType, tblDevice, tblHistoryService WHERE tblSprType.fldKodType=tblDevice.fldKodType and tblDevice.fldKodType=tblSprType.fldKodType AND tblHistoryService.fldKodDevice=tblDevice.fldKodDevice AND tblHistoryService.fldD1>=? AND tblHistoryService.fldD2<? ORDER BY fldNameType ", dataConnection)
            ' The two Add calls follow the order of the ? marks, d1 first and then d2.
            dataAdapterTypeDevice.SelectCommand.Parameters.Add("fldD1", OleDbType.DBDate)
            dataAdapterTypeDevice.SelectCommand.Parameters.Add("fldD2", OleDbType.DBDate)
            dataAdapterTypeDevice.SelectCommand.Parameters.Item("fldD1").Value = d1
            dataAdapterTypeDevice.SelectCommand.Parameters.Item("fldD2").Value = d2
            dataAdapterTypeDevice.Fill(dataSet, "tblSprType")
            SetPgr(10)

            Dim dataAdapterModelDevice As OleDbDataAdapter
            ' Models use the same history window, so a model shows only if one of its devices has
            ' a matching service record.
            dataAdapterModelDevice = New OleDbDataAdapter("SELECT distinctrow tblSprModel.fldKodType, tblSprModel.fldKodModel, tblSprModel.fldNameModel, tblSprModel.fldCheck, tblSprModel.fldCheck1" & _
                    " FROM tblSprModel, tblDevice, tblHistoryService WHERE tblSprModel.fldKodModel=tblDevice.fldKodModel AND tblDevice.fldKodModel=tblSprModel.fldKodModel AND tblHistoryService.fldKodDevice=tblDevice.fldKodDevice AND tblHistoryService.fldD1>=? AND tblHistoryService.fldD2<? ORDER BY fldNameModel ", dataConnection)
            dataAdapterModelDevice.SelectCommand.Parameters.Add("fldD1", OleDbType.DBDate)
            dataAdapterModelDevice.SelectCommand.Parameters.Add("fldD2", OleDbType.DBDate)
            dataAdapterModelDevice.SelectCommand.Parameters.Item("fldD1").Value = d1
            dataAdapterModelDevice.SelectCommand.Parameters.Item("fldD2").Value = d2
            dataAdapterModelDevice.Fill(dataSet, "tblSprModel")
            SetPgr(20)
        End If
        If dataSet.Tables("tblSprType").Rows.Count > 0 Then
            Dim i As Integer = 0
            Dim d As Double = 0
            ' Progress is split as in fill_trvDevice: for example, 4 types give d = 18.75, and
            ' CInt rounding yields the steps 39, 58, 76 and 95.
            d = 75 / dataSet.Tables("tblSprType").Rows.Count
            For Each rowTypeDevice In dataSet.Tables("tblSprType").Rows
                i = i + 1
                SetPgr(20 + CInt(i * d))
                Dim NodeImageType As New TreeNode(rowTypeDevice("fldNameType"))
                If iml.Images.Item(rowTypeDevice("fldKodType")) Is Nothing Then
                    iml.Images.Add(rowTypeDevice("fldKodType"), System.Drawing.Image.FromStream(New MemoryStream(CType(rowTypeDevice("fldIcoType"), Byte()))))
                End If

                NodeImageType.SelectedImageKey = rowTypeDevice("fldKodType")
                NodeImageType.ImageKey = rowTypeDevice("fldKodType")
                NodeImageType.Tag = rowTypeDevice("fldKodType")
                If bb = True Then
                    NodeImageType.Checked = rowTypeDevice(ff)
                End If

                ' Models are matched to the current type with the same string filter on fldKodType
                ' as in fill_trvDevice.
                Dim stix1 As String = "fldKodType = '" + rowTypeDevice("fldKodType") + "'"
                Dim ssort1 As String = "fldNameModel"
                rows = dataSet.Tables("tblSprModel").Select(stix1, ssort1, DataViewRowState.CurrentRows)
                For Each rowModelDevice In rows
                    Dim NodeImageModel As New TreeNode(rowModelDevice("fldNameModel"))
                    NodeImageModel.SelectedImageKey = rowTypeDevice("fldKodType")
                    NodeImageModel.ImageKey = rowTypeDevice("fldKodType")
                    NodeImageModel.Tag = rowModelDevice("fldKodModel")
                    If bb = True Then
                        NodeImageModel.Checked = rowModelDevice(ff)
                    End If
                    NodeImageType.Nodes.Add(NodeImageModel)
                Next
                trv1.Nodes.Add(NodeImageType)
            Next
        End If
        SetPgr(100)
        ' As above, a single type node is expanded and collapsed again, so it ends up collapsed.
        If trv1.Nodes.Count = 1 Then
            trv1.ExpandAll()
            trv1.CollapseAll()
        End If

        trv1.Show()
        ClearPgr()
        f.Cursor = Cursors.Default
    End Sub
End Module
