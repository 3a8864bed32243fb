Partial Class frmUnitSet
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUnitSet))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.lblStatic_0 = New System.Windows.Forms.Label()
        Me.lblStatic_1 = New System.Windows.Forms.Label()
        Me.lblStatic_2 = New System.Windows.Forms.Label()
        Me.lblStatic_3 = New System.Windows.Forms.Label()
        Me.cboKisyu = New System.Windows.Forms.ComboBox()
        Me.flexHood = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexGril = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexDuct = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblStatic_4 = New System.Windows.Forms.Label()
        Me.lblStatic_5 = New System.Windows.Forms.Label()
        Me.lblStatic_6 = New System.Windows.Forms.Label()
        Me.lblStatic_7 = New System.Windows.Forms.Label()
        Me.cmdGrilAll = New System.Windows.Forms.Button()
        Me.cmdDuctAll = New System.Windows.Forms.Button()
        Me.cmdDuctKei = New System.Windows.Forms.Button()
        Me.lblDummy = New System.Windows.Forms.Label()
        Me.cboDuct_Hood = New System.Windows.Forms.ComboBox()
        Me.cboDuct_Gril = New System.Windows.Forms.ComboBox()
        Me.lstDuct_Hood = New System.Windows.Forms.ListBox()
        Me.lstDuct_Gril = New System.Windows.Forms.ListBox()
        Me.cboSyurui = New System.Windows.Forms.ComboBox()
        Me.lstSyurui = New System.Windows.Forms.ListBox()
        Me.lstHontaiRow = New System.Windows.Forms.ListBox()
        Me.lstBuzaiID = New System.Windows.Forms.ListBox()
        Me.lblComent = New System.Windows.Forms.Label()
        Me.lblStatic_8 = New System.Windows.Forms.Label()
        Me.cboRoom = New System.Windows.Forms.ComboBox()
        Me.lstRoom = New System.Windows.Forms.ListBox()
        Me.lstRoom0 = New System.Windows.Forms.ListBox()
        Me.lstRoomID0 = New System.Windows.Forms.ListBox()
        Me.lstRoom1 = New System.Windows.Forms.ListBox()
        Me.lstRoomID1 = New System.Windows.Forms.ListBox()
        Me.txtRoomName = New System.Windows.Forms.TextBox()
        Me.cboKobetu = New System.Windows.Forms.ComboBox()
        Me.lblKobetu = New System.Windows.Forms.Label()
        Me.cboFloor = New System.Windows.Forms.ComboBox()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.lbl6 = New System.Windows.Forms.Label()
        Me.lstHinban0 = New System.Windows.Forms.ListBox()
        Me.lstHinban1 = New System.Windows.Forms.ListBox()
        Me.lstBuzaiID0 = New System.Windows.Forms.ListBox()
        Me.lstBuzaiID1 = New System.Windows.Forms.ListBox()
        Me.lstHontaiRow0 = New System.Windows.Forms.ListBox()
        Me.lstHontaiRow1 = New System.Windows.Forms.ListBox()
        Me.lstRoomAll = New System.Windows.Forms.ListBox()
        Me.lstHinbanAll = New System.Windows.Forms.ListBox()
        Me.lstBuzaiIDAll = New System.Windows.Forms.ListBox()
        Me.lstHontaiRowAll = New System.Windows.Forms.ListBox()
        Me.cboSyuSet = New System.Windows.Forms.ComboBox()
        Me.lstRoomIDNew = New System.Windows.Forms.ListBox()
        Me.cmdRing_0 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdRing_1 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboFloor_A = New System.Windows.Forms.ComboBox()
        Me.cmdRingF_1 = New System.Windows.Forms.Button()
        Me.cmdRingF_0 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdKaizyo_H = New System.Windows.Forms.Button()
        Me.cmdKensaku_H = New System.Windows.Forms.Button()
        Me.chkKikiListPes_H = New System.Windows.Forms.CheckBox()
        Me.cmdKaizyo_G = New System.Windows.Forms.Button()
        Me.cmdKensaku_G = New System.Windows.Forms.Button()
        Me.chkKikiListPes_G = New System.Windows.Forms.CheckBox()
        Me.fraMess = New System.Windows.Forms.Panel()
        Me.lblMess = New System.Windows.Forms.Label()
        Me.cmdKankiKbnAll = New System.Windows.Forms.Button()
        Me.lblStatic_9 = New System.Windows.Forms.Label()
        Me.cboSW = New System.Windows.Forms.ComboBox()
        Me.lblSW = New System.Windows.Forms.Label()
        Me.lblApplyKbn = New System.Windows.Forms.Label()
        Me.chkDuctListPes = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.flexHood, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexGril, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexDuct, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraMess.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(805, 551)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 0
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
        'lblStatic_0
        '
        Me.lblStatic_0.AutoSize = True
        Me.lblStatic_0.Location = New System.Drawing.Point(37, 44)
        Me.lblStatic_0.Name = "lblStatic_0"
        Me.lblStatic_0.Size = New System.Drawing.Size(53, 12)
        Me.lblStatic_0.TabIndex = 1
        Me.lblStatic_0.Text = "機種選択"
        '
        'lblStatic_1
        '
        Me.lblStatic_1.AutoSize = True
        Me.lblStatic_1.Location = New System.Drawing.Point(35, 122)
        Me.lblStatic_1.Name = "lblStatic_1"
        Me.lblStatic_1.Size = New System.Drawing.Size(65, 12)
        Me.lblStatic_1.TabIndex = 2
        Me.lblStatic_1.Text = "●室外端末"
        '
        'lblStatic_2
        '
        Me.lblStatic_2.AutoSize = True
        Me.lblStatic_2.Location = New System.Drawing.Point(35, 289)
        Me.lblStatic_2.Name = "lblStatic_2"
        Me.lblStatic_2.Size = New System.Drawing.Size(65, 12)
        Me.lblStatic_2.TabIndex = 3
        Me.lblStatic_2.Text = "●室内端末"
        '
        'lblStatic_3
        '
        Me.lblStatic_3.AutoSize = True
        Me.lblStatic_3.Location = New System.Drawing.Point(638, 131)
        Me.lblStatic_3.Name = "lblStatic_3"
        Me.lblStatic_3.Size = New System.Drawing.Size(42, 12)
        Me.lblStatic_3.TabIndex = 4
        Me.lblStatic_3.Text = "●ダクト"
        '
        'cboKisyu
        '
        Me.cboKisyu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKisyu.FormattingEnabled = True
        Me.cboKisyu.Location = New System.Drawing.Point(96, 41)
        Me.cboKisyu.Name = "cboKisyu"
        Me.cboKisyu.Size = New System.Drawing.Size(139, 20)
        Me.cboKisyu.TabIndex = 2
        '
        'flexHood
        '
        Me.flexHood.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexHood.ColumnInfo = "9,1,0,0,0,80,Columns:0{Width:35;Caption:""番号"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Width:55;Caption:""名称"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Width:51;Caption" & _
            ":""ダクト径"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "3{Width:104;Caption:""品番"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "4{Width:56;Caption:""対応区分"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "5{Width:56;Caption:""図" & _
            "面番号"";}" & Global.Microsoft.VisualBasic.ChrW(9) & ""
        Me.flexHood.Location = New System.Drawing.Point(53, 170)
        Me.flexHood.Name = "flexHood"
        Me.flexHood.Rows.Count = 5
        Me.flexHood.Rows.DefaultSize = 16
        Me.flexHood.Size = New System.Drawing.Size(382, 107)
        Me.flexHood.TabIndex = 6
        '
        'flexGril
        '
        Me.flexGril.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexGril.ColumnInfo = resources.GetString("flexGril.ColumnInfo")
        Me.flexGril.Location = New System.Drawing.Point(17, 363)
        Me.flexGril.Name = "flexGril"
        Me.flexGril.Rows.Count = 11
        Me.flexGril.Rows.DefaultSize = 16
        Me.flexGril.Size = New System.Drawing.Size(646, 186)
        Me.flexGril.TabIndex = 7
        '
        'flexDuct
        '
        Me.flexDuct.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexDuct.ColumnInfo = "10,1,0,0,0,80,Columns:0{Width:35;Caption:""番号"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Width:55;Caption:""ダクト径"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Width:96;Caption:""ダクト種類"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "3{Width" & _
            ":56;Caption:""図面番号"";}" & Global.Microsoft.VisualBasic.ChrW(9) & ""
        Me.flexDuct.Location = New System.Drawing.Point(673, 179)
        Me.flexDuct.Name = "flexDuct"
        Me.flexDuct.Rows.Count = 5
        Me.flexDuct.Rows.DefaultSize = 16
        Me.flexDuct.Size = New System.Drawing.Size(264, 368)
        Me.flexDuct.TabIndex = 8
        '
        'lblStatic_4
        '
        Me.lblStatic_4.AutoSize = True
        Me.lblStatic_4.Location = New System.Drawing.Point(51, 143)
        Me.lblStatic_4.Name = "lblStatic_4"
        Me.lblStatic_4.Size = New System.Drawing.Size(286, 24)
        Me.lblStatic_4.TabIndex = 9
        Me.lblStatic_4.Text = "※クリックすると対象ｼﾝﾎﾞﾙが選択状態になります。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※番号をダブルクリックすると対象の情報ウィンドウが開きます"
        '
        'lblStatic_5
        '
        Me.lblStatic_5.AutoSize = True
        Me.lblStatic_5.Location = New System.Drawing.Point(51, 324)
        Me.lblStatic_5.Name = "lblStatic_5"
        Me.lblStatic_5.Size = New System.Drawing.Size(286, 36)
        Me.lblStatic_5.TabIndex = 10
        Me.lblStatic_5.Text = "※クリックすると対象ｼﾝﾎﾞﾙが選択状態になります。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※番号をダブルクリックする" & _
            "と対象の情報ウィンドウが開きます" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※RP有無＝リングプレートの有無設定" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'lblStatic_6
        '
        Me.lblStatic_6.AutoSize = True
        Me.lblStatic_6.Location = New System.Drawing.Point(658, 152)
        Me.lblStatic_6.Name = "lblStatic_6"
        Me.lblStatic_6.Size = New System.Drawing.Size(286, 24)
        Me.lblStatic_6.TabIndex = 11
        Me.lblStatic_6.Text = "※クリックすると対象ｼﾝﾎﾞﾙが選択状態になります。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※番号をダブルクリックすると対象の情報ウィンドウが開きます"
        '
        'lblStatic_7
        '
        Me.lblStatic_7.AutoSize = True
        Me.lblStatic_7.Location = New System.Drawing.Point(78, 565)
        Me.lblStatic_7.Name = "lblStatic_7"
        Me.lblStatic_7.Size = New System.Drawing.Size(309, 12)
        Me.lblStatic_7.TabIndex = 12
        Me.lblStatic_7.Text = "（その他項目の設定は情報表示ボタンで個別に設定してください）"
        '
        'cmdGrilAll
        '
        Me.cmdGrilAll.Location = New System.Drawing.Point(106, 286)
        Me.cmdGrilAll.Name = "cmdGrilAll"
        Me.cmdGrilAll.Size = New System.Drawing.Size(64, 19)
        Me.cmdGrilAll.TabIndex = 3
        Me.cmdGrilAll.Text = "一括変更"
        Me.cmdGrilAll.UseVisualStyleBackColor = True
        '
        'cmdDuctAll
        '
        Me.cmdDuctAll.Location = New System.Drawing.Point(696, 128)
        Me.cmdDuctAll.Name = "cmdDuctAll"
        Me.cmdDuctAll.Size = New System.Drawing.Size(64, 19)
        Me.cmdDuctAll.TabIndex = 4
        Me.cmdDuctAll.Text = "一括変更"
        Me.cmdDuctAll.UseVisualStyleBackColor = True
        '
        'cmdDuctKei
        '
        Me.cmdDuctKei.Location = New System.Drawing.Point(779, 128)
        Me.cmdDuctKei.Name = "cmdDuctKei"
        Me.cmdDuctKei.Size = New System.Drawing.Size(64, 19)
        Me.cmdDuctKei.TabIndex = 5
        Me.cmdDuctKei.Text = "径別変更"
        Me.cmdDuctKei.UseVisualStyleBackColor = True
        '
        'lblDummy
        '
        Me.lblDummy.AutoSize = True
        Me.lblDummy.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDummy.Location = New System.Drawing.Point(12, 9)
        Me.lblDummy.Name = "lblDummy"
        Me.lblDummy.Size = New System.Drawing.Size(15, 13)
        Me.lblDummy.TabIndex = 335
        Me.lblDummy.Text = "A"
        Me.lblDummy.Visible = False
        '
        'cboDuct_Hood
        '
        Me.cboDuct_Hood.FormattingEnabled = True
        Me.cboDuct_Hood.Location = New System.Drawing.Point(581, 7)
        Me.cboDuct_Hood.Name = "cboDuct_Hood"
        Me.cboDuct_Hood.Size = New System.Drawing.Size(31, 20)
        Me.cboDuct_Hood.TabIndex = 336
        Me.cboDuct_Hood.Visible = False
        '
        'cboDuct_Gril
        '
        Me.cboDuct_Gril.FormattingEnabled = True
        Me.cboDuct_Gril.Location = New System.Drawing.Point(632, 7)
        Me.cboDuct_Gril.Name = "cboDuct_Gril"
        Me.cboDuct_Gril.Size = New System.Drawing.Size(31, 20)
        Me.cboDuct_Gril.TabIndex = 337
        Me.cboDuct_Gril.Visible = False
        '
        'lstDuct_Hood
        '
        Me.lstDuct_Hood.FormattingEnabled = True
        Me.lstDuct_Hood.ItemHeight = 12
        Me.lstDuct_Hood.Location = New System.Drawing.Point(588, 41)
        Me.lstDuct_Hood.Name = "lstDuct_Hood"
        Me.lstDuct_Hood.Size = New System.Drawing.Size(23, 16)
        Me.lstDuct_Hood.TabIndex = 338
        Me.lstDuct_Hood.Visible = False
        '
        'lstDuct_Gril
        '
        Me.lstDuct_Gril.FormattingEnabled = True
        Me.lstDuct_Gril.ItemHeight = 12
        Me.lstDuct_Gril.Location = New System.Drawing.Point(640, 41)
        Me.lstDuct_Gril.Name = "lstDuct_Gril"
        Me.lstDuct_Gril.Size = New System.Drawing.Size(23, 16)
        Me.lstDuct_Gril.TabIndex = 339
        Me.lstDuct_Gril.Visible = False
        '
        'cboSyurui
        '
        Me.cboSyurui.FormattingEnabled = True
        Me.cboSyurui.Location = New System.Drawing.Point(686, 7)
        Me.cboSyurui.Name = "cboSyurui"
        Me.cboSyurui.Size = New System.Drawing.Size(31, 20)
        Me.cboSyurui.TabIndex = 340
        Me.cboSyurui.Visible = False
        '
        'lstSyurui
        '
        Me.lstSyurui.FormattingEnabled = True
        Me.lstSyurui.ItemHeight = 12
        Me.lstSyurui.Location = New System.Drawing.Point(723, 28)
        Me.lstSyurui.Name = "lstSyurui"
        Me.lstSyurui.Size = New System.Drawing.Size(23, 16)
        Me.lstSyurui.TabIndex = 341
        Me.lstSyurui.Visible = False
        '
        'lstHontaiRow
        '
        Me.lstHontaiRow.FormattingEnabled = True
        Me.lstHontaiRow.ItemHeight = 12
        Me.lstHontaiRow.Location = New System.Drawing.Point(496, 9)
        Me.lstHontaiRow.Name = "lstHontaiRow"
        Me.lstHontaiRow.Size = New System.Drawing.Size(23, 16)
        Me.lstHontaiRow.TabIndex = 342
        Me.lstHontaiRow.Visible = False
        '
        'lstBuzaiID
        '
        Me.lstBuzaiID.FormattingEnabled = True
        Me.lstBuzaiID.ItemHeight = 12
        Me.lstBuzaiID.Location = New System.Drawing.Point(525, 9)
        Me.lstBuzaiID.Name = "lstBuzaiID"
        Me.lstBuzaiID.Size = New System.Drawing.Size(23, 16)
        Me.lstBuzaiID.TabIndex = 343
        Me.lstBuzaiID.Visible = False
        '
        'lblComent
        '
        Me.lblComent.AutoSize = True
        Me.lblComent.Location = New System.Drawing.Point(252, 12)
        Me.lblComent.Name = "lblComent"
        Me.lblComent.Size = New System.Drawing.Size(324, 12)
        Me.lblComent.TabIndex = 344
        Me.lblComent.Text = "※ 壁設置機器については、［一括設定・壁］ボタンをご使用ください。"
        Me.lblComent.Visible = False
        '
        'lblStatic_8
        '
        Me.lblStatic_8.Location = New System.Drawing.Point(240, 72)
        Me.lblStatic_8.Name = "lblStatic_8"
        Me.lblStatic_8.Size = New System.Drawing.Size(53, 12)
        Me.lblStatic_8.TabIndex = 345
        Me.lblStatic_8.Text = "部屋名："
        Me.lblStatic_8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboRoom
        '
        Me.cboRoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRoom.FormattingEnabled = True
        Me.cboRoom.Location = New System.Drawing.Point(296, 68)
        Me.cboRoom.Name = "cboRoom"
        Me.cboRoom.Size = New System.Drawing.Size(139, 20)
        Me.cboRoom.TabIndex = 346
        '
        'lstRoom
        '
        Me.lstRoom.FormattingEnabled = True
        Me.lstRoom.ItemHeight = 12
        Me.lstRoom.Location = New System.Drawing.Point(493, 40)
        Me.lstRoom.Name = "lstRoom"
        Me.lstRoom.Size = New System.Drawing.Size(14, 16)
        Me.lstRoom.TabIndex = 347
        Me.lstRoom.Visible = False
        '
        'lstRoom0
        '
        Me.lstRoom0.FormattingEnabled = True
        Me.lstRoom0.ItemHeight = 12
        Me.lstRoom0.Location = New System.Drawing.Point(513, 45)
        Me.lstRoom0.Name = "lstRoom0"
        Me.lstRoom0.Size = New System.Drawing.Size(14, 16)
        Me.lstRoom0.TabIndex = 348
        Me.lstRoom0.Visible = False
        '
        'lstRoomID0
        '
        Me.lstRoomID0.FormattingEnabled = True
        Me.lstRoomID0.ItemHeight = 12
        Me.lstRoomID0.Location = New System.Drawing.Point(541, 41)
        Me.lstRoomID0.Name = "lstRoomID0"
        Me.lstRoomID0.Size = New System.Drawing.Size(14, 16)
        Me.lstRoomID0.TabIndex = 349
        Me.lstRoomID0.Visible = False
        '
        'lstRoom1
        '
        Me.lstRoom1.FormattingEnabled = True
        Me.lstRoom1.ItemHeight = 12
        Me.lstRoom1.Location = New System.Drawing.Point(484, 76)
        Me.lstRoom1.Name = "lstRoom1"
        Me.lstRoom1.Size = New System.Drawing.Size(14, 16)
        Me.lstRoom1.TabIndex = 350
        Me.lstRoom1.Visible = False
        '
        'lstRoomID1
        '
        Me.lstRoomID1.FormattingEnabled = True
        Me.lstRoomID1.ItemHeight = 12
        Me.lstRoomID1.Location = New System.Drawing.Point(504, 77)
        Me.lstRoomID1.Name = "lstRoomID1"
        Me.lstRoomID1.Size = New System.Drawing.Size(14, 16)
        Me.lstRoomID1.TabIndex = 351
        Me.lstRoomID1.Visible = False
        '
        'txtRoomName
        '
        Me.txtRoomName.Location = New System.Drawing.Point(296, 69)
        Me.txtRoomName.Name = "txtRoomName"
        Me.txtRoomName.Size = New System.Drawing.Size(139, 19)
        Me.txtRoomName.TabIndex = 353
        Me.txtRoomName.TabStop = False
        Me.txtRoomName.Visible = False
        '
        'cboKobetu
        '
        Me.cboKobetu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKobetu.FormattingEnabled = True
        Me.cboKobetu.Location = New System.Drawing.Point(341, 41)
        Me.cboKobetu.Name = "cboKobetu"
        Me.cboKobetu.Size = New System.Drawing.Size(80, 20)
        Me.cboKobetu.TabIndex = 356
        '
        'lblKobetu
        '
        Me.lblKobetu.AutoSize = True
        Me.lblKobetu.Location = New System.Drawing.Point(252, 44)
        Me.lblKobetu.Name = "lblKobetu"
        Me.lblKobetu.Size = New System.Drawing.Size(83, 12)
        Me.lblKobetu.TabIndex = 356
        Me.lblKobetu.Text = "換気対応区分："
        Me.lblKobetu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboFloor
        '
        Me.cboFloor.FormattingEnabled = True
        Me.cboFloor.Location = New System.Drawing.Point(142, 68)
        Me.cboFloor.Name = "cboFloor"
        Me.cboFloor.Size = New System.Drawing.Size(80, 20)
        Me.cboFloor.TabIndex = 355
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(65, 72)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(71, 12)
        Me.lbl4.TabIndex = 354
        Me.lbl4.Text = "階数（経路）："
        Me.lbl4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Location = New System.Drawing.Point(234, 92)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(59, 24)
        Me.lbl6.TabIndex = 358
        Me.lbl6.Text = "登録済み " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "部屋一覧：" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.lbl6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl6.Visible = False
        '
        'lstHinban0
        '
        Me.lstHinban0.FormattingEnabled = True
        Me.lstHinban0.ItemHeight = 12
        Me.lstHinban0.Location = New System.Drawing.Point(541, 73)
        Me.lstHinban0.Name = "lstHinban0"
        Me.lstHinban0.Size = New System.Drawing.Size(14, 16)
        Me.lstHinban0.TabIndex = 359
        Me.lstHinban0.Visible = False
        '
        'lstHinban1
        '
        Me.lstHinban1.FormattingEnabled = True
        Me.lstHinban1.ItemHeight = 12
        Me.lstHinban1.Location = New System.Drawing.Point(571, 73)
        Me.lstHinban1.Name = "lstHinban1"
        Me.lstHinban1.Size = New System.Drawing.Size(14, 16)
        Me.lstHinban1.TabIndex = 360
        Me.lstHinban1.Visible = False
        '
        'lstBuzaiID0
        '
        Me.lstBuzaiID0.FormattingEnabled = True
        Me.lstBuzaiID0.ItemHeight = 12
        Me.lstBuzaiID0.Location = New System.Drawing.Point(598, 73)
        Me.lstBuzaiID0.Name = "lstBuzaiID0"
        Me.lstBuzaiID0.Size = New System.Drawing.Size(14, 16)
        Me.lstBuzaiID0.TabIndex = 361
        Me.lstBuzaiID0.Visible = False
        '
        'lstBuzaiID1
        '
        Me.lstBuzaiID1.FormattingEnabled = True
        Me.lstBuzaiID1.ItemHeight = 12
        Me.lstBuzaiID1.Location = New System.Drawing.Point(631, 73)
        Me.lstBuzaiID1.Name = "lstBuzaiID1"
        Me.lstBuzaiID1.Size = New System.Drawing.Size(14, 16)
        Me.lstBuzaiID1.TabIndex = 362
        Me.lstBuzaiID1.Visible = False
        '
        'lstHontaiRow0
        '
        Me.lstHontaiRow0.FormattingEnabled = True
        Me.lstHontaiRow0.ItemHeight = 12
        Me.lstHontaiRow0.Location = New System.Drawing.Point(664, 73)
        Me.lstHontaiRow0.Name = "lstHontaiRow0"
        Me.lstHontaiRow0.Size = New System.Drawing.Size(14, 16)
        Me.lstHontaiRow0.TabIndex = 363
        Me.lstHontaiRow0.Visible = False
        '
        'lstHontaiRow1
        '
        Me.lstHontaiRow1.FormattingEnabled = True
        Me.lstHontaiRow1.ItemHeight = 12
        Me.lstHontaiRow1.Location = New System.Drawing.Point(688, 70)
        Me.lstHontaiRow1.Name = "lstHontaiRow1"
        Me.lstHontaiRow1.Size = New System.Drawing.Size(14, 16)
        Me.lstHontaiRow1.TabIndex = 364
        Me.lstHontaiRow1.Visible = False
        '
        'lstRoomAll
        '
        Me.lstRoomAll.FormattingEnabled = True
        Me.lstRoomAll.ItemHeight = 12
        Me.lstRoomAll.Location = New System.Drawing.Point(484, 116)
        Me.lstRoomAll.Name = "lstRoomAll"
        Me.lstRoomAll.Size = New System.Drawing.Size(14, 16)
        Me.lstRoomAll.TabIndex = 365
        Me.lstRoomAll.Visible = False
        '
        'lstHinbanAll
        '
        Me.lstHinbanAll.FormattingEnabled = True
        Me.lstHinbanAll.ItemHeight = 12
        Me.lstHinbanAll.Location = New System.Drawing.Point(484, 143)
        Me.lstHinbanAll.Name = "lstHinbanAll"
        Me.lstHinbanAll.Size = New System.Drawing.Size(14, 16)
        Me.lstHinbanAll.TabIndex = 366
        Me.lstHinbanAll.Visible = False
        '
        'lstBuzaiIDAll
        '
        Me.lstBuzaiIDAll.FormattingEnabled = True
        Me.lstBuzaiIDAll.ItemHeight = 12
        Me.lstBuzaiIDAll.Location = New System.Drawing.Point(484, 180)
        Me.lstBuzaiIDAll.Name = "lstBuzaiIDAll"
        Me.lstBuzaiIDAll.Size = New System.Drawing.Size(14, 16)
        Me.lstBuzaiIDAll.TabIndex = 367
        Me.lstBuzaiIDAll.Visible = False
        '
        'lstHontaiRowAll
        '
        Me.lstHontaiRowAll.FormattingEnabled = True
        Me.lstHontaiRowAll.ItemHeight = 12
        Me.lstHontaiRowAll.Location = New System.Drawing.Point(484, 211)
        Me.lstHontaiRowAll.Name = "lstHontaiRowAll"
        Me.lstHontaiRowAll.Size = New System.Drawing.Size(14, 16)
        Me.lstHontaiRowAll.TabIndex = 368
        Me.lstHontaiRowAll.Visible = False
        '
        'cboSyuSet
        '
        Me.cboSyuSet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSyuSet.FormattingEnabled = True
        Me.cboSyuSet.Location = New System.Drawing.Point(96, 12)
        Me.cboSyuSet.Name = "cboSyuSet"
        Me.cboSyuSet.Size = New System.Drawing.Size(112, 20)
        Me.cboSyuSet.TabIndex = 369
        '
        'lstRoomIDNew
        '
        Me.lstRoomIDNew.FormattingEnabled = True
        Me.lstRoomIDNew.ItemHeight = 12
        Me.lstRoomIDNew.Location = New System.Drawing.Point(732, 76)
        Me.lstRoomIDNew.Name = "lstRoomIDNew"
        Me.lstRoomIDNew.Size = New System.Drawing.Size(14, 16)
        Me.lstRoomIDNew.TabIndex = 370
        Me.lstRoomIDNew.Visible = False
        '
        'cmdRing_0
        '
        Me.cmdRing_0.Location = New System.Drawing.Point(535, 314)
        Me.cmdRing_0.Name = "cmdRing_0"
        Me.cmdRing_0.Size = New System.Drawing.Size(64, 19)
        Me.cmdRing_0.TabIndex = 372
        Me.cmdRing_0.Text = "全てなし"
        Me.cmdRing_0.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(418, 296)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(158, 12)
        Me.Label1.TabIndex = 372
        Me.Label1.Text = "リングプレート（RP）の有無チェック"
        '
        'cmdRing_1
        '
        Me.cmdRing_1.Location = New System.Drawing.Point(460, 314)
        Me.cmdRing_1.Name = "cmdRing_1"
        Me.cmdRing_1.Size = New System.Drawing.Size(64, 19)
        Me.cmdRing_1.TabIndex = 371
        Me.cmdRing_1.Text = "全てあり"
        Me.cmdRing_1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(392, 317)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 12)
        Me.Label2.TabIndex = 373
        Me.Label2.Text = "一括変更："
        '
        'cboFloor_A
        '
        Me.cboFloor_A.FormattingEnabled = True
        Me.cboFloor_A.Location = New System.Drawing.Point(454, 337)
        Me.cboFloor_A.Name = "cboFloor_A"
        Me.cboFloor_A.Size = New System.Drawing.Size(70, 20)
        Me.cboFloor_A.TabIndex = 374
        '
        'cmdRingF_1
        '
        Me.cmdRingF_1.Location = New System.Drawing.Point(535, 337)
        Me.cmdRingF_1.Name = "cmdRingF_1"
        Me.cmdRingF_1.Size = New System.Drawing.Size(40, 19)
        Me.cmdRingF_1.TabIndex = 375
        Me.cmdRingF_1.Text = "あり"
        Me.cmdRingF_1.UseVisualStyleBackColor = True
        '
        'cmdRingF_0
        '
        Me.cmdRingF_0.Location = New System.Drawing.Point(583, 337)
        Me.cmdRingF_0.Name = "cmdRingF_0"
        Me.cmdRingF_0.Size = New System.Drawing.Size(40, 19)
        Me.cmdRingF_0.TabIndex = 376
        Me.cmdRingF_0.Text = "なし"
        Me.cmdRingF_0.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(381, 340)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 12)
        Me.Label3.TabIndex = 377
        Me.Label3.Text = "階数毎変更："
        '
        'cmdKaizyo_H
        '
        Me.cmdKaizyo_H.ForeColor = System.Drawing.Color.Black
        Me.cmdKaizyo_H.Location = New System.Drawing.Point(193, 119)
        Me.cmdKaizyo_H.Name = "cmdKaizyo_H"
        Me.cmdKaizyo_H.Size = New System.Drawing.Size(80, 19)
        Me.cmdKaizyo_H.TabIndex = 406
        Me.cmdKaizyo_H.Text = "絞込み解除"
        Me.cmdKaizyo_H.UseVisualStyleBackColor = True
        '
        'cmdKensaku_H
        '
        Me.cmdKensaku_H.ForeColor = System.Drawing.Color.Black
        Me.cmdKensaku_H.Location = New System.Drawing.Point(106, 119)
        Me.cmdKensaku_H.Name = "cmdKensaku_H"
        Me.cmdKensaku_H.Size = New System.Drawing.Size(80, 19)
        Me.cmdKensaku_H.TabIndex = 405
        Me.cmdKensaku_H.Text = "品番絞込み"
        Me.cmdKensaku_H.UseVisualStyleBackColor = True
        '
        'chkKikiListPes_H
        '
        Me.chkKikiListPes_H.AutoSize = True
        Me.chkKikiListPes_H.BackColor = System.Drawing.Color.Transparent
        Me.chkKikiListPes_H.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkKikiListPes_H.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKikiListPes_H.Location = New System.Drawing.Point(283, 121)
        Me.chkKikiListPes_H.Name = "chkKikiListPes_H"
        Me.chkKikiListPes_H.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkKikiListPes_H.Size = New System.Drawing.Size(103, 16)
        Me.chkKikiListPes_H.TabIndex = 404
        Me.chkKikiListPes_H.Text = "標準リストに戻す"
        Me.chkKikiListPes_H.UseVisualStyleBackColor = False
        Me.chkKikiListPes_H.Visible = False
        '
        'cmdKaizyo_G
        '
        Me.cmdKaizyo_G.ForeColor = System.Drawing.Color.Black
        Me.cmdKaizyo_G.Location = New System.Drawing.Point(269, 286)
        Me.cmdKaizyo_G.Name = "cmdKaizyo_G"
        Me.cmdKaizyo_G.Size = New System.Drawing.Size(80, 19)
        Me.cmdKaizyo_G.TabIndex = 409
        Me.cmdKaizyo_G.Text = "絞込み解除"
        Me.cmdKaizyo_G.UseVisualStyleBackColor = True
        '
        'cmdKensaku_G
        '
        Me.cmdKensaku_G.ForeColor = System.Drawing.Color.Black
        Me.cmdKensaku_G.Location = New System.Drawing.Point(182, 286)
        Me.cmdKensaku_G.Name = "cmdKensaku_G"
        Me.cmdKensaku_G.Size = New System.Drawing.Size(80, 19)
        Me.cmdKensaku_G.TabIndex = 408
        Me.cmdKensaku_G.Text = "品番絞込み"
        Me.cmdKensaku_G.UseVisualStyleBackColor = True
        '
        'chkKikiListPes_G
        '
        Me.chkKikiListPes_G.AutoSize = True
        Me.chkKikiListPes_G.BackColor = System.Drawing.Color.Transparent
        Me.chkKikiListPes_G.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkKikiListPes_G.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKikiListPes_G.Location = New System.Drawing.Point(182, 307)
        Me.chkKikiListPes_G.Name = "chkKikiListPes_G"
        Me.chkKikiListPes_G.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkKikiListPes_G.Size = New System.Drawing.Size(103, 16)
        Me.chkKikiListPes_G.TabIndex = 407
        Me.chkKikiListPes_G.Text = "標準リストに戻す"
        Me.chkKikiListPes_G.UseVisualStyleBackColor = False
        Me.chkKikiListPes_G.Visible = False
        '
        'fraMess
        '
        Me.fraMess.BackColor = System.Drawing.Color.FromArgb(CType(CType(153, Byte), Integer), CType(CType(204, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.fraMess.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.fraMess.Controls.Add(Me.lblMess)
        Me.fraMess.Cursor = System.Windows.Forms.Cursors.Default
        Me.fraMess.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraMess.Location = New System.Drawing.Point(325, 211)
        Me.fraMess.Name = "fraMess"
        Me.fraMess.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraMess.Size = New System.Drawing.Size(353, 73)
        Me.fraMess.TabIndex = 410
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
        Me.lblMess.Size = New System.Drawing.Size(321, 37)
        Me.lblMess.TabIndex = 115
        Me.lblMess.Text = "Label1"
        Me.lblMess.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmdKankiKbnAll
        '
        Me.cmdKankiKbnAll.Location = New System.Drawing.Point(434, 41)
        Me.cmdKankiKbnAll.Name = "cmdKankiKbnAll"
        Me.cmdKankiKbnAll.Size = New System.Drawing.Size(64, 19)
        Me.cmdKankiKbnAll.TabIndex = 411
        Me.cmdKankiKbnAll.Text = "一括変更"
        Me.cmdKankiKbnAll.UseVisualStyleBackColor = True
        '
        'lblStatic_9
        '
        Me.lblStatic_9.AutoSize = True
        Me.lblStatic_9.Location = New System.Drawing.Point(500, 37)
        Me.lblStatic_9.Name = "lblStatic_9"
        Me.lblStatic_9.Size = New System.Drawing.Size(192, 24)
        Me.lblStatic_9.TabIndex = 412
        Me.lblStatic_9.Text = "※室外端末／室内端末の対応区分を" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　機種に全て合わせます。"
        '
        'cboSW
        '
        Me.cboSW.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSW.FormattingEnabled = True
        Me.cboSW.Items.AddRange(New Object() {"FY-SW81WC-T ＋ 電磁接触器（別途）", "あり", "なし"})
        Me.cboSW.Location = New System.Drawing.Point(497, 69)
        Me.cboSW.Name = "cboSW"
        Me.cboSW.Size = New System.Drawing.Size(220, 20)
        Me.cboSW.TabIndex = 414
        '
        'lblSW
        '
        Me.lblSW.AutoSize = True
        Me.lblSW.Location = New System.Drawing.Point(452, 72)
        Me.lblSW.Name = "lblSW"
        Me.lblSW.Size = New System.Drawing.Size(45, 12)
        Me.lblSW.TabIndex = 413
        Me.lblSW.Text = "スイッチ："
        Me.lblSW.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblApplyKbn
        '
        Me.lblApplyKbn.AutoSize = True
        Me.lblApplyKbn.Location = New System.Drawing.Point(730, 28)
        Me.lblApplyKbn.Name = "lblApplyKbn"
        Me.lblApplyKbn.Size = New System.Drawing.Size(219, 72)
        Me.lblApplyKbn.TabIndex = 415
        Me.lblApplyKbn.Text = "※「共用3」がなくなっています。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "「対応区分」の設定状態の表示が変更されて" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & " います。ご確認くだ" & _
            "さい。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　「共用3」→「共用1」"
        Me.lblApplyKbn.Visible = False
        '
        'chkDuctListPes
        '
        Me.chkDuctListPes.AutoSize = True
        Me.chkDuctListPes.BackColor = System.Drawing.Color.Transparent
        Me.chkDuctListPes.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDuctListPes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDuctListPes.Location = New System.Drawing.Point(858, 130)
        Me.chkDuctListPes.Name = "chkDuctListPes"
        Me.chkDuctListPes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDuctListPes.Size = New System.Drawing.Size(103, 16)
        Me.chkDuctListPes.TabIndex = 416
        Me.chkDuctListPes.Text = "標準リストに戻す"
        Me.chkDuctListPes.UseVisualStyleBackColor = False
        Me.chkDuctListPes.Visible = False
        '
        'frmUnitSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ClientSize = New System.Drawing.Size(963, 589)
        Me.Controls.Add(Me.chkDuctListPes)
        Me.Controls.Add(Me.lblApplyKbn)
        Me.Controls.Add(Me.cboSW)
        Me.Controls.Add(Me.lblSW)
        Me.Controls.Add(Me.lblStatic_9)
        Me.Controls.Add(Me.cmdKankiKbnAll)
        Me.Controls.Add(Me.fraMess)
        Me.Controls.Add(Me.cmdKaizyo_G)
        Me.Controls.Add(Me.cmdKensaku_G)
        Me.Controls.Add(Me.chkKikiListPes_G)
        Me.Controls.Add(Me.cmdKaizyo_H)
        Me.Controls.Add(Me.cmdKensaku_H)
        Me.Controls.Add(Me.chkKikiListPes_H)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdRingF_1)
        Me.Controls.Add(Me.cmdRingF_0)
        Me.Controls.Add(Me.cboFloor_A)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdRing_1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdRing_0)
        Me.Controls.Add(Me.lstRoomIDNew)
        Me.Controls.Add(Me.cboSyuSet)
        Me.Controls.Add(Me.lstHontaiRowAll)
        Me.Controls.Add(Me.lstBuzaiIDAll)
        Me.Controls.Add(Me.lstHinbanAll)
        Me.Controls.Add(Me.lstRoomAll)
        Me.Controls.Add(Me.lstHontaiRow1)
        Me.Controls.Add(Me.lstHontaiRow0)
        Me.Controls.Add(Me.lstBuzaiID1)
        Me.Controls.Add(Me.lstBuzaiID0)
        Me.Controls.Add(Me.lstHinban1)
        Me.Controls.Add(Me.lstHinban0)
        Me.Controls.Add(Me.lbl6)
        Me.Controls.Add(Me.cboKobetu)
        Me.Controls.Add(Me.lblKobetu)
        Me.Controls.Add(Me.cboFloor)
        Me.Controls.Add(Me.lbl4)
        Me.Controls.Add(Me.txtRoomName)
        Me.Controls.Add(Me.lstRoomID1)
        Me.Controls.Add(Me.lstRoom1)
        Me.Controls.Add(Me.lstRoomID0)
        Me.Controls.Add(Me.lstRoom0)
        Me.Controls.Add(Me.lstRoom)
        Me.Controls.Add(Me.cboRoom)
        Me.Controls.Add(Me.lblStatic_8)
        Me.Controls.Add(Me.lblComent)
        Me.Controls.Add(Me.lstBuzaiID)
        Me.Controls.Add(Me.lstHontaiRow)
        Me.Controls.Add(Me.lstSyurui)
        Me.Controls.Add(Me.cboSyurui)
        Me.Controls.Add(Me.lstDuct_Gril)
        Me.Controls.Add(Me.lstDuct_Hood)
        Me.Controls.Add(Me.cboDuct_Gril)
        Me.Controls.Add(Me.cboDuct_Hood)
        Me.Controls.Add(Me.lblDummy)
        Me.Controls.Add(Me.cmdDuctKei)
        Me.Controls.Add(Me.cmdDuctAll)
        Me.Controls.Add(Me.cmdGrilAll)
        Me.Controls.Add(Me.lblStatic_7)
        Me.Controls.Add(Me.lblStatic_6)
        Me.Controls.Add(Me.lblStatic_5)
        Me.Controls.Add(Me.lblStatic_4)
        Me.Controls.Add(Me.flexDuct)
        Me.Controls.Add(Me.flexGril)
        Me.Controls.Add(Me.flexHood)
        Me.Controls.Add(Me.cboKisyu)
        Me.Controls.Add(Me.lblStatic_3)
        Me.Controls.Add(Me.lblStatic_2)
        Me.Controls.Add(Me.lblStatic_1)
        Me.Controls.Add(Me.lblStatic_0)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUnitSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "天井設置機器の一括設定"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.flexHood, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexGril, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexDuct, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraMess.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
