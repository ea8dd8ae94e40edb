' Holds the license form's state: copies of the shared order, license and selection values taken
' when the form is built, a dataset, Russian field captions and prompt texts, and large string
' arrays.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Partial Public Class frmShowLicense
    Inherits Parent

    ''' <summary>
    ''' Field initializers run before the rest of New, so these keep the shared values as they were
    ''' when this form was created, and later changes to the shared values do not reach it.
    ''' </summary>
    Dim strKodOrderF As String = StrKodOrder
    Dim strKodLicenseF As String = StrKodLicense
    Dim EnableSeleLicenseF As Boolean = EnableSeleLicense

    Public Sub New()
        InitializeComponent()
        ' Init_Comp runs only after InitializeComponent has created the designer controls.
        Init_Comp()
    End Sub
    Dim ds As DataSet = New DataSet
    Dim s1 As String = "Все"
    Dim s2 As String = "Внимание ..."

    ' ****Заголовки полей
    Dim sl1 As String = "Наименование лицензии"
    Dim sl2 As String = "Наименование программного обеспечения"
    Dim sl3 As String = "№ купленной версии"
    Dim sl4 As String = "Инвентарный номер"
    Dim sl5 As String = "Количество лицензий"
    Dim sl6 As String = "Количество пользователей"
    Dim sl7 As String = "Остаток возможных инсталляций"
    Dim sl8 As String = "Стоимость"
    Dim sl9 As String = "Поставщик"
    Dim sl10 As String = "Плательщик"
    Dim sl11 As String = "Дополнение"

    Dim sQ As String = ""
    Dim s18 As String = "Запись будет удалена. Вы уверены?"
    Dim s19 As String = "Запись не найдена, возможно, она была удалена другим сотрудником по сети."
    Dim s20 As String = "Вы хотите сохранить изменения данных?"
    Dim s23 As String = "По Вашему запросу данные не найдены."
    Dim s24 As String = "Запись не может быть удалена, т.к. данная лицензия используется."
    Dim s25 As String = "Вы не указали количество лицензий."
    Dim s26 As String = "Вы не указали количество пользователей."
    Dim s27 As String = "Действие не может быть выполнено, т.к. имеется большее количество инсталляций данной программы."
    Dim s71 As String = "Заявки нет. Будете выбирать новую?"
    Dim s72 As String = "Программ нет. Будете инсталлировать новую?"

    ''' <summary>
    ''' Visual Basic bounds are upper indices, so these arrays hold 200001 and 20001 elements,
    ''' allocated whenever the form is created.
    ''' </summary>
    Dim arr_Prog(200000) As String
    Dim arr_Supp(200000) As String
    Dim arr_Supp1(200000) As String
    Dim arr_Firm1(20000) As String
    Dim arr_Placing(20000) As String
    Dim arr_State(20000) As String
    Dim arr_Dop(20000) As String
    Dim arr_Liquidate(20000) As String
End Class
