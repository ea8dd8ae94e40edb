' Builds the norm data behind the context-menu entries of frmShowNorm and hands it on. Opening the
' menu rebuilds two submenus through fillItem. Choosing an entry under MenuItem24 passes its Tag
' to modifyXLT. Choosing one under MenuItem23 runs fill_ds and then opens a frmLine with
' parameters placed in the shared GlPar. fill_ds turns the filter controls and the mode in
' strKodNormF into SQL fragments, fills ds table tblN through da1 and tblN1 with actual totals
' through da2, and merges the two in memory; ds, the adapters and the filter fields are shared
' with the rest of the form.
Imports Microsoft.Win32

Partial Public Class frmShowNorm
    Inherits KeeperLite.Parent

#Region " прочее "

    ''' <summary>
    ''' Runs on every opening of the menu, so both submenus are emptied and then passed to fillItem
    ''' together with their click handlers and the key "SeleNorm"; the handlers below read the Tag
    ''' of whichever entry was clicked.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        MenuItem23.DropDownItems.Clear()
        MenuItem24.DropDownItems.Clear()
        fillItem(MenuItem23, AddressOf MenuItem23_Click, MenuItem24, AddressOf MenuItem24_Click, "SeleNorm")
    End Sub

    ''' <summary>
    ''' Hands the clicked entry's Tag, the literal "Data" and True to modifyXLT; unlike
    ''' MenuItem23_Click it neither checks lsv1 nor rebuilds tblN.
    ''' </summary>
    Private Sub MenuItem24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        modifyXLT(CType(sender, ToolStripMenuItem).Tag, "Data", True)
    End Sub

    ''' <summary>
    ''' Rebuilds tblN and, when rows remain, opens a frmLine with the export parameters in GlPar.
    ''' When lsv1 is empty nothing happens at all, not even a message.
    ''' </summary>
    Private Sub MenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If lsv1.Items.Count > 0 Then
            ' fill_ds reruns both queries with the filter controls as they are at click time, so
            ' the data handed on follows the current filters.
            Call fill_ds()
            ' Modes 3 to 6 of fill_ds delete rows after the query, so tblN can be empty even
            ' though lsv1 had items; that case shows message s14 instead of opening frmLine.
            If ds.Tables("tblN").Rows.Count > 0 Then
                Dim strF, strF1 As String
                strF = "" : strF1 = ""
                Dim wf As Integer = 1
                ' With wf = 1 the array is 2 by 3, indices 0..1 and 0..2: one row per named
                ' parameter, the name in column 0, the value in column 2 and column 1 left
                ' Nothing. The same wf is passed to At_ExcelPar beside the array, so both must
                ' change together when a parameter is added.
                Dim strPr(wf, 2) As String
                ' Both values are empty strings here, so the two named parameters are sent without
                ' content.
                strPr(0, 0) = "&D_Sort" : strPr(0, 2) = strF
                strPr(1, 0) = "&D_Proc" : strPr(1, 2) = strF1
                Dim fLine As New frmLine
                ' GlPar is a shared field, set after frmLine is created but before it is shown;
                ' the call carries the clicked entry's Tag, "Data", ds and the table name "tblN"
                ' along with fixed numbers, flags and empty strings.
                GlPar = New At_ExcelPar(CType(sender, ToolStripMenuItem).Tag, "Data", ds, "tblN", 20, 20, False, 20, 20, strPr, wf, False, Me, "", "", "", "", 0, "", "", "", "", "", "", "", "")
                ' Appends this form's caption to the new window's caption so the window names its
                ' source.
                fLine.Text = fLine.Text & " - " & Me.Text
                ' The owner is PPMain when it is set, otherwise this form; Show is modeless, so
                ' this handler returns at once while frmLine stays open.
                If PPMain Is Nothing = False Then
                    fLine.Show(PPMain)
                Else
                    fLine.Show(Me)
                End If
            Else
                Call MsgShow(Me, s14, 0, s1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Doubles every single quote so the value can sit between '...' in the concatenated SQL, e.g.
    ''' a'b becomes a''b. Convert.ToString turns Nothing into an empty string, so an unset Tag
    ''' yields the empty literal ''.
    ''' </summary>
    Private Function SqlQuote(ByVal value As Object) As String
        Return Replace(Convert.ToString(value), "'", "''")
    End Function

    ''' <summary>
    ''' Refills tblN with the norms that match the current filters, one row per norm and matching
    ''' branch, then fills tblN1 with the actual quantity per norm. It copies that quantity into the
    ''' added fldFact column, computes fldDev and, in modes 3 to 6, removes rows by threshold.
    ''' strKodNormF picks the mode; in mode 0, strKodDepotF, strKodPlaceF and strKodPeopleF pin the
    ''' result to one holder combination when any of them is not "xxx".
    ''' </summary>
    Private Sub fill_ds()
        Me.Cursor = Cursors.WaitCursor
        ' Refresh repaints the form so the wait cursor shows before the queries block the UI
        ' thread. The following Clear sits in a Try because ds.Tables("tblN") is Nothing before
        ' the first Fill, and the resulting exception is swallowed.
        Me.Refresh()
        'имя во временной таблице...
        Try : ds.Tables("tblN").Rows.Clear() : Catch ex As Exception
        End Try

        Dim row As DataRow
        Dim rows() As DataRow
        ' wf is reused in the loop at the end as a DataTable.Select filter expression, not as SQL.
        Dim wf As String
        Dim wf2, wf2N, wf2Model, wf2ModelDevice, wf2Order, wf2TypeDevice As String

        ' wf2 goes into every branch of both queries. wf2N goes only into outlay-type branches,
        ' wf2Model into outlay-model branches, wf2TypeDevice into device-type branches, and
        ' wf2ModelDevice into device-model branches. A filter on one kind belongs only in the
        ' branches whose FROM list has the table it names. Norms of the other kinds are cut
        ' through wf2 by requiring 'xxx' in their code columns.
        wf2 = "" : wf2N = "" : wf2Model = "" : wf2TypeDevice = "" : wf2ModelDevice = ""
        ' Mode "0" filters from the form's check boxes. "3" and "4" keep only norms with a device
        ' type or model code, and "5" and "6" only norms with an outlay code; their threshold
        ' tests run after the fill. Any other value leaves wf2 empty and lists every norm.
        Select Case strKodNormF
            Case "0"
                ' When any of the three codes differs from "xxx", the check boxes are ignored and
                ' the Else branch matches all three codes exactly, including those still "xxx".
                ' For example, depot D1 with place and people "xxx" gives fldKodDepot='D1' AND
                ' fldKodPlace='xxx' AND fldKodPeople='xxx'.
                If strKodDepotF = "xxx" And strKodPlaceF = "xxx" And strKodPeopleF = "xxx" Then
                    ' Example with only ccTypeOutlay checked: wf2N keeps the chosen type in the
                    ' type-outlay branches and wf2Model keeps models of that type in the
                    ' model-outlay branches. wf2 gets fldKodType='xxx' and fldKodModel='xxx',
                    ' which drops every device norm from all twelve branches.
                    If ccTypeOutlay.Checked Then
                        ' arr_typeO1 is indexed by the combo's SelectedIndex, so it must stay
                        ' aligned with cmbTOutlay's items; a SelectedIndex of -1, with nothing
                        ' chosen, is out of range for the array.
                        wf2N = wf2N & " and tblTypeOutlay.fldKodTypeOutlay='" & SqlQuote(arr_typeO1(cmbTOutlay.SelectedIndex)) & "' "
                        ' When no single outlay model is chosen, the model-outlay branches are
                        ' narrowed to models of this type; those branches reach tblTypeOutlay
                        ' through tblModelOutlay.fldKodTypeOutlay.
                        If ccModelOutlay.Checked = False Then wf2Model = wf2Model & " and tblTypeOutlay.fldKodTypeOutlay='" & SqlQuote(arr_typeO1(cmbTOutlay.SelectedIndex)) & "' "
                        If ccTypeDevice.Checked = False Then wf2 = wf2 & " and tblNorm.fldKodType='xxx' "
                        If ccModelDevice.Checked = False Then wf2 = wf2 & " and tblNorm.fldKodModel='xxx' "
                    End If
                    ' A chosen outlay model narrows only the model-outlay branches. If
                    ' ccTypeOutlay is also checked, the type-outlay branches still list norms of
                    ' the chosen type through wf2N, because the block above skipped wf2Model.
                    If ccModelOutlay.Checked Then
                        ' The Tag holds the code compared with fldKodModelOutlay, not the
                        ' displayed text.
                        wf2Model = wf2Model & " and tblModelOutlay.fldKodModelOutlay='" & SqlQuote(tModelOutlay.Tag) & "' "
                        If ccTypeOutlay.Checked = False Then wf2 = wf2 & " and tblNorm.fldKodTypeOutlay='xxx' "
                        If ccTypeDevice.Checked = False Then wf2 = wf2 & " and tblNorm.fldKodType='xxx' "
                        If ccModelDevice.Checked = False Then wf2 = wf2 & " and tblNorm.fldKodModel='xxx' "
                    End If
                    ' Mirrors the outlay-type block for devices: the type filter goes into
                    ' wf2TypeDevice, and without a chosen device model the model-device branches
                    ' are limited to models of that type.
                    If ccTypeDevice.Checked Then
                        ' arr_type1 must stay aligned with cmbTModel's items in the same way as
                        ' arr_typeO1.
                        wf2TypeDevice = wf2TypeDevice & " and tblSprType.fldKodType='" & SqlQuote(arr_type1(cmbTModel.SelectedIndex)) & "' "
                        If ccTypeOutlay.Checked = False Then wf2 = wf2 & " and tblNorm.fldKodTypeOutlay='xxx' "
                        If ccModelOutlay.Checked = False Then wf2 = wf2 & " and tblNorm.fldKodModelOutlay='xxx' "
                        ' This goes into wf2ModelDevice rather than wf2 because only the
                        ' model-device branches join tblSprType through tblSprModel.
                        If ccModelDevice.Checked = False Then wf2ModelDevice = wf2ModelDevice & " and tblSprType.fldKodType='" & SqlQuote(arr_type1(cmbTModel.SelectedIndex)) & "' "
                    End If
                    ' With both device boxes checked, wf2ModelDevice holds only this model filter,
                    ' because the type block adds its type filter there just when ccModelDevice is
                    ' unchecked.
                    If ccModelDevice.Checked Then
                        wf2ModelDevice = wf2ModelDevice & " and tblSprModel.fldKodModel='" & SqlQuote(tModelDevice.Tag) & "' "
                        If ccTypeOutlay.Checked = False Then wf2 = wf2 & " and tblNorm.fldKodTypeOutlay='xxx' "
                        If ccModelOutlay.Checked = False Then wf2 = wf2 & " and tblNorm.fldKodModelOutlay='xxx' "
                        If ccTypeDevice.Checked = False Then wf2 = wf2 & " and tblNorm.fldKodType='xxx' "
                    End If
                    ' Chok.Checked.ToString gives "True" or "False", written unquoted, so fldOK is
                    ' compared with a Boolean literal; ccOk decides whether the test applies at
                    ' all.
                    If ccOk.Checked Then wf2 = wf2 & " and tblNorm.fldOK=" & Chok.Checked.ToString.Trim & " "
                    ' cccDevice restricts the list to one kind of norm and ccOutlay picks the
                    ' kind. Checked keeps norms whose outlay type or model code is not 'xxx';
                    ' unchecked keeps norms whose device type or model code is not 'xxx'.
                    If cccDevice.Checked Then
                        If ccOutlay.Checked Then
                            wf2 = wf2 & " and (tblNorm.fldKodTypeOutlay<>'xxx' or tblNorm.fldKodModelOutlay<>'xxx') "
                        Else
                            wf2 = wf2 & " and (tblNorm.fldKodType<>'xxx' or tblNorm.fldKodModel<>'xxx') "
                        End If
                    End If

                    ' The holder filters go into wf2 and so into every branch; several can be
                    ' checked at once, and a norm must then match each checked code.
                    If ccPlace.Checked Then wf2 = wf2 & " and tblNorm.fldKodPlace='" & SqlQuote(tPlace.Tag) & "' "
                    If ccPeople.Checked Then wf2 = wf2 & " and tblNorm.fldKodPeople='" & SqlQuote(tPeople.Tag) & "' "
                    If ccDepot.Checked Then wf2 = wf2 & " and tblNorm.fldKodDepot='" & SqlQuote(tDepot.Tag) & "' "
                Else
                    wf2 = " AND tblNorm.fldKodDepot='" & SqlQuote(strKodDepotF) & "' AND tblNorm.fldKodPlace='" & SqlQuote(strKodPlaceF) & "' AND tblNorm.fldKodPeople='" & SqlQuote(strKodPeopleF) & "' "
                End If
            ' Modes 3 and 4 share one SQL filter, as do 5 and 6; within each pair the modes differ
            ' only in the deletion test in the loop at the end.
            Case "3"
                wf2 = " AND (tblNorm.fldKodType<>'xxx' OR tblNorm.fldKodModel<>'xxx') "
            Case "4"
                wf2 = " AND (tblNorm.fldKodType<>'xxx' OR tblNorm.fldKodModel<>'xxx') "
            Case "5"
                wf2 = " AND (tblNorm.fldKodTypeOutlay<>'xxx' OR tblNorm.fldKodModelOutlay<>'xxx') "
            Case "6"
                wf2 = " AND (tblNorm.fldKodTypeOutlay<>'xxx' OR tblNorm.fldKodModelOutlay<>'xxx') "
        End Select
        ' Twelve SELECTs are joined with UNION ALL: three holder tables (people, place, depot) for
        ' each of four norm kinds (outlay type, outlay model, device type, device model). Every
        ' branch must return the same nineteen columns in the same order, hence the aliases
        ' fldFio, fldDol, fldAdr and fldPhone for holder fields and '' for missing ones. The joins
        ' in WHERE act as inner joins, and UNION ALL keeps a norm once for each branch it matches.
        da1.SelectCommand.CommandText = "select " & _
                                        "'' as fldNameModelOutlay, " & _
                                        "tblSprPeople.fldFio as fldFio, " & _
                                        "tblSprPeople.fldDol as fldDol, " & _
                                        "tblSprPeople.fldAdr as fldAdr, " & _
                                        "tblSprPeople.fldPhone as fldPhone, " & _
                                        "tblTypeOutlay.fldNameTypeOutlay as fldNameTypeOutlay, " & _
                                        "tblNorm.fldKodPlace, " & _
                                        "tblNorm.fldKodPeople, " & _
                                        "tblNorm.fldKodDepot, " & _
                                        "tblNorm.fldOK, " & _
                                        "tblNorm.fldNameNorm, " & _
                                        "tblNorm.fldKodTypeOutlay, " & _
                                        "tblNorm.fldKodModelOutlay, " & _
                                        "tblNorm.fldKodType, " & _
                                        "tblNorm.fldKodModel, " & _
                                        "tblNorm.fldNote, " & _
                                        "tblNorm.fldKodNorm, " & _
                                        "tblNorm.fldCRValue, " & _
                                        "tblNorm.fldNorm " & _
                                        "from tblNorm, tblTypeOutlay, tblSprPeople " & _
                                        "where tblNorm.fldKodTypeOutlay=tblTypeOutlay.fldKodTypeOutlay and tblNorm.fldKodPeople=tblSprPeople.fldKodPeople " & wf2 & wf2N
        ' Outlay-type norms matched to tblSprPlace; the place's fldName, fldHar, fldAdr and
        ' fldNetName fill the four holder columns.
        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " union all " & _
                                        "select " & _
                                        "'' as fldNameModelOutlay, " & _
                                        "tblSprPlace.fldName as fldFio, " & _
                                        "tblSprPlace.fldHar as fldDol, " & _
                                        "tblSprPlace.fldAdr as fldAdr, " & _
                                        "tblSprPlace.fldNetName as fldPhone, " & _
                                        "tblTypeOutlay.fldNameTypeOutlay as fldNameTypeOutlay, " & _
                                        "tblNorm.fldKodPlace, " & _
                                        "tblNorm.fldKodPeople, " & _
                                        "tblNorm.fldKodDepot, " & _
                                        "tblNorm.fldOK, " & _
                                        "tblNorm.fldNameNorm, " & _
                                        "tblNorm.fldKodTypeOutlay, " & _
                                        "tblNorm.fldKodModelOutlay, " & _
                                        "tblNorm.fldKodType, " & _
                                        "tblNorm.fldKodModel, " & _
                                        "tblNorm.fldNote, " & _
                                        "tblNorm.fldKodNorm, " & _
                                        "tblNorm.fldCRValue, " & _
                                        "tblNorm.fldNorm " & _
                                        "from tblNorm, tblTypeOutlay, tblSprPlace " & _
                                        "where tblNorm.fldKodTypeOutlay=tblTypeOutlay.fldKodTypeOutlay and tblNorm.fldKodPlace=tblSprPlace.fldKodPlace " & wf2 & wf2N
        ' Depot branch: only the depot's name and address are taken, so fldDol and fldPhone come
        ' back as ''.
        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " union all " & _
                                        "select " & _
                                        "'' as fldNameModelOutlay, " & _
                                        "tblSprDepot.fldName as fldFio, " & _
                                        "'' as fldDol, " & _
                                        "tblSprDepot.fldAdr as fldAdr, " & _
                                        "'' as fldPhone, " & _
                                        "tblTypeOutlay.fldNameTypeOutlay as fldNameTypeOutlay, " & _
                                        "tblNorm.fldKodPlace, " & _
                                        "tblNorm.fldKodPeople, " & _
                                        "tblNorm.fldKodDepot, " & _
                                        "tblNorm.fldOK, " & _
                                        "tblNorm.fldNameNorm, " & _
                                        "tblNorm.fldKodTypeOutlay, " & _
                                        "tblNorm.fldKodModelOutlay, " & _
                                        "tblNorm.fldKodType, " & _
                                        "tblNorm.fldKodModel, " & _
                                        "tblNorm.fldNote, " & _
                                        "tblNorm.fldKodNorm, " & _
                                        "tblNorm.fldCRValue, " & _
                                        "tblNorm.fldNorm " & _
                                        "from tblNorm, tblTypeOutlay, tblSprDepot " & _
                                        "where tblNorm.fldKodTypeOutlay=tblTypeOutlay.fldKodTypeOutlay and tblNorm.fldKodDepot=tblSprDepot.fldKodDepot " & wf2 & wf2N


        ' PEOPLE ===================================================================
        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " union all " & _
                                        "select " & _
                                        "tblModelOutlay.fldNameModelOutlay as fldNameModelOutlay, " & _
                                        "tblSprPeople.fldFio as fldFio, " & _
                                        "tblSprPeople.fldDol as fldDol, " & _
                                        "tblSprPeople.fldAdr as fldAdr, " & _
                                        "tblSprPeople.fldPhone as fldPhone, " & _
                                        "tblTypeOutlay.fldNameTypeOutlay as fldNameTypeOutlay, " & _
                                        "tblNorm.fldKodPlace, " & _
                                        "tblNorm.fldKodPeople, " & _
                                        "tblNorm.fldKodDepot, " & _
                                        "tblNorm.fldOK, " & _
                                        "tblNorm.fldNameNorm, " & _
                                        "tblNorm.fldKodTypeOutlay, " & _
                                        "tblNorm.fldKodModelOutlay, " & _
                                        "tblNorm.fldKodType, " & _
                                        "tblNorm.fldKodModel, " & _
                                        "tblNorm.fldNote, " & _
                                        "tblNorm.fldKodNorm, " & _
                                        "tblNorm.fldCRValue, " & _
                                        "tblNorm.fldNorm " & _
                                        "from tblNorm, tblTypeOutlay, tblSprPeople, tblModelOutlay " & _
                                        "where tblNorm.fldKodModelOutlay=tblModelOutlay.fldKodModelOutlay and tblNorm.fldKodPeople=tblSprPeople.fldKodPeople and tblTypeOutlay.fldKodTypeOutlay=tblModelOutlay.fldKodTypeOutlay " & wf2 & wf2Model
        ' PLACE ===================================================================
        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " union all " & _
                                        "select " & _
                                        "tblModelOutlay.fldNameModelOutlay as fldNameModelOutlay, " & _
                                        "tblSprPlace.fldName as fldFio, " & _
                                        "tblSprPlace.fldHar as fldDol, " & _
                                        "tblSprPlace.fldAdr as fldAdr, " & _
                                        "tblSprPlace.fldNetName as fldPhone, " & _
                                        "tblTypeOutlay.fldNameTypeOutlay as fldNameTypeOutlay, " & _
                                        "tblNorm.fldKodPlace, " & _
                                        "tblNorm.fldKodPeople, " & _
                                        "tblNorm.fldKodDepot, " & _
                                        "tblNorm.fldOK, " & _
                                        "tblNorm.fldNameNorm, " & _
                                        "tblNorm.fldKodTypeOutlay, " & _
                                        "tblNorm.fldKodModelOutlay, " & _
                                        "tblNorm.fldKodType, " & _
                                        "tblNorm.fldKodModel, " & _
                                        "tblNorm.fldNote, " & _
                                        "tblNorm.fldKodNorm, " & _
                                        "tblNorm.fldCRValue, " & _
                                        "tblNorm.fldNorm " & _
                                        "from tblNorm, tblTypeOutlay, tblSprPlace, tblModelOutlay " & _
                                        "where tblNorm.fldKodModelOutlay=tblModelOutlay.fldKodModelOutlay and tblNorm.fldKodPlace=tblSprPlace.fldKodPlace and tblTypeOutlay.fldKodTypeOutlay=tblModelOutlay.fldKodTypeOutlay " & wf2 & wf2Model
        ' DEPOT ===================================================================
        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " union all " & _
                                        "select " & _
                                        "tblModelOutlay.fldNameModelOutlay as fldNameModelOutlay, " & _
                                        "tblSprDepot.fldName as fldFio, " & _
                                        "'' as fldDol, " & _
                                        "tblSprDepot.fldAdr as fldAdr, " & _
                                        "'' as fldPhone, " & _
                                        "tblTypeOutlay.fldNameTypeOutlay as fldNameTypeOutlay, " & _
                                        "tblNorm.fldKodPlace, " & _
                                        "tblNorm.fldKodPeople, " & _
                                        "tblNorm.fldKodDepot, " & _
                                        "tblNorm.fldOK, " & _
                                        "tblNorm.fldNameNorm, " & _
                                        "tblNorm.fldKodTypeOutlay, " & _
                                        "tblNorm.fldKodModelOutlay, " & _
                                        "tblNorm.fldKodType, " & _
                                        "tblNorm.fldKodModel, " & _
                                        "tblNorm.fldNote, " & _
                                        "tblNorm.fldKodNorm, " & _
                                        "tblNorm.fldCRValue, " & _
                                        "tblNorm.fldNorm " & _
                                        "from tblNorm, tblTypeOutlay, tblSprDepot, tblModelOutlay " & _
                                        "where tblNorm.fldKodModelOutlay=tblModelOutlay.fldKodModelOutlay and tblNorm.fldKodDepot=tblSprDepot.fldKodDepot and tblTypeOutlay.fldKodTypeOutlay=tblModelOutlay.fldKodTypeOutlay " & wf2 & wf2Model
        ' TYPEEQUIP ===================================================================
        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " union all " & _
                                        "select " & _
                                        "'' as fldNameModelOutlay, " & _
                                        "tblSprPeople.fldFio as fldFio, " & _
                                        "tblSprPeople.fldDol as fldDol, " & _
                                        "tblSprPeople.fldAdr as fldAdr, " & _
                                        "tblSprPeople.fldPhone as fldPhone, " & _
                                        "tblSprType.fldNameType as fldNameTypeOutlay, " & _
                                        "tblNorm.fldKodPlace, " & _
                                        "tblNorm.fldKodPeople, " & _
                                        "tblNorm.fldKodDepot, " & _
                                        "tblNorm.fldOK, " & _
                                        "tblNorm.fldNameNorm, " & _
                                        "tblNorm.fldKodTypeOutlay, " & _
                                        "tblNorm.fldKodModelOutlay, " & _
                                        "tblNorm.fldKodType, " & _
                                        "tblNorm.fldKodModel, " & _
                                        "tblNorm.fldNote, " & _
                                        "tblNorm.fldKodNorm, " & _
                                        "tblNorm.fldCRValue, " & _
                                        "tblNorm.fldNorm " & _
                                        "from tblNorm, tblSprType, tblSprPeople " & _
                                        "where tblNorm.fldKodType=tblSprType.fldKodType and tblNorm.fldKodPeople=tblSprPeople.fldKodPeople " & wf2 & wf2TypeDevice
        ' Device-type branches join tblSprType instead of tblTypeOutlay, so only wf2 and
        ' wf2TypeDevice apply here.
        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " union all " & _
                                        "select " & _
                                        "'' as fldNameModelOutlay, " & _
                                        "tblSprPlace.fldName as fldFio, " & _
                                        "tblSprPlace.fldHar as fldDol, " & _
                                        "tblSprPlace.fldAdr as fldAdr, " & _
                                        "tblSprPlace.fldNetName as fldPhone, " & _
                                        "tblSprType.fldNameType as fldNameTypeOutlay, " & _
                                        "tblNorm.fldKodPlace, " & _
                                        "tblNorm.fldKodPeople, " & _
                                        "tblNorm.fldKodDepot, " & _
                                        "tblNorm.fldOK, " & _
                                        "tblNorm.fldNameNorm, " & _
                                        "tblNorm.fldKodTypeOutlay, " & _
                                        "tblNorm.fldKodModelOutlay, " & _
                                        "tblNorm.fldKodType, " & _
                                        "tblNorm.fldKodModel, " & _
                                        "tblNorm.fldNote, " & _
                                        "tblNorm.fldKodNorm, " & _
                                        "tblNorm.fldCRValue, " & _
                                        "tblNorm.fldNorm " & _
                                        "from tblNorm, tblSprType, tblSprPlace " & _
                                        "where tblNorm.fldKodType=tblSprType.fldKodType and tblNorm.fldKodPlace=tblSprPlace.fldKodPlace " & wf2 & wf2TypeDevice
        ' Device-type norms held by a depot; tblSprType.fldNameType is returned under the alias
        ' fldNameTypeOutlay so the column lines up with the outlay branches.
        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " union all " & _
                                        "select " & _
                                        "'' as fldNameModelOutlay, " & _
                                        "tblSprDepot.fldName as fldFio, " & _
                                        "'' as fldDol, " & _
                                        "tblSprDepot.fldAdr as fldAdr, " & _
                                        "'' as fldPhone, " & _
                                        "tblSprType.fldNameType as fldNameTypeOutlay, " & _
                                        "tblNorm.fldKodPlace, " & _
                                        "tblNorm.fldKodPeople, " & _
                                        "tblNorm.fldKodDepot, " & _
                                        "tblNorm.fldOK, " & _
                                        "tblNorm.fldNameNorm, " & _
                                        "tblNorm.fldKodTypeOutlay, " & _
                                        "tblNorm.fldKodModelOutlay, " & _
                                        "tblNorm.fldKodType, " & _
                                        "tblNorm.fldKodModel, " & _
                                        "tblNorm.fldNote, " & _
                                        "tblNorm.fldKodNorm, " & _
                                        "tblNorm.fldCRValue, " & _
                                        "tblNorm.fldNorm " & _
                                        "from tblNorm, tblSprType, tblSprDepot " & _
                                        "where tblNorm.fldKodType=tblSprType.fldKodType and tblNorm.fldKodDepot=tblSprDepot.fldKodDepot " & wf2 & wf2TypeDevice
        ' MODELEQUIP ===================================================================
        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " union all " & _
                                        "select " & _
                                        "tblSprModel.fldNameModel as fldNameModelOutlay, " & _
                                        "tblSprPeople.fldFio as fldFio, " & _
                                        "tblSprPeople.fldDol as fldDol, " & _
                                        "tblSprPeople.fldAdr as fldAdr, " & _
                                        "tblSprPeople.fldPhone as fldPhone, " & _
                                        "tblSprType.fldNameType as fldNameTypeOutlay, " & _
                                        "tblNorm.fldKodPlace, " & _
                                        "tblNorm.fldKodPeople, " & _
                                        "tblNorm.fldKodDepot, " & _
                                        "tblNorm.fldOK, " & _
                                        "tblNorm.fldNameNorm, " & _
                                        "tblNorm.fldKodTypeOutlay, " & _
                                        "tblNorm.fldKodModelOutlay, " & _
                                        "tblNorm.fldKodType, " & _
                                        "tblNorm.fldKodModel, " & _
                                        "tblNorm.fldNote, " & _
                                        "tblNorm.fldKodNorm, " & _
                                        "tblNorm.fldCRValue, " & _
                                        "tblNorm.fldNorm " & _
                                        "from tblNorm, tblSprType, tblSprPeople, tblSprModel " & _
                                        "where tblNorm.fldKodModel=tblSprModel.fldKodModel and tblNorm.fldKodPeople=tblSprPeople.fldKodPeople and tblSprType.fldKodType=tblSprModel.fldKodType " & wf2 & wf2ModelDevice
        ' PLACE ===================================================================
        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " union all " & _
                                        "select " & _
                                        "tblSprModel.fldNameModel as fldNameModelOutlay, " & _
                                        "tblSprPlace.fldName as fldFio, " & _
                                        "tblSprPlace.fldHar as fldDol, " & _
                                        "tblSprPlace.fldAdr as fldAdr, " & _
                                        "tblSprPlace.fldNetName as fldPhone, " & _
                                        "tblSprType.fldNameType as fldNameTypeOutlay, " & _
                                        "tblNorm.fldKodPlace, " & _
                                        "tblNorm.fldKodPeople, " & _
                                        "tblNorm.fldKodDepot, " & _
                                        "tblNorm.fldOK, " & _
                                        "tblNorm.fldNameNorm, " & _
                                        "tblNorm.fldKodTypeOutlay, " & _
                                        "tblNorm.fldKodModelOutlay, " & _
                                        "tblNorm.fldKodType, " & _
                                        "tblNorm.fldKodModel, " & _
                                        "tblNorm.fldNote, " & _
                                        "tblNorm.fldKodNorm, " & _
                                        "tblNorm.fldCRValue, " & _
                                        "tblNorm.fldNorm " & _
                                        "from tblNorm, tblSprType, tblSprPlace, tblSprModel " & _
                                        "where tblNorm.fldKodModel=tblSprModel.fldKodModel and tblNorm.fldKodPlace=tblSprPlace.fldKodPlace and tblSprType.fldKodType=tblSprModel.fldKodType " & wf2 & wf2ModelDevice
        ' DEPOT ===================================================================
        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " union all " & _
                                        "select " & _
                                        "tblSprModel.fldNameModel as fldNameModelOutlay, " & _
                                        "tblSprDepot.fldName as fldFio, " & _
                                        "'' as fldDol, " & _
                                        "tblSprDepot.fldAdr as fldAdr, " & _
                                        "'' as fldPhone, " & _
                                        "tblSprType.fldNameType as fldNameTypeOutlay, " & _
                                        "tblNorm.fldKodPlace, " & _
                                        "tblNorm.fldKodPeople, " & _
                                        "tblNorm.fldKodDepot, " & _
                                        "tblNorm.fldOK, " & _
                                        "tblNorm.fldNameNorm, " & _
                                        "tblNorm.fldKodTypeOutlay, " & _
                                        "tblNorm.fldKodModelOutlay, " & _
                                        "tblNorm.fldKodType, " & _
                                        "tblNorm.fldKodModel, " & _
                                        "tblNorm.fldNote, " & _
                                        "tblNorm.fldKodNorm, " & _
                                        "tblNorm.fldCRValue, " & _
                                        "tblNorm.fldNorm " & _
                                        "from tblNorm, tblSprType, tblSprDepot, tblSprModel " & _
                                        "where tblNorm.fldKodModel=tblSprModel.fldKodModel and tblNorm.fldKodDepot=tblSprDepot.fldKodDepot and tblSprType.fldKodType=tblSprModel.fldKodType " & wf2 & wf2ModelDevice
        ' The ORDER BY follows the last branch and sorts the whole union by norm name.
        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " order by tblNorm.fldNameNorm "
        ' Fill appends to tblN, which was emptied at the start, and creates the table on the first
        ' call.
        da1.Fill(ds, "tblN")


        ' факт - норма ?
        da2.SelectCommand.CommandText = "select sum(tblMotionOutlay.fldQMotion) as s, tblNorm.fldKodNorm " & _
                                        "FROM tblNorm, tblMotionOutlay, tblArrivalOutlay, tblTypeOutlay " & _
                                        "WHERE tblNorm.fldKodTypeOutlay=tblArrivalOutlay.fldKodTypeOutlay " & _
                                        "AND tblNorm.fldKodTypeOutlay=tblTypeOutlay.fldKodTypeOutlay " & _
                                        "AND tblNorm.fldKodModelOutlay='xxx' " & _
                                        "AND tblMotionOutlay.fldKodArrivalOutlay=tblArrivalOutlay.fldKodArrivalOutlay " & _
                                        "AND tblMotionOutlay.fldKodPeople=tblNorm.fldKodPeople " & _
                                        "AND tblMotionOutlay.fldKodPlace=tblNorm.fldKodPlace " & _
                                        "AND tblMotionOutlay.fldKodDepot=tblNorm.fldKodDepot " & wf2 & wf2N & " GROUP BY fldKodNorm "
        ' tblN1 is built from four grouped SELECTs, each giving per norm a value s. The previous
        ' one sums fldQMotion for outlay-type norms whose model code is 'xxx', and this one does
        ' the same for outlay-model norms. A movement counts only when its people, place and depot
        ' codes all equal the norm's, and the same wf2 and kind filters keep the fact set in step
        ' with tblN.
        da2.SelectCommand.CommandText = da2.SelectCommand.CommandText & " UNION ALL " & _
                                        "select sum(tblMotionOutlay.fldQMotion) as s, tblNorm.fldKodNorm " & _
                                        "FROM tblNorm, tblMotionOutlay, tblArrivalOutlay, tblModelOutlay, tblTypeOutlay " & _
                                        "WHERE tblNorm.fldKodModelOutlay=tblArrivalOutlay.fldKodModelOutlay " & _
                                        "AND tblNorm.fldKodModelOutlay=tblModelOutlay.fldKodModelOutlay " & _
                                        "AND tblTypeOutlay.fldKodTypeOutlay=tblModelOutlay.fldKodTypeOutlay " & _
                                        "AND tblMotionOutlay.fldKodArrivalOutlay=tblArrivalOutlay.fldKodArrivalOutlay " & _
                                        "AND tblMotionOutlay.fldKodPeople=tblNorm.fldKodPeople " & _
                                        "AND tblMotionOutlay.fldKodPlace=tblNorm.fldKodPlace " & _
                                        "AND tblMotionOutlay.fldKodDepot=tblNorm.fldKodDepot " & wf2 & wf2Model & " GROUP BY fldKodNorm "
        ' Device norms count tblDevice rows instead of summing quantities. This branch takes
        ' device-type norms whose model code is 'xxx', matching devices by type and by all three
        ' holder codes; tblSprType is in the FROM list, so wf2TypeDevice is valid here.
        da2.SelectCommand.CommandText = da2.SelectCommand.CommandText & " UNION ALL " & _
                                        "SELECT COUNT(tblDevice.fldKodDevice) as s, tblNorm.fldKodNorm " & _
                                        "FROM tblNorm, tblDevice, tblSprType " & _
                                        "WHERE tblNorm.fldKodType=tblDevice.fldKodType " & _
                                        "AND tblNorm.fldKodType=tblSprType.fldKodType " & _
                                        "AND tblNorm.fldKodModel='xxx' " & _
                                        "AND tblNorm.fldKodPeople=tblDevice.fldKodPeople " & _
                                        "AND tblNorm.fldKodPlace=tblDevice.fldKodPlace " & _
                                        "AND tblNorm.fldKodDepot=tblDevice.fldKodDepot " & wf2 & wf2TypeDevice & " GROUP BY fldKodNorm "
        ' Device-model norms count devices of the same model; tblSprModel and tblSprType are both
        ' joined, so wf2ModelDevice, which may name either, is valid here.
        da2.SelectCommand.CommandText = da2.SelectCommand.CommandText & " UNION ALL " & _
                                        "SELECT COUNT(tblDevice.fldKodDevice) as s, tblNorm.fldKodNorm " & _
                                        "FROM tblNorm, tblDevice, tblSprModel, tblSprType " & _
                                        "WHERE tblNorm.fldKodModel=tblDevice.fldKodModel " & _
                                        "AND tblNorm.fldKodModel=tblSprModel.fldKodModel " & _
                                        "AND tblSprType.fldKodType=tblSprModel.fldKodType " & _
                                        "AND tblNorm.fldKodPeople=tblDevice.fldKodPeople " & _
                                        "AND tblNorm.fldKodPlace=tblDevice.fldKodPlace " & _
                                        "AND tblNorm.fldKodDepot=tblDevice.fldKodDepot " & wf2 & wf2ModelDevice & " GROUP BY fldKodNorm "

        ' A norm with no movement and no device gets no row at all in tblN1; the loop below turns
        ' its missing fact into 0.
        da2.SelectCommand.CommandText = da2.SelectCommand.CommandText & " ORDER BY fldKodNorm "
        ' Rows are cleared only when tblN1 already exists; on the first call Fill creates it.
        If ds.Tables.Contains("tblN1") Then ds.Tables("tblN1").Rows.Clear()
        da2.Fill(ds, "tblN1")


        ' Adds the computed Double columns fldFact and fldDev. On later calls they already exist
        ' and the exception from Add is swallowed; both adds share one Try, so the second is
        ' skipped whenever the first throws.
        Try : ds.Tables("tblN").Columns.Add("fldFact", System.Type.GetType("System.Double")) : ds.Tables("tblN").Columns.Add("fldDev", System.Type.GetType("System.Double")) : Catch ex As Exception : End Try
        ' An empty sort string leaves Select's results in table order.
        wf2Order = ""
        For Each row In ds.Tables("tblN").Rows
            wf = "fldKodNorm = '" + row.Item("fldKodNorm") + "'"
            ' CurrentRows leaves out rows marked Deleted.
            rows = ds.Tables("tblN1").Select(wf, wf2Order, DataViewRowState.CurrentRows)
            ' Only the first match is used; any further rows for the same norm from another da2
            ' branch are ignored.
            If rows.Length > 0 Then row.Item("fldFact") = rows(0).Item("s")
            ' Rows from the fresh fill hold DBNull in fldFact, so a norm without a match gets 0
            ' here before the subtraction.
            If row.Item("fldFact") Is DBNull.Value Then row.Item("fldFact") = 0

            ' Deviation is fact minus norm: fact 3 with norm 5 gives -2, and fact 7 gives 2.
            row.Item("fldDev") = row.Item("fldFact") - row.Item("fldNorm")

            ' The threshold filters run here rather than in SQL because fldFact is known only
            ' after the merge.
            Select Case strKodNormF
                Case "3"
                    ' Keeps rows with fldCRValue <= fact < fldNorm. With fldCRValue 2 and fldNorm
                    ' 5, facts 1 and 5 are deleted and fact 3 stays; Or evaluates both sides.
                    If row.Item("fldCRValue") > row.Item("fldFact") Or row.Item("fldFact") >= row.Item("fldNorm") Then row.Delete()
                Case "4"
                    ' Keeps only rows whose fact is below fldCRValue; with fldCRValue 2, fact 1
                    ' stays and fact 2 is deleted.
                    If row.Item("fldFact") >= row.Item("fldCRValue") Then row.Delete()
                Case "5"
                    ' Same band test as mode 3, here on outlay norms.
                    If row.Item("fldCRValue") > row.Item("fldFact") Or row.Item("fldFact") >= row.Item("fldNorm") Then row.Delete()
                Case "6"
                    ' Same test as mode 4, here on outlay norms.
                    If row.Item("fldFact") >= row.Item("fldCRValue") Then row.Delete()
            End Select
        Next

        ' AcceptChanges removes the rows marked Deleted above and keeps fldFact and fldDev in the
        ' rest. Until then a row filled and accepted by the adapter stays in Rows after Delete,
        ' which lets the For Each run on.
        ds.Tables("tblN").AcceptChanges()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        showHTM("\f1\norm.htm")
    End Sub

#End Region

End Class
