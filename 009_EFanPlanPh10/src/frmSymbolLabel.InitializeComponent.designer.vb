Partial Class frmSymbolLabel
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナーで生成されたコード "

'注意: 以下のプロシージャは Windows フォーム デザイナーで必要です。
'Windows フォーム デザイナーを使用して変更できます。  
'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSymbolLabel))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtFileName = New System.Windows.Forms.TextBox()
        Me.fraLabel = New System.Windows.Forms.GroupBox()
        Me.picContainer_1 = New System.Windows.Forms.Panel()
        Me.leadPicturePastePic = New AxTalsaZa.AxLEAD()
        Me.lblKikiType = New System.Windows.Forms.Label()
        Me.picContainer_0 = New System.Windows.Forms.Panel()
        Me.leadPicturePaste = New AxTalsaZa.AxLEAD()
        Me.lblLabel = New System.Windows.Forms.Label()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCansel = New System.Windows.Forms.Button()
        Me.lblMess_3 = New System.Windows.Forms.Label()
        Me.lblMess_2 = New System.Windows.Forms.Label()
        Me.lblMess_1 = New System.Windows.Forms.Label()
        Me.lblMess_0 = New System.Windows.Forms.Label()
        Me.lblStatic8_0 = New System.Windows.Forms.Label()
        Me.flexKikiList = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblDummy = New System.Windows.Forms.Label()
        Me.lblMsg = New System.Windows.Forms.Label()
        Me.lblMes0 = New System.Windows.Forms.Label()
        Me.lblMes1 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdCreate = New System.Windows.Forms.Button()
        Me.optKakaku_1 = New System.Windows.Forms.RadioButton()
        Me.optKakaku_0 = New System.Windows.Forms.RadioButton()
        Me.lblStatic8_1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.optCostIni_1 = New System.Windows.Forms.RadioButton()
        Me.optCostIni_0 = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.optCostRun_1 = New System.Windows.Forms.RadioButton()
        Me.optCostRun_0 = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdKigou = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.optCostPow_1 = New System.Windows.Forms.RadioButton()
        Me.optCostPow_0 = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.optDirection_1 = New System.Windows.Forms.RadioButton()
        Me.optDirection_0 = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdSort = New System.Windows.Forms.Button()
        Me.lblComment = New System.Windows.Forms.Label()
        Me.chkNotch = New System.Windows.Forms.CheckBox()
        Me.cmdDown = New System.Windows.Forms.Button()
        Me.cmdUp = New System.Windows.Forms.Button()
        Me.lblMove = New System.Windows.Forms.Label()
        Me.lblCommenHD = New System.Windows.Forms.Label()
        Me.chkHDColor = New System.Windows.Forms.CheckBox()
        Me.fraLabel.SuspendLayout()
        Me.picContainer_1.SuspendLayout()
        CType(Me.leadPicturePastePic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.picContainer_0.SuspendLayout()
        CType(Me.leadPicturePaste, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexKikiList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtFileName
        '
        Me.txtFileName.AcceptsReturn = True
        Me.txtFileName.BackColor = System.Drawing.SystemColors.Window
        Me.txtFileName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFileName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFileName.Location = New System.Drawing.Point(496, 277)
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
        Me.fraLabel.Controls.Add(Me.picContainer_1)
        Me.fraLabel.Controls.Add(Me.lblKikiType)
        Me.fraLabel.Controls.Add(Me.picContainer_0)
        Me.fraLabel.Controls.Add(Me.lblLabel)
        Me.fraLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraLabel.Location = New System.Drawing.Point(308, 266)
        Me.fraLabel.Name = "fraLabel"
        Me.fraLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraLabel.Size = New System.Drawing.Size(175, 138)
        Me.fraLabel.TabIndex = 12
        Me.fraLabel.TabStop = False
        '
        'picContainer_1
        '
        Me.picContainer_1.BackColor = System.Drawing.Color.White
        Me.picContainer_1.Controls.Add(Me.leadPicturePastePic)
        Me.picContainer_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.picContainer_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picContainer_1.Location = New System.Drawing.Point(80, 8)
        Me.picContainer_1.Name = "picContainer_1"
        Me.picContainer_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picContainer_1.Size = New System.Drawing.Size(99, 67)
        Me.picContainer_1.TabIndex = 339
        Me.picContainer_1.TabStop = True
        '
        'leadPicturePastePic
        '
        Me.leadPicturePastePic.Location = New System.Drawing.Point(15, 14)
        Me.leadPicturePastePic.Name = "leadPicturePastePic"
        Me.leadPicturePastePic.OcxState = CType(resources.GetObject("leadPicturePastePic.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadPicturePastePic.TabIndex = 0
        '
        'lblKikiType
        '
        Me.lblKikiType.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKikiType.Location = New System.Drawing.Point(5, 15)
        Me.lblKikiType.Name = "lblKikiType"
        Me.lblKikiType.Size = New System.Drawing.Size(40, 30)
        Me.lblKikiType.TabIndex = 16
        '
        'picContainer_0
        '
        Me.picContainer_0.BackColor = System.Drawing.Color.White
        Me.picContainer_0.Controls.Add(Me.leadPicturePaste)
        Me.picContainer_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.picContainer_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.picContainer_0.Location = New System.Drawing.Point(38, 8)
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
        Me.lblLabel.Location = New System.Drawing.Point(6, 80)
        Me.lblLabel.Name = "lblLabel"
        Me.lblLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLabel.Size = New System.Drawing.Size(165, 54)
        Me.lblLabel.TabIndex = 15
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(696, 391)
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
        Me.cmdCansel.Location = New System.Drawing.Point(696, 423)
        Me.cmdCansel.Name = "cmdCansel"
        Me.cmdCansel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCansel.Size = New System.Drawing.Size(65, 25)
        Me.cmdCansel.TabIndex = 2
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
        Me.lblMess_1.Location = New System.Drawing.Point(80, 222)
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
        Me.lblMess_0.Location = New System.Drawing.Point(16, 219)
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
        Me.lblStatic8_0.Location = New System.Drawing.Point(114, 86)
        Me.lblStatic8_0.Name = "lblStatic8_0"
        Me.lblStatic8_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic8_0.Size = New System.Drawing.Size(55, 12)
        Me.lblStatic8_0.TabIndex = 2
        Me.lblStatic8_0.Text = "品番一覧:"
        '
        'flexKikiList
        '
        Me.flexKikiList.ColumnInfo = "2,1,0,0,0,80,Columns:"
        Me.flexKikiList.Location = New System.Drawing.Point(108, 104)
        Me.flexKikiList.Name = "flexKikiList"
        Me.flexKikiList.Rows.Count = 2
        Me.flexKikiList.Rows.DefaultSize = 16
        Me.flexKikiList.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.flexKikiList.Size = New System.Drawing.Size(538, 150)
        Me.flexKikiList.TabIndex = 0
        '
        'lblDummy
        '
        Me.lblDummy.AutoSize = True
        Me.lblDummy.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDummy.Location = New System.Drawing.Point(462, 209)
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
        Me.lblMsg.Location = New System.Drawing.Point(8, 266)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.Size = New System.Drawing.Size(244, 139)
        Me.lblMsg.TabIndex = 332
        Me.lblMsg.Text = vbCrLf & "・ 写真付凡例ラベルが不要なものはチェックを" & vbCrLf & "　はずして下さい。" & vbCrLf & vbCrLf & "・ 記号欄に 「シンボ" & _
            "ル記号」" & vbCrLf & "  （英数２文字以内） を設定して下さい。" & vbCrLf & vbCrLf & "・ ＯＫ ﾎﾞﾀﾝを押すと 写真付凡例ラベルが" & _
            "自動" & vbCrLf & "　作成されます。" & vbCrLf & "　　※ 同一品番は 台数が集計されます。"
        '
        'lblMes0
        '
        Me.lblMes0.AutoSize = True
        Me.lblMes0.BackColor = System.Drawing.Color.Lime
        Me.lblMes0.Location = New System.Drawing.Point(182, 86)
        Me.lblMes0.Name = "lblMes0"
        Me.lblMes0.Size = New System.Drawing.Size(29, 12)
        Me.lblMes0.TabIndex = 333
        Me.lblMes0.Text = "      "
        '
        'lblMes1
        '
        Me.lblMes1.AutoSize = True
        Me.lblMes1.BackColor = System.Drawing.Color.Transparent
        Me.lblMes1.Location = New System.Drawing.Point(217, 86)
        Me.lblMes1.Name = "lblMes1"
        Me.lblMes1.Size = New System.Drawing.Size(53, 12)
        Me.lblMes1.TabIndex = 334
        Me.lblMes1.Text = "局所機器"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(314, 86)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 12)
        Me.Label1.TabIndex = 336
        Me.Label1.Text = "他に同一品番あり"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Fuchsia
        Me.Label2.Location = New System.Drawing.Point(279, 86)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 12)
        Me.Label2.TabIndex = 335
        Me.Label2.Text = "      "
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.cmdCreate)
        Me.Panel1.Controls.Add(Me.optKakaku_1)
        Me.Panel1.Controls.Add(Me.optKakaku_0)
        Me.Panel1.Controls.Add(Me.lblStatic8_1)
        Me.Panel1.Location = New System.Drawing.Point(650, 280)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(122, 84)
        Me.Panel1.TabIndex = 6
        '
        'cmdCreate
        '
        Me.cmdCreate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdCreate.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCreate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCreate.Location = New System.Drawing.Point(26, 49)
        Me.cmdCreate.Name = "cmdCreate"
        Me.cmdCreate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCreate.Size = New System.Drawing.Size(80, 25)
        Me.cmdCreate.TabIndex = 2
        Me.cmdCreate.Text = "ﾗﾍﾞﾙ再表示"
        Me.cmdCreate.UseVisualStyleBackColor = False
        '
        'optKakaku_1
        '
        Me.optKakaku_1.BackColor = System.Drawing.Color.Transparent
        Me.optKakaku_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optKakaku_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optKakaku_1.Location = New System.Drawing.Point(10, 23)
        Me.optKakaku_1.Name = "optKakaku_1"
        Me.optKakaku_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optKakaku_1.Size = New System.Drawing.Size(47, 25)
        Me.optKakaku_1.TabIndex = 0
        Me.optKakaku_1.Text = "税抜"
        Me.optKakaku_1.UseVisualStyleBackColor = False
        '
        'optKakaku_0
        '
        Me.optKakaku_0.BackColor = System.Drawing.Color.Transparent
        Me.optKakaku_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optKakaku_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optKakaku_0.Location = New System.Drawing.Point(57, 23)
        Me.optKakaku_0.Name = "optKakaku_0"
        Me.optKakaku_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optKakaku_0.Size = New System.Drawing.Size(47, 25)
        Me.optKakaku_0.TabIndex = 1
        Me.optKakaku_0.Text = "税込"
        Me.optKakaku_0.UseVisualStyleBackColor = False
        '
        'lblStatic8_1
        '
        Me.lblStatic8_1.AutoSize = True
        Me.lblStatic8_1.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic8_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic8_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic8_1.Location = New System.Drawing.Point(5, 10)
        Me.lblStatic8_1.Name = "lblStatic8_1"
        Me.lblStatic8_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic8_1.Size = New System.Drawing.Size(65, 12)
        Me.lblStatic8_1.TabIndex = 7
        Me.lblStatic8_1.Text = "【価格設定】"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Transparent
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.optCostIni_1)
        Me.Panel2.Controls.Add(Me.optCostIni_0)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Location = New System.Drawing.Point(650, 80)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(122, 58)
        Me.Panel2.TabIndex = 3
        '
        'optCostIni_1
        '
        Me.optCostIni_1.BackColor = System.Drawing.Color.Transparent
        Me.optCostIni_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCostIni_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCostIni_1.Location = New System.Drawing.Point(57, 23)
        Me.optCostIni_1.Name = "optCostIni_1"
        Me.optCostIni_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCostIni_1.Size = New System.Drawing.Size(47, 25)
        Me.optCostIni_1.TabIndex = 1
        Me.optCostIni_1.TabStop = True
        Me.optCostIni_1.Text = "なし"
        Me.optCostIni_1.UseVisualStyleBackColor = False
        '
        'optCostIni_0
        '
        Me.optCostIni_0.BackColor = System.Drawing.Color.Transparent
        Me.optCostIni_0.Checked = True
        Me.optCostIni_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCostIni_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCostIni_0.Location = New System.Drawing.Point(10, 23)
        Me.optCostIni_0.Name = "optCostIni_0"
        Me.optCostIni_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCostIni_0.Size = New System.Drawing.Size(47, 25)
        Me.optCostIni_0.TabIndex = 0
        Me.optCostIni_0.TabStop = True
        Me.optCostIni_0.Text = "あり"
        Me.optCostIni_0.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(5, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(88, 12)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "【イニシャルコスト】"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Transparent
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.optCostRun_1)
        Me.Panel3.Controls.Add(Me.optCostRun_0)
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Location = New System.Drawing.Point(650, 146)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(122, 58)
        Me.Panel3.TabIndex = 4
        '
        'optCostRun_1
        '
        Me.optCostRun_1.BackColor = System.Drawing.Color.Transparent
        Me.optCostRun_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCostRun_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCostRun_1.Location = New System.Drawing.Point(57, 23)
        Me.optCostRun_1.Name = "optCostRun_1"
        Me.optCostRun_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCostRun_1.Size = New System.Drawing.Size(47, 25)
        Me.optCostRun_1.TabIndex = 1
        Me.optCostRun_1.TabStop = True
        Me.optCostRun_1.Text = "なし"
        Me.optCostRun_1.UseVisualStyleBackColor = False
        '
        'optCostRun_0
        '
        Me.optCostRun_0.BackColor = System.Drawing.Color.Transparent
        Me.optCostRun_0.Checked = True
        Me.optCostRun_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCostRun_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCostRun_0.Location = New System.Drawing.Point(10, 23)
        Me.optCostRun_0.Name = "optCostRun_0"
        Me.optCostRun_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCostRun_0.Size = New System.Drawing.Size(47, 25)
        Me.optCostRun_0.TabIndex = 0
        Me.optCostRun_0.TabStop = True
        Me.optCostRun_0.Text = "あり"
        Me.optCostRun_0.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(5, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(86, 12)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "【ランニングコスト】"
        '
        'cmdKigou
        '
        Me.cmdKigou.AutoSize = True
        Me.cmdKigou.Location = New System.Drawing.Point(538, 79)
        Me.cmdKigou.Name = "cmdKigou"
        Me.cmdKigou.Size = New System.Drawing.Size(79, 22)
        Me.cmdKigou.TabIndex = 338
        Me.cmdKigou.Text = "記号再付与"
        Me.cmdKigou.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Transparent
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.optCostPow_1)
        Me.Panel4.Controls.Add(Me.optCostPow_0)
        Me.Panel4.Controls.Add(Me.Label5)
        Me.Panel4.Location = New System.Drawing.Point(650, 212)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(122, 58)
        Me.Panel4.TabIndex = 5
        '
        'optCostPow_1
        '
        Me.optCostPow_1.BackColor = System.Drawing.Color.Transparent
        Me.optCostPow_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCostPow_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCostPow_1.Location = New System.Drawing.Point(57, 23)
        Me.optCostPow_1.Name = "optCostPow_1"
        Me.optCostPow_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCostPow_1.Size = New System.Drawing.Size(47, 25)
        Me.optCostPow_1.TabIndex = 1
        Me.optCostPow_1.TabStop = True
        Me.optCostPow_1.Text = "なし"
        Me.optCostPow_1.UseVisualStyleBackColor = False
        '
        'optCostPow_0
        '
        Me.optCostPow_0.BackColor = System.Drawing.Color.Transparent
        Me.optCostPow_0.Checked = True
        Me.optCostPow_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optCostPow_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optCostPow_0.Location = New System.Drawing.Point(10, 23)
        Me.optCostPow_0.Name = "optCostPow_0"
        Me.optCostPow_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optCostPow_0.Size = New System.Drawing.Size(47, 25)
        Me.optCostPow_0.TabIndex = 0
        Me.optCostPow_0.TabStop = True
        Me.optCostPow_0.Text = "あり"
        Me.optCostPow_0.UseVisualStyleBackColor = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(5, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(77, 12)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "【比消費電力】"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Transparent
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.optDirection_1)
        Me.Panel5.Controls.Add(Me.optDirection_0)
        Me.Panel5.Controls.Add(Me.Label6)
        Me.Panel5.Location = New System.Drawing.Point(548, 397)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(142, 50)
        Me.Panel5.TabIndex = 340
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
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(5, 6)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(117, 12)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "【凡例ラベル配置方向】"
        '
        'cmdSort
        '
        Me.cmdSort.AutoSize = True
        Me.cmdSort.Location = New System.Drawing.Point(453, 79)
        Me.cmdSort.Name = "cmdSort"
        Me.cmdSort.Size = New System.Drawing.Size(79, 22)
        Me.cmdSort.TabIndex = 337
        Me.cmdSort.Text = "並び順設定"
        Me.cmdSort.UseVisualStyleBackColor = True
        '
        'lblComment
        '
        Me.lblComment.AutoSize = True
        Me.lblComment.BackColor = System.Drawing.Color.Transparent
        Me.lblComment.ForeColor = System.Drawing.Color.Blue
        Me.lblComment.Location = New System.Drawing.Point(275, 13)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(259, 12)
        Me.lblComment.TabIndex = 343
        Me.lblComment.Text = "※ 同品番でも風量設定が違えば凡例が分かれます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'chkNotch
        '
        Me.chkNotch.AutoSize = True
        Me.chkNotch.BackColor = System.Drawing.Color.Transparent
        Me.chkNotch.Location = New System.Drawing.Point(118, 12)
        Me.chkNotch.Name = "chkNotch"
        Me.chkNotch.Size = New System.Drawing.Size(157, 16)
        Me.chkNotch.TabIndex = 342
        Me.chkNotch.Text = "凡例に風量設定を表示する"
        Me.chkNotch.UseVisualStyleBackColor = False
        '
        'cmdDown
        '
        Me.cmdDown.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdDown.Location = New System.Drawing.Point(9, 185)
        Me.cmdDown.Name = "cmdDown"
        Me.cmdDown.Size = New System.Drawing.Size(90, 25)
        Me.cmdDown.TabIndex = 349
        Me.cmdDown.Text = "↓ 下へ移動"
        Me.cmdDown.UseVisualStyleBackColor = True
        '
        'cmdUp
        '
        Me.cmdUp.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdUp.Location = New System.Drawing.Point(9, 128)
        Me.cmdUp.Name = "cmdUp"
        Me.cmdUp.Size = New System.Drawing.Size(90, 25)
        Me.cmdUp.TabIndex = 348
        Me.cmdUp.Text = "↑ 上へ移動"
        Me.cmdUp.UseVisualStyleBackColor = True
        '
        'lblMove
        '
        Me.lblMove.AutoSize = True
        Me.lblMove.BackColor = System.Drawing.Color.Transparent
        Me.lblMove.ForeColor = System.Drawing.Color.Blue
        Me.lblMove.Location = New System.Drawing.Point(5, 84)
        Me.lblMove.Name = "lblMove"
        Me.lblMove.Size = New System.Drawing.Size(101, 36)
        Me.lblMove.TabIndex = 350
        Me.lblMove.Text = "※複数行同時移動" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " はShiftキーを押し" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " ながら行を選択"
        '
        'lblCommenHD
        '
        Me.lblCommenHD.AutoSize = True
        Me.lblCommenHD.BackColor = System.Drawing.Color.Transparent
        Me.lblCommenHD.ForeColor = System.Drawing.Color.Blue
        Me.lblCommenHD.Location = New System.Drawing.Point(279, 60)
        Me.lblCommenHD.Name = "lblCommenHD"
        Me.lblCommenHD.Size = New System.Drawing.Size(284, 12)
        Me.lblCommenHD.TabIndex = 354
        Me.lblCommenHD.Text = "※ 同品番でも屋外フードの色が違えば凡例が分かれます。"
        '
        'chkHDColor
        '
        Me.chkHDColor.AutoSize = True
        Me.chkHDColor.BackColor = System.Drawing.Color.Transparent
        Me.chkHDColor.Location = New System.Drawing.Point(118, 38)
        Me.chkHDColor.Name = "chkHDColor"
        Me.chkHDColor.Size = New System.Drawing.Size(453, 16)
        Me.chkHDColor.TabIndex = 343
        Me.chkHDColor.Text = "壁設置シンボルの屋外フード色情報を表示する（「気調システム　壁掛け熱交」　のみ対象）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.chkHDColor.UseVisualStyleBackColor = False
        '
        'frmSymbolLabel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImage = Global.EFanPlanPh10.My.Resources.Resources.BackStoneLight
        Me.ClientSize = New System.Drawing.Size(780, 468)
        Me.Controls.Add(Me.lblCommenHD)
        Me.Controls.Add(Me.chkHDColor)
        Me.Controls.Add(Me.lblMove)
        Me.Controls.Add(Me.cmdDown)
        Me.Controls.Add(Me.cmdUp)
        Me.Controls.Add(Me.lblComment)
        Me.Controls.Add(Me.chkNotch)
        Me.Controls.Add(Me.cmdSort)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.cmdKigou)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblMes1)
        Me.Controls.Add(Me.lblMes0)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.lblDummy)
        Me.Controls.Add(Me.txtFileName)
        Me.Controls.Add(Me.fraLabel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCansel)
        Me.Controls.Add(Me.lblMess_3)
        Me.Controls.Add(Me.lblMess_2)
        Me.Controls.Add(Me.lblMess_1)
        Me.Controls.Add(Me.lblMess_0)
        Me.Controls.Add(Me.lblStatic8_0)
        Me.Controls.Add(Me.flexKikiList)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSymbolLabel"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "写真付凡例ラベル作成"
        Me.fraLabel.ResumeLayout(False)
        Me.picContainer_1.ResumeLayout(False)
        CType(Me.leadPicturePastePic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.picContainer_0.ResumeLayout(False)
        CType(Me.leadPicturePaste, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexKikiList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
