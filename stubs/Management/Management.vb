' Stand-in for WMI (System.Management), written for Configuration Keeper and Keeper Lite.
' There is no WMI here: each computer is a text file "<computer>.txt" (the name matched without
' regard to case) in the folder named by the environment variable KEEPER_WMI, else in the folder
' "wmi" beside the running program (the build copies stubs/wmi there). "." and "localhost" mean
' this machine: the file named after Environment.MachineName, else "localhost.txt".
' The file has the shape of a .cfk: a line "[Win32_Class]" opens an instance of that class, lines
' "Property = Value" give its properties, and a blank line opens the next instance of the same
' class. A property written "Name() = a, b" is an array of strings (as IPAddress); every other
' value is a string.
' A property that the file does not give is null. A class with no instances gives an empty
' collection; a computer with no file throws the COMException of an unreachable machine.
' Only the members that the programs call are here.

Imports System.Collections
Imports System.Collections.Generic
Imports System.IO

Namespace System.Management

    Public Class ManagementClass
        Private m_Computer As String = "."
        Private m_Class As String

        ' The programs give "\\<computer>\Root\Cimv2:<class>".
        Public Sub New(ByVal path As String)
            If path.StartsWith("\\") Then m_Computer = path.Substring(2).Split("\"c)(0)
            m_Class = path.Substring(path.LastIndexOf(":") + 1)
        End Sub

        Public Function GetInstances() As ManagementObjectCollection
            Dim file As String = MachineFile(m_Computer)
            If file Is Nothing Then
                Throw New Runtime.InteropServices.COMException("The RPC server is unavailable. (Exception from HRESULT: 0x800706BA)", &H800706BA)
            End If
            Dim list As New List(Of ManagementObject)
            Dim cur As Dictionary(Of String, Object) = Nothing
            Dim mine As Boolean = False
            For Each line As String In IO.File.ReadAllLines(file)
                Dim s As String = line.Trim
                If s.StartsWith("[") And s.EndsWith("]") Then
                    mine = String.Equals(s.Substring(1, s.Length - 2).Trim, m_Class, StringComparison.OrdinalIgnoreCase)
                    cur = Nothing
                ElseIf s = "" Then
                    cur = Nothing
                ElseIf mine And s.IndexOf("=") > 0 Then
                    If cur Is Nothing Then
                        cur = New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
                        list.Add(New ManagementObject(cur))
                    End If
                    Dim n As String = s.Substring(0, s.IndexOf("=")).Trim
                    Dim v As String = s.Substring(s.IndexOf("=") + 1).Trim
                    If n.EndsWith("()") Then
                        Dim a() As String = v.Split(","c)
                        For i As Integer = 0 To a.Length - 1
                            a(i) = a(i).Trim
                        Next
                        If v = "" Then a = New String() {}
                        cur(n.Substring(0, n.Length - 2).Trim) = a
                    Else
                        cur(n) = v
                    End If
                End If
            Next
            Return New ManagementObjectCollection(list)
        End Function

        ' Nothing when the computer has no file.
        Private Shared Function MachineFile(ByVal computer As String) As String
            Dim dir As String = Environment.GetEnvironmentVariable("KEEPER_WMI")
            If dir = "" Then dir = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "wmi")
            If Not Directory.Exists(dir) Then Return Nothing
            Dim names() As String = New String() {computer}
            If computer = "." Or computer.ToLower = "localhost" Then names = New String() {Environment.MachineName, "localhost"}
            For Each n As String In names
                For Each f As String In Directory.GetFiles(dir, "*.txt")
                    If String.Equals(Path.GetFileNameWithoutExtension(f), n, StringComparison.OrdinalIgnoreCase) Then Return f
                Next
            Next
            Return Nothing
        End Function
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable

        Private m_List As List(Of ManagementObject)

        Friend Sub New(ByVal list As List(Of ManagementObject))
            m_List = list
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_List.GetEnumerator()
        End Function
    End Class

    Public Class ManagementObject
        Private m_Properties As PropertyDataCollection

        Friend Sub New(ByVal values As Dictionary(Of String, Object))
            m_Properties = New PropertyDataCollection(values)
        End Sub

        Public ReadOnly Property Properties() As PropertyDataCollection
            Get
                Return m_Properties
            End Get
        End Property
    End Class

    Public Class PropertyDataCollection
        Private m_Values As Dictionary(Of String, Object)

        Friend Sub New(ByVal values As Dictionary(Of String, Object))
            m_Values = values
        End Sub

        ' Property names are matched without regard to case, as WMI does.
        Default Public ReadOnly Property Item(ByVal propertyName As String) As PropertyData
            Get
                Dim v As Object = Nothing
                m_Values.TryGetValue(propertyName, v)
                Return New PropertyData(v)
            End Get
        End Property
    End Class

    Public Class PropertyData
        Private m_Value As Object

        Friend Sub New(ByVal value As Object)
            m_Value = value
        End Sub

        Public ReadOnly Property Value() As Object
            Get
                Return m_Value
            End Get
        End Property
    End Class

End Namespace
