' Declares the shared state of a network-scan form that extends Parent: file handles and names,
' settings keys, user-facing Russian message texts, result tables for each device or software
' category, a domain-by-computer table, data-access objects and the form's controls. Each result
' category follows one pattern: a private constant upper bound, a public two-dimensional string
' array with that many plus one rows and six columns, a Cur_ counter starting at 0, and a pair of
' "not found"/"found" message texts. The constructor builds the designer controls first and then
' calls init_comp. Dispose releases the components container before handing off to the base class.
Imports System
Imports System.IO 
Imports System.DirectoryServices
Imports System.Management
Partial Public Class frmScan
    Inherits Parent

#Region "Переменные объявления опций коллекции"
    ''' <summary>
    ''' Declared without bounds, so it stays Nothing until a ReDim or assignment gives it a shape.
    ''' </summary>
    Private s_Comp(,) As String
    ''' <summary>
    ''' Created with no path at construction, so it points at no directory object until one is
    ''' assigned.
    ''' </summary>
    Private entryPC As New DirectoryEntry
    Private iml1 As ImageList
    Private iml2 As ImageList
    Private mySelectedNode As TreeNode
#End Region
    ' --
#Region "Переменные основных файлов, независимых от опций коллекции"
    ''' <summary>
    ''' Public file and stream fields are reachable from outside the form. Sr is declared as a
    ''' StreamWriter, not a reader.
    ''' </summary>
    Public F As System.IO.FileInfo
    Public F1 As System.IO.FileInfo
    Public F2 As System.IO.FileInfo
    Public F3 As System.IO.FileInfo
    Public Fl1 As System.IO.FileInfo
    Public Sw As System.IO.StreamWriter
    Public Sw1 As System.IO.StreamWriter
    Public Sw3 As System.IO.StreamWriter
    Public Swl As System.IO.StreamWriter
    Private Fs As System.IO.FileStream
    Private Fsl As System.IO.FileStream
    Private Sr As System.IO.StreamWriter
    Public file_Name As String
    Public file_Name1 As String
    Public file_Name2 As String
    Public file_Name3 As String
    Public comp_Name As String
    ''' <summary>
    ''' Arr has no bounds and is Nothing until sized, while Arr1(20) already holds 21 slots, indices
    ''' 0 through 20.
    ''' </summary>
    Public Arr() As String
    Public Arr1(20) As String
    Public Author As String = "Copyright (C) Ivan Petrov, 2002-2007 http://www.vendor.example"
    Public add_B1 As String = "-"
    Public Len As Integer = 80
    Public Ver As String = "1.16"
    Public txt_Ver As String = "Version"
    Public Dat As System.DateTime
    Public txt_Date As String = "Date"
    Public txt_Time As String = "Time"
    Public Cur_Dir As String
    Public File_cfg As String = "Configuration Keeper.cfg"
    Public Aut As String = "Auto"
    Public ds1 As String = ""
    Public ns1 As String = ""
    Public File_Log As String = "Configuration Keeper.log"
    Public Err_Name As String
    ''' <summary>
    ''' Both file tables and the changes list are unsized here and must be allocated before any
    ''' element is read or written.
    ''' </summary>
    Public Arr_File(,) As String
    Public Arr_File1(,) As String
    Public Arr_FileChanges() As String
    Public Max_ArrChan As Integer = 0
    Public Line_File As Integer = 0
    Public Line_File1 As Integer = 0
    Public Cur_Line As Integer = 0
    ''' <summary>
    ''' CStr(0) makes this the string "0", not the number 0, so comparisons against it are string
    ''' comparisons.
    ''' </summary>
    Public Cur_Line1 As String = CStr(0)
    Public Name_Par As String = "" 'переменные для функций чтения ini файла
    Public Value_Par As String = ""
    ''' <summary>
    ''' An Integer initialised to 60000; its trailing comment labels it m_Time.
    ''' </summary>
    Public n_tmr As Integer = 60000 '--- m_Time ----
    Public n_Dir As String = "Directory"
    Public p_Dir As String = ""
    Public n_File As String = "FileName"
    Public p_File As String = ""
    Public n_Per As String = "Periodicity"
    Public p_Per As String = ""
    Public z_z As String = "This file is for set-up of the program Configuration Keeper."
    Public s_scan1 As String = "Beginning of scanning"
    Public s_scan2 As String = "OK"
    Public s_scan3 As String = "Mistake"
    Public N_Set As String = "Configuration Keeper"
    Public N_Sect As String = "Section1"
    Public N_Par As String = "Date of start"
    ''' <summary>
    ''' User prompts and error texts in Russian: cannot create file, error, confirm file deletion, a
    ''' warning caption, confirm record deletion, save changes, and record not found.
    ''' </summary>
    Public s1 As String = "Невозможно создать файл."
    Public s2 As String = "Ошибка."
    Public s3 As String = "Вы действительно хотите удалить файл"
    Public s4 As String = "Внимание ..."
    Private s5 As String = "Запись будет удалена. Вы уверены?"
    Private s6 As String = "Вы хотите сохранить изменения данных?"
    Private s7 As String = "Запись не найдена, возможно, её удалил другой пользователь по сети. "
    ''' <summary>
    ''' m_m is an upper bound, so a_S gets 37 elements, indices 0 through 36.
    ''' </summary>
    Private Const m_m As Integer = 36
    Public a_S(m_m) As String
    ''' <summary>
    ''' In VB.NET the trailing As String applies to both names, so Name_Section and Value_S are both
    ''' String.
    ''' </summary>
    Public Name_Section, Value_S As String
    Public b_OK As Boolean = False
#End Region
    '-- вызов событий
    Public Event Complete As CompleteEventHandler
    ''' <summary>
    ''' Each event's signature comes from its handler delegate type; a listener must attach with
    ''' AddHandler or Handles before RaiseEvent reaches it.
    ''' </summary>
    Public Event Complete1 As Complete1EventHandler
    Public Event Complete2 As Complete2EventHandler
    Public Event Complete3 As Complete3EventHandler
#Region "Переменные события по сканированию основных десяти функций "
    ''' <summary>
    ''' Because VB bounds are inclusive, m_Data = 25 gives Arr_Data 26 rows by 6 columns, which is
    ''' 156 slots.
    ''' </summary>
    Private Const m_Data As Integer = 25
    Public Arr_Data(m_Data, 5) As String
    Public s_Z As String = ""
    Public Cur_Data As Integer = 0
    ''' <summary>
    ''' Two rows by six columns, matching the column width of the category tables.
    ''' </summary>
    Public Proc_Data(1, 5) As String
    ''' <summary>
    ''' m_Drive = 7 yields 8 rows. The same inclusive rule sizes every category below, for example
    ''' m_Fl = 3 gives 4 rows.
    ''' </summary>
    Private Const m_Drive As Integer = 7
    Public Arr_Drive(m_Drive, 5) As String
    Public Cur_Drive As Integer = 0
    Public s_d1 As String = "Не найден дисковод"
    Public s_d2 As String = "Обнаружен дисковод"
    Private Const m_LDisk As Integer = 20
    Public Arr_LDisk(m_LDisk, 5) As String
    Public Cur_LDisk As Integer = 0
    Public s_ld1 As String = "Не найден логический диск"
    Public s_ld2 As String = "Обнаружен логический диск"
    Private Const m_LPrin As Integer = 20
    Public Arr_LPrin(m_LPrin, 5) As String
    Public Cur_LPrin As Integer = 0
    Public s_pd1 As String = "Не найден принтер"
    Public s_pd2 As String = "Обнаружен принтер"
    Private Const m_Share As Integer = 100
    Public Arr_Share(m_Share, 5) As String
    Public Cur_Share As Integer = 0
    Public s_sd1 As String = "Закрыт доступ к ресурсу"
    Public s_sd2 As String = "Открыт доступ к ресурсу"
    ''' <summary>
    ''' m_Prod = 10000 makes Arr_Prod 10001 by 6, which is 60006 string slots, all allocated when
    ''' the form is constructed.
    ''' </summary>
    Private Const m_Prod As Integer = 10000
    Public Arr_Prod(m_Prod, 5) As String
    Public Cur_Prod As Integer = 0
    Public s_pr1 As String = "Удалена программа"
    Public s_pr2 As String = "Установлена программа"
    Public s_pr3 As String = "версия"
    Public s_pr4 As String = "от"
    Private Const m_Pg As Integer = 250
    Public Arr_Pg(m_Pg, 5) As String
    Public Cur_Pg As Integer = 0
    Public s_pg1 As String = "Удалена группа программ"
    Public s_pg2 As String = "Добавлена группа программ"
    Public s_pg3 As String = "user -"
    Public s_pg4 As String = "от"
    Private Const m_Star As Integer = 100
    Public Arr_Star(m_Star, 5) As String
    Public Cur_Star As Integer = 0
    Public s_ps1 As String = "Удаление из Startup"
    Public s_ps2 As String = "Добавление в Startup"
    Public s_ps3 As String = "name -"
    Public s_ps4 As String = "command -"
    Public s_ps5 As String = "location -"
    Public s_ps6 As String = "user -"
    Public add_X1 As String = ""
    Public s_m1 As String = "кнопок"
    Private Const m_Cd As Integer = 6
    Public Arr_Cd(m_Cd, 5) As String
    Public Cur_Cd As Integer = 0
    Public s_cd1 As String = "Не найден CDROM"
    Public s_cd2 As String = "Найден CDROM"
    Private Const m_Fl As Integer = 3
    Public Arr_Fl(m_Fl, 5) As String
    Public Cur_Fl As Integer = 0
    Public s_fl1 As String = "Не найден"
    Public s_fl2 As String = "Найден"
    Private Const m_Mod As Integer = 5
    Public Arr_Mod(m_Mod, 5) As String
    Public Cur_Mod As Integer = 0
    Public s_mod1 As String = "Не найден модем"
    Public s_mod2 As String = "Найден модем"
    Private Const m_PCM As Integer = 10
    Public Arr_PCM(m_PCM, 5) As String
    Public Cur_PCM As Integer = 0
    Public s_pcm1 As String = "Не найден"
    Public s_pcm2 As String = "Найден"
    Private Const m_Flash As Integer = 10
    Public Arr_Flash(m_Flash, 5) As String
    Public Cur_Flash As Integer = 0
    Public s_flash1 As String = "Не найдена"
    Public s_flash2 As String = "Найдена"
    Private Const m_RAID As Integer = 10
    Public Arr_RAID(m_RAID, 5) As String
    Public Cur_RAID As Integer = 0
    Public s_raid1 As String = "Не найден"
    Public s_raid2 As String = "Найден"
    Private Const m_IR As Integer = 10
    Public Arr_IR(m_IR, 5) As String
    Public Cur_IR As Integer = 0
    Public s_ir1 As String = "Не найден"
    Public s_ir2 As String = "Найден"
    Private Const m_Strim As Integer = 10
    Public Arr_Strim(m_Strim, 5) As String
    Public Cur_Strim As Integer = 0
    Public s_strim1 As String = "Не найден"
    Public s_strim2 As String = "Найден"
