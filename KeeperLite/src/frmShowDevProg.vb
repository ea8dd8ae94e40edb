' Loads the tblImportDevProg rows for the current import code and shows each row as a node in the
' tree, with an icon decoded from that row's stored bytes. The header text and the wording depend
' on the first row's flags and on the Lang setting. A progress bar moves through the steps of the
' load. Pressing a mouse button over a node selects that node.
Imports System.Data.OleDb
Imports System.Management
Imports System.IO

Public Class frmShowDevProg
    Dim c As OleDbConnection = New OleDbConnection
    Dim da As OleDbDataAdapter = New OleDbDataAdapter
    Dim cm As OleDbCommandBuilder
    Dim ds As DataSet = New DataSet
    Dim dr As DataRow
    Dim dr1 As DataRow
    Dim cSQL As SqlClient.SqlConnection
    Dim daSQL As SqlClient.SqlDataAdapter
    Dim cmSQL As SqlClient.SqlCommandBuilder
    Dim iml1 As ImageList = New ImageList
    Dim mySelectedNode As TreeNode = Nothing
    ''' <summary>
    ''' These are the default Russian text fragments. init_comp replaces them with English ones when
    ''' Lang is "2".
    ''' </summary>
    Dim s1 As String = "Устройства "
    Dim s3 As String = "Программы "
    Dim s4 As String = "не найденные в импорте "
    Dim s5 As String = "отсутствующие в импорте "
    Dim s6 As String = " сер.№ "
    Sub New()

        ' Этот вызов является обязательным для конструктора.
        InitializeComponent()

        ' Добавьте все инициализированные действия после вызова InitializeComponent().
        init_comp()
    End Sub
    Private Sub init_comp()

        If Lang = "2" Then
            Me.s1 = "Devices "
            s3 = "Programs "
            s4 = "not found in import "
            s5 = "not presented in import "
            s6 = " ser.N "
            Me.Text = "The list of objects"
        End If

        '--------------------------------------------------------------------------------------------
        InitPgr(100)
        SetPgr(3)


        If TypeOfVersion = "0" Then

            c = New OleDbConnection(S_Con)
            da = New OleDbDataAdapter("select * from tblImportDevProg where fldKodImportMag=? ", c)
            da.SelectCommand.Parameters.AddWithValue("fldKodImportMag", If(StrKodImportMag, String.Empty))
            cm = New OleDbCommandBuilder(da)

            SetPgr(5)

            da.Fill(ds, "tblImportDevProg")

        End If

        SetPgr(10)

        Me.trv1.ImageList = Me.iml1

        ' This local s1 hides the field s1, so the field has to be read as Me.s1.
        Dim s1 As String = ""


        If ds.Tables("tblImportDevProg").Rows.Count > 0 Then

            ' Only the first row's fldDev and fldImp flags choose the header text.
            dr = ds.Tables("tblImportDevProg").Rows(0)
            If dr("fldDev") = True Then

                s1 = s1 + Me.s1
            Else
                s1 = s1 + Me.s3
            End If

            If dr("fldImp") = True Then

                s1 = s1 + Me.s4
            Else
                s1 = s1 + Me.s5
            End If

            Me.Label1.Text = s1


            Dim i As Integer = 0

            Dim Proc As Double = 0

            ' The remaining 85 percent is shared out among the rows. For example, 17 rows give 5
            ' each, so the bar reads 15, 20, and so on up to 95.
            Proc = 85 / ds.Tables("tblImportDevProg").Rows.Count

            For Each dr In ds.Tables("tblImportDevProg").Rows

                i = i + 1

                Call SetPgr(10 + CInt(i * Proc))

                ' Each icon is added just before its node, so index Count - 1 always points to
                ' that row's own image.
                Dim ms As New IO.MemoryStream(CType(dr("fldIcoTypeI"), Byte()))
                Me.iml1.Images.Add(System.Drawing.Image.FromStream(ms))

                Dim tn As TreeNode

                If dr("fldDev") = True Then

                    tn = New TreeNode(dr("fldNameTypeI").ToString.Trim + " ( " + dr("fldNameModelI").ToString().Trim() + " ) " + s6 + dr("fldSerNomI"), Me.iml1.Images.Count - 1, Me.iml1.Images.Count - 1)

                Else

                    tn = New TreeNode(dr("fldNameProgI"), Me.iml1.Images.Count - 1, Me.iml1.Images.Count - 1)

                End If

                Me.trv1.Nodes.Add(tn)


            Next


        End If


        Call SetPgr(100)

        Call ClearPgr()


    End Sub

    Private Sub trv1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trv1.MouseDown

        ' Any mouse button selects the node under the pointer. Clicking an empty area returns
        ' Nothing and leaves the selection as it was.
        mySelectedNode = Me.trv1.GetNodeAt(e.X, e.Y)
        If Not (mySelectedNode Is Nothing) Then
            Me.trv1.SelectedNode = mySelectedNode
            Me.trv1.Select()

        End If

    End Sub

End Class
