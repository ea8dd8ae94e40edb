' Partial form class whose constructor builds the designer controls and then calls init_comp. Its
' fields hold large string arrays, Russian message and caption texts, an empty DataSet, and values
' copied from Module_Main when each instance is created.
Partial Public Class frmArrivalOutlay
    Inherits Parent

	Public Sub New()
        MyBase.New()
		
		'This call is required by the Windows Form Designer.
		InitializeComponent()
		
		'Add any initialization after the InitializeComponent() call
		init_comp()
		
	End Sub

    ''' <summary>
    ''' An upper bound of 200000 gives each array 200001 elements, all Nothing until filled.
    ''' </summary>
    Dim arrSupp(200000) As String, arrSupplier(200000) As String, arrEdizm(200000) As String, arrAdd(200000) As String, arrFirm(200000) As String


#Region " Declare Module Variable"

    Dim q As Double = 0
    Dim s1 As String = "Задайте конкретый вид материала."
    Dim s2 As String = "Ошибка ..."
    Dim s5 As String = "Запись не найдена. Возможно, она была удалена другим сотрудником по сети."
    ''' <summary>
    ''' Chr(13) puts a carriage return in the text, so the message shows on two lines.
    ''' </summary>
    Dim s6 As String = "Есть записи о движении.Вы уверены?" & Chr(13) & "Записи о движении будут удалены!"
    Dim s8 As String = "Количество не может быть меньше " 'Количество не може бути менше 


    Dim s9 As String = "Внимание ..."
    Dim s10 As String = "Перемещение нельзя выполнить." & Chr(13) & "Остаток материала нулевой."


    Dim s11 As String = "Дата поступления"
    Dim s12 As String = "Тип материала"
    Dim s13 As String = "Вид материала"
    Dim s14 As String = "Сумма"
    Dim s15 As String = "Количество"
    Dim s16 As String = "Цена"
    Dim s18 As String = "Остаток в картотеке"

    Dim s19 As String = "Номер счета"
    Dim s20 As String = "Дата счета"
    Dim s25 As String = "Поставщик"
    Dim s29 As String = "Плательщик"
    Dim s30 As String = "Дополнение"
    Dim s31 As String = "Вы действительно хотите удалить запись."
    Dim s32 As String = "Вы хотите сохранить изменения данных?" '"Save data?"
    Dim s33 As String = "Срок годности"
    Dim s34 As String = "По Вашему запросу данные не найдены."
    Dim s70 As String = "Расходные материалы не найдены."
    Dim s71 As String = "Заявки нет. Будете выбирать новую?"

    Dim sQ As String = ""
    Dim ds As New DataSet 

    ''' <summary>
    ''' Field initializers run when the form is constructed, so these are snapshots; later
    ''' reassignments in Module_Main are not seen here.
    ''' </summary>
    Dim StrKodArrivalOutlayF As String = Module_Main.strKodArrivalOutlay
    Dim StrKodOrderF As String = Module_Main.StrKodOrder

    Dim PEnableLifeF As Boolean = Module_Main.PEnableLife
    Dim d_x1F As String = Module_Main.d_x1
    Dim d_x2F As String = Module_Main.d_x2

#End Region
End Class
