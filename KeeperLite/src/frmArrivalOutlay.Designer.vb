<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmArrivalOutlay
    Inherits KeeperLite.Parent

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    
    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents dtpPayDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtWayBillDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtBillDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents cmbAdd As System.Windows.Forms.ComboBox
    Friend WithEvents cmbPayer As System.Windows.Forms.ComboBox
    Friend WithEvents txtCourseU As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtPriceU As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtType As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtModel As System.Windows.Forms.TextBox
    Friend WithEvents btnS As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtWayBillNom As System.Windows.Forms.TextBox
    Friend WithEvents txtBillNom As System.Windows.Forms.TextBox
    Friend WithEvents txtPayNom As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtQuantity As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtSum As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtPrice As System.Windows.Forms.TextBox
    Friend WithEvents cmbSupp As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbEdizm As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnDel As System.Windows.Forms.Button
    Friend WithEvents lsv1 As System.Windows.Forms.ListView
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents cmbSupplier As System.Windows.Forms.ComboBox
    Friend WithEvents cSupp As System.Windows.Forms.CheckBox
    Friend WithEvents cDateLife As System.Windows.Forms.CheckBox
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents DateLife As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateLife1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents cBillNom As System.Windows.Forms.CheckBox
    Friend WithEvents ttBillNom As System.Windows.Forms.TextBox
    Friend WithEvents cPeople As System.Windows.Forms.CheckBox
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents tPeople As System.Windows.Forms.TextBox
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents cDateA As System.Windows.Forms.CheckBox
    Friend WithEvents DateA As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateA1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDateLife As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents txtPeople As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtSum1 As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtPrice1 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents TextBoxName As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents trv1 As System.Windows.Forms.TreeView
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents ItemMove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem22 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cRest As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents MenuItem23 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem24 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button

    Private iml1 As System.Windows.Forms.ImageList
    Private iml2 As System.Windows.Forms.ImageList
    Private MySel As System.Windows.Forms.TreeNode
    Private fff1 As Boolean
    Private fff2 As Boolean
    Private odc1 As System.Data.SqlClient.SqlConnection
    Private sdaSQLSprSupp As System.Data.SqlClient.SqlDataAdapter
    Private sdaSQLSprEdizm As System.Data.SqlClient.SqlDataAdapter
    Private sdaSQLFirm As System.Data.SqlClient.SqlDataAdapter
    Private sdaSQLDop As System.Data.SqlClient.SqlDataAdapter
    Private sdaSQLOutlay As System.Data.SqlClient.SqlDataAdapter
    Private sdaSQLTest As System.Data.SqlClient.SqlDataAdapter
    Private sdaSQLSelectOutlay As System.Data.SqlClient.SqlDataAdapter
    Private sdaSQLSelectMotion As System.Data.SqlClient.SqlDataAdapter
    Private cb1 As System.Data.SqlClient.SqlCommandBuilder
    Private cb2 As System.Data.SqlClient.SqlCommandBuilder
    Private cb3 As System.Data.SqlClient.SqlCommandBuilder
    Private cb4 As System.Data.SqlClient.SqlCommandBuilder
    Private cb5 As System.Data.SqlClient.SqlCommandBuilder
    Private cb6 As System.Data.SqlClient.SqlCommandBuilder
    Private cb7 As System.Data.SqlClient.SqlCommandBuilder
    Private cb8 As System.Data.SqlClient.SqlCommandBuilder
    Private odc As System.Data.OleDb.OleDbConnection
    Private sdaSprSupp As System.Data.OleDb.OleDbDataAdapter
    Private sdaSprEdizm As System.Data.OleDb.OleDbDataAdapter
    Private sdaOutlay As System.Data.OleDb.OleDbDataAdapter
    Private sdaSelectOutlay As System.Data.OleDb.OleDbDataAdapter
    Private sdaSelectMotion As System.Data.OleDb.OleDbDataAdapter
    Private sdaOutlay1 As System.Data.OleDb.OleDbDataAdapter
    Private sdaTest As System.Data.OleDb.OleDbDataAdapter
    Private sdaFirm As System.Data.OleDb.OleDbDataAdapter
    Private sdaDop As System.Data.OleDb.OleDbDataAdapter
    Private cbl1 As System.Data.OleDb.OleDbCommandBuilder
    Private cbl2 As System.Data.OleDb.OleDbCommandBuilder
    Private cbl3 As System.Data.OleDb.OleDbCommandBuilder
    Private cbl4 As System.Data.OleDb.OleDbCommandBuilder
    Private cbl5 As System.Data.OleDb.OleDbCommandBuilder
    Private cbl6 As System.Data.OleDb.OleDbCommandBuilder
    Private cbl7 As System.Data.OleDb.OleDbCommandBuilder
    Private cbl8 As System.Data.OleDb.OleDbCommandBuilder
    Private cb19 As System.Data.OleDb.OleDbCommandBuilder
    Private scmSelectQ As System.Data.OleDb.OleDbCommand
End Class
