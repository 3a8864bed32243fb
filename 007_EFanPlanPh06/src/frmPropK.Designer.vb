Partial Class frmPropK
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPropK))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.lbl6 = New System.Windows.Forms.Label()
        Me.panZukei = New System.Windows.Forms.Panel()
        Me.lbl_R = New System.Windows.Forms.Label()
        Me.lbl_L = New System.Windows.Forms.Label()
        Me.lbl_D = New System.Windows.Forms.Label()
        Me.lbl_U = New System.Windows.Forms.Label()
        Me.picZukei = New System.Windows.Forms.PictureBox()
        Me.flexSetuzokuBak = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flexSetuzoku = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.lstRoomID0 = New System.Windows.Forms.ListBox()
        Me.lstRoom1 = New System.Windows.Forms.ListBox()
        Me.lstRoomIDNew = New System.Windows.Forms.ListBox()
        Me.cboKobetu = New System.Windows.Forms.ComboBox()
        Me.lblKobetu = New System.Windows.Forms.Label()
        Me.lstRoom0 = New System.Windows.Forms.ListBox()
        Me.cboFloor = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.panBox = New System.Windows.Forms.Panel()
        Me.optBox_0 = New System.Windows.Forms.RadioButton()
        Me.optBox_1 = New System.Windows.Forms.RadioButton()
        Me.optBox_2 = New System.Windows.Forms.RadioButton()
        Me.panGF = New System.Windows.Forms.Panel()
        Me.optGF_0 = New System.Windows.Forms.RadioButton()
        Me.optGF_1 = New System.Windows.Forms.RadioButton()
        Me.flexBoxSize = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblBox_Flg = New System.Windows.Forms.Label()
        Me.lblBoxSize = New System.Windows.Forms.Label()
        Me.lblGF_Flg = New System.Windows.Forms.Label()
        Me.cmdRoom = New System.Windows.Forms.Button()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.lblHinban = New System.Windows.Forms.Label()
        Me.cboRoom = New System.Windows.Forms.ComboBox()
        Me.cmdHinban = New System.Windows.Forms.Button()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.lblP = New System.Windows.Forms.Label()
        Me.txtRoom = New System.Windows.Forms.TextBox()
        Me.lstRoomID = New System.Windows.Forms.ListBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.lblDuctKoumoku = New System.Windows.Forms.Label()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.panZukei.SuspendLayout()
        CType(Me.picZukei, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexSetuzokuBak, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexSetuzoku, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.panBox.SuspendLayout()
        Me.panGF.SuspendLayout()
        CType(Me.flexBoxSize, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblDuctKoumoku)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl6)
        Me.SplitContainer1.Panel1.Controls.Add(Me.panZukei)
        Me.SplitContainer1.Panel1.Controls.Add(Me.flexSetuzokuBak)
        Me.SplitContainer1.Panel1.Controls.Add(Me.flexSetuzoku)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstRoomID0)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstRoom1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstRoomIDNew)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboKobetu)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblKobetu)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstRoom0)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboFloor)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmdRoom)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblHinban)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboRoom)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmdHinban)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl4)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl5)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblP)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtRoom)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.lstRoomID)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer1.Size = New System.Drawing.Size(716, 425)
        Me.SplitContainer1.SplitterDistance = 386
        Me.SplitContainer1.TabIndex = 90
        Me.SplitContainer1.TabStop = False
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Location = New System.Drawing.Point(368, 257)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(83, 12)
        Me.lbl6.TabIndex = 120
        Me.lbl6.Text = "登録部屋一覧："
        Me.lbl6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl6.Visible = False
        '
        'panZukei
        '
        Me.panZukei.Controls.Add(Me.lbl_R)
        Me.panZukei.Controls.Add(Me.lbl_L)
        Me.panZukei.Controls.Add(Me.lbl_D)
        Me.panZukei.Controls.Add(Me.lbl_U)
        Me.panZukei.Controls.Add(Me.picZukei)
        Me.panZukei.Location = New System.Drawing.Point(450, 240)
        Me.panZukei.Name = "panZukei"
        Me.panZukei.Size = New System.Drawing.Size(250, 145)
        Me.panZukei.TabIndex = 119
        '
        'lbl_R
        '
        Me.lbl_R.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_R.Location = New System.Drawing.Point(181, 64)
        Me.lbl_R.Name = "lbl_R"
        Me.lbl_R.Size = New System.Drawing.Size(56, 30)
        Me.lbl_R.TabIndex = 4
        Me.lbl_R.Text = "C1 C2 C3"
        Me.lbl_R.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_L
        '
        Me.lbl_L.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_L.Location = New System.Drawing.Point(4, 64)
        Me.lbl_L.Name = "lbl_L"
        Me.lbl_L.Size = New System.Drawing.Size(56, 30)
        Me.lbl_L.TabIndex = 3
        Me.lbl_L.Text = "A1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "A2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "A3" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "A1 A2 A3"
        Me.lbl_L.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_D
        '
        Me.lbl_D.AutoEllipsis = True
        Me.lbl_D.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_D.Location = New System.Drawing.Point(145, 8)
        Me.lbl_D.Name = "lbl_D"
        Me.lbl_D.Size = New System.Drawing.Size(121, 30)
        Me.lbl_D.TabIndex = 2
        Me.lbl_D.Text = "RA1 - RA4  WC"
        Me.lbl_D.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lbl_D.Visible = False
        '
        'lbl_U
        '
        Me.lbl_U.AutoEllipsis = True
        Me.lbl_U.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_U.Location = New System.Drawing.Point(92, 5)
        Me.lbl_U.Name = "lbl_U"
        Me.lbl_U.Size = New System.Drawing.Size(56, 30)
        Me.lbl_U.TabIndex = 1
        Me.lbl_U.Text = "B1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "B2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "B3"
        Me.lbl_U.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picZukei
        '
        Me.picZukei.BackColor = System.Drawing.SystemColors.Control
        Me.picZukei.Location = New System.Drawing.Point(67, 39)
        Me.picZukei.Name = "picZukei"
        Me.picZukei.Size = New System.Drawing.Size(100, 100)
        Me.picZukei.TabIndex = 0
        Me.picZukei.TabStop = False
        '
        'flexSetuzokuBak
        '
        Me.flexSetuzokuBak.ColumnInfo = resources.GetString("flexSetuzokuBak.ColumnInfo")
        Me.flexSetuzokuBak.Location = New System.Drawing.Point(174, 70)
        Me.flexSetuzokuBak.Name = "flexSetuzokuBak"
        Me.flexSetuzokuBak.Rows.Count = 10
        Me.flexSetuzokuBak.Rows.DefaultSize = 16
        Me.flexSetuzokuBak.Size = New System.Drawing.Size(298, 165)
        Me.flexSetuzokuBak.TabIndex = 118
        Me.flexSetuzokuBak.Visible = False
        '
        'flexSetuzoku
        '
        Me.flexSetuzoku.ColumnInfo = resources.GetString("flexSetuzoku.ColumnInfo")
        Me.flexSetuzoku.Location = New System.Drawing.Point(103, 61)
        Me.flexSetuzoku.Name = "flexSetuzoku"
        Me.flexSetuzoku.Rows.Count = 10
        Me.flexSetuzoku.Rows.DefaultSize = 16
        Me.flexSetuzoku.Size = New System.Drawing.Size(298, 165)
        Me.flexSetuzoku.TabIndex = 6
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(48, 61)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(47, 12)
        Me.lbl2.TabIndex = 116
        Me.lbl2.Text = "接続先："
        Me.lbl2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lstRoomID0
        '
        Me.lstRoomID0.FormattingEnabled = True
        Me.lstRoomID0.ItemHeight = 12
        Me.lstRoomID0.Location = New System.Drawing.Point(198, 326)
        Me.lstRoomID0.Name = "lstRoomID0"
        Me.lstRoomID0.Size = New System.Drawing.Size(29, 16)
        Me.lstRoomID0.TabIndex = 114
        Me.lstRoomID0.Visible = False
        '
        'lstRoom1
        '
        Me.lstRoom1.FormattingEnabled = True
        Me.lstRoom1.ItemHeight = 12
        Me.lstRoom1.Location = New System.Drawing.Point(211, 346)
        Me.lstRoom1.Name = "lstRoom1"
        Me.lstRoom1.Size = New System.Drawing.Size(29, 16)
        Me.lstRoom1.TabIndex = 113
        Me.lstRoom1.Visible = False
        '
        'lstRoomIDNew
        '
        Me.lstRoomIDNew.FormattingEnabled = True
        Me.lstRoomIDNew.ItemHeight = 12
        Me.lstRoomIDNew.Location = New System.Drawing.Point(257, 344)
        Me.lstRoomIDNew.Name = "lstRoomIDNew"
        Me.lstRoomIDNew.Size = New System.Drawing.Size(29, 16)
        Me.lstRoomIDNew.TabIndex = 112
        Me.lstRoomIDNew.Visible = False
        '
        'cboKobetu
        '
        Me.cboKobetu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKobetu.FormattingEnabled = True
        Me.cboKobetu.Location = New System.Drawing.Point(109, 305)
        Me.cboKobetu.Name = "cboKobetu"
        Me.cboKobetu.Size = New System.Drawing.Size(80, 20)
        Me.cboKobetu.TabIndex = 5
        '
        'lblKobetu
        '
        Me.lblKobetu.AutoSize = True
        Me.lblKobetu.Location = New System.Drawing.Point(24, 308)
        Me.lblKobetu.Name = "lblKobetu"
        Me.lblKobetu.Size = New System.Drawing.Size(83, 12)
        Me.lblKobetu.TabIndex = 110
        Me.lblKobetu.Text = "換気対応区分："
        Me.lblKobetu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lstRoom0
        '
        Me.lstRoom0.FormattingEnabled = True
        Me.lstRoom0.ItemHeight = 12
        Me.lstRoom0.Location = New System.Drawing.Point(302, 344)
        Me.lstRoom0.Name = "lstRoom0"
        Me.lstRoom0.Size = New System.Drawing.Size(29, 16)
        Me.lstRoom0.TabIndex = 107
        Me.lstRoom0.Visible = False
        '
        'cboFloor
        '
        Me.cboFloor.FormattingEnabled = True
        Me.cboFloor.Location = New System.Drawing.Point(109, 270)
        Me.cboFloor.Name = "cboFloor"
        Me.cboFloor.Size = New System.Drawing.Size(80, 20)
        Me.cboFloor.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(36, 273)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 12)
        Me.Label1.TabIndex = 105
        Me.Label1.Text = "階数（経路）："
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.panBox)
        Me.Panel1.Controls.Add(Me.panGF)
        Me.Panel1.Controls.Add(Me.flexBoxSize)
        Me.Panel1.Controls.Add(Me.lblBox_Flg)
        Me.Panel1.Controls.Add(Me.lblBoxSize)
        Me.Panel1.Controls.Add(Me.lblGF_Flg)
        Me.Panel1.Location = New System.Drawing.Point(450, 21)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(250, 218)
        Me.Panel1.TabIndex = 10
        '
        'panBox
        '
        Me.panBox.Controls.Add(Me.optBox_0)
        Me.panBox.Controls.Add(Me.optBox_1)
        Me.panBox.Controls.Add(Me.optBox_2)
        Me.panBox.Location = New System.Drawing.Point(32, 70)
        Me.panBox.Name = "panBox"
        Me.panBox.Size = New System.Drawing.Size(200, 23)
        Me.panBox.TabIndex = 1
        '
        'optBox_0
        '
        Me.optBox_0.AutoSize = True
        Me.optBox_0.Location = New System.Drawing.Point(5, 3)
        Me.optBox_0.Name = "optBox_0"
        Me.optBox_0.Size = New System.Drawing.Size(59, 16)
        Me.optBox_0.TabIndex = 0
        Me.optBox_0.TabStop = True
        Me.optBox_0.Text = "A+B+C"
        Me.optBox_0.UseVisualStyleBackColor = True
        '
        'optBox_1
        '
        Me.optBox_1.AutoSize = True
        Me.optBox_1.Location = New System.Drawing.Point(80, 3)
        Me.optBox_1.Name = "optBox_1"
        Me.optBox_1.Size = New System.Drawing.Size(45, 16)
        Me.optBox_1.TabIndex = 1
        Me.optBox_1.TabStop = True
        Me.optBox_1.Text = "A+B"
        Me.optBox_1.UseVisualStyleBackColor = True
        '
        'optBox_2
        '
        Me.optBox_2.AutoSize = True
        Me.optBox_2.Location = New System.Drawing.Point(145, 3)
        Me.optBox_2.Name = "optBox_2"
        Me.optBox_2.Size = New System.Drawing.Size(52, 16)
        Me.optBox_2.TabIndex = 2
        Me.optBox_2.TabStop = True
        Me.optBox_2.Text = "Aのみ"
        Me.optBox_2.UseVisualStyleBackColor = True
        '
        'panGF
        '
        Me.panGF.Controls.Add(Me.optGF_0)
        Me.panGF.Controls.Add(Me.optGF_1)
        Me.panGF.Location = New System.Drawing.Point(32, 22)
        Me.panGF.Name = "panGF"
        Me.panGF.Size = New System.Drawing.Size(200, 23)
        Me.panGF.TabIndex = 0
        '
        'optGF_0
        '
        Me.optGF_0.AutoSize = True
        Me.optGF_0.Location = New System.Drawing.Point(5, 3)
        Me.optGF_0.Name = "optGF_0"
        Me.optGF_0.Size = New System.Drawing.Size(41, 16)
        Me.optGF_0.TabIndex = 0
        Me.optGF_0.TabStop = True
        Me.optGF_0.Text = "あり"
        Me.optGF_0.UseVisualStyleBackColor = True
        '
        'optGF_1
        '
        Me.optGF_1.AutoSize = True
        Me.optGF_1.Location = New System.Drawing.Point(80, 3)
        Me.optGF_1.Name = "optGF_1"
        Me.optGF_1.Size = New System.Drawing.Size(42, 16)
        Me.optGF_1.TabIndex = 1
        Me.optGF_1.TabStop = True
        Me.optGF_1.Text = "なし"
        Me.optGF_1.UseVisualStyleBackColor = True
        '
        'flexBoxSize
        '
        Me.flexBoxSize.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexBoxSize.ColumnInfo = resources.GetString("flexBoxSize.ColumnInfo")
        Me.flexBoxSize.Location = New System.Drawing.Point(32, 123)
        Me.flexBoxSize.Name = "flexBoxSize"
        Me.flexBoxSize.Rows.Count = 4
        Me.flexBoxSize.Rows.DefaultSize = 18
        Me.flexBoxSize.Size = New System.Drawing.Size(169, 89)
        Me.flexBoxSize.TabIndex = 2
        '
        'lblBox_Flg
        '
        Me.lblBox_Flg.AutoSize = True
        Me.lblBox_Flg.Location = New System.Drawing.Point(12, 55)
        Me.lblBox_Flg.Name = "lblBox_Flg"
        Me.lblBox_Flg.Size = New System.Drawing.Size(108, 12)
        Me.lblBox_Flg.TabIndex = 37
        Me.lblBox_Flg.Text = "●使用ブロックの指定"
        Me.lblBox_Flg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBoxSize
        '
        Me.lblBoxSize.AutoSize = True
        Me.lblBoxSize.Location = New System.Drawing.Point(14, 108)
        Me.lblBoxSize.Name = "lblBoxSize"
        Me.lblBoxSize.Size = New System.Drawing.Size(133, 12)
        Me.lblBoxSize.TabIndex = 31
        Me.lblBoxSize.Text = "●厨房フードのサイズ(mm)"
        Me.lblBoxSize.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblGF_Flg
        '
        Me.lblGF_Flg.AutoSize = True
        Me.lblGF_Flg.Location = New System.Drawing.Point(12, 7)
        Me.lblGF_Flg.Name = "lblGF_Flg"
        Me.lblGF_Flg.Size = New System.Drawing.Size(119, 12)
        Me.lblGF_Flg.TabIndex = 30
        Me.lblGF_Flg.Text = "●グリスフィルターの有無"
        Me.lblGF_Flg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdRoom
        '
        Me.cmdRoom.Location = New System.Drawing.Point(290, 302)
        Me.cmdRoom.Name = "cmdRoom"
        Me.cmdRoom.Size = New System.Drawing.Size(124, 25)
        Me.cmdRoom.TabIndex = 8
        Me.cmdRoom.Text = "部屋名適用"
        Me.cmdRoom.UseVisualStyleBackColor = True
        Me.cmdRoom.Visible = False
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(52, 29)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(43, 12)
        Me.lbl1.TabIndex = 100
        Me.lbl1.Text = "品　番："
        Me.lbl1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHinban
        '
        Me.lblHinban.AutoSize = True
        Me.lblHinban.Location = New System.Drawing.Point(101, 29)
        Me.lblHinban.Name = "lblHinban"
        Me.lblHinban.Size = New System.Drawing.Size(38, 12)
        Me.lblHinban.TabIndex = 13
        Me.lblHinban.Text = "Label1"
        Me.lblHinban.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboRoom
        '
        Me.cboRoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRoom.FormattingEnabled = True
        Me.cboRoom.Location = New System.Drawing.Point(257, 270)
        Me.cboRoom.Name = "cboRoom"
        Me.cboRoom.Size = New System.Drawing.Size(176, 20)
        Me.cboRoom.TabIndex = 4
        '
        'cmdHinban
        '
        Me.cmdHinban.Location = New System.Drawing.Point(284, 23)
        Me.cmdHinban.Name = "cmdHinban"
        Me.cmdHinban.Size = New System.Drawing.Size(124, 25)
        Me.cmdHinban.TabIndex = 1
        Me.cmdHinban.Text = "品番変更"
        Me.cmdHinban.UseVisualStyleBackColor = True
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(133, 229)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(35, 12)
        Me.lbl4.TabIndex = 24
        Me.lbl4.Text = "ζ値："
        Me.lbl4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(202, 273)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(47, 12)
        Me.lbl5.TabIndex = 26
        Me.lbl5.Text = "部屋名："
        Me.lbl5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblP
        '
        Me.lblP.AutoSize = True
        Me.lblP.Location = New System.Drawing.Point(174, 229)
        Me.lblP.Name = "lblP"
        Me.lblP.Size = New System.Drawing.Size(38, 12)
        Me.lblP.TabIndex = 19
        Me.lblP.Text = "Label1"
        Me.lblP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtRoom
        '
        Me.txtRoom.ImeMode = System.Windows.Forms.ImeMode.On
        Me.txtRoom.Location = New System.Drawing.Point(257, 250)
        Me.txtRoom.Name = "txtRoom"
        Me.txtRoom.Size = New System.Drawing.Size(176, 19)
        Me.txtRoom.TabIndex = 6
        Me.txtRoom.Visible = False
        '
        'lstRoomID
        '
        Me.lstRoomID.FormattingEnabled = True
        Me.lstRoomID.ItemHeight = 12
        Me.lstRoomID.Location = New System.Drawing.Point(403, 10)
        Me.lstRoomID.Name = "lstRoomID"
        Me.lstRoomID.Size = New System.Drawing.Size(30, 4)
        Me.lstRoomID.TabIndex = 17
        Me.lstRoomID.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(557, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 7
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
        'lblDuctKoumoku
        '
        Me.lblDuctKoumoku.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblDuctKoumoku.Location = New System.Drawing.Point(172, 47)
        Me.lblDuctKoumoku.Name = "lblDuctKoumoku"
        Me.lblDuctKoumoku.Size = New System.Drawing.Size(114, 12)
        Me.lblDuctKoumoku.TabIndex = 121
        Me.lblDuctKoumoku.Text = "接続ダクト"
        Me.lblDuctKoumoku.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmPropK
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(716, 425)
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPropK"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmPropK"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.panZukei.ResumeLayout(False)
        CType(Me.picZukei, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexSetuzokuBak, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexSetuzoku, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.panBox.ResumeLayout(False)
        Me.panBox.PerformLayout()
        Me.panGF.ResumeLayout(False)
        Me.panGF.PerformLayout()
        CType(Me.flexBoxSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
