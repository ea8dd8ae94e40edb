' Takes a snapshot of the local machine's hardware and software through WMI and writes it as a
' sectioned text file of "Name = Value" lines. On later runs it compares the new snapshot with the
' previous one and appends a dated list of differences. main reads the settings file, may stop
' early depending on the periodicity setting, picks the snapshot path and, if a previous snapshot
' exists, parses it into Arr_File before save overwrites the same file. save queries each WMI
' class through d, d1 and d_n, closes the snapshot, parses it again into Arr_File1, and test folds
' both tables into the comparison arrays and appends the Changes section. All state lives in
' module fields, so these steps must run in this order within one run.
Imports System.Management
Imports System.IO
Imports System.Convert


''' <summary>
''' Routines here pass almost nothing as parameters; a field set in one step (file path, open
''' writers, counters, current section) is read by a later step, so moving a call changes what the
''' later step sees.
''' </summary>
Module main

    'Configuration Keeper
    'Localization : Eng, Rus

'----------------------------------------------------------------
'Configuration Keeper is a utility to control changes
'Configuration Keeper saves the configuration of the computer in a "*.cfk" file.
'Configuration Keeper compares data in the file with the current configuration

'Files created in the work directory
'File_Log - "Configuration Keeper.log"  - create file
'File_cfg - "Configuration Keeper.cfg"  - read file
' file_name - "Computer_.cfk" - Create file
'----------------------------------------------------------------

    Public Arr1(20) As String 'Drive, LDisk, LPrin, Share, Prod, Pg Star
    ''' <summary>
    ''' Separator between a name and its value, written into the snapshot and settings files and
    ''' searched for when parsing them; a line without spaces around the equals sign is therefore
    ''' not split into name and value.
    ''' </summary>
    Public add_S As String = " = "
    ''' <summary>
    ''' Brackets around a section name in a header line; section1 treats a line as a header only
    ''' when both the bracketed name and the dash prefix add_B are present.
    ''' </summary>
    Public add_S1 As String = "["
    Public add_S2 As String = "]"
    ''' <summary>
    ''' Written as the first line of every snapshot; Add_Arr and Add_Arr1 parse a file only when its
    ''' first line contains this text, ignoring case.
    ''' </summary>
    Public ProgID As String = "Configuration Keeper"
    Public Author As String = "Copyright (C) John Smith, 2002-2007 http://cfgwatch.example"
    ''' <summary>
    ''' Prefix of every section header; zag pads the header with add_B1 up to Len characters.
    ''' </summary>
    Public add_B As String = "---------------"
    Public add_B1 As String = "-"
    ''' <summary>
    ''' Name of the section that holds the accumulated change list; set_par2 keeps its lines
    ''' separately from the value rows and set_par3 skips them.
    ''' </summary>
    Public c_Sect As String = "Changes"
    Public Len As Integer = 80
    Public Ver As String = "1.16" 'Version
    Public txt_Ver As String = "Version"
    Public txt_Date As String = "Date"
    Public txt_Time As String = "Time"
    ''' <summary>
    ''' F is the snapshot file, F1 the default settings file, F2 whichever file is currently being
    ''' read and F3 the log.
    ''' </summary>
    Public F, F1, F2, F3 As FileInfo 'create file
    ''' <summary>
    ''' Sw writes the snapshot and is created only inside d for Win32_ComputerSystem; Sw1 writes a
    ''' default settings file; Sw3 writes the log and stays open until the end of main.
    ''' </summary>
    Public Sw, Sw1, Sw3 As StreamWriter

    ''' <summary>
    ''' Append stream and writer used by test to add the Changes section after the snapshot has been
    ''' closed.
    ''' </summary>
    Dim Fs As FileStream
    Dim Sr As StreamWriter
    ''' <summary>
    ''' file_Name and file_Name2 hold the same snapshot path; comp_Name is the host part of every
    ''' WMI path built in this module.
    ''' </summary>
    Public file_Name, file_Name1, file_Name2, comp_Name As String
    Public Arr() As String
    Public Dat As Date
    Public Cur_Dir As String
    ''' <summary>
    ''' Settings file read from the working directory; a parameter set to Aut means its default.
    ''' </summary>
    Public File_cfg As String = "Configuration Keeper.cfg"
    Public Aut As String = "Auto"
    Public r As String = ".cfk"
    ''' <summary>
    ''' Log file in the working directory, recreated on each run.
    ''' </summary>
    Public File_Log As String = "Configuration Keeper.log"

    ''' <summary>
    ''' ds1 and ns1 are the chosen snapshot directory and base name; Err_Name is the base name used
    ''' when no computer name can be read.
    ''' </summary>
    Public ds1, ns1, Err_Name As String

    ''' <summary>
    ''' Parsed rows of the previous (Arr_File) and freshly written (Arr_File1) snapshots: column 0
    ''' section, 1 parameter name, 2 value, 3 always "0". Each gets one row more than its file has
    ''' lines, so at least one trailing row stays Nothing and test2 stops there.
    ''' </summary>
    Public Arr_File(,), Arr_File1(,) As String
    ''' <summary>
    ''' Lines for the Changes section: first those carried over from the previous snapshot, then the
    ''' new entries from test3 and test4; test writes them until the first empty slot.
    ''' </summary>
    Public Arr_FileChanges() As String
    Public Line_File As Integer = 0
    Public Line_File1 As Integer = 0
    ''' <summary>
    ''' Next free row of Arr_File or Arr_File1 while a file is parsed; reset to 0 before each parse.
    ''' </summary>
    Public Cur_Line As Integer = 0
    ''' <summary>
    ''' Next free slot of Arr_FileChanges, shared by set_par2 and by test3 and test4, so new change
    ''' lines always follow the carried-over ones.
    ''' </summary>
    Public Cur_Line1 As String = 0
    Public Name_Par As String = ""
    Public Value_Par As String = ""

    ''' <summary>
    ''' Settings keys and their values as read by set_par; a value stays empty when its key is
    ''' missing from the settings file.
    ''' </summary>
    Public n_Dir As String = "Directory"
    Public p_Dir As String = ""
    Public n_File As String = "FileName"
    Public p_File As String = ""
    Public n_Per As String = "Periodicity"
    Public p_Per As String = ""

    ''' <summary>
    ''' Second line of a newly created settings file.
    ''' </summary>
    Public z_z As String = "This file is for set-up of the program Configuration Keeper."
    ''' <summary>
    ''' Log texts: s_scan1 before scanning, then s_scan2 when the snapshot was created or s_scan3
    ''' otherwise.
    ''' </summary>
    Public s_scan1 As String = "Beginning of scanning"
    Public s_scan2 As String = "OK"
    Public s_scan3 As String = "Mistake"
    ''' <summary>
    ''' Application, section and key under which the date of the last scanning run is kept through
    ''' GetSetting and SaveSetting.
    ''' </summary>
    Public N_Set As String = "Configuration Keeper"
    Public N_Sect As String = "Section1"
    Public N_Par As String = "Date of start"
    ''' <summary>
    ''' Initial texts are Russian; main replaces them with English when the culture is not Russian.
    ''' </summary>
    Public s1 As String = "Невозможно создать файл."
    Public s2 As String = "Ошибка."
    ''' <summary>
    ''' Section names recognised when a snapshot is parsed: WMI class names without the "Win32_"
    ''' prefix, the device labels passed to d1, and c_Sect. A header with any other name stops value
    ''' parsing until the next known header.
    ''' </summary>
    Public a_S(36) As String 'Section
    Public Name_Section As String
    Public Value_S As String
    ''' <summary>
    ''' Set when d creates the snapshot file; save's error handler clears it, and main logs success
    ''' or failure from it.
    ''' </summary>
    Public b_OK As Boolean = False
    ''' <summary>
    ''' Highest row index of Arr_Data and of each per-device list; an array declared with one of
    ''' these bounds holds one more row than the value.
    ''' </summary>
    Const m_Data As Integer = 25
    Const m_m As Integer = 36
    Const m_Drive As Integer = 7
    Const m_LDisk As Integer = 20
    Const m_LPrin As Integer = 20
    Const m_Share As Integer = 100
    Const m_Prod As Integer = 100
    Const m_Pg As Integer = 250
    Const m_Star As Integer = 100
    Const m_Cd As Integer = 6
    Const m_Fl As Integer = 3
    Const m_Mod As Integer = 5

    Const m_PCM As Integer = 10
    Const m_Flash As Integer = 10
    Const m_RAID As Integer = 10
    Const m_IR As Integer = 10
    Const m_Strim As Integer = 10

    ''' <summary>
    ''' Column 0 holds the previous snapshot's text, column 1 the current one, column 2 the section
    ''' name, and columns 3 to 5 the messages for changed, newly found and no longer found. Rows 0
    ''' to 17 have messages; the remaining rows stay empty in both columns and are never reported.
    ''' </summary>
    Public Arr_Data(m_Data, 5) As String
    ''' <summary>
    ''' Message built by test3; it keeps its last value when a row needs no new one.
    ''' </summary>
    Public s_Z As String = ""
    Public Cur_Data As Integer = 0

    ''' <summary>
    ''' Every per-device list uses column 0 for entries of the previous snapshot, column 1 for the
    ''' current one and column 2 for the match flags test4 writes; the Cur_ counter is the row test2
    ''' is filling. The first text reports an entry that disappeared, the second one that appeared.
    ''' </summary>
    Public Arr_Drive(m_Drive, 5) As String
    Public Cur_Drive As Integer = 0
    Public s_d1 As String = "Не найден дисковод"
    Public s_d2 As String = "Обнаружен дисковод"

    Public Arr_LDisk(m_LDisk, 5) As String
    Public Cur_LDisk As Integer = 0
    Public s_ld1 As String = "Не найден логический диск"
    Public s_ld2 As String = "Обнаружен логический диск"

    Public Arr_LPrin(m_LPrin, 5) As String
    Public Cur_LPrin As Integer = 0
    Public s_pd1 As String = "Не найден принтер"
    Public s_pd2 As String = "Обнаружен принтер"

    Public Arr_Share(m_Share, 5) As String
    Public Cur_Share As Integer = 0
    Public s_sd1 As String = "Закрыт доступ к ресурсу"
    Public s_sd2 As String = "Открыт доступ к ресурсу"

    ''' <summary>
    ''' s_pr3 and s_pr4 are inserted between the product fields when test2 builds each product
    ''' entry.
    ''' </summary>
    Public Arr_Prod(m_Prod, 5) As String
    Public Cur_Prod As Integer = 0
    Public s_pr1 As String = "Удалена программа"
    Public s_pr2 As String = "Установлена программа"
    Public s_pr3 As String = "версия"
    Public s_pr4 As String = "от"

    Public Arr_Pg(m_Pg, 5) As String
    Public Cur_Pg As Integer = 0
    Public s_pg1 As String = "Удалена группа программ"
    Public s_pg2 As String = "Добавлена группа программ"
    Public s_pg3 As String = "user -"
    Public s_pg4 As String = "от"

    ''' <summary>
    ''' s_ps3 to s_ps6 label the name, command, location and user parts of a startup entry built by
    ''' test2.
    ''' </summary>
    Public Arr_Star(m_Star, 5) As String
    Public Cur_Star As Integer = 0
    Public s_ps1 As String = "Удаление из Startup"
    Public s_ps2 As String = "Добавление в Startup"
    Public s_ps3 As String = "name -"
    Public s_ps4 As String = "command -"
    Public s_ps5 As String = "location -"
    Public s_ps6 As String = "user -"
    ''' <summary>
    ''' Timestamp prefix from add_x, placed in every new change line.
    ''' </summary>
    Public add_X1 As String = ""

    ''' <summary>
    ''' Label placed before the number of mouse buttons in the pointing device text.
    ''' </summary>
    Public s_m1 As String = "кнопок"

    Public Arr_Cd(m_Cd, 5) As String
    Public Cur_Cd As Integer = 0
    Public s_cd1 As String = "Не найден CDROM"
    Public s_cd2 As String = "Найден CDROM"

    Public Arr_Fl(m_Fl, 5) As String
    Public Cur_Fl As Integer = 0
    Public s_fl1 As String = "Не найден"
    Public s_fl2 As String = "Найден"

    Public Arr_Mod(m_Mod, 5) As String
    Public Cur_Mod As Integer = 0
    Public s_mod1 As String = "Не найден модем"
    Public s_mod2 As String = "Найден модем"

    Public Arr_PCM(m_PCM, 5) As String
    Public Cur_PCM As Integer = 0
    Public s_pcm1 As String = "Не найден"
    Public s_pcm2 As String = "Найден"

    Public Arr_Flash(m_Flash, 5) As String
    Public Cur_Flash As Integer = 0
    Public s_flash1 As String = "Не найдена"
    Public s_flash2 As String = "Найдена"

    Public Arr_RAID(m_RAID, 5) As String
    Public Cur_RAID As Integer = 0
    Public s_raid1 As String = "Не найден"
    Public s_raid2 As String = "Найден"

    Public Arr_IR(m_IR, 5) As String
    Public Cur_IR As Integer = 0
    Public s_ir1 As String = "Не найден"
    Public s_ir2 As String = "Найден"

    Public Arr_Strim(m_Strim, 5) As String
    Public Cur_Strim As Integer = 0
    Public s_strim1 As String = "Не найден"
    Public s_strim2 As String = "Найден"
    Public f_Is As Boolean = False

    ''' <summary>
    ''' "1" selects the Russian texts the fields start with, "2" the English texts main assigns.
    ''' </summary>
    Public Lang As String = "2"

    Sub main()
        ' The first two letters of the current culture name decide the language; every culture
        ' other than Russian gets English texts.
        Dim Lang1 As String = Globalization.CultureInfo.CurrentCulture.Name.Substring(0, 2)
        If Lang1 = "ru" Then Lang = "1" Else Lang = "2"

        If Lang = "2" Then
            ' Only the fields listed here change; the Arr_Data messages are assigned in their own
            ' language blocks further down.
            Configuration_Keeper.main.s1 = "It is impossible to create a file."
            s2 = "Error."
            s_d1 = "The disk drive is not found"
            s_d2 = "The disk drive is found"
            s_ld1 = "The logic disk is not found"
            s_ld2 = "The logic disk is found"
            s_pd1 = "The printer is not found"
            s_pd2 = "The printer is found"
            s_sd1 = "Access to a resource is closed"
            s_sd2 = "Access to a resource is opened"
            s_pr1 = "The program is deleted"
            s_pr2 = "The program is installed"
            s_pr3 = "version"
            s_pr4 = "from"
            s_pg1 = "The group of programs is deleted"
            s_pg2 = "The group of programs is added"
            s_pg3 = "user -"
            s_pg4 = "from"
            s_ps1 = "Removal from Startup"
            s_ps2 = "Addition in Startup"
            s_ps3 = "name -"
            s_ps4 = "command -"
            s_ps5 = "location -"
            s_ps6 = "user -"
            s_m1 = "buttons"
            s_cd1 = "Is not found CDROM"
            s_cd2 = "Is found CDROM"
            s_fl1 = "Is not found"
            s_fl2 = "Is found"
            s_mod1 = "The modem is not found"
            s_mod2 = "The modem is found:"
            s_pcm1 = "Is not found"
            s_pcm2 = "Is found"
            s_flash1 = "Is not found"
            s_flash2 = "Is found"
            s_raid1 = "Is not found"
            s_raid2 = "Is found"
            s_ir1 = "Is not found"
            s_ir2 = "Is found"
            s_strim1 = "Is not found"
            s_strim2 = "Is found"

        End If

        ' Section table used by section1; matching compares the whole bracketed name, so the order
        ' of entries has no effect on which one matches.
        Array.Clear(a_S, 0, 37)
        a_S(0) = "ComputerSystem"
        a_S(1) = "BaseBoard"
        a_S(2) = "Bios"
        a_S(3) = "PhysicalMemory"
        a_S(4) = "Processor"
        a_S(5) = "NetworkAdapterConfiguration"
        a_S(6) = "OperatingSystem"
        a_S(7) = "Patch"
        a_S(8) = "VideoController"
        a_S(9) = "DesktopMonitor"
        a_S(10) = "DiskDrive"
        a_S(11) = "LogicalDisk"
        a_S(12) = "MappedLogicalDisk"
        a_S(13) = "PointingDevice"
        a_S(14) = "Keyboard"
        a_S(15) = "SoundDevice"
        a_S(16) = "Printer"
        a_S(17) = "Device_CDROM"
        a_S(18) = "Device_Floppy"
        a_S(19) = "Device_Modem"
        a_S(20) = "Device_IDE"
        a_S(21) = "Device_FloppyController"
        a_S(22) = "Device_USB"
        a_S(23) = "Device_COM"
        a_S(24) = "Device_PCMCIA"
        a_S(25) = "Device_System"
        a_S(26) = "Device_Flash"
        a_S(27) = "Device_RAID"
        a_S(28) = "Device_IR"
        a_S(29) = "Device_Strimmer"
        a_S(30) = "Share"
        a_S(31) = "Product"
        a_S(32) = "LogicalProgramGroup"
        a_S(33) = "StartupCommand"
        a_S(34) = "Process"
        a_S(35) = "Device_Computer"
        a_S(36) = c_Sect

        ' Only columns 3 to 5 are assigned in these blocks; test2 fills column 0 with the previous
        ' value, column 1 with the current value and column 2 with the section name.
        If Lang = "1" Then 'Russian language
            'Arr_Data(i, j)
            'j = 0) Name_class (abbreviation)
            'j = 1) Name_Property (abbreviation)
            'j = 2) Name_class
            'j = 3) description_start
            'j = 4) discription_середине
            'j = 5) discription_end
            Arr_Data(0, 3) = "Изменено имя компьютера"
            Arr_Data(0, 4) = "Найдено имя компьютер"
            Arr_Data(0, 5) = "Не найдено имя компьютера"
            Arr_Data(1, 3) = "Смена пользователя"
            Arr_Data(1, 4) = "Найден пользователь"
            Arr_Data(1, 5) = "Не найден пользователь"
            Arr_Data(2, 3) = "Смена домена"
            Arr_Data(2, 4) = "Найден домен"
            Arr_Data(2, 5) = "Не найден домен"
            Arr_Data(3, 3) = "Изменён размер памяти"
            Arr_Data(3, 4) = "Найдена память"
            Arr_Data(3, 5) = "Не найдена память"
            Arr_Data(4, 3) = "Смена материнской платы"
            Arr_Data(4, 4) = "Найдена материнская плата"
            Arr_Data(4, 5) = "Не найдена материнская плата"
            Arr_Data(5, 3) = "Смена Bios"
            Arr_Data(5, 4) = "Найден Bios"
            Arr_Data(5, 5) = "Не найден Bios"
            Arr_Data(6, 3) = "Замена процессора"
            Arr_Data(6, 4) = "Найден процессор"
            Arr_Data(6, 5) = "Не найден процессор"
            Arr_Data(7, 3) = "Замена сетевой карты"
            Arr_Data(7, 4) = "Найдена сетевая карта"
            Arr_Data(7, 5) = "Не найдена сетевая карта"
            Arr_Data(8, 3) = "Смена IP адреса"
            Arr_Data(8, 4) = "Найден IP адрес"
            Arr_Data(8, 5) = "Не найден IP адрес"
            Arr_Data(9, 3) = "Смена MAC адреса"
            Arr_Data(9, 4) = "Найден MAC адрес"
            Arr_Data(9, 5) = "Не найден MAC адрес"
            Arr_Data(10, 3) = "Смена DHCP сервера"
            Arr_Data(10, 4) = "Найден DHCP сервер"
            Arr_Data(10, 5) = "Не найден DHCP сервер"
            Arr_Data(11, 3) = "Смена версий"
            Arr_Data(11, 4) = "Найдена"
            Arr_Data(11, 5) = "Не найдена"
            Arr_Data(12, 3) = "Замена видеокарты"
            Arr_Data(12, 4) = "Найдена видеокарта"
            Arr_Data(12, 5) = "Не найдена видеокарта"
            Arr_Data(13, 3) = "Смена монитора"
            Arr_Data(13, 4) = "Найден монитор"
            Arr_Data(13, 5) = "Не найден монитор"
            Arr_Data(14, 3) = "Замена мыши"
            Arr_Data(14, 4) = "Найдена мышь"
            Arr_Data(14, 5) = "Не найдена мышь"
            Arr_Data(15, 3) = "Замена клавиатуры"
            Arr_Data(15, 4) = "Найдена клавиатура"
            Arr_Data(15, 5) = "Не найдена клавиатура"
            Arr_Data(16, 3) = "Замена звуковой карты"
            Arr_Data(16, 4) = "Найдена звуковая карта"
            Arr_Data(16, 5) = "Не найдена звуковая карта"
            Arr_Data(17, 3) = "Замена CDROM"
            Arr_Data(17, 4) = "Найден CDROM"
            Arr_Data(17, 5) = "Не найден CDROM"
        End If

        ' Row numbers must match the rows test2 writes: 0 to 2 computer name, user and domain, 3
        ' memory, 4 motherboard, 5 Bios, 6 processor, 7 to 10 network, 11 operating system, 12 to
        ' 17 video, monitor, mouse, keyboard, sound and CDROM.
        If Lang = "2" Then
            'Arr_Data(i, j)
            'Arr_Data(i, 0) = Name_class (abbreviation)
            'Arr_Data(i, 1) = Name_Property (abbreviation)
            'Arr_Data(i, 2) = Name_class
            'Arr_Data(i, 3) = description_start
            'Arr_Data(i, 4) = discription_середине
            'Arr_Data(i, 5) = discription_end
            Arr_Data(0, 3) = "The name of a computer is changed"
            Arr_Data(0, 4) = "The name of a computer is found"
            Arr_Data(0, 5) = " The name of a computer is not found"
            Arr_Data(1, 3) = "Change of the user"
            Arr_Data(1, 4) = "The user is found"
            Arr_Data(1, 5) = "The user is not found"
            Arr_Data(2, 3) = "Change of the domain"
            Arr_Data(2, 4) = "The domain is found"
            Arr_Data(2, 5) = "The domain is not found"
            Arr_Data(3, 3) = "The size of memory is changed"
            Arr_Data(3, 4) = "Memory is found"
            Arr_Data(3, 5) = "Memory is Not found"
            Arr_Data(4, 3) = "Change of a motherboard"
            Arr_Data(4, 4) = "The motherboard is found"
            Arr_Data(4, 5) = "The motherboard is not found"
            Arr_Data(5, 3) = "Change Bios"
            Arr_Data(5, 4) = "Is found Bios"
            Arr_Data(5, 5) = "Is not found Bios"
            Arr_Data(6, 3) = "Change of the processor"
            Arr_Data(6, 4) = "The processor is found"
            Arr_Data(6, 5) = "The processor is not found"
            Arr_Data(7, 3) = "Change of network adapter"
            Arr_Data(7, 4) = "The network adapter is found"
            Arr_Data(7, 5) = "The network adapter is not found"
            Arr_Data(8, 3) = "Change IP address"
            Arr_Data(8, 4) = "Is found IP address"
            Arr_Data(8, 5) = "Is not found IP address"
            Arr_Data(9, 3) = "Change MAC address"
            Arr_Data(9, 4) = "Is found MAC address"
            Arr_Data(9, 5) = "Is not found MAC address"
            Arr_Data(10, 3) = "Change DHCP server"
            Arr_Data(10, 4) = "Is found DHCP server"
            Arr_Data(10, 5) = "Is not found DHCP server"
            Arr_Data(11, 3) = "Change of versions"
            Arr_Data(11, 4) = "Is found"
            Arr_Data(11, 5) = "Is not found"
            Arr_Data(12, 3) = "Change of video adapter"
            Arr_Data(12, 4) = "Is found video adapter"
            Arr_Data(12, 5) = "Is not found video adapter"
            Arr_Data(13, 3) = "Change of the monitor"
            Arr_Data(13, 4) = "The monitor is found"
            Arr_Data(13, 5) = "The monitor is not found"
            Arr_Data(14, 3) = "Change of the mouse"
            Arr_Data(14, 4) = "The mouse is found"
            Arr_Data(14, 5) = "The mouse is not found"
            Arr_Data(15, 3) = "Change of the keyboard"
            Arr_Data(15, 4) = "The keyboard is found"
            Arr_Data(15, 5) = "The keyboard is not found"
            Arr_Data(16, 3) = "Change of soundblaster"
            Arr_Data(16, 4) = "The soundblaster is found"
            Arr_Data(16, 5) = "The soundblaster is not found"
            Arr_Data(17, 3) = "Change CDROM"
            Arr_Data(17, 4) = "Is found CDROM"
            Arr_Data(17, 5) = "Is not found CDROM"
        End If

        ' Base name used by d_File when WMI yields no computer name.
        Err_Name = "Computer"
        ' The log, settings file and default snapshot location all come from the process working
        ' directory.
        Cur_Dir = Directory.GetCurrentDirectory
        file_Name1 = Cur_Dir & "\" & File_Log
        F3 = New FileInfo(file_Name1)
        ' CreateText replaces any earlier log, so the log only describes the latest run.
        Sw3 = F3.CreateText ' создаем Настройка
        Sw3.WriteLine(s_scan1)  'Начало сканирования

        Dim file_cfg1 As String = Cur_Dir & "\" & File_cfg
        'создаём если не существует дефолтный конфиг-файл
        If Not IO.File.Exists(file_cfg1) Then
            ' A missing settings file is recreated with all three parameters set to Auto: working
            ' directory, computer name and no periodicity limit.
            F1 = New FileInfo(file_cfg1)
            Sw1 = F1.CreateText ' создаем Настройка
            Sw1.WriteLine(Author)
            Sw1.WriteLine(z_z)
            Sw1.WriteLine(add_B)
            Sw1.WriteLine(n_Dir & add_S & Aut)
            Sw1.WriteLine(n_File & add_S & Aut)
            Sw1.WriteLine(n_Per & add_S & Aut)
            Sw1.Close()
        End If

        Dim s1 As String
        F2 = New FileInfo(file_cfg1)
        Dim Sr2 As StreamReader = F2.OpenText ' открываем файл Настройка
        ' Each line is tested against all three keys, so a later line with the same key overrides
        ' an earlier one.
        While Sr2.Peek > -1 'пока не признак конца файла
            s1 = Sr2.ReadLine
            'описание параметров далее в коде
            set_par(s1, n_Dir, p_Dir)
            set_par(s1, n_File, p_File)
            set_par(s1, n_Per, p_Per)
        End While
        Sr2.Close()

        'Startup
        Dim v_Per As String = ""
        Dim v_Per1 As Date = Today
        Dim day1 As Integer = 0
        ' Periodicity is compared case-sensitively here, unlike Directory and FileName. A numeric
        ' value N stops the run while the stored last-run date plus N days is still after today:
        ' with a last run two days ago, N = 7 ends the program and N = 2 lets it continue. A
        ' missing stored date skips the check; a value CDate or the Integer conversion rejects
        ' falls into the catch and the scan runs.
        If p_Per <> Aut Then
            v_Per = GetSetting(N_Set, N_Sect, N_Par, "")
            If v_Per <> "" Then
                Try
                    v_Per1 = CDate(v_Per)
                    day1 = CType(p_Per, Integer)
                    ' End stops the whole program here, before the last-run date below is updated,
                    ' so the interval is measured from the last run that actually scanned.
                    If v_Per1.AddDays(day1) > Today Then 'выход
                        End
                    End If
                Catch ex As Exception
                    v_Per1 = Today
                End Try
            End If
        End If


        ' Recorded on every run that reaches this point, including runs with periodicity on Auto.
        SaveSetting(N_Set, N_Sect, N_Par, Today.ToShortDateString())

        ' A dot addresses the local machine in the WMI paths built from comp_Name.
        comp_Name = "."
        'defaul.cfk имя файла относительно запуска прог
        'от имени компьюретра
        If p_Dir.ToUpper = Aut.ToUpper Then
            ds1 = Cur_Dir
        Else
            ds1 = p_Dir
        End If

        If p_File.ToUpper = Aut.ToUpper Then
            ' comp_Name must be set before this call, because d_File builds its WMI path from it;
            ' the snapshot is then named after the computer.
            ns1 = d_File("Win32_ComputerSystem")
        Else
            ns1 = p_File
        End If

        ' For example, ds1 "C:\Data" and ns1 "WS01" give C:\Data\WS01.cfk.
        file_Name2 = ds1 & "\" & ns1 & r
        file_Name = file_Name2

        ' The previous snapshot must be parsed now, because save recreates the same file; f_Is
        ' tells save to compare afterwards. On the first run no file exists and only a snapshot is
        ' written.
        If File.Exists(file_Name) Then
            Add_Arr()
            f_Is = True
        End If

        ' One timestamp is taken for the whole run, so the snapshot header, the log and every new
        ' change line share it.
        Dat = Now  'Date and Time
        ' Must be computed after Dat is set, since add_x reads Dat.
        add_X1 = add_x()
        save()
        ' b_OK is true only when d created the snapshot and save's error handler did not clear it
        ' afterwards.
        If Not b_OK Then
            Sw3.WriteLine(s_scan3)
        Else
            Sw3.WriteLine(s_scan2)
        End If

        Sw3.Close()

    End Sub

    ''' <summary>
    ''' Matches the key anywhere in the line, ignoring case, and stores the trimmed text after the
    ''' first " = " into v. A matching line without " = " sets Auto; a non-matching line leaves v
    ''' unchanged. "Periodicity = 7" gives "7", while "Periodicity=7" gives Auto.
    ''' </summary>
    Private Sub set_par(ByVal s As String, ByVal p As String, ByRef v As String)
        'файл настроек
        If s.ToUpper.IndexOf(p.ToUpper) >= 0 Then
            Dim k As Integer = s.IndexOf(add_S.ToUpper)
            If k >= 0 Then
                v = s.Substring(k + add_S.Length).Trim
            Else
                v = Aut
            End If

        End If
    End Sub

    ''' <summary>
    ''' Writes version, date and time to the log, then queries the WMI classes in a fixed order into
    ''' the snapshot, refilling the shared Arr with each class's property names.
    ''' Win32_ComputerSystem must be queried first, because d opens Sw only for that class. Any
    ''' exception reaching this handler marks the run as failed in the log.
    ''' </summary>
    Private Sub save()
        'запись в Настройка
        Try
            Sw3.WriteLine(txt_Ver & add_S & Ver)
            Sw3.WriteLine(txt_Date & add_S & Dat.ToShortDateString())
            Sw3.WriteLine(txt_Time & add_S & Dat.ToLongTimeString())
            '------------------------------------------------------------------------------------
            'PS_001
            'Win32_ComputerSystem
            '------------------------------------------------------------------------------------
            ReDim Arr(8)
            Array.Clear(Arr, 0, 9)
            Arr(0) = "Name"
            Arr(1) = "UserName"
            Arr(2) = "Domain"
            Arr(3) = "Manufacturer"
            Arr(4) = "Model"
            Arr(5) = "Description"
            Arr(6) = "SystemType"
            Arr(7) = "TotalPhysicalMemory"
            Arr(8) = "Status"
            ' This call also creates the snapshot file and its header before writing the first
            ' section.
            d("Win32_ComputerSystem", Arr)

            '------------------------------------------------------------------------------------
            'PS_002
            'Win32_BaseBoard
            '------------------------------------------------------------------------------------
            Array.Clear(Arr, 0, 9)

            ReDim Arr(5)
            Array.Clear(Arr, 0, 6)

            Arr(0) = "Name"
            Arr(1) = "Manufacturer"
            Arr(2) = "Model"
            Arr(3) = "Product"
            Arr(4) = "SerialNumber"
            Arr(5) = "Version"
            d("Win32_BaseBoard", Arr)

            '------------------------------------------------------------------------------------
            'PS_003
            'Win32_Bios
            '------------------------------------------------------------------------------------
            Array.Clear(Arr, 0, 6)

            ReDim Arr(6)
            Array.Clear(Arr, 0, 7)

            Arr(0) = "Name"
            Arr(1) = "Manufacturer"
            Arr(2) = "ReleaseDate"
            Arr(3) = "SerialNumber"
            Arr(4) = "SMBIOSBIOSVersion"
            Arr(5) = "Version"
            Arr(6) = "Status"
            d("Win32_Bios", Arr)

            '------------------------------------------------------------------------------------
            'PS_004
            'Win32_PhysicalMemory
            '------------------------------------------------------------------------------------
            Array.Clear(Arr, 0, 7)

            ReDim Arr(7)
            Array.Clear(Arr, 0, 8)

            Arr(0) = "DeviceLocator"
            Arr(1) = "BankLabel"
            ' Capacity is written in megabytes by d, and test2 sums it over all modules into the
            ' memory row.
            Arr(2) = "Capacity"
            Arr(3) = "Datawidth"
            Arr(4) = "FormFactor"
            Arr(5) = "MemoryType"
            Arr(6) = "TotalWidth"
            Arr(7) = "Tag"
            d("Win32_PhysicalMemory", Arr)

            '------------------------------------------------------------------------------------
            'PS_005
            'Win32_Processor
            '------------------------------------------------------------------------------------
            Array.Clear(Arr, 0, 8)

            ReDim Arr(15)
            Array.Clear(Arr, 0, 16)

            Arr(0) = "DeviceID"
            Arr(1) = "Name"
            Arr(2) = "Description"
            Arr(3) = "CurrentClockSpeed"
            Arr(4) = "MaxClockSpeed"
            Arr(5) = "Manufacturer"
            Arr(6) = "ExtClock"
            Arr(7) = "L2CacheSize"
            Arr(8) = "SocketDesignation"
            Arr(9) = "AddressWidth"
            Arr(10) = "DataWidth"
            Arr(11) = "ProcessorId"
            Arr(12) = "Version"
            Arr(13) = "CurrentVoltage"
            Arr(14) = "ProcessorType"
            Arr(15) = "Status"
            d("Win32_Processor", Arr)

            '------------------------------------------------------------------------------------
            'PS_006
            'Win32_NetworkAdapterConfiguration
            '------------------------------------------------------------------------------------
            Array.Clear(Arr, 0, 16)

            ' Network settings are written by d_n, which records a single adapter rather than
            ' every instance.
            d_n()

            '------------------------------------------------------------------------------------
            'PS_007
            'Win32_OperatingSystem
            '------------------------------------------------------------------------------------
            ReDim Arr(18)
            Array.Clear(Arr, 0, 19)

            Arr(0) = "Caption"
            Arr(1) = "BuildNumber"
            Arr(2) = "BuildType"
            Arr(3) = "Version"
            Arr(4) = "CountryCode"
            Arr(5) = "CodeSet"
            Arr(6) = "Manufacturer"
            ' InstallDate contains "Date", so d rewrites it as a short date.
            Arr(7) = "InstallDate"
            Arr(8) = "Organization"
            Arr(9) = "OSType"
            Arr(10) = "FreePhysicalMemory"
            Arr(11) = "FreeVirtualMemory"
            ' These two names contain "Size" but d writes them unchanged; FreePhysicalMemory and
            ' FreeVirtualMemory match none of d's size names and are also written as reported.
            Arr(12) = "TotalVirtualMemorySize"
            Arr(13) = "TotalVisibleMemorySize"
            Arr(14) = "SerialNumber"
            Arr(15) = "ServicePackMajorVersion"
            Arr(16) = "ServicePackMinorVersion"
            Arr(17) = "WindowsDirectory"
            Arr(18) = "Status"
            d("Win32_OperatingSystem", Arr)
            Array.Clear(Arr, 0, 19)

            '------------------------------------------------------------------------------------
            'PS_008
            'Win32_Patch
            '------------------------------------------------------------------------------------
            ReDim Arr(5)
            Array.Clear(Arr, 0, 6)

            Arr(0) = "Description"
            Arr(1) = "File"
            ' PatchSize contains "Size" and is therefore converted to megabytes and rounded up.
            Arr(2) = "PatchSize"
            Arr(3) = "Product"
            Arr(4) = "ProductCode"
            Arr(5) = "SettingID"
            d("Win32_Patch", Arr)
            Array.Clear(Arr, 0, 6)

            '------------------------------------------------------------------------------------
            'PS_009
            'Win32_VideoController
            '------------------------------------------------------------------------------------
            ReDim Arr(12)
            Array.Clear(Arr, 0, 13)

            Arr(0) = "Name"
            Arr(1) = "AdapterCompatibility"
            Arr(2) = "AdapterDACType"
            ' AdapterRAM is converted to megabytes by d; test2 appends " Mb" to it in the video
            ' row.
            Arr(3) = "AdapterRAM"
            Arr(4) = "CurrentHorizontalResolution"
            Arr(5) = "CurrentVerticalResolution"
            Arr(6) = "CurrentRefreshRate"
            Arr(7) = "MaxRefreshRate"
            Arr(8) = "MinRefreshRate"
            Arr(9) = "DriverVersion"
            Arr(10) = "InfFileName"
            Arr(11) = "VideoProcessor"
            Arr(12) = "Status"
            d("Win32_VideoController", Arr)
            Array.Clear(Arr, 0, 13)

            '------------------------------------------------------------------------------------
            'PS_010
            'Win32_DesktopMonitor
            '------------------------------------------------------------------------------------
            ReDim Arr(4)
            Array.Clear(Arr, 0, 5)

            Arr(0) = "Name"
            Arr(1) = "MonitorManufacturer"
            Arr(2) = "ScreenHeight"
            Arr(3) = "ScreenWidth"
            Arr(4) = "Status"
            d("Win32_DesktopMonitor", Arr)
            Array.Clear(Arr, 0, 5)

            '------------------------------------------------------------------------------------
            'PS_011
            'Win32_DiskDrive
            '------------------------------------------------------------------------------------
            ReDim Arr(10)
            Array.Clear(Arr, 0, 11)

            Arr(0) = "Model"
            Arr(1) = "Size"
            Arr(2) = "InterfaceType"
            Arr(3) = "Manufacturer"
            Arr(4) = "TotalCylinders"
            Arr(5) = "TotalHeads"
            Arr(6) = "TotalSectors"
            Arr(7) = "TotalTracks"
            Arr(8) = "Signature"
            Arr(9) = "Status"
            ' PNPDeviceID is written under the name SerialNumber after d decodes its last path
            ' segment with conv; test2 reads it back as the drive's serial number.
            Arr(10) = "PNPDeviceID"
            d("Win32_DiskDrive", Arr)
            Array.Clear(Arr, 0, 11)

            '------------------------------------------------------------------------------------
            'PS_012
            'Win32_LogicalDisk
            '------------------------------------------------------------------------------------
            ReDim Arr(8)
            Array.Clear(Arr, 0, 9)

            Arr(0) = "Name"
            Arr(1) = "Description"
            Arr(2) = "DriveType"
            Arr(3) = "FileSystem"
            Arr(4) = "Size"
            Arr(5) = "FreeSpace"
            Arr(6) = "VolumeName"
            Arr(7) = "VolumeSerialNumber"
            Arr(8) = "Status"
            d("Win32_LogicalDisk", Arr)
            Array.Clear(Arr, 0, 9)

            '------------------------------------------------------------------------------------
            'PS_013
            'Win32_MappedLogicalDisk
            '------------------------------------------------------------------------------------
            ReDim Arr(8)
            Array.Clear(Arr, 0, 9)

            Arr(0) = "Name"
            Arr(1) = "Description"
            Arr(2) = "DriveType"
            Arr(3) = "FileSystem"
            Arr(4) = "Size"
            Arr(5) = "FreeSpace"
            Arr(6) = "VolumeName"
            Arr(7) = "VolumeSerialNumber"
            Arr(8) = "Status"
            d("Win32_MappedLogicalDisk", Arr)
            Array.Clear(Arr, 0, 9)

            '------------------------------------------------------------------------------------
            'PS_014
            'Win32_PointingDevice
            '------------------------------------------------------------------------------------
            ReDim Arr(3)
            Array.Clear(Arr, 0, 4)

            Arr(0) = "Name"
            Arr(1) = "Manufacturer"
            Arr(2) = "NumberOfButtons"
            Arr(3) = "Status"
            d("Win32_PointingDevice", Arr)
            Array.Clear(Arr, 0, 4)

            '------------------------------------------------------------------------------------
            'PS_015
            'Win32_Keyboard
            '------------------------------------------------------------------------------------
            ReDim Arr(6)
            Array.Clear(Arr, 0, 6)

            Arr(0) = "Name"
            Arr(1) = "Description"
            Arr(2) = "NumberOfFunctionKeys"
            Arr(3) = "PowerManagementSupported"
            Arr(4) = "Manufacturer"
            Arr(5) = "Status"
            d("Win32_Keyboard", Arr)
            Array.Clear(Arr, 0, 6)

            '------------------------------------------------------------------------------------
            'PS_016
            'Win32_SoundDevice
            '------------------------------------------------------------------------------------
            ReDim Arr(2)
            Array.Clear(Arr, 0, 3)

            Arr(0) = "Name"
            Arr(1) = "Manufacturer"
            Arr(2) = "Status"
            d("Win32_SoundDevice", Arr)
            Array.Clear(Arr, 0, 3)

            '------------------------------------------------------------------------------------
            'PS_017
            'Win32_Printer
            '------------------------------------------------------------------------------------
            ReDim Arr(11)
            Array.Clear(Arr, 0, 12)

            Arr(0) = "Name"
            ' Only Name and Local take part in the comparison; the other printer properties are
            ' recorded in the snapshot only.
            Arr(1) = "Default"
            Arr(2) = "Local"
            Arr(3) = "PortName"
            Arr(4) = "NetWork"
            Arr(5) = "Shared"
            Arr(6) = "ShareName"
            Arr(7) = "HorizontalResolution"
            Arr(8) = "VerticalResolution"
            Arr(9) = "PrintProcessor"
            Arr(10) = "WorkOffline"
            Arr(11) = "Status"
            d("Win32_Printer", Arr)
            Array.Clear(Arr, 0, 12)

            '------------------------------------------------------------------------------------
            'PS_018
            'Win32_PnPEntity
            '{4D36E965-E325-11CE-BFC1-08002BE10318}
            '------------------------------------------------------------------------------------
            ReDim Arr(2)
            Array.Clear(Arr, 0, 3)

            ' Arr is shared by the next four d1 calls, so each of those device types records Name,
            ' Manufacturer and State.
            Arr(0) = "Name"
            Arr(1) = "Manufacturer"
            Arr(2) = "State"
            ' d1 keeps only Win32_PnPEntity instances whose ClassGuid equals the given GUID and
            ' writes them under the section name passed last.
            d1("Win32_PnPEntity", Arr, "{4D36E965-E325-11CE-BFC1-08002BE10318}", "Device_CDROM")

            '------------------------------------------------------------------------------------
            'PS_019
            'Win32_PnPEntity
            '{4D36E980-E325-11CE-BFC1-08002BE10318}
            '------------------------------------------------------------------------------------
            d1("Win32_PnPEntity", Arr, "{4D36E980-E325-11CE-BFC1-08002BE10318}", "Device_Floppy")

            '------------------------------------------------------------------------------------
            'PS_020
            'Win32_PnPEntity
            '{4D36E96D-E325-11CE-BFC1-08002BE10318}
            '------------------------------------------------------------------------------------
            d1("Win32_PnPEntity", Arr, "{4D36E96D-E325-11CE-BFC1-08002BE10318}", "Device_Modem")

            '------------------------------------------------------------------------------------
            'PS_021
            'Win32_PnPEntity
            '{4D36E966-E325-11CE-BFC1-08002BE10318}
            '------------------------------------------------------------------------------------
            d1("Win32_PnPEntity", Arr, "{4D36E966-E325-11CE-BFC1-08002BE10318}", "Device_Computer")
            Array.Clear(Arr, 0, 3)

            '------------------------------------------------------------------------------------
            'PS_022
            'Win32_PnPEntity
            '{4D36E96A-E325-11CE-BFC1-08002BE10318}
            '------------------------------------------------------------------------------------
            ReDim Arr(1)
            Array.Clear(Arr, 0, 2)

            ' From here on the device types record only Name and State, so their comparison in
            ' test2 rests on the name alone.
            Arr(0) = "Name"
            Arr(1) = "State"
            d1("Win32_PnPEntity", Arr, "{4D36E96A-E325-11CE-BFC1-08002BE10318}", "Device_IDE")

            '------------------------------------------------------------------------------------
            'PS_023
            'Win32_PnPEntity
            '{4D36E969-E325-11CE-BFC1-08002BE10318}
            '------------------------------------------------------------------------------------
            d1("Win32_PnPEntity", Arr, "{4D36E969-E325-11CE-BFC1-08002BE10318}", "Device_FloppyController")

            '------------------------------------------------------------------------------------
            'PS_024
            'Win32_PnPEntity
            '{36FC9E60-C465-11CF-8056-444553540000}
            '------------------------------------------------------------------------------------
            d1("Win32_PnPEntity", Arr, "{36FC9E60-C465-11CF-8056-444553540000}", "Device_USB")

            '------------------------------------------------------------------------------------
            'PS_025
            'Win32_PnPEntity
            '{4D36E978-E325-11CE-BFC1-08002BE10318}
            '------------------------------------------------------------------------------------
            d1("Win32_PnPEntity", Arr, "{4D36E978-E325-11CE-BFC1-08002BE10318}", "Device_COM")

            '------------------------------------------------------------------------------------
            'PS_026
            'Win32_PnPEntity
            '{4D36E977-E325-11CE-BFC1-08002BE10318}
            '------------------------------------------------------------------------------------
            d1("Win32_PnPEntity", Arr, "{4D36E977-E325-11CE-BFC1-08002BE10318}", "Device_PCMCIA")

            '------------------------------------------------------------------------------------
            'PS_028
            'Win32_PnPEntity
            '{4D36E97D-E325-11CE-BFC1-08002BE10318}
            '------------------------------------------------------------------------------------
            d1("Win32_PnPEntity", Arr, "{4D36E97D-E325-11CE-BFC1-08002BE10318}", "Device_System")

            '------------------------------------------------------------------------------------
            'PS_031
            'Win32_PnPEntity
            ' {4D36E970-E325-11CE-BFC1-08002BE10318}
            '------------------------------------------------------------------------------------
            d1("Win32_PnPEntity", Arr, "{4D36E970-E325-11CE-BFC1-08002BE10318}", "Device_Flash")

            '------------------------------------------------------------------------------------
            'PS_032
            'Win32_PnPEntity
            ' {4D36E97B-E325-11CE-BFC1-08002BE10318}
            '------------------------------------------------------------------------------------
            d1("Win32_PnPEntity", Arr, "{4D36E97B-E325-11CE-BFC1-08002BE10318}", "Device_RAID")

            '------------------------------------------------------------------------------------
            'PS_033
            'Win32_PnPEntity
            '{6BDD1FC5-810F-11D0-BEC7-08002BE2092F}
            '------------------------------------------------------------------------------------
            d1("Win32_PnPEntity", Arr, "{6BDD1FC5-810F-11D0-BEC7-08002BE2092F}", "Device_IR")

            '------------------------------------------------------------------------------------
            'PS_035
            'Win32_PnPEntity
            '{6D807884-7D21-11CF-801C-08002BE10318}
            '------------------------------------------------------------------------------------
            d1("Win32_PnPEntity", Arr, "{6D807884-7D21-11CF-801C-08002BE10318}", "Device_Strimmer")
            Array.Clear(Arr, 0, 2)

            '------------------------------------------------------------------------------------
            'PS_039
            'Win32_Share
            '------------------------------------------------------------------------------------
            ReDim Arr(4)
            Array.Clear(Arr, 0, 5)

            Arr(0) = "Name"
            Arr(1) = "Path"
            Arr(2) = "Description"
            Arr(3) = "Type"
            Arr(4) = "Status"
            ' Type contains none of d's special names, so it is written as reported.
            d("Win32_Share", Arr)
            Array.Clear(Arr, 0, 5)

            '------------------------------------------------------------------------------------
            'PS_040
            'Win32_Product
            '------------------------------------------------------------------------------------
            ReDim Arr(3)
            Array.Clear(Arr, 0, 4)

            ' Every listed property of each product is recorded; InstallDate is reformatted by d
            ' as a date.
            Arr(0) = "Name"
            Arr(1) = "Version"
            Arr(2) = "Vendor"
            Arr(3) = "InstallDate"
            d("Win32_Product", Arr)
            Array.Clear(Arr, 0, 4)

            '------------------------------------------------------------------------------------
            'PS_041
            'Win32_LogicalProgramGroup
            '------------------------------------------------------------------------------------
            ReDim Arr(2)
            Array.Clear(Arr, 0, 3)

            Arr(0) = "GroupName"
            Arr(1) = "InstallDate"
            Arr(2) = "UserName"
            d("Win32_LogicalProgramGroup", Arr)
            Array.Clear(Arr, 0, 3)

            '------------------------------------------------------------------------------------
            'PS_042
            'Win32_StartupCommand
            '------------------------------------------------------------------------------------
            ReDim Arr(3)
            Array.Clear(Arr, 0, 4)

            Arr(0) = "Name"
            Arr(1) = "Command"
            Arr(2) = "Location"
            Arr(3) = "User"
            d("Win32_StartupCommand", Arr)
            Array.Clear(Arr, 0, 4)


            '------------------------------------------------------------------------------------
            'PS_045
            'Win32_Process
            '------------------------------------------------------------------------------------
            ReDim Arr(2)
            Array.Clear(Arr, 0, 3)

            Arr(0) = "Name"
            Arr(1) = "CommandLine"
            Arr(2) = "WorkingSetSize"
            ' WorkingSetSize matches d's size check and is written in kilobytes, e.g. 4096000
            ' bytes becomes 4000.
            d("Win32_Process", Arr)
            Array.Clear(Arr, 0, 3)


            ' The snapshot must be closed before Add_Arr1 reopens it for reading and before test
            ' appends to it.
            Sw.Close()
            'запись в Настройка
            If f_Is Then
                ' Reading back the file just written makes the current values go through the same
                ' parsing rules as the previous ones.
                Add_Arr1()
                test()
            End If

        Catch ex As Exception
            b_OK = False
            Sw3.WriteLine(ex.Message)
            ' Sr is the append writer from test; closing it here releases the snapshot when the
            ' failure happened while appending.
            If Sr IsNot Nothing Then Sr.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Enumerates every instance of c_N, keeps those whose ClassGuid equals Name ignoring case, and
    ''' writes each property in arr as "property = value" under a header named n. The header appears
    ''' once and only if at least one instance matches, so an absent device type leaves no section.
    ''' A property whose value is Nothing throws on ToString and only its line is skipped; a failing
    ''' query is swallowed.
    ''' </summary>
    Private Sub d1(ByVal c_N As String, ByVal arr() As String, ByVal Name As String, ByVal n As String)
        Dim f1 As Boolean = False
        Dim s As String
        Try
            ' Builds a path such as \\.\Root\Cimv2:Win32_PnPEntity.
            Dim mc As New Management.ManagementClass("\\" & comp_Name & "\Root\Cimv2:" + c_N)
            Dim moc1 As Management.ManagementObjectCollection = mc.GetInstances()
            Dim mo1 As Management.ManagementObject
            Dim pdc As Management.PropertyDataCollection
            For Each mo1 In moc1
                pdc = mo1.Properties
                ' Convert.ToString gives an empty string for a missing ClassGuid, so such
                ' instances never match.
                If String.Compare(Convert.ToString(pdc("ClassGuid").Value), Name, True) = 0 Then
                    If Not f1 Then
                        zag(n)
                        f1 = True
                    End If

                    For Each s In arr
                        Try
                            ' Values are written raw here, without the date and size shaping that
                            ' d applies.
                            Sw.WriteLine(s & add_S & pdc(s).Value.ToString)
                        Catch ex As Exception
                        End Try
                    Next

                End If
            Next mo1
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes every instance of WMI class c_N to the snapshot, one "property = value" line per name
    ''' in arr, after a single section header. Values are shaped by property name: names containing
    ''' "Date" become short dates, PNPDeviceID is decoded, size-like names are rescaled, and
    ''' everything else is trimmed and dropped when empty. Each property is written in its own Try,
    ''' so a value WMI leaves undefined costs only that line.
    ''' </summary>
    Private Sub d(ByVal c_N As String, ByVal arr() As String)
        Dim s, s1 As String
        Dim mo As Management.ManagementObject
        Dim mc As Management.ManagementClass
        Dim moc1 As Management.ManagementObjectCollection
        Dim pdc As Management.PropertyDataCollection

        Try
            mc = New Management.ManagementClass("\\" & comp_Name & "\Root\Cimv2:" + c_N)
            moc1 = mc.GetInstances()
            Dim f1 As Boolean = False 'заоголовок

            ' Instances of one class follow each other in the same section without separators;
            ' test2 tells them apart only by the leading property that starts a new list row.
            For Each mo In moc1
                pdc = mo.Properties
                For Each s In arr
                    Try

                        ' The header is written before the first property of the first instance,
                        ' so a class with no instances leaves no section at all.
                        If Not f1 Then 'заоголовок
                            ' The snapshot file is created only here, overwriting any file at
                            ' file_Name, so this class must be queried before any other d, d1 or
                            ' d_n call writes to Sw.
                            If c_N = "Win32_ComputerSystem" Then
                                'только для компьютера создадим файл
                                'пока файла нет, не пустим дальше
                                If Not b_OK Then
                                    'новая версия Configuration Keeper
                                    F = New FileInfo(file_Name)
                                    Sw = F.CreateText ' создаем файл
                                    ' These five header lines (ProgID, Author, version, date,
                                    ' time) are exactly the lines Add_Arr and Add_Arr1 check and
                                    ' skip.
                                    Sw.WriteLine(ProgID) 'добавляем имя программы
                                    Sw.WriteLine(Author) 'добавляем Author
                                    Sw.WriteLine(txt_Ver & add_S & Ver) 'добавляем версию прочита
                                    Sw.WriteLine(txt_Date & add_S & Dat.ToShortDateString()) 'добавляем дату при скане
                                    Sw.WriteLine(txt_Time & add_S & Dat.ToLongTimeString()) 'добавляем дату при скане
                                    ' b_OK stays true for the rest of the run, so a further
                                    ' instance of this class does not recreate the file.
                                    b_OK = True
                                End If
                            End If

                            ' Substring(6) removes "Win32_", e.g. Win32_BaseBoard gives the header
                            ' name BaseBoard, which matches an entry of a_S.
                            zag(c_N.Substring(6))
                            f1 = True
                        End If

                        ' WMI dates start with yyyymmdd; the first eight characters are rearranged
                        ' as yyyy.mm.dd for CDate and written in the local short date format. A
                        ' shorter or non-date value throws and the line is skipped.
                        If s.IndexOf("Date") >= 0 Then
                            s1 = pdc(s).Value.ToString
                            Sw.WriteLine(s & add_S & CDate(s1.Substring(0, 4) & "." & s1.Substring(4, 2) & "." & s1.Substring(6, 2)).ToShortDateString)
                        Else
                            ' Keeps only the text after the last backslash, decodes it with conv
                            ' and writes it as SerialNumber in place of a PNPDeviceID line.
                            If s.IndexOf("PNPDeviceID") >= 0 Then
                                s1 = pdc(s).Value.ToString
                                s1 = s1.Substring(s1.LastIndexOf("\") + 1)
                                s1 = conv(s1).Trim
                                Sw.WriteLine("SerialNumber" & add_S & s1)

                            Else

                                ' Size, FreeSpace, Capacity, AdapterRAM, TotalPhysicalMemory and
                                ' PatchSize are divided by 1024 twice and rounded up to whole
                                ' megabytes, e.g. 1073741825 bytes gives 1025. WorkingSetSize is
                                ' divided once, to kilobytes. TotalVirtualMemorySize,
                                ' TotalVisibleMemorySize and L2CacheSize match "Size" but are
                                ' written unchanged.
                                If s.IndexOf("TotalPhysicalMemory") >= 0 Or s.IndexOf("Capacity") >= 0 _
                                Or s.IndexOf("AdapterRAM") >= 0 Or s.IndexOf("Size") >= 0 _
                                Or s.IndexOf("FreeSpace") >= 0 Then
                                    If s <> "WorkingSetSize" And s <> "TotalVirtualMemorySize" _
                                    And s <> "TotalVisibleMemorySize" And s <> "L2CacheSize" Then
                                        s1 = Math.Ceiling(Val(pdc(s).Value.ToString) / 1024 / 1024).ToString
                                    ElseIf (s <> "TotalVirtualMemorySize" And s <> "TotalVisibleMemorySize" And s <> "L2CacheSize") Then
                                        s1 = Math.Ceiling(Val(pdc(s).Value.ToString) / 1024).ToString
                                    Else
                                        s1 = pdc(s).Value.ToString
                                    End If
                                Else
                                    ' Other values are trimmed; an empty result writes no line, so
                                    ' the property is absent from the snapshot and compares as
                                    ' empty.
                                    s1 = pdc(s).Value.ToString.Trim
                                End If
                                'Подготовил значение
                                If s1 <> "" Then Sw.WriteLine(s & add_S & s1)

                            End If
                        End If

                    Catch ex As Exception
                    End Try 'неопределен у WMI
                Next
            Next mo

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Swaps the two halves of each four-character group of a hex string, then turns each
    ''' two-character group into one character. For "31323334" the first loop builds "32313433" and
    ''' the second produces the characters with codes 0x32, 0x31, 0x34, 0x33, i.e. "2143".
    ''' Characters that do not fill a final group of four are dropped, so an input shorter than four
    ''' characters yields an empty string. Non-hex text makes Convert.ToInt32 throw and the input is
    ''' returned unchanged.
    ''' </summary>
    Private Function conv(ByVal s As String) As String
        'WMI - форматирует строку на байт по другому. Переводим в обычный HEX.
        'сначала переставляем байты, затем переводим в символы
        Dim i As Integer
        Dim s1 As String = ""
        Dim s2 As String = ""
        Try
            While i + 3 < s.Length
                s1 = s1 & s.Substring(i + 2, 2)
                s1 = s1 & s.Substring(i, 2)
                i = i + 4
            End While
            i = 0
            While i < s1.Length
                s2 = s2 & Chr(Convert.ToInt32(s1.Substring(i, 2), 16))
                i = i + 2
            End While
        Catch ex As Exception
            s2 = s
        End Try
        conv = s2
    End Function

    ''' <summary>
    ''' Writes the configuration of the first adapter whose DNSHostName is non-empty, then stops.
    ''' DHCPServer is omitted when it is Nothing and only the first IPAddress entry is written. If
    ''' another property throws, the catch skips Exit For and moves to the next adapter, so lines
    ''' already written for the failed adapter remain and a later adapter may add a second set.
    ''' </summary>
    Private Sub d_n()
        Dim c_N As String = "Win32_NetworkAdapterConfiguration"
        Dim s As String
        Dim mo As Management.ManagementObject
        Dim mc As Management.ManagementClass
        Dim moc1 As Management.ManagementObjectCollection
        Dim pdc As Management.PropertyDataCollection

        Try
            mc = New Management.ManagementClass("\\" & comp_Name & "\Root\Cimv2:" + c_N)
            moc1 = mc.GetInstances()
            Dim f1 As Boolean = False
            For Each mo In moc1
                pdc = mo.Properties
                Try
                    ' A Nothing DNSHostName throws on ToString and is caught, which also skips
                    ' that adapter.
                    If pdc("DNSHostName").Value.ToString <> "" Then

                        If Not f1 Then
                            zag(c_N.Substring(6))
                            f1 = True
                        End If

                        s = "ServiceName"
                        Sw.WriteLine(s & add_S & pdc(s).Value.ToString)
                        s = "Description"
                        Sw.WriteLine(s & add_S & pdc(s).Value.ToString)
                        s = "DHCPEnabled"
                        Sw.WriteLine(s & add_S & pdc(s).Value.ToString)
                        s = "DHCPServer"
                        If pdc(s).Value IsNot Nothing Then Sw.WriteLine(s & add_S & pdc(s).Value.ToString)
                        s = "DNSHostName"
                        Sw.WriteLine(s & add_S & pdc(s).Value.ToString)
                        s = "IPAddress"
                        ' IPAddress is an array; only element 0 is recorded, so test2 compares
                        ' only the first address.
                        Sw.WriteLine(s & add_S & pdc(s).Value(0).ToString)
                        s = "MACAddress"
                        Sw.WriteLine(s & add_S & pdc(s).Value.ToString)
                        Exit For

                    End If

                Catch ex As Exception
                End Try
            Next mo

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes a blank line, the header built from add_B and the bracketed name padded with dashes
    ''' to Len characters, and another blank line; section1 later recognises the header by the dash
    ''' prefix and the brackets.
    ''' </summary>
    Private Sub zag(ByVal c_N As String)
        'добавляет заголовок между разделами в файл
        Dim s As String = add_B & add_S1 & c_N & add_S2
        Sw.WriteLine("")
        ' For BaseBoard the text is 15 dashes plus "[BaseBoard]", 26 characters, padded with 54
        ' more dashes to 80.
        Sw.WriteLine(s.PadRight(Len, add_B1))
        Sw.WriteLine("")
    End Sub


    ''' <summary>
    ''' Returns the "name" property of the last instance of c_N; when the query fails, the property
    ''' cannot be read or the result is blank, it returns Err_Name instead.
    ''' </summary>
    Private Function d_File(ByVal c_N As String) As String
        Dim s As String = ""
        Dim mo As Management.ManagementObject
        Dim mc As Management.ManagementClass
        Dim moc1 As Management.ManagementObjectCollection
        Dim pdc As Management.PropertyDataCollection
        Try
            mc = New Management.ManagementClass("\\" & comp_Name & "\Root\Cimv2:" + c_N)
            moc1 = mc.GetInstances()
            Dim f1 As Boolean = False
            For Each mo In moc1
                pdc = mo.Properties
                Try
                    s = pdc("name").Value.ToString
                Catch ex As Exception
                    s = Err_Name
                End Try
            Next mo
        Catch ex As Exception

        End Try
        ' An empty starting value also triggers the fallback when the class has no instances.
        If s.Trim = "" Then s = Err_Name
        Return s
    End Function

    ''' <summary>
    ''' The first pass only counts lines, to size the arrays. Arr_FileChanges gets m_Data extra
    ''' slots for the Arr_Data rows that test3 can add, plus two slots per object list row for test4.
    ''' </summary>
    Private Sub Add_Arr()
        'данные на входе (массивы) из файла Файл.cfk
        F2 = New FileInfo(file_Name2)
        Dim Sr2 As StreamReader = F2.OpenText

        ' Counting lines first gives an upper bound on value rows, so Arr_File gets one row per
        ' line plus a spare row that stays Nothing as test2's end marker.
        Line_File = 0
        While Sr2.Peek > -1 'пока не признак конца файла
            Sr2.ReadLine()

            Line_File = Line_File + 1
        End While

        Sr2.Close()

        ReDim Arr_File(Line_File, 3)
        ' With the current bounds the extra space is 25 plus 2 times 676; a 200-line file gives
        ' indices 0 to 1577. Add_Arr1 does not resize this array, so these slots must hold both
        ' the carried-over and the new change lines.
        ReDim Arr_FileChanges(Line_File + m_Data + 2 * (m_Drive + m_LDisk + m_LPrin + m_Share + m_Prod + m_Pg + m_Star + m_Cd + m_Fl + m_Mod + m_PCM + m_Flash + m_RAID + m_IR + m_Strim + 15)) 'Line_File + Cur_Data
        Cur_Line = 0

        Sr2 = F2.OpenText
        ' The first line must contain ProgID; the next four lines are read and discarded. A file
        ' without ProgID contributes no rows, and every current value is then reported as newly
        ' found.
        Dim s As String = Sr2.ReadLine 'первая строка 
        If Not s Is Nothing Then
            If s.ToUpper.IndexOf(ProgID.ToUpper) >= 0 Then
                s = Sr2.ReadLine 'автор
                s = Sr2.ReadLine
                s = Sr2.ReadLine
                s = Sr2.ReadLine

                ' Blank lines are skipped; every other line is first checked as a section header,
                ' which may update Name_Section, and then parsed as a value under the current
                ' section.
                While Sr2.Peek > -1 'пока не признак конца файла
                    s = Sr2.ReadLine.Trim
                    If s <> "" Then
                        section1(s)
                        set_par2(s)
                    End If
                End While
            End If
        End If
        Sr2.Close()

    End Sub

    ''' <summary>
    ''' Sets Name_Section to the known section whose bracketed name appears in a header line, or to
    ''' empty for a header with an unknown name. A line that is not a header leaves it unchanged, so
    ''' the section carries over to the value lines that follow. A header needs both the dash prefix
    ''' add_B and the brackets.
    ''' </summary>
    Private Sub section1(ByVal s1 As String)
        Dim st As String
        'поиск секций и переменной
        For Each st In a_S
            If s1.IndexOf(add_S1 & st & add_S2) >= 0 And s1.IndexOf(add_B) >= 0 Then
                Name_Section = st
                Exit For
            ElseIf s1.IndexOf(add_S1) >= 0 And s1.IndexOf(add_S2) >= 0 And s1.IndexOf(add_B) >= 0 Then
                Name_Section = ""
            End If
        Next
    End Sub

    ''' <summary>
    ''' Splits a line at the first " = " into name and value and appends a row to Arr_File under the
    ''' current section. Inside the Changes section the whole line is kept in Arr_FileChanges
    ''' instead, so earlier history is written again after the new snapshot. Lines before the first
    ''' known header, under an unknown header or without " = " add nothing; e.g. "Name = WS01" under
    ''' ComputerSystem becomes ComputerSystem, Name, WS01, "0".
    ''' </summary>
    Private Sub set_par2(ByVal s As String)
        'Name_Section = найдено в section1
        If Name_Section <> "" Then
            'поиск разделов
            Dim k As Integer = s.IndexOf(add_S.ToUpper)
            If k >= 0 Then
                'не Changes
                If Name_Section <> c_Sect Then
                    ' The line was trimmed by the caller, so the name carries no leading spaces;
                    ' the value keeps any later " = " it contains.
                    Name_Par = s.Substring(0, k)
                    Value_Par = s.Substring(k + add_S.Length).Trim
                    Arr_File(Cur_Line, 0) = Name_Section
                    Arr_File(Cur_Line, 1) = Name_Par
                    Arr_File(Cur_Line, 2) = Value_Par
                    Arr_File(Cur_Line, 3) = "0"
                    Cur_Line = Cur_Line + 1
                    'сохраняем только Changes
                ElseIf s.Trim <> "" Then
                    ' change
                    Arr_FileChanges(Cur_Line1) = s.Trim
                    ' Carried-over change lines keep their original timestamp and text and are
                    ' written back before any new entries.
                    Cur_Line1 = Cur_Line1 + 1
                End If
            Else
                'продолжение строки
                Name_Par = "" 'in comment
                Value_Par = "" 'in comment
            End If
        End If
    End Sub

    ''' <summary>
    ''' Repeats Add_Arr's parsing for the snapshot just written, filling Arr_File1 through set_par3.
    ''' </summary>
    Private Sub Add_Arr1()
        'данные на входе (массивы) из файла Файл.cfk
        F2 = New FileInfo(file_Name)
        Dim Sr2 As StreamReader = F2.OpenText

        Line_File1 = 0
        While Sr2.Peek > -1 'пока не признак конца файла
            Sr2.ReadLine()

            Line_File1 = Line_File1 + 1
        End While

        Sr2.Close()

        ReDim Arr_File1(Line_File1, 3)
        ' Cur_Line restarts at 0 but Cur_Line1 does not, so the change lines gathered from the
        ' previous file are kept.
        Cur_Line = 0

        Sr2 = F2.OpenText
        Dim s As String = Sr2.ReadLine 'первая строка 
        If Not s Is Nothing Then
            If s.ToUpper.IndexOf(ProgID.ToUpper) >= 0 Then
                s = Sr2.ReadLine 'автор
                s = Sr2.ReadLine
                s = Sr2.ReadLine
                s = Sr2.ReadLine
                ' Name_Section still holds the last section of the previous file until the first
                ' header is read; d writes a header before any value line, so the stale value is
                ' never used here.
                While Sr2.Peek > -1 'пока не признак конца файла
                    s = Sr2.ReadLine.Trim
                    If s <> "" Then
                        section1(s)
                        set_par3(s)
                    End If
                End While
            End If
        End If
        Sr2.Close()

    End Sub

    ''' <summary>
    ''' Same split as set_par2 but into Arr_File1; Changes lines are ignored here, and the fresh
    ''' snapshot has no such section yet.
    ''' </summary>
    Private Sub set_par3(ByVal s As String)
        If Name_Section <> "" Then
            'поиск разделов
            Dim k As Integer = s.IndexOf(add_S.ToUpper)
            If k >= 0 Then
                'не Changes
                If Name_Section <> c_Sect Then
                    Name_Par = s.Substring(0, k)
                    Value_Par = s.Substring(k + add_S.Length).Trim
                    Arr_File1(Cur_Line, 0) = Name_Section
                    Arr_File1(Cur_Line, 1) = Name_Par
                    Arr_File1(Cur_Line, 2) = Value_Par
                    Arr_File1(Cur_Line, 3) = "0"
                    Cur_Line = Cur_Line + 1
                End If

            Else
                'продолжение строки
                Name_Par = "" 'in comment
                Value_Par = "" 'in comment
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs the comparison, then appends the Changes section to the snapshot: the header once,
    ''' followed by every filled slot of Arr_FileChanges in order, old history first. With no
    ''' earlier history and no differences the first slot is empty and nothing is appended, not even
    ''' the header.
    ''' </summary>
    Private Sub test()
        test1()

        ' Append mode keeps the snapshot written by save and adds the section after it.
        Fs = New FileStream(file_Name, FileMode.Append, FileAccess.Write, FileShare.ReadWrite)
        Sr = New StreamWriter(Fs)

        Dim i As Integer = 0
        Dim s As String = ""
        Dim f0 As Boolean = False

        ' In Visual Basic Nothing compares equal to an empty string, so the loop stops at the
        ' first unfilled slot.
        While Arr_FileChanges(i) <> ""
            If Not f0 Then
                s = add_B & add_S1 & c_Sect & add_S2
                Sr.WriteLine("")
                Sr.WriteLine(s.PadRight(Len, add_B1))
                Sr.WriteLine("")
                f0 = True
            End If

            Sr.WriteLine(Arr_FileChanges(i))
            i = i + 1
        End While

        Sr.Close()
    End Sub
    ''' <summary>
    ''' Every list counter starts at -1 so the first entry's leading property advances it to row 0.
    ''' The counters are reset between the two passes because both fill the same lists, the first
    ''' into column 0 from the previous snapshot and the second into column 1 from the current one;
    ''' test3 then compares the columns.
    ''' </summary>
    Private Sub test1()
        Cur_Drive = -1
        Cur_LDisk = -1
        Cur_LPrin = -1
        Cur_Share = -1
        Cur_Prod = -1
        Cur_Pg = -1
        Cur_Cd = -1
        Cur_Fl = -1
        Cur_Mod = -1
        Cur_PCM = -1
        Cur_Flash = -1
        Cur_RAID = -1
        Cur_IR = -1
        Cur_Strim = -1
        Cur_Star = -1

        test2(0, Arr_File)

        Cur_Drive = -1
        Cur_LDisk = -1
        Cur_LPrin = -1
        Cur_Share = -1
        Cur_Prod = -1
        Cur_Pg = -1
        Cur_Cd = -1
        Cur_Fl = -1
        Cur_Mod = -1
        Cur_PCM = -1
        Cur_Flash = -1
        Cur_RAID = -1
        Cur_IR = -1
        Cur_Strim = -1
        Cur_Star = -1

        test2(1, Arr_File1)
        test3()

    End Sub

    ''' <summary>
    ''' Walks a parsed snapshot and copies selected values into column n (0 previous, 1 current) of
    ''' Arr_Data or of the per-device lists, also storing the section name in Arr_Data column 2.
    ''' Single-object sections build one text per Arr_Data row from several properties, e.g.
    ''' processor name, then " 2400 MHz", then the socket, so a change in any part changes the whole
    ''' text. Multi-object sections start a new row on their leading property and append the
    ''' following ones to it.
    ''' </summary>
    Private Sub test2(ByVal n As Integer, ByRef Arr(,) As String)
        Dim i As Integer = 0
        ' Stops at the first row without a section; Add_Arr and Add_Arr1 always leave at least one
        ' such row.
        While Arr(i, 0) IsNot Nothing
            Select Case Arr(i, 0)
                Case "ComputerSystem"
                    Select Case Arr(i, 1)
                        Case "Name"
                            ' Rows 0 to 2 hold computer name, user and domain, matching the
                            ' message rows set in main.
                            Arr_Data(0, n) = Arr(i, 2)
                            Arr_Data(0, 2) = "ComputerSystem"
                        Case "UserName"
                            Arr_Data(1, n) = Arr(i, 2)
                            Arr_Data(1, 2) = "ComputerSystem"
                        Case "Domain"
                            Arr_Data(2, n) = Arr(i, 2)
                            Arr_Data(2, 2) = "ComputerSystem"
                    End Select
                Case "BaseBoard"
                    Select Case Arr(i, 1)
                        Case "Name"
                            ' A later instance of the same section restarts the row on its Name,
                            ' so only the last instance's text is compared.
                            Arr_Data(4, n) = Arr(i, 2)
                            Arr_Data(4, 2) = "BaseBoard"
                        Case "Manufacturer"
                            Arr_Data(4, n) = Arr_Data(4, n) & " " & Arr(i, 2)
                            Arr_Data(4, 2) = "BaseBoard"
                        Case "Product"
                            Arr_Data(4, n) = Arr_Data(4, n) & " " & Arr(i, 2)
                            Arr_Data(4, 2) = "BaseBoard"
                        Case "Version"
                            Arr_Data(4, n) = Arr_Data(4, n) & " " & Arr(i, 2)
                            Arr_Data(4, 2) = "BaseBoard"

                    End Select

                Case "Bios"
                    Select Case Arr(i, 1)
                        Case "Name"
                            Arr_Data(5, n) = Arr(i, 2)
                            Arr_Data(5, 2) = "Bios"
                        Case "Manufacturer"
                            Arr_Data(5, n) = Arr_Data(5, n) & " " & Arr(i, 2)
                            Arr_Data(5, 2) = "Bios"
                        Case "ReleaseDate"
                            Arr_Data(5, n) = Arr_Data(5, n) & " " & Arr(i, 2)
                            Arr_Data(5, 2) = "Bios"
                    End Select

                Case "Processor"
                    Select Case Arr(i, 1)
                        Case "Name"
                            Arr_Data(6, n) = Arr(i, 2)
                            Arr_Data(6, 2) = "Processor"
                        Case "CurrentClockSpeed"
                            Arr_Data(6, n) = Arr_Data(6, n) & " " & Arr(i, 2) & " MHz"
                            Arr_Data(6, 2) = "Processor"
                        Case "SocketDesignation"
                            Arr_Data(6, n) = Arr_Data(6, n) & " " & Arr(i, 2)
                            Arr_Data(6, 2) = "Processor"
                    End Select

                Case "OperatingSystem"
                    Select Case Arr(i, 1)
                        Case "Caption"
                            Arr_Data(11, n) = Arr(i, 2)
                            Arr_Data(11, 2) = "OperatingSystem"
                        Case "Version"
                            Arr_Data(11, n) = Arr_Data(11, n) & " " & Arr(i, 2)
                            Arr_Data(11, 2) = "OperatingSystem"
                    End Select

                Case "VideoController"
                    Select Case Arr(i, 1)
                        Case "Name"
                            Arr_Data(12, n) = Arr(i, 2)
                            Arr_Data(12, 2) = "VideoController"
                        Case "AdapterRAM"
                            Arr_Data(12, n) = Arr_Data(12, n) & " " & Arr(i, 2) & " Mb"
                            Arr_Data(12, 2) = "VideoController"
                    End Select

                Case "DesktopMonitor"
                    Select Case Arr(i, 1)
                        Case "Name"
                            Arr_Data(13, n) = Arr(i, 2)
                            Arr_Data(13, 2) = "DesktopMonitor"
                        Case "MonitorManufacturer"
                            Arr_Data(13, n) = Arr_Data(13, n) & " " & Arr(i, 2)
                            Arr_Data(13, 2) = "DesktopMonitor"
                    End Select

                Case "Keyboard"
                    Select Case Arr(i, 1)
                        Case "Description"
                            Arr_Data(15, n) = Arr(i, 2)
                            Arr_Data(15, 2) = "Keyboard"
                    End Select

                Case "PointingDevice"
                    Select Case Arr(i, 1)
                        Case "Name"
                            Arr_Data(14, n) = Arr(i, 2)
                            Arr_Data(14, 2) = "PointingDevice"
                        Case "Manufacturer"
                            Arr_Data(14, n) = Arr_Data(14, n) & " " & Arr(i, 2)
                            Arr_Data(14, 2) = "PointingDevice"
                        Case "NumberOfButtons"
                            Arr_Data(14, n) = Arr_Data(14, n) & " " & s_m1 & " - " & Arr(i, 2)
                            Arr_Data(14, 2) = "PointingDevice"
                    End Select

                Case "SoundDevice"
                    Select Case Arr(i, 1)
                        Case "Name"
                            Arr_Data(16, n) = Arr(i, 2)
                            Arr_Data(16, 2) = "SoundDevice"
                        Case "Manufacturer"
                            Arr_Data(16, n) = Arr_Data(16, n) & " " & Arr(i, 2)
                            Arr_Data(16, 2) = "SoundDevice"
                    End Select

                Case "NetworkAdapterConfiguration"
                    Select Case Arr(i, 1)
                        Case "ServiceName"
                            Arr_Data(7, n) = Arr(i, 2)
                            Arr_Data(7, 2) = "NetworkAdapterConfiguration"
                        Case "Description"
                            Arr_Data(7, n) = Arr_Data(7, n) & " " & Arr(i, 2)
                            Arr_Data(7, 2) = "NetworkAdapterConfiguration"
                        Case "IPAddress"
                            Arr_Data(8, n) = Arr(i, 2)
                            Arr_Data(8, 2) = "NetworkAdapterConfiguration"
                        Case "MACAddress"
                            Arr_Data(9, n) = Arr(i, 2)
                            Arr_Data(9, 2) = "NetworkAdapterConfiguration"
                        Case "DHCPServer"
                            Arr_Data(10, n) = Arr(i, 2)
                            Arr_Data(10, 2) = "NetworkAdapterConfiguration"
                    End Select

                Case "PhysicalMemory"
                    Select Case Arr(i, 1)
                        Case "Capacity"
                            Try
                                ' Capacities of all memory modules are summed with Val, so row 3
                                ' holds the total in megabytes, e.g. two modules of 2048 give
                                ' 4096; adding or removing a module is reported as a size change.
                                Arr_Data(3, n) = Val(Arr_Data(3, n)) + Val(Arr(i, 2))
                                Arr_Data(3, 2) = "PhysicalMemory"
                            Catch ex As Exception

                            End Try

                    End Select

                    'множество объектов
                Case "DiskDrive"
                    Select Case Arr(i, 1)
                        Case "Model"
                            ' The counter advances only while below m_Drive; once the last row is
                            ' reached, each further drive overwrites that row. The appending cases
                            ' rely on Model coming first in each instance, as d writes it.
                            If Cur_Drive < m_Drive Then Cur_Drive = Cur_Drive + 1
                            Arr_Drive(Cur_Drive, n) = Arr(i, 2)
                        Case "Size"
                            ' Size is already in megabytes from d, and SerialNumber is the decoded
                            ' PNPDeviceID.
                            Arr_Drive(Cur_Drive, n) = Arr_Drive(Cur_Drive, n) & ", " & Arr(i, 2) & " Mb "
                        Case "SerialNumber"
                            Arr_Drive(Cur_Drive, n) = Arr_Drive(Cur_Drive, n) & ", SN " & Arr(i, 2)
                    End Select

                Case "LogicalDisk"
                    Select Case Arr(i, 1)
                        Case "Name"
                            If Cur_LDisk < m_LDisk Then Cur_LDisk = Cur_LDisk + 1
                            Arr_LDisk(Cur_LDisk, n) = Arr(i, 2)
                        Case "Description"
                            Arr_LDisk(Cur_LDisk, n) = Arr_LDisk(Cur_LDisk, n) & " " & Arr(i, 2)
                    End Select


                Case "Printer"
                    Select Case Arr(i, 1)
                        Case "Name"
                            If Cur_LPrin < m_LPrin Then Cur_LPrin = Cur_LPrin + 1
                            Arr_LPrin(Cur_LPrin, n) = Arr(i, 2)
                        Case "Local"
                            Arr_LPrin(Cur_LPrin, n) = Arr_LPrin(Cur_LPrin, n) & " Local = " & Arr(i, 2)

                    End Select

                Case "Share"
                    Select Case Arr(i, 1)
                        Case "Name"
                            If Cur_Share < m_Share Then Cur_Share = Cur_Share + 1
                            Arr_Share(Cur_Share, n) = Arr(i, 2)
                        Case "Path"
                            Arr_Share(Cur_Share, n) = Arr_Share(Cur_Share, n) & " " & Arr(i, 2)
                        Case "Description"
                            Arr_Share(Cur_Share, n) = Arr_Share(Cur_Share, n) & " " & Arr(i, 2)

                    End Select

                Case "Product"
                    Select Case Arr(i, 1)
                        Case "Name"
                            If Cur_Prod < m_Prod Then Cur_Prod = Cur_Prod + 1
                            Arr_Prod(Cur_Prod, n) = Arr(i, 2)
                        Case "Version"
                            ' The product text joins name, version, vendor and install date, so a
                            ' new version of a product shows as one removal and one installation.
                            Arr_Prod(Cur_Prod, n) = Arr_Prod(Cur_Prod, n) & " " & s_pr3 & " " & Arr(i, 2)
                        Case "Vendor"
                            Arr_Prod(Cur_Prod, n) = Arr_Prod(Cur_Prod, n) & " " & Arr(i, 2)
                        Case "InstallDate"
                            Arr_Prod(Cur_Prod, n) = Arr_Prod(Cur_Prod, n) & " " & s_pr4 & " " & Arr(i, 2)

                    End Select

                Case "LogicalProgramGroup"
                    Select Case Arr(i, 1)
                        Case "GroupName"
                            If Cur_Pg < m_Pg Then Cur_Pg = Cur_Pg + 1
                            Arr_Pg(Cur_Pg, n) = Arr(i, 2)
                        Case "InstallDate"
                            Arr_Pg(Cur_Pg, n) = Arr_Pg(Cur_Pg, n) & " " & s_pg4 & " " & Arr(i, 2)
                        Case "UserName"
                            Arr_Pg(Cur_Pg, n) = Arr_Pg(Cur_Pg, n) & " " & s_pg3 & " " & Arr(i, 2)
                    End Select

                Case "StartupCommand"
                    Select Case Arr(i, 1)
                        Case "Name"
                            If Cur_Star < m_Star Then Cur_Star = Cur_Star + 1
                            ' Labels come from the current run's language for both columns, so
                            ' both snapshots are labelled alike.
                            Arr_Star(Cur_Star, n) = s_ps3 & " " & Arr(i, 2)
                        Case "Command"
                            Arr_Star(Cur_Star, n) = Arr_Star(Cur_Star, n) & " " & s_ps4 & " " & Arr(i, 2)
                        Case "Location"
                            Arr_Star(Cur_Star, n) = Arr_Star(Cur_Star, n) & " " & s_ps5 & " " & Arr(i, 2)
                        Case "User"
                            Arr_Star(Cur_Star, n) = Arr_Star(Cur_Star, n) & " " & s_ps6 & " " & Arr(i, 2)
                    End Select

                Case "Device_CDROM"
                    Select Case Arr(i, 1)
                        Case "Name"
                            If Cur_Cd < m_Cd Then Cur_Cd = Cur_Cd + 1
                            Arr_Cd(Cur_Cd, n) = Arr(i, 2)
                        Case "Manufacturer"
                            Arr_Cd(Cur_Cd, n) = Arr_Cd(Cur_Cd, n) & " " & Arr(i, 2)
                    End Select

                Case "Device_Floppy"
                    Select Case Arr(i, 1)
                        Case "Name"
                            If Cur_Fl < m_Fl Then Cur_Fl = Cur_Fl + 1
                            Arr_Fl(Cur_Fl, n) = Arr(i, 2)
                        Case "Manufacturer"
                            Arr_Fl(Cur_Fl, n) = Arr_Fl(Cur_Fl, n) & " " & Arr(i, 2)
                    End Select

                Case "Device_Modem"
                    Select Case Arr(i, 1)
                        Case "Name"
                            If Cur_Mod < m_Mod Then Cur_Mod = Cur_Mod + 1
                            Arr_Mod(Cur_Mod, n) = Arr(i, 2)
                        Case "Manufacturer"
                            Arr_Mod(Cur_Mod, n) = Arr_Mod(Cur_Mod, n) & " " & Arr(i, 2)
                    End Select

                Case "Device_PCMCIA"
                    Select Case Arr(i, 1)
                        Case "Name"
                            If Cur_PCM < m_PCM Then Cur_PCM = Cur_PCM + 1
                            Arr_PCM(Cur_PCM, n) = Arr(i, 2)
                    End Select

                Case "Device_Flash"
                    Select Case Arr(i, 1)
                        Case "Name"
                            If Cur_Flash < m_Flash Then Cur_Flash = Cur_Flash + 1
                            Arr_Flash(Cur_Flash, n) = Arr(i, 2)
                        Case "Manufacturer"
                            Arr_Flash(Cur_Flash, n) = Arr_Flash(Cur_Flash, n) & " " & Arr(i, 2)
                    End Select

                Case "Device_RAID"
                    Select Case Arr(i, 1)
                        Case "Name"
                            If Cur_RAID < m_RAID Then Cur_RAID = Cur_RAID + 1
                            Arr_RAID(Cur_RAID, n) = Arr(i, 2)
                        Case "Manufacturer"
                            Arr_RAID(Cur_RAID, n) = Arr_RAID(Cur_RAID, n) & " " & Arr(i, 2)
                    End Select
                Case "Device_IR"
                    Select Case Arr(i, 1)
                        Case "Name"
                            If Cur_IR < m_IR Then Cur_IR = Cur_IR + 1
                            Arr_IR(Cur_IR, n) = Arr(i, 2)
                        Case "Manufacturer"
                            Arr_IR(Cur_IR, n) = Arr_IR(Cur_IR, n) & " " & Arr(i, 2)
                    End Select
                Case "Device_Strimmer"
                    Select Case Arr(i, 1)
                        Case "Name"
                            If Cur_Strim < m_Strim Then Cur_Strim = Cur_Strim + 1
                            Arr_Strim(Cur_Strim, n) = Arr(i, 2)
                        Case "Manufacturer"
                            Arr_Strim(Cur_Strim, n) = Arr_Strim(Cur_Strim, n) & " " & Arr(i, 2)
                    End Select
            End Select

            i = i + 1
        End While
    End Sub


    ''' <summary>
    ''' Reports each Arr_Data row whose previous and current texts differ, then runs test4 over
    ''' every per-device list. Each new line is the section name, " = ", the run timestamp and the
    ''' message, the same shape set_par2 later reads back as a Changes line.
    ''' </summary>
    Private Sub test3()
        'просмотр массивов после сканирования
        Dim i As Integer = 0

        'основные переменные
        For i = 0 To m_Data
            'Arr_Data(i, j)
            'j = 0) Name_class (abbreviation)
            'j = 1) Name_Property (abbreviation)
            'j = 2) Name_class
            'j = 3) description_start
            'j = 4) discription_середине
            'j = 5) discription_end
            If Arr_Data(i, 0) <> Arr_Data(i, 1) Then
                ' Both present gives the "changed" message with old --> new; row 3 with 2048 and
                ' 4096 gives "The size of memory is changed 2048 --> 4096" in English.
                If Arr_Data(i, 0) <> "" And Arr_Data(i, 1) <> "" Then
                    s_Z = Arr_Data(i, 3) & " " & Arr_Data(i, 0) & " --> " & Arr_Data(i, 1)
                End If
                ' Nothing and "" compare equal, so a row missing from one snapshot counts as
                ' empty; only the present value is reported, with the found or not found message.
                If Arr_Data(i, 0) = "" And Arr_Data(i, 1) <> "" Then s_Z = Arr_Data(i, 4) & " " & Arr_Data(i, 1)
                If Arr_Data(i, 0) <> "" And Arr_Data(i, 1) = "" Then s_Z = Arr_Data(i, 5) & " " & Arr_Data(i, 0)

                ' Column 2 supplies the section name, and the line takes the next free slot after
                ' the carried-over history.
                Arr_FileChanges(Cur_Line1) = Arr_Data(i, 2) & add_S & add_X1 & s_Z
                Cur_Line1 = Cur_Line1 + 1
            End If
        Next
        '------------------------------------------------------------------------------------------

        test4(Arr_Drive, m_Drive, "DiskDrive", s_d1, s_d2)

        ' Each list is paired with its own texts: the first for an entry only in the previous
        ' snapshot, the second for one only in the current snapshot.
        test4(Arr_LDisk, m_LDisk, "LogicalDisk", s_ld1, s_ld2)

        test4(Arr_LPrin, m_LPrin, "Printer", s_pd1, s_pd2)

        test4(Arr_Share, m_Share, "Share", s_sd1, s_sd2)

        test4(Arr_Prod, m_Prod, "Product", s_pr1, s_pr2)

        test4(Arr_Cd, m_Cd, "Device_CDROM", s_cd1, s_cd2)

        test4(Arr_Fl, m_Fl, "Device_Floppy", s_fl1, s_fl2)

        test4(Arr_Mod, m_Mod, "Device_Modem", s_mod1, s_mod2)

        test4(Arr_PCM, m_PCM, "Device_PCMCIA", s_pcm1, s_pcm2)

        test4(Arr_Flash, m_Flash, "Device_Flash", s_flash1, s_flash2)

        test4(Arr_RAID, m_RAID, "Device_RAID", s_raid1, s_raid2)

        test4(Arr_IR, m_IR, "Device_IR", s_ir1, s_ir2)

        test4(Arr_Strim, m_Strim, "Device_Strimmer", s_strim1, s_strim2)

        ' Program groups and startup commands are compared last, so their lines follow the device
        ' lines in the Changes section.
        test4(Arr_Pg, m_Pg, "LogicalProgramGroup", s_pg1, s_pg2)

        test4(Arr_Star, m_Star, "StartupCommand", s_ps1, s_ps2)

    End Sub

    ''' <summary>
    ''' Matches previous entries (column 0) against current ones (column 1) as a multiset, using
    ''' column 2 as each current row's matched flag. Each unmatched previous entry yields a line
    ''' with s1, each unmatched current entry a line with s2, both prefixed with section s and the
    ''' run timestamp. For previous {A, B, B} and current {B, C}: A gets s1, the first B matches,
    ''' the second B gets s1, and C gets s2.
    ''' </summary>
    Private Sub test4(ByRef arr(,) As String, ByVal m As Integer, ByVal s As String, ByVal s1 As String, ByVal s2 As String)
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim f As Boolean = False
        For j = 0 To m
            ' test2 writes only columns 0 and 1 of these lists, so column 2 is free for the flags.
            arr(j, 2) = "False"
        Next

        For i = 0 To m
            ' Unused rows are empty and are skipped in both loops.
            If arr(i, 0) <> "" Then
                f = False

                For j = 0 To m
                    If arr(j, 1) <> "" Then
                        ' The search stops at the first equal current entry not yet matched, so
                        ' two identical previous entries match two separate current entries.
                        If arr(i, 0) = arr(j, 1) And arr(j, 2) = "False" Then
                            f = True 'для всех сохраняем объем
                            'проверяем все
                            arr(j, 2) = "True"
                            Exit For
                        End If
                    End If
                Next

                If Not f Then
                    'New
                    Arr_FileChanges(Cur_Line1) = s & add_S & add_X1 & s1 & " " & arr(i, 0)
                    Cur_Line1 = Cur_Line1 + 1
                End If
            End If
        Next

        ' A current entry still flagged False had no previous counterpart.
        For j = 0 To m
            If arr(j, 1) <> "" Then 'исключить ""
                If arr(j, 2) = "False" Then
                    'New Delete
                    Arr_FileChanges(Cur_Line1) = s & add_S & add_X1 & s2 & " " & arr(j, 1)

                    Cur_Line1 = Cur_Line1 + 1
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds the timestamp that prefixes every new change line as day.month.year
    ''' hours:minutes:seconds followed by a space, padding each part except the year to two digits,
    ''' e.g. day 5 becomes 05 and hour 9 becomes 09.
    ''' </summary>
    Private Function add_x() As String
        Dim i As String = Dat.Day.ToString.PadLeft(2, "0") & "." & _
               Dat.Month.ToString.PadLeft(2, "0") & "." & _
               Dat.Year.ToString & " " & _
               Dat.Hour.ToString.PadLeft(2, "0") & ":" & _
               Dat.Minute.ToString.PadLeft(2, "0") & ":" & _
               Dat.Second.ToString.PadLeft(2, "0") & " "

        Return i
    End Function

End Module
