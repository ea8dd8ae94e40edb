' Sets up and fills the inventory views of this form: the init_ routines give each ListView its
' columns and image list and give trv1 its icons, and the remaining methods feed parsed data into
' them. set_par1 splits a string into Name_Par and Value_Par, dev uses those to detect where each
' device record starts, and add_item sends the buffered record in s_Item, s_z and t_z to the list
' or tree chosen by Name_Section. A record is flushed only when the next one begins, so prov must
' be called after a section's last pair to add the final record and reset k_Name and k_NameOld.
' Clicking a column re-sorts that list, and closing the form passes every list to SaveLsv.
Option Strict Off
Option Explicit On 

Imports System.Management
Partial Public Class frmShowCfk
    Inherits Parent

#Region "Функции класса"

    ''' <summary>
    ''' Handles one parsed name/value pair of a device section. A pair whose name equals n starts a
    ''' new record, one whose name equals vend supplies that record's tag text, and "State" is
    ''' matched but does nothing. Cases are tested in order, so if n and vend are equal only the
    ''' first branch runs.
    ''' </summary>
    Private Sub dev(ByVal vend As String, ByVal n As String)
        Select Case Name_Par
            Case n
                ' The previous record is flushed before s_z is overwritten. Trace: on the first
                ' name pair k_NameOld 0 equals k_Name 0, so nothing is flushed and k_Name becomes
                ' 1; on the second, 0 differs from 1, so record one is flushed while k_Name is
                ' still 1, then k_NameOld becomes 1 and k_Name becomes 2.
                If k_NameOld <> k_Name Then
                    ' add_item chooses its target from Name_Section, and for device sections add_t
                    ' reads k_Name to decide whether the section's tree node must be created
                    ' first.
                    add_item(s_Item, l_proc)
                    k_NameOld = k_Name
                End If
                s_z = Value_Par
                k_Name = k_Name + 1
            ' This value becomes the Tag of the record's tree node in add_t.
            Case vend
                t_z = Value_Par
            Case "State"
        End Select
    End Sub

    ''' <summary>
    ''' Splits s at the first occurrence of add_S in upper case: Name_Par gets the text before it,
    ''' untrimmed, and Value_Par the text after it, trimmed. For example, a one-character separator
    ''' found at index 4 gives Name_Par = characters 0 to 3 and Value_Par from index 5 on.
    ''' </summary>
    Private Sub set_par1(ByVal s As String)
        Dim i As Integer = s.IndexOf(add_S.ToUpper)
        If i >= 0 Then
            Name_Par = s.Substring(0, i)
            Value_Par = s.Substring(i + add_S.Length).Trim()
        Else
            ' With no separator both are emptied, so no name or value from the previous string
            ' carries over.
            Name_Par = ""
            Value_Par = ""
        End If
    End Sub

#Region "Инициализация ListView (проверки целостности)"

    ''' <summary>
    ''' Prepares l_Log for logical disks with nine columns and the image list iml1. The order in
    ''' which images are added fixes the indices add_item uses: p_L1 is 0, p_L2 is 1, p_L3 is 2,
    ''' p_L4 is 3.
    ''' </summary>
    Private Sub init_LDrive()
        iml1 = New System.Windows.Forms.ImageList
        l_Log.SmallImageList = iml1
        l_Log.View = System.Windows.Forms.View.Details
        l_Log.Columns.Add(s_l1, 50, HorizontalAlignment.Center)
        l_Log.Columns.Add(s_l2, 140, HorizontalAlignment.Left)
        l_Log.Columns.Add(s_l3, 70, HorizontalAlignment.Center)
        l_Log.Columns.Add(s_l4, 70, HorizontalAlignment.Center)
        l_Log.Columns.Add(s_l5, 60, HorizontalAlignment.Center)
        l_Log.Columns.Add(s_l6, 90, HorizontalAlignment.Center)
        l_Log.Columns.Add(s_l7, 80, HorizontalAlignment.Left)
        l_Log.Columns.Add(s_l8, 110, HorizontalAlignment.Left)
        l_Log.Columns.Add(s_l9, 50, HorizontalAlignment.Center)


        SetHeader(Me, l_Log)

        ' Keep this order in step with the LogicalDisk icon indices in add_item.
        iml1.Images.Add(p_L1.Image)
        iml1.Images.Add(p_L2.Image)
        iml1.Images.Add(p_L3.Image)
        iml1.Images.Add(p_L4.Image)

    End Sub

    ''' <summary>
    ''' Eight columns and no image list; PhysicalMemory rows are added without an image index.
    ''' </summary>
    Private Sub init_mem()
        l_mem.View = System.Windows.Forms.View.Details
        l_mem.Columns.Add(s_l10, 90, HorizontalAlignment.Center)
        l_mem.Columns.Add(s_l11, 80, HorizontalAlignment.Center)
        l_mem.Columns.Add(s_l12, 80, HorizontalAlignment.Center)
        l_mem.Columns.Add(s_l13, 60, HorizontalAlignment.Center)
        l_mem.Columns.Add(s_l14, 80, HorizontalAlignment.Center)
        l_mem.Columns.Add(s_l15, 80, HorizontalAlignment.Center)
        l_mem.Columns.Add(s_l16, 80, HorizontalAlignment.Center)
        l_mem.Columns.Add(s_l17, 140, HorizontalAlignment.Left)

        SetHeader(Me, l_mem)

    End Sub

    ''' <summary>
    ''' Turns the buffered record into UI. For list sections, a ListViewItem built from s_Item goes
    ''' to the list matching Name_Section. For device sections, add_t adds a tree node from s_z and
    ''' t_z, and DiskDrive does both. A section name not listed adds nothing, but the buffers are
    ''' still cleared. dev calls it at each record boundary and prov calls it for the last record.
    ''' </summary>
    Private Sub add_item(ByVal s() As String, ByVal lv As System.Windows.Forms.ListView)
        Dim ex As Exception
        Select Case Name_Section
            Case "LogicalDisk"

                ' The code in s_Item(2) selects the iml1 icon: "2" gives 0, "5" gives 2, "4" gives
                ' 3, and anything else gives 1.
                Select Case s_Item(2)
                    Case "2"
                        Ind_Image = 0
                    Case "5"
                        Ind_Image = 2
                    Case "4"
                        Ind_Image = 3
                    Case Else
                        ' Only rows that fall to the default icon feed the running totals, from
                        ' columns 4 and 5, that add_gener later shows.
                        Ind_Image = 1
                        t_hdd = t_hdd + s_Item(4)
                        free_hdd = free_hdd + s_Item(5)
                End Select

                ' The elements of s_Item become the row's columns in order, so s_Item(0) fills the
                ' first column.
                itm = New ListViewItem(s_Item, Ind_Image)
                itm.Tag = ""

                l_Log.Items.Add(itm)

            Case "PhysicalMemory"

                itm = New ListViewItem(s_Item)
                itm.Tag = ""

                l_mem.Items.Add(itm)

            Case "DiskDrive"

                ' A DiskDrive record gives a row in l_Drive with iml2's single icon, and a tree
                ' node under the label s_l104 with iml4 icon 4.
                itm = New ListViewItem(s_Item, 0)
                itm.Tag = ""

                l_Drive.Items.Add(itm)

                add_t(s_l104, 4)
            ' Flags in s_Item(1), s_Item(4) and s_Item(5), compared as trimmed "True", select one
            ' of the six iml3 icons: 1 and 4 give 5; 1 and 5 give 4; 1 alone gives 2; 4 without 1
            ' gives 1; 5 without 1 gives 3; none gives 0. Column 4 is tested before column 5, so
            ' it wins when both are set.
            Case "Printer"
                Ind_Image = 0
                Try
                    If s_Item(1).Trim = "True" Then
                        If s_Item(4).Trim = "True" Then
                            Ind_Image = 5
                        Else
                            If s_Item(5).Trim = "True" Then
                                Ind_Image = 4
                            Else
                                Ind_Image = 2
                            End If

                        End If

                    Else
                        If s_Item(4).Trim = "True" Then
                            Ind_Image = 1
                        Else
                            If s_Item(5).Trim = "True" Then
                                Ind_Image = 3
                            Else
                                Ind_Image = 0
                            End If
                        End If

                    End If
                Catch ex

                End Try

                ' If any Trim above throws, for instance on a Nothing element, Ind_Image is still
                ' 0 here, because it is assigned only in the innermost branches. The row is then
                ' added with icon 0.
                itm = New ListViewItem(s_Item, Ind_Image)
                itm.Tag = ""

                l_prin.Items.Add(itm)
            Case "Share"
                itm = New ListViewItem(s_Item, 0)
                itm.Tag = ""

                l_share.Items.Add(itm)
            Case "MappedLogicalDisk"
                itm = New ListViewItem(s_Item, 0)
                itm.Tag = ""

                l_mapp.Items.Add(itm)
            Case "Product"
                itm = New ListViewItem(s_Item, 0)
                itm.Tag = ""

                l_prod.Items.Add(itm)
            Case "LogicalProgramGroup"
                itm = New ListViewItem(s_Item, 0)
                itm.Tag = ""

                l_prog.Items.Add(itm)
            Case "StartupCommand"
                itm = New ListViewItem(s_Item, 0)
                itm.Tag = ""

                l_star.Items.Add(itm)
            Case "Process"
                itm = New ListViewItem(s_Item, 0)
                itm.Tag = ""

                l_proc.Items.Add(itm)

            ' These sections add no list row. Each maps to a tree label and to an iml4 icon index
            ' from init_trv, and several of them share index 14.
            Case "Device_CDROM"
                add_t(s_l100, 0)
            Case "Device_IDE"
                add_t(s_l101, 1)
            Case "VideoController"
                add_t(s_l102, 14)
            Case "Device_Floppy"
                add_t(s_l103, 3)
            Case "SoundDevice"
                add_t(s_l105, 5)
            Case "Keyboard"
                add_t(s_l106, 6)
            Case "Device_Computer"
                add_t(s_l107, 7)
            Case "Device_FloppyController"
                add_t(s_l108, 8)
            Case "Device_USB"
                add_t(s_l109, 9)
            Case "DesktopMonitor"
                add_t(s_l1010, 10)
            Case "PointingDevice"
                add_t(s_l1011, 11)
            Case "Device_COM"
                add_t(s_l1012, 12)
            Case "Processor"
                add_t(s_l1013, 13)
            Case "NetworkAdapterConfiguration"
                add_t(s_l1014, 14)
            Case "Device_System"
                add_t(s_l1015, 15)
            Case "Device_Modem"
                add_t(s_l1016, 14)
            Case "Device_PCMCIA"
                add_t(s_l1017, 14)
            Case "Device_Flash"
                add_t(s_l1018, 14)
            Case "Device_RAID"
                add_t(s_l1019, 14)
            Case "Device_IR"
                add_t(s_l10110, 14)
            Case "Device_Strimmer"
                add_t(s_l10111, 14)

            Case "Patch"
                itm = New ListViewItem(s_Item, 0)
                itm.Tag = ""

                l_patch.Items.Add(itm)
        End Select

        ' Resets the first 21 slots to Nothing, along with s_z and t_z, so the next record starts
        ' empty. s_Item must have at least 21 elements or Array.Clear throws.
        Array.Clear(s_Item, 0, 21)
        s_z = ""
        t_z = ""

    End Sub

    ''' <summary>
    ''' Adds the current record to trv1 as a node with text s_z, Tag t_z and icon i for both the
    ''' normal and the selected state. When k_Name is 1, meaning the first record of the section by
    ''' dev's count, it first creates a top-level node labelled s and keeps it in the field node.
    ''' </summary>
    Private Sub add_t(ByVal s As String, ByVal i As Integer)
        If k_Name = 1 Then
            node = New TreeNode(s, i, i)
            trv1.Nodes.Add(node)
            n1 = New TreeNode(s_z, i, i)
            n1.Tag = t_z

            node.Nodes.Add(n1)
        Else
            ' Later records hang under the node saved by an earlier call, so a section's first
            ' record has to pass through the k_Name = 1 branch before any other.
            n1 = New TreeNode(s_z, i, i)
            n1.Tag = t_z
            node.Nodes.Add(n1)


        End If
    End Sub

    ''' <summary>
    ''' Ends a section. It flushes the record still buffered after the last name pair, since dev
    ''' flushes only when the next record starts. It then zeroes k_Name and k_NameOld so that the
    ''' next section's first record creates its own tree node. Example: with three records, dev
    ''' flushes records 1 and 2, and prov flushes record 3 while k_Name is 3.
    ''' </summary>
    Private Sub prov()
        add_item(s_Item, l_Log)
        k_NameOld = 0
        k_Name = 0
        Array.Clear(s_Item, 0, 21)
        s_z = ""
        t_z = ""
    End Sub

    ''' <summary>
    ''' l_Drive gets eleven columns, and iml2 holds one image at index 0, which DiskDrive rows use.
    ''' </summary>
    Private Sub init_drive()
        iml2 = New System.Windows.Forms.ImageList
        l_Drive.SmallImageList = iml2

        l_Drive.View = System.Windows.Forms.View.Details
        l_Drive.Columns.Add(s_l18, 160, HorizontalAlignment.Center)
        l_Drive.Columns.Add(s_l19, 80, HorizontalAlignment.Center)
        l_Drive.Columns.Add(s_l20, 80, HorizontalAlignment.Center)
        l_Drive.Columns.Add(s_l21, 140, HorizontalAlignment.Center)
        l_Drive.Columns.Add(s_l22, 80, HorizontalAlignment.Center)
        l_Drive.Columns.Add(s_l23, 80, HorizontalAlignment.Center)
        l_Drive.Columns.Add(s_l24, 80, HorizontalAlignment.Center)
        l_Drive.Columns.Add(s_l25, 80, HorizontalAlignment.Center)
        l_Drive.Columns.Add(s_l26, 140, HorizontalAlignment.Center)
        l_Drive.Columns.Add(s_l27, 50, HorizontalAlignment.Center)
        l_Drive.Columns.Add(s_l271, 80, HorizontalAlignment.Center)
        iml2.Images.Add(p_dr.Image)

        SetHeader(Me, l_Drive)
    End Sub

    ''' <summary>
    ''' Twelve columns. iml3's six images take indices 0 to 5 in the order added, with p_p7 at index
    ''' 5, and the printer flag table in add_item depends on this order.
    ''' </summary>
    Private Sub init_prin()
        iml3 = New System.Windows.Forms.ImageList
        l_prin.SmallImageList = iml3

        l_prin.View = System.Windows.Forms.View.Details
        l_prin.Columns.Add(s_l28, 210, HorizontalAlignment.Center)
        l_prin.Columns.Add(s_l29, 70, HorizontalAlignment.Center)
        l_prin.Columns.Add(s_l30, 60, HorizontalAlignment.Center)
        l_prin.Columns.Add(s_l31, 120, HorizontalAlignment.Center)
        l_prin.Columns.Add(s_l32, 80, HorizontalAlignment.Center)
        l_prin.Columns.Add(s_l33, 80, HorizontalAlignment.Center)
        l_prin.Columns.Add(s_l34, 100, HorizontalAlignment.Left)
        l_prin.Columns.Add(s_l35, 110, HorizontalAlignment.Center)
        l_prin.Columns.Add(s_l36, 110, HorizontalAlignment.Center)
        l_prin.Columns.Add(s_l37, 90, HorizontalAlignment.Center)
        l_prin.Columns.Add(s_l38, 90, HorizontalAlignment.Center)
        l_prin.Columns.Add(s_l39, 90, HorizontalAlignment.Center)
        iml3.Images.Add(p_p1.Image)
        iml3.Images.Add(p_p2.Image)
        iml3.Images.Add(p_p3.Image)
        iml3.Images.Add(p_p4.Image)
        iml3.Images.Add(p_p5.Image)
        iml3.Images.Add(p_p7.Image)
        SetHeader(Me, l_prin)
    End Sub

    Private Sub init_share()

        l_share.View = System.Windows.Forms.View.Details
        l_share.Columns.Add(s_l40, 170, HorizontalAlignment.Left)
        l_share.Columns.Add(s_l41, 230, HorizontalAlignment.Left)
        l_share.Columns.Add(s_l42, 200, HorizontalAlignment.Left)
        l_share.Columns.Add(s_l43, 90, HorizontalAlignment.Center)
        l_share.Columns.Add(s_l44, 50, HorizontalAlignment.Center)
        SetHeader(Me, l_share)
    End Sub

    Private Sub init_mapp()
        l_mapp.View = System.Windows.Forms.View.Details
        l_mapp.Columns.Add(s_l45, 60, HorizontalAlignment.Left)
        l_mapp.Columns.Add(s_l46, 100, HorizontalAlignment.Left)
        l_mapp.Columns.Add(s_l47, 70, HorizontalAlignment.Left)
        l_mapp.Columns.Add(s_l48, 70, HorizontalAlignment.Center)
        l_mapp.Columns.Add(s_l49, 70, HorizontalAlignment.Center)
        l_mapp.Columns.Add(s_l50, 70, HorizontalAlignment.Center)
        l_mapp.Columns.Add(s_l51, 80, HorizontalAlignment.Left)
        l_mapp.Columns.Add(s_l52, 110, HorizontalAlignment.Left)
        l_mapp.Columns.Add(s_l53, 50, HorizontalAlignment.Center)
        SetHeader(Me, l_mapp)

    End Sub



    ''' <summary>
    ''' Reuses the existing iml1Prod instead of building a new image list.
    ''' </summary>
    Private Sub init_prod()

        l_prod.View = View.Details
        l_prod.SmallImageList = iml1Prod

        l_prod.Columns.Add(s_l54, 280, HorizontalAlignment.Left)
        l_prod.Columns.Add(s_l55, 110, HorizontalAlignment.Left)
        l_prod.Columns.Add(s_l56, 180, HorizontalAlignment.Left)
        l_prod.Columns.Add(s_l57, 80, HorizontalAlignment.Center)
        SetHeader(Me, l_prod)

    End Sub

    Private Sub init_prog()

        l_prog.View = System.Windows.Forms.View.Details
        l_prog.Columns.Add(s_l58, 430, HorizontalAlignment.Left)
        l_prog.Columns.Add(s_l59, 110, HorizontalAlignment.Left)
        l_prog.Columns.Add(s_l60, 150, HorizontalAlignment.Left)

        SetHeader(Me, l_prog)
    End Sub

    ''' <summary>
    ''' Header texts are added in the order s_l63, s_l62, s_l61, s_l64, so column 0 of a
    ''' StartupCommand row sits under s_l63.
    ''' </summary>
    Private Sub init_startup()
        l_star.View = System.Windows.Forms.View.Details
        l_star.Columns.Add(s_l63, 370, HorizontalAlignment.Left)
        l_star.Columns.Add(s_l62, 320, HorizontalAlignment.Left)
        l_star.Columns.Add(s_l61, 150, HorizontalAlignment.Left)
        l_star.Columns.Add(s_l64, 150, HorizontalAlignment.Left)
        SetHeader(Me, l_star)
    End Sub

    Private Sub init_proc()
        l_proc.View = System.Windows.Forms.View.Details
        l_proc.Columns.Add(s_l65, 170, HorizontalAlignment.Left)
        l_proc.Columns.Add(s_l66, 390, HorizontalAlignment.Left)
        l_proc.Columns.Add(s_l67, 100, HorizontalAlignment.Center)
        SetHeader(Me, l_proc)
    End Sub

    Private Sub init_patch()
        l_patch.View = System.Windows.Forms.View.Details
        l_patch.Columns.Add(s_l10112, 120, HorizontalAlignment.Left)
        l_patch.Columns.Add(s_l10113, 120, HorizontalAlignment.Left)
        l_patch.Columns.Add(s_l10114, 120, HorizontalAlignment.Left)
        l_patch.Columns.Add(s_l10115, 120, HorizontalAlignment.Left)
        l_patch.Columns.Add(s_l10116, 120, HorizontalAlignment.Left)
        l_patch.Columns.Add(s_l10117, 120, HorizontalAlignment.Left)
        SetHeader(Me, l_patch)
    End Sub

