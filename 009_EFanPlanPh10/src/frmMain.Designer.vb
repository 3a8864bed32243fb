Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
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
		Me.cboVentSize = New System.Windows.Forms.ComboBox()
		Me.lblVentSize = New System.Windows.Forms.Label()
		Me.chkMoveMode = New System.Windows.Forms.CheckBox()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.KigouRatioUpDown = New System.Windows.Forms.NumericUpDown()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.cmdComment = New System.Windows.Forms.Button()
		Me.cmdSave = New System.Windows.Forms.Button()
		Me.flexDuctBuzaiEdit2 = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.cmdSymbolPaste = New System.Windows.Forms.Button()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.cboDispBackground = New System.Windows.Forms.ComboBox()
		Me.flexRoomEdit2 = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.picLogo = New System.Windows.Forms.PictureBox()
		Me.picCaution = New System.Windows.Forms.PictureBox()
		Me.cmdLabelPaste_2 = New System.Windows.Forms.Button()
		Me.cmdFileOpen_0 = New System.Windows.Forms.Button()
		Me.txtRatio = New System.Windows.Forms.TextBox()
		Me.cmdLabelPaste_1 = New System.Windows.Forms.Button()
		Me.picContainer_0 = New System.Windows.Forms.Panel()
		Me.leadPicturePaste_0 = New AxTalsaZa.AxLEAD()
		Me.cmdMoveZukeiAll_1 = New System.Windows.Forms.Button()
		Me.picContainer_2 = New System.Windows.Forms.Panel()
		Me.leadPicturePaste_2 = New AxTalsaZa.AxLEAD()
		Me.cmdMoveZukeiAll_0 = New System.Windows.Forms.Button()
		Me.picContainer_1 = New System.Windows.Forms.Panel()
		Me.leadPicturePaste_1 = New AxTalsaZa.AxLEAD()
		Me.txtLabelBoxCaption = New System.Windows.Forms.TextBox()
		Me.cmdCopyZukeiAll = New System.Windows.Forms.Button()
		Me.cmdDeleteZukeiAll_1 = New System.Windows.Forms.Button()
		Me.cmdPreviewEdit_1 = New System.Windows.Forms.Button()
		Me.lblStatic8_3 = New System.Windows.Forms.Label()
		Me.lblStatic8_2 = New System.Windows.Forms.Label()
		Me.lblStatic8_1 = New System.Windows.Forms.Label()
		Me.lblHelp_1 = New System.Windows.Forms.Label()
		Me.lblStatic8_0 = New System.Windows.Forms.Label()
		Me.cmdNext = New System.Windows.Forms.Button()
		Me.cmdExit = New System.Windows.Forms.Button()
		Me.TabControl = New System.Windows.Forms.TabControl()
		Me.TabPage1 = New System.Windows.Forms.TabPage()
		Me.flexKouseiPAC = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.flexKousei = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.lstNotch10 = New System.Windows.Forms.ListBox()
		Me.cboNotchKAll = New System.Windows.Forms.ComboBox()
		Me.panDummy = New System.Windows.Forms.Panel()
		Me.flexAreaCalc_6 = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.flexAreaCalc_4 = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.flexAreaCalc_5 = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.flexAreaCalc_3 = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.flexAreaCalc_2 = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.flexAreaCalc_1 = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.lstNotchOnOff = New System.Windows.Forms.ListBox()
		Me.lstFloor = New System.Windows.Forms.ListBox()
		Me.flexAreaCalc = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.flexSystem2 = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.flexDuctA = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.lstRoom2 = New System.Windows.Forms.ListBox()
		Me.flexDuctB = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.LayoutZumen = New System.Windows.Forms.FlowLayoutPanel()
		Me.LEAD1 = New AxTalsaZa.AxLEAD()
		Me.LEAD2 = New AxTalsaZa.AxLEAD()
		Me.LEAD3 = New AxTalsaZa.AxLEAD()
		Me.LEAD4 = New AxTalsaZa.AxLEAD()
		Me.leadMain_0 = New AxTalsaZa.AxLEAD()
		Me.flexBuzai = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.flexRoom = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.cboNotch = New System.Windows.Forms.ComboBox()
		Me.TabPage2 = New System.Windows.Forms.TabPage()
		Me.leadMain_1 = New AxTalsaZa.AxLEAD()
		Me.TabPage3 = New System.Windows.Forms.TabPage()
		Me.leadMain_2 = New AxTalsaZa.AxLEAD()
		Me.TabPage4 = New System.Windows.Forms.TabPage()
		Me.leadMain_3 = New AxTalsaZa.AxLEAD()
		Me.flexZumen = New System.Windows.Forms.DataGridView()
		Me.flexSelect = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.flexOther = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.leadSub = New AxTalsaZa.AxLEAD()
		Me.txtFileName = New System.Windows.Forms.TextBox()
		Me.lblDummy = New System.Windows.Forms.Label()
		Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
		Me.SubMenu1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.MenuAreaBox = New System.Windows.Forms.ToolStripMenuItem()
		Me.MenuVentCopy = New System.Windows.Forms.ToolStripMenuItem()
		Me.SubMenuPaste = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.MenuPaste = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
		Me.MenuPaste_Kaizyo = New System.Windows.Forms.ToolStripMenuItem()
		Me.stbMainDummy_0 = New System.Windows.Forms.ToolStripStatusLabel()
		Me.stbMainLabel_1 = New System.Windows.Forms.ToolStripStatusLabel()
		Me.stbMainLabel_Copy = New System.Windows.Forms.ToolStripStatusLabel()
		Me.stbMainDummy_1 = New System.Windows.Forms.ToolStripStatusLabel()
		Me.stbMainCmdKaizyo = New System.Windows.Forms.ToolStripStatusLabel()
		Me.tlbMain.SuspendLayout
		Me.tlsMenu.SuspendLayout
		Me.stbMain.SuspendLayout
		Me.Panel1.SuspendLayout
		Me.panHanreiDisp.SuspendLayout
		CType(Me.flexAdjust,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.DispBackgroundUpDown,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.KigouRatioUpDown,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.flexDuctBuzaiEdit2,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.flexRoomEdit2,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.picLogo,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.picCaution,System.ComponentModel.ISupportInitialize).BeginInit
		Me.picContainer_0.SuspendLayout
		CType(Me.leadPicturePaste_0,System.ComponentModel.ISupportInitialize).BeginInit
		Me.picContainer_2.SuspendLayout
		CType(Me.leadPicturePaste_2,System.ComponentModel.ISupportInitialize).BeginInit
		Me.picContainer_1.SuspendLayout
		CType(Me.leadPicturePaste_1,System.ComponentModel.ISupportInitialize).BeginInit
		Me.TabControl.SuspendLayout
		Me.TabPage1.SuspendLayout
		CType(Me.flexKouseiPAC,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.flexKousei,System.ComponentModel.ISupportInitialize).BeginInit
		Me.panDummy.SuspendLayout
		CType(Me.flexAreaCalc_6,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.flexAreaCalc_4,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.flexAreaCalc_5,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.flexAreaCalc_3,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.flexAreaCalc_2,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.flexAreaCalc_1,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.flexAreaCalc,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.flexSystem2,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.flexDuctA,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.flexDuctB,System.ComponentModel.ISupportInitialize).BeginInit
		Me.LayoutZumen.SuspendLayout
		CType(Me.LEAD1,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.LEAD2,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.LEAD3,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.LEAD4,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.leadMain_0,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.flexBuzai,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.flexRoom,System.ComponentModel.ISupportInitialize).BeginInit
		Me.TabPage2.SuspendLayout
		CType(Me.leadMain_1,System.ComponentModel.ISupportInitialize).BeginInit
		Me.TabPage3.SuspendLayout
		CType(Me.leadMain_2,System.ComponentModel.ISupportInitialize).BeginInit
		Me.TabPage4.SuspendLayout
		CType(Me.leadMain_3,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.flexZumen,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.flexSelect,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.flexOther,System.ComponentModel.ISupportInitialize).BeginInit
		CType(Me.leadSub,System.ComponentModel.ISupportInitialize).BeginInit
		Me.SubMenu1.SuspendLayout
		Me.SubMenuPaste.SuspendLayout
		Me.SuspendLayout
		'
		'tlbMain
		'
		Me.tlbMain.AutoSize = false
		Me.tlbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AlignSource, Me.AlignAll, Me._tlbMain_Button4, Me.SelectNow, Me.Zoom, Me._tlbMain_Button7, Me.SelectNext, Me.Copy, Me.Paste, Me.Delete, Me.Undo, Me.RotateL, Me.RotateL45, Me.RotateR45, Me.RotateR, Me.TextEdit, Me._tlbMain_Button15, Me.SymbolFan, Me.SymbolFan2, Me.SymbolFan4, Me.SymbolFan5, Me.SymbolFan6, Me.SymbolFan7, Me.SymbolFan8, Me.Ventilation0, Me.Ventilation0U, Me.Ventilation0R, Me.Ventilation0D, Me.Ventilation1, Me.Ventilation1D, Me.Ventilation2, Me.Ventilation2D, Me.Box, Me.Box2, Me.Box3, Me.Bezier3, Me.Line, Me.Arrow, Me.FatLine, Me.FatLine2, Me.Bezier, Me.Bezier2, Me.EditText, Me.AreaBox})
		Me.tlbMain.Location = New System.Drawing.Point(0, 53)
		Me.tlbMain.Name = "tlbMain"
		Me.tlbMain.Size = New System.Drawing.Size(952, 25)
		Me.tlbMain.Stretch = true
		Me.tlbMain.TabIndex = 136
		'
		'AlignSource
		'
		Me.AlignSource.AutoSize = false
		Me.AlignSource.Image = CType(resources.GetObject("AlignSource.Image"),System.Drawing.Image)
		Me.AlignSource.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.AlignSource.Name = "AlignSource"
		Me.AlignSource.Size = New System.Drawing.Size(24, 22)
		Me.AlignSource.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.AlignSource.ToolTipText = "実際の大きさ"
		'
		'AlignAll
		'
		Me.AlignAll.AutoSize = false
		Me.AlignAll.Image = CType(resources.GetObject("AlignAll.Image"),System.Drawing.Image)
		Me.AlignAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.AlignAll.Name = "AlignAll"
		Me.AlignAll.Size = New System.Drawing.Size(24, 22)
		Me.AlignAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.AlignAll.ToolTipText = "全体表示"
		'
		'_tlbMain_Button4
		'
		Me._tlbMain_Button4.AutoSize = false
		Me._tlbMain_Button4.Name = "_tlbMain_Button4"
		Me._tlbMain_Button4.Size = New System.Drawing.Size(24, 22)
		'
		'SelectNow
		'
		Me.SelectNow.AutoSize = false
		Me.SelectNow.Image = CType(resources.GetObject("SelectNow.Image"),System.Drawing.Image)
		Me.SelectNow.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.SelectNow.Name = "SelectNow"
		Me.SelectNow.Size = New System.Drawing.Size(24, 22)
		Me.SelectNow.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.SelectNow.ToolTipText = "選択"
		'
		'Zoom
		'
		Me.Zoom.AutoSize = false
		Me.Zoom.Image = CType(resources.GetObject("Zoom.Image"),System.Drawing.Image)
		Me.Zoom.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Zoom.Name = "Zoom"
		Me.Zoom.Size = New System.Drawing.Size(24, 22)
		Me.Zoom.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Zoom.ToolTipText = "ズーム"
		'
		'_tlbMain_Button7
		'
		Me._tlbMain_Button7.AutoSize = false
		Me._tlbMain_Button7.Name = "_tlbMain_Button7"
		Me._tlbMain_Button7.Size = New System.Drawing.Size(24, 22)
		'
		'SelectNext
		'
		Me.SelectNext.AutoSize = false
		Me.SelectNext.Image = CType(resources.GetObject("SelectNext.Image"),System.Drawing.Image)
		Me.SelectNext.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.SelectNext.Name = "SelectNext"
		Me.SelectNext.Size = New System.Drawing.Size(24, 22)
		Me.SelectNext.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.SelectNext.ToolTipText = "次を選択"
		'
		'Copy
		'
		Me.Copy.AutoSize = false
		Me.Copy.Image = CType(resources.GetObject("Copy.Image"),System.Drawing.Image)
		Me.Copy.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Copy.Name = "Copy"
		Me.Copy.Size = New System.Drawing.Size(24, 22)
		Me.Copy.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Copy.ToolTipText = "ｺﾋﾟｰ"
		'
		'Paste
		'
		Me.Paste.AutoSize = false
		Me.Paste.Image = CType(resources.GetObject("Paste.Image"),System.Drawing.Image)
		Me.Paste.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Paste.Name = "Paste"
		Me.Paste.Size = New System.Drawing.Size(24, 22)
		Me.Paste.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Paste.ToolTipText = "貼り付け"
		'
		'Delete
		'
		Me.Delete.AutoSize = false
		Me.Delete.Image = CType(resources.GetObject("Delete.Image"),System.Drawing.Image)
		Me.Delete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Delete.Name = "Delete"
		Me.Delete.Size = New System.Drawing.Size(24, 22)
		Me.Delete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Delete.ToolTipText = "削除"
		'
		'Undo
		'
		Me.Undo.AutoSize = false
		Me.Undo.Image = My.Resources.Resources.Undoico
		Me.Undo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Undo.ImageTransparentColor = System.Drawing.Color.Transparent
		Me.Undo.Name = "Undo"
		Me.Undo.Size = New System.Drawing.Size(23, 22)
		Me.Undo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Undo.ToolTipText = "元に戻す"
		'
		'RotateL
		'
		Me.RotateL.AutoSize = false
		Me.RotateL.Image = CType(resources.GetObject("RotateL.Image"),System.Drawing.Image)
		Me.RotateL.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.RotateL.Name = "RotateL"
		Me.RotateL.Size = New System.Drawing.Size(24, 22)
		Me.RotateL.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.RotateL.ToolTipText = "左90度回転"
		'
		'RotateL45
		'
		Me.RotateL45.AutoSize = false
		Me.RotateL45.Image = CType(resources.GetObject("RotateL45.Image"),System.Drawing.Image)
		Me.RotateL45.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.RotateL45.Name = "RotateL45"
		Me.RotateL45.Size = New System.Drawing.Size(24, 22)
		Me.RotateL45.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.RotateL45.ToolTipText = "左45度回転"
		'
		'RotateR45
		'
		Me.RotateR45.AutoSize = false
		Me.RotateR45.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.RotateR45.Image = CType(resources.GetObject("RotateR45.Image"),System.Drawing.Image)
		Me.RotateR45.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.RotateR45.Name = "RotateR45"
		Me.RotateR45.Size = New System.Drawing.Size(24, 22)
		Me.RotateR45.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.RotateR45.ToolTipText = "右45度回転"
		'
		'RotateR
		'
		Me.RotateR.AutoSize = false
		Me.RotateR.Image = CType(resources.GetObject("RotateR.Image"),System.Drawing.Image)
		Me.RotateR.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.RotateR.Name = "RotateR"
		Me.RotateR.Size = New System.Drawing.Size(24, 22)
		Me.RotateR.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.RotateR.ToolTipText = "右90度回転"
		'
		'TextEdit
		'
		Me.TextEdit.AutoSize = false
		Me.TextEdit.Image = CType(resources.GetObject("TextEdit.Image"),System.Drawing.Image)
		Me.TextEdit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.TextEdit.Name = "TextEdit"
		Me.TextEdit.Size = New System.Drawing.Size(24, 22)
		Me.TextEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.TextEdit.ToolTipText = "テキスト編集"
		'
		'_tlbMain_Button15
		'
		Me._tlbMain_Button15.AutoSize = false
		Me._tlbMain_Button15.Name = "_tlbMain_Button15"
		Me._tlbMain_Button15.Size = New System.Drawing.Size(24, 22)
		'
		'SymbolFan
		'
		Me.SymbolFan.AutoSize = false
		Me.SymbolFan.Image = CType(resources.GetObject("SymbolFan.Image"),System.Drawing.Image)
		Me.SymbolFan.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.SymbolFan.Name = "SymbolFan"
		Me.SymbolFan.Size = New System.Drawing.Size(24, 22)
		Me.SymbolFan.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.SymbolFan.ToolTipText = "シンボル"
		'
		'SymbolFan2
		'
		Me.SymbolFan2.AutoSize = false
		Me.SymbolFan2.Image = CType(resources.GetObject("SymbolFan2.Image"),System.Drawing.Image)
		Me.SymbolFan2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.SymbolFan2.Name = "SymbolFan2"
		Me.SymbolFan2.Size = New System.Drawing.Size(24, 22)
		Me.SymbolFan2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.SymbolFan2.ToolTipText = "シンボル"
		'
		'SymbolFan4
		'
		Me.SymbolFan4.AutoSize = false
		Me.SymbolFan4.Image = CType(resources.GetObject("SymbolFan4.Image"),System.Drawing.Image)
		Me.SymbolFan4.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.SymbolFan4.Name = "SymbolFan4"
		Me.SymbolFan4.Size = New System.Drawing.Size(24, 22)
		Me.SymbolFan4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.SymbolFan4.ToolTipText = "シンボル"
		'
		'SymbolFan5
		'
		Me.SymbolFan5.AutoSize = false
		Me.SymbolFan5.Image = CType(resources.GetObject("SymbolFan5.Image"),System.Drawing.Image)
		Me.SymbolFan5.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.SymbolFan5.Name = "SymbolFan5"
		Me.SymbolFan5.Size = New System.Drawing.Size(24, 22)
		Me.SymbolFan5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.SymbolFan5.ToolTipText = "シンボル"
		'
		'SymbolFan6
		'
		Me.SymbolFan6.AutoSize = false
		Me.SymbolFan6.Image = CType(resources.GetObject("SymbolFan6.Image"),System.Drawing.Image)
		Me.SymbolFan6.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.SymbolFan6.Name = "SymbolFan6"
		Me.SymbolFan6.Size = New System.Drawing.Size(24, 22)
		Me.SymbolFan6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.SymbolFan6.ToolTipText = "シンボル"
		'
		'SymbolFan7
		'
		Me.SymbolFan7.AutoSize = false
		Me.SymbolFan7.Image = CType(resources.GetObject("SymbolFan7.Image"),System.Drawing.Image)
		Me.SymbolFan7.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.SymbolFan7.Name = "SymbolFan7"
		Me.SymbolFan7.Size = New System.Drawing.Size(24, 22)
		Me.SymbolFan7.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.SymbolFan7.ToolTipText = "シンボル"
		'
		'SymbolFan8
		'
		Me.SymbolFan8.AutoSize = false
		Me.SymbolFan8.Image = CType(resources.GetObject("SymbolFan8.Image"),System.Drawing.Image)
		Me.SymbolFan8.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.SymbolFan8.Name = "SymbolFan8"
		Me.SymbolFan8.Size = New System.Drawing.Size(24, 22)
		Me.SymbolFan8.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.SymbolFan8.ToolTipText = "シンボル"
		'
		'Ventilation0
		'
		Me.Ventilation0.AutoSize = false
		Me.Ventilation0.Image = CType(resources.GetObject("Ventilation0.Image"),System.Drawing.Image)
		Me.Ventilation0.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Ventilation0.Name = "Ventilation0"
		Me.Ventilation0.Size = New System.Drawing.Size(24, 22)
		Me.Ventilation0.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Ventilation0.ToolTipText = "通気"
		'
		'Ventilation0U
		'
		Me.Ventilation0U.AutoSize = false
		Me.Ventilation0U.Image = CType(resources.GetObject("Ventilation0U.Image"),System.Drawing.Image)
		Me.Ventilation0U.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Ventilation0U.Name = "Ventilation0U"
		Me.Ventilation0U.Size = New System.Drawing.Size(24, 22)
		Me.Ventilation0U.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Ventilation0U.ToolTipText = "通気"
		'
		'Ventilation0R
		'
		Me.Ventilation0R.AutoSize = false
		Me.Ventilation0R.Image = CType(resources.GetObject("Ventilation0R.Image"),System.Drawing.Image)
		Me.Ventilation0R.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Ventilation0R.Name = "Ventilation0R"
		Me.Ventilation0R.Size = New System.Drawing.Size(24, 22)
		Me.Ventilation0R.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Ventilation0R.ToolTipText = "通気"
		'
		'Ventilation0D
		'
		Me.Ventilation0D.AutoSize = false
		Me.Ventilation0D.Image = CType(resources.GetObject("Ventilation0D.Image"),System.Drawing.Image)
		Me.Ventilation0D.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Ventilation0D.Name = "Ventilation0D"
		Me.Ventilation0D.Size = New System.Drawing.Size(24, 22)
		Me.Ventilation0D.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Ventilation0D.ToolTipText = "通気"
		'
		'Ventilation1
		'
		Me.Ventilation1.AutoSize = false
		Me.Ventilation1.Image = CType(resources.GetObject("Ventilation1.Image"),System.Drawing.Image)
		Me.Ventilation1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Ventilation1.Name = "Ventilation1"
		Me.Ventilation1.Size = New System.Drawing.Size(24, 22)
		Me.Ventilation1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Ventilation1.ToolTipText = "通気可"
		'
		'Ventilation1D
		'
		Me.Ventilation1D.AutoSize = false
		Me.Ventilation1D.Image = CType(resources.GetObject("Ventilation1D.Image"),System.Drawing.Image)
		Me.Ventilation1D.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Ventilation1D.Name = "Ventilation1D"
		Me.Ventilation1D.Size = New System.Drawing.Size(24, 22)
		Me.Ventilation1D.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Ventilation1D.ToolTipText = "通気可"
		'
		'Ventilation2
		'
		Me.Ventilation2.AutoSize = false
		Me.Ventilation2.Image = CType(resources.GetObject("Ventilation2.Image"),System.Drawing.Image)
		Me.Ventilation2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Ventilation2.Name = "Ventilation2"
		Me.Ventilation2.Size = New System.Drawing.Size(24, 22)
		Me.Ventilation2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Ventilation2.ToolTipText = "通気不可"
		'
		'Ventilation2D
		'
		Me.Ventilation2D.AutoSize = false
		Me.Ventilation2D.Image = CType(resources.GetObject("Ventilation2D.Image"),System.Drawing.Image)
		Me.Ventilation2D.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Ventilation2D.Name = "Ventilation2D"
		Me.Ventilation2D.Size = New System.Drawing.Size(24, 22)
		Me.Ventilation2D.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Ventilation2D.ToolTipText = "通気不可"
		'
		'Box
		'
		Me.Box.AutoSize = false
		Me.Box.Image = CType(resources.GetObject("Box.Image"),System.Drawing.Image)
		Me.Box.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Box.Name = "Box"
		Me.Box.Size = New System.Drawing.Size(24, 22)
		Me.Box.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Box.ToolTipText = "四角"
		'
		'Box2
		'
		Me.Box2.AutoSize = false
		Me.Box2.Image = CType(resources.GetObject("Box2.Image"),System.Drawing.Image)
		Me.Box2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Box2.Name = "Box2"
		Me.Box2.Size = New System.Drawing.Size(24, 22)
		Me.Box2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Box2.ToolTipText = "塗りつぶし四角"
		'
		'Box3
		'
		Me.Box3.AutoSize = false
		Me.Box3.Image = CType(resources.GetObject("Box3.Image"),System.Drawing.Image)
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
		Me.Line.AutoSize = false
		Me.Line.Image = CType(resources.GetObject("Line.Image"),System.Drawing.Image)
		Me.Line.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Line.Name = "Line"
		Me.Line.Size = New System.Drawing.Size(24, 22)
		Me.Line.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Line.ToolTipText = "引出し線"
		'
		'Arrow
		'
		Me.Arrow.AutoSize = false
		Me.Arrow.Image = CType(resources.GetObject("Arrow.Image"),System.Drawing.Image)
		Me.Arrow.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Arrow.Name = "Arrow"
		Me.Arrow.Size = New System.Drawing.Size(24, 22)
		Me.Arrow.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Arrow.ToolTipText = "矢印"
		'
		'FatLine
		'
		Me.FatLine.AutoSize = false
		Me.FatLine.Image = CType(resources.GetObject("FatLine.Image"),System.Drawing.Image)
		Me.FatLine.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.FatLine.Name = "FatLine"
		Me.FatLine.Size = New System.Drawing.Size(24, 22)
		Me.FatLine.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.FatLine.ToolTipText = "直線φ100"
		'
		'FatLine2
		'
		Me.FatLine2.AutoSize = false
		Me.FatLine2.Image = CType(resources.GetObject("FatLine2.Image"),System.Drawing.Image)
		Me.FatLine2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.FatLine2.Name = "FatLine2"
		Me.FatLine2.Size = New System.Drawing.Size(24, 22)
		Me.FatLine2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.FatLine2.ToolTipText = "直線φ150"
		'
		'Bezier
		'
		Me.Bezier.AutoSize = false
		Me.Bezier.Image = CType(resources.GetObject("Bezier.Image"),System.Drawing.Image)
		Me.Bezier.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Bezier.Name = "Bezier"
		Me.Bezier.Size = New System.Drawing.Size(24, 22)
		Me.Bezier.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Bezier.ToolTipText = "折線φ100"
		'
		'Bezier2
		'
		Me.Bezier2.AutoSize = false
		Me.Bezier2.Image = CType(resources.GetObject("Bezier2.Image"),System.Drawing.Image)
		Me.Bezier2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Bezier2.Name = "Bezier2"
		Me.Bezier2.Size = New System.Drawing.Size(24, 22)
		Me.Bezier2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Bezier2.ToolTipText = "折線φ150"
		'
		'EditText
		'
		Me.EditText.AutoSize = false
		Me.EditText.Image = CType(resources.GetObject("EditText.Image"),System.Drawing.Image)
		Me.EditText.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.EditText.Name = "EditText"
		Me.EditText.Size = New System.Drawing.Size(24, 22)
		Me.EditText.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.EditText.ToolTipText = "テキスト"
		'
		'AreaBox
		'
		Me.AreaBox.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
		Me.AreaBox.Image = CType(resources.GetObject("AreaBox.Image"),System.Drawing.Image)
		Me.AreaBox.ImageTransparentColor = System.Drawing.Color.White
		Me.AreaBox.Name = "AreaBox"
		Me.AreaBox.Size = New System.Drawing.Size(23, 20)
		Me.AreaBox.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.AreaBox.ToolTipText = "共用エリア枠"
		'
		'tlsMenu
		'
		Me.tlsMenu.AutoSize = false
		Me.tlsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlsMenuBtn1, Me.ToolStripSeparator1, Me.tlsMenuBtn2, Me.ToolStripSeparator2, Me.tlsMenuBtn3, Me.ToolStripSeparator3, Me.tlsMenuBtn4, Me.ToolStripSeparator4, Me.tlsMenuBtn5, Me.ToolStripSeparator5, Me.tlsMenuBtn51, Me.ToolStripSeparator51, Me.tlsMenuBtn52, Me.ToolStripSeparator52, Me.tlsMenuBtn53, Me.ToolStripSeparator53, Me.tlsMenuBtn6, Me.ToolStripSeparator6, Me.tlsMenuBtn7, Me.ToolStripSeparator7, Me.tlsMenuBtn8, Me.tlsMenuSpr, Me.tlsMenuProgBar})
		Me.tlsMenu.Location = New System.Drawing.Point(0, 0)
		Me.tlsMenu.Name = "tlsMenu"
		Me.tlsMenu.Size = New System.Drawing.Size(952, 53)
		Me.tlsMenu.TabIndex = 319
		Me.tlsMenu.Text = "ToolStrip1"
		'
		'tlsMenuBtn1
		'
		Me.tlsMenuBtn1.AutoSize = false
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
		Me.tlsMenuBtn2.AutoSize = false
		Me.tlsMenuBtn2.BackColor = System.Drawing.SystemColors.Control
		Me.tlsMenuBtn2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tlsMenuBtn2.ForeColor = System.Drawing.Color.Black
		Me.tlsMenuBtn2.Image = CType(resources.GetObject("tlsMenuBtn2.Image"),System.Drawing.Image)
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
		Me.tlsMenuBtn3.AutoSize = false
		Me.tlsMenuBtn3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tlsMenuBtn3.ForeColor = System.Drawing.Color.Black
		Me.tlsMenuBtn3.Image = CType(resources.GetObject("tlsMenuBtn3.Image"),System.Drawing.Image)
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
		Me.tlsMenuBtn4.AutoSize = false
		Me.tlsMenuBtn4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tlsMenuBtn4.ForeColor = System.Drawing.Color.Black
		Me.tlsMenuBtn4.Image = CType(resources.GetObject("tlsMenuBtn4.Image"),System.Drawing.Image)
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
		Me.tlsMenuBtn5.AutoSize = false
		Me.tlsMenuBtn5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tlsMenuBtn5.ForeColor = System.Drawing.Color.Black
		Me.tlsMenuBtn5.Image = CType(resources.GetObject("tlsMenuBtn5.Image"),System.Drawing.Image)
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
		Me.tlsMenuBtn51.AutoSize = false
		Me.tlsMenuBtn51.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tlsMenuBtn51.Image = CType(resources.GetObject("tlsMenuBtn51.Image"),System.Drawing.Image)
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
		Me.tlsMenuBtn52.AutoSize = false
		Me.tlsMenuBtn52.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tlsMenuBtn52.Image = CType(resources.GetObject("tlsMenuBtn52.Image"),System.Drawing.Image)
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
		Me.tlsMenuBtn53.AutoSize = false
		Me.tlsMenuBtn53.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tlsMenuBtn53.Image = CType(resources.GetObject("tlsMenuBtn53.Image"),System.Drawing.Image)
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
		Me.tlsMenuBtn6.AutoSize = false
		Me.tlsMenuBtn6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tlsMenuBtn6.ForeColor = System.Drawing.Color.Black
		Me.tlsMenuBtn6.Image = CType(resources.GetObject("tlsMenuBtn6.Image"),System.Drawing.Image)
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
		Me.tlsMenuBtn7.AutoSize = false
		Me.tlsMenuBtn7.Checked = true
		Me.tlsMenuBtn7.CheckState = System.Windows.Forms.CheckState.Checked
		Me.tlsMenuBtn7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tlsMenuBtn7.ForeColor = System.Drawing.Color.Black
		Me.tlsMenuBtn7.Image = CType(resources.GetObject("tlsMenuBtn7.Image"),System.Drawing.Image)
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
		Me.tlsMenuBtn8.AutoSize = false
		Me.tlsMenuBtn8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
		Me.tlsMenuBtn8.ForeColor = System.Drawing.Color.Black
		Me.tlsMenuBtn8.Image = CType(resources.GetObject("tlsMenuBtn8.Image"),System.Drawing.Image)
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
		Me.tlsMenuProgBar.AutoSize = false
		Me.tlsMenuProgBar.Name = "tlsMenuProgBar"
		Me.tlsMenuProgBar.Size = New System.Drawing.Size(50, 30)
		Me.tlsMenuProgBar.Visible = false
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
		Me.stbMain.AutoSize = false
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
		Me.Panel1.Controls.Add(Me.cboVentSize)
		Me.Panel1.Controls.Add(Me.lblVentSize)
		Me.Panel1.Controls.Add(Me.chkMoveMode)
		Me.Panel1.Controls.Add(Me.Label3)
		Me.Panel1.Controls.Add(Me.KigouRatioUpDown)
		Me.Panel1.Controls.Add(Me.Label2)
		Me.Panel1.Controls.Add(Me.cmdComment)
		Me.Panel1.Controls.Add(Me.cmdSave)
		Me.Panel1.Controls.Add(Me.flexDuctBuzaiEdit2)
		Me.Panel1.Controls.Add(Me.cmdSymbolPaste)
		Me.Panel1.Controls.Add(Me.Label1)
		Me.Panel1.Controls.Add(Me.cboDispBackground)
		Me.Panel1.Controls.Add(Me.flexRoomEdit2)
		Me.Panel1.Controls.Add(Me.picLogo)
		Me.Panel1.Controls.Add(Me.picCaution)
		Me.Panel1.Controls.Add(Me.cmdLabelPaste_2)
		Me.Panel1.Controls.Add(Me.cmdFileOpen_0)
		Me.Panel1.Controls.Add(Me.txtRatio)
		Me.Panel1.Controls.Add(Me.cmdLabelPaste_1)
		Me.Panel1.Controls.Add(Me.picContainer_0)
		Me.Panel1.Controls.Add(Me.cmdMoveZukeiAll_1)
		Me.Panel1.Controls.Add(Me.picContainer_2)
		Me.Panel1.Controls.Add(Me.cmdMoveZukeiAll_0)
		Me.Panel1.Controls.Add(Me.picContainer_1)
		Me.Panel1.Controls.Add(Me.txtLabelBoxCaption)
		Me.Panel1.Controls.Add(Me.cmdCopyZukeiAll)
		Me.Panel1.Controls.Add(Me.cmdDeleteZukeiAll_1)
		Me.Panel1.Controls.Add(Me.cmdPreviewEdit_1)
		Me.Panel1.Controls.Add(Me.lblStatic8_3)
		Me.Panel1.Controls.Add(Me.lblStatic8_2)
		Me.Panel1.Controls.Add(Me.lblStatic8_1)
		Me.Panel1.Controls.Add(Me.lblHelp_1)
		Me.Panel1.Controls.Add(Me.lblStatic8_0)
		Me.Panel1.Controls.Add(Me.cmdNext)
		Me.Panel1.Controls.Add(Me.cmdExit)
		Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
		Me.Panel1.Location = New System.Drawing.Point(751, 78)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(201, 586)
		Me.Panel1.TabIndex = 323
		'
		'lstTagName_1
		'
		Me.lstTagName_1.FormattingEnabled = true
		Me.lstTagName_1.ItemHeight = 12
		Me.lstTagName_1.Location = New System.Drawing.Point(3, 5)
		Me.lstTagName_1.Name = "lstTagName_1"
		Me.lstTagName_1.Size = New System.Drawing.Size(16, 28)
		Me.lstTagName_1.TabIndex = 365
		Me.lstTagName_1.Visible = false
		'
		'lstTagName_0
		'
		Me.lstTagName_0.FormattingEnabled = true
		Me.lstTagName_0.ItemHeight = 12
		Me.lstTagName_0.Location = New System.Drawing.Point(11, 4)
		Me.lstTagName_0.Name = "lstTagName_0"
		Me.lstTagName_0.Size = New System.Drawing.Size(16, 28)
		Me.lstTagName_0.TabIndex = 364
		Me.lstTagName_0.Visible = false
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
		Me.panHanreiDisp.TabIndex = 363
		'
		'optHanreiDisp_1
		'
		Me.optHanreiDisp_1.AutoSize = true
		Me.optHanreiDisp_1.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
		Me.optHanreiDisp_1.Location = New System.Drawing.Point(12, 26)
		Me.optHanreiDisp_1.Name = "optHanreiDisp_1"
		Me.optHanreiDisp_1.Size = New System.Drawing.Size(95, 16)
		Me.optHanreiDisp_1.TabIndex = 1
		Me.optHanreiDisp_1.TabStop = true
		Me.optHanreiDisp_1.Text = "別紙凡例表示"
		Me.optHanreiDisp_1.UseVisualStyleBackColor = true
		'
		'optHanreiDisp_0
		'
		Me.optHanreiDisp_0.AutoSize = true
		Me.optHanreiDisp_0.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
		Me.optHanreiDisp_0.Location = New System.Drawing.Point(12, 6)
		Me.optHanreiDisp_0.Name = "optHanreiDisp_0"
		Me.optHanreiDisp_0.Size = New System.Drawing.Size(122, 16)
		Me.optHanreiDisp_0.TabIndex = 0
		Me.optHanreiDisp_0.TabStop = true
		Me.optHanreiDisp_0.Text = "図面表示(凡例なし)"
		Me.optHanreiDisp_0.UseVisualStyleBackColor = true
		'
		'flexAdjust
		'
		Me.flexAdjust.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
		Me.flexAdjust.AllowEditing = false
		Me.flexAdjust.ColumnInfo = "10,1,0,0,0,80,Columns:0{Width:30;AllowSorting:False;AllowDragging:False;AllowResi"& _ 
		"zing:False;AllowEditing:False;}"&Global.Microsoft.VisualBasic.ChrW(9)&"1{AllowSorting:False;AllowDragging"& _ 
		":False;AllowResizing:False;AllowEditing:False;}"&Global.Microsoft.VisualBasic.ChrW(9)&""
		Me.flexAdjust.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
		Me.flexAdjust.Location = New System.Drawing.Point(125, 41)
		Me.flexAdjust.Name = "flexAdjust"
		Me.flexAdjust.Rows.DefaultSize = 16
		Me.flexAdjust.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.flexAdjust.Size = New System.Drawing.Size(88, 40)
		Me.flexAdjust.TabIndex = 362
		Me.flexAdjust.TabStop = false
		Me.flexAdjust.Visible = false
		'
		'cmdAdjust
		'
		Me.cmdAdjust.BackColor = System.Drawing.Color.Gainsboro
		Me.cmdAdjust.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdAdjust.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdAdjust.Location = New System.Drawing.Point(9, 258)
		Me.cmdAdjust.Name = "cmdAdjust"
		Me.cmdAdjust.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdAdjust.Size = New System.Drawing.Size(182, 25)
		Me.cmdAdjust.TabIndex = 70
		Me.cmdAdjust.Text = "コメント整列"
		Me.cmdAdjust.UseVisualStyleBackColor = false
		'
		'lstVentSize
		'
		Me.lstVentSize.FormattingEnabled = true
		Me.lstVentSize.ItemHeight = 12
		Me.lstVentSize.Location = New System.Drawing.Point(25, 459)
		Me.lstVentSize.Name = "lstVentSize"
		Me.lstVentSize.Size = New System.Drawing.Size(15, 16)
		Me.lstVentSize.TabIndex = 361
		Me.lstVentSize.Visible = false
		'
		'cboDuctColor
		'
		Me.cboDuctColor.AutoCompleteCustomSource.AddRange(New String() {"標準", "中", "小"})
		Me.cboDuctColor.BackColor = System.Drawing.SystemColors.Window
		Me.cboDuctColor.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboDuctColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboDuctColor.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboDuctColor.Location = New System.Drawing.Point(89, 486)
		Me.cboDuctColor.Name = "cboDuctColor"
		Me.cboDuctColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboDuctColor.Size = New System.Drawing.Size(105, 20)
		Me.cboDuctColor.TabIndex = 80
		'
		'lblDuctColor
		'
		Me.lblDuctColor.AutoSize = true
		Me.lblDuctColor.BackColor = System.Drawing.Color.Transparent
		Me.lblDuctColor.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblDuctColor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblDuctColor.Location = New System.Drawing.Point(14, 489)
		Me.lblDuctColor.Name = "lblDuctColor"
		Me.lblDuctColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblDuctColor.Size = New System.Drawing.Size(66, 12)
		Me.lblDuctColor.TabIndex = 360
		Me.lblDuctColor.Text = "ダクト色設定"
		'
		'lblPer
		'
		Me.lblPer.AutoSize = true
		Me.lblPer.BackColor = System.Drawing.Color.Transparent
		Me.lblPer.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblPer.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblPer.Location = New System.Drawing.Point(152, 514)
		Me.lblPer.Name = "lblPer"
		Me.lblPer.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblPer.Size = New System.Drawing.Size(11, 12)
		Me.lblPer.TabIndex = 358
		Me.lblPer.Text = "%"
		'
		'DispBackgroundUpDown
		'
		Me.DispBackgroundUpDown.Increment = New Decimal(New Integer() {25, 0, 0, 0})
		Me.DispBackgroundUpDown.Location = New System.Drawing.Point(98, 511)
		Me.DispBackgroundUpDown.Name = "DispBackgroundUpDown"
		Me.DispBackgroundUpDown.Size = New System.Drawing.Size(50, 19)
		Me.DispBackgroundUpDown.TabIndex = 81
		'
		'cboVentSize
		'
		Me.cboVentSize.AutoCompleteCustomSource.AddRange(New String() {"標準", "中", "小"})
		Me.cboVentSize.BackColor = System.Drawing.SystemColors.Window
		Me.cboVentSize.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboVentSize.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboVentSize.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboVentSize.Location = New System.Drawing.Point(139, 461)
		Me.cboVentSize.Name = "cboVentSize"
		Me.cboVentSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboVentSize.Size = New System.Drawing.Size(50, 20)
		Me.cboVentSize.TabIndex = 79
		'
		'lblVentSize
		'
		Me.lblVentSize.AutoSize = true
		Me.lblVentSize.BackColor = System.Drawing.Color.Transparent
		Me.lblVentSize.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblVentSize.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblVentSize.Location = New System.Drawing.Point(135, 435)
		Me.lblVentSize.Name = "lblVentSize"
		Me.lblVentSize.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblVentSize.Size = New System.Drawing.Size(55, 24)
		Me.lblVentSize.TabIndex = 338
		Me.lblVentSize.Text = "通気矢印"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"ｻｲｽﾞ変更"
		'
		'chkMoveMode
		'
		Me.chkMoveMode.AutoSize = true
		Me.chkMoveMode.BackColor = System.Drawing.Color.Transparent
		Me.chkMoveMode.Cursor = System.Windows.Forms.Cursors.Default
		Me.chkMoveMode.ForeColor = System.Drawing.SystemColors.ControlText
		Me.chkMoveMode.Location = New System.Drawing.Point(13, 536)
		Me.chkMoveMode.Name = "chkMoveMode"
		Me.chkMoveMode.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.chkMoveMode.Size = New System.Drawing.Size(183, 16)
		Me.chkMoveMode.TabIndex = 82
		Me.chkMoveMode.Text = "図面移動時 ｼﾝﾎﾞﾙを連動しない"
		Me.chkMoveMode.UseVisualStyleBackColor = false
		'
		'Label3
		'
		Me.Label3.AutoSize = true
		Me.Label3.BackColor = System.Drawing.Color.Transparent
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(116, 451)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(11, 12)
		Me.Label3.TabIndex = 335
		Me.Label3.Text = "%"
		'
		'KigouRatioUpDown
		'
		Me.KigouRatioUpDown.Increment = New Decimal(New Integer() {10, 0, 0, 0})
		Me.KigouRatioUpDown.Location = New System.Drawing.Point(62, 449)
		Me.KigouRatioUpDown.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
		Me.KigouRatioUpDown.Minimum = New Decimal(New Integer() {30, 0, 0, 0})
		Me.KigouRatioUpDown.Name = "KigouRatioUpDown"
		Me.KigouRatioUpDown.Size = New System.Drawing.Size(50, 19)
		Me.KigouRatioUpDown.TabIndex = 78
		Me.KigouRatioUpDown.Value = New Decimal(New Integer() {30, 0, 0, 0})
		'
		'Label2
		'
		Me.Label2.AutoSize = true
		Me.Label2.BackColor = System.Drawing.Color.Transparent
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(14, 435)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(116, 12)
		Me.Label2.TabIndex = 333
		Me.Label2.Text = "記号文字の大きさ変更"
		'
		'cmdComment
		'
		Me.cmdComment.BackColor = System.Drawing.Color.Gainsboro
		Me.cmdComment.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdComment.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdComment.Location = New System.Drawing.Point(8, 230)
		Me.cmdComment.Name = "cmdComment"
		Me.cmdComment.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdComment.Size = New System.Drawing.Size(182, 25)
		Me.cmdComment.TabIndex = 69
		Me.cmdComment.Text = "コメント追加（一覧選択）"
		Me.cmdComment.UseVisualStyleBackColor = false
		Me.cmdComment.Visible = false
		'
		'cmdSave
		'
		Me.cmdSave.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
		Me.cmdSave.ForeColor = System.Drawing.Color.Black
		Me.cmdSave.Location = New System.Drawing.Point(5, 554)
		Me.cmdSave.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.cmdSave.Name = "cmdSave"
		Me.cmdSave.Size = New System.Drawing.Size(60, 29)
		Me.cmdSave.TabIndex = 83
		Me.cmdSave.Text = "保存"
		Me.cmdSave.UseVisualStyleBackColor = true
		'
		'flexDuctBuzaiEdit2
		'
		Me.flexDuctBuzaiEdit2.ColumnInfo = "10,1,0,0,0,80,Columns:"
		Me.flexDuctBuzaiEdit2.Location = New System.Drawing.Point(5, 84)
		Me.flexDuctBuzaiEdit2.Name = "flexDuctBuzaiEdit2"
		Me.flexDuctBuzaiEdit2.Rows.DefaultSize = 16
		Me.flexDuctBuzaiEdit2.Size = New System.Drawing.Size(190, 82)
		Me.flexDuctBuzaiEdit2.TabIndex = 67
		Me.flexDuctBuzaiEdit2.Visible = false
		'
		'cmdSymbolPaste
		'
		Me.cmdSymbolPaste.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
		Me.cmdSymbolPaste.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSymbolPaste.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSymbolPaste.Location = New System.Drawing.Point(8, 314)
		Me.cmdSymbolPaste.Name = "cmdSymbolPaste"
		Me.cmdSymbolPaste.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSymbolPaste.Size = New System.Drawing.Size(81, 25)
		Me.cmdSymbolPaste.TabIndex = 72
		Me.cmdSymbolPaste.Text = "シンボル"
		Me.cmdSymbolPaste.UseVisualStyleBackColor = false
		'
		'Label1
		'
		Me.Label1.AutoSize = true
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(14, 514)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(81, 12)
		Me.Label1.TabIndex = 89
		Me.Label1.Text = "図面表示モード"
		'
		'cboDispBackground
		'
		Me.cboDispBackground.BackColor = System.Drawing.SystemColors.Window
		Me.cboDispBackground.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboDispBackground.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboDispBackground.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboDispBackground.Location = New System.Drawing.Point(13, 511)
		Me.cboDispBackground.Name = "cboDispBackground"
		Me.cboDispBackground.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboDispBackground.Size = New System.Drawing.Size(180, 20)
		Me.cboDispBackground.TabIndex = 88
		'
		'flexRoomEdit2
		'
		Me.flexRoomEdit2.ColumnInfo = "10,1,0,0,0,80,Columns:"
		Me.flexRoomEdit2.Location = New System.Drawing.Point(5, 84)
		Me.flexRoomEdit2.Name = "flexRoomEdit2"
		Me.flexRoomEdit2.Rows.DefaultSize = 16
		Me.flexRoomEdit2.Size = New System.Drawing.Size(190, 82)
		Me.flexRoomEdit2.TabIndex = 67
		'
		'picLogo
		'
		Me.picLogo.BackColor = System.Drawing.SystemColors.Window
		Me.picLogo.Cursor = System.Windows.Forms.Cursors.Default
		Me.picLogo.ForeColor = System.Drawing.SystemColors.WindowText
		Me.picLogo.Image = CType(resources.GetObject("picLogo.Image"),System.Drawing.Image)
		Me.picLogo.Location = New System.Drawing.Point(25, 175)
		Me.picLogo.Name = "picLogo"
		Me.picLogo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picLogo.Size = New System.Drawing.Size(188, 36)
		Me.picLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.picLogo.TabIndex = 86
		Me.picLogo.TabStop = false
		Me.picLogo.Visible = false
		'
		'picCaution
		'
		Me.picCaution.BackColor = System.Drawing.SystemColors.Window
		Me.picCaution.Cursor = System.Windows.Forms.Cursors.Default
		Me.picCaution.ForeColor = System.Drawing.SystemColors.WindowText
		Me.picCaution.Image = CType(resources.GetObject("picCaution.Image"),System.Drawing.Image)
		Me.picCaution.Location = New System.Drawing.Point(134, 279)
		Me.picCaution.Name = "picCaution"
		Me.picCaution.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picCaution.Size = New System.Drawing.Size(38, 33)
		Me.picCaution.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
		Me.picCaution.TabIndex = 85
		Me.picCaution.TabStop = false
		'
		'cmdLabelPaste_2
		'
		Me.cmdLabelPaste_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
		Me.cmdLabelPaste_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLabelPaste_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLabelPaste_2.Location = New System.Drawing.Point(8, 286)
		Me.cmdLabelPaste_2.Name = "cmdLabelPaste_2"
		Me.cmdLabelPaste_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLabelPaste_2.Size = New System.Drawing.Size(182, 25)
		Me.cmdLabelPaste_2.TabIndex = 71
		Me.cmdLabelPaste_2.Text = "写真付凡例ラベル作成"
		Me.cmdLabelPaste_2.UseVisualStyleBackColor = false
		'
		'cmdFileOpen_0
		'
		Me.cmdFileOpen_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
		Me.cmdFileOpen_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdFileOpen_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdFileOpen_0.Location = New System.Drawing.Point(7, 406)
		Me.cmdFileOpen_0.Name = "cmdFileOpen_0"
		Me.cmdFileOpen_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdFileOpen_0.Size = New System.Drawing.Size(177, 25)
		Me.cmdFileOpen_0.TabIndex = 77
		Me.cmdFileOpen_0.Text = "画像を読込（写真、ｲﾒｰｼﾞ）"
		Me.cmdFileOpen_0.UseVisualStyleBackColor = false
		'
		'txtRatio
		'
		Me.txtRatio.AcceptsReturn = true
		Me.txtRatio.BackColor = System.Drawing.SystemColors.Window
		Me.txtRatio.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRatio.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRatio.Location = New System.Drawing.Point(148, 70)
		Me.txtRatio.MaxLength = 0
		Me.txtRatio.Name = "txtRatio"
		Me.txtRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRatio.Size = New System.Drawing.Size(34, 19)
		Me.txtRatio.TabIndex = 78
		Me.txtRatio.TabStop = false
		Me.txtRatio.Text = "1"
		'
		'cmdLabelPaste_1
		'
		Me.cmdLabelPaste_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
		Me.cmdLabelPaste_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdLabelPaste_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdLabelPaste_1.Location = New System.Drawing.Point(98, 314)
		Me.cmdLabelPaste_1.Name = "cmdLabelPaste_1"
		Me.cmdLabelPaste_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdLabelPaste_1.Size = New System.Drawing.Size(90, 25)
		Me.cmdLabelPaste_1.TabIndex = 73
		Me.cmdLabelPaste_1.Text = "吹出しラベル"
		Me.cmdLabelPaste_1.UseVisualStyleBackColor = false
		'
		'picContainer_0
		'
		Me.picContainer_0.BackColor = System.Drawing.Color.White
		Me.picContainer_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.picContainer_0.Controls.Add(Me.leadPicturePaste_0)
		Me.picContainer_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.picContainer_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.picContainer_0.Location = New System.Drawing.Point(7, 341)
		Me.picContainer_0.Name = "picContainer_0"
		Me.picContainer_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picContainer_0.Size = New System.Drawing.Size(57, 47)
		Me.picContainer_0.TabIndex = 74
		'
		'leadPicturePaste_0
		'
		Me.leadPicturePaste_0.Location = New System.Drawing.Point(8, -26)
		Me.leadPicturePaste_0.Name = "leadPicturePaste_0"
		Me.leadPicturePaste_0.OcxState = CType(resources.GetObject("leadPicturePaste_0.OcxState"),System.Windows.Forms.AxHost.State)
		Me.leadPicturePaste_0.TabIndex = 15
		'
		'cmdMoveZukeiAll_1
		'
		Me.cmdMoveZukeiAll_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
		Me.cmdMoveZukeiAll_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdMoveZukeiAll_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdMoveZukeiAll_1.Location = New System.Drawing.Point(122, 41)
		Me.cmdMoveZukeiAll_1.Name = "cmdMoveZukeiAll_1"
		Me.cmdMoveZukeiAll_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdMoveZukeiAll_1.Size = New System.Drawing.Size(98, 25)
		Me.cmdMoveZukeiAll_1.TabIndex = 87
		Me.cmdMoveZukeiAll_1.TabStop = false
		Me.cmdMoveZukeiAll_1.Text = "ｼﾝﾎﾞﾙ一括移動"
		Me.cmdMoveZukeiAll_1.UseVisualStyleBackColor = false
		'
		'picContainer_2
		'
		Me.picContainer_2.BackColor = System.Drawing.Color.White
		Me.picContainer_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.picContainer_2.Controls.Add(Me.leadPicturePaste_2)
		Me.picContainer_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.picContainer_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.picContainer_2.Location = New System.Drawing.Point(134, 341)
		Me.picContainer_2.Name = "picContainer_2"
		Me.picContainer_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picContainer_2.Size = New System.Drawing.Size(57, 47)
		Me.picContainer_2.TabIndex = 76
		'
		'leadPicturePaste_2
		'
		Me.leadPicturePaste_2.Location = New System.Drawing.Point(8, -26)
		Me.leadPicturePaste_2.Name = "leadPicturePaste_2"
		Me.leadPicturePaste_2.OcxState = CType(resources.GetObject("leadPicturePaste_2.OcxState"),System.Windows.Forms.AxHost.State)
		Me.leadPicturePaste_2.TabIndex = 19
		'
		'cmdMoveZukeiAll_0
		'
		Me.cmdMoveZukeiAll_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
		Me.cmdMoveZukeiAll_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdMoveZukeiAll_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdMoveZukeiAll_0.Location = New System.Drawing.Point(92, 61)
		Me.cmdMoveZukeiAll_0.Name = "cmdMoveZukeiAll_0"
		Me.cmdMoveZukeiAll_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdMoveZukeiAll_0.Size = New System.Drawing.Size(98, 25)
		Me.cmdMoveZukeiAll_0.TabIndex = 89
		Me.cmdMoveZukeiAll_0.TabStop = false
		Me.cmdMoveZukeiAll_0.Text = "ｼﾝﾎﾞﾙｻｲｽﾞ変更"
		Me.cmdMoveZukeiAll_0.UseVisualStyleBackColor = false
		'
		'picContainer_1
		'
		Me.picContainer_1.BackColor = System.Drawing.Color.White
		Me.picContainer_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.picContainer_1.Controls.Add(Me.leadPicturePaste_1)
		Me.picContainer_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.picContainer_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.picContainer_1.Location = New System.Drawing.Point(70, 341)
		Me.picContainer_1.Name = "picContainer_1"
		Me.picContainer_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picContainer_1.Size = New System.Drawing.Size(57, 47)
		Me.picContainer_1.TabIndex = 75
		'
		'leadPicturePaste_1
		'
		Me.leadPicturePaste_1.Location = New System.Drawing.Point(8, -26)
		Me.leadPicturePaste_1.Name = "leadPicturePaste_1"
		Me.leadPicturePaste_1.OcxState = CType(resources.GetObject("leadPicturePaste_1.OcxState"),System.Windows.Forms.AxHost.State)
		Me.leadPicturePaste_1.TabIndex = 17
		'
		'txtLabelBoxCaption
		'
		Me.txtLabelBoxCaption.AcceptsReturn = true
		Me.txtLabelBoxCaption.BackColor = System.Drawing.Color.White
		Me.txtLabelBoxCaption.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtLabelBoxCaption.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtLabelBoxCaption.Location = New System.Drawing.Point(5, 170)
		Me.txtLabelBoxCaption.MaxLength = 0
		Me.txtLabelBoxCaption.Multiline = true
		Me.txtLabelBoxCaption.Name = "txtLabelBoxCaption"
		Me.txtLabelBoxCaption.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtLabelBoxCaption.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.txtLabelBoxCaption.Size = New System.Drawing.Size(190, 50)
		Me.txtLabelBoxCaption.TabIndex = 68
		Me.txtLabelBoxCaption.TabStop = false
		'
		'cmdCopyZukeiAll
		'
		Me.cmdCopyZukeiAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
		Me.cmdCopyZukeiAll.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCopyZukeiAll.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCopyZukeiAll.Location = New System.Drawing.Point(8, 29)
		Me.cmdCopyZukeiAll.Name = "cmdCopyZukeiAll"
		Me.cmdCopyZukeiAll.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCopyZukeiAll.Size = New System.Drawing.Size(90, 25)
		Me.cmdCopyZukeiAll.TabIndex = 65
		Me.cmdCopyZukeiAll.Text = "ｼﾝﾎﾞﾙ全コピー"
		Me.cmdCopyZukeiAll.UseVisualStyleBackColor = false
		'
		'cmdDeleteZukeiAll_1
		'
		Me.cmdDeleteZukeiAll_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
		Me.cmdDeleteZukeiAll_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDeleteZukeiAll_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDeleteZukeiAll_1.Location = New System.Drawing.Point(108, 29)
		Me.cmdDeleteZukeiAll_1.Name = "cmdDeleteZukeiAll_1"
		Me.cmdDeleteZukeiAll_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDeleteZukeiAll_1.Size = New System.Drawing.Size(90, 25)
		Me.cmdDeleteZukeiAll_1.TabIndex = 66
		Me.cmdDeleteZukeiAll_1.Text = "ｼﾝﾎﾞﾙ全削除"
		Me.cmdDeleteZukeiAll_1.UseVisualStyleBackColor = false
		'
		'cmdPreviewEdit_1
		'
		Me.cmdPreviewEdit_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
		Me.cmdPreviewEdit_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPreviewEdit_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPreviewEdit_1.Location = New System.Drawing.Point(94, 30)
		Me.cmdPreviewEdit_1.Name = "cmdPreviewEdit_1"
		Me.cmdPreviewEdit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPreviewEdit_1.Size = New System.Drawing.Size(89, 25)
		Me.cmdPreviewEdit_1.TabIndex = 70
		Me.cmdPreviewEdit_1.TabStop = false
		Me.cmdPreviewEdit_1.Text = "Preview"
		Me.cmdPreviewEdit_1.UseVisualStyleBackColor = false
		Me.cmdPreviewEdit_1.Visible = false
		'
		'lblStatic8_3
		'
		Me.lblStatic8_3.AutoSize = true
		Me.lblStatic8_3.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic8_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic8_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStatic8_3.Location = New System.Drawing.Point(105, 74)
		Me.lblStatic8_3.Name = "lblStatic8_3"
		Me.lblStatic8_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatic8_3.Size = New System.Drawing.Size(43, 12)
		Me.lblStatic8_3.TabIndex = 81
		Me.lblStatic8_3.Text = "縮尺率:"
		'
		'lblStatic8_2
		'
		Me.lblStatic8_2.AutoSize = true
		Me.lblStatic8_2.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic8_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic8_2.ForeColor = System.Drawing.Color.Blue
		Me.lblStatic8_2.Location = New System.Drawing.Point(14, 30)
		Me.lblStatic8_2.Name = "lblStatic8_2"
		Me.lblStatic8_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatic8_2.Size = New System.Drawing.Size(102, 12)
		Me.lblStatic8_2.TabIndex = 77
		Me.lblStatic8_2.Text = "コピー貼り付けします"
		Me.lblStatic8_2.Visible = false
		'
		'lblStatic8_1
		'
		Me.lblStatic8_1.AutoSize = true
		Me.lblStatic8_1.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic8_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic8_1.ForeColor = System.Drawing.Color.Blue
		Me.lblStatic8_1.Location = New System.Drawing.Point(14, 34)
		Me.lblStatic8_1.Name = "lblStatic8_1"
		Me.lblStatic8_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatic8_1.Size = New System.Drawing.Size(141, 12)
		Me.lblStatic8_1.TabIndex = 76
		Me.lblStatic8_1.Text = "申請書で作成したシンボルを"
		Me.lblStatic8_1.Visible = false
		'
		'lblHelp_1
		'
		Me.lblHelp_1.BackColor = System.Drawing.Color.Transparent
		Me.lblHelp_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblHelp_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
		Me.lblHelp_1.ForeColor = System.Drawing.Color.Blue
		Me.lblHelp_1.Location = New System.Drawing.Point(4, 388)
		Me.lblHelp_1.Name = "lblHelp_1"
		Me.lblHelp_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblHelp_1.Size = New System.Drawing.Size(200, 20)
		Me.lblHelp_1.TabIndex = 75
		Me.lblHelp_1.Text = "写真をｸﾘｯｸすると貼りつけできます。"
		Me.lblHelp_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'lblStatic8_0
		'
		Me.lblStatic8_0.AutoSize = true
		Me.lblStatic8_0.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic8_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic8_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStatic8_0.Location = New System.Drawing.Point(6, 69)
		Me.lblStatic8_0.Name = "lblStatic8_0"
		Me.lblStatic8_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatic8_0.Size = New System.Drawing.Size(61, 12)
		Me.lblStatic8_0.TabIndex = 68
		Me.lblStatic8_0.Text = "部屋・部材:"
		'
		'cmdNext
		'
		Me.cmdNext.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
		Me.cmdNext.ForeColor = System.Drawing.Color.Black
		Me.cmdNext.Location = New System.Drawing.Point(135, 554)
		Me.cmdNext.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.cmdNext.Name = "cmdNext"
		Me.cmdNext.Size = New System.Drawing.Size(60, 29)
		Me.cmdNext.TabIndex = 85
		Me.cmdNext.Text = "次へ"
		Me.cmdNext.UseVisualStyleBackColor = true
		'
		'cmdExit
		'
		Me.cmdExit.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
		Me.cmdExit.ForeColor = System.Drawing.Color.Black
		Me.cmdExit.Location = New System.Drawing.Point(70, 554)
		Me.cmdExit.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.cmdExit.Name = "cmdExit"
		Me.cmdExit.Size = New System.Drawing.Size(60, 29)
		Me.cmdExit.TabIndex = 84
		Me.cmdExit.Text = "戻る"
		Me.cmdExit.UseVisualStyleBackColor = true
		'
		'TabControl
		'
		Me.TabControl.Controls.Add(Me.TabPage1)
		Me.TabControl.Controls.Add(Me.TabPage2)
		Me.TabControl.Controls.Add(Me.TabPage3)
		Me.TabControl.Controls.Add(Me.TabPage4)
		Me.TabControl.Dock = System.Windows.Forms.DockStyle.Left
		Me.TabControl.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
		Me.TabControl.ItemSize = New System.Drawing.Size(200, 17)
		Me.TabControl.Location = New System.Drawing.Point(0, 78)
		Me.TabControl.Multiline = true
		Me.TabControl.Name = "TabControl"
		Me.TabControl.SelectedIndex = 0
		Me.TabControl.Size = New System.Drawing.Size(755, 586)
		Me.TabControl.TabIndex = 324
		'
		'TabPage1
		'
		Me.TabPage1.BackColor = System.Drawing.Color.White
		Me.TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.TabPage1.Controls.Add(Me.flexKouseiPAC)
		Me.TabPage1.Controls.Add(Me.flexKousei)
		Me.TabPage1.Controls.Add(Me.lstNotch10)
		Me.TabPage1.Controls.Add(Me.cboNotchKAll)
		Me.TabPage1.Controls.Add(Me.panDummy)
		Me.TabPage1.Controls.Add(Me.lstNotchOnOff)
		Me.TabPage1.Controls.Add(Me.lstFloor)
		Me.TabPage1.Controls.Add(Me.flexAreaCalc)
		Me.TabPage1.Controls.Add(Me.flexSystem2)
		Me.TabPage1.Controls.Add(Me.flexDuctA)
		Me.TabPage1.Controls.Add(Me.lstRoom2)
		Me.TabPage1.Controls.Add(Me.flexDuctB)
		Me.TabPage1.Controls.Add(Me.LayoutZumen)
		Me.TabPage1.Controls.Add(Me.leadMain_0)
		Me.TabPage1.Controls.Add(Me.flexBuzai)
		Me.TabPage1.Controls.Add(Me.flexRoom)
		Me.TabPage1.Controls.Add(Me.cboNotch)
		Me.TabPage1.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
		Me.TabPage1.ForeColor = System.Drawing.Color.Black
		Me.TabPage1.Location = New System.Drawing.Point(4, 21)
		Me.TabPage1.Name = "TabPage1"
		Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
		Me.TabPage1.Size = New System.Drawing.Size(747, 561)
		Me.TabPage1.TabIndex = 0
		Me.TabPage1.Text = "　　　図面１　　　"
		Me.TabPage1.UseVisualStyleBackColor = true
		'
		'flexKouseiPAC
		'
		Me.flexKouseiPAC.ColumnInfo = "2,1,0,0,0,80,Columns:0{Width:319;}"&Global.Microsoft.VisualBasic.ChrW(9)
		Me.flexKouseiPAC.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold)
		Me.flexKouseiPAC.Location = New System.Drawing.Point(17, 342)
		Me.flexKouseiPAC.Name = "flexKouseiPAC"
		Me.flexKouseiPAC.Rows.Count = 2
		Me.flexKouseiPAC.Rows.DefaultSize = 18
		Me.flexKouseiPAC.Size = New System.Drawing.Size(134, 43)
		Me.flexKouseiPAC.StyleInfo = resources.GetString("flexKouseiPAC.StyleInfo")
		Me.flexKouseiPAC.TabIndex = 341
		Me.flexKouseiPAC.Visible = false
		'
		'flexKousei
		'
		Me.flexKousei.ColumnInfo = "2,1,0,0,0,80,Columns:0{Width:319;}"&Global.Microsoft.VisualBasic.ChrW(9)
		Me.flexKousei.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold)
		Me.flexKousei.Location = New System.Drawing.Point(19, 256)
		Me.flexKousei.Name = "flexKousei"
		Me.flexKousei.Rows.Count = 2
		Me.flexKousei.Rows.DefaultSize = 18
		Me.flexKousei.Size = New System.Drawing.Size(134, 43)
		Me.flexKousei.StyleInfo = resources.GetString("flexKousei.StyleInfo")
		Me.flexKousei.TabIndex = 340
		Me.flexKousei.Visible = false
		'
		'lstNotch10
		'
		Me.lstNotch10.FormattingEnabled = true
		Me.lstNotch10.ItemHeight = 12
		Me.lstNotch10.Location = New System.Drawing.Point(46, 315)
		Me.lstNotch10.Name = "lstNotch10"
		Me.lstNotch10.Size = New System.Drawing.Size(31, 28)
		Me.lstNotch10.TabIndex = 339
		Me.lstNotch10.Visible = false
		'
		'cboNotchKAll
		'
		Me.cboNotchKAll.FormattingEnabled = true
		Me.cboNotchKAll.Location = New System.Drawing.Point(63, 274)
		Me.cboNotchKAll.Name = "cboNotchKAll"
		Me.cboNotchKAll.Size = New System.Drawing.Size(13, 20)
		Me.cboNotchKAll.TabIndex = 338
		Me.cboNotchKAll.Visible = false
		'
		'panDummy
		'
		Me.panDummy.Controls.Add(Me.flexAreaCalc_6)
		Me.panDummy.Controls.Add(Me.flexAreaCalc_4)
		Me.panDummy.Controls.Add(Me.flexAreaCalc_5)
		Me.panDummy.Controls.Add(Me.flexAreaCalc_3)
		Me.panDummy.Controls.Add(Me.flexAreaCalc_2)
		Me.panDummy.Controls.Add(Me.flexAreaCalc_1)
		Me.panDummy.Location = New System.Drawing.Point(31, 47)
		Me.panDummy.Name = "panDummy"
		Me.panDummy.Size = New System.Drawing.Size(299, 189)
		Me.panDummy.TabIndex = 337
		Me.panDummy.Visible = false
		'
		'flexAreaCalc_6
		'
		Me.flexAreaCalc_6.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
		Me.flexAreaCalc_6.AllowEditing = false
		Me.flexAreaCalc_6.ColumnInfo = resources.GetString("flexAreaCalc_6.ColumnInfo")
		Me.flexAreaCalc_6.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
		Me.flexAreaCalc_6.Location = New System.Drawing.Point(191, 39)
		Me.flexAreaCalc_6.Name = "flexAreaCalc_6"
		Me.flexAreaCalc_6.Rows.Count = 3
		Me.flexAreaCalc_6.Rows.DefaultSize = 19
		Me.flexAreaCalc_6.Size = New System.Drawing.Size(90, 47)
		Me.flexAreaCalc_6.StyleInfo = resources.GetString("flexAreaCalc_6.StyleInfo")
		Me.flexAreaCalc_6.TabIndex = 520
		Me.flexAreaCalc_6.Visible = false
		'
		'flexAreaCalc_4
		'
		Me.flexAreaCalc_4.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
		Me.flexAreaCalc_4.AllowEditing = false
		Me.flexAreaCalc_4.ColumnInfo = resources.GetString("flexAreaCalc_4.ColumnInfo")
		Me.flexAreaCalc_4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
		Me.flexAreaCalc_4.Location = New System.Drawing.Point(84, 39)
		Me.flexAreaCalc_4.Name = "flexAreaCalc_4"
		Me.flexAreaCalc_4.Rows.Count = 3
		Me.flexAreaCalc_4.Rows.DefaultSize = 19
		Me.flexAreaCalc_4.Size = New System.Drawing.Size(90, 47)
		Me.flexAreaCalc_4.StyleInfo = resources.GetString("flexAreaCalc_4.StyleInfo")
		Me.flexAreaCalc_4.TabIndex = 518
		Me.flexAreaCalc_4.Visible = false
		'
		'flexAreaCalc_5
		'
		Me.flexAreaCalc_5.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
		Me.flexAreaCalc_5.AllowEditing = false
		Me.flexAreaCalc_5.ColumnInfo = resources.GetString("flexAreaCalc_5.ColumnInfo")
		Me.flexAreaCalc_5.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
		Me.flexAreaCalc_5.Location = New System.Drawing.Point(126, 44)
		Me.flexAreaCalc_5.Name = "flexAreaCalc_5"
		Me.flexAreaCalc_5.Rows.Count = 3
		Me.flexAreaCalc_5.Rows.DefaultSize = 19
		Me.flexAreaCalc_5.Size = New System.Drawing.Size(90, 47)
		Me.flexAreaCalc_5.StyleInfo = resources.GetString("flexAreaCalc_5.StyleInfo")
		Me.flexAreaCalc_5.TabIndex = 519
		Me.flexAreaCalc_5.Visible = false
		'
		'flexAreaCalc_3
		'
		Me.flexAreaCalc_3.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
		Me.flexAreaCalc_3.AllowEditing = false
		Me.flexAreaCalc_3.ColumnInfo = resources.GetString("flexAreaCalc_3.ColumnInfo")
		Me.flexAreaCalc_3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
		Me.flexAreaCalc_3.Location = New System.Drawing.Point(30, 31)
		Me.flexAreaCalc_3.Name = "flexAreaCalc_3"
		Me.flexAreaCalc_3.Rows.Count = 3
		Me.flexAreaCalc_3.Rows.DefaultSize = 19
		Me.flexAreaCalc_3.Size = New System.Drawing.Size(90, 47)
		Me.flexAreaCalc_3.StyleInfo = resources.GetString("flexAreaCalc_3.StyleInfo")
		Me.flexAreaCalc_3.TabIndex = 517
		Me.flexAreaCalc_3.Visible = false
		'
		'flexAreaCalc_2
		'
		Me.flexAreaCalc_2.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
		Me.flexAreaCalc_2.AllowEditing = false
		Me.flexAreaCalc_2.ColumnInfo = resources.GetString("flexAreaCalc_2.ColumnInfo")
		Me.flexAreaCalc_2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
		Me.flexAreaCalc_2.Location = New System.Drawing.Point(-12, 27)
		Me.flexAreaCalc_2.Name = "flexAreaCalc_2"
		Me.flexAreaCalc_2.Rows.Count = 3
		Me.flexAreaCalc_2.Rows.DefaultSize = 19
		Me.flexAreaCalc_2.Size = New System.Drawing.Size(90, 47)
		Me.flexAreaCalc_2.StyleInfo = resources.GetString("flexAreaCalc_2.StyleInfo")
		Me.flexAreaCalc_2.TabIndex = 516
		Me.flexAreaCalc_2.Visible = false
		'
		'flexAreaCalc_1
		'
		Me.flexAreaCalc_1.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
		Me.flexAreaCalc_1.AllowEditing = false
		Me.flexAreaCalc_1.ColumnInfo = resources.GetString("flexAreaCalc_1.ColumnInfo")
		Me.flexAreaCalc_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
		Me.flexAreaCalc_1.Location = New System.Drawing.Point(-44, 27)
		Me.flexAreaCalc_1.Name = "flexAreaCalc_1"
		Me.flexAreaCalc_1.Rows.Count = 3
		Me.flexAreaCalc_1.Rows.DefaultSize = 19
		Me.flexAreaCalc_1.Size = New System.Drawing.Size(90, 47)
		Me.flexAreaCalc_1.StyleInfo = resources.GetString("flexAreaCalc_1.StyleInfo")
		Me.flexAreaCalc_1.TabIndex = 515
		Me.flexAreaCalc_1.Visible = false
		'
		'lstNotchOnOff
		'
		Me.lstNotchOnOff.FormattingEnabled = true
		Me.lstNotchOnOff.ItemHeight = 12
		Me.lstNotchOnOff.Location = New System.Drawing.Point(143, 421)
		Me.lstNotchOnOff.Name = "lstNotchOnOff"
		Me.lstNotchOnOff.Size = New System.Drawing.Size(30, 16)
		Me.lstNotchOnOff.TabIndex = 332
		Me.lstNotchOnOff.Visible = false
		'
		'lstFloor
		'
		Me.lstFloor.FormattingEnabled = true
		Me.lstFloor.ItemHeight = 12
		Me.lstFloor.Location = New System.Drawing.Point(184, 392)
		Me.lstFloor.Name = "lstFloor"
		Me.lstFloor.Size = New System.Drawing.Size(30, 16)
		Me.lstFloor.TabIndex = 331
		Me.lstFloor.Visible = false
		'
		'flexAreaCalc
		'
		Me.flexAreaCalc.ColumnInfo = "2,1,0,0,0,80,Columns:0{Width:319;}"&Global.Microsoft.VisualBasic.ChrW(9)
		Me.flexAreaCalc.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold)
		Me.flexAreaCalc.Location = New System.Drawing.Point(123, 171)
		Me.flexAreaCalc.Name = "flexAreaCalc"
		Me.flexAreaCalc.Rows.Count = 2
		Me.flexAreaCalc.Rows.DefaultSize = 18
		Me.flexAreaCalc.Size = New System.Drawing.Size(134, 43)
		Me.flexAreaCalc.StyleInfo = resources.GetString("flexAreaCalc.StyleInfo")
		Me.flexAreaCalc.TabIndex = 331
		Me.flexAreaCalc.Visible = false
		'
		'flexSystem2
		'
		Me.flexSystem2.ColumnInfo = "2,1,0,0,0,80,Columns:0{Width:319;}"&Global.Microsoft.VisualBasic.ChrW(9)
		Me.flexSystem2.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold)
		Me.flexSystem2.Location = New System.Drawing.Point(134, 330)
		Me.flexSystem2.Name = "flexSystem2"
		Me.flexSystem2.Rows.Count = 2
		Me.flexSystem2.Rows.DefaultSize = 18
		Me.flexSystem2.Size = New System.Drawing.Size(134, 43)
		Me.flexSystem2.StyleInfo = resources.GetString("flexSystem2.StyleInfo")
		Me.flexSystem2.TabIndex = 333
		Me.flexSystem2.Visible = false
		'
		'flexDuctA
		'
		Me.flexDuctA.ColumnInfo = "2,1,0,0,0,80,Columns:0{Width:319;}"&Global.Microsoft.VisualBasic.ChrW(9)
		Me.flexDuctA.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold)
		Me.flexDuctA.Location = New System.Drawing.Point(123, 281)
		Me.flexDuctA.Name = "flexDuctA"
		Me.flexDuctA.Rows.Count = 2
		Me.flexDuctA.Rows.DefaultSize = 18
		Me.flexDuctA.Size = New System.Drawing.Size(134, 43)
		Me.flexDuctA.StyleInfo = resources.GetString("flexDuctA.StyleInfo")
		Me.flexDuctA.TabIndex = 335
		Me.flexDuctA.Visible = false
		'
		'lstRoom2
		'
		Me.lstRoom2.FormattingEnabled = true
		Me.lstRoom2.ItemHeight = 12
		Me.lstRoom2.Location = New System.Drawing.Point(134, 392)
		Me.lstRoom2.Name = "lstRoom2"
		Me.lstRoom2.Size = New System.Drawing.Size(30, 16)
		Me.lstRoom2.TabIndex = 17
		Me.lstRoom2.Visible = false
		'
		'flexDuctB
		'
		Me.flexDuctB.ColumnInfo = "2,1,0,0,0,80,Columns:0{Width:319;}"&Global.Microsoft.VisualBasic.ChrW(9)
		Me.flexDuctB.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold)
		Me.flexDuctB.Location = New System.Drawing.Point(134, 221)
		Me.flexDuctB.Name = "flexDuctB"
		Me.flexDuctB.Rows.Count = 2
		Me.flexDuctB.Rows.DefaultSize = 18
		Me.flexDuctB.Size = New System.Drawing.Size(134, 43)
		Me.flexDuctB.StyleInfo = resources.GetString("flexDuctB.StyleInfo")
		Me.flexDuctB.TabIndex = 336
		Me.flexDuctB.Visible = false
		'
		'LayoutZumen
		'
		Me.LayoutZumen.Controls.Add(Me.LEAD1)
		Me.LayoutZumen.Controls.Add(Me.LEAD2)
		Me.LayoutZumen.Controls.Add(Me.LEAD3)
		Me.LayoutZumen.Controls.Add(Me.LEAD4)
		Me.LayoutZumen.Location = New System.Drawing.Point(289, 83)
		Me.LayoutZumen.Name = "LayoutZumen"
		Me.LayoutZumen.Size = New System.Drawing.Size(539, 340)
		Me.LayoutZumen.TabIndex = 331
		Me.LayoutZumen.Visible = false
		'
		'LEAD1
		'
		Me.LEAD1.Location = New System.Drawing.Point(3, 3)
		Me.LEAD1.Name = "LEAD1"
		Me.LEAD1.OcxState = CType(resources.GetObject("LEAD1.OcxState"),System.Windows.Forms.AxHost.State)
		Me.LEAD1.TabIndex = 13
		'
		'LEAD2
		'
		Me.LEAD2.Location = New System.Drawing.Point(209, 3)
		Me.LEAD2.Name = "LEAD2"
		Me.LEAD2.OcxState = CType(resources.GetObject("LEAD2.OcxState"),System.Windows.Forms.AxHost.State)
		Me.LEAD2.TabIndex = 14
		'
		'LEAD3
		'
		Me.LEAD3.Location = New System.Drawing.Point(3, 159)
		Me.LEAD3.Name = "LEAD3"
		Me.LEAD3.OcxState = CType(resources.GetObject("LEAD3.OcxState"),System.Windows.Forms.AxHost.State)
		Me.LEAD3.TabIndex = 15
		'
		'LEAD4
		'
		Me.LEAD4.Location = New System.Drawing.Point(209, 159)
		Me.LEAD4.Name = "LEAD4"
		Me.LEAD4.OcxState = CType(resources.GetObject("LEAD4.OcxState"),System.Windows.Forms.AxHost.State)
		Me.LEAD4.TabIndex = 16
		'
		'leadMain_0
		'
		Me.leadMain_0.Dock = System.Windows.Forms.DockStyle.Fill
		Me.leadMain_0.Location = New System.Drawing.Point(3, 3)
		Me.leadMain_0.Name = "leadMain_0"
		Me.leadMain_0.ClientSize = New System.Drawing.Size(741, 551) 'OcxState の大きさ（InitiailizeControl の 741:551）
		Me.leadMain_0.OcxState = CType(resources.GetObject("leadMain_0.OcxState"),System.Windows.Forms.AxHost.State)
		Me.leadMain_0.TabIndex = 1
		'
		'flexBuzai
		'
		Me.flexBuzai.ColumnInfo = "2,1,0,0,0,80,Columns:0{Width:319;}"&Global.Microsoft.VisualBasic.ChrW(9)
		Me.flexBuzai.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold)
		Me.flexBuzai.Location = New System.Drawing.Point(152, 145)
		Me.flexBuzai.Name = "flexBuzai"
		Me.flexBuzai.Rows.Count = 2
		Me.flexBuzai.Rows.DefaultSize = 18
		Me.flexBuzai.Size = New System.Drawing.Size(134, 43)
		Me.flexBuzai.StyleInfo = resources.GetString("flexBuzai.StyleInfo")
		Me.flexBuzai.TabIndex = 334
		Me.flexBuzai.Visible = false
		'
		'flexRoom
		'
		Me.flexRoom.ColumnInfo = "31,1,0,0,0,80,Columns:"
		Me.flexRoom.Font = New System.Drawing.Font("MS UI Gothic", 9!, System.Drawing.FontStyle.Bold)
		Me.flexRoom.Location = New System.Drawing.Point(198, 178)
		Me.flexRoom.Name = "flexRoom"
		Me.flexRoom.Rows.DefaultSize = 18
		Me.flexRoom.Size = New System.Drawing.Size(59, 47)
		Me.flexRoom.StyleInfo = resources.GetString("flexRoom.StyleInfo")
		Me.flexRoom.TabIndex = 332
		Me.flexRoom.Visible = false
		'
		'cboNotch
		'
		Me.cboNotch.FormattingEnabled = true
		Me.cboNotch.Location = New System.Drawing.Point(315, 43)
		Me.cboNotch.Name = "cboNotch"
		Me.cboNotch.Size = New System.Drawing.Size(33, 20)
		Me.cboNotch.TabIndex = 17
		Me.cboNotch.Visible = false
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
		Me.TabPage2.UseVisualStyleBackColor = true
		'
		'leadMain_1
		'
		Me.leadMain_1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.leadMain_1.Location = New System.Drawing.Point(3, 3)
		Me.leadMain_1.Name = "leadMain_1"
		Me.leadMain_1.ClientSize = New System.Drawing.Size(741, 551) 'OcxState の大きさ（InitiailizeControl の 741:551）
		Me.leadMain_1.OcxState = CType(resources.GetObject("leadMain_1.OcxState"),System.Windows.Forms.AxHost.State)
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
		Me.TabPage3.UseVisualStyleBackColor = true
		'
		'leadMain_2
		'
		Me.leadMain_2.Dock = System.Windows.Forms.DockStyle.Fill
		Me.leadMain_2.Location = New System.Drawing.Point(3, 3)
		Me.leadMain_2.Name = "leadMain_2"
		Me.leadMain_2.ClientSize = New System.Drawing.Size(741, 551) 'OcxState の大きさ（InitiailizeControl の 741:551）
		Me.leadMain_2.OcxState = CType(resources.GetObject("leadMain_2.OcxState"),System.Windows.Forms.AxHost.State)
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
		Me.TabPage4.UseVisualStyleBackColor = true
		'
		'leadMain_3
		'
		Me.leadMain_3.Dock = System.Windows.Forms.DockStyle.Fill
		Me.leadMain_3.Location = New System.Drawing.Point(3, 3)
		Me.leadMain_3.Name = "leadMain_3"
		Me.leadMain_3.ClientSize = New System.Drawing.Size(741, 551) 'OcxState の大きさ（InitiailizeControl の 741:551）
		Me.leadMain_3.OcxState = CType(resources.GetObject("leadMain_3.OcxState"),System.Windows.Forms.AxHost.State)
		Me.leadMain_3.TabIndex = 1
		'
		'flexZumen
		'
		Me.flexZumen.AllowUserToDeleteRows = false
		Me.flexZumen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.flexZumen.Location = New System.Drawing.Point(321, 279)
		Me.flexZumen.Name = "flexZumen"
		Me.flexZumen.ReadOnly = true
		Me.flexZumen.RowTemplate.Height = 21
		Me.flexZumen.Size = New System.Drawing.Size(311, 128)
		Me.flexZumen.TabIndex = 325
		Me.flexZumen.Visible = false
		'
		'flexSelect
		'
		Me.flexSelect.ColumnInfo = "2,1,0,0,0,80,Columns:0{Width:319;}"&Global.Microsoft.VisualBasic.ChrW(9)
		Me.flexSelect.Location = New System.Drawing.Point(190, 92)
		Me.flexSelect.Name = "flexSelect"
		Me.flexSelect.Rows.Count = 2
		Me.flexSelect.Rows.DefaultSize = 16
		Me.flexSelect.Size = New System.Drawing.Size(134, 43)
		Me.flexSelect.TabIndex = 326
		Me.flexSelect.Visible = false
		'
		'flexOther
		'
		Me.flexOther.ColumnInfo = "2,1,0,0,0,80,Columns:"
		Me.flexOther.Location = New System.Drawing.Point(391, 93)
		Me.flexOther.Name = "flexOther"
		Me.flexOther.Rows.Count = 2
		Me.flexOther.Rows.DefaultSize = 16
		Me.flexOther.Size = New System.Drawing.Size(115, 42)
		Me.flexOther.TabIndex = 327
		Me.flexOther.Visible = false
		'
		'leadSub
		'
		Me.leadSub.Location = New System.Drawing.Point(551, 83)
		Me.leadSub.Name = "leadSub"
		Me.leadSub.OcxState = CType(resources.GetObject("leadSub.OcxState"),System.Windows.Forms.AxHost.State)
		Me.leadSub.TabIndex = 328
		Me.leadSub.Visible = false
		'
		'txtFileName
		'
		Me.txtFileName.AcceptsReturn = true
		Me.txtFileName.BackColor = System.Drawing.SystemColors.Window
		Me.txtFileName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFileName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFileName.Location = New System.Drawing.Point(391, 159)
		Me.txtFileName.MaxLength = 0
		Me.txtFileName.Name = "txtFileName"
		Me.txtFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFileName.Size = New System.Drawing.Size(105, 19)
		Me.txtFileName.TabIndex = 329
		Me.txtFileName.Visible = false
		'
		'lblDummy
		'
		Me.lblDummy.AutoSize = true
		Me.lblDummy.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
		Me.lblDummy.Location = New System.Drawing.Point(469, 337)
		Me.lblDummy.Name = "lblDummy"
		Me.lblDummy.Size = New System.Drawing.Size(15, 13)
		Me.lblDummy.TabIndex = 330
		Me.lblDummy.Text = "A"
		Me.lblDummy.Visible = false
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
		'stbMainDummy_0
		'
		Me.stbMainDummy_0.Name = "stbMainDummy_0"
		Me.stbMainDummy_0.Size = New System.Drawing.Size(136, 17)
		Me.stbMainDummy_0.Text = "ToolStripStatusLabel1"
		'
		'stbMainLabel_1
		'
		Me.stbMainLabel_1.Name = "stbMainLabel_1"
		Me.stbMainLabel_1.Size = New System.Drawing.Size(0, 17)
		'
		'stbMainLabel_Copy
		'
		Me.stbMainLabel_Copy.Name = "stbMainLabel_Copy"
		Me.stbMainLabel_Copy.Size = New System.Drawing.Size(136, 17)
		Me.stbMainLabel_Copy.Text = "ToolStripStatusLabel1"
		'
		'stbMainDummy_1
		'
		Me.stbMainDummy_1.Name = "stbMainDummy_1"
		Me.stbMainDummy_1.Size = New System.Drawing.Size(136, 17)
		Me.stbMainDummy_1.Text = "ToolStripStatusLabel1"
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
		'frmMain
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 12!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackgroundImage = My.Resources.Resources.BackStoneLight
		Me.ClientSize = New System.Drawing.Size(952, 686)
		Me.Controls.Add(Me.lblDummy)
		Me.Controls.Add(Me.txtFileName)
		Me.Controls.Add(Me.leadSub)
		Me.Controls.Add(Me.flexSelect)
		Me.Controls.Add(Me.Panel1)
		Me.Controls.Add(Me.TabControl)
		Me.Controls.Add(Me.flexZumen)
		Me.Controls.Add(Me.stbMain)
		Me.Controls.Add(Me.panEco)
		Me.Controls.Add(Me.tlbMain)
		Me.Controls.Add(Me.tlsMenu)
		Me.Controls.Add(Me.flexOther)
		Me.MaximizeBox = false
		Me.Name = "frmMain"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "換気プラン作成支援ソフト－客先用プラン図編集"
		Me.tlbMain.ResumeLayout(false)
		Me.tlbMain.PerformLayout
		Me.tlsMenu.ResumeLayout(false)
		Me.tlsMenu.PerformLayout
		Me.stbMain.ResumeLayout(false)
		Me.stbMain.PerformLayout
		Me.Panel1.ResumeLayout(false)
		Me.Panel1.PerformLayout
		Me.panHanreiDisp.ResumeLayout(false)
		Me.panHanreiDisp.PerformLayout
		CType(Me.flexAdjust,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.DispBackgroundUpDown,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.KigouRatioUpDown,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.flexDuctBuzaiEdit2,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.flexRoomEdit2,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.picLogo,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.picCaution,System.ComponentModel.ISupportInitialize).EndInit
		Me.picContainer_0.ResumeLayout(false)
		CType(Me.leadPicturePaste_0,System.ComponentModel.ISupportInitialize).EndInit
		Me.picContainer_2.ResumeLayout(false)
		CType(Me.leadPicturePaste_2,System.ComponentModel.ISupportInitialize).EndInit
		Me.picContainer_1.ResumeLayout(false)
		CType(Me.leadPicturePaste_1,System.ComponentModel.ISupportInitialize).EndInit
		Me.TabControl.ResumeLayout(false)
		Me.TabPage1.ResumeLayout(false)
		CType(Me.flexKouseiPAC,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.flexKousei,System.ComponentModel.ISupportInitialize).EndInit
		Me.panDummy.ResumeLayout(false)
		CType(Me.flexAreaCalc_6,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.flexAreaCalc_4,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.flexAreaCalc_5,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.flexAreaCalc_3,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.flexAreaCalc_2,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.flexAreaCalc_1,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.flexAreaCalc,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.flexSystem2,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.flexDuctA,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.flexDuctB,System.ComponentModel.ISupportInitialize).EndInit
		Me.LayoutZumen.ResumeLayout(false)
		CType(Me.LEAD1,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.LEAD2,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.LEAD3,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.LEAD4,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.leadMain_0,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.flexBuzai,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.flexRoom,System.ComponentModel.ISupportInitialize).EndInit
		Me.TabPage2.ResumeLayout(false)
		CType(Me.leadMain_1,System.ComponentModel.ISupportInitialize).EndInit
		Me.TabPage3.ResumeLayout(false)
		CType(Me.leadMain_2,System.ComponentModel.ISupportInitialize).EndInit
		Me.TabPage4.ResumeLayout(false)
		CType(Me.leadMain_3,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.flexZumen,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.flexSelect,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.flexOther,System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.leadSub,System.ComponentModel.ISupportInitialize).EndInit
		Me.SubMenu1.ResumeLayout(false)
		Me.SubMenuPaste.ResumeLayout(false)
		Me.ResumeLayout(false)
		Me.PerformLayout

End Sub
End Class
