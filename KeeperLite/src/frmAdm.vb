Imports System.Data.OleDb

Public Class frmAdm

    ''' <summary>
    ''' Orders tree nodes by text length first, shorter text first, and breaks ties between equal
    ''' lengths by reverse alphabetical order. For example, "ab" comes before "abc", and "b" comes
    ''' before "a".
    ''' </summary>
    Class NodeSorter
        Implements IComparer
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare


            ' Both arguments are cast straight to TreeNode, so the comparer can only be used on
            ' collections of tree nodes.
            Dim tx As TreeNode = CType(x, TreeNode)
            Dim ty As TreeNode = CType(y, TreeNode)

            ' Будет возвращено сравнение строки только по тем позициям, 
            ' где строки не одинаковой длины 
            If tx.Text.Length <> ty.Text.Length Then
                ' The difference in lengths gives the sign directly. Texts of 3 and 5 characters
                ' give -2, which puts the 3-character node first.
                Return tx.Text.Length - ty.Text.Length
                ' Сортировка по алфавиту по убыванию 
            Else
                ' The arguments are swapped (ty before tx) so that a normal ascending string
                ' comparison yields descending order. For "a" and "b" as x and y, Compare("b",
                ' "a") is positive, so "b" sorts first.
                Return [String].Compare(ty.Text, tx.Text)
            End If


        End Function

    End Class
    ''' <summary>
    ''' odc is the connection behind every form-level adapter built in init_comp. testGrMenu and
    ''' test_tables open their own local connections instead of this one.
    ''' </summary>
    Private c1, c2, c3, c4, odc As OleDbConnection
    ''' <summary>
    ''' One DataSet holds the working copies of tblGrUsers, tblUsers, tblGrMenu, tblGrTables and
    ''' tblUsersPeople, plus the read-only join result tblP. Each show_ and save_ routine clears a
    ''' table and refills it with just the row or group it needs, so after init_comp these tables
    ''' never hold the full lists.
    ''' </summary>
    Dim ds As New DataSet()
    ''' <summary>
    ''' Each adapter is tied to one table in ds. Their SelectCommand text is rewritten before each
    ''' Fill to narrow the result, and da1 to da5 are also the adapters passed to update_table for
    ''' writing back.
    ''' </summary>
    Private da1, da2, da3, da4, da5, da6 As OleDbDataAdapter
    Dim ds3, ds4 As DataSet
    ''' <summary>
    ''' Each command builder generates the INSERT, UPDATE and DELETE commands for its adapter from
    ''' the schema loaded by FillSchema, which is what lets update_table push rows back.
    ''' </summary>
    Private cb1, cb2, cb3, cb4, cb5 As OleDbCommandBuilder
    Dim dr, dr1, dr2, dr3, dr4 As DataRow
    ''' <summary>
    ''' iml1 holds the group icon at index 0 and the user icon at index 1, matching the image
    ''' indexes passed when trv1 nodes are created. iml3, iml5 and imlP each hold a single icon at
    ''' index 0.
    ''' </summary>
    Private iml1, iml3, iml5, imlP As ImageList
    Dim mySelectedNode As TreeNode = Nothing
    Dim mySelectedNode3 As TreeNode = Nothing
    Dim mySelectedNode5 As TreeNode = Nothing
    Dim mySelectedNode1 As TreeNode
    ''' <summary>
    ''' Set by show_users when the stored password cannot be decrypted. While it is set, save_users
    ''' leaves fldP untouched if the password box is blank, instead of overwriting the stored value
    ''' with the blank marker.
    ''' </summary>
    Private keepP As Boolean = False
    ''' <summary>
    ''' Message texts s1 to s5 default to Russian and are replaced with English in init_comp when
    ''' Lang is "2". Chr(13) splits each message onto two lines in the message box.
    ''' </summary>
    Dim s1 As String = "В группе есть пользователи." & Chr(13) & "Удалите сначала их."
    Dim s2 As String = "Внимание ..."
    Dim s3 As String = "Запись будет удалена. Вы уверены?"
    Dim s4 As String = "Слишком длинный пароль." & Chr(13) & "Введите другой пароль."
    Dim s5 As String = "Вы не выбрали пункт меню."
    ''' <summary>
    ''' arr_TName has rows 0 to max_TName and three columns: database table name, Russian caption
    ''' and English caption. The lookups in add_Name and test_tables stop at the first row whose
    ''' name equals "" (an unassigned element compares equal to "" in VB), so an empty row must
    ''' follow the last entry.
    ''' </summary>
    Private Const max_TName As Integer = 100
    Dim arr_TName(max_TName, 2) As String

    ''' <summary>
    ''' InitializeComponent must run before init_comp, because init_comp reads and sets designer
    ''' controls such as the tree views, picture boxes and labels.
    ''' </summary>
    Public Sub New()
        ' Constructor

        ' This is needed by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        init_comp()
    End Sub 'New

    ''' <summary>
    ''' Prepares the form in a fixed order: translation, the table-name list, image lists, data
    ''' adapters, and finally the trv1 tree of groups with their users. Nodes added later to trv1
    ''' depend on the image lists and adapters already being set up.
    ''' </summary>
    Private Sub init_comp()
        ' Sort is switched on while trv3 and trv5 are still empty, so the menu and table lists
        ' built later appear in the tree's sorted order rather than the ORDER BY order of their
        ' queries.
        trv3.Sort()
        trv5.Sort()

        ' Only Lang "2" swaps texts. Any other value keeps the Russian texts set in the designer
        ' and in the field initialisers.
        If Lang = "2" Then ' translation

            Me.Text = "Administration"
            s1 = "In group there are users." & Chr(13) & "Delete at first them."
            s2 = "Attention ..."
            s3 = "The Group will be removed." & Chr(13) & "Are you sure?"
            s4 = "Too long password." & Chr(13) & "Enter other password."
            s5 = "You have not chosen item of the menu."

            GroupBox8.Text = " Group of users "
            GroupBox2.Text = " User "
            GroupBox5.Text = " Availability of items of the menu to group "
            GroupBox3.Text = " Updating of tables "
            GroupBox10.Text = " The employees working under this name "
            Label1.Text = "Name of group"
            Label5.Text = "Name of user"
            Label8.Text = "Password"
            cDisabled.Text = "Access to the user is cancelled"
            CheckBox3.Text = "Equality of the first symbols"
            CheckBox1.Text = "Equality of the first symbols"
            ToolTip1.ToolTipTitle = "Purpose of the button"
            cXlt.Text = "Can modify template"
            cXls.Text = "Can print from forms"

            MenuItem1.Text = "Add group"
            MenuItem2.Text = "Add user"
            MenuItem3.Text = "Delete"
            ToolTip1.SetToolTip(Button46, "To add the employee")
            ToolTip1.SetToolTip(Button45, "To delete the employee")

            ToolTip1.SetToolTip(Button5, "Search")
            ToolTip1.SetToolTip(Button9, "Search")

            ToolTip1.SetToolTip(Button1, "To make accessible all items of the menu")
            ToolTip1.SetToolTip(Button2, "To make inaccessible all items of the menu")
            ToolTip1.SetToolTip(Button3, "To make changes to all tables")
            ToolTip1.SetToolTip(Button4, "It is impossible to make changes to tables")
            ToolTip1.SetToolTip(Button7, "To delete item of menu")


        End If


        ' Each entry fills the three columns described for arr_TName. The entries run from 0 to 57
        ' without gaps, so the first unassigned row after them acts as the end marker for every
        ' lookup.
        arr_TName(0, 0) = "tblDomain"
        arr_TName(0, 1) = "Список доменов"
        arr_TName(0, 2) = "Domains"

        arr_TName(1, 0) = "tblSprFirm"
        arr_TName(1, 1) = "Список организаций"
        arr_TName(1, 2) = "Companies"

        arr_TName(2, 0) = "tblSprShop"
        arr_TName(2, 1) = "Список подразделений"
        arr_TName(2, 2) = "Subdivisions"

        arr_TName(3, 0) = "tblSite"
        arr_TName(3, 1) = "Список отделов"
        arr_TName(3, 2) = "Departaments"

        arr_TName(4, 0) = "tblSprPeople"
        arr_TName(4, 1) = "Список сотрудников"
        arr_TName(4, 2) = "Employees"

        arr_TName(5, 0) = "tblSprPlace"
        arr_TName(5, 1) = "Список рабочих мест"
        arr_TName(5, 2) = "Workplaces"

        arr_TName(6, 0) = "tblSprDepot"
        arr_TName(6, 1) = "Список складов"
        arr_TName(6, 2) = "Warehouses"

        arr_TName(7, 0) = "tblSprSupplier"
        arr_TName(7, 1) = "Список поставщиков"
        arr_TName(7, 2) = "Suppliers"

        arr_TName(8, 0) = "tblSprProgramms"
        arr_TName(8, 1) = "Список программ"
        arr_TName(8, 2) = "Software"

        arr_TName(9, 0) = "tblSprCorp"
        arr_TName(9, 1) = "Список производителей"
        arr_TName(9, 2) = "Producers of equipment"

        arr_TName(10, 0) = "tblSprDop"
        arr_TName(10, 1) = "Список дополнений"
        arr_TName(10, 2) = "Additions"

        arr_TName(11, 0) = "tblSprType"
        arr_TName(11, 1) = "Список типов устройств"
        arr_TName(11, 2) = "Types of devices"

        arr_TName(12, 0) = "tblSprModel"
        arr_TName(12, 1) = "Список моделей устройств"
        arr_TName(12, 2) = "Models of devices"

        arr_TName(13, 0) = "tblTypeOutlay"
        arr_TName(13, 1) = "Список типов расходных материалов"
        arr_TName(13, 2) = "Types of account materials"

        arr_TName(14, 0) = "tblModelOutlay"
        arr_TName(14, 1) = "Список моделей расходных материалов"
        arr_TName(14, 2) = "Kinds of account materials"

        arr_TName(15, 0) = "tblArrivalOutlay"
        arr_TName(15, 1) = "Партии расходных материалов"
        arr_TName(15, 2) = "Parties of account materials"

        arr_TName(16, 0) = "tblMotionOutlay"
        arr_TName(16, 1) = "Данные о расходных материалах"
        arr_TName(16, 2) = "Data of account materials"

        arr_TName(17, 0) = "tblEdizm"
        arr_TName(17, 1) = "Список единиц измерения"
        arr_TName(17, 2) = "Units"

        arr_TName(18, 0) = "tblDevice"
        arr_TName(18, 1) = "Таблица устройств"
        arr_TName(18, 2) = "Table of devices"

        arr_TName(19, 0) = "tblHistoryService"
        arr_TName(19, 1) = "Выполненные работы"
        arr_TName(19, 2) = "The completed works"

        arr_TName(20, 0) = "tblHistoryMove"
        arr_TName(20, 1) = "История перемещений"
        arr_TName(20, 2) = "History of movings"

        arr_TName(21, 0) = "tblProgramms"
        arr_TName(21, 1) = "Данные по программам"
        arr_TName(21, 2) = "Data on programs"

        arr_TName(22, 0) = "tblSprPlacing"
        arr_TName(22, 1) = "Список причин установки"
        arr_TName(22, 2) = "Reasons of placing"

        arr_TName(23, 0) = "tblSprService"
        arr_TName(23, 1) = "Виды обслуживания"
        arr_TName(23, 2) = "Kind of service"

        arr_TName(24, 0) = "tblSprLiquidate"
        arr_TName(24, 1) = "Причины ликвидации"
        arr_TName(24, 2) = "Reasons liquidation"

        arr_TName(25, 0) = "tblSprDriver"
        arr_TName(25, 1) = "Характеристики драйверов"
        arr_TName(25, 2) = "Characteristics of drivers"

        arr_TName(26, 0) = "tblSprState"
        arr_TName(26, 1) = "Список состояний"
        arr_TName(26, 2) = "Statuses of devices"

        arr_TName(27, 0) = "tblAddNet"
        arr_TName(27, 1) = "Сетевые настройки"
        arr_TName(27, 2) = "Network options"

        arr_TName(28, 0) = "tblCfk"
        arr_TName(28, 1) = "Типы файлов импорта"
        arr_TName(28, 2) = "Types of files of import"

        arr_TName(29, 0) = "tblCfkEvent"
        arr_TName(29, 1) = "Типы файлов в поиске событий"
        arr_TName(29, 2) = "Types of files in search of events"

        arr_TName(30, 0) = "tblDeviceMolPeople"
        arr_TName(30, 1) = "Ответственные лица для устройств"
        arr_TName(30, 2) = "Responsible employees for devices"

        arr_TName(31, 0) = "tblDeviceServicePeople"
        arr_TName(31, 1) = "Обслуживающий персонал для устройств"
        arr_TName(31, 2) = "Service employees for device"

        arr_TName(32, 0) = "tblEvent"
        arr_TName(32, 1) = "Настройки поиска событий"
        arr_TName(32, 2) = "Setup of search of events"

        arr_TName(33, 0) = "tblGrMenu"
        arr_TName(33, 1) = "Список пунктов меню для группы"
        arr_TName(33, 2) = "The list of items of the menu for group"

        arr_TName(34, 0) = "tblGrTables"
        arr_TName(34, 1) = "Список доступных таблиц для группы"
        arr_TName(34, 2) = "The list of tables for group"

        arr_TName(35, 0) = "tblGrUsers"
        arr_TName(35, 1) = "Список пользователей группы"
        arr_TName(35, 2) = "The list of the users of group"

        arr_TName(36, 0) = "tblHistoryServicePeople"
        arr_TName(36, 1) = "Сотрудники выполнявшие работы"
        arr_TName(36, 2) = "The employees the doing jobs"

        arr_TName(37, 0) = "tblImportGr"
        arr_TName(37, 1) = "Группы импорта данных"
        arr_TName(37, 2) = "Groups of import of the data"

        arr_TName(38, 0) = "tblImportMag"
        arr_TName(38, 1) = "Журнал импорта"
        arr_TName(38, 2) = "Journal of import"

        arr_TName(39, 0) = "tblImportPar"
        arr_TName(39, 1) = "Параметры импорта"
        arr_TName(39, 2) = "Parameters of import"

        arr_TName(40, 0) = "tblMolPeople"
        arr_TName(40, 1) = "Ответственные лица"
        arr_TName(40, 2) = "The responsible employees"

        arr_TName(41, 0) = "tblNorm"
        arr_TName(41, 1) = "Нормы запасов"
        arr_TName(41, 2) = "The norms of stores"

        arr_TName(42, 0) = "tblParametersModels"
        arr_TName(42, 1) = "Параметры моделей устройств"
        arr_TName(42, 2) = "Parameters of models of devices"

        arr_TName(43, 0) = "tblPlanService"
        arr_TName(43, 1) = "Запланированные работы"
        arr_TName(43, 2) = "The scheduled jobs"

        arr_TName(44, 0) = "tblPlanServicePeople"
        arr_TName(44, 1) = "Сотрудники запланированных работы"
        arr_TName(44, 2) = "The employees of the scheduled jobs"

        arr_TName(45, 0) = "tblQuery"
        arr_TName(45, 1) = "Настройки поиска по параметрам"
        arr_TName(45, 2) = "Setup of search on parameters"

        arr_TName(46, 0) = "tblServicePeople"
        arr_TName(46, 1) = "Обслуживающий персонал"
        arr_TName(46, 2) = "Service employees"

        arr_TName(47, 0) = "tblSprKindService"
        arr_TName(47, 1) = "Типы работ"
        arr_TName(47, 2) = "Types of the jobs"

        arr_TName(48, 0) = "tblSprOrder"
        arr_TName(48, 1) = "Заявки"
        arr_TName(48, 2) = "Requests"

        arr_TName(49, 0) = "tblSprParameters"
        arr_TName(49, 1) = "Параметры устройств"
        arr_TName(49, 2) = "Parameters of devices"

        arr_TName(50, 0) = "tblSprPost"
        arr_TName(50, 1) = "Должности сотрудников"
        arr_TName(50, 2) = "Posts of the employees"

        arr_TName(51, 0) = "tblSprStateOutlay"
        arr_TName(51, 1) = "Список состояний расходных материалов"
        arr_TName(51, 2) = "The list of statuses of account materials"

        arr_TName(52, 0) = "tblSprValues"
        arr_TName(52, 1) = "Значения параметров моделей"
        arr_TName(52, 2) = "Values of parameters of models"

        arr_TName(53, 0) = "tblTypeOrder"
        arr_TName(53, 1) = "Типы заявок"
        arr_TName(53, 2) = "Types of the requests"

        arr_TName(54, 0) = "tblUsers"
        arr_TName(54, 1) = "Список пользователей"
        arr_TName(54, 2) = "The list of the users"

        arr_TName(55, 0) = "tblUsersPeople"
        arr_TName(55, 1) = "Список сотрудников для пользователя"
        arr_TName(55, 2) = "The list of the employees for the user"

        arr_TName(56, 0) = "tblWorks"
        arr_TName(56, 1) = "Описание выполненных работ"
        arr_TName(56, 2) = "The description of the completed works"

        arr_TName(57, 0) = "tblLicense"
        arr_TName(57, 1) = "Лицензии"
        arr_TName(57, 2) = "License"
        ' - - - - - - - - 
        iml1 = New ImageList()
        ' The image lists are created empty and attached to the trees before any node is added.
        ' Node image indexes 0 and 1 refer to the order in which images are added below.
        iml3 = New ImageList()
        iml5 = New ImageList()
        imlP = New ImageList()


        ' trvP's employee nodes use image index 0, which refers to this picture.
        imlP.Images.Add(pct1.Image)
        trv1.ImageList = iml1
        trv3.ImageList = iml3
        trv5.ImageList = iml5
        trvP.ImageList = imlP


        ' Adding p1 and then p2 makes index 0 the group icon and index 1 the user icon in trv1.
        iml1.Images.Add(p1.Image)
        iml1.Images.Add(p2.Image)
        iml3.Images.Add(p4.Image)
        iml5.Images.Add(p6.Image)


        ' data-connections
        If TypeOfVersion = "0" Then ' локальная 
            ' The adapters and the connection exist only when TypeOfVersion is "0". Every later
            ' Fill and update_table call on da1 to da6 depends on this branch having run.
            odc = New OleDbConnection(Module_Main.S_Con)
            ' FillSchema runs before Fill so that ds carries the key and column information the
            ' command builder needs to generate update commands.
            da1 = New OleDbDataAdapter("select * from tblGrUsers ORDER BY fldGrName ", odc)
            cb1 = New OleDbCommandBuilder(da1)
            da1.FillSchema(ds, SchemaType.Source, "tblGrUsers")
            da1.Fill(ds, "tblGrUsers")

            da2 = New OleDbDataAdapter("select * from tblUsers ORDER BY fldUsName ", odc)
            cb2 = New OleDbCommandBuilder(da2)
            da2.FillSchema(ds, SchemaType.Source, "tblUsers")
            da2.Fill(ds, "tblUsers")

            ' "top 1" loads just enough data to create the tblGrMenu schema in ds. show_menu later
            ' replaces the command text with a query for one group.
            da3 = New OleDbDataAdapter("SELECT top 1 * FROM tblGrMenu ", odc)
            cb3 = New OleDbCommandBuilder(da3)
            da3.FillSchema(ds, SchemaType.Source, "tblGrMenu")
            da3.Fill(ds, "tblGrMenu")

            da4 = New OleDbDataAdapter("SELECT top 1 * FROM tblGrTables ", odc)
            cb4 = New OleDbCommandBuilder(da4)
            da4.FillSchema(ds, SchemaType.Source, "tblGrTables")
            da4.Fill(ds, "tblGrTables")

            da5 = New OleDbDataAdapter("SELECT top 1 * FROM tblUsersPeople ", odc)
            cb5 = New OleDbCommandBuilder(da5)
            da5.FillSchema(ds, SchemaType.Source, "tblUsersPeople")
            da5.Fill(ds, "tblUsersPeople")

            ' da6 is created with blank command text and no command builder. show_users and
            ' Button46_Click set a join query before each Fill, and tblP is only ever displayed,
            ' never written back.
            da6 = New OleDbDataAdapter(" ", odc)

        End If

        ' - - - - - - - - 

        Dim dk, dKm As DataRow
        ' Receives the users of one group, filtered out of the tblUsers rows loaded just above.
        Dim dKe() As DataRow

        Dim s20, s21 As String

        Dim nd, ndm As TreeNode
        ' Each group row becomes a root node with image 0 and Tag fldKodGr. Its users become child
        ' nodes with image 1 and Tag fldKodUsers. Later handlers tell groups from users only by
        ' whether a node has a Parent.
        For Each dk In ds.Tables("tblGrUsers").Rows
            nd = New TreeNode(Trim(CStr(dk("fldGrName"))), 0, 0)
            nd.Tag = dk("fldKodGr")
            ' Builds a DataTable filter expression. For a group code G1 the filter reads fldKodGr
            ' = 'G1', and s21 sorts the matches by user name.
            s20 = "fldKodGr = '" + dk("fldKodGr") + "'"
            s21 = "fldUsName"
            dKe = ds.Tables("tblUsers").Select(s20, s21, DataViewRowState.CurrentRows)
            For Each dKm In dKe
                ndm = New TreeNode(Trim(CStr(dKm("fldUsName"))), 1, 1)
                ndm.Tag = dKm("fldKodUsers")
                nd.Nodes.Add(ndm)
            Next
            trv1.Nodes.Add(nd)
        Next
        ' Gives trv1 keyboard focus. Loading the first group's panels waits for an actual
        ' selection, which fires trv1_AfterSelect.
        trv1.Select()

    End Sub 'init_comp

    ' Arr_TMenu (имя пункта, текст) заполняется из главного меню окна-владельца: по нему
    ' testGrMenu заводит права группы на пункты меню, а frmMain.logon их применяет.
    Private Sub frmAdm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' The array is filled only once: when its first name is already set, or when the form has
        ' no frmMain owner, Arr_TMenu is left as it is.
        If Arr_TMenu(0, 0) <> "" OrElse Not TypeOf Owner Is frmMain Then Exit Sub
        Dim i As Integer = 0
        For Each m As ToolStripItem In CType(Owner, frmMain).MenuStrip1.Items
            If Not TypeOf m Is ToolStripMenuItem Then Continue For
            ' Сам пункт главного меню и следом его подпункты.
            Dim items(CType(m, ToolStripMenuItem).DropDownItems.Count) As ToolStripItem
            items(0) = m
            CType(m, ToolStripMenuItem).DropDownItems.CopyTo(items, 1)
            For Each p As ToolStripItem In items
                ' Separators and other non-menu items, items with an empty Name, and anything
                ' after Max_TMenu entries are skipped. Because of this, i counts only the entries
                ' actually stored.
                If TypeOf p Is ToolStripMenuItem AndAlso p.Name <> "" AndAlso i < Max_TMenu Then
                    Arr_TMenu(i, 0) = p.Name
                    ' The ampersands that mark keyboard mnemonics are dropped, so "&File" is
                    ' stored as the caption "File".
                    Arr_TMenu(i, 1) = p.Text.Replace("&", "")
                    i += 1
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Selecting the node under the pointer on any button press means a right-click acts on that
    ''' node before the context menu commands run. Setting SelectedNode also fires BeforeSelect and
    ''' AfterSelect, which save and reload the edit panels.
    ''' </summary>
    Private Sub trv1_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles trv1.MouseDown
        ' Get the tree node at that mouse coordinates 
        mySelectedNode = trv1.GetNodeAt(e.X, e.Y)

        ' if we found one, set the selectdd node to the one at this coordinate 
        If Not mySelectedNode Is Nothing Then
            trv1.SelectedNode = mySelectedNode
            trv1.Select()
        End If
    End Sub 'trv1_MouseDown
    ''' <summary>
    ''' Holds the code of the group whose menu and table rights are on screen. The initial "xxx"
    ''' differs from any real code, so the first selection always loads a group.
    ''' </summary>
    Private LastGr As String = "xxx"
    ''' <summary>
    ''' A user node loads that user and takes its parent as the group. A group node clears the user
    ''' fields. The group panels are rebuilt only when the group code changes, so moving between
    ''' users of one group does not rerun show_menu and show_tables and their synchronising database
    ''' writes.
    ''' </summary>
    Private Sub trv1_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles trv1.AfterSelect
        If trv1.SelectedNode IsNot Nothing Then

            Dim m As TreeNode
            If trv1.SelectedNode.Parent IsNot Nothing Then
                m = trv1.SelectedNode.Parent
                show_users(CStr(trv1.SelectedNode.Tag))
            Else
                m = trv1.SelectedNode
                clear_users()
            End If
            ' m.Tag is an Object compared with a String, so VB compares it at run time as text.
            If m.Tag <> LastGr Then
                show_gr(m.Tag)
            End If
            LastGr = m.Tag
        Else
            clear_txtGr()
            clear_users()
        End If

    End Sub 'trv1_AfterSelect

    ''' <summary>
    ''' Replaces the tblGrUsers contents with the one row for kod, then fills the group name and
    ''' both rights lists. If the row is no longer in the database, the group panels are emptied
    ''' instead.
    ''' </summary>
    Private Sub show_gr(ByVal kod As String)

        ' The Try/Catch ignores any exception thrown while clearing, so the refill always runs.
        Try
            ds.Tables("tblGrUsers").Rows.Clear()
        Catch ex As Exception
        End Try
        da1.SelectCommand.CommandText = "select * from tblGrUsers where fldKodGr='" + kod + "' "
        da1.Fill(ds, "tblGrUsers")

        If ds.Tables("tblGrUsers").Rows.Count > 0 Then
            tGrName.Enabled = True
            tGrName.Text = ds.Tables("tblGrUsers").Rows(0)("fldGrName")

            ' show_menu and show_tables each synchronise the group's stored rights with the
            ' current menu and table lists before displaying them.
            show_menu(kod)

            show_tables(kod)


        Else
            clear_txtGr()

        End If

    End Sub 'show_gr

    ''' <summary>
    ''' Empties and disables the group name box and clears both rights trees. LastGr is not reset
    ''' here.
    ''' </summary>
    Private Sub clear_txtGr()
        tGrName.Enabled = False
        tGrName.Text = ""
        trv3.Nodes.Clear()
        trv5.Nodes.Clear()
    End Sub 'clear_txtGr

    ''' <summary>
    ''' Returns every user-specific control to an empty, disabled state. tUsName.Enabled is what
    ''' save_users later checks to decide whether a user is loaded.
    ''' </summary>
    Private Sub clear_users()
        tUsName.Enabled = False
        tUsName.Text = ""
        tP.Enabled = False
        tP.Text = ""
        cDisabled.Checked = False
        cDisabled.Enabled = False
        cXlt.Checked = False
        cXlt.Enabled = False
        cXls.Checked = False
        cXls.Enabled = False
        trvP.Nodes.Clear()
        trvP.Enabled = False
        Button46.Enabled = False
        Button45.Enabled = False
    End Sub 'clear_users

    ''' <summary>
    ''' Loads one user row by fldKodUsers into the edit controls, decrypting the stored password. It
    ''' then lists the employees linked to that user through tblUsersPeople. An unknown code leaves
    ''' the user controls cleared.
    ''' </summary>
    Private Sub show_users(ByVal kod As String)
        Dim dr1 As DataRow
        Dim n As TreeNode
        Try
            ds.Tables("tblUsers").Rows.Clear()
        Catch ex As Exception

        End Try
        da2.SelectCommand.CommandText = " select * from tblUsers where fldKodUsers='" + kod + "' "
        da2.Fill(ds, "tblUsers")
        If ds.Tables("tblUsers").Rows.Count > 0 Then
            tUsName.Enabled = True
            tUsName.Text = ds.Tables("tblUsers").Rows(0)("fldUsName")
            tP.Enabled = True
            keepP = False
            ' A stored password of a single space (written by add_users and save_users) trims to
            ' "", so it is shown as no password without attempting decryption.
            If Trim(CStr(ds.Tables("tblUsers").Rows(0)("fldP"))) <> "" Then

                ' The same Simple3Des key is used here and in save_users, so a password saved by
                ' this form decrypts here.
                Dim des As New Simple3Des("123")
                Try
                    tP.Text = des.DecryptData(ds.Tables("tblUsers").Rows(0)("fldP"))
                Catch ex As System.Security.Cryptography.CryptographicException
                    ' If decryption fails, the box is shown empty and keepP is raised, so saving
                    ' without typing a new password keeps the unreadable stored value unchanged.
                    tP.Text = ""
                    keepP = True
                End Try
            Else
                tP.Text = ""
            End If
            cDisabled.Enabled = True
            cDisabled.Checked = ds.Tables("tblUsers").Rows(0)("fldDisabled")
            cXlt.Enabled = True
            cXlt.Checked = ds.Tables("tblUsers").Rows(0)("fldXlt")
            cXls.Enabled = True
            cXls.Checked = ds.Tables("tblUsers").Rows(0)("fldXls")


            ' - - - - - - - - - -  
            Try
                ' tblP does not exist in ds until da6 first fills it, so on the first call this
                ' line throws and the Catch moves on to the fill.
                ds.Tables("tblP").Rows.Clear()
            Catch ex As Exception
            End Try

            ' An inner join between tblSprPeople and tblUsersPeople restricted to this user.
            ' fldKodUsersPeople is kept so that each node can later delete its own link row.
            da6.SelectCommand.CommandText = "SELECT tblUsersPeople.fldKodUsersPeople, tblSprPeople.fldFio, tblSprPeople.fldDol, tblSprPeople.fldAdr, tblSprPeople.fldPhone FROM tblSprPeople, tblUsersPeople WHERE tblSprPeople.fldKodPeople=tblUsersPeople.fldKodPeople AND tblUsersPeople.fldKodUsers='" + kod + "' "
            da6.Fill(ds, "tblP")
            trvP.Nodes.Clear()

            If ds.Tables("tblP").Rows.Count > 0 Then
                For Each dr1 In ds.Tables("tblP").Rows
                    ' Node text is the four employee columns joined with ", ", in the form name,
                    ' post, address, phone. The Tag holds the link key that Button45 and Button46
                    ' use.
                    n = New TreeNode(dr1("fldFio") + ", " + dr1("fldDol") + ", " + dr1("fldAdr") + ", " + dr1("fldPhone"), 0, 0)
                    n.Tag = dr1("fldKodUsersPeople")
                    trvP.Nodes.Add(n)
                Next
            End If
            trvP.Enabled = True
            Button46.Enabled = True
            Button45.Enabled = True
        Else
            clear_users()
        End If

    End Sub 'show_users
    ''' <summary>
    ''' The edit boxes are shared by all nodes, so pending edits are saved before the selection
    ''' moves away. For a user node both the parent group and the user are saved; for a group node
    ''' only the group is saved.
    ''' </summary>
    Private Sub trv1_BeforeSelect(ByVal sender As Object, ByVal e As TreeViewCancelEventArgs) Handles trv1.BeforeSelect

        If trv1.SelectedNode IsNot Nothing Then
            If trv1.SelectedNode.Parent IsNot Nothing Then
                save_gr()
                save_users()
            Else
                save_gr()
            End If
        End If

    End Sub 'trv1_BeforeSelect
    ''' <summary>
    ''' Writes the trimmed group name to the tree node (the parent when a user is selected) and to
    ''' the database. It refetches the row by the node's Tag and sends it through update_table with
    ''' da1. When tGrName is disabled, nothing is written.
    ''' </summary>
    Private Sub save_gr()
        If trv1.SelectedNode IsNot Nothing Then
            If tGrName.Enabled Then
                Dim m As TreeNode
                If trv1.SelectedNode.Parent IsNot Nothing Then
                    trv1.SelectedNode.Parent.Text = tGrName.Text.Trim()
                    m = trv1.SelectedNode.Parent
                Else
                    trv1.SelectedNode.Text = tGrName.Text.Trim()
                    m = trv1.SelectedNode
                End If

                ' Only this group's row is wanted in tblGrUsers, so old rows are cleared before
                ' the refill. Otherwise Rows(0) could be a different group.
                Try
                    ds.Tables("tblGrUsers").Rows.Clear()
                Catch ex As Exception
                End Try
                da1.SelectCommand.CommandText = "SELECT * FROM tblGrUsers WHERE fldKodGr='" + m.Tag + "' "
                da1.Fill(ds, "tblGrUsers")

                If ds.Tables("tblGrUsers").Rows.Count > 0 Then
                    ds.Tables("tblGrUsers").Rows(0)("fldGrName") = tGrName.Text.Trim()


                    update_table(ds, da1, "tblGrUsers", "fldKodGr", ds.Tables("tblGrUsers").Rows(0), True, 1)

                End If
            End If
        End If
    End Sub 'save_gr

    ''' <summary>
    ''' Runs only while a user is loaded, which is when tUsName is enabled. In that state the
    ''' selected trv1 node is the user node. The user row is refetched, the name, the three flags
    ''' and the password are copied into it, and it is written back through da2.
    ''' </summary>
    Private Sub save_users()
        If tUsName.Enabled Then
            If trv1.SelectedNode IsNot Nothing Then
                ' The tree text is updated before the database write, so it changes even when the
                ' save stops on an over-long password.
                trv1.SelectedNode.Text = tUsName.Text.Trim()
                Try
                    ds.Tables("tblUsers").Rows.Clear()
                Catch ex As Exception
                End Try
                da2.SelectCommand.CommandText = "SELECT * FROM tblUsers WHERE fldKodUsers='" + trv1.SelectedNode.Tag + "' "
                da2.Fill(ds, "tblUsers")
                If ds.Tables("tblUsers").Rows.Count > 0 Then
                    ds.Tables("tblUsers").Rows(0)("fldUsName") = tUsName.Text.Trim()
                    ds.Tables("tblUsers").Rows(0)("fldDisabled") = cDisabled.Checked
                    ds.Tables("tblUsers").Rows(0)("fldXlt") = cXlt.Checked
                    ds.Tables("tblUsers").Rows(0)("fldXls") = cXls.Checked
                    Dim enString As String
                    ' A non-blank password is encrypted and stored. A blank one stores a single
                    ' space, which show_users reads as no password, unless keepP says the old
                    ' value could not be read and must be kept.
                    If tP.Text.Trim <> "" Then
                        Dim des As New Simple3Des("123")
                        enString = des.EncryptData(tP.Text)

                        ' An encrypted string of 250 or more characters is refused with message
                        ' s4. The exit happens before update_table, so the name and flag changes
                        ' in this save are not written either.
                        If enString.Length > 249 Then
                            MsgShow(Me, s4, 2, s2)
                            Exit Sub
                        Else
                            ds.Tables("tblUsers").Rows(0)("fldP") = enString
                        End If
                    ElseIf Not keepP Then
                        ds.Tables("tblUsers").Rows(0)("fldP") = " "
                    End If
                    update_table(ds, da2, "tblUsers", "fldKodUsers", ds.Tables("tblUsers").Rows(0), True, 1)
                End If
            End If
        End If
    End Sub 'save_users

    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem1.Click
        add_gr()
    End Sub 'MenuItem1_Click

    ''' <summary>
    ''' Inserts a group with an empty name and adds it as a new root node. Selecting the node fires
    ''' trv1's select events: the previous node is saved, and the new group is loaded, which creates
    ''' its menu and table rights rows.
    ''' </summary>
    Private Sub add_gr()
        ' Clearing the table first leaves the new row as the only one in tblGrUsers when
        ' update_table sends it.
        ds.Tables("tblGrUsers").Rows.Clear()
        Dim dr1 As DataRow = ds.Tables("tblGrUsers").NewRow()
        ' add_tmp fills the key column fldKodGr of the new row. The node Tag is taken from that
        ' column after update_table has run.
        add_tmp(dr1, "fldKodGr")
        dr1("fldGrName") = EmptyString

        add_Row(ds, dr1, "tblGrUsers", "fldKodGr")
        update_table(ds, da1, "tblGrUsers", "fldKodGr", dr1, True, 1)

        Dim n As New TreeNode(dr1("fldGrName"), 0, 0)

        n.Tag = dr1("fldKodGr")
        trv1.Nodes.Add(n)
        trv1.SelectedNode = n
        trv1.Select()
    End Sub 'add_gr

    ''' <summary>
    ''' Creates a user in group ttt with an empty name, access not disabled, both template and print
    ''' rights on, and the blank-password marker. The user is added under ttt and selected, so the
    ''' edit boxes open on the new user.
    ''' </summary>
    Private Sub add_users(ByRef ttt As TreeNode)
        ds.Tables("tblUsers").Rows.Clear()
        Dim dr1 As DataRow = ds.Tables("tblUsers").NewRow()
        add_tmp(dr1, "fldKodUsers")
        dr1("fldUsName") = EmptyString
        dr1("fldKodGr") = ttt.Tag
        dr1("fldDisabled") = False
        dr1("fldXlt") = True
        dr1("fldXls") = True
        dr1("fldP") = " "
        add_Row(ds, dr1, "tblUsers", "fldKodUsers")
        update_table(ds, da2, "tblUsers", "fldKodUsers", dr1, True, 1)

        Dim n As New TreeNode(dr1("fldUsName"), 1, 1)
        n.Tag = dr1("fldKodUsers")
        ttt.Nodes.Add(n)
        trv1.SelectedNode = n
        trv1.Select()
    End Sub 'add_users
    ''' <summary>
    ''' With a user selected, the new user is added to that user's group rather than nested under
    ''' the user.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem2.Click
        If trv1.SelectedNode IsNot Nothing Then
            If trv1.SelectedNode.Parent IsNot Nothing Then
                add_users(trv1.SelectedNode.Parent)
            Else
                Dim g As TreeNode = trv1.SelectedNode
                add_users(g)
            End If
        End If
    End Sub 'MenuItem2_Click

    ''' <summary>
    ''' Asks for confirmation, then deletes the selected user, or the selected group together with
    ''' its menu and table rights. A group that still has user nodes is refused with message s1.
    ''' Afterwards the node at the same position, or the last one on the same level, is selected.
    ''' </summary>
    Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem3.Click
        Dim del_firm As Boolean, del_index As Integer
        Dim del_Tree As TreeNode

        If trv1.SelectedNode IsNot Nothing Then
            If MsgShow(Me, s3, 1, s2) Then
                If trv1.SelectedNode.Parent IsNot Nothing Then
                    tblCommand("DELETE * from tblUsers where fldKodUsers='" + CStr(trv1.SelectedNode.Tag) + "' ")
                Else
                    If trv1.SelectedNode.GetNodeCount(False) > 0 Then
                        MsgShow(Me, s1, 0, s2)
                        Exit Sub
                    Else
                        ' The rights rows are deleted before the group row itself, so no tblGrMenu
                        ' or tblGrTables rows are left for a missing group.
                        tblCommand("DELETE * from tblGrMenu where fldKodGr='" + CStr(trv1.SelectedNode.Tag) + "' ")
                        tblCommand("DELETE * from tblGrTables where fldKodGr='" + CStr(trv1.SelectedNode.Tag) + "' ")
                        tblCommand("DELETE * from tblGrUsers where fldKodGr='" + CStr(trv1.SelectedNode.Tag) + "' ")
                    End If
                End If

                ' The position and parent are recorded before Remove, because the removed node no
                ' longer reports where it was.
                del_firm = False
                del_Tree = Nothing
                del_index = trv1.SelectedNode.Index
                If trv1.SelectedNode.Parent IsNot Nothing Then
                    del_firm = True
                    del_Tree = trv1.SelectedNode.Parent
                End If

                trv1.SelectedNode.Remove()

                If Not del_firm Then
                    ' Removing index 2 of three siblings leaves two, so the index is out of range
                    ' and the last one (index 1) is selected. Removing the only node leaves
                    ' nothing selected.
                    If del_index <= trv1.Nodes.Count - 1 Then
                        trv1.SelectedNode = trv1.Nodes(del_index)
                    Else
                        If trv1.Nodes.Count > 0 Then
                            trv1.SelectedNode = trv1.Nodes(trv1.Nodes.Count - 1)
                        End If
                    End If
                Else
                    If del_index <= del_Tree.Nodes.Count - 1 Then
                        trv1.SelectedNode = del_Tree.Nodes(del_index)
                    Else
                        If del_Tree.Nodes.Count > 0 Then
                            trv1.SelectedNode = del_Tree.Nodes(del_Tree.Nodes.Count - 1)
                        End If
                    End If
                End If

            End If
        End If
    End Sub 'MenuItem3_Click

    ''' <summary>
    ''' Same pointer selection as trv1_MouseDown, so Button7 and the context actions work on the
    ''' node under the mouse.
    ''' </summary>
    Private Sub trv3_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles trv3.MouseDown
        ' Get the tree node at that mouse coordinates 
        mySelectedNode3 = trv3.GetNodeAt(e.X, e.Y)

        ' if we found one, set the selectdd node to the one at this coordinate 
        If Not mySelectedNode3 Is Nothing Then
            trv3.SelectedNode = mySelectedNode3
            trv3.Select()
        End If

    End Sub 'trv3_MouseDown

    ''' <summary>
    ''' Rebuilds the group's menu-rights list. testGrMenu first makes the stored rows match the
    ''' current main menu, then the rows are loaded and shown with their captions and check states.
    ''' trv3.Tag keeps the group code for the check-all and uncheck-all buttons.
    ''' </summary>
    Private Sub show_menu(ByVal kod As String)
        Dim dr As DataRow
        Dim n1 As TreeNode

        If trv1.SelectedNode IsNot Nothing Then
            ' Refresh repaints the form before the wait cursor and the synchronising database work
            ' begin.
            Me.Refresh()
            Me.Cursor = Cursors.WaitCursor

            trv3.Visible = False
            trv3.Nodes.Clear()
            testGrMenu(kod)

            trv3.Tag = kod

            Try
                ds.Tables("tblGrMenu").Rows.Clear()
            Catch ex As Exception
            End Try
            da3.SelectCommand.CommandText = " select * from tblGrMenu where fldKodGr='" + kod + "' ORDER BY fldKodGrMenu "
            da3.Fill(ds, "tblGrMenu")

            For Each dr In ds.Tables("tblGrMenu").Rows
                ' findName turns the stored item name into its menu caption. An item no longer in
                ' Arr_TMenu would show an empty caption, but testGrMenu has already removed such
                ' rows.
                n1 = New TreeNode(findName(dr("fldItemName").ToString.Trim()), 0, 0)

                n1.Tag = dr("fldKodGrMenu")
                ' Checked is set before the node is added to trv3, so no AfterCheck event fires
                ' and loading the list writes nothing back.
                n1.Checked = dr("fldItemE")
                trv3.Nodes.Add(n1)

            Next
            trv3.Visible = True
            Me.Cursor = Cursors.Default
        End If

    End Sub 'show_menu

    ''' <summary>
    ''' Scans Arr_TMenu until the first empty name and returns the caption paired with itemName. If
    ''' no entry matches, it returns "".
    ''' </summary>
    Private Function findName(ByVal itemName As String) As String

        Dim i As Integer = 0
        While True
            If Arr_TMenu(i, 0) = "" Then
                Exit While
            End If
            If Arr_TMenu(i, 0) = itemName Then
                Return Arr_TMenu(i, 1)

            End If
            i = i + 1
        End While
        Return ""
    End Function 'findName

    ''' <summary>
    ''' Makes the group's tblGrMenu rows match Arr_TMenu exactly, using its own DataSet and
    ''' connection so the form's ds is not affected. Rows whose item name is not in the array are
    ''' deleted. Each array item without a row gets a new row with access turned off.
    ''' </summary>
    Private Sub testGrMenu(ByVal kodGr As String)
        Dim cb As OleDbCommandBuilder
        Dim dt As DataTable
        Dim da As OleDbDataAdapter = Nothing
        Dim dr As DataRow
        Dim drArr() As DataRow
        Dim ds As New DataSet
        Dim fl As Boolean
        Dim i As Integer
        Dim k As Integer
        Dim odc As OleDbConnection = Nothing

        If TypeOfVersion = "0" Then ' локальная 
            odc = New OleDbConnection(Module_Main.S_Con)
            da = New OleDbDataAdapter("SELECT * FROM tblGrMenu ", odc)
            cb = New OleDbCommandBuilder(da)
            da.FillSchema(ds, SchemaType.Source, "tblGrMenu")
            da.SelectCommand.CommandText = "SELECT * FROM tblGrMenu WHERE fldKodGr='" & kodGr & "' ORDER BY fldKodGrMenu"
            da.Fill(ds, "tblGrMenu")
        End If

        fl = False
        ' When Arr_TMenu is empty, no name matches, so every stored row of the group is deleted
        ' here.
        For Each dr In ds.Tables("tblGrMenu").Rows
            i = 0
            fl = False
            While True
                If Arr_TMenu(i, 0) = "" Then
                    Exit While
                End If
                If dr("fldItemName") = Arr_TMenu(i, 0) Then
                    fl = True
                    Exit While
                End If
                i = i + 1
            End While
            If Not fl Then
                tblCommand("DELETE * FROM tblGrMenu WHERE fldKodGrMenu='" + dr("fldKodGrMenu") + "' ")
                dr.Delete()
            End If
        Next
        ' AcceptChanges removes the rows marked as deleted from the local table, so the copy taken
        ' next holds only surviving rows.
        ds.Tables("tblGrMenu").AcceptChanges()
        '-----------
        'По таблице идём от начала до конца
        '-------------
        i = 0
        ' The lookup runs against this copy because ds.Clear inside the loop empties the table
        ' that update_table writes from.
        dt = ds.Tables("tblGrMenu").Copy
        k = 0
        While True
            If Arr_TMenu(i, 0) = "" Then
                Exit While
            End If

            ' These local s1 and s2 hide the form's message fields within the loop. The filter
            ' matches one item name of this group.
            Dim s1 As String = "fldItemName='" & Arr_TMenu(i, 0).Trim() & "' AND fldKodGr='" & kodGr.Trim() & "' "
            Dim s2 As String = "fldKodGrMenu"

            drArr = dt.Select(s1, s2, DataViewRowState.CurrentRows)

            If drArr.Length <= 0 Then
                ' Clearing ds leaves only the new row in tblGrMenu, so update_table inserts just
                ' that row.
                ds.Clear()
                dr = ds.Tables("tblGrMenu").NewRow()
                add_tmp(dr, "fldKodGrMenu")
                dr("fldKodGr") = kodGr
                dr("fldItemName") = Arr_TMenu(i, 0)
                dr("fldItemE") = False
                add_Row(ds, dr, "tblGrMenu", "fldKodGrMenu")
                update_table(ds, da, "tblGrMenu", "fldKodGrMenu", dr, True, 1)
            End If


            i = i + 1
        End While
        If odc.State = ConnectionState.Open Then
            odc.Close()
        End If
    End Sub 'testGrMenu

    ''' <summary>
    ''' Counts the elements of dArr by walking them, which gives the same value as dArr.Length.
    ''' </summary>
    Private Function countArr(ByVal dArr() As DataRow) As Integer
        ' возвращаем кол-во элементов в приемнике 
        Dim tmpInt As Integer = 0
        Dim dr As DataRow

        For Each dr In dArr
            tmpInt = tmpInt + 1
        Next
        Return tmpInt
    End Function 'countArr

    ''' <summary>
    ''' Every check change is written straight to the database for the node's tblGrMenu key.
    ''' Boolean.ToString puts True or False into the SQL text.
    ''' </summary>
    Private Sub trv3_AfterCheck(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles trv3.AfterCheck
        If e.Node IsNot Nothing Then

            tblCommand("UPDATE tblGrMenu SET fldItemE=" + e.Node.Checked.ToString() + " WHERE fldKodGrMenu='" + e.Node.Tag + "' ")
        End If
    End Sub 'trv3_AfterCheck

    ''' <summary>
    ''' Pointer selection for the table-rights tree, so the node under the mouse becomes current.
    ''' </summary>
    Private Sub trv5_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs) Handles trv5.MouseDown
        ' Get the tree node at that mouse coordinates 
        mySelectedNode5 = trv5.GetNodeAt(e.X, e.Y)

        ' if we found one, set the selectdd node to the one at this coordinate 
        If Not mySelectedNode5 Is Nothing Then
            trv5.SelectedNode = mySelectedNode5
            trv5.Select()
        End If


    End Sub 'trv5_MouseDown

    ''' <summary>
    ''' Same sequence as show_menu for table rights. test_tables synchronises the rows with
    ''' arr_TName, then the nodes are built with trv5.Tag set to the group code.
    ''' </summary>
    Private Sub show_tables(ByVal kod As String)
        Dim dr As DataRow
        Dim n1 As TreeNode

        If trv1.SelectedNode IsNot Nothing Then
            trv5.Visible = False
            Me.Cursor = Cursors.WaitCursor
            trv5.Nodes.Clear()
            test_tables(kod)

            trv5.Tag = kod

            Try
                ds.Tables("tblGrTables").Rows.Clear()
            Catch ex As Exception
            End Try
            da4.SelectCommand.CommandText = "select * FROM tblGrTables WHERE fldKodGr='" + kod + "' order by fldKodGrTables "
            da4.Fill(ds, "tblGrTables")

            For Each dr In ds.Tables("tblGrTables").Rows
                ' Node text is the caption for the current language, then " - ", then the table
                ' name. With Lang "2", tblEdizm shows as "Units - tblEdizm". A Lang other than "1"
                ' or "2" gives " - tblEdizm".
                n1 = New TreeNode(add_Name(Trim(CStr(dr("fldItemName")))) + " - " + Trim(CStr(dr("fldItemName"))), 0, 0)

                n1.Tag = dr("fldKodGrTables")
                ' As in show_menu, Checked is set before the node joins trv5, so trv5_AfterCheck
                ' does not fire during loading.
                n1.Checked = dr("fldItemE")
                trv5.Nodes.Add(n1)
            Next
            trv5.Visible = True
            Me.Cursor = Cursors.Default
        End If
    End Sub 'show_tables

    ''' <summary>
    ''' Makes the group's tblGrTables rows match arr_TName in two passes. Rows for table names not
    ''' in the list are deleted from the database and locally. Each listed table without a row gets
    ''' one with changes not allowed.
    ''' </summary>
    Private Sub test_tables(ByVal kodGr As String)
        Dim cb As OleDbCommandBuilder
        Dim dt As DataTable
        Dim da As OleDbDataAdapter = Nothing
        Dim dr As DataRow
        Dim drArr() As DataRow
        Dim ds As New DataSet
        Dim fl As Boolean
        Dim i As Integer
        Dim odc As OleDbConnection = Nothing

        If TypeOfVersion = "0" Then ' локальная 
            odc = New OleDbConnection(Module_Main.S_Con)
            da = New OleDbDataAdapter("SELECT * FROM tblGrTables ", odc)
            cb = New OleDbCommandBuilder(da)
            da.FillSchema(ds, SchemaType.Source, "tblGrTables")
            da.SelectCommand.CommandText = "SELECT * FROM tblGrTables WHERE fldKodGr='" & kodGr & "' ORDER BY fldKodGrTables "
            da.Fill(ds, "tblGrTables")
        End If

        fl = False
        For Each dr In ds.Tables("tblGrTables").Rows
            i = 0
            fl = False
            While True
                If arr_TName(i, 0) = "" Then
                    Exit While
                End If
                If dr("fldItemName") = arr_TName(i, 0) Then
                    fl = True
                    Exit While
                End If
                i = i + 1
            End While
            If Not fl Then
                tblCommand("DELETE * FROM tblGrTables WHERE fldKodGrTables='" + dr("fldKodGrTables") + "' ")
                dr.Delete()
            End If
        Next
        ds.Tables("tblGrTables").AcceptChanges()
        '-----------
        'По таблице идём от начала до конца
        '-------------
        i = 0
        ' The copy is taken after AcceptChanges and before the loop calls ds.Clear, so the lookups
        ' still see every surviving row.
        dt = ds.Tables("tblGrTables").Copy
        While True
            If arr_TName(i, 0) = "" Then
                Exit While
            End If

            Dim s1 As String = " fldItemName='" & arr_TName(i, 0) & "' AND fldKodGr='" & kodGr & "' "
            Dim s2 As String = "fldKodGrTables"

            drArr = dt.Select(s1, s2, DataViewRowState.CurrentRows)

            If drArr.Length <= 0 Then
                ' ds is cleared so that update_table sends only the newly built row.
                ds.Clear()
                dr = ds.Tables("tblGrTables").NewRow()
                add_tmp(dr, "fldKodGrTables")
                dr("fldKodGr") = kodGr
                dr("fldItemName") = arr_TName(i, 0)
                dr("fldItemE") = False

                add_Row(ds, dr, "tblGrTables", "fldKodGrTables")

                update_table(ds, da, "tblGrTables", "fldKodGrTables", dr, True, 1)

            End If


            i = i + 1
        End While
        If odc.State = ConnectionState.Open Then
            odc.Close()
        End If
    End Sub 'test_tables

    ''' <summary>
    ''' Saves a table-rights check change immediately, keyed by the node's fldKodGrTables value.
    ''' </summary>
    Private Sub trv5_AfterCheck(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles trv5.AfterCheck
        If e.Node IsNot Nothing Then

            tblCommand("UPDATE tblGrTables SET fldItemE=" + e.Node.Checked.ToString() + " WHERE fldKodGrTables='" + e.Node.Tag + "' ")
        End If

    End Sub 'trv5_AfterCheck

    ''' <summary>
    ''' Looks s up in arr_TName and returns the Russian caption for Lang "1" or the English one for
    ''' Lang "2". An unknown name or any other Lang returns "". The function has no declared return
    ''' type, so it returns Object.
    ''' </summary>
    Private Function add_Name(ByVal s As String)

        Dim ii As Integer = 0
        Dim rez As Object = ""
        While True
            If arr_TName(ii, 0) = "" Then
                Exit While
            End If
            If arr_TName(ii, 0) = s Then
                Select Case Lang
                    Case "1"
                        Return arr_TName(ii, 1)
                    Case "2"
                        Return arr_TName(ii, 2)
                    Case Else
                End Select

                Exit While
            End If

            ii = ii + 1
        End While

        Return ""
    End Function 'add_Name
    ''' <summary>
    ''' Saves a loaded user and then the group before the form closes. The form has no other save
    ''' command, so edits not yet saved by a selection change are kept this way.
    ''' </summary>
    Private Sub frmAdm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        save_users()
        save_gr()
    End Sub 'frmAdm_FormClosing

    ''' <summary>
    ''' Checking each node fires trv3_AfterCheck, so every changed node gets its own UPDATE as well
    ''' as the single group-wide UPDATE that follows.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        If trv3.Nodes.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor
            Dim m1 As TreeNode
            For Each m1 In trv3.Nodes
                m1.Checked = True
            Next
            ' trv3.Tag is Nothing until show_menu sets it, and Nothing compares equal to "", so
            ' the group-wide UPDATE is skipped before any group has been loaded.
            If trv3.Tag <> "" Then

                tblCommand("UPDATE tblGrMenu SET fldItemE=true WHERE fldKodGr='" + trv3.Tag + "' ")
            End If
            Me.Cursor = Cursors.Default
        End If
    End Sub 'Button1_Click_1

    ''' <summary>
    ''' The reverse of Button1: each uncheck fires its own UPDATE, and then one statement turns off
    ''' every menu item of the group.
    ''' </summary>
    Private Sub Button2_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        If trv3.Nodes.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor
            Dim m1 As TreeNode
            For Each m1 In trv3.Nodes
                m1.Checked = False
            Next
            If trv3.Tag <> "" Then

                tblCommand("UPDATE tblGrMenu SET fldItemE=false WHERE fldKodGr='" + trv3.Tag + "' ")
            End If
            Me.Cursor = Cursors.Default
        End If
    End Sub 'Button2_Click_1

    ''' <summary>
    ''' Passes the search box, the menu-rights tree and the checkbox labelled for matching first
    ''' characters to seek_InTrv.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button9.Click
        seek_InTrv(TextBox2, trv3, CheckBox3)
    End Sub 'Button9_Click

    ''' <summary>
    ''' The same search as Button9, applied to the table-rights tree.
    ''' </summary>
    Private Sub Button5_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles Button5.Click
        seek_InTrv(TextBox1, trv5, CheckBox1)
    End Sub 'Button5_Click_1

    ''' <summary>
    ''' Links an employee to the selected user. The selected link's employee code is put in
    ''' strKodPeople before frmShowPeople opens. Afterwards a raised enable_SelectPeople and a code
    ''' other than "xxx" count as a choice. The new tblUsersPeople row is inserted, then read back
    ''' through the join to build its node.
    ''' </summary>
    Private Sub Button46_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button46.Click
        If trv1.SelectedNode IsNot Nothing Then
            Me.Cursor = Cursors.WaitCursor
            trvP.Select()
            If trvP.SelectedNode IsNot Nothing Then
                ' tblCommand1 returns a single value, here the employee code of the selected link
                ' row.
                strKodPeople = CStr(tblCommand1("SELECT fldKodPeople FROM tblUsersPeople WHERE fldKodUsersPeople='" + CStr(trvP.SelectedNode.Tag) + "' "))
            End If

            Using frm As New frmShowPeople

                frm.ShowDialog(Me)
            End Using

            If enable_SelectPeople And Not (strKodPeople = "xxx") Then
                Dim dr1 As DataRow
                Try
                    ds.Tables("tblUsersPeople").Rows.Clear()
                Catch ex As Exception
                End Try
                dr1 = ds.Tables("tblUsersPeople").NewRow()
                add_tmp(dr1, "fldKodUsersPeople")
                dr1("fldKodUsers") = trv1.SelectedNode.Tag
                dr1("fldKodPeople") = strKodPeople
                ' The link row records user_fio as the operator who created it.
                dr1("fldOperator") = user_fio
                add_Row(ds, dr1, "tblUsersPeople", "fldKodUsersPeople")
                update_table(ds, da5, "tblUsersPeople", "fldKodUsersPeople", dr1, True, 1)

                Dim n As TreeNode
                Try
                    ds.Tables("tblP").Rows.Clear()
                Catch ex As Exception
                End Try

                ' The join is filtered by the new row's own key, so tblP holds just that link and
                ' Rows(0) is the one to display.
                da6.SelectCommand.CommandText = "SELECT tblUsersPeople.fldKodUsersPeople, tblSprPeople.fldFio, tblSprPeople.fldDol, tblSprPeople.fldAdr, tblSprPeople.fldPhone FROM tblSprPeople, tblUsersPeople WHERE tblSprPeople.fldKodPeople=tblUsersPeople.fldKodPeople AND tblUsersPeople.fldKodUsersPeople='" + dr1("fldKodUsersPeople") + "' "
                da6.Fill(ds, "tblP")

                If ds.Tables("tblP").Rows.Count > 0 Then
                    dr1 = ds.Tables("tblP").Rows(0)
                    n = New TreeNode(dr1("fldFio") + ", " + dr1("fldDol") + ", " + dr1("fldAdr") + ", " + dr1("fldPhone"), 0, 0)
                    n.Tag = dr1("fldKodUsersPeople")
                    trvP.SelectedNode = n
                    trvP.Nodes.Add(n)
                End If
            End If
            trvP.Select()
            Me.Cursor = Cursors.Default
        End If
    End Sub 'Button46_Click

    ''' <summary>
    ''' After confirmation, deletes the selected link row and its node, then selects the node now at
    ''' the same position, or the last node when the removed one was last.
    ''' </summary>
    Private Sub Button45_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button45.Click
        If trvP.SelectedNode IsNot Nothing Then

            If MsgShow(Me, s3, 1, s2) Then

                tblCommand("DELETE FROM tblUsersPeople WHERE fldKodUsersPeople='" + CStr(trvP.SelectedNode.Tag) + "' ")
                Dim i As Integer = trvP.SelectedNode.Index
                trvP.SelectedNode.Remove()
                If i <= trvP.Nodes.Count - 1 Then
                    trvP.SelectedNode = trvP.Nodes(i)
                Else
                    If trvP.Nodes.Count > 0 Then
                        trvP.SelectedNode = trvP.Nodes(trvP.Nodes.Count - 1)
                    End If
                End If

            End If
            trvP.Select()
        End If
    End Sub 'Button45_Click

    ''' <summary>
    ''' Checks every table node, firing trv5_AfterCheck for each change. It then allows changes to
    ''' every table of the group with one UPDATE, skipped while trv5.Tag is still unset.
    ''' </summary>
    Private Sub Button3_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        If trv5.Nodes.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor
            Dim m1 As TreeNode
            For Each m1 In trv5.Nodes
                m1.Checked = True
            Next
            If trv5.Tag <> "" Then

                tblCommand("UPDATE tblGrTables SET fldItemE=true WHERE fldKodGr='" + trv5.Tag + "' ")
            End If
            Me.Cursor = Cursors.Default
        End If
    End Sub 'Button3_Click_1

    ''' <summary>
    ''' Unchecks every table node, with one UPDATE per changed node, then one UPDATE that denies
    ''' changes to every table of the group.
    ''' </summary>
    Private Sub Button4_Click_1(ByVal sender As Object, ByVal e As EventArgs) Handles Button4.Click
        If trv5.Nodes.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor
            Dim m1 As TreeNode
            For Each m1 In trv5.Nodes
                m1.Checked = False
            Next
            If trv5.Tag <> "" Then

                tblCommand("UPDATE tblGrTables SET fldItemE=false WHERE fldKodGr='" + trv5.Tag + "' ")
            End If
            Me.Cursor = Cursors.Default
        End If
    End Sub 'Button4_Click_1

    ''' <summary>
    ''' Pressing Enter in the menu search box runs the same search as Button9.
    ''' </summary>
    Private Sub TextBox2_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TextBox2.KeyDown
        If e.KeyCode = Keys.Enter Then
            seek_InTrv(TextBox2, trv3, CheckBox3)
        End If
    End Sub 'TextBox2_KeyDown

    ''' <summary>
    ''' Pressing Enter in the table search box runs the same search as Button5.
    ''' </summary>
    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            seek_InTrv(TextBox1, trv5, CheckBox1)
        End If
    End Sub 'TextBox1_KeyDown

    Private Sub Button6_Click(ByVal sender As Object, ByVal e As EventArgs)

        showHTM("\f6\admh.htm")
    End Sub 'Button6_Click
    ''' <summary>
    ''' Deletes the selected menu-rights row from the database and the tree. If its item is still in
    ''' Arr_TMenu, testGrMenu creates it again, unchecked, the next time this group's menu list is
    ''' loaded.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button7.Click
        If Not (trv3.SelectedNode Is Nothing) Then

            tblCommand("DELETE * FROM tblGrMenu WHERE fldKodGrMenu='" + CStr(trv3.SelectedNode.Tag) + "' ")

            trv3.SelectedNode.Remove()
        Else


            ' With no menu node selected, s5 tells the user to pick an item first.
            MsgBox(s5, MsgBoxStyle.Information, s2)
        End If

    End Sub 'Button7_Click

End Class
