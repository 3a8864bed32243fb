Partial Class frmPropD_QD
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPropD_QD))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.flexQhiDBuzai = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.lblBuzai = New System.Windows.Forms.Label
        Me.flexInQ = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.lblQ = New System.Windows.Forms.Label
        Me.lblSetuzokuON = New System.Windows.Forms.Label
        Me.lblSetuzokuOff = New System.Windows.Forms.Label
        Me.txtKeitou = New System.Windows.Forms.TextBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.lblKeitou = New System.Windows.Forms.Label
        Me.cboSW = New System.Windows.Forms.ComboBox
        Me.lblSW = New System.Windows.Forms.Label
        Me.cboNotch = New System.Windows.Forms.ComboBox
        Me.lbl3 = New System.Windows.Forms.Label
        Me.panZukei = New System.Windows.Forms.Panel
        Me.picZukei = New System.Windows.Forms.PictureBox
        Me.cmdHood = New System.Windows.Forms.Button
        Me.lblHoodHinban = New System.Windows.Forms.Label
        Me.lblHood = New System.Windows.Forms.Label
        Me.cboNotchAll = New System.Windows.Forms.ComboBox
        Me.lstRoomID1 = New System.Windows.Forms.ListBox
        Me.lstRoomID0 = New System.Windows.Forms.ListBox
        Me.lstRoom1 = New System.Windows.Forms.ListBox
        Me.lstRoom0 = New System.Windows.Forms.ListBox
        Me.cboKobetu = New System.Windows.Forms.ComboBox
        Me.lblKobetu = New System.Windows.Forms.Label
        Me.lstRoom = New System.Windows.Forms.ListBox
        Me.lstFilter = New System.Windows.Forms.ListBox
        Me.lblColor = New System.Windows.Forms.Label
        Me.cmdRoom = New System.Windows.Forms.Button
        Me.lbl6 = New System.Windows.Forms.Label
        Me.cboRoom = New System.Windows.Forms.ComboBox
        Me.flexSetuzokuBak = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.txtRoom = New System.Windows.Forms.TextBox
        Me.lbl5 = New System.Windows.Forms.Label
        Me.cmdHinban = New System.Windows.Forms.Button
        Me.cboFloor = New System.Windows.Forms.ComboBox
        Me.flexSetuzoku = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.lblHinban = New System.Windows.Forms.Label
        Me.lbl4 = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.lbl1 = New System.Windows.Forms.Label
        Me.lstRoomIDNew = New System.Windows.Forms.ListBox
        Me.lstDuctSyu = New System.Windows.Forms.ListBox
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.flexQhiDBuzai, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexInQ, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.panZukei.SuspendLayout()
        CType(Me.picZukei, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexSetuzokuBak, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexSetuzoku, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Margin = New System.Windows.Forms.Padding(1)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.flexQhiDBuzai)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblBuzai)
        Me.SplitContainer1.Panel1.Controls.Add(Me.flexInQ)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblQ)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblSetuzokuON)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblSetuzokuOff)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtKeitou)
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblKeitou)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboSW)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblSW)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboNotch)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.panZukei)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmdHood)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblHoodHinban)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblHood)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboNotchAll)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstRoomID1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstRoomID0)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstRoom1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstRoom0)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboKobetu)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblKobetu)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstRoom)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstFilter)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblColor)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmdRoom)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl6)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboRoom)
        Me.SplitContainer1.Panel1.Controls.Add(Me.flexSetuzokuBak)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtRoom)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl5)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmdHinban)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboFloor)
        Me.SplitContainer1.Panel1.Controls.Add(Me.flexSetuzoku)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblHinban)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl4)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.lstRoomIDNew)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lstDuctSyu)
        Me.SplitContainer1.Panel2MinSize = 0
        Me.SplitContainer1.Size = New System.Drawing.Size(702, 620)
        Me.SplitContainer1.SplitterDistance = 591
        Me.SplitContainer1.TabIndex = 5
        Me.SplitContainer1.TabStop = False
        '
        'flexQhiDBuzai
        '
        Me.flexQhiDBuzai.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexQhiDBuzai.ColumnInfo = resources.GetString("flexQhiDBuzai.ColumnInfo")
        Me.flexQhiDBuzai.Location = New System.Drawing.Point(92, 372)
        Me.flexQhiDBuzai.Name = "flexQhiDBuzai"
        Me.flexQhiDBuzai.Rows.Count = 6
        Me.flexQhiDBuzai.Rows.DefaultSize = 16
        Me.flexQhiDBuzai.Size = New System.Drawing.Size(289, 103)
        Me.flexQhiDBuzai.TabIndex = 123
        '
        'lblBuzai
        '
        Me.lblBuzai.AutoSize = True
        Me.lblBuzai.Location = New System.Drawing.Point(37, 345)
        Me.lblBuzai.Name = "lblBuzai"
        Me.lblBuzai.Size = New System.Drawing.Size(83, 12)
        Me.lblBuzai.TabIndex = 122
        Me.lblBuzai.Text = "部材設定一覧："
        Me.lblBuzai.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'flexInQ
        '
        Me.flexInQ.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexInQ.ColumnInfo = resources.GetString("flexInQ.ColumnInfo")
        Me.flexInQ.Location = New System.Drawing.Point(93, 161)
        Me.flexInQ.Name = "flexInQ"
        Me.flexInQ.Rows.Count = 4
        Me.flexInQ.Rows.DefaultSize = 16
        Me.flexInQ.Size = New System.Drawing.Size(157, 74)
        Me.flexInQ.TabIndex = 121
        '
        'lblQ
        '
        Me.lblQ.AutoSize = True
        Me.lblQ.Location = New System.Drawing.Point(37, 161)
        Me.lblQ.Name = "lblQ"
        Me.lblQ.Size = New System.Drawing.Size(43, 12)
        Me.lblQ.TabIndex = 120
        Me.lblQ.Text = "風　量："
        Me.lblQ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSetuzokuON
        '
        Me.lblSetuzokuON.AutoSize = True
        Me.lblSetuzokuON.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSetuzokuON.ForeColor = System.Drawing.Color.Blue
        Me.lblSetuzokuON.Location = New System.Drawing.Point(440, 272)
        Me.lblSetuzokuON.Name = "lblSetuzokuON"
        Me.lblSetuzokuON.Size = New System.Drawing.Size(106, 39)
        Me.lblSetuzokuON.TabIndex = 119
        Me.lblSetuzokuON.Text = "ダクト接続済み" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　ダクト長 = x m" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　曲がり = x 個"
        '
        'lblSetuzokuOff
        '
        Me.lblSetuzokuOff.AutoSize = True
        Me.lblSetuzokuOff.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSetuzokuOff.ForeColor = System.Drawing.Color.Red
        Me.lblSetuzokuOff.Location = New System.Drawing.Point(441, 283)
        Me.lblSetuzokuOff.Name = "lblSetuzokuOff"
        Me.lblSetuzokuOff.Size = New System.Drawing.Size(96, 16)
        Me.lblSetuzokuOff.TabIndex = 118
        Me.lblSetuzokuOff.Text = "ダクト未接続"
        '
        'txtKeitou
        '
        Me.txtKeitou.Location = New System.Drawing.Point(111, 516)
        Me.txtKeitou.Name = "txtKeitou"
        Me.txtKeitou.Size = New System.Drawing.Size(80, 19)
        Me.txtKeitou.TabIndex = 45
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(536, 556)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 9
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
        'lblKeitou
        '
        Me.lblKeitou.AutoSize = True
        Me.lblKeitou.Location = New System.Drawing.Point(50, 519)
        Me.lblKeitou.Name = "lblKeitou"
        Me.lblKeitou.Size = New System.Drawing.Size(59, 12)
        Me.lblKeitou.TabIndex = 117
        Me.lblKeitou.Text = "系統番号："
        Me.lblKeitou.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboSW
        '
        Me.cboSW.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSW.FormattingEnabled = True
        Me.cboSW.Items.AddRange(New Object() {"あり", "なし"})
        Me.cboSW.Location = New System.Drawing.Point(278, 93)
        Me.cboSW.Name = "cboSW"
        Me.cboSW.Size = New System.Drawing.Size(220, 20)
        Me.cboSW.TabIndex = 67
        Me.cboSW.Visible = False
        '
        'lblSW
        '
        Me.lblSW.AutoSize = True
        Me.lblSW.Location = New System.Drawing.Point(225, 96)
        Me.lblSW.Name = "lblSW"
        Me.lblSW.Size = New System.Drawing.Size(45, 12)
        Me.lblSW.TabIndex = 66
        Me.lblSW.Text = "スイッチ："
        Me.lblSW.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSW.Visible = False
        '
        'cboNotch
        '
        Me.cboNotch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNotch.FormattingEnabled = True
        Me.cboNotch.Location = New System.Drawing.Point(93, 93)
        Me.cboNotch.Name = "cboNotch"
        Me.cboNotch.Size = New System.Drawing.Size(100, 20)
        Me.cboNotch.TabIndex = 64
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(50, 96)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(35, 12)
        Me.lbl3.TabIndex = 63
        Me.lbl3.Text = "ノッチ："
        Me.lbl3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panZukei
        '
        Me.panZukei.Controls.Add(Me.picZukei)
        Me.panZukei.Location = New System.Drawing.Point(448, 152)
        Me.panZukei.Name = "panZukei"
        Me.panZukei.Size = New System.Drawing.Size(83, 83)
        Me.panZukei.TabIndex = 62
        '
        'picZukei
        '
        Me.picZukei.BackColor = System.Drawing.SystemColors.Control
        Me.picZukei.Location = New System.Drawing.Point(4, 4)
        Me.picZukei.Name = "picZukei"
        Me.picZukei.Size = New System.Drawing.Size(75, 75)
        Me.picZukei.TabIndex = 0
        Me.picZukei.TabStop = False
        '
        'cmdHood
        '
        Me.cmdHood.Location = New System.Drawing.Point(248, 51)
        Me.cmdHood.Name = "cmdHood"
        Me.cmdHood.Size = New System.Drawing.Size(78, 25)
        Me.cmdHood.TabIndex = 60
        Me.cmdHood.Text = "フード選択"
        Me.cmdHood.UseVisualStyleBackColor = True
        Me.cmdHood.Visible = False
        '
        'lblHoodHinban
        '
        Me.lblHoodHinban.AutoSize = True
        Me.lblHoodHinban.Location = New System.Drawing.Point(91, 57)
        Me.lblHoodHinban.Name = "lblHoodHinban"
        Me.lblHoodHinban.Size = New System.Drawing.Size(79, 12)
        Me.lblHoodHinban.TabIndex = 59
        Me.lblHoodHinban.Text = "FY-xxxxxxxxx"
        Me.lblHoodHinban.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHoodHinban.Visible = False
        '
        'lblHood
        '
        Me.lblHood.AutoSize = True
        Me.lblHood.Location = New System.Drawing.Point(24, 57)
        Me.lblHood.Name = "lblHood"
        Me.lblHood.Size = New System.Drawing.Size(62, 12)
        Me.lblHood.TabIndex = 58
        Me.lblHood.Text = "屋外フード："
        Me.lblHood.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblHood.Visible = False
        '
        'cboNotchAll
        '
        Me.cboNotchAll.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNotchAll.FormattingEnabled = True
        Me.cboNotchAll.Location = New System.Drawing.Point(111, 54)
        Me.cboNotchAll.Name = "cboNotchAll"
        Me.cboNotchAll.Size = New System.Drawing.Size(100, 20)
        Me.cboNotchAll.TabIndex = 53
        Me.cboNotchAll.Visible = False
        '
        'lstRoomID1
        '
        Me.lstRoomID1.FormattingEnabled = True
        Me.lstRoomID1.ItemHeight = 12
        Me.lstRoomID1.Location = New System.Drawing.Point(543, 27)
        Me.lstRoomID1.Name = "lstRoomID1"
        Me.lstRoomID1.Size = New System.Drawing.Size(29, 16)
        Me.lstRoomID1.TabIndex = 52
        Me.lstRoomID1.Visible = False
        '
        'lstRoomID0
        '
        Me.lstRoomID0.FormattingEnabled = True
        Me.lstRoomID0.ItemHeight = 12
        Me.lstRoomID0.Location = New System.Drawing.Point(543, 5)
        Me.lstRoomID0.Name = "lstRoomID0"
        Me.lstRoomID0.Size = New System.Drawing.Size(29, 16)
        Me.lstRoomID0.TabIndex = 51
        Me.lstRoomID0.Visible = False
        '
        'lstRoom1
        '
        Me.lstRoom1.FormattingEnabled = True
        Me.lstRoom1.ItemHeight = 12
        Me.lstRoom1.Location = New System.Drawing.Point(502, 27)
        Me.lstRoom1.Name = "lstRoom1"
        Me.lstRoom1.Size = New System.Drawing.Size(29, 16)
        Me.lstRoom1.TabIndex = 50
        Me.lstRoom1.Visible = False
        '
        'lstRoom0
        '
        Me.lstRoom0.FormattingEnabled = True
        Me.lstRoom0.ItemHeight = 12
        Me.lstRoom0.Location = New System.Drawing.Point(502, 5)
        Me.lstRoom0.Name = "lstRoom0"
        Me.lstRoom0.Size = New System.Drawing.Size(29, 16)
        Me.lstRoom0.TabIndex = 49
        Me.lstRoom0.Visible = False
        '
        'cboKobetu
        '
        Me.cboKobetu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKobetu.FormattingEnabled = True
        Me.cboKobetu.Location = New System.Drawing.Point(111, 564)
        Me.cboKobetu.Name = "cboKobetu"
        Me.cboKobetu.Size = New System.Drawing.Size(80, 20)
        Me.cboKobetu.TabIndex = 48
        '
        'lblKobetu
        '
        Me.lblKobetu.AutoSize = True
        Me.lblKobetu.Location = New System.Drawing.Point(28, 567)
        Me.lblKobetu.Name = "lblKobetu"
        Me.lblKobetu.Size = New System.Drawing.Size(83, 12)
        Me.lblKobetu.TabIndex = 46
        Me.lblKobetu.Text = "換気対応区分："
        Me.lblKobetu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lstRoom
        '
        Me.lstRoom.FormattingEnabled = True
        Me.lstRoom.ItemHeight = 12
        Me.lstRoom.Location = New System.Drawing.Point(408, 55)
        Me.lstRoom.Name = "lstRoom"
        Me.lstRoom.Size = New System.Drawing.Size(23, 16)
        Me.lstRoom.TabIndex = 44
        Me.lstRoom.Visible = False
        '
        'lstFilter
        '
        Me.lstFilter.FormattingEnabled = True
        Me.lstFilter.ItemHeight = 12
        Me.lstFilter.Location = New System.Drawing.Point(370, 55)
        Me.lstFilter.Name = "lstFilter"
        Me.lstFilter.Size = New System.Drawing.Size(27, 16)
        Me.lstFilter.TabIndex = 43
        Me.lstFilter.Visible = False
        '
        'lblColor
        '
        Me.lblColor.AutoSize = True
        Me.lblColor.Location = New System.Drawing.Point(162, 19)
        Me.lblColor.Name = "lblColor"
        Me.lblColor.Size = New System.Drawing.Size(38, 12)
        Me.lblColor.TabIndex = 38
        Me.lblColor.Text = "Label1"
        Me.lblColor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblColor.Visible = False
        '
        'cmdRoom
        '
        Me.cmdRoom.Location = New System.Drawing.Point(422, 559)
        Me.cmdRoom.Name = "cmdRoom"
        Me.cmdRoom.Size = New System.Drawing.Size(85, 25)
        Me.cmdRoom.TabIndex = 37
        Me.cmdRoom.Text = "部屋名適用"
        Me.cmdRoom.UseVisualStyleBackColor = True
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Location = New System.Drawing.Point(206, 558)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(59, 24)
        Me.lbl6.TabIndex = 36
        Me.lbl6.Text = "登録済み " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "部屋一覧："
        Me.lbl6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl6.Visible = False
        '
        'cboRoom
        '
        Me.cboRoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRoom.FormattingEnabled = True
        Me.cboRoom.Location = New System.Drawing.Point(266, 540)
        Me.cboRoom.Name = "cboRoom"
        Me.cboRoom.Size = New System.Drawing.Size(150, 20)
        Me.cboRoom.TabIndex = 47
        '
        'flexSetuzokuBak
        '
        Me.flexSetuzokuBak.ColumnInfo = resources.GetString("flexSetuzokuBak.ColumnInfo")
        Me.flexSetuzokuBak.Location = New System.Drawing.Point(200, 291)
        Me.flexSetuzokuBak.Name = "flexSetuzokuBak"
        Me.flexSetuzokuBak.Rows.Count = 10
        Me.flexSetuzokuBak.Rows.DefaultSize = 16
        Me.flexSetuzokuBak.Size = New System.Drawing.Size(298, 45)
        Me.flexSetuzokuBak.TabIndex = 34
        Me.flexSetuzokuBak.Visible = False
        '
        'txtRoom
        '
        Me.txtRoom.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtRoom.Location = New System.Drawing.Point(266, 542)
        Me.txtRoom.Name = "txtRoom"
        Me.txtRoom.Size = New System.Drawing.Size(150, 19)
        Me.txtRoom.TabIndex = 33
        Me.txtRoom.TabStop = False
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(219, 543)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(47, 12)
        Me.lbl5.TabIndex = 32
        Me.lbl5.Text = "部屋名："
        Me.lbl5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdHinban
        '
        Me.cmdHinban.Location = New System.Drawing.Point(248, 13)
        Me.cmdHinban.Name = "cmdHinban"
        Me.cmdHinban.Size = New System.Drawing.Size(78, 25)
        Me.cmdHinban.TabIndex = 30
        Me.cmdHinban.Text = "品番変更"
        Me.cmdHinban.UseVisualStyleBackColor = True
        '
        'cboFloor
        '
        Me.cboFloor.FormattingEnabled = True
        Me.cboFloor.Location = New System.Drawing.Point(111, 540)
        Me.cboFloor.Name = "cboFloor"
        Me.cboFloor.Size = New System.Drawing.Size(80, 20)
        Me.cboFloor.TabIndex = 46
        '
        'flexSetuzoku
        '
        Me.flexSetuzoku.ColumnInfo = resources.GetString("flexSetuzoku.ColumnInfo")
        Me.flexSetuzoku.Location = New System.Drawing.Point(92, 274)
        Me.flexSetuzoku.Name = "flexSetuzoku"
        Me.flexSetuzoku.Rows.Count = 2
        Me.flexSetuzoku.Rows.DefaultSize = 16
        Me.flexSetuzoku.Size = New System.Drawing.Size(256, 38)
        Me.flexSetuzoku.TabIndex = 28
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
        Me.lbl4.Location = New System.Drawing.Point(38, 543)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(71, 12)
        Me.lbl4.TabIndex = 26
        Me.lbl4.Text = "階数（経路）："
        Me.lbl4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(37, 274)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(47, 12)
        Me.lbl2.TabIndex = 23
        Me.lbl2.Text = "接続先："
        Me.lbl2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        'lstRoomIDNew
        '
        Me.lstRoomIDNew.FormattingEnabled = True
        Me.lstRoomIDNew.ItemHeight = 12
        Me.lstRoomIDNew.Location = New System.Drawing.Point(381, 10)
        Me.lstRoomIDNew.Name = "lstRoomIDNew"
        Me.lstRoomIDNew.Size = New System.Drawing.Size(29, 16)
        Me.lstRoomIDNew.TabIndex = 62
        Me.lstRoomIDNew.Visible = False
        '
        'lstDuctSyu
        '
        Me.lstDuctSyu.FormattingEnabled = True
        Me.lstDuctSyu.ItemHeight = 12
        Me.lstDuctSyu.Location = New System.Drawing.Point(334, 14)
        Me.lstDuctSyu.Name = "lstDuctSyu"
        Me.lstDuctSyu.Size = New System.Drawing.Size(14, 16)
        Me.lstDuctSyu.TabIndex = 3
        Me.lstDuctSyu.Visible = False
        '
        'frmPropD_QD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(702, 602)
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPropD_QD"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmPropD_QC"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.flexQhiDBuzai, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexInQ, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.panZukei.ResumeLayout(False)
        CType(Me.picZukei, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexSetuzokuBak, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexSetuzoku, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
