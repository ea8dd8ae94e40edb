' Provides the program's settings window. The constructor localizes the captions when Lang is "2",
' fills the controls from the shared global settings and, when TypeOfVersion is "0", loads the
' depot list from tblSprDepot through OleDb. After that, each control's event handler writes the
' new value both to its global variable and to the registry via SaveSetting under MyName and
' MySection, so a change takes effect at once and no confirm button is needed. Folder choices go
' through FolderBrowserDialog helpers that commit only on OK. Colour labels open a ColorDialog.
' Number-length boxes are clamped on Leave and again when the form closes.
Imports System.Data.OleDb

Public Class frmSetup
    Inherits Parent

    ''' <summary>
    ''' InitializeComponent must run before init_comp, because init_comp writes captions, tooltips
    ''' and values into the designer-created controls.
    ''' </summary>
    Sub New()
        MyBase.New()
        InitializeComponent()

        init_comp()
    End Sub
    ''' <summary>
    ''' These message and caption texts default to Russian; init_comp replaces them with English
    ''' ones when Lang is "2".
    ''' </summary>
    Private s6 As String = "Внимание ..."
    Private s7 As String = "Укажите путь к папке с файлами конфигураций."
    Private s11 As String = "Необходимо перезапустить программу."
    Private s13 As String = "Укажите путь к папке с файлами рисунков."
    Private s14 As String = "Укажите путь к папке файла журнала."
    Private s15 As String = "Укажите путь к папке с файлами пользовательских шаблонов."
    ''' <summary>
    ''' These are the two language names shown in cmbLang, so they follow the same Russian/English
    ''' switch as the messages.
    ''' </summary>
    Private sl1 As String = "Английский"
    Private sl2 As String = "Русский"

    'ADO 
    Private c As OleDbConnection
    ''' <summary>
    ''' The adapter and dataset are filled only in init_comp. They keep the depot rows whose names
    ''' populate cmbDepot.
    ''' </summary>
    Private da As OleDbDataAdapter
    Private ds As New DataSet

    ''' <summary>
    ''' This flag stays False while init_comp sets cmbLang.SelectedIndex, so the language handler
    ''' does not save or show the restart message for that programmatic change. It turns True only
    ''' once the combo is populated.
    ''' </summary>
    Private EnMes As Boolean = False
    ''' <summary>
    ''' Depot codes are stored here in the same order as their names were added to cmbDepot, so
    ''' combo index i maps to code arrDepot(i). The array has 200001 slots, indexes 0 to 200000.
    ''' </summary>
    Private arrDepot(200000) As String

    ''' <summary>
    ''' Runs once, from the constructor only. It localizes the form, then copies each global setting
    ''' into its control. Assigning Checked or SelectedIndex here can raise the controls' change
    ''' handlers, which write the same values straight back to the registry.
    ''' </summary>
    Private Sub init_comp()

        ' Lang "2" selects English; any other value keeps the Russian texts from the designer and
        ' the field initializers.
        If Lang = "2" Then
            s6 = s_err2
            s7 = "Choose a folder with files of configurations."
            s11 = "Restart the program."
            s13 = "Choose a folder with files of pictures."
            s14 = "Choose a folder of a file of journal."
            s15 = "Choose a folder with files of user templates. "
            sl1 = "English"
            sl2 = "Russian"
            Me.Text = "Settings of program"
            ToolTip1.ToolTipTitle = "Purpose of the button"
            ToolTip1.SetToolTip(Button1, "To choose a file of a working database")
            ToolTip1.SetToolTip(Button2, "To choose a folder with files of configurations")
            ToolTip1.SetToolTip(Button5, "To choose a folder with files of pictures of materials")
            ToolTip1.SetToolTip(Button4, "To choose a folder with files of pictures of devices")
            ToolTip1.SetToolTip(Button3, "To choose a folder with files of pictures")
            ToolTip1.SetToolTip(Button7, "To choose a folder for journal")
            ToolTip1.SetToolTip(Button8, "To choose a folder for user templates")
            Label1.Text = "Database"
            Label2.Text = "Folder files of configurations"
            CheckP_Win.Text = "Save size and location of forms"
            CheckBox33.Text = "Comparison of serial numbers at import"
            Label8.Text = "Language of the interface"
            Label11.Text = "The devices deleted at import to move on a warehouse"
            Label10.Text = "Folder of pictures of account materials"
            Label9.Text = "Folder of pictures of models of devices"
            Label3.Text = "Folder for pictures"
            Label20.Text = "Folder of journal"
            Label21.Text = "Folder of user templates"
            TabPage2.Text = "Main"
            TabPage1.Text = "Messages"
            GroupBox2.Text = " Devices "
            GroupBox3.Text = " Account materials "
            CGarDevice.Text = "To warn of the ending of a warranty"
            Label4.Text = "For days before the ending"
            Label5.Text = "Days after the ending"
            CNormDev.Text = "To warn at dishoarding"
            Label19.Text = "Color at quantity below norm"
            Label18.Text = "Color at quantity below critical"
            CDateLife.Text = "To warn of the ending of working life"
            Label6.Text = "For days before the ending"
            Label7.Text = "Days after the ending"
            CNormOut.Text = "To warn at dishoarding"
            Label12.Text = "Color at quantity below norm"
            Label13.Text = "Color at quantity below critical"

            CheckInvNom.Text = "Autoassignment of inventory numbers"
            GroupBox1.Text = " Inventory numbers of devices "
            CheckNumber.Text = "Number length"

            GroupBox4.Text = " Inventory numbers of programs "
            checkInvProg.Text = "Autoassignment of inventory numbers"
            checkNumberProg.Text = "Number length"

            GroupBox5.Text = " Numbers of requests "
            checkInvOrder.Text = "Autoassignment of numbers"
            checkNumberOrder.Text = "Number length"

            GroupBox6.Text = " Numbers of licenses "
            checkInvLicense.Text = "Autoassignment of numbers"
            checkNumberLicense.Text = "Number length"

            Button6.Text = "Helpmate"
        End If


        txtDev1.Text = PGarDevice1
        txtDev2.Text = PGarDevice2
        txtOut1.Text = PDateLife1
        txtOut2.Text = PDateLife2
        txtPct.Text = User_Pictures


        ' Setting these check boxes fires their CheckedChanged handlers whenever the value differs
        ' from the designer state, and those handlers re-save the setting.
        CNormDev.Checked = EnableNormDev
        CNormOut.Checked = EnableNormOut
        CGarDevice.Checked = EnableGarDevice
        CDateLife.Checked = EnableDateLife

        ' set_check receives the registry key name, the PEnableSn global and the check box it
        ' should drive.
        set_check(name167, PEnableSn, CheckBox33)

        ' The item order fixes the mapping used everywhere else: index 0 is Russian and index 1 is
        ' English. For example, Lang "2" gives SelectedIndex 1, which is English.
        cmbLang.Items.Add(sl2)
        cmbLang.Items.Add(sl1)
        cmbLang.SelectedIndex = CInt(Lang) - 1
        ' Only from here on do user changes in cmbLang count as real language changes.
        EnMes = True
        '
        t_DataBase.Text = Cur_Dir
        t_conf.Text = Cfk_dir
        t_log.Text = Log_Dir
        t_UserXLT.Text = UserXLT_Dir
        ' An empty string means the key has never been written. That case takes the Else branch,
        ' which defaults to True and saves the value, so the key exists on the next start.
        Dim sh As String = GetSetting(MyName, MySection, name117, "")
        If sh <> "" Then
            Try
                ' This is an implicit conversion from the stored text. If the text cannot be
                ' converted, the Catch falls back to True.
                P_Win = sh
            Catch e As Exception
                P_Win = True
            End Try
        Else
            P_Win = True
            SaveSetting(MyName, MySection, name117, P_Win.ToString)
        End If

        CheckP_Win.Checked = P_Win
        CheckInvNom.Checked = P_InvNom
        checkInvProg.Checked = P_InvNomProg
        checkInvOrder.Checked = P_InvNomOrder
        checkInvLicense.Checked = P_InvNomLicense
        ' This reads the check box's designer state before P_InvNumber is applied. If the
        ' assignment below changes Checked, CheckNumber_CheckedChanged runs and updates
        ' tNumber.Enabled.
        tNumber.Enabled = CheckNumber.Checked
        CheckNumber.Checked = P_InvNumber
        tNumber.Text = P_TNumber
        checkNumberProg.Checked = P_InvNumberProg
        tNumberProg.Enabled = checkNumberProg.Checked
        tNumberProg.Text = P_TNumberProg
        checkNumberOrder.Checked = P_InvNumberOrder
        tNumberOrder.Enabled = checkNumberOrder.Checked
        tNumberOrder.Text = P_TNumberOrder
        checkNumberLicense.Checked = P_InvNumberLicense
        tNumberLicense.Enabled = checkNumberLicense.Checked
        tNumberLicense.Text = P_TNumberLicense


        tImgDev.Text = ImageDevices
        tImgOut.Text = ImageOutlay
        ' The depot table is queried and loaded into ds only when TypeOfVersion is "0".
        If TypeOfVersion = "0" Then
            c = New OleDbConnection(S_Con)
            da = New OleDb.OleDbDataAdapter("select * from tblSprDepot order by fldName", c)
            da.Fill(ds, "tblSprDepot")
        End If
        Dim ss As String = GetSetting(MyName, MySection, name86, "")

        ' A stored depot code is trimmed before use. Without one, the code comes from tblCommand1,
        ' run on the depot-code query ordered by name, which is the same ordering as the adapter
        ' query.
        If ss <> "" Then
            PDepotDeviceDelete = ss.Trim
        Else
            PDepotDeviceDelete = tblCommand1("select fldKodDepot from tblSprDepot order by fldName")
        End If
        ' NumD counts rows as they are added, so the combo item and its arrDepot slot always share
        ' the same index.
        Dim NumD As Integer = 0, dtr As DataRow
        If ds.Tables("tblSprDepot").Rows.Count > 0 Then
            For Each dtr In ds.Tables("tblSprDepot").Rows

                cmbDepot.Items.Add(dtr("fldName"))
                arrDepot(NumD) = dtr("fldKodDepot")
                NumD += 1
            Next
            ' set_index receives the aligned code array, the current depot code and the combo, so
            ' it can select the entry for PDepotDeviceDelete.
            set_index(arrDepot, PDepotDeviceDelete, cmbDepot)
        End If

        Label17.BackColor = PDeviceNormColor
        Label16.BackColor = PDeviceCrVColor
        Label14.BackColor = POutlayNormColor
        Label15.BackColor = POutlayCrVColor
        ' The two radio buttons are mutually exclusive: ToExcel True checks rExcel, and anything
        ' else checks rOpenOffice.
        If ToExcel = True Then
            rExcel.Checked = ToExcel
        Else
            rOpenOffice.Checked = True
        End If


    End Sub

    ''' <summary>
    ''' open_file updates Cur_Dir, and the text box is then refreshed from that global.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        open_file()
        t_DataBase.Text = Cur_Dir
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        open_cfk()
        t_conf.Text = Cfk_dir
    End Sub
    ''' <summary>
    ''' Changes the configuration folder. Cfk_dir and its registry value change only when the user
    ''' confirms with OK; Cancel leaves both untouched.
    ''' </summary>
    Sub open_cfk()

        Dim browser As New FolderBrowserDialog
        browser.Description = s7
        browser.ShowNewFolderButton = False
        Dim result As DialogResult
        ' The dialog opens at the current folder, so confirming without browsing keeps the same
        ' path.
        browser.SelectedPath = Cfk_dir
        result = browser.ShowDialog()
        If result = DialogResult.OK Then
            Cfk_dir = browser.SelectedPath
            SaveSetting(MyName, MySection, name3, Cfk_dir)
        End If
        ' The dialog is disposed on both OK and Cancel paths, because the call sits after the If.
        browser.Dispose()

    End Sub

    Private Sub CheckP_Win_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckP_Win.CheckedChanged
        P_Win = CheckP_Win.Checked
        SaveSetting(MyName, MySection, name117, CheckP_Win.Checked.ToString)
    End Sub

    ''' <summary>
    ''' Writes the new language code as index + 1, so Russian becomes "1" and English becomes "2".
    ''' Captions are set only in init_comp, which runs in the constructor, so the restart message
    ''' tells the user the new language appears after a restart.
    ''' </summary>
    Private Sub cmbLang_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLang.SelectedIndexChanged

        If EnMes Then
            ' The comparison prevents re-saving and re-prompting when the selection is set to the
            ' language already in use.
            If Lang <> (cmbLang.SelectedIndex + 1).ToString.Trim Then
                Lang = (cmbLang.SelectedIndex + 1).ToString.Trim
                SaveSetting(MyName, MySection, name300, Lang)
                MsgShow(Me, s11, 0, s6)
            End If
        End If
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        open_pictures1(ImageOutlay, name68)
        tImgOut.Text = ImageOutlay
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        open_pictures1(ImageDevices, name67)
        tImgDev.Text = ImageDevices
    End Sub
    ''' <summary>
    ''' Shared folder picker for the three picture folders. sp is passed ByRef, so the caller's
    ''' global (ImageOutlay, ImageDevices or User_Pictures) is updated in place on OK. ns is the
    ''' registry key name under which that path is saved.
    ''' </summary>
    Private Sub open_pictures1(ByRef sp As String, ByVal ns As String)

        Dim browser As New FolderBrowserDialog
        browser.Description = s13
        browser.ShowNewFolderButton = False
        Dim result As DialogResult
        browser.SelectedPath = sp
        result = browser.ShowDialog()
        If result = DialogResult.OK Then
            sp = browser.SelectedPath
            SaveSetting(MyName, MySection, ns, sp)
        End If
        browser.Dispose()

    End Sub

    ''' <summary>
    ''' Translates the combo position into the depot code through the parallel arrDepot array, and
    ''' saves the code rather than the displayed name.
    ''' </summary>
    Private Sub cmbDepot_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDepot.SelectedValueChanged
        PDepotDeviceDelete = arrDepot(cmbDepot.SelectedIndex)
        SaveSetting(MyName, MySection, name86, PDepotDeviceDelete)
    End Sub

    Private Sub CheckBox33_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox33.CheckedChanged
        PEnableSn = CheckBox33.Checked
        SaveSetting(MyName, MySection, name167, CheckBox33.Checked.ToString)
    End Sub

    ''' <summary>
    ''' Each colour label shows its colour as its BackColor. After OK, SaveColor receives the key
    ''' name, the matching global colour and the new colour. Cancel changes nothing.
    ''' </summary>
    Private Sub Label14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label14.Click
        Dim col As New ColorDialog
        col.Color = Label14.BackColor
        If col.ShowDialog = Windows.Forms.DialogResult.OK Then
            Label14.BackColor = col.Color
            SaveColor(name303, POutlayNormColor, Label14.BackColor)
        End If
    End Sub

    Private Sub Label15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label15.Click
        Dim col As New ColorDialog
        col.Color = Label15.BackColor
        If col.ShowDialog = Windows.Forms.DialogResult.OK Then
            Label15.BackColor = col.Color
            SaveColor(name304, POutlayCrVColor, Label15.BackColor)
        End If
    End Sub

    Private Sub Label17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label17.Click
        Dim col As New ColorDialog
        col.Color = Label17.BackColor
        If col.ShowDialog = Windows.Forms.DialogResult.OK Then
            Label17.BackColor = col.Color
            SaveColor(name301, PDeviceNormColor, Label17.BackColor)
        End If
    End Sub

    Private Sub Label16_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Label16.Click
        Dim col As New ColorDialog
        col.Color = Label16.BackColor
        If col.ShowDialog = Windows.Forms.DialogResult.OK Then
            Label16.BackColor = col.Color
            SaveColor(name302, PDeviceCrVColor, Label16.BackColor)
        End If
    End Sub

    ''' <summary>
    ''' Each of these four warning switches mirrors its check box into a global and saves it as the
    ''' text "True" or "False".
    ''' </summary>
    Private Sub CNormDev_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CNormDev.CheckedChanged
        EnableNormDev = CNormDev.Checked
        SaveSetting(MyName, MySection, name305, CNormDev.Checked.ToString)
    End Sub

    Private Sub CNormOut_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CNormOut.CheckedChanged
        EnableNormOut = CNormOut.Checked
        SaveSetting(MyName, MySection, name306, CNormOut.Checked.ToString)
    End Sub

    Private Sub CGarDevice_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CGarDevice.CheckedChanged
        EnableGarDevice = CGarDevice.Checked
        SaveSetting(MyName, MySection, name307, CGarDevice.Checked.ToString)
    End Sub

    Private Sub CDateLife_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CDateLife.CheckedChanged
        EnableDateLife = CDateLife.Checked
        SaveSetting(MyName, MySection, name308, CDateLife.Checked.ToString)
    End Sub

    ''' <summary>
    ''' test_int runs on the box first, and then its text is copied to the global and the registry.
    ''' The same pattern is used for the other three day-count boxes.
    ''' </summary>
    Private Sub txtDev1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDev1.Leave
        test_int(txtDev1)
        PGarDevice1 = txtDev1.Text
        SaveSetting(MyName, MySection, name309, PGarDevice1.ToString)
    End Sub

    Private Sub txtDev2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDev2.Leave
        test_int(txtDev2)
        PGarDevice2 = txtDev2.Text
        SaveSetting(MyName, MySection, name310, PGarDevice2.ToString)
    End Sub

    Private Sub txtOut1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOut1.Leave
        test_int(txtOut1)
        PDateLife1 = txtOut1.Text
        SaveSetting(MyName, MySection, name311, PDateLife1.ToString)
    End Sub

    Private Sub txtOut2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOut2.Leave
        test_int(txtOut2)
        PDateLife2 = txtOut2.Text
        SaveSetting(MyName, MySection, name312, PDateLife2.ToString)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        open_pictures1(User_Pictures, name36)
        txtPct.Text = User_Pictures
    End Sub

    ''' <summary>
    ''' Opens the settings help page through showHTM with a relative path.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        showHTM("\f6\set.htm")
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        open_log()
        t_log.Text = Log_Dir
    End Sub
    Sub open_log()

        Dim browser As New FolderBrowserDialog
        browser.Description = s14
        browser.ShowNewFolderButton = False
        Dim result As DialogResult
        browser.SelectedPath = Log_Dir
        result = browser.ShowDialog()
        If result = DialogResult.OK Then
            Log_Dir = browser.SelectedPath
            SaveSetting(MyName, MySection, name9, Log_Dir)
        End If
        browser.Dispose()

    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        open_UserXLT()
        t_UserXLT.Text = UserXLT_Dir

    End Sub

    Private Sub open_UserXLT()
        Dim browser As New FolderBrowserDialog
        browser.Description = s15
        browser.ShowNewFolderButton = False
        Dim result As DialogResult
        browser.SelectedPath = UserXLT_Dir
        result = browser.ShowDialog()
        If result = DialogResult.OK Then
            UserXLT_Dir = browser.SelectedPath
            SaveSetting(MyName, MySection, name20, UserXLT_Dir)
        End If
        browser.Dispose()
    End Sub

    Private Sub CheckInvNom_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckInvNom.CheckedChanged
        P_InvNom = CheckInvNom.Checked
        SaveSetting(MyName, MySection, name299, CheckInvNom.Checked.ToString)
    End Sub

    Private Sub CheckNumber_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckNumber.CheckedChanged
        tNumber.Enabled = CheckNumber.Checked
        P_InvNumber = CheckNumber.Checked
        ' P_InvNumber is passed to SaveSetting as a Boolean, so VB converts it to the text "True"
        ' or "False", the same form the other handlers store with ToString.
        SaveSetting(MyName, MySection, name298, P_InvNumber)
    End Sub

    ''' <summary>
    ''' Validates the number length, then clamps it. Values above 40 become 40, and zero or negative
    ''' values become 8. The comparisons convert the Text to a number. For example, "55" is stored
    ''' as 40, "0" as 8 and "12" unchanged.
    ''' </summary>
    Private Sub tNumber_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tNumber.Leave
        test_int(tNumber)
        If tNumber.Text > 40 Then tNumber.Text = 40
        If tNumber.Text <= 0 Then tNumber.Text = 8

        P_TNumber = tNumber.Text
        SaveSetting(MyName, MySection, name297, P_TNumber)
    End Sub

    ''' <summary>
    ''' Repeats the Leave-time saving for the day and number-length boxes. Values typed into a box
    ''' that still has focus are then kept even if its Leave handler has not run. Text that is not
    ''' numeric is skipped, so the previous setting stays in force.
    ''' </summary>
    Private Sub frmSetup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If IsNumeric(txtDev1.Text) Then
            PGarDevice1 = txtDev1.Text
            SaveSetting(MyName, MySection, name309, PGarDevice1.ToString)
        End If
        If IsNumeric(txtDev2.Text) Then
            PGarDevice2 = txtDev2.Text
            SaveSetting(MyName, MySection, name310, PGarDevice2.ToString)
        End If
        If IsNumeric(txtOut1.Text) Then
            PDateLife1 = txtOut1.Text
            SaveSetting(MyName, MySection, name311, PDateLife1.ToString)
        End If
        If IsNumeric(txtOut2.Text) Then

            PDateLife2 = txtOut2.Text
            SaveSetting(MyName, MySection, name312, PDateLife2.ToString)
        End If
        ' These limits must match the Leave handlers: 40 for devices, 20 for programs and 30 for
        ' requests, with 8 replacing zero or negative values.
        If IsNumeric(tNumber.Text) Then
            If tNumber.Text > 40 Then tNumber.Text = 40
            If tNumber.Text <= 0 Then tNumber.Text = 8
            P_TNumber = tNumber.Text
            SaveSetting(MyName, MySection, name297, P_TNumber)
        End If
        If IsNumeric(tNumberProg.Text) Then
            If tNumberProg.Text > 20 Then tNumberProg.Text = 20
            If tNumberProg.Text <= 0 Then tNumberProg.Text = 8
            P_TNumberProg = tNumberProg.Text
            SaveSetting(MyName, MySection, name294, P_TNumberProg)
        End If
        If IsNumeric(tNumberOrder.Text) Then
            If tNumberOrder.Text > 30 Then tNumberOrder.Text = 30
            If tNumberOrder.Text <= 0 Then tNumberOrder.Text = 8
            P_TNumberOrder = tNumberOrder.Text
            SaveSetting(MyName, MySection, name286, P_TNumberOrder)
        End If
    End Sub

    ''' <summary>
    ''' Both radio handlers compute ToExcel from rExcel.Checked. When the selection moves, both
    ''' fire, and each saves the same value, so the result does not depend on which one runs last.
    ''' </summary>
    Private Sub rExcel_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rExcel.CheckedChanged
        ToExcel = rExcel.Checked
        SaveSetting(MyName, MySection, name169, ToExcel.ToString)
    End Sub

    Private Sub rOpenOffice_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rOpenOffice.CheckedChanged
        ToExcel = rExcel.Checked
        SaveSetting(MyName, MySection, name169, ToExcel.ToString)
    End Sub

    Private Sub checkInvOrder_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles checkInvOrder.CheckedChanged
        P_InvNomOrder = checkInvOrder.Checked
        SaveSetting(MyName, MySection, name288, checkInvOrder.Checked.ToString)
    End Sub

    Private Sub checkNumberOrder_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles checkNumberOrder.CheckedChanged
        tNumberOrder.Enabled = checkNumberOrder.Checked
        P_InvNumberOrder = checkNumberOrder.Checked
        SaveSetting(MyName, MySection, name287, P_InvNumberOrder)
    End Sub

    ''' <summary>
    ''' Request numbers are clamped to 1–30. A zero or negative value becomes 8, and for example
    ''' "45" becomes 30.
    ''' </summary>
    Private Sub tNumberOrder_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tNumberOrder.Leave
        test_int(tNumberOrder)
        If tNumberOrder.Text > 30 Then tNumberOrder.Text = 30
        If tNumberOrder.Text <= 0 Then tNumberOrder.Text = 8

        P_TNumberOrder = tNumberOrder.Text
        SaveSetting(MyName, MySection, name286, P_TNumberOrder)
    End Sub

    Private Sub checkInvProg_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles checkInvProg.CheckedChanged
        P_InvNomProg = checkInvProg.Checked
        SaveSetting(MyName, MySection, name296, checkInvProg.Checked.ToString)
    End Sub

    Private Sub checkNumberProg_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles checkNumberProg.CheckedChanged
        tNumberProg.Enabled = checkNumberProg.Checked
        P_InvNumberProg = checkNumberProg.Checked
        SaveSetting(MyName, MySection, name295, P_InvNumberProg)
    End Sub

    ''' <summary>
    ''' Program inventory numbers are clamped to 1–20. A zero or negative value becomes 8, and for
    ''' example "25" becomes 20.
    ''' </summary>
    Private Sub tNumberProg_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tNumberProg.Leave
        test_int(tNumberProg)
        If tNumberProg.Text > 20 Then tNumberProg.Text = 20
        If tNumberProg.Text <= 0 Then tNumberProg.Text = 8

        P_TNumberProg = tNumberProg.Text
        SaveSetting(MyName, MySection, name294, P_TNumberProg)
    End Sub

    Private Sub checkInvLicense_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles checkInvLicense.CheckedChanged
        P_InvNomLicense = checkInvLicense.Checked
        SaveSetting(MyName, MySection, name293, checkInvLicense.Checked.ToString)
    End Sub

    Private Sub checkNumberLicense_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles checkNumberLicense.CheckedChanged
        tNumberLicense.Enabled = checkNumberLicense.Checked
        P_InvNumberLicense = checkNumberLicense.Checked
        SaveSetting(MyName, MySection, name292, P_InvNumberLicense)
    End Sub

    ''' <summary>
    ''' License numbers are clamped to 1–20. A zero or negative value becomes 8, and the result is
    ''' saved under name291.
    ''' </summary>
    Private Sub tNumberLicense_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tNumberLicense.Leave
        test_int(tNumberLicense)
        If tNumberLicense.Text > 20 Then tNumberLicense.Text = 20
        If tNumberLicense.Text <= 0 Then tNumberLicense.Text = 8

        P_TNumberLicense = tNumberLicense.Text
        SaveSetting(MyName, MySection, name291, P_TNumberLicense)
    End Sub
End Class
