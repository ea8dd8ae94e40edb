' Handles choosing and checking the Access database, the license check against saved settings, a
' character substitution over two 37-row tables, and small helpers for forms, registry values and
' table lookups. open_file sets Cur_Dir, rebuilds the connection through set_Con and only then
' calls test_ver, which keeps asking until the database reports version N_VerDB. reg decrypts nine
' settings with Simple3Des and fills POwnerAct and PDateAct. Access and test_key query the
' database through S_Con, so they only work after a connection string has been set.
Imports System.Data.OleDb
Imports System.Security.Cryptography

Partial Module Module_Main

    'Реестр

    'путь к БД

    'Администратор

    'выбор файла мдб
    Sub open_file()
        Dim fd As New OpenFileDialog
        fd.Filter = "mdb file|*.mdb"
        ' Cur_Dir becomes InitialDirectory here, but after a successful pick it holds the full
        ' file path, not a folder.
        Dim d As String = Cur_Dir

        fd.Title = s_err7
        fd.InitialDirectory = d
        fd.ShowDialog()
        'если файл выбран
        Dim f As String = Trim(fd.FileName)
        ' Cancelling the dialog leaves FileName empty, so nothing changes and nothing is saved.
        If Len(f) > 0 Then
            ' With no dot in the name, LastIndexOf gives -1 and ext becomes the whole name. The
            ' check below ignores case, so a file ending in .MDB is accepted.
            Dim ext = f.Substring(f.LastIndexOf(".") + 1)
            'проверка на правильность выбранного файла
            If String.Equals(ext, "mdb", StringComparison.OrdinalIgnoreCase) Then
                'присвоение глобальной переменной пути к БД
                Cur_Dir = f
                'присвоение новой строки соединения
                set_Con()
                ' set_Con must come before test_ver, because test_ver reads tblVer through
                ' tblCommand1 on the newly chosen file.
                test_ver()

                'сохранение в реестре пути
                SaveSetting(MyName, MySection & N_VerDB, name1, Cur_Dir)
            Else
                ' OK reopens the dialog through a recursive call. Cancel runs End, which stops the
                ' whole application.
                If MsgBox(s_err3, MsgBoxStyle.Question + MsgBoxStyle.OkCancel, s_err2) = MsgBoxResult.Ok Then
                    open_file()
                Else
                    End
                End If
            End If
        End If
        ' A retry disposes its own dialog inside the recursive call, and this line then disposes
        ' the outer one.
        fd.Dispose()
    End Sub

    'проверка версии базы данных: новая или старая база проходит через frmTest
    Sub test_ver()
        Dim v1 As String = ""
        Dim new_ver As Boolean = False
        'проверка на версию
        v1 = ""

        ' The loop ends only when fldVer is read and equals N_VerDB. A failed query or an empty
        ' result counts as a mismatch. If frmTest leaves the version unchanged, the question comes
        ' back.
        While v1 = ""
            Try
                v1 = tblCommand1("SELECT top 1 fldVer FROM tblVer ")
            Catch ex As Exception
                v1 = ""
            End Try
            If v1 <> "" Then
                If v1 <> N_VerDB Then
                    new_ver = True
                    v1 = ""
                End If
            Else
                new_ver = True
            End If
            If new_ver = True Then
                ' Cancel ends the application. OK shows frmTest modally, then the version is read
                ' again on the next pass.
                If MsgBox(s_err8, MsgBoxStyle.Question + MsgBoxStyle.OkCancel, s_err2) = MsgBoxResult.Ok Then
                    Dim fm As New frmTest
                    fm.ShowDialog()
                Else
                    End
                End If
                new_ver = False
            End If
        End While
    End Sub


    'перевод
    Public Function tran(ByVal k As Integer, ByVal k1 As Integer, ByVal s As String, ByVal z As Integer)
        Dim s_rez As String = ""
        ' Reads s in chunks of k+1 characters: single characters when k is 0, pairs when k is 1.
        ' With k=1 an odd-length s makes the last Substring throw.
        For i = 0 To s.Length - 1 Step k + 1
            Dim s_n As String
            'найдем характер
            s_n = s.Substring(i, k + 1)
            s_rez = s_rez + seek(s_n, k, k1, z)
        Next
        Return s_rez
    End Function

    'нормализация строки (удаление разделителя)
    Public Function normal(ByVal s As String)
        Dim s_rez As String = ""
        For i = 0 To s.Length - 1
            ' Drops every occurrence of d_Char and keeps all other characters in order.
            If s.Substring(i, 1) <> d_Char Then s_rez = s_rez + s.Substring(i, 1)
        Next
        Return s_rez
    End Function

    'поиск
    Public Function seek(ByVal ss As String, ByVal k As Integer, ByVal k1 As Integer, ByVal z As Integer)
        ' Finds ss in column k of arr_1 (k1=1) or arr_Code (k1=2), shifts the row by z and returns
        ' the other column of the shifted row. Any other k1 returns an empty string.
        If k1 = 1 Then
            'ключ
            For i = 0 To 36
                'найдем характер в массиве ключа
                ' в нулелом столбце второй , в первом - первый
                If arr_1(i, k) = ss Then
                    'определение смещения на z
                    Dim p As Integer
                    ' With k=0 the row moves forward and wraps over 37 rows. For example, i=35 and
                    ' z=5 gives 40, which becomes 40-37=3. With k=1 it moves back, so i=2 and z=5
                    ' gives -3, which becomes 34. A result still out of range falls back to row 0.
                    If k = 0 Then
                        p = i + z
                        If p > 36 Then
                            p = i + z - 36 - 1
                            If p > 36 Then p = 0
                        End If
                    Else
                        p = i - z
                        If p < 0 Then
                            p = i - z + 36 + 1
                            If p < 0 Then p = 0
                        End If
                    End If
                    'для первого
                    Return arr_1(p, Math.Abs(k - 1))
                End If
            Next
            ' When there is no match and k is 0, the input comes back with d_Char appended. When k
            ' is 1, only its first character comes back.
            If Math.Abs(k - 1) > 0 Then
                Return ss & d_Char
            Else
                Return ss.Substring(0, 1)
            End If
        ElseIf k1 = 2 Then
            'код
            For i = 0 To 36
                'найдем характер в массиве кода
                ' в нулелом столбце второй , в первом - первый
                If arr_Code(i, k) = ss Then
                    'определение смещения на z
                    Dim p As Integer
                    If k = 0 Then
                        p = i + z
                        If p > 36 Then
                            p = i + z - 36 - 1
                            If p > 36 Then p = 0
                        End If
                    Else
                        p = i - z
                        If p < 0 Then
                            p = i - z + 36 + 1
                            If p < 0 Then p = 0
                        End If
                    End If
                    'для первого
                    Return arr_Code(p, Math.Abs(k - 1))
                End If
            Next
            If Math.Abs(k - 1) <> 0 Then
                Return ss & d_Char
            Else
                Return ss.Substring(0, 1)
            End If
        End If
        Return ""
    End Function

    'возвращает случайное число от 0 до 9
    Public Function new_z() As Integer
        Dim random As New Random()
        ' Random.Next excludes its upper bound, so the result is 0 through 8.
        Dim randomValue As Integer = random.Next(0, 9)
        Return randomValue
    End Function


    'регистрация
    Public Function reg()
        Dim br As Boolean = False ' была ошибка
        Dim bd1, bd2 As Boolean ' налиае вержий в реестре

        Dim e As New Module_Main.Simple3Des(N_VerAct) 'закрыват ключ
        Dim DS As String = ""
        Dim DA As String = ""
        Dim S_D1 As String = ""
        Dim S_D2 As String = ""
        Dim C_D1 As String = ""
        Dim C_D2 As String = ""
        Dim M_p_o As String = ""
        Dim CD1 As String = ""
        Dim CD2 As String = ""
        bd1 = False
        bd2 = False
        'проверка на наличие настроек
        If My.Settings.fff.Trim = "" Then
            br = True
        End If
        If My.Settings.ggg.Trim = "" Then
            br = True
        End If
        If My.Settings.hhh.Trim = "" Then
            br = True
        End If

        If br <> True Then
            ' A CryptographicException from any DecryptData call fails the check. Any other
            ' exception from decryption is not caught here.
            Try
                DS = e.DecryptData(My.Settings.iii)
                DA = e.DecryptData(My.Settings.aaa)
                S_D1 = e.DecryptData(My.Settings.bbb)
                S_D2 = e.DecryptData(My.Settings.ccc)
                C_D1 = e.DecryptData(My.Settings.ddd)
                C_D2 = e.DecryptData(My.Settings.eee)
                M_p_o = e.DecryptData(My.Settings.fff)
                CD1 = e.DecryptData(My.Settings.ggg)
                CD2 = e.DecryptData(My.Settings.hhh)
                ' S_D2 and C_D1 must convert to Boolean. They enable the s_n1 and s_n2 comparisons
                ' below.
                Try
                    bd1 = CBool(S_D2)
                Catch ex As Exception
                    br = True
                End Try
                Try
                    bd2 = CBool(C_D1)
                Catch ex As Exception
                    br = True
                End Try
            Catch ex As CryptographicException
                br = True
            End Try
        End If

        ' When bd1 is set, DA must equal s_n1. When bd2 is set, S_D1 must equal s_n2. If a flag is
        ' False, its comparison is skipped.
        If br <> True Then
            'проверка ключей существования
            If bd1 Then
                If DA <> s_n1 Then br = True
            End If
            If br <> True Then
                If bd2 Then
                    If S_D1 <> s_n2 Then br = True
                End If
            End If
            'проверка на дату
            If br <> True Then
                'временное присвоение переменной владельца фактического
                POwnerAct = C_D2
                'проверка даты лицензии
                Try
                    ' CD2, CD1 and M_p_o are used as year, month and day. An impossible date or
                    ' non-numeric text only clears PDateAct and does not fail the license.
                    Dim pDATE As DateTime = New DateTime(CInt((CD2)), CInt((CD1)), CInt((M_p_o)))
                    Dim dResult As DateTime = pDATE
                    PDateAct = dResult.ToShortDateString
                Catch ex As Exception
                    PDateAct = ""
                End Try
            End If
        End If

        ' True only when every step passed. POwnerAct is set whenever the key comparisons pass.
        Return br = False
    End Function

    'проверка на дублирование полей
    Sub test_key(ByVal table As String, ByVal field As String, ByVal value As String, ByRef dr As DataRow)

        Dim cn As New OleDbConnection(S_Con)

        ' Table and field are inserted into the SQL text, and only the value is sent as a
        ' parameter. A null value is searched as an empty string.
        Dim dp As OleDbDataAdapter = New OleDbDataAdapter("select * from " & table & " where " & field & "=? ", cn)
        dp.SelectCommand.Parameters.AddWithValue("@value", If(value, ""))
        Dim ds As DataSet = New DataSet
        Dim cb As OleDbCommandBuilder = New OleDbCommandBuilder(dp)
        dp.Fill(ds)

        'проверка на наличие такого поля в таблице
        If ds.Tables(0).Rows.Count > 0 Then
            'добавление временного поля
            add_tmp(dr, field)
            ' Recursion stops only when no row matches, so it relies on add_tmp changing dr(field)
            ' on each pass.
            test_key(table, field, dr(field), dr)
        End If

    End Sub

    'проверка прав groups
    Function Access(ByVal tN As String) As Boolean
        ' The administrator group gets every right without a query.
        If NameGr = Str_Name_Adm Then Return True

        Dim Bacc As Boolean = False
        Dim cn As New OleDbConnection(S_Con)
        Dim dp As OleDbDataAdapter = New OleDbDataAdapter(" select * from tblGrTables where fldKodGr=? and fldItemName=? ", cn)
        ' OleDb binds "?" placeholders by position, so these two parameters must be added in the
        ' order KodGr, then tN.
        dp.SelectCommand.Parameters.AddWithValue("@KodGr", If(KodGr, ""))
        dp.SelectCommand.Parameters.AddWithValue("@tN", If(tN, ""))
        Dim ds As DataSet = New DataSet
        Dim cb As OleDbCommandBuilder = New OleDbCommandBuilder(dp)
        dp.Fill(ds, "tblGrTables")

        'проверка на наличие такого поля в таблице
        If ds.Tables("tblGrTables").Rows.Count > 0 Then
            ' Only the first matching row counts. No row means no access.
            Bacc = CBool(ds.Tables("tblGrTables").Rows(0)("fldItemE"))
        End If
        Return Bacc
    End Function

    Public Sub RefrTxt(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim s_old As String = "'"
        Dim s_new As String = " "
        ' sender must be a TextBox, or this cast throws.
        Dim txt As TextBox = sender
        ' Empty text and ErrorEmptyString are both replaced by EmptyString. Apostrophes are then
        ' replaced with spaces.
        If txt.Text = "" Or txt.Text = ErrorEmptyString Then
            txt.Text = EmptyString
        End If
        'меняет ' на пробел
        If txt.Text.IndexOf(s_old) >= 0 Then txt.Text = txt.Text.Replace(s_old, s_new)
    End Sub


    Public Sub setKeyDown(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.KeyEventArgs)
        'системное событие нажатия на любую кнопку
        'если кнопку нажали на  Enter
        If e.KeyCode = Keys.Enter Then
            'то взводим переменную , присвоел её объекту
            Dim txt As TextBox = sender
            'находим следующий объект после объекта txt
            Dim gnc As System.Windows.Forms.Control = txt.FindForm.GetNextControl(txt, True)
            ' GetNextControl follows tab order. Only one Label is skipped, and the type name must
            ' be exactly "Label", so subclasses of Label still get focus.
            If gnc Is Nothing Then Return
            'если это объект Label
            If gnc.GetType.Name <> "Label" Then
                'то ставим фокус 
                gnc.Focus()
            Else
                'если это объект Label он не может принимать фокус
                'то ищим следующий объект и ставим на него фокус
                Dim gn1 As System.Windows.Forms.Control = gnc.FindForm.GetNextControl(gnc, True)
                If gn1 IsNot Nothing Then gn1.Focus()
            End If
        End If
    End Sub

    'для даты
    Function Add_RecDate(ByVal d As System.Windows.Forms.DateTimePicker)
        Dim s As Object
        ' An unchecked picker gives EmptyString. A checked one gives its date as a short date
        ' string in the current culture.
        If d.Checked Then
            Try
                s = d.Value.ToShortDateString
            Catch ex As Exception
                s = EmptyString
            End Try
        Else
            s = EmptyString
        End If
        Return s
    End Function

    Sub Set_RecDate(ByVal txtD As String, ByRef d As System.Windows.Forms.DateTimePicker)
        Dim dt As DateTime
        Try
            ' The text is converted using the current culture. If it cannot be read as a date, the
            ' picker is set to Today and left unchecked, so Add_RecDate later returns EmptyString
            ' for it.
            dt = CType(txtD.Trim, DateTime)
            d.Value = dt
            d.Checked = True

        Catch ex As Exception
            d.Value = Today
            d.Checked = True
            d.Checked = False
        End Try
    End Sub

    'чтение параметров из реестра 
    Function getSet(ByVal MyName As String, ByVal MySection As String, ByVal s_name As String) As Integer
        Dim br As Boolean = False
        Dim re As String = ""
        re = GetSetting(MyName, MySection, s_name, "")
        Dim rResult As Integer
        ' A missing value and a non-integer value both give -1, so callers cannot tell the two
        ' apart.
        If re <> "" Then
            Try
                rResult = CType(re, Integer)
            Catch ex As Exception
                br = True
            End Try
        Else
            br = True
        End If
        If br Then
            Return -1
        Else
            Return rResult
        End If
    End Function

    ''' <summary>
    ''' Column i gets a sort mark, and every other column loses its mark. For example, "Name"
    ''' becomes "+Name", then "-Name", then "+Name" again.
    ''' </summary>
    Sub Mset_header(ByVal i As Integer, ByRef l As ListView)
        For Each i_col As ColumnHeader In l.Columns
            If i_col.Index <> i Then
                ' An empty header text makes Substring(0, 1) throw.
                If i_col.Text.Substring(0, 1) = "+" Or i_col.Text.Substring(0, 1) = "-" Then
                    i_col.Text = i_col.Text.Substring(1)
                End If
            Else
                If i_col.Text.Substring(0, 1) = "+" Or i_col.Text.Substring(0, 1) = "-" Then
                    If i_col.Text.Substring(0, 1) = "+" Then
                        i_col.Text = i_col.Text.Substring(1)
                        i_col.Text = "-" & i_col.Text
                    Else
                        i_col.Text = i_col.Text.Substring(1)
                        i_col.Text = "+" & i_col.Text
                    End If

                Else
                    i_col.Text = "+" & i_col.Text
                End If

            End If
        Next
    End Sub

End Module
