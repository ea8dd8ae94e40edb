' Compacts the database file whose path is in Cur_Dir by driving Microsoft Access through
' late-bound automation. CompactRepair writes a compacted copy to a second path, and the original
' file is then deleted and replaced by that copy. The constructor calls init_comp, which rewrites
' Label1 for Lang "1" and switches the caption, button and messages s1–s4 to English for Lang "2".
' Failing to start Access is reported as Access not found, and any failure during the compaction
' steps is reported as missing exclusive access.
Imports System.Data.OleDb
Imports System.Windows.Forms

Public Class frmCompression
    Inherits Parent

    Sub New()
        ' Этот вызов является обязательным.
        InitializeComponent()

        init_comp()
    End Sub
    Private Sub init_comp()
        If Lang = "1" Then 'укр
            Label1.Text = "Для выполнения операции, требуется Microsoft Access, необходим монопольный доступ к базе данных. Файл - " & Cur_Dir
            Label1.Text = Label1.Text & " будет заменён сжатым файлом."
        End If
        ' The English texts overwrite the Russian field initialisers, so s1–s4 must be declared
        ' with their defaults before init_comp runs.
        If Lang = "2" Then 'англ
            s1 = "Program Microsoft Access is not found."
            s2 = s_err2

            s3 = "There is no exclusive access to a database."
            s4 = "Compression of a database is successfully completed."

            Label1.Text = "For execution of operation, it is required Microsoft Access, exclusive access to a database is necessary. A file - " & Cur_Dir
            Label1.Text = Label1.Text & " it will be replaced by the compressed file."

            Me.Text = "Compression of a database"
            Button1.Text = "To execute"
        End If
    End Sub

    Dim s1 As String = "Приложение MS Access не найдено."
    Dim s2 As String = "Внимание ..."
    Dim s3 As String = "Не удалось получить монопольный доступ к базе данных."
    Dim s4 As String = "Сжатие базы успешно завершено."
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim Access As Object
        Dim s_ As String = "tmp"
        Me.Cursor = Cursors.WaitCursor
        pgr1.Value = 10
        Try
            Access = CreateObject("Access.Application")
            If Not Access Is Nothing Then
                Try
                    pgr1.Value = 20
                    ' The copy goes to the path with "tmp" appended, for example "base.mdb"
                    ' becomes "base.mdbtmp".
                    Access.CompactRepair(Cur_Dir, Cur_Dir & s_)
                    pgr1.Value = 50
                    ' Access is quit and released before the file swap below.
                    Access.Quit()
                    Access = Nothing
                    pgr1.Value = 60
                    ' The original is removed first because File.Move throws if the destination
                    ' file already exists.
                    System.IO.File.Delete(Cur_Dir)
                    pgr1.Value = 70
                    System.IO.File.Move(Cur_Dir & s_, Cur_Dir)
                    pgr1.Value = 80
                    System.IO.File.Delete(Cur_Dir & s_)
                    pgr1.Value = 90
                    Me.Cursor = Cursors.Default
                    pgr1.Value = 100
                    Me.Refresh()
                    MsgShow(Me, s4, 0, s2)
                    Close()
                Catch ex As Exception
                    Me.Cursor = Cursors.Default
                    MsgShow(Me, s3, 2, s2)
                End Try
            Else
                Me.Cursor = Cursors.Default
                ' The "*" separates the Nothing result from the exception case handled below.
                MsgShow(Me, s1 & "*", 2, s2)
            End If
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgShow(Me, s1, 2, s2)
        End Try
    End Sub


End Class
