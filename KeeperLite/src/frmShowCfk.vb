' Declares the state of a Windows Forms form class derived from KeeperLite.Parent, with no logic
' of its own. It holds public strings, counters, tree and list-view working values, and Friend
' WithEvents references to the tab pages, group boxes, labels, text boxes, list views, tree view
' and picture boxes of its layout. No declaration here has an initializer. Every String, object
' and array field therefore starts as Nothing, each Integer as 0 and the Boolean as False, until
' some code assigns it.
Imports System.Data.OleDb
Imports Microsoft.VisualBasic
Imports System
Imports System.IO
Imports Microsoft.Win32

Imports System.Security.Cryptography
Imports System.Object
''--------------------------------------------------   Printer
Imports System.Drawing.Printing
Imports System.Windows.Forms

Partial Public Class frmShowCfk
    Inherits KeeperLite.Parent


    ''' <summary>
    ''' Public String fields default to Nothing rather than an empty string, so concatenating them
    ''' is harmless but calling a method on one before it is assigned throws NullReferenceException.
    ''' </summary>
    Public f_Path As String
    Public f_N As String
    ''' <summary>
    ''' F2 is only a reference slot for a FileInfo; no object exists until one is created and
    ''' assigned, so F2.Exists or F2.Length fails on an unassigned form.
    ''' </summary>
    Public F2 As System.IO.FileInfo
    Public s1, s2, s3, s4 As String

    ''' <summary>
    ''' The suffixes of this batch do not run in plain numeric order: s_l271 sits between s_l27 and
    ''' s_l28, and s_l1010 follows s_l109. Anyone adding or searching for a field by number should
    ''' check the whole list.
    ''' </summary>
    Public s_l1, s_l2, s_l3, s_l4, s_l5, s_l6, s_l7, s_l8, s_l9, s_l10, s_l11 As String
    Public s_l12, s_l13, s_l14, s_l15, s_l16, s_l17, s_l18, s_l19, s_l20, s_l21 As String
    Public s_l22, s_l23, s_l24, s_l25, s_l26, s_l27, s_l271, s_l28, s_l29, s_l30 As String
    Public s_l31, s_l32, s_l33, s_l34, s_l35, s_l36, s_l37, s_l38, s_l39, s_l40 As String
    Public s_l41, s_l42, s_l43, s_l44, s_l45, s_l46, s_l47, s_l48, s_l49, s_l50 As String
    Public s_l51, s_l52, s_l53, s_l54, s_l55, s_l56, s_l57, s_l58, s_l59, s_l60 As String
    Public s_l61, s_l62, s_l63, s_l64, s_l65, s_l66, s_l67 As String
    ''' <summary>
    ''' Several variables share one As String clause per line, so each name on the line is its own
    ''' independent String field, not an array.
    ''' </summary>
    Public s_l100, s_l101, s_l102, s_l103, s_l104, s_l105, s_l106, s_l107, s_l108, s_l109, s_l1010 As String
    Public s_l1011, s_l1012, s_l1013, s_l1014, s_l1015, s_l1016, s_l1017, s_l1018, s_l1019, s_l10110, s_l10111, s_l10112, s_l10113, s_l10114, s_l10115 As String
    Public s_l10116, s_l10117 As String
    ''' <summary>
    ''' Version is an instance field, so each open copy of the form keeps its own value.
    ''' </summary>
    Public Version As String

    Public d_S As String
    Public t_S As String

    ''' <summary>
    ''' Being Const, m_m is fixed at compile time and substituted wherever it is used. Changing 35
    ''' here changes every such use after a rebuild, and Private keeps it invisible outside this
    ''' class.
    ''' </summary>
    Private Const m_m As Integer = 35

    ''' <summary>
    ''' a_S is declared without bounds, so it is Nothing until ReDim or an array assignment gives it
    ''' storage. Indexing it or reading Length before then throws, and UBound on it fails the same
    ''' way.
    ''' </summary>
    Public a_S() As String

    Public Name_Section As String
    ''' <summary>
    ''' begin_section starts as False on every new instance, so any logic that depends on it sees
    ''' False until code sets it.
    ''' </summary>
    Public begin_section As Boolean
    Public Name_Par As String
    Public Value_Par As String
    ''' <summary>
    ''' k_Name and k_NameOld both start at 0, so a comparison between them on a fresh form finds
    ''' them equal until one is assigned.
    ''' </summary>
    Public k_Name As Integer
    Public k_NameOld As Integer
    ''' <summary>
    ''' itm holds at most one ListViewItem reference at a time. Storing a new item here replaces the
    ''' reference but does not remove the earlier item from any list it was added to.
    ''' </summary>
    Private itm As ListViewItem
    ''' <summary>
    ''' Each of the four ImageList fields is a separate component. An ImageList supplies images to a
    ''' ListView or TreeView only when assigned to that control's image-list property, and an image
    ''' index refers to the position inside whichever list is attached.
    ''' </summary>
    Private iml1 As ImageList
    Private iml2 As ImageList
    Private iml3 As ImageList
    Private iml4 As ImageList

    ''' <summary>
    ''' Like a_S, s_Item has no storage until it is assigned or ReDim'd. ReDim without Preserve
    ''' discards any strings already stored in it.
    ''' </summary>
    Private s_Item() As String

    ''' <summary>
    ''' Ind_Image is a plain Integer starting at 0, which is also the first valid position in an
    ''' ImageList.
    ''' </summary>
    Public Ind_Image As Integer
    ''' <summary>
    ''' node and n1 are references only. Assigning a TreeNode to them does not add it to any
    ''' TreeView, and a TreeNode can belong to only one parent collection at a time.
    ''' </summary>
    Public node As TreeNode
    Public n1 As TreeNode
    Public s_z As String
    Public t_z As String

    ''' <summary>
    ''' These Integers are 32-bit signed, so they hold at most 2,147,483,647. Converting a larger
    ''' Long or Double into one of them raises OverflowException instead of wrapping.
    ''' </summary>
    Public g_mint As Integer
    Public t_hdd As Integer
    Public free_hdd As Integer
    ''' <summary>
    ''' iml1Prod is a fifth ImageList, kept separate from iml1 to iml4, so images added to one list
    ''' are not visible through the others.
    ''' </summary>
    Private iml1Prod As ImageList

    ''' <summary>
    ''' An IContainer groups components so they can be disposed together. It stays Nothing until a
    ''' container object is created and assigned.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Friend makes each control visible across the assembly, and WithEvents lets methods with
    ''' Handles clauses receive its events. Assigning a different control object to one of these
    ''' fields detaches those handlers from the old object and attaches them to the new one.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents Label107 As System.Windows.Forms.Label
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The g_ text boxes, like the other text boxes below, are only declared here. Until each is
    ''' constructed and assigned, reading or setting its Text throws NullReferenceException.
    ''' </summary>
    Friend WithEvents g_cap As System.Windows.Forms.TextBox
    Friend WithEvents Label113 As System.Windows.Forms.Label
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents g_ver As System.Windows.Forms.TextBox
    Friend WithEvents g_virtmem As System.Windows.Forms.TextBox
    Friend WithEvents Label116 As System.Windows.Forms.Label
    Friend WithEvents g_t_hdd As System.Windows.Forms.TextBox
    Friend WithEvents Label129 As System.Windows.Forms.Label
    Friend WithEvents g_free_hdd As System.Windows.Forms.TextBox
    Friend WithEvents Label128 As System.Windows.Forms.Label
    Friend WithEvents Label130 As System.Windows.Forms.Label
    Friend WithEvents g_v_name As System.Windows.Forms.TextBox
    Friend WithEvents g_vram As System.Windows.Forms.TextBox
    Friend WithEvents Label132 As System.Windows.Forms.Label
    Friend WithEvents Label127 As System.Windows.Forms.Label
    Friend WithEvents Label124 As System.Windows.Forms.Label
    Friend WithEvents g_prname As System.Windows.Forms.TextBox
    Friend WithEvents Label126 As System.Windows.Forms.Label
    Friend WithEvents g_c As System.Windows.Forms.TextBox
    Friend WithEvents g_clCur As System.Windows.Forms.TextBox
    Friend WithEvents Label108 As System.Windows.Forms.Label
    Friend WithEvents g_manuf As System.Windows.Forms.TextBox
    Friend WithEvents g_product As System.Windows.Forms.TextBox
    Friend WithEvents Label109 As System.Windows.Forms.Label
    Friend WithEvents Label111 As System.Windows.Forms.Label
    Friend WithEvents g_biname As System.Windows.Forms.TextBox
    Friend WithEvents g_domain As System.Windows.Forms.TextBox
    Friend WithEvents Label106 As System.Windows.Forms.Label
    Friend WithEvents Label104 As System.Windows.Forms.Label
    Friend WithEvents g_name As System.Windows.Forms.TextBox
    Friend WithEvents Label105 As System.Windows.Forms.Label
    Friend WithEvents g_user As System.Windows.Forms.TextBox
    Friend WithEvents g_manufacturer As System.Windows.Forms.TextBox
    Friend WithEvents Label102 As System.Windows.Forms.Label
    Friend WithEvents Label117 As System.Windows.Forms.Label
    Friend WithEvents g_model As System.Windows.Forms.TextBox
    Friend WithEvents g_mem As System.Windows.Forms.TextBox
    Friend WithEvents Label103 As System.Windows.Forms.Label
    Friend WithEvents Label119 As System.Windows.Forms.Label
    Friend WithEvents g_ip As System.Windows.Forms.TextBox
    Friend WithEvents Label118 As System.Windows.Forms.Label
    Friend WithEvents g_mac As System.Windows.Forms.TextBox
    Friend WithEvents g_date As System.Windows.Forms.TextBox
    Friend WithEvents Label122 As System.Windows.Forms.Label
    Friend WithEvents g_version As System.Windows.Forms.TextBox
    Friend WithEvents g_time As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' TabPage11 and TabControl2 are separate objects. A TabPage shows only after it is added to
    ''' some TabControl's TabPages collection, and that placement is not fixed by these
    ''' declarations.
    ''' </summary>
    Friend WithEvents TabPage11 As System.Windows.Forms.TabPage
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage13 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents bi_stat As System.Windows.Forms.TextBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents bi_ver As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents bi_numb As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents bi_smbios As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents bi_date As System.Windows.Forms.TextBox
    Friend WithEvents bi_man As System.Windows.Forms.TextBox
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents bi_Name As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents b_version As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents b_SerialNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents b_product As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents b_Model As System.Windows.Forms.TextBox
    Friend WithEvents b_manuf As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents b_name As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents t_status As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents t_Memory As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents t_SystemType As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents t_Description As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents t_Model As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents t_Manufacturer As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents t_domain As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents t_user As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents t_name As System.Windows.Forms.TextBox
    Friend WithEvents TabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents Label112 As System.Windows.Forms.Label
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox9 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' l_mem is a ListView. Items added to it show under its columns only when its View is Details
    ''' and columns have been added, since extra subitems beyond the column count are not displayed.
    ''' </summary>
    Friend WithEvents l_mem As System.Windows.Forms.ListView
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents pr_status As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents pr_type As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents pr_v As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents pr_ver As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents pr_id As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents pr_data As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents pr_adr As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents pr_soc As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pr_l2 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents pr_ext As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents pr_man As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents pr_Max As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents pr_clCur As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents pr_descr As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents pr_c As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents pr_name As System.Windows.Forms.TextBox
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents p_dr As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' l_Drive and p_dr are declared next to each other but share no link here. Any relation
    ''' between the list and the picture box comes only from code that uses both.
    ''' </summary>
    Friend WithEvents l_Drive As System.Windows.Forms.ListView
    Friend WithEvents GroupBox19 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox18 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox17 As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents w_status As System.Windows.Forms.TextBox
    Friend WithEvents l234 As System.Windows.Forms.Label
    Friend WithEvents w_dir As System.Windows.Forms.TextBox
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents w_packMim As System.Windows.Forms.TextBox
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents w_packm As System.Windows.Forms.TextBox
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents w_sn As System.Windows.Forms.TextBox
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents w_totalvizmemsize As System.Windows.Forms.TextBox
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents w_virtmemsize As System.Windows.Forms.TextBox
    Friend WithEvents Label54 As System.Windows.Forms.Label
    Friend WithEvents w_virtmem As System.Windows.Forms.TextBox
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents w_physmem As System.Windows.Forms.TextBox
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents w_ostype As System.Windows.Forms.TextBox
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents w_org As System.Windows.Forms.TextBox
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents w_date As System.Windows.Forms.TextBox
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents w_man As System.Windows.Forms.TextBox
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents w_set As System.Windows.Forms.TextBox
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents w_ver As System.Windows.Forms.TextBox
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents w_code As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents w_type As System.Windows.Forms.TextBox
    Friend WithEvents w_build As System.Windows.Forms.TextBox
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents w_cap As System.Windows.Forms.TextBox
    Friend WithEvents TabPage15 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' trv1 is the only TreeView declared here. Nodes held in node or n1 appear in it only after
    ''' being added to trv1.Nodes or to a node already inside it.
    ''' </summary>
    Friend WithEvents trv1 As System.Windows.Forms.TreeView
    Friend WithEvents p12 As System.Windows.Forms.PictureBox
    Friend WithEvents p13 As System.Windows.Forms.PictureBox
    Friend WithEvents p14 As System.Windows.Forms.PictureBox
    Friend WithEvents p15 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' The picture boxes p0 through p15 are declared out of numeric order, with p0 and p1 last.
    ''' Code that relies on their numbering must name each field, because declaration order gives no
    ''' index.
    ''' </summary>
    Friend WithEvents p8 As System.Windows.Forms.PictureBox
    Friend WithEvents p9 As System.Windows.Forms.PictureBox
    Friend WithEvents p10 As System.Windows.Forms.PictureBox
    Friend WithEvents p11 As System.Windows.Forms.PictureBox
    Friend WithEvents p3 As System.Windows.Forms.PictureBox
    Friend WithEvents p4 As System.Windows.Forms.PictureBox
    Friend WithEvents p2 As System.Windows.Forms.PictureBox
    Friend WithEvents p5 As System.Windows.Forms.PictureBox
    Friend WithEvents p6 As System.Windows.Forms.PictureBox
    Friend WithEvents p7 As System.Windows.Forms.PictureBox
    Friend WithEvents p1 As System.Windows.Forms.PictureBox
    Friend WithEvents p0 As System.Windows.Forms.PictureBox
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' l_prod, l_prog, l_star and l_proc are four distinct ListView controls on separate pages.
    ''' Filling one never affects the item collections of the others.
    ''' </summary>
    Friend WithEvents l_prod As System.Windows.Forms.ListView
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents l_prog As System.Windows.Forms.ListView
    Friend WithEvents TabPage16 As System.Windows.Forms.TabPage
    Friend WithEvents l_star As System.Windows.Forms.ListView
    Friend WithEvents TabPage17 As System.Windows.Forms.TabPage
    Friend WithEvents l_proc As System.Windows.Forms.ListView
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' TabControl4 and its TabPage9 are further independent tab controls. Selecting a page in one
    ''' TabControl does not change the selected page of any other.
    ''' </summary>
    Friend WithEvents TabControl4 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox22 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox21 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox20 As System.Windows.Forms.GroupBox
    Friend WithEvents Label100 As System.Windows.Forms.Label
    ''' <summary>
    ''' l_mapp is the last ListView declared. Like the others, it starts as Nothing until it is
    ''' created and assigned.
    ''' </summary>
    Friend WithEvents l_mapp As System.Windows.Forms.ListView
End Class
