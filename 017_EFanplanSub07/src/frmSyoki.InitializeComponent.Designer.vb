Partial Class frmSyoki
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdPatRead = New System.Windows.Forms.Button()
        Me.fraHyoshi = New System.Windows.Forms.GroupBox()
        Me.optHyoshi_0 = New System.Windows.Forms.RadioButton()
        Me.optHyoshi_1 = New System.Windows.Forms.RadioButton()
        Me.fraCode = New System.Windows.Forms.GroupBox()
        Me.txtCode = New System.Windows.Forms.TextBox()
        Me.D_InK_1 = New System.Windows.Forms.TextBox()
        Me.D_InK_2 = New System.Windows.Forms.TextBox()
        Me.D_InK_3 = New System.Windows.Forms.TextBox()
        Me.D_InK_4 = New System.Windows.Forms.TextBox()
        Me.D_InK_5 = New System.Windows.Forms.TextBox()
        Me.D_InK_6 = New System.Windows.Forms.TextBox()
        Me.D_InK_7 = New System.Windows.Forms.TextBox()
        Me.D_InK_8 = New System.Windows.Forms.TextBox()
        Me.D_InK_9 = New System.Windows.Forms.TextBox()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.cmdRegist = New System.Windows.Forms.Button()
        Me.picPanel_2 = New System.Windows.Forms.Panel()
        Me.D_In_4 = New System.Windows.Forms.TextBox()
        Me.lblStatic_2 = New System.Windows.Forms.Label()
        Me.picPanel_0 = New System.Windows.Forms.Panel()
        Me.D_In_0 = New System.Windows.Forms.TextBox()
        Me.D_In_1 = New System.Windows.Forms.TextBox()
        Me.lblStatic_0 = New System.Windows.Forms.Label()
        Me.picPanel_1 = New System.Windows.Forms.Panel()
        Me.D_In_2 = New System.Windows.Forms.TextBox()
        Me.D_In_3 = New System.Windows.Forms.TextBox()
        Me.lblStatic_1 = New System.Windows.Forms.Label()
        Me.picPanel_3 = New System.Windows.Forms.Panel()
        Me.D_In_5 = New System.Windows.Forms.TextBox()
        Me.D_In_6 = New System.Windows.Forms.TextBox()
        Me.lblStatic_3 = New System.Windows.Forms.Label()
        Me.picPanel_4 = New System.Windows.Forms.Panel()
        Me.txtDummy = New System.Windows.Forms.TextBox()
        Me.lblStyle_8 = New System.Windows.Forms.Label()
        Me.lblStyle_7 = New System.Windows.Forms.Label()
        Me.lblStyle_6 = New System.Windows.Forms.Label()
        Me.lblStyle_5 = New System.Windows.Forms.Label()
        Me.lblStyle_4 = New System.Windows.Forms.Label()
        Me.lblStyle_3 = New System.Windows.Forms.Label()
        Me.lblStyle_2 = New System.Windows.Forms.Label()
        Me.lblStyle_1 = New System.Windows.Forms.Label()
        Me.lblStyle_0 = New System.Windows.Forms.Label()
        Me.lblFontStyle = New System.Windows.Forms.Label()
        Me.lblPtn = New System.Windows.Forms.Label()
        Me.cmdEdit = New System.Windows.Forms.Button()
        Me.cboPtn = New System.Windows.Forms.ComboBox()
        Me.D_In_15 = New System.Windows.Forms.TextBox()
        Me.D_In_14 = New System.Windows.Forms.TextBox()
        Me.D_In_13 = New System.Windows.Forms.TextBox()
        Me.D_In_12 = New System.Windows.Forms.TextBox()
        Me.D_In_11 = New System.Windows.Forms.TextBox()
        Me.D_In_10 = New System.Windows.Forms.TextBox()
        Me.D_In_9 = New System.Windows.Forms.TextBox()
        Me.D_In_7 = New System.Windows.Forms.TextBox()
        Me.D_In_8 = New System.Windows.Forms.TextBox()
        Me.lblHelpS = New System.Windows.Forms.Label()
        Me.lblStatic_4 = New System.Windows.Forms.Label()
        Me.picPanel_5 = New System.Windows.Forms.Panel()
        Me.lblStatic_5 = New System.Windows.Forms.Label()
        Me.lblInfo = New System.Windows.Forms.Label()
        Me.dgView = New System.Windows.Forms.DataGridView()
        Me.lblComent = New System.Windows.Forms.Label()
        Me.fraHyoshi.SuspendLayout()
        Me.fraCode.SuspendLayout()
        Me.picPanel_2.SuspendLayout()
        Me.picPanel_0.SuspendLayout()
        Me.picPanel_1.SuspendLayout()
        Me.picPanel_3.SuspendLayout()
        Me.picPanel_4.SuspendLayout()
        Me.picPanel_5.SuspendLayout()
        CType(Me.dgView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdPatRead
        '
        Me.cmdPatRead.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdPatRead.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPatRead.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdPatRead.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdPatRead.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPatRead.Location = New System.Drawing.Point(23, 140)
        Me.cmdPatRead.Name = "cmdPatRead"
        Me.cmdPatRead.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPatRead.Size = New System.Drawing.Size(86, 40)
        Me.cmdPatRead.TabIndex = 52
        Me.cmdPatRead.TabStop = False
        Me.cmdPatRead.Text = "見積パターン" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "再読込み"
        Me.ToolTip1.SetToolTip(Me.cmdPatRead, "補助機能で登録した見積パターン内容を再読込します。")
        Me.cmdPatRead.UseVisualStyleBackColor = False
        '
        'fraHyoshi
        '
        Me.fraHyoshi.BackColor = System.Drawing.Color.Transparent
        Me.fraHyoshi.Controls.Add(Me.optHyoshi_0)
        Me.fraHyoshi.Controls.Add(Me.optHyoshi_1)
        Me.fraHyoshi.ForeColor = System.Drawing.Color.Blue
        Me.fraHyoshi.Location = New System.Drawing.Point(516, 407)
        Me.fraHyoshi.Name = "fraHyoshi"
        Me.fraHyoshi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraHyoshi.Size = New System.Drawing.Size(200, 55)
        Me.fraHyoshi.TabIndex = 6
        Me.fraHyoshi.TabStop = False
        Me.fraHyoshi.Text = " 見積書 表紙 納入期日印字 "
        '
        'optHyoshi_0
        '
        Me.optHyoshi_0.BackColor = System.Drawing.Color.Transparent
        Me.optHyoshi_0.Checked = True
        Me.optHyoshi_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optHyoshi_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHyoshi_0.Location = New System.Drawing.Point(34, 22)
        Me.optHyoshi_0.Name = "optHyoshi_0"
        Me.optHyoshi_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optHyoshi_0.Size = New System.Drawing.Size(73, 17)
        Me.optHyoshi_0.TabIndex = 0
        Me.optHyoshi_0.TabStop = True
        Me.optHyoshi_0.Text = "あ　り"
        Me.optHyoshi_0.UseVisualStyleBackColor = False
        '
        'optHyoshi_1
        '
        Me.optHyoshi_1.BackColor = System.Drawing.Color.Transparent
        Me.optHyoshi_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optHyoshi_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHyoshi_1.Location = New System.Drawing.Point(112, 22)
        Me.optHyoshi_1.Name = "optHyoshi_1"
        Me.optHyoshi_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optHyoshi_1.Size = New System.Drawing.Size(73, 17)
        Me.optHyoshi_1.TabIndex = 1
        Me.optHyoshi_1.Text = "な　し"
        Me.optHyoshi_1.UseVisualStyleBackColor = False
        '
        'fraCode
        '
        Me.fraCode.BackColor = System.Drawing.Color.Transparent
        Me.fraCode.Controls.Add(Me.txtCode)
        Me.fraCode.Controls.Add(Me.D_InK_1)
        Me.fraCode.Controls.Add(Me.D_InK_2)
        Me.fraCode.Controls.Add(Me.D_InK_3)
        Me.fraCode.Controls.Add(Me.D_InK_4)
        Me.fraCode.Controls.Add(Me.D_InK_5)
        Me.fraCode.Controls.Add(Me.D_InK_6)
        Me.fraCode.Controls.Add(Me.D_InK_7)
        Me.fraCode.Controls.Add(Me.D_InK_8)
        Me.fraCode.Controls.Add(Me.D_InK_9)
        Me.fraCode.ForeColor = System.Drawing.Color.Blue
        Me.fraCode.Location = New System.Drawing.Point(16, 387)
        Me.fraCode.Name = "fraCode"
        Me.fraCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraCode.Size = New System.Drawing.Size(425, 197)
        Me.fraCode.TabIndex = 5
        Me.fraCode.TabStop = False
        Me.fraCode.Text = " 会社 コード "
        '
        'txtCode
        '
        Me.txtCode.AcceptsReturn = True
        Me.txtCode.BackColor = System.Drawing.SystemColors.Window
        Me.txtCode.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCode.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtCode.Location = New System.Drawing.Point(32, 20)
        Me.txtCode.MaxLength = 5
        Me.txtCode.Name = "txtCode"
        Me.txtCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCode.Size = New System.Drawing.Size(71, 20)
        Me.txtCode.TabIndex = 0
        '
        'D_InK_1
        '
        Me.D_InK_1.AcceptsReturn = True
        Me.D_InK_1.BackColor = System.Drawing.SystemColors.Window
        Me.D_InK_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_InK_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_InK_1.ImeMode = System.Windows.Forms.ImeMode.On
        Me.D_InK_1.Location = New System.Drawing.Point(126, 20)
        Me.D_InK_1.MaxLength = 0
        Me.D_InK_1.Name = "D_InK_1"
        Me.D_InK_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_InK_1.Size = New System.Drawing.Size(290, 20)
        Me.D_InK_1.TabIndex = 1
        '
        'D_InK_2
        '
        Me.D_InK_2.AcceptsReturn = True
        Me.D_InK_2.BackColor = System.Drawing.SystemColors.Window
        Me.D_InK_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_InK_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_InK_2.ImeMode = System.Windows.Forms.ImeMode.On
        Me.D_InK_2.Location = New System.Drawing.Point(126, 38)
        Me.D_InK_2.MaxLength = 0
        Me.D_InK_2.Name = "D_InK_2"
        Me.D_InK_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_InK_2.Size = New System.Drawing.Size(290, 20)
        Me.D_InK_2.TabIndex = 2
        '
        'D_InK_3
        '
        Me.D_InK_3.AcceptsReturn = True
        Me.D_InK_3.BackColor = System.Drawing.SystemColors.Window
        Me.D_InK_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_InK_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_InK_3.ImeMode = System.Windows.Forms.ImeMode.On
        Me.D_InK_3.Location = New System.Drawing.Point(126, 56)
        Me.D_InK_3.MaxLength = 0
        Me.D_InK_3.Name = "D_InK_3"
        Me.D_InK_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_InK_3.Size = New System.Drawing.Size(290, 20)
        Me.D_InK_3.TabIndex = 3
        '
        'D_InK_4
        '
        Me.D_InK_4.AcceptsReturn = True
        Me.D_InK_4.BackColor = System.Drawing.SystemColors.Window
        Me.D_InK_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_InK_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_InK_4.ImeMode = System.Windows.Forms.ImeMode.On
        Me.D_InK_4.Location = New System.Drawing.Point(126, 74)
        Me.D_InK_4.MaxLength = 0
        Me.D_InK_4.Name = "D_InK_4"
        Me.D_InK_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_InK_4.Size = New System.Drawing.Size(290, 20)
        Me.D_InK_4.TabIndex = 4
        '
        'D_InK_5
        '
        Me.D_InK_5.AcceptsReturn = True
        Me.D_InK_5.BackColor = System.Drawing.SystemColors.Window
        Me.D_InK_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_InK_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_InK_5.ImeMode = System.Windows.Forms.ImeMode.On
        Me.D_InK_5.Location = New System.Drawing.Point(126, 92)
        Me.D_InK_5.MaxLength = 0
        Me.D_InK_5.Name = "D_InK_5"
        Me.D_InK_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_InK_5.Size = New System.Drawing.Size(290, 20)
        Me.D_InK_5.TabIndex = 5
        '
        'D_InK_6
        '
        Me.D_InK_6.AcceptsReturn = True
        Me.D_InK_6.BackColor = System.Drawing.SystemColors.Window
        Me.D_InK_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_InK_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_InK_6.ImeMode = System.Windows.Forms.ImeMode.On
        Me.D_InK_6.Location = New System.Drawing.Point(126, 110)
        Me.D_InK_6.MaxLength = 0
        Me.D_InK_6.Name = "D_InK_6"
        Me.D_InK_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_InK_6.Size = New System.Drawing.Size(290, 20)
        Me.D_InK_6.TabIndex = 6
        '
        'D_InK_7
        '
        Me.D_InK_7.AcceptsReturn = True
        Me.D_InK_7.BackColor = System.Drawing.SystemColors.Window
        Me.D_InK_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_InK_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_InK_7.ImeMode = System.Windows.Forms.ImeMode.On
        Me.D_InK_7.Location = New System.Drawing.Point(126, 128)
        Me.D_InK_7.MaxLength = 0
        Me.D_InK_7.Name = "D_InK_7"
        Me.D_InK_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_InK_7.Size = New System.Drawing.Size(290, 20)
        Me.D_InK_7.TabIndex = 7
        '
        'D_InK_8
        '
        Me.D_InK_8.AcceptsReturn = True
        Me.D_InK_8.BackColor = System.Drawing.SystemColors.Window
        Me.D_InK_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_InK_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_InK_8.ImeMode = System.Windows.Forms.ImeMode.On
        Me.D_InK_8.Location = New System.Drawing.Point(126, 146)
        Me.D_InK_8.MaxLength = 0
        Me.D_InK_8.Name = "D_InK_8"
        Me.D_InK_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_InK_8.Size = New System.Drawing.Size(290, 20)
        Me.D_InK_8.TabIndex = 8
        '
        'D_InK_9
        '
        Me.D_InK_9.AcceptsReturn = True
        Me.D_InK_9.BackColor = System.Drawing.SystemColors.Window
        Me.D_InK_9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_InK_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_InK_9.ImeMode = System.Windows.Forms.ImeMode.On
        Me.D_InK_9.Location = New System.Drawing.Point(126, 164)
        Me.D_InK_9.MaxLength = 0
        Me.D_InK_9.Name = "D_InK_9"
        Me.D_InK_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_InK_9.Size = New System.Drawing.Size(290, 20)
        Me.D_InK_9.TabIndex = 9
        '
        'cmdExit
        '
        Me.cmdExit.AutoSize = True
        Me.cmdExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdExit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExit.Location = New System.Drawing.Point(733, 500)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExit.Size = New System.Drawing.Size(81, 29)
        Me.cmdExit.TabIndex = 8
        Me.cmdExit.Text = "閉じる"
        Me.cmdExit.UseVisualStyleBackColor = False
        '
        'cmdRegist
        '
        Me.cmdRegist.AutoSize = True
        Me.cmdRegist.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdRegist.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRegist.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdRegist.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdRegist.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRegist.Location = New System.Drawing.Point(733, 454)
        Me.cmdRegist.Name = "cmdRegist"
        Me.cmdRegist.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRegist.Size = New System.Drawing.Size(81, 29)
        Me.cmdRegist.TabIndex = 7
        Me.cmdRegist.Text = "登  録"
        Me.cmdRegist.UseVisualStyleBackColor = False
        '
        'picPanel_2
        '
        Me.picPanel_2.BackColor = System.Drawing.Color.Transparent
        Me.picPanel_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picPanel_2.Controls.Add(Me.D_In_4)
        Me.picPanel_2.Controls.Add(Me.lblStatic_2)
        Me.picPanel_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.picPanel_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picPanel_2.Location = New System.Drawing.Point(7, 94)
        Me.picPanel_2.Name = "picPanel_2"
        Me.picPanel_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picPanel_2.Size = New System.Drawing.Size(159, 19)
        Me.picPanel_2.TabIndex = 2
        '
        'D_In_4
        '
        Me.D_In_4.AcceptsReturn = True
        Me.D_In_4.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_4.Location = New System.Drawing.Point(134, 0)
        Me.D_In_4.MaxLength = 3
        Me.D_In_4.Name = "D_In_4"
        Me.D_In_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_4.Size = New System.Drawing.Size(25, 20)
        Me.D_In_4.TabIndex = 4
        '
        'lblStatic_2
        '
        Me.lblStatic_2.AutoSize = True
        Me.lblStatic_2.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_2.Location = New System.Drawing.Point(0, 0)
        Me.lblStatic_2.Name = "lblStatic_2"
        Me.lblStatic_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_2.Size = New System.Drawing.Size(96, 13)
        Me.lblStatic_2.TabIndex = 27
        Me.lblStatic_2.Text = " 見積有効期限："
        '
        'picPanel_0
        '
        Me.picPanel_0.BackColor = System.Drawing.Color.Transparent
        Me.picPanel_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picPanel_0.Controls.Add(Me.D_In_0)
        Me.picPanel_0.Controls.Add(Me.D_In_1)
        Me.picPanel_0.Controls.Add(Me.lblStatic_0)
        Me.picPanel_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.picPanel_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picPanel_0.Location = New System.Drawing.Point(7, 14)
        Me.picPanel_0.Name = "picPanel_0"
        Me.picPanel_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picPanel_0.Size = New System.Drawing.Size(427, 38)
        Me.picPanel_0.TabIndex = 0
        '
        'D_In_0
        '
        Me.D_In_0.AcceptsReturn = True
        Me.D_In_0.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_0.Location = New System.Drawing.Point(134, 0)
        Me.D_In_0.MaxLength = 0
        Me.D_In_0.Name = "D_In_0"
        Me.D_In_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_0.Size = New System.Drawing.Size(294, 20)
        Me.D_In_0.TabIndex = 0
        '
        'D_In_1
        '
        Me.D_In_1.AcceptsReturn = True
        Me.D_In_1.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_1.Location = New System.Drawing.Point(134, 19)
        Me.D_In_1.MaxLength = 0
        Me.D_In_1.Name = "D_In_1"
        Me.D_In_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_1.Size = New System.Drawing.Size(294, 20)
        Me.D_In_1.TabIndex = 1
        '
        'lblStatic_0
        '
        Me.lblStatic_0.AutoSize = True
        Me.lblStatic_0.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_0.Location = New System.Drawing.Point(0, 12)
        Me.lblStatic_0.Name = "lblStatic_0"
        Me.lblStatic_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_0.Size = New System.Drawing.Size(86, 13)
        Me.lblStatic_0.TabIndex = 25
        Me.lblStatic_0.Text = " 納 入 場 所 ："
        '
        'picPanel_1
        '
        Me.picPanel_1.BackColor = System.Drawing.Color.Transparent
        Me.picPanel_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picPanel_1.Controls.Add(Me.D_In_2)
        Me.picPanel_1.Controls.Add(Me.D_In_3)
        Me.picPanel_1.Controls.Add(Me.lblStatic_1)
        Me.picPanel_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.picPanel_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picPanel_1.Location = New System.Drawing.Point(7, 54)
        Me.picPanel_1.Name = "picPanel_1"
        Me.picPanel_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picPanel_1.Size = New System.Drawing.Size(427, 38)
        Me.picPanel_1.TabIndex = 1
        '
        'D_In_2
        '
        Me.D_In_2.AcceptsReturn = True
        Me.D_In_2.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_2.Location = New System.Drawing.Point(134, 0)
        Me.D_In_2.MaxLength = 0
        Me.D_In_2.Name = "D_In_2"
        Me.D_In_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_2.Size = New System.Drawing.Size(294, 20)
        Me.D_In_2.TabIndex = 2
        '
        'D_In_3
        '
        Me.D_In_3.AcceptsReturn = True
        Me.D_In_3.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_3.Location = New System.Drawing.Point(134, 19)
        Me.D_In_3.MaxLength = 0
        Me.D_In_3.Name = "D_In_3"
        Me.D_In_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_3.Size = New System.Drawing.Size(294, 20)
        Me.D_In_3.TabIndex = 3
        '
        'lblStatic_1
        '
        Me.lblStatic_1.AutoSize = True
        Me.lblStatic_1.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_1.Location = New System.Drawing.Point(0, 12)
        Me.lblStatic_1.Name = "lblStatic_1"
        Me.lblStatic_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_1.Size = New System.Drawing.Size(86, 13)
        Me.lblStatic_1.TabIndex = 26
        Me.lblStatic_1.Text = " 荷 造 運 賃 ："
        '
        'picPanel_3
        '
        Me.picPanel_3.BackColor = System.Drawing.Color.Transparent
        Me.picPanel_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picPanel_3.Controls.Add(Me.D_In_5)
        Me.picPanel_3.Controls.Add(Me.D_In_6)
        Me.picPanel_3.Controls.Add(Me.lblStatic_3)
        Me.picPanel_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.picPanel_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picPanel_3.Location = New System.Drawing.Point(7, 114)
        Me.picPanel_3.Name = "picPanel_3"
        Me.picPanel_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picPanel_3.Size = New System.Drawing.Size(427, 38)
        Me.picPanel_3.TabIndex = 3
        '
        'D_In_5
        '
        Me.D_In_5.AcceptsReturn = True
        Me.D_In_5.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_5.Location = New System.Drawing.Point(134, 0)
        Me.D_In_5.MaxLength = 0
        Me.D_In_5.Name = "D_In_5"
        Me.D_In_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_5.Size = New System.Drawing.Size(294, 20)
        Me.D_In_5.TabIndex = 5
        '
        'D_In_6
        '
        Me.D_In_6.AcceptsReturn = True
        Me.D_In_6.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_6.Location = New System.Drawing.Point(134, 19)
        Me.D_In_6.MaxLength = 0
        Me.D_In_6.Name = "D_In_6"
        Me.D_In_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_6.Size = New System.Drawing.Size(294, 20)
        Me.D_In_6.TabIndex = 6
        '
        'lblStatic_3
        '
        Me.lblStatic_3.AutoSize = True
        Me.lblStatic_3.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_3.Location = New System.Drawing.Point(0, 12)
        Me.lblStatic_3.Name = "lblStatic_3"
        Me.lblStatic_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_3.Size = New System.Drawing.Size(86, 13)
        Me.lblStatic_3.TabIndex = 28
        Me.lblStatic_3.Text = " 見 積 条 件 ："
        '
        'picPanel_4
        '
        Me.picPanel_4.AutoSize = True
        Me.picPanel_4.BackColor = System.Drawing.Color.Transparent
        Me.picPanel_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picPanel_4.Controls.Add(Me.cmdPatRead)
        Me.picPanel_4.Controls.Add(Me.txtDummy)
        Me.picPanel_4.Controls.Add(Me.lblStyle_8)
        Me.picPanel_4.Controls.Add(Me.lblStyle_7)
        Me.picPanel_4.Controls.Add(Me.lblStyle_6)
        Me.picPanel_4.Controls.Add(Me.lblStyle_5)
        Me.picPanel_4.Controls.Add(Me.lblStyle_4)
        Me.picPanel_4.Controls.Add(Me.lblStyle_3)
        Me.picPanel_4.Controls.Add(Me.lblStyle_2)
        Me.picPanel_4.Controls.Add(Me.lblStyle_1)
        Me.picPanel_4.Controls.Add(Me.lblStyle_0)
        Me.picPanel_4.Controls.Add(Me.lblFontStyle)
        Me.picPanel_4.Controls.Add(Me.lblPtn)
        Me.picPanel_4.Controls.Add(Me.cmdEdit)
        Me.picPanel_4.Controls.Add(Me.cboPtn)
        Me.picPanel_4.Controls.Add(Me.D_In_15)
        Me.picPanel_4.Controls.Add(Me.D_In_14)
        Me.picPanel_4.Controls.Add(Me.D_In_13)
        Me.picPanel_4.Controls.Add(Me.D_In_12)
        Me.picPanel_4.Controls.Add(Me.D_In_11)
        Me.picPanel_4.Controls.Add(Me.D_In_10)
        Me.picPanel_4.Controls.Add(Me.D_In_9)
        Me.picPanel_4.Controls.Add(Me.D_In_7)
        Me.picPanel_4.Controls.Add(Me.D_In_8)
        Me.picPanel_4.Controls.Add(Me.lblHelpS)
        Me.picPanel_4.Controls.Add(Me.lblStatic_4)
        Me.picPanel_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.picPanel_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picPanel_4.Location = New System.Drawing.Point(8, 154)
        Me.picPanel_4.Name = "picPanel_4"
        Me.picPanel_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picPanel_4.Size = New System.Drawing.Size(836, 227)
        Me.picPanel_4.TabIndex = 4
        '
        'txtDummy
        '
        Me.txtDummy.Location = New System.Drawing.Point(753, 12)
        Me.txtDummy.Name = "txtDummy"
        Me.txtDummy.Size = New System.Drawing.Size(11, 20)
        Me.txtDummy.TabIndex = 25
        Me.txtDummy.Visible = False
        '
        'lblStyle_8
        '
        Me.lblStyle_8.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lblStyle_8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStyle_8.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStyle_8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStyle_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStyle_8.Location = New System.Drawing.Point(780, 200)
        Me.lblStyle_8.Name = "lblStyle_8"
        Me.lblStyle_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStyle_8.Size = New System.Drawing.Size(42, 20)
        Me.lblStyle_8.TabIndex = 26
        Me.lblStyle_8.Text = "変更"
        Me.lblStyle_8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStyle_7
        '
        Me.lblStyle_7.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lblStyle_7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStyle_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStyle_7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStyle_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStyle_7.Location = New System.Drawing.Point(780, 180)
        Me.lblStyle_7.Name = "lblStyle_7"
        Me.lblStyle_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStyle_7.Size = New System.Drawing.Size(42, 20)
        Me.lblStyle_7.TabIndex = 25
        Me.lblStyle_7.Text = "変更"
        Me.lblStyle_7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStyle_6
        '
        Me.lblStyle_6.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lblStyle_6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStyle_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStyle_6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStyle_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStyle_6.Location = New System.Drawing.Point(780, 160)
        Me.lblStyle_6.Name = "lblStyle_6"
        Me.lblStyle_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStyle_6.Size = New System.Drawing.Size(42, 20)
        Me.lblStyle_6.TabIndex = 24
        Me.lblStyle_6.Text = "変更"
        Me.lblStyle_6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStyle_5
        '
        Me.lblStyle_5.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lblStyle_5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStyle_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStyle_5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStyle_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStyle_5.Location = New System.Drawing.Point(780, 140)
        Me.lblStyle_5.Name = "lblStyle_5"
        Me.lblStyle_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStyle_5.Size = New System.Drawing.Size(42, 20)
        Me.lblStyle_5.TabIndex = 23
        Me.lblStyle_5.Text = "変更"
        Me.lblStyle_5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStyle_4
        '
        Me.lblStyle_4.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lblStyle_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStyle_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStyle_4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStyle_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStyle_4.Location = New System.Drawing.Point(780, 120)
        Me.lblStyle_4.Name = "lblStyle_4"
        Me.lblStyle_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStyle_4.Size = New System.Drawing.Size(42, 20)
        Me.lblStyle_4.TabIndex = 22
        Me.lblStyle_4.Text = "変更"
        Me.lblStyle_4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStyle_3
        '
        Me.lblStyle_3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lblStyle_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStyle_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStyle_3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStyle_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStyle_3.Location = New System.Drawing.Point(780, 100)
        Me.lblStyle_3.Name = "lblStyle_3"
        Me.lblStyle_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStyle_3.Size = New System.Drawing.Size(42, 20)
        Me.lblStyle_3.TabIndex = 21
        Me.lblStyle_3.Text = "変更"
        Me.lblStyle_3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStyle_2
        '
        Me.lblStyle_2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lblStyle_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStyle_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStyle_2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStyle_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStyle_2.Location = New System.Drawing.Point(780, 80)
        Me.lblStyle_2.Name = "lblStyle_2"
        Me.lblStyle_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStyle_2.Size = New System.Drawing.Size(42, 20)
        Me.lblStyle_2.TabIndex = 20
        Me.lblStyle_2.Text = "変更"
        Me.lblStyle_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStyle_1
        '
        Me.lblStyle_1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lblStyle_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStyle_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStyle_1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStyle_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStyle_1.Location = New System.Drawing.Point(780, 60)
        Me.lblStyle_1.Name = "lblStyle_1"
        Me.lblStyle_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStyle_1.Size = New System.Drawing.Size(42, 20)
        Me.lblStyle_1.TabIndex = 19
        Me.lblStyle_1.Text = "変更"
        Me.lblStyle_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStyle_0
        '
        Me.lblStyle_0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.lblStyle_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStyle_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStyle_0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStyle_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStyle_0.Location = New System.Drawing.Point(780, 40)
        Me.lblStyle_0.Name = "lblStyle_0"
        Me.lblStyle_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStyle_0.Size = New System.Drawing.Size(42, 20)
        Me.lblStyle_0.TabIndex = 18
        Me.lblStyle_0.Text = "変更"
        Me.lblStyle_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblFontStyle
        '
        Me.lblFontStyle.AutoSize = True
        Me.lblFontStyle.BackColor = System.Drawing.Color.Transparent
        Me.lblFontStyle.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFontStyle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFontStyle.Location = New System.Drawing.Point(772, 6)
        Me.lblFontStyle.Name = "lblFontStyle"
        Me.lblFontStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFontStyle.Size = New System.Drawing.Size(57, 26)
        Me.lblFontStyle.TabIndex = 51
        Me.lblFontStyle.Text = "文字の色" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "スタイル"
        '
        'lblPtn
        '
        Me.lblPtn.AutoSize = True
        Me.lblPtn.BackColor = System.Drawing.Color.Transparent
        Me.lblPtn.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPtn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPtn.Location = New System.Drawing.Point(9, 40)
        Me.lblPtn.Name = "lblPtn"
        Me.lblPtn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPtn.Size = New System.Drawing.Size(78, 13)
        Me.lblPtn.TabIndex = 49
        Me.lblPtn.Text = " パターン選択"
        '
        'cmdEdit
        '
        Me.cmdEdit.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEdit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdEdit.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEdit.Location = New System.Drawing.Point(23, 100)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEdit.Size = New System.Drawing.Size(75, 29)
        Me.cmdEdit.TabIndex = 8
        Me.cmdEdit.Text = "内容編集"
        Me.cmdEdit.UseVisualStyleBackColor = False
        '
        'cboPtn
        '
        Me.cboPtn.BackColor = System.Drawing.SystemColors.Window
        Me.cboPtn.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboPtn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPtn.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboPtn.Location = New System.Drawing.Point(23, 56)
        Me.cboPtn.Name = "cboPtn"
        Me.cboPtn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboPtn.Size = New System.Drawing.Size(105, 21)
        Me.cboPtn.TabIndex = 7
        '
        'D_In_15
        '
        Me.D_In_15.AcceptsReturn = True
        Me.D_In_15.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_15.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_15.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_15.Location = New System.Drawing.Point(134, 200)
        Me.D_In_15.MaxLength = 0
        Me.D_In_15.Name = "D_In_15"
        Me.D_In_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_15.Size = New System.Drawing.Size(640, 20)
        Me.D_In_15.TabIndex = 17
        '
        'D_In_14
        '
        Me.D_In_14.AcceptsReturn = True
        Me.D_In_14.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_14.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_14.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_14.Location = New System.Drawing.Point(134, 180)
        Me.D_In_14.MaxLength = 0
        Me.D_In_14.Name = "D_In_14"
        Me.D_In_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_14.Size = New System.Drawing.Size(640, 20)
        Me.D_In_14.TabIndex = 16
        '
        'D_In_13
        '
        Me.D_In_13.AcceptsReturn = True
        Me.D_In_13.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_13.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_13.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_13.Location = New System.Drawing.Point(134, 160)
        Me.D_In_13.MaxLength = 0
        Me.D_In_13.Name = "D_In_13"
        Me.D_In_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_13.Size = New System.Drawing.Size(640, 20)
        Me.D_In_13.TabIndex = 15
        '
        'D_In_12
        '
        Me.D_In_12.AcceptsReturn = True
        Me.D_In_12.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_12.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_12.Location = New System.Drawing.Point(134, 140)
        Me.D_In_12.MaxLength = 0
        Me.D_In_12.Name = "D_In_12"
        Me.D_In_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_12.Size = New System.Drawing.Size(640, 20)
        Me.D_In_12.TabIndex = 14
        '
        'D_In_11
        '
        Me.D_In_11.AcceptsReturn = True
        Me.D_In_11.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_11.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_11.Location = New System.Drawing.Point(134, 120)
        Me.D_In_11.MaxLength = 0
        Me.D_In_11.Name = "D_In_11"
        Me.D_In_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_11.Size = New System.Drawing.Size(640, 20)
        Me.D_In_11.TabIndex = 13
        '
        'D_In_10
        '
        Me.D_In_10.AcceptsReturn = True
        Me.D_In_10.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_10.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_10.Location = New System.Drawing.Point(134, 100)
        Me.D_In_10.MaxLength = 0
        Me.D_In_10.Name = "D_In_10"
        Me.D_In_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_10.Size = New System.Drawing.Size(640, 20)
        Me.D_In_10.TabIndex = 12
        '
        'D_In_9
        '
        Me.D_In_9.AcceptsReturn = True
        Me.D_In_9.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_9.Location = New System.Drawing.Point(134, 80)
        Me.D_In_9.MaxLength = 0
        Me.D_In_9.Name = "D_In_9"
        Me.D_In_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_9.Size = New System.Drawing.Size(640, 20)
        Me.D_In_9.TabIndex = 11
        '
        'D_In_7
        '
        Me.D_In_7.AcceptsReturn = True
        Me.D_In_7.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_7.Location = New System.Drawing.Point(134, 40)
        Me.D_In_7.MaxLength = 0
        Me.D_In_7.Name = "D_In_7"
        Me.D_In_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_7.Size = New System.Drawing.Size(640, 20)
        Me.D_In_7.TabIndex = 9
        '
        'D_In_8
        '
        Me.D_In_8.AcceptsReturn = True
        Me.D_In_8.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_8.Location = New System.Drawing.Point(134, 60)
        Me.D_In_8.MaxLength = 0
        Me.D_In_8.Name = "D_In_8"
        Me.D_In_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_8.Size = New System.Drawing.Size(640, 20)
        Me.D_In_8.TabIndex = 10
        '
        'lblHelpS
        '
        Me.lblHelpS.BackColor = System.Drawing.Color.Transparent
        Me.lblHelpS.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHelpS.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHelpS.ForeColor = System.Drawing.Color.Blue
        Me.lblHelpS.Location = New System.Drawing.Point(140, 6)
        Me.lblHelpS.Name = "lblHelpS"
        Me.lblHelpS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHelpS.Size = New System.Drawing.Size(607, 31)
        Me.lblHelpS.TabIndex = 47
        Me.lblHelpS.Text = "Label1"
        '
        'lblStatic_4
        '
        Me.lblStatic_4.AutoSize = True
        Me.lblStatic_4.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_4.Location = New System.Drawing.Point(0, 0)
        Me.lblStatic_4.Name = "lblStatic_4"
        Me.lblStatic_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_4.Size = New System.Drawing.Size(78, 13)
        Me.lblStatic_4.TabIndex = 29
        Me.lblStatic_4.Text = " 備　　   考 ："
        '
        'picPanel_5
        '
        Me.picPanel_5.BackColor = System.Drawing.Color.Transparent
        Me.picPanel_5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picPanel_5.Controls.Add(Me.lblStatic_5)
        Me.picPanel_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.picPanel_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picPanel_5.Location = New System.Drawing.Point(164, 94)
        Me.picPanel_5.Name = "picPanel_5"
        Me.picPanel_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picPanel_5.Size = New System.Drawing.Size(29, 19)
        Me.picPanel_5.TabIndex = 23
        '
        'lblStatic_5
        '
        Me.lblStatic_5.AutoSize = True
        Me.lblStatic_5.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_5.Location = New System.Drawing.Point(-2, 1)
        Me.lblStatic_5.Name = "lblStatic_5"
        Me.lblStatic_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_5.Size = New System.Drawing.Size(24, 13)
        Me.lblStatic_5.TabIndex = 31
        Me.lblStatic_5.Text = " 日"
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo.Location = New System.Drawing.Point(434, 540)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(513, 14)
        Me.lblInfo.TabIndex = 24
        '
        'dgView
        '
        Me.dgView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgView.Location = New System.Drawing.Point(754, 41)
        Me.dgView.Name = "dgView"
        Me.dgView.RowTemplate.Height = 21
        Me.dgView.Size = New System.Drawing.Size(43, 54)
        Me.dgView.TabIndex = 25
        Me.dgView.Visible = False
        '
        'lblComent
        '
        Me.lblComent.AutoSize = True
        Me.lblComent.ForeColor = System.Drawing.Color.Magenta
        Me.lblComent.Location = New System.Drawing.Point(464, 519)
        Me.lblComent.Name = "lblComent"
        Me.lblComent.Size = New System.Drawing.Size(215, 52)
        Me.lblComent.TabIndex = 26
        Me.lblComent.Text = "※設定した会社コードは、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　［換気計算書表" & _
            "紙］、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　［申請用プラン図］、［客先用プラ" & _
            "ン図］" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "の会社名 にも反映されます。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'frmSyoki
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.CancelButton = Me.cmdExit
        Me.ClientSize = New System.Drawing.Size(844, 589)
        Me.Controls.Add(Me.lblComent)
        Me.Controls.Add(Me.dgView)
        Me.Controls.Add(Me.fraHyoshi)
        Me.Controls.Add(Me.fraCode)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdRegist)
        Me.Controls.Add(Me.picPanel_2)
        Me.Controls.Add(Me.picPanel_0)
        Me.Controls.Add(Me.picPanel_1)
        Me.Controls.Add(Me.picPanel_3)
        Me.Controls.Add(Me.picPanel_4)
        Me.Controls.Add(Me.picPanel_5)
        Me.Controls.Add(Me.lblInfo)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(4, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSyoki"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "見積表紙登録"
        Me.fraHyoshi.ResumeLayout(False)
        Me.fraCode.ResumeLayout(False)
        Me.fraCode.PerformLayout()
        Me.picPanel_2.ResumeLayout(False)
        Me.picPanel_2.PerformLayout()
        Me.picPanel_0.ResumeLayout(False)
        Me.picPanel_0.PerformLayout()
        Me.picPanel_1.ResumeLayout(False)
        Me.picPanel_1.PerformLayout()
        Me.picPanel_3.ResumeLayout(False)
        Me.picPanel_3.PerformLayout()
        Me.picPanel_4.ResumeLayout(False)
        Me.picPanel_4.PerformLayout()
        Me.picPanel_5.ResumeLayout(False)
        Me.picPanel_5.PerformLayout()
        CType(Me.dgView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

	End Sub
#End Region 
End Class
