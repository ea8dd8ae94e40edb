' Stand-in for the Jet database engine (System.Data.OleDb is not on Linux): the Jet SQL that
' KeeperLite sends, put into SQLite's words, Jet's DDL, the schema tables of GetSchema, and
' the Jet functions that its SQL calls (CDbl, IsNumeric, and LIKE without regard to case).
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class JetSql

        Private Const Opt As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline

        ''' <summary>
        ''' Jet SQL into SQLite's: DISTINCTROW is DISTINCT; "DELETE t.* FROM" and "DELETE * FROM" are
        ''' "DELETE FROM"; "+" beside a string literal joins strings (||); "SELECT TOP n ..." is
        ''' "SELECT ... LIMIT n" at the end of its own (sub)query. String literals are kept as they are.
        ''' </summary>
        Friend Shared Function Translate(ByVal sql As String) As String
            ' Literals are set aside as \x01n\x02 so that nothing inside them is touched.
            Dim lits As New List(Of String)
            Dim s As String = Regex.Replace(sql, "'(?:[^']|'')*'", Function(m As Match)
                                                                     lits.Add(m.Value)
                                                                     Return ChrW(1) & (lits.Count - 1) & ChrW(2)
                                                                 End Function)
            s = Regex.Replace(s, "\bDISTINCTROW\b", "DISTINCT", Opt)
            s = Regex.Replace(s, "^\s*DELETE\s+.*?\bFROM\b", "DELETE FROM", Opt)
            s = Regex.Replace(s, "\s*\+\s*(?=\x01)|(?<=\x02)\s*\+\s*", " || ")
            Dim m1 As Match = Regex.Match(s, "\bSELECT\s+(?:DISTINCT\s+)?(TOP\s+(\d+)\s+)", Opt)
            While m1.Success
                ' The (sub)query ends at the bracket that closes around it, or at the end.
                Dim depth As Integer = 0, e As Integer = m1.Index
                While e < s.Length AndAlso Not (s(e) = ")"c AndAlso depth = 0)
                    If s(e) = "("c Then depth += 1
                    If s(e) = ")"c Then depth -= 1
                    e += 1
                End While
                Dim g As Group = m1.Groups(1)
                s = s.Substring(0, g.Index) & s.Substring(g.Index + g.Length, e - g.Index - g.Length).TrimEnd() & _
                    " LIMIT " & m1.Groups(2).Value & " " & s.Substring(e)
                m1 = Regex.Match(s, "\bSELECT\s+(?:DISTINCT\s+)?(TOP\s+(\d+)\s+)", Opt)
            End While
            Return Regex.Replace(s, "\x01(\d+)\x02", Function(m As Match) lits(CInt(m.Groups(1).Value)))
        End Function

        ''' <summary>
        ''' Runs the Jet DDL that SQLite has not: CREATE TABLE with no columns, ADD COLUMN and ALTER
        ''' COLUMN with Jet's types, CREATE INDEX (Jet index names belong to their table) and
        ''' CREATE INDEX ... WITH PRIMARY. False for any other statement.
        ''' </summary>
        Friend Shared Function RunDdl(ByVal cn As OleDbConnection, ByVal sql As String) As Boolean
            Dim m As Match
            m = Regex.Match(sql, "^\s*CREATE\s+TABLE\s+(\S+)\s*$", Opt)
            If m.Success Then
                ' SQLite wants one column at least: a stand-in column goes with the first real one.
                Exec(cn, "CREATE TABLE " & m.Groups(1).Value & " (" & Placeholder & " INTEGER)")
                Return True
            End If
            m = Regex.Match(sql, "^\s*ALTER\s+TABLE\s+(\S+)\s+ADD\s+COLUMN\s+(\S+)\s+(.+?)\s*$", Opt)
            If m.Success Then
                Exec(cn, "ALTER TABLE " & m.Groups(1).Value & " ADD COLUMN " & m.Groups(2).Value & " " & SqliteType(m.Groups(3).Value))
                If Columns(cn, Bare(m.Groups(1).Value)).ContainsKey(Placeholder) Then
                    Exec(cn, "ALTER TABLE " & m.Groups(1).Value & " DROP COLUMN " & Placeholder)
                End If
                Return True
            End If
            m = Regex.Match(sql, "^\s*ALTER\s+TABLE\s+(\S+)\s+ALTER\s+COLUMN\s+(\S+)\s+(.+?)\s*$", Opt)
            If m.Success Then
                Rebuild(cn, Bare(m.Groups(1).Value), Bare(m.Groups(2).Value), SqliteType(m.Groups(3).Value), "")
                Return True
            End If
            m = Regex.Match(sql, "^\s*CREATE\s+INDEX\s+(\S+)\s+ON\s+(\S+)\s*\(([^)]*)\)\s*(WITH\s+PRIMARY)?\s*$", Opt)
            If m.Success Then
                If m.Groups(4).Success Then
                    ' SQLite takes a primary key only when a table is made: the table is made again.
                    Rebuild(cn, Bare(m.Groups(2).Value), "", "", m.Groups(3).Value)
                Else
                    Exec(cn, "CREATE INDEX [" & Bare(m.Groups(2).Value) & "." & Bare(m.Groups(1).Value) & "] ON " & m.Groups(2).Value & " (" & m.Groups(3).Value & ")")
                End If
                Return True
            End If
            Return False
        End Function

        Private Const Placeholder As String = "jet_no_columns"

        ''' <summary>Jet's column types as SQLite declares them (Mono.Data.Sqlite reads them back in kind).</summary>
        Private Shared Function SqliteType(ByVal jetType As String) As String
            Dim m As Match = Regex.Match(jetType, "^Text\s*(?:\(\s*(\d+)\s*\))?$", Opt)
            If m.Success Then Return "VARCHAR(" & If(m.Groups(1).Success, m.Groups(1).Value, "255") & ")"
            Select Case jetType.Trim().ToUpperInvariant()
                Case "BYTE" : Return "TINYINT"
                Case "DOUBLE" : Return "DOUBLE"
                Case "DATETIME" : Return "DATETIME"
                Case "BIT" : Return "BIT"
                Case "COUNTER" : Return "COUNTER"
                Case "IMAGE" : Return "IMAGE"
            End Select
            Return jetType
        End Function

        ''' <summary>The OLE DB type code and length of a declared SQLite type, as Jet's schema gives them.</summary>
        Private Shared Function OleDbCode(ByVal declared As String, ByRef length As Object) As Integer
            Dim m As Match = Regex.Match(declared, "^(\w+)\s*(?:\(\s*(\d+)\s*\))?", Opt)
            length = DBNull.Value
            Select Case m.Groups(1).Value.ToUpperInvariant()
                Case "VARCHAR", "TEXT"
                    length = CLng(If(m.Groups(2).Success, m.Groups(2).Value, "255"))
                    Return 130
                Case "TINYINT" : Return 17
                Case "DOUBLE" : Return 5
                Case "DATETIME" : Return 7
                Case "BIT" : Return 11
                Case "COUNTER", "INTEGER" : Return 3
                Case "IMAGE" : Return 128
            End Select
            Return 0
        End Function

        ''' <summary>Makes table t again with column col of type typ, or with primary key pk.</summary>
        Private Shared Sub Rebuild(ByVal cn As OleDbConnection, ByVal t As String, ByVal col As String, ByVal typ As String, ByVal pk As String)
            Dim cols As Dictionary(Of String, String) = Columns(cn, t)
            Dim defs As New List(Of String), names As New List(Of String), keys As New List(Of String)
            For Each kv As KeyValuePair(Of String, String) In cols
                Dim n As String = kv.Key
                defs.Add("[" & n & "] " & If(String.Compare(n, col, True) = 0, typ, kv.Value))
                names.Add("[" & n & "]")
            Next
            Using c As New SqliteCommand("SELECT name FROM pragma_table_info(?) WHERE pk > 0 ORDER BY pk", cn.Inner)
                c.Parameters.Add(New SqliteParameter() With {.Value = t})
                Using r As SqliteDataReader = c.ExecuteReader()
                    While r.Read()
                        keys.Add("[" & r.GetString(0) & "]")
                    End While
                End Using
            End Using
            If pk <> "" Then keys = New List(Of String)(New String() {pk})
            ' A Counter key is numbered by SQLite itself, as Jet numbers it.
            Dim auto As Integer = If(keys.Count = 1, names.IndexOf("[" & Bare(keys(0)) & "]"), -1)
            If auto >= 0 AndAlso (defs(auto).EndsWith(" COUNTER") OrElse defs(auto).EndsWith(" INTEGER")) Then
                defs(auto) = names(auto) & " INTEGER PRIMARY KEY AUTOINCREMENT"
            ElseIf keys.Count > 0 Then
                defs.Add("PRIMARY KEY (" & String.Join(", ", keys) & ")")
            End If
            Dim indexes As New List(Of String)
            Using c As New SqliteCommand("SELECT sql FROM sqlite_master WHERE type = 'index' AND tbl_name = ? AND sql IS NOT NULL", cn.Inner)
                c.Parameters.Add(New SqliteParameter() With {.Value = t})
                Using r As SqliteDataReader = c.ExecuteReader()
                    While r.Read()
                        indexes.Add(r.GetString(0))
                    End While
                End Using
            End Using
            Dim sql As String = "PRAGMA legacy_alter_table = ON; BEGIN; " & _
                "CREATE TABLE [jet_new] (" & String.Join(", ", defs) & "); " & _
                "INSERT INTO [jet_new] SELECT " & String.Join(", ", names) & " FROM [" & t & "]; " & _
                "DROP TABLE [" & t & "]; ALTER TABLE [jet_new] RENAME TO [" & t & "]; "
            For Each ix As String In indexes
                sql &= ix & "; "
            Next
            Exec(cn, sql & "COMMIT;")
        End Sub

        ''' <summary>The columns of table t in order, with their declared types.</summary>
        Private Shared Function Columns(ByVal cn As OleDbConnection, ByVal t As String) As Dictionary(Of String, String)
            Dim d As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
            Using c As New SqliteCommand("SELECT cid, name, type FROM pragma_table_info(?) ORDER BY cid", cn.Inner)
                c.Parameters.Add(New SqliteParameter() With {.Value = t})
                Using r As SqliteDataReader = c.ExecuteReader()
                    While r.Read()
                        d.Add(r.GetString(1), r.GetString(2))
                    End While
                End Using
            End Using
            Return d
        End Function

        Private Shared Function Bare(ByVal name As String) As String
            Return name.Trim().TrimStart("["c).TrimEnd("]"c)
        End Function

        Private Shared Sub Exec(ByVal cn As OleDbConnection, ByVal sql As String)
            Using c As New SqliteCommand(sql, cn.Inner)
                c.ExecuteNonQuery()
            End Using
        End Sub

        ''' <summary>
        ''' GetSchema: "Columns" (TABLE_NAME, COLUMN_NAME, ORDINAL_POSITION, DATA_TYPE as the OLE DB code,
        ''' CHARACTER_MAXIMUM_LENGTH for text), "Views" (TABLE_NAME, VIEW_DEFINITION) and "Indexes"
        ''' (TABLE_NAME, INDEX_NAME, COLUMN_NAME, PRIMARY_KEY; the primary key is "PrimaryKey").
        ''' </summary>
        Friend Shared Function Schema(ByVal cn As OleDbConnection, ByVal name As String) As DataTable
            Dim dt As New DataTable(name)
            Dim sql As String
            Select Case name.ToUpperInvariant()
                Case "COLUMNS"
                    dt.Columns.Add("TABLE_NAME", GetType(String))
                    dt.Columns.Add("COLUMN_NAME", GetType(String))
                    dt.Columns.Add("ORDINAL_POSITION", GetType(Long))
                    dt.Columns.Add("DATA_TYPE", GetType(Integer))
                    dt.Columns.Add("CHARACTER_MAXIMUM_LENGTH", GetType(Long))
                    sql = "SELECT m.name, p.name, p.cid + 1, p.type FROM sqlite_master m, pragma_table_info(m.name) p " & _
                          "WHERE m.type = 'table' AND substr(m.name, 1, 7) <> 'sqlite_' ORDER BY m.name, p.cid"
                Case "VIEWS"
                    dt.Columns.Add("TABLE_NAME", GetType(String))
                    dt.Columns.Add("VIEW_DEFINITION", GetType(String))
                    sql = "SELECT name, sql FROM sqlite_master WHERE type = 'view' ORDER BY name"
                Case "INDEXES"
                    dt.Columns.Add("TABLE_NAME", GetType(String))
                    dt.Columns.Add("INDEX_NAME", GetType(String))
                    dt.Columns.Add("PRIMARY_KEY", GetType(Boolean))
                    dt.Columns.Add("UNIQUE", GetType(Boolean))
                    dt.Columns.Add("COLUMN_NAME", GetType(String))
                    sql = "SELECT m.name, i.name, i.origin = 'pk', i.""unique"", c.name FROM sqlite_master m, pragma_index_list(m.name) i, pragma_index_info(i.name) c " & _
                          "WHERE m.type = 'table' ORDER BY m.name, i.name, c.seqno"
                Case Else
                    Throw New ArgumentException("The requested collection (" & name & ") is not defined.")
            End Select
            Using c As New SqliteCommand(sql, cn.Inner)
                Using r As SqliteDataReader = c.ExecuteReader()
                    While r.Read()
                        Dim v(r.FieldCount - 1) As Object
                        r.GetValues(v)
                        Select Case name.ToUpperInvariant()
                            Case "COLUMNS"
                                Dim len As Object = Nothing
                                v(3) = OleDbCode(r.GetString(3), len)
                                ReDim Preserve v(4)
                                v(4) = len
                            Case "VIEWS"
                                v(1) = Regex.Replace(r.GetString(1), "^\s*CREATE\s+VIEW\s+\S+\s+AS\s+", "", Opt)
                            Case "INDEXES"
                                Dim ix As String = r.GetString(1)
                                If Convert.ToInt64(v(2)) <> 0 Then
                                    ix = "PrimaryKey"
                                ElseIf ix.StartsWith(r.GetString(0) & ".", StringComparison.OrdinalIgnoreCase) Then
                                    ix = ix.Substring(r.GetString(0).Length + 1)
                                End If
                                v(1) = ix
                                v(2) = Convert.ToInt64(v(2)) <> 0
                                v(3) = Convert.ToInt64(v(3)) <> 0
                        End Select
                        dt.Rows.Add(v)
                    End While
                End Using
            End Using
            Return dt
        End Function

        Friend Shared Function Wrap(ByVal ex As SqliteException) As OleDbException
            ' Jet gives E_FAIL for a duplicate key (the code then takes a new key and tries again),
            ' and DB_E_ERRORSINCOMMAND for the other errors of a command.
            Return New OleDbException(ex.Message, If(CInt(ex.ErrorCode) = 19, -2147467259, -2147217900), ex)
        End Function
    End Class

    <SqliteFunction(Name:="CDbl", Arguments:=1, FuncType:=FunctionType.Scalar)> _
    Friend Class JetCDbl
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If args(0) Is Nothing OrElse args(0) Is DBNull.Value Then Return DBNull.Value
            Return CDbl(args(0))
        End Function
    End Class

    <SqliteFunction(Name:="IsNumeric", Arguments:=1, FuncType:=FunctionType.Scalar)> _
    Friend Class JetIsNumeric
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            ' Jet's True is -1.
            Return If(IsNumeric(args(0)), -1L, 0L)
        End Function
    End Class

    ''' <summary>Jet's LIKE with the ANSI wildcards % and _ that OLE DB uses, in any case of letters.</summary>
    <SqliteFunction(Name:="like", Arguments:=2, FuncType:=FunctionType.Scalar)> _
    Friend Class JetLike
        Inherits SqliteFunction
        Public Overrides Function Invoke(ByVal args() As Object) As Object
            If args(0) Is DBNull.Value OrElse args(1) Is DBNull.Value Then Return DBNull.Value
            Dim pattern As String = "^" & Regex.Escape(CStr(args(0))).Replace("%", ".*").Replace("_", ".") & "$"
            Return If(Regex.IsMatch(CStr(args(1)), pattern, RegexOptions.IgnoreCase Or RegexOptions.Singleline), 1L, 0L)
        End Function
    End Class

End Namespace
