Partial Class frmSymbolLabel
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSymbolLabel))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
        Me.txtFileName = New System.Windows.Forms.TextBox
        Me.fraLabel = New System.Windows.Forms.GroupBox
        Me.lblKokei = New System.Windows.Forms.Label
        Me.lblKikiType = New System.Windows.Forms.Label
        Me.picContainer_0 = New System.Windows.Forms.Panel
        Me.leadPicturePaste = New AxTalsaZa.AxLEAD
        Me.lblLabel = New System.Windows.Forms.Label
        Me.fraMode = New System.Windows.Forms.GroupBox
        Me.cmdUpDown_1 = New System.Windows.Forms.Button
        Me.cmdUpDown_0 = New System.Windows.Forms.Button
        Me.cmdCreate = New System.Windows.Forms.Button
        Me.optKakaku_1 = New System.Windows.Forms.RadioButton
        Me.optKakaku_0 = New System.Windows.Forms.RadioButton
        Me.lblStatic8_1 = New System.Windows.Forms.Label
        Me.flexMojiMode = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdCansel = New System.Windows.Forms.Button
        Me.lblMess_3 = New System.Windows.Forms.Label
        Me.lblMess_2 = New System.Windows.Forms.Label
        Me.lblMess_1 = New System.Windows.Forms.Label
        Me.lblMess_0 = New System.Windows.Forms.Label
        Me.lblStatic8_0 = New System.Windows.Forms.Label
        Me.flexKikiList = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.lblDummy = New System.Windows.Forms.Label
        Me.lblMsg = New System.Windows.Forms.Label
        Me.lblMes0 = New System.Windows.Forms.Label
        Me.lblMes1 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdKigou = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.optDirection_1 = New System.Windows.Forms.RadioButton
        Me.optDirection_0 = New System.Windows.Forms.RadioButton
        Me.Label5 = New System.Windows.Forms.Label
        Me.cmdSort = New System.Windows.Forms.Button
        Me.chkNotch = New System.Windows.Forms.CheckBox
        Me.lblComment = New System.Windows.Forms.Label
        Me.cmdDown = New System.Windows.Forms.Button
        Me.cmdUp = New System.Windows.Forms.Button
        Me.lblMove = New System.Windows.Forms.Label
        Me.lblCommenHD = New System.Windows.Forms.Label
        Me.chkHDColor = New System.Windows.Forms.CheckBox
        Me.fraLabel.SuspendLayout()
        Me.picContainer_0.SuspendLayout()
        CType(Me.leadPicturePaste, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraMode.SuspendLayout()
        CType(Me.flexMojiMode, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexKikiList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtFileName
        '
        Me.txtFileName.AcceptsReturn = True
        Me.txtFileName.BackColor = System.Drawing.SystemColors.Window
        Me.txtFileName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFileName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFileName.Location = New System.Drawing.Point(567, 280)
        Me.txtFileName.MaxLength = 0
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFileName.Size = New System.Drawing.Size(105, 19)
        Me.txtFileName.TabIndex = 16
        Me.txtFileName.Visible = False
        '
        'fraLabel
        '
        Me.fraLabel.BackColor = System.Drawing.Color.White
        Me.fraLabel.Controls.Add(Me.lblKokei)
        Me.fraLabel.Controls.Add(Me.lblKikiType)
        Me.fraLabel.Controls.Add(Me.picContainer_0)
        Me.fraLabel.Controls.Add(Me.lblLabel)
        Me.fraLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraLabel.Location = New System.Drawing.Point(275, 267)
        Me.fraLabel.Name = "fraLabel"
        Me.fraLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraLabel.Size = New System.Drawing.Size(180, 121)
        Me.fraLabel.TabIndex = 12
        Me.fraLabel.TabStop = False
        '
        'lblKokei
        '
        Me.lblKokei.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKokei.Location = New System.Drawing.Point(87, 20)
        Me.lblKokei.Name = "lblKokei"
        Me.lblKokei.Size = New System.Drawing.Size(87, 30)
        Me.lblKokei.TabIndex = 17
        Me.lblKokei.Visible = False
        '
        'lblKikiType
        '
        Me.lblKikiType.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKikiType.Location = New System.Drawing.Point(5, 16)
        Me.lblKikiType.Name = "lblKikiType"
        Me.lblKikiType.Size = New System.Drawing.Size(57, 51)
        Me.lblKikiType.TabIndex = 16
        '
        'picContainer_0
        '
        Me.picContainer_0.BackColor = System.Drawing.Color.White
        Me.picContainer_0.Controls.Add(Me.leadPicturePaste)
        Me.picContainer_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.picContainer_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picContainer_0.Location = New System.Drawing.Point(60, 16)
        Me.picContainer_0.Name = "picContainer_0"
        Me.picContainer_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picContainer_0.Size = New System.Drawing.Size(42, 48)
        Me.picContainer_0.TabIndex = 13
        Me.picContainer_0.TabStop = True
        '
        'leadPicturePaste
        '
        Me.leadPicturePaste.Location = New System.Drawing.Point(8, 8)
        Me.leadPicturePaste.Name = "leadPicturePaste"
        Me.leadPicturePaste.OcxState = CType(resources.GetObject("leadPicturePaste.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadPicturePaste.TabIndex = 14
        '
        'lblLabel
        '
        Me.lblLabel.BackColor = System.Drawing.Color.Transparent
        Me.lblLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLabel.Font = New System.Drawing.Font("MS UI Gothic", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLabel.Location = New System.Drawing.Point(8, 67)
        Me.lblLabel.Name = "lblLabel"
        Me.lblLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLabel.Size = New System.Drawing.Size(165, 49)
        Me.lblLabel.TabIndex = 15
        '
        'fraMode
        '
        Me.fraMode.BackColor = System.Drawing.Color.Transparent
        Me.fraMode.Controls.Add(Me.cmdUpDown_1)
        Me.fraMode.Controls.Add(Me.cmdUpDown_0)
        Me.fraMode.Controls.Add(Me.cmdCreate)
        Me.fraMode.Controls.Add(Me.optKakaku_1)
        Me.fraMode.Controls.Add(Me.optKakaku_0)
        Me.fraMode.Controls.Add(Me.lblStatic8_1)
        Me.fraMode.Controls.Add(Me.flexMojiMode)
        Me.fraMode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraMode.Location = New System.Drawing.Point(580, 12)
        Me.fraMode.Name = "fraMode"
        Me.fraMode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraMode.Size = New System.Drawing.Size(137, 240)
        Me.fraMode.TabIndex = 3
        Me.fraMode.TabStop = False
        Me.fraMode.Text = "【ラベル文字設定】"
        Me.fraMode.Visible = False
        '
        'cmdUpDown_1
        '
        Me.cmdUpDown_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdUpDown_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUpDown_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUpDown_1.Location = New System.Drawing.Point(74, 134)
        Me.cmdUpDown_1.Name = "cmdUpDown_1"
        Me.cmdUpDown_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUpDown_1.Size = New System.Drawing.Size(34, 22)
        Me.cmdUpDown_1.TabIndex = 9
        Me.cmdUpDown_1.Text = "下へ"
        Me.cmdUpDown_1.UseVisualStyleBackColor = False
        '
        'cmdUpDown_0
        '
        Me.cmdUpDown_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdUpDown_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUpDown_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUpDown_0.Location = New System.Drawing.Point(34, 134)
        Me.cmdUpDown_0.Name = "cmdUpDown_0"
        Me.cmdUpDown_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUpDown_0.Size = New System.Drawing.Size(34, 22)
        Me.cmdUpDown_0.TabIndex = 8
        Me.cmdUpDown_0.Text = "上へ"
        Me.cmdUpDown_0.UseVisualStyleBackColor = False
        '
        'cmdCreate
        '
        Me.cmdCreate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdCreate.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCreate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCreate.Location = New System.Drawing.Point(48, 208)
        Me.cmdCreate.Name = "cmdCreate"
        Me.cmdCreate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCreate.Size = New System.Drawing.Size(80, 25)
        Me.cmdCreate.TabIndex = 7
        Me.cmdCreate.Text = "ﾗﾍﾞﾙ再表示"
        Me.cmdCreate.UseVisualStyleBackColor = False
        '
        'optKakaku_1
        '
        Me.optKakaku_1.BackColor = System.Drawing.Color.Transparent
        Me.optKakaku_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optKakaku_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optKakaku_1.Location = New System.Drawing.Point(60, 176)
        Me.optKakaku_1.Name = "optKakaku_1"
        Me.optKakaku_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optKakaku_1.Size = New System.Drawing.Size(47, 25)
        Me.optKakaku_1.TabIndex = 6
        Me.optKakaku_1.TabStop = True
        Me.optKakaku_1.Text = "税抜"
        Me.optKakaku_1.UseVisualStyleBackColor = False
        '
        'optKakaku_0
        '
        Me.optKakaku_0.BackColor = System.Drawing.Color.Transparent
        Me.optKakaku_0.Checked = True
        Me.optKakaku_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optKakaku_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optKakaku_0.Location = New System.Drawing.Point(7, 176)
        Me.optKakaku_0.Name = "optKakaku_0"
        Me.optKakaku_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optKakaku_0.Size = New System.Drawing.Size(47, 25)
        Me.optKakaku_0.TabIndex = 5
        Me.optKakaku_0.TabStop = True
        Me.optKakaku_0.Text = "税込"
        Me.optKakaku_0.UseVisualStyleBackColor = False
        '
        'lblStatic8_1
        '
        Me.lblStatic8_1.AutoSize = True
        Me.lblStatic8_1.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic8_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic8_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic8_1.Location = New System.Drawing.Point(8, 163)
        Me.lblStatic8_1.Name = "lblStatic8_1"
        Me.lblStatic8_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic8_1.Size = New System.Drawing.Size(65, 12)
        Me.lblStatic8_1.TabIndex = 4
        Me.lblStatic8_1.Text = "【価格設定】"
        '
        'flexMojiMode
        '
        Me.flexMojiMode.ColumnInfo = "2,1,0,0,0,80,Columns:"
        Me.flexMojiMode.Location = New System.Drawing.Point(10, 26)
        Me.flexMojiMode.Name = "flexMojiMode"
        Me.flexMojiMode.Rows.Count = 6
        Me.flexMojiMode.Rows.DefaultSize = 16
        Me.flexMojiMode.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.flexMojiMode.Size = New System.Drawing.Size(118, 102)
        Me.flexMojiMode.TabIndex = 11
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(604, 327)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(65, 25)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdCansel
        '
        Me.cmdCansel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdCansel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCansel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCansel.Location = New System.Drawing.Point(604, 359)
        Me.cmdCansel.Name = "cmdCansel"
        Me.cmdCansel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCansel.Size = New System.Drawing.Size(65, 25)
        Me.cmdCansel.TabIndex = 0
        Me.cmdCansel.Text = "ｷｬﾝｾﾙ"
        Me.cmdCansel.UseVisualStyleBackColor = False
        '
        'lblMess_3
        '
        Me.lblMess_3.AutoSize = True
        Me.lblMess_3.BackColor = System.Drawing.Color.Transparent
        Me.lblMess_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMess_3.ForeColor = System.Drawing.Color.Blue
        Me.lblMess_3.Location = New System.Drawing.Point(16, 240)
        Me.lblMess_3.Name = "lblMess_3"
        Me.lblMess_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMess_3.Size = New System.Drawing.Size(146, 12)
        Me.lblMess_3.TabIndex = 21
        Me.lblMess_3.Text = "写真ﾌｧｲﾙを設定して下さい。"
        Me.lblMess_3.Visible = False
        '
        'lblMess_2
        '
        Me.lblMess_2.AutoSize = True
        Me.lblMess_2.BackColor = System.Drawing.Color.Transparent
        Me.lblMess_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMess_2.ForeColor = System.Drawing.Color.Blue
        Me.lblMess_2.Location = New System.Drawing.Point(16, 220)
        Me.lblMess_2.Name = "lblMess_2"
        Me.lblMess_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMess_2.Size = New System.Drawing.Size(137, 12)
        Me.lblMess_2.TabIndex = 19
        Me.lblMess_2.Text = "写真ﾌｧｲﾙが存在しません。"
        Me.lblMess_2.Visible = False
        '
        'lblMess_1
        '
        Me.lblMess_1.AutoSize = True
        Me.lblMess_1.BackColor = System.Drawing.Color.Transparent
        Me.lblMess_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMess_1.ForeColor = System.Drawing.Color.Blue
        Me.lblMess_1.Location = New System.Drawing.Point(80, 231)
        Me.lblMess_1.Name = "lblMess_1"
        Me.lblMess_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMess_1.Size = New System.Drawing.Size(113, 12)
        Me.lblMess_1.TabIndex = 18
        Me.lblMess_1.Text = "色で表示された品番は"
        Me.lblMess_1.Visible = False
        '
        'lblMess_0
        '
        Me.lblMess_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblMess_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMess_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMess_0.Location = New System.Drawing.Point(16, 228)
        Me.lblMess_0.Name = "lblMess_0"
        Me.lblMess_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMess_0.Size = New System.Drawing.Size(57, 17)
        Me.lblMess_0.TabIndex = 17
        Me.lblMess_0.Visible = False
        '
        'lblStatic8_0
        '
        Me.lblStatic8_0.AutoSize = True
        Me.lblStatic8_0.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic8_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic8_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic8_0.Location = New System.Drawing.Point(144, 86)
        Me.lblStatic8_0.Name = "lblStatic8_0"
        Me.lblStatic8_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic8_0.Size = New System.Drawing.Size(55, 12)
        Me.lblStatic8_0.TabIndex = 2
        Me.lblStatic8_0.Text = "品番一覧:"
        '
        'flexKikiList
        '
        Me.flexKikiList.ColumnInfo = "2,1,0,0,0,80,Columns:"
        Me.flexKikiList.Location = New System.Drawing.Point(138, 104)
        Me.flexKikiList.Name = "flexKikiList"
        Me.flexKikiList.Rows.Count = 2
        Me.flexKikiList.Rows.DefaultSize = 16
        Me.flexKikiList.Size = New System.Drawing.Size(538, 152)
        Me.flexKikiList.TabIndex = 22
        '
        'lblDummy
        '
        Me.lblDummy.AutoSize = True
        Me.lblDummy.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDummy.Location = New System.Drawing.Point(392, 196)
        Me.lblDummy.Name = "lblDummy"
        Me.lblDummy.Size = New System.Drawing.Size(15, 13)
        Me.lblDummy.TabIndex = 331
        Me.lblDummy.Text = "A"
        Me.lblDummy.Visible = False
        '
        'lblMsg
        '
        Me.lblMsg.BackColor = System.Drawing.Color.Transparent
        Me.lblMsg.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMsg.ForeColor = System.Drawing.Color.Blue
        Me.lblMsg.Location = New System.Drawing.Point(8, 264)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(210, 127)
        Me.lblMsg.TabIndex = 332
        Me.lblMsg.Text = vbCrLf & "・ 凡例ラベルが不要なものはチェックを" & vbCrLf & "　はずして下さい。" & vbCrLf & vbCrLf & "・ 記号欄に 「シンボル記号" & _
        "」" & vbCrLf & "  （英数２文字以内） を設定して下さい。" & vbCrLf & vbCrLf & "・ ＯＫ ﾎﾞﾀﾝを押すと 凡例ラベルが自動" & vbCrLf & _
        "　作成されます。" & vbCrLf & "　　※ 同一品番は 台数が集計されます。"
        '
        'lblMes0
        '
        Me.lblMes0.AutoSize = True
        Me.lblMes0.BackColor = System.Drawing.Color.Lime
        Me.lblMes0.Location = New System.Drawing.Point(222, 86)
        Me.lblMes0.Name = "lblMes0"
        Me.lblMes0.Size = New System.Drawing.Size(29, 12)
        Me.lblMes0.TabIndex = 333
        Me.lblMes0.Text = "      "
        '
        'lblMes1
        '
        Me.lblMes1.AutoSize = True
        Me.lblMes1.BackColor = System.Drawing.Color.Transparent
        Me.lblMes1.Location = New System.Drawing.Point(257, 86)
        Me.lblMes1.Name = "lblMes1"
        Me.lblMes1.Size = New System.Drawing.Size(53, 12)
        Me.lblMes1.TabIndex = 334
        Me.lblMes1.Text = "局所機器"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(362, 86)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 12)
        Me.Label1.TabIndex = 336
        Me.Label1.Text = "他に同一品番あり"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Fuchsia
        Me.Label2.Location = New System.Drawing.Point(327, 86)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 335
        Me.Label2.Text = "      "
        '
        'cmdKigou
        '
        Me.cmdKigou.AutoSize = True
        Me.cmdKigou.Location = New System.Drawing.Point(565, 79)
        Me.cmdKigou.Name = "cmdKigou"
        Me.cmdKigou.Size = New System.Drawing.Size(79, 22)
        Me.cmdKigou.TabIndex = 337
        Me.cmdKigou.Text = "記号再付与"
        Me.cmdKigou.UseVisualStyleBackColor = True
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.optDirection_1)
        Me.Panel5.Controls.Add(Me.optDirection_0)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Location = New System.Drawing.Point(533, 272)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(142, 50)
        Me.Panel5.TabIndex = 339
        '
        'optDirection_1
        '
        Me.optDirection_1.BackColor = System.Drawing.Color.Transparent
        Me.optDirection_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDirection_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDirection_1.Location = New System.Drawing.Point(75, 19)
        Me.optDirection_1.Name = "optDirection_1"
        Me.optDirection_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDirection_1.Size = New System.Drawing.Size(60, 25)
        Me.optDirection_1.TabIndex = 1
        Me.optDirection_1.TabStop = True
        Me.optDirection_1.Text = "縦方向"
        Me.optDirection_1.UseVisualStyleBackColor = False
        '
        'optDirection_0
        '
        Me.optDirection_0.BackColor = System.Drawing.Color.Transparent
        Me.optDirection_0.Checked = True
        Me.optDirection_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optDirection_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optDirection_0.Location = New System.Drawing.Point(10, 19)
        Me.optDirection_0.Name = "optDirection_0"
        Me.optDirection_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optDirection_0.Size = New System.Drawing.Size(60, 25)
        Me.optDirection_0.TabIndex = 0
        Me.optDirection_0.TabStop = True
        Me.optDirection_0.Text = "横方向"
        Me.optDirection_0.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(5, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(117, 12)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "【凡例ラベル配置方向】"
        '
        'cmdSort
        '
        Me.cmdSort.AutoSize = True
        Me.cmdSort.Location = New System.Drawing.Point(480, 79)
        Me.cmdSort.Name = "cmdSort"
        Me.cmdSort.Size = New System.Drawing.Size(79, 22)
        Me.cmdSort.TabIndex = 336
        Me.cmdSort.Text = "並び順設定"
        Me.cmdSort.UseVisualStyleBackColor = True
        '
        'chkNotch
        '
        Me.chkNotch.AutoSize = True
        Me.chkNotch.BackColor = System.Drawing.Color.Transparent
        Me.chkNotch.Location = New System.Drawing.Point(146, 12)
        Me.chkNotch.Name = "chkNotch"
        Me.chkNotch.Size = New System.Drawing.Size(157, 16)
        Me.chkNotch.TabIndex = 340
        Me.chkNotch.Text = "凡例に風量設定を表示する"
        Me.chkNotch.UseVisualStyleBackColor = False
        '
        'lblComment
        '
        Me.lblComment.AutoSize = True
        Me.lblComment.BackColor = System.Drawing.Color.Transparent
        Me.lblComment.ForeColor = System.Drawing.Color.Blue
        Me.lblComment.Location = New System.Drawing.Point(303, 13)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(259, 12)
        Me.lblComment.TabIndex = 341
        Me.lblComment.Text = "※ 同品番でも風量設定が違えば凡例が分かれます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'cmdDown
        '
        Me.cmdDown.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdDown.Location = New System.Drawing.Point(27, 185)
        Me.cmdDown.Name = "cmdDown"
        Me.cmdDown.Size = New System.Drawing.Size(90, 25)
        Me.cmdDown.TabIndex = 347
        Me.cmdDown.Text = "↓ 下へ移動"
        Me.cmdDown.UseVisualStyleBackColor = True
        '
        'cmdUp
        '
        Me.cmdUp.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdUp.Location = New System.Drawing.Point(27, 128)
        Me.cmdUp.Name = "cmdUp"
        Me.cmdUp.Size = New System.Drawing.Size(90, 25)
        Me.cmdUp.TabIndex = 346
        Me.cmdUp.Text = "↑ 上へ移動"
        Me.cmdUp.UseVisualStyleBackColor = True
        '
        'lblMove
        '
        Me.lblMove.AutoSize = True
        Me.lblMove.BackColor = System.Drawing.Color.Transparent
        Me.lblMove.ForeColor = System.Drawing.Color.Blue
        Me.lblMove.Location = New System.Drawing.Point(11, 83)
        Me.lblMove.Name = "lblMove"
        Me.lblMove.Size = New System.Drawing.Size(115, 36)
        Me.lblMove.TabIndex = 348
        Me.lblMove.Text = "※複数行同時移動は " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " Shiftキーを押しながら" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " 行を選択"
        '
        'lblCommenHD
        '
        Me.lblCommenHD.AutoSize = True
        Me.lblCommenHD.BackColor = System.Drawing.Color.Transparent
        Me.lblCommenHD.ForeColor = System.Drawing.Color.Blue
        Me.lblCommenHD.Location = New System.Drawing.Point(303, 60)
        Me.lblCommenHD.Name = "lblCommenHD"
        Me.lblCommenHD.Size = New System.Drawing.Size(284, 12)
        Me.lblCommenHD.TabIndex = 352
        Me.lblCommenHD.Text = "※ 同品番でも屋外フードの色が違えば凡例が分かれます。"
        '
        'chkHDColor
        '
        Me.chkHDColor.AutoSize = True
        Me.chkHDColor.BackColor = System.Drawing.Color.Transparent
        Me.chkHDColor.Location = New System.Drawing.Point(146, 38)
        Me.chkHDColor.Name = "chkHDColor"
        Me.chkHDColor.Size = New System.Drawing.Size(453, 16)
        Me.chkHDColor.TabIndex = 341
        Me.chkHDColor.Text = "壁設置シンボルの屋外フード色情報を表示する（「気調システム　壁掛け熱交」　のみ対象）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.chkHDColor.UseVisualStyleBackColor = False
        '
        'frmSymbolLabel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImage = My.Resources.Resources.BackStoneLight
        Me.ClientSize = New System.Drawing.Size(704, 402)
        Me.Controls.Add(Me.lblCommenHD)
        Me.Controls.Add(Me.chkHDColor)
        Me.Controls.Add(Me.lblMove)
        Me.Controls.Add(Me.cmdDown)
        Me.Controls.Add(Me.cmdUp)
        Me.Controls.Add(Me.lblComment)
        Me.Controls.Add(Me.chkNotch)
        Me.Controls.Add(Me.cmdSort)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.cmdKigou)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblMes1)
        Me.Controls.Add(Me.lblMes0)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.lblDummy)
        Me.Controls.Add(Me.fraLabel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCansel)
        Me.Controls.Add(Me.lblMess_3)
        Me.Controls.Add(Me.lblMess_2)
        Me.Controls.Add(Me.lblMess_1)
        Me.Controls.Add(Me.lblMess_0)
        Me.Controls.Add(Me.lblStatic8_0)
        Me.Controls.Add(Me.flexKikiList)
        Me.Controls.Add(Me.fraMode)
        Me.Controls.Add(Me.txtFileName)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSymbolLabel"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "凡例ラベル作成"
        Me.fraLabel.ResumeLayout(False)
        Me.picContainer_0.ResumeLayout(False)
        CType(Me.leadPicturePaste, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraMode.ResumeLayout(False)
        Me.fraMode.PerformLayout()
        CType(Me.flexMojiMode, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexKikiList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
