' Reads a saved computer-configuration text file and prepares the form to show it. init_comp sets
' captions and prepares the controls, fills the a_S table of known section names, builds the file
' path from Cfk_dir, n_Comp and r, and calls check_File. check_File checks the header line, takes
' Version, Date and Time from the next lines, then passes each non-blank line to section and then
' to fill. section sets the shared begin_section and Name_Section fields that fill reads for the
' same line, and calls prov before Name_Section changes.
Imports System.IO

Partial Public Class frmShowCfk
    Inherits Parent

'******************************************************************************
Private Sub init_comp()
iml1Prod.Images.Add(pctApp.Image)
' For Lang "2" only, captions and the message strings s1 to s4 are replaced with English text. Any
' other value leaves them as they were before this call.
If Lang = "2" Then
    Me.Text = "Configuration of computer"
    ToolTip1.ToolTipTitle = "Purpose of the button"
    ToolTip1.SetToolTip(Button1, "Changes of configuration")
    s1 = "The file is not found."
    s2 = "Error."
    s3 = "The format of file is not recognized."
    s4 = "Configuration of computer -"
    TabPage1.Text = "General Information"
    Label106.Text = "Computer System Name"
    Label105.Text = "UserName"
    Label104.Text = "Domain"
    Label122.Text = "Version"
    Label107.Text = "Date"
    Label110.Text = "Time"
    Label103.Text = "Manufacturer"
    Label102.Text = "Model"
    Label117.Text = "PhysicalMemory, Mb"
    Label119.Text = "IP Address"
    Label118.Text = "MAC Address"
    Label108.Text = "Motherboard manufacturer"
    Label109.Text = "Product"
    Label111.Text = "BIOS Name"
    Label124.Text = "Processor Name"
    Label126.Text = "CurrentClockSpeed, MHz"
    Label127.Text = "Count"
    Label113.Text = "Windows Caption"
    Label115.Text = "Version"
    Label116.Text = "FreeVirtualMemory, Kb"
    Label129.Text = "HDD Total, Mb"
    Label128.Text = "HDD Free, Mb"
    Label130.Text = "VideoController Name"
    Label132.Text = "VideoController RAM, Mb"
    Label48.Text = "Windows Caption"
    Label46.Text = "BuildType"
    Label44.Text = "Version"
    Label47.Text = "BuildNumber"
    Label45.Text = "CountryCode"
    Label43.Text = "CodeSet"
    Label50.Text = "InstallDate"
    Label49.Text = "Manufacturer"
    Label51.Text = "Organization"
    Label52.Text = "OSType"
    Label53.Text = "FreePhysicalMemory, Kb"
    Label56.Text = "TotalVisibleMemorySize, Kb"
    Label54.Text = "FreeVirtualMemory, Kb"
    Label55.Text = "TotalVirtualMemorySize, Kb"
    Label58.Text = "SerialNumber"
    Label57.Text = "ServicePackMajorVersion"
    Label60.Text = "ServicePackMinorVersion"
    l234.Text = "WindowsDirectory"
    Label61.Text = "Status"
    TabPage6.Text = "General"
    TabPage15.Text = "Windows devices"
    TabPage4.Text = "Product"
    TabPage10.Text = "Program group"
    TabPage16.Text = "Startup"
    TabPage17.Text = "Process"
    TabPage11.Text = "System Information"
    Label18.Text = "Computer System Name"
    Label19.Text = "UserName"
    Label21.Text = "Manufacturer"
    Label20.Text = "Domain"
    Label22.Text = "Model"
    Label23.Text = "Description"
    Label24.Text = "SystemType"
    Label25.Text = "TotalPhysicalMemory, Mb"
    Label26.Text = "Status"
    Label30.Text = "BaseBoard Name"
    Label29.Text = "Manufacturer"
    Label28.Text = "Product"
    Label31.Text = "Model"
    Label32.Text = "SerialNumber"
    Label33.Text = "Version"
    Label40.Text = "BIOS Name"
    Label39.Text = "Manufacturer"
    Label38.Text = "ReleaseDate"
    Label36.Text = "SerialNumber"
    Label37.Text = "SMBIOSVersion"
    Label35.Text = "Version"
    Label41.Text = "Status"
    TabPage13.Text = "Computer, BaseBoard"
    TabPage12.Text = "Processor, Memory"
    TabPage2.Text = "Logical Disk"
    TabPage3.Text = "Printers"
    TabPage14.Text = "Video Information"
    Label2.Text = "Processor Name"
    Label4.Text = "Description"
    Label5.Text = "CurrentClockSpeed, MHz"
    Label6.Text = "MaxClockSpeed, MHz"
    Label3.Text = "Count"
    Label7.Text = "Manufacturer"
    Label8.Text = "ExtClock, MHz"
    Label1.Text = "L2CacheSize"
    Label9.Text = "SocketDesignation"
    Label10.Text = "AddressWidth"
    Label11.Text = "DataWidth"
    Label12.Text = "ProcessorId"
    Label13.Text = "Version"
    Label14.Text = "CurrentVoltage"
    Label15.Text = "ProcessorType"
    Label16.Text = "Status"
    Label112.Text = "Memory Configuration"
    Label27.Text = "Disk Drive"
    Label17.Text = "Logical Disk"
    Label69.Text = "VideoController Name"
    Label67.Text = "AdapterDACType"
    Label68.Text = "AdapterCompatibility"
    Label66.Text = "AdapterRAM, Mb"
    Label65.Text = "CurrentHorizontalResolution"
    Label64.Text = "CurrentVerticalResolution"
    Label63.Text = "CurrentRefreshRate, MHz"
    Label62.Text = "MaxRefreshRate, MHz"
    Label59.Text = "MinRefreshRate, MHz"
    Label73.Text = "DriverVersion"
    Label72.Text = "InfFileName"
    Label71.Text = "VideoProcessor"
    Label74.Text = "Status"
    Label79.Text = "DesktopMonitor Name"
    Label78.Text = "MonitorManufacturer"
    Label76.Text = "ScreenWidth"
    Label77.Text = "ScreenHeight"
    Label75.Text = "Status"
    Label91.Text = "Keyboard Name"
    Label84.Text = "PointingDevice Name"
    Label90.Text = "Description"
    Label83.Text = "Manufacturer"
    Label89.Text = "NumberOfFunctionKeys"
    Label82.Text = "NumberOfButtons"
    Label88.Text = "PowerManagementSupported"
    Label87.Text = "Status"
    Label81.Text = "Status"
    key_man.Text = "Manufacturer"
    TabPage8.Text = "Network Information"
    Label94.Text = "ServiceName"
    Label93.Text = "Description"
    Label92.Text = "DHCPEnabled"
    Label98.Text = "DHCPServer"
    Label97.Text = "DNSHostName"
    Label96.Text = "IPAddress"
    Label99.Text = "MACAddress"
    Label100.Text = "MappedLogicalDrive"
    TabPage9.Text = "Network Adapter Configuration"
    TabPage18.Text = "Share"
