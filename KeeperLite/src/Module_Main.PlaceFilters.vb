' Builds SQL filter fragments and matching display lists from the checked nodes of a tree of MTr
' nodes, looks up a person record by code, and fills an Excel template through late-bound COM.
' find_check1 walks the tree and calls look1 on each node, growing six ByRef fragments that each
' open with " AND (" and chain further codes with " OR ". test must be called afterwards to close
' every non-empty fragment with ")". ret_Name and Export_At_Excel1 stand apart, using an OleDb
' connection and an Excel instance respectively.
Option Strict Off
Option Explicit On

Imports System
Imports System.Data
Imports System.Data.OleDb
Imports System.Globalization
Imports System.Threading

Partial Module Module_Main

    ''' <summary>
    ''' Same fragment building as look1 but without the display-name lists. A code of "xxx" marks a
    ''' dimension the node does not carry, so that dimension is skipped.
    ''' </summary>
    Private Sub look(ByVal t As MTr, ByRef s1 As String, ByRef s2 As String, ByRef s3 As String, ByRef s4 As String, ByRef s5 As String, ByRef s6 As String)
        If t.Checked = True Then
            If t.KodFirm <> "xxx" Then
                s1 = s1 + IIf(s1 = "", " AND (tblSprFirm.fldKodFirm='" & t.KodFirm & "' ", " OR tblSprFirm.fldKodFirm='" & t.KodFirm & "' ")
            End If
            If t.KodShop <> "xxx" Then
                s2 = s2 + IIf(s2 = "", " AND (tblSprShop.fldKodShop='" & t.KodShop & "' ", " OR tblSprShop.fldKodShop='" & t.KodShop & "' ")
            End If
            If t.KodSite <> "xxx" Then
                s3 = s3 + IIf(s3 = "", " AND (tblSite.fldKodSite='" & t.KodSite & "' ", " OR tblSite.fldKodSite='" & t.KodSite & "' ")
            End If
            If t.KodPlace <> "xxx" Then
                s4 = s4 + IIf(s4 = "", " AND (tblSprPlace.fldKodPlace='" & t.KodPlace & "' ", " OR tblSprPlace.fldKodPlace='" & t.KodPlace & "' ")
            End If
            If t.KodPeople <> "xxx" Then
                s5 = s5 + IIf(s5 = "", " AND (tblSprPeople.fldKodPeople='" & t.KodPeople & "' ", " OR tblSprPeople.fldKodPeople='" & t.KodPeople & "' ")
            End If
            If t.KodDepot <> "xxx" Then
                s6 = s6 + IIf(s6 = "", " AND (tblSprDepot.fldKodDepot='" & t.KodDepot & "' ", " OR tblSprDepot.fldKodDepot='" & t.KodDepot & "' ")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Passing Nothing for t starts at the tree's root nodes; otherwise only t's descendants are
    ''' visited. Each node is handled by look1 before its children (pre-order), and an unchecked
    ''' parent still has its children searched. Callers should pass all twelve strings empty and
    ''' call test afterwards.
    ''' </summary>
    Public Sub find_check1(ByVal trv1 As TreeView, ByVal t As MTr, ByRef s1 As String, ByRef s2 As String, ByRef s3 As String, ByRef s4 As String, ByRef s5 As String, ByRef s6 As String, ByRef f1 As String, ByRef f2 As String, ByRef f3 As String, ByRef f4 As String, ByRef f5 As String, ByRef f6 As String)
        Dim t_k As MTr
        If t Is Nothing Then
            For Each t_k In trv1.Nodes
                look1(t_k, s1, s2, s3, s4, s5, s6, f1, f2, f3, f4, f5, f6)
                find_check1(trv1, t_k, s1, s2, s3, s4, s5, s6, f1, f2, f3, f4, f5, f6)
            Next
        Else
            For Each t_k In t.Nodes
                look1(t_k, s1, s2, s3, s4, s5, s6, f1, f2, f3, f4, f5, f6)
                find_check1(trv1, t_k, s1, s2, s3, s4, s5, s6, f1, f2, f3, f4, f5, f6)
            Next
        End If
    End Sub
    ''' <summary>
    ''' One node can carry codes in several dimensions, so it may extend several fragments at once.
    ''' Example: checked nodes with KodFirm "A" then "B" give s1 = " AND (tblSprFirm.fldKodFirm='A'
    ''' OR tblSprFirm.fldKodFirm='B' " and f1 = "A-name, B-name".
    ''' </summary>
    Private Sub look1(ByVal t As MTr, ByRef s1 As String, ByRef s2 As String, ByRef s3 As String, ByRef s4 As String, ByRef s5 As String, ByRef s6 As String, ByRef f1 As String, ByRef f2 As String, ByRef f3 As String, ByRef f4 As String, ByRef f5 As String, ByRef f6 As String)
        If t.Checked = True Then
            If t.KodFirm <> "xxx" Then
                s1 = s1 + IIf(s1 = "", " AND (tblSprFirm.fldKodFirm='" & t.KodFirm & "' ", " OR tblSprFirm.fldKodFirm='" & t.KodFirm & "' ")
                ' Firm, shop and site lists take SName, while place, people and depot lists below
                ' take the node's Text.
                f1 = f1 + IIf(f1 = "", t.SName.Trim, ", " & t.SName.Trim)
            End If
            If t.KodShop <> "xxx" Then
                s2 = s2 + IIf(s2 = "", " AND (tblSprShop.fldKodShop='" & t.KodShop & "' ", " OR tblSprShop.fldKodShop='" & t.KodShop & "' ")
                f2 = f2 + IIf(f2 = "", t.SName.Trim, ", " & t.SName.Trim)
            End If
            If t.KodSite <> "xxx" Then
                s3 = s3 + IIf(s3 = "", " AND (tblSite.fldKodSite='" & t.KodSite & "' ", " OR tblSite.fldKodSite='" & t.KodSite & "' ")
                f3 = f3 + IIf(f3 = "", t.SName.Trim, ", " & t.SName.Trim)
            End If
            If t.KodPlace <> "xxx" Then
                s4 = s4 + IIf(s4 = "", " AND (tblSprPlace.fldKodPlace='" & t.KodPlace & "' ", " OR tblSprPlace.fldKodPlace='" & t.KodPlace & "' ")
                f4 = f4 + IIf(f4 = "", t.Text.Trim, ", " & t.Text.Trim)
            End If
            If t.KodPeople <> "xxx" Then
                s5 = s5 + IIf(s5 = "", " AND (tblSprPeople.fldKodPeople='" & t.KodPeople & "' ", " OR tblSprPeople.fldKodPeople='" & t.KodPeople & "' ")
                f5 = f5 + IIf(f5 = "", t.Text.Trim, ", " & t.Text.Trim)
            End If
            If t.KodDepot <> "xxx" Then
                s6 = s6 + IIf(s6 = "", " AND (tblSprDepot.fldKodDepot='" & t.KodDepot & "' ", " OR tblSprDepot.fldKodDepot='" & t.KodDepot & "' ")
                f6 = f6 + IIf(f6 = "", t.Text.Trim, ", " & t.Text.Trim)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Finishes the fragments from find_check1 or look, so they can be appended to a WHERE clause.
    ''' </summary>
    Public Sub test(ByRef s1 As String, ByRef s2 As String, ByRef s3 As String, ByRef s4 As String, ByRef s5 As String, ByRef s6 As String)
        test1(s1)
        test1(s2)
        test1(s3)
        test1(s4)
        test1(s5)
        test1(s6)
    End Sub
    ''' <summary>
    ''' An empty fragment stays empty, so a dimension with no checked codes adds no condition and no
    ''' unmatched parenthesis.
    ''' </summary>
    Private Sub test1(ByRef s As String)
        If s <> "" Then
            s = s & ")"
        End If
    End Sub


    ''' <summary>
    ''' Returns the person's fields joined as "Fio, Dol, Adr, Phone" from the first matching row. It
    ''' records the resolved code in txt.Tag, or "xxx" when nothing is found.
    ''' </summary>
    Public Function ret_Name(ByVal fldK As String, ByRef txt As TextBox, ByVal c As OleDbConnection) As String
        Dim dsData As New DataSet
        Dim adData As New OleDb.OleDbDataAdapter("", c)
        adData.SelectCommand.CommandText = "select * from tblSprPeople where fldKodPeople=? "
        ' A Nothing code is sent as an empty string, so the query still runs and simply matches no
        ' row.
        adData.SelectCommand.Parameters.AddWithValue("?", If(fldK, ""))
        adData.Fill(dsData, "tblSprPeople")
        ' The query has already run by this point, but a code of "xxx" is treated as "no person"
        ' whatever rows came back.
        If fldK <> "xxx" Then
            If dsData.Tables("tblSprPeople").Rows.Count > 0 Then
                Dim rK As DataRow

                rK = dsData.Tables("tblSprPeople").Rows(0)
                txt.Tag = fldK
                Return rK("fldFio").ToString & ", " & rK("fldDol").ToString & ", " & rK("fldAdr").ToString & ", " & rK("fldPhone").ToString
            Else
                txt.Tag = "xxx"
                Return EmptyString
            End If
        Else
            txt.Tag = "xxx"
            Return EmptyString
        End If
    End Function

    ''' <summary>
    ''' Opens a template, selects Name_Sheet, and scans cells rows 1..m_I1 by columns 1..m_J1. Any
    ''' cell whose text equals a placeholder in Arr_Z(k, 0) is overwritten with Arr_Z(k, 2). Excel
    ''' is then left visible for the user.
    ''' </summary>
    Public Sub Export_At_Excel1(ByVal Name_Xlt As String, ByVal Name_Sheet As String, ByVal Ds As DataSet, ByVal N_Table As String, ByVal m_I As Integer, ByVal m_J As Integer, ByVal vis As Boolean, ByVal m_I1 As Integer, ByVal m_J1 As Integer, ByVal Arr_Z As Object, ByVal m_Arr_Z As Integer, ByVal OpenUserXlt As Boolean, ByRef ff As Form)

        Dim app As Object
        Dim err_1 As Exception
        Dim r As Integer
        Dim c As Integer
        Dim k1 As Integer
        Dim mErr_Excel, mErr_Workbooks, mErr_Example As String

        ' The thread's culture is switched to en-US for the export and put back when it ends.
        Dim oldCulture As CultureInfo = System.Threading.Thread.CurrentThread.CurrentCulture

        mErr_Excel = "Excel не найден."
        mErr_Workbooks = "При заполнении полей произошла ошибка."
        mErr_Example = "Шаблон " & Name_Xlt.Trim & " не найден."
        Dim t As New frmLine
        ' Lang "2" swaps the three messages for their English forms; any other value keeps the
        ' defaults.
        If Lang = "2" Then
            mErr_Excel = "MS Excel is not found."
            mErr_Workbooks = "For want of filling of fields there was an error."
            mErr_Example = "Template " & Name_Xlt.Trim & " is not found."
        End If

        r = 0
        Try
            System.Threading.Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")


            ' A failure to create the COM object lands in the outer Catch with the not-found
            ' message. The Finally still restores the culture.
            app = CreateObject("Excel.Application")
            If app Is Nothing Then
                MsgBox(mErr_Excel, MsgBoxStyle.Critical) ' ошибка
            Else
                If vis = True Then
                    app.Visible = True
                End If
                ' Alerts stay off while the template is filled and are turned back on before the
                ' workbook is handed over.
                app.DisplayAlerts = False

                Try
                    If OpenUserXlt = True Then
                        ' UpdateLinks 3 asks Excel to refresh the template's external references
                        ' on open. A failed open shows the template-not-found message.
                        app.Workbooks.Open(fileName:=UserXLT_Dir & "\" & Name_Xlt.Trim, UpdateLinks:=3)
                    Else
                        app.Workbooks.Open(fileName:=XLT_Dir & "\" & Name_Xlt.Trim, UpdateLinks:=3)
                    End If
                    ' The progress form appears only when Excel itself is hidden; addPgr then
                    ' steps it through 0, 30, 70 and 100.
                    If vis = False Then
                        t.Show(ff)
                        addPgr(t, 0, vis)
                    End If
                    addPgr(t, 30, vis)
                    Try
                        ' Turning the add-in off and on again forces it to reload when it is
                        ' already installed. Any failure here, such as the add-in being absent, is
                        ' ignored.
                        If app.AddIns("Currencytext").Installed = False Then
                            app.AddIns("Currencytext").Installed = True
                        Else
                            app.AddIns("Currencytext").Installed = False
                            app.AddIns("Currencytext").Installed = True
                        End If
                    Catch ex As Exception
                    End Try
                    addPgr(t, 70, vis)

                    Try
                        app.Sheets(Name_Sheet.Trim).select

                        Dim Cell_Text As String = ""
                        Try
                            ' Unreadable cells count as empty text. Errors while scanning are
                            ' swallowed, so the export continues with whatever was written.
                            For r = 1 To m_I1
                                For c = 1 To m_J1
                                    Try
                                        Cell_Text = CStr(app.ActiveSheet.Cells(r, c).value)
                                    Catch e As Exception
                                        Cell_Text = ""
                                    End Try
                                    ' Arr_Z is scanned from row 0 and stops at the first empty
                                    ' placeholder, so later rows are never reached. The first
                                    ' matching placeholder wins. Example: if Arr_Z(2,0) equals the
                                    ' cell's text, the cell gets Arr_Z(2,2) and rows from 3 onward
                                    ' are skipped.
                                    For k1 = 0 To m_Arr_Z
                                        If Arr_Z(k1, 0) <> "" Then
                                            If Cell_Text = Arr_Z(k1, 0) Then
                                                Try
                                                    app.ActiveSheet.Cells(r, c).value = Arr_Z(k1, 2)
                                                    Exit For
                                                Catch e As Exception
                                                    Exit For
                                                End Try
                                            End If
                                        Else
                                            Exit For
                                        End If
                                    Next
                                Next
                            Next
                        Catch e As Exception
                        End Try
                        addPgr(t, 100, vis)
                    Catch ex As Exception
                        MsgBox(mErr_Workbooks, MsgBoxStyle.Critical)
                    End Try
                Catch
                    MsgBox(mErr_Example, MsgBoxStyle.Critical)
                End Try
                ' The progress bar is reset and the form closed whether or not filling succeeded.
                If vis = False Then
                    addPgr(t, 0, vis)
                    If Not t Is Nothing Then
                        t.Close()
                    End If
                End If
                app.DisplayAlerts = True
                ' Excel is made visible even when vis was False, so the filled workbook always
                ' ends up in front of the user.
                app.Visible = True
            End If
        Catch err_1
            MsgBox(mErr_Excel, MsgBoxStyle.Critical) ' ошибка

        Finally
            System.Threading.Thread.CurrentThread.CurrentCulture = oldCulture
        End Try

    End Sub



End Module
