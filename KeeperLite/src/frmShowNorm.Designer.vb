<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmShowNorm
    Inherits KeeperLite.Parent

    'Обязательно для конструктора форм Windows.Forms
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents txtModelOutlay As System.Windows.Forms.TextBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents checkOK As System.Windows.Forms.CheckBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents txtCRValue As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbTypeOutlay As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents txtNorm As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Chok As System.Windows.Forms.CheckBox
    Friend WithEvents ccOk As System.Windows.Forms.CheckBox
    Friend WithEvents cmbTOutlay As System.Windows.Forms.ComboBox
    Friend WithEvents ccTypeOutlay As System.Windows.Forms.CheckBox
    Friend WithEvents ccModelOutlay As System.Windows.Forms.CheckBox
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents tModelOutlay As System.Windows.Forms.TextBox
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents lsv1 As System.Windows.Forms.ListView
    Private iml1 As System.Windows.Forms.ImageList
    Private ds As System.Data.DataSet
    Private c As System.Data.OleDb.OleDbConnection
    Private da As System.Data.OleDb.OleDbDataAdapter
    Private daTypeO As System.Data.OleDb.OleDbDataAdapter
    Private daType As System.Data.OleDb.OleDbDataAdapter
    Private da1 As System.Data.OleDb.OleDbDataAdapter
    Private da2 As System.Data.OleDb.OleDbDataAdapter
    Private cb As System.Data.OleDb.OleDbCommandBuilder
    Private arr_typeO() As String
    Private arr_type() As String

    Private arr_typeO1() As String
    Private arr_type1() As String
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents txtNameNorm As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtModelDevice As System.Windows.Forms.TextBox
    Friend WithEvents cmbTypeDevice As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cccDevice As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents ccDevice As System.Windows.Forms.RadioButton
    Friend WithEvents ccOutlay As System.Windows.Forms.RadioButton
    Friend WithEvents cmbTModel As System.Windows.Forms.ComboBox
    Friend WithEvents ccTypeDevice As System.Windows.Forms.CheckBox
    Friend WithEvents ccModelDevice As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents tModelDevice As System.Windows.Forms.TextBox

    Private fff As Boolean
    Private s1 As String
    Private s2 As String
    Private s3 As String
    Private s4 As String
    Private s5 As String
    Private s6 As String
    Private s71 As String
    Private s81 As String
    Private s7 As String

    Private s8 As String
    Private s9 As String
    Friend WithEvents cTypeModel As System.Windows.Forms.CheckBox
    Friend WithEvents cTypeDevice As System.Windows.Forms.CheckBox
    Private s10 As String
    Private s11 As String
    Private s12 As String
    Private s15 As String
    Private s14 As String
    Private s16 As String
    Friend WithEvents cTypeOutlay As System.Windows.Forms.CheckBox
    Friend WithEvents cModelOutlay As System.Windows.Forms.CheckBox
    Friend WithEvents cDepot As System.Windows.Forms.CheckBox
    Friend WithEvents txtDepot As System.Windows.Forms.TextBox
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cPeople As System.Windows.Forms.CheckBox
    Friend WithEvents txtPeople As System.Windows.Forms.TextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cPlace As System.Windows.Forms.CheckBox
    Friend WithEvents txtPlace As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ccPlace As System.Windows.Forms.CheckBox
    Friend WithEvents tPlace As System.Windows.Forms.TextBox
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents ccPeople As System.Windows.Forms.CheckBox
    Friend WithEvents tPeople As System.Windows.Forms.TextBox
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents ccDepot As System.Windows.Forms.CheckBox
    Friend WithEvents tDepot As System.Windows.Forms.TextBox
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItem23 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem24 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents Button15 As System.Windows.Forms.Button

    Public strKodPlaceF As String
    Public strKodPeopleF As String
    Public strKodDepotF As String
    Public strKodNormF As String
End Class
