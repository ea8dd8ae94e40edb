' Turns two scans of a machine into a list of change lines. test2 takes a flat list of (category,
' property, value) rows and a column number n, and files each value into column n of fixed
' per-category slots, joining several properties of one item into one string. Single-instance
' items go into rows of Arr_Data, with Proc_Data holding the processor text. Repeatable items such
' as drives, shares or products each get their own array, indexed by a running counter. test3 then
' compares column 0 with column 1 of every slot, appends one line per difference to
' Arr_FileChanges at Cur_Line1, and hands each repeatable array to test4, so both scans must be
' loaded through test2 before test3 runs.
Option Strict Off
Option Explicit On
Partial Public Class frmScan
	Inherits Parent
	'====================================================================================
	'    frmScan - KeeperLite
	'    Description:  This application creates a signature of a given pc and logs
	'       the information to a text file.  The application is designed to be run as a
	'       batch job on a network.  When run as a batch job, the information logged is
	'       network information (users, groups), file date changes, and hardware /
	'       software changes.
	'====================================================================================
	
    Private Sub test2(ByVal n As Integer, ByRef Arr(,) As String)
		Dim i As Integer
		'Note: Old scans that occured before Oct-Nov 2006 ....will be left blank
		'for the new elements. That is Does category....and monitor_mfg
		'Sort incoming data and place into 1 dimensional Array(,).
		
		i = 0
		' Arr is read row by row until the first row whose category cell is Nothing, so the caller
		' must leave an unset row after the last entry. Column 0 holds the category, column 1 the
		' property name and column 2 the value; results are written to column n of the target
		' arrays.
		Do While Not Arr(i, 0) Is Nothing
			' Within each category one property (usually Name) assigns the slot and the others
			' append with a leading space, so that property must come first for each item in Arr.
			' A property that arrives before it is appended to whatever the slot already holds and
			' is then overwritten. Column 2 of Arr_Data records the category name that test3 uses
			' as the line prefix.
			Select Case Arr(i, 0)
				Case "ComputerSystem"
					Select Case Arr(i, 1)
						Case "Name"
							Arr_Data(0, n) = Arr(i, 2)
							Arr_Data(0, 2) = "ComputerSystem"
						Case "UserName"
							Arr_Data(1, n) = Arr(i, 2)
							Arr_Data(1, 2) = "ComputerSystem"
						Case "Domain"
							Arr_Data(2, n) = Arr(i, 2)
							Arr_Data(2, 2) = "ComputerSystem"
					End Select
				' Every BaseBoard property lands in row 4, e.g. Name "Board", Manufacturer "M",
				' Version "2" gives "Board M 2".
				Case "BaseBoard"
					Select Case Arr(i, 1)
						Case "Name"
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
					
				' Row 6 is driven by both Name and ProcessorId. ProcessorId appends and Name
				' replaces, so an id that arrives before the name is lost, while one that arrives
				' after it is kept.
				Case "Processor"
					Select Case Arr(i, 1)
						Case "ProcessorId"
							Arr_Data(6, n) = Arr_Data(6, n) & " " & Arr(i, 2)
							Arr_Data(6, 2) = "Processor"
						Case "Name"
							' Proc_Data(0, n) builds the readable processor text that test3
							' reports for row 6, e.g. "CPU 2400 MHz Socket1".
							Proc_Data(0, n) = Arr(i, 2)
							Proc_Data(0, 2) = "Processor"
							Arr_Data(6, n) = Arr(i, 2) 'Either Processor
							Arr_Data(6, 2) = "Processor" 'or ProcessorID
						Case "CurrentClockSpeed"
							Proc_Data(0, n) = Proc_Data(0, n) & " " & Arr(i, 2) & " MHz"
							Proc_Data(0, 2) = "Processor"
						Case "SocketDesignation"
							Proc_Data(0, n) = Proc_Data(0, n) & " " & Arr(i, 2)
							Proc_Data(0, 2) = "Processor"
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
							' s_m1 is placed before the button count, so the count is always
							' labelled inside the row 14 text.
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
				' Rows 7 to 10 hold one value each, so with several adapters each later
				' ServiceName, IPAddress, MACAddress or DHCPServer replaces the previous one, and
				' only the last adapter's values remain.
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
							'Add values from each stick of RAM.
							Try
								' Capacities are summed through Val rather than joined, e.g.
								' "2147483648" then "2147483648" gives 4294967296. The sum starts
								' from whatever is already in row 3, so that slot must be empty
								' when a scan begins. Any exception here is swallowed and leaves
								' the running total unchanged.
								Arr_Data(3, n) = Val(Arr_Data(3, n)) + Val(Arr(i, 2))
								Arr_Data(3, 2) = "PhysicalMemory"
							Catch ex As Exception
							End Try
					End Select
				Case "DiskDrive"
					Select Case Arr(i, 1)
						Case "Model"
							' The drive counter advances on each Model and stops at 7, so every
							' further drive rewrites slot 7. test2 itself never resets this or the
							' other counters.
							If Cur_Drive < 7 Then Cur_Drive = Cur_Drive + 1
							Arr_Drive(Cur_Drive, n) = Arr(i, 2)
						Case "Size"
							' Size and SerialNumber join the slot the counter currently points at,
							' which is only the right drive if its Model came earlier in Arr.
							Arr_Drive(Cur_Drive, n) = Arr_Drive(Cur_Drive, n) & ", " & Arr(i, 2) & " Mb "
						Case "SerialNumber"
							Arr_Drive(Cur_Drive, n) = Arr_Drive(Cur_Drive, n) & ", SN " & Arr(i, 2)
					End Select
				Case "LogicalDisk"
					Select Case Arr(i, 1)
						Case "Name"
							If Cur_LDisk < 20 Then Cur_LDisk = Cur_LDisk + 1
							Arr_LDisk(Cur_LDisk, n) = Arr(i, 2)
						Case "Description"
							Arr_LDisk(Cur_LDisk, n) = Arr_LDisk(Cur_LDisk, n) & " " & Arr(i, 2)
					End Select
				Case "Printer"
					Select Case Arr(i, 1)
						Case "Name"
							If Cur_LPrin < 20 Then Cur_LPrin = Cur_LPrin + 1
							Arr_LPrin(Cur_LPrin, n) = Arr(i, 2)
						Case "Local"
							Arr_LPrin(Cur_LPrin, n) = Arr_LPrin(Cur_LPrin, n) & " Local = " & Arr(i, 2)
					End Select
				Case "Share"
					Select Case Arr(i, 1)
						Case "Name"
							If Cur_Share < 100 Then Cur_Share = Cur_Share + 1
							Arr_Share(Cur_Share, n) = Arr(i, 2)
						Case "Path"
							Arr_Share(Cur_Share, n) = Arr_Share(Cur_Share, n) & " " & Arr(i, 2)
						Case "Description"
							Arr_Share(Cur_Share, n) = Arr_Share(Cur_Share, n) & " " & Arr(i, 2)
					End Select
				Case "Product"
					Select Case Arr(i, 1)
						Case "Name"
							' Products and program groups are capped by m_Prod and m_Pg, not by
							' fixed literals. The same bounds are passed to test4.
							If Cur_Prod < m_Prod Then Cur_Prod = Cur_Prod + 1
							Arr_Prod(Cur_Prod, n) = Arr(i, 2)
						Case "Version"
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
							If Cur_Star < 100 Then Cur_Star = Cur_Star + 1
							' Unlike the other lists, a startup entry starts with the s_ps3 label
							' before its name. Each later property is joined with its own label.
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
							If Cur_Cd < 6 Then Cur_Cd = Cur_Cd + 1
							Arr_Cd(Cur_Cd, n) = Arr(i, 2)
						Case "Manufacturer"
							Arr_Cd(Cur_Cd, n) = Arr_Cd(Cur_Cd, n) & " " & Arr(i, 2)
					End Select
				Case "Device_Floppy"
					Select Case Arr(i, 1)
						Case "Name"
							If Cur_Fl < 3 Then Cur_Fl = Cur_Fl + 1
							Arr_Fl(Cur_Fl, n) = Arr(i, 2)
						Case "Manufacturer"
							Arr_Fl(Cur_Fl, n) = Arr_Fl(Cur_Fl, n) & " " & Arr(i, 2)
					End Select
				Case "Device_Modem"
					Select Case Arr(i, 1)
						Case "Name"
							If Cur_Mod < 5 Then Cur_Mod = Cur_Mod + 1
							Arr_Mod(Cur_Mod, n) = Arr(i, 2)
						Case "Manufacturer"
							Arr_Mod(Cur_Mod, n) = Arr_Mod(Cur_Mod, n) & " " & Arr(i, 2)
					End Select
                ' PCMCIA devices record only their Name. Any other property for this category is
                ' ignored.
                Case "Device_PCMCIA"
                    Select Case Arr(i, 1)
                        Case "Name"
                            If Cur_PCM < 10 Then Cur_PCM = Cur_PCM + 1
                            Arr_PCM(Cur_PCM, n) = Arr(i, 2)
                    End Select
                Case "Device_Flash"
                    Select Case Arr(i, 1)
                        Case "Name"
                            If Cur_Flash < 10 Then Cur_Flash = Cur_Flash + 1
                            Arr_Flash(Cur_Flash, n) = Arr(i, 2)
                        Case "Manufacturer"
                            Arr_Flash(Cur_Flash, n) = Arr_Flash(Cur_Flash, n) & " " & Arr(i, 2)
                    End Select
                Case "Device_RAID"
                    Select Case Arr(i, 1)
                        Case "Name"
                            If Cur_RAID < 10 Then Cur_RAID = Cur_RAID + 1
                            Arr_RAID(Cur_RAID, n) = Arr(i, 2)
                        Case "Manufacturer"
                            Arr_RAID(Cur_RAID, n) = Arr_RAID(Cur_RAID, n) & " " & Arr(i, 2)
                    End Select
                Case "Device_IR"
                    Select Case Arr(i, 1)
                        Case "Name"
                            If Cur_IR < 10 Then Cur_IR = Cur_IR + 1
                            Arr_IR(Cur_IR, n) = Arr(i, 2)
                        Case "Manufacturer"
                            Arr_IR(Cur_IR, n) = Arr_IR(Cur_IR, n) & " " & Arr(i, 2)
                    End Select
                Case "Device_Strimmer"
                    Select Case Arr(i, 1)
                        Case "Name"
                            If Cur_Strim < 10 Then Cur_Strim = Cur_Strim + 1
                            Arr_Strim(Cur_Strim, n) = Arr(i, 2)
                        Case "Manufacturer"
                            Arr_Strim(Cur_Strim, n) = Arr_Strim(Cur_Strim, n) & " " & Arr(i, 2)
                    End Select
            End Select
            ' Rows with an unknown category or property fall through every Select and are skipped.
            i = i + 1
        Loop
    End Sub

    Private Sub test3()
        Dim i As Integer
        i = 0
        ' m_Data is the last Arr_Data row index checked. Rows 0 to m_Data are compared between
        ' scan column 0 and scan column 1.
        For i = 0 To m_Data
            If i <> 6 Then
                ' VB string comparison treats Nothing and "" as equal, so a row left empty by both
                ' scans writes nothing. Because the two values differ, exactly one of the three
                ' tests below sets s_Z.
                If Arr_Data(i, 0) <> Arr_Data(i, 1) Then
                    If Not Arr_Data(i, 0) = "" And Not Arr_Data(i, 1) = "" Then
                        ' Both scans have a value: columns 3, 4 and 5 of the row hold labels for
                        ' changed, added and removed. For example, "OS 5.1" then "OS 6.1" gives
                        ' label3 & " OS 5.1 --> OS 6.1".
                        s_Z = Arr_Data(i, 3) & " " & Arr_Data(i, 0) & " --> " & Arr_Data(i, 1)
                    End If
                    If Arr_Data(i, 0) = "" And Not Arr_Data(i, 1) = "" Then
                        ' Only the second scan has a value, so the entry is reported with the
                        ' column 4 label.
                        s_Z = Arr_Data(i, 4) & " " & Arr_Data(i, 1)
                    End If
                    If Not Arr_Data(i, 0) = "" And Arr_Data(i, 1) = "" Then
                        ' Only the first scan has a value, so the entry is reported with the
                        ' column 5 label.
                        s_Z = Arr_Data(i, 5) & " " & Arr_Data(i, 0)
                    End If
                    ' Each line is the category name, then add_S and add_X1, then the change text.
                    ' Cur_Line1 is the shared next free index and keeps growing across test3 and
                    ' whatever test4 appends.
                    Arr_FileChanges(Cur_Line1) = Arr_Data(i, 2) & add_S & add_X1 & s_Z
                    Cur_Line1 = Cur_Line1 + 1
                End If
            ElseIf Arr_Data(i, 0) <> Arr_Data(i, 1) Then
                If Not Arr_Data(i, 0) = "" And Not Arr_Data(i, 1) = "" Then
                    s_Z = Proc_Data(0, 3) & " " & Proc_Data(0, 0) & " --> " & Proc_Data(0, 1)
                End If
                If Arr_Data(i, 0) = "" And Not Arr_Data(i, 1) = "" Then
                    s_Z = Proc_Data(0, 4) & " " & Proc_Data(0, 1)
                End If
                If Not Arr_Data(i, 0) = "" And Arr_Data(i, 1) = "" Then
                    s_Z = Proc_Data(0, 5) & " " & Proc_Data(0, 0)
                End If
                Arr_FileChanges(Cur_Line1) = Arr_Data(i, 2) & add_S & add_X1 & s_Z
                Cur_Line1 = Cur_Line1 + 1
            End If
        Next i
        ' Each upper bound passed here equals the cap test2 applies to that array's counter, e.g.
        ' 7 for drives and 3 for floppies.
        test4(Arr_Drive, 7, "DiskDrive", s_d1, s_d2)
        test4(Arr_LDisk, 20, "LogicalDisk", s_ld1, s_ld2)
        test4(Arr_LPrin, 20, "Printer", s_pd1, s_pd2)
        test4(Arr_Share, 100, "Share", s_sd1, s_sd2)
        test4(Arr_Prod, m_Prod, "Product", s_pr1, s_pr2)
        test4(Arr_Cd, 6, "Device_CDROM", s_cd1, s_cd2)
        test4(Arr_Fl, 3, "Device_Floppy", s_fl1, s_fl2)
        test4(Arr_Mod, 5, "Device_Modem", s_mod1, s_mod2)
        test4(Arr_PCM, 10, "Device_PCMCIA", s_pcm1, s_pcm2)
        test4(Arr_Flash, 10, "Device_Flash", s_flash1, s_flash2)
        test4(Arr_RAID, 10, "Device_RAID", s_raid1, s_raid2)
        test4(Arr_IR, 10, "Device_IR", s_ir1, s_ir2)
        test4(Arr_Strim, 10, "Device_Strimmer", s_strim1, s_strim2)
        test4(Arr_Pg, m_Pg, "LogicalProgramGroup", s_pg1, s_pg2)
        test4(Arr_Star, 100, "StartupCommand", s_ps1, s_ps2)
    End Sub
End Class
