Imports System.Data.OleDb

' Общий импорт: создание окна (соединение, адаптеры, набор данных, тексты, настройки импорта),
' приём событий потока импорта job (Say, SetPgr1, SetPgr2, Complete) в окне и кнопка старта.
Partial Public Class frmImportMag
    Inherits Parent

    Public Sub New()
        InitializeComponent()
        init_comp()
    End Sub

    Private Sub init_comp()
        s_Not = MytreeNode.s_Not
        s_Tip1 = "1" : s_Tip2 = "2" : s_Tip3 = "3" : s_Tip4 = "4" : s_Tip5 = "5" : s_Tip6 = "6"
        s_Tip7 = "7" : s_Tip8 = "8" : s_Tip9 = "9" : s_Tip10 = "10" : s_Tip11 = "11"
        s1 = "Дата, время" : s2 = "Внимание ..." : s3 = "Пользователь" : s4 = "Оператор"
        s5 = "Рабочее место/Сотрудник" : s6 = "Событие" : s7 = "Данных нет." : s8 = "Дополнительно"
        s14 = "Сравнение рабочих мест." : s15 = ", рабочее место: " : s16 = "Сравнение рабочего места."
        s17 = "." : s18 = "Сравнение рабочих мест закончено." : s19 = "Нет рабочих мест с файлом импорта."
        s20 = "Сравнение сотрудников." : s21 = ", сотрудник: " : s22 = "Сравнение сотрудника."
        s23 = "Не найден формат импорта файла " : s24 = "Сравнение сотрудников закончено." : s25 = "Нет сотрудников с файлом импорта."
        s26 = "Добавлены" : s27 = "Удалены" : s28 = "Не найдены устройства." : s29 = "Устройства совпадают."
        s30 = "Отсутствуют устройства." : s31 = "Не найдены программы." : s32 = "Программы совпадают."
        s33 = "Отсутствуют программы."

        ' ds is the one data set that every adapter below fills or adds schema to, so it must
        ' exist before the version check.
        ds = New DataSet
        iml = New ImageList
        iml1 = New ImageList
        ' Images are added in order, so p1 to p8 get list indexes 0 to 7. Inserting or reordering
        ' one shifts every icon index used by lsv1 items.
        iml1.Images.Add(p1.Image) : iml1.Images.Add(p2.Image) : iml1.Images.Add(p3.Image) : iml1.Images.Add(p4.Image)
        iml1.Images.Add(p5.Image) : iml1.Images.Add(p6.Image) : iml1.Images.Add(p7.Image) : iml1.Images.Add(p8.Image)
        lsv1.SmallImageList = iml1
        lsv1.View = View.Details
        ' The order of these Adds fixes the sub-item positions: date 0, user 1, operator 2, place
        ' or employee 3, event 4, extra 5. Widths are in pixels, and the headers come from s1, s3,
        ' s4, s5, s6 and s8, so editing those texts renames the columns.
        lsv1.Columns.Add(s1, 130, HorizontalAlignment.Center)
        lsv1.Columns.Add(s3, 120, HorizontalAlignment.Left)
        lsv1.Columns.Add(s4, 180, HorizontalAlignment.Left)
        lsv1.Columns.Add(s5, 400, HorizontalAlignment.Left)
        lsv1.Columns.Add(s6, 300, HorizontalAlignment.Left)
        lsv1.Columns.Add(s8, 120, HorizontalAlignment.Left)
        SetHeader(Me, lsv1)

        ' The connection and adapters are created only when TypeOfVersion is "0". For any other
        ' value, this method leaves c and every adapter field unset, and only the window settings
        ' below are applied.
        If TypeOfVersion = "0" Then
            c = New OleDbConnection(S_Con)
            ' The literal 'xxx' key limits Fill to rows whose code is exactly 'xxx', so the call
            ' mainly brings the tblImportMag columns into ds. The same pattern is used for tblCfk
            ' and the device adapters.
            da = New OleDbDataAdapter("select * from tblImportMag where fldKodImportMag='xxx' ", c)
            da.Fill(ds, "tblImportMag")
            ' Рабочие места и сотрудники, у которых указан файл импорта, с названиями подразделения, отдела и участка.
            daPlace = New OleDbDataAdapter("select tblSprPlace.*, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblSprPlace, tblSprFirm, tblSprShop, tblSite where tblSprFirm.fldKodFirm=tblSprShop.fldKodFirm and tblSprShop.fldKodShop=tblSite.fldKodShop and tblSite.fldKodSite=tblSprPlace.fldKodSite and tblSprPlace.fldNFileI<>'' order by tblSprPlace.fldName ", c)
            daPeople = New OleDbDataAdapter("select tblSprPeople.*, tblSprFirm.fldName as fldNameFirm, tblSprShop.fldName as fldNameShop, tblSite.fldNameSite as fldNameSite from tblSprPeople, tblSprFirm, tblSprShop, tblSite where tblSprFirm.fldKodFirm=tblSprShop.fldKodFirm and tblSprShop.fldKodShop=tblSite.fldKodShop and tblSite.fldKodSite=tblSprPeople.fldKodSite and tblSprPeople.fldNFileI<>'' order by tblSprPeople.fldFio ", c)
            ' FillSchema with SchemaType.Source adds the joined column set, keys and constraints
            ' as tables named tblSprPlace and tblSprPeople. No rows are read here.
            daPlace.FillSchema(ds, SchemaType.Source, "tblSprPlace")
            daPeople.FillSchema(ds, SchemaType.Source, "tblSprPeople")
            daCfk = New OleDbDataAdapter("select * from tblCfk where fldKodCfk='xxx' ", c)
            daCfk.Fill(ds, "tblCfk")
            ' The Gr and Par tables each get two adapters over the same query. None of the four is
            ' filled or given a command builder in this method.
            daImportGr = New OleDbDataAdapter("select * from tblImportGr ", c)
            daImportPar = New OleDbDataAdapter("select * from tblImportPar ", c)
            daImportGr1 = New OleDbDataAdapter("select * from tblImportGr ", c)
            daImportPar1 = New OleDbDataAdapter("select * from tblImportPar ", c)
            ' Устройства владельца (выборка add_dev) ложатся в таблицу с полной схемой tblDevice, в которую add_devv пишет новые.
            daDev = New OleDbDataAdapter("select * from tblDevice where fldKodDevice='xxx' ", c)
            daDev1 = New OleDbDataAdapter("select * from tblSprCorp where fldKodCorp='xxx' ", c)
            daDev2 = New OleDbDataAdapter("select * from tblSprType where fldKodType='xxx' ", c)
            daDev3 = New OleDbDataAdapter("select * from tblSprModel where fldKodModel='xxx' ", c)
            daDev4 = New OleDbDataAdapter("select * from tblDevice where fldKodDevice='xxx' ", c)
            ' Each builder derives INSERT, UPDATE and DELETE commands from its adapter's
            ' single-table SELECT, which lets these four adapters write rows back with Update.
            ' daDev, daProg and the import adapters get no builder here.
            cmDev1 = New OleDbCommandBuilder(daDev1) : cmDev2 = New OleDbCommandBuilder(daDev2)
            cmDev3 = New OleDbCommandBuilder(daDev3) : cmDev4 = New OleDbCommandBuilder(daDev4)
            ' These are schema only, so ds holds tblSprCorp, tblSprType, tblSprModel and tblDevice
            ' with their keys and no rows read by these calls.
            daDev1.FillSchema(ds, SchemaType.Source, "tblSprCorp")
            daDev2.FillSchema(ds, SchemaType.Source, "tblSprType")
            daDev3.FillSchema(ds, SchemaType.Source, "tblSprModel")
            daDev4.FillSchema(ds, SchemaType.Source, "tblDevice")
            daProg = New OleDbDataAdapter("select * from tblProgramms where fldKodProg='xxx' ", c)
        End If

        ' Настройки общего импорта (Module_Main, name94..name109) в окно.
        set_Event(name94, PComparePlace) : set_Event(name95, PComparePeople)
        set_Event(name96, PDeviceImport) : set_Event(name97, PDeviceNotFoundAdd) : set_Event(name98, PDeviceNotFoundMag)
        set_Event(name99, PDeviceNotDelete) : set_Event(name100, PDeviceNotMag)
        set_Event(name101, PProgImport) : set_Event(name102, PProgNotFoundAdd) : set_Event(name103, PProgNotFoundMag)
        set_Event(name104, PProgNotDelete) : set_Event(name105, PProgNotMag)
        set_Event(name106, PCompareAuto) : set_Event(name108, PCompareTime)
        ' GetSetting falls back to the current PCompareHour when nothing is stored. Val turns
        ' non-numeric text into 0 and reads only a leading number, so "12h" gives 12.
        PCompareHour = Val(GetSetting(MyName, MySection, name107, PCompareHour.ToString))
        PCompareTTime = GetSetting(MyName, MySection, name109, PCompareTTime)
        ' Assigning Checked raises CheckedChanged whenever the value differs from the box's
        ' current state. These lines therefore also pass through CheckBox_CheckedChanged and hand
        ' the just-loaded value back to set_EventValue.
        CheckBox1.Checked = PComparePlace : CheckBox2.Checked = PComparePeople
        CheckBox3.Checked = PDeviceImport : CheckBox4.Checked = PDeviceNotFoundAdd : CheckBox15.Checked = PDeviceNotFoundMag
        CheckBox5.Checked = PDeviceNotDelete : CheckBox16.Checked = PDeviceNotMag
        CheckBox8.Checked = PProgImport : CheckBox9.Checked = PProgNotFoundAdd : CheckBox7.Checked = PProgNotFoundMag
        CheckBox17.Checked = PProgNotDelete : CheckBox6.Checked = PProgNotMag
        cAuto.Checked = PCompareAuto : cTime.Checked = PCompareTime
        Up.Value = PCompareHour
        tTime.Text = PCompareTTime
        SEnableSn = PEnableSn
        ' Button2 starts disabled, and complete_imp puts it back in this state after each import.
        Button2.Enabled = False
        Timer1.Enabled = True
    End Sub

    ' Отметки окна - настройки общего импорта; каждая запоминается (set_EventValue).
    Private Sub CheckBox_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged, CheckBox2.CheckedChanged, _
        CheckBox3.CheckedChanged, CheckBox4.CheckedChanged, CheckBox15.CheckedChanged, CheckBox5.CheckedChanged, CheckBox16.CheckedChanged, _
        CheckBox8.CheckedChanged, CheckBox9.CheckedChanged, CheckBox7.CheckedChanged, CheckBox17.CheckedChanged, CheckBox6.CheckedChanged, _
        cAuto.CheckedChanged, cTime.CheckedChanged
        ' Senders are compared by reference, so exactly one line acts per event. name107 and
        ' name109 are not handled here, and the time text is saved by tTime_Leave instead.
        If sender Is CheckBox1 Then set_EventValue(name94, PComparePlace, CheckBox1.Checked)
        If sender Is CheckBox2 Then set_EventValue(name95, PComparePeople, CheckBox2.Checked)
        If sender Is CheckBox3 Then set_EventValue(name96, PDeviceImport, CheckBox3.Checked)
        If sender Is CheckBox4 Then set_EventValue(name97, PDeviceNotFoundAdd, CheckBox4.Checked)
        If sender Is CheckBox15 Then set_EventValue(name98, PDeviceNotFoundMag, CheckBox15.Checked)
        If sender Is CheckBox5 Then set_EventValue(name99, PDeviceNotDelete, CheckBox5.Checked)
        If sender Is CheckBox16 Then set_EventValue(name100, PDeviceNotMag, CheckBox16.Checked)
        If sender Is CheckBox8 Then set_EventValue(name101, PProgImport, CheckBox8.Checked)
        If sender Is CheckBox9 Then set_EventValue(name102, PProgNotFoundAdd, CheckBox9.Checked)
        If sender Is CheckBox7 Then set_EventValue(name103, PProgNotFoundMag, CheckBox7.Checked)
        If sender Is CheckBox17 Then set_EventValue(name104, PProgNotDelete, CheckBox17.Checked)
        If sender Is CheckBox6 Then set_EventValue(name105, PProgNotMag, CheckBox6.Checked)
        If sender Is cAuto Then set_EventValue(name106, PCompareAuto, cAuto.Checked)
        If sender Is cTime Then set_EventValue(name108, PCompareTime, cTime.Checked)
    End Sub

    Private Sub tTime_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles tTime.Leave
        ' The text is trimmed but not validated. It is stored only when focus leaves the box, not
        ' on each keystroke.
        PCompareTTime = tTime.Text.Trim
        SaveSetting(MyName, MySection, name109, PCompareTTime)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        stImp()
    End Sub

    ' События потока импорта исполняются в потоке окна (Invoke ждёт их конца: журнал пишется до
    ' добавления и удаления, которые идут в потоке следом).
    Private Sub frmImportMag_Say(ByVal kod As String, ByVal kodPlace As String, ByVal kodPeople As String, ByVal Pmess As String, ByVal mess As String, ByVal fldDo As Boolean, ByVal trv2Dev As TreeView, ByVal trv3Dev As TreeView, ByVal trv2Prog As TreeView, ByVal trv3Prog As TreeView) Handles Me.Say
        ' The object array is matched to add_Mag's parameters by position, so its order must
        ' follow the JSayHandler signature exactly.
        Me.Invoke(New JSayHandler(AddressOf add_Mag), New Object() {kod, kodPlace, kodPeople, Pmess, mess, fldDo, trv2Dev, trv3Dev, trv2Prog, trv3Prog})
    End Sub

    Private Sub frmImportMag_SetPgr1(ByVal k As Integer) Handles Me.SetPgr1
        ' Progress values from the import thread reach the bars only through Invoke, because the
        ' controls belong to the window's thread.
        Me.Invoke(New JPgr1Handler(AddressOf show_pgr1), New Object() {k})
    End Sub

    Private Sub frmImportMag_SetPgr2(ByVal k As Integer) Handles Me.SetPgr2
        Me.Invoke(New JPgr2Handler(AddressOf show_pgr2), New Object() {k})
    End Sub

    Private Sub frmImportMag_Complete() Handles Me.Complete
        Me.Invoke(New JHandler(AddressOf complete_imp))
    End Sub

    ' pgr1 - ход по текущей строке (0..100); pgr2 - по всем строкам (строки * 100), шаг на каждой законченной строке.
    Private Sub show_pgr1(ByVal k As Integer)
        ' Clamping keeps the bar in 0..100, so k = 120 shows 100 and k = -5 shows 0.
        pgr1.Value = Math.Min(Math.Max(k, 0), 100)
        ' The raw k is tested, so only an exact 100 steps pgr2. With Maximum 300, three such
        ' reports move pgr2 from 0 to 100, 200 and 300. A fourth is skipped because 400 exceeds
        ' 300.
        If k = 100 AndAlso pgr2.Value + 100 <= pgr2.Maximum Then pgr2.Value += 100
    End Sub

    Private Sub show_pgr2(ByVal k As Integer)
        ' The overall bar restarts empty before its new range is set for the next run.
        pgr2.Value = 0
        ' Math.Max keeps Maximum at least 1. For k = 0 it gives 1, and then the step test 0 + 100
        ' <= 1 fails, so pgr2 stays at 0.
        pgr2.Maximum = Math.Max(k, 1)
    End Sub

    Private Sub complete_imp()
        ' This returns the window to its idle state: both bars empty, Button1 and the two menu
        ' items usable again, and Button2 disabled as after init_comp.
        pgr1.Value = 0
        pgr2.Value = 0
        Button1.Enabled = True
        MenuItem1.Enabled = True
        MenuItem2.Enabled = True
        Button2.Enabled = False
    End Sub

End Class
