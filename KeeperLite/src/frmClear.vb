' Lets the user wipe the program's database table by table, keeping whichever reference lists are
' ticked in four check boxes. btn1_Click asks for confirmation through MsgShow and then runs
' list_clear, which calls tblClear once per table and advances the progress bar pgr1 in steps of
' 10. tblClear deletes every row and, when asked, calls AddNewRow to put back one placeholder row
' whose columns get type-based defaults. Some placeholders copy a key from a table reseeded just
' before, so the order of the tblClear calls matters.
Imports System.IO
Imports System.Data.OleDb
Public Class frmClear
    ''' <summary>
    ''' Caption for both message boxes; with s2 and s3 it holds the Russian text until init_comp
    ''' swaps in English.
    ''' </summary>
    Dim s1 As String = "Внимание ..."
    ''' <summary>
    ''' Chr(13) is a carriage return, which splits the warning over two lines in the box.
    ''' </summary>
    Dim s2 As String = "Данные будут безвозвратно удалены." + Chr(13) + "Сделайте резервную копию базы данных!"
    Dim s3 As String = "Очистка базы выполнена."

    Public Sub New()
        InitializeComponent()
        init_comp()
    End Sub

    Private Sub init_comp()
        ' Only Lang "2" changes anything; every other value keeps the Russian captions set in the
        ' designer and the field initialisers.
        If Lang = "2" Then
            s1 = "Attention ..."
            s2 = "The Data irrevocablely will be erased." + Chr(13) + "Make a backup copy of the database!"
            s3 = "The clearing of the database is completed"
            Me.Text = "Clearing of the database"
            Me.Label1.Text = "Execution of this operation can be useful before the beginning of operation of the program. It is recommended to make a backup copy of a database."
            Me.GroupBox1.Text = "Save"
            Me.CheckBox1.Text = "The list of models of devices"
            Me.CheckBox2.Text = "The list of kinds of materials"
            Me.CheckBox3.Text = "The list of the software"
            Me.CheckBox4.Text = "Other lists"
            Me.btn1.Text = "To execute"
        End If
    End Sub

    Private Sub btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn1.Click
        ' The wipe runs only when MsgShow returns True for the warning in s2; otherwise the form
        ' stays open and nothing is deleted.
        If MsgShow(Me, s2, 1, s1) = True Then
            ' Repaints the form after the dialog closes, before the wait cursor goes up and the
            ' long run of deletes blocks the UI thread.
            Me.Refresh()
            Me.Cursor = Cursors.WaitCursor
            list_clear()
            Me.Cursor = Cursors.Default
            MsgShow(Me, s3, 0, s1)
            ' Resets the bar that list_clear left at 100 before the form closes.
            pgr1.Value = 0
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Builds one row for table nt with defaults in every column except the key k, and writes it
    ''' back through update_table. Used by tblClear to reseed a list after it has been emptied.
    ''' </summary>
    Public Sub AddNewRow(ByVal nt As String, ByVal k As String, Optional ByVal sk As String = "", Optional ByVal vs As String = "", Optional ByVal pct As PictureBox = Nothing)
        Dim con_DBe As OleDbConnection = Nothing
        Dim adpt As OleDbDataAdapter = Nothing
        Dim ds As New DataSet
        If TypeOfVersion = "0" Then
            con_DBe = New OleDbConnection(S_Con)
            ' TOP 1 keeps the fetch small, since only the schema is needed. FillSchema gives the
            ' column types that the loop below switches on.
            adpt = New OleDbDataAdapter("SELECT top 1 * from " + nt, con_DBe)
            Dim cmb As New OleDbCommandBuilder(adpt)
            adpt.FillSchema(ds, SchemaType.Source, nt)
            adpt.Fill(ds, nt)
        End If
        Dim sValue As String
        Dim s_col As String = ""
        ' Any row fetched by Fill is dropped, so only the new row is written.
        ds.Tables(nt).Rows.Clear()
        Dim row As DataRow
        row = ds.Tables(nt).NewRow
        s_col = ds.Tables(nt).Columns(k).DataType.ToString
        ' DataType.ToString gives a name such as "System.String"; the text after the first dot,
        ' here "String", is compared. Only a String key goes to add_tmp.
        If s_col.Substring(s_col.IndexOf(".") + 1) = "String" Then
            add_tmp(row, k)
        End If
        s_col = ""
        For Each col As DataColumn In ds.Tables(nt).Columns
            s_col = col.DataType.ToString
            If k <> col.ColumnName Then
                ' Columns whose type is not in this list, for example Int32, keep whatever NewRow
                ' gave them.
                Select Case s_col.Substring(s_col.IndexOf(".") + 1)
                    Case "String"
                        row(col) = EmptyString
                    Case "DateTime"
                        row(col) = Today
                    Case "Byte"
                        row(col) = 0
                    Case "Double"
                        row(col) = 0
                    Case "Boolean"
                        row(col) = False
                End Select
            End If
        Next
        sValue = ""
        If pct Is Nothing Then
            If sk <> "" Then
                ' Copies the value of column sk from the first row of table vs into the new row.
                ' For tblSprProgramms this reads fldKodTypeProgram from tblTypeProgram. If the
                ' query returns "", the column is left unset.
                sValue = tblCommand1("SELECT top 1 " + sk + " FROM " + vs)
                If sValue <> "" Then
                    row(sk) = sValue
                End If
            End If
        Else
            Dim tmp As String
            ' With a picture, its image goes through a temporary file so the raw bytes can be
            ' stored in column sk.
            tmp = System.IO.Path.GetTempFileName()
            pct.Image.Save(tmp)
            Dim buf(1500) As Byte, fs As FileStream
            fs = New IO.FileStream(tmp, System.IO.FileMode.OpenOrCreate, System.IO.FileAccess.Read)
            ' Resizes the buffer to exactly the file length: a 2048-byte file gives buf(2047),
            ' which holds 2048 elements.
            ReDim buf(CInt(fs.Length) - 1)
            fs.Read(buf, 0, CInt(fs.Length))
            row(sk) = buf
            fs.Close()
            System.IO.File.Delete(tmp)
        End If
        add_Row(ds, row, nt, k)
        ' The row is saved and the connection closed only in the same TypeOfVersion "0" case that
        ' opened them.
        If TypeOfVersion = "0" Then
            update_table(ds, adpt, nt, k, row, True, 1)
            If con_DBe.State = ConnectionState.Open Then con_DBe.Close()
        End If
    End Sub

    Public Sub tblClear(ByVal nt As String, ByVal k As String, Optional ByVal sk As String = "", Optional ByVal vs As String = "", Optional ByVal add As Boolean = True, Optional ByVal pct As PictureBox = Nothing)
        ' Deletes every row of nt. When add is True (the default), AddNewRow then puts back a
        ' single placeholder row.
        tblCommand("DELETE * FROM " + nt)
        If add = True Then
            AddNewRow(nt, k, sk, vs, pct)
        End If
    End Sub

    Private Sub list_clear()
        pgr1.Value = 0
        tblClear("tblDomain", "fldKodDomain", , , True)
        ' Passes no add argument, so the default True reseeds this table like the others marked
        ' True.
        tblClear("tblSprDop", "fldKodAdd")
        ' A cleared check box means that list is not being saved. tblSprDepot is then emptied and
        ' reseeded here and again in the CheckBox4 block below.
        If CheckBox4.Checked = False Then tblClear("tblSprDepot", "fldKodDepot", , , True)
        pgr1.Value = 10
        tblClear("tblHistoryService", "fldKodHistory", , , False)
        tblClear("tblHistoryServicePeople", "fldKodHistoryServicePeople", , , False)
        tblClear("tblWorks", "fldKodWorks", , , False)
        tblClear("tblHistoryMove", "fldKodMove", , , False)
        tblClear("tblProgramms", "fldKodProg", , , False)
        pgr1.Value = 20
        tblClear("tblArrivalOutlay", "fldKodArrivalOutlay", , , False)
        tblClear("tblMotionOutlay", "fldKodMotion", , , False)
        tblClear("tblDevice", "fldKodDevice", , , False)
        tblClear("tblDeviceMolPeople", "fldKodDeviceMolPeople", , , False)
        tblClear("tblDeviceServicePeople", "fldKodDeviceServicePeople", , , False)
        pgr1.Value = 30
        tblClear("tblCertificate1", "fldK", , , False)
        tblClear("tblDeactivating", "fldK", , , False)
        tblClear("tblDemand", "fldk", , , False)
        tblClear("tblOrder", "fldk", , , False)
        pgr1.Value = 40
        tblClear("tblSprPost", "fldKodPost", , , True)
        tblClear("tblSite", "fldKodSite", , , False)
        tblClear("tblSprShop", "fldKodShop", , , False)
        tblClear("tblSprFirm", "fldKodFirm", , , True)
        tblClear("tblSprPeople", "fldKodPeople", , , False)
        tblClear("tblUsersPeople", "fldKodUsersPeople", , , False)
        pgr1.Value = 50
        tblClear("tblSprPlace", "fldKodPlace", , , False)
        tblClear("tblAddNet", "fldKodAddNet", , , False)
        tblClear("tblServicePeople", "fldKodServicePeople", , , False)
        tblClear("tblMolPeople", "fldKodMolPeople", , , False)
        tblClear("tblImportDevProg", "fldKodImportDevProg", , , False)
        tblClear("tblImportMag", "fldKodImportMag", , , False)
        pgr1.Value = 60
        tblClear("tblNorm", "fldKodNorm", , , False)
        tblClear("tblPlanService", "fldKodPlan", , , False)
        tblClear("tblPlanServicePeople", "fldKodPlanServicePeople", , , False)
        tblClear("tblSprOrder", "fldKodOrder", , , False)
        pgr1.Value = 70
        ' Each check box guards its own group of lists: models here, then materials, software and
        ' other lists.
        If CheckBox1.Checked = False Then
            tblClear("tblSprType", "fldKodType", , , False)
            tblClear("tblSprModel", "fldKodModel", , , False)
            tblClear("tblSprParameters", "fldKodParameter", , , False)
            tblClear("tblSprValues", "fldKodValue", , , False)
            tblClear("tblParametersModels", "fldKodParameterModel", , , False)
        End If
        pgr1.Value = 80
        If CheckBox2.Checked = False Then
            tblClear("tblTypeOutlay", "fldKodTypeOutlay", , , False)
            tblClear("tblModelOutlay", "fldKodModelOutlay", , , False)
        End If
        If CheckBox3.Checked = False Then
            ' tblTypeProgram must be reseeded first, because the next call reads its new key into
            ' the tblSprProgramms placeholder.
            tblClear("tblTypeProgram", "fldKodTypeProgram", , , True)
            tblClear("tblSprProgramms", "fldKodProgramm", "fldKodTypeProgram", "tblTypeProgram", True)
        End If
        pgr1.Value = 90
        If CheckBox4.Checked = False Then
            tblClear("tblSprCorp", "fldKodCorp", , , True)
            tblClear("tblSprDepot", "fldKodDepot", , , True)
            tblClear("tblSprSupplier", "fldKodSupplier", , , True)
            tblClear("tblEdizm", "fldKodEdizm", , , True)
            tblClear("tblSprDriver", "fldKodDriver", , , True)
            tblClear("tblSprLiquidate", "fldKodLiquidate", , , True)
            tblClear("tblSprPlacing", "fldKodPlacing", , , True)
            ' Same ordering rule: the tblSprKindService placeholder takes fldKodService from the
            ' row just added to tblSprService.
            tblClear("tblSprService", "fldKodService", , , True)
            tblClear("tblSprKindService", "fldKodKindService", "fldKodService", "tblSprService", True)
            tblClear("tblSprState", "fldKodState", , , True)
            tblClear("tblSprStateOutlay", "fldKodStateOutlay", , , True)
            tblClear("tblTypeOrder", "fldKodTypeOrder", , , True)
        End If
        pgr1.Value = 100
    End Sub

End Class
