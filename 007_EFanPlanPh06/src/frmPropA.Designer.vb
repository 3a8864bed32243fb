Partial Public Class frmPropA
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.txtZeta = New System.Windows.Forms.TextBox
        Me.lblHinbanL = New System.Windows.Forms.Label
        Me.cmdLouver = New System.Windows.Forms.Button
        Me.lstRoomID0 = New System.Windows.Forms.ListBox
        Me.lstRoom1 = New System.Windows.Forms.ListBox
        Me.lstRoomIDNew = New System.Windows.Forms.ListBox
        Me.cboKobetu = New System.Windows.Forms.ComboBox
        Me.lblKobetu = New System.Windows.Forms.Label
        Me.panLineZumen = New System.Windows.Forms.Panel
        Me.panZumenMove = New System.Windows.Forms.Panel
        Me.lblZumenMove = New System.Windows.Forms.Label
        Me.cboZumenMove = New System.Windows.Forms.ComboBox
        Me.lstRoom0 = New System.Windows.Forms.ListBox
        Me.cboFloor = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkRingPlate = New System.Windows.Forms.CheckBox
        Me.panLine_1 = New System.Windows.Forms.Panel
        Me.panLine_0 = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblDuctPos = New System.Windows.Forms.Label
        Me.lblBunri_Pos = New System.Windows.Forms.Label
        Me.txtBunriPos = New System.Windows.Forms.TextBox
        Me.lstDestinationHood = New System.Windows.Forms.ListBox
        Me.cboDestinationHood = New System.Windows.Forms.ComboBox
        Me.lstDestination = New System.Windows.Forms.ListBox
        Me.cboDestination = New System.Windows.Forms.ComboBox
        Me.lblBunri_0 = New System.Windows.Forms.Label
        Me.chkBunriKabe = New System.Windows.Forms.CheckBox
        Me.chkBunri = New System.Windows.Forms.CheckBox
        Me.chkBunriDown = New System.Windows.Forms.CheckBox
        Me.txtBunriLen = New System.Windows.Forms.TextBox
        Me.lblBunri_2 = New System.Windows.Forms.Label
        Me.lblBunri_1 = New System.Windows.Forms.Label
        Me.cboZumen = New System.Windows.Forms.ComboBox
        Me.cmdRoom = New System.Windows.Forms.Button
        Me.cboSetti = New System.Windows.Forms.ComboBox
        Me.chkNonUse = New System.Windows.Forms.CheckBox
        Me.lbl1 = New System.Windows.Forms.Label
        Me.lblSetti = New System.Windows.Forms.Label
        Me.lblSetuzoku_0 = New System.Windows.Forms.Label
        Me.lblElbow = New System.Windows.Forms.Label
        Me.chkSetuzoku_1 = New System.Windows.Forms.CheckBox
        Me.cboElbow = New System.Windows.Forms.ComboBox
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
        Me.cboDestination_K = New System.Windows.Forms.ComboBox
        Me.lblBunri_0_k = New System.Windows.Forms.Label
        Me.lstDestination_K = New System.Windows.Forms.ListBox
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.panZumenMove.SuspendLayout()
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtZeta)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblHinbanL)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmdLouver)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstRoomID0)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstRoom1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstRoomIDNew)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboKobetu)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblKobetu)
        Me.SplitContainer1.Panel1.Controls.Add(Me.panLineZumen)
        Me.SplitContainer1.Panel1.Controls.Add(Me.panZumenMove)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstRoom0)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboFloor)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.chkRingPlate)
        Me.SplitContainer1.Panel1.Controls.Add(Me.panLine_1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.panLine_0)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Panel1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmdRoom)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboSetti)
        Me.SplitContainer1.Panel1.Controls.Add(Me.chkNonUse)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblSetti)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblSetuzoku_0)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblElbow)
        Me.SplitContainer1.Panel1.Controls.Add(Me.chkSetuzoku_1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboElbow)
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
        Me.SplitContainer1.Size = New System.Drawing.Size(659, 347)
        Me.SplitContainer1.SplitterDistance = 310
        Me.SplitContainer1.TabIndex = 90
        Me.SplitContainer1.TabStop = False
        '
        'txtZeta
        '
        Me.txtZeta.Location = New System.Drawing.Point(145, 207)
        Me.txtZeta.Name = "txtZeta"
        Me.txtZeta.Size = New System.Drawing.Size(38, 19)
        Me.txtZeta.TabIndex = 117
        Me.txtZeta.Visible = False
        '
        'lblHinbanL
        '
        Me.lblHinbanL.AutoSize = True
        Me.lblHinbanL.Location = New System.Drawing.Point(258, 9)
        Me.lblHinbanL.Name = "lblHinbanL"
        Me.lblHinbanL.Size = New System.Drawing.Size(38, 12)
        Me.lblHinbanL.TabIndex = 116
        Me.lblHinbanL.Text = "Label1"
        Me.lblHinbanL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHinbanL.Visible = False
        '
        'cmdLouver
        '
        Me.cmdLouver.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdLouver.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLouver.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLouver.Location = New System.Drawing.Point(154, 3)
        Me.cmdLouver.Name = "cmdLouver"
        Me.cmdLouver.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLouver.Size = New System.Drawing.Size(80, 25)
        Me.cmdLouver.TabIndex = 115
        Me.cmdLouver.Text = "ﾙｰﾊﾞｰ変更"
        Me.cmdLouver.UseVisualStyleBackColor = True
        Me.cmdLouver.Visible = False
        '
        'lstRoomID0
        '
        Me.lstRoomID0.FormattingEnabled = True
        Me.lstRoomID0.ItemHeight = 12
        Me.lstRoomID0.Location = New System.Drawing.Point(294, 190)
        Me.lstRoomID0.Name = "lstRoomID0"
        Me.lstRoomID0.Size = New System.Drawing.Size(29, 16)
        Me.lstRoomID0.TabIndex = 114
        Me.lstRoomID0.Visible = False
        '
        'lstRoom1
        '
        Me.lstRoom1.FormattingEnabled = True
        Me.lstRoom1.ItemHeight = 12
        Me.lstRoom1.Location = New System.Drawing.Point(307, 210)
        Me.lstRoom1.Name = "lstRoom1"
        Me.lstRoom1.Size = New System.Drawing.Size(29, 16)
        Me.lstRoom1.TabIndex = 113
        Me.lstRoom1.Visible = False
        '
        'lstRoomIDNew
        '
        Me.lstRoomIDNew.FormattingEnabled = True
        Me.lstRoomIDNew.ItemHeight = 12
        Me.lstRoomIDNew.Location = New System.Drawing.Point(353, 208)
        Me.lstRoomIDNew.Name = "lstRoomIDNew"
        Me.lstRoomIDNew.Size = New System.Drawing.Size(29, 16)
        Me.lstRoomIDNew.TabIndex = 112
        Me.lstRoomIDNew.Visible = False
        '
        'cboKobetu
        '
        Me.cboKobetu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKobetu.FormattingEnabled = True
        Me.cboKobetu.Location = New System.Drawing.Point(103, 276)
        Me.cboKobetu.Name = "cboKobetu"
        Me.cboKobetu.Size = New System.Drawing.Size(80, 20)
        Me.cboKobetu.TabIndex = 111
        '
        'lblKobetu
        '
        Me.lblKobetu.AutoSize = True
        Me.lblKobetu.Location = New System.Drawing.Point(18, 279)
        Me.lblKobetu.Name = "lblKobetu"
        Me.lblKobetu.Size = New System.Drawing.Size(83, 12)
        Me.lblKobetu.TabIndex = 110
        Me.lblKobetu.Text = "換気対応区分："
        Me.lblKobetu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panLineZumen
        '
        Me.panLineZumen.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panLineZumen.Location = New System.Drawing.Point(453, 249)
        Me.panLineZumen.Name = "panLineZumen"
        Me.panLineZumen.Size = New System.Drawing.Size(200, 1)
        Me.panLineZumen.TabIndex = 109
        '
        'panZumenMove
        '
        Me.panZumenMove.Controls.Add(Me.lblZumenMove)
        Me.panZumenMove.Controls.Add(Me.cboZumenMove)
        Me.panZumenMove.Location = New System.Drawing.Point(453, 254)
        Me.panZumenMove.Name = "panZumenMove"
        Me.panZumenMove.Size = New System.Drawing.Size(200, 52)
        Me.panZumenMove.TabIndex = 108
        '
        'lblZumenMove
        '
        Me.lblZumenMove.AutoSize = True
        Me.lblZumenMove.Location = New System.Drawing.Point(7, 10)
        Me.lblZumenMove.Name = "lblZumenMove"
        Me.lblZumenMove.Size = New System.Drawing.Size(117, 12)
        Me.lblZumenMove.TabIndex = 34
        Me.lblZumenMove.Text = "図面の移動：図面１ ⇒"
        Me.lblZumenMove.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboZumenMove
        '
        Me.cboZumenMove.FormattingEnabled = True
        Me.cboZumenMove.Location = New System.Drawing.Point(72, 25)
        Me.cboZumenMove.Name = "cboZumenMove"
        Me.cboZumenMove.Size = New System.Drawing.Size(106, 20)
        Me.cboZumenMove.TabIndex = 17
        '
        'lstRoom0
        '
        Me.lstRoom0.FormattingEnabled = True
        Me.lstRoom0.ItemHeight = 12
        Me.lstRoom0.Location = New System.Drawing.Point(398, 208)
        Me.lstRoom0.Name = "lstRoom0"
        Me.lstRoom0.Size = New System.Drawing.Size(29, 16)
        Me.lstRoom0.TabIndex = 107
        Me.lstRoom0.Visible = False
        '
        'cboFloor
        '
        Me.cboFloor.FormattingEnabled = True
        Me.cboFloor.Location = New System.Drawing.Point(103, 241)
        Me.cboFloor.Name = "cboFloor"
        Me.cboFloor.Size = New System.Drawing.Size(80, 20)
        Me.cboFloor.TabIndex = 106
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(30, 244)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 12)
        Me.Label1.TabIndex = 105
        Me.Label1.Text = "階数（経路）："
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkRingPlate
        '
        Me.chkRingPlate.AutoSize = True
        Me.chkRingPlate.Location = New System.Drawing.Point(294, 68)
        Me.chkRingPlate.Name = "chkRingPlate"
        Me.chkRingPlate.Size = New System.Drawing.Size(129, 16)
        Me.chkRingPlate.TabIndex = 104
        Me.chkRingPlate.Text = "ﾘﾝｸﾞﾌﾟﾚｰﾄを使用する"
        Me.chkRingPlate.UseVisualStyleBackColor = True
        '
        'panLine_1
        '
        Me.panLine_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panLine_1.Location = New System.Drawing.Point(24, 152)
        Me.panLine_1.Name = "panLine_1"
        Me.panLine_1.Size = New System.Drawing.Size(400, 1)
        Me.panLine_1.TabIndex = 103
        '
        'panLine_0
        '
        Me.panLine_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panLine_0.Location = New System.Drawing.Point(24, 99)
        Me.panLine_0.Name = "panLine_0"
        Me.panLine_0.Size = New System.Drawing.Size(400, 1)
        Me.panLine_0.TabIndex = 102
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lstDestination_K)
        Me.Panel1.Controls.Add(Me.cboDestination_K)
        Me.Panel1.Controls.Add(Me.lblBunri_0_k)
        Me.Panel1.Controls.Add(Me.lblDuctPos)
        Me.Panel1.Controls.Add(Me.lblBunri_Pos)
        Me.Panel1.Controls.Add(Me.txtBunriPos)
        Me.Panel1.Controls.Add(Me.lstDestinationHood)
        Me.Panel1.Controls.Add(Me.cboDestinationHood)
        Me.Panel1.Controls.Add(Me.lstDestination)
        Me.Panel1.Controls.Add(Me.cboDestination)
        Me.Panel1.Controls.Add(Me.lblBunri_0)
        Me.Panel1.Controls.Add(Me.chkBunriKabe)
        Me.Panel1.Controls.Add(Me.chkBunri)
        Me.Panel1.Controls.Add(Me.chkBunriDown)
        Me.Panel1.Controls.Add(Me.txtBunriLen)
        Me.Panel1.Controls.Add(Me.lblBunri_2)
        Me.Panel1.Controls.Add(Me.lblBunri_1)
        Me.Panel1.Controls.Add(Me.cboZumen)
        Me.Panel1.Location = New System.Drawing.Point(453, 30)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(200, 215)
        Me.Panel1.TabIndex = 10
        '
        'lblDuctPos
        '
        Me.lblDuctPos.AutoSize = True
        Me.lblDuctPos.Location = New System.Drawing.Point(51, 198)
        Me.lblDuctPos.Name = "lblDuctPos"
        Me.lblDuctPos.Size = New System.Drawing.Size(132, 12)
        Me.lblDuctPos.TabIndex = 41
        Me.lblDuctPos.Text = "接続ﾀﾞｸﾄへの加算曲り数："
        Me.lblDuctPos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblDuctPos.Visible = False
        '
        'lblBunri_Pos
        '
        Me.lblBunri_Pos.AutoSize = True
        Me.lblBunri_Pos.Location = New System.Drawing.Point(150, 158)
        Me.lblBunri_Pos.Name = "lblBunri_Pos"
        Me.lblBunri_Pos.Size = New System.Drawing.Size(53, 12)
        Me.lblBunri_Pos.TabIndex = 40
        Me.lblBunri_Pos.Text = "曲がり数："
        Me.lblBunri_Pos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblBunri_Pos.Visible = False
        '
        'txtBunriPos
        '
        Me.txtBunriPos.Location = New System.Drawing.Point(159, 173)
        Me.txtBunriPos.Name = "txtBunriPos"
        Me.txtBunriPos.Size = New System.Drawing.Size(35, 19)
        Me.txtBunriPos.TabIndex = 17
        Me.txtBunriPos.Visible = False
        '
        'lstDestinationHood
        '
        Me.lstDestinationHood.FormattingEnabled = True
        Me.lstDestinationHood.ItemHeight = 12
        Me.lstDestinationHood.Location = New System.Drawing.Point(29, 85)
        Me.lstDestinationHood.Name = "lstDestinationHood"
        Me.lstDestinationHood.Size = New System.Drawing.Size(16, 16)
        Me.lstDestinationHood.TabIndex = 39
        Me.lstDestinationHood.Visible = False
        '
        'cboDestinationHood
        '
        Me.cboDestinationHood.FormattingEnabled = True
        Me.cboDestinationHood.Location = New System.Drawing.Point(112, 111)
        Me.cboDestinationHood.Name = "cboDestinationHood"
        Me.cboDestinationHood.Size = New System.Drawing.Size(78, 20)
        Me.cboDestinationHood.TabIndex = 14
        '
        'lstDestination
        '
        Me.lstDestination.FormattingEnabled = True
        Me.lstDestination.ItemHeight = 12
        Me.lstDestination.Location = New System.Drawing.Point(14, 84)
        Me.lstDestination.Name = "lstDestination"
        Me.lstDestination.Size = New System.Drawing.Size(16, 16)
        Me.lstDestination.TabIndex = 37
        Me.lstDestination.Visible = False
        '
        'cboDestination
        '
        Me.cboDestination.FormattingEnabled = True
        Me.cboDestination.Location = New System.Drawing.Point(94, 93)
        Me.cboDestination.Name = "cboDestination"
        Me.cboDestination.Size = New System.Drawing.Size(78, 20)
        Me.cboDestination.TabIndex = 14
        '
        'lblBunri_0
        '
        Me.lblBunri_0.AutoSize = True
        Me.lblBunri_0.Location = New System.Drawing.Point(51, 96)
        Me.lblBunri_0.Name = "lblBunri_0"
        Me.lblBunri_0.Size = New System.Drawing.Size(44, 12)
        Me.lblBunri_0.TabIndex = 35
        Me.lblBunri_0.Text = "行き先："
        Me.lblBunri_0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkBunriKabe
        '
        Me.chkBunriKabe.AutoSize = True
        Me.chkBunriKabe.Location = New System.Drawing.Point(30, 32)
        Me.chkBunriKabe.Name = "chkBunriKabe"
        Me.chkBunriKabe.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.chkBunriKabe.Size = New System.Drawing.Size(142, 16)
        Me.chkBunriKabe.TabIndex = 12
        Me.chkBunriKabe.Text = "分離（壁用／同図面）"
        Me.chkBunriKabe.UseVisualStyleBackColor = True
        '
        'chkBunri
        '
        Me.chkBunri.AutoSize = True
        Me.chkBunri.Location = New System.Drawing.Point(30, 11)
        Me.chkBunri.Name = "chkBunri"
        Me.chkBunri.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.chkBunri.Size = New System.Drawing.Size(160, 16)
        Me.chkBunri.TabIndex = 11
        Me.chkBunri.Text = "分離（壁・床用／他図面）"
        Me.chkBunri.UseVisualStyleBackColor = True
        '
        'chkBunriDown
        '
        Me.chkBunriDown.AutoSize = True
        Me.chkBunriDown.Location = New System.Drawing.Point(30, 74)
        Me.chkBunriDown.Name = "chkBunriDown"
        Me.chkBunriDown.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.chkBunriDown.Size = New System.Drawing.Size(149, 16)
        Me.chkBunriDown.TabIndex = 13
        Me.chkBunriDown.Text = "分離（不明／図面なし）"
        Me.chkBunriDown.UseVisualStyleBackColor = True
        Me.chkBunriDown.Visible = False
        '
        'txtBunriLen
        '
        Me.txtBunriLen.Location = New System.Drawing.Point(70, 173)
        Me.txtBunriLen.Name = "txtBunriLen"
        Me.txtBunriLen.Size = New System.Drawing.Size(106, 19)
        Me.txtBunriLen.TabIndex = 16
        '
        'lblBunri_2
        '
        Me.lblBunri_2.AutoSize = True
        Me.lblBunri_2.Location = New System.Drawing.Point(5, 158)
        Me.lblBunri_2.Name = "lblBunri_2"
        Me.lblBunri_2.Size = New System.Drawing.Size(107, 12)
        Me.lblBunri_2.TabIndex = 34
        Me.lblBunri_2.Text = "立上がりダクト長(m)："
        Me.lblBunri_2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBunri_1
        '
        Me.lblBunri_1.AutoSize = True
        Me.lblBunri_1.Location = New System.Drawing.Point(5, 120)
        Me.lblBunri_1.Name = "lblBunri_1"
        Me.lblBunri_1.Size = New System.Drawing.Size(106, 12)
        Me.lblBunri_1.TabIndex = 32
        Me.lblBunri_1.Text = "分離ｸﾞﾘﾙ：図面１ ⇒"
        Me.lblBunri_1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboZumen
        '
        Me.cboZumen.FormattingEnabled = True
        Me.cboZumen.Location = New System.Drawing.Point(70, 135)
        Me.cboZumen.Name = "cboZumen"
        Me.cboZumen.Size = New System.Drawing.Size(106, 20)
        Me.cboZumen.TabIndex = 15
        '
        'cmdRoom
        '
        Me.cmdRoom.Location = New System.Drawing.Point(284, 273)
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
        Me.cboSetti.Location = New System.Drawing.Point(530, 5)
        Me.cboSetti.Name = "cboSetti"
        Me.cboSetti.Size = New System.Drawing.Size(106, 20)
        Me.cboSetti.TabIndex = 9
        '
        'chkNonUse
        '
        Me.chkNonUse.AutoSize = True
        Me.chkNonUse.Location = New System.Drawing.Point(294, 130)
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
        Me.lblSetti.Location = New System.Drawing.Point(465, 8)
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
        'lblElbow
        '
        Me.lblElbow.AutoSize = True
        Me.lblElbow.Location = New System.Drawing.Point(34, 69)
        Me.lblElbow.Name = "lblElbow"
        Me.lblElbow.Size = New System.Drawing.Size(61, 12)
        Me.lblElbow.TabIndex = 36
        Me.lblElbow.Text = "断熱ｴﾙﾎﾞ："
        Me.lblElbow.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkSetuzoku_1
        '
        Me.chkSetuzoku_1.AutoSize = True
        Me.chkSetuzoku_1.Location = New System.Drawing.Point(294, 108)
        Me.chkSetuzoku_1.Name = "chkSetuzoku_1"
        Me.chkSetuzoku_1.Size = New System.Drawing.Size(72, 16)
        Me.chkSetuzoku_1.TabIndex = 3
        Me.chkSetuzoku_1.Text = "接続解除"
        Me.chkSetuzoku_1.UseVisualStyleBackColor = True
        '
        'cboElbow
        '
        Me.cboElbow.FormattingEnabled = True
        Me.cboElbow.Location = New System.Drawing.Point(103, 66)
        Me.cboElbow.Name = "cboElbow"
        Me.cboElbow.Size = New System.Drawing.Size(176, 20)
        Me.cboElbow.TabIndex = 2
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(35, 109)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(60, 12)
        Me.lbl2.TabIndex = 4
        Me.lbl2.Text = "接続ダクト："
        Me.lbl2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSetuzoku_1
        '
        Me.lblSetuzoku_1.AutoSize = True
        Me.lblSetuzoku_1.Location = New System.Drawing.Point(101, 109)
        Me.lblSetuzoku_1.Name = "lblSetuzoku_1"
        Me.lblSetuzoku_1.Size = New System.Drawing.Size(38, 12)
        Me.lblSetuzoku_1.TabIndex = 14
        Me.lblSetuzoku_1.Text = "Label1"
        Me.lblSetuzoku_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(30, 175)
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
        Me.cboRoom.Location = New System.Drawing.Point(251, 241)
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
        Me.lbl6.Location = New System.Drawing.Point(325, 175)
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
        Me.cboInOut.Location = New System.Drawing.Point(103, 172)
        Me.cboInOut.Name = "cboInOut"
        Me.cboInOut.Size = New System.Drawing.Size(176, 20)
        Me.cboInOut.TabIndex = 5
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(60, 210)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(35, 12)
        Me.lbl4.TabIndex = 24
        Me.lbl4.Text = "ζ値："
        Me.lbl4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(196, 244)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(47, 12)
        Me.lbl5.TabIndex = 26
        Me.lbl5.Text = "部屋名："
        Me.lbl5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblP
        '
        Me.lblP.AutoSize = True
        Me.lblP.Location = New System.Drawing.Point(101, 210)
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(500, 2)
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
        'cboDestination_K
        '
        Me.cboDestination_K.FormattingEnabled = True
        Me.cboDestination_K.Location = New System.Drawing.Point(94, 51)
        Me.cboDestination_K.Name = "cboDestination_K"
        Me.cboDestination_K.Size = New System.Drawing.Size(78, 20)
        Me.cboDestination_K.TabIndex = 42
        '
        'lblBunri_0_k
        '
        Me.lblBunri_0_k.AutoSize = True
        Me.lblBunri_0_k.Location = New System.Drawing.Point(51, 54)
        Me.lblBunri_0_k.Name = "lblBunri_0_k"
        Me.lblBunri_0_k.Size = New System.Drawing.Size(44, 12)
        Me.lblBunri_0_k.TabIndex = 43
        Me.lblBunri_0_k.Text = "行き先："
        Me.lblBunri_0_k.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lstDestination_K
        '
        Me.lstDestination_K.FormattingEnabled = True
        Me.lstDestination_K.ItemHeight = 12
        Me.lstDestination_K.Location = New System.Drawing.Point(29, 100)
        Me.lstDestination_K.Name = "lstDestination_K"
        Me.lstDestination_K.Size = New System.Drawing.Size(16, 16)
        Me.lstDestination_K.TabIndex = 44
        Me.lstDestination_K.Visible = False
        '
        'frmPropA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(659, 347)
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPropA"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmPropA"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.panZumenMove.ResumeLayout(False)
        Me.panZumenMove.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