End If
' The init_ routines run before the file is read, so whatever they prepare already exists when
' section and fill handle the first line.
init_LDrive()
init_mem()
init_drive()
init_prin()
init_share()
init_mapp()
init_prod()
init_prog()
init_startup()
init_proc()
init_trv()
init_patch()

' The count m_m + 1 clears indices 0 through m_m. When m_m is above 35, the slots from 35 to m_m -
' 1 stay Nothing.
Array.Clear(a_S, 0, m_m + 1)
' The order of a_S is the order in which section tests names, and the first match wins.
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
' Device_Computer sits in the last slot, so section tests it after every other name.
a_S(m_m) = "Device_Computer"
f_Path = Directory.GetCurrentDirectory()
Me.Text = s4 + " " + n_Comp
' check_File reads f_N, so it must be set before that call. For n_Comp "PC1" the path is Cfk_dir,
' a backslash, "PC1", then the suffix r.
f_N = Cfk_dir + "\" + n_Comp + r
If File.Exists(f_N) Then
    Call check_File()
Else
    ' A missing file shows the s1 warning with s2 as the title, and nothing is read.
    MsgBox(s1, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, s2)
End If
' add_gener runs whether or not the file was found and parsed.
add_gener()
End Sub

'***************************************************************************************************
Private Sub check_File()
F2 = New System.IO.FileInfo(f_N)
Dim s As String
Dim stR1 As StreamReader = F2.OpenText()
' The Finally block closes the reader even when section, fill or set_par throws.
Try
s = stR1.ReadLine()
'* header *
If s IsNot Nothing AndAlso s.ToUpper.IndexOf(ProgID.ToUpper) >= 0 Then
    s = stR1.ReadLine() ' empty
    ' set_par assigns Version only if this line contains "Version". Otherwise Version keeps its
    ' earlier value, and the same holds for d_S and t_S below.
    s = stR1.ReadLine() ' type of list
    Call set_par(s, "Version", Version)
    s = stR1.ReadLine()
    Call set_par(s, "Date", d_S)
    s = stR1.ReadLine()
    Call set_par(s, "Time", t_S)
    '*** for each section
    While stR1.Peek() > -1
        s = stR1.ReadLine().Trim()
        ' Blank or whitespace-only lines are skipped and never reach section or fill.
        If s <> "" Then
             ' section must run first so that begin_section and Name_Section describe this line
             ' when fill reads them.
             Call section(s)
    '*** update of fields for current line
             Call fill(s)
        End If
    End While
