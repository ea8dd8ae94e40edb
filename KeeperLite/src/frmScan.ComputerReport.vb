' Collects a hardware and software inventory of one remote computer over WMI and writes it out as
' labelled lines. cfk sets the per-computer fields (paths, comp_Name, b_OK, Dat) and then calls
' save. save walks a fixed series of Win32 classes, refilling the shared Arr field with property
' names before each one and raising Complete3 progress events between groups. d1 splits
' plug-and-play devices into labelled sections by ClassGuid. get_prog lists software from the
' remote registry's Uninstall keys and falls back to a Win32_Product query when that route fails.
Imports System.Management
Imports System.IO
Imports System.DirectoryServices
Imports System.IO.Ports

Partial Public Class frmScan
    Inherits Parent

    ''' <summary>
    ''' Prepares the fields save depends on for computer cop_nm, then runs save. The order matters:
    ''' the earlier file's path has to be captured in file_Name3 before file_Name is switched to
    ''' n_F, because save tests file_Name3 again in its closing steps.
    ''' </summary>
    Private Sub cfk(ByVal cop_nm As String, ByVal n_F As String)

        Err_Name = "Computer"
        ' b_OK starts False for every computer and save reads it after its first query, so a True
        ' left from an earlier computer cannot carry over.
        b_OK = False

        ds1 = Module_Main.Cfk_dir
        ns1 = cop_nm

        ' comp_Name is the host that d1 and get_prog put into their WMI paths, so it must be set
        ' before save runs.
        comp_Name = cop_nm

        file_Name2 = ds1 + "\" + ns1 + r
        file_Name = file_Name2

        ' Add_Arr runs only when a file already exists at Cfk_dir plus cop_nm plus r, and it runs
        ' while file_Name still points at that path.
        If File.Exists(file_Name) Then
            Add_Arr()
        End If
        ' The earlier file's path is kept in file_Name3 so save can still reach it after file_Name
        ' and file_Name2 move to n_F.
        file_Name3 = file_Name
        file_Name2 = n_F
        file_Name = n_F

        Dat = Now
        add_X1 = add_x()

        save()


    End Sub

    ''' <summary>
    ''' Sets v only when s contains p, compared without regard to case. v then takes the trimmed
    ''' text after the first add_S found in s. If add_S is not found, v becomes Aut. When p is
    ''' absent, v keeps whatever the caller passed in.
    ''' </summary>
    Private Sub set_par(ByVal s As String, ByVal p As String, ByRef v As String)
        If s.ToUpper.IndexOf(p.ToUpper) >= 0 Then
            Dim a As Integer = s.IndexOf(add_S.ToUpper)
            If a >= 0 Then
                v = s.Substring(a + add_S.Length).Trim
            Else
                v = Aut
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the whole inventory as a fixed sequence of WMI classes. Each block resizes Arr to the
    ''' count of property names for one class, fills it, hands the class name and Arr to d, then
    ''' clears Arr. If the first class leaves b_OK False, a Complete2 message naming the computer is
    ''' raised and nothing more is queried.
    ''' </summary>
    Private Sub save()
        Try
            If End_Scan = False Then
                ' Progress goes out only while End_Scan is False. The values rise through 5, 10,
                ' 20 and on to 100 as groups of classes finish.
                RaiseEvent Complete3(5)
            End If


            ' ReDim Arr(8) gives nine slots, indexes 0 to 8, so Clear is given a length of 9 to
            ' cover them all.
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

            d("Win32_ComputerSystem", Arr)
            Array.Clear(Arr, 0, 9)

            ' Only this first class, Win32_ComputerSystem, decides whether the rest of the
            ' inventory is gathered for the computer.
            If b_OK = False Then
                If End_Scan = False Then
                    RaiseEvent Complete2(sm_d7 + " " + comp_Name, 5)
                End If
            End If


            If b_OK = True Then

                ReDim Arr(5)
                Array.Clear(Arr, 0, 6)
                Arr(0) = "Name"
                Arr(1) = "Manufacturer"
                Arr(2) = "Model"
                Arr(3) = "Product"
                Arr(4) = "SerialNumber"
                Arr(5) = "Version"

                d("Win32_BaseBoard", Arr)
                Array.Clear(Arr, 0, 6)

                If End_Scan = False Then
                    RaiseEvent Complete3(10)
                End If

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
                Array.Clear(Arr, 0, 7)
                ReDim Arr(7)
                Array.Clear(Arr, 0, 8)
                Arr(0) = "DeviceLocator"
                Arr(1) = "BankLabel"
                Arr(2) = "Capacity"
                Arr(3) = "Datawidth"
                Arr(4) = "FormFactor"
                Arr(5) = "MemoryType"
                Arr(6) = "TotalWidth"
                Arr(7) = "Tag"

                d("Win32_PhysicalMemory", Arr)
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
                Array.Clear(Arr, 0, 16)


                If End_Scan = False Then
                    RaiseEvent Complete3(20)
                End If

                d_n()

                ReDim Arr(18)
                Array.Clear(Arr, 0, 19)
                Arr(0) = "Caption"
                Arr(1) = "BuildNumber"
                Arr(2) = "BuildType"
                Arr(3) = "Version"
                Arr(4) = "CountryCode"
                Arr(5) = "CodeSet"
                Arr(6) = "Manufacturer"
                Arr(7) = "InstallDate"
                Arr(8) = "Organization"
                Arr(9) = "OSType"
                Arr(10) = "FreePhysicalMemory"
                Arr(11) = "FreeVirtualMemory"
                Arr(12) = "TotalVirtualMemorySize"
                Arr(13) = "TotalVisibleMemorySize"
                Arr(14) = "SerialNumber"
                Arr(15) = "ServicePackMajorVersion"
                Arr(16) = "ServicePackMinorVersion"
                Arr(17) = "WindowsDirectory"
                Arr(18) = "Status"

                d("Win32_OperatingSystem", Arr)
                Array.Clear(Arr, 0, 19)


                ReDim Arr(5)
                Array.Clear(Arr, 0, 6)
                Arr(0) = "Description"
                Arr(1) = "File"
                Arr(2) = "PatchSize"
                Arr(3) = "Product"
                Arr(4) = "ProductCode"
                Arr(5) = "SettingID"

                d("Win32_Patch", Arr)
                Array.Clear(Arr, 0, 6)


                ReDim Arr(12)
                Array.Clear(Arr, 0, 13)
                Arr(0) = "Name"
                Arr(1) = "AdapterCompatibility"
                Arr(2) = "AdapterDACType"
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


                If End_Scan = False Then
                    RaiseEvent Complete3(30)
                End If

                ReDim Arr(4)
                Array.Clear(Arr, 0, 5)
                Arr(0) = "Name"
                Arr(1) = "MonitorManufacturer"
                Arr(2) = "ScreenHeight"
                Arr(3) = "ScreenWidth"
                Arr(4) = "Status"

                d("Win32_DesktopMonitor", Arr)
                Array.Clear(Arr, 0, 5)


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
                Arr(10) = "PNPDeviceID"

                d("Win32_DiskDrive", Arr)
                Array.Clear(Arr, 0, 11)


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

                If End_Scan = False Then
                    RaiseEvent Complete3(40)
                End If

                ' Mapped network drives are queried with the same nine property names as the local
                ' disks above.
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

                ReDim Arr(3)
                Array.Clear(Arr, 0, 4)
                Arr(0) = "Name"
                Arr(1) = "Manufacturer"
                Arr(2) = "NumberOfButtons"
                Arr(3) = "Status"

                d("Win32_PointingDevice", Arr)
                Array.Clear(Arr, 0, 4)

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

                ReDim Arr(2)
                Array.Clear(Arr, 0, 3)
                Arr(0) = "Name"
                Arr(1) = "Manufacturer"
                Arr(2) = "Status"

                d("Win32_SoundDevice", Arr)
                Array.Clear(Arr, 0, 3)
                If End_Scan = False Then
                    RaiseEvent Complete3(50)
                End If

                ReDim Arr(11)
                Array.Clear(Arr, 0, 12)
                Arr(0) = "Name"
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

                ' The next four d1 calls share this three-name Arr. Each one scans Win32_PnPEntity
                ' for a single ClassGuid and writes the matches under the label given as the last
                ' argument.
                ReDim Arr(2)
                Array.Clear(Arr, 0, 3)
                Arr(0) = "Name"
                Arr(1) = "Manufacturer"
                Arr(2) = "State"
                d1("Win32_PnPEntity", Arr, "{4D36E965-E325-11CE-BFC1-08002BE10318}", "Device_CDROM")
                d1("Win32_PnPEntity", Arr, "{4D36E980-E325-11CE-BFC1-08002BE10318}", "Device_Floppy")
                d1("Win32_PnPEntity", Arr, "{4D36E96D-E325-11CE-BFC1-08002BE10318}", "Device_Modem")
                d1("Win32_PnPEntity", Arr, "{4D36E966-E325-11CE-BFC1-08002BE10318}", "Device_Computer")
                If End_Scan = False Then
                    RaiseEvent Complete3(60)
                End If
                Array.Clear(Arr, 0, 3)

                ' The remaining PnP sections record only Name and State, so Arr is rebuilt with
                ' two slots before these calls.
                ReDim Arr(1)
                Array.Clear(Arr, 0, 2)
                Arr(0) = "Name"
                Arr(1) = "State"
                d1("Win32_PnPEntity", Arr, "{4D36E96A-E325-11CE-BFC1-08002BE10318}", "Device_IDE")
                d1("Win32_PnPEntity", Arr, "{4D36E969-E325-11CE-BFC1-08002BE10318}", "Device_FloppyController")

                d1("Win32_PnPEntity", Arr, "{36FC9E60-C465-11CF-8056-444553540000}", "Device_USB")

                d1("Win32_PnPEntity", Arr, "{4D36E978-E325-11CE-BFC1-08002BE10318}", "Device_COM")
                'SerialPort
                d1("Win32_PnPEntity", Arr, "{4D36E977-E325-11CE-BFC1-08002BE10318}", "Device_PCMCIA")
                d1("Win32_PnPEntity", Arr, "{4D36E97D-E325-11CE-BFC1-08002BE10318}", "Device_System")
                d1("Win32_PnPEntity", Arr, "{4D36E970-E325-11CE-BFC1-08002BE10318}", "Device_Flash")
                d1("Win32_PnPEntity", Arr, "{4D36E97B-E325-11CE-BFC1-08002BE10318}", "Device_RAID")
                d1("Win32_PnPEntity", Arr, "{6BDD1FC5-810F-11D0-BEC7-08002BE2092F}", "Device_IR")
                d1("Win32_PnPEntity", Arr, "{6D807884-7D21-11CF-801C-08002BE10318}", "Device_Strimmer")



                If End_Scan = False Then
                    RaiseEvent Complete3(70)
                End If
                Array.Clear(Arr, 0, 2)

                ReDim Arr(4)
                Array.Clear(Arr, 0, 5)
                Arr(0) = "Name"
                Arr(1) = "Path"
                Arr(2) = "Description"
                Arr(3) = "Type"
                Arr(4) = "Status"

                d("Win32_Share", Arr)
                Array.Clear(Arr, 0, 5)

                ReDim Arr(3)
                Array.Clear(Arr, 0, 4)
                Arr(0) = "Name"
                Arr(1) = "Version"
                Arr(2) = "Vendor"
                Arr(3) = "InstallDate"

                d("Win32_Product", Arr)
                Array.Clear(Arr, 0, 4)

                ReDim Arr(2)
                Array.Clear(Arr, 0, 3)
                Arr(0) = "GroupName"
                Arr(1) = "InstallDate"
                Arr(2) = "UserName"

                d("Win32_LogicalProgramGroup", Arr)
                Array.Clear(Arr, 0, 3)


                If End_Scan = False Then
                    RaiseEvent Complete3(80)
                End If

                ReDim Arr(3)
                Array.Clear(Arr, 0, 4)
                Arr(0) = "Name"
                Arr(1) = "Command"
                Arr(2) = "Location"
                Arr(3) = "User"

                d("Win32_StartupCommand", Arr)
                Array.Clear(Arr, 0, 4)

                ReDim Arr(2)
                Array.Clear(Arr, 0, 3)
                Arr(0) = "Name"
                Arr(1) = "CommandLine"
                Arr(2) = "WorkingSetSize"

                d("Win32_Process", Arr)
                Array.Clear(Arr, 0, 3)

                If End_Scan = False Then
                    RaiseEvent Complete3(90)
                End If

                ' The closing steps run only if the scan was not ended. Sw is closed before
                ' Add_Arr1 and test run. Those two run only when the file_Name3 path recorded by
                ' cfk exists.
                If End_Scan = False Then
                    Sw.Close()

                    If File.Exists(file_Name3) = True Then
                        Add_Arr1()
                    End If

                    If End_Scan = False Then
                        RaiseEvent Complete3(100)
                    End If


                    If File.Exists(file_Name3) = True Then
                        test()
                    End If
                End If
            End If

        Catch ex As Exception

            ' Any exception in the sequence lands here, including one passed up from d. The
            ' classes after the failing one are not queried, and the closing steps above are
            ' skipped.
            If End_Scan = False Then
                RaiseEvent Complete2(sm_d8 + ex.Message, 2)
            End If
        End Try


    End Sub

    ''' <summary>
    ''' Writes the listed properties of every instance of c_N on comp_Name whose ClassGuid matches
    ''' Name, under heading n. zag(n) is called only at the first match, so a class with no matching
    ''' device adds nothing to the output. Every call fetches all instances of c_N again, so the
    ''' fourteen Win32_PnPEntity calls in save each walk the full device list.
    ''' </summary>
    Private Sub d1(ByVal c_N As String, ByVal arr() As String, ByVal Name As String, ByVal n As String)
        ' When the scan has been ended the call returns without connecting or writing anything.
        If End_Scan = False Then
            Dim a As Boolean = False
            Dim s As String
            Try
                Dim e As ManagementObject
                ' The path takes the form \\host\Root\Cimv2:class. A connection failure surfaces
                ' when the instances are fetched or enumerated, and the outer Catch swallows it,
                ' so that section is simply absent.
                Dim ManageClass As New ManagementClass("\\" + comp_Name + "\Root\Cimv2:" + c_N)

                Dim c As ManagementObjectCollection = ManageClass.GetInstances()
                Dim p As PropertyDataCollection

                For Each e In c
                    p = e.Properties

                    ' The match is an ordinal string comparison that ignores case, so a GUID passed
                    ' in matches whatever case ClassGuid reports it in. An instance with no
                    ' ClassGuid never matches a nonempty Name.
                    If String.Equals(CStr(p("ClassGuid").Value), Name, StringComparison.OrdinalIgnoreCase) Then

                        ' a stays True for the rest of the loop, so the heading appears at most
                        ' once per call even when several devices match.
                        If a = False Then
                            zag(n)
                            a = True
                        End If
                        ' Each property is written inside its own Try. A name the class lacks, or
                        ' a null value whose ToString throws, drops only that one line, and the
                        ' other properties still go out.
                        For Each s In arr
                            Try
                                Sw.WriteLine(s + add_S + p(s).Value.ToString)
                            Catch ex As Exception
                            End Try
                        Next

                    End If
                Next
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Lists installed software from the Uninstall subkeys under HKEY_LOCAL_MACHINE on comp_Name,
    ''' read through the late-bound StdRegProv provider. For each subkey it writes Name, Version and
    ''' Vendor lines, even when a value is empty, plus an InstallDate line only when one can be read
    ''' and parsed.
    ''' </summary>
    Private Sub get_prog()
        ' With End_Scan set, nothing is read or written, not even the Win32_Product fallback.
        If End_Scan = False Then


            Dim s_comp As String = comp_Name
            Dim s As String
            Dim s1 As String = ""
            Dim Arr_Keys() As Object = Nothing
            Dim zag_Done As Boolean = False
            Dim p_n As String = "Win32_Product"
            Dim StdOutput As Object
            Dim retval As Integer
            Dim Date_Str, vers, ven, nm As String

            Try
                ' StdRegProv is reached through GetObject, so its methods are late-bound calls;
                ' &H80000002 is the HKEY_LOCAL_MACHINE hive value it takes. If the connection or
                ' EnumKey fails, Arr_Keys stays Nothing and the loop below throws, which routes
                ' control to the fallback in the outer Catch.
                StdOutput = GetObject("winmgmts://" & s_comp & "/root/default:StdRegProv")
                'Add to Arr_Keys a list of registry keys
                StdOutput.EnumKey(&H80000002, "Software\Microsoft\Windows\CurrentVersion\Uninstall\", Arr_Keys)
                'Now look over each key name
                For Each s In Arr_Keys
                    ' The four fields are reset for each key. A failed read then leaves the field
                    ' empty instead of repeating the previous product's value.
                    Date_Str = ""
                    vers = ""
                    ven = ""
                    nm = ""



                    ' The heading is written once, before the first key. Substring(6) drops the
                    ' six characters of "Win32_", so the heading is "Product".
                    If Not zag_Done Then
                        zag(p_n.Substring(6))
                        zag_Done = True
                    End If

                    Try
                        retval = StdOutput.GetStringValue(&H80000002, "Software\Microsoft\Windows\CurrentVersion\Uninstall\" + s, "DisplayName", s1)
                        ' GetStringValue returns 0 on success. On a nonzero return
                        ' QuietDisplayName is tried instead, and nm is set only when the last call
                        ' returned 0 with a nonempty string.
                        If retval <> 0 Then
                            retval = StdOutput.GetStringValue(&H80000002, "Software\Microsoft\Windows\CurrentVersion\Uninstall\" + s, "QuietDisplayName", s1)
                        End If
                        If s1 <> "" And retval = 0 Then
                            nm = s1
                        End If
                        Sw.WriteLine("Name" + add_S + nm)
                    Catch ex As Exception
                    End Try


                    Try
                        ' Each value is read in its own Try, so one unreadable value does not stop
                        ' the other lines for this key.
                        retval = StdOutput.GetStringValue(&H80000002, "Software\Microsoft\Windows\CurrentVersion\Uninstall\" + s, "DisplayVersion", s1)
                        If s1 <> "" And retval = 0 Then
                            vers = s1
                        End If
                        Sw.WriteLine("Version" + add_S + vers)
                    Catch ex As Exception
                    End Try

                    Try
                        retval = StdOutput.GetStringValue(&H80000002, "Software\Microsoft\Windows\CurrentVersion\Uninstall\" + s, "Publisher", s1)
                        If s1 <> "" And retval = 0 Then
                            ven = s1
                        End If
                        Sw.WriteLine("Vendor" + add_S + ven)
                    Catch ex As Exception
                    End Try


                    Try
                        retval = StdOutput.GetStringValue(&H80000002, "Software\Microsoft\Windows\CurrentVersion\Uninstall\" + s, "InstallDate", s1)
                        If s1 <> "" And retval = 0 Then
                            Date_Str = s1
                            ' The stored value is taken as eight digits: year, month and day. It
                            ' is rebuilt as year.month.day and passed to CDate. A string shorter
                            ' than eight characters, or one CDate cannot parse, throws and is
                            ' skipped, so that key gets no InstallDate line.
                            Sw.WriteLine("InstallDate" + add_S + CDate(Date_Str.Substring(0, 4) + "." + Date_Str.Substring(4, 2) + "." + Date_Str.Substring(6, 2)).ToShortDateString)
                        End If

                    Catch ex As Exception
                    End Try
                Next
            Catch ex As Exception
                ' The fallback runs when anything outside the per-value Try blocks throws. It
                ' passes d the same four property names that the registry route writes.
                ReDim Arr(3)
                Array.Clear(Arr, 0, 4)
                Arr(0) = "Name"
                Arr(1) = "Version"
                Arr(2) = "Vendor"
                Arr(3) = "InstallDate"
                d("Win32_Product", Arr)
            End Try
        End If
    End Sub

End Class
