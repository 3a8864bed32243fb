Partial Class frmPropX
    Inherits System.Windows.Forms.Form

    '注メモ:  以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.lblBoxZeta = New System.Windows.Forms.Label
        Me.lblBoxP = New System.Windows.Forms.Label
        Me.picZukei = New System.Windows.Forms.PictureBox
        Me.lstRoomID0 = New System.Windows.Forms.ListBox
        Me.lstRoom1 = New System.Windows.Forms.ListBox
        Me.lstRoomIDNew = New System.Windows.Forms.ListBox
        Me.cboKobetu = New System.Windows.Forms.ComboBox
        Me.lblKobetu = New System.Windows.Forms.Label
        Me.lstRoom0 = New System.Windows.Forms.ListBox
        Me.cboFloor = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.panLine_1 = New System.Windows.Forms.Panel
        Me.panLine_0 = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtSizeBoxL = New System.Windows.Forms.TextBox
        Me.txtSizeBoxW = New System.Windows.Forms.TextBox
        Me.txtSizeBoxH = New System.Windows.Forms.TextBox
        Me.txtSizeL = New System.Windows.Forms.TextBox
        Me.txtSizeW = New System.Windows.Forms.TextBox
        Me.optAuto_1 = New System.Windows.Forms.RadioButton
        Me.optAuto_0 = New System.Windows.Forms.RadioButton
        Me.lblBoxH = New System.Windows.Forms.Label
        Me.lblBoxL = New System.Windows.Forms.Label
        Me.lblBoxW = New System.Windows.Forms.Label
        Me.lblL = New System.Windows.Forms.Label
        Me.lblW = New System.Windows.Forms.Label
        Me.lblBoxSize = New System.Windows.Forms.Label
        Me.lblVHSSize = New System.Windows.Forms.Label
        Me.cmdRoom = New System.Windows.Forms.Button
        Me.cboSetti = New System.Windows.Forms.ComboBox
        Me.chkNonUse = New System.Windows.Forms.CheckBox
        Me.lbl1 = New System.Windows.Forms.Label
        Me.lblSetti = New System.Windows.Forms.Label
        Me.lblSetuzoku_0 = New System.Windows.Forms.Label
        Me.chkSetuzoku_1 = New System.Windows.Forms.CheckBox
        Me.lbl2 = New System.Windows.Forms.Label
        Me.lblSetuzoku_1 = New System.Windows.Forms.Label
        Me.lbl3 = New System.Windows.Forms.Label
        Me.cboRoom = New System.Windows.Forms.ComboBox
        Me.cmdHinban = New System.Windows.Forms.Button
        Me.lbl6 = New System.Windows.Forms.Label
        Me.cboInOut = New System.Windows.Forms.ComboBox
        Me.lbl4 = New System.Windows.Forms.Label
        Me.lbl5 = New System.Windows.Forms.Label
        Me.lblP = New System.Windows.Forms.Label
        Me.txtRoom = New System.Windows.Forms.TextBox
        Me.lstRoomID = New System.Windows.Forms.ListBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.picZukei, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblBoxZeta)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblBoxP)
        Me.SplitContainer1.Panel1.Controls.Add(Me.picZukei)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstRoomID0)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstRoom1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstRoomIDNew)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboKobetu)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblKobetu)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstRoom0)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboFloor)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.panLine_1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.panLine_0)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmdRoom)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboSetti)
        Me.SplitContainer1.Panel1.Controls.Add(Me.chkNonUse)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblSetti)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblSetuzoku_0)
        Me.SplitContainer1.Panel1.Controls.Add(Me.chkSetuzoku_1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblSetuzoku_1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboRoom)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmdHinban)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl6)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboInOut)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl4)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl5)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblP)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtRoom)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.lstRoomID)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer1.Size = New System.Drawing.Size(675, 362)
        Me.SplitContainer1.SplitterDistance = 323
        Me.SplitContainer1.TabIndex = 90
        Me.SplitContainer1.TabStop = False
        '
        'lblBoxZeta
        '
        Me.lblBoxZeta.AutoSize = True
        Me.lblBoxZeta.Location = New System.Drawing.Point(15, 203)
        Me.lblBoxZeta.Name = "lblBoxZeta"
        Me.lblBoxZeta.Size = New System.Drawing.Size(109, 12)
        Me.lblBoxZeta.TabIndex = 117
        Me.lblBoxZeta.Text = "ﾁｬﾝﾊﾞｰﾎﾞｯｸｽ ζ値："
        Me.lblBoxZeta.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBoxP
        '
        Me.lblBoxP.AutoSize = True
        Me.lblBoxP.Location = New System.Drawing.Point(130, 203)
        Me.lblBoxP.Name = "lblBoxP"
        Me.lblBoxP.Size = New System.Drawing.Size(38, 12)
        Me.lblBoxP.TabIndex = 116
        Me.lblBoxP.Text = "Label1"
        Me.lblBoxP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'picZukei
        '
        Me.picZukei.BackColor = System.Drawing.SystemColors.Control
        Me.picZukei.Location = New System.Drawing.Point(511, 241)
        Me.picZukei.Name = "picZukei"
        Me.picZukei.Size = New System.Drawing.Size(75, 75)
        Me.picZukei.TabIndex = 115
        Me.picZukei.TabStop = False
        '
        'lstRoomID0
        '
        Me.lstRoomID0.FormattingEnabled = True
        Me.lstRoomID0.ItemHeight = 12
        Me.lstRoomID0.Location = New System.Drawing.Point(294, 204)
        Me.lstRoomID0.Name = "lstRoomID0"
        Me.lstRoomID0.Size = New System.Drawing.Size(29, 16)
        Me.lstRoomID0.TabIndex = 114
        Me.lstRoomID0.Visible = False
        '
        'lstRoom1
        '
        Me.lstRoom1.FormattingEnabled = True
        Me.lstRoom1.ItemHeight = 12
        Me.lstRoom1.Location = New System.Drawing.Point(307, 224)
        Me.lstRoom1.Name = "lstRoom1"
        Me.lstRoom1.Size = New System.Drawing.Size(29, 16)
        Me.lstRoom1.TabIndex = 113
        Me.lstRoom1.Visible = False
        '
        'lstRoomIDNew
        '
        Me.lstRoomIDNew.FormattingEnabled = True
        Me.lstRoomIDNew.ItemHeight = 12
        Me.lstRoomIDNew.Location = New System.Drawing.Point(353, 222)
        Me.lstRoomIDNew.Name = "lstRoomIDNew"
        Me.lstRoomIDNew.Size = New System.Drawing.Size(29, 16)
        Me.lstRoomIDNew.TabIndex = 112
        Me.lstRoomIDNew.Visible = False
        '
        'cboKobetu
        '
        Me.cboKobetu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKobetu.FormattingEnabled = True
        Me.cboKobetu.Location = New System.Drawing.Point(103, 296)
        Me.cboKobetu.Name = "cboKobetu"
        Me.cboKobetu.Size = New System.Drawing.Size(80, 20)
        Me.cboKobetu.TabIndex = 111
        '
        'lblKobetu
        '
        Me.lblKobetu.AutoSize = True
        Me.lblKobetu.Location = New System.Drawing.Point(18, 299)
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
        Me.lstRoom0.Location = New System.Drawing.Point(398, 222)
        Me.lstRoom0.Name = "lstRoom0"
        Me.lstRoom0.Size = New System.Drawing.Size(29, 16)
        Me.lstRoom0.TabIndex = 107
        Me.lstRoom0.Visible = False
        '
        'cboFloor
        '
        Me.cboFloor.FormattingEnabled = True
        Me.cboFloor.Location = New System.Drawing.Point(103, 261)
        Me.cboFloor.Name = "cboFloor"
        Me.cboFloor.Size = New System.Drawing.Size(80, 20)
        Me.cboFloor.TabIndex = 106
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(30, 264)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 12)
        Me.Label1.TabIndex = 105
        Me.Label1.Text = "階数（経路）："
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panLine_1
        '
        Me.panLine_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panLine_1.Location = New System.Drawing.Point(24, 142)
        Me.panLine_1.Name = "panLine_1"
        Me.panLine_1.Size = New System.Drawing.Size(400, 1)
        Me.panLine_1.TabIndex = 103
        '
        'panLine_0
        '
        Me.panLine_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panLine_0.Location = New System.Drawing.Point(24, 89)
        Me.panLine_0.Name = "panLine_0"
        Me.panLine_0.Size = New System.Drawing.Size(400, 1)
        Me.panLine_0.TabIndex = 102
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.txtSizeBoxL)
        Me.Panel1.Controls.Add(Me.txtSizeBoxW)
        Me.Panel1.Controls.Add(Me.txtSizeBoxH)
        Me.Panel1.Controls.Add(Me.txtSizeL)
        Me.Panel1.Controls.Add(Me.txtSizeW)
        Me.Panel1.Controls.Add(Me.optAuto_1)
        Me.Panel1.Controls.Add(Me.optAuto_0)
        Me.Panel1.Controls.Add(Me.lblBoxH)
        Me.Panel1.Controls.Add(Me.lblBoxL)
        Me.Panel1.Controls.Add(Me.lblBoxW)
        Me.Panel1.Controls.Add(Me.lblL)
        Me.Panel1.Controls.Add(Me.lblW)
        Me.Panel1.Controls.Add(Me.lblBoxSize)
        Me.Panel1.Controls.Add(Me.lblVHSSize)
        Me.Panel1.Location = New System.Drawing.Point(450, 60)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(200, 175)
        Me.Panel1.TabIndex = 10
        '
        'txtSizeBoxL
        '
        Me.txtSizeBoxL.Location = New System.Drawing.Point(153, 146)
        Me.txtSizeBoxL.Name = "txtSizeBoxL"
        Me.txtSizeBoxL.Size = New System.Drawing.Size(30, 19)
        Me.txtSizeBoxL.TabIndex = 16
        Me.txtSizeBoxL.Text = "1234"
        '
        'txtSizeBoxW
        '
        Me.txtSizeBoxW.Location = New System.Drawing.Point(75, 146)
        Me.txtSizeBoxW.Name = "txtSizeBoxW"
        Me.txtSizeBoxW.Size = New System.Drawing.Size(30, 19)
        Me.txtSizeBoxW.TabIndex = 15
        Me.txtSizeBoxW.Text = "1234"
        '
        'txtSizeBoxH
        '
        Me.txtSizeBoxH.Location = New System.Drawing.Point(109, 117)
        Me.txtSizeBoxH.Name = "txtSizeBoxH"
        Me.txtSizeBoxH.Size = New System.Drawing.Size(30, 19)
        Me.txtSizeBoxH.TabIndex = 14
        Me.txtSizeBoxH.Text = "1234"
        '
        'txtSizeL
        '
        Me.txtSizeL.Location = New System.Drawing.Point(146, 30)
        Me.txtSizeL.Name = "txtSizeL"
        Me.txtSizeL.Size = New System.Drawing.Size(30, 19)
        Me.txtSizeL.TabIndex = 11
        Me.txtSizeL.Text = "1234"
        '
        'txtSizeW
        '
        Me.txtSizeW.Location = New System.Drawing.Point(66, 30)
        Me.txtSizeW.Name = "txtSizeW"
        Me.txtSizeW.Size = New System.Drawing.Size(30, 19)
        Me.txtSizeW.TabIndex = 10
        Me.txtSizeW.Text = "1234"
        '
        'optAuto_1
        '
        Me.optAuto_1.AutoSize = True
        Me.optAuto_1.Location = New System.Drawing.Point(102, 91)
        Me.optAuto_1.Name = "optAuto_1"
        Me.optAuto_1.Size = New System.Drawing.Size(71, 16)
        Me.optAuto_1.TabIndex = 13
        Me.optAuto_1.TabStop = True
        Me.optAuto_1.Text = "手動設定"
        Me.optAuto_1.UseVisualStyleBackColor = True
        '
        'optAuto_0
        '
        Me.optAuto_0.AutoSize = True
        Me.optAuto_0.Location = New System.Drawing.Point(25, 91)
        Me.optAuto_0.Name = "optAuto_0"
        Me.optAuto_0.Size = New System.Drawing.Size(71, 16)
        Me.optAuto_0.TabIndex = 12
        Me.optAuto_0.TabStop = True
        Me.optAuto_0.Text = "自動設定"
        Me.optAuto_0.UseVisualStyleBackColor = True
        '
        'lblBoxH
        '
        Me.lblBoxH.AutoSize = True
        Me.lblBoxH.Location = New System.Drawing.Point(56, 120)
        Me.lblBoxH.Name = "lblBoxH"
        Me.lblBoxH.Size = New System.Drawing.Size(47, 12)
        Me.lblBoxH.TabIndex = 36
        Me.lblBoxH.Text = "高さ(H)："
        Me.lblBoxH.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBoxL
        '
        Me.lblBoxL.AutoSize = True
        Me.lblBoxL.Location = New System.Drawing.Point(118, 149)
        Me.lblBoxL.Name = "lblBoxL"
        Me.lblBoxL.Size = New System.Drawing.Size(37, 12)
        Me.lblBoxL.TabIndex = 35
        Me.lblBoxL.Text = "縦(L)："
        Me.lblBoxL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBoxW
        '
        Me.lblBoxW.AutoSize = True
        Me.lblBoxW.Location = New System.Drawing.Point(31, 149)
        Me.lblBoxW.Name = "lblBoxW"
        Me.lblBoxW.Size = New System.Drawing.Size(40, 12)
        Me.lblBoxW.TabIndex = 34
        Me.lblBoxW.Text = "横(W)："
        Me.lblBoxW.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblL
        '
        Me.lblL.AutoSize = True
        Me.lblL.Location = New System.Drawing.Point(110, 33)
        Me.lblL.Name = "lblL"
        Me.lblL.Size = New System.Drawing.Size(37, 12)
        Me.lblL.TabIndex = 33
        Me.lblL.Text = "縦(L)："
        Me.lblL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblW
        '
        Me.lblW.AutoSize = True
        Me.lblW.Location = New System.Drawing.Point(23, 33)
        Me.lblW.Name = "lblW"
        Me.lblW.Size = New System.Drawing.Size(40, 12)
        Me.lblW.TabIndex = 32
        Me.lblW.Text = "横(W)："
        Me.lblW.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBoxSize
        '
        Me.lblBoxSize.AutoSize = True
        Me.lblBoxSize.Location = New System.Drawing.Point(12, 70)
        Me.lblBoxSize.Name = "lblBoxSize"
        Me.lblBoxSize.Size = New System.Drawing.Size(162, 12)
        Me.lblBoxSize.TabIndex = 31
        Me.lblBoxSize.Text = "●チャンバーボックスのサイズ(mm)"
        Me.lblBoxSize.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblVHSSize
        '
        Me.lblVHSSize.AutoSize = True
        Me.lblVHSSize.Location = New System.Drawing.Point(12, 7)
        Me.lblVHSSize.Name = "lblVHSSize"
        Me.lblVHSSize.Size = New System.Drawing.Size(126, 12)
        Me.lblVHSSize.TabIndex = 30
        Me.lblVHSSize.Text = "●VHS/HSのサイズ(mm)"
        Me.lblVHSSize.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdRoom
        '
        Me.cmdRoom.Location = New System.Drawing.Point(284, 293)
        Me.cmdRoom.Name = "cmdRoom"
        Me.cmdRoom.Size = New System.Drawing.Size(124, 25)
        Me.cmdRoom.TabIndex = 8
        Me.cmdRoom.Text = "部屋名適用"
        Me.cmdRoom.UseVisualStyleBackColor = True
        Me.cmdRoom.Visible = False
        '
        'cboSetti
        '
        Me.cboSetti.FormattingEnabled = True
        Me.cboSetti.Location = New System.Drawing.Point(530, 26)
        Me.cboSetti.Name = "cboSetti"
        Me.cboSetti.Size = New System.Drawing.Size(106, 20)
        Me.cboSetti.TabIndex = 9
        '
        'chkNonUse
        '
        Me.chkNonUse.AutoSize = True
        Me.chkNonUse.Location = New System.Drawing.Point(294, 120)
        Me.chkNonUse.Name = "chkNonUse"
        Me.chkNonUse.Size = New System.Drawing.Size(67, 16)
        Me.chkNonUse.TabIndex = 4
        Me.chkNonUse.Text = "接続なし"
        Me.chkNonUse.UseVisualStyleBackColor = True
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
        'lblSetti
        '
        Me.lblSetti.AutoSize = True
        Me.lblSetti.Location = New System.Drawing.Point(465, 29)
        Me.lblSetti.Name = "lblSetti"
        Me.lblSetti.Size = New System.Drawing.Size(59, 12)
        Me.lblSetti.TabIndex = 39
        Me.lblSetti.Text = "設置箇所："
        Me.lblSetti.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSetuzoku_0
        '
        Me.lblSetuzoku_0.AutoSize = True
        Me.lblSetuzoku_0.Location = New System.Drawing.Point(101, 29)
        Me.lblSetuzoku_0.Name = "lblSetuzoku_0"
        Me.lblSetuzoku_0.Size = New System.Drawing.Size(69, 24)
        Me.lblSetuzoku_0.TabIndex = 13
        Me.lblSetuzoku_0.Text = "Label1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　排気　50φ"
        Me.lblSetuzoku_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkSetuzoku_1
        '
        Me.chkSetuzoku_1.AutoSize = True
        Me.chkSetuzoku_1.Location = New System.Drawing.Point(294, 98)
        Me.chkSetuzoku_1.Name = "chkSetuzoku_1"
        Me.chkSetuzoku_1.Size = New System.Drawing.Size(72, 16)
        Me.chkSetuzoku_1.TabIndex = 3
        Me.chkSetuzoku_1.Text = "接続解除"
        Me.chkSetuzoku_1.UseVisualStyleBackColor = True
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(35, 99)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(60, 12)
        Me.lbl2.TabIndex = 4
        Me.lbl2.Text = "接続ダクト："
        Me.lbl2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSetuzoku_1
        '
        Me.lblSetuzoku_1.AutoSize = True
        Me.lblSetuzoku_1.Location = New System.Drawing.Point(101, 99)
        Me.lblSetuzoku_1.Name = "lblSetuzoku_1"
        Me.lblSetuzoku_1.Size = New System.Drawing.Size(38, 12)
        Me.lblSetuzoku_1.TabIndex = 14
        Me.lblSetuzoku_1.Text = "Label1"
        Me.lblSetuzoku_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(30, 160)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(65, 12)
        Me.lbl3.TabIndex = 6
        Me.lbl3.Text = "給気/排気："
        Me.lbl3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboRoom
        '
        Me.cboRoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRoom.FormattingEnabled = True
        Me.cboRoom.Location = New System.Drawing.Point(251, 261)
        Me.cboRoom.Name = "cboRoom"
        Me.cboRoom.Size = New System.Drawing.Size(176, 20)
        Me.cboRoom.TabIndex = 7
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
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Location = New System.Drawing.Point(325, 189)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(83, 12)
        Me.lbl6.TabIndex = 29
        Me.lbl6.Text = "登録部屋一覧："
        Me.lbl6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl6.Visible = False
        '
        'cboInOut
        '
        Me.cboInOut.FormattingEnabled = True
        Me.cboInOut.Location = New System.Drawing.Point(103, 157)
        Me.cboInOut.Name = "cboInOut"
        Me.cboInOut.Size = New System.Drawing.Size(176, 20)
        Me.cboInOut.TabIndex = 5
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(89, 185)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(35, 12)
        Me.lbl4.TabIndex = 24
        Me.lbl4.Text = "ζ値："
        Me.lbl4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(196, 264)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(47, 12)
        Me.lbl5.TabIndex = 26
        Me.lbl5.Text = "部屋名："
        Me.lbl5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblP
        '
        Me.lblP.AutoSize = True
        Me.lblP.Location = New System.Drawing.Point(130, 185)
        Me.lblP.Name = "lblP"
        Me.lblP.Size = New System.Drawing.Size(38, 12)
        Me.lblP.TabIndex = 19
        Me.lblP.Text = "Label1"
        Me.lblP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtRoom
        '
        Me.txtRoom.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtRoom.Location = New System.Drawing.Point(251, 241)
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(516, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 16
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 18
        Me.Cancel_Button.Text = "キャンセル"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 17
        Me.OK_Button.Text = "OK"
        '
        'frmPropX
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(675, 362)
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPropX"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmPropX"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.picZukei, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
