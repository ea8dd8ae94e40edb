Partial Class frmSprPeopleNew
    Inherits KeeperLite.Parent

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSprPeopleNew))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.ppD = New System.Windows.Forms.PictureBox
        Me.pctDepot = New System.Windows.Forms.PictureBox
        Me.pctIP = New System.Windows.Forms.PictureBox
        Me.pct5 = New System.Windows.Forms.PictureBox
        Me.pct4 = New System.Windows.Forms.PictureBox
        Me.pct3 = New System.Windows.Forms.PictureBox
        Me.pct2 = New System.Windows.Forms.PictureBox
        Me.pct1 = New System.Windows.Forms.PictureBox
        Me.TabControl2 = New System.Windows.Forms.TabControl
        Me.TabPage6 = New System.Windows.Forms.TabPage
        Me.Button39 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtPhoneBFirm = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtFioBFirm = New System.Windows.Forms.TextBox
        Me.TabPage7 = New System.Windows.Forms.TabPage
        Me.Button40 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtPhoneSFirm = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtFioSFirm = New System.Windows.Forms.TextBox
        Me.TabPage8 = New System.Windows.Forms.TabPage
        Me.Button41 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtPhoneRFirm = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.txtFioRFirm = New System.Windows.Forms.TextBox
        Me.txtNoteFirm = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtFloorFirm = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtRoomFirm = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtEMailFirm = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtFaxFirm = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPhoneFirm = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtUAdrFirm = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtAdrFirm = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtNameFirm = New System.Windows.Forms.TextBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.TabControl3 = New System.Windows.Forms.TabControl
        Me.TabPage9 = New System.Windows.Forms.TabPage
        Me.Button42 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtPhoneBShop = New System.Windows.Forms.TextBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.txtFioBShop = New System.Windows.Forms.TextBox
        Me.txtNoteShop = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtFloorShop = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtRoomShop = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtEMailShop = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtFaxShop = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtPhoneShop = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtUAdrShop = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtAdrShop = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.txtNameShop = New System.Windows.Forms.TextBox
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.TabControl4 = New System.Windows.Forms.TabControl
        Me.TabPage10 = New System.Windows.Forms.TabPage
        Me.Button47 = New System.Windows.Forms.Button
        Me.Button13 = New System.Windows.Forms.Button
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtPhoneBSite = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtFioBSite = New System.Windows.Forms.TextBox
        Me.txtNoteSite = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.txtFloorSite = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.txtRoomSite = New System.Windows.Forms.TextBox
        Me.Label32 = New System.Windows.Forms.Label
        Me.txtEMailSite = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.txtFaxSite = New System.Windows.Forms.TextBox
        Me.Label34 = New System.Windows.Forms.Label
        Me.txtPhoneSite = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.txtUAdrSite = New System.Windows.Forms.TextBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.txtAdrSite = New System.Windows.Forms.TextBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.txtNameSite = New System.Windows.Forms.TextBox
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.TabControl5 = New System.Windows.Forms.TabControl
        Me.TabPage11 = New System.Windows.Forms.TabPage
        Me.Button15 = New System.Windows.Forms.Button
        Me.cPeopleI = New System.Windows.Forms.CheckBox
        Me.Button65 = New System.Windows.Forms.Button
        Me.Button48 = New System.Windows.Forms.Button
        Me.Button21 = New System.Windows.Forms.Button
        Me.Label56 = New System.Windows.Forms.Label
        Me.txtPlaceS = New System.Windows.Forms.TextBox
        Me.Label55 = New System.Windows.Forms.Label
        Me.cmbDomainS = New System.Windows.Forms.ComboBox
        Me.Label54 = New System.Windows.Forms.Label
        Me.txtNetNameS = New System.Windows.Forms.TextBox
        Me.txtTnS = New System.Windows.Forms.TextBox
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.txtNFileIS = New System.Windows.Forms.TextBox
        Me.txtSotS = New System.Windows.Forms.TextBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.Button16 = New System.Windows.Forms.Button
        Me.Label48 = New System.Windows.Forms.Label
        Me.txtEMailS = New System.Windows.Forms.TextBox
        Me.txtNFileS = New System.Windows.Forms.TextBox
        Me.Label41 = New System.Windows.Forms.Label
        Me.Button17 = New System.Windows.Forms.Button
        Me.txtPadS = New System.Windows.Forms.TextBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.Label52 = New System.Windows.Forms.Label
        Me.txtDateUv = New System.Windows.Forms.DateTimePicker
        Me.Label49 = New System.Windows.Forms.Label
        Me.Button18 = New System.Windows.Forms.Button
        Me.Button19 = New System.Windows.Forms.Button
        Me.txtDatePr = New System.Windows.Forms.DateTimePicker
        Me.Button20 = New System.Windows.Forms.Button
        Me.TabPage12 = New System.Windows.Forms.TabPage
        Me.Button22 = New System.Windows.Forms.Button
        Me.Button23 = New System.Windows.Forms.Button
        Me.Button24 = New System.Windows.Forms.Button
        Me.txtDopIS = New System.Windows.Forms.TextBox
        Me.Label64 = New System.Windows.Forms.Label
        Me.Label63 = New System.Windows.Forms.Label
        Me.Label60 = New System.Windows.Forms.Label
        Me.txtMACS = New System.Windows.Forms.TextBox
        Me.txtParS = New System.Windows.Forms.TextBox
        Me.Label61 = New System.Windows.Forms.Label
        Me.txtDNS2S = New System.Windows.Forms.TextBox
        Me.Label62 = New System.Windows.Forms.Label
        Me.txtDNS1S = New System.Windows.Forms.TextBox
        Me.Label59 = New System.Windows.Forms.Label
        Me.txtShS = New System.Windows.Forms.TextBox
        Me.Label58 = New System.Windows.Forms.Label
        Me.txtMS = New System.Windows.Forms.TextBox
        Me.Label57 = New System.Windows.Forms.Label
        Me.txtIPS = New System.Windows.Forms.TextBox
        Me.lsvNetS = New System.Windows.Forms.ListView
        Me.pctNet = New System.Windows.Forms.PictureBox
        Me.TabPage13 = New System.Windows.Forms.TabPage
        Me.cService = New System.Windows.Forms.CheckBox
        Me.cMol = New System.Windows.Forms.CheckBox
        Me.txtNoteS = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.TabPage17 = New System.Windows.Forms.TabPage
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.Button43 = New System.Windows.Forms.Button
        Me.Button44 = New System.Windows.Forms.Button
        Me.trvServiceS = New System.Windows.Forms.TreeView
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.Button45 = New System.Windows.Forms.Button
        Me.Button46 = New System.Windows.Forms.Button
        Me.trvMolS = New System.Windows.Forms.TreeView
        Me.Button14 = New System.Windows.Forms.Button
        Me.Label39 = New System.Windows.Forms.Label
        Me.txtFloorS = New System.Windows.Forms.TextBox
        Me.Label40 = New System.Windows.Forms.Label
        Me.txtRoomS = New System.Windows.Forms.TextBox
        Me.Label42 = New System.Windows.Forms.Label
        Me.txtFaxS = New System.Windows.Forms.TextBox
        Me.Label43 = New System.Windows.Forms.Label
        Me.txtPhoneS = New System.Windows.Forms.TextBox
        Me.Label44 = New System.Windows.Forms.Label
        Me.txtAdrS = New System.Windows.Forms.TextBox
        Me.Label45 = New System.Windows.Forms.Label
        Me.txtDolS = New System.Windows.Forms.TextBox
        Me.Label46 = New System.Windows.Forms.Label
        Me.txtFioS = New System.Windows.Forms.TextBox
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.TabControl6 = New System.Windows.Forms.TabControl
        Me.TabPage14 = New System.Windows.Forms.TabPage
        Me.Button30 = New System.Windows.Forms.Button
        Me.cPlaceI = New System.Windows.Forms.CheckBox
        Me.Button66 = New System.Windows.Forms.Button
        Me.Button49 = New System.Windows.Forms.Button
        Me.txtNoteP = New System.Windows.Forms.TextBox
        Me.Label75 = New System.Windows.Forms.Label
        Me.Button25 = New System.Windows.Forms.Button
        Me.Label72 = New System.Windows.Forms.Label
        Me.txtPeopleP = New System.Windows.Forms.TextBox
        Me.Label73 = New System.Windows.Forms.Label
        Me.cmbDomainP = New System.Windows.Forms.ComboBox
        Me.Label74 = New System.Windows.Forms.Label
        Me.txtNetNameP = New System.Windows.Forms.TextBox
        Me.Label76 = New System.Windows.Forms.Label
        Me.txtNFileIP = New System.Windows.Forms.TextBox
        Me.txtEMailP = New System.Windows.Forms.TextBox
        Me.txtNFileP = New System.Windows.Forms.TextBox
        Me.Label79 = New System.Windows.Forms.Label
        Me.Label81 = New System.Windows.Forms.Label
        Me.Button26 = New System.Windows.Forms.Button
        Me.Button27 = New System.Windows.Forms.Button
        Me.Button28 = New System.Windows.Forms.Button
        Me.Button29 = New System.Windows.Forms.Button
        Me.Button31 = New System.Windows.Forms.Button
        Me.TabPage15 = New System.Windows.Forms.TabPage
        Me.Button32 = New System.Windows.Forms.Button
        Me.Button33 = New System.Windows.Forms.Button
        Me.Button34 = New System.Windows.Forms.Button
        Me.txtDopIP = New System.Windows.Forms.TextBox
        Me.Label83 = New System.Windows.Forms.Label
        Me.Label84 = New System.Windows.Forms.Label
        Me.Label85 = New System.Windows.Forms.Label
        Me.txtMACP = New System.Windows.Forms.TextBox
        Me.txtParP = New System.Windows.Forms.TextBox
        Me.Label86 = New System.Windows.Forms.Label
        Me.txtDNS2P = New System.Windows.Forms.TextBox
        Me.Label87 = New System.Windows.Forms.Label
        Me.txtDNS1P = New System.Windows.Forms.TextBox
        Me.Label88 = New System.Windows.Forms.Label
        Me.txtShP = New System.Windows.Forms.TextBox
        Me.Label89 = New System.Windows.Forms.Label
        Me.txtMP = New System.Windows.Forms.TextBox
        Me.Label90 = New System.Windows.Forms.Label
        Me.txtIpP = New System.Windows.Forms.TextBox
        Me.lsvP = New System.Windows.Forms.ListView
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.TabPage16 = New System.Windows.Forms.TabPage
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Button37 = New System.Windows.Forms.Button
        Me.Button38 = New System.Windows.Forms.Button
        Me.trvServiceP = New System.Windows.Forms.TreeView
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Button36 = New System.Windows.Forms.Button
        Me.Button35 = New System.Windows.Forms.Button
        Me.trvMolP = New System.Windows.Forms.TreeView
        Me.Label65 = New System.Windows.Forms.Label
        Me.txtFloorP = New System.Windows.Forms.TextBox
        Me.Label66 = New System.Windows.Forms.Label
        Me.txtRoomP = New System.Windows.Forms.TextBox
        Me.Label67 = New System.Windows.Forms.Label
        Me.txtFaxP = New System.Windows.Forms.TextBox
        Me.Label68 = New System.Windows.Forms.Label
        Me.txtPhoneP = New System.Windows.Forms.TextBox
        Me.Label69 = New System.Windows.Forms.Label
        Me.txtAdrP = New System.Windows.Forms.TextBox
        Me.Label70 = New System.Windows.Forms.Label
        Me.txtHarP = New System.Windows.Forms.TextBox
        Me.Label71 = New System.Windows.Forms.Label
        Me.txtNameP = New System.Windows.Forms.TextBox
        Me.TabPage18 = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.pNFile1 = New System.Windows.Forms.PictureBox
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.txtNFile1 = New System.Windows.Forms.TextBox
        Me.Button50 = New System.Windows.Forms.Button
        Me.Button51 = New System.Windows.Forms.Button
        Me.Label82 = New System.Windows.Forms.Label
        Me.txtPeopleD = New System.Windows.Forms.TextBox
        Me.txtNoteD = New System.Windows.Forms.TextBox
        Me.Label80 = New System.Windows.Forms.Label
        Me.TabControl7 = New System.Windows.Forms.TabControl
        Me.TabPage19 = New System.Windows.Forms.TabPage
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.Button63 = New System.Windows.Forms.Button
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Button62 = New System.Windows.Forms.Button
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.pct1dev = New System.Windows.Forms.PictureBox
        Me.trv1dev = New System.Windows.Forms.TreeView
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.item_move = New System.Windows.Forms.ToolStripMenuItem
        Me.Item_Details = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItem11 = New System.Windows.Forms.ToolStripMenuItem
        Me.item_clone = New System.Windows.Forms.ToolStripMenuItem
        Me.ItemPlan = New System.Windows.Forms.ToolStripMenuItem
        Me.itemHistory = New System.Windows.Forms.ToolStripMenuItem
        Me.itemHistoryMove = New System.Windows.Forms.ToolStripMenuItem
        Me.item_showOutlay = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem17 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem8 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem19 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem21 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem22 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem20 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem23 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem24 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem50 = New System.Windows.Forms.ToolStripMenuItem
        Me.lsv1dev = New System.Windows.Forms.ListView
        Me.Button57 = New System.Windows.Forms.Button
        Me.Button58 = New System.Windows.Forms.Button
        Me.Button56 = New System.Windows.Forms.Button
        Me.Button59 = New System.Windows.Forms.Button
        Me.Button54 = New System.Windows.Forms.Button
        Me.Button60 = New System.Windows.Forms.Button
        Me.Button55 = New System.Windows.Forms.Button
        Me.Button61 = New System.Windows.Forms.Button
        Me.Button53 = New System.Windows.Forms.Button
        Me.Button52 = New System.Windows.Forms.Button
        Me.Label77 = New System.Windows.Forms.Label
        Me.txtAdrD = New System.Windows.Forms.TextBox
        Me.Label78 = New System.Windows.Forms.Label
        Me.txtNameD = New System.Windows.Forms.TextBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Button6 = New System.Windows.Forms.Button
        Me.TextBoxName = New System.Windows.Forms.TextBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Button70 = New System.Windows.Forms.Button
        Me.Button69 = New System.Windows.Forms.Button
        Me.trv1 = New System.Windows.Forms.TreeView
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem3 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem4 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem5 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem10 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem7 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem30 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem31 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem40 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem32 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem25 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem26 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem27 = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItem28 = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.ToolTip2 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip3 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip4 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip5 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTip6 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.ppD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctDepot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pctIP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl2.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabControl3.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabControl4.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabControl5.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        Me.TabPage12.SuspendLayout()
        CType(Me.pctNet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage13.SuspendLayout()
        Me.TabPage17.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabControl6.SuspendLayout()
        Me.TabPage14.SuspendLayout()
        Me.TabPage15.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage16.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.TabPage18.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pNFile1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl7.SuspendLayout()
        Me.TabPage19.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.pct1dev, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage18)
        Me.TabControl1.Location = New System.Drawing.Point(6, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(609, 527)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.ppD)
        Me.TabPage1.Controls.Add(Me.pctDepot)
        Me.TabPage1.Controls.Add(Me.pctIP)
        Me.TabPage1.Controls.Add(Me.pct5)
        Me.TabPage1.Controls.Add(Me.pct4)
        Me.TabPage1.Controls.Add(Me.pct3)
        Me.TabPage1.Controls.Add(Me.pct2)
        Me.TabPage1.Controls.Add(Me.pct1)
        Me.TabPage1.Controls.Add(Me.TabControl2)
        Me.TabPage1.Controls.Add(Me.txtNoteFirm)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.txtFloorFirm)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.txtRoomFirm)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.txtEMailFirm)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.txtFaxFirm)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.txtPhoneFirm)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.txtUAdrFirm)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.txtAdrFirm)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.txtNameFirm)
        Me.TabPage1.ImageIndex = 0
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(601, 501)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Организация"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'ppD
        '
        Me.ppD.Image = CType(resources.GetObject("ppD.Image"), System.Drawing.Image)
        Me.ppD.Location = New System.Drawing.Point(379, 404)
        Me.ppD.Name = "ppD"
        Me.ppD.Size = New System.Drawing.Size(29, 27)
        Me.ppD.TabIndex = 54
        Me.ppD.TabStop = False
        Me.ppD.Visible = False
        '
        'pctDepot
        '
        Me.pctDepot.Image = CType(resources.GetObject("pctDepot.Image"), System.Drawing.Image)
        Me.pctDepot.Location = New System.Drawing.Point(344, 404)
        Me.pctDepot.Name = "pctDepot"
        Me.pctDepot.Size = New System.Drawing.Size(29, 27)
        Me.pctDepot.TabIndex = 52
        Me.pctDepot.TabStop = False
        Me.pctDepot.Visible = False
        '
        'pctIP
        '
        Me.pctIP.Image = CType(resources.GetObject("pctIP.Image"), System.Drawing.Image)
        Me.pctIP.Location = New System.Drawing.Point(309, 404)
        Me.pctIP.Name = "pctIP"
        Me.pctIP.Size = New System.Drawing.Size(29, 27)
        Me.pctIP.TabIndex = 51
        Me.pctIP.TabStop = False
        Me.pctIP.Visible = False
        '
        'pct5
        '
        Me.pct5.Image = CType(resources.GetObject("pct5.Image"), System.Drawing.Image)
        Me.pct5.Location = New System.Drawing.Point(274, 404)
        Me.pct5.Name = "pct5"
        Me.pct5.Size = New System.Drawing.Size(29, 27)
        Me.pct5.TabIndex = 50
        Me.pct5.TabStop = False
        Me.pct5.Visible = False
        '
        'pct4
        '
        Me.pct4.Image = CType(resources.GetObject("pct4.Image"), System.Drawing.Image)
        Me.pct4.Location = New System.Drawing.Point(236, 404)
        Me.pct4.Name = "pct4"
        Me.pct4.Size = New System.Drawing.Size(29, 27)
        Me.pct4.TabIndex = 49
        Me.pct4.TabStop = False
        Me.pct4.Visible = False
        '
        'pct3
        '
        Me.pct3.Image = CType(resources.GetObject("pct3.Image"), System.Drawing.Image)
        Me.pct3.Location = New System.Drawing.Point(201, 404)
        Me.pct3.Name = "pct3"
        Me.pct3.Size = New System.Drawing.Size(29, 27)
        Me.pct3.TabIndex = 48
        Me.pct3.TabStop = False
        Me.pct3.Visible = False
        '
        'pct2
        '
        Me.pct2.Image = CType(resources.GetObject("pct2.Image"), System.Drawing.Image)
        Me.pct2.Location = New System.Drawing.Point(166, 404)
        Me.pct2.Name = "pct2"
        Me.pct2.Size = New System.Drawing.Size(29, 27)
        Me.pct2.TabIndex = 47
        Me.pct2.TabStop = False
        Me.pct2.Visible = False
        '
        'pct1
        '
        Me.pct1.Image = CType(resources.GetObject("pct1.Image"), System.Drawing.Image)
        Me.pct1.Location = New System.Drawing.Point(131, 404)
        Me.pct1.Name = "pct1"
        Me.pct1.Size = New System.Drawing.Size(29, 27)
        Me.pct1.TabIndex = 46
        Me.pct1.TabStop = False
        Me.pct1.Visible = False
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage6)
        Me.TabControl2.Controls.Add(Me.TabPage7)
        Me.TabControl2.Controls.Add(Me.TabPage8)
        Me.TabControl2.Location = New System.Drawing.Point(270, 254)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(323, 128)
        Me.TabControl2.TabIndex = 45
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.Button39)
        Me.TabPage6.Controls.Add(Me.Button9)
        Me.TabPage6.Controls.Add(Me.Label10)
        Me.TabPage6.Controls.Add(Me.txtPhoneBFirm)
        Me.TabPage6.Controls.Add(Me.Label11)
        Me.TabPage6.Controls.Add(Me.txtFioBFirm)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(315, 102)
        Me.TabPage6.TabIndex = 0
        Me.TabPage6.Text = "Руководитель"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'Button39
        '
        Me.Button39.Image = CType(resources.GetObject("Button39.Image"), System.Drawing.Image)
        Me.Button39.Location = New System.Drawing.Point(286, 21)
        Me.Button39.Name = "Button39"
        Me.Button39.Size = New System.Drawing.Size(24, 24)
        Me.Button39.TabIndex = 51
        Me.ToolTip2.SetToolTip(Me.Button39, "Нет сотрудника")
        Me.Button39.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Image = CType(resources.GetObject("Button9.Image"), System.Drawing.Image)
        Me.Button9.Location = New System.Drawing.Point(262, 21)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(24, 24)
        Me.Button9.TabIndex = 50
        Me.ToolTip2.SetToolTip(Me.Button9, "Поиск сотрудника")
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(24, 50)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(52, 13)
        Me.Label10.TabIndex = 49
        Me.Label10.Text = "Телефон"
        '
        'txtPhoneBFirm
        '
        Me.txtPhoneBFirm.Location = New System.Drawing.Point(8, 67)
        Me.txtPhoneBFirm.MaxLength = 30
        Me.txtPhoneBFirm.Name = "txtPhoneBFirm"
        Me.txtPhoneBFirm.Size = New System.Drawing.Size(143, 20)
        Me.txtPhoneBFirm.TabIndex = 52
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(27, 6)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(34, 13)
        Me.Label11.TabIndex = 47
        Me.Label11.Text = "ФИО"
        '
        'txtFioBFirm
        '
        Me.txtFioBFirm.Location = New System.Drawing.Point(8, 23)
        Me.txtFioBFirm.MaxLength = 150
        Me.txtFioBFirm.Name = "txtFioBFirm"
        Me.txtFioBFirm.ReadOnly = True
        Me.txtFioBFirm.Size = New System.Drawing.Size(254, 20)
        Me.txtFioBFirm.TabIndex = 46
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.Button40)
        Me.TabPage7.Controls.Add(Me.Button10)
        Me.TabPage7.Controls.Add(Me.Label12)
        Me.TabPage7.Controls.Add(Me.txtPhoneSFirm)
        Me.TabPage7.Controls.Add(Me.Label13)
        Me.TabPage7.Controls.Add(Me.txtFioSFirm)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage7.Size = New System.Drawing.Size(315, 102)
        Me.TabPage7.TabIndex = 1
        Me.TabPage7.Text = "Секретарь"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'Button40
        '
        Me.Button40.Image = CType(resources.GetObject("Button40.Image"), System.Drawing.Image)
        Me.Button40.Location = New System.Drawing.Point(286, 21)
        Me.Button40.Name = "Button40"
        Me.Button40.Size = New System.Drawing.Size(24, 24)
        Me.Button40.TabIndex = 51
        Me.ToolTip2.SetToolTip(Me.Button40, "Нет сотрудника")
        Me.Button40.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Image = CType(resources.GetObject("Button10.Image"), System.Drawing.Image)
        Me.Button10.Location = New System.Drawing.Point(262, 21)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(24, 24)
        Me.Button10.TabIndex = 50
        Me.ToolTip2.SetToolTip(Me.Button10, "Поиск сотрудника")
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(24, 50)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(52, 13)
        Me.Label12.TabIndex = 49
        Me.Label12.Text = "Телефон"
        '
        'txtPhoneSFirm
        '
        Me.txtPhoneSFirm.Location = New System.Drawing.Point(8, 67)
        Me.txtPhoneSFirm.MaxLength = 30
        Me.txtPhoneSFirm.Name = "txtPhoneSFirm"
        Me.txtPhoneSFirm.Size = New System.Drawing.Size(143, 20)
        Me.txtPhoneSFirm.TabIndex = 52
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(27, 6)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(34, 13)
        Me.Label13.TabIndex = 47
        Me.Label13.Text = "ФИО"
        '
        'txtFioSFirm
        '
        Me.txtFioSFirm.Location = New System.Drawing.Point(8, 23)
        Me.txtFioSFirm.MaxLength = 150
        Me.txtFioSFirm.Name = "txtFioSFirm"
        Me.txtFioSFirm.ReadOnly = True
        Me.txtFioSFirm.Size = New System.Drawing.Size(254, 20)
        Me.txtFioSFirm.TabIndex = 46
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.Button41)
        Me.TabPage8.Controls.Add(Me.Button11)
        Me.TabPage8.Controls.Add(Me.Label14)
        Me.TabPage8.Controls.Add(Me.txtPhoneRFirm)
        Me.TabPage8.Controls.Add(Me.Label15)
        Me.TabPage8.Controls.Add(Me.txtFioRFirm)
        Me.TabPage8.Location = New System.Drawing.Point(4, 22)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(315, 102)
        Me.TabPage8.TabIndex = 2
        Me.TabPage8.Text = "Контактное лицо"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'Button41
        '
        Me.Button41.Image = CType(resources.GetObject("Button41.Image"), System.Drawing.Image)
        Me.Button41.Location = New System.Drawing.Point(286, 21)
        Me.Button41.Name = "Button41"
        Me.Button41.Size = New System.Drawing.Size(24, 24)
        Me.Button41.TabIndex = 46
        Me.ToolTip2.SetToolTip(Me.Button41, "Нет сотрудника")
        Me.Button41.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Image = CType(resources.GetObject("Button11.Image"), System.Drawing.Image)
        Me.Button11.Location = New System.Drawing.Point(262, 21)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(24, 24)
        Me.Button11.TabIndex = 45
        Me.ToolTip2.SetToolTip(Me.Button11, "Поиск сотрудника")
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(24, 50)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(52, 13)
        Me.Label14.TabIndex = 44
        Me.Label14.Text = "Телефон"
        '
        'txtPhoneRFirm
        '
        Me.txtPhoneRFirm.Location = New System.Drawing.Point(8, 67)
        Me.txtPhoneRFirm.MaxLength = 30
        Me.txtPhoneRFirm.Name = "txtPhoneRFirm"
        Me.txtPhoneRFirm.Size = New System.Drawing.Size(143, 20)
        Me.txtPhoneRFirm.TabIndex = 52
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(27, 6)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(34, 13)
        Me.Label15.TabIndex = 42
        Me.Label15.Text = "ФИО"
        '
        'txtFioRFirm
        '
        Me.txtFioRFirm.Location = New System.Drawing.Point(8, 23)
        Me.txtFioRFirm.MaxLength = 150
        Me.txtFioRFirm.Name = "txtFioRFirm"
        Me.txtFioRFirm.ReadOnly = True
        Me.txtFioRFirm.Size = New System.Drawing.Size(254, 20)
        Me.txtFioRFirm.TabIndex = 41
        '
        'txtNoteFirm
        '
        Me.txtNoteFirm.Location = New System.Drawing.Point(12, 299)
        Me.txtNoteFirm.MaxLength = 250
        Me.txtNoteFirm.Multiline = True
        Me.txtNoteFirm.Name = "txtNoteFirm"
        Me.txtNoteFirm.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNoteFirm.Size = New System.Drawing.Size(241, 79)
        Me.txtNoteFirm.TabIndex = 36
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(33, 282)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(70, 13)
        Me.Label9.TabIndex = 43
        Me.Label9.Text = "Примечание"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(181, 192)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(33, 13)
        Me.Label8.TabIndex = 39
        Me.Label8.Text = "Этаж"
        '
        'txtFloorFirm
        '
        Me.txtFloorFirm.Location = New System.Drawing.Point(170, 209)
        Me.txtFloorFirm.MaxLength = 15
        Me.txtFloorFirm.Name = "txtFloorFirm"
        Me.txtFloorFirm.Size = New System.Drawing.Size(83, 20)
        Me.txtFloorFirm.TabIndex = 33
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(181, 147)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(49, 13)
        Me.Label7.TabIndex = 37
        Me.Label7.Text = "Кабинет"
        '
        'txtRoomFirm
        '
        Me.txtRoomFirm.Location = New System.Drawing.Point(170, 164)
        Me.txtRoomFirm.MaxLength = 15
        Me.txtRoomFirm.Name = "txtRoomFirm"
        Me.txtRoomFirm.Size = New System.Drawing.Size(83, 20)
        Me.txtRoomFirm.TabIndex = 31
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(33, 237)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(36, 13)
        Me.Label5.TabIndex = 35
        Me.Label5.Text = "E-Mail"
        '
        'txtEMailFirm
        '
        Me.txtEMailFirm.Location = New System.Drawing.Point(12, 254)
        Me.txtEMailFirm.MaxLength = 40
        Me.txtEMailFirm.Name = "txtEMailFirm"
        Me.txtEMailFirm.Size = New System.Drawing.Size(241, 20)
        Me.txtEMailFirm.TabIndex = 34
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(33, 192)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(36, 13)
        Me.Label4.TabIndex = 33
        Me.Label4.Text = "Факс"
        '
        'txtFaxFirm
        '
        Me.txtFaxFirm.Location = New System.Drawing.Point(12, 209)
        Me.txtFaxFirm.MaxLength = 20
        Me.txtFaxFirm.Name = "txtFaxFirm"
        Me.txtFaxFirm.Size = New System.Drawing.Size(143, 20)
        Me.txtFaxFirm.TabIndex = 32
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(33, 147)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 13)
        Me.Label3.TabIndex = 31
        Me.Label3.Text = "Телефон"
        '
        'txtPhoneFirm
        '
        Me.txtPhoneFirm.Location = New System.Drawing.Point(12, 164)
        Me.txtPhoneFirm.MaxLength = 30
        Me.txtPhoneFirm.Name = "txtPhoneFirm"
        Me.txtPhoneFirm.Size = New System.Drawing.Size(143, 20)
        Me.txtPhoneFirm.TabIndex = 30
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(33, 102)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(108, 13)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "Юридический адрес"
        '
        'txtUAdrFirm
        '
        Me.txtUAdrFirm.Location = New System.Drawing.Point(12, 119)
        Me.txtUAdrFirm.MaxLength = 80
        Me.txtUAdrFirm.Name = "txtUAdrFirm"
        Me.txtUAdrFirm.Size = New System.Drawing.Size(288, 20)
        Me.txtUAdrFirm.TabIndex = 28
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(33, 57)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 13)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "Почтовый адрес"
        '
        'txtAdrFirm
        '
        Me.txtAdrFirm.Location = New System.Drawing.Point(12, 74)
        Me.txtAdrFirm.MaxLength = 50
        Me.txtAdrFirm.Name = "txtAdrFirm"
        Me.txtAdrFirm.Size = New System.Drawing.Size(288, 20)
        Me.txtAdrFirm.TabIndex = 26
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(33, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(83, 13)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "Наименование"
        '
        'txtNameFirm
        '
        Me.txtNameFirm.Location = New System.Drawing.Point(12, 29)
        Me.txtNameFirm.MaxLength = 70
        Me.txtNameFirm.Name = "txtNameFirm"
        Me.txtNameFirm.Size = New System.Drawing.Size(288, 20)
        Me.txtNameFirm.TabIndex = 24
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TabControl3)
        Me.TabPage2.Controls.Add(Me.txtNoteShop)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.TabPage2.Controls.Add(Me.txtFloorShop)
        Me.TabPage2.Controls.Add(Me.Label18)
        Me.TabPage2.Controls.Add(Me.txtRoomShop)
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.txtEMailShop)
        Me.TabPage2.Controls.Add(Me.Label20)
        Me.TabPage2.Controls.Add(Me.txtFaxShop)
        Me.TabPage2.Controls.Add(Me.Label21)
        Me.TabPage2.Controls.Add(Me.txtPhoneShop)
        Me.TabPage2.Controls.Add(Me.Label22)
        Me.TabPage2.Controls.Add(Me.txtUAdrShop)
        Me.TabPage2.Controls.Add(Me.Label23)
        Me.TabPage2.Controls.Add(Me.txtAdrShop)
        Me.TabPage2.Controls.Add(Me.Label24)
        Me.TabPage2.Controls.Add(Me.txtNameShop)
        Me.TabPage2.ImageIndex = 1
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(601, 501)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Подразделение"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabControl3
        '
        Me.TabControl3.Controls.Add(Me.TabPage9)
        Me.TabControl3.Location = New System.Drawing.Point(270, 254)
        Me.TabControl3.Name = "TabControl3"
        Me.TabControl3.SelectedIndex = 0
        Me.TabControl3.Size = New System.Drawing.Size(323, 128)
        Me.TabControl3.TabIndex = 62
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.Button42)
        Me.TabPage9.Controls.Add(Me.Button12)
        Me.TabPage9.Controls.Add(Me.Label25)
        Me.TabPage9.Controls.Add(Me.txtPhoneBShop)
        Me.TabPage9.Controls.Add(Me.Label26)
        Me.TabPage9.Controls.Add(Me.txtFioBShop)
        Me.TabPage9.Location = New System.Drawing.Point(4, 22)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage9.Size = New System.Drawing.Size(315, 102)
        Me.TabPage9.TabIndex = 0
        Me.TabPage9.Text = "Руководитель"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'Button42
        '
        Me.Button42.Image = CType(resources.GetObject("Button42.Image"), System.Drawing.Image)
        Me.Button42.Location = New System.Drawing.Point(286, 21)
        Me.Button42.Name = "Button42"
        Me.Button42.Size = New System.Drawing.Size(24, 24)
        Me.Button42.TabIndex = 51
        Me.ToolTip3.SetToolTip(Me.Button42, "Нет сотрудника")
        Me.Button42.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Image = CType(resources.GetObject("Button12.Image"), System.Drawing.Image)
        Me.Button12.Location = New System.Drawing.Point(262, 21)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(24, 24)
        Me.Button12.TabIndex = 50
        Me.ToolTip3.SetToolTip(Me.Button12, "Поиск сотрудника")
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(24, 50)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(52, 13)
        Me.Label25.TabIndex = 49
        Me.Label25.Text = "Телефон"
        '
        'txtPhoneBShop
        '
        Me.txtPhoneBShop.Location = New System.Drawing.Point(8, 67)
        Me.txtPhoneBShop.MaxLength = 30
        Me.txtPhoneBShop.Name = "txtPhoneBShop"
        Me.txtPhoneBShop.Size = New System.Drawing.Size(143, 20)
        Me.txtPhoneBShop.TabIndex = 52
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(27, 6)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(34, 13)
        Me.Label26.TabIndex = 47
        Me.Label26.Text = "ФИО"
        '
        'txtFioBShop
        '
        Me.txtFioBShop.Location = New System.Drawing.Point(8, 23)
        Me.txtFioBShop.MaxLength = 150
        Me.txtFioBShop.Name = "txtFioBShop"
        Me.txtFioBShop.ReadOnly = True
        Me.txtFioBShop.Size = New System.Drawing.Size(254, 20)
        Me.txtFioBShop.TabIndex = 46
        '
        'txtNoteShop
        '
        Me.txtNoteShop.Location = New System.Drawing.Point(12, 299)
        Me.txtNoteShop.MaxLength = 250
        Me.txtNoteShop.Multiline = True
        Me.txtNoteShop.Name = "txtNoteShop"
        Me.txtNoteShop.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNoteShop.Size = New System.Drawing.Size(241, 79)
        Me.txtNoteShop.TabIndex = 58
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(33, 282)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(70, 13)
        Me.Label16.TabIndex = 61
        Me.Label16.Text = "Примечание"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(181, 192)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(33, 13)
        Me.Label17.TabIndex = 60
        Me.Label17.Text = "Этаж"
        '
        'txtFloorShop
        '
        Me.txtFloorShop.Location = New System.Drawing.Point(170, 209)
        Me.txtFloorShop.MaxLength = 15
        Me.txtFloorShop.Name = "txtFloorShop"
        Me.txtFloorShop.Size = New System.Drawing.Size(83, 20)
        Me.txtFloorShop.TabIndex = 54
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(181, 147)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(49, 13)
        Me.Label18.TabIndex = 59
        Me.Label18.Text = "Кабинет"
        '
        'txtRoomShop
        '
        Me.txtRoomShop.Location = New System.Drawing.Point(170, 164)
        Me.txtRoomShop.MaxLength = 15
        Me.txtRoomShop.Name = "txtRoomShop"
        Me.txtRoomShop.Size = New System.Drawing.Size(83, 20)
        Me.txtRoomShop.TabIndex = 52
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(33, 237)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(36, 13)
        Me.Label19.TabIndex = 57
        Me.Label19.Text = "E-Mail"
        '
        'txtEMailShop
        '
        Me.txtEMailShop.Location = New System.Drawing.Point(12, 254)
        Me.txtEMailShop.MaxLength = 40
        Me.txtEMailShop.Name = "txtEMailShop"
        Me.txtEMailShop.Size = New System.Drawing.Size(241, 20)
        Me.txtEMailShop.TabIndex = 56
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(33, 192)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(36, 13)
        Me.Label20.TabIndex = 55
        Me.Label20.Text = "Факс"
        '
        'txtFaxShop
        '
        Me.txtFaxShop.Location = New System.Drawing.Point(12, 209)
        Me.txtFaxShop.MaxLength = 20
        Me.txtFaxShop.Name = "txtFaxShop"
        Me.txtFaxShop.Size = New System.Drawing.Size(143, 20)
        Me.txtFaxShop.TabIndex = 53
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(33, 147)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(52, 13)
        Me.Label21.TabIndex = 51
        Me.Label21.Text = "Телефон"
        '
        'txtPhoneShop
        '
        Me.txtPhoneShop.Location = New System.Drawing.Point(12, 164)
        Me.txtPhoneShop.MaxLength = 30
        Me.txtPhoneShop.Name = "txtPhoneShop"
        Me.txtPhoneShop.Size = New System.Drawing.Size(143, 20)
        Me.txtPhoneShop.TabIndex = 50
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(33, 102)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(108, 13)
        Me.Label22.TabIndex = 49
        Me.Label22.Text = "Юридический адрес"
        '
        'txtUAdrShop
        '
        Me.txtUAdrShop.Location = New System.Drawing.Point(12, 119)
        Me.txtUAdrShop.MaxLength = 80
        Me.txtUAdrShop.Name = "txtUAdrShop"
        Me.txtUAdrShop.Size = New System.Drawing.Size(288, 20)
        Me.txtUAdrShop.TabIndex = 48
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(33, 57)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(90, 13)
        Me.Label23.TabIndex = 47
        Me.Label23.Text = "Почтовый адрес"
        '
        'txtAdrShop
        '
        Me.txtAdrShop.Location = New System.Drawing.Point(12, 74)
        Me.txtAdrShop.MaxLength = 50
        Me.txtAdrShop.Name = "txtAdrShop"
        Me.txtAdrShop.Size = New System.Drawing.Size(288, 20)
        Me.txtAdrShop.TabIndex = 46
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(33, 12)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(83, 13)
        Me.Label24.TabIndex = 45
        Me.Label24.Text = "Наименование"
        '
        'txtNameShop
        '
        Me.txtNameShop.Location = New System.Drawing.Point(12, 29)
        Me.txtNameShop.MaxLength = 70
        Me.txtNameShop.Name = "txtNameShop"
        Me.txtNameShop.Size = New System.Drawing.Size(288, 20)
        Me.txtNameShop.TabIndex = 44
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TabControl4)
        Me.TabPage3.Controls.Add(Me.txtNoteSite)
        Me.TabPage3.Controls.Add(Me.Label29)
        Me.TabPage3.Controls.Add(Me.Label30)
        Me.TabPage3.Controls.Add(Me.txtFloorSite)
        Me.TabPage3.Controls.Add(Me.Label31)
        Me.TabPage3.Controls.Add(Me.txtRoomSite)
        Me.TabPage3.Controls.Add(Me.Label32)
        Me.TabPage3.Controls.Add(Me.txtEMailSite)
        Me.TabPage3.Controls.Add(Me.Label33)
        Me.TabPage3.Controls.Add(Me.txtFaxSite)
        Me.TabPage3.Controls.Add(Me.Label34)
        Me.TabPage3.Controls.Add(Me.txtPhoneSite)
        Me.TabPage3.Controls.Add(Me.Label35)
        Me.TabPage3.Controls.Add(Me.txtUAdrSite)
        Me.TabPage3.Controls.Add(Me.Label36)
        Me.TabPage3.Controls.Add(Me.txtAdrSite)
        Me.TabPage3.Controls.Add(Me.Label37)
        Me.TabPage3.Controls.Add(Me.txtNameSite)
        Me.TabPage3.ImageIndex = 2
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(601, 501)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Участок"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TabControl4
        '
        Me.TabControl4.Controls.Add(Me.TabPage10)
        Me.TabControl4.Location = New System.Drawing.Point(270, 254)
        Me.TabControl4.Name = "TabControl4"
        Me.TabControl4.SelectedIndex = 0
        Me.TabControl4.Size = New System.Drawing.Size(323, 128)
        Me.TabControl4.TabIndex = 81
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.Button47)
        Me.TabPage10.Controls.Add(Me.Button13)
        Me.TabPage10.Controls.Add(Me.Label27)
        Me.TabPage10.Controls.Add(Me.txtPhoneBSite)
        Me.TabPage10.Controls.Add(Me.Label28)
        Me.TabPage10.Controls.Add(Me.txtFioBSite)
        Me.TabPage10.Location = New System.Drawing.Point(4, 22)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage10.Size = New System.Drawing.Size(315, 102)
        Me.TabPage10.TabIndex = 0
        Me.TabPage10.Text = "Руководитель"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'Button47
        '
        Me.Button47.Image = CType(resources.GetObject("Button47.Image"), System.Drawing.Image)
        Me.Button47.Location = New System.Drawing.Point(286, 21)
        Me.Button47.Name = "Button47"
        Me.Button47.Size = New System.Drawing.Size(24, 24)
        Me.Button47.TabIndex = 51
        Me.ToolTip4.SetToolTip(Me.Button47, "Нет сотрудника")
        Me.Button47.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Image = CType(resources.GetObject("Button13.Image"), System.Drawing.Image)
        Me.Button13.Location = New System.Drawing.Point(262, 21)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(24, 24)
        Me.Button13.TabIndex = 50
        Me.ToolTip4.SetToolTip(Me.Button13, "Поиск сотрудника")
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(24, 50)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(52, 13)
        Me.Label27.TabIndex = 49
        Me.Label27.Text = "Телефон"
        '
        'txtPhoneBSite
        '
        Me.txtPhoneBSite.Location = New System.Drawing.Point(8, 67)
        Me.txtPhoneBSite.MaxLength = 30
        Me.txtPhoneBSite.Name = "txtPhoneBSite"
        Me.txtPhoneBSite.Size = New System.Drawing.Size(143, 20)
        Me.txtPhoneBSite.TabIndex = 52
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(27, 6)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(34, 13)
        Me.Label28.TabIndex = 47
        Me.Label28.Text = "ФИО"
        '
        'txtFioBSite
        '
        Me.txtFioBSite.Location = New System.Drawing.Point(8, 23)
        Me.txtFioBSite.MaxLength = 150
        Me.txtFioBSite.Name = "txtFioBSite"
        Me.txtFioBSite.ReadOnly = True
        Me.txtFioBSite.Size = New System.Drawing.Size(254, 20)
        Me.txtFioBSite.TabIndex = 46
        '
        'txtNoteSite
        '
        Me.txtNoteSite.Location = New System.Drawing.Point(12, 299)
        Me.txtNoteSite.MaxLength = 250
        Me.txtNoteSite.Multiline = True
        Me.txtNoteSite.Name = "txtNoteSite"
        Me.txtNoteSite.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNoteSite.Size = New System.Drawing.Size(241, 79)
        Me.txtNoteSite.TabIndex = 77
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(33, 282)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(70, 13)
        Me.Label29.TabIndex = 80
        Me.Label29.Text = "Примечание"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(181, 192)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(33, 13)
        Me.Label30.TabIndex = 79
        Me.Label30.Text = "Этаж"
        '
        'txtFloorSite
        '
        Me.txtFloorSite.Location = New System.Drawing.Point(170, 209)
        Me.txtFloorSite.MaxLength = 15
        Me.txtFloorSite.Name = "txtFloorSite"
        Me.txtFloorSite.Size = New System.Drawing.Size(83, 20)
        Me.txtFloorSite.TabIndex = 73
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(181, 147)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(49, 13)
        Me.Label31.TabIndex = 78
        Me.Label31.Text = "Кабинет"
        '
        'txtRoomSite
        '
        Me.txtRoomSite.Location = New System.Drawing.Point(170, 164)
        Me.txtRoomSite.MaxLength = 15
        Me.txtRoomSite.Name = "txtRoomSite"
        Me.txtRoomSite.Size = New System.Drawing.Size(83, 20)
        Me.txtRoomSite.TabIndex = 71
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(33, 237)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(36, 13)
        Me.Label32.TabIndex = 76
        Me.Label32.Text = "E-Mail"
        '
        'txtEMailSite
        '
        Me.txtEMailSite.Location = New System.Drawing.Point(12, 254)
        Me.txtEMailSite.MaxLength = 40
        Me.txtEMailSite.Name = "txtEMailSite"
        Me.txtEMailSite.Size = New System.Drawing.Size(241, 20)
        Me.txtEMailSite.TabIndex = 75
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(33, 192)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(36, 13)
        Me.Label33.TabIndex = 74
        Me.Label33.Text = "Факс"
        '
        'txtFaxSite
        '
        Me.txtFaxSite.Location = New System.Drawing.Point(12, 209)
        Me.txtFaxSite.MaxLength = 20
        Me.txtFaxSite.Name = "txtFaxSite"
        Me.txtFaxSite.Size = New System.Drawing.Size(143, 20)
        Me.txtFaxSite.TabIndex = 72
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(33, 147)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(52, 13)
        Me.Label34.TabIndex = 70
        Me.Label34.Text = "Телефон"
        '
        'txtPhoneSite
        '
        Me.txtPhoneSite.Location = New System.Drawing.Point(12, 164)
        Me.txtPhoneSite.MaxLength = 30
        Me.txtPhoneSite.Name = "txtPhoneSite"
        Me.txtPhoneSite.Size = New System.Drawing.Size(143, 20)
        Me.txtPhoneSite.TabIndex = 69
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(33, 102)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(108, 13)
        Me.Label35.TabIndex = 68
        Me.Label35.Text = "Юридический адрес"
        '
        'txtUAdrSite
        '
        Me.txtUAdrSite.Location = New System.Drawing.Point(12, 119)
        Me.txtUAdrSite.MaxLength = 80
        Me.txtUAdrSite.Name = "txtUAdrSite"
        Me.txtUAdrSite.Size = New System.Drawing.Size(288, 20)
        Me.txtUAdrSite.TabIndex = 67
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(33, 57)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(90, 13)
        Me.Label36.TabIndex = 66
        Me.Label36.Text = "Почтовый адрес"
        '
        'txtAdrSite
        '
        Me.txtAdrSite.Location = New System.Drawing.Point(12, 74)
        Me.txtAdrSite.MaxLength = 50
        Me.txtAdrSite.Name = "txtAdrSite"
        Me.txtAdrSite.Size = New System.Drawing.Size(288, 20)
        Me.txtAdrSite.TabIndex = 65
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(33, 12)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(83, 13)
        Me.Label37.TabIndex = 64
        Me.Label37.Text = "Наименование"
        '
        'txtNameSite
        '
        Me.txtNameSite.Location = New System.Drawing.Point(12, 29)
        Me.txtNameSite.MaxLength = 70
        Me.txtNameSite.Name = "txtNameSite"
        Me.txtNameSite.Size = New System.Drawing.Size(288, 20)
        Me.txtNameSite.TabIndex = 63
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.TabControl5)
        Me.TabPage5.Controls.Add(Me.Button14)
        Me.TabPage5.Controls.Add(Me.Label39)
        Me.TabPage5.Controls.Add(Me.txtFloorS)
        Me.TabPage5.Controls.Add(Me.Label40)
        Me.TabPage5.Controls.Add(Me.txtRoomS)
        Me.TabPage5.Controls.Add(Me.Label42)
        Me.TabPage5.Controls.Add(Me.txtFaxS)
        Me.TabPage5.Controls.Add(Me.Label43)
        Me.TabPage5.Controls.Add(Me.txtPhoneS)
        Me.TabPage5.Controls.Add(Me.Label44)
        Me.TabPage5.Controls.Add(Me.txtAdrS)
        Me.TabPage5.Controls.Add(Me.Label45)
        Me.TabPage5.Controls.Add(Me.txtDolS)
        Me.TabPage5.Controls.Add(Me.Label46)
        Me.TabPage5.Controls.Add(Me.txtFioS)
        Me.TabPage5.ImageIndex = 3
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Size = New System.Drawing.Size(601, 501)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Сотрудник"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'TabControl5
        '
        Me.TabControl5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TabControl5.Controls.Add(Me.TabPage11)
        Me.TabControl5.Controls.Add(Me.TabPage12)
        Me.TabControl5.Controls.Add(Me.TabPage13)
        Me.TabControl5.Controls.Add(Me.TabPage17)
        Me.TabControl5.Location = New System.Drawing.Point(12, 254)
        Me.TabControl5.Name = "TabControl5"
        Me.TabControl5.SelectedIndex = 0
        Me.TabControl5.Size = New System.Drawing.Size(581, 238)
        Me.TabControl5.TabIndex = 119
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.Button15)
        Me.TabPage11.Controls.Add(Me.cPeopleI)
        Me.TabPage11.Controls.Add(Me.Button65)
        Me.TabPage11.Controls.Add(Me.Button48)
        Me.TabPage11.Controls.Add(Me.Button21)
        Me.TabPage11.Controls.Add(Me.Label56)
        Me.TabPage11.Controls.Add(Me.txtPlaceS)
        Me.TabPage11.Controls.Add(Me.Label55)
        Me.TabPage11.Controls.Add(Me.cmbDomainS)
        Me.TabPage11.Controls.Add(Me.Label54)
        Me.TabPage11.Controls.Add(Me.txtNetNameS)
        Me.TabPage11.Controls.Add(Me.txtTnS)
        Me.TabPage11.Controls.Add(Me.Label51)
        Me.TabPage11.Controls.Add(Me.Label53)
        Me.TabPage11.Controls.Add(Me.txtNFileIS)
        Me.TabPage11.Controls.Add(Me.txtSotS)
        Me.TabPage11.Controls.Add(Me.Label47)
        Me.TabPage11.Controls.Add(Me.Button16)
        Me.TabPage11.Controls.Add(Me.Label48)
        Me.TabPage11.Controls.Add(Me.txtEMailS)
        Me.TabPage11.Controls.Add(Me.txtNFileS)
        Me.TabPage11.Controls.Add(Me.Label41)
        Me.TabPage11.Controls.Add(Me.Button17)
        Me.TabPage11.Controls.Add(Me.txtPadS)
        Me.TabPage11.Controls.Add(Me.Label50)
        Me.TabPage11.Controls.Add(Me.Label52)
        Me.TabPage11.Controls.Add(Me.txtDateUv)
        Me.TabPage11.Controls.Add(Me.Label49)
        Me.TabPage11.Controls.Add(Me.Button18)
        Me.TabPage11.Controls.Add(Me.Button19)
        Me.TabPage11.Controls.Add(Me.txtDatePr)
        Me.TabPage11.Controls.Add(Me.Button20)
        Me.TabPage11.Location = New System.Drawing.Point(4, 22)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage11.Size = New System.Drawing.Size(573, 212)
        Me.TabPage11.TabIndex = 0
        Me.TabPage11.Text = "Основное"
        Me.TabPage11.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Image = CType(resources.GetObject("Button15.Image"), System.Drawing.Image)
        Me.Button15.Location = New System.Drawing.Point(519, 29)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(24, 24)
        Me.Button15.TabIndex = 121
        Me.ToolTip5.SetToolTip(Me.Button15, "Показать конфигурацию")
        '
        'cPeopleI
        '
        Me.cPeopleI.AutoSize = True
        Me.cPeopleI.Location = New System.Drawing.Point(272, 189)
        Me.cPeopleI.Name = "cPeopleI"
        Me.cPeopleI.Size = New System.Drawing.Size(186, 17)
        Me.cPeopleI.TabIndex = 141
        Me.cPeopleI.Text = "Учитывать при общем импорте"
        Me.cPeopleI.UseVisualStyleBackColor = True
        '
        'Button65
        '
        Me.Button65.Image = CType(resources.GetObject("Button65.Image"), System.Drawing.Image)
        Me.Button65.Location = New System.Drawing.Point(495, 119)
        Me.Button65.Name = "Button65"
        Me.Button65.Size = New System.Drawing.Size(24, 24)
        Me.Button65.TabIndex = 135
        Me.ToolTip5.SetToolTip(Me.Button65, "Поиск в списке")
        '
        'Button48
        '
        Me.Button48.Image = CType(resources.GetObject("Button48.Image"), System.Drawing.Image)
        Me.Button48.Location = New System.Drawing.Point(544, 164)
        Me.Button48.Name = "Button48"
        Me.Button48.Size = New System.Drawing.Size(24, 24)
        Me.Button48.TabIndex = 139
        Me.ToolTip5.SetToolTip(Me.Button48, "Нет места")
        Me.Button48.UseVisualStyleBackColor = True
        '
        'Button21
        '
        Me.Button21.Image = CType(resources.GetObject("Button21.Image"), System.Drawing.Image)
        Me.Button21.Location = New System.Drawing.Point(520, 164)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(24, 24)
        Me.Button21.TabIndex = 138
        Me.ToolTip5.SetToolTip(Me.Button21, "Поиск рабочего места")
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(300, 150)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(83, 13)
        Me.Label56.TabIndex = 125
        Me.Label56.Text = "Рабочее место"
        '
        'txtPlaceS
        '
        Me.txtPlaceS.Location = New System.Drawing.Point(272, 166)
        Me.txtPlaceS.MaxLength = 50
        Me.txtPlaceS.Name = "txtPlaceS"
        Me.txtPlaceS.ReadOnly = True
        Me.txtPlaceS.Size = New System.Drawing.Size(248, 20)
        Me.txtPlaceS.TabIndex = 136
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(300, 104)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(42, 13)
        Me.Label55.TabIndex = 122
        Me.Label55.Text = "Домен"
        '
        'cmbDomainS
        '
        Me.cmbDomainS.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDomainS.FormattingEnabled = True
        Me.cmbDomainS.Location = New System.Drawing.Point(272, 121)
        Me.cmbDomainS.MaxDropDownItems = 25
        Me.cmbDomainS.Name = "cmbDomainS"
        Me.cmbDomainS.Size = New System.Drawing.Size(223, 21)
        Me.cmbDomainS.TabIndex = 134
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(32, 149)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(64, 13)
        Me.Label54.TabIndex = 120
        Me.Label54.Text = "Имя в сети"
        '
        'txtNetNameS
        '
        Me.txtNetNameS.Location = New System.Drawing.Point(15, 166)
        Me.txtNetNameS.MaxLength = 20
        Me.txtNetNameS.Name = "txtNetNameS"
        Me.txtNetNameS.Size = New System.Drawing.Size(129, 20)
        Me.txtNetNameS.TabIndex = 114
        '
        'txtTnS
        '
        Me.txtTnS.Location = New System.Drawing.Point(159, 76)
        Me.txtTnS.MaxLength = 6
        Me.txtTnS.Name = "txtTnS"
        Me.txtTnS.Size = New System.Drawing.Size(83, 20)
        Me.txtTnS.TabIndex = 107
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(156, 59)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(99, 13)
        Me.Label51.TabIndex = 108
        Me.Label51.Text = "Табельный номер"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(300, 14)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(111, 13)
        Me.Label53.TabIndex = 118
        Me.Label53.Text = "Файл конфигурации"
        '
        'txtNFileIS
        '
        Me.txtNFileIS.Location = New System.Drawing.Point(272, 76)
        Me.txtNFileIS.MaxLength = 100
        Me.txtNFileIS.Name = "txtNFileIS"
        Me.txtNFileIS.ReadOnly = True
        Me.txtNFileIS.Size = New System.Drawing.Size(223, 20)
        Me.txtNFileIS.TabIndex = 126
        '
        'txtSotS
        '
        Me.txtSotS.Location = New System.Drawing.Point(15, 76)
        Me.txtSotS.MaxLength = 20
        Me.txtSotS.Name = "txtSotS"
        Me.txtSotS.Size = New System.Drawing.Size(129, 20)
        Me.txtSotS.TabIndex = 102
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(32, 59)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(66, 13)
        Me.Label47.TabIndex = 100
        Me.Label47.Text = "Мобильный"
        '
        'Button16
        '
        Me.Button16.Image = CType(resources.GetObject("Button16.Image"), System.Drawing.Image)
        Me.Button16.Location = New System.Drawing.Point(543, 29)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(24, 24)
        Me.Button16.TabIndex = 124
        Me.ToolTip5.SetToolTip(Me.Button16, "Нет файла")
        Me.Button16.UseVisualStyleBackColor = True
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(32, 104)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(53, 13)
        Me.Label48.TabIndex = 102
        Me.Label48.Text = "Пейджер"
        '
        'txtEMailS
        '
        Me.txtEMailS.Location = New System.Drawing.Point(15, 31)
        Me.txtEMailS.MaxLength = 40
        Me.txtEMailS.Name = "txtEMailS"
        Me.txtEMailS.Size = New System.Drawing.Size(227, 20)
        Me.txtEMailS.TabIndex = 93
        '
        'txtNFileS
        '
        Me.txtNFileS.Location = New System.Drawing.Point(272, 31)
        Me.txtNFileS.MaxLength = 100
        Me.txtNFileS.Name = "txtNFileS"
        Me.txtNFileS.ReadOnly = True
        Me.txtNFileS.Size = New System.Drawing.Size(223, 20)
        Me.txtNFileS.TabIndex = 118
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(32, 14)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(36, 13)
        Me.Label41.TabIndex = 94
        Me.Label41.Text = "E-Mail"
        '
        'Button17
        '
        Me.Button17.Image = CType(resources.GetObject("Button17.Image"), System.Drawing.Image)
        Me.Button17.Location = New System.Drawing.Point(495, 29)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(24, 24)
        Me.Button17.TabIndex = 120
        Me.ToolTip5.SetToolTip(Me.Button17, "Выбрать файл")
        Me.Button17.UseVisualStyleBackColor = True
        '
        'txtPadS
        '
        Me.txtPadS.Location = New System.Drawing.Point(15, 121)
        Me.txtPadS.MaxLength = 20
        Me.txtPadS.Name = "txtPadS"
        Me.txtPadS.Size = New System.Drawing.Size(129, 20)
        Me.txtPadS.TabIndex = 109
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(158, 147)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(95, 13)
        Me.Label50.TabIndex = 106
        Me.Label50.Text = "Дата увольнения"
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(300, 59)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(82, 13)
        Me.Label52.TabIndex = 117
        Me.Label52.Text = "Файл импорта"
        '
        'txtDateUv
        '
        Me.txtDateUv.Checked = False
        Me.txtDateUv.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDateUv.Location = New System.Drawing.Point(159, 166)
        Me.txtDateUv.Name = "txtDateUv"
        Me.txtDateUv.ShowCheckBox = True
        Me.txtDateUv.Size = New System.Drawing.Size(98, 20)
        Me.txtDateUv.TabIndex = 116
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(156, 104)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(74, 13)
        Me.Label49.TabIndex = 104
        Me.Label49.Text = "Дата приёма"
        '
        'Button18
        '
        Me.Button18.Image = CType(resources.GetObject("Button18.Image"), System.Drawing.Image)
        Me.Button18.Location = New System.Drawing.Point(519, 74)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(24, 24)
        Me.Button18.TabIndex = 130
        Me.ToolTip5.SetToolTip(Me.Button18, "Импорт данных")
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Button19
        '
        Me.Button19.Image = CType(resources.GetObject("Button19.Image"), System.Drawing.Image)
        Me.Button19.Location = New System.Drawing.Point(543, 74)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(24, 24)
        Me.Button19.TabIndex = 132
        Me.ToolTip5.SetToolTip(Me.Button19, "Нет файла")
        Me.Button19.UseVisualStyleBackColor = True
        '
        'txtDatePr
        '
        Me.txtDatePr.Checked = False
        Me.txtDatePr.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDatePr.Location = New System.Drawing.Point(159, 121)
        Me.txtDatePr.Name = "txtDatePr"
        Me.txtDatePr.ShowCheckBox = True
        Me.txtDatePr.Size = New System.Drawing.Size(98, 20)
        Me.txtDatePr.TabIndex = 112
        '
        'Button20
        '
        Me.Button20.Image = CType(resources.GetObject("Button20.Image"), System.Drawing.Image)
        Me.Button20.Location = New System.Drawing.Point(495, 74)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(24, 24)
        Me.Button20.TabIndex = 128
        Me.ToolTip5.SetToolTip(Me.Button20, "Выбрать файл")
        Me.Button20.UseVisualStyleBackColor = True
        '
        'TabPage12
        '
        Me.TabPage12.Controls.Add(Me.Button22)
        Me.TabPage12.Controls.Add(Me.Button23)
        Me.TabPage12.Controls.Add(Me.Button24)
        Me.TabPage12.Controls.Add(Me.txtDopIS)
        Me.TabPage12.Controls.Add(Me.Label64)
        Me.TabPage12.Controls.Add(Me.Label63)
        Me.TabPage12.Controls.Add(Me.Label60)
        Me.TabPage12.Controls.Add(Me.txtMACS)
        Me.TabPage12.Controls.Add(Me.txtParS)
        Me.TabPage12.Controls.Add(Me.Label61)
        Me.TabPage12.Controls.Add(Me.txtDNS2S)
        Me.TabPage12.Controls.Add(Me.Label62)
        Me.TabPage12.Controls.Add(Me.txtDNS1S)
        Me.TabPage12.Controls.Add(Me.Label59)
        Me.TabPage12.Controls.Add(Me.txtShS)
        Me.TabPage12.Controls.Add(Me.Label58)
        Me.TabPage12.Controls.Add(Me.txtMS)
        Me.TabPage12.Controls.Add(Me.Label57)
        Me.TabPage12.Controls.Add(Me.txtIPS)
        Me.TabPage12.Controls.Add(Me.lsvNetS)
        Me.TabPage12.Controls.Add(Me.pctNet)
        Me.TabPage12.ImageIndex = 6
        Me.TabPage12.Location = New System.Drawing.Point(4, 22)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Size = New System.Drawing.Size(573, 212)
        Me.TabPage12.TabIndex = 1
        Me.TabPage12.Text = "Сеть"
        Me.TabPage12.UseVisualStyleBackColor = True
        '
        'Button22
        '
        Me.Button22.Image = CType(resources.GetObject("Button22.Image"), System.Drawing.Image)
        Me.Button22.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button22.Location = New System.Drawing.Point(487, 132)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(80, 24)
        Me.Button22.TabIndex = 115
        Me.Button22.Text = "Добавить"
        Me.Button22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button22.UseVisualStyleBackColor = True
        '
        'Button23
        '
        Me.Button23.Image = CType(resources.GetObject("Button23.Image"), System.Drawing.Image)
        Me.Button23.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button23.Location = New System.Drawing.Point(487, 157)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(80, 24)
        Me.Button23.TabIndex = 116
        Me.Button23.Text = "Удаление"
        Me.Button23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button23.UseVisualStyleBackColor = True
        '
        'Button24
        '
        Me.Button24.Image = CType(resources.GetObject("Button24.Image"), System.Drawing.Image)
        Me.Button24.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button24.Location = New System.Drawing.Point(487, 107)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(80, 24)
        Me.Button24.TabIndex = 114
        Me.Button24.Text = "Сохранить"
        Me.Button24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button24.UseVisualStyleBackColor = True
        '
        'txtDopIS
        '
        Me.txtDopIS.Location = New System.Drawing.Point(274, 111)
        Me.txtDopIS.MaxLength = 250
        Me.txtDopIS.Multiline = True
        Me.txtDopIS.Name = "txtDopIS"
        Me.txtDopIS.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDopIS.Size = New System.Drawing.Size(202, 58)
        Me.txtDopIS.TabIndex = 110
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(285, 96)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(95, 13)
        Me.Label64.TabIndex = 113
        Me.Label64.Text = "Дополнительные"
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(285, 172)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(66, 13)
        Me.Label63.TabIndex = 111
        Me.Label63.Text = "Параметры"
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(151, 172)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(30, 13)
        Me.Label60.TabIndex = 109
        Me.Label60.Text = "MAC"
        '
        'txtMACS
        '
        Me.txtMACS.Location = New System.Drawing.Point(140, 187)
        Me.txtMACS.MaxLength = 20
        Me.txtMACS.Name = "txtMACS"
        Me.txtMACS.Size = New System.Drawing.Size(122, 20)
        Me.txtMACS.TabIndex = 108
        '
        'txtParS
        '
        Me.txtParS.Location = New System.Drawing.Point(274, 187)
        Me.txtParS.MaxLength = 20
        Me.txtParS.Name = "txtParS"
        Me.txtParS.Size = New System.Drawing.Size(122, 20)
        Me.txtParS.TabIndex = 112
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(151, 134)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(36, 13)
        Me.Label61.TabIndex = 107
        Me.Label61.Text = "DNS2"
        '
        'txtDNS2S
        '
        Me.txtDNS2S.Location = New System.Drawing.Point(140, 149)
        Me.txtDNS2S.MaxLength = 20
        Me.txtDNS2S.Name = "txtDNS2S"
        Me.txtDNS2S.Size = New System.Drawing.Size(122, 20)
        Me.txtDNS2S.TabIndex = 106
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(151, 96)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(36, 13)
        Me.Label62.TabIndex = 105
        Me.Label62.Text = "DNS1"
        '
        'txtDNS1S
        '
        Me.txtDNS1S.Location = New System.Drawing.Point(140, 111)
        Me.txtDNS1S.MaxLength = 20
        Me.txtDNS1S.Name = "txtDNS1S"
        Me.txtDNS1S.Size = New System.Drawing.Size(122, 20)
        Me.txtDNS1S.TabIndex = 104
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(17, 172)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(36, 13)
        Me.Label59.TabIndex = 103
        Me.Label59.Text = "Шлюз"
        '
        'txtShS
        '
        Me.txtShS.Location = New System.Drawing.Point(6, 187)
        Me.txtShS.MaxLength = 20
        Me.txtShS.Name = "txtShS"
        Me.txtShS.Size = New System.Drawing.Size(122, 20)
        Me.txtShS.TabIndex = 102
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(17, 134)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(40, 13)
        Me.Label58.TabIndex = 101
        Me.Label58.Text = "Маска"
        '
        'txtMS
        '
        Me.txtMS.Location = New System.Drawing.Point(6, 149)
        Me.txtMS.MaxLength = 20
        Me.txtMS.Name = "txtMS"
        Me.txtMS.Size = New System.Drawing.Size(122, 20)
        Me.txtMS.TabIndex = 100
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(17, 96)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(51, 13)
        Me.Label57.TabIndex = 99
        Me.Label57.Text = "IP Адрес"
        '
        'txtIPS
        '
        Me.txtIPS.Location = New System.Drawing.Point(6, 111)
        Me.txtIPS.MaxLength = 20
        Me.txtIPS.Name = "txtIPS"
        Me.txtIPS.Size = New System.Drawing.Size(122, 20)
        Me.txtIPS.TabIndex = 98
        '
        'lsvNetS
        '
        Me.lsvNetS.AllowColumnReorder = True
        Me.lsvNetS.FullRowSelect = True
        Me.lsvNetS.GridLines = True
        Me.lsvNetS.HideSelection = False
        Me.lsvNetS.Location = New System.Drawing.Point(6, 8)
        Me.lsvNetS.MultiSelect = False
        Me.lsvNetS.Name = "lsvNetS"
        Me.lsvNetS.Size = New System.Drawing.Size(561, 84)
        Me.lsvNetS.TabIndex = 1
        Me.lsvNetS.UseCompatibleStateImageBehavior = False
        '
        'pctNet
        '
        Me.pctNet.Location = New System.Drawing.Point(338, 50)
        Me.pctNet.Name = "pctNet"
        Me.pctNet.Size = New System.Drawing.Size(26, 23)
        Me.pctNet.TabIndex = 0
        Me.pctNet.TabStop = False
        Me.pctNet.Visible = False
        '
        'TabPage13
        '
        Me.TabPage13.Controls.Add(Me.cService)
        Me.TabPage13.Controls.Add(Me.cMol)
        Me.TabPage13.Controls.Add(Me.txtNoteS)
        Me.TabPage13.Controls.Add(Me.Label38)
        Me.TabPage13.Location = New System.Drawing.Point(4, 22)
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.Size = New System.Drawing.Size(573, 212)
        Me.TabPage13.TabIndex = 2
        Me.TabPage13.Text = "Дополнительно"
        Me.TabPage13.UseVisualStyleBackColor = True
        '
        'cService
        '
        Me.cService.AutoSize = True
        Me.cService.Location = New System.Drawing.Point(15, 155)
        Me.cService.Name = "cService"
        Me.cService.Size = New System.Drawing.Size(163, 17)
        Me.cService.TabIndex = 100
        Me.cService.Text = "Обслуживающий персонал"
        Me.cService.UseVisualStyleBackColor = True
        '
        'cMol
        '
        Me.cMol.AutoSize = True
        Me.cMol.Location = New System.Drawing.Point(15, 120)
        Me.cMol.Name = "cMol"
        Me.cMol.Size = New System.Drawing.Size(199, 17)
        Me.cMol.TabIndex = 99
        Me.cMol.Text = "Материально-ответственное лицо"
        Me.cMol.UseVisualStyleBackColor = True
        '
        'txtNoteS
        '
        Me.txtNoteS.Location = New System.Drawing.Point(15, 31)
        Me.txtNoteS.MaxLength = 250
        Me.txtNoteS.Multiline = True
        Me.txtNoteS.Name = "txtNoteS"
        Me.txtNoteS.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNoteS.Size = New System.Drawing.Size(540, 68)
        Me.txtNoteS.TabIndex = 95
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(32, 14)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(70, 13)
        Me.Label38.TabIndex = 98
        Me.Label38.Text = "Примечание"
        '
        'TabPage17
        '
        Me.TabPage17.Controls.Add(Me.GroupBox9)
        Me.TabPage17.Controls.Add(Me.GroupBox10)
        Me.TabPage17.Location = New System.Drawing.Point(4, 22)
        Me.TabPage17.Name = "TabPage17"
        Me.TabPage17.Size = New System.Drawing.Size(573, 212)
        Me.TabPage17.TabIndex = 3
        Me.TabPage17.Text = "Сотрудники"
        Me.TabPage17.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Button43)
        Me.GroupBox9.Controls.Add(Me.Button44)
        Me.GroupBox9.Controls.Add(Me.trvServiceS)
        Me.GroupBox9.Location = New System.Drawing.Point(6, 108)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(562, 96)
        Me.GroupBox9.TabIndex = 1
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = " Обслуживающий персонал "
        '
        'Button43
        '
        Me.Button43.Image = CType(resources.GetObject("Button43.Image"), System.Drawing.Image)
        Me.Button43.Location = New System.Drawing.Point(532, 51)
        Me.Button43.Name = "Button43"
        Me.Button43.Size = New System.Drawing.Size(24, 24)
        Me.Button43.TabIndex = 5
        Me.ToolTip5.SetToolTip(Me.Button43, "Удалить запись")
        Me.Button43.UseVisualStyleBackColor = True
        '
        'Button44
        '
        Me.Button44.Image = CType(resources.GetObject("Button44.Image"), System.Drawing.Image)
        Me.Button44.Location = New System.Drawing.Point(532, 21)
        Me.Button44.Name = "Button44"
        Me.Button44.Size = New System.Drawing.Size(24, 24)
        Me.Button44.TabIndex = 4
        Me.ToolTip5.SetToolTip(Me.Button44, "Поиск сотрудника")
        Me.Button44.UseVisualStyleBackColor = True
        '
        'trvServiceS
        '
        Me.trvServiceS.FullRowSelect = True
        Me.trvServiceS.HideSelection = False
        Me.trvServiceS.HotTracking = True
        Me.trvServiceS.Location = New System.Drawing.Point(6, 16)
        Me.trvServiceS.Name = "trvServiceS"
        Me.trvServiceS.ShowLines = False
        Me.trvServiceS.ShowPlusMinus = False
        Me.trvServiceS.ShowRootLines = False
        Me.trvServiceS.Size = New System.Drawing.Size(520, 72)
        Me.trvServiceS.TabIndex = 3
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.Button45)
        Me.GroupBox10.Controls.Add(Me.Button46)
        Me.GroupBox10.Controls.Add(Me.trvMolS)
        Me.GroupBox10.Location = New System.Drawing.Point(6, 8)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(562, 96)
        Me.GroupBox10.TabIndex = 0
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = " Ответственные лица "
        '
        'Button45
        '
        Me.Button45.Image = CType(resources.GetObject("Button45.Image"), System.Drawing.Image)
        Me.Button45.Location = New System.Drawing.Point(532, 52)
        Me.Button45.Name = "Button45"
        Me.Button45.Size = New System.Drawing.Size(24, 24)
        Me.Button45.TabIndex = 2
        Me.ToolTip5.SetToolTip(Me.Button45, "Удалить запись")
        Me.Button45.UseVisualStyleBackColor = True
        '
        'Button46
        '
        Me.Button46.Image = CType(resources.GetObject("Button46.Image"), System.Drawing.Image)
        Me.Button46.Location = New System.Drawing.Point(532, 22)
        Me.Button46.Name = "Button46"
        Me.Button46.Size = New System.Drawing.Size(24, 24)
        Me.Button46.TabIndex = 1
        Me.ToolTip5.SetToolTip(Me.Button46, "Поиск сотрудника")
        Me.Button46.UseVisualStyleBackColor = True
        '
        'trvMolS
        '
        Me.trvMolS.FullRowSelect = True
        Me.trvMolS.HideSelection = False
        Me.trvMolS.HotTracking = True
        Me.trvMolS.Location = New System.Drawing.Point(6, 16)
        Me.trvMolS.Name = "trvMolS"
        Me.trvMolS.ShowLines = False
        Me.trvMolS.ShowPlusMinus = False
        Me.trvMolS.ShowRootLines = False
        Me.trvMolS.Size = New System.Drawing.Size(520, 72)
        Me.trvMolS.TabIndex = 0
        '
        'Button14
        '
        Me.Button14.Image = CType(resources.GetObject("Button14.Image"), System.Drawing.Image)
        Me.Button14.Location = New System.Drawing.Point(277, 72)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(24, 24)
        Me.Button14.TabIndex = 84
        Me.ToolTip5.SetToolTip(Me.Button14, "Поиск в списке")
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(181, 192)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(33, 13)
        Me.Label39.TabIndex = 97
        Me.Label39.Text = "Этаж"
        '
        'txtFloorS
        '
        Me.txtFloorS.Location = New System.Drawing.Point(170, 209)
        Me.txtFloorS.MaxLength = 15
        Me.txtFloorS.Name = "txtFloorS"
        Me.txtFloorS.Size = New System.Drawing.Size(83, 20)
        Me.txtFloorS.TabIndex = 91
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(181, 147)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(49, 13)
        Me.Label40.TabIndex = 96
        Me.Label40.Text = "Кабинет"
        '
        'txtRoomS
        '
        Me.txtRoomS.Location = New System.Drawing.Point(170, 164)
        Me.txtRoomS.MaxLength = 15
        Me.txtRoomS.Name = "txtRoomS"
        Me.txtRoomS.Size = New System.Drawing.Size(83, 20)
        Me.txtRoomS.TabIndex = 89
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(33, 192)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(36, 13)
        Me.Label42.TabIndex = 92
        Me.Label42.Text = "Факс"
        '
        'txtFaxS
        '
        Me.txtFaxS.Location = New System.Drawing.Point(12, 209)
        Me.txtFaxS.MaxLength = 20
        Me.txtFaxS.Name = "txtFaxS"
        Me.txtFaxS.Size = New System.Drawing.Size(143, 20)
        Me.txtFaxS.TabIndex = 90
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(33, 147)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(52, 13)
        Me.Label43.TabIndex = 88
        Me.Label43.Text = "Телефон"
        '
        'txtPhoneS
        '
        Me.txtPhoneS.Location = New System.Drawing.Point(12, 164)
        Me.txtPhoneS.MaxLength = 30
        Me.txtPhoneS.Name = "txtPhoneS"
        Me.txtPhoneS.Size = New System.Drawing.Size(143, 20)
        Me.txtPhoneS.TabIndex = 87
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(33, 102)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(82, 13)
        Me.Label44.TabIndex = 86
        Me.Label44.Text = "Расположение"
        '
        'txtAdrS
        '
        Me.txtAdrS.Location = New System.Drawing.Point(12, 119)
        Me.txtAdrS.MaxLength = 50
        Me.txtAdrS.Name = "txtAdrS"
        Me.txtAdrS.Size = New System.Drawing.Size(288, 20)
        Me.txtAdrS.TabIndex = 85
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(33, 57)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(65, 13)
        Me.Label45.TabIndex = 84
        Me.Label45.Text = "Должность"
        '
        'txtDolS
        '
        Me.txtDolS.Location = New System.Drawing.Point(12, 74)
        Me.txtDolS.MaxLength = 50
        Me.txtDolS.Name = "txtDolS"
        Me.txtDolS.ReadOnly = True
        Me.txtDolS.Size = New System.Drawing.Size(265, 20)
        Me.txtDolS.TabIndex = 83
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(33, 12)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(82, 13)
        Me.Label46.TabIndex = 82
        Me.Label46.Text = "Фамилия, имя"
        '
        'txtFioS
        '
        Me.txtFioS.Location = New System.Drawing.Point(12, 29)
        Me.txtFioS.MaxLength = 80
        Me.txtFioS.Name = "txtFioS"
        Me.txtFioS.Size = New System.Drawing.Size(288, 20)
        Me.txtFioS.TabIndex = 81
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.TabControl6)
        Me.TabPage4.Controls.Add(Me.Label65)
        Me.TabPage4.Controls.Add(Me.txtFloorP)
        Me.TabPage4.Controls.Add(Me.Label66)
        Me.TabPage4.Controls.Add(Me.txtRoomP)
        Me.TabPage4.Controls.Add(Me.Label67)
        Me.TabPage4.Controls.Add(Me.txtFaxP)
        Me.TabPage4.Controls.Add(Me.Label68)
        Me.TabPage4.Controls.Add(Me.txtPhoneP)
        Me.TabPage4.Controls.Add(Me.Label69)
        Me.TabPage4.Controls.Add(Me.txtAdrP)
        Me.TabPage4.Controls.Add(Me.Label70)
        Me.TabPage4.Controls.Add(Me.txtHarP)
        Me.TabPage4.Controls.Add(Me.Label71)
        Me.TabPage4.Controls.Add(Me.txtNameP)
        Me.TabPage4.ImageIndex = 4
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(601, 501)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Рабочее место"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'TabControl6
        '
        Me.TabControl6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TabControl6.Controls.Add(Me.TabPage14)
        Me.TabControl6.Controls.Add(Me.TabPage15)
        Me.TabControl6.Controls.Add(Me.TabPage16)
        Me.TabControl6.Location = New System.Drawing.Point(12, 254)
        Me.TabControl6.Name = "TabControl6"
        Me.TabControl6.SelectedIndex = 0
        Me.TabControl6.Size = New System.Drawing.Size(581, 238)
        Me.TabControl6.TabIndex = 120
        '
        'TabPage14
        '
        Me.TabPage14.Controls.Add(Me.Button30)
        Me.TabPage14.Controls.Add(Me.cPlaceI)
        Me.TabPage14.Controls.Add(Me.Button66)
        Me.TabPage14.Controls.Add(Me.Button49)
        Me.TabPage14.Controls.Add(Me.txtNoteP)
        Me.TabPage14.Controls.Add(Me.Label75)
        Me.TabPage14.Controls.Add(Me.Button25)
        Me.TabPage14.Controls.Add(Me.Label72)
        Me.TabPage14.Controls.Add(Me.txtPeopleP)
        Me.TabPage14.Controls.Add(Me.Label73)
        Me.TabPage14.Controls.Add(Me.cmbDomainP)
        Me.TabPage14.Controls.Add(Me.Label74)
        Me.TabPage14.Controls.Add(Me.txtNetNameP)
        Me.TabPage14.Controls.Add(Me.Label76)
        Me.TabPage14.Controls.Add(Me.txtNFileIP)
        Me.TabPage14.Controls.Add(Me.txtEMailP)
        Me.TabPage14.Controls.Add(Me.txtNFileP)
        Me.TabPage14.Controls.Add(Me.Label79)
        Me.TabPage14.Controls.Add(Me.Label81)
        Me.TabPage14.Controls.Add(Me.Button26)
        Me.TabPage14.Controls.Add(Me.Button27)
        Me.TabPage14.Controls.Add(Me.Button28)
        Me.TabPage14.Controls.Add(Me.Button29)
        Me.TabPage14.Controls.Add(Me.Button31)
        Me.TabPage14.Location = New System.Drawing.Point(4, 22)
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage14.Size = New System.Drawing.Size(573, 212)
        Me.TabPage14.TabIndex = 0
        Me.TabPage14.Text = "Основное"
        Me.TabPage14.UseVisualStyleBackColor = True
        '
        'Button30
        '
        Me.Button30.Image = CType(resources.GetObject("Button30.Image"), System.Drawing.Image)
        Me.Button30.Location = New System.Drawing.Point(519, 29)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(24, 24)
        Me.Button30.TabIndex = 121
        Me.ToolTip6.SetToolTip(Me.Button30, "Показать конфигурацию")
        '
        'cPlaceI
        '
        Me.cPlaceI.AutoSize = True
        Me.cPlaceI.Location = New System.Drawing.Point(272, 189)
        Me.cPlaceI.Name = "cPlaceI"
        Me.cPlaceI.Size = New System.Drawing.Size(186, 17)
        Me.cPlaceI.TabIndex = 140
        Me.cPlaceI.Text = "Учитывать при общем импорте"
        Me.cPlaceI.UseVisualStyleBackColor = True
        '
        'Button66
        '
        Me.Button66.Image = CType(resources.GetObject("Button66.Image"), System.Drawing.Image)
        Me.Button66.Location = New System.Drawing.Point(495, 119)
        Me.Button66.Name = "Button66"
        Me.Button66.Size = New System.Drawing.Size(24, 24)
        Me.Button66.TabIndex = 135
        Me.ToolTip6.SetToolTip(Me.Button66, "Поиск в списке")
        '
        'Button49
        '
        Me.Button49.Image = CType(resources.GetObject("Button49.Image"), System.Drawing.Image)
        Me.Button49.Location = New System.Drawing.Point(544, 164)
        Me.Button49.Name = "Button49"
        Me.Button49.Size = New System.Drawing.Size(24, 24)
        Me.Button49.TabIndex = 139
        Me.ToolTip6.SetToolTip(Me.Button49, "Нет сотрудника")
        Me.Button49.UseVisualStyleBackColor = True
        '
        'txtNoteP
        '
        Me.txtNoteP.Location = New System.Drawing.Point(15, 121)
        Me.txtNoteP.MaxLength = 250
        Me.txtNoteP.Multiline = True
        Me.txtNoteP.Name = "txtNoteP"
        Me.txtNoteP.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNoteP.Size = New System.Drawing.Size(241, 79)
        Me.txtNoteP.TabIndex = 96
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Location = New System.Drawing.Point(32, 104)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(70, 13)
        Me.Label75.TabIndex = 140
        Me.Label75.Text = "Примечание"
        '
        'Button25
        '
        Me.Button25.Image = CType(resources.GetObject("Button25.Image"), System.Drawing.Image)
        Me.Button25.Location = New System.Drawing.Point(520, 164)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(24, 24)
        Me.Button25.TabIndex = 138
        Me.ToolTip6.SetToolTip(Me.Button25, "Поиск сотрудника")
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(300, 150)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(60, 13)
        Me.Label72.TabIndex = 125
        Me.Label72.Text = "Сотрудник"
        '
        'txtPeopleP
        '
        Me.txtPeopleP.Location = New System.Drawing.Point(272, 166)
        Me.txtPeopleP.MaxLength = 50
        Me.txtPeopleP.Name = "txtPeopleP"
        Me.txtPeopleP.ReadOnly = True
        Me.txtPeopleP.Size = New System.Drawing.Size(248, 20)
        Me.txtPeopleP.TabIndex = 136
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Location = New System.Drawing.Point(300, 104)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(42, 13)
        Me.Label73.TabIndex = 122
        Me.Label73.Text = "Домен"
        '
        'cmbDomainP
        '
        Me.cmbDomainP.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDomainP.FormattingEnabled = True
        Me.cmbDomainP.Location = New System.Drawing.Point(272, 121)
        Me.cmbDomainP.MaxDropDownItems = 25
        Me.cmbDomainP.Name = "cmbDomainP"
        Me.cmbDomainP.Size = New System.Drawing.Size(223, 21)
        Me.cmbDomainP.TabIndex = 134
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(32, 59)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(64, 13)
        Me.Label74.TabIndex = 120
        Me.Label74.Text = "Имя в сети"
        '
        'txtNetNameP
        '
        Me.txtNetNameP.Location = New System.Drawing.Point(15, 76)
        Me.txtNetNameP.MaxLength = 20
        Me.txtNetNameP.Name = "txtNetNameP"
        Me.txtNetNameP.Size = New System.Drawing.Size(129, 20)
        Me.txtNetNameP.TabIndex = 95
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(300, 14)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(111, 13)
        Me.Label76.TabIndex = 118
        Me.Label76.Text = "Файл конфигурации"
        '
        'txtNFileIP
        '
        Me.txtNFileIP.Location = New System.Drawing.Point(272, 76)
        Me.txtNFileIP.MaxLength = 100
        Me.txtNFileIP.Name = "txtNFileIP"
        Me.txtNFileIP.ReadOnly = True
        Me.txtNFileIP.Size = New System.Drawing.Size(223, 20)
        Me.txtNFileIP.TabIndex = 126
        '
        'txtEMailP
        '
        Me.txtEMailP.Location = New System.Drawing.Point(15, 31)
        Me.txtEMailP.MaxLength = 40
        Me.txtEMailP.Name = "txtEMailP"
        Me.txtEMailP.Size = New System.Drawing.Size(227, 20)
        Me.txtEMailP.TabIndex = 93
        '
        'txtNFileP
        '
        Me.txtNFileP.Location = New System.Drawing.Point(272, 31)
        Me.txtNFileP.MaxLength = 100
        Me.txtNFileP.Name = "txtNFileP"
        Me.txtNFileP.ReadOnly = True
        Me.txtNFileP.Size = New System.Drawing.Size(223, 20)
        Me.txtNFileP.TabIndex = 118
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(32, 14)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(36, 13)
        Me.Label79.TabIndex = 94
        Me.Label79.Text = "E-Mail"
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(300, 59)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(82, 13)
        Me.Label81.TabIndex = 117
        Me.Label81.Text = "Файл импорта"
        '
        'Button26
        '
        Me.Button26.Image = CType(resources.GetObject("Button26.Image"), System.Drawing.Image)
        Me.Button26.Location = New System.Drawing.Point(495, 29)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(24, 24)
        Me.Button26.TabIndex = 120
        Me.ToolTip6.SetToolTip(Me.Button26, "Выбрать файл")
        Me.Button26.UseVisualStyleBackColor = True
        '
        'Button27
        '
        Me.Button27.Image = CType(resources.GetObject("Button27.Image"), System.Drawing.Image)
        Me.Button27.Location = New System.Drawing.Point(519, 74)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(24, 24)
        Me.Button27.TabIndex = 130
        Me.ToolTip6.SetToolTip(Me.Button27, "Импорт данных")
        Me.Button27.UseVisualStyleBackColor = True
        '
        'Button28
        '
        Me.Button28.Image = CType(resources.GetObject("Button28.Image"), System.Drawing.Image)
        Me.Button28.Location = New System.Drawing.Point(543, 29)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(24, 24)
        Me.Button28.TabIndex = 124
        Me.ToolTip6.SetToolTip(Me.Button28, "Нет файла")
        Me.Button28.UseVisualStyleBackColor = True
        '
        'Button29
        '
        Me.Button29.Image = CType(resources.GetObject("Button29.Image"), System.Drawing.Image)
        Me.Button29.Location = New System.Drawing.Point(543, 74)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(24, 24)
        Me.Button29.TabIndex = 132
        Me.ToolTip6.SetToolTip(Me.Button29, "Нет файла")
        Me.Button29.UseVisualStyleBackColor = True
        '
        'Button31
        '
        Me.Button31.Image = CType(resources.GetObject("Button31.Image"), System.Drawing.Image)
        Me.Button31.Location = New System.Drawing.Point(495, 74)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(24, 24)
        Me.Button31.TabIndex = 128
        Me.ToolTip6.SetToolTip(Me.Button31, "Выбрать файл")
        Me.Button31.UseVisualStyleBackColor = True
        '
        'TabPage15
        '
        Me.TabPage15.Controls.Add(Me.Button32)
        Me.TabPage15.Controls.Add(Me.Button33)
        Me.TabPage15.Controls.Add(Me.Button34)
        Me.TabPage15.Controls.Add(Me.txtDopIP)
        Me.TabPage15.Controls.Add(Me.Label83)
        Me.TabPage15.Controls.Add(Me.Label84)
        Me.TabPage15.Controls.Add(Me.Label85)
        Me.TabPage15.Controls.Add(Me.txtMACP)
        Me.TabPage15.Controls.Add(Me.txtParP)
        Me.TabPage15.Controls.Add(Me.Label86)
        Me.TabPage15.Controls.Add(Me.txtDNS2P)
        Me.TabPage15.Controls.Add(Me.Label87)
        Me.TabPage15.Controls.Add(Me.txtDNS1P)
        Me.TabPage15.Controls.Add(Me.Label88)
        Me.TabPage15.Controls.Add(Me.txtShP)
        Me.TabPage15.Controls.Add(Me.Label89)
        Me.TabPage15.Controls.Add(Me.txtMP)
        Me.TabPage15.Controls.Add(Me.Label90)
        Me.TabPage15.Controls.Add(Me.txtIpP)
        Me.TabPage15.Controls.Add(Me.lsvP)
        Me.TabPage15.Controls.Add(Me.PictureBox1)
        Me.TabPage15.ImageIndex = 6
        Me.TabPage15.Location = New System.Drawing.Point(4, 22)
        Me.TabPage15.Name = "TabPage15"
        Me.TabPage15.Size = New System.Drawing.Size(573, 212)
        Me.TabPage15.TabIndex = 1
        Me.TabPage15.Text = "Сеть"
        Me.TabPage15.UseVisualStyleBackColor = True
        '
        'Button32
        '
        Me.Button32.Image = CType(resources.GetObject("Button32.Image"), System.Drawing.Image)
        Me.Button32.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button32.Location = New System.Drawing.Point(487, 132)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(80, 24)
        Me.Button32.TabIndex = 115
        Me.Button32.Text = "Добавить"
        Me.Button32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button32.UseVisualStyleBackColor = True
        '
        'Button33
        '
        Me.Button33.Image = CType(resources.GetObject("Button33.Image"), System.Drawing.Image)
        Me.Button33.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button33.Location = New System.Drawing.Point(487, 157)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(80, 24)
        Me.Button33.TabIndex = 116
        Me.Button33.Text = "Удаление"
        Me.Button33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button33.UseVisualStyleBackColor = True
        '
        'Button34
        '
        Me.Button34.Image = CType(resources.GetObject("Button34.Image"), System.Drawing.Image)
        Me.Button34.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button34.Location = New System.Drawing.Point(487, 107)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(80, 24)
        Me.Button34.TabIndex = 114
        Me.Button34.Text = "Сохранить"
        Me.Button34.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button34.UseVisualStyleBackColor = True
        '
        'txtDopIP
        '
        Me.txtDopIP.Location = New System.Drawing.Point(274, 111)
        Me.txtDopIP.MaxLength = 250
        Me.txtDopIP.Multiline = True
        Me.txtDopIP.Name = "txtDopIP"
        Me.txtDopIP.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDopIP.Size = New System.Drawing.Size(202, 58)
        Me.txtDopIP.TabIndex = 110
        '
        'Label83
        '
        Me.Label83.AutoSize = True
        Me.Label83.Location = New System.Drawing.Point(285, 96)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(95, 13)
        Me.Label83.TabIndex = 113
        Me.Label83.Text = "Дополнительные"
        '
        'Label84
        '
        Me.Label84.AutoSize = True
        Me.Label84.Location = New System.Drawing.Point(285, 172)
        Me.Label84.Name = "Label84"
        Me.Label84.Size = New System.Drawing.Size(66, 13)
        Me.Label84.TabIndex = 111
        Me.Label84.Text = "Параметры"
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Location = New System.Drawing.Point(151, 172)
        Me.Label85.Name = "Label85"
        Me.Label85.Size = New System.Drawing.Size(30, 13)
        Me.Label85.TabIndex = 109
        Me.Label85.Text = "MAC"
        '
        'txtMACP
        '
        Me.txtMACP.Location = New System.Drawing.Point(140, 187)
        Me.txtMACP.MaxLength = 20
        Me.txtMACP.Name = "txtMACP"
        Me.txtMACP.Size = New System.Drawing.Size(122, 20)
        Me.txtMACP.TabIndex = 108
        '
        'txtParP
        '
        Me.txtParP.Location = New System.Drawing.Point(274, 187)
        Me.txtParP.MaxLength = 20
        Me.txtParP.Name = "txtParP"
        Me.txtParP.Size = New System.Drawing.Size(122, 20)
        Me.txtParP.TabIndex = 112
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Location = New System.Drawing.Point(151, 134)
        Me.Label86.Name = "Label86"
        Me.Label86.Size = New System.Drawing.Size(36, 13)
        Me.Label86.TabIndex = 107
        Me.Label86.Text = "DNS2"
        '
        'txtDNS2P
        '
        Me.txtDNS2P.Location = New System.Drawing.Point(140, 149)
        Me.txtDNS2P.MaxLength = 20
        Me.txtDNS2P.Name = "txtDNS2P"
        Me.txtDNS2P.Size = New System.Drawing.Size(122, 20)
        Me.txtDNS2P.TabIndex = 106
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Location = New System.Drawing.Point(151, 96)
        Me.Label87.Name = "Label87"
        Me.Label87.Size = New System.Drawing.Size(36, 13)
        Me.Label87.TabIndex = 105
        Me.Label87.Text = "DNS1"
        '
        'txtDNS1P
        '
        Me.txtDNS1P.Location = New System.Drawing.Point(140, 111)
        Me.txtDNS1P.MaxLength = 20
        Me.txtDNS1P.Name = "txtDNS1P"
        Me.txtDNS1P.Size = New System.Drawing.Size(122, 20)
        Me.txtDNS1P.TabIndex = 104
        '
        'Label88
        '
        Me.Label88.AutoSize = True
        Me.Label88.Location = New System.Drawing.Point(17, 172)
        Me.Label88.Name = "Label88"
        Me.Label88.Size = New System.Drawing.Size(36, 13)
        Me.Label88.TabIndex = 103
        Me.Label88.Text = "Шлюз"
        '
        'txtShP
        '
        Me.txtShP.Location = New System.Drawing.Point(6, 187)
        Me.txtShP.MaxLength = 20
        Me.txtShP.Name = "txtShP"
        Me.txtShP.Size = New System.Drawing.Size(122, 20)
        Me.txtShP.TabIndex = 102
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.Location = New System.Drawing.Point(17, 134)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(40, 13)
        Me.Label89.TabIndex = 101
        Me.Label89.Text = "Маска"
        '
        'txtMP
        '
        Me.txtMP.Location = New System.Drawing.Point(6, 149)
        Me.txtMP.MaxLength = 20
        Me.txtMP.Name = "txtMP"
        Me.txtMP.Size = New System.Drawing.Size(122, 20)
        Me.txtMP.TabIndex = 100
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Location = New System.Drawing.Point(17, 96)
        Me.Label90.Name = "Label90"
        Me.Label90.Size = New System.Drawing.Size(51, 13)
        Me.Label90.TabIndex = 99
        Me.Label90.Text = "IP Адрес"
        '
        'txtIpP
        '
        Me.txtIpP.Location = New System.Drawing.Point(6, 111)
        Me.txtIpP.MaxLength = 20
        Me.txtIpP.Name = "txtIpP"
        Me.txtIpP.Size = New System.Drawing.Size(122, 20)
        Me.txtIpP.TabIndex = 98
        '
        'lsvP
        '
        Me.lsvP.AllowColumnReorder = True
        Me.lsvP.FullRowSelect = True
        Me.lsvP.GridLines = True
        Me.lsvP.HideSelection = False
        Me.lsvP.Location = New System.Drawing.Point(6, 8)
        Me.lsvP.MultiSelect = False
        Me.lsvP.Name = "lsvP"
        Me.lsvP.Size = New System.Drawing.Size(561, 84)
        Me.lsvP.TabIndex = 1
        Me.lsvP.UseCompatibleStateImageBehavior = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(338, 50)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(26, 23)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'TabPage16
        '
        Me.TabPage16.Controls.Add(Me.GroupBox6)
        Me.TabPage16.Controls.Add(Me.GroupBox3)
        Me.TabPage16.Location = New System.Drawing.Point(4, 22)
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage16.Size = New System.Drawing.Size(573, 212)
        Me.TabPage16.TabIndex = 2
        Me.TabPage16.Text = "Сотрудники"
        Me.TabPage16.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Button37)
        Me.GroupBox6.Controls.Add(Me.Button38)
        Me.GroupBox6.Controls.Add(Me.trvServiceP)
        Me.GroupBox6.Location = New System.Drawing.Point(6, 108)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(562, 96)
        Me.GroupBox6.TabIndex = 1
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = " Обслуживающий персонал "
        '
        'Button37
        '
        Me.Button37.Image = CType(resources.GetObject("Button37.Image"), System.Drawing.Image)
        Me.Button37.Location = New System.Drawing.Point(532, 53)
        Me.Button37.Name = "Button37"
        Me.Button37.Size = New System.Drawing.Size(24, 24)
        Me.Button37.TabIndex = 5
        Me.ToolTip6.SetToolTip(Me.Button37, "Удалить запись")
        Me.Button37.UseVisualStyleBackColor = True
        '
        'Button38
        '
        Me.Button38.Image = CType(resources.GetObject("Button38.Image"), System.Drawing.Image)
        Me.Button38.Location = New System.Drawing.Point(532, 23)
        Me.Button38.Name = "Button38"
        Me.Button38.Size = New System.Drawing.Size(24, 24)
        Me.Button38.TabIndex = 4
        Me.ToolTip6.SetToolTip(Me.Button38, "Поиск сотрудника")
        Me.Button38.UseVisualStyleBackColor = True
        '
        'trvServiceP
        '
        Me.trvServiceP.FullRowSelect = True
        Me.trvServiceP.HideSelection = False
        Me.trvServiceP.HotTracking = True
        Me.trvServiceP.Location = New System.Drawing.Point(6, 16)
        Me.trvServiceP.Name = "trvServiceP"
        Me.trvServiceP.ShowLines = False
        Me.trvServiceP.ShowPlusMinus = False
        Me.trvServiceP.ShowRootLines = False
        Me.trvServiceP.Size = New System.Drawing.Size(520, 72)
        Me.trvServiceP.TabIndex = 3
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Button36)
        Me.GroupBox3.Controls.Add(Me.Button35)
        Me.GroupBox3.Controls.Add(Me.trvMolP)
        Me.GroupBox3.Location = New System.Drawing.Point(6, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(562, 96)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = " Ответственные лица "
        '
        'Button36
        '
        Me.Button36.Image = CType(resources.GetObject("Button36.Image"), System.Drawing.Image)
        Me.Button36.Location = New System.Drawing.Point(532, 53)
        Me.Button36.Name = "Button36"
        Me.Button36.Size = New System.Drawing.Size(24, 24)
        Me.Button36.TabIndex = 2
        Me.ToolTip6.SetToolTip(Me.Button36, "Удалить запись")
        Me.Button36.UseVisualStyleBackColor = True
        '
        'Button35
        '
        Me.Button35.Image = CType(resources.GetObject("Button35.Image"), System.Drawing.Image)
        Me.Button35.Location = New System.Drawing.Point(532, 23)
        Me.Button35.Name = "Button35"
        Me.Button35.Size = New System.Drawing.Size(24, 24)
        Me.Button35.TabIndex = 1
        Me.ToolTip6.SetToolTip(Me.Button35, "Поиск сотрудника")
        Me.Button35.UseVisualStyleBackColor = True
        '
        'trvMolP
        '
        Me.trvMolP.FullRowSelect = True
        Me.trvMolP.HideSelection = False
        Me.trvMolP.HotTracking = True
        Me.trvMolP.Location = New System.Drawing.Point(6, 16)
        Me.trvMolP.Name = "trvMolP"
        Me.trvMolP.ShowLines = False
        Me.trvMolP.ShowPlusMinus = False
        Me.trvMolP.ShowRootLines = False
        Me.trvMolP.Size = New System.Drawing.Size(520, 72)
        Me.trvMolP.TabIndex = 0
        '
        'Label65
        '
        Me.Label65.AutoSize = True
        Me.Label65.Location = New System.Drawing.Point(181, 192)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(33, 13)
        Me.Label65.TabIndex = 112
        Me.Label65.Text = "Этаж"
        '
        'txtFloorP
        '
        Me.txtFloorP.Location = New System.Drawing.Point(170, 209)
        Me.txtFloorP.MaxLength = 15
        Me.txtFloorP.Name = "txtFloorP"
        Me.txtFloorP.Size = New System.Drawing.Size(83, 20)
        Me.txtFloorP.TabIndex = 109
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(181, 147)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(49, 13)
        Me.Label66.TabIndex = 111
        Me.Label66.Text = "Кабинет"
        '
        'txtRoomP
        '
        Me.txtRoomP.Location = New System.Drawing.Point(170, 164)
        Me.txtRoomP.MaxLength = 15
        Me.txtRoomP.Name = "txtRoomP"
        Me.txtRoomP.Size = New System.Drawing.Size(83, 20)
        Me.txtRoomP.TabIndex = 107
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(33, 192)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(36, 13)
        Me.Label67.TabIndex = 110
        Me.Label67.Text = "Факс"
        '
        'txtFaxP
        '
        Me.txtFaxP.Location = New System.Drawing.Point(12, 209)
        Me.txtFaxP.MaxLength = 20
        Me.txtFaxP.Name = "txtFaxP"
        Me.txtFaxP.Size = New System.Drawing.Size(143, 20)
        Me.txtFaxP.TabIndex = 108
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.Location = New System.Drawing.Point(33, 147)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(52, 13)
        Me.Label68.TabIndex = 106
        Me.Label68.Text = "Телефон"
        '
        'txtPhoneP
        '
        Me.txtPhoneP.Location = New System.Drawing.Point(12, 164)
        Me.txtPhoneP.MaxLength = 30
        Me.txtPhoneP.Name = "txtPhoneP"
        Me.txtPhoneP.Size = New System.Drawing.Size(143, 20)
        Me.txtPhoneP.TabIndex = 105
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(33, 102)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(82, 13)
        Me.Label69.TabIndex = 104
        Me.Label69.Text = "Расположение"
        '
        'txtAdrP
        '
        Me.txtAdrP.Location = New System.Drawing.Point(12, 119)
        Me.txtAdrP.MaxLength = 40
        Me.txtAdrP.Name = "txtAdrP"
        Me.txtAdrP.Size = New System.Drawing.Size(288, 20)
        Me.txtAdrP.TabIndex = 103
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(33, 57)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(90, 13)
        Me.Label70.TabIndex = 101
        Me.Label70.Text = "Характеристика"
        '
        'txtHarP
        '
        Me.txtHarP.Location = New System.Drawing.Point(12, 74)
        Me.txtHarP.MaxLength = 50
        Me.txtHarP.Name = "txtHarP"
        Me.txtHarP.Size = New System.Drawing.Size(288, 20)
        Me.txtHarP.TabIndex = 100
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(33, 12)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(83, 13)
        Me.Label71.TabIndex = 99
        Me.Label71.Text = "Наименование"
        '
        'txtNameP
        '
        Me.txtNameP.Location = New System.Drawing.Point(12, 29)
        Me.txtNameP.MaxLength = 150
        Me.txtNameP.Name = "txtNameP"
        Me.txtNameP.Size = New System.Drawing.Size(288, 20)
        Me.txtNameP.TabIndex = 98
        '
        'TabPage18
        '
        Me.TabPage18.Controls.Add(Me.GroupBox2)
        Me.TabPage18.Controls.Add(Me.Button50)
        Me.TabPage18.Controls.Add(Me.Button51)
        Me.TabPage18.Controls.Add(Me.Label82)
        Me.TabPage18.Controls.Add(Me.txtPeopleD)
        Me.TabPage18.Controls.Add(Me.txtNoteD)
        Me.TabPage18.Controls.Add(Me.Label80)
        Me.TabPage18.Controls.Add(Me.TabControl7)
        Me.TabPage18.Controls.Add(Me.Label77)
        Me.TabPage18.Controls.Add(Me.txtAdrD)
        Me.TabPage18.Controls.Add(Me.Label78)
        Me.TabPage18.Controls.Add(Me.txtNameD)
        Me.TabPage18.ImageIndex = 5
        Me.TabPage18.Location = New System.Drawing.Point(4, 22)
        Me.TabPage18.Name = "TabPage18"
        Me.TabPage18.Size = New System.Drawing.Size(601, 501)
        Me.TabPage18.TabIndex = 5
        Me.TabPage18.Text = "Склад"
        Me.TabPage18.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox1)
        Me.GroupBox2.Controls.Add(Me.Button8)
        Me.GroupBox2.Controls.Add(Me.Button7)
        Me.GroupBox2.Controls.Add(Me.Button4)
        Me.GroupBox2.Controls.Add(Me.txtNFile1)
        Me.GroupBox2.Location = New System.Drawing.Point(315, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(278, 232)
        Me.GroupBox2.TabIndex = 36
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = " Файл рисунка "
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pNFile1)
        Me.GroupBox1.Location = New System.Drawing.Point(7, 44)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(262, 178)
        Me.GroupBox1.TabIndex = 35
        Me.GroupBox1.TabStop = False
        '
        'pNFile1
        '
        Me.pNFile1.Location = New System.Drawing.Point(5, 12)
        Me.pNFile1.Name = "pNFile1"
        Me.pNFile1.Size = New System.Drawing.Size(251, 160)
        Me.pNFile1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.pNFile1.TabIndex = 0
        Me.pNFile1.TabStop = False
        '
        'Button8
        '
        Me.Button8.Image = CType(resources.GetObject("Button8.Image"), System.Drawing.Image)
        Me.Button8.Location = New System.Drawing.Point(221, 17)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(24, 24)
        Me.Button8.TabIndex = 34
        Me.ToolTip1.SetToolTip(Me.Button8, "Нет файла")
        Me.ToolTip2.SetToolTip(Me.Button8, "Нет файла")
        Me.ToolTip3.SetToolTip(Me.Button8, "Нет файла")
        Me.ToolTip4.SetToolTip(Me.Button8, "Нет файла")
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Image = CType(resources.GetObject("Button7.Image"), System.Drawing.Image)
        Me.Button7.Location = New System.Drawing.Point(245, 17)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(24, 24)
        Me.Button7.TabIndex = 35
        Me.ToolTip1.SetToolTip(Me.Button7, "Просмотр")
        Me.ToolTip2.SetToolTip(Me.Button7, "Просмотр")
        Me.ToolTip3.SetToolTip(Me.Button7, "Просмотр")
        Me.ToolTip4.SetToolTip(Me.Button7, "Просмотр")
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Image = CType(resources.GetObject("Button4.Image"), System.Drawing.Image)
        Me.Button4.Location = New System.Drawing.Point(197, 17)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(24, 24)
        Me.Button4.TabIndex = 32
        Me.ToolTip2.SetToolTip(Me.Button4, "Выбрать файл")
        Me.ToolTip1.SetToolTip(Me.Button4, "Выбрать файл")
        Me.ToolTip4.SetToolTip(Me.Button4, "Выбрать файл")
        Me.ToolTip3.SetToolTip(Me.Button4, "Выбрать файл")
        Me.Button4.UseVisualStyleBackColor = True
        '
        'txtNFile1
        '
        Me.txtNFile1.Location = New System.Drawing.Point(6, 19)
        Me.txtNFile1.MaxLength = 100
        Me.txtNFile1.Name = "txtNFile1"
        Me.txtNFile1.ReadOnly = True
        Me.txtNFile1.Size = New System.Drawing.Size(191, 20)
        Me.txtNFile1.TabIndex = 31
        '
        'Button50
        '
        Me.Button50.Image = CType(resources.GetObject("Button50.Image"), System.Drawing.Image)
        Me.Button50.Location = New System.Drawing.Point(284, 117)
        Me.Button50.Name = "Button50"
        Me.Button50.Size = New System.Drawing.Size(24, 24)
        Me.Button50.TabIndex = 36
        Me.ToolTip1.SetToolTip(Me.Button50, "Нет сотрудника")
        Me.Button50.UseVisualStyleBackColor = True
        '
        'Button51
        '
        Me.Button51.Image = CType(resources.GetObject("Button51.Image"), System.Drawing.Image)
        Me.Button51.Location = New System.Drawing.Point(260, 117)
        Me.Button51.Name = "Button51"
        Me.Button51.Size = New System.Drawing.Size(24, 24)
        Me.Button51.TabIndex = 34
        Me.ToolTip1.SetToolTip(Me.Button51, "Поиск сотрудника")
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(33, 102)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(141, 13)
        Me.Label82.TabIndex = 140
        Me.Label82.Text = "Ответственный сотрудник"
        '
        'txtPeopleD
        '
        Me.txtPeopleD.Location = New System.Drawing.Point(12, 119)
        Me.txtPeopleD.MaxLength = 50
        Me.txtPeopleD.Name = "txtPeopleD"
        Me.txtPeopleD.ReadOnly = True
        Me.txtPeopleD.Size = New System.Drawing.Size(248, 20)
        Me.txtPeopleD.TabIndex = 32
        '
        'txtNoteD
        '
        Me.txtNoteD.Location = New System.Drawing.Point(12, 164)
        Me.txtNoteD.MaxLength = 250
        Me.txtNoteD.Multiline = True
        Me.txtNoteD.Name = "txtNoteD"
        Me.txtNoteD.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNoteD.Size = New System.Drawing.Size(241, 79)
        Me.txtNoteD.TabIndex = 38
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(33, 147)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(70, 13)
        Me.Label80.TabIndex = 63
        Me.Label80.Text = "Примечание"
        '
        'TabControl7
        '
        Me.TabControl7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TabControl7.Controls.Add(Me.TabPage19)
        Me.TabControl7.Location = New System.Drawing.Point(12, 254)
        Me.TabControl7.Name = "TabControl7"
        Me.TabControl7.SelectedIndex = 0
        Me.TabControl7.Size = New System.Drawing.Size(581, 238)
        Me.TabControl7.TabIndex = 40
        Me.TabControl7.Visible = False
        '
        'TabPage19
        '
        Me.TabPage19.Controls.Add(Me.CheckBox2)
        Me.TabPage19.Controls.Add(Me.Button63)
        Me.TabPage19.Controls.Add(Me.TextBox1)
        Me.TabPage19.Controls.Add(Me.Button62)
        Me.TabPage19.Controls.Add(Me.SplitContainer1)
        Me.TabPage19.Controls.Add(Me.Button57)
        Me.TabPage19.Controls.Add(Me.Button58)
        Me.TabPage19.Controls.Add(Me.Button56)
        Me.TabPage19.Controls.Add(Me.Button59)
        Me.TabPage19.Controls.Add(Me.Button54)
        Me.TabPage19.Controls.Add(Me.Button60)
        Me.TabPage19.Controls.Add(Me.Button55)
        Me.TabPage19.Controls.Add(Me.Button61)
        Me.TabPage19.Controls.Add(Me.Button53)
        Me.TabPage19.Controls.Add(Me.Button52)
        Me.TabPage19.ImageIndex = 7
        Me.TabPage19.Location = New System.Drawing.Point(4, 22)
        Me.TabPage19.Name = "TabPage19"
        Me.TabPage19.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage19.Size = New System.Drawing.Size(573, 212)
        Me.TabPage19.TabIndex = 0
        Me.TabPage19.Text = "Устройства"
        Me.TabPage19.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(462, 6)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(107, 17)
        Me.CheckBox2.TabIndex = 15
        Me.CheckBox2.Text = "Первый символ"
        '
        'Button63
        '
        Me.Button63.Image = CType(resources.GetObject("Button63.Image"), System.Drawing.Image)
        Me.Button63.Location = New System.Drawing.Point(434, 3)
        Me.Button63.Name = "Button63"
        Me.Button63.Size = New System.Drawing.Size(22, 22)
        Me.Button63.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.Button63, "Поиск, продолжение - F6")
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(350, 4)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(84, 20)
        Me.TextBox1.TabIndex = 13
        '
        'Button62
        '
        Me.Button62.Image = CType(resources.GetObject("Button62.Image"), System.Drawing.Image)
        Me.Button62.Location = New System.Drawing.Point(320, 2)
        Me.Button62.Name = "Button62"
        Me.Button62.Size = New System.Drawing.Size(24, 24)
        Me.Button62.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.Button62, "Свернуть дерево")
        Me.Button62.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitContainer1.Location = New System.Drawing.Point(6, 27)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.pct1dev)
        Me.SplitContainer1.Panel1.Controls.Add(Me.trv1dev)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.lsv1dev)
        Me.SplitContainer1.Size = New System.Drawing.Size(561, 179)
        Me.SplitContainer1.SplitterDistance = 144
        Me.SplitContainer1.TabIndex = 143
        '
        'pct1dev
        '
        Me.pct1dev.Image = CType(resources.GetObject("pct1dev.Image"), System.Drawing.Image)
        Me.pct1dev.Location = New System.Drawing.Point(194, 107)
        Me.pct1dev.Name = "pct1dev"
        Me.pct1dev.Size = New System.Drawing.Size(23, 24)
        Me.pct1dev.TabIndex = 1
        Me.pct1dev.TabStop = False
        Me.pct1dev.Visible = False
        '
        'trv1dev
        '
        Me.trv1dev.CheckBoxes = True
        Me.trv1dev.ContextMenuStrip = Me.ContextMenuStrip2
        Me.trv1dev.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trv1dev.FullRowSelect = True
        Me.trv1dev.HideSelection = False
        Me.trv1dev.HotTracking = True
        Me.trv1dev.Location = New System.Drawing.Point(0, 0)
        Me.trv1dev.Name = "trv1dev"
        Me.trv1dev.Size = New System.Drawing.Size(561, 144)
        Me.trv1dev.TabIndex = 0
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.item_move, Me.Item_Details, Me.ToolStripSeparator1, Me.MenuItem11, Me.item_clone, Me.ItemPlan, Me.itemHistory, Me.itemHistoryMove, Me.item_showOutlay, Me.MenuItem17, Me.MenuItem8, Me.MenuItem23, Me.MenuItem24, Me.MenuItem50})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip2.Size = New System.Drawing.Size(252, 296)
        '
        'item_move
        '
        Me.item_move.Image = CType(resources.GetObject("item_move.Image"), System.Drawing.Image)
        Me.item_move.Name = "item_move"
        Me.item_move.Size = New System.Drawing.Size(251, 22)
        Me.item_move.Text = "Переместить в контейнер"
        '
        'Item_Details
        '
        Me.Item_Details.Image = CType(resources.GetObject("Item_Details.Image"), System.Drawing.Image)
        Me.Item_Details.Name = "Item_Details"
        Me.Item_Details.Size = New System.Drawing.Size(251, 22)
        Me.Item_Details.Text = "Подробно - Double click"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(248, 6)
        '
        'MenuItem11
        '
        Me.MenuItem11.Image = CType(resources.GetObject("MenuItem11.Image"), System.Drawing.Image)
        Me.MenuItem11.Name = "MenuItem11"
        Me.MenuItem11.Size = New System.Drawing.Size(251, 22)
        Me.MenuItem11.Text = "Добавить устройство - Insert"
        '
        'item_clone
        '
        Me.item_clone.Image = CType(resources.GetObject("item_clone.Image"), System.Drawing.Image)
        Me.item_clone.Name = "item_clone"
        Me.item_clone.Size = New System.Drawing.Size(251, 22)
        Me.item_clone.Text = "Клонировать"
        '
        'ItemPlan
        '
        Me.ItemPlan.Image = CType(resources.GetObject("ItemPlan.Image"), System.Drawing.Image)
        Me.ItemPlan.Name = "ItemPlan"
        Me.ItemPlan.Size = New System.Drawing.Size(251, 22)
        Me.ItemPlan.Text = "Запланированные работы"
        '
        'itemHistory
        '
        Me.itemHistory.Image = CType(resources.GetObject("itemHistory.Image"), System.Drawing.Image)
        Me.itemHistory.Name = "itemHistory"
        Me.itemHistory.Size = New System.Drawing.Size(251, 22)
        Me.itemHistory.Text = "Выполненные работы"
        '
        'itemHistoryMove
        '
        Me.itemHistoryMove.Image = CType(resources.GetObject("itemHistoryMove.Image"), System.Drawing.Image)
        Me.itemHistoryMove.Name = "itemHistoryMove"
        Me.itemHistoryMove.Size = New System.Drawing.Size(251, 22)
        Me.itemHistoryMove.Text = "История перемещений"
        '
        'item_showOutlay
        '
        Me.item_showOutlay.Image = CType(resources.GetObject("item_showOutlay.Image"), System.Drawing.Image)
        Me.item_showOutlay.Name = "item_showOutlay"
        Me.item_showOutlay.Size = New System.Drawing.Size(251, 22)
        Me.item_showOutlay.Text = "Показать расходные материалы"
        '
        'MenuItem17
        '
        Me.MenuItem17.Image = CType(resources.GetObject("MenuItem17.Image"), System.Drawing.Image)
        Me.MenuItem17.Name = "MenuItem17"
        Me.MenuItem17.Size = New System.Drawing.Size(251, 22)
        Me.MenuItem17.Text = "Данные по устройству"
        '
        'MenuItem8
        '
        Me.MenuItem8.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem19, Me.MenuItem21, Me.MenuItem22, Me.MenuItem20})
        Me.MenuItem8.Image = CType(resources.GetObject("MenuItem8.Image"), System.Drawing.Image)
        Me.MenuItem8.Name = "MenuItem8"
        Me.MenuItem8.Size = New System.Drawing.Size(251, 22)
        Me.MenuItem8.Text = "Акты"
        '
        'MenuItem19
        '
        Me.MenuItem19.Image = CType(resources.GetObject("MenuItem19.Image"), System.Drawing.Image)
        Me.MenuItem19.Name = "MenuItem19"
        Me.MenuItem19.Size = New System.Drawing.Size(181, 22)
        Me.MenuItem19.Text = "Акт ввода ОС-1"
        '
        'MenuItem21
        '
        Me.MenuItem21.Image = CType(resources.GetObject("MenuItem21.Image"), System.Drawing.Image)
        Me.MenuItem21.Name = "MenuItem21"
        Me.MenuItem21.Size = New System.Drawing.Size(181, 22)
        Me.MenuItem21.Text = "Приходный ордер"
        '
        'MenuItem22
        '
        Me.MenuItem22.Image = CType(resources.GetObject("MenuItem22.Image"), System.Drawing.Image)
        Me.MenuItem22.Name = "MenuItem22"
        Me.MenuItem22.Size = New System.Drawing.Size(181, 22)
        Me.MenuItem22.Text = "Требование М-11"
        '
        'MenuItem20
        '
        Me.MenuItem20.Image = CType(resources.GetObject("MenuItem20.Image"), System.Drawing.Image)
        Me.MenuItem20.Name = "MenuItem20"
        Me.MenuItem20.Size = New System.Drawing.Size(181, 22)
        Me.MenuItem20.Text = "Акт списания ОС-4"
        '
        'MenuItem23
        '
        Me.MenuItem23.Image = CType(resources.GetObject("MenuItem23.Image"), System.Drawing.Image)
        Me.MenuItem23.Name = "MenuItem23"
        Me.MenuItem23.Size = New System.Drawing.Size(251, 22)
        Me.MenuItem23.Text = "Печать"
        '
        'MenuItem24
        '
        Me.MenuItem24.Image = CType(resources.GetObject("MenuItem24.Image"), System.Drawing.Image)
        Me.MenuItem24.Name = "MenuItem24"
        Me.MenuItem24.Size = New System.Drawing.Size(251, 22)
        Me.MenuItem24.Text = "Редактировать шаблон"
        '
        'MenuItem50
        '
        Me.MenuItem50.Image = CType(resources.GetObject("MenuItem50.Image"), System.Drawing.Image)
        Me.MenuItem50.Name = "MenuItem50"
        Me.MenuItem50.Size = New System.Drawing.Size(251, 22)
        Me.MenuItem50.Text = "Показать заявку"
        '
        'lsv1dev
        '
        Me.lsv1dev.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsv1dev.FullRowSelect = True
        Me.lsv1dev.GridLines = True
        Me.lsv1dev.HideSelection = False
        Me.lsv1dev.Location = New System.Drawing.Point(0, 0)
        Me.lsv1dev.MultiSelect = False
        Me.lsv1dev.Name = "lsv1dev"
        Me.lsv1dev.Size = New System.Drawing.Size(561, 31)
        Me.lsv1dev.TabIndex = 142
        Me.lsv1dev.UseCompatibleStateImageBehavior = False
        '
        'Button57
        '
        Me.Button57.Image = CType(resources.GetObject("Button57.Image"), System.Drawing.Image)
        Me.Button57.Location = New System.Drawing.Point(170, 2)
        Me.Button57.Name = "Button57"
        Me.Button57.Size = New System.Drawing.Size(24, 24)
        Me.Button57.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.Button57, "Добавить устройство через прототип")
        Me.Button57.UseVisualStyleBackColor = True
        '
        'Button58
        '
        Me.Button58.Image = CType(resources.GetObject("Button58.Image"), System.Drawing.Image)
        Me.Button58.Location = New System.Drawing.Point(290, 2)
        Me.Button58.Name = "Button58"
        Me.Button58.Size = New System.Drawing.Size(24, 24)
        Me.Button58.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.Button58, "Развернуть дерево")
        Me.Button58.UseVisualStyleBackColor = True
        '
        'Button56
        '
        Me.Button56.Image = CType(resources.GetObject("Button56.Image"), System.Drawing.Image)
        Me.Button56.Location = New System.Drawing.Point(140, 2)
        Me.Button56.Name = "Button56"
        Me.Button56.Size = New System.Drawing.Size(24, 24)
        Me.Button56.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.Button56, "Удалить устройства - Delete")
        Me.Button56.UseVisualStyleBackColor = True
        '
        'Button59
        '
        Me.Button59.Image = CType(resources.GetObject("Button59.Image"), System.Drawing.Image)
        Me.Button59.Location = New System.Drawing.Point(200, 2)
        Me.Button59.Name = "Button59"
        Me.Button59.Size = New System.Drawing.Size(24, 24)
        Me.Button59.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.Button59, "Выделить все устройства")
        Me.Button59.UseVisualStyleBackColor = True
        '
        'Button54
        '
        Me.Button54.Image = CType(resources.GetObject("Button54.Image"), System.Drawing.Image)
        Me.Button54.Location = New System.Drawing.Point(80, 2)
        Me.Button54.Name = "Button54"
        Me.Button54.Size = New System.Drawing.Size(24, 24)
        Me.Button54.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.Button54, "Прикрепить к рабочему месту")
        Me.Button54.UseVisualStyleBackColor = True
        '
        'Button60
        '
        Me.Button60.Image = CType(resources.GetObject("Button60.Image"), System.Drawing.Image)
        Me.Button60.Location = New System.Drawing.Point(260, 2)
        Me.Button60.Name = "Button60"
        Me.Button60.Size = New System.Drawing.Size(24, 24)
        Me.Button60.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.Button60, "Обновить данные - F5")
        Me.Button60.UseVisualStyleBackColor = True
        '
        'Button55
        '
        Me.Button55.Image = CType(resources.GetObject("Button55.Image"), System.Drawing.Image)
        Me.Button55.Location = New System.Drawing.Point(110, 2)
        Me.Button55.Name = "Button55"
        Me.Button55.Size = New System.Drawing.Size(24, 24)
        Me.Button55.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.Button55, "Сдать на склад")
        Me.Button55.UseVisualStyleBackColor = True
        '
        'Button61
        '
        Me.Button61.Image = CType(resources.GetObject("Button61.Image"), System.Drawing.Image)
        Me.Button61.Location = New System.Drawing.Point(230, 2)
        Me.Button61.Name = "Button61"
        Me.Button61.Size = New System.Drawing.Size(24, 24)
        Me.Button61.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.Button61, "Снять выделение")
        Me.Button61.UseVisualStyleBackColor = True
        '
        'Button53
        '
        Me.Button53.Image = CType(resources.GetObject("Button53.Image"), System.Drawing.Image)
        Me.Button53.Location = New System.Drawing.Point(50, 2)
        Me.Button53.Name = "Button53"
        Me.Button53.Size = New System.Drawing.Size(24, 24)
        Me.Button53.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.Button53, "Прикрепить к сотруднику")
        Me.Button53.UseVisualStyleBackColor = True
        '
        'Button52
        '
        Me.Button52.Image = CType(resources.GetObject("Button52.Image"), System.Drawing.Image)
        Me.Button52.Location = New System.Drawing.Point(20, 2)
        Me.Button52.Name = "Button52"
        Me.Button52.Size = New System.Drawing.Size(24, 24)
        Me.Button52.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.Button52, "Убрать из контейнера")
        Me.Button52.UseVisualStyleBackColor = True
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(33, 57)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(82, 13)
        Me.Label77.TabIndex = 31
        Me.Label77.Text = "Расположение"
        '
        'txtAdrD
        '
        Me.txtAdrD.Location = New System.Drawing.Point(12, 74)
        Me.txtAdrD.MaxLength = 50
        Me.txtAdrD.Name = "txtAdrD"
        Me.txtAdrD.Size = New System.Drawing.Size(288, 20)
        Me.txtAdrD.TabIndex = 30
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(33, 12)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(83, 13)
        Me.Label78.TabIndex = 29
        Me.Label78.Text = "Наименование"
        '
        'txtNameD
        '
        Me.txtNameD.Location = New System.Drawing.Point(12, 29)
        Me.txtNameD.MaxLength = 70
        Me.txtNameD.Name = "txtNameD"
        Me.txtNameD.Size = New System.Drawing.Size(288, 20)
        Me.txtNameD.TabIndex = 28
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.CheckBox1)
        Me.GroupBox4.Controls.Add(Me.Button6)
        Me.GroupBox4.Controls.Add(Me.TextBoxName)
        Me.GroupBox4.Dock = System.Windows.Forms.DockStyle.Top
        Me.GroupBox4.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(375, 32)
        Me.GroupBox4.TabIndex = 305
        Me.GroupBox4.TabStop = False
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(185, 11)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(180, 17)
        Me.CheckBox1.TabIndex = 2
        Me.CheckBox1.Text = "Совпадение первых символов"
        '
        'Button6
        '
        Me.Button6.Image = CType(resources.GetObject("Button6.Image"), System.Drawing.Image)
        Me.Button6.Location = New System.Drawing.Point(157, 8)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(22, 22)
        Me.Button6.TabIndex = 1
        Me.ToolTip2.SetToolTip(Me.Button6, "Поиск, продолжение - F6")
        '
        'TextBoxName
        '
        Me.TextBoxName.Location = New System.Drawing.Point(8, 9)
        Me.TextBoxName.Name = "TextBoxName"
        Me.TextBoxName.Size = New System.Drawing.Size(148, 20)
        Me.TextBoxName.TabIndex = 0
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Button70)
        Me.GroupBox5.Controls.Add(Me.Button69)
        Me.GroupBox5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GroupBox5.Location = New System.Drawing.Point(0, 539)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(375, 44)
        Me.GroupBox5.TabIndex = 306
        Me.GroupBox5.TabStop = False
        '
        'Button70
        '
        Me.Button70.Image = CType(resources.GetObject("Button70.Image"), System.Drawing.Image)
        Me.Button70.Location = New System.Drawing.Point(86, 14)
        Me.Button70.Name = "Button70"
        Me.Button70.Size = New System.Drawing.Size(22, 22)
        Me.Button70.TabIndex = 1
        Me.ToolTip2.SetToolTip(Me.Button70, "Свернуть дерево")
        Me.Button70.UseVisualStyleBackColor = True
        '
        'Button69
        '
        Me.Button69.Image = CType(resources.GetObject("Button69.Image"), System.Drawing.Image)
        Me.Button69.Location = New System.Drawing.Point(44, 14)
        Me.Button69.Name = "Button69"
        Me.Button69.Size = New System.Drawing.Size(22, 22)
        Me.Button69.TabIndex = 0
        Me.ToolTip2.SetToolTip(Me.Button69, "Развернуть дерево")
        Me.Button69.UseVisualStyleBackColor = True
        '
        'trv1
        '
        Me.trv1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.trv1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trv1.FullRowSelect = True
        Me.trv1.HideSelection = False
        Me.trv1.HotTracking = True
        Me.trv1.Location = New System.Drawing.Point(0, 32)
        Me.trv1.Name = "trv1"
        Me.trv1.Size = New System.Drawing.Size(375, 507)
        Me.trv1.TabIndex = 307
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem1, Me.MenuItem2, Me.MenuItem3, Me.MenuItem4, Me.MenuItem5, Me.MenuItem10, Me.MenuItem7, Me.MenuItem30, Me.MenuItem31, Me.MenuItem40, Me.MenuItem32, Me.MenuItem25, Me.MenuItem26, Me.MenuItem27, Me.MenuItem28})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(252, 334)
        '
        'MenuItem1
        '
        Me.MenuItem1.Image = CType(resources.GetObject("MenuItem1.Image"), System.Drawing.Image)
        Me.MenuItem1.Name = "MenuItem1"
        Me.MenuItem1.Size = New System.Drawing.Size(251, 22)
        Me.MenuItem1.Text = "Добавить организацию"
        '
        'MenuItem2
        '
        Me.MenuItem2.Image = CType(resources.GetObject("MenuItem2.Image"), System.Drawing.Image)
        Me.MenuItem2.Name = "MenuItem2"
        Me.MenuItem2.Size = New System.Drawing.Size(251, 22)
        Me.MenuItem2.Text = "Добавить подразделение"
        '
        'MenuItem3
        '
        Me.MenuItem3.Image = CType(resources.GetObject("MenuItem3.Image"), System.Drawing.Image)
        Me.MenuItem3.Name = "MenuItem3"
        Me.MenuItem3.Size = New System.Drawing.Size(251, 22)
        Me.MenuItem3.Text = "Добавить отдел"
        '
        'MenuItem4
        '
        Me.MenuItem4.Image = CType(resources.GetObject("MenuItem4.Image"), System.Drawing.Image)
        Me.MenuItem4.Name = "MenuItem4"
        Me.MenuItem4.Size = New System.Drawing.Size(251, 22)
        Me.MenuItem4.Text = "Добавить сотрудника"
        '
        'MenuItem5
        '
        Me.MenuItem5.Image = CType(resources.GetObject("MenuItem5.Image"), System.Drawing.Image)
        Me.MenuItem5.Name = "MenuItem5"
        Me.MenuItem5.Size = New System.Drawing.Size(251, 22)
        Me.MenuItem5.Text = "Добавить рабочее место"
        '
        'MenuItem10
        '
        Me.MenuItem10.Image = CType(resources.GetObject("MenuItem10.Image"), System.Drawing.Image)
        Me.MenuItem10.Name = "MenuItem10"
        Me.MenuItem10.Size = New System.Drawing.Size(251, 22)
        Me.MenuItem10.Text = "Добавить склад"
        '
        'MenuItem7
        '
        Me.MenuItem7.Image = CType(resources.GetObject("MenuItem7.Image"), System.Drawing.Image)
        Me.MenuItem7.Name = "MenuItem7"
        Me.MenuItem7.Size = New System.Drawing.Size(251, 22)
        Me.MenuItem7.Text = "Программное обеспечение"
        '
        'MenuItem30
        '
        Me.MenuItem30.Image = CType(resources.GetObject("MenuItem30.Image"), System.Drawing.Image)
        Me.MenuItem30.Name = "MenuItem30"
        Me.MenuItem30.Size = New System.Drawing.Size(251, 22)
        Me.MenuItem30.Text = "Запланированные работы"
        '
        'MenuItem31
        '
        Me.MenuItem31.Image = CType(resources.GetObject("MenuItem31.Image"), System.Drawing.Image)
        Me.MenuItem31.Name = "MenuItem31"
        Me.MenuItem31.Size = New System.Drawing.Size(251, 22)
        Me.MenuItem31.Text = "Выполненные работы"
        '
        'MenuItem40
        '
        Me.MenuItem40.Image = CType(resources.GetObject("MenuItem40.Image"), System.Drawing.Image)
        Me.MenuItem40.Name = "MenuItem40"
        Me.MenuItem40.Size = New System.Drawing.Size(251, 22)
        Me.MenuItem40.Text = "Показать расходные материалы"
        '
        'MenuItem32
        '
        Me.MenuItem32.Image = CType(resources.GetObject("MenuItem32.Image"), System.Drawing.Image)
        Me.MenuItem32.Name = "MenuItem32"
        Me.MenuItem32.Size = New System.Drawing.Size(251, 22)
        Me.MenuItem32.Text = "Нормы запасов"
        '
        'MenuItem25
        '
        Me.MenuItem25.Image = CType(resources.GetObject("MenuItem25.Image"), System.Drawing.Image)
        Me.MenuItem25.Name = "MenuItem25"
        Me.MenuItem25.Size = New System.Drawing.Size(251, 22)
        Me.MenuItem25.Text = "Переместить"
        '
        'MenuItem26
        '
        Me.MenuItem26.Image = CType(resources.GetObject("MenuItem26.Image"), System.Drawing.Image)
        Me.MenuItem26.Name = "MenuItem26"
        Me.MenuItem26.Size = New System.Drawing.Size(251, 22)
        Me.MenuItem26.Text = "Сохранить"
        '
        'MenuItem27
        '
        Me.MenuItem27.Image = CType(resources.GetObject("MenuItem27.Image"), System.Drawing.Image)
        Me.MenuItem27.Name = "MenuItem27"
        Me.MenuItem27.Size = New System.Drawing.Size(251, 22)
        Me.MenuItem27.Text = "Добавить - Insert"
        '
        'MenuItem28
        '
        Me.MenuItem28.Image = CType(resources.GetObject("MenuItem28.Image"), System.Drawing.Image)
        Me.MenuItem28.Name = "MenuItem28"
        Me.MenuItem28.Size = New System.Drawing.Size(251, 22)
        Me.MenuItem28.Text = "Удаление - Delete"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Button5)
        Me.GroupBox11.Controls.Add(Me.Button1)
        Me.GroupBox11.Controls.Add(Me.Button2)
        Me.GroupBox11.Controls.Add(Me.Button3)
        Me.GroupBox11.Controls.Add(Me.TabControl1)
        Me.GroupBox11.Dock = System.Windows.Forms.DockStyle.Right
        Me.GroupBox11.Location = New System.Drawing.Point(375, 0)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(615, 583)
        Me.GroupBox11.TabIndex = 308
        Me.GroupBox11.TabStop = False
        '
        'Button5
        '
        Me.Button5.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button5.Image = CType(resources.GetObject("Button5.Image"), System.Drawing.Image)
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button5.Location = New System.Drawing.Point(399, 545)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(83, 32)
        Me.Button5.TabIndex = 57
        Me.Button5.Text = "Помощь"
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(132, 545)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(83, 32)
        Me.Button1.TabIndex = 54
        Me.Button1.Text = "Сохранить"
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.Location = New System.Drawing.Point(310, 545)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(83, 32)
        Me.Button2.TabIndex = 56
        Me.Button2.Text = "Удаление"
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.Location = New System.Drawing.Point(221, 545)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(83, 32)
        Me.Button3.TabIndex = 55
        Me.Button3.Text = "Добавить"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ToolTip2
        '
        Me.ToolTip2.IsBalloon = True
        Me.ToolTip2.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip2.ToolTipTitle = "Назначение кнопки"
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Назначение кнопки"
        '
        'ToolTip3
        '
        Me.ToolTip3.IsBalloon = True
        Me.ToolTip3.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip3.ToolTipTitle = "Назначение кнопки"
        '
        'ToolTip4
        '
        Me.ToolTip4.IsBalloon = True
        Me.ToolTip4.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip4.ToolTipTitle = "Назначение кнопки"
        '
        'ToolTip5
        '
        Me.ToolTip5.IsBalloon = True
        Me.ToolTip5.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip5.ToolTipTitle = "Назначение кнопки"
        '
        'ToolTip6
        '
        Me.ToolTip6.IsBalloon = True
        Me.ToolTip6.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip6.ToolTipTitle = "Назначение кнопки"
        '
        'frmSprPeopleNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(990, 583)
        Me.Controls.Add(Me.trv1)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox11)
        Me.Name = "frmSprPeopleNew"
        Me.Text = "Размещение оборудования ( для добавления записей используйте контекстное мен" & _
            "ю )"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.ppD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctDepot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pctIP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabControl3.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage9.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabControl4.ResumeLayout(False)
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage10.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabControl5.ResumeLayout(False)
        Me.TabPage11.ResumeLayout(False)
        Me.TabPage11.PerformLayout()
        Me.TabPage12.ResumeLayout(False)
        Me.TabPage12.PerformLayout()
        CType(Me.pctNet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage13.ResumeLayout(False)
        Me.TabPage13.PerformLayout()
        Me.TabPage17.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabControl6.ResumeLayout(False)
        Me.TabPage14.ResumeLayout(False)
        Me.TabPage14.PerformLayout()
        Me.TabPage15.ResumeLayout(False)
        Me.TabPage15.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage16.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.TabPage18.ResumeLayout(False)
        Me.TabPage18.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.pNFile1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl7.ResumeLayout(False)
        Me.TabPage19.ResumeLayout(False)
        Me.TabPage19.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.pct1dev, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
