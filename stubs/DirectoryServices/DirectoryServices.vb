' Stand-in for the WinNT: network directory (System.DirectoryServices), written for Keeper Lite.
' There is no network directory here: the computers are the machine files of the WMI stand-in
' (stubs/Management: "<computer>.txt" in KEEPER_WMI, else in "wmi" beside the program). "WinNT:"
' lists the domains (SchemaClassName "Domain") named by the "Domain" property of the files'
' [Win32_ComputerSystem] sections; "WinNT://<domain>" lists the computers of that domain
' (SchemaClassName "Computer"), each named after its file. A file without a Domain is not listed.
' Only the members that the program calls are here.

Imports System.Collections
Imports System.Collections.Generic
Imports System.IO
Imports System.Management

Namespace System.DirectoryServices

    Public Class DirectoryEntry
        Private m_Path As String = ""
        Private m_Name As String = ""
        Private m_Schema As String = ""

        Public Sub New()
        End Sub

        Private Sub New(ByVal path As String, ByVal name As String, ByVal schema As String)
            m_Path = path
            m_Name = name
            m_Schema = schema
        End Sub

        Public Property Path() As String
            Get
                Return m_Path
            End Get
            Set(ByVal value As String)
                m_Path = value
            End Set
        End Property

        Public ReadOnly Property Name() As String
            Get
                Return m_Name
            End Get
        End Property

        Public ReadOnly Property SchemaClassName() As String
            Get
                Return m_Schema
            End Get
        End Property

        Public ReadOnly Property Children() As DirectoryEntries
            Get
                Dim list As New List(Of DirectoryEntry)
                If m_Schema = "Computer" Then Return New DirectoryEntries(list)
                ' Domain of each computer, computers sorted by name.
                Dim dom As New SortedDictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
                Dim dir As String = Environment.GetEnvironmentVariable("KEEPER_WMI")
                If dir = "" Then dir = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "wmi")
                If Directory.Exists(dir) Then
                    For Each f As String In Directory.GetFiles(dir, "*.txt")
                        Dim comp As String = IO.Path.GetFileNameWithoutExtension(f)
                        For Each mo As ManagementObject In New ManagementClass("\\" & comp & "\Root\Cimv2:Win32_ComputerSystem").GetInstances()
                            If mo.Properties("Domain").Value IsNot Nothing Then dom(comp) = mo.Properties("Domain").Value.ToString
                        Next
                    Next
                End If
                Dim root As Boolean = m_Path.TrimEnd("/"c).ToUpper = "WINNT:"
                Dim here As String = m_Path.Substring(m_Path.LastIndexOf("/") + 1)
                Dim seen As New List(Of String)
                For Each c As KeyValuePair(Of String, String) In dom
                    If root And Not seen.Contains(c.Value.ToUpper) Then
                        seen.Add(c.Value.ToUpper)
                        list.Add(New DirectoryEntry("WinNT://" & c.Value, c.Value, "Domain"))
                    ElseIf Not root And String.Equals(c.Value, here, StringComparison.OrdinalIgnoreCase) Then
                        list.Add(New DirectoryEntry("WinNT://" & c.Value & "/" & c.Key, c.Key, "Computer"))
                    End If
                Next
                Return New DirectoryEntries(list)
            End Get
        End Property
    End Class

    Public Class DirectoryEntries
        Implements IEnumerable

        Private m_List As List(Of DirectoryEntry)

        Friend Sub New(ByVal list As List(Of DirectoryEntry))
            m_List = list
        End Sub

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return m_List.GetEnumerator()
        End Function
    End Class

End Namespace
