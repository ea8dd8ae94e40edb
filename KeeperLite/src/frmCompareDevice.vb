Imports System.IO
Imports System.Media
Imports System
Imports System.Environment
Imports System.Data
Imports System.Data.OleDb
Imports System.Management
Imports System.Drawing.Printing
Imports System.Security.Principal
Imports Microsoft.VisualBasic.DateAndTime


''' <summary>
''' Form that compares the devices stored for the current place, person and depot (trv) with an
''' imported device tree (trv1). It lists imported devices with no database match in trv2 and
''' database devices with no imported match in trv3. From the context menu the user can delete
''' devices, add the unmatched imported devices, or do both at once. Two devices match when their
''' type and model names are equal, and also their serial numbers when SEnableSn is True.
''' </summary>
Public Class frmCompareDevice
    Inherits Parent

    ''' <summary>
    ''' Single OLE DB connection shared by every adapter built in init_comp and by the command used
    ''' for deletions in MenuItem1_Click; it is created only when TypeOfVersion is "0".
    ''' </summary>
    Dim c As OleDbConnection
    ''' <summary>
    ''' Adapter for the joined device query; add_dev(Boolean) replaces its select text to reload one
    ''' newly saved device into ds.
    ''' </summary>
    Dim da As OleDbDataAdapter
    Dim cm As OleDbCommandBuilder
    ''' <summary>
    ''' Holds table "tblDevice" with the joined device, type, model and state columns; add_compl
    ''' reads it to build trv, and add_dev(Boolean) clears it and refills it with a single row after
    ''' each insert.
    ''' </summary>
    Dim ds As New DataSet
    ''' <summary>
    ''' Row shared with add_compl; each recursive call there overwrites it, so a caller must read
    ''' what it needs before recursing.
    ''' </summary>
    Dim dr As DataRow

    ''' <summary>
    ''' Holds the four tables tblSprCorp, tblSprType, tblSprModel and tblDevice used for lookups and
    ''' inserts; add_dev(Boolean) clears it before every lookup so that Rows(0) comes from the query
    ''' just run.
    ''' </summary>
    Dim ds1 As New DataSet
    Dim dr1 As DataRow

    ''' <summary>
    ''' One adapter per ds1 table; init_comp calls FillSchema on each so that ds1 gets the source
    ''' columns and key, and new rows can be made with NewRow.
    ''' </summary>
    Dim da1 As OleDbDataAdapter
    Dim da2 As OleDbDataAdapter
    Dim da3 As OleDbDataAdapter
    Dim da4 As OleDbDataAdapter

    ''' <summary>
    ''' Each builder is bound to the adapter with the same number, so that adapter can derive
    ''' insert, update and delete commands from its select text.
    ''' </summary>
    Dim cm1 As OleDbCommandBuilder
    Dim cm2 As OleDbCommandBuilder
    Dim cm3 As OleDbCommandBuilder
    Dim cm4 As OleDbCommandBuilder

    ''' <summary>
    ''' Codes captured once when the form is created; the initial device query uses these copies,
    ''' while add_dev(Boolean) reads the globals strKodPlace, strKodPeople and strKodDepot directly.
    ''' </summary>
    Dim StrKodPeopleF As String = strKodPeople
    Dim StrKodPlaceF As String = strKodPlace
    Dim StrKodDepotF As String = strKodDepot
    ''' <summary>
    ''' Icons for trv: add_compl adds one image per type code with that code as key, and
    ''' add_dev(Boolean) appends an image for each saved device and uses its numeric index.
    ''' </summary>
    Dim iml As New ImageList
    ''' <summary>
    ''' Last node under the mouse in trv, trv1, trv2 and trv3 respectively, set by the four
    ''' MouseDown handlers.
    ''' </summary>
    Dim mySelectedNode As TreeNode = Nothing
    Dim mySelectedNode1 As TreeNode = Nothing
    Dim mySelectedNode2 As TreeNode = Nothing
    Dim mySelectedNode3 As TreeNode = Nothing

    ''' <summary>
    ''' When True, all four matching functions also require equal serial numbers; when False, only
    ''' type and model names are compared.
    ''' </summary>
    Dim SEnableSn As Boolean = PEnableSn
    Dim SEnableCapacity As Boolean = True
    Dim SEnableVendor As Boolean = False
    Dim SEnableNote As Boolean = False

    ''' <summary>
    ''' Document and placement values copied from the P-prefixed globals in init_comp and written
    ''' into every device row that add_dev(Boolean) creates.
    ''' </summary>
    Public SInvNom As String
    Public SBillNom As String
    Public SBillDate As String
    Public SWayBillNom As String
    Public SWayBillDate As String
    Public SKodSupplier As String
    Public SKodPayer As String
    Public SKodAdd As String
    Public SPayNom As String
    Public SPayDate As String
    Public SKodPlacing As String
    Public SKodState As String
    Public SKodDriver As String
    Public SKodLiquidate As String
    Public SDatePost As DateTime
    Public SDatePlacing As DateTime

    ''' <summary>
    ''' Result of Access("tblDevice"); when False, init_comp disables all four menu items.
    ''' </summary>
    Dim fff As Boolean
    ''' <summary>
    ''' Confirmation texts; s1 is completed with a depot name at run time, and init_comp replaces
    ''' all five with English texts when Lang is "2".
    ''' </summary>
    Dim s1 As String = "Вы действительно хотите удалить помеченные устройства? " + Chr(13) + "Устройства с материалами будут размещены на складе - "
    Dim s2 As String = "Внимание ..."
    Dim s3 As String = "Данные по устройствам уже существуют. Хотите дополнить?"
    Dim s4 As String = "Комплектующие будут извлечены из контейнера."
    Dim s5 As String = "Данные будут сохранены. Вы уверены?" + Chr(13) + "Устройства, отсутствующие в импорте, будут удалены."

    Public Sub New()
        ' Этот вызов является обязательным для конструктора форм Windows Forms.
        InitializeComponent()
        ' init_comp must run after InitializeComponent because it sets control texts and fills the
        ' tree views created there.
        init_comp()
    End Sub
    ''' <summary>
    ''' Builds the whole comparison at load: loads database devices into trv, copies the import tree
    ''' into trv1, then fills trv2 and trv3. The two compare calls at the end need both trv and trv1
    ''' filled first.
    ''' </summary>
    Private Sub init_comp()
        If Lang = "2" Then
            s1 = "You really wish to remove the marked devices?" + Chr(13) + "Devices with materials will be placed in a warehouse - "
            s2 = s_err2
            s3 = "Data on devices already exist. Wish to add?"
            s4 = "Components will be taken from the container."
            s5 = "Data will be kept. Are you sure?" + Chr(13) + "Devices which are not present in import, will be deleted."

            Me.Text = "Comparison of devices ( the contextual menu-right the button of the mouse )"
            Me.GroupBox1.Text = " Devices "
            Me.GroupBox2.Text = " Data of import "
            Me.GroupBox3.Text = " Not found devices "
            Me.GroupBox4.Text = " Devices which are not present in import "
            Me.MenuItem1.Text = "To delete devices"
            Me.MenuItem2.Text = "To save data of import"
            Me.MenuItem3.Text = "To add not found devices"
            Me.MenuItem4.Text = "To delete devices which are not present in import"
        End If
        ' Add any initialization after the InitializeComponent call.

        SInvNom = PInvNom
        SBillNom = PBillNom
        SBillDate = PBillDate
        SWayBillNom = PWayBillNom
        SWayBillDate = PWayBillDate
        SKodSupplier = PKodSupplier
        SKodPayer = PKodPayer
        SKodAdd = PKodAdd
        SPayNom = PPayNom
        SPayDate = PPayDate
        SKodPlacing = PKodPlacing
        SKodState = PKodState
        SKodDriver = PKodDriver

        SKodLiquidate = PKodLiquidate
        SDatePost = PDatePost
        SDatePlacing = PDatePlacing

        trv.ImageList = iml
        ' The Access result only disables the menu items; the comparison trees are still built
        ' when it is False.
        fff = Access("tblDevice")

        If fff = False Then
            MenuItem1.Enabled = False
            MenuItem2.Enabled = False
            MenuItem3.Enabled = False
            MenuItem4.Enabled = False
        End If

        If TypeOfVersion = "0" Then
            c = New OleDbConnection(S_Con)
            ' Loads only devices at the captured place, person and depot. Because the query joins
            ' type, model and state, a device without matching rows there is not shown in trv and
            ' takes no part in the comparison.
            da = New OleDbDataAdapter("select tblSprState.fldR, tblSprState.fldG, tblSprState.fldB, tblSprState.fldColor, tblDevice.fldKodType, tblDevice.fldKodModel, tblDevice.fldRas, tblDevice.fldKompl, tblDevice.fldHistoryMove, tblDevice.fldInvNom, tblDevice.fldSerNom, tblDevice.fldKodDevice1, tblDevice.fldKodDevice, tblSprType.fldNameType, tblSprType.fldIcoType, tblSprModel.fldNameModel " + "from tblDevice, tblSprType, tblSprModel, tblSprState " + "where tblDevice.fldKodPlace='" + StrKodPlaceF + "' " + "and tblDevice.fldKodPeople='" + StrKodPeopleF + "' " + "and tblDevice.fldKodDepot='" + StrKodDepotF + "' " + "and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel AND tblDevice.fldKodState=tblSprState.fldKodState ", c)
            da.Fill(ds, "tblDevice")

            ' FillSchema gives each ds1 table its columns and key from the source; the following
            ' Fill with the same select only adds the rows that match it.
            da1 = New OleDbDataAdapter("select * from tblSprCorp where fldKodCorp='xxx' ", c)
            cm1 = New OleDbCommandBuilder(da1)
            da1.FillSchema(ds1, SchemaType.Source, "tblSprCorp")
            da1.Fill(ds1, "tblSprCorp")

            da2 = New OleDbDataAdapter("select * from tblSprType where fldKodType='xxx' ", c)
            cm2 = New OleDbCommandBuilder(da2)
            da2.FillSchema(ds1, SchemaType.Source, "tblSprType")
            da2.Fill(ds1, "tblSprType")

            da3 = New OleDbDataAdapter("select * from tblSprModel where fldKodModel='xxx' ", c)
            cm3 = New OleDbCommandBuilder(da3)
            da3.FillSchema(ds1, SchemaType.Source, "tblSprModel")
            da3.Fill(ds1, "tblSprModel")

            da4 = New OleDbDataAdapter("select * from tblDevice where fldKodDevice='xxx' ", c)
            cm4 = New OleDbCommandBuilder(da4)
            da4.FillSchema(ds1, SchemaType.Source, "tblDevice")
            da4.Fill(ds1, "tblDevice")
        End If

        ' Without arguments, add_dev rebuilds trv from ds; it must run before compare_Dev and
        ' compare_DevM, which both search trv.
        add_dev()

        ' trv1 and trv2 hold nodes copied from ProgTree, whose ImageIndex values refer to ImgProg,
        ' so they use that list instead of iml.
        If ImgProg IsNot Nothing Then
            Me.trv1.ImageList = ImgProg
            Me.trv2.ImageList = ImgProg
        End If

        ' With no ProgTree, trv1 stays empty, so compare_Dev adds nothing to trv2 and compare_DevM
        ' puts every device of trv into trv3.
        If ProgTree IsNot Nothing Then
            set_copy(Nothing, Nothing)
        End If

        ' compare_Dev runs first and, through compare_Dev1, stores on each matched trv1 node the
        ' trv node and device code it matched; add_dev(Boolean) later uses those values to attach
        ' new devices.
        compare_Dev(Nothing)

        compare_DevM(Nothing)

    End Sub

    ''' <summary>
    ''' Recursively copies ProgTree into trv1: with t Nothing it starts at ProgTree's roots and adds
    ''' the copies to trv1, otherwise it copies t's children under tt. Each copy gets text, tag,
    ''' images and TrClone data from its source, is checked, and has its own children built before
    ''' it is attached.
    ''' </summary>
    Private Sub set_copy(ByRef t As MytreeNode, ByRef tt As MytreeNode)

        Dim T1 As MytreeNode
        Dim N1 As MytreeNode

        If t Is Nothing Then
            For Each T1 In ProgTree.Nodes

                N1 = New MytreeNode
                N1.Text = T1.Text
                N1.Tag = T1.Tag
                N1.ImageIndex = T1.ImageIndex
                N1.SelectedImageIndex = T1.SelectedImageIndex
                N1.TrClone(T1)
                set_copy(T1, N1)
                N1.Checked = True
                If tt Is Nothing Then
                    Me.trv1.Nodes.Add(N1)
                Else
                    tt.Nodes.Add(N1)
                End If

            Next
        Else
            For Each T1 In t.Nodes

                N1 = New MytreeNode
                N1.Text = T1.Text
                N1.Tag = T1.Tag
                N1.ImageIndex = T1.ImageIndex
                N1.SelectedImageIndex = T1.SelectedImageIndex

                N1.TrClone(T1)
                set_copy(T1, N1)
                N1.Checked = True
                If tt Is Nothing Then
                    Me.trv1.Nodes.Add(N1)
                Else
                    tt.Nodes.Add(N1)
                End If

            Next
        End If

    End Sub


    ''' <summary>
    ''' Walks trv depth-first and, for each device that no node of trv1 matches, adds a clone to
    ''' trv3 whose ttt points back to the trv node. Children are tested on their own, so an
    ''' unmatched child is listed in trv3 even when its parent matched.
    ''' </summary>
    Private Sub compare_DevM(ByVal t As MDev)

        Dim T1 As MDev
        Dim T2 As MDev

        If t Is Nothing Then
            For Each T1 In trv.Nodes

                If Not compare_DevM1(Nothing, T1) Then
                    ' Clone copies the whole subtree, so the copied children are cleared below and
                    ' the real children are checked separately by the recursion, keeping trv3
                    ' flat.
                    T2 = T1.Clone()

                    T2.KodDevice = T1.KodDevice
                    T2.SKodDevice1 = T1.SKodDevice1
                    T2.SType = T1.SType
                    T2.SModel = T1.SModel
                    T2.SSerNom = T1.SSerNom
                    ' ttt keeps the link to the trv node that dele_D moves children away from and
                    ' finally removes.
                    T2.ttt = T1
                    If T2.GetNodeCount(False) > 0 Then
                        T2.Nodes.Clear()
                    End If
                    T2.Checked = True
                    Me.trv3.Nodes.Add(T2)
                End If

                Call compare_DevM(T1)

            Next
        Else
            For Each T1 In t.Nodes

                If Not compare_DevM1(Nothing, T1) Then
                    T2 = T1.Clone()

                    T2.KodDevice = T1.KodDevice
                    T2.SKodDevice1 = T1.SKodDevice1
                    T2.SType = T1.SType
                    T2.SModel = T1.SModel
                    T2.SSerNom = T1.SSerNom
                    T2.ttt = T1
                    If T2.GetNodeCount(False) > 0 Then
                        T2.Nodes.Clear()
                    End If
                    T2.Checked = True
                    Me.trv3.Nodes.Add(T2)
                End If

                Call compare_DevM(T1)

            Next
        End If

    End Sub
    ''' <summary>
    ''' Searches trv1 depth-first for an imported node equal to device t1. Type and model names must
    ''' match after trimming and upper-casing, e.g. " Printer " matches "PRINTER", and serial
    ''' numbers must also match when SEnableSn is True. Returns True on the first hit; an empty trv1
    ''' gives False.
    ''' </summary>
    Private Function compare_DevM1(ByVal t As MytreeNode, ByVal t1 As MDev) As Boolean

        Dim T2 As MytreeNode


        If t Is Nothing Then
            For Each T2 In Me.trv1.Nodes
                ' A miss on this node still searches its children, so a match at any depth of the
                ' import counts.
                If t1.SType.ToUpper.Trim = T2.NameType.ToUpper.Trim And t1.SModel.ToUpper.Trim = T2.NameModel.ToUpper.Trim AndAlso IIf(SEnableSn, (t1.SSerNom.ToUpper.Trim) = (T2.SerNom.ToUpper.Trim), True) Then
                    Return True
                Else
                    If compare_DevM1(T2, t1) Then
                        Return True
                    End If
                End If
            Next
        Else
            For Each T2 In t.Nodes

                If t1.SType.ToUpper.Trim = T2.NameType.ToUpper.Trim And t1.SModel.ToUpper.Trim = T2.NameModel.ToUpper.Trim AndAlso IIf(SEnableSn, (t1.SSerNom.ToUpper.Trim) = (T2.SerNom.ToUpper.Trim), True) Then
                    Return True
                Else
                    If compare_DevM1(T2, t1) Then
                        Return True
                    End If
                End If
            Next
        End If

        Return False

    End Function
    ''' <summary>
    ''' Walks trv1 depth-first and adds each imported node with no match in trv to trv2 as a flat
    ''' clone. A node is tested before its children are visited, so a matched parent already carries
    ''' tP and PKodDevice from compare_Dev1 when an unmatched child copies them from it.
    ''' </summary>
    Private Sub compare_Dev(ByRef t As MytreeNode)

        Dim T1 As MytreeNode
        Dim T2 As MytreeNode
        Dim TP As MytreeNode

        If t Is Nothing Then
            For Each T1 In trv1.Nodes
                If Not compare_Dev1(Nothing, T1) Then
                    T2 = T1.Clone()
                    T2.TrClone(T1)
                    ' Kompl True records that the imported device had components; add_dev(Boolean)
                    ' writes it to fldKompl.
                    If T2.GetNodeCount(False) > 0 Then
                        T2.Nodes.Clear()
                        T2.Kompl = True
                    End If
                    T2.Checked = True

                    ' An unmatched child of a matched node inherits that match as its future
                    ' parent. For example, an imported disk under a matched computer gets the
                    ' computer's trv node and device code; a root gets no tP.
                    If T1.Parent Is Nothing Then
                        T2.tP = Nothing
                    Else
                        TP = T1.Parent
                        T2.tP = TP.tP
                        T2.PKodDevice = TP.PKodDevice
                    End If

                    ' trv2 is flat; parent links survive only through tP and PKodDevice set here
                    ' and through KodGr and KodGr1, which add_dev(Boolean) reads.
                    trv2.Nodes.Add(T2)

                End If
                Call compare_Dev(T1)
            Next
        Else
            For Each T1 In t.Nodes
                If Not compare_Dev1(Nothing, T1) Then

                    T2 = T1.Clone()
                    T2.TrClone(T1)
                    If T2.GetNodeCount(False) > 0 Then
                        T2.Nodes.Clear()
                        T2.Kompl = True
                    End If
                    T2.Checked = True
                    If T1.Parent Is Nothing Then
                        T2.tP = Nothing
                    Else
                        TP = T1.Parent
                        T2.tP = TP.tP
                        T2.PKodDevice = TP.PKodDevice
                    End If

                    trv2.Nodes.Add(T2)

                End If
                Call compare_Dev(T1)
            Next
        End If

    End Sub
    ''' <summary>
    ''' Searches trv depth-first for a device equal to imported node t1, using the same rule as
    ''' compare_DevM1. On a hit it also writes that device node and its KodDevice into t1.tP and
    ''' t1.PKodDevice, so a True result leaves t1 pointing at the first matching device.
    ''' </summary>
    Private Function compare_Dev1(ByRef t As MDev, ByRef t1 As MytreeNode) As Boolean

        Dim T2 As MDev

        If t Is Nothing Then
            For Each T2 In trv.Nodes
                If T2.SType.ToUpper.Trim = t1.NameType.ToUpper.Trim And T2.SModel.ToUpper.Trim = t1.NameModel.ToUpper.Trim AndAlso IIf(SEnableSn, T2.SSerNom.ToUpper.Trim = t1.SerNom.ToUpper.Trim, True) Then

                    t1.tP = T2
                    t1.PKodDevice = T2.KodDevice
                    Return True
                Else
                    ' The search descends into each device's children, so a match deep in trv is
                    ' still found; the first hit in depth-first order wins.
                    If compare_Dev1(T2, t1) Then
                        Return True
                    End If
                End If
            Next
        Else
            For Each T2 In t.Nodes

                If T2.SType.ToUpper.Trim = t1.NameType.ToUpper.Trim And T2.SModel.ToUpper.Trim = t1.NameModel.ToUpper.Trim AndAlso IIf(SEnableSn, T2.SSerNom.ToUpper.Trim = t1.SerNom.ToUpper.Trim, True) Then

                    t1.tP = T2
                    t1.PKodDevice = T2.KodDevice
                    Return True
                Else
                    If compare_Dev1(T2, t1) Then
                        Return True
                    End If
                End If
            Next
        End If

        Return False

    End Function

    ''' <summary>
    ''' Rebuilds trv from ds, starting at the rows whose fldKodDevice1 is "xxx", which add_compl
    ''' treats as top level; with no rows the tree is only cleared.
    ''' </summary>
    Private Sub add_dev()

        If ds.Tables("tblDevice").Rows.Count > 0 Then

            Me.trv.Nodes.Clear()
            add_compl(Nothing, "xxx")

        Else
            Me.trv.Nodes.Clear()

        End If

    End Sub
    ''' <summary>
    ''' Adds the ds rows whose fldKodDevice1 equals fexp, sorted by type name then model name, as
    ''' children of t, or as roots when t is Nothing. Each row's own children are added by recursing
    ''' with its fldKodDevice before the node is attached, so the subtree is built depth-first.
    ''' </summary>
    Private Sub add_compl(ByRef t As TreeNode, ByVal fexp As String)

        Dim foundRows() As System.Data.DataRow

        Dim str As String
        Dim sort1 As String

        str = "fldKodDevice1 = '" + Trim(fexp) + "'"
        sort1 = "fldNameType, fldNameModel"

        foundRows = ds.Tables("tblDevice").Select(str, sort1, DataViewRowState.CurrentRows)

        If foundRows.Length > 0 Then

            Dim t1 As MDev
            Dim dRow As DataRow
            For Each dRow In foundRows
                dr = dRow

                t1 = New MDev
                t1.SetString(dr)

                ' The icon bytes are decoded only for the first row of each type code; later rows
                ' of the same type reuse the image by key.
                If iml.Images.Item(dr(("fldKodType"))) Is Nothing Then
                    iml.Images.Add(dr(("fldKodType")), Image.FromStream(New MemoryStream(CType(dr(("fldIcoType")), Byte()))))
                End If

                t1.ImageKey = dr(("fldKodType"))
                t1.SelectedImageKey = dr(("fldKodType"))

                ' The key is read from dr before the call, because the recursive call reassigns
                ' dr.
                add_compl(t1, dr(("fldKodDevice")))

                If t Is Nothing Then
                    trv.Nodes.Add(t1)
                Else
                    t.Nodes.Add(t1)
                End If

            Next
        End If

    End Sub

    ''' <summary>
    ''' A TreeView does not select a node on a right click by itself; selecting the node under the
    ''' cursor here lets the context menu act on it, and the next three handlers do the same for
    ''' their trees.
    ''' </summary>
    Private Sub trv_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trv.MouseDown

        mySelectedNode = trv.GetNodeAt(e.X, e.Y)

        If mySelectedNode IsNot Nothing Then
            trv.SelectedNode = mySelectedNode
            trv.Select()
        End If

    End Sub
    Private Sub trv1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trv1.MouseDown

        mySelectedNode1 = trv1.GetNodeAt(e.X, e.Y)

        If mySelectedNode1 IsNot Nothing Then
            trv1.SelectedNode = mySelectedNode1
            trv1.Select()
        End If

    End Sub
    Private Sub trv2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trv2.MouseDown

        mySelectedNode2 = trv2.GetNodeAt(e.X, e.Y)

        If mySelectedNode2 IsNot Nothing Then
            trv2.SelectedNode = mySelectedNode2
            trv2.Select()
        End If

    End Sub
    Private Sub trv3_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trv3.MouseDown

        mySelectedNode3 = trv3.GetNodeAt(e.X, e.Y)

        If mySelectedNode3 IsNot Nothing Then
            trv3.SelectedNode = mySelectedNode3
            trv3.Select()
        End If

    End Sub

    ''' <summary>
    ''' Deletes or parks every checked device of trv. deleMDev walks each root subtree, counting
    ''' checked nodes in k and asking for confirmation once; afterwards the sibling loop removes
    ''' from the tree the nodes it flagged with SetDele.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Dim anf As Boolean = False
        Dim del As Boolean = False

        Dim k As Integer = 0

        Dim sc As Object = Nothing
        ' sc is typed Object, so its members are bound at run time; it is created only when
        ' TypeOfVersion is "0".
        If TypeOfVersion = "0" Then
            sc = New OleDbCommand("select * from tblSprFirm where fldKodFirm='xxx' ", c)
        End If

        Dim t As MDev
        For Each t In trv.Nodes
            deleMDev(sc, t, k, anf, del)
        Next
        Dim t0 As MDev
        ' With k at zero nothing was checked and nothing was flagged, so the tree is left as it
        ' is.
        If k <> 0 Then
            t0 = trv.Nodes(0)
            Do While Not t0 Is Nothing
                ' The next sibling is taken before Remove, because a removed node no longer links
                ' to its former siblings.
                Dim t2 As MDev = t0.NextNode

                If t0.SetDele Then
                    t0.Remove()
                Else
                    Call removeNode(t0)
                End If
                t0 = t2

            Loop
        End If


    End Sub

    ''' <summary>
    ''' Removes the flagged descendants of tt with the same sibling walk as MenuItem1_Click,
    ''' recursing into each node it keeps; a node without children returns at once.
    ''' </summary>
    Private Sub removeNode(ByRef tt As MDev)

        If tt.GetNodeCount(False) <= 0 Then
            Exit Sub
        End If

        Dim t0 As MDev
        t0 = tt.Nodes(0)
        Do While Not t0 Is Nothing
            Dim t2 As MDev = t0.NextNode
            If t0.SetDele Then
                t0.Remove()
            Else
                Call removeNode(t0)
            End If
            t0 = t2
        Loop

    End Sub

    ''' <summary>
    ''' Handles t, then all its descendants in pre-order. anf becomes True at the first checked
    ''' node, where the user is asked once, and del keeps that answer for the rest of the walk; both
    ''' are shared across calls through ByRef. Only checked nodes without children are changed in
    ''' the database; a checked node with children is counted in k but not changed itself.
    ''' </summary>
    Private Sub deleMDev(ByRef sc As Object, ByRef t As MDev, ByRef k As Integer, ByRef anf As Boolean, ByRef del As Boolean)

        If t.Checked Then
            k = k + 1

            If Not anf Then
                anf = True
                Dim s As String
                s = tblCommand1("select fldName from tblSprDepot where fldKodDepot='" + PDepotDeviceDelete + "' ")

                If MsgShow(Me, s1 + s, 1, s2) Then
                    del = True
                End If
            End If

            If del Then
                If t.GetNodeCount(False) <= 0 Then
                    ' ExecuteScalar below returns the first column of the first row of this query,
                    ' so any tblMotionOutlay row for the device selects the first branch.
                    sc.CommandText = "select * from tblMotionOutlay where fldKodDevice='" + t.KodDevice + "' "
                    If sc.Connection.State = ConnectionState.Closed Then sc.Connection.Open()

                    ' Such a device is kept but moved to depot PDepotDeviceDelete, with its
                    ' people, place, firm, shop and site codes set to "xxx"; any other device is
                    ' deleted together with its dependent rows.
                    If sc.ExecuteScalar <> "" Then

                        tblCommand("update tblDevice set fldKodPeople='xxx', fldKodPlace='xxx', fldKodFirm='xxx', fldKodShop='xxx', fldKodSite='xxx', fldKodDepot='" + PDepotDeviceDelete + "' where fldKodDevice='" + t.KodDevice + "' ")

                        t.setDele = True

                    Else

                        sc.CommandText = "delete from tblDevice where fldKodDevice='" + t.KodDevice + "' "
                        If sc.Connection.State = ConnectionState.Closed Then sc.Connection.Open()
                        Dim n As Boolean = sc.ExecuteNonQuery()

                        sc.CommandText = "delete from tblMotionOutlay where fldKodDevice='" + t.KodDevice + "' "
                        If sc.Connection.State = ConnectionState.Closed Then sc.Connection.Open()
                        n = sc.ExecuteNonQuery()

                        sc.CommandText = "delete from tblHistoryMove where fldKodDevice='" + t.KodDevice + "' "
                        If sc.Connection.State = ConnectionState.Closed Then sc.Connection.Open()
                        n = sc.ExecuteNonQuery()

                        sc.CommandText = "delete from tblDeviceMolPeople where fldKodDevice='" + t.KodDevice + "' "
                        If sc.Connection.State = ConnectionState.Closed Then sc.Connection.Open()
                        n = sc.ExecuteNonQuery()

                        sc.CommandText = "delete from tblDeviceServicePeople where fldKodDevice='" + t.KodDevice + "' "
                        If sc.Connection.State = ConnectionState.Closed Then sc.Connection.Open()
                        n = sc.ExecuteNonQuery()

                        ' The people rows of plans and service history are found through EXISTS on
                        ' tblPlanService and tblHistoryService, so they must be deleted before
                        ' those parent rows or the subquery would find nothing. The "0" and "1"
                        ' variants differ only in DELETE syntax.
                        If TypeOfVersion = "0" Then
                            sc.CommandText = "DELETE  tblPlanServicePeople.*  FROM  tblPlanServicePeople WHERE exists (select * from  tblPlanService where tblPlanService.fldKodPlan=tblPlanServicePeople.fldKodPlan and  tblPlanService.fldKodDevice='" + t.KodDevice + "' )"
                        End If
                        If TypeOfVersion = "1" Then
                            sc.CommandText = "DELETE FROM  tblPlanServicePeople WHERE exists (select * from  tblPlanService where tblPlanService.fldKodPlan=tblPlanServicePeople.fldKodPlan and  tblPlanService.fldKodDevice='" + t.KodDevice + "' )"
                        End If

                        If sc.Connection.State = ConnectionState.Closed Then sc.Connection.Open()
                        n = sc.ExecuteNonQuery()

                        sc.CommandText = "delete from tblPlanService where fldKodDevice='" + t.KodDevice + "' "
                        If sc.Connection.State = ConnectionState.Closed Then sc.Connection.Open()
                        n = sc.ExecuteNonQuery()

                        If TypeOfVersion = "0" Then
                            sc.CommandText = "delete tblHistoryServicePeople.* from tblHistoryServicePeople where exists (select * from tblHistoryService where tblHistoryService.fldKodHistory=tblHistoryServicePeople.fldKodHistory and tblHistoryService.fldKodDevice='" + t.KodDevice + "' ) "
                        End If
                        If TypeOfVersion = "1" Then
                            sc.CommandText = "delete from tblHistoryServicePeople where exists (select * from tblHistoryService where tblHistoryService.fldKodHistory=tblHistoryServicePeople.fldKodHistory and tblHistoryService.fldKodDevice='" + t.KodDevice + "' ) "
                        End If
                        If sc.Connection.State = ConnectionState.Closed Then sc.Connection.Open()
                        n = sc.ExecuteNonQuery()

                        sc.CommandText = "delete from tblHistoryService where fldKodDevice='" + t.KodDevice + "' "
                        If sc.Connection.State = ConnectionState.Closed Then sc.Connection.Open()
                        n = sc.ExecuteNonQuery()

                        t.SetDele = True

                    End If

                End If

            End If

        End If

        Dim t1 As MDev
        For Each t1 In t.Nodes
            deleMDev(sc, t1, k, anf, del)
        Next

    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        add_dev(True)
    End Sub
    ''' <summary>
    ''' Saves each checked node of trv2 as a new device at the current place, person and depot, and
    ''' adds it to trv. b True asks first when that location already has devices; b False, as passed
    ''' by MenuItem2_Click, skips the question. Nothing happens when trv2 is empty.
    ''' </summary>
    Private Sub add_dev(ByVal b As Boolean)

        If trv2.GetNodeCount(False) > 0 Then

            If tblCommand1("select * from tblDevice where fldKodPlace='" + strKodPlace + "' and fldKodPeople='" + strKodPeople + "' and fldKodDepot='" + strKodDepot + "' ") <> "" Then
                If b Then
                    ' A refusal leaves b False, and nothing is saved.
                    If MsgShow(Me, s3, 1, s2) Then
                        b = True
                    Else
                        b = False
                    End If
                Else
                    b = True
                End If
            Else
                b = True
            End If


            If b Then

                ' These locals hold the type, model and corporation codes of the current node;
                ' inside this block they hide the message fields with the same names.
                Dim s1 As String = "xxx"
                Dim s2 As String = "xxx"
                Dim s3 As String = "xxx"

                Dim img1 As Byte() = New Byte(1500) {}

                Dim tblNew As DataRow = Nothing
                Dim b2 As Boolean = False

                Me.Cursor = Cursors.WaitCursor

                Dim t As MytreeNode
                For Each t In trv2.Nodes

                    If t.Checked Then

                        Try

                            ' ds1 is cleared before every lookup so that the row count and Rows(0)
                            ' below reflect only the query just filled.
                            ds1.Clear()

                            ' Names are trimmed, apostrophes become spaces and the result is cut
                            ' to 40 characters, so "Data'Line" is looked up as "Data Line"; a new
                            ' corporation is created only when no row has exactly that name.
                            Dim s As String = t.NameCorp.Trim
                            s = s.Replace("'", " ")

                            If s.Length > 40 Then
                                s = s.Substring(0, 40)
                            End If

                            If TypeOfVersion = "0" Then
                                da1.SelectCommand.CommandText = "select * from tblSprCorp where fldName='" + s + "' "
                                da1.Fill(ds1, "tblSprCorp")
                            End If

                            If ds1.Tables("tblSprCorp").Rows.Count > 0 Then
                                s3 = ds1.Tables("tblSprCorp").Rows(0).Item("fldKodCorp")
                            Else
                                ds1.Clear()
                                ' A new reference row is keyed through add_tmp, then passed to
                                ' test_key, add_Row and, when TypeOfVersion is "0", update_table
                                ' with da1; its fldKodCorp becomes the corporation code.
                                tblNew = ds1.Tables("tblSprCorp").NewRow()

                                add_tmp(tblNew, "fldKodCorp")

                                tblNew.Item("fldName") = s
                                tblNew.Item("fldNote") = EmptyString
                                tblNew.Item("fldWWW") = " "
                                tblNew.Item("fldOperator") = user_fio

                                test_key("tblSprCorp", "fldKodCorp", tblNew.Item("fldKodCorp"), tblNew)
                                add_Row(ds1, tblNew, "tblSprCorp", "fldKodCorp")
                                If TypeOfVersion = "0" Then
                                    update_table(ds1, da1, "tblSprCorp", "fldKodCorp", tblNew, True, 1)
                                End If

                                s3 = tblNew.Item("fldKodCorp")

                            End If

                            ds1.Clear()
                            s = t.NameType.Trim
                            s = s.Replace("'", " ")

                            If s.Length > 248 Then
                                s = s.Substring(0, 248)
                            End If

                            If TypeOfVersion = "0" Then
                                da2.SelectCommand.CommandText = "select * from tblSprType where fldNameType='" + s + "' "
                                da2.Fill(ds1, "tblSprType")
                            End If

                            ' When the type name is new, the type row is created and a model
                            ' lookup also runs inside this branch; the model is resolved again
                            ' below in every case.
                            If ds1.Tables("tblSprType").Rows.Count > 0 Then

                                s1 = ds1.Tables("tblSprType").Rows(0).Item("fldKodType")

                            Else
                                ds1.Clear()
                                tblNew = ds1.Tables("tblSprType").NewRow()

                                add_tmp(tblNew, "fldKodType")

                                tblNew.Item("fldNameType") = s
                                tblNew.Item("fldCheck1") = False
                                tblNew.Item("fldCheck") = False
                                tblNew.Item("fldOperator") = user_fio
                                tblNew.Item("fldNote") = EmptyString
                                ' The new type takes its icon bytes from the imported node's
                                ' image.
                                tblNew.Item("fldIcoType") = t.image

                                test_key("tblSprType", "fldKodType", tblNew.Item("fldKodType"), tblNew)
                                add_Row(ds1, tblNew, "tblSprType", "fldKodType")
                                If TypeOfVersion = "0" Then
                                    update_table(ds1, da2, "tblSprType", "fldKodType", tblNew, True, 1)
                                End If

                                s1 = tblNew.Item("fldKodType")

                                ds1.Clear()
                                s = t.NameModel.Trim
                                s = s.Replace("'", " ")

                                If s.Length > 248 Then
                                    s = s.Substring(0, 248)
                                End If

                                If TypeOfVersion = "0" Then
                                    da3.SelectCommand.CommandText = "select * from tblSprModel where fldNameModel='" + s + "' "
                                    da3.Fill(ds1, "tblSprModel")
                                End If

                                If ds1.Tables("tblSprModel").Rows.Count > 0 Then
                                s2 = ds1.Tables("tblSprModel").Rows(0).Item("fldKodModel")
                                Else
                                ds1.Clear()
                                tblNew = ds1.Tables("tblSprModel").NewRow()
                                add_tmp(tblNew, "fldKodModel")

                                tblNew.Item("fldKodType") = s1
                                tblNew.Item("fldNameModel") = s
                                tblNew.Item("fldCheck") = False
                                tblNew.Item("fldCheck1") = False
                                tblNew.Item("fldOperator") = user_fio

                                tblNew.Item("fldKodEdizm") = tblCommand1("SELECT top 1 fldKodEdizm FROM tblEdizm ORDER BY fldName")

                                tblNew.Item("fldKompl") = False

                                tblNew.Item("fldCapacity") = t.Capacity

                                tblNew.Item("fldNFile") = EmptyString

                                s = t.Note.Trim
                                If s.Length > 250 Then
                                    s = s.Substring(0, 250)
                                End If

                                tblNew.Item("fldNote") = s
                                tblNew.Item("fldKodCorp") = s3

                                test_key("tblSprModel", "fldKodModel", tblNew.Item("fldKodModel"), tblNew)
                                add_Row(ds1, tblNew, "tblSprModel", "fldKodModel")
                                If TypeOfVersion = "0" Then
                                    update_table(ds1, da3, "tblSprModel", "fldKodModel", tblNew, True, 1)
                                End If

                                s2 = tblNew.Item("fldKodModel")
                                End If


                            End If

                            ' The model is looked up by name alone, so an existing model with this
                            ' name is reused whatever type it was stored under; a new model is
                            ' linked to type code s1 and corporation code s3.
                            ds1.Clear()
                            s = t.NameModel.Trim
                            s = s.Replace("'", " ")

                            If s.Length > 248 Then
                                s = s.Substring(0, 248)
                            End If

                            If TypeOfVersion = "0" Then
                                da3.SelectCommand.CommandText = "select * from tblSprModel where fldNameModel='" + s + "' "
                                da3.Fill(ds1, "tblSprModel")
                            End If

                            If ds1.Tables("tblSprModel").Rows.Count > 0 Then
                                s2 = ds1.Tables("tblSprModel").Rows(0).Item("fldKodModel")
                            Else
                                ds1.Clear()
                                tblNew = ds1.Tables("tblSprModel").NewRow()
                                add_tmp(tblNew, "fldKodModel")

                                tblNew.Item("fldKodType") = s1
                                tblNew.Item("fldNameModel") = s
                                tblNew.Item("fldCheck") = False
                                tblNew.Item("fldCheck1") = False
                                tblNew.Item("fldOperator") = user_fio

                                tblNew.Item("fldKodEdizm") = tblCommand1("SELECT top 1 fldKodEdizm FROM tblEdizm ORDER BY fldName")

                                tblNew.Item("fldKompl") = False
                                s = t.Note.Trim
                                If s.Length > 250 Then
                                    s = s.Substring(0, 250)
                                End If

                                tblNew.Item("fldNote") = s
                                tblNew.Item("fldKodCorp") = s3
                                tblNew.Item("fldCapacity") = t.Capacity
                                tblNew.Item("fldNFile") = EmptyString

                                test_key("tblSprModel", "fldKodModel", tblNew.Item("fldKodModel"), tblNew)
                                add_Row(ds1, tblNew, "tblSprModel", "fldKodModel")
                                If TypeOfVersion = "0" Then
                                    update_table(ds1, da3, "tblSprModel", "fldKodModel", tblNew, True, 1)
                                End If

                                s2 = tblNew.Item("fldKodModel")

                            End If

                            ' The device key is copied into t.KodDevice at once, so that later
                            ' trv2 nodes whose KodGr1 names this node's KodGr can use it as their
                            ' parent device.
                            ds1.Clear()
                            tblNew = ds1.Tables("tblDevice").NewRow()
                            add_tmp(tblNew, "fldKodDevice")
                            t.KodDevice = tblNew.Item("fldKodDevice")
                            tblNew.Item("fldKodPlace") = strKodPlace
                            tblNew.Item("fldKodPeople") = strKodPeople
                            tblNew.Item("fldKodType") = s1
                            tblNew.Item("fldKodModel") = s2
                            tblNew.Item("fldKodSupplier") = SKodSupplier
                            tblNew.Item("fldSerNom") = t.SerNom
                            tblNew.Item("fldInvNom") = SInvNom
                            tblNew.Item("fldWayBillNom") = SWayBillNom
                            tblNew.Item("fldWayBillDate") = SWayBillDate
                            tblNew.Item("fldBillNom") = SBillNom
                            tblNew.Item("fldBillDate") = SBillDate
                            tblNew.Item("fldDatePost") = SDatePost

                            tblNew.Item("fldPayNom") = SPayNom
                            tblNew.Item("fldPayDate") = SPayDate

                            tblNew.Item("fldGarNom") = EmptyString
                            tblNew.Item("fldGarDate") = EmptyString
                            tblNew.Item("fldGarPeriod") = EmptyString
                            ' fldGarTo gets the date one year before today; a save on 10 March
                            ' stores 10 March of the previous year.
                            tblNew.Item("fldGarTo") = Today.AddYears(-1)
                            tblNew.Item("fldPrice") = 0
                            tblNew.Item("fldKodState") = SKodState
                            tblNew.Item("fldKodDriver") = SKodDriver
                            tblNew.Item("fldMakeDate") = EmptyString
                            tblNew.Item("fldLiquidate") = EmptyString
                            tblNew.Item("fldKodLiquidate") = SKodLiquidate
                            tblNew.Item("fldKompl") = t.Kompl
                            tblNew.Item("fldDatePlacing") = SDatePlacing
                            tblNew.Item("fldFioPlacing") = EmptyString
                            tblNew.Item("fldKodPlacing") = SKodPlacing
                            tblNew.Item("fldProf") = EmptyString
                            tblNew.Item("fldHistoryProf") = False
                            tblNew.Item("fldHistoryMove") = False

                            ' The device starts at top level ("xxx"). A checked trv2 node whose
                            ' KodGr equals this node's KodGr1 supplies its saved KodDevice, and a
                            ' PKodDevice from the match in trv overrides both. A group parent that
                            ' has not been saved yet leaves "xxx", so parents must come earlier in
                            ' trv2, which is the order compare_Dev adds them in.
                            tblNew.Item("fldKodDevice1") = "xxx"

                            If t.KodGr1 <> "xxx" Then

                                Dim tt As MytreeNode
                                For Each tt In trv2.Nodes
                                    If tt.Checked Then
                                        If tt.KodGr = t.KodGr1 Then
                                            If tt.KodDevice = "xxx" Then
                                                Exit For
                                            Else
                                                tblNew.Item("fldKodDevice1") = tt.KodDevice
                                            End If
                                            Exit For
                                        End If
                                    End If
                                Next

                            End If

                            If t.PKodDevice <> "xxx" Then
                                tblNew.Item("fldKodDevice1") = t.PKodDevice
                            End If

                            tblNew.Item("fldKodDepot") = strKodDepot
                            tblNew.Item("fldOperator") = user_fio
                            tblNew.Item("fldNote") = EmptyString
                            tblNew.Item("fldRas") = False
                            tblNew.Item("fldKodDeviceOld") = "xxx"

                            tblNew.Item("fldCourseU") = 0
                            tblNew.Item("fldPriceU") = 0
                            tblNew.Item("fldKodPayer") = SKodPayer
                            tblNew.Item("fldKodAdd") = SKodAdd
                            tblNew.Item("fldPrice2") = 0
                            tblNew.Item("fldPrice3") = 0
                            tblNew.Item("fldKodOrder") = "xxx"
                            test_key("tblDevice", "fldKodDevice", tblNew.Item("fldKodDevice"), tblNew)
                            add_Row(ds1, tblNew, "tblDevice", "fldKodDevice")
                            If TypeOfVersion = "0" Then
                                update_table(ds1, da4, "tblDevice", "fldKodDevice", tblNew, True, 1)
                            End If


                        Catch ex As Exception
                            ' Any error shows its message and ends the whole loop, so nodes after
                            ' the failing one are not processed.
                            MsgShow(Me, ex.Message, 0, Me.Text)
                            Exit For
                        End Try

                        Dim t1 As New MDev
                        ' ds is cleared and refilled with the new device alone, joined as in
                        ' init_comp, so its trv node shows the same columns as the loaded ones; if
                        ' the row is not found, the loop stops.
                        ds.Clear()
                        If TypeOfVersion = "0" Then
                            da.SelectCommand.CommandText = "select tblSprState.fldR, tblSprState.fldG, tblSprState.fldB, tblSprState.fldColor, tblDevice.fldKodType, tblDevice.fldKodModel, tblDevice.fldRas, tblDevice.fldKompl, tblDevice.fldHistoryMove, tblDevice.fldInvNom, tblDevice.fldSerNom, tblDevice.fldKodDevice1, tblDevice.fldKodDevice, tblSprType.fldNameType, tblSprType.fldIcoType, tblSprModel.fldNameModel " + "from tblDevice, tblSprType, tblSprModel, tblSprState " + "where tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel AND tblDevice.fldKodState=tblSprState.fldKodState" + " and tblDevice.fldKodDevice='" + tblNew.Item("fldKodDevice") + "' "
                            da.Fill(ds, "tblDevice")
                        End If

                        If ds.Tables("tblDevice").Rows.Count > 0 Then
                            Dim dRow As DataRow = ds.Tables("tblDevice").Rows(0)

                            t1.KodDevice = dRow(("fldKodDevice"))
                            t1.SetString(dRow)

                            ' The icon comes from ImgProg at the imported node's ImageIndex and is
                            ' appended to iml, so the new node uses the last index.
                            iml.Images.Add(ImgProg.Images(t.ImageIndex))

                            t1.ImageIndex = iml.Images.Count - 1
                            t1.SelectedImageIndex = iml.Images.Count - 1

                            ' Setting ttt marks t as saved: group children look here for their
                            ' parent node, and the cleanup loop below removes only saved nodes.
                            t.ttt = t1

                            b2 = False
                            ' The new device goes under the matched device tP when one is set;
                            ' otherwise under the saved node of its KodGr1 group parent; otherwise
                            ' in as a root. A group parent without a saved node exits the loop
                            ' before b2 is set, so the device becomes a root.
                            If t.tP Is Nothing Then

                                If t.KodGr1 <> "xxx" Then

                                    Dim tt As MytreeNode
                                    For Each tt In trv2.Nodes
                                        If tt.Checked Then
                                            If tt.KodGr = t.KodGr1 Then
                                                If tt.ttt Is Nothing Then
                                                    Exit For
                                                Else
                                                    tt.ttt.Nodes.Add(t1)
                                                End If
                                                b2 = True
                                                Exit For
                                            End If
                                        End If
                                    Next

                                    If b2 = False Then
                                        trv.Nodes.Add(t1)
                                    End If

                                Else
                                    trv.Nodes.Add(t1)
                                End If

                            Else
                                t.tP.Nodes.Add(t1)
                            End If
                        Else
                            Exit For
                        End If

                    End If
                    Me.Refresh()

                Next

                ' Removes the checked and saved nodes from trv2, taking each next sibling before
                ' Remove; unchecked nodes and nodes that were not saved stay listed.
                Dim t0 As TreeNode

                t0 = trv2.Nodes(0)
                Do While Not t0 Is Nothing
                    Dim t2 As TreeNode = t0.NextNode

                    ' The cast is needed because trv2.Nodes yields TreeNode, while ttt exists only
                    ' on MytreeNode.
                    If t0.Checked AndAlso CType(t0, MytreeNode).ttt IsNot Nothing Then
                        t0.Remove()
                    End If

                    t0 = t2
                Loop
                Me.Cursor = Cursors.Default
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shows the model name of each trv2 node that received a parent from a match, either a tP or a
    ''' PKodDevice other than "xxx".
    ''' </summary>
    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim t As MytreeNode
        For Each t In trv2.Nodes
            If t.tP IsNot Nothing Or t.PKodDevice <> "xxx" Then
                MsgShow(Me, t.NameModel, 0, s2)
            End If
        Next

    End Sub

    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        dele_D(True)
    End Sub
    ''' <summary>
    ''' Deletes or parks the checked devices of trv3. b True asks for confirmation, naming the depot
    ''' and warning that components are taken out; b False, as passed by MenuItem2_Click, proceeds
    ''' without asking. With no checked node nothing changes.
    ''' </summary>
    Private Sub dele_D(ByVal b As Boolean)

        Dim k1 As Integer = 0

        Dim t1 As MDev
        For Each t1 In trv3.Nodes
            ' Only top-level nodes of trv3 are counted, which covers all of them, since
            ' compare_DevM adds every entry as a root.
            If t1.Checked Then
                k1 = k1 + 1
            End If
        Next

        Dim sDe As String
        ' Falls back to the alphabetically first depot name when PDepotDeviceDelete has none; this
        ' affects only the message, and the update below still uses PDepotDeviceDelete.
        sDe = tblCommand1("select fldName from tblSprDepot where fldKodDepot='" + PDepotDeviceDelete + "' ")
        If sDe = "" Then
            sDe = tblCommand1("select top 1 fldName from tblSprDepot ORDER BY fldName ")
        End If



        If k1 > 0 Then
            If b Then
                If MsgShow(Me, s1 + sDe + Chr(13) + s4, 1, s2) Then
                    b = True
                Else
                    b = False
                End If
            Else
                b = True
            End If
        End If


        If b Then

            If k1 > 0 Then
                Me.Cursor = Cursors.WaitCursor

                Dim t As MDev
                For Each t In trv3.Nodes
                    If t.Checked Then
                        ' Before a device goes, its direct children in trv move up to the device's
                        ' parent, or to top level when it has none, both in tblDevice through
                        ' fldKodDevice1 and in the tree. For example, a removed computer inside a
                        ' rack hands its disks to the rack.
                        If t.ttt.GetNodeCount(False) > 0 Then

                            Dim tp As MDev
                            If t.ttt.Parent Is Nothing Then
                                tp = Nothing
                            Else
                                tp = t.ttt.Parent
                            End If

                            For Each t1 In t.ttt.Nodes

                                If tp Is Nothing Then
                                    ' Top level is written as fldKodDevice1 "xxx", the same value
                                    ' that add_compl starts from.
                                    tblCommand("update tblDevice set fldKodDevice1='xxx' where fldKodDevice='" + t1.KodDevice + "' ")
                                Else

                                    tblCommand("update tblDevice set fldKodDevice1='" + tp.KodDevice + "' where fldKodDevice='" + t1.KodDevice + "' ")
                                End If
                            Next

                            Dim t0 As MDev
                            t0 = t.ttt.Nodes(0)
                            ' NextNode is read before Remove; each node is then re-added under the
                            ' new parent and keeps its own subtree.
                            Do While Not t0 Is Nothing
                                Dim t2 As MDev = t0.NextNode

                                Dim t3 As MDev = t0
                                t0.Remove()

                                If tp Is Nothing Then
                                    trv.Nodes.Add(t3)
                                Else
                                    tp.Nodes.Add(t3)
                                End If

                                t0 = t2
                                Me.Refresh()
                            Loop
                        End If


                        ' Same rule as in deleMDev, but a device with tblMotionOutlay rows has
                        ' only its place, person and depot changed. When TypeOfVersion is "0",
                        ' rows found through EXISTS, including tblWorks, are deleted before
                        ' tblPlanService and tblHistoryService.
                        If tblCommand1("select * from tblMotionOutlay where fldKodDevice='" + t.KodDevice + "' ") <> "" Then

                            tblCommand("update tblDevice set fldKodPeople='xxx', fldKodPlace='xxx', fldKodDepot='" + PDepotDeviceDelete + "' where fldKodDevice='" + t.KodDevice + "' ")

                            t.setDele = True

                        Else

                            tblCommand("delete from tblDevice where fldKodDevice='" + t.KodDevice + "' ")

                            tblCommand("delete from tblMotionOutlay where fldKodDevice='" + t.KodDevice + "' ")
                            tblCommand("delete from tblHistoryMove where fldKodDevice='" + t.KodDevice + "' ")
                            tblCommand("delete from tblDeviceMolPeople where fldKodDevice='" + t.KodDevice + "' ")
                            tblCommand("delete from tblDeviceServicePeople where fldKodDevice='" + t.KodDevice + "' ")
                            If TypeOfVersion = "0" Then
                                tblCommand("DELETE  tblPlanServicePeople.*  FROM  tblPlanServicePeople WHERE exists (select * from  tblPlanService where tblPlanService.fldKodPlan=tblPlanServicePeople.fldKodPlan and  tblPlanService.fldKodDevice='" + t.KodDevice + "' )")
                            End If
                            tblCommand("delete from tblPlanService where fldKodDevice='" + t.KodDevice + "' ")
                            If TypeOfVersion = "0" Then
                                tblCommand("delete tblHistoryServicePeople.* from tblHistoryServicePeople where exists (select * from tblHistoryService where tblHistoryService.fldKodHistory=tblHistoryServicePeople.fldKodHistory and tblHistoryService.fldKodDevice='" + t.KodDevice + "' ) ")
                            End If
                            If TypeOfVersion = "0" Then
                                tblCommand("delete tblWorks.* from tblWorks where exists (select * from tblHistoryService where tblHistoryService.fldKodHistory=tblWorks.fldKodHistory and tblHistoryService.fldKodDevice='" + t.KodDevice + "' ) ")
                            End If
                            tblCommand("delete from tblHistoryService where fldKodDevice='" + t.KodDevice + "' ")

                            t.SetDele = True

                        End If
                    End If

                    Me.Refresh()

                Next


                ' Flagged devices are removed from trv through ttt and from trv3; errors here are
                ' ignored so that one failing removal does not stop the loop, and unflagged nodes
                ' keep their place.
                If trv3.GetNodeCount(False) > 0 Then
                    Dim t0 As MDev
                    t0 = trv3.Nodes(0)
                    Do While Not t0 Is Nothing
                        Dim t2 As MDev = t0.NextNode
                        If t0.SetDele Then
                            Try
                                t0.ttt.Remove()
                                t0.Remove()
                            Catch ex As Exception

                            End Try

                        Else
                            Call removeNode(t0)
                        End If

                        t0 = t2
                        Me.Refresh()
                    Loop
                End If

                Me.Cursor = Cursors.Default
            End If
        End If


    End Sub

    ''' <summary>
    ''' Applies the import as a whole after one confirmation: first removes the checked devices
    ''' missing from the import, then saves the checked unmatched imported devices, and neither call
    ''' asks again.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click

        If MsgShow(Me, s5, 1, s2) Then
            dele_D(False)
            add_dev(False)
        End If

    End Sub

    ''' <summary>
    ''' Shows the wait cursor while it disposes the data set, closes the shared connection if it is
    ''' open and disposes the four tree views.
    ''' </summary>
    Private Sub frmCompareDevice_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Me.Cursor = Cursors.WaitCursor
        ds.Dispose()
        If c.State = ConnectionState.Open Then
            c.Close()
        End If
        trv.Dispose()
        trv1.Dispose()
        trv2.Dispose()
        trv3.Dispose()
        Me.Cursor = Cursors.Default
    End Sub


End Class
