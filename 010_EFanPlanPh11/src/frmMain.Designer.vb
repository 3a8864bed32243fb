Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'コンピュータを使用して変更できます。
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.flexZumen = New System.Windows.Forms.DataGridView()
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
        Me.stbMain = New System.Windows.Forms.StatusStrip()
        Me.stbMainLabel_0 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.panEco = New System.Windows.Forms.Panel()
        Me.fraAll = New System.Windows.Forms.GroupBox()
        Me.chkSyu_4 = New System.Windows.Forms.CheckBox()
        Me.chkSyu_3 = New System.Windows.Forms.CheckBox()
        Me.chkSyu_2 = New System.Windows.Forms.CheckBox()
        Me.chkSyu_1 = New System.Windows.Forms.CheckBox()
        Me.chkSyu_0 = New System.Windows.Forms.CheckBox()
        Me.cmdPreview_9 = New System.Windows.Forms.Button()
        Me.flexDuctSyuList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.chkSyu_9 = New System.Windows.Forms.CheckBox()
        Me.chkSankou = New System.Windows.Forms.CheckBox()
        Me.cmdPreview_8 = New System.Windows.Forms.Button()
        Me.lblMes = New System.Windows.Forms.Label()
        Me.chkSyu_8 = New System.Windows.Forms.CheckBox()
        Me.chkSyu_7 = New System.Windows.Forms.CheckBox()
        Me.chkSyu_6 = New System.Windows.Forms.CheckBox()
        Me.flexAreaCalc_3 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexAreaCalc_1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.chkSyu_5 = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmdAllPrint = New System.Windows.Forms.Button()
        Me.cmdAllExcel = New System.Windows.Forms.Button()
        Me.optDocExcel_1 = New System.Windows.Forms.RadioButton()
        Me.optDocExcel_0 = New System.Windows.Forms.RadioButton()
        Me.flexAreaCalc_6 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexAreaCalc_4 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexAreaCalc_5 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexAreaCalc_2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmdPrint_5 = New System.Windows.Forms.Button()
        Me.cmdPrint_6 = New System.Windows.Forms.Button()
        Me.lblStatic9_11 = New System.Windows.Forms.Label()
        Me.lblStatic9_7 = New System.Windows.Forms.Label()
        Me.flexKikiList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.panMitu = New System.Windows.Forms.Panel()
        Me.lblMituLog = New System.Windows.Forms.Label()
        Me.lblHandIn = New System.Windows.Forms.Label()
        Me.cmdDuctHin = New System.Windows.Forms.Button()
        Me.cmdSitei = New System.Windows.Forms.Button()
        Me.cmdMitu = New System.Windows.Forms.Button()
        Me.cmdHyousi = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdExcel_0 = New System.Windows.Forms.Button()
        Me.cmdPrint_0 = New System.Windows.Forms.Button()
        Me.cmdPreview_0 = New System.Windows.Forms.Button()
        Me.fraTax = New System.Windows.Forms.GroupBox()
        Me.chkEst = New System.Windows.Forms.CheckBox()
        Me.optTax_1 = New System.Windows.Forms.RadioButton()
        Me.optTax_0 = New System.Windows.Forms.RadioButton()
        Me.panCalc = New System.Windows.Forms.Panel()
        Me.lstNotch10 = New System.Windows.Forms.ListBox()
        Me.cboNotchKAll = New System.Windows.Forms.ComboBox()
        Me.chkKyokuPrn = New System.Windows.Forms.CheckBox()
        Me.fraRASA = New System.Windows.Forms.GroupBox()
        Me.lblRASA = New System.Windows.Forms.Label()
        Me.optRASA_1 = New System.Windows.Forms.RadioButton()
        Me.optRASA_0 = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdExcel_1 = New System.Windows.Forms.Button()
        Me.cmdPrint_1 = New System.Windows.Forms.Button()
        Me.cmdPreview_1 = New System.Windows.Forms.Button()
        Me.picSankou = New System.Windows.Forms.PictureBox()
        Me.panPlan1 = New System.Windows.Forms.Panel()
        Me.cmdPlanTitle = New System.Windows.Forms.Button()
        Me.fraZumenA = New System.Windows.Forms.GroupBox()
        Me.chkZumenA_3 = New System.Windows.Forms.CheckBox()
        Me.chkZumenA_2 = New System.Windows.Forms.CheckBox()
        Me.chkZumenA_1 = New System.Windows.Forms.CheckBox()
        Me.chkZumenA_0 = New System.Windows.Forms.CheckBox()
        Me.cmdPlanDel = New System.Windows.Forms.Button()
        Me.chkPrnSize = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.fraZumen = New System.Windows.Forms.GroupBox()
        Me.chkZumen_3 = New System.Windows.Forms.CheckBox()
        Me.chkZumen_2 = New System.Windows.Forms.CheckBox()
        Me.chkZumen_1 = New System.Windows.Forms.CheckBox()
        Me.chkZumen_0 = New System.Windows.Forms.CheckBox()
        Me.cmdJpeg_1 = New System.Windows.Forms.Button()
        Me.flexRoomEdit1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmdPrint_3 = New System.Windows.Forms.Button()
        Me.cmdPreview_3 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdJpeg_0 = New System.Windows.Forms.Button()
        Me.cmdPrint_2 = New System.Windows.Forms.Button()
        Me.cmdPreview_2 = New System.Windows.Forms.Button()
        Me.picImage = New System.Windows.Forms.PictureBox()
        Me.fraMess = New System.Windows.Forms.Panel()
        Me.lblProcess = New System.Windows.Forms.Label()
        Me.lblMess = New System.Windows.Forms.Label()
        Me.panSiyou = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cmdWeb = New System.Windows.Forms.Button()
        Me.panKiki = New System.Windows.Forms.Panel()
        Me.cmdExcel_2 = New System.Windows.Forms.Button()
        Me.cmdPrint_4 = New System.Windows.Forms.Button()
        Me.cmdPreview_4 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.txtPlanName = New System.Windows.Forms.TextBox()
        Me.lblStatic9_6 = New System.Windows.Forms.Label()
        Me.lblPlanName = New System.Windows.Forms.Label()
        Me.lblStatic9_5 = New System.Windows.Forms.Label()
        Me.lblKanriNo = New System.Windows.Forms.Label()
        Me.lblStatic9_0 = New System.Windows.Forms.Label()
        Me.lblKenmei = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.flexSelect = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexOther = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.leadSave = New AxTalsaZa.AxLEAD()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.flexSymbolList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblHelp_2 = New System.Windows.Forms.Label()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.cmdDataOut = New System.Windows.Forms.Button()
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog()
        Me.txtFileName = New System.Windows.Forms.TextBox()
        Me.flexKiki = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.panRoom = New System.Windows.Forms.Panel()
        Me.cmdPreview_5 = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.panKikiList = New System.Windows.Forms.Panel()
        Me.cmdPreview_6 = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.flexRoom = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexAreaCalc = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cboNotch = New System.Windows.Forms.ComboBox()
        Me.lstNotchOnOff = New System.Windows.Forms.ListBox()
        Me.flexSystem2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexBuzai = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexDuctA = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexDuctB = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lstRoom2 = New System.Windows.Forms.ListBox()
        Me.lstFloor = New System.Windows.Forms.ListBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.fraENE = New System.Windows.Forms.GroupBox()
        Me.chkENE_1 = New System.Windows.Forms.CheckBox()
        Me.chkENE_0 = New System.Windows.Forms.CheckBox()
        Me.lblENE = New System.Windows.Forms.Label()
        Me.cmdPreview_7 = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.leadSub = New AxTalsaZa.AxLEAD()
        Me.flexKouseiPAC = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexKousei = New C1.Win.C1FlexGrid.C1FlexGrid()
        CType(Me.flexZumen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlsMenu.SuspendLayout()
        Me.stbMain.SuspendLayout()
        Me.panEco.SuspendLayout()
        Me.fraAll.SuspendLayout()
        CType(Me.flexDuctSyuList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexAreaCalc_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexAreaCalc_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexAreaCalc_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexAreaCalc_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexAreaCalc_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexAreaCalc_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexKikiList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panMitu.SuspendLayout()
        Me.fraTax.SuspendLayout()
        Me.panCalc.SuspendLayout()
        Me.fraRASA.SuspendLayout()
        CType(Me.picSankou, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panPlan1.SuspendLayout()
        Me.fraZumenA.SuspendLayout()
        Me.fraZumen.SuspendLayout()
        CType(Me.flexRoomEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraMess.SuspendLayout()
        Me.panSiyou.SuspendLayout()
        Me.panKiki.SuspendLayout()
        CType(Me.flexSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexOther, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.leadSave, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexSymbolList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexKiki, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panRoom.SuspendLayout()
        Me.panKikiList.SuspendLayout()
        CType(Me.flexRoom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexAreaCalc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexSystem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexBuzai, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexDuctA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexDuctB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.fraENE.SuspendLayout()
        CType(Me.leadSub, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexKouseiPAC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexKousei, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        'flexZumen
        Me.flexZumen.AllowUserToDeleteRows = False
        Me.flexZumen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.flexZumen.Location = New System.Drawing.Point(503, 513)
        Me.flexZumen.Name = "flexZumen"
        Me.flexZumen.ReadOnly = True
        Me.flexZumen.RowTemplate.Height = 21
        Me.flexZumen.Size = New System.Drawing.Size(311, 128)
        Me.flexZumen.TabIndex = 327
        Me.flexZumen.Visible = False
        'tlsMenu
        Me.tlsMenu.AutoSize = False
        Me.tlsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlsMenuBtn1, Me.ToolStripSeparator1, Me.tlsMenuBtn2, Me.ToolStripSeparator2, Me.tlsMenuBtn3, Me.ToolStripSeparator3, Me.tlsMenuBtn4, Me.ToolStripSeparator4, Me.tlsMenuBtn5, Me.ToolStripSeparator5, Me.tlsMenuBtn51, Me.ToolStripSeparator51, Me.tlsMenuBtn52, Me.ToolStripSeparator52, Me.tlsMenuBtn53, Me.ToolStripSeparator53, Me.tlsMenuBtn6, Me.ToolStripSeparator6, Me.tlsMenuBtn7, Me.ToolStripSeparator7, Me.tlsMenuBtn8, Me.tlsMenuSpr, Me.tlsMenuProgBar})
        Me.tlsMenu.Location = New System.Drawing.Point(0, 0)
        Me.tlsMenu.Name = "tlsMenu"
        Me.tlsMenu.Size = New System.Drawing.Size(952, 53)
        Me.tlsMenu.TabIndex = 328
        Me.tlsMenu.Text = "ToolStrip1"
        'tlsMenuBtn1
        Me.tlsMenuBtn1.AutoSize = False
        Me.tlsMenuBtn1.BackColor = System.Drawing.SystemColors.Control
        Me.tlsMenuBtn1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlsMenuBtn1.ForeColor = System.Drawing.Color.Black
        Me.tlsMenuBtn1.ImageTransparentColor = System.Drawing.SystemColors.Control
        Me.tlsMenuBtn1.Name = "tlsMenuBtn1"
        Me.tlsMenuBtn1.Size = New System.Drawing.Size(76, 50)
        Me.tlsMenuBtn1.Text = "処理メニュー"
        'ToolStripSeparator1
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 53)
        'tlsMenuBtn2
        Me.tlsMenuBtn2.AutoSize = False
        Me.tlsMenuBtn2.BackColor = System.Drawing.SystemColors.Control
        Me.tlsMenuBtn2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlsMenuBtn2.ForeColor = System.Drawing.Color.Black
        Me.tlsMenuBtn2.Image = CType(resources.GetObject("tlsMenuBtn2.Image"), System.Drawing.Image)
        Me.tlsMenuBtn2.ImageTransparentColor = System.Drawing.SystemColors.Control
        Me.tlsMenuBtn2.Name = "tlsMenuBtn2"
        Me.tlsMenuBtn2.Size = New System.Drawing.Size(80, 50)
        Me.tlsMenuBtn2.Text = "物件情報"
        'ToolStripSeparator2
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 53)
        'tlsMenuBtn3
        Me.tlsMenuBtn3.AutoSize = False
        Me.tlsMenuBtn3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlsMenuBtn3.ForeColor = System.Drawing.Color.Black
        Me.tlsMenuBtn3.Image = CType(resources.GetObject("tlsMenuBtn3.Image"), System.Drawing.Image)
        Me.tlsMenuBtn3.ImageTransparentColor = System.Drawing.SystemColors.Control
        Me.tlsMenuBtn3.Name = "tlsMenuBtn3"
        Me.tlsMenuBtn3.Size = New System.Drawing.Size(80, 50)
        Me.tlsMenuBtn3.Text = "図面設定"
        'ToolStripSeparator3
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 53)
        'tlsMenuBtn4
        Me.tlsMenuBtn4.AutoSize = False
        Me.tlsMenuBtn4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlsMenuBtn4.ForeColor = System.Drawing.Color.Black
        Me.tlsMenuBtn4.Image = CType(resources.GetObject("tlsMenuBtn4.Image"), System.Drawing.Image)
        Me.tlsMenuBtn4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsMenuBtn4.Name = "tlsMenuBtn4"
        Me.tlsMenuBtn4.Size = New System.Drawing.Size(80, 50)
        Me.tlsMenuBtn4.Text = "部屋設定"
        'ToolStripSeparator4
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 53)
        'tlsMenuBtn5
        Me.tlsMenuBtn5.AutoSize = False
        Me.tlsMenuBtn5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlsMenuBtn5.ForeColor = System.Drawing.Color.Black
        Me.tlsMenuBtn5.Image = CType(resources.GetObject("tlsMenuBtn5.Image"), System.Drawing.Image)
        Me.tlsMenuBtn5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsMenuBtn5.Name = "tlsMenuBtn5"
        Me.tlsMenuBtn5.Size = New System.Drawing.Size(80, 50)
        Me.tlsMenuBtn5.Text = "機器設定"
        'ToolStripSeparator5
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 53)
        'tlsMenuBtn51
        Me.tlsMenuBtn51.AutoSize = False
        Me.tlsMenuBtn51.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlsMenuBtn51.Image = CType(resources.GetObject("tlsMenuBtn51.Image"), System.Drawing.Image)
        Me.tlsMenuBtn51.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsMenuBtn51.Name = "tlsMenuBtn51"
        Me.tlsMenuBtn51.Size = New System.Drawing.Size(80, 50)
        Me.tlsMenuBtn51.Text = "プランニング"
        'ToolStripSeparator51
        Me.ToolStripSeparator51.Name = "ToolStripSeparator51"
        Me.ToolStripSeparator51.Size = New System.Drawing.Size(6, 53)
        'tlsMenuBtn52
        Me.tlsMenuBtn52.AutoSize = False
        Me.tlsMenuBtn52.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlsMenuBtn52.Image = CType(resources.GetObject("tlsMenuBtn52.Image"), System.Drawing.Image)
        Me.tlsMenuBtn52.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsMenuBtn52.Name = "tlsMenuBtn52"
        Me.tlsMenuBtn52.Size = New System.Drawing.Size(80, 50)
        Me.tlsMenuBtn52.Text = "詳細確認設定"
        'ToolStripSeparator52
        Me.ToolStripSeparator52.Name = "ToolStripSeparator52"
        Me.ToolStripSeparator52.Size = New System.Drawing.Size(6, 53)
        'tlsMenuBtn53
        Me.tlsMenuBtn53.AutoSize = False
        Me.tlsMenuBtn53.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlsMenuBtn53.Image = CType(resources.GetObject("tlsMenuBtn53.Image"), System.Drawing.Image)
        Me.tlsMenuBtn53.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsMenuBtn53.Name = "tlsMenuBtn53"
        Me.tlsMenuBtn53.Size = New System.Drawing.Size(80, 50)
        Me.tlsMenuBtn53.Text = "換気計算判定"
        'ToolStripSeparator53
        Me.ToolStripSeparator53.Name = "ToolStripSeparator53"
        Me.ToolStripSeparator53.Size = New System.Drawing.Size(6, 53)
        'tlsMenuBtn6
        Me.tlsMenuBtn6.AutoSize = False
        Me.tlsMenuBtn6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlsMenuBtn6.ForeColor = System.Drawing.Color.Black
        Me.tlsMenuBtn6.Image = CType(resources.GetObject("tlsMenuBtn6.Image"), System.Drawing.Image)
        Me.tlsMenuBtn6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsMenuBtn6.Name = "tlsMenuBtn6"
        Me.tlsMenuBtn6.Size = New System.Drawing.Size(80, 50)
        Me.tlsMenuBtn6.Text = "申請用プラン図"
        'ToolStripSeparator6
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 53)
        'tlsMenuBtn7
        Me.tlsMenuBtn7.AutoSize = False
        Me.tlsMenuBtn7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlsMenuBtn7.ForeColor = System.Drawing.Color.Black
        Me.tlsMenuBtn7.Image = CType(resources.GetObject("tlsMenuBtn7.Image"), System.Drawing.Image)
        Me.tlsMenuBtn7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsMenuBtn7.Name = "tlsMenuBtn7"
        Me.tlsMenuBtn7.Size = New System.Drawing.Size(80, 50)
        Me.tlsMenuBtn7.Text = "客先用プラン図"
        Me.tlsMenuBtn7.ToolTipText = "客先用プラン図"
        'ToolStripSeparator7
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 53)
        'tlsMenuBtn8
        Me.tlsMenuBtn8.AutoSize = False
        Me.tlsMenuBtn8.Checked = True
        Me.tlsMenuBtn8.CheckState = System.Windows.Forms.CheckState.Checked
        Me.tlsMenuBtn8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tlsMenuBtn8.ForeColor = System.Drawing.Color.Black
        Me.tlsMenuBtn8.Image = CType(resources.GetObject("tlsMenuBtn8.Image"), System.Drawing.Image)
        Me.tlsMenuBtn8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsMenuBtn8.Name = "tlsMenuBtn8"
        Me.tlsMenuBtn8.Size = New System.Drawing.Size(80, 50)
        Me.tlsMenuBtn8.Text = "帳票印刷"
        'tlsMenuSpr
        Me.tlsMenuSpr.Name = "tlsMenuSpr"
        Me.tlsMenuSpr.Size = New System.Drawing.Size(6, 53)
        'tlsMenuProgBar
        Me.tlsMenuProgBar.AutoSize = False
        Me.tlsMenuProgBar.Name = "tlsMenuProgBar"
        Me.tlsMenuProgBar.Size = New System.Drawing.Size(10, 30)
        Me.tlsMenuProgBar.Visible = False
        'stbMain
        Me.stbMain.AutoSize = False
        Me.stbMain.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.stbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stbMainLabel_0})
        Me.stbMain.Location = New System.Drawing.Point(0, 664)
        Me.stbMain.Name = "stbMain"
        Me.stbMain.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.stbMain.Size = New System.Drawing.Size(952, 22)
        Me.stbMain.TabIndex = 329
        Me.stbMain.Text = "StatusStrip1"
        'stbMainLabel_0
        Me.stbMainLabel_0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.stbMainLabel_0.Name = "stbMainLabel_0"
        Me.stbMainLabel_0.Size = New System.Drawing.Size(190, 17)
        Me.stbMainLabel_0.Text = "【物件情報】　物件情報を入力します。"
        'panEco
        Me.panEco.BackColor = System.Drawing.Color.Transparent
        Me.panEco.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panEco.Controls.Add(Me.fraAll)
        Me.panEco.Controls.Add(Me.cmdPreview_9)
        Me.panEco.Controls.Add(Me.flexDuctSyuList)
        Me.panEco.Controls.Add(Me.chkSyu_9)
        Me.panEco.Controls.Add(Me.chkSankou)
        Me.panEco.Controls.Add(Me.cmdPreview_8)
        Me.panEco.Controls.Add(Me.lblMes)
        Me.panEco.Controls.Add(Me.chkSyu_8)
        Me.panEco.Controls.Add(Me.chkSyu_7)
        Me.panEco.Controls.Add(Me.chkSyu_6)
        Me.panEco.Controls.Add(Me.flexAreaCalc_3)
        Me.panEco.Controls.Add(Me.flexAreaCalc_1)
        Me.panEco.Controls.Add(Me.chkSyu_5)
        Me.panEco.Controls.Add(Me.Label11)
        Me.panEco.Controls.Add(Me.cmdAllPrint)
        Me.panEco.Controls.Add(Me.cmdAllExcel)
        Me.panEco.Location = New System.Drawing.Point(50, 500)
        Me.panEco.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.panEco.Name = "panEco"
        Me.panEco.Size = New System.Drawing.Size(850, 132)
        Me.panEco.TabIndex = 8
        Me.panEco.Visible = False
        'fraAll
        Me.fraAll.BackColor = System.Drawing.Color.Transparent
        Me.fraAll.Controls.Add(Me.chkSyu_4)
        Me.fraAll.Controls.Add(Me.chkSyu_3)
        Me.fraAll.Controls.Add(Me.chkSyu_2)
        Me.fraAll.Controls.Add(Me.chkSyu_1)
        Me.fraAll.Controls.Add(Me.chkSyu_0)
        Me.fraAll.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.fraAll.ForeColor = System.Drawing.Color.Black
        Me.fraAll.Location = New System.Drawing.Point(106, 5)
        Me.fraAll.Name = "fraAll"
        Me.fraAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraAll.Size = New System.Drawing.Size(426, 54)
        Me.fraAll.TabIndex = 0
        Me.fraAll.TabStop = False
        'chkSyu_4
        Me.chkSyu_4.AutoSize = True
        Me.chkSyu_4.BackColor = System.Drawing.Color.Transparent
        Me.chkSyu_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSyu_4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSyu_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSyu_4.Location = New System.Drawing.Point(272, 32)
        Me.chkSyu_4.Name = "chkSyu_4"
        Me.chkSyu_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSyu_4.Size = New System.Drawing.Size(117, 17)
        Me.chkSyu_4.TabIndex = 6
        Me.chkSyu_4.Text = "部屋設定一覧表"
        Me.chkSyu_4.UseVisualStyleBackColor = False
        'chkSyu_3
        Me.chkSyu_3.AutoSize = True
        Me.chkSyu_3.BackColor = System.Drawing.Color.Transparent
        Me.chkSyu_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSyu_3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSyu_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSyu_3.Location = New System.Drawing.Point(150, 32)
        Me.chkSyu_3.Name = "chkSyu_3"
        Me.chkSyu_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSyu_3.Size = New System.Drawing.Size(102, 17)
        Me.chkSyu_3.TabIndex = 5
        Me.chkSyu_3.Text = "客先用ﾌﾟﾗﾝ図"
        Me.chkSyu_3.UseVisualStyleBackColor = False
        'chkSyu_2
        Me.chkSyu_2.AutoSize = True
        Me.chkSyu_2.BackColor = System.Drawing.Color.Transparent
        Me.chkSyu_2.Checked = True
        Me.chkSyu_2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSyu_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSyu_2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSyu_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSyu_2.Location = New System.Drawing.Point(17, 35)
        Me.chkSyu_2.Name = "chkSyu_2"
        Me.chkSyu_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSyu_2.Size = New System.Drawing.Size(102, 17)
        Me.chkSyu_2.TabIndex = 4
        Me.chkSyu_2.Text = "申請用ﾌﾟﾗﾝ図"
        Me.chkSyu_2.UseVisualStyleBackColor = False
        'chkSyu_1
        Me.chkSyu_1.AutoSize = True
        Me.chkSyu_1.BackColor = System.Drawing.Color.Transparent
        Me.chkSyu_1.Checked = True
        Me.chkSyu_1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSyu_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSyu_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSyu_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSyu_1.Location = New System.Drawing.Point(150, 9)
        Me.chkSyu_1.Name = "chkSyu_1"
        Me.chkSyu_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSyu_1.Size = New System.Drawing.Size(91, 17)
        Me.chkSyu_1.TabIndex = 3
        Me.chkSyu_1.Text = "換気計算書"
        Me.chkSyu_1.UseVisualStyleBackColor = False
        'chkSyu_0
        Me.chkSyu_0.AutoSize = True
        Me.chkSyu_0.BackColor = System.Drawing.Color.Transparent
        Me.chkSyu_0.Checked = True
        Me.chkSyu_0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSyu_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSyu_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSyu_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSyu_0.Location = New System.Drawing.Point(17, 12)
        Me.chkSyu_0.Name = "chkSyu_0"
        Me.chkSyu_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSyu_0.Size = New System.Drawing.Size(65, 17)
        Me.chkSyu_0.TabIndex = 2
        Me.chkSyu_0.Text = "見積書"
        Me.chkSyu_0.UseVisualStyleBackColor = False
        'cmdPreview_9
        Me.cmdPreview_9.FlatAppearance.BorderSize = 0
        Me.cmdPreview_9.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPreview_9.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdPreview_9.Location = New System.Drawing.Point(238, 100)
        Me.cmdPreview_9.Name = "cmdPreview_9"
        Me.cmdPreview_9.Size = New System.Drawing.Size(13, 13)
        Me.cmdPreview_9.TabIndex = 521
        Me.cmdPreview_9.TabStop = False
        Me.cmdPreview_9.UseVisualStyleBackColor = True
        'flexDuctSyuList
        Me.flexDuctSyuList.ColumnInfo = "10,1,0,0,0,90,Columns:"
        Me.flexDuctSyuList.Location = New System.Drawing.Point(835, 7)
        Me.flexDuctSyuList.Name = "flexDuctSyuList"
        Me.flexDuctSyuList.Rows.DefaultSize = 18
        Me.flexDuctSyuList.Size = New System.Drawing.Size(64, 25)
        Me.flexDuctSyuList.TabIndex = 328
        Me.flexDuctSyuList.TabStop = False
        Me.flexDuctSyuList.Visible = False
        'chkSyu_9
        Me.chkSyu_9.AutoSize = True
        Me.chkSyu_9.BackColor = System.Drawing.Color.Transparent
        Me.chkSyu_9.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSyu_9.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSyu_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSyu_9.Location = New System.Drawing.Point(123, 98)
        Me.chkSyu_9.Name = "chkSyu_9"
        Me.chkSyu_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSyu_9.Size = New System.Drawing.Size(118, 17)
        Me.chkSyu_9.TabIndex = 10
        Me.chkSyu_9.Text = "ダクト総長一覧表"
        Me.chkSyu_9.UseVisualStyleBackColor = False
        'chkSankou
        Me.chkSankou.AutoSize = True
        Me.chkSankou.BackColor = System.Drawing.Color.Transparent
        Me.chkSankou.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSankou.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSankou.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSankou.Location = New System.Drawing.Point(18, 12)
        Me.chkSankou.Name = "chkSankou"
        Me.chkSankou.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSankou.Size = New System.Drawing.Size(92, 30)
        Me.chkSankou.TabIndex = 520
        Me.chkSankou.Text = "「参考資料」" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　を記載"
        Me.chkSankou.UseVisualStyleBackColor = False
        'cmdPreview_8
        Me.cmdPreview_8.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdPreview_8.Location = New System.Drawing.Point(682, 84)
        Me.cmdPreview_8.Name = "cmdPreview_8"
        Me.cmdPreview_8.Size = New System.Drawing.Size(77, 25)
        Me.cmdPreview_8.TabIndex = 519
        Me.cmdPreview_8.Text = "プレビュー"
        Me.cmdPreview_8.UseVisualStyleBackColor = True
        'lblMes
        Me.lblMes.AutoSize = True
        Me.lblMes.Location = New System.Drawing.Point(422, 115)
        Me.lblMes.Name = "lblMes"
        Me.lblMes.Size = New System.Drawing.Size(423, 12)
        Me.lblMes.TabIndex = 330
        Me.lblMes.Text = "※機器表、各種付属資料は一括Excel出力時、プラン一式と別ファイルで出力されます。"
        'chkSyu_8
        Me.chkSyu_8.AutoSize = True
        Me.chkSyu_8.BackColor = System.Drawing.Color.Transparent
        Me.chkSyu_8.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSyu_8.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSyu_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSyu_8.Location = New System.Drawing.Point(583, 81)
        Me.chkSyu_8.Name = "chkSyu_8"
        Me.chkSyu_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSyu_8.Size = New System.Drawing.Size(104, 30)
        Me.chkSyu_8.TabIndex = 518
        Me.chkSyu_8.Text = "空調機" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "経路別判定表"
        Me.chkSyu_8.UseVisualStyleBackColor = False
        'chkSyu_7
        Me.chkSyu_7.AutoSize = True
        Me.chkSyu_7.BackColor = System.Drawing.Color.Transparent
        Me.chkSyu_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSyu_7.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSyu_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSyu_7.Location = New System.Drawing.Point(123, 72)
        Me.chkSyu_7.Name = "chkSyu_7"
        Me.chkSyu_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSyu_7.Size = New System.Drawing.Size(128, 17)
        Me.chkSyu_7.TabIndex = 7
        Me.chkSyu_7.Text = "機器表（出力のみ）"
        Me.chkSyu_7.UseVisualStyleBackColor = False
        'chkSyu_6
        Me.chkSyu_6.AutoSize = True
        Me.chkSyu_6.BackColor = System.Drawing.Color.Transparent
        Me.chkSyu_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSyu_6.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSyu_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSyu_6.Location = New System.Drawing.Point(378, 65)
        Me.chkSyu_6.Name = "chkSyu_6"
        Me.chkSyu_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSyu_6.Size = New System.Drawing.Size(145, 30)
        Me.chkSyu_6.TabIndex = 9
        Me.chkSyu_6.Text = "一次エネルギー消費量" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "入力値一覧表"
        Me.chkSyu_6.UseVisualStyleBackColor = False
        'flexAreaCalc_3
        Me.flexAreaCalc_3.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexAreaCalc_3.AllowEditing = False
        Me.flexAreaCalc_3.ColumnInfo = resources.GetString("flexAreaCalc_3.ColumnInfo")
        Me.flexAreaCalc_3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexAreaCalc_3.Location = New System.Drawing.Point(789, 14)
        Me.flexAreaCalc_3.Name = "flexAreaCalc_3"
        Me.flexAreaCalc_3.Rows.Count = 3
        Me.flexAreaCalc_3.Rows.DefaultSize = 19
        Me.flexAreaCalc_3.Size = New System.Drawing.Size(90, 47)
        Me.flexAreaCalc_3.StyleInfo = resources.GetString("flexAreaCalc_3.StyleInfo")
        Me.flexAreaCalc_3.TabIndex = 517
        Me.flexAreaCalc_3.Visible = False
        'flexAreaCalc_1
        Me.flexAreaCalc_1.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexAreaCalc_1.AllowEditing = False
        Me.flexAreaCalc_1.ColumnInfo = resources.GetString("flexAreaCalc_1.ColumnInfo")
        Me.flexAreaCalc_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexAreaCalc_1.Location = New System.Drawing.Point(769, 52)
        Me.flexAreaCalc_1.Name = "flexAreaCalc_1"
        Me.flexAreaCalc_1.Rows.Count = 3
        Me.flexAreaCalc_1.Rows.DefaultSize = 19
        Me.flexAreaCalc_1.Size = New System.Drawing.Size(89, 47)
        Me.flexAreaCalc_1.StyleInfo = resources.GetString("flexAreaCalc_1.StyleInfo")
        Me.flexAreaCalc_1.TabIndex = 515
        Me.flexAreaCalc_1.Visible = False
        'chkSyu_5
        Me.chkSyu_5.AutoSize = True
        Me.chkSyu_5.BackColor = System.Drawing.Color.Transparent
        Me.chkSyu_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSyu_5.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSyu_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSyu_5.Location = New System.Drawing.Point(256, 65)
        Me.chkSyu_5.Name = "chkSyu_5"
        Me.chkSyu_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSyu_5.Size = New System.Drawing.Size(115, 30)
        Me.chkSyu_5.TabIndex = 8
        Me.chkSyu_5.Text = "不燃ﾀﾞｸﾄ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "経路別組合せ表"
        Me.chkSyu_5.UseVisualStyleBackColor = False
        'Label11
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.Location = New System.Drawing.Point(13, 52)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(91, 32)
        Me.Label11.TabIndex = 328
        Me.Label11.Text = "一括印刷" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "・Excel出力"
        'cmdAllPrint
        Me.cmdAllPrint.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdAllPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAllPrint.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdAllPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAllPrint.Image = My.Resources.Resources.PRINT
        Me.cmdAllPrint.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdAllPrint.Location = New System.Drawing.Point(574, 22)
        Me.cmdAllPrint.Name = "cmdAllPrint"
        Me.cmdAllPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAllPrint.Size = New System.Drawing.Size(100, 50)
        Me.cmdAllPrint.TabIndex = 10
        Me.cmdAllPrint.Text = "一括印刷"
        Me.cmdAllPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdAllPrint.UseVisualStyleBackColor = False
        'cmdAllExcel
        Me.cmdAllExcel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdAllExcel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAllExcel.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdAllExcel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAllExcel.Image = CType(resources.GetObject("cmdAllExcel.Image"), System.Drawing.Image)
        Me.cmdAllExcel.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdAllExcel.Location = New System.Drawing.Point(682, 22)
        Me.cmdAllExcel.Name = "cmdAllExcel"
        Me.cmdAllExcel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAllExcel.Size = New System.Drawing.Size(100, 50)
        Me.cmdAllExcel.TabIndex = 11
        Me.cmdAllExcel.Text = "一括Excel出力"
        Me.cmdAllExcel.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdAllExcel.UseVisualStyleBackColor = False
        'optDocExcel_1
        Me.optDocExcel_1.AutoSize = True
        Me.optDocExcel_1.BackColor = System.Drawing.Color.Transparent
        Me.optDocExcel_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDocExcel_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optDocExcel_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDocExcel_1.Location = New System.Drawing.Point(280, 640)
        Me.optDocExcel_1.Name = "optDocExcel_1"
        Me.optDocExcel_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDocExcel_1.Size = New System.Drawing.Size(77, 17)
        Me.optDocExcel_1.TabIndex = 9
        Me.optDocExcel_1.TabStop = True
        Me.optDocExcel_1.Text = "通常印刷"
        Me.optDocExcel_1.UseVisualStyleBackColor = False
        Me.optDocExcel_1.Visible = False
        'optDocExcel_0
        Me.optDocExcel_0.AutoSize = True
        Me.optDocExcel_0.BackColor = System.Drawing.Color.Transparent
        Me.optDocExcel_0.Checked = True
        Me.optDocExcel_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDocExcel_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optDocExcel_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDocExcel_0.Location = New System.Drawing.Point(148, 640)
        Me.optDocExcel_0.Name = "optDocExcel_0"
        Me.optDocExcel_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDocExcel_0.Size = New System.Drawing.Size(106, 17)
        Me.optDocExcel_0.TabIndex = 8
        Me.optDocExcel_0.TabStop = True
        Me.optDocExcel_0.Text = "Docﾌｫﾙﾀﾞ優先"
        Me.optDocExcel_0.UseVisualStyleBackColor = False
        Me.optDocExcel_0.Visible = False
        'flexAreaCalc_6
        Me.flexAreaCalc_6.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexAreaCalc_6.AllowEditing = False
        Me.flexAreaCalc_6.ColumnInfo = resources.GetString("flexAreaCalc_6.ColumnInfo")
        Me.flexAreaCalc_6.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexAreaCalc_6.Location = New System.Drawing.Point(854, 548)
        Me.flexAreaCalc_6.Name = "flexAreaCalc_6"
        Me.flexAreaCalc_6.Rows.Count = 3
        Me.flexAreaCalc_6.Rows.DefaultSize = 19
        Me.flexAreaCalc_6.Size = New System.Drawing.Size(90, 47)
        Me.flexAreaCalc_6.StyleInfo = resources.GetString("flexAreaCalc_6.StyleInfo")
        Me.flexAreaCalc_6.TabIndex = 520
        Me.flexAreaCalc_6.Visible = False
        'flexAreaCalc_4
        Me.flexAreaCalc_4.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexAreaCalc_4.AllowEditing = False
        Me.flexAreaCalc_4.ColumnInfo = resources.GetString("flexAreaCalc_4.ColumnInfo")
        Me.flexAreaCalc_4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexAreaCalc_4.Location = New System.Drawing.Point(854, 578)
        Me.flexAreaCalc_4.Name = "flexAreaCalc_4"
        Me.flexAreaCalc_4.Rows.Count = 3
        Me.flexAreaCalc_4.Rows.DefaultSize = 19
        Me.flexAreaCalc_4.Size = New System.Drawing.Size(90, 47)
        Me.flexAreaCalc_4.StyleInfo = resources.GetString("flexAreaCalc_4.StyleInfo")
        Me.flexAreaCalc_4.TabIndex = 518
        Me.flexAreaCalc_4.Visible = False
        'flexAreaCalc_5
        Me.flexAreaCalc_5.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexAreaCalc_5.AllowEditing = False
        Me.flexAreaCalc_5.ColumnInfo = resources.GetString("flexAreaCalc_5.ColumnInfo")
        Me.flexAreaCalc_5.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexAreaCalc_5.Location = New System.Drawing.Point(862, 380)
        Me.flexAreaCalc_5.Name = "flexAreaCalc_5"
        Me.flexAreaCalc_5.Rows.Count = 3
        Me.flexAreaCalc_5.Rows.DefaultSize = 19
        Me.flexAreaCalc_5.Size = New System.Drawing.Size(90, 47)
        Me.flexAreaCalc_5.StyleInfo = resources.GetString("flexAreaCalc_5.StyleInfo")
        Me.flexAreaCalc_5.TabIndex = 519
        Me.flexAreaCalc_5.Visible = False
        'flexAreaCalc_2
        Me.flexAreaCalc_2.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexAreaCalc_2.AllowEditing = False
        Me.flexAreaCalc_2.ColumnInfo = resources.GetString("flexAreaCalc_2.ColumnInfo")
        Me.flexAreaCalc_2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexAreaCalc_2.Location = New System.Drawing.Point(862, 519)
        Me.flexAreaCalc_2.Name = "flexAreaCalc_2"
        Me.flexAreaCalc_2.Rows.Count = 3
        Me.flexAreaCalc_2.Rows.DefaultSize = 19
        Me.flexAreaCalc_2.Size = New System.Drawing.Size(90, 47)
        Me.flexAreaCalc_2.StyleInfo = resources.GetString("flexAreaCalc_2.StyleInfo")
        Me.flexAreaCalc_2.TabIndex = 516
        Me.flexAreaCalc_2.Visible = False
        'cmdPrint_5
        Me.cmdPrint_5.Image = My.Resources.Resources.PRINT
        Me.cmdPrint_5.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdPrint_5.Location = New System.Drawing.Point(486, 57)
        Me.cmdPrint_5.Name = "cmdPrint_5"
        Me.cmdPrint_5.Size = New System.Drawing.Size(100, 50)
        Me.cmdPrint_5.TabIndex = 9
        Me.cmdPrint_5.Text = "印刷"
        Me.cmdPrint_5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPrint_5.UseVisualStyleBackColor = True
        'cmdPrint_6
        Me.cmdPrint_6.Image = My.Resources.Resources.PRINT
        Me.cmdPrint_6.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdPrint_6.Location = New System.Drawing.Point(696, 57)
        Me.cmdPrint_6.Name = "cmdPrint_6"
        Me.cmdPrint_6.Size = New System.Drawing.Size(100, 50)
        Me.cmdPrint_6.TabIndex = 10
        Me.cmdPrint_6.TabStop = False
        Me.cmdPrint_6.Text = "印刷"
        Me.cmdPrint_6.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPrint_6.UseVisualStyleBackColor = True
        'lblStatic9_11
        Me.lblStatic9_11.AutoSize = True
        Me.lblStatic9_11.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic9_11.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic9_11.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic9_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic9_11.Location = New System.Drawing.Point(627, 67)
        Me.lblStatic9_11.Name = "lblStatic9_11"
        Me.lblStatic9_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic9_11.Size = New System.Drawing.Size(71, 16)
        Me.lblStatic9_11.TabIndex = 115
        Me.lblStatic9_11.Text = "注記ｼｰﾄ"
        'lblStatic9_7
        Me.lblStatic9_7.AutoSize = True
        Me.lblStatic9_7.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic9_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic9_7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic9_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic9_7.Location = New System.Drawing.Point(374, 64)
        Me.lblStatic9_7.Name = "lblStatic9_7"
        Me.lblStatic9_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic9_7.Size = New System.Drawing.Size(110, 16)
        Me.lblStatic9_7.TabIndex = 114
        Me.lblStatic9_7.Text = "ＦＡＸ送信案内"
        'flexKikiList
        Me.flexKikiList.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexKikiList.Location = New System.Drawing.Point(871, 391)
        Me.flexKikiList.Name = "flexKikiList"
        Me.flexKikiList.Rows.DefaultSize = 16
        Me.flexKikiList.Size = New System.Drawing.Size(81, 25)
        Me.flexKikiList.TabIndex = 355
        Me.flexKikiList.Visible = False
        'panMitu
        Me.panMitu.BackColor = System.Drawing.Color.Transparent
        Me.panMitu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panMitu.Controls.Add(Me.lblMituLog)
        Me.panMitu.Controls.Add(Me.lblHandIn)
        Me.panMitu.Controls.Add(Me.cmdDuctHin)
        Me.panMitu.Controls.Add(Me.cmdSitei)
        Me.panMitu.Controls.Add(Me.cmdMitu)
        Me.panMitu.Controls.Add(Me.cmdHyousi)
        Me.panMitu.Controls.Add(Me.Label1)
        Me.panMitu.Controls.Add(Me.cmdExcel_0)
        Me.panMitu.Controls.Add(Me.cmdPrint_0)
        Me.panMitu.Controls.Add(Me.cmdPreview_0)
        Me.panMitu.Location = New System.Drawing.Point(50, 110)
        Me.panMitu.Name = "panMitu"
        Me.panMitu.Size = New System.Drawing.Size(850, 80)
        Me.panMitu.TabIndex = 0
        'lblMituLog
        Me.lblMituLog.AutoSize = True
        Me.lblMituLog.BackColor = System.Drawing.Color.Transparent
        Me.lblMituLog.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMituLog.ForeColor = System.Drawing.Color.Red
        Me.lblMituLog.Location = New System.Drawing.Point(79, 5)
        Me.lblMituLog.Name = "lblMituLog"
        Me.lblMituLog.Size = New System.Drawing.Size(69, 16)
        Me.lblMituLog.TabIndex = 373
        Me.lblMituLog.Text = "（ログ有）"
        Me.lblMituLog.Visible = False
        'lblHandIn
        Me.lblHandIn.AutoSize = True
        Me.lblHandIn.BackColor = System.Drawing.Color.Transparent
        Me.lblHandIn.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHandIn.ForeColor = System.Drawing.Color.Red
        Me.lblHandIn.Location = New System.Drawing.Point(76, 25)
        Me.lblHandIn.Name = "lblHandIn"
        Me.lblHandIn.Size = New System.Drawing.Size(77, 16)
        Me.lblHandIn.TabIndex = 316
        Me.lblHandIn.Text = "（編集有）"
        Me.lblHandIn.Visible = False
        'cmdDuctHin
        Me.cmdDuctHin.AutoSize = True
        Me.cmdDuctHin.BackColor = System.Drawing.Color.Transparent
        Me.cmdDuctHin.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdDuctHin.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDuctHin.Location = New System.Drawing.Point(563, 45)
        Me.cmdDuctHin.Name = "cmdDuctHin"
        Me.cmdDuctHin.Size = New System.Drawing.Size(212, 26)
        Me.cmdDuctHin.TabIndex = 315
        Me.cmdDuctHin.Text = "品番取得＆ダクト品番設定"
        Me.cmdDuctHin.UseVisualStyleBackColor = False
        Me.cmdDuctHin.Visible = False
        'cmdSitei
        Me.cmdSitei.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdSitei.Location = New System.Drawing.Point(563, 10)
        Me.cmdSitei.Name = "cmdSitei"
        Me.cmdSitei.Size = New System.Drawing.Size(100, 30)
        Me.cmdSitei.TabIndex = 3
        Me.cmdSitei.Text = "印刷指定"
        Me.cmdSitei.UseVisualStyleBackColor = True
        'cmdMitu
        Me.cmdMitu.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdMitu.Location = New System.Drawing.Point(34, 45)
        Me.cmdMitu.Name = "cmdMitu"
        Me.cmdMitu.Size = New System.Drawing.Size(100, 30)
        Me.cmdMitu.TabIndex = 5
        Me.cmdMitu.Text = "見積明細編集"
        Me.cmdMitu.UseVisualStyleBackColor = True
        'cmdHyousi
        Me.cmdHyousi.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdHyousi.Location = New System.Drawing.Point(675, 10)
        Me.cmdHyousi.Name = "cmdHyousi"
        Me.cmdHyousi.Size = New System.Drawing.Size(100, 30)
        Me.cmdHyousi.TabIndex = 4
        Me.cmdHyousi.Text = "表紙設定"
        Me.cmdHyousi.UseVisualStyleBackColor = True
        'Label1
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.Location = New System.Drawing.Point(20, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 16)
        Me.Label1.TabIndex = 314
        Me.Label1.Text = "見積書"
        'cmdExcel_0
        Me.cmdExcel_0.Image = CType(resources.GetObject("cmdExcel_0.Image"), System.Drawing.Image)
        Me.cmdExcel_0.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdExcel_0.Location = New System.Drawing.Point(437, 15)
        Me.cmdExcel_0.Name = "cmdExcel_0"
        Me.cmdExcel_0.Size = New System.Drawing.Size(100, 50)
        Me.cmdExcel_0.TabIndex = 2
        Me.cmdExcel_0.Text = "Ｅｘｃｅｌ出力"
        Me.cmdExcel_0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdExcel_0.UseVisualStyleBackColor = True
        'cmdPrint_0
        Me.cmdPrint_0.Image = CType(resources.GetObject("cmdPrint_0.Image"), System.Drawing.Image)
        Me.cmdPrint_0.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdPrint_0.Location = New System.Drawing.Point(299, 15)
        Me.cmdPrint_0.Name = "cmdPrint_0"
        Me.cmdPrint_0.Size = New System.Drawing.Size(100, 50)
        Me.cmdPrint_0.TabIndex = 1
        Me.cmdPrint_0.Text = "印刷"
        Me.cmdPrint_0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPrint_0.UseVisualStyleBackColor = True
        'cmdPreview_0
        Me.cmdPreview_0.Image = CType(resources.GetObject("cmdPreview_0.Image"), System.Drawing.Image)
        Me.cmdPreview_0.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdPreview_0.Location = New System.Drawing.Point(160, 15)
        Me.cmdPreview_0.Name = "cmdPreview_0"
        Me.cmdPreview_0.Size = New System.Drawing.Size(100, 50)
        Me.cmdPreview_0.TabIndex = 0
        Me.cmdPreview_0.Text = "プレビュー"
        Me.cmdPreview_0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPreview_0.UseVisualStyleBackColor = True
        'fraTax
        Me.fraTax.BackColor = System.Drawing.Color.Transparent
        Me.fraTax.Controls.Add(Me.chkEst)
        Me.fraTax.Controls.Add(Me.optTax_1)
        Me.fraTax.Controls.Add(Me.optTax_0)
        Me.fraTax.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraTax.Location = New System.Drawing.Point(900, 108)
        Me.fraTax.Name = "fraTax"
        Me.fraTax.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraTax.Size = New System.Drawing.Size(120, 75)
        Me.fraTax.TabIndex = 3
        Me.fraTax.TabStop = False
        Me.fraTax.Text = "【見積価格表示】"
        Me.fraTax.Visible = False
        'chkEst
        Me.chkEst.AutoSize = True
        Me.chkEst.Location = New System.Drawing.Point(14, 58)
        Me.chkEst.Name = "chkEst"
        Me.chkEst.Size = New System.Drawing.Size(94, 16)
        Me.chkEst.TabIndex = 2
        Me.chkEst.Text = "旧価格で印字"
        Me.chkEst.UseVisualStyleBackColor = True
        'optTax_1
        Me.optTax_1.BackColor = System.Drawing.Color.Transparent
        Me.optTax_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optTax_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTax_1.Location = New System.Drawing.Point(14, 35)
        Me.optTax_1.Name = "optTax_1"
        Me.optTax_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optTax_1.Size = New System.Drawing.Size(94, 17)
        Me.optTax_1.TabIndex = 1
        Me.optTax_1.TabStop = True
        Me.optTax_1.Text = "「税抜」で印字"
        Me.optTax_1.UseVisualStyleBackColor = False
        'optTax_0
        Me.optTax_0.BackColor = System.Drawing.Color.Transparent
        Me.optTax_0.Checked = True
        Me.optTax_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optTax_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTax_0.Location = New System.Drawing.Point(14, 15)
        Me.optTax_0.Name = "optTax_0"
        Me.optTax_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optTax_0.Size = New System.Drawing.Size(94, 17)
        Me.optTax_0.TabIndex = 0
        Me.optTax_0.TabStop = True
        Me.optTax_0.Text = "「税込」で印字"
        Me.optTax_0.UseVisualStyleBackColor = False
        'panCalc
        Me.panCalc.BackColor = System.Drawing.Color.Transparent
        Me.panCalc.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panCalc.Controls.Add(Me.lstNotch10)
        Me.panCalc.Controls.Add(Me.cboNotchKAll)
        Me.panCalc.Controls.Add(Me.chkKyokuPrn)
        Me.panCalc.Controls.Add(Me.fraRASA)
        Me.panCalc.Controls.Add(Me.Label2)
        Me.panCalc.Controls.Add(Me.cmdExcel_1)
        Me.panCalc.Controls.Add(Me.cmdPrint_1)
        Me.panCalc.Controls.Add(Me.cmdPreview_1)
        Me.panCalc.Location = New System.Drawing.Point(50, 189)
        Me.panCalc.Name = "panCalc"
        Me.panCalc.Size = New System.Drawing.Size(850, 62)
        Me.panCalc.TabIndex = 1
        'lstNotch10
        Me.lstNotch10.FormattingEnabled = True
        Me.lstNotch10.ItemHeight = 12
        Me.lstNotch10.Location = New System.Drawing.Point(724, 40)
        Me.lstNotch10.Name = "lstNotch10"
        Me.lstNotch10.Size = New System.Drawing.Size(15, 4)
        Me.lstNotch10.TabIndex = 372
        Me.lstNotch10.Visible = False
        'cboNotchKAll
        Me.cboNotchKAll.FormattingEnabled = True
        Me.cboNotchKAll.Location = New System.Drawing.Point(757, 36)
        Me.cboNotchKAll.Name = "cboNotchKAll"
        Me.cboNotchKAll.Size = New System.Drawing.Size(16, 20)
        Me.cboNotchKAll.TabIndex = 371
        Me.cboNotchKAll.Visible = False
        'chkKyokuPrn
        Me.chkKyokuPrn.AutoSize = True
        Me.chkKyokuPrn.BackColor = System.Drawing.Color.Transparent
        Me.chkKyokuPrn.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkKyokuPrn.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkKyokuPrn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKyokuPrn.Location = New System.Drawing.Point(563, 35)
        Me.chkKyokuPrn.Name = "chkKyokuPrn"
        Me.chkKyokuPrn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkKyokuPrn.Size = New System.Drawing.Size(144, 17)
        Me.chkKyokuPrn.TabIndex = 370
        Me.chkKyokuPrn.Text = "局所PQ計算書も印刷"
        Me.chkKyokuPrn.UseVisualStyleBackColor = False
        'fraRASA
        Me.fraRASA.BackColor = System.Drawing.Color.Transparent
        Me.fraRASA.Controls.Add(Me.lblRASA)
        Me.fraRASA.Controls.Add(Me.optRASA_1)
        Me.fraRASA.Controls.Add(Me.optRASA_0)
        Me.fraRASA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraRASA.Location = New System.Drawing.Point(604, -1)
        Me.fraRASA.Name = "fraRASA"
        Me.fraRASA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraRASA.Size = New System.Drawing.Size(245, 30)
        Me.fraRASA.TabIndex = 369
        Me.fraRASA.TabStop = False
        Me.fraRASA.Visible = False
        'lblRASA
        Me.lblRASA.AutoSize = True
        Me.lblRASA.Location = New System.Drawing.Point(10, 12)
        Me.lblRASA.Name = "lblRASA"
        Me.lblRASA.Size = New System.Drawing.Size(77, 12)
        Me.lblRASA.TabIndex = 74
        Me.lblRASA.Text = "機器風量切替"
        'optRASA_1
        Me.optRASA_1.BackColor = System.Drawing.Color.Transparent
        Me.optRASA_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRASA_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRASA_1.Location = New System.Drawing.Point(176, 10)
        Me.optRASA_1.Name = "optRASA_1"
        Me.optRASA_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRASA_1.Size = New System.Drawing.Size(67, 17)
        Me.optRASA_1.TabIndex = 73
        Me.optRASA_1.TabStop = True
        Me.optRASA_1.Text = "排気側"
        Me.optRASA_1.UseVisualStyleBackColor = False
        'optRASA_0
        Me.optRASA_0.BackColor = System.Drawing.Color.Transparent
        Me.optRASA_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRASA_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRASA_0.Location = New System.Drawing.Point(103, 10)
        Me.optRASA_0.Name = "optRASA_0"
        Me.optRASA_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRASA_0.Size = New System.Drawing.Size(67, 17)
        Me.optRASA_0.TabIndex = 72
        Me.optRASA_0.TabStop = True
        Me.optRASA_0.Text = "給気側"
        Me.optRASA_0.UseVisualStyleBackColor = False
        'Label2
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.Location = New System.Drawing.Point(20, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(93, 16)
        Me.Label2.TabIndex = 318
        Me.Label2.Text = "換気計算書"
        'cmdExcel_1
        Me.cmdExcel_1.Image = CType(resources.GetObject("cmdExcel_1.Image"), System.Drawing.Image)
        Me.cmdExcel_1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdExcel_1.Location = New System.Drawing.Point(437, 5)
        Me.cmdExcel_1.Name = "cmdExcel_1"
        Me.cmdExcel_1.Size = New System.Drawing.Size(100, 50)
        Me.cmdExcel_1.TabIndex = 2
        Me.cmdExcel_1.Text = "Ｅｘｃｅｌ出力"
        Me.cmdExcel_1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdExcel_1.UseVisualStyleBackColor = True
        'cmdPrint_1
        Me.cmdPrint_1.Image = My.Resources.Resources.PRINT
        Me.cmdPrint_1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdPrint_1.Location = New System.Drawing.Point(299, 5)
        Me.cmdPrint_1.Name = "cmdPrint_1"
        Me.cmdPrint_1.Size = New System.Drawing.Size(100, 50)
        Me.cmdPrint_1.TabIndex = 1
        Me.cmdPrint_1.Text = "印刷"
        Me.cmdPrint_1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPrint_1.UseVisualStyleBackColor = True
        'cmdPreview_1
        Me.cmdPreview_1.Image = CType(resources.GetObject("cmdPreview_1.Image"), System.Drawing.Image)
        Me.cmdPreview_1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdPreview_1.Location = New System.Drawing.Point(160, 5)
        Me.cmdPreview_1.Name = "cmdPreview_1"
        Me.cmdPreview_1.Size = New System.Drawing.Size(100, 50)
        Me.cmdPreview_1.TabIndex = 0
        Me.cmdPreview_1.Text = "プレビュー"
        Me.cmdPreview_1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPreview_1.UseVisualStyleBackColor = True
        'picSankou
        Me.picSankou.Location = New System.Drawing.Point(23, 35)
        Me.picSankou.Name = "picSankou"
        Me.picSankou.Size = New System.Drawing.Size(110, 20)
        Me.picSankou.TabIndex = 522
        Me.picSankou.TabStop = False
        Me.picSankou.Visible = False
        'panPlan1
        Me.panPlan1.BackColor = System.Drawing.Color.Transparent
        Me.panPlan1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panPlan1.Controls.Add(Me.cmdPlanTitle)
        Me.panPlan1.Controls.Add(Me.picSankou)
        Me.panPlan1.Controls.Add(Me.fraZumenA)
        Me.panPlan1.Controls.Add(Me.cmdPlanDel)
        Me.panPlan1.Controls.Add(Me.chkPrnSize)
        Me.panPlan1.Controls.Add(Me.Label4)
        Me.panPlan1.Controls.Add(Me.fraZumen)
        Me.panPlan1.Controls.Add(Me.cmdJpeg_1)
        Me.panPlan1.Controls.Add(Me.flexRoomEdit1)
        Me.panPlan1.Controls.Add(Me.cmdPrint_3)
        Me.panPlan1.Controls.Add(Me.cmdPreview_3)
        Me.panPlan1.Controls.Add(Me.Label3)
        Me.panPlan1.Controls.Add(Me.cmdJpeg_0)
        Me.panPlan1.Controls.Add(Me.cmdPrint_2)
        Me.panPlan1.Controls.Add(Me.cmdPreview_2)
        Me.panPlan1.Controls.Add(Me.picImage)
        Me.panPlan1.Location = New System.Drawing.Point(50, 250)
        Me.panPlan1.Name = "panPlan1"
        Me.panPlan1.Size = New System.Drawing.Size(850, 114)
        Me.panPlan1.TabIndex = 2
        'cmdPlanTitle
        Me.cmdPlanTitle.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdPlanTitle.Location = New System.Drawing.Point(710, 44)
        Me.cmdPlanTitle.Name = "cmdPlanTitle"
        Me.cmdPlanTitle.Size = New System.Drawing.Size(100, 30)
        Me.cmdPlanTitle.TabIndex = 6
        Me.cmdPlanTitle.Text = "見出し設定"
        Me.cmdPlanTitle.UseVisualStyleBackColor = True
        'fraZumenA
        Me.fraZumenA.BackColor = System.Drawing.Color.Transparent
        Me.fraZumenA.Controls.Add(Me.chkZumenA_3)
        Me.fraZumenA.Controls.Add(Me.chkZumenA_2)
        Me.fraZumenA.Controls.Add(Me.chkZumenA_1)
        Me.fraZumenA.Controls.Add(Me.chkZumenA_0)
        Me.fraZumenA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraZumenA.Location = New System.Drawing.Point(804, 15)
        Me.fraZumenA.Name = "fraZumenA"
        Me.fraZumenA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraZumenA.Size = New System.Drawing.Size(133, 68)
        Me.fraZumenA.TabIndex = 354
        Me.fraZumenA.TabStop = False
        Me.fraZumenA.Text = "【対象図面】"
        Me.fraZumenA.Visible = False
        'chkZumenA_3
        Me.chkZumenA_3.AutoSize = True
        Me.chkZumenA_3.BackColor = System.Drawing.Color.Transparent
        Me.chkZumenA_3.Checked = True
        Me.chkZumenA_3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkZumenA_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkZumenA_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkZumenA_3.Location = New System.Drawing.Point(74, 37)
        Me.chkZumenA_3.Name = "chkZumenA_3"
        Me.chkZumenA_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkZumenA_3.Size = New System.Drawing.Size(56, 16)
        Me.chkZumenA_3.TabIndex = 97
        Me.chkZumenA_3.Text = "図面４"
        Me.chkZumenA_3.UseVisualStyleBackColor = False
        'chkZumenA_2
        Me.chkZumenA_2.AutoSize = True
        Me.chkZumenA_2.BackColor = System.Drawing.Color.Transparent
        Me.chkZumenA_2.Checked = True
        Me.chkZumenA_2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkZumenA_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkZumenA_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkZumenA_2.Location = New System.Drawing.Point(14, 37)
        Me.chkZumenA_2.Name = "chkZumenA_2"
        Me.chkZumenA_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkZumenA_2.Size = New System.Drawing.Size(56, 16)
        Me.chkZumenA_2.TabIndex = 96
        Me.chkZumenA_2.Text = "図面３"
        Me.chkZumenA_2.UseVisualStyleBackColor = False
        'chkZumenA_1
        Me.chkZumenA_1.AutoSize = True
        Me.chkZumenA_1.BackColor = System.Drawing.Color.Transparent
        Me.chkZumenA_1.Checked = True
        Me.chkZumenA_1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkZumenA_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkZumenA_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkZumenA_1.Location = New System.Drawing.Point(74, 18)
        Me.chkZumenA_1.Name = "chkZumenA_1"
        Me.chkZumenA_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkZumenA_1.Size = New System.Drawing.Size(56, 16)
        Me.chkZumenA_1.TabIndex = 95
        Me.chkZumenA_1.Text = "図面２"
        Me.chkZumenA_1.UseVisualStyleBackColor = False
        'chkZumenA_0
        Me.chkZumenA_0.AutoSize = True
        Me.chkZumenA_0.BackColor = System.Drawing.Color.Transparent
        Me.chkZumenA_0.Checked = True
        Me.chkZumenA_0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkZumenA_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkZumenA_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkZumenA_0.Location = New System.Drawing.Point(14, 18)
        Me.chkZumenA_0.Name = "chkZumenA_0"
        Me.chkZumenA_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkZumenA_0.Size = New System.Drawing.Size(56, 16)
        Me.chkZumenA_0.TabIndex = 94
        Me.chkZumenA_0.Text = "図面１"
        Me.chkZumenA_0.UseVisualStyleBackColor = False
        'cmdPlanDel
        Me.cmdPlanDel.AutoSize = True
        Me.cmdPlanDel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdPlanDel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPlanDel.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdPlanDel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPlanDel.Location = New System.Drawing.Point(563, 60)
        Me.cmdPlanDel.Name = "cmdPlanDel"
        Me.cmdPlanDel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPlanDel.Size = New System.Drawing.Size(111, 50)
        Me.cmdPlanDel.TabIndex = 7
        Me.cmdPlanDel.Text = "客先用プラン図を" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "削除する"
        Me.cmdPlanDel.UseVisualStyleBackColor = True
        'chkPrnSize
        Me.chkPrnSize.BackColor = System.Drawing.Color.Transparent
        Me.chkPrnSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPrnSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPrnSize.Location = New System.Drawing.Point(563, 14)
        Me.chkPrnSize.Name = "chkPrnSize"
        Me.chkPrnSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPrnSize.Size = New System.Drawing.Size(145, 25)
        Me.chkPrnSize.TabIndex = 331
        Me.chkPrnSize.Text = "プラン図をＡ４横で印刷"
        Me.chkPrnSize.UseVisualStyleBackColor = False
        'Label4
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.Location = New System.Drawing.Point(20, 67)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(114, 16)
        Me.Label4.TabIndex = 330
        Me.Label4.Text = "客先用プラン図"
        'fraZumen
        Me.fraZumen.BackColor = System.Drawing.Color.Transparent
        Me.fraZumen.Controls.Add(Me.chkZumen_3)
        Me.fraZumen.Controls.Add(Me.chkZumen_2)
        Me.fraZumen.Controls.Add(Me.chkZumen_1)
        Me.fraZumen.Controls.Add(Me.chkZumen_0)
        Me.fraZumen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraZumen.Location = New System.Drawing.Point(801, 75)
        Me.fraZumen.Name = "fraZumen"
        Me.fraZumen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraZumen.Size = New System.Drawing.Size(133, 68)
        Me.fraZumen.TabIndex = 323
        Me.fraZumen.TabStop = False
        Me.fraZumen.Text = "【対象図面】"
        Me.fraZumen.Visible = False
        'chkZumen_3
        Me.chkZumen_3.AutoSize = True
        Me.chkZumen_3.BackColor = System.Drawing.Color.Transparent
        Me.chkZumen_3.Checked = True
        Me.chkZumen_3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkZumen_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkZumen_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkZumen_3.Location = New System.Drawing.Point(74, 37)
        Me.chkZumen_3.Name = "chkZumen_3"
        Me.chkZumen_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkZumen_3.Size = New System.Drawing.Size(56, 16)
        Me.chkZumen_3.TabIndex = 97
        Me.chkZumen_3.Text = "図面４"
        Me.chkZumen_3.UseVisualStyleBackColor = False
        'chkZumen_2
        Me.chkZumen_2.AutoSize = True
        Me.chkZumen_2.BackColor = System.Drawing.Color.Transparent
        Me.chkZumen_2.Checked = True
        Me.chkZumen_2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkZumen_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkZumen_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkZumen_2.Location = New System.Drawing.Point(14, 37)
        Me.chkZumen_2.Name = "chkZumen_2"
        Me.chkZumen_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkZumen_2.Size = New System.Drawing.Size(56, 16)
        Me.chkZumen_2.TabIndex = 96
        Me.chkZumen_2.Text = "図面３"
        Me.chkZumen_2.UseVisualStyleBackColor = False
        'chkZumen_1
        Me.chkZumen_1.AutoSize = True
        Me.chkZumen_1.BackColor = System.Drawing.Color.Transparent
        Me.chkZumen_1.Checked = True
        Me.chkZumen_1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkZumen_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkZumen_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkZumen_1.Location = New System.Drawing.Point(74, 18)
        Me.chkZumen_1.Name = "chkZumen_1"
        Me.chkZumen_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkZumen_1.Size = New System.Drawing.Size(56, 16)
        Me.chkZumen_1.TabIndex = 95
        Me.chkZumen_1.Text = "図面２"
        Me.chkZumen_1.UseVisualStyleBackColor = False
        'chkZumen_0
        Me.chkZumen_0.AutoSize = True
        Me.chkZumen_0.BackColor = System.Drawing.Color.Transparent
        Me.chkZumen_0.Checked = True
        Me.chkZumen_0.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkZumen_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkZumen_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkZumen_0.Location = New System.Drawing.Point(14, 18)
        Me.chkZumen_0.Name = "chkZumen_0"
        Me.chkZumen_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkZumen_0.Size = New System.Drawing.Size(56, 16)
        Me.chkZumen_0.TabIndex = 94
        Me.chkZumen_0.Text = "図面１"
        Me.chkZumen_0.UseVisualStyleBackColor = False
        'cmdJpeg_1
        Me.cmdJpeg_1.Image = CType(resources.GetObject("cmdJpeg_1.Image"), System.Drawing.Image)
        Me.cmdJpeg_1.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdJpeg_1.Location = New System.Drawing.Point(438, 60)
        Me.cmdJpeg_1.Name = "cmdJpeg_1"
        Me.cmdJpeg_1.Size = New System.Drawing.Size(100, 50)
        Me.cmdJpeg_1.TabIndex = 5
        Me.cmdJpeg_1.Text = "ＪＰＧ出力"
        Me.cmdJpeg_1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdJpeg_1.UseVisualStyleBackColor = True
        'flexRoomEdit1
        Me.flexRoomEdit1.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexRoomEdit1.Location = New System.Drawing.Point(769, -105)
        Me.flexRoomEdit1.Name = "flexRoomEdit1"
        Me.flexRoomEdit1.Rows.DefaultSize = 16
        Me.flexRoomEdit1.Size = New System.Drawing.Size(181, 137)
        Me.flexRoomEdit1.TabIndex = 353
        Me.flexRoomEdit1.Visible = False
        'cmdPrint_3
        Me.cmdPrint_3.Image = My.Resources.Resources.PRINT
        Me.cmdPrint_3.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdPrint_3.Location = New System.Drawing.Point(300, 60)
        Me.cmdPrint_3.Name = "cmdPrint_3"
        Me.cmdPrint_3.Size = New System.Drawing.Size(100, 50)
        Me.cmdPrint_3.TabIndex = 4
        Me.cmdPrint_3.Text = "印刷"
        Me.cmdPrint_3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPrint_3.UseVisualStyleBackColor = True
        'cmdPreview_3
        Me.cmdPreview_3.Image = CType(resources.GetObject("cmdPreview_3.Image"), System.Drawing.Image)
        Me.cmdPreview_3.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdPreview_3.Location = New System.Drawing.Point(161, 60)
        Me.cmdPreview_3.Name = "cmdPreview_3"
        Me.cmdPreview_3.Size = New System.Drawing.Size(100, 50)
        Me.cmdPreview_3.TabIndex = 3
        Me.cmdPreview_3.Text = "プレビュー"
        Me.cmdPreview_3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPreview_3.UseVisualStyleBackColor = True
        'Label3
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(20, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(114, 16)
        Me.Label3.TabIndex = 322
        Me.Label3.Text = "申請用プラン図"
        'cmdJpeg_0
        Me.cmdJpeg_0.Image = CType(resources.GetObject("cmdJpeg_0.Image"), System.Drawing.Image)
        Me.cmdJpeg_0.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdJpeg_0.Location = New System.Drawing.Point(437, 5)
        Me.cmdJpeg_0.Name = "cmdJpeg_0"
        Me.cmdJpeg_0.Size = New System.Drawing.Size(100, 50)
        Me.cmdJpeg_0.TabIndex = 2
        Me.cmdJpeg_0.Text = "ＪＰＧ出力"
        Me.cmdJpeg_0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdJpeg_0.UseVisualStyleBackColor = True
        'cmdPrint_2
        Me.cmdPrint_2.Image = My.Resources.Resources.PRINT
        Me.cmdPrint_2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdPrint_2.Location = New System.Drawing.Point(299, 5)
        Me.cmdPrint_2.Name = "cmdPrint_2"
        Me.cmdPrint_2.Size = New System.Drawing.Size(100, 50)
        Me.cmdPrint_2.TabIndex = 1
        Me.cmdPrint_2.Text = "印刷"
        Me.cmdPrint_2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPrint_2.UseVisualStyleBackColor = True
        'cmdPreview_2
        Me.cmdPreview_2.Image = CType(resources.GetObject("cmdPreview_2.Image"), System.Drawing.Image)
        Me.cmdPreview_2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdPreview_2.Location = New System.Drawing.Point(160, 5)
        Me.cmdPreview_2.Name = "cmdPreview_2"
        Me.cmdPreview_2.Size = New System.Drawing.Size(100, 50)
        Me.cmdPreview_2.TabIndex = 0
        Me.cmdPreview_2.Text = "プレビュー"
        Me.cmdPreview_2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPreview_2.UseVisualStyleBackColor = True
        'picImage
        Me.picImage.BackColor = System.Drawing.Color.White
        Me.picImage.Location = New System.Drawing.Point(776, 120)
        Me.picImage.Name = "picImage"
        Me.picImage.Size = New System.Drawing.Size(116, 69)
        Me.picImage.TabIndex = 332
        Me.picImage.TabStop = False
        'fraMess
        Me.fraMess.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.fraMess.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.fraMess.Controls.Add(Me.lblProcess)
        Me.fraMess.Controls.Add(Me.lblMess)
        Me.fraMess.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraMess.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraMess.Location = New System.Drawing.Point(19, 283)
        Me.fraMess.Name = "fraMess"
        Me.fraMess.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraMess.Size = New System.Drawing.Size(353, 120)
        Me.fraMess.TabIndex = 348
        Me.fraMess.Visible = False
        'lblProcess
        Me.lblProcess.BackColor = System.Drawing.Color.Transparent
        Me.lblProcess.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblProcess.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblProcess.ForeColor = System.Drawing.Color.Black
        Me.lblProcess.Location = New System.Drawing.Point(16, 56)
        Me.lblProcess.Name = "lblProcess"
        Me.lblProcess.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProcess.Size = New System.Drawing.Size(321, 37)
        Me.lblProcess.TabIndex = 116
        Me.lblProcess.Text = "Process"
        Me.lblProcess.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'lblMess
        Me.lblMess.BackColor = System.Drawing.Color.Transparent
        Me.lblMess.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMess.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMess.ForeColor = System.Drawing.Color.Black
        Me.lblMess.Location = New System.Drawing.Point(16, 19)
        Me.lblMess.Name = "lblMess"
        Me.lblMess.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMess.Size = New System.Drawing.Size(321, 37)
        Me.lblMess.TabIndex = 115
        Me.lblMess.Text = "Label1"
        Me.lblMess.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        'panSiyou
        Me.panSiyou.BackColor = System.Drawing.Color.Transparent
        Me.panSiyou.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panSiyou.Controls.Add(Me.Label5)
        Me.panSiyou.Controls.Add(Me.cmdWeb)
        Me.panSiyou.Location = New System.Drawing.Point(600, 363)
        Me.panSiyou.Name = "panSiyou"
        Me.panSiyou.Size = New System.Drawing.Size(300, 70)
        Me.panSiyou.TabIndex = 4
        'Label5
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.Location = New System.Drawing.Point(20, 15)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(127, 16)
        Me.Label5.TabIndex = 326
        Me.Label5.Text = "製品仕様図取得"
        'cmdWeb
        Me.cmdWeb.Location = New System.Drawing.Point(160, 5)
        Me.cmdWeb.Name = "cmdWeb"
        Me.cmdWeb.Size = New System.Drawing.Size(100, 50)
        Me.cmdWeb.TabIndex = 0
        Me.cmdWeb.Text = "Webリンク"
        Me.cmdWeb.UseVisualStyleBackColor = True
        'panKiki
        Me.panKiki.BackColor = System.Drawing.Color.Transparent
        Me.panKiki.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panKiki.Controls.Add(Me.cmdExcel_2)
        Me.panKiki.Controls.Add(Me.cmdPrint_4)
        Me.panKiki.Controls.Add(Me.cmdPreview_4)
        Me.panKiki.Controls.Add(Me.Label6)
        Me.panKiki.Location = New System.Drawing.Point(50, 363)
        Me.panKiki.Name = "panKiki"
        Me.panKiki.Size = New System.Drawing.Size(551, 70)
        Me.panKiki.TabIndex = 3
        'cmdExcel_2
        Me.cmdExcel_2.Image = CType(resources.GetObject("cmdExcel_2.Image"), System.Drawing.Image)
        Me.cmdExcel_2.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdExcel_2.Location = New System.Drawing.Point(437, 5)
        Me.cmdExcel_2.Name = "cmdExcel_2"
        Me.cmdExcel_2.Size = New System.Drawing.Size(100, 50)
        Me.cmdExcel_2.TabIndex = 2
        Me.cmdExcel_2.Text = "Ｅｘｃｅｌ出力"
        Me.cmdExcel_2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdExcel_2.UseVisualStyleBackColor = True
        'cmdPrint_4
        Me.cmdPrint_4.Image = My.Resources.Resources.PRINT
        Me.cmdPrint_4.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdPrint_4.Location = New System.Drawing.Point(299, 5)
        Me.cmdPrint_4.Name = "cmdPrint_4"
        Me.cmdPrint_4.Size = New System.Drawing.Size(100, 50)
        Me.cmdPrint_4.TabIndex = 1
        Me.cmdPrint_4.Text = "印刷"
        Me.cmdPrint_4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPrint_4.UseVisualStyleBackColor = True
        'cmdPreview_4
        Me.cmdPreview_4.Image = CType(resources.GetObject("cmdPreview_4.Image"), System.Drawing.Image)
        Me.cmdPreview_4.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdPreview_4.Location = New System.Drawing.Point(160, 5)
        Me.cmdPreview_4.Name = "cmdPreview_4"
        Me.cmdPreview_4.Size = New System.Drawing.Size(100, 50)
        Me.cmdPreview_4.TabIndex = 0
        Me.cmdPreview_4.Text = "プレビュー"
        Me.cmdPreview_4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPreview_4.UseVisualStyleBackColor = True
        'Label6
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.Location = New System.Drawing.Point(20, 15)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(93, 16)
        Me.Label6.TabIndex = 327
        Me.Label6.Text = "機器一覧表"
        'cmdNext
        Me.cmdNext.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdNext.Location = New System.Drawing.Point(851, 635)
        Me.cmdNext.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(93, 27)
        Me.cmdNext.TabIndex = 0
        Me.cmdNext.Text = "処理選択へ"
        Me.cmdNext.UseVisualStyleBackColor = True
        'cmdExit
        Me.cmdExit.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdExit.Location = New System.Drawing.Point(745, 635)
        Me.cmdExit.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(93, 27)
        Me.cmdExit.TabIndex = 1
        Me.cmdExit.Text = "戻る"
        Me.cmdExit.UseVisualStyleBackColor = True
        'txtPlanName
        Me.txtPlanName.AcceptsReturn = True
        Me.txtPlanName.BackColor = System.Drawing.Color.White
        Me.txtPlanName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPlanName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPlanName.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtPlanName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPlanName.Location = New System.Drawing.Point(485, 85)
        Me.txtPlanName.MaxLength = 0
        Me.txtPlanName.Name = "txtPlanName"
        Me.txtPlanName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPlanName.Size = New System.Drawing.Size(230, 22)
        Me.txtPlanName.TabIndex = 8
        Me.txtPlanName.Text = "Text1"
        'lblStatic9_6
        Me.lblStatic9_6.AutoSize = True
        Me.lblStatic9_6.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic9_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic9_6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic9_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic9_6.Location = New System.Drawing.Point(394, 87)
        Me.lblStatic9_6.Name = "lblStatic9_6"
        Me.lblStatic9_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic9_6.Size = New System.Drawing.Size(87, 16)
        Me.lblStatic9_6.TabIndex = 345
        Me.lblStatic9_6.Text = "印字ﾌﾟﾗﾝ名"
        'lblPlanName
        Me.lblPlanName.BackColor = System.Drawing.Color.Transparent
        Me.lblPlanName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPlanName.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblPlanName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPlanName.Location = New System.Drawing.Point(485, 62)
        Me.lblPlanName.Name = "lblPlanName"
        Me.lblPlanName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPlanName.Size = New System.Drawing.Size(230, 23)
        Me.lblPlanName.TabIndex = 344
        Me.lblPlanName.Text = "1234567890"
        'lblStatic9_5
        Me.lblStatic9_5.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic9_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic9_5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic9_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic9_5.Location = New System.Drawing.Point(394, 64)
        Me.lblStatic9_5.Name = "lblStatic9_5"
        Me.lblStatic9_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic9_5.Size = New System.Drawing.Size(87, 19)
        Me.lblStatic9_5.TabIndex = 343
        Me.lblStatic9_5.Text = "プラン名"
        Me.lblStatic9_5.TextAlign = System.Drawing.ContentAlignment.TopRight
        'lblKanriNo
        Me.lblKanriNo.BackColor = System.Drawing.Color.Transparent
        Me.lblKanriNo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKanriNo.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKanriNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKanriNo.Location = New System.Drawing.Point(120, 64)
        Me.lblKanriNo.Name = "lblKanriNo"
        Me.lblKanriNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKanriNo.Size = New System.Drawing.Size(147, 23)
        Me.lblKanriNo.TabIndex = 342
        Me.lblKanriNo.Text = "1234567890-000"
        'lblStatic9_0
        Me.lblStatic9_0.AutoSize = True
        Me.lblStatic9_0.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic9_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic9_0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic9_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic9_0.Location = New System.Drawing.Point(46, 64)
        Me.lblStatic9_0.Name = "lblStatic9_0"
        Me.lblStatic9_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic9_0.Size = New System.Drawing.Size(72, 16)
        Me.lblStatic9_0.TabIndex = 341
        Me.lblStatic9_0.Text = "管理番号"
        'lblKenmei
        Me.lblKenmei.BackColor = System.Drawing.Color.Transparent
        Me.lblKenmei.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKenmei.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKenmei.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKenmei.Location = New System.Drawing.Point(120, 83)
        Me.lblKenmei.Name = "lblKenmei"
        Me.lblKenmei.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKenmei.Size = New System.Drawing.Size(280, 23)
        Me.lblKenmei.TabIndex = 347
        Me.lblKenmei.Text = "１２３４５６７８９０１２３４５６７８９０"
        'Label8
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(46, 83)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(62, 16)
        Me.Label8.TabIndex = 346
        Me.Label8.Text = "件　　名"
        'flexSelect
        Me.flexSelect.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexSelect.Location = New System.Drawing.Point(441, 636)
        Me.flexSelect.Name = "flexSelect"
        Me.flexSelect.Rows.DefaultSize = 16
        Me.flexSelect.Size = New System.Drawing.Size(81, 25)
        Me.flexSelect.TabIndex = 351
        Me.flexSelect.Visible = False
        'flexOther
        Me.flexOther.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexOther.Location = New System.Drawing.Point(346, 640)
        Me.flexOther.Name = "flexOther"
        Me.flexOther.Rows.DefaultSize = 16
        Me.flexOther.Size = New System.Drawing.Size(70, 21)
        Me.flexOther.TabIndex = 352
        Me.flexOther.Visible = False
        'leadSave
        Me.leadSave.Location = New System.Drawing.Point(24, 398)
        Me.leadSave.Name = "leadSave"
        Me.leadSave.OcxState = CType(resources.GetObject("leadSave.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadSave.TabIndex = 354
        Me.leadSave.Visible = False
        'flexSymbolList
        Me.flexSymbolList.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexSymbolList.Location = New System.Drawing.Point(871, 398)
        Me.flexSymbolList.Name = "flexSymbolList"
        Me.flexSymbolList.Rows.DefaultSize = 16
        Me.flexSymbolList.Size = New System.Drawing.Size(81, 25)
        Me.flexSymbolList.TabIndex = 356
        Me.flexSymbolList.Visible = False
        'lblHelp_2
        Me.lblHelp_2.AutoSize = True
        Me.lblHelp_2.BackColor = System.Drawing.Color.Transparent
        Me.lblHelp_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHelp_2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHelp_2.ForeColor = System.Drawing.Color.Blue
        Me.lblHelp_2.Location = New System.Drawing.Point(20, 640)
        Me.lblHelp_2.Name = "lblHelp_2"
        Me.lblHelp_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHelp_2.Size = New System.Drawing.Size(256, 13)
        Me.lblHelp_2.TabIndex = 358
        Me.lblHelp_2.Text = "Excel出力で作成されたファイルは 以下の"
        Me.lblHelp_2.Visible = False
        'PrintDialog1
        Me.PrintDialog1.UseEXDialog = True
        'PrintPreviewDialog1
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        'cmdDataOut
        Me.cmdDataOut.Image = CType(resources.GetObject("cmdDataOut.Image"), System.Drawing.Image)
        Me.cmdDataOut.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdDataOut.Location = New System.Drawing.Point(800, 57)
        Me.cmdDataOut.Name = "cmdDataOut"
        Me.cmdDataOut.Size = New System.Drawing.Size(100, 50)
        Me.cmdDataOut.TabIndex = 11
        Me.cmdDataOut.Text = "物件データ出力"
        Me.cmdDataOut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdDataOut.UseVisualStyleBackColor = True
        'txtFileName
        Me.txtFileName.Location = New System.Drawing.Point(731, 86)
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(60, 19)
        Me.txtFileName.TabIndex = 359
        Me.txtFileName.Visible = False
        'flexKiki
        Me.flexKiki.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexKiki.Location = New System.Drawing.Point(882, 189)
        Me.flexKiki.Name = "flexKiki"
        Me.flexKiki.Rows.DefaultSize = 16
        Me.flexKiki.Size = New System.Drawing.Size(58, 86)
        Me.flexKiki.TabIndex = 362
        Me.flexKiki.Visible = False
        'cmdSave
        Me.cmdSave.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSave.ForeColor = System.Drawing.Color.Black
        Me.cmdSave.Location = New System.Drawing.Point(628, 635)
        Me.cmdSave.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(104, 27)
        Me.cmdSave.TabIndex = 12
        Me.cmdSave.Text = "保存"
        Me.cmdSave.UseVisualStyleBackColor = True
        'panRoom
        Me.panRoom.BackColor = System.Drawing.Color.Transparent
        Me.panRoom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panRoom.Controls.Add(Me.cmdPreview_5)
        Me.panRoom.Controls.Add(Me.Label7)
        Me.panRoom.Location = New System.Drawing.Point(50, 432)
        Me.panRoom.Name = "panRoom"
        Me.panRoom.Size = New System.Drawing.Size(250, 70)
        Me.panRoom.TabIndex = 5
        'cmdPreview_5
        Me.cmdPreview_5.Image = CType(resources.GetObject("cmdPreview_5.Image"), System.Drawing.Image)
        Me.cmdPreview_5.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdPreview_5.Location = New System.Drawing.Point(140, 5)
        Me.cmdPreview_5.Name = "cmdPreview_5"
        Me.cmdPreview_5.Size = New System.Drawing.Size(100, 50)
        Me.cmdPreview_5.TabIndex = 0
        Me.cmdPreview_5.Text = "プレビュー・印刷"
        Me.cmdPreview_5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPreview_5.UseVisualStyleBackColor = True
        'Label7
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.Location = New System.Drawing.Point(20, 15)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(76, 32)
        Me.Label7.TabIndex = 327
        Me.Label7.Text = "部屋設定" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　一覧表"
        'panKikiList
        Me.panKikiList.BackColor = System.Drawing.Color.Transparent
        Me.panKikiList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panKikiList.Controls.Add(Me.cmdPreview_6)
        Me.panKikiList.Controls.Add(Me.Label9)
        Me.panKikiList.Location = New System.Drawing.Point(299, 432)
        Me.panKikiList.Name = "panKikiList"
        Me.panKikiList.Size = New System.Drawing.Size(260, 70)
        Me.panKikiList.TabIndex = 6
        'cmdPreview_6
        Me.cmdPreview_6.Image = CType(resources.GetObject("cmdPreview_6.Image"), System.Drawing.Image)
        Me.cmdPreview_6.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdPreview_6.Location = New System.Drawing.Point(153, 5)
        Me.cmdPreview_6.Name = "cmdPreview_6"
        Me.cmdPreview_6.Size = New System.Drawing.Size(100, 50)
        Me.cmdPreview_6.TabIndex = 0
        Me.cmdPreview_6.Text = "プレビュー・印刷"
        Me.cmdPreview_6.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPreview_6.UseVisualStyleBackColor = True
        'Label9
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.Location = New System.Drawing.Point(20, 15)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(125, 32)
        Me.Label9.TabIndex = 327
        Me.Label9.Text = "　　不燃ダクト" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "経路別組合せ表"
        'flexRoom
        Me.flexRoom.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexRoom.Location = New System.Drawing.Point(886, 90)
        Me.flexRoom.Name = "flexRoom"
        Me.flexRoom.Rows.DefaultSize = 16
        Me.flexRoom.Size = New System.Drawing.Size(58, 86)
        Me.flexRoom.TabIndex = 363
        Me.flexRoom.Visible = False
        'flexAreaCalc
        Me.flexAreaCalc.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexAreaCalc.Location = New System.Drawing.Point(886, 283)
        Me.flexAreaCalc.Name = "flexAreaCalc"
        Me.flexAreaCalc.Rows.DefaultSize = 16
        Me.flexAreaCalc.Size = New System.Drawing.Size(58, 78)
        Me.flexAreaCalc.TabIndex = 364
        Me.flexAreaCalc.Visible = False
        'cboNotch
        Me.cboNotch.FormattingEnabled = True
        Me.cboNotch.Location = New System.Drawing.Point(926, 66)
        Me.cboNotch.Name = "cboNotch"
        Me.cboNotch.Size = New System.Drawing.Size(13, 20)
        Me.cboNotch.TabIndex = 365
        Me.cboNotch.Visible = False
        'lstNotchOnOff
        Me.lstNotchOnOff.FormattingEnabled = True
        Me.lstNotchOnOff.ItemHeight = 12
        Me.lstNotchOnOff.Location = New System.Drawing.Point(910, 62)
        Me.lstNotchOnOff.Name = "lstNotchOnOff"
        Me.lstNotchOnOff.Size = New System.Drawing.Size(16, 16)
        Me.lstNotchOnOff.TabIndex = 366
        Me.lstNotchOnOff.Visible = False
        'flexSystem2
        Me.flexSystem2.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexSystem2.Location = New System.Drawing.Point(886, 326)
        Me.flexSystem2.Name = "flexSystem2"
        Me.flexSystem2.Rows.DefaultSize = 16
        Me.flexSystem2.Size = New System.Drawing.Size(58, 78)
        Me.flexSystem2.TabIndex = 367
        Me.flexSystem2.Visible = False
        'flexBuzai
        Me.flexBuzai.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexBuzai.Location = New System.Drawing.Point(894, 346)
        Me.flexBuzai.Name = "flexBuzai"
        Me.flexBuzai.Rows.DefaultSize = 16
        Me.flexBuzai.Size = New System.Drawing.Size(58, 78)
        Me.flexBuzai.TabIndex = 368
        Me.flexBuzai.Visible = False
        'flexDuctA
        Me.flexDuctA.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexDuctA.Location = New System.Drawing.Point(872, 507)
        Me.flexDuctA.Name = "flexDuctA"
        Me.flexDuctA.Rows.DefaultSize = 16
        Me.flexDuctA.Size = New System.Drawing.Size(58, 78)
        Me.flexDuctA.TabIndex = 369
        Me.flexDuctA.Visible = False
        'flexDuctB
        Me.flexDuctB.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexDuctB.Location = New System.Drawing.Point(894, 507)
        Me.flexDuctB.Name = "flexDuctB"
        Me.flexDuctB.Rows.DefaultSize = 16
        Me.flexDuctB.Size = New System.Drawing.Size(58, 78)
        Me.flexDuctB.TabIndex = 370
        Me.flexDuctB.Visible = False
        'lstRoom2
        Me.lstRoom2.FormattingEnabled = True
        Me.lstRoom2.ItemHeight = 12
        Me.lstRoom2.Location = New System.Drawing.Point(906, 69)
        Me.lstRoom2.Name = "lstRoom2"
        Me.lstRoom2.Size = New System.Drawing.Size(16, 16)
        Me.lstRoom2.TabIndex = 371
        Me.lstRoom2.Visible = False
        'lstFloor
        Me.lstFloor.FormattingEnabled = True
        Me.lstFloor.ItemHeight = 12
        Me.lstFloor.Location = New System.Drawing.Point(900, 56)
        Me.lstFloor.Name = "lstFloor"
        Me.lstFloor.Size = New System.Drawing.Size(16, 16)
        Me.lstFloor.TabIndex = 372
        Me.lstFloor.Visible = False
        'Panel2
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.fraENE)
        Me.Panel2.Controls.Add(Me.cmdPreview_7)
        Me.Panel2.Controls.Add(Me.Label10)
        Me.Panel2.Location = New System.Drawing.Point(558, 432)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(342, 70)
        Me.Panel2.TabIndex = 7
        'fraENE
        Me.fraENE.Controls.Add(Me.chkENE_1)
        Me.fraENE.Controls.Add(Me.chkENE_0)
        Me.fraENE.Controls.Add(Me.lblENE)
        Me.fraENE.Location = New System.Drawing.Point(231, 0)
        Me.fraENE.Name = "fraENE"
        Me.fraENE.Size = New System.Drawing.Size(102, 59)
        Me.fraENE.TabIndex = 328
        Me.fraENE.TabStop = False
        'chkENE_1
        Me.chkENE_1.AutoSize = True
        Me.chkENE_1.BackColor = System.Drawing.Color.Transparent
        Me.chkENE_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkENE_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkENE_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkENE_1.Location = New System.Drawing.Point(20, 43)
        Me.chkENE_1.Name = "chkENE_1"
        Me.chkENE_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkENE_1.Size = New System.Drawing.Size(78, 17)
        Me.chkENE_1.TabIndex = 77
        Me.chkENE_1.Text = "仕様基準"
        Me.chkENE_1.UseVisualStyleBackColor = False
        'chkENE_0
        Me.chkENE_0.AutoSize = True
        Me.chkENE_0.BackColor = System.Drawing.Color.Transparent
        Me.chkENE_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkENE_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkENE_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkENE_0.Location = New System.Drawing.Point(20, 23)
        Me.chkENE_0.Name = "chkENE_0"
        Me.chkENE_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkENE_0.Size = New System.Drawing.Size(78, 17)
        Me.chkENE_0.TabIndex = 76
        Me.chkENE_0.Text = "性能基準"
        Me.chkENE_0.UseVisualStyleBackColor = False
        'lblENE
        Me.lblENE.AutoSize = True
        Me.lblENE.Location = New System.Drawing.Point(10, 8)
        Me.lblENE.Name = "lblENE"
        Me.lblENE.Size = New System.Drawing.Size(77, 12)
        Me.lblENE.TabIndex = 75
        Me.lblENE.Text = "出力内容選択"
        'cmdPreview_7
        Me.cmdPreview_7.Image = CType(resources.GetObject("cmdPreview_7.Image"), System.Drawing.Image)
        Me.cmdPreview_7.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdPreview_7.Location = New System.Drawing.Point(130, 5)
        Me.cmdPreview_7.Name = "cmdPreview_7"
        Me.cmdPreview_7.Size = New System.Drawing.Size(100, 50)
        Me.cmdPreview_7.TabIndex = 0
        Me.cmdPreview_7.Text = "プレビュー・印刷"
        Me.cmdPreview_7.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdPreview_7.UseVisualStyleBackColor = True
        'Label10
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.Location = New System.Drawing.Point(13, 8)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(111, 48)
        Me.Label10.TabIndex = 327
        Me.Label10.Text = "一次エネルギー" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　消費量" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "入力値一覧表"
        'leadSub
        Me.leadSub.Location = New System.Drawing.Point(850, 339)
        Me.leadSub.Name = "leadSub"
        Me.leadSub.OcxState = CType(resources.GetObject("leadSub.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadSub.TabIndex = 521
        Me.leadSub.Visible = False
        'flexKouseiPAC
        Me.flexKouseiPAC.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexKouseiPAC.Location = New System.Drawing.Point(894, 296)
        Me.flexKouseiPAC.Name = "flexKouseiPAC"
        Me.flexKouseiPAC.Rows.DefaultSize = 16
        Me.flexKouseiPAC.Size = New System.Drawing.Size(58, 86)
        Me.flexKouseiPAC.TabIndex = 522
        Me.flexKouseiPAC.Visible = False
        'flexKousei
        Me.flexKousei.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexKousei.Location = New System.Drawing.Point(894, 225)
        Me.flexKousei.Name = "flexKousei"
        Me.flexKousei.Rows.DefaultSize = 16
        Me.flexKousei.Size = New System.Drawing.Size(58, 86)
        Me.flexKousei.TabIndex = 523
        Me.flexKousei.Visible = False
        'frmMain
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.BackStoneLight
        Me.ClientSize = New System.Drawing.Size(952, 686)
        Me.Controls.Add(Me.flexKousei)
        Me.Controls.Add(Me.flexKouseiPAC)
        Me.Controls.Add(Me.leadSub)
        Me.Controls.Add(Me.flexAreaCalc_6)
        Me.Controls.Add(Me.flexAreaCalc_4)
        Me.Controls.Add(Me.flexAreaCalc_5)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.cmdPrint_5)
        Me.Controls.Add(Me.fraMess)
        Me.Controls.Add(Me.lstFloor)
        Me.Controls.Add(Me.flexAreaCalc_2)
        Me.Controls.Add(Me.cmdPrint_6)
        Me.Controls.Add(Me.lblStatic9_7)
        Me.Controls.Add(Me.optDocExcel_1)
        Me.Controls.Add(Me.lblStatic9_11)
        Me.Controls.Add(Me.lstRoom2)
        Me.Controls.Add(Me.optDocExcel_0)
        Me.Controls.Add(Me.flexDuctB)
        Me.Controls.Add(Me.flexDuctA)
        Me.Controls.Add(Me.flexBuzai)
        Me.Controls.Add(Me.flexSystem2)
        Me.Controls.Add(Me.lstNotchOnOff)
        Me.Controls.Add(Me.cboNotch)
        Me.Controls.Add(Me.flexAreaCalc)
        Me.Controls.Add(Me.fraTax)
        Me.Controls.Add(Me.flexRoom)
        Me.Controls.Add(Me.panKikiList)
        Me.Controls.Add(Me.panRoom)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.flexKiki)
        Me.Controls.Add(Me.flexKikiList)
        Me.Controls.Add(Me.txtFileName)
        Me.Controls.Add(Me.cmdDataOut)
        Me.Controls.Add(Me.lblHelp_2)
        Me.Controls.Add(Me.flexSymbolList)
        Me.Controls.Add(Me.leadSave)
        Me.Controls.Add(Me.flexOther)
        Me.Controls.Add(Me.flexSelect)
        Me.Controls.Add(Me.panEco)
        Me.Controls.Add(Me.lblKenmei)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.txtPlanName)
        Me.Controls.Add(Me.lblStatic9_6)
        Me.Controls.Add(Me.lblPlanName)
        Me.Controls.Add(Me.lblStatic9_5)
        Me.Controls.Add(Me.lblKanriNo)
        Me.Controls.Add(Me.lblStatic9_0)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.panKiki)
        Me.Controls.Add(Me.panSiyou)
        Me.Controls.Add(Me.panPlan1)
        Me.Controls.Add(Me.panCalc)
        Me.Controls.Add(Me.panMitu)
        Me.Controls.Add(Me.stbMain)
        Me.Controls.Add(Me.tlsMenu)
        Me.Controls.Add(Me.flexZumen)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "帳票印刷"
        CType(Me.flexZumen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlsMenu.ResumeLayout(False)
        Me.tlsMenu.PerformLayout()
        Me.stbMain.ResumeLayout(False)
        Me.stbMain.PerformLayout()
        Me.panEco.ResumeLayout(False)
        Me.panEco.PerformLayout()
        Me.fraAll.ResumeLayout(False)
        Me.fraAll.PerformLayout()
        CType(Me.flexDuctSyuList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexAreaCalc_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexAreaCalc_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexAreaCalc_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexAreaCalc_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexAreaCalc_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexAreaCalc_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexKikiList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panMitu.ResumeLayout(False)
        Me.panMitu.PerformLayout()
        Me.fraTax.ResumeLayout(False)
        Me.fraTax.PerformLayout()
        Me.panCalc.ResumeLayout(False)
        Me.panCalc.PerformLayout()
        Me.fraRASA.ResumeLayout(False)
        Me.fraRASA.PerformLayout()
        CType(Me.picSankou, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panPlan1.ResumeLayout(False)
        Me.panPlan1.PerformLayout()
        Me.fraZumenA.ResumeLayout(False)
        Me.fraZumenA.PerformLayout()
        Me.fraZumen.ResumeLayout(False)
        Me.fraZumen.PerformLayout()
        CType(Me.flexRoomEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraMess.ResumeLayout(False)
        Me.panSiyou.ResumeLayout(False)
        Me.panSiyou.PerformLayout()
        Me.panKiki.ResumeLayout(False)
        Me.panKiki.PerformLayout()
        CType(Me.flexSelect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexOther, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.leadSave, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexSymbolList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexKiki, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panRoom.ResumeLayout(False)
        Me.panRoom.PerformLayout()
        Me.panKikiList.ResumeLayout(False)
        Me.panKikiList.PerformLayout()
        CType(Me.flexRoom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexAreaCalc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexSystem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexBuzai, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexDuctA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexDuctB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.fraENE.ResumeLayout(False)
        Me.fraENE.PerformLayout()
        CType(Me.leadSub, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexKouseiPAC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexKousei, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
