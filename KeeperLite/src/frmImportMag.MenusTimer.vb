' Drives the list of past imports: the context menu and double-click open detail dialogs for the
' selected entry, a timer starts an automatic import, and stImp launches job on a background
' thread. Each list item's Tag holds its fldKodImportMag. The handlers reuse the shared adapter da
' and dataset ds to reload that row. Before opening a dialog, they pass values to it through
' shared variables such as strKodPlace, strKodPeople and StrKodImportMag. Closing the form saves
' the list layout and closes connection c.
Imports System.Data.OleDb

Partial Public Class frmImportMag
    Inherits Parent

    ''' <summary>
    ''' Reloads the selected row and opens frmSprPeopleNew for either its place or its person, where
    ''' "xxx" marks an unset code. The query runs only when TypeOfVersion is "0". Otherwise the
    ''' table was just cleared, stays empty and the s7 message is shown.
    ''' </summary>
    Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
        If lsv1.SelectedItems.Count > 0 Then
            ds.Tables("tblImportMag").Rows.Clear()
            If TypeOfVersion = "0" Then
                ' Doubling single quotes keeps a Tag value containing a quote from breaking the
                ' SQL string literal.
                da.SelectCommand.CommandText = "select * from tblImportMag where fldKodImportMag='" + Replace(CStr(lsv1.SelectedItems(0).Tag), "'", "''") + "' "
                da.Fill(ds, "tblImportMag")
            End If
            If ds.Tables("tblImportMag").Rows.Count > 0 Then
                With ds.Tables("tblImportMag").Rows(0)
                    ' Place is tested first, so a row with both codes set opens in place mode.
                    If .Item("fldKodPlace") <> "xxx" Then
                        strKodPlace = .Item("fldKodPlace")
                        PublicEnablePeople = False
                        PublicEnablePlace = True
                        PublicEnableDepot = False
                        PublicEnableTree = False
                        PublicEnableDevice = False
                        ' Device and order codes are reset so the dialog is not limited by values
                        ' left from an earlier use.
                        strKodDevice = "xxx"
                        StrKodOrder = "xxx"
                        Using newfrm As New frmSprPeopleNew
                            newfrm.ShowDialog(Me)
                        End Using
                    ElseIf .Item("fldKodPeople") <> "xxx" Then
                        strKodPeople = .Item("fldKodPeople")
                        PublicEnablePeople = True
                        PublicEnablePlace = False
                        PublicEnableDepot = False
                        PublicEnableTree = False
                        PublicEnableDevice = False
                        strKodDevice = "xxx"
                        StrKodOrder = "xxx"
                        Using newfrm As New frmSprPeopleNew
                            newfrm.ShowDialog(Me)
                        End Using
                    Else
                        MsgShow(Me, s7, 0, s2)
                    End If
                End With
            Else
                MsgShow(Me, s7, 0, s2)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens frmShowDevProg only if the selected entry still exists and tblImportDevProg holds at
    ''' least one row for it. A non-empty result from tblCommand1 is taken as that proof. Otherwise
    ''' the s7 message is shown.
    ''' </summary>
    Private Sub dblclick()
        If lsv1.SelectedItems.Count > 0 Then
            ds.Tables("tblImportMag").Rows.Clear()
            If TypeOfVersion = "0" Then
                da.SelectCommand.CommandText = "select top 1 fldKodImportMag from tblImportMag where fldKodImportMag='" + Replace(CStr(lsv1.SelectedItems(0).Tag), "'", "''") + "' "
                da.Fill(ds, "tblImportMag")
            End If
            If ds.Tables("tblImportMag").Rows.Count > 0 Then
                With ds.Tables("tblImportMag").Rows(0)
                    If tblCommand1("select fldKodImportMag from tblImportDevProg where fldKodImportMag='" + .Item("fldKodImportMag").ToString().Replace("'", "''") + "' ") <> "" Then

                        StrKodImportMag = .Item("fldKodImportMag")
                        Using newfrm As New frmShowDevProg
                            newfrm.ShowDialog(Me)
                        End Using
                    Else
                        MsgShow(Me, s7, 0, s2)
                    End If
                End With
            Else
                MsgShow(Me, s7, 0, s2)
            End If
        End If
    End Sub

    Private Sub MenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem2.Click
        dblclick()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Button1 is disabled while an import runs, so this also keeps a second automatic run from
        ' starting.
        If Button1.Enabled And cAuto.Checked Then
            Dim nn As String = GetSetting(MyName, MySection, name112, "")
            If nn <> "" Then
                Try
                    ' Due when the stored last time plus Up hours has passed, e.g. 08:00 with Up =
                    ' 6 is due from 14:00. A stored value that is not a date throws, and the empty
                    ' Catch silently skips the run.
                    If CDate(nn).AddHours(Up.Value) <= Now Then


                        If cTime.Checked Then
                            Dim d As DateTime
                            Try
                                d = CStr(Today) + " " + tTime.Text.Trim
                            Catch ex As Exception
                                ' An unparsable tTime falls back to 00:00:30.
                                d = CStr(Today) + " 00:00:30"
                            End Try

                            ' CompareTo returns 1 only when the current time of day is later, so
                            ' the import waits until tTime has passed.
                            If Now.TimeOfDay.CompareTo(d.TimeOfDay) >= 1 Then
                                stImp()
                            End If
                        Else
                            stImp()
                        End If
                    End If
                Catch ex As Exception

                End Try


            End If

        End If
    End Sub

    ''' <summary>
    ''' Returns without importing unless there is at least one compare mode, at least one import
    ''' kind and at least one not-found/delete/mag rule.
    ''' </summary>
    Private Sub stImp()

        If (PComparePlace Or PComparePeople) And (PDeviceImport Or PProgImport) Then

        Else
            Exit Sub
        End If

        If (PDeviceNotFoundAdd Or PDeviceNotFoundMag Or PDeviceNotDelete Or PDeviceNotMag Or _
            PProgNotFoundAdd Or PProgNotFoundMag Or PProgNotDelete Or PProgNotMag) Then
        Else
            Exit Sub
        End If

        pgr1.Value = 0
        pgr2.Value = 0
        ' Disabling Button1 and both menu items blocks the timer and list actions from starting
        ' another run. Button2 becomes available during the import.
        Button1.Enabled = False
        MenuItem1.Enabled = False
        MenuItem2.Enabled = False
        Button2.Enabled = True
        ' Reset before the thread starts, so job does not see the flag left from a previous run.
        End_Import = False
        ThreadImport = New Threading.Thread(AddressOf Me.job)

        ThreadImport.Start()

    End Sub

    Private Sub Up_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Up.ValueChanged
        ' The value is persisted under name107 and mirrored into PCompareHour.
        SaveSetting(MyName, MySection, name107, Up.Value)
        PCompareHour = Up.Value
    End Sub

    Private Sub lsv1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsv1.DoubleClick
        dblclick()

    End Sub

    Private Sub lsv1_ItemMouseHover(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemMouseHoverEventArgs) Handles lsv1.ItemMouseHover
        setToolTip(ToolTip2, lsv1, e)
    End Sub

    Private Sub frmImportMag_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Cursor = Cursors.WaitCursor
        ' The layout must be saved before lsv1 is disposed.
        SaveLsv(Me, lsv1)
        lsv1.Dispose()
        ' Closing only when open avoids acting on a connection that is already closed.
        If c.State = ConnectionState.Open Then
            c.Close()
        End If
        Cursor = Cursors.Default
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        showHTM("\f4\comimport.htm")
    End Sub

    ''' <summary>
    ''' Callback signatures: no arguments, a progress value, or a status report with codes,
    ''' messages, a flag and four tree views. JSayHandler/SayEventHandler and the Pgr pairs have
    ''' identical parameter lists.
    ''' </summary>
    Public Delegate Sub CompleteEventHandler()
    Public Delegate Sub JHandler()
    Public Delegate Sub JPgr1Handler(ByVal k As Integer)
    Public Delegate Sub JPgr2Handler(ByVal k As Integer)
    Public Delegate Sub JSayHandler(ByVal kod As String, ByVal kodPlace As String, ByVal kodPeople As String, ByVal Pmess As String, ByVal mess As String, ByVal fldDo As Boolean, ByVal trv2Dev As System.Windows.Forms.TreeView, ByVal trv3Dev As System.Windows.Forms.TreeView, ByVal trv2Prog As System.Windows.Forms.TreeView, ByVal trv3Prog As System.Windows.Forms.TreeView)
    Public Delegate Sub SayEventHandler(ByVal kod As String, ByVal kodPlace As String, ByVal kodPeople As String, ByVal Pmess As String, ByVal mess As String, ByVal fldDo As Boolean, ByVal trv2Dev As System.Windows.Forms.TreeView, ByVal trv3Dev As System.Windows.Forms.TreeView, ByVal trv2Prog As System.Windows.Forms.TreeView, ByVal trv3Prog As System.Windows.Forms.TreeView)
    Public Delegate Sub SetPgr1EventHandler(ByVal k As Integer)
    Public Delegate Sub SetPgr2EventHandler(ByVal k As Integer)
End Class
