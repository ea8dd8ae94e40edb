' Stand-in for the Jet database engine (System.Data.OleDb is not on Linux): OleDbCommand.
' Each run translates the Jet SQL (JetSql.Translate) and hands it on to a SQLite command with
' the "?" parameters given by position; Jet DDL goes through JetSql.RunDdl. Errors come back as
' OleDbException.
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public Class OleDbCommand
        Inherits DbCommand

        Private m_CommandText As String = ""
        Private m_Connection As OleDbConnection
        Private ReadOnly m_Parameters As New OleDbParameterCollection()

        Public Sub New()
        End Sub

        Public Sub New(ByVal cmdText As String)
            m_CommandText = cmdText
        End Sub

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            m_CommandText = cmdText
            m_Connection = connection
        End Sub

        Public Overrides Property CommandText() As String
            Get
                Return m_CommandText
            End Get
            Set(ByVal value As String)
                m_CommandText = value
            End Set
        End Property

        Public Shadows Property Connection() As OleDbConnection
            Get
                Return m_Connection
            End Get
            Set(ByVal value As OleDbConnection)
                m_Connection = value
            End Set
        End Property

        Protected Overrides Property DbConnection() As DbConnection
            Get
                Return m_Connection
            End Get
            Set(ByVal value As DbConnection)
                m_Connection = CType(value, OleDbConnection)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters() As OleDbParameterCollection
            Get
                Return m_Parameters
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection() As DbParameterCollection
            Get
                Return m_Parameters
            End Get
        End Property

        ''' <summary>
        ''' The transaction is never kept here: the getter gives Nothing and the setter drops its
        ''' value, unlike OleDb's OleDbCommand, which stores and returns the transaction it is
        ''' given.
        ''' </summary>
        Protected Overrides Property DbTransaction() As DbTransaction
            Get
                Return Nothing
            End Get
            Set(ByVal value As DbTransaction)
            End Set
        End Property

        ''' <summary>
        ''' The timeout is neither checked nor passed to the SQLite command here; OleDb's
        ''' OleDbCommand rejects a negative value with an ArgumentException.
        ''' </summary>
        Public Overrides Property CommandTimeout() As Integer = 30
        ''' <summary>
        ''' CommandType is stored but never read, so StoredProcedure or TableDirect text still runs
        ''' as plain SQL here, unlike OleDb.
        ''' </summary>
        Public Overrides Property CommandType() As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible() As Boolean
        Public Overrides Property UpdatedRowSource() As UpdateRowSource = UpdateRowSource.None

        ''' <summary>
        ''' Prepare does nothing in this stub, whereas OleDb's OleDbCommand prepares the command on
        ''' the provider.
        ''' </summary>
        Public Overrides Sub Prepare()
        End Sub

        ''' <summary>
        ''' Cancel does nothing here; OleDb's OleDbCommand tries to cancel a running command.
        ''' </summary>
        Public Overrides Sub Cancel()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New OleDbParameter()
        End Function

        ''' <summary>The SQLite command for this text and these parameters, by position.</summary>
        Private Function ToSqlite() As SqliteCommand
            If m_Connection Is Nothing OrElse m_Connection.State <> ConnectionState.Open Then
                ' The message always names ExecuteReader, even when ExecuteNonQuery or
                ' ExecuteScalar called, unlike OleDb, which names the calling method.
                Throw New InvalidOperationException("ExecuteReader requires an open and available Connection.")
            End If
            Dim c As New SqliteCommand(JetSql.Translate(m_CommandText), m_Connection.Inner)
            For Each p As OleDbParameter In m_Parameters
                c.Parameters.Add(New SqliteParameter() With {.Value = p.JetValue()})
            Next
            Return c
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Try
                Dim n As Integer
                If JetSql.RunDdl(m_Connection, m_CommandText) Then Return 0
                Using c As SqliteCommand = ToSqlite()
                    n = c.ExecuteNonQuery()
                End Using
                Return n
            Catch ex As SqliteException
                Throw JetSql.Wrap(ex)
            End Try
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Try
                Using c As SqliteCommand = ToSqlite()
                    Return c.ExecuteScalar()
                End Using
            Catch ex As SqliteException
                Throw JetSql.Wrap(ex)
            End Try
        End Function

        Public Shadows Function ExecuteReader() As OleDbDataReader
            Return ExecuteReader(CommandBehavior.Default)
        End Function

        Public Shadows Function ExecuteReader(ByVal behavior As CommandBehavior) As OleDbDataReader
            Try
                Dim c As SqliteCommand = ToSqlite()
                ' Jet prepares a schema-only command without values: unbound ? take Null.
                If (behavior And CommandBehavior.SchemaOnly) <> 0 Then
                    For i As Integer = c.Parameters.Count To c.CommandText.Split("?"c).Length - 2
                        c.Parameters.Add(New SqliteParameter() With {.Value = DBNull.Value})
                    Next
                End If
                Return New OleDbDataReader(c.ExecuteReader(behavior))
            Catch ex As SqliteException
                Throw JetSql.Wrap(ex)
            End Try
        End Function

        Protected Overrides Function ExecuteDbDataReader(ByVal behavior As CommandBehavior) As DbDataReader
            Return ExecuteReader(behavior)
        End Function
    End Class

    ''' <summary>The OLE DB types that the code names.</summary>
    Public Enum OleDbType
        [Double] = 5
        DBDate = 133
        VarChar = 200
        VarWChar = 202
    End Enum

    Public Class OleDbParameter
        Inherits DbParameter

        Private m_Type As OleDbType = OleDbType.VarWChar

        Public Sub New()
        End Sub

        Public Sub New(ByVal name As String, ByVal dataType As OleDbType)
            ParameterName = name
            m_Type = dataType
        End Sub

        ''' <summary>
        ''' The type stays VarWChar whatever the value is; OleDb's OleDbParameter infers OleDbType
        ''' from the value.
        ''' </summary>
        Public Sub New(ByVal name As String, ByVal value As Object)
            ParameterName = name
            Me.Value = value
        End Sub

        Public Property OleDbType() As OleDbType
            Get
                Return m_Type
            End Get
            Set(ByVal value As OleDbType)
                m_Type = value
            End Set
        End Property

        ''' <summary>
        ''' DbType and OleDbType are separate here, so setting one leaves the other unchanged,
        ''' unlike OleDb, where each setter also updates the other.
        ''' </summary>
        Public Overrides Property DbType() As DbType = DbType.Object
        Public Overrides Property Direction() As ParameterDirection = ParameterDirection.Input
        Public Overrides Property IsNullable() As Boolean
        Public Overrides Property ParameterName() As String = ""
        Public Overrides Property Size() As Integer
        Public Overrides Property SourceColumn() As String = ""
        Public Overrides Property SourceColumnNullMapping() As Boolean
        Public Overrides Property SourceVersion() As DataRowVersion = DataRowVersion.Current
        Public Overrides Property Value() As Object

        Public Overrides Sub ResetDbType()
            DbType = DbType.Object
        End Sub

        ''' <summary>
        ''' The value as Jet takes it: a parameter declared DBDate holds the date alone (a string is
        ''' read as a date), one declared Double a number; Nothing is Null.
        ''' </summary>
        Friend Function JetValue() As Object
            If Value Is Nothing OrElse Value Is DBNull.Value Then Return DBNull.Value
            Select Case m_Type
                Case OleDbType.DBDate
                    Return CDate(Value).Date
                Case OleDbType.Double
                    Return CDbl(Value)
            End Select
            Return Value
        End Function
    End Class

    Public Class OleDbParameterCollection
        Inherits DbParameterCollection

        Private ReadOnly m_List As New List(Of OleDbParameter)

        Public Overloads Function Add(ByVal parameterName As String, ByVal oleDbType As OleDbType) As OleDbParameter
            Dim p As New OleDbParameter(parameterName, oleDbType)
            m_List.Add(p)
            Return p
        End Function

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As OleDbParameter
            Dim p As New OleDbParameter(parameterName, value)
            m_List.Add(p)
            Return p
        End Function

        Default Public Shadows Property Item(ByVal index As Integer) As OleDbParameter
            Get
                Return m_List(index)
            End Get
            Set(ByVal value As OleDbParameter)
                m_List(index) = value
            End Set
        End Property

        Default Public Shadows Property Item(ByVal parameterName As String) As OleDbParameter
            Get
                Return m_List(IndexOfName(parameterName))
            End Get
            Set(ByVal value As OleDbParameter)
                m_List(IndexOfName(parameterName)) = value
            End Set
        End Property

        Private Function IndexOfName(ByVal parameterName As String) As Integer
            Dim i As Integer = IndexOf(parameterName)
            If i < 0 Then Throw New IndexOutOfRangeException("An OleDbParameter with ParameterName '" & parameterName & "' is not contained by this OleDbParameterCollection.")
            Return i
        End Function

        Public Overrides Function Add(ByVal value As Object) As Integer
            ' Nothing is accepted and stored here; OleDb's collection throws ArgumentNullException
            ' for a null parameter.
            m_List.Add(CType(value, OleDbParameter))
            Return m_List.Count - 1
        End Function

        Public Overrides Sub AddRange(ByVal values As Array)
            For Each v As Object In values
                Add(v)
            Next
        End Sub

        Public Overrides Sub Clear()
            m_List.Clear()
        End Sub

        Public Overrides Function Contains(ByVal value As Object) As Boolean
            Return m_List.Contains(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function Contains(ByVal value As String) As Boolean
            Return IndexOf(value) >= 0
        End Function

        Public Overrides Sub CopyTo(ByVal array As Array, ByVal index As Integer)
            CType(m_List, ICollection).CopyTo(array, index)
        End Sub

        Public Overrides ReadOnly Property Count() As Integer
            Get
                Return m_List.Count
            End Get
        End Property

        Public Overrides Function GetEnumerator() As IEnumerator
            Return m_List.GetEnumerator()
        End Function

        Public Overrides Function IndexOf(ByVal value As Object) As Integer
            Return m_List.IndexOf(TryCast(value, OleDbParameter))
        End Function

        Public Overrides Function IndexOf(ByVal parameterName As String) As Integer
            Return m_List.FindIndex(Function(p) String.Compare(p.ParameterName, parameterName, True) = 0)
        End Function

        Public Overrides Sub Insert(ByVal index As Integer, ByVal value As Object)
            m_List.Insert(index, CType(value, OleDbParameter))
        End Sub

        Public Overrides Sub Remove(ByVal value As Object)
            m_List.Remove(CType(value, OleDbParameter))
        End Sub

        Public Overrides Sub RemoveAt(ByVal index As Integer)
            m_List.RemoveAt(index)
        End Sub

        Public Overrides Sub RemoveAt(ByVal parameterName As String)
            m_List.RemoveAt(IndexOfName(parameterName))
        End Sub

        Public Overrides ReadOnly Property SyncRoot() As Object
            Get
                Return m_List
            End Get
        End Property

        Protected Overrides Function GetParameter(ByVal index As Integer) As DbParameter
            Return m_List(index)
        End Function

        Protected Overrides Function GetParameter(ByVal parameterName As String) As DbParameter
            Return m_List(IndexOfName(parameterName))
        End Function

        Protected Overrides Sub SetParameter(ByVal index As Integer, ByVal value As DbParameter)
            m_List(index) = CType(value, OleDbParameter)
        End Sub

        Protected Overrides Sub SetParameter(ByVal parameterName As String, ByVal value As DbParameter)
            m_List(IndexOfName(parameterName)) = CType(value, OleDbParameter)
        End Sub
    End Class

End Namespace
