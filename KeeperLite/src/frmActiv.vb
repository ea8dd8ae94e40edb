Imports System.IO
Imports System.Management
Imports System.Security.Cryptography
Imports System.Resources

Public Class frmActiv
    Inherits Parent

    ''' <summary>
    ''' Default captions are Russian; init_comp replaces them, and the two label texts, with English
    ''' when Lang is "2".
    ''' </summary>
    Dim s1 As String = "Сохранение файла для генерации ключа"
    Dim s3 As String = "Укажите файл ключа"
    Dim s4 As String = "Файл ключа не найден."
    Dim s5 As String = "Файл ключа не подходит."
    Dim s6 As String = "Активация прошла успешно."
    Dim s7 As String = "Активация не выполнена."

    Public Sub New()
        InitializeComponent()
        ' init_comp must run after InitializeComponent because it writes to Label1 and Label2,
        ' which exist only once the designer code has created them.
        init_comp()
    End Sub

    Private Sub init_comp()
        ' Only the exact value "2" switches the language; any other value keeps the Russian
        ' defaults.
        If Lang = "2" Then
            Me.Text = "Activation of the program"
            s1 = "Record of a file for generation of a key"
            s3 = "Choose a file of a key"
            s4 = "The file of a key is not found."
            s5 = "The file of a key is not recognized."
            s6 = "Activation is executed successfully."
            s7 = "Activation is not successful."
            Me.Label1.Text = "To create a file for generation of a key"
            Me.Label2.Text = "To execute activation of the program"
        End If
    End Sub

    ''' <summary>
    ''' Writes the request file: s_n1 and s_n2 are encrypted with the same N_VerAct key that
    ''' Button2_Click later uses, then stored as string resources named "a" and "b".
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim dlg As New SaveFileDialog
        dlg.Filter = "SGR file|*.sgr"
        dlg.Title = s1
        dlg.FileName = "ForKey"
        Dim result As DialogResult = dlg.ShowDialog()
        ' Cancelling the dialog, or confirming with an empty name, writes nothing.
        If result = DialogResult.OK AndAlso Not dlg.FileName = "" Then
            Dim e1 As String
            Dim writer As IResourceWriter
            Dim h As String
            Dim de As Simple3Des
            de = New Simple3Des(N_VerAct)

            h = de.EncryptData(s_n1)
            e1 = de.EncryptData(s_n2)
            ' ResourceWriter creates the chosen file, replacing any existing one.
            writer = New ResourceWriter(dlg.FileName)
            writer.AddResource("a", h)
            writer.AddResource("b", e1)
            ' Resources are written to disk when the writer is closed, so skipping Close would
            ' leave the request file incomplete.
            writer.Close()
        End If
    End Sub

    ''' <summary>
    ''' Imports a key file. It decrypts its entries, runs the password and agreement dialogs, and
    ''' checks the c1/d1 flags against s_n1 and s_n2. Only if every step passes does it re-encrypt
    ''' the values into My.Settings and update the shared activation state.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim G1 As String = ""
        Dim H1 As String = ""
        Dim C1 As String = ""
        Dim D1 As String = ""
        Dim A1 As String = ""
        Dim I1 As String = ""
        Dim J1 As String = ""
        Dim K1 As String = ""
        Dim de As Simple3Des
        Dim E1 As String = ""

        Dim bool_N1 As Boolean = False
        Dim bool_N2 As Boolean = False

        Dim dlg As New OpenFileDialog
        dlg.Filter = "SGR file|*.sgr|SGM file|*.sgm"
        dlg.Title = s3
        dlg.FileName = "Key"
        dlg.ShowDialog()
        Dim bError As Boolean = False

        ' The same Simple3Des instance decrypts the key file's entries and re-encrypts them for
        ' My.Settings.
        de = New Simple3Des(N_VerAct)
        If Not dlg.FileName = "" And System.IO.File.Exists(dlg.FileName) Then
            Dim rr As New ResourceReader(dlg.FileName)
            Dim d2 As IDictionaryEnumerator
            d2 = rr.GetEnumerator
            Try
                ' Each entry is decrypted as it is met; the first CryptographicException sets
                ' bError, and the check after the Select ends the loop.
                While d2.MoveNext
                    ' Key-to-variable map: i1 to G1 (password), a1 to H1, b1 to E1, c1 and d1 to
                    ' the two flags, and e1 to I1 (owner). f1, g1 and h1 go to A1, J1 and K1,
                    ' later used as day, month and year. Entries missing from the file leave their
                    ' variable as "".
                    Select Case d2.Key
                        Case "i1"
                            Try
                                G1 = de.DecryptData(CStr(d2.Value))
                            Catch ex As Security.Cryptography.CryptographicException
                                bError = True
                            End Try
                        Case "a1"
                            Try
                                H1 = de.DecryptData(CStr(d2.Value))
                            Catch ex As Security.Cryptography.CryptographicException
                                bError = True
                            End Try
                        Case "b1"
                            Try
                                E1 = de.DecryptData(CStr(d2.Value))
                            Catch ex As Security.Cryptography.CryptographicException
                                bError = True
                            End Try
                        Case "c1"
                            Try
                                C1 = de.DecryptData(CStr(d2.Value))
                            Catch ex As Security.Cryptography.CryptographicException
                                bError = True
                            End Try
                        Case "d1"
                            Try
                                D1 = de.DecryptData(CStr(d2.Value))
                            Catch ex As Security.Cryptography.CryptographicException
                                bError = True
                            End Try
                        Case "e1"
                            Try
                                I1 = de.DecryptData(CStr(d2.Value))
                            Catch ex As Security.Cryptography.CryptographicException
                                bError = True
                            End Try
                        Case "f1"
                            Try
                                A1 = de.DecryptData(CStr(d2.Value))
                            Catch ex As Security.Cryptography.CryptographicException
                                bError = True
                            End Try
                        Case "g1"
                            Try
                                J1 = de.DecryptData(CStr(d2.Value))
                            Catch ex As Security.Cryptography.CryptographicException
                                bError = True
                            End Try
                        Case "h1"
                            Try
                                K1 = de.DecryptData(CStr(d2.Value))
                            Catch ex As Security.Cryptography.CryptographicException
                                bError = True
                            End Try
                        Case Else
                            ' Any other key that contains "a1" or "b1", such as "xa1", also feeds
                            ' H1 or E1. Decryption is skipped once the value already equals s_n1
                            ' or s_n2, so a matching value is never overwritten by a later entry.
                            If (d2.Key.ToString.IndexOf("a1") >= 0) Then
                                Try
                                    If Not H1 = s_n1 Then
                                        H1 = de.DecryptData(CStr(d2.Value))
                                    End If
                                Catch ex As Security.Cryptography.CryptographicException
                                    bError = True
                                End Try
                            ElseIf (d2.Key.ToString.IndexOf("b1") >= 0) Then
                                Try
                                    If Not E1 = s_n2 Then
                                        E1 = de.DecryptData(CStr(d2.Value))
                                    End If
                                Catch ex As Security.Cryptography.CryptographicException
                                    bError = True
                                End Try
                            End If
                    End Select
                    If bError Then
                        Exit While
                    End If
                End While
            Catch ex As Exception
                ' Failures outside decryption, for example an unreadable resource file or a value
                ' CStr cannot convert, also end processing as an error.
                bError = True
            End Try
            If Not bError Then
                ' A non-empty G1 means the key file asks for a password. OkOperation is reset
                ' first so that a True left over from an earlier dialog cannot count as success;
                ' the dialog must set it True for the import to go on.
                If Not G1 = "" Then
                    OkOperation = False
                    Dim frmPas As New frmPassword
                    frmPas.passF = G1
                    frmPas.ShowDialog(Me)
                    If Not OkOperation Then
                        bError = True
                    End If
                End If
            End If
            If Not bError Then
                OkOperation = False
                Me.Refresh()
                ' The agreement dialog reports acceptance through the same shared OkOperation
                ' flag.
                Dim frmAgr As New frmAgree
                frmAgr.ShowDialog(Me)
                Me.Refresh()
                If Not OkOperation Then
                    bError = True
                End If
            End If
            If Not bError Then
                Try
                    ' CBool throws on "" and on text it cannot read, so a key file without c1 or
                    ' d1 fails here. Values like "True", "False" or "1" parse.
                    bool_N1 = CBool(C1)
                Catch ex As Exception
                    bError = True
                End Try
            End If
            If Not bError Then
                Try
                    bool_N2 = CBool(D1)
                Catch ex As Exception
                    bError = True
                End Try
            End If

            If Not bError Then
                ' When the c1 flag is true, the decrypted a1 value must equal s_n1. For example, a
                ' key file built from a request file made with a different s_n1 is rejected.
                If bool_N1 Then
                    If Not H1 = s_n1 Then
                        bError = True
                        ' After this message the general failure message s7 is also shown at the
                        ' end, so the user sees two messages.
                        MsgShow(Me, s5, 2, s_err2)
                    End If

                End If
            End If

            If Not bError Then
                If bool_N2 Then
                    If Not E1 = s_n2 Then
                        bError = True
                        MsgShow(Me, s5, 2, s_err2)
                    End If

                End If
            End If

            ' Values are stored encrypted again rather than as plain text; Save persists them for
            ' the next run.
            If Not bError Then
                My.Settings.iii = de.EncryptData(G1)
                My.Settings.aaa = de.EncryptData(H1)
                My.Settings.bbb = de.EncryptData(E1)
                My.Settings.ccc = de.EncryptData(C1)
                My.Settings.ddd = de.EncryptData(D1)
                My.Settings.eee = de.EncryptData(I1)
                My.Settings.fff = de.EncryptData(A1)
                My.Settings.ggg = de.EncryptData(J1)
                My.Settings.hhh = de.EncryptData(K1)
                My.Settings.Save()
            End If
            ' The reader is closed after the settings are written, whether or not an error
            ' occurred in between.
            rr.Close()
        Else
            bError = True
        End If


        If bError Then
            MsgShow(Me, s7, 2, s_err2)
        Else
            MsgShow(Me, s6, 0, s_err2)
            ' The activation state is updated only on success; I1 becomes the owner name shown in
            ' the title.
            bool_reg = True
            POwnerAct = I1

            Try
                ' The arguments are year K1, month J1 and day A1. Empty or out-of-range parts
                ' throw, and the empty catch leaves PDateAct unchanged.
                Dim n As New DateTime(CInt(K1), CInt(J1), CInt(A1))
                Dim nn As Date = n
                PDateAct = nn.ToShortDateString()

            Catch ex As Exception

            End Try

            If Not Owner Is Nothing Then


                ' bool_reg was set True just above, so the title built here always includes
                ' POwnerAct.
                If Not bool_reg Then
                    Owner.Text = s_err11 & s_err9
                Else
                    Owner.Text = s_err11 & s_err10 & POwnerAct & s_err12
                End If
            End If
            Me.Close()
        End If

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' The link label's text is handed to Process.Start, which lets the shell open it.
        Process.Start(Me.LinkLabel1.Text)
    End Sub
End Class