#End Region
    ''' <summary>
    ''' Loads sixteen images, p0 to p15, at indices 0 to 15 of trv1's image list. Every icon index
    ''' passed to add_t in add_item refers to this order, so inserting or reordering images shifts
    ''' them all.
    ''' </summary>
    Private Sub init_trv()
        iml4 = New ImageList
        trv1.ImageList = iml4

        iml4.Images.Add(p0.Image)
        iml4.Images.Add(p1.Image)
        iml4.Images.Add(p2.Image)
        iml4.Images.Add(p3.Image)
        iml4.Images.Add(p4.Image)
        iml4.Images.Add(p5.Image)
        iml4.Images.Add(p6.Image)
        iml4.Images.Add(p7.Image)
        iml4.Images.Add(p8.Image)
        iml4.Images.Add(p9.Image)
        iml4.Images.Add(p10.Image)
        iml4.Images.Add(p11.Image)
        iml4.Images.Add(p12.Image)
        iml4.Images.Add(p13.Image)
        iml4.Images.Add(p14.Image)
        iml4.Images.Add(p15.Image)
    End Sub

    ''' <summary>
    ''' Copies values from the other tabs into the general summary labels. t_hdd and free_hdd are
    ''' the running totals built in add_item's LogicalDisk branch, so this shows complete totals
    ''' only after every logical disk record has been flushed.
    ''' </summary>
    Private Sub add_gener()
        g_name.Text = t_name.Text
        g_user.Text = t_user.Text
        g_domain.Text = t_domain.Text
        g_manufacturer.Text = t_Manufacturer.Text
        g_model.Text = t_Model.Text
        g_mem.Text = g_mint

        g_manuf.Text = b_manuf.Text
        g_product.Text = b_product.Text
        g_biname.Text = bi_Name.Text

        g_cap.Text = w_cap.Text
        g_ver.Text = w_ver.Text
        g_virtmem.Text = w_virtmem.Text

        g_ip.Text = n_ip.Text
        g_mac.Text = n_mac.Text

        g_version.Text = Version
        g_date.Text = d_S
        g_time.Text = t_S

        g_prname.Text = pr_name.Text
        g_clCur.Text = pr_clCur.Text
        g_c.Text = pr_c.Text


        g_t_hdd.Text = t_hdd
        g_free_hdd.Text = free_hdd

        g_v_name.Text = v_name.Text
        g_vram.Text = v_Ram.Text
    End Sub

    ''' <summary>
    ''' Opens frmShowChanges as a modal dialog owned by this form, but only when n_Comp is
    ''' non-empty; otherwise the click does nothing.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click

        If n_Comp <> "" Then
            Dim fr As New frmShowChanges
            fr.ShowDialog(Me)
        End If


    End Sub

    ''' <summary>
    ''' Each ColumnClick handler installs a new MListViewItemComparer for the clicked column index.
    ''' Assigning ListViewItemSorter makes the ListView re-sort at once, and Mset_header then
    ''' receives the column and the list that raised the event.
    ''' </summary>
    Private Sub l_mem_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles l_mem.ColumnClick
        l_mem.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, CType(sender, ListView))
    End Sub

    Private Sub l_Drive_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles l_Drive.ColumnClick
        l_Drive.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, CType(sender, ListView))
    End Sub

    Private Sub l_Log_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles l_Log.ColumnClick
        l_Log.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, CType(sender, ListView))
    End Sub

    Private Sub l_Prin_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles l_prin.ColumnClick
        l_prin.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, CType(sender, ListView))
    End Sub

    Private Sub l_patch_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles l_patch.ColumnClick
        l_patch.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, CType(sender, ListView))
    End Sub

    Private Sub l_prod_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles l_prod.ColumnClick
        l_prod.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, CType(sender, ListView))
    End Sub

    Private Sub l_prog_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles l_prog.ColumnClick
        l_prog.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, CType(sender, ListView))
    End Sub

    Private Sub l_start_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles l_star.ColumnClick
        l_star.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, CType(sender, ListView))
    End Sub

    Private Sub l_proc_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles l_proc.ColumnClick
        l_proc.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, CType(sender, ListView))
    End Sub

    Private Sub l_share_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles l_share.ColumnClick
        l_share.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, CType(sender, ListView))
    End Sub

    Private Sub l_mapp_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles l_mapp.ColumnClick
        l_mapp.ListViewItemSorter = New MListViewItemComparer(e.Column)
        Mset_header(e.Column, CType(sender, ListView))
    End Sub

    ''' <summary>
    ''' Calls SaveLsv once for each of the eleven list views set up in this file. Closing is raised
    ''' before the form goes away, so the lists still hold their columns and rows at this point.
    ''' </summary>
    Private Sub frmShowCfk_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        SaveLsv(Me, l_patch)
        SaveLsv(Me, l_prod)
        SaveLsv(Me, l_prog)
        SaveLsv(Me, l_star)
        SaveLsv(Me, l_proc)
        SaveLsv(Me, l_mem)
        SaveLsv(Me, l_Drive)
        SaveLsv(Me, l_Log)
        SaveLsv(Me, l_prin)
        SaveLsv(Me, l_mapp)
        SaveLsv(Me, l_share)
    End Sub

#End Region

End Class
