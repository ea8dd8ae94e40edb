Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Management
Imports System.IO
Imports System.Drawing.Imaging
Imports KeeperLite.Module_Main

Partial Public Class frmSprPeopleNew
    Inherits Parent

    ''' <summary>
    ''' Sets up the directory screen in a fixed order: image lists, English captions when Lang is
    ''' "2", list columns, cleared and wired edit fields, data adapters, the company tree, and
    ''' finally menus and buttons shown according to table rights.
    ''' </summary>
    Private Sub init_comp()
        ' The progress range is 100, so every SetPgr call below is a percentage; ClearPgr at the
        ' end closes it.
        Call InitPgr(100)
        Me.Cursor = Cursors.WaitCursor
        ' The order of these Add calls fixes the image indices used by the tab pages below: 0
        ' company, 1 subdivision, 2 department, 3 employee, 4 workplace, 5 warehouse, 6 devices.
        imlTpg.Images.Add(pct1.Image)
        imlTpg.Images.Add(pct2.Image)
        imlTpg.Images.Add(pct3.Image)
        imlTpg.Images.Add(pct4.Image)
        imlTpg.Images.Add(pct5.Image)
        imlTpg.Images.Add(pctDepot.Image)
        imlTpg.Images.Add(ppD.Image)
        ' Both tab controls share one image list, so reordering it changes the icons on both.
        TabControl1.ImageList = imlTpg
        TabControl7.ImageList = imlTpg

        TabPage1.ImageIndex = 0
        TabPage2.ImageIndex = 1
        TabPage3.ImageIndex = 2
        ' The workplace page takes index 4 and the employee page index 3, the same icons the tree
        ' gives workplace and employee nodes.
        TabPage4.ImageIndex = 4
        TabPage5.ImageIndex = 3
        TabPage18.ImageIndex = 5
        TabPage19.ImageIndex = 6

        ' Each small employee tree gets its own list holding only the employee icon at index 0,
        ' which is the index its nodes use unless they set another.
        imlMolS.Images.Add(pct4.Image)
        trvMolS.ImageList = imlMolS

        imlServiceS.Images.Add(pct4.Image)
        trvServiceS.ImageList = imlServiceS

        imlMolP.Images.Add(pct4.Image)
        trvMolP.ImageList = imlMolP

        imlServiceP.Images.Add(pct4.Image)
        trvServiceP.ImageList = imlServiceP

        ' The order here must match the ImageIndex values set on tree nodes further down: firm 0,
        ' subdivision 1, department 2, employee 3, workplace 4, warehouse 5.
        iml.Images.Add(pct1.Image)
        iml.Images.Add(pct2.Image)
        iml.Images.Add(pct3.Image)
        iml.Images.Add(pct4.Image)
        iml.Images.Add(pct5.Image)
        iml.Images.Add(pctDepot.Image)
        trv1.ImageList = iml

        ' dr1 to dr4 are the loop rows for the four tree levels, i indexes the domain arrays, j
        ' counts departments for progress, p is the progress step per department, and s holds the
        ' current row filter.
        Dim dr1, dr2, dr3, dr4 As System.Data.DataRow
        Dim i, j As Integer
        Dim p As Double
        Dim s As String
        Call SetPgr(3)

        ' Only Lang "2" switches to English; any other value leaves the captions and messages as
        ' they already were.
        If Lang = "2" Then
            ' s2 takes the shared error text instead of its own wording.
            s2 = s_err2
            ' The messages s3 to s71 are only assigned here; the rest of the form shows them in
            ' dialogs.
            s3 = "You wish to save changes of data?" '"Вы желаете сохранить изменения в данных?"
            ' The "not found" messages (s4, s10, s12, s23, s31, s34) cover a record removed by
            ' another user on the network between loading and saving.
            s4 = "The company is not found, probably, it has been deleted by other user on a network." '"Фирма не найдена, возможно, ее удалил другой пользователь в сети."
            s5 = "Record will be deleted. Are you sure?" '"Запись будет удалена. Вы уверены?"
            ' Deletion rules the messages describe: at least one company must remain, and a parent
            ' cannot be deleted while it still has children, devices or materials.
            s6 = "Record cannot be deleted since in the table there can not be less than one company." '"Запись нельзя удалить, т.к. в таблице фирм должна быть как минимум одна фирма."
            s7 = "Record cannot be deleted, since in the table of devices" & vbCr & "there is such payer. Delete at first it." '"Запись нельзя удалить, т.к. в таблице технических устройств" & vbCr & "есть такой плательщик. Сначала удалите его из тех.устройств."
            s8 = "Record cannot be deleted, since in the company" & vbCr & "there are subdivisions. Delete at first them." '"Запись нельзя удалить, т.к. в фирме" & vbCr & "есть подразделения. Сначала удалите их."
            s9 = "The file is not found." '"Файл не найден."
            s10 = "The subdivision is not found, probably, it has been deleted by other user on a network." '"Подразделение не найдено, возможно, его удалил другой пользователь в сети."
            s11 = "Record cannot be deleted, since in subdivision" & vbCr & "there are departments. Delete at first them." '"Запись нельзя удалить, т.к. в подразделении" & vbCr & "есть отделы. Сначала удалите их."
            s12 = "The department is not found, probably, it has been deleted by other user on a network." '"Отдел не найден, возможно, его удалил другой пользователь в сети."
            s13 = "Record cannot be deleted, since employees are fixed to a department." & vbCr & "Delete at first them." '"Запись нельзя удалить, т.к. за отделом закреплены люди." & vbCr & "Сначала удалите их."
            s14 = "Record cannot be deleted, since workplaces are fixed to a department." & vbCr & "Delete at first them. " '"Запись нельзя удалить, т.к. за отделом закреплены раб.места." & vbCr & "Сначала удалите их."
            s15 = "IP address" '"IP адрес"
            s16 = "Mask" '"Маска"
            s17 = "Sluice" '"Шлюз"
            s18 = "DNS1" '"ДНС1"
            s19 = "DNS2" '"ДНС2"
            s20 = "MAC" '"МАС"
            s21 = "Parameters" '"Параметры"
            s22 = "Additional" '"Дополнительно"
            s23 = "The employee is not found, probably, he has been deleted by other user on a network." '"Сотрудник не найден, возможно, его удалил другой пользователь в сети."
            s24 = "Record cannot be deleted, since the employee" & vbCr & "has materials. Delete at first them." '"Запись нельзя удалить, т.к. за сотрудником закреплены материалы." & vbCr & "Сначала удалите их."
            s27 = "Record cannot be deleted, since the employee" & vbCr & "has devices. Delete at first them." '"Запись нельзя удалить, т.к. за сотрудником закреплены устройства." & vbCr & "Сначала удалите их."
            s31 = "The workplace is not found, probably, it has been deleted by other user on a network." '"Раб.место не найдено, возможно, его удалил другой пользователь в сети."
            s32 = "Record cannot be deleted, since on a workplace" & vbCr & "there are materials. Delete at first them." '"Запись нельзя удалить, т.к. на р/м закреплены материалы." & vbCr & "Сначала удалите их."
            s33 = "Record cannot be deleted, since on a workplace" & vbCr & "there are devices. Delete at first them." '"Запись нельзя удалить, т.к. на р/м закреплены устройства." & vbCr & "Сначала удалите их."
            s34 = "The warehouse is not found, probably, it has been deleted by other user on a network." '"Склад не найден, возможно, его удалил другой пользователь в сети."
            s35 = "Record cannot be deleted, since in a warehouse" & vbCr & "there are materials. Delete at first them." '"Запись нельзя удалить, т.к. на складе хранятся материалы." & vbCr & "Сначала удалите их."
            s36 = "Record cannot be deleted, since in a warehouse" & vbCr & "there are devices. Delete at first them." '"Запись нельзя удалить, т.к. на складе хранятся устройства." & vbCr & "Сначала удалите их."
            ' s37 to s40 report the employee and workplace limits; s38 and s39 end with "= " so a
            ' count can be appended to them.
            s37 = "The number of employees is exceeded ..." '"Превышение количества сотрудников..."
            s38 = "Number of employees for the given version = " '"Количество сотрудников для данного варианта = "
            s39 = "A maximum quantity of workplaces for the given version = " '"Максимальное количество раб.мест для данного варианта = "
            s40 = "The number of workplaces is exceeded ..." '"Превышение количества рабочих мест..."
            s41 = "Errors which have occured during processing group of devices" '"Ошибки возникшие в процессе обработки группы устройств"
            s42 = "There are no the devices marked on moving from the container." '"Отсутствуют отмеченные на перемещении из контейнера устройства."
            s43 = "The employee has not changed, moving is not executed." '"Сотрудник не изменился, перемещение не выполняется."
            s44 = "You have not chosen the employee, moving is not executed." '"Вы не выбрали сотрудника, перемещение не выполняется."
            s45 = "The workplace has not changed, moving is not executed." '"Рабочее место не изменилось, перемещение не выполняется."
            s46 = "You have not chosen a workplace, moving is not executed." '"Вы не выбрали рабочее место, перемещение не выполняется."
            s47 = "The warehouse has not changed, moving is not executed." '"Склад не изменился, перемещение не выполняется."
            s48 = "The warehouse has not changed, moving is not executed." '"Склад не изменился, перемещение не выполняется."
            s49 = "You wish to save history of moving?" '"Вы желаете сохранить историю перемещения?"
            s50 = "You have not marked the device for moving. The device inside of the container cannot be moved." '"Вы не отметили устройство для перемещения. Устройство внутри контейнера нельзя переместить."
            s51 = "There are no the devices marked on deleting." '"Отсутствуют отмеченные на удалении устройства."
            s52 = "You really wish to delete the marked devices?" '"Вы действительно желаете удалить отмеченные устройства?"
            ' The messages from s53 on that begin with " - " read as a suffix to the text placed
            ' before them.
            s53 = " - it is impossible to delete, since there are components, delete at first them." '" - невозможно удалить, т.к. есть комплектующие, сначала удалите их."
            s54 = " - it is impossible to delete, since the device has materials, delete at first them." '" - невозможно удалить, т.к. за данным устройством числятся материалы, сначала их удалите."
            s55 = "You have not chosen the device." '"Вы не выбрали устройство."
            s56 = " - the Device cannot contain components." '" - в Устройство нельзя добавлять комплектующие."
            s57 = "There are no the devices marked on addition in the container." '"Отсутствуют отмеченные на добавлении в контейнер устройства."
            s58 = " - Cannot be the container since it is marked for moving to the container." '" - невозможно - т.к. он отмечен на перемещении в контейнер."
            s59 = "The device which will be the container is not chosen." '"Не выбрано устройство, которое станет контейнером."
            ' Matches the copy count rule of 1 to 10.
            s60 = "Admissible number of copies from 1 up to 10." '"Допустимое количество копий от 1 до 10."
            s61 = "It is supposed to copy the device with components," & vbCr & "instead of components without the device." '"Предполагается, копирование устройства с комплектующими," & vbCr & "вместо комплектующих без устройства."
            s62 = " - is not present in the table, probably, the device has been deleted by other employee on a network." '" - отсутствует в таблице, возможно, его удалил другой пользователь в сети."
            s63 = "You have not chosen model of the device." '"Вы не выбрали модель устройства."
            s64 = "Programs are not found." & vbCr & "Will enter new?" '"Программы не найдены." & vbCr & "Будем вводить новое?"
            s65 = "The history of movings is not started." '"Нет начатой истории перемещений."
            s66 = "The device does not have account materials." '"За устройством не числятся материалы."
            s67 = "The scheduled jobs are not present." & vbCr & "Will enter new?" '"Нет намеченных работ." & vbCr & "Будем вводить новые?"
            s68 = "The completed works are not present." & vbCr & "Will enter new?" '"Нет произведенных работ." & vbCr & "Будем вводить новые?"
            s69 = "Norms of stores are not present." & vbCr & "Will enter new?" '"Нет норм материалов." & vbCr & "Будем вводить новые?"
            s70 = "Account materials are not found." '"Учётные материалы не найдены."
            s71 = "Request are not present. Will choose new?" '"Нет заявок. Будем выбирать новую?"

            ' The same Save, Add and Delete captions are repeated for the employee page (Button24,
            ' Button22, Button23) and the workplace page (Button34, Button32, Button33).
            Button1.Text = "Save data" '"Сохранить данные"
            Button3.Text = "Add data" '"Добавить данные"
            Button2.Text = "To delete" '"Удалить"

            ToolTip1.ToolTipTitle = "Purpose of the button" '"Назначение кнопки"
            ToolTip2.ToolTipTitle = "Purpose of the button" '"Назначение кнопки"
            ToolTip3.ToolTipTitle = "Purpose of the button" '"Назначение кнопки"
            ToolTip4.ToolTipTitle = "Purpose of the button" '"Назначение кнопки"
            ToolTip5.ToolTipTitle = "Purpose of the button" '"Назначение кнопки"
            ToolTip6.ToolTipTitle = "Purpose of the button" '"Назначение кнопки"

            ' The window title says records are added through the context menu; those menu items
            ' are shown or hidden by access rights at the end of this method.
            Me.Text = "Placing of equipment ( for addition of records use the contextual menu )" '"Размещение оборудования ( для добавления записей используйте контекстное меню )"
            CheckBox1.Text = "First symbol" '"Первый символ"

            TabPage1.Text = "Company" '"Фирма"
            Label6.Text = "Name" '"Наименование"
            Label1.Text = "Postal address" '"Почтовый адрес"
            Label2.Text = "Legal address" '"Юридический адрес"
            Label3.Text = "Phone" '"Телефон"
            Label4.Text = "Fax" '"Факс"
            Label7.Text = "Room" '"Кабинет"
            Label8.Text = "Floor" '"Этаж"
            Label5.Text = "E-mail"
            Label9.Text = "Note" '"Примечание"

            TabPage6.Text = "Boss" '"Директор"
            TabPage7.Text = "Secretary" '"Секретарь"
            TabPage8.Text = "Contact person" '"Контактное лицо"

            Label11.Text = "Name" '"Наименование"
            Label10.Text = "Phone" '"Телефон"

            Label13.Text = "Name" '"Наименование"
            Label12.Text = "Phone" '"Телефон"

            Label15.Text = "Name" '"Наименование"
            Label14.Text = "Phone" '"Телефон"

            ' The F6 and F5 hints in the tooltips describe keyboard shortcuts, so keep them in
            ' step with the key handling if those keys change.
            ToolTip2.SetToolTip(Button6, "Search, continue - F6") '"Искать, продолжить - F6"
            ToolTip2.SetToolTip(Button69, "Expand tree") '"Развернуть дерево"
            ToolTip2.SetToolTip(Button70, "Collapse tree") '"Свернуть дерево"
            ToolTip2.SetToolTip(Button9, "Search of the employee") '"Поиск сотрудника"
            ToolTip2.SetToolTip(Button39, "No employee") '"Нет сотрудника"
            ToolTip2.SetToolTip(Button10, "Search of the employee") '"Поиск сотрудника"
            ToolTip2.SetToolTip(Button40, "No employee") '"Нет сотрудника"
            ToolTip2.SetToolTip(Button11, "Search of the employee") '"Поиск сотрудника"
            ToolTip2.SetToolTip(Button41, "No employee") '"Нет сотрудника"

            'GroupBox2
            GroupBox2.Text = " File of a picture " '" Файл картинки "
            'Button4
            ToolTip1.SetToolTip(Button4, "To choose a file") '"Выбрать файл"
            ' The same tooltip is set on four ToolTip components, so the text appears whichever of
            ' them is active.
            ToolTip2.SetToolTip(Button4, "To choose a file") '"Выбрать файл"
            ToolTip3.SetToolTip(Button4, "To choose a file") '"Выбрать файл"
            ToolTip4.SetToolTip(Button4, "To choose a file") '"Выбрать файл"
            'Button8
            ToolTip1.SetToolTip(Button8, "No picture") '"Нет картинки"
            ToolTip2.SetToolTip(Button8, "No picture") '"Нет картинки"
            ToolTip3.SetToolTip(Button8, "No picture") '"Нет картинки"
            ToolTip4.SetToolTip(Button8, "No picture") '"Нет картинки"
            'Button7
            ToolTip1.SetToolTip(Button7, "Viewing of a picture") '"Просмотр картинки"
            ToolTip2.SetToolTip(Button7, "Viewing of a picture") '"Просмотр картинки"
            ToolTip3.SetToolTip(Button7, "Viewing of a picture") '"Просмотр картинки"
            ToolTip4.SetToolTip(Button7, "Viewing of a picture") '"Просмотр картинки"

            TabPage2.Text = "Subdivision" '"Подразделение"
            Label24.Text = "Name" '"Наименование"
            Label23.Text = "Postal address" '"Почтовый адрес"
            Label22.Text = "Legal address" '"Юридический адрес"
            Label21.Text = "Phone" '"Телефон"
            Label20.Text = "Fax" '"Факс"
            Label18.Text = "Room" '"Кабинет"
            Label17.Text = "Floor" '"Этаж"
            Label19.Text = "E-mail"
            Label16.Text = "Note" '"Примечание"

            TabPage9.Text = "Manager" '"Руководитель"
            Label26.Text = "Name" '"Наименование"
            Label25.Text = "Phone" '"Телефон"
            ToolTip3.SetToolTip(Button12, "Search of the employee") '"Поиск сотрудника"
            ToolTip3.SetToolTip(Button42, "No employee") '"Нет сотрудника"
            TabPage3.Text = "Department" '"Отдел"
            Label37.Text = "Name" '"Наименование"
            Label36.Text = "Postal address" '"Почтовый адрес"
            Label35.Text = "Legal address" '"Юридический адрес"
            Label34.Text = "Phone" '"Телефон"
            Label33.Text = "Fax" '"Факс"
            Label31.Text = "Room" '"Кабинет"
            Label30.Text = "Floor" '"Этаж"
            Label32.Text = "E-mail"
            Label29.Text = "Note" '"Примечание"
            TabPage10.Text = "Chief" '"Начальник"
            Label28.Text = "Name" '"Наименование"
            Label27.Text = "Phone" '"Телефон"
            ToolTip4.SetToolTip(Button13, "Search of the employee") '"Поиск сотрудника"
            ToolTip4.SetToolTip(Button47, "No employee") '"Нет сотрудника"
            TabPage5.Text = "Employee" '"Сотрудник"
            Label46.Text = "Name" '"Наименование"
            Label45.Text = "Post" '"Должность"
            Label44.Text = "Location" '"Расположение"
            Label43.Text = "Phone" '"Телефон"
            Label42.Text = "Fax" '"Факс"
            Label40.Text = "Room" '"Кабинет"
            Label39.Text = "Floor" '"Этаж"
            TabPage11.Text = "Primary data" '"Первичные данные"
            TabPage12.Text = "Network" '"Сеть"
            ' This caption keeps its padding spaces and, unlike its neighbours, has no alternate
            ' text beside it.
            TabPage13.Text = " In addition "
            TabPage17.Text = "Employees" '"Сотрудники"
            Label41.Text = "E-mail"
            Label47.Text = "Mobile phone" '"Мобильный телефон"
            Label48.Text = "Pager"
            Label54.Text = "Network name" '"Сетевое имя"
            Label51.Text = "Number" '"Табельный номер"
            Label49.Text = "Date of employment" '"Дата приема"
            Label50.Text = "Date of dismissal" '"Дата увольнения"
            cPeopleI.Text = "To include at the common import" '"Включать в общий импорт"
            Label52.Text = "File of import" '"Файл импорта"
            Label53.Text = "File of configuration" '"Файл конфигурации"
            Label55.Text = "Domain"
            Label56.Text = "Workplace" '"Раб.место"
            ToolTip5.SetToolTip(Button65, "Search in the list") '"Поиск в списке"
            ToolTip5.SetToolTip(Button14, "Search in the list") '"Поиск в списке"
            ToolTip5.SetToolTip(Button21, "Search of a workplace") '"Поиск раб.места"
            ToolTip5.SetToolTip(Button48, "No workplace") '"Нет раб.места"
            ToolTip5.SetToolTip(Button20, "To choose a file") '"Выбрать файл"
            ToolTip5.SetToolTip(Button18, "Import of data") '"Импорт данных"
            ToolTip5.SetToolTip(Button19, "No file") '"Нет файла"
            ToolTip5.SetToolTip(Button16, "No file") '"Нет файла"
            ToolTip5.SetToolTip(Button17, "To choose a file") '"Выбрать файл"
            ToolTip5.SetToolTip(Button15, "To show configuration") '"Показать конфигурацию"
            Label57.Text = "IP address" '"IP адрес"
            Label58.Text = "Mask" '"Маска"
            Label59.Text = "Sluice" '"Шлюз"
            Label62.Text = "DNS1" '"ДНС1"
            Label61.Text = "DNS2" '"ДНС2"
            Label60.Text = "MAC" '"МАС"
            Label63.Text = "Parameters" '"Параметры"
            Label64.Text = "Additional" '"Дополнительно"
            Button24.Text = "Save data" '"Сохранить данные"
            Button22.Text = "Add data" '"Добавить данные"
            Button23.Text = "To delete" '"Удалить"
            Label38.Text = "Note" '"Примечание"
            ' cMol and cService mark an employee as responsible or as service staff; their
            ' CheckedChanged events are wired to setChangeNew below.
            cMol.Text = "Responsible employee" '"Ответственный сотрудник"
            cService.Text = "Service employee" '"Сервисный сотрудник"
            GroupBox10.Text = " Responsible employees " '" Ответственные сотрудники "
            GroupBox9.Text = " Service employees " '" Сервисные сотрудники "
            ToolTip5.SetToolTip(Button46, "Search of the employee") '"Поиск сотрудника"
            ToolTip5.SetToolTip(Button45, "To delete record") '"Удалить запись"
            ToolTip5.SetToolTip(Button44, "Search of the employee") '"Поиск сотрудника"
            ToolTip5.SetToolTip(Button43, "To delete record") '"Удалить запись"

            TabPage4.Text = "Workplace" '"Раб.место"
            Label71.Text = "Name" '"Наименование"
            Label70.Text = "Description" '"Описание"
            Label69.Text = "Location" '"Расположение"
            Label68.Text = "Phone" '"Телефон"
            Label67.Text = "Fax" '"Факс"
            Label66.Text = "Room" '"Кабинет"
            Label65.Text = "Floor" '"Этаж"
            TabPage14.Text = "Primary data" '"Первичные данные"
            TabPage15.Text = "Network" '"Сеть"
            TabPage16.Text = "Employees" '"Сотрудники"
            Label79.Text = "E-mail"
            Label74.Text = "Network name" '"Сетевое имя"
            Label75.Text = "Note" '"Примечание"
            cPlaceI.Text = "To include at the common import" '"Включать в общий импорт"
            Label81.Text = "File of import" '"Файл импорта"
            Label76.Text = "File of configuration" '"Файл конфигурации"
            Label73.Text = "Domain"
            Label72.Text = "Employee" '"Сотрудник"
            ToolTip6.SetToolTip(Button31, "To choose a file") '"Выбрать файл"
            ToolTip6.SetToolTip(Button27, "Import of data") '"Импорт данных"
            ToolTip6.SetToolTip(Button29, "No file") '"Нет файла"
            ToolTip6.SetToolTip(Button66, "Search in the list") '"Поиск в списке"
            ToolTip6.SetToolTip(Button25, "Search of the employee") '"Поиск сотрудника"
            ToolTip6.SetToolTip(Button49, "No employee") '"Нет сотрудника"
            ToolTip6.SetToolTip(Button28, "No file") '"Нет файла"
            ToolTip6.SetToolTip(Button26, "To choose a file") '"Выбрать файл"
            ToolTip6.SetToolTip(Button30, "To show configuration") '"Показать конфигурацию"
            Label90.Text = "IP address" '"IP адрес"
            Label89.Text = "Mask" '"Маска"
            Label88.Text = "Sluice" '"Шлюз"
            Label87.Text = "DNS1" '"ДНС1"
            Label86.Text = "DNS2" '"ДНС2"
            Label85.Text = "MAC" '"МАС"
            Label84.Text = "Parameters" '"Параметры"
            Label83.Text = "Additional" '"Дополнительно"
            Button34.Text = "Save data" '"Сохранить данные"
            Button32.Text = "Add data" '"Добавить данные"
            Button33.Text = "To delete" '"Удалить"
            GroupBox3.Text = " Responsible employees " '" Ответственные сотрудники "
            GroupBox6.Text = " Service employees " '" Сервисные сотрудники "
            ToolTip6.SetToolTip(Button35, "Search of the employee") '"Поиск сотрудника"
            ToolTip6.SetToolTip(Button36, "To delete record") '"Удалить запись"
            ToolTip6.SetToolTip(Button38, "Search of the employee") '"Поиск сотрудника"
            ToolTip6.SetToolTip(Button37, "To delete record") '"Удалить запись"

            TabPage18.Text = "Warehouse" '"Склад"
            Label78.Text = "Name" '"Наименование"
            Label77.Text = "Location" '"Расположение"
            Label82.Text = "Responsible employee" '"Ответственный сотрудник"
            ToolTip1.SetToolTip(Button51, "Search of the employee") '"Поиск сотрудника"
            ToolTip1.SetToolTip(Button50, "No employee") '"Нет сотрудника"
            Label80.Text = "Note" '"Примечание"

            TabPage19.Text = "Devices" '"Устройства"

            CheckBox2.Text = "First symbol" '"Первый символ"

            ToolTip1.SetToolTip(Button52, "To move from the container") '"Переместить из контейнера"
            ToolTip1.SetToolTip(Button53, "To move to the employee") '"Переместить на сотрудника"
            ToolTip1.SetToolTip(Button54, "To move to a workplace") '"Переместить на раб.место"
            ToolTip1.SetToolTip(Button55, "To move on a warehouse") '"Переместить на склад"
            ToolTip1.SetToolTip(Button56, "To delete devices - Delete") '"Удалить устройства - Delete"
            ToolTip1.SetToolTip(Button57, "To add the device through the prototype") '"Добавить устройство по прототипу"
            ToolTip1.SetToolTip(Button59, "To mark all devices") '"Отметить все устройства"
            ToolTip1.SetToolTip(Button61, "To delete a mark") '"Снять отметку"
            ToolTip1.SetToolTip(Button60, "Refresh data - F5") '"Обновить данные - F5"

            ToolTip1.SetToolTip(Button58, "Expand tree") '"Развернуть дерево"
            ToolTip1.SetToolTip(Button62, "Collapse tree") '"Свернуть дерево"
            ToolTip1.SetToolTip(Button63, "Search, continue - F6") '"Искать, продолжить - F6"

            ' Menu captions carrying a key name (Double click, Insert, Delete) describe shortcuts
            ' handled elsewhere, so a caption and its key must change together.
            item_move.Text = "To move to the container" '"Переместить в контейнер"
            Item_Details.Text = "In detail - Double click" '"Подробно - Двойное нажатие"
            MenuItem11.Text = "To add the device - Insert" '"Добавить устройство - Insert"
            item_clone.Text = "To clone" '"Клонировать"
            ItemPlan.Text = "Scheduled jobs" '"Намеченные работы"
            itemHistory.Text = "Completed works" '"Произведенные работы"
            itemHistoryMove.Text = "History of movings" '"История перемещений"
            item_showOutlay.Text = "To show account materials" '"Показать учётные материалы"

            MenuItem17.Text = "Data on the device" '"Данные по устройству"
            MenuItem8.Text = "Documents" '"Составление документов"
            MenuItem19.Text = "Putting into operation" '"Ввод в эксплуатацию"
            MenuItem21.Text = "Receipt" '"Накладная"
            MenuItem22.Text = "Order" '"Заказ-наряд"
            MenuItem20.Text = "Deactivating" '"Вывод из эксплуатации"
            MenuItem23.Text = "Print report" '"Распечатать отчёт"
            MenuItem24.Text = "Edit template" '"Редактировать шаблон"

            MenuItem50.Text = "To show the request" '"Показать заявку"

            ' MenuItem1 to MenuItem5 and MenuItem10 are the add menus whose Visible state is set
            ' by table rights at the end.
            MenuItem1.Text = "To add company" '"Добавить фирму"
            MenuItem2.Text = "To add subdivision" '"Добавить подразделение"
            MenuItem3.Text = "To add department" '"Добавить отдел"
            MenuItem4.Text = "To add employee" '"Добавить сотрудника"
            MenuItem5.Text = "To add workplace" '"Добавить раб.место"
            MenuItem10.Text = "To add warehouse" '"Добавить склад"
            MenuItem7.Text = "Software" '"Программное обеспечение"
            MenuItem30.Text = "Scheduled jobs" '"Намеченные работы"
            MenuItem31.Text = "Completed works" '"Произведенные работы"
            MenuItem40.Text = "To show account materials" '"Показать учётные материалы"
            MenuItem32.Text = "Norms of stores" '"Нормы материалов"
            MenuItem25.Text = "To move" '"Переместить"

            MenuItem26.Text = "Save data" '"Сохранить данные"
            MenuItem27.Text = "Add data - Insert" '"Добавить данные - Insert"
            MenuItem28.Text = "Delete data - Delete" '"Удалить данные - Delete"
            Button5.Text = "Helpmate" '"Помощник"

        End If

        'trv1dev
        Call SetPgr(5)
        trv1dev.ImageList = iml1Dev
        'lsv1dev
        iml2Dev.Images.Add(pct1dev.Image)
        lsv1dev.SmallImageList = iml2Dev
        lsv1dev.View = View.Details
        ' The header text comes from s41, so this call must stay after the language block or the
        ' column keeps the other caption.
        lsv1dev.Columns.Add(s41, 1000, HorizontalAlignment.Left)

        'lsvNetS
        iml1.Images.Add(pctIP.Image)
        lsvNetS.SmallImageList = iml1
        lsvNetS.View = View.Details
        ' lsvNetS and lsvP share one column layout (IP, mask, gateway, DNS1, DNS2, MAC,
        ' parameters, additional), so any change must be made to both lists.
        lsvNetS.Columns.Add(s15, 120, HorizontalAlignment.Left)
        lsvNetS.Columns.Add(s16, 120, HorizontalAlignment.Left)
        lsvNetS.Columns.Add(s17, 120, HorizontalAlignment.Left)
        lsvNetS.Columns.Add(s18, 120, HorizontalAlignment.Left)
        lsvNetS.Columns.Add(s19, 120, HorizontalAlignment.Left)
        lsvNetS.Columns.Add(s20, 120, HorizontalAlignment.Left)
        lsvNetS.Columns.Add(s21, 150, HorizontalAlignment.Left)
        lsvNetS.Columns.Add(s22, 150, HorizontalAlignment.Left)
        Call SetHeader(Me, lsvNetS)
        'lsvP
        iml2.Images.Add(pctIP.Image)
        lsvP.SmallImageList = iml2
        lsvP.View = View.Details
        lsvP.Columns.Add(s15, 120, HorizontalAlignment.Left)
        lsvP.Columns.Add(s16, 120, HorizontalAlignment.Left)
        lsvP.Columns.Add(s17, 120, HorizontalAlignment.Left)
        lsvP.Columns.Add(s18, 120, HorizontalAlignment.Left)
        lsvP.Columns.Add(s19, 120, HorizontalAlignment.Left)
        lsvP.Columns.Add(s20, 120, HorizontalAlignment.Left)
        lsvP.Columns.Add(s21, 150, HorizontalAlignment.Left)
        lsvP.Columns.Add(s22, 150, HorizontalAlignment.Left)
        Call SetHeader(Me, lsvP)
        'txtNameFirm
        txtNameFirm.Text = EmptyString
        'txtAdrFirm
        txtAdrFirm.Text = EmptyString
        'txtUAdrFirm
        txtUAdrFirm.Text = EmptyString
        'txtPhoneFirm
        txtPhoneFirm.Text = EmptyString
        'txtFaxFirm
        txtFaxFirm.Text = EmptyString
        'txtEMailFirm
        txtEMailFirm.Text = EmptyString
        'txtRoomFirm
        txtRoomFirm.Text = EmptyString
        'txtFloorFirm
        txtFloorFirm.Text = EmptyString
        'txtNoteFirm
        txtNoteFirm.Text = EmptyString
        'txtPhoneBFirm
        txtPhoneBFirm.Text = EmptyString
        'txtPhoneSFirm
        txtPhoneSFirm.Text = EmptyString
        'txtPhoneRFirm
        txtPhoneRFirm.Text = EmptyString
        'txtNameFirm
        AddHandler txtNameFirm.Leave, AddressOf RefrTxt
        ' Text fields are wired three ways: Leave runs RefrTxt, KeyDown runs setKeyDown, and
        ' TextChanged runs setChange for company, subdivision, department and employee fields or
        ' setChangeNew for workplace and warehouse fields. Note, Fio and second-phone fields get
        ' no KeyDown handler.
        AddHandler txtNameFirm.KeyDown, AddressOf setKeyDown
        'txtAdrFirm
        AddHandler txtAdrFirm.Leave, AddressOf RefrTxt
        ' Most fields are cleared before their TextChanged handler is attached, so clearing them
        ' does not run the handler. The Fio fields, txtDolS, txtNFileIS, txtPlaceS, txtNFileIP and
        ' txtPeopleP are cleared after it is attached, so their clearing does run it during setup.
        AddHandler txtAdrFirm.KeyDown, AddressOf setKeyDown
        'txtUAdrFirm
        AddHandler txtUAdrFirm.Leave, AddressOf RefrTxt
        AddHandler txtUAdrFirm.KeyDown, AddressOf setKeyDown
        'txtPhoneFirm
        AddHandler txtPhoneFirm.Leave, AddressOf RefrTxt
        AddHandler txtPhoneFirm.KeyDown, AddressOf setKeyDown
        'txtFaxFirm
        AddHandler txtFaxFirm.Leave, AddressOf RefrTxt
        AddHandler txtFaxFirm.KeyDown, AddressOf setKeyDown
        'txtEMailFirm
        AddHandler txtEMailFirm.Leave, AddressOf RefrTxt
        AddHandler txtEMailFirm.KeyDown, AddressOf setKeyDown
        'txtRoomFirm
        AddHandler txtRoomFirm.Leave, AddressOf RefrTxt
        AddHandler txtRoomFirm.KeyDown, AddressOf setKeyDown
        'txtFloorFirm
        AddHandler txtFloorFirm.Leave, AddressOf RefrTxt
        AddHandler txtFloorFirm.KeyDown, AddressOf setKeyDown
        'txtNoteFirm
        AddHandler txtNoteFirm.Leave, AddressOf RefrTxt
        'txtPhoneBFirm
        AddHandler txtPhoneBFirm.Leave, AddressOf RefrTxt
        'txtPhoneSFirm
        AddHandler txtPhoneSFirm.Leave, AddressOf RefrTxt
        'txtPhoneRFirm
        AddHandler txtPhoneRFirm.Leave, AddressOf RefrTxt
        'txtNameFirm
        AddHandler txtNameFirm.TextChanged, AddressOf setChange
        'txtAdrFirm
        AddHandler txtAdrFirm.TextChanged, AddressOf setChange
        'txtUAdrFirm
        AddHandler txtUAdrFirm.TextChanged, AddressOf setChange
        'txtPhoneFirm
        AddHandler txtPhoneFirm.TextChanged, AddressOf setChange
        'txtFaxFirm
        AddHandler txtFaxFirm.TextChanged, AddressOf setChange
        'txtEMailFirm
        AddHandler txtEMailFirm.TextChanged, AddressOf setChange
        'txtRoomFirm
        AddHandler txtRoomFirm.TextChanged, AddressOf setChange
        'txtFloorFirm
        AddHandler txtFloorFirm.TextChanged, AddressOf setChange
        'txtNoteFirm
        AddHandler txtNoteFirm.TextChanged, AddressOf setChange
        'txtPhoneBFirm
        AddHandler txtPhoneBFirm.TextChanged, AddressOf setChange
        'txtFioBFirm
        AddHandler txtFioBFirm.TextChanged, AddressOf setChange
        'txtPhoneSFirm
        AddHandler txtPhoneSFirm.TextChanged, AddressOf setChange
        'txtFioSFirm
        AddHandler txtFioSFirm.TextChanged, AddressOf setChange
        'txtPhoneRFirm
        AddHandler txtPhoneRFirm.TextChanged, AddressOf setChange
        'txtFioRFirm
        AddHandler txtFioRFirm.TextChanged, AddressOf setChange
        'txtNFile1
        txtNFile1.Text = EmptyString
        'txtFioBFirm
        txtFioBFirm.Text = EmptyString
        'txtFioSFirm
        txtFioSFirm.Text = EmptyString
        'txtFioRFirm
        txtFioRFirm.Text = EmptyString
        'txtNameShop
        txtNameShop.Text = EmptyString
        'txtAdrShop
        txtAdrShop.Text = EmptyString
        'txtUAdrShop
        txtUAdrShop.Text = EmptyString
        'txtPhoneShop
        txtPhoneShop.Text = EmptyString
        'txtFaxShop
        txtFaxShop.Text = EmptyString
        'txtEMailShop
        txtEMailShop.Text = EmptyString
        'txtRoomShop
        txtRoomShop.Text = EmptyString
        'txtFloorShop
        txtFloorShop.Text = EmptyString
        'txtNoteShop
        txtNoteShop.Text = EmptyString
        'txtPhoneBShop
        txtPhoneBShop.Text = EmptyString
        'txtNameShop
        AddHandler txtNameShop.Leave, AddressOf RefrTxt
        'txtAdrShop
        AddHandler txtAdrShop.Leave, AddressOf RefrTxt
        'txtUAdrShop
        AddHandler txtUAdrShop.Leave, AddressOf RefrTxt
        'txtPhoneShop
        AddHandler txtPhoneShop.Leave, AddressOf RefrTxt
        'txtFaxShop
        AddHandler txtFaxShop.Leave, AddressOf RefrTxt
        'txtEMailShop
        AddHandler txtEMailShop.Leave, AddressOf RefrTxt
        'txtRoomShop
        AddHandler txtRoomShop.Leave, AddressOf RefrTxt
        'txtFloorShop
        AddHandler txtFloorShop.Leave, AddressOf RefrTxt
        'txtNoteShop
        AddHandler txtNoteShop.Leave, AddressOf RefrTxt
        'txtPhoneBShop
        AddHandler txtPhoneBShop.Leave, AddressOf RefrTxt
        'txtNameShop
        AddHandler txtNameShop.KeyDown, AddressOf setKeyDown
        'txtAdrShop
        AddHandler txtAdrShop.KeyDown, AddressOf setKeyDown
        'txtUAdrShop
        AddHandler txtUAdrShop.KeyDown, AddressOf setKeyDown
        'txtPhoneShop
        AddHandler txtPhoneShop.KeyDown, AddressOf setKeyDown
        'txtFaxShop
        AddHandler txtFaxShop.KeyDown, AddressOf setKeyDown
        'txtEMailShop
        AddHandler txtEMailShop.KeyDown, AddressOf setKeyDown
        'txtRoomShop
        AddHandler txtRoomShop.KeyDown, AddressOf setKeyDown
        'txtFloorShop
        AddHandler txtFloorShop.KeyDown, AddressOf setKeyDown
        'txtNameShop
        AddHandler txtNameShop.TextChanged, AddressOf setChange
        'txtAdrShop
        AddHandler txtAdrShop.TextChanged, AddressOf setChange
        'txtUAdrShop
        AddHandler txtUAdrShop.TextChanged, AddressOf setChange
        'txtPhoneShop
        AddHandler txtPhoneShop.TextChanged, AddressOf setChange
        'txtFaxShop
        AddHandler txtFaxShop.TextChanged, AddressOf setChange
        'txtEMailShop
        AddHandler txtEMailShop.TextChanged, AddressOf setChange
        'txtRoomShop
        AddHandler txtRoomShop.TextChanged, AddressOf setChange
        'txtFloorShop
        AddHandler txtFloorShop.TextChanged, AddressOf setChange
        'txtNoteShop
        AddHandler txtNoteShop.TextChanged, AddressOf setChange
        'txtPhoneBShop
        AddHandler txtPhoneBShop.TextChanged, AddressOf setChange
        'txtFioBShop
        AddHandler txtFioBShop.TextChanged, AddressOf setChange
        'txtFioBShop
        txtFioBShop.Text = EmptyString
        'txtNameSite
        txtNameSite.Text = EmptyString
        'txtAdrSite
        txtAdrSite.Text = EmptyString
        'txtUAdrSite
        txtUAdrSite.Text = EmptyString
        'txtPhoneSite
        txtPhoneSite.Text = EmptyString
        'txtFaxSite
        txtFaxSite.Text = EmptyString
        'txtEMailSite
        txtEMailSite.Text = EmptyString
        'txtRoomSite
        txtRoomSite.Text = EmptyString
        'txtFloorSite
        txtFloorSite.Text = EmptyString
        'txtNoteSite
        txtNoteSite.Text = EmptyString
        'txtPhoneBSite
        txtPhoneBSite.Text = EmptyString
        'txtNameSite
        AddHandler txtNameSite.Leave, AddressOf RefrTxt
        'txtAdrSite
        AddHandler txtAdrSite.Leave, AddressOf RefrTxt
        'txtUAdrSite
        AddHandler txtUAdrSite.Leave, AddressOf RefrTxt
        'txtPhoneSite
        AddHandler txtPhoneSite.Leave, AddressOf RefrTxt
        'txtFaxSite
        AddHandler txtFaxSite.Leave, AddressOf RefrTxt
        'txtEMailSite
        AddHandler txtEMailSite.Leave, AddressOf RefrTxt
        'txtRoomSite
        AddHandler txtRoomSite.Leave, AddressOf RefrTxt
        'txtFloorSite
        AddHandler txtFloorSite.Leave, AddressOf RefrTxt
        'txtNoteSite
        AddHandler txtNoteSite.Leave, AddressOf RefrTxt
        'txtPhoneBSite
        AddHandler txtPhoneBSite.Leave, AddressOf RefrTxt
        'txtNameSite
        AddHandler txtNameSite.KeyDown, AddressOf setKeyDown
        'txtAdrSite
        AddHandler txtAdrSite.KeyDown, AddressOf setKeyDown
        'txtUAdrSite
        AddHandler txtUAdrSite.KeyDown, AddressOf setKeyDown
        'txtPhoneSite
        AddHandler txtPhoneSite.KeyDown, AddressOf setKeyDown
        'txtFaxSite
        AddHandler txtFaxSite.KeyDown, AddressOf setKeyDown
        'txtEMailSite
        AddHandler txtEMailSite.KeyDown, AddressOf setKeyDown
        'txtRoomSite
        AddHandler txtRoomSite.KeyDown, AddressOf setKeyDown
        'txtFloorSite
        AddHandler txtFloorSite.KeyDown, AddressOf setKeyDown
        'txtNameSite
        AddHandler txtNameSite.TextChanged, AddressOf setChange
        'txtAdrSite
        AddHandler txtAdrSite.TextChanged, AddressOf setChange
        'txtUAdrSite
        AddHandler txtUAdrSite.TextChanged, AddressOf setChange
        'txtPhoneSite
        AddHandler txtPhoneSite.TextChanged, AddressOf setChange
        'txtFaxSite
        AddHandler txtFaxSite.TextChanged, AddressOf setChange
        'txtEMailSite
        AddHandler txtEMailSite.TextChanged, AddressOf setChange
        'txtRoomSite
        AddHandler txtRoomSite.TextChanged, AddressOf setChange
        'txtFloorSite
        AddHandler txtFloorSite.TextChanged, AddressOf setChange
        'txtNoteSite
        AddHandler txtNoteSite.TextChanged, AddressOf setChange
        'txtPhoneBSite
        AddHandler txtPhoneBSite.TextChanged, AddressOf setChange
        'txtFioBSite
        AddHandler txtFioBSite.TextChanged, AddressOf setChange
        'txtFioBSite
        txtFioBSite.Text = EmptyString
        'txtFioS
        txtFioS.Text = EmptyString
        'txtAdrS
        txtAdrS.Text = EmptyString
        'txtPhoneS
        txtPhoneS.Text = EmptyString
        'txtFaxS
        txtFaxS.Text = EmptyString
        'txtRoomS
        txtRoomS.Text = EmptyString
        'txtFloorS
        txtFloorS.Text = EmptyString
        'txtEMailS
        txtEMailS.Text = EmptyString
        'txtPadS
        txtPadS.Text = EmptyString
        'txtSotS
        txtSotS.Text = EmptyString
        'txtNetNameS
        txtNetNameS.Text = EmptyString
        'txtTnS
        txtTnS.Text = EmptyString
        'txtNoteS
        txtNoteS.Text = EmptyString
        'txtFioS
        AddHandler txtFioS.Leave, AddressOf RefrTxt
        'txtAdrS
        AddHandler txtAdrS.Leave, AddressOf RefrTxt
        'txtPhoneS
        AddHandler txtPhoneS.Leave, AddressOf RefrTxt
        'txtFaxS
        AddHandler txtFaxS.Leave, AddressOf RefrTxt
        'txtRoomS
        AddHandler txtRoomS.Leave, AddressOf RefrTxt
        'txtFloorS
        AddHandler txtFloorS.Leave, AddressOf RefrTxt
        'txtEMailS
        AddHandler txtEMailS.Leave, AddressOf RefrTxt
        'txtPadS
        AddHandler txtPadS.Leave, AddressOf RefrTxt
        'txtSotS
        AddHandler txtSotS.Leave, AddressOf RefrTxt
        'txtNetNameS
        AddHandler txtNetNameS.Leave, AddressOf RefrTxt
        'txtTnS
        AddHandler txtTnS.Leave, AddressOf RefrTxt
        'txtNoteS
        AddHandler txtNoteS.Leave, AddressOf RefrTxt
        'txtFioS
        AddHandler txtFioS.KeyDown, AddressOf setKeyDown

        'txtDolS
        AddHandler txtDolS.KeyDown, AddressOf setKeyDown

        'txtAdrS
        AddHandler txtAdrS.KeyDown, AddressOf setKeyDown
        'txtPhoneS
        AddHandler txtPhoneS.KeyDown, AddressOf setKeyDown
        'txtFaxS
        AddHandler txtFaxS.KeyDown, AddressOf setKeyDown
        'txtRoomS
        AddHandler txtRoomS.KeyDown, AddressOf setKeyDown
        'txtFloorS
        AddHandler txtFloorS.KeyDown, AddressOf setKeyDown
        'txtFioS
        AddHandler txtFioS.TextChanged, AddressOf setChange
        'txtAdrS
        AddHandler txtAdrS.TextChanged, AddressOf setChange
        'txtPhoneS
        AddHandler txtPhoneS.TextChanged, AddressOf setChange
        'txtFaxS
        AddHandler txtFaxS.TextChanged, AddressOf setChange
        'txtRoomS
        AddHandler txtRoomS.TextChanged, AddressOf setChange
        'txtFloorS
        AddHandler txtFloorS.TextChanged, AddressOf setChange
        'txtEMailS
        AddHandler txtEMailS.TextChanged, AddressOf setChange
        'txtPadS
        AddHandler txtPadS.TextChanged, AddressOf setChange
        'txtSotS
        AddHandler txtSotS.TextChanged, AddressOf setChange
        'txtNetNameS
        AddHandler txtNetNameS.TextChanged, AddressOf setChange
        'txtTnS
        AddHandler txtTnS.TextChanged, AddressOf setChange
        'txtNoteS
        AddHandler txtNoteS.TextChanged, AddressOf setChange

        'txtDolS
        AddHandler txtDolS.TextChanged, AddressOf setChange

        'txtNFileIS
        AddHandler txtNFileIS.TextChanged, AddressOf setChange

        ' txtPlaceS uses setChange like the other employee text fields, while the check boxes,
        ' date pickers and domain combo that follow use setChangeNew.
        AddHandler txtPlaceS.TextChanged, AddressOf setChange
        'cPeopleI
        AddHandler cPeopleI.CheckedChanged, AddressOf setChangeNew
        'txtDatePr
        AddHandler txtDatePr.ValueChanged, AddressOf setChangeNew
        'txtDateUv
        AddHandler txtDateUv.ValueChanged, AddressOf setChangeNew
        'cmbDomainS
        AddHandler cmbDomainS.SelectedIndexChanged, AddressOf setChangeNew
        'cMol
        AddHandler cMol.CheckedChanged, AddressOf setChangeNew
        'cService
        AddHandler cService.CheckedChanged, AddressOf setChangeNew
        'txtIPS
        txtIPS.Text = EmptyString
        'txtMS
        txtMS.Text = EmptyString
        'txtShS
        txtShS.Text = EmptyString
        'txtDNS1S
        txtDNS1S.Text = EmptyString
        'txtDNS2S
        txtDNS2S.Text = EmptyString
        'txtParS
        txtParS.Text = EmptyString
        'txtMACS
        txtMACS.Text = EmptyString
        'txtDopIS
        txtDopIS.Text = EmptyString
        'txtIPS
        AddHandler txtIPS.Leave, AddressOf RefrTxt
        'txtMS
        AddHandler txtMS.Leave, AddressOf RefrTxt
        'txtShS
        AddHandler txtShS.Leave, AddressOf RefrTxt
        'txtDNS1S
        AddHandler txtDNS1S.Leave, AddressOf RefrTxt
        'txtDNS2S
        AddHandler txtDNS2S.Leave, AddressOf RefrTxt
        'txtParS
        AddHandler txtParS.Leave, AddressOf RefrTxt
        'txtMACS
        AddHandler txtMACS.Leave, AddressOf RefrTxt
        'txtDopIS
        AddHandler txtDopIS.Leave, AddressOf RefrTxt
        'txtIPS
        AddHandler txtIPS.KeyDown, AddressOf setKeyDown
        'txtMS
        AddHandler txtMS.KeyDown, AddressOf setKeyDown
        'txtShS
        AddHandler txtShS.KeyDown, AddressOf setKeyDown
        'txtDNS1S
        AddHandler txtDNS1S.KeyDown, AddressOf setKeyDown
        'txtDNS2S
        AddHandler txtDNS2S.KeyDown, AddressOf setKeyDown
        'txtParS
        AddHandler txtParS.KeyDown, AddressOf setKeyDown
        'txtMACS
        AddHandler txtMACS.KeyDown, AddressOf setKeyDown

        'txtDolS
        txtDolS.Text = EmptyString
        'txtNFileS
        txtNFileS.Text = EmptyString
        'txtNFileIS
        txtNFileIS.Text = EmptyString
        'txtPlaceS
        txtPlaceS.Text = EmptyString

        'txtNameP
        txtNameP.Text = EmptyString
        'txtHarP
        txtHarP.Text = EmptyString
        'txtAdrP
        txtAdrP.Text = EmptyString
        'txtPhoneP
        txtPhoneP.Text = EmptyString
        'txtFaxP
        txtFaxP.Text = EmptyString
        'txtRoomP
        txtRoomP.Text = EmptyString
        'txtFloorP
        txtFloorP.Text = EmptyString
        'txtEMailP
        txtEMailP.Text = EmptyString
        'txtNetNameP
        txtNetNameP.Text = EmptyString
        'txtNoteP
        txtNoteP.Text = EmptyString
        'txtNameP
        AddHandler txtNameP.Leave, AddressOf RefrTxt
        'txtHarP
        AddHandler txtHarP.Leave, AddressOf RefrTxt
        'txtAdrP
        AddHandler txtAdrP.Leave, AddressOf RefrTxt
        'txtPhoneP
        AddHandler txtPhoneP.Leave, AddressOf RefrTxt
        'txtFaxP
        AddHandler txtFaxP.Leave, AddressOf RefrTxt
        'txtRoomP
        AddHandler txtRoomP.Leave, AddressOf RefrTxt
        'txtFloorP
        AddHandler txtFloorP.Leave, AddressOf RefrTxt
        'txtEMailP
        AddHandler txtEMailP.Leave, AddressOf RefrTxt
        'txtNetNameP
        AddHandler txtNetNameP.Leave, AddressOf RefrTxt
        'txtNoteP
        AddHandler txtNoteP.Leave, AddressOf RefrTxt
        'txtNameP
        AddHandler txtNameP.KeyDown, AddressOf setKeyDown
        'txtHarP
        AddHandler txtHarP.KeyDown, AddressOf setKeyDown
        'txtAdrP
        AddHandler txtAdrP.KeyDown, AddressOf setKeyDown
        'txtPhoneP
        AddHandler txtPhoneP.KeyDown, AddressOf setKeyDown
        'txtFaxP
        AddHandler txtFaxP.KeyDown, AddressOf setKeyDown
        'txtRoomP
        AddHandler txtRoomP.KeyDown, AddressOf setKeyDown
        'txtFaxP
        AddHandler txtFaxP.KeyDown, AddressOf setKeyDown
        'txtFloorP
        AddHandler txtFloorP.KeyDown, AddressOf setKeyDown
        'txtNameP
        AddHandler txtNameP.TextChanged, AddressOf setChangeNew
        'txtHarP
        AddHandler txtHarP.TextChanged, AddressOf setChangeNew
        'txtAdrP
        AddHandler txtAdrP.TextChanged, AddressOf setChangeNew
        'txtPhoneP
        AddHandler txtPhoneP.TextChanged, AddressOf setChangeNew
        'txtFaxP
        AddHandler txtFaxP.TextChanged, AddressOf setChangeNew
        'txtRoomP
        AddHandler txtRoomP.TextChanged, AddressOf setChangeNew
        'txtFloorP
        AddHandler txtFloorP.TextChanged, AddressOf setChangeNew
        'txtEMailP
        AddHandler txtEMailP.TextChanged, AddressOf setChangeNew
        'txtNetNameP
        AddHandler txtNetNameP.TextChanged, AddressOf setChangeNew
        'txtNoteP
        AddHandler txtNoteP.TextChanged, AddressOf setChangeNew
        'txtNFileIP
        AddHandler txtNFileIP.TextChanged, AddressOf setChangeNew
        'txtPeopleP
        AddHandler txtPeopleP.TextChanged, AddressOf setChangeNew
        'cmbDomainP
        AddHandler cmbDomainP.SelectedIndexChanged, AddressOf setChangeNew
        'cPlaceI
        AddHandler cPlaceI.CheckedChanged, AddressOf setChangeNew

        'txtNFileP
        txtNFileP.Text = EmptyString

        ' The handler for this field was attached above, so clearing it here already runs
        ' setChangeNew.
        txtNFileIP.Text = EmptyString
        'txtPeopleP
        txtPeopleP.Text = EmptyString
        'txtIpP
        txtIpP.Text = EmptyString
        'txtMP
        txtMP.Text = EmptyString
        'txtShP
        txtShP.Text = EmptyString
        'txtDNS1P
        txtDNS1P.Text = EmptyString
        'txtDNS2P
        txtDNS2P.Text = EmptyString
        'txtParP
        txtParP.Text = EmptyString
        'txtMACP
        txtMACP.Text = EmptyString
        'txtDopIP
        txtDopIP.Text = EmptyString
        'txtIpP
        AddHandler txtIpP.Leave, AddressOf RefrTxt
        'txtMP
        AddHandler txtMP.Leave, AddressOf RefrTxt
        'txtShP
        AddHandler txtShP.Leave, AddressOf RefrTxt
        'txtDNS1P
        AddHandler txtDNS1P.Leave, AddressOf RefrTxt
        'txtDNS2P
        AddHandler txtDNS2P.Leave, AddressOf RefrTxt
        'txtParP
        AddHandler txtParP.Leave, AddressOf RefrTxt
        'txtMACP
        AddHandler txtMACP.Leave, AddressOf RefrTxt
        'txtDopIP
        AddHandler txtDopIP.Leave, AddressOf RefrTxt
        'txtIpP
        AddHandler txtIpP.KeyDown, AddressOf setKeyDown
        'txtMP
        AddHandler txtMP.KeyDown, AddressOf setKeyDown
        'txtShP
        AddHandler txtShP.KeyDown, AddressOf setKeyDown
        'txtDNS1P
        AddHandler txtDNS1P.KeyDown, AddressOf setKeyDown
        'txtDNS2P
        AddHandler txtDNS2P.KeyDown, AddressOf setKeyDown
        'txtParP
        AddHandler txtParP.KeyDown, AddressOf setKeyDown
        'txtMACP
        AddHandler txtMACP.KeyDown, AddressOf setKeyDown

        'txtNameD
        txtNameD.Text = EmptyString
        'txtAdrD
        txtAdrD.Text = EmptyString
        'txtNoteD
        txtNoteD.Text = EmptyString
        'txtNameD
        AddHandler txtNameD.Leave, AddressOf RefrTxt
        'txtAdrD
        AddHandler txtAdrD.Leave, AddressOf RefrTxt
        'txtNoteD
        AddHandler txtNoteD.Leave, AddressOf RefrTxt
        'txtNameD
        AddHandler txtNameD.TextChanged, AddressOf setChangeNew
        'txtAdrD
        AddHandler txtAdrD.TextChanged, AddressOf setChangeNew
        'txtNoteD
        AddHandler txtNoteD.TextChanged, AddressOf setChangeNew
        'txtPeopleD
        AddHandler txtPeopleD.TextChanged, AddressOf setChangeNew
        'txtNFile1
        AddHandler txtNFile1.TextChanged, AddressOf setChangeNew

        ' Data loading starts here; everything after it reads the tables placed in ds.
        Call SetPgr(10)

        ' Adapters are built only when TypeOfVersion is "0". With any other value, ds must already
        ' hold tblDomain, tblSite and tblSprFirm, or the first access to them below fails on
        ' Nothing.
        If TypeOfVersion = "0" Then
            odc = New OleDb.OleDbConnection(S_Con)
            ' Объявление адаптера данных и DataSet для
            'tblSprFirm
            sdaFirm = New OleDb.OleDbDataAdapter("select top 1 * from tblSprFirm order by fldName", odc)

            cbFirm = New OleDb.OleDbCommandBuilder(sdaFirm)
            sdaFirm.FillSchema(ds, SchemaType.Source, "tblSprFirm")
            sdaFirm.Fill(ds, "tblSprFirm")
            ' Объявление адаптера данных и DataSet для
            'tblSprShop
            sdaShop = New OleDb.OleDbDataAdapter("select top 1 * from tblSprShop order by fldName", odc)
            cbShop = New OleDb.OleDbCommandBuilder(sdaShop)
            sdaShop.FillSchema(ds, SchemaType.Source, "tblSprShop")
            sdaShop.Fill(ds, "tblSprShop")
            ' Объявление адаптера данных и DataSet для
            'tblSite
            sdaSite = New OleDb.OleDbDataAdapter("select top 1 * from tblSite order by fldNameSite", odc)
            cbSite = New OleDb.OleDbCommandBuilder(sdaSite)
            sdaSite.FillSchema(ds, SchemaType.Source, "tblSite")
            sdaSite.Fill(ds, "tblSite")
            ' Объявление адаптера данных и DataSet для
            'tblSprPlace
            sdaPlace = New OleDb.OleDbDataAdapter("select top 1 * from tblSprPlace", odc)
            cbPlace = New OleDb.OleDbCommandBuilder(sdaPlace)
            sdaPlace.FillSchema(ds, SchemaType.Source, "tblSprPlace")
            sdaPlace.Fill(ds, "tblSprPlace")
            ' Объявление адаптера данных и DataSet для
            'tblSprPeople
            sdaPeople = New OleDb.OleDbDataAdapter("select top 1 * from tblSprPeople", odc)
            cbPeople = New OleDb.OleDbCommandBuilder(sdaPeople)
            sdaPeople.FillSchema(ds, SchemaType.Source, "tblSprPeople")
            sdaPeople.Fill(ds, "tblSprPeople")
            ' Clear removes the rows from every table in ds but keeps the columns and keys, so the
            ' lighter queries below refill the same tables under the primary keys just read.
            ds.Clear()

            ' Объявление адаптера данных и DataSet для
            'tblDomain
            sdaDomain = New OleDb.OleDbDataAdapter("select * from tblDomain order by fldName", odc)
            ' tblDomain is filled after the Clear, so its rows stay.
            sdaDomain.Fill(ds, "tblDomain")
            ' Объявление адаптера данных и DataSet для
            'tblSprFirm
            sdaFirm1 = New OleDb.OleDbDataAdapter("select fldKodFirm, fldName, fldAdr, fldPhone from tblSprFirm order by fldName", odc)

            ' These rows carry only the listed columns, and the other columns stay empty. The tree
            ' code reads the key columns and sorts by fldName, fldNameSite and fldFio, so these
            ' must stay in the select lists.
            sdaFirm1.Fill(ds, "tblSprFirm")
            ' Объявление адаптера данных и DataSet для
            'tblSprShop
            sdaShop1 = New OleDb.OleDbDataAdapter("select fldKodFirm, fldKodShop, fldAdr, fldPhone, fldName from tblSprShop ", odc)
            sdaShop1.Fill(ds, "tblSprShop")

            Call SetPgr(15)
            ' Объявление адаптера данных и DataSet для
            'tblSite
            sdaSite1 = New OleDb.OleDbDataAdapter("select fldAdr, fldPhone, fldKodFirm, fldKodShop, fldKodSite, fldNameSite from tblSite ", odc)
            sdaSite1.Fill(ds, "tblSite")
            Call SetPgr(20)
            ' Объявление адаптера данных и DataSet для
            'tblSprPlace
            sdaPlace1 = New OleDb.OleDbDataAdapter("select fldKodFirm, fldKodShop, fldKodSite, fldKodPlace, fldName, fldHar, fldAdr, fldNetName from tblSprPlace", odc)
            ' With places disabled, tblSprPlace keeps only its schema and no rows; the tree skips
            ' places under the same flag.
            If EnablePlace = True Then
                sdaPlace1.Fill(ds, "tblSprPlace")
            End If

            Call SetPgr(30)
            ' Объявление адаптера данных и DataSet для
            'tblSprPeople
            sdaPeople1 = New OleDb.OleDbDataAdapter("select fldKodFirm, fldKodShop, fldKodSite, fldKodPeople, fldFio, fldDol, fldAdr, fldPhone from tblSprPeople", odc)
            ' With people disabled, tblSprPeople stays empty in the same way, and the people
            ' branch of the tree is skipped.
            If EnablePeople = True Then
                sdaPeople1.Fill(ds, "tblSprPeople")
            End If

            Call SetPgr(40)

            sdaPX = New OleDb.OleDbDataAdapter("select * from tblSprPeople ", odc)
            sdaPLX = New OleDb.OleDbDataAdapter("select * from tblSprPlace ", odc)

            daNet = New OleDb.OleDbDataAdapter("select top 1 * from tblAddNet where fldKodAddNet='xxx'", odc)
            'cbNet 
            cbNet = New OleDb.OleDbCommandBuilder(daNet)
            ' FillSchema provides the key and column layout for the tblAddNet table that edits go
            ' into; only rows matching the filter are loaded.
            daNet.FillSchema(ds, SchemaType.Source, "tblAddNet")
            daNet.Fill(ds, "tblAddNet")

            daMol = New OleDb.OleDbDataAdapter("select top 1 * from tblMolPeople where fldKodMolPeople='xxx'", odc)
            'cbMol 
            cbMol = New OleDb.OleDbCommandBuilder(daMol)
            daMol.FillSchema(ds, SchemaType.Source, "tblMolPeople")
            daMol.Fill(ds, "tblMolPeople")

            daMolX = New OleDb.OleDbDataAdapter("select tblMolPeople.*, tblSprPeople.fldFio, tblSprPeople.fldAdr, tblSprPeople.fldDol, tblSprPeople.fldPhone  from tblMolPeople, tblSprPeople where tblMolPeople.fldKodPeople=tblSprPeople.fldKodPeople ", odc)

            daServiceX = New OleDb.OleDbDataAdapter("select tblServicePeople.*, tblSprPeople.fldFio, tblSprPeople.fldAdr, tblSprPeople.fldDol, tblSprPeople.fldPhone  from tblServicePeople, tblSprPeople where tblServicePeople.fldKodPeople=tblSprPeople.fldKodPeople ", odc)

            daService = New OleDb.OleDbDataAdapter("select top 1 * from tblServicePeople where fldKodServicePeople='xxx'", odc)
            'cbService 
            cbService = New OleDb.OleDbCommandBuilder(daService)
            daService.FillSchema(ds, SchemaType.Source, "tblServicePeople")
            daService.Fill(ds, "tblServicePeople")

            ' Объявление адаптера данных и DataSet для
            'tblSprDepot
            sdaDepot = New OleDb.OleDbDataAdapter("select * from tblSprDepot order by fldName", odc)
            ' The command builder is created even when warehouses are disabled, but tblSprDepot
            ' exists in ds only when EnableDepot is True; every later read of it is guarded by the
            ' same flag.
            cbDepot = New OleDb.OleDbCommandBuilder(sdaDepot)
            If EnableDepot = True Then
                sdaDepot.FillSchema(ds, SchemaType.Source, "tblSprDepot")
                sdaDepot.Fill(ds, "tblSprDepot")
            End If
            Call SetPgr(45)
            ' Объявление адаптера данных и DataSet для
            'tblDevice
            daDev = New OleDb.OleDbDataAdapter("select top 1 * from tblDevice ", odc)
            'cbDev 
            cbDev = New OleDb.OleDbCommandBuilder(daDev)
            daDev.FillSchema(dsDev, SchemaType.Source, "tblDevice")
            daDev.Fill(ds, "tblDevice")
            ' Объявление адаптера данных и DataSet для
            'tblHistoryMove
            da1Dev = New OleDb.OleDbDataAdapter("select top 1 * from tblHistoryMove ", odc)
            'cb1Dev 
            cb1Dev = New OleDb.OleDbCommandBuilder(da1Dev)
            da1Dev.FillSchema(dsDev, SchemaType.Source, "tblHistoryMove")
            da1Dev.Fill(ds, "tblHistoryMove")

            ' These adapters are created with empty select text and cannot fill anything until a
            ' query is assigned.
            da2Dev = New OleDb.OleDbDataAdapter("", odc)

            daPrint = New OleDb.OleDbDataAdapter("", odc)

        End If

        'tblDomain
        i = 0
        ' Zero domains leave both combos empty and unselected; SelectedIndex is set only when
        ' there is at least one item, because setting 0 on an empty combo throws.
        If ds.Tables("tblDomain").Rows.Count > 0 Then
            For Each dr1 In ds.Tables("tblDomain").Rows
                cmbDomainS.Items.Add(dr1.Item("fldName"))
                cmbDomainP.Items.Add(dr1.Item("fldName"))
                ' arrDS and arrDP run parallel to the combo items, so index i maps a combo
                ' position to its fldKodDomain. Both arrays need at least as many slots as there
                ' are domain rows.
                arrDS(i) = dr1("fldKodDomain")
                arrDP(i) = dr1("fldKodDomain")
                i = i + 1
            Next

            ' Setting SelectedIndex raises SelectedIndexChanged, which is already wired to
            ' setChangeNew above.
            cmbDomainS.SelectedIndex = 0
            cmbDomainP.SelectedIndex = 0
        End If

        Call SetPgr(50)
        j = 0
        p = 0
        ' The guard keeps p at 0 when there are no departments, so no division by zero happens;
        ' the department loop then never runs.
        If ds.Tables("tblSite").Rows.Count > 0 Then
            ' The tree spreads progress from 50 to 95 over the departments: with 9 departments p
            ' is 5 and the third one reports 65, and with 7 departments p is about 6.43 and the
            ' first reports 56.
            p = 45 / ds.Tables("tblSite").Rows.Count
        End If


        ' Tree levels run company, subdivision, department, then workplaces and employees under
        ' each department. Every node keeps its key in both its own key field and Tag.
        Dim trFirm, trShop, trSite, trPlace, trPeople As MTr
        For Each dr1 In ds.Tables("tblSprFirm").Rows
            trFirm = New MTr
            trFirm.KodFirm = dr1("fldKodFirm")
            trFirm.SetString(dr1)
            trFirm.SelectedImageIndex = 0
            trFirm.ImageIndex = 0
            trFirm.Tag = dr1.Item("fldKodFirm")
            ' Children are found with DataTable.Select on key filters, so a subdivision or
            ' department whose company and subdivision codes match no loaded parent never appears
            ' in the tree.
            s = "fldKodFirm = '" + dr1.Item("fldKodFirm") + "'"
            Dim srt As String
            srt = "fldName"
            Dim dra As System.Data.DataRow()
            dra = ds.Tables("tblSprShop").Select(s, srt, DataViewRowState.CurrentRows)
            For Each dr2 In dra
                trShop = New MTr
                trShop.KodShop = dr2("fldKodShop")
                trShop.SetString(dr2)
                trShop.SelectedImageIndex = 1
                trShop.ImageIndex = 1
                trShop.Tag = dr2.Item("fldKodShop")
                ' A department is matched on both company and subdivision codes, so the same
                ' department code under another subdivision does not attach here.
                s = "fldKodFirm = '" + dr1.Item("fldKodFirm") + "' and fldKodShop='" + dr2.Item("fldKodShop") + "'"
                Dim srt2 As String
                srt2 = "fldNameSite"
                Dim dra2 As System.Data.DataRow()
                dra2 = ds.Tables("tblSite").Select(s, srt2, DataViewRowState.CurrentRows)
                For Each dr3 In dra2
                    j = j + 1
                    ' j counts departments across all companies, so progress keeps rising rather
                    ' than restarting for each subdivision.
                    Call SetPgr(50 + CInt(j * p))
                    trSite = New MTr
                    trSite.KodSite = dr3("fldKodSite")
                    trSite.SetString(dr3)
                    trSite.SelectedImageIndex = 2
                    trSite.ImageIndex = 2
                    trSite.Tag = dr3.Item("fldKodSite")
                    If EnablePlace = True Then
                        s = "fldKodFirm = '" + dr1.Item("fldKodFirm") + "' and fldKodShop='" + dr2.Item("fldKodShop") + "' and fldKodSite='" + dr3.Item("fldKodSite") + "'"
                        Dim srt3 As String
                        srt3 = "fldName"
                        Dim dra3 As System.Data.DataRow()
                        dra3 = ds.Tables("tblSprPlace").Select(s, srt3, DataViewRowState.CurrentRows)
                        For Each dr4 In dra3
                            trPlace = New MTr
                            trPlace.KodPlace = dr4("fldKodPlace")
                            trPlace.SetString(dr4)
                            ' Workplaces use image 4 and employees image 3, matching the order in
                            ' iml.
                            trPlace.SelectedImageIndex = 4
                            trPlace.ImageIndex = 4
                            trPlace.Tag = dr4.Item("fldKodPlace")
                            ' A node whose key equals the key kept from before becomes the
                            ' selected node; if several match, the last one checked wins, and
                            ' employees are checked after workplaces.
                            If strKodPlace = trPlace.KodPlace Then
                                SelNode = trPlace
                            End If
                            ' Workplaces are added to a department before its employees, so they
                            ' always come first under it.
                            trSite.Nodes.Add(trPlace)
                        Next
                    End If
                    If EnablePeople = True Then
                        s = "fldKodFirm = '" + dr1.Item("fldKodFirm") + "' and fldKodShop='" + dr2.Item("fldKodShop") + "' and fldKodSite='" + dr3.Item("fldKodSite") + "'"
                        Dim srt3 As String
                        srt3 = "fldFio"
                        Dim dra3 As System.Data.DataRow()
                        dra3 = ds.Tables("tblSprPeople").Select(s, srt3, DataViewRowState.CurrentRows)
                        For Each dr4 In dra3
                            trPeople = New MTr
                            trPeople.KodPeople = dr4("fldKodPeople")
                            trPeople.SetString(dr4)
                            trPeople.SelectedImageIndex = 3
                            trPeople.ImageIndex = 3
                            trPeople.Tag = dr4.Item("fldKodPeople")
                            If strKodPeople = trPeople.KodPeople Then
                                SelNode = trPeople
                            End If
                            trSite.Nodes.Add(trPeople)
                        Next
                    End If

                    trShop.Nodes.Add(trSite)
                Next
                trFirm.Nodes.Add(trShop)
            Next
            trv1.Nodes.Add(trFirm)

        Next

        ' Warehouses are root nodes added after all companies, in fldName order from their query.
        If EnableDepot = True Then
            Dim trDepot As MTr
            For Each dr1 In ds.Tables("tblSprDepot").Rows
                trDepot = New MTr
                trDepot.KodDepot = dr1("fldKodDepot")
                trDepot.SetString(dr1)
                trDepot.SelectedImageIndex = 5
                trDepot.ImageIndex = 5
                trDepot.Tag = dr1.Item("fldKodDepot")
                If StrKodDepotDev = trDepot.KodDepot Then
                    SelNode = trDepot
                End If
                trv1.Nodes.Add(trDepot)
            Next
        End If

        Call SetPgr(100)
        ' Access returns the per-table right used below to show or hide the add menus and device
        ' buttons; the rights for network, service and responsible-people tables are only stored
        ' here.
        fffF = Access("tblSprFirm")
        fffSH = Access("tblSprShop")
        fffS = Access("tblSite")
        fffPe = Access("tblSprPeople")
        fffPl = Access("tblSprPlace")
        fffNet = Access("tblAddNet")
        fffSer = Access("tblServicePeople")
        fffMol = Access("tblMolPeople")
        fffDepot = Access("tblSprDepot")
        fffDevice = Access("tblDevice")

        ' The expand-and-collapse pass runs only when the tree has exactly one root. A childless
        ' root gets a temporary "-" child during the pass, which is removed right after, so the
        ' final tree holds only the real nodes, all collapsed.
        If trv1.Nodes.Count = 1 Then
            If trv1.Nodes.Item(0).GetNodeCount(False) = 0 Then
                Dim Nd As New TreeNode("-")
                trv1.Nodes.Item(0).Nodes.Add(Nd)
                trv1.ExpandAll()
                trv1.CollapseAll()
                Nd.Remove()
            Else
                trv1.ExpandAll()
                trv1.CollapseAll()
            End If
        End If
        ' If no node matched the saved keys, the tree keeps its default selection.
        If Not SelNode Is Nothing Then
            trv1.SelectedNode = SelNode
        End If
        ' Gives the tree focus so keyboard shortcuts act on it at once.
        trv1.Select()

        ' The company, subdivision and department add menus depend only on table rights.
        MenuItem1.Visible = fffF
        MenuItem2.Visible = fffSH
        MenuItem3.Visible = fffS

        ' Device moving, adding and cloning need the tblDevice right.
        item_move.Visible = fffDevice
        MenuItem11.Visible = fffDevice
        item_clone.Visible = fffDevice

        ' The employee, workplace and warehouse add menus need both the feature flag and the table
        ' right; a disabled feature hides the menu whatever the right.
        If EnablePeople = True Then
            MenuItem4.Visible = fffPe
        Else
            MenuItem4.Visible = False
        End If

        If EnablePlace = True Then
            MenuItem5.Visible = fffPl
        Else
            MenuItem5.Visible = False
        End If

        If EnableDepot = True Then
            MenuItem10.Visible = fffDepot
        Else
            MenuItem10.Visible = False
        End If

        ' The device tool buttons follow the same tblDevice right as the device menu items.
        Button52.Visible = fffDevice
        Button53.Visible = fffDevice
        Button54.Visible = fffDevice
        Button55.Visible = fffDevice
        Button56.Visible = fffDevice
        Button57.Visible = fffDevice
        Button59.Visible = fffDevice
        Button61.Visible = fffDevice
        ' Ends the progress started by InitPgr and restores the cursor set to waiting at the
        ' start.
        ClearPgr()
        Me.Cursor = Cursors.Default
    End Sub

End Class
