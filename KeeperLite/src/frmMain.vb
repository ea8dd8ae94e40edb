' Main window: on load it fills the status bar, runs the login sequence in logon, and then builds
' a toolbar and a grouped icon list from the menu items the logged-in user may use. logon makes
' sure the administrators group and its administrator user exist in tblGrUsers and tblUsers,
' creating them when missing. It then picks the user code remembered in the settings store, shows
' frmP, saves the code back, and for non-administrator groups hides menu items according to
' tblGrMenu. Toolbar buttons and list items hold a menu item's Name and replay that item's click,
' so every action runs through the menu handlers below. Most handlers set shared module-level
' variables before creating the form they open. The timer starts the background worker once, after
' logon has returned.
Imports System.Data.OleDb
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prefix placed before the date in status panel 3; this class never assigns it.
    ''' </summary>
    Dim s_z1 As String
    ''' <summary>
    ''' Prefix for status panel 0, followed by Cur_Dir in status_panel1.
    ''' </summary>
    Dim s_z2 As String = "Используется база: "
    ''' <summary>
    ''' Field initializers run when the form object is constructed, so s_err10, s_err11, s_err12 and
    ''' POwnerAct must already hold their values at that point. This is the panel 2 and title text
    ''' for a registered copy.
    ''' </summary>
    Dim s20 As String = s_err11 & s_err10 & POwnerAct & s_err12 'владелец лицензии, как в frmActiv
    ''' <summary>
    ''' Panel 2 and title text used when bool_reg is False.
    ''' </summary>
    Dim s21 As String = s_err11 & s_err9 'пробный режим
    ''' <summary>
    ''' Started at most once, from the first Timer1 tick, and disposed in FormClosing.
    ''' </summary>
    Private WithEvents bW As New System.ComponentModel.BackgroundWorker
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents lsv1 As System.Windows.Forms.ListView
    Friend WithEvents iml1 As System.Windows.Forms.ImageList
    Friend WithEvents iml4 As System.Windows.Forms.ImageList

    'Необходимо или первая активизация  или чтение из реестра номера (то же самое)
    Private Sub reg_us()
        ' The modal frmActiv is expected to set bool_reg; if it is still False afterwards, End
        ' terminates the whole application at once.
        Dim frm2 As New frmActiv
        frm2.ShowDialog(Me)
        If bool_reg = False Then
            End
        End If
    End Sub

    ''' <summary>
    ''' Aborts the import thread if one was created, then releases the background worker.
    ''' </summary>
    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        'Empty unused threads.
        If ThreadImport IsNot Nothing Then ThreadImport.Abort()
        bW.Dispose()
    End Sub


    ''' <summary>
    ''' Order matters: texts and status panels first, then the blocking logon, then maximize, and
    ''' the timer last, so that its first tick (worker start, PPMain) comes after login.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' refPPrg receives 95 here and 100 inside logon, before the login dialog appears.
        refPPrg(95)
        ' Индикатор хода работ в строке состояния (InitPgr/SetPgr/ClearPgr).
        pProgress = ProgressBar1
        pProgress.Visible = False
        ' Тексты сообщений: очистка базы (s23), поиск по описанию (s25-s27), папка внешних отчётов (s28, s29).
        s23 = "Очистить базу данных?" : s25 = "Текст не найден." : s26 = "Введите текст для поиска." : s27 = "Найдено"
        s28 = "Папка " : s29 = " не найдена."
        status_panel1()

        ' Status panels by index: 0 database, 2 licence mode, 3 date, 4 clock. The date uses the
        ' current culture, as weekday-day-month name-year.
        StatusStrip1.Items(3).Text = s_z1 & Format(Today, "dddd-dd-MMMM-yyyy")
        StatusStrip1.Items(4).Text = "" & Format(Now, "HH:mm:ss")

        ' Both inner Lang branches assign the same text, so the panel depends only on bool_reg.
        If bool_reg = True Then
            StatusStrip1.Items(2).Text = s20
            If Lang = "2" Then
                StatusStrip1.Items(2).Text = s20
            End If
        Else
            StatusStrip1.Items(2).Text = s21
            If Lang = "2" Then
                StatusStrip1.Items(2).Text = s21
            End If
        End If
        ' The window title mirrors the licence panel.
        Me.Text = StatusStrip1.Items(2).Text
        ' logon does not return until the modal login dialog frmP closes.
        logon()
        Me.WindowState = FormWindowState.Maximized
        Timer1.Enabled = True
    End Sub
    ''' <summary>
    ''' Panel 0 changes only when TypeOfVersion is "0"; otherwise it keeps its designer text. Called
    ''' on load and on every tick, so a changed Cur_Dir shows up within one tick.
    ''' </summary>
    Private Sub status_panel1()

        If TypeOfVersion = "0" Then

            StatusStrip1.Items(0).Text = s_z2 & Cur_Dir
        End If
    End Sub
    ''' <summary>
    ''' Refreshes the clock each tick. Auto_Start is a one-shot flag: the first tick sets it True
    ''' before RunWorkerAsync, so later ticks never restart the worker. A BackgroundWorker that is
    ''' already busy would throw on a second RunWorkerAsync.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        StatusStrip1.Items(4).Text = "" & Format(Now, "HH:mm:ss")
        status_panel1()
        If Auto_Start = False Then
            Auto_Start = True
            bW.RunWorkerAsync()
            ' An unregistered copy opens frmMess modeless, and only once, when PShow_Mes allows
            ' it.
            If bool_reg = False AndAlso PShow_Mes Then
                Dim frm2 As New frmMess
                frm2.Show(Me)
            End If
        End If
        ' Publishes this form through PPMain on the first tick where PPMain is still Nothing.
        If IsNothing(PPMain) Then
            PPMain = Me
        End If
    End Sub


    ''' <summary>
    ''' Runs in two phases. First it finds or creates the administrator group and user, chooses
    ''' KodUs and shows frmP. Then it applies tblGrMenu permissions and builds the toolbar and list
    ''' from the menu items that remain enabled.
    ''' </summary>
    Sub logon()
        Dim Frm2 As frmP
        Dim G As Graphics
        Dim obr As System.Drawing.Bitmap
        Dim Litem As ListViewItem
        Dim LGroup As ListViewGroup
        Dim DSet As New DataSet
        Dim conn As OleDbConnection
        Dim dA As OleDbDataAdapter
        Dim oComponent, p As Object

        ' All database reads and writes here run only for TypeOfVersion "0".
        If TypeOfVersion = "0" Then
            conn = New OleDbConnection(S_Con)
            ' The command builder derives insert, update and delete commands from the adapter's
            ' select. The select is then narrowed with OleDb positional ? parameters, which bind
            ' in the order they are added.
            dA = New OleDbDataAdapter("select * from " & "tblGrUsers" & " ", conn)

            'Создаем объект OleDbCommandBuilder  для генерации множества вещей , 
            'таких как SQL-выражения(insert, update, delete)
            Dim CB As New OleDbCommandBuilder(dA)
            dA.SelectCommand.CommandText = " select * from " & "tblGrUsers" & _
                            " where fldGrName=? "
            ' Appending "" turns a Nothing value into an empty string, so the parameter value is
            ' never Nothing.
            dA.SelectCommand.Parameters.AddWithValue("fldGrName", Str_Name_Adm & "")

            ' FillSchema loads the key and column definitions before Fill, so NewRow and the later
            ' update see the table's primary key.
            dA.FillSchema(DSet, SchemaType.Source, "tblGrUsers")

            dA.Fill(DSet, "tblGrUsers")

            Dim CMB1 As DataRow
            If DSet.Tables("tblGrUsers").Rows.Count = 0 Then
                'конечно должна быть эта запись обязательно, но
                'все таки 
                'Нет ни одной записи - первый запуск KeeperVr после 1-й установки.
                'Поэтому необходимо добавить записи предопределенные

                CMB1 = DSet.Tables("tblGrUsers").NewRow()
                ' add_tmp is called with the key column fldKodGr before the row is named and
                ' added.
                add_tmp(CMB1, "fldKodGr")

                'Добавляем поле с именем
                CMB1("fldGrName") = Str_Name_Adm
                add_Row(DSet, CMB1, "tblGrUsers", "fldKodGr")

                ' Always true at this point, because the enclosing block already requires
                ' TypeOfVersion "0".
                If TypeOfVersion = "0" Then
                    update_table(DSet, dA, "tblGrUsers", "fldKodGr", CMB1, True, 1)
                End If


            End If
        End If


        refPPrg(100)
        Owner.Refresh()


        'Msgbox " получить доступное имя пользователя для входа в систему

        conn = New OleDbConnection
        dA = New OleDbDataAdapter

        Dim DSet1 As New DataSet

        If TypeOfVersion = "0" Then


            conn = New OleDbConnection(S_Con)

            dA = New OleDbDataAdapter("select * from " & "tblUsers" & " ", conn)


            'Создаем объект OleDbCommandBuilder  для генерации множества вещей , 
            'таких как SQL-выражения(insert, update, delete)
            Dim CB As New OleDbCommandBuilder(dA)
            ' Joins the two tables on fldKodGr and keeps the user named Str_Name_AdmUs in the
            ' group named Str_Name_Adm. The two ? placeholders are bound in order: group name
            ' first, then user name.
            dA.SelectCommand.CommandText = " select " & "tblUsers" & ".* from " & "tblUsers, tblGrUsers" & _
                            " where " & "tblGrUsers" & _
                            ".fldGrName=? and " & "tblUsers" & ".fldUsName=? and " & _
                            "tblGrUsers" & ".fldKodGr=" & "tblUsers" & ".fldKodGr "
            dA.SelectCommand.Parameters.AddWithValue("fldGrName", Str_Name_Adm & "")
            dA.SelectCommand.Parameters.AddWithValue("fldUsName", Str_Name_AdmUs & "")

            dA.FillSchema(DSet1, SchemaType.Source, "tblUsers")

            dA.Fill(DSet1, "tblUsers")

        End If

        Dim CMB As DataRow
        If DSet1.Tables("tblUsers").Rows.Count = 0 Then
            'конечно по логике должна быть эта запись обязательно, но 
            'все таки 
            'Нет ни одной записи - первый запуск после 1-й установки.
            'Поэтому необходимо добавить записи предопределенные

            CMB = DSet1.Tables("tblUsers").NewRow()
            add_tmp(CMB, "fldKodUsers")

            'Добавляем поле с именем
            CMB("fldUsName") = Str_Name_AdmUs
            ' The new administrator account is created enabled, with fldP set to a single space.
            CMB("fldDisabled") = False
            CMB("fldP") = " "

            ' Takes the group code from the first tblGrUsers row, which is either the fetched
            ' administrator group or the row just added. That is why the group step has to run
            ' first.
            CMB("fldKodGr") = DSet.Tables("tblGrUsers").Rows(0)("fldKodGr")
            add_Row(DSet1, CMB, "tblUsers", "fldKodUsers")

            If TypeOfVersion = "0" Then
                update_table(DSet1, dA, "tblUsers", "fldKodUsers", CMB, True, 1)

            End If


        End If
        'Явный ноль показывает,что мы первый раз запускаем
        'Дальше сохраняется последний введенный пользователем в регистр
        'Msgbox " получить доступное имя пользователя для входа в систему
        Dim StrName11 As String
        ' GetSetting reads the per-user application settings store and returns "" when the key was
        ' never saved. On the first run, KodUs therefore becomes the code of the administrator
        ' user found or created above.
        StrName11 = GetSetting(MyName, MySection, name11, "")
        If StrName11 = "" Then
            'Присвоим правильный код первого пользователя
            KodUs = DSet1.Tables("tblUsers").Rows(0)("fldKodUsers")
        Else
            'Присвоим правильный код последнего пользователя
            KodUs = StrName11
        End If

        'обнулим таблицу
        DSet1.Tables("tblUsers").Rows.Clear()

        If TypeOfVersion = "0" Then
            dA.SelectCommand.CommandText = " select * from " & "tblUsers" & _
                                                " where fldKodUsers=? "
            ' The adapter still holds the two join parameters. They are cleared so the single ?
            ' binds to KodUs.
            dA.SelectCommand.Parameters.Clear()
            dA.SelectCommand.Parameters.AddWithValue("fldKodUsers", KodUs & "")

            dA.Fill(DSet1, "tblUsers")

        End If


        ' If the remembered code no longer matches any row, the table stays empty and the
        ' administrator user name is used instead.
        If DSet1.Tables("tblUsers").Rows.Count = 0 Then
            'Пустое поле
            UsName = Str_Name_AdmUs
        Else
            UsName = DSet1.Tables("tblUsers").Rows(0)("fldUsName")
        End If

        ' NameGr is cleared so that its value after the dialog comes from frmP, which reports the
        ' group name and code.
        NameGr = ""

        'Пустой конструктор - необходимо чтобы вернул затем название группы пользователя
        'и его код
        Frm2 = New frmP

        Owner.Hide()
        Frm2.ShowDialog(Me)

        'запись последнего пользователя
        SaveSetting(MyName, MySection, name11, KodUs)


        ' Administrators skip this block and keep every menu item as designed. Any other group
        ' gets per-item visibility from tblGrMenu.
        If NameGr <> Str_Name_Adm Then
            'Получим права данного пользователя
            'Для неизвестных пользователей - входящих определяются стандартные
            'Для гостя тоже
            pXlt = tblCommand1("select fldXlt from tblUsers where fldKodUsers='" & _
                                     (KodUs & "").Replace("'", "''") & "' ")
            pXls = tblCommand1("select fldXls from tblUsers where fldKodUsers='" & _
                                     (KodUs & "").Replace("'", "''") & "' ")

            Dim DSet0 As New DataSet
            Dim conn0 As OleDbConnection
            Dim dA0 As OleDbDataAdapter

            If TypeOfVersion = "0" Then
                conn0 = New OleDbConnection(S_Con)
                dA0 = New OleDbDataAdapter(" select * from " & "tblGrMenu" & " ", conn0)
                dA0.SelectCommand.CommandText = " select * from " & "tblGrMenu" & _
                                       " where fldKodGr=? "
                ' KodGr is the group code that frmP reported for the logged-in user.
                dA0.SelectCommand.Parameters.AddWithValue("fldKodGr", KodGr & "")
                dA0.Fill(DSet0, "tblGrMenu")
            End If


            Dim CMB1 As DataRow

            ' For every submenu item, each tblGrMenu row is compared with both the top-level item
            ' and the subitem, case-insensitively against the trimmed fldItemName. fldItemE drives
            ' both Visible and Enabled. A top-level menu without dropdown items is never compared,
            ' because the inner loop does not run.
            For Each oComponent In MenuStrip1.Items
                For Each p In oComponent.DropDownItems
                    For Each CMB1 In DSet0.Tables("tblGrMenu").Rows
                        'меняем именя групп меню 
                        If oComponent.Name.ToString.ToUpper = UCase(Trim(CMB1("fldItemName"))) Then
                            oComponent.Visible = CMB1("fldItemE")
                            oComponent.Enabled = CMB1("fldItemE")
                        End If

                        If p.Name.ToString.ToUpper = UCase(Trim(CMB1("fldItemName"))) Then
                            p.Visible = CMB1("fldItemE")
                            p.Enabled = CMB1("fldItemE")
                        End If
                    Next
                Next
            Next
        End If 'Если не входит в группу администраторы

        Dim KKK As Integer = 0
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        'Включение в меню
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        For Each oComponent In MenuStrip1.Items
            For Each p In oComponent.DropDownItems

                ' A Tag beginning with "1" marks an enabled item for the toolbar; the rest of the
                ' Tag is an iml4 image index. Tag "112", for example, becomes "12" and image 12. A
                ' Nothing Tag compares equal to "" in VB and is skipped.
                If p.Tag <> "" AndAlso (p.Tag.ToString.Substring(0, 1) = "1" And p.Enabled = True) Then
                    ' The Tag is overwritten with the bare index, so the "1" marker is consumed by
                    ' this pass.
                    p.Tag = p.Tag.ToString.Substring(1)
                    KKK = p.Tag
                    If KKK >= 0 Then
                        Try
                            ' Adding an Image creates a button that becomes the last item. It
                            ' receives the menu text as its tooltip and the menu Name as its Tag
                            ' for ToolClick, followed by a separator. An index outside iml4 throws
                            ' before anything is added, and the Catch skips that item.
                            ToolStrip1.Items.Add(iml4.Images(KKK))
                            ToolStrip1.Items(ToolStrip1.Items.Count - 1).ToolTipText = p.Text
                            ToolStrip1.Items(ToolStrip1.Items.Count - 1).Tag = p.Name
                            AddHandler ToolStrip1.Items(ToolStrip1.Items.Count - 1).Click, AddressOf ToolClick
                            ToolStrip1.Items.Add(New ToolStripSeparator())
                        Catch ex As Exception
                        End Try
                    End If
                End If
            Next
        Next


        ' Builds one list group per enabled top-level menu. It holds that menu's enabled,
        ' non-empty subitems, each tagged with the menu item Name for lsv1_DoubleClick.
        lsv1.LargeImageList = iml1
        lsv1.View = View.LargeIcon

        G = Nothing
        obr = Nothing

        For Each oComponent In MenuStrip1.Items
            If oComponent.Enabled = True Then
                LGroup = New ListViewGroup(CStr(oComponent.Text))
                lsv1.Groups.Add(LGroup)
                For Each p In oComponent.DropDownItems
                    If p.Enabled = True AndAlso p.Text <> "" Then
                        Litem = New ListViewItem(p.Text.ToString)
                        Litem.Tag = p.Name
                        ' Each menu item's MergeIndex doubles as its image index in iml1.
                        Litem.ImageIndex = p.MergeIndex
                        Litem.Group = LGroup
                        lsv1.Items.Add(Litem)
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Looks up the submenu item whose Name equals the first selected list item's Tag and replays
    ''' its click, so the list runs the same handlers as the menu.
    ''' </summary>
    Private Sub lsv1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsv1.DoubleClick
        Dim oComponent, t As Object
        If lsv1.SelectedItems.Count > 0 Then

            For Each oComponent In MenuStrip1.Items
                For Each t In oComponent.DropDownItems
                    If t.Name = lsv1.SelectedItems(0).Tag Then
                        t.PerformClick()
                    End If
                Next
            Next
        End If
    End Sub
    ''' <summary>
    ''' Toolbar counterpart of the double-click: the clicked button's Tag is matched against submenu
    ''' item Names.
    ''' </summary>
    Private Sub ToolClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim t As ToolStripItem = CType(sender, ToolStripItem)
        Dim oComponent, p As Object

        For Each oComponent In MenuStrip1.Items
            For Each p In oComponent.DropDownItems
                If p.Name = t.Tag Then
                    p.PerformClick()
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Reference-table handlers share a pattern: a wait cursor, then ShowSpr with the table name,
    ''' then the default cursor once the call returns.
    ''' </summary>
    Private Sub MenuItem25_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem25.Click

        Cursor = Cursors.WaitCursor
        ShowSpr("tblSprSupplier")
        Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem26.Click
        Cursor = Cursors.WaitCursor
        Dim frm2 As New frmSprPrograms
        ' Show is modeless, so the cursor resets as soon as the form is displayed, not when it
        ' closes.
        frm2.Show(Me)
        Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem27.Click
        Cursor = Cursors.WaitCursor
        ShowSpr("tblDomain")
        Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem28_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem28.Click
        Cursor = Cursors.WaitCursor
        ShowSpr("tblSprCorp")
        Cursor = Cursors.Default
    End Sub



    Private Sub MenuItem51_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem51.Click
        Cursor = Cursors.WaitCursor
        ShowSpr("tblSprDop")
        Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem5.Click
        Cursor = Cursors.WaitCursor
        ShowSpr("tblEdizm")
        Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem18.Click
        Cursor = Cursors.WaitCursor
        ShowSpr("tblSprPlacing")
        Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem19.Click
        Cursor = Cursors.WaitCursor
        ShowSpr("tblSprService")
        Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem20.Click
        Cursor = Cursors.WaitCursor
        ShowSpr("tblSprLiquidate")
        Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem21.Click
        Cursor = Cursors.WaitCursor
        ShowSpr("tblSprDriver")
        Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem22.Click
        Cursor = Cursors.WaitCursor
        ShowSpr("tblSprState")
        Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        Cursor = Cursors.WaitCursor
        Dim frm2 As New frmSprModelOutlayNew
        frm2.Show(Me)
        Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem14.Click
        Cursor = Cursors.WaitCursor
        Dim frm2 As New frmSprModelNew
        frm2.Show(Me)
        Cursor = Cursors.Default
    End Sub


    Private Sub MenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem3.Click
        Cursor = Cursors.WaitCursor

        ' These shared variables are set before the form is constructed, so frmArrivalOutlay sees
        ' them from its first use.
        strKodArrivalOutlay = "xxx"
        StrKodOrder = "xxx"
        PEnableLife = False

        Dim frm2 As New frmArrivalOutlay
        frm2.Show(Me)

        Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem91_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem91.Click
        ' Using disposes the modal dialog after it closes. A form shown with ShowDialog is only
        ' hidden when it closes, not disposed.
        Using frmOstatok1 As New frmSavePeriod
            frmOstatok1.ShowDialog(Me)
        End Using
    End Sub


    Private Sub MenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem4.Click
        ' Before frmShowOutlay opens, the depot, place, people, device and document keys are set
        ' to "xxx", the extra filter is emptied, and the date range runs from an empty start to
        ' today's short date string.
        Cursor = Cursors.WaitCursor
        'все ключи на 0
        strKodDepot = "xxx"
        strKodPlace = "xxx"
        strKodPeople = "xxx"
        strKodDevice = "xxx"
        strKodArrivalOutlay = "xxx"
        s_where = ""

        d_x1 = ""
        d_x2 = Today.ToShortDateString
        Dim frm2 As New frmShowOutlay
        frm2.Show(Me)

        Cursor = Cursors.Default

    End Sub

    Private Sub MenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub MenuItem130_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem130.Click
        Cursor = Cursors.WaitCursor

        ' EnableParameter is cleared before frmSprParametersNew is created.
        EnableParameter = False
        Dim frm2 As New frmSprParametersNew
        frm2.Show(Me)

        Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem65_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem65.Click
        Cursor = Cursors.WaitCursor

        ' Both search flags are cleared before frmSeek is created.
        EnableSeekDevice = False
        EnableTestRas = False
        Dim frm2 As New frmSeek
        frm2.Show(Me)

        Cursor = Cursors.Default
    End Sub

    Private Sub MenuItem99_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem99.Click
        Cursor = Cursors.WaitCursor
        ShowSpr("tblSprPost")
        Cursor = Cursors.Default
    End Sub


    Private Sub MenuItem12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem12.Click
        Cursor = Cursors.WaitCursor

        ' People, place and depot are enabled and the tree is disabled before frmSprPeopleNew
        ' opens, with the order key set to "xxx".
        PublicEnablePeople = True
        PublicEnablePlace = True
        PublicEnableDepot = True
        PublicEnableTree = False
        StrKodOrder = "xxx"

        Dim frm2 As New frmSprPeopleNew
        frm2.Show(Me)

        Cursor = Cursors.Default
    End Sub


    Private Sub MenuItem42_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem42.Click
        ' Settings dialog is modal and disposed by Using when it closes.
        Using frmOstatok As New frmSetup
            frmOstatok.ShowDialog(Me)
        End Using
    End Sub

    Private Sub MenuItem92_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem92.Click
        Cursor = Cursors.WaitCursor
        ShowSpr("tblTypeProgram")
        Cursor = Cursors.Default
    End Sub



    Private Sub MenuItem93_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem93.Click
        Cursor = Cursors.WaitCursor

        'чтобы сразу показать все данные по программам
        PEnableProg = False
        strKodPlace = "xxx"
        strKodPeople = "xxx"
        StrKodOrder = "xxx"
        StrKodLicense = "xxx"

        Dim frm2 As New frmShowPrograms
        frm2.Show(Me)

        Cursor = Cursors.Default

    End Sub
End Class
