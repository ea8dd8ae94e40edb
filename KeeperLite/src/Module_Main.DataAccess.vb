' Shared data-access and form helpers that run against either an Access database through OleDb or
' SQL Server, chosen by the shared TypeOfVersion setting ("1" selects SQL Server with S_Con1; the
' OleDb paths use S_Con). loadText reads fields and turns nulls into empty text or today's date.
' tblCommand and tblCommand1 run ad-hoc statements, each opening and closing its own connection.
' Lookup combos are kept in step with a parallel code array: ShowSprX refills both and set_indexM
' selects by code. update_table saves an OleDb DataSet, refreshing conflicting rows and retrying,
' while the remaining helpers set period pickers, search a tree view and pick a picture file.
Imports System.Data.OleDb, System.IO, System.Runtime.InteropServices

Partial Module Module_Main

    ''' <summary>
    ''' Returns column NF of a DataRow as text. A DBNull value, or any failure to read the column
    ''' (such as an unknown name), yields today's date as text when NF contains DATE, CHANGE or
    ''' FLDGARTO in any case, and EmptyString otherwise. No return type is declared, so the result
    ''' is typed Object.
    ''' </summary>
    Public Function loadText(ByRef dr As DataRow, ByVal NF As String)
		Try
			If dr(NF) IsNot DBNull.Value Then
				loadText = dr(NF).ToString
			Else
				If NF.ToUpper.IndexOf("DATE") >= 0 Or NF.ToUpper.IndexOf("CHANGE") >= 0 Or NF.ToUpper.IndexOf("FLDGARTO") >= 0 Then
					loadText = CStr(CDate(Today.ToShortDateString))
				Else
					loadText = EmptyString
				End If
			End If
		Catch ex As Exception
			If NF.ToUpper.IndexOf("DATE") >= 0 Or NF.ToUpper.IndexOf("CHANGE") >= 0 Or NF.ToUpper.IndexOf("FLDGARTO") >= 0 Then
				loadText = CStr(CDate(Today.ToShortDateString))
			Else
				loadText = EmptyString
			End If
		End Try
	End Function

	''' <summary>
	''' Same rules as the DataRow overload, applied to the current record of an OleDbDataReader,
	''' which must already be positioned by Read.
	''' </summary>
	Public Function loadText(ByRef dr As OleDbDataReader, ByVal NF As String)
		Try
			If dr(NF) IsNot DBNull.Value Then
				loadText = dr(NF).ToString
			Else
				If NF.ToUpper.IndexOf("DATE") >= 0 Or NF.ToUpper.IndexOf("CHANGE") >= 0 Or NF.ToUpper.IndexOf("FLDGARTO") >= 0 Then
					loadText = CStr(CDate(Today.ToShortDateString))
				Else
					loadText = EmptyString
				End If
			End If
		Catch ex As Exception
			If NF.ToUpper.IndexOf("DATE") >= 0 Or NF.ToUpper.IndexOf("CHANGE") >= 0 Or NF.ToUpper.IndexOf("FLDGARTO") >= 0 Then
				loadText = CStr(CDate(Today.ToShortDateString))
			Else
				loadText = EmptyString
			End If
		End Try
	End Function
	''' <summary>
	''' Runs cm and returns the first column of the first row. Each value in v is added, in order,
	''' as a parameter named "?", so OleDb placeholders bind by position. Any exception closes the
	''' connection and returns an empty string.
	''' </summary>
	Public Function tblCommand1(ByVal cm As String, ByVal ParamArray v() As Object)
		Dim cmd As Object
		Try
			Select Case TypeOfVersion
				Case "1"
					cmd = New SqlClient.SqlCommand(" ", New SqlClient.SqlConnection(S_Con1))
				Case Else
					cmd = New OleDb.OleDbCommand(" ", New OleDb.OleDbConnection(S_Con))
			End Select

			cmd.CommandText = cm
			For Each x As Object In v : cmd.Parameters.AddWithValue("?", x) : Next
			If cmd.Connection.State = ConnectionState.Closed Then
				cmd.Connection.Open()
			End If
			' ExecuteScalar gives Nothing when the query returns no rows, and that Nothing is
			' returned unchanged.
			Dim r3 As Object = cmd.ExecuteScalar()
			cmd.Connection.Close()

			tblCommand1 = r3

		Catch ex As Exception
			If cmd IsNot Nothing Then cmd.Connection.Close()
			tblCommand1 = ""
		End Try

	End Function
	''' <summary>
	''' Opens the lookup dialog frmSpr for nametable and reloads the combo when a different code
	''' comes back. The shared fields set here are the dialog's inputs; PSprKod is primed with the
	''' sentinel "xxx" and read back after the dialog closes, so any other value means a code was
	''' chosen.
	''' </summary>
	Public Sub ShowSprX(ByVal nametable As String, ByVal kod As String, ByVal SOrd As String, ByRef f As Form, ByRef cmb As ComboBox, ByRef arr() As String)
		PEnableSprSele = True
		SprNameTable = nametable
		PSprCmb = cmb
		PSprKod = "xxx"
		PSprName = cmb.SelectedItem
		f.Cursor = Cursors.WaitCursor
		Dim fr As New frmSpr
		fr.ShowDialog(f)
		f.Cursor = Cursors.Default
		' ii is the code of the current selection, taken from arr at the same index as the combo
		' item, or Nothing when nothing is selected.
		Dim ii As String = If(cmb.SelectedIndex >= 0, arr(cmb.SelectedIndex), Nothing)
		' An unchanged code, or the untouched sentinel, leaves the combo as it is.
		If PSprKod <> ii And PSprKod <> "xxx" Then
			Dim dts As New DataSet()
			If TypeOfVersion = "0" Then 'Choise Access
				Dim oda As New OleDbDataAdapter("select * from " & nametable & " order by " + SOrd, New OleDbConnection(S_Con))
				Dim com As New OleDbCommandBuilder(oda)
				oda.Fill(dts, nametable)
			End If
			If TypeOfVersion = "1" Then 'Choise SQL
				Dim oda As New SqlClient.SqlDataAdapter("select * from " & nametable + " order by " + SOrd, New SqlClient.SqlConnection(S_Con1))
				Dim com As New SqlClient.SqlCommandBuilder(oda)
				oda.Fill(dts, nametable)
			End If

			Dim j As Integer = 0
			cmb.Items.Clear()
			' Items and codes are written in the same row order, so combo index j and arr(j)
			' describe the same record; arr needs at least as many slots as the table has rows. An
			' empty table disables the combo.
			If dts.Tables(nametable).Rows.Count > 0 Then

				For Each dbr As DataRow In dts.Tables(nametable).Rows
					cmb.Items.Add(dbr(SOrd))
					arr(j) = dbr(kod)
					j = j + 1
				Next
			Else
				cmb.Enabled = False
			End If
			' Selects the combo item whose code matches the returned code.
			If PSprKod <> "xxx" Then
				set_indexM(arr, PSprKod, cmb)
			Else
				set_indexM(arr, ii, cmb)
			End If
		End If

		' Both shared fields are reset at the end so the next dialog starts from the sentinel.
		PEnableSprSele = False
		PSprKod = "xxx"
	End Sub
	''' <summary>
	''' Коды справочника nametable (поле kod) по порядку строк, для версии SQL Server
	''' (TypeOfVersion "1"); массив того же размера, что у вызывающих форм (frmShowPlacing).
	''' </summary>
	Public Function GetListSprArray(ByVal nametable As String, ByVal kod As String) As String()
		' Upper bound 200000 gives 200001 slots; slots past the last row stay Nothing, which
		' set_indexM treats as the end of the list.
		Dim arr(200000) As String
		Dim dts As New DataSet()
		Dim oda As New SqlClient.SqlDataAdapter("select * from " & nametable, New SqlClient.SqlConnection(S_Con1))
		oda.Fill(dts, nametable)
		Dim j As Integer = 0
		For Each dbr As DataRow In dts.Tables(nametable).Rows
			arr(j) = dbr(kod)
			j = j + 1
		Next
		Return arr
	End Function
	''' <summary>
	''' Selects the combo item whose position matches kod's position in m_s. The scan stops at the
	''' first Nothing slot or the array end. With no match, or a match past the combo's items, index
	''' 0 is selected. Example: m_s = {"A","B","C",Nothing}, kod "C": v becomes 1 ("B", no match),
	''' then 2 ("C"), so SelectedIndex becomes 2.
	''' </summary>
	Public Sub set_indexM(ByVal m_s() As String, ByVal kod As String, ByRef cmb As ComboBox)
		Dim v As Integer = 0
		While v < m_s.Length - 1 AndAlso m_s(v) IsNot Nothing
			v = v + 1
			If m_s(v) = kod Then
				If cmb.Items.Count - 1 >= v Then
					cmb.SelectedIndex = v
				Else
					cmb.SelectedIndex = 0
				End If
				Return
			End If
		End While
		cmb.SelectedIndex = 0
	End Sub
	''' <summary>
	''' Executes cm without a result, with the same connection choice and positional "?" parameters
	''' as tblCommand1. Any exception is swallowed after the connection is closed, so the caller
	''' gets no sign of failure.
	''' </summary>
	Public Sub tblCommand(ByVal cm As String, ByVal ParamArray v() As Object)
		Dim cmd As Object
		Try
			Select Case TypeOfVersion
				Case "1"
					cmd = New SqlClient.SqlCommand(" ", New SqlClient.SqlConnection(S_Con1))
				Case Else
					cmd = New OleDb.OleDbCommand(" ", New OleDb.OleDbConnection(S_Con))
			End Select

			cmd.CommandText = cm
			For Each x As Object In v : cmd.Parameters.AddWithValue("?", x) : Next
			If cmd.Connection.State = ConnectionState.Closed Then
				cmd.Connection.Open()
			End If
			Dim r3 As Boolean = cmd.ExecuteNonQuery
			cmd.Connection.Close()

		Catch ex As Exception
			If cmd IsNot Nothing Then cmd.Connection.Close()
		End Try

	End Sub
	''' <summary>
	''' Saves ds through sda: all tables, or only nameTable when t is True. On a concurrency
	''' conflict the row is found by its key column itm (Rows.Find needs a primary key on the
	''' table), refreshed from the database, and the save is retried recursively. setUs is only
	''' passed on to the retries.
	''' </summary>
	Public Sub update_table(ByRef ds As DataSet, ByRef sda As OleDb.OleDbDataAdapter, ByVal nameTable As String, ByVal itm As String, ByRef r As DataRow, Optional ByVal t As Boolean = False, Optional ByVal setUs As Integer = 1)
		Try
			If Not t Then
				sda.Update(ds)
			Else
				sda.Update(ds, nameTable)
			End If

		Catch odbe As DBConcurrencyException
			' _dr is a detached row that holds the local values of the writable columns while the
			' row is refreshed.
			Dim _dr As DataRow = ds.Tables(nameTable).NewRow
			' A locally deleted row is restored first so its values can be read; it is deleted
			' again once the database values are in place.
			Dim wasDeleted As Boolean = odbe.Row.RowState = DataRowState.Deleted
			If wasDeleted Then odbe.Row.RejectChanges()
			Dim dr As DataRow = ds.Tables(nameTable).Rows.Find(odbe.Row(itm))
			For Each rwc As DataColumn In dr.Table.Columns
				If Not rwc.ReadOnly Then
					_dr(rwc.ColumnName) = dr(rwc.ColumnName)
				End If
			Next
			Dim oc As New OleDbConnection(S_Con)
			Dim sCom As String = ""
			sCom = "Select * from " & nameTable & " Where " & itm & "=?"
			Dim cmd As New OleDbCommand(sCom, oc)
			cmd.Parameters.AddWithValue("?", dr(itm))
			oc.Open()
			Dim isRcorde As Boolean = False
			' ExecuteScalar returns Nothing when no record with this key exists, meaning it was
			' deleted in the database.
			If cmd.ExecuteScalar() IsNot Nothing Then
				isRcorde = True
			Else
				isRcorde = False
			End If
			oc.Close()
			' The connection was closed after the existence check and must be open again for the
			' reader.
			oc.Open()
			Dim dar As OleDbDataReader = cmd.ExecuteReader()
			Try
			' When the record still exists, the database values are loaded and accepted, so they
			' become the row's original values. The local values are then written back, leaving
			' the row Modified with originals that match the database, which lets the retried
			' update pass the concurrency check.
			If isRcorde Then
				dar.Read()
				For Each rwc As DataColumn In dr.Table.Columns
					If Not rwc.ReadOnly Then
						dr(rwc.ColumnName) = dar(rwc.ColumnName)
					End If
				Next
				dr.AcceptChanges()
				dar.Close()
				oc.Close()
				For Each rwc As DataColumn In dr.Table.Columns
					If Not rwc.ReadOnly Then
						dr(rwc.ColumnName) = _dr(rwc.ColumnName)
					End If
				Next
				If wasDeleted Then dr.Delete()

			Else
				' The record is gone from the database, so the local row is deleted and accepted,
				' which removes it from the DataSet without sending a DELETE.
				dr.Delete()
				dr.AcceptChanges()

			End If
			Finally
				' Reader and connection are closed here on every path, including after the
				' explicit closes in the branches.
				dar.Close()
				oc.Close()
			End Try

			update_table(ds, sda, nameTable, itm, r, t, setUs)

		Catch ex As OleDb.OleDbException
			' Only this error code is handled: add_tmp is called for r and itm, then the save is
			' retried. Any other OleDb error is caught and ignored in this overload.
			Select Case ex.ErrorCode
				Case -2147467259
					add_tmp(r, itm)
					update_table(ds, sda, nameTable, itm, r, t, setUs)
			End Select
		End Try

	End Sub
	''' <summary>
	''' Same conflict handling as the overload above, without the r and setUs arguments and without
	''' catching OleDbException.
	''' </summary>
	Public Sub update_table(ByRef ds As DataSet, ByRef sda As OleDb.OleDbDataAdapter, ByVal nameTable As String, ByVal itm As String, Optional ByVal t As Boolean = False)
		Try
			If Not t Then
				sda.Update(ds)
			Else
				sda.Update(ds, nameTable)
			End If

		Catch odbe As DBConcurrencyException
			Dim _dr As DataRow = ds.Tables(nameTable).NewRow
			Dim wasDeleted As Boolean = odbe.Row.RowState = DataRowState.Deleted
			If wasDeleted Then odbe.Row.RejectChanges()
			Dim dr As DataRow = ds.Tables(nameTable).Rows.Find(odbe.Row(itm))
			For Each rwc As DataColumn In dr.Table.Columns
				If Not rwc.ReadOnly Then
					_dr(rwc.ColumnName) = dr(rwc.ColumnName)
				End If
			Next
			Dim oc As New OleDbConnection(S_Con)
			Dim sCom As String = ""
			sCom = "Select * from " & nameTable & " Where " & itm & "=?"
			Dim cmd As New OleDbCommand(sCom, oc)
			cmd.Parameters.AddWithValue("?", dr(itm))
			oc.Open()
			Dim isRcorde As Boolean = False
			If cmd.ExecuteScalar() IsNot Nothing Then
				isRcorde = True
			Else
				isRcorde = False
			End If
			oc.Close()
			oc.Open()
			Dim dar As OleDbDataReader = cmd.ExecuteReader()
			Try
			If isRcorde Then
				dar.Read()
				For Each rwc As DataColumn In dr.Table.Columns
					If Not rwc.ReadOnly Then
						dr(rwc.ColumnName) = dar(rwc.ColumnName)
					End If
				Next
				dr.AcceptChanges()
				dar.Close()
				oc.Close()
				For Each rwc As DataColumn In dr.Table.Columns
					If Not rwc.ReadOnly Then
						dr(rwc.ColumnName) = _dr(rwc.ColumnName)
					End If
				Next
				If wasDeleted Then dr.Delete()

			Else
				dar.Close()
				oc.Close()
				dr.Delete()
				dr.AcceptChanges()

			End If
			Finally
				dar.Close()
				oc.Close()
			End Try

			' The retry passes t on, so it saves the same tables as the first attempt; OleDb
			' errors other than conflicts reach the caller from this overload.
			update_table(ds, sda, nameTable, itm, t)
		End Try
	End Sub
	''' <summary>
	''' Fills a from/to pair of date pickers from the shared PRadioValue mode, where an unchecked d1
	''' means no lower bound. Mode "0" is open start to today, "1" today only, "2" the last
	''' PQuantityDay days, "3" the current calendar month, and "4" PDatePeriod1 to PDatePeriod2. Any
	''' other value leaves both pickers unchanged.
	''' </summary>
	Public Sub set_perN(ByRef d1 As System.Windows.Forms.DateTimePicker, ByRef d2 As System.Windows.Forms.DateTimePicker)
		Select Case PRadioValue
			Case "0"
				d1.Checked = False
				' CDate(Today.ToShortDateString) is today at midnight.
				d2.Value = CDate(Today.ToShortDateString)
			Case "1"
				d1.Value = CDate(Today.ToShortDateString)
				d1.Checked = True
				d2.Value = CDate(Today.ToShortDateString)
			Case "2"
				d1.Value = CDate(Today.ToShortDateString).AddDays(-PQuantityDay)
				d1.Checked = True
				d2.Value = CDate(Today.ToShortDateString)
			Case "3"
				d1.Value = New DateTime(Today.Year, Today.Month, 1)
				d1.Checked = True
				' The month's last day is the day before the first of the next month. December has
				' no month 13, so the first of January of the next year is used. Example: in month
				' 11, the day before the first of month 12 is day 30.
				If Today.Month < 12 Then
					d2.Value = New DateTime(Today.Year, Today.Month, New DateTime(Today.Year, Today.Month + 1, 1).AddDays(-1).Day)
				Else
					d2.Value = New DateTime(Today.Year, Today.Month, New DateTime(Today.Year + 1, 1, 1).AddDays(-1).Day)
				End If
			Case "4"
				d1.Value = CDate(PDatePeriod1)
				d1.Checked = True
				d2.Value = CDate(PDatePeriod2)
		End Select

	End Sub
	''' <summary>
	''' Searches trvType for the trimmed text in TextBoxName, ignoring case, over root nodes and
	''' three levels below them, and selects the first match. With CheckBox1 checked a node must
	''' start with the text; otherwise the text may appear anywhere in it. Lang "2" switches the
	''' messages to English.
	''' </summary>
	Public Sub seek_InTrv(ByVal TextBoxName As TextBox, ByRef trvType As TreeView, ByVal CheckBox1 As CheckBox)
		Dim MsgB1 As String = "Внимание ..."
		Dim MsgB2 As String = "Введите текст для поиска."
		Dim MsgB3 As String = "По Вашему запросу данные не найдены."
		Dim s As String = ""
		If Lang = "2" Then
			MsgB1 = "Attention ..."
			MsgB2 = "Enter the text for search."
			MsgB3 = "On your query the data are not found."
		End If
		If TextBoxName.Text.Trim <> "" Then
			s = TextBoxName.Text.Trim
			Dim f As New Boolean
			f = False
			Dim FindNode As TreeNode = Nothing
			' The search is depth-first: each node is checked before its children. The flag f lets
			' every enclosing loop exit once any level finds a match. Nodes deeper than four
			' levels are not searched.
			For Each rootNode As TreeNode In trvType.Nodes
				If CheckBox1.Checked = False Then
					If rootNode.Text.ToUpper.IndexOf(s.ToUpper) >= 0 Then
						FindNode = rootNode
						f = True
						Exit For
					End If
				Else
					If rootNode.Text.ToUpper.IndexOf(s.ToUpper) = 0 Then
						FindNode = rootNode
						f = True
						Exit For
					End If
				End If
				For Each myNode As TreeNode In rootNode.Nodes
					If CheckBox1.Checked = False Then
						If myNode.Text.ToUpper.IndexOf(s.ToUpper) >= 0 Then
							FindNode = myNode
							f = True
							Exit For
						End If
					Else
						If myNode.Text.ToUpper.IndexOf(s.ToUpper) = 0 Then
							FindNode = myNode
							f = True
							Exit For
						End If
					End If
					For Each mNode As TreeNode In myNode.Nodes
						If CheckBox1.Checked = False Then
							If mNode.Text.ToUpper.IndexOf(s.ToUpper) >= 0 Then
								FindNode = mNode
								f = True
								Exit For
							End If
						Else
							If mNode.Text.ToUpper.IndexOf(s.ToUpper) = 0 Then
								FindNode = mNode
								f = True
								Exit For
							End If
						End If
						For Each mNode1 As TreeNode In mNode.Nodes
							If CheckBox1.Checked = False Then
								If mNode1.Text.ToUpper.IndexOf(s.ToUpper) >= 0 Then
									FindNode = mNode1
									f = True
									Exit For
								End If
							Else
								If mNode1.Text.ToUpper.IndexOf(s.ToUpper) = 0 Then
									FindNode = mNode1
									f = True
									Exit For
								End If
							End If
						Next
						If f Then
							Exit For
						End If
					Next
					If f Then
						Exit For
					End If
				Next
				If f Then
					Exit For
				End If
			Next

			' When nothing is found the message is shown and focus returns to the text box.
			If Not f Then
				MsgBox(MsgB3, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, MsgB1)
				TextBoxName.Focus()
			Else
				If FindNode IsNot Nothing Then
					trvType.SelectedNode = FindNode
				End If
				trvType.Select()
			End If

		Else
			MsgBox(MsgB2, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, MsgB1)
			TextBoxName.Select()
		End If
	End Sub
	''' <summary>
	''' Lets the user pick a picture file and writes its bare file name, without folder, to txt. The
	''' file must sit directly in the start folder, which is sF or, when sF is empty, User_Pictures.
	''' </summary>
	Public Sub open_Nfile(ByRef txt As TextBox, Optional ByVal sF As String = "")
		Dim file_pict As New System.Windows.Forms.OpenFileDialog()
		file_pict.Filter = "Image Files (*.bmp;*.jpg;*.gif;*.pcx;*.png;*.tif;*.wmf;*.ico)|*.bmp;*.jpg;*.gif;*.pcx;*.png;*.tif;*.wmf;*.ico|Format GIF (*.gif)|*.gif|Bitmap files (*.bmp)|*.bmp|Jpeg files (*.jpg)|*.jpg|Format PCX (*.pcx)|*.pcx|PNG files (*.png)|*.png|Format TIFF (*.tif)|*.tif|Metafiles (*.wmf)|*.wmf|Icons (*.ico)|*.ico"
		Dim startPath As String = ""

		If sF = "" Then
			startPath = User_Pictures
		Else
			startPath = sF
		End If
		Dim MsgB1 As String = "Внимание ..."
		Dim MsgB2 As String = "Файл не найден."
		Dim MsgB3 As String = "Файлы могут быть только из папки для рисунков!" + Chr(13) _
			   + "Будете продолжать выбор?"
		file_pict.Title = "Укажите путь к файлу с рисунком."
		If Lang = "2" Then
			file_pict.Title = "Specify a way to a file with picture."
			MsgB1 = "Attention ..."
			MsgB2 = "The file is not found."
			MsgB3 = "The files can be only from a folder for pictures!" + Chr(13) _
			 + "Will continue a choice?"
		End If
		file_pict.InitialDirectory = startPath
		file_pict.Multiselect = False
		' A cancelled dialog leaves FileName empty, so nothing further happens.
		file_pict.ShowDialog()
		Dim s_file As String
		s_file = Trim(file_pict.FileName)
		If Len(s_file) > 0 Then
			' Compares the chosen file's folder with startPath, ignoring case. Example: with
			' startPath D:\Pics, D:\Pics\a.jpg is accepted and txt gets a.jpg, but
			' D:\Pics\sub\a.jpg is rejected.
			If s_file.Substring(0, s_file.LastIndexOf(IO.Path.DirectorySeparatorChar)).ToUpper = startPath.ToUpper Then
				If System.IO.File.Exists(s_file) Then
					txt.Text = s_file.Substring(s_file.LastIndexOf(IO.Path.DirectorySeparatorChar) + 1).Trim
					If System.IO.File.Exists(s_file) Then
						Try

						Catch ex As Exception

						End Try
					End If
				Else
					MsgBox(MsgB2, MsgBoxStyle.OkOnly + MsgBoxStyle.Information, MsgB1)
				End If
			Else
				' OK reopens the dialog recursively; the retry is called without sF, so it starts
				' in User_Pictures. Cancel leaves txt unchanged.
				If MsgBox(MsgB3, MsgBoxStyle.OkCancel + MsgBoxStyle.Question, MsgB1) <> MsgBoxResult.Ok Then
					Exit Sub
				Else
					open_Nfile(txt)
				End If
			End If
		End If
		file_pict.Dispose()
	End Sub

End Module
