Partial Class frmMain
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.flexBuzai_Hitu2.Location = New System.Drawing.Point(98, 397)
        Me.flexBuzai_Hitu2.Name = "flexBuzai_Hitu2"
        Me.flexBuzai_Hitu2.Rows.DefaultSize = 18
        Me.flexBuzai_Hitu2.Size = New System.Drawing.Size(41, 18)
        Me.flexBuzai_Hitu2.TabIndex = 464
        Me.flexBuzai_Hitu2.Visible = False
        Me.flexKousei.ColumnInfo = resources.GetString("flexKousei.ColumnInfo")
        Me.flexKousei.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexKousei.Location = New System.Drawing.Point(42, 421)
        Me.flexKousei.Name = "flexKousei"
        Me.flexKousei.Rows.Count = 3
        Me.flexKousei.Rows.DefaultSize = 19
        Me.flexKousei.Size = New System.Drawing.Size(51, 20)
        Me.flexKousei.StyleInfo = resources.GetString("flexKousei.StyleInfo")
        Me.flexKousei.TabIndex = 465
        Me.flexKousei.TabStop = False
        Me.flexKousei.Visible = False
        Me.flexKouseiPAC.ColumnInfo = "10,1,0,0,0,90,Columns:"
        Me.flexKouseiPAC.Location = New System.Drawing.Point(98, 420)
        Me.flexKouseiPAC.Name = "flexKouseiPAC"
        Me.flexKouseiPAC.Rows.DefaultSize = 18
        Me.flexKouseiPAC.Size = New System.Drawing.Size(41, 18)
        Me.flexKouseiPAC.TabIndex = 464
        Me.flexKouseiPAC.Visible = False
        Me.flexPACBuzai.ColumnInfo = "10,1,0,0,0,90,Columns:"
        Me.flexPACBuzai.Location = New System.Drawing.Point(127, 409)
        Me.flexPACBuzai.Name = "flexPACBuzai"
        Me.flexPACBuzai.Rows.DefaultSize = 18
        Me.flexPACBuzai.Size = New System.Drawing.Size(41, 18)
        Me.flexPACBuzai.TabIndex = 463
        Me.flexPACBuzai.Visible = False
        Me.flexBuzaiPAC.ColumnInfo = "10,1,0,0,0,90,Columns:"
        Me.flexBuzaiPAC.Location = New System.Drawing.Point(111, 580)
        Me.flexBuzaiPAC.Name = "flexBuzaiPAC"
        Me.flexBuzaiPAC.Rows.DefaultSize = 18
        Me.flexBuzaiPAC.Size = New System.Drawing.Size(41, 18)
        Me.flexBuzaiPAC.TabIndex = 462
        Me.flexBuzaiPAC.Visible = False
        '
        'lstSP_chk
        '
        Me.lstSP_chk.FormattingEnabled = True
        Me.lstSP_chk.ItemHeight = 12
        Me.lstSP_chk.Location = New System.Drawing.Point(145, 585)
        Me.lstSP_chk.Name = "lstSP_chk"
        Me.lstSP_chk.Size = New System.Drawing.Size(15, 4)
        Me.lstSP_chk.TabIndex = 358
        Me.lstSP_chk.TabStop = False
        Me.lstSP_chk.Visible = False
        '
        'lstDC_chk
        '
        Me.lstDC_chk.FormattingEnabled = True
        Me.lstDC_chk.ItemHeight = 12
        Me.lstDC_chk.Location = New System.Drawing.Point(130, 593)
        Me.lstDC_chk.Name = "lstDC_chk"
        Me.lstDC_chk.Size = New System.Drawing.Size(15, 4)
        Me.lstDC_chk.TabIndex = 357
        Me.lstDC_chk.TabStop = False
        Me.lstDC_chk.Visible = False
        '
        'panKigou
        '
        Me.panKigou.BackColor = System.Drawing.Color.Transparent
        Me.panKigou.Controls.Add(Me.Label9)
        Me.panKigou.Controls.Add(Me.cmdKigou)
        Me.panKigou.Controls.Add(Me.Label7)
        Me.panKigou.Controls.Add(Me.KigouRatioUpDown)
        Me.panKigou.Controls.Add(Me.lblKigouSize)
        Me.panKigou.Location = New System.Drawing.Point(9, 504)
        Me.panKigou.Name = "panKigou"
        Me.panKigou.Size = New System.Drawing.Size(183, 34)
        Me.panKigou.TabIndex = 356
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(26, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(62, 12)
        Me.Label9.TabIndex = 358
        Me.Label9.Text = "ｼﾝﾎﾞﾙ記号"
        '
        'cmdKigou
        '
        Me.cmdKigou.AutoSize = True
        Me.cmdKigou.Location = New System.Drawing.Point(36, 11)
        Me.cmdKigou.Name = "cmdKigou"
        Me.cmdKigou.Size = New System.Drawing.Size(63, 22)
        Me.cmdKigou.TabIndex = 357
        Me.cmdKigou.TabStop = False
        Me.cmdKigou.Text = "表示設定"
        Me.cmdKigou.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(172, 14)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(11, 12)
        Me.Label7.TabIndex = 356
        Me.Label7.Text = "%"
        '
        'KigouRatioUpDown
        '
        Me.KigouRatioUpDown.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.KigouRatioUpDown.Location = New System.Drawing.Point(118, 12)
        Me.KigouRatioUpDown.Maximum = New Decimal(New Integer() {300, 0, 0, 0})
        Me.KigouRatioUpDown.Minimum = New Decimal(New Integer() {30, 0, 0, 0})
        Me.KigouRatioUpDown.Name = "KigouRatioUpDown"
        Me.KigouRatioUpDown.Size = New System.Drawing.Size(50, 19)
        Me.KigouRatioUpDown.TabIndex = 355
        Me.KigouRatioUpDown.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'lblKigouSize
        '
        Me.lblKigouSize.AutoSize = True
        Me.lblKigouSize.Location = New System.Drawing.Point(121, 0)
        Me.lblKigouSize.Name = "lblKigouSize"
        Me.lblKigouSize.Size = New System.Drawing.Size(55, 12)
        Me.lblKigouSize.TabIndex = 354
        Me.lblKigouSize.Text = "文字ｻｲｽﾞ"
        '
        'splitList
        '
        Me.splitList.BackColor = System.Drawing.Color.Navy
        Me.splitList.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.splitList.Location = New System.Drawing.Point(0, 0)
        Me.splitList.Name = "splitList"
        Me.splitList.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splitList.Panel1
        '
        Me.splitList.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.splitList.Panel1.BackgroundImage = My.Resources.Resources.BackBaigeLight
        Me.splitList.Panel1.Controls.Add(Me.cmdRoomSyousai)
        Me.splitList.Panel1.Controls.Add(Me.lblStatic1)
        Me.splitList.Panel1.Controls.Add(Me.lblStaticScale)
        Me.splitList.Panel1.Controls.Add(Me.lblScalePlanning)
        Me.splitList.Panel1.Controls.Add(Me.flexSystem)
        '
        'splitList.Panel2
        '
        Me.splitList.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.splitList.Panel2.BackgroundImage = My.Resources.Resources.BackBaigeLight
        Me.splitList.Panel2.Controls.Add(Me.cmdScale_S)
        Me.splitList.Panel2.Controls.Add(Me.chkKikiListPesWaku)
        Me.splitList.Panel2.Controls.Add(Me.cmdRing)
        Me.splitList.Panel2.Controls.Add(Me.lstBCFD)
        Me.splitList.Panel2.Controls.Add(Me.lstFLSleeve)
        Me.splitList.Panel2.Controls.Add(Me.panRing)
        Me.splitList.Panel2.Controls.Add(Me.lstRingFlg)
        Me.splitList.Panel2.Controls.Add(Me.lstRingFlg_1)
        Me.splitList.Panel2.Controls.Add(Me.lstRingFlg_3)
        Me.splitList.Panel2.Controls.Add(Me.lstRingFlg_4)
        Me.splitList.Panel2.Controls.Add(Me.lstRingFlg_5)
        Me.splitList.Panel2.Controls.Add(Me.lstRingFlg_6)
        Me.splitList.Panel2.Controls.Add(Me.lstRingFlg_7)
        Me.splitList.Panel2.Controls.Add(Me.lstRingFlg_8)
        Me.splitList.Panel2.Controls.Add(Me.lstRingFlg_9)
        Me.splitList.Panel2.Controls.Add(Me.lstTugiteFlg)
        Me.splitList.Panel2.Controls.Add(Me.cboPlanName)
        Me.splitList.Panel2.Controls.Add(Me.lblStatic6)
        Me.splitList.Panel2.Controls.Add(Me.lstDuctFlg)
        Me.splitList.Panel2.Controls.Add(Me.cboFD)
        Me.splitList.Panel2.Controls.Add(Me.cmdQDisp)
        Me.splitList.Panel2.Controls.Add(Me.lstSiyou)
        Me.splitList.Panel2.Controls.Add(Me.lblStatic2)
        Me.splitList.Panel2.Controls.Add(Me.flexSymbol)
        Me.splitList.Size = New System.Drawing.Size(198, 382)
        Me.splitList.SplitterDistance = 103
        Me.splitList.SplitterWidth = 10
        Me.splitList.TabIndex = 349
        '
        'cmdRoomSyousai
        '
        Me.cmdRoomSyousai.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdRoomSyousai.Location = New System.Drawing.Point(106, 0)
        Me.cmdRoomSyousai.Name = "cmdRoomSyousai"
        Me.cmdRoomSyousai.Size = New System.Drawing.Size(86, 20)
        Me.cmdRoomSyousai.TabIndex = 351
        Me.cmdRoomSyousai.Text = "詳細表示"
        Me.cmdRoomSyousai.UseVisualStyleBackColor = False
        '
        'lblStatic1
        '
        Me.lblStatic1.AutoSize = True
        Me.lblStatic1.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic1.Location = New System.Drawing.Point(12, 5)
        Me.lblStatic1.Name = "lblStatic1"
        Me.lblStatic1.Size = New System.Drawing.Size(109, 12)
        Me.lblStatic1.TabIndex = 338
        Me.lblStatic1.Text = "システム（品番）一覧："
        '
        'lblStaticScale
        '
        Me.lblStaticScale.AutoSize = True
        Me.lblStaticScale.BackColor = System.Drawing.Color.Transparent
        Me.lblStaticScale.Location = New System.Drawing.Point(115, 5)
        Me.lblStaticScale.Name = "lblStaticScale"
        Me.lblStaticScale.Size = New System.Drawing.Size(55, 12)
        Me.lblStaticScale.TabIndex = 337
        Me.lblStaticScale.Text = "縮尺： 1 /"
        '
        'lblScalePlanning
        '
        Me.lblScalePlanning.AutoSize = True
        Me.lblScalePlanning.BackColor = System.Drawing.Color.Transparent
        Me.lblScalePlanning.Location = New System.Drawing.Point(170, 5)
        Me.lblScalePlanning.Name = "lblScalePlanning"
        Me.lblScalePlanning.Size = New System.Drawing.Size(17, 12)
        Me.lblScalePlanning.TabIndex = 336
        Me.lblScalePlanning.Text = "20"
        '
        'flexSystem
        '
        Me.flexSystem.AllowEditing = False
        Me.flexSystem.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexSystem.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.flexSystem.Location = New System.Drawing.Point(10, 19)
        Me.flexSystem.Name = "flexSystem"
        Me.flexSystem.Rows.DefaultSize = 18
        Me.flexSystem.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.flexSystem.Size = New System.Drawing.Size(181, 137)
        Me.flexSystem.StyleInfo = resources.GetString("flexSystem.StyleInfo")
        Me.flexSystem.TabIndex = 335
        Me.flexSystem.UseCompatibleTextRendering = False
        '
        'cmdScale_S
        '
        Me.cmdScale_S.Location = New System.Drawing.Point(12, 78)
        Me.cmdScale_S.Name = "cmdScale_S"
        Me.cmdScale_S.Size = New System.Drawing.Size(180, 22)
        Me.cmdScale_S.TabIndex = 461
        Me.cmdScale_S.Text = "シンボルサイズ変更（現在：1 倍）"
        Me.cmdScale_S.UseVisualStyleBackColor = True
        '
        'chkKikiListPesWaku
        '
        Me.chkKikiListPesWaku.BackColor = System.Drawing.Color.FromArgb(CType(CType(250, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(144, Byte), Integer))
        Me.chkKikiListPesWaku.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.chkKikiListPesWaku.Controls.Add(Me.lstRingFlg_2)
        Me.chkKikiListPesWaku.Controls.Add(Me.chkKikiListPes)
        Me.chkKikiListPesWaku.Location = New System.Drawing.Point(12, 54)
        Me.chkKikiListPesWaku.Name = "chkKikiListPesWaku"
        Me.chkKikiListPesWaku.Size = New System.Drawing.Size(180, 21)
        Me.chkKikiListPesWaku.TabIndex = 460
        Me.chkKikiListPesWaku.Visible = False
        '
        'lstRingFlg_2
        '
        Me.lstRingFlg_2.FormattingEnabled = True
        Me.lstRingFlg_2.ItemHeight = 12
        Me.lstRingFlg_2.Location = New System.Drawing.Point(55, 6)
        Me.lstRingFlg_2.Name = "lstRingFlg_2"
        Me.lstRingFlg_2.Size = New System.Drawing.Size(13, 4)
        Me.lstRingFlg_2.TabIndex = 452
        Me.lstRingFlg_2.Visible = False
        '
        'chkKikiListPes
        '
        Me.chkKikiListPes.AutoSize = True
        Me.chkKikiListPes.BackColor = System.Drawing.Color.Transparent
        Me.chkKikiListPes.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkKikiListPes.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.chkKikiListPes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKikiListPes.Location = New System.Drawing.Point(5, 1)
        Me.chkKikiListPes.Name = "chkKikiListPes"
        Me.chkKikiListPes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkKikiListPes.Size = New System.Drawing.Size(178, 19)
        Me.chkKikiListPes.TabIndex = 353
        Me.chkKikiListPes.Text = "一時的に標準ﾘｽﾄに戻す"
        Me.chkKikiListPes.UseVisualStyleBackColor = False
        Me.chkKikiListPes.Visible = False
        '
        'cmdRing
        '
        Me.cmdRing.Location = New System.Drawing.Point(12, 1)
        Me.cmdRing.Name = "cmdRing"
        Me.cmdRing.Size = New System.Drawing.Size(180, 22)
        Me.cmdRing.TabIndex = 352
        Me.cmdRing.Text = "リングプレート初期設定"
        Me.cmdRing.UseVisualStyleBackColor = True
        '
        'lstBCFD
        '
        Me.lstBCFD.FormattingEnabled = True
        Me.lstBCFD.ItemHeight = 12
        Me.lstBCFD.Location = New System.Drawing.Point(45, 70)
        Me.lstBCFD.Name = "lstBCFD"
        Me.lstBCFD.Size = New System.Drawing.Size(17, 4)
        Me.lstBCFD.TabIndex = 354
        Me.lstBCFD.Visible = False
        '
        'lstFLSleeve
        '
        Me.lstFLSleeve.FormattingEnabled = True
        Me.lstFLSleeve.ItemHeight = 12
        Me.lstFLSleeve.Location = New System.Drawing.Point(22, 67)
        Me.lstFLSleeve.Name = "lstFLSleeve"
        Me.lstFLSleeve.Size = New System.Drawing.Size(17, 4)
        Me.lstFLSleeve.TabIndex = 353
        Me.lstFLSleeve.Visible = False
        '
        'panRing
        '
        Me.panRing.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panRing.Controls.Add(Me.chkRing)
        Me.panRing.Location = New System.Drawing.Point(50, 12)
        Me.panRing.Name = "panRing"
        Me.panRing.Size = New System.Drawing.Size(182, 20)
        Me.panRing.TabIndex = 353
        Me.panRing.Visible = False
        '
        'chkRing
        '
        Me.chkRing.BackColor = System.Drawing.Color.Transparent
        Me.chkRing.Location = New System.Drawing.Point(4, 2)
        Me.chkRing.Name = "chkRing"
        Me.chkRing.Size = New System.Drawing.Size(170, 16)
        Me.chkRing.TabIndex = 352
        Me.chkRing.Text = "リングプレートあり（初期値）"
        Me.chkRing.UseVisualStyleBackColor = False
        Me.chkRing.Visible = False
        '
        'lstRingFlg
        '
        Me.lstRingFlg.FormattingEnabled = True
        Me.lstRingFlg.ItemHeight = 12
        Me.lstRingFlg.Location = New System.Drawing.Point(137, 64)
        Me.lstRingFlg.Name = "lstRingFlg"
        Me.lstRingFlg.Size = New System.Drawing.Size(13, 4)
        Me.lstRingFlg.TabIndex = 352
        Me.lstRingFlg.Visible = False
        '
        'lstRingFlg_1
        '
        Me.lstRingFlg_1.FormattingEnabled = True
        Me.lstRingFlg_1.ItemHeight = 12
        Me.lstRingFlg_1.Location = New System.Drawing.Point(137, 74)
        Me.lstRingFlg_1.Name = "lstRingFlg_1"
        Me.lstRingFlg_1.Size = New System.Drawing.Size(13, 4)
        Me.lstRingFlg_1.TabIndex = 451
        Me.lstRingFlg_1.Visible = False
        '
        'lstRingFlg_3
        '
        Me.lstRingFlg_3.FormattingEnabled = True
        Me.lstRingFlg_3.ItemHeight = 12
        Me.lstRingFlg_3.Location = New System.Drawing.Point(137, 94)
        Me.lstRingFlg_3.Name = "lstRingFlg_3"
        Me.lstRingFlg_3.Size = New System.Drawing.Size(13, 4)
        Me.lstRingFlg_3.TabIndex = 453
        Me.lstRingFlg_3.Visible = False
        '
        'lstRingFlg_4
        '
        Me.lstRingFlg_4.FormattingEnabled = True
        Me.lstRingFlg_4.ItemHeight = 12
        Me.lstRingFlg_4.Location = New System.Drawing.Point(137, 104)
        Me.lstRingFlg_4.Name = "lstRingFlg_4"
        Me.lstRingFlg_4.Size = New System.Drawing.Size(13, 4)
        Me.lstRingFlg_4.TabIndex = 454
        Me.lstRingFlg_4.Visible = False
        '
        'lstRingFlg_5
        '
        Me.lstRingFlg_5.FormattingEnabled = True
        Me.lstRingFlg_5.ItemHeight = 12
        Me.lstRingFlg_5.Location = New System.Drawing.Point(137, 114)
        Me.lstRingFlg_5.Name = "lstRingFlg_5"
        Me.lstRingFlg_5.Size = New System.Drawing.Size(13, 4)
        Me.lstRingFlg_5.TabIndex = 455
        Me.lstRingFlg_5.Visible = False
        '
        'lstRingFlg_6
        '
        Me.lstRingFlg_6.FormattingEnabled = True
        Me.lstRingFlg_6.ItemHeight = 12
        Me.lstRingFlg_6.Location = New System.Drawing.Point(137, 124)
        Me.lstRingFlg_6.Name = "lstRingFlg_6"
        Me.lstRingFlg_6.Size = New System.Drawing.Size(13, 4)
        Me.lstRingFlg_6.TabIndex = 456
        Me.lstRingFlg_6.Visible = False
        '
        'lstRingFlg_7
        '
        Me.lstRingFlg_7.FormattingEnabled = True
        Me.lstRingFlg_7.ItemHeight = 12
        Me.lstRingFlg_7.Location = New System.Drawing.Point(137, 134)
        Me.lstRingFlg_7.Name = "lstRingFlg_7"
        Me.lstRingFlg_7.Size = New System.Drawing.Size(13, 4)
        Me.lstRingFlg_7.TabIndex = 457
        Me.lstRingFlg_7.Visible = False
        '
        'lstRingFlg_8
        '
        Me.lstRingFlg_8.FormattingEnabled = True
        Me.lstRingFlg_8.ItemHeight = 12
        Me.lstRingFlg_8.Location = New System.Drawing.Point(137, 144)
        Me.lstRingFlg_8.Name = "lstRingFlg_8"
        Me.lstRingFlg_8.Size = New System.Drawing.Size(13, 4)
        Me.lstRingFlg_8.TabIndex = 458
        Me.lstRingFlg_8.Visible = False
        '
        'lstRingFlg_9
        '
        Me.lstRingFlg_9.FormattingEnabled = True
        Me.lstRingFlg_9.ItemHeight = 12
        Me.lstRingFlg_9.Location = New System.Drawing.Point(137, 154)
        Me.lstRingFlg_9.Name = "lstRingFlg_9"
        Me.lstRingFlg_9.Size = New System.Drawing.Size(13, 4)
        Me.lstRingFlg_9.TabIndex = 459
        Me.lstRingFlg_9.Visible = False
        '
        'lstTugiteFlg
        '
        Me.lstTugiteFlg.FormattingEnabled = True
        Me.lstTugiteFlg.ItemHeight = 12
        Me.lstTugiteFlg.Location = New System.Drawing.Point(89, 70)
        Me.lstTugiteFlg.Name = "lstTugiteFlg"
        Me.lstTugiteFlg.Size = New System.Drawing.Size(17, 4)
        Me.lstTugiteFlg.TabIndex = 350
        Me.lstTugiteFlg.Visible = False
        '
        'cboPlanName
        '
        Me.cboPlanName.FormattingEnabled = True
        Me.cboPlanName.Location = New System.Drawing.Point(12, 16)
        Me.cboPlanName.Name = "cboPlanName"
        Me.cboPlanName.Size = New System.Drawing.Size(179, 20)
        Me.cboPlanName.TabIndex = 349
        Me.cboPlanName.Visible = False
        '
        'lblStatic6
        '
        Me.lblStatic6.AutoSize = True
        Me.lblStatic6.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic6.Location = New System.Drawing.Point(9, 3)
        Me.lblStatic6.Name = "lblStatic6"
        Me.lblStatic6.Size = New System.Drawing.Size(85, 12)
        Me.lblStatic6.TabIndex = 348
        Me.lblStatic6.Text = "換気プラン名称："
        Me.lblStatic6.Visible = False
        '
        'lstDuctFlg
        '
        Me.lstDuctFlg.FormattingEnabled = True
        Me.lstDuctFlg.ItemHeight = 12
        Me.lstDuctFlg.Location = New System.Drawing.Point(169, 66)
        Me.lstDuctFlg.Name = "lstDuctFlg"
        Me.lstDuctFlg.Size = New System.Drawing.Size(17, 4)
        Me.lstDuctFlg.TabIndex = 347
        Me.lstDuctFlg.Visible = False
        '
        'cboFD
        '
        Me.cboFD.FormattingEnabled = True
        Me.cboFD.Location = New System.Drawing.Point(12, 29)
        Me.cboFD.Name = "cboFD"
        Me.cboFD.Size = New System.Drawing.Size(65, 20)
        Me.cboFD.TabIndex = 346
        '
        'cmdQDisp
        '
        Me.cmdQDisp.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdQDisp.Location = New System.Drawing.Point(84, 28)
        Me.cmdQDisp.Name = "cmdQDisp"
        Me.cmdQDisp.Size = New System.Drawing.Size(110, 22)
        Me.cmdQDisp.TabIndex = 1
        Me.cmdQDisp.Text = "必要換気量表示"
        Me.cmdQDisp.UseVisualStyleBackColor = False
        '
        'lstSiyou
        '
        Me.lstSiyou.FormattingEnabled = True
        Me.lstSiyou.ItemHeight = 12
        Me.lstSiyou.Location = New System.Drawing.Point(110, 63)
        Me.lstSiyou.Name = "lstSiyou"
        Me.lstSiyou.Size = New System.Drawing.Size(20, 4)
        Me.lstSiyou.TabIndex = 342
        Me.lstSiyou.Visible = False
        '
        'lblStatic2
        '
        Me.lblStatic2.AutoSize = True
        Me.lblStatic2.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic2.Location = New System.Drawing.Point(9, 80)
        Me.lblStatic2.Name = "lblStatic2"
        Me.lblStatic2.Size = New System.Drawing.Size(68, 12)
        Me.lblStatic2.TabIndex = 339
        Me.lblStatic2.Text = "ｼﾝﾎﾞﾙ一覧："
        Me.lblStatic2.Visible = False
        '
        'flexSymbol
        '
        Me.flexSymbol.ColumnInfo = "10,1,0,0,0,80,Columns:0{AllowSorting:False;AllowDragging:False;AllowEditing:False" & _
            ";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flexSymbol.Cursor = System.Windows.Forms.Cursors.Hand
        Me.flexSymbol.Location = New System.Drawing.Point(8, 102)
        Me.flexSymbol.Name = "flexSymbol"
        Me.flexSymbol.Rows.DefaultSize = 16
        Me.flexSymbol.Size = New System.Drawing.Size(189, 177)
        Me.flexSymbol.TabIndex = 0
        '
        'lblPer
        '
        Me.lblPer.AutoSize = True
        Me.lblPer.BackColor = System.Drawing.Color.Transparent
        Me.lblPer.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPer.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPer.Location = New System.Drawing.Point(180, 488)
        Me.lblPer.Name = "lblPer"
        Me.lblPer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPer.Size = New System.Drawing.Size(11, 12)
        Me.lblPer.TabIndex = 354
        Me.lblPer.Text = "%"
        '
        'DispBackgroundUpDown
        '
        Me.DispBackgroundUpDown.Increment = New Decimal(New Integer() {25, 0, 0, 0})
        Me.DispBackgroundUpDown.Location = New System.Drawing.Point(126, 483)
        Me.DispBackgroundUpDown.Name = "DispBackgroundUpDown"
        Me.DispBackgroundUpDown.Size = New System.Drawing.Size(50, 19)
        Me.DispBackgroundUpDown.TabIndex = 353
        '
        'cmdUnitSetKabe
        '
        Me.cmdUnitSetKabe.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdUnitSetKabe.Location = New System.Drawing.Point(106, 455)
        Me.cmdUnitSetKabe.Name = "cmdUnitSetKabe"
        Me.cmdUnitSetKabe.Size = New System.Drawing.Size(94, 25)
        Me.cmdUnitSetKabe.TabIndex = 351
        Me.cmdUnitSetKabe.Text = "一括設定・壁"
        Me.cmdUnitSetKabe.UseVisualStyleBackColor = False
        '
        'cmdUnitSet
        '
        Me.cmdUnitSet.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdUnitSet.Location = New System.Drawing.Point(10, 455)
        Me.cmdUnitSet.Name = "cmdUnitSet"
        Me.cmdUnitSet.Size = New System.Drawing.Size(94, 25)
        Me.cmdUnitSet.TabIndex = 350
        Me.cmdUnitSet.Text = "一括設定・天井" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.cmdUnitSet.UseVisualStyleBackColor = False
        '
        'cmdSave_0
        '
        Me.cmdSave_0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSave_0.ForeColor = System.Drawing.Color.Black
        Me.cmdSave_0.Location = New System.Drawing.Point(13, 575)
        Me.cmdSave_0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdSave_0.Name = "cmdSave_0"
        Me.cmdSave_0.Size = New System.Drawing.Size(80, 29)
        Me.cmdSave_0.TabIndex = 4
        Me.cmdSave_0.Text = "保存"
        Me.cmdSave_0.UseVisualStyleBackColor = True
        '
        'lstSyurui
        '
        Me.lstSyurui.FormattingEnabled = True
        Me.lstSyurui.ItemHeight = 12
        Me.lstSyurui.Location = New System.Drawing.Point(107, 437)
        Me.lstSyurui.Name = "lstSyurui"
        Me.lstSyurui.Size = New System.Drawing.Size(10, 16)
        Me.lstSyurui.TabIndex = 347
        Me.lstSyurui.Visible = False
        '
        'lblStatic5
        '
        Me.lblStatic5.AutoSize = True
        Me.lblStatic5.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic5.Location = New System.Drawing.Point(14, 415)
        Me.lblStatic5.Name = "lblStatic5"
        Me.lblStatic5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic5.Size = New System.Drawing.Size(78, 12)
        Me.lblStatic5.TabIndex = 346
        Me.lblStatic5.Text = "設定ダクト種類"
        '
        'cboSyurui
        '
        Me.cboSyurui.FormattingEnabled = True
        Me.cboSyurui.Location = New System.Drawing.Point(13, 430)
        Me.cboSyurui.Name = "cboSyurui"
        Me.cboSyurui.Size = New System.Drawing.Size(180, 20)
        Me.cboSyurui.TabIndex = 345
        '
        'flexDuct
        '
        Me.flexDuct.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexDuct.Location = New System.Drawing.Point(10, 261)
        Me.flexDuct.Name = "flexDuct"
        Me.flexDuct.Rows.DefaultSize = 16
        Me.flexDuct.Size = New System.Drawing.Size(181, 88)
        Me.flexDuct.TabIndex = 344
        '
        'cmdSyousai_0
        '
        Me.cmdSyousai_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSyousai_0.ForeColor = System.Drawing.Color.Blue
        Me.cmdSyousai_0.Location = New System.Drawing.Point(24, 533)
        Me.cmdSyousai_0.Name = "cmdSyousai_0"
        Me.cmdSyousai_0.Size = New System.Drawing.Size(173, 30)
        Me.cmdSyousai_0.TabIndex = 343
        Me.cmdSyousai_0.Text = "詳細設定画面へ"
        Me.cmdSyousai_0.UseVisualStyleBackColor = False
        Me.cmdSyousai_0.Visible = False
        '
        'cmdCheck
        '
        Me.cmdCheck.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdCheck.Location = New System.Drawing.Point(24, 389)
        Me.cmdCheck.Name = "cmdCheck"
        Me.cmdCheck.Size = New System.Drawing.Size(59, 25)
        Me.cmdCheck.TabIndex = 1
        Me.cmdCheck.Text = "判定"
        Me.cmdCheck.UseVisualStyleBackColor = False
        '
        'flexPoint
        '
        Me.flexPoint.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexPoint.Location = New System.Drawing.Point(49, 299)
        Me.flexPoint.Name = "flexPoint"
        Me.flexPoint.Rows.DefaultSize = 16
        Me.flexPoint.Size = New System.Drawing.Size(181, 107)
        Me.flexPoint.TabIndex = 341
        '
        'flexBuzai
        '
        Me.flexBuzai.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexBuzai.Location = New System.Drawing.Point(-9, 314)
        Me.flexBuzai.Name = "flexBuzai"
        Me.flexBuzai.Rows.DefaultSize = 16
        Me.flexBuzai.Size = New System.Drawing.Size(181, 88)
        Me.flexBuzai.TabIndex = 340
        '
        'cmdDraw
        '
        Me.cmdDraw.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdDraw.Location = New System.Drawing.Point(138, 389)
        Me.cmdDraw.Name = "cmdDraw"
        Me.cmdDraw.Size = New System.Drawing.Size(59, 25)
        Me.cmdDraw.TabIndex = 0
        Me.cmdDraw.Text = "描画(D)"
        Me.cmdDraw.UseVisualStyleBackColor = False
        '
        'lsvZukei_1
        '
        Me.lsvZukei_1.BackColor = System.Drawing.SystemColors.Window
        Me.lsvZukei_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lsvZukei_1.LabelEdit = True
        Me.lsvZukei_1.Location = New System.Drawing.Point(153, 284)
        Me.lsvZukei_1.Name = "lsvZukei_1"
        Me.lsvZukei_1.Size = New System.Drawing.Size(64, 90)
        Me.lsvZukei_1.SmallImageList = Me.imlForPlanning
        Me.lsvZukei_1.TabIndex = 337
        Me.lsvZukei_1.UseCompatibleStateImageBehavior = False
        Me.lsvZukei_1.Visible = False
        '
        'imlForPlanning
        '
        Me.imlForPlanning.ImageStream = CType(resources.GetObject("imlForPlanning.ImageStream"), System.Windows.Forms.ImageListStreamer)
        ' The .resx holds no pictures: without the stream, 51 blank 16x16 placeholders take the keys below.
        If Me.imlForPlanning.Images.Count = 0 Then Me.imlForPlanning.Images.AddStrip(New System.Drawing.Bitmap(16 * 51, 16))
        Me.imlForPlanning.TransparentColor = System.Drawing.Color.Transparent
        Me.imlForPlanning.Images.SetKeyName(0, "MainUnit2")
        Me.imlForPlanning.Images.SetKeyName(1, "HoodSp")
        Me.imlForPlanning.Images.SetKeyName(2, "HoodEx")
        Me.imlForPlanning.Images.SetKeyName(3, "VentBox")
        Me.imlForPlanning.Images.SetKeyName(4, "YKan")
        Me.imlForPlanning.Images.SetKeyName(5, "Chanber")
        Me.imlForPlanning.Images.SetKeyName(6, "TYKan")
        Me.imlForPlanning.Images.SetKeyName(7, "FloorConnOut")
        Me.imlForPlanning.Images.SetKeyName(8, "FloorConnIn")
        Me.imlForPlanning.Images.SetKeyName(9, "AirIn")
        Me.imlForPlanning.Images.SetKeyName(10, "AirOut")
        Me.imlForPlanning.Images.SetKeyName(11, "JUnit")
        Me.imlForPlanning.Images.SetKeyName(12, "SymbolFan5")
        Me.imlForPlanning.Images.SetKeyName(13, "SymbolFan4")
        Me.imlForPlanning.Images.SetKeyName(14, "SymbolFan2")
        Me.imlForPlanning.Images.SetKeyName(15, "SymbolFan1")
        Me.imlForPlanning.Images.SetKeyName(16, "HoodQhi")
        Me.imlForPlanning.Images.SetKeyName(17, "AirOut2")
        Me.imlForPlanning.Images.SetKeyName(18, "AirOut3")
        Me.imlForPlanning.Images.SetKeyName(19, "FillBoxNetu")
        Me.imlForPlanning.Images.SetKeyName(20, "MainUnit")
        Me.imlForPlanning.Images.SetKeyName(21, "FillBoxQhi")
        Me.imlForPlanning.Images.SetKeyName(22, "FillBoxRange")
        Me.imlForPlanning.Images.SetKeyName(23, "KKan")
        Me.imlForPlanning.Images.SetKeyName(24, "TKan")
        Me.imlForPlanning.Images.SetKeyName(25, "Duct50")
        Me.imlForPlanning.Images.SetKeyName(26, "Duct75")
        Me.imlForPlanning.Images.SetKeyName(27, "Duct100")
        Me.imlForPlanning.Images.SetKeyName(28, "Duct125")
        Me.imlForPlanning.Images.SetKeyName(29, "Duct150")
        Me.imlForPlanning.Images.SetKeyName(30, "Duct200")
        Me.imlForPlanning.Images.SetKeyName(31, "Duct250")
        Me.imlForPlanning.Images.SetKeyName(32, "Duct300")
        Me.imlForPlanning.Images.SetKeyName(33, "Duct350")
        Me.imlForPlanning.Images.SetKeyName(34, "Duct999")
        Me.imlForPlanning.Images.SetKeyName(35, "AirIn2")
        Me.imlForPlanning.Images.SetKeyName(36, "AirIn3")
        Me.imlForPlanning.Images.SetKeyName(37, "DuctConn")
        Me.imlForPlanning.Images.SetKeyName(38, "Dampar")
        Me.imlForPlanning.Images.SetKeyName(39, "SymbolFanQC")
        Me.imlForPlanning.Images.SetKeyName(40, "SymbolFan9")
        Me.imlForPlanning.Images.SetKeyName(41, "SymbolFan91")
        Me.imlForPlanning.Images.SetKeyName(42, "Nano")
        Me.imlForPlanning.Images.SetKeyName(43, "AirOutVHS")
        Me.imlForPlanning.Images.SetKeyName(44, "AirInVHS")
        Me.imlForPlanning.Images.SetKeyName(45, "AirInKITCHEN")
        Me.imlForPlanning.Images.SetKeyName(46, "SBox")
        Me.imlForPlanning.Images.SetKeyName(47, "Roof_D")
        Me.imlForPlanning.Images.SetKeyName(48, "Roof_W")
        Me.imlForPlanning.Images.SetKeyName(49, "Roof_V")
        Me.imlForPlanning.Images.SetKeyName(50, "DuctConnV")
        '
        'cmdMoveZukeiAll_1
        '
        Me.cmdMoveZukeiAll_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdMoveZukeiAll_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMoveZukeiAll_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMoveZukeiAll_1.Location = New System.Drawing.Point(104, 458)
        Me.cmdMoveZukeiAll_1.Name = "cmdMoveZukeiAll_1"
        Me.cmdMoveZukeiAll_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMoveZukeiAll_1.Size = New System.Drawing.Size(95, 25)
        Me.cmdMoveZukeiAll_1.TabIndex = 331
        Me.cmdMoveZukeiAll_1.Text = "ｼﾝﾎﾞﾙ一括移動"
        Me.cmdMoveZukeiAll_1.UseVisualStyleBackColor = False
        Me.cmdMoveZukeiAll_1.Visible = False
        '
        'cmdMoveZukeiAll_0
        '
        Me.cmdMoveZukeiAll_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdMoveZukeiAll_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdMoveZukeiAll_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdMoveZukeiAll_0.Location = New System.Drawing.Point(6, 458)
        Me.cmdMoveZukeiAll_0.Name = "cmdMoveZukeiAll_0"
        Me.cmdMoveZukeiAll_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdMoveZukeiAll_0.Size = New System.Drawing.Size(98, 25)
        Me.cmdMoveZukeiAll_0.TabIndex = 330
        Me.cmdMoveZukeiAll_0.Text = "ｼﾝﾎﾞﾙｻｲｽﾞ変更"
        Me.cmdMoveZukeiAll_0.UseVisualStyleBackColor = False
        Me.cmdMoveZukeiAll_0.Visible = False
        '
        'txtRatio
        '
        Me.txtRatio.AcceptsReturn = True
        Me.txtRatio.BackColor = System.Drawing.SystemColors.Window
        Me.txtRatio.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRatio.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRatio.Location = New System.Drawing.Point(165, 491)
        Me.txtRatio.MaxLength = 0
        Me.txtRatio.Name = "txtRatio"
        Me.txtRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRatio.Size = New System.Drawing.Size(34, 19)
        Me.txtRatio.TabIndex = 328
        Me.txtRatio.Text = "1"
        '
        'lblStatic4
        '
        Me.lblStatic4.AutoSize = True
        Me.lblStatic4.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic4.Location = New System.Drawing.Point(110, 496)
        Me.lblStatic4.Name = "lblStatic4"
        Me.lblStatic4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic4.Size = New System.Drawing.Size(43, 12)
        Me.lblStatic4.TabIndex = 329
        Me.lblStatic4.Text = "縮尺率:"
        '
        'lblStatic3
        '
        Me.lblStatic3.AutoSize = True
        Me.lblStatic3.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic3.Location = New System.Drawing.Point(34, 486)
        Me.lblStatic3.Name = "lblStatic3"
        Me.lblStatic3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic3.Size = New System.Drawing.Size(81, 12)
        Me.lblStatic3.TabIndex = 89
        Me.lblStatic3.Text = "図面表示モード"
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
        'cmdNext_0
        '
        Me.cmdNext_0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdNext_0.ForeColor = System.Drawing.Color.Black
        Me.cmdNext_0.Location = New System.Drawing.Point(112, 541)
        Me.cmdNext_0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdNext_0.Name = "cmdNext_0"
        Me.cmdNext_0.Size = New System.Drawing.Size(80, 29)
        Me.cmdNext_0.TabIndex = 2
        Me.cmdNext_0.Text = "次へ"
        Me.cmdNext_0.UseVisualStyleBackColor = True
        '
        'cmdExit_0
        '
        Me.cmdExit_0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdExit_0.ForeColor = System.Drawing.Color.Black
        Me.cmdExit_0.Location = New System.Drawing.Point(13, 541)
        Me.cmdExit_0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdExit_0.Name = "cmdExit_0"
        Me.cmdExit_0.Size = New System.Drawing.Size(80, 29)
        Me.cmdExit_0.TabIndex = 3
        Me.cmdExit_0.Text = "戻る"
        Me.cmdExit_0.UseVisualStyleBackColor = True
        '
        'flexDelBuzai
        '
        Me.flexDelBuzai.ColumnInfo = "1,1,0,0,0,80,Columns:"
        Me.flexDelBuzai.Location = New System.Drawing.Point(24, 281)
        Me.flexDelBuzai.Name = "flexDelBuzai"
        Me.flexDelBuzai.Rows.Count = 1
        Me.flexDelBuzai.Rows.DefaultSize = 16
        Me.flexDelBuzai.Size = New System.Drawing.Size(95, 150)
        Me.flexDelBuzai.TabIndex = 351
        Me.flexDelBuzai.Visible = False
        '
        'fraMess
        '
        Me.fraMess.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.fraMess.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.fraMess.Controls.Add(Me.lblMess)
        Me.fraMess.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraMess.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraMess.Location = New System.Drawing.Point(5, 93)
        Me.fraMess.Name = "fraMess"
        Me.fraMess.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraMess.Size = New System.Drawing.Size(353, 98)
        Me.fraMess.TabIndex = 371
        Me.fraMess.Visible = False
        '
        'lblMess
        '
        Me.lblMess.BackColor = System.Drawing.Color.Transparent
        Me.lblMess.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMess.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMess.ForeColor = System.Drawing.Color.Black
        Me.lblMess.Location = New System.Drawing.Point(16, 19)
        Me.lblMess.Name = "lblMess"
        Me.lblMess.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMess.Size = New System.Drawing.Size(321, 53)
        Me.lblMess.TabIndex = 115
        Me.lblMess.Text = "自動選定中・・・" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "－しばらくお待ち下さい－"
        Me.lblMess.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel_1
        '
        Me.Panel_1.BackgroundImage = My.Resources.Resources.BackBaigeLight
        Me.Panel_1.Controls.Add(Me.flexBuzaiKitchen)
        Me.Panel_1.Controls.Add(Me.flexBuzaiVHS)
        Me.Panel_1.Controls.Add(Me.lstNotch10)
        Me.Panel_1.Controls.Add(Me.flexA3Out)
        Me.Panel_1.Controls.Add(Me.flexSystemOrg)
        Me.Panel_1.Controls.Add(Me.panDummy)
        Me.Panel_1.Controls.Add(Me.flexBuzaiYuatu)
        Me.Panel_1.Controls.Add(Me.cmdDuctLenSet)
        Me.Panel_1.Controls.Add(Me.cmdRA)
        Me.Panel_1.Controls.Add(Me.cmdSA)
        Me.Panel_1.Controls.Add(Me.cmdReset)
        Me.Panel_1.Controls.Add(Me.cmdDevQ)
        Me.Panel_1.Controls.Add(Me.cmdDuctLen)
        Me.Panel_1.Controls.Add(Me.cmdSave_1)
        Me.Panel_1.Controls.Add(Me.cmdSyousai_1)
        Me.Panel_1.Controls.Add(Me.Label2)
        Me.Panel_1.Controls.Add(Me.flexSystem2)
        Me.Panel_1.Controls.Add(Me.lblStaticScale2)
        Me.Panel_1.Controls.Add(Me.lblScalePlanning2)
        Me.Panel_1.Controls.Add(Me.cmdNext_1)
        Me.Panel_1.Controls.Add(Me.cmdExit_1)
        Me.Panel_1.Controls.Add(Me.cmdSyori_2)
        Me.Panel_1.Controls.Add(Me.cmdSyori_1)
        Me.Panel_1.Controls.Add(Me.cmdSyori_0)
        Me.Panel_1.Controls.Add(Me.cmdLocal)
        Me.Panel_1.Controls.Add(Me.cmdEne)
        Me.Panel_1.Location = New System.Drawing.Point(800, 53)
        Me.Panel_1.Name = "Panel_1"
        Me.Panel_1.Size = New System.Drawing.Size(190, 586)
        Me.Panel_1.TabIndex = 334
        Me.Panel_1.Visible = False
        '
        'flexBuzaiKitchen
        '
        Me.flexBuzaiKitchen.ColumnInfo = "10,1,0,0,0,90,Columns:"
        Me.flexBuzaiKitchen.Location = New System.Drawing.Point(36, 180)
        Me.flexBuzaiKitchen.Name = "flexBuzaiKitchen"
        Me.flexBuzaiKitchen.Rows.DefaultSize = 18
        Me.flexBuzaiKitchen.Size = New System.Drawing.Size(41, 18)
        Me.flexBuzaiKitchen.TabIndex = 377
        Me.flexBuzaiKitchen.Visible = False
        '
        'flexBuzaiVHS
        '
        Me.flexBuzaiVHS.ColumnInfo = "10,1,0,0,0,90,Columns:"
        Me.flexBuzaiVHS.Location = New System.Drawing.Point(90, 176)
        Me.flexBuzaiVHS.Name = "flexBuzaiVHS"
        Me.flexBuzaiVHS.Rows.DefaultSize = 18
        Me.flexBuzaiVHS.Size = New System.Drawing.Size(41, 18)
        Me.flexBuzaiVHS.TabIndex = 376
        Me.flexBuzaiVHS.Visible = False
        '
        'lstNotch10
        '
        Me.lstNotch10.FormattingEnabled = True
        Me.lstNotch10.ItemHeight = 12
        Me.lstNotch10.Location = New System.Drawing.Point(83, 165)
        Me.lstNotch10.Name = "lstNotch10"
        Me.lstNotch10.Size = New System.Drawing.Size(13, 16)
        Me.lstNotch10.TabIndex = 375
        Me.lstNotch10.Visible = False
        '
        'flexA3Out
        '
        Me.flexA3Out.ColumnInfo = "10,1,0,0,0,90,Columns:"
        Me.flexA3Out.Location = New System.Drawing.Point(55, 171)
        Me.flexA3Out.Name = "flexA3Out"
        Me.flexA3Out.Rows.DefaultSize = 18
        Me.flexA3Out.Size = New System.Drawing.Size(13, 17)
        Me.flexA3Out.TabIndex = 374
        Me.flexA3Out.Visible = False
        '
        'flexSystemOrg
        '
        Me.flexSystemOrg.ColumnInfo = "10,1,0,0,0,90,Columns:"
        Me.flexSystemOrg.Location = New System.Drawing.Point(30, 171)
        Me.flexSystemOrg.Name = "flexSystemOrg"
        Me.flexSystemOrg.Rows.DefaultSize = 18
        Me.flexSystemOrg.Size = New System.Drawing.Size(13, 17)
        Me.flexSystemOrg.TabIndex = 373
        Me.flexSystemOrg.Visible = False
        '
        'panDummy
        '
        Me.panDummy.Controls.Add(Me.lstFloor1)
        Me.panDummy.Controls.Add(Me.lstFloor0_5)
        Me.panDummy.Controls.Add(Me.lstFloor0_4)
        Me.panDummy.Controls.Add(Me.flexAreaCalc)
        Me.panDummy.Controls.Add(Me.lstFloor0_3)
        Me.panDummy.Controls.Add(Me.flexRoom)
        Me.panDummy.Controls.Add(Me.flexConn)
        Me.panDummy.Controls.Add(Me.lstFloor0_2)
        Me.panDummy.Controls.Add(Me.lstFloor0_1)
        Me.panDummy.Controls.Add(Me.lstFloor0_0)
        Me.panDummy.Controls.Add(Me.lstRoomIDNew1)
        Me.panDummy.Controls.Add(Me.lstRoomID1)
        Me.panDummy.Controls.Add(Me.lstRoom1)
        Me.panDummy.Controls.Add(Me.lstRoomIDNew_5)
        Me.panDummy.Controls.Add(Me.lstRoomID0_5)
        Me.panDummy.Controls.Add(Me.lstRoom0_5)
        Me.panDummy.Controls.Add(Me.lstRoomIDNew_4)
        Me.panDummy.Controls.Add(Me.lstRoomID0_4)
    End Sub
#End Region

End Class
