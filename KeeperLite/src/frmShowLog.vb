Option Strict Off
Option Explicit On

Imports System.IO

' Журнал работы сканера: файл Log_Dir\Log_Name, который дописывает frmScan.add_file.
Public Class frmShowLog

    Private Sub frmShowLog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Nm As String = Log_Dir & "\" & Log_Name
        Me.Text = Me.Text & " - " & Nm
        If Not File.Exists(Nm) Then Exit Sub
        ' Сканер может писать в журнал одновременно, поэтому файл открыт с ReadWrite.
        Using sr As New StreamReader(New FileStream(Nm, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            txtLog.Text = sr.ReadToEnd()
        End Using
    End Sub
End Class
