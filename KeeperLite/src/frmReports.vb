' Declares the reports form's fields, its child controls and its Russian user-message strings,
' with the form deriving from KeeperLite.Parent. The constructor calls InitializeComponent and
' then init_comp. Dispose releases the components container before handing off to the base class.
' Every field is an instance member, so all methods of this partial class share the same values,
' and those values persist between calls on one form.
Option Strict Off
Option Explicit On 
Imports VB = Microsoft.VisualBasic

Partial Public Class frmReports
	Inherits KeeperLite.Parent
#Region " Windows Form Designer generated code "
   
    ''' <summary>
    ''' s_Add holds the fixed separator text " - ".
    ''' </summary>
    Dim s_Add As String = ( " - ")
    ''' <summary>
    ''' These counters are declared at form level rather than inside methods, so a value left by one
    ''' method is still there when another reads it.
    ''' </summary>
    Dim i As Integer
    Dim j As Integer
	Dim k As Integer
	Dim n As Integer
	Dim m As Integer
	Dim l As Integer
	Dim t As Integer
    Dim iml1 As ImageList
    Dim t1 As TreeNode
	Dim kodM As Integer
	Dim CountInner As Integer
	''' <summary>
	''' In VB.NET every name in a comma list takes the type given at the end, so all three names
	''' here are String.
	''' </summary>
	Dim SQInner,SQFields,SQOrder As String
    Dim SQGroup As String
    Dim SQFrom As String
    ''' <summary>
    ''' The square brackets only escape the keyword; [Boolean] is the ordinary Boolean type.
    ''' </summary>
    Dim Start As [Boolean] = False
    Dim start1 As [Boolean] = False
    Dim OpenXlt As [Boolean] = False


    ''' <summary>
    ''' The As clause applies to all five names, so every one of them is a TNode, and so are TX, TX1
    ''' and TX2 on the next line.
    ''' </summary>
    Dim mySelNodeTRV1, mySelNodeTRV2, mySelNodeTD, mySelNodeTS, mySelNodeTG As TNode
    Dim TX, TX1, TX2 As TNode
    ''' <summary>
    ''' init_comp is called only after InitializeComponent has run, so any setup it does comes after
    ''' the designer's initialization.
    ''' </summary>
    Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call
        init_comp()

    End Sub

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		' The container is released only on an explicit dispose, and it is skipped when it was
		' never created; the base Dispose runs either way.
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents cmbMainTable As System.Windows.Forms.ComboBox
	Friend WithEvents lsv1 As System.Windows.Forms.ListView
    Friend WithEvents pct1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents trv1 As System.Windows.Forms.TreeView
    Friend WithEvents trv2 As System.Windows.Forms.TreeView
    Friend WithEvents pct2 As System.Windows.Forms.PictureBox
    Friend WithEvents pct3 As System.Windows.Forms.PictureBox
    Friend WithEvents ContextMenu1 As System.Windows.Forms.ContextMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TD As System.Windows.Forms.TreeView
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TS As System.Windows.Forms.TreeView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TG As System.Windows.Forms.TreeView
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem11 As System.Windows.Forms.MenuItem
	Friend WithEvents Button14 As System.Windows.Forms.Button

    ''' <summary>
    ''' s1 and s2 together make a two-part warning that changing the main table reloads the lists,
    ''' followed by a request for confirmation.
    ''' </summary>
    Dim s1 As String = ("Вы хотите сменить главную таблицу, списки будут перегружены!")
    Dim s2 As String = ("Вы уверены, что это действительно нужно сделать?")
    Dim s3 As String = ("Внимание ...")
    Dim s4 As String = ("Вы не выбрали поле")
    Dim s5 As String = ("Это поле уже выбрано.")
    Dim s6 As String = ("Вы не выбрали поля в таблицах.")
    Dim s7 As String = ("Вы не задали имя файла для сохранения шаблона.")
    ''' <summary>
    ''' s11 and s12 are the start and end of one sentence with a file name between them, asking
    ''' whether to change an existing file.
    ''' </summary>
    Dim s11 As String = ("Файл, с именем - ")
    Dim s12 As String = (" уже существует. Вы хотите его изменить?")
    Dim s13 As String = ("Вы хотите сохранить пользовательский шаблон?")
    Dim s14 As String = ("Введите новое имя файла и снова выполните операцию сохранения.")
    Dim s15 As String = ("Неверное имя файла.")
    Dim s16 As String = ("Excel не найден.")
    Dim s17 As String = ("При заполнении полей произошла ошибка.")
    ''' <summary>
    ''' s18 and s19 likewise surround a template name to say that the template was not found.
    ''' </summary>
    Dim s18 As String = ("Шаблон ")
    Dim s19 As String = (" не найден.")
    Dim s20 As String = ("Укажите путь к папке с файлами пользовательских шаблонов.")
    Dim s21 As String = ("Поле будет удалено. Вы уверены?")
    ''' <summary>
    ''' s22 to s27 are short captions (multiple selection, ordinary selection, text field view, list
    ''' view, heading, field) rather than full messages.
    ''' </summary>
    Dim s22 As String = ("Множественный выбор")
    Dim s23 As String = ("Обычный выбор")
    Dim s24 As String = ("Вид текст. поля")
    Dim s25 As String = ("Вид списка")
    Dim s26 As String = ("Заголовок")
    Dim s27 As String = ("Поле")

#End Region
End Class
