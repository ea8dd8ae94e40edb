' Merges several device models of one device type into a single model. The constructor loads
' device types, manufacturers, units and a one-row model schema into one shared DataSet through
' OLE DB adapters. It then fills the type list, two combo boxes and two parallel code arrays.
' Selecting a type reloads that type's models and rebuilds the tree, and selecting a tree node
' copies that model's fields into the edit boxes. Merging repoints devices to the selected checked
' model, deletes the other checked models and their parameters, and writes the edited fields back
' to the kept model. Database reads run only when TypeOfVersion is "0".
Imports System.Data.OleDb
Imports System.IO
Public Class frmMergeModel
    Dim c As OleDbConnection
    ''' <summary>
    ''' daM is the only adapter whose table gets a schema and a command builder, and its
    ''' SelectCommand text is rewritten before every fill of tblSprModel; daT, daC and daE are
    ''' filled once in init_comp.
    ''' </summary>
    Dim daT, daM, daC, daE As OleDbDataAdapter
    Dim cbT, cbM, cbC, cbE As OleDbCommandBuilder
    Dim ds As DataSet = New DataSet
    Dim dr, dr1 As DataRow
    '####################################################################################################
    Dim iml1 As ImageList = New ImageList          'список рисунков для Объекты списка lsv1
    Dim iml2 As ImageList = New ImageList          'список рисунков для Объекты списка trv1
    ''' <summary>
    ''' Each array holds the code of the combo item at the same index (arrCorp for cmbCorp, arrEdizm
    ''' for cmbEdizm), so SelectedIndex maps straight to a code; slots past the loaded rows stay
    ''' Nothing, which is where set_index stops scanning.
    ''' </summary>
    Dim arrCorp(2000000) As String
    Dim arrEdizm(200000) As String

    Dim mySelectedNode As TreeNode = Nothing          'коллекция для выделенного очередного объекта в дереве trv1

    ''' <summary>
    ''' The Russian defaults for messages and list column captions are replaced by English texts in
    ''' init_comp when Lang is "2".
    ''' </summary>
    Dim s1 As String = "Файл не найден."
    Dim s2 As String = "Внимание ..."
    Dim s3 As String = "Для объединения должны быть отмечены несколько моделей устройств."
    Dim s4 As String = "Вы не выбрали модель устройства для объединения."
    Dim s5 As String = "Наименование типа"
    Dim s6 As String = "Примечание"
    Sub New()
        ' Этот вызов является обязательным для конструктора форм Windows Forms.
        InitializeComponent()
        ' Must follow InitializeComponent, because init_comp sets captions, list columns and combo
        ' items on the designer-created controls.
        Call init_comp()
        ' Добавьте все инициализирующие действия после вызова InitializeComponent().

    End Sub

    Private Sub init_comp()

        'инициализируем строку состояния
        InitPgr(100)
        'заполняем справочники
        SetPgr(3)
        'установка языка
        If Lang = "2" Then
            s1 = "The file is not found."
            s2 = s_err2
            s3 = "For union some models of devices should be marked."
            s4 = "You have not chosen model of the device for union."
            s5 = "Name of type"
            s6 = "Note"
            Me.Text = "Union of models of devices"
            Me.GroupBox2.Text = " Types of devices "
            Me.GroupBox3.Text = " Models of devices "
            Me.Label1.Text = "Name of model"
            Me.Label2.Text = "Producer of the equipment"
            Me.Label3.Text = "Capacity"
            Me.Label4.Text = "Unit"
            Me.Label6.Text = "Note"
            Me.Label13.Text = "File of a picture"
            Me.ToolTip1.ToolTipTitle = "Purpose of the button"
            Me.ToolTip1.SetToolTip(Me.Button4, "Search in the list")
            Me.ToolTip1.SetToolTip(Me.Button11, "Search in the list")
            Me.ToolTip1.SetToolTip(Me.btnOpen, "To choose a file")
            Me.ToolTip1.SetToolTip(Me.btnNo, "No picture")
            Me.ToolTip1.SetToolTip(Me.btnShow, "Viewing of a picture")
            Me.ToolTip1.SetToolTip(Me.Button1, "To unite models of devices")
            Me.Button2.Text = "Helpmate"
        End If

        ' The loops further down read tblSprType, tblSprCorp and tblEdizm from ds, so they depend
        ' on this branch having filled those tables.
        If TypeOfVersion = "0" Then
            ' ******************************************************************************
            ' tblSprType - Таблица справочников типов устройств
            ' ******************************************************************************
            c = New OleDbConnection(S_Con)
            SetPgr(5)
            daT = New OleDbDataAdapter("select fldKodType, fldNameType, fldIcoType, fldNote from tblSprType order by fldNameType", c)
            daT.Fill(ds, "tblSprType")
            ' ******************************************************************************
            ' tblSprModel - Таблица справочников моделей устройств
            ' ******************************************************************************
            SetPgr(10)
            ' "top 1" fetches a single row, enough for FillSchema to build the tblSprModel columns
            ' and key for the command builder; refr_trv and Button1_Click later replace this
            ' command text with real filters.
            daM = New OleDbDataAdapter("select top 1 * from tblSprModel order by fldNameModel", c)
            cbM = New OleDbCommandBuilder(daM)
            ' FillSchema runs before Fill so the table carries the source column types and primary
            ' key before any rows arrive.
            daM.FillSchema(ds, SchemaType.Source, "tblSprModel")
            daM.Fill(ds, "tblSprModel")
            ' ******************************************************************************
            ' tblSprCorp - Таблица справочников производителей оборудования
            ' ******************************************************************************
            daC = New OleDbDataAdapter("select fldName, fldKodCorp from tblSprCorp order by fldName", c)
            daC.Fill(ds, "tblSprCorp")
            ' ******************************************************************************
            ' tblEdizm - Таблица справочников единиц измерения
            ' ******************************************************************************
            daE = New OleDbDataAdapter("select fldName, fldKodEdizm from tblEdizm order by fldName", c)
            daE.Fill(ds, "tblEdizm")
            ' ******************************************************************************
        End If
        'устанавливаем ImageList для дерева
        trv1.ImageList = iml2

        ' Настраиваем внешний вид списка lsv1, как report
        ' Задаем ImageList для стобцов с обычными и маленкими значками
        SetPgr(20)
        lsv1.SmallImageList = iml1
        ' Задаем вид View
        lsv1.View = View.Details
        ' Добавляем в список две колонки
        lsv1.Columns.Add(s5, 200, HorizontalAlignment.Center)
        lsv1.Columns.Add(s6, 250, HorizontalAlignment.Left)

        ' Устанавливаем заголовки таблицы
        SetHeader(Me, lsv1)

        Dim s(4) As String
        Dim liv As ListViewItem
        Dim mstrm As MemoryStream       ' для изображения типа
        Dim offset As Double
        Dim iter As Int32 = 0
        offset = 0
        ' The list stays hidden while it is filled; Timer1_Tick shows it again.
        lsv1.Hide()
        If ds.Tables("tblSprType").Rows.Count > 0 Then
            ' Spreads 55 progress points across the type rows, so progress runs from 20 to 75;
            ' with 11 types offset is 5, and the third row sets 20 + 15 = 35.
            offset = 55 / ds.Tables("tblSprType").Rows.Count
            For Each dr In ds.Tables("tblSprType").Rows
                iter = iter + 1
                SetPgr(20 + CInt(iter * offset))
                ' fldIcoType must hold image bytes; each type adds exactly one image, so
                ' Images.Count - 1 is the index of the icon just added.
                mstrm = New MemoryStream(CType(dr("fldIcoType"), Byte()))
                iml1.Images.Add(System.Drawing.Image.FromStream(mstrm))
                s(0) = loadText(dr, "fldNameType")     '   наименование
                s(1) = loadText(dr, "fldNote")         '   примечание
                liv = New ListViewItem(s, iml1.Images.Count - 1)
                ' The type code kept in Tag is later concatenated into SQL text and into
                ' DataTable.Select filters.
                liv.Tag = dr("fldKodType")             'код объекта полученного типа
                lsv1.Items.Add(liv)
            Next
        End If
        'загружаем производителей в комбобокс, заполняем значения индексов комбобокса
        SetPgr(80)
        Dim i_cmb As Integer = 0
        For Each dr In ds.Tables("tblSprCorp").Rows
            cmbCorp.Items.Add(dr("fldName"))
            ' i_cmb counts in step with Items.Add, keeping the code at the same index as its combo
            ' item.
            arrCorp(i_cmb) = dr("fldKodCorp")
            i_cmb = i_cmb + 1
        Next
        SetPgr(90)
        If cmbCorp.Items.Count > 0 Then
            cmbCorp.SelectedIndex = 0
        End If

        'загружаем единицы измерения в комбобокс, заполняем значения индексов комбобокса
        i_cmb = 0
        For Each dr In ds.Tables("tblEdizm").Rows
            cmbEdizm.Items.Add(dr("fldName"))
            arrEdizm(i_cmb) = dr("fldKodEdizm")
            i_cmb = i_cmb + 1
        Next

        If cmbEdizm.Items.Count > 0 Then
            cmbEdizm.SelectedIndex = 0
        End If
        txtNameModel.Text = EmptyString
        txtNoteModel.Text = EmptyString
        txtNFile.Text = EmptyString
        ' The integer 0 is converted to the text "0".
        txtCapacity.Text = 0
        SetPgr(100)

        AddHandler txtNameModel.Leave, AddressOf RefrTxt        ' - сохранение в справочники
        AddHandler txtNoteModel.Leave, AddressOf RefrTxt
        AddHandler txtNFile.Leave, AddressOf RefrTxt
        '
        If lsv1.Items.Count > 0 Then
            ' Selecting the first type raises SelectedIndexChanged, which runs refr_trv, so the
            ' tree opens filled with that type's models.
            lsv1.Items(0).Selected = True
            lsv1.Select()
        End If
        ClearPgr()
    End Sub
    Private Sub txtCapacity_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCapacity.Leave
        test_int(txtCapacity)
    End Sub
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Call open_Nfile(txtNFile, ImageDevices)
    End Sub

    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click
        txtNFile.Text = EmptyString
    End Sub

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        ' The picture path is the ImageDevices folder joined with the trimmed file name;
        ' ShowPicture holds it only while the dialog is open and is reset to "" afterwards.
        Dim nf As String = ImageDevices & "\" & txtNFile.Text.Trim
        If File.Exists(nf) Then
            Try
                ShowPicture = nf
                Using frm As New frmPict
                    frm.ShowDialog(Me)
                End Using
                ShowPicture = ""
            Catch ex As Exception
            End Try
        Else
            ' A missing file is reported with its full path as the message and s2 as the caption.
            MsgShow(Me, nf, 0, s2)
        End If
    End Sub
    Private Sub lsv1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lsv1.SelectedIndexChanged
        refr_trv()
    End Sub
    ''' <summary>
    ''' Rebuilds the tree from scratch for the selected type: clears nodes, icons and model rows,
    ''' refills tblSprModel joined with the type icon, then adds one root node per model. With no
    ''' list item selected (the event also fires on deselection) nothing changes.
    ''' </summary>
    Private Sub refr_trv()
        Dim TrVnod1, TrVnod2 As TreeNode
        ''
        If lsv1.SelectedItems.Count > 0 Then
            Me.Cursor = Cursors.WaitCursor
            trv1.Hide()
            trv1.Nodes.Clear()
            iml2.Images.Clear()
            ds.Tables("tblSprModel").Rows.Clear()
            If TypeOfVersion = "0" Then
                daM.SelectCommand.CommandText = "select tblSprModel.*, tblSprType.fldIcoType from tblSprModel, tblSprType where tblSprModel.fldKodType=tblSprType.fldKodType AND tblSprModel.fldKodType='" & lsv1.SelectedItems(0).Tag & "' order by tblSprModel.fldNameModel"
                daM.Fill(ds, "tblSprModel")
            End If
            ''
            For Each dr In ds.Tables("tblSprModel").Rows
                ' Icons are keyed by type code, so the image is added once even though every row
                ' of the selected type carries the same icon; nodes refer to it through ImageKey.
                If iml2.Images.Item(dr("fldKodType")) Is Nothing Then
                    iml2.Images.Add(dr("fldKodType"), System.Drawing.Image.FromStream(New MemoryStream(CType(dr("fldIcoType"), Byte()))))
                End If
                TrVnod1 = New TreeNode(dr("fldNameModel"))
                TrVnod1.ImageKey = dr("fldKodType")
                TrVnod1.SelectedImageKey = dr("fldKodType")
                ' The model code in Tag is what trv1_AfterSelect and Button1_Click use to find and
                ' merge models.
                TrVnod1.Tag = dr("fldKodModel")
                trv1.Nodes.Add(TrVnod1)
            Next
            ' Selecting the first node raises AfterSelect, which loads that model into the edit
            ' boxes; focus is then handed back to lsv1.
            If trv1.GetNodeCount(False) > 0 Then
                trv1.SelectedNode = trv1.Nodes.Item(0)
                trv1.Select()
                lsv1.Select()

            End If
            ' For a single model a temporary "-" child is added, the tree is expanded and
            ' collapsed, and the child is removed again before the tree is shown.
            If trv1.Nodes.Count = 1 Then
                TrVnod2 = New TreeNode("-")
                trv1.Nodes(0).Nodes.Add(TrVnod2)
                trv1.ExpandAll()
                trv1.CollapseAll()
                TrVnod2.Remove()
            End If
            trv1.Show()
            Me.Cursor = Cursors.Default

        End If
        '
    End Sub
    Private Sub trv1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trv1.MouseDown
        ' Selects the node under the mouse on any button press, so AfterSelect runs and the edit
        ' boxes follow the clicked model.
        mySelectedNode = trv1.GetNodeAt(e.X, e.Y)

        ' Если под курсором есть узел, выделяем его
        If Not (mySelectedNode Is Nothing) Then
            trv1.SelectedNode = mySelectedNode
            trv1.Select()

        End If
    End Sub
    Private Sub trv1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trv1.AfterSelect
        If trv1.SelectedNode IsNot Nothing AndAlso lsv1.SelectedItems.Count > 0 Then
            Dim drSel As DataRow
            ' Looks up the selected model by type and model code among current rows; if no row
            ' matches, the edit boxes keep their previous values.
            Dim Rows() As DataRow = ds.Tables("tblSprModel").Select("fldKodType = '" + lsv1.SelectedItems(0).Tag + "' and fldKodModel='" + trv1.SelectedNode.Tag + "' ", "fldNameModel", DataViewRowState.CurrentRows)
            If Rows.Length > 0 Then
                drSel = Rows(0)
                txtNameModel.Text = loadText(drSel, "fldNameModel")
                txtNoteModel.Text = loadText(drSel, "fldNote")
                txtCapacity.Text = drSel("fldCapacity")
                txtNFile.Text = loadText(drSel, "fldNFile")
                ' Stored codes are turned back into combo positions through the parallel code
                ' arrays.
                set_index(arrCorp, drSel("fldKodCorp"), cmbCorp)
                set_index(arrEdizm, drSel("fldKodEdizm"), cmbEdizm)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Linear scan for kod in m_s, stopping at the first Nothing slot and falling back to index 0.
    ''' index is increased before each comparison, so slot 0 is only reached through the fallback.
    ''' Example: m_s = {"A","B","C",Nothing}; kod "C" matches at index 2 and selects item 2; kod "A"
    ''' scans 1, 2, 3, stops at Nothing and selects item 0, which is "A".
    ''' </summary>
    Private Sub set_index(ByVal m_s() As String, ByVal kod As String, ByRef cmb As ComboBox)
        Dim index As Integer = 0
        Do While Not m_s(index) Is Nothing And index < m_s.Length
            index = index + 1
            If m_s(index) = kod Then
                cmb.SelectedIndex = index
                Exit Sub
            End If
        Loop
        cmb.SelectedIndex = 0
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' The selected node must itself be checked, because it becomes the model that survives the
        ' merge.
        If lsv1.SelectedItems.Count > 0 AndAlso trv1.SelectedNode IsNot Nothing AndAlso trv1.SelectedNode.Checked Then
            ' Производим объединение моделей
            Me.Cursor = Cursors.WaitCursor
            ' Проверим количество отмеченных в trv1 моделей
            Dim i_trv As Integer = 0
            Dim TrVnod1, TrVnod2, TrVnod3, TrVnod4 As TreeNode
            Dim drM As DataRow
            For Each TrVnod1 In trv1.Nodes
                If TrVnod1.Checked Then i_trv = i_trv + 1
            Next
            ' At least two checked nodes are needed: the kept model plus one or more to fold into
            ' it.
            If i_trv > 1 Then
                ' Проходим по treeview еще раз и объединяем модели
                TrVnod3 = trv1.SelectedNode
                For Each TrVnod1 In trv1.Nodes
                    ' For each other checked model, devices of this type are repointed to the kept
                    ' model before that model's row and its parameter rows are deleted.
                    If TrVnod1.Checked And TrVnod1 IsNot TrVnod3 Then
                        ' 1.Меняем коды моделей
                        tblCommand("update tblDevice set fldKodModel='" & TrVnod3.Tag & "' where fldKodModel='" & TrVnod1.Tag & "' and fldKodType='" & lsv1.SelectedItems(0).Tag & "' ")
                        tblCommand("delete from tblSprModel where fldKodType='" & lsv1.SelectedItems(0).Tag & "' and fldKodModel='" & TrVnod1.Tag & "' ")
                        tblCommand("delete from tblParametersModels where fldKodModel='" & TrVnod1.Tag & "' ")
                    End If
                Next

                ' Переносим значения свойств устройства с одной модели на другую
                ds.Clear()

                ' ds.Clear has just emptied every table in the DataSet, so after this fill
                ' tblSprModel holds only the kept model's row.
                If TypeOfVersion = "0" Then
                    daM.SelectCommand.CommandText = "select * from tblSprModel where fldKodModel='" & TrVnod3.Tag & "' and fldKodType='" & lsv1.SelectedItems(0).Tag & "' "
                    daM.Fill(ds, "tblSprModel")
                End If
                ' первая модель
                If ds.Tables("tblSprModel").Rows.Count > 0 Then
                    ' The kept model takes the edited values, and the combo positions become codes
                    ' through the arrays; for example, cmbCorp index 4 stores arrCorp(4).
                    drM = ds.Tables("tblSprModel").Rows(0)
                    drM("fldNameModel") = txtNameModel.Text
                    drM("fldNote") = txtNoteModel.Text
                    drM("fldNFile") = txtNFile.Text
                    drM("fldCapacity") = txtCapacity.Text
                    drM("fldKodCorp") = arrCorp(cmbCorp.SelectedIndex)
                    drM("fldKodEdizm") = arrEdizm(cmbEdizm.SelectedIndex)
                    If TypeOfVersion = "0" Then
                        update_table(ds, daM, "tblSprModel", "fldKodModel", drM, True, 1)
                    End If
                End If

                ' Удаляем объединённые модели из дерева
                TrVnod2 = trv1.Nodes(0)
                ' NextNode is read into TrVnod4 before Remove, so the walk does not depend on a
                ' node that has been removed; unchecked nodes and the kept node stay in the tree.
                Do While TrVnod2 IsNot Nothing
                    TrVnod4 = TrVnod2.NextNode
                    If TrVnod2.Checked And TrVnod2 IsNot TrVnod3 Then
                        TrVnod2.Remove()
                    End If
                    TrVnod2 = TrVnod4
                Loop

                'перезаполняем tblSprModel
                If lsv1.SelectedItems.Count > 0 Then
                    ds.Tables("tblSprModel").Rows.Clear()
                    If TypeOfVersion = "0" Then
                        ' Reloads every model of the type into tblSprModel so that later
                        ' AfterSelect lookups find the remaining models; the tree itself is not
                        ' rebuilt here.
                        daM.SelectCommand.CommandText = "select * from tblSprModel where fldKodType='" & lsv1.SelectedItems(0).Tag & "' order by fldNameModel"
                        daM.Fill(ds, "tblSprModel")
                    End If
                End If
                Me.Cursor = Cursors.Default

            Else
                Me.Cursor = Cursors.Default
                ' Only one checked model, so there is nothing to merge it with.
                MsgShow(Me, s3, 0, s2)
            End If
        Else
            ' Ничего не отмечено !
            MsgShow(Me, s4, 0, s2)
        End If
    End Sub
    Private Sub lsv1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles lsv1.ColumnClick
        ' A new comparer for the clicked column is assigned on every header click, and the
        ' ListView re-sorts when the sorter is set.
        lsv1.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, CType(sender, ListView))
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Cursor = Cursors.WaitCursor
        ShowSprX("tblSprCorp", "fldKodCorp", "fldName", Me, cmbCorp, arrCorp)
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        Me.Cursor = Cursors.WaitCursor
        ShowSprX("tblEdizm", "fldKodEdizm", "fldName", Me, cmbEdizm, arrEdizm)
        Me.Cursor = Cursors.Default
    End Sub


    Private Sub frmMergeModel_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Cursor = Cursors.WaitCursor
        ' The connection is closed only if still open; SaveLsv runs before lsv1 is disposed, since
        ' it is passed the list.
        If c.State = ConnectionState.Open Then
            c.Close()
        End If
        SaveLsv(Me, lsv1)
        lsv1.Dispose()
        trv1.Dispose()
        iml1.Dispose()
        iml2.Dispose()
        ds.Dispose()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' The timer is disabled first, so the list is shown only once after init_comp hid it.
        Timer1.Enabled = False
        Me.Cursor = Cursors.WaitCursor
        lsv1.Show()
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        showHTM("\f4\mergemodel.htm")
    End Sub
End Class
