' Stand-in for the Jet database engine (System.Data.OleDb is not on Linux): OleDbConnection.
' The .mdb file is a SQLite file, opened through Mono.Data.Sqlite; "Data Source=" of the Jet
' connection string (Provider=Microsoft.Jet.OLEDB.4.0;Data Source=<path>;) is its path.
' Only the members that KeeperLite calls: New, ConnectionString, State, Open, Close, GetSchema.
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Inherits DbConnection

        Private m_ConnectionString As String = ""
        Friend Inner As SqliteConnection

        Shared Sub New()
            ' Jet functions that the code's SQL calls, and Jet's LIKE without regard to case.
            SqliteFunction.RegisterFunction(GetType(JetCDbl))
            SqliteFunction.RegisterFunction(GetType(JetIsNumeric))
            SqliteFunction.RegisterFunction(GetType(JetLike))
        End Sub

        Public Sub New()
        End Sub

        Public Sub New(ByVal connectionString As String)
            m_ConnectionString = connectionString
        End Sub

        Public Overrides Property ConnectionString() As String
            Get
                Return m_ConnectionString
            End Get
            Set(ByVal value As String)
                m_ConnectionString = value
            End Set
        End Property

        ''' <summary>The path after "Data Source=", with backslashes turned into this system's separator.</summary>
        Public Overrides ReadOnly Property DataSource() As String
            Get
                Dim m As Match = Regex.Match(m_ConnectionString, "Data Source\s*=\s*([^;]*)", RegexOptions.IgnoreCase)
                Return m.Groups(1).Value.Trim().Replace("\"c, IO.Path.DirectorySeparatorChar)
            End Get
        End Property

        Public Overrides ReadOnly Property Database() As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion() As String
            Get
                Return "04.00.0000"
            End Get
        End Property

        Public Overrides ReadOnly Property State() As ConnectionState
            Get
                If Inner Is Nothing Then Return ConnectionState.Closed
                Return Inner.State
            End Get
        End Property

        Public Overrides Sub Open()
            If State = ConnectionState.Open Then Throw New InvalidOperationException("The connection is already open.")
            Inner = New SqliteConnection("Data Source=" & DataSource)
            Try
                Inner.Open()
            Catch ex As SqliteException
                Inner = Nothing
                Throw JetSql.Wrap(ex)
            End Try
        End Sub

        Public Overrides Sub Close()
            If Inner IsNot Nothing Then
                Inner.Close()
                Inner.Dispose()
                Inner = Nothing
            End If
        End Sub

        Public Overrides Sub ChangeDatabase(ByVal databaseName As String)
            Throw New NotSupportedException()
        End Sub

        Protected Overrides Function BeginDbTransaction(ByVal isolationLevel As IsolationLevel) As DbTransaction
            Throw New NotSupportedException()
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return New OleDbCommand("", Me)
        End Function

        ''' <summary>"Columns", "Views" and "Indexes" with Jet's column names and OLE DB type codes.</summary>
        Public Overrides Function GetSchema(ByVal collectionName As String) As DataTable
            Return JetSql.Schema(Me, collectionName)
        End Function

        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
