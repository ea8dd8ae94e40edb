' Checks and repairs the open database against a structure description kept in the XML file at
' XML_Dir, and Button2_Click writes that file from the current database. Button1_Click reads the
' XML into a DataTable of Column, Index and View rows. It creates missing tables, columns, indexes
' and views, and alters columns whose type or length differs. It then runs test_db over a fixed
' list of tables, seeds default rows with AddNewRow, fills marker code values with setCode and
' test_programms, drops tables and columns the XML does not describe, and writes the version with
' setVer. The data helpers that use adapters each build their own connection from S_Con when
' TypeOfVersion is "0". The order matters because later steps query columns and rows that the
' earlier steps create.
Imports System.Data.OleDb
Imports System.IO
Imports System.Xml

Public Class frmTest
    Inherits Parent
    ''' <summary>
    ''' Message texts for the dialogs. They default to Russian, and init_comp swaps s1, s3, s4 and
    ''' s5 for English when Lang is "2". s2 is taken from s_err2 as it stands and is always passed
    ''' as the last argument to MsgShow.
    ''' </summary>
    Dim s1 As String = "Выполнить проверку данных?"
    Dim s2 As String = s_err2
    Dim s3 As String = "Нельзя выполнить проверку данных!"
    Dim s4 As String = "Отсутствует файл - "
    Dim s5 As String = "Проверка завершена."

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        init_comp()
    End Sub

    ''' <summary>
    ''' Runs from the constructor after InitializeComponent, so Label1 and Button1 already exist.
    ''' Only Lang = "2" changes anything; any other value keeps the Russian texts from the field
    ''' initializers and the designer.
    ''' </summary>
    Private Sub init_comp()
        If Lang = "2" Then
            s1 = "To execute check of data?"
            s3 = "It is impossible to execute check of data!"
            s4 = "There is no file - "
            s5 = "Check is completed."

            Text = "Check of data"

            Label1.Text = "Do not use this operation if do not want automatic correction of a database by the program." & _
            " Make a backup copy of database." & _
            " Procedure is used for administrators of system."

            Button1.Text = "To execute"

        End If
    End Sub

    ''' <summary>
    ''' Maps the numeric DATA_TYPE code string from the "Columns" schema to the type name stored in
    ''' the XML, using the same table as the Select Case in Button2_Click, so Button1_Click can
    ''' compare the two. A code outside the list returns "", while Button2_Click writes such a code
    ''' unchanged, so a column of that type compares as different on every check.
    ''' </summary>
    Private Function transType(ByVal ss As String) As String
        Dim ss_tmp As String = ss
        Select Case ss_tmp
            Case "17"
                Return "Byte"
            Case "130"
                Return "Text"
            Case "5"
                Return "Double"
            Case "7"
                Return "DateTime"
            Case "11"
                Return "Bit"
            Case "3"
                Return "Counter"
            Case "128"
                Return "Image"
            Case Else
                Return ""
        End Select

    End Function

    ''' <summary>
    ''' The bounds 180 and 70 give 181 by 71 string elements.
    ''' </summary>
    Public Arr_TableInfo(180, 70) As String

    ''' <summary>
    ''' Runs the whole check in stages and moves pgr up by 5 per stage. Each stage depends on the
    ''' schema fixes done before it.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The handler goes on only when MsgShow returns True for the question in s1.
        If Not MsgShow(Me, s1, 1, s2) Then Exit Sub
        ' Repaints the form once the dialog has closed, before the long work starts on the UI
        ' thread.
        Me.Refresh()
        Dim db As System.Data.OleDb.OleDbConnection = Nothing

        ' Without the structure file there is nothing to compare against. End stops the whole
        ' application after the message, not just this handler.
        If Not File.Exists(XML_Dir) Then
            MsgShow(Me, s3 & vbCr & s4 & XML_Dir, 2, s2)
            End
        End If

        Me.Cursor = Cursors.WaitCursor
        pgr.Value = 5

        ' The connection is created only when TypeOfVersion is "0". The schema calls below need it
        ' open.
        If TypeOfVersion = "0" Then
            db = New OleDbConnection(S_Con)
        End If

        If db.State = ConnectionState.Closed Then
            db.Open()
        End If

        ' The Finally closes the connection even when a step throws. The exception still
        ' propagates, so the cursor reset and the closing message after End Try are then skipped.
        Try
        Dim dtSheme As DataTable
        Dim dtSheme1 As DataTable
        Dim dtSheme2 As DataTable

        ' These are snapshots taken once: one row per column, one per view and one per index
        ' column. Tables and columns created later in this handler do not appear in them.
        dtSheme = db.GetSchema("Columns")

        dtSheme1 = db.GetSchema("Views")
        dtSheme2 = db.GetSchema("Indexes")


        ' Mirrors the XML: Root holds the element name and the other four columns hold the first
        ' four attributes. All values are strings.
        Dim dt As New DataTable("Stru")
        dt.Columns.Add("Root", Type.[GetType]("System.String"))
        dt.Columns.Add("TABLE_NAME", Type.[GetType]("System.String"))
        dt.Columns.Add("COLUMN_NAME", Type.[GetType]("System.String"))
        dt.Columns.Add("DATA_TYPE", Type.[GetType]("System.String"))
        dt.Columns.Add("CHARACTER_MAXIMUM_LENGTH", Type.[GetType]("System.String"))

        pgr.Value = 10

        Dim row As DataRow

        ' Every start element becomes a row, including the outer Root element, which has no
        ' attributes and so gets only Root set. Attributes are taken by position, not by name. The
        ' file must keep the attribute order that Button2_Click writes. With fewer than four
        ' attributes, MoveToNextAttribute fails and stays put, so the last value is repeated.
        Using reader As XmlReader = XmlReader.Create(XML_Dir)
            While reader.Read()
                If reader.IsStartElement() Then
                    row = dt.NewRow()
                    row("Root") = reader.Name
                    If reader.HasAttributes Then
                        reader.MoveToNextAttribute()
                        row("TABLE_NAME") = reader.Value
                        reader.MoveToNextAttribute()
                        row("COLUMN_NAME") = reader.Value
                        reader.MoveToNextAttribute()
                        row("DATA_TYPE") = reader.Value
                        reader.MoveToNextAttribute()
                        row("CHARACTER_MAXIMUM_LENGTH") = reader.Value
                    End If

                    dt.Rows.Add(row)

                End If
            End While
        End Using


        pgr.Value = 15

        Dim s1x As String
        Dim s2x As String
        Dim rwx() As DataRow
        Dim stmp_t As String = ""
        Dim stmp_f As String = ""

        ' stmp_t holds the table of the previous Column row. The table-existence check therefore
        ' runs once per consecutive run of rows for the same table.
        For Each row In dt.Rows
            If row("Root") = "Column" Then
                If stmp_t <> row("TABLE_NAME") Then
                    s1x = "TABLE_NAME = '" + row("TABLE_NAME") + "'"
                    s2x = ""
                    ' A name found among the views is not treated as a table. dtSheme also lists
                    ' the columns of views, so this check must come first.
                    rwx = dtSheme1.Select(s1x, s2x, DataViewRowState.CurrentRows)
                    If rwx.Length = 0 Then
                        s1x = "TABLE_NAME = '" + row("TABLE_NAME") + "'"
                        s2x = ""
                        rwx = dtSheme.Select(s1x, s2x, DataViewRowState.CurrentRows)
                        If rwx.Length = 0 Then
                            ' The table is created without columns. Because dtSheme was read
                            ' before it existed, the lookup below finds none of its columns, and
                            ' each of them is then added by ADD COLUMN.
                            tblCommand("CREATE TABLE " + row("TABLE_NAME"))
                        End If
                    End If

                End If

                ' Looks up this exact column in the live schema, for example "TABLE_NAME = 'tblIP'
                ' AND COLUMN_NAME='fldKodIP' ".
                s1x = "TABLE_NAME = '" + row("TABLE_NAME") + "' AND COLUMN_NAME='" + row("COLUMN_NAME") + "' "
                s2x = ""
                rwx = dtSheme.Select(s1x, s2x, DataViewRowState.CurrentRows)
                If rwx.Length = 0 Then
                    ' For a row tblIP, fldKodIP, Text, 50, this builds "ALTER TABLE tblIP ADD
                    ' COLUMN fldKodIP Text (50)". A length is appended only for Text.
                    stmp_f = "ALTER TABLE " + row("TABLE_NAME") + " ADD COLUMN " + row("COLUMN_NAME") + " " + row("DATA_TYPE") + " "
                    If row("DATA_TYPE") = "Text" Then
                        stmp_f = stmp_f + "(" + row("CHARACTER_MAXIMUM_LENGTH") + ")"
                    End If
                    tblCommand(stmp_f)
                Else
                    ' The column differs when the XML type is not the translated live type, or
                    ' when the lengths differ as strings. Non-text columns have an empty length on
                    ' both sides, so only their type counts. Or evaluates both sides.
                    If row("DATA_TYPE").ToString <> transType(rwx(0)("DATA_TYPE").ToString) Or _
                    row("CHARACTER_MAXIMUM_LENGTH").ToString <> rwx(0)("CHARACTER_MAXIMUM_LENGTH").ToString Then
                        ' Before a Text column becomes DateTime, testFieldDate rewrites cells that
                        ' are null or do not convert to a date. The COLUMN_NAME of the first Index
                        ' row listed for the table is passed as the key name.
                        If row("DATA_TYPE") = "DateTime" And transType(rwx(0)("DATA_TYPE").ToString) = "Text" Then
                            s1x = "Root='Index' AND TABLE_NAME = '" + row("TABLE_NAME") + "'"
                            s2x = ""
                            rwx = dt.Select(s1x, s2x, DataViewRowState.CurrentRows)
                            If rwx.Length > 0 Then
                                testFieldDate(row("TABLE_NAME"), row("COLUMN_NAME"), rwx(0)("COLUMN_NAME").ToString)
                            End If
                        End If
                        ' Issues the same statement shape as ADD COLUMN, with ALTER COLUMN and the
                        ' XML type and length.
                        stmp_f = "ALTER TABLE " + row("TABLE_NAME") + " ALTER COLUMN " + row("COLUMN_NAME") + " " + row("DATA_TYPE") + " "
                        If row("DATA_TYPE") = "Text" Then
                            stmp_f = stmp_f + "(" + row("CHARACTER_MAXIMUM_LENGTH") + ")"
                        End If
                        tblCommand(stmp_f)
                    End If
                End If
                ' Updated only by Column rows, so Index and View rows in between do not reset the
                ' table run.
                stmp_t = row("TABLE_NAME")
            End If

            'INDEX_NAMEs
            If row("Root") = "Index" Then
                ' For Index rows, DATA_TYPE holds the index name and COLUMN_NAME holds its column,
                ' as written by Button2_Click.
                s1x = "TABLE_NAME = '" + row("TABLE_NAME") + "' AND INDEX_NAME = '" + row("DATA_TYPE") + "' "
                s2x = ""
                rwx = dtSheme2.Select(s1x, s2x, DataViewRowState.CurrentRows)
                If rwx.Length = 0 Then
                    ' Only an index literally named "PrimaryKey" is created WITH PRIMARY. The
                    ' PRIMARY_KEY flag stored in CHARACTER_MAXIMUM_LENGTH is not read. Each Index
                    ' row names one column, and the index is built on that column alone.
                    If row("DATA_TYPE") = "PrimaryKey" Then
                        tblCommand("CREATE INDEX " + row("DATA_TYPE") + " ON " + row("TABLE_NAME") + " (" + row("COLUMN_NAME") + ") WITH PRIMARY ")
                    Else
                        tblCommand("CREATE INDEX " + row("DATA_TYPE") + " ON " + row("TABLE_NAME") + " (" + row("COLUMN_NAME") + ") ")
                    End If
                End If

            End If


            'VIEWs
            If row("Root") = "View" Then
                ' For View rows, COLUMN_NAME holds the view definition text. A view missing from
                ' the live list is recreated as "CREATE VIEW name AS definition".
                s1x = "TABLE_NAME = '" + row("TABLE_NAME") + "'"
                s2x = ""
                rwx = dtSheme1.Select(s1x, s2x, DataViewRowState.CurrentRows)
                If rwx.Length = 0 Then
                    tblCommand("CREATE VIEW " + row("TABLE_NAME") + " AS " + row("COLUMN_NAME"))
                End If

            End If

        Next

        pgr.Value = 20

        ' Each call loads one whole table and replaces null or unreadable values by column type,
        ' then writes the table back using the named key column.
        test_db("tblDomain", "fldKodDomain")
        test_db("tblSprFirm", "fldKodFirm")
        test_db("tblSprShop", "fldKodShop")
        test_db("tblSite", "fldKodSite")
        test_db("tblSprPeople", "fldKodPeople")
        test_db("tblSprPlace", "fldKodPlace")
        pgr.Value = 25
        test_db("tblSprDepot", "fldKodDepot")
        test_db("tblSprSupplier", "fldKodSupplier")
        test_db("tblSprProgramms", "fldKodProgramm")
        test_db("tblSprCorp", "fldKodCorp")
        test_db("tblSprDop", "fldKodAdd")
        pgr.Value = 30
        test_db("tblSprType", "fldKodType")
        test_db("tblSprModel", "fldKodModel")
        test_db("tblTypeOutlay", "fldKodTypeOutlay")
        test_db("tblModelOutlay", "fldKodModelOutlay")
        test_db("tblArrivalOutlay", "fldKodArrivalOutlay")
        test_db("tblMotionOutlay", "fldKodMotion")
        pgr.Value = 35
        test_db("tblEdizm", "fldKodEdizm")
        test_db("tblDevice", "fldKodDevice")
        test_db("tblHistoryService", "fldKodHistory")
        test_db("tblHistoryMove", "fldKodMove")
        test_db("tblProgramms", "fldKodProg")
        test_db("tblSprPlacing", "fldKodPlacing")
        pgr.Value = 40
        test_db("tblSprService", "fldKodService")
        test_db("tblSprLiquidate", "fldKodLiquidate")
        test_db("tblSprDriver", "fldKodDriver")
        test_db("tblSprState", "fldKodState")
        pgr.Value = 45
        test_db("tblPlanService", "fldKodPlanServicePeople")
        test_db("tblAddNet", "fldKodAddNet")
        test_db("tblCfk", "fldKodCfk")
        pgr.Value = 50
        test_db("tblCfkEvent", "fldKodCfkE")
        test_db("tblDeviceMolPeople", "fldKodDeviceMolPeople")
        test_db("tblDeviceServicePeople", "fldKodDeviceServicePeople")
        test_db("tblEvent", "fldKodEvent")
        pgr.Value = 55
        test_db("tblGrMenu", "fldKodGrMenu")
        test_db("tblGrTables", "fldKodGrTables")
        test_db("tblGrUsers", "fldKodGr")
        test_db("tblHistoryServicePeople", "fldKodHistoryServicePeople")
        test_db("tblImportDevProg", "fldKodImportDevProg")
        pgr.Value = 60
        test_db("tblImportGr", "fldKodGr")
        ' The False argument makes blank non-code text columns in this table get a single space
        ' instead of EmptyString.
        test_db("tblImportPar", "fldKodPar", False)
        test_db("tblImportMag", "fldKodImportMag")
        test_db("tblModel", "fldKodQModel")
        test_db("tblPlanServicePeople", "fldKodPlanServicePeople")
        test_db("tblQuery", "fldKodQuery")
        test_db("tblUsersPeople", "fldKodUsersPeople")
        pgr.Value = 65
        test_db("tblSprPost", "fldKodPost")
        test_db("tblMolPeople", "fldKodMolPeople")
        test_db("tblNorm", "fldKodNorm")
        test_db("tblParametersModels", "fldKodParameterModel")
        test_db("tblServicePeople", "fldKodServicePeople")
        test_db("tblSprKindService", "fldKodKindService")
        test_db("tblSprOrder", "fldKodOrder")
        test_db("tblSprParameters", "fldKodParameter")
        test_db("tblSprStateOutlay", "fldKodStateOutlay")
        test_db("tblSprValues", "fldKodValue")
        test_db("tblTypeOrder", "fldKodTypeOrder")
        test_db("tblTypeProgram", "fldKodTypeProgram")
        test_db("tblWorks", "fldKodWorks")
        test_db("tblIP", "fldKodIP")
        test_db("tblLicense", "fldKodLicense")


        pgr.Value = 70

        ' Must run before AddNewRow("tblSprPost"). test_people fills tblSprPost only while it is
        ' empty, so a seeded default row would make it skip.
        test_people()
        ' Each call inserts one default row only into a table that has no rows, so lookup tables
        ' are never left empty.
        AddNewRow("tblDomain", "fldKodDomain")
        AddNewRow("tblSprDop", "fldKodAdd")
        AddNewRow("tblSprCorp", "fldKodCorp")
        AddNewRow("tblSprDepot", "fldKodDepot")
        AddNewRow("tblSprSupplier", "fldKodSupplier")
        pgr.Value = 75
        AddNewRow("tblSprPost", "fldKodPost")
        ' The image in pct1 is stored as bytes in fldIconFirm. The empty table argument is not
        ' used on the picture path.
        AddNewRow("tblSprFirm", "fldKodFirm", "fldIconFirm", "", pct1)

        ' tblTypeProgram is seeded first so that the next call can copy its first
        ' fldKodTypeProgram into the new tblSprProgramms row. tblSprService before
        ' tblSprKindService follows the same rule.
        AddNewRow("tblTypeProgram", "fldKodTypeProgram")
        AddNewRow("tblSprProgramms", "fldKodProgramm", "fldKodTypeProgram", "tblTypeProgram")
        pgr.Value = 80

        AddNewRow("tblEdizm", "fldKodEdizm")
        AddNewRow("tblSprDriver", "fldKodDriver")
        AddNewRow("tblSprLiquidate", "fldKodLiquidate")
        AddNewRow("tblSprPlacing", "fldKodPlacing")
        AddNewRow("tblSprService", "fldKodService")
        AddNewRow("tblSprKindService", "fldKodKindService", "fldKodService", "tblSprService")
        AddNewRow("tblSprState", "fldKodState")
        AddNewRow("tblSprStateOutlay", "fldKodStateOutlay")
        AddNewRow("tblTypeOrder", "fldKodTypeOrder")

        pgr.Value = 85
        ' Runs after seeding so each lookup table has at least one row. The first code of the
        ' lookup, ordered by the name column, replaces marker codes left by test_db.
        setCode("tblSprModel", "tblEdizm", "fldKodEdizm", "fldName")
        setCode("tblSprProgramms", "tblTypeProgram", "fldKodTypeProgram", "fldName")
        test_programms()
        setCode("tblProgramms", "tblSprSupplier", "fldKodSupplier", "fldName")
        setCode("tblMotionOutlay", "tblSprStateOutlay", "fldKodStateOutlay", "fldNameState")
        setCode("tblHistoryService", "tblSprSupplier", "fldKodSupplier", "fldName")

        pgr.Value = 90

        ' Second pass over the original column snapshot: drops tables and columns the XML does not
        ' describe. View columns and tables whose name contains MSys are skipped.
        stmp_t = ""

        For Each row In dtSheme.Rows
            s1x = "TABLE_NAME = '" + row("TABLE_NAME") + "'"
            s2x = ""
            rwx = dtSheme1.Select(s1x, s2x, DataViewRowState.CurrentRows)
            If rwx.Length = 0 Then
                'VIEWs exist
                If row("TABLE_NAME").ToString.IndexOf("MSys") < 0 Then
                    If stmp_t <> row("TABLE_NAME") Then

                        'test table
                        s1x = "TABLE_NAME = '" + row("TABLE_NAME") + "'"
                        s2x = ""
                        rwx = dt.Select(s1x, s2x, DataViewRowState.CurrentRows)
                        ' The table is dropped only when no XML row of any kind (Column, Index or
                        ' View) carries its name. After a drop, the column check below finds no
                        ' XML rows for the table and drops nothing more.
                        If rwx.Length = 0 Then
                            tblCommand("DROP TABLE " + row("TABLE_NAME"))
                        End If

                    End If

                    'test field name
                    s1x = "TABLE_NAME = '" + row("TABLE_NAME") + "'"
                    s2x = ""
                    rwx = dt.Select(s1x, s2x, DataViewRowState.CurrentRows)
                    If rwx.Length > 0 Then
                        s1x = "TABLE_NAME = '" + row("TABLE_NAME") + "' AND COLUMN_NAME = '" + row("COLUMN_NAME") + "' "
                        s2x = ""
                        rwx = dt.Select(s1x, s2x, DataViewRowState.CurrentRows)
                        ' The table is described in the XML but this column is not, so the column
                        ' is removed.
                        If rwx.Length = 0 Then
                            tblCommand("ALTER TABLE " + row("TABLE_NAME") + " DROP COLUMN " + row("COLUMN_NAME"))
                        End If
                    End If
                End If
            End If
            stmp_t = row("TABLE_NAME")
        Next

        pgr.Value = 95

        ' Runs last, so the version is written only when no earlier stage threw.
        setVer()

        pgr.Value = 100

        Finally
        ' Closes only the connection opened here; each helper closes its own.
        If TypeOfVersion = "0" Then
            If db.State = ConnectionState.Open Then
                db.Close()
            End If
        End If
        End Try

        ' Reached only when nothing escaped the Try.
        Me.Cursor = Cursors.Default

        MsgShow(Me, s5, 0, s2)
        pgr.Value = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks only the first row of table nt. It goes on when that row's kspr is "xxx" or
    ''' EmptyString, the values test_db writes into blank code and text columns. For example, if
    ''' tblSprModel.fldKodEdizm is "xxx", it reads the first fldKodEdizm from tblEdizm ordered by
    ''' fldName, say 5, and runs "UPDATE tblSprModel SET fldKodEdizm='5' ". That UPDATE has no
    ''' WHERE, so every row gets the value.
    ''' </summary>
    Private Sub setCode(ByVal nt As String, ByVal nspr As String, ByVal kspr As String, ByVal namespr As String)
        Dim s As String
        Dim s1 As String
        s = ""
        s = CType(tblCommand1("SELECT top 1 " & kspr & " FROM " & nt), String)

        ' The code treats an empty result from tblCommand1 as nothing found.
        If s = "" Then Exit Sub
        If s <> "xxx" Then
            If s <> EmptyString Then Exit Sub
        End If

        s1 = "SELECT top 1 " & kspr & " FROM " & nspr & " ORDER BY " & namespr
        s = CType(tblCommand1(s1), String)
        If s = "" Then Exit Sub

        ' Single quotes in the value are doubled so that the SQL string literal stays intact.
        s1 = "UPDATE " & nt & " SET " & kspr & "='" & s.Replace("'", "''") & "' "
        tblCommand(s1)

    End Sub

    ''' <summary>
    ''' Runs only when the first tblSprProgramms row has a marker in fldKodCorp. It adds a
    ''' tblSprCorp row for each fldCorp text in tblSprProgramms that has no matching name. It then
    ''' sets fldKodCorp on every program to the code of the matching name, or to a fallback when
    ''' none matches.
    ''' </summary>
    Private Sub test_programms()
        Dim s As String = ""
        Dim ix As String


        s = CType(tblCommand1("SELECT top 1 fldKodCorp FROM tblSprProgramms "), String)

        'tblSprCorp
        'tblSprProgramms

        If s = "" Then Exit Sub
        If s <> "xxx" Then
            If s <> EmptyString Then Exit Sub
        End If

        Dim db As System.Data.OleDb.OleDbConnection = Nothing

        Dim dbAdapter0 As OleDbDataAdapter = Nothing
        Dim dbAdapter1 As OleDbDataAdapter = Nothing
        Dim dbAdapter2 As OleDbDataAdapter = Nothing

        Dim dbSet0 As DataRow

        Dim dbSet As New DataSet

        'corp
        If TypeOfVersion = "0" Then
            db = New OleDbConnection(S_Con)
            dbAdapter1 = New OleDbDataAdapter("SELECT * FROM tblSprCorp ", db)
            Dim dbCommandBuilder1 As OleDbCommandBuilder
            dbCommandBuilder1 = New OleDbCommandBuilder(dbAdapter1)
            dbAdapter1.FillSchema(dbSet, SchemaType.Source, "tblSprCorp")
            dbAdapter1.Fill(dbSet, "tblSprCorp")

            ' GROUP BY yields one row per distinct fldCorp text. This adapter has no command
            ' builder because it is only read.
            dbAdapter0 = New OleDbDataAdapter("SELECT count(fldKodProgramm) as k, fldCorp FROM tblSprProgramms GROUP BY fldCorp ", db)
            dbAdapter0.Fill(dbSet, "tblSprProgramms")

            'prog
            dbAdapter2 = New OleDbDataAdapter("SELECT * FROM tblSprProgramms ", db)
            Dim dbCommandBuilder2 As OleDbCommandBuilder
            dbCommandBuilder2 = New OleDbCommandBuilder(dbAdapter2)
            ' Named "tblSpr" so that it does not clash with the grouped table already loaded into
            ' dbSet as "tblSprProgramms".
            dbAdapter2.FillSchema(dbSet, SchemaType.Source, "tblSpr")
            dbAdapter2.Fill(dbSet, "tblSpr")

        End If

        Dim s1 As String = ""

        For Each dbSet0 In dbSet.Tables("tblSprProgramms").Rows
            s1 = CType(tblCommand1("SELECT fldKodCorp FROM tblSprCorp WHERE fldName='" + dbSet0("fldCorp").ToString.Replace("'", "''") + "' "), String)
            If s1 = "" Then
                Dim imr As DataRow
                ' Cleared before each addition, so the local table holds only the new row when
                ' add_Row and update_table run.
                dbSet.Tables("tblSprCorp").Rows.Clear()
                imr = dbSet.Tables("tblSprCorp").NewRow()
                add_tmp(imr, "fldKodCorp")
                ' Gives every column except the key a type default before fldName is set from the
                ' grouped value.
                fill_Field(dbSet.Tables("tblSprCorp"), imr, "fldKodCorp")
                imr("fldName") = dbSet0("fldCorp")
                add_Row(dbSet, imr, "tblSprCorp", "fldKodCorp")
                update_table(dbSet, dbAdapter1, "tblSprCorp", "fldKodCorp", imr, True, 1)

            End If
        Next

        s = CType(tblCommand1("SELECT TOP 1 fldName FROM tblSprCorp ORDER BY fldName "), String)
        ' This is the fallback for programs whose fldCorp matches no name. It becomes "xxx" when
        ' the query returns nothing.
        If s = "" Then s = "xxx"

        ix = ""

        For Each dbSet0 In dbSet.Tables("tblSpr").Rows
            ix = CType(tblCommand1("SELECT fldKodCorp FROM tblSprCorp WHERE fldName='" + dbSet0("fldCorp").ToString.Replace("'", "''") + "' "), String)
            If ix = "" Then
                ix = s
            End If
            dbSet0("fldKodCorp") = ix
        Next

        ' Writes the changed fldKodCorp values of all programs back through dbAdapter2, with
        ' fldKodProgramm as the key name.
        update_table(dbSet, dbAdapter2, "tblSpr", "fldKodProgramm", True)

        If TypeOfVersion = "0" Then
            If db.State = ConnectionState.Open Then
                db.Close()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Puts N_VerDB into fldVer of the first tblVer row, or into a new row when the table is empty,
    ''' then saves it.
    ''' </summary>
    Private Sub setVer()
        Dim db As System.Data.OleDb.OleDbConnection = Nothing
        Dim dbAdapter1 As OleDbDataAdapter = Nothing

        Dim dbSet0 As DataRow
        Dim dbSet As New DataSet

        If TypeOfVersion = "0" Then
            db = New OleDbConnection(S_Con)
            dbAdapter1 = New OleDbDataAdapter("SELECT * FROM tblVer ", db)
            Dim dbCommandBuilder1 As OleDbCommandBuilder
            dbCommandBuilder1 = New OleDbCommandBuilder(dbAdapter1)
            dbAdapter1.FillSchema(dbSet, SchemaType.Source, "tblVer")
            dbAdapter1.Fill(dbSet, "tblVer")
        End If

        If dbSet.Tables("tblVer").Rows.Count > 0 Then
            dbSet0 = dbSet.Tables("tblVer").Rows(0)
            dbSet0("fldVer") = N_VerDB
        Else
            dbSet.Tables("tblVer").Rows.Clear()
            dbSet0 = dbSet.Tables("tblVer").NewRow()
            dbSet0("fldVer") = N_VerDB
            dbSet.Tables("tblVer").Rows.Add(dbSet0)
        End If

        update_table(dbSet, dbAdapter1, "tblVer", "fldVer", dbSet0, True, 1)

        If TypeOfVersion = "0" Then
            If db.State = ConnectionState.Open Then
                db.Close()
            End If
        End If


    End Sub

    ''' <summary>
    ''' When tblSprPost is empty, adds one post for each distinct fldDol in tblSprPeople, named
    ''' after that value. If tblSprPost already has any row, nothing changes.
    ''' </summary>
    Private Sub test_people()
        Dim db As System.Data.OleDb.OleDbConnection = Nothing

        Dim dbAdapter1 As OleDbDataAdapter = Nothing
        Dim dbAdapter2 As OleDbDataAdapter = Nothing

        Dim dbSet1 As DataRow
        Dim dbSet0 As DataRow

        Dim dbSet As New DataSet

        If TypeOfVersion = "0" Then
            db = New OleDbConnection(S_Con)
            'post
            dbAdapter1 = New OleDbDataAdapter("SELECT * FROM tblSprPost ", db)
            Dim dbCommandBuilder1 As OleDbCommandBuilder
            dbCommandBuilder1 = New OleDbCommandBuilder(dbAdapter1)
            dbAdapter1.FillSchema(dbSet, SchemaType.Source, "tblSprPost")
            dbAdapter1.Fill(dbSet, "tblSprPost")

            ' The count column k is not read. The grouping only serves to list each fldDol once.
            dbAdapter2 = New OleDbDataAdapter("SELECT count(fldKodPeople) as k, fldDol FROM tblSprPeople GROUP BY fldDol", db)
            dbAdapter2.Fill(dbSet, "tblSprPeople")

        End If

        If dbSet.Tables("tblSprPost").Rows.Count = 0 Then

            For Each dbSet0 In dbSet.Tables("tblSprPeople").Rows
                dbSet.Tables("tblSprPost").Rows.Clear()
                dbSet1 = dbSet.Tables("tblSprPost").NewRow()
                add_tmp(dbSet1, "fldKodPost")
                fill_Field(dbSet.Tables("tblSprPost"), dbSet1, "fldKodPost")

                dbSet1("fldName") = dbSet0("fldDol")
                add_Row(dbSet, dbSet1, "tblSprPost", "fldKodPost")
                update_table(dbSet, dbAdapter1, "tblSprPost", "fldKodPost", dbSet1, True, 1)
            Next
        End If


        If TypeOfVersion = "0" Then
            If db.State = ConnectionState.Open Then
                db.Close()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Sets every column of t except key k to a default by type. The type name after the first dot
    ''' is compared, so "System.String" becomes "String". Text gets EmptyString, dates get one year
    ''' before today, Byte and Double get 0, and Boolean gets False. Columns of other types stay
    ''' unset.
    ''' </summary>
    Private Sub fill_Field(ByVal t As DataTable, ByRef dr As DataRow, ByVal k As String)

        Dim dc As DataColumn
        Dim s As String

        For Each dc In t.Columns
            s = dc.DataType.ToString

            If k = dc.ColumnName Then Continue For
            Dim s1 As String = s.Substring(s.IndexOf(".") + 1)


            If s1 = "String" Then
                dr(dc) = EmptyString
                Continue For
            End If

            If s1 = "DateTime" Then
                dr(dc) = Today.AddYears(-1)
                Continue For
            End If

            If s1 = "Byte" Then
                dr(dc) = 0
                Continue For
            End If

            If s1 = "Double" Then
                dr(dc) = 0
                Continue For
            End If

            If s1 = "Boolean" Then
                dr(dc) = False
                Continue For
            End If

        Next

    End Sub

    ''' <summary>
    ''' Reads only the top row, which tells whether nt is empty and supplies the schema. An empty
    ''' table gets one row: the key via add_tmp when it is a string column, defaults for the other
    ''' columns, and optionally sk filled either from the first value in table vs or, when pct is
    ''' given, with the picture's bytes.
    ''' </summary>
    Private Sub AddNewRow(ByVal nt As String, ByVal k As String, Optional ByVal sk As String = "", Optional ByVal vs As String = "", Optional ByVal pct As PictureBox = Nothing)

        Dim db As System.Data.OleDb.OleDbConnection = Nothing
        Dim dbAdapter As OleDbDataAdapter = Nothing

        Dim dbSet0 As DataRow
        Dim dbSet As New DataSet
        Dim dr As DataColumn
        Dim s As String = ""

        If TypeOfVersion = "0" Then
            db = New OleDbConnection(S_Con)
            dbAdapter = New OleDbDataAdapter("SELECT top 1 * from " & nt, db)
            Dim dbCommandBuilder0 As OleDbCommandBuilder
            dbCommandBuilder0 = New OleDbCommandBuilder(dbAdapter)
            dbAdapter.FillSchema(dbSet, SchemaType.Source, nt)
            dbAdapter.Fill(dbSet, nt)
        End If

        ' Tables that already have a row are left untouched.
        If dbSet.Tables(nt).Rows.Count = 0 Then
            dbSet.Tables(nt).Rows.Clear()
            dbSet0 = dbSet.Tables(nt).NewRow()

            s = dbSet.Tables(nt).Columns(k).DataType.ToString

            If s.Substring(s.IndexOf(".") + 1) = "String" Then add_tmp(dbSet0, k)
            s = ""
            For Each dr In dbSet.Tables(nt).Columns
                s = dr.DataType.ToString
                If k = dr.ColumnName Then Continue For
                Dim s1 As String = s.Substring(s.IndexOf(".") + 1)
                If s1 = "String" Then
                    dbSet0(dr) = EmptyString
                    Continue For
                End If

                If s1 = "DateTime" Then
                    ' Unlike fill_Field, new dates here are today rather than one year back.
                    dbSet0(dr) = Today
                    Continue For
                End If

                If s1 = "Byte" Then
                    dbSet0(dr) = 0
                    Continue For
                End If

                If s1 = "Double" Then
                    dbSet0(dr) = 0
                    Continue For
                End If

                If s1 = "Boolean" Then
                    dbSet0(dr) = False
                    Continue For
                End If

            Next


            Dim st As String = ""

            If pct Is Nothing Then
                If sk <> "" Then
                    st = CType(tblCommand1("SELECT top 1 " & sk & " FROM " & vs), String)
                    If st <> "" Then
                        dbSet0(sk) = st
                    End If
                End If
            Else
                ' The image goes through a temporary file to obtain its encoded bytes. The file is
                ' deleted once it has been read.
                Dim s_tmp As String = IO.Path.GetTempFileName()
                pct.Image.Save(s_tmp)
                ' New Byte(1500) gives 1501 elements, and the whole buffer is stored. A longer saved
                ' image file gets a buffer of its own length; bytes past its length stay zero.
                Dim aby() As Byte = New Byte(1500) {}
                Dim fs As New IO.FileStream(s_tmp, IO.FileMode.OpenOrCreate, IO.FileAccess.Read)
                If fs.Length > aby.Length Then aby = New Byte(CInt(fs.Length) - 1) {}
                fs.Read(aby, 0, CInt(fs.Length))
                dbSet0(sk) = aby
                fs.Close()
                File.Delete(s_tmp)
            End If

            add_Row(dbSet, dbSet0, nt, k)

            If TypeOfVersion = "0" Then

                update_table(dbSet, dbAdapter, nt, k, dbSet0, True, 1)

            End If

        End If

        If TypeOfVersion = "0" Then
            If db.State = ConnectionState.Open Then
                db.Close()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Loads all of table nt. Each cell of column nf that is null, or whose value fails conversion
    ''' to DateTime, is set to the date one year before today. The table is then written back with
    ''' nk as the key name, which prepares a text column for a change to DateTime.
    ''' </summary>
    Private Sub testFieldDate(ByVal nt As String, ByVal nf As String, ByVal nk As String)
        Dim dbSet0 As DataRow
        Dim dbSet As New DataSet

        Dim db As System.Data.OleDb.OleDbConnection = Nothing
        Dim dbAdapter As OleDbDataAdapter = Nothing

        If TypeOfVersion = "0" Then
            db = New OleDbConnection(S_Con)
            dbAdapter = New OleDbDataAdapter("SELECT * FROM " & nt, db)
            Dim dbCommandBuilder As OleDbCommandBuilder
            dbCommandBuilder = New OleDbCommandBuilder(dbAdapter)
            dbAdapter.FillSchema(dbSet, SchemaType.Source, nt)
            dbAdapter.Fill(dbSet, nt)
        End If

        Dim d1 As DateTime

        For Each dbSet0 In dbSet.Tables(nt).Rows
            Try
                ' Assigning to d1 only tests the conversion; a value that fails it lands in the
                ' Catch. Values that convert stay as they are.
                If dbSet0(nf) IsNot DBNull.Value Then
                    d1 = dbSet0(nf)
                Else
                    dbSet0(nf) = Today.AddYears(-1)
                End If
            Catch ex As Exception
                dbSet0(nf) = Today.AddYears(-1)
            End Try
        Next

        If TypeOfVersion = "0" Then
            update_table(dbSet, dbAdapter, nt, nk, True)
            If db.State = ConnectionState.Open Then
                db.Close()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Walks every cell of table t by column type and replaces null or failing values. Text that is
    ''' null or only spaces becomes "xxx" in columns whose name contains "fldKod", and EmptyString
    ''' elsewhere (a single space when se is False). DateTime becomes one year before today, Double
    ''' and Byte become 0, and Boolean becomes False. The table is then saved with f as the key
    ''' name.
    ''' </summary>
    Private Sub test_db(ByVal t As String, ByVal f As String, Optional ByVal se As Boolean = True)

        Dim db As System.Data.OleDb.OleDbConnection = Nothing

        Dim dbAdapterT As OleDbDataAdapter = Nothing

        Dim dbSet0 As DataRow

        Dim dbSet As New DataSet

        If TypeOfVersion = "0" Then
            db = New OleDbConnection(S_Con)

            dbAdapterT = New OleDbDataAdapter("select * from " & t & " ", db)
            Dim dbCommandBuilder0 As OleDbCommandBuilder
            dbCommandBuilder0 = New OleDbCommandBuilder(dbAdapterT)

            dbAdapterT.FillSchema(dbSet, SchemaType.Source, t)
            dbAdapterT.Fill(dbSet, t)

        End If

        Dim dr As DataColumn
        Dim st As String
        Dim sf1 As String

        Dim s As String
        Dim bo As Boolean
        Dim by As Byte
        Dim d1 As DateTime
        Dim do1 As Double

        Try

            For Each dbSet0 In dbSet.Tables(t).Rows
                ' A failure inside one row shows its message and moves on to the next row. The
                ' outer Try covers the save.
                Try
                    For Each dr In dbSet.Tables(t).Columns

                        st = dr.DataType.ToString

                        sf1 = st.Substring(st.IndexOf(".") + 1)

                        If sf1 = "String" Then
                            Try
                                If dbSet0(dr) IsNot DBNull.Value Then
                                    ' Converts the cell to a String. A value that does not convert
                                    ' falls into the Catch, which applies the same replacement as
                                    ' a blank value.
                                    s = dbSet0(dr)
                                Else
                                    s = ""
                                End If

                                If s.Trim = "" Then
                                    If dr.ColumnName.IndexOf("fldKod") >= 0 Then
                                        dbSet0(dr) = "xxx"
                                    Else
                                        If se Then
                                            dbSet0(dr) = EmptyString
                                        Else
                                            dbSet0(dr) = " "
                                        End If
                                    End If
                                End If
                            Catch ex As Exception
                                If dr.ColumnName.IndexOf("fldKod") >= 0 Then
                                    dbSet0(dr) = "xxx"
                                Else
                                    If se Then
                                        dbSet0(dr) = EmptyString
                                    Else
                                        dbSet0(dr) = " "
                                    End If
                                End If
                            End Try
                        End If

                        If sf1 = "DateTime" Then
                            Try
                                If dbSet0(dr) IsNot DBNull.Value Then
                                    d1 = dbSet0(dr)
                                Else
                                    dbSet0(dr) = Today.AddYears(-1)
                                End If
                            Catch ex As Exception
                                dbSet0(dr) = Today.AddYears(-1)
                            End Try
                        End If

                        If sf1 = "Double" Then
                            Try
                                If dbSet0(dr) IsNot DBNull.Value Then
                                    do1 = dbSet0(dr)
                                Else
                                    dbSet0(dr) = 0
                                End If
                            Catch ex As Exception
                                dbSet0(dr) = 0
                            End Try
                        End If

                        If sf1 = "Byte" Then
                            Try
                                If dbSet0(dr) IsNot DBNull.Value Then
                                    by = dbSet0(dr)
                                Else
                                    dbSet0(dr) = 0
                                End If
                            Catch ex As Exception
                                dbSet0(dr) = 0
                            End Try
                        End If

                        If sf1 = "Boolean" Then
                            Try
                                If dbSet0(dr) IsNot DBNull.Value Then
                                    bo = dbSet0(dr)
                                Else
                                    dbSet0(dr) = False
                                End If
                            Catch ex As Exception
                                dbSet0(dr) = False
                            End Try
                        End If
                    Next
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            Next

            If TypeOfVersion = "0" Then

                update_table(dbSet, dbAdapterT, t, f, True)

            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        If TypeOfVersion = "0" Then
            If db.State = ConnectionState.Open Then
                db.Close()
            End If
        End If

        ' Frees the local copy and the adapter; the connection was already closed above.
        dbSet.Clear()
        dbAdapterT.Dispose()

        dbSet.Dispose()

    End Sub

    ''' <summary>
    ''' Writes the structure file that Button1_Click reads, overwriting XML_Dir. It writes a Root
    ''' element holding Column, View and Index elements. Each element has four attributes in a fixed
    ''' order, because Button1_Click reads them by position.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim sw As String
        Dim db As System.Data.OleDb.OleDbConnection = Nothing
        If TypeOfVersion = "0" Then
            db = New OleDbConnection(S_Con)
        End If

        If XML_Dir <> "" Then
            If db.State = ConnectionState.Closed Then
                db.Open()
            End If

            Dim dtSheme As DataTable
            Dim dtSheme1 As DataTable

            dtSheme = db.GetSchema("Columns")

            dtSheme1 = db.GetSchema("Views")

            Dim settings As XmlWriterSettings = New XmlWriterSettings()
            settings.Indent = True

            Dim stmp_i As String = ""
            Dim stmp_f As String = ""

            Using writer As XmlWriter = XmlWriter.Create(XML_Dir, settings)
                writer.WriteStartElement("Root")

                For Each row As DataRow In dtSheme.Rows
                    sw = "TABLE_NAME = '" + row("TABLE_NAME") + "'"

                    Dim rw() As DataRow = dtSheme1.Select(sw, "", DataViewRowState.CurrentRows)
                    'VIEWs exist
                    If rw.Length = 0 Then
                        ' Tables whose name contains MSys are left out, which matches the MSys
                        ' skip in the drop pass of Button1_Click.
                        If row("TABLE_NAME").ToString.IndexOf("MSys") >= 0 Then Continue For

                        writer.WriteStartElement("Column")
                        writer.WriteAttributeString("TABLE_NAME", CStr(row("TABLE_NAME")))
                        writer.WriteAttributeString("COLUMN_NAME", CStr(row("COLUMN_NAME")))

                        'type of field is string. convert from number to Access name
                        stmp_i = row("DATA_TYPE").ToString
                        Select Case stmp_i
                            Case "17"
                                stmp_i = "Byte"
                            Case "130"
                                stmp_i = "Text"
                            Case "5"
                                stmp_i = "Double"
                            Case "7"
                                stmp_i = "DateTime"
                            Case "11"
                                stmp_i = "Bit"
                            Case "3"
                                stmp_i = "Counter"
                            Case "128"
                                stmp_i = "Image"
                        End Select

                        writer.WriteAttributeString("DATA_TYPE", stmp_i)
                        writer.WriteAttributeString("CHARACTER_MAXIMUM_LENGTH", row("CHARACTER_MAXIMUM_LENGTH").ToString)
                        writer.WriteEndElement()

                    End If

                Next


                ' The view definition goes in COLUMN_NAME, which Button1_Click uses as the body of
                ' CREATE VIEW.
                For Each row As DataRow In dtSheme1.Rows
                    writer.WriteStartElement("View")
                    writer.WriteAttributeString("TABLE_NAME", CStr(row("TABLE_NAME")))
                    writer.WriteAttributeString("COLUMN_NAME", CStr(row("VIEW_DEFINITION")))
                    ' The "x" placeholders keep four attributes on every element so that the
                    ' positional reading stays aligned.
                    writer.WriteAttributeString("DATA_TYPE", "x")
                    writer.WriteAttributeString("CHARACTER_MAXIMUM_LENGTH", "x")
                    writer.WriteEndElement()
                Next
                ' dtSheme is reused to hold the index schema, one row per index column.
                dtSheme = db.GetSchema("Indexes")
                For Each row As DataRow In dtSheme.Rows
                    If row("TABLE_NAME").ToString.IndexOf("MSys") >= 0 Then Continue For
                    writer.WriteStartElement("Index")
                    writer.WriteAttributeString("TABLE_NAME", CStr(row("TABLE_NAME")))
                    writer.WriteAttributeString("COLUMN_NAME", CStr(row("COLUMN_NAME")))
                    writer.WriteAttributeString("DATA_TYPE", CStr(row("INDEX_NAME")))
                    ' The PRIMARY_KEY flag is written in the length slot as its string form.
                    ' Button1_Click does not read it.
                    writer.WriteAttributeString("CHARACTER_MAXIMUM_LENGTH", CStr(row("PRIMARY_KEY")))
                    writer.WriteEndElement()
                Next
                writer.WriteEndElement()
                writer.Flush()
            End Using
            db.Close()

            MsgBox("Файл создан.")
        Else
            ' Only an empty XML_Dir is rejected here, while Button1_Click requires that the file
            ' exists.
            MsgBox("Не определён XML файл.", MsgBoxStyle.Exclamation, "Внимание ...")
        End If

    End Sub

End Class
