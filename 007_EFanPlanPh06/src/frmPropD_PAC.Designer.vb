Partial Class frmPropD_PAC
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPropD_PAC))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.flexSetuzoku_K4 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexSetuzoku_K3 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexSetuzoku_K2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexSetuzoku_K1 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexSetuzokuBak = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexSetuzoku = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblSetuzoku = New System.Windows.Forms.Label()
        Me.chkNonUse_2 = New System.Windows.Forms.CheckBox()
        Me.chkNonUse_3 = New System.Windows.Forms.CheckBox()
        Me.chkNonUse_1 = New System.Windows.Forms.CheckBox()
        Me.chkNonUse_0 = New System.Windows.Forms.CheckBox()
        Me.lblstrLine13Rev = New System.Windows.Forms.Label()
        Me.lblstrLine13 = New System.Windows.Forms.Label()
        Me.lblShape = New System.Windows.Forms.Label()
        Me.chkSya_2 = New System.Windows.Forms.CheckBox()
        Me.chkSya_3 = New System.Windows.Forms.CheckBox()
        Me.chkSya_1 = New System.Windows.Forms.CheckBox()
        Me.chkSya_0 = New System.Windows.Forms.CheckBox()
        Me.grpColor = New System.Windows.Forms.GroupBox()
        Me.optColorCode_14 = New System.Windows.Forms.RadioButton()
        Me.optColorCode_13 = New System.Windows.Forms.RadioButton()
        Me.optColorCode_12 = New System.Windows.Forms.RadioButton()
        Me.optColorCode_11 = New System.Windows.Forms.RadioButton()
        Me.optColorCode_10 = New System.Windows.Forms.RadioButton()
        Me.optColorCode_9 = New System.Windows.Forms.RadioButton()
        Me.optColorCode_8 = New System.Windows.Forms.RadioButton()
        Me.optColorCode_7 = New System.Windows.Forms.RadioButton()
        Me.optColorCode_6 = New System.Windows.Forms.RadioButton()
        Me.optColorCode_5 = New System.Windows.Forms.RadioButton()
        Me.optColorCode_4 = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.optColorCode_3 = New System.Windows.Forms.RadioButton()
        Me.optColorCode_2 = New System.Windows.Forms.RadioButton()
        Me.optColorCode_1 = New System.Windows.Forms.RadioButton()
        Me.optColorCode_0 = New System.Windows.Forms.RadioButton()
        Me.flexSelectBuzaiBak = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmdHitu51 = New System.Windows.Forms.Button()
        Me.lblComm = New System.Windows.Forms.Label()
        Me.lblTokusyu = New System.Windows.Forms.Label()
        Me.lblKousei = New System.Windows.Forms.Label()
        Me.flexKousei = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmdSitugai = New System.Windows.Forms.Button()
        Me.lblDummy = New System.Windows.Forms.Label()
        Me.cmdBuzai = New System.Windows.Forms.Button()
        Me.lblBuzai = New System.Windows.Forms.Label()
        Me.flexSelectBuzai = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.txtKeitou = New System.Windows.Forms.TextBox()
        Me.lblKeitou = New System.Windows.Forms.Label()
        Me.lstRoomIDNew = New System.Windows.Forms.ListBox()
        Me.panZukei = New System.Windows.Forms.Panel()
        Me.picZukei = New System.Windows.Forms.PictureBox()
        Me.lstRoomID1 = New System.Windows.Forms.ListBox()
        Me.lstRoomID0 = New System.Windows.Forms.ListBox()
        Me.lstRoom1 = New System.Windows.Forms.ListBox()
        Me.lstRoom0 = New System.Windows.Forms.ListBox()
        Me.cboKobetu = New System.Windows.Forms.ComboBox()
        Me.lblKobetu = New System.Windows.Forms.Label()
        Me.lbl6 = New System.Windows.Forms.Label()
        Me.cboRoom = New System.Windows.Forms.ComboBox()
        Me.txtRoom = New System.Windows.Forms.TextBox()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.cmdHinban = New System.Windows.Forms.Button()
        Me.cboFloor = New System.Windows.Forms.ComboBox()
        Me.lblHinban = New System.Windows.Forms.Label()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.lstDuctSyu = New System.Windows.Forms.ListBox()
        Me.lblKouseiNo = New System.Windows.Forms.Label()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.flexSetuzoku_K4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexSetuzoku_K3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexSetuzoku_K2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexSetuzoku_K1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexSetuzokuBak, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexSetuzoku, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpColor.SuspendLayout()
        CType(Me.flexSelectBuzaiBak, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexKousei, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexSelectBuzai, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panZukei.SuspendLayout()
        CType(Me.picZukei, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblKouseiNo)
        Me.SplitContainer1.Panel1.Controls.Add(Me.flexSetuzoku_K4)
        Me.SplitContainer1.Panel1.Controls.Add(Me.flexSetuzoku_K3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.flexSetuzoku_K2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.flexSetuzoku_K1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.flexSetuzokuBak)
        Me.SplitContainer1.Panel1.Controls.Add(Me.flexSetuzoku)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblSetuzoku)
        Me.SplitContainer1.Panel1.Controls.Add(Me.chkNonUse_2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.chkNonUse_3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.chkNonUse_1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.chkNonUse_0)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblstrLine13Rev)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblstrLine13)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblShape)
        Me.SplitContainer1.Panel1.Controls.Add(Me.chkSya_2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.chkSya_3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.chkSya_1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.chkSya_0)
        Me.SplitContainer1.Panel1.Controls.Add(Me.grpColor)
        Me.SplitContainer1.Panel1.Controls.Add(Me.flexSelectBuzaiBak)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmdHitu51)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblComm)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblTokusyu)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblKousei)
        Me.SplitContainer1.Panel1.Controls.Add(Me.flexKousei)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmdSitugai)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblDummy)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmdBuzai)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblBuzai)
        Me.SplitContainer1.Panel1.Controls.Add(Me.flexSelectBuzai)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtKeitou)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblKeitou)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstRoomIDNew)
        Me.SplitContainer1.Panel1.Controls.Add(Me.panZukei)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstRoomID1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstRoomID0)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstRoom1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstRoom0)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboKobetu)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblKobetu)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl6)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboRoom)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtRoom)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl5)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmdHinban)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboFloor)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblHinban)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl4)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lstDuctSyu)
        Me.SplitContainer1.Size = New System.Drawing.Size(906, 470)
        Me.SplitContainer1.SplitterDistance = 435
        Me.SplitContainer1.TabIndex = 4
        Me.SplitContainer1.TabStop = False
        '
        'flexSetuzoku_K4
        '
        Me.flexSetuzoku_K4.ColumnInfo = resources.GetString("flexSetuzoku_K4.ColumnInfo")
        Me.flexSetuzoku_K4.Location = New System.Drawing.Point(749, 68)
        Me.flexSetuzoku_K4.Name = "flexSetuzoku_K4"
        Me.flexSetuzoku_K4.Rows.Count = 1
        Me.flexSetuzoku_K4.Rows.DefaultSize = 16
        Me.flexSetuzoku_K4.Size = New System.Drawing.Size(298, 32)
        Me.flexSetuzoku_K4.TabIndex = 143
        Me.flexSetuzoku_K4.Visible = False
        '
        'flexSetuzoku_K3
        '
        Me.flexSetuzoku_K3.ColumnInfo = resources.GetString("flexSetuzoku_K3.ColumnInfo")
        Me.flexSetuzoku_K3.Location = New System.Drawing.Point(749, 48)
        Me.flexSetuzoku_K3.Name = "flexSetuzoku_K3"
        Me.flexSetuzoku_K3.Rows.Count = 1
        Me.flexSetuzoku_K3.Rows.DefaultSize = 16
        Me.flexSetuzoku_K3.Size = New System.Drawing.Size(298, 32)
        Me.flexSetuzoku_K3.TabIndex = 142
        Me.flexSetuzoku_K3.Visible = False
        '
        'flexSetuzoku_K2
        '
        Me.flexSetuzoku_K2.ColumnInfo = resources.GetString("flexSetuzoku_K2.ColumnInfo")
        Me.flexSetuzoku_K2.Location = New System.Drawing.Point(749, 33)
        Me.flexSetuzoku_K2.Name = "flexSetuzoku_K2"
        Me.flexSetuzoku_K2.Rows.Count = 1
        Me.flexSetuzoku_K2.Rows.DefaultSize = 16
        Me.flexSetuzoku_K2.Size = New System.Drawing.Size(298, 32)
        Me.flexSetuzoku_K2.TabIndex = 141
        Me.flexSetuzoku_K2.Visible = False
        '
        'flexSetuzoku_K1
        '
        Me.flexSetuzoku_K1.ColumnInfo = resources.GetString("flexSetuzoku_K1.ColumnInfo")
        Me.flexSetuzoku_K1.Location = New System.Drawing.Point(758, 20)
        Me.flexSetuzoku_K1.Name = "flexSetuzoku_K1"
        Me.flexSetuzoku_K1.Rows.Count = 1
        Me.flexSetuzoku_K1.Rows.DefaultSize = 16
        Me.flexSetuzoku_K1.Size = New System.Drawing.Size(298, 32)
        Me.flexSetuzoku_K1.TabIndex = 140
        Me.flexSetuzoku_K1.Visible = False
        '
        'flexSetuzokuBak
        '
        Me.flexSetuzokuBak.ColumnInfo = resources.GetString("flexSetuzokuBak.ColumnInfo")
        Me.flexSetuzokuBak.Location = New System.Drawing.Point(775, 12)
        Me.flexSetuzokuBak.Name = "flexSetuzokuBak"
        Me.flexSetuzokuBak.Rows.Count = 1
        Me.flexSetuzokuBak.Rows.DefaultSize = 16
        Me.flexSetuzokuBak.Size = New System.Drawing.Size(298, 32)
        Me.flexSetuzokuBak.TabIndex = 139
        Me.flexSetuzokuBak.Visible = False
        '
        'flexSetuzoku
        '
        Me.flexSetuzoku.ColumnInfo = resources.GetString("flexSetuzoku.ColumnInfo")
        Me.flexSetuzoku.Location = New System.Drawing.Point(117, 240)
        Me.flexSetuzoku.Name = "flexSetuzoku"
        Me.flexSetuzoku.Rows.Count = 5
        Me.flexSetuzoku.Rows.DefaultSize = 16
        Me.flexSetuzoku.Size = New System.Drawing.Size(298, 84)
        Me.flexSetuzoku.TabIndex = 138
        '
        'lblSetuzoku
        '
        Me.lblSetuzoku.AutoSize = True
        Me.lblSetuzoku.Location = New System.Drawing.Point(61, 240)
        Me.lblSetuzoku.Name = "lblSetuzoku"
        Me.lblSetuzoku.Size = New System.Drawing.Size(47, 12)
        Me.lblSetuzoku.TabIndex = 137
        Me.lblSetuzoku.Text = "接続先："
        Me.lblSetuzoku.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkNonUse_2
        '
        Me.chkNonUse_2.AutoSize = True
        Me.chkNonUse_2.Location = New System.Drawing.Point(495, 394)
        Me.chkNonUse_2.Name = "chkNonUse_2"
        Me.chkNonUse_2.Size = New System.Drawing.Size(66, 16)
        Me.chkNonUse_2.TabIndex = 136
        Me.chkNonUse_2.Text = "未接続3"
        Me.chkNonUse_2.UseVisualStyleBackColor = True
        '
        'chkNonUse_3
        '
        Me.chkNonUse_3.AutoSize = True
        Me.chkNonUse_3.Location = New System.Drawing.Point(584, 354)
        Me.chkNonUse_3.Name = "chkNonUse_3"
        Me.chkNonUse_3.Size = New System.Drawing.Size(66, 16)
        Me.chkNonUse_3.TabIndex = 136
        Me.chkNonUse_3.Text = "未接続4"
        Me.chkNonUse_3.UseVisualStyleBackColor = True
        '
        'chkNonUse_1
        '
        Me.chkNonUse_1.AutoSize = True
        Me.chkNonUse_1.Location = New System.Drawing.Point(442, 357)
        Me.chkNonUse_1.Name = "chkNonUse_1"
        Me.chkNonUse_1.Size = New System.Drawing.Size(66, 16)
        Me.chkNonUse_1.TabIndex = 135
        Me.chkNonUse_1.Text = "未接続2"
        Me.chkNonUse_1.UseVisualStyleBackColor = True
        '
        'chkNonUse_0
        '
        Me.chkNonUse_0.AutoSize = True
        Me.chkNonUse_0.Location = New System.Drawing.Point(495, 255)
        Me.chkNonUse_0.Name = "chkNonUse_0"
        Me.chkNonUse_0.Size = New System.Drawing.Size(66, 16)
        Me.chkNonUse_0.TabIndex = 134
        Me.chkNonUse_0.Text = "未接続1"
        Me.chkNonUse_0.UseVisualStyleBackColor = True
        '
        'lblstrLine13Rev
        '
        Me.lblstrLine13Rev.AutoSize = True
        Me.lblstrLine13Rev.Location = New System.Drawing.Point(585, 32)
        Me.lblstrLine13Rev.Name = "lblstrLine13Rev"
        Me.lblstrLine13Rev.Size = New System.Drawing.Size(84, 12)
        Me.lblstrLine13Rev.TabIndex = 133
        Me.lblstrLine13Rev.Text = "lblstrLine13Rev"
        '
        'lblstrLine13
        '
        Me.lblstrLine13.AutoSize = True
        Me.lblstrLine13.Location = New System.Drawing.Point(515, 32)
        Me.lblstrLine13.Name = "lblstrLine13"
        Me.lblstrLine13.Size = New System.Drawing.Size(64, 12)
        Me.lblstrLine13.TabIndex = 132
        Me.lblstrLine13.Text = "lblstrLine13"
        '
        'lblShape
        '
        Me.lblShape.AutoSize = True
        Me.lblShape.Location = New System.Drawing.Point(461, 32)
        Me.lblShape.Name = "lblShape"
        Me.lblShape.Size = New System.Drawing.Size(48, 12)
        Me.lblShape.TabIndex = 131
        Me.lblShape.Text = "lblShape"
        '
        'chkSya_2
        '
        Me.chkSya_2.CheckAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkSya_2.Location = New System.Drawing.Point(563, 321)
        Me.chkSya_2.Name = "chkSya_2"
        Me.chkSya_2.Size = New System.Drawing.Size(57, 40)
        Me.chkSya_2.TabIndex = 130
        Me.chkSya_2.Text = "しゃ風する"
        Me.chkSya_2.UseVisualStyleBackColor = True
        '
        'chkSya_3
        '
        Me.chkSya_3.AutoSize = True
        Me.chkSya_3.Location = New System.Drawing.Point(495, 378)
        Me.chkSya_3.Name = "chkSya_3"
        Me.chkSya_3.Size = New System.Drawing.Size(72, 16)
        Me.chkSya_3.TabIndex = 130
        Me.chkSya_3.Text = "しゃ風する"
        Me.chkSya_3.UseVisualStyleBackColor = True
        '
        'chkSya_1
        '
        Me.chkSya_1.AutoSize = True
        Me.chkSya_1.Location = New System.Drawing.Point(495, 271)
        Me.chkSya_1.Name = "chkSya_1"
        Me.chkSya_1.Size = New System.Drawing.Size(72, 16)
        Me.chkSya_1.TabIndex = 129
        Me.chkSya_1.Text = "しゃ風する"
        Me.chkSya_1.UseVisualStyleBackColor = True
        '
        'chkSya_0
        '
        Me.chkSya_0.CheckAlign = System.Drawing.ContentAlignment.TopCenter
        Me.chkSya_0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkSya_0.Location = New System.Drawing.Point(421, 321)
        Me.chkSya_0.Name = "chkSya_0"
        Me.chkSya_0.Size = New System.Drawing.Size(57, 40)
        Me.chkSya_0.TabIndex = 128
        Me.chkSya_0.Text = "しゃ風する"
        Me.chkSya_0.UseVisualStyleBackColor = True
        '
        'grpColor
        '
        Me.grpColor.Controls.Add(Me.optColorCode_14)
        Me.grpColor.Controls.Add(Me.optColorCode_13)
        Me.grpColor.Controls.Add(Me.optColorCode_12)
        Me.grpColor.Controls.Add(Me.optColorCode_11)
        Me.grpColor.Controls.Add(Me.optColorCode_10)
        Me.grpColor.Controls.Add(Me.optColorCode_9)
        Me.grpColor.Controls.Add(Me.optColorCode_8)
        Me.grpColor.Controls.Add(Me.optColorCode_7)
        Me.grpColor.Controls.Add(Me.optColorCode_6)
        Me.grpColor.Controls.Add(Me.optColorCode_5)
        Me.grpColor.Controls.Add(Me.optColorCode_4)
        Me.grpColor.Controls.Add(Me.Label1)
        Me.grpColor.Controls.Add(Me.optColorCode_3)
        Me.grpColor.Controls.Add(Me.optColorCode_2)
        Me.grpColor.Controls.Add(Me.optColorCode_1)
        Me.grpColor.Controls.Add(Me.optColorCode_0)
        Me.grpColor.Location = New System.Drawing.Point(664, 257)
        Me.grpColor.Name = "grpColor"
        Me.grpColor.Size = New System.Drawing.Size(215, 158)
        Me.grpColor.TabIndex = 116
        Me.grpColor.TabStop = False
        '
        'optColorCode_14
        '
        Me.optColorCode_14.BackColor = System.Drawing.Color.FromArgb(CType(CType(108, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.optColorCode_14.Location = New System.Drawing.Point(145, 130)
        Me.optColorCode_14.Name = "optColorCode_14"
        Me.optColorCode_14.Size = New System.Drawing.Size(50, 17)
        Me.optColorCode_14.TabIndex = 14
        Me.optColorCode_14.TabStop = True
        Me.optColorCode_14.UseVisualStyleBackColor = False
        '
        'optColorCode_13
        '
        Me.optColorCode_13.BackColor = System.Drawing.Color.FromArgb(CType(CType(154, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.optColorCode_13.Location = New System.Drawing.Point(145, 105)
        Me.optColorCode_13.Name = "optColorCode_13"
        Me.optColorCode_13.Size = New System.Drawing.Size(50, 17)
        Me.optColorCode_13.TabIndex = 13
        Me.optColorCode_13.TabStop = True
        Me.optColorCode_13.UseVisualStyleBackColor = False
        '
        'optColorCode_12
        '
        Me.optColorCode_12.BackColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.optColorCode_12.Location = New System.Drawing.Point(145, 80)
        Me.optColorCode_12.Name = "optColorCode_12"
        Me.optColorCode_12.Size = New System.Drawing.Size(50, 17)
        Me.optColorCode_12.TabIndex = 12
        Me.optColorCode_12.TabStop = True
        Me.optColorCode_12.UseVisualStyleBackColor = False
        '
        'optColorCode_11
        '
        Me.optColorCode_11.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(75, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.optColorCode_11.Location = New System.Drawing.Point(145, 55)
        Me.optColorCode_11.Name = "optColorCode_11"
        Me.optColorCode_11.Size = New System.Drawing.Size(50, 17)
        Me.optColorCode_11.TabIndex = 11
        Me.optColorCode_11.TabStop = True
        Me.optColorCode_11.UseVisualStyleBackColor = False
        '
        'optColorCode_10
        '
        Me.optColorCode_10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(101, Byte), Integer), CType(CType(101, Byte), Integer))
        Me.optColorCode_10.Location = New System.Drawing.Point(145, 30)
        Me.optColorCode_10.Name = "optColorCode_10"
        Me.optColorCode_10.Size = New System.Drawing.Size(50, 17)
        Me.optColorCode_10.TabIndex = 10
        Me.optColorCode_10.TabStop = True
        Me.optColorCode_10.UseVisualStyleBackColor = False
        '
        'optColorCode_9
        '
        Me.optColorCode_9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(125, Byte), Integer))
        Me.optColorCode_9.Location = New System.Drawing.Point(80, 130)
        Me.optColorCode_9.Name = "optColorCode_9"
        Me.optColorCode_9.Size = New System.Drawing.Size(50, 17)
        Me.optColorCode_9.TabIndex = 9
        Me.optColorCode_9.TabStop = True
        Me.optColorCode_9.UseVisualStyleBackColor = False
        '
        'optColorCode_8
        '
        Me.optColorCode_8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(151, Byte), Integer), CType(CType(151, Byte), Integer))
        Me.optColorCode_8.Location = New System.Drawing.Point(80, 105)
        Me.optColorCode_8.Name = "optColorCode_8"
        Me.optColorCode_8.Size = New System.Drawing.Size(50, 17)
        Me.optColorCode_8.TabIndex = 8
        Me.optColorCode_8.TabStop = True
        Me.optColorCode_8.UseVisualStyleBackColor = False
        '
        'optColorCode_7
        '
        Me.optColorCode_7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(179, Byte), Integer), CType(CType(179, Byte), Integer))
        Me.optColorCode_7.Location = New System.Drawing.Point(80, 80)
        Me.optColorCode_7.Name = "optColorCode_7"
        Me.optColorCode_7.Size = New System.Drawing.Size(50, 17)
        Me.optColorCode_7.TabIndex = 7
        Me.optColorCode_7.TabStop = True
        Me.optColorCode_7.UseVisualStyleBackColor = False
        '
        'optColorCode_6
        '
        Me.optColorCode_6.BackColor = System.Drawing.Color.FromArgb(CType(CType(112, Byte), Integer), CType(CType(51, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.optColorCode_6.Location = New System.Drawing.Point(80, 55)
        Me.optColorCode_6.Name = "optColorCode_6"
        Me.optColorCode_6.Size = New System.Drawing.Size(50, 17)
        Me.optColorCode_6.TabIndex = 6
        Me.optColorCode_6.TabStop = True
        Me.optColorCode_6.UseVisualStyleBackColor = False
        '
        'optColorCode_5
        '
        Me.optColorCode_5.BackColor = System.Drawing.Color.FromArgb(CType(CType(168, Byte), Integer), CType(CType(76, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.optColorCode_5.Location = New System.Drawing.Point(80, 30)
        Me.optColorCode_5.Name = "optColorCode_5"
        Me.optColorCode_5.Size = New System.Drawing.Size(50, 17)
        Me.optColorCode_5.TabIndex = 5
        Me.optColorCode_5.TabStop = True
        Me.optColorCode_5.UseVisualStyleBackColor = False
        '
        'optColorCode_4
        '
        Me.optColorCode_4.BackColor = System.Drawing.Color.FromArgb(CType(CType(222, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.optColorCode_4.Location = New System.Drawing.Point(15, 130)
        Me.optColorCode_4.Name = "optColorCode_4"
        Me.optColorCode_4.Size = New System.Drawing.Size(50, 17)
        Me.optColorCode_4.TabIndex = 4
        Me.optColorCode_4.TabStop = True
        Me.optColorCode_4.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 12)
        Me.Label1.TabIndex = 58
        Me.Label1.Text = "ｼﾝﾎﾞﾙの色設定："
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'optColorCode_3
        '
        Me.optColorCode_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(125, Byte), Integer), CType(CType(17, Byte), Integer))
        Me.optColorCode_3.Location = New System.Drawing.Point(15, 105)
        Me.optColorCode_3.Name = "optColorCode_3"
        Me.optColorCode_3.Size = New System.Drawing.Size(50, 17)
        Me.optColorCode_3.TabIndex = 3
        Me.optColorCode_3.TabStop = True
        Me.optColorCode_3.UseVisualStyleBackColor = False
        '
        'optColorCode_2
        '
        Me.optColorCode_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(63, Byte), Integer))
        Me.optColorCode_2.Location = New System.Drawing.Point(15, 80)
        Me.optColorCode_2.Name = "optColorCode_2"
        Me.optColorCode_2.Size = New System.Drawing.Size(50, 17)
        Me.optColorCode_2.TabIndex = 2
        Me.optColorCode_2.TabStop = True
        Me.optColorCode_2.UseVisualStyleBackColor = False
        '
        'optColorCode_1
        '
        Me.optColorCode_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(175, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.optColorCode_1.Location = New System.Drawing.Point(15, 55)
        Me.optColorCode_1.Name = "optColorCode_1"
        Me.optColorCode_1.Size = New System.Drawing.Size(50, 17)
        Me.optColorCode_1.TabIndex = 1
        Me.optColorCode_1.TabStop = True
        Me.optColorCode_1.UseVisualStyleBackColor = False
        '
        'optColorCode_0
        '
        Me.optColorCode_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(200, Byte), Integer), CType(CType(150, Byte), Integer))
        Me.optColorCode_0.Location = New System.Drawing.Point(15, 30)
        Me.optColorCode_0.Name = "optColorCode_0"
        Me.optColorCode_0.Size = New System.Drawing.Size(50, 17)
        Me.optColorCode_0.TabIndex = 0
        Me.optColorCode_0.TabStop = True
        Me.optColorCode_0.UseVisualStyleBackColor = False
        '
        'flexSelectBuzaiBak
        '
        Me.flexSelectBuzaiBak.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexSelectBuzaiBak.AllowEditing = False
        Me.flexSelectBuzaiBak.ColumnInfo = resources.GetString("flexSelectBuzaiBak.ColumnInfo")
        Me.flexSelectBuzaiBak.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.flexSelectBuzaiBak.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.flexSelectBuzaiBak.Location = New System.Drawing.Point(758, 284)
        Me.flexSelectBuzaiBak.Name = "flexSelectBuzaiBak"
        Me.flexSelectBuzaiBak.Rows.Count = 2
        Me.flexSelectBuzaiBak.Rows.DefaultSize = 18
        Me.flexSelectBuzaiBak.Size = New System.Drawing.Size(171, 94)
        Me.flexSelectBuzaiBak.TabIndex = 127
        Me.flexSelectBuzaiBak.Visible = False
        Me.flexSelectBuzaiBak.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Silver
        '
        'cmdHitu51
        '
        Me.cmdHitu51.Location = New System.Drawing.Point(246, 55)
        Me.cmdHitu51.Name = "cmdHitu51"
        Me.cmdHitu51.Size = New System.Drawing.Size(99, 25)
        Me.cmdHitu51.TabIndex = 126
        Me.cmdHitu51.Text = "設置場所変更"
        Me.cmdHitu51.UseVisualStyleBackColor = True
        Me.cmdHitu51.Visible = False
        '
        'lblComm
        '
        Me.lblComm.AutoSize = True
        Me.lblComm.ForeColor = System.Drawing.Color.Magenta
        Me.lblComm.Location = New System.Drawing.Point(747, 68)
        Me.lblComm.Name = "lblComm"
        Me.lblComm.Size = New System.Drawing.Size(153, 12)
        Me.lblComm.TabIndex = 125
        Me.lblComm.Text = "※表示図面の移動が可能です"
        Me.lblComm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblComm.Visible = False
        '
        'lblTokusyu
        '
        Me.lblTokusyu.AutoSize = True
        Me.lblTokusyu.BackColor = System.Drawing.Color.Cyan
        Me.lblTokusyu.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTokusyu.ForeColor = System.Drawing.Color.Black
        Me.lblTokusyu.Location = New System.Drawing.Point(649, 39)
        Me.lblTokusyu.Name = "lblTokusyu"
        Me.lblTokusyu.Size = New System.Drawing.Size(91, 13)
        Me.lblTokusyu.TabIndex = 124
        Me.lblTokusyu.Text = "耐重塩害室外"
        Me.lblTokusyu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblTokusyu.Visible = False
        '
        'lblKousei
        '
        Me.lblKousei.AutoSize = True
        Me.lblKousei.Location = New System.Drawing.Point(467, 71)
        Me.lblKousei.Name = "lblKousei"
        Me.lblKousei.Size = New System.Drawing.Size(83, 12)
        Me.lblKousei.TabIndex = 123
        Me.lblKousei.Text = "構成品番一覧："
        Me.lblKousei.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'flexKousei
        '
        Me.flexKousei.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexKousei.ColumnInfo = "5,1,0,0,0,90,Columns:0{Width:25;Caption:""No"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Width:40;Caption:""種類"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Width:73;Cap" & _
            "tion:""品番"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "3{Width:96;Caption:""品名"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "4{Width:65;Caption:""図面番号"";}" & _
            Global.Microsoft.VisualBasic.ChrW(9) & ""
        Me.flexKousei.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.flexKousei.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.flexKousei.Location = New System.Drawing.Point(466, 86)
        Me.flexKousei.Name = "flexKousei"
        Me.flexKousei.Rows.Count = 2
        Me.flexKousei.Rows.DefaultSize = 18
        Me.flexKousei.Size = New System.Drawing.Size(417, 143)
        Me.flexKousei.TabIndex = 122
        '
        'cmdSitugai
        '
        Me.cmdSitugai.Location = New System.Drawing.Point(644, 55)
        Me.cmdSitugai.Name = "cmdSitugai"
        Me.cmdSitugai.Size = New System.Drawing.Size(99, 25)
        Me.cmdSitugai.TabIndex = 121
        Me.cmdSitugai.Text = "室外機設定"
        Me.cmdSitugai.UseVisualStyleBackColor = True
        Me.cmdSitugai.Visible = False
        '
        'lblDummy
        '
        Me.lblDummy.AutoSize = True
        Me.lblDummy.Location = New System.Drawing.Point(447, 380)
        Me.lblDummy.Name = "lblDummy"
        Me.lblDummy.Size = New System.Drawing.Size(13, 12)
        Me.lblDummy.TabIndex = 120
        Me.lblDummy.Text = "A"
        Me.lblDummy.Visible = False
        '
        'cmdBuzai
        '
        Me.cmdBuzai.Location = New System.Drawing.Point(351, 55)
        Me.cmdBuzai.Name = "cmdBuzai"
        Me.cmdBuzai.Size = New System.Drawing.Size(99, 25)
        Me.cmdBuzai.TabIndex = 119
        Me.cmdBuzai.Text = "部材追加・編集"
        Me.cmdBuzai.UseVisualStyleBackColor = True
        '
        'lblBuzai
        '
        Me.lblBuzai.AutoSize = True
        Me.lblBuzai.Location = New System.Drawing.Point(25, 71)
        Me.lblBuzai.Name = "lblBuzai"
        Me.lblBuzai.Size = New System.Drawing.Size(83, 12)
        Me.lblBuzai.TabIndex = 118
        Me.lblBuzai.Text = "選択部材一覧："
        Me.lblBuzai.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'flexSelectBuzai
        '
        Me.flexSelectBuzai.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexSelectBuzai.AllowEditing = False
        Me.flexSelectBuzai.ColumnInfo = resources.GetString("flexSelectBuzai.ColumnInfo")
        Me.flexSelectBuzai.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.flexSelectBuzai.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.flexSelectBuzai.Location = New System.Drawing.Point(36, 86)
        Me.flexSelectBuzai.Name = "flexSelectBuzai"
        Me.flexSelectBuzai.Rows.Count = 2
        Me.flexSelectBuzai.Rows.DefaultSize = 18
        Me.flexSelectBuzai.Size = New System.Drawing.Size(424, 143)
        Me.flexSelectBuzai.TabIndex = 117
        Me.flexSelectBuzai.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Silver
        '
        'txtKeitou
        '
        Me.txtKeitou.Location = New System.Drawing.Point(97, 353)
        Me.txtKeitou.Name = "txtKeitou"
        Me.txtKeitou.Size = New System.Drawing.Size(80, 19)
        Me.txtKeitou.TabIndex = 36
        '
        'lblKeitou
        '
        Me.lblKeitou.AutoSize = True
        Me.lblKeitou.Location = New System.Drawing.Point(36, 356)
        Me.lblKeitou.Name = "lblKeitou"
        Me.lblKeitou.Size = New System.Drawing.Size(59, 12)
        Me.lblKeitou.TabIndex = 115
        Me.lblKeitou.Text = "系統番号："
        Me.lblKeitou.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lstRoomIDNew
        '
        Me.lstRoomIDNew.FormattingEnabled = True
        Me.lstRoomIDNew.ItemHeight = 12
        Me.lstRoomIDNew.Location = New System.Drawing.Point(538, 355)
        Me.lstRoomIDNew.Name = "lstRoomIDNew"
        Me.lstRoomIDNew.Size = New System.Drawing.Size(29, 16)
        Me.lstRoomIDNew.TabIndex = 61
        Me.lstRoomIDNew.Visible = False
        '
        'panZukei
        '
        Me.panZukei.Controls.Add(Me.picZukei)
        Me.panZukei.Location = New System.Drawing.Point(465, 274)
        Me.panZukei.Name = "panZukei"
        Me.panZukei.Size = New System.Drawing.Size(126, 129)
        Me.panZukei.TabIndex = 54
        '
        'picZukei
        '
        Me.picZukei.BackColor = System.Drawing.SystemColors.Control
        Me.picZukei.Location = New System.Drawing.Point(3, 3)
        Me.picZukei.Name = "picZukei"
        Me.picZukei.Size = New System.Drawing.Size(120, 120)
        Me.picZukei.TabIndex = 0
        Me.picZukei.TabStop = False
        '
        'lstRoomID1
        '
        Me.lstRoomID1.FormattingEnabled = True
        Me.lstRoomID1.ItemHeight = 12
        Me.lstRoomID1.Location = New System.Drawing.Point(579, 399)
        Me.lstRoomID1.Name = "lstRoomID1"
        Me.lstRoomID1.Size = New System.Drawing.Size(29, 16)
        Me.lstRoomID1.TabIndex = 52
        Me.lstRoomID1.Visible = False
        '
        'lstRoomID0
        '
        Me.lstRoomID0.FormattingEnabled = True
        Me.lstRoomID0.ItemHeight = 12
        Me.lstRoomID0.Location = New System.Drawing.Point(579, 377)
        Me.lstRoomID0.Name = "lstRoomID0"
        Me.lstRoomID0.Size = New System.Drawing.Size(29, 16)
        Me.lstRoomID0.TabIndex = 51
        Me.lstRoomID0.Visible = False
        '
        'lstRoom1
        '
        Me.lstRoom1.FormattingEnabled = True
        Me.lstRoom1.ItemHeight = 12
        Me.lstRoom1.Location = New System.Drawing.Point(538, 399)
        Me.lstRoom1.Name = "lstRoom1"
        Me.lstRoom1.Size = New System.Drawing.Size(29, 16)
        Me.lstRoom1.TabIndex = 50
        Me.lstRoom1.Visible = False
        '
        'lstRoom0
        '
        Me.lstRoom0.FormattingEnabled = True
        Me.lstRoom0.ItemHeight = 12
        Me.lstRoom0.Location = New System.Drawing.Point(538, 377)
        Me.lstRoom0.Name = "lstRoom0"
        Me.lstRoom0.Size = New System.Drawing.Size(29, 16)
        Me.lstRoom0.TabIndex = 49
        Me.lstRoom0.Visible = False
        '
        'cboKobetu
        '
        Me.cboKobetu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKobetu.FormattingEnabled = True
        Me.cboKobetu.Location = New System.Drawing.Point(96, 405)
        Me.cboKobetu.Name = "cboKobetu"
        Me.cboKobetu.Size = New System.Drawing.Size(80, 20)
        Me.cboKobetu.TabIndex = 39
        '
        'lblKobetu
        '
        Me.lblKobetu.AutoSize = True
        Me.lblKobetu.Location = New System.Drawing.Point(14, 408)
        Me.lblKobetu.Name = "lblKobetu"
        Me.lblKobetu.Size = New System.Drawing.Size(83, 12)
        Me.lblKobetu.TabIndex = 46
        Me.lblKobetu.Text = "換気対応区分："
        Me.lblKobetu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Location = New System.Drawing.Point(192, 393)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(59, 24)
        Me.lbl6.TabIndex = 36
        Me.lbl6.Text = "登録済み " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "部屋一覧："
        Me.lbl6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl6.Visible = False
        '
        'cboRoom
        '
        Me.cboRoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cboRoom.FormattingEnabled = True
        Me.cboRoom.IntegralHeight = False
        Me.cboRoom.Location = New System.Drawing.Point(252, 379)
        Me.cboRoom.Name = "cboRoom"
        Me.cboRoom.Size = New System.Drawing.Size(150, 76)
        Me.cboRoom.TabIndex = 38
        '
        'txtRoom
        '
        Me.txtRoom.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtRoom.Location = New System.Drawing.Point(252, 380)
        Me.txtRoom.Name = "txtRoom"
        Me.txtRoom.Size = New System.Drawing.Size(150, 19)
        Me.txtRoom.TabIndex = 33
        Me.txtRoom.TabStop = False
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(205, 382)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(47, 12)
        Me.lbl5.TabIndex = 32
        Me.lbl5.Text = "部屋名："
        Me.lbl5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdHinban
        '
        Me.cmdHinban.Location = New System.Drawing.Point(320, 13)
        Me.cmdHinban.Name = "cmdHinban"
        Me.cmdHinban.Size = New System.Drawing.Size(78, 25)
        Me.cmdHinban.TabIndex = 30
        Me.cmdHinban.Text = "品番変更"
        Me.cmdHinban.UseVisualStyleBackColor = True
        '
        'cboFloor
        '
        Me.cboFloor.FormattingEnabled = True
        Me.cboFloor.Location = New System.Drawing.Point(97, 379)
        Me.cboFloor.Name = "cboFloor"
        Me.cboFloor.Size = New System.Drawing.Size(80, 20)
        Me.cboFloor.TabIndex = 37
        '
        'lblHinban
        '
        Me.lblHinban.AutoSize = True
        Me.lblHinban.Location = New System.Drawing.Point(69, 19)
        Me.lblHinban.Name = "lblHinban"
        Me.lblHinban.Size = New System.Drawing.Size(38, 12)
        Me.lblHinban.TabIndex = 27
        Me.lblHinban.Text = "Label1"
        Me.lblHinban.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(24, 382)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(71, 12)
        Me.lbl4.TabIndex = 26
        Me.lbl4.Text = "階数（経路）："
        Me.lbl4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(28, 19)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(35, 12)
        Me.lbl1.TabIndex = 22
        Me.lbl1.Text = "品番："
        Me.lbl1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(755, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'lstDuctSyu
        '
        Me.lstDuctSyu.FormattingEnabled = True
        Me.lstDuctSyu.ItemHeight = 12
        Me.lstDuctSyu.Location = New System.Drawing.Point(323, 8)
        Me.lstDuctSyu.Name = "lstDuctSyu"
        Me.lstDuctSyu.Size = New System.Drawing.Size(14, 16)
        Me.lstDuctSyu.TabIndex = 3
        Me.lstDuctSyu.Visible = False
        '
        'lblKouseiNo
        '
        Me.lblKouseiNo.AutoSize = True
        Me.lblKouseiNo.BackColor = System.Drawing.SystemColors.Control
        Me.lblKouseiNo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKouseiNo.ForeColor = System.Drawing.Color.Black
        Me.lblKouseiNo.Location = New System.Drawing.Point(57, 259)
        Me.lblKouseiNo.Name = "lblKouseiNo"
        Me.lblKouseiNo.Size = New System.Drawing.Size(53, 14)
        Me.lblKouseiNo.TabIndex = 144
        Me.lblKouseiNo.Text = "室内機 1"
        '
        'frmPropD_PAC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(906, 470)
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPropD_PAC"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmPropD_PAC"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.flexSetuzoku_K4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexSetuzoku_K3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexSetuzoku_K2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexSetuzoku_K1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexSetuzokuBak, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexSetuzoku, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpColor.ResumeLayout(False)
        Me.grpColor.PerformLayout()
        CType(Me.flexSelectBuzaiBak, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexKousei, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexSelectBuzai, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panZukei.ResumeLayout(False)
        CType(Me.picZukei, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
