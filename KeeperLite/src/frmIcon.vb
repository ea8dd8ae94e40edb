Imports System.IO
''' <summary>
''' Выбор изображения значка: рисунки из папки User_Pictures или из файла; выбранный рисунок
''' возвращается в selected_image, enable_select = True (frmCfk, frmSetEvent, frmSprModelNew,
''' frmSprModelOutlayNew).
''' </summary>
Public Class frmIcon
    ''' <summary>
    ''' The list items store image indexes that point into this list, so add_image only ever appends
    ''' to it and never reorders it.
    ''' </summary>
    Dim iml1 As New ImageList

#Region "Init .."
    Public Sub New()
        ' Этот вызов является обязательным для конструктора форм Windows Forms.
        InitializeComponent()
        ' Добавьте все инициализирующие действия после вызова InitializeComponent().
        init_comp()
    End Sub
    Private Sub init_comp()
        If Lang = "2" Then
            Me.Text = "Choice of the icon"
            btnFile.Text = "File..."
            btnOk.Text = "Select"
        End If
        ' Starts as False so that a caller reading enable_select after the dialog closes sees True
        ' only when sele ran with an item selected.
        enable_select = False
        ' Every picture is shown at 32x32 with 32-bit colour, whatever its original size.
        iml1.ImageSize = New Size(32, 32)
        iml1.ColorDepth = ColorDepth.Depth32Bit
        lsv.LargeImageList = iml1
        lsv.View = View.LargeIcon
        ' An empty or missing folder just leaves the list empty; the File button can still add
        ' pictures.
        If User_Pictures <> "" AndAlso Directory.Exists(User_Pictures) Then
            For Each f As String In Directory.GetFiles(User_Pictures)
                Select Case Path.GetExtension(f).ToLower
                    Case ".ico", ".bmp", ".png", ".gif", ".jpg"
                        add_image(f)
                End Select
            Next
        End If
    End Sub
#End Region

    Friend Sub add_image(ByVal f As String)
        Try
            Dim img As Image
            Using fs As New FileStream(f, FileMode.Open, FileAccess.Read)
                ' Copying into a new Bitmap makes an image that does not need the stream, so the
                ' file can be closed when the Using block ends.
                img = New Bitmap(Image.FromStream(fs))
            End Using
            iml1.Images.Add(img)
            ' Count - 1 is the index of the image just added to iml1.
            Dim i As New ListViewItem(Path.GetFileNameWithoutExtension(f), iml1.Images.Count - 1)
            ' The Tag keeps the full image so sele can return it.
            i.Tag = img
            lsv.Items.Add(i)
            i.Selected = True
        Catch ex As Exception
        End Try
    End Sub

    Friend Sub sele()
        ' With nothing selected, the form stays open and enable_select stays False.
        If lsv.SelectedItems.Count = 0 Then Return
        selected_image = CType(lsv.SelectedItems(0).Tag, Image)
        enable_select = True
        Me.Close()
    End Sub

    Private Sub btnFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFile.Click
        Using d As New OpenFileDialog
            d.Filter = "Image Files (*.ico;*.bmp;*.png;*.gif;*.jpg)|*.ico;*.bmp;*.png;*.gif;*.jpg"
            If User_Pictures <> "" Then d.InitialDirectory = User_Pictures
            If d.ShowDialog(Me) = DialogResult.OK Then add_image(d.FileName)
        End Using
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        sele()
    End Sub

    Private Sub lsv_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsv.DoubleClick
        sele()
    End Sub
End Class
