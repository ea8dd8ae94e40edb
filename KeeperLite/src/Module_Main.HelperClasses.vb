' Builds display nodes and list helpers for records read from an OleDb database. MTr and MDev are
' tree nodes: callers set their code fields, then call SetString with a DataRow or an open
' OleDbDataReader. SetString copies the matching columns and calls SetTxt, which joins them into
' the node's Text. MListViewItemComparer orders ListView rows by one column, and Tbl fills a
' DataSet table for Lsv. Option Strict Off lets row values such as dr("fldRas") be assigned to
' typed fields through implicit conversion.
Option Strict Off
Partial Module Module_Main


    Public Class MTr

        Inherits TreeNode

        ''' <summary>
        ''' "xxx" marks a code as unset, and every branch in SetString and SetTxt tests against it.
        ''' A node can hold several codes at once, and its text then joins the parts for each code
        ''' in a fixed order.
        ''' </summary>
        Public KodFirm As String = "xxx"
        Public KodShop As String = "xxx"
        Public KodSite As String = "xxx"
        Public KodDepot As String = "xxx"
        Public KodPeople As String = "xxx"
        Public KodPlace As String = "xxx"
        Public KodPeopleM As String = "xxx"
        Public KodPeopleV As String = "xxx"


        ''' <summary>
        ''' Display values filled by SetString and read only by SetTxt.
        ''' </summary>
        Public SNameP As String = EmptyString
        Public SNetNameP As String = EmptyString
        Public SAdrP As String = EmptyString
        Public SHar As String = EmptyString
        Public SFio As String = EmptyString
        Public SAdrS As String = EmptyString
        Public SNetNameS As String = EmptyString
        Public SDol As String = EmptyString
        Public SAdr As String = EmptyString
        Public SPhone As String = EmptyString
        Public SName As String = EmptyString
        ''' <summary>
        ''' Owner codes of a place or person; only the OleDbDataReader overload of SetString loads
        ''' them.
        ''' </summary>
        Public SKodFirm As String = "xxx"
        Public SKodShop As String = "xxx"
        Public SKodSite As String = "xxx"
        Public SNameD As String = EmptyString
        Public SAdrD As String = EmptyString

        Public SetDel As Boolean = False
        ''' <summary>
        ''' Separator placed before each value after the first within one kind of record. Nothing
        ''' separates two kinds, so their parts run together.
        ''' </summary>
        Public SAddTx As String = ", "

        ''' <summary>
        ''' The codes must be set before this call, because they decide which columns are read.
        ''' fldName and fldAdr land in different fields depending on which code is set.
        ''' </summary>
        Sub SetString(ByRef dr As DataRow)
            If KodFirm <> "xxx" Or KodShop <> "xxx" Or KodSite <> "xxx" Then
                SAdr = loadText(dr, "fldAdr")
                SPhone = loadText(dr, "fldPhone")
                ' A set site code takes the name from fldNameSite. For example, a node with both
                ' firm and site set shows the site's name.
                If KodSite = "xxx" Then
                    SName = loadText(dr, "fldName")
                Else
                    SName = loadText(dr, "fldNameSite")
                End If
            End If

            If KodPeople <> "xxx" Then
                SFio = loadText(dr, "fldFio")
                SAdrS = loadText(dr, "fldAdr")
                SNetNameS = loadText(dr, "fldNetName")
                SDol = loadText(dr, "fldDol")
            End If

            If KodPlace <> "xxx" Then
                SNameP = loadText(dr, "fldName")
                SNetNameP = loadText(dr, "fldNetName")
                SAdrP = loadText(dr, "fldAdr")
                SHar = loadText(dr, "fldHar")
            End If

            If KodPlace <> "xxx" Or KodPeople <> "xxx" Then
            End If

            If KodDepot <> "xxx" Then
                SNameD = loadText(dr, "fldName")
                SAdrD = loadText(dr, "fldAdr")
            End If
            SetTxt()

        End Sub


        ''' <summary>
        ''' Same column mapping as the DataRow overload, and it also loads the owner codes. The
        ''' reader must already be positioned on a row.
        ''' </summary>
        Sub SetString(ByRef dr As OleDb.OleDbDataReader)
            If KodFirm <> "xxx" Or KodShop <> "xxx" Or KodSite <> "xxx" Then
                SAdr = loadText(dr, "fldAdr")
                SPhone = loadText(dr, "fldPhone")

                If KodSite = "xxx" Then
                    SName = loadText(dr, "fldName")
                Else
                    SName = loadText(dr, "fldNameSite")
                End If

            End If

            If KodPeople <> "xxx" Then
                SFio = loadText(dr, "fldFio")
                SAdrS = loadText(dr, "fldAdr")
                SNetNameS = loadText(dr, "fldNetName")
                SDol = loadText(dr, "fldDol")
            End If

            If KodPlace <> "xxx" Then
                SNameP = loadText(dr, "fldName")
                SNetNameP = loadText(dr, "fldNetName")
                SAdrP = loadText(dr, "fldAdr")
                SHar = loadText(dr, "fldHar")
            End If

            ' Places and people also carry the firm, shop and site they belong to.
            If KodPlace <> "xxx" Or KodPeople <> "xxx" Then
                SKodFirm = loadText(dr, "fldKodFirm")
                SKodShop = loadText(dr, "fldKodShop")
                SKodSite = loadText(dr, "fldKodSite")
            End If

            If KodDepot <> "xxx" Then
                SNameD = loadText(dr, "fldName")
                SAdrD = loadText(dr, "fldAdr")
            End If
            SetTxt()

        End Sub

        ''' <summary>
        ''' Appends one group per set code, in the order firm, shop, site, people, place, depot. For
        ''' example, with only KodSite set, SName "S", SAdr "A" and SPhone "P" give "S, A, P". Empty
        ''' values still keep their separators, so "S, , P" is possible.
        ''' </summary>
        Sub SetTxt()
            Dim Str1 As String = ""
            If KodFirm <> "xxx" Then Str1 &= SName
            If KodShop <> "xxx" Then
                Str1 &= SName
                Str1 &= SAddTx & SAdr
            End If
            If KodSite <> "xxx" Then
                Str1 &= SName
                Str1 &= SAddTx & SAdr
                Str1 &= SAddTx & SPhone
            End If
            If KodPeople <> "xxx" Then
                Str1 &= SFio
                Str1 &= SAddTx & SDol
                Str1 &= SAddTx & SAdrS
                Str1 &= SAddTx & SNetNameS
            End If
            If KodPlace <> "xxx" Then
                Str1 &= SNameP
                Str1 &= SAddTx & SHar
                Str1 &= SAddTx & SAdrP
                Str1 &= SAddTx & SNetNameP
            End If


            If KodDepot <> "xxx" Then
                Str1 &= SNameD
                Str1 &= SAddTx & SAdrD
            End If


            ' Assigned even when no code is set, which leaves Text empty.
            Text = Str1

        End Sub


    End Class

    ''' <summary>
    ''' Tree node for one device, captioned from its type, model, serial and inventory numbers, and
    ''' optionally coloured from its row.
    ''' </summary>
    Public Class MDev
        Inherits TreeNode
        Public KodDevice As String = "xxx"
        Public SType As String = EmptyString
        Public SModel As String = EmptyString
        Public SSerNom As String = EmptyString
        Public SInvNom As String = EmptyString

        Public SAddDx As String = ", "
        Public SAddD1 As String = " ( "
        Public SAddD2 As String = " ) "
        Public SAddDInv As String = " инв.№ "
        Public SAddDSer As String = " сер.№ "
        ''' <summary>
        ''' SHistoryMove, SKompl and SRas are Boolean flags copied from the row; they do not affect
        ''' the caption.
        ''' </summary>
        Public SHistoryMove As Boolean = False

        Public SKompl As Boolean = False
        Public SRas As Boolean = False

        Public SKodType As String = "xxx"
        Public SKodModel As String = "xxx"
        Public SKodDevice1 As String = "xxx"
        Public SetDele As Boolean = False
        Public SetRemove As Boolean = False

        Public User As String = ""
        Public ttt As MDev = Nothing

        ''' <summary>
        ''' Colour components from fldR, fldG and fldB, stored alongside the SColor flag.
        ''' </summary>
        Public SR As Byte
        Public SG As Byte
        Public SB As Byte
        Public SColor As Boolean = False

        ''' <summary>
        ''' When Lang is "2", Latin-script labels replace the default serial and inventory labels.
        ''' This must run before SetTxt builds the caption.
        ''' </summary>
        Sub New()
            If Lang = "2" Then
                SAddDInv = " inv.N "
                SAddDSer = " ser.N "
            End If
        End Sub

        Sub SetString(ByRef dr As DataRow)
            ' Tag gets the key even when it is "xxx", but the other fields are loaded only for a
            ' real key.
            KodDevice = dr("fldKodDevice")
            Tag = KodDevice
            If KodDevice <> "xxx" Then
                SType = loadText(dr, "fldNameType")
                SModel = loadText(dr, "fldNameModel")
                SSerNom = loadText(dr, "fldSerNom")
                SInvNom = loadText(dr, "fldInvNom")
                SHistoryMove = dr("fldHistoryMove")
                ' Kit flag, type code and model code are read only when TypeOfVersion is "0".
                ' Otherwise they keep their defaults of False and "xxx".
                If TypeOfVersion = "0" Then
                    SKompl = dr("fldKompl")
                End If
                SRas = dr("fldRas")
                If TypeOfVersion = "0" Then
                    SKodType = loadText(dr, "fldKodType")
                    SKodModel = loadText(dr, "fldKodModel")
                End If
                SKodDevice1 = loadText(dr, "fldKodDevice1")
                SetTxt()

                SR = dr("fldR")
                SG = dr("fldG")
                SB = dr("fldB")
                SColor = dr("fldColor")
                ' When fldColor is false, the default BackColor of a fresh TreeNode replaces any
                ' colour set by an earlier call.
                If dr("fldColor") = True Then BackColor = System.Drawing.Color.FromArgb(dr("fldR"), dr("fldG"), dr("fldB")) _
                    Else BackColor = New TreeNode("xxx").BackColor

            End If
        End Sub

        ''' <summary>
        ''' Example: SType "Printer", SModel "M1", SSerNom "12" and SInvNom "7" give "Printer ( M1 )
        ''' сер.№ 12 инв.№ 7", with two spaces after ")" because SAddD2 and SAddDSer both hold a
        ''' space. Text is left unchanged for key "xxx".
        ''' </summary>
        Sub SetTxt()
            Dim Str1 As String = ""
            If KodDevice <> "xxx" Then
                Str1 &= SType
                Str1 &= SAddD1 & SModel & SAddD2
                Str1 &= SAddDSer & SSerNom
                Str1 &= SAddDInv & SInvNom
                Text = Str1
            End If

        End Sub

    End Class

    ''' <summary>
    ''' IComparer for ListView.ListViewItemSorter that sorts on the subitem chosen by col.
    ''' </summary>
    Public Class MListViewItemComparer
        Implements System.Collections.IComparer
        ''' <summary>
        ''' Index of both the subitem and the header column; it must exist on every item compared.
        ''' </summary>
        Public col As Integer
        Public Sub New()
            col = 0
        End Sub
        Public Sub New(ByVal column As Integer)
            col = column
        End Sub
        ''' <summary>
        ''' Tries dates first, then numbers, and falls back to text. Both values must parse for the
        ''' date or number branch to be taken, so "10" against "9" compares numerically and "10"
        ''' against "x" compares as text. A header starting with "+" reverses the order by swapping
        ''' the arguments. The header text must not be empty, or Substring throws.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) _
        As Integer Implements System.Collections.IComparer.Compare
            If IsDate(CType(x, ListViewItem).SubItems(col).Text) _
                    And IsDate(CType(y, ListViewItem).SubItems(col).Text) Then
                If CType(x, ListViewItem).ListView.Columns(col).Text.Substring(0, 1) = "+" Then
                    Return Date.Compare(CDate(CType(y, ListViewItem).SubItems(col).Text), _
                                    CDate(CType(x, ListViewItem).SubItems(col).Text))
                End If
                Return Date.Compare(CDate(CType(x, ListViewItem).SubItems(col).Text), _
                                    CDate(CType(y, ListViewItem).SubItems(col).Text))
            ElseIf IsNumeric(CType(x, ListViewItem).SubItems(col).Text) _
                    And IsNumeric(CType(y, ListViewItem).SubItems(col).Text) Then
                If CType(x, ListViewItem).ListView.Columns(col).Text.Substring(0, 1) = "+" Then
                    Return CDbl(CType(y, ListViewItem).SubItems(col).Text).CompareTo(CDbl(CType(x, ListViewItem).SubItems(col).Text))
                End If
                Return CDbl(CType(x, ListViewItem).SubItems(col).Text).CompareTo(CDbl(CType(y, ListViewItem).SubItems(col).Text))
            End If
            ' Text comparison uses String.Compare's culture-sensitive default.
            If CType(x, ListViewItem).ListView.Columns(col).Text.Substring(0, 1) = "+" Then
                Return [String].Compare(CType(y, ListViewItem).SubItems(col).Text, _
                                        CType(x, ListViewItem).SubItems(col).Text)
            End If
            Return [String].Compare(CType(x, ListViewItem).SubItems(col).Text, _
                                    CType(y, ListViewItem).SubItems(col).Text)
        End Function
    End Class

    ''' <summary>
    ''' Binds a table named at construction to a ListView through a Tbl.
    ''' </summary>
    Public Class Lsv

        Dim ds As DataSet
        Public nt As String = "tblX"
        Public k As String = "fldK"
        Public n As String = ""
        Dim t As Tbl

        ''' <summary>
        ''' Switches the ListView to Details and adds two 300-pixel columns captioned "1" and "2".
        ''' Each new instance adds two more columns to the same ListView.
        ''' </summary>
        Sub New(ByVal ntx As String, ByVal kx As String, ByVal nx As String, ByRef lsvx As ListView)
            ds = New DataSet
            nt = ntx
            k = kx
            n = nx
            t = New Tbl(ntx, kx, nx)
            lsvx.View = View.Details
            lsvx.Columns.Add("1", 300, HorizontalAlignment.Left)
            lsvx.Columns.Add("2", 300, HorizontalAlignment.Left)

        End Sub

        ''' <summary>
        ''' Loads the rows into ds under the table name nt, so that ds.Tables(nt) exists for the
        ''' loop.
        ''' </summary>
        Public Sub Fill()
            t.fill(ds)
            For Each dr As DataRow In ds.Tables(nt).Rows
            Next
        End Sub

    End Class
    ''' <summary>
    ''' Wraps an OleDbDataAdapter that reads a whole table, sorted, into a DataSet.
    ''' </summary>
    Public Class Tbl

        Public nt As String = "tblX"
        Public k As String = "fldK"
        Public n As String = ""
        Dim sda As OleDb.OleDbDataAdapter
        Dim c As OleDb.OleDbConnection

        ''' <summary>
        ''' The SELECT is built by joining the table and sort-column names as text. n must name a
        ''' column, or the ORDER BY clause is invalid.
        ''' </summary>
        Sub New(ByVal ntx As String, ByVal kx As String, ByVal nx As String)
            nt = ntx
            k = kx
            n = nx
            c = New OleDb.OleDbConnection(S_Con)
            sda = New OleDb.OleDbDataAdapter("select * from " & nt & " order by " & n, c)
        End Sub

        ''' <summary>
        ''' OleDbDataAdapter.Fill opens and closes the closed connection itself, so no explicit Open
        ''' is needed.
        ''' </summary>
        Public Sub fill(ByRef ds As DataSet)
            sda.Fill(ds, nt)
        End Sub

    End Class

End Module
