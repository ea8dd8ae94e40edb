''' <summary>
''' A form for editing the single record of tblCertificate1, with the English labels and prompt
''' applied when Lang is "2". On opening, init_comp loads that record into the text boxes, first
''' creating and saving a blank row if the table is empty. If the user agrees, it then overlays some
''' boxes with data of the device whose code is strKodDevice. Ds and the adapter sdaAkt are shared
''' by every method. Before a report, fill_ds copies the boxes back into row 0 and saves them, and
''' only then is the 46-entry placeholder/value array built from that row for the "Oc01" template.
''' </summary>
Public Class repo_SeleCertificateInput1
	''' <summary>
	''' s1 and s2 are the question and caption passed to MsgShow near the end of init_comp;
	''' init_comp swaps in English text for both when Lang is "2".
	''' </summary>
	Dim s1 As String = "Хотите загрузить данные из таблиц ?"
	Dim s2 As String = "Внимание ..."

	''' <summary>
	''' Ds holds tblCertificate1 and, once the user confirms the device prompt, tblDevice; it lives
	''' as long as the form, so fill_ds and the report methods see what init_comp loaded.
	''' </summary>
	Dim Ds As New DataSet
	''' <summary>
	''' sdaAkt reads the 47 columns of tblCertificate1: fldK plus the 46 fields that have a text box
	''' each.
	''' </summary>
	Dim sdaAkt As OleDb.OleDbDataAdapter
	Dim sdaDevice As OleDb.OleDbDataAdapter
	''' <summary>
	''' The command builder derives insert and update commands for sdaAkt from its single-table
	''' SELECT and the schema read by FillSchema, which is what lets the row changes later be
	''' written back.
	''' </summary>
	Dim cb As OleDb.OleDbCommandBuilder
	Dim odc As OleDb.OleDbConnection

	''' <summary>
	''' init_comp must run after InitializeComponent because it writes to labels, menu items and
	''' text boxes the designer creates.
	''' </summary>
	Public Sub New()

		' Этот вызов является обязательным для конструктора форм Windows Forms.
		InitializeComponent()

		' Добавьте все инициализирующие действия после вызова InitializeComponent().
		init_comp()
	End Sub


	Private Sub init_comp()
		If Lang = "2" Then
			s1 = "Load data from table?"
			s2 = s_err2
			Me.Text = "Putting into operation"
			Label30.Text = "Company-recipient"
			Label3.Text = "Phone"
			Label4.Text = "Bank details"
			Label1.Text = "Name"
			Label2.Text = "Address"
			Label5.Text = "Department"
			Label31.Text = "Company-sender"
			Label8.Text = "Phone"
			Label7.Text = "Bank details"
			Label10.Text = "Name"
			Label9.Text = "Address"
			Label6.Text = "Department"
			Label32.Text = "Reason of document"
			Label16.Text = "Name object"
			Label20.Text = "Other characteristics"
			Label12.Text = "Member"
			Label11.Text = "Date"
			Label13.Text = "Code"
			Label14.Text = "Inventory"
			Label15.Text = "Works"
			Label17.Text = "The whereabouts"
			Label18.Text = "Value"
			Label19.Text = "Life time"
			Label21.Text = "To specifications"
			Label22.Text = "Revision"
			Label23.Text = "The conclusion of a commission"
			Label28.Text = "Take"
			Label24.Text = "Tech. documentation"
			Label33.Text = "Commission"
			Label25.Text = "Manager"
			Label26.Text = "Members"
			Label27.Text = "Give"
			Label28.Text = "Take"
			Label29.Text = "Chief accountant"
			MenuItem5.Text = "Help"
			MenuItem1.Text = "Print report"
			MenuItem3.Text = "Edit template"

		End If

		' The connection and both adapters are built only when TypeOfVersion is "0"; every later
		' step uses them and the tblCertificate1 table they fill.
		If TypeOfVersion = "0" Then
			odc = New OleDb.OleDbConnection(S_Con)
			' The query joins tblDevice to three lookup tables with INNER JOIN, so a device whose
			' supplier, type or model code has no matching lookup row returns no row at all and
			' the device overlay below is skipped.
			sdaDevice = New OleDb.OleDbDataAdapter("", odc)
			sdaDevice.SelectCommand.CommandText = "SELECT tblDevice.fldPriceU, tblDevice.fldCourseU, tblDevice.fldKodAdd, tblDevice.fldKodPayer, tblSprType.fldNameType, tblSprModel.fldNameModel, tblSprSupplier.fldName, tblDevice.fldKodDevice, tblDevice.fldKodPlace, tblDevice.fldKodPeople, tblDevice.fldKodType, tblDevice.fldKodModel, tblDevice.fldKodSupplier, tblDevice.fldSerNom, tblDevice.fldInvNom, tblDevice.fldWayBillNom, tblDevice.fldWayBillDate, tblDevice.fldBillNom, tblDevice.fldBillDate, tblDevice.fldPayNom, tblDevice.fldPayDate, tblDevice.fldGarNom, tblDevice.fldGarDate, tblDevice.fldGarPeriod, tblDevice.fldGarTo, tblDevice.fldPrice, tblDevice.fldKodState, tblDevice.fldKodDriver, tblDevice.fldMakeDate, tblDevice.fldLiquidate, tblDevice.fldKodLiquidate, tblDevice.fldDatePlacing, tblDevice.fldFioPlacing, tblDevice.fldKodPlacing, tblDevice.fldProf, tblDevice.fldHistoryProf, tblDevice.fldHistoryMove, tblDevice.fldKodDevice1, tblDevice.fldKodDepot, tblDevice.fldOperator, tblDevice.fldNote, tblDevice.fldDatePost, tblDevice.fldKompl, tblDevice.fldRas, tblDevice.fldKodDeviceOld, tblSprModel.fldKodModel AS Expr1, tblSprSupplier.fldKodSupplier AS Expr2, tblSprType.fldKodType AS Expr3 FROM ((tblDevice INNER JOIN tblSprSupplier ON tblDevice.fldKodSupplier = tblSprSupplier.fldKodSupplier) INNER JOIN tblSprType ON tblDevice.fldKodType = tblSprType.fldKodType) INNER JOIN tblSprModel ON tblDevice.fldKodModel = tblSprModel.fldKodModel WHERE (tblDevice.fldKodDevice = ?)"
			' OleDb binds the ? placeholder by position; the name "fldKodDevice" is only used
			' later to look the parameter up and set its value.
			sdaDevice.SelectCommand.Parameters.Add("fldKodDevice", OleDb.OleDbType.VarChar)

			sdaAkt = New OleDb.OleDbDataAdapter("SELECT " & _
																	"fldAdr1, fldAdr2, fldBank11, fldBank12, fldBank21, fldBank22, fldC1, fldC2, fldDol1, fldDol2, fldDol3, fldDol4, fldDol5, fldDolDir, " & _
																	"fldDolDir1, fldDor, fldDp, fldFio1, fldFio2, fldFio3, fldFio4, fldFio5, fldFio6, fldHar1, fldHar2, fldIn, fldK, fldM, fldN1, fldN2, fldNameOrg1, fldNameOrg2, " & _
																	"fldNp, fldOkfo, fldOsn1, fldOsn2, fldPrice, fldRash, fldRash1, fldSn, fldTd, fldTel1, fldTel2, fldTu, fldY, fldZ1, fldZ2 FROM tblCertificate1", odc)
			' The builder is attached to sdaAkt here, before any update_table call passes sdaAkt
			' along, so the adapter already has its generated commands when rows are saved.
			cb = New OleDb.OleDbCommandBuilder(sdaAkt)


			' FillSchema runs before Fill so the DataTable gets its column types and key
			' information from the source rather than inferring them from the data.
			sdaAkt.FillSchema(Ds, SchemaType.Source, "tblCertificate1")
			sdaAkt.Fill(Ds, "tblCertificate1")
		End If

		' Guarantees at least one row exists, because every later read, including the report
		' arrays, goes straight to Rows(0).
		If Ds.Tables("tblCertificate1").Rows.Count = 0 Then
			' Если в таблице нет ни одной строки, то заполним её один раз
			Dim dr As DataRow
			dr = Ds.Tables("tblCertificate1").NewRow
			' fldK gets the same value as every text field; no other key value is assigned in this
			' class.
			dr("fldK") = EmptyString
			dr("fldDolDir") = EmptyString
			dr("fldRash") = EmptyString
			dr("fldDolDir1") = EmptyString
			dr("fldRash1") = EmptyString
			dr("fldNameOrg1") = EmptyString
			dr("fldNameOrg2") = EmptyString
			dr("fldAdr1") = EmptyString
			dr("fldAdr2") = EmptyString
			dr("fldTel1") = EmptyString
			dr("fldTel2") = EmptyString
			dr("fldBank11") = EmptyString
			dr("fldBank12") = EmptyString
			dr("fldBank21") = EmptyString
			dr("fldBank22") = EmptyString
			dr("fldC1") = EmptyString
			dr("fldC2") = EmptyString
			dr("fldOsn1") = EmptyString
			dr("fldOsn2") = EmptyString
			dr("fldNp") = EmptyString
			dr("fldDp") = EmptyString
			dr("fldOkfo") = EmptyString
			dr("fldIn") = EmptyString
			dr("fldSn") = EmptyString
			dr("fldN1") = EmptyString
			dr("fldN2") = EmptyString
			dr("fldM") = EmptyString
			dr("fldPrice") = EmptyString
			dr("fldY") = EmptyString
			dr("fldHar1") = EmptyString
			dr("fldHar2") = EmptyString
			dr("fldTu") = EmptyString
			dr("fldDor") = EmptyString
			dr("fldZ1") = EmptyString
			dr("fldZ2") = EmptyString
			dr("fldTd") = EmptyString
			dr("fldDol1") = EmptyString
			dr("fldFio1") = EmptyString
			dr("fldDol2") = EmptyString
			dr("fldFio2") = EmptyString
			dr("fldDol3") = EmptyString
			dr("fldFio3") = EmptyString
			dr("fldDol4") = EmptyString
			dr("fldFio4") = EmptyString
			dr("fldDol5") = EmptyString
			dr("fldFio5") = EmptyString
			dr("fldFio6") = EmptyString
			Ds.Tables("tblCertificate1").Rows.Add(dr)
			' The same update_table call, with "fldK", True and 1, is used by fill_ds, so the
			' blank row and later edits are saved the same way.
			update_table(Ds, sdaAkt, "tblCertificate1", "fldK", dr, True, 1)
		End If


		' Only row 0 is shown; any extra rows are ignored. ToString turns a DBNull column into an
		' empty string and Trim drops padding, so each box starts with clean text.
		If Ds.Tables("tblCertificate1").Rows.Count > 0 Then
			Dim dr As DataRow
			dr = Ds.Tables("tblCertificate1").Rows(0)
			dolDir.Text = dr("fldDolDir").ToString.Trim
			rash.Text = dr("fldRash").ToString.Trim
			DolDir1.Text = dr("fldDolDir1").ToString.Trim
			Rash1.Text = dr("fldRash1").ToString.Trim
			NameOrg1.Text = dr("fldNameOrg1").ToString.Trim
			NameOrg2.Text = dr("fldNameOrg2").ToString.Trim
			Adr1.Text = dr("fldAdr1").ToString.Trim
			Adr2.Text = dr("fldAdr2").ToString.Trim
			Tel1.Text = dr("fldTel1").ToString.Trim
			Tel2.Text = dr("fldTel2").ToString.Trim
			Bank11.Text = dr("fldBank11").ToString.Trim
			Bank12.Text = dr("fldBank12").ToString.Trim
			Bank21.Text = dr("fldBank21").ToString.Trim
			Bank22.Text = dr("fldBank22").ToString.Trim
			C1.Text = dr("fldC1").ToString.Trim
			C2.Text = dr("fldC2").ToString.Trim
			Osn1.Text = dr("fldOsn1").ToString.Trim
			Osn2.Text = dr("fldOsn2").ToString.Trim
			Np.Text = dr("fldNp").ToString.Trim
			Dp.Text = dr("fldDp").ToString.Trim
			Okfo.Text = dr("fldOkfo").ToString.Trim
			fldIn.Text = dr("fldIn").ToString.Trim
			fldSn.Text = dr("fldSn").ToString.Trim
			N1.Text = dr("fldN1").ToString.Trim
			N2.Text = dr("fldN2").ToString.Trim
			M.Text = dr("fldM").ToString.Trim
			Price.Text = dr("fldPrice").ToString.Trim
			Y.Text = dr("fldY").ToString.Trim
			Har1.Text = dr("fldHar1").ToString.Trim
			Har2.Text = dr("fldHar2").ToString.Trim
			Tu.Text = dr("fldTu").ToString.Trim
			Dor.Text = dr("fldDor").ToString.Trim
			Z1.Text = dr("fldZ1").ToString.Trim
			Z2.Text = dr("fldZ2").ToString.Trim
			Td.Text = dr("fldTd").ToString.Trim
			Dol1.Text = dr("fldDol1").ToString.Trim
			Fio1.Text = dr("fldFio1").ToString.Trim
			Dol2.Text = dr("fldDol2").ToString.Trim
			Fio2.Text = dr("fldFio2").ToString.Trim
			Dol3.Text = dr("fldDol3").ToString.Trim
			Fio3.Text = dr("fldFio3").ToString.Trim
			Dol4.Text = dr("fldDol4").ToString.Trim
			Fio4.Text = dr("fldFio4").ToString.Trim
			Dol5.Text = dr("fldDol5").ToString.Trim
			Fio5.Text = dr("fldFio5").ToString.Trim
			Fio6.Text = dr("fldFio6").ToString.Trim


		End If


		' The device values below change only the text boxes, not the row; they reach the database
		' only when fill_ds runs before printing.
		If MsgShow(Me, s1, 1, s2) Then
			' Заполним возможными значениями из других таблиц.
			sdaDevice.SelectCommand.Parameters("fldKodDevice").Value = strKodDevice
			sdaDevice.Fill(Ds, "tblDevice")
			Dim s_Num_Dev As String = ""
			Dim s_Name_Dev As String = ""
			If Ds.Tables("tblDevice").Rows.Count > 0 Then
				s_Num_Dev = Ds.Tables("tblDevice").Rows(0).Item("fldInvNom").ToString.Trim
				' The inventory and serial numbers overwrite the stored values only when the
				' device field is not blank, so an empty device field keeps what was already in
				' tblCertificate1.
				If s_Num_Dev <> "" Then
					fldIn.Text = s_Num_Dev
				End If
				s_Num_Dev = Ds.Tables("tblDevice").Rows(0).Item("fldSerNom").ToString.Trim
				If s_Num_Dev <> "" Then
					fldSn.Text = s_Num_Dev
				End If
				' N1 is always overwritten as type then model in parentheses, e.g. type "Monitor"
				' and model "M1" give "Monitor ( M1 ) ", including the trailing space.
				N1.Text = Trim(Ds.Tables("tblDevice").Rows(0).Item("fldNameType")) & " ( " & Trim(Ds.Tables("tblDevice").Rows(0).Item("fldNameModel")) & " ) "
				' Price is also overwritten unconditionally, even when the device price is empty.
				Price.Text = Ds.Tables("tblDevice").Rows(0).Item("fldPrice").ToString.Trim
			End If
		End If


		' Обрабатываем меню ---------------
		fillItem(MenuItem1, AddressOf MenuItem1_Click, MenuItem3, AddressOf MenuItem3_Click, "Oc01")

	End Sub
	''' <summary>
	''' Saves the boxes through fill_ds first, so the array reflects what is on screen. MassRepl is
	''' declared (cnt, 2), i.e. 46 rows with indices 0 to 45 and three columns: column 0 is
	''' "&amp;D_" plus the column name, column 2 its value, and column 1 is never set. cnt is
	''' therefore the last index, not the count.
	''' </summary>
	Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs)
		Dim frm As frmLine
		Dim MassRepl(,) As String

		fill_ds()
		Dim cnt As Integer = 45
		ReDim MassRepl(cnt, 2)
		MassRepl(0, 0) = "&D_fldDolDir"
		' Item returns an Object that is stored into a String element by implicit conversion;
		' after fill_ds every one of these columns holds the text copied from its box.
		MassRepl(0, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldDolDir")
		MassRepl(1, 0) = "&D_fldRash"
		MassRepl(1, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldRash")
		MassRepl(2, 0) = "&D_fldDolDir1"
		MassRepl(2, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldDolDir1")
		MassRepl(3, 0) = "&D_fldRash1"
		MassRepl(3, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldRash1")
		MassRepl(4, 0) = "&D_fldNameOrg1"
		MassRepl(4, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldNameOrg1")
		MassRepl(5, 0) = "&D_fldNameOrg2"
		MassRepl(5, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldNameOrg2")
		MassRepl(6, 0) = "&D_fldAdr1"
		MassRepl(6, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldAdr1")
		MassRepl(7, 0) = "&D_fldAdr2"
		MassRepl(7, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldAdr2")
		MassRepl(8, 0) = "&D_fldTel1"
		MassRepl(8, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldTel1")
		MassRepl(9, 0) = "&D_fldTel2"
		MassRepl(9, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldTel2")
		MassRepl(10, 0) = "&D_fldBank11"
		MassRepl(10, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldBank11")
		MassRepl(11, 0) = "&D_fldBank12"
		MassRepl(11, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldBank12")
		MassRepl(12, 0) = "&D_fldBank21"
		MassRepl(12, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldBank21")
		MassRepl(13, 0) = "&D_fldBank22"
		MassRepl(13, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldBank22")
		MassRepl(14, 0) = "&D_fldC1"
		MassRepl(14, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldC1")
		MassRepl(15, 0) = "&D_fldC2"
		MassRepl(15, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldC2")
		MassRepl(16, 0) = "&D_fldOsn1"
		MassRepl(16, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldOsn1")
		MassRepl(17, 0) = "&D_fldOsn2"
		MassRepl(17, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldOsn2")
		MassRepl(18, 0) = "&D_fldNp"
		MassRepl(18, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldNp")
		MassRepl(19, 0) = "&D_fldDp"
		MassRepl(19, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldDp")
		MassRepl(20, 0) = "&D_fldOkfo"
		MassRepl(20, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldOkfo")
		MassRepl(21, 0) = "&D_fldIn"
		MassRepl(21, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldIn")
		MassRepl(22, 0) = "&D_fldSn"
		MassRepl(22, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldSn")
		MassRepl(23, 0) = "&D_fldN1"
		MassRepl(23, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldN1")
		MassRepl(24, 0) = "&D_fldN2"
		MassRepl(24, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldN2")
		MassRepl(25, 0) = "&D_fldM"
		MassRepl(25, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldM")
		MassRepl(26, 0) = "&D_fldPrice"
		MassRepl(26, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldPrice")
		MassRepl(27, 0) = "&D_fldY"
		MassRepl(27, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldY")
		MassRepl(28, 0) = "&D_fldHar1"
		MassRepl(28, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldHar1")
		MassRepl(29, 0) = "&D_fldHar2"
		MassRepl(29, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldHar2")
		MassRepl(30, 0) = "&D_fldTu"
		MassRepl(30, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldTu")
		MassRepl(31, 0) = "&D_fldDor"
		MassRepl(31, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldDor")
		MassRepl(32, 0) = "&D_fldZ1"
		MassRepl(32, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldZ1")
		MassRepl(33, 0) = "&D_fldZ2"
		MassRepl(33, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldZ2")
		MassRepl(34, 0) = "&D_fldTd"
		MassRepl(34, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldTd")
		MassRepl(35, 0) = "&D_fldDol1"
		MassRepl(35, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldDol1")
		MassRepl(36, 0) = "&D_fldFio1"
		MassRepl(36, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldFio1")
		MassRepl(37, 0) = "&D_fldDol2"
		MassRepl(37, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldDol2")
		MassRepl(38, 0) = "&D_fldFio2"
		MassRepl(38, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldFio2")
		MassRepl(39, 0) = "&D_fldDol3"
		MassRepl(39, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldDol3")
		MassRepl(40, 0) = "&D_fldFio3"
		MassRepl(40, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldFio3")
		MassRepl(41, 0) = "&D_fldDol4"
		MassRepl(41, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldDol4")
		MassRepl(42, 0) = "&D_fldFio4"
		MassRepl(42, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldFio4")
		MassRepl(43, 0) = "&D_fldDol5"
		MassRepl(43, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldDol5")
		MassRepl(44, 0) = "&D_fldFio5"
		MassRepl(44, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldFio5")
		MassRepl(45, 0) = "&D_fldFio6"
		MassRepl(45, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldFio6")

		' frm is created and GlPar is filled with the template, table and MassRepl settings before
		' Show, so the global parameters are already in place when the form is displayed.
		frm = New frmLine

		' Настраиваем печать для шаблона
		GlPar = New At_ExcelPar(DirectCast(sender, ToolStripMenuItem).Tag, "Oc01", Ds, "tblCertificate1", 140, 35, False, 140, _
														35, MassRepl, cnt, False, Me, "", "", "", "", 1, "", "", "", "", "", "", "", "")

		' Appends this form's caption, which init_comp may have changed to English, to the new
		' form's title.
		frm.Text = frm.Text & " - " & Me.Text
		' PPMain becomes the owner when it exists, otherwise this form does; Show is modeless, so
		' the handler returns at once.
		If PPMain IsNot Nothing Then
			frm.Show(PPMain)
		Else
			frm.Show(Me)
		End If

	End Sub
	''' <summary>
	''' Passes the clicked item's Tag and the same "Oc01" name used for printing, so editing and
	''' printing refer to one template.
	''' </summary>
	Private Sub MenuItem3_Click(ByVal sender As Object, ByVal e As EventArgs)
		modifyXLT(DirectCast(sender, ToolStripMenuItem).Tag, "Oc01", True)
	End Sub
	''' <summary>
	''' Reloads the record, copies every text box into row 0 and saves it; when the table has no
	''' rows, nothing is written.
	''' </summary>
	Private Sub fill_ds()
		' Clear empties every table in Ds, tblDevice included, while keeping the schemas, so the
		' Fill that follows yields a fresh copy of the stored row instead of appending to the old
		' one.
		Ds.Clear()
		sdaAkt.Fill(Ds, "tblCertificate1")
		If Ds.Tables("tblCertificate1").Rows.Count > 0 Then
			Dim dr As DataRow
			dr = Ds.Tables("tblCertificate1").Rows(0)
			' Box text is stored as typed, without the Trim that init_comp applies when loading.
			dr("fldDolDir") = dolDir.Text
			dr("fldRash") = rash.Text
			dr("fldDolDir1") = DolDir1.Text
			dr("fldRash1") = Rash1.Text
			dr("fldNameOrg1") = NameOrg1.Text
			dr("fldNameOrg2") = NameOrg2.Text
			dr("fldAdr1") = Adr1.Text
			dr("fldAdr2") = Adr2.Text
			dr("fldTel1") = Tel1.Text
			dr("fldTel2") = Tel2.Text
			dr("fldBank11") = Bank11.Text
			dr("fldBank12") = Bank12.Text
			dr("fldBank21") = Bank21.Text
			dr("fldBank22") = Bank22.Text
			dr("fldC1") = C1.Text
			dr("fldC2") = C2.Text
			dr("fldOsn1") = Osn1.Text
			dr("fldOsn2") = Osn2.Text
			dr("fldNp") = Np.Text
			dr("fldDp") = Dp.Text
			dr("fldOkfo") = Okfo.Text
			dr("fldIn") = fldIn.Text
			dr("fldSn") = fldSn.Text
			dr("fldN1") = N1.Text
			dr("fldN2") = N2.Text
			dr("fldM") = M.Text
			dr("fldPrice") = Price.Text
			dr("fldY") = Y.Text
			dr("fldHar1") = Har1.Text
			dr("fldHar2") = Har2.Text
			dr("fldTu") = Tu.Text
			dr("fldDor") = Dor.Text
			dr("fldZ1") = Z1.Text
			dr("fldZ2") = Z2.Text
			dr("fldTd") = Td.Text
			dr("fldDol1") = Dol1.Text
			dr("fldFio1") = Fio1.Text
			dr("fldDol2") = Dol2.Text
			dr("fldFio2") = Fio2.Text
			dr("fldDol3") = Dol3.Text
			dr("fldFio3") = Fio3.Text
			dr("fldDol4") = Dol4.Text
			dr("fldFio4") = Fio4.Text
			dr("fldDol5") = Dol5.Text
			dr("fldFio5") = Fio5.Text
			dr("fldFio6") = Fio6.Text
			' Called only after all 46 columns are assigned, so one save carries every edit.
			update_table(Ds, sdaAkt, "tblCertificate1", "fldK", dr, True, 1)
		End If
	End Sub
	''' <summary>
	''' Builds the same 46-entry placeholder array as MenuItem1_Click but does not call fill_ds
	''' first, so values come from whatever row 0 currently holds in Ds rather than the current box
	''' text; it then exports directly with the file name "Oc01.xlt".
	''' </summary>
	Private Sub excel()
		Dim MassRepl(,) As String
		Dim cnt As Integer = 45
		ReDim MassRepl(cnt, 2)
		MassRepl(0, 0) = "&D_fldDolDir"
		MassRepl(0, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldDolDir")
		MassRepl(1, 0) = "&D_fldRash"
		MassRepl(1, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldRash")
		MassRepl(2, 0) = "&D_fldDolDir1"
		MassRepl(2, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldDolDir1")
		MassRepl(3, 0) = "&D_fldRash1"
		MassRepl(3, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldRash1")
		MassRepl(4, 0) = "&D_fldNameOrg1"
		MassRepl(4, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldNameOrg1")
		MassRepl(5, 0) = "&D_fldNameOrg2"
		MassRepl(5, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldNameOrg2")
		MassRepl(6, 0) = "&D_fldAdr1"
		MassRepl(6, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldAdr1")
		MassRepl(7, 0) = "&D_fldAdr2"
		MassRepl(7, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldAdr2")
		MassRepl(8, 0) = "&D_fldTel1"
		MassRepl(8, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldTel1")
		MassRepl(9, 0) = "&D_fldTel2"
		MassRepl(9, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldTel2")
		MassRepl(10, 0) = "&D_fldBank11"
		MassRepl(10, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldBank11")
		MassRepl(11, 0) = "&D_fldBank12"
		MassRepl(11, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldBank12")
		MassRepl(12, 0) = "&D_fldBank21"
		MassRepl(12, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldBank21")
		MassRepl(13, 0) = "&D_fldBank22"
		MassRepl(13, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldBank22")
		MassRepl(14, 0) = "&D_fldC1"
		MassRepl(14, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldC1")
		MassRepl(15, 0) = "&D_fldC2"
		MassRepl(15, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldC2")
		MassRepl(16, 0) = "&D_fldOsn1"
		MassRepl(16, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldOsn1")
		MassRepl(17, 0) = "&D_fldOsn2"
		MassRepl(17, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldOsn2")
		MassRepl(18, 0) = "&D_fldNp"
		MassRepl(18, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldNp")
		MassRepl(19, 0) = "&D_fldDp"
		MassRepl(19, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldDp")
		MassRepl(20, 0) = "&D_fldOkfo"
		MassRepl(20, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldOkfo")
		MassRepl(21, 0) = "&D_fldIn"
		MassRepl(21, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldIn")
		MassRepl(22, 0) = "&D_fldSn"
		MassRepl(22, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldSn")
		MassRepl(23, 0) = "&D_fldN1"
		MassRepl(23, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldN1")
		MassRepl(24, 0) = "&D_fldN2"
		MassRepl(24, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldN2")
		MassRepl(25, 0) = "&D_fldM"
		MassRepl(25, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldM")
		MassRepl(26, 0) = "&D_fldPrice"
		MassRepl(26, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldPrice")
		MassRepl(27, 0) = "&D_fldY"
		MassRepl(27, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldY")
		MassRepl(28, 0) = "&D_fldHar1"
		MassRepl(28, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldHar1")
		MassRepl(29, 0) = "&D_fldHar2"
		MassRepl(29, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldHar2")
		MassRepl(30, 0) = "&D_fldTu"
		MassRepl(30, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldTu")
		MassRepl(31, 0) = "&D_fldDor"
		MassRepl(31, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldDor")
		MassRepl(32, 0) = "&D_fldZ1"
		MassRepl(32, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldZ1")
		MassRepl(33, 0) = "&D_fldZ2"
		MassRepl(33, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldZ2")
		MassRepl(34, 0) = "&D_fldTd"
		MassRepl(34, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldTd")
		MassRepl(35, 0) = "&D_fldDol1"
		MassRepl(35, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldDol1")
		MassRepl(36, 0) = "&D_fldFio1"
		MassRepl(36, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldFio1")
		MassRepl(37, 0) = "&D_fldDol2"
		MassRepl(37, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldDol2")
		MassRepl(38, 0) = "&D_fldFio2"
		MassRepl(38, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldFio2")
		MassRepl(39, 0) = "&D_fldDol3"
		MassRepl(39, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldDol3")
		MassRepl(40, 0) = "&D_fldFio3"
		MassRepl(40, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldFio3")
		MassRepl(41, 0) = "&D_fldDol4"
		MassRepl(41, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldDol4")
		MassRepl(42, 0) = "&D_fldFio4"
		MassRepl(42, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldFio4")
		MassRepl(43, 0) = "&D_fldDol5"
		MassRepl(43, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldDol5")
		MassRepl(44, 0) = "&D_fldFio5"
		MassRepl(44, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldFio5")
		MassRepl(45, 0) = "&D_fldFio6"
		MassRepl(45, 2) = Ds.Tables("tblCertificate1").Rows(0).Item("fldFio6")
		' The wait cursor covers only the export call and is reset to the default right after it.
		Cursor = System.Windows.Forms.Cursors.WaitCursor
		Export_At_Excel1("Oc01.xlt", "Oc01", Ds, "tblCertificate1", 140, 35, False, 140, 35, MassRepl, cnt, False, Me)
		Cursor = System.Windows.Forms.Cursors.Default
	End Sub
	''' <summary>
	''' Wired with Handles rather than through fillItem; it opens the help page at the given
	''' relative path via showHTM.
	''' </summary>
	Private Sub MenuItem5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItem5.Click
		showHTM("\f5\devoc1.htm")
	End Sub
End Class
