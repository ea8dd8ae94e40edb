Imports System.Data.Common
Imports KeeperLite

' The Jet stand-in (stubs/OleDb) as KeeperLite uses it: the SQL goes through the program's own
' tblCommand/tblCommand1/update_table on S_Con, a SQLite file in a temp folder. The stand-in's
' types are reached through KeeperLite's assembly, because System.Data names the same types.
<Collection("Module_Main")>
Public Class JetTests
    Implements IDisposable

    Private ReadOnly Db As String = Path.Combine(Path.GetTempPath(), "jet" & Guid.NewGuid.ToString("N") & ".mdb")

    Public Sub New()
        TypeOfVersion = "0"
        S_Con = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Db & ";"
        ' The table as frmTest makes it from database.xml.
        For Each q As String In {"CREATE TABLE tblT", "ALTER TABLE tblT ADD COLUMN fldKod Text (50)",
                                 "ALTER TABLE tblT ADD COLUMN fldName Text (50)", "ALTER TABLE tblT ADD COLUMN fldDate DateTime",
                                 "ALTER TABLE tblT ADD COLUMN fldOk Bit", "CREATE INDEX PrimaryKey ON tblT (fldKod) WITH PRIMARY "}
            tblCommand(q)
        Next
        Add("k1", "Ремонт", New Date(2024, 1, 5, 13, 30, 0))
        Add("k2", "Замена", New Date(2024, 2, 1))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        File.Delete(Db)
    End Sub

    Private Shared Function Jet(ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return Activator.CreateInstance(GetType(Module_Main).Assembly.GetType("System.Data.OleDb." & name), args)
    End Function

    ' An adapter with its command builder on S_Con, filled with the rows of sql ("?" takes the values).
    Private Function Adapter(ByVal ds As DataSet, ByVal sql As String, ByVal ParamArray values() As Object) As DbDataAdapter
        Dim da As DbDataAdapter = Jet("OleDbDataAdapter", sql, S_Con)
        Dim sc As Object = da.SelectCommand
        For Each v As Object In values
            sc.Parameters.AddWithValue("?", v)
        Next
        Jet("OleDbCommandBuilder", da)
        da.FillSchema(ds, SchemaType.Source, "tblT")
        da.Fill(ds, "tblT")
        Return da
    End Function

    Private Sub Add(ByVal kod As String, ByVal name As String, ByVal d As Date)
        Dim ds As New DataSet
        Dim da As DbDataAdapter = Adapter(ds, "SELECT top 1 * FROM tblT")
        Dim r As DataRow = ds.Tables("tblT").NewRow()
        r("fldKod") = kod : r("fldName") = name : r("fldDate") = d : r("fldOk") = False
        ds.Tables("tblT").Rows.Add(r)
        update_table(ds, da, "tblT", "fldKod", r, True)
    End Sub

    <Fact>
    Public Sub DdlGivesTheSchemaFrmTestReads()
        Dim cn As DbConnection = Jet("OleDbConnection", S_Con)
        cn.Open()
        Dim cols As DataTable = cn.GetSchema("Columns")
        Dim ix As DataTable = cn.GetSchema("Indexes")
        cn.Close()
        Assert.Equal({"fldKod:130:50", "fldName:130:50", "fldDate:7:", "fldOk:11:"},
                     cols.Rows.Cast(Of DataRow).Select(Function(r) r("COLUMN_NAME") & ":" & r("DATA_TYPE") & ":" & r("CHARACTER_MAXIMUM_LENGTH").ToString))
        Assert.Equal("PrimaryKey", ix.Select("TABLE_NAME = 'tblT' AND PRIMARY_KEY")(0)("INDEX_NAME"))
        ' ALTER COLUMN makes the table again with the new type and keeps rows and key.
        tblCommand("ALTER TABLE tblT ALTER COLUMN fldName Text (100)")
        Assert.Equal("Ремонт", tblCommand1("SELECT fldName FROM tblT WHERE fldKod = 'k1'"))
        Dim ds As New DataSet
        Adapter(ds, "SELECT * FROM tblT")
        Assert.Equal(100, ds.Tables("tblT").Columns("fldName").MaxLength)
        Assert.Equal("fldKod", ds.Tables("tblT").PrimaryKey(0).ColumnName)
    End Sub

    <Fact>
    Public Sub TopTakesTheFirstRowsOfItsOwnQuery()
        Assert.Equal("Ремонт", tblCommand1("SELECT TOP 1 fldName FROM tblT ORDER BY fldDate"))
        Assert.Equal("k2", tblCommand1("SELECT fldKod FROM tblT WHERE fldKod NOT IN (SELECT top 1 fldKod FROM tblT ORDER BY fldKod) ORDER BY fldKod"))
    End Sub

    <Fact>
    Public Sub DatesComeBackAsDatesAndCompareWithDateParameters()
        Dim ds As New DataSet
        Dim da As DbDataAdapter = Jet("OleDbDataAdapter", "SELECT * FROM tblT WHERE fldDate >= ? AND fldDate <= ?", S_Con)
        ' OleDbType.DBDate (133) keeps the date alone: the row of 5 January at 13:30 is after the 5th, and the
        ' upper bound of 1 February 10:00 takes the row of that day.
        Dim sc As Object = da.SelectCommand
        sc.Parameters.Add("d1", 133).Value = New Date(2024, 1, 5, 20, 0, 0)
        sc.Parameters.Add("d2", 133).Value = New Date(2024, 2, 1, 10, 0, 0)
        da.Fill(ds, "tblT")
        Assert.Equal(2, ds.Tables("tblT").Rows.Count)
        Assert.Equal(New Date(2024, 1, 5, 13, 30, 0), ds.Tables("tblT").Select("fldKod = 'k1'")(0)("fldDate"))
    End Sub

    <Fact>
    Public Sub BitTrueReadsBackAsBoolean()
        tblCommand("UPDATE tblT SET fldOk=true WHERE fldKod='k2'")
        Dim ds As New DataSet
        Adapter(ds, "SELECT * FROM tblT ORDER BY fldKod")
        Assert.Equal({False, True}, ds.Tables("tblT").Rows.Cast(Of DataRow).Select(Function(r) CBool(r("fldOk"))))
    End Sub

    <Fact>
    Public Sub LikeIgnoresCaseOfCyrillicAndPlusJoinsStrings()
        Assert.Equal("k2, Замена", tblCommand1("SELECT fldKod+', '+fldName FROM tblT WHERE fldName LIKE '%ЗАМ%'"))
    End Sub

    <Fact>
    Public Sub DeleteWithJetStarForm()
        tblCommand("DELETE tblT.* FROM tblT WHERE fldKod='k1'")
        Assert.Equal(1, CInt(tblCommand1("SELECT count(*) FROM tblT")))
    End Sub

    <Fact>
    Public Sub BuilderUpdatesRowReadWithParameterAndDuplicateKeyTakesNewKey()
        Dim ds As New DataSet
        Dim da As DbDataAdapter = Adapter(ds, "select * from tblT where fldKod=?", "k1")
        ds.Tables("tblT").Rows(0)("fldName") = "Модернизация"
        update_table(ds, da, "tblT", "fldKod", ds.Tables("tblT").Rows(0), True)
        Assert.Equal("Модернизация", tblCommand1("SELECT fldName FROM tblT WHERE fldKod='k1'"))
        ' A new row with a key already in the table: Jet's E_FAIL makes update_table take a new key.
        Dim r As DataRow = ds.Tables("tblT").NewRow()
        r("fldKod") = "k2" : r("fldName") = "Копия"
        ds.Tables("tblT").Rows.Add(r)
        update_table(ds, da, "tblT", "fldKod", r, True)
        Assert.NotEqual("k2", r("fldKod"))
        Assert.Equal(3, CInt(tblCommand1("SELECT count(*) FROM tblT")))
    End Sub

End Class
