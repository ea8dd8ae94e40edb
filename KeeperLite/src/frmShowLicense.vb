' Declares the designer-maintained half of a license-display form that inherits Parent: its
' Windows Forms controls, a tooltip and context menu, and class-level OleDb data-access fields.
' The other parts of this partial class can use these fields. Dispose first releases the
' designer's component container and then hands off to the base class.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.DateAndTime
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmShowLicense
    Inherits Parent

    'Форма переопределяет Dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is created only when the designer adds components that need one, so it can
        ' be Nothing, and the check avoids a NullReferenceException; disposing is False on the
        ' finalizer path, where managed objects must not be touched.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This runs on both paths so the base form always releases its own handles, even when the
        ' container was skipped.
        MyBase.Dispose(disposing)
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets the other parts of the class attach handlers with Handles clauses; renaming
    ''' a field breaks those clauses.
    ''' </summary>
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents cmbAdd As System.Windows.Forms.ComboBox
    Friend WithEvents Button27 As System.Windows.Forms.Button
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents cmbLiquidate As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' Despite its txt prefix this is a DateTimePicker, so code reads its Value rather than Text.
    ''' </summary>
    Friend WithEvents txtLiquidate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents txtPeopleL As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtSum1 As System.Windows.Forms.TextBox
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents txtSumU As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtSum As System.Windows.Forms.TextBox
    Friend WithEvents txtCourseU As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cmbPlacing As System.Windows.Forms.ComboBox
    Friend WithEvents pct1 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem23 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem24 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip2 As System.Windows.Forms.ToolTip
    Friend WithEvents cInvNom As System.Windows.Forms.CheckBox
    Friend WithEvents tInvNom As System.Windows.Forms.TextBox
    Friend WithEvents cNameL As System.Windows.Forms.CheckBox
    Friend WithEvents tNameL As System.Windows.Forms.TextBox
    Friend WithEvents cNLicense As System.Windows.Forms.CheckBox
    Friend WithEvents tNLicense As System.Windows.Forms.TextBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents MenuItem5 As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Not declared WithEvents, so no Handles clause can target it.
    ''' </summary>
    Private iml1 As ImageList
    Dim c As OleDbConnection
    ''' <summary>
    ''' One Dim line with a single As clause gives every listed name the type OleDbDataAdapter, and
    ''' each starts as Nothing.
    ''' </summary>
    Dim da, da1, daProg, daSupp, daFirm1, daPlacing, daState, daDop, daLiquidate As OleDbDataAdapter
    Dim cb As OleDbCommandBuilder
    Dim scmSelectProg As OleDbCommand
#Region "Прикладные процедуры"

#End Region

    ''' <summary>
    ''' A class-level Dim is Private and starts as False.
    ''' </summary>
    Dim fff As Boolean

End Class
