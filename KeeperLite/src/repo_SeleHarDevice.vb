''' <summary>
''' Shows one device's data and prints it as a report built from a template. The device code is
''' captured once, and the constructor sets the language of the captions, creates the data adapters
''' and enables the components and history checkboxes only when the database has such rows. Printing
''' calls fill_ds, which loads the device row, its components, its movement history and, when
''' compileWithAddSettings is on, nested components and two service histories into the shared
''' DataSet. MenuItem1_Click then adds placeholder values for the site, room, person, place and
''' inventory number, stores everything in GlPar and opens a frmLine window.
''' </summary>
Public Class repo_SeleHarDevice
    Inherits Parent

    ''' <summary>
    ''' Field initializers run before the constructor body, so this keeps the value strKodDevice had
    ''' when the form was created. Every query on this form filters by this copy, not by later
    ''' values of strKodDevice.
    ''' </summary>
    Dim StrKodDeviceF As String = strKodDevice
    Dim odc As OleDb.OleDbConnection
    ''' <summary>
    ''' These adapters are created only when TypeOfVersion is "0". Each is built with empty command
    ''' text, and fill_ds sets the SQL just before each Fill.
    ''' </summary>
    Dim da, da1, da2, da3, da4 As OleDb.OleDbDataAdapter
    ''' <summary>
    ''' Shared between fill_ds and MenuItem1_Click. It holds the tables tblDevice, tblDevice1,
    ''' tblHistoryMove, tblHistory_17 and tblHistory_18, and it is cleared and refilled on every
    ''' print.
    ''' </summary>
    Dim ds As New DataSet
    ''' <summary>
    ''' sSort and sProc are reset to empty in fill_ds and then passed to the report as the
    ''' &amp;D_Sort and &amp;D_Proc values.
    ''' </summary>
    Dim sSort As String = "", sProc As String = ""
    Dim sS As String = ""

    Dim s1 As String = "По Вашему запросу данные не найдены."
    Dim s2 As String = "Внимание ..."

    ''' <summary>
    ''' When True, fill_ds replaces the direct components with the full nested list and loads both
    ''' service histories. The report call also passes those extra tables and a different set of
    ''' numeric arguments.
    ''' </summary>
    Dim compileWithAddSettings = True      'flag for using integrated(or addition) settings for greating Report

    Public Sub New()
        '
        ' The Me.InitializeComponent call is required for Windows Forms designer support.
        '
        Me.InitializeComponent()
        init_comp()
    End Sub

    Private Sub init_comp()

        ' With Lang "2" the captions and the not-found message switch to English. Otherwise the
        ' designer captions and the Russian strings above stay in place.
        If Lang = "2" Then
            s1 = "By your query data are not found."
            s2 = s_err2
            Me.Text = "Data on the device"
            MenuItem5.Text = "Help"
            MenuItem3.Text = "Edit template"
            MenuItem1.Text = "Print report"
            GroupBox1.Text = " Processing "
            cKompl.Text = "To show components"
            cHistory.Text = "History of movings"

        End If
        If TypeOfVersion = "0" Then
            odc = New OleDb.OleDbConnection(S_Con)
            da = New OleDb.OleDbDataAdapter("", odc)
            da1 = New OleDb.OleDbDataAdapter("", odc)
            da2 = New OleDb.OleDbDataAdapter("", odc)
            da3 = New OleDb.OleDbDataAdapter("", odc)
            da4 = New OleDb.OleDbDataAdapter("", odc)
        End If
        ' The two click handlers have no Handles clause. They are passed here together with their
        ' menu items and the "DeviceHar" key.
        fillItem(MenuItem1, AddressOf MenuItem1_Click, MenuItem3, AddressOf MenuItem3_Click, "DeviceHar")
        
        ' A non-empty result is taken to mean that other devices name this one as their parent.
        ' When the result is empty, the box is cleared and disabled, so the user cannot ask for an
        ' empty components section.
        If tblCommand1("SELECT fldKodDevice1, count(fldKodDevice) as K FROM tblDevice WHERE fldKodDevice1='" & SqlText(StrKodDeviceF) & "' GROUP BY fldKodDevice1 ") <> "" Then
            cKompl.Checked = True
        Else
            cKompl.Checked = False
            cKompl.Enabled = False
        End If
        ' The same check for movement history: without rows in tblHistoryMove for this device, the
        ' history option is cleared and locked.
        If tblCommand1("SELECT fldKodDevice FROM tblHistoryMove WHERE fldKodDevice='" & SqlText(StrKodDeviceF) & "' ") <> "" Then
            cHistory.Checked = True
        Else
            cHistory.Checked = False
            cHistory.Enabled = False
        End If

    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim StrKodDeviceS As String = "xxx"
        fill_ds()
        ' kr is the upper bound, so MasXL has rows 0 to 6. Column 0 holds the placeholder name and
        ' column 2 its value; column 1 is never filled here.
        Dim kr As Integer = 6
        Dim MasXL(kr, 2) As String
        MasXL(0, 0) = "&D_Sort"
        MasXL(0, 2) = sSort
        MasXL(1, 0) = "&D_Proc"
        MasXL(1, 2) = sProc

        MasXL(2, 0) = "&D_NameSite"
        MasXL(2, 2) = ""
        MasXL(3, 0) = "&D_Room"
        MasXL(3, 2) = ""
        MasXL(4, 0) = "&D_NamePeople"
        MasXL(4, 2) = ""
        MasXL(5, 0) = "&D_NamePlace"
        MasXL(5, 2) = ""
        MasXL(6, 0) = "&D_InvNom"
        MasXL(6, 2) = ""

        If ds.Tables("tblDevice").Rows.Count > 0 Then
            Dim r1 As DataRow
            Dim frmNew As New frmLine
            If compileWithAddSettings = True Then
                r1 = ds.Tables("tblDevice").Rows(0)
                MasXL(6, 2) = CStr(r1.Item("fldInvNom"))
                ' If both a person and a place are set, the place block runs second and overwrites
                ' the room and site code. For example, a person in room 12 and a place in room 7
                ' give &D_Room = 7. The person's name is still kept in &D_NamePeople.
                If (r1.Item("fldKodPeople") <> "xxx" Or r1.Item("fldKodPlace") <> "xxx") Then
                    If r1.Item("fldKodPeople") <> "xxx" Then
                        MasXL(4, 2) = tblCommand1("SELECT fldFio FROM tblSprPeople WHERE fldKodPeople='" + SqlText(r1.Item("fldKodPeople")) + "' ")
                        MasXL(3, 2) = tblCommand1("SELECT fldRoom FROM tblSprPeople WHERE fldKodPeople='" + SqlText(r1.Item("fldKodPeople")) + "' ")
                        StrKodDeviceS = tblCommand1("SELECT fldKodSite FROM tblSprPeople WHERE fldKodPeople='" + SqlText(r1.Item("fldKodPeople")) + "' ")
                    End If
                    If r1.Item("fldKodPlace") <> "xxx" Then
                        MasXL(5, 2) = tblCommand1("SELECT fldName FROM tblSprPlace WHERE fldKodPlace='" + SqlText(r1.Item("fldKodPlace")) + "' ")
                        MasXL(3, 2) = tblCommand1("SELECT fldRoom FROM tblSprPlace WHERE fldKodPlace='" + SqlText(r1.Item("fldKodPlace")) + "' ")
                        StrKodDeviceS = tblCommand1("SELECT fldKodSite FROM tblSprPlace WHERE fldKodPlace='" + SqlText(r1.Item("fldKodPlace")) + "' ")
                    End If
                    ' The site name comes from whichever site code was read last in the two blocks
                    ' above, and one of them always ran to reach this line.
                    MasXL(2, 2) = tblCommand1("SELECT fldNameSite FROM tblSite WHERE fldKodSite='" & SqlText(StrKodDeviceS) & "' ")
                End If
                ' The Tag of the clicked menu item supplies the template path. It is the same Tag
                ' that MenuItem3_Click passes on as the template file.
                GlPar = New At_ExcelPar(CStr(CType(sender, ToolStripMenuItem).Tag), "Device", ds, "tblDevice", 60, 20, False, 40, 20, MasXL, kr, False, Me, "tblDevice1", "tblHistoryMove", "tblHistory_17", "tblHistory_18", 0, "", "", "", "", "", "", "", "")
            Else
                ' Without the extra settings, the two service history tables are left out and
                ' other numeric arguments are used.
                GlPar = New At_ExcelPar(CStr(CType(sender, ToolStripMenuItem).Tag), "Device", ds, "tblDevice", 40, 20, False, 20, 20, MasXL, kr, False, Me, "tblDevice1", "tblHistoryMove", "", "", 0, "", "", "", "", "", "", "", "")
            End If

            frmNew.Text = frmNew.Text + " - " + Me.Text
            ' The report window is owned by PPMain when it exists, and by this form otherwise.
            If PPMain IsNot Nothing Then
                frmNew.Show(PPMain)
            Else
                frmNew.Show(Me)
            End If
        Else
            ' Shown when fill_ds found no device row, including when a lookup join in its first
            ' query had no match.
            MsgShow(Me, s1, MsgBoxStyle.OkOnly, s2)
        End If
    End Sub

    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim FileTemplate As String = CStr(CType(sender, ToolStripMenuItem).Tag)
        modifyXLT(FileTemplate, "Device", True)
    End Sub


    Private Sub fill_ds()
        Me.Refresh()
        ' Clear empties the rows of every table but keeps the tables and their columns. Each Fill
        ' below therefore adds rows to a table that may already exist.
        ds.Clear()
        sSort = "" : sProc = ""

        If TypeOfVersion = "0" Then

            ' These are implicit inner joins across seven lookup tables. If any code on the device
            ' has no matching lookup row, tblDevice stays empty and printing shows the not-found
            ' message.
            da.SelectCommand.CommandText = "SELECT tblSprCorp.fldName as fldNameCorp, tblSprType.fldNameType, tblSprModel.fldNameModel, tblSprModel.fldNote as fldModelNote, tblSprSupplier.fldName as fldNameSupplier, tblSprPlacing.fldName as fldNamePlacing, tblSprLiquidate.fldName as fldNameLiquidate, tblSprState.fldName as fldNameState, tblDevice.* " _
            + "FROM tblDevice, tblSprType, tblSprModel, tblSprState, tblSprPlacing, tblSprLiquidate, tblSprSupplier, tblSprCorp " _
            + "WHERE tblDevice.fldKodType=tblSprType.fldKodType AND tblDevice.fldKodModel=tblSprModel.fldKodModel AND tblDevice.fldKodState=tblSprState.fldKodState AND tblDevice.fldKodPlacing=tblSprPlacing.fldKodPlacing AND tblDevice.fldKodLiquidate=tblSprLiquidate.fldKodLiquidate AND tblDevice.fldKodSupplier=tblSprSupplier.fldKodSupplier AND tblSprModel.fldKodCorp=tblSprCorp.fldKodCorp AND tblDevice.fldKodDevice='" + SqlText(StrKodDeviceF) + "' "


            da.Fill(ds, "tblDevice")

            ' Direct components are the devices whose parent link fldKodDevice1 equals this device
            ' code, sorted by type and then model.
            da1.SelectCommand.CommandText = "SELECT tblSprType.fldNameType as fldNameType1, tblSprModel.fldNameModel as fldNameModel1, tblDevice.fldSerNom as fldSerNom1, tblDevice.fldInvNom as fldInvNom1, tblDevice.fldDatePlacing as fldDatePlacing1, tblDevice.fldKodDevice as fldKodDeviceX FROM tblDevice, tblSprType, tblSprModel WHERE tblDevice.fldKodType=tblSprType.fldKodType AND tblDevice.fldKodModel=tblSprModel.fldKodModel AND tblDevice.fldKodDevice1='" + SqlText(StrKodDeviceF) + "' "
            da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & _
              " ORDER BY tblSprType.fldNameType, tblSprModel.fldNameModel"
            da1.Fill(ds, "tblDevice1")

            ' The movement history is a union of three branches: moves to a place, moves to a
            ' person and moves to a depot. Matching aliases line the columns up, and empty
            ' literals fill the fields a branch lacks. The final ORDER BY sorts the whole union,
            ' newest first.
            da2.SelectCommand.CommandText = "SELECT tblSprFirm.fldName as fldNameFirmH, tblSprShop.fldName as fldNameShopH, " _
            & "tblSite.fldNameSite as fldNameSiteH, tblSprPlace.fldRoom as fldRoomH, tblSprPlace.fldName as fldNameH, tblSprPlace.fldName as fldNamePlaceH, '' as fldNamePeopleH, tblSprPlace.fldHar as fldHarH, tblSprPlace.fldAdr as fldAdrH, tblSprPlace.fldNetName as fldNetNameH, " _
            & "tblHistoryMove.fldDatePlacing as fldDatePlacingH, tblHistoryMove.fldFioPlacing as fldFioPlacingH, tblHistoryMove.fldNote as fldNoteH " _
            & "FROM tblSprPlace, tblHistoryMove, tblSprFirm, tblSprShop, tblSite WHERE tblHistoryMove.fldKodPlace=tblSprPlace.fldKodPlace AND tblSprPlace.fldKodSite=tblSite.fldKodSite AND tblSprShop.fldKodShop=tblSite.fldKodShop AND tblSprFirm.fldKodFirm=tblSprShop.fldKodFirm AND tblHistoryMove.fldKodDevice='" + SqlText(StrKodDeviceF) + "' "
            da2.SelectCommand.CommandText = da2.SelectCommand.CommandText _
            & " UNION ALL SELECT " _
              & "tblSprFirm.fldName as fldNameFirmH, tblSprShop.fldName as fldNameShopH, " _
              & "tblSite.fldNameSite as fldNameSiteH, tblSprPeople.fldRoom as fldRoomH, tblSprPeople.fldFio as fldNameH, '' as fldNamePlaceH, tblSprPeople.fldFio as fldNamePeopleH, tblSprPeople.fldDol as fldHarH, tblSprPeople.fldAdr as fldAdrH, tblSprPeople.fldPhone as fldNetNameH, " _
              & "tblHistoryMove.fldDatePlacing as fldDatePlacingH, tblHistoryMove.fldFioPlacing as fldFioPlacingH, tblHistoryMove.fldNote as fldNoteH " _
              & "FROM tblSprPeople, tblHistoryMove, tblSprFirm, tblSprShop, tblSite WHERE tblHistoryMove.fldKodPeople=tblSprPeople.fldKodPeople AND tblSprPeople.fldKodSite=tblSite.fldKodSite AND tblSprShop.fldKodShop=tblSite.fldKodShop AND tblSprFirm.fldKodFirm=tblSprShop.fldKodFirm AND tblHistoryMove.fldKodDevice='" & SqlText(StrKodDeviceF) & "' "
            da2.SelectCommand.CommandText = da2.SelectCommand.CommandText _
              + " UNION ALL SELECT " _
              & "'' as fldNameFirmH, '' as fldNameShopH, '' as fldNameSiteH, '' as fldRoomH, tblSprDepot.fldName as fldNameH, '' as fldNamePlaceH, '' as fldNamePeopleH, '' as fldHarH, tblSprDepot.fldAdr as fldAdrH, '' as fldNetNameH, " _
              & "tblHistoryMove.fldDatePlacing as fldDatePlacingH, tblHistoryMove.fldFioPlacing as fldFioPlacingH, tblHistoryMove.fldNote as fldNoteH " _
              & "FROM tblSprDepot, tblHistoryMove WHERE tblHistoryMove.fldKodDepot=tblSprDepot.fldKodDepot AND tblHistoryMove.fldKodDevice='" & SqlText(StrKodDeviceF) & "' "
            da2.SelectCommand.CommandText = da2.SelectCommand.CommandText & _
             " ORDER BY fldDatePlacingH desc "
            da2.Fill(ds, "tblHistoryMove")


            If ds.Tables("tblDevice").Rows.Count > 0 Then
                If compileWithAddSettings = True Then
                    Dim r As DataRow = ds.Tables("tblDevice").Rows(0)
                    ' The direct components loaded above are thrown away. add_compl then refills
                    ' tblDevice1 with the full nested list.
                    ds.Tables("tblDevice1").Rows.Clear()
                    Me.add_compl(CStr(r.Item("fldKodDevice")))
                    Dim command As String
                    command = "SELECT tblHistoryService.fldD1 as fldD1_17, tblSprSupplier.fldName as fldName_17, tblSprService.fldNameService as fldNameService_17 " + _
                              "FROM tblHistoryService, tblSprSupplier, tblSprService " + _
                              "WHERE tblHistoryService.fldKodService=tblSprService.fldKodService AND tblHistoryService.fldKodSupplier=tblSprSupplier.fldKodSupplier " +
                              "AND tblHistoryService.fldKodDevice='" + SqlText(r.Item("fldKodDevice")) + "' "
                    da3.SelectCommand.CommandText = command
                    ' tblHistory_17 keeps only services whose names contain one of the two
                    ' fragments here. Rows are sorted by service name, then newest date first.
                    da3.SelectCommand.CommandText = da3.SelectCommand.CommandText + " AND (tblSprService.fldNameService LIKE '%Замена расходных материалов%' OR tblSprService.fldNameService LIKE '%Техническое обслуживание%')"
                    da3.SelectCommand.CommandText = da3.SelectCommand.CommandText & _
                       " ORDER BY tblSprService.fldNameService, tblHistoryService.fldD1 desc"

                    da3.Fill(ds, "tblHistory_17")

                    command = "SELECT tblHistoryService.fldD1 as fldD1_18, tblSprSupplier.fldName as fldName_18, tblSprService.fldNameService as fldNameService_18 " + _
                              "FROM tblHistoryService, tblSprSupplier, tblSprService " + _
                              "WHERE tblHistoryService.fldKodService=tblSprService.fldKodService AND tblHistoryService.fldKodSupplier=tblSprSupplier.fldKodSupplier " +
                              "AND tblHistoryService.fldKodDevice='" + SqlText(r.Item("fldKodDevice")) + "' "

                    da4.SelectCommand.CommandText = command
                    ' tblHistory_18 takes services matching the other two fragments, with the same
                    ' sort order.
                    da4.SelectCommand.CommandText = da4.SelectCommand.CommandText + " AND (tblSprService.fldNameService LIKE '%Ремонт%' OR tblSprService.fldNameService LIKE '%Модернизация%')"
                    da4.SelectCommand.CommandText = da4.SelectCommand.CommandText & _
                          " ORDER BY tblSprService.fldNameService, tblHistoryService.fldD1 desc"

                    da4.Fill(ds, "tblHistory_18")
                End If
            End If
        End If
        ' An unchecked option empties its table after loading. The table itself remains, so the
        ' report gets an empty section for it.
        If cKompl.Checked = False Then
            ds.Tables("tblDevice1").Rows.Clear()
        End If
        If cHistory.Checked = False Then
            ds.Tables("tblHistoryMove").Rows.Clear()
        End If
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        showHTM("f5\devdata.htm")
    End Sub

    ''' <summary>
    ''' Walks the component tree depth first, and each component row is followed at once by its own
    ''' components. For example, if A has B and C, and B has D, then the rows for A come out as B,
    ''' D, C.
    ''' </summary>
    Private Sub add_compl(ByVal kod1 As String)
        Dim dsV As New DataSet, r As DataRow, r1 As DataRow
        da1.SelectCommand.CommandText = "SELECT tblSprType.fldNameType as fldNameType1, tblSprModel.fldNameModel as fldNameModel1, tblDevice.fldSerNom as fldSerNom1, tblDevice.fldInvNom as fldInvNom1, tblDevice.fldDatePlacing as fldDatePlacing1, tblDevice.fldKodDevice as fldKodDeviceX FROM tblDevice, tblSprType, tblSprModel WHERE tblDevice.fldKodType=tblSprType.fldKodType AND tblDevice.fldKodModel=tblSprModel.fldKodModel AND tblDevice.fldKodDevice1='" + SqlText(kod1) + "' "
        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & _
          " ORDER BY tblSprType.fldNameType, tblSprModel.fldNameModel"
        ' Each call fills its own DataSet, so the recursion does not disturb the parent's loop.
        ' The shared da1 text can be overwritten by deeper calls because this Fill has already
        ' finished.
        da1.Fill(dsV, "tblDevice2")
        For Each r In dsV.Tables("tblDevice2").Rows
            r1 = ds.Tables("tblDevice1").NewRow
            ' Copying ItemArray depends on tblDevice2 having the same column layout as tblDevice1.
            ' Both come from the same SELECT list.
            r1.ItemArray = r.ItemArray
            ds.Tables("tblDevice1").Rows.Add(r1)
            add_compl(CStr(r.Item("fldKodDeviceX")))
        Next
        dsV = Nothing
    End Sub

    ''' <summary>
    ''' Doubles each single quote so that a value can sit inside a quoted SQL literal; for example,
    ''' a'b becomes a''b. The value is first converted with Convert.ToString.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Replace(Convert.ToString(value), "'", "''")
    End Function


End Class
