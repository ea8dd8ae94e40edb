<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Является обязательной для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.MenuItem112 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItem93 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem95 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem96 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem102 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem98 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem130 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem21 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem100 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem26 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem92 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItem97 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem94 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem19 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem25 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem27 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem28 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem51 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem99 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem120 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem121 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem122 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem65 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem84 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItem68 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem67 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem46 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem150 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem151 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem152 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem59 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem61 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem85 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItem87 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem88 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem31 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem153 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem154 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem205 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem103 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem32 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem33 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem34 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem37 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem50 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem38 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem49 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem39 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItem52 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem53 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem54 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem104 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem105 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem106 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem107 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem108 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem109 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem110 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem111 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem40 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem70 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem41 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItem63 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem62 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem91 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem42 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem43 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem101 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem48 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItem45 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.BottomToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.TopToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.RightToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.LeftToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.ContentPanel = New System.Windows.Forms.ToolStripContentPanel()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ProgressBar1 = New System.Windows.Forms.ToolStripProgressBar()
        Me.ToolStripStatusLabel2 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel3 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabel4 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.lsv1 = New System.Windows.Forms.ListView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.pp5 = New System.Windows.Forms.PictureBox()
        Me.pp4 = New System.Windows.Forms.PictureBox()
        Me.pp3 = New System.Windows.Forms.PictureBox()
        Me.pp2 = New System.Windows.Forms.PictureBox()
        Me.pp1 = New System.Windows.Forms.PictureBox()
        Me.pct1 = New System.Windows.Forms.PictureBox()
        Me.lsv2 = New System.Windows.Forms.ListView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.btclose = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.trv1 = New System.Windows.Forms.TreeView()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.iml1 = New System.Windows.Forms.ImageList(Me.components)
        Me.iml4 = New System.Windows.Forms.ImageList(Me.components)
        Me.MenuItem114 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.pp5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pp4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pp3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pp2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pp1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pct1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem112, Me.MenuItem6, Me.MenuItem120, Me.MenuItem46, Me.MenuItem31, Me.MenuItem40})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1002, 24)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'MenuItem112
        '
        Me.MenuItem112.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem12, Me.MenuItem3, Me.MenuItem4, Me.ToolStripMenuItem1, Me.MenuItem114, Me.MenuItem93, Me.MenuItem95, Me.MenuItem96, Me.MenuItem102, Me.MenuItem98})
        Me.MenuItem112.Image = CType(resources.GetObject("MenuItem112.Image"), System.Drawing.Image)
        Me.MenuItem112.Name = "MenuItem112"
        Me.MenuItem112.Size = New System.Drawing.Size(181, 20)
        Me.MenuItem112.Text = "Данные по оборудованию"
        '
        'MenuItem12
        '
        Me.MenuItem12.Image = CType(resources.GetObject("MenuItem12.Image"), System.Drawing.Image)
        Me.MenuItem12.MergeIndex = 20
        Me.MenuItem12.Name = "MenuItem12"
        Me.MenuItem12.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.MenuItem12.Size = New System.Drawing.Size(286, 22)
        Me.MenuItem12.Tag = "10"
        Me.MenuItem12.Text = "Размещение оборудования"
        '
        'MenuItem3
        '
        Me.MenuItem3.Image = CType(resources.GetObject("MenuItem3.Image"), System.Drawing.Image)
        Me.MenuItem3.MergeIndex = 21
        Me.MenuItem3.Name = "MenuItem3"
        Me.MenuItem3.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.MenuItem3.Size = New System.Drawing.Size(286, 22)
        Me.MenuItem3.Tag = "11"
        Me.MenuItem3.Text = "Партии расходных материалов"
        '
        'MenuItem4
        '
        Me.MenuItem4.Image = CType(resources.GetObject("MenuItem4.Image"), System.Drawing.Image)
        Me.MenuItem4.MergeIndex = 22
        Me.MenuItem4.Name = "MenuItem4"
        Me.MenuItem4.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.MenuItem4.Size = New System.Drawing.Size(286, 22)
        Me.MenuItem4.Tag = "12"
        Me.MenuItem4.Text = "Расходные материалы"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(283, 6)
        '
        'MenuItem93
        '
        Me.MenuItem93.Image = CType(resources.GetObject("MenuItem93.Image"), System.Drawing.Image)
        Me.MenuItem93.MergeIndex = 23
        Me.MenuItem93.Name = "MenuItem93"
        Me.MenuItem93.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.MenuItem93.Size = New System.Drawing.Size(286, 22)
        Me.MenuItem93.Tag = "13"
        Me.MenuItem93.Text = "Программное обеспечение"
        '
        'MenuItem95
        '
        Me.MenuItem95.Image = CType(resources.GetObject("MenuItem95.Image"), System.Drawing.Image)
        Me.MenuItem95.MergeIndex = 24
        Me.MenuItem95.Name = "MenuItem95"
        Me.MenuItem95.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.J), System.Windows.Forms.Keys)
        Me.MenuItem95.Size = New System.Drawing.Size(286, 22)
        Me.MenuItem95.Tag = "14"
        Me.MenuItem95.Text = "Запланированные работы"
        '
        'MenuItem96
        '
        Me.MenuItem96.Image = CType(resources.GetObject("MenuItem96.Image"), System.Drawing.Image)
        Me.MenuItem96.MergeIndex = 25
        Me.MenuItem96.Name = "MenuItem96"
        Me.MenuItem96.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.MenuItem96.Size = New System.Drawing.Size(286, 22)
        Me.MenuItem96.Tag = "15"
        Me.MenuItem96.Text = "Выполненные работы"
        '
        'MenuItem102
        '
        Me.MenuItem102.Image = CType(resources.GetObject("MenuItem102.Image"), System.Drawing.Image)
        Me.MenuItem102.MergeIndex = 26
        Me.MenuItem102.Name = "MenuItem102"
        Me.MenuItem102.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.MenuItem102.Size = New System.Drawing.Size(286, 22)
        Me.MenuItem102.Tag = "16"
        Me.MenuItem102.Text = "Нормы запасов"
        '
        'MenuItem98
        '
        Me.MenuItem98.Image = CType(resources.GetObject("MenuItem98.Image"), System.Drawing.Image)
        Me.MenuItem98.MergeIndex = 27
        Me.MenuItem98.Name = "MenuItem98"
        Me.MenuItem98.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.MenuItem98.Size = New System.Drawing.Size(286, 22)
        Me.MenuItem98.Tag = "17"
        Me.MenuItem98.Text = "Заявки"
        '
        'MenuItem6
        '
        Me.MenuItem6.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem14, Me.MenuItem130, Me.MenuItem18, Me.MenuItem20, Me.MenuItem21, Me.MenuItem22, Me.MenuItem2, Me.MenuItem100, Me.MenuItem26, Me.MenuItem92, Me.ToolStripMenuItem2, Me.MenuItem97, Me.MenuItem94, Me.MenuItem19, Me.MenuItem25, Me.MenuItem27, Me.MenuItem28, Me.MenuItem51, Me.MenuItem99, Me.MenuItem5})
        Me.MenuItem6.Image = CType(resources.GetObject("MenuItem6.Image"), System.Drawing.Image)
        Me.MenuItem6.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MenuItem6.Name = "MenuItem6"
        Me.MenuItem6.Size = New System.Drawing.Size(110, 20)
        Me.MenuItem6.Text = "Справочники"
        Me.MenuItem6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MenuItem14
        '
        Me.MenuItem14.Image = CType(resources.GetObject("MenuItem14.Image"), System.Drawing.Image)
        Me.MenuItem14.MergeIndex = 1
        Me.MenuItem14.Name = "MenuItem14"
        Me.MenuItem14.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.M), System.Windows.Forms.Keys)
        Me.MenuItem14.Size = New System.Drawing.Size(269, 22)
        Me.MenuItem14.Tag = "18"
        Me.MenuItem14.Text = "Список моделей устройств"
        '
        'MenuItem130
        '
        Me.MenuItem130.Image = CType(resources.GetObject("MenuItem130.Image"), System.Drawing.Image)
        Me.MenuItem130.MergeIndex = 2
        Me.MenuItem130.Name = "MenuItem130"
        Me.MenuItem130.Size = New System.Drawing.Size(269, 22)
        Me.MenuItem130.Tag = "19"
        Me.MenuItem130.Text = "Параметры моделей"
        '
        'MenuItem18
        '
        Me.MenuItem18.Image = CType(resources.GetObject("MenuItem18.Image"), System.Drawing.Image)
        Me.MenuItem18.MergeIndex = 3
        Me.MenuItem18.Name = "MenuItem18"
        Me.MenuItem18.Size = New System.Drawing.Size(269, 22)
        Me.MenuItem18.Text = "Список причин установки"
        '
        'MenuItem20
        '
        Me.MenuItem20.Image = CType(resources.GetObject("MenuItem20.Image"), System.Drawing.Image)
        Me.MenuItem20.MergeIndex = 4
        Me.MenuItem20.Name = "MenuItem20"
        Me.MenuItem20.Size = New System.Drawing.Size(269, 22)
        Me.MenuItem20.Text = "Список причин ликвидации"
        '
        'MenuItem21
        '
        Me.MenuItem21.Image = CType(resources.GetObject("MenuItem21.Image"), System.Drawing.Image)
        Me.MenuItem21.MergeIndex = 5
        Me.MenuItem21.Name = "MenuItem21"
        Me.MenuItem21.Size = New System.Drawing.Size(269, 22)
        Me.MenuItem21.Text = "Список характеристик драйверов"
        '
        'MenuItem22
        '
        Me.MenuItem22.Image = CType(resources.GetObject("MenuItem22.Image"), System.Drawing.Image)
        Me.MenuItem22.MergeIndex = 6
        Me.MenuItem22.Name = "MenuItem22"
        Me.MenuItem22.Size = New System.Drawing.Size(269, 22)
        Me.MenuItem22.Text = "Список состояний устройств"
        '
        'MenuItem2
        '
        Me.MenuItem2.Image = CType(resources.GetObject("MenuItem2.Image"), System.Drawing.Image)
        Me.MenuItem2.MergeIndex = 7
        Me.MenuItem2.Name = "MenuItem2"
        Me.MenuItem2.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.MenuItem2.Size = New System.Drawing.Size(269, 22)
        Me.MenuItem2.Tag = "110"
        Me.MenuItem2.Text = "Список видов материалов"
        '
        'MenuItem100
        '
        Me.MenuItem100.Image = CType(resources.GetObject("MenuItem100.Image"), System.Drawing.Image)
        Me.MenuItem100.MergeIndex = 8
        Me.MenuItem100.Name = "MenuItem100"
        Me.MenuItem100.Size = New System.Drawing.Size(269, 22)
        Me.MenuItem100.Text = "Список состояний материалов"
        '
        'MenuItem26
        '
        Me.MenuItem26.Image = CType(resources.GetObject("MenuItem26.Image"), System.Drawing.Image)
        Me.MenuItem26.MergeIndex = 9
        Me.MenuItem26.Name = "MenuItem26"
        Me.MenuItem26.Size = New System.Drawing.Size(269, 22)
        Me.MenuItem26.Tag = "111"
        Me.MenuItem26.Text = "Программное обеспечение ~"
        '
        'MenuItem92
        '
        Me.MenuItem92.Image = CType(resources.GetObject("MenuItem92.Image"), System.Drawing.Image)
        Me.MenuItem92.MergeIndex = 10
        Me.MenuItem92.Name = "MenuItem92"
        Me.MenuItem92.Size = New System.Drawing.Size(269, 22)
        Me.MenuItem92.Tag = "112"
        Me.MenuItem92.Text = "Типы программного обеспечения"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(266, 6)
        '
        'MenuItem97
        '
        Me.MenuItem97.Image = CType(resources.GetObject("MenuItem97.Image"), System.Drawing.Image)
        Me.MenuItem97.MergeIndex = 11
        Me.MenuItem97.Name = "MenuItem97"
        Me.MenuItem97.Size = New System.Drawing.Size(269, 22)
        Me.MenuItem97.Tag = "113"
        Me.MenuItem97.Text = "Типы заявок"
        '
        'MenuItem94
        '
        Me.MenuItem94.Image = CType(resources.GetObject("MenuItem94.Image"), System.Drawing.Image)
        Me.MenuItem94.MergeIndex = 12
        Me.MenuItem94.Name = "MenuItem94"
        Me.MenuItem94.Size = New System.Drawing.Size(269, 22)
        Me.MenuItem94.Text = "Виды работ"
        '
        'MenuItem19
        '
        Me.MenuItem19.Image = CType(resources.GetObject("MenuItem19.Image"), System.Drawing.Image)
        Me.MenuItem19.MergeIndex = 13
        Me.MenuItem19.Name = "MenuItem19"
        Me.MenuItem19.Size = New System.Drawing.Size(269, 22)
        Me.MenuItem19.Text = "Типы работ"
        '
        'MenuItem25
        '
        Me.MenuItem25.Image = CType(resources.GetObject("MenuItem25.Image"), System.Drawing.Image)
        Me.MenuItem25.MergeIndex = 14
        Me.MenuItem25.Name = "MenuItem25"
        Me.MenuItem25.Size = New System.Drawing.Size(269, 22)
        Me.MenuItem25.Text = "Поставщики оборудования"
        '
        'MenuItem27
        '
        Me.MenuItem27.Image = CType(resources.GetObject("MenuItem27.Image"), System.Drawing.Image)
        Me.MenuItem27.MergeIndex = 15
        Me.MenuItem27.Name = "MenuItem27"
        Me.MenuItem27.Size = New System.Drawing.Size(269, 22)
        Me.MenuItem27.Text = "Домены"
        '
        'MenuItem28
        '
        Me.MenuItem28.Image = CType(resources.GetObject("MenuItem28.Image"), System.Drawing.Image)
        Me.MenuItem28.MergeIndex = 16
        Me.MenuItem28.Name = "MenuItem28"
        Me.MenuItem28.Size = New System.Drawing.Size(269, 22)
        Me.MenuItem28.Text = "Производители оборудования"
        '
        'MenuItem51
        '
        Me.MenuItem51.Image = CType(resources.GetObject("MenuItem51.Image"), System.Drawing.Image)
        Me.MenuItem51.MergeIndex = 17
        Me.MenuItem51.Name = "MenuItem51"
        Me.MenuItem51.Size = New System.Drawing.Size(269, 22)
        Me.MenuItem51.Text = "Дополнения"
        '
        'MenuItem99
        '
        Me.MenuItem99.Image = CType(resources.GetObject("MenuItem99.Image"), System.Drawing.Image)
        Me.MenuItem99.MergeIndex = 18
        Me.MenuItem99.Name = "MenuItem99"
        Me.MenuItem99.Size = New System.Drawing.Size(269, 22)
        Me.MenuItem99.Text = "Должности"
        '
        'MenuItem5
        '
        Me.MenuItem5.Image = CType(resources.GetObject("MenuItem5.Image"), System.Drawing.Image)
        Me.MenuItem5.MergeIndex = 19
        Me.MenuItem5.Name = "MenuItem5"
        Me.MenuItem5.Size = New System.Drawing.Size(269, 22)
        Me.MenuItem5.Text = "Список единиц измерения"
        '
        'MenuItem120
        '
        Me.MenuItem120.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem121, Me.MenuItem122, Me.MenuItem65, Me.MenuItem84, Me.ToolStripMenuItem5, Me.MenuItem68, Me.MenuItem67})
        Me.MenuItem120.Image = CType(resources.GetObject("MenuItem120.Image"), System.Drawing.Image)
        Me.MenuItem120.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MenuItem120.Name = "MenuItem120"
        Me.MenuItem120.Size = New System.Drawing.Size(146, 20)
        Me.MenuItem120.Text = "Поиск информации"
        Me.MenuItem120.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MenuItem121
        '
        Me.MenuItem121.Image = CType(resources.GetObject("MenuItem121.Image"), System.Drawing.Image)
        Me.MenuItem121.MergeIndex = 28
        Me.MenuItem121.Name = "MenuItem121"
        Me.MenuItem121.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.H), System.Windows.Forms.Keys)
        Me.MenuItem121.Size = New System.Drawing.Size(244, 22)
        Me.MenuItem121.Tag = "114"
        Me.MenuItem121.Text = "Поиск сотрудника"
        '
        'MenuItem122
        '
        Me.MenuItem122.Image = CType(resources.GetObject("MenuItem122.Image"), System.Drawing.Image)
        Me.MenuItem122.MergeIndex = 29
        Me.MenuItem122.Name = "MenuItem122"
        Me.MenuItem122.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.W), System.Windows.Forms.Keys)
        Me.MenuItem122.Size = New System.Drawing.Size(244, 22)
        Me.MenuItem122.Tag = "115"
        Me.MenuItem122.Text = "Поиск рабочего места"
        '
        'MenuItem65
        '
        Me.MenuItem65.Image = CType(resources.GetObject("MenuItem65.Image"), System.Drawing.Image)
        Me.MenuItem65.MergeIndex = 30
        Me.MenuItem65.Name = "MenuItem65"
        Me.MenuItem65.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.MenuItem65.Size = New System.Drawing.Size(244, 22)
        Me.MenuItem65.Tag = "116"
        Me.MenuItem65.Text = "Поиск устройств"
        '
        'MenuItem84
        '
        Me.MenuItem84.Image = CType(resources.GetObject("MenuItem84.Image"), System.Drawing.Image)
        Me.MenuItem84.MergeIndex = 31
        Me.MenuItem84.Name = "MenuItem84"
        Me.MenuItem84.Size = New System.Drawing.Size(244, 22)
        Me.MenuItem84.Text = "Поиск по параметрам"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(241, 6)
        '
        'MenuItem68
        '
        Me.MenuItem68.Image = CType(resources.GetObject("MenuItem68.Image"), System.Drawing.Image)
        Me.MenuItem68.MergeIndex = 32
        Me.MenuItem68.Name = "MenuItem68"
        Me.MenuItem68.Size = New System.Drawing.Size(244, 22)
        Me.MenuItem68.Text = "Поиск событий/данных"
        '
        'MenuItem67
        '
        Me.MenuItem67.Image = CType(resources.GetObject("MenuItem67.Image"), System.Drawing.Image)
        Me.MenuItem67.MergeIndex = 33
        Me.MenuItem67.Name = "MenuItem67"
        Me.MenuItem67.Size = New System.Drawing.Size(244, 22)
        Me.MenuItem67.Text = "Настройка поиска событий"
        '
        'MenuItem46
        '
        Me.MenuItem46.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem150, Me.MenuItem151, Me.MenuItem152, Me.MenuItem59, Me.MenuItem61, Me.MenuItem85, Me.ToolStripMenuItem3, Me.MenuItem87, Me.MenuItem88})
        Me.MenuItem46.Image = CType(resources.GetObject("MenuItem46.Image"), System.Drawing.Image)
        Me.MenuItem46.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MenuItem46.Name = "MenuItem46"
        Me.MenuItem46.Size = New System.Drawing.Size(122, 20)
        Me.MenuItem46.Text = "Импорт данных"
        Me.MenuItem46.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MenuItem150
        '
        Me.MenuItem150.Image = CType(resources.GetObject("MenuItem150.Image"), System.Drawing.Image)
        Me.MenuItem150.MergeIndex = 51
        Me.MenuItem150.Name = "MenuItem150"
        Me.MenuItem150.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.MenuItem150.Size = New System.Drawing.Size(242, 22)
        Me.MenuItem150.Text = "Сетевой проводник NT"
        '
        'MenuItem151
        '
        Me.MenuItem151.Image = CType(resources.GetObject("MenuItem151.Image"), System.Drawing.Image)
        Me.MenuItem151.MergeIndex = 50
        Me.MenuItem151.Name = "MenuItem151"
        Me.MenuItem151.Size = New System.Drawing.Size(242, 22)
        Me.MenuItem151.Text = "Журнал работы сканера"
        '
        'MenuItem152
        '
        Me.MenuItem152.Image = CType(resources.GetObject("MenuItem152.Image"), System.Drawing.Image)
        Me.MenuItem152.MergeIndex = 49
        Me.MenuItem152.Name = "MenuItem152"
        Me.MenuItem152.Size = New System.Drawing.Size(242, 22)
        Me.MenuItem152.Text = "Изменения конфигурации"
        '
        'MenuItem59
        '
        Me.MenuItem59.Image = CType(resources.GetObject("MenuItem59.Image"), System.Drawing.Image)
        Me.MenuItem59.MergeIndex = 34
        Me.MenuItem59.Name = "MenuItem59"
        Me.MenuItem59.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.I), System.Windows.Forms.Keys)
        Me.MenuItem59.Size = New System.Drawing.Size(242, 22)
        Me.MenuItem59.Text = "Импорт данных ~"
        '
        'MenuItem61
        '
        Me.MenuItem61.Image = CType(resources.GetObject("MenuItem61.Image"), System.Drawing.Image)
        Me.MenuItem61.MergeIndex = 35
        Me.MenuItem61.Name = "MenuItem61"
        Me.MenuItem61.Size = New System.Drawing.Size(242, 22)
        Me.MenuItem61.Text = "Настройка импорта данных"
        '
        'MenuItem85
        '
        Me.MenuItem85.Image = CType(resources.GetObject("MenuItem85.Image"), System.Drawing.Image)
        Me.MenuItem85.MergeIndex = 36
        Me.MenuItem85.Name = "MenuItem85"
        Me.MenuItem85.Size = New System.Drawing.Size(242, 22)
        Me.MenuItem85.Text = "Объединение моделей"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(239, 6)
        '
        'MenuItem87
        '
        Me.MenuItem87.Image = CType(resources.GetObject("MenuItem87.Image"), System.Drawing.Image)
        Me.MenuItem87.MergeIndex = 37
        Me.MenuItem87.Name = "MenuItem87"
        Me.MenuItem87.Size = New System.Drawing.Size(242, 22)
        Me.MenuItem87.Text = "Общий импорт"
        '
        'MenuItem88
        '
        Me.MenuItem88.Image = CType(resources.GetObject("MenuItem88.Image"), System.Drawing.Image)
        Me.MenuItem88.MergeIndex = 38
        Me.MenuItem88.Name = "MenuItem88"
        Me.MenuItem88.Size = New System.Drawing.Size(242, 22)
        Me.MenuItem88.Text = "Журнал импорта"
        '
        'MenuItem31
        '
        Me.MenuItem31.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem153, Me.MenuItem154, Me.MenuItem103, Me.MenuItem32, Me.MenuItem33, Me.MenuItem34, Me.MenuItem37, Me.MenuItem50, Me.MenuItem38, Me.MenuItem49, Me.MenuItem39, Me.ToolStripMenuItem4, Me.MenuItem52, Me.MenuItem53, Me.MenuItem54, Me.MenuItem104, Me.MenuItem105, Me.MenuItem106, Me.MenuItem107, Me.MenuItem108, Me.MenuItem109, Me.MenuItem110, Me.MenuItem111})
        Me.MenuItem31.Image = CType(resources.GetObject("MenuItem31.Image"), System.Drawing.Image)
        Me.MenuItem31.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MenuItem31.Name = "MenuItem31"
        Me.MenuItem31.Size = New System.Drawing.Size(74, 20)
        Me.MenuItem31.Text = "Печать"
        Me.MenuItem31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MenuItem153
        '
        Me.MenuItem153.Image = CType(resources.GetObject("MenuItem153.Image"), System.Drawing.Image)
        Me.MenuItem153.MergeIndex = 0
        Me.MenuItem153.Name = "MenuItem153"
        Me.MenuItem153.Size = New System.Drawing.Size(266, 22)
        Me.MenuItem153.Text = "Мастер отчётов"
        '
        'MenuItem154
        '
        Me.MenuItem154.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem205})
        Me.MenuItem154.Image = CType(resources.GetObject("MenuItem154.Image"), System.Drawing.Image)
        Me.MenuItem154.MergeIndex = 0
        Me.MenuItem154.Name = "MenuItem154"
        Me.MenuItem154.Size = New System.Drawing.Size(266, 22)
        Me.MenuItem154.Text = "Внешние отчёты"
        '
        'MenuItem205
        '
        Me.MenuItem205.Image = CType(resources.GetObject("MenuItem205.Image"), System.Drawing.Image)
        Me.MenuItem205.MergeIndex = 0
        Me.MenuItem205.Name = "MenuItem205"
        Me.MenuItem205.Size = New System.Drawing.Size(94, 22)
        Me.MenuItem205.Text = "Нет"
        '
        'MenuItem103
        '
        Me.MenuItem103.Image = CType(resources.GetObject("MenuItem103.Image"), System.Drawing.Image)
        Me.MenuItem103.MergeIndex = 0
        Me.MenuItem103.Name = "MenuItem103"
        Me.MenuItem103.Size = New System.Drawing.Size(266, 22)
        Me.MenuItem103.Text = "Сетевые настройки"
        '
        'MenuItem32
        '
        Me.MenuItem32.Image = CType(resources.GetObject("MenuItem32.Image"), System.Drawing.Image)
        Me.MenuItem32.MergeIndex = 0
        Me.MenuItem32.Name = "MenuItem32"
        Me.MenuItem32.Size = New System.Drawing.Size(266, 22)
        Me.MenuItem32.Text = "Данные по рабочему месту"
        '
        'MenuItem33
        '
        Me.MenuItem33.Image = CType(resources.GetObject("MenuItem33.Image"), System.Drawing.Image)
        Me.MenuItem33.MergeIndex = 0
        Me.MenuItem33.Name = "MenuItem33"
        Me.MenuItem33.Size = New System.Drawing.Size(266, 22)
        Me.MenuItem33.Text = "Данные по сотруднику"
        '
        'MenuItem34
        '
        Me.MenuItem34.Image = CType(resources.GetObject("MenuItem34.Image"), System.Drawing.Image)
        Me.MenuItem34.MergeIndex = 0
        Me.MenuItem34.Name = "MenuItem34"
        Me.MenuItem34.Size = New System.Drawing.Size(266, 22)
        Me.MenuItem34.Text = "Установленные программы"
        '
        'MenuItem37
        '
        Me.MenuItem37.Image = CType(resources.GetObject("MenuItem37.Image"), System.Drawing.Image)
        Me.MenuItem37.MergeIndex = 0
        Me.MenuItem37.Name = "MenuItem37"
        Me.MenuItem37.Size = New System.Drawing.Size(266, 22)
        Me.MenuItem37.Text = "Поступление и расход материалов"
        '
        'MenuItem50
        '
        Me.MenuItem50.Image = CType(resources.GetObject("MenuItem50.Image"), System.Drawing.Image)
        Me.MenuItem50.MergeIndex = 0
        Me.MenuItem50.Name = "MenuItem50"
        Me.MenuItem50.Size = New System.Drawing.Size(266, 22)
        Me.MenuItem50.Text = "Расход материалов за период"
        '
        'MenuItem38
        '
        Me.MenuItem38.Image = CType(resources.GetObject("MenuItem38.Image"), System.Drawing.Image)
        Me.MenuItem38.MergeIndex = 0
        Me.MenuItem38.Name = "MenuItem38"
        Me.MenuItem38.Size = New System.Drawing.Size(266, 22)
        Me.MenuItem38.Text = "Данные по устройствам"
        '
        'MenuItem49
        '
        Me.MenuItem49.Image = CType(resources.GetObject("MenuItem49.Image"), System.Drawing.Image)
        Me.MenuItem49.MergeIndex = 0
        Me.MenuItem49.Name = "MenuItem49"
        Me.MenuItem49.Size = New System.Drawing.Size(266, 22)
        Me.MenuItem49.Text = "Сведения по установкам"
        '
        'MenuItem39
        '
        Me.MenuItem39.Image = CType(resources.GetObject("MenuItem39.Image"), System.Drawing.Image)
        Me.MenuItem39.MergeIndex = 0
        Me.MenuItem39.Name = "MenuItem39"
        Me.MenuItem39.Size = New System.Drawing.Size(266, 22)
        Me.MenuItem39.Text = "Ведомость наличия устройств"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(263, 6)
        '
        'MenuItem52
        '
        Me.MenuItem52.Image = CType(resources.GetObject("MenuItem52.Image"), System.Drawing.Image)
        Me.MenuItem52.MergeIndex = 0
        Me.MenuItem52.Name = "MenuItem52"
        Me.MenuItem52.Size = New System.Drawing.Size(266, 22)
        Me.MenuItem52.Text = "Затраты по устройствам"
        '
        'MenuItem53
        '
        Me.MenuItem53.Image = CType(resources.GetObject("MenuItem53.Image"), System.Drawing.Image)
        Me.MenuItem53.MergeIndex = 0
        Me.MenuItem53.Name = "MenuItem53"
        Me.MenuItem53.Size = New System.Drawing.Size(266, 22)
        Me.MenuItem53.Text = "Затраты на материалы"
        '
        'MenuItem54
        '
        Me.MenuItem54.Image = CType(resources.GetObject("MenuItem54.Image"), System.Drawing.Image)
        Me.MenuItem54.MergeIndex = 0
        Me.MenuItem54.Name = "MenuItem54"
        Me.MenuItem54.Size = New System.Drawing.Size(266, 22)
        Me.MenuItem54.Text = "История движения устройств"
        '
        'MenuItem104
        '
        Me.MenuItem104.Image = CType(resources.GetObject("MenuItem104.Image"), System.Drawing.Image)
        Me.MenuItem104.MergeIndex = 0
        Me.MenuItem104.Name = "MenuItem104"
        Me.MenuItem104.Size = New System.Drawing.Size(266, 22)
        Me.MenuItem104.Text = "Инвентарные, серийные номера"
        '
        'MenuItem105
        '
        Me.MenuItem105.Image = CType(resources.GetObject("MenuItem105.Image"), System.Drawing.Image)
        Me.MenuItem105.MergeIndex = 0
        Me.MenuItem105.Name = "MenuItem105"
        Me.MenuItem105.Size = New System.Drawing.Size(266, 22)
        Me.MenuItem105.Text = "Параметры рабочих мест"
        '
        'MenuItem106
        '
        Me.MenuItem106.Image = CType(resources.GetObject("MenuItem106.Image"), System.Drawing.Image)
        Me.MenuItem106.MergeIndex = 0
        Me.MenuItem106.Name = "MenuItem106"
        Me.MenuItem106.Size = New System.Drawing.Size(266, 22)
        Me.MenuItem106.Text = "Стоимость оборудования"
        '
        'MenuItem107
        '
        Me.MenuItem107.Image = CType(resources.GetObject("MenuItem107.Image"), System.Drawing.Image)
        Me.MenuItem107.MergeIndex = 0
        Me.MenuItem107.Name = "MenuItem107"
        Me.MenuItem107.Size = New System.Drawing.Size(266, 22)
        Me.MenuItem107.Text = "Оборудование по сотрудникам"
        '
        'MenuItem108
        '
        Me.MenuItem108.Image = CType(resources.GetObject("MenuItem108.Image"), System.Drawing.Image)
        Me.MenuItem108.MergeIndex = 0
        Me.MenuItem108.Name = "MenuItem108"
        Me.MenuItem108.Size = New System.Drawing.Size(266, 22)
        Me.MenuItem108.Text = "Перемещения устройств"
        '
        'MenuItem109
        '
        Me.MenuItem109.Image = CType(resources.GetObject("MenuItem109.Image"), System.Drawing.Image)
        Me.MenuItem109.MergeIndex = 0
        Me.MenuItem109.Name = "MenuItem109"
        Me.MenuItem109.Size = New System.Drawing.Size(266, 22)
        Me.MenuItem109.Text = "Запланированные работы ~"
        '
        'MenuItem110
        '
        Me.MenuItem110.Image = CType(resources.GetObject("MenuItem110.Image"), System.Drawing.Image)
        Me.MenuItem110.MergeIndex = 0
        Me.MenuItem110.Name = "MenuItem110"
        Me.MenuItem110.Size = New System.Drawing.Size(266, 22)
        Me.MenuItem110.Text = "Выполненные работы ~"
        '
        'MenuItem111
        '
        Me.MenuItem111.Image = CType(resources.GetObject("MenuItem111.Image"), System.Drawing.Image)
        Me.MenuItem111.MergeIndex = 0
        Me.MenuItem111.Name = "MenuItem111"
        Me.MenuItem111.Size = New System.Drawing.Size(266, 22)
        Me.MenuItem111.Text = "Список сопровождаемой техники"
        '
        'MenuItem40
        '
        Me.MenuItem40.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem70, Me.MenuItem41, Me.ToolStripMenuItem8, Me.MenuItem63, Me.MenuItem62, Me.MenuItem91, Me.MenuItem42, Me.MenuItem43, Me.MenuItem101, Me.MenuItem48, Me.MenuItem45})
        Me.MenuItem40.Image = CType(resources.GetObject("MenuItem40.Image"), System.Drawing.Image)
        Me.MenuItem40.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.MenuItem40.Name = "MenuItem40"
        Me.MenuItem40.Size = New System.Drawing.Size(84, 20)
        Me.MenuItem40.Text = "Помощь"
        Me.MenuItem40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MenuItem70
        '
        Me.MenuItem70.Image = CType(resources.GetObject("MenuItem70.Image"), System.Drawing.Image)
        Me.MenuItem70.MergeIndex = 39
        Me.MenuItem70.Name = "MenuItem70"
        Me.MenuItem70.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F1), System.Windows.Forms.Keys)
        Me.MenuItem70.Size = New System.Drawing.Size(244, 22)
        Me.MenuItem70.Tag = "117"
        Me.MenuItem70.Text = "Описание программы"
        '
        'MenuItem41
        '
        Me.MenuItem41.Image = CType(resources.GetObject("MenuItem41.Image"), System.Drawing.Image)
        Me.MenuItem41.MergeIndex = 40
        Me.MenuItem41.Name = "MenuItem41"
        Me.MenuItem41.Size = New System.Drawing.Size(244, 22)
        Me.MenuItem41.Tag = "118"
        Me.MenuItem41.Text = "Сведения о программе"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(241, 6)
        '
        'MenuItem63
        '
        Me.MenuItem63.Image = CType(resources.GetObject("MenuItem63.Image"), System.Drawing.Image)
        Me.MenuItem63.MergeIndex = 41
        Me.MenuItem63.Name = "MenuItem63"
        Me.MenuItem63.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.MenuItem63.Size = New System.Drawing.Size(244, 22)
        Me.MenuItem63.Text = "Администрирование"
        '
        'MenuItem62
        '
        Me.MenuItem62.Image = CType(resources.GetObject("MenuItem62.Image"), System.Drawing.Image)
        Me.MenuItem62.MergeIndex = 42
        Me.MenuItem62.Name = "MenuItem62"
        Me.MenuItem62.Size = New System.Drawing.Size(244, 22)
        Me.MenuItem62.Tag = "119"
        Me.MenuItem62.Text = "Изменение пароля"
        '
        'MenuItem91
        '
        Me.MenuItem91.Image = CType(resources.GetObject("MenuItem91.Image"), System.Drawing.Image)
        Me.MenuItem91.MergeIndex = 43
        Me.MenuItem91.Name = "MenuItem91"
        Me.MenuItem91.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.MenuItem91.Size = New System.Drawing.Size(244, 22)
        Me.MenuItem91.Tag = "120"
        Me.MenuItem91.Text = "Период по умолчанию"
        '
        'MenuItem42
        '
        Me.MenuItem42.Image = CType(resources.GetObject("MenuItem42.Image"), System.Drawing.Image)
        Me.MenuItem42.MergeIndex = 44
        Me.MenuItem42.Name = "MenuItem42"
        Me.MenuItem42.Size = New System.Drawing.Size(244, 22)
        Me.MenuItem42.Tag = "121"
        Me.MenuItem42.Text = "Настройка программы"
        '
        'MenuItem43
        '
        Me.MenuItem43.Image = CType(resources.GetObject("MenuItem43.Image"), System.Drawing.Image)
        Me.MenuItem43.MergeIndex = 45
        Me.MenuItem43.Name = "MenuItem43"
        Me.MenuItem43.Size = New System.Drawing.Size(244, 22)
        Me.MenuItem43.Text = "Активация программы"
        '
        'MenuItem101
        '
        Me.MenuItem101.Image = CType(resources.GetObject("MenuItem101.Image"), System.Drawing.Image)
        Me.MenuItem101.MergeIndex = 48
        Me.MenuItem101.Name = "MenuItem101"
        Me.MenuItem101.Size = New System.Drawing.Size(244, 22)
        Me.MenuItem101.Text = "Сжатие базы данных"
        '
        'MenuItem48
        '
        Me.MenuItem48.Image = CType(resources.GetObject("MenuItem48.Image"), System.Drawing.Image)
        Me.MenuItem48.MergeIndex = 46
        Me.MenuItem48.Name = "MenuItem48"
        Me.MenuItem48.Size = New System.Drawing.Size(244, 22)
        Me.MenuItem48.Text = "Проверка данных"
        '
        'MenuItem45
        '
        Me.MenuItem45.Image = CType(resources.GetObject("MenuItem45.Image"), System.Drawing.Image)
        Me.MenuItem45.MergeIndex = 47
        Me.MenuItem45.Name = "MenuItem45"
        Me.MenuItem45.Size = New System.Drawing.Size(244, 22)
        Me.MenuItem45.Text = "Очистка базы данных"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(24, 24)
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1002, 25)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'BottomToolStripPanel
        '
        Me.BottomToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.BottomToolStripPanel.Name = "BottomToolStripPanel"
        Me.BottomToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.BottomToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BottomToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'TopToolStripPanel
        '
        Me.TopToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.TopToolStripPanel.Name = "TopToolStripPanel"
        Me.TopToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.TopToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.TopToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'RightToolStripPanel
        '
        Me.RightToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.RightToolStripPanel.Name = "RightToolStripPanel"
        Me.RightToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.RightToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.RightToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'LeftToolStripPanel
        '
        Me.LeftToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.LeftToolStripPanel.Name = "LeftToolStripPanel"
        Me.LeftToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.LeftToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LeftToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'ContentPanel
        '
        Me.ContentPanel.Size = New System.Drawing.Size(580, 263)
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.ProgressBar1, Me.ToolStripStatusLabel2, Me.ToolStripStatusLabel3, Me.ToolStripStatusLabel4})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 670)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.RenderMode = System.Windows.Forms.ToolStripRenderMode.ManagerRenderMode
        Me.StatusStrip1.Size = New System.Drawing.Size(1002, 22)
        Me.StatusStrip1.TabIndex = 3
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.AutoSize = False
        Me.ToolStripStatusLabel1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(481, 17)
        Me.ToolStripStatusLabel1.Spring = True
        Me.ToolStripStatusLabel1.Text = "Используется база:"
        Me.ToolStripStatusLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ProgressBar1
        '
        Me.ProgressBar1.AutoSize = False
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(180, 16)
        '
        'ToolStripStatusLabel2
        '
        Me.ToolStripStatusLabel2.AutoSize = False
        Me.ToolStripStatusLabel2.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Right
        Me.ToolStripStatusLabel2.Name = "ToolStripStatusLabel2"
        Me.ToolStripStatusLabel2.Size = New System.Drawing.Size(50, 17)
        '
        'ToolStripStatusLabel3
        '
        Me.ToolStripStatusLabel3.AutoSize = False
        Me.ToolStripStatusLabel3.Name = "ToolStripStatusLabel3"
        Me.ToolStripStatusLabel3.Size = New System.Drawing.Size(220, 17)
        '
        'ToolStripStatusLabel4
        '
        Me.ToolStripStatusLabel4.AutoSize = False
        Me.ToolStripStatusLabel4.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.Left
        Me.ToolStripStatusLabel4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripStatusLabel4.Name = "ToolStripStatusLabel4"
        Me.ToolStripStatusLabel4.Size = New System.Drawing.Size(54, 17)
        '
        'lsv1
        '
        Me.lsv1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsv1.GridLines = True
        Me.lsv1.HideSelection = False
        Me.lsv1.Location = New System.Drawing.Point(0, 0)
        Me.lsv1.MultiSelect = False
        Me.lsv1.Name = "lsv1"
        Me.lsv1.Size = New System.Drawing.Size(1002, 521)
        Me.lsv1.TabIndex = 4
        Me.lsv1.UseCompatibleStateImageBehavior = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.pp5)
        Me.GroupBox1.Controls.Add(Me.pp4)
        Me.GroupBox1.Controls.Add(Me.pp3)
        Me.GroupBox1.Controls.Add(Me.pp2)
        Me.GroupBox1.Controls.Add(Me.pp1)
        Me.GroupBox1.Controls.Add(Me.pct1)
        Me.GroupBox1.Controls.Add(Me.lsv2)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1002, 96)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        '
        'pp5
        '
        Me.pp5.Image = CType(resources.GetObject("pp5.Image"), System.Drawing.Image)
        Me.pp5.Location = New System.Drawing.Point(796, 36)
        Me.pp5.Name = "pp5"
        Me.pp5.Size = New System.Drawing.Size(24, 24)
        Me.pp5.TabIndex = 6
        Me.pp5.TabStop = False
        Me.pp5.Visible = False
        '
        'pp4
        '
        Me.pp4.Image = CType(resources.GetObject("pp4.Image"), System.Drawing.Image)
        Me.pp4.Location = New System.Drawing.Point(766, 36)
        Me.pp4.Name = "pp4"
        Me.pp4.Size = New System.Drawing.Size(24, 24)
        Me.pp4.TabIndex = 5
        Me.pp4.TabStop = False
        Me.pp4.Visible = False
        '
        'pp3
        '
        Me.pp3.Image = CType(resources.GetObject("pp3.Image"), System.Drawing.Image)
        Me.pp3.Location = New System.Drawing.Point(736, 36)
        Me.pp3.Name = "pp3"
        Me.pp3.Size = New System.Drawing.Size(24, 24)
        Me.pp3.TabIndex = 4
        Me.pp3.TabStop = False
        Me.pp3.Visible = False
        '
        'pp2
        '
        Me.pp2.Image = CType(resources.GetObject("pp2.Image"), System.Drawing.Image)
        Me.pp2.Location = New System.Drawing.Point(706, 36)
        Me.pp2.Name = "pp2"
        Me.pp2.Size = New System.Drawing.Size(24, 24)
        Me.pp2.TabIndex = 3
        Me.pp2.TabStop = False
        Me.pp2.Visible = False
        '
        'pp1
        '
        Me.pp1.Image = CType(resources.GetObject("pp1.Image"), System.Drawing.Image)
        Me.pp1.Location = New System.Drawing.Point(676, 36)
        Me.pp1.Name = "pp1"
        Me.pp1.Size = New System.Drawing.Size(24, 24)
        Me.pp1.TabIndex = 2
        Me.pp1.TabStop = False
        Me.pp1.Visible = False
        '
        'pct1
        '
        Me.pct1.Image = CType(resources.GetObject("pct1.Image"), System.Drawing.Image)
        Me.pct1.Location = New System.Drawing.Point(882, 36)
        Me.pct1.Name = "pct1"
        Me.pct1.Size = New System.Drawing.Size(24, 24)
        Me.pct1.TabIndex = 1
        Me.pct1.TabStop = False
        Me.pct1.Visible = False
        '
        'lsv2
        '
        Me.lsv2.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lsv2.ContextMenuStrip = Me.ContextMenuStrip1
        Me.lsv2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lsv2.FullRowSelect = True
        Me.lsv2.GridLines = True
        Me.lsv2.HideSelection = False
        Me.lsv2.Location = New System.Drawing.Point(3, 16)
        Me.lsv2.MultiSelect = False
        Me.lsv2.Name = "lsv2"
        Me.lsv2.Size = New System.Drawing.Size(996, 77)
        Me.lsv2.TabIndex = 0
        Me.lsv2.UseCompatibleStateImageBehavior = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(208, 26)
        '
        'MenuItem
        '
        Me.MenuItem.Image = CType(resources.GetObject("MenuItem.Image"), System.Drawing.Image)
        Me.MenuItem.Name = "MenuItem"
        Me.MenuItem.Size = New System.Drawing.Size(207, 22)
        Me.MenuItem.Text = "Подробно - Double click"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 49)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.btclose)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Button1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.TextBox1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.trv1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ToolStrip2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lsv1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.GroupBox1)
        Me.SplitContainer1.Size = New System.Drawing.Size(1002, 621)
        Me.SplitContainer1.SplitterDistance = 521
        Me.SplitContainer1.TabIndex = 6
        '
        'btclose
        '
        Me.btclose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btclose.AutoSize = True
        Me.btclose.Image = CType(resources.GetObject("btclose.Image"), System.Drawing.Image)
        Me.btclose.Location = New System.Drawing.Point(973, 12)
        Me.btclose.Name = "btclose"
        Me.btclose.Size = New System.Drawing.Size(23, 23)
        Me.btclose.TabIndex = 502
        Me.ToolTip1.SetToolTip(Me.btclose, "Скрыть описание")
        Me.btclose.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(922, 13)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(24, 24)
        Me.Button1.TabIndex = 501
        Me.Button1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.Button1, "Поиск")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Location = New System.Drawing.Point(732, 15)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(184, 20)
        Me.TextBox1.TabIndex = 500
        '
        'trv1
        '
        Me.trv1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.trv1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.trv1.FullRowSelect = True
        Me.trv1.HideSelection = False
        Me.trv1.HotTracking = True
        Me.trv1.Location = New System.Drawing.Point(732, 42)
        Me.trv1.Name = "trv1"
        Me.trv1.ShowPlusMinus = False
        Me.trv1.ShowRootLines = False
        Me.trv1.Size = New System.Drawing.Size(264, 472)
        Me.trv1.TabIndex = 503
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ToolStrip2.AutoSize = False
        Me.ToolStrip2.Dock = System.Windows.Forms.DockStyle.None
        Me.ToolStrip2.Location = New System.Drawing.Point(724, 1)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(277, 518)
        Me.ToolStrip2.TabIndex = 5
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Назначение кнопки"
        '
        'iml1
        '
        Me.iml1.ImageStream = CType(resources.GetObject("iml1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.iml1.TransparentColor = System.Drawing.Color.Transparent
        Me.iml1.Images.SetKeyName(0, "ex.ico")
        Me.iml1.Images.SetKeyName(1, "MISC39B.ico")
        Me.iml1.Images.SetKeyName(2, "192.ico")
        Me.iml1.Images.SetKeyName(3, "123B.ico")
        Me.iml1.Images.SetKeyName(4, "sandra Backup_exe_165.ico")
        Me.iml1.Images.SetKeyName(5, "PUTLETTE.ico")
        Me.iml1.Images.SetKeyName(6, "011.ico")
        Me.iml1.Images.SetKeyName(7, "01.ico")
        Me.iml1.Images.SetKeyName(8, "cdrconv_exe_8.ico")
        Me.iml1.Images.SetKeyName(9, "LAN Application.ico")
        Me.iml1.Images.SetKeyName(10, "11-Be98 Downloaded Program Files.ico")
        Me.iml1.Images.SetKeyName(11, "05-NeXT98 Tasks.ico")
        Me.iml1.Images.SetKeyName(12, "Mb-ControlPanel.ico")
        Me.iml1.Images.SetKeyName(13, "VB6_EXE_17.ico")
        Me.iml1.Images.SetKeyName(14, "006.ico")
        Me.iml1.Images.SetKeyName(15, "084.ico")
        Me.iml1.Images.SetKeyName(16, "060.ico")
        Me.iml1.Images.SetKeyName(17, "NVCPL_DLL_26.ico")
        Me.iml1.Images.SetKeyName(18, "BAG1.ico")
        Me.iml1.Images.SetKeyName(19, "PROGMAN#21.ico")
        Me.iml1.Images.SetKeyName(20, "tree.ico")
        Me.iml1.Images.SetKeyName(21, "Purple pixel.ico")
        Me.iml1.Images.SetKeyName(22, "Transparent pixel.ico")
        Me.iml1.Images.SetKeyName(23, "02-Be98 Control Panel.ico")
        Me.iml1.Images.SetKeyName(24, "17-text file.ico")
        Me.iml1.Images.SetKeyName(25, "Amc Ini.ico")
        Me.iml1.Images.SetKeyName(26, "smallsuccess.ico")
        Me.iml1.Images.SetKeyName(27, "06-Be98 History.ico")
        Me.iml1.Images.SetKeyName(28, "Coadjutant.ico")
        Me.iml1.Images.SetKeyName(29, "COMPUTR3.ico")
        Me.iml1.Images.SetKeyName(30, "BINOCULR.ico")
        Me.iml1.Images.SetKeyName(31, "BINOCULR1.ico")
        Me.iml1.Images.SetKeyName(32, "MAGNIFY.ico")
        Me.iml1.Images.SetKeyName(33, "Amc DLL.ico")
        Me.iml1.Images.SetKeyName(34, "07-NeXT98 Program Files.ico")
        Me.iml1.Images.SetKeyName(35, "06-PowerPC G4 Processor.ico")
        Me.iml1.Images.SetKeyName(36, "059.ico")
        Me.iml1.Images.SetKeyName(37, "book.ico")
        Me.iml1.Images.SetKeyName(38, "17-NeXT98 Text File.ico")
        Me.iml1.Images.SetKeyName(39, "qmark.ico")
        Me.iml1.Images.SetKeyName(40, "info.ico")
        Me.iml1.Images.SetKeyName(41, "connected_data_big.ico")
        Me.iml1.Images.SetKeyName(42, "47-WACOM ArtPad.ico")
        Me.iml1.Images.SetKeyName(43, "FIN3.ico")
        Me.iml1.Images.SetKeyName(44, "Amc Sea.ico")
        Me.iml1.Images.SetKeyName(45, "MSLOCUSR_DLL_1.ico")
        Me.iml1.Images.SetKeyName(46, "Amc Sf0.ico")
        Me.iml1.Images.SetKeyName(47, "091.ico")
        Me.iml1.Images.SetKeyName(48, "Binary2.ico")
        Me.iml1.Images.SetKeyName(49, "42-Be98 Help.ico")
        Me.iml1.Images.SetKeyName(50, "14-NeXT98 Default Document.ico")
        Me.iml1.Images.SetKeyName(51, "22-NeXT98 Network Neighborhood.ico")
        Me.iml1.Images.SetKeyName(52, "note.ico")
        '
        'iml4
        '
        Me.iml4.ImageStream = CType(resources.GetObject("iml4.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.iml4.TransparentColor = System.Drawing.Color.Transparent
        Me.iml4.Images.SetKeyName(0, "tree.ico")
        Me.iml4.Images.SetKeyName(1, "Purple pixel.ico")
        Me.iml4.Images.SetKeyName(2, "Transparent pixel.ico")
        Me.iml4.Images.SetKeyName(3, "02-Be98 Control Panel.ico")
        Me.iml4.Images.SetKeyName(4, "17-text file.ico")
        Me.iml4.Images.SetKeyName(5, "Amc Ini.ico")
        Me.iml4.Images.SetKeyName(6, "smallsuccess.ico")
        Me.iml4.Images.SetKeyName(7, "06-Be98 History.ico")
        Me.iml4.Images.SetKeyName(8, "MISC39B.ico")
        Me.iml4.Images.SetKeyName(9, "192.ico")
        Me.iml4.Images.SetKeyName(10, "01.ico")
        Me.iml4.Images.SetKeyName(11, "LAN Application.ico")
        Me.iml4.Images.SetKeyName(12, "11-Be98 Downloaded Program Files.ico")
        Me.iml4.Images.SetKeyName(13, "05-NeXT98 Tasks.ico")
        Me.iml4.Images.SetKeyName(14, "Coadjutant.ico")
        Me.iml4.Images.SetKeyName(15, "COMPUTR3.ico")
        Me.iml4.Images.SetKeyName(16, "BINOCULR.ico")
        Me.iml4.Images.SetKeyName(17, "Chelp.ico")
        Me.iml4.Images.SetKeyName(18, "info.ico")
        Me.iml4.Images.SetKeyName(19, "47-WACOM ArtPad.ico")
        Me.iml4.Images.SetKeyName(20, "FIN3.ico")
        Me.iml4.Images.SetKeyName(21, "Amc Sea.ico")
        Me.iml4.Images.SetKeyName(22, "License.ico")
        '
        'MenuItem114
        '
        Me.MenuItem114.Image = CType(resources.GetObject("MenuItem114.Image"), System.Drawing.Image)
        Me.MenuItem114.MergeIndex = 52
        Me.MenuItem114.Name = "MenuItem114"
        Me.MenuItem114.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.MenuItem114.Size = New System.Drawing.Size(286, 22)
        Me.MenuItem114.Tag = "122"
        Me.MenuItem114.Text = "Лицензии"
        '
        'frmMain
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.ClientSize = New System.Drawing.Size(1002, 692)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.DoubleBuffered = True
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Hi-Tech Manager"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.pp5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pp4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pp3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pp2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pp1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pct1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MenuItem112 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem93 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem95 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem96 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem102 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem98 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem130 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem18 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem20 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem21 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem22 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem100 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem26 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem92 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem97 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem94 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem19 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem25 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem27 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem28 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem51 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem99 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem120 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem121 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem122 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem65 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem84 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem68 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem67 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem46 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem150 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem151 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem152 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem59 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem61 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem85 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem87 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem88 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem31 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem153 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem205 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem103 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem32 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem33 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem34 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem37 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem50 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem38 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem49 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem39 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem52 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem53 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem54 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem104 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem105 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem106 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem107 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem108 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem109 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem110 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem111 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem40 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem70 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem41 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItem63 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem62 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem91 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem42 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem43 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem101 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem48 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItem45 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BottomToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents TopToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents RightToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents LeftToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents ContentPanel As System.Windows.Forms.ToolStripContentPanel
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ToolStripProgressBar
    Friend WithEvents ToolStripStatusLabel2 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pp3 As System.Windows.Forms.PictureBox
    Friend WithEvents pp2 As System.Windows.Forms.PictureBox
    Friend WithEvents pp1 As System.Windows.Forms.PictureBox
    Friend WithEvents pct1 As System.Windows.Forms.PictureBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents MenuItem114 As System.Windows.Forms.ToolStripMenuItem
End Class
