Option Strict Off
Option Explicit On

Partial Public Class frmShowCfk
    Inherits Parent

    ' Значение параметра текущей строки в поле, стоящее на месте его имени в списке n.
    Private Sub set_txt(ByVal n() As String, ByVal t() As TextBox)
        ' Names and boxes are parallel arrays: the position of Name_Par among the names picks the
        ' box, so both lists must keep the same order and length. A parameter not in the list
        ' changes nothing.
        Dim i As Integer = Array.IndexOf(n, Name_Par)
        If i >= 0 Then t(i).Text = Value_Par
    End Sub

    ' Параметр записи раздела-списка: первый параметр n(0) начинает новую запись (dev сбрасывает
    ' предыдущую в add_item), значение ложится в s_Item на место имени в n.
    Private Sub set_rec(ByVal n() As String, Optional ByVal vend As String = "Manufacturer")
        ' dev is called on every line of the section with the vendor parameter name and the first
        ' name, not only on the line that starts a record.
        dev(vend, n(0))
        Dim i As Integer = Array.IndexOf(n, Name_Par)
        ' s_Item is indexed by the same position; for example, a DiskDrive line with Size writes
        ' s_Item(1). Names outside the list are ignored.
        If i >= 0 Then s_Item(i) = Value_Par
    End Sub

    ' Обновление полей по текущей строке файла .cfk (строка "Параметр = Значение" раздела Name_Section).
    Private Sub fill(ByVal s As String)
        ' Header lines are handled by section(), which check_File calls just before this, so they
        ' are not parsed as parameters.
        If begin_section Then Exit Sub
        set_par1(s)
        ' When set_par1 leaves Name_Par empty, the line updates nothing.
        If Name_Par = "" Then Exit Sub
        ' Name_Section is set by section(). An unrecognised header sets it to "", which matches no
        ' case, so the lines of that section are skipped.
        Select Case Name_Section
            Case "ComputerSystem"
                set_txt(New String() {"Name", "UserName", "Domain", "Manufacturer", "Model", "Description", "SystemType", "TotalPhysicalMemory", "Status"}, _
                    New TextBox() {t_name, t_user, t_domain, t_Manufacturer, t_Model, t_Description, t_SystemType, t_Memory, t_status})
            ' BaseBoard and Bios fill only text boxes, so a second entry in those sections
            ' overwrites the values of the first.
            Case "BaseBoard"
                set_txt(New String() {"Name", "Manufacturer", "Model", "Product", "SerialNumber", "Version"}, _
                    New TextBox() {b_name, b_manuf, b_Model, b_product, b_SerialNumber, b_version})
            Case "Bios"
                set_txt(New String() {"Name", "Manufacturer", "ReleaseDate", "SerialNumber", "SMBIOSBIOSVersion", "Version", "Status"}, _
                    New TextBox() {bi_Name, bi_man, bi_date, bi_numb, bi_smbios, bi_ver, bi_stat})
            Case "PhysicalMemory"
                set_rec(New String() {"DeviceLocator", "BankLabel", "Capacity", "Datawidth", "FormFactor", "MemoryType", "TotalWidth", "Tag"})
                ' The Capacity values of all memory records are summed into g_mint with Val, which
                ' reads only the leading number: two modules of 2147483648 add 4294967296, and a
                ' non-numeric value adds 0.
                If Name_Par = "Capacity" Then g_mint = g_mint + Val(Value_Par)
            Case "Processor"
                ' Processor lines go both into a record and into the text boxes. Each processor
                ' overwrites the boxes, so they show the values read last.
                set_rec(New String() {"Name"})
                set_txt(New String() {"Name", "Description", "CurrentClockSpeed", "MaxClockSpeed", "Manufacturer", "ExtClock", "L2CacheSize", "SocketDesignation", "AddressWidth", "DataWidth", "ProcessorId", "Version", "CurrentVoltage", "ProcessorType", "Status"}, _
                    New TextBox() {pr_name, pr_descr, pr_clCur, pr_Max, pr_man, pr_ext, pr_l2, pr_soc, pr_adr, pr_data, pr_id, pr_ver, pr_v, pr_type, pr_status})
                ' pr_c is refreshed with k_Name after every processor line.
                pr_c.Text = k_Name
            Case "NetworkAdapterConfiguration"
                ' Records here start at ServiceName and pass Description as the vendor parameter
                ' name.
                set_rec(New String() {"ServiceName"}, "Description")
                set_txt(New String() {"ServiceName", "Description", "DHCPEnabled", "DHCPServer", "DNSHostName", "IPAddress", "MACAddress"}, _
                    New TextBox() {n_Service, n_desc, n_dhcp, n_dhcp1, n_dns, n_ip, n_mac})
            Case "OperatingSystem"
                set_txt(New String() {"Caption", "BuildNumber", "BuildType", "Version", "CountryCode", "CodeSet", "Manufacturer", "InstallDate", "Organization", "OSType", "FreePhysicalMemory", "FreeVirtualMemory", "TotalVirtualMemorySize", "TotalVisibleMemorySize", "SerialNumber", "ServicePackMajorVersion", "ServicePackMinorVersion", "WindowsDirectory", "Status"}, _
                    New TextBox() {w_cap, w_build, w_type, w_ver, w_code, w_set, w_man, w_date, w_org, w_ostype, w_physmem, w_virtmem, w_virtmemsize, w_totalvizmemsize, w_sn, w_packm, w_packMim, w_dir, w_status})
            Case "Patch"
                ' Patch records start at Description and use the default vendor name Manufacturer.
                set_rec(New String() {"Description", "File", "PatchSize", "Product", "ProductCode", "SettingID"})
            Case "VideoController"
                set_rec(New String() {"Name"}, "AdapterCompatibility")
                set_txt(New String() {"Name", "AdapterCompatibility", "AdapterDACType", "AdapterRAM", "CurrentHorizontalResolution", "CurrentVerticalResolution", "CurrentRefreshRate", "MaxRefreshRate", "MinRefreshRate", "DriverVersion", "InfFileName", "VideoProcessor", "Status"}, _
                    New TextBox() {v_name, v_comp, v_dac, v_Ram, v_curres, v_curvert, v_curRate, v_maxrate, v_min, v_driver, v_inf, v_videoproc, v_stat})
            Case "DesktopMonitor"
                set_rec(New String() {"Name"}, "MonitorManufacturer")
                set_txt(New String() {"Name", "MonitorManufacturer", "ScreenHeight", "ScreenWidth", "Status"}, _
                    New TextBox() {m_name, m_man, m_scr, m_vidt, m_stat})
            Case "DiskDrive"
                set_rec(New String() {"Model", "Size", "InterfaceType", "Manufacturer", "TotalCylinders", "TotalHeads", "TotalSectors", "TotalTracks", "Signature", "Status", "SerialNumber"})
            ' Both disk sections share one field list and one record layout.
            Case "LogicalDisk", "MappedLogicalDisk"
                set_rec(New String() {"Name", "Description", "DriveType", "FileSystem", "Size", "FreeSpace", "VolumeName", "VolumeSerialNumber", "Status"})
            Case "PointingDevice"
                set_rec(New String() {"Name"})
                set_txt(New String() {"Name", "Manufacturer", "NumberOfButtons", "Status"}, New TextBox() {p_name, p_man, p_but, p_stat})
            Case "Keyboard"
                set_rec(New String() {"Name"})
                set_txt(New String() {"Name", "Description", "NumberOfFunctionKeys", "PowerManagementSupported", "Manufacturer", "Status"}, _
                    New TextBox() {key_Name, key_desc, key_number, key_power, TextBox1, key_status})
            Case "Printer"
                set_rec(New String() {"Name", "Default", "Local", "PortName", "NetWork", "Shared", "ShareName", "HorizontalResolution", "VerticalResolution", "PrintProcessor", "WorkOffline", "Status"})
            Case "Share"
                set_rec(New String() {"Name", "Path", "Description", "Type", "Status"})
            Case "Product"
                set_rec(New String() {"Name", "Version", "Vendor", "InstallDate"})
            Case "LogicalProgramGroup"
                set_rec(New String() {"GroupName", "InstallDate", "UserName"})
            Case "StartupCommand"
                set_rec(New String() {"Name", "Command", "Location", "User"})
            Case "Process"
                set_rec(New String() {"Name", "CommandLine", "WorkingSetSize"})
            ' These device groups share the fields Name, Manufacturer and State. Together with the
            ' cases above, these names match the section names init_comp places in a_S, including
            ' Device_Computer, which is stored at a_S(m_m).
            Case "SoundDevice", "Device_CDROM", "Device_Floppy", "Device_Modem", "Device_Computer", "Device_IDE", _
                 "Device_FloppyController", "Device_USB", "Device_COM", "Device_PCMCIA", "Device_System", "Device_Flash", _
                 "Device_RAID", "Device_IR", "Device_Strimmer"
                set_rec(New String() {"Name", "Manufacturer", "State"})
        End Select
    End Sub
End Class
