' Declares the fields, controls and disposal logic of a Windows Forms window that derives from
' Parent. The window has a list view, two tree views, a context menu, and several group boxes of
' check boxes paired with text boxes, combo boxes or date pickers, most with buttons. Dispose
' frees the designer's component container and then always defers to the base class. The rest of
' the class holds OleDb connection, adapter and DataSet references, plus string and array fields.
' With Option Strict Off, the file permits late binding and implicit narrowing conversions.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmShowOutlay
    Inherits Parent

    ''' <summary>
    ''' Declared WithEvents, like every control here, so Handles clauses on this class can attach to
    ''' its events.
    ''' </summary>
    Friend WithEvents lsv1 As System.Windows.Forms.ListView

    ''' <summary>
    ''' A single context menu strip owns the seven ToolStripMenuItem fields declared below it and
    ''' the later MenuItem24 field.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ItemDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem41 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem23 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents TextBoxName As System.Windows.Forms.TextBox
    Friend WithEvents trv1 As System.Windows.Forms.TreeView
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents trv2 As System.Windows.Forms.TreeView
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbSupplier As System.Windows.Forms.ComboBox
    Friend WithEvents cSupp As System.Windows.Forms.CheckBox
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents cPeople As System.Windows.Forms.CheckBox
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents txtPeople As System.Windows.Forms.TextBox
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    ''' <summary>
    ''' The cDateA check box sits beside two pickers, DateA and DateA1, rather than one.
    ''' </summary>
    Friend WithEvents cDateA As System.Windows.Forms.CheckBox
    Friend WithEvents DateA As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateA1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmbState As System.Windows.Forms.ComboBox
    Friend WithEvents cState As System.Windows.Forms.CheckBox
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents cPlace As System.Windows.Forms.CheckBox
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents txtPlace As System.Windows.Forms.TextBox
    Friend WithEvents cDevice As System.Windows.Forms.CheckBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents txtDevice As System.Windows.Forms.TextBox
    Friend WithEvents cDepot As System.Windows.Forms.CheckBox
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents txtDepot As System.Windows.Forms.TextBox
    Friend WithEvents cmbFirm As System.Windows.Forms.ComboBox
    Friend WithEvents cFirm As System.Windows.Forms.CheckBox
    Friend WithEvents Button17 As System.Windows.Forms.Button
    ''' <summary>
    ''' Like cDateA, the cDateLife check box is paired with two pickers, DateLife and DateLife1.
    ''' </summary>
    Friend WithEvents cDateLife As System.Windows.Forms.CheckBox
    Friend WithEvents DateLife As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateLife1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ccPeople As System.Windows.Forms.CheckBox
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents tPeople As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Two separate ToolTip components are declared, ToolTip1 here and ToolTip2 further down.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pctDepot As System.Windows.Forms.PictureBox
    Friend WithEvents MenuItem24 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents pct4 As System.Windows.Forms.PictureBox
    Friend WithEvents pct5 As System.Windows.Forms.PictureBox
    Friend WithEvents pct3 As System.Windows.Forms.PictureBox
    Friend WithEvents pct2 As System.Windows.Forms.PictureBox
    Friend WithEvents pct1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button19 As System.Windows.Forms.Button

#Region " Windows Form Designer generated code "
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposing is True only on an explicit Dispose call; on the finalizer path it is False,
        ' so managed components are not touched.
        If disposing Then
            ' The components container is only created when the designer adds a component that
            ' needs it, so it can be Nothing here.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call sits outside both If blocks, so Parent runs its own cleanup on every
        ' dispose path.
        MyBase.Dispose(disposing)
    End Sub
#End Region

    ''' <summary>
    ''' These three image lists are private and are not placed in the components container, so
    ''' Dispose above does not release them.
    ''' </summary>
    Private iml1 As ImageList
    Private iml2 As ImageList
    Private iml3 As ImageList

    ''' <summary>
    ''' The plain Dim fields from here on are private to the class, because Dim at class level in
    ''' Visual Basic defaults to Private access.
    ''' </summary>
    Dim s1 As String
    Dim s2 As String
    Dim s3 As String

    Dim s4 As String
    Dim s5 As String
    Dim s6 As String
    Dim s7 As String
    Dim s8 As String
    Dim s9 As String
    Dim s10 As String
    Dim s11 As String
    Dim s12 As String
    Dim s13 As String
    Dim s14 As String
    Dim s15 As String
    Dim s16 As String
    Dim s17 As String
    Dim s18 As String
    ''' <summary>
    ''' The only Boolean field among the private string fields.
    ''' </summary>
    Dim fff As Boolean

    Dim s21 As String
    Dim s22 As String
    Dim s23 As String
    Dim s24 As String
    Dim s25 As String

    ''' <summary>
    ''' A single DataSet reference is declared for the whole window, alongside the four adapters
    ''' below.
    ''' </summary>
    Dim ds As DataSet

    ''' <summary>
    ''' Four OleDb data adapters are declared, each held as a separate field.
    ''' </summary>
    Dim sdaMotion As OleDbDataAdapter
    Dim sdaSupp As OleDbDataAdapter
    Dim sdaFirm As OleDbDataAdapter
    Dim sdaState As OleDbDataAdapter

    ''' <summary>
    ''' A single OleDb connection field is declared next to the adapters.
    ''' </summary>
    Dim odc As OleDbConnection

    ''' <summary>
    ''' Two TreeNode references are held as fields, so a node can be kept between event handler
    ''' calls.
    ''' </summary>
    Dim MySel1 As TreeNode
    Dim MySel2 As TreeNode

    ''' <summary>
    ''' Unlike the fields above, these are Public, so code outside the window can read or set them
    ''' directly.
    ''' </summary>
    Public strKodDeviceF As String
    Public strKodPlaceF As String
    Public strKodPeopleF As String
    Public strKodDepotF As String
    Public StrKodArrivalOutlayF As String
    Public sAddF As String
    Public D1F As String
    Public D2F As String

    ''' <summary>
    ''' The three string arrays are declared without bounds and stay Nothing until they are
    ''' dimensioned or assigned.
    ''' </summary>
    Private arr_firm() As String
    Private arr_supp() As String
    Private arr_state() As String
End Class
