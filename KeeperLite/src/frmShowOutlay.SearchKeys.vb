' Lets the user pick a device through the frmSeek dialog, run Enter-key searches in two tree
' views, open a help page and press Delete in the list. Device selection goes through shared
' fields: the handler clears enable_Device, loads strKodDevice from the text box tag and sets the
' search flags, and the modal dialog then updates those fields.
Partial Public Class frmShowOutlay
    Inherits KeeperLite.Parent

#Region "Выбрать устройство"
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        enable_Device = False
        strKodDevice = txtDevice.Tag
        Dim strKodDevice0 As String
        ' Keeps the code from before the dialog, so that reselecting the same device changes
        ' nothing.
        strKodDevice0 = strKodDevice
        EnableSeekDevice = True
        EnableTestRas = True
        Using f As New frmSeek
            f.ShowDialog(Me)
        End Using
        ' The text box changes only when the dialog confirmed a choice and the code differs from
        ' both its old value and "xxx".
        If enable_Device And strKodDevice <> strKodDevice0 And Not strKodDevice = "xxx" Then
            txtDevice.Tag = strKodDevice
            ' Single quotes in the code are doubled so that it stays a valid SQL string literal.
            txtDevice.Text = tblCommand1("SELECT tblSprType.fldNameType+' ( '+tblSprModel.fldNameModel+' ) " & s21 & "'+tblDevice.fldSerNom+'" & s22 & "'+tblDevice.fldInvNom FROM tblDevice, tblSprType, tblSprModel WHERE tblDevice.fldKodType=tblSprType.fldKodType AND tblDevice.fldKodModel=tblSprModel.fldKodModel AND tblDevice.fldKodDevice='" & Replace(strKodDevice, "'", "''") & "' ")
        End If

    End Sub
#End Region
#Region "Поиск по фамилии"
    Private Sub TextBoxName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxName.KeyDown
        If e.KeyCode = Keys.Enter Then
            seek_InTrv(TextBoxName, trv2, CheckBox1)
        End If
    End Sub
#End Region
#Region "Поиск по подразделениям"
    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        If e.KeyCode = Keys.Enter Then
            seek_InTrv(TextBox1, trv1, CheckBox2)
        End If
    End Sub
#End Region
#Region "Help"
    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        showHTM("\f1\outl.htm")
    End Sub
#End Region
#Region "Удаление"
    Private Sub lsv1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lsv1.KeyDown
        If e.KeyCode = Keys.Delete Then
            ' Delete does nothing while fff is False.
            If fff Then
                delZZ()
            End If
        End If
    End Sub
#End Region
End Class
