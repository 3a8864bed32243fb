Partial Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナーで生成されたコード "
    '注意: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.tlbMain = New System.Windows.Forms.ToolStrip()
        Me.AlignSource = New System.Windows.Forms.ToolStripButton()
        Me.AlignAll = New System.Windows.Forms.ToolStripButton()
        Me._tlbMain_Button4 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectNow = New System.Windows.Forms.ToolStripButton()
        Me.Zoom = New System.Windows.Forms.ToolStripButton()
        Me._tlbMain_Button7 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectNext = New System.Windows.Forms.ToolStripButton()
        Me.Copy = New System.Windows.Forms.ToolStripButton()
        Me.Paste = New System.Windows.Forms.ToolStripButton()
        Me.Delete = New System.Windows.Forms.ToolStripButton()
        Me.Undo = New System.Windows.Forms.ToolStripButton()
        Me.RotateL = New System.Windows.Forms.ToolStripButton()
        Me.RotateL45 = New System.Windows.Forms.ToolStripButton()
        Me.RotateR45 = New System.Windows.Forms.ToolStripButton()
        Me.RotateR = New System.Windows.Forms.ToolStripButton()
        Me.TextEdit = New System.Windows.Forms.ToolStripButton()
        Me._tlbMain_Button15 = New System.Windows.Forms.ToolStripSeparator()
        Me.SymbolFan = New System.Windows.Forms.ToolStripButton()
        Me.SymbolFan2 = New System.Windows.Forms.ToolStripButton()
        Me.SymbolFan4 = New System.Windows.Forms.ToolStripButton()
        Me.SymbolFan5 = New System.Windows.Forms.ToolStripButton()
        Me.SymbolFan6 = New System.Windows.Forms.ToolStripButton()
        Me.SymbolFan7 = New System.Windows.Forms.ToolStripButton()
        Me.SymbolFan8 = New System.Windows.Forms.ToolStripButton()
        Me.Ventilation0 = New System.Windows.Forms.ToolStripButton()
        Me.Ventilation0U = New System.Windows.Forms.ToolStripButton()
        Me.Ventilation0R = New System.Windows.Forms.ToolStripButton()
        Me.Ventilation0D = New System.Windows.Forms.ToolStripButton()
        Me.Ventilation1 = New System.Windows.Forms.ToolStripButton()
        Me.Ventilation1D = New System.Windows.Forms.ToolStripButton()
        Me.Ventilation2 = New System.Windows.Forms.ToolStripButton()
        Me.Ventilation2D = New System.Windows.Forms.ToolStripButton()
        Me.Box = New System.Windows.Forms.ToolStripButton()
        Me.Box2 = New System.Windows.Forms.ToolStripButton()
        Me.Box3 = New System.Windows.Forms.ToolStripButton()
        Me.Bezier3 = New System.Windows.Forms.ToolStripButton()
        Me.Line = New System.Windows.Forms.ToolStripButton()
        Me.Arrow = New System.Windows.Forms.ToolStripButton()
        Me.FatLine = New System.Windows.Forms.ToolStripButton()
        Me.FatLine2 = New System.Windows.Forms.ToolStripButton()
        Me.Bezier = New System.Windows.Forms.ToolStripButton()
        Me.Bezier2 = New System.Windows.Forms.ToolStripButton()
        Me.EditText = New System.Windows.Forms.ToolStripButton()
        Me.AreaBox = New System.Windows.Forms.ToolStripButton()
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
        Me.stbMain = New System.Windows.Forms.StatusStrip()
        Me.stbMainLabel_0 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stbMainLabel_1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stbMainDummy_0 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stbMainLabel_Copy = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stbMainCmdKaizyo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lstTagName_1 = New System.Windows.Forms.ListBox()
        Me.lstTagName_0 = New System.Windows.Forms.ListBox()
        Me.panHanreiDisp = New System.Windows.Forms.Panel()
        Me.optHanreiDisp_1 = New System.Windows.Forms.RadioButton()
        Me.optHanreiDisp_0 = New System.Windows.Forms.RadioButton()
        Me.flexAdjust = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmdAdjust = New System.Windows.Forms.Button()
        Me.lstVentSize = New System.Windows.Forms.ListBox()
        Me.cboDuctColor = New System.Windows.Forms.ComboBox()
        Me.lblDuctColor = New System.Windows.Forms.Label()
        Me.lblPer = New System.Windows.Forms.Label()
        Me.DispBackgroundUpDown = New System.Windows.Forms.NumericUpDown()
        Me.lstNotch10 = New System.Windows.Forms.ListBox()
        Me.cboVentSize = New System.Windows.Forms.ComboBox()
        Me.lblVentSize = New System.Windows.Forms.Label()
        Me.lstNotchOnOff = New System.Windows.Forms.ListBox()
        Me.cboNotch = New System.Windows.Forms.ComboBox()
        Me.chkMoveMode = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.KigouRatioUpDown = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.flexChk_1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexChk_0 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdMoveZukeiAll_0 = New System.Windows.Forms.Button()
        Me.flexDuctBuzaiEdit1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmdComment = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboDispBackground = New System.Windows.Forms.ComboBox()
        Me.txtFileName = New System.Windows.Forms.TextBox()
        Me.chkBackground = New System.Windows.Forms.CheckBox()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.flexRoomEdit1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me._picContainer_0 = New System.Windows.Forms.Panel()
        Me.leadPicturePaste = New AxTalsaZa.AxLEAD()
        Me.cmdPlanIni = New System.Windows.Forms.Button()
        Me.cmdFileOpen_0 = New System.Windows.Forms.Button()
        Me.cmdMoveZukeiAll_1 = New System.Windows.Forms.Button()
        Me.txtRatio = New System.Windows.Forms.TextBox()
        Me.cmdDeleteZukeiAll = New System.Windows.Forms.Button()
        Me.lblStatic7_1 = New System.Windows.Forms.Label()
        Me.cmdLabelPaste_2 = New System.Windows.Forms.Button()
        Me.cmdSymbolPaste = New System.Windows.Forms.Button()
        Me.txtLabelBoxCaption = New System.Windows.Forms.TextBox()
        Me.cmdLabelPaste_0 = New System.Windows.Forms.Button()
        Me.cmdPreviewEdit_0 = New System.Windows.Forms.Button()
        Me.lblStatic7_0 = New System.Windows.Forms.Label()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.LayoutZumen = New System.Windows.Forms.FlowLayoutPanel()
        Me.LEAD1 = New AxTalsaZa.AxLEAD()
        Me.LEAD2 = New AxTalsaZa.AxLEAD()
        Me.LEAD3 = New AxTalsaZa.AxLEAD()
        Me.LEAD4 = New AxTalsaZa.AxLEAD()
        Me.leadMain_0 = New AxTalsaZa.AxLEAD()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.leadMain_1 = New AxTalsaZa.AxLEAD()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.leadMain_2 = New AxTalsaZa.AxLEAD()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.leadMain_3 = New AxTalsaZa.AxLEAD()
        Me.flexZumen = New System.Windows.Forms.DataGridView()
        Me.leadSub = New AxTalsaZa.AxLEAD()
        Me.flexSymbolList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexKikiList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblDummy = New System.Windows.Forms.Label()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SubMenu1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuAreaBox = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuVentCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutoSaveTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SubMenuPaste = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuPaste_Kaizyo = New System.Windows.Forms.ToolStripMenuItem()
        Me.stbMainDummy_1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tlbMain.SuspendLayout()
        Me.tlsMenu.SuspendLayout()
        Me.stbMain.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.panHanreiDisp.SuspendLayout()
        CType(Me.flexAdjust, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DispBackgroundUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.KigouRatioUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexChk_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexChk_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexDuctBuzaiEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexRoomEdit1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me._picContainer_0.SuspendLayout()
        CType(Me.leadPicturePaste, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.LayoutZumen.SuspendLayout()
        CType(Me.LEAD1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LEAD2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LEAD3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LEAD4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.leadMain_0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.leadMain_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.leadMain_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.leadMain_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexZumen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.leadSub, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexSymbolList, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexKikiList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SubMenu1.SuspendLayout()
        Me.SubMenuPaste.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlbMain
        '
        Me.tlbMain.AutoSize = False
        Me.tlbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AlignSource, Me.AlignAll, Me._tlbMain_Button4, Me.SelectNow, Me.Zoom, Me._tlbMain_Button7, Me.SelectNext, Me.Copy, Me.Paste, Me.Delete, Me.Undo, Me.RotateL, Me.RotateL45, Me.RotateR45, Me.RotateR, Me.TextEdit, Me._tlbMain_Button15, Me.SymbolFan, Me.SymbolFan2, Me.SymbolFan4, Me.SymbolFan5, Me.SymbolFan6, Me.SymbolFan7, Me.SymbolFan8, Me.Ventilation0, Me.Ventilation0U, Me.Ventilation0R, Me.Ventilation0D, Me.Ventilation1, Me.Ventilation1D, Me.Ventilation2, Me.Ventilation2D, Me.Box, Me.Box2, Me.Box3, Me.Bezier3, Me.Line, Me.Arrow, Me.FatLine, Me.FatLine2, Me.Bezier, Me.Bezier2, Me.EditText, Me.AreaBox})
        Me.tlbMain.Location = New System.Drawing.Point(0, 53)
        Me.tlbMain.Name = "tlbMain"
        Me.tlbMain.Size = New System.Drawing.Size(952, 25)
        Me.tlbMain.Stretch = True
        Me.tlbMain.TabIndex = 136
        '
        'AlignSource
        '
        Me.AlignSource.AutoSize = False
        Me.AlignSource.Image = CType(resources.GetObject("AlignSource.Image"), System.Drawing.Image)
        Me.AlignSource.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AlignSource.Name = "AlignSource"
        Me.AlignSource.Size = New System.Drawing.Size(24, 22)
        Me.AlignSource.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.AlignSource.ToolTipText = "実際の大きさ"
        '
        'AlignAll
        '
        Me.AlignAll.AutoSize = False
        Me.AlignAll.Image = CType(resources.GetObject("AlignAll.Image"), System.Drawing.Image)
        Me.AlignAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AlignAll.Name = "AlignAll"
        Me.AlignAll.Size = New System.Drawing.Size(24, 22)
        Me.AlignAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.AlignAll.ToolTipText = "全体表示"
        '
        '_tlbMain_Button4
        '
        Me._tlbMain_Button4.AutoSize = False
        Me._tlbMain_Button4.Name = "_tlbMain_Button4"
        Me._tlbMain_Button4.Size = New System.Drawing.Size(24, 22)
        '
        'SelectNow
        '
        Me.SelectNow.AutoSize = False
        Me.SelectNow.Image = CType(resources.GetObject("SelectNow.Image"), System.Drawing.Image)
        Me.SelectNow.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SelectNow.Name = "SelectNow"
        Me.SelectNow.Size = New System.Drawing.Size(24, 22)
        Me.SelectNow.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SelectNow.ToolTipText = "選択"
        '
        'Zoom
        '
        Me.Zoom.AutoSize = False
        Me.Zoom.Image = CType(resources.GetObject("Zoom.Image"), System.Drawing.Image)
        Me.Zoom.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Zoom.Name = "Zoom"
        Me.Zoom.Size = New System.Drawing.Size(24, 22)
        Me.Zoom.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Zoom.ToolTipText = "ズーム"
        '
        '_tlbMain_Button7
        '
        Me._tlbMain_Button7.AutoSize = False
        Me._tlbMain_Button7.Name = "_tlbMain_Button7"
        Me._tlbMain_Button7.Size = New System.Drawing.Size(24, 22)
        '
        'SelectNext
        '
        Me.SelectNext.AutoSize = False
        Me.SelectNext.Image = CType(resources.GetObject("SelectNext.Image"), System.Drawing.Image)
        Me.SelectNext.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SelectNext.Name = "SelectNext"
        Me.SelectNext.Size = New System.Drawing.Size(24, 22)
        Me.SelectNext.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SelectNext.ToolTipText = "次を選択"
        '
        'Copy
        '
        Me.Copy.AutoSize = False
        Me.Copy.Image = CType(resources.GetObject("Copy.Image"), System.Drawing.Image)
        Me.Copy.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Copy.Name = "Copy"
        Me.Copy.Size = New System.Drawing.Size(24, 22)
        Me.Copy.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Copy.ToolTipText = "ｺﾋﾟｰ"
        '
        'Paste
        '
        Me.Paste.AutoSize = False
        Me.Paste.Image = CType(resources.GetObject("Paste.Image"), System.Drawing.Image)
        Me.Paste.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Paste.Name = "Paste"
        Me.Paste.Size = New System.Drawing.Size(24, 22)
        Me.Paste.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Paste.ToolTipText = "貼り付け"
        '
        'Delete
        '
        Me.Delete.AutoSize = False
        Me.Delete.Image = CType(resources.GetObject("Delete.Image"), System.Drawing.Image)
        Me.Delete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Delete.Name = "Delete"
        Me.Delete.Size = New System.Drawing.Size(24, 22)
        Me.Delete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Delete.ToolTipText = "削除"
        '
        'Undo
        '
        Me.Undo.Image = My.Resources.Resources.Undoico
        Me.Undo.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.Undo.Name = "Undo"
        Me.Undo.Size = New System.Drawing.Size(23, 22)
        Me.Undo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Undo.ToolTipText = "元に戻す"
        '
        'RotateL
        '
        Me.RotateL.AutoSize = False
        Me.RotateL.Image = CType(resources.GetObject("RotateL.Image"), System.Drawing.Image)
        Me.RotateL.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.RotateL.Name = "RotateL"
        Me.RotateL.Size = New System.Drawing.Size(24, 22)
        Me.RotateL.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.RotateL.ToolTipText = "左90度回転"
        '
        'RotateL45
        '
        Me.RotateL45.AutoSize = False
        Me.RotateL45.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RotateL45.Image = CType(resources.GetObject("RotateL45.Image"), System.Drawing.Image)
        Me.RotateL45.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.RotateL45.Name = "RotateL45"
        Me.RotateL45.Size = New System.Drawing.Size(24, 22)
        Me.RotateL45.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.RotateL45.ToolTipText = "左45度回転"
        '
        'RotateR45
        '
        Me.RotateR45.AutoSize = False
        Me.RotateR45.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.RotateR45.Image = CType(resources.GetObject("RotateR45.Image"), System.Drawing.Image)
        Me.RotateR45.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.RotateR45.Name = "RotateR45"
        Me.RotateR45.Size = New System.Drawing.Size(24, 22)
        Me.RotateR45.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.RotateR45.ToolTipText = "右45度回転"
        '
        'RotateR
        '
        Me.RotateR.AutoSize = False
        Me.RotateR.Image = CType(resources.GetObject("RotateR.Image"), System.Drawing.Image)
        Me.RotateR.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.RotateR.Name = "RotateR"
        Me.RotateR.Size = New System.Drawing.Size(24, 22)
        Me.RotateR.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.RotateR.ToolTipText = "右90度回転"
        '
        'TextEdit
        '
        Me.TextEdit.AutoSize = False
        Me.TextEdit.Image = CType(resources.GetObject("TextEdit.Image"), System.Drawing.Image)
        Me.TextEdit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.TextEdit.Name = "TextEdit"
        Me.TextEdit.Size = New System.Drawing.Size(24, 22)
        Me.TextEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.TextEdit.ToolTipText = "テキスト編集"
        '
        '_tlbMain_Button15
        '
        Me._tlbMain_Button15.AutoSize = False
        Me._tlbMain_Button15.Name = "_tlbMain_Button15"
        Me._tlbMain_Button15.Size = New System.Drawing.Size(24, 22)
        '
        'SymbolFan
        '
        Me.SymbolFan.AutoSize = False
        Me.SymbolFan.Image = CType(resources.GetObject("SymbolFan.Image"), System.Drawing.Image)
        Me.SymbolFan.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SymbolFan.Name = "SymbolFan"
        Me.SymbolFan.Size = New System.Drawing.Size(24, 22)
        Me.SymbolFan.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SymbolFan.ToolTipText = "シンボル"
        '
        'SymbolFan2
        '
        Me.SymbolFan2.AutoSize = False
        Me.SymbolFan2.Image = CType(resources.GetObject("SymbolFan2.Image"), System.Drawing.Image)
        Me.SymbolFan2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SymbolFan2.Name = "SymbolFan2"
        Me.SymbolFan2.Size = New System.Drawing.Size(24, 22)
        Me.SymbolFan2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SymbolFan2.ToolTipText = "シンボル"
        '
        'SymbolFan4
        '
        Me.SymbolFan4.AutoSize = False
        Me.SymbolFan4.Image = CType(resources.GetObject("SymbolFan4.Image"), System.Drawing.Image)
        Me.SymbolFan4.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SymbolFan4.Name = "SymbolFan4"
        Me.SymbolFan4.Size = New System.Drawing.Size(24, 22)
        Me.SymbolFan4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SymbolFan4.ToolTipText = "シンボル"
        '
        'SymbolFan5
        '
        Me.SymbolFan5.AutoSize = False
        Me.SymbolFan5.Image = CType(resources.GetObject("SymbolFan5.Image"), System.Drawing.Image)
        Me.SymbolFan5.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SymbolFan5.Name = "SymbolFan5"
        Me.SymbolFan5.Size = New System.Drawing.Size(24, 22)
        Me.SymbolFan5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SymbolFan5.ToolTipText = "シンボル"
        '
        'SymbolFan6
        '
        Me.SymbolFan6.AutoSize = False
        Me.SymbolFan6.Image = CType(resources.GetObject("SymbolFan6.Image"), System.Drawing.Image)
        Me.SymbolFan6.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SymbolFan6.Name = "SymbolFan6"
        Me.SymbolFan6.Size = New System.Drawing.Size(24, 22)
        Me.SymbolFan6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SymbolFan6.ToolTipText = "シンボル"
        '
        'SymbolFan7
        '
        Me.SymbolFan7.AutoSize = False
        Me.SymbolFan7.Image = CType(resources.GetObject("SymbolFan7.Image"), System.Drawing.Image)
        Me.SymbolFan7.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SymbolFan7.Name = "SymbolFan7"
        Me.SymbolFan7.Size = New System.Drawing.Size(24, 22)
        Me.SymbolFan7.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SymbolFan7.ToolTipText = "シンボル"
        '
        'SymbolFan8
        '
        Me.SymbolFan8.AutoSize = False
        Me.SymbolFan8.Image = CType(resources.GetObject("SymbolFan8.Image"), System.Drawing.Image)
        Me.SymbolFan8.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SymbolFan8.Name = "SymbolFan8"
        Me.SymbolFan8.Size = New System.Drawing.Size(24, 22)
        Me.SymbolFan8.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SymbolFan8.ToolTipText = "シンボル"
        '
        'Ventilation0
        '
        Me.Ventilation0.AutoSize = False
        Me.Ventilation0.Image = CType(resources.GetObject("Ventilation0.Image"), System.Drawing.Image)
        Me.Ventilation0.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Ventilation0.Name = "Ventilation0"
        Me.Ventilation0.Size = New System.Drawing.Size(24, 22)
        Me.Ventilation0.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Ventilation0.ToolTipText = "通気"
        '
        'Ventilation0U
        '
        Me.Ventilation0U.AutoSize = False
        Me.Ventilation0U.Image = CType(resources.GetObject("Ventilation0U.Image"), System.Drawing.Image)
        Me.Ventilation0U.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Ventilation0U.Name = "Ventilation0U"
        Me.Ventilation0U.Size = New System.Drawing.Size(24, 22)
        Me.Ventilation0U.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Ventilation0U.ToolTipText = "通気"
        '
        'Ventilation0R
        '
        Me.Ventilation0R.AutoSize = False
        Me.Ventilation0R.Image = CType(resources.GetObject("Ventilation0R.Image"), System.Drawing.Image)
        Me.Ventilation0R.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Ventilation0R.Name = "Ventilation0R"
        Me.Ventilation0R.Size = New System.Drawing.Size(24, 22)
        Me.Ventilation0R.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Ventilation0R.ToolTipText = "通気"
        '
        'Ventilation0D
        '
        Me.Ventilation0D.AutoSize = False
        Me.Ventilation0D.Image = CType(resources.GetObject("Ventilation0D.Image"), System.Drawing.Image)
        Me.Ventilation0D.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Ventilation0D.Name = "Ventilation0D"
        Me.Ventilation0D.Size = New System.Drawing.Size(24, 22)
        Me.Ventilation0D.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Ventilation0D.ToolTipText = "通気"
        '
        'Ventilation1
        '
        Me.Ventilation1.AutoSize = False
        Me.Ventilation1.Image = CType(resources.GetObject("Ventilation1.Image"), System.Drawing.Image)
        Me.Ventilation1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Ventilation1.Name = "Ventilation1"
        Me.Ventilation1.Size = New System.Drawing.Size(24, 22)
        Me.Ventilation1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Ventilation1.ToolTipText = "通気可"
        '
        'Ventilation1D
        '
        Me.Ventilation1D.AutoSize = False
        Me.Ventilation1D.Image = CType(resources.GetObject("Ventilation1D.Image"), System.Drawing.Image)
        Me.Ventilation1D.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Ventilation1D.Name = "Ventilation1D"
        Me.Ventilation1D.Size = New System.Drawing.Size(24, 22)
        Me.Ventilation1D.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Ventilation1D.ToolTipText = "通気可"
        '
        'Ventilation2
        '
        Me.Ventilation2.AutoSize = False
        Me.Ventilation2.Image = CType(resources.GetObject("Ventilation2.Image"), System.Drawing.Image)
        Me.Ventilation2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Ventilation2.Name = "Ventilation2"
        Me.Ventilation2.Size = New System.Drawing.Size(24, 22)
        Me.Ventilation2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Ventilation2.ToolTipText = "通気不可"
        '
        'Ventilation2D
        '
        Me.Ventilation2D.AutoSize = False
        Me.Ventilation2D.Image = CType(resources.GetObject("Ventilation2D.Image"), System.Drawing.Image)
        Me.Ventilation2D.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Ventilation2D.Name = "Ventilation2D"
        Me.Ventilation2D.Size = New System.Drawing.Size(24, 22)
        Me.Ventilation2D.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Ventilation2D.ToolTipText = "通気不可"
        '
        'Box
        '
        Me.Box.AutoSize = False
        Me.Box.Image = CType(resources.GetObject("Box.Image"), System.Drawing.Image)
        Me.Box.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Box.Name = "Box"
        Me.Box.Size = New System.Drawing.Size(24, 22)
        Me.Box.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Box.ToolTipText = "四角"
        '
        'Box2
        '
        Me.Box2.AutoSize = False
        Me.Box2.Image = CType(resources.GetObject("Box2.Image"), System.Drawing.Image)
        Me.Box2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Box2.Name = "Box2"
        Me.Box2.Size = New System.Drawing.Size(24, 22)
        Me.Box2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Box2.ToolTipText = "塗りつぶし四角"
        '
        'Box3
        '
        Me.Box3.AutoSize = False
        Me.Box3.Image = CType(resources.GetObject("Box3.Image"), System.Drawing.Image)
        Me.Box3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Box3.Name = "Box3"
        Me.Box3.Size = New System.Drawing.Size(24, 22)
        Me.Box3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Box3.ToolTipText = "換気対象外"
        '
        'Bezier3
        '
        Me.Bezier3.Image = My.Resources.Resources.Bezi3
        Me.Bezier3.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.Bezier3.Name = "Bezier3"
        Me.Bezier3.Size = New System.Drawing.Size(23, 22)
        Me.Bezier3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Bezier3.ToolTipText = "換気対象外"
        '
        'Line
        '
        Me.Line.AutoSize = False
        Me.Line.Image = CType(resources.GetObject("Line.Image"), System.Drawing.Image)
        Me.Line.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Line.Name = "Line"
        Me.Line.Size = New System.Drawing.Size(24, 22)
        Me.Line.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Line.ToolTipText = "引出し線"
        '
        'Arrow
        '
        Me.Arrow.AutoSize = False
        Me.Arrow.Image = CType(resources.GetObject("Arrow.Image"), System.Drawing.Image)
        Me.Arrow.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Arrow.Name = "Arrow"
        Me.Arrow.Size = New System.Drawing.Size(24, 22)
        Me.Arrow.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Arrow.ToolTipText = "矢印"
        '
        'FatLine
        '
        Me.FatLine.AutoSize = False
        Me.FatLine.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FatLine.Image = CType(resources.GetObject("FatLine.Image"), System.Drawing.Image)
        Me.FatLine.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.FatLine.Name = "FatLine"
        Me.FatLine.Size = New System.Drawing.Size(24, 22)
        Me.FatLine.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.FatLine.ToolTipText = "直線φ100"
        '
        'FatLine2
        '
        Me.FatLine2.AutoSize = False
        Me.FatLine2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FatLine2.Image = CType(resources.GetObject("FatLine2.Image"), System.Drawing.Image)
        Me.FatLine2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.FatLine2.Name = "FatLine2"
        Me.FatLine2.Size = New System.Drawing.Size(24, 22)
        Me.FatLine2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.FatLine2.ToolTipText = "直線φ150"
        '
        'Bezier
        '
        Me.Bezier.AutoSize = False
        Me.Bezier.Image = CType(resources.GetObject("Bezier.Image"), System.Drawing.Image)
        Me.Bezier.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Bezier.Name = "Bezier"
        Me.Bezier.Size = New System.Drawing.Size(24, 22)
        Me.Bezier.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Bezier.ToolTipText = "折線φ100"
        '
        'Bezier2
        '
        Me.Bezier2.AutoSize = False
        Me.Bezier2.Image = CType(resources.GetObject("Bezier2.Image"), System.Drawing.Image)
        Me.Bezier2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Bezier2.Name = "Bezier2"
        Me.Bezier2.Size = New System.Drawing.Size(24, 22)
        Me.Bezier2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Bezier2.ToolTipText = "折線φ150"
        '
        'EditText
        '
        Me.EditText.AutoSize = False
        Me.EditText.Image = CType(resources.GetObject("EditText.Image"), System.Drawing.Image)
        Me.EditText.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.EditText.Name = "EditText"
        Me.EditText.Size = New System.Drawing.Size(24, 22)
        Me.EditText.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.EditText.ToolTipText = "テキスト"
        '
        'AreaBox
        '
        Me.AreaBox.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.AreaBox.Image = CType(resources.GetObject("AreaBox.Image"), System.Drawing.Image)
        Me.AreaBox.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AreaBox.ImageTransparentColor = System.Drawing.Color.White
        Me.AreaBox.Name = "AreaBox"
        Me.AreaBox.Size = New System.Drawing.Size(23, 20)
        Me.AreaBox.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.AreaBox.ToolTipText = "共用エリア枠"
        '
        'tlsMenu
        '
        Me.tlsMenu.AutoSize = False
        Me.tlsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlsMenuBtn1, Me.ToolStripSeparator1, Me.tlsMenuBtn2, Me.ToolStripSeparator2, Me.tlsMenuBtn3, Me.ToolStripSeparator3, Me.tlsMenuBtn4, Me.ToolStripSeparator4, Me.tlsMenuBtn5, Me.ToolStripSeparator5, Me.tlsMenuBtn51, Me.ToolStripSeparator51, Me.tlsMenuBtn52, Me.ToolStripSeparator52, Me.tlsMenuBtn53, Me.ToolStripSeparator53, Me.tlsMenuBtn6, Me.ToolStripSeparator6, Me.tlsMenuBtn7, Me.ToolStripSeparator7, Me.tlsMenuBtn8, Me.tlsMenuSpr, Me.tlsMenuProgBar})
        Me.tlsMenu.Location = New System.Drawing.Point(0, 0)
        Me.tlsMenu.Name = "tlsMenu"
        Me.tlsMenu.Size = New System.Drawing.Size(952, 53)
        Me.tlsMenu.TabIndex = 319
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
        Me.tlsMenuBtn1.Size = New System.Drawing.Size(76, 50)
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
        Me.tlsMenuBtn3.ImageTransparentColor = System.Drawing.SystemColors.Control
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
        Me.tlsMenuBtn51.Image = CType(resources.GetObject("tlsMenuBtn51.Image"), System.Drawing.Image)
        Me.tlsMenuBtn51.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsMenuBtn51.Name = "tlsMenuBtn51"
        Me.tlsMenuBtn51.Size = New System.Drawing.Size(80, 50)
        Me.tlsMenuBtn51.Text = "プランニング"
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
        Me.tlsMenuBtn52.Image = CType(resources.GetObject("tlsMenuBtn52.Image"), System.Drawing.Image)
        Me.tlsMenuBtn52.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsMenuBtn52.Name = "tlsMenuBtn52"
        Me.tlsMenuBtn52.Size = New System.Drawing.Size(80, 50)
        Me.tlsMenuBtn52.Text = "詳細確認設定"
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
        Me.tlsMenuBtn53.Image = CType(resources.GetObject("tlsMenuBtn53.Image"), System.Drawing.Image)
        Me.tlsMenuBtn53.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tlsMenuBtn53.Name = "tlsMenuBtn53"
        Me.tlsMenuBtn53.Size = New System.Drawing.Size(80, 50)
        Me.tlsMenuBtn53.Text = "換気計算判定"
        '
        'ToolStripSeparator53
        '
        Me.ToolStripSeparator53.Name = "ToolStripSeparator53"
        Me.ToolStripSeparator53.Size = New System.Drawing.Size(6, 53)
        '
        'tlsMenuBtn6
        '
        Me.tlsMenuBtn6.AutoSize = False
        Me.tlsMenuBtn6.Checked = True
        Me.tlsMenuBtn6.CheckState = System.Windows.Forms.CheckState.Checked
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
        Me.panEco.Location = New System.Drawing.Point(0, 622)
        Me.panEco.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.panEco.Name = "panEco"
        Me.panEco.Size = New System.Drawing.Size(989, 40)
        Me.panEco.TabIndex = 321
        '
        'stbMain
        '
        Me.stbMain.AutoSize = False
        Me.stbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stbMainLabel_0, Me.stbMainLabel_1, Me.stbMainDummy_0, Me.stbMainLabel_Copy, Me.stbMainDummy_1, Me.stbMainCmdKaizyo})
        Me.stbMain.Location = New System.Drawing.Point(0, 664)
        Me.stbMain.Name = "stbMain"
        Me.stbMain.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.stbMain.Size = New System.Drawing.Size(952, 22)
        Me.stbMain.TabIndex = 322
        Me.stbMain.Text = "StatusStrip1"
        '
        'stbMainLabel_0
        '
        Me.stbMainLabel_0.Name = "stbMainLabel_0"
        Me.stbMainLabel_0.Size = New System.Drawing.Size(224, 17)
        Me.stbMainLabel_0.Text = "【物件情報】　物件情報を入力します。"
        '
        'stbMainLabel_1
        '
        Me.stbMainLabel_1.Name = "stbMainLabel_1"
        Me.stbMainLabel_1.Size = New System.Drawing.Size(0, 17)
        '
        'stbMainDummy_0
        '
        Me.stbMainDummy_0.Name = "stbMainDummy_0"
        Me.stbMainDummy_0.Size = New System.Drawing.Size(136, 17)
        Me.stbMainDummy_0.Text = "ToolStripStatusLabel1"
        '
        'stbMainLabel_Copy
        '
        Me.stbMainLabel_Copy.Name = "stbMainLabel_Copy"
        Me.stbMainLabel_Copy.Size = New System.Drawing.Size(136, 17)
        Me.stbMainLabel_Copy.Text = "ToolStripStatusLabel1"
        '
        'stbMainCmdKaizyo
        '
        Me.stbMainCmdKaizyo.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.stbMainCmdKaizyo.BorderStyle = System.Windows.Forms.Border3DStyle.Raised
        Me.stbMainCmdKaizyo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.stbMainCmdKaizyo.Name = "stbMainCmdKaizyo"
        Me.stbMainCmdKaizyo.Size = New System.Drawing.Size(72, 17)
        Me.stbMainCmdKaizyo.Text = "コピー解除"
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = My.Resources.Resources.BackBaigeLight
        Me.Panel1.Controls.Add(Me.lstTagName_1)
        Me.Panel1.Controls.Add(Me.lstTagName_0)
        Me.Panel1.Controls.Add(Me.panHanreiDisp)
        Me.Panel1.Controls.Add(Me.flexAdjust)
        Me.Panel1.Controls.Add(Me.cmdAdjust)
        Me.Panel1.Controls.Add(Me.lstVentSize)
        Me.Panel1.Controls.Add(Me.cboDuctColor)
        Me.Panel1.Controls.Add(Me.lblDuctColor)
        Me.Panel1.Controls.Add(Me.lblPer)
        Me.Panel1.Controls.Add(Me.DispBackgroundUpDown)
        Me.Panel1.Controls.Add(Me.lstNotch10)
        Me.Panel1.Controls.Add(Me.cboVentSize)
        Me.Panel1.Controls.Add(Me.lblVentSize)
        Me.Panel1.Controls.Add(Me.lstNotchOnOff)
        Me.Panel1.Controls.Add(Me.cboNotch)
        Me.Panel1.Controls.Add(Me.chkMoveMode)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.KigouRatioUpDown)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.flexChk_1)
        Me.Panel1.Controls.Add(Me.flexChk_0)
        Me.Panel1.Controls.Add(Me.cmdSave)
        Me.Panel1.Controls.Add(Me.cmdMoveZukeiAll_0)
        Me.Panel1.Controls.Add(Me.flexDuctBuzaiEdit1)
        Me.Panel1.Controls.Add(Me.cmdComment)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cboDispBackground)
        Me.Panel1.Controls.Add(Me.txtFileName)
        Me.Panel1.Controls.Add(Me.chkBackground)
        Me.Panel1.Controls.Add(Me.cmdNext)
        Me.Panel1.Controls.Add(Me.cmdExit)
        Me.Panel1.Controls.Add(Me.flexRoomEdit1)
        Me.Panel1.Controls.Add(Me._picContainer_0)
        Me.Panel1.Controls.Add(Me.cmdFileOpen_0)
        Me.Panel1.Controls.Add(Me.cmdMoveZukeiAll_1)
        Me.Panel1.Controls.Add(Me.txtRatio)
        Me.Panel1.Controls.Add(Me.cmdDeleteZukeiAll)
        Me.Panel1.Controls.Add(Me.lblStatic7_1)
        Me.Panel1.Controls.Add(Me.cmdLabelPaste_2)
        Me.Panel1.Controls.Add(Me.cmdSymbolPaste)
        Me.Panel1.Controls.Add(Me.txtLabelBoxCaption)
        Me.Panel1.Controls.Add(Me.cmdLabelPaste_0)
        Me.Panel1.Controls.Add(Me.cmdPreviewEdit_0)
        Me.Panel1.Controls.Add(Me.lblStatic7_0)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(752, 78)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(200, 586)
        Me.Panel1.TabIndex = 323
        '
        'lstTagName_1
        '
        Me.lstTagName_1.FormattingEnabled = True
        Me.lstTagName_1.ItemHeight = 12
        Me.lstTagName_1.Location = New System.Drawing.Point(10, 35)
        Me.lstTagName_1.Name = "lstTagName_1"
        Me.lstTagName_1.Size = New System.Drawing.Size(16, 28)
        Me.lstTagName_1.TabIndex = 362
        Me.lstTagName_1.Visible = False
        '
        'lstTagName_0
        '
        Me.lstTagName_0.FormattingEnabled = True
        Me.lstTagName_0.ItemHeight = 12
        Me.lstTagName_0.Location = New System.Drawing.Point(18, 34)
        Me.lstTagName_0.Name = "lstTagName_0"
        Me.lstTagName_0.Size = New System.Drawing.Size(16, 28)
        Me.lstTagName_0.TabIndex = 361
        Me.lstTagName_0.Visible = False
        '
        'panHanreiDisp
        '
        Me.panHanreiDisp.BackColor = System.Drawing.Color.White
        Me.panHanreiDisp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panHanreiDisp.Controls.Add(Me.optHanreiDisp_1)
        Me.panHanreiDisp.Controls.Add(Me.optHanreiDisp_0)
        Me.panHanreiDisp.Location = New System.Drawing.Point(34, 3)
        Me.panHanreiDisp.Name = "panHanreiDisp"
        Me.panHanreiDisp.Size = New System.Drawing.Size(140, 50)
        Me.panHanreiDisp.TabIndex = 360
        '
        'optHanreiDisp_1
        '
        Me.optHanreiDisp_1.AutoSize = True
        Me.optHanreiDisp_1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optHanreiDisp_1.Location = New System.Drawing.Point(12, 26)
        Me.optHanreiDisp_1.Name = "optHanreiDisp_1"
        Me.optHanreiDisp_1.Size = New System.Drawing.Size(95, 16)
        Me.optHanreiDisp_1.TabIndex = 1
        Me.optHanreiDisp_1.TabStop = True
        Me.optHanreiDisp_1.Text = "別紙凡例表示"
        Me.optHanreiDisp_1.UseVisualStyleBackColor = True
        '
        'optHanreiDisp_0
        '
        Me.optHanreiDisp_0.AutoSize = True
        Me.optHanreiDisp_0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optHanreiDisp_0.Location = New System.Drawing.Point(12, 6)
        Me.optHanreiDisp_0.Name = "optHanreiDisp_0"
        Me.optHanreiDisp_0.Size = New System.Drawing.Size(122, 16)
        Me.optHanreiDisp_0.TabIndex = 0
        Me.optHanreiDisp_0.TabStop = True
        Me.optHanreiDisp_0.Text = "図面表示(凡例なし)"
        Me.optHanreiDisp_0.UseVisualStyleBackColor = True
        '
        'flexAdjust
        '
        Me.flexAdjust.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexAdjust.AllowEditing = False
        Me.flexAdjust.ColumnInfo = "10,1,0,0,0,80,Columns:0{Width:30;AllowSorting:False;AllowDragging:False;AllowResiz" & _
            "ing:False;AllowEditing:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{AllowSorting:False;AllowDragging:False;AllowResizing:False;Allo" & _
            "wEditing:False;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flexAdjust.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.flexAdjust.Location = New System.Drawing.Point(160, 3)
        Me.flexAdjust.Name = "flexAdjust"
        Me.flexAdjust.Rows.DefaultSize = 16
        Me.flexAdjust.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.flexAdjust.Size = New System.Drawing.Size(88, 40)
        Me.flexAdjust.TabIndex = 359
        Me.flexAdjust.TabStop = False
        Me.flexAdjust.Visible = False
        '
        'cmdAdjust
        '
        Me.cmdAdjust.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdAdjust.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdjust.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAdjust.Location = New System.Drawing.Point(11, 260)
        Me.cmdAdjust.Name = "cmdAdjust"
        Me.cmdAdjust.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAdjust.Size = New System.Drawing.Size(178, 25)
        Me.cmdAdjust.TabIndex = 60
        Me.cmdAdjust.Text = "コメント整列"
        Me.cmdAdjust.UseVisualStyleBackColor = False
        '
        'lstVentSize
        '
        Me.lstVentSize.FormattingEnabled = True
        Me.lstVentSize.ItemHeight = 12
        Me.lstVentSize.Location = New System.Drawing.Point(89, 71)
        Me.lstVentSize.Name = "lstVentSize"
        Me.lstVentSize.Size = New System.Drawing.Size(21, 16)
        Me.lstVentSize.TabIndex = 358
        Me.lstVentSize.Visible = False
        '
        'cboDuctColor
        '
        Me.cboDuctColor.AutoCompleteCustomSource.AddRange(New String() {"標準", "中", "小"})
        Me.cboDuctColor.BackColor = System.Drawing.SystemColors.Window
        Me.cboDuctColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDuctColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDuctColor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDuctColor.Location = New System.Drawing.Point(85, 442)
        Me.cboDuctColor.Name = "cboDuctColor"
        Me.cboDuctColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDuctColor.Size = New System.Drawing.Size(105, 20)
        Me.cboDuctColor.TabIndex = 67
        '
        'lblDuctColor
        '
        Me.lblDuctColor.AutoSize = True
        Me.lblDuctColor.BackColor = System.Drawing.Color.Transparent
        Me.lblDuctColor.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDuctColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDuctColor.Location = New System.Drawing.Point(10, 445)
        Me.lblDuctColor.Name = "lblDuctColor"
        Me.lblDuctColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDuctColor.Size = New System.Drawing.Size(66, 12)
        Me.lblDuctColor.TabIndex = 357
        Me.lblDuctColor.Text = "ダクト色設定"
        '
        'lblPer
        '
        Me.lblPer.AutoSize = True
        Me.lblPer.BackColor = System.Drawing.Color.Transparent
        Me.lblPer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPer.Location = New System.Drawing.Point(151, 477)
        Me.lblPer.Name = "lblPer"
        Me.lblPer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPer.Size = New System.Drawing.Size(11, 12)
        Me.lblPer.TabIndex = 356
        Me.lblPer.Text = "%"
        '
        'DispBackgroundUpDown
        '
        Me.DispBackgroundUpDown.Increment = New Decimal(New Integer() {25, 0, 0, 0})
        Me.DispBackgroundUpDown.Location = New System.Drawing.Point(97, 474)
        Me.DispBackgroundUpDown.Name = "DispBackgroundUpDown"
        Me.DispBackgroundUpDown.Size = New System.Drawing.Size(50, 19)
        Me.DispBackgroundUpDown.TabIndex = 68
        Me.DispBackgroundUpDown.Value = New Decimal(New Integer() {68, 0, 0, 0})
        '
        'lstNotch10
        '
        Me.lstNotch10.FormattingEnabled = True
        Me.lstNotch10.ItemHeight = 12
        Me.lstNotch10.Location = New System.Drawing.Point(115, 73)
        Me.lstNotch10.Name = "lstNotch10"
        Me.lstNotch10.Size = New System.Drawing.Size(20, 16)
        Me.lstNotch10.TabIndex = 80
        Me.lstNotch10.Visible = False
        '
        'cboVentSize
        '
        Me.cboVentSize.AutoCompleteCustomSource.AddRange(New String() {"標準", "中", "小"})
        Me.cboVentSize.BackColor = System.Drawing.SystemColors.Window
        Me.cboVentSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboVentSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVentSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboVentSize.Location = New System.Drawing.Point(139, 414)
        Me.cboVentSize.Name = "cboVentSize"
        Me.cboVentSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboVentSize.Size = New System.Drawing.Size(50, 20)
        Me.cboVentSize.TabIndex = 66
        '
        'lblVentSize
        '
        Me.lblVentSize.AutoSize = True
        Me.lblVentSize.BackColor = System.Drawing.Color.Transparent
        Me.lblVentSize.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVentSize.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVentSize.Location = New System.Drawing.Point(135, 388)
        Me.lblVentSize.Name = "lblVentSize"
        Me.lblVentSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVentSize.Size = New System.Drawing.Size(55, 24)
        Me.lblVentSize.TabIndex = 79
        Me.lblVentSize.Text = "通気矢印" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ｻｲｽﾞ変更"
        '
        'lstNotchOnOff
        '
        Me.lstNotchOnOff.FormattingEnabled = True
        Me.lstNotchOnOff.ItemHeight = 12
        Me.lstNotchOnOff.Location = New System.Drawing.Point(181, 71)
        Me.lstNotchOnOff.Name = "lstNotchOnOff"
        Me.lstNotchOnOff.Size = New System.Drawing.Size(9, 16)
        Me.lstNotchOnOff.TabIndex = 78
        Me.lstNotchOnOff.Visible = False
        '
        'cboNotch
        '
        Me.cboNotch.FormattingEnabled = True
        Me.cboNotch.Location = New System.Drawing.Point(148, 70)
        Me.cboNotch.Name = "cboNotch"
        Me.cboNotch.Size = New System.Drawing.Size(22, 20)
        Me.cboNotch.TabIndex = 77
        Me.cboNotch.Visible = False
        '
        'chkMoveMode
        '
        Me.chkMoveMode.AutoSize = True
        Me.chkMoveMode.BackColor = System.Drawing.Color.Transparent
        Me.chkMoveMode.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMoveMode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMoveMode.Location = New System.Drawing.Point(15, 528)
        Me.chkMoveMode.Name = "chkMoveMode"
        Me.chkMoveMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMoveMode.Size = New System.Drawing.Size(183, 16)
        Me.chkMoveMode.TabIndex = 70
        Me.chkMoveMode.Text = "図面移動時 ｼﾝﾎﾞﾙを連動しない"
        Me.chkMoveMode.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(112, 405)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(11, 12)
        Me.Label3.TabIndex = 75
        Me.Label3.Text = "%"
        '
        'KigouRatioUpDown
        '
        Me.KigouRatioUpDown.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.KigouRatioUpDown.Location = New System.Drawing.Point(58, 403)
        Me.KigouRatioUpDown.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.KigouRatioUpDown.Minimum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.KigouRatioUpDown.Name = "KigouRatioUpDown"
        Me.KigouRatioUpDown.Size = New System.Drawing.Size(50, 19)
        Me.KigouRatioUpDown.TabIndex = 65
        Me.KigouRatioUpDown.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(10, 388)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(116, 12)
        Me.Label2.TabIndex = 73
        Me.Label2.Text = "記号文字の大きさ変更"
        '
        'flexChk_1
        '
        Me.flexChk_1.ColumnInfo = "10,1,0,0,0,90,Columns:"
        Me.flexChk_1.Location = New System.Drawing.Point(170, 243)
        Me.flexChk_1.Name = "flexChk_1"
        Me.flexChk_1.Rows.DefaultSize = 18
        Me.flexChk_1.Size = New System.Drawing.Size(30, 17)
        Me.flexChk_1.TabIndex = 72
        Me.flexChk_1.Visible = False
        '
        'flexChk_0
        '
        Me.flexChk_0.ColumnInfo = "10,1,0,0,0,90,Columns:"
        Me.flexChk_0.Location = New System.Drawing.Point(130, 243)
        Me.flexChk_0.Name = "flexChk_0"
        Me.flexChk_0.Rows.DefaultSize = 18
        Me.flexChk_0.Size = New System.Drawing.Size(30, 17)
        Me.flexChk_0.TabIndex = 71
        Me.flexChk_0.Visible = False
        '
        'cmdSave
        '
        Me.cmdSave.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSave.ForeColor = System.Drawing.Color.Black
        Me.cmdSave.Location = New System.Drawing.Point(5, 550)
        Me.cmdSave.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(60, 29)
        Me.cmdSave.TabIndex = 71
        Me.cmdSave.Text = "保存"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdMoveZukeiAll_0
        '
        Me.cmdMoveZukeiAll_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdMoveZukeiAll_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMoveZukeiAll_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMoveZukeiAll_0.Location = New System.Drawing.Point(10, 3)
        Me.cmdMoveZukeiAll_0.Name = "cmdMoveZukeiAll_0"
        Me.cmdMoveZukeiAll_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMoveZukeiAll_0.Size = New System.Drawing.Size(98, 25)
        Me.cmdMoveZukeiAll_0.TabIndex = 56
        Me.cmdMoveZukeiAll_0.TabStop = False
        Me.cmdMoveZukeiAll_0.Text = "ｼﾝﾎﾞﾙｻｲｽﾞ変更"
        Me.cmdMoveZukeiAll_0.UseVisualStyleBackColor = False
        '
        'flexDuctBuzaiEdit1
        '
        Me.flexDuctBuzaiEdit1.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexDuctBuzaiEdit1.AllowEditing = False
        Me.flexDuctBuzaiEdit1.ColumnInfo = "10,1,0,0,0,80,Columns:0{Width:30;AllowSorting:False;AllowDragging:False;AllowResiz" & _
            "ing:False;AllowEditing:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{AllowSorting:False;AllowDragging:False;AllowResizing:False;Allo" & _
            "wEditing:False;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flexDuctBuzaiEdit1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.flexDuctBuzaiEdit1.Location = New System.Drawing.Point(5, 84)
        Me.flexDuctBuzaiEdit1.Name = "flexDuctBuzaiEdit1"
        Me.flexDuctBuzaiEdit1.Rows.DefaultSize = 16
        Me.flexDuctBuzaiEdit1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.flexDuctBuzaiEdit1.Size = New System.Drawing.Size(190, 82)
        Me.flexDuctBuzaiEdit1.TabIndex = 50
        Me.flexDuctBuzaiEdit1.Visible = False
        '
        'cmdComment
        '
        Me.cmdComment.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdComment.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdComment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdComment.Location = New System.Drawing.Point(11, 228)
        Me.cmdComment.Name = "cmdComment"
        Me.cmdComment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdComment.Size = New System.Drawing.Size(178, 25)
        Me.cmdComment.TabIndex = 59
        Me.cmdComment.Text = "コメント追加（一覧選択）"
        Me.cmdComment.UseVisualStyleBackColor = False
        Me.cmdComment.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(10, 477)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(81, 12)
        Me.Label1.TabIndex = 67
        Me.Label1.Text = "図面表示モード"
        '
        'cboDispBackground
        '
        Me.cboDispBackground.BackColor = System.Drawing.SystemColors.Window
        Me.cboDispBackground.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboDispBackground.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDispBackground.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboDispBackground.Location = New System.Drawing.Point(9, 473)
        Me.cboDispBackground.Name = "cboDispBackground"
        Me.cboDispBackground.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboDispBackground.Size = New System.Drawing.Size(180, 20)
        Me.cboDispBackground.TabIndex = 65
        '
        'txtFileName
        '
        Me.txtFileName.AcceptsReturn = True
        Me.txtFileName.BackColor = System.Drawing.SystemColors.Window
        Me.txtFileName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFileName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFileName.Location = New System.Drawing.Point(114, 354)
        Me.txtFileName.MaxLength = 0
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFileName.Size = New System.Drawing.Size(117, 19)
        Me.txtFileName.TabIndex = 65
        Me.txtFileName.Visible = False
        '
        'chkBackground
        '
        Me.chkBackground.BackColor = System.Drawing.Color.Transparent
        Me.chkBackground.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkBackground.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkBackground.Location = New System.Drawing.Point(15, 495)
        Me.chkBackground.Name = "chkBackground"
        Me.chkBackground.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkBackground.Size = New System.Drawing.Size(175, 34)
        Me.chkBackground.TabIndex = 69
        Me.chkBackground.Text = "お客様提案書の固定領域を一時、表示する。"
        Me.chkBackground.UseVisualStyleBackColor = False
        '
        'cmdNext
        '
        Me.cmdNext.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdNext.ForeColor = System.Drawing.Color.Black
        Me.cmdNext.Location = New System.Drawing.Point(135, 550)
        Me.cmdNext.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(60, 29)
        Me.cmdNext.TabIndex = 73
        Me.cmdNext.Text = "次へ"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdExit.ForeColor = System.Drawing.Color.Black
        Me.cmdExit.Location = New System.Drawing.Point(70, 550)
        Me.cmdExit.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(60, 29)
        Me.cmdExit.TabIndex = 72
        Me.cmdExit.Text = "戻る"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'flexRoomEdit1
        '
        Me.flexRoomEdit1.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexRoomEdit1.AllowEditing = False
        Me.flexRoomEdit1.ColumnInfo = "10,1,0,0,0,80,Columns:0{Width:30;AllowSorting:False;AllowDragging:False;AllowResiz" & _
            "ing:False;AllowEditing:False;}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{AllowSorting:False;AllowDragging:False;AllowResizing:False;Allo" & _
            "wEditing:False;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flexRoomEdit1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.flexRoomEdit1.Location = New System.Drawing.Point(5, 84)
        Me.flexRoomEdit1.Name = "flexRoomEdit1"
        Me.flexRoomEdit1.Rows.DefaultSize = 16
        Me.flexRoomEdit1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.flexRoomEdit1.Size = New System.Drawing.Size(190, 82)
        Me.flexRoomEdit1.TabIndex = 50
        '
        '_picContainer_0
        '
        Me._picContainer_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._picContainer_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me._picContainer_0.Controls.Add(Me.leadPicturePaste)
        Me._picContainer_0.Controls.Add(Me.cmdPlanIni)
        Me._picContainer_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._picContainer_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me._picContainer_0.Location = New System.Drawing.Point(181, 498)
        Me._picContainer_0.Name = "_picContainer_0"
        Me._picContainer_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._picContainer_0.Size = New System.Drawing.Size(166, 85)
        Me._picContainer_0.TabIndex = 59
        Me._picContainer_0.TabStop = True
        Me._picContainer_0.Visible = False
        '
        'leadPicturePaste
        '
        Me.leadPicturePaste.Location = New System.Drawing.Point(90, -3)
        Me.leadPicturePaste.Name = "leadPicturePaste"
        Me.leadPicturePaste.OcxState = CType(resources.GetObject("leadPicturePaste.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadPicturePaste.TabIndex = 60
        Me.leadPicturePaste.Visible = False
        '
        'cmdPlanIni
        '
        Me.cmdPlanIni.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdPlanIni.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPlanIni.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPlanIni.Location = New System.Drawing.Point(-16, 40)
        Me.cmdPlanIni.Name = "cmdPlanIni"
        Me.cmdPlanIni.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPlanIni.Size = New System.Drawing.Size(177, 25)
        Me.cmdPlanIni.TabIndex = 61
        Me.cmdPlanIni.TabStop = False
        Me.cmdPlanIni.Text = "ﾌﾟﾗﾝ図ﾚｲｱｳﾄ設定・変更"
        Me.cmdPlanIni.UseVisualStyleBackColor = False
        Me.cmdPlanIni.Visible = False
        '
        'cmdFileOpen_0
        '
        Me.cmdFileOpen_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdFileOpen_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdFileOpen_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdFileOpen_0.Location = New System.Drawing.Point(12, 354)
        Me.cmdFileOpen_0.Name = "cmdFileOpen_0"
        Me.cmdFileOpen_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdFileOpen_0.Size = New System.Drawing.Size(75, 25)
        Me.cmdFileOpen_0.TabIndex = 64
        Me.cmdFileOpen_0.Text = "画像を読込（写真、ｲﾒｰｼﾞ）"
        Me.cmdFileOpen_0.UseVisualStyleBackColor = False
        '
        'cmdMoveZukeiAll_1
        '
        Me.cmdMoveZukeiAll_1.AutoSize = True
        Me.cmdMoveZukeiAll_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdMoveZukeiAll_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMoveZukeiAll_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMoveZukeiAll_1.Location = New System.Drawing.Point(101, 59)
        Me.cmdMoveZukeiAll_1.Name = "cmdMoveZukeiAll_1"
        Me.cmdMoveZukeiAll_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMoveZukeiAll_1.Size = New System.Drawing.Size(98, 25)
        Me.cmdMoveZukeiAll_1.TabIndex = 55
        Me.cmdMoveZukeiAll_1.TabStop = False
        Me.cmdMoveZukeiAll_1.Text = "ｼﾝﾎﾞﾙ一括移動"
        Me.cmdMoveZukeiAll_1.UseVisualStyleBackColor = False
        '
        'txtRatio
        '
        Me.txtRatio.AcceptsReturn = True
        Me.txtRatio.BackColor = System.Drawing.SystemColors.Window
        Me.txtRatio.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRatio.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRatio.Location = New System.Drawing.Point(160, 310)
        Me.txtRatio.MaxLength = 0
        Me.txtRatio.Name = "txtRatio"
        Me.txtRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRatio.Size = New System.Drawing.Size(34, 19)
        Me.txtRatio.TabIndex = 54
        Me.txtRatio.TabStop = False
        Me.txtRatio.Text = "1"
        '
        'cmdDeleteZukeiAll
        '
        Me.cmdDeleteZukeiAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdDeleteZukeiAll.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDeleteZukeiAll.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDeleteZukeiAll.Location = New System.Drawing.Point(110, 9)
        Me.cmdDeleteZukeiAll.Name = "cmdDeleteZukeiAll"
        Me.cmdDeleteZukeiAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDeleteZukeiAll.Size = New System.Drawing.Size(81, 25)
        Me.cmdDeleteZukeiAll.TabIndex = 74
        Me.cmdDeleteZukeiAll.Text = "全削除(&X)"
        Me.cmdDeleteZukeiAll.UseVisualStyleBackColor = False
        '
        'lblStatic7_1
        '
        Me.lblStatic7_1.AutoSize = True
        Me.lblStatic7_1.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic7_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic7_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic7_1.Location = New System.Drawing.Point(116, 314)
        Me.lblStatic7_1.Name = "lblStatic7_1"
        Me.lblStatic7_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic7_1.Size = New System.Drawing.Size(43, 12)
        Me.lblStatic7_1.TabIndex = 57
        Me.lblStatic7_1.Text = "縮尺率:"
        '
        'cmdLabelPaste_2
        '
        Me.cmdLabelPaste_2.BackColor = System.Drawing.Color.Gainsboro
        Me.cmdLabelPaste_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLabelPaste_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLabelPaste_2.Location = New System.Drawing.Point(12, 292)
        Me.cmdLabelPaste_2.Name = "cmdLabelPaste_2"
        Me.cmdLabelPaste_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLabelPaste_2.Size = New System.Drawing.Size(178, 25)
        Me.cmdLabelPaste_2.TabIndex = 61
        Me.cmdLabelPaste_2.Text = "凡例ラベル作成"
        Me.cmdLabelPaste_2.UseVisualStyleBackColor = False
        '
        'cmdSymbolPaste
        '
        Me.cmdSymbolPaste.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSymbolPaste.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSymbolPaste.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSymbolPaste.Location = New System.Drawing.Point(12, 323)
        Me.cmdSymbolPaste.Name = "cmdSymbolPaste"
        Me.cmdSymbolPaste.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSymbolPaste.Size = New System.Drawing.Size(81, 25)
        Me.cmdSymbolPaste.TabIndex = 62
        Me.cmdSymbolPaste.Text = "シンボル"
        Me.cmdSymbolPaste.UseVisualStyleBackColor = False
        '
        'txtLabelBoxCaption
        '
        Me.txtLabelBoxCaption.AcceptsReturn = True
        Me.txtLabelBoxCaption.BackColor = System.Drawing.Color.White
        Me.txtLabelBoxCaption.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLabelBoxCaption.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLabelBoxCaption.Location = New System.Drawing.Point(5, 170)
        Me.txtLabelBoxCaption.MaxLength = 0
        Me.txtLabelBoxCaption.Multiline = True
        Me.txtLabelBoxCaption.Name = "txtLabelBoxCaption"
        Me.txtLabelBoxCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLabelBoxCaption.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtLabelBoxCaption.Size = New System.Drawing.Size(190, 50)
        Me.txtLabelBoxCaption.TabIndex = 51
        Me.txtLabelBoxCaption.TabStop = False
        '
        'cmdLabelPaste_0
        '
        Me.cmdLabelPaste_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdLabelPaste_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLabelPaste_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLabelPaste_0.Location = New System.Drawing.Point(99, 323)
        Me.cmdLabelPaste_0.Name = "cmdLabelPaste_0"
        Me.cmdLabelPaste_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLabelPaste_0.Size = New System.Drawing.Size(90, 25)
        Me.cmdLabelPaste_0.TabIndex = 63
        Me.cmdLabelPaste_0.Text = "吹出しラベル"
        Me.cmdLabelPaste_0.UseVisualStyleBackColor = False
        '
        'cmdPreviewEdit_0
        '
        Me.cmdPreviewEdit_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdPreviewEdit_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPreviewEdit_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPreviewEdit_0.Location = New System.Drawing.Point(101, 9)
        Me.cmdPreviewEdit_0.Name = "cmdPreviewEdit_0"
        Me.cmdPreviewEdit_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPreviewEdit_0.Size = New System.Drawing.Size(89, 25)
        Me.cmdPreviewEdit_0.TabIndex = 14
        Me.cmdPreviewEdit_0.TabStop = False
        Me.cmdPreviewEdit_0.Text = "Preview"
        Me.cmdPreviewEdit_0.UseVisualStyleBackColor = False
        Me.cmdPreviewEdit_0.Visible = False
        '
        'lblStatic7_0
        '
        Me.lblStatic7_0.AutoSize = True
        Me.lblStatic7_0.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic7_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic7_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic7_0.Location = New System.Drawing.Point(8, 69)
        Me.lblStatic7_0.Name = "lblStatic7_0"
        Me.lblStatic7_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic7_0.Size = New System.Drawing.Size(61, 12)
        Me.lblStatic7_0.TabIndex = 13
        Me.lblStatic7_0.Text = "部屋・部材:"
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.TabPage1)
        Me.TabControl.Controls.Add(Me.TabPage2)
        Me.TabControl.Controls.Add(Me.TabPage3)
        Me.TabControl.Controls.Add(Me.TabPage4)
        Me.TabControl.Dock = System.Windows.Forms.DockStyle.Left
        Me.TabControl.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabControl.ItemSize = New System.Drawing.Size(200, 17)
        Me.TabControl.Location = New System.Drawing.Point(0, 78)
        Me.TabControl.Multiline = True
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(755, 586)
        Me.TabControl.TabIndex = 324
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage1.Controls.Add(Me.LayoutZumen)
        Me.TabPage1.Controls.Add(Me.leadMain_0)
        Me.TabPage1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabPage1.ForeColor = System.Drawing.Color.Black
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(747, 561)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "　　　図面１　　　"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'LayoutZumen
        '
        Me.LayoutZumen.Controls.Add(Me.LEAD1)
        Me.LayoutZumen.Controls.Add(Me.LEAD2)
        Me.LayoutZumen.Controls.Add(Me.LEAD3)
        Me.LayoutZumen.Controls.Add(Me.LEAD4)
        Me.LayoutZumen.Location = New System.Drawing.Point(317, 43)
        Me.LayoutZumen.Name = "LayoutZumen"
        Me.LayoutZumen.Size = New System.Drawing.Size(539, 340)
        Me.LayoutZumen.TabIndex = 2
        Me.LayoutZumen.Visible = False
        '
        'LEAD1
        '
        Me.LEAD1.Location = New System.Drawing.Point(3, 3)
        Me.LEAD1.Name = "LEAD1"
        Me.LEAD1.OcxState = CType(resources.GetObject("LEAD1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.LEAD1.TabIndex = 13
        '
        'LEAD2
        '
        Me.LEAD2.Location = New System.Drawing.Point(209, 3)
        Me.LEAD2.Name = "LEAD2"
        Me.LEAD2.OcxState = CType(resources.GetObject("LEAD2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.LEAD2.TabIndex = 14
        '
        'LEAD3
        '
        Me.LEAD3.Location = New System.Drawing.Point(3, 159)
        Me.LEAD3.Name = "LEAD3"
        Me.LEAD3.OcxState = CType(resources.GetObject("LEAD3.OcxState"), System.Windows.Forms.AxHost.State)
        Me.LEAD3.TabIndex = 15
        '
        'LEAD4
        '
        Me.LEAD4.Location = New System.Drawing.Point(209, 159)
        Me.LEAD4.Name = "LEAD4"
        Me.LEAD4.OcxState = CType(resources.GetObject("LEAD4.OcxState"), System.Windows.Forms.AxHost.State)
        Me.LEAD4.TabIndex = 16
        '
        'leadMain_0
        '
        Me.leadMain_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.leadMain_0.Location = New System.Drawing.Point(3, 3)
        Me.leadMain_0.Name = "leadMain_0"
        Me.leadMain_0.ClientSize = New System.Drawing.Size(741, 551) 'OcxState の大きさ（InitiailizeControl の 741:551）
        Me.leadMain_0.OcxState = CType(resources.GetObject("leadMain_0.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadMain_0.TabIndex = 1
        '
        'TabPage2
        '
        Me.TabPage2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage2.Controls.Add(Me.leadMain_1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(747, 561)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "　　　図面2　　　"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'leadMain_1
        '
        Me.leadMain_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.leadMain_1.Location = New System.Drawing.Point(3, 3)
        Me.leadMain_1.Name = "leadMain_1"
        Me.leadMain_1.ClientSize = New System.Drawing.Size(741, 551) 'OcxState の大きさ（InitiailizeControl の 741:551）
        Me.leadMain_1.OcxState = CType(resources.GetObject("leadMain_1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadMain_1.TabIndex = 1
        '
        'TabPage3
        '
        Me.TabPage3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage3.Controls.Add(Me.leadMain_2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 21)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(747, 561)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "　　　図面3　　　"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'leadMain_2
        '
        Me.leadMain_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.leadMain_2.Location = New System.Drawing.Point(3, 3)
        Me.leadMain_2.Name = "leadMain_2"
        Me.leadMain_2.ClientSize = New System.Drawing.Size(741, 551) 'OcxState の大きさ（InitiailizeControl の 741:551）
        Me.leadMain_2.OcxState = CType(resources.GetObject("leadMain_2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadMain_2.TabIndex = 1
        '
        'TabPage4
        '
        Me.TabPage4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage4.Controls.Add(Me.leadMain_3)
        Me.TabPage4.Location = New System.Drawing.Point(4, 21)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(747, 561)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "　　　図面4　　　"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'leadMain_3
        '
        Me.leadMain_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.leadMain_3.Location = New System.Drawing.Point(3, 3)
        Me.leadMain_3.Name = "leadMain_3"
        Me.leadMain_3.ClientSize = New System.Drawing.Size(741, 551) 'OcxState の大きさ（InitiailizeControl の 741:551）
        Me.leadMain_3.OcxState = CType(resources.GetObject("leadMain_3.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadMain_3.TabIndex = 1
        '
        'flexZumen
        '
        Me.flexZumen.AllowUserToDeleteRows = False
        Me.flexZumen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.flexZumen.Location = New System.Drawing.Point(321, 279)
        Me.flexZumen.Name = "flexZumen"
        Me.flexZumen.ReadOnly = True
        Me.flexZumen.RowTemplate.Height = 21
        Me.flexZumen.Size = New System.Drawing.Size(311, 128)
        Me.flexZumen.TabIndex = 325
        Me.flexZumen.Visible = False
        '
        'leadSub
        '
        Me.leadSub.Location = New System.Drawing.Point(819, 339)
        Me.leadSub.Name = "leadSub"
        Me.leadSub.OcxState = CType(resources.GetObject("leadSub.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadSub.TabIndex = 326
        Me.leadSub.Visible = False
        '
        'flexSymbolList
        '
        Me.flexSymbolList.ColumnInfo = "6,1,0,0,0,80,Columns:"
        Me.flexSymbolList.Location = New System.Drawing.Point(432, 413)
        Me.flexSymbolList.Name = "flexSymbolList"
        Me.flexSymbolList.Rows.Count = 1
        Me.flexSymbolList.Rows.DefaultSize = 16
        Me.flexSymbolList.Size = New System.Drawing.Size(166, 93)
        Me.flexSymbolList.TabIndex = 327
        '
        'flexKikiList
        '
        Me.flexKikiList.ColumnInfo = "6,1,0,0,0,80,Columns:"
        Me.flexKikiList.Location = New System.Drawing.Point(489, 468)
        Me.flexKikiList.Name = "flexKikiList"
        Me.flexKikiList.Rows.Count = 1
        Me.flexKikiList.Rows.DefaultSize = 16
        Me.flexKikiList.Size = New System.Drawing.Size(166, 93)
        Me.flexKikiList.TabIndex = 328
        '
        'lblDummy
        '
        Me.lblDummy.AutoSize = True
        Me.lblDummy.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDummy.Location = New System.Drawing.Point(526, 128)
        Me.lblDummy.Name = "lblDummy"
        Me.lblDummy.Size = New System.Drawing.Size(15, 13)
        Me.lblDummy.TabIndex = 329
        Me.lblDummy.Text = "A"
        Me.lblDummy.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'SubMenu1
        '
        Me.SubMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuAreaBox, Me.MenuVentCopy})
        Me.SubMenu1.Name = "ContextMenuStrip1"
        Me.SubMenu1.Size = New System.Drawing.Size(185, 48)
        '
        'MenuAreaBox
        '
        Me.MenuAreaBox.Name = "MenuAreaBox"
        Me.MenuAreaBox.Size = New System.Drawing.Size(184, 22)
        Me.MenuAreaBox.Text = "共用エリア枠色変更"
        '
        'MenuVentCopy
        '
        Me.MenuVentCopy.Name = "MenuVentCopy"
        Me.MenuVentCopy.Size = New System.Drawing.Size(184, 22)
        Me.MenuVentCopy.Text = "通気矢印コピー"
        '
        'AutoSaveTimer
        '
        '
        'SubMenuPaste
        '
        Me.SubMenuPaste.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuPaste, Me.ToolStripSeparator8, Me.MenuPaste_Kaizyo})
        Me.SubMenuPaste.Name = "SubMenuPaste"
        Me.SubMenuPaste.Size = New System.Drawing.Size(221, 54)
        '
        'MenuPaste
        '
        Me.MenuPaste.Name = "MenuPaste"
        Me.MenuPaste.Size = New System.Drawing.Size(220, 22)
        Me.MenuPaste.Text = "通気矢印シンボル　貼付け"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(217, 6)
        '
        'MenuPaste_Kaizyo
        '
        Me.MenuPaste_Kaizyo.Name = "MenuPaste_Kaizyo"
        Me.MenuPaste_Kaizyo.Size = New System.Drawing.Size(220, 22)
        Me.MenuPaste_Kaizyo.Text = "コピー解除"
        '
        'stbMainDummy_1
        '
        Me.stbMainDummy_1.Name = "stbMainDummy_1"
        Me.stbMainDummy_1.Size = New System.Drawing.Size(136, 17)
        Me.stbMainDummy_1.Text = "ToolStripStatusLabel1"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.BackStoneLight
        Me.ClientSize = New System.Drawing.Size(952, 686)
        Me.Controls.Add(Me.lblDummy)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.leadSub)
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.tlbMain)
        Me.Controls.Add(Me.flexZumen)
        Me.Controls.Add(Me.stbMain)
        Me.Controls.Add(Me.panEco)
        Me.Controls.Add(Me.tlsMenu)
        Me.Controls.Add(Me.flexKikiList)
        Me.Controls.Add(Me.flexSymbolList)
        Me.DoubleBuffered = True
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "換気プラン作成支援ソフト－申請用プラン図編集"
        Me.tlbMain.ResumeLayout(False)
        Me.tlbMain.PerformLayout()
        Me.tlsMenu.ResumeLayout(False)
        Me.tlsMenu.PerformLayout()
        Me.stbMain.ResumeLayout(False)
        Me.stbMain.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.panHanreiDisp.ResumeLayout(False)
        Me.panHanreiDisp.PerformLayout()
        CType(Me.flexAdjust, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DispBackgroundUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.KigouRatioUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexChk_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexChk_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexDuctBuzaiEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexRoomEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        Me._picContainer_0.ResumeLayout(False)
        CType(Me.leadPicturePaste, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.LayoutZumen.ResumeLayout(False)
        CType(Me.LEAD1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LEAD2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LEAD3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LEAD4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.leadMain_0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.leadMain_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.leadMain_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.leadMain_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexZumen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.leadSub, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexSymbolList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexKikiList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SubMenu1.ResumeLayout(False)
        Me.SubMenuPaste.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region

End Class
