Imports System.DirectoryServices
Imports System.Data
Imports System.Data.OleDb

Partial Public Class frmSprPeopleNew
    Inherits KeeperLite.Parent


    ''' <summary>
    ''' Collects the Tag of each checked root node of trv1dev and opens frmArrivalDemand only when
    ''' at least one is checked. For example, with roots A, B and C where A and C are checked,
    ''' Arr_Motion(0) gets A's tag, Arr_Motion(1) gets C's tag and K_Motion is 2.
    ''' </summary>
    Private Sub MenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem22.Click
        ' Only top-level nodes are scanned; checked child nodes are not collected.
        Dim i As Integer = 0
         ' GetNodeCount(False) counts root nodes only, so an empty tree skips the scan and no
         ' dialog opens.
         If trv1dev.GetNodeCount(False) > 0 Then
            Dim t As TreeNode
            For Each t In trv1dev.Nodes
                If t.Checked = True Then
                    Arr_Motion(i) = t.Tag
                    i = i + 1
                End If
            Next
            If (i > 0) Then
                ' Kod_S, Kod_Form and StrKodDemand are shared values written afresh on every run,
                ' next to the motion list, so the dialog gets these fixed values rather than
                ' whatever an earlier action left.
                Kod_S = "1"
                Kod_Form = "2"
                StrKodDemand = "0"
                ' The checked device codes fill Arr_Motion from index 0, and K_Motion holds their
                ' count. These shared values are set before the dialog opens.
                K_Motion = i
                Using frmArrivalDemand As New frmArrivalDemand
                    frmArrivalDemand.ShowDialog(Me)
                End Using
                ' Kod_Motion is reset to an empty string once the modal dialog has closed, so the
                ' next action starts without it.
                Kod_Motion = ""
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the submenus of MenuItem23 and MenuItem24 each time ContextMenuStrip2 opens.
    ''' fillItem receives each menu, the click handler its entries should call, and the "Device"
    ''' argument.
    ''' </summary>
    Private Sub ContextMenuStrip2_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip2.Opening
        ' Clears both menus before refilling so their entries do not pile up each time the menu
        ' opens.
        MenuItem23.DropDownItems.Clear()
        MenuItem24.DropDownItems.Clear()
        fillItem(MenuItem23, AddressOf MenuItem23_Click, MenuItem24, AddressOf MenuItem24_Click, "Device")
    End Sub

    ''' <summary>
    ''' Each submenu entry carries a Tag that is handed to modifyXLT together with "Device" and
    ''' True. The cast assumes the sender is a ToolStripMenuItem.
    ''' </summary>
    Private Sub MenuItem24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        modifyXLT(CType(sender, ToolStripMenuItem).Tag, "Device", True)
    End Sub

    ''' <summary>
    ''' Builds a device report for the node selected in trv1. fill_ds loads the rows into ds, then
    ''' At_ExcelPar gathers ds, the table name, the two &amp;D_ names and this form into the shared
    ''' GlPar before frmLine is shown.
    ''' </summary>
    Private Sub MenuItem23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If trv1.SelectedNode Is Nothing Then Exit Sub
        Dim t As MTr = trv1.SelectedNode
        ' A node whose three keys are all "xxx" has no devices to report, so the handler leaves
        ' before touching the database.
        If t.KodPeople = "xxx" And t.KodPlace = "xxx" And t.KodDepot = "xxx" Then Exit Sub
        ' Must run before the report is set up so ds holds the rows of the current node.
        fill_ds()
        ' ss and sc stay empty, so &D_Sort and &D_Proc both go into ArrAt with empty text.
        Dim ss As String = ""
        Dim sc As String = ""
        Dim kp As Integer = 1
        ' With kp = 1 this is a 2 x 3 array; only columns 0 and 2 of rows 0 and 1 are filled.
        Dim ArrAt(kp, 2) As String
        ArrAt(0, 0) = "&D_Sort"
        ArrAt(0, 2) = ss
        ArrAt(1, 0) = "&D_Proc"
        ArrAt(1, 2) = sc
        Dim f As New frmLine
        ' The Tag of the clicked item is passed on as the first argument.
        GlPar = New At_ExcelPar(CType(sender, ToolStripMenuItem).Tag, "Device", ds, "tblDevicePrint", 20, 20, False, 20, 20, ArrAt, kp, False, Me, "", "", "", "", 0, "", "", "", "", "", "", "", "")
        f.Text = f.Text + " - " + Me.Text
        ' The report window is non-modal. Its owner is PPMain when that is set, otherwise this
        ' form.
        If PPMain Is Nothing Then
            f.Show(Me)
        Else
            f.Show(PPMain)
        End If
    End Sub


    ''' <summary>
    ''' Doubles single quotes so a value can sit inside a quoted SQL literal, e.g. a'b becomes a''b.
    ''' A Nothing value becomes an empty string.
    ''' </summary>
    Private Shared Function sqlText(ByVal v As Object) As String
        ' Convert.ToString also turns DBNull.Value into an empty string.
        Return Convert.ToString(v).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Reloads tblDevicePrint with the devices of the node selected in trv1, for printing.
    ''' </summary>
    Private Sub fill_ds()
        Try
            ' On the first call the table may not exist yet, so Tables returns Nothing and the
            ' error is swallowed; the Fill below then creates it.
            ds.Tables("tblDevicePrint").Rows.Clear()
        Catch ex As Exception
        End Try

        ' The cast assumes the selected node of trv1 is an MTr. MenuItem23_Click checks that a
        ' node is selected before it calls this method.
        Dim t1 As MTr = CType(trv1.SelectedNode, MTr)
        ' "xxx" means the key is not set. Each branch replaces the whole command text and
        ' parameter list, so if several keys are set, the last matching branch wins (depot over
        ' place over people).
        If t1.KodPeople <> "xxx" Then
             ' OleDb binds the ? placeholder by position, not by name. Parameters is therefore
             ' cleared before the single value is added, and the name @KodPeople is not matched
             ' against the query text.
             daPrint.SelectCommand.CommandText = "SELECT tblSprModel.fldNameModel, tblSprPlacing.fldName as fldNamePlacing, tblSprState.fldName as fldNameState, tblSprType.fldNameType, tblDevice.* FROM tblDevice, tblSprType, tblSprModel, tblSprState, tblSprPlacing WHERE tblDevice.fldKodType=tblSprType.fldKodType AND tblDevice.fldKodModel=tblSprModel.fldKodModel AND tblDevice.fldKodState=tblSprState.fldKodState AND tblDevice.fldKodPlacing=tblSprPlacing.fldKodPlacing AND tblDevice.fldKodPeople=? "
             daPrint.SelectCommand.Parameters.Clear()
             daPrint.SelectCommand.Parameters.AddWithValue("@KodPeople", t1.KodPeople)
        End If

        ' For example, a node with KodPeople "P1", KodPlace "L1" and KodDepot "xxx" first gets the
        ' people query, which this branch then replaces. The rows are filtered by fldKodPlace = L1
        ' only.
        If t1.KodPlace <> "xxx" Then
             daPrint.SelectCommand.CommandText = "SELECT tblSprModel.fldNameModel, tblSprPlacing.fldName as fldNamePlacing, tblSprState.fldName as fldNameState, tblSprType.fldNameType, tblDevice.* FROM tblDevice, tblSprType, tblSprModel, tblSprState, tblSprPlacing WHERE tblDevice.fldKodType=tblSprType.fldKodType AND tblDevice.fldKodModel=tblSprModel.fldKodModel AND tblDevice.fldKodState=tblSprState.fldKodState AND tblDevice.fldKodPlacing=tblSprPlacing.fldKodPlacing AND tblDevice.fldKodPlace=? "
             daPrint.SelectCommand.Parameters.Clear()
             daPrint.SelectCommand.Parameters.AddWithValue("@KodPlace", t1.KodPlace)
        End If


         If t1.KodDepot <> "xxx" Then
             daPrint.SelectCommand.CommandText = "SELECT tblSprModel.fldNameModel, tblSprPlacing.fldName as fldNamePlacing, tblSprState.fldName as fldNameState, tblSprType.fldNameType, tblDevice.* FROM tblDevice, tblSprType, tblSprModel, tblSprState, tblSprPlacing WHERE tblDevice.fldKodType=tblSprType.fldKodType AND tblDevice.fldKodModel=tblSprModel.fldKodModel AND tblDevice.fldKodState=tblSprState.fldKodState AND tblDevice.fldKodPlacing=tblSprPlacing.fldKodPlacing AND tblDevice.fldKodDepot=? "
             daPrint.SelectCommand.Parameters.Clear()
             daPrint.SelectCommand.Parameters.AddWithValue("@KodDepot", t1.KodDepot)
         End If
        ' Added to the text that one of the branches above has just set, so the rows come out
        ' grouped by type and model, then by serial number, inventory number and state.
        daPrint.SelectCommand.CommandText = daPrint.SelectCommand.CommandText & " ORDER BY tblSprType.fldNameType, tblSprModel.fldNameModel, tblDevice.fldSerNom, tblDevice.fldInvNom, tblDevice.fldKodState "

        ' Fill adds the query rows to tblDevicePrint in ds and creates the table from the query's
        ' columns on first use. The Rows.Clear at the top keeps the previous node's rows out.
        daPrint.Fill(ds, "tblDevicePrint")


    End Sub

    ''' <summary>
    ''' Opens the movement history of the selected device only when tblHistoryMove has a row for its
    ''' Tag; otherwise a message is shown and no form opens. The device code reaches the form
    ''' through the shared strKodDevice.
    ''' </summary>
    Private Sub itemHistoryMove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles itemHistoryMove.Click
        If trv1dev.SelectedNode Is Nothing Then Exit Sub
        ' The wait cursor is set before the query and restored at the end on both branches.
        Me.Cursor = Cursors.WaitCursor
        ' An empty result from tblCommand1 is treated as no rows.
        If tblCommand1("Select fldKodMove FROM tblHistoryMove WHERE fldKodDevice='" + sqlText(trv1dev.SelectedNode.Tag) + "' ") <> "" Then
            strKodDevice = trv1dev.SelectedNode.Tag
            Using f As New frmShowHistoryMove
                f.ShowDialog(Me)
            End Using
        Else
            MsgShow(Me, s65, 0, s2)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Opens the service plan of the selected device. The form opens at once when tblPlanService
    ''' has a plan for it. When there is none, it opens only if the s67 prompt returns True.
    ''' </summary>
    Private Sub ItemPlan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ItemPlan.Click
        Dim b As Boolean = False
        If trv1dev.SelectedNode Is Nothing Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        ' Refresh repaints the form with the wait cursor before the blocking query runs.
        Me.Refresh()
        If tblCommand1("Select fldKodPlan FROM tblPlanService WHERE fldKodDevice='" + sqlText(trv1dev.SelectedNode.Tag) + "' ") <> "" Then
            b = True
        Else
            ' A True reply to the prompt opens the form even when no plan exists yet.
            If MsgShow(Me, s67, 1, s2) Then
                b = True
            End If
        End If
        If b = True Then
            strKodDevice = trv1dev.SelectedNode.Tag

            ' The other keys are reset to "xxx" so the form is limited to this device only.
            strKodPeople = "xxx"
            strKodPlace = "xxx"
            strKodPlanService = "xxx"
            StrKodOrder = "xxx"
            Using f As New frmShowPlanService
                f.ShowDialog(Me)
            End Using
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Same flow as ItemPlan_Click, but for the person and place of the node selected in trv1
    ''' instead of one device. Both keys go into the shared values and strKodDevice is set to "xxx".
    ''' </summary>
    Private Sub MenuItem30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem30.Click
        Dim b As Boolean = False
        If trv1.SelectedNode Is Nothing Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        Me.Refresh()
        Dim t As MTr = CType(trv1.SelectedNode, MTr)
        ' With neither a person nor a place, b stays False and nothing opens; the cursor is still
        ' restored.
        If t.KodPeople = "xxx" And t.KodPlace = "xxx" Then GoTo l1

        ' Both keys are compared as they stand, so a "xxx" value is matched literally.
        If tblCommand1("Select fldKodPlan FROM tblPlanService WHERE fldKodPeople='" & sqlText(t.KodPeople) & "' AND fldKodPlace='" & sqlText(t.KodPlace) & "' ") <> "" Then
            b = True
        Else
            If MsgShow(Me, s67, 1, s2) Then
                b = True
            End If
        End If
l1:
        If b = True Then
            strKodDevice = "xxx"
            strKodPlace = t.KodPlace
            strKodPeople = t.KodPeople
            strKodPlanService = "xxx"
            StrKodOrder = "xxx"
            Using f As New frmShowPlanService
                f.ShowDialog(Me)
            End Using
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Service history for one device. It follows the pattern of ItemPlan_Click, using
    ''' tblHistoryService and the s68 prompt, and resets every key except strKodDevice to "xxx".
    ''' </summary>
    Private Sub itemHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles itemHistory.Click

        Dim ch As Boolean = False
        If trv1dev.SelectedNode Is Nothing Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        Me.Refresh()
        If tblCommand1("Select fldKodHistory FROM tblHistoryService WHERE fldKodDevice='" + sqlText(trv1dev.SelectedNode.Tag) + "' ") <> "" Then
            ch = True
        Else
            If MsgShow(Me, s68, 1, s2) = True Then : ch = True
            End If
        End If
        If ch = True Then
            strKodDevice = trv1dev.SelectedNode.Tag
            strKodPlace = "xxx"
            strKodPeople = "xxx"
            strKodPlanService = "xxx"
            StrKodOrder = "xxx"

            Using f As New frmShowHistoryService
                f.ShowDialog(Me)
            End Using
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Service history for the person and place of the trv1 node. It uses the same gate, prompt and
    ''' key reset as MenuItem30_Click.
    ''' </summary>
    Private Sub MenuItem31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem31.Click
        Dim b As Boolean = False
        If trv1.SelectedNode Is Nothing Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        Me.Refresh()
        Dim t As MTr = CType(trv1.SelectedNode, MTr)
        If t.KodPeople = "xxx" And t.KodPlace = "xxx" Then GoTo l1

        If tblCommand1("Select fldKodHistory FROM tblHistoryService WHERE fldKodPeople='" & sqlText(t.KodPeople) & "' AND fldKodPlace='" & sqlText(t.KodPlace) & "' ") <> "" Then
            b = True
        Else
            If MsgShow(Me, s68, 1, s2) Then
                b = True
            End If
        End If
l1:
        If b = True Then
            strKodDevice = "xxx"
            strKodPlace = t.KodPlace
            strKodPeople = t.KodPeople
            strKodPlanService = "xxx"
            StrKodOrder = "xxx"
            Using f As New frmShowHistoryService
                f.ShowDialog(Me)
            End Using
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Norms for the trv1 node, filtered by all three keys. strKodNorm is set to "0" before
    ''' frmShowNorm opens.
    ''' </summary>
    Private Sub MenuItem32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem32.Click
        Dim b As Boolean = False
        If trv1.SelectedNode Is Nothing Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        Me.Refresh()
        Dim t As MTr = CType(trv1.SelectedNode, MTr)

        ' The depot key is also needed here; the form opens only if at least one of the three keys
        ' is set.
        If t.KodPeople = "xxx" And t.KodPlace = "xxx" And t.KodDepot = "xxx" Then GoTo l1
        ' A depot node whose people and place keys are "xxx" is matched against tblNorm rows where
        ' those two columns are literally "xxx".
        If tblCommand1("Select fldKodNorm FROM tblNorm WHERE fldKodPeople='" & sqlText(t.KodPeople) & "' AND fldKodPlace='" & sqlText(t.KodPlace) & "' AND fldKodDepot='" & sqlText(t.KodDepot) & "' ") <> "" Then
             b = True
        Else
            If MsgShow(Me, s69, 1, s2) Then
                b = True
            End If
        End If
l1:     If b = True Then
            strKodPeople = t.KodPeople
            strKodPlace = t.KodPlace
            strKodDepot = t.KodDepot
            strKodNorm = "0"
            Using f As New frmShowNorm
                f.ShowDialog(Me)
            End Using
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Shows outlay movements of the trv1 node with no prompt. ContextMenuStrip1_Opening enables
    ''' MenuItem40 only when at least one key is set, so a click on this menu item does not reach
    ''' here with all three keys at "xxx".
    ''' </summary>
    Private Sub MenuItem40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem40.Click
        If trv1.SelectedNode Is Nothing Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        Me.Refresh()

        Dim t As MTr = CType(trv1.SelectedNode, MTr)
        ' fldKodDevice='xxx' limits the check to movements not tied to a device. With no match,
        ' the form is not offered, only a message.
        If tblCommand1("SELECT fldKodMotion FROM tblMotionOutlay WHERE fldKodDevice='xxx' AND fldKodPlace='" & sqlText(t.KodPlace) & "' AND fldKodPeople='" & sqlText(t.KodPeople) & "' AND fldKodDepot='" & sqlText(t.KodDepot) & "' ") <> "" Then
             strKodDevice = "xxx"
            strKodPeople = t.KodPeople
            strKodPlace = t.KodPlace
            strKodDepot = t.KodDepot
            strKodArrivalOutlay = "xxx"
            Using f As New frmShow
                f.ShowDialog(Me)
            End Using
        Else
            MsgShow(Me, s70, 0, s2)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Links the selected device to an order. It reads the device's fldKodOrder, checks that the
    ''' order exists in tblSprOrder (or asks the s71 prompt) and opens frmShowOrder with StrKodOrder
    ''' set. The order left in StrKodOrder is then written back to tblDevice.
    ''' </summary>
    Private Sub MenuItem50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem50.Click
        Dim ch As Boolean = False
        Dim strKodOrder1 As String = "xxx"
        Dim t As String = ""
        If trv1dev.SelectedNode Is Nothing Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        ' If the device has no order, strKodOrder1 stays "xxx", and the lookup below is done with
        ' that value.
        t = tblCommand1("SELECT top 1 fldKodOrder FROM tblDevice WHERE fldKodDevice='" + sqlText(trv1dev.SelectedNode.Tag) + "' ")
        If t <> "" Then
            strKodOrder1 = t
        End If
        ' For example, a device whose fldKodOrder "O7" exists in tblSprOrder opens the form
        ' without a prompt. A device with no order looks up "xxx", and in that case the prompt
        ' decides.
        If tblCommand1("SELECT top 1 fldKodOrder FROM tblSprOrder WHERE fldKodOrder='" & sqlText(strKodOrder1) & "' ") <> "" Then
            ch = True
        Else
            If MsgShow(Me, s71, 1, s2) = True Then : ch = True
            End If
        End If
        If ch = True Then
            StrKodOrder = strKodOrder1
            ' Both shared values are read back after the dialog closes. The device is updated only
            ' if EnableSeleOrder is still True and an order other than "xxx" is chosen.
            EnableSeleOrder = True
            Using f As New frmShowOrder
                f.ShowDialog(Me)
            End Using
            If EnableSeleOrder = True Then
                If StrKodOrder <> "xxx" Then
                    ' The row to update is found by the Tag of the node selected now. The dialog
                    ' was modal, so the selection could not change while it was open.
                    tblCommand("UPDATE tblDevice SET fldKodOrder='" + sqlText(StrKodOrder) + "' WHERE fldKodDevice='" + sqlText(trv1dev.SelectedNode.Tag) + "' ")
                End If
            End If
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Enter in the name box starts seekTrv1; other keys pass through unchanged.
    ''' </summary>
    Private Sub TextBoxName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxName.KeyDown
        If e.KeyCode = Keys.Enter Then
            seekTrv1()
        End If
    End Sub

    Private Sub frmSprPeopleNew_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs before the connection is closed.
        testChanges()
        ' The State check leaves a connection that is not open alone.
        If odc.State = ConnectionState.Open Then
            odc.Close()
        End If

        ' The layouts of both lists are saved as the screen closes.
        SaveLsv(Me, lsvNetS)
        SaveLsv(Me, lsvP)
        iml.Dispose()
        iml1Dev.Dispose()
        trv1.Dispose()
        trv1dev.Dispose()
        iml1Dev.Dispose()
        TabControl1.Dispose()

    End Sub

    ''' <summary>
    ''' Enter in TextBox1 starts seekDev; other keys are ignored.
    ''' </summary>
    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyCode = Keys.Enter Then : seekDev()
        End If
    End Sub


    ''' <summary>
    ''' Both buttons open the same tblDomain directory through ShowSprX. They differ only in the
    ''' combo box and array passed: cmbDomainP with arrDP here, cmbDomainS with arrDS below.
    ''' </summary>
    Private Sub Button66_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button66.Click
        ShowSprX("tblDomain", "fldKodDomain", "fldName", Me, cmbDomainP, arrDP)
    End Sub

    Private Sub Button65_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button65.Click
        ShowSprX("tblDomain", "fldKodDomain", "fldName", Me, cmbDomainS, arrDS)
    End Sub

    ''' <summary>
    ''' Double-clicking an item in lsv1dev selects the node in trv1dev whose Tag matches the item's
    ''' Tag, found by a search of the whole tree in setCur.
    ''' </summary>
    Private Sub lsv1dev_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsv1dev.DoubleClick
        If lsv1dev.SelectedItems.Count > 0 Then

            ' Items tagged "xxx" have no device to jump to.
            If lsv1dev.SelectedItems(0).Tag <> "xxx" Then

                Me.Cursor = Cursors.WaitCursor
                ' Passing Nothing makes setCur start at the roots of trv1dev.
                setCur(lsv1dev.SelectedItems(0).Tag, Nothing)
                Me.Cursor = Cursors.Default
            End If
        End If
    End Sub


    ''' <summary>
    ''' Searches the whole tree for a node whose Tag equals kk, starting from the roots when t is
    ''' Nothing. The loop does not stop at a match, so the last match in depth-first order ends up
    ''' selected.
    ''' </summary>
    Private Sub setCur(ByVal kk As String, ByVal t As TreeNode)
        ' For example, take root R1 with child C1 tagged "5", and root R2 also tagged "5".
        ' Searching for "5" selects C1 during R1's recursion, and then R2 replaces it, so R2 ends
        ' up selected.
        Dim tch As TreeNode
        If Not t Is Nothing Then
            For Each tch In t.Nodes
                If tch.Tag = kk Then
                    trv1dev.SelectedNode = tch : trv1dev.Select()
                End If
                ' Each node is tested before its children are searched, which gives pre-order
                ' traversal.
                If tch.Nodes.Count > 0 Then
                    setCur(kk, tch)
                End If

            Next

        Else
            For Each tch In trv1dev.Nodes
                If tch.Tag = kk Then
                    trv1dev.SelectedNode = tch : trv1dev.Select()
                End If

                If tch.Nodes.Count > 0 Then
                    setCur(kk, tch)
                End If
            Next
        End If


    End Sub

    ''' <summary>
    ''' Clicking MenuItem23 itself opens the help page. MenuItem23_Click, the handler passed to
    ''' fillItem, is a separate method.
    ''' </summary>
    Private Sub MenuItem23_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem23.Click
        showHTM("\f5\comprin.htm")
    End Sub

    Private Sub Button5_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        showHTM("\f1\equipment.htm")
    End Sub
    ''' <summary>
    ''' Акты по отмеченным устройствам верхнего уровня (как MenuItem22 для М-11): коды идут в
    ''' Arr_Motion, их число в K_Motion.
    ''' </summary>
    Private Function setMotion() As Integer
        ' The count is both stored in K_Motion and returned, so a caller can test the result
        ' directly, as MenuItem21_Click does.
        Dim i As Integer = 0
        For Each t As TreeNode In trv1dev.Nodes
            If t.Checked = True Then
                Arr_Motion(i) = t.Tag
                i = i + 1
            End If
        Next
        K_Motion = i
        Return i
    End Function

    ''' <summary>
    ''' For example, two checked roots make setMotion return 2 and the dialog opens. With none
    ''' checked nothing happens, and Kod_Motion keeps its value.
    ''' </summary>
    Private Sub MenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem21.Click
        ' Приходный ордер по отмеченным устройствам.
        If setMotion() > 0 Then
            Kod_S = "1"
            Kod_Form = "2"
            Using frmArrivalOrder As New frmArrivalOrder
                frmArrivalOrder.ShowDialog(Me)
            End Using
            Kod_Motion = ""
        End If
    End Sub

    Private Sub MenuItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem19.Click
        ' Акт ввода ОС-1 по выбранному устройству.
        If trv1dev.SelectedNode Is Nothing Then Exit Sub
        ' The device code reaches the report dialog through the shared strKodDevice.
        strKodDevice = trv1dev.SelectedNode.Tag
        Using f As New repo_SeleCertificateInput1
            f.ShowDialog(Me)
        End Using
    End Sub

    Private Sub MenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem20.Click
        ' Акт списания ОС-4 по выбранному устройству.
        If trv1dev.SelectedNode Is Nothing Then Exit Sub
        strKodDevice = trv1dev.SelectedNode.Tag
        Using f As New repo_SeleDeactivating
            f.ShowDialog(Me)
        End Using
    End Sub

    ''' <summary>
    ''' The report opens only when tblDevice has a row for the selected Tag, with strKodDevice
    ''' passed as the value for the ? placeholder. With no row nothing happens and no message is
    ''' shown.
    ''' </summary>
    Private Sub MenuItem17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem17.Click
        If trv1dev.SelectedNode Is Nothing Then Exit Sub
        strKodDevice = trv1dev.SelectedNode.Tag
        If hasRow("select fldKodDevice from tblDevice where fldKodDevice=? ", strKodDevice) Then
            Using p As New repo_SeleHarDevice
                p.ShowDialog(Me)
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Like MenuItem40_Click, but for one device. The place, people, depot and arrival-outlay keys
    ''' are reset to "xxx" and only the device code is set before frmShow opens.
    ''' </summary>
    Private Sub item_showOutlay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles item_showOutlay.Click
        If trv1dev.SelectedNode Is Nothing Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        If hasRow("SELECT fldKodMotion FROM tblMotionOutlay WHERE fldKodDevice=? ", CStr(trv1dev.SelectedNode.Tag)) Then
            strKodDevice = trv1dev.SelectedNode.Tag
            strKodPlace = "xxx"
            strKodPeople = "xxx"
            strKodDepot = "xxx"
            strKodArrivalOutlay = "xxx"
            Using f As New frmShow
                f.ShowDialog(Me)
            End Using
        Else
            MsgShow(Me, s66, 0, s2)
        End If
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem7.Click
        ' Программы сотрудника или рабочего места.
        If trv1.SelectedNode Is Nothing Then Exit Sub
        Dim t As MTr = CType(trv1.SelectedNode, MTr)
        If t.KodPeople = "xxx" And t.KodPlace = "xxx" Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        Dim b As Boolean = hasRow("select fldKodProg from tblProgramms where fldKodPeople=? and fldKodPlace=? ", t.KodPeople, t.KodPlace)
        ' MsgShow is called only when the lookup found no row, and its True reply then opens the
        ' form.
        If Not b Then b = MsgShow(Me, s64, 1, s2)
        If b Then
            strKodPeople = t.KodPeople
            strKodPlace = t.KodPlace
            StrKodOrder = "xxx"
            StrKodLicense = "xxx"
            ' PEnableProg is set to False before every opening of frmShowPrograms from here.
            PEnableProg = False
            Using f As New frmShowPrograms
                f.ShowDialog(Me)
            End Using
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' For example, a depot node (people and place "xxx", depot set) gives pp False and pd True, so
    ''' MenuItem40 and MenuItem32 are enabled and MenuItem7, MenuItem30 and MenuItem31 are not. With
    ''' no selection, every item listed here is disabled.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' Пункты сотрудника/рабочего места (и склада) доступны только на таких узлах.
        Dim t As MTr = Nothing
        If trv1.SelectedNode IsNot Nothing Then t = CType(trv1.SelectedNode, MTr)
        ' Or evaluates both sides, which works here because AndAlso has already made sure t is not
        ' Nothing.
        Dim pp As Boolean = t IsNot Nothing AndAlso (t.KodPeople <> "xxx" Or t.KodPlace <> "xxx")
        Dim pd As Boolean = pp OrElse (t IsNot Nothing AndAlso t.KodDepot <> "xxx")
        MenuItem7.Enabled = pp
        MenuItem30.Enabled = pp
        MenuItem31.Enabled = pp
        MenuItem40.Enabled = pd
        MenuItem32.Enabled = pd
        MenuItem26.Enabled = t IsNot Nothing
        MenuItem27.Enabled = t IsNot Nothing
        MenuItem28.Enabled = t IsNot Nothing
    End Sub

    ' Сетевые данные (tblAddNet) сотрудника - lsvNetS, рабочего места - lsvP.

    Private Sub lsvNetS_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvNetS.SelectedIndexChanged
        ' The eight subitems are copied in column order into the text boxes, in the same order
        ' that netS and netP read them back. When the selection is cleared, the boxes keep their
        ' last values.
        If lsvNetS.SelectedItems.Count > 0 Then
            Dim it As ListViewItem = lsvNetS.SelectedItems(0)
            txtIPS.Text = it.SubItems(0).Text : txtMS.Text = it.SubItems(1).Text
            txtShS.Text = it.SubItems(2).Text : txtDNS1S.Text = it.SubItems(3).Text
            txtDNS2S.Text = it.SubItems(4).Text : txtMACS.Text = it.SubItems(5).Text
            txtParS.Text = it.SubItems(6).Text : txtDopIS.Text = it.SubItems(7).Text
        End If
    End Sub

    Private Sub lsvP_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsvP.SelectedIndexChanged
        If lsvP.SelectedItems.Count > 0 Then
            Dim it As ListViewItem = lsvP.SelectedItems(0)
            txtIpP.Text = it.SubItems(0).Text : txtMP.Text = it.SubItems(1).Text
            txtShP.Text = it.SubItems(2).Text : txtDNS1P.Text = it.SubItems(3).Text
            txtDNS2P.Text = it.SubItems(4).Text : txtMACP.Text = it.SubItems(5).Text
            txtParP.Text = it.SubItems(6).Text : txtDopIP.Text = it.SubItems(7).Text
        End If
    End Sub

    Private Sub lsvNetS_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsvNetS.ColumnClick
        ' A new comparer is assigned on each click, and assigning ListViewItemSorter makes the
        ' ListView sort by that column.
        lsvNetS.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, CType(sender, ListView))
    End Sub

    Private Sub lsvP_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsvP.ColumnClick
        lsvP.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, CType(sender, ListView))
    End Sub

    ''' <summary>
    ''' Добавление (kod = "xxx") или сохранение строки tblAddNet из восьми полей ввода v; строка
    ''' списка lsv получает те же значения в порядке его колонок.
    ''' </summary>
    Private Sub saveNet(ByVal kod As String, ByRef lsv As ListView, ByVal v() As String)
        ' Needs a selected trv1 node because a new row takes its people and place keys from it.
        If trv1.SelectedNode Is Nothing Then Exit Sub
        Dim m As MTr = trv1.SelectedNode
        Dim r As DataRow
        ' The table is emptied first, so Rows(0) below is the row just loaded for kod and not one
        ' left from an earlier call.
        ds.Tables("tblAddNet").Rows.Clear()
        If kod = "xxx" Then
            r = ds.Tables("tblAddNet").NewRow
            add_tmp(r, "fldKodAddNet")
            r("fldKodPeople") = m.KodPeople
            r("fldKodPlace") = m.KodPlace
        Else
            ' The row is read from and written to the database only when TypeOfVersion is "0".
            ' Otherwise an edit finds the just-cleared table empty and leaves at the Rows.Count
            ' check, and a new row is only added to ds.
            If TypeOfVersion = "0" Then
                daNet.SelectCommand.CommandText = "select * from tblAddNet where fldKodAddNet=? "
                daNet.SelectCommand.Parameters.Clear()
                daNet.SelectCommand.Parameters.AddWithValue("@fldKodAddNet", kod)
                daNet.Fill(ds, "tblAddNet")
                daNet.SelectCommand.Parameters.Clear()
            End If
            If ds.Tables("tblAddNet").Rows.Count = 0 Then Exit Sub
            r = ds.Tables("tblAddNet").Rows(0)
        End If
        ' v must hold at least eight values. Index i is both the field set here and column i of
        ' the list item.
        r("fldIp") = v(0) : r("fldM") = v(1) : r("fldSh") = v(2) : r("fldDns1") = v(3)
        r("fldDns2") = v(4) : r("fldMac") = v(5) : r("fldPar") = v(6) : r("fldDopI") = v(7)
        If kod = "xxx" Then add_Row(ds, r, "tblAddNet", "fldKodAddNet")
        If TypeOfVersion = "0" Then update_table(ds, daNet, "tblAddNet", "fldKodAddNet", r, True, 1)
        If kod = "xxx" Then
            ' The new list item shows the eight strings with image index 0. Its Tag takes the
            ' fldKodAddNet key of r, so later edits and deletes can find the row.
            Dim lvi As New ListViewItem(v, 0)
            lvi.Tag = r("fldKodAddNet")
            lsv.Items.Add(lvi)
            lvi.Selected = True
        Else
            ' An edit rewrites the selected list item in place. Button24 and Button34 call saveNet
            ' only when an item is selected.
            For i As Integer = 0 To 7
                lsv.SelectedItems(0).SubItems(i).Text = v(i)
            Next
        End If
    End Sub

    Private Sub deleNet(ByRef lsv As ListView)
        If lsv.SelectedItems.Count = 0 Then Exit Sub
        ' Deletion runs only when the s5 prompt returns True. The database row is removed by the
        ' item's Tag before the list item is removed.
        If MsgShow(Me, s5, 1, s2) Then
            execSql("delete from tblAddNet where fldKodAddNet=? ", CStr(lsv.SelectedItems(0).Tag))
            lsv.SelectedItems(0).Remove()
        End If
    End Sub

    Private Function netS() As String()
        ' The order of these eight fields must match the column order of lsvNetS and the indexes
        ' saveNet uses.
        Return New String() {txtIPS.Text, txtMS.Text, txtShS.Text, txtDNS1S.Text, txtDNS2S.Text, txtMACS.Text, txtParS.Text, txtDopIS.Text}
    End Function

    Private Function netP() As String()
        ' Same order as netS, for the place boxes and lsvP.
        Return New String() {txtIpP.Text, txtMP.Text, txtShP.Text, txtDNS1P.Text, txtDNS2P.Text, txtMACP.Text, txtParP.Text, txtDopIP.Text}
    End Function

    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click
        ' Button22, Button23 and Button24 add, delete and save rows of lsvNetS. Button32, Button33
        ' and Button34 do the same for lsvP.
        saveNet("xxx", lsvNetS, netS())
    End Sub

    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click
        deleNet(lsvNetS)
    End Sub

    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click
        If lsvNetS.SelectedItems.Count > 0 Then saveNet(CStr(lsvNetS.SelectedItems(0).Tag), lsvNetS, netS())
    End Sub

    Private Sub Button32_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button32.Click
        saveNet("xxx", lsvP, netP())
    End Sub

    Private Sub Button33_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button33.Click
        deleNet(lsvP)
    End Sub

    Private Sub Button34_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button34.Click
        If lsvP.SelectedItems.Count > 0 Then saveNet(CStr(lsvP.SelectedItems(0).Tag), lsvP, netP())
    End Sub

    ' Файл конфигурации (*.cfk из Cfk_dir, без расширения) и файл импорта сотрудника и рабочего
    ' места.

    Private Sub showCfk(ByVal txt As TextBox)
        ' A blank name or the EmptyString value shows message s9 and stops before n_Comp is set.
        If txt.Text.Trim = "" Or txt.Text = EmptyString Then
            MsgShow(Me, s9, 0, s2)
            Exit Sub
        End If
        ' frmShowCfk читает Cfk_dir\n_Comp.cfk, пока открыт.
        n_Comp = txt.Text.Trim
        Using f As New frmShowCfk
            f.ShowDialog(Me)
        End Using
        ' n_Comp is reset to empty once frmShowCfk has closed.
        n_Comp = ""
    End Sub

    ' Импорт файла карточки (txt - файл импорта сотрудника или рабочего места) её держателю:
    ' refr_devv ставит strKodPlace/strKodPeople выбранного узла, frmImport открывает файл, сразу
    ' импортирует (PImportStart) и закрывается (PImportHide); без файла окно открывается пустым.
    Private Sub importData(ByVal txt As TextBox)
        refr_devv()
        If txt.Text <> EmptyString Then PNameFileImport = txt.Text.Trim
        PImportStart = True : PImportHide = True
        Using f As New frmImport
            f.ShowDialog(Me)
        End Using
        ' The three import settings are reset after the dialog so they do not carry over to the
        ' next opening of frmImport.
        PNameFileImport = "" : PImportStart = False : PImportHide = False
        Me.Refresh()
        refr_devv()
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        ' Buttons 15 to 20 act on the person's boxes: Button17 and Button20 fill txtNFileS and
        ' txtNFileIS through the open_ helpers, Button16 and Button19 reset them to EmptyString,
        ' and Button15 and Button18 show or import the file.
        open_NfileCfk(txtNFileS)
    End Sub

    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click
        txtNFileS.Text = EmptyString
    End Sub

    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        showCfk(txtNFileS)
    End Sub

    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click
        open_NfileImport(txtNFileIS)
    End Sub

    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        txtNFileIS.Text = EmptyString
    End Sub

    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click
        importData(txtNFileIS)
    End Sub

    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click
        ' Buttons 26 to 31 do the same for the place's boxes txtNFileP and txtNFileIP.
        open_NfileCfk(txtNFileP)
    End Sub

    Private Sub Button28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button28.Click
        txtNFileP.Text = EmptyString
    End Sub

    Private Sub Button30_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button30.Click
        showCfk(txtNFileP)
    End Sub

    Private Sub Button31_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button31.Click
        open_NfileImport(txtNFileIP)
    End Sub

    Private Sub Button29_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button29.Click
        txtNFileIP.Text = EmptyString
    End Sub

    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click
        importData(txtNFileIP)
    End Sub

End Class
