Option Strict Off
Option Explicit On 

Imports System.Management
Imports System.DirectoryServices

Partial Module Module_Main
    Public user_fio As String
    Public enable_select As Boolean = False
    Public enable_SelectPlace As Boolean = False
    Public enable_SelectPeople As Boolean = False
    Public enable_SelectModel As Boolean = False
    Public enable_Model As Boolean = False
    Public enable_Device As Boolean = False
    Public enable_Depot As Boolean = False
    Public selected_image As System.Drawing.Image = Nothing
    Public s_where As String = "" 'условие запроса
    Public bool_reg As Boolean = False 'регистр запроса '' true - выбор записей идет по групам
    'False- индивидуально
    Public s_where1 As String = ""
    Public s_where2 As String = ""
    Public s_where3 As String = ""
    Public s_where4 As String = ""
    Public s_where5 As String = ""
    Public strKodPlace, strTextPlace, strKodPeople, strTextPeople, strKodQuery, strKodFirm, strKodShop As String
    Public strKodSite, strLife, strTextDepot, strTextType, strTextModel As String
    Public strKodType, strKodModel, strKodDevice, strTextDevice As String
    Public strKodNorm, StrKodOrder As String, StrKodLicense As String
    Public strKodDepot As String, strKodHistory, strKodPlanService As String
    Public showNote As String
    Public ssdel As String = "Запись удалена другим пользователем по сети."
    Public strKodMotion, d_x1, d_x2, d_x1_r, d_x2_r, strKodArrivalOutlay As String
    Public Senable As String
    Public billNom As String
    Public billDate As String
    Public showQ As Double
    Public GlPar As At_ExcelPar
    Public ToExcel As Boolean = True

    Public InstrFile As String = ""
    Public pXlt As Boolean = True
    Public pXls As Boolean = True
    Public POwnerAct As String = ""
    Public OkOperation As Boolean = False
    Public EnableSeekDevice As Boolean = False
    Public EnableTestRas As Boolean = False 'на предмет контроля сортировки 
    Public EnableSeleOrder As Boolean = False
    Public EnableSeleLicense As Boolean = False
    Public PEnableGar As Boolean = False
    Public PEnableLife As Boolean = False
    Public EnableNormDev As Boolean = True
    Public EnableNormOut As Boolean = True
    Public EnableGarDevice As Boolean = True
    Public EnableDateLife As Boolean = True
    Public PGarDevice1 As Integer = 30
    Public PGarDevice2 As Integer = 20
    Public PDateLife1 As Integer = 30
    Public PDateLife2 As Integer = 20
    Public EnGar As Boolean = False

    Public PListAnd As Boolean = False 'setup объединение стоимость кабеля
    Public PbMol As Boolean = False 'setup  расчет МОЛ
    Public PbService As Boolean = False 'setup расчет обслуживающей организации

    Public PDepotDeviceDelete As String = "xxx"
    Public PEnableSn As Boolean = False
    Public End_Import As Boolean = False
    Public PImportStart As Boolean = False
    Public PImportHide As Boolean = False
    Public EnSeekPeople As Boolean = False
    Public EnSeekPlace As Boolean = False

