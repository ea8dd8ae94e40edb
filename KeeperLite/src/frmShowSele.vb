Imports System.Windows.Forms
Imports System.Drawing

Public Class frmShowSele
  Inherits KeeperLite.Parent
  Dim ds As New DataSet
  Dim iml1 As ImageList
  Dim itm As ListViewItem
    Public Sub New()
        InitializeComponent()
        init_comp()  '---Выполняется после вызова "InitializeComponent" 
    End Sub
  Private Sub init_comp()
    ' Lang "2" switches to English; otherwise the Russian designer texts stay.
    If Lang = "2" Then
      Me.Text = "Results of query ( for sorting choose heading of a column )"
      Me.MenuItem1.Text = "Export in Excel"
    End If

    '---Обновление данных из выборки (всегда, а то до обновл. не мн. памяти из-за DataSet )
    ds = PdsQ
    lsv1.Hide() 'Скрыть, чтобы не "дергался", не обновлялся при добавлении iteroв
    lsv1.View = View.Details
    'Добавление ImageList в lsv1 ( как source Изобр. для Images в Tab.items )
    iml1 = New ImageList
    iml1.Images.Add(pct1.Image)
    Me.lsv1.SmallImageList = iml1

    Dim row As DataRow
    Dim colum As DataColumn
    Dim Idx As Integer = 0
    '---Установить заголовки столбцов ListView lsv1
    For Each colum In ds.Tables(0).Columns
      ' Text columns align left and all others are centered; every column starts 180 pixels wide.
      If colum.DataType.Name = "String" Then
        Me.lsv1.Columns.Add(colum.ColumnName, 180, HorizontalAlignment.Left)
      Else
        Me.lsv1.Columns.Add(colum.ColumnName, 180, HorizontalAlignment.Center)
      End If
    Next

    '---Добавить данные из выборки
    Idx = 0

    Dim val(500) As String
    Dim i As Integer
    Dim ipgr As Integer = 0
    Dim stlbl As Double = 0
    If ds.Tables(0).Rows.Count > 0 Then
      InitPgr(100)
      ' Each row advances the bar by 95/rows; for example, 200 rows gives 0.475 per row and
      ' reaches 95 after the last row. Load adds the final 5.
      stlbl = 95 / ds.Tables(0).Rows.Count
    End If
    i = 0
    For Each row In ds.Tables(0).Rows
      For Idx = 0 To (row.ItemArray.Length - 1)
        val(Idx) = row.Item(Idx) & ""
      Next
      ' Image index 0 is the single icon that was added to iml1 from pct1.
      itm = New ListViewItem(val, 0)
      Me.lsv1.Items.Add(itm)
      ipgr = ipgr + 1
      SetPgr(0 + CInt(ipgr * stlbl))
    Next
    If ds.Tables(0).Rows.Count > 0 Then
    End If

    Me.lsv1.Show()
  End Sub
  Private Sub MenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItem1.Click
    'Передаем параметры для "Экспорт в Excel" выборки ( для этой формы )
    Dim frmPar As New frmLine, Smassiv As String(,) = Nothing
    GlPar = New At_ExcelPar("ShowSelect.xlt", "List", ds, "", 0, 0, False, 0, 0, Smassiv, 0, False, Me, "", "", "", "", 4, "", "", "", "", "", "", "", "")
    frmPar.Text = frmPar.Text
    ' The owner is PPMain when it exists, otherwise this form.
    If PPMain IsNot Nothing Then frmPar.Show(PPMain) Else frmPar.Show(Me)
  End Sub

   Private Sub lsv1_ColumnClick(sender As Object, e As System.Windows.Forms.ColumnClickEventArgs) Handles lsv1.ColumnClick
        ' Set the ListViewItemSorter property to a new ListViewItemComparer
    ' object. Setting this property immediately sorts the 
    ' ListView using the ListViewItemComparer object.
        lsv1.ListViewItemSorter = New MListViewItemComparer(e.Column)

    'Подкраски для текущей колонки в layout 'e'
        Mset_header(e.Column, CType(sender, ListView))
    End Sub
     Private Sub frmShowSele_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' ds is the same DataSet object as PdsQ, so this also disposes the shared query result.
        Me.ds.Dispose() : Me.iml1.Dispose() : Me.lsv1.Dispose()
    End Sub

    Private Sub frmShowSele_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This runs only when init_comp called InitPgr, that is, when the table has rows.
        If ds.Tables(0).Rows.Count > 0 Then SetPgr(100) : ClearPgr()

    End Sub
End Class
