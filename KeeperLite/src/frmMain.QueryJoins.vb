Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Subs"


    ''' <summary>
    ''' Reads one template column in blocks of four rows starting at StartCode: table code, field
    ''' code, an optional function name, and a mark. A marked block with a field adds a select item
    ''' to sFields. A marked block without a field adds a join condition to sInner. Both kinds add
    ''' their tables to sFrom. StartCode is ByRef, so a nested call for column i+1 advances the same
    ''' row position, and this loop resumes after the rows the nested column used.
    ''' </summary>
    Private Sub fill_SQTX2(ByRef arrzag(,) As String, ByRef countzag As Integer, ByRef sInner As String, ByRef sFields As String,
                           ByVal kt As Integer, ByRef StartCode As Integer, ByRef ex As Object, ByVal MaxString As Integer, ByVal i As Integer, ByRef CountI As Integer, ByRef sFrom As String)
        Dim j As Integer = 0 'номер колонки по порядку 
        Dim bInJoin As Boolean = False

        ' The bound is in rows: MaxString blocks of four. With the caller's start of 18 and 10 in
        ' A17, MaxString is 15 and the bound is 60, so blocks begin at 18, 22, … 58, eleven at
        ' most.
        While StartCode < (MaxString * 4)

            If ToExcel Then
                ' An empty table code ends this column, which also hands control back to the
                ' caller when this is a nested call.
                If CStr(ex.ActiveSheet.Cells(StartCode, i).value) = "" Then Exit While
                ' Only blocks with something in the mark row (the fourth row) are used; unmarked
                ' blocks are skipped but still advance StartCode.
                If CStr(ex.ActiveSheet.Cells(StartCode + 3, i).value) <> "" Then
                    If CStr(ex.ActiveSheet.Cells(StartCode + 1, i).value) <> "" Then

                        ' The alias is table_field, and a comma is appended to sFields before
                        ' searching so that " As A_b," cannot match a longer alias such as A_bc.
                        ' If table code 5 has name A and its field 3 is b, the item is " A.b As
                        ' A_b", or " Count(A.b) As A_b" when the third row holds Count; later
                        ' items are joined with ", ".
                        If (sFields & ",").IndexOf(" As " & Arr_TableInfo(ex.ActiveSheet.Cells(StartCode, i).value, 0) & "_" & Arr_TableInfo(ex.ActiveSheet.Cells(StartCode, i).value, ex.ActiveSheet.Cells(StartCode + 1, i).value) & ",") < 0 Then
                            sFields = sFields + IIf(sFields.Trim.Length = 0, " ", ", ") +
                            IIf(ex.ActiveSheet.Cells(StartCode + 2, i).value <> "", ex.ActiveSheet.Cells(StartCode + 2, i).value + "(", "") + Arr_TableInfo(ex.ActiveSheet.Cells(StartCode, i).value, 0) + "." + Arr_TableInfo(ex.ActiveSheet.Cells(StartCode, i).value, ex.ActiveSheet.Cells(StartCode + 1, i).value) +
                            IIf(ex.ActiveSheet.Cells(StartCode + 2, i).value <> "", ")", "") + " As " + Arr_TableInfo(ex.ActiveSheet.Cells(StartCode, i).value, 0) + "_" + Arr_TableInfo(ex.ActiveSheet.Cells(StartCode, i).value, ex.ActiveSheet.Cells(StartCode + 1, i).value)
                        End If

                        add_from(sFrom, Arr_TableInfo(ex.ActiveSheet.Cells(StartCode, i).value, 0), "")

                    Else

                        ' A block without a field code is a join from its table to kt; CountI
                        ' counts these conditions, and the caller keeps the total as its join
                        ' count.
                        CountI += 1
                        j = 1
                        bInJoin = False 'в случае если поле не является частью join
                        ' Searches kt's fields from index 1 up to the first empty name for the
                        ' joined table's field 1.
                        Do Until Arr_TableInfo(kt, j) = ""
                            If Arr_TableInfo(kt, j) = Arr_TableInfo(ex.ActiveSheet.Cells(StartCode, i).value, 1) Then
                                bInJoin = True
                                Exit Do
                            End If
                            j += 1
                        Loop

                        ' If kt has a field named like the joined table's field 1, the condition
                        ' uses that name on both sides; otherwise kt's field 1 is assumed to exist
                        ' on the joined table too. Conditions are chained with AND.
                        If bInJoin Then
                            sInner = sInner + IIf(sInner.Trim <> "", " AND ", "") + Arr_TableInfo(ex.ActiveSheet.Cells(StartCode, i).value, 0) + "." + Arr_TableInfo(ex.ActiveSheet.Cells(StartCode, i).value, 1) + "=" + Arr_TableInfo(kt, 0) + "." + Arr_TableInfo(ex.ActiveSheet.Cells(StartCode, i).value, 1)
                            add_from(sFrom, Arr_TableInfo(ex.ActiveSheet.Cells(StartCode, i).value, 0), Arr_TableInfo(kt, 0))
                        Else
                            sInner = sInner + IIf(sInner.Trim <> "", " AND ", "") + Arr_TableInfo(ex.ActiveSheet.Cells(StartCode, i).value, 0) + "." + Arr_TableInfo(kt, 1) + "=" +
                                Arr_TableInfo(kt, 0) + "." + Arr_TableInfo(kt, 1)

                            add_from(sFrom, Arr_TableInfo(ex.ActiveSheet.Cells(StartCode, i).value, 0), Arr_TableInfo(kt, 0))
                        End If

                    End If

                    ' Mark 2 also records the block as a header entry: table code in slot 0, field
                    ' code in slot 1 and "1" in slot 3 of row countzag. The caller's array has
                    ' rows 0 to 300, which bounds how many such blocks fit.
                    If CStr(ex.ActiveSheet.Cells(StartCode + 3, i).value) = "2" Then
                        arrzag(countzag, 0) = CStr(ex.ActiveSheet.Cells(StartCode, i).value)
                        arrzag(countzag, 1) = CStr(ex.ActiveSheet.Cells(StartCode + 1, i).value)
                        arrzag(countzag, 3) = "1"
                        countzag += 1
                    End If
                End If
                StartCode += 4

                ' An empty table code right after a block means a nested query continues in the
                ' next column at the same rows, with the table of the block just read as its kt.
                ' After it returns, this loop rechecks column i at the advanced StartCode.
                If StartCode < (MaxString * 4) Then
                    If CStr(ex.ActiveSheet.Cells(StartCode, i).value) = "" Then
                        'подзапрос
                        fill_SQTX2(arrzag, countzag, sInner, sFields, ex.ActiveSheet.Cells(StartCode - 4, i).value, StartCode, ex, MaxString, i + 1, CountI, sFrom)
                    End If
                End If
            Else
                ' OpenOffice cells are read by (column, row). A cell counts as filled when its
                ' string is non-empty or TestStrForInt of it is not "0", and the same test is used
                ' for every row of the block.
                If Not ((CStr(ex.GetCellByPosition(i, StartCode).string) <> "") Or _
                (Module_Main.TestStrForInt(ex.GetCellByPosition(i, StartCode).string) <> "0")) Then Exit While

                If (CStr(ex.GetCellByPosition(i, StartCode + 3).string) <> "") Or _
                (Module_Main.TestStrForInt(ex.GetCellByPosition(i, StartCode + 3).string) <> "0") Then

                    If (CStr(ex.GetCellByPosition(i, StartCode + 1).string) <> "") Or _
                    (Module_Main.TestStrForInt(ex.GetCellByPosition(i, StartCode + 1).string) <> "0") Then

                        ' Same alias check and item as the Excel branch, with each code passed
                        ' through TestStrForInt before it indexes Arr_TableInfo.
                        If (sFields & ",").IndexOf(" As " & Arr_TableInfo(Module_Main.TestStrForInt(ex.GetCellByPosition(i, StartCode).string), 0) & "_" & _
                                            Arr_TableInfo(Module_Main.TestStrForInt(ex.GetCellByPosition(i, StartCode).string), Module_Main.TestStrForInt(ex.GetCellByPosition(i, StartCode + 1).string)) & ",") < 0 Then
                            sFields = sFields + IIf(sFields.Trim.Length = 0, " ", ", ") + _
                            IIf((CStr(ex.GetCellByPosition(i, StartCode + 2).string) <> "") Or _
                            (Module_Main.TestStrForInt(ex.GetCellByPosition(i, StartCode + 2).string) <> "0"), _
                            Module_Main.TestStrForInt(ex.GetCellByPosition(i, StartCode + 2).string) + "(", "") + _
                            Arr_TableInfo(Module_Main.TestStrForInt(ex.GetCellByPosition(i, StartCode).string), 0) + "." + Arr_TableInfo(Module_Main.TestStrForInt(ex.GetCellByPosition(i, StartCode).string), Module_Main.TestStrForInt(ex.GetCellByPosition(i, StartCode + 1).string)) + _
                            IIf((CStr(ex.GetCellByPosition(i, StartCode + 2).string) <> "") Or _
                            (Module_Main.TestStrForInt(ex.GetCellByPosition(i, StartCode + 2).string) <> "0"), ")", "") + _
                            " As " + Arr_TableInfo(Module_Main.TestStrForInt(ex.GetCellByPosition(i, StartCode).string), 0) + "_" + _
                            Arr_TableInfo(Module_Main.TestStrForInt(ex.GetCellByPosition(i, StartCode).string), Module_Main.TestStrForInt(ex.GetCellByPosition(i, StartCode + 1).string))
                        End If

                        add_from(sFrom, Arr_TableInfo(Module_Main.TestStrForInt(ex.GetCellByPosition(i, StartCode).string), 0), "")

                    Else
                        ' Same join rule as the Excel branch.
                        CountI += 1
                        j = 1
                        bInJoin = False 'в случае если поле не является частью join
                        Do Until Arr_TableInfo(kt, j) = ""
                            If Arr_TableInfo(kt, j) = Arr_TableInfo(Module_Main.TestStrForInt(ex.GetCellByPosition(i, StartCode).string), 1) Then
                                bInJoin = True
                                Exit Do
                            End If
                            j += 1
                        Loop

                        If bInJoin Then
                            sInner = sInner + IIf(sInner.Trim <> "", " AND ", "") + Arr_TableInfo(Module_Main.TestStrForInt(ex.GetCellByPosition(i, StartCode).string), 0) + "." + Arr_TableInfo(Module_Main.TestStrForInt(ex.GetCellByPosition(i, StartCode).string), 1) + "=" + Arr_TableInfo(kt, 0) + "." + Arr_TableInfo(Module_Main.TestStrForInt(ex.GetCellByPosition(i, StartCode).string), 1)
                            add_from(sFrom, Arr_TableInfo(Module_Main.TestStrForInt(ex.GetCellByPosition(i, StartCode).string), 0), Arr_TableInfo(kt, 0))
                        Else
                            sInner = sInner + IIf(sInner.Trim <> "", " AND ", "") + Arr_TableInfo(Module_Main.TestStrForInt(ex.GetCellByPosition(i, StartCode).string), 0) + "." + Arr_TableInfo(kt, 1) + "=" +
                                Arr_TableInfo(kt, 0) + "." + Arr_TableInfo(kt, 1)

                            add_from(sFrom, Arr_TableInfo(Module_Main.TestStrForInt(ex.GetCellByPosition(i, StartCode).string), 0), Arr_TableInfo(kt, 0))
                        End If

                    End If

                    If CStr(ex.GetCellByPosition(i, StartCode + 3).string) = "2" Then

                        arrzag(countzag, 0) = ex.GetCellByPosition(i, StartCode).string
                        arrzag(countzag, 1) = ex.GetCellByPosition(i, StartCode + 1).string
                        arrzag(countzag, 3) = "1"
                        countzag += 1
                    End If
                End If
                StartCode += 4

                If StartCode < (MaxString * 4) Then
                    'подзапрос
                    If Not ((CStr(ex.GetCellByPosition(i, StartCode).string) <> "") Or _
                    (Module_Main.TestStrForInt(ex.GetCellByPosition(i, StartCode).string) <> "0")) Then
                        fill_SQTX2(arrzag, countzag, sInner, sFields, CStr(ex.GetCellByPosition(i, StartCode - 4).string), StartCode, ex, MaxString, i + 1, CountI, sFrom)
                    End If
                End If

            End If

        End While
    End Sub

#End Region

End Class
