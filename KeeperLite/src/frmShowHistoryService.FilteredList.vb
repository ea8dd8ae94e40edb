' Builds a filtered query over service history records, fills the list view with one row per
' record, and handles three buttons: refresh, pick a person, and pick a period. The query is five
' UNION ALL branches, each reaching firm, shop and site data (or blanks) by a different route: a
' place, a person, a device held by a person, a device at a place, or a device in a depot. Each
' branch ends with the same two date placeholders and the same filter string, so the command
' carries ten ? placeholders that are filled from ten named parameters. The person picker stores
' its choice in tPeople.Tag, which refr reads as a filter, with "xxx" meaning no person.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Partial Public Class frmShowHistoryService
	Inherits Parent
	
	Private Sub refr()
		' The wait cursor and progress bar set here are reset at the end of the method, after the
		' list is shown again.
		Cursor = System.Windows.Forms.Cursors.WaitCursor
		
		InitPgr(100)
		SetPgr(3)

		' The list stays hidden while it is rebuilt. The dataset is cleared so that Fill does not
		' add rows to the previous result.
		lsv1.Hide()
		ds.Clear()
		SetPgr(5)
		
		lsv1.Items.Clear()
		ToolTip2.SetToolTip(lsv1, "")
		
		Dim i As Integer
		Dim lst As System.Windows.Forms.ListViewItem
		' Each fragment starts with " and " so it can follow the fixed join conditions of every
		' branch. Text filters double single quotes, so O'Neil becomes 'O''Neil' inside the LIKE
		' pattern.
		Dim str_where As String = ""
		If cHarS.Checked Then
			str_where = str_where & " and tblHistoryService.fldHar LIKE '%" & tHar.Text.Replace("'", "''") & "%' "
		End If
		' The code is looked up by the combo's SelectedIndex, so arr_Service1 must stay in the
		' same order as cmbSer's items. The same applies to arr_Supp1 and cmbSu below.
		If cService.Checked AndAlso cmbSer.SelectedItem <> s1 Then
			str_where = str_where & " and tblHistoryService.fldKodService='" & arr_Service1(cmbSer.SelectedIndex) & "' "
		End If
		If cNAkt.Checked Then
			str_where = str_where & " and tblHistoryService.fldNAkt LIKE '%" & ttAkt.Text.Replace("'", "''") & "%' "
		End If
		If cSupp.Checked AndAlso cmbSu.SelectedItem <> s1 Then
			str_where = str_where & " and tblHistoryService.fldKodSupplier='" & arr_Supp1(cmbSu.SelectedIndex) & "' "
		End If
		Dim strFromPeople As String = ""
		' The person filter adds the link table to the FROM list of every branch and joins it on
		' fldKodHistory. Only records with a link row for that person's key remain.
		If cPeople.Checked And tPeople.Tag <> "xxx" Then
			str_where = str_where + " and tblHistoryServicePeople.fldKodPeopleS='" + tPeople.Tag + "' "
			strFromPeople = ", tblHistoryServicePeople "
			str_where = str_where & " and tblHistoryService.fldKodHistory=tblHistoryServicePeople.fldKodHistory "
		End If
		' Place branch: the record's own fldKodPlace leads to place, site, shop and firm, and the
		' device columns are blank. Every branch must list the same columns in the same order for
		' UNION ALL to work.
		da1.SelectCommand.CommandText = "select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, " & _
									"' ' as fldNameType, ' ' as fldNameModel, ' ' as fldSerNom, ' ' as fldInvNom, ' ' as fldNameDepot, tblSprPlace.fldName as fldNamePLace, tblSprPlace.fldHar as fldHarPlace, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldNet, tblHistoryService.fldNote, " & _
									"tblHistoryService.fldDateAkt, tblHistoryService.fldD1, tblHistoryService.fldD2, tblHistoryService.fldTime, tblHistoryService.fldHar, tblHistoryService.fldKodDevice, tblHistoryService.fldPrice, tblHistoryService.fldPrice1, tblHistoryService.fldNAkt, tblHistoryService.fldGar," & _
									"tblHistoryService.fldKodHistory, tblHistoryService.fldKodService, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite " & _
									"from tblHistoryService, tblSprPlace,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite" & strFromPeople & _
									" where tblHistoryService.fldKodService=tblSprService.fldKodService and tblHistoryService.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblHistoryService.fldKodPlace=tblSprPlace.fldKodPlace and tblSprPlace.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblHistoryService.fldD1>=? and tblHistoryService.fldD2<=? " & str_where
		' Person branch: the record's fldKodPeople is used, and the person's name, post, address
		' and phone fill the place-named columns.
		da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & _
									" UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, " & _
									"' ' as fldNameType, ' ' as fldNameModel, ' ' as fldSerNom, ' ' as fldInvNom, ' ' as fldNameDepot, tblSprPeople.fldFio as fldNamePLace, tblSprPeople.fldDol as fldHarPlace, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldNet, tblHistoryService.fldNote, " & _
									"tblHistoryService.fldDateAkt, tblHistoryService.fldD1, tblHistoryService.fldD2, tblHistoryService.fldTime, tblHistoryService.fldHar, tblHistoryService.fldKodDevice, tblHistoryService.fldPrice, tblHistoryService.fldPrice1, tblHistoryService.fldNAkt, tblHistoryService.fldGar," & _
									"tblHistoryService.fldKodHistory, tblHistoryService.fldKodService, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite " & _
									"from tblHistoryService, tblSprPeople,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite" & strFromPeople & _
									" where tblHistoryService.fldKodService=tblSprService.fldKodService and tblHistoryService.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblHistoryService.fldKodPeople=tblSprPeople.fldKodPeople and tblSprPeople.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblHistoryService.fldD1>=? and tblHistoryService.fldD2<=? " & str_where
		' Branch for a device held by a person: the record's device leads through
		' tblDevice.fldKodPeople to the person and on to the site.
		da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & _
									" UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, " & _
									"tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, ' ' as fldNameDepot, tblSprPeople.fldFio as fldNamePLace, tblSprPeople.fldDol as fldHarPlace, tblSprPeople.fldAdr as fldAdr, tblSprPeople.fldPhone as fldNet, tblHistoryService.fldNote, " & _
									"tblHistoryService.fldDateAkt, tblHistoryService.fldD1, tblHistoryService.fldD2, tblHistoryService.fldTime, tblHistoryService.fldHar, tblHistoryService.fldKodDevice, tblHistoryService.fldPrice, tblHistoryService.fldPrice1, tblHistoryService.fldNAkt, tblHistoryService.fldGar," & _
									"tblHistoryService.fldKodHistory, tblHistoryService.fldKodService, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite " & _
									"from tblHistoryService, tblSprPeople,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite, tblDevice, tblSprType, tblSprModel" & strFromPeople & _
									" where tblHistoryService.fldKodService=tblSprService.fldKodService and tblHistoryService.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblHistoryService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodPeople=tblSprPeople.fldKodPeople and tblSprPeople.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblHistoryService.fldD1>=? and tblHistoryService.fldD2<=? " & str_where
		' Branch for a device at a place: the device's fldKodPlace is used instead of the person.
		da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & _
									" UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, " & _
									"tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, ' ' as fldNameDepot, tblSprPlace.fldName as fldNamePLace, tblSprPlace.fldHar as fldHarPlace, tblSprPlace.fldAdr as fldAdr, tblSprPlace.fldNetName as fldNet, tblHistoryService.fldNote, " & _
									"tblHistoryService.fldDateAkt, tblHistoryService.fldD1, tblHistoryService.fldD2, tblHistoryService.fldTime, tblHistoryService.fldHar, tblHistoryService.fldKodDevice, tblHistoryService.fldPrice, tblHistoryService.fldPrice1, tblHistoryService.fldNAkt, tblHistoryService.fldGar," & _
									"tblHistoryService.fldKodHistory, tblHistoryService.fldKodService, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite " & _
									"from tblHistoryService, tblSprPlace,tblSprService, tblSprSupplier, tblSprFirm, tblSprShop, tblSite, tblDevice, tblSprType, tblSprModel" & strFromPeople & _
									" where tblHistoryService.fldKodService=tblSprService.fldKodService and tblHistoryService.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblHistoryService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodPlace=tblSprPlace.fldKodPlace and tblSprPlace.fldKodSite=tblSite.fldKodSite and tblSite.fldKodShop=tblSprShop.fldKodShop and tblSprShop.fldKodFirm=tblSprFirm.fldKodFirm and tblHistoryService.fldD1>=? and tblHistoryService.fldD2<=? " & str_where
		' Depot branch: it has no site chain, so place, firm, shop and site come out blank and
		' only fldNameDepot is filled.
		da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & _
									" UNION ALL  select tblSprService.fldR, tblSprService.fldG, tblSprService.fldB, tblSprService.fldColor, " & _
									"tblSprType.fldNameType as fldNameType, tblSprModel.fldNameModel as fldNameModel, tblDevice.fldSerNom as fldSerNom, tblDevice.fldInvNom as fldInvNom, tblSprDepot.fldName as fldNameDepot, ' ' as fldNamePLace, ' ' as fldHarPlace, ' ' as fldAdr, ' ' as fldNet, tblHistoryService.fldNote, " & _
									"tblHistoryService.fldDateAkt, tblHistoryService.fldD1, tblHistoryService.fldD2, tblHistoryService.fldTime, tblHistoryService.fldHar, tblHistoryService.fldKodDevice, tblHistoryService.fldPrice, tblHistoryService.fldPrice1, tblHistoryService.fldNAkt, tblHistoryService.fldGar," & _
									"tblHistoryService.fldKodHistory, tblHistoryService.fldKodService, tblSprService.fldNameService, tblSprSupplier.fldName as fldNameSupplier, ' ' as fldNameFirm, ' ' as fldNameShop, ' ' as fldNameSite " & _
									"from tblHistoryService, tblSprDepot,tblSprService, tblSprSupplier, tblDevice, tblSprType, tblSprModel" & strFromPeople & _
									" where tblHistoryService.fldKodService=tblSprService.fldKodService and tblHistoryService.fldKodSupplier=tblSprSupplier.fldKodSupplier and tblHistoryService.fldKodDevice=tblDevice.fldKodDevice and tblDevice.fldKodType=tblSprType.fldKodType and tblDevice.fldKodModel=tblSprModel.fldKodModel and tblDevice.fldKodDepot=tblSprDepot.fldKodDepot and tblHistoryService.fldD1>=? and tblHistoryService.fldD2<=? " & str_where
		
		' ORDER BY applies to the whole union: newest start date first, then end date, service and
		' description.
		da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " ORDER BY tblHistoryService.fldD1 desc, tblHistoryService.fldD2, tblHistoryService.fldKodService, tblHistoryService.fldHar "
		Dim r As System.Data.DataRow
		' The same bound is written to all five copies of each date parameter, one per branch.
		' With the period off or D1 unchecked, the lower bound is d_Def.
		If cDateP.Checked Then
			If D1.Checked = False Then
				da1.SelectCommand.Parameters("fldD1").Value = d_Def
				da1.SelectCommand.Parameters("fldD11").Value = d_Def
				da1.SelectCommand.Parameters("fldD12").Value = d_Def
				da1.SelectCommand.Parameters("fldD13").Value = d_Def
				da1.SelectCommand.Parameters("fldD14").Value = d_Def
			Else
				da1.SelectCommand.Parameters("fldD1").Value = CDate(D1.Value.ToShortDateString)
				da1.SelectCommand.Parameters("fldD11").Value = CDate(D1.Value.ToShortDateString)
				da1.SelectCommand.Parameters("fldD12").Value = CDate(D1.Value.ToShortDateString)
				da1.SelectCommand.Parameters("fldD13").Value = CDate(D1.Value.ToShortDateString)
				da1.SelectCommand.Parameters("fldD14").Value = CDate(D1.Value.ToShortDateString)
			End If
			' The time of day is dropped and one day is added, so the upper bound is the next
			' midnight. For example, D2 = 5 March 14:30 gives 6 March 00:00, which keeps every
			' record ending at any time on 5 March.
			da1.SelectCommand.Parameters("fldD2").Value = CDate(D2.Value.ToShortDateString).AddDays(1)
			da1.SelectCommand.Parameters("fldD21").Value = CDate(D2.Value.ToShortDateString).AddDays(1)
			da1.SelectCommand.Parameters("fldD22").Value = CDate(D2.Value.ToShortDateString).AddDays(1)
			da1.SelectCommand.Parameters("fldD23").Value = CDate(D2.Value.ToShortDateString).AddDays(1)
			da1.SelectCommand.Parameters("fldD24").Value = CDate(D2.Value.ToShortDateString).AddDays(1)
		Else
			da1.SelectCommand.Parameters("fldD1").Value = d_Def
			da1.SelectCommand.Parameters("fldD11").Value = d_Def
			da1.SelectCommand.Parameters("fldD12").Value = d_Def
			da1.SelectCommand.Parameters("fldD13").Value = d_Def
			da1.SelectCommand.Parameters("fldD14").Value = d_Def
			' Without a period filter, the upper bound is tomorrow's midnight, which takes in
			' everything up to the end of today.
			da1.SelectCommand.Parameters("fldD2").Value = Today.AddDays(1)
			da1.SelectCommand.Parameters("fldD21").Value = Today.AddDays(1)
			da1.SelectCommand.Parameters("fldD22").Value = Today.AddDays(1)
			da1.SelectCommand.Parameters("fldD23").Value = Today.AddDays(1)
			da1.SelectCommand.Parameters("fldD24").Value = Today.AddDays(1)
		End If
		SetPgr(15)
		da1.Fill(ds, "tblHistoryService1")
		i = 0
		
		SetPgr(20)
		If ds.Tables("tblHistoryService1").Rows.Count > 0 Then
			Dim sc As Integer = 0
			Dim step_sc As Double = 0
			' Progress runs from 20 to 95 across the rows. With 300 rows the step is 0.25, so row
			' 300 sets 20 + 75 = 95.
			step_sc = 75 / ds.Tables("tblHistoryService1").Rows.Count
			' The 18 slots match the list columns in order. The array is reused for every row, and
			' each new item is built from its strings at construction.
			Dim arr_s(17) As String
			
			For	Each r In ds.Tables("tblHistoryService1").Rows
				sc = sc + 1
				SetPgr(20 + CInt(sc * step_sc))
				
				arr_s(0) = loadText(r, "fldD1")
				arr_s(1) = loadText(r, "fldD2")
				arr_s(2) = loadText(r, "fldTime")
				arr_s(3) = loadText(r, "fldNameService")
				arr_s(4) = loadText(r, "fldHar")
				arr_s(5) = loadText(r, "fldNameSupplier")
				arr_s(6) = loadText(r, "fldNameFirm")
				arr_s(7) = loadText(r, "fldNameShop")
				arr_s(8) = loadText(r, "fldNameSite")
				arr_s(9) = loadText(r, "fldNameDepot")
				
				' Depot rows carry ' ' here, which trims to empty, so they show a single blank
				' instead of three commas.
				If r("fldNamePlace").ToString.Trim <> "" Then
					arr_s(10) = loadText(r, "fldNamePlace") + ", " + loadText(r, "fldHarPlace") + ", " + loadText(r, "fldAdr") + ", " + loadText(r, "fldNet")
				Else
					arr_s(10) = " "
				End If
				' "xxx" in fldKodDevice marks a record without a device. Otherwise type, model,
				' serial and inventory numbers are joined, with s22 and s23 as separators.
				If r("fldKodDevice") <> "xxx" Then
					arr_s(11) = loadText(r, "fldNameType") + " ( " + loadText(r, "fldNameModel") + " )" + s22 + loadText(r, "fldSerNom") + s23 + loadText(r, "fldInvNom")
				Else
					arr_s(11) = " "
				End If
				arr_s(12) = loadText(r, "fldPrice")
				arr_s(13) = loadText(r, "fldPrice1")
				arr_s(14) = loadText(r, "fldNAkt")
				arr_s(15) = loadText(r, "fldDateAkt")
				arr_s(16) = loadText(r, "fldGar")
				arr_s(17) = loadText(r, "fldNote")
				
				lst = New System.Windows.Forms.ListViewItem(arr_s, 0)
				
				' The Tag keeps fldKodHistory so the selected item can be matched back to its
				' record.
				lst.Tag = r("fldKodHistory")
				' A service flagged with fldColor paints its rows with that service's stored RGB
				' values.
				If r("fldColor") = True Then
					lst.BackColor = Color.FromArgb(r("fldR"), r("fldG"), r("fldB"))
				End If
				lsv1.Items.Add(lst)
			Next 
		Else
			MsgShow(Me, s31, 0, s2)
		End If
		
		SetPgr(100)
		' If there are results, the first row is selected and focused. If there are none, the edit
		' fields return to their defaults. This includes tPeople.Tag = "xxx", which also clears
		' the person filter for the next refresh.
		If lsv1.Items.Count > 0 Then
			lsv1.Items(0).Selected = True
			lsv1.Select()
		Else
			cmbService.SelectedIndex = 0
			cmbSupp.SelectedIndex = 0
			txtPrice.Text = 0
			txtPrice1.Text = 0
			txtTime.Text = 0
			
			txtHar.Text = EmptyString
			txtNote.Text = EmptyString
			txtNAkt.Text = EmptyString
			txtGar.Text = EmptyString
			
			Set_RecDate(EmptyString, txtDateakt)
			
			tPeople.Text = EmptyString
			tPeople.Tag = "xxx"
			rDevice.Checked = True
			txtD1.Value = Now
			txtD2.Value = Now
			Button7.Select()
		End If
		' The rows now exist only in the list view. The dataset is emptied again once the items
		' are built.
		ds.Clear()
		lsv1.Show()
		ClearPgr()
		Cursor = System.Windows.Forms.Cursors.Default
	End Sub
	
	Private Sub Button9_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button9.Click
		' Reruns the whole query with the current filter and period settings.
		refr()
	End Sub
	
	Private Sub Button14_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button14.Click
		' The current person key is stored in strKodPeople before the dialog opens. After it
		' closes, the text and key are copied back only when enable_SelectPeople is set and the
		' key is not "xxx". Otherwise the previous choice stays.
		If tPeople.Tag <> "xxx" Then
			strKodPeople = tPeople.Tag
		End If
		Using Temp_frmShowPeople As New frmShowPeople
			Temp_frmShowPeople.ShowDialog(Me)
		End Using
		If enable_SelectPeople And strKodPeople <> "xxx" Then
			tPeople.Text = strTextPeople
			tPeople.Tag = strKodPeople
		End If
	End Sub
	
	Private Sub Button10_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Button10.Click
		' Passes both date pickers to sele_per. The next refr reads D1, D2 and D1.Checked.
		sele_per(Me, D1, D2)
	End Sub
End Class
