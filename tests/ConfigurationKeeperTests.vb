Imports System.Diagnostics

' Configuration Keeper: each test runs the program by its start command (mono ConfigurationKeeper.exe
' in the folder it writes to), a fresh process per run as the program is used. The WMI stand-in
' answers from the machine file "localhost.txt" in a temp folder (KEEPER_WMI); HOME points there
' too, so the run date that Periodicity keeps in the registry stays in the temp folder.
Public Class ConfigurationKeeperTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test gets its own GUID-named folder and
    ''' cannot see another test's snapshot, log or registry data.
    ''' </summary>
    Private ReadOnly Dir As String = Path.Combine(Path.GetTempPath(), "ckt" & Guid.NewGuid.ToString("N"))
    ''' <summary>
    ''' With FileName = Auto the tests expect the snapshot to be named after the Name that Machine
    ''' writes into Win32_ComputerSystem (PC1).
    ''' </summary>
    Private ReadOnly Cfk As String = Path.Combine(Dir, "PC1.cfk")

    ''' <summary>
    ''' Capacity is in bytes: 536870912 is 512 × 1048576. Compare_ValueChanged adds a 1073741824
    ''' section, and the program is expected to report 512 --&gt; 1536, which is the sum of both
    ''' memory sections.
    ''' </summary>
    Private Const Mem512 As String = "[Win32_PhysicalMemory]" & vbLf & "Capacity = 536870912" & vbLf & vbLf
    Private Const Mem1024 As String = "[Win32_PhysicalMemory]" & vbLf & "Capacity = 1073741824" & vbLf & vbLf
    Private Const DiskD As String = "[Win32_LogicalDisk]" & vbLf & "Name = D:" & vbLf & "Description = CD-ROM Disc" & vbLf & vbLf
    Private Const Zip As String = "[Win32_Product]" & vbLf & "Name = 7-Zip" & vbLf & "Version = 4.57" & vbLf & vbLf

    Public Sub New()
        Directory.CreateDirectory(Path.Combine(Dir, "wmi"))
    End Sub

    ''' <summary>
    ''' Deletes the whole folder, including the wmi files, the .cfg, the log and the snapshot.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Dir, True)
    End Sub

    ' This machine's file: Win32_ComputerSystem with the given domain, then the given sections.
    Private Sub Machine(ByVal sections As String, Optional ByVal domain As String = "OFFICE")
        ' Each call overwrites the file, so the next Run sees only this machine state. Sections
        ' are separated by a blank line, as the section constants end.
        File.WriteAllText(Path.Combine(Dir, "wmi", "localhost.txt"), "[Win32_ComputerSystem]" & vbLf & "Name = PC1" & vbLf & "Domain = " & domain & vbLf & vbLf & sections)
    End Sub

    ' Runs the program in Dir (with the given .cfg when there is one) and returns its log.
    Private Function Run(Optional ByVal cfg As String = Nothing) As String
        ' Without cfg, any .cfg left by an earlier run stays in effect. On a first run, the
        ' program writes the default settings itself.
        If cfg IsNot Nothing Then File.WriteAllText(Path.Combine(Dir, "Configuration Keeper.cfg"), cfg)
        ' The exe path is quoted so that a base directory with spaces still reaches mono as one
        ' argument.
        Dim p As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ConfigurationKeeper.exe") & """")
        p.UseShellExecute = False
        p.WorkingDirectory = Dir
        p.EnvironmentVariables("LANG") = "en_US.UTF-8"
        ' MONO_IOMAP=all makes Mono map Windows-style path case and separators, so the program's
        ' own file names resolve on Linux.
        p.EnvironmentVariables("MONO_IOMAP") = "all"
        p.EnvironmentVariables("KEEPER_WMI") = Path.Combine(Dir, "wmi")
        p.EnvironmentVariables("HOME") = Dir
        ' WaitForExit has no timeout, so a run that never exits blocks the test.
        Process.Start(p).WaitForExit()
        ' Callers check only how the log ends ("OK" or "Mistake"), so earlier lines do not matter.
        Return File.ReadAllText(Path.Combine(Dir, "Configuration Keeper.log"))
    End Function

    ' Snapshot before, snapshot after: the Changes section of the second snapshot.
    Private Function Changes(ByVal before As String, ByVal after As String) As String
        Machine(before)
        Run()
        Machine(after)
        Run()
        Dim s As String = File.ReadAllText(Cfk)
        ' IndexOf gives -1 when the second run recorded no changes, and Substring then throws
        ' instead of returning text.
        Return s.Substring(s.IndexOf("[Changes]"))
    End Function

    <Fact>
    Public Sub FirstRun_WritesDefaultSettingsAndSnapshot_LogsOk()
        Machine(Mem512 & Zip)
        Assert.EndsWith("OK", Run().Trim)
        ' Carriage returns are removed so the check holds whether the program writes CRLF or LF.
        Assert.Contains("Directory = Auto" & vbLf & "FileName = Auto" & vbLf & "Periodicity = Auto", File.ReadAllText(Path.Combine(Dir, "Configuration Keeper.cfg")).Replace(vbCr, ""))
        Dim s As String = File.ReadAllText(Cfk)
        Assert.Contains("[ComputerSystem]", s)
        Assert.Contains("Capacity = 512", s)
        Assert.Contains("Name = 7-Zip", s)
        Assert.DoesNotContain("[Printer]", s)
        Assert.DoesNotContain("[Changes]", s)
    End Sub

    <Fact>
    Public Sub LaterRuns_AppendChanges_KeepEarlierOnes()
        Machine("")
        Run()
        Machine("", "HOME")
        Run()
        Machine(DiskD, "HOME")
        Run()
        Dim s As String = File.ReadAllText(Cfk)
        Assert.Contains("Change of the domain OFFICE --> HOME", s)
        Assert.Contains("The logic disk is found D: CD-ROM Disc", s)
        ' After three runs there is still one [Changes] header, so later runs append to the
        ' existing section rather than starting another one.
        Assert.Equal(s.IndexOf("[Changes]"), s.LastIndexOf("[Changes]"))
    End Sub

    <Fact>
    Public Sub Settings_DirectoryAndFileName_PlaceTheSnapshot()
        Directory.CreateDirectory(Path.Combine(Dir, "out"))
        Machine("")
        Run("Directory = " & Path.Combine(Dir, "out") & vbLf & "FileName = snap" & vbLf & "Periodicity = Auto")
        ' FileName is given without an extension, and the snapshot gets .cfk added.
        Assert.True(File.Exists(Path.Combine(Dir, "out", "snap.cfk")))
        Assert.False(File.Exists(Cfk))
    End Sub

    <Fact>
    Public Sub Periodicity_RunWithinThePeriod_EndsAtOnce()
        Machine("")
        Run("Directory = Auto" & vbLf & "FileName = Auto" & vbLf & "Periodicity = 7")
        Assert.True(File.Exists(Cfk))
        ' The snapshot is deleted so that a second run inside the 7-day period can only be
        ' detected by its absence. The last-run date lives under HOME, which is Dir.
        File.Delete(Cfk)
        Run()
        Assert.False(File.Exists(Cfk))
    End Sub

    <Fact>
    Public Sub SnapshotThatCannotBeWritten_LogsMistake()
        Machine("")
        ' The Directory setting names a folder that is never created, so the snapshot write must
        ' fail and the log must end with "Mistake".
        Assert.EndsWith("Mistake", Run("Directory = " & Path.Combine(Dir, "missing") & vbLf & "FileName = Auto" & vbLf & "Periodicity = Auto").Trim)
    End Sub

    <Fact>
    Public Sub Compare_ValueChanged()
        Assert.Matches("PhysicalMemory = [0-9.]+ [0-9:]+ The size of memory is changed 512 --> 1536", Changes(Mem512, Mem512 & Mem1024))
    End Sub

    <Fact>
    Public Sub Compare_ObjectFound()
        Assert.Contains("The program is installed 7-Zip version 4.57", Changes("", Zip))
    End Sub

    <Fact>
    Public Sub Compare_ObjectNotFound()
        Assert.Contains("The logic disk is not found D: CD-ROM Disc", Changes(DiskD, ""))
    End Sub

    <Fact>
    Public Sub Compare_StartupCommandAdded()
        Assert.Contains("Addition in Startup name - Skype command - skype.exe", Changes("", "[Win32_StartupCommand]" & vbLf & "Name = Skype" & vbLf & "Command = skype.exe" & vbLf & vbLf))
    End Sub

End Class
