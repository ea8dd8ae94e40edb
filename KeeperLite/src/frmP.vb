Imports System.Data.OleDb
''' <summary>
''' Login dialog in which all credential checks run in FormClosing: OK, Enter in the password box
''' and any other close attempt trigger validation, and a failed check cancels the close so the user
''' can retry.
''' </summary>
Public Class frmP
    Inherits Parent

    Dim s1 As String = "Программа завершает свою работу."
    Dim s2 As String = "Внимание ..."
    Dim s3 As String = "Пользователь не найден."
    Dim s4 As String = "Неверный пароль."
    Dim s5 As String = "Доступ пользователю запрещён."

    ''' <summary>
    ''' Err_Count accumulates failures across every close attempt, while err_t marks whether the
    ''' current attempt failed.
    ''' </summary>
    Dim Err_Count As Integer = 0
    Dim err_t As Boolean = False
    Public Sub New()

        ' Этот вызов является обязательным для конструктора форм Windows Forms.
        InitializeComponent()

        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        init_comp()
    End Sub

    Private Sub init_comp()
        If Lang = "2" Then
            s1 = "The program is stopped."
            s2 = "Attention ..."
            s3 = "The user is not found."
            s4 = "Incorrect password."
            s5 = "Access to the user is cancelled."
            Me.Text = "Enter user name and password"
            Me.Label1.Text = "User"
            Me.Label2.Text = "Password"
            Me.Button1.Text = "OK"
            Me.Button2.Text = "Cancel"
        End If
        ' Pre-fills the user name with the current UsName value.
        Me.tU.Text = UsName
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        End
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub tP_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tP.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.Close()
        End If
    End Sub
    Private Sub tU_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles tU.KeyDown
        If e.KeyCode = Keys.Enter Then
            Me.tP.SelectAll()
            Me.tP.Focus()
        End If
    End Sub

    Private Sub test_end()
        Err_Count += 1
        ' On the third failure the error is shown and the program exits.
        If Err_Count >= 3 Then
            MsgShow(Me, s1, 2, s2)
            End
        End If
    End Sub

    Private Sub frmP_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim DsUsers As New DataSet
        err_t = False
        Dim cryptDes As New Simple3Des("123")
        If TypeOfVersion = "0" Then
            Dim olbCnMdb As New OleDbConnection(S_Con)
            Dim OleDbAdapt1 As New OleDbDataAdapter( _
            "select * from tblUsers ", olbCnMdb)
            ' OleDb binds ? placeholders by position, so the parameter name is ignored and the
            ' order of AddWithValue calls is what matters.
            OleDbAdapt1.SelectCommand.CommandText = " select * from tblUsers where fldUsName=? "
            OleDbAdapt1.SelectCommand.Parameters.AddWithValue("@fldUsName", tU.Text.Trim())
            OleDbAdapt1.Fill(DsUsers, "tblUsers")
        End If
        If DsUsers.Tables("tblUsers").Rows.Count = 0 Then
            MsgShow(Me, s3, 2, s2)
            test_end()
            Me.tU.SelectAll()
            Me.tU.Focus()
            err_t = True
            GoTo end_frmP_FormClosing
        Else
            ' Only the first matching row is used if several users share the name.
            PUs = DsUsers.Tables("tblUsers").Rows(0).Item("fldP")
            KodUs = DsUsers.Tables("tblUsers").Rows(0).Item("fldKodUsers")
            UsName = DsUsers.Tables("tblUsers").Rows(0).Item("fldUsName")
            user_fio = UsName
            KodGr = DsUsers.Tables("tblUsers").Rows(0).Item("fldKodGr")

            Dim DsGR_User As New DataSet
            If TypeOfVersion = "0" Then
                Dim olbCnMdb As New OleDbConnection(S_Con)
                Dim OleDbAdapt1 As New OleDbDataAdapter( _
                "select * from tblGrUsers ", olbCnMdb)
                OleDbAdapt1.SelectCommand.CommandText = " select * from tblGrUsers where fldKodGr=? "
                OleDbAdapt1.SelectCommand.Parameters.AddWithValue("@fldKodGr", KodGr)
                OleDbAdapt1.Fill(DsGR_User, "tblGrUsers")
            End If
            ' Without a matching group row, NameGr keeps whatever value it already had.
            If DsGR_User.Tables("tblGrUsers").Rows.Count > 0 Then
                NameGr = DsGR_User.Tables("tblGrUsers").Rows(0).Item("fldGrName")
            End If

            ' Members of the administrator group skip the disabled check, while a disabled
            ' ordinary user ends the program at once.
            If NameGr <> Str_Name_Adm Then
                If DsUsers.Tables("tblUsers").Rows(0).Item("fldDisabled") = True Then
                    MsgShow(Me, s5, 2, s2)
                    End
                End If
            End If
            ' An empty stored password accepts any entry.
            If PUs.Trim().Length() > 0 Then
                Try
                    ' The stored value is decrypted with Simple3Des and compared with the trimmed
                    ' input, so leading or trailing spaces typed by the user never count.
                    If cryptDes.DecryptData(PUs) <> tP.Text.Trim() Then
                        MsgShow(Me, s4, 2, s2)
                        test_end()
                        Me.tP.SelectAll()
                        Me.tP.Focus()
                        err_t = True
                        GoTo end_frmP_FormClosing
                    End If
                Catch ex As Exception
                    MsgShow(Me, s4, 2, s2)
                    test_end()
                    Me.tP.SelectAll()
                    Me.tP.Focus()
                    err_t = True
                End Try
            End If
        End If
end_frmP_FormClosing:
        If err_t = False Then

        Else
            ' Cancelling the close keeps the dialog open with focus already moved to the field to
            ' correct.
            e.Cancel = True
        End If
    End Sub

End Class
