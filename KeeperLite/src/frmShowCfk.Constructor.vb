' Builds a form that shows a computer's configuration read from a file, and releases the form's
' designer components when it is closed. The constructor first gives values to the status
' messages, the column and device-category captions, the buffers and the counters. Only after that
' does it call InitializeComponent and then init_comp, so all these fields already exist while
' those two run. Dispose frees the designer container before handing off to the base class.
Partial Public Class frmShowCfk
    Inherits KeeperLite.Parent

    ''' <summary>
    ''' Every field is set before InitializeComponent and init_comp run, so code called from them
    ''' never meets an unset field or an uncreated ImageList.
    ''' </summary>
    Public Sub New()
        f_N = ""
        ' s1 to s4 are Russian user messages: file not found, error, file format not recognised,
        ' and a caption prefix for the computer configuration.
        s1 = "Файл не найден."
        s2 = "Ошибка."
        s3 = "Формат файла не опознан."
        s4 = "Конфигурация компьютера -"
        ' English property names come in one run per device kind, so names such as Name and Status
        ' repeat across groups.
        s_l1 = "Name"
        s_l2 = "Description"
        s_l3 = "DriveType"
        s_l4 = "FileSystem"
        s_l5 = "Size, Mb"
        s_l6 = "FreeSpace, Mb"
        s_l7 = "VolumeName"
        s_l8 = "VolumeSerialNumber"
        s_l9 = "Status"
        s_l10 = "DeviceLocator"
        s_l11 = "BankLabel"
        s_l12 = "Capacity, Mb"
        s_l13 = "Datawidth"
        s_l14 = "FormFactor"
        s_l15 = "MemoryType"
        s_l16 = "TotalWidth"
        s_l17 = "Tag"
        s_l18 = "Model"
        s_l19 = "Size, Mb"
        s_l20 = "InterfaceType"
        s_l21 = "Manufacturer"
        s_l22 = "TotalCylinders"
        s_l23 = "TotalHeads"
        s_l24 = "TotalSectors"
        s_l25 = "TotalTracks"
        s_l26 = "Signature"
        s_l27 = "Status"
        s_l271 = "SerialNumber"
        s_l28 = "Name"
        s_l29 = "Default"
        s_l30 = "Local"
        s_l31 = "PortName"
        s_l32 = "NetWork"
        s_l33 = "Shared"
        s_l34 = "ShareName"
        s_l35 = "HorizontalResolution"
        s_l36 = "VerticalResolution"
        s_l37 = "PrintProcessor"
        s_l38 = "WorkOffline"
        s_l39 = "Status"
        s_l40 = "Name"
        s_l41 = "Path"
        s_l42 = "Description"
        s_l43 = "Type"
        s_l44 = "Status"
        s_l45 = "Name"
        s_l46 = "Description"
        s_l47 = "DriveType"
        s_l48 = "FileSystem"
        s_l49 = "Size"
        s_l50 = "FreeSpace"
        s_l51 = "VolumeName"
        s_l52 = "VolumeSerialNumber"
        s_l53 = "Status"
        s_l54 = "Name"
        s_l55 = "Version"
        s_l56 = "Vendor"
        s_l57 = "InstallDate"
        s_l58 = "GroupName"
        s_l59 = "InstallDate"
        s_l60 = "UserName"
        s_l61 = "Name"
        s_l62 = "Command"
        s_l63 = "Location"
        s_l64 = "User"
        s_l65 = "Name"
        s_l66 = "CommandLine"
        s_l67 = "WorkingSetSize"
        ' Russian device-category captions begin here, and property names take over again from
        ' s_l10112.
        s_l100 = "DVD и CD-ROM"
        s_l101 = "IDE ATA/ATAPI контроллеры"
        s_l102 = "Видеокарта"
        s_l103 = "Дисковод FDD"
        s_l104 = "Дисковод HDD"
        s_l105 = "Звуковая карта"
        s_l106 = "Клавиатура"
        s_l107 = "Системный блок"
        s_l108 = "Контроллеры гибких дисков"
        s_l109 = "Контроллеры USB"
        s_l1010 = "Монитор"
        s_l1011 = "Мышь"
        s_l1012 = "Порты (COM и LPT)"
        s_l1013 = "Процессор"
        s_l1014 = "Сетевая плата"
        s_l1015 = "Системные устройства"
        s_l1016 = "Модем"
        s_l1017 = "PCMCIA"
        s_l1018 = "Flash"
        s_l1019 = "RAID"
        s_l10110 = "IR"
        s_l10111 = "Strimmer"
        s_l10112 = "Description"
        s_l10113 = "File"
        s_l10114 = "PatchSize"
        s_l10115 = "Product"
        s_l10116 = "ProductCode"
        s_l10117 = "SettingID"
        ' In VB the bound is the top index, so this gives 36 slots (0 to 35), each Nothing until
        ' filled.
        a_S = New String(35) {}
        k_Name = 0
        k_NameOld = 0
        ' This gives 21 slots, indices 0 to 20.
        s_Item = New String(20) {}
        Ind_Image = 0
        s_z = ""
        t_z = ""
        g_mint = 0
        t_hdd = 0
        free_hdd = 0
        iml1Prod = New System.Windows.Forms.ImageList()
        InitializeComponent()
        init_comp()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is freed only on an explicit Dispose, when disposing is True; on the
        ' finalizer path managed objects are left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
