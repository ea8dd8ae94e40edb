' Sets up the import-configuration window. The constructor builds the controls, then init_comp
' switches captions and messages to English when Lang is "2" and wires the Leave handlers. When
' TypeOfVersion is "0", init_comp also loads tblCfk through OleDb into ds1 and builds trv1 as a
' root node with one child per configuration. Selecting a child fires trv1_AfterSelect, which
' calls refr_t to requery that one tblCfk row by its tag, fill the editors and go on into refr_gr;
' selecting the root or nothing calls cp1 to blank the editors. The adapters da1, da2 and da3 each
' fill their own table of the shared ds1.
Partial Public Class frmCfk
    Inherits Parent

    Dim addS As String = "?" '// текст указывающий на добавляемые записи

    ''' <summary>
    ''' Message and root-node texts; init_comp replaces these Russian defaults when Lang is "2". s1
    ''' names the root node of trv1, and s8 joins its two sentences with a carriage return.
    ''' </summary>
    Dim s1 As String = "Все программы"
    Dim s2 As String = "Внимание ..."
    Dim s3 As String = "Сохранить изменения данных ?"
    Dim s4 As String = "Сохранить изменения?"
    Dim s5 As String = "Запись будет удалена. Вы уверены?"
    Dim s6 As String = "Есть группы. Они будут удалены. Вы уверены?"
    Dim s7 As String = "Есть поля. Они будут удалены. Вы уверены?"
    Dim s8 As String = "Запись нельзя удалить, т.к. есть вложенные узлы." + Chr(13) + "Удалите сначала вложенные узлы."

    Dim add As Boolean = False '// режим добавления записи

    ''' <summary>
    ''' Headers for the lsv1 columns; sl7 and sl6 are each used for several columns, so header text
    ''' alone does not identify a column.
    ''' </summary>
    Dim sl1 As String = "Поле"
    Dim sl2 As String = "Параметр"
    Dim sl3 As String = "По умолчанию"
    Dim sl4 As String = "Разделитель"
    Dim sl5 As String = "Дополнение"
    Dim sl6 As String = "Точность"
    Dim sl7 As String = "Столбец"
    Dim sl8 As String = "Дополнительно"
    Dim sl9 As String = "Удалить"
    Dim sl10 As String = "До конца строки"

    ''' <summary>
    ''' Choices for cmb2 in this order; scb5 and scb9 hold the same text, so the two notes differ
    ''' only by index.
    ''' </summary>
    Dim scb1 As String = "Тип устройства"
    Dim scb2 As String = "Модель устройства"
    Dim scb3 As String = "Серийный номер"
    Dim scb4 As String = "Производитель"
    Dim scb5 As String = "Примечание"
    Dim scb6 As String = "Имя программы"
    Dim scb7 As String = "Разработчик"
    Dim scb8 As String = "Ключ"
    Dim scb9 As String = "Примечание"
    Dim scb10 As String = "Дата установки"
    Dim scb11 As String = "Ёмкость"


    ''' <summary>
    ''' InitializeComponent must come first, because init_comp sets texts on the designer controls
    ''' and reads their images.
    ''' </summary>
    Sub New()

        ' Этот вызов является обязательным для конструктора форм Windows.
        InitializeComponent()

        ' Добавить все инициализирующие действия после вызова InitializeComponent().
        Call init_comp()

    End Sub

    Private Sub init_comp()


        ' Only the value "2" switches to English; any other value keeps the Russian defaults. The
        ' strings are swapped before they are used below for the root node, the list columns and
        ' the cmb2 items.
        If Lang = "2" Then
            s1 = "All programs"
            s2 = "Attention ..."
            s3 = "To save changes of data?"
            s4 = "To save changes?"
            s5 = "Record will be deleted. You are assured?"
            s6 = "There are groups. They will be deleted. You are assured?"
            s7 = "There are fields. They will be deleted. You are assured?"
            s8 = "Record cannot be deleted, since there are enclosed units." + Chr(13) + _
                "Delete all over again the enclosed units."
            sl1 = "Field"
            sl2 = "Parameter"
            sl3 = "By default"
            sl4 = "Separator"
            sl5 = "Addition"
            sl6 = "Exactness"
            sl7 = "Column"
            sl8 = "In addition"
            sl9 = "To delete"
            sl10 = "Up to the end of a line"
            scb1 = "Type of the device"
            scb2 = "Model of the device"
            scb3 = "Serial number"
            scb4 = "Producer"
            scb5 = "Note"
            scb6 = "Name of the program"
            scb7 = "Software vendor"
            scb8 = "Key"
            scb9 = "Note"
            scb10 = "Installation date"
            scb11 = "Capacity"

            Me.Text = "Setting of import of data"
            GroupBox1.Text = " Types of files "
            GroupBox2.Text = " Groups "
            GroupBox3.Text = " Data "
            GroupBox4.Text = " Parameter "
            GroupBox5.Text = " Separator "
            GroupBox7.Text = " Addition "
            GroupBox6.Text = " Delete "

            Label1.Text = "Name"
            Label2.Text = "Files"
            Label3.Text = "Attribute of group"
            Label4.Text = "Coding of a file"
            cNoGr.Text = "No groups"

            Label5.Text = "Column"
            Label6.Text = "Group"
            Label7.Text = "Text of group"
            ckProg.Text = "Programs"

            Label8.Text = "Column"
            Label9.Text = "Field"
            Label12.Text = "By default"
            Label11.Text = "Column"
            Label14.Text = "Column"
            cT.Text = "Exact coincidence"
            Label16.Text = "In addition"
            Label17.Text = "Column"
            cT1.Text = "Exact coincidence"
            cDt.Text = "Exact coincidence"
            c_EndString.Text = "Up to the end of a line"


            Button9.Text = "Save data"
            Button1.Text = "Add data"
            Button2.Text = "To delete"

            Button10.Text = "Save data"
            Button3.Text = "Add data"
            Button4.Text = "To delete"

            Button5.Text = "Picture"

            Button8.Text = "Save data"
            Button7.Text = "Add data"
            Button6.Text = "To delete"

            Button11.Text = "Helpmate"


            MenuItem1.Text = "To take object"
            item_move.Text = "To move to the container"
            item_remove.Text = "To remove from the container"


            MenuItemSaveGR.Text = "Save data"
            MenuItemAddGr.Text = "Add data"
            MenuItemDelGr.Text = "Delete data"


            MenuItemImageGe.Text = "Picture"


            MenuItemSaveCfk.Text = "Save data"
            MenuItemAddCfk.Text = "Add data"
            MenuItemDelCfk.Text = "Delete data"


            MenuItemSavePar.Text = "Save data"
            MenuItemAddPar.Text = "Add data"
            MenuItemDelePar.Text = "Delete data"

        End If


        ' RefrTxt runs when focus leaves the configuration and group boxes, RefrTxtSpace when it
        ' leaves the parameter boxes.
        AddHandler t_Name.Leave, AddressOf RefrTxt
        AddHandler t_Rasd1.Leave, AddressOf RefrTxt
        AddHandler t_F.Leave, AddressOf RefrTxt
        AddHandler t_nameGr.Leave, AddressOf RefrTxt
        AddHandler t_Gr.Leave, AddressOf RefrTxt

        AddHandler txt_par.Leave, AddressOf RefrTxtSpace
        AddHandler txt_default.Leave, AddressOf RefrTxtSpace
        AddHandler txt_razd.Leave, AddressOf RefrTxtSpace
        AddHandler txt_k.Leave, AddressOf RefrTxtSpace
        AddHandler txt_add.Leave, AddressOf RefrTxtSpace
        AddHandler txt_Remove.Leave, AddressOf RefrTxtSpace

        ' FillSchema before Fill gives tblCfk its primary key from the source, so Fill merges rows
        ' by key instead of appending duplicates.
        ds1 = New DataSet
        If TypeOfVersion = "0" Then
            c1 = New OleDb.OleDbConnection(S_Con)
            da1 = New OleDb.OleDbDataAdapter("select * from tblCfk ", c1)
            cb1 = New OleDb.OleDbCommandBuilder(da1)

            da1.FillSchema(ds1, SchemaType.Source, "tblCfk")
            da1.Fill(ds1, "tblCfk")
        End If


        ' Image 0 (pct1) marks the root node, image 1 (pct2) each configuration node.
        iml1 = New ImageList
        iml1.Images.Add(pct1.Image)
        iml1.Images.Add(pct2.Image)
        trv1.ImageList = iml1


        t1 = New TreeNode(s1, 0, 0)
        trv1.Nodes.Add(t1)

        ' One child per tblCfk row, captioned with the trimmed fldName; the fldKodCfk kept in Tag
        ' is what refr_t later uses to requery the row.
        For Each dr In ds1.Tables("tblCfk").Rows
            t = New TreeNode(Trim(CStr(dr("fldName"))), 1, 1)
            t.Tag = dr("fldKodCfk")
            t1.Nodes.Add(t)
        Next

        cmb1.Items.Add(sccc1)
        cmb1.Items.Add(sccc2)
        cmb1.Items.Add(sccc3)
        cmb1.Items.Add(sccc4)
        cmb1.Items.Add(sccc5)
        cmb1.Items.Add(sccc6)
        cmb1.SelectedIndex = 0

        iml2 = New ImageList
        trv2.ImageList = iml2
        If TypeOfVersion = "0" Then
            ' The filter on the literal 'xxx' creates tblImportGr in ds1 with its schema, while
            ' bringing in only rows whose key equals that literal.
            da2 = New OleDb.OleDbDataAdapter("select * from tblImportGr where fldKodGr='xxx' ", c1)
            cb2 = New OleDb.OleDbCommandBuilder(da2)

            da2.FillSchema(ds1, SchemaType.Source, "tblImportGr")
            da2.Fill(ds1, "tblImportGr")
        End If

        t_drop = Nothing

        ' p1 is added twice, so images 0 and 1 are the same picture and p2 through p11 sit at
        ' indices 2 to 11, twelve images in all.
        iml3 = New ImageList
        iml3.Images.Add(p1.Image)
        iml3.Images.Add(p1.Image)
        iml3.Images.Add(p2.Image)
        iml3.Images.Add(p3.Image)
        iml3.Images.Add(p4.Image)
        iml3.Images.Add(p5.Image)
        iml3.Images.Add(p6.Image)
        iml3.Images.Add(p7.Image)
        iml3.Images.Add(p8.Image)
        iml3.Images.Add(p9.Image)
        iml3.Images.Add(p10.Image)
        iml3.Images.Add(p11.Image)

        lsv1.SmallImageList = iml3

        lsv1.View = View.Details

        ' Fourteen columns in this order: Field, Parameter, Column, Default, Separator, Column,
        ' Exactness, Addition, In addition, Column, Exactness, Delete, Exactness, Up to end of
        ' line. Subitem indices follow this order, so inserting or moving a column shifts every
        ' later index.
        lsv1.Columns.Add(sl1, 130, HorizontalAlignment.Left)

        lsv1.Columns.Add(sl2, 270, HorizontalAlignment.Left)
        lsv1.Columns.Add(sl7, 80, HorizontalAlignment.Left)

        lsv1.Columns.Add(sl3, 170, HorizontalAlignment.Left)

        lsv1.Columns.Add(sl4, 80, HorizontalAlignment.Left)
        lsv1.Columns.Add(sl7, 80, HorizontalAlignment.Left)

        lsv1.Columns.Add(sl6, 80, HorizontalAlignment.Left)

        lsv1.Columns.Add(sl5, 80, HorizontalAlignment.Left)

        lsv1.Columns.Add(sl8, 170, HorizontalAlignment.Left)
        lsv1.Columns.Add(sl7, 80, HorizontalAlignment.Left)
        lsv1.Columns.Add(sl6, 80, HorizontalAlignment.Left)

        lsv1.Columns.Add(sl9, 170, HorizontalAlignment.Left)

        lsv1.Columns.Add(sl6, 80, HorizontalAlignment.Left)
        lsv1.Columns.Add(sl10, 110, HorizontalAlignment.Left)

        SetHeader(Me, lsv1)


        If TypeOfVersion = "0" Then
            ' Same pattern as tblImportGr: the table enters ds1 with its schema and only rows
            ' keyed 'xxx'.
            da3 = New OleDb.OleDbDataAdapter("select * from tblImportPar where fldKodPar='xxx' ", c1)
            cb3 = New OleDb.OleDbCommandBuilder(da3)

            da3.FillSchema(ds1, SchemaType.Source, "tblImportPar")
            da3.Fill(ds1, "tblImportPar")
        End If

        cmb2.Items.Add(scb1)
        cmb2.Items.Add(scb2)
        cmb2.Items.Add(scb3)
        cmb2.Items.Add(scb4)
        cmb2.Items.Add(scb5)
        cmb2.Items.Add(scb6)
        cmb2.Items.Add(scb7)
        cmb2.Items.Add(scb8)
        cmb2.Items.Add(scb9)
        cmb2.Items.Add(scb10)
        cmb2.Items.Add(scb11)
        cmb2.SelectedIndex = 0

        ' Expanding and focusing trv1 comes last, once the lists and combos are filled.
        trv1.ExpandAll()
        trv1.Select()

    End Sub

    ''' <summary>
    ''' Nodes with a parent stand for tblCfk rows and get loaded; the root node or an empty
    ''' selection blanks the editors instead.
    ''' </summary>
    Private Sub trv1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles trv1.AfterSelect

        If Not trv1.SelectedNode Is Nothing Then
            If Not trv1.SelectedNode.Parent Is Nothing Then

                refr_t()

            Else

                cp1()


            End If
        Else

            cp1()


        End If
    End Sub

    ''' <summary>
    ''' Resets the editors to an empty state. Text boxes are cleared, the column counters are set to
    ''' 0 (the Integer becomes the text "0"), cNoGr is unchecked and the first encoding is chosen.
    ''' The group tree, its images and the parameter list are also emptied.
    ''' </summary>
    Private Sub cp1()


        t_Name.Text = EmptyString
        t_Rasd1.Text = EmptyString
        t_F.Text = EmptyString
        t_ColumnRasd1.Text = 0


        cNoGr.Checked = False

        cmb1.SelectedIndex = 0


        ' iml2 is emptied together with trv2, since trv2 draws its images from iml2.
        trv2.Nodes.Clear()
        iml2.Images.Clear()


        t_nameGr.Text = EmptyString
        t_Gr.Text = EmptyString
        t_ColumnGr.Text = 0


        lsv1.Items.Clear()


    End Sub


    ''' <summary>
    ''' Empties ds1's tblCfk and refills it with the row whose fldKodCfk matches the node Tag. That
    ''' row's fields go to the editors, and refr_gr continues with the groups; with no matching row,
    ''' cp1 blanks the form.
    ''' </summary>
    Private Sub refr_t()

        Try
            ' Rows.Clear removes the rows outright instead of marking them Deleted, so a later
            ' Update through cb1 sends no DELETE for them. Any error here is ignored.
            ds1.Tables("tblCfk").Rows.Clear()
        Catch ex As Exception
        End Try

        Dim i As Integer = 0

        If TypeOfVersion = "0" Then
            ' Changes da1's select text for good, so any later Fill on da1 uses this filter.
            ' Single quotes in the tag are doubled: a tag A'1 gives fldKodCfk='A''1'.
            da1.SelectCommand.CommandText = "select * from tblCfk where fldKodCfk='" + Replace(CStr(trv1.SelectedNode.Tag), "'", "''") + "'"
            da1.Fill(ds1, "tblCfk")
        End If

        If ds1.Tables("tblCfk").Rows.Count > 0 Then

            ' Only the first returned row is read into the editors.
            Dim row As DataRow = ds1.Tables("tblCfk").Rows(0)

            t_Name.Text = loadText(row, "fldName")
            t_Rasd1.Text = loadText(row, "fldRasd1")
            t_F.Text = loadText(row, "fldF")

            t_ColumnRasd1.Text = loadText(row, "fldColumnRasd1")

            cNoGr.Checked = ds1.Tables("tblCfk").Rows(0)("fldNoGr")

            ' Picks the first cmb1 entry equal to the trimmed fldCoding; if none matches, cmb1
            ' keeps its previous selection.
            For i = 0 To cmb1.Items.Count - 1
                If cmb1.Items.Item(i) = Trim(CStr(ds1.Tables("tblCfk").Rows(0)("fldCoding"))) Then
                    cmb1.SelectedIndex = i
                    Exit For
                End If
            Next

            refr_gr()

        Else

            cp1()

        End If


    End Sub

    ''' <summary>
    ''' Selects the node under the pointer for any mouse button, so a right-click makes that node
    ''' current before a context menu acts, raising AfterSelect if the node changes. A click on
    ''' empty space leaves the selection as is but sets mySelectedNode to Nothing.
    ''' </summary>
    Private Sub trv1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles trv1.MouseDown

        mySelectedNode = trv1.GetNodeAt(e.X, e.Y)
        If Not mySelectedNode Is Nothing Then
            trv1.SelectedNode = mySelectedNode
            trv1.Select()
        End If

    End Sub

End Class
