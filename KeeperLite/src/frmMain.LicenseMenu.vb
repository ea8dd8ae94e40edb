' Resets the license flag and order and license codes, then opens the license window from a menu
' item behind a wait cursor.
Option Strict Off
Option Explicit On
Partial Public Class frmMain
	Inherits System.Windows.Forms.Form
	
	
	Private Sub MenuItem114_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItem114.Click
		Me.Cursor = Cursors.WaitCursor
        PEnableLicense = False
        StrKodOrder = "xxx"
        StrKodLicense = "xxx"
        Dim f As New frmShowLicense
        ' Show is modeless, so the cursor resets at once rather than when the window closes.
        f.Show(Me)
		Me.Cursor = Cursors.Default
	End Sub
	
End Class
