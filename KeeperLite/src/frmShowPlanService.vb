' Holds the designer-side half of a Windows Forms form that inherits Parent. It declares the child
' controls with WithEvents so that Handles clauses in the rest of the partial class can attach to
' them. It also declares the private ADO.NET objects, which are one DataSet, one OleDb connection,
' nine data adapters and four command builders, along with string arrays, flags and string fields.
' Dispose releases the designer component container before handing off to the base class. None of
' these lines assigns a value, so each reference field starts as Nothing and each Boolean starts
' as False.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmShowPlanService
    Inherits Parent

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Both conditions are needed. When disposing is False the call comes from the finalizer,
        ' where managed objects must not be touched. When components is Nothing the form never
        ' created a container, and calling Dispose on it would throw.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call sits outside the If, so Parent's own cleanup runs on every path, including
        ' finalization and forms with no component container.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, assigning a new control to one detaches its
    ''' Handles-bound handlers from the old instance and attaches them to the new one. Setting a
    ''' field to Nothing silently stops its events from reaching those handlers.
    ''' </summary>
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents cDateP As System.Windows.Forms.CheckBox
    Friend WithEvents D1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents D2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pct1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rPlace As System.Windows.Forms.RadioButton
    Friend WithEvents rPeople As System.Windows.Forms.RadioButton
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtPlace As System.Windows.Forms.TextBox
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents cmbService As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents txtD1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbSupp As System.Windows.Forms.ComboBox
    Friend WithEvents rDevice As System.Windows.Forms.RadioButton
    Friend WithEvents txtPrice1 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents txtD2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents txtTime As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cOk As System.Windows.Forms.CheckBox
    Friend WithEvents txtHar As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lsv1 As System.Windows.Forms.ListView
    Friend WithEvents lsv2 As System.Windows.Forms.ListView
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ttPeople As System.Windows.Forms.TextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents ttPay1 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ttPay As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cCheck As System.Windows.Forms.CheckBox
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents cmbSer As System.Windows.Forms.ComboBox
    Friend WithEvents cHarS As System.Windows.Forms.CheckBox
    Friend WithEvents tHar As System.Windows.Forms.TextBox
    Friend WithEvents cService As System.Windows.Forms.CheckBox
    Friend WithEvents cPeople As System.Windows.Forms.CheckBox
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents tPeople As System.Windows.Forms.TextBox
    Friend WithEvents cSupp As System.Windows.Forms.CheckBox
    Friend WithEvents cmbSu As System.Windows.Forms.ComboBox
    Friend WithEvents CheckOk As System.Windows.Forms.CheckBox
    Friend WithEvents cccOk As System.Windows.Forms.CheckBox
    Friend WithEvents pctPeople As System.Windows.Forms.PictureBox
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    ''' <summary>
    ''' This designer image list is separate from the private iml1 and iml2 below, which the
    ''' designer does not manage or dispose through components.
    ''' </summary>
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem23 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem24 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItem31 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem32 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem33 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem25 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Like every control here, this picture box is disposed as a child of the form's control
    ''' collection, not through components.
    ''' </summary>
    Friend WithEvents pct4 As System.Windows.Forms.PictureBox
    Friend WithEvents Button17 As System.Windows.Forms.Button

    ' БАЗА ДАННЫХ
    Private iml1 As System.Windows.Forms.ImageList
    ''' <summary>
    ''' This list is not created here, so it stays Nothing until something assigns it, and any
    ''' access before that throws NullReferenceException.
    ''' </summary>
    Private iml2 As System.Windows.Forms.ImageList
    ''' <summary>
    ''' The one DataSet can hold the tables that the adapters below fill. Tables filled under the
    ''' same name share a single DataTable.
    ''' </summary>
    Private ds As DataSet
    ''' <summary>
    ''' The adapters that use this single connection open and close it themselves during Fill and
    ''' Update, if it is closed when they are called.
    ''' </summary>
    Private c As OleDb.OleDbConnection
    Private da As OleDb.OleDbDataAdapter
    Private da1 As OleDb.OleDbDataAdapter
    Private daProg As OleDb.OleDbDataAdapter
    Private daSupp As OleDb.OleDbDataAdapter
    Private daType As OleDb.OleDbDataAdapter
    Private daPlan As OleDb.OleDbDataAdapter
    Private daPlanX As OleDb.OleDbDataAdapter
    Private daHist As OleDb.OleDbDataAdapter
    Private daHistP As OleDb.OleDbDataAdapter

    ''' <summary>
    ''' An OleDbCommandBuilder creates the insert, update and delete commands for its adapter from
    ''' that adapter's SelectCommand. This works only when the select returns a primary key or
    ''' unique column; otherwise Update throws for changed rows.
    ''' </summary>
    Private cb As OleDb.OleDbCommandBuilder
    Private cbPlan As OleDb.OleDbCommandBuilder
    Private cbHist As OleDb.OleDbCommandBuilder
    Private cbHistP As OleDb.OleDbCommandBuilder

    ''' <summary>
    ''' These arrays have no bounds declared, so each one is Nothing until it is ReDim'd or
    ''' assigned. Reading its Length or indexing it before then throws.
    ''' </summary>
    Private arr_Service() As String
    Private arr_Supp() As String
    Private arr_Service1() As String
    Private arr_Supp1() As String



    ''' <summary>
    ''' These flags start as False on every new instance of the form.
    ''' </summary>
    Private fff As Boolean
    Private fff1 As Boolean


    ''' <summary>
    ''' Each of these strings starts as Nothing. The numbering jumps from s27 to s68 and then skips
    ''' s70, so a missing number is not a field.
    ''' </summary>
    Private s1 As String
    Private s2 As String
    Private s3 As String
    Private s4 As String
    Private s5 As String
    Private s6 As String
    Private s7 As String
    Private s8 As String
    Private s9 As String
    Private s10 As String
    Private s11 As String
    Private s12 As String
    Private s13 As String
    Private s14 As String
    Private s15 As String
    Private s16 As String
    Private s17 As String
    Private s18 As String
    Private s19 As String
    Private s20 As String
    Private s21 As String
    Private s22 As String
    Private s23 As String
    Private s24 As String
    Private s25 As String
    Private s26 As String
    Private s27 As String
    Private s68 As String
    Private s69 As String
    Private s71 As String
    Private s72 As String


    ' ПЕРЕМЕННЫЕ ДЛЯ ГЛОБАЛЬНОГО ДОСТУПА
    Public strKodPlaceF As String 'Код бронирования мест
    ''' <summary>
    ''' These public fields can be read and written by any code holding a reference to this form,
    ''' and each stays Nothing until something assigns it.
    ''' </summary>
    Public strKodPeopleF As String 'Код бронирования участников
    Public strKodDeviceF As String 'Код бронирования аппаратуры
    Public strKodPlanServiceF As String 'Код запланированных услуг

    ''' <summary>
    ''' Like the fields above, this is public and starts as Nothing, so readers must allow for an
    ''' unassigned value.
    ''' </summary>
    Public strKodOrderF As String 'Код заказа
    ' Variables for saving initial kod_order after changing some field in main table
    Private CurrentKodOrderF As String
    ''' <summary>
    ''' This flag starts as False and nothing in these lines sets it.
    ''' </summary>
    Private cOkChanged As Boolean

End Class
