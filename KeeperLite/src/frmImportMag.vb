' Declares the state of a Windows Forms form derived from KeeperLite.Parent: its controls, an OLE
' DB connection, data adapters with matching command builders, a DataSet, many string, date and
' flag fields, and four public events. Dispose is the only method with logic. It releases the
' designer component container before passing control to the base class. The controls are declared
' WithEvents so that handlers can attach to them through Handles clauses. The public fields and
' events let other code read values from the form and receive its notifications.
Imports System.Data.OleDb
Imports System.Threading
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmImportMag
    Inherits KeeperLite.Parent

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are disposed only on an explicit Dispose call, when disposing is True. During
        ' finalization the container is left alone, and the Nothing check covers a form whose
        ' container was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths, so the base form's resources are released even when no
        ' components exist.
        MyBase.Dispose(disposing)
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are WithEvents, any Handles-clause method for a control is wired when
    ''' the field is assigned, and assigning a new control moves those handlers to it.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents CheckBox15 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CheckBox16 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox17 As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox9 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents cAuto As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Up As System.Windows.Forms.NumericUpDown
    Friend WithEvents cTime As System.Windows.Forms.CheckBox
    Friend WithEvents tTime As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents pgr2 As System.Windows.Forms.ProgressBar
    Friend WithEvents pgr1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lsv1 As System.Windows.Forms.ListView
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents p1 As System.Windows.Forms.PictureBox
    Friend WithEvents p2 As System.Windows.Forms.PictureBox
    Friend WithEvents p3 As System.Windows.Forms.PictureBox
    Friend WithEvents p4 As System.Windows.Forms.PictureBox
    Friend WithEvents p5 As System.Windows.Forms.PictureBox
    Friend WithEvents p6 As System.Windows.Forms.PictureBox
    Friend WithEvents p7 As System.Windows.Forms.PictureBox
    Friend WithEvents p8 As System.Windows.Forms.PictureBox
    Friend WithEvents pp1 As System.Windows.Forms.PictureBox
    Friend WithEvents pp2 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' This is a Windows Forms timer, so its Tick handlers run on the UI thread and may touch these
    ''' controls directly.
    ''' </summary>
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents Button3 As System.Windows.Forms.Button

    ''' <summary>
    ''' Once an OleDbCommandBuilder is bound to an adapter, it generates that adapter's insert,
    ''' update and delete commands. This works only if the adapter's select command returns a
    ''' primary key or unique column.
    ''' </summary>
    Private c As OleDbConnection
    ''' <summary>
    ''' When one As clause follows a list of names, every name takes that type, so both da and da1
    ''' are adapters.
    ''' </summary>
    Private da, da1 As OleDbDataAdapter
    Private daPeople As OleDbDataAdapter
    Private daPlace As OleDbDataAdapter
    Private daCfk As OleDbDataAdapter
    Private daImportGr As OleDbDataAdapter
    Private daImportPar As OleDbDataAdapter
    Private daImportGr1 As OleDbDataAdapter
    Private daImportPar1 As OleDbDataAdapter
    Private cm, cm1 As OleDbCommandBuilder
    Private cmPeople As OleDbCommandBuilder
    Private cmPlace As OleDbCommandBuilder
    Private cmCfk As OleDbCommandBuilder
    Private cmImportGr As OleDbCommandBuilder
    Private cmImportPar As OleDbCommandBuilder
    Private cmImportGr1 As OleDbCommandBuilder
    Private cmImportPar1 As OleDbCommandBuilder
    ''' <summary>
    ''' Rows in ds live in memory only; their changes reach the database only when an adapter's
    ''' Update is called on them.
    ''' </summary>
    Private ds As DataSet
    Private dr As DataRow
    Private Rasd1 As String
    Private Cur_Coding As String
    Private StrKodCfk As String
    Private S_fn As String
    Private S_r As String
    Private Name_Section As String
    Private iml As System.Windows.Forms.ImageList
    Private Arr() As String
    Private k_Arr As Integer
    Private cur_Arr As Integer
    Private s_Tip1 As String
    Private s_Tip2 As String
    Private s_Tip3 As String
    Private s_Tip4 As String
    Private s_Tip5 As String
    Private s_Tip6 As String
    Private s_Tip7 As String
    Private s_Tip8 As String
    Private s_Tip9 As String
    Private s_Tip10 As String
    Private s_Tip11 As String
    Public s_Not As String
    Dim ij As Integer
    Dim s_Name As String

    ''' <summary>
    ''' Other code reads and writes these public fields directly. The strings start as Nothing
    ''' rather than empty, and the two Date fields hold Date.MinValue until they are assigned.
    ''' </summary>
    Public SInvNom As String
    Public SBillNom As String
    Public SBillDate As String
    Public SWayBillNom As String
    Public SWayBillDate As String
    Public SKodSupplier As String
    Public SKodPayer As String
    Public SKodAdd As String
    Public SPayNom As String
    Public SPayDate As String
    Public SKodPlacing As String
    Public SKodState As String
    Public SKodDriver As String
    Public SKodLiquidate As String
    Public SDatePost As Date
    Public SDatePlacing As Date

    ''' <summary>
    ''' All five names on this line are adapters, and all five on the next line are command
    ''' builders, because each list shares its single As clause.
    ''' </summary>
    Private daDev, daDev1, daDev2, daDev3, daDev4 As OleDbDataAdapter
    Private cmDev, cmDev1, cmDev2, cmDev3, cmDev4 As OleDbCommandBuilder

    Private StrKodPeopleF, StrKodPlaceF, StrKodDepotF As String

    ''' <summary>
    ''' These flags are False until something sets them.
    ''' </summary>
    Private SEnableSn As Boolean
    Private SEnableCapacity As Boolean
    Private SEnableVendor As Boolean
    Private SEnableNote As Boolean

    Private daProg As OleDbDataAdapter
    Private cmProg As OleDbCommandBuilder
    Private iml1 As System.Windows.Forms.ImageList

    ''' <summary>
    ''' A RaiseEvent for one of these events does nothing when no handler is attached.
    ''' </summary>
    Public Event Complete As CompleteEventHandler
    Public Event Say As SayEventHandler
    Public Event SetPgr1 As SetPgr1EventHandler
    Public Event SetPgr2 As SetPgr2EventHandler

    ''' <summary>
    ''' All 33 fields, s1 through s33, are Strings and start as Nothing.
    ''' </summary>
    Private s1, s2, s3, s4, s5, s6, s7, s8, s9, s10, s11, s12, s13, s14, s15, s16, s17, s18, s19, s20, s21, s22, s23, s24, s25, s26, s27, s28, s29, s30, s31, s32, s33 As String

End Class
