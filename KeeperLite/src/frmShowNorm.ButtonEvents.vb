' Lets the user pick a device model in a modal dialog, passing the choice through shared flags and
' strings, and runs add on Button7.
Imports System.Data.Sql
Imports System.Data.SqlClient

Partial Public Class frmShowNorm
    Inherits KeeperLite.Parent

#Region "   --Events-- "
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Cursor = Cursors.WaitCursor
        ' Cleared before the dialog so that only a selection made while it is open can update the
        ' field.
        enable_SelectModel = False

        enable_Model = True
        ' The tag holds the current model code, with "xxx" meaning none; a real code is handed to
        ' the picker through strKodModel.
        If tModelDevice.Tag <> "xxx" Then : strKodModel = tModelDevice.Tag : End If
        Using frmSprModel As New frmSprModelNew
            frmSprModel.ShowDialog(Me)
        End Using

        ' Needs both the selection flag and a real code; otherwise the field keeps its old text
        ' and tag.
        If enable_SelectModel And strKodModel <> "xxx" Then
            enable_SelectModel = False
            tModelDevice.Text = strTextType + " ( " + strTextModel + " ) "
            tModelDevice.Tag = strKodModel
        End If

        enable_Model = False
        Cursor = Cursors.Default
    End Sub

    Private Sub Button7_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button7.Click
        add()
    End Sub

#End Region
End Class
