Partial Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナで必要です。 "

    'フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
        Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.optVentChk_1 = New System.Windows.Forms.RadioButton
        Me.optVentChk_0 = New System.Windows.Forms.RadioButton
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtRoomMat = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.cmdVenti = New System.Windows.Forms.Button
        Me.cboVenti = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdHeight = New System.Windows.Forms.Button
        Me.txtHeight = New System.Windows.Forms.TextBox
        Me.lblHeight = New System.Windows.Forms.Label
        Me.lblHeight_m = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.flexAreaCalc_1W = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.pan_ApplyKbn = New System.Windows.Forms.Panel
        Me.optApplyKbn_0 = New System.Windows.Forms.RadioButton
        Me.optApplyKbn_6 = New System.Windows.Forms.RadioButton
        Me.optApplyKbn_5 = New System.Windows.Forms.RadioButton
        Me.optApplyKbn_4 = New System.Windows.Forms.RadioButton
        Me.optApplyKbn_3 = New System.Windows.Forms.RadioButton
        Me.optApplyKbn_2 = New System.Windows.Forms.RadioButton
        Me.optApplyKbn_1 = New System.Windows.Forms.RadioButton
        Me.flexAreaCalc_2W = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.lblRoomListTytle = New System.Windows.Forms.Label
        Me.flexAreaCalc_3W = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flexAreaCalc = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flexAreaCalc_4W = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.lblInfo2 = New System.Windows.Forms.Label
        Me.flexAreaCalc_5W = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flexAreaCalc_6W = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.cmdAreaCalc2 = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdDown = New System.Windows.Forms.Button
        Me.cmdUp = New System.Windows.Forms.Button
        Me.cmdRoomAdd = New System.Windows.Forms.Button
        Me.flexRoom = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flexZumen = New System.Windows.Forms.DataGridView
        Me.cmdZumen = New System.Windows.Forms.Button
        Me.tlsMenu = New System.Windows.Forms.ToolStrip
        Me.tlsMenuBtn1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.tlsMenuBtn2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tlsMenuBtn3 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.tlsMenuBtn4 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.tlsMenuBtn5 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.tlsMenuBtn51 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator51 = New System.Windows.Forms.ToolStripSeparator
        Me.tlsMenuBtn52 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator52 = New System.Windows.Forms.ToolStripSeparator
        Me.tlsMenuBtn53 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator53 = New System.Windows.Forms.ToolStripSeparator
        Me.tlsMenuBtn6 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.tlsMenuBtn7 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.tlsMenuBtn8 = New System.Windows.Forms.ToolStripButton
        Me.tlsMenuSpr = New System.Windows.Forms.ToolStripSeparator
        Me.tlsMenuProgBar = New System.Windows.Forms.ToolStripProgressBar
        Me.panEco = New System.Windows.Forms.Panel
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdNext = New System.Windows.Forms.Button
        Me.cmdExit = New System.Windows.Forms.Button
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.stbMain = New System.Windows.Forms.StatusStrip
        Me.stbMainLabel_0 = New System.Windows.Forms.ToolStripStatusLabel
        Me.lstRoomType = New System.Windows.Forms.ListBox
        Me.lstFloor = New System.Windows.Forms.ListBox
        Me.lstVent = New System.Windows.Forms.ListBox
        Me.lstDelRoom = New System.Windows.Forms.ListBox
        Me.cmdPat = New System.Windows.Forms.Button
        Me.cmdPatRead = New System.Windows.Forms.Button
        Me.lstRoomTypeCode = New System.Windows.Forms.ListBox
        Me.cmdFloorName = New System.Windows.Forms.Button
        Me.cmdSyousaiCalc = New System.Windows.Forms.Button
        Me.cmdMath_0 = New System.Windows.Forms.Button
        Me.cmdMath_1 = New System.Windows.Forms.Button
        Me.lblMath_0 = New System.Windows.Forms.Label
        Me.lblMath_1 = New System.Windows.Forms.Label
        Me.panRoom = New System.Windows.Forms.Panel
        Me.lblRoomCnt = New System.Windows.Forms.Label
        Me.chkSyousaiDisp = New System.Windows.Forms.CheckBox
        Me.cmdDeleteAll = New System.Windows.Forms.Button
        Me.cmdPaste = New System.Windows.Forms.Button
        Me.cmdCopy = New System.Windows.Forms.Button
        Me.cmdJirei = New System.Windows.Forms.Button
        Me.cboFloorSelect = New System.Windows.Forms.ComboBox
        Me.lblRoomPat = New System.Windows.Forms.Label
        Me.lblRoomPatName = New System.Windows.Forms.Label
        Me.flexSelect = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flexOther = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.panZumen = New System.Windows.Forms.Panel
        Me.lblZumen = New System.Windows.Forms.Label
        Me.cmdZumenSet = New System.Windows.Forms.Button
        Me.cboZumen = New System.Windows.Forms.ComboBox
        Me.cboFloor = New System.Windows.Forms.ComboBox
        Me.lstApplyKbn = New System.Windows.Forms.ListBox
        Me.lstApplyKbnName = New System.Windows.Forms.ListBox
        Me.flexAreaCalc_1 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flexAreaCalc_2 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flexAreaCalc_3 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flexAreaCalc_4 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flexAreaCalc_5 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flexAreaCalc_6 = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.flexRoomWork = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.cmdRoomK = New System.Windows.Forms.Button
        Me.cmdAddNo = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.flexAreaCalc_1W, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pan_ApplyKbn.SuspendLayout()
        CType(Me.flexAreaCalc_2W, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexAreaCalc_3W, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexAreaCalc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexAreaCalc_4W, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexAreaCalc_5W, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexAreaCalc_6W, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexRoom, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexZumen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlsMenu.SuspendLayout()
        Me.panEco.SuspendLayout()
        Me.stbMain.SuspendLayout()
        Me.panRoom.SuspendLayout()
        CType(Me.flexSelect, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexOther, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panZumen.SuspendLayout()
        CType(Me.flexAreaCalc_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexAreaCalc_2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexAreaCalc_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexAreaCalc_4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexAreaCalc_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexAreaCalc_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexRoomWork, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.optVentChk_1)
        Me.Panel1.Controls.Add(Me.optVentChk_0)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtRoomMat)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label8)
        Me.Panel1.Controls.Add(Me.cmdVenti)
        Me.Panel1.Controls.Add(Me.cboVenti)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Location = New System.Drawing.Point(408, 56)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(254, 94)
        Me.Panel1.TabIndex = 5
        '
        'optVentChk_1
        '
        Me.optVentChk_1.AutoSize = True
        Me.optVentChk_1.Location = New System.Drawing.Point(103, 65)
        Me.optVentChk_1.Name = "optVentChk_1"
        Me.optVentChk_1.Size = New System.Drawing.Size(41, 16)
        Me.optVentChk_1.TabIndex = 9
        Me.optVentChk_1.TabStop = True
        Me.optVentChk_1.Text = "あり"
        Me.optVentChk_1.UseVisualStyleBackColor = True
        '
        'optVentChk_0
        '
        Me.optVentChk_0.AutoSize = True
        Me.optVentChk_0.Location = New System.Drawing.Point(38, 64)
        Me.optVentChk_0.Name = "optVentChk_0"
        Me.optVentChk_0.Size = New System.Drawing.Size(42, 16)
        Me.optVentChk_0.TabIndex = 8
        Me.optVentChk_0.TabStop = True
        Me.optVentChk_0.Text = "なし"
        Me.optVentChk_0.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(7, 46)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(172, 12)
        Me.Label5.TabIndex = 313
        Me.Label5.Text = "天井高さによる換気回数緩和措置"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtRoomMat
        '
        Me.txtRoomMat.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtRoomMat.Location = New System.Drawing.Point(565, 8)
        Me.txtRoomMat.Name = "txtRoomMat"
        Me.txtRoomMat.Size = New System.Drawing.Size(51, 22)
        Me.txtRoomMat.TabIndex = 312
        Me.txtRoomMat.Text = "2.5"
        Me.txtRoomMat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtRoomMat.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(529, 12)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(30, 15)
        Me.Label7.TabIndex = 311
        Me.Label7.Text = "1畳"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label7.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(622, 14)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(20, 13)
        Me.Label8.TabIndex = 310
        Me.Label8.Text = "㎡"
        Me.Label8.Visible = False
        '
        'cmdVenti
        '
        Me.cmdVenti.Location = New System.Drawing.Point(184, 6)
        Me.cmdVenti.Name = "cmdVenti"
        Me.cmdVenti.Size = New System.Drawing.Size(63, 25)
        Me.cmdVenti.TabIndex = 7
        Me.cmdVenti.Text = "反映"
        Me.cmdVenti.UseVisualStyleBackColor = True
        '
        'cboVenti
        '
        Me.cboVenti.BackColor = System.Drawing.SystemColors.Window
        Me.cboVenti.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboVenti.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVenti.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboVenti.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboVenti.Items.AddRange(New Object() {"0.3", "0.5", "0.7"})
        Me.cboVenti.Location = New System.Drawing.Point(66, 6)
        Me.cboVenti.Name = "cboVenti"
        Me.cboVenti.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboVenti.Size = New System.Drawing.Size(60, 21)
        Me.cboVenti.TabIndex = 301
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(7, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(53, 12)
        Me.Label1.TabIndex = 303
        Me.Label1.Text = "換気回数"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(132, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(47, 12)
        Me.Label2.TabIndex = 302
        Me.Label2.Text = "回/時間"
        '
        'cmdHeight
        '
        Me.cmdHeight.Location = New System.Drawing.Point(430, 174)
        Me.cmdHeight.Name = "cmdHeight"
        Me.cmdHeight.Size = New System.Drawing.Size(63, 26)
        Me.cmdHeight.TabIndex = 14
        Me.cmdHeight.Text = "反映"
        Me.cmdHeight.UseVisualStyleBackColor = True
        '
        'txtHeight
        '
        Me.txtHeight.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtHeight.Location = New System.Drawing.Point(275, 175)
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Size = New System.Drawing.Size(51, 22)
        Me.txtHeight.TabIndex = 12
        Me.txtHeight.Text = "2.5"
        Me.txtHeight.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblHeight
        '
        Me.lblHeight.AutoSize = True
        Me.lblHeight.BackColor = System.Drawing.Color.Transparent
        Me.lblHeight.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeight.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHeight.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeight.Location = New System.Drawing.Point(277, 159)
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeight.Size = New System.Drawing.Size(98, 13)
        Me.lblHeight.TabIndex = 306
        Me.lblHeight.Text = "天井高一括設定"
        Me.lblHeight.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHeight_m
        '
        Me.lblHeight_m.AutoSize = True
        Me.lblHeight_m.BackColor = System.Drawing.Color.Transparent
        Me.lblHeight_m.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHeight_m.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHeight_m.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHeight_m.Location = New System.Drawing.Point(332, 180)
        Me.lblHeight_m.Name = "lblHeight_m"
        Me.lblHeight_m.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHeight_m.Size = New System.Drawing.Size(17, 13)
        Me.lblHeight_m.TabIndex = 305
        Me.lblHeight_m.Text = "m"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.Controls.Add(Me.flexAreaCalc_1W)
        Me.Panel2.Controls.Add(Me.pan_ApplyKbn)
        Me.Panel2.Controls.Add(Me.flexAreaCalc_2W)
        Me.Panel2.Controls.Add(Me.lblRoomListTytle)
        Me.Panel2.Controls.Add(Me.flexAreaCalc_3W)
        Me.Panel2.Controls.Add(Me.flexAreaCalc)
        Me.Panel2.Controls.Add(Me.flexAreaCalc_4W)
        Me.Panel2.Controls.Add(Me.lblInfo2)
        Me.Panel2.Controls.Add(Me.flexAreaCalc_5W)
        Me.Panel2.Controls.Add(Me.flexAreaCalc_6W)
        Me.Panel2.Location = New System.Drawing.Point(22, 517)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(633, 146)
        Me.Panel2.TabIndex = 312
        '
        'flexAreaCalc_1W
        '
        Me.flexAreaCalc_1W.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexAreaCalc_1W.AllowEditing = False
        Me.flexAreaCalc_1W.ColumnInfo = resources.GetString("flexAreaCalc_1W.ColumnInfo")
        Me.flexAreaCalc_1W.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexAreaCalc_1W.Location = New System.Drawing.Point(386, 100)
        Me.flexAreaCalc_1W.Name = "flexAreaCalc_1W"
        Me.flexAreaCalc_1W.Rows.Count = 3
        Me.flexAreaCalc_1W.Rows.DefaultSize = 19
        Me.flexAreaCalc_1W.Size = New System.Drawing.Size(90, 47)
        Me.flexAreaCalc_1W.StyleInfo = resources.GetString("flexAreaCalc_1W.StyleInfo")
        Me.flexAreaCalc_1W.TabIndex = 523
        Me.flexAreaCalc_1W.Visible = False
        '
        'pan_ApplyKbn
        '
        Me.pan_ApplyKbn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pan_ApplyKbn.Controls.Add(Me.optApplyKbn_0)
        Me.pan_ApplyKbn.Controls.Add(Me.optApplyKbn_6)
        Me.pan_ApplyKbn.Controls.Add(Me.optApplyKbn_5)
        Me.pan_ApplyKbn.Controls.Add(Me.optApplyKbn_4)
        Me.pan_ApplyKbn.Controls.Add(Me.optApplyKbn_3)
        Me.pan_ApplyKbn.Controls.Add(Me.optApplyKbn_2)
        Me.pan_ApplyKbn.Controls.Add(Me.optApplyKbn_1)
        Me.pan_ApplyKbn.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pan_ApplyKbn.Location = New System.Drawing.Point(91, 3)
        Me.pan_ApplyKbn.Name = "pan_ApplyKbn"
        Me.pan_ApplyKbn.Size = New System.Drawing.Size(451, 28)
        Me.pan_ApplyKbn.TabIndex = 339
        '
        'optApplyKbn_0
        '
        Me.optApplyKbn_0.AutoSize = True
        Me.optApplyKbn_0.Checked = True
        Me.optApplyKbn_0.Location = New System.Drawing.Point(20, 5)
        Me.optApplyKbn_0.Name = "optApplyKbn_0"
        Me.optApplyKbn_0.Size = New System.Drawing.Size(48, 17)
        Me.optApplyKbn_0.TabIndex = 0
        Me.optApplyKbn_0.TabStop = True
        Me.optApplyKbn_0.Text = "全て"
        Me.optApplyKbn_0.UseVisualStyleBackColor = True
        '
        'optApplyKbn_6
        '
        Me.optApplyKbn_6.AutoSize = True
        Me.optApplyKbn_6.Enabled = False
        Me.optApplyKbn_6.Location = New System.Drawing.Point(380, 5)
        Me.optApplyKbn_6.Name = "optApplyKbn_6"
        Me.optApplyKbn_6.Size = New System.Drawing.Size(60, 17)
        Me.optApplyKbn_6.TabIndex = 6
        Me.optApplyKbn_6.Text = "共用６"
        Me.optApplyKbn_6.UseVisualStyleBackColor = True
        '
        'optApplyKbn_5
        '
        Me.optApplyKbn_5.AutoSize = True
        Me.optApplyKbn_5.Enabled = False
        Me.optApplyKbn_5.Location = New System.Drawing.Point(320, 5)
        Me.optApplyKbn_5.Name = "optApplyKbn_5"
        Me.optApplyKbn_5.Size = New System.Drawing.Size(58, 17)
        Me.optApplyKbn_5.TabIndex = 5
        Me.optApplyKbn_5.Text = "共用5"
        Me.optApplyKbn_5.UseVisualStyleBackColor = True
        '
        'optApplyKbn_4
        '
        Me.optApplyKbn_4.AutoSize = True
        Me.optApplyKbn_4.Enabled = False
        Me.optApplyKbn_4.Location = New System.Drawing.Point(260, 5)
        Me.optApplyKbn_4.Name = "optApplyKbn_4"
        Me.optApplyKbn_4.Size = New System.Drawing.Size(58, 17)
        Me.optApplyKbn_4.TabIndex = 4
        Me.optApplyKbn_4.Text = "共用4"
        Me.optApplyKbn_4.UseVisualStyleBackColor = True
        '
        'optApplyKbn_3
        '
        Me.optApplyKbn_3.AutoSize = True
        Me.optApplyKbn_3.Enabled = False
        Me.optApplyKbn_3.Location = New System.Drawing.Point(200, 5)
        Me.optApplyKbn_3.Name = "optApplyKbn_3"
        Me.optApplyKbn_3.Size = New System.Drawing.Size(58, 17)
        Me.optApplyKbn_3.TabIndex = 3
        Me.optApplyKbn_3.Text = "共用3"
        Me.optApplyKbn_3.UseVisualStyleBackColor = True
        '
        'optApplyKbn_2
        '
        Me.optApplyKbn_2.AutoSize = True
        Me.optApplyKbn_2.Enabled = False
        Me.optApplyKbn_2.Location = New System.Drawing.Point(140, 5)
        Me.optApplyKbn_2.Name = "optApplyKbn_2"
        Me.optApplyKbn_2.Size = New System.Drawing.Size(58, 17)
        Me.optApplyKbn_2.TabIndex = 2
        Me.optApplyKbn_2.Text = "共用2"
        Me.optApplyKbn_2.UseVisualStyleBackColor = True
        '
        'optApplyKbn_1
        '
        Me.optApplyKbn_1.AutoSize = True
        Me.optApplyKbn_1.Location = New System.Drawing.Point(80, 5)
        Me.optApplyKbn_1.Name = "optApplyKbn_1"
        Me.optApplyKbn_1.Size = New System.Drawing.Size(58, 17)
        Me.optApplyKbn_1.TabIndex = 1
        Me.optApplyKbn_1.Text = "共用1"
        Me.optApplyKbn_1.UseVisualStyleBackColor = True
        '
        'flexAreaCalc_2W
        '
        Me.flexAreaCalc_2W.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexAreaCalc_2W.AllowEditing = False
        Me.flexAreaCalc_2W.ColumnInfo = resources.GetString("flexAreaCalc_2W.ColumnInfo")
        Me.flexAreaCalc_2W.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexAreaCalc_2W.Location = New System.Drawing.Point(352, 139)
        Me.flexAreaCalc_2W.Name = "flexAreaCalc_2W"
        Me.flexAreaCalc_2W.Rows.Count = 3
        Me.flexAreaCalc_2W.Rows.DefaultSize = 19
        Me.flexAreaCalc_2W.Size = New System.Drawing.Size(90, 47)
        Me.flexAreaCalc_2W.StyleInfo = resources.GetString("flexAreaCalc_2W.StyleInfo")
        Me.flexAreaCalc_2W.TabIndex = 522
        Me.flexAreaCalc_2W.Visible = False
        '
        'lblRoomListTytle
        '
        Me.lblRoomListTytle.AutoSize = True
        Me.lblRoomListTytle.BackColor = System.Drawing.Color.Transparent
        Me.lblRoomListTytle.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRoomListTytle.Location = New System.Drawing.Point(5, 16)
        Me.lblRoomListTytle.Name = "lblRoomListTytle"
        Me.lblRoomListTytle.Size = New System.Drawing.Size(72, 13)
        Me.lblRoomListTytle.TabIndex = 338
        Me.lblRoomListTytle.Text = "●合計情報"
        '
        'flexAreaCalc_3W
        '
        Me.flexAreaCalc_3W.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexAreaCalc_3W.AllowEditing = False
        Me.flexAreaCalc_3W.ColumnInfo = resources.GetString("flexAreaCalc_3W.ColumnInfo")
        Me.flexAreaCalc_3W.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexAreaCalc_3W.Location = New System.Drawing.Point(344, 131)
        Me.flexAreaCalc_3W.Name = "flexAreaCalc_3W"
        Me.flexAreaCalc_3W.Rows.Count = 3
        Me.flexAreaCalc_3W.Rows.DefaultSize = 19
        Me.flexAreaCalc_3W.Size = New System.Drawing.Size(90, 47)
        Me.flexAreaCalc_3W.StyleInfo = resources.GetString("flexAreaCalc_3W.StyleInfo")
        Me.flexAreaCalc_3W.TabIndex = 521
        Me.flexAreaCalc_3W.Visible = False
        '
        'flexAreaCalc
        '
        Me.flexAreaCalc.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexAreaCalc.AllowEditing = False
        Me.flexAreaCalc.ColumnInfo = resources.GetString("flexAreaCalc.ColumnInfo")
        Me.flexAreaCalc.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexAreaCalc.Location = New System.Drawing.Point(2, 33)
        Me.flexAreaCalc.Name = "flexAreaCalc"
        Me.flexAreaCalc.Rows.Count = 5
        Me.flexAreaCalc.Rows.DefaultSize = 19
        Me.flexAreaCalc.Size = New System.Drawing.Size(628, 91)
        Me.flexAreaCalc.StyleInfo = resources.GetString("flexAreaCalc.StyleInfo")
        Me.flexAreaCalc.TabIndex = 337
        '
        'flexAreaCalc_4W
        '
        Me.flexAreaCalc_4W.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexAreaCalc_4W.AllowEditing = False
        Me.flexAreaCalc_4W.ColumnInfo = resources.GetString("flexAreaCalc_4W.ColumnInfo")
        Me.flexAreaCalc_4W.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexAreaCalc_4W.Location = New System.Drawing.Point(336, 123)
        Me.flexAreaCalc_4W.Name = "flexAreaCalc_4W"
        Me.flexAreaCalc_4W.Rows.Count = 3
        Me.flexAreaCalc_4W.Rows.DefaultSize = 19
        Me.flexAreaCalc_4W.Size = New System.Drawing.Size(90, 47)
        Me.flexAreaCalc_4W.StyleInfo = resources.GetString("flexAreaCalc_4W.StyleInfo")
        Me.flexAreaCalc_4W.TabIndex = 520
        Me.flexAreaCalc_4W.Visible = False
        '
        'lblInfo2
        '
        Me.lblInfo2.AutoSize = True
        Me.lblInfo2.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblInfo2.Location = New System.Drawing.Point(3, 110)
        Me.lblInfo2.Name = "lblInfo2"
        Me.lblInfo2.Size = New System.Drawing.Size(518, 13)
        Me.lblInfo2.TabIndex = 336
        Me.lblInfo2.Text = "（換気対象面積計は、常時換気の部屋のみ集計し、床面積や延べ面積とは異なる場合が" & _
            "あります）"
        '
        'flexAreaCalc_5W
        '
        Me.flexAreaCalc_5W.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexAreaCalc_5W.AllowEditing = False
        Me.flexAreaCalc_5W.ColumnInfo = resources.GetString("flexAreaCalc_5W.ColumnInfo")
        Me.flexAreaCalc_5W.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexAreaCalc_5W.Location = New System.Drawing.Point(328, 115)
        Me.flexAreaCalc_5W.Name = "flexAreaCalc_5W"
        Me.flexAreaCalc_5W.Rows.Count = 3
        Me.flexAreaCalc_5W.Rows.DefaultSize = 19
        Me.flexAreaCalc_5W.Size = New System.Drawing.Size(90, 47)
        Me.flexAreaCalc_5W.StyleInfo = resources.GetString("flexAreaCalc_5W.StyleInfo")
        Me.flexAreaCalc_5W.TabIndex = 519
        Me.flexAreaCalc_5W.Visible = False
        '
        'flexAreaCalc_6W
        '
        Me.flexAreaCalc_6W.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexAreaCalc_6W.AllowEditing = False
        Me.flexAreaCalc_6W.ColumnInfo = resources.GetString("flexAreaCalc_6W.ColumnInfo")
        Me.flexAreaCalc_6W.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexAreaCalc_6W.Location = New System.Drawing.Point(320, 107)
        Me.flexAreaCalc_6W.Name = "flexAreaCalc_6W"
        Me.flexAreaCalc_6W.Rows.Count = 3
        Me.flexAreaCalc_6W.Rows.DefaultSize = 19
        Me.flexAreaCalc_6W.Size = New System.Drawing.Size(90, 47)
        Me.flexAreaCalc_6W.StyleInfo = resources.GetString("flexAreaCalc_6W.StyleInfo")
        Me.flexAreaCalc_6W.TabIndex = 518
        Me.flexAreaCalc_6W.Visible = False
        '
        'cmdAreaCalc2
        '
        Me.cmdAreaCalc2.BackColor = System.Drawing.Color.Transparent
        Me.cmdAreaCalc2.ForeColor = System.Drawing.Color.Black
        Me.cmdAreaCalc2.Location = New System.Drawing.Point(578, 579)
        Me.cmdAreaCalc2.Name = "cmdAreaCalc2"
        Me.cmdAreaCalc2.Size = New System.Drawing.Size(125, 30)
        Me.cmdAreaCalc2.TabIndex = 311
        Me.cmdAreaCalc2.Text = "面積・気積計算表"
        Me.cmdAreaCalc2.UseVisualStyleBackColor = False
        Me.cmdAreaCalc2.Visible = False
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(104, 5)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(90, 26)
        Me.cmdDelete.TabIndex = 3
        Me.cmdDelete.Text = "部屋削除"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'cmdDown
        '
        Me.cmdDown.Location = New System.Drawing.Point(127, 174)
        Me.cmdDown.Name = "cmdDown"
        Me.cmdDown.Size = New System.Drawing.Size(90, 26)
        Me.cmdDown.TabIndex = 11
        Me.cmdDown.Text = "↓移動"
        Me.cmdDown.UseVisualStyleBackColor = True
        '
        'cmdUp
        '
        Me.cmdUp.Location = New System.Drawing.Point(31, 174)
        Me.cmdUp.Name = "cmdUp"
        Me.cmdUp.Size = New System.Drawing.Size(90, 26)
        Me.cmdUp.TabIndex = 10
        Me.cmdUp.Text = "↑移動"
        Me.cmdUp.UseVisualStyleBackColor = True
        '
        'cmdRoomAdd
        '
        Me.cmdRoomAdd.Location = New System.Drawing.Point(8, 5)
        Me.cmdRoomAdd.Name = "cmdRoomAdd"
        Me.cmdRoomAdd.Size = New System.Drawing.Size(90, 26)
        Me.cmdRoomAdd.TabIndex = 2
        Me.cmdRoomAdd.Text = "部屋追加"
        Me.cmdRoomAdd.UseVisualStyleBackColor = True
        '
        'flexRoom
        '
        Me.flexRoom.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexRoom.ColumnInfo = resources.GetString("flexRoom.ColumnInfo")
        Me.flexRoom.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexRoom.Location = New System.Drawing.Point(22, 201)
        Me.flexRoom.Name = "flexRoom"
        Me.flexRoom.Rows.DefaultSize = 19
        Me.flexRoom.Size = New System.Drawing.Size(909, 310)
        Me.flexRoom.StyleInfo = resources.GetString("flexRoom.StyleInfo")
        Me.flexRoom.TabIndex = 0
        '
        'flexZumen
        '
        Me.flexZumen.AllowUserToDeleteRows = False
        Me.flexZumen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.flexZumen.Location = New System.Drawing.Point(631, 286)
        Me.flexZumen.Name = "flexZumen"
        Me.flexZumen.ReadOnly = True
        Me.flexZumen.RowTemplate.Height = 21
        Me.flexZumen.Size = New System.Drawing.Size(311, 128)
        Me.flexZumen.TabIndex = 315
        Me.flexZumen.Visible = False
        '
        'cmdZumen
        '
        Me.cmdZumen.Location = New System.Drawing.Point(22, 56)
        Me.cmdZumen.Name = "cmdZumen"
        Me.cmdZumen.Size = New System.Drawing.Size(132, 30)
        Me.cmdZumen.TabIndex = 316
        Me.cmdZumen.Text = "図面から面積取得"
        Me.cmdZumen.UseVisualStyleBackColor = True
        Me.cmdZumen.Visible = False
        '
        'tlsMenu
        '
        Me.tlsMenu.AutoSize = False
        Me.tlsMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tlsMenuBtn1, Me.ToolStripSeparator1, Me.tlsMenuBtn2, Me.ToolStripSeparator2, Me.tlsMenuBtn3, Me.ToolStripSeparator3, Me.tlsMenuBtn4, Me.ToolStripSeparator4, Me.tlsMenuBtn5, Me.ToolStripSeparator5, Me.tlsMenuBtn51, Me.ToolStripSeparator51, Me.tlsMenuBtn52, Me.ToolStripSeparator52, Me.tlsMenuBtn53, Me.ToolStripSeparator53, Me.tlsMenuBtn6, Me.ToolStripSeparator6, Me.tlsMenuBtn7, Me.ToolStripSeparator7, Me.tlsMenuBtn8, Me.tlsMenuSpr, Me.tlsMenuProgBar})
        Me.tlsMenu.Location = New System.Drawing.Point(0, 0)
        Me.tlsMenu.Name = "tlsMenu"
        Me.tlsMenu.Size = New System.Drawing.Size(954, 53)
        Me.tlsMenu.TabIndex = 317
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
        Me.tlsMenuBtn4.Checked = True
        Me.tlsMenuBtn4.CheckState = System.Windows.Forms.CheckState.Checked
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
        Me.tlsMenuProgBar.Size = New System.Drawing.Size(100, 30)
        Me.tlsMenuProgBar.Visible = False
        '
        'panEco
        '
        Me.panEco.BackColor = System.Drawing.Color.Transparent
        Me.panEco.Controls.Add(Me.cmdSave)
        Me.panEco.Controls.Add(Me.cmdNext)
        Me.panEco.Controls.Add(Me.cmdExit)
        Me.panEco.Location = New System.Drawing.Point(654, 624)
        Me.panEco.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.panEco.Name = "panEco"
        Me.panEco.Size = New System.Drawing.Size(282, 40)
        Me.panEco.TabIndex = 318
        '
        'cmdSave
        '
        Me.cmdSave.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSave.ForeColor = System.Drawing.Color.Black
        Me.cmdSave.Location = New System.Drawing.Point(14, 7)
        Me.cmdSave.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(80, 29)
        Me.cmdSave.TabIndex = 22
        Me.cmdSave.Text = "保存"
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'cmdNext
        '
        Me.cmdNext.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdNext.ForeColor = System.Drawing.Color.Black
        Me.cmdNext.Location = New System.Drawing.Point(194, 7)
        Me.cmdNext.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(80, 29)
        Me.cmdNext.TabIndex = 24
        Me.cmdNext.Text = "次へ"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdExit.ForeColor = System.Drawing.Color.Black
        Me.cmdExit.Location = New System.Drawing.Point(104, 7)
        Me.cmdExit.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(80, 29)
        Me.cmdExit.TabIndex = 23
        Me.cmdExit.Text = "戻る"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'cmdPrint
        '
        Me.cmdPrint.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdPrint.ForeColor = System.Drawing.Color.Black
        Me.cmdPrint.Location = New System.Drawing.Point(802, 589)
        Me.cmdPrint.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(130, 30)
        Me.cmdPrint.TabIndex = 24
        Me.cmdPrint.Text = "部屋設定一覧表印刷"
        Me.cmdPrint.UseVisualStyleBackColor = True
        '
        'stbMain
        '
        Me.stbMain.AutoSize = False
        Me.stbMain.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.stbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.stbMainLabel_0})
        Me.stbMain.Location = New System.Drawing.Point(0, 666)
        Me.stbMain.Name = "stbMain"
        Me.stbMain.Padding = New System.Windows.Forms.Padding(1, 0, 16, 0)
        Me.stbMain.Size = New System.Drawing.Size(954, 22)
        Me.stbMain.TabIndex = 317
        Me.stbMain.Text = "StatusStrip1"
        '
        'stbMainLabel_0
        '
        Me.stbMainLabel_0.Name = "stbMainLabel_0"
        Me.stbMainLabel_0.Size = New System.Drawing.Size(190, 17)
        Me.stbMainLabel_0.Text = "【物件情報】　物件情報を入力します。"
        '
        'lstRoomType
        '
        Me.lstRoomType.BackColor = System.Drawing.SystemColors.Info
        Me.lstRoomType.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstRoomType.FormattingEnabled = True
        Me.lstRoomType.Location = New System.Drawing.Point(0, 56)
        Me.lstRoomType.Name = "lstRoomType"
        Me.lstRoomType.Size = New System.Drawing.Size(42, 17)
        Me.lstRoomType.TabIndex = 319
        Me.lstRoomType.Visible = False
        '
        'lstFloor
        '
        Me.lstFloor.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstFloor.FormattingEnabled = True
        Me.lstFloor.Location = New System.Drawing.Point(48, 54)
        Me.lstFloor.Name = "lstFloor"
        Me.lstFloor.Size = New System.Drawing.Size(42, 17)
        Me.lstFloor.TabIndex = 320
        Me.lstFloor.Visible = False
        '
        'lstVent
        '
        Me.lstVent.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstVent.FormattingEnabled = True
        Me.lstVent.Location = New System.Drawing.Point(72, 67)
        Me.lstVent.Name = "lstVent"
        Me.lstVent.Size = New System.Drawing.Size(42, 17)
        Me.lstVent.TabIndex = 321
        Me.lstVent.Visible = False
        '
        'lstDelRoom
        '
        Me.lstDelRoom.FormattingEnabled = True
        Me.lstDelRoom.ItemHeight = 12
        Me.lstDelRoom.Location = New System.Drawing.Point(48, 92)
        Me.lstDelRoom.Name = "lstDelRoom"
        Me.lstDelRoom.Size = New System.Drawing.Size(38, 28)
        Me.lstDelRoom.TabIndex = 322
        Me.lstDelRoom.Visible = False
        '
        'cmdPat
        '
        Me.cmdPat.BackColor = System.Drawing.Color.Transparent
        Me.cmdPat.ForeColor = System.Drawing.Color.Black
        Me.cmdPat.Location = New System.Drawing.Point(801, 549)
        Me.cmdPat.Name = "cmdPat"
        Me.cmdPat.Size = New System.Drawing.Size(130, 30)
        Me.cmdPat.TabIndex = 23
        Me.cmdPat.Text = "部屋パターン登録"
        Me.cmdPat.UseVisualStyleBackColor = False
        '
        'cmdPatRead
        '
        Me.cmdPatRead.BackColor = System.Drawing.Color.Transparent
        Me.cmdPatRead.ForeColor = System.Drawing.Color.Black
        Me.cmdPatRead.Location = New System.Drawing.Point(661, 549)
        Me.cmdPatRead.Name = "cmdPatRead"
        Me.cmdPatRead.Size = New System.Drawing.Size(130, 30)
        Me.cmdPatRead.TabIndex = 21
        Me.cmdPatRead.Text = "部屋パターン再読込"
        Me.cmdPatRead.UseVisualStyleBackColor = False
        '
        'lstRoomTypeCode
        '
        Me.lstRoomTypeCode.BackColor = System.Drawing.SystemColors.Info
        Me.lstRoomTypeCode.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstRoomTypeCode.FormattingEnabled = True
        Me.lstRoomTypeCode.Location = New System.Drawing.Point(0, 96)
        Me.lstRoomTypeCode.Name = "lstRoomTypeCode"
        Me.lstRoomTypeCode.Size = New System.Drawing.Size(42, 17)
        Me.lstRoomTypeCode.TabIndex = 326
        Me.lstRoomTypeCode.Visible = False
        '
        'cmdFloorName
        '
        Me.cmdFloorName.Location = New System.Drawing.Point(661, 589)
        Me.cmdFloorName.Name = "cmdFloorName"
        Me.cmdFloorName.Size = New System.Drawing.Size(130, 30)
        Me.cmdFloorName.TabIndex = 22
        Me.cmdFloorName.Text = "系統（階数）名称変更"
        Me.cmdFloorName.UseVisualStyleBackColor = True
        '
        'cmdSyousaiCalc
        '
        Me.cmdSyousaiCalc.Location = New System.Drawing.Point(8, 62)
        Me.cmdSyousaiCalc.Name = "cmdSyousaiCalc"
        Me.cmdSyousaiCalc.Size = New System.Drawing.Size(186, 26)
        Me.cmdSyousaiCalc.TabIndex = 5
        Me.cmdSyousaiCalc.Text = "部屋面積詳細計算"
        Me.cmdSyousaiCalc.UseVisualStyleBackColor = True
        '
        'cmdMath_0
        '
        Me.cmdMath_0.Location = New System.Drawing.Point(565, 162)
        Me.cmdMath_0.Name = "cmdMath_0"
        Me.cmdMath_0.Size = New System.Drawing.Size(70, 24)
        Me.cmdMath_0.TabIndex = 15
        Me.cmdMath_0.Text = "端数設定"
        Me.cmdMath_0.UseVisualStyleBackColor = True
        '
        'cmdMath_1
        '
        Me.cmdMath_1.Location = New System.Drawing.Point(650, 162)
        Me.cmdMath_1.Name = "cmdMath_1"
        Me.cmdMath_1.Size = New System.Drawing.Size(70, 24)
        Me.cmdMath_1.TabIndex = 16
        Me.cmdMath_1.Text = "端数設定"
        Me.cmdMath_1.UseVisualStyleBackColor = True
        '
        'lblMath_0
        '
        Me.lblMath_0.AutoSize = False
        Me.lblMath_0.BackColor = System.Drawing.Color.Transparent
        Me.lblMath_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMath_0.Location = New System.Drawing.Point(578, 186)
        Me.lblMath_0.Name = "lblMath_0"
        Me.lblMath_0.Size = New System.Drawing.Size(43, 14)
        Me.lblMath_0.TabIndex = 502
        Me.lblMath_0.Text = "切上：3"
        '
        'lblMath_1
        '
        Me.lblMath_1.AutoSize = False
        Me.lblMath_1.BackColor = System.Drawing.Color.Transparent
        Me.lblMath_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMath_1.Location = New System.Drawing.Point(660, 186)
        Me.lblMath_1.Name = "lblMath_1"
        Me.lblMath_1.Size = New System.Drawing.Size(43, 14)
        Me.lblMath_1.TabIndex = 503
        Me.lblMath_1.Text = "切上：3"
        '
        'panRoom
        '
        Me.panRoom.BackColor = System.Drawing.Color.LightSkyBlue
        Me.panRoom.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panRoom.Controls.Add(Me.cmdAddNo)
        Me.panRoom.Controls.Add(Me.lblRoomCnt)
        Me.panRoom.Controls.Add(Me.chkSyousaiDisp)
        Me.panRoom.Controls.Add(Me.cmdDeleteAll)
        Me.panRoom.Controls.Add(Me.cmdPaste)
        Me.panRoom.Controls.Add(Me.cmdSyousaiCalc)
        Me.panRoom.Controls.Add(Me.cmdCopy)
        Me.panRoom.Controls.Add(Me.cmdRoomAdd)
        Me.panRoom.Controls.Add(Me.cmdDelete)
        Me.panRoom.Location = New System.Drawing.Point(28, 56)
        Me.panRoom.Name = "panRoom"
        Me.panRoom.Size = New System.Drawing.Size(373, 94)
        Me.panRoom.TabIndex = 1
        '
        'lblRoomCnt
        '
        Me.lblRoomCnt.AutoSize = True
        Me.lblRoomCnt.BackColor = System.Drawing.Color.Transparent
        Me.lblRoomCnt.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblRoomCnt.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRoomCnt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblRoomCnt.Location = New System.Drawing.Point(210, 35)
        Me.lblRoomCnt.Name = "lblRoomCnt"
        Me.lblRoomCnt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblRoomCnt.Size = New System.Drawing.Size(0, 12)
        Me.lblRoomCnt.TabIndex = 518
        Me.lblRoomCnt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkSyousaiDisp
        '
        Me.chkSyousaiDisp.AutoSize = True
        Me.chkSyousaiDisp.BackColor = System.Drawing.Color.Transparent
        Me.chkSyousaiDisp.Location = New System.Drawing.Point(200, 68)
        Me.chkSyousaiDisp.Name = "chkSyousaiDisp"
        Me.chkSyousaiDisp.Size = New System.Drawing.Size(146, 16)
        Me.chkSyousaiDisp.TabIndex = 515
        Me.chkSyousaiDisp.Text = "詳細計算行を表示しない"
        Me.chkSyousaiDisp.UseVisualStyleBackColor = False
        '
        'cmdDeleteAll
        '
        Me.cmdDeleteAll.Location = New System.Drawing.Point(8, 34)
        Me.cmdDeleteAll.Name = "cmdDeleteAll"
        Me.cmdDeleteAll.Size = New System.Drawing.Size(186, 26)
        Me.cmdDeleteAll.TabIndex = 4
        Me.cmdDeleteAll.Text = "部屋設定内容全削除"
        Me.cmdDeleteAll.UseVisualStyleBackColor = True
        '
        'cmdPaste
        '
        Me.cmdPaste.Enabled = False
        Me.cmdPaste.Location = New System.Drawing.Point(284, 6)
        Me.cmdPaste.Name = "cmdPaste"
        Me.cmdPaste.Size = New System.Drawing.Size(80, 24)
        Me.cmdPaste.TabIndex = 7
        Me.cmdPaste.Text = "部屋貼付け"
        Me.cmdPaste.UseVisualStyleBackColor = True
        '
        'cmdCopy
        '
        Me.cmdCopy.Location = New System.Drawing.Point(200, 6)
        Me.cmdCopy.Name = "cmdCopy"
        Me.cmdCopy.Size = New System.Drawing.Size(80, 24)
        Me.cmdCopy.TabIndex = 6
        Me.cmdCopy.Text = "部屋コピー"
        Me.cmdCopy.UseVisualStyleBackColor = True
        '
        'cmdJirei
        '
        Me.cmdJirei.AutoSize = True
        Me.cmdJirei.Location = New System.Drawing.Point(846, 59)
        Me.cmdJirei.Name = "cmdJirei"
        Me.cmdJirei.Size = New System.Drawing.Size(103, 29)
        Me.cmdJirei.TabIndex = 25
        Me.cmdJirei.Text = "事例集(pdf)表示"
        Me.cmdJirei.UseVisualStyleBackColor = True
        '
        'cboFloorSelect
        '
        Me.cboFloorSelect.BackColor = System.Drawing.SystemColors.Window
        Me.cboFloorSelect.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboFloorSelect.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFloorSelect.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboFloorSelect.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboFloorSelect.Items.AddRange(New Object() {"0.3", "0.5", "0.7"})
        Me.cboFloorSelect.Location = New System.Drawing.Point(355, 177)
        Me.cboFloorSelect.Name = "cboFloorSelect"
        Me.cboFloorSelect.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboFloorSelect.Size = New System.Drawing.Size(60, 21)
        Me.cboFloorSelect.TabIndex = 13
        '
        'lblRoomPat
        '
        Me.lblRoomPat.AutoSize = True
        Me.lblRoomPat.BackColor = System.Drawing.Color.Transparent
        Me.lblRoomPat.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRoomPat.Location = New System.Drawing.Point(661, 522)
        Me.lblRoomPat.Name = "lblRoomPat"
        Me.lblRoomPat.Size = New System.Drawing.Size(94, 13)
        Me.lblRoomPat.TabIndex = 504
        Me.lblRoomPat.Text = "部屋パターン名："
        '
        'lblRoomPatName
        '
        Me.lblRoomPatName.BackColor = System.Drawing.Color.Transparent
        Me.lblRoomPatName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblRoomPatName.Location = New System.Drawing.Point(752, 519)
        Me.lblRoomPatName.Name = "lblRoomPatName"
        Me.lblRoomPatName.Size = New System.Drawing.Size(180, 20)
        Me.lblRoomPatName.TabIndex = 505
        Me.lblRoomPatName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'flexSelect
        '
        Me.flexSelect.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexSelect.Location = New System.Drawing.Point(739, 56)
        Me.flexSelect.Name = "flexSelect"
        Me.flexSelect.Rows.DefaultSize = 16
        Me.flexSelect.Size = New System.Drawing.Size(99, 20)
        Me.flexSelect.TabIndex = 506
        Me.flexSelect.Visible = False
        '
        'flexOther
        '
        Me.flexOther.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexOther.Location = New System.Drawing.Point(739, 66)
        Me.flexOther.Name = "flexOther"
        Me.flexOther.Rows.DefaultSize = 16
        Me.flexOther.Size = New System.Drawing.Size(99, 20)
        Me.flexOther.TabIndex = 507
        Me.flexOther.Visible = False
        '
        'panZumen
        '
        Me.panZumen.BackColor = System.Drawing.Color.Transparent
        Me.panZumen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panZumen.Controls.Add(Me.lblZumen)
        Me.panZumen.Controls.Add(Me.cmdZumenSet)
        Me.panZumen.Controls.Add(Me.cboZumen)
        Me.panZumen.Controls.Add(Me.cboFloor)
        Me.panZumen.Location = New System.Drawing.Point(670, 56)
        Me.panZumen.Name = "panZumen"
        Me.panZumen.Size = New System.Drawing.Size(172, 94)
        Me.panZumen.TabIndex = 17
        '
        'lblZumen
        '
        Me.lblZumen.AutoSize = True
        Me.lblZumen.BackColor = System.Drawing.Color.Transparent
        Me.lblZumen.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblZumen.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblZumen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblZumen.Location = New System.Drawing.Point(12, 12)
        Me.lblZumen.Name = "lblZumen"
        Me.lblZumen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblZumen.Size = New System.Drawing.Size(101, 12)
        Me.lblZumen.TabIndex = 307
        Me.lblZumen.Text = "表示図面一括設定"
        Me.lblZumen.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cmdZumenSet
        '
        Me.cmdZumenSet.Location = New System.Drawing.Point(100, 60)
        Me.cmdZumenSet.Name = "cmdZumenSet"
        Me.cmdZumenSet.Size = New System.Drawing.Size(63, 25)
        Me.cmdZumenSet.TabIndex = 20
        Me.cmdZumenSet.Text = "反映"
        Me.cmdZumenSet.UseVisualStyleBackColor = True
        '
        'cboZumen
        '
        Me.cboZumen.BackColor = System.Drawing.SystemColors.Window
        Me.cboZumen.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboZumen.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboZumen.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboZumen.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboZumen.Items.AddRange(New Object() {"0.3", "0.5", "0.7"})
        Me.cboZumen.Location = New System.Drawing.Point(14, 62)
        Me.cboZumen.Name = "cboZumen"
        Me.cboZumen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboZumen.Size = New System.Drawing.Size(70, 21)
        Me.cboZumen.TabIndex = 19
        '
        'cboFloor
        '
        Me.cboFloor.BackColor = System.Drawing.SystemColors.Window
        Me.cboFloor.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboFloor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFloor.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cboFloor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboFloor.Items.AddRange(New Object() {"0.3", "0.5", "0.7"})
        Me.cboFloor.Location = New System.Drawing.Point(14, 33)
        Me.cboFloor.Name = "cboFloor"
        Me.cboFloor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboFloor.Size = New System.Drawing.Size(70, 21)
        Me.cboFloor.TabIndex = 18
        '
        'lstApplyKbn
        '
        Me.lstApplyKbn.FormattingEnabled = True
        Me.lstApplyKbn.ItemHeight = 12
        Me.lstApplyKbn.Location = New System.Drawing.Point(924, 95)
        Me.lstApplyKbn.Name = "lstApplyKbn"
        Me.lstApplyKbn.Size = New System.Drawing.Size(17, 16)
        Me.lstApplyKbn.TabIndex = 508
        Me.lstApplyKbn.Visible = False
        '
        'lstApplyKbnName
        '
        Me.lstApplyKbnName.FormattingEnabled = True
        Me.lstApplyKbnName.ItemHeight = 12
        Me.lstApplyKbnName.Location = New System.Drawing.Point(927, 115)
        Me.lstApplyKbnName.Name = "lstApplyKbnName"
        Me.lstApplyKbnName.Size = New System.Drawing.Size(17, 16)
        Me.lstApplyKbnName.TabIndex = 509
        Me.lstApplyKbnName.Visible = False
        '
        'flexAreaCalc_1
        '
        Me.flexAreaCalc_1.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexAreaCalc_1.AllowEditing = False
        Me.flexAreaCalc_1.ColumnInfo = resources.GetString("flexAreaCalc_1.ColumnInfo")
        Me.flexAreaCalc_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexAreaCalc_1.Location = New System.Drawing.Point(40, 612)
        Me.flexAreaCalc_1.Name = "flexAreaCalc_1"
        Me.flexAreaCalc_1.Rows.Count = 3
        Me.flexAreaCalc_1.Rows.DefaultSize = 19
        Me.flexAreaCalc_1.Size = New System.Drawing.Size(90, 47)
        Me.flexAreaCalc_1.StyleInfo = resources.GetString("flexAreaCalc_1.StyleInfo")
        Me.flexAreaCalc_1.TabIndex = 510
        Me.flexAreaCalc_1.Visible = False
        '
        'flexAreaCalc_2
        '
        Me.flexAreaCalc_2.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexAreaCalc_2.AllowEditing = False
        Me.flexAreaCalc_2.ColumnInfo = resources.GetString("flexAreaCalc_2.ColumnInfo")
        Me.flexAreaCalc_2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexAreaCalc_2.Location = New System.Drawing.Point(72, 612)
        Me.flexAreaCalc_2.Name = "flexAreaCalc_2"
        Me.flexAreaCalc_2.Rows.Count = 3
        Me.flexAreaCalc_2.Rows.DefaultSize = 19
        Me.flexAreaCalc_2.Size = New System.Drawing.Size(90, 47)
        Me.flexAreaCalc_2.StyleInfo = resources.GetString("flexAreaCalc_2.StyleInfo")
        Me.flexAreaCalc_2.TabIndex = 511
        Me.flexAreaCalc_2.Visible = False
        '
        'flexAreaCalc_3
        '
        Me.flexAreaCalc_3.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexAreaCalc_3.AllowEditing = False
        Me.flexAreaCalc_3.ColumnInfo = resources.GetString("flexAreaCalc_3.ColumnInfo")
        Me.flexAreaCalc_3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexAreaCalc_3.Location = New System.Drawing.Point(114, 616)
        Me.flexAreaCalc_3.Name = "flexAreaCalc_3"
        Me.flexAreaCalc_3.Rows.Count = 3
        Me.flexAreaCalc_3.Rows.DefaultSize = 19
        Me.flexAreaCalc_3.Size = New System.Drawing.Size(90, 47)
        Me.flexAreaCalc_3.StyleInfo = resources.GetString("flexAreaCalc_3.StyleInfo")
        Me.flexAreaCalc_3.TabIndex = 512
        Me.flexAreaCalc_3.Visible = False
        '
        'flexAreaCalc_4
        '
        Me.flexAreaCalc_4.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexAreaCalc_4.AllowEditing = False
        Me.flexAreaCalc_4.ColumnInfo = resources.GetString("flexAreaCalc_4.ColumnInfo")
        Me.flexAreaCalc_4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexAreaCalc_4.Location = New System.Drawing.Point(168, 624)
        Me.flexAreaCalc_4.Name = "flexAreaCalc_4"
        Me.flexAreaCalc_4.Rows.Count = 3
        Me.flexAreaCalc_4.Rows.DefaultSize = 19
        Me.flexAreaCalc_4.Size = New System.Drawing.Size(90, 47)
        Me.flexAreaCalc_4.StyleInfo = resources.GetString("flexAreaCalc_4.StyleInfo")
        Me.flexAreaCalc_4.TabIndex = 513
        Me.flexAreaCalc_4.Visible = False
        '
        'flexAreaCalc_5
        '
        Me.flexAreaCalc_5.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexAreaCalc_5.AllowEditing = False
        Me.flexAreaCalc_5.ColumnInfo = resources.GetString("flexAreaCalc_5.ColumnInfo")
        Me.flexAreaCalc_5.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexAreaCalc_5.Location = New System.Drawing.Point(210, 629)
        Me.flexAreaCalc_5.Name = "flexAreaCalc_5"
        Me.flexAreaCalc_5.Rows.Count = 3
        Me.flexAreaCalc_5.Rows.DefaultSize = 19
        Me.flexAreaCalc_5.Size = New System.Drawing.Size(90, 47)
        Me.flexAreaCalc_5.StyleInfo = resources.GetString("flexAreaCalc_5.StyleInfo")
        Me.flexAreaCalc_5.TabIndex = 513
        Me.flexAreaCalc_5.Visible = False
        '
        'flexAreaCalc_6
        '
        Me.flexAreaCalc_6.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexAreaCalc_6.AllowEditing = False
        Me.flexAreaCalc_6.ColumnInfo = resources.GetString("flexAreaCalc_6.ColumnInfo")
        Me.flexAreaCalc_6.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexAreaCalc_6.Location = New System.Drawing.Point(275, 624)
        Me.flexAreaCalc_6.Name = "flexAreaCalc_6"
        Me.flexAreaCalc_6.Rows.Count = 3
        Me.flexAreaCalc_6.Rows.DefaultSize = 19
        Me.flexAreaCalc_6.Size = New System.Drawing.Size(90, 47)
        Me.flexAreaCalc_6.StyleInfo = resources.GetString("flexAreaCalc_6.StyleInfo")
        Me.flexAreaCalc_6.TabIndex = 514
        Me.flexAreaCalc_6.Visible = False
        '
        'flexRoomWork
        '
        Me.flexRoomWork.ColumnInfo = "10,1,0,0,0,90,Columns:"
        Me.flexRoomWork.Location = New System.Drawing.Point(739, 86)
        Me.flexRoomWork.Name = "flexRoomWork"
        Me.flexRoomWork.Rows.DefaultSize = 18
        Me.flexRoomWork.Size = New System.Drawing.Size(113, 25)
        Me.flexRoomWork.TabIndex = 517
        Me.flexRoomWork.Visible = False
        '
        'cmdRoomK
        '
        Me.cmdRoomK.BackColor = System.Drawing.Color.SandyBrown
        Me.cmdRoomK.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdRoomK.Location = New System.Drawing.Point(48, 150)
        Me.cmdRoomK.Name = "cmdRoomK"
        Me.cmdRoomK.Size = New System.Drawing.Size(148, 25)
        Me.cmdRoomK.TabIndex = 9
        Me.cmdRoomK.Text = "局所換気　詳細計算"
        Me.cmdRoomK.UseVisualStyleBackColor = False
        Me.cmdRoomK.Visible = False
        '
        'cmdAddNo
        '
        Me.cmdAddNo.Location = New System.Drawing.Point(200, 35)
        Me.cmdAddNo.Name = "cmdAddNo"
        Me.cmdAddNo.Size = New System.Drawing.Size(164, 24)
        Me.cmdAddNo.TabIndex = 8
        Me.cmdAddNo.Text = "部屋名に番号付与"
        Me.cmdAddNo.UseVisualStyleBackColor = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.BackStoneLight
        Me.ClientSize = New System.Drawing.Size(954, 688)
        Me.Controls.Add(Me.cmdRoomK)
        Me.Controls.Add(Me.flexRoomWork)
        Me.Controls.Add(Me.flexAreaCalc_6)
        Me.Controls.Add(Me.flexAreaCalc_4)
        Me.Controls.Add(Me.flexAreaCalc_5)
        Me.Controls.Add(Me.flexAreaCalc_3)
        Me.Controls.Add(Me.panEco)
        Me.Controls.Add(Me.flexAreaCalc_2)
        Me.Controls.Add(Me.flexAreaCalc_1)
        Me.Controls.Add(Me.lstApplyKbnName)
        Me.Controls.Add(Me.lstApplyKbn)
        Me.Controls.Add(Me.panZumen)
        Me.Controls.Add(Me.flexOther)
        Me.Controls.Add(Me.flexSelect)
        Me.Controls.Add(Me.lblRoomPatName)
        Me.Controls.Add(Me.lblRoomPat)
        Me.Controls.Add(Me.cboFloorSelect)
        Me.Controls.Add(Me.cmdJirei)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.panRoom)
        Me.Controls.Add(Me.lblMath_1)
        Me.Controls.Add(Me.lblMath_0)
        Me.Controls.Add(Me.cmdMath_1)
        Me.Controls.Add(Me.cmdMath_0)
        Me.Controls.Add(Me.cmdFloorName)
        Me.Controls.Add(Me.cmdHeight)
        Me.Controls.Add(Me.lstRoomTypeCode)
        Me.Controls.Add(Me.txtHeight)
        Me.Controls.Add(Me.lblHeight)
        Me.Controls.Add(Me.cmdPatRead)
        Me.Controls.Add(Me.lblHeight_m)
        Me.Controls.Add(Me.cmdPat)
        Me.Controls.Add(Me.lstDelRoom)
        Me.Controls.Add(Me.lstVent)
        Me.Controls.Add(Me.lstFloor)
        Me.Controls.Add(Me.lstRoomType)
        Me.Controls.Add(Me.stbMain)
        Me.Controls.Add(Me.tlsMenu)
        Me.Controls.Add(Me.cmdZumen)
        Me.Controls.Add(Me.flexZumen)
        Me.Controls.Add(Me.flexRoom)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.cmdAreaCalc2)
        Me.Controls.Add(Me.cmdDown)
        Me.Controls.Add(Me.cmdUp)
        Me.Controls.Add(Me.Panel1)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "部屋設定"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.flexAreaCalc_1W, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pan_ApplyKbn.ResumeLayout(False)
        Me.pan_ApplyKbn.PerformLayout()
        CType(Me.flexAreaCalc_2W, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexAreaCalc_3W, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexAreaCalc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexAreaCalc_4W, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexAreaCalc_5W, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexAreaCalc_6W, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexRoom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexZumen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlsMenu.ResumeLayout(False)
        Me.tlsMenu.PerformLayout()
        Me.panEco.ResumeLayout(False)
        Me.stbMain.ResumeLayout(False)
        Me.stbMain.PerformLayout()
        Me.panRoom.ResumeLayout(False)
        Me.panRoom.PerformLayout()
        CType(Me.flexSelect, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexOther, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panZumen.ResumeLayout(False)
        Me.panZumen.PerformLayout()
        CType(Me.flexAreaCalc_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexAreaCalc_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexAreaCalc_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexAreaCalc_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexAreaCalc_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexAreaCalc_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexRoomWork, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

#End Region

End Class
