' Holds the part of an import form that declares its designer-made controls and its OLE DB, stream
' and tree-node fields, and frees its component container on dispose. All fields are form-level,
' so every method of the class shares one instance of each for the form's lifetime.
Imports System.Data.OleDb
Imports System.IO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImport
    Inherits Parent

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only a managed dispose (disposing True) touches the container; a form that never created
        ' one leaves it Nothing, which this check guards.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Base cleanup runs in both paths and after the container is released.
        MyBase.Dispose(disposing)
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in this class bind to these controls' events.
    ''' </summary>
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents MenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem10 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents t_Capacity As System.Windows.Forms.TextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents Button7 As System.Windows.Forms.Button

#Region "|  Объявления переменных  |"
#Region "|  Служебные переменные  |"


    Dim Sr As System.IO.StreamReader
    Dim c As System.Data.OleDb.OleDbConnection
    ''' <summary>
    ''' Each adapter is its own field, so several tables can be filled and updated separately
    ''' through one form.
    ''' </summary>
    Dim da1 As System.Data.OleDb.OleDbDataAdapter
    Dim da2 As System.Data.OleDb.OleDbDataAdapter
    Dim da3 As System.Data.OleDb.OleDbDataAdapter
    Dim da4 As System.Data.OleDb.OleDbDataAdapter
    Dim da5 As System.Data.OleDb.OleDbDataAdapter


    ''' <summary>
    ''' A command builder derives insert, update and delete commands from its adapter's select
    ''' command, so it must be tied to an adapter before Update is called.
    ''' </summary>
    Dim cb1 As System.Data.OleDb.OleDbCommandBuilder
    Dim cb2 As System.Data.OleDb.OleDbCommandBuilder
    Dim cb3 As System.Data.OleDb.OleDbCommandBuilder
    Dim cb4 As System.Data.OleDb.OleDbCommandBuilder
    Dim cb5 As System.Data.OleDb.OleDbCommandBuilder
    Dim cb6 As System.Data.OleDb.OleDbCommandBuilder

    Dim da8 As System.Data.OleDb.OleDbDataAdapter
    Dim da9 As System.Data.OleDb.OleDbDataAdapter
    Dim da10 As System.Data.OleDb.OleDbDataAdapter
    Dim da11 As System.Data.OleDb.OleDbDataAdapter
    Dim da12 As System.Data.OleDb.OleDbDataAdapter
    Dim da13 As System.Data.OleDb.OleDbDataAdapter
    Dim da14 As System.Data.OleDb.OleDbDataAdapter


    Dim s2 As String
    Dim S_r As String

    ''' <summary>
    ''' These node fields start as Nothing and keep their references between event handlers.
    ''' </summary>
    Dim t As MytreeNode
    Dim ts As MytreeNode
    Dim ts1 As MytreeNode
    Dim ts2 As MytreeNode
    Dim tp As MytreeNode


    ''' <summary>
    ''' Arr starts as Nothing, not an empty array, so reading its length first fails.
    ''' </summary>
    Dim Arr() As String


    Dim iml1 As ImageList
    Dim iml2 As ImageList
    ''' <summary>
    ''' Plain TreeNode fields, unlike the MytreeNode fields above, so they accept any node a
    ''' TreeView returns.
    ''' </summary>
    Dim mySelectedNode As Windows.Forms.TreeNode
    Dim mySelectedNode1 As Windows.Forms.TreeNode
    Dim t_drop As MytreeNode
#End Region
#End Region


End Class
