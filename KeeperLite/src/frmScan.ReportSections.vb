' Collects WMI data about the computer in comp_Name and writes it to a text report as titled
' sections of "name + add_S + value" lines. It also reads such reports back into
' section/name/value tables, and appends a c_Sect section of change lines. The report file and Sw
' are opened only by the d call for Win32_ComputerSystem, so that call must come before the other
' d and d_n calls, or their writes fail and the errors are swallowed. Add_Arr parses the earlier
' report file_Name2 into Arr_File and Add_Arr1 parses file_Name into Arr_File1. Both share
' Name_Section and Cur_Line, and test relies on the Arr_FileChanges they leave.
Imports System.IO
Imports System.Management


Partial Public Class frmScan
    Inherits Parent


#Region "Soft and hard"
	'Hard&Soft
	Private Sub d(ByVal c_N As String, ByVal arr As String())
		' Every WMI routine here returns at once when the scan has been ended.
		If End_Scan = True Then Exit Sub
		Dim tmp1, tmp2 As String
		Dim flag As Boolean
		Dim mo As ManagementObject
		Dim c1 As ManagementClass
		Dim c2 As ManagementObjectCollection
		Dim c3 As PropertyDataCollection
		Try
			' Binds to WMI class c_N in the Root\Cimv2 namespace of the target computer, and
			' GetInstances then enumerates its objects.
			c1 = New ManagementClass("\\" & comp_Name & "\Root\Cimv2:" & c_N)
			c2 = c1.GetInstances()
			' The flag makes the section title appear once per call, so the properties of all
			' instances follow a single title.
			flag = False
			For Each mo In c2
				c3 = mo.Properties
				For Each tmp1 In arr
					' A missing property or a null value throws here, and the catch skips just
					' that property while the others still get written.
					Try
						If flag = False Then
							' Runs only on the first Win32_ComputerSystem call while b_OK is
							' False, so the report is created once and later calls write to the
							' same Sw.
							If c_N = "Win32_ComputerSystem" And b_OK = False Then
								F = New FileInfo(file_Name)
								Sw = F.CreateText()
								' These five header lines are what Add_Arr and Add_Arr1 expect:
								' they check the first for ProgID and skip the next four.
								Sw.WriteLine(ProgID)
								Sw.WriteLine(Author)
								Sw.WriteLine(txt_Ver + add_S + Ver)
								Sw.WriteLine(txt_Date + add_S + Dat.ToShortDateString())
								Sw.WriteLine(txt_Time + add_S + Dat.ToLongTimeString())

								If End_Scan = False Then
									RaiseEvent Complete2(Me.sm_d6 + " " + Me.comp_Name, 3)
								End If

								b_OK = True
							End If
							' Substring(6) drops the six-character "Win32_" prefix, so
							' "Win32_ComputerSystem" titles its section "ComputerSystem".
							zag(c_N.Substring(6))
							flag = True
						End If

						If tmp1.IndexOf("Date") >= 0 Then
							tmp2 = c3(tmp1).Value.ToString
							' The first eight characters of the WMI date are year, month and day;
							' they are joined with dots before CDate parses them.
							Sw.WriteLine(tmp1 + add_S + CDate(tmp2.Substring(0, 4) + "." + tmp2.Substring(4, 2) + "." + tmp2.Substring(6, 2)).ToShortDateString())
						ElseIf tmp1.IndexOf("PNPDeviceID") >= 0 Then
							tmp2 = c3(tmp1).Value.ToString
							' LastIndexOf gives -1 when there is no backslash, so the whole ID is
							' kept.
							tmp2 = tmp2.Substring(tmp2.LastIndexOf("\") + 1)
							' conv swaps the two-character pairs in each four-character group,
							' then turns each hex pair into a character. For example, "3132"
							' becomes "3231" and then "21". Input with non-hex text comes back
							' unchanged.
							tmp2 = conv(tmp2).Trim
							Sw.WriteLine("SerialNumber" + add_S + tmp2)
						Else
							' Byte counts become megabytes rounded up: 8589934592 / 1048576 =
							' 8192, and a single byte still gives 1. Val turns non-numeric text
							' into 0.
							If tmp1.IndexOf("TotalPhysicalMemory") >= 0 Or tmp1.IndexOf("Capacity") >= 0 _
							Or tmp1.IndexOf("AdapterRAM") >= 0 Or tmp1.IndexOf("Size") >= 0 Or tmp1.IndexOf("FreeSpace") >= 0 Then
								If tmp1 <> "WorkingSetSize" And tmp1 <> "TotalVirtualMemorySize" And tmp1 <> "TotalVisibleMemorySize" And tmp1 <> "L2CacheSize" Then
									tmp2 = System.Math.Ceiling(Val(c3(tmp1).Value.ToString) / 1048576).ToString
								ElseIf tmp1 <> "TotalVirtualMemorySize" And tmp1 <> "TotalVisibleMemorySize" And tmp1 <> "L2CacheSize" Then
									' Only WorkingSetSize reaches this branch, so it is divided by
									' 1024 and rounded up, e.g. 2048000 gives 2000.
									tmp2 = System.Math.Ceiling(Val(c3(tmp1).Value.ToString) / 1024).ToString
								Else
									' TotalVirtualMemorySize, TotalVisibleMemorySize and
									' L2CacheSize are written as WMI returns them.
									tmp2 = c3(tmp1).Value.ToString
								End If

							Else
								tmp2 = c3(tmp1).Value.ToString.Trim
							End If
							If tmp2 <> "" Then Sw.WriteLine(tmp1 + add_S + tmp2)
						End If
					Catch ex As Exception

					End Try
				Next
			Next
		Catch ex As Exception

		End Try
	End Sub
	Private Function conv(ByVal s As String) As String
		Dim tmp As String
		Dim j As Integer
		tmp = ""
		Dim c_t As String
		c_t = ""
		Try
			' The loop stops once fewer than four characters remain, so a trailing short group is
			' dropped. For example, from six or seven characters only the first four are used.
			Do Until j + 3 >= s.Length
				tmp = tmp + s.Substring(j + 2, 2)
				tmp = tmp + s.Substring(j, 2)
				j = j + 4
			Loop
			j = 0
			Do Until j >= tmp.Length
				' Each hex pair becomes one character code from 0 to 255; a bad pair throws and
				' the catch returns the input.
				c_t = c_t + Chr(Convert.ToInt32(tmp.Substring(j, 2), 16))
				j = j + 2
			Loop
		Catch ex As Exception
			Return s
		End Try
		Return c_t
	End Function

	'Net
	Private Sub d_n()
		If End_Scan = True Then Exit Sub
		Dim tmp1, tmp2 As String
		tmp2 = "Win32_NetworkAdapterConfiguration"
		Dim flag As Boolean
		Dim mo As ManagementObject
		Dim c1 As ManagementClass
		Dim c2 As ManagementObjectCollection
		Dim c3 As PropertyDataCollection
		Try
			c1 = New ManagementClass("\\" & comp_Name & "\Root\Cimv2:" & tmp2)
			c2 = c1.GetInstances()
			flag = False
			For Each mo In c2
				c3 = mo.Properties
				Try
					' An adapter with a null DNSHostName throws and is skipped. The first adapter
					' with a non-empty name is written, and Exit For ends the loop after it.
					If c3("DNSHostName").Value.ToString <> "" Then

						If flag = False Then
							zag(tmp2.Substring(6))
							flag = True
						End If
						'-----------------------------
						tmp1 = "ServiceName"
						Sw.WriteLine(tmp1 + add_S + c3(tmp1).Value.ToString)
						'-----------------------------
						tmp1 = "Description"
						Sw.WriteLine(tmp1 + add_S + c3(tmp1).Value.ToString)
						'----------------------------------
						tmp1 = "DHCPEnabled"
						Sw.WriteLine(tmp1 + add_S + c3(tmp1).Value.ToString)
						'-----------------------------------
						tmp1 = "DHCPServer"
						' DHCPServer can be null, so it is written only when set.
						If c3(tmp1).Value IsNot Nothing Then Sw.WriteLine(tmp1 + add_S + c3(tmp1).Value.ToString)
						'-----------------------------------
						tmp1 = "DNSHostName"
						Sw.WriteLine(tmp1 + add_S + c3(tmp1).Value.ToString)
						'-----------------------------------
						tmp1 = "IPAddress"
						' IPAddress holds an array and only its first address is reported. If it
						' is null, the lines already written stay and the loop moves on to the
						' next adapter.
						Sw.WriteLine(tmp1 + add_S + c3(tmp1).Value(0).ToString)
						'-----------------------------------
						tmp1 = "MACAddress"
						Sw.WriteLine(tmp1 + add_S + c3(tmp1).Value.ToString)
						Exit For
					End If

				Catch ex As Exception

				End Try
			Next
		Catch ex As Exception
		End Try
	End Sub
	Private Sub zag(ByVal c_N As String)
		Dim tmp As String
		' This title format is what section1 detects when a report is read back: add_B plus the
		' name between add_S1 and add_S2.
		tmp = add_B + add_S1 + c_N + add_S2
		Sw.WriteLine("")
		Sw.WriteLine(tmp.PadRight(Len, add_B1))
		Sw.WriteLine("")
	End Sub
	Private Function d_File(ByVal c_N As String) As String
		Dim tmp1 As String
		Dim flag As Boolean
		Dim mo As ManagementObject
		Dim c1 As ManagementClass
		Dim c2 As ManagementObjectCollection
		Dim c3 As PropertyDataCollection
		d_File = ""
		Try
			c1 = New ManagementClass("\\" & comp_Name & "\Root\Cimv2:" & c_N)
			c2 = c1.GetInstances()
			flag = False
			For Each mo In c2
				c3 = mo.Properties
				Try
					' When several instances exist, the name of the last one is returned.
					d_File = c3("name").Value.ToString
				Catch ex As Exception
					d_File = Me.Err_Name
				End Try
			Next
		Catch ex As Exception

		End Try
		' No instances, a failed query or a blank name all give Err_Name.
		If d_File.Trim = "" Then d_File = Me.Err_Name
	End Function
#End Region

	Private Sub Add_Arr()
		F2 = New FileInfo(file_Name2)
		Dim sr As StreamReader
		Dim tmp As String
		sr = F2.OpenText()
		Line_File = 0
		' The lines are counted first so the table can hold one row per line, since each line adds
		' at most one row.
		Do Until sr.Peek() = -1
			sr.ReadLine()
			Line_File = Line_File + 1
		Loop
		sr.Close()
		ReDim Arr_File(Line_File, 3)
		' ReDim bounds are inclusive, so the table has Line_File+1 rows of 4 cells, and this
		' length clears every element.
		Array.Clear(Arr_File, 0, ((Line_File + 1) * 4))
		' This reserves room for the changes. For example, 100 lines give Ceiling(150) + 25 = 175,
		' plus slot 0, plus two slots per object list row.
		Max_ArrChan = Math.Ceiling(Line_File * 1.5) + 25 + 2 * (m_Drive + m_LDisk + m_LPrin + m_Share + m_Prod + m_Pg + m_Star + m_Cd + m_Fl + m_Mod + m_PCM + m_Flash + m_RAID + m_IR + m_Strim + 15)
		ReDim Arr_FileChanges(Max_ArrChan)
		' Cleared slots are Nothing, which VB string comparison treats as equal to "", so test
		' stops at the first unused slot.
		Array.Clear(Arr_FileChanges, 0, (Max_ArrChan + 1))
		Cur_Line = 0
		Cur_Line1 = 0
		init_data()
		Array.Clear(Arr_Pg, 0, 1506)
		Array.Clear(Arr_Star, 0, 606)
		Array.Clear(Arr_Drive, 0, 48)
		Array.Clear(Arr_LDisk, 0, 126)
		Array.Clear(Arr_LPrin, 0, 126)
		Array.Clear(Arr_Share, 0, 606)
		Array.Clear(Arr_Prod, 0, 60006)
		Array.Clear(Arr_Cd, 0, 42)
		Array.Clear(Arr_Fl, 0, 24)
		Array.Clear(Arr_Mod, 0, m_m)
		Array.Clear(Arr_PCM, 0, 66)
		Array.Clear(Arr_Flash, 0, 66)
		Array.Clear(Arr_RAID, 0, 66)
		Array.Clear(Arr_IR, 0, 66)
		Array.Clear(Arr_Strim, 0, 66)
		sr = F2.OpenText()
		tmp = sr.ReadLine()
		If Not (tmp Is Nothing) Then
			' The file is parsed only if its first line contains ProgID, ignoring case; otherwise
			' the tables stay empty.
			If tmp.ToUpper.IndexOf(ProgID.ToUpper) >= 0 Then
				tmp = sr.ReadLine()
				tmp = sr.ReadLine()
				tmp = sr.ReadLine()
				tmp = sr.ReadLine()

				Do Until sr.Peek() = -1
					tmp = sr.ReadLine().Trim()
					If tmp <> "" Then
						' section1 runs first so that a title line switches the section before
						' set_par2 looks at it.
						section1(tmp)
						set_par2(tmp)
					End If
				Loop
			End If
		End If
		sr.Close()
	End Sub
	Private Sub section1(ByVal s1 As String)
		Dim s As String
		For Each s In a_S
			' A recognised title selects that section name.
			If s1.IndexOf(add_S1 + s + add_S2) >= 0 And s1.IndexOf(add_B) >= 0 Then
				Name_Section = s
				Exit For
			Else
				' A title line naming no known section clears Name_Section, so set_par2 ignores
				' lines until the next known title. Ordinary lines leave it as it is.
				If s1.IndexOf(add_S1) >= 0 And s1.IndexOf(add_S2) >= 0 And s1.IndexOf(add_B) >= 0 Then Name_Section = ""
			End If
		Next
	End Sub
	Private Sub set_par2(ByVal s As String)
		If Name_Section <> "" Then
			Dim t As Integer
			' The line is split at the first occurrence of the separator, searched in its
			' uppercase form.
			t = s.IndexOf(add_S.ToUpper)
			If t >= 0 Then
				If Name_Section <> c_Sect Then
					Name_Par = s.Substring(0, t)
					Value_Par = s.Substring(t + add_S.Length).Trim
					Arr_File(Cur_Line, 0) = Name_Section
					Arr_File(Cur_Line, 1) = Name_Par
					Arr_File(Cur_Line, 2) = Value_Par
					Arr_File(Cur_Line, 3) = "0"
					Cur_Line = Cur_Line + 1
				Else
					If s.Trim <> "" Then
						' Lines of the c_Sect section are kept whole, so test writes them out
						' again.
						Arr_FileChanges(Cur_Line1) = s.Trim
						Cur_Line1 = Cur_Line1 + 1
					End If
				End If
			Else
				' A line without the separator records nothing and clears the last name and value.
				Name_Par = ""
				Value_Par = ""
			End If
		End If
	End Sub
	Private Sub Add_Arr1()
		F2 = New FileInfo(file_Name)
		Dim sr As StreamReader
		Dim tmp As String
		sr = F2.OpenText()
		Line_File1 = 0
		Do Until sr.Peek() = -1
			sr.ReadLine()
			Line_File1 = Line_File1 + 1
		Loop
		sr.Close()
		ReDim Arr_File1(Line_File1, 3)
		Array.Clear(Arr_File1, 0, ((Line_File1 + 1) * 4))
		' Cur_Line is shared with Add_Arr and is reset here, so its count of Arr_File rows is not
		' kept.
		Cur_Line = 0
		sr = F2.OpenText()
		tmp = sr.ReadLine()
		If Not (tmp Is Nothing) Then
			If tmp.ToUpper.IndexOf(ProgID.ToUpper) >= 0 Then
				tmp = sr.ReadLine()
				tmp = sr.ReadLine()
				tmp = sr.ReadLine()
				tmp = sr.ReadLine()

				Do Until sr.Peek() = -1
					tmp = sr.ReadLine().Trim()
					If tmp <> "" Then
						section1(tmp)
						set_par3(tmp)
					End If
				Loop
			End If
		End If
		sr.Close()
	End Sub
	Private Sub set_par3(ByVal s As String)
		If Name_Section <> "" Then
			Dim t As Integer
			t = s.IndexOf(add_S.ToUpper)
			If t >= 0 Then
				' Unlike set_par2, lines of the c_Sect section are dropped here.
				If Name_Section <> c_Sect Then
					Name_Par = s.Substring(0, t)
					Value_Par = s.Substring(t + add_S.Length).Trim
					Arr_File1(Cur_Line, 0) = Name_Section
					Arr_File1(Cur_Line, 1) = Name_Par
					Arr_File1(Cur_Line, 2) = Value_Par
					Arr_File1(Cur_Line, 3) = "0"
					Cur_Line = Cur_Line + 1
				End If
			Else
				Name_Par = ""
				Value_Par = ""
			End If
		End If
	End Sub
	Private Sub test()
		Dim tmp As String
		Dim j As Integer
		test1()
		' Opens the new report for appending, and FileShare.ReadWrite lets others still open it.
		Fs = New FileStream(file_Name, FileMode.Append, FileAccess.Write, FileShare.ReadWrite)
		Sr = New StreamWriter(Fs)

		j = 0
		tmp = ""
		Dim tmp1 As Boolean
		tmp1 = False
		Do While Arr_FileChanges(j) <> ""
			' The c_Sect title, in the same format zag writes, is added only when at least one
			' entry exists.
			If tmp1 = False Then
				tmp = add_B + add_S1 + c_Sect + add_S2
				Sr.WriteLine("")
				Sr.WriteLine(tmp.PadRight(Len, add_B1))
				Sr.WriteLine("")
				tmp1 = True
			End If
			Sr.WriteLine(Arr_FileChanges(j))
			j = j + 1
		Loop
		Sr.Close()
	End Sub
	Private Sub test1()
		' The Cur_ counters go back to -1 before each test2 pass, so the pass over Arr_File and
		' the pass over Arr_File1 each start fresh.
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
		' test3 runs only after both passes.
		test3()
	End Sub

End Class
