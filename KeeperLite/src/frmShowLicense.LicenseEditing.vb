' Lets the user add, edit and delete licence records, linking each licence to a request and to its
' installations. Selecting a line in lsv1 loads its tblLicense row into the detail controls. AddL,
' SaveL and DeleL write those controls back to the table and then add, redraw or remove list
' lines. Each line's Tag holds its fldKodLicense, and every later query reads the key from there.
' Each combo is paired with a code array in the same item order, so a code is read as
' arr(cmb.SelectedIndex) and set back by set_index, with "xxx" marking an absent code throughout.
' Shared values such as PSprKod, StrKodOrder, StrKodLicense and the EnableSele flags are set
' before the directory, request and installation dialogs open and are read after they close.
Partial Public Class frmShowLicense
    Inherits Parent

    ''' <summary>
    ''' Refills the program combo after the program directory dialog, keeping or changing its
    ''' selection. The dialog is given the table, combo and current name through the PSpr values set
    ''' just before it opens.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim nameTable As String
        nameTable = "tblSprProgramms"
        Dim cmb As ComboBox
        Dim codes As String()
        cmb = Me.cmbProg
        codes = Me.arr_Prog
        Dim str As String
        str = "fldNameProg"
        Dim strCod As String
        strCod = "fldKodProgramm"
        PEnableSprSele = True
        SprNameTable = nameTable
        PSprCmb = cmb
        ' PSprKod starts as "xxx"; any other value found after the dialog is taken as the code to
        ' select once the combo is refilled.
        PSprKod = "xxx"
        PSprName = CType(cmb.SelectedItem, String)
        Dim frm1 As New frmSprPrograms
        frm1.ShowDialog(Me)
        Dim k As String
        ' The current code is read before Items.Clear below resets the selection; k stays Nothing
        ' when nothing was selected, and then no selection is restored.
        If cmb.SelectedIndex >= 0 Then k = codes(cmb.SelectedIndex)

        Dim ds2 As DataSet
        ds2 = New DataSet
        Dim da1 As OleDb.OleDbDataAdapter
        Dim cb1 As OleDb.OleDbCommandBuilder
        Dim da2 As SqlClient.SqlDataAdapter
        Dim cb2 As SqlClient.SqlCommandBuilder
        ' Only TypeOfVersion "0" (OleDb on S_Con) and "1" (SqlClient on S_Con1) load the table;
        ' both read every row ordered by the name field, so names and codes come back in the same
        ' sorted order.
        If TypeOfVersion = "0" Then
            da1 = New OleDb.OleDbDataAdapter("select * from " & nameTable & " order by " & str, New OleDb.OleDbConnection(S_Con))
            cb1 = New OleDb.OleDbCommandBuilder(da1)
            da1.Fill(ds2, nameTable)
        End If
        If TypeOfVersion = "1" Then
            da2 = New SqlClient.SqlDataAdapter("select * from " & nameTable & " order by " & str, New SqlClient.SqlConnection(S_Con1))
            cb2 = New SqlClient.SqlCommandBuilder(da2)
            da2.Fill(ds2, nameTable)
        End If
        Dim i As Integer
        i = 0
        cmb.Items.Clear()
        ' With no rows the combo is left empty and disabled, and the code array keeps whatever
        ' entries it already had.
        If ds2.Tables(nameTable).Rows.Count > 0 Then
            Dim ffc As DataRow
            ' Codes are written in the same order as the names, so combo index i always maps to
            ' codes(i).
            For Each ffc In ds2.Tables(nameTable).Rows
                cmb.Items.Add(ffc.Item(str))
                codes(i) = CStr(ffc.Item(strCod))
                i = i + 1
            Next
        Else
            cmb.Enabled = False
        End If
        ' A code chosen in the dialog wins over the earlier selection: old code "7" with PSprKod
        ' "12" hands "12" to set_indexM, which looks it up in codes.
        If PSprKod <> "xxx" Then
            set_indexM(codes, PSprKod, cmb)
        ElseIf k IsNot Nothing Then
            set_indexM(codes, k, cmb)
        End If
        ' Both values are reset so the next directory opening starts without a leftover choice.
        PEnableSprSele = False
        PSprKod = "xxx"
    End Sub

    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click
        ' Each directory button hands ShowSprX the table, its code field, its name field, this
        ' form, the combo and its code array; the array has to stay in the combo's item order for
        ' the lookups in AddL and SaveL.
        ShowSprX("tblSprPlacing", "fldKodPlacing", "fldName", Me, Me.cmbPlacing, Me.arr_Placing)
    End Sub

    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click
        ShowSprX("tblSprState", "fldKodState", "fldName", Me, Me.cmbState, Me.arr_State)
    End Sub

    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        ShowSprX("tblSprDop", "fldKodAdd", "fldNameDop", Me, Me.cmbAdd, Me.arr_Dop)
    End Sub

    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click
        ShowSprX("tblSprLiquidate", "fldKodLiquidate", "fldName", Me, Me.cmbLiquidate, Me.arr_Liquidate)
    End Sub

    Private Sub lsv1_ItemMouseHover(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemMouseHoverEventArgs) Handles lsv1.ItemMouseHover
        setToolTip(Me.ToolTip2, Me.lsv1, e)
    End Sub

    Private Sub lsv1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lsv1.KeyDown

        ' Insert and Delete act on the list only while fff is True; otherwise these keys do
        ' nothing here.
        If fff Then
            If e.KeyCode = Keys.Insert Then
                AddL()
            End If
            If e.KeyCode = Keys.Delete Then
                DeleL()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Inserts a new licence built from the detail fields and appends its line to the list. The
    ''' remainder is seats times users with nothing subtracted, unlike SaveL: 5 seats by 2 users
    ''' gives fldRest 10.
    ''' </summary>
    Private Sub AddL()
        If CType(TxtQ.Text, Double) = 0 Then
            MsgShow(Me, s25, 2, s2)
            TxtQ.Focus()
            Return
        End If
        If CType(TxtQUsers.Text, Double) = 0 Then
            MsgShow(Me, s26, 2, s2)
            TxtQUsers.Focus()
            Return
        End If

        ' ds.Clear drops the rows loaded by an earlier selection before the new row is built.
        ds.Clear()

        Dim dr As DataRow
        dr = ds.Tables("tblLicense").NewRow
        add_tmp(dr, "fldKodLicense")
        ' With P_InvNomLicense set, the inventory number comes from getInvNomLicenseNew("1") and
        ' the typed txtInvNom text is ignored.
        If P_InvNomLicense Then
            dr.Item("fldInvNom") = getInvNomLicenseNew("1")
        Else
            dr.Item("fldInvNom") = Me.txtInvNom.Text
        End If
        dr.Item("fldNameL") = Me.TxtNameL.Text
        dr.Item("fldKeyL") = Me.TxtKeyL.Text
        dr.Item("fldNLicense") = Me.TxtNLicense.Text
        dr.Item("fldAct") = Me.checkAct.Checked
        dr.Item("fldHasp") = Me.checkHasp.Checked
        dr.Item("fldBindHard") = Me.checkBindHard.Checked
        dr.Item("fldBuyVer") = Me.txtBuyVer.Text
        dr.Item("fldCurVer") = Me.TxtCurVer.Text
        dr.Item("fldQ") = Me.TxtQ.Text
        dr.Item("fldQUsers") = Me.TxtQUsers.Text
        dr.Item("fldRest") = CType(Me.TxtQ.Text, Double) * CType(Me.TxtQUsers.Text, Double)
        dr.Item("fldDatePlacing") = Add_RecDate(Me.txtDatePlacing)
        dr.Item("fldDateR") = Add_RecDate(Me.TxtDateR)
        dr.Item("fldDateKey") = Add_RecDate(Me.TxtDateKey)
        dr.Item("fldNote") = Me.txtNote.Text
        dr.Item("fldDateLicense") = Add_RecDate(Me.txtDateLicense)
        dr.Item("fldSum") = Me.txtSum.Text
        dr.Item("fldSum1") = Me.txtSum1.Text
        dr.Item("fldCourseU") = Me.txtCourseU.Text
        dr.Item("fldSumU") = Me.txtSumU.Text
        dr.Item("fldBillNom") = Me.txtBillNom.Text
        dr.Item("fldBillDate") = Add_RecDate(Me.txtBillDate)
        dr.Item("fldWayBillNom") = Me.txtWayBillNom.Text
        dr.Item("fldWayBillDate") = Add_RecDate(Me.txtWayBillDate)
        dr.Item("fldPayNom") = Me.txtPayNom.Text
        dr.Item("fldPayDate") = Add_RecDate(Me.txtPayDate)
        ' The person code is the Tag that ret_Name stored on txtPeopleL, which is "xxx" when no
        ' person was found.
        dr.Item("fldKodPeopleL") = Me.txtPeopleL.Tag
        ' AddL takes fldKodOrder from strKodOrderF; SaveL never writes it, and MenuItem4_Click
        ' updates it on its own.
        dr.Item("fldKodOrder") = strKodOrderF
        ' Each code is picked from the array paired with its combo, using the combo's
        ' SelectedIndex as the position.
        dr.Item("fldKodSupplier") = Me.arr_Supp(Me.cmbSupp.SelectedIndex)
        dr.Item("fldKodProgramm") = Me.arr_Prog(Me.cmbProg.SelectedIndex)
        dr.Item("fldKodFirm1") = Me.arr_Firm1(Me.cmbFirm1.SelectedIndex)
        dr.Item("fldKodPlacing") = Me.arr_Placing(Me.cmbPlacing.SelectedIndex)
        dr.Item("fldKodState") = Me.arr_State(Me.cmbState.SelectedIndex)
        dr.Item("fldKodAdd") = Me.arr_Dop(Me.cmbAdd.SelectedIndex)
        dr.Item("fldKodLiquidate") = Me.arr_Liquidate(Me.cmbLiquidate.SelectedIndex)
        dr.Item("fldLiquidate") = Add_RecDate(Me.txtLiquidate)
        dr.Item("fldOperator") = user_fio

        add_Row(ds, dr, "tblLicense", "fldKodLicense")


        ' The insert reaches the table through update_table only for TypeOfVersion "0".
        If TypeOfVersion = "0" Then
            update_table(ds, Me.da, "tblLicense", "fldKodLicense", dr, True, 1)
        End If

        ' The Try swallows the exception raised when tblLicense1 does not exist yet in ds, since
        ' ds.Tables then returns Nothing.
        Try
            ds.Tables("tblLicense1").Rows.Clear()
        Catch ex As Exception

        End Try
        ' This replaces da1's command text with a single-licence query, and MenuItem23_Click later
        ' fills from da1 with whatever text it holds. The inner joins return no row, so no line is
        ' added, when the supplier, firm, Dop or program code has no directory match.
        da1.SelectCommand.CommandText = "SELECT tblLicense.*, tblSprProgramms.fldNameProg, tblSprSupplier.fldName AS fldNameSupplier, tblSprFirm.fldName AS fldNameFirm1, tblSprDop.fldNameDop FROM tblLicense, tblSprSupplier, tblSprDop, tblSprProgramms, tblSprFirm WHERE tblLicense.fldKodSupplier=tblSprSupplier.fldKodSupplier AND tblLicense.fldKodFirm1=tblSprFirm.fldKodFirm AND tblLicense.fldKodAdd=tblSprDop.fldKodAdd AND tblLicense.fldKodProgramm=tblSprProgramms.fldKodProgramm AND tblLicense.fldKodLicense='" + dr.Item("fldKodLicense") + "' "
        da1.Fill(ds, "tblLicense1")
        ' Eleven cells, indexes 0 to 10, in the list's column order; SaveL and MenuItem7_Click
        ' address the same positions through SubItems.
        Dim arr(10) As String
        If ds.Tables("tblLicense1").Rows.Count > 0 Then
            dr = ds.Tables("tblLicense1").Rows(0)
            arr(0) = loadText(dr, "fldNameL")
            arr(1) = loadText(dr, "fldNameProg")
            arr(2) = loadText(dr, "fldBuyVer")
            arr(3) = loadText(dr, "fldInvNom")
            arr(4) = loadText(dr, "fldQ")
            arr(5) = loadText(dr, "fldQUsers")
            arr(6) = loadText(dr, "fldRest")
            arr(7) = loadText(dr, "fldSum")
            arr(8) = loadText(dr, "fldNameSupplier")
            arr(9) = loadText(dr, "fldNameFirm1")
            arr(10) = loadText(dr, "fldNameDop")
            Dim itm As ListViewItem
            itm = New ListViewItem(arr, 0)
            ' The Tag keeps the licence key that DeleL, SaveL and the menu handlers read back.
            itm.Tag = dr.Item("fldKodLicense")
            lsv1.Items.Add(itm)
            ' The selection is cleared first so only the new line ends up selected, and TopItem
            ' scrolls it into view.
            lsv1.SelectedItems.Clear()
            itm.Selected = True
            lsv1.TopItem = itm
        End If
        lsv1.Select()
    End Sub
    ''' <summary>
    ''' Deletes the selected licences after confirmation. It skips each one for which sQ returns a
    ''' non-empty value and reports how many were skipped with s24.
    ''' </summary>
    Private Sub DeleL()
        ' MsgShow serves as the confirmation here: a False answer to s18 returns before anything
        ' is touched.
        If lsv1.SelectedItems.Count <= 0 OrElse Not MsgShow(Me, s18, 1, s2) Then Return

        ' The list stays hidden while lines are removed and is shown again only after the new
        ' selection is set.
        lsv1.Hide()

        Dim itm As ListViewItem
        Dim j As Integer
        Dim ii As Integer
        ii = 0
        j = lsv1.SelectedItems(0).Index

        For Each itm In lsv1.SelectedItems
            scmSelectProg.CommandText = sQ
            scmSelectProg.Parameters.Item("fldKodLicense").Value = itm.Tag
            If scmSelectProg.Connection.State = ConnectionState.Closed Then scmSelectProg.Connection.Open()
            ' A result equal to "" means the row is deleted by its key and its line removed; any
            ' other value keeps both, and ii counts it.
            If scmSelectProg.ExecuteScalar() <> "" Then
                ii = ii + 1
            Else
                tblCommand("DELETE from tblLicense where fldKodLicense='" + itm.Tag + "' ")
                itm.Remove()
            End If
        Next

        If j <= lsv1.Items.Count - 1 Then
            lsv1.Items(j).Selected = True
        ElseIf lsv1.Items.Count > 0 Then
            lsv1.Items(lsv1.Items.Count - 1).Selected = True
        End If

        lsv1.Select()
        lsv1.Show()
        If ii > 0 Then
            MsgShow(Me, s24, 0, s2)
        End If
    End Sub
    ''' <summary>
    ''' Sets txtSumU to txtSum divided by txtCourseU, rounded to 2 places: 1000 / 3 gives 333.33. A
    ''' course of 0 leaves txtSumU unchanged instead of dividing by zero.
    ''' </summary>
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        If test_int(Me.txtCourseU) = True Then
            If CType(txtCourseU.Text, Double) <> 0 Then
                txtSumU.Text = Math.Round(CType(txtSum.Text, Double) / CType(txtCourseU.Text, Double), 2)
            End If
        End If
    End Sub
    Private Sub txtSum_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSum.Leave
        test_int(Me.txtSum)
    End Sub
    Private Sub txtSumU_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSumU.Leave
        test_int(Me.txtSumU)
    End Sub

    Private Sub txtSum1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSum1.Leave
        test_int(Me.txtSum1)
    End Sub
    Private Sub txtCourseU_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCourseU.Leave
        test_int(Me.txtCourseU)
    End Sub
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        AddL()
    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        DeleL()
    End Sub
    Private Sub lsv1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsv1.ColumnClick
        ' Each header click installs a new comparer for that column, and assigning
        ' ListViewItemSorter sorts the list at once.
        Me.lsv1.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, CType(sender, ListView))
    End Sub
    ''' <summary>
    ''' Loads the first selected line's licence row, found by its Tag, into the detail controls.
    ''' </summary>
    Private Sub lsv1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsv1.SelectedIndexChanged
        If lsv1.SelectedItems.Count > 0 Then
            Try
                ds.Clear()
            Catch ex As Exception
            End Try
            If TypeOfVersion = "0" Then
                da.SelectCommand.CommandText = "select top 1 * from tblLicense WHERE fldKodLicense='" + lsv1.SelectedItems(0).Tag + "' "
                da.Fill(ds, "tblLicense")
            End If
            If ds.Tables("tblLicense").Rows.Count > 0 Then
                Dim dr As DataRow
                dr = ds.Tables("tblLicense").Rows(0)
                Me.txtInvNom.Text = loadText(dr, "fldInvNom")
                Me.TxtNameL.Text = loadText(dr, "fldNameL")
                Me.TxtKeyL.Text = loadText(dr, "fldKeyL")
                Me.TxtNLicense.Text = loadText(dr, "fldNLicense")
                Me.checkAct.Checked = CType(dr.Item("fldAct"), Boolean)
                Me.checkHasp.Checked = CType(dr.Item("fldHasp"), Boolean)
                Me.checkBindHard.Checked = CType(dr.Item("fldBindHard"), Boolean)
                Me.txtBuyVer.Text = loadText(dr, "fldBuyVer")
                Me.TxtCurVer.Text = loadText(dr, "fldCurVer")
                Me.TxtQ.Text = dr.Item("fldQ")
                Me.TxtQUsers.Text = dr.Item("fldQUsers")
                Me.txtDatePlacing.Value = CType(dr.Item("fldDatePlacing"), Date)
                Set_RecDate(dr.Item("fldDateR"), Me.TxtDateR)
                Set_RecDate(dr.Item("fldDateKey"), Me.TxtDateKey)
                Me.txtNote.Text = loadText(dr, "fldNote")
                Me.txtDateLicense.Value = CType(dr.Item("fldDateLicense"), Date)
                Me.txtSum.Text = dr.Item("fldSum")
                Me.txtSum1.Text = dr.Item("fldSum1")
                Me.txtCourseU.Text = dr.Item("fldCourseU")
                Me.txtSumU.Text = dr.Item("fldSumU")
                Me.txtBillNom.Text = loadText(dr, "fldBillNom")
                Set_RecDate(dr.Item("fldBillDate"), Me.txtBillDate)
                Me.txtWayBillNom.Text = loadText(dr, "fldWayBillNom")
                Set_RecDate(dr.Item("fldWayBillDate"), Me.txtWayBillDate)
                Me.txtPayNom.Text = loadText(dr, "fldPayNom")
                Set_RecDate(dr.Item("fldPayDate"), Me.txtPayDate)
                ' ret_Name also sets txtPeopleL.Tag to the person code, or to "xxx" when none is
                ' found; AddL and SaveL write that Tag back to fldKodPeopleL.
                Me.txtPeopleL.Text = ret_Name(CType(dr.Item("fldKodPeopleL"), String), Me.txtPeopleL)
                ' set_index positions each combo from a stored code through its paired array, the
                ' reverse of the arr(cmb.SelectedIndex) lookups in AddL and SaveL.
                set_index(Me.arr_Supp, dr.Item("fldKodSupplier"), Me.cmbSupp)
                set_index(Me.arr_Firm1, dr.Item("fldKodFirm1"), Me.cmbFirm1)
                set_index(Me.arr_Placing, CType(dr.Item("fldKodPlacing"), String), Me.cmbPlacing)
                set_index(Me.arr_State, dr.Item("fldKodState"), Me.cmbState)
                set_index(Me.arr_Dop, dr.Item("fldKodAdd"), Me.cmbAdd)
                set_index(Me.arr_Liquidate, dr.Item("fldKodLiquidate"), Me.cmbLiquidate)
                Set_RecDate(dr.Item("fldLiquidate"), Me.txtLiquidate)

                set_index(Me.arr_Prog, CType(dr.Item("fldKodProgramm"), String), Me.cmbProg)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the person's fldFio, fldDol, fldAdr and fldPhone joined by ", " and records the code
    ''' in txt.Tag. The local da and ds hide the form's fields of the same names, so the form's data
    ''' set is not touched.
    ''' </summary>
    Public Function ret_Name(ByVal fldK As String, ByRef txt As TextBox) As String
        Dim da As OleDb.OleDbDataAdapter
        Dim ds As DataSet
        ds = New DataSet
        da = New OleDb.OleDbDataAdapter("", c)
        da.SelectCommand.CommandText = "select * from tblSprPeople where fldKodPeople=? "
        ' A Nothing code is sent as "", and the query runs even for "xxx", whose result is then
        ' ignored.
        da.SelectCommand.Parameters.AddWithValue("fldKodPeople", If(fldK, ""))
        da.Fill(ds, "tblSprPeople")
        If fldK <> "xxx" Then
            If ds.Tables("tblSprPeople").Rows.Count > 0 Then
                Dim dr As DataRow
                dr = ds.Tables("tblSprPeople").Rows(0)
                txt.Tag = fldK
                ' A DBNull field turns into an empty piece, so values A, C and D with no fldDol
                ' give "A, , C, D".
                Return dr.Item("fldFio").ToString & ", " & dr.Item("fldDol").ToString & ", " & dr.Item("fldAdr").ToString & ", " & dr.Item("fldPhone").ToString
            Else
                ' An unknown code is replaced by "xxx" in the Tag, so it is not saved back as the
                ' person.
                txt.Tag = "xxx"
                Return EmptyString

            End If
        Else
            txt.Tag = "xxx"
            Return EmptyString
        End If
    End Function
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        SaveL()
    End Sub
    ''' <summary>
    ''' Writes the detail fields into the selected licence and redraws its line. The remainder of
    ''' installations is counted again as seats times users less the programs that hold the
    ''' licence; a count below the installations already made is refused with s27.
    ''' </summary>
    Private Sub SaveL()
        If lsv1.SelectedItems.Count <= 0 OrElse Not MsgShow(Me, s20, 1, s2) Then Return
        If CType(TxtQ.Text, Double) = 0 Then
            MsgShow(Me, s25, 2, s2)
            TxtQ.Focus()
            Return
        End If
        If CType(TxtQUsers.Text, Double) = 0 Then
            MsgShow(Me, s26, 2, s2)
            TxtQUsers.Focus()
            Return
        End If
        ' kUsed counts the tblProgramms rows that hold this licence. With 3 seats by 2 users and
        ' kUsed 4, fldRest becomes 2; 1 seat by 2 users gives 2, which is below 4 and is refused.
        Dim cmd As New OleDb.OleDbCommand("SELECT COUNT(*) FROM tblProgramms WHERE fldKodLicense=?", c)
        cmd.Parameters.AddWithValue("fldKodLicense", CStr(lsv1.SelectedItems(0).Tag))
        If c.State = ConnectionState.Closed Then c.Open()
        Dim kUsed As Double = CDbl(cmd.ExecuteScalar())
        c.Close()
        If CType(TxtQ.Text, Double) * CType(TxtQUsers.Text, Double) < kUsed Then
            MsgShow(Me, s27, 2, s2)
            TxtQ.Focus()
            Return
        End If

        ' The row is read fresh by key before writing, so columns the form does not edit, such as
        ' fldKodOrder, keep their stored values.
        ds.Clear()
        da.SelectCommand.CommandText = "select * from tblLicense WHERE fldKodLicense=? "
        ' Parameters are cleared before and after the fill because da is shared with
        ' lsv1_SelectedIndexChanged, whose query text is concatenated and has no placeholder.
        da.SelectCommand.Parameters.Clear()
        da.SelectCommand.Parameters.AddWithValue("fldKodLicense", CStr(lsv1.SelectedItems(0).Tag))
        da.Fill(ds, "tblLicense")
        da.SelectCommand.Parameters.Clear()
        ' When the row is no longer in the table, s19 is shown and the line is removed instead of
        ' saving.
        If ds.Tables("tblLicense").Rows.Count <= 0 Then
            MsgShow(Me, s19, 0, s2)
            lsv1.SelectedItems(0).Remove()
            Return
        End If
        Dim dr As DataRow = ds.Tables("tblLicense").Rows(0)
        dr.Item("fldInvNom") = Me.txtInvNom.Text
        dr.Item("fldNameL") = Me.TxtNameL.Text
        dr.Item("fldKeyL") = Me.TxtKeyL.Text
        dr.Item("fldNLicense") = Me.TxtNLicense.Text
        dr.Item("fldAct") = Me.checkAct.Checked
        dr.Item("fldHasp") = Me.checkHasp.Checked
        dr.Item("fldBindHard") = Me.checkBindHard.Checked
        dr.Item("fldBuyVer") = Me.txtBuyVer.Text
        dr.Item("fldCurVer") = Me.TxtCurVer.Text
        dr.Item("fldQ") = Me.TxtQ.Text
        dr.Item("fldQUsers") = Me.TxtQUsers.Text
        dr.Item("fldRest") = CType(Me.TxtQ.Text, Double) * CType(Me.TxtQUsers.Text, Double) - kUsed
        dr.Item("fldDatePlacing") = Add_RecDate(Me.txtDatePlacing)
        dr.Item("fldDateR") = Add_RecDate(Me.TxtDateR)
        dr.Item("fldDateKey") = Add_RecDate(Me.TxtDateKey)
        dr.Item("fldNote") = Me.txtNote.Text
        dr.Item("fldDateLicense") = Add_RecDate(Me.txtDateLicense)
        dr.Item("fldSum") = Me.txtSum.Text
        dr.Item("fldSum1") = Me.txtSum1.Text
        dr.Item("fldCourseU") = Me.txtCourseU.Text
        dr.Item("fldSumU") = Me.txtSumU.Text
        dr.Item("fldBillNom") = Me.txtBillNom.Text
        dr.Item("fldBillDate") = Add_RecDate(Me.txtBillDate)
        dr.Item("fldWayBillNom") = Me.txtWayBillNom.Text
        dr.Item("fldWayBillDate") = Add_RecDate(Me.txtWayBillDate)
        dr.Item("fldPayNom") = Me.txtPayNom.Text
        dr.Item("fldPayDate") = Add_RecDate(Me.txtPayDate)
        dr.Item("fldKodPeopleL") = Me.txtPeopleL.Tag
        dr.Item("fldKodSupplier") = Me.arr_Supp(Me.cmbSupp.SelectedIndex)
        dr.Item("fldKodProgramm") = Me.arr_Prog(Me.cmbProg.SelectedIndex)
        dr.Item("fldKodFirm1") = Me.arr_Firm1(Me.cmbFirm1.SelectedIndex)
        dr.Item("fldKodPlacing") = Me.arr_Placing(Me.cmbPlacing.SelectedIndex)
        dr.Item("fldKodState") = Me.arr_State(Me.cmbState.SelectedIndex)
        dr.Item("fldKodAdd") = Me.arr_Dop(Me.cmbAdd.SelectedIndex)
        dr.Item("fldKodLiquidate") = Me.arr_Liquidate(Me.cmbLiquidate.SelectedIndex)
        dr.Item("fldLiquidate") = Add_RecDate(Me.txtLiquidate)
        dr.Item("fldOperator") = user_fio
        If TypeOfVersion = "0" Then
            update_table(ds, Me.da, "tblLicense", "fldKodLicense", dr, True, 1)
        End If

        ' The line is drawn again through the same joins as the list.
        Dim itm As ListViewItem = lsv1.SelectedItems(0)
        Try
            ds.Tables("tblLicense1").Rows.Clear()
        Catch ex As Exception
        End Try
        ' A new local adapter runs the joined query, so da1's command text used for printing stays
        ' as it was. When a directory code has no match the joins return nothing, and the line
        ' keeps its old texts.
        Dim da2 As New OleDb.OleDbDataAdapter("SELECT tblLicense.*, tblSprProgramms.fldNameProg, tblSprSupplier.fldName AS fldNameSupplier, tblSprFirm.fldName AS fldNameFirm1, tblSprDop.fldNameDop FROM tblLicense, tblSprSupplier, tblSprDop, tblSprProgramms, tblSprFirm WHERE tblLicense.fldKodSupplier=tblSprSupplier.fldKodSupplier AND tblLicense.fldKodFirm1=tblSprFirm.fldKodFirm AND tblLicense.fldKodAdd=tblSprDop.fldKodAdd AND tblLicense.fldKodProgramm=tblSprProgramms.fldKodProgramm AND tblLicense.fldKodLicense=? ", c)
        da2.SelectCommand.Parameters.AddWithValue("fldKodLicense", CStr(itm.Tag))
        da2.Fill(ds, "tblLicense1")
        If ds.Tables("tblLicense1").Rows.Count > 0 Then
            dr = ds.Tables("tblLicense1").Rows(0)
            ' SubItems(0) is the item's own text; the indexes follow the arr order used in AddL.
            itm.SubItems(0).Text = loadText(dr, "fldNameL")
            itm.SubItems(1).Text = loadText(dr, "fldNameProg")
            itm.SubItems(2).Text = loadText(dr, "fldBuyVer")
            itm.SubItems(3).Text = loadText(dr, "fldInvNom")
            itm.SubItems(4).Text = loadText(dr, "fldQ")
            itm.SubItems(5).Text = loadText(dr, "fldQUsers")
            itm.SubItems(6).Text = loadText(dr, "fldRest")
            itm.SubItems(7).Text = loadText(dr, "fldSum")
            itm.SubItems(8).Text = loadText(dr, "fldNameSupplier")
            itm.SubItems(9).Text = loadText(dr, "fldNameFirm1")
            itm.SubItems(10).Text = loadText(dr, "fldNameDop")
        End If
        lsv1.Select()
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        showHTM("\f1\license.htm")
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        SaveL()
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        AddL()
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        DeleL()
    End Sub

    ''' <summary>
    ''' The print and template menus are rebuilt on each opening, as in the other lists.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' Both drop-downs are emptied first so entries from an earlier opening don't pile up
        ' before fillItem adds them for "SeleLicense".
        MenuItem23.DropDownItems.Clear()
        MenuItem24.DropDownItems.Clear()
        fillItem(MenuItem23, AddressOf MenuItem23_Click, MenuItem24, AddressOf MenuItem24_Click, "SeleLicense")
    End Sub

    Private Sub MenuItem24_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The clicked entry's Tag goes to modifyXLT with the sheet name "Data", the same name
        ' MenuItem23_Click passes to At_ExcelPar.
        modifyXLT(CType(sender, ToolStripMenuItem).Tag, "Data", True)
    End Sub

    ''' <summary>
    ''' Prints the licences of the last search through the chosen template.
    ''' </summary>
    Private Sub MenuItem23_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Nothing happens with an empty list. Otherwise tblLic is refilled through da1, so the
        ' printed rows follow da1's current command text, which AddL replaces with its
        ' single-licence query.
        If lsv1.Items.Count > 0 Then
            Try
                ds.Tables("tblLic").Rows.Clear()
            Catch ex As Exception
            End Try
            da1.Fill(ds, "tblLic")
            If ds.Tables("tblLic").Rows.Count > 0 Then
                Dim ln As Integer = 1
                ' With ln = 1 the array is 2 by 3: column 0 holds the names &D_Sort and &D_Proc,
                ' column 2 an empty value, and column 1 stays Nothing.
                Dim arr(ln, 2) As String
                arr(0, 0) = "&D_Sort" : arr(0, 2) = ""
                arr(1, 0) = "&D_Proc" : arr(1, 2) = ""
                Dim f As New frmLine
                ' GlPar carries the template Tag, ds, the table name and arr. frmLine is then
                ' shown without waiting, owned by PPMain when that is set and by this form
                ' otherwise.
                GlPar = New At_ExcelPar(CType(sender, ToolStripMenuItem).Tag, "Data", ds, "tblLic", 20, 20, False, 20, 20, arr, ln, False, Me)
                f.Text = f.Text + " - " + Me.Text
                If PPMain IsNot Nothing Then
                    f.Show(PPMain)
                Else
                    f.Show(Me)
                End If
            Else
                MsgShow(Me, s23, 0, s2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the request of the selected licence, or lets one be chosen, and links the result to
    ''' the licence.
    ''' </summary>
    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        If lsv1.SelectedItems.Count <= 0 Then Return
        ' strKodAction stays "xxx" unless the licence has a non-empty stored request code.
        Dim action As Boolean = False, strKodAction As String = "xxx"
        Dim cmd As New OleDb.OleDbCommand("SELECT top 1 fldKodOrder FROM tblLicense WHERE fldKodLicense=?", c)
        cmd.Parameters.AddWithValue("fldKodLicense", CStr(lsv1.SelectedItems(0).Tag))
        If c.State = ConnectionState.Closed Then c.Open()
        Dim s As String = Convert.ToString(cmd.ExecuteScalar())
        If s <> "" Then strKodAction = s
        ' The stored code is checked against tblSprOrder; with no match, including "xxx", the user
        ' is asked with s71 whether to go on.
        cmd = New OleDb.OleDbCommand("SELECT top 1 fldKodOrder FROM tblSprOrder WHERE fldKodOrder=?", c)
        cmd.Parameters.AddWithValue("fldKodOrder", strKodAction)
        s = Convert.ToString(cmd.ExecuteScalar())
        c.Close()
        If s <> "" Then
            action = True
        ElseIf MsgShow(Me, s71, 1, s2) Then
            action = True
        End If
        If action Then
            ' li keeps the licence for the update after the dialog, and any other selected lines
            ' are deselected.
            Dim li As ListViewItem = lsv1.SelectedItems(0)
            lsv1.SelectedItems.Clear()
            li.Selected = True
            ' StrKodOrder and EnableSeleOrder are set before the dialog opens and read after it
            ' closes. The link is written only if EnableSeleOrder is still True and StrKodOrder is
            ' not "xxx".
            StrKodOrder = strKodAction
            EnableSeleOrder = True
            Using f As New frmShowOrder
                f.ShowDialog(Me)
            End Using
            If EnableSeleOrder And StrKodOrder <> "xxx" Then
                ' Only this licence's fldKodOrder changes, and the line is not redrawn because
                ' none of its columns shows the request.
                cmd = New OleDb.OleDbCommand("UPDATE tblLicense SET fldKodOrder=? WHERE fldKodLicense=?", c)
                cmd.Parameters.AddWithValue("fldKodOrder", StrKodOrder)
                cmd.Parameters.AddWithValue("fldKodLicense", CStr(li.Tag))
                If c.State = ConnectionState.Closed Then c.Open()
                cmd.ExecuteNonQuery()
                c.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selection mode: hands the chosen licence back to the caller and closes.
    ''' </summary>
    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        If lsv1.SelectedItems.Count > 0 Then
            ' Both values are set before Close so the caller can read the chosen key after this
            ' form shuts; with no selection the form stays open.
            EnableSeleLicense = True
            StrKodLicense = CStr(lsv1.SelectedItems(0).Tag)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Shows the installations of the selected licence; new installations made there take a seat
    ''' of this licence.
    ''' </summary>
    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        If lsv1.SelectedItems.Count <= 0 Then Return
        Me.Cursor = Cursors.WaitCursor
        Dim li As ListViewItem = lsv1.SelectedItems(0)
        lsv1.SelectedItems.Clear()
        li.Selected = True
        ' StrKodLicense hands over the licence. The other codes are reset to "xxx" and PEnableProg
        ' to False so values from an earlier call are not left in place.
        StrKodLicense = CStr(li.Tag)
        StrKodOrder = "xxx"
        strKodPlace = "xxx"
        strKodPeople = "xxx"
        PEnableProg = False
        Using f As New frmShowPrograms
            f.ShowDialog(Me)
        End Using
        ' Installations made or removed there change the remainder, so it is read again.
        Dim cmd As New OleDb.OleDbCommand("SELECT TOP 1 fldRest FROM tblLicense WHERE fldKodLicense=?", c)
        cmd.Parameters.AddWithValue("fldKodLicense", CStr(li.Tag))
        If c.State = ConnectionState.Closed Then c.Open()
        ' SubItems(6) is the fldRest column filled by AddL and SaveL.
        li.SubItems(6).Text = Convert.ToString(cmd.ExecuteScalar())
        c.Close()
        Me.Cursor = Cursors.Default
    End Sub
End Class
