' Moves a quantity of a material from one motion record to an employee, workplace, warehouse or
' device. The constructor loads the state list and the motion row keyed by strKodMotion, then
' fills the controls. Each destination handler checks the quantity and prices, reads the current
' destination from that row, shows a picker dialog and, if a different destination came back,
' calls repl. repl re-reads the row and either rewrites it in place (modify) or splits it (add).
' Results go back through shared globals such as enable_Move, strKodPeople and showNote.
Imports System.Data.OleDb
Public Class frmMove
    Inherits Parent
    ''' <summary>
    ''' Runs parallel to cmbState.Items: item i of the combo has its state code in arrState(i), so
    ''' SelectedIndex maps straight to a code.
    ''' </summary>
    Dim arrState(200000) As String '..список
    Dim s1 As String = "Количество не может превышать наличие - "
    Dim s2 As String = "Внимание ..."
    Dim s3 As String = "Количество не может быть нулевым."
    Dim s6 As String = "Запись не найдена, возможно, она" & Chr(13) & "была удалена другим сотрудником по сети."
    Dim s7 As String = "Запись была изменена другим пользователем - "
    Dim s8 As String = "Выполните повторно перемещение материала."

    Dim odc As OleDbConnection
    Dim sdaState, sdaMotion, sdaSelect As OleDbDataAdapter
    Dim cb As OleDbCommandBuilder

    Dim ds As New DataSet
    ''' <summary>
    ''' Snapshots of shared globals taken when the form is built. showQF is the upper limit for
    ''' txtQ, and strKodMotionF = "xxx" marks a new motion rather than an edit.
    ''' </summary>
    Dim showQF As Double = showQ
    Dim strKodMotionF As String = strKodMotion
    Dim strKodStateF As String = "xxx"
    Dim strKodArrivalOutlayF As String = strKodArrivalOutlay

    Public Sub New()
        InitializeComponent()
        init_comp()
    End Sub

    Private Sub init_comp()
        If Lang = "2" Then
            s1 = "The quantity cannot be more actual - "
            s2 = s_err2
            s3 = "The quantity cannot be zero."
            s6 = "Record is not found, probably, it" & Chr(13) & "has been deleted by other employee on a network."
            s7 = "Record has been changed by other user - "
            s8 = "Execute repeatedly moving of a material."
            Me.Text = "Moving of account materials"
            Label1.Text = "Date"
            Label2.Text = "Quantity"
            Label4.Text = "Price1"
            Label5.Text = "Price2"
            Label6.Text = "Responsible employee"
            lblDepot.Text = "Status"
            Label3.Text = "Note"
            ToolTip1.ToolTipTitle = "Purpose of the button"
            ToolTip1.SetToolTip(Button1, "Search in the list")
            ToolTip1.SetToolTip(Button18, "Search of the employee")
            ToolTip1.SetToolTip(Button2, "No employee")

            MenuItem1.Text = "Moving"
            MenuItem2.Text = "To the device"
            People.Text = "To the employee"
            Place.Text = "On a workplace"
            Depot.Text = "On a warehouse"
        End If
        AddHandler txtNote.Leave, AddressOf RefrTxt
        ' Adapters and tables are created only when TypeOfVersion is "0".
        If TypeOfVersion = "0" Then
            odc = New OleDbConnection(S_Con)
            sdaState = New OleDbDataAdapter("select fldNameState, fldKodStateOutlay from tblSprStateOutlay order by fldNameState", odc)
            sdaState.Fill(ds, "tblSprStateOutlay")


            sdaMotion = New OleDb.OleDbDataAdapter("SELECT tblMotionOutlay.fldNote, tblMotionOutlay.fldPrice2, tblMotionOutlay.fldPrice3, " & _
            "tblMotionOutlay.fldKodDepot, tblMotionOutlay.fldKodPeople, tblMotionOutlay.fldKodDevice, tblMotionOutlay.fldKodPlace, " & _
            "tblMotionOutlay.fldQMotion, tblMotionOutlay.fldKodStateOutlay, tblMotionOutlay.fldKodPeopleMO FROM tblMotionOutlay WHERE fldKodMotion=? ", odc)
            ' If(strKodMotionF, "") binds an empty string when the key is Nothing, so the
            ' parameter always has a value.
            sdaMotion.SelectCommand.Parameters.AddWithValue("@fldKodMotion", If(strKodMotionF, ""))
            sdaMotion.Fill(ds, "tblMotionOutlay")

            ' The TOP 1 select exists so the command builder can generate insert and update
            ' commands for tblMotionOutlay; repl later swaps its CommandText to fetch one specific
            ' row.
            sdaSelect = New OleDbDataAdapter("SELECT top 1 * FROM tblMotionOutlay ", odc)
            cb = New OleDbCommandBuilder(sdaSelect)
            ' FillSchema gives tblMotion the source columns and key, so NewRow in add produces a
            ' row with every field even when no data has been filled.
            sdaSelect.FillSchema(ds, SchemaType.Source, "tblMotion")
            sdaSelect.Fill(ds, "tblMotion")
        End If
        ' Each state name goes into the combo and its code into arrState at the same index. When
        ' there are no states, the combo is disabled.
        If ds.Tables("tblSprStateOutlay").Rows.Count > 0 Then
            Dim i As Integer = 0
            Dim row As DataRow
            For Each row In ds.Tables("tblSprStateOutlay").Rows
                cmbState.Items.Add(row.Item("fldNameState"))
                arrState(i) = CStr(row.Item("fldKodStateOutlay"))
                i = i + 1
            Next
            cmbState.SelectedIndex = 0
        Else
            cmbState.Enabled = False
        End If
        ' An existing motion row seeds state, responsible employee, prices and note. Otherwise the
        ' defaults use "xxx" as the tag for no employee.
        If ds.Tables("tblMotionOutlay").Rows.Count > 0 Then
            set_index(arrState, CStr(ds.Tables("tblMotionOutlay").Rows(0).Item("fldKodStateOutlay")), cmbState)
            txtPeople.Tag = ds.Tables("tblMotionOutlay").Rows(0).Item("fldKodPeopleMO")
            txtPeople.Text = ret_Name(CStr(txtPeople.Tag), txtPeople, odc)
            txtPrice2.Text = CStr(ds.Tables("tblMotionOutlay").Rows(0).Item("fldPrice2"))
            txtPrice3.Text = CStr(ds.Tables("tblMotionOutlay").Rows(0).Item("fldPrice3"))
            txtNote.Text = CStr(ds.Tables("tblMotionOutlay").Rows(0).Item("fldNote"))
        Else
            txtPeople.Text = EmptyString
            txtPeople.Tag = "xxx"
            txtNote.Text = EmptyString
            txtPrice2.Text = CStr(0)
            txtPrice3.Text = CStr(0)
        End If
        ' The date always starts at today, not at the stored fldDateMotion.
        showDate = Today
        Set_RecDate(CStr(showDate), txtDate)
        txtQ.Text = CStr(showQF)
        ' Stays False unless repl finishes a save.
        enable_Move = False
    End Sub

    ''' <summary>
    ''' Copies the edited values into the form fields and the showNote and showDate globals, and
    ''' marks the move as done.
    ''' </summary>
    Private Sub sub1()
        strKodStateF = arrState(cmbState.SelectedIndex)
        showQF = CDbl(txtQ.Text)
        showNote = txtNote.Text
        showDate = CDate(txtDate.Value.ToShortDateString)
        enable_Move = True
    End Sub

    ''' <summary>
    ''' Validation runs first. testQQ only warns and undoes, so testQValid rechecks silently and
    ''' stops the handler on a bad quantity. The global strKodPeople is then seeded with the row's
    ''' current employee so the picker can start there.
    ''' </summary>
    Private Sub People_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles People.Click
        Me.Refresh()
        Call testQQ()
        If testPp() = False Then Exit Sub
        If testQValid() = False Then Exit Sub
        If strKodMotionF <> "xxx" Then
            Call test_rec("tblMotionOutlay")
            ' test_rec closes the form but does not stop this handler, so the row count is checked
            ' again here.
            If ds.Tables("tblMotionOutlay").Rows.Count <= 0 Then Exit Sub
            If ds.Tables("tblMotionOutlay").Rows(0).Item("fldKodPeople") <> "xxx" Then
                strKodPeople = CStr(ds.Tables("tblMotionOutlay").Rows(0).Item("fldKodPeople"))
            End If
        Else
            strKodPeople = "xxx"
        End If
        enable_SelectPeople = False '...запрещаем принимать сотрудника
        Dim iPeople As String = strKodPeople '...запоминаем состояние
        Using FormShw As New frmShowPeople
            FormShw.ShowDialog(Me)
        End Using
        ' Only a different, real employee triggers a save. Picking the same employee closes the
        ' form without writing anything.
        If enable_SelectPeople = True And strKodPeople <> iPeople And strKodPeople <> "xxx" Then
            Call repl(strKodPeople, "xxx", "xxx", "xxx")
        End If
        If enable_SelectPeople = True And strKodPeople = iPeople Then Me.Close()
        ' The global is restored whatever happened, so the picker's choice does not leak to other
        ' forms.
        strKodPeople = iPeople '...возвращаем то, что было в памяти
    End Sub

    Private Sub repl(ByVal sPeople As String, ByVal sPlace As String, ByVal sDepot As String, ByVal sDevice As String)
        ' Clears tblMotion so the fill below leaves just the freshly read row. The Try also
        ' absorbs a failure if the table is missing.
        Try : ds.Tables("tblMotion").Rows.Clear() : Catch ex As Exception : End Try '......commit;
        '...............................................проверка на новую запись
        If strKodMotionF <> "xxx" Then '.......................изменение существующей
            sdaSelect.SelectCommand.CommandText = "SELECT * FROM tblMotionOutlay " & _
            "WHERE (fldKodMotion = ?) "
            sdaSelect.SelectCommand.Parameters.Clear()
            sdaSelect.SelectCommand.Parameters.AddWithValue("@fldKodMotion", If(strKodMotionF, ""))
            ' Re-reading from the database, rather than using the copy loaded at startup, catches
            ' changes made by other users since the form opened.
            sdaSelect.Fill(ds, "tblMotion")
            If ds.Tables("tblMotion").Rows.Count > 0 Then
                ' fldQMotion still equal to showQ means nobody has moved part of this row
                ' meanwhile. Example: the row holds 10 and showQ is 10. Entering 10 keeps showQF =
                ' txtQ and calls modify, so the whole row changes destination. Entering 4 calls
                ' add, which splits the row.
                If ds.Tables("tblMotion").Rows(0).Item("fldQMotion") = showQ Then '...нет движения после входящего
                    If showQF = CDbl(txtQ.Text) Then '..не меняли количество и считаем, что не меняли состояние...
                        modify(sPeople, sPlace, sDepot, sDevice)
                    Else
                        add(sPeople, sPlace, sDepot, sDevice)
                    End If
                Else 'была начата корректировка - был записан входящий в расход + rashod
                    ' Someone else changed the quantity. The message names that user's
                    ' fldOperator, the move is marked as not done and the form closes without
                    ' saving.
                    MsgShow(Me, s7 + ds.Tables("tblMotion").Rows(0).Item("fldOperator") + "  ", 2, s8)
                    enable_Move = False
                    Me.Close()
                    Exit Sub
                End If
            Else
                ' No row came back, so it was deleted; test_rec reports this and closes the form.
                test_rec("tblMotion")
                Exit Sub
            End If
        Else '......................................новая запись
            ' New motion: tblMotion was cleared above, so add takes the arrival key from
            ' strKodArrivalOutlayF.
            add(sPeople, sPlace, sDepot, sDevice)
        End If
        enable_Move = True
        enable_SelectPeople = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rewrites every destination field of the re-read row. Callers pass "xxx" for the three
    ''' destinations not chosen, so only one destination is set. The row is then saved through the
    ''' command-builder adapter, keyed on fldKodMotion.
    ''' </summary>
    Private Sub modify(ByVal kPeople As String, ByVal kPlace As String, ByVal kDepot As String, ByVal kDevice As String)
        '..если повторно тот же
        ds.Tables("tblMotion").Rows(0).Item("fldKodStateOutlay") = arrState(cmbState.SelectedIndex)
        ds.Tables("tblMotion").Rows(0).Item("fldDateMotion") = Add_RecDate(txtDate)
        ds.Tables("tblMotion").Rows(0).Item("fldPrice2") = txtPrice2.Text
        ds.Tables("tblMotion").Rows(0).Item("fldPrice3") = txtPrice3.Text
        ds.Tables("tblMotion").Rows(0).Item("fldKodPeopleMO") = txtPeople.Tag
        ds.Tables("tblMotion").Rows(0).Item("fldKodDevice") = kDevice
        ds.Tables("tblMotion").Rows(0).Item("fldKodDepot") = kDepot
        ds.Tables("tblMotion").Rows(0).Item("fldKodPlace") = kPlace
        ds.Tables("tblMotion").Rows(0).Item("fldKodPeople") = kPeople
        ds.Tables("tblMotion").Rows(0).Item("fldOperator") = user_fio
        ds.Tables("tblMotion").Rows(0).Item("fldNote") = txtNote.Text
        update_table(ds, sdaSelect, "tblMotion", "fldKodMotion", ds.Tables("tblMotion").Rows(0), True, 1)
    End Sub

    ''' <summary>
    ''' Splits a motion. When repl found the source row, its fldQMotion drops by txtQ (10 − 4 leaves
    ''' 6) and it is saved first, and its fldKodArrivalOutlay links the new row to the same arrival.
    ''' The new row then carries the moved quantity (4) to the new destination.
    ''' </summary>
    Private Sub add(ByVal kPeople As String, ByVal kPlace As String, ByVal kDepot As String, ByVal kDevice As String)
        showNote = txtNote.Text
        Dim kArrivalOutlay As String
        ' ...если первое движение, изменяем входящую запись ...
        If ds.Tables("tblMotion").Rows.Count > 0 Then
            kArrivalOutlay = CStr(ds.Tables("tblMotion").Rows(0).Item("fldKodArrivalOutlay"))
            ds.Tables("tblMotion").Rows(0).Item("fldOperator") = user_fio
            ' The subtraction uses late binding between the field value and the text of txtQ.
            ds.Tables("tblMotion").Rows(0).Item("fldQMotion") = ds.Tables("tblMotion").Rows(0).Item("fldQMotion") - txtQ.Text
            update_table(ds, sdaSelect, "tblMotion", "fldKodMotion", ds.Tables("tblMotion").Rows(0), True, 1)
        Else '...иначе - новая запись
            kArrivalOutlay = strKodArrivalOutlayF
        End If

        ' Clearing after the save leaves the new row as the only row in tblMotion, so the update
        ' writes just that row.
        Try : ds.Tables("tblMotion").Rows.Clear() : Catch ex As Exception : End Try '......commit;
        Dim newRowStores As DataRow = ds.Tables("tblMotion").NewRow '....новая запись
        ' add_tmp receives the row and the key column name before any field is filled.
        add_tmp(newRowStores, "fldKodMotion")

        newRowStores("fldKodArrivalOutlay") = kArrivalOutlay
        newRowStores("fldDateMotion") = Add_RecDate(txtDate)
        newRowStores("fldKodStateOutlay") = arrState(cmbState.SelectedIndex)
        newRowStores("fldPrice2") = txtPrice2.Text
        newRowStores("fldPrice3") = txtPrice3.Text
        newRowStores("fldKodPeopleMO") = txtPeople.Tag
        newRowStores("fldKodPlace") = kPlace
        newRowStores("fldKodDevice") = kDevice
        newRowStores("fldKodPeople") = kPeople
        newRowStores("fldKodDepot") = kDepot
        newRowStores("fldQMotion") = txtQ.Text
        newRowStores("fldOperator") = user_fio
        newRowStores("fldNote") = txtNote.Text
        ' A new motion starts with fldSMotion 0.
        newRowStores("fldSMotion") = 0
        add_Row(ds, newRowStores, "tblMotion", "fldKodMotion")
        update_table(ds, sdaSelect, "tblMotion", "fldKodMotion", newRowStores, True, 1)
    End Sub

    ''' <summary>
    ''' Same flow as People_Click, with the workplace as destination and strKodPlace as the shared
    ''' selection.
    ''' </summary>
    Private Sub Place_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Place.Click
        Me.Refresh()
        Call testQQ()
        If testPp() = False Then Exit Sub
        If testQValid() = False Then Exit Sub
        If strKodMotionF <> "xxx" Then
            Call test_rec("tblMotionOutlay")
            If ds.Tables("tblMotionOutlay").Rows.Count <= 0 Then Exit Sub
            If ds.Tables("tblMotionOutlay").Rows(0).Item("fldKodPlace") <> "xxx" Then
                strKodPlace = CStr(ds.Tables("tblMotionOutlay").Rows(0).Item("fldKodPlace"))
            End If
        Else
            strKodPlace = "xxx"
        End If
        enable_SelectPlace = False
        Dim iPlace As String = strKodPlace
        Using FormShw As New frmShowPlace
            FormShw.ShowDialog(Me)
        End Using
        If enable_SelectPlace = True And strKodPlace <> iPlace And strKodPlace <> "xxx" Then
            Call repl("xxx", strKodPlace, "xxx", "xxx")
        End If
        If enable_SelectPlace = True And strKodPlace = iPlace Then Me.Close()
        strKodPlace = iPlace
    End Sub

    ''' <summary>
    ''' Same flow with a warehouse, using frmSeleDepot and strKodDepot.
    ''' </summary>
    Private Sub Depot_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Depot.Click
        Me.Refresh()
        Call testQQ()
        If testPp() = False Then Exit Sub
        If testQValid() = False Then Exit Sub
        If strKodMotionF <> "xxx" Then
            Call test_rec("tblMotionOutlay")
            If ds.Tables("tblMotionOutlay").Rows.Count <= 0 Then Exit Sub
            If ds.Tables("tblMotionOutlay").Rows(0).Item("fldKodDepot") <> "xxx" Then
                strKodDepot = CStr(ds.Tables("tblMotionOutlay").Rows(0).Item("fldKodDepot"))
            End If
        Else
            strKodDepot = "xxx"
        End If
        enable_Depot = False
        Dim iDepot As String = strKodDepot
        Using DtForm As New frmSeleDepot
            DtForm.ShowDialog(Me)
        End Using
        If enable_Depot = True And strKodDepot <> iDepot And strKodDepot <> "xxx" Then
            Call repl("xxx", "xxx", strKodDepot, "xxx")
        End If
        If enable_Depot = True And strKodDepot = iDepot Then Me.Close()
        strKodDepot = iDepot
    End Sub

    ''' <summary>
    ''' Runs only when test_int accepts txtQ. Each rule shows a message and undoes the edit but
    ''' returns nothing. Example: with showQF 5, entering 7 shows the "cannot exceed" text followed
    ''' by 5.
    ''' </summary>
    Private Sub testQQ()
        If test_int(txtQ) = True Then
            If CDbl(txtQ.Text) <= 0 Then
                Call MsgShow(Me, s3, 0, s2)
                undo_txt(txtQ) : txtQ.Select()
            End If
            If CDbl(txtQ.Text) > showQF Then
                Call MsgShow(Me, s1 & showQF.ToString.Trim & "  ", 0, s2)
                undo_txt(txtQ) : txtQ.Select()
            End If
        End If
    End Sub

    Private Sub txtQ_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQ.Leave
        Call testQQ()
    End Sub

    Private Sub txtPrice2_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrice2.Leave
        ' Same numeric check applied to the first price box when it loses focus.
        Call test_int(txtPrice2)
    End Sub

    Private Sub txtPrice3_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPrice3.Leave
        ' Same numeric check applied to the second price box when it loses focus.
        Call test_int(txtPrice3)
    End Sub

    ''' <summary>
    ''' Both price boxes must pass test_int before any move is attempted.
    ''' </summary>
    Private Function testPp() As Boolean
        If test_int(txtPrice2) = False Then Return False
        If test_int(txtPrice3) = False Then Return False

        Return True
    End Function

    ''' <summary>
    ''' Gives a yes/no answer on the same range testQQ enforces: 0 &lt; q ≤ showQF. Non-numeric text
    ''' such as "abc" returns False.
    ''' </summary>
    Private Function testQValid() As Boolean
        If Not IsNumeric(txtQ.Text) Then Return False
        Dim q As Double = CDbl(txtQ.Text)
        Return q > 0 AndAlso q <= showQF
    End Function

    ''' <summary>
    ''' arrState is passed with the combo so the lookup dialog can keep codes and names aligned.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ShowSprX("tblSprStateOutlay", "fldKodStateOutlay", "fldNameState", Me, cmbState, arrState)
    End Sub

    ''' <summary>
    ''' Only changes the responsible employee shown on the form. It is written to fldKodPeopleMO
    ''' when repl saves.
    ''' </summary>
    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        If txtPeople.Tag <> "xxx" Then strKodPeople = CStr(txtPeople.Tag) '...запоминаем состояние
        Using FormShw As New frmShowPeople
            FormShw.ShowDialog(Me)
        End Using
        If enable_SelectPeople = True And strKodPeople <> "xxx" Then
            txtPeople.Text = strTextPeople
            txtPeople.Tag = strKodPeople
        End If
    End Sub

    ''' <summary>
    ''' Closes the form with a deleted-record message when table nt has no rows. Callers must still
    ''' test the row count themselves.
    ''' </summary>
    Private Sub test_rec(ByVal nt As String)
        If ds.Tables(nt).Rows.Count <= 0 Then '...если удалена кем-то - выходим
            Call MsgShow(Me, s6, 2, s2)
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' "xxx" in the tag means no responsible employee.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        txtPeople.Text = EmptyString
        txtPeople.Tag = "xxx"
    End Sub

    ''' <summary>
    ''' Same flow with a device as destination. The shared flags EnableSeekDevice and EnableTestRas
    ''' are set before frmSeek is shown.
    ''' </summary>
    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Me.Refresh()
        Call testQQ()
        If testPp() = False Then Exit Sub
        If testQValid() = False Then Exit Sub
        If strKodMotionF <> "xxx" Then '.....if fldKodMotion=xxx то это добавление...else....изменение...
            Call test_rec("tblMotionOutlay")
            If ds.Tables("tblMotionOutlay").Rows.Count <= 0 Then Exit Sub
            If ds.Tables("tblMotionOutlay").Rows(0).Item("fldKodDevice") <> "xxx" Then
                strKodDevice = CStr(ds.Tables("tblMotionOutlay").Rows(0).Item("fldKodDevice"))
            End If
        Else
            strKodDevice = "xxx"
        End If
        enable_Device = False
        Dim iDevice As String = strKodDevice
        EnableSeekDevice = True
        EnableTestRas = True
        Using FormSeekDevice As New frmSeek
            FormSeekDevice.ShowDialog(Me)
        End Using
        If enable_Device = True And strKodDevice <> iDevice And strKodDevice <> "xxx" Then
            Call repl("xxx", "xxx", "xxx", strKodDevice)
        End If
        If enable_Device = True And strKodDevice = iDevice Then Me.Close()
        strKodDevice = iDevice
    End Sub
End Class
