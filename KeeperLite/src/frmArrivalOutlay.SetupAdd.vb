' Sets up and drives a form for recording arrivals of account materials. init_comp puts English
' captions on the controls when Lang is "2", shows the edit commands only to users with rights on
' the arrival and motion tables, and builds OleDb adapters that fill the shared DataSet ds with
' lookup tables. It then loads the combo boxes and list columns and may call refr1. Adding runs
' btnAdd_Click → addIt → add: a type/model picker opens if needed, then a new arrival row is saved
' and shown in lsv1. Database calls run only when TypeOfVersion is "0".
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports System.IO

Partial Public Class frmArrivalOutlay
    Inherits Parent

    ''' <summary>
    ''' Runs the form setup in a fixed order. The lookup tables must be in ds before init_cmb reads
    ''' them, and the list columns must exist before refr1 fills rows. SetPgr moves the progress bar
    ''' through the stages.
    ''' </summary>
    Private Sub init_comp()
        InitPgr(100)
        SetPgr(3)

        ' The English captions and messages are set only for Lang "2". Any other value keeps the
        ' designer texts, and the s-variables are then not assigned here.
        If Lang = "2" Then
            s1 = "Set a kind of a material."
            s2 = "Mistake ..."
            s5 = "Record is not found. Probably, it has been deleted by other employee on a network."
            s6 = "There are records about movement. You are assured?" & Chr(13) & "Records about movement will be removed!"
            s8 = "The quantity cannot be less "
            s9 = "Attention ..."
            s10 = "Moving cannot be executed." & Chr(13) & "The rest of a material zero."
            s11 = "Delivery date"
            s12 = "Type of a material"
            s13 = "Kind of a material"
            s14 = "Sum"
            s15 = "Quantity"
            s16 = "Price"
            s18 = "Rest"
            s19 = "Account number"
            s20 = "Date"
            s25 = "Supplier"
            s29 = "Payer"
            s30 = "Addition"
            s31 = "You really wish to delete record."
            s32 = "You wish to save changes of data?"
            s33 = "Working life"
            s34 = "By your query data are not found."

            s70 = "Account materials are not found."
            s71 = "Request are not present. Will choose new?"

            Text = "Parties of account materials"
            GroupBox3.Text = " Search "
            GroupBox2.Text = " Type, kind of materials "
            GroupBox1.Text = " In detail "
            cDateA.Text = "Delivery date"
            cDateLife.Text = "Working life"
            cSupp.Text = "Supplier"
            cRest.Text = "Rest > 0"
            cPeople.Text = "Responsible employee"
            cBillNom.Text = "Account"
            CheckBox1.Text = "First symbol"

            Label1.Text = "Type of a material"
            Label2.Text = "Kind of a material"
            Label13.Text = "Delivery date"
            Label6.Text = "Account number"
            Label7.Text = "Date"
            Label8.Text = "Invoice number"
            Label9.Text = "Date"
            Label10.Text = "Payment Number"
            Label11.Text = "Date"
            Label5.Text = "Quantity"
            Label12.Text = "Sum"
            Label15.Text = "Sum1"
            Label16.Text = "Price"
            Label17.Text = "Price1"
            Label14.Text = "Working life"
            Label3.Text = "Supplier"
            Label4.Text = "Unit"
            Label30.Text = "Note"
            Label26.Text = "Rate of exchange"
            Label29.Text = "Price on rate"
            Label34.Text = "Payer"
            Label35.Text = "Addition"
            Label18.Text = "Responsible employee"

            ToolTip2.ToolTipTitle = "In detail"

            ToolTip1.ToolTipTitle = "Purpose of the button"

            ToolTip1.SetToolTip(Button8, "Expand tree")
            ToolTip1.SetToolTip(Button7, "Collapse tree")

            ToolTip1.SetToolTip(Button10, "Choice of the period")
            ToolTip1.SetToolTip(Button4, "Choice of the period")

            ToolTip1.SetToolTip(Button15, "Search in the list")
            ToolTip1.SetToolTip(Button14, "Search of the employee")
            ToolTip1.SetToolTip(Button1, "Search in the list")

            ToolTip1.SetToolTip(Button3, "Search in the list")
            ToolTip1.SetToolTip(Button2, "Search in the list")
            ToolTip1.SetToolTip(btnS, "Choice of a kind of account materials")
            ToolTip1.SetToolTip(Button5, "Search of the employee")

            ToolTip1.SetToolTip(Button16, "To calculate")
            ToolTip1.SetToolTip(Button11, "To calculate")
            ToolTip1.SetToolTip(Button12, "To calculate")

            ToolTip1.SetToolTip(btnSave, "To save changes of data")
            ToolTip1.SetToolTip(btnAdd, "To add record")
            ToolTip1.SetToolTip(btnDel, "To delete record")
            ToolTip1.SetToolTip(Button9, "To refresh data")

            ToolTip1.SetToolTip(Button6, "Search")

            ToolTip1.SetToolTip(Button13, "To refresh type, kind of materials")

            btnSave.Text = "Save data"
            btnAdd.Text = "Add data"
            btnDel.Text = "To delete"

            ItemMove.Text = "To move"

            MenuItem5.Text = "To show materials"

            MenuItem20.Text = "Save data"
            MenuItem21.Text = "Add data - Insert"
            MenuItem22.Text = "Delete data - Delete"
            MenuItem23.Text = "Print"
            MenuItem24.Text = "Edit template"

            MenuItem1.Text = "To show the request"

            Button17.Text = "Helpmate"
        End If

        ' Clears the detail fields before any record is shown. "xxx" is the value this file uses
        ' for "nothing chosen", and the type and model tags are compared against it in addIt.
        txtBillNom.Text = EmptyString
        txtWayBillNom.Text = EmptyString
        txtPayNom.Text = EmptyString
        txtNote.Text = EmptyString
        txtPeople.Text = EmptyString
        ' add writes txtPeople.Tag into fldKodPeopleM, so a record saved with no employee picked
        ' stores "xxx".
        txtPeople.Tag = "xxx"
        txtPrice1.Text = 0
        txtSum1.Text = 0
        tPeople.Text = EmptyString
        tPeople.Tag = "xxx"

        SetPgr(5)

        ' Attaches the shared RefrTxt handler to the Leave event of the four free-text boxes.
        AddHandler txtBillNom.Leave, AddressOf RefrTxt
        AddHandler txtWayBillNom.Leave, AddressOf RefrTxt
        AddHandler txtPayNom.Leave, AddressOf RefrTxt
        AddHandler txtNote.Leave, AddressOf RefrTxt

        ' Access is asked about each table once. Save, Add and Delete depend only on rights to
        ' tblArrivalOutlay. Moving needs rights to both tables, so it is hidden when either check
        ' is False.
        fff1 = Access("tblArrivalOutlay")
        fff2 = Access("tblMotionOutlay")
        btnSave.Visible = fff1
        btnAdd.Visible = fff1
        btnDel.Visible = fff1
        MenuItem20.Visible = fff1
        MenuItem21.Visible = fff1
        MenuItem22.Visible = fff1
        If fff1 = False Or fff2 = False Then
            ItemMove.Visible = False
        End If

        btnS.Tag = 0
        ' Adapters and commands are created only in server mode ("0"). init_cmb below reads ds
        ' tables in every mode, so in any other mode those tables must already be in ds.
        If TypeOfVersion = "0" Then
            'ðàáîòà ñ ñåðâåðîì
            odc = New OleDbConnection(S_Con)

            'äëÿ çàêàçîâ
            sdaOutlay = New OleDbDataAdapter( _
             "SELECT tblSprDop.fldNameDop, tblSprFirm.fldName as fldNameFirm, " & _
             "tblArrivalOutlay.fldCourseU, tblArrivalOutlay.fldPriceU, " & _
             "tblArrivalOutlay.fldKodPayer, tblArrivalOutlay.fldKodAdd, " & _
             "tblArrivalOutlay.fldKodArrivalOutlay, tblArrivalOutlay.fldKodTypeOutlay, " & _
             "tblArrivalOutlay.fldKodModelOutlay, tblArrivalOutlay.fldKodSupplier, " & _
             "tblArrivalOutlay.fldBillNom, tblArrivalOutlay.fldBillDate, " & _
             "tblArrivalOutlay.fldPayNom, tblArrivalOutlay.fldPayDate, " & _
             "tblArrivalOutlay.fldWayBillNom, tblArrivalOutlay.fldWayBillDate, " & _
             "tblArrivalOutlay.fldPrice, tblArrivalOutlay.fldKodEdizm, " & _
             "tblArrivalOutlay.fldQuantity, tblArrivalOutlay.fldSum, " & _
             "tblArrivalOutlay.fldDate, tblArrivalOutlay.fldKodDepot, " & _
             "tblArrivalOutlay.fldOperator, tblArrivalOutlay.fldNote, " & _
             "tblArrivalOutlay.fldRest, tblTypeOutlay.fldNameTypeOutlay, " & _
             "tblTypeOutlay.fldIcoTypeOutlay, tblModelOutlay.fldNameModelOutlay,  " & _
             " tblEdizm.fldName, tblSprSupplier.fldName AS expr1 " & _
             "FROM (((((tblArrivalOutlay INNER JOIN tblTypeOutlay " & _
             "ON tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay) " & _
             "INNER JOIN tblModelOutlay " & _
             "ON (tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay) " & _
             "AND (tblTypeOutlay.fldKodTypeOutlay = tblModelOutlay.fldKodTypeOutlay)) " & _
             "INNER JOIN tblEdizm ON tblArrivalOutlay.fldKodEdizm = tblEdizm.fldKodEdizm) " & _
             "INNER JOIN tblSprSupplier ON tblArrivalOutlay.fldKodSupplier = tblSprSupplier.fldKodSupplier) " & _
             "INNER JOIN tblSprFirm ON tblArrivalOutlay.fldKodPayer=tblSprFirm.fldKodFirm) " & _
             "INNER JOIN tblSprDop ON tblArrivalOutlay.fldKodAdd=tblSprDop.fldKodAdd WHERE tblArrivalOutlay.fldDate>=? and tblArrivalOutlay.fldDate<=? ", odc)
            ' OleDb binds parameters by position, not by name. So the first two parameters fill
            ' the two ? marks of the delivery-date range in the WHERE clause, lower bound first.
            sdaOutlay.SelectCommand.Parameters.Add("fldDate", OleDbType.DBDate)
            sdaOutlay.SelectCommand.Parameters.Add("fldDate1", OleDbType.DBDate)

            sdaOutlay.SelectCommand.Parameters.Add("fldDateLife", OleDbType.DBDate)
            sdaOutlay.SelectCommand.Parameters.Add("fldDateLife1", OleDbType.DBDate)

            sdaOutlay.SelectCommand.Parameters.Add("fldDate2", OleDbType.DBDate)
            sdaOutlay.SelectCommand.Parameters.Add("fldDate3", OleDbType.DBDate)
            sdaOutlay.SelectCommand.Parameters.Add("fldDateLife2", OleDbType.DBDate)
            sdaOutlay.SelectCommand.Parameters.Add("fldDateLife3", OleDbType.DBDate)

            'ðàáîòà ñ çàêàçàì
            sdaSelectOutlay = New OleDbDataAdapter("SELECT top 1 * FROM tblArrivalOutlay ", odc)
            ' The "top 1" query is not there to read data. It gives the command builder a
            ' single-table source to generate INSERT/UPDATE/DELETE from, which update_table later
            ' uses for "tblArrival".
            cbl6 = New OleDbCommandBuilder(sdaSelectOutlay)

            ' FillSchema gives "tblArrival" the real column types and key before Fill adds at most
            ' one row. add clears that row before building a new one.
            sdaSelectOutlay.FillSchema(ds, SchemaType.Source, "tblArrival") 'ç³ ñõåìîþ
            sdaSelectOutlay.Fill(ds, "tblArrival")

            ' Totals the moved quantity for one arrival key. The single ? is bound by the VarChar
            ' parameter added next.
            scmSelectQ = New OleDbCommand("SELECT SUM(fldQMotion) AS q, fldKodArrivalOutlay " & _
              "FROM tblMotionOutlay " & _
              "WHERE (fldKodArrivalOutlay = ?) " & _
              "GROUP BY fldKodArrivalOutlay", odc)
            scmSelectQ.Parameters.Add("fldKodArrivalOutlay", OleDb.OleDbType.VarChar)
            sQ = scmSelectQ.CommandText

            'äëÿ ðàáîòû ñ äâèæåíèåì
            sdaSelectMotion = New OleDbDataAdapter("SELECT top 1 * FROM tblMotionOutlay ", odc)
            ' Same pattern as for arrivals: a command builder over a one-row query, plus the
            ' schema of tblMotionOutlay loaded into ds.
            cbl7 = New OleDbCommandBuilder(sdaSelectMotion)
            sdaSelectMotion.FillSchema(ds, SchemaType.Source, "tblMotionOutlay") 'ç³ ñõåìîþ
            sdaSelectMotion.Fill(ds, "tblMotionOutlay")
        End If

        SetPgr(10)

        If TypeOfVersion = "0" Then
            'ðàáîòà ñ ïîñòàâùèêàìè
            sdaSprSupp = New OleDbDataAdapter("SELECT fldName, fldKodSupplier FROM tblSprSupplier ORDER BY fldName", odc)
            cbl2 = New OleDbCommandBuilder(sdaSprSupp)
            sdaSprSupp.Fill(ds, "tblSprSupplier")

            'ðàáîòà ñ åä. èçìåðåíèÿ
            sdaSprEdizm = New OleDbDataAdapter("SELECT fldName, fldKodEdizm FROM tblEdizm ORDER BY fldName", odc)
            cbl3 = New OleDbCommandBuilder(sdaSprEdizm)
            sdaSprEdizm.Fill(ds, "tblEdizm")

            'ðàáîòà ñ äîï
            sdaDop = New OleDbDataAdapter("SELECT fldNameDop, fldKodAdd FROM tblSprDop ORDER BY fldNameDop", odc)
            cbl4 = New OleDbCommandBuilder(sdaDop)
            sdaDop.Fill(ds, "tblSprDop")

            'ðàáîòà ñ ïëàòåëüùèêàìè
            sdaFirm = New OleDbDataAdapter("SELECT fldName, fldKodFirm FROM tblSprFirm ORDER BY fldName", odc)
            cbl5 = New OleDbCommandBuilder(sdaFirm)
            sdaFirm.Fill(ds, "tblSprFirm")
        End If

        ' Two supplier combos are filled from the same table, each with its own code array. add
        ' reads only cmbSupp with arrSupp.
        init_cmb("tblSprDop", "fldNameDop", "fldKodAdd", cmbAdd, arrAdd)
        init_cmb("tblSprFirm", "fldName", "fldKodFirm", cmbPayer, arrFirm)
        init_cmb("tblSprSupplier", "fldName", "fldKodSupplier", cmbSupp, arrSupp)
        init_cmb("tblSprSupplier", "fldName", "fldKodSupplier", cmbSupplier, arrSupplier)

        init_cmb("tblEdizm", "fldName", "fldKodEdizm", cmbEdizm, arrEdizm)

        SetPgr(20)

        ' iml2 serves the tree and iml1 serves the list. add stores images in iml1 under the type
        ' code as key.
        iml2 = New ImageList
        trv1.ImageList = iml2

        iml1 = New ImageList
        lsv1.SmallImageList = iml1
        lsv1.View = View.Details
        ' The column order here must match the str array built in add: date, type, kind, sum,
        ' quantity, price, rest, working life, account number, account date, supplier, payer,
        ' addition.
        lsv1.Columns.Add(s11, 110, HorizontalAlignment.Center)
        lsv1.Columns.Add(s12, 150, HorizontalAlignment.Left)
        lsv1.Columns.Add(s13, 150, HorizontalAlignment.Left)
        lsv1.Columns.Add(s14, 70, HorizontalAlignment.Right)
        lsv1.Columns.Add(s15, 70, HorizontalAlignment.Right)
        lsv1.Columns.Add(s16, 70, HorizontalAlignment.Right)
        lsv1.Columns.Add(s18, 80, HorizontalAlignment.Right)
        lsv1.Columns.Add(s33, 90, HorizontalAlignment.Center)
        lsv1.Columns.Add(s19, 100, HorizontalAlignment.Left)
        lsv1.Columns.Add(s20, 100, HorizontalAlignment.Center)
        lsv1.Columns.Add(s25, 100, HorizontalAlignment.Left)
        lsv1.Columns.Add(s29, 150, HorizontalAlignment.Left)
        lsv1.Columns.Add(s30, 70, HorizontalAlignment.Left)
        SetHeader(Me, lsv1)

        ' The delivery-date filter is turned on by default together with its period.
        set_perN(DateA, DateA1)
        cDateA.Checked = True

        SetPgr(25)

        ' refr1 runs when the form was opened for a given arrival or order, and again if
        ' PEnableLife is set. When both hold, it runs twice.
        If StrKodArrivalOutlayF <> "xxx" Or StrKodOrder <> "xxx" Then
            refr1()
        End If
        If PEnableLife Then
            refr1()
        End If
        ' The progress bar is completed and cleared here only when neither condition above called
        ' refr1.
        If StrKodArrivalOutlayF = "xxx" And StrKodOrder = "xxx" And PEnableLife = False Then
            SetPgr(100)
            ClearPgr()
        End If

    End Sub

    ''' <summary>
    ''' Copies each row's trimmed display field into the combo and its key into arr at the same
    ''' index, so arr(cmb.SelectedIndex) is the chosen code. Example: three suppliers give items
    ''' 0–2, arr(0)–arr(2), and item 0 selected. arr is not resized, so it must hold at least as
    ''' many slots as rows. An empty table leaves the combo disabled with SelectedIndex −1, and add
    ''' then refuses to save.
    ''' </summary>
    Private Sub init_cmb(ByVal nt As String, ByVal nf As String, ByVal nk As String, ByRef cmb As ComboBox, ByRef arr() As String)
        If ds.Tables(nt).Rows.Count > 0 Then

            Dim k As Integer
            For k = 0 To ds.Tables(nt).Rows.Count - 1
                cmb.Items.Add(Trim(ds.Tables(nt).Rows(k).Item(nf)))
                arr(k) = ds.Tables(nt).Rows(k).Item(nk)
            Next
            cmb.SelectedIndex = 0
        Else
            cmb.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds iml1 with one unkeyed image per row of tblArrivalOutlay, in row order, decoded from
    ''' each row's icon bytes. The preallocated buffer is replaced by each row's array. Any row with
    ''' unreadable image bytes makes Image.FromStream throw.
    ''' </summary>
    Private Sub init_image()
        Dim k As Integer

        Dim j(1500) As Byte
        iml1.Images.Clear()
        Dim imgData As MemoryStream
        For k = 0 To ds.Tables("tblArrivalOutlay").Rows.Count - 1
            j = ds.Tables("tblArrivalOutlay").Rows(k).Item("fldIcoTypeOutlay")
            imgData = New MemoryStream(j)
            iml1.Images.Add(System.Drawing.Image.FromStream(imgData))
        Next
    End Sub

    Private Sub addIt()
        Cursor = System.Windows.Forms.Cursors.WaitCursor
        ' Both tags must hold real codes to save at once. If either is "xxx", the user picks a
        ' type and kind first.
        If txtType.Tag <> "xxx" And txtModel.Tag <> "xxx" Then
            'èçâåñòíûé òèï è ìîäåëü èçäåëèÿ
            add()
        Else
            'íåèçâåñòíûé òèï è ìîäåëü èçäåëèÿ
            enable_SelectModel = False
            ' The picker form exchanges data through shared variables. The current codes go in
            ' through strKodType/strKodModel. Its choice is read back only when it sets
            ' enable_SelectModel to True.
            enable_Model = True
            strKodType = txtType.Tag
            strKodModel = txtModel.Tag
            Using f As New frmSprModelOutlayNew()
                f.ShowDialog(Me)
            End Using

            If enable_SelectModel Then
                enable_SelectModel = False
                txtType.Text = strTextType
                txtType.Tag = strKodType
                txtModel.Text = strTextModel
                txtModel.Tag = strKodModel
                btnS.Tag = strLife

                Try
                    ' btnS.Tag holds the working life in days from the picker. A non-numeric value
                    ' makes CInt throw, the error is ignored, and the date stays as it was.
                    txtDateLife.Value = txtDateLife.Value.AddDays(CInt(btnS.Tag))
                Catch ex As Exception
                End Try
                ' If adding the life left the date on today (for example, a life of 0 from a date
                ' set to today), the date is moved back one year. A life of 30 from today gives a
                ' date 30 days ahead and is kept.
                If CDate(txtDateLife.Value.ToShortDateString) = Today() Then
                    txtDateLife.Value = txtDateLife.Value.AddYears(-1)
                End If
            End If
            lsv1.Select()
            enable_Model = False

            ' Checked again after the picker. If the user closed it without choosing, a message is
            ' shown and focus goes to the picker button instead of saving.
            If txtType.Tag <> "xxx" And txtModel.Tag <> "xxx" Then
                'çàïîìíèëè èçâåñòíûé òèï è ìîäåëü èçäåëèÿ
                add()
            Else
                'íåèçâåñòíûé òèï è ìîäåëü èçäåëèÿ
                MsgShow(Me, s1, 2, s2)
                btnS.Select()
            End If
        End If
        Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        addIt()
    End Sub

    Private Sub add()
        ' All four lookups need a selection, because their indexes are used below to read the code
        ' arrays. A disabled empty combo leaves the index at −1 and stops the save here.
        If cmbSupp.SelectedIndex < 0 Or cmbEdizm.SelectedIndex < 0 Or cmbPayer.SelectedIndex < 0 Or cmbAdd.SelectedIndex < 0 Then
            MsgShow(Me, s2, 2, s9)
            Exit Sub
        End If
        Try
            ' "tblArrival" is used as a one-row staging table. Emptying it keeps only the new
            ' record for update_table. Any error while clearing is ignored.
            ds.Tables("tblArrival").Rows.Clear()
        Catch ex As Exception

        End Try

        ' add_tmp fills the key column before the other fields. That key is read back later for
        ' the icon query and for the list item's Tag.
        Dim dr As DataRow = ds.Tables("tblArrival").NewRow()
        add_tmp(dr, "fldKodArrivalOutlay")

        dr("fldKodTypeOutlay") = txtType.Tag
        dr("fldKodModelOutlay") = txtModel.Tag
        dr("fldKodSupplier") = arrSupp(cmbSupp.SelectedIndex)
        dr("fldKodEdizm") = arrEdizm(cmbEdizm.SelectedIndex)
        dr("fldWayBillNom") = txtWayBillNom.Text
        dr("fldWayBillDate") = Add_RecDate(txtWayBillDate)
        dr("fldBillNom") = txtBillNom.Text
        dr("fldBillDate") = Add_RecDate(txtBillDate)
        dr("fldDate") = Add_RecDate(txtDate)
        dr("fldPayNom") = txtPayNom.Text
        dr("fldPayDate") = Add_RecDate(dtpPayDate)
        ' The text box values are assigned to typed columns. DataRow converts them on assignment
        ' and throws if, for example, the sum text is not a number.
        dr("fldSum") = txtSum.Text
        dr("fldQuantity") = txtQuantity.Text
        dr("fldPrice") = txtPrice.Text
        ' A new arrival is saved with no depot ("xxx").
        dr("fldKodDepot") = "xxx"
        dr("fldOperator") = user_fio
        dr("fldNote") = txtNote.Text
        ' The rest starts equal to the quantity, because nothing has been moved out of the batch
        ' yet.
        dr("fldRest") = txtQuantity.Text
        dr("fldKodOrder") = StrKodOrderF
        dr("fldPrice1") = txtPrice1.Text
        dr("fldSum1") = txtSum1.Text
        dr("fldDateLife") = Add_RecDate(txtDateLife)
        dr("fldKodPeopleM") = txtPeople.Tag

        dr("fldCourseU") = txtCourseU.Text
        dr("fldPriceU") = txtPriceU.Text

        dr("fldKodPayer") = arrFirm(cmbPayer.SelectedIndex)
        dr("fldKodAdd") = arrAdd(cmbAdd.SelectedIndex)

        ' The row is added to ds in every mode, but written to the database only in server mode.
        add_Row(ds, dr, "tblArrival", "fldKodArrivalOutlay")
        If TypeOfVersion = "0" Then
            update_table(ds, sdaSelectOutlay, "tblArrival", "fldKodArrivalOutlay", dr, True, 1)
        End If

        Try
            ' tblArrivalOutlay is reused to hold just the new record's type icon. After this, the
            ' table that init_image reads contains at most this one row.
            ds.Tables("tblArrivalOutlay").Rows.Clear()
        Catch ex As Exception

        End Try
        If TypeOfVersion = "0" Then
            Dim scmIco As New OleDbCommand("SELECT tblArrivalOutlay.fldKodTypeOutlay, tblTypeOutlay.fldIcoTypeOutlay " & _
                "FROM tblArrivalOutlay, tblTypeOutlay " & _
                "WHERE tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay AND tblArrivalOutlay.fldKodArrivalOutlay=? ", odc)
            scmIco.Parameters.Add("fldKodArrivalOutlay", OleDbType.VarChar).Value = dr("fldKodArrivalOutlay")
            Using sdaIco As New OleDbDataAdapter(scmIco)
                sdaIco.Fill(ds, "tblArrivalOutlay")
            End Using
        End If
        If ds.Tables("tblArrivalOutlay").Rows.Count > 0 Then
            Dim dr1 As DataRow = ds.Tables("tblArrivalOutlay").Rows(0)
            ' A type's icon is added only once, keyed by the type code. Later rows of the same
            ' type reuse it through that key.
            If iml1.Images.Item(dr1("fldKodTypeOutlay")) Is Nothing Then
                Dim imgData As MemoryStream = New MemoryStream(CType(dr1("fldIcoTypeOutlay"), Byte()))

                iml1.Images.Add(CStr(dr1("fldKodTypeOutlay")), System.Drawing.Image.FromStream(imgData))
            End If
        End If

        ' Thirteen texts, one per lsv1 column. Index 6 (Rest) shows the quantity, matching fldRest
        ' above, and index 7 shows the stored working-life value.
        Dim str(12) As String
        str(0) = Add_RecDate(txtDate)
        str(1) = Trim(txtType.Text)
        str(2) = Trim(txtModel.Text)
        str(3) = txtSum.Text
        str(4) = txtQuantity.Text
        str(5) = txtPrice.Text
        str(6) = txtQuantity.Text
        str(7) = dr("fldDateLife")
        str(8) = txtBillNom.Text
        str(9) = Add_RecDate(txtBillDate)
        str(10) = cmbSupp.SelectedItem
        str(11) = cmbPayer.SelectedItem
        str(12) = cmbAdd.SelectedItem

        ' The image key is the type code used when the icon was added. Tag carries the record key
        ' so later actions can find the row.
        Dim Lvi As New ListViewItem(str, dr("fldKodTypeOutlay").ToString)
        Lvi.Tag = dr("fldKodArrivalOutlay")
        lsv1.Items.Add(Lvi)

        ' Only the new item is selected. It is scrolled into view at the top and focus goes back
        ' to the list.
        lsv1.SelectedItems.Clear()
        Lvi.Selected = True

        lsv1.TopItem = Lvi

        lsv1.Select()

    End Sub

    ''' <summary>
    ''' Opens the same type/kind picker as addIt but does not save. It shifts the working-life date
    ''' differently: a life of 0 moves the date back 365 days, and any other number n moves it by n
    ''' days (for example 180 moves it forward 180 days). A non-numeric life is ignored.
    ''' </summary>
    Private Sub btnS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnS.Click
        Cursor = System.Windows.Forms.Cursors.WaitCursor

        enable_SelectModel = False
        enable_Model = True
        strKodType = txtType.Tag
        strKodModel = txtModel.Tag
        Using f As New frmSprModelOutlayNew()
            f.ShowDialog(Me)
        End Using

        If enable_SelectModel Then
            enable_SelectModel = False
            txtType.Text = strTextType
            txtType.Tag = strKodType
            txtModel.Text = strTextModel
            txtModel.Tag = strKodModel
            btnS.Tag = strLife

            Dim ggg As Integer

            Try
                ggg = btnS.Tag
                If ggg = 0 Then
                    ggg = -365
                    txtDateLife.Value = txtDateLife.Value.AddDays(ggg)
                    GoTo es1
                Else
                    txtDateLife.Value = txtDateLife.Value.AddDays(ggg)
                End If
            Catch ex As Exception
            End Try

        End If
' Common ending for both the normal path and the zero-life jump: focus returns to the list, and
' the picker flag and cursor are reset.
es1:
        lsv1.Select()
        enable_Model = False
        Cursor = System.Windows.Forms.Cursors.Default
    End Sub

    Private Sub txtSum_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSum.Leave
        ' Each of the three numeric boxes is passed to test_int when the user leaves it.
        test_int(txtSum)
    End Sub

    Private Sub txtQuantity_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQuantity.Leave
        test_int(txtQuantity)
    End Sub

    Private Sub txtPrice_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPrice.Leave
        test_int(txtPrice)
    End Sub

End Class
