<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKankiSheet
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdExit As System.Windows.Forms.Button
	Public WithEvents cmdRegist As System.Windows.Forms.Button
	Public WithEvents cboPtn As System.Windows.Forms.ComboBox
	Public WithEvents txtBikou_29 As System.Windows.Forms.TextBox
	Public WithEvents txtBikou_28 As System.Windows.Forms.TextBox
	Public WithEvents txtBikou_27 As System.Windows.Forms.TextBox
	Public WithEvents txtBikou_26 As System.Windows.Forms.TextBox
	Public WithEvents txtBikou_25 As System.Windows.Forms.TextBox
	Public WithEvents txtBikou_24 As System.Windows.Forms.TextBox
	Public WithEvents txtBikou_23 As System.Windows.Forms.TextBox
	Public WithEvents txtBikou_22 As System.Windows.Forms.TextBox
	Public WithEvents txtBikou_21 As System.Windows.Forms.TextBox
	Public WithEvents txtBikou_20 As System.Windows.Forms.TextBox
	Public WithEvents fraPtn_2 As System.Windows.Forms.GroupBox
	Public WithEvents txtBikou_19 As System.Windows.Forms.TextBox
	Public WithEvents txtBikou_18 As System.Windows.Forms.TextBox
	Public WithEvents txtBikou_17 As System.Windows.Forms.TextBox
	Public WithEvents txtBikou_16 As System.Windows.Forms.TextBox
	Public WithEvents txtBikou_15 As System.Windows.Forms.TextBox
	Public WithEvents txtBikou_14 As System.Windows.Forms.TextBox
	Public WithEvents txtBikou_13 As System.Windows.Forms.TextBox
	Public WithEvents txtBikou_12 As System.Windows.Forms.TextBox
	Public WithEvents txtBikou_11 As System.Windows.Forms.TextBox
	Public WithEvents txtBikou_10 As System.Windows.Forms.TextBox
	Public WithEvents fraPtn_1 As System.Windows.Forms.GroupBox
	Public WithEvents txtBikou_9 As System.Windows.Forms.TextBox
	Public WithEvents txtBikou_8 As System.Windows.Forms.TextBox
	Public WithEvents txtBikou_7 As System.Windows.Forms.TextBox
	Public WithEvents txtBikou_6 As System.Windows.Forms.TextBox
	Public WithEvents txtBikou_5 As System.Windows.Forms.TextBox
	Public WithEvents txtBikou_4 As System.Windows.Forms.TextBox
	Public WithEvents txtBikou_3 As System.Windows.Forms.TextBox
	Public WithEvents txtBikou_2 As System.Windows.Forms.TextBox
	Public WithEvents txtBikou_1 As System.Windows.Forms.TextBox
	Public WithEvents txtBikou_0 As System.Windows.Forms.TextBox
	Public WithEvents fraPtn_0 As System.Windows.Forms.GroupBox
	Public WithEvents Label1_1 As System.Windows.Forms.Label
	Public WithEvents fraBikou As System.Windows.Forms.GroupBox
	Public WithEvents txtKaisya_2 As System.Windows.Forms.TextBox
	Public WithEvents txtKaisya_1 As System.Windows.Forms.TextBox
	Public WithEvents txtKaisya_0 As System.Windows.Forms.TextBox
	Public WithEvents Label1_0 As System.Windows.Forms.Label
	Public WithEvents fraKaisya As System.Windows.Forms.GroupBox
	'注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。
	'コード エディタを使って変更しないでください。
	Public WithEvents cmdEdit As System.Windows.Forms.Button
	Friend WithEvents lblStatic As System.Windows.Forms.Label
	'この手順は Windows フォーム デザイナで必要です。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.cmdRegist = New System.Windows.Forms.Button()
        Me.fraBikou = New System.Windows.Forms.GroupBox()
        Me.cmdEdit = New System.Windows.Forms.Button()
        Me.lblStatic = New System.Windows.Forms.Label()
        Me.cboPtn = New System.Windows.Forms.ComboBox()
        Me.fraPtn_2 = New System.Windows.Forms.GroupBox()
        Me.txtBikou_29 = New System.Windows.Forms.TextBox()
        Me.txtBikou_28 = New System.Windows.Forms.TextBox()
        Me.txtBikou_27 = New System.Windows.Forms.TextBox()
        Me.txtBikou_26 = New System.Windows.Forms.TextBox()
        Me.txtBikou_25 = New System.Windows.Forms.TextBox()
        Me.txtBikou_24 = New System.Windows.Forms.TextBox()
        Me.txtBikou_23 = New System.Windows.Forms.TextBox()
        Me.txtBikou_22 = New System.Windows.Forms.TextBox()
        Me.txtBikou_21 = New System.Windows.Forms.TextBox()
        Me.txtBikou_20 = New System.Windows.Forms.TextBox()
        Me.fraPtn_1 = New System.Windows.Forms.GroupBox()
        Me.txtBikou_19 = New System.Windows.Forms.TextBox()
        Me.txtBikou_18 = New System.Windows.Forms.TextBox()
        Me.txtBikou_17 = New System.Windows.Forms.TextBox()
        Me.txtBikou_16 = New System.Windows.Forms.TextBox()
        Me.txtBikou_15 = New System.Windows.Forms.TextBox()
        Me.txtBikou_14 = New System.Windows.Forms.TextBox()
        Me.txtBikou_13 = New System.Windows.Forms.TextBox()
        Me.txtBikou_12 = New System.Windows.Forms.TextBox()
        Me.txtBikou_11 = New System.Windows.Forms.TextBox()
        Me.txtBikou_10 = New System.Windows.Forms.TextBox()
        Me.fraPtn_0 = New System.Windows.Forms.GroupBox()
        Me.txtBikou_9 = New System.Windows.Forms.TextBox()
        Me.txtBikou_8 = New System.Windows.Forms.TextBox()
        Me.txtBikou_7 = New System.Windows.Forms.TextBox()
        Me.txtBikou_6 = New System.Windows.Forms.TextBox()
        Me.txtBikou_5 = New System.Windows.Forms.TextBox()
        Me.txtBikou_4 = New System.Windows.Forms.TextBox()
        Me.txtBikou_3 = New System.Windows.Forms.TextBox()
        Me.txtBikou_2 = New System.Windows.Forms.TextBox()
        Me.txtBikou_1 = New System.Windows.Forms.TextBox()
        Me.txtBikou_0 = New System.Windows.Forms.TextBox()
        Me.Label1_1 = New System.Windows.Forms.Label()
        Me.fraKaisya = New System.Windows.Forms.GroupBox()
        Me.txtKaisya_2 = New System.Windows.Forms.TextBox()
        Me.txtKaisya_1 = New System.Windows.Forms.TextBox()
        Me.txtKaisya_0 = New System.Windows.Forms.TextBox()
        Me.Label1_0 = New System.Windows.Forms.Label()
        Me.fraBikou.SuspendLayout()
        Me.fraPtn_2.SuspendLayout()
        Me.fraPtn_1.SuspendLayout()
        Me.fraPtn_0.SuspendLayout()
        Me.fraKaisya.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdExit
        '
        Me.cmdExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdExit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExit.Location = New System.Drawing.Point(680, 369)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExit.Size = New System.Drawing.Size(75, 24)
        Me.cmdExit.TabIndex = 19
        Me.cmdExit.Text = "閉じる"
        Me.cmdExit.UseVisualStyleBackColor = False
        '
        'cmdRegist
        '
        Me.cmdRegist.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdRegist.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRegist.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdRegist.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRegist.Location = New System.Drawing.Point(584, 369)
        Me.cmdRegist.Name = "cmdRegist"
        Me.cmdRegist.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRegist.Size = New System.Drawing.Size(75, 24)
        Me.cmdRegist.TabIndex = 18
        Me.cmdRegist.Text = "登録"
        Me.cmdRegist.UseVisualStyleBackColor = False
        '
        'fraBikou
        '
        Me.fraBikou.BackColor = System.Drawing.Color.Transparent
        Me.fraBikou.Controls.Add(Me.cmdEdit)
        Me.fraBikou.Controls.Add(Me.lblStatic)
        Me.fraBikou.Controls.Add(Me.cboPtn)
        Me.fraBikou.Controls.Add(Me.fraPtn_2)
        Me.fraBikou.Controls.Add(Me.fraPtn_1)
        Me.fraBikou.Controls.Add(Me.fraPtn_0)
        Me.fraBikou.Controls.Add(Me.Label1_1)
        Me.fraBikou.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraBikou.Location = New System.Drawing.Point(8, 8)
        Me.fraBikou.Name = "fraBikou"
        Me.fraBikou.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraBikou.Size = New System.Drawing.Size(754, 345)
        Me.fraBikou.TabIndex = 5
        Me.fraBikou.TabStop = False
        Me.fraBikou.Text = "【計算シート注記編集】"
        '
        'cmdEdit
        '
        Me.cmdEdit.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEdit.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEdit.Location = New System.Drawing.Point(170, 74)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEdit.Size = New System.Drawing.Size(75, 24)
        Me.cmdEdit.TabIndex = 133
        Me.cmdEdit.Text = "内容編集"
        Me.cmdEdit.UseVisualStyleBackColor = False
        '
        'lblStatic
        '
        Me.lblStatic.AutoSize = True
        Me.lblStatic.Location = New System.Drawing.Point(10, 37)
        Me.lblStatic.Name = "lblStatic"
        Me.lblStatic.Size = New System.Drawing.Size(72, 12)
        Me.lblStatic.TabIndex = 132
        Me.lblStatic.Text = "パターン選択："
        '
        'cboPtn
        '
        Me.cboPtn.BackColor = System.Drawing.SystemColors.Window
        Me.cboPtn.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboPtn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPtn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboPtn.Location = New System.Drawing.Point(88, 34)
        Me.cboPtn.Name = "cboPtn"
        Me.cboPtn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboPtn.Size = New System.Drawing.Size(157, 20)
        Me.cboPtn.TabIndex = 131
        '
        'fraPtn_2
        '
        Me.fraPtn_2.BackColor = System.Drawing.Color.Transparent
        Me.fraPtn_2.Controls.Add(Me.txtBikou_29)
        Me.fraPtn_2.Controls.Add(Me.txtBikou_28)
        Me.fraPtn_2.Controls.Add(Me.txtBikou_27)
        Me.fraPtn_2.Controls.Add(Me.txtBikou_26)
        Me.fraPtn_2.Controls.Add(Me.txtBikou_25)
        Me.fraPtn_2.Controls.Add(Me.txtBikou_24)
        Me.fraPtn_2.Controls.Add(Me.txtBikou_23)
        Me.fraPtn_2.Controls.Add(Me.txtBikou_22)
        Me.fraPtn_2.Controls.Add(Me.txtBikou_21)
        Me.fraPtn_2.Controls.Add(Me.txtBikou_20)
        Me.fraPtn_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraPtn_2.Location = New System.Drawing.Point(8, 120)
        Me.fraPtn_2.Name = "fraPtn_2"
        Me.fraPtn_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraPtn_2.Size = New System.Drawing.Size(737, 217)
        Me.fraPtn_2.TabIndex = 31
        Me.fraPtn_2.TabStop = False
        Me.fraPtn_2.Text = "Q-hiシステム"
        '
        'txtBikou_29
        '
        Me.txtBikou_29.AcceptsReturn = True
        Me.txtBikou_29.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_29.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_29.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_29.Location = New System.Drawing.Point(4, 24)
        Me.txtBikou_29.MaxLength = 0
        Me.txtBikou_29.Name = "txtBikou_29"
        Me.txtBikou_29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_29.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_29.Size = New System.Drawing.Size(729, 19)
        Me.txtBikou_29.TabIndex = 41
        Me.txtBikou_29.WordWrap = False
        '
        'txtBikou_28
        '
        Me.txtBikou_28.AcceptsReturn = True
        Me.txtBikou_28.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_28.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_28.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_28.Location = New System.Drawing.Point(0, 40)
        Me.txtBikou_28.MaxLength = 0
        Me.txtBikou_28.Name = "txtBikou_28"
        Me.txtBikou_28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_28.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_28.Size = New System.Drawing.Size(729, 19)
        Me.txtBikou_28.TabIndex = 40
        Me.txtBikou_28.WordWrap = False
        '
        'txtBikou_27
        '
        Me.txtBikou_27.AcceptsReturn = True
        Me.txtBikou_27.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_27.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_27.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_27.Location = New System.Drawing.Point(0, 56)
        Me.txtBikou_27.MaxLength = 0
        Me.txtBikou_27.Name = "txtBikou_27"
        Me.txtBikou_27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_27.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_27.Size = New System.Drawing.Size(729, 19)
        Me.txtBikou_27.TabIndex = 39
        Me.txtBikou_27.WordWrap = False
        '
        'txtBikou_26
        '
        Me.txtBikou_26.AcceptsReturn = True
        Me.txtBikou_26.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_26.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_26.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_26.Location = New System.Drawing.Point(0, 72)
        Me.txtBikou_26.MaxLength = 0
        Me.txtBikou_26.Name = "txtBikou_26"
        Me.txtBikou_26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_26.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_26.Size = New System.Drawing.Size(729, 19)
        Me.txtBikou_26.TabIndex = 38
        Me.txtBikou_26.WordWrap = False
        '
        'txtBikou_25
        '
        Me.txtBikou_25.AcceptsReturn = True
        Me.txtBikou_25.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_25.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_25.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_25.Location = New System.Drawing.Point(0, 88)
        Me.txtBikou_25.MaxLength = 0
        Me.txtBikou_25.Name = "txtBikou_25"
        Me.txtBikou_25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_25.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_25.Size = New System.Drawing.Size(729, 19)
        Me.txtBikou_25.TabIndex = 37
        Me.txtBikou_25.WordWrap = False
        '
        'txtBikou_24
        '
        Me.txtBikou_24.AcceptsReturn = True
        Me.txtBikou_24.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_24.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_24.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_24.Location = New System.Drawing.Point(0, 104)
        Me.txtBikou_24.MaxLength = 0
        Me.txtBikou_24.Name = "txtBikou_24"
        Me.txtBikou_24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_24.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_24.Size = New System.Drawing.Size(729, 19)
        Me.txtBikou_24.TabIndex = 36
        Me.txtBikou_24.WordWrap = False
        '
        'txtBikou_23
        '
        Me.txtBikou_23.AcceptsReturn = True
        Me.txtBikou_23.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_23.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_23.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_23.Location = New System.Drawing.Point(0, 120)
        Me.txtBikou_23.MaxLength = 0
        Me.txtBikou_23.Name = "txtBikou_23"
        Me.txtBikou_23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_23.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_23.Size = New System.Drawing.Size(729, 19)
        Me.txtBikou_23.TabIndex = 35
        Me.txtBikou_23.WordWrap = False
        '
        'txtBikou_22
        '
        Me.txtBikou_22.AcceptsReturn = True
        Me.txtBikou_22.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_22.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_22.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_22.Location = New System.Drawing.Point(0, 136)
        Me.txtBikou_22.MaxLength = 0
        Me.txtBikou_22.Name = "txtBikou_22"
        Me.txtBikou_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_22.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_22.Size = New System.Drawing.Size(729, 19)
        Me.txtBikou_22.TabIndex = 34
        Me.txtBikou_22.WordWrap = False
        '
        'txtBikou_21
        '
        Me.txtBikou_21.AcceptsReturn = True
        Me.txtBikou_21.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_21.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_21.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_21.Location = New System.Drawing.Point(0, 152)
        Me.txtBikou_21.MaxLength = 0
        Me.txtBikou_21.Name = "txtBikou_21"
        Me.txtBikou_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_21.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_21.Size = New System.Drawing.Size(729, 19)
        Me.txtBikou_21.TabIndex = 33
        Me.txtBikou_21.WordWrap = False
        '
        'txtBikou_20
        '
        Me.txtBikou_20.AcceptsReturn = True
        Me.txtBikou_20.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_20.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_20.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_20.Location = New System.Drawing.Point(0, 168)
        Me.txtBikou_20.MaxLength = 0
        Me.txtBikou_20.Name = "txtBikou_20"
        Me.txtBikou_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_20.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_20.Size = New System.Drawing.Size(729, 19)
        Me.txtBikou_20.TabIndex = 32
        Me.txtBikou_20.WordWrap = False
        '
        'fraPtn_1
        '
        Me.fraPtn_1.BackColor = System.Drawing.Color.Transparent
        Me.fraPtn_1.Controls.Add(Me.txtBikou_19)
        Me.fraPtn_1.Controls.Add(Me.txtBikou_18)
        Me.fraPtn_1.Controls.Add(Me.txtBikou_17)
        Me.fraPtn_1.Controls.Add(Me.txtBikou_16)
        Me.fraPtn_1.Controls.Add(Me.txtBikou_15)
        Me.fraPtn_1.Controls.Add(Me.txtBikou_14)
        Me.fraPtn_1.Controls.Add(Me.txtBikou_13)
        Me.fraPtn_1.Controls.Add(Me.txtBikou_12)
        Me.fraPtn_1.Controls.Add(Me.txtBikou_11)
        Me.fraPtn_1.Controls.Add(Me.txtBikou_10)
        Me.fraPtn_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraPtn_1.Location = New System.Drawing.Point(16, 168)
        Me.fraPtn_1.Name = "fraPtn_1"
        Me.fraPtn_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraPtn_1.Size = New System.Drawing.Size(737, 217)
        Me.fraPtn_1.TabIndex = 20
        Me.fraPtn_1.TabStop = False
        Me.fraPtn_1.Text = "Q-hiシステム"
        '
        'txtBikou_19
        '
        Me.txtBikou_19.AcceptsReturn = True
        Me.txtBikou_19.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_19.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_19.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_19.Location = New System.Drawing.Point(4, 24)
        Me.txtBikou_19.MaxLength = 0
        Me.txtBikou_19.Name = "txtBikou_19"
        Me.txtBikou_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_19.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_19.Size = New System.Drawing.Size(729, 19)
        Me.txtBikou_19.TabIndex = 30
        Me.txtBikou_19.WordWrap = False
        '
        'txtBikou_18
        '
        Me.txtBikou_18.AcceptsReturn = True
        Me.txtBikou_18.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_18.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_18.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_18.Location = New System.Drawing.Point(0, 40)
        Me.txtBikou_18.MaxLength = 0
        Me.txtBikou_18.Name = "txtBikou_18"
        Me.txtBikou_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_18.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_18.Size = New System.Drawing.Size(729, 19)
        Me.txtBikou_18.TabIndex = 29
        Me.txtBikou_18.WordWrap = False
        '
        'txtBikou_17
        '
        Me.txtBikou_17.AcceptsReturn = True
        Me.txtBikou_17.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_17.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_17.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_17.Location = New System.Drawing.Point(0, 56)
        Me.txtBikou_17.MaxLength = 0
        Me.txtBikou_17.Name = "txtBikou_17"
        Me.txtBikou_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_17.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_17.Size = New System.Drawing.Size(729, 19)
        Me.txtBikou_17.TabIndex = 28
        Me.txtBikou_17.WordWrap = False
        '
        'txtBikou_16
        '
        Me.txtBikou_16.AcceptsReturn = True
        Me.txtBikou_16.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_16.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_16.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_16.Location = New System.Drawing.Point(0, 72)
        Me.txtBikou_16.MaxLength = 0
        Me.txtBikou_16.Name = "txtBikou_16"
        Me.txtBikou_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_16.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_16.Size = New System.Drawing.Size(729, 19)
        Me.txtBikou_16.TabIndex = 27
        Me.txtBikou_16.WordWrap = False
        '
        'txtBikou_15
        '
        Me.txtBikou_15.AcceptsReturn = True
        Me.txtBikou_15.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_15.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_15.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_15.Location = New System.Drawing.Point(0, 88)
        Me.txtBikou_15.MaxLength = 0
        Me.txtBikou_15.Name = "txtBikou_15"
        Me.txtBikou_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_15.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_15.Size = New System.Drawing.Size(729, 19)
        Me.txtBikou_15.TabIndex = 26
        Me.txtBikou_15.WordWrap = False
        '
        'txtBikou_14
        '
        Me.txtBikou_14.AcceptsReturn = True
        Me.txtBikou_14.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_14.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_14.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_14.Location = New System.Drawing.Point(0, 104)
        Me.txtBikou_14.MaxLength = 0
        Me.txtBikou_14.Name = "txtBikou_14"
        Me.txtBikou_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_14.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_14.Size = New System.Drawing.Size(729, 19)
        Me.txtBikou_14.TabIndex = 25
        Me.txtBikou_14.WordWrap = False
        '
        'txtBikou_13
        '
        Me.txtBikou_13.AcceptsReturn = True
        Me.txtBikou_13.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_13.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_13.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_13.Location = New System.Drawing.Point(0, 120)
        Me.txtBikou_13.MaxLength = 0
        Me.txtBikou_13.Name = "txtBikou_13"
        Me.txtBikou_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_13.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_13.Size = New System.Drawing.Size(729, 19)
        Me.txtBikou_13.TabIndex = 24
        Me.txtBikou_13.WordWrap = False
        '
        'txtBikou_12
        '
        Me.txtBikou_12.AcceptsReturn = True
        Me.txtBikou_12.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_12.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_12.Location = New System.Drawing.Point(0, 136)
        Me.txtBikou_12.MaxLength = 0
        Me.txtBikou_12.Name = "txtBikou_12"
        Me.txtBikou_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_12.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_12.Size = New System.Drawing.Size(729, 19)
        Me.txtBikou_12.TabIndex = 23
        Me.txtBikou_12.WordWrap = False
        '
        'txtBikou_11
        '
        Me.txtBikou_11.AcceptsReturn = True
        Me.txtBikou_11.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_11.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_11.Location = New System.Drawing.Point(0, 152)
        Me.txtBikou_11.MaxLength = 0
        Me.txtBikou_11.Name = "txtBikou_11"
        Me.txtBikou_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_11.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_11.Size = New System.Drawing.Size(729, 19)
        Me.txtBikou_11.TabIndex = 22
        Me.txtBikou_11.WordWrap = False
        '
        'txtBikou_10
        '
        Me.txtBikou_10.AcceptsReturn = True
        Me.txtBikou_10.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_10.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_10.Location = New System.Drawing.Point(0, 168)
        Me.txtBikou_10.MaxLength = 0
        Me.txtBikou_10.Name = "txtBikou_10"
        Me.txtBikou_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_10.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_10.Size = New System.Drawing.Size(729, 19)
        Me.txtBikou_10.TabIndex = 21
        Me.txtBikou_10.WordWrap = False
        '
        'fraPtn_0
        '
        Me.fraPtn_0.BackColor = System.Drawing.Color.Transparent
        Me.fraPtn_0.Controls.Add(Me.txtBikou_9)
        Me.fraPtn_0.Controls.Add(Me.txtBikou_8)
        Me.fraPtn_0.Controls.Add(Me.txtBikou_7)
        Me.fraPtn_0.Controls.Add(Me.txtBikou_6)
        Me.fraPtn_0.Controls.Add(Me.txtBikou_5)
        Me.fraPtn_0.Controls.Add(Me.txtBikou_4)
        Me.fraPtn_0.Controls.Add(Me.txtBikou_3)
        Me.fraPtn_0.Controls.Add(Me.txtBikou_2)
        Me.fraPtn_0.Controls.Add(Me.txtBikou_1)
        Me.fraPtn_0.Controls.Add(Me.txtBikou_0)
        Me.fraPtn_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraPtn_0.Location = New System.Drawing.Point(8, 104)
        Me.fraPtn_0.Name = "fraPtn_0"
        Me.fraPtn_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraPtn_0.Size = New System.Drawing.Size(737, 217)
        Me.fraPtn_0.TabIndex = 6
        Me.fraPtn_0.TabStop = False
        Me.fraPtn_0.Text = "Q-hiシステム"
        '
        'txtBikou_9
        '
        Me.txtBikou_9.AcceptsReturn = True
        Me.txtBikou_9.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_9.Location = New System.Drawing.Point(0, 168)
        Me.txtBikou_9.MaxLength = 0
        Me.txtBikou_9.Name = "txtBikou_9"
        Me.txtBikou_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_9.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_9.Size = New System.Drawing.Size(729, 19)
        Me.txtBikou_9.TabIndex = 17
        Me.txtBikou_9.WordWrap = False
        '
        'txtBikou_8
        '
        Me.txtBikou_8.AcceptsReturn = True
        Me.txtBikou_8.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_8.Location = New System.Drawing.Point(0, 152)
        Me.txtBikou_8.MaxLength = 0
        Me.txtBikou_8.Name = "txtBikou_8"
        Me.txtBikou_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_8.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_8.Size = New System.Drawing.Size(729, 19)
        Me.txtBikou_8.TabIndex = 16
        Me.txtBikou_8.WordWrap = False
        '
        'txtBikou_7
        '
        Me.txtBikou_7.AcceptsReturn = True
        Me.txtBikou_7.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_7.Location = New System.Drawing.Point(0, 136)
        Me.txtBikou_7.MaxLength = 0
        Me.txtBikou_7.Name = "txtBikou_7"
        Me.txtBikou_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_7.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_7.Size = New System.Drawing.Size(729, 19)
        Me.txtBikou_7.TabIndex = 15
        Me.txtBikou_7.WordWrap = False
        '
        'txtBikou_6
        '
        Me.txtBikou_6.AcceptsReturn = True
        Me.txtBikou_6.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_6.Location = New System.Drawing.Point(0, 120)
        Me.txtBikou_6.MaxLength = 0
        Me.txtBikou_6.Name = "txtBikou_6"
        Me.txtBikou_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_6.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_6.Size = New System.Drawing.Size(729, 19)
        Me.txtBikou_6.TabIndex = 14
        Me.txtBikou_6.WordWrap = False
        '
        'txtBikou_5
        '
        Me.txtBikou_5.AcceptsReturn = True
        Me.txtBikou_5.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_5.Location = New System.Drawing.Point(0, 104)
        Me.txtBikou_5.MaxLength = 0
        Me.txtBikou_5.Name = "txtBikou_5"
        Me.txtBikou_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_5.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_5.Size = New System.Drawing.Size(729, 19)
        Me.txtBikou_5.TabIndex = 13
        Me.txtBikou_5.WordWrap = False
        '
        'txtBikou_4
        '
        Me.txtBikou_4.AcceptsReturn = True
        Me.txtBikou_4.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_4.Location = New System.Drawing.Point(0, 88)
        Me.txtBikou_4.MaxLength = 0
        Me.txtBikou_4.Name = "txtBikou_4"
        Me.txtBikou_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_4.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_4.Size = New System.Drawing.Size(729, 19)
        Me.txtBikou_4.TabIndex = 12
        Me.txtBikou_4.WordWrap = False
        '
        'txtBikou_3
        '
        Me.txtBikou_3.AcceptsReturn = True
        Me.txtBikou_3.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_3.Location = New System.Drawing.Point(0, 72)
        Me.txtBikou_3.MaxLength = 0
        Me.txtBikou_3.Name = "txtBikou_3"
        Me.txtBikou_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_3.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_3.Size = New System.Drawing.Size(729, 19)
        Me.txtBikou_3.TabIndex = 11
        Me.txtBikou_3.WordWrap = False
        '
        'txtBikou_2
        '
        Me.txtBikou_2.AcceptsReturn = True
        Me.txtBikou_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_2.Location = New System.Drawing.Point(0, 56)
        Me.txtBikou_2.MaxLength = 0
        Me.txtBikou_2.Name = "txtBikou_2"
        Me.txtBikou_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_2.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_2.Size = New System.Drawing.Size(729, 19)
        Me.txtBikou_2.TabIndex = 10
        Me.txtBikou_2.WordWrap = False
        '
        'txtBikou_1
        '
        Me.txtBikou_1.AcceptsReturn = True
        Me.txtBikou_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_1.Location = New System.Drawing.Point(0, 40)
        Me.txtBikou_1.MaxLength = 0
        Me.txtBikou_1.Name = "txtBikou_1"
        Me.txtBikou_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_1.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_1.Size = New System.Drawing.Size(729, 19)
        Me.txtBikou_1.TabIndex = 9
        Me.txtBikou_1.WordWrap = False
        '
        'txtBikou_0
        '
        Me.txtBikou_0.AcceptsReturn = True
        Me.txtBikou_0.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_0.Location = New System.Drawing.Point(4, 24)
        Me.txtBikou_0.MaxLength = 0
        Me.txtBikou_0.Name = "txtBikou_0"
        Me.txtBikou_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_0.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtBikou_0.Size = New System.Drawing.Size(729, 19)
        Me.txtBikou_0.TabIndex = 7
        Me.txtBikou_0.WordWrap = False
        '
        'Label1_1
        '
        Me.Label1_1.AutoSize = True
        Me.Label1_1.BackColor = System.Drawing.Color.Transparent
        Me.Label1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_1.ForeColor = System.Drawing.Color.Blue
        Me.Label1_1.Location = New System.Drawing.Point(266, 25)
        Me.Label1_1.Name = "Label1_1"
        Me.Label1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_1.Size = New System.Drawing.Size(325, 36)
        Me.Label1_1.TabIndex = 8
        Me.Label1_1.Text = "換気計算書表紙に印字する注記の編集を行います。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　・印字パターンを設定してください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　・注記内容の編集は 「内容編" & _
            "集」 ボタンを押して編集して下さい。"
        '
        'fraKaisya
        '
        Me.fraKaisya.BackColor = System.Drawing.Color.Transparent
        Me.fraKaisya.Controls.Add(Me.txtKaisya_2)
        Me.fraKaisya.Controls.Add(Me.txtKaisya_1)
        Me.fraKaisya.Controls.Add(Me.txtKaisya_0)
        Me.fraKaisya.Controls.Add(Me.Label1_0)
        Me.fraKaisya.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraKaisya.Location = New System.Drawing.Point(16, 8)
        Me.fraKaisya.Name = "fraKaisya"
        Me.fraKaisya.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraKaisya.Size = New System.Drawing.Size(369, 161)
        Me.fraKaisya.TabIndex = 0
        Me.fraKaisya.TabStop = False
        Me.fraKaisya.Text = "【会社名】"
        Me.fraKaisya.Visible = False
        '
        'txtKaisya_2
        '
        Me.txtKaisya_2.AcceptsReturn = True
        Me.txtKaisya_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtKaisya_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKaisya_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKaisya_2.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtKaisya_2.Location = New System.Drawing.Point(32, 104)
        Me.txtKaisya_2.MaxLength = 30
        Me.txtKaisya_2.Name = "txtKaisya_2"
        Me.txtKaisya_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKaisya_2.Size = New System.Drawing.Size(305, 19)
        Me.txtKaisya_2.TabIndex = 3
        Me.txtKaisya_2.Text = "Text1"
        '
        'txtKaisya_1
        '
        Me.txtKaisya_1.AcceptsReturn = True
        Me.txtKaisya_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtKaisya_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKaisya_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKaisya_1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtKaisya_1.Location = New System.Drawing.Point(32, 80)
        Me.txtKaisya_1.MaxLength = 30
        Me.txtKaisya_1.Name = "txtKaisya_1"
        Me.txtKaisya_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKaisya_1.Size = New System.Drawing.Size(305, 19)
        Me.txtKaisya_1.TabIndex = 2
        Me.txtKaisya_1.Text = "Text1"
        '
        'txtKaisya_0
        '
        Me.txtKaisya_0.AcceptsReturn = True
        Me.txtKaisya_0.BackColor = System.Drawing.SystemColors.Window
        Me.txtKaisya_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKaisya_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKaisya_0.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtKaisya_0.Location = New System.Drawing.Point(32, 56)
        Me.txtKaisya_0.MaxLength = 30
        Me.txtKaisya_0.Name = "txtKaisya_0"
        Me.txtKaisya_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKaisya_0.Size = New System.Drawing.Size(305, 19)
        Me.txtKaisya_0.TabIndex = 1
        Me.txtKaisya_0.Text = "Text1"
        '
        'Label1_0
        '
        Me.Label1_0.AutoSize = True
        Me.Label1_0.BackColor = System.Drawing.Color.Transparent
        Me.Label1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1_0.ForeColor = System.Drawing.Color.Blue
        Me.Label1_0.Location = New System.Drawing.Point(48, 32)
        Me.Label1_0.Name = "Label1_0"
        Me.Label1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1_0.Size = New System.Drawing.Size(258, 12)
        Me.Label1_0.TabIndex = 4
        Me.Label1_0.Text = "換気計算書右上に印字する会社名を設定して下さい"
        '
        'frmKankiSheet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.CancelButton = Me.cmdExit
        Me.ClientSize = New System.Drawing.Size(762, 412)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdRegist)
        Me.Controls.Add(Me.fraBikou)
        Me.Controls.Add(Me.fraKaisya)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKankiSheet"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "換気計算書印刷設定"
        Me.fraBikou.ResumeLayout(False)
        Me.fraBikou.PerformLayout()
        Me.fraPtn_2.ResumeLayout(False)
        Me.fraPtn_2.PerformLayout()
        Me.fraPtn_1.ResumeLayout(False)
        Me.fraPtn_1.PerformLayout()
        Me.fraPtn_0.ResumeLayout(False)
        Me.fraPtn_0.PerformLayout()
        Me.fraKaisya.ResumeLayout(False)
        Me.fraKaisya.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
