' Start form: its timer's first tick sets the progress bar, hands the bar and this form to PPgrV
' and PPgrF, shows frmMain modally, then closes itself once that dialog returns.
Option Strict Off
Option Explicit On
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmStart
    Inherits Parent
    Dim start As Object = False
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    Private Sub init_comp()

    End Sub
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        pgr.Value = 3
        PPgrV = pgr
        PPgrF = Me
        If start = False Then
            start = True
            ' Stopped before ShowDialog, because the modal loop keeps pumping messages and the
            ' timer would otherwise go on ticking.
            Timer1.Enabled = False
            Using frm As New frmMain
                frm.ShowDialog(Me)
            End Using
            Me.Close()
        End If
    End Sub
End Class
