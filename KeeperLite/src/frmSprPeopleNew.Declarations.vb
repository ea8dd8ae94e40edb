' Each instance field initializer below runs when a form is constructed, after the
' KeeperLite.Parent constructor and before the body of New, so every copied module value is the
' one current at that moment.
Partial Public Class frmSprPeopleNew
    Inherits KeeperLite.Parent

    ''' <summary>
    ''' One DataSet owned by this form instance, separate from dsDev below.
    ''' </summary>
    Private ds As New DataSet

    ''' <summary>
    ''' In Visual Basic, a comma list declared As New gives each name its own new ImageList, so
    ''' these five fields hold five separate lists rather than one shared one.
    ''' </summary>
    Private iml, iml1, iml2, imlMolS, imlServiceS As New ImageList
    Private imlMolP, imlServiceP As New ImageList
    ''' <summary>
    ''' Per the Russian note, it holds pictures for component devices that are not in the card
    ''' index.
    ''' </summary>
    Private imlTpg As New ImageList 'картинки к устройствам-компоненентам, нет в картотеке
    ''' <summary>
    ''' A bound of 2000 gives each array 2001 slots, indexes 0 to 2000, and every slot starts as
    ''' Nothing until assigned.
    ''' </summary>
    Private arrDS(2000), arrDP(2000) As String

    ''' <summary>
    ''' A second DataSet, kept apart from ds so the two can hold different tables without clashing.
    ''' </summary>
    Private dsDev As New DataSet
    ''' <summary>
    ''' These four codes copy the module values into the form, so later changes to strKodPlace and
    ''' the others do not reach an open form, and edits here do not change the module values.
    ''' </summary>
    Private StrKodPlaceDev As String = strKodPlace
    Private StrKodPeopleDev As String = strKodPeople
    Private StrKodDepotDev As String = strKodDepot
    Private StrKodDeviceDev As String = strKodDevice
    ''' <summary>
    ''' Two more independent ImageList instances, created the same way as those above.
    ''' </summary>
    Private iml1Dev, iml2Dev As New ImageList

    ''' <summary>
    ''' The five Enable flags are copied from the Public settings at construction, so a form opened
    ''' earlier keeps its old flags if those settings change later.
    ''' </summary>
    Private EnablePeople As Boolean = PublicEnablePeople
    Private EnablePlace As Boolean = PublicEnablePlace
    Private EnableDepot As Boolean = PublicEnableDepot
    Private EnableDevice As Boolean = PublicEnableDevice
    Private EnableTree As Boolean = PublicEnableTree

    ''' <summary>
    ''' All seven EShow flags start as True on every new form and, unlike the Enable flags, do not
    ''' read any shared setting.
    ''' </summary>
    Private EShowDatePlacingF As Boolean = True
    Private EShowFioPlacingF As Boolean = True
    Private EShowKodPlacingF As Boolean = True
    Private EShowKodStateF As Boolean = True
    Private EShowLiquidateF As Boolean = True
    Private EShowKodLiquidateF As Boolean = True
    Private EShowNoteF As Boolean = True

    ''' <summary>
    ''' A per-form copy of StrKodOrder taken at construction.
    ''' </summary>
    Private strKodOrderF As String = StrKodOrder
    ''' <summary>
    ''' These limits copy count_People and count_Place once, so a form compares against the limits
    ''' in force when it was opened.
    ''' </summary>
    Private maxPeople As Integer = count_People
    Private maxPlace As Integer = count_Place

    ''' <summary>
    ''' The s-fields are this form's user-facing Russian texts; Chr(13) is a carriage return that
    ''' splits a message over two lines.
    ''' </summary>
    Private s2 As String = "Внимание ..."
    Private s3 As String = "Вы хотите сохранить изменения данных?"
    Private s4 As String = "Организация не найдена, возможно, она была удалена другим пользователем по сети."
    Private s5 As String = "Запись будет удалена. Вы уверены?"
    Private s6 As String = "Запись не может быть удалена т.к. в базе не может быть меньше одной организации."
    ''' <summary>
    ''' Like s8, s11, s13 and the other deletion refusals, it tells the user which dependent records
    ''' to delete first.
    ''' </summary>
    Private s7 As String = "Запись не может быть удалена, т.к. в базе устройств" & Chr(13) & "есть такой плательщик. Удалите сначала его."
    Private s8 As String = "Запись не может быть удалена, т.к. в организации" & Chr(13) & "есть подразделения. Удалите сначала их."
    Private s9 As String = "Файл не найден."
    Private s10 As String = "Подразделение не найдено, возможно, оно было удалено другим пользователем по сети."
    Private s11 As String = "Запись не может быть удалена, т.к. в подразделении" & Chr(13) & "есть отделы. Удалите сначала их."
    Private s12 As String = "Отдел не найден, возможно, он был удален другим пользователем по сети."
    Private s13 As String = "Запись не может быть удалена, т.к. за отделом" & Chr(13) & "закреплены сотрудники. Удалите сначала их."
    Private s14 As String = "Запись не может быть удалена, т.к. за отделом" & Chr(13) & "закреплены рабочие места. Удалите сначала их."
    Private s15 As String = "IP адрес"
    Private s16 As String = "Маска"
    Private s17 As String = "Шлюз"
    ''' <summary>
    ''' Texts that begin with " - ", such as s53, s54, s56, s58 and s62, are phrased as endings to
    ''' follow other text placed before them.
    ''' </summary>
    Private s18 As String = "DNS1"
    Private s19 As String = "DNS2"
    Private s20 As String = "MAC"
    Private s21 As String = "Параметры"
    Private s22 As String = "Дополнительные"
    Private s23 As String = "Сотрудник не найден, возможно, он был удален другим пользователем по сети."
    Private s24 As String = "Запись не может быть удалена, т.к. сотруднику" & Chr(13) & "выданы материалы. Удалите сначала их."
    Private s27 As String = "Запись не может быть удалена, т.к. у сотрудника" & Chr(13) & "есть устройства. Удалите сначала их."
    Private s31 As String = "Рабочее место не найдено, возможно, оно было удалено другим пользователем по сети."
    Private s32 As String = "Запись не может быть удалена, т.к. за рабочим местом" & Chr(13) & "закреплены материалы. Удалите сначала их."
    Private s33 As String = "Запись не может быть удалена, т.к. на рабочем месте" & Chr(13) & "есть устройства. Удалите сначала их."
    Private s34 As String = "Склад не найден, возможно, он был удален другим пользователем по сети."
    Private s35 As String = "Запись не может быть удалена, т.к. на складе" & Chr(13) & "есть материалы. Удалите сначала их."
    Private s36 As String = "Запись не может быть удалена, т.к. на складе" & Chr(13) & "есть устройства. Удалите сначала их."
    Private s37 As String = "Превышено число сотрудников ..."
    ''' <summary>
    ''' s38 and s39 end with "= ", so they read as a prefix for a value appended after them.
    ''' </summary>
    Private s38 As String = "Число сотрудников для данной версии = "
    Private s39 As String = "Максимальное количество рабочих мест для данной версии = "
    Private s40 As String = "Превышено число рабочих мест ..."
    Private s41 As String = "Ошибки, возникшие в ходе выполнения обработки группы устройств"
    Private s42 As String = "Нет устройств, помеченных на вывод из контейнера."
    Private s43 As String = "Сотрудник не изменился, перемещение не выполнено."
    Private s44 As String = "Вы не выбрали сотрудника, перемещение не выполнено."
    Private s45 As String = "Рабочее место не изменилось, перемещение не выполнено."
    Private s46 As String = "Вы не выбрали рабочее место, перемещение не выполнено."
    Private s47 As String = "Склад не изменился, перемещение не выполнено."
    Private s48 As String = "Вы не выбрали склад, перемещение не выполнено."
    Private s49 As String = "Вы хотите сохранить историю перемещения?"
    Private s50 As String = "Вы не отметили устройства для перемещения. Устройство внутри контейнера не может быть перемещено."
    Private s51 As String = "Нет устройств, помеченных на удаление."
    Private s52 As String = "Вы действительно хотите удалить помеченные устройства?"
    Private s53 As String = " - нельзя удалить, т.к. есть комплектующие, удалите сначала их."
    Private s54 As String = " - нельзя удалить, т.к. у устройства есть товары, удалите сначала их."
    Private s55 As String = "Вы не выбрали устройство."
    Private s56 As String = " - Устройство не может содержать комплектующие."
    Private s57 As String = "Нет устройств, помеченных на добавление в контейнер."
    Private s58 As String = " - Не может быть контейнером, т.к. оно помечено для включения в контейнер."
    Private s59 As String = "Не выбрано устройство, которое будет контейнером."
    ''' <summary>
    ''' The stated copy range is 1 to 10 inclusive.
    ''' </summary>
    Private s60 As String = "Допустимое число копий от 1 до 10."
    Private s61 As String = "Допускается копировать устройство с комплектующими," & Chr(13) & "а не комплектующие без устройства."
    Private s62 As String = " - нет в картотеке, возможно, устройство было удалено другим сотрудником по сети."
    Private s63 As String = "Вы не выбрали модель устройства."
    Private s64 As String = "Программы не найдены." & Chr(13) & "Будете заводить новые?"
    Private s65 As String = "История перемещений не заведена."
    Private s66 As String = "У устройства нет расходных материалов."
    Private s67 As String = "Запланированных работ нет." & Chr(13) & "Будете заводить новые?"
    Private s68 As String = "Выполненных работ нет." & Chr(13) & "Будете заводить новые?"
    Private s69 As String = "Норм запасов нет." & Chr(13) & "Будете заводить новые?"
    Private s70 As String = "Расходные материалы не найдены."
    Private s71 As String = "Заявки нет. Будете выбирать новую?"

    Public Sub New()
        InitializeComponent()
        ' It is called after InitializeComponent, so the controls the designer creates already
        ' exist when init_comp runs.
        init_comp()
    End Sub

End Class
