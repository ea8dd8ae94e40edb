' Designer half of the frmCfk form: it declares the Windows Forms controls, including two tree
' views, a list view, text boxes, combo boxes, check boxes, picture boxes and three context menus,
' plus fields for OleDb data access and tree navigation. The only method is Dispose, which
' releases the designer's component container and then hands off to the Parent base class. The
' data fields come in four numbered sets of connection, adapter, command builder and dataset. They
' start as Nothing and carry no initial values here.
Imports System.Data.OleDb
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCfk
    Inherits Parent

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when the designer added no container-owned components, so the
        ' check avoids a NullReferenceException. When disposing is False the call comes from the
        ' finalizer, and managed objects must not be touched then.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs in both the True and False cases, so Parent and Form can free their
        ' own resources and the window handle after the child components are gone.
        MyBase.Dispose(disposing)
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers bind to these controls with Handles clauses. If one of these
    ''' declarations is renamed or removed, every Handles clause naming it must change too.
    ''' </summary>
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents trv1 As System.Windows.Forms.TreeView
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents t_Name As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmb1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents t_Rasd1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents t_F As System.Windows.Forms.TextBox
    Friend WithEvents cNoGr As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents t_ColumnRasd1 As System.Windows.Forms.TextBox
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ckProg As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents t_Gr As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents t_nameGr As System.Windows.Forms.TextBox
    Friend WithEvents trv2 As System.Windows.Forms.TreeView
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents t_ColumnGr As System.Windows.Forms.TextBox
    Friend WithEvents lsv1 As System.Windows.Forms.ListView
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmb2 As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' A single ToolTip component can supply hint text for many controls, so one instance is enough
    ''' for the whole form.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cT As System.Windows.Forms.CheckBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents t_Column As System.Windows.Forms.TextBox
    Friend WithEvents txt_razd As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txt_default As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents t_ColumnPar As System.Windows.Forms.TextBox
    Friend WithEvents txt_par As System.Windows.Forms.TextBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txt_add As System.Windows.Forms.TextBox
    Friend WithEvents txt_k As System.Windows.Forms.TextBox
    Friend WithEvents c_EndString As System.Windows.Forms.CheckBox
    Friend WithEvents cDt As System.Windows.Forms.CheckBox
    Friend WithEvents txt_Remove As System.Windows.Forms.TextBox
    Friend WithEvents cT1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents t_AddColumn As System.Windows.Forms.TextBox
    Friend WithEvents pct1 As System.Windows.Forms.PictureBox
    Friend WithEvents pct2 As System.Windows.Forms.PictureBox
    Friend WithEvents p11 As System.Windows.Forms.PictureBox
    Friend WithEvents p10 As System.Windows.Forms.PictureBox
    Friend WithEvents p9 As System.Windows.Forms.PictureBox
    Friend WithEvents p8 As System.Windows.Forms.PictureBox
    Friend WithEvents p7 As System.Windows.Forms.PictureBox
    Friend WithEvents p6 As System.Windows.Forms.PictureBox
    Friend WithEvents p5 As System.Windows.Forms.PictureBox
    Friend WithEvents p4 As System.Windows.Forms.PictureBox
    Friend WithEvents p3 As System.Windows.Forms.PictureBox
    Friend WithEvents p2 As System.Windows.Forms.PictureBox
    Friend WithEvents p1 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' Each ContextMenuStrip stays hidden until it is attached to a control's ContextMenuStrip
    ''' property or shown explicitly. The items declared after it appear on whichever strip they
    ''' were added to at design time.
    ''' </summary>
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents item_move As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents item_remove As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pp1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents MenuItemSaveGR As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemAddGr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemDelGr As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemImageGe As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItemSaveCfk As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemAddCfk As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemDelCfk As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStrip3 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItemSavePar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemAddPar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemDelePar As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button11 As System.Windows.Forms.Button

    ''' <summary>
    ''' At class level Dim declares Private fields, visible only inside frmCfk and its partial
    ''' parts. The digit suffix groups one connection, adapter, builder and dataset per set.
    ''' </summary>
    Dim c1, c2, c3, c4 As OleDbConnection
    Dim da1, da2, da3, da4 As OleDbDataAdapter
    ''' <summary>
    ''' An OleDbCommandBuilder generates INSERT, UPDATE and DELETE commands for its adapter from the
    ''' adapter's SELECT. This works only when that SELECT draws on one table and returns a primary
    ''' or unique key column. Otherwise Update fails when it needs one of those commands.
    ''' </summary>
    Dim cb1, cb2, cb3, cb4 As OleDbCommandBuilder
    Dim ds1, ds2, ds3, ds4 As DataSet
    ''' <summary>
    ''' These DataRow references are Nothing until assigned. A row that has been deleted and
    ''' accepted, or whose dataset was refilled, is detached, and reading its fields then throws.
    ''' </summary>
    Dim dr, dr1, dr2, dr4 As DataRow

    ''' <summary>
    ''' A TreeNode can belong to only one tree at a time. Adding a node that is already in a tree
    ''' throws, so moving a node needs Remove first or a Clone.
    ''' </summary>
    Dim t, t1, tt As TreeNode
    Dim iml1, iml2, iml3 As ImageList

    ''' <summary>
    ''' A held node reference survives a Remove from its tree, but its TreeView property then
    ''' becomes Nothing. Code reading these fields should check that before using the tree.
    ''' </summary>
    Dim mySelectedNode As TreeNode
    Dim mySelNodeTRV2 As TreeNode

    ''' <summary>
    ''' A String field defaults to Nothing until assigned.
    ''' </summary>
    Dim tek_Cfk As String
    Dim t_drop As TreeNode

    ''' <summary>
    ''' Like a TreeNode, a ListViewItem can belong to only one ListView. It must be removed or
    ''' cloned before it is added again.
    ''' </summary>
    Dim itm As ListViewItem

End Class
