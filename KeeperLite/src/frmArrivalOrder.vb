''' <summary>
''' Shows a receipt built from the temporary tblOrder rows that belong to the current form code and
''' user, and prints it through a report template. On construction, init_comp translates captions
''' when Lang is "2", loads the stored rows into the grid and fills the header boxes. If the user
''' agrees and K_Motion items are selected, it deletes those rows and rebuilds them from outlay
''' motions (Kod_Form "1") or devices (Kod_Form "2"), then reloads them. Printing goes through
''' fill_ds, Timer1_Tick, excel and Timer2_Tick in that order, all working on the shared DataSet ds
''' and the adapter sdaOrder.
''' </summary>
Public Class frmArrivalOrder
    Inherits Parent

    'строка запроса для инструкции SELECT
    Dim s_Add As String = ""
    'локализация
    Dim s2 As String = "Внимание ..."
    ''' <summary>
    ''' s2 is the caption of every message box here and s3 is the reload question; init_comp
    ''' replaces both, and s4 and s5, with English text when Lang is "2".
    ''' </summary>
    Dim s3 As String = "Загрузить данные из таблиц?"
    ''' <summary>
    ''' Unit label put on device rows, where each device counts as one piece.
    ''' </summary>
    Dim s4 As String = "Шт."
    ''' <summary>
    ''' Shown by excel when tblOrder has no rows to print.
    ''' </summary>
    Dim s5 As String = "Нет данных для печати."

    ''' <summary>
    ''' Holds tblOrder, the rows bound to the grid, plus tblOutlay or tblDevice, which are filled
    ''' only as sources for rebuilding tblOrder.
    ''' </summary>
    Dim ds As New DataSet()

    ''' <summary>
    ''' c, da and cm are used only by Timer1_Tick, which reloads tblOrder through its own connection
    ''' with an explicit column list before printing.
    ''' </summary>
    Dim c As OleDb.OleDbConnection 'Соединение с источником данных
    Dim da As OleDb.OleDbDataAdapter
    Dim cm As OleDb.OleDbCommandBuilder

    ''' <summary>
    ''' sdaOrder reads tblOrder for the current form code and user, and cb1 gives it generated
    ''' insert, update and delete commands; it is the adapter handed to update_table and used for
    ''' every refill.
    ''' </summary>
    Dim sdaOrder As OleDb.OleDbDataAdapter
    ''' <summary>
    ''' sdaOutlay and sdaDevice start with placeholder queries; init_comp replaces their CommandText
    ''' with joined queries ending in s_Add before filling.
    ''' </summary>
    Dim sdaOutlay As OleDb.OleDbDataAdapter
    Dim sdaDevice As OleDb.OleDbDataAdapter
    Dim cb1 As OleDb.OleDbCommandBuilder
    ''' <summary>
    ''' Gets its text and parameters only just before it deletes the user's old tblOrder rows.
    ''' </summary>
    Dim scdel As OleDb.OleDbCommand
    Dim odc As OleDb.OleDbConnection

    ''' <summary>
    ''' Template tag taken from the print menu item and passed to At_ExcelPar in excel.
    ''' </summary>
    Dim sXlt As String = ""

    Public Sub New()

        ' Этот вызов является обязательным для конструктора форм Windows Forms.
        InitializeComponent()

        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        init_comp()
    End Sub

    ''' <summary>
    ''' Translates the captions, builds the adapters, binds the grid, fills the header boxes and, on
    ''' confirmation, rebuilds tblOrder from the selected items.
    ''' </summary>
    Private Sub init_comp()

        ' Column headers are set by index 0 to 4, so the grid must keep its five designer columns
        ' in this order.
        If Lang = "2" Then
            ' локализация
            s2 = "Attention ..."
            s3 = "Load data from table?"
            s4 = "Pieces"
            s5 = "No data for print."

            ' локализация
            Me.Text = "Receipt"
            Me.MenuItem5.Text = "Help"
            Me.MenuItem1.Text = "Print report"
            Me.MenuItem3.Text = "Modify template"
            Me.Label1.Text = "Receipt N"
            Me.Label2.Text = "Company"
            Me.Label3.Text = "Department"
            Me.Label4.Text = "Date"
            Me.Label5.Text = "Warehouse"
            Me.Label6.Text = "Supplier"
            Me.Label7.Text = "N document"
            Me.Label8.Text = "Accompanying"
            Me.Label9.Text = "Of payment"
            Me.Label10.Text = "Take"
            Me.Label11.Text = "Post"
            Me.Label12.Text = "Signature"
            Me.Label13.Text = "Signature"
            Me.Label14.Text = "Post"
            Me.Label15.Text = "Give:"


            DataGridView1.Columns(0).HeaderText = "Name"
            DataGridView1.Columns(1).HeaderText = "Unit"
            DataGridView1.Columns(2).HeaderText = "Quantity"
            DataGridView1.Columns(3).HeaderText = "Take"
            DataGridView1.Columns(4).HeaderText = "Sum total"
        End If

        'Заполняем дата сет - !!! Ключевой момент - наполнение дата гридов    
        If TypeOfVersion = "0" Then
            ' The connection, adapters and delete command are created only when TypeOfVersion is
            ' "0".
            odc = New OleDb.OleDbConnection(S_Con)

            'очистка таблиц перед заполнением
            Try
                ' On the first call ds has no tblOrder yet, so ds.Tables returns Nothing and the
                ' exception from Rows.Clear is swallowed.
                ds.Tables("tblOrder").Rows.Clear()
            Catch ex As Exception
            End Try

            sdaOrder = New OleDb.OleDbDataAdapter("SELECT tblOrder.* " & _
                        "FROM tblOrder  where tblOrder.fldKodForm=? and tblOrder.fldUser=? ", odc)
            ' OleDb parameters are positional, so the names are ignored and the order must match
            ' the ? marks: form code first, then user, with a Nothing user sent as an empty
            ' string.
            sdaOrder.SelectCommand.Parameters.AddWithValue("@fldKodForm", Trim(Kod_Form))
            sdaOrder.SelectCommand.Parameters.AddWithValue("@fldUser", If(user_fio, ""))
            cb1 = New OleDb.OleDbCommandBuilder(sdaOrder)
            ' Loading the schema first gives tblOrder its columns and key even when the query
            ' returns no rows, so NewRow works on an empty table.
            sdaOrder.FillSchema(ds, SchemaType.Source, "tblOrder")
            sdaOrder.Fill(ds, "tblOrder")

            sdaOutlay = New OleDb.OleDbDataAdapter("SELECT tblMotionOutlay.fldQMotion, tblMotionOutlay.fldKodMotion, tblArrivalOutlay.fldPrice, tblSprSupplier.fldName AS NameSupp, tblEdizm.fldName AS NameEdizm, tblTypeOutlay.fldNameTypeOutlay, tblModelOutlay.fldNameModelOutlay, tblSprDepot.fldName AS NameDepot " & _
                        "FROM tblMotionOutlay INNER JOIN tblArrivalOutlay ON tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay, tblSprSupplier, tblEdizm, tblModelOutlay, tblSprDepot, tblTypeOutlay", odc)

            sdaDevice = New OleDb.OleDbDataAdapter("SELECT tblDevice.fldPrice, tblDevice.fldKodDevice, tblSprType.fldNameType, tblSprModel.fldNameModel, tblSprSupplier.fldName AS fldNameSupplier, tblSprDepot.fldName AS fldNameDepot, tblSprDepot.fldKodDepot, tblSprModel.fldKodModel, tblSprSupplier.fldKodSupplier, tblSprType.fldKodType " & _
                        "FROM tblDevice INNER JOIN tblSprType ON tblDevice.fldKodType = tblSprType.fldKodType, tblSprSupplier, tblSprDepot, tblSprModel", odc)

            scdel = New OleDb.OleDbCommand("", odc)
        End If

        Dim i As Integer
        Dim r As DataRow
        Dim r1 As DataRow
        Dim r2 As DataRow
        Dim r3 As DataRow

        ' Only the five designer columns are shown, each mapped to a tblOrder field through
        ' DataPropertyName.
        DataGridView1.AutoGenerateColumns = False

        ' Binding through BindingSource1 lets later Rows.Clear and Fill calls on the same
        ' DataTable reach the grid without rebinding.
        DataGridView1.DataSource = BindingSource1

        BindingSource1.DataSource = ds.Tables("tblOrder")
        DataGridView1.Columns(0).DataPropertyName = "fldName"
        DataGridView1.Columns(1).DataPropertyName = "fldEdizm"
        DataGridView1.Columns(1).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        DataGridView1.Columns(2).DataPropertyName = "fldQ"
        DataGridView1.Columns(2).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DataGridView1.Columns(3).DataPropertyName = "fldQ1"
        DataGridView1.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        DataGridView1.Columns(4).DataPropertyName = "fldS"
        DataGridView1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Builds one "?" test per selected item; for example, K_Motion 3 with Kod_Form "1" gives
        ' three tblMotionOutlay.fldKodMotion=? tests joined by two OR.
        For i = 0 To K_Motion - 1
            Select Case Kod_Form
                Case "1"
                    s_Add &= " tblMotionOutlay.fldKodMotion=? "
                Case "2"
                    s_Add &= " tblDevice.fldKodDevice=? "
            End Select
            ' OR goes only between tests, so with one item s_Add holds a single test.
            If K_Motion > 1 And i < K_Motion - 1 Then s_Add &= " OR "
        Next

        ' Header values come from the first stored row; with no rows the boxes get "?", number "1"
        ' and today's date.
        If ds.Tables("tblOrder").Rows.Count > 0 Then
            r1 = ds.Tables("tblOrder").Rows(0)
            Call Set_RecDate(r1("fldDate"), Me.txtDate)

            txtN.Text = r1("fldN")
            txtFirm.Text = r1("fldFirm")
            txtD1.Text = r1("fldD1")
            txtD2.Text = r1("fldD2")
            txtPost1.Text = r1("fldPost1")
            txtPost2.Text = r1("fldPost2")
            txtR1.Text = r1("fldR1")
            txtR2.Text = r1("fldR2")
            txtSite.Text = r1("fldSite")
        Else
            Me.txtDate.Value = Today
            Me.txtN.Text = "1"
            Me.txtFirm.Text = "?"
            Me.txtD1.Text = "?"
            Me.txtD2.Text = "?"
            Me.txtPost1.Text = "?"
            Me.txtPost2.Text = "?"
            Me.txtR1.Text = "?"
            Me.txtR2.Text = "?"
            Me.txtSite.Text = "?"
            Me.txtDepot.Text = "?"
        End If

        ' Only when the user confirms s3 are the rows rebuilt; otherwise depot and supplier are
        ' taken from the stored rows.
        If MsgShow(Me, s3, MsgButtons.YesNo, s2) Then

            ' With no selected items nothing is deleted and the stored rows stay as they are.
            If K_Motion > 0 Then
                'удаляем записи из текущей временной таблицы         
                scdel.CommandText = "DELETE FROM tblOrder WHERE (fldKodForm=?) and (fldUser=?) "
                scdel.Parameters.Clear()
                scdel.Parameters.AddWithValue("@fldKodForm", Trim(Kod_Form))
                scdel.Parameters.AddWithValue("@fldUser", If(user_fio, ""))
                ' The connection is opened only if it is closed and is left open afterwards.
                If scdel.Connection.State = ConnectionState.Closed Then scdel.Connection.Open()
                ' The count is not checked, since deleting zero rows is normal on first use.
                If scdel.ExecuteNonQuery() = 0 Then
                End If

                'вызываем SELECT - AR
                'очистка таблиц перед заполнением
                Try
                    ' Empties the in-memory copy so it matches the table that was just cleared
                    ' before new rows are added.
                    ds.Tables("tblOrder").Rows.Clear()
                Catch ex As Exception
                End Try

                Select Case Kod_Form
                    Case "1"
                        ' The ? marks in s_Add are filled in order by the parameters below, so
                        ' Arr_Motion(i) feeds the i-th test.
                        sdaOutlay.SelectCommand.CommandText = "SELECT tblMotionOutlay.fldQMotion, tblMotionOutlay.fldKodMotion, tblArrivalOutlay.fldPrice, tblSprSupplier.fldName AS NameSupp, tblEdizm.fldName AS NameEdizm, tblTypeOutlay.fldNameTypeOutlay, tblModelOutlay.fldNameModelOutlay " & _
                            "FROM ((((tblMotionOutlay INNER JOIN tblArrivalOutlay ON tblMotionOutlay.fldKodArrivalOutlay = tblArrivalOutlay.fldKodArrivalOutlay) INNER JOIN tblSprSupplier ON tblArrivalOutlay.fldKodSupplier = tblSprSupplier.fldKodSupplier) INNER JOIN tblEdizm ON tblArrivalOutlay.fldKodEdizm = tblEdizm.fldKodEdizm) INNER JOIN tblModelOutlay ON tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay) INNER JOIN tblTypeOutlay ON tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay  where " & s_Add
                        sdaOutlay.SelectCommand.CommandText &= " ORDER BY fldNameTypeOutlay, fldNameModelOutlay"
                        sdaOutlay.SelectCommand.Parameters.Clear()
                        For i = 0 To K_Motion - 1
                            sdaOutlay.SelectCommand.Parameters.AddWithValue("@fldKodMotion" & i, If(Arr_Motion(i), ""))
                        Next
                        ' Fill appends to tblOutlay when that table already exists in ds.
                        sdaOutlay.Fill(ds, "tblOutlay")

                        If ds.Tables("tblOutlay").Rows.Count > 0 Then
                            ' The supplier box takes its value from the first returned row.
                            txtSupp.Text = ds.Tables("tblOutlay").Rows(0)("NameSupp")
                            For Each r1 In ds.Tables("tblOutlay").Rows
                                r = ds.Tables("tblOrder").NewRow
                                ' Name is built as "Type ( Model ) ".
                                r("fldName") = r1("fldNameTypeOutlay") & _
                                        " ( " & r1("fldNameModelOutlay") & " ) "
                                r("fldEdizm") = r1("NameEdizm")
                                ' fldQ and fldQ1 both start as the moved quantity, stored as text.
                                r("fldQ") = r1("fldQMotion").ToString
                                r("fldQ1") = r1("fldQMotion").ToString
                                ' Sum is quantity times price rounded to two decimals; for
                                ' example, 3 × 12.34 gives 37.02.
                                r("fldS") = Math.Round(r1("fldQMotion") * r1("fldPrice"), 2)
                                r("fldUser") = If(user_fio, "")
                                r("fldKodForm") = Kod_Form
                                ' Header fields come from the text boxes; txtDepot is not filled
                                ' from this query.
                                r("fldDepot") = Me.txtDepot.Text
                                r("fldSupp") = r1("NameSupp")
                                r("fldN") = Me.txtN.Text
                                r("fldFirm") = Me.txtFirm.Text
                                r("fldSite") = Me.txtSite.Text
                                r("fldDate") = Add_RecDate(Me.txtDate)
                                r("fldD1") = Me.txtD1.Text
                                r("fldD2") = Me.txtD2.Text
                                r("fldPost1") = Me.txtPost1.Text
                                r("fldPost2") = Me.txtPost2.Text
                                r("fldR1") = Me.txtR1.Text
                                r("fldR2") = Me.txtR2.Text

                                ' Each new row is added to the table and passed straight to
                                ' update_table with sdaOrder.
                                ds.Tables("tblOrder").Rows.Add(r)

                                Call update_table(ds, sdaOrder, "tblOrder", "fldK", r, True, 1)
                            Next
                        End If

                    ' Each device gives one row with quantity "1", unit s4 and a sum equal to the
                    ' device price.
                    Case "2"
                        sdaDevice.SelectCommand.CommandText = "SELECT tblDevice.fldPrice, tblDevice.fldKodDevice, tblSprType.fldNameType, tblSprModel.fldNameModel, tblSprSupplier.fldName AS fldNameSupplier, tblSprModel.fldKodModel, tblSprSupplier.fldKodSupplier, tblSprType.fldKodType " & _
                            "FROM ((tblDevice INNER JOIN tblSprType ON tblDevice.fldKodType = tblSprType.fldKodType) INNER JOIN tblSprSupplier ON tblDevice.fldKodSupplier = tblSprSupplier.fldKodSupplier) INNER JOIN tblSprModel ON tblDevice.fldKodModel = tblSprModel.fldKodModel  where " & s_Add
                        sdaDevice.SelectCommand.CommandText &= " ORDER BY fldNameType, fldNameModel "
                        sdaDevice.SelectCommand.Parameters.Clear()
                        For i = 0 To K_Motion - 1
                            sdaDevice.SelectCommand.Parameters.AddWithValue("@fldKodDevice" & i, If(Arr_Motion(i), ""))
                        Next
                        sdaDevice.Fill(ds, "tblDevice")

                        If ds.Tables("tblDevice").Rows.Count > 0 Then
                            r2 = ds.Tables("tblDevice").Rows(0)
                            ' The supplier box takes its value from the first device row.
                            txtSupp.Text = r2("fldNameSupplier")
                            For Each r3 In ds.Tables("tblDevice").Rows
                                r = ds.Tables("tblOrder").NewRow
                                r("fldName") = r3("fldNameType") & _
                                        " ( " & r3("fldNameModel") & " ) "
                                r("fldEdizm") = Me.s4
                                r("fldQ") = "1"
                                r("fldQ1") = "1"
                                r("fldS") = r3("fldPrice")
                                r("fldUser") = If(user_fio, "")
                                r("fldKodForm") = Kod_Form
                                r("fldDepot") = Me.txtDepot.Text
                                r("fldSupp") = r3("fldNameSupplier")
                                r("fldN") = Me.txtN.Text
                                r("fldFirm") = Me.txtFirm.Text
                                r("fldSite") = Me.txtSite.Text
                                r("fldDate") = Add_RecDate(Me.txtDate)
                                r("fldD1") = Me.txtD1.Text
                                r("fldD2") = Me.txtD2.Text
                                r("fldPost1") = Me.txtPost1.Text
                                r("fldPost2") = Me.txtPost2.Text
                                r("fldR1") = Me.txtR1.Text
                                r("fldR2") = Me.txtR2.Text

                                ds.Tables("tblOrder").Rows.Add(r)

                                Call update_table(ds, sdaOrder, "tblOrder", "fldK", r, True, 1)
                            Next
                        End If
                End Select

                'Вызываем SELECT - AR
                'очистка таблиц перед заполнением
                Try
                    ' After the rebuild, the table is cleared and refilled from the database so
                    ' the grid shows what was stored.
                    ds.Tables("tblOrder").Rows.Clear()
                Catch ex As Exception
                End Try

                sdaOrder.Fill(ds, "tblOrder")

            Else
                ' список документов пуст
            End If

        ElseIf ds.Tables("tblOrder").Rows.Count > 0 Then
            ' Reload was declined, so depot and supplier come from the first stored row.
            txtDepot.Text = ds.Tables("tblOrder").Rows(0)("fldDepot")
            txtSupp.Text = ds.Tables("tblOrder").Rows(0)("fldSupp")
        End If

        ' формирование меню
        Call fillItem(MenuItem1, AddressOf MenuItem1_Click, MenuItem3, AddressOf MenuItem3_Click, "Order")
    End Sub

    ''' <summary>
    ''' fill_ds saves the rows and enables Timer1; sXlt is set before the tick can run, because the
    ''' tick waits until this handler returns.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' формирование документа
        Call fill_ds()
        sXlt = CType(sender, ToolStripMenuItem).Tag
    End Sub

    ''' <summary>
    ''' Passes the item's Tag and the report key "Order" to modifyXLT.
    ''' </summary>
    Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Call modifyXLT(CType(sender, ToolStripMenuItem).Tag, "Order", True)
    End Sub


    ''' <summary>
    ''' Copies the current header boxes into each non-deleted tblOrder row, saves through sdaOrder,
    ''' then hands printing to Timer1.
    ''' </summary>
    Private Sub fill_ds()

        If ds.Tables("tblOrder").Rows.Count > 0 Then

            Dim r As DataRow
            For Each r In ds.Tables("tblOrder").Rows
                ' Deleted rows are skipped because their fields cannot be written.
                If Not r.RowState = DataRowState.Deleted Then
                    r("fldDepot") = Me.txtDepot.Text
                    r("fldSupp") = Me.txtSupp.Text
                    r("fldN") = Me.txtN.Text
                    r("fldFirm") = Me.txtFirm.Text
                    r("fldSite") = Me.txtSite.Text
                    r("fldDate") = Add_RecDate(Me.txtDate)
                    r("fldD1") = Me.txtD1.Text
                    r("fldD2") = Me.txtD2.Text
                    r("fldPost1") = Me.txtPost1.Text
                    r("fldPost2") = Me.txtPost2.Text
                    r("fldR1") = Me.txtR1.Text
                    r("fldR2") = Me.txtR2.Text
                    r("fldKodForm") = Kod_Form
                    r("fldUser") = If(user_fio, "")
                    r("fldSite") = Me.txtSite.Text
                End If
            Next

            Call update_table(ds, sdaOrder, "tblOrder", "fldK", True)
        End If

        ' Printing is deferred to Timer1_Tick so it runs after this handler has finished.
        Me.Timer1.Enabled = True

    End Sub

    '-------------------------------------------------------------------------------------
    'при запуске формы процедура пересчёта и переноса данных в Windows форму для анализа
    '-------------------------------------------------------------------------------------
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Dim i As Integer
        ' The timer is disabled first so each print request fires only one tick.
        Me.Timer1.Enabled = False
        ' чистка датасета 
        ds.Clear()

        If TypeOfVersion = "0" Then
            'заполняем информацией таблицы
            c = New OleDb.OleDbConnection(S_Con) 'соединяемся с базой
            ' Same filter as sdaOrder, by form code and user, with the parameters in the same
            ' order.
            da = New OleDb.OleDbDataAdapter("SELECT fldD1, fldD2, fldDate, fldDepot, fldEdizm, fldFirm, fldk, " & _
                  "fldKodForm, fldN, fldName, fldPost1, fldPost2, " & _
                  "fldQ, fldQ1, fldR1, fldR2, fldS, fldSite, fldSupp, fldUser FROM tblOrder  where fldKodForm=? and fldUser=? ", c)
            da.SelectCommand.Parameters.AddWithValue("@fldKodForm", Trim(Kod_Form))
            da.SelectCommand.Parameters.AddWithValue("@fldUser", If(user_fio, ""))
            cm = New OleDb.OleDbCommandBuilder(da)
            da.Fill(ds, "tblOrder")
        End If
        i = 17
        Me.Refresh()

        excel()
    End Sub
    ''' <summary>
    ''' Builds a 12 × 3 array with the placeholder name in column 0 and the first row's value in
    ''' column 2, then opens frmLine with these values, the rows and the template in GlPar.
    ''' </summary>
    Private Sub excel()
        Dim s(,) As String
        Dim i As Integer
        Dim frml As frmLine


        i = 11
        ' ReDim s(11, 2) gives indexes 0 to 11 and 0 to 2; column 1 stays Nothing and i, still 11,
        ' is passed as the last index.
        ReDim s(i, 2)

        If ds.Tables("tblOrder").Rows.Count > 0 Then

            s(0, 0) = "&D_fldN"
            s(0, 2) = ds.Tables("tblOrder").Rows(0)("fldN")

            s(1, 0) = "&D_fldFirm"
            s(1, 2) = ds.Tables("tblOrder").Rows(0)("fldFirm")

            s(2, 0) = "&D_fldSite"
            s(2, 2) = ds.Tables("tblOrder").Rows(0)("fldSite")

            s(3, 0) = "&D_fldDate"
            s(3, 2) = ds.Tables("tblOrder").Rows(0)("fldDate")

            s(4, 0) = "&D_fldDepot"
            s(4, 2) = ds.Tables("tblOrder").Rows(0)("fldDepot")

            s(5, 0) = "&D_fldSupp"
            s(5, 2) = ds.Tables("tblOrder").Rows(0)("fldSupp")

            s(6, 0) = "&D_fldD1"
            s(6, 2) = ds.Tables("tblOrder").Rows(0)("fldD1")

            s(7, 0) = "&D_fldD2"
            s(7, 2) = ds.Tables("tblOrder").Rows(0)("fldD2")

            s(8, 0) = "&D_fldPost1"
            s(8, 2) = ds.Tables("tblOrder").Rows(0)("fldPost1")

            s(9, 0) = "&D_fldR1"
            s(9, 2) = ds.Tables("tblOrder").Rows(0)("fldR1")

            s(10, 0) = "&D_fldPost2"
            s(10, 2) = ds.Tables("tblOrder").Rows(0)("fldPost2")

            s(11, 0) = "&D_fldR2"
            s(11, 2) = ds.Tables("tblOrder").Rows(0)("fldR2")

            ' GlPar is assigned before the form is shown.
            frml = New frmLine
            GlPar = New At_ExcelPar(sXlt, "Order", ds, "tblOrder", 25, 20, False, 25, 20, s, i, False, Me, "", "", "", "", 0, "", "", "", "", "", "", "", "")
            frml.Text &= " - " & Me.Text
            ' The line form is owned by PPMain when it exists, otherwise by this form.
            If PPMain IsNot Nothing Then
                frml.Show(PPMain)
            Else
                frml.Show(Me)
            End If
        Else
            Call MsgShow(Me, s5, MsgButtons.OK, s2)
        End If

        ' Timer2 is started in both branches so tblOrder is always refilled after a print attempt.
        Timer2.Enabled = True

    End Sub

    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' Runs once per print and reloads tblOrder through sdaOrder, since Timer1_Tick emptied ds
        ' and filled it through a different adapter.
        Me.Timer2.Enabled = False

        'очистка таблицы перед заполнением
        ds.Tables("tblOrder").Rows.Clear()
        sdaOrder.Fill(ds, "tblOrder")
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        ' Opens the help page for this form.
        showHTM("\f5\comprin.htm")
    End Sub
End Class
