''' <summary>
''' Collects a search value and two option flags into shared variables for the caller. The
''' constructor clears pEnableSeekValue and PSeekValue, and only a confirmed non-blank entry sets
''' them. A caller can therefore treat pEnableSeekValue being False as a cancelled dialog.
''' </summary>
Public Class frmSeekValue
    Inherits KeeperLite.Parent

    Dim s1 As String = "Вы не ввели значение поля."
    Dim s2 As String = "Внимание ..."

    Sub New()
        InitializeComponent()
        init_comp()
    End Sub

    Private Sub init_comp()

        If Lang = "2" Then
            s1 = "You have not entered value of field."
            s2 = "Attention ..."
            ToolTip1.ToolTipTitle = "Purpose of the button"
            ToolTip1.SetToolTip(Button1, "Next >>")
            Me.Text = "Enter value of field"
            CheckToch.Text = "Exact"
            CheckPerv.Text = "First"
        End If

        pEnableSeekValue = False
        PSeekValue = ""
        CheckToch.Checked = False
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Whitespace-only input counts as empty and keeps the dialog open with a message. The
        ' value that is stored is trimmed.
        If TextBox1.Text.Trim <> "" Then
            PSeekValue = TextBox1.Text.Trim
            PCheckToch = CheckToch.Checked
            PCheckPerv = CheckPerv.Checked
            pEnableSeekValue = True
            Me.Close()
        Else
            MsgBox(s1, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, s2)
        End If
    End Sub

    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        ' Enter in the text box runs the same check and save as the button.
        If e.KeyCode = Keys.Enter Then
            Button1.PerformClick()
        End If
    End Sub
End Class