#Region "Переменные всего проекта"

    'Работа с каталогами и файлами
    Public Const Max_TMenu As Integer = 150 ' количество элементов массива Arr_TMenu 
    ''' <summary>
    ''' VB array bounds are upper indexes, so this array has 151 rows of 3 columns.
    ''' </summary>
    Public Arr_TMenu(Max_TMenu, 2) As String ' массив содержит информацию для построения главного меню

    'Переменные для построения ДЕРЕВА СПРАВОЧНИКОВ
    Public ProgTree As System.Windows.Forms.TreeView = Nothing
    Public ImgProg As System.Windows.Forms.ImageList = Nothing
    Public MMt As MTr = Nothing
    Public MMt1 As MTr = Nothing
    Public EnablePeriod As Boolean = False 'Переменные для построения строки периода дат при формировании отчера
    Public pProgress As System.Windows.Forms.ToolStripProgressBar = Nothing
    Public PEnableProg As Boolean = False ' входной параметр. TRUE - производилась обработка продуктов
    Public Const MaxDialog As Integer = 4 ' количество элементов массива Arr_Dialog 
    ''' <summary>
    ''' Bounds are inclusive, giving 301 rows and MaxDialog + 1 = 5 columns.
    ''' </summary>
    Public Arr_Dialog(300, MaxDialog) As String ' массив содержит информацию для диалогового режима ввода информации

    Public PEnableLicense As Boolean = False ' входной параметр. TRUE - производилась обработка лицензий
    Public Arr_TableInfo(180, 70) As String ' массив содержит информацию для работы управляющей формы                        

   
    Public P_Win As Boolean = True

    Public ShowInExcel As Boolean = False '=true- означает переход на генерацию отчетного файла 
    Public NameInExcel As String = "" ' имя файла отчета

    Public Const MaxZag As Integer = 4 ' количество элементов массива Arr_Zag 
    ''' <summary>
    ''' Bounds are inclusive, giving 301 rows and MaxZag + 1 = 5 columns.
    ''' </summary>
    Public Arr_Zag(300, MaxZag) As String ' массив с информацией по созданию столбцов и заголовка отчетных файлов

    Public pEnableSeekValue As Boolean = False 'сообщать пользователю о присутствии запрашиваемого значения
    Public PSeekValue As String = "" 'значение запрашиваемого параметра
    Public PCheckToch As Boolean = False 'идет процесс проверки Точности учета
    Public PCheckPerv As Boolean = False

    Public ClearForm As System.Windows.Forms.Form = Nothing

    Public PJob1 As Integer = 20
    Public PJob2 As Integer = 10
    Public PHead1 As Integer = 10
    Public PHead2 As Integer = 5

    Public S1M As String = ""
    Public S2M As String = ""
    Public BM As Boolean = False
    Public KM As Integer = 0

    'Управляющие переменные, позволяющие работать модулю в 2 версия программы не используется
    Public s_Add As String = "System.Windows.Forms."

    Public PEnableSprSele As Boolean = False
    Public PSprKod As String = "xxx"
    Public PSprName As String = ""

    Public EmptyString As String = "?"
    Public ErrorEmptyString As String = "NULL-Change!!!"
    Public SprIt As System.Windows.Forms.TreeNode = Nothing

    ''' <summary>
    ''' Today is read once, at module initialisation. The value does not move forward if the program
    ''' runs past midnight.
    ''' </summary>
    Public StrShowDatePlacing As Date = Today
    ''' <summary>
    ''' These get the value of EmptyString when the module is initialised, which works because
    ''' EmptyString is declared above. Later changes to EmptyString do not update them.
    ''' </summary>
    Public StrShowFioPlacing As String = EmptyString
    Public StrShowKodPlacing As String = "xxx"
    Public StrShowKodState As String = "xxx"
    Public StrShowLiquidate As String = EmptyString
    Public StrShowKodLiquidate As String = "xxx"
    Public StrShowNote As String = EmptyString
    Public EShowDatePlacing As Boolean = True
    Public EShowFioPlacing As Boolean = True
    Public EShowKodPlacing As Boolean = True
    Public EShowKodState As Boolean = True
    Public EShowLiquidate As Boolean = True
    Public EShowKodLiquidate As Boolean = True
    Public EShowNote As Boolean = True
    Public StrShowNoteHM As String = EmptyString

    'массив списка переменных видимости для текущего запроса спецификаций ARRAY 
    Public arr_1(36, 1) As String
    Public showDate As Date = Today
    Public enable_Move As Boolean = False
    Public enable_DeviceDepot As Boolean = False
    Public enable_DevicePlace As Boolean = False
    Public enable_DevicePeople As Boolean = False
    Public kod_Move As Integer = 0
    Public type_Move As Integer = 0
    Public enable_DD As Boolean = False
    Public kod_show As Integer = 0
    Public intTypeMove As Integer = 0
    Public kod_ShowDevice As Integer = 0
    Public strWhere As String = ""
    Public enable_Clone As Boolean = False
    Public n_Copy As Integer = 0
    Public eckb1 As Boolean = False
    Public eckb2 As Boolean = False
    Public eckb3 As Boolean = False
    Public kShow As Integer = 0
    Public arr_Code(36, 1) As String
    Public d_Char As String = ""
    Public MyName As String = "Keeper Lite"
    Public MySection As String = "Startup"

    Public Cur_Dir As String = "" 'Рабочий каталог 
    Public XML_Dir As String = "" 'Рабочий каталог доп конфигурации
    Public NameXML As String = "database.xml" 'Имя файла XML конфигурации
    Public Cfk_dir As String = "" 'Полный путь к каталогу из которого запущена программа
    Public Log_Dir As String = "" 'Полный путь к файлу - протокол действий пользователя
    ''' <summary>
    ''' Captured once from the process's current directory at module initialisation. Later changes
    ''' to the current directory do not update it.
    ''' </summary>
    Public Setup_Dir As String = System.IO.Directory.GetCurrentDirectory() 'Путь к файлу инициализации
    Public name_Data As String = "Keeper Lite.mdb" 'Имя файла базы данных
    Public S_Con As String 'Строка подключения к основной базе данных
    Public XLT_Dir As String
    Public UserXLT_Dir As String
    Public Log_Name As String = "Keeper Lite.log" ' Имя протокола 
    Public TUserXLTDir As String = "\UserXLT"
    Public instr_file As String = "\rus\index.htm"
    Public agree_file As String = "\rus\"

#End Region 'Переменные всего проекта

#Region "Объявление переменных цвета"
    Public EnableParameter As Boolean = False ' True- пользователь устанавливает любые параметры. При False- только лица обладающие правами Администратора
    Public StrKodParameter As String = "xxx"
    Public StrKodValue As String = "xxx"
    Public ImageDevices As String = ""
    Public ImageOutlay As String = ""
#End Region

#Region "Объявление переменных значений перечисляемого типа"
    Public PComparePlace As Boolean = True
    Public PComparePeople As Boolean = True
    Public PDeviceImport As Boolean = True
    Public PDeviceNotFoundAdd As Boolean = True
    Public PDeviceNotFoundMag As Boolean = True
    Public PDeviceNotDelete As Boolean = True
    Public PDeviceNotMag As Boolean = True
    Public PProgImport As Boolean = True
    Public PProgNotFoundAdd As Boolean = True
    Public PProgNotFoundMag As Boolean = True
    Public PProgNotDelete As Boolean = True
    Public PProgNotMag As Boolean = True
    Public PCompareAuto As Boolean = False
    Public PCompareHour As Integer = 0
    Public PCompareTime As Boolean = False
    Public PCompareTTime As String = "00:00:30"
    Public StrKodImportMag As String = "xxx"
#End Region

#Region "Объявление переменных строкового типа"

    ''' <summary>
    ''' The text of each of these strings is the key name itself. Changing the text means values
    ''' saved under the old name are no longer found.
    ''' </summary>
    Public name1 As String = "Directory" 'Рабочий каталог 
    Public name2 As String = "Registration"
    Public name3 As String = "Cfk" '"Полный путь к каталогу из которого запущена программа
    Public name4 As String = "CfkDate"
    Public name5 As String = "Check"
    Public name6 As String = "Nup"
    Public name7 As String = "CNet1"
    Public name8 As String = "CNet2"
    Public name9 As String = "LogDirectory" 'Полный путь к файлу - протокол действий пользователя
    Public name10 As String = "File"
    Public name11 As String = "Admin"
    Public name12 As String = "CfkEvent"
    Public name13 As String = "TypeOfVersion"
    Public name14 As String = "NameSQl" 'Имя файла базы данных
    Public name15 As String = "rbtNt" 'Рабочий каталог 
    Public name16 As String = "User"
    Public name17 As String = "Pass"
    Public name18 As String = "DataBase"
    Public name20 As String = "UserXLT"
    Public name36 As String = "Pictures"
    Public name67 As String = "ImageDevices"
    Public name68 As String = "ImageOutlay"
    Public name86 As String = "KodDepot"

    Public name94 As String = "ComparePlace"
    Public name95 As String = "ComparePeople"
    Public name96 As String = "DeviceImport"
    Public name97 As String = "DeviceNotFoundAdd"
    Public name98 As String = "DeviceNotFoundMag"
    Public name99 As String = "DeviceNotDelete"
    Public name100 As String = "DeviceNotMag"
    Public name101 As String = "ProgImport"
    Public name102 As String = "ProgNotFoundAdd"
    Public name103 As String = "ProgNotFoundMag"
    Public name104 As String = "ProgNotDelete"
    Public name105 As String = "ProgNotMag"

    Public name106 As String = "CompareAuto"
    Public name107 As String = "CompareHour"
    Public name108 As String = "CompareTime"
    Public name109 As String = "CompareTTime"
    Public name110 As String = "ImportStart"
    Public name111 As String = "ImportHide"
    Public name112 As String = "LastTimeImport"
    Public name117 As String = "P_Win"
    Public name162 As String = "cIPFix"
    Public name163 As String = "RadioValue"
    Public name164 As String = "DatePeriod1"
    Public name165 As String = "DatePeriod2"
    Public name166 As String = "QuantityDay"
    Public name167 As String = "PEnableSn"
    Public name168 As String = "Nup2"
    Public name169 As String = "ToExcel"

    Public name286 As String = "P_TNumberOrder"
    Public name287 As String = "P_InvNumberOrder"
    Public name288 As String = "P_InvNomOrder"
    Public name291 As String = "P_TNumberLicense"
    Public name292 As String = "P_InvNumberLicense"
    Public name293 As String = "P_InvNomLicense"
    Public name294 As String = "P_TNumberProg"
    Public name295 As String = "P_InvNumberProg"
    Public name296 As String = "P_InvNomProg"
    Public name297 As String = "P_TNumber"
    Public name298 As String = "P_InvNumber"
    Public name299 As String = "P_InvNom"
    Public name300 As String = "P_Lang"
    Public name301 As String = "DeviceColorNorm"
    Public name302 As String = "DeviceColorCrV"
    Public name303 As String = "OutlayColorNorm"
    Public name304 As String = "OutlayColorCrV"
    Public name305 As String = "cNormDevice"
    Public name306 As String = "cNormOutlay"

    Public name307 As String = "cGarDevice"
    Public name308 As String = "cDateLife"
    Public name309 As String = "GarDevice1"
    Public name310 As String = "GarDevice2"
    Public name311 As String = "DateLife1"
    Public name312 As String = "DateLife2"

#End Region

#Region "Объявление переменных, влияющих на отображение основных форм. Определяются в Setup"

    Public P_InvNomOrder As Boolean = True
    Public P_InvNumberOrder As Boolean = True
    Public P_TNumberOrder As Integer = 8
    Public P_InvNomProg As Boolean = True
    Public P_InvNumberProg As Boolean = True
    Public P_TNumberProg As Integer = 8
    Public P_InvNom As Boolean = True
    Public P_InvNumber As Boolean = True
    Public P_TNumber As Integer = 8
    Public P_InvNomLicense As Boolean = True
    Public P_InvNumberLicense As Boolean = True
    Public P_TNumberLicense As Integer = 8
    Public PDeviceNormColor As System.Drawing.Color = Color.FromArgb(255, 128, 128)
    Public PDeviceCrVColor As System.Drawing.Color = Color.FromArgb(255, 0, 0)
    Public POutlayNormColor As System.Drawing.Color = Color.FromArgb(255, 128, 128)
    Public POutlayCrVColor As System.Drawing.Color = Color.FromArgb(255, 0, 0)
    Public PcIPFix As Boolean = False
    Public f_Name As String = ""
    Public Auto_Start As Boolean = False
    Public L_CNet1 As Boolean = False
    Public l_CNet2 As Boolean = False
    Public Lang As String = "2"
    Public Err_User As String = "DOMAIN\USER"
    Public s_err1 As String = "Файл Базы данных программы *.mdb не найден." & vbCr & "Укажите программе путь к этому файлу."
    Public s_err2 As String = "Внимание ... "
    Public s_err3 As String = "Файл Базы данных *.mdb не найден." & vbCr & "Будете продолжать поиск."
    Public s_err7 As String = "Настройка. Укажите путь к файлу Базы данных *.mdb"
    Public s_err8 As String = "Формат базы данных не распознан." & vbCr & "Необходимо выполнить проверку данных."
    Public s_err9 As String = " - Trial"
    Public s_err10 As String = " [владелец лицензии - "
    Public s_err11 As String = "Hi-Tech Manager 1.6"
    Public s_err12 As String = "]"

    Public PPgrV As System.Windows.Forms.ProgressBar = Nothing
    Public PPgrF As System.Windows.Forms.Form = Nothing
    Public PPMain As System.Windows.Forms.Form = Nothing

    Public PShow_Date As Date = Today
    Public PShow_Mes As Boolean = False
    Public s_n1 As String = ""
    Public s_n2 As String = ""
    Public m_place As Integer = 25
    Public m_people As Integer = 25
    Public PM_DayJob As Integer = 30
    Public PM_DayJob1 As Integer = 20

    ''' <summary>
    ''' These copy m_people and m_place once, when the module is initialised. Later changes to
    ''' m_people or m_place do not reach them.
    ''' </summary>
    Public count_People As Integer = m_people
    Public count_Place As Integer = m_place
    Public N_Ver As String = "16" 'код версии
    Public N_VerDB As String = "d16" 'код версии БД
    Public N_VerAct As String = "160" 'код версии Первичных документов смотр. AddHead
    'Переменные для хранения максимально возможных значений количества элементов справочников

    Public tek_Date As Date = Today
    Public pass As String = ""
    Public Kod_Form As String = ""
    Public Kod_Motion As String = ""
    ''' <summary>
    ''' Indexes run from 0 to 1000, which is 1001 slots. K_Motion has to stay within that range.
    ''' </summary>
    Public Arr_Motion(1000) As String ' видимо сюда записывается журнал действий что бы не записывать в конец файла ,а затем вьітягіват его от сюда.
    Public K_Motion As Integer = 0 ' это счетчик журнала действий
    Public Kod_S As String = ""
    Public End_Scan As Boolean = False
    Public r As String = ".cfk"
    Public ProgID As String = "Configuration Keeper"
    Public add_S As String = " = "
    Public add_S1 As String = "["
    Public add_S2 As String = "]"
    Public add_B As String = "---------------"
    Public c_Sect As String = "Changes"
    Public n_Comp As String = ""
    Public sccc1 As String = "Defaulf"
    Public sccc2 As String = "UTF-8"
    Public sccc3 As String = "UTF-7"
    Public sccc4 As String = "ASCII"
    Public sccc5 As String = "Unicode"
    Public sccc6 As String = "MS Excel"
    Public Str_Name_Adm As String = "Admin"
    Public Str_Name_AdmUs As String = "Admin"
    Public empty_Dev As String = "? ( ? )"
    Public enable_Add As Boolean = False
    Public Det_Add As Boolean = False
    Public UsName As String
    Public KodUs As String
    Public KodAdm As String
    Public PAdm As String
    Public PUs As String
    Public StrKodDemand As String = "0"
    Public TypeOfVersion As String = "0"
    Public NameSql As String = ""
    Public DataBaseName As String = ""
    Public UserName As String = "" 'имя пользователя sql-сервера
    Public PassWord As String = "" 'пароль доступа пользователя sql-сервера
    Public bNt As Boolean = False
    Public S_Con1 As String = ""

    Public PublicEnablePeople As Boolean = False 'Public доступ к форме people
    Public PublicEnablePlace As Boolean = False 'Public доступ к форме place
    Public PublicEnableDepot As Boolean = False 'Public доступ к форме Depot
    Public PublicEnableDevice As Boolean = False 'Public доступ к форме Device
    Public PublicEnableTree As Boolean = False 'Public доступ к форме Device

    Public User_Pictures As String = "" 'Путь к разрешенным изображениям
    Public ShowPicture As String = "" 'Имя файла PICTURE который необходимо открыть при выборе пункта меню
    Public PEnableImport As Boolean = False 'true- разрешить обработку файла
    Public PNameFileImport As String = ""

    Public Sub Main()
        'каталоги программы: база, схема и шаблоны лежат рядом с программой
        Setup_Dir = Application.StartupPath
        XML_Dir = Setup_Dir & "\" & NameXML
        XLT_Dir = Setup_Dir & "\XLT"
        Cur_Dir = GetSetting(MyName, MySection & N_VerDB, name1, Setup_Dir & "\" & name_Data)
        UserXLT_Dir = GetSetting(MyName, MySection, name20, Setup_Dir & TUserXLTDir)
        Log_Dir = GetSetting(MyName, MySection, name9, Setup_Dir)
        Cfk_dir = GetSetting(MyName, MySection, name3, Setup_Dir)
        Lang = GetSetting(MyName, MySection, name300, Lang)
        User_Pictures = GetSetting(MyName, MySection, name36, User_Pictures)
        ImageDevices = GetSetting(MyName, MySection, name67, ImageDevices)
        ImageOutlay = GetSetting(MyName, MySection, name68, ImageOutlay)
        PDepotDeviceDelete = GetSetting(MyName, MySection, name86, PDepotDeviceDelete)
        set_Event(name117, P_Win) : set_Event(name167, PEnableSn) : set_Event(name169, ToExcel)
        set_Event(name305, EnableNormDev) : set_Event(name306, EnableNormOut)
        set_Event(name307, EnableGarDevice) : set_Event(name308, EnableDateLife)
        set_int(name309, PGarDevice1) : set_int(name310, PGarDevice2)
        set_int(name311, PDateLife1) : set_int(name312, PDateLife2)
        set_Event(name299, P_InvNom) : set_Event(name298, P_InvNumber) : set_int(name297, P_TNumber)
        set_Event(name296, P_InvNomProg) : set_Event(name295, P_InvNumberProg) : set_int(name294, P_TNumberProg)
        set_Event(name293, P_InvNomLicense) : set_Event(name292, P_InvNumberLicense) : set_int(name291, P_TNumberLicense)
        set_Event(name288, P_InvNomOrder) : set_Event(name287, P_InvNumberOrder) : set_int(name286, P_TNumberOrder)
        ReadColor(name301, PDeviceNormColor) : ReadColor(name302, PDeviceCrVColor)
        ReadColor(name303, POutlayNormColor) : ReadColor(name304, POutlayCrVColor)
        PRadioValue = GetSetting(MyName, MySection, name163, "0")
        PDatePeriod1 = GetSetting(MyName, MySection, name164, PDatePeriod1)
        PDatePeriod2 = GetSetting(MyName, MySection, name165, PDatePeriod2)
        set_int(name166, PQuantityDay)
        TypeOfVersion = "0"
        set_Con()
        'проверка лицензии: без ключа программа работает в пробном режиме
        bool_reg = reg()
        If System.IO.File.Exists(Cur_Dir) Then
            test_ver()
        Else
            MsgBox(s_err1, MsgBoxStyle.Exclamation, s_err2)
            open_file()
        End If
        frmReports.fill_TableInfo()
        Application.Run(New frmStart)
    End Sub

    'Процедура заполнения строки таблицы tmp по id для создания уникального значения поля кода
    Public Sub add_tmp(ByRef r As DataRow, ByVal n As String)
        ' Builds the code as dd.MM.yyyy then HH:mm:ss then a two-digit random suffix, with no
        ' separator between the parts. For example, day 5 becomes "05" and a suffix of 7 becomes
        ' "07". Int(99 * Rnd() + 1) always lies in 1..99, so the suffix never needs more than two
        ' digits.
        Dim dateNow = Now()

        Try
            r(n) = $"{testLenStr(2, dateNow.Day.ToString)}.{testLenStr(2, dateNow.Month.ToString)}.{testLenStr(4, dateNow.Year.ToString)}" +
              $"{testLenStr(2, dateNow.Hour.ToString)}:{testLenStr(2, dateNow.Minute.ToString)}:{testLenStr(2, dateNow.Second.ToString)}" +
              $"{testLenStr(2, Trim(Str(CInt(Int(99 * Rnd() + 1)))))}"
        Catch ex As Exception
            ' Any failure starts the whole build again with a fresh clock reading and a new
            ' suffix. Control returns to the caller only after the assignment succeeds.
            add_tmp(r, n)
        End Try
    End Sub

    ''' <summary>
    ''' Left-pads s to at least len characters. A longer string comes back unchanged, so nothing is
    ''' ever cut. Only the first character of padChar is used as the pad.
    ''' </summary>
    Private Function testLenStr(len As Integer, s As String, Optional padChar As String = "0") As String
        Dim result = s

        If (result.Length < len) Then
            result = result.PadLeft(len, padChar)
        End If

        Return result
    End Function

    'Процедура заполнения строки таблицы tmp по id для создания уникального значения поля кода
    Public Sub add_Row(ByRef ds As DataSet, ByRef dr As DataRow, ByVal tbl As String, ByVal n As String)
        ' Two calls in the same second give the same code unless their suffixes differ. When the
        ' table rejects the row and the code in column n is already taken, column n gets a new code
        ' and the add is tried again. Only ConstraintException is caught here, so every other error reaches the
        ' caller.
        Try
            ds.Tables(tbl).Rows.Add(dr)
        Catch ex As System.Data.ConstraintException
            If Not codeTaken(ds.Tables(tbl), dr, n) Then Throw
            add_tmp(dr, n)
            add_Row(ds, dr, tbl, n)
        End Try
    End Sub

    ''' <summary>
    ''' Same rule as add_Row, but the table is picked by its index in ds.Tables instead of by name.
    ''' </summary>
    Public Sub add_Row1(ByRef ds As DataSet, ByRef dr As DataRow, ByVal tbl As Integer, ByVal n As String)
        Try
            ds.Tables(tbl).Rows.Add(dr)
        Catch ex As System.Data.ConstraintException
            If Not codeTaken(ds.Tables(tbl), dr, n) Then Throw
            add_tmp(dr, n)
            add_Row1(ds, dr, tbl, n)
        End Try
    End Sub

    Private Function codeTaken(t As DataTable, dr As DataRow, n As String) As Boolean
        For Each row As DataRow In t.Rows
            If row.RowState <> DataRowState.Deleted AndAlso Object.Equals(row(n), dr(n)) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Every character that has no match in column 0 of arr_Code rows 0 to 36 is turned into "0".
    ''' Replace swaps all copies of that character at once. The length never changes, so the index i
    ''' stays valid. The string is changed in place through ByRef, and a Nothing string fails at
    ''' s.Length.
    ''' </summary>
    Public Sub tranS(ByRef s As String)
        Dim b As Boolean
        Dim k As Integer
        Dim i As Integer
        For i = 0 To s.Length - 1
            b = False
            ' arr_Code is declared with an upper bound of 36 in the first dimension, so 0 to 36
            ' checks every row.
            For k = 0 To 36
                If arr_Code(k, 0) = s.Substring(i, 1) Then
                    b = True
                    Exit For
                End If
            Next k
            If b = False Then s = s.Replace(s.Substring(i, 1), "0")
        Next i
    End Sub
    'Увеличение БД подключение.
    Public Sub set_Con()
        ' Cur_Dir is used as the Data Source, so it must hold the full path of the .mdb file, not
        ' only its folder.
        S_Con = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" + Cur_Dir + ";"
    End Sub

    ''' <summary>
    ''' All four values are trimmed and inserted into the string as they stand, so none may contain
    ''' ";". A user id or password is added only when its trimmed value is not empty. integrated
    ''' security=SSPI is always written.
    ''' </summary>
    Public Function set_Con1(ByVal NameSql As String, ByVal User As String, ByVal Pass As String, ByVal DataBase As String) As String
        Dim p As String = ""
        p = p + "data source=" + NameSql.Trim + ";initial catalog="
        p = p + DataBase.Trim + ";integrated security=SSPI;persist security info=False;packet size=4096;"
        If User.Trim.Length > 0 Then p = p + "user id=" + User.Trim + ";"
        If Pass.Trim.Length > 0 Then p = p + "password=" + Pass.Trim + ";"

        set_Con1 = p
    End Function

    ''' <summary>
    ''' The caption takes one of three shapes. If the month or year numbers differ, it is "c d1 г. по d2
    ''' г.". If d1 is the 1st and d2 is the last day of that month, it is "за &lt;month name&gt;
    ''' &lt;year&gt; г.". Otherwise it is a range when d2 is later than d1, or the single date d2.
    ''' </summary>
    Public Function zag_repo(ByVal d1 As Date, ByVal d2 As Date)
        If DateAndTime.Month(d1) <> DateAndTime.Month(d2) Or DateAndTime.Year(d1) <> DateAndTime.Year(d2) Then
            zag_repo = " c " + Format(d1, "dd/MM/yyyy") + " г. по " + Format(d2, "dd/MM/yyyy") + " г."
        Else
            Dim mn As String
            ' And evaluates both sides, so mm_m runs even when d1 is not the first day.
            If d1.Day = 1 And mm_m(DateAndTime.Month(d1), DateAndTime.Year(d1)) = d2.Day Then
                mn = name_mes(DateAndTime.Month(d1))
                ' Str puts a leading space before a positive number, so two spaces separate the
                ' month name from the year.
                zag_repo = " за " + mn + " " + Str(DateAndTime.Year(d1)) + " г."
            Else
                If d2.Date > d1.Date Then
                    zag_repo = " c " + Format(d1, "dd/MM/yyyy") + " г. по " + Format(d2, "dd/MM/yyyy") + " г."
                Else
                    zag_repo = " за " + Format(d2, "dd/MM/yyyy") + " г."
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns the last day of month mex in year yeax. It takes the first day of the next month,
    ''' wrapping December to January of the next year, and steps back one day. For example, mex = 2
    ''' in a leap year gives 1 March minus one day, which is 29. The date is built from its parts,
    ''' so the current culture does not matter.
    ''' </summary>
    Private Function mm_m(mex As Integer, yeax As Integer)
        Dim day_n As Integer
        Dim mnE As Integer = IIf(mex < 12, mex + 1, 1)
        Dim ynE As Integer = IIf(mex < 12, yeax, yeax + 1)
        Dim st_m As Date = New Date(ynE, mnE, 1)
        st_m = st_m.AddDays(-1)
        day_n = st_m.Day
        mm_m = day_n
    End Function

    ''' <summary>
    ''' m must be 1 to 12, since the array is indexed by m - 1. Any other value throws
    ''' IndexOutOfRangeException.
    ''' </summary>
    Private Function name_mes(m As Integer)
        Dim m_month(11) As String
        m_month(0) = "январь"
        m_month(1) = "февраль"
        m_month(2) = "март"
        m_month(3) = "апрель"
        m_month(4) = "май"
        m_month(5) = "июнь"
        m_month(6) = "июль"
        m_month(7) = "август"
        m_month(8) = "сентябрь"
        m_month(9) = "октябрь"
        m_month(10) = "ноябрь"
        m_month(11) = "декабрь"
        name_mes = m_month(m - 1)
    End Function


    ''' <summary>
    ''' Text that is blank after Trim counts as valid and shows no message. Any other text must
    ''' convert to Date under the current culture.
    ''' </summary>
    Public Function test_datetxt(ByRef txt As TextBox)
        Dim d_op As Date
        If Trim(txt.Text) = "" Then Return True
        Try
            d_op = txt.Text
            Return True
        Catch ex As Exception
            ' A message is shown only when Lang is "1" or "2". For any other Lang the edit is
            ' still undone, focus is set and False is returned.
            If Lang = "1" Then MsgBox("Введите дату в формате дд/мм/гггг.", MsgBoxStyle.Exclamation, "Ошибка, неправильная дата ...")
            If Lang = "2" Then MsgBox("Enter date in a format " + Today.ToShortDateString, MsgBoxStyle.Exclamation, "Mistake, wrong date...")
            undo_txt(txt)
            txt.Focus()
            Return (False)
        End Try
    End Function

    'Проверка даты отчета. Период отчетности
    Public Function test_date(ByRef txt As TextBox)
        ' Unlike test_datetxt, blank text is rejected here, because an empty string cannot convert
        ' to Date.
        Dim d_op As Date

        Try

            d_op = txt.Text
            Return True
        Catch ex As Exception
            If Lang = "1" Then MsgBox("Введите дату в формате дд/мм/гггг.", MsgBoxStyle.Exclamation, "Ошибка, неправильная дата ...")
            If Lang = "2" Then MsgBox("Enter date in a format " + Today.ToShortDateString, MsgBoxStyle.Exclamation, "Mistake, wrong date...")
            undo_txt(txt)
            txt.Focus()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' This is the silent form of the date check and never touches the UI. ByRef is not used to
    ''' change str, and an empty string returns False.
    ''' </summary>
    Public Function test_date_str(ByRef str As String)
        Dim d_op As Date
        Try
            d_op = str
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Under Option Strict Off the text is converted to Integer. A fractional number that parses
    ''' under the current culture is rounded, not rejected. Text outside the Integer range raises
    ''' OverflowException, which lands in the same Catch and returns False.
    ''' </summary>
    Public Function test_int(ByRef txt As TextBox)
        Dim d_op As Integer
        Try
            d_op = txt.Text
            Return True
        Catch ex As Exception
            If Lang = "1" Then MsgBox("Введите число в формате 999,99", MsgBoxStyle.Exclamation, "Ошибка, неправильное число ...")
            If Lang = "2" Then MsgBox("Enter number in a format 999,99", MsgBoxStyle.Exclamation, "Mistake, wrong number...")
            undo_txt(txt)
            txt.Focus()
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Gives the box back the text it had before the wrong entry. Under Mono one Undo takes back
    ''' a single step (typing over the selection is two), under Windows a second Undo redoes.
    ''' </summary>
    Public Sub undo_txt(ByVal txt As TextBox)
        Dim s As String = txt.Text
        Do : txt.Undo() : Loop Until txt.Text = s Or Not txt.CanUndo
        If txt.Text = s Then txt.Undo()
    End Sub

    ''' <summary>
    ''' The silent form of test_int. It shows no message, and blank or non-numeric text returns
    ''' False.
    ''' </summary>
    Public Function test_int_str(ByRef str As String)
        Dim d_op As Integer

        Try
            d_op = str
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Public ThreadImport As System.Threading.Thread
    Public StrKodGr As String
    Public date_compilation As Date
    Public PDateAct As String
    Public PdsQ As DataSet
    Public d_L As Date
    Public d_Def As Date
    Public PInvNom As String
    Public PBillNom As String
    Public PBillDate As String
    Public PWayBillNom As String
    Public PWayBillDate As String
    Public PKodSupplier As String
    Public PKodPayer As String
    Public PKodAdd As String
    Public PPayNom As String
    Public PPayDate As String
    Public PKodPlacing As String
    Public PKodState As String
    Public PKodDriver As String
    Public PKodLiquidate As String
    Public PDatePost As Date
    Public PDatePlacing As Date
    ''' <summary>
    ''' End stops the process at once. Finally blocks, Dispose calls and form closing events do not
    ''' run.
    ''' </summary>
    Public Sub end_job()
        End
    End Sub
    Public Thread1 As System.Threading.Thread
    Public Thread2 As System.Threading.Thread
    Public Thread3 As System.Threading.Thread
    Public d_x1Per As Date
    Public d_x2Per As Date
    Public PSQInner As String
    Public PSQFields As String
    Public PSQOrder As String
    Public PSQGroup As String
    Public PSQFrom As String
    Public PCountInner As Integer
    Public PKodM As Integer
    Public KodGr As String
    Public NameGr As String

    Public PRadioValue As String
    Public PDatePeriod1 As String
    Public PDatePeriod2 As String
    Public PQuantityDay As Integer

    Public PSprCmb As System.Windows.Forms.ComboBox
    Public PSprArr() As String
    Public SprT, SprN, SprTxtN As String
    Public SprC As Boolean
    Public SprLsv As System.Windows.Forms.ListView
    Public SprTrv As System.Windows.Forms.TreeView
    Public SprK, SprNameTable As String
    Public strSerNom, strInvNom As String
    Public strTypeName, strNameModel, d1_Char As String
#End Region 'Переменные всего проекта

End Module
