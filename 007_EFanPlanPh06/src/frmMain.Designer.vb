Partial Class frmMain
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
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
        Me.stbMainLabel_1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stbMainDummy_0 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stbMainCmdBaseOFF = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stbMainCmdHozyo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stbMainTxtPit = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stbMainDummy_1 = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stbMainLabel_Copy = New System.Windows.Forms.ToolStripStatusLabel()
        Me.stbMainCmdKaizyo = New System.Windows.Forms.ToolStripStatusLabel()
        Me.leadSub = New AxTalsaZa.AxLEAD()
        Me.tlbMain = New System.Windows.Forms.ToolStrip()
        Me.AlignSource = New System.Windows.Forms.ToolStripButton()
        Me.AlignAll = New System.Windows.Forms.ToolStripButton()
        Me.tlbMain_Button4 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectNow = New System.Windows.Forms.ToolStripButton()
        Me.Zoom = New System.Windows.Forms.ToolStripButton()
        Me.tlbMain_Button7 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectNext = New System.Windows.Forms.ToolStripButton()
        Me.Delete = New System.Windows.Forms.ToolStripButton()
        Me.Undo = New System.Windows.Forms.ToolStripButton()
        Me.RotateL = New System.Windows.Forms.ToolStripButton()
        Me.RotateL45 = New System.Windows.Forms.ToolStripButton()
        Me.RotateR45 = New System.Windows.Forms.ToolStripButton()
        Me.RotateR = New System.Windows.Forms.ToolStripButton()
        Me.tlbMain_Button15 = New System.Windows.Forms.ToolStripSeparator()
        Me.cmdSiyou = New System.Windows.Forms.ToolStripButton()
        Me.cboSiyou = New System.Windows.Forms.ToolStripComboBox()
        Me.cmdPesesInfo = New System.Windows.Forms.ToolStripButton()
        Me.Panel_0 = New System.Windows.Forms.Panel()
        Me.flexBuzaiQhi24 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexBuzai_Hitu2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexKousei = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexKouseiPAC = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexPACBuzai = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexBuzaiPAC = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lstSP_chk = New System.Windows.Forms.ListBox()
        Me.lstDC_chk = New System.Windows.Forms.ListBox()
        Me.panKigou = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmdKigou = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.KigouRatioUpDown = New System.Windows.Forms.NumericUpDown()
        Me.lblKigouSize = New System.Windows.Forms.Label()
        Me.splitList = New System.Windows.Forms.SplitContainer()
        Me.cmdRoomSyousai = New System.Windows.Forms.Button()
        Me.lblStatic1 = New System.Windows.Forms.Label()
        Me.lblStaticScale = New System.Windows.Forms.Label()
        Me.lblScalePlanning = New System.Windows.Forms.Label()
        Me.flexSystem = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmdScale_S = New System.Windows.Forms.Button()
        Me.chkKikiListPesWaku = New System.Windows.Forms.Panel()
        Me.lstRingFlg_2 = New System.Windows.Forms.ListBox()
        Me.chkKikiListPes = New System.Windows.Forms.CheckBox()
        Me.cmdRing = New System.Windows.Forms.Button()
        Me.lstBCFD = New System.Windows.Forms.ListBox()
        Me.lstFLSleeve = New System.Windows.Forms.ListBox()
        Me.panRing = New System.Windows.Forms.Panel()
        Me.chkRing = New System.Windows.Forms.CheckBox()
        Me.lstRingFlg = New System.Windows.Forms.ListBox()
        Me.lstRingFlg_1 = New System.Windows.Forms.ListBox()
        Me.lstRingFlg_3 = New System.Windows.Forms.ListBox()
        Me.lstRingFlg_4 = New System.Windows.Forms.ListBox()
        Me.lstRingFlg_5 = New System.Windows.Forms.ListBox()
        Me.lstRingFlg_6 = New System.Windows.Forms.ListBox()
        Me.lstRingFlg_7 = New System.Windows.Forms.ListBox()
        Me.lstRingFlg_8 = New System.Windows.Forms.ListBox()
        Me.lstRingFlg_9 = New System.Windows.Forms.ListBox()
        Me.lstTugiteFlg = New System.Windows.Forms.ListBox()
        Me.cboPlanName = New System.Windows.Forms.ComboBox()
        Me.lblStatic6 = New System.Windows.Forms.Label()
        Me.lstDuctFlg = New System.Windows.Forms.ListBox()
        Me.cboFD = New System.Windows.Forms.ComboBox()
        Me.cmdQDisp = New System.Windows.Forms.Button()
        Me.lstSiyou = New System.Windows.Forms.ListBox()
        Me.lblStatic2 = New System.Windows.Forms.Label()
        Me.flexSymbol = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblPer = New System.Windows.Forms.Label()
        Me.DispBackgroundUpDown = New System.Windows.Forms.NumericUpDown()
        Me.cmdUnitSetKabe = New System.Windows.Forms.Button()
        Me.cmdUnitSet = New System.Windows.Forms.Button()
        Me.cmdSave_0 = New System.Windows.Forms.Button()
        Me.lstSyurui = New System.Windows.Forms.ListBox()
        Me.lblStatic5 = New System.Windows.Forms.Label()
        Me.cboSyurui = New System.Windows.Forms.ComboBox()
        Me.flexDuct = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmdSyousai_0 = New System.Windows.Forms.Button()
        Me.cmdCheck = New System.Windows.Forms.Button()
        Me.flexPoint = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexBuzai = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmdDraw = New System.Windows.Forms.Button()
        Me.lsvZukei_1 = New System.Windows.Forms.ListView()
        Me.imlForPlanning = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdMoveZukeiAll_1 = New System.Windows.Forms.Button()
        Me.cmdMoveZukeiAll_0 = New System.Windows.Forms.Button()
        Me.txtRatio = New System.Windows.Forms.TextBox()
        Me.lblStatic4 = New System.Windows.Forms.Label()
        Me.lblStatic3 = New System.Windows.Forms.Label()
        Me.cboDispBackground = New System.Windows.Forms.ComboBox()
        Me.cmdNext_0 = New System.Windows.Forms.Button()
        Me.cmdExit_0 = New System.Windows.Forms.Button()
        Me.flexDelBuzai = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.fraMess = New System.Windows.Forms.Panel()
        Me.lblMess = New System.Windows.Forms.Label()
        Me.Panel_1 = New System.Windows.Forms.Panel()
        Me.flexBuzaiKitchen = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexBuzaiVHS = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lstNotch10 = New System.Windows.Forms.ListBox()
        Me.flexA3Out = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexSystemOrg = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.panDummy = New System.Windows.Forms.Panel()
        Me.lstFloor1 = New System.Windows.Forms.ListBox()
        Me.lstFloor0_5 = New System.Windows.Forms.ListBox()
        Me.lstFloor0_4 = New System.Windows.Forms.ListBox()
        Me.flexAreaCalc = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lstFloor0_3 = New System.Windows.Forms.ListBox()
        Me.flexRoom = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexConn = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lstFloor0_2 = New System.Windows.Forms.ListBox()
        Me.lstFloor0_1 = New System.Windows.Forms.ListBox()
        Me.lstFloor0_0 = New System.Windows.Forms.ListBox()
        Me.lstRoomIDNew1 = New System.Windows.Forms.ListBox()
        Me.lstRoomID1 = New System.Windows.Forms.ListBox()
        Me.lstRoom1 = New System.Windows.Forms.ListBox()
        Me.lstRoomIDNew_5 = New System.Windows.Forms.ListBox()
        Me.lstRoomID0_5 = New System.Windows.Forms.ListBox()
        Me.lstRoom0_5 = New System.Windows.Forms.ListBox()
        Me.lstRoomIDNew_4 = New System.Windows.Forms.ListBox()
        Me.lstRoomID0_4 = New System.Windows.Forms.ListBox()
        Me.lstRoom0_4 = New System.Windows.Forms.ListBox()
        Me.lstRoomIDNew_3 = New System.Windows.Forms.ListBox()
        Me.lstRoomID0_3 = New System.Windows.Forms.ListBox()
        Me.lstRoom0_3 = New System.Windows.Forms.ListBox()
        Me.lstRoomIDNew_2 = New System.Windows.Forms.ListBox()
        Me.lstRoomID0_2 = New System.Windows.Forms.ListBox()
        Me.lstRoom0_2 = New System.Windows.Forms.ListBox()
        Me.lstRoomIDNew_1 = New System.Windows.Forms.ListBox()
        Me.lstRoomID0_1 = New System.Windows.Forms.ListBox()
        Me.lstRoom0_1 = New System.Windows.Forms.ListBox()
        Me.lstRoomIDNew_0 = New System.Windows.Forms.ListBox()
        Me.lstRoomID0_0 = New System.Windows.Forms.ListBox()
        Me.lstRoom0_0 = New System.Windows.Forms.ListBox()
        Me.flexAreaCalc_6 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexAreaCalc_4 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexAreaCalc_5 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexAreaCalc_3 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexAreaCalc_2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexAreaCalc_1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexBuzaiYuatu = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmdDuctLenSet = New System.Windows.Forms.Button()
        Me.cmdRA = New System.Windows.Forms.Button()
        Me.cmdSA = New System.Windows.Forms.Button()
        Me.cmdReset = New System.Windows.Forms.Button()
        Me.cmdDevQ = New System.Windows.Forms.Button()
        Me.cmdDuctLen = New System.Windows.Forms.Button()
        Me.cmdSave_1 = New System.Windows.Forms.Button()
        Me.cmdSyousai_1 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.flexSystem2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblStaticScale2 = New System.Windows.Forms.Label()
        Me.lblScalePlanning2 = New System.Windows.Forms.Label()
        Me.cmdNext_1 = New System.Windows.Forms.Button()
        Me.cmdExit_1 = New System.Windows.Forms.Button()
        Me.cmdSyori_2 = New System.Windows.Forms.Button()
        Me.cmdSyori_1 = New System.Windows.Forms.Button()
        Me.cmdSyori_0 = New System.Windows.Forms.Button()
        Me.cmdLocal = New System.Windows.Forms.Button()
        Me.cmdEne = New System.Windows.Forms.Button()
        Me.SubMenu1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuLotate = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuLotateLeft = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuLotateLeft45 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuLotateRight45 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuLotateRight = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuProperty = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuKigouPos = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuMove = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuBaseLine = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.flexRA99 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexPQDuct = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexLocalKiki = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexLocalBak = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexLocal = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexRoomK = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.LayoutZumen = New System.Windows.Forms.FlowLayoutPanel()
        Me.LEAD1 = New AxTalsaZa.AxLEAD()
        Me.LEAD2 = New AxTalsaZa.AxLEAD()
        Me.LEAD3 = New AxTalsaZa.AxLEAD()
        Me.LEAD4 = New AxTalsaZa.AxLEAD()
        Me.flexDev = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.leadMain_0 = New AxTalsaZa.AxLEAD()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.leadMain_1 = New AxTalsaZa.AxLEAD()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.leadMain_2 = New AxTalsaZa.AxLEAD()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.leadMain_3 = New AxTalsaZa.AxLEAD()
        Me.imlForToolbar = New System.Windows.Forms.ImageList(Me.components)
        Me.FlexZumen = New System.Windows.Forms.DataGridView()
        Me.lblDummy = New System.Windows.Forms.Label()
        Me.PanelSyousai = New System.Windows.Forms.Panel()
        Me.PanelPQ = New System.Windows.Forms.Panel()
        Me.lblSP_chk = New System.Windows.Forms.Label()
        Me.lblDC_chk = New System.Windows.Forms.Label()
        Me.lblQR = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblQY = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lstNotchOnOff = New System.Windows.Forms.ListBox()
        Me.cmdNoti_9 = New System.Windows.Forms.Button()
        Me.cmdNoti_8 = New System.Windows.Forms.Button()
        Me.txtCalQ = New System.Windows.Forms.TextBox()
        Me.lblQ0 = New System.Windows.Forms.Label()
        Me.lblHinban = New System.Windows.Forms.Label()
        Me.flexPQPoint = New System.Windows.Forms.DataGridView()
        Me.cmbFlex = New System.Windows.Forms.ComboBox()
        Me.cboNotch = New System.Windows.Forms.ComboBox()
        Me.picPQ = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblP1 = New System.Windows.Forms.Label()
        Me.lblQ1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdNoti_7 = New System.Windows.Forms.Button()
        Me.cmdNoti_6 = New System.Windows.Forms.Button()
        Me.cmdNoti_5 = New System.Windows.Forms.Button()
        Me.cmdNoti_4 = New System.Windows.Forms.Button()
        Me.cmdNoti_3 = New System.Windows.Forms.Button()
        Me.cmdNoti_2 = New System.Windows.Forms.Button()
        Me.cmdNoti_1 = New System.Windows.Forms.Button()
        Me.cmdNoti_0 = New System.Windows.Forms.Button()
        Me.flexRA1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblDuct = New System.Windows.Forms.Label()
        Me.flexRA0 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexRA = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.PanelKanki = New System.Windows.Forms.Panel()
        Me.lblKankiMes_1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pan_ApplyKbn = New System.Windows.Forms.Panel()
        Me.optApplyKbn_0 = New System.Windows.Forms.RadioButton()
        Me.optApplyKbn_6 = New System.Windows.Forms.RadioButton()
        Me.optApplyKbn_5 = New System.Windows.Forms.RadioButton()
        Me.optApplyKbn_4 = New System.Windows.Forms.RadioButton()
        Me.optApplyKbn_3 = New System.Windows.Forms.RadioButton()
        Me.optApplyKbn_2 = New System.Windows.Forms.RadioButton()
        Me.optApplyKbn_1 = New System.Windows.Forms.RadioButton()
        Me.fraRASA = New System.Windows.Forms.Panel()
        Me.optRASA_1 = New System.Windows.Forms.RadioButton()
        Me.lblRASA = New System.Windows.Forms.Label()
        Me.optRASA_0 = New System.Windows.Forms.RadioButton()
        Me.lblKyouyou = New System.Windows.Forms.Label()
        Me.panHanteiMode = New System.Windows.Forms.Panel()
        Me.optHanteiMode_1 = New System.Windows.Forms.RadioButton()
        Me.optHanteiMode_0 = New System.Windows.Forms.RadioButton()
        Me.cboNotchKAll = New System.Windows.Forms.ComboBox()
        Me.cboNotchK = New System.Windows.Forms.ComboBox()
        Me.flexDuctC = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblStatic12_3 = New System.Windows.Forms.Label()
        Me.lblStatic12_1 = New System.Windows.Forms.Label()
        Me.lblStatic12_0 = New System.Windows.Forms.Label()
        Me.lstFloor = New System.Windows.Forms.ListBox()
        Me.lstRoom2 = New System.Windows.Forms.ListBox()
        Me.flexDuctB = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexDuctA = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.panHantei_1 = New System.Windows.Forms.Panel()
        Me.lblTekigou_1 = New System.Windows.Forms.Label()
        Me.lblVC_3 = New System.Windows.Forms.Label()
        Me.lblKanki_3 = New System.Windows.Forms.Label()
        Me.lblVC_2 = New System.Windows.Forms.Label()
        Me.lblKanki_5 = New System.Windows.Forms.Label()
        Me.lblKekka_5 = New System.Windows.Forms.Label()
        Me.lblKekka_3 = New System.Windows.Forms.Label()
        Me.lblKekka_4 = New System.Windows.Forms.Label()
        Me.lblComment = New System.Windows.Forms.Label()
        Me.lblStatic12_2 = New System.Windows.Forms.Label()
        Me.lblKekkaD_0 = New System.Windows.Forms.Label()
        Me.lblKekkaD_2 = New System.Windows.Forms.Label()
        Me.lblKekkaD_3 = New System.Windows.Forms.Label()
        Me.lblD4_0 = New System.Windows.Forms.Label()
        Me.lblD1_0 = New System.Windows.Forms.Label()
        Me.lblKankiMes = New System.Windows.Forms.Label()
        Me.lblD3_0 = New System.Windows.Forms.Label()
        Me.lblKekkaD_1 = New System.Windows.Forms.Label()
        Me.lblD2_0 = New System.Windows.Forms.Label()
        Me.lblKekkaD_4 = New System.Windows.Forms.Label()
        Me.lblKekkaD_6 = New System.Windows.Forms.Label()
        Me.lblStatic12_6 = New System.Windows.Forms.Label()
        Me.lblKekkaD_7 = New System.Windows.Forms.Label()
        Me.lblD4_1 = New System.Windows.Forms.Label()
        Me.lblD2_1 = New System.Windows.Forms.Label()
        Me.lblD1_1 = New System.Windows.Forms.Label()
        Me.lblKekkaD_5 = New System.Windows.Forms.Label()
        Me.lblD3_1 = New System.Windows.Forms.Label()
        Me.panHantei_0 = New System.Windows.Forms.Panel()
        Me.panKyouyou_5 = New System.Windows.Forms.Panel()
        Me.lblHantei3_5 = New System.Windows.Forms.Label()
        Me.lblHantei2_5 = New System.Windows.Forms.Label()
        Me.lblTitle4_5 = New System.Windows.Forms.Label()
        Me.lblTitle2_5 = New System.Windows.Forms.Label()
        Me.lblHantei1_5 = New System.Windows.Forms.Label()
        Me.lblTitle3_5 = New System.Windows.Forms.Label()
        Me.lblTitle1_5 = New System.Windows.Forms.Label()
        Me.lblTitle_5 = New System.Windows.Forms.Label()
        Me.panKyouyou_4 = New System.Windows.Forms.Panel()
        Me.lblHantei3_4 = New System.Windows.Forms.Label()
        Me.lblHantei2_4 = New System.Windows.Forms.Label()
        Me.lblTitle4_4 = New System.Windows.Forms.Label()
        Me.lblTitle2_4 = New System.Windows.Forms.Label()
        Me.lblHantei1_4 = New System.Windows.Forms.Label()
        Me.lblTitle3_4 = New System.Windows.Forms.Label()
        Me.lblTitle1_4 = New System.Windows.Forms.Label()
        Me.lblTitle_4 = New System.Windows.Forms.Label()
        Me.panKyouyou_3 = New System.Windows.Forms.Panel()
        Me.lblHantei3_3 = New System.Windows.Forms.Label()
        Me.lblHantei2_3 = New System.Windows.Forms.Label()
        Me.lblTitle4_3 = New System.Windows.Forms.Label()
        Me.lblTitle2_3 = New System.Windows.Forms.Label()
        Me.lblHantei1_3 = New System.Windows.Forms.Label()
        Me.lblTitle3_3 = New System.Windows.Forms.Label()
        Me.lblTitle1_3 = New System.Windows.Forms.Label()
        Me.lblTitle_3 = New System.Windows.Forms.Label()
        Me.panKyouyou_2 = New System.Windows.Forms.Panel()
        Me.lblHantei3_2 = New System.Windows.Forms.Label()
        Me.lblHantei2_2 = New System.Windows.Forms.Label()
        Me.lblTitle4_2 = New System.Windows.Forms.Label()
        Me.lblTitle2_2 = New System.Windows.Forms.Label()
        Me.lblHantei1_2 = New System.Windows.Forms.Label()
        Me.lblTitle3_2 = New System.Windows.Forms.Label()
        Me.lblTitle1_2 = New System.Windows.Forms.Label()
        Me.lblTitle_2 = New System.Windows.Forms.Label()
        Me.panKyouyou_1 = New System.Windows.Forms.Panel()
        Me.lblHantei3_1 = New System.Windows.Forms.Label()
        Me.lblHantei2_1 = New System.Windows.Forms.Label()
        Me.lblTitle4_1 = New System.Windows.Forms.Label()
        Me.lblTitle2_1 = New System.Windows.Forms.Label()
        Me.lblHantei1_1 = New System.Windows.Forms.Label()
        Me.lblTitle3_1 = New System.Windows.Forms.Label()
        Me.lblTitle1_1 = New System.Windows.Forms.Label()
        Me.lblTitle_1 = New System.Windows.Forms.Label()
        Me.panKyouyou_0 = New System.Windows.Forms.Panel()
        Me.lblHantei3_0 = New System.Windows.Forms.Label()
        Me.lblHantei2_0 = New System.Windows.Forms.Label()
        Me.lblTitle4_0 = New System.Windows.Forms.Label()
        Me.lblTitle2_0 = New System.Windows.Forms.Label()
        Me.lblHantei1_0 = New System.Windows.Forms.Label()
        Me.lblTitle3_0 = New System.Windows.Forms.Label()
        Me.lblTitle1_0 = New System.Windows.Forms.Label()
        Me.lblTitle_0 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.AutoSaveTimer = New System.Windows.Forms.Timer(Me.components)
        Me.SubMenuPaste = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuPaste_0 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuPaste_90 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuPaste_180 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuPaste_270 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuPaste_Kaizyo = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmdNoti_10 = New System.Windows.Forms.Button()
        Me.cmdNoti_11 = New System.Windows.Forms.Button()
        Me.cmdNoti_12 = New System.Windows.Forms.Button()
        Me.cmdNoti_13 = New System.Windows.Forms.Button()
        Me.cmdNoti_14 = New System.Windows.Forms.Button()
        Me.cmdNoti_15 = New System.Windows.Forms.Button()
        Me.tlsMenu.SuspendLayout()
        Me.stbMain.SuspendLayout()
        CType(Me.leadSub, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlbMain.SuspendLayout()
        Me.Panel_0.SuspendLayout()
        CType(Me.flexBuzaiQhi24, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexBuzai_Hitu2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexKousei, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexKouseiPAC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexPACBuzai, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexBuzaiPAC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panKigou.SuspendLayout()
        CType(Me.KigouRatioUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.splitList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splitList.Panel1.SuspendLayout()
        Me.splitList.Panel2.SuspendLayout()
        Me.splitList.SuspendLayout()
        CType(Me.flexSystem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.chkKikiListPesWaku.SuspendLayout()
        Me.panRing.SuspendLayout()
        CType(Me.flexSymbol, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DispBackgroundUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexDuct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexPoint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexBuzai, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexDelBuzai, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraMess.SuspendLayout()
        Me.Panel_1.SuspendLayout()
        CType(Me.flexBuzaiKitchen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexBuzaiVHS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexA3Out, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexSystemOrg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panDummy.SuspendLayout()
        CType(Me.flexAreaCalc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexRoom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexConn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexAreaCalc_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexAreaCalc_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexAreaCalc_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexAreaCalc_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexAreaCalc_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexAreaCalc_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexBuzaiYuatu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexSystem2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SubMenu1.SuspendLayout()
        Me.TabControl.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.flexRA99, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexPQDuct, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexLocalKiki, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexLocalBak, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexLocal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexRoomK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.LayoutZumen.SuspendLayout()
        CType(Me.LEAD1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LEAD2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LEAD3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LEAD4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexDev, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.leadMain_0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.leadMain_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        CType(Me.leadMain_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        CType(Me.leadMain_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FlexZumen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelSyousai.SuspendLayout()
        Me.PanelPQ.SuspendLayout()
        CType(Me.flexPQPoint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPQ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexRA1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexRA0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexRA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelKanki.SuspendLayout()
        Me.pan_ApplyKbn.SuspendLayout()
        Me.fraRASA.SuspendLayout()
        Me.panHanteiMode.SuspendLayout()
        CType(Me.flexDuctC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexDuctB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexDuctA, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panHantei_1.SuspendLayout()
        Me.panHantei_0.SuspendLayout()
        Me.panKyouyou_5.SuspendLayout()
        Me.panKyouyou_4.SuspendLayout()
        Me.panKyouyou_3.SuspendLayout()
        Me.panKyouyou_2.SuspendLayout()
        Me.panKyouyou_1.SuspendLayout()
        Me.panKyouyou_0.SuspendLayout()
        Me.SubMenuPaste.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlsMenu
        '
        Me.tlsMenu.AutoSize = False
        Me.tlsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlsMenuBtn1, Me.ToolStripSeparator1, Me.tlsMenuBtn2, Me.ToolStripSeparator2, Me.tlsMenuBtn3, Me.ToolStripSeparator3, Me.tlsMenuBtn4, Me.ToolStripSeparator4, Me.tlsMenuBtn5, Me.ToolStripSeparator5, Me.tlsMenuBtn51, Me.ToolStripSeparator51, Me.tlsMenuBtn52, Me.ToolStripSeparator52, Me.tlsMenuBtn53, Me.ToolStripSeparator53, Me.tlsMenuBtn6, Me.ToolStripSeparator6, Me.tlsMenuBtn7, Me.ToolStripSeparator7, Me.tlsMenuBtn8, Me.tlsMenuSpr, Me.tlsMenuProgBar})
        Me.tlsMenu.Location = New System.Drawing.Point(0, 0)
        Me.tlsMenu.Name = "tlsMenu"
        Me.tlsMenu.Size = New System.Drawing.Size(952, 53)
        Me.tlsMenu.TabIndex = 318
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
        Me.tlsMenuBtn51.Checked = True
        Me.tlsMenuBtn51.CheckState = System.Windows.Forms.CheckState.Checked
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
        'stbMain
        '
        Me.stbMain.AutoSize = False
        Me.stbMain.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.stbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stbMainLabel_0, Me.stbMainLabel_1, Me.stbMainDummy_0, Me.stbMainCmdBaseOFF, Me.stbMainCmdHozyo, Me.stbMainTxtPit, Me.stbMainDummy_1, Me.stbMainLabel_Copy, Me.stbMainCmdKaizyo})
        Me.stbMain.Location = New System.Drawing.Point(0, 664)
        Me.stbMain.Name = "stbMain"
        Me.stbMain.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.stbMain.Size = New System.Drawing.Size(952, 22)
        Me.stbMain.TabIndex = 321
        Me.stbMain.Text = "StatusStrip1"
        '
        'stbMainLabel_0
        '
        Me.stbMainLabel_0.Name = "stbMainLabel_0"
        Me.stbMainLabel_0.Size = New System.Drawing.Size(190, 17)
        Me.stbMainLabel_0.Text = "【物件情報】　物件情報を入力します。"
        '
        'stbMainLabel_1
        '
        Me.stbMainLabel_1.Name = "stbMainLabel_1"
        Me.stbMainLabel_1.Size = New System.Drawing.Size(117, 17)
        Me.stbMainLabel_1.Text = "ToolStripStatusLabel1"
        '
        'stbMainDummy_0
        '
        Me.stbMainDummy_0.Name = "stbMainDummy_0"
        Me.stbMainDummy_0.Size = New System.Drawing.Size(117, 17)
        Me.stbMainDummy_0.Text = "ToolStripStatusLabel1"
        '
        'stbMainCmdBaseOFF
        '
        Me.stbMainCmdBaseOFF.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Top Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Left) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.stbMainCmdBaseOFF.BorderStyle = System.Windows.Forms.Border3DStyle.Raised
        Me.stbMainCmdBaseOFF.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.stbMainCmdBaseOFF.Name = "stbMainCmdBaseOFF"
        Me.stbMainCmdBaseOFF.Size = New System.Drawing.Size(67, 17)
        Me.stbMainCmdBaseOFF.Text = "基準線OFF"
        '
        'stbMainCmdHozyo
        '
        Me.stbMainCmdHozyo.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Top Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Left) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.stbMainCmdHozyo.BorderStyle = System.Windows.Forms.Border3DStyle.Raised
        Me.stbMainCmdHozyo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.stbMainCmdHozyo.Name = "stbMainCmdHozyo"
        Me.stbMainCmdHozyo.Size = New System.Drawing.Size(61, 17)
        Me.stbMainCmdHozyo.Text = "補助線ON"
        '
        'stbMainTxtPit
        '
        Me.stbMainTxtPit.Name = "stbMainTxtPit"
        Me.stbMainTxtPit.Size = New System.Drawing.Size(23, 17)
        Me.stbMainTxtPit.Text = "500"
        '
        'stbMainDummy_1
        '
        Me.stbMainDummy_1.Name = "stbMainDummy_1"
        Me.stbMainDummy_1.Size = New System.Drawing.Size(117, 17)
        Me.stbMainDummy_1.Text = "ToolStripStatusLabel1"
        '
        'stbMainLabel_Copy
        '
        Me.stbMainLabel_Copy.Name = "stbMainLabel_Copy"
        Me.stbMainLabel_Copy.Size = New System.Drawing.Size(117, 17)
        Me.stbMainLabel_Copy.Text = "ToolStripStatusLabel1"
        '
        'stbMainCmdKaizyo
        '
        Me.stbMainCmdKaizyo.BorderSides = CType((((System.Windows.Forms.ToolStripStatusLabelBorderSides.Top Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Left) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Right) _
            Or System.Windows.Forms.ToolStripStatusLabelBorderSides.Bottom), System.Windows.Forms.ToolStripStatusLabelBorderSides)
        Me.stbMainCmdKaizyo.BorderStyle = System.Windows.Forms.Border3DStyle.Raised
        Me.stbMainCmdKaizyo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.stbMainCmdKaizyo.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.stbMainCmdKaizyo.Name = "stbMainCmdKaizyo"
        Me.stbMainCmdKaizyo.Size = New System.Drawing.Size(60, 17)
        Me.stbMainCmdKaizyo.Text = "コピー解除"
        '
        'leadSub
        '
        Me.leadSub.Location = New System.Drawing.Point(636, 74)
        Me.leadSub.Name = "leadSub"
        Me.leadSub.OcxState = CType(resources.GetObject("leadSub.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadSub.TabIndex = 335
        Me.leadSub.Visible = False
        '
        'tlbMain
        '
        Me.tlbMain.AutoSize = False
        Me.tlbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AlignSource, Me.AlignAll, Me.tlbMain_Button4, Me.SelectNow, Me.Zoom, Me.tlbMain_Button7, Me.SelectNext, Me.Delete, Me.Undo, Me.RotateL, Me.RotateL45, Me.RotateR45, Me.RotateR, Me.tlbMain_Button15, Me.cmdSiyou, Me.cboSiyou, Me.cmdPesesInfo})
        Me.tlbMain.Location = New System.Drawing.Point(0, 53)
        Me.tlbMain.Name = "tlbMain"
        Me.tlbMain.Size = New System.Drawing.Size(952, 25)
        Me.tlbMain.Stretch = True
        Me.tlbMain.TabIndex = 100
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
        'tlbMain_Button4
        '
        Me.tlbMain_Button4.AutoSize = False
        Me.tlbMain_Button4.Name = "tlbMain_Button4"
        Me.tlbMain_Button4.Size = New System.Drawing.Size(24, 22)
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
        'tlbMain_Button7
        '
        Me.tlbMain_Button7.AutoSize = False
        Me.tlbMain_Button7.Name = "tlbMain_Button7"
        Me.tlbMain_Button7.Size = New System.Drawing.Size(24, 22)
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
        Me.Undo.AutoSize = False
        Me.Undo.Image = CType(resources.GetObject("Undo.Image"), System.Drawing.Image)
        Me.Undo.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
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
        'tlbMain_Button15
        '
        Me.tlbMain_Button15.AutoSize = False
        Me.tlbMain_Button15.Name = "tlbMain_Button15"
        Me.tlbMain_Button15.Size = New System.Drawing.Size(24, 22)
        '
        'cmdSiyou
        '
        Me.cmdSiyou.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.cmdSiyou.Image = CType(resources.GetObject("cmdSiyou.Image"), System.Drawing.Image)
        Me.cmdSiyou.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdSiyou.Name = "cmdSiyou"
        Me.cmdSiyou.Size = New System.Drawing.Size(41, 22)
        Me.cmdSiyou.Text = "仕様:"
        '
        'cboSiyou
        '
        Me.cboSiyou.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSiyou.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboSiyou.Name = "cboSiyou"
        Me.cboSiyou.Size = New System.Drawing.Size(300, 25)
        '
        'cmdPesesInfo
        '
        Me.cmdPesesInfo.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPesesInfo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.cmdPesesInfo.Font = New System.Drawing.Font("メイリオ", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdPesesInfo.Image = CType(resources.GetObject("cmdPesesInfo.Image"), System.Drawing.Image)
        Me.cmdPesesInfo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdPesesInfo.Name = "cmdPesesInfo"
        Me.cmdPesesInfo.Size = New System.Drawing.Size(60, 22)
        Me.cmdPesesInfo.Text = "仕様確認"
        '
        'Panel_0
        '
        Me.Panel_0.BackgroundImage = Global.EFanPlanPh06.My.Resources.Resources.BackBaigeLight
        Me.Panel_0.Controls.Add(Me.flexBuzaiQhi24)
        Me.Panel_0.Controls.Add(Me.flexBuzai_Hitu2)
        Me.Panel_0.Controls.Add(Me.flexKousei)
        Me.Panel_0.Controls.Add(Me.flexKouseiPAC)
        Me.Panel_0.Controls.Add(Me.flexPACBuzai)
        Me.Panel_0.Controls.Add(Me.flexBuzaiPAC)
        Me.Panel_0.Controls.Add(Me.lstSP_chk)
        Me.Panel_0.Controls.Add(Me.lstDC_chk)
        Me.Panel_0.Controls.Add(Me.panKigou)
        Me.Panel_0.Controls.Add(Me.splitList)
        Me.Panel_0.Controls.Add(Me.lblPer)
        Me.Panel_0.Controls.Add(Me.DispBackgroundUpDown)
        Me.Panel_0.Controls.Add(Me.cmdUnitSetKabe)
        Me.Panel_0.Controls.Add(Me.cmdUnitSet)
        Me.Panel_0.Controls.Add(Me.cmdSave_0)
        Me.Panel_0.Controls.Add(Me.lstSyurui)
        Me.Panel_0.Controls.Add(Me.lblStatic5)
        Me.Panel_0.Controls.Add(Me.cboSyurui)
        Me.Panel_0.Controls.Add(Me.flexDuct)
        Me.Panel_0.Controls.Add(Me.cmdSyousai_0)
        Me.Panel_0.Controls.Add(Me.cmdCheck)
        Me.Panel_0.Controls.Add(Me.flexPoint)
        Me.Panel_0.Controls.Add(Me.flexBuzai)
        Me.Panel_0.Controls.Add(Me.cmdDraw)
        Me.Panel_0.Controls.Add(Me.lsvZukei_1)
        Me.Panel_0.Controls.Add(Me.cmdMoveZukeiAll_1)
        Me.Panel_0.Controls.Add(Me.cmdMoveZukeiAll_0)
        Me.Panel_0.Controls.Add(Me.txtRatio)
        Me.Panel_0.Controls.Add(Me.lblStatic4)
        Me.Panel_0.Controls.Add(Me.lblStatic3)
        Me.Panel_0.Controls.Add(Me.cboDispBackground)
        Me.Panel_0.Controls.Add(Me.cmdNext_0)
        Me.Panel_0.Controls.Add(Me.cmdExit_0)
        Me.Panel_0.Controls.Add(Me.flexDelBuzai)
        Me.Panel_0.Location = New System.Drawing.Point(780, 53)
        Me.Panel_0.Name = "Panel_0"
        Me.Panel_0.Size = New System.Drawing.Size(201, 611)
        Me.Panel_0.TabIndex = 330
        '
        'flexBuzaiQhi24
        '
        Me.flexBuzaiQhi24.ColumnInfo = "10,1,0,0,0,90,Columns:"
        Me.flexBuzaiQhi24.Location = New System.Drawing.Point(130, 570)
        Me.flexBuzaiQhi24.Name = "flexBuzaiQhi24"
        Me.flexBuzaiQhi24.Rows.DefaultSize = 18
        Me.flexBuzaiQhi24.Size = New System.Drawing.Size(41, 18)
        Me.flexBuzaiQhi24.TabIndex = 466
        Me.flexBuzaiQhi24.Visible = False
        '
        'flexBuzai_Hitu2
        '
        Me.flexBuzai_Hitu2.ColumnInfo = "10,1,0,0,0,90,Columns:"
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
    End Sub
#End Region
End Class
