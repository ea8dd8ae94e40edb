' Rebuilds the form's list of stock norms from the database according to the filter check boxes,
' combo boxes and text fields on the form. The refresh method first turns the filters into SQL
' fragments. It then fills two tables of the shared DataSet ds: one with the norm rows and their
' holder details (through da1), and one with the actual quantity held for each norm (through da2).
' It joins the two in memory by fldKodNorm to build one ListViewItem per norm, with an icon, the
' difference from the norm and a warning colour. A progress bar is driven through InitPgr, SetPgr
' and ClearPgr. The value 'xxx' serves throughout as the key of an unset type, model or holder.
Imports System
Imports System.IO
Imports System.Data
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic
Imports System.Drawing.Text
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports System.Windows.Forms.ListView
Imports KeeperLite.Module_Main
Partial Public Class frmShowNorm
    Inherits Parent


    ''' <summary>
    ''' Converts the value with CStr and doubles every single quote so the result can sit inside a
    ''' '...' literal of the concatenated SQL; for example ab'c becomes ab''c. Every key taken from
    ''' a combo array or a control Tag passes through here before it is spliced into a query.
    ''' </summary>
    Private Function SqlText(ByVal value As Object) As String
        Return Replace(CStr(value), "'", "''")
    End Function

    ''' <summary>
    ''' Full refresh: builds filter fragments, composes both queries, fills ds, fills lsv1 and iml1,
    ''' then selects the first item or resets the edit and filter fields when nothing matched.
    ''' </summary>
    Private Sub refr()

        ' The wait cursor stays until the end of the method, where it is set back to the default.
        Me.Cursor = Cursors.WaitCursor

        InitPgr(100)
        SetPgr(3)
        ' Fill adds rows to tables that already exist, so the tables are emptied first; otherwise
        ' rows from the previous refresh would be listed again.
        ds.Clear()
        ' The list stays hidden while it is rebuilt and is shown again after the progress bar is
        ' cleared.
        lsv1.Hide()
        lsv1.Items.Clear()
        ' Icons are keyed by fldKodImage and added only when missing, so the list is cleared here
        ' to hold just the icons of the current rows.
        iml1.Images.Clear()

        ToolTip2.SetToolTip(lsv1, "")

        Dim arr_M1Item() As String
        Dim lvItem As ListViewItem
        Dim StrSQL1 As String = ""
        Dim StrSQL2 As String = ""
        Dim StrSQL3 As String = ""
        Dim StrSQL4 As String = ""
        Dim StrSQL5 As String = ""
        Dim i, l As Integer
        Dim q As Double

        Dim StrExp As String
        Dim StrExp2 As String
        Dim stf() As DataRow
        Dim rs As DataRow
        Dim Count As Integer
        Dim step1 As Double
        SetPgr(5)

        ' Filter fragments: StrSQL1 is appended to every branch of both queries. StrSQL2 goes only
        ' to outlay-type branches, StrSQL4 to outlay-model branches, StrSQL3 to device-type
        ' branches and StrSQL5 to device-model branches. For example, with only ccTypeOutlay
        ' checked, StrSQL2 and StrSQL4 both require the chosen fldKodTypeOutlay, and StrSQL1
        ' requires fldKodType='xxx' and fldKodModel='xxx' in every branch.
        If ccTypeOutlay.Checked = True Then
            StrSQL2 = StrSQL2 & " and tblNorm.fldKodTypeOutlay='" & SqlText(arr_typeO1(cmbTOutlay.SelectedIndex)) & "' "
            ' Without a model filter, the outlay-model branches are also limited to norms whose
            ' own fldKodTypeOutlay is the chosen type.
            If ccModelOutlay.Checked = False Then
                StrSQL4 = StrSQL4 & " and tblNorm.fldKodTypeOutlay='" & SqlText(arr_typeO1(cmbTOutlay.SelectedIndex)) & "' "
            End If
            ' An outlay filter alone forces the device keys to 'xxx' in all branches, which keeps
            ' only norms without a device type or model.
            If ccTypeDevice.Checked = False Then
                StrSQL1 = StrSQL1 & " and tblNorm.fldKodType='xxx' "
            End If
            If ccModelDevice.Checked = False Then
                StrSQL1 = StrSQL1 & " and tblNorm.fldKodModel='xxx' "
            End If
        End If


        ' The model key comes from the Tag of tModelOutlay. That Tag is set to 'xxx' when the list
        ' comes back empty, so a checked box then filters on 'xxx'.
        If ccModelOutlay.Checked = True Then
            StrSQL4 = StrSQL4 & " and tblNorm.fldKodModelOutlay='" & SqlText(tModelOutlay.Tag) & "' "
            ' The same 'xxx' conditions may be added by several blocks; repeated AND terms do not
            ' change the result.
            If ccTypeOutlay.Checked = False Then
                StrSQL1 = StrSQL1 & " and tblNorm.fldKodTypeOutlay='xxx' "
            End If
            If ccTypeDevice.Checked = False Then
                StrSQL1 = StrSQL1 & " and tblNorm.fldKodType='xxx' "
            End If
            If ccModelDevice.Checked = False Then
                StrSQL1 = StrSQL1 & " and tblNorm.fldKodModel='xxx' "
            End If
        End If

        ' Mirrors the outlay-type block for device types: the type key comes from arr_type1 at the
        ' index chosen in cmbTModel.
        If ccTypeDevice.Checked = True Then
            StrSQL3 = StrSQL3 & " and tblNorm.fldKodType='" & SqlText(arr_type1(cmbTModel.SelectedIndex)) & "' "
            If ccTypeOutlay.Checked = False Then
                StrSQL1 = StrSQL1 & " and tblNorm.fldKodTypeOutlay='xxx' "
            End If
            If ccModelOutlay.Checked = False Then
                StrSQL1 = StrSQL1 & " and tblNorm.fldKodModelOutlay='xxx' "
            End If
            ' Without a device-model filter, the device-model branches are also limited to norms
            ' of the chosen device type through StrSQL5.
            If ccModelDevice.Checked = False Then
                StrSQL5 = StrSQL5 & " and tblNorm.fldKodType='" & SqlText(arr_type1(cmbTModel.SelectedIndex)) & "' "
            End If
        End If

        ' Device-model key comes from the Tag of tModelDevice and applies only to device-model
        ' branches.
        If ccModelDevice.Checked = True Then
            StrSQL5 = StrSQL5 & " and tblNorm.fldKodModel='" & SqlText(tModelDevice.Tag) & "' "
            If ccTypeOutlay.Checked = False Then
                StrSQL1 = StrSQL1 & " and tblNorm.fldKodTypeOutlay='xxx' "
            End If
            If ccModelOutlay.Checked = False Then
                StrSQL1 = StrSQL1 & " and tblNorm.fldKodModelOutlay='xxx' "
            End If
            If ccTypeDevice.Checked = False Then
                StrSQL1 = StrSQL1 & " and tblNorm.fldKodType='xxx' "
            End If
        End If

        ' Boolean.ToString yields True or False, which is inserted unquoted as the compared value
        ' of fldOK.
        If ccOk.Checked = True Then
            StrSQL1 = StrSQL1 & " and tblNorm.fldOK=" & Chok.Checked.ToString.Trim & " "
        End If

        ' ccOutlay chooses between outlay norms and device norms, using the same test as the type
        ' column below: either key of that kind differs from 'xxx'.
        If cccDevice.Checked = True Then
            If ccOutlay.Checked = True Then
                StrSQL1 = StrSQL1 & " and (tblNorm.fldKodTypeOutlay<>'xxx' or tblNorm.fldKodModelOutlay<>'xxx') "
            Else
                StrSQL1 = StrSQL1 & " and (tblNorm.fldKodType<>'xxx' or tblNorm.fldKodModel<>'xxx') "
            End If
        End If


        ' Holder filters go into StrSQL1, so they limit every branch of both queries.
        If ccPlace.Checked = True Then
            StrSQL1 = StrSQL1 & " and tblNorm.fldKodPlace='" & SqlText(tPlace.Tag) & "' "
        End If
        If ccPeople.Checked = True Then
            StrSQL1 = StrSQL1 & " and tblNorm.fldKodPeople='" & SqlText(tPeople.Tag) & "' "
        End If
        If ccDepot.Checked = True Then
            StrSQL1 = StrSQL1 & " and tblNorm.fldKodDepot='" & SqlText(tDepot.Tag) & "' "
        End If




        ' Norm query: twelve UNION ALL branches, one per holder table (people, place, depot) for
        ' each of four item kinds (outlay type, outlay model, device type, device model). Every
        ' branch returns the same 21 columns in the same order so the union lines up. Holder
        ' details are aliased to fldFio, fldDol, fldAdr and fldPhone.
        da1.SelectCommand.CommandText = "select tblTypeOutlay.fldIcoTypeOutlay as fldIco, tblTypeOutlay.fldKodTypeOutlay as fldKodImage, '' as fldNameModelOutlay, " & _
                                "tblSprPeople.fldFio as fldFio, tblSprPeople.fldDol as fldDol, tblSprPeople.fldAdr as fldAdr, " & _
                                "tblSprPeople.fldPhone as fldPhone, tblTypeOutlay.fldNameTypeOutlay as fldNameTypeOutlay, " & _
                                "tblNorm.fldKodPlace, tblNorm.fldKodPeople, tblNorm.fldKodDepot, " & _
                                "tblNorm.fldOK, tblNorm.fldNameNorm, tblNorm.fldKodTypeOutlay, tblNorm.fldKodModelOutlay, tblNorm.fldKodType, " & _
                                "tblNorm.fldKodModel, tblNorm.fldNote, tblNorm.fldKodNorm, tblNorm.fldCRValue, tblNorm.fldNorm " & _
                                "FROM tblNorm, tblTypeOutlay, tblSprPeople " & _
                                "WHERE tblNorm.fldKodTypeOutlay=tblTypeOutlay.fldKodTypeOutlay and tblNorm.fldKodPeople=tblSprPeople.fldKodPeople " & StrSQL1 & StrSQL2

        ' Place branch: the place name, fldHar and fldNetName are fitted into the fldFio, fldDol
        ' and fldPhone columns.
        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " union all select tblTypeOutlay.fldIcoTypeOutlay as fldIco, tblTypeOutlay.fldKodTypeOutlay as fldKodImage, '' as fldNameModelOutlay, " & _
                                "tblSprPlace.fldName as fldFio, tblSprPlace.fldHar as fldDol, tblSprPlace.fldAdr as fldAdr, " & _
                                "tblSprPlace.fldNetName as fldPhone, tblTypeOutlay.fldNameTypeOutlay as fldNameTypeOutlay, " & _
                                "tblNorm.fldKodPlace, tblNorm.fldKodPeople, tblNorm.fldKodDepot, " & _
                                "tblNorm.fldOK, tblNorm.fldNameNorm, tblNorm.fldKodTypeOutlay, tblNorm.fldKodModelOutlay, tblNorm.fldKodType, " & _
                                "tblNorm.fldKodModel, tblNorm.fldNote, tblNorm.fldKodNorm, tblNorm.fldCRValue, tblNorm.fldNorm " & _
                                "FROM tblNorm, tblTypeOutlay, tblSprPlace " & _
                                "where tblNorm.fldKodTypeOutlay=tblTypeOutlay.fldKodTypeOutlay and tblNorm.fldKodPlace=tblSprPlace.fldKodPlace " & StrSQL1 & StrSQL2

        ' Depot branch: the depot table supplies only a name and an address, so fldDol and
        ' fldPhone are returned as empty strings.
        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " union all select tblTypeOutlay.fldIcoTypeOutlay as fldIco, tblTypeOutlay.fldKodTypeOutlay as fldKodImage, '' as fldNameModelOutlay, " & _
                                "tblSprDepot.fldName as fldFio, '' as fldDol, tblSprDepot.fldAdr as fldAdr, " & _
                                "'' as fldPhone, tblTypeOutlay.fldNameTypeOutlay as fldNameTypeOutlay, " & _
                                "tblNorm.fldKodPlace, tblNorm.fldKodPeople, tblNorm.fldKodDepot, " & _
                                "tblNorm.fldOK, tblNorm.fldNameNorm, tblNorm.fldKodTypeOutlay, tblNorm.fldKodModelOutlay, tblNorm.fldKodType, " & _
                                "tblNorm.fldKodModel, tblNorm.fldNote, tblNorm.fldKodNorm, tblNorm.fldCRValue, tblNorm.fldNorm " & _
                                "from tblNorm, tblTypeOutlay, tblSprDepot " & _
                                "where tblNorm.fldKodTypeOutlay=tblTypeOutlay.fldKodTypeOutlay and tblNorm.fldKodDepot=tblSprDepot.fldKodDepot " & StrSQL1 & StrSQL2

        ' Outlay-model branches reach the icon and type name through tblModelOutlay's own type,
        ' and add the model name. They take StrSQL4 instead of StrSQL2.
        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " union all select tblTypeOutlay.fldIcoTypeOutlay as fldIco, tblTypeOutlay.fldKodTypeOutlay as fldKodImage, tblModelOutlay.fldNameModelOutlay as fldNameModelOutlay, " & _
                                "tblSprPeople.fldFio as fldFio, tblSprPeople.fldDol as fldDol, tblSprPeople.fldAdr as fldAdr, " & _
                                "tblSprPeople.fldPhone as fldPhone, tblTypeOutlay.fldNameTypeOutlay as fldNameTypeOutlay, " & _
                                "tblNorm.fldKodPlace, tblNorm.fldKodPeople, tblNorm.fldKodDepot, " & _
                                "tblNorm.fldOK, tblNorm.fldNameNorm, tblNorm.fldKodTypeOutlay, tblNorm.fldKodModelOutlay, tblNorm.fldKodType, " & _
                                "tblNorm.fldKodModel, tblNorm.fldNote, tblNorm.fldKodNorm, tblNorm.fldCRValue, tblNorm.fldNorm " & _
                                "from tblNorm, tblTypeOutlay, tblSprPeople, tblModelOutlay " & _
                                "where tblNorm.fldKodModelOutlay=tblModelOutlay.fldKodModelOutlay and tblNorm.fldKodPeople=tblSprPeople.fldKodPeople and tblTypeOutlay.fldKodTypeOutlay=tblModelOutlay.fldKodTypeOutlay " & StrSQL1 & StrSQL4

        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " union all select tblTypeOutlay.fldIcoTypeOutlay as fldIco, tblTypeOutlay.fldKodTypeOutlay as fldKodImage, tblModelOutlay.fldNameModelOutlay as fldNameModelOutlay, " & _
                                "tblSprPlace.fldName as fldFio, tblSprPlace.fldHar as fldDol, tblSprPlace.fldAdr as fldAdr, " & _
                                "tblSprPlace.fldNetName as fldPhone, tblTypeOutlay.fldNameTypeOutlay as fldNameTypeOutlay, " & _
                                "tblNorm.fldKodPlace, tblNorm.fldKodPeople, tblNorm.fldKodDepot, " & _
                                "tblNorm.fldOK, tblNorm.fldNameNorm, tblNorm.fldKodTypeOutlay, tblNorm.fldKodModelOutlay, tblNorm.fldKodType, " & _
                                "tblNorm.fldKodModel, tblNorm.fldNote, tblNorm.fldKodNorm, tblNorm.fldCRValue, tblNorm.fldNorm " & _
                                "from tblNorm, tblTypeOutlay, tblSprPlace, tblModelOutlay " & _
                                "where tblNorm.fldKodModelOutlay=tblModelOutlay.fldKodModelOutlay and tblNorm.fldKodPlace=tblSprPlace.fldKodPlace and tblTypeOutlay.fldKodTypeOutlay=tblModelOutlay.fldKodTypeOutlay " & StrSQL1 & StrSQL4

        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " union all select tblTypeOutlay.fldIcoTypeOutlay as fldIco, tblTypeOutlay.fldKodTypeOutlay as fldKodImage, tblModelOutlay.fldNameModelOutlay as fldNameModelOutlay, " & _
                                "tblSprDepot.fldName as fldFio, '' as fldDol, tblSprDepot.fldAdr as fldAdr, " & _
                                "'' as fldPhone, tblTypeOutlay.fldNameTypeOutlay as fldNameTypeOutlay, " & _
                                "tblNorm.fldKodPlace, tblNorm.fldKodPeople, tblNorm.fldKodDepot, " & _
                                "tblNorm.fldOK, tblNorm.fldNameNorm, tblNorm.fldKodTypeOutlay, tblNorm.fldKodModelOutlay, tblNorm.fldKodType, " & _
                                "tblNorm.fldKodModel, tblNorm.fldNote, tblNorm.fldKodNorm, tblNorm.fldCRValue, tblNorm.fldNorm " & _
                                "from tblNorm, tblTypeOutlay, tblSprDepot, tblModelOutlay " & _
                                "where tblNorm.fldKodModelOutlay=tblModelOutlay.fldKodModelOutlay and tblNorm.fldKodDepot=tblSprDepot.fldKodDepot and tblTypeOutlay.fldKodTypeOutlay=tblModelOutlay.fldKodTypeOutlay " & StrSQL1 & StrSQL4

        ' Device branches alias the device type's icon, key and name to the outlay column names,
        ' so the loop below reads both kinds of row through the same fields.
        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " union all select tblSprType.fldIcoType as fldIco, tblSprType.fldKodType as fldKodImage, '' as fldNameModelOutlay, " & _
                                "tblSprPeople.fldFio as fldFio, tblSprPeople.fldDol as fldDol, tblSprPeople.fldAdr as fldAdr, " & _
                                "tblSprPeople.fldPhone as fldPhone, tblSprType.fldNameType as fldNameTypeOutlay, " & _
                                "tblNorm.fldKodPlace, tblNorm.fldKodPeople, tblNorm.fldKodDepot, " & _
                                "tblNorm.fldOK, tblNorm.fldNameNorm, tblNorm.fldKodTypeOutlay, tblNorm.fldKodModelOutlay, tblNorm.fldKodType, " & _
                                "tblNorm.fldKodModel, tblNorm.fldNote, tblNorm.fldKodNorm, tblNorm.fldCRValue, tblNorm.fldNorm " & _
                                "from tblNorm, tblSprType, tblSprPeople " & _
                                "where tblNorm.fldKodType=tblSprType.fldKodType and tblNorm.fldKodPeople=tblSprPeople.fldKodPeople " & StrSQL1 & StrSQL3

        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " union all select tblSprType.fldIcoType as fldIco, tblSprType.fldKodType as fldKodImage, '' as fldNameModelOutlay, " & _
                                "tblSprPlace.fldName as fldFio, tblSprPlace.fldHar as fldDol, tblSprPlace.fldAdr as fldAdr, " & _
                                "tblSprPlace.fldNetName as fldPhone, tblSprType.fldNameType as fldNameTypeOutlay, " & _
                                "tblNorm.fldKodPlace, tblNorm.fldKodPeople, tblNorm.fldKodDepot, " & _
                                "tblNorm.fldOK, tblNorm.fldNameNorm, tblNorm.fldKodTypeOutlay, tblNorm.fldKodModelOutlay, tblNorm.fldKodType, " & _
                                "tblNorm.fldKodModel, tblNorm.fldNote, tblNorm.fldKodNorm, tblNorm.fldCRValue, tblNorm.fldNorm " & _
                                "from tblNorm, tblSprType, tblSprPlace " & _
                                "where tblNorm.fldKodType=tblSprType.fldKodType and tblNorm.fldKodPlace=tblSprPlace.fldKodPlace " & StrSQL1 & StrSQL3

        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " union all select tblSprType.fldIcoType as fldIco, tblSprType.fldKodType as fldKodImage, '' as fldNameModelOutlay, " & _
                                "tblSprDepot.fldName as fldFio, '' as fldDol, tblSprDepot.fldAdr as fldAdr, " & _
                                "'' as fldPhone, tblSprType.fldNameType as fldNameTypeOutlay, " & _
                                "tblNorm.fldKodPlace, tblNorm.fldKodPeople, tblNorm.fldKodDepot, " & _
                                "tblNorm.fldOK, tblNorm.fldNameNorm, tblNorm.fldKodTypeOutlay, tblNorm.fldKodModelOutlay, tblNorm.fldKodType, " & _
                                "tblNorm.fldKodModel, tblNorm.fldNote, tblNorm.fldKodNorm, tblNorm.fldCRValue, tblNorm.fldNorm " & _
                                "from tblNorm, tblSprType, tblSprDepot " & _
                                "where tblNorm.fldKodType=tblSprType.fldKodType and tblNorm.fldKodDepot=tblSprDepot.fldKodDepot " & StrSQL1 & StrSQL3


        ' Device-model branches go through tblSprModel to its type and return the model name as
        ' fldNameModelOutlay. They are filtered by StrSQL5.
        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " union all select tblSprType.fldIcoType as fldIco, tblSprType.fldKodType as fldKodImage, tblSprModel.fldNameModel as fldNameModelOutlay, " & _
                                "tblSprPeople.fldFio as fldFio, tblSprPeople.fldDol as fldDol, tblSprPeople.fldAdr as fldAdr, " & _
                                "tblSprPeople.fldPhone as fldPhone, tblSprType.fldNameType as fldNameTypeOutlay, " & _
                                "tblNorm.fldKodPlace, tblNorm.fldKodPeople, tblNorm.fldKodDepot, " & _
                                "tblNorm.fldOK, tblNorm.fldNameNorm, tblNorm.fldKodTypeOutlay, tblNorm.fldKodModelOutlay, tblNorm.fldKodType, " & _
                                "tblNorm.fldKodModel, tblNorm.fldNote, tblNorm.fldKodNorm, tblNorm.fldCRValue, tblNorm.fldNorm " & _
                                "from tblNorm, tblSprType, tblSprPeople, tblSprModel " & _
                                "where tblNorm.fldKodModel=tblSprModel.fldKodModel and tblNorm.fldKodPeople=tblSprPeople.fldKodPeople and tblSprType.fldKodType=tblSprModel.fldKodType " & StrSQL1 & StrSQL5

        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " union all select tblSprType.fldIcoType as fldIco, tblSprType.fldKodType as fldKodImage, tblSprModel.fldNameModel as fldNameModelOutlay, " & _
                                "tblSprPlace.fldName as fldFio, tblSprPlace.fldHar as fldDol, tblSprPlace.fldAdr as fldAdr, " & _
                                "tblSprPlace.fldNetName as fldPhone, tblSprType.fldNameType as fldNameTypeOutlay, " & _
                                "tblNorm.fldKodPlace, tblNorm.fldKodPeople, tblNorm.fldKodDepot, " & _
                                "tblNorm.fldOK, tblNorm.fldNameNorm, tblNorm.fldKodTypeOutlay, tblNorm.fldKodModelOutlay, tblNorm.fldKodType, " & _
                                "tblNorm.fldKodModel, tblNorm.fldNote, tblNorm.fldKodNorm, tblNorm.fldCRValue, tblNorm.fldNorm " & _
                                "from tblNorm, tblSprType, tblSprPlace, tblSprModel " & _
                                "where tblNorm.fldKodModel=tblSprModel.fldKodModel and tblNorm.fldKodPlace=tblSprPlace.fldKodPlace and tblSprType.fldKodType=tblSprModel.fldKodType " & StrSQL1 & StrSQL5

        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " union all select tblSprType.fldIcoType as fldIco, tblSprType.fldKodType as fldKodImage, tblSprModel.fldNameModel as fldNameModelOutlay, " & _
                                "tblSprDepot.fldName as fldFio, '' as fldDol, tblSprDepot.fldAdr as fldAdr, " & _
                                "'' as fldPhone, tblSprType.fldNameType as fldNameTypeOutlay, " & _
                                "tblNorm.fldKodPlace, tblNorm.fldKodPeople, tblNorm.fldKodDepot, " & _
                                "tblNorm.fldOK, tblNorm.fldNameNorm, tblNorm.fldKodTypeOutlay, tblNorm.fldKodModelOutlay, tblNorm.fldKodType, " & _
                                "tblNorm.fldKodModel, tblNorm.fldNote, tblNorm.fldKodNorm, tblNorm.fldCRValue, tblNorm.fldNorm " & _
                                "from tblNorm, tblSprType, tblSprDepot, tblSprModel " & _
                                "where tblNorm.fldKodModel=tblSprModel.fldKodModel and tblNorm.fldKodDepot=tblSprDepot.fldKodDepot and tblSprType.fldKodType=tblSprModel.fldKodType " & StrSQL1 & StrSQL5


        ' The list is shown in norm-name order because items are added in the order the rows come
        ' back.
        da1.SelectCommand.CommandText = da1.SelectCommand.CommandText & " order by tblNorm.fldNameNorm "

        ' Actual quantities, one row per norm per part. Outlay norms sum fldQMotion of movements
        ' whose arrival matches the norm's outlay model, or its outlay type when it has no model.
        ' Device norms count tblDevice rows of the norm's model, or its type when it has no model.
        ' People, place and depot must all equal the norm's own keys,
        ' 'xxx' included, so only holdings on exactly that holder are counted.
        da2.SelectCommand.CommandText = "select sum(tblMotionOutlay.fldQMotion) as s, tblNorm.fldKodNorm " & _
                                        "FROM tblNorm, tblMotionOutlay, tblArrivalOutlay " & _
                                        "WHERE tblNorm.fldKodTypeOutlay=tblArrivalOutlay.fldKodTypeOutlay " & _
                                        "AND tblNorm.fldKodModelOutlay='xxx' " & _
                                        "AND tblMotionOutlay.fldKodArrivalOutlay=tblArrivalOutlay.fldKodArrivalOutlay " & _
                                        "AND tblMotionOutlay.fldKodPeople=tblNorm.fldKodPeople " & _
                                        "AND tblMotionOutlay.fldKodPlace=tblNorm.fldKodPlace " & _
                                        "AND tblMotionOutlay.fldKodDepot=tblNorm.fldKodDepot " & _
                                        StrSQL1 & StrSQL2 & _
                                        " GROUP BY fldKodNorm "

        ' Outlay-model norms: movements are summed per norm when the arrival's model equals the
        ' norm's model. This branch is filtered by StrSQL4, in step with the matching branches of
        ' the norm query.
        da2.SelectCommand.CommandText = da2.SelectCommand.CommandText & " UNION ALL select sum(tblMotionOutlay.fldQMotion) as s, tblNorm.fldKodNorm " & _
                                        "FROM tblNorm, tblMotionOutlay, tblArrivalOutlay " & _
                                        "WHERE tblNorm.fldKodModelOutlay=tblArrivalOutlay.fldKodModelOutlay " & _
                                        "AND tblMotionOutlay.fldKodArrivalOutlay=tblArrivalOutlay.fldKodArrivalOutlay " & _
                                        "AND tblMotionOutlay.fldKodPeople=tblNorm.fldKodPeople " & _
                                        "AND tblMotionOutlay.fldKodPlace=tblNorm.fldKodPlace " & _
                                        "AND tblMotionOutlay.fldKodDepot=tblNorm.fldKodDepot " & _
                                        StrSQL1 & StrSQL4 & _
                                        " GROUP BY fldKodNorm "

        ' Device-type norms count devices. The fldKodModel='xxx' term leaves model-level norms to
        ' the next branch alone. Every branch names its quantity s, which the loop reads.
        da2.SelectCommand.CommandText = da2.SelectCommand.CommandText & " UNION ALL SELECT COUNT(tblDevice.fldKodDevice) as s, tblNorm.fldKodNorm " & _
                                        "FROM tblNorm, tblDevice " & _
                                        "WHERE tblNorm.fldKodType=tblDevice.fldKodType " & _
                                        "AND tblNorm.fldKodModel='xxx' " & _
                                        "AND tblNorm.fldKodPeople=tblDevice.fldKodPeople " & _
                                        "AND tblNorm.fldKodPlace=tblDevice.fldKodPlace " & _
                                        "AND tblNorm.fldKodDepot=tblDevice.fldKodDepot " & StrSQL1 & StrSQL3 & _
                                        " GROUP BY fldKodNorm "

        ' Device-model norms count devices of exactly the norm's model, under StrSQL5.
        da2.SelectCommand.CommandText = da2.SelectCommand.CommandText & " UNION ALL SELECT COUNT(tblDevice.fldKodDevice) as s, tblNorm.fldKodNorm " & _
                                        "FROM tblNorm, tblDevice " & _
                                        "WHERE tblNorm.fldKodModel=tblDevice.fldKodModel " & _
                                        "AND tblNorm.fldKodPeople=tblDevice.fldKodPeople " & _
                                        "AND tblNorm.fldKodPlace=tblDevice.fldKodPlace " & _
                                        "AND tblNorm.fldKodDepot=tblDevice.fldKodDepot " & StrSQL1 & StrSQL5 & _
                                        " GROUP BY fldKodNorm "
        ' The loop looks quantities up by key rather than by position, so this order only affects
        ' which duplicate is found first.
        da2.SelectCommand.CommandText = da2.SelectCommand.CommandText & " ORDER BY fldKodNorm "

        SetPgr(10)
        ' The norm rows go into tblNorm1 and the quantities into tblNorm2; both are read only
        ' inside the loop below.
        da1.Fill(ds, "tblNorm1")
        SetPgr(20)
        da2.Fill(ds, "tblNorm2")
        SetPgr(30)

        l = 0

        If ds.Tables("tblNorm1").Rows.Count > 0 Then
            Count = 0
            step1 = 0
            ' The loop spreads its progress over 65 points above 20. With 100 rows step1 is 0.65,
            ' so row 1 sets 21 and row 100 sets 85, and the bar is set to 100 after the loop.
            step1 = 65 / ds.Tables("tblNorm1").Rows.Count
            ' Nine slots, one per list column from 0 to 8; the same array is refilled for each
            ' row.
            ReDim arr_M1Item(8)
            For Each rs In ds.Tables("tblNorm1").Rows

                Count = Count + 1
                SetPgr(20 + CInt(Count * step1))


                arr_M1Item(0) = rs.Item("fldOK")
                ' loadText is used for the text columns that are shown directly.
                arr_M1Item(1) = loadText(rs, "fldNameNorm")

                ' Type column: the type name, followed by the model name in parentheses when a
                ' model key is set; for example, type A with model B gives "A ( B ) ". Outlay keys
                ' are tested first.
                If rs.Item("fldKodTypeOutlay") <> "xxx" Or rs.Item("fldKodModelOutlay") <> "xxx" Then
                    arr_M1Item(2) = loadText(rs, "fldNameTypeOutlay")
                    If rs.Item("fldKodModelOutlay") <> "xxx" Then
                        arr_M1Item(2) = arr_M1Item(2) & " ( " + loadText(rs, "fldNameModelOutlay") + " ) "
                    End If
                Else
                    ' For device rows, fldNameTypeOutlay holds the device type name through the
                    ' alias in the query, and the model is added only when fldKodModel is set.
                    arr_M1Item(2) = loadText(rs, "fldNameTypeOutlay")
                    If rs.Item("fldKodModel") <> "xxx" Then
                        arr_M1Item(2) = arr_M1Item(2) & " ( " + loadText(rs, "fldNameModelOutlay") + " ) "
                    End If
                End If


                ' Norm and critical value are kept as strings and converted with CDbl for the
                ' difference and the colour tests.
                arr_M1Item(3) = rs.Item("fldNorm")
                arr_M1Item(4) = rs.Item("fldCRValue")

                ' The DataTable.Select filter string compares the key as a quoted string; an empty
                ' sort string leaves the matches in table order.
                StrExp = "fldKodNorm = '" + rs.Item("fldKodNorm") + "'"
                StrExp2 = ""


                stf = ds.Tables("tblNorm2").Select(StrExp, StrExp2, DataViewRowState.CurrentRows)
                ' Only the first matching quantity row is used. A norm with no movements or
                ' devices has no row and shows 0.
                If stf.Length > 0 Then arr_M1Item(5) = stf(0).Item("s") Else arr_M1Item(5) = ""
                If arr_M1Item(5) = "" Then arr_M1Item(5) = "0"
                ' Difference is actual minus norm; for a norm of 10 and an actual of 7 the column
                ' shows -3.
                arr_M1Item(6) = CDbl(arr_M1Item(5)) - CDbl(arr_M1Item(3))


                ' Rows with no depot key show name, post, address and phone separated by commas.
                ' Rows with a depot key show only the name and the address.
                If rs.Item("fldKodDepot") = "xxx" Then
                    arr_M1Item(7) = rs.Item("fldFio") + ", " + rs.Item("fldDol") + ", " + rs.Item("fldAdr") + ", " + rs.Item("fldPhone")
                Else
                    arr_M1Item(7) = rs.Item("fldFio") + ", " + rs.Item("fldAdr")
                End If

                arr_M1Item(8) = loadText(rs, "fldNote")

                ' Each icon key is decoded from the fldIco bytes only the first time it appears,
                ' so rows that share a type reuse one image.
                If iml1.Images.Item(rs.Item("fldKodImage")) Is Nothing Then
                    iml1.Images.Add(rs.Item("fldKodImage"), Image.FromStream(New MemoryStream(CType(rs.Item("fldIco"), Byte()))))
                End If

                ' The item uses the icon by key, and its Tag carries the norm key for later use by
                ' other handlers.
                lvItem = New ListViewItem(arr_M1Item, rs.Item("fldKodImage").ToString)
                lvItem.Tag = rs.Item("fldKodNorm")

                ' Colours apply only when fldOK is True. Take norm 10 and critical value 3: an
                ' actual of 5 gets the norm colour, an actual of 2 gets the critical colour, and
                ' an actual of 10 or more keeps the default colour.
                If rs.Item("fldOK") = True Then
                    If CDbl(arr_M1Item(3)) > CDbl(arr_M1Item(5)) And CDbl(arr_M1Item(4)) <= CDbl(arr_M1Item(5)) Then
                        ' Outlay or device colour is chosen by the same key test as the type
                        ' column.
                        If rs.Item("fldKodTypeOutlay") <> "xxx" Or rs.Item("fldKodModelOutlay") <> "xxx" Then
                            lvItem.BackColor = POutlayNormColor
                        Else
                            lvItem.BackColor = PDeviceNormColor
                        End If
                    ElseIf CDbl(arr_M1Item(4)) > CDbl(arr_M1Item(5)) Then
                        If rs.Item("fldKodTypeOutlay") <> "xxx" Or rs.Item("fldKodModelOutlay") <> "xxx" Then
                            lvItem.BackColor = POutlayCrVColor
                        Else
                            lvItem.BackColor = PDeviceCrVColor
                        End If
                    End If
                End If
                lsv1.Items.Add(lvItem)

            Next
        Else
            ' No rows: a message is shown and the list stays empty, which leads to the reset
            ' branch below.
            MsgShow(Me, s14, 0, s1)
        End If

        SetPgr(100)

        ' Selecting and focusing the first item puts the list in a selected state after each
        ' refresh.
        If lsv1.Items.Count > 0 Then
            lsv1.Items.Item(0).Selected = True
            lsv1.Select()
        Else
            ' Empty result: the edit fields are cleared, their key Tags are set to 'xxx', fldOK is
            ' checked and both numbers are set to 0.
            txtNameNorm.Text = EmptyString
            txtNote.Text = EmptyString
            txtModelOutlay.Text = EmptyString
            txtModelOutlay.Tag = "xxx"
            checkOK.Checked = True
            txtNorm.Text = 0
            txtCRValue.Text = 0
            txtPlace.Text = EmptyString
            txtPlace.Tag = "xxx"
            txtPeople.Text = EmptyString
            txtPeople.Tag = "xxx"
            txtDepot.Text = EmptyString
            txtDepot.Tag = "xxx"
            txtModelDevice.Text = EmptyString
            txtModelDevice.Tag = "xxx"

            ' The filter fields are reset too, so a later refresh with those boxes still checked
            ' filters on 'xxx'.
            tPlace.Text = EmptyString
            tPlace.Tag = "xxx"
            tPeople.Text = EmptyString
            tPeople.Tag = "xxx"
            tDepot.Text = EmptyString
            tDepot.Tag = "xxx"
            tModelOutlay.Text = EmptyString
            tModelOutlay.Tag = "xxx"
            tModelDevice.Text = EmptyString
            tModelDevice.Tag = "xxx"


            ' Focus moves to Button7 because the list has nothing to select.
            Button7.Select()
        End If

        ClearPgr()
        lsv1.Show()
        ' The DataSet is emptied again once the list is built, so the rows are not kept between
        ' refreshes.
        ds.Clear()
        Me.Cursor = Cursors.Default


    End Sub



End Class
