Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.stbMain = New System.Windows.Forms.StatusStrip()
        Me.stbMainLabel_0 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stbMainLabel_1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stbMainBtn_0 = New System.Windows.Forms.ToolStripDropDownButton()
        Me.プラン作成ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.図面読込ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.縮尺設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.印刷ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.補助機能ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.初期ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.部屋名設定ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.tlsMenu = New System.Windows.Forms.ToolStrip()
        Me.tlsMenuBtn1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlsMenuBtn2 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlsMenuBtn3 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlsMenuBtn4 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlsMenuBtn5 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlsMenuBtn51 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator51 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlsMenuBtn52 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator52 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlsMenuBtn53 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator53 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlsMenuBtn6 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlsMenuBtn7 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.tlsMenuBtn8 = New System.Windows.Forms.ToolStripButton()
        Me.tlsMenuSpr = New System.Windows.Forms.ToolStripSeparator()
        Me.tlsMenuProgBar = New System.Windows.Forms.ToolStripProgressBar()
        Me.panEco = New System.Windows.Forms.Panel()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.picPageBukken70 = New System.Windows.Forms.Panel()
        Me.gboxBukken70_2 = New System.Windows.Forms.GroupBox()
        Me.txtInput70_13 = New System.Windows.Forms.TextBox()
        Me.lblStatic70_27 = New System.Windows.Forms.Label()
        Me.txtInput70_12 = New System.Windows.Forms.TextBox()
        Me.lblStatic70_26 = New System.Windows.Forms.Label()
        Me.txtInput70_11 = New System.Windows.Forms.TextBox()
        Me.lblStatic70_31 = New System.Windows.Forms.Label()
        Me.txtInput70_10 = New System.Windows.Forms.TextBox()
        Me.lblStatic70_30 = New System.Windows.Forms.Label()
        Me.txtInput70_9 = New System.Windows.Forms.TextBox()
        Me.lblStatic70_6 = New System.Windows.Forms.Label()
        Me.txtInput70_8 = New System.Windows.Forms.TextBox()
        Me.lblStatic70_28 = New System.Windows.Forms.Label()
        Me.txtInput70_7 = New System.Windows.Forms.TextBox()
        Me.lblStatic70_25 = New System.Windows.Forms.Label()
        Me.txtInput70_6 = New System.Windows.Forms.TextBox()
        Me.lblStatic70_21 = New System.Windows.Forms.Label()
        Me.gboxBukken70_1 = New System.Windows.Forms.GroupBox()
        Me.lblComment70 = New System.Windows.Forms.Label()
        Me.txtInput70_5 = New System.Windows.Forms.TextBox()
        Me.lblStatic70_42 = New System.Windows.Forms.Label()
        Me.txtInput70_4 = New System.Windows.Forms.TextBox()
        Me.lblStatic70_41 = New System.Windows.Forms.Label()
        Me.txtInput70_3 = New System.Windows.Forms.TextBox()
        Me.lblStatic70_4 = New System.Windows.Forms.Label()
        Me.cmdAite = New System.Windows.Forms.Button()
        Me.gboxBukken70_0 = New System.Windows.Forms.GroupBox()
        Me.lblTytle_0 = New System.Windows.Forms.Label()
        Me.cmdTiku70_0 = New System.Windows.Forms.Button()
        Me.lblMess70 = New System.Windows.Forms.Label()
        Me.fraStatic70_0 = New System.Windows.Forms.GroupBox()
        Me.optLocation70_7 = New System.Windows.Forms.RadioButton()
        Me.optLocation70_6 = New System.Windows.Forms.RadioButton()
        Me.optLocation70_5 = New System.Windows.Forms.RadioButton()
        Me.optLocation70_4 = New System.Windows.Forms.RadioButton()
        Me.optLocation70_3 = New System.Windows.Forms.RadioButton()
        Me.optLocation70_2 = New System.Windows.Forms.RadioButton()
        Me.optLocation70_1 = New System.Windows.Forms.RadioButton()
        Me.optLocation70_0 = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optFloor70_5 = New System.Windows.Forms.RadioButton()
        Me.optFloor70_4 = New System.Windows.Forms.RadioButton()
        Me.optFloor70_3 = New System.Windows.Forms.RadioButton()
        Me.optFloor70_2 = New System.Windows.Forms.RadioButton()
        Me.optFloor70_1 = New System.Windows.Forms.RadioButton()
        Me.optFloor70_0 = New System.Windows.Forms.RadioButton()
        Me.fraStatic70_4 = New System.Windows.Forms.GroupBox()
        Me.optKenzai70_0 = New System.Windows.Forms.RadioButton()
        Me.optKenzai70_1 = New System.Windows.Forms.RadioButton()
        Me.chkKenzai70 = New System.Windows.Forms.CheckBox()
        Me.cmdKenzai70 = New System.Windows.Forms.Button()
        Me.lblKenzai70 = New System.Windows.Forms.Label()
        Me.lblStatic70_61 = New System.Windows.Forms.Label()
        Me.lblStatic70_39 = New System.Windows.Forms.Label()
        Me.fraStatic70_2 = New System.Windows.Forms.GroupBox()
        Me.optPowerSource70_1 = New System.Windows.Forms.RadioButton()
        Me.optPowerSource70_0 = New System.Windows.Forms.RadioButton()
        Me.lblStatic70_37 = New System.Windows.Forms.Label()
        Me.txtInput70_2 = New System.Windows.Forms.TextBox()
        Me.lblStatic70_3 = New System.Windows.Forms.Label()
        Me.txtInput70_1 = New System.Windows.Forms.TextBox()
        Me.lblStatic70_1 = New System.Windows.Forms.Label()
        Me.txtInput70_0 = New System.Windows.Forms.TextBox()
        Me.lblStatic70_2 = New System.Windows.Forms.Label()
        Me.txtKanriNo70 = New System.Windows.Forms.TextBox()
        Me.lblStatic70_0 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdSave70 = New System.Windows.Forms.Button()
        Me.cmdNext70 = New System.Windows.Forms.Button()
        Me.cmdExit70 = New System.Windows.Forms.Button()
        Me.gboxBukken = New System.Windows.Forms.GroupBox()
        Me.flexBuzai = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexKouseiPAC = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexKousei = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.txtInput_6 = New System.Windows.Forms.TextBox()
        Me.lblStatic_17 = New System.Windows.Forms.Label()
        Me.txtInput_5 = New System.Windows.Forms.TextBox()
        Me.lblStatic_16 = New System.Windows.Forms.Label()
        Me.flexNotes = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmdTiku = New System.Windows.Forms.Button()
        Me.fraStatic_4 = New System.Windows.Forms.GroupBox()
        Me.cmdKenzai = New System.Windows.Forms.Button()
        Me.lblKenzai = New System.Windows.Forms.Label()
        Me.lblStatic_6 = New System.Windows.Forms.Label()
        Me.chkKenzai = New System.Windows.Forms.CheckBox()
        Me.optKenzai_0 = New System.Windows.Forms.RadioButton()
        Me.optKenzai_1 = New System.Windows.Forms.RadioButton()
        Me.fraStatic_0 = New System.Windows.Forms.GroupBox()
        Me.optLocation_7 = New System.Windows.Forms.RadioButton()
        Me.optLocation_6 = New System.Windows.Forms.RadioButton()
        Me.optLocation_5 = New System.Windows.Forms.RadioButton()
        Me.optLocation_4 = New System.Windows.Forms.RadioButton()
        Me.optLocation_3 = New System.Windows.Forms.RadioButton()
        Me.optLocation_2 = New System.Windows.Forms.RadioButton()
        Me.optLocation_1 = New System.Windows.Forms.RadioButton()
        Me.optLocation_0 = New System.Windows.Forms.RadioButton()
        Me.dgView = New System.Windows.Forms.DataGridView()
        Me.cmdNots = New System.Windows.Forms.Button()
        Me.txtInput_2 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblMess = New System.Windows.Forms.Label()
        Me.lblStatic_5 = New System.Windows.Forms.Label()
        Me.lblStatic_4 = New System.Windows.Forms.Label()
        Me.cmdSyousai = New System.Windows.Forms.Button()
        Me.fraStatic_7 = New System.Windows.Forms.GroupBox()
        Me.optFloor_5 = New System.Windows.Forms.RadioButton()
        Me.optFloor_4 = New System.Windows.Forms.RadioButton()
        Me.optFloor_3 = New System.Windows.Forms.RadioButton()
        Me.optFloor_2 = New System.Windows.Forms.RadioButton()
        Me.optFloor_1 = New System.Windows.Forms.RadioButton()
        Me.optFloor_0 = New System.Windows.Forms.RadioButton()
        Me.fraStatic_2 = New System.Windows.Forms.GroupBox()
        Me.optPowerSource_1 = New System.Windows.Forms.RadioButton()
        Me.optPowerSource_0 = New System.Windows.Forms.RadioButton()
        Me.txtDate = New System.Windows.Forms.TextBox()
        Me.txtInput_0 = New System.Windows.Forms.TextBox()
        Me.txtInput_1 = New System.Windows.Forms.TextBox()
        Me.txtKanriNo = New System.Windows.Forms.TextBox()
        Me.lblStatic_1 = New System.Windows.Forms.Label()
        Me.lblStatic_2 = New System.Windows.Forms.Label()
        Me.lblStatic_3 = New System.Windows.Forms.Label()
        Me.lblStatic_0 = New System.Windows.Forms.Label()
        Me.eboxsystem = New System.Windows.Forms.GroupBox()
        Me.lblStatic_15 = New System.Windows.Forms.Label()
        Me.txtInput_4 = New System.Windows.Forms.TextBox()
        Me.txtInput_3 = New System.Windows.Forms.TextBox()
        Me.lblStatic_14 = New System.Windows.Forms.Label()
        Me.fraDuctHinSw = New System.Windows.Forms.Panel()
        Me.cmdDuctHin = New System.Windows.Forms.Button()
        Me.chkDuctHinSw = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.optSystem_1 = New System.Windows.Forms.RadioButton()
        Me.optSystem_0 = New System.Windows.Forms.RadioButton()
        Me.stbMain.SuspendLayout()
        Me.tlsMenu.SuspendLayout()
        Me.panEco.SuspendLayout()
        Me.picPageBukken70.SuspendLayout()
        Me.gboxBukken70_2.SuspendLayout()
        Me.gboxBukken70_1.SuspendLayout()
        Me.gboxBukken70_0.SuspendLayout()
        Me.fraStatic70_0.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.fraStatic70_4.SuspendLayout()
        Me.fraStatic70_2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.gboxBukken.SuspendLayout()
        CType(Me.flexBuzai, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexKouseiPAC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexKousei, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraStatic_4.SuspendLayout()
        Me.fraStatic_0.SuspendLayout()
        CType(Me.dgView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraStatic_7.SuspendLayout()
        Me.fraStatic_2.SuspendLayout()
        Me.eboxsystem.SuspendLayout()
        Me.fraDuctHinSw.SuspendLayout()
        Me.SuspendLayout()
        '
        'stbMain
        '
        Me.stbMain.AutoSize = False
        Me.stbMain.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.stbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stbMainLabel_0, Me.stbMainLabel_1, Me.stbMainBtn_0})
        Me.stbMain.Location = New System.Drawing.Point(0, 654)
        Me.stbMain.Name = "stbMain"
        Me.stbMain.Padding = New System.Windows.Forms.Padding(1, 0, 18, 0)
        Me.stbMain.Size = New System.Drawing.Size(1058, 32)
        Me.stbMain.TabIndex = 14
        Me.stbMain.Text = "StatusStrip1"
        '
        'stbMainLabel_0
        '
        Me.stbMainLabel_0.Name = "stbMainLabel_0"
        Me.stbMainLabel_0.Size = New System.Drawing.Size(190, 27)
        Me.stbMainLabel_0.Text = "【物件情報】　物件情報を入力します。"
        '
        'stbMainLabel_1
        '
        Me.stbMainLabel_1.ForeColor = System.Drawing.Color.Black
        Me.stbMainLabel_1.Name = "stbMainLabel_1"
        Me.stbMainLabel_1.Size = New System.Drawing.Size(60, 27)
        Me.stbMainLabel_1.Text = "処理JUMP"
        Me.stbMainLabel_1.Visible = False
        '
        'stbMainBtn_0
        '
        Me.stbMainBtn_0.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.stbMainBtn_0.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.プラン作成ToolStripMenuItem, Me.ToolStripMenuItem2, Me.ToolStripMenuItem1, Me.ToolStripMenuItem3, Me.印刷ToolStripMenuItem, Me.補助機能ToolStripMenuItem1, Me.ToolStripMenuItem4, Me.ToolStripMenuItem5})
        Me.stbMainBtn_0.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.stbMainBtn_0.Name = "stbMainBtn_0"
        Me.stbMainBtn_0.Size = New System.Drawing.Size(13, 30)
        Me.stbMainBtn_0.Text = "ToolStripDropDownButton1"
        Me.stbMainBtn_0.Visible = False
        '
        'プラン作成ToolStripMenuItem
        '
        Me.プラン作成ToolStripMenuItem.Name = "プラン作成ToolStripMenuItem"
        Me.プラン作成ToolStripMenuItem.Size = New System.Drawing.Size(132, 22)
        Me.プラン作成ToolStripMenuItem.Text = "処理画面"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(132, 22)
        Me.ToolStripMenuItem2.Text = "物件情報"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.図面読込ToolStripMenuItem, Me.縮尺設定ToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(132, 22)
        Me.ToolStripMenuItem1.Text = "図面設定"
        '
        '図面読込ToolStripMenuItem
        '
        Me.図面読込ToolStripMenuItem.Name = "図面読込ToolStripMenuItem"
        Me.図面読込ToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.図面読込ToolStripMenuItem.Text = "図面読込"
        '
        '縮尺設定ToolStripMenuItem
        '
        Me.縮尺設定ToolStripMenuItem.Name = "縮尺設定ToolStripMenuItem"
        Me.縮尺設定ToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.縮尺設定ToolStripMenuItem.Text = "縮尺設定"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(132, 22)
        Me.ToolStripMenuItem3.Text = "部屋設定"
        '
        '印刷ToolStripMenuItem
        '
        Me.印刷ToolStripMenuItem.Name = "印刷ToolStripMenuItem"
        Me.印刷ToolStripMenuItem.Size = New System.Drawing.Size(132, 22)
        Me.印刷ToolStripMenuItem.Text = "機器設定"
        '
        '補助機能ToolStripMenuItem1
        '
        Me.補助機能ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.初期ToolStripMenuItem, Me.部屋名設定ToolStripMenuItem})
        Me.補助機能ToolStripMenuItem1.Name = "補助機能ToolStripMenuItem1"
        Me.補助機能ToolStripMenuItem1.Size = New System.Drawing.Size(132, 22)
        Me.補助機能ToolStripMenuItem1.Text = "プラン図編集"
        '
        '初期ToolStripMenuItem
        '
        Me.初期ToolStripMenuItem.Name = "初期ToolStripMenuItem"
        Me.初期ToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.初期ToolStripMenuItem.Text = "申請用プラン図"
        '
        '部屋名設定ToolStripMenuItem
        '
        Me.部屋名設定ToolStripMenuItem.Name = "部屋名設定ToolStripMenuItem"
        Me.部屋名設定ToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.部屋名設定ToolStripMenuItem.Text = "客先用プラン図"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(132, 22)
        Me.ToolStripMenuItem4.Text = "印刷"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(132, 22)
        Me.ToolStripMenuItem5.Text = "補助機能"
        '
        'tlsMenu
        '
        Me.tlsMenu.AutoSize = False
        Me.tlsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlsMenuBtn1, Me.ToolStripSeparator1, Me.tlsMenuBtn2, Me.ToolStripSeparator2, Me.tlsMenuBtn3, Me.ToolStripSeparator3, Me.tlsMenuBtn4, Me.ToolStripSeparator4, Me.tlsMenuBtn5, Me.ToolStripSeparator5, Me.tlsMenuBtn51, Me.ToolStripSeparator51, Me.tlsMenuBtn52, Me.ToolStripSeparator52, Me.tlsMenuBtn53, Me.ToolStripSeparator53, Me.tlsMenuBtn6, Me.ToolStripSeparator6, Me.tlsMenuBtn7, Me.ToolStripSeparator7, Me.tlsMenuBtn8, Me.tlsMenuSpr, Me.tlsMenuProgBar})
        Me.tlsMenu.Location = New System.Drawing.Point(0, 0)
        Me.tlsMenu.Name = "tlsMenu"
        Me.tlsMenu.Size = New System.Drawing.Size(1058, 53)
        Me.tlsMenu.TabIndex = 127
        Me.tlsMenu.Text = "ToolStrip1"
        '
        'tlsMenuBtn1
        '
        Me.tlsMenuBtn1.AutoSize = False
        Me.tlsMenuBtn1.BackColor = System.Drawing.SystemColors.Control
        Me.tlsMenuBtn1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlsMenuBtn1.ForeColor = System.Drawing.Color.Black
        Me.tlsMenuBtn1.ImageTransparentColor = System.Drawing.SystemColors.Control
        Me.tlsMenuBtn1.Name = "tlsMenuBtn1"
        Me.tlsMenuBtn1.Size = New System.Drawing.Size(80, 50)
        Me.tlsMenuBtn1.Text = "処理メニュー"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 53)
        '
        'tlsMenuBtn2
        '
        Me.tlsMenuBtn2.AutoSize = False
        Me.tlsMenuBtn2.BackColor = System.Drawing.SystemColors.Control
        Me.tlsMenuBtn2.Checked = True
        Me.tlsMenuBtn2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tlsMenuBtn2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlsMenuBtn2.ForeColor = System.Drawing.Color.Black
        Me.tlsMenuBtn2.Image = CType(resources.GetObject("tlsMenuBtn2.Image"), System.Drawing.Image)
        Me.tlsMenuBtn2.ImageTransparentColor = System.Drawing.SystemColors.Control
        Me.tlsMenuBtn2.Name = "tlsMenuBtn2"
        Me.tlsMenuBtn2.Size = New System.Drawing.Size(80, 50)
        Me.tlsMenuBtn2.Text = "物件情報"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 53)
        '
        'tlsMenuBtn3
        '
        Me.tlsMenuBtn3.AutoSize = False
        Me.tlsMenuBtn3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlsMenuBtn3.ForeColor = System.Drawing.Color.Black
        Me.tlsMenuBtn3.Image = CType(resources.GetObject("tlsMenuBtn3.Image"), System.Drawing.Image)
        Me.tlsMenuBtn3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsMenuBtn3.Name = "tlsMenuBtn3"
        Me.tlsMenuBtn3.Size = New System.Drawing.Size(80, 50)
        Me.tlsMenuBtn3.Text = "図面設定"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 53)
        '
        'tlsMenuBtn4
        '
        Me.tlsMenuBtn4.AutoSize = False
        Me.tlsMenuBtn4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlsMenuBtn4.ForeColor = System.Drawing.Color.Black
        Me.tlsMenuBtn4.Image = CType(resources.GetObject("tlsMenuBtn4.Image"), System.Drawing.Image)
        Me.tlsMenuBtn4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsMenuBtn4.Name = "tlsMenuBtn4"
        Me.tlsMenuBtn4.Size = New System.Drawing.Size(80, 50)
        Me.tlsMenuBtn4.Text = "部屋設定"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 53)
        '
        'tlsMenuBtn5
        '
        Me.tlsMenuBtn5.AutoSize = False
        Me.tlsMenuBtn5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlsMenuBtn5.ForeColor = System.Drawing.Color.Black
        Me.tlsMenuBtn5.Image = CType(resources.GetObject("tlsMenuBtn5.Image"), System.Drawing.Image)
        Me.tlsMenuBtn5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsMenuBtn5.Name = "tlsMenuBtn5"
        Me.tlsMenuBtn5.Size = New System.Drawing.Size(80, 50)
        Me.tlsMenuBtn5.Text = "機器設定"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 53)
        '
        'tlsMenuBtn51
        '
        Me.tlsMenuBtn51.AutoSize = False
        Me.tlsMenuBtn51.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlsMenuBtn51.ForeColor = System.Drawing.Color.Black
        Me.tlsMenuBtn51.Image = CType(resources.GetObject("tlsMenuBtn51.Image"), System.Drawing.Image)
        Me.tlsMenuBtn51.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsMenuBtn51.Name = "tlsMenuBtn51"
        Me.tlsMenuBtn51.Size = New System.Drawing.Size(80, 50)
        Me.tlsMenuBtn51.Text = "プランニング"
        Me.tlsMenuBtn51.ToolTipText = "プランニング"
        '
        'ToolStripSeparator51
        '
        Me.ToolStripSeparator51.Name = "ToolStripSeparator51"
        Me.ToolStripSeparator51.Size = New System.Drawing.Size(6, 53)
        '
        'tlsMenuBtn52
        '
        Me.tlsMenuBtn52.AutoSize = False
        Me.tlsMenuBtn52.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlsMenuBtn52.ForeColor = System.Drawing.Color.Black
        Me.tlsMenuBtn52.Image = CType(resources.GetObject("tlsMenuBtn52.Image"), System.Drawing.Image)
        Me.tlsMenuBtn52.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsMenuBtn52.Name = "tlsMenuBtn52"
        Me.tlsMenuBtn52.Size = New System.Drawing.Size(80, 50)
        Me.tlsMenuBtn52.Text = "詳細確認設定"
        Me.tlsMenuBtn52.ToolTipText = "詳細確認設定"
        '
        'ToolStripSeparator52
        '
        Me.ToolStripSeparator52.Name = "ToolStripSeparator52"
        Me.ToolStripSeparator52.Size = New System.Drawing.Size(6, 53)
        '
        'tlsMenuBtn53
        '
        Me.tlsMenuBtn53.AutoSize = False
        Me.tlsMenuBtn53.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlsMenuBtn53.ForeColor = System.Drawing.Color.Black
        Me.tlsMenuBtn53.Image = CType(resources.GetObject("tlsMenuBtn53.Image"), System.Drawing.Image)
        Me.tlsMenuBtn53.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsMenuBtn53.Name = "tlsMenuBtn53"
        Me.tlsMenuBtn53.Size = New System.Drawing.Size(80, 50)
        Me.tlsMenuBtn53.Text = "換気計算判定"
        Me.tlsMenuBtn53.ToolTipText = "換気計算判定"
        '
        'ToolStripSeparator53
        '
        Me.ToolStripSeparator53.Name = "ToolStripSeparator53"
        Me.ToolStripSeparator53.Size = New System.Drawing.Size(6, 53)
        '
        'tlsMenuBtn6
        '
        Me.tlsMenuBtn6.AutoSize = False
        Me.tlsMenuBtn6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlsMenuBtn6.ForeColor = System.Drawing.Color.Black
        Me.tlsMenuBtn6.Image = CType(resources.GetObject("tlsMenuBtn6.Image"), System.Drawing.Image)
        Me.tlsMenuBtn6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsMenuBtn6.Name = "tlsMenuBtn6"
        Me.tlsMenuBtn6.Size = New System.Drawing.Size(80, 50)
        Me.tlsMenuBtn6.Text = "申請用プラン図"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 53)
        '
        'tlsMenuBtn7
        '
        Me.tlsMenuBtn7.AutoSize = False
        Me.tlsMenuBtn7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlsMenuBtn7.ForeColor = System.Drawing.Color.Black
        Me.tlsMenuBtn7.Image = CType(resources.GetObject("tlsMenuBtn7.Image"), System.Drawing.Image)
        Me.tlsMenuBtn7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsMenuBtn7.Name = "tlsMenuBtn7"
        Me.tlsMenuBtn7.Size = New System.Drawing.Size(80, 50)
        Me.tlsMenuBtn7.Text = "客先用プラン図"
        Me.tlsMenuBtn7.ToolTipText = "客先用プラン図"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 53)
        '
        'tlsMenuBtn8
        '
        Me.tlsMenuBtn8.AutoSize = False
        Me.tlsMenuBtn8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlsMenuBtn8.ForeColor = System.Drawing.Color.Black
        Me.tlsMenuBtn8.Image = CType(resources.GetObject("tlsMenuBtn8.Image"), System.Drawing.Image)
        Me.tlsMenuBtn8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsMenuBtn8.Name = "tlsMenuBtn8"
        Me.tlsMenuBtn8.Size = New System.Drawing.Size(80, 50)
        Me.tlsMenuBtn8.Text = "帳票印刷"
        Me.tlsMenuBtn8.ToolTipText = "帳票印刷"
        '
        'tlsMenuSpr
        '
        Me.tlsMenuSpr.Name = "tlsMenuSpr"
        Me.tlsMenuSpr.Size = New System.Drawing.Size(6, 53)
        '
        'tlsMenuProgBar
        '
        Me.tlsMenuProgBar.AutoSize = False
        Me.tlsMenuProgBar.Name = "tlsMenuProgBar"
        Me.tlsMenuProgBar.Size = New System.Drawing.Size(50, 30)
        Me.tlsMenuProgBar.Visible = False
        '
        'panEco
        '
        Me.panEco.BackColor = System.Drawing.Color.Transparent
        Me.panEco.Controls.Add(Me.cmdSave)
        Me.panEco.Controls.Add(Me.cmdNext)
        Me.panEco.Controls.Add(Me.cmdExit)
        Me.panEco.Location = New System.Drawing.Point(0, 618)
        Me.panEco.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.panEco.Name = "panEco"
        Me.panEco.Size = New System.Drawing.Size(1067, 40)
        Me.panEco.TabIndex = 5
        '
        'cmdSave
        '
        Me.cmdSave.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSave.ForeColor = System.Drawing.Color.Black
        Me.cmdSave.Location = New System.Drawing.Point(683, 5)
        Me.cmdSave.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(116, 29)
        Me.cmdSave.TabIndex = 39
        Me.cmdSave.Text = "保存"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdNext
        '
        Me.cmdNext.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdNext.ForeColor = System.Drawing.Color.Black
        Me.cmdNext.Location = New System.Drawing.Point(934, 3)
        Me.cmdNext.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(116, 29)
        Me.cmdNext.TabIndex = 6
        Me.cmdNext.Text = "次へ"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdExit.ForeColor = System.Drawing.Color.Black
        Me.cmdExit.Location = New System.Drawing.Point(810, 3)
        Me.cmdExit.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(116, 29)
        Me.cmdExit.TabIndex = 7
        Me.cmdExit.Text = "戻る"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'picPageBukken70
        '
        Me.picPageBukken70.AutoSize = True
        Me.picPageBukken70.BackColor = System.Drawing.Color.Transparent
        Me.picPageBukken70.BackgroundImage = Global.EFanPlanPh00.My.Resources.Resources.BackStoneLight
        Me.picPageBukken70.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picPageBukken70.Controls.Add(Me.gboxBukken70_2)
        Me.picPageBukken70.Controls.Add(Me.gboxBukken70_1)
        Me.picPageBukken70.Controls.Add(Me.gboxBukken70_0)
        Me.picPageBukken70.Controls.Add(Me.Panel1)
        Me.picPageBukken70.Cursor = System.Windows.Forms.Cursors.Default
        Me.picPageBukken70.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picPageBukken70.Location = New System.Drawing.Point(12, 367)
        Me.picPageBukken70.Name = "picPageBukken70"
        Me.picPageBukken70.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picPageBukken70.Size = New System.Drawing.Size(1073, 608)
        Me.picPageBukken70.TabIndex = 279
        Me.picPageBukken70.TabStop = True
        Me.picPageBukken70.Visible = False
        '
        'gboxBukken70_2
        '
        Me.gboxBukken70_2.BackColor = System.Drawing.Color.GhostWhite
        Me.gboxBukken70_2.Controls.Add(Me.txtInput70_13)
        Me.gboxBukken70_2.Controls.Add(Me.lblStatic70_27)
        Me.gboxBukken70_2.Controls.Add(Me.txtInput70_12)
        Me.gboxBukken70_2.Controls.Add(Me.lblStatic70_26)
        Me.gboxBukken70_2.Controls.Add(Me.txtInput70_11)
        Me.gboxBukken70_2.Controls.Add(Me.lblStatic70_31)
        Me.gboxBukken70_2.Controls.Add(Me.txtInput70_10)
        Me.gboxBukken70_2.Controls.Add(Me.lblStatic70_30)
        Me.gboxBukken70_2.Controls.Add(Me.txtInput70_9)
        Me.gboxBukken70_2.Controls.Add(Me.lblStatic70_6)
        Me.gboxBukken70_2.Controls.Add(Me.txtInput70_8)
        Me.gboxBukken70_2.Controls.Add(Me.lblStatic70_28)
        Me.gboxBukken70_2.Controls.Add(Me.txtInput70_7)
        Me.gboxBukken70_2.Controls.Add(Me.lblStatic70_25)
        Me.gboxBukken70_2.Controls.Add(Me.txtInput70_6)
        Me.gboxBukken70_2.Controls.Add(Me.lblStatic70_21)
        Me.gboxBukken70_2.ForeColor = System.Drawing.Color.Blue
        Me.gboxBukken70_2.Location = New System.Drawing.Point(44, 425)
        Me.gboxBukken70_2.Name = "gboxBukken70_2"
        Me.gboxBukken70_2.Size = New System.Drawing.Size(978, 130)
        Me.gboxBukken70_2.TabIndex = 330
        Me.gboxBukken70_2.TabStop = False
        Me.gboxBukken70_2.Text = "【依頼者情報】"
        '
        'txtInput70_13
        '
        Me.txtInput70_13.AcceptsReturn = True
        Me.txtInput70_13.BackColor = System.Drawing.SystemColors.Window
        Me.txtInput70_13.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInput70_13.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtInput70_13.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInput70_13.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtInput70_13.Location = New System.Drawing.Point(566, 92)
        Me.txtInput70_13.MaxLength = 0
        Me.txtInput70_13.Name = "txtInput70_13"
        Me.txtInput70_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInput70_13.Size = New System.Drawing.Size(347, 22)
        Me.txtInput70_13.TabIndex = 338
        '
        'lblStatic70_27
        '
        Me.lblStatic70_27.AutoSize = True
        Me.lblStatic70_27.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic70_27.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic70_27.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic70_27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic70_27.Location = New System.Drawing.Point(463, 87)
        Me.lblStatic70_27.Name = "lblStatic70_27"
        Me.lblStatic70_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic70_27.Size = New System.Drawing.Size(87, 30)
        Me.lblStatic70_27.TabIndex = 345
        Me.lblStatic70_27.Text = "備 考 ２" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(ﾊｳｽﾒｰｶ等)"
        Me.lblStatic70_27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtInput70_12
        '
        Me.txtInput70_12.AcceptsReturn = True
        Me.txtInput70_12.BackColor = System.Drawing.SystemColors.Window
        Me.txtInput70_12.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInput70_12.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtInput70_12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInput70_12.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtInput70_12.Location = New System.Drawing.Point(97, 92)
        Me.txtInput70_12.MaxLength = 0
        Me.txtInput70_12.Name = "txtInput70_12"
        Me.txtInput70_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInput70_12.Size = New System.Drawing.Size(347, 22)
        Me.txtInput70_12.TabIndex = 337
        '
        'lblStatic70_26
        '
        Me.lblStatic70_26.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic70_26.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic70_26.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic70_26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic70_26.Location = New System.Drawing.Point(7, 87)
        Me.lblStatic70_26.Name = "lblStatic70_26"
        Me.lblStatic70_26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic70_26.Size = New System.Drawing.Size(86, 32)
        Me.lblStatic70_26.TabIndex = 343
        Me.lblStatic70_26.Text = "備 考 １" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(工事店等)"
        Me.lblStatic70_26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtInput70_11
        '
        Me.txtInput70_11.AcceptsReturn = True
        Me.txtInput70_11.BackColor = System.Drawing.SystemColors.Window
        Me.txtInput70_11.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInput70_11.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtInput70_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInput70_11.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtInput70_11.Location = New System.Drawing.Point(858, 58)
        Me.txtInput70_11.MaxLength = 0
        Me.txtInput70_11.Name = "txtInput70_11"
        Me.txtInput70_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInput70_11.Size = New System.Drawing.Size(96, 22)
        Me.txtInput70_11.TabIndex = 336
        '
        'lblStatic70_31
        '
        Me.lblStatic70_31.AutoSize = True
        Me.lblStatic70_31.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic70_31.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic70_31.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic70_31.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic70_31.Location = New System.Drawing.Point(781, 61)
        Me.lblStatic70_31.Name = "lblStatic70_31"
        Me.lblStatic70_31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic70_31.Size = New System.Drawing.Size(63, 15)
        Me.lblStatic70_31.TabIndex = 341
        Me.lblStatic70_31.Text = "FAX番号"
        Me.lblStatic70_31.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtInput70_10
        '
        Me.txtInput70_10.AcceptsReturn = True
        Me.txtInput70_10.BackColor = System.Drawing.SystemColors.Window
        Me.txtInput70_10.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInput70_10.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtInput70_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInput70_10.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtInput70_10.Location = New System.Drawing.Point(678, 58)
        Me.txtInput70_10.MaxLength = 0
        Me.txtInput70_10.Name = "txtInput70_10"
        Me.txtInput70_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInput70_10.Size = New System.Drawing.Size(96, 22)
        Me.txtInput70_10.TabIndex = 335
        '
        'lblStatic70_30
        '
        Me.lblStatic70_30.AutoSize = True
        Me.lblStatic70_30.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic70_30.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic70_30.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic70_30.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic70_30.Location = New System.Drawing.Point(604, 61)
        Me.lblStatic70_30.Name = "lblStatic70_30"
        Me.lblStatic70_30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic70_30.Size = New System.Drawing.Size(67, 15)
        Me.lblStatic70_30.TabIndex = 339
        Me.lblStatic70_30.Text = "電話番号"
        Me.lblStatic70_30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtInput70_9
        '
        Me.txtInput70_9.AcceptsReturn = True
        Me.txtInput70_9.BackColor = System.Drawing.SystemColors.Window
        Me.txtInput70_9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInput70_9.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtInput70_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInput70_9.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtInput70_9.Location = New System.Drawing.Point(97, 58)
        Me.txtInput70_9.MaxLength = 0
        Me.txtInput70_9.Name = "txtInput70_9"
        Me.txtInput70_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInput70_9.Size = New System.Drawing.Size(485, 22)
        Me.txtInput70_9.TabIndex = 334
        '
        'lblStatic70_6
        '
        Me.lblStatic70_6.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic70_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic70_6.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic70_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic70_6.Location = New System.Drawing.Point(7, 61)
        Me.lblStatic70_6.Name = "lblStatic70_6"
        Me.lblStatic70_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic70_6.Size = New System.Drawing.Size(86, 16)
        Me.lblStatic70_6.TabIndex = 337
        Me.lblStatic70_6.Text = "住   所"
        Me.lblStatic70_6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtInput70_8
        '
        Me.txtInput70_8.AcceptsReturn = True
        Me.txtInput70_8.BackColor = System.Drawing.SystemColors.Window
        Me.txtInput70_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInput70_8.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtInput70_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInput70_8.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtInput70_8.Location = New System.Drawing.Point(844, 28)
        Me.txtInput70_8.MaxLength = 0
        Me.txtInput70_8.Name = "txtInput70_8"
        Me.txtInput70_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInput70_8.Size = New System.Drawing.Size(111, 22)
        Me.txtInput70_8.TabIndex = 333
        '
        'lblStatic70_28
        '
        Me.lblStatic70_28.AutoSize = True
        Me.lblStatic70_28.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic70_28.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic70_28.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic70_28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic70_28.Location = New System.Drawing.Point(766, 30)
        Me.lblStatic70_28.Name = "lblStatic70_28"
        Me.lblStatic70_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic70_28.Size = New System.Drawing.Size(67, 15)
        Me.lblStatic70_28.TabIndex = 335
        Me.lblStatic70_28.Text = "担当者名"
        Me.lblStatic70_28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtInput70_7
        '
        Me.txtInput70_7.AcceptsReturn = True
        Me.txtInput70_7.BackColor = System.Drawing.SystemColors.Window
        Me.txtInput70_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInput70_7.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtInput70_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInput70_7.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtInput70_7.Location = New System.Drawing.Point(532, 28)
        Me.txtInput70_7.MaxLength = 0
        Me.txtInput70_7.Name = "txtInput70_7"
        Me.txtInput70_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInput70_7.Size = New System.Drawing.Size(222, 22)
        Me.txtInput70_7.TabIndex = 332
        '
        'lblStatic70_25
        '
        Me.lblStatic70_25.AutoSize = True
        Me.lblStatic70_25.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic70_25.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic70_25.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic70_25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic70_25.Location = New System.Drawing.Point(457, 30)
        Me.lblStatic70_25.Name = "lblStatic70_25"
        Me.lblStatic70_25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic70_25.Size = New System.Drawing.Size(62, 15)
        Me.lblStatic70_25.TabIndex = 333
        Me.lblStatic70_25.Text = "支 店 名"
        Me.lblStatic70_25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtInput70_6
        '
        Me.txtInput70_6.AcceptsReturn = True
        Me.txtInput70_6.BackColor = System.Drawing.SystemColors.Window
        Me.txtInput70_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInput70_6.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtInput70_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInput70_6.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtInput70_6.Location = New System.Drawing.Point(97, 28)
        Me.txtInput70_6.MaxLength = 0
        Me.txtInput70_6.Name = "txtInput70_6"
        Me.txtInput70_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInput70_6.Size = New System.Drawing.Size(347, 22)
        Me.txtInput70_6.TabIndex = 331
        '
        'lblStatic70_21
        '
        Me.lblStatic70_21.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic70_21.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic70_21.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic70_21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic70_21.Location = New System.Drawing.Point(0, 30)
        Me.lblStatic70_21.Name = "lblStatic70_21"
        Me.lblStatic70_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic70_21.Size = New System.Drawing.Size(86, 16)
        Me.lblStatic70_21.TabIndex = 331
        Me.lblStatic70_21.Text = "会社名"
        Me.lblStatic70_21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'gboxBukken70_1
        '
        Me.gboxBukken70_1.BackColor = System.Drawing.Color.GhostWhite
        Me.gboxBukken70_1.Controls.Add(Me.lblComment70)
        Me.gboxBukken70_1.Controls.Add(Me.txtInput70_5)
        Me.gboxBukken70_1.Controls.Add(Me.lblStatic70_42)
        Me.gboxBukken70_1.Controls.Add(Me.txtInput70_4)
        Me.gboxBukken70_1.Controls.Add(Me.lblStatic70_41)
        Me.gboxBukken70_1.Controls.Add(Me.txtInput70_3)
        Me.gboxBukken70_1.Controls.Add(Me.lblStatic70_4)
        Me.gboxBukken70_1.Controls.Add(Me.cmdAite)
        Me.gboxBukken70_1.ForeColor = System.Drawing.Color.Blue
        Me.gboxBukken70_1.Location = New System.Drawing.Point(44, 320)
        Me.gboxBukken70_1.Name = "gboxBukken70_1"
        Me.gboxBukken70_1.Size = New System.Drawing.Size(978, 96)
        Me.gboxBukken70_1.TabIndex = 320
        Me.gboxBukken70_1.TabStop = False
        Me.gboxBukken70_1.Text = "【見積書の宛先】"
        '
        'lblComment70
        '
        Me.lblComment70.AutoSize = True
        Me.lblComment70.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblComment70.Location = New System.Drawing.Point(301, 26)
        Me.lblComment70.Name = "lblComment70"
        Me.lblComment70.Size = New System.Drawing.Size(594, 13)
        Me.lblComment70.TabIndex = 344
        Me.lblComment70.Text = "(最大6ヶ所指定可能。2ヶ所目以降の宛先の入力は【帳票印刷】画面でおこないます。)"
        '
        'txtInput70_5
        '
        Me.txtInput70_5.AcceptsReturn = True
        Me.txtInput70_5.BackColor = System.Drawing.SystemColors.Window
        Me.txtInput70_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInput70_5.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtInput70_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInput70_5.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtInput70_5.Location = New System.Drawing.Point(844, 58)
        Me.txtInput70_5.MaxLength = 0
        Me.txtInput70_5.Name = "txtInput70_5"
        Me.txtInput70_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInput70_5.Size = New System.Drawing.Size(111, 22)
        Me.txtInput70_5.TabIndex = 323
        '
        'lblStatic70_42
        '
        Me.lblStatic70_42.AutoSize = True
        Me.lblStatic70_42.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic70_42.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic70_42.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic70_42.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic70_42.Location = New System.Drawing.Point(766, 61)
        Me.lblStatic70_42.Name = "lblStatic70_42"
        Me.lblStatic70_42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic70_42.Size = New System.Drawing.Size(67, 15)
        Me.lblStatic70_42.TabIndex = 343
        Me.lblStatic70_42.Text = "担当者名"
        Me.lblStatic70_42.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtInput70_4
        '
        Me.txtInput70_4.AcceptsReturn = True
        Me.txtInput70_4.BackColor = System.Drawing.SystemColors.Window
        Me.txtInput70_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInput70_4.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtInput70_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInput70_4.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtInput70_4.Location = New System.Drawing.Point(532, 58)
        Me.txtInput70_4.MaxLength = 0
        Me.txtInput70_4.Name = "txtInput70_4"
        Me.txtInput70_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInput70_4.Size = New System.Drawing.Size(222, 22)
        Me.txtInput70_4.TabIndex = 322
        '
        'lblStatic70_41
        '
        Me.lblStatic70_41.AutoSize = True
        Me.lblStatic70_41.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic70_41.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic70_41.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic70_41.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic70_41.Location = New System.Drawing.Point(457, 61)
        Me.lblStatic70_41.Name = "lblStatic70_41"
        Me.lblStatic70_41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic70_41.Size = New System.Drawing.Size(62, 15)
        Me.lblStatic70_41.TabIndex = 341
        Me.lblStatic70_41.Text = "支 店 名"
        Me.lblStatic70_41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtInput70_3
        '
        Me.txtInput70_3.AcceptsReturn = True
        Me.txtInput70_3.BackColor = System.Drawing.SystemColors.Window
        Me.txtInput70_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInput70_3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtInput70_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInput70_3.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtInput70_3.Location = New System.Drawing.Point(97, 58)
        Me.txtInput70_3.MaxLength = 0
        Me.txtInput70_3.Name = "txtInput70_3"
        Me.txtInput70_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInput70_3.Size = New System.Drawing.Size(347, 22)
        Me.txtInput70_3.TabIndex = 321
        Me.txtInput70_3.Text = "△△設備工事"
        '
        'lblStatic70_4
        '
        Me.lblStatic70_4.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic70_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic70_4.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic70_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic70_4.Location = New System.Drawing.Point(0, 61)
        Me.lblStatic70_4.Name = "lblStatic70_4"
        Me.lblStatic70_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic70_4.Size = New System.Drawing.Size(86, 16)
        Me.lblStatic70_4.TabIndex = 339
        Me.lblStatic70_4.Text = "会社名"
        Me.lblStatic70_4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdAite
        '
        Me.cmdAite.AutoSize = True
        Me.cmdAite.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAite.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAite.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdAite.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAite.Location = New System.Drawing.Point(122, 22)
        Me.cmdAite.Name = "cmdAite"
        Me.cmdAite.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAite.Size = New System.Drawing.Size(168, 22)
        Me.cmdAite.TabIndex = 324
        Me.cmdAite.Text = "2ヶ所目以降の宛先表示"
        Me.cmdAite.UseVisualStyleBackColor = False
        '
        'gboxBukken70_0
        '
        Me.gboxBukken70_0.BackColor = System.Drawing.Color.GhostWhite
        Me.gboxBukken70_0.Controls.Add(Me.lblTytle_0)
        Me.gboxBukken70_0.Controls.Add(Me.cmdTiku70_0)
        Me.gboxBukken70_0.Controls.Add(Me.lblMess70)
        Me.gboxBukken70_0.Controls.Add(Me.fraStatic70_0)
        Me.gboxBukken70_0.Controls.Add(Me.GroupBox2)
        Me.gboxBukken70_0.Controls.Add(Me.fraStatic70_4)
        Me.gboxBukken70_0.Controls.Add(Me.lblStatic70_39)
        Me.gboxBukken70_0.Controls.Add(Me.fraStatic70_2)
        Me.gboxBukken70_0.Controls.Add(Me.lblStatic70_37)
        Me.gboxBukken70_0.Controls.Add(Me.txtInput70_2)
        Me.gboxBukken70_0.Controls.Add(Me.lblStatic70_3)
        Me.gboxBukken70_0.Controls.Add(Me.txtInput70_1)
        Me.gboxBukken70_0.Controls.Add(Me.lblStatic70_1)
        Me.gboxBukken70_0.Controls.Add(Me.txtInput70_0)
        Me.gboxBukken70_0.Controls.Add(Me.lblStatic70_2)
        Me.gboxBukken70_0.Controls.Add(Me.txtKanriNo70)
        Me.gboxBukken70_0.Controls.Add(Me.lblStatic70_0)
        Me.gboxBukken70_0.ForeColor = System.Drawing.Color.Blue
        Me.gboxBukken70_0.Location = New System.Drawing.Point(44, 3)
        Me.gboxBukken70_0.Name = "gboxBukken70_0"
        Me.gboxBukken70_0.Size = New System.Drawing.Size(978, 310)
        Me.gboxBukken70_0.TabIndex = 301
        Me.gboxBukken70_0.TabStop = False
        Me.gboxBukken70_0.Text = "【物件基本情報】"
        '
        'lblTytle_0
        '
        Me.lblTytle_0.AutoSize = True
        Me.lblTytle_0.Location = New System.Drawing.Point(748, 35)
        Me.lblTytle_0.Name = "lblTytle_0"
        Me.lblTytle_0.Size = New System.Drawing.Size(57, 16)
        Me.lblTytle_0.TabIndex = 317
        Me.lblTytle_0.Text = "Label2"
        Me.lblTytle_0.Visible = False
        '
        'cmdTiku70_0
        '
        Me.cmdTiku70_0.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTiku70_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTiku70_0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdTiku70_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTiku70_0.Location = New System.Drawing.Point(407, 199)
        Me.cmdTiku70_0.Name = "cmdTiku70_0"
        Me.cmdTiku70_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTiku70_0.Size = New System.Drawing.Size(176, 21)
        Me.cmdTiku70_0.TabIndex = 316
        Me.cmdTiku70_0.Text = "地域を都道府県から選択"
        Me.cmdTiku70_0.UseVisualStyleBackColor = False
        '
        'lblMess70
        '
        Me.lblMess70.AutoSize = True
        Me.lblMess70.BackColor = System.Drawing.Color.Transparent
        Me.lblMess70.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMess70.ForeColor = System.Drawing.Color.Blue
        Me.lblMess70.Location = New System.Drawing.Point(36, 284)
        Me.lblMess70.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMess70.Name = "lblMess70"
        Me.lblMess70.Size = New System.Drawing.Size(519, 15)
        Me.lblMess70.TabIndex = 309
        Me.lblMess70.Text = "「※」 は必須入力項目です。 必ず入力 または 選択して下さい。"
        '
        'fraStatic70_0
        '
        Me.fraStatic70_0.BackColor = System.Drawing.Color.Transparent
        Me.fraStatic70_0.Controls.Add(Me.optLocation70_7)
        Me.fraStatic70_0.Controls.Add(Me.optLocation70_6)
        Me.fraStatic70_0.Controls.Add(Me.optLocation70_5)
        Me.fraStatic70_0.Controls.Add(Me.optLocation70_4)
        Me.fraStatic70_0.Controls.Add(Me.optLocation70_3)
        Me.fraStatic70_0.Controls.Add(Me.optLocation70_2)
        Me.fraStatic70_0.Controls.Add(Me.optLocation70_1)
        Me.fraStatic70_0.Controls.Add(Me.optLocation70_0)
        Me.fraStatic70_0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.fraStatic70_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraStatic70_0.Location = New System.Drawing.Point(39, 220)
        Me.fraStatic70_0.Name = "fraStatic70_0"
        Me.fraStatic70_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraStatic70_0.Size = New System.Drawing.Size(550, 56)
        Me.fraStatic70_0.TabIndex = 314
        Me.fraStatic70_0.TabStop = False
        Me.fraStatic70_0.Text = "地域 ※"
        '
        'optLocation70_7
        '
        Me.optLocation70_7.AutoSize = True
        Me.optLocation70_7.BackColor = System.Drawing.Color.Transparent
        Me.optLocation70_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLocation70_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLocation70_7.Location = New System.Drawing.Point(500, 20)
        Me.optLocation70_7.Name = "optLocation70_7"
        Me.optLocation70_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLocation70_7.Size = New System.Drawing.Size(36, 19)
        Me.optLocation70_7.TabIndex = 7
        Me.optLocation70_7.TabStop = True
        Me.optLocation70_7.Text = "８"
        Me.optLocation70_7.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.optLocation70_7.UseVisualStyleBackColor = False
        '
        'optLocation70_6
        '
        Me.optLocation70_6.AutoSize = True
        Me.optLocation70_6.BackColor = System.Drawing.Color.Transparent
        Me.optLocation70_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLocation70_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLocation70_6.Location = New System.Drawing.Point(430, 20)
        Me.optLocation70_6.Name = "optLocation70_6"
        Me.optLocation70_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLocation70_6.Size = New System.Drawing.Size(36, 19)
        Me.optLocation70_6.TabIndex = 6
        Me.optLocation70_6.TabStop = True
        Me.optLocation70_6.Text = "７"
        Me.optLocation70_6.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.optLocation70_6.UseVisualStyleBackColor = False
        '
        'optLocation70_5
        '
        Me.optLocation70_5.AutoSize = True
        Me.optLocation70_5.BackColor = System.Drawing.Color.Transparent
        Me.optLocation70_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLocation70_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLocation70_5.Location = New System.Drawing.Point(360, 20)
        Me.optLocation70_5.Name = "optLocation70_5"
        Me.optLocation70_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLocation70_5.Size = New System.Drawing.Size(36, 19)
        Me.optLocation70_5.TabIndex = 5
        Me.optLocation70_5.TabStop = True
        Me.optLocation70_5.Text = "６"
        Me.optLocation70_5.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.optLocation70_5.UseVisualStyleBackColor = False
        '
        'optLocation70_4
        '
        Me.optLocation70_4.AutoSize = True
        Me.optLocation70_4.BackColor = System.Drawing.Color.Transparent
        Me.optLocation70_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLocation70_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLocation70_4.Location = New System.Drawing.Point(290, 20)
        Me.optLocation70_4.Name = "optLocation70_4"
        Me.optLocation70_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLocation70_4.Size = New System.Drawing.Size(36, 19)
        Me.optLocation70_4.TabIndex = 4
        Me.optLocation70_4.TabStop = True
        Me.optLocation70_4.Text = "５"
        Me.optLocation70_4.UseVisualStyleBackColor = False
        '
        'optLocation70_3
        '
        Me.optLocation70_3.AutoSize = True
        Me.optLocation70_3.BackColor = System.Drawing.Color.Transparent
        Me.optLocation70_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLocation70_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLocation70_3.Location = New System.Drawing.Point(220, 20)
        Me.optLocation70_3.Name = "optLocation70_3"
        Me.optLocation70_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLocation70_3.Size = New System.Drawing.Size(36, 19)
        Me.optLocation70_3.TabIndex = 3
        Me.optLocation70_3.TabStop = True
        Me.optLocation70_3.Text = "４"
        Me.optLocation70_3.UseVisualStyleBackColor = False
        '
        'optLocation70_2
        '
        Me.optLocation70_2.AutoSize = True
        Me.optLocation70_2.BackColor = System.Drawing.Color.Transparent
        Me.optLocation70_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLocation70_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLocation70_2.Location = New System.Drawing.Point(150, 20)
        Me.optLocation70_2.Name = "optLocation70_2"
        Me.optLocation70_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLocation70_2.Size = New System.Drawing.Size(36, 19)
        Me.optLocation70_2.TabIndex = 2
        Me.optLocation70_2.TabStop = True
        Me.optLocation70_2.Text = "３"
        Me.optLocation70_2.UseVisualStyleBackColor = False
        '
        'optLocation70_1
        '
        Me.optLocation70_1.AutoSize = True
        Me.optLocation70_1.BackColor = System.Drawing.Color.Transparent
        Me.optLocation70_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLocation70_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLocation70_1.Location = New System.Drawing.Point(80, 20)
        Me.optLocation70_1.Name = "optLocation70_1"
        Me.optLocation70_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLocation70_1.Size = New System.Drawing.Size(36, 19)
        Me.optLocation70_1.TabIndex = 1
        Me.optLocation70_1.TabStop = True
        Me.optLocation70_1.Text = "２"
        Me.optLocation70_1.UseVisualStyleBackColor = False
        '
        'optLocation70_0
        '
        Me.optLocation70_0.AutoSize = True
        Me.optLocation70_0.BackColor = System.Drawing.Color.Transparent
        Me.optLocation70_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLocation70_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLocation70_0.Location = New System.Drawing.Point(10, 20)
        Me.optLocation70_0.Name = "optLocation70_0"
        Me.optLocation70_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLocation70_0.Size = New System.Drawing.Size(36, 19)
        Me.optLocation70_0.TabIndex = 0
        Me.optLocation70_0.TabStop = True
        Me.optLocation70_0.Text = "１"
        Me.optLocation70_0.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox2.Controls.Add(Me.optFloor70_5)
        Me.GroupBox2.Controls.Add(Me.optFloor70_4)
        Me.GroupBox2.Controls.Add(Me.optFloor70_3)
        Me.GroupBox2.Controls.Add(Me.optFloor70_2)
        Me.GroupBox2.Controls.Add(Me.optFloor70_1)
        Me.GroupBox2.Controls.Add(Me.optFloor70_0)
        Me.GroupBox2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox2.Location = New System.Drawing.Point(189, 152)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.GroupBox2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox2.Size = New System.Drawing.Size(356, 43)
        Me.GroupBox2.TabIndex = 313
        Me.GroupBox2.TabStop = False
        '
        'optFloor70_5
        '
        Me.optFloor70_5.BackColor = System.Drawing.Color.Transparent
        Me.optFloor70_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFloor70_5.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optFloor70_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFloor70_5.Location = New System.Drawing.Point(260, 13)
        Me.optFloor70_5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.optFloor70_5.Name = "optFloor70_5"
        Me.optFloor70_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFloor70_5.Size = New System.Drawing.Size(88, 27)
        Me.optFloor70_5.TabIndex = 4
        Me.optFloor70_5.Text = "カスタム"
        Me.optFloor70_5.UseVisualStyleBackColor = False
        '
        'optFloor70_4
        '
        Me.optFloor70_4.BackColor = System.Drawing.Color.Transparent
        Me.optFloor70_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFloor70_4.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optFloor70_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFloor70_4.Location = New System.Drawing.Point(200, 13)
        Me.optFloor70_4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.optFloor70_4.Name = "optFloor70_4"
        Me.optFloor70_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFloor70_4.Size = New System.Drawing.Size(59, 27)
        Me.optFloor70_4.TabIndex = 3
        Me.optFloor70_4.Text = "４Ｆ"
        Me.optFloor70_4.UseVisualStyleBackColor = False
        '
        'optFloor70_3
        '
        Me.optFloor70_3.BackColor = System.Drawing.Color.Transparent
        Me.optFloor70_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFloor70_3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optFloor70_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFloor70_3.Location = New System.Drawing.Point(140, 13)
        Me.optFloor70_3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.optFloor70_3.Name = "optFloor70_3"
        Me.optFloor70_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFloor70_3.Size = New System.Drawing.Size(64, 27)
        Me.optFloor70_3.TabIndex = 2
        Me.optFloor70_3.Text = "３Ｆ"
        Me.optFloor70_3.UseVisualStyleBackColor = False
        '
        'optFloor70_2
        '
        Me.optFloor70_2.BackColor = System.Drawing.Color.Transparent
        Me.optFloor70_2.Checked = True
        Me.optFloor70_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFloor70_2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optFloor70_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFloor70_2.Location = New System.Drawing.Point(80, 13)
        Me.optFloor70_2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.optFloor70_2.Name = "optFloor70_2"
        Me.optFloor70_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFloor70_2.Size = New System.Drawing.Size(62, 27)
        Me.optFloor70_2.TabIndex = 1
        Me.optFloor70_2.TabStop = True
        Me.optFloor70_2.Text = "２Ｆ"
        Me.optFloor70_2.UseVisualStyleBackColor = False
        '
        'optFloor70_1
        '
        Me.optFloor70_1.BackColor = System.Drawing.Color.Transparent
        Me.optFloor70_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFloor70_1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optFloor70_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFloor70_1.Location = New System.Drawing.Point(11, 13)
        Me.optFloor70_1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.optFloor70_1.Name = "optFloor70_1"
        Me.optFloor70_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFloor70_1.Size = New System.Drawing.Size(66, 27)
        Me.optFloor70_1.TabIndex = 0
        Me.optFloor70_1.Text = "１Ｆ"
        Me.optFloor70_1.UseVisualStyleBackColor = False
        '
        'optFloor70_0
        '
        Me.optFloor70_0.BackColor = System.Drawing.Color.White
        Me.optFloor70_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFloor70_0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optFloor70_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFloor70_0.Location = New System.Drawing.Point(230, 3)
        Me.optFloor70_0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.optFloor70_0.Name = "optFloor70_0"
        Me.optFloor70_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFloor70_0.Size = New System.Drawing.Size(54, 13)
        Me.optFloor70_0.TabIndex = 500
        Me.optFloor70_0.Text = "ﾀﾞﾐｰ"
        Me.optFloor70_0.UseVisualStyleBackColor = False
        Me.optFloor70_0.Visible = False
        '
        'fraStatic70_4
        '
        Me.fraStatic70_4.BackColor = System.Drawing.Color.Transparent
        Me.fraStatic70_4.Controls.Add(Me.optKenzai70_0)
        Me.fraStatic70_4.Controls.Add(Me.optKenzai70_1)
        Me.fraStatic70_4.Controls.Add(Me.chkKenzai70)
        Me.fraStatic70_4.Controls.Add(Me.cmdKenzai70)
        Me.fraStatic70_4.Controls.Add(Me.lblKenzai70)
        Me.fraStatic70_4.Controls.Add(Me.lblStatic70_61)
        Me.fraStatic70_4.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.fraStatic70_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraStatic70_4.Location = New System.Drawing.Point(602, 130)
        Me.fraStatic70_4.Name = "fraStatic70_4"
        Me.fraStatic70_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraStatic70_4.Size = New System.Drawing.Size(353, 145)
        Me.fraStatic70_4.TabIndex = 315
        Me.fraStatic70_4.TabStop = False
        Me.fraStatic70_4.Text = "天井裏の使用建材 ※"
        '
        'optKenzai70_0
        '
        Me.optKenzai70_0.AutoSize = True
        Me.optKenzai70_0.BackColor = System.Drawing.Color.Transparent
        Me.optKenzai70_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optKenzai70_0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optKenzai70_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optKenzai70_0.Location = New System.Drawing.Point(22, 30)
        Me.optKenzai70_0.Name = "optKenzai70_0"
        Me.optKenzai70_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optKenzai70_0.Size = New System.Drawing.Size(115, 19)
        Me.optKenzai70_0.TabIndex = 0
        Me.optKenzai70_0.TabStop = True
        Me.optKenzai70_0.Text = "Ｆ☆☆☆未満"
        Me.optKenzai70_0.UseVisualStyleBackColor = False
        '
        'optKenzai70_1
        '
        Me.optKenzai70_1.AutoSize = True
        Me.optKenzai70_1.BackColor = System.Drawing.Color.Transparent
        Me.optKenzai70_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optKenzai70_1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optKenzai70_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optKenzai70_1.Location = New System.Drawing.Point(22, 60)
        Me.optKenzai70_1.Name = "optKenzai70_1"
        Me.optKenzai70_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optKenzai70_1.Size = New System.Drawing.Size(115, 19)
        Me.optKenzai70_1.TabIndex = 1
        Me.optKenzai70_1.TabStop = True
        Me.optKenzai70_1.Text = "Ｆ☆☆☆以上"
        Me.optKenzai70_1.UseVisualStyleBackColor = False
        '
        'chkKenzai70
        '
        Me.chkKenzai70.AutoSize = True
        Me.chkKenzai70.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkKenzai70.Location = New System.Drawing.Point(188, 33)
        Me.chkKenzai70.Name = "chkKenzai70"
        Me.chkKenzai70.Size = New System.Drawing.Size(111, 19)
        Me.chkKenzai70.TabIndex = 2
        Me.chkKenzai70.Text = "Ｆ☆☆☆☆"
        Me.chkKenzai70.UseVisualStyleBackColor = True
        Me.chkKenzai70.Visible = False
        '
        'cmdKenzai70
        '
        Me.cmdKenzai70.AutoSize = True
        Me.cmdKenzai70.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKenzai70.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKenzai70.Enabled = False
        Me.cmdKenzai70.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdKenzai70.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKenzai70.Location = New System.Drawing.Point(157, 58)
        Me.cmdKenzai70.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdKenzai70.Name = "cmdKenzai70"
        Me.cmdKenzai70.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKenzai70.Size = New System.Drawing.Size(122, 24)
        Me.cmdKenzai70.TabIndex = 3
        Me.cmdKenzai70.Text = "記載文章変更"
        Me.cmdKenzai70.UseVisualStyleBackColor = False
        '
        'lblKenzai70
        '
        Me.lblKenzai70.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKenzai70.Enabled = False
        Me.lblKenzai70.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKenzai70.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKenzai70.Location = New System.Drawing.Point(56, 103)
        Me.lblKenzai70.Name = "lblKenzai70"
        Me.lblKenzai70.Size = New System.Drawing.Size(278, 16)
        Me.lblKenzai70.TabIndex = 338
        Me.lblKenzai70.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStatic70_61
        '
        Me.lblStatic70_61.AutoSize = True
        Me.lblStatic70_61.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic70_61.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic70_61.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic70_61.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic70_61.Location = New System.Drawing.Point(37, 84)
        Me.lblStatic70_61.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblStatic70_61.Name = "lblStatic70_61"
        Me.lblStatic70_61.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic70_61.Size = New System.Drawing.Size(66, 13)
        Me.lblStatic70_61.TabIndex = 337
        Me.lblStatic70_61.Text = "記載文章："
        Me.lblStatic70_61.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStatic70_39
        '
        Me.lblStatic70_39.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic70_39.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic70_39.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic70_39.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic70_39.Location = New System.Drawing.Point(0, 171)
        Me.lblStatic70_39.Name = "lblStatic70_39"
        Me.lblStatic70_39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic70_39.Size = New System.Drawing.Size(184, 16)
        Me.lblStatic70_39.TabIndex = 305
        Me.lblStatic70_39.Text = "物件の階数選択 ※"
        Me.lblStatic70_39.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'fraStatic70_2
        '
        Me.fraStatic70_2.BackColor = System.Drawing.Color.Transparent
        Me.fraStatic70_2.Controls.Add(Me.optPowerSource70_1)
        Me.fraStatic70_2.Controls.Add(Me.optPowerSource70_0)
        Me.fraStatic70_2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.fraStatic70_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraStatic70_2.Location = New System.Drawing.Point(189, 108)
        Me.fraStatic70_2.Name = "fraStatic70_2"
        Me.fraStatic70_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraStatic70_2.Size = New System.Drawing.Size(174, 43)
        Me.fraStatic70_2.TabIndex = 312
        Me.fraStatic70_2.TabStop = False
        '
        'optPowerSource70_1
        '
        Me.optPowerSource70_1.BackColor = System.Drawing.Color.Transparent
        Me.optPowerSource70_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPowerSource70_1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optPowerSource70_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPowerSource70_1.Location = New System.Drawing.Point(89, 10)
        Me.optPowerSource70_1.Name = "optPowerSource70_1"
        Me.optPowerSource70_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPowerSource70_1.Size = New System.Drawing.Size(72, 27)
        Me.optPowerSource70_1.TabIndex = 1
        Me.optPowerSource70_1.TabStop = True
        Me.optPowerSource70_1.Text = "60Hz"
        Me.optPowerSource70_1.UseVisualStyleBackColor = False
        '
        'optPowerSource70_0
        '
        Me.optPowerSource70_0.BackColor = System.Drawing.Color.Transparent
        Me.optPowerSource70_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPowerSource70_0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optPowerSource70_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPowerSource70_0.Location = New System.Drawing.Point(18, 10)
        Me.optPowerSource70_0.Name = "optPowerSource70_0"
        Me.optPowerSource70_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPowerSource70_0.Size = New System.Drawing.Size(72, 27)
        Me.optPowerSource70_0.TabIndex = 0
        Me.optPowerSource70_0.TabStop = True
        Me.optPowerSource70_0.Text = "50Hz"
        Me.optPowerSource70_0.UseVisualStyleBackColor = False
        '
        'lblStatic70_37
        '
        Me.lblStatic70_37.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic70_37.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic70_37.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic70_37.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic70_37.Location = New System.Drawing.Point(-3, 124)
        Me.lblStatic70_37.Name = "lblStatic70_37"
        Me.lblStatic70_37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic70_37.Size = New System.Drawing.Size(184, 16)
        Me.lblStatic70_37.TabIndex = 303
        Me.lblStatic70_37.Text = "電源: ※"
        Me.lblStatic70_37.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtInput70_2
        '
        Me.txtInput70_2.AcceptsReturn = True
        Me.txtInput70_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtInput70_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInput70_2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtInput70_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInput70_2.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtInput70_2.Location = New System.Drawing.Point(189, 86)
        Me.txtInput70_2.MaxLength = 0
        Me.txtInput70_2.Name = "txtInput70_2"
        Me.txtInput70_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInput70_2.Size = New System.Drawing.Size(403, 22)
        Me.txtInput70_2.TabIndex = 311
        Me.txtInput70_2.Text = "都内某所○○○邸"
        '
        'lblStatic70_3
        '
        Me.lblStatic70_3.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic70_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic70_3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic70_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic70_3.Location = New System.Drawing.Point(-3, 89)
        Me.lblStatic70_3.Name = "lblStatic70_3"
        Me.lblStatic70_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic70_3.Size = New System.Drawing.Size(184, 16)
        Me.lblStatic70_3.TabIndex = 301
        Me.lblStatic70_3.Text = "物件名: "
        Me.lblStatic70_3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtInput70_1
        '
        Me.txtInput70_1.AcceptsReturn = True
        Me.txtInput70_1.BackColor = System.Drawing.Color.White
        Me.txtInput70_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInput70_1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtInput70_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInput70_1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtInput70_1.Location = New System.Drawing.Point(189, 55)
        Me.txtInput70_1.MaxLength = 0
        Me.txtInput70_1.Name = "txtInput70_1"
        Me.txtInput70_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInput70_1.Size = New System.Drawing.Size(193, 22)
        Me.txtInput70_1.TabIndex = 310
        Me.txtInput70_1.Text = "山田"
        '
        'lblStatic70_1
        '
        Me.lblStatic70_1.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic70_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic70_1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic70_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic70_1.Location = New System.Drawing.Point(0, 58)
        Me.lblStatic70_1.Name = "lblStatic70_1"
        Me.lblStatic70_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic70_1.Size = New System.Drawing.Size(184, 16)
        Me.lblStatic70_1.TabIndex = 299
        Me.lblStatic70_1.Text = "換気プラン作成者:"
        Me.lblStatic70_1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtInput70_0
        '
        Me.txtInput70_0.AcceptsReturn = True
        Me.txtInput70_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtInput70_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInput70_0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtInput70_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInput70_0.Location = New System.Drawing.Point(472, 25)
        Me.txtInput70_0.MaxLength = 0
        Me.txtInput70_0.Name = "txtInput70_0"
        Me.txtInput70_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInput70_0.Size = New System.Drawing.Size(104, 22)
        Me.txtInput70_0.TabIndex = 296
        Me.txtInput70_0.Text = "2007/07/10"
        '
        'lblStatic70_2
        '
        Me.lblStatic70_2.AutoSize = True
        Me.lblStatic70_2.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic70_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic70_2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic70_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic70_2.Location = New System.Drawing.Point(400, 28)
        Me.lblStatic70_2.Name = "lblStatic70_2"
        Me.lblStatic70_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic70_2.Size = New System.Drawing.Size(59, 15)
        Me.lblStatic70_2.TabIndex = 297
        Me.lblStatic70_2.Text = "編集日:"
        '
        'txtKanriNo70
        '
        Me.txtKanriNo70.AcceptsReturn = True
        Me.txtKanriNo70.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtKanriNo70.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKanriNo70.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKanriNo70.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKanriNo70.Location = New System.Drawing.Point(189, 25)
        Me.txtKanriNo70.MaxLength = 0
        Me.txtKanriNo70.Name = "txtKanriNo70"
        Me.txtKanriNo70.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKanriNo70.Size = New System.Drawing.Size(133, 22)
        Me.txtKanriNo70.TabIndex = 293
        Me.txtKanriNo70.TabStop = False
        Me.txtKanriNo70.Text = "M-070709001"
        '
        'lblStatic70_0
        '
        Me.lblStatic70_0.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic70_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic70_0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic70_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic70_0.Location = New System.Drawing.Point(0, 28)
        Me.lblStatic70_0.Name = "lblStatic70_0"
        Me.lblStatic70_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic70_0.Size = New System.Drawing.Size(184, 16)
        Me.lblStatic70_0.TabIndex = 294
        Me.lblStatic70_0.Text = "管理番号:"
        Me.lblStatic70_0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.cmdSave70)
        Me.Panel1.Controls.Add(Me.cmdNext70)
        Me.Panel1.Controls.Add(Me.cmdExit70)
        Me.Panel1.Location = New System.Drawing.Point(0, 563)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1067, 40)
        Me.Panel1.TabIndex = 340
        '
        'cmdSave70
        '
        Me.cmdSave70.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSave70.ForeColor = System.Drawing.Color.Black
        Me.cmdSave70.Location = New System.Drawing.Point(686, 3)
        Me.cmdSave70.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdSave70.Name = "cmdSave70"
        Me.cmdSave70.Size = New System.Drawing.Size(116, 29)
        Me.cmdSave70.TabIndex = 341
        Me.cmdSave70.Text = "保存"
        Me.cmdSave70.UseVisualStyleBackColor = True
        '
        'cmdNext70
        '
        Me.cmdNext70.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdNext70.ForeColor = System.Drawing.Color.Black
        Me.cmdNext70.Location = New System.Drawing.Point(938, 3)
        Me.cmdNext70.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdNext70.Name = "cmdNext70"
        Me.cmdNext70.Size = New System.Drawing.Size(116, 29)
        Me.cmdNext70.TabIndex = 343
        Me.cmdNext70.Text = "次へ"
        Me.cmdNext70.UseVisualStyleBackColor = True
        '
        'cmdExit70
        '
        Me.cmdExit70.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdExit70.ForeColor = System.Drawing.Color.Black
        Me.cmdExit70.Location = New System.Drawing.Point(813, 3)
        Me.cmdExit70.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdExit70.Name = "cmdExit70"
        Me.cmdExit70.Size = New System.Drawing.Size(116, 29)
        Me.cmdExit70.TabIndex = 342
        Me.cmdExit70.Text = "戻る"
        Me.cmdExit70.UseVisualStyleBackColor = True
        '
        'gboxBukken
        '
        Me.gboxBukken.AutoSize = True
        Me.gboxBukken.BackColor = System.Drawing.Color.GhostWhite
        Me.gboxBukken.Controls.Add(Me.flexBuzai)
        Me.gboxBukken.Controls.Add(Me.flexKouseiPAC)
        Me.gboxBukken.Controls.Add(Me.flexKousei)
        Me.gboxBukken.Controls.Add(Me.txtInput_6)
        Me.gboxBukken.Controls.Add(Me.lblStatic_17)
        Me.gboxBukken.Controls.Add(Me.txtInput_5)
        Me.gboxBukken.Controls.Add(Me.lblStatic_16)
        Me.gboxBukken.Controls.Add(Me.flexNotes)
        Me.gboxBukken.Controls.Add(Me.cmdTiku)
        Me.gboxBukken.Controls.Add(Me.fraStatic_4)
        Me.gboxBukken.Controls.Add(Me.fraStatic_0)
        Me.gboxBukken.Controls.Add(Me.dgView)
        Me.gboxBukken.Controls.Add(Me.cmdNots)
        Me.gboxBukken.Controls.Add(Me.txtInput_2)
        Me.gboxBukken.Controls.Add(Me.Label1)
        Me.gboxBukken.Controls.Add(Me.lblMess)
        Me.gboxBukken.Controls.Add(Me.lblStatic_5)
        Me.gboxBukken.Controls.Add(Me.lblStatic_4)
        Me.gboxBukken.Controls.Add(Me.cmdSyousai)
        Me.gboxBukken.Controls.Add(Me.fraStatic_7)
        Me.gboxBukken.Controls.Add(Me.fraStatic_2)
        Me.gboxBukken.Controls.Add(Me.txtDate)
        Me.gboxBukken.Controls.Add(Me.txtInput_0)
        Me.gboxBukken.Controls.Add(Me.txtInput_1)
        Me.gboxBukken.Controls.Add(Me.txtKanriNo)
        Me.gboxBukken.Controls.Add(Me.lblStatic_1)
        Me.gboxBukken.Controls.Add(Me.lblStatic_2)
        Me.gboxBukken.Controls.Add(Me.lblStatic_3)
        Me.gboxBukken.Controls.Add(Me.lblStatic_0)
        Me.gboxBukken.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.gboxBukken.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gboxBukken.ForeColor = System.Drawing.Color.Blue
        Me.gboxBukken.Location = New System.Drawing.Point(44, 66)
        Me.gboxBukken.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.gboxBukken.Name = "gboxBukken"
        Me.gboxBukken.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.gboxBukken.Size = New System.Drawing.Size(978, 385)
        Me.gboxBukken.TabIndex = 280
        Me.gboxBukken.TabStop = False
        Me.gboxBukken.Tag = ""
        Me.gboxBukken.Text = "【物件基本情報】"
        '
        'flexBuzai
        '
        Me.flexBuzai.ColumnInfo = "10,1,0,0,0,110,Columns:"
        Me.flexBuzai.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold)
        Me.flexBuzai.Location = New System.Drawing.Point(905, 156)
        Me.flexBuzai.Name = "flexBuzai"
        Me.flexBuzai.Rows.DefaultSize = 22
        Me.flexBuzai.Size = New System.Drawing.Size(57, 31)
        Me.flexBuzai.StyleInfo = resources.GetString("flexBuzai.StyleInfo")
        Me.flexBuzai.TabIndex = 328
        Me.flexBuzai.Visible = False
        '
        'flexKouseiPAC
        '
        Me.flexKouseiPAC.ColumnInfo = "10,1,0,0,0,110,Columns:"
        Me.flexKouseiPAC.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold)
        Me.flexKouseiPAC.Location = New System.Drawing.Point(905, 119)
        Me.flexKouseiPAC.Name = "flexKouseiPAC"
        Me.flexKouseiPAC.Rows.DefaultSize = 22
        Me.flexKouseiPAC.Size = New System.Drawing.Size(57, 31)
        Me.flexKouseiPAC.StyleInfo = resources.GetString("flexKouseiPAC.StyleInfo")
        Me.flexKouseiPAC.TabIndex = 327
        Me.flexKouseiPAC.Visible = False
        '
        'flexKousei
        '
        Me.flexKousei.ColumnInfo = "10,1,0,0,0,110,Columns:"
        Me.flexKousei.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold)
        Me.flexKousei.Location = New System.Drawing.Point(905, 82)
        Me.flexKousei.Name = "flexKousei"
        Me.flexKousei.Rows.DefaultSize = 22
        Me.flexKousei.Size = New System.Drawing.Size(57, 31)
        Me.flexKousei.StyleInfo = resources.GetString("flexKousei.StyleInfo")
        Me.flexKousei.TabIndex = 326
        Me.flexKousei.Visible = False
        '
        'txtInput_6
        '
        Me.txtInput_6.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtInput_6.Location = New System.Drawing.Point(842, 54)
        Me.txtInput_6.Name = "txtInput_6"
        Me.txtInput_6.Size = New System.Drawing.Size(80, 22)
        Me.txtInput_6.TabIndex = 323
        Me.txtInput_6.Text = "12345678"
        '
        'lblStatic_17
        '
        Me.lblStatic_17.AutoSize = True
        Me.lblStatic_17.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_17.ForeColor = System.Drawing.Color.Black
        Me.lblStatic_17.Location = New System.Drawing.Point(761, 56)
        Me.lblStatic_17.Name = "lblStatic_17"
        Me.lblStatic_17.Size = New System.Drawing.Size(75, 15)
        Me.lblStatic_17.TabIndex = 325
        Me.lblStatic_17.Text = "(提案No):"
        Me.lblStatic_17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtInput_5
        '
        Me.txtInput_5.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtInput_5.Location = New System.Drawing.Point(672, 54)
        Me.txtInput_5.Name = "txtInput_5"
        Me.txtInput_5.Size = New System.Drawing.Size(80, 22)
        Me.txtInput_5.TabIndex = 322
        Me.txtInput_5.Text = "12345678"
        '
        'lblStatic_16
        '
        Me.lblStatic_16.AutoSize = True
        Me.lblStatic_16.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_16.ForeColor = System.Drawing.Color.Black
        Me.lblStatic_16.Location = New System.Drawing.Point(530, 56)
        Me.lblStatic_16.Name = "lblStatic_16"
        Me.lblStatic_16.Size = New System.Drawing.Size(143, 15)
        Me.lblStatic_16.TabIndex = 324
        Me.lblStatic_16.Text = "Webハウズ(物件No):"
        Me.lblStatic_16.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'flexNotes
        '
        Me.flexNotes.ColumnInfo = "10,1,0,0,0,110,Columns:"
        Me.flexNotes.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold)
        Me.flexNotes.Location = New System.Drawing.Point(885, 41)
        Me.flexNotes.Name = "flexNotes"
        Me.flexNotes.Rows.DefaultSize = 22
        Me.flexNotes.Size = New System.Drawing.Size(57, 31)
        Me.flexNotes.StyleInfo = resources.GetString("flexNotes.StyleInfo")
        Me.flexNotes.TabIndex = 318
        Me.flexNotes.Visible = False
        '
        'cmdTiku
        '
        Me.cmdTiku.BackColor = System.Drawing.SystemColors.Control
        Me.cmdTiku.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTiku.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdTiku.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTiku.Location = New System.Drawing.Point(423, 274)
        Me.cmdTiku.Name = "cmdTiku"
        Me.cmdTiku.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTiku.Size = New System.Drawing.Size(176, 21)
        Me.cmdTiku.TabIndex = 317
        Me.cmdTiku.Text = "地域を都道府県から選択"
        Me.cmdTiku.UseVisualStyleBackColor = False
        '
        'fraStatic_4
        '
        Me.fraStatic_4.BackColor = System.Drawing.Color.Transparent
        Me.fraStatic_4.Controls.Add(Me.cmdKenzai)
        Me.fraStatic_4.Controls.Add(Me.lblKenzai)
        Me.fraStatic_4.Controls.Add(Me.lblStatic_6)
        Me.fraStatic_4.Controls.Add(Me.chkKenzai)
        Me.fraStatic_4.Controls.Add(Me.optKenzai_0)
        Me.fraStatic_4.Controls.Add(Me.optKenzai_1)
        Me.fraStatic_4.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.fraStatic_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraStatic_4.Location = New System.Drawing.Point(609, 200)
        Me.fraStatic_4.Name = "fraStatic_4"
        Me.fraStatic_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraStatic_4.Size = New System.Drawing.Size(353, 145)
        Me.fraStatic_4.TabIndex = 303
        Me.fraStatic_4.TabStop = False
        Me.fraStatic_4.Text = "天井裏の使用建材 ※"
        '
        'cmdKenzai
        '
        Me.cmdKenzai.AutoSize = True
        Me.cmdKenzai.BackColor = System.Drawing.SystemColors.Control
        Me.cmdKenzai.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKenzai.Enabled = False
        Me.cmdKenzai.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdKenzai.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKenzai.Location = New System.Drawing.Point(157, 58)
        Me.cmdKenzai.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdKenzai.Name = "cmdKenzai"
        Me.cmdKenzai.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKenzai.Size = New System.Drawing.Size(122, 24)
        Me.cmdKenzai.TabIndex = 339
        Me.cmdKenzai.Text = "記載文章変更"
        Me.cmdKenzai.UseVisualStyleBackColor = False
        '
        'lblKenzai
        '
        Me.lblKenzai.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKenzai.Enabled = False
        Me.lblKenzai.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKenzai.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKenzai.Location = New System.Drawing.Point(56, 103)
        Me.lblKenzai.Name = "lblKenzai"
        Me.lblKenzai.Size = New System.Drawing.Size(278, 16)
        Me.lblKenzai.TabIndex = 338
        Me.lblKenzai.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblStatic_6
        '
        Me.lblStatic_6.AutoSize = True
        Me.lblStatic_6.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_6.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_6.Location = New System.Drawing.Point(37, 84)
        Me.lblStatic_6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblStatic_6.Name = "lblStatic_6"
        Me.lblStatic_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_6.Size = New System.Drawing.Size(66, 13)
        Me.lblStatic_6.TabIndex = 337
        Me.lblStatic_6.Text = "記載文章："
        Me.lblStatic_6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkKenzai
        '
        Me.chkKenzai.AutoSize = True
        Me.chkKenzai.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkKenzai.Location = New System.Drawing.Point(188, 33)
        Me.chkKenzai.Name = "chkKenzai"
        Me.chkKenzai.Size = New System.Drawing.Size(96, 17)
        Me.chkKenzai.TabIndex = 336
        Me.chkKenzai.Text = "Ｆ☆☆☆☆"
        Me.chkKenzai.UseVisualStyleBackColor = True
        Me.chkKenzai.Visible = False
        '
        'optKenzai_0
        '
        Me.optKenzai_0.AutoSize = True
        Me.optKenzai_0.BackColor = System.Drawing.Color.Transparent
        Me.optKenzai_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optKenzai_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optKenzai_0.Location = New System.Drawing.Point(22, 30)
        Me.optKenzai_0.Name = "optKenzai_0"
        Me.optKenzai_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optKenzai_0.Size = New System.Drawing.Size(115, 19)
        Me.optKenzai_0.TabIndex = 78
        Me.optKenzai_0.TabStop = True
        Me.optKenzai_0.Text = "Ｆ☆☆☆未満"
        Me.optKenzai_0.UseVisualStyleBackColor = False
        '
        'optKenzai_1
        '
        Me.optKenzai_1.AutoSize = True
        Me.optKenzai_1.BackColor = System.Drawing.Color.Transparent
        Me.optKenzai_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optKenzai_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optKenzai_1.Location = New System.Drawing.Point(22, 60)
        Me.optKenzai_1.Name = "optKenzai_1"
        Me.optKenzai_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optKenzai_1.Size = New System.Drawing.Size(115, 19)
        Me.optKenzai_1.TabIndex = 79
        Me.optKenzai_1.TabStop = True
        Me.optKenzai_1.Text = "Ｆ☆☆☆以上"
        Me.optKenzai_1.UseVisualStyleBackColor = False
        '
        'fraStatic_0
        '
        Me.fraStatic_0.BackColor = System.Drawing.Color.Transparent
        Me.fraStatic_0.Controls.Add(Me.optLocation_7)
        Me.fraStatic_0.Controls.Add(Me.optLocation_6)
        Me.fraStatic_0.Controls.Add(Me.optLocation_5)
        Me.fraStatic_0.Controls.Add(Me.optLocation_4)
        Me.fraStatic_0.Controls.Add(Me.optLocation_3)
        Me.fraStatic_0.Controls.Add(Me.optLocation_2)
        Me.fraStatic_0.Controls.Add(Me.optLocation_1)
        Me.fraStatic_0.Controls.Add(Me.optLocation_0)
        Me.fraStatic_0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.fraStatic_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraStatic_0.Location = New System.Drawing.Point(56, 289)
        Me.fraStatic_0.Name = "fraStatic_0"
        Me.fraStatic_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraStatic_0.Size = New System.Drawing.Size(550, 56)
        Me.fraStatic_0.TabIndex = 296
        Me.fraStatic_0.TabStop = False
        Me.fraStatic_0.Text = "地域 ※"
        '
        'optLocation_7
        '
        Me.optLocation_7.AutoSize = True
        Me.optLocation_7.BackColor = System.Drawing.Color.Transparent
        Me.optLocation_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLocation_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLocation_7.Location = New System.Drawing.Point(500, 20)
        Me.optLocation_7.Name = "optLocation_7"
        Me.optLocation_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLocation_7.Size = New System.Drawing.Size(36, 19)
        Me.optLocation_7.TabIndex = 59
        Me.optLocation_7.TabStop = True
        Me.optLocation_7.Text = "８"
        Me.optLocation_7.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.optLocation_7.UseVisualStyleBackColor = False
        '
        'optLocation_6
        '
        Me.optLocation_6.AutoSize = True
        Me.optLocation_6.BackColor = System.Drawing.Color.Transparent
        Me.optLocation_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLocation_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLocation_6.Location = New System.Drawing.Point(430, 20)
        Me.optLocation_6.Name = "optLocation_6"
        Me.optLocation_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLocation_6.Size = New System.Drawing.Size(36, 19)
        Me.optLocation_6.TabIndex = 58
        Me.optLocation_6.TabStop = True
        Me.optLocation_6.Text = "７"
        Me.optLocation_6.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.optLocation_6.UseVisualStyleBackColor = False
        '
        'optLocation_5
        '
        Me.optLocation_5.AutoSize = True
        Me.optLocation_5.BackColor = System.Drawing.Color.Transparent
        Me.optLocation_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLocation_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLocation_5.Location = New System.Drawing.Point(360, 20)
        Me.optLocation_5.Name = "optLocation_5"
        Me.optLocation_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLocation_5.Size = New System.Drawing.Size(36, 19)
        Me.optLocation_5.TabIndex = 57
        Me.optLocation_5.TabStop = True
        Me.optLocation_5.Text = "６"
        Me.optLocation_5.TextImageRelation = System.Windows.Forms.TextImageRelation.TextBeforeImage
        Me.optLocation_5.UseVisualStyleBackColor = False
        '
        'optLocation_4
        '
        Me.optLocation_4.AutoSize = True
        Me.optLocation_4.BackColor = System.Drawing.Color.Transparent
        Me.optLocation_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLocation_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLocation_4.Location = New System.Drawing.Point(290, 20)
        Me.optLocation_4.Name = "optLocation_4"
        Me.optLocation_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLocation_4.Size = New System.Drawing.Size(36, 19)
        Me.optLocation_4.TabIndex = 56
        Me.optLocation_4.TabStop = True
        Me.optLocation_4.Text = "５"
        Me.optLocation_4.UseVisualStyleBackColor = False
        '
        'optLocation_3
        '
        Me.optLocation_3.AutoSize = True
        Me.optLocation_3.BackColor = System.Drawing.Color.Transparent
        Me.optLocation_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLocation_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLocation_3.Location = New System.Drawing.Point(220, 20)
        Me.optLocation_3.Name = "optLocation_3"
        Me.optLocation_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLocation_3.Size = New System.Drawing.Size(36, 19)
        Me.optLocation_3.TabIndex = 55
        Me.optLocation_3.TabStop = True
        Me.optLocation_3.Text = "４"
        Me.optLocation_3.UseVisualStyleBackColor = False
        '
        'optLocation_2
        '
        Me.optLocation_2.AutoSize = True
        Me.optLocation_2.BackColor = System.Drawing.Color.Transparent
        Me.optLocation_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLocation_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLocation_2.Location = New System.Drawing.Point(150, 20)
        Me.optLocation_2.Name = "optLocation_2"
        Me.optLocation_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLocation_2.Size = New System.Drawing.Size(36, 19)
        Me.optLocation_2.TabIndex = 54
        Me.optLocation_2.TabStop = True
        Me.optLocation_2.Text = "３"
        Me.optLocation_2.UseVisualStyleBackColor = False
        '
        'optLocation_1
        '
        Me.optLocation_1.AutoSize = True
        Me.optLocation_1.BackColor = System.Drawing.Color.Transparent
        Me.optLocation_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLocation_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLocation_1.Location = New System.Drawing.Point(80, 20)
        Me.optLocation_1.Name = "optLocation_1"
        Me.optLocation_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLocation_1.Size = New System.Drawing.Size(36, 19)
        Me.optLocation_1.TabIndex = 53
        Me.optLocation_1.TabStop = True
        Me.optLocation_1.Text = "２"
        Me.optLocation_1.UseVisualStyleBackColor = False
        '
        'optLocation_0
        '
        Me.optLocation_0.AutoSize = True
        Me.optLocation_0.BackColor = System.Drawing.Color.Transparent
        Me.optLocation_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optLocation_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optLocation_0.Location = New System.Drawing.Point(10, 20)
        Me.optLocation_0.Name = "optLocation_0"
        Me.optLocation_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optLocation_0.Size = New System.Drawing.Size(36, 19)
        Me.optLocation_0.TabIndex = 52
        Me.optLocation_0.TabStop = True
        Me.optLocation_0.Text = "１"
        Me.optLocation_0.UseVisualStyleBackColor = False
        '
        'dgView
        '
        Me.dgView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgView.Location = New System.Drawing.Point(704, 228)
        Me.dgView.Name = "dgView"
        Me.dgView.RowTemplate.Height = 21
        Me.dgView.Size = New System.Drawing.Size(258, 28)
        Me.dgView.TabIndex = 275
        Me.dgView.Visible = False
        '
        'cmdNots
        '
        Me.cmdNots.AutoSize = True
        Me.cmdNots.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNots.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNots.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdNots.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNots.Location = New System.Drawing.Point(721, 146)
        Me.cmdNots.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdNots.Name = "cmdNots"
        Me.cmdNots.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNots.Size = New System.Drawing.Size(160, 29)
        Me.cmdNots.TabIndex = 274
        Me.cmdNots.Text = "CSVデータ再読込"
        Me.cmdNots.UseVisualStyleBackColor = False
        Me.cmdNots.Visible = False
        '
        'txtInput_2
        '
        Me.txtInput_2.AcceptsReturn = True
        Me.txtInput_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtInput_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInput_2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtInput_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInput_2.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtInput_2.Location = New System.Drawing.Point(260, 288)
        Me.txtInput_2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtInput_2.MaxLength = 0
        Me.txtInput_2.Name = "txtInput_2"
        Me.txtInput_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInput_2.Size = New System.Drawing.Size(425, 22)
        Me.txtInput_2.TabIndex = 4
        Me.txtInput_2.Text = "都内某所○○○邸"
        Me.txtInput_2.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(46, 288)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(184, 16)
        Me.Label1.TabIndex = 273
        Me.Label1.Text = "見積書の宛先　　"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblMess
        '
        Me.lblMess.AutoSize = True
        Me.lblMess.BackColor = System.Drawing.Color.Transparent
        Me.lblMess.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMess.ForeColor = System.Drawing.Color.Blue
        Me.lblMess.Location = New System.Drawing.Point(61, 351)
        Me.lblMess.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMess.Name = "lblMess"
        Me.lblMess.Size = New System.Drawing.Size(519, 15)
        Me.lblMess.TabIndex = 272
        Me.lblMess.Text = "「※」 は必須入力項目です。 必ず入力 または 選択して下さい。"
        '
        'lblStatic_5
        '
        Me.lblStatic_5.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_5.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_5.Location = New System.Drawing.Point(32, 246)
        Me.lblStatic_5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblStatic_5.Name = "lblStatic_5"
        Me.lblStatic_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_5.Size = New System.Drawing.Size(184, 16)
        Me.lblStatic_5.TabIndex = 271
        Me.lblStatic_5.Text = "物件の階数選択 ※"
        Me.lblStatic_5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblStatic_4
        '
        Me.lblStatic_4.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_4.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_4.Location = New System.Drawing.Point(32, 202)
        Me.lblStatic_4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblStatic_4.Name = "lblStatic_4"
        Me.lblStatic_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_4.Size = New System.Drawing.Size(184, 16)
        Me.lblStatic_4.TabIndex = 270
        Me.lblStatic_4.Text = "電源: ※"
        Me.lblStatic_4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdSyousai
        '
        Me.cmdSyousai.BackColor = System.Drawing.SystemColors.Control
        Me.cmdSyousai.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSyousai.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSyousai.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSyousai.Location = New System.Drawing.Point(721, 105)
        Me.cmdSyousai.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdSyousai.Name = "cmdSyousai"
        Me.cmdSyousai.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSyousai.Size = New System.Drawing.Size(160, 29)
        Me.cmdSyousai.TabIndex = 8
        Me.cmdSyousai.Text = "物件情報詳細"
        Me.cmdSyousai.UseVisualStyleBackColor = False
        '
        'fraStatic_7
        '
        Me.fraStatic_7.BackColor = System.Drawing.Color.Transparent
        Me.fraStatic_7.Controls.Add(Me.optFloor_5)
        Me.fraStatic_7.Controls.Add(Me.optFloor_4)
        Me.fraStatic_7.Controls.Add(Me.optFloor_3)
        Me.fraStatic_7.Controls.Add(Me.optFloor_2)
        Me.fraStatic_7.Controls.Add(Me.optFloor_1)
        Me.fraStatic_7.Controls.Add(Me.optFloor_0)
        Me.fraStatic_7.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.fraStatic_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraStatic_7.Location = New System.Drawing.Point(247, 228)
        Me.fraStatic_7.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.fraStatic_7.Name = "fraStatic_7"
        Me.fraStatic_7.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.fraStatic_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraStatic_7.Size = New System.Drawing.Size(358, 43)
        Me.fraStatic_7.TabIndex = 3
        Me.fraStatic_7.TabStop = False
        '
        'optFloor_5
        '
        Me.optFloor_5.BackColor = System.Drawing.Color.Transparent
        Me.optFloor_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFloor_5.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optFloor_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFloor_5.Location = New System.Drawing.Point(260, 13)
        Me.optFloor_5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.optFloor_5.Name = "optFloor_5"
        Me.optFloor_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFloor_5.Size = New System.Drawing.Size(88, 27)
        Me.optFloor_5.TabIndex = 8
        Me.optFloor_5.Text = "カスタム"
        Me.optFloor_5.UseVisualStyleBackColor = False
        '
        'optFloor_4
        '
        Me.optFloor_4.BackColor = System.Drawing.Color.Transparent
        Me.optFloor_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFloor_4.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optFloor_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFloor_4.Location = New System.Drawing.Point(200, 13)
        Me.optFloor_4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.optFloor_4.Name = "optFloor_4"
        Me.optFloor_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFloor_4.Size = New System.Drawing.Size(59, 27)
        Me.optFloor_4.TabIndex = 7
        Me.optFloor_4.Text = "４Ｆ"
        Me.optFloor_4.UseVisualStyleBackColor = False
        '
        'optFloor_3
        '
        Me.optFloor_3.BackColor = System.Drawing.Color.Transparent
        Me.optFloor_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFloor_3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optFloor_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFloor_3.Location = New System.Drawing.Point(140, 13)
        Me.optFloor_3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.optFloor_3.Name = "optFloor_3"
        Me.optFloor_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFloor_3.Size = New System.Drawing.Size(64, 27)
        Me.optFloor_3.TabIndex = 6
        Me.optFloor_3.Text = "３Ｆ"
        Me.optFloor_3.UseVisualStyleBackColor = False
        '
        'optFloor_2
        '
        Me.optFloor_2.BackColor = System.Drawing.Color.Transparent
        Me.optFloor_2.Checked = True
        Me.optFloor_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFloor_2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optFloor_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFloor_2.Location = New System.Drawing.Point(80, 13)
        Me.optFloor_2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.optFloor_2.Name = "optFloor_2"
        Me.optFloor_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFloor_2.Size = New System.Drawing.Size(62, 27)
        Me.optFloor_2.TabIndex = 5
        Me.optFloor_2.TabStop = True
        Me.optFloor_2.Text = "２Ｆ"
        Me.optFloor_2.UseVisualStyleBackColor = False
        '
        'optFloor_1
        '
        Me.optFloor_1.BackColor = System.Drawing.Color.Transparent
        Me.optFloor_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFloor_1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optFloor_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFloor_1.Location = New System.Drawing.Point(11, 13)
        Me.optFloor_1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.optFloor_1.Name = "optFloor_1"
        Me.optFloor_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFloor_1.Size = New System.Drawing.Size(66, 27)
        Me.optFloor_1.TabIndex = 4
        Me.optFloor_1.Text = "１Ｆ"
        Me.optFloor_1.UseVisualStyleBackColor = False
        '
        'optFloor_0
        '
        Me.optFloor_0.BackColor = System.Drawing.Color.White
        Me.optFloor_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optFloor_0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optFloor_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optFloor_0.Location = New System.Drawing.Point(230, 3)
        Me.optFloor_0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.optFloor_0.Name = "optFloor_0"
        Me.optFloor_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optFloor_0.Size = New System.Drawing.Size(54, 13)
        Me.optFloor_0.TabIndex = 216
        Me.optFloor_0.Text = "ﾀﾞﾐｰ"
        Me.optFloor_0.UseVisualStyleBackColor = False
        Me.optFloor_0.Visible = False
        '
        'fraStatic_2
        '
        Me.fraStatic_2.BackColor = System.Drawing.Color.Transparent
        Me.fraStatic_2.Controls.Add(Me.optPowerSource_1)
        Me.fraStatic_2.Controls.Add(Me.optPowerSource_0)
        Me.fraStatic_2.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.fraStatic_2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.fraStatic_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraStatic_2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.fraStatic_2.Location = New System.Drawing.Point(247, 190)
        Me.fraStatic_2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.fraStatic_2.Name = "fraStatic_2"
        Me.fraStatic_2.Padding = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.fraStatic_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraStatic_2.Size = New System.Drawing.Size(266, 35)
        Me.fraStatic_2.TabIndex = 2
        Me.fraStatic_2.TabStop = False
        Me.fraStatic_2.UseCompatibleTextRendering = True
        '
        'optPowerSource_1
        '
        Me.optPowerSource_1.BackColor = System.Drawing.Color.Transparent
        Me.optPowerSource_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPowerSource_1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optPowerSource_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPowerSource_1.Location = New System.Drawing.Point(140, 9)
        Me.optPowerSource_1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.optPowerSource_1.Name = "optPowerSource_1"
        Me.optPowerSource_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPowerSource_1.Size = New System.Drawing.Size(90, 23)
        Me.optPowerSource_1.TabIndex = 3
        Me.optPowerSource_1.Text = "60Hz"
        Me.optPowerSource_1.UseVisualStyleBackColor = False
        '
        'optPowerSource_0
        '
        Me.optPowerSource_0.BackColor = System.Drawing.Color.Transparent
        Me.optPowerSource_0.Checked = True
        Me.optPowerSource_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optPowerSource_0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optPowerSource_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optPowerSource_0.Location = New System.Drawing.Point(22, 9)
        Me.optPowerSource_0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.optPowerSource_0.Name = "optPowerSource_0"
        Me.optPowerSource_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optPowerSource_0.Size = New System.Drawing.Size(74, 23)
        Me.optPowerSource_0.TabIndex = 3
        Me.optPowerSource_0.TabStop = True
        Me.optPowerSource_0.Text = "50Hz"
        Me.optPowerSource_0.UseVisualStyleBackColor = False
        '
        'txtDate
        '
        Me.txtDate.AcceptsReturn = True
        Me.txtDate.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtDate.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDate.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtDate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDate.Location = New System.Drawing.Point(780, 13)
        Me.txtDate.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtDate.MaxLength = 0
        Me.txtDate.Name = "txtDate"
        Me.txtDate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDate.Size = New System.Drawing.Size(128, 22)
        Me.txtDate.TabIndex = 267
        Me.txtDate.TabStop = False
        Me.txtDate.Text = "2007/07/10"
        '
        'txtInput_0
        '
        Me.txtInput_0.AcceptsReturn = True
        Me.txtInput_0.BackColor = System.Drawing.Color.White
        Me.txtInput_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInput_0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtInput_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInput_0.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtInput_0.Location = New System.Drawing.Point(247, 112)
        Me.txtInput_0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtInput_0.MaxLength = 0
        Me.txtInput_0.Name = "txtInput_0"
        Me.txtInput_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInput_0.Size = New System.Drawing.Size(216, 22)
        Me.txtInput_0.TabIndex = 0
        Me.txtInput_0.Text = "山田"
        '
        'txtInput_1
        '
        Me.txtInput_1.AcceptsReturn = True
        Me.txtInput_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtInput_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInput_1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtInput_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInput_1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtInput_1.Location = New System.Drawing.Point(247, 156)
        Me.txtInput_1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtInput_1.MaxLength = 0
        Me.txtInput_1.Name = "txtInput_1"
        Me.txtInput_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInput_1.Size = New System.Drawing.Size(425, 22)
        Me.txtInput_1.TabIndex = 1
        Me.txtInput_1.Text = "都内某所○○○邸"
        '
        'txtKanriNo
        '
        Me.txtKanriNo.AcceptsReturn = True
        Me.txtKanriNo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtKanriNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKanriNo.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtKanriNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKanriNo.Location = New System.Drawing.Point(247, 54)
        Me.txtKanriNo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.txtKanriNo.MaxLength = 0
        Me.txtKanriNo.Name = "txtKanriNo"
        Me.txtKanriNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKanriNo.Size = New System.Drawing.Size(148, 22)
        Me.txtKanriNo.TabIndex = 260
        Me.txtKanriNo.TabStop = False
        Me.txtKanriNo.Text = "M-070709001"
        '
        'lblStatic_1
        '
        Me.lblStatic_1.AutoSize = True
        Me.lblStatic_1.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_1.Location = New System.Drawing.Point(693, 17)
        Me.lblStatic_1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblStatic_1.Name = "lblStatic_1"
        Me.lblStatic_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_1.Size = New System.Drawing.Size(55, 15)
        Me.lblStatic_1.TabIndex = 266
        Me.lblStatic_1.Text = "編集日"
        '
        'lblStatic_2
        '
        Me.lblStatic_2.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_2.Location = New System.Drawing.Point(32, 115)
        Me.lblStatic_2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblStatic_2.Name = "lblStatic_2"
        Me.lblStatic_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_2.Size = New System.Drawing.Size(184, 16)
        Me.lblStatic_2.TabIndex = 261
        Me.lblStatic_2.Text = "換気プラン作成者: "
        Me.lblStatic_2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblStatic_3
        '
        Me.lblStatic_3.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_3.Location = New System.Drawing.Point(32, 158)
        Me.lblStatic_3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblStatic_3.Name = "lblStatic_3"
        Me.lblStatic_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_3.Size = New System.Drawing.Size(184, 16)
        Me.lblStatic_3.TabIndex = 268
        Me.lblStatic_3.Text = "物件名: "
        Me.lblStatic_3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblStatic_0
        '
        Me.lblStatic_0.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_0.Location = New System.Drawing.Point(32, 56)
        Me.lblStatic_0.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblStatic_0.Name = "lblStatic_0"
        Me.lblStatic_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_0.Size = New System.Drawing.Size(184, 16)
        Me.lblStatic_0.TabIndex = 259
        Me.lblStatic_0.Text = "管理番号:"
        Me.lblStatic_0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'eboxsystem
        '
        Me.eboxsystem.BackColor = System.Drawing.Color.GhostWhite
        Me.eboxsystem.Controls.Add(Me.lblStatic_15)
        Me.eboxsystem.Controls.Add(Me.txtInput_4)
        Me.eboxsystem.Controls.Add(Me.txtInput_3)
        Me.eboxsystem.Controls.Add(Me.lblStatic_14)
        Me.eboxsystem.Controls.Add(Me.fraDuctHinSw)
        Me.eboxsystem.Controls.Add(Me.optSystem_1)
        Me.eboxsystem.Controls.Add(Me.optSystem_0)
        Me.eboxsystem.Location = New System.Drawing.Point(44, 460)
        Me.eboxsystem.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.eboxsystem.Name = "eboxsystem"
        Me.eboxsystem.Size = New System.Drawing.Size(978, 150)
        Me.eboxsystem.TabIndex = 340
        Me.eboxsystem.TabStop = False
        Me.eboxsystem.Text = "【設計方法選択】"
        '
        'lblStatic_15
        '
        Me.lblStatic_15.AutoSize = True
        Me.lblStatic_15.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_15.ForeColor = System.Drawing.Color.Black
        Me.lblStatic_15.Location = New System.Drawing.Point(464, 88)
        Me.lblStatic_15.Name = "lblStatic_15"
        Me.lblStatic_15.Size = New System.Drawing.Size(56, 15)
        Me.lblStatic_15.TabIndex = 17
        Me.lblStatic_15.Text = "　　メモ:"
        Me.lblStatic_15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtInput_4
        '
        Me.txtInput_4.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtInput_4.Location = New System.Drawing.Point(528, 70)
        Me.txtInput_4.Multiline = True
        Me.txtInput_4.Name = "txtInput_4"
        Me.txtInput_4.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtInput_4.Size = New System.Drawing.Size(421, 60)
        Me.txtInput_4.TabIndex = 19
        Me.txtInput_4.Text = "１２３" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "４５６" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "７８９" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "０１２"
        '
        'txtInput_3
        '
        Me.txtInput_3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtInput_3.Location = New System.Drawing.Point(528, 32)
        Me.txtInput_3.Name = "txtInput_3"
        Me.txtInput_3.Size = New System.Drawing.Size(421, 22)
        Me.txtInput_3.TabIndex = 18
        Me.txtInput_3.Text = "１２３４５６７８９０１２３４５６７８９０１２３４５６７８９０"
        '
        'lblStatic_14
        '
        Me.lblStatic_14.AutoSize = True
        Me.lblStatic_14.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_14.ForeColor = System.Drawing.Color.Black
        Me.lblStatic_14.Location = New System.Drawing.Point(464, 35)
        Me.lblStatic_14.Name = "lblStatic_14"
        Me.lblStatic_14.Size = New System.Drawing.Size(57, 15)
        Me.lblStatic_14.TabIndex = 16
        Me.lblStatic_14.Text = "コメント:"
        Me.lblStatic_14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'fraDuctHinSw
        '
        Me.fraDuctHinSw.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.fraDuctHinSw.Controls.Add(Me.cmdDuctHin)
        Me.fraDuctHinSw.Controls.Add(Me.chkDuctHinSw)
        Me.fraDuctHinSw.Controls.Add(Me.Label3)
        Me.fraDuctHinSw.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.fraDuctHinSw.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraDuctHinSw.Location = New System.Drawing.Point(960, 13)
        Me.fraDuctHinSw.Name = "fraDuctHinSw"
        Me.fraDuctHinSw.Size = New System.Drawing.Size(475, 105)
        Me.fraDuctHinSw.TabIndex = 11
        Me.fraDuctHinSw.Visible = False
        '
        'cmdDuctHin
        '
        Me.cmdDuctHin.AutoSize = True
        Me.cmdDuctHin.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDuctHin.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdDuctHin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDuctHin.Location = New System.Drawing.Point(253, 56)
        Me.cmdDuctHin.Name = "cmdDuctHin"
        Me.cmdDuctHin.Size = New System.Drawing.Size(203, 26)
        Me.cmdDuctHin.TabIndex = 2
        Me.cmdDuctHin.Text = "品番取得＆ダクト品番設定"
        Me.cmdDuctHin.UseVisualStyleBackColor = False
        '
        'chkDuctHinSw
        '
        Me.chkDuctHinSw.AutoSize = True
        Me.chkDuctHinSw.Location = New System.Drawing.Point(53, 60)
        Me.chkDuctHinSw.Name = "chkDuctHinSw"
        Me.chkDuctHinSw.Size = New System.Drawing.Size(145, 19)
        Me.chkDuctHinSw.TabIndex = 1
        Me.chkDuctHinSw.Text = "10m以下で見積る"
        Me.chkDuctHinSw.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(31, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(130, 15)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "断熱ﾁｭｰﾌﾞφ100"
        '
        'optSystem_1
        '
        Me.optSystem_1.AutoSize = True
        Me.optSystem_1.BackColor = System.Drawing.Color.Transparent
        Me.optSystem_1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optSystem_1.ForeColor = System.Drawing.Color.Black
        Me.optSystem_1.Location = New System.Drawing.Point(69, 90)
        Me.optSystem_1.Name = "optSystem_1"
        Me.optSystem_1.Size = New System.Drawing.Size(212, 34)
        Me.optSystem_1.TabIndex = 10
        Me.optSystem_1.Text = "自由設計（ダクトあり）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " ※ 気調システムなど"
        Me.optSystem_1.UseVisualStyleBackColor = False
        '
        'optSystem_0
        '
        Me.optSystem_0.AutoSize = True
        Me.optSystem_0.BackColor = System.Drawing.Color.Transparent
        Me.optSystem_0.Checked = True
        Me.optSystem_0.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optSystem_0.ForeColor = System.Drawing.Color.Black
        Me.optSystem_0.Location = New System.Drawing.Point(69, 31)
        Me.optSystem_0.Name = "optSystem_0"
        Me.optSystem_0.Size = New System.Drawing.Size(314, 34)
        Me.optSystem_0.TabIndex = 9
        Me.optSystem_0.TabStop = True
        Me.optSystem_0.Text = "簡易設計（ダクトなし）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " ※ Q-hiﾌｧﾝ、ﾊﾟｲﾌﾟﾌｧﾝ、天埋扇など"
        Me.optSystem_0.UseVisualStyleBackColor = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(10.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackgroundImage = Global.EFanPlanPh00.My.Resources.Resources.BackStoneLight
        Me.ClientSize = New System.Drawing.Size(1058, 686)
        Me.Controls.Add(Me.gboxBukken)
        Me.Controls.Add(Me.eboxsystem)
        Me.Controls.Add(Me.panEco)
        Me.Controls.Add(Me.tlsMenu)
        Me.Controls.Add(Me.stbMain)
        Me.Controls.Add(Me.picPageBukken70)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ForeColor = System.Drawing.Color.Blue
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "V-upⅢ いい換気プラン - 物件情報"
        Me.stbMain.ResumeLayout(False)
        Me.stbMain.PerformLayout()
        Me.tlsMenu.ResumeLayout(False)
        Me.tlsMenu.PerformLayout()
        Me.panEco.ResumeLayout(False)
        Me.picPageBukken70.ResumeLayout(False)
        Me.gboxBukken70_2.ResumeLayout(False)
        Me.gboxBukken70_2.PerformLayout()
        Me.gboxBukken70_1.ResumeLayout(False)
        Me.gboxBukken70_1.PerformLayout()
        Me.gboxBukken70_0.ResumeLayout(False)
        Me.gboxBukken70_0.PerformLayout()
        Me.fraStatic70_0.ResumeLayout(False)
        Me.fraStatic70_0.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.fraStatic70_4.ResumeLayout(False)
        Me.fraStatic70_4.PerformLayout()
        Me.fraStatic70_2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.gboxBukken.ResumeLayout(False)
        Me.gboxBukken.PerformLayout()
        CType(Me.flexBuzai, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexKouseiPAC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexKousei, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexNotes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraStatic_4.ResumeLayout(False)
        Me.fraStatic_4.PerformLayout()
        Me.fraStatic_0.ResumeLayout(False)
        Me.fraStatic_0.PerformLayout()
        CType(Me.dgView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraStatic_7.ResumeLayout(False)
        Me.fraStatic_2.ResumeLayout(False)
        Me.eboxsystem.ResumeLayout(False)
        Me.eboxsystem.PerformLayout()
        Me.fraDuctHinSw.ResumeLayout(False)
        Me.fraDuctHinSw.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
