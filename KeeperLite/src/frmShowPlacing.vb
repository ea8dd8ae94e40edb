''' <summary>
''' Edits a device's placing attributes: placing date, employee, placing reason, device status,
''' liquidation date and reason, and a note. These are held in shared StrShow* values, and EShow*
''' flags record the checkbox next to each field. On construction, init_comp loads three lookup
''' tables into combo boxes and fills arrPlacing, arrState and arrLiquidate so that each array slot
''' holds the code of the combo item at the same index. It then preselects the items that match the
''' current shared codes through set_index. ok copies the form back into the shared values, turning
''' each combo's selected index into a code through the same arrays. ok runs from Button1 and from
''' the Closing handler, so closing the form by any route writes the values back.
''' </summary>
Public Class frmShowPlacing
    Inherits Parent

    ''' <summary>
    ''' Code arrays that run parallel to the combo boxes: slot i holds the lookup code of combo item
    ''' i, and the first Nothing slot marks the end of the list for set_index.
    ''' </summary>
    Dim arrState(200000) As String
    Dim arrLiquidate(200000) As String
    Dim arrPlacing(200000) As String

    Dim c As OleDb.OleDbConnection
    Dim da, da1, da2 As OleDb.OleDbDataAdapter
    Dim cm, cm1, cm2 As OleDb.OleDbCommandBuilder
    Dim ds As New DataSet
    Dim dr As DataRow

    Sub New()
        MyBase.New()

        InitializeComponent()

        init_comp()

    End Sub

    Private Sub init_comp()

        ' When Lang is "2", the designer captions and tooltips are replaced with English text; any
        ' other value keeps them.
        If Lang = "2" Then

            Me.Text = "Mark about moving"
            Me.Label1.Text = "Date of placing"
            Me.Label5.Text = "Device status"
            Me.Label7.Text = "Note"
            Me.Label2.Text = "The employee made placing"
            Me.Label3.Text = "Reason of placing"
            Me.Label4.Text = "Reason of liquidation"
            Me.Label6.Text = "Date of liquidation"

            Me.ToolTip1.ToolTipTitle = "Purpose of the button"

            Me.ToolTip1.SetToolTip(Me.Button3, "Search in the list")
            Me.ToolTip1.SetToolTip(Me.Button2, "Search in the list")
            Me.ToolTip1.SetToolTip(Me.Button11, "Search in the list")
            Me.ToolTip1.SetToolTip(Me.Button1, "To execute moving")
        End If

        AddHandler txtFioPlacing.Leave, New EventHandler(AddressOf RefrTxt)
        AddHandler txtNote.Leave, New EventHandler(AddressOf RefrTxt)

        If TypeOfVersion = "0" Then

            c = New OleDb.OleDbConnection(S_Con)

            ''Лист причин
            da = New OleDb.OleDbDataAdapter("select * from tblSprPlacing ", c)
            cm = New OleDb.OleDbCommandBuilder(da)
            ' No table name is given here, so the placing reasons become ds.Tables(0), which the
            ' loop below reads by position; the other two tables are read by name.
            da.Fill(ds)

            ''Лист состояний
            da1 = New OleDb.OleDbDataAdapter("select * from tblSprState ", c)
            cm1 = New OleDb.OleDbCommandBuilder(da1)
            da1.Fill(ds, "tblSprState")

            ''Лист ликвидации
            da2 = New OleDb.OleDbDataAdapter("select * from tblSprLiquidate", c)
            cm2 = New OleDb.OleDbCommandBuilder(da2)
            da2.Fill(ds, "tblSprLiquidate")

        Else

            'Лист причин
            arrPlacing = GetListSprArray("tblSprPlacing", "fldKodPlacing")
            arrState = GetListSprArray("tblSprState", "fldKodState")
            arrLiquidate = GetListSprArray("tblSprLiquidate", "fldKodLiquidate")

        End If

        Dim i As Integer = 0

        ' Each combo is filled in row order while its array takes the matching code at the same
        ' index. An empty table leaves the combo disabled with no selection, and ok then keeps the
        ' previous shared code.
        If ds.Tables(0).Rows.Count > 0 Then
            For Each dr In ds.Tables(0).Rows
                Me.cmbPlacing.Items.Add(dr.Item("fldName"))
                arrPlacing(i) = dr.Item("fldKodPlacing")
                i = i + 1
            Next
            Me.cmbPlacing.SelectedIndex = 0
        Else
            Me.cmbPlacing.Enabled = False
        End If

        i = 0

        If ds.Tables("tblSprState").Rows.Count > 0 Then
            For Each dr In ds.Tables("tblSprState").Rows
                Me.cmbState.Items.Add(dr.Item("fldName"))
                arrState(i) = dr.Item("fldKodState")
                i = i + 1
            Next
            Me.cmbState.SelectedIndex = 0
        Else
            Me.cmbState.Enabled = False
        End If

        i = 0

        If ds.Tables("tblSprLiquidate").Rows.Count > 0 Then
            For Each dr In ds.Tables("tblSprLiquidate").Rows
                Me.cmbLiquidate.Items.Add(dr.Item("fldName"))
                arrLiquidate(i) = dr.Item("fldKodLiquidate")
                i = i + 1
            Next
            Me.cmbLiquidate.SelectedIndex = 0
        Else
            Me.cmbLiquidate.Enabled = False
        End If

        ' Preselection has to follow the fills above, because set_index searches the arrays they
        ' built.
        Me.txtFioPlacing.Text = StrShowFioPlacing

        Me.set_index(arrPlacing, StrShowKodPlacing, Me.cmbPlacing)
        Me.set_index(arrState, StrShowKodState, Me.cmbState)

        Set_RecDate(StrShowLiquidate, Me.txtLiquidate)

        Me.set_index(arrLiquidate, StrShowKodLiquidate, Me.cmbLiquidate)

        Me.txtNote.Text = StrShowNote

    End Sub

    ''' <summary>
    ''' Selects the combo item whose code equals kod; if no code matches, item 0 is selected when the combo has items.
    ''' </summary>
    Private Sub set_index(ByVal m_s() As String, ByVal kod As String, ByRef cmb As ComboBox)
        Dim i As Integer = 0

        ' The scan stops at the first Nothing slot, and comparison starts at slot 1. For arr
        ' {"A","B","C"} and kod "B", the loop selects index 1. For kod "A", nothing matches, so
        ' the fallback below selects index 0.
        While Not (m_s(i) Is Nothing) And (i <= m_s.Length - 1)
            i = i + 1
            If m_s(i) IsNot Nothing AndAlso m_s(i) = kod Then
                cmb.SelectedIndex = i
                Exit Sub
            End If
        End While
        If cmb.Items.Count > 0 Then cmb.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Closing also fires for the Close call in Button1_Click, so that path runs ok twice with the
    ''' same values.
    ''' </summary>
    Private Sub frmShowPlacing_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Me.ok()
    End Sub

    Private Sub ok()

        ' Passing the value through ToShortDateString drops the time part of the picker value.
        StrShowDatePlacing = CDate(Me.txtDatePlacing.Value.ToShortDateString)
        StrShowFioPlacing = Me.txtFioPlacing.Text
        ' An index of -1 means nothing is selected, so the shared code keeps its previous value.
        If Me.cmbPlacing.SelectedIndex >= 0 Then StrShowKodPlacing = arrPlacing(Me.cmbPlacing.SelectedIndex)
        If Me.cmbState.SelectedIndex >= 0 Then StrShowKodState = arrState(Me.cmbState.SelectedIndex)
        StrShowLiquidate = Add_RecDate(Me.txtLiquidate)
        If Me.cmbLiquidate.SelectedIndex >= 0 Then StrShowKodLiquidate = arrLiquidate(Me.cmbLiquidate.SelectedIndex)
        StrShowNote = Me.txtNote.Text


        ' The EShow flags take each checkbox's state separately from the values copied above.
        EShowDatePlacing = Me.cDatePlacing.Checked
        EShowFioPlacing = Me.cFioPlacing.Checked
        EShowKodPlacing = Me.cKodPlacing.Checked
        EShowKodState = Me.cKodState.Checked
        EShowLiquidate = Me.cLiquidate.Checked
        EShowKodLiquidate = Me.cKodLiquidate.Checked
        EShowNote = Me.cNote.Checked

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.ok()
        Me.Close()
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click

        ' ShowSprX gets the same table, code column, combo and array that init_comp used for the
        ' placing reasons.
        ShowSprX("tblSprPlacing", "fldKodPlacing", "fldName", Me, Me.cmbPlacing, arrPlacing)

    End Sub


    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        ShowSprX("tblSprState", "fldKodState", "fldName", Me, Me.cmbState, arrState)

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        ShowSprX("tblSprLiquidate", "fldKodLiquidate", "fldName", Me, Me.cmbLiquidate, arrLiquidate)

    End Sub


End Class
