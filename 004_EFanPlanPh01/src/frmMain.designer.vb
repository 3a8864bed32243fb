Partial Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで生成されたコード "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
        'Windows フォーム デザイナを使用して変更できます。  
        'コード エディタを使って変更しないでください。
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.flexKouseiPAC = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexKousei = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexBuzaiPAC = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexBuzaiKitchen = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexBuzaiVHS = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexBuzaiYuatu = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexSystem2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexConn = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexPoint = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexSystem = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.C1FlexGrid1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexBuzai = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblLead_0 = New System.Windows.Forms.Label()
        Me.leadMain_0 = New AxTalsaZa.AxLEAD()
        Me.flexZumen = New System.Windows.Forms.DataGridView()
        Me.cmdEdit_0 = New System.Windows.Forms.Button()
        Me.lblStatic4_1 = New System.Windows.Forms.Label()
        Me.lblStatic4_13 = New System.Windows.Forms.Label()
        Me.lblStatic4_12 = New System.Windows.Forms.Label()
        Me.lblStatic4_11 = New System.Windows.Forms.Label()
        Me.lblStatic4_10 = New System.Windows.Forms.Label()
        Me.cmdRev_0 = New System.Windows.Forms.Button()
        Me.cmdDelete_0 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtZumenName_0 = New System.Windows.Forms.TextBox()
        Me.cmdCalculate_0 = New System.Windows.Forms.Button()
        Me.txtSelectHeight_0 = New System.Windows.Forms.TextBox()
        Me.txtSelectWidth_0 = New System.Windows.Forms.TextBox()
        Me.cmdSyncScale_0 = New System.Windows.Forms.Button()
        Me.txtScaleFactor_0 = New System.Windows.Forms.TextBox()
        Me.txtRealWidth_0 = New System.Windows.Forms.TextBox()
        Me.txtRealHeight_0 = New System.Windows.Forms.TextBox()
        Me.lblStatic4_9 = New System.Windows.Forms.Label()
        Me.lblStatic4_8 = New System.Windows.Forms.Label()
        Me.lblStatic4_2 = New System.Windows.Forms.Label()
        Me.lblStatic4_4 = New System.Windows.Forms.Label()
        Me.lblStatic4_3 = New System.Windows.Forms.Label()
        Me.lblStatic4_6 = New System.Windows.Forms.Label()
        Me.cmdBrowse_0 = New System.Windows.Forms.Button()
        Me.txtFileNamePre_0 = New System.Windows.Forms.TextBox()
        Me.txtFileName_0 = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer()
        Me.leadMain_1 = New AxTalsaZa.AxLEAD()
        Me.lblLead_1 = New System.Windows.Forms.Label()
        Me.cmdEdit_1 = New System.Windows.Forms.Button()
        Me.cmdRev_1 = New System.Windows.Forms.Button()
        Me.cmdDelete_1 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtZumenName_1 = New System.Windows.Forms.TextBox()
        Me.cmdCalculate_1 = New System.Windows.Forms.Button()
        Me.txtSelectHeight_1 = New System.Windows.Forms.TextBox()
        Me.txtSelectWidth_1 = New System.Windows.Forms.TextBox()
        Me.cmdSyncScale_1 = New System.Windows.Forms.Button()
        Me.txtScaleFactor_1 = New System.Windows.Forms.TextBox()
        Me.txtRealWidth_1 = New System.Windows.Forms.TextBox()
        Me.txtRealHeight_1 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmdBrowse_1 = New System.Windows.Forms.Button()
        Me.txtFileNamePre_1 = New System.Windows.Forms.TextBox()
        Me.txtFileName_1 = New System.Windows.Forms.TextBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer()
        Me.leadMain_2 = New AxTalsaZa.AxLEAD()
        Me.lblLead_2 = New System.Windows.Forms.Label()
        Me.cmdEdit_2 = New System.Windows.Forms.Button()
        Me.cmdRev_2 = New System.Windows.Forms.Button()
        Me.cmdDelete_2 = New System.Windows.Forms.Button()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtZumenName_2 = New System.Windows.Forms.TextBox()
        Me.cmdCalculate_2 = New System.Windows.Forms.Button()
        Me.txtSelectHeight_2 = New System.Windows.Forms.TextBox()
        Me.txtSelectWidth_2 = New System.Windows.Forms.TextBox()
        Me.cmdSyncScale_2 = New System.Windows.Forms.Button()
        Me.txtScaleFactor_2 = New System.Windows.Forms.TextBox()
        Me.txtRealWidth_2 = New System.Windows.Forms.TextBox()
        Me.txtRealHeight_2 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cmdBrowse_2 = New System.Windows.Forms.Button()
        Me.txtFileNamePre_2 = New System.Windows.Forms.TextBox()
        Me.txtFileName_2 = New System.Windows.Forms.TextBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.SplitContainer4 = New System.Windows.Forms.SplitContainer()
        Me.leadMain_3 = New AxTalsaZa.AxLEAD()
        Me.lblLead_3 = New System.Windows.Forms.Label()
        Me.cmdEdit_3 = New System.Windows.Forms.Button()
        Me.cmdRev_3 = New System.Windows.Forms.Button()
        Me.cmdDelete_3 = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtZumenName_3 = New System.Windows.Forms.TextBox()
        Me.cmdCalculate_3 = New System.Windows.Forms.Button()
        Me.txtSelectHeight_3 = New System.Windows.Forms.TextBox()
        Me.txtSelectWidth_3 = New System.Windows.Forms.TextBox()
        Me.cmdSyncScale_3 = New System.Windows.Forms.Button()
        Me.txtScaleFactor_3 = New System.Windows.Forms.TextBox()
        Me.txtRealWidth_3 = New System.Windows.Forms.TextBox()
        Me.txtRealHeight_3 = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.cmdBrowse_3 = New System.Windows.Forms.Button()
        Me.txtFileNamePre_3 = New System.Windows.Forms.TextBox()
        Me.txtFileName_3 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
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
        Me.tlbMain = New System.Windows.Forms.ToolStrip()
        Me.imlForToolbar = New System.Windows.Forms.ImageList(Me.components)
        Me.AlignSource = New System.Windows.Forms.ToolStripButton()
        Me.AlignAll = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectNow = New System.Windows.Forms.ToolStripButton()
        Me.Zoom = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.stbMain = New System.Windows.Forms.StatusStrip()
        Me.stbMainLabel_0 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.panEco = New System.Windows.Forms.Panel()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.leadSub = New AxTalsaZa.AxLEAD()
        Me.LeadSub2 = New AxTalsaZa.AxLEAD()
        Me.flexBuzaiQhi24 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.TabControl.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.flexKouseiPAC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexKousei, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexBuzaiPAC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexBuzaiKitchen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexBuzaiVHS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexBuzaiYuatu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexSystem2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexConn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexPoint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexSystem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1FlexGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexBuzai, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.leadMain_0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexZumen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer2.Panel1.SuspendLayout()
        Me.SplitContainer2.Panel2.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        CType(Me.leadMain_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.leadMain_1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.Panel2.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        CType(Me.leadMain_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.leadMain_2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer4.Panel1.SuspendLayout()
        Me.SplitContainer4.Panel2.SuspendLayout()
        Me.SplitContainer4.SuspendLayout()
        CType(Me.leadMain_3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.leadMain_3.SuspendLayout()
        Me.tlsMenu.SuspendLayout()
        Me.tlbMain.SuspendLayout()
        Me.stbMain.SuspendLayout()
        Me.panEco.SuspendLayout()
        CType(Me.leadSub, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LeadSub2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexBuzaiQhi24, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.TabPage1)
        Me.TabControl.Controls.Add(Me.TabPage2)
        Me.TabControl.Controls.Add(Me.TabPage3)
        Me.TabControl.Controls.Add(Me.TabPage4)
        Me.TabControl.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabControl.ItemSize = New System.Drawing.Size(200, 17)
        Me.TabControl.Location = New System.Drawing.Point(0, 81)
        Me.TabControl.Multiline = True
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(952, 538)
        Me.TabControl.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl.TabIndex = 9
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage1.Controls.Add(Me.SplitContainer1)
        Me.TabPage1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabPage1.ForeColor = System.Drawing.Color.Black
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(944, 513)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "　　図面１　　　　"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblLead_0)
        Me.SplitContainer1.Panel1.Controls.Add(Me.leadMain_0)
        Me.SplitContainer1.Panel1.Controls.Add(Me.flexZumen)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackgroundImage = My.Resources.Resources.BackBaigeLight
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmdEdit_0)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblStatic4_1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblStatic4_13)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblStatic4_12)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblStatic4_11)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblStatic4_10)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmdRev_0)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmdDelete_0)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtZumenName_0)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmdCalculate_0)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtSelectHeight_0)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtSelectWidth_0)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmdSyncScale_0)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtScaleFactor_0)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtRealWidth_0)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtRealHeight_0)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblStatic4_9)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblStatic4_8)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblStatic4_2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblStatic4_4)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblStatic4_3)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblStatic4_6)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmdBrowse_0)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtFileNamePre_0)
        Me.SplitContainer1.Panel2.Controls.Add(Me.txtFileName_0)
        Me.SplitContainer1.Size = New System.Drawing.Size(946, 512)
        Me.SplitContainer1.SplitterDistance = 762
        Me.SplitContainer1.TabIndex = 57
        Me.SplitContainer1.TabStop = False
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.flexBuzaiQhi24)
        Me.Panel1.Controls.Add(Me.flexKouseiPAC)
        Me.Panel1.Controls.Add(Me.flexKousei)
        Me.Panel1.Controls.Add(Me.flexBuzaiPAC)
        Me.Panel1.Controls.Add(Me.flexBuzaiKitchen)
        Me.Panel1.Controls.Add(Me.flexBuzaiVHS)
        Me.Panel1.Controls.Add(Me.flexBuzaiYuatu)
        Me.Panel1.Controls.Add(Me.flexSystem2)
        Me.Panel1.Controls.Add(Me.flexConn)
        Me.Panel1.Controls.Add(Me.flexPoint)
        Me.Panel1.Controls.Add(Me.flexSystem)
        Me.Panel1.Controls.Add(Me.C1FlexGrid1)
        Me.Panel1.Controls.Add(Me.flexBuzai)
        Me.Panel1.Location = New System.Drawing.Point(239, 353)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(277, 124)
        Me.Panel1.TabIndex = 9
        Me.Panel1.Visible = False
        '
        'flexKouseiPAC
        '
        Me.flexKouseiPAC.ColumnInfo = "1,1,0,0,0,80,Columns:"
        Me.flexKouseiPAC.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold)
        Me.flexKouseiPAC.Location = New System.Drawing.Point(82, 112)
        Me.flexKouseiPAC.Name = "flexKouseiPAC"
        Me.flexKouseiPAC.Rows.Count = 1
        Me.flexKouseiPAC.Rows.DefaultSize = 18
        Me.flexKouseiPAC.Size = New System.Drawing.Size(240, 28)
        Me.flexKouseiPAC.StyleInfo = resources.GetString("flexKouseiPAC.StyleInfo")
        Me.flexKouseiPAC.TabIndex = 336
        '
        'flexKousei
        '
        Me.flexKousei.ColumnInfo = "1,1,0,0,0,80,Columns:"
        Me.flexKousei.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold)
        Me.flexKousei.Location = New System.Drawing.Point(74, 104)
        Me.flexKousei.Name = "flexKousei"
        Me.flexKousei.Rows.Count = 1
        Me.flexKousei.Rows.DefaultSize = 18
        Me.flexKousei.Size = New System.Drawing.Size(240, 28)
        Me.flexKousei.StyleInfo = resources.GetString("flexKousei.StyleInfo")
        Me.flexKousei.TabIndex = 335
        '
        'flexBuzaiPAC
        '
        Me.flexBuzaiPAC.ColumnInfo = "1,1,0,0,0,80,Columns:"
        Me.flexBuzaiPAC.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold)
        Me.flexBuzaiPAC.Location = New System.Drawing.Point(66, 96)
        Me.flexBuzaiPAC.Name = "flexBuzaiPAC"
        Me.flexBuzaiPAC.Rows.Count = 1
        Me.flexBuzaiPAC.Rows.DefaultSize = 18
        Me.flexBuzaiPAC.Size = New System.Drawing.Size(240, 28)
        Me.flexBuzaiPAC.StyleInfo = resources.GetString("flexBuzaiPAC.StyleInfo")
        Me.flexBuzaiPAC.TabIndex = 334
        '
        'flexBuzaiKitchen
        '
        Me.flexBuzaiKitchen.ColumnInfo = "1,1,0,0,0,80,Columns:"
        Me.flexBuzaiKitchen.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold)
        Me.flexBuzaiKitchen.Location = New System.Drawing.Point(86, 7)
        Me.flexBuzaiKitchen.Name = "flexBuzaiKitchen"
        Me.flexBuzaiKitchen.Rows.Count = 1
        Me.flexBuzaiKitchen.Rows.DefaultSize = 18
        Me.flexBuzaiKitchen.Size = New System.Drawing.Size(240, 28)
        Me.flexBuzaiKitchen.StyleInfo = resources.GetString("flexBuzaiKitchen.StyleInfo")
        Me.flexBuzaiKitchen.TabIndex = 333
        '
        'flexBuzaiVHS
        '
        Me.flexBuzaiVHS.ColumnInfo = "1,1,0,0,0,80,Columns:"
        Me.flexBuzaiVHS.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold)
        Me.flexBuzaiVHS.Location = New System.Drawing.Point(77, 22)
        Me.flexBuzaiVHS.Name = "flexBuzaiVHS"
        Me.flexBuzaiVHS.Rows.Count = 1
        Me.flexBuzaiVHS.Rows.DefaultSize = 18
        Me.flexBuzaiVHS.Size = New System.Drawing.Size(240, 28)
        Me.flexBuzaiVHS.StyleInfo = resources.GetString("flexBuzaiVHS.StyleInfo")
        Me.flexBuzaiVHS.TabIndex = 333
        '
        'flexBuzaiYuatu
        '
        Me.flexBuzaiYuatu.ColumnInfo = "1,1,0,0,0,80,Columns:"
        Me.flexBuzaiYuatu.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold)
        Me.flexBuzaiYuatu.Location = New System.Drawing.Point(66, 40)
        Me.flexBuzaiYuatu.Name = "flexBuzaiYuatu"
        Me.flexBuzaiYuatu.Rows.Count = 1
        Me.flexBuzaiYuatu.Rows.DefaultSize = 18
        Me.flexBuzaiYuatu.Size = New System.Drawing.Size(240, 28)
        Me.flexBuzaiYuatu.StyleInfo = resources.GetString("flexBuzaiYuatu.StyleInfo")
        Me.flexBuzaiYuatu.TabIndex = 7
        '
        'flexSystem2
        '
        Me.flexSystem2.ColumnInfo = "1,1,0,0,0,80,Columns:"
        Me.flexSystem2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold)
        Me.flexSystem2.Location = New System.Drawing.Point(58, 88)
        Me.flexSystem2.Name = "flexSystem2"
        Me.flexSystem2.Rows.Count = 1
        Me.flexSystem2.Rows.DefaultSize = 18
        Me.flexSystem2.Size = New System.Drawing.Size(240, 28)
        Me.flexSystem2.StyleInfo = resources.GetString("flexSystem2.StyleInfo")
        Me.flexSystem2.TabIndex = 6
        '
        'flexConn
        '
        Me.flexConn.ColumnInfo = "1,1,0,0,0,80,Columns:"
        Me.flexConn.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold)
        Me.flexConn.Location = New System.Drawing.Point(50, 80)
        Me.flexConn.Name = "flexConn"
        Me.flexConn.Rows.Count = 1
        Me.flexConn.Rows.DefaultSize = 18
        Me.flexConn.Size = New System.Drawing.Size(240, 28)
        Me.flexConn.StyleInfo = resources.GetString("flexConn.StyleInfo")
        Me.flexConn.TabIndex = 5
        '
        'flexPoint
        '
        Me.flexPoint.ColumnInfo = "1,1,0,0,0,80,Columns:"
        Me.flexPoint.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold)
        Me.flexPoint.Location = New System.Drawing.Point(42, 72)
        Me.flexPoint.Name = "flexPoint"
        Me.flexPoint.Rows.Count = 1
        Me.flexPoint.Rows.DefaultSize = 18
        Me.flexPoint.Size = New System.Drawing.Size(240, 28)
        Me.flexPoint.StyleInfo = resources.GetString("flexPoint.StyleInfo")
        Me.flexPoint.TabIndex = 4
        '
        'flexSystem
        '
        Me.flexSystem.ColumnInfo = "1,1,0,0,0,80,Columns:"
        Me.flexSystem.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold)
        Me.flexSystem.Location = New System.Drawing.Point(34, 64)
        Me.flexSystem.Name = "flexSystem"
        Me.flexSystem.Rows.Count = 1
        Me.flexSystem.Rows.DefaultSize = 18
        Me.flexSystem.Size = New System.Drawing.Size(240, 28)
        Me.flexSystem.StyleInfo = resources.GetString("flexSystem.StyleInfo")
        Me.flexSystem.TabIndex = 3
        '
        'C1FlexGrid1
        '
        Me.C1FlexGrid1.ColumnInfo = "1,1,0,0,0,80,Columns:"
        Me.C1FlexGrid1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold)
        Me.C1FlexGrid1.Location = New System.Drawing.Point(26, 56)
        Me.C1FlexGrid1.Name = "C1FlexGrid1"
        Me.C1FlexGrid1.Rows.Count = 1
        Me.C1FlexGrid1.Rows.DefaultSize = 18
        Me.C1FlexGrid1.Size = New System.Drawing.Size(240, 28)
        Me.C1FlexGrid1.StyleInfo = resources.GetString("C1FlexGrid1.StyleInfo")
        Me.C1FlexGrid1.TabIndex = 2
        '
        'flexBuzai
        '
        Me.flexBuzai.ColumnInfo = "1,1,0,0,0,80,Columns:"
        Me.flexBuzai.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold)
        Me.flexBuzai.Location = New System.Drawing.Point(18, 48)
        Me.flexBuzai.Name = "flexBuzai"
        Me.flexBuzai.Rows.Count = 1
        Me.flexBuzai.Rows.DefaultSize = 18
        Me.flexBuzai.Size = New System.Drawing.Size(240, 28)
        Me.flexBuzai.StyleInfo = resources.GetString("flexBuzai.StyleInfo")
        Me.flexBuzai.TabIndex = 1
        '
        'lblLead_0
        '
        Me.lblLead_0.AutoSize = True
        Me.lblLead_0.BackColor = System.Drawing.Color.Transparent
        Me.lblLead_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLead_0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblLead_0.ForeColor = System.Drawing.Color.Black
        Me.lblLead_0.Location = New System.Drawing.Point(242, 223)
        Me.lblLead_0.Name = "lblLead_0"
        Me.lblLead_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLead_0.Size = New System.Drawing.Size(274, 24)
        Me.lblLead_0.TabIndex = 48
        Me.lblLead_0.Text = "＜取込み図編集エリア＞"
        '
        'leadMain_0
        '
        Me.leadMain_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.leadMain_0.Location = New System.Drawing.Point(0, 0)
        Me.leadMain_0.Name = "leadMain_0"
        Me.leadMain_0.OcxState = CType(resources.GetObject("leadMain_0.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadMain_0.TabIndex = 144
        '
        'flexZumen
        '
        Me.flexZumen.AllowUserToDeleteRows = False
        Me.flexZumen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.flexZumen.Location = New System.Drawing.Point(410, 258)
        Me.flexZumen.Name = "flexZumen"
        Me.flexZumen.ReadOnly = True
        Me.flexZumen.RowTemplate.Height = 21
        Me.flexZumen.Size = New System.Drawing.Size(311, 128)
        Me.flexZumen.TabIndex = 143
        Me.flexZumen.Visible = False
        '
        'cmdEdit_0
        '
        Me.cmdEdit_0.AutoSize = True
        Me.cmdEdit_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdEdit_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEdit_0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdEdit_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEdit_0.Location = New System.Drawing.Point(93, 48)
        Me.cmdEdit_0.Name = "cmdEdit_0"
        Me.cmdEdit_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEdit_0.Size = New System.Drawing.Size(73, 55)
        Me.cmdEdit_0.TabIndex = 92
        Me.cmdEdit_0.Text = "図面" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "再編集"
        Me.cmdEdit_0.UseVisualStyleBackColor = False
        '
        'lblStatic4_1
        '
        Me.lblStatic4_1.AutoSize = True
        Me.lblStatic4_1.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic4_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic4_1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic4_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic4_1.Location = New System.Drawing.Point(8, 188)
        Me.lblStatic4_1.Name = "lblStatic4_1"
        Me.lblStatic4_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic4_1.Size = New System.Drawing.Size(49, 12)
        Me.lblStatic4_1.TabIndex = 97
        Me.lblStatic4_1.Text = "横(pixel)"
        '
        'lblStatic4_13
        '
        Me.lblStatic4_13.AutoSize = True
        Me.lblStatic4_13.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic4_13.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic4_13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic4_13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic4_13.Location = New System.Drawing.Point(8, 344)
        Me.lblStatic4_13.Name = "lblStatic4_13"
        Me.lblStatic4_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic4_13.Size = New System.Drawing.Size(99, 12)
        Me.lblStatic4_13.TabIndex = 96
        Me.lblStatic4_13.Text = "●V-upⅢでの縮尺"
        '
        'lblStatic4_12
        '
        Me.lblStatic4_12.AutoSize = True
        Me.lblStatic4_12.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic4_12.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic4_12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic4_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic4_12.Location = New System.Drawing.Point(8, 234)
        Me.lblStatic4_12.Name = "lblStatic4_12"
        Me.lblStatic4_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic4_12.Size = New System.Drawing.Size(71, 12)
        Me.lblStatic4_12.TabIndex = 94
        Me.lblStatic4_12.Text = "(実際の寸法)"
        '
        'lblStatic4_11
        '
        Me.lblStatic4_11.AutoSize = True
        Me.lblStatic4_11.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic4_11.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic4_11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic4_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic4_11.Location = New System.Drawing.Point(8, 176)
        Me.lblStatic4_11.Name = "lblStatic4_11"
        Me.lblStatic4_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic4_11.Size = New System.Drawing.Size(83, 12)
        Me.lblStatic4_11.TabIndex = 93
        Me.lblStatic4_11.Text = "(画面上の寸法)"
        '
        'lblStatic4_10
        '
        Me.lblStatic4_10.AutoSize = True
        Me.lblStatic4_10.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic4_10.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic4_10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic4_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic4_10.Location = New System.Drawing.Point(8, 164)
        Me.lblStatic4_10.Name = "lblStatic4_10"
        Me.lblStatic4_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic4_10.Size = New System.Drawing.Size(65, 12)
        Me.lblStatic4_10.TabIndex = 92
        Me.lblStatic4_10.Text = "●選択領域"
        '
        'cmdRev_0
        '
        Me.cmdRev_0.AutoSize = True
        Me.cmdRev_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdRev_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRev_0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdRev_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRev_0.Location = New System.Drawing.Point(4, 6)
        Me.cmdRev_0.Name = "cmdRev_0"
        Me.cmdRev_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRev_0.Size = New System.Drawing.Size(80, 25)
        Me.cmdRev_0.TabIndex = 90
        Me.cmdRev_0.Text = "図面差替"
        Me.cmdRev_0.UseVisualStyleBackColor = False
        '
        'cmdDelete_0
        '
        Me.cmdDelete_0.AutoSize = True
        Me.cmdDelete_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdDelete_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete_0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdDelete_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelete_0.Location = New System.Drawing.Point(93, 6)
        Me.cmdDelete_0.Name = "cmdDelete_0"
        Me.cmdDelete_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelete_0.Size = New System.Drawing.Size(80, 25)
        Me.cmdDelete_0.TabIndex = 91
        Me.cmdDelete_0.Text = "図面削除"
        Me.cmdDelete_0.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(8, 431)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(148, 24)
        Me.Label1.TabIndex = 70
        Me.Label1.Text = "●図面名称" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　（プラン図右下に印字される）"
        '
        'txtZumenName_0
        '
        Me.txtZumenName_0.AcceptsReturn = True
        Me.txtZumenName_0.BackColor = System.Drawing.SystemColors.Window
        Me.txtZumenName_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZumenName_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZumenName_0.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtZumenName_0.Location = New System.Drawing.Point(10, 458)
        Me.txtZumenName_0.MaxLength = 0
        Me.txtZumenName_0.Name = "txtZumenName_0"
        Me.txtZumenName_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZumenName_0.Size = New System.Drawing.Size(163, 19)
        Me.txtZumenName_0.TabIndex = 6
        '
        'cmdCalculate_0
        '
        Me.cmdCalculate_0.AutoSize = True
        Me.cmdCalculate_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdCalculate_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCalculate_0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdCalculate_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCalculate_0.Location = New System.Drawing.Point(60, 296)
        Me.cmdCalculate_0.Name = "cmdCalculate_0"
        Me.cmdCalculate_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCalculate_0.Size = New System.Drawing.Size(113, 25)
        Me.cmdCalculate_0.TabIndex = 3
        Me.cmdCalculate_0.Text = "縮尺計算"
        Me.cmdCalculate_0.UseVisualStyleBackColor = False
        '
        'txtSelectHeight_0
        '
        Me.txtSelectHeight_0.AcceptsReturn = True
        Me.txtSelectHeight_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSelectHeight_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSelectHeight_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSelectHeight_0.Location = New System.Drawing.Point(108, 201)
        Me.txtSelectHeight_0.MaxLength = 0
        Me.txtSelectHeight_0.Name = "txtSelectHeight_0"
        Me.txtSelectHeight_0.ReadOnly = True
        Me.txtSelectHeight_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSelectHeight_0.Size = New System.Drawing.Size(65, 19)
        Me.txtSelectHeight_0.TabIndex = 65
        Me.txtSelectHeight_0.TabStop = False
        '
        'txtSelectWidth_0
        '
        Me.txtSelectWidth_0.AcceptsReturn = True
        Me.txtSelectWidth_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSelectWidth_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSelectWidth_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSelectWidth_0.Location = New System.Drawing.Point(10, 201)
        Me.txtSelectWidth_0.MaxLength = 0
        Me.txtSelectWidth_0.Name = "txtSelectWidth_0"
        Me.txtSelectWidth_0.ReadOnly = True
        Me.txtSelectWidth_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSelectWidth_0.Size = New System.Drawing.Size(65, 19)
        Me.txtSelectWidth_0.TabIndex = 63
        Me.txtSelectWidth_0.TabStop = False
        '
        'cmdSyncScale_0
        '
        Me.cmdSyncScale_0.AutoSize = True
        Me.cmdSyncScale_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSyncScale_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSyncScale_0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSyncScale_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSyncScale_0.Location = New System.Drawing.Point(60, 383)
        Me.cmdSyncScale_0.Name = "cmdSyncScale_0"
        Me.cmdSyncScale_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSyncScale_0.Size = New System.Drawing.Size(113, 25)
        Me.cmdSyncScale_0.TabIndex = 5
        Me.cmdSyncScale_0.Text = "縮尺を同じにする"
        Me.cmdSyncScale_0.UseVisualStyleBackColor = False
        '
        'txtScaleFactor_0
        '
        Me.txtScaleFactor_0.AcceptsReturn = True
        Me.txtScaleFactor_0.BackColor = System.Drawing.SystemColors.Window
        Me.txtScaleFactor_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtScaleFactor_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtScaleFactor_0.Location = New System.Drawing.Point(84, 358)
        Me.txtScaleFactor_0.MaxLength = 0
        Me.txtScaleFactor_0.Name = "txtScaleFactor_0"
        Me.txtScaleFactor_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtScaleFactor_0.Size = New System.Drawing.Size(81, 19)
        Me.txtScaleFactor_0.TabIndex = 4
        '
        'txtRealWidth_0
        '
        Me.txtRealWidth_0.AcceptsReturn = True
        Me.txtRealWidth_0.BackColor = System.Drawing.SystemColors.Window
        Me.txtRealWidth_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRealWidth_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRealWidth_0.Location = New System.Drawing.Point(10, 261)
        Me.txtRealWidth_0.MaxLength = 0
        Me.txtRealWidth_0.Name = "txtRealWidth_0"
        Me.txtRealWidth_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRealWidth_0.Size = New System.Drawing.Size(65, 19)
        Me.txtRealWidth_0.TabIndex = 1
        '
        'txtRealHeight_0
        '
        Me.txtRealHeight_0.AcceptsReturn = True
        Me.txtRealHeight_0.BackColor = System.Drawing.SystemColors.Window
        Me.txtRealHeight_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRealHeight_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRealHeight_0.Location = New System.Drawing.Point(108, 261)
        Me.txtRealHeight_0.MaxLength = 0
        Me.txtRealHeight_0.Name = "txtRealHeight_0"
        Me.txtRealHeight_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRealHeight_0.Size = New System.Drawing.Size(65, 19)
        Me.txtRealHeight_0.TabIndex = 2
        '
        'lblStatic4_9
        '
        Me.lblStatic4_9.AutoSize = True
        Me.lblStatic4_9.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic4_9.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic4_9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic4_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic4_9.Location = New System.Drawing.Point(82, 264)
        Me.lblStatic4_9.Name = "lblStatic4_9"
        Me.lblStatic4_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic4_9.Size = New System.Drawing.Size(17, 12)
        Me.lblStatic4_9.TabIndex = 68
        Me.lblStatic4_9.Text = "×"
        '
        'lblStatic4_8
        '
        Me.lblStatic4_8.AutoSize = True
        Me.lblStatic4_8.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic4_8.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic4_8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic4_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic4_8.Location = New System.Drawing.Point(82, 204)
        Me.lblStatic4_8.Name = "lblStatic4_8"
        Me.lblStatic4_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic4_8.Size = New System.Drawing.Size(17, 12)
        Me.lblStatic4_8.TabIndex = 67
        Me.lblStatic4_8.Text = "×"
        '
        'lblStatic4_2
        '
        Me.lblStatic4_2.AutoSize = True
        Me.lblStatic4_2.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic4_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic4_2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic4_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic4_2.Location = New System.Drawing.Point(108, 188)
        Me.lblStatic4_2.Name = "lblStatic4_2"
        Me.lblStatic4_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic4_2.Size = New System.Drawing.Size(49, 12)
        Me.lblStatic4_2.TabIndex = 64
        Me.lblStatic4_2.Text = "縦(pixel)"
        '
        'lblStatic4_4
        '
        Me.lblStatic4_4.AutoSize = True
        Me.lblStatic4_4.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic4_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic4_4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic4_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic4_4.Location = New System.Drawing.Point(106, 246)
        Me.lblStatic4_4.Name = "lblStatic4_4"
        Me.lblStatic4_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic4_4.Size = New System.Drawing.Size(43, 12)
        Me.lblStatic4_4.TabIndex = 56
        Me.lblStatic4_4.Text = "縦(mm)"
        '
        'lblStatic4_3
        '
        Me.lblStatic4_3.AutoSize = True
        Me.lblStatic4_3.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic4_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic4_3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic4_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic4_3.Location = New System.Drawing.Point(8, 246)
        Me.lblStatic4_3.Name = "lblStatic4_3"
        Me.lblStatic4_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic4_3.Size = New System.Drawing.Size(43, 12)
        Me.lblStatic4_3.TabIndex = 54
        Me.lblStatic4_3.Text = "横(mm)"
        '
        'lblStatic4_6
        '
        Me.lblStatic4_6.AutoSize = True
        Me.lblStatic4_6.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic4_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic4_6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic4_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic4_6.Location = New System.Drawing.Point(62, 361)
        Me.lblStatic4_6.Name = "lblStatic4_6"
        Me.lblStatic4_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic4_6.Size = New System.Drawing.Size(17, 12)
        Me.lblStatic4_6.TabIndex = 66
        Me.lblStatic4_6.Text = "1/"
        '
        'cmdBrowse_0
        '
        Me.cmdBrowse_0.AutoSize = True
        Me.cmdBrowse_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdBrowse_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowse_0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdBrowse_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowse_0.Image = CType(resources.GetObject("cmdBrowse_0.Image"), System.Drawing.Image)
        Me.cmdBrowse_0.Location = New System.Drawing.Point(11, 48)
        Me.cmdBrowse_0.Name = "cmdBrowse_0"
        Me.cmdBrowse_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowse_0.Size = New System.Drawing.Size(73, 55)
        Me.cmdBrowse_0.TabIndex = 0
        Me.cmdBrowse_0.Text = "図面読込"
        Me.cmdBrowse_0.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdBrowse_0.UseVisualStyleBackColor = False
        '
        'txtFileNamePre_0
        '
        Me.txtFileNamePre_0.AcceptsReturn = True
        Me.txtFileNamePre_0.BackColor = System.Drawing.SystemColors.Window
        Me.txtFileNamePre_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFileNamePre_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFileNamePre_0.Location = New System.Drawing.Point(4, 44)
        Me.txtFileNamePre_0.MaxLength = 0
        Me.txtFileNamePre_0.Name = "txtFileNamePre_0"
        Me.txtFileNamePre_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFileNamePre_0.Size = New System.Drawing.Size(168, 19)
        Me.txtFileNamePre_0.TabIndex = 53
        Me.txtFileNamePre_0.Visible = False
        '
        'txtFileName_0
        '
        Me.txtFileName_0.AcceptsReturn = True
        Me.txtFileName_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFileName_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFileName_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFileName_0.Location = New System.Drawing.Point(10, 122)
        Me.txtFileName_0.MaxLength = 0
        Me.txtFileName_0.Name = "txtFileName_0"
        Me.txtFileName_0.ReadOnly = True
        Me.txtFileName_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFileName_0.Size = New System.Drawing.Size(163, 19)
        Me.txtFileName_0.TabIndex = 52
        Me.txtFileName_0.TabStop = False
        '
        'TabPage2
        '
        Me.TabPage2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage2.Controls.Add(Me.SplitContainer2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(944, 513)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "　　図面2　　"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'SplitContainer2
        '
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer2.Name = "SplitContainer2"
        '
        'SplitContainer2.Panel1
        '
        Me.SplitContainer2.Panel1.Controls.Add(Me.leadMain_1)
        '
        'SplitContainer2.Panel2
        '
        Me.SplitContainer2.Panel2.BackgroundImage = My.Resources.Resources.BackBaigeLight
        Me.SplitContainer2.Panel2.Controls.Add(Me.cmdEdit_1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.cmdRev_1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.cmdDelete_1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label3)
        Me.SplitContainer2.Panel2.Controls.Add(Me.txtZumenName_1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.cmdCalculate_1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.txtSelectHeight_1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.txtSelectWidth_1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.cmdSyncScale_1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.txtScaleFactor_1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.txtRealWidth_1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.txtRealHeight_1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label4)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label5)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label6)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label7)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label8)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label9)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label10)
        Me.SplitContainer2.Panel2.Controls.Add(Me.Label11)
        Me.SplitContainer2.Panel2.Controls.Add(Me.cmdBrowse_1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.txtFileNamePre_1)
        Me.SplitContainer2.Panel2.Controls.Add(Me.txtFileName_1)
        Me.SplitContainer2.Size = New System.Drawing.Size(946, 512)
        Me.SplitContainer2.SplitterDistance = 762
        Me.SplitContainer2.TabIndex = 58
        Me.SplitContainer2.TabStop = False
        '
        'leadMain_1
        '
        Me.leadMain_1.Controls.Add(Me.lblLead_1)
        Me.leadMain_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.leadMain_1.Location = New System.Drawing.Point(0, 0)
        Me.leadMain_1.Name = "leadMain_1"
        Me.leadMain_1.OcxState = CType(resources.GetObject("leadMain_1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadMain_1.TabIndex = 145
        '
        'lblLead_1
        '
        Me.lblLead_1.AutoSize = True
        Me.lblLead_1.BackColor = System.Drawing.Color.Transparent
        Me.lblLead_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLead_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblLead_1.ForeColor = System.Drawing.Color.Black
        Me.lblLead_1.Location = New System.Drawing.Point(88, 120)
        Me.lblLead_1.Name = "lblLead_1"
        Me.lblLead_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLead_1.Size = New System.Drawing.Size(274, 24)
        Me.lblLead_1.TabIndex = 48
        Me.lblLead_1.Text = "＜取込み図編集エリア＞"
        '
        'cmdEdit_1
        '
        Me.cmdEdit_1.AutoSize = True
        Me.cmdEdit_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdEdit_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEdit_1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdEdit_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEdit_1.Location = New System.Drawing.Point(93, 48)
        Me.cmdEdit_1.Name = "cmdEdit_1"
        Me.cmdEdit_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEdit_1.Size = New System.Drawing.Size(73, 55)
        Me.cmdEdit_1.TabIndex = 92
        Me.cmdEdit_1.Text = "図面" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "再編集"
        Me.cmdEdit_1.UseVisualStyleBackColor = False
        '
        'cmdRev_1
        '
        Me.cmdRev_1.AutoSize = True
        Me.cmdRev_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdRev_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRev_1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdRev_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRev_1.Location = New System.Drawing.Point(6, 6)
        Me.cmdRev_1.Name = "cmdRev_1"
        Me.cmdRev_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRev_1.Size = New System.Drawing.Size(80, 25)
        Me.cmdRev_1.TabIndex = 90
        Me.cmdRev_1.Text = "図面差替"
        Me.cmdRev_1.UseVisualStyleBackColor = False
        '
        'cmdDelete_1
        '
        Me.cmdDelete_1.AutoSize = True
        Me.cmdDelete_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdDelete_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete_1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdDelete_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelete_1.Location = New System.Drawing.Point(94, 6)
        Me.cmdDelete_1.Name = "cmdDelete_1"
        Me.cmdDelete_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelete_1.Size = New System.Drawing.Size(80, 25)
        Me.cmdDelete_1.TabIndex = 91
        Me.cmdDelete_1.Text = "図面削除"
        Me.cmdDelete_1.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(8, 419)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(112, 24)
        Me.Label3.TabIndex = 90
        Me.Label3.Text = "図面名称" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（プラン図右下に印字）"
        '
        'txtZumenName_1
        '
        Me.txtZumenName_1.AcceptsReturn = True
        Me.txtZumenName_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtZumenName_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZumenName_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZumenName_1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtZumenName_1.Location = New System.Drawing.Point(10, 446)
        Me.txtZumenName_1.MaxLength = 0
        Me.txtZumenName_1.Name = "txtZumenName_1"
        Me.txtZumenName_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZumenName_1.Size = New System.Drawing.Size(163, 19)
        Me.txtZumenName_1.TabIndex = 6
        '
        'cmdCalculate_1
        '
        Me.cmdCalculate_1.AutoSize = True
        Me.cmdCalculate_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdCalculate_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCalculate_1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdCalculate_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCalculate_1.Location = New System.Drawing.Point(60, 284)
        Me.cmdCalculate_1.Name = "cmdCalculate_1"
        Me.cmdCalculate_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCalculate_1.Size = New System.Drawing.Size(113, 25)
        Me.cmdCalculate_1.TabIndex = 3
        Me.cmdCalculate_1.Text = "縮尺計算(&C)"
        Me.cmdCalculate_1.UseVisualStyleBackColor = False
        '
        'txtSelectHeight_1
        '
        Me.txtSelectHeight_1.AcceptsReturn = True
        Me.txtSelectHeight_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSelectHeight_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSelectHeight_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSelectHeight_1.Location = New System.Drawing.Point(108, 189)
        Me.txtSelectHeight_1.MaxLength = 0
        Me.txtSelectHeight_1.Name = "txtSelectHeight_1"
        Me.txtSelectHeight_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSelectHeight_1.Size = New System.Drawing.Size(65, 19)
        Me.txtSelectHeight_1.TabIndex = 85
        Me.txtSelectHeight_1.TabStop = False
        '
        'txtSelectWidth_1
        '
        Me.txtSelectWidth_1.AcceptsReturn = True
        Me.txtSelectWidth_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSelectWidth_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSelectWidth_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSelectWidth_1.Location = New System.Drawing.Point(10, 189)
        Me.txtSelectWidth_1.MaxLength = 0
        Me.txtSelectWidth_1.Name = "txtSelectWidth_1"
        Me.txtSelectWidth_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSelectWidth_1.Size = New System.Drawing.Size(65, 19)
        Me.txtSelectWidth_1.TabIndex = 83
        Me.txtSelectWidth_1.TabStop = False
        '
        'cmdSyncScale_1
        '
        Me.cmdSyncScale_1.AutoSize = True
        Me.cmdSyncScale_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSyncScale_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSyncScale_1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSyncScale_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSyncScale_1.Location = New System.Drawing.Point(60, 371)
        Me.cmdSyncScale_1.Name = "cmdSyncScale_1"
        Me.cmdSyncScale_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSyncScale_1.Size = New System.Drawing.Size(113, 25)
        Me.cmdSyncScale_1.TabIndex = 5
        Me.cmdSyncScale_1.Text = "縮尺を同じにする(&A)"
        Me.cmdSyncScale_1.UseVisualStyleBackColor = False
        '
        'txtScaleFactor_1
        '
        Me.txtScaleFactor_1.AcceptsReturn = True
        Me.txtScaleFactor_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtScaleFactor_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtScaleFactor_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtScaleFactor_1.Location = New System.Drawing.Point(84, 346)
        Me.txtScaleFactor_1.MaxLength = 0
        Me.txtScaleFactor_1.Name = "txtScaleFactor_1"
        Me.txtScaleFactor_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtScaleFactor_1.Size = New System.Drawing.Size(81, 19)
        Me.txtScaleFactor_1.TabIndex = 4
        '
        'txtRealWidth_1
        '
        Me.txtRealWidth_1.AcceptsReturn = True
        Me.txtRealWidth_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtRealWidth_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRealWidth_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRealWidth_1.Location = New System.Drawing.Point(10, 249)
        Me.txtRealWidth_1.MaxLength = 0
        Me.txtRealWidth_1.Name = "txtRealWidth_1"
        Me.txtRealWidth_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRealWidth_1.Size = New System.Drawing.Size(65, 19)
        Me.txtRealWidth_1.TabIndex = 1
        '
        'txtRealHeight_1
        '
        Me.txtRealHeight_1.AcceptsReturn = True
        Me.txtRealHeight_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtRealHeight_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRealHeight_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRealHeight_1.Location = New System.Drawing.Point(108, 249)
        Me.txtRealHeight_1.MaxLength = 0
        Me.txtRealHeight_1.Name = "txtRealHeight_1"
        Me.txtRealHeight_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRealHeight_1.Size = New System.Drawing.Size(65, 19)
        Me.txtRealHeight_1.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(82, 252)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(17, 12)
        Me.Label4.TabIndex = 88
        Me.Label4.Text = "×"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(82, 192)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(17, 12)
        Me.Label5.TabIndex = 87
        Me.Label5.Text = "×"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(108, 176)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(19, 12)
        Me.Label6.TabIndex = 84
        Me.Label6.Text = "縦:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(106, 234)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(61, 12)
        Me.Label7.TabIndex = 76
        Me.Label7.Text = "縦(mm)(&H):"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(8, 234)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(62, 12)
        Me.Label8.TabIndex = 74
        Me.Label8.Text = "横(mm)(&W):"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(62, 349)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(17, 12)
        Me.Label9.TabIndex = 86
        Me.Label9.Text = "1/"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(8, 349)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(46, 12)
        Me.Label10.TabIndex = 79
        Me.Label10.Text = "縮尺(&S):"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(8, 176)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(75, 12)
        Me.Label11.TabIndex = 82
        Me.Label11.Text = "選択領域　横:"
        '
        'cmdBrowse_1
        '
        Me.cmdBrowse_1.AutoSize = True
        Me.cmdBrowse_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdBrowse_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowse_1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdBrowse_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowse_1.Image = CType(resources.GetObject("cmdBrowse_1.Image"), System.Drawing.Image)
        Me.cmdBrowse_1.Location = New System.Drawing.Point(11, 48)
        Me.cmdBrowse_1.Name = "cmdBrowse_1"
        Me.cmdBrowse_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowse_1.Size = New System.Drawing.Size(73, 55)
        Me.cmdBrowse_1.TabIndex = 0
        Me.cmdBrowse_1.Text = "図面読込"
        Me.cmdBrowse_1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdBrowse_1.UseVisualStyleBackColor = False
        '
        'txtFileNamePre_1
        '
        Me.txtFileNamePre_1.AcceptsReturn = True
        Me.txtFileNamePre_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtFileNamePre_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFileNamePre_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFileNamePre_1.Location = New System.Drawing.Point(6, 67)
        Me.txtFileNamePre_1.MaxLength = 0
        Me.txtFileNamePre_1.Name = "txtFileNamePre_1"
        Me.txtFileNamePre_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFileNamePre_1.Size = New System.Drawing.Size(168, 19)
        Me.txtFileNamePre_1.TabIndex = 73
        Me.txtFileNamePre_1.Visible = False
        '
        'txtFileName_1
        '
        Me.txtFileName_1.AcceptsReturn = True
        Me.txtFileName_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFileName_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFileName_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFileName_1.Location = New System.Drawing.Point(10, 122)
        Me.txtFileName_1.MaxLength = 0
        Me.txtFileName_1.Name = "txtFileName_1"
        Me.txtFileName_1.ReadOnly = True
        Me.txtFileName_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFileName_1.Size = New System.Drawing.Size(163, 19)
        Me.txtFileName_1.TabIndex = 72
        Me.txtFileName_1.TabStop = False
        '
        'TabPage3
        '
        Me.TabPage3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage3.Controls.Add(Me.SplitContainer3)
        Me.TabPage3.Location = New System.Drawing.Point(4, 21)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(944, 513)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "　　図面3　　"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.leadMain_2)
        '
        'SplitContainer3.Panel2
        '
        Me.SplitContainer3.Panel2.BackgroundImage = My.Resources.Resources.BackBaigeLight
        Me.SplitContainer3.Panel2.Controls.Add(Me.cmdEdit_2)
        Me.SplitContainer3.Panel2.Controls.Add(Me.cmdRev_2)
        Me.SplitContainer3.Panel2.Controls.Add(Me.cmdDelete_2)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label12)
        Me.SplitContainer3.Panel2.Controls.Add(Me.txtZumenName_2)
        Me.SplitContainer3.Panel2.Controls.Add(Me.cmdCalculate_2)
        Me.SplitContainer3.Panel2.Controls.Add(Me.txtSelectHeight_2)
        Me.SplitContainer3.Panel2.Controls.Add(Me.txtSelectWidth_2)
        Me.SplitContainer3.Panel2.Controls.Add(Me.cmdSyncScale_2)
        Me.SplitContainer3.Panel2.Controls.Add(Me.txtScaleFactor_2)
        Me.SplitContainer3.Panel2.Controls.Add(Me.txtRealWidth_2)
        Me.SplitContainer3.Panel2.Controls.Add(Me.txtRealHeight_2)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label13)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label14)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label15)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label16)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label17)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label18)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label19)
        Me.SplitContainer3.Panel2.Controls.Add(Me.Label20)
        Me.SplitContainer3.Panel2.Controls.Add(Me.cmdBrowse_2)
        Me.SplitContainer3.Panel2.Controls.Add(Me.txtFileNamePre_2)
        Me.SplitContainer3.Panel2.Controls.Add(Me.txtFileName_2)
        Me.SplitContainer3.Size = New System.Drawing.Size(946, 512)
        Me.SplitContainer3.SplitterDistance = 762
        Me.SplitContainer3.TabIndex = 58
        Me.SplitContainer3.TabStop = False
        '
        'leadMain_2
        '
        Me.leadMain_2.Controls.Add(Me.lblLead_2)
        Me.leadMain_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.leadMain_2.Location = New System.Drawing.Point(0, 0)
        Me.leadMain_2.Name = "leadMain_2"
        Me.leadMain_2.OcxState = CType(resources.GetObject("leadMain_2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadMain_2.TabIndex = 145
        '
        'lblLead_2
        '
        Me.lblLead_2.AutoSize = True
        Me.lblLead_2.BackColor = System.Drawing.Color.Transparent
        Me.lblLead_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLead_2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblLead_2.ForeColor = System.Drawing.Color.Black
        Me.lblLead_2.Location = New System.Drawing.Point(88, 120)
        Me.lblLead_2.Name = "lblLead_2"
        Me.lblLead_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLead_2.Size = New System.Drawing.Size(274, 24)
        Me.lblLead_2.TabIndex = 48
        Me.lblLead_2.Text = "＜取込み図編集エリア＞"
        '
        'cmdEdit_2
        '
        Me.cmdEdit_2.AutoSize = True
        Me.cmdEdit_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdEdit_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEdit_2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdEdit_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEdit_2.Location = New System.Drawing.Point(93, 48)
        Me.cmdEdit_2.Name = "cmdEdit_2"
        Me.cmdEdit_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEdit_2.Size = New System.Drawing.Size(73, 55)
        Me.cmdEdit_2.TabIndex = 92
        Me.cmdEdit_2.Text = "図面" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "再編集"
        Me.cmdEdit_2.UseVisualStyleBackColor = False
        '
        'cmdRev_2
        '
        Me.cmdRev_2.AutoSize = True
        Me.cmdRev_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdRev_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRev_2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdRev_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRev_2.Location = New System.Drawing.Point(6, 6)
        Me.cmdRev_2.Name = "cmdRev_2"
        Me.cmdRev_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRev_2.Size = New System.Drawing.Size(80, 25)
        Me.cmdRev_2.TabIndex = 90
        Me.cmdRev_2.Text = "図面差替"
        Me.cmdRev_2.UseVisualStyleBackColor = False
        '
        'cmdDelete_2
        '
        Me.cmdDelete_2.AutoSize = True
        Me.cmdDelete_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdDelete_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete_2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdDelete_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelete_2.Location = New System.Drawing.Point(93, 6)
        Me.cmdDelete_2.Name = "cmdDelete_2"
        Me.cmdDelete_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelete_2.Size = New System.Drawing.Size(80, 25)
        Me.cmdDelete_2.TabIndex = 91
        Me.cmdDelete_2.Text = "図面削除"
        Me.cmdDelete_2.UseVisualStyleBackColor = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(8, 419)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(112, 24)
        Me.Label12.TabIndex = 90
        Me.Label12.Text = "図面名称" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（プラン図右下に印字）"
        '
        'txtZumenName_2
        '
        Me.txtZumenName_2.AcceptsReturn = True
        Me.txtZumenName_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtZumenName_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZumenName_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZumenName_2.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtZumenName_2.Location = New System.Drawing.Point(10, 446)
        Me.txtZumenName_2.MaxLength = 0
        Me.txtZumenName_2.Name = "txtZumenName_2"
        Me.txtZumenName_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZumenName_2.Size = New System.Drawing.Size(163, 19)
        Me.txtZumenName_2.TabIndex = 6
        '
        'cmdCalculate_2
        '
        Me.cmdCalculate_2.AutoSize = True
        Me.cmdCalculate_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdCalculate_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCalculate_2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdCalculate_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCalculate_2.Location = New System.Drawing.Point(60, 284)
        Me.cmdCalculate_2.Name = "cmdCalculate_2"
        Me.cmdCalculate_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCalculate_2.Size = New System.Drawing.Size(113, 25)
        Me.cmdCalculate_2.TabIndex = 3
        Me.cmdCalculate_2.Text = "縮尺計算(&C)"
        Me.cmdCalculate_2.UseVisualStyleBackColor = False
        '
        'txtSelectHeight_2
        '
        Me.txtSelectHeight_2.AcceptsReturn = True
        Me.txtSelectHeight_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSelectHeight_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSelectHeight_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSelectHeight_2.Location = New System.Drawing.Point(108, 189)
        Me.txtSelectHeight_2.MaxLength = 0
        Me.txtSelectHeight_2.Name = "txtSelectHeight_2"
        Me.txtSelectHeight_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSelectHeight_2.Size = New System.Drawing.Size(65, 19)
        Me.txtSelectHeight_2.TabIndex = 85
        Me.txtSelectHeight_2.TabStop = False
        '
        'txtSelectWidth_2
        '
        Me.txtSelectWidth_2.AcceptsReturn = True
        Me.txtSelectWidth_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSelectWidth_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSelectWidth_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSelectWidth_2.Location = New System.Drawing.Point(10, 189)
        Me.txtSelectWidth_2.MaxLength = 0
        Me.txtSelectWidth_2.Name = "txtSelectWidth_2"
        Me.txtSelectWidth_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSelectWidth_2.Size = New System.Drawing.Size(65, 19)
        Me.txtSelectWidth_2.TabIndex = 83
        Me.txtSelectWidth_2.TabStop = False
        '
        'cmdSyncScale_2
        '
        Me.cmdSyncScale_2.AutoSize = True
        Me.cmdSyncScale_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSyncScale_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSyncScale_2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSyncScale_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSyncScale_2.Location = New System.Drawing.Point(60, 371)
        Me.cmdSyncScale_2.Name = "cmdSyncScale_2"
        Me.cmdSyncScale_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSyncScale_2.Size = New System.Drawing.Size(113, 25)
        Me.cmdSyncScale_2.TabIndex = 5
        Me.cmdSyncScale_2.Text = "縮尺を同じにする(&A)"
        Me.cmdSyncScale_2.UseVisualStyleBackColor = False
        '
        'txtScaleFactor_2
        '
        Me.txtScaleFactor_2.AcceptsReturn = True
        Me.txtScaleFactor_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtScaleFactor_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtScaleFactor_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtScaleFactor_2.Location = New System.Drawing.Point(84, 346)
        Me.txtScaleFactor_2.MaxLength = 0
        Me.txtScaleFactor_2.Name = "txtScaleFactor_2"
        Me.txtScaleFactor_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtScaleFactor_2.Size = New System.Drawing.Size(81, 19)
        Me.txtScaleFactor_2.TabIndex = 4
        '
        'txtRealWidth_2
        '
        Me.txtRealWidth_2.AcceptsReturn = True
        Me.txtRealWidth_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtRealWidth_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRealWidth_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRealWidth_2.Location = New System.Drawing.Point(10, 249)
        Me.txtRealWidth_2.MaxLength = 0
        Me.txtRealWidth_2.Name = "txtRealWidth_2"
        Me.txtRealWidth_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRealWidth_2.Size = New System.Drawing.Size(65, 19)
        Me.txtRealWidth_2.TabIndex = 1
        '
        'txtRealHeight_2
        '
        Me.txtRealHeight_2.AcceptsReturn = True
        Me.txtRealHeight_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtRealHeight_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRealHeight_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRealHeight_2.Location = New System.Drawing.Point(108, 249)
        Me.txtRealHeight_2.MaxLength = 0
        Me.txtRealHeight_2.Name = "txtRealHeight_2"
        Me.txtRealHeight_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRealHeight_2.Size = New System.Drawing.Size(65, 19)
        Me.txtRealHeight_2.TabIndex = 2
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(82, 252)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(17, 12)
        Me.Label13.TabIndex = 88
        Me.Label13.Text = "×"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.Transparent
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(82, 192)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(17, 12)
        Me.Label14.TabIndex = 87
        Me.Label14.Text = "×"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.Transparent
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(108, 176)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(19, 12)
        Me.Label15.TabIndex = 84
        Me.Label15.Text = "縦:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(106, 234)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(61, 12)
        Me.Label16.TabIndex = 76
        Me.Label16.Text = "縦(mm)(&H):"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.Transparent
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(8, 234)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(62, 12)
        Me.Label17.TabIndex = 74
        Me.Label17.Text = "横(mm)(&W):"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.Transparent
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(62, 349)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(17, 12)
        Me.Label18.TabIndex = 86
        Me.Label18.Text = "1/"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label19.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label19.Location = New System.Drawing.Point(8, 349)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(46, 12)
        Me.Label19.TabIndex = 79
        Me.Label19.Text = "縮尺(&S):"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.BackColor = System.Drawing.Color.Transparent
        Me.Label20.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label20.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label20.Location = New System.Drawing.Point(8, 176)
        Me.Label20.Name = "Label20"
        Me.Label20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label20.Size = New System.Drawing.Size(75, 12)
        Me.Label20.TabIndex = 82
        Me.Label20.Text = "選択領域　横:"
        '
        'cmdBrowse_2
        '
        Me.cmdBrowse_2.AutoSize = True
        Me.cmdBrowse_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdBrowse_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowse_2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdBrowse_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowse_2.Image = CType(resources.GetObject("cmdBrowse_2.Image"), System.Drawing.Image)
        Me.cmdBrowse_2.Location = New System.Drawing.Point(11, 48)
        Me.cmdBrowse_2.Name = "cmdBrowse_2"
        Me.cmdBrowse_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowse_2.Size = New System.Drawing.Size(73, 55)
        Me.cmdBrowse_2.TabIndex = 0
        Me.cmdBrowse_2.Text = "図面読込"
        Me.cmdBrowse_2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdBrowse_2.UseVisualStyleBackColor = False
        '
        'txtFileNamePre_2
        '
        Me.txtFileNamePre_2.AcceptsReturn = True
        Me.txtFileNamePre_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtFileNamePre_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFileNamePre_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFileNamePre_2.Location = New System.Drawing.Point(6, 67)
        Me.txtFileNamePre_2.MaxLength = 0
        Me.txtFileNamePre_2.Name = "txtFileNamePre_2"
        Me.txtFileNamePre_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFileNamePre_2.Size = New System.Drawing.Size(168, 19)
        Me.txtFileNamePre_2.TabIndex = 73
        Me.txtFileNamePre_2.Visible = False
        '
        'txtFileName_2
        '
        Me.txtFileName_2.AcceptsReturn = True
        Me.txtFileName_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFileName_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFileName_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFileName_2.Location = New System.Drawing.Point(10, 122)
        Me.txtFileName_2.MaxLength = 0
        Me.txtFileName_2.Name = "txtFileName_2"
        Me.txtFileName_2.ReadOnly = True
        Me.txtFileName_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFileName_2.Size = New System.Drawing.Size(163, 19)
        Me.txtFileName_2.TabIndex = 72
        Me.txtFileName_2.TabStop = False
        '
        'TabPage4
        '
        Me.TabPage4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage4.Controls.Add(Me.SplitContainer4)
        Me.TabPage4.Location = New System.Drawing.Point(4, 21)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(944, 513)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "　　図面4　　"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'SplitContainer4
        '
        Me.SplitContainer4.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer4.Name = "SplitContainer4"
        '
        'SplitContainer4.Panel1
        '
        Me.SplitContainer4.Panel1.Controls.Add(Me.leadMain_3)
        '
        'SplitContainer4.Panel2
        '
        Me.SplitContainer4.Panel2.BackgroundImage = My.Resources.Resources.BackBaigeLight
        Me.SplitContainer4.Panel2.Controls.Add(Me.cmdEdit_3)
        Me.SplitContainer4.Panel2.Controls.Add(Me.cmdRev_3)
        Me.SplitContainer4.Panel2.Controls.Add(Me.cmdDelete_3)
        Me.SplitContainer4.Panel2.Controls.Add(Me.Label21)
        Me.SplitContainer4.Panel2.Controls.Add(Me.txtZumenName_3)
        Me.SplitContainer4.Panel2.Controls.Add(Me.cmdCalculate_3)
        Me.SplitContainer4.Panel2.Controls.Add(Me.txtSelectHeight_3)
        Me.SplitContainer4.Panel2.Controls.Add(Me.txtSelectWidth_3)
        Me.SplitContainer4.Panel2.Controls.Add(Me.cmdSyncScale_3)
        Me.SplitContainer4.Panel2.Controls.Add(Me.txtScaleFactor_3)
        Me.SplitContainer4.Panel2.Controls.Add(Me.txtRealWidth_3)
        Me.SplitContainer4.Panel2.Controls.Add(Me.txtRealHeight_3)
        Me.SplitContainer4.Panel2.Controls.Add(Me.Label22)
        Me.SplitContainer4.Panel2.Controls.Add(Me.Label23)
        Me.SplitContainer4.Panel2.Controls.Add(Me.Label24)
        Me.SplitContainer4.Panel2.Controls.Add(Me.Label25)
        Me.SplitContainer4.Panel2.Controls.Add(Me.Label26)
        Me.SplitContainer4.Panel2.Controls.Add(Me.Label27)
        Me.SplitContainer4.Panel2.Controls.Add(Me.Label28)
        Me.SplitContainer4.Panel2.Controls.Add(Me.Label29)
        Me.SplitContainer4.Panel2.Controls.Add(Me.cmdBrowse_3)
        Me.SplitContainer4.Panel2.Controls.Add(Me.txtFileNamePre_3)
        Me.SplitContainer4.Panel2.Controls.Add(Me.txtFileName_3)
        Me.SplitContainer4.Size = New System.Drawing.Size(946, 520)
        Me.SplitContainer4.SplitterDistance = 762
        Me.SplitContainer4.TabIndex = 58
        Me.SplitContainer4.TabStop = False
        '
        'leadMain_3
        '
        Me.leadMain_3.Controls.Add(Me.lblLead_3)
        Me.leadMain_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.leadMain_3.Location = New System.Drawing.Point(0, 0)
        Me.leadMain_3.Name = "leadMain_3"
        Me.leadMain_3.OcxState = CType(resources.GetObject("leadMain_3.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadMain_3.TabIndex = 145
        '
        'lblLead_3
        '
        Me.lblLead_3.AutoSize = True
        Me.lblLead_3.BackColor = System.Drawing.Color.Transparent
        Me.lblLead_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLead_3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblLead_3.ForeColor = System.Drawing.Color.Black
        Me.lblLead_3.Location = New System.Drawing.Point(88, 120)
        Me.lblLead_3.Name = "lblLead_3"
        Me.lblLead_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLead_3.Size = New System.Drawing.Size(274, 24)
        Me.lblLead_3.TabIndex = 48
        Me.lblLead_3.Text = "＜取込み図編集エリア＞"
        '
        'cmdEdit_3
        '
        Me.cmdEdit_3.AutoSize = True
        Me.cmdEdit_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdEdit_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEdit_3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdEdit_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEdit_3.Location = New System.Drawing.Point(93, 48)
        Me.cmdEdit_3.Name = "cmdEdit_3"
        Me.cmdEdit_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEdit_3.Size = New System.Drawing.Size(73, 55)
        Me.cmdEdit_3.TabIndex = 92
        Me.cmdEdit_3.Text = "図面" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "再編集"
        Me.cmdEdit_3.UseVisualStyleBackColor = False
        '
        'cmdRev_3
        '
        Me.cmdRev_3.AutoSize = True
        Me.cmdRev_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdRev_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRev_3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdRev_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRev_3.Location = New System.Drawing.Point(6, 6)
        Me.cmdRev_3.Name = "cmdRev_3"
        Me.cmdRev_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRev_3.Size = New System.Drawing.Size(80, 25)
        Me.cmdRev_3.TabIndex = 90
        Me.cmdRev_3.Text = "図面差替"
        Me.cmdRev_3.UseVisualStyleBackColor = False
        '
        'cmdDelete_3
        '
        Me.cmdDelete_3.AutoSize = True
        Me.cmdDelete_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdDelete_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete_3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdDelete_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelete_3.Location = New System.Drawing.Point(93, 6)
        Me.cmdDelete_3.Name = "cmdDelete_3"
        Me.cmdDelete_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelete_3.Size = New System.Drawing.Size(80, 25)
        Me.cmdDelete_3.TabIndex = 91
        Me.cmdDelete_3.Text = "図面削除"
        Me.cmdDelete_3.UseVisualStyleBackColor = False
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.BackColor = System.Drawing.Color.Transparent
        Me.Label21.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label21.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label21.Location = New System.Drawing.Point(8, 419)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(112, 24)
        Me.Label21.TabIndex = 90
        Me.Label21.Text = "図面名称" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（プラン図右下に印字）"
        '
        'txtZumenName_3
        '
        Me.txtZumenName_3.AcceptsReturn = True
        Me.txtZumenName_3.BackColor = System.Drawing.SystemColors.Window
        Me.txtZumenName_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZumenName_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZumenName_3.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtZumenName_3.Location = New System.Drawing.Point(10, 446)
        Me.txtZumenName_3.MaxLength = 0
        Me.txtZumenName_3.Name = "txtZumenName_3"
        Me.txtZumenName_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZumenName_3.Size = New System.Drawing.Size(163, 19)
        Me.txtZumenName_3.TabIndex = 6
        '
        'cmdCalculate_3
        '
        Me.cmdCalculate_3.AutoSize = True
        Me.cmdCalculate_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdCalculate_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCalculate_3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdCalculate_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCalculate_3.Location = New System.Drawing.Point(60, 284)
        Me.cmdCalculate_3.Name = "cmdCalculate_3"
        Me.cmdCalculate_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCalculate_3.Size = New System.Drawing.Size(113, 25)
        Me.cmdCalculate_3.TabIndex = 3
        Me.cmdCalculate_3.Text = "縮尺計算(&C)"
        Me.cmdCalculate_3.UseVisualStyleBackColor = False
        '
        'txtSelectHeight_3
        '
        Me.txtSelectHeight_3.AcceptsReturn = True
        Me.txtSelectHeight_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSelectHeight_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSelectHeight_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSelectHeight_3.Location = New System.Drawing.Point(108, 189)
        Me.txtSelectHeight_3.MaxLength = 0
        Me.txtSelectHeight_3.Name = "txtSelectHeight_3"
        Me.txtSelectHeight_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSelectHeight_3.Size = New System.Drawing.Size(65, 19)
        Me.txtSelectHeight_3.TabIndex = 85
        Me.txtSelectHeight_3.TabStop = False
        '
        'txtSelectWidth_3
        '
        Me.txtSelectWidth_3.AcceptsReturn = True
        Me.txtSelectWidth_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSelectWidth_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSelectWidth_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSelectWidth_3.Location = New System.Drawing.Point(10, 189)
        Me.txtSelectWidth_3.MaxLength = 0
        Me.txtSelectWidth_3.Name = "txtSelectWidth_3"
        Me.txtSelectWidth_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSelectWidth_3.Size = New System.Drawing.Size(65, 19)
        Me.txtSelectWidth_3.TabIndex = 83
        Me.txtSelectWidth_3.TabStop = False
        '
        'cmdSyncScale_3
        '
        Me.cmdSyncScale_3.AutoSize = True
        Me.cmdSyncScale_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSyncScale_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSyncScale_3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSyncScale_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSyncScale_3.Location = New System.Drawing.Point(60, 371)
        Me.cmdSyncScale_3.Name = "cmdSyncScale_3"
        Me.cmdSyncScale_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSyncScale_3.Size = New System.Drawing.Size(113, 25)
        Me.cmdSyncScale_3.TabIndex = 5
        Me.cmdSyncScale_3.Text = "縮尺を同じにする(&A)"
        Me.cmdSyncScale_3.UseVisualStyleBackColor = False
        '
        'txtScaleFactor_3
        '
        Me.txtScaleFactor_3.AcceptsReturn = True
        Me.txtScaleFactor_3.BackColor = System.Drawing.SystemColors.Window
        Me.txtScaleFactor_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtScaleFactor_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtScaleFactor_3.Location = New System.Drawing.Point(84, 346)
        Me.txtScaleFactor_3.MaxLength = 0
        Me.txtScaleFactor_3.Name = "txtScaleFactor_3"
        Me.txtScaleFactor_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtScaleFactor_3.Size = New System.Drawing.Size(81, 19)
        Me.txtScaleFactor_3.TabIndex = 4
        '
        'txtRealWidth_3
        '
        Me.txtRealWidth_3.AcceptsReturn = True
        Me.txtRealWidth_3.BackColor = System.Drawing.SystemColors.Window
        Me.txtRealWidth_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRealWidth_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRealWidth_3.Location = New System.Drawing.Point(10, 249)
        Me.txtRealWidth_3.MaxLength = 0
        Me.txtRealWidth_3.Name = "txtRealWidth_3"
        Me.txtRealWidth_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRealWidth_3.Size = New System.Drawing.Size(65, 19)
        Me.txtRealWidth_3.TabIndex = 1
        '
        'txtRealHeight_3
        '
        Me.txtRealHeight_3.AcceptsReturn = True
        Me.txtRealHeight_3.BackColor = System.Drawing.SystemColors.Window
        Me.txtRealHeight_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRealHeight_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRealHeight_3.Location = New System.Drawing.Point(108, 249)
        Me.txtRealHeight_3.MaxLength = 0
        Me.txtRealHeight_3.Name = "txtRealHeight_3"
        Me.txtRealHeight_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRealHeight_3.Size = New System.Drawing.Size(65, 19)
        Me.txtRealHeight_3.TabIndex = 2
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label22.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label22.Location = New System.Drawing.Point(82, 252)
        Me.Label22.Name = "Label22"
        Me.Label22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label22.Size = New System.Drawing.Size(17, 12)
        Me.Label22.TabIndex = 88
        Me.Label22.Text = "×"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label23.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label23.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label23.Location = New System.Drawing.Point(82, 192)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(17, 12)
        Me.Label23.TabIndex = 87
        Me.Label23.Text = "×"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label24.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label24.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label24.Location = New System.Drawing.Point(108, 176)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(19, 12)
        Me.Label24.TabIndex = 84
        Me.Label24.Text = "縦:"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label25.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label25.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label25.Location = New System.Drawing.Point(106, 234)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(61, 12)
        Me.Label25.TabIndex = 76
        Me.Label25.Text = "縦(mm)(&H):"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label26.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label26.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label26.Location = New System.Drawing.Point(8, 234)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(62, 12)
        Me.Label26.TabIndex = 74
        Me.Label26.Text = "横(mm)(&W):"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.BackColor = System.Drawing.Color.Transparent
        Me.Label27.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label27.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label27.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label27.Location = New System.Drawing.Point(62, 349)
        Me.Label27.Name = "Label27"
        Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label27.Size = New System.Drawing.Size(17, 12)
        Me.Label27.TabIndex = 86
        Me.Label27.Text = "1/"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.BackColor = System.Drawing.Color.Transparent
        Me.Label28.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label28.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label28.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label28.Location = New System.Drawing.Point(8, 349)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label28.Size = New System.Drawing.Size(46, 12)
        Me.Label28.TabIndex = 79
        Me.Label28.Text = "縮尺(&S):"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.BackColor = System.Drawing.Color.Transparent
        Me.Label29.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label29.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label29.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label29.Location = New System.Drawing.Point(8, 176)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label29.Size = New System.Drawing.Size(75, 12)
        Me.Label29.TabIndex = 82
        Me.Label29.Text = "選択領域　横:"
        '
        'cmdBrowse_3
        '
        Me.cmdBrowse_3.AutoSize = True
        Me.cmdBrowse_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdBrowse_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdBrowse_3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdBrowse_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdBrowse_3.Image = CType(resources.GetObject("cmdBrowse_3.Image"), System.Drawing.Image)
        Me.cmdBrowse_3.Location = New System.Drawing.Point(11, 48)
        Me.cmdBrowse_3.Name = "cmdBrowse_3"
        Me.cmdBrowse_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdBrowse_3.Size = New System.Drawing.Size(73, 55)
        Me.cmdBrowse_3.TabIndex = 0
        Me.cmdBrowse_3.Text = "図面読込"
        Me.cmdBrowse_3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdBrowse_3.UseVisualStyleBackColor = False
        '
        'txtFileNamePre_3
        '
        Me.txtFileNamePre_3.AcceptsReturn = True
        Me.txtFileNamePre_3.BackColor = System.Drawing.SystemColors.Window
        Me.txtFileNamePre_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFileNamePre_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFileNamePre_3.Location = New System.Drawing.Point(6, 71)
        Me.txtFileNamePre_3.MaxLength = 0
        Me.txtFileNamePre_3.Name = "txtFileNamePre_3"
        Me.txtFileNamePre_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFileNamePre_3.Size = New System.Drawing.Size(168, 19)
        Me.txtFileNamePre_3.TabIndex = 73
        Me.txtFileNamePre_3.Visible = False
        '
        'txtFileName_3
        '
        Me.txtFileName_3.AcceptsReturn = True
        Me.txtFileName_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtFileName_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFileName_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFileName_3.Location = New System.Drawing.Point(10, 122)
        Me.txtFileName_3.MaxLength = 0
        Me.txtFileName_3.Name = "txtFileName_3"
        Me.txtFileName_3.ReadOnly = True
        Me.txtFileName_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFileName_3.Size = New System.Drawing.Size(163, 19)
        Me.txtFileName_3.TabIndex = 72
        Me.txtFileName_3.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(88, 120)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(274, 24)
        Me.Label2.TabIndex = 48
        Me.Label2.Text = "＜取込み図編集エリア＞"
        Me.Label2.Visible = False
        '
        'tlsMenu
        '
        Me.tlsMenu.AutoSize = False
        Me.tlsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlsMenuBtn1, Me.ToolStripSeparator1, Me.tlsMenuBtn2, Me.ToolStripSeparator2, Me.tlsMenuBtn3, Me.ToolStripSeparator3, Me.tlsMenuBtn4, Me.ToolStripSeparator4, Me.tlsMenuBtn5, Me.ToolStripSeparator5, Me.tlsMenuBtn51, Me.ToolStripSeparator51, Me.tlsMenuBtn52, Me.ToolStripSeparator52, Me.tlsMenuBtn53, Me.ToolStripSeparator53, Me.tlsMenuBtn6, Me.ToolStripSeparator6, Me.tlsMenuBtn7, Me.ToolStripSeparator7, Me.tlsMenuBtn8, Me.tlsMenuSpr, Me.tlsMenuProgBar})
        Me.tlsMenu.Location = New System.Drawing.Point(0, 0)
        Me.tlsMenu.Name = "tlsMenu"
        Me.tlsMenu.Size = New System.Drawing.Size(952, 53)
        Me.tlsMenu.TabIndex = 134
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
        Me.tlsMenuBtn3.Checked = True
        Me.tlsMenuBtn3.CheckState = System.Windows.Forms.CheckState.Checked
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
        'tlbMain
        '
        Me.tlbMain.ImageList = Me.imlForToolbar
        Me.tlbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AlignSource, Me.AlignAll, Me.ToolStripSeparator8, Me.SelectNow, Me.Zoom, Me.ToolStripSeparator9})
        Me.tlbMain.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tlbMain.Location = New System.Drawing.Point(0, 53)
        Me.tlbMain.Name = "tlbMain"
        Me.tlbMain.Size = New System.Drawing.Size(952, 25)
        Me.tlbMain.TabIndex = 135
        '
        'imlForToolbar
        '
        Me.imlForToolbar.ImageStream = CType(resources.GetObject("imlForToolbar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        ' The .resx holds no pictures: without the stream, 30 blank 16x16 placeholders take the keys below.
        If Me.imlForToolbar.Images.Count = 0 Then Me.imlForToolbar.Images.AddStrip(New System.Drawing.Bitmap(16 * 30, 16))
        Me.imlForToolbar.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.imlForToolbar.Images.SetKeyName(0, "AlignSource")
        Me.imlForToolbar.Images.SetKeyName(1, "AlignAll")
        Me.imlForToolbar.Images.SetKeyName(2, "SelectNow")
        Me.imlForToolbar.Images.SetKeyName(3, "Zoom")
        Me.imlForToolbar.Images.SetKeyName(4, "SelectNext")
        Me.imlForToolbar.Images.SetKeyName(5, "Copy")
        Me.imlForToolbar.Images.SetKeyName(6, "Paste")
        Me.imlForToolbar.Images.SetKeyName(7, "Delete")
        Me.imlForToolbar.Images.SetKeyName(8, "RotateL")
        Me.imlForToolbar.Images.SetKeyName(9, "RotateR")
        Me.imlForToolbar.Images.SetKeyName(10, "TextEdit")
        Me.imlForToolbar.Images.SetKeyName(11, "SymbolFan")
        Me.imlForToolbar.Images.SetKeyName(12, "SymbolFan2")
        Me.imlForToolbar.Images.SetKeyName(13, "SymbolFan3")
        Me.imlForToolbar.Images.SetKeyName(14, "SymbolFan4")
        Me.imlForToolbar.Images.SetKeyName(15, "SymbolFan5")
        Me.imlForToolbar.Images.SetKeyName(16, "SymbolFan6")
        Me.imlForToolbar.Images.SetKeyName(17, "SymbolFan7")
        Me.imlForToolbar.Images.SetKeyName(18, "SymbolFan8")
        Me.imlForToolbar.Images.SetKeyName(19, "Ventilation0")
        Me.imlForToolbar.Images.SetKeyName(20, "Ventilation1")
        Me.imlForToolbar.Images.SetKeyName(21, "Ventilation2")
        Me.imlForToolbar.Images.SetKeyName(22, "Box")
        Me.imlForToolbar.Images.SetKeyName(23, "Box2")
        Me.imlForToolbar.Images.SetKeyName(24, "Box3")
        Me.imlForToolbar.Images.SetKeyName(25, "Line")
        Me.imlForToolbar.Images.SetKeyName(26, "FatLine")
        Me.imlForToolbar.Images.SetKeyName(27, "Arrow")
        Me.imlForToolbar.Images.SetKeyName(28, "Bezier")
        Me.imlForToolbar.Images.SetKeyName(29, "Text")
        '
        'AlignSource
        '
        Me.AlignSource.AutoSize = False
        Me.AlignSource.ImageKey = My.MySettings.Default.imlForToolbar
        Me.AlignSource.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AlignSource.Name = "AlignSource"
        Me.AlignSource.Size = New System.Drawing.Size(24, 22)
        Me.AlignSource.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.AlignSource.ToolTipText = "実際の大きさ"
        '
        'AlignAll
        '
        Me.AlignAll.AutoSize = False
        Me.AlignAll.ImageKey = "AlignAll"
        Me.AlignAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AlignAll.Name = "AlignAll"
        Me.AlignAll.Size = New System.Drawing.Size(24, 22)
        Me.AlignAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.AlignAll.ToolTipText = "全体表示"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'SelectNow
        '
        Me.SelectNow.AutoSize = False
        Me.SelectNow.ImageKey = "SelectNow"
        Me.SelectNow.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SelectNow.Name = "SelectNow"
        Me.SelectNow.Size = New System.Drawing.Size(24, 22)
        Me.SelectNow.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SelectNow.ToolTipText = "選択"
        '
        'Zoom
        '
        Me.Zoom.AutoSize = False
        Me.Zoom.ImageKey = "Zoom"
        Me.Zoom.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Zoom.Name = "Zoom"
        Me.Zoom.Size = New System.Drawing.Size(24, 22)
        Me.Zoom.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Zoom.ToolTipText = "ズーム"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 25)
        '
        'stbMain
        '
        Me.stbMain.AutoSize = False
        Me.stbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stbMainLabel_0})
        Me.stbMain.Location = New System.Drawing.Point(0, 654)
        Me.stbMain.Name = "stbMain"
        Me.stbMain.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.stbMain.Size = New System.Drawing.Size(952, 32)
        Me.stbMain.TabIndex = 136
        Me.stbMain.Text = "StatusStrip1"
        '
        'stbMainLabel_0
        '
        Me.stbMainLabel_0.Name = "stbMainLabel_0"
        Me.stbMainLabel_0.Size = New System.Drawing.Size(224, 27)
        Me.stbMainLabel_0.Text = "【物件情報】　物件情報を入力します。"
        '
        'panEco
        '
        Me.panEco.BackColor = System.Drawing.Color.Transparent
        Me.panEco.BackgroundImage = My.Resources.Resources.BackStoneLight
        Me.panEco.Controls.Add(Me.cmdSave)
        Me.panEco.Controls.Add(Me.cmdNext)
        Me.panEco.Controls.Add(Me.cmdExit)
        Me.panEco.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panEco.Location = New System.Drawing.Point(0, 614)
        Me.panEco.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.panEco.Name = "panEco"
        Me.panEco.Size = New System.Drawing.Size(952, 40)
        Me.panEco.TabIndex = 137
        '
        'cmdSave
        '
        Me.cmdSave.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSave.ForeColor = System.Drawing.Color.Black
        Me.cmdSave.Location = New System.Drawing.Point(595, 5)
        Me.cmdSave.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(104, 29)
        Me.cmdSave.TabIndex = 8
        Me.cmdSave.Text = "保存"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdNext
        '
        Me.cmdNext.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdNext.ForeColor = System.Drawing.Color.Black
        Me.cmdNext.Location = New System.Drawing.Point(834, 5)
        Me.cmdNext.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(104, 29)
        Me.cmdNext.TabIndex = 6
        Me.cmdNext.Text = "次へ"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdExit.ForeColor = System.Drawing.Color.Black
        Me.cmdExit.Location = New System.Drawing.Point(715, 5)
        Me.cmdExit.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(104, 29)
        Me.cmdExit.TabIndex = 7
        Me.cmdExit.Text = "戻る"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'leadSub
        '
        Me.leadSub.Location = New System.Drawing.Point(782, 70)
        Me.leadSub.Name = "leadSub"
        Me.leadSub.OcxState = CType(resources.GetObject("leadSub.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadSub.TabIndex = 336
        Me.leadSub.Visible = False
        '
        'LeadSub2
        '
        Me.LeadSub2.Location = New System.Drawing.Point(414, 305)
        Me.LeadSub2.Name = "LeadSub2"
        Me.LeadSub2.OcxState = CType(resources.GetObject("LeadSub2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.LeadSub2.TabIndex = 332
        Me.LeadSub2.Visible = False
        '
        'flexBuzaiQhi24
        '
        Me.flexBuzaiQhi24.ColumnInfo = "1,1,0,0,0,80,Columns:"
        Me.flexBuzaiQhi24.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold)
        Me.flexBuzaiQhi24.Location = New System.Drawing.Point(0, 0)
        Me.flexBuzaiQhi24.Name = "flexBuzaiQhi24"
        Me.flexBuzaiQhi24.Rows.Count = 1
        Me.flexBuzaiQhi24.Rows.DefaultSize = 18
        Me.flexBuzaiQhi24.Size = New System.Drawing.Size(240, 28)
        Me.flexBuzaiQhi24.StyleInfo = resources.GetString("flexBuzaiQhi24.StyleInfo")
        Me.flexBuzaiQhi24.TabIndex = 337
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(952, 686)
        Me.Controls.Add(Me.LeadSub2)
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.panEco)
        Me.Controls.Add(Me.stbMain)
        Me.Controls.Add(Me.tlbMain)
        Me.Controls.Add(Me.tlsMenu)
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "換気プラン作成支援 - 図面取り込み"
        Me.TabControl.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.flexKouseiPAC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexKousei, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexBuzaiPAC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexBuzaiKitchen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexBuzaiVHS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexBuzaiYuatu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexSystem2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexConn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexPoint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexSystem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1FlexGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexBuzai, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.leadMain_0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexZumen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.SplitContainer2.Panel1.ResumeLayout(False)
        Me.SplitContainer2.Panel2.ResumeLayout(False)
        Me.SplitContainer2.Panel2.PerformLayout()
        CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer2.ResumeLayout(False)
        CType(Me.leadMain_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.leadMain_1.ResumeLayout(False)
        Me.leadMain_1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.Panel2.ResumeLayout(False)
        Me.SplitContainer3.Panel2.PerformLayout()
        CType(Me.SplitContainer3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.ResumeLayout(False)
        CType(Me.leadMain_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.leadMain_2.ResumeLayout(False)
        Me.leadMain_2.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.SplitContainer4.Panel1.ResumeLayout(False)
        Me.SplitContainer4.Panel2.ResumeLayout(False)
        Me.SplitContainer4.Panel2.PerformLayout()
        CType(Me.SplitContainer4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer4.ResumeLayout(False)
        CType(Me.leadMain_3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.leadMain_3.ResumeLayout(False)
        Me.leadMain_3.PerformLayout()
        Me.tlsMenu.ResumeLayout(False)
        Me.tlsMenu.PerformLayout()
        Me.tlbMain.ResumeLayout(False)
        Me.tlbMain.PerformLayout()
        Me.stbMain.ResumeLayout(False)
        Me.stbMain.PerformLayout()
        Me.panEco.ResumeLayout(False)
        CType(Me.leadSub, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LeadSub2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexBuzaiQhi24, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 'Windows フォーム デザイナで生成されたコード "
End Class
