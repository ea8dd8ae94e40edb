Option Strict Off
Option Explicit On

Imports System.Data.OleDb

' Недостающие члены главного окна: add_from, refPPrg и фоновая задача bW,
' которая заполняет список напоминаний lsv2 (Tag "1"-"6" читает itClick).
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ' Добавляет таблицы s1 и s2 в список FROM, каждую один раз.
    Private Sub add_from(ByRef sFrom As String, ByVal s1 As String, ByVal s2 As String)
        ' Both tables go through the same duplicate check, so a join can pass a table that is
        ' already listed, and an empty s2, as used for plain field items, adds nothing.
        add_from1(sFrom, s1)
        add_from1(sFrom, s2)
    End Sub

    Private Sub add_from1(ByRef sFrom As String, ByVal s As String)
        If s <> "" Then
            ' Each entry is written followed by a space, and a space is put before sFrom for the
            ' search, so every listed name is bounded by spaces. Starting from empty, adding A
            ' gives "A ", adding B gives "A , B ", and adding A again finds " A " and changes
            ' nothing.
            If (" " & sFrom).IndexOf(" " & s & " ") < 0 Then sFrom = sFrom & IIf(sFrom.Trim <> "", ", ", "") & s & " "
        End If
    End Sub

    ' Индикатор загрузки на заставке frmStart (PPgrV на форме PPgrF).
    Private Sub refPPrg(ByVal v As Integer)
        ' Skipped while PPgrV is Nothing; Refresh repaints the form at once so the new value shows
        ' during long work.
        If PPgrV IsNot Nothing Then
            PPgrV.Value = v
            PPgrF.Refresh()
        End If
    End Sub

    ' Норма запаса: 0 - в норме, 1 - достигнута норма (меньше нормы, но не меньше
    ' критического значения), 2 - меньше критического значения (как в frmShowNorm).
    Private Function normState(ByVal norm As Double, ByVal crv As Double, ByVal fact As Double) As Integer
        ' The checks run in order. With norm 10 and critical value 3, a fact of 5 gives 1, a fact
        ' of 2 gives 2, and a fact of 10 or more gives 0.
        If norm > fact And crv <= fact Then Return 1
        If crv > fact Then Return 2
        Return 0
    End Function

    ''' <summary>
    ''' Runs a single-value query with OleDb positional ? markers. The parameters are added in the
    ''' order given, and their names p0, p1… play no part in matching. A Nothing or DBNull result,
    ''' such as SUM over no rows, returns 0.
    ''' </summary>
    Private Function countSql(ByVal conn As OleDbConnection, ByVal sql As String, ByVal ParamArray p() As Object) As Double
        Dim cmd As New OleDbCommand(sql, conn)
        For i As Integer = 0 To p.Length - 1
            cmd.Parameters.AddWithValue("p" & i.ToString, p(i))
        Next
        Dim r As Object = cmd.ExecuteScalar()
        If r Is Nothing OrElse IsDBNull(r) Then Return 0
        Return CDbl(r)
    End Function

    ' Фоновая задача: считает напоминания; результат - пары {Tag, количество}.
    Private Sub bW_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bW.DoWork
        ' Runs on the BackgroundWorker thread, so it only builds the list and leaves the ListView
        ' to the completion handler. When TypeOfVersion is not "0", the list stays empty and no
        ' reminders are shown.
        Dim res As New List(Of String())
        If TypeOfVersion = "0" Then
            Dim conn As New OleDbConnection(S_Con)
            conn.Open()
            Try
                If EnableGarDevice Then
                    ' Гарантия устройств кончается от PGarDevice2 дней назад до PGarDevice1 дней вперёд.
                    res.Add(New String() {"1", countSql(conn, "select count(*) from tblDevice where fldGarTo>=? and fldGarTo<=?", _
                        Today.AddDays(-PGarDevice2), Today.AddDays(PGarDevice1)).ToString})
                End If
                If EnableDateLife Then
                    ' Партии расходных материалов в конце срока жизни.
                    res.Add(New String() {"2", countSql(conn, "select count(*) from tblArrivalOutlay where fldDateLife>=? and fldDateLife<=?", _
                        Today.AddDays(-PDateLife2), Today.AddDays(PDateLife1)).ToString})
                End If
                If EnableNormDev Or EnableNormOut Then
                    ' n is indexed as k + state. Devices use k 2 and outlay k 4, and states 1 and
                    ' 2 mean norm reached and critical value reached, so slots 3 to 6 match the
                    ' tags. For example, an outlay norm below its critical value lands in n(6).
                    Dim n(6) As Integer
                    Dim ds As New DataSet
                    Dim dA As New OleDbDataAdapter("select * from tblNorm", conn)
                    dA.Fill(ds, "tblNorm")
                    For Each r As DataRow In ds.Tables("tblNorm").Rows
                        ' Only norms with fldOK set are checked.
                        If r("fldOK") = True Then
                            Dim fact As Double
                            Dim k As Integer
                            ' "xxx" in a code field marks it as unused. A row with an outlay type
                            ' or model is an outlay norm and any other row is a device norm;
                            ' within each, the type code is preferred over the model.
                            If r("fldKodTypeOutlay") <> "xxx" Or r("fldKodModelOutlay") <> "xxx" Then
                                ' Норма расходных материалов: сумма движений по её типу или модели.
                                Dim fld As String = IIf(r("fldKodTypeOutlay") <> "xxx", "fldKodTypeOutlay", "fldKodModelOutlay")
                                fact = countSql(conn, "select sum(tblMotionOutlay.fldQMotion) from tblMotionOutlay, tblArrivalOutlay where tblArrivalOutlay." & fld & "=? and tblMotionOutlay.fldKodArrivalOutlay=tblArrivalOutlay.fldKodArrivalOutlay and tblMotionOutlay.fldKodPeople=? and tblMotionOutlay.fldKodPlace=? and tblMotionOutlay.fldKodDepot=?", _
                                    r(fld), r("fldKodPeople"), r("fldKodPlace"), r("fldKodDepot"))
                                k = 4
                            Else
                                ' Норма устройств: число устройств её типа или модели.
                                Dim fld As String = IIf(r("fldKodType") <> "xxx", "fldKodType", "fldKodModel")
                                fact = countSql(conn, "select count(fldKodDevice) from tblDevice where " & fld & "=? and fldKodPeople=? and fldKodPlace=? and fldKodDepot=?", _
                                    r(fld), r("fldKodPeople"), r("fldKodPlace"), r("fldKodDepot"))
                                k = 2
                            End If
                            Dim st As Integer = normState(CDbl(r("fldNorm")), CDbl(r("fldCRValue")), fact)
                            ' State 0, stock at or above the norm, is not counted.
                            If st > 0 Then n(k + st) += 1
                        End If
                    Next
                    If EnableNormDev Then
                        res.Add(New String() {"3", n(3).ToString})
                        res.Add(New String() {"4", n(4).ToString})
                    End If
                    If EnableNormOut Then
                        res.Add(New String() {"5", n(5).ToString})
                        res.Add(New String() {"6", n(6).ToString})
                    End If
                End If
            Finally
                conn.Close()
            End Try
        End If
        e.Result = res
    End Sub

    ' Заполняет список напоминаний: только ненулевые пункты; Tag - вид напоминания.
    Private Sub bW_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bW.RunWorkerCompleted
        ' When DoWork threw, the previous list stays as it is.
        If e.Error IsNot Nothing Then Exit Sub
        ' Both arrays are indexed by the tag number, so slot 0 is a placeholder; tags 1 and 2 have
        ' no colour and keep the default background.
        Dim txt() As String = {"", "Заканчивается гарантия на устройства", "Заканчивается срок жизни партий расходных материалов", _
            "Достигнута норма запаса устройств", "Достигнуто критическое значение запаса устройств", _
            "Достигнута норма запаса расходных материалов", "Достигнуто критическое значение запаса расходных материалов"}
        Dim clr() As Color = {Color.Empty, Color.Empty, Color.Empty, PDeviceNormColor, PDeviceCrVColor, POutlayNormColor, POutlayCrVColor}
        lsv2.Items.Clear()
        ' Columns are added only on the first fill; later runs only clear the items.
        If lsv2.Columns.Count = 0 Then
            lsv2.View = View.Details
            lsv2.Columns.Add("Напоминание", 500)
            lsv2.Columns.Add("Количество", 100)
        End If
        For Each it As String() In CType(e.Result, List(Of String()))
            ' Counts are Double values turned to text, so a zero count arrives as "0" and is
            ' skipped.
            If it(1) <> "0" Then
                Dim lvi As New ListViewItem(New String() {txt(CInt(it(0))), it(1)})
                lvi.Tag = it(0)
                If Not clr(CInt(it(0))).IsEmpty Then lvi.BackColor = clr(CInt(it(0)))
                lsv2.Items.Add(lvi)
            End If
        Next
    End Sub

End Class
