' Designer-generated half of a form derived from Parent that declares its buttons, check boxes,
' text box, five picture boxes and a DataRow array, and disposes designer components when the form
' is disposed.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSeek
    Inherits Parent

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents pct5 As System.Windows.Forms.PictureBox
    Friend WithEvents pct4 As System.Windows.Forms.PictureBox
    Friend WithEvents pct3 As System.Windows.Forms.PictureBox
    Friend WithEvents pct2 As System.Windows.Forms.PictureBox
    Friend WithEvents pct1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents CheckSerNom As System.Windows.Forms.CheckBox
    Friend WithEvents CheckInvNom As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Declared without bounds, so it stays Nothing until an array is assigned and must be checked
    ''' before indexing.
    ''' </summary>
    Dim drarray() As System.Data.DataRow

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose, not from the finalizer, and only if
        ' the designer created the container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs in both cases so Parent can release its own resources.
        MyBase.Dispose(disposing)
    End Sub
End Class
