' Declares the fields of a designer-marked partial Windows Forms class derived from
' KeeperLite.Parent. These fields are form controls, one OleDb connection with data adapters and
' command builders, key strings, tree-node and device selections, and a set of Boolean flags. No
' methods appear here, so no order of calls is set.
Imports System.Data.OleDb
Imports System.Data
Imports System
Imports System.Management
Imports System.Management.ManagementObjectCollection
Imports Microsoft.Win32

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSprPeopleNew
    Inherits KeeperLite.Parent

    'Требуется для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these controls are declared WithEvents, procedures in the class can bind to their
    ''' events with Handles clauses, and Friend makes them reachable from anywhere in the assembly.
    ''' </summary>
    Friend WithEvents MenuItem28 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ItemPlan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem24 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem30 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem31 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem32 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cPeopleI As System.Windows.Forms.CheckBox
    Friend WithEvents cPlaceI As System.Windows.Forms.CheckBox
    Friend WithEvents MenuItem40 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem50 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTip3 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTip4 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTip5 As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTip6 As System.Windows.Forms.ToolTip
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button30 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button


    ''' <summary>
    ''' This connection field starts as Nothing until something assigns it.
    ''' </summary>
    Private odc As OleDbConnection

    Dim sdaDomain As OleDbDataAdapter
    ''' <summary>
    ''' The adapters come in matching sets, one with no suffix and one ending in 1, covering the
    ''' same five names.
    ''' </summary>
    Dim sdaFirm, sdaShop, sdaSite, sdaPeople, sdaPlace As OleDbDataAdapter
    Dim sdaFirm1, sdaShop1, sdaSite1, sdaPeople1, sdaPlace1 As OleDbDataAdapter
    Dim sdaPX, sdaPLX As OleDbDataAdapter
    Dim daPrint As OleDbDataAdapter
    Dim daNet As OleDbDataAdapter
    Dim daMol, daMolX As OleDbDataAdapter
    Dim daService, daServiceX As OleDbDataAdapter
    Dim sdaDepot As OleDbDataAdapter
    ''' <summary>
    ''' Once attached to an adapter, an OleDbCommandBuilder generates insert, update and delete
    ''' commands from that adapter's select command, which must return a primary key or unique
    ''' column.
    ''' </summary>
    Dim cbFirm, cbShop, cbSite, cbPeople, cbPlace As OleDbCommandBuilder
    Dim cbNet As OleDbCommandBuilder
    Dim cbMol As OleDbCommandBuilder
    Dim cbService As OleDbCommandBuilder
    Dim cbDepot As OleDbCommandBuilder



    ''' <summary>
    ''' All twelve strings start as Nothing, not as empty strings, until assigned.
    ''' </summary>
    Dim kFirm, kShop, kSite, kPeople, kPlace, kDepot, kFirm1, kShop1, kSite1, kPeople1, kPlace1, kDepot1 As String

    Dim daDev As OleDbDataAdapter
    Dim da1Dev As OleDbDataAdapter
    Dim da2Dev As OleDbDataAdapter
    Dim cbDev As OleDbCommandBuilder
    Dim cb1Dev As OleDbCommandBuilder
    'Дерево
    Private mySelDev As TreeNode
    Private SelDev As Module_Main.MDev


    ''' <summary>
    ''' As a Date with no initializer, this starts at Date.MinValue, and the strings on the next
    ''' line start as Nothing.
    ''' </summary>
    Dim StrShowDatePlacingF As Date
    Dim StrShowFioPlacingF, StrShowKodPlacingF, StrShowKodStateF, StrShowLiquidateF, StrShowKodLiquidateF, StrShowNoteF As String


    Private SelNode As TreeNode
    Private mySel As TreeNode

    ''' <summary>
    ''' Each of these Boolean flags starts as False.
    ''' </summary>
    Private fffF As Boolean
    Private fffSH As Boolean
    Private fffS As Boolean
    Private fffPe As Boolean
    Private fffPl As Boolean
    Private fffNet As Boolean
    Private fffSer As Boolean
    Private fffMol As Boolean
    Private fffDepot As Boolean
    Private fffDevice As Boolean


End Class