#End Region

    Public kk As Integer = 0
    ' --
#Region "Переменные коллекции Комьютеры"
    ''' <summary>
    ''' These constants have no As clause, so they take the Integer type of their literals.
    ''' </summary>
    Private Const m_Arr_Comp = 50000
    Private Const m_Arr_Dom = 200
    ''' <summary>
    ''' Arr_comp is 201 by 50001, which is 10,050,201 references. At 8 bytes each on a 64-bit
    ''' process, that is about 80 MB reserved per form instance, even while every entry is still
    ''' Nothing.
    ''' </summary>
    Public Arr_comp(m_Arr_Dom, m_Arr_Comp) As String
    ''' <summary>
    ''' Arr_dom has 201 slots, one per possible row index of Arr_comp.
    ''' </summary>
    Public Arr_dom(m_Arr_Dom) As String
    Public i_Dom As Integer = 0
    Public i_Comp As Integer = 0
    Public Node1 As TreeNode
    Public sm_0 As String = "Дата"
    Public sm_1 As String = "Время"
    Public sm_2 As String = "Текст сообщения"
    Public sm_d1 As String = "Начало поиска доменов в сети"
    Public sm_d2 As String = "Число доменов в сети"
    Public sm_d3 As String = "Домен не найден"
    Public sm_d4 As String = "Количество компьютеров в сети"
    Public sm_d5 As String = "Попытка подключения к компьютеру"
    Public sm_d6 As String = "Определение конфигурации"
    Public sm_d7 As String = "Ошибка подключения к"
    Public sm_d8 As String = "Произошла ошибка при сканировании - "
    Public sm_d9 As String = "Отмена операции сканирования"
    Public sm_d10 As String = "Сканирование сети завершено"
    Public sm_d11 As String = "Успешно определена конфигурация"
    Public sm_d12 As String = "Время ожидания закончилось."
    Public s_wr As String = ""
    Public s_tr_1 As String = "Вся сеть"
    Public s_s1 As String = "Выберите компьютер."
    Public s_s2 As String = "Внимание ..."
    Public comp_Sn As String
    Public All As Boolean = False
    Public anf As Boolean = False
    ''' <summary>
    ''' Plain integer cursors that start at 0; nothing in this declaration ties them to particular
    ''' arrays.
    ''' </summary>
    Public C_ArrD_i As Integer = 0
    Public C_Arr_i As Integer = 0
    Public C_Arr_j As Integer = 0
    Public kol_Comp As Integer = 0
#End Region
    Private item1 As ListViewItem
    Private imlIP As ImageList
    ' --
    Private c As System.Data.OleDb.OleDbConnection
    ''' <summary>
    ''' OleDb and SqlClient each get a connection, adapter and command builder, and one DataSet
    ''' field is available to either stack.
    ''' </summary>
    Private da As System.Data.OleDb.OleDbDataAdapter
    Private cm As System.Data.OleDb.OleDbCommandBuilder
    Private cSQL As System.Data.SqlClient.SqlConnection
    Private daSQL As System.Data.SqlClient.SqlDataAdapter
    Private cmSQL As System.Data.SqlClient.SqlCommandBuilder
    Private ds As New DataSet
    ''' <summary>
    ''' WithEvents lets Handles clauses attach to whichever menu instance is assigned, and rewires
    ''' them if the field is reassigned.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Private dr As DataRow
    Private snl1 As String = "Наименование"
    Private snl2 As String = "Разрешён"
    Private snl3 As String = "Оператор"
    Private sst1 As String = "Да"
    Private sst2 As String = "Нет"
    Private sst3 As String = "Вся сеть"
    ''' <summary>
    ''' The message states an allowed range of 0 to 255; the next text reports an invalid number.
    ''' </summary>
    Private sst4 As String = "Диапазон допустимых значений от 0 до 255."
    Private sst5 As String = "Ошибка, неправильное число ..."
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' The designer controls are created first, then init_comp runs, so it sees them already built.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        '-- This call  is required
        InitializeComponent()
        init_comp()
    End Sub
    ''' <summary>
    ''' Overloads Overrides replaces the base Dispose(Boolean).
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container is released only on explicit disposal, not when the finalizer
        ' path runs.
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base Dispose runs in both paths and runs last, so this form's own containers are
        ' released before the base class tears down.
        MyBase.Dispose(disposing)
    End Sub
    ''' <summary>
    ''' Each control field is Nothing until assigned. Friend access exposes it to the rest of the
    ''' assembly, and WithEvents binds its Handles clauses.
    ''' </summary>
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents l_scan As System.Windows.Forms.ListView
    Friend WithEvents viewPC As System.Windows.Forms.TreeView
    Friend WithEvents pct3 As System.Windows.Forms.PictureBox
    Friend WithEvents pct2 As System.Windows.Forms.PictureBox
    Friend WithEvents pct1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents pct4 As System.Windows.Forms.PictureBox
    Friend WithEvents pct5 As System.Windows.Forms.PictureBox
    Friend WithEvents pgb1 As System.Windows.Forms.ProgressBar
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents pgb2 As System.Windows.Forms.ProgressBar
    Friend WithEvents pct6 As System.Windows.Forms.PictureBox
    Friend WithEvents pct7 As System.Windows.Forms.PictureBox
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Button5 As System.Windows.Forms.Button
    ''' <summary>
    ''' There are two Timer components, Timer1 here and Timer2 further down, each with its own Tick
    ''' handlers.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents nup1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents lsv1 As System.Windows.Forms.ListView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents checkIPFix As System.Windows.Forms.CheckBox
    Friend WithEvents checkIP As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' There are eight IP text boxes, txtIP1 through txtIP8, plus a name box and a picture box, all
    ''' declared out of numeric order.
    ''' </summary>
    Friend WithEvents txtIP1 As System.Windows.Forms.TextBox
    Friend WithEvents txtIP4 As System.Windows.Forms.TextBox
    Friend WithEvents txtIP3 As System.Windows.Forms.TextBox
    Friend WithEvents txtIP2 As System.Windows.Forms.TextBox
    Friend WithEvents txtIP6 As System.Windows.Forms.TextBox
    Friend WithEvents txtIP7 As System.Windows.Forms.TextBox
    Friend WithEvents txtIP8 As System.Windows.Forms.TextBox
    Friend WithEvents txtIP5 As System.Windows.Forms.TextBox
    Friend WithEvents txtNameIP As System.Windows.Forms.TextBox
    Friend WithEvents pctIP As System.Windows.Forms.PictureBox
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Timer2 As System.Windows.Forms.Timer
    Friend WithEvents nup2 As System.Windows.Forms.NumericUpDown

End Class
