Imports System.Data.OleDb

' Код, общий для окон отчётов repo_Sele*: выборка одной таблицы запросом с параметрами "?",
' просмотр выборки (frmShowSele) и печать её в шаблон через frmLine.
Partial Module Module_Main

    ''' <summary>
    ''' Устройства: тип, модель, номера, даты, цена и где стоит (рабочее место, сотрудник, склад).
    ''' Отчёт дописывает свои условия (WHERE ...) и порядок.
    ''' </summary>
    Public Const repo_DevSql As String = "SELECT tblSprType.fldNameType, tblSprModel.fldNameModel, tblDevice.fldInvNom, tblDevice.fldSerNom, " & _
        "tblDevice.fldDatePost, tblDevice.fldDatePlacing, tblDevice.fldFioPlacing, tblDevice.fldPrice, tblDevice.fldPriceU, " & _
        "tblSprPlace.fldName AS fldNamePlace, tblSprPeople.fldFio, tblSprDepot.fldName AS fldNameDepot " & _
        "FROM ((((tblDevice INNER JOIN tblSprType ON tblDevice.fldKodType=tblSprType.fldKodType) " & _
        "INNER JOIN tblSprModel ON tblDevice.fldKodModel=tblSprModel.fldKodModel) " & _
        "LEFT JOIN tblSprPlace ON tblDevice.fldKodPlace=tblSprPlace.fldKodPlace) " & _
        "LEFT JOIN tblSprPeople ON tblDevice.fldKodPeople=tblSprPeople.fldKodPeople) " & _
        "LEFT JOIN tblSprDepot ON tblDevice.fldKodDepot=tblSprDepot.fldKodDepot "

    ''' <summary>
    ''' Перемещения устройств из tblHistoryMove: устройство, откуда (рабочее место, сотрудник, склад),
    ''' дата и кто разместил. Отчёт дописывает условия и порядок.
    ''' </summary>
    Public Const repo_MoveSql As String = "SELECT tblSprType.fldNameType, tblSprModel.fldNameModel, tblDevice.fldInvNom, tblDevice.fldSerNom, " & _
        "tblHistoryMove.fldDatePlacing, tblHistoryMove.fldDatePlacing1, tblHistoryMove.fldFioPlacing, tblHistoryMove.fldNote, " & _
        "tblSprPlace.fldName AS fldNamePlace, tblSprPeople.fldFio, tblSprDepot.fldName AS fldNameDepot " & _
        "FROM (((((tblHistoryMove INNER JOIN tblDevice ON tblHistoryMove.fldKodDevice=tblDevice.fldKodDevice) " & _
        "INNER JOIN tblSprType ON tblDevice.fldKodType=tblSprType.fldKodType) " & _
        "INNER JOIN tblSprModel ON tblDevice.fldKodModel=tblSprModel.fldKodModel) " & _
        "LEFT JOIN tblSprPlace ON tblHistoryMove.fldKodPlace=tblSprPlace.fldKodPlace) " & _
        "LEFT JOIN tblSprPeople ON tblHistoryMove.fldKodPeople=tblSprPeople.fldKodPeople) " & _
        "LEFT JOIN tblSprDepot ON tblHistoryMove.fldKodDepot=tblSprDepot.fldKodDepot "

    ''' <summary>
    ''' Устройства, закреплённые за сотрудниками через таблицу связи nt (поле сотрудника fK).
    ''' </summary>
    Public Function repo_DevPeopleSql(ByVal nt As String, ByVal fK As String) As String
        Return "SELECT tblSprPeople.fldFio, tblSprPeople.fldDol, tblSprType.fldNameType, tblSprModel.fldNameModel, " & _
            "tblDevice.fldInvNom, tblDevice.fldSerNom, tblDevice.fldDatePlacing, tblDevice.fldPrice " & _
            "FROM " & nt & ", tblSprPeople, tblDevice, tblSprType, tblSprModel " & _
            "WHERE " & nt & "." & fK & "=tblSprPeople.fldKodPeople AND " & nt & ".fldKodDevice=tblDevice.fldKodDevice " & _
            "AND tblDevice.fldKodType=tblSprType.fldKodType AND tblDevice.fldKodModel=tblSprModel.fldKodModel "
    End Function

    ''' <summary>
    ''' Заполняет таблицу nt набора ds запросом sql; значения vals идут в "?" по порядку
    ''' (дата - как DBDate, прочее - как текст). Старые строки таблицы удаляются.
    ''' </summary>
    Public Sub repo_Fill(ByVal ds As DataSet, ByVal nt As String, ByVal sql As String, ByVal ParamArray vals() As Object)
        If ds.Tables.Contains(nt) Then ds.Tables(nt).Clear()
        If TypeOfVersion = "0" Then
            Dim da As New OleDbDataAdapter(sql, New OleDbConnection(S_Con))
            For i As Integer = 0 To vals.Length - 1
                If TypeOf vals(i) Is Date Then
                    da.SelectCommand.Parameters.Add("p" & i, OleDbType.DBDate).Value = vals(i)
                Else
                    da.SelectCommand.Parameters.Add("p" & i, OleDbType.VarWChar).Value = vals(i)
                End If
            Next
            da.Fill(ds, nt)
        End If
    End Sub

    ''' <summary>
    ''' Начало периода: дата D1, а без отметки - d_Def. Конец берётся как D2 + 1 день (исключая).
    ''' </summary>
    Public Function repo_D1(ByVal d1 As DateTimePicker) As Date
        If d1.Checked Then Return d1.Value.Date Else Return d_Def
    End Function

    ''' <summary>
    ''' Заголовок периода для отчёта (&amp;D_Per).
    ''' </summary>
    Public Function repo_Per(ByVal d1 As DateTimePicker, ByVal d2 As DateTimePicker) As String
        If d1.Checked Then Return zag_repo(d1.Value.Date, d2.Value.Date)
        Return IIf(Lang = "2", " to ", " по ") & Format(d2.Value.Date, "dd/MM/yyyy")
    End Function

    ''' <summary>
    ''' Сумма столбца fld таблицы nt (для &amp;D_Sum).
    ''' </summary>
    Public Function repo_Sum(ByVal ds As DataSet, ByVal nt As String, ByVal fld As String) As String
        Dim s As Double = 0
        For Each r As DataRow In ds.Tables(nt).Rows
            If Not IsDBNull(r(fld)) Then s += CDbl(r(fld))
        Next
        Return s.ToString
    End Function

    ''' <summary>
    ''' Печать таблицы nt в шаблон из Tag пункта меню (лист "List"); par - метки шапки и их значения.
    ''' Без строк - сообщение "данные не найдены".
    ''' </summary>
    Public Sub repo_Print(ByVal f As Form, ByVal sender As Object, ByVal ds As DataSet, ByVal nt As String, ByVal par(,) As String)
        If ds.Tables(nt).Rows.Count > 0 Then
            Dim frm As New frmLine
            GlPar = New At_ExcelPar(CStr(CType(sender, ToolStripMenuItem).Tag), "List", ds, nt, _
                20, 20, False, 20, 20, par, UBound(par, 1), False, f, "", "", "", "")
            frm.Text = frm.Text & " - " & f.Text
            If Not PPMain Is Nothing Then frm.Show(PPMain) Else frm.Show(f)
        Else
            If Lang = "2" Then
                MsgShow(f, "By your query data are not found.", 0, s_err2)
            Else
                MsgShow(f, "По Вашему запросу данные не найдены.", 0, "Внимание ...")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Просмотр выборки в frmShowSele (первая таблица набора).
    ''' </summary>
    Public Sub repo_Show(ByVal ds As DataSet)
        PdsQ = ds
        Dim frm As New frmShowSele
        frm.ShowDialog()
    End Sub

End Module
