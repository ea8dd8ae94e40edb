Imports System.Security.Cryptography
Imports System.Data
Imports System.Data.OleDb


''' <summary>
''' Lets the current user change their password. It checks the old password against the stored
''' encrypted value in PUs and checks that the new password matches its confirmation. It then saves
''' the encrypted new password to the user's row in tblUsers.
''' </summary>
Public Class frmCP : Inherits KeeperLite.Parent

#Region " Код, созданный конструктором форм Windows Form "

    ''' <summary>
    ''' These messages default to Russian, and init_comp replaces them with English when Lang is
    ''' "2".
    ''' </summary>
    Private s1 As String = "Неправильный старый пароль."
    Private s2 As String = "Внимание ..."
    Private s3 As String = "Новый пароль и подтверждение не совпадают."
    Private s4 As String = "Пользователь не найден."
    Private s5 As String = "Пароль был успешно изменён."
    Private s6 As String = "Слишком длинный пароль." & Chr(13) & _
    "Введите другой пароль."
    Private s7 As String = "Старый и новый пароли совпадают."

    Public Sub New()
        MyBase.New()

        'Этот вызов является обязательным для конструктора форм Windows.
        InitializeComponent()
        ' init_comp has to run after InitializeComponent, because it sets captions on labels and
        ' buttons that the designer code creates.
        init_comp()

    End Sub

    Private Sub init_comp()
        ' Any other Lang value keeps the designer captions and the Russian messages.
        If Lang = "2" Then
            Text = "Change of the password"
            Label1.Text = "Old password"
            Label2.Text = "New password"
            Label3.Text = "Confirmation"
            Button1.Text = "OK"
            Button2.Text = "Cancel"
            s1 = "Incorrect old password."
            s2 = s_err2
            s3 = "The new password and confirmation do not coincide."
            s4 = "The user not found."
            s5 = "Password was successfully changed."
            s6 = "Too long password." & Chr(13) & _
            "Enter other password."
            s7 = "Old and new passwords coincide."

            End If
    End Sub
    

#End Region

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        '001***********************************************************************
        Dim j As New Simple3Des("123")
        Dim s As String
        ' When the stored password is blank, the old-password check is skipped entirely.
        If PUs.Trim() <> "" Then
            Try
                ' A decryption failure is reported in the same way as a wrong old password.
                s = j.DecryptData(PUs)
            Catch ex As System.Security.Cryptography.CryptographicException
                MsgShow(Me, s1, 2, s2)
                Exit Sub
            End Try
            If s <> tP1.Text.Trim() Then
                MsgShow(Me, s1, 2, s2)
                Exit Sub
            End If
        End If
        '001***********************************************************************

        If tP2.Text = tP3.Text Then
            ' This comparison is trimmed, while the confirmation check above is not. So an old
            ' password "abc" and a new "abc " count as unchanged here.
            If tP1.Text.Trim = tP2.Text.Trim Then
                MsgShow(Me, s7, 0, s2)
                tP2.Focus()
                Exit Sub
            End If

            Dim dbCon As OleDbConnection = New OleDbConnection(S_Con)
            Dim dbAdapter As OleDbDataAdapter = New OleDbDataAdapter( _
            "select * from tblUsers ", dbCon)

            Dim ds As DataSet = New DataSet()
            Dim dbBuilder As OleDbCommandBuilder = New OleDbCommandBuilder(dbAdapter)
            Dim row As DataRow

            ' The placeholder command text is replaced before Fill. OleDb binds "?" by position,
            ' so the name "@KodUs" does not affect which value is bound.
            dbAdapter.SelectCommand.CommandText = " select * from tblUsers where fldKodUsers=? "
            dbAdapter.SelectCommand.Parameters.AddWithValue("@KodUs", KodUs)
            dbAdapter.Fill(ds, "tblUsers")

            If ds.Tables("tblUsers").Rows.Count > 0 Then
                row = ds.Tables("tblUsers").Rows(0)

                '002********************************************************************************
                If tP2.Text.Trim() <> "" Then
                    Dim s0 As String = j.EncryptData(tP2.Text.Trim())
                    ' The limit applies to the encrypted text, not to what the user typed. Exiting
                    ' here leaves the form open so the user can retry.
                    If s0.Length > 249 Then
                        MsgShow(Me, s6, 2, s2)
                        Exit Sub
                    End If
                    row.Item("fldP") = s0
                Else
                    ' An empty new password is stored as a single space. The Trim below turns it
                    ' back into "" in PUs.
                    row.Item("fldP") = " "
                End If
                '002*********************************************************************************
                update_table(ds, dbAdapter, "tblUsers", "fldKodUsers", row, True, 1)
                MsgShow(Me, s5, 2, s2)
                '003*********************************************************************************
                PUs = Microsoft.VisualBasic.Trim(row.Item("fldP"))
                '003*********************************************************************************
            Else
                MsgShow(Me, s4, 2, s2)
            End If
            ' The form closes both after a save and when the user row is missing. It stays open on
            ' validation errors.
            Me.Close()
        Else
            MsgShow(Me, s3, 2, s2)
        End If
    End Sub
End Class
