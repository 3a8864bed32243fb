Imports C1.Win.C1FlexGrid

Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "

    ' メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    ' Windows フォーム デザイナを使用して変更できます。  
    ' コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.cmdMode_2 = New System.Windows.Forms.Button
        Me.cmdMode_1 = New System.Windows.Forms.Button
        Me.cmdMode_0 = New System.Windows.Forms.Button
        Me.picPQ_1 = New System.Windows.Forms.PictureBox
        Me.picPQ_0 = New System.Windows.Forms.PictureBox
        Me.fraSyori = New System.Windows.Forms.GroupBox
        Me.lblSw = New System.Windows.Forms.Label
        Me.lblSyori = New System.Windows.Forms.Label
        Me.flexSelect = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flexOther = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.fraRASA = New System.Windows.Forms.GroupBox
        Me.optRASA_1 = New System.Windows.Forms.RadioButton
        Me.optRASA_0 = New System.Windows.Forms.RadioButton
        Me.lstFloor = New System.Windows.Forms.ListBox
        Me.lstRoom2 = New System.Windows.Forms.ListBox
        Me.cboNotch = New System.Windows.Forms.ComboBox
        Me.flexBuzai = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flexRoom = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flexDuctB = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flexDuctA = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flexSystem2 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.PanelSyousai = New System.Windows.Forms.Panel
        Me.PanelPQ = New System.Windows.Forms.Panel
        Me.lstNotch10 = New System.Windows.Forms.ListBox
        Me.cboNotchKAll = New System.Windows.Forms.ComboBox
        Me.flexSystem = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flexAreaCalcArea_6 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flexAreaCalcArea_5 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flexAreaCalcArea_4 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flexAreaCalcArea_3 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flexAreaCalcArea_2 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flexAreaCalcArea_1 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.lstNotchOnOff = New System.Windows.Forms.ListBox
        Me.cmdNoti_9 = New System.Windows.Forms.Button
        Me.cmdNoti_8 = New System.Windows.Forms.Button
        Me.txtCalQ = New System.Windows.Forms.TextBox
        Me.PanelKanki = New System.Windows.Forms.Panel
        Me.C1FlexGrid1 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.lblMsg = New System.Windows.Forms.Label
        Me.lblStatic12_1 = New System.Windows.Forms.Label
        Me.lblStatic12_0 = New System.Windows.Forms.Label
        Me.lblStatic12_6 = New System.Windows.Forms.Label
        Me.lblStatic12_2 = New System.Windows.Forms.Label
        Me.lblD2_1 = New System.Windows.Forms.Label
        Me.lblKekkaD_5 = New System.Windows.Forms.Label
        Me.lblD3_1 = New System.Windows.Forms.Label
        Me.lblD1_1 = New System.Windows.Forms.Label
        Me.lblD4_1 = New System.Windows.Forms.Label
        Me.lblKekkaD_7 = New System.Windows.Forms.Label
        Me.lblKekkaD_6 = New System.Windows.Forms.Label
        Me.lblKekkaD_4 = New System.Windows.Forms.Label
        Me.lblD2_0 = New System.Windows.Forms.Label
        Me.lblKekkaD_1 = New System.Windows.Forms.Label
        Me.lblD3_0 = New System.Windows.Forms.Label
        Me.lblD1_0 = New System.Windows.Forms.Label
        Me.lblD4_0 = New System.Windows.Forms.Label
        Me.lblKekkaD_3 = New System.Windows.Forms.Label
        Me.lblKekkaD_2 = New System.Windows.Forms.Label
        Me.lblKekkaD_0 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.ListBox2 = New System.Windows.Forms.ListBox
        Me.C1FlexGrid2 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.C1FlexGrid3 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.lblQ0 = New System.Windows.Forms.Label
        Me.lblHinban = New System.Windows.Forms.Label
        Me.flexPQPoint = New System.Windows.Forms.DataGridView
        Me.cmbFlex = New System.Windows.Forms.ComboBox
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmdNoti_7 = New System.Windows.Forms.Button
        Me.cmdNoti_6 = New System.Windows.Forms.Button
        Me.cmdNoti_5 = New System.Windows.Forms.Button
        Me.cmdNoti_4 = New System.Windows.Forms.Button
        Me.cmdNoti_3 = New System.Windows.Forms.Button
        Me.cmdNoti_2 = New System.Windows.Forms.Button
        Me.cmdNoti_1 = New System.Windows.Forms.Button
        Me.cmdNoti_0 = New System.Windows.Forms.Button
        Me.flexAreaCalc = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flexConn = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flexPoint = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.lblQ1 = New System.Windows.Forms.Label
        Me.lblP1 = New System.Windows.Forms.Label
        Me.lblDuct = New System.Windows.Forms.Label
        Me.flexRA1 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flexRA0 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.cmdSA = New System.Windows.Forms.Button
        Me.cmdRA = New System.Windows.Forms.Button
        Me.flexRA = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.picPQ = New System.Windows.Forms.PictureBox
        Me.flexRoomCalc = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flexDuctC = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flexBuzaiYuatu = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flexBuzaiVHS = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flexBuzaiKitchen = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flexDuctConnect = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flexZumen = New System.Windows.Forms.DataGridView
        Me.flexS15 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flexRA99 = New C1.Win.C1FlexGrid.C1FlexGrid
        CType(Me.picPQ_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPQ_0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraSyori.SuspendLayout()
        CType(Me.flexSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexOther, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.fraRASA.SuspendLayout()
        CType(Me.flexBuzai, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexRoom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexDuctB, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexDuctA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexSystem2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelSyousai.SuspendLayout()
        Me.PanelPQ.SuspendLayout()
        CType(Me.flexSystem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexAreaCalcArea_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexAreaCalcArea_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexAreaCalcArea_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexAreaCalcArea_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexAreaCalcArea_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexAreaCalcArea_1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelKanki.SuspendLayout()
        CType(Me.C1FlexGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.C1FlexGrid2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1FlexGrid3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexPQPoint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexAreaCalc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexConn, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexPoint, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexRA1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexRA0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexRA, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPQ, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexRoomCalc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexDuctC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexBuzaiYuatu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexBuzaiVHS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexBuzaiKitchen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexDuctConnect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexZumen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexS15, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexRA99, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdMode_2
        '
        Me.cmdMode_2.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMode_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMode_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMode_2.Location = New System.Drawing.Point(48, 368)
        Me.cmdMode_2.Name = "cmdMode_2"
        Me.cmdMode_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMode_2.Size = New System.Drawing.Size(57, 25)
        Me.cmdMode_2.TabIndex = 97
        Me.cmdMode_2.Text = "Command1"
        Me.cmdMode_2.UseVisualStyleBackColor = False
        Me.cmdMode_2.Visible = False
        '
        'cmdMode_1
        '
        Me.cmdMode_1.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMode_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMode_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMode_1.Location = New System.Drawing.Point(48, 336)
        Me.cmdMode_1.Name = "cmdMode_1"
        Me.cmdMode_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMode_1.Size = New System.Drawing.Size(57, 25)
        Me.cmdMode_1.TabIndex = 96
        Me.cmdMode_1.Text = "Command1"
        Me.cmdMode_1.UseVisualStyleBackColor = False
        Me.cmdMode_1.Visible = False
        '
        'cmdMode_0
        '
        Me.cmdMode_0.BackColor = System.Drawing.SystemColors.Control
        Me.cmdMode_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMode_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMode_0.Location = New System.Drawing.Point(48, 304)
        Me.cmdMode_0.Name = "cmdMode_0"
        Me.cmdMode_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMode_0.Size = New System.Drawing.Size(57, 25)
        Me.cmdMode_0.TabIndex = 95
        Me.cmdMode_0.Text = "Command1"
        Me.cmdMode_0.UseVisualStyleBackColor = False
        Me.cmdMode_0.Visible = False
        '
        'picPQ_1
        '
        Me.picPQ_1.BackColor = System.Drawing.Color.White
        Me.picPQ_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.picPQ_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picPQ_1.Location = New System.Drawing.Point(226, 40)
        Me.picPQ_1.Name = "picPQ_1"
        Me.picPQ_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picPQ_1.Size = New System.Drawing.Size(578, 345)
        Me.picPQ_1.TabIndex = 98
        Me.picPQ_1.TabStop = False
        Me.picPQ_1.Visible = False
        '
        'picPQ_0
        '
        Me.picPQ_0.BackColor = System.Drawing.Color.White
        Me.picPQ_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picPQ_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.picPQ_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picPQ_0.Location = New System.Drawing.Point(40, 272)
        Me.picPQ_0.Name = "picPQ_0"
        Me.picPQ_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picPQ_0.Size = New System.Drawing.Size(289, 345)
        Me.picPQ_0.TabIndex = 99
        Me.picPQ_0.TabStop = False
        Me.picPQ_0.Visible = False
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
        'flexSelect
        '
        Me.flexSelect.ColumnInfo = "2,1,0,0,0,80,Columns:"
        Me.flexSelect.Location = New System.Drawing.Point(324, 12)
        Me.flexSelect.Name = "flexSelect"
        Me.flexSelect.Rows.Count = 2
        Me.flexSelect.Rows.DefaultSize = 16
        Me.flexSelect.Size = New System.Drawing.Size(151, 44)
        Me.flexSelect.TabIndex = 101
        Me.flexSelect.Visible = False
        '
        'flexOther
        '
        Me.flexOther.ColumnInfo = "2,1,0,0,0,80,Columns:"
        Me.flexOther.Location = New System.Drawing.Point(341, 75)
        Me.flexOther.Name = "flexOther"
        Me.flexOther.Rows.Count = 2
        Me.flexOther.Rows.DefaultSize = 16
        Me.flexOther.Size = New System.Drawing.Size(122, 38)
        Me.flexOther.TabIndex = 102
        Me.flexOther.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.fraRASA)
        Me.GroupBox1.Controls.Add(Me.lstFloor)
        Me.GroupBox1.Controls.Add(Me.lstRoom2)
        Me.GroupBox1.Controls.Add(Me.cboNotch)
        Me.GroupBox1.Controls.Add(Me.flexBuzai)
        Me.GroupBox1.Controls.Add(Me.flexRoom)
        Me.GroupBox1.Controls.Add(Me.flexDuctB)
        Me.GroupBox1.Controls.Add(Me.flexDuctA)
        Me.GroupBox1.Controls.Add(Me.flexSystem2)
        Me.GroupBox1.Location = New System.Drawing.Point(658, 18)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(210, 391)
        Me.GroupBox1.TabIndex = 104
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "GroupBox1"
        Me.GroupBox1.Visible = False
        '
        'fraRASA
        '
        Me.fraRASA.BackColor = System.Drawing.Color.Transparent
        Me.fraRASA.Controls.Add(Me.optRASA_1)
        Me.fraRASA.Controls.Add(Me.optRASA_0)
        Me.fraRASA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraRASA.Location = New System.Drawing.Point(21, 163)
        Me.fraRASA.Name = "fraRASA"
        Me.fraRASA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraRASA.Size = New System.Drawing.Size(169, 65)
        Me.fraRASA.TabIndex = 112
        Me.fraRASA.TabStop = False
        Me.fraRASA.Text = "機器風量切替"
        Me.fraRASA.Visible = False
        '
        'optRASA_1
        '
        Me.optRASA_1.BackColor = System.Drawing.Color.Transparent
        Me.optRASA_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRASA_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRASA_1.Location = New System.Drawing.Point(88, 32)
        Me.optRASA_1.Name = "optRASA_1"
        Me.optRASA_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRASA_1.Size = New System.Drawing.Size(67, 17)
        Me.optRASA_1.TabIndex = 73
        Me.optRASA_1.TabStop = True
        Me.optRASA_1.Text = "排気側"
        Me.optRASA_1.UseVisualStyleBackColor = False
        '
        'optRASA_0
        '
        Me.optRASA_0.BackColor = System.Drawing.Color.Transparent
        Me.optRASA_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRASA_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRASA_0.Location = New System.Drawing.Point(16, 32)
        Me.optRASA_0.Name = "optRASA_0"
        Me.optRASA_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRASA_0.Size = New System.Drawing.Size(67, 17)
        Me.optRASA_0.TabIndex = 72
        Me.optRASA_0.TabStop = True
        Me.optRASA_0.Text = "給気側"
        Me.optRASA_0.UseVisualStyleBackColor = False
        '
        'lstFloor
        '
        Me.lstFloor.FormattingEnabled = True
        Me.lstFloor.ItemHeight = 12
        Me.lstFloor.Location = New System.Drawing.Point(39, 315)
        Me.lstFloor.Name = "lstFloor"
        Me.lstFloor.Size = New System.Drawing.Size(14, 28)
        Me.lstFloor.TabIndex = 111
        '
        'lstRoom2
        '
        Me.lstRoom2.FormattingEnabled = True
        Me.lstRoom2.ItemHeight = 12
        Me.lstRoom2.Location = New System.Drawing.Point(177, 303)
        Me.lstRoom2.Name = "lstRoom2"
        Me.lstRoom2.Size = New System.Drawing.Size(15, 40)
        Me.lstRoom2.TabIndex = 110
        '
        'cboNotch
        '
        Me.cboNotch.FormattingEnabled = True
        Me.cboNotch.Location = New System.Drawing.Point(90, 327)
        Me.cboNotch.Name = "cboNotch"
        Me.cboNotch.Size = New System.Drawing.Size(55, 20)
        Me.cboNotch.TabIndex = 109
        Me.cboNotch.Visible = False
        '
        'flexBuzai
        '
        Me.flexBuzai.ColumnInfo = "2,1,0,0,0,80,Columns:"
        Me.flexBuzai.Location = New System.Drawing.Point(53, 10)
        Me.flexBuzai.Name = "flexBuzai"
        Me.flexBuzai.Rows.Count = 2
        Me.flexBuzai.Rows.DefaultSize = 16
        Me.flexBuzai.Size = New System.Drawing.Size(151, 44)
        Me.flexBuzai.TabIndex = 108
        Me.flexBuzai.Visible = False
        '
        'flexRoom
        '
        Me.flexRoom.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexRoom.AllowEditing = False
        Me.flexRoom.ColumnInfo = resources.GetString("flexRoom.ColumnInfo")
        Me.flexRoom.Location = New System.Drawing.Point(-45, 95)
        Me.flexRoom.Name = "flexRoom"
        Me.flexRoom.Rows.DefaultSize = 16
        Me.flexRoom.Size = New System.Drawing.Size(300, 201)
        Me.flexRoom.TabIndex = 107
        Me.flexRoom.Visible = False
        '
        'flexDuctB
        '
        Me.flexDuctB.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexDuctB.AllowEditing = False
        Me.flexDuctB.ColumnInfo = resources.GetString("flexDuctB.ColumnInfo")
        Me.flexDuctB.Location = New System.Drawing.Point(-236, 95)
        Me.flexDuctB.Name = "flexDuctB"
        Me.flexDuctB.Rows.DefaultSize = 16
        Me.flexDuctB.Size = New System.Drawing.Size(682, 200)
        Me.flexDuctB.TabIndex = 106
        Me.flexDuctB.Visible = False
        '
        'flexDuctA
        '
        Me.flexDuctA.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexDuctA.AllowEditing = False
        Me.flexDuctA.ColumnInfo = resources.GetString("flexDuctA.ColumnInfo")
        Me.flexDuctA.Location = New System.Drawing.Point(-200, 95)
        Me.flexDuctA.Name = "flexDuctA"
        Me.flexDuctA.Rows.DefaultSize = 16
        Me.flexDuctA.Size = New System.Drawing.Size(610, 200)
        Me.flexDuctA.TabIndex = 105
        Me.flexDuctA.Visible = False
        '
        'flexSystem2
        '
        Me.flexSystem2.ColumnInfo = "2,1,0,0,0,80,Columns:"
        Me.flexSystem2.Location = New System.Drawing.Point(16, 22)
        Me.flexSystem2.Name = "flexSystem2"
        Me.flexSystem2.Rows.Count = 2
        Me.flexSystem2.Rows.DefaultSize = 16
        Me.flexSystem2.Size = New System.Drawing.Size(151, 44)
        Me.flexSystem2.TabIndex = 104
        Me.flexSystem2.Visible = False
        '
        'PanelSyousai
        '
        Me.PanelSyousai.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.PanelSyousai.Controls.Add(Me.PanelPQ)
        Me.PanelSyousai.Controls.Add(Me.flexAreaCalc)
        Me.PanelSyousai.Controls.Add(Me.flexConn)
        Me.PanelSyousai.Controls.Add(Me.flexPoint)
        Me.PanelSyousai.Controls.Add(Me.lblQ1)
        Me.PanelSyousai.Controls.Add(Me.lblP1)
        Me.PanelSyousai.Controls.Add(Me.lblDuct)
        Me.PanelSyousai.Controls.Add(Me.flexRA1)
        Me.PanelSyousai.Controls.Add(Me.flexRA0)
        Me.PanelSyousai.Controls.Add(Me.cmdSA)
        Me.PanelSyousai.Controls.Add(Me.cmdRA)
        Me.PanelSyousai.Controls.Add(Me.flexRA)
        Me.PanelSyousai.Location = New System.Drawing.Point(500, 1)
        Me.PanelSyousai.Name = "PanelSyousai"
        Me.PanelSyousai.Size = New System.Drawing.Size(757, 586)
        Me.PanelSyousai.TabIndex = 337
        Me.PanelSyousai.Visible = False
        '
        'PanelPQ
        '
        Me.PanelPQ.BackColor = System.Drawing.Color.Transparent
        Me.PanelPQ.Controls.Add(Me.lstNotch10)
        Me.PanelPQ.Controls.Add(Me.cboNotchKAll)
        Me.PanelPQ.Controls.Add(Me.flexSystem)
        Me.PanelPQ.Controls.Add(Me.flexAreaCalcArea_6)
        Me.PanelPQ.Controls.Add(Me.flexAreaCalcArea_5)
        Me.PanelPQ.Controls.Add(Me.flexAreaCalcArea_4)
        Me.PanelPQ.Controls.Add(Me.flexAreaCalcArea_3)
        Me.PanelPQ.Controls.Add(Me.flexAreaCalcArea_2)
        Me.PanelPQ.Controls.Add(Me.flexAreaCalcArea_1)
        Me.PanelPQ.Controls.Add(Me.lstNotchOnOff)
        Me.PanelPQ.Controls.Add(Me.cmdNoti_9)
        Me.PanelPQ.Controls.Add(Me.cmdNoti_8)
        Me.PanelPQ.Controls.Add(Me.txtCalQ)
        Me.PanelPQ.Controls.Add(Me.PanelKanki)
        Me.PanelPQ.Controls.Add(Me.lblQ0)
        Me.PanelPQ.Controls.Add(Me.lblHinban)
        Me.PanelPQ.Controls.Add(Me.flexPQPoint)
        Me.PanelPQ.Controls.Add(Me.cmbFlex)
        Me.PanelPQ.Controls.Add(Me.ComboBox1)
        Me.PanelPQ.Controls.Add(Me.PictureBox1)
        Me.PanelPQ.Controls.Add(Me.Label6)
        Me.PanelPQ.Controls.Add(Me.Label5)
        Me.PanelPQ.Controls.Add(Me.Label1)
        Me.PanelPQ.Controls.Add(Me.Label2)
        Me.PanelPQ.Controls.Add(Me.Label4)
        Me.PanelPQ.Controls.Add(Me.Label3)
        Me.PanelPQ.Controls.Add(Me.cmdNoti_7)
        Me.PanelPQ.Controls.Add(Me.cmdNoti_6)
        Me.PanelPQ.Controls.Add(Me.cmdNoti_5)
        Me.PanelPQ.Controls.Add(Me.cmdNoti_4)
        Me.PanelPQ.Controls.Add(Me.cmdNoti_3)
        Me.PanelPQ.Controls.Add(Me.cmdNoti_2)
        Me.PanelPQ.Controls.Add(Me.cmdNoti_1)
        Me.PanelPQ.Controls.Add(Me.cmdNoti_0)
        Me.PanelPQ.Location = New System.Drawing.Point(200, 0)
        Me.PanelPQ.Name = "PanelPQ"
        Me.PanelPQ.Size = New System.Drawing.Size(400, 586)
        Me.PanelPQ.TabIndex = 19
        '
        'lstNotch10
        '
        Me.lstNotch10.FormattingEnabled = True
        Me.lstNotch10.ItemHeight = 12
        Me.lstNotch10.Location = New System.Drawing.Point(267, 52)
        Me.lstNotch10.Name = "lstNotch10"
        Me.lstNotch10.Size = New System.Drawing.Size(27, 16)
        Me.lstNotch10.TabIndex = 375
        Me.lstNotch10.Visible = False
        '
        'cboNotchKAll
        '
        Me.cboNotchKAll.FormattingEnabled = True
        Me.cboNotchKAll.Location = New System.Drawing.Point(252, 26)
        Me.cboNotchKAll.Name = "cboNotchKAll"
        Me.cboNotchKAll.Size = New System.Drawing.Size(38, 20)
        Me.cboNotchKAll.TabIndex = 374
        Me.cboNotchKAll.Visible = False
        '
        'flexSystem
        '
        Me.flexSystem.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexSystem.Location = New System.Drawing.Point(109, 318)
        Me.flexSystem.Name = "flexSystem"
        Me.flexSystem.Rows.DefaultSize = 16
        Me.flexSystem.Size = New System.Drawing.Size(54, 61)
        Me.flexSystem.TabIndex = 373
        Me.flexSystem.Visible = False
        '
        'flexAreaCalcArea_6
        '
        Me.flexAreaCalcArea_6.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexAreaCalcArea_6.Location = New System.Drawing.Point(19, 441)
        Me.flexAreaCalcArea_6.Name = "flexAreaCalcArea_6"
        Me.flexAreaCalcArea_6.Rows.DefaultSize = 16
        Me.flexAreaCalcArea_6.Size = New System.Drawing.Size(54, 61)
        Me.flexAreaCalcArea_6.TabIndex = 372
        Me.flexAreaCalcArea_6.Visible = False
        '
        'flexAreaCalcArea_5
        '
        Me.flexAreaCalcArea_5.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexAreaCalcArea_5.Location = New System.Drawing.Point(19, 413)
        Me.flexAreaCalcArea_5.Name = "flexAreaCalcArea_5"
        Me.flexAreaCalcArea_5.Rows.DefaultSize = 16
        Me.flexAreaCalcArea_5.Size = New System.Drawing.Size(54, 61)
        Me.flexAreaCalcArea_5.TabIndex = 371
        Me.flexAreaCalcArea_5.Visible = False
        '
        'flexAreaCalcArea_4
        '
        Me.flexAreaCalcArea_4.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexAreaCalcArea_4.Location = New System.Drawing.Point(32, 388)
        Me.flexAreaCalcArea_4.Name = "flexAreaCalcArea_4"
        Me.flexAreaCalcArea_4.Rows.DefaultSize = 16
        Me.flexAreaCalcArea_4.Size = New System.Drawing.Size(54, 61)
        Me.flexAreaCalcArea_4.TabIndex = 370
        Me.flexAreaCalcArea_4.Visible = False
        '
        'flexAreaCalcArea_3
        '
        Me.flexAreaCalcArea_3.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexAreaCalcArea_3.Location = New System.Drawing.Point(59, 355)
        Me.flexAreaCalcArea_3.Name = "flexAreaCalcArea_3"
        Me.flexAreaCalcArea_3.Rows.DefaultSize = 16
        Me.flexAreaCalcArea_3.Size = New System.Drawing.Size(54, 61)
        Me.flexAreaCalcArea_3.TabIndex = 369
        Me.flexAreaCalcArea_3.Visible = False
        '
        'flexAreaCalcArea_2
        '
        Me.flexAreaCalcArea_2.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexAreaCalcArea_2.Location = New System.Drawing.Point(32, 340)
        Me.flexAreaCalcArea_2.Name = "flexAreaCalcArea_2"
        Me.flexAreaCalcArea_2.Rows.DefaultSize = 16
        Me.flexAreaCalcArea_2.Size = New System.Drawing.Size(54, 61)
        Me.flexAreaCalcArea_2.TabIndex = 368
        Me.flexAreaCalcArea_2.Visible = False
        '
        'flexAreaCalcArea_1
        '
        Me.flexAreaCalcArea_1.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexAreaCalcArea_1.Location = New System.Drawing.Point(17, 320)
        Me.flexAreaCalcArea_1.Name = "flexAreaCalcArea_1"
        Me.flexAreaCalcArea_1.Rows.DefaultSize = 16
        Me.flexAreaCalcArea_1.Size = New System.Drawing.Size(54, 61)
        Me.flexAreaCalcArea_1.TabIndex = 367
        Me.flexAreaCalcArea_1.Visible = False
        '
        'lstNotchOnOff
        '
        Me.lstNotchOnOff.FormattingEnabled = True
        Me.lstNotchOnOff.ItemHeight = 12
        Me.lstNotchOnOff.Location = New System.Drawing.Point(19, 371)
        Me.lstNotchOnOff.Name = "lstNotchOnOff"
        Me.lstNotchOnOff.Size = New System.Drawing.Size(20, 40)
        Me.lstNotchOnOff.TabIndex = 340
        Me.lstNotchOnOff.Visible = False
        '
        'cmdNoti_9
        '
        Me.cmdNoti_9.Location = New System.Drawing.Point(192, 365)
        Me.cmdNoti_9.Name = "cmdNoti_9"
        Me.cmdNoti_9.Size = New System.Drawing.Size(74, 28)
        Me.cmdNoti_9.TabIndex = 339
        Me.cmdNoti_9.Text = "Button1"
        Me.cmdNoti_9.UseVisualStyleBackColor = True
        Me.cmdNoti_9.Visible = False
        '
        'cmdNoti_8
        '
        Me.cmdNoti_8.Location = New System.Drawing.Point(119, 384)
        Me.cmdNoti_8.Name = "cmdNoti_8"
        Me.cmdNoti_8.Size = New System.Drawing.Size(74, 28)
        Me.cmdNoti_8.TabIndex = 338
        Me.cmdNoti_8.Text = "Button1"
        Me.cmdNoti_8.UseVisualStyleBackColor = True
        Me.cmdNoti_8.Visible = False
        '
        'txtCalQ
        '
        Me.txtCalQ.Location = New System.Drawing.Point(267, 397)
        Me.txtCalQ.Name = "txtCalQ"
        Me.txtCalQ.Size = New System.Drawing.Size(100, 19)
        Me.txtCalQ.TabIndex = 41
        Me.txtCalQ.Visible = False
        '
        'PanelKanki
        '
        Me.PanelKanki.AutoScroll = True
        Me.PanelKanki.Controls.Add(Me.C1FlexGrid1)
        Me.PanelKanki.Controls.Add(Me.lblMsg)
        Me.PanelKanki.Controls.Add(Me.lblStatic12_1)
        Me.PanelKanki.Controls.Add(Me.lblStatic12_0)
        Me.PanelKanki.Controls.Add(Me.lblStatic12_6)
        Me.PanelKanki.Controls.Add(Me.lblStatic12_2)
        Me.PanelKanki.Controls.Add(Me.lblD2_1)
        Me.PanelKanki.Controls.Add(Me.lblKekkaD_5)
        Me.PanelKanki.Controls.Add(Me.lblD3_1)
        Me.PanelKanki.Controls.Add(Me.lblD1_1)
        Me.PanelKanki.Controls.Add(Me.lblD4_1)
        Me.PanelKanki.Controls.Add(Me.lblKekkaD_7)
        Me.PanelKanki.Controls.Add(Me.lblKekkaD_6)
        Me.PanelKanki.Controls.Add(Me.lblKekkaD_4)
        Me.PanelKanki.Controls.Add(Me.lblD2_0)
        Me.PanelKanki.Controls.Add(Me.lblKekkaD_1)
        Me.PanelKanki.Controls.Add(Me.lblD3_0)
        Me.PanelKanki.Controls.Add(Me.lblD1_0)
        Me.PanelKanki.Controls.Add(Me.lblD4_0)
        Me.PanelKanki.Controls.Add(Me.lblKekkaD_3)
        Me.PanelKanki.Controls.Add(Me.lblKekkaD_2)
        Me.PanelKanki.Controls.Add(Me.lblKekkaD_0)
        Me.PanelKanki.Controls.Add(Me.GroupBox3)
        Me.PanelKanki.Controls.Add(Me.ListBox1)
        Me.PanelKanki.Controls.Add(Me.ListBox2)
        Me.PanelKanki.Controls.Add(Me.C1FlexGrid2)
        Me.PanelKanki.Controls.Add(Me.C1FlexGrid3)
        Me.PanelKanki.Location = New System.Drawing.Point(226, 383)
        Me.PanelKanki.Name = "PanelKanki"
        Me.PanelKanki.Size = New System.Drawing.Size(756, 586)
        Me.PanelKanki.TabIndex = 337
        Me.PanelKanki.Visible = False
        '
        'C1FlexGrid1
        '
        Me.C1FlexGrid1.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.C1FlexGrid1.AllowEditing = False
        Me.C1FlexGrid1.ColumnInfo = resources.GetString("C1FlexGrid1.ColumnInfo")
        Me.C1FlexGrid1.Location = New System.Drawing.Point(500, 10)
        Me.C1FlexGrid1.Name = "C1FlexGrid1"
        Me.C1FlexGrid1.Rows.DefaultSize = 16
        Me.C1FlexGrid1.Size = New System.Drawing.Size(300, 201)
        Me.C1FlexGrid1.TabIndex = 94
        Me.C1FlexGrid1.Visible = False
        '
        'lblMsg
        '
        Me.lblMsg.BackColor = System.Drawing.Color.Azure
        Me.lblMsg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMsg.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblMsg.Font = New System.Drawing.Font("MS UI Gothic", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMsg.ForeColor = System.Drawing.Color.Fuchsia
        Me.lblMsg.Location = New System.Drawing.Point(324, 173)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(300, 200)
        Me.lblMsg.TabIndex = 93
        Me.lblMsg.Text = "換気量の再計算中！！" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　しば" & _
            "らくお待ちください。"
        Me.lblMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblMsg.Visible = False
        '
        'lblStatic12_1
        '
        Me.lblStatic12_1.AutoSize = True
        Me.lblStatic12_1.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic12_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic12_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic12_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic12_1.Location = New System.Drawing.Point(47, 234)
        Me.lblStatic12_1.Name = "lblStatic12_1"
        Me.lblStatic12_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic12_1.Size = New System.Drawing.Size(151, 13)
        Me.lblStatic12_1.TabIndex = 92
        Me.lblStatic12_1.Text = "【全館対応換気設備機器】"
        '
        'lblStatic12_0
        '
        Me.lblStatic12_0.AutoSize = True
        Me.lblStatic12_0.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic12_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic12_0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic12_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic12_0.Location = New System.Drawing.Point(47, 11)
        Me.lblStatic12_0.Name = "lblStatic12_0"
        Me.lblStatic12_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic12_0.Size = New System.Drawing.Size(160, 13)
        Me.lblStatic12_0.TabIndex = 91
        Me.lblStatic12_0.Text = "【設計風量　全館対応部分】"
        '
        'lblStatic12_6
        '
        Me.lblStatic12_6.AutoSize = True
        Me.lblStatic12_6.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic12_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic12_6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic12_6.ForeColor = System.Drawing.Color.Blue
        Me.lblStatic12_6.Location = New System.Drawing.Point(442, 456)
        Me.lblStatic12_6.Name = "lblStatic12_6"
        Me.lblStatic12_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic12_6.Size = New System.Drawing.Size(169, 15)
        Me.lblStatic12_6.TabIndex = 90
        Me.lblStatic12_6.Text = "【設計換気回数の判定】"
        '
        'lblStatic12_2
        '
        Me.lblStatic12_2.AutoSize = True
        Me.lblStatic12_2.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic12_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic12_2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic12_2.ForeColor = System.Drawing.Color.Blue
        Me.lblStatic12_2.Location = New System.Drawing.Point(-1, 456)
        Me.lblStatic12_2.Name = "lblStatic12_2"
        Me.lblStatic12_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic12_2.Size = New System.Drawing.Size(153, 15)
        Me.lblStatic12_2.TabIndex = 89
        Me.lblStatic12_2.Text = "【設計換気量の判定】"
        '
        'lblD2_1
        '
        Me.lblD2_1.BackColor = System.Drawing.Color.LightYellow
        Me.lblD2_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblD2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblD2_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblD2_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblD2_1.Location = New System.Drawing.Point(549, 493)
        Me.lblD2_1.Name = "lblD2_1"
        Me.lblD2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblD2_1.Size = New System.Drawing.Size(40, 33)
        Me.lblD2_1.TabIndex = 88
        Me.lblD2_1.Text = "≦"
        Me.lblD2_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKekkaD_5
        '
        Me.lblKekkaD_5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblKekkaD_5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKekkaD_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKekkaD_5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKekkaD_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKekkaD_5.Location = New System.Drawing.Point(549, 473)
        Me.lblKekkaD_5.Name = "lblKekkaD_5"
        Me.lblKekkaD_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKekkaD_5.Size = New System.Drawing.Size(40, 21)
        Me.lblKekkaD_5.TabIndex = 87
        Me.lblKekkaD_5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblD3_1
        '
        Me.lblD3_1.BackColor = System.Drawing.Color.LightYellow
        Me.lblD3_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblD3_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblD3_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblD3_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblD3_1.Location = New System.Drawing.Point(589, 493)
        Me.lblD3_1.Name = "lblD3_1"
        Me.lblD3_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblD3_1.Size = New System.Drawing.Size(100, 33)
        Me.lblD3_1.TabIndex = 86
        Me.lblD3_1.Text = "0.70 回/h"
        Me.lblD3_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblD1_1
        '
        Me.lblD1_1.BackColor = System.Drawing.Color.LightYellow
        Me.lblD1_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblD1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblD1_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblD1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblD1_1.Location = New System.Drawing.Point(443, 493)
        Me.lblD1_1.Name = "lblD1_1"
        Me.lblD1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblD1_1.Size = New System.Drawing.Size(107, 33)
        Me.lblD1_1.TabIndex = 85
        Me.lblD1_1.Text = "0.5 回/h"
        Me.lblD1_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblD4_1
        '
        Me.lblD4_1.BackColor = System.Drawing.Color.LightYellow
        Me.lblD4_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblD4_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblD4_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblD4_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblD4_1.Location = New System.Drawing.Point(689, 493)
        Me.lblD4_1.Name = "lblD4_1"
        Me.lblD4_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblD4_1.Size = New System.Drawing.Size(80, 33)
        Me.lblD4_1.TabIndex = 84
        Me.lblD4_1.Text = "不適合"
        Me.lblD4_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKekkaD_7
        '
        Me.lblKekkaD_7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblKekkaD_7.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKekkaD_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKekkaD_7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKekkaD_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKekkaD_7.Location = New System.Drawing.Point(689, 473)
        Me.lblKekkaD_7.Name = "lblKekkaD_7"
        Me.lblKekkaD_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKekkaD_7.Size = New System.Drawing.Size(80, 21)
        Me.lblKekkaD_7.TabIndex = 83
        Me.lblKekkaD_7.Text = "合否判定"
        Me.lblKekkaD_7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKekkaD_6
        '
        Me.lblKekkaD_6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblKekkaD_6.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKekkaD_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKekkaD_6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKekkaD_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKekkaD_6.Location = New System.Drawing.Point(589, 473)
        Me.lblKekkaD_6.Name = "lblKekkaD_6"
        Me.lblKekkaD_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKekkaD_6.Size = New System.Drawing.Size(100, 21)
        Me.lblKekkaD_6.TabIndex = 82
        Me.lblKekkaD_6.Text = "換気回数"
        Me.lblKekkaD_6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKekkaD_4
        '
        Me.lblKekkaD_4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblKekkaD_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKekkaD_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKekkaD_4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKekkaD_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKekkaD_4.Location = New System.Drawing.Point(443, 473)
        Me.lblKekkaD_4.Name = "lblKekkaD_4"
        Me.lblKekkaD_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKekkaD_4.Size = New System.Drawing.Size(107, 21)
        Me.lblKekkaD_4.TabIndex = 81
        Me.lblKekkaD_4.Text = "必要換気回数"
        Me.lblKekkaD_4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblD2_0
        '
        Me.lblD2_0.BackColor = System.Drawing.Color.LightYellow
        Me.lblD2_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblD2_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblD2_0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblD2_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblD2_0.Location = New System.Drawing.Point(148, 493)
        Me.lblD2_0.Name = "lblD2_0"
        Me.lblD2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblD2_0.Size = New System.Drawing.Size(40, 33)
        Me.lblD2_0.TabIndex = 80
        Me.lblD2_0.Text = "≦"
        Me.lblD2_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKekkaD_1
        '
        Me.lblKekkaD_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblKekkaD_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKekkaD_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKekkaD_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKekkaD_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKekkaD_1.Location = New System.Drawing.Point(148, 473)
        Me.lblKekkaD_1.Name = "lblKekkaD_1"
        Me.lblKekkaD_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKekkaD_1.Size = New System.Drawing.Size(40, 21)
        Me.lblKekkaD_1.TabIndex = 79
        Me.lblKekkaD_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblD3_0
        '
        Me.lblD3_0.BackColor = System.Drawing.Color.LightYellow
        Me.lblD3_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblD3_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblD3_0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblD3_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblD3_0.Location = New System.Drawing.Point(188, 493)
        Me.lblD3_0.Name = "lblD3_0"
        Me.lblD3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblD3_0.Size = New System.Drawing.Size(167, 33)
        Me.lblD3_0.TabIndex = 78
        Me.lblD3_0.Text = "140　m3/h"
        Me.lblD3_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblD1_0
        '
        Me.lblD1_0.BackColor = System.Drawing.Color.LightYellow
        Me.lblD1_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblD1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblD1_0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblD1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblD1_0.Location = New System.Drawing.Point(3, 493)
        Me.lblD1_0.Name = "lblD1_0"
        Me.lblD1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblD1_0.Size = New System.Drawing.Size(145, 33)
        Me.lblD1_0.TabIndex = 77
        Me.lblD1_0.Text = "122.24　m3/h"
        Me.lblD1_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblD4_0
        '
        Me.lblD4_0.BackColor = System.Drawing.Color.LightYellow
        Me.lblD4_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblD4_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblD4_0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblD4_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblD4_0.Location = New System.Drawing.Point(355, 493)
        Me.lblD4_0.Name = "lblD4_0"
        Me.lblD4_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblD4_0.Size = New System.Drawing.Size(80, 33)
        Me.lblD4_0.TabIndex = 76
        Me.lblD4_0.Text = "不適合"
        Me.lblD4_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKekkaD_3
        '
        Me.lblKekkaD_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblKekkaD_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKekkaD_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKekkaD_3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKekkaD_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKekkaD_3.Location = New System.Drawing.Point(355, 473)
        Me.lblKekkaD_3.Name = "lblKekkaD_3"
        Me.lblKekkaD_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKekkaD_3.Size = New System.Drawing.Size(80, 21)
        Me.lblKekkaD_3.TabIndex = 75
        Me.lblKekkaD_3.Text = "合否判定"
        Me.lblKekkaD_3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKekkaD_2
        '
        Me.lblKekkaD_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblKekkaD_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKekkaD_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKekkaD_2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKekkaD_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKekkaD_2.Location = New System.Drawing.Point(188, 473)
        Me.lblKekkaD_2.Name = "lblKekkaD_2"
        Me.lblKekkaD_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKekkaD_2.Size = New System.Drawing.Size(167, 21)
        Me.lblKekkaD_2.TabIndex = 74
        Me.lblKekkaD_2.Text = "機器毎設計換気量合計"
        Me.lblKekkaD_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKekkaD_0
        '
        Me.lblKekkaD_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblKekkaD_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKekkaD_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKekkaD_0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKekkaD_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKekkaD_0.Location = New System.Drawing.Point(3, 473)
        Me.lblKekkaD_0.Name = "lblKekkaD_0"
        Me.lblKekkaD_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKekkaD_0.Size = New System.Drawing.Size(145, 21)
        Me.lblKekkaD_0.TabIndex = 73
        Me.lblKekkaD_0.Text = "必要換気量"
        Me.lblKekkaD_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox3.Controls.Add(Me.RadioButton1)
        Me.GroupBox3.Controls.Add(Me.RadioButton2)
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox3.Location = New System.Drawing.Point(666, 165)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GroupBox3.Size = New System.Drawing.Size(169, 65)
        Me.GroupBox3.TabIndex = 72
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "機器風量切替"
        Me.GroupBox3.Visible = False
        '
        'RadioButton1
        '
        Me.RadioButton1.BackColor = System.Drawing.Color.Transparent
        Me.RadioButton1.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButton1.Location = New System.Drawing.Point(88, 32)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RadioButton1.Size = New System.Drawing.Size(67, 17)
        Me.RadioButton1.TabIndex = 73
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "排気側"
        Me.RadioButton1.UseVisualStyleBackColor = False
        '
        'RadioButton2
        '
        Me.RadioButton2.BackColor = System.Drawing.Color.Transparent
        Me.RadioButton2.Cursor = System.Windows.Forms.Cursors.Default
        Me.RadioButton2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.RadioButton2.Location = New System.Drawing.Point(16, 32)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.RadioButton2.Size = New System.Drawing.Size(67, 17)
        Me.RadioButton2.TabIndex = 72
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "給気側"
        Me.RadioButton2.UseVisualStyleBackColor = False
        '
        'ListBox1
        '
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 12
        Me.ListBox1.Location = New System.Drawing.Point(174, 11)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(8, 16)
        Me.ListBox1.TabIndex = 25
        Me.ListBox1.Visible = False
        '
        'ListBox2
        '
        Me.ListBox2.FormattingEnabled = True
        Me.ListBox2.ItemHeight = 12
        Me.ListBox2.Location = New System.Drawing.Point(182, 5)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(10, 16)
        Me.ListBox2.TabIndex = 24
        Me.ListBox2.Visible = False
        '
        'C1FlexGrid2
        '
        Me.C1FlexGrid2.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.C1FlexGrid2.AllowEditing = False
        Me.C1FlexGrid2.ColumnInfo = resources.GetString("C1FlexGrid2.ColumnInfo")
        Me.C1FlexGrid2.Location = New System.Drawing.Point(50, 250)
        Me.C1FlexGrid2.Name = "C1FlexGrid2"
        Me.C1FlexGrid2.Rows.DefaultSize = 16
        Me.C1FlexGrid2.Size = New System.Drawing.Size(682, 200)
        Me.C1FlexGrid2.TabIndex = 23
        Me.C1FlexGrid2.Visible = False
        '
        'C1FlexGrid3
        '
        Me.C1FlexGrid3.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.C1FlexGrid3.AllowEditing = False
        Me.C1FlexGrid3.ColumnInfo = resources.GetString("C1FlexGrid3.ColumnInfo")
        Me.C1FlexGrid3.Location = New System.Drawing.Point(50, 30)
        Me.C1FlexGrid3.Name = "C1FlexGrid3"
        Me.C1FlexGrid3.Rows.DefaultSize = 16
        Me.C1FlexGrid3.Size = New System.Drawing.Size(610, 200)
        Me.C1FlexGrid3.TabIndex = 22
        Me.C1FlexGrid3.Visible = False
        '
        'lblQ0
        '
        Me.lblQ0.AutoSize = True
        Me.lblQ0.Location = New System.Drawing.Point(265, 364)
        Me.lblQ0.Name = "lblQ0"
        Me.lblQ0.Size = New System.Drawing.Size(38, 12)
        Me.lblQ0.TabIndex = 40
        Me.lblQ0.Text = "Label7"
        Me.lblQ0.Visible = False
        '
        'lblHinban
        '
        Me.lblHinban.AutoSize = True
        Me.lblHinban.Location = New System.Drawing.Point(263, 332)
        Me.lblHinban.Name = "lblHinban"
        Me.lblHinban.Size = New System.Drawing.Size(38, 12)
        Me.lblHinban.TabIndex = 39
        Me.lblHinban.Text = "Label7"
        Me.lblHinban.Visible = False
        '
        'flexPQPoint
        '
        Me.flexPQPoint.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.flexPQPoint.Location = New System.Drawing.Point(6, 5)
        Me.flexPQPoint.Name = "flexPQPoint"
        Me.flexPQPoint.RowTemplate.Height = 21
        Me.flexPQPoint.Size = New System.Drawing.Size(240, 150)
        Me.flexPQPoint.TabIndex = 38
        Me.flexPQPoint.Visible = False
        '
        'cmbFlex
        '
        Me.cmbFlex.FormattingEnabled = True
        Me.cmbFlex.Location = New System.Drawing.Point(92, 74)
        Me.cmbFlex.Name = "cmbFlex"
        Me.cmbFlex.Size = New System.Drawing.Size(36, 20)
        Me.cmbFlex.TabIndex = 36
        Me.cmbFlex.Visible = False
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(6, 28)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(232, 20)
        Me.ComboBox1.TabIndex = 35
        Me.ComboBox1.Visible = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.White
        Me.PictureBox1.Location = New System.Drawing.Point(10, 80)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(380, 241)
        Me.PictureBox1.TabIndex = 34
        Me.PictureBox1.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(192, 367)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(18, 12)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "Pa"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(194, 337)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 12)
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "m3/h"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(148, 367)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 14)
        Me.Label1.TabIndex = 31
        Me.Label1.Text = "0"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(148, 337)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 14)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "0"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(53, 367)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 12)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "最大圧力損失："
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Location = New System.Drawing.Point(63, 337)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(73, 12)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "システム風量："
        '
        'cmdNoti_7
        '
        Me.cmdNoti_7.Location = New System.Drawing.Point(151, 527)
        Me.cmdNoti_7.Name = "cmdNoti_7"
        Me.cmdNoti_7.Size = New System.Drawing.Size(74, 28)
        Me.cmdNoti_7.TabIndex = 27
        Me.cmdNoti_7.Text = "Button1"
        Me.cmdNoti_7.UseVisualStyleBackColor = True
        Me.cmdNoti_7.Visible = False
        '
        'cmdNoti_6
        '
        Me.cmdNoti_6.Location = New System.Drawing.Point(151, 489)
        Me.cmdNoti_6.Name = "cmdNoti_6"
        Me.cmdNoti_6.Size = New System.Drawing.Size(74, 28)
        Me.cmdNoti_6.TabIndex = 26
        Me.cmdNoti_6.Text = "Button1"
        Me.cmdNoti_6.UseVisualStyleBackColor = True
        Me.cmdNoti_6.Visible = False
        '
        'cmdNoti_5
        '
        Me.cmdNoti_5.Location = New System.Drawing.Point(152, 446)
        Me.cmdNoti_5.Name = "cmdNoti_5"
        Me.cmdNoti_5.Size = New System.Drawing.Size(74, 28)
        Me.cmdNoti_5.TabIndex = 25
        Me.cmdNoti_5.Text = "Button1"
        Me.cmdNoti_5.UseVisualStyleBackColor = True
        Me.cmdNoti_5.Visible = False
        '
        'cmdNoti_4
        '
        Me.cmdNoti_4.Location = New System.Drawing.Point(151, 407)
        Me.cmdNoti_4.Name = "cmdNoti_4"
        Me.cmdNoti_4.Size = New System.Drawing.Size(74, 28)
        Me.cmdNoti_4.TabIndex = 24
        Me.cmdNoti_4.Text = "Button1"
        Me.cmdNoti_4.UseVisualStyleBackColor = True
        Me.cmdNoti_4.Visible = False
        '
        'cmdNoti_3
        '
        Me.cmdNoti_3.Location = New System.Drawing.Point(55, 527)
        Me.cmdNoti_3.Name = "cmdNoti_3"
        Me.cmdNoti_3.Size = New System.Drawing.Size(74, 28)
        Me.cmdNoti_3.TabIndex = 23
        Me.cmdNoti_3.Text = "Button1"
        Me.cmdNoti_3.UseVisualStyleBackColor = True
        Me.cmdNoti_3.Visible = False
        '
        'cmdNoti_2
        '
        Me.cmdNoti_2.Location = New System.Drawing.Point(55, 489)
        Me.cmdNoti_2.Name = "cmdNoti_2"
        Me.cmdNoti_2.Size = New System.Drawing.Size(74, 28)
        Me.cmdNoti_2.TabIndex = 22
        Me.cmdNoti_2.Text = "Button1"
        Me.cmdNoti_2.UseVisualStyleBackColor = True
        Me.cmdNoti_2.Visible = False
        '
        'cmdNoti_1
        '
        Me.cmdNoti_1.Location = New System.Drawing.Point(55, 446)
        Me.cmdNoti_1.Name = "cmdNoti_1"
        Me.cmdNoti_1.Size = New System.Drawing.Size(74, 28)
        Me.cmdNoti_1.TabIndex = 21
        Me.cmdNoti_1.Text = "Button1"
        Me.cmdNoti_1.UseVisualStyleBackColor = True
        Me.cmdNoti_1.Visible = False
        '
        'cmdNoti_0
        '
        Me.cmdNoti_0.Location = New System.Drawing.Point(55, 407)
        Me.cmdNoti_0.Name = "cmdNoti_0"
        Me.cmdNoti_0.Size = New System.Drawing.Size(74, 28)
        Me.cmdNoti_0.TabIndex = 20
        Me.cmdNoti_0.Text = "Button1"
        Me.cmdNoti_0.UseVisualStyleBackColor = True
        Me.cmdNoti_0.Visible = False
        '
        'flexAreaCalc
        '
        Me.flexAreaCalc.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexAreaCalc.Location = New System.Drawing.Point(335, 337)
        Me.flexAreaCalc.Name = "flexAreaCalc"
        Me.flexAreaCalc.Rows.DefaultSize = 16
        Me.flexAreaCalc.Size = New System.Drawing.Size(58, 78)
        Me.flexAreaCalc.TabIndex = 365
        Me.flexAreaCalc.Visible = False
        '
        'flexConn
        '
        Me.flexConn.ColumnInfo = "2,1,0,0,0,80,Columns:"
        Me.flexConn.Location = New System.Drawing.Point(267, 150)
        Me.flexConn.Name = "flexConn"
        Me.flexConn.Rows.Count = 2
        Me.flexConn.Rows.DefaultSize = 16
        Me.flexConn.Size = New System.Drawing.Size(151, 44)
        Me.flexConn.TabIndex = 339
        Me.flexConn.Visible = False
        '
        'flexPoint
        '
        Me.flexPoint.ColumnInfo = "2,1,0,0,0,80,Columns:"
        Me.flexPoint.Location = New System.Drawing.Point(303, 271)
        Me.flexPoint.Name = "flexPoint"
        Me.flexPoint.Rows.Count = 2
        Me.flexPoint.Rows.DefaultSize = 16
        Me.flexPoint.Size = New System.Drawing.Size(151, 44)
        Me.flexPoint.TabIndex = 102
        Me.flexPoint.Visible = False
        '
        'lblQ1
        '
        Me.lblQ1.AutoSize = True
        Me.lblQ1.Location = New System.Drawing.Point(315, 35)
        Me.lblQ1.Name = "lblQ1"
        Me.lblQ1.Size = New System.Drawing.Size(38, 12)
        Me.lblQ1.TabIndex = 24
        Me.lblQ1.Text = "Label7"
        '
        'lblP1
        '
        Me.lblP1.AutoSize = True
        Me.lblP1.Location = New System.Drawing.Point(314, 11)
        Me.lblP1.Name = "lblP1"
        Me.lblP1.Size = New System.Drawing.Size(38, 12)
        Me.lblP1.TabIndex = 23
        Me.lblP1.Text = "Label7"
        '
        'lblDuct
        '
        Me.lblDuct.AutoSize = True
        Me.lblDuct.BackColor = System.Drawing.Color.Transparent
        Me.lblDuct.ForeColor = System.Drawing.Color.Fuchsia
        Me.lblDuct.Location = New System.Drawing.Point(315, 34)
        Me.lblDuct.Name = "lblDuct"
        Me.lblDuct.Size = New System.Drawing.Size(9, 12)
        Me.lblDuct.TabIndex = 22
        Me.lblDuct.Text = " "
        '
        'flexRA1
        '
        Me.flexRA1.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexRA1.Location = New System.Drawing.Point(27, 57)
        Me.flexRA1.Name = "flexRA1"
        Me.flexRA1.Rows.DefaultSize = 16
        Me.flexRA1.Size = New System.Drawing.Size(457, 488)
        Me.flexRA1.TabIndex = 21
        Me.flexRA1.Visible = False
        '
        'flexRA0
        '
        Me.flexRA0.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexRA0.Location = New System.Drawing.Point(27, 58)
        Me.flexRA0.Name = "flexRA0"
        Me.flexRA0.Rows.DefaultSize = 16
        Me.flexRA0.Size = New System.Drawing.Size(457, 488)
        Me.flexRA0.TabIndex = 20
        Me.flexRA0.Visible = False
        '
        'cmdSA
        '
        Me.cmdSA.Location = New System.Drawing.Point(169, 18)
        Me.cmdSA.Name = "cmdSA"
        Me.cmdSA.Size = New System.Drawing.Size(117, 19)
        Me.cmdSA.TabIndex = 3
        Me.cmdSA.Text = "SA系統詳細"
        Me.cmdSA.UseVisualStyleBackColor = True
        Me.cmdSA.Visible = False
        '
        'cmdRA
        '
        Me.cmdRA.Location = New System.Drawing.Point(27, 18)
        Me.cmdRA.Name = "cmdRA"
        Me.cmdRA.Size = New System.Drawing.Size(117, 19)
        Me.cmdRA.TabIndex = 2
        Me.cmdRA.Text = "RA系統詳細"
        Me.cmdRA.UseVisualStyleBackColor = True
        Me.cmdRA.Visible = False
        '
        'flexRA
        '
        Me.flexRA.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexRA.Location = New System.Drawing.Point(27, 58)
        Me.flexRA.Name = "flexRA"
        Me.flexRA.Rows.DefaultSize = 16
        Me.flexRA.Size = New System.Drawing.Size(457, 487)
        Me.flexRA.TabIndex = 0
        Me.flexRA.Visible = False
        '
        'picPQ
        '
        Me.picPQ.BackColor = System.Drawing.Color.White
        Me.picPQ.Cursor = System.Windows.Forms.Cursors.Default
        Me.picPQ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picPQ.Location = New System.Drawing.Point(183, 119)
        Me.picPQ.Name = "picPQ"
        Me.picPQ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picPQ.Size = New System.Drawing.Size(578, 345)
        Me.picPQ.TabIndex = 338
        Me.picPQ.TabStop = False
        Me.picPQ.Visible = False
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
        'flexDuctC
        '
        Me.flexDuctC.ColumnInfo = "2,1,0,0,0,80,Columns:"
        Me.flexDuctC.Location = New System.Drawing.Point(433, 260)
        Me.flexDuctC.Name = "flexDuctC"
        Me.flexDuctC.Rows.Count = 2
        Me.flexDuctC.Rows.DefaultSize = 16
        Me.flexDuctC.Size = New System.Drawing.Size(151, 44)
        Me.flexDuctC.TabIndex = 340
        Me.flexDuctC.Visible = False
        '
        'flexBuzaiYuatu
        '
        Me.flexBuzaiYuatu.ColumnInfo = "2,1,0,0,0,80,Columns:"
        Me.flexBuzaiYuatu.Location = New System.Drawing.Point(447, 263)
        Me.flexBuzaiYuatu.Name = "flexBuzaiYuatu"
        Me.flexBuzaiYuatu.Rows.Count = 2
        Me.flexBuzaiYuatu.Rows.DefaultSize = 16
        Me.flexBuzaiYuatu.Size = New System.Drawing.Size(122, 38)
        Me.flexBuzaiYuatu.TabIndex = 342
        Me.flexBuzaiYuatu.Visible = False
        '
        'flexBuzaiVHS
        '
        Me.flexBuzaiVHS.ColumnInfo = "2,1,0,0,0,80,Columns:"
        Me.flexBuzaiVHS.Location = New System.Drawing.Point(455, 271)
        Me.flexBuzaiVHS.Name = "flexBuzaiVHS"
        Me.flexBuzaiVHS.Rows.Count = 2
        Me.flexBuzaiVHS.Rows.DefaultSize = 16
        Me.flexBuzaiVHS.Size = New System.Drawing.Size(122, 38)
        Me.flexBuzaiVHS.TabIndex = 343
        Me.flexBuzaiVHS.Visible = False
        '
        'flexBuzaiKitchen
        '
        Me.flexBuzaiKitchen.ColumnInfo = "2,1,0,0,0,80,Columns:"
        Me.flexBuzaiKitchen.Location = New System.Drawing.Point(463, 279)
        Me.flexBuzaiKitchen.Name = "flexBuzaiKitchen"
        Me.flexBuzaiKitchen.Rows.Count = 2
        Me.flexBuzaiKitchen.Rows.DefaultSize = 16
        Me.flexBuzaiKitchen.Size = New System.Drawing.Size(122, 38)
        Me.flexBuzaiKitchen.TabIndex = 344
        Me.flexBuzaiKitchen.Visible = False
        '
        'flexDuctConnect
        '
        Me.flexDuctConnect.ColumnInfo = "2,1,0,0,0,80,Columns:"
        Me.flexDuctConnect.Location = New System.Drawing.Point(449, 276)
        Me.flexDuctConnect.Name = "flexDuctConnect"
        Me.flexDuctConnect.Rows.Count = 2
        Me.flexDuctConnect.Rows.DefaultSize = 16
        Me.flexDuctConnect.Size = New System.Drawing.Size(151, 44)
        Me.flexDuctConnect.TabIndex = 345
        Me.flexDuctConnect.Visible = False
        '
        'flexZumen
        '
        Me.flexZumen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.flexZumen.Location = New System.Drawing.Point(0, 0)
        Me.flexZumen.Name = "flexZumen"
        Me.flexZumen.RowTemplate.Height = 21
        Me.flexZumen.Size = New System.Drawing.Size(134, 49)
        Me.flexZumen.TabIndex = 346
        '
        'flexS15
        '
        Me.flexS15.ColumnInfo = "2,1,0,0,0,80,Columns:"
        Me.flexS15.Location = New System.Drawing.Point(441, 268)
        Me.flexS15.Name = "flexS15"
        Me.flexS15.Rows.Count = 2
        Me.flexS15.Rows.DefaultSize = 16
        Me.flexS15.Size = New System.Drawing.Size(151, 44)
        Me.flexS15.TabIndex = 347
        Me.flexS15.Visible = False
        '
        'flexRA99
        '
        Me.flexRA99.ColumnInfo = "2,1,0,0,0,80,Columns:"
        Me.flexRA99.Location = New System.Drawing.Point(457, 284)
        Me.flexRA99.Name = "flexRA99"
        Me.flexRA99.Rows.Count = 2
        Me.flexRA99.Rows.DefaultSize = 16
        Me.flexRA99.Size = New System.Drawing.Size(151, 44)
        Me.flexRA99.TabIndex = 348
        Me.flexRA99.Visible = False
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1017, 564)
        Me.ControlBox = False
        Me.Controls.Add(Me.flexRA99)
        Me.Controls.Add(Me.flexS15)
        Me.Controls.Add(Me.flexZumen)
        Me.Controls.Add(Me.flexDuctConnect)
        Me.Controls.Add(Me.flexBuzaiKitchen)
        Me.Controls.Add(Me.flexBuzaiVHS)
        Me.Controls.Add(Me.flexBuzaiYuatu)
        Me.Controls.Add(Me.flexDuctC)
        Me.Controls.Add(Me.flexRoomCalc)
        Me.Controls.Add(Me.PanelSyousai)
        Me.Controls.Add(Me.picPQ)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.flexOther)
        Me.Controls.Add(Me.flexSelect)
        Me.Controls.Add(Me.cmdMode_2)
        Me.Controls.Add(Me.cmdMode_1)
        Me.Controls.Add(Me.cmdMode_0)
        Me.Controls.Add(Me.picPQ_1)
        Me.Controls.Add(Me.picPQ_0)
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
        CType(Me.picPQ_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPQ_0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraSyori.ResumeLayout(False)
        Me.fraSyori.PerformLayout()
        CType(Me.flexSelect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexOther, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.fraRASA.ResumeLayout(False)
        CType(Me.flexBuzai, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexRoom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexDuctB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexDuctA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexSystem2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelSyousai.ResumeLayout(False)
        Me.PanelSyousai.PerformLayout()
        Me.PanelPQ.ResumeLayout(False)
        Me.PanelPQ.PerformLayout()
        CType(Me.flexSystem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexAreaCalcArea_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexAreaCalcArea_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexAreaCalcArea_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexAreaCalcArea_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexAreaCalcArea_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexAreaCalcArea_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelKanki.ResumeLayout(False)
        Me.PanelKanki.PerformLayout()
        CType(Me.C1FlexGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.C1FlexGrid2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1FlexGrid3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexPQPoint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexAreaCalc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexConn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexPoint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexRA1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexRA0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexRA, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPQ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexRoomCalc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexDuctC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexBuzaiYuatu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexBuzaiVHS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexBuzaiKitchen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexDuctConnect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexZumen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexS15, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexRA99, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
