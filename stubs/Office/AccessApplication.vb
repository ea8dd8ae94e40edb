' STAND-IN (not the vendor's code) for Access, reached through CreateObject("Access.Application")
' from frmCompression: there is no COM here, and under Mono CreateObject makes the class of the
' program whose ProgId fits. The database file is a SQLite file on this machine (see the OleDb
' stand-in), so CompactRepair really compacts it: VACUUM INTO writes a compacted copy of the
' source file to the destination path through Mono.Data.Sqlite.
Option Strict Off
Option Explicit On

Imports System.Runtime.InteropServices
Imports Mono.Data.Sqlite

Namespace OfficeStub

    <ProgId("Access.Application")> _
    Public Class AccessApplication

        ''' <summary>Writes a compacted copy of SourceFile to DestinationFile, which must not exist yet.</summary>
        Public Function CompactRepair(ByVal SourceFile As String, ByVal DestinationFile As String, Optional ByVal LogFile As Boolean = False) As Boolean
            Dim src As String = StubWorkbook.LocalPath(SourceFile)
            Dim dst As String = StubWorkbook.LocalPath(DestinationFile)
            If Not IO.File.Exists(src) Then Throw New IO.FileNotFoundException("Database not found: " & src, src)
            If IO.File.Exists(dst) Then Throw New IO.IOException("File exists: " & dst)
            Using cn As New SqliteConnection("Data Source=" & src)
                cn.Open()
                Using cmd As New SqliteCommand("VACUUM INTO ?", cn)
                    cmd.Parameters.Add(New SqliteParameter With {.Value = dst})
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            Return True
        End Function

        Public Sub Quit(Optional ByVal Option1 As Object = Nothing)
        End Sub
    End Class

End Namespace
