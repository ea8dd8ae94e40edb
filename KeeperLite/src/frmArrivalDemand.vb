' Builds a demand document for the current user from a Jet database over OleDb, showing its lines
' in a grid and its header fields in text boxes. On opening, init_comp reads this user's saved
' tblDemand rows for the current form code and fills the header from the first row, or with
' placeholders if there are none. If the user agrees, it deletes those rows and creates new ones
' from the motion or device records chosen earlier, with Kod_Form choosing the source. Printing
' runs as a chain: fill_ds, then Timer1_Tick, then excel, then Timer2_Tick. The timers push each
' step to a later tick of the UI message loop, and every step works on the shared DataSet ds.
Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Management


''' <summary>
''' Form for one demand document; its data lives in ds and in the adapters below, all of which
''' init_comp creates only when TypeOfVersion is "0".
''' </summary>
Public Class frmArrivalDemand
    Inherits Parent

    ''' <summary>
    ''' Holds the WHERE fragment of OR-joined "?" placeholders, one per selected record, built once
    ''' in init_comp; its placeholder count must equal the parameters added before each Fill. For
    ''' example, K_Motion 3 with Kod_Form "1" gives three "tblMotionOutlay.fldKodMotion=?" terms
    ''' joined by two " OR ".
    ''' </summary>
    Dim s_Add As String = "" 'для формиования строки подключения к предыдущему окну
    ''' <summary>
    ''' s2 to s5 are message caption, load question, unit for device lines and the no-data message;
    ''' init_comp replaces them with English text when Lang is "2".
    ''' </summary>
    Dim s2 As String = "Внимание ..."
    Dim s3 As String = "Загрузить данные из таблиц?" 
    Dim s4 As String = "Шт." 
    Dim s5 As String = "Нет данных для печати." 

    ''' <summary>
    ''' c, da and cm are created only in Timer1_Tick to re-read tblDemand before the report is
    ''' built.
    ''' </summary>
    Dim c As OleDbConnection
    Dim da As OleDbDataAdapter
    Dim cm As OleDbCommandBuilder
    ''' <summary>
    ''' Holds tblDemand, which is bound to the grid and saved back, and the scratch tables
    ''' tblMotionOutlay and tblDevice; tblDemand is added first, so excel reaches it as Tables(0).
    ''' </summary>
    Dim ds As New DataSet()


    'для Jet
    Dim odc As OleDbConnection
    ''' <summary>
    ''' sdaDemand reads and saves tblDemand for one form code and one user; the other two adapters
    ''' read the records that new demand lines are built from.
    ''' </summary>
    Dim sdaDemand As OleDbDataAdapter
    ''' <summary>
    ''' The query texts given to sdaOutlay and sdaDevice in init_comp are replaced before their only
    ''' Fill.
    ''' </summary>
    Dim sdaOutlay As OleDbDataAdapter
    Dim sdaDevice As OleDbDataAdapter

    Dim cb1 As OleDbCommandBuilder
    Dim cb2 As OleDbCommandBuilder
    Dim cb3 As OleDbCommandBuilder

    ''' <summary>
    ''' Created with a fixed statement, but its text and parameters are replaced before it is ever
    ''' executed.
    ''' </summary>
    Dim scdel As OleDbCommand

    'для приложения Excell
    Dim sXlt As String = ""

    ''' <summary>
    ''' InitializeComponent must run before init_comp, which sets texts and column bindings on
    ''' designer controls.
    ''' </summary>
    Public Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
        init_comp()

    End Sub

    'инициализация компонент
    Private Sub init_comp()

        '*define language
        If Lang = "2" Then
            Me.Text = "Order" : s2 = "Attention ..."
            s3 = "Load data from table?"
            s4 = "Pieces" : s5 = "No data for print."
            MenuItem5.Text = "Help"
            MenuItem1.Text = "Print report"
            MenuItem3.Text = "Edit template"
            Label1.Text = "Order N"
            Label4.Text = "Date"
            Label2.Text = "Company"
            Label3.Text = "Sender: Department"
            Label5.Text = "Recipient: Department"
            Label10.Text = "Give:"
            Label11.Text = "Post"
            Label12.Text = "Signature"
            Label15.Text = "Take:"
            Label14.Text = "Post"
            Label13.Text = "Signature"
            Label6.Text = "Employee"
            Label9.Text = "Require"
            Label8.Text = "Permit"
            Me.DataGridView1.Columns(0).HeaderText = "Name"
            Me.DataGridView1.Columns(1).HeaderText = "Unit"
            Me.DataGridView1.Columns(2).HeaderText = "Require"
            Me.DataGridView1.Columns(3).HeaderText = "Permit"
            Me.DataGridView1.Columns(4).HeaderText = "Price"
        End If


        Dim row1, row3 As DataRow
        Dim i As Integer

        Dim row2 As DataRow
        Dim e As Exception
        Dim row4 As DataRow


        If TypeOfVersion = "0" Then 'jet
            odc = New OleDbConnection(S_Con)
            sdaDemand = New OleDbDataAdapter("SELECT fldDate, fldEdizm, fldFio1, fldFio2, fldFio3, fldFirm, fldk, fldKodForm, fldN, fldName, fldPost1, fldPost2, fldPrice, fldQ, fldQ1, fldR1, fldR2, fldSite1, fldSite2, fldUser FROM tblDemand where fldKodForm=? and fldUser=? ", odc)
            ' OleDb parameters are positional, so they must be added in the order of the
            ' placeholders: fldKodForm first, then fldUser; a Nothing user_fio is sent as "".
            sdaDemand.SelectCommand.Parameters.AddWithValue("?", Trim(Kod_Form))
            sdaDemand.SelectCommand.Parameters.AddWithValue("?", If(user_fio, ""))
            cb1 = New OleDbCommandBuilder(sdaDemand)
            ' FillSchema runs before Fill so tblDemand gets column types and key information,
            ' which the command builder and update_table rely on when writing rows back.
            sdaDemand.FillSchema(ds, SchemaType.Source, "tblDemand")
            sdaDemand.Fill(ds, "tblDemand")
            scdel = New OleDbCommand("DELETE FROM tblDemand WHERE (fldKodForm = '1')", odc)
            sdaOutlay = New OleDbDataAdapter("SELECT tblMotionOutlay.fldQMotion, tblMotionOutlay.fldKodMotion, tblArrivalOutlay.fldPrice, tblSprSupplier.fldName AS NameSupp, tblEdizm.fldName AS NameEdizm, tblTypeOutlay.fldNameTypeOutlay, tblModelOutlay.fldNameModelOutlay, tblArrivalOutlay.fldKodArrivalOutlay, tblEdizm.fldKodEdizm, tblModelOutlay.fldKodModelOutlay, tblSprSupplier.fldKodSupplier, tblTypeOutlay.fldKodTypeOutlay FROM tblMotionOutlay INNER JOIN tblArrivalOutlay ON tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay, tblSprSupplier, tblEdizm, tblModelOutlay, tblTypeOutlay", odc)
            cb2 = New OleDbCommandBuilder(sdaOutlay)
            sdaDevice = New OleDbDataAdapter("SELECT tblDevice.fldKodDevice, tblSprModel.fldNameModel, tblSprType.fldNameType, tblDevice.fldPrice, tblSprModel.fldKodModel, tblSprType.fldKodType FROM tblDevice INNER JOIN tblSprType ON tblDevice.fldKodType = tblSprType.fldKodType, tblSprModel", odc)
            cb3 = New OleDbCommandBuilder(sdaDevice)
        End If

        'Set up the DataGridView.
        DataGridView1.AutoGenerateColumns = False
        DataGridView1.DataSource = BindingSource1
        BindingSource1.DataSource = ds.Tables("tblDemand")

        DataGridView1.Columns(0).DataPropertyName = "fldName"

        DataGridView1.Columns(1).DataPropertyName = "fldEdizm"
        DataGridView1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        DataGridView1.Columns(2).DataPropertyName = "fldQ"
        DataGridView1.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DataGridView1.Columns(3).DataPropertyName = "fldQ1"
        DataGridView1.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DataGridView1.Columns(4).DataPropertyName = "fldPrice"
        DataGridView1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight



        ' Builds s_Add once per form; with K_Motion 0 it stays empty, and the query using it is
        ' then never run because of the K_Motion check below.
        For i = 0 To K_Motion - 1
            Select Case Kod_Form
                Case "1"
                    s_Add = s_Add & " tblMotionOutlay.fldKodMotion=? "
                Case "2"
                    s_Add = s_Add & " tblDevice.fldKodDevice=? "
                Case "3"
                    s_Add = s_Add & " tblMotionOutlay.fldKodMotion=? "
            End Select
            ' Puts " OR " only between terms: with K_Motion 2 the loop gives "term OR term", with
            ' no trailing OR.
            If K_Motion > 1 And i < K_Motion - 1 Then s_Add = s_Add & " OR "
        Next


        '******************выполнение заполнения таблицы*********************
        If ds.Tables("tblDemand").Rows.Count > 0 Then 'можно выполнить переход только если есть данные в таблице, но рекомендуется организовывать таблицу также при labels_count()=0)

            ' The first row supplies the header, since fill_ds writes the same header values into
            ' every row.
            row3 = ds.Tables("tblDemand").Rows(0)
            Set_RecDate(row3("fldDate"), txtDate)

            txtN.Text = row3("fldN")
            txtFirm.Text = row3("fldFirm")
            txtFio1.Text = row3("fldFio1")
            txtFio2.Text = row3("fldFio2")
            txtFio3.Text = row3("fldFio3")
            txtPost1.Text = row3("fldPost1") 'Отпустил
            txtPost2.Text = row3("fldPost2") 'Получил
            txtR1.Text = row3("fldR1")
            txtR2.Text = row3("fldR2")
            txtSite1.Text = row3("fldSite1")
            txtSite2.Text = row3("fldSite2")
             
        Else
            ' No saved rows for this user and form code: header gets today's date, number 1 and
            ' "?" placeholders.
            txtDate.Value = Today
            txtN.Text = ("1")
            txtFirm.Text = ("?")
            txtFio1.Text = ("?")
            txtFio2.Text = ("?")
            txtFio3.Text = ("?")
            txtPost1.Text = ("?")
            txtPost2.Text = ("?")
            txtR1.Text = ("?")
            txtR2.Text = ("?")
            txtSite1.Text = ("?")
            txtSite2.Text = ("?")
        End If


        '*SQl, Msgshow и проверка на наличие данных в таблице
        If MsgShow(Me, s3, 1, s2) Then 'Load data from table?
            ' Without selected records there is nothing to build from, so the saved rows are left
            ' in place.
            If K_Motion > 0 Then 'не создается след форма без перемещений из предыдущей
                'если выбрано продолжение обработки, то очистим временную таблицу с расписаниями перемещений
                scdel.CommandText = "DELETE FROM tblDemand WHERE (fldKodForm=?) and (fldUser=?) "
                scdel.Parameters.Clear()
                scdel.Parameters.AddWithValue("?", Trim(Kod_Form))
                scdel.Parameters.AddWithValue("?", If(user_fio, ""))
                If scdel.Connection.State = ConnectionState.Closed Then
                    scdel.Connection.Open()
                End If
                If scdel.ExecuteNonQuery = 0 Then
                End If
                Try
                    ' Rows.Clear removes the in-memory rows without marking them Deleted, so a
                    ' later save does not try to delete them a second time.
                    ds.Tables("tblDemand").Rows.Clear()
                Catch e
                End Try
                '*******************main table filling***********************
                '*****************заполнение первых трёх таблиц******************
                If Kod_Form = "1" Or Kod_Form = "3" Then
                    sdaOutlay.SelectCommand.CommandText = "SELECT tblMotionOutlay.fldQMotion, tblMotionOutlay.fldKodMotion, tblArrivalOutlay.fldPrice, tblSprSupplier.fldName AS NameSupp, tblEdizm.fldName AS NameEdizm, tblTypeOutlay.fldNameTypeOutlay, tblModelOutlay.fldNameModelOutlay FROM ((((tblMotionOutlay INNER JOIN tblArrivalOutlay ON tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay) INNER JOIN tblSprSupplier ON tblArrivalOutlay.fldKodSupplier = tblSprSupplier.fldKodSupplier) INNER JOIN tblEdizm ON tblArrivalOutlay.fldKodEdizm = tblEdizm.fldKodEdizm) INNER JOIN tblModelOutlay ON tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay) INNER JOIN tblTypeOutlay ON tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay  where " & s_Add
                    sdaOutlay.SelectCommand.Parameters.Clear()
                    ' One parameter per Arr_Motion entry, in the same order as the placeholders in
                    ' s_Add.
                    For i = 0 To K_Motion - 1
                        sdaOutlay.SelectCommand.Parameters.AddWithValue("?", If(Arr_Motion(i), ""))
                    Next
                    sdaOutlay.Fill(ds, "tblMotionOutlay")

                    'заносим условия
                    If ds.Tables("tblMotionOutlay").Rows.Count > 0 Then
                        For Each row2 In ds.Tables("tblMotionOutlay").Rows
                            row1 = ds.Tables("tbldemand").NewRow()
                            ' Line name is "Type ( Model ) ", built from the joined type and model
                            ' names.
                            row1("fldName") = row2("fldNameTypeOutlay") + " ( " + row2("fldNameModelOutlay") + " ) "
                            row1("fldEdizm") = row2("NameEdizm")   'fldEdizm
                            ' Required and permitted quantities both start as the moved quantity,
                            ' stored as text.
                            row1("fldQ") = (row2("fldQMotion").ToString) 'fldQ
                            row1("fldQ1") = (row2("fldQMotion").ToString) 'fldQ1
                            ' fldPrice holds the line total, quantity times unit price rounded to
                            ' 2 decimals; for example 4 at 2.5 stores 10. Math.Round rounds
                            ' midpoints to the even digit.
                            row1("fldPrice") = Math.Round(row2("fldQMotion") * row2("fldPrice"), 2)  'fldPrice

                            row1("fldUser") = If(user_fio, "")
                            row1("fldKodForm") = Kod_Form
                            ' Header values come from the text boxes, which at this point hold
                            ' either the loaded values or the placeholders.
                            row1("fldN") = txtN.Text
                            row1("fldFirm") = txtFirm.Text
                            row1("fldSite1") = txtSite1.Text
                            row1("fldSite2") = txtSite2.Text
                            row1("fldDate") = Add_RecDate(txtDate)
                            row1("fldFio1") = txtFio1.Text
                            row1("fldFio2") = txtFio2.Text
                            row1("fldFio3") = txtFio3.Text
                            row1("fldPost1") = txtPost1.Text 'Отпустил
                            row1("fldPost2") = txtPost2.Text 'Получил
                            row1("fldR1") = txtR1.Text
                            row1("fldR2") = txtR2.Text
                            ds.Tables("tblDemand").Rows.Add(row1)
                            ' Each new row is saved at once through update_table, with fldK named
                            ' as the key column.
                            update_table(ds, sdaDemand, "tblDemand", "fldK", row1, True, 1)
                        Next
                    End If

                End If
                If Kod_Form = "2" Then
                    sdaDevice.SelectCommand.CommandText = "SELECT tblDevice.fldKodDevice, tblSprModel.fldNameModel, tblSprType.fldNameType, tblDevice.fldPrice, tblSprModel.fldKodModel, tblSprType.fldKodType FROM (tblDevice INNER JOIN tblSprType ON tblDevice.fldKodType = tblSprType.fldKodType) INNER JOIN tblSprModel ON tblDevice.fldKodModel = tblSprModel.fldKodModel  where " & s_Add
                    sdaDevice.SelectCommand.Parameters.Clear()
                    For i = 0 To K_Motion - 1
                        sdaDevice.SelectCommand.Parameters.AddWithValue("?", If(Arr_Motion(i), ""))
                    Next
                    sdaDevice.Fill(ds, "tblDevice")

                    'заносим условия
                    If ds.Tables("tblDevice").Rows.Count > 0 Then
                        For Each row4 In ds.Tables("tblDevice").Rows
                            row1 = ds.Tables("tblDemand").NewRow()
                            row1("fldName") = row4("fldNameType") + " ( " + row4("fldNameModel") + " ) "
                            ' Device lines use the unit text s4, a quantity of 1 and the device's
                            ' own price.
                            row1("fldEdizm") = s4
                            row1("fldQ") = ("1") 'имеется ввиду, что оборудование по умолчанию=1
                            row1("fldQ1") = ("1")
                            row1("fldPrice") = (row4("fldPrice"))
                            row1("fldUser") = If(user_fio, "")
                            row1("fldKodForm") = Kod_Form
                            row1("fldN") = txtN.Text
                            row1("fldFirm") = txtFirm.Text
                            row1("fldSite1") = txtSite1.Text
                            row1("fldSite2") = txtSite2.Text
                            row1("fldDate") = Add_RecDate(txtDate)
                            row1("fldFio1") = txtFio1.Text
                            row1("fldFio2") = txtFio2.Text
                            row1("fldFio3") = txtFio3.Text
                            row1("fldPost1") = txtPost1.Text 'Отпустил
                            row1("fldPost2") = txtPost2.Text 'Получил
                            row1("fldR1") = txtR1.Text
                            row1("fldR2") = txtR2.Text
                            ds.Tables("tblDemand").Rows.Add(row1)

                            update_table(ds, sdaDemand, "tblDemand", "fldK", row1, True, 1)
                        Next
                    End If
                End If

                Try
                    ' After saving, tblDemand is cleared and refilled so the grid shows the rows
                    ' as stored in the database.
                    ds.Tables("tblDemand").Rows.Clear()
                Catch e
                End Try

                sdaDemand.Fill(ds, "tblDemand")

            End If

        Else
            If ds.Tables("tblDemand").Rows.Count > 0 Then 'если таблица рассчетов НЕ пустая, то
            End If
        End If

        '* заполнение верхнего меню
        fillItem(MenuItem1, AddressOf MenuItem1_Click, MenuItem3, AddressOf MenuItem3_Click, "Demand")

    End Sub

    ''' <summary>
    ''' fill_ds saves and starts Timer1. sXlt is set afterwards, but before the tick, because a
    ''' Forms timer ticks on the UI thread only after this handler returns.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        fill_ds()
        'Отчёт Excell
        sXlt = CType(sender, ToolStripMenuItem).Tag

    End Sub
    ''' <summary>
    ''' Opens the template named by the item's Tag for editing under the "Demand" key.
    ''' </summary>
    Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        modifyXLT(CType(sender, ToolStripMenuItem).Tag, "Demand", True)
    End Sub

    ''' <summary>
    ''' Copies the header text boxes into every row so all lines agree, then saves. Timer1 starts
    ''' even when the table is empty, so excel can still show the no-data message.
    ''' </summary>
    Private Sub fill_ds()
        '***********************для записи в таблицу********************
        '*ДАнные из нескольких таблиц записываем в одну таблицу
        Dim row1 As DataRow
        If Me.ds.Tables("tblDemand").Rows.Count > 0 Then
            For Each row1 In ds.Tables("tblDemand").Rows
                ' Fields of deleted rows cannot be read or written, so such rows are skipped.
                If row1.RowState <> DataRowState.Deleted Then
                    row1("fldN") = txtN.Text
                    row1("fldFirm") = txtFirm.Text
                    row1("fldSite1") = txtSite1.Text
                    row1("fldSite2") = txtSite2.Text
                    row1("fldDate") = Add_RecDate(txtDate)
                    row1("fldFio1") = txtFio1.Text
                    row1("fldFio2") = txtFio2.Text
                    row1("fldFio3") = txtFio3.Text
                    row1("fldPost1") = txtPost1.Text 'Отпустил
                    row1("fldPost2") = txtPost2.Text 'Получил
                    row1("fldR1") = txtR1.Text
                    row1("fldR2") = txtR2.Text
                    row1("fldKodForm") = Kod_Form
                    row1("fldUser") = If(user_fio, "")

                End If
            Next

            '******************выполнение заполнения таблицы*************************
            '*обновление информации в таблице базы на сервере
            update_table(ds, sdaDemand, "tblDemand", "fldK", True)
        End If
        Timer1.Enabled = True

    End Sub

    ''' <summary>
    ''' Disables itself first so the report is built once per click. ds.Clear empties every table
    ''' before the re-read; if TypeOfVersion is not "0", tblDemand stays empty and excel reports no
    ''' data.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim i As Integer

        Timer1.Enabled = False

        ds.Clear()

        If TypeOfVersion = "0" Then 'jet
            c = New OleDbConnection(S_Con)
            da = New OleDbDataAdapter("SELECT fldDate, fldEdizm, fldFio1, fldFio2, fldFio3, fldFirm, fldk, fldKodForm, fldN, fldName, fldPost1, fldPost2, fldPrice, fldQ, fldQ1, fldR1, fldR2, fldSite1, fldSite2, fldUser FROM tblDemand where fldKodForm=? and fldUser=? ", c)
            da.SelectCommand.Parameters.AddWithValue("?", Trim(Kod_Form))
            da.SelectCommand.Parameters.AddWithValue("?", If(user_fio, ""))
            cm = New OleDbCommandBuilder(da)
            da.Fill(ds, "tblDemand")
        End If

        i = 1 + 7 + 3 + 6 'общее кол-во строк в форме
        Me.Refresh()

        Call excel()

    End Sub

    '*EXEL
    Private Sub excel()
        'Меняем таблицу Excel для реализации условий
        Dim k As Integer

        k = 7 + 3 + 1
        Dim DemandCells(k, 2) As String

        If ds.Tables(0).Rows.Count > 0 Then
            DemandCells(0, 0) = "NameOrg"
            ' Every header value comes from the first row only, since fill_ds made the header
            ' fields the same on every row.
            DemandCells(0, 2) = ds.Tables(0).Rows(0)("fldFirm")
            DemandCells(1, 0) = "&D_fldN"
            DemandCells(1, 2) = ds.Tables(0).Rows(0)("fldN")
            DemandCells(2, 0) = "&D_fldDate"
            DemandCells(2, 2) = ds.Tables(0).Rows(0)("fldDate")
            DemandCells(3, 0) = "&D_fldSite1"
            DemandCells(3, 2) = ds.Tables(0).Rows(0)("fldSite1")
            DemandCells(4, 0) = "&D_fldSite2"
            DemandCells(4, 2) = ds.Tables(0).Rows(0)("fldSite2")
            DemandCells(5, 0) = "&D_fldFio1"
            DemandCells(5, 2) = ds.Tables(0).Rows(0)("fldFio1")
            DemandCells(6, 0) = "&D_fldFio2"
            DemandCells(6, 2) = ds.Tables(0).Rows(0)("fldFio2")
            DemandCells(7, 0) = "&D_fldFio3"
            DemandCells(7, 2) = ds.Tables(0).Rows(0)("fldFio3")
            DemandCells(8, 0) = "&D_fldPost1"
            DemandCells(8, 2) = ds.Tables(0).Rows(0)("fldPost1")
            DemandCells(9, 0) = "&D_fldR1"
            DemandCells(9, 2) = ds.Tables(0).Rows(0)("fldR1")
            DemandCells(10, 0) = "&D_fldPost2"
            DemandCells(10, 2) = ds.Tables(0).Rows(0)("fldPost2")
            DemandCells(11, 0) = "&D_fldR2"
            DemandCells(11, 2) = ds.Tables(0).Rows(0)("fldR2")

            Dim Excl As frmLine
            Excl = New frmLine
            ' GlPar is assigned before the report window is shown, so the window can read the
            ' template, data and cell map from it.
            GlPar = New At_ExcelPar(sXlt, "Demand", ds, "tblDemand", 7 + 4 + 7 + 7, 20, False, 25, 20, DemandCells, k, False, Me, "", "", "", "", 0, "", "", "", "", "", "", "", "")
            Excl.Text = Excl.Text + " - " + Me.Text
            ' The report window is owned by PPMain when it exists, otherwise by this form.
            If PPMain IsNot Nothing Then
                Excl.Show(PPMain)
            Else
                Excl.Show(Me)
            End If
        Else
            MsgShow(Me, s5, 0, s2) 'No data for print.
        End If
        ' Timer2 starts in both branches, so the grid's table is always reloaded after a print
        ' attempt.
        Timer2.Enabled = True
    End Sub

    ''' <summary>
    ''' Runs once per print and reloads this user's demand lines into the table bound to the grid;
    ''' the rows are cleared first so Fill does not add rows next to those already present.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Timer2.Enabled = False
        ds.Tables("tblDemand").Rows.Clear()
        sdaDemand.Fill(ds, "tblDemand")
    End Sub

    '*MENU
    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        ' Opens the help page for this form through showHTM.
        showHTM("\f5\comprin.htm")
    End Sub 'MenuItem5_Click
End Class
