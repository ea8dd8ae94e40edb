' Declares the controls of a two-tab form that inherits from Parent, together with the OleDb
' data-access objects, string arrays, flags and public string fields it holds, and releases its
' component container on disposal. Most of the controls are declared WithEvents, so any method
' with a matching Handles clause is wired to their events when the field is assigned. One
' connection field, one DataSet and eight data adapters sit beside two command builders. Every
' private field here starts as Nothing or False until other code assigns it.
Imports System.Data.OleDb
Imports System.Windows.Forms.ContextMenu
Imports System.Drawing.Printing
Imports System.IO.File
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmShowHistoryService
    Inherits Parent

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Disposing is True only for an explicit Dispose call and False when run from a finalizer,
        ' when managed objects must not be touched. Components stays Nothing if no container was
        ' ever created, so the check avoids a NullReferenceException.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This runs on both paths so that Parent and the Form base always release their own
        ' handles, even when there is nothing to dispose here.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets code in the same assembly reach each control, and assigning a new
    ''' instance moves any Handles-bound event handlers to that instance.
    ''' </summary>
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents pct1 As System.Windows.Forms.PictureBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents txtHar As System.Windows.Forms.TextBox
    Friend WithEvents txtPrice1 As System.Windows.Forms.TextBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rDevice As System.Windows.Forms.RadioButton
    Friend WithEvents rPlace As System.Windows.Forms.RadioButton
    Friend WithEvents rPeople As System.Windows.Forms.RadioButton
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtPlace As System.Windows.Forms.TextBox
    Friend WithEvents txt2 As System.Windows.Forms.TextBox
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtTime As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The two DateTimePicker fields txtD1 and txtD2 are declared separately from the D1 and D2
    ''' pickers further down, so each pair is a distinct set of controls.
    ''' </summary>
    Friend WithEvents txtD2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbService As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtD1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmbSupp As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txt1 As System.Windows.Forms.TextBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents pctPeople As System.Windows.Forms.PictureBox
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents ttPay1 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ttPay As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cCheck As System.Windows.Forms.CheckBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ttPeople As System.Windows.Forms.TextBox
    Friend WithEvents lsv2 As System.Windows.Forms.ListView
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents cPeople As System.Windows.Forms.CheckBox
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents tPeople As System.Windows.Forms.TextBox
    Friend WithEvents cSupp As System.Windows.Forms.CheckBox
    Friend WithEvents cmbSu As System.Windows.Forms.ComboBox
    Friend WithEvents cService As System.Windows.Forms.CheckBox
    Friend WithEvents cmbSer As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' The checkboxes cHarS, cService, cSupp, cPeople, cDateP and cNAkt are each declared next to a
    ''' text box, combo box or pair of date pickers, with cHarS, cService, cSupp and cPeople
    ''' directly before theirs and cDateP and cNAkt directly after.
    ''' </summary>
    Friend WithEvents cHarS As System.Windows.Forms.CheckBox
    Friend WithEvents tHar As System.Windows.Forms.TextBox
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents cDateP As System.Windows.Forms.CheckBox
    Friend WithEvents D1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents D2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents lsv1 As System.Windows.Forms.ListView
    Friend WithEvents txtGar As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtDateakt As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtNAkt As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents cNAkt As System.Windows.Forms.CheckBox
    Friend WithEvents ttAkt As System.Windows.Forms.TextBox
    ''' <summary>
    ''' ImageList1 is separate from the private iml1 and iml2 fields declared below, which are not
    ''' WithEvents and so cannot take Handles clauses.
    ''' </summary>
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    ''' <summary>
    ''' ContextMenuStrip1 and ContextMenuStrip2 hold ToolStripMenuItem entries, and their Click
    ''' events can be bound through the WithEvents menu item fields.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents MenuItem23 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem24 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItem31 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem32 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem33 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem25 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem26 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button17 As System.Windows.Forms.Button

    ''' <summary>
    ''' Both names share the ImageList type because one As clause covers the whole list of
    ''' variables.
    ''' </summary>
    Private iml1, iml2 As ImageList
    Private ds As DataSet
    ''' <summary>
    ''' There is a single connection field, so every adapter that uses c shares one open or closed
    ''' state.
    ''' </summary>
    Private c As OleDbConnection
    Private da As OleDbDataAdapter
    Private da1 As OleDbDataAdapter
    Private da2 As OleDbDataAdapter
    Private daProg As OleDbDataAdapter
    Private daSupp As OleDbDataAdapter
    Private daType As OleDbDataAdapter
    Private daPlan As OleDbDataAdapter
    Private daPlanX As OleDbDataAdapter
    ''' <summary>
    ''' An OleDbCommandBuilder creates insert, update and delete commands for one adapter from that
    ''' adapter's SelectCommand. This works only when the select returns a primary key or unique
    ''' column, and with only two builder fields at most two adapters get commands this way.
    ''' </summary>
    Private cb As OleDbCommandBuilder
    Private cbPlan As OleDbCommandBuilder
    ''' <summary>
    ''' String arrays keep a fixed length once allocated and must be re-created with ReDim to grow.
    ''' Until then they are Nothing, so indexing them or reading Length throws.
    ''' </summary>
    Private arr_Service As String()
    Private arr_Supp As String()

    Private arr_Service1 As String()
    Private arr_Supp1 As String()
    ''' <summary>
    ''' Both Boolean flags start as False because Visual Basic gives every field a default value.
    ''' </summary>
    Private fff As Boolean

    Private fff1 As Boolean
    ''' <summary>
    ''' One As clause types all these variables as String, so each starts as Nothing, which Visual
    ''' Basic string comparison treats as equal to "".
    ''' </summary>
    Private s1, s2, s3, s4, s5, s6, s7, s8, s9, s10, s11, s12, s13, s14, s15, s16, s17, s18, s19 As String
    Private s20, s21, s22, s23, s24, s25, s26, s27, s28, s29, s30, s31, s67, s71 As String

    ''' <summary>
    ''' These public fields can be set by other forms before this one is shown, and they stay
    ''' Nothing until someone assigns them.
    ''' </summary>
    Public strKodPlaceF As String
    Public strKodPeopleF As String
    Public strKodDeviceF As String
    Public strKodPlanServiceF As String
    Public strKodOrderF As String

End Class