Else
    MsgBox(s3, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, s2)
End If
Finally
stR1.Close()
End Try
End Sub
'*************************************************************************************************
Private Sub set_par(ByVal s As String, ByVal p As String, ByRef v As String)
' p may appear anywhere in s, in any case. A Nothing line or a missing p leaves v unchanged.
If s IsNot Nothing AndAlso s.ToUpper.IndexOf(p.ToUpper) >= 0 Then
    Dim k1 As Integer  'position of begin
    ' The marker is upper-cased but s is not, so letters in the marker must appear in upper case
    ' in the line.
    k1 = s.IndexOf(add_S.ToUpper)
    If k1 >= 0 Then
        ' The value is everything after the marker, trimmed. With the marker at index 5 and add_S
        ' of length 2, the text from index 7 onward is taken.
        v = s.Substring(k1 + add_S.Length).Trim()
    Else
        ' The line names p but has no marker, so v is cleared to an empty string.
        v = ""
    End If
End If
End Sub
'*************************************************************************************************
Private Sub section(ByVal s1 As String)
' The flag is cleared first, so it is True only when this line starts a section.
begin_section = False
For Each item As String In a_S
    ' A line starts a known section only if it holds both add_B and the name wrapped in add_S1 and
    ' add_S2. The And operator evaluates both tests.
    If s1.IndexOf(add_S1 + item + add_S2) >= 0 And s1.IndexOf(add_B) >= 0 Then
        begin_section = True
        ' prov is called before Name_Section is reassigned, so it still sees the name of the
        ' section that is ending.
        Call prov()
        Name_Section = item
        Exit Sub
    End If
Next
' A header with the section markers but no name from a_S still starts a new section.
If s1.IndexOf(add_S1) >= 0 And s1.IndexOf(add_S2) >= 0 And s1.IndexOf(add_B) >= 0 Then
    begin_section = True
    Call prov()
    ' An empty Name_Section marks a section whose name is not in a_S.
    Name_Section = ""
Else
    ' Ordinary data lines reach this branch and end with begin_section False.
    begin_section = False
End If
End Sub
'***********************************************************************************
End Class
