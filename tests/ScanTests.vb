Imports System.Reflection
Imports System.Windows.Forms
Imports Mono.Data.Sqlite
Imports KeeperLite

' Сетевой проводник (frmScan), конфигурация компьютера (frmShowCfk), изменения конфигурации
' (frmShowChanges). Машины - файлы заменителя WMI в папке KEEPER_WMI. Нужны LANG и DISPLAY (Xvfb).
Public Class ScanTests

    ''' <summary>
    ''' A new folder per test instance, so each test has its own machine, configuration and database
    ''' files.
    ''' </summary>
    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "hscan_" & Guid.NewGuid.ToString("N"))

    Public Sub New()
        ' The wmi folder holds the machine files named by KEEPER_WMI; the cfk folder receives the
        ' configuration files the scans write.
        Directory.CreateDirectory(Path.Combine(Dir, "wmi"))
        Directory.CreateDirectory(Path.Combine(Dir, "cfk"))
        Environment.SetEnvironmentVariable("KEEPER_WMI", Path.Combine(Dir, "wmi"))
        Module_Main.Cfk_dir = Path.Combine(Dir, "cfk")
        Module_Main.Cur_Dir = Path.Combine(Dir, "k.mdb")
        Using c As New SqliteConnection("Data Source=" & Module_Main.Cur_Dir)
            c.Open()
            ' The database gets only tblIP, which is all these windows need from it here.
            Using cmd As New SqliteCommand("create table tblIP (fldKodIP text primary key, fldNameIP text, fldIP1 text, fldIP2 text, fldIP3 text, fldIP4 text, fldIP5 text, fldIP6 text, fldIP7 text, fldIP8 text, fldIP boolean, fldOperator text)", c)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Module_Main.TypeOfVersion = "0"
        Module_Main.set_Con()
    End Sub

    Private Sub Machine(ByVal name As String, ByVal mem As String)
        ' The memory string is in bytes and is used for both the total and the single module;
        ' 1073741824 bytes is 1024 MiB, which is how "1024 --> 2048" arises.
        File.WriteAllText(Path.Combine(Dir, "wmi", name & ".txt"), _
            "[Win32_ComputerSystem]" & vbLf & "Name = " & name & vbLf & "Domain = OFFICE" & vbLf & "TotalPhysicalMemory = " & mem & vbLf & vbLf & _
            "[Win32_Processor]" & vbLf & "Name = CPU-1" & vbLf & "CurrentClockSpeed = 2400" & vbLf & vbLf & _
            "[Win32_PhysicalMemory]" & vbLf & "DeviceLocator = DIMM0" & vbLf & "Capacity = " & mem & vbLf)
    End Sub

    ' Окно сетевого проводника после поиска доменов и компьютеров (поток Thread1 и его BeginInvoke).
    Private Function NewScan() As frmScan
        Dim f As New frmScan
        ' The constructor starts Thread1; Join waits for it, and DoEvents then runs the
        ' BeginInvoke callbacks it queued.
        Module_Main.Thread1.Join()
        Application.DoEvents()
        Return f
    End Function

    ' Сканирование одного компьютера так, как его ведут поток (job1: cfk) и его завершение (J1Handler1).
    Private Sub Scan(ByVal f As frmScan, ByVal name As String)
        Dim t As Type = GetType(frmScan)
        Dim tmp As String = Path.GetTempFileName()
        ' cfk writes one machine's result into a temporary file, and J1Handler1 then handles that
        ' file as when the thread finishes.
        t.GetMethod("cfk", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, New Object() {name, tmp})
        f.J1Handler1(tmp, 0)
    End Sub

    <Fact>
    Public Sub Scan_TwoComputers_ChangeOfOneListed()
        Machine("PC1", "1073741824")
        Machine("PC2", "2147483648")
        Using f As frmScan = NewScan()
            Scan(f, "PC1")
            Scan(f, "PC2")
            ' PC1 is given 2 GiB before its second scan, so only PC1's file records a change; PC2
            ' is scanned twice unchanged.
            Machine("PC1", "2147483648")
            Scan(f, "PC1")
            Scan(f, "PC2")
        End Using
        Dim pc1 As String = File.ReadAllText(Path.Combine(Dir, "cfk", "PC1.cfk"))
        Assert.Contains("[Changes]", pc1)
        Assert.Contains("1024 --> 2048", pc1)
        Assert.DoesNotContain("[Changes]", File.ReadAllText(Path.Combine(Dir, "cfk", "PC2.cfk")))

        ' n_Comp is cleared before frmShowChanges opens; the assertions expect only PC1 rows,
        ' since only PC1 changed.
        Module_Main.n_Comp = ""
        Using f As New frmShowChanges
            Dim l As ListView = CType(f.Controls.Find("lsw1", True)(0), ListView)
            Assert.True(l.Items.Count >= 1)
            Assert.True(l.Items.Cast(Of ListViewItem).All(Function(i) i.SubItems(2).Text = "PC1"))
        End Using
    End Sub

    <Fact>
    Public Sub ShowCfk_FillsPagesFromFile()
        Machine("PC3", "1073741824")
        Using f As frmScan = NewScan()
            Scan(f, "PC3")
        End Using
        Module_Main.n_Comp = "PC3"
        Using f As New frmShowCfk
            Assert.Equal("PC3", f.g_name.Text)
            Assert.Equal("CPU-1", f.pr_name.Text)
            ' The machine file has one memory module (DIMM0), so one list item.
            Assert.Equal(1, f.l_mem.Items.Count)
        End Using
        Module_Main.n_Comp = ""
    End Sub

    <Fact>
    Public Sub Scan_DeviceClassInLowerCase_WritesDeviceSection()
        Machine("PC4", "1073741824")
        ' The class GUID is written in lower case; the scan is still expected to write a CD-ROM
        ' device section.
        File.AppendAllText(Path.Combine(Dir, "wmi", "PC4.txt"), vbLf & "[Win32_PnPEntity]" & vbLf & "Name = DVD-RW" & vbLf & "ClassGuid = {4d36e965-e325-11ce-bfc1-08002be10318}" & vbLf)
        Using f As frmScan = NewScan()
            Scan(f, "PC4")
        End Using
        Assert.Contains("[Device_CDROM]", File.ReadAllText(Path.Combine(Dir, "cfk", "PC4.cfk")))
    End Sub
End Class
