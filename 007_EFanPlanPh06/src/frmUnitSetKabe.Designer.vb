Partial Class frmUnitSetKabe
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUnitSetKabe))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.cboSyuSet = New System.Windows.Forms.ComboBox
        Me.lblComent = New System.Windows.Forms.Label
        Me.flexKabe = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.lbl6 = New System.Windows.Forms.Label
        Me.lblDummy = New System.Windows.Forms.Label
        Me.cboDuct_Hood = New System.Windows.Forms.ComboBox
        Me.lstDuct_Hood = New System.Windows.Forms.ListBox
        Me.lstKobetu = New System.Windows.Forms.ListBox
        Me.lstFloor = New System.Windows.Forms.ListBox
        Me.cboKisyu = New System.Windows.Forms.ComboBox
        Me.lstRoom0 = New System.Windows.Forms.ListBox
        Me.lstRoom1 = New System.Windows.Forms.ListBox
        Me.lstFloor0 = New System.Windows.Forms.ListBox
        Me.lstFloor1 = New System.Windows.Forms.ListBox
        Me.lstRoomID0 = New System.Windows.Forms.ListBox
        Me.lstRoomID1 = New System.Windows.Forms.ListBox
        Me.lstRoomIDNew = New System.Windows.Forms.ListBox
        Me.lstRoomNew = New System.Windows.Forms.ListBox
        Me.lstFloorNew = New System.Windows.Forms.ListBox
        Me.cmdHoodAll = New System.Windows.Forms.Button
        Me.lblStatic_2 = New System.Windows.Forms.Label
        Me.cmdSW_1 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdSW_0 = New System.Windows.Forms.Button
        Me.chkKikiListPes = New System.Windows.Forms.CheckBox
        Me.cmdKaizyo = New System.Windows.Forms.Button
        Me.cmdKensaku = New System.Windows.Forms.Button
        Me.cboSW = New System.Windows.Forms.ComboBox
        Me.flexKabeY = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.cmdBuzai = New System.Windows.Forms.Button
        Me.panSyurui = New System.Windows.Forms.Panel
        Me.optMode_1 = New System.Windows.Forms.RadioButton
        Me.optMode_0 = New System.Windows.Forms.RadioButton
        Me.cmdHontaiAll = New System.Windows.Forms.Button
        Me.lblStatic_3 = New System.Windows.Forms.Label
        Me.lblStatic_31 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.flexKabe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexKabeY, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panSyurui.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(501, 419)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "適用"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'cboSyuSet
        '
        Me.cboSyuSet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSyuSet.FormattingEnabled = True
        Me.cboSyuSet.Location = New System.Drawing.Point(20, 37)
        Me.cboSyuSet.Name = "cboSyuSet"
        Me.cboSyuSet.Size = New System.Drawing.Size(120, 20)
        Me.cboSyuSet.TabIndex = 2
        '
        'lblComent
        '
        Me.lblComent.AutoSize = True
        Me.lblComent.Location = New System.Drawing.Point(26, 419)
        Me.lblComent.Name = "lblComent"
        Me.lblComent.Size = New System.Drawing.Size(362, 24)
        Me.lblComent.TabIndex = 371
        Me.lblComent.Text = "※ 天井設置機器については、［一括設定・天井］ボタンをご使用ください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※ 機器固有の設定については、それぞれ情報表示（Ｉ）" & _
            "より設定してください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lblComent.Visible = False
        '
        'flexKabe
        '
        Me.flexKabe.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexKabe.ColumnInfo = resources.GetString("flexKabe.ColumnInfo")
        Me.flexKabe.Location = New System.Drawing.Point(20, 65)
        Me.flexKabe.Name = "flexKabe"
        Me.flexKabe.Rows.Count = 11
        Me.flexKabe.Rows.DefaultSize = 16
        Me.flexKabe.Size = New System.Drawing.Size(627, 338)
        Me.flexKabe.TabIndex = 0
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Location = New System.Drawing.Point(18, 424)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(59, 24)
        Me.lbl6.TabIndex = 373
        Me.lbl6.Text = "登録済み " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "部屋一覧：" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lbl6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl6.Visible = False
        '
        'lblDummy
        '
        Me.lblDummy.AutoSize = True
        Me.lblDummy.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDummy.Location = New System.Drawing.Point(12, 9)
        Me.lblDummy.Name = "lblDummy"
        Me.lblDummy.Size = New System.Drawing.Size(15, 13)
        Me.lblDummy.TabIndex = 374
        Me.lblDummy.Text = "A"
        Me.lblDummy.Visible = False
        '
        'cboDuct_Hood
        '
        Me.cboDuct_Hood.FormattingEnabled = True
        Me.cboDuct_Hood.Location = New System.Drawing.Point(97, 427)
        Me.cboDuct_Hood.Name = "cboDuct_Hood"
        Me.cboDuct_Hood.Size = New System.Drawing.Size(31, 20)
        Me.cboDuct_Hood.TabIndex = 375
        Me.cboDuct_Hood.Visible = False
        '
        'lstDuct_Hood
        '
        Me.lstDuct_Hood.FormattingEnabled = True
        Me.lstDuct_Hood.ItemHeight = 12
        Me.lstDuct_Hood.Location = New System.Drawing.Point(97, 405)
        Me.lstDuct_Hood.Name = "lstDuct_Hood"
        Me.lstDuct_Hood.Size = New System.Drawing.Size(23, 16)
        Me.lstDuct_Hood.TabIndex = 376
        Me.lstDuct_Hood.Visible = False
        '
        'lstKobetu
        '
        Me.lstKobetu.FormattingEnabled = True
        Me.lstKobetu.ItemHeight = 12
        Me.lstKobetu.Location = New System.Drawing.Point(151, 409)
        Me.lstKobetu.Name = "lstKobetu"
        Me.lstKobetu.Size = New System.Drawing.Size(14, 16)
        Me.lstKobetu.TabIndex = 377
        Me.lstKobetu.Visible = False
        '
        'lstFloor
        '
        Me.lstFloor.FormattingEnabled = True
        Me.lstFloor.ItemHeight = 12
        Me.lstFloor.Location = New System.Drawing.Point(187, 409)
        Me.lstFloor.Name = "lstFloor"
        Me.lstFloor.Size = New System.Drawing.Size(14, 16)
        Me.lstFloor.TabIndex = 378
        Me.lstFloor.Visible = False
        '
        'cboKisyu
        '
        Me.cboKisyu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKisyu.FormattingEnabled = True
        Me.cboKisyu.Location = New System.Drawing.Point(129, 431)
        Me.cboKisyu.Name = "cboKisyu"
        Me.cboKisyu.Size = New System.Drawing.Size(139, 20)
        Me.cboKisyu.TabIndex = 386
        Me.cboKisyu.Visible = False
        '
        'lstRoom0
        '
        Me.lstRoom0.FormattingEnabled = True
        Me.lstRoom0.ItemHeight = 12
        Me.lstRoom0.Location = New System.Drawing.Point(226, 409)
        Me.lstRoom0.Name = "lstRoom0"
        Me.lstRoom0.Size = New System.Drawing.Size(14, 16)
        Me.lstRoom0.TabIndex = 387
        Me.lstRoom0.Visible = False
        '
        'lstRoom1
        '
        Me.lstRoom1.FormattingEnabled = True
        Me.lstRoom1.ItemHeight = 12
        Me.lstRoom1.Location = New System.Drawing.Point(254, 409)
        Me.lstRoom1.Name = "lstRoom1"
        Me.lstRoom1.Size = New System.Drawing.Size(14, 16)
        Me.lstRoom1.TabIndex = 388
        Me.lstRoom1.Visible = False
        '
        'lstFloor0
        '
        Me.lstFloor0.FormattingEnabled = True
        Me.lstFloor0.ItemHeight = 12
        Me.lstFloor0.Location = New System.Drawing.Point(283, 409)
        Me.lstFloor0.Name = "lstFloor0"
        Me.lstFloor0.Size = New System.Drawing.Size(14, 16)
        Me.lstFloor0.TabIndex = 389
        Me.lstFloor0.Visible = False
        '
        'lstFloor1
        '
        Me.lstFloor1.FormattingEnabled = True
        Me.lstFloor1.ItemHeight = 12
        Me.lstFloor1.Location = New System.Drawing.Point(313, 409)
        Me.lstFloor1.Name = "lstFloor1"
        Me.lstFloor1.Size = New System.Drawing.Size(14, 16)
        Me.lstFloor1.TabIndex = 390
        Me.lstFloor1.Visible = False
        '
        'lstRoomID0
        '
        Me.lstRoomID0.FormattingEnabled = True
        Me.lstRoomID0.ItemHeight = 12
        Me.lstRoomID0.Location = New System.Drawing.Point(293, 435)
        Me.lstRoomID0.Name = "lstRoomID0"
        Me.lstRoomID0.Size = New System.Drawing.Size(14, 16)
        Me.lstRoomID0.TabIndex = 391
        Me.lstRoomID0.Visible = False
        '
        'lstRoomID1
        '
        Me.lstRoomID1.FormattingEnabled = True
        Me.lstRoomID1.ItemHeight = 12
        Me.lstRoomID1.Location = New System.Drawing.Point(322, 435)
        Me.lstRoomID1.Name = "lstRoomID1"
        Me.lstRoomID1.Size = New System.Drawing.Size(14, 16)
        Me.lstRoomID1.TabIndex = 392
        Me.lstRoomID1.Visible = False
        '
        'lstRoomIDNew
        '
        Me.lstRoomIDNew.FormattingEnabled = True
        Me.lstRoomIDNew.ItemHeight = 12
        Me.lstRoomIDNew.Location = New System.Drawing.Point(361, 435)
        Me.lstRoomIDNew.Name = "lstRoomIDNew"
        Me.lstRoomIDNew.Size = New System.Drawing.Size(14, 16)
        Me.lstRoomIDNew.TabIndex = 393
        Me.lstRoomIDNew.Visible = False
        '
        'lstRoomNew
        '
        Me.lstRoomNew.FormattingEnabled = True
        Me.lstRoomNew.ItemHeight = 12
        Me.lstRoomNew.Location = New System.Drawing.Point(345, 409)
        Me.lstRoomNew.Name = "lstRoomNew"
        Me.lstRoomNew.Size = New System.Drawing.Size(14, 16)
        Me.lstRoomNew.TabIndex = 394
        Me.lstRoomNew.Visible = False
        '
        'lstFloorNew
        '
        Me.lstFloorNew.FormattingEnabled = True
        Me.lstFloorNew.ItemHeight = 12
        Me.lstFloorNew.Location = New System.Drawing.Point(374, 409)
        Me.lstFloorNew.Name = "lstFloorNew"
        Me.lstFloorNew.Size = New System.Drawing.Size(14, 16)
        Me.lstFloorNew.TabIndex = 395
        Me.lstFloorNew.Visible = False
        '
        'cmdHoodAll
        '
        Me.cmdHoodAll.Location = New System.Drawing.Point(214, 37)
        Me.cmdHoodAll.Name = "cmdHoodAll"
        Me.cmdHoodAll.Size = New System.Drawing.Size(64, 19)
        Me.cmdHoodAll.TabIndex = 397
        Me.cmdHoodAll.Text = "一括変更"
        Me.cmdHoodAll.UseVisualStyleBackColor = True
        '
        'lblStatic_2
        '
        Me.lblStatic_2.AutoSize = True
        Me.lblStatic_2.Location = New System.Drawing.Point(156, 40)
        Me.lblStatic_2.Name = "lblStatic_2"
        Me.lblStatic_2.Size = New System.Drawing.Size(59, 12)
        Me.lblStatic_2.TabIndex = 396
        Me.lblStatic_2.Text = "室外端末："
        '
        'cmdSW_1
        '
        Me.cmdSW_1.Location = New System.Drawing.Point(469, 37)
        Me.cmdSW_1.Name = "cmdSW_1"
        Me.cmdSW_1.Size = New System.Drawing.Size(64, 19)
        Me.cmdSW_1.TabIndex = 399
        Me.cmdSW_1.Text = "全てつける"
        Me.cmdSW_1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(311, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(82, 12)
        Me.Label1.TabIndex = 400
        Me.Label1.Text = "SW有無チェック："
        '
        'cmdSW_0
        '
        Me.cmdSW_0.Location = New System.Drawing.Point(398, 37)
        Me.cmdSW_0.Name = "cmdSW_0"
        Me.cmdSW_0.Size = New System.Drawing.Size(64, 19)
        Me.cmdSW_0.TabIndex = 398
        Me.cmdSW_0.Text = "全てはずす"
        Me.cmdSW_0.UseVisualStyleBackColor = True
        '
        'chkKikiListPes
        '
        Me.chkKikiListPes.AutoSize = True
        Me.chkKikiListPes.BackColor = System.Drawing.Color.Transparent
        Me.chkKikiListPes.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkKikiListPes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKikiListPes.Location = New System.Drawing.Point(490, 10)
        Me.chkKikiListPes.Name = "chkKikiListPes"
        Me.chkKikiListPes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkKikiListPes.Size = New System.Drawing.Size(103, 16)
        Me.chkKikiListPes.TabIndex = 401
        Me.chkKikiListPes.Text = "標準リストに戻す"
        Me.chkKikiListPes.UseVisualStyleBackColor = False
        Me.chkKikiListPes.Visible = False
        '
        'cmdKaizyo
        '
        Me.cmdKaizyo.ForeColor = System.Drawing.Color.Black
        Me.cmdKaizyo.Location = New System.Drawing.Point(400, 8)
        Me.cmdKaizyo.Name = "cmdKaizyo"
        Me.cmdKaizyo.Size = New System.Drawing.Size(80, 19)
        Me.cmdKaizyo.TabIndex = 403
        Me.cmdKaizyo.Text = "絞込み解除"
        Me.cmdKaizyo.UseVisualStyleBackColor = True
        '
        'cmdKensaku
        '
        Me.cmdKensaku.ForeColor = System.Drawing.Color.Black
        Me.cmdKensaku.Location = New System.Drawing.Point(313, 8)
        Me.cmdKensaku.Name = "cmdKensaku"
        Me.cmdKensaku.Size = New System.Drawing.Size(80, 19)
        Me.cmdKensaku.TabIndex = 402
        Me.cmdKensaku.Text = "品番絞込み"
        Me.cmdKensaku.UseVisualStyleBackColor = True
        '
        'cboSW
        '
        Me.cboSW.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSW.FormattingEnabled = True
        Me.cboSW.Items.AddRange(New Object() {"FY-SW81WC-T ＋ 電磁接触器（別途）", "あり", "なし"})
        Me.cboSW.Location = New System.Drawing.Point(394, 427)
        Me.cboSW.Name = "cboSW"
        Me.cboSW.Size = New System.Drawing.Size(47, 20)
        Me.cboSW.TabIndex = 405
        Me.cboSW.Visible = False
        '
        'flexKabeY
        '
        Me.flexKabeY.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexKabeY.ColumnInfo = resources.GetString("flexKabeY.ColumnInfo")
        Me.flexKabeY.Location = New System.Drawing.Point(17, 59)
        Me.flexKabeY.Name = "flexKabeY"
        Me.flexKabeY.Rows.Count = 11
        Me.flexKabeY.Rows.DefaultSize = 16
        Me.flexKabeY.Size = New System.Drawing.Size(627, 338)
        Me.flexKabeY.TabIndex = 406
        Me.flexKabeY.Visible = False
        '
        'cmdBuzai
        '
        Me.cmdBuzai.Location = New System.Drawing.Point(554, 37)
        Me.cmdBuzai.Name = "cmdBuzai"
        Me.cmdBuzai.Size = New System.Drawing.Size(64, 19)
        Me.cmdBuzai.TabIndex = 407
        Me.cmdBuzai.Text = "部材変更"
        Me.cmdBuzai.UseVisualStyleBackColor = True
        Me.cmdBuzai.Visible = False
        '
        'panSyurui
        '
        Me.panSyurui.Controls.Add(Me.optMode_1)
        Me.panSyurui.Controls.Add(Me.optMode_0)
        Me.panSyurui.Location = New System.Drawing.Point(20, 3)
        Me.panSyurui.Name = "panSyurui"
        Me.panSyurui.Size = New System.Drawing.Size(277, 25)
        Me.panSyurui.TabIndex = 408
        '
        'optMode_1
        '
        Me.optMode_1.AutoSize = True
        Me.optMode_1.Location = New System.Drawing.Point(108, 4)
        Me.optMode_1.Name = "optMode_1"
        Me.optMode_1.Size = New System.Drawing.Size(167, 16)
        Me.optMode_1.TabIndex = 410
        Me.optMode_1.TabStop = True
        Me.optMode_1.Text = "産業有圧扇・一般扇・屋上扇"
        Me.optMode_1.UseVisualStyleBackColor = True
        '
        'optMode_0
        '
        Me.optMode_0.AutoSize = True
        Me.optMode_0.Location = New System.Drawing.Point(8, 4)
        Me.optMode_0.Name = "optMode_0"
        Me.optMode_0.Size = New System.Drawing.Size(87, 16)
        Me.optMode_0.TabIndex = 409
        Me.optMode_0.TabStop = True
        Me.optMode_0.Text = "パイプファン等"
        Me.optMode_0.UseVisualStyleBackColor = True
        '
        'cmdHontaiAll
        '
        Me.cmdHontaiAll.Location = New System.Drawing.Point(331, 37)
        Me.cmdHontaiAll.Name = "cmdHontaiAll"
        Me.cmdHontaiAll.Size = New System.Drawing.Size(64, 19)
        Me.cmdHontaiAll.TabIndex = 410
        Me.cmdHontaiAll.Text = "一括変更"
        Me.cmdHontaiAll.UseVisualStyleBackColor = True
        '
        'lblStatic_3
        '
        Me.lblStatic_3.AutoSize = True
        Me.lblStatic_3.Location = New System.Drawing.Point(296, 40)
        Me.lblStatic_3.Name = "lblStatic_3"
        Me.lblStatic_3.Size = New System.Drawing.Size(35, 12)
        Me.lblStatic_3.TabIndex = 409
        Me.lblStatic_3.Text = "本体："
        '
        'lblStatic_31
        '
        Me.lblStatic_31.AutoSize = True
        Me.lblStatic_31.Location = New System.Drawing.Point(401, 40)
        Me.lblStatic_31.Name = "lblStatic_31"
        Me.lblStatic_31.Size = New System.Drawing.Size(124, 12)
        Me.lblStatic_31.TabIndex = 411
        Me.lblStatic_31.Text = "(自然給気/換気口のみ)"
        '
        'frmUnitSetKabe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ClientSize = New System.Drawing.Size(659, 457)
        Me.Controls.Add(Me.lblStatic_31)
        Me.Controls.Add(Me.cmdHontaiAll)
        Me.Controls.Add(Me.lblStatic_3)
        Me.Controls.Add(Me.panSyurui)
        Me.Controls.Add(Me.cmdBuzai)
        Me.Controls.Add(Me.flexKabeY)
        Me.Controls.Add(Me.cboSW)
        Me.Controls.Add(Me.cmdKaizyo)
        Me.Controls.Add(Me.cmdKensaku)
        Me.Controls.Add(Me.chkKikiListPes)
        Me.Controls.Add(Me.cmdSW_1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdSW_0)
        Me.Controls.Add(Me.cmdHoodAll)
        Me.Controls.Add(Me.lblStatic_2)
        Me.Controls.Add(Me.lstFloorNew)
        Me.Controls.Add(Me.lstRoomNew)
        Me.Controls.Add(Me.lstRoomIDNew)
        Me.Controls.Add(Me.lstRoomID1)
        Me.Controls.Add(Me.lstRoomID0)
        Me.Controls.Add(Me.lstFloor1)
        Me.Controls.Add(Me.lstFloor0)
        Me.Controls.Add(Me.lstRoom1)
        Me.Controls.Add(Me.lstRoom0)
        Me.Controls.Add(Me.cboKisyu)
        Me.Controls.Add(Me.lstFloor)
        Me.Controls.Add(Me.lstKobetu)
        Me.Controls.Add(Me.lstDuct_Hood)
        Me.Controls.Add(Me.cboDuct_Hood)
        Me.Controls.Add(Me.lblDummy)
        Me.Controls.Add(Me.lbl6)
        Me.Controls.Add(Me.cboSyuSet)
        Me.Controls.Add(Me.lblComent)
        Me.Controls.Add(Me.flexKabe)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUnitSetKabe"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "壁設置機器の一括設定"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.flexKabe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexKabeY, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panSyurui.ResumeLayout(False)
        Me.panSyurui.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
