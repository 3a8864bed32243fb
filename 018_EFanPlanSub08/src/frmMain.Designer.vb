Partial Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Windows フォーム デザイナで生成されたコード "

<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
    Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
    Me.fraSyori = New System.Windows.Forms.GroupBox()
    Me.lblSw = New System.Windows.Forms.Label()
    Me.lblSyori = New System.Windows.Forms.Label()
    Me.flexRoomCalc = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.flexSelect = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.flexOther = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.flexSystem2 = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.flexBuzai = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.flexDuctA = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.flexDuctB = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.flexRoom = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.flexAreaCalc = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.flexEneCalcSheet = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.flexConn = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.flexDuctC = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.cboNotch = New System.Windows.Forms.ComboBox()
    Me.cmdSA = New System.Windows.Forms.Button()
    Me.cmdRA = New System.Windows.Forms.Button()
    Me.lblD1_0 = New System.Windows.Forms.Label()
    Me.lblD2_0 = New System.Windows.Forms.Label()
    Me.lblD1_1 = New System.Windows.Forms.Label()
    Me.lblD2_1 = New System.Windows.Forms.Label()
    Me.lblD3_0 = New System.Windows.Forms.Label()
    Me.lblD3_1 = New System.Windows.Forms.Label()
    Me.lblD4_0 = New System.Windows.Forms.Label()
    Me.lblD4_1 = New System.Windows.Forms.Label()
    Me.lstFloor = New System.Windows.Forms.ListBox()
    Me.lstNotchOnOff = New System.Windows.Forms.ListBox()
    Me.lstRoom2 = New System.Windows.Forms.ListBox()
    Me.cmdMode_2 = New System.Windows.Forms.Button()
    Me.cmdMode_1 = New System.Windows.Forms.Button()
    Me.cmdMode_0 = New System.Windows.Forms.Button()
    Me.panDummy = New System.Windows.Forms.Panel()
    Me.flexAreaCalc_6 = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.flexAreaCalc_4 = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.flexAreaCalc_5 = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.flexAreaCalc_3 = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.flexAreaCalc_2 = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.flexAreaCalc_1 = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.flexSystem = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.cboNotchKAll = New System.Windows.Forms.ComboBox()
    Me.lstNotch10 = New System.Windows.Forms.ListBox()
    Me.flexBuzaiVHS = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.flexBuzaiKitchen = New C1.Win.C1FlexGrid.C1FlexGrid()
    Me.fraSyori.SuspendLayout()
    CType(Me.flexRoomCalc, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.flexSelect, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.flexOther, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.flexSystem2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.flexBuzai, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.flexDuctA, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.flexDuctB, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.flexRoom, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.flexAreaCalc, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.flexEneCalcSheet, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.flexConn, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.flexDuctC, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.panDummy.SuspendLayout()
    CType(Me.flexAreaCalc_6, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.flexAreaCalc_4, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.flexAreaCalc_5, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.flexAreaCalc_3, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.flexAreaCalc_2, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.flexAreaCalc_1, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.flexSystem, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.flexBuzaiVHS, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.flexBuzaiKitchen, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'fraSyori
    '
    Me.fraSyori.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.fraSyori.Controls.Add(Me.lblSw)
    Me.fraSyori.Controls.Add(Me.lblSyori)
    Me.fraSyori.ForeColor = System.Drawing.SystemColors.ControlText
    Me.fraSyori.Location = New System.Drawing.Point(48, 62)
    Me.fraSyori.Name = "fraSyori"
    Me.fraSyori.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.fraSyori.Size = New System.Drawing.Size(289, 97)
    Me.fraSyori.TabIndex = 100
    Me.fraSyori.TabStop = False
    '
    'lblSw
    '
    Me.lblSw.BackColor = System.Drawing.Color.Transparent
    Me.lblSw.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblSw.ForeColor = System.Drawing.SystemColors.ControlText
    Me.lblSw.Location = New System.Drawing.Point(208, 72)
    Me.lblSw.Name = "lblSw"
    Me.lblSw.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblSw.Size = New System.Drawing.Size(25, 9)
    Me.lblSw.TabIndex = 103
    Me.lblSw.Visible = False
    '
    'lblSyori
    '
    Me.lblSyori.AutoSize = True
    Me.lblSyori.BackColor = System.Drawing.Color.Transparent
    Me.lblSyori.Cursor = System.Windows.Forms.Cursors.Default
    Me.lblSyori.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
    Me.lblSyori.ForeColor = System.Drawing.Color.Blue
    Me.lblSyori.Location = New System.Drawing.Point(32, 40)
    Me.lblSyori.Name = "lblSyori"
    Me.lblSyori.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.lblSyori.Size = New System.Drawing.Size(230, 21)
    Me.lblSyori.TabIndex = 101
    Me.lblSyori.Text = "換気計算書作成中！！"
    '
    'flexRoomCalc
    '
    Me.flexRoomCalc.ColumnInfo = "3,1,0,0,0,80,Columns:"
    Me.flexRoomCalc.Location = New System.Drawing.Point(255, 11)
    Me.flexRoomCalc.Name = "flexRoomCalc"
    Me.flexRoomCalc.Rows.Count = 1
    Me.flexRoomCalc.Rows.DefaultSize = 16
    Me.flexRoomCalc.Size = New System.Drawing.Size(35, 17)
    Me.flexRoomCalc.TabIndex = 339
    Me.flexRoomCalc.Visible = False
    '
    'flexSelect
    '
    Me.flexSelect.ColumnInfo = "2,1,0,0,0,80,Columns:"
    Me.flexSelect.Location = New System.Drawing.Point(347, 12)
    Me.flexSelect.Name = "flexSelect"
    Me.flexSelect.Rows.Count = 2
    Me.flexSelect.Rows.DefaultSize = 16
    Me.flexSelect.Size = New System.Drawing.Size(151, 44)
    Me.flexSelect.TabIndex = 340
    Me.flexSelect.Visible = False
    '
    'flexOther
    '
    Me.flexOther.ColumnInfo = "2,1,0,0,0,80,Columns:"
    Me.flexOther.Location = New System.Drawing.Point(504, 18)
    Me.flexOther.Name = "flexOther"
    Me.flexOther.Rows.Count = 2
    Me.flexOther.Rows.DefaultSize = 16
    Me.flexOther.Size = New System.Drawing.Size(122, 38)
    Me.flexOther.TabIndex = 341
    Me.flexOther.Visible = False
    '
    'flexSystem2
    '
    Me.flexSystem2.ColumnInfo = "2,1,0,0,0,80,Columns:"
    Me.flexSystem2.Location = New System.Drawing.Point(388, 74)
    Me.flexSystem2.Name = "flexSystem2"
    Me.flexSystem2.Rows.Count = 2
    Me.flexSystem2.Rows.DefaultSize = 16
    Me.flexSystem2.Size = New System.Drawing.Size(122, 38)
    Me.flexSystem2.TabIndex = 342
    Me.flexSystem2.Visible = False
    '
    'flexBuzai
    '
    Me.flexBuzai.ColumnInfo = "2,1,0,0,0,80,Columns:"
    Me.flexBuzai.Location = New System.Drawing.Point(388, 118)
    Me.flexBuzai.Name = "flexBuzai"
    Me.flexBuzai.Rows.Count = 2
    Me.flexBuzai.Rows.DefaultSize = 16
    Me.flexBuzai.Size = New System.Drawing.Size(122, 38)
    Me.flexBuzai.TabIndex = 343
    Me.flexBuzai.Visible = False
    '
    'flexDuctA
    '
    Me.flexDuctA.ColumnInfo = "2,1,0,0,0,80,Columns:"
    Me.flexDuctA.Location = New System.Drawing.Point(388, 162)
    Me.flexDuctA.Name = "flexDuctA"
    Me.flexDuctA.Rows.Count = 2
    Me.flexDuctA.Rows.DefaultSize = 16
    Me.flexDuctA.Size = New System.Drawing.Size(122, 38)
    Me.flexDuctA.TabIndex = 344
    Me.flexDuctA.Visible = False
    '
    'flexDuctB
    '
    Me.flexDuctB.ColumnInfo = "2,1,0,0,0,80,Columns:"
    Me.flexDuctB.Location = New System.Drawing.Point(388, 217)
    Me.flexDuctB.Name = "flexDuctB"
    Me.flexDuctB.Rows.Count = 2
    Me.flexDuctB.Rows.DefaultSize = 16
    Me.flexDuctB.Size = New System.Drawing.Size(122, 38)
    Me.flexDuctB.TabIndex = 345
    Me.flexDuctB.Visible = False
    '
    'flexRoom
    '
    Me.flexRoom.ColumnInfo = "2,1,0,0,0,80,Columns:"
    Me.flexRoom.Location = New System.Drawing.Point(558, 74)
    Me.flexRoom.Name = "flexRoom"
    Me.flexRoom.Rows.Count = 2
    Me.flexRoom.Rows.DefaultSize = 16
    Me.flexRoom.Size = New System.Drawing.Size(144, 40)
    Me.flexRoom.TabIndex = 346
    Me.flexRoom.Visible = False
    '
    'flexAreaCalc
    '
    Me.flexAreaCalc.ColumnInfo = "2,1,0,0,0,80,Columns:"
    Me.flexAreaCalc.Location = New System.Drawing.Point(558, 120)
    Me.flexAreaCalc.Name = "flexAreaCalc"
    Me.flexAreaCalc.Rows.Count = 2
    Me.flexAreaCalc.Rows.DefaultSize = 16
    Me.flexAreaCalc.Size = New System.Drawing.Size(144, 40)
    Me.flexAreaCalc.TabIndex = 347
    Me.flexAreaCalc.Visible = False
    '
    'flexEneCalcSheet
    '
    Me.flexEneCalcSheet.ColumnInfo = "2,1,0,0,0,80,Columns:"
    Me.flexEneCalcSheet.Location = New System.Drawing.Point(48, 178)
    Me.flexEneCalcSheet.Name = "flexEneCalcSheet"
    Me.flexEneCalcSheet.Rows.Count = 2
    Me.flexEneCalcSheet.Rows.DefaultSize = 16
    Me.flexEneCalcSheet.Size = New System.Drawing.Size(306, 188)
    Me.flexEneCalcSheet.TabIndex = 348
    Me.flexEneCalcSheet.Visible = False
    '
    'flexConn
    '
    Me.flexConn.ColumnInfo = "2,1,0,0,0,80,Columns:"
    Me.flexConn.Location = New System.Drawing.Point(388, 272)
    Me.flexConn.Name = "flexConn"
    Me.flexConn.Rows.Count = 2
    Me.flexConn.Rows.DefaultSize = 16
    Me.flexConn.Size = New System.Drawing.Size(122, 38)
    Me.flexConn.TabIndex = 349
    Me.flexConn.Visible = False
    '
    'flexDuctC
    '
    Me.flexDuctC.ColumnInfo = "2,1,0,0,0,80,Columns:"
    Me.flexDuctC.Location = New System.Drawing.Point(388, 328)
    Me.flexDuctC.Name = "flexDuctC"
    Me.flexDuctC.Rows.Count = 2
    Me.flexDuctC.Rows.DefaultSize = 16
    Me.flexDuctC.Size = New System.Drawing.Size(122, 38)
    Me.flexDuctC.TabIndex = 350
    Me.flexDuctC.Visible = False
    '
    'cboNotch
    '
    Me.cboNotch.FormattingEnabled = True
    Me.cboNotch.Location = New System.Drawing.Point(658, 18)
    Me.cboNotch.Name = "cboNotch"
    Me.cboNotch.Size = New System.Drawing.Size(121, 20)
    Me.cboNotch.TabIndex = 351
    Me.cboNotch.Visible = False
    '
    'cmdSA
    '
    Me.cmdSA.Location = New System.Drawing.Point(794, 47)
    Me.cmdSA.Name = "cmdSA"
    Me.cmdSA.Size = New System.Drawing.Size(117, 19)
    Me.cmdSA.TabIndex = 353
    Me.cmdSA.Text = "SA系統詳細"
    Me.cmdSA.UseVisualStyleBackColor = True
    Me.cmdSA.Visible = False
    '
    'cmdRA
    '
    Me.cmdRA.Location = New System.Drawing.Point(652, 47)
    Me.cmdRA.Name = "cmdRA"
    Me.cmdRA.Size = New System.Drawing.Size(117, 19)
    Me.cmdRA.TabIndex = 352
    Me.cmdRA.Text = "RA系統詳細"
    Me.cmdRA.UseVisualStyleBackColor = True
    Me.cmdRA.Visible = False
    '
    'lblD1_0
    '
    Me.lblD1_0.AutoSize = True
    Me.lblD1_0.Location = New System.Drawing.Point(773, 84)
    Me.lblD1_0.Name = "lblD1_0"
    Me.lblD1_0.Size = New System.Drawing.Size(41, 12)
    Me.lblD1_0.TabIndex = 354
    Me.lblD1_0.Text = "lblD1_0"
    Me.lblD1_0.Visible = False
    '
    'lblD2_0
    '
    Me.lblD2_0.AutoSize = True
    Me.lblD2_0.Location = New System.Drawing.Point(773, 134)
    Me.lblD2_0.Name = "lblD2_0"
    Me.lblD2_0.Size = New System.Drawing.Size(41, 12)
    Me.lblD2_0.TabIndex = 355
    Me.lblD2_0.Text = "lblD2_0"
    Me.lblD2_0.Visible = False
    '
    'lblD1_1
    '
    Me.lblD1_1.AutoSize = True
    Me.lblD1_1.Location = New System.Drawing.Point(773, 111)
    Me.lblD1_1.Name = "lblD1_1"
    Me.lblD1_1.Size = New System.Drawing.Size(41, 12)
    Me.lblD1_1.TabIndex = 356
    Me.lblD1_1.Text = "lblD1_1"
    Me.lblD1_1.Visible = False
    '
    'lblD2_1
    '
    Me.lblD2_1.AutoSize = True
    Me.lblD2_1.Location = New System.Drawing.Point(776, 162)
    Me.lblD2_1.Name = "lblD2_1"
    Me.lblD2_1.Size = New System.Drawing.Size(41, 12)
    Me.lblD2_1.TabIndex = 357
    Me.lblD2_1.Text = "lblD2_1"
    Me.lblD2_1.Visible = False
    '
    'lblD3_0
    '
    Me.lblD3_0.AutoSize = True
    Me.lblD3_0.Location = New System.Drawing.Point(779, 188)
    Me.lblD3_0.Name = "lblD3_0"
    Me.lblD3_0.Size = New System.Drawing.Size(41, 12)
    Me.lblD3_0.TabIndex = 358
    Me.lblD3_0.Text = "lblD3_0"
    Me.lblD3_0.Visible = False
    '
    'lblD3_1
    '
    Me.lblD3_1.AutoSize = True
    Me.lblD3_1.Location = New System.Drawing.Point(782, 217)
    Me.lblD3_1.Name = "lblD3_1"
    Me.lblD3_1.Size = New System.Drawing.Size(41, 12)
    Me.lblD3_1.TabIndex = 359
    Me.lblD3_1.Text = "lblD3_1"
    Me.lblD3_1.Visible = False
    '
    'lblD4_0
    '
    Me.lblD4_0.AutoSize = True
    Me.lblD4_0.Location = New System.Drawing.Point(779, 243)
    Me.lblD4_0.Name = "lblD4_0"
    Me.lblD4_0.Size = New System.Drawing.Size(41, 12)
    Me.lblD4_0.TabIndex = 360
    Me.lblD4_0.Text = "lblD4_0"
    Me.lblD4_0.Visible = False
    '
    'lblD4_1
    '
    Me.lblD4_1.AutoSize = True
    Me.lblD4_1.Location = New System.Drawing.Point(785, 272)
    Me.lblD4_1.Name = "lblD4_1"
    Me.lblD4_1.Size = New System.Drawing.Size(41, 12)
    Me.lblD4_1.TabIndex = 361
    Me.lblD4_1.Text = "lblD4_1"
    Me.lblD4_1.Visible = False
    '
    'lstFloor
    '
    Me.lstFloor.FormattingEnabled = True
    Me.lstFloor.ItemHeight = 12
    Me.lstFloor.Location = New System.Drawing.Point(864, 84)
    Me.lstFloor.Name = "lstFloor"
    Me.lstFloor.Size = New System.Drawing.Size(62, 40)
    Me.lstFloor.TabIndex = 362
    Me.lstFloor.Visible = False
    '
    'lstNotchOnOff
    '
    Me.lstNotchOnOff.FormattingEnabled = True
    Me.lstNotchOnOff.ItemHeight = 12
    Me.lstNotchOnOff.Location = New System.Drawing.Point(864, 134)
    Me.lstNotchOnOff.Name = "lstNotchOnOff"
    Me.lstNotchOnOff.Size = New System.Drawing.Size(62, 40)
    Me.lstNotchOnOff.TabIndex = 363
    Me.lstNotchOnOff.Visible = False
    '
    'lstRoom2
    '
    Me.lstRoom2.FormattingEnabled = True
    Me.lstRoom2.ItemHeight = 12
    Me.lstRoom2.Location = New System.Drawing.Point(864, 189)
    Me.lstRoom2.Name = "lstRoom2"
    Me.lstRoom2.Size = New System.Drawing.Size(62, 40)
    Me.lstRoom2.TabIndex = 364
    Me.lstRoom2.Visible = False
    '
    'cmdMode_2
    '
    Me.cmdMode_2.BackColor = System.Drawing.SystemColors.Control
    Me.cmdMode_2.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdMode_2.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdMode_2.Location = New System.Drawing.Point(558, 253)
    Me.cmdMode_2.Name = "cmdMode_2"
    Me.cmdMode_2.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdMode_2.Size = New System.Drawing.Size(57, 25)
    Me.cmdMode_2.TabIndex = 367
    Me.cmdMode_2.Text = "Command1"
    Me.cmdMode_2.UseVisualStyleBackColor = False
    Me.cmdMode_2.Visible = False
    '
    'cmdMode_1
    '
    Me.cmdMode_1.BackColor = System.Drawing.SystemColors.Control
    Me.cmdMode_1.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdMode_1.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdMode_1.Location = New System.Drawing.Point(558, 221)
    Me.cmdMode_1.Name = "cmdMode_1"
    Me.cmdMode_1.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdMode_1.Size = New System.Drawing.Size(57, 25)
    Me.cmdMode_1.TabIndex = 366
    Me.cmdMode_1.Text = "Command1"
    Me.cmdMode_1.UseVisualStyleBackColor = False
    Me.cmdMode_1.Visible = False
    '
    'cmdMode_0
    '
    Me.cmdMode_0.BackColor = System.Drawing.SystemColors.Control
    Me.cmdMode_0.Cursor = System.Windows.Forms.Cursors.Default
    Me.cmdMode_0.ForeColor = System.Drawing.SystemColors.ControlText
    Me.cmdMode_0.Location = New System.Drawing.Point(558, 189)
    Me.cmdMode_0.Name = "cmdMode_0"
    Me.cmdMode_0.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.cmdMode_0.Size = New System.Drawing.Size(57, 25)
    Me.cmdMode_0.TabIndex = 365
    Me.cmdMode_0.Text = "Command1"
    Me.cmdMode_0.UseVisualStyleBackColor = False
    Me.cmdMode_0.Visible = False
    '
    'panDummy
    '
    Me.panDummy.Controls.Add(Me.flexAreaCalc_6)
    Me.panDummy.Controls.Add(Me.flexAreaCalc_4)
    Me.panDummy.Controls.Add(Me.flexAreaCalc_5)
    Me.panDummy.Controls.Add(Me.flexAreaCalc_3)
    Me.panDummy.Controls.Add(Me.flexAreaCalc_2)
    Me.panDummy.Controls.Add(Me.flexAreaCalc_1)
    Me.panDummy.Location = New System.Drawing.Point(490, 232)
    Me.panDummy.Name = "panDummy"
    Me.panDummy.Size = New System.Drawing.Size(299, 189)
    Me.panDummy.TabIndex = 368
    Me.panDummy.Visible = False
    '
    'flexAreaCalc_6
    '
    Me.flexAreaCalc_6.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
    Me.flexAreaCalc_6.AllowEditing = False
    Me.flexAreaCalc_6.ColumnInfo = resources.GetString("flexAreaCalc_6.ColumnInfo")
    Me.flexAreaCalc_6.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
    Me.flexAreaCalc_6.Location = New System.Drawing.Point(191, 39)
    Me.flexAreaCalc_6.Name = "flexAreaCalc_6"
    Me.flexAreaCalc_6.Rows.Count = 3
    Me.flexAreaCalc_6.Rows.DefaultSize = 19
    Me.flexAreaCalc_6.Size = New System.Drawing.Size(90, 47)
    Me.flexAreaCalc_6.StyleInfo = resources.GetString("flexAreaCalc_6.StyleInfo")
    Me.flexAreaCalc_6.TabIndex = 520
    Me.flexAreaCalc_6.Visible = False
    '
    'flexAreaCalc_4
    '
    Me.flexAreaCalc_4.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
    Me.flexAreaCalc_4.AllowEditing = False
    Me.flexAreaCalc_4.ColumnInfo = resources.GetString("flexAreaCalc_4.ColumnInfo")
    Me.flexAreaCalc_4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
    Me.flexAreaCalc_4.Location = New System.Drawing.Point(84, 39)
    Me.flexAreaCalc_4.Name = "flexAreaCalc_4"
    Me.flexAreaCalc_4.Rows.Count = 3
    Me.flexAreaCalc_4.Rows.DefaultSize = 19
    Me.flexAreaCalc_4.Size = New System.Drawing.Size(90, 47)
    Me.flexAreaCalc_4.StyleInfo = resources.GetString("flexAreaCalc_4.StyleInfo")
    Me.flexAreaCalc_4.TabIndex = 518
    Me.flexAreaCalc_4.Visible = False
    '
    'flexAreaCalc_5
    '
    Me.flexAreaCalc_5.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
    Me.flexAreaCalc_5.AllowEditing = False
    Me.flexAreaCalc_5.ColumnInfo = resources.GetString("flexAreaCalc_5.ColumnInfo")
    Me.flexAreaCalc_5.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
    Me.flexAreaCalc_5.Location = New System.Drawing.Point(126, 44)
    Me.flexAreaCalc_5.Name = "flexAreaCalc_5"
    Me.flexAreaCalc_5.Rows.Count = 3
    Me.flexAreaCalc_5.Rows.DefaultSize = 19
    Me.flexAreaCalc_5.Size = New System.Drawing.Size(90, 47)
    Me.flexAreaCalc_5.StyleInfo = resources.GetString("flexAreaCalc_5.StyleInfo")
    Me.flexAreaCalc_5.TabIndex = 519
    Me.flexAreaCalc_5.Visible = False
    '
    'flexAreaCalc_3
    '
    Me.flexAreaCalc_3.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
    Me.flexAreaCalc_3.AllowEditing = False
    Me.flexAreaCalc_3.ColumnInfo = resources.GetString("flexAreaCalc_3.ColumnInfo")
    Me.flexAreaCalc_3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
    Me.flexAreaCalc_3.Location = New System.Drawing.Point(30, 31)
    Me.flexAreaCalc_3.Name = "flexAreaCalc_3"
    Me.flexAreaCalc_3.Rows.Count = 3
    Me.flexAreaCalc_3.Rows.DefaultSize = 19
    Me.flexAreaCalc_3.Size = New System.Drawing.Size(90, 47)
    Me.flexAreaCalc_3.StyleInfo = resources.GetString("flexAreaCalc_3.StyleInfo")
    Me.flexAreaCalc_3.TabIndex = 517
    Me.flexAreaCalc_3.Visible = False
    '
    'flexAreaCalc_2
    '
    Me.flexAreaCalc_2.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
    Me.flexAreaCalc_2.AllowEditing = False
    Me.flexAreaCalc_2.ColumnInfo = resources.GetString("flexAreaCalc_2.ColumnInfo")
    Me.flexAreaCalc_2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
    Me.flexAreaCalc_2.Location = New System.Drawing.Point(-12, 27)
    Me.flexAreaCalc_2.Name = "flexAreaCalc_2"
    Me.flexAreaCalc_2.Rows.Count = 3
    Me.flexAreaCalc_2.Rows.DefaultSize = 19
    Me.flexAreaCalc_2.Size = New System.Drawing.Size(90, 47)
    Me.flexAreaCalc_2.StyleInfo = resources.GetString("flexAreaCalc_2.StyleInfo")
    Me.flexAreaCalc_2.TabIndex = 516
    Me.flexAreaCalc_2.Visible = False
    '
    'flexAreaCalc_1
    '
    Me.flexAreaCalc_1.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
    Me.flexAreaCalc_1.AllowEditing = False
    Me.flexAreaCalc_1.ColumnInfo = resources.GetString("flexAreaCalc_1.ColumnInfo")
    Me.flexAreaCalc_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
    Me.flexAreaCalc_1.Location = New System.Drawing.Point(-44, 27)
    Me.flexAreaCalc_1.Name = "flexAreaCalc_1"
    Me.flexAreaCalc_1.Rows.Count = 3
    Me.flexAreaCalc_1.Rows.DefaultSize = 19
    Me.flexAreaCalc_1.Size = New System.Drawing.Size(90, 47)
    Me.flexAreaCalc_1.StyleInfo = resources.GetString("flexAreaCalc_1.StyleInfo")
    Me.flexAreaCalc_1.TabIndex = 515
    Me.flexAreaCalc_1.Visible = False
    '
    'flexSystem
    '
    Me.flexSystem.ColumnInfo = "2,1,0,0,0,80,Columns:"
    Me.flexSystem.Location = New System.Drawing.Point(833, 328)
    Me.flexSystem.Name = "flexSystem"
    Me.flexSystem.Rows.Count = 2
    Me.flexSystem.Rows.DefaultSize = 16
    Me.flexSystem.Size = New System.Drawing.Size(122, 38)
    Me.flexSystem.TabIndex = 369
    Me.flexSystem.Visible = False
    '
    'cboNotchKAll
    '
    Me.cboNotchKAll.FormattingEnabled = True
    Me.cboNotchKAll.Location = New System.Drawing.Point(903, 252)
    Me.cboNotchKAll.Name = "cboNotchKAll"
    Me.cboNotchKAll.Size = New System.Drawing.Size(22, 20)
    Me.cboNotchKAll.TabIndex = 370
    Me.cboNotchKAll.Visible = False
    '
    'lstNotch10
    '
    Me.lstNotch10.FormattingEnabled = True
    Me.lstNotch10.ItemHeight = 12
    Me.lstNotch10.Location = New System.Drawing.Point(922, 427)
    Me.lstNotch10.Name = "lstNotch10"
    Me.lstNotch10.Size = New System.Drawing.Size(16, 16)
    Me.lstNotch10.TabIndex = 371
    Me.lstNotch10.Visible = False
    '
    'flexBuzaiVHS
    '
    Me.flexBuzaiVHS.ColumnInfo = "2,1,0,0,0,80,Columns:"
    Me.flexBuzaiVHS.Location = New System.Drawing.Point(388, 383)
    Me.flexBuzaiVHS.Name = "flexBuzaiVHS"
    Me.flexBuzaiVHS.Rows.Count = 2
    Me.flexBuzaiVHS.Rows.DefaultSize = 16
    Me.flexBuzaiVHS.Size = New System.Drawing.Size(122, 38)
    Me.flexBuzaiVHS.TabIndex = 372
    Me.flexBuzaiVHS.Visible = False
    '
    'flexBuzaiKitchen
    '
    Me.flexBuzaiKitchen.ColumnInfo = "2,1,0,0,0,80,Columns:"
    Me.flexBuzaiKitchen.Location = New System.Drawing.Point(388, 439)
    Me.flexBuzaiKitchen.Name = "flexBuzaiKitchen"
    Me.flexBuzaiKitchen.Rows.Count = 2
    Me.flexBuzaiKitchen.Rows.DefaultSize = 16
    Me.flexBuzaiKitchen.Size = New System.Drawing.Size(122, 38)
    Me.flexBuzaiKitchen.TabIndex = 373
    Me.flexBuzaiKitchen.Visible = False
    '
    'frmMain
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
    Me.ClientSize = New System.Drawing.Size(1017, 564)
    Me.ControlBox = False
    Me.Controls.Add(Me.flexBuzaiKitchen)
    Me.Controls.Add(Me.flexBuzaiVHS)
    Me.Controls.Add(Me.lstNotch10)
    Me.Controls.Add(Me.cboNotchKAll)
    Me.Controls.Add(Me.flexSystem)
    Me.Controls.Add(Me.panDummy)
    Me.Controls.Add(Me.cmdMode_2)
    Me.Controls.Add(Me.cmdMode_1)
    Me.Controls.Add(Me.cmdMode_0)
    Me.Controls.Add(Me.lstRoom2)
    Me.Controls.Add(Me.lstNotchOnOff)
    Me.Controls.Add(Me.lstFloor)
    Me.Controls.Add(Me.lblD4_1)
    Me.Controls.Add(Me.lblD4_0)
    Me.Controls.Add(Me.lblD3_1)
    Me.Controls.Add(Me.lblD3_0)
    Me.Controls.Add(Me.lblD2_1)
    Me.Controls.Add(Me.lblD1_1)
    Me.Controls.Add(Me.lblD2_0)
    Me.Controls.Add(Me.lblD1_0)
    Me.Controls.Add(Me.cmdSA)
    Me.Controls.Add(Me.cmdRA)
    Me.Controls.Add(Me.cboNotch)
    Me.Controls.Add(Me.flexDuctC)
    Me.Controls.Add(Me.flexConn)
    Me.Controls.Add(Me.flexEneCalcSheet)
    Me.Controls.Add(Me.flexAreaCalc)
    Me.Controls.Add(Me.flexRoom)
    Me.Controls.Add(Me.flexDuctB)
    Me.Controls.Add(Me.flexDuctA)
    Me.Controls.Add(Me.flexBuzai)
    Me.Controls.Add(Me.flexSystem2)
    Me.Controls.Add(Me.flexOther)
    Me.Controls.Add(Me.flexSelect)
    Me.Controls.Add(Me.flexRoomCalc)
    Me.Controls.Add(Me.fraSyori)
    Me.Cursor = System.Windows.Forms.Cursors.Default
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.Location = New System.Drawing.Point(11, 30)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "frmMain"
    Me.RightToLeft = System.Windows.Forms.RightToLeft.No
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
    Me.Text = "換気計算書"
    Me.fraSyori.ResumeLayout(False)
    Me.fraSyori.PerformLayout()
    CType(Me.flexRoomCalc, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.flexSelect, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.flexOther, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.flexSystem2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.flexBuzai, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.flexDuctA, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.flexDuctB, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.flexRoom, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.flexAreaCalc, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.flexEneCalcSheet, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.flexConn, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.flexDuctC, System.ComponentModel.ISupportInitialize).EndInit()
    Me.panDummy.ResumeLayout(False)
    CType(Me.flexAreaCalc_6, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.flexAreaCalc_4, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.flexAreaCalc_5, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.flexAreaCalc_3, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.flexAreaCalc_2, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.flexAreaCalc_1, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.flexSystem, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.flexBuzaiVHS, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.flexBuzaiKitchen, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

End Sub
#End Region 
End Class
