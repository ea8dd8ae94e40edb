' Loads stock-arrival rows into the tblArr table of the shared dataset, and handles the form's
' menu, keyboard and button actions on the list of those rows. fill_ds turns the filter controls,
' or the form-level codes StrKodArrivalOutlayF and StrKodOrderF and the life-date window, into one
' SQL filter plus a set of date parameters for sdaOutlay. Throughout, the string "xxx" stands for
' "no code", both in these form variables and in the fldKodPeopleM column. The menu handlers take
' the arrival code from the selected row's Tag and pass it to other dialogs through shared
' variables set before ShowDialog; for the order dialog, those variables are read back afterwards.
Partial Public Class frmArrivalOutlay
    Inherits KeeperLite.Parent

#Region " Code "

    ''' <summary>
    ''' Rebuilds tblArr from scratch on every call. The Try ignores any failure while clearing, such
    ''' as tblArr not existing yet before the first Fill.
    ''' </summary>
    Private Sub fill_ds()
        Me.Refresh()
        Me.Cursor = Cursors.WaitCursor
        Try
            ds.Tables("tblArr").Rows.Clear()
        Catch ex As Exception

        End Try
        ' s_x1 collects extra AND clauses that are appended to both halves of the UNION below. It
        ' starts empty, so with no checkbox ticked only the join and date conditions apply.
        Dim s_x1 As String = ""
        ' The filter checkboxes apply only when no single arrival was requested. Single quotes in
        ' each value are doubled because the values are pasted into SQL string literals.
        If StrKodArrivalOutlayF = "xxx" Then
            If cSupp.Checked Then
                s_x1 = s_x1 & " and tblArrivalOutlay.fldKodSupplier='" & Replace(arrSupplier(cmbSupplier.SelectedIndex), "'", "''") & "' "
            End If
            If cBillNom.Checked Then
                s_x1 = s_x1 & " and tblArrivalOutlay.fldBillNom LIKE '%" & Replace(ttBillNom.Text, "'", "''") & "%' "
            End If
            If cPeople.Checked Then
                s_x1 = s_x1 + " and tblArrivalOutlay.fldKodPeopleM='" + Replace(CStr(tPeople.Tag), "'", "''") + "' "
            End If
            If cRest.Checked Then
                s_x1 = s_x1 & " AND tblArrivalOutlay.fldRest>0 "
            End If
            get_Out(trv1, s_x1)
        Else
            s_x1 = " AND tblArrivalOutlay.fldKodArrivalOutlay='" & Replace(StrKodArrivalOutlayF, "'", "''") & "' "
        End If
        ' An order code replaces, rather than extends, the filter built above. PEnableLifeF then
        ' drops every extra clause, so only the date windows restrict the rows.
        If StrKodOrderF <> "xxx" Then
            s_x1 = " AND tblArrivalOutlay.fldKodOrder='" & Replace(StrKodOrderF, "'", "''") & "' "
        End If
        If PEnableLifeF Then
            s_x1 = ""
        End If
        ' The first SELECT takes rows with no person (fldKodPeopleM = 'xxx'), and the second joins
        ' tblSprPeople for rows that have one. A row whose person code is neither 'xxx' nor
        ' present in tblSprPeople therefore appears in neither half. Both halves must keep
        ' identical column lists for UNION ALL to work.
        sdaOutlay.SelectCommand.CommandText = "SELECT tblSprDop.fldNameDop, tblSprFirm.fldName as fldNameFirm, tblArrivalOutlay.*, tblTypeOutlay.fldNameTypeOutlay, tblModelOutlay.fldNameModelOutlay, tblEdizm.fldName, tblSprSupplier.fldName AS fldNameSupplier FROM tblArrivalOutlay, tblTypeOutlay, tblModelOutlay, tblEdizm, tblSprSupplier, tblSprFirm, tblSprDop " & _
            "WHERE tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay AND tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay AND tblTypeOutlay.fldKodTypeOutlay = tblModelOutlay.fldKodTypeOutlay AND tblArrivalOutlay.fldKodEdizm = tblEdizm.fldKodEdizm AND tblArrivalOutlay.fldKodSupplier = tblSprSupplier.fldKodSupplier AND tblArrivalOutlay.fldKodPayer=tblSprFirm.fldKodFirm AND tblArrivalOutlay.fldKodAdd=tblSprDop.fldKodAdd AND " & _
            "tblArrivalOutlay.fldDate>=? and tblArrivalOutlay.fldDate<? " & _
            " and tblArrivalOutlay.fldDateLife>=? and tblArrivalOutlay.fldDateLife<? and tblArrivalOutlay.fldKodPeopleM='xxx' " & s_x1

        sdaOutlay.SelectCommand.CommandText = sdaOutlay.SelectCommand.CommandText & " UNION ALL SELECT tblSprDop.fldNameDop, tblSprFirm.fldName as fldNameFirm, tblArrivalOutlay.*, tblTypeOutlay.fldNameTypeOutlay, tblModelOutlay.fldNameModelOutlay, tblEdizm.fldName, tblSprSupplier.fldName AS fldNameSupplier FROM tblArrivalOutlay, tblTypeOutlay, tblModelOutlay, tblEdizm, tblSprSupplier, tblSprFirm, tblSprDop, tblSprPeople " & _
            "WHERE tblArrivalOutlay.fldKodTypeOutlay = tblTypeOutlay.fldKodTypeOutlay AND tblArrivalOutlay.fldKodModelOutlay = tblModelOutlay.fldKodModelOutlay AND tblTypeOutlay.fldKodTypeOutlay = tblModelOutlay.fldKodTypeOutlay AND tblArrivalOutlay.fldKodEdizm = tblEdizm.fldKodEdizm AND tblArrivalOutlay.fldKodSupplier = tblSprSupplier.fldKodSupplier AND tblArrivalOutlay.fldKodPayer=tblSprFirm.fldKodFirm AND tblArrivalOutlay.fldKodAdd=tblSprDop.fldKodAdd AND " & _
            "tblArrivalOutlay.fldDate>=? and tblArrivalOutlay.fldDate<? " & _
            " and tblArrivalOutlay.fldDateLife>=? and tblArrivalOutlay.fldDateLife<? and tblArrivalOutlay.fldKodPeopleM=tblSprPeople.fldKodPeople  " & s_x1

        sdaOutlay.SelectCommand.CommandText = sdaOutlay.SelectCommand.CommandText & " ORDER BY tblArrivalOutlay.fldDate , tblTypeOutlay.fldNameTypeOutlay, tblModelOutlay.fldNameModelOutlay"

        ' Date ranges are half-open, with the upper bound set to midnight of the day after the
        ' chosen end date. For example, DateA1 at 5 March 14:30 becomes 5 March 00:00 through
        ' ToShortDateString and CDate, then 6 March 00:00, so every arrival dated 5 March is kept.
        ' Each bound is written to two parameters with the same value, covering the eight ?
        ' placeholders across the two halves.
        If cDateA.Checked And StrKodArrivalOutlayF = "xxx" And StrKodOrderF = "xxx" And Not PEnableLife Then
            ' An unticked DateA falls back to d_Def as the lower bound. Without the date filter,
            ' the range runs from d_Def up to midnight tomorrow.
            If DateA.Checked = False Then
                sdaOutlay.SelectCommand.Parameters("fldDate").Value = d_Def
                sdaOutlay.SelectCommand.Parameters("fldDate2").Value = d_Def
            Else
                sdaOutlay.SelectCommand.Parameters("fldDate").Value = CDate(DateA.Value.ToShortDateString)
                sdaOutlay.SelectCommand.Parameters("fldDate2").Value = CDate(DateA.Value.ToShortDateString)
            End If
            sdaOutlay.SelectCommand.Parameters("fldDate1").Value = CDate(DateA1.Value.ToShortDateString).AddDays(1)
            sdaOutlay.SelectCommand.Parameters("fldDate3").Value = CDate(DateA1.Value.ToShortDateString).AddDays(1)
        Else
            sdaOutlay.SelectCommand.Parameters("fldDate").Value = d_Def
            sdaOutlay.SelectCommand.Parameters("fldDate2").Value = d_Def
            sdaOutlay.SelectCommand.Parameters("fldDate1").Value = Today.AddDays(1)
            sdaOutlay.SelectCommand.Parameters("fldDate3").Value = Today.AddDays(1)
        End If
        ' Life dates follow the same half-open rule. With no life filter, the upper bound is 36500
        ' days after today, roughly a century, so only rows with life dates that far ahead are
        ' cut.
        If cDateLife.Checked And StrKodArrivalOutlayF = "xxx" And StrKodOrderF = "xxx" And Not PEnableLife Then
            If DateLife.Checked = False Then
                sdaOutlay.SelectCommand.Parameters("fldDateLife").Value = d_Def
                sdaOutlay.SelectCommand.Parameters("fldDateLife2").Value = d_Def
            Else
                sdaOutlay.SelectCommand.Parameters("fldDateLife").Value = CDate(DateLife.Value.ToShortDateString)
                sdaOutlay.SelectCommand.Parameters("fldDateLife2").Value = CDate(DateLife.Value.ToShortDateString)
            End If
            sdaOutlay.SelectCommand.Parameters("fldDateLife1").Value = CDate(DateLife1.Value.ToShortDateString).AddDays(1)
            sdaOutlay.SelectCommand.Parameters("fldDateLife3").Value = CDate(DateLife1.Value.ToShortDateString).AddDays(1)
        Else
            sdaOutlay.SelectCommand.Parameters("fldDateLife").Value = d_Def
            sdaOutlay.SelectCommand.Parameters("fldDateLife2").Value = d_Def
            sdaOutlay.SelectCommand.Parameters("fldDateLife1").Value = Today.AddDays(36500)
            sdaOutlay.SelectCommand.Parameters("fldDateLife3").Value = Today.AddDays(36500)
        End If
        ' With PEnableLife set, the arrival window is reset to d_Def through tomorrow, and the
        ' life window runs from d_x1F to the day after d_x2F. This overrides both branches above.
        ' CDate throws if d_x1F or d_x2F does not hold a date.
        If PEnableLife Then
            sdaOutlay.SelectCommand.Parameters("fldDate").Value = d_Def
            sdaOutlay.SelectCommand.Parameters("fldDate2").Value = d_Def
            sdaOutlay.SelectCommand.Parameters("fldDate1").Value = Today.AddDays(1)
            sdaOutlay.SelectCommand.Parameters("fldDate3").Value = Today.AddDays(1)
            sdaOutlay.SelectCommand.Parameters("fldDateLife").Value = CDate(d_x1F)
            sdaOutlay.SelectCommand.Parameters("fldDateLife2").Value = CDate(d_x1F)
            sdaOutlay.SelectCommand.Parameters("fldDateLife1").Value = CDate(d_x2F).AddDays(1)
            sdaOutlay.SelectCommand.Parameters("fldDateLife3").Value = CDate(d_x2F).AddDays(1)
        End If
        ' Fill adds rows to tblArr rather than replacing them, which is why the rows were cleared
        ' at the top.
        sdaOutlay.Fill(ds, "tblArr")
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub frmArrivalOutlay_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Cursor = Cursors.WaitCursor
        ' The list layout is saved before lsv1 and the dataset are disposed, since SaveLsv is
        ' given lsv1 itself.
        SaveLsv(Me, lsv1)
        lsv1.Dispose()
        trv1.Dispose()
        iml1.Dispose()
        iml2.Dispose()
        ds.Dispose()
        Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        ' Opens the movement view only for arrivals that have at least one tblMotionOutlay row. An
        ' empty result from tblCommand1 counts as none and shows message s70 instead.
        If lsv1.SelectedItems.Count > 0 Then
            Cursor = Cursors.WaitCursor
            Me.Refresh()
            If tblCommand1("SELECT top 1 fldKodMotion FROM tblMotionOutlay WHERE fldKodArrivalOutlay='" + Replace(CStr(lsv1.SelectedItems(0).Tag), "'", "''") + "' ") <> "" Then
                ' The device, person, place and depot codes are reset to "xxx", leaving
                ' strKodArrivalOutlay as the only code set before frmShow opens.
                strKodDevice = "xxx"
                strKodPeople = "xxx"
                strKodPlace = "xxx"
                strKodDepot = "xxx"
                strKodArrivalOutlay = CStr(lsv1.SelectedItems(0).Tag)
                Using frmS As New frmShow
                    frmS.ShowDialog(Me)
                End Using
            Else
                MsgShow(Me, s70, 0, s9)
            End If
            Cursor = Cursors.Default
        End If
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        Dim fff As Boolean
        fff = False
        ' myKodOrder stays "xxx" when the arrival has no order. If the code is not found in
        ' tblSprOrder, the user is asked through s71 whether to go on, and a refusal ends the
        ' handler.
        Dim myKodOrder As String = "xxx"
        Dim s1 As String = ""
        If lsv1.SelectedItems.Count > 0 Then
            Cursor = Cursors.WaitCursor
            s1 = CStr(tblCommand1("SELECT top 1 fldKodOrder FROM tblArrivalOutlay WHERE fldKodArrivalOutlay='" + Replace(CStr(lsv1.SelectedItems(0).Tag), "'", "''") + "' "))
            If s1 <> "" Then
                myKodOrder = s1
            End If
            If tblCommand1("SELECT top 1 fldKodOrder FROM tblSprOrder WHERE fldKodOrder='" & Replace(myKodOrder, "'", "''") & "' ") <> "" Then
                fff = True
            Else
                If MsgShow(Me, s71, 1, s9) Then
                    fff = True
                End If
            End If
            If fff Then
                ' Leaving a single selection makes SelectedItems(0) in the UPDATE below refer to
                ' this same row.
                Dim lst As ListViewItem = lsv1.SelectedItems(0)
                lsv1.SelectedItems.Clear()
                lst.Selected = True
                StrKodOrder = myKodOrder
                EnableSeleOrder = True
                Using frmS As New frmShowOrder
                    frmS.ShowDialog(Me)
                End Using
                ' After the dialog closes, the shared EnableSeleOrder and StrKodOrder are read
                ' back. The arrival is updated only if EnableSeleOrder is still True and the code
                ' is a real one, not "xxx".
                If EnableSeleOrder And StrKodOrder <> "xxx" Then
                    tblCommand("UPDATE tblArrivalOutlay SET fldKodOrder='" & Replace(StrKodOrder, "'", "''") & "' WHERE fldKodArrivalOutlay='" + Replace(CStr(lsv1.SelectedItems(0).Tag), "'", "''") + "' ")
                End If
            End If
            Cursor = Cursors.Default
        End If
    End Sub

    Private Sub lsv1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lsv1.KeyDown
        ' Insert and Delete add or remove rows only while fff1 is True; all other keys are
        ' ignored.
        If fff1 = True Then
            If e.KeyCode = Keys.Insert Then
                Me.addIt()
            End If
            If e.KeyCode = Keys.Delete Then
                Me.deleIT()
            End If
        End If
    End Sub

    Private Sub TextBoxName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxName.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Pressing Enter searches trv1 for the text in TextBoxName, passing CheckBox1 along as
            ' well.
            seek_InTrv(TextBoxName, trv1, CheckBox1)
        End If
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        ' Divides txtPrice by txtCourseU and rounds to two places, so 100 and 3 give 33.33.
        ' Math.Round rounds halves to even, so 0.125 becomes 0.12. A zero divisor, or input that
        ' fails test_int, leaves txtPriceU unchanged.
        If test_int(txtCourseU) = True AndAlso test_int(txtPrice) = True Then
            If CDbl(txtCourseU.Text) <> 0 Then
                txtPriceU.Text = Math.Round(CDbl(txtPrice.Text) / CDbl(txtCourseU.Text), 2)
            End If
        End If
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        showHTM("\f1\arriv.htm")
    End Sub

#End Region

End Class
