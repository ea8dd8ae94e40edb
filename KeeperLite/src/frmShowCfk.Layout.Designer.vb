Partial Class frmShowCfk
    Inherits KeeperLite.Parent

    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents Label99 As System.Windows.Forms.Label
    Friend WithEvents n_mac As System.Windows.Forms.TextBox
    Friend WithEvents Label96 As System.Windows.Forms.Label
    Friend WithEvents n_ip As System.Windows.Forms.TextBox
    Friend WithEvents Label97 As System.Windows.Forms.Label
    Friend WithEvents n_dns As System.Windows.Forms.TextBox
    Friend WithEvents Label98 As System.Windows.Forms.Label
    Friend WithEvents n_dhcp1 As System.Windows.Forms.TextBox
    Friend WithEvents Label92 As System.Windows.Forms.Label
    Friend WithEvents n_dhcp As System.Windows.Forms.TextBox
    Friend WithEvents Label93 As System.Windows.Forms.Label
    Friend WithEvents n_desc As System.Windows.Forms.TextBox
    Friend WithEvents Label94 As System.Windows.Forms.Label
    Friend WithEvents n_Service As System.Windows.Forms.TextBox
    Friend WithEvents TabPage18 As System.Windows.Forms.TabPage
    Friend WithEvents l_share As System.Windows.Forms.ListView
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents pctApp As System.Windows.Forms.PictureBox

    ' Разметка окна: вкладки с полями и списками конфигурации компьютера.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label110 = New System.Windows.Forms.Label()
        Me.Label107 = New System.Windows.Forms.Label()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.g_cap = New System.Windows.Forms.TextBox()
        Me.Label113 = New System.Windows.Forms.Label()
        Me.Label115 = New System.Windows.Forms.Label()
        Me.g_ver = New System.Windows.Forms.TextBox()
        Me.g_virtmem = New System.Windows.Forms.TextBox()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.g_t_hdd = New System.Windows.Forms.TextBox()
        Me.Label129 = New System.Windows.Forms.Label()
        Me.g_free_hdd = New System.Windows.Forms.TextBox()
        Me.Label128 = New System.Windows.Forms.Label()
        Me.Label130 = New System.Windows.Forms.Label()
        Me.g_v_name = New System.Windows.Forms.TextBox()
        Me.g_vram = New System.Windows.Forms.TextBox()
        Me.Label132 = New System.Windows.Forms.Label()
        Me.Label127 = New System.Windows.Forms.Label()
        Me.Label124 = New System.Windows.Forms.Label()
        Me.g_prname = New System.Windows.Forms.TextBox()
        Me.Label126 = New System.Windows.Forms.Label()
        Me.g_c = New System.Windows.Forms.TextBox()
        Me.g_clCur = New System.Windows.Forms.TextBox()
        Me.Label108 = New System.Windows.Forms.Label()
        Me.g_manuf = New System.Windows.Forms.TextBox()
        Me.g_product = New System.Windows.Forms.TextBox()
        Me.Label109 = New System.Windows.Forms.Label()
        Me.Label111 = New System.Windows.Forms.Label()
        Me.g_biname = New System.Windows.Forms.TextBox()
        Me.g_domain = New System.Windows.Forms.TextBox()
        Me.Label106 = New System.Windows.Forms.Label()
        Me.Label104 = New System.Windows.Forms.Label()
        Me.g_name = New System.Windows.Forms.TextBox()
        Me.Label105 = New System.Windows.Forms.Label()
        Me.g_user = New System.Windows.Forms.TextBox()
        Me.g_manufacturer = New System.Windows.Forms.TextBox()
        Me.Label102 = New System.Windows.Forms.Label()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.g_model = New System.Windows.Forms.TextBox()
        Me.g_mem = New System.Windows.Forms.TextBox()
        Me.Label103 = New System.Windows.Forms.Label()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.g_ip = New System.Windows.Forms.TextBox()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.g_mac = New System.Windows.Forms.TextBox()
        Me.g_date = New System.Windows.Forms.TextBox()
        Me.Label122 = New System.Windows.Forms.Label()
        Me.g_version = New System.Windows.Forms.TextBox()
        Me.g_time = New System.Windows.Forms.TextBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage13 = New System.Windows.Forms.TabPage()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.bi_stat = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.bi_ver = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.bi_numb = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.bi_smbios = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.bi_date = New System.Windows.Forms.TextBox()
        Me.bi_man = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.bi_Name = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.b_version = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.b_SerialNumber = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.b_product = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.b_Model = New System.Windows.Forms.TextBox()
        Me.b_manuf = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.b_name = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.t_status = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.t_Memory = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.t_SystemType = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.t_Description = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.t_Model = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.t_Manufacturer = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.t_domain = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.t_user = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.t_name = New System.Windows.Forms.TextBox()
        Me.TabPage12 = New System.Windows.Forms.TabPage()
        Me.Label112 = New System.Windows.Forms.Label()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.PictureBox9 = New System.Windows.Forms.PictureBox()
        Me.l_mem = New System.Windows.Forms.ListView()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.pr_status = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.pr_type = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.pr_v = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.pr_ver = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.pr_id = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.pr_data = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.pr_adr = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.pr_soc = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pr_l2 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.pr_ext = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.pr_man = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.pr_Max = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pr_clCur = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.pr_descr = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pr_c = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pr_name = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.p_dr = New System.Windows.Forms.PictureBox()
        Me.l_Drive = New System.Windows.Forms.ListView()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.w_status = New System.Windows.Forms.TextBox()
        Me.l234 = New System.Windows.Forms.Label()
        Me.w_dir = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.w_packMim = New System.Windows.Forms.TextBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.w_packm = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.w_sn = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.w_totalvizmemsize = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.w_virtmemsize = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.w_virtmem = New System.Windows.Forms.TextBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.w_physmem = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.w_ostype = New System.Windows.Forms.TextBox()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.w_org = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.w_date = New System.Windows.Forms.TextBox()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.w_man = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.w_set = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.w_ver = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.w_code = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.w_type = New System.Windows.Forms.TextBox()
        Me.w_build = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.w_cap = New System.Windows.Forms.TextBox()
        Me.TabPage15 = New System.Windows.Forms.TabPage()
        Me.trv1 = New System.Windows.Forms.TreeView()
        Me.p12 = New System.Windows.Forms.PictureBox()
        Me.p13 = New System.Windows.Forms.PictureBox()
        Me.p14 = New System.Windows.Forms.PictureBox()
        Me.p15 = New System.Windows.Forms.PictureBox()
        Me.p8 = New System.Windows.Forms.PictureBox()
        Me.p9 = New System.Windows.Forms.PictureBox()
        Me.p10 = New System.Windows.Forms.PictureBox()
        Me.p11 = New System.Windows.Forms.PictureBox()
        Me.p3 = New System.Windows.Forms.PictureBox()
        Me.p4 = New System.Windows.Forms.PictureBox()
        Me.p2 = New System.Windows.Forms.PictureBox()
        Me.p5 = New System.Windows.Forms.PictureBox()
        Me.p6 = New System.Windows.Forms.PictureBox()
        Me.p7 = New System.Windows.Forms.PictureBox()
        Me.p1 = New System.Windows.Forms.PictureBox()
        Me.p0 = New System.Windows.Forms.PictureBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.l_prod = New System.Windows.Forms.ListView()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.l_prog = New System.Windows.Forms.ListView()
        Me.TabPage16 = New System.Windows.Forms.TabPage()
        Me.l_star = New System.Windows.Forms.ListView()
        Me.TabPage17 = New System.Windows.Forms.TabPage()
        Me.l_proc = New System.Windows.Forms.ListView()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.TabControl4 = New System.Windows.Forms.TabControl()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.GroupBox22 = New System.Windows.Forms.GroupBox()
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.l_mapp = New System.Windows.Forms.ListView()
        Me.p_L4 = New System.Windows.Forms.PictureBox()
        Me.l_Log = New System.Windows.Forms.ListView()
        Me.p_L2 = New System.Windows.Forms.PictureBox()
        Me.p_L3 = New System.Windows.Forms.PictureBox()
        Me.p_L1 = New System.Windows.Forms.PictureBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.p_p7 = New System.Windows.Forms.PictureBox()
        Me.p_p5 = New System.Windows.Forms.PictureBox()
        Me.p_p2 = New System.Windows.Forms.PictureBox()
        Me.p_p3 = New System.Windows.Forms.PictureBox()
        Me.p_p4 = New System.Windows.Forms.PictureBox()
        Me.l_prin = New System.Windows.Forms.ListView()
        Me.p_p1 = New System.Windows.Forms.PictureBox()
        Me.TabPage14 = New System.Windows.Forms.TabPage()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.Label87 = New System.Windows.Forms.Label()
        Me.key_status = New System.Windows.Forms.TextBox()
        Me.Label91 = New System.Windows.Forms.Label()
        Me.key_Name = New System.Windows.Forms.TextBox()
        Me.key_man = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label88 = New System.Windows.Forms.Label()
        Me.key_power = New System.Windows.Forms.TextBox()
        Me.Label89 = New System.Windows.Forms.Label()
        Me.key_number = New System.Windows.Forms.TextBox()
        Me.Label90 = New System.Windows.Forms.Label()
        Me.key_desc = New System.Windows.Forms.TextBox()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.p_stat = New System.Windows.Forms.TextBox()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.p_but = New System.Windows.Forms.TextBox()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.p_man = New System.Windows.Forms.TextBox()
        Me.Label84 = New System.Windows.Forms.Label()
        Me.p_name = New System.Windows.Forms.TextBox()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.m_stat = New System.Windows.Forms.TextBox()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.m_vidt = New System.Windows.Forms.TextBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.m_scr = New System.Windows.Forms.TextBox()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.m_man = New System.Windows.Forms.TextBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.m_name = New System.Windows.Forms.TextBox()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.v_stat = New System.Windows.Forms.TextBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.v_videoproc = New System.Windows.Forms.TextBox()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.v_inf = New System.Windows.Forms.TextBox()
        Me.Label73 = New System.Windows.Forms.Label()
        Me.v_driver = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.v_min = New System.Windows.Forms.TextBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.v_maxrate = New System.Windows.Forms.TextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.v_curRate = New System.Windows.Forms.TextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.v_curvert = New System.Windows.Forms.TextBox()
        Me.Label65 = New System.Windows.Forms.Label()
        Me.v_curres = New System.Windows.Forms.TextBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.v_Ram = New System.Windows.Forms.TextBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.v_dac = New System.Windows.Forms.TextBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.v_comp = New System.Windows.Forms.TextBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.v_name = New System.Windows.Forms.TextBox()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.TabControl3 = New System.Windows.Forms.TabControl()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.l_patch = New System.Windows.Forms.ListView()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.PictureBox8 = New System.Windows.Forms.PictureBox()
        Me.Label99 = New System.Windows.Forms.Label()
        Me.n_mac = New System.Windows.Forms.TextBox()
        Me.Label96 = New System.Windows.Forms.Label()
        Me.n_ip = New System.Windows.Forms.TextBox()
        Me.Label97 = New System.Windows.Forms.Label()
        Me.n_dns = New System.Windows.Forms.TextBox()
        Me.Label98 = New System.Windows.Forms.Label()
        Me.n_dhcp1 = New System.Windows.Forms.TextBox()
        Me.Label92 = New System.Windows.Forms.Label()
        Me.n_dhcp = New System.Windows.Forms.TextBox()
        Me.Label93 = New System.Windows.Forms.Label()
        Me.n_desc = New System.Windows.Forms.TextBox()
        Me.Label94 = New System.Windows.Forms.Label()
        Me.n_Service = New System.Windows.Forms.TextBox()
        Me.TabPage18 = New System.Windows.Forms.TabPage()
        Me.l_share = New System.Windows.Forms.ListView()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pctApp = New System.Windows.Forms.PictureBox()
        Me.SuspendLayout()
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Name = "TabControl1"
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Text = "TabPage1"
        Me.TabPage1.AutoScroll = True
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Text = "TabPage11"
        Me.TabPage11.AutoScroll = True
        Me.TabControl1.Controls.Add(Me.TabPage11)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Text = "Windows"
        Me.TabPage5.AutoScroll = True
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Text = "TabPage8"
        Me.TabPage8.AutoScroll = True
        Me.TabControl1.Controls.Add(Me.TabPage8)
        Me.Controls.Add(Me.TabControl1)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Name = "TabControl2"
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.Text = "TabPage13"
        Me.TabPage13.AutoScroll = True
        Me.TabControl2.Controls.Add(Me.TabPage13)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Text = "TabPage12"
        Me.TabPage12.AutoScroll = True
        Me.TabControl2.Controls.Add(Me.TabPage12)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Text = "TabPage2"
        Me.TabPage2.AutoScroll = True
        Me.TabControl2.Controls.Add(Me.TabPage2)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Text = "TabPage3"
        Me.TabPage3.AutoScroll = True
        Me.TabControl2.Controls.Add(Me.TabPage3)
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.Text = "TabPage14"
        Me.TabPage14.AutoScroll = True
        Me.TabControl2.Controls.Add(Me.TabPage14)
        Me.TabPage11.Controls.Add(Me.TabControl2)
        Me.TabControl3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl3.Name = "TabControl3"
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Text = "TabPage6"
        Me.TabPage6.AutoScroll = True
        Me.TabControl3.Controls.Add(Me.TabPage6)
        Me.TabPage15.Name = "TabPage15"
        Me.TabPage15.Text = "TabPage15"
        Me.TabPage15.AutoScroll = True
        Me.TabControl3.Controls.Add(Me.TabPage15)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Text = "TabPage4"
        Me.TabPage4.AutoScroll = True
        Me.TabControl3.Controls.Add(Me.TabPage4)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Text = "TabPage10"
        Me.TabPage10.AutoScroll = True
        Me.TabControl3.Controls.Add(Me.TabPage10)
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage16.Text = "TabPage16"
        Me.TabPage16.AutoScroll = True
        Me.TabControl3.Controls.Add(Me.TabPage16)
        Me.TabPage17.Name = "TabPage17"
        Me.TabPage17.Text = "TabPage17"
        Me.TabPage17.AutoScroll = True
        Me.TabControl3.Controls.Add(Me.TabPage17)
        Me.TabPage5.Controls.Add(Me.TabControl3)
        Me.TabControl4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl4.Name = "TabControl4"
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Text = "TabPage9"
        Me.TabPage9.AutoScroll = True
        Me.TabControl4.Controls.Add(Me.TabPage9)
        Me.TabPage18.Name = "TabPage18"
        Me.TabPage18.Text = "TabPage18"
        Me.TabPage18.AutoScroll = True
        Me.TabControl4.Controls.Add(Me.TabPage18)
        Me.TabPage8.Controls.Add(Me.TabControl4)
        Me.PictureBox2.Image = New System.Drawing.Bitmap(16, 16)
        Me.PictureBox2.Visible = False
        Me.PictureBox2.Name = "PictureBox2"
        Me.Controls.Add(Me.PictureBox2)
        Me.GroupBox9.Visible = False
        Me.GroupBox9.Name = "GroupBox9"
        Me.Controls.Add(Me.GroupBox9)
        Me.GroupBox7.Visible = False
        Me.GroupBox7.Name = "GroupBox7"
        Me.Controls.Add(Me.GroupBox7)
        Me.GroupBox1.Visible = False
        Me.GroupBox1.Name = "GroupBox1"
        Me.Controls.Add(Me.GroupBox1)
        Me.GroupBox6.Visible = False
        Me.GroupBox6.Name = "GroupBox6"
        Me.Controls.Add(Me.GroupBox6)
        Me.GroupBox14.Visible = False
        Me.GroupBox14.Name = "GroupBox14"
        Me.Controls.Add(Me.GroupBox14)
        Me.GroupBox13.Visible = False
        Me.GroupBox13.Name = "GroupBox13"
        Me.Controls.Add(Me.GroupBox13)
        Me.PictureBox1.Image = New System.Drawing.Bitmap(16, 16)
        Me.PictureBox1.Visible = False
        Me.PictureBox1.Name = "PictureBox1"
        Me.Controls.Add(Me.PictureBox1)
        Me.GroupBox12.Visible = False
        Me.GroupBox12.Name = "GroupBox12"
        Me.Controls.Add(Me.GroupBox12)
        Me.GroupBox11.Visible = False
        Me.GroupBox11.Name = "GroupBox11"
        Me.Controls.Add(Me.GroupBox11)
        Me.PictureBox9.Image = New System.Drawing.Bitmap(16, 16)
        Me.PictureBox9.Visible = False
        Me.PictureBox9.Name = "PictureBox9"
        Me.Controls.Add(Me.PictureBox9)
        Me.p_dr.Image = New System.Drawing.Bitmap(16, 16)
        Me.p_dr.Visible = False
        Me.p_dr.Name = "p_dr"
        Me.Controls.Add(Me.p_dr)
        Me.GroupBox19.Visible = False
        Me.GroupBox19.Name = "GroupBox19"
        Me.Controls.Add(Me.GroupBox19)
        Me.GroupBox18.Visible = False
        Me.GroupBox18.Name = "GroupBox18"
        Me.Controls.Add(Me.GroupBox18)
        Me.GroupBox17.Visible = False
        Me.GroupBox17.Name = "GroupBox17"
        Me.Controls.Add(Me.GroupBox17)
        Me.PictureBox3.Image = New System.Drawing.Bitmap(16, 16)
        Me.PictureBox3.Visible = False
        Me.PictureBox3.Name = "PictureBox3"
        Me.Controls.Add(Me.PictureBox3)
        Me.p12.Image = New System.Drawing.Bitmap(16, 16)
        Me.p12.Visible = False
        Me.p12.Name = "p12"
        Me.Controls.Add(Me.p12)
        Me.p13.Image = New System.Drawing.Bitmap(16, 16)
        Me.p13.Visible = False
        Me.p13.Name = "p13"
        Me.Controls.Add(Me.p13)
        Me.p14.Image = New System.Drawing.Bitmap(16, 16)
        Me.p14.Visible = False
        Me.p14.Name = "p14"
        Me.Controls.Add(Me.p14)
        Me.p15.Image = New System.Drawing.Bitmap(16, 16)
        Me.p15.Visible = False
        Me.p15.Name = "p15"
        Me.Controls.Add(Me.p15)
        Me.p8.Image = New System.Drawing.Bitmap(16, 16)
        Me.p8.Visible = False
        Me.p8.Name = "p8"
        Me.Controls.Add(Me.p8)
        Me.p9.Image = New System.Drawing.Bitmap(16, 16)
        Me.p9.Visible = False
        Me.p9.Name = "p9"
        Me.Controls.Add(Me.p9)
        Me.p10.Image = New System.Drawing.Bitmap(16, 16)
        Me.p10.Visible = False
        Me.p10.Name = "p10"
        Me.Controls.Add(Me.p10)
        Me.p11.Image = New System.Drawing.Bitmap(16, 16)
        Me.p11.Visible = False
        Me.p11.Name = "p11"
        Me.Controls.Add(Me.p11)
        Me.p3.Image = New System.Drawing.Bitmap(16, 16)
        Me.p3.Visible = False
        Me.p3.Name = "p3"
        Me.Controls.Add(Me.p3)
        Me.p4.Image = New System.Drawing.Bitmap(16, 16)
        Me.p4.Visible = False
        Me.p4.Name = "p4"
        Me.Controls.Add(Me.p4)
        Me.p2.Image = New System.Drawing.Bitmap(16, 16)
        Me.p2.Visible = False
        Me.p2.Name = "p2"
        Me.Controls.Add(Me.p2)
        Me.p5.Image = New System.Drawing.Bitmap(16, 16)
        Me.p5.Visible = False
        Me.p5.Name = "p5"
        Me.Controls.Add(Me.p5)
        Me.p6.Image = New System.Drawing.Bitmap(16, 16)
        Me.p6.Visible = False
        Me.p6.Name = "p6"
        Me.Controls.Add(Me.p6)
        Me.p7.Image = New System.Drawing.Bitmap(16, 16)
        Me.p7.Visible = False
        Me.p7.Name = "p7"
        Me.Controls.Add(Me.p7)
        Me.p1.Image = New System.Drawing.Bitmap(16, 16)
        Me.p1.Visible = False
        Me.p1.Name = "p1"
        Me.Controls.Add(Me.p1)
        Me.p0.Image = New System.Drawing.Bitmap(16, 16)
        Me.p0.Visible = False
        Me.p0.Name = "p0"
        Me.Controls.Add(Me.p0)
        Me.GroupBox22.Visible = False
        Me.GroupBox22.Name = "GroupBox22"
        Me.Controls.Add(Me.GroupBox22)
        Me.GroupBox21.Visible = False
        Me.GroupBox21.Name = "GroupBox21"
        Me.Controls.Add(Me.GroupBox21)
        Me.GroupBox20.Visible = False
        Me.GroupBox20.Name = "GroupBox20"
        Me.Controls.Add(Me.GroupBox20)
        Me.p_L4.Image = New System.Drawing.Bitmap(16, 16)
        Me.p_L4.Visible = False
        Me.p_L4.Name = "p_L4"
        Me.Controls.Add(Me.p_L4)
        Me.p_L2.Image = New System.Drawing.Bitmap(16, 16)
        Me.p_L2.Visible = False
        Me.p_L2.Name = "p_L2"
        Me.Controls.Add(Me.p_L2)
        Me.p_L3.Image = New System.Drawing.Bitmap(16, 16)
        Me.p_L3.Visible = False
        Me.p_L3.Name = "p_L3"
        Me.Controls.Add(Me.p_L3)
        Me.p_L1.Image = New System.Drawing.Bitmap(16, 16)
        Me.p_L1.Visible = False
        Me.p_L1.Name = "p_L1"
        Me.Controls.Add(Me.p_L1)
        Me.p_p7.Image = New System.Drawing.Bitmap(16, 16)
        Me.p_p7.Visible = False
        Me.p_p7.Name = "p_p7"
        Me.Controls.Add(Me.p_p7)
        Me.p_p5.Image = New System.Drawing.Bitmap(16, 16)
        Me.p_p5.Visible = False
        Me.p_p5.Name = "p_p5"
        Me.Controls.Add(Me.p_p5)
        Me.p_p2.Image = New System.Drawing.Bitmap(16, 16)
        Me.p_p2.Visible = False
        Me.p_p2.Name = "p_p2"
        Me.Controls.Add(Me.p_p2)
        Me.p_p3.Image = New System.Drawing.Bitmap(16, 16)
        Me.p_p3.Visible = False
        Me.p_p3.Name = "p_p3"
        Me.Controls.Add(Me.p_p3)
        Me.p_p4.Image = New System.Drawing.Bitmap(16, 16)
        Me.p_p4.Visible = False
        Me.p_p4.Name = "p_p4"
        Me.Controls.Add(Me.p_p4)
        Me.p_p1.Image = New System.Drawing.Bitmap(16, 16)
        Me.p_p1.Visible = False
        Me.p_p1.Name = "p_p1"
        Me.Controls.Add(Me.p_p1)
        Me.GroupBox16.Visible = False
        Me.GroupBox16.Name = "GroupBox16"
        Me.Controls.Add(Me.GroupBox16)
        Me.GroupBox15.Visible = False
        Me.GroupBox15.Name = "GroupBox15"
        Me.Controls.Add(Me.GroupBox15)
        Me.PictureBox4.Image = New System.Drawing.Bitmap(16, 16)
        Me.PictureBox4.Visible = False
        Me.PictureBox4.Name = "PictureBox4"
        Me.Controls.Add(Me.PictureBox4)
        Me.PictureBox8.Image = New System.Drawing.Bitmap(16, 16)
        Me.PictureBox8.Visible = False
        Me.PictureBox8.Name = "PictureBox8"
        Me.Controls.Add(Me.PictureBox8)
        Me.pctApp.Image = New System.Drawing.Bitmap(16, 16)
        Me.pctApp.Visible = False
        Me.pctApp.Name = "pctApp"
        Me.Controls.Add(Me.pctApp)
        Me.Label112.Location = New System.Drawing.Point(8, 202)
        Me.Label112.Size = New System.Drawing.Size(170, 18)
        Me.Label112.Name = "Label112"
        Me.TabPage12.Controls.Add(Me.Label112)
        Me.g_time.Location = New System.Drawing.Point(183, 8)
        Me.g_time.Size = New System.Drawing.Size(195, 20)
        Me.g_time.ReadOnly = True
        Me.g_time.Name = "g_time"
        Me.TabPage1.Controls.Add(Me.g_time)
        Me.g_version.Location = New System.Drawing.Point(183, 32)
        Me.g_version.Size = New System.Drawing.Size(195, 20)
        Me.g_version.ReadOnly = True
        Me.g_version.Name = "g_version"
        Me.TabPage1.Controls.Add(Me.g_version)
        Me.Label122.Location = New System.Drawing.Point(8, 35)
        Me.Label122.Size = New System.Drawing.Size(170, 18)
        Me.Label122.Name = "Label122"
        Me.TabPage1.Controls.Add(Me.Label122)
        Me.g_date.Location = New System.Drawing.Point(183, 56)
        Me.g_date.Size = New System.Drawing.Size(195, 20)
        Me.g_date.ReadOnly = True
        Me.g_date.Name = "g_date"
        Me.TabPage1.Controls.Add(Me.g_date)
        Me.Label118.Location = New System.Drawing.Point(8, 83)
        Me.Label118.Size = New System.Drawing.Size(170, 18)
        Me.Label118.Name = "Label118"
        Me.TabPage1.Controls.Add(Me.Label118)
        Me.g_mac.Location = New System.Drawing.Point(183, 80)
        Me.g_mac.Size = New System.Drawing.Size(195, 20)
        Me.g_mac.ReadOnly = True
        Me.g_mac.Name = "g_mac"
        Me.TabPage1.Controls.Add(Me.g_mac)
        Me.Label119.Location = New System.Drawing.Point(8, 107)
        Me.Label119.Size = New System.Drawing.Size(170, 18)
        Me.Label119.Name = "Label119"
        Me.TabPage1.Controls.Add(Me.Label119)
        Me.g_ip.Location = New System.Drawing.Point(183, 104)
        Me.g_ip.Size = New System.Drawing.Size(195, 20)
        Me.g_ip.ReadOnly = True
        Me.g_ip.Name = "g_ip"
        Me.TabPage1.Controls.Add(Me.g_ip)
        Me.Label103.Location = New System.Drawing.Point(8, 179)
        Me.Label103.Size = New System.Drawing.Size(170, 18)
        Me.Label103.Name = "Label103"
        Me.TabPage1.Controls.Add(Me.Label103)
        Me.g_mem.Location = New System.Drawing.Point(183, 128)
        Me.g_mem.Size = New System.Drawing.Size(195, 20)
        Me.g_mem.ReadOnly = True
        Me.g_mem.Name = "g_mem"
        Me.TabPage1.Controls.Add(Me.g_mem)
        Me.Label117.Location = New System.Drawing.Point(8, 131)
        Me.Label117.Size = New System.Drawing.Size(170, 18)
        Me.Label117.Name = "Label117"
        Me.TabPage1.Controls.Add(Me.Label117)
        Me.g_model.Location = New System.Drawing.Point(183, 152)
        Me.g_model.Size = New System.Drawing.Size(195, 20)
        Me.g_model.ReadOnly = True
        Me.g_model.Name = "g_model"
        Me.TabPage1.Controls.Add(Me.g_model)
        Me.Label102.Location = New System.Drawing.Point(8, 155)
        Me.Label102.Size = New System.Drawing.Size(170, 18)
        Me.Label102.Name = "Label102"
        Me.TabPage1.Controls.Add(Me.Label102)
        Me.g_manufacturer.Location = New System.Drawing.Point(183, 176)
        Me.g_manufacturer.Size = New System.Drawing.Size(195, 20)
        Me.g_manufacturer.ReadOnly = True
        Me.g_manufacturer.Name = "g_manufacturer"
        Me.TabPage1.Controls.Add(Me.g_manufacturer)
        Me.Label105.Location = New System.Drawing.Point(8, 203)
        Me.Label105.Size = New System.Drawing.Size(170, 18)
        Me.Label105.Name = "Label105"
        Me.TabPage1.Controls.Add(Me.Label105)
        Me.g_user.Location = New System.Drawing.Point(183, 200)
        Me.g_user.Size = New System.Drawing.Size(195, 20)
        Me.g_user.ReadOnly = True
        Me.g_user.Name = "g_user"
        Me.TabPage1.Controls.Add(Me.g_user)
        Me.Label104.Location = New System.Drawing.Point(8, 251)
        Me.Label104.Size = New System.Drawing.Size(170, 18)
        Me.Label104.Name = "Label104"
        Me.TabPage1.Controls.Add(Me.Label104)
        Me.g_name.Location = New System.Drawing.Point(183, 224)
        Me.g_name.Size = New System.Drawing.Size(195, 20)
        Me.g_name.ReadOnly = True
        Me.g_name.Name = "g_name"
        Me.TabPage1.Controls.Add(Me.g_name)
        Me.Label106.Location = New System.Drawing.Point(8, 227)
        Me.Label106.Size = New System.Drawing.Size(170, 18)
        Me.Label106.Name = "Label106"
        Me.TabPage1.Controls.Add(Me.Label106)
        Me.g_domain.Location = New System.Drawing.Point(183, 248)
        Me.g_domain.Size = New System.Drawing.Size(195, 20)
        Me.g_domain.ReadOnly = True
        Me.g_domain.Name = "g_domain"
        Me.TabPage1.Controls.Add(Me.g_domain)
        Me.Label111.Location = New System.Drawing.Point(8, 275)
        Me.Label111.Size = New System.Drawing.Size(170, 18)
        Me.Label111.Name = "Label111"
        Me.TabPage1.Controls.Add(Me.Label111)
        Me.g_biname.Location = New System.Drawing.Point(183, 272)
        Me.g_biname.Size = New System.Drawing.Size(195, 20)
        Me.g_biname.ReadOnly = True
        Me.g_biname.Name = "g_biname"
        Me.TabPage1.Controls.Add(Me.g_biname)
        Me.Label109.Location = New System.Drawing.Point(8, 299)
        Me.Label109.Size = New System.Drawing.Size(170, 18)
        Me.Label109.Name = "Label109"
        Me.TabPage1.Controls.Add(Me.Label109)
        Me.g_product.Location = New System.Drawing.Point(183, 296)
        Me.g_product.Size = New System.Drawing.Size(195, 20)
        Me.g_product.ReadOnly = True
        Me.g_product.Name = "g_product"
        Me.TabPage1.Controls.Add(Me.g_product)
        Me.g_manuf.Location = New System.Drawing.Point(183, 320)
        Me.g_manuf.Size = New System.Drawing.Size(195, 20)
        Me.g_manuf.ReadOnly = True
        Me.g_manuf.Name = "g_manuf"
        Me.TabPage1.Controls.Add(Me.g_manuf)
        Me.Label108.Location = New System.Drawing.Point(8, 323)
        Me.Label108.Size = New System.Drawing.Size(170, 18)
        Me.Label108.Name = "Label108"
        Me.TabPage1.Controls.Add(Me.Label108)
        Me.g_clCur.Location = New System.Drawing.Point(563, 8)
        Me.g_clCur.Size = New System.Drawing.Size(195, 20)
        Me.g_clCur.ReadOnly = True
        Me.g_clCur.Name = "g_clCur"
        Me.TabPage1.Controls.Add(Me.g_clCur)
        Me.Label126.Location = New System.Drawing.Point(388, 11)
        Me.Label126.Size = New System.Drawing.Size(170, 18)
        Me.Label126.Name = "Label126"
        Me.TabPage1.Controls.Add(Me.Label126)
        Me.g_c.Location = New System.Drawing.Point(563, 32)
        Me.g_c.Size = New System.Drawing.Size(195, 20)
        Me.g_c.ReadOnly = True
        Me.g_c.Name = "g_c"
        Me.TabPage1.Controls.Add(Me.g_c)
        Me.Label124.Location = New System.Drawing.Point(388, 59)
        Me.Label124.Size = New System.Drawing.Size(170, 18)
        Me.Label124.Name = "Label124"
        Me.TabPage1.Controls.Add(Me.Label124)
        Me.g_prname.Location = New System.Drawing.Point(563, 56)
        Me.g_prname.Size = New System.Drawing.Size(195, 20)
        Me.g_prname.ReadOnly = True
        Me.g_prname.Name = "g_prname"
        Me.TabPage1.Controls.Add(Me.g_prname)
        Me.Label127.Location = New System.Drawing.Point(388, 35)
        Me.Label127.Size = New System.Drawing.Size(170, 18)
        Me.Label127.Name = "Label127"
        Me.TabPage1.Controls.Add(Me.Label127)
        Me.Label132.Location = New System.Drawing.Point(388, 107)
        Me.Label132.Size = New System.Drawing.Size(170, 18)
        Me.Label132.Name = "Label132"
        Me.TabPage1.Controls.Add(Me.Label132)
        Me.g_vram.Location = New System.Drawing.Point(563, 104)
        Me.g_vram.Size = New System.Drawing.Size(195, 20)
        Me.g_vram.ReadOnly = True
        Me.g_vram.Name = "g_vram"
        Me.TabPage1.Controls.Add(Me.g_vram)
        Me.Label130.Location = New System.Drawing.Point(388, 131)
        Me.Label130.Size = New System.Drawing.Size(170, 18)
        Me.Label130.Name = "Label130"
        Me.TabPage1.Controls.Add(Me.Label130)
        Me.g_v_name.Location = New System.Drawing.Point(563, 128)
        Me.g_v_name.Size = New System.Drawing.Size(195, 20)
        Me.g_v_name.ReadOnly = True
        Me.g_v_name.Name = "g_v_name"
        Me.TabPage1.Controls.Add(Me.g_v_name)
        Me.Label128.Location = New System.Drawing.Point(388, 155)
        Me.Label128.Size = New System.Drawing.Size(170, 18)
        Me.Label128.Name = "Label128"
        Me.TabPage1.Controls.Add(Me.Label128)
        Me.g_free_hdd.Location = New System.Drawing.Point(563, 152)
        Me.g_free_hdd.Size = New System.Drawing.Size(195, 20)
        Me.g_free_hdd.ReadOnly = True
        Me.g_free_hdd.Name = "g_free_hdd"
        Me.TabPage1.Controls.Add(Me.g_free_hdd)
        Me.Label129.Location = New System.Drawing.Point(388, 179)
        Me.Label129.Size = New System.Drawing.Size(170, 18)
        Me.Label129.Name = "Label129"
        Me.TabPage1.Controls.Add(Me.Label129)
        Me.g_t_hdd.Location = New System.Drawing.Point(563, 176)
        Me.g_t_hdd.Size = New System.Drawing.Size(195, 20)
        Me.g_t_hdd.ReadOnly = True
        Me.g_t_hdd.Name = "g_t_hdd"
        Me.TabPage1.Controls.Add(Me.g_t_hdd)
        Me.Label116.Location = New System.Drawing.Point(388, 203)
        Me.Label116.Size = New System.Drawing.Size(170, 18)
        Me.Label116.Name = "Label116"
        Me.TabPage1.Controls.Add(Me.Label116)
        Me.g_virtmem.Location = New System.Drawing.Point(563, 200)
        Me.g_virtmem.Size = New System.Drawing.Size(195, 20)
        Me.g_virtmem.ReadOnly = True
        Me.g_virtmem.Name = "g_virtmem"
        Me.TabPage1.Controls.Add(Me.g_virtmem)
        Me.Label115.Location = New System.Drawing.Point(388, 227)
        Me.Label115.Size = New System.Drawing.Size(170, 18)
        Me.Label115.Name = "Label115"
        Me.TabPage1.Controls.Add(Me.Label115)
        Me.g_ver.Location = New System.Drawing.Point(563, 224)
        Me.g_ver.Size = New System.Drawing.Size(195, 20)
        Me.g_ver.ReadOnly = True
        Me.g_ver.Name = "g_ver"
        Me.TabPage1.Controls.Add(Me.g_ver)
        Me.Label113.Location = New System.Drawing.Point(388, 275)
        Me.Label113.Size = New System.Drawing.Size(170, 18)
        Me.Label113.Name = "Label113"
        Me.TabPage1.Controls.Add(Me.Label113)
        Me.Label107.Location = New System.Drawing.Point(8, 59)
        Me.Label107.Size = New System.Drawing.Size(170, 18)
        Me.Label107.Name = "Label107"
        Me.TabPage1.Controls.Add(Me.Label107)
        Me.g_cap.Location = New System.Drawing.Point(563, 272)
        Me.g_cap.Size = New System.Drawing.Size(195, 20)
        Me.g_cap.ReadOnly = True
        Me.g_cap.Name = "g_cap"
        Me.TabPage1.Controls.Add(Me.g_cap)
        Me.Label110.Location = New System.Drawing.Point(8, 11)
        Me.Label110.Size = New System.Drawing.Size(170, 18)
        Me.Label110.Name = "Label110"
        Me.TabPage1.Controls.Add(Me.Label110)
        Me.t_name.Location = New System.Drawing.Point(183, 8)
        Me.t_name.Size = New System.Drawing.Size(195, 20)
        Me.t_name.ReadOnly = True
        Me.t_name.Name = "t_name"
        Me.TabPage13.Controls.Add(Me.t_name)
        Me.Label18.Location = New System.Drawing.Point(8, 11)
        Me.Label18.Size = New System.Drawing.Size(170, 18)
        Me.Label18.Name = "Label18"
        Me.TabPage13.Controls.Add(Me.Label18)
        Me.t_user.Location = New System.Drawing.Point(183, 32)
        Me.t_user.Size = New System.Drawing.Size(195, 20)
        Me.t_user.ReadOnly = True
        Me.t_user.Name = "t_user"
        Me.TabPage13.Controls.Add(Me.t_user)
        Me.Label19.Location = New System.Drawing.Point(8, 35)
        Me.Label19.Size = New System.Drawing.Size(170, 18)
        Me.Label19.Name = "Label19"
        Me.TabPage13.Controls.Add(Me.Label19)
        Me.t_domain.Location = New System.Drawing.Point(183, 56)
        Me.t_domain.Size = New System.Drawing.Size(195, 20)
        Me.t_domain.ReadOnly = True
        Me.t_domain.Name = "t_domain"
        Me.TabPage13.Controls.Add(Me.t_domain)
        Me.Label20.Location = New System.Drawing.Point(8, 59)
        Me.Label20.Size = New System.Drawing.Size(170, 18)
        Me.Label20.Name = "Label20"
        Me.TabPage13.Controls.Add(Me.Label20)
        Me.t_Manufacturer.Location = New System.Drawing.Point(183, 80)
        Me.t_Manufacturer.Size = New System.Drawing.Size(195, 20)
        Me.t_Manufacturer.ReadOnly = True
        Me.t_Manufacturer.Name = "t_Manufacturer"
        Me.TabPage13.Controls.Add(Me.t_Manufacturer)
        Me.Label21.Location = New System.Drawing.Point(8, 83)
        Me.Label21.Size = New System.Drawing.Size(170, 18)
        Me.Label21.Name = "Label21"
        Me.TabPage13.Controls.Add(Me.Label21)
        Me.t_Model.Location = New System.Drawing.Point(183, 104)
        Me.t_Model.Size = New System.Drawing.Size(195, 20)
        Me.t_Model.ReadOnly = True
        Me.t_Model.Name = "t_Model"
        Me.TabPage13.Controls.Add(Me.t_Model)
        Me.Label22.Location = New System.Drawing.Point(8, 107)
        Me.Label22.Size = New System.Drawing.Size(170, 18)
        Me.Label22.Name = "Label22"
        Me.TabPage13.Controls.Add(Me.Label22)
        Me.t_Description.Location = New System.Drawing.Point(183, 128)
        Me.t_Description.Size = New System.Drawing.Size(195, 20)
        Me.t_Description.ReadOnly = True
        Me.t_Description.Name = "t_Description"
        Me.TabPage13.Controls.Add(Me.t_Description)
        Me.Label23.Location = New System.Drawing.Point(8, 131)
        Me.Label23.Size = New System.Drawing.Size(170, 18)
        Me.Label23.Name = "Label23"
        Me.TabPage13.Controls.Add(Me.Label23)
        Me.t_SystemType.Location = New System.Drawing.Point(183, 152)
        Me.t_SystemType.Size = New System.Drawing.Size(195, 20)
        Me.t_SystemType.ReadOnly = True
        Me.t_SystemType.Name = "t_SystemType"
        Me.TabPage13.Controls.Add(Me.t_SystemType)
        Me.Label24.Location = New System.Drawing.Point(8, 155)
        Me.Label24.Size = New System.Drawing.Size(170, 18)
        Me.Label24.Name = "Label24"
        Me.TabPage13.Controls.Add(Me.Label24)
        Me.t_Memory.Location = New System.Drawing.Point(183, 176)
        Me.t_Memory.Size = New System.Drawing.Size(195, 20)
        Me.t_Memory.ReadOnly = True
        Me.t_Memory.Name = "t_Memory"
        Me.TabPage13.Controls.Add(Me.t_Memory)
        Me.Label25.Location = New System.Drawing.Point(8, 179)
        Me.Label25.Size = New System.Drawing.Size(170, 18)
        Me.Label25.Name = "Label25"
        Me.TabPage13.Controls.Add(Me.Label25)
        Me.t_status.Location = New System.Drawing.Point(183, 200)
        Me.t_status.Size = New System.Drawing.Size(195, 20)
        Me.t_status.ReadOnly = True
        Me.t_status.Name = "t_status"
        Me.TabPage13.Controls.Add(Me.t_status)
        Me.Label26.Location = New System.Drawing.Point(8, 203)
        Me.Label26.Size = New System.Drawing.Size(170, 18)
        Me.Label26.Name = "Label26"
        Me.TabPage13.Controls.Add(Me.Label26)
        Me.b_name.Location = New System.Drawing.Point(183, 224)
        Me.b_name.Size = New System.Drawing.Size(195, 20)
        Me.b_name.ReadOnly = True
        Me.b_name.Name = "b_name"
        Me.TabPage13.Controls.Add(Me.b_name)
        Me.Label30.Location = New System.Drawing.Point(8, 227)
        Me.Label30.Size = New System.Drawing.Size(170, 18)
        Me.Label30.Name = "Label30"
        Me.TabPage13.Controls.Add(Me.Label30)
        Me.b_manuf.Location = New System.Drawing.Point(183, 248)
        Me.b_manuf.Size = New System.Drawing.Size(195, 20)
        Me.b_manuf.ReadOnly = True
        Me.b_manuf.Name = "b_manuf"
        Me.TabPage13.Controls.Add(Me.b_manuf)
        Me.Label29.Location = New System.Drawing.Point(8, 251)
        Me.Label29.Size = New System.Drawing.Size(170, 18)
        Me.Label29.Name = "Label29"
        Me.TabPage13.Controls.Add(Me.Label29)
        Me.b_Model.Location = New System.Drawing.Point(183, 272)
        Me.b_Model.Size = New System.Drawing.Size(195, 20)
        Me.b_Model.ReadOnly = True
        Me.b_Model.Name = "b_Model"
        Me.TabPage13.Controls.Add(Me.b_Model)
        Me.Label31.Location = New System.Drawing.Point(8, 275)
        Me.Label31.Size = New System.Drawing.Size(170, 18)
        Me.Label31.Name = "Label31"
        Me.TabPage13.Controls.Add(Me.Label31)
        Me.b_product.Location = New System.Drawing.Point(563, 8)
        Me.b_product.Size = New System.Drawing.Size(195, 20)
        Me.b_product.ReadOnly = True
        Me.b_product.Name = "b_product"
        Me.TabPage13.Controls.Add(Me.b_product)
        Me.Label28.Location = New System.Drawing.Point(388, 11)
        Me.Label28.Size = New System.Drawing.Size(170, 18)
        Me.Label28.Name = "Label28"
        Me.TabPage13.Controls.Add(Me.Label28)
        Me.b_SerialNumber.Location = New System.Drawing.Point(563, 32)
        Me.b_SerialNumber.Size = New System.Drawing.Size(195, 20)
        Me.b_SerialNumber.ReadOnly = True
        Me.b_SerialNumber.Name = "b_SerialNumber"
        Me.TabPage13.Controls.Add(Me.b_SerialNumber)
        Me.Label32.Location = New System.Drawing.Point(388, 35)
        Me.Label32.Size = New System.Drawing.Size(170, 18)
        Me.Label32.Name = "Label32"
        Me.TabPage13.Controls.Add(Me.Label32)
        Me.b_version.Location = New System.Drawing.Point(563, 56)
        Me.b_version.Size = New System.Drawing.Size(195, 20)
        Me.b_version.ReadOnly = True
        Me.b_version.Name = "b_version"
        Me.TabPage13.Controls.Add(Me.b_version)
        Me.Label33.Location = New System.Drawing.Point(388, 59)
        Me.Label33.Size = New System.Drawing.Size(170, 18)
        Me.Label33.Name = "Label33"
        Me.TabPage13.Controls.Add(Me.Label33)
        Me.bi_Name.Location = New System.Drawing.Point(563, 80)
        Me.bi_Name.Size = New System.Drawing.Size(195, 20)
        Me.bi_Name.ReadOnly = True
        Me.bi_Name.Name = "bi_Name"
        Me.TabPage13.Controls.Add(Me.bi_Name)
        Me.Label40.Location = New System.Drawing.Point(388, 83)
        Me.Label40.Size = New System.Drawing.Size(170, 18)
        Me.Label40.Name = "Label40"
        Me.TabPage13.Controls.Add(Me.Label40)
        Me.bi_man.Location = New System.Drawing.Point(563, 104)
        Me.bi_man.Size = New System.Drawing.Size(195, 20)
        Me.bi_man.ReadOnly = True
        Me.bi_man.Name = "bi_man"
        Me.TabPage13.Controls.Add(Me.bi_man)
        Me.Label39.Location = New System.Drawing.Point(388, 107)
        Me.Label39.Size = New System.Drawing.Size(170, 18)
        Me.Label39.Name = "Label39"
        Me.TabPage13.Controls.Add(Me.Label39)
        Me.bi_date.Location = New System.Drawing.Point(563, 128)
        Me.bi_date.Size = New System.Drawing.Size(195, 20)
        Me.bi_date.ReadOnly = True
        Me.bi_date.Name = "bi_date"
        Me.TabPage13.Controls.Add(Me.bi_date)
        Me.Label38.Location = New System.Drawing.Point(388, 131)
        Me.Label38.Size = New System.Drawing.Size(170, 18)
        Me.Label38.Name = "Label38"
        Me.TabPage13.Controls.Add(Me.Label38)
        Me.Label37.Location = New System.Drawing.Point(388, 179)
        Me.Label37.Size = New System.Drawing.Size(170, 18)
        Me.Label37.Name = "Label37"
        Me.TabPage13.Controls.Add(Me.Label37)
        Me.bi_smbios.Location = New System.Drawing.Point(563, 176)
        Me.bi_smbios.Size = New System.Drawing.Size(195, 20)
        Me.bi_smbios.ReadOnly = True
        Me.bi_smbios.Name = "bi_smbios"
        Me.TabPage13.Controls.Add(Me.bi_smbios)
        Me.Label36.Location = New System.Drawing.Point(388, 203)
        Me.Label36.Size = New System.Drawing.Size(170, 18)
        Me.Label36.Name = "Label36"
        Me.TabPage13.Controls.Add(Me.Label36)
        Me.bi_numb.Location = New System.Drawing.Point(563, 200)
        Me.bi_numb.Size = New System.Drawing.Size(195, 20)
        Me.bi_numb.ReadOnly = True
        Me.bi_numb.Name = "bi_numb"
        Me.TabPage13.Controls.Add(Me.bi_numb)
        Me.Label35.Location = New System.Drawing.Point(388, 227)
        Me.Label35.Size = New System.Drawing.Size(170, 18)
        Me.Label35.Name = "Label35"
        Me.TabPage13.Controls.Add(Me.Label35)
        Me.bi_ver.Location = New System.Drawing.Point(563, 224)
        Me.bi_ver.Size = New System.Drawing.Size(195, 20)
        Me.bi_ver.ReadOnly = True
        Me.bi_ver.Name = "bi_ver"
        Me.TabPage13.Controls.Add(Me.bi_ver)
        Me.Label41.Location = New System.Drawing.Point(388, 251)
        Me.Label41.Size = New System.Drawing.Size(170, 18)
        Me.Label41.Name = "Label41"
        Me.TabPage13.Controls.Add(Me.Label41)
        Me.bi_stat.Location = New System.Drawing.Point(563, 248)
        Me.bi_stat.Size = New System.Drawing.Size(195, 20)
        Me.bi_stat.ReadOnly = True
        Me.bi_stat.Name = "bi_stat"
        Me.TabPage13.Controls.Add(Me.bi_stat)
        Me.Label2.Location = New System.Drawing.Point(8, 11)
        Me.Label2.Size = New System.Drawing.Size(170, 18)
        Me.Label2.Name = "Label2"
        Me.TabPage12.Controls.Add(Me.Label2)
        Me.pr_name.Location = New System.Drawing.Point(183, 8)
        Me.pr_name.Size = New System.Drawing.Size(195, 20)
        Me.pr_name.ReadOnly = True
        Me.pr_name.Name = "pr_name"
        Me.TabPage12.Controls.Add(Me.pr_name)
        Me.Label3.Location = New System.Drawing.Point(8, 35)
        Me.Label3.Size = New System.Drawing.Size(170, 18)
        Me.Label3.Name = "Label3"
        Me.TabPage12.Controls.Add(Me.Label3)
        Me.pr_c.Location = New System.Drawing.Point(183, 32)
        Me.pr_c.Size = New System.Drawing.Size(195, 20)
        Me.pr_c.ReadOnly = True
        Me.pr_c.Name = "pr_c"
        Me.TabPage12.Controls.Add(Me.pr_c)
        Me.Label4.Location = New System.Drawing.Point(8, 59)
        Me.Label4.Size = New System.Drawing.Size(170, 18)
        Me.Label4.Name = "Label4"
        Me.TabPage12.Controls.Add(Me.Label4)
        Me.pr_descr.Location = New System.Drawing.Point(183, 56)
        Me.pr_descr.Size = New System.Drawing.Size(195, 20)
        Me.pr_descr.ReadOnly = True
        Me.pr_descr.Name = "pr_descr"
        Me.TabPage12.Controls.Add(Me.pr_descr)
        Me.Label5.Location = New System.Drawing.Point(8, 83)
        Me.Label5.Size = New System.Drawing.Size(170, 18)
        Me.Label5.Name = "Label5"
        Me.TabPage12.Controls.Add(Me.Label5)
        Me.pr_clCur.Location = New System.Drawing.Point(183, 80)
        Me.pr_clCur.Size = New System.Drawing.Size(195, 20)
        Me.pr_clCur.ReadOnly = True
        Me.pr_clCur.Name = "pr_clCur"
        Me.TabPage12.Controls.Add(Me.pr_clCur)
        Me.Label6.Location = New System.Drawing.Point(8, 107)
        Me.Label6.Size = New System.Drawing.Size(170, 18)
        Me.Label6.Name = "Label6"
        Me.TabPage12.Controls.Add(Me.Label6)
        Me.pr_Max.Location = New System.Drawing.Point(183, 104)
        Me.pr_Max.Size = New System.Drawing.Size(195, 20)
        Me.pr_Max.ReadOnly = True
        Me.pr_Max.Name = "pr_Max"
        Me.TabPage12.Controls.Add(Me.pr_Max)
        Me.Label7.Location = New System.Drawing.Point(8, 131)
        Me.Label7.Size = New System.Drawing.Size(170, 18)
        Me.Label7.Name = "Label7"
        Me.TabPage12.Controls.Add(Me.Label7)
        Me.pr_man.Location = New System.Drawing.Point(183, 128)
        Me.pr_man.Size = New System.Drawing.Size(195, 20)
        Me.pr_man.ReadOnly = True
        Me.pr_man.Name = "pr_man"
        Me.TabPage12.Controls.Add(Me.pr_man)
        Me.Label8.Location = New System.Drawing.Point(8, 155)
        Me.Label8.Size = New System.Drawing.Size(170, 18)
        Me.Label8.Name = "Label8"
        Me.TabPage12.Controls.Add(Me.Label8)
        Me.pr_ext.Location = New System.Drawing.Point(183, 152)
        Me.pr_ext.Size = New System.Drawing.Size(195, 20)
        Me.pr_ext.ReadOnly = True
        Me.pr_ext.Name = "pr_ext"
        Me.TabPage12.Controls.Add(Me.pr_ext)
        Me.Label1.Location = New System.Drawing.Point(8, 179)
        Me.Label1.Size = New System.Drawing.Size(170, 18)
        Me.Label1.Name = "Label1"
        Me.TabPage12.Controls.Add(Me.Label1)
        Me.pr_l2.Location = New System.Drawing.Point(183, 176)
        Me.pr_l2.Size = New System.Drawing.Size(195, 20)
        Me.pr_l2.ReadOnly = True
        Me.pr_l2.Name = "pr_l2"
        Me.TabPage12.Controls.Add(Me.pr_l2)
        Me.Label9.Location = New System.Drawing.Point(388, 11)
        Me.Label9.Size = New System.Drawing.Size(170, 18)
        Me.Label9.Name = "Label9"
        Me.TabPage12.Controls.Add(Me.Label9)
        Me.pr_soc.Location = New System.Drawing.Point(563, 8)
        Me.pr_soc.Size = New System.Drawing.Size(195, 20)
        Me.pr_soc.ReadOnly = True
        Me.pr_soc.Name = "pr_soc"
        Me.TabPage12.Controls.Add(Me.pr_soc)
        Me.Label10.Location = New System.Drawing.Point(388, 35)
        Me.Label10.Size = New System.Drawing.Size(170, 18)
        Me.Label10.Name = "Label10"
        Me.TabPage12.Controls.Add(Me.Label10)
        Me.pr_adr.Location = New System.Drawing.Point(563, 32)
        Me.pr_adr.Size = New System.Drawing.Size(195, 20)
        Me.pr_adr.ReadOnly = True
        Me.pr_adr.Name = "pr_adr"
        Me.TabPage12.Controls.Add(Me.pr_adr)
        Me.Label11.Location = New System.Drawing.Point(388, 59)
        Me.Label11.Size = New System.Drawing.Size(170, 18)
        Me.Label11.Name = "Label11"
        Me.TabPage12.Controls.Add(Me.Label11)
        Me.pr_data.Location = New System.Drawing.Point(563, 56)
        Me.pr_data.Size = New System.Drawing.Size(195, 20)
        Me.pr_data.ReadOnly = True
        Me.pr_data.Name = "pr_data"
        Me.TabPage12.Controls.Add(Me.pr_data)
        Me.Label12.Location = New System.Drawing.Point(388, 83)
        Me.Label12.Size = New System.Drawing.Size(170, 18)
        Me.Label12.Name = "Label12"
        Me.TabPage12.Controls.Add(Me.Label12)
        Me.pr_id.Location = New System.Drawing.Point(563, 80)
        Me.pr_id.Size = New System.Drawing.Size(195, 20)
        Me.pr_id.ReadOnly = True
        Me.pr_id.Name = "pr_id"
        Me.TabPage12.Controls.Add(Me.pr_id)
        Me.Label13.Location = New System.Drawing.Point(388, 107)
        Me.Label13.Size = New System.Drawing.Size(170, 18)
        Me.Label13.Name = "Label13"
        Me.TabPage12.Controls.Add(Me.Label13)
        Me.pr_ver.Location = New System.Drawing.Point(563, 104)
        Me.pr_ver.Size = New System.Drawing.Size(195, 20)
        Me.pr_ver.ReadOnly = True
        Me.pr_ver.Name = "pr_ver"
        Me.TabPage12.Controls.Add(Me.pr_ver)
        Me.Label14.Location = New System.Drawing.Point(388, 131)
        Me.Label14.Size = New System.Drawing.Size(170, 18)
        Me.Label14.Name = "Label14"
        Me.TabPage12.Controls.Add(Me.Label14)
        Me.pr_v.Location = New System.Drawing.Point(563, 128)
        Me.pr_v.Size = New System.Drawing.Size(195, 20)
        Me.pr_v.ReadOnly = True
        Me.pr_v.Name = "pr_v"
        Me.TabPage12.Controls.Add(Me.pr_v)
        Me.Label15.Location = New System.Drawing.Point(388, 155)
        Me.Label15.Size = New System.Drawing.Size(170, 18)
        Me.Label15.Name = "Label15"
        Me.TabPage12.Controls.Add(Me.Label15)
        Me.pr_type.Location = New System.Drawing.Point(563, 152)
        Me.pr_type.Size = New System.Drawing.Size(195, 20)
        Me.pr_type.ReadOnly = True
        Me.pr_type.Name = "pr_type"
        Me.TabPage12.Controls.Add(Me.pr_type)
        Me.Label16.Location = New System.Drawing.Point(388, 179)
        Me.Label16.Size = New System.Drawing.Size(170, 18)
        Me.Label16.Name = "Label16"
        Me.TabPage12.Controls.Add(Me.Label16)
        Me.pr_status.Location = New System.Drawing.Point(563, 176)
        Me.pr_status.Size = New System.Drawing.Size(195, 20)
        Me.pr_status.ReadOnly = True
        Me.pr_status.Name = "pr_status"
        Me.TabPage12.Controls.Add(Me.pr_status)
        Me.l_mem.Location = New System.Drawing.Point(8, 222)
        Me.l_mem.Size = New System.Drawing.Size(740, 180)
        Me.l_mem.FullRowSelect = True
        Me.l_mem.Name = "l_mem"
        Me.TabPage12.Controls.Add(Me.l_mem)
        Me.Label17.Location = New System.Drawing.Point(8, 11)
        Me.Label17.Size = New System.Drawing.Size(170, 18)
        Me.Label17.Name = "Label17"
        Me.TabPage2.Controls.Add(Me.Label17)
        Me.Label27.Location = New System.Drawing.Point(8, 35)
        Me.Label27.Size = New System.Drawing.Size(170, 18)
        Me.Label27.Name = "Label27"
        Me.TabPage2.Controls.Add(Me.Label27)
        Me.l_Drive.Location = New System.Drawing.Point(8, 64)
        Me.l_Drive.Size = New System.Drawing.Size(740, 180)
        Me.l_Drive.FullRowSelect = True
        Me.l_Drive.Name = "l_Drive"
        Me.TabPage2.Controls.Add(Me.l_Drive)
        Me.l_Log.Location = New System.Drawing.Point(8, 252)
        Me.l_Log.Size = New System.Drawing.Size(740, 180)
        Me.l_Log.FullRowSelect = True
        Me.l_Log.Name = "l_Log"
        Me.TabPage2.Controls.Add(Me.l_Log)
        Me.Label34.Location = New System.Drawing.Point(8, 83)
        Me.Label34.Size = New System.Drawing.Size(170, 18)
        Me.Label34.Name = "Label34"
        Me.TabPage6.Controls.Add(Me.Label34)
        Me.w_cap.Location = New System.Drawing.Point(183, 8)
        Me.w_cap.Size = New System.Drawing.Size(195, 20)
        Me.w_cap.ReadOnly = True
        Me.w_cap.Name = "w_cap"
        Me.TabPage6.Controls.Add(Me.w_cap)
        Me.Label48.Location = New System.Drawing.Point(8, 11)
        Me.Label48.Size = New System.Drawing.Size(170, 18)
        Me.Label48.Name = "Label48"
        Me.TabPage6.Controls.Add(Me.Label48)
        Me.w_build.Location = New System.Drawing.Point(183, 32)
        Me.w_build.Size = New System.Drawing.Size(195, 20)
        Me.w_build.ReadOnly = True
        Me.w_build.Name = "w_build"
        Me.TabPage6.Controls.Add(Me.w_build)
        Me.Label47.Location = New System.Drawing.Point(8, 35)
        Me.Label47.Size = New System.Drawing.Size(170, 18)
        Me.Label47.Name = "Label47"
        Me.TabPage6.Controls.Add(Me.Label47)
        Me.w_type.Location = New System.Drawing.Point(183, 56)
        Me.w_type.Size = New System.Drawing.Size(195, 20)
        Me.w_type.ReadOnly = True
        Me.w_type.Name = "w_type"
        Me.TabPage6.Controls.Add(Me.w_type)
        Me.Label46.Location = New System.Drawing.Point(8, 59)
        Me.Label46.Size = New System.Drawing.Size(170, 18)
        Me.Label46.Name = "Label46"
        Me.TabPage6.Controls.Add(Me.Label46)
        Me.Label45.Location = New System.Drawing.Point(8, 107)
        Me.Label45.Size = New System.Drawing.Size(170, 18)
        Me.Label45.Name = "Label45"
        Me.TabPage6.Controls.Add(Me.Label45)
        Me.w_code.Location = New System.Drawing.Point(183, 104)
        Me.w_code.Size = New System.Drawing.Size(195, 20)
        Me.w_code.ReadOnly = True
        Me.w_code.Name = "w_code"
        Me.TabPage6.Controls.Add(Me.w_code)
        Me.Label44.Location = New System.Drawing.Point(8, 131)
        Me.Label44.Size = New System.Drawing.Size(170, 18)
        Me.Label44.Name = "Label44"
        Me.TabPage6.Controls.Add(Me.Label44)
        Me.w_ver.Location = New System.Drawing.Point(183, 128)
        Me.w_ver.Size = New System.Drawing.Size(195, 20)
        Me.w_ver.ReadOnly = True
        Me.w_ver.Name = "w_ver"
        Me.TabPage6.Controls.Add(Me.w_ver)
        Me.Label43.Location = New System.Drawing.Point(8, 155)
        Me.Label43.Size = New System.Drawing.Size(170, 18)
        Me.Label43.Name = "Label43"
        Me.TabPage6.Controls.Add(Me.Label43)
        Me.w_set.Location = New System.Drawing.Point(183, 152)
        Me.w_set.Size = New System.Drawing.Size(195, 20)
        Me.w_set.ReadOnly = True
        Me.w_set.Name = "w_set"
        Me.TabPage6.Controls.Add(Me.w_set)
        Me.Label49.Location = New System.Drawing.Point(8, 179)
        Me.Label49.Size = New System.Drawing.Size(170, 18)
        Me.Label49.Name = "Label49"
        Me.TabPage6.Controls.Add(Me.Label49)
        Me.w_man.Location = New System.Drawing.Point(183, 176)
        Me.w_man.Size = New System.Drawing.Size(195, 20)
        Me.w_man.ReadOnly = True
        Me.w_man.Name = "w_man"
        Me.TabPage6.Controls.Add(Me.w_man)
        Me.Label50.Location = New System.Drawing.Point(8, 203)
        Me.Label50.Size = New System.Drawing.Size(170, 18)
        Me.Label50.Name = "Label50"
        Me.TabPage6.Controls.Add(Me.Label50)
        Me.w_date.Location = New System.Drawing.Point(183, 200)
        Me.w_date.Size = New System.Drawing.Size(195, 20)
        Me.w_date.ReadOnly = True
        Me.w_date.Name = "w_date"
        Me.TabPage6.Controls.Add(Me.w_date)
        Me.Label51.Location = New System.Drawing.Point(8, 227)
        Me.Label51.Size = New System.Drawing.Size(170, 18)
        Me.Label51.Name = "Label51"
        Me.TabPage6.Controls.Add(Me.Label51)
        Me.w_org.Location = New System.Drawing.Point(183, 224)
        Me.w_org.Size = New System.Drawing.Size(195, 20)
        Me.w_org.ReadOnly = True
        Me.w_org.Name = "w_org"
        Me.TabPage6.Controls.Add(Me.w_org)
        Me.Label52.Location = New System.Drawing.Point(388, 11)
        Me.Label52.Size = New System.Drawing.Size(170, 18)
        Me.Label52.Name = "Label52"
        Me.TabPage6.Controls.Add(Me.Label52)
        Me.w_ostype.Location = New System.Drawing.Point(563, 8)
        Me.w_ostype.Size = New System.Drawing.Size(195, 20)
        Me.w_ostype.ReadOnly = True
        Me.w_ostype.Name = "w_ostype"
        Me.TabPage6.Controls.Add(Me.w_ostype)
        Me.Label53.Location = New System.Drawing.Point(388, 35)
        Me.Label53.Size = New System.Drawing.Size(170, 18)
        Me.Label53.Name = "Label53"
        Me.TabPage6.Controls.Add(Me.Label53)
        Me.w_physmem.Location = New System.Drawing.Point(563, 32)
        Me.w_physmem.Size = New System.Drawing.Size(195, 20)
        Me.w_physmem.ReadOnly = True
        Me.w_physmem.Name = "w_physmem"
        Me.TabPage6.Controls.Add(Me.w_physmem)
        Me.Label54.Location = New System.Drawing.Point(388, 59)
        Me.Label54.Size = New System.Drawing.Size(170, 18)
        Me.Label54.Name = "Label54"
        Me.TabPage6.Controls.Add(Me.Label54)
        Me.w_virtmem.Location = New System.Drawing.Point(563, 56)
        Me.w_virtmem.Size = New System.Drawing.Size(195, 20)
        Me.w_virtmem.ReadOnly = True
        Me.w_virtmem.Name = "w_virtmem"
        Me.TabPage6.Controls.Add(Me.w_virtmem)
        Me.Label55.Location = New System.Drawing.Point(388, 83)
        Me.Label55.Size = New System.Drawing.Size(170, 18)
        Me.Label55.Name = "Label55"
        Me.TabPage6.Controls.Add(Me.Label55)
        Me.w_virtmemsize.Location = New System.Drawing.Point(563, 80)
        Me.w_virtmemsize.Size = New System.Drawing.Size(195, 20)
        Me.w_virtmemsize.ReadOnly = True
        Me.w_virtmemsize.Name = "w_virtmemsize"
        Me.TabPage6.Controls.Add(Me.w_virtmemsize)
        Me.Label56.Location = New System.Drawing.Point(388, 107)
        Me.Label56.Size = New System.Drawing.Size(170, 18)
        Me.Label56.Name = "Label56"
        Me.TabPage6.Controls.Add(Me.Label56)
        Me.w_totalvizmemsize.Location = New System.Drawing.Point(563, 104)
        Me.w_totalvizmemsize.Size = New System.Drawing.Size(195, 20)
        Me.w_totalvizmemsize.ReadOnly = True
        Me.w_totalvizmemsize.Name = "w_totalvizmemsize"
        Me.TabPage6.Controls.Add(Me.w_totalvizmemsize)
        Me.Label58.Location = New System.Drawing.Point(388, 131)
        Me.Label58.Size = New System.Drawing.Size(170, 18)
        Me.Label58.Name = "Label58"
        Me.TabPage6.Controls.Add(Me.Label58)
        Me.w_sn.Location = New System.Drawing.Point(563, 128)
        Me.w_sn.Size = New System.Drawing.Size(195, 20)
        Me.w_sn.ReadOnly = True
        Me.w_sn.Name = "w_sn"
        Me.TabPage6.Controls.Add(Me.w_sn)
        Me.Label57.Location = New System.Drawing.Point(388, 155)
        Me.Label57.Size = New System.Drawing.Size(170, 18)
        Me.Label57.Name = "Label57"
        Me.TabPage6.Controls.Add(Me.Label57)
        Me.w_packm.Location = New System.Drawing.Point(563, 152)
        Me.w_packm.Size = New System.Drawing.Size(195, 20)
        Me.w_packm.ReadOnly = True
        Me.w_packm.Name = "w_packm"
        Me.TabPage6.Controls.Add(Me.w_packm)
        Me.Label60.Location = New System.Drawing.Point(388, 179)
        Me.Label60.Size = New System.Drawing.Size(170, 18)
        Me.Label60.Name = "Label60"
        Me.TabPage6.Controls.Add(Me.Label60)
        Me.w_packMim.Location = New System.Drawing.Point(563, 176)
        Me.w_packMim.Size = New System.Drawing.Size(195, 20)
        Me.w_packMim.ReadOnly = True
        Me.w_packMim.Name = "w_packMim"
        Me.TabPage6.Controls.Add(Me.w_packMim)
        Me.l234.Location = New System.Drawing.Point(388, 203)
        Me.l234.Size = New System.Drawing.Size(170, 18)
        Me.l234.Name = "l234"
        Me.TabPage6.Controls.Add(Me.l234)
        Me.w_dir.Location = New System.Drawing.Point(563, 200)
        Me.w_dir.Size = New System.Drawing.Size(195, 20)
        Me.w_dir.ReadOnly = True
        Me.w_dir.Name = "w_dir"
        Me.TabPage6.Controls.Add(Me.w_dir)
        Me.Label61.Location = New System.Drawing.Point(388, 227)
        Me.Label61.Size = New System.Drawing.Size(170, 18)
        Me.Label61.Name = "Label61"
        Me.TabPage6.Controls.Add(Me.Label61)
        Me.w_status.Location = New System.Drawing.Point(563, 224)
        Me.w_status.Size = New System.Drawing.Size(195, 20)
        Me.w_status.ReadOnly = True
        Me.w_status.Name = "w_status"
        Me.TabPage6.Controls.Add(Me.w_status)
        Me.l_patch.Location = New System.Drawing.Point(8, 256)
        Me.l_patch.Size = New System.Drawing.Size(740, 180)
        Me.l_patch.FullRowSelect = True
        Me.l_patch.Name = "l_patch"
        Me.TabPage6.Controls.Add(Me.l_patch)
        Me.trv1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trv1.Name = "trv1"
        Me.TabPage15.Controls.Add(Me.trv1)
        Me.l_prod.Dock = System.Windows.Forms.DockStyle.Fill
        Me.l_prod.Name = "l_prod"
        Me.TabPage4.Controls.Add(Me.l_prod)
        Me.l_prog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.l_prog.Name = "l_prog"
        Me.TabPage10.Controls.Add(Me.l_prog)
        Me.l_star.Dock = System.Windows.Forms.DockStyle.Fill
        Me.l_star.Name = "l_star"
        Me.TabPage16.Controls.Add(Me.l_star)
        Me.l_proc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.l_proc.Name = "l_proc"
        Me.TabPage17.Controls.Add(Me.l_proc)
        Me.Label94.Location = New System.Drawing.Point(8, 11)
        Me.Label94.Size = New System.Drawing.Size(170, 18)
        Me.Label94.Name = "Label94"
        Me.TabPage9.Controls.Add(Me.Label94)
        Me.n_Service.Location = New System.Drawing.Point(183, 8)
        Me.n_Service.Size = New System.Drawing.Size(195, 20)
        Me.n_Service.ReadOnly = True
        Me.n_Service.Name = "n_Service"
        Me.TabPage9.Controls.Add(Me.n_Service)
        Me.Label93.Location = New System.Drawing.Point(8, 35)
        Me.Label93.Size = New System.Drawing.Size(170, 18)
        Me.Label93.Name = "Label93"
        Me.TabPage9.Controls.Add(Me.Label93)
        Me.n_desc.Location = New System.Drawing.Point(183, 32)
        Me.n_desc.Size = New System.Drawing.Size(195, 20)
        Me.n_desc.ReadOnly = True
        Me.n_desc.Name = "n_desc"
        Me.TabPage9.Controls.Add(Me.n_desc)
        Me.Label92.Location = New System.Drawing.Point(8, 59)
        Me.Label92.Size = New System.Drawing.Size(170, 18)
        Me.Label92.Name = "Label92"
        Me.TabPage9.Controls.Add(Me.Label92)
        Me.n_dhcp.Location = New System.Drawing.Point(183, 56)
        Me.n_dhcp.Size = New System.Drawing.Size(195, 20)
        Me.n_dhcp.ReadOnly = True
        Me.n_dhcp.Name = "n_dhcp"
        Me.TabPage9.Controls.Add(Me.n_dhcp)
        Me.Label98.Location = New System.Drawing.Point(8, 83)
        Me.Label98.Size = New System.Drawing.Size(170, 18)
        Me.Label98.Name = "Label98"
        Me.TabPage9.Controls.Add(Me.Label98)
        Me.n_dhcp1.Location = New System.Drawing.Point(183, 80)
        Me.n_dhcp1.Size = New System.Drawing.Size(195, 20)
        Me.n_dhcp1.ReadOnly = True
        Me.n_dhcp1.Name = "n_dhcp1"
        Me.TabPage9.Controls.Add(Me.n_dhcp1)
        Me.Label97.Location = New System.Drawing.Point(8, 107)
        Me.Label97.Size = New System.Drawing.Size(170, 18)
        Me.Label97.Name = "Label97"
        Me.TabPage9.Controls.Add(Me.Label97)
        Me.n_dns.Location = New System.Drawing.Point(183, 104)
        Me.n_dns.Size = New System.Drawing.Size(195, 20)
        Me.n_dns.ReadOnly = True
        Me.n_dns.Name = "n_dns"
        Me.TabPage9.Controls.Add(Me.n_dns)
        Me.Label96.Location = New System.Drawing.Point(8, 131)
        Me.Label96.Size = New System.Drawing.Size(170, 18)
        Me.Label96.Name = "Label96"
        Me.TabPage9.Controls.Add(Me.Label96)
        Me.n_ip.Location = New System.Drawing.Point(183, 128)
        Me.n_ip.Size = New System.Drawing.Size(195, 20)
        Me.n_ip.ReadOnly = True
        Me.n_ip.Name = "n_ip"
        Me.TabPage9.Controls.Add(Me.n_ip)
        Me.Label99.Location = New System.Drawing.Point(8, 155)
        Me.Label99.Size = New System.Drawing.Size(170, 18)
        Me.Label99.Name = "Label99"
        Me.TabPage9.Controls.Add(Me.Label99)
        Me.n_mac.Location = New System.Drawing.Point(183, 152)
        Me.n_mac.Size = New System.Drawing.Size(195, 20)
        Me.n_mac.ReadOnly = True
        Me.n_mac.Name = "n_mac"
        Me.TabPage9.Controls.Add(Me.n_mac)
        Me.Label100.Location = New System.Drawing.Point(8, 179)
        Me.Label100.Size = New System.Drawing.Size(170, 18)
        Me.Label100.Name = "Label100"
        Me.TabPage9.Controls.Add(Me.Label100)
        Me.l_mapp.Location = New System.Drawing.Point(8, 208)
        Me.l_mapp.Size = New System.Drawing.Size(740, 180)
        Me.l_mapp.FullRowSelect = True
        Me.l_mapp.Name = "l_mapp"
        Me.TabPage9.Controls.Add(Me.l_mapp)
        Me.l_prin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.l_prin.Name = "l_prin"
        Me.TabPage3.Controls.Add(Me.l_prin)
        Me.Label69.Location = New System.Drawing.Point(8, 11)
        Me.Label69.Size = New System.Drawing.Size(170, 18)
        Me.Label69.Name = "Label69"
        Me.TabPage14.Controls.Add(Me.Label69)
        Me.v_name.Location = New System.Drawing.Point(183, 8)
        Me.v_name.Size = New System.Drawing.Size(195, 20)
        Me.v_name.ReadOnly = True
        Me.v_name.Name = "v_name"
        Me.TabPage14.Controls.Add(Me.v_name)
        Me.Label68.Location = New System.Drawing.Point(8, 35)
        Me.Label68.Size = New System.Drawing.Size(170, 18)
        Me.Label68.Name = "Label68"
        Me.TabPage14.Controls.Add(Me.Label68)
        Me.v_comp.Location = New System.Drawing.Point(183, 32)
        Me.v_comp.Size = New System.Drawing.Size(195, 20)
        Me.v_comp.ReadOnly = True
        Me.v_comp.Name = "v_comp"
        Me.TabPage14.Controls.Add(Me.v_comp)
        Me.Label67.Location = New System.Drawing.Point(8, 59)
        Me.Label67.Size = New System.Drawing.Size(170, 18)
        Me.Label67.Name = "Label67"
        Me.TabPage14.Controls.Add(Me.Label67)
        Me.v_dac.Location = New System.Drawing.Point(183, 56)
        Me.v_dac.Size = New System.Drawing.Size(195, 20)
        Me.v_dac.ReadOnly = True
        Me.v_dac.Name = "v_dac"
        Me.TabPage14.Controls.Add(Me.v_dac)
        Me.Label66.Location = New System.Drawing.Point(8, 83)
        Me.Label66.Size = New System.Drawing.Size(170, 18)
        Me.Label66.Name = "Label66"
        Me.TabPage14.Controls.Add(Me.Label66)
        Me.v_Ram.Location = New System.Drawing.Point(183, 80)
        Me.v_Ram.Size = New System.Drawing.Size(195, 20)
        Me.v_Ram.ReadOnly = True
        Me.v_Ram.Name = "v_Ram"
        Me.TabPage14.Controls.Add(Me.v_Ram)
        Me.Label65.Location = New System.Drawing.Point(8, 107)
        Me.Label65.Size = New System.Drawing.Size(170, 18)
        Me.Label65.Name = "Label65"
        Me.TabPage14.Controls.Add(Me.Label65)
        Me.v_curres.Location = New System.Drawing.Point(183, 104)
        Me.v_curres.Size = New System.Drawing.Size(195, 20)
        Me.v_curres.ReadOnly = True
        Me.v_curres.Name = "v_curres"
        Me.TabPage14.Controls.Add(Me.v_curres)
        Me.Label64.Location = New System.Drawing.Point(8, 131)
        Me.Label64.Size = New System.Drawing.Size(170, 18)
        Me.Label64.Name = "Label64"
        Me.TabPage14.Controls.Add(Me.Label64)
        Me.v_curvert.Location = New System.Drawing.Point(183, 128)
        Me.v_curvert.Size = New System.Drawing.Size(195, 20)
        Me.v_curvert.ReadOnly = True
        Me.v_curvert.Name = "v_curvert"
        Me.TabPage14.Controls.Add(Me.v_curvert)
        Me.Label63.Location = New System.Drawing.Point(8, 155)
        Me.Label63.Size = New System.Drawing.Size(170, 18)
        Me.Label63.Name = "Label63"
        Me.TabPage14.Controls.Add(Me.Label63)
        Me.v_curRate.Location = New System.Drawing.Point(183, 152)
        Me.v_curRate.Size = New System.Drawing.Size(195, 20)
        Me.v_curRate.ReadOnly = True
        Me.v_curRate.Name = "v_curRate"
        Me.TabPage14.Controls.Add(Me.v_curRate)
        Me.Label62.Location = New System.Drawing.Point(8, 179)
        Me.Label62.Size = New System.Drawing.Size(170, 18)
        Me.Label62.Name = "Label62"
        Me.TabPage14.Controls.Add(Me.Label62)
        Me.v_maxrate.Location = New System.Drawing.Point(183, 176)
        Me.v_maxrate.Size = New System.Drawing.Size(195, 20)
        Me.v_maxrate.ReadOnly = True
        Me.v_maxrate.Name = "v_maxrate"
        Me.TabPage14.Controls.Add(Me.v_maxrate)
        Me.Label59.Location = New System.Drawing.Point(8, 203)
        Me.Label59.Size = New System.Drawing.Size(170, 18)
        Me.Label59.Name = "Label59"
        Me.TabPage14.Controls.Add(Me.Label59)
        Me.v_min.Location = New System.Drawing.Point(183, 200)
        Me.v_min.Size = New System.Drawing.Size(195, 20)
        Me.v_min.ReadOnly = True
        Me.v_min.Name = "v_min"
        Me.TabPage14.Controls.Add(Me.v_min)
        Me.Label73.Location = New System.Drawing.Point(8, 227)
        Me.Label73.Size = New System.Drawing.Size(170, 18)
        Me.Label73.Name = "Label73"
        Me.TabPage14.Controls.Add(Me.Label73)
        Me.v_driver.Location = New System.Drawing.Point(183, 224)
        Me.v_driver.Size = New System.Drawing.Size(195, 20)
        Me.v_driver.ReadOnly = True
        Me.v_driver.Name = "v_driver"
        Me.TabPage14.Controls.Add(Me.v_driver)
        Me.Label72.Location = New System.Drawing.Point(8, 251)
        Me.Label72.Size = New System.Drawing.Size(170, 18)
        Me.Label72.Name = "Label72"
        Me.TabPage14.Controls.Add(Me.Label72)
        Me.v_inf.Location = New System.Drawing.Point(183, 248)
        Me.v_inf.Size = New System.Drawing.Size(195, 20)
        Me.v_inf.ReadOnly = True
        Me.v_inf.Name = "v_inf"
        Me.TabPage14.Controls.Add(Me.v_inf)
        Me.Label71.Location = New System.Drawing.Point(8, 275)
        Me.Label71.Size = New System.Drawing.Size(170, 18)
        Me.Label71.Name = "Label71"
        Me.TabPage14.Controls.Add(Me.Label71)
        Me.v_videoproc.Location = New System.Drawing.Point(183, 272)
        Me.v_videoproc.Size = New System.Drawing.Size(195, 20)
        Me.v_videoproc.ReadOnly = True
        Me.v_videoproc.Name = "v_videoproc"
        Me.TabPage14.Controls.Add(Me.v_videoproc)
        Me.Label74.Location = New System.Drawing.Point(8, 299)
        Me.Label74.Size = New System.Drawing.Size(170, 18)
        Me.Label74.Name = "Label74"
        Me.TabPage14.Controls.Add(Me.Label74)
        Me.v_stat.Location = New System.Drawing.Point(183, 296)
        Me.v_stat.Size = New System.Drawing.Size(195, 20)
        Me.v_stat.ReadOnly = True
        Me.v_stat.Name = "v_stat"
        Me.TabPage14.Controls.Add(Me.v_stat)
        Me.Label79.Location = New System.Drawing.Point(8, 323)
        Me.Label79.Size = New System.Drawing.Size(170, 18)
        Me.Label79.Name = "Label79"
        Me.TabPage14.Controls.Add(Me.Label79)
        Me.m_name.Location = New System.Drawing.Point(183, 320)
        Me.m_name.Size = New System.Drawing.Size(195, 20)
        Me.m_name.ReadOnly = True
        Me.m_name.Name = "m_name"
        Me.TabPage14.Controls.Add(Me.m_name)
        Me.Label78.Location = New System.Drawing.Point(388, 11)
        Me.Label78.Size = New System.Drawing.Size(170, 18)
        Me.Label78.Name = "Label78"
        Me.TabPage14.Controls.Add(Me.Label78)
        Me.m_man.Location = New System.Drawing.Point(563, 8)
        Me.m_man.Size = New System.Drawing.Size(195, 20)
        Me.m_man.ReadOnly = True
        Me.m_man.Name = "m_man"
        Me.TabPage14.Controls.Add(Me.m_man)
        Me.Label77.Location = New System.Drawing.Point(388, 35)
        Me.Label77.Size = New System.Drawing.Size(170, 18)
        Me.Label77.Name = "Label77"
        Me.TabPage14.Controls.Add(Me.Label77)
        Me.m_scr.Location = New System.Drawing.Point(563, 32)
        Me.m_scr.Size = New System.Drawing.Size(195, 20)
        Me.m_scr.ReadOnly = True
        Me.m_scr.Name = "m_scr"
        Me.TabPage14.Controls.Add(Me.m_scr)
        Me.Label76.Location = New System.Drawing.Point(388, 59)
        Me.Label76.Size = New System.Drawing.Size(170, 18)
        Me.Label76.Name = "Label76"
        Me.TabPage14.Controls.Add(Me.Label76)
        Me.m_vidt.Location = New System.Drawing.Point(563, 56)
        Me.m_vidt.Size = New System.Drawing.Size(195, 20)
        Me.m_vidt.ReadOnly = True
        Me.m_vidt.Name = "m_vidt"
        Me.TabPage14.Controls.Add(Me.m_vidt)
        Me.Label75.Location = New System.Drawing.Point(388, 83)
        Me.Label75.Size = New System.Drawing.Size(170, 18)
        Me.Label75.Name = "Label75"
        Me.TabPage14.Controls.Add(Me.Label75)
        Me.m_stat.Location = New System.Drawing.Point(563, 80)
        Me.m_stat.Size = New System.Drawing.Size(195, 20)
        Me.m_stat.ReadOnly = True
        Me.m_stat.Name = "m_stat"
        Me.TabPage14.Controls.Add(Me.m_stat)
        Me.Label84.Location = New System.Drawing.Point(388, 107)
        Me.Label84.Size = New System.Drawing.Size(170, 18)
        Me.Label84.Name = "Label84"
        Me.TabPage14.Controls.Add(Me.Label84)
        Me.p_name.Location = New System.Drawing.Point(563, 104)
        Me.p_name.Size = New System.Drawing.Size(195, 20)
        Me.p_name.ReadOnly = True
        Me.p_name.Name = "p_name"
        Me.TabPage14.Controls.Add(Me.p_name)
        Me.Label83.Location = New System.Drawing.Point(388, 131)
        Me.Label83.Size = New System.Drawing.Size(170, 18)
        Me.Label83.Name = "Label83"
        Me.TabPage14.Controls.Add(Me.Label83)
        Me.p_man.Location = New System.Drawing.Point(563, 128)
        Me.p_man.Size = New System.Drawing.Size(195, 20)
        Me.p_man.ReadOnly = True
        Me.p_man.Name = "p_man"
        Me.TabPage14.Controls.Add(Me.p_man)
        Me.Label82.Location = New System.Drawing.Point(388, 155)
        Me.Label82.Size = New System.Drawing.Size(170, 18)
        Me.Label82.Name = "Label82"
        Me.TabPage14.Controls.Add(Me.Label82)
        Me.p_but.Location = New System.Drawing.Point(563, 152)
        Me.p_but.Size = New System.Drawing.Size(195, 20)
        Me.p_but.ReadOnly = True
        Me.p_but.Name = "p_but"
        Me.TabPage14.Controls.Add(Me.p_but)
        Me.Label81.Location = New System.Drawing.Point(388, 179)
        Me.Label81.Size = New System.Drawing.Size(170, 18)
        Me.Label81.Name = "Label81"
        Me.TabPage14.Controls.Add(Me.Label81)
        Me.p_stat.Location = New System.Drawing.Point(563, 176)
        Me.p_stat.Size = New System.Drawing.Size(195, 20)
        Me.p_stat.ReadOnly = True
        Me.p_stat.Name = "p_stat"
        Me.TabPage14.Controls.Add(Me.p_stat)
        Me.Label90.Location = New System.Drawing.Point(388, 203)
        Me.Label90.Size = New System.Drawing.Size(170, 18)
        Me.Label90.Name = "Label90"
        Me.TabPage14.Controls.Add(Me.Label90)
        Me.key_desc.Location = New System.Drawing.Point(563, 200)
        Me.key_desc.Size = New System.Drawing.Size(195, 20)
        Me.key_desc.ReadOnly = True
        Me.key_desc.Name = "key_desc"
        Me.TabPage14.Controls.Add(Me.key_desc)
        Me.Label89.Location = New System.Drawing.Point(388, 227)
        Me.Label89.Size = New System.Drawing.Size(170, 18)
        Me.Label89.Name = "Label89"
        Me.TabPage14.Controls.Add(Me.Label89)
        Me.key_number.Location = New System.Drawing.Point(563, 224)
        Me.key_number.Size = New System.Drawing.Size(195, 20)
        Me.key_number.ReadOnly = True
        Me.key_number.Name = "key_number"
        Me.TabPage14.Controls.Add(Me.key_number)
        Me.Label88.Location = New System.Drawing.Point(388, 251)
        Me.Label88.Size = New System.Drawing.Size(170, 18)
        Me.Label88.Name = "Label88"
        Me.TabPage14.Controls.Add(Me.Label88)
        Me.key_power.Location = New System.Drawing.Point(563, 248)
        Me.key_power.Size = New System.Drawing.Size(195, 20)
        Me.key_power.ReadOnly = True
        Me.key_power.Name = "key_power"
        Me.TabPage14.Controls.Add(Me.key_power)
        Me.key_man.Location = New System.Drawing.Point(388, 275)
        Me.key_man.Size = New System.Drawing.Size(170, 18)
        Me.key_man.Name = "key_man"
        Me.TabPage14.Controls.Add(Me.key_man)
        Me.TextBox1.Location = New System.Drawing.Point(563, 272)
        Me.TextBox1.Size = New System.Drawing.Size(195, 20)
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.Name = "TextBox1"
        Me.TabPage14.Controls.Add(Me.TextBox1)
        Me.Label91.Location = New System.Drawing.Point(388, 299)
        Me.Label91.Size = New System.Drawing.Size(170, 18)
        Me.Label91.Name = "Label91"
        Me.TabPage14.Controls.Add(Me.Label91)
        Me.key_Name.Location = New System.Drawing.Point(563, 296)
        Me.key_Name.Size = New System.Drawing.Size(195, 20)
        Me.key_Name.ReadOnly = True
        Me.key_Name.Name = "key_Name"
        Me.TabPage14.Controls.Add(Me.key_Name)
        Me.Label87.Location = New System.Drawing.Point(388, 323)
        Me.Label87.Size = New System.Drawing.Size(170, 18)
        Me.Label87.Name = "Label87"
        Me.TabPage14.Controls.Add(Me.Label87)
        Me.key_status.Location = New System.Drawing.Point(563, 320)
        Me.key_status.Size = New System.Drawing.Size(195, 20)
        Me.key_status.ReadOnly = True
        Me.key_status.Name = "key_status"
        Me.TabPage14.Controls.Add(Me.key_status)
        Me.l_share.Dock = System.Windows.Forms.DockStyle.Fill
        Me.l_share.Name = "l_share"
        Me.TabPage18.Controls.Add(Me.l_share)
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Button1.Name = "Button1"
        Me.Button1.Text = "Изменения конфигурации"
        Me.Controls.Add(Me.Button1)
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Name = "frmShowCfk"
        Me.Text = "Конфигурация компьютера"
        Me.ResumeLayout(False)
    End Sub

End Class
