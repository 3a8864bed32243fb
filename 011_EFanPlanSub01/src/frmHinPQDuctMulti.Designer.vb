Partial Class frmHinPQDuctMulti
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナーで生成されたコード "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lstNotchOnOff = New System.Windows.Forms.ListBox()
        Me.cboNotch = New System.Windows.Forms.ComboBox()
        Me.cmdCalc_9 = New System.Windows.Forms.Button()
        Me.cmdCalc_8 = New System.Windows.Forms.Button()
        Me.cmdCalc_7 = New System.Windows.Forms.Button()
        Me.cmdCalc_6 = New System.Windows.Forms.Button()
        Me.cmdCalc_5 = New System.Windows.Forms.Button()
        Me.cmdCalc_4 = New System.Windows.Forms.Button()
        Me.cmdCalc_3 = New System.Windows.Forms.Button()
        Me.flexDuctCalc = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmdSA = New System.Windows.Forms.Button()
        Me.cmdRA = New System.Windows.Forms.Button()
        Me.cmdCalc_2 = New System.Windows.Forms.Button()
        Me.cmdCalc_1 = New System.Windows.Forms.Button()
        Me.txtInput_12 = New System.Windows.Forms.TextBox()
        Me.txtCalQ = New System.Windows.Forms.TextBox()
        Me.cmdCalc_0 = New System.Windows.Forms.Button()
        Me.txtInput_11 = New System.Windows.Forms.TextBox()
        Me.txtInput_10 = New System.Windows.Forms.TextBox()
        Me.txtInput_9 = New System.Windows.Forms.TextBox()
        Me.txtInput_8 = New System.Windows.Forms.TextBox()
        Me.cboSyu_2 = New System.Windows.Forms.ComboBox()
        Me.picPQ = New System.Windows.Forms.PictureBox()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdApply = New System.Windows.Forms.Button()
        Me.lblStatic_10 = New System.Windows.Forms.Label()
        Me.lblStatic_15 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblStatic_14 = New System.Windows.Forms.Label()
        Me.lblP1 = New System.Windows.Forms.Label()
        Me.lblQ1 = New System.Windows.Forms.Label()
        Me.lblFDHinban = New System.Windows.Forms.Label()
        Me.lblHinban = New System.Windows.Forms.Label()
        Me.lblKiki = New System.Windows.Forms.Label()
        Me.lblStatic_12 = New System.Windows.Forms.Label()
        Me.lblStatic_11 = New System.Windows.Forms.Label()
        Me.lblStatic_9 = New System.Windows.Forms.Label()
        Me.lblStatic_8 = New System.Windows.Forms.Label()
        Me.lblStatic_7 = New System.Windows.Forms.Label()
        Me.lblStatic_6 = New System.Windows.Forms.Label()
        Me.lblStatic_5 = New System.Windows.Forms.Label()
        Me.lblStatic_4 = New System.Windows.Forms.Label()
        Me.lblStatic_3 = New System.Windows.Forms.Label()
        Me.lblStatic_2 = New System.Windows.Forms.Label()
        Me.lblStatic_1 = New System.Windows.Forms.Label()
        Me.lblStatic_0 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.txtZetaA2 = New System.Windows.Forms.TextBox()
        Me.txtZetaA1 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtRoom_1 = New System.Windows.Forms.TextBox()
        Me.lblGhinban_1 = New System.Windows.Forms.Label()
        Me.lblStatic_17 = New System.Windows.Forms.Label()
        Me.cboGril_0 = New System.Windows.Forms.ComboBox()
        Me.cboGril_1 = New System.Windows.Forms.ComboBox()
        Me.txtRoom_0 = New System.Windows.Forms.TextBox()
        Me.lblGhinban_0 = New System.Windows.Forms.Label()
        Me.lblStatic_22 = New System.Windows.Forms.Label()
        Me.txtInput_3 = New System.Windows.Forms.TextBox()
        Me.txtInput_7 = New System.Windows.Forms.TextBox()
        Me.lblStatic_21 = New System.Windows.Forms.Label()
        Me.txtInput_2 = New System.Windows.Forms.TextBox()
        Me.txtInput_6 = New System.Windows.Forms.TextBox()
        Me.lblStatic_20 = New System.Windows.Forms.Label()
        Me.txtInput_1 = New System.Windows.Forms.TextBox()
        Me.txtInput_5 = New System.Windows.Forms.TextBox()
        Me.lblStatic_19 = New System.Windows.Forms.Label()
        Me.txtInput_0 = New System.Windows.Forms.TextBox()
        Me.txtInput_4 = New System.Windows.Forms.TextBox()
        Me.lblStatic_18 = New System.Windows.Forms.Label()
        Me.cboSyu_0 = New System.Windows.Forms.ComboBox()
        Me.cboSyu_1 = New System.Windows.Forms.ComboBox()
        Me.lblStatic_16 = New System.Windows.Forms.Label()
        Me.lblDummy = New System.Windows.Forms.Label()
        Me.lstSyurui = New System.Windows.Forms.ListBox()
        Me.chkNonUse = New System.Windows.Forms.CheckBox()
        Me.chkKikiListPes = New System.Windows.Forms.CheckBox()
        Me.txtDeb = New System.Windows.Forms.TextBox()
        Me.txtZeta = New System.Windows.Forms.TextBox()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.lblP = New System.Windows.Forms.Label()
        CType(Me.flexDuctCalc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picPQ, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstNotchOnOff
        '
        Me.lstNotchOnOff.FormattingEnabled = True
        Me.lstNotchOnOff.ItemHeight = 12
        Me.lstNotchOnOff.Location = New System.Drawing.Point(219, 15)
        Me.lstNotchOnOff.Name = "lstNotchOnOff"
        Me.lstNotchOnOff.Size = New System.Drawing.Size(32, 28)
        Me.lstNotchOnOff.TabIndex = 83
        Me.lstNotchOnOff.Visible = False
        '
        'cboNotch
        '
        Me.cboNotch.FormattingEnabled = True
        Me.cboNotch.Location = New System.Drawing.Point(155, 21)
        Me.cboNotch.Name = "cboNotch"
        Me.cboNotch.Size = New System.Drawing.Size(48, 20)
        Me.cboNotch.TabIndex = 82
        Me.cboNotch.Visible = False
        '
        'cmdCalc_9
        '
        Me.cmdCalc_9.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdCalc_9.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCalc_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCalc_9.Location = New System.Drawing.Point(440, 674)
        Me.cmdCalc_9.Name = "cmdCalc_9"
        Me.cmdCalc_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCalc_9.Size = New System.Drawing.Size(104, 25)
        Me.cmdCalc_9.TabIndex = 30
        Me.cmdCalc_9.Text = "強ﾉｯﾁ　計算開始"
        Me.cmdCalc_9.UseVisualStyleBackColor = False
        '
        'cmdCalc_8
        '
        Me.cmdCalc_8.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdCalc_8.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCalc_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCalc_8.Location = New System.Drawing.Point(440, 643)
        Me.cmdCalc_8.Name = "cmdCalc_8"
        Me.cmdCalc_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCalc_8.Size = New System.Drawing.Size(104, 25)
        Me.cmdCalc_8.TabIndex = 29
        Me.cmdCalc_8.Text = "強ﾉｯﾁ　計算開始"
        Me.cmdCalc_8.UseVisualStyleBackColor = False
        '
        'cmdCalc_7
        '
        Me.cmdCalc_7.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdCalc_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCalc_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCalc_7.Location = New System.Drawing.Point(440, 608)
        Me.cmdCalc_7.Name = "cmdCalc_7"
        Me.cmdCalc_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCalc_7.Size = New System.Drawing.Size(104, 25)
        Me.cmdCalc_7.TabIndex = 28
        Me.cmdCalc_7.Text = "強ﾉｯﾁ　計算開始"
        Me.cmdCalc_7.UseVisualStyleBackColor = False
        '
        'cmdCalc_6
        '
        Me.cmdCalc_6.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdCalc_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCalc_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCalc_6.Location = New System.Drawing.Point(325, 674)
        Me.cmdCalc_6.Name = "cmdCalc_6"
        Me.cmdCalc_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCalc_6.Size = New System.Drawing.Size(104, 25)
        Me.cmdCalc_6.TabIndex = 27
        Me.cmdCalc_6.Text = "強ﾉｯﾁ　計算開始"
        Me.cmdCalc_6.UseVisualStyleBackColor = False
        '
        'cmdCalc_5
        '
        Me.cmdCalc_5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdCalc_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCalc_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCalc_5.Location = New System.Drawing.Point(325, 643)
        Me.cmdCalc_5.Name = "cmdCalc_5"
        Me.cmdCalc_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCalc_5.Size = New System.Drawing.Size(104, 25)
        Me.cmdCalc_5.TabIndex = 26
        Me.cmdCalc_5.Text = "強ﾉｯﾁ　計算開始"
        Me.cmdCalc_5.UseVisualStyleBackColor = False
        '
        'cmdCalc_4
        '
        Me.cmdCalc_4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdCalc_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCalc_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCalc_4.Location = New System.Drawing.Point(325, 608)
        Me.cmdCalc_4.Name = "cmdCalc_4"
        Me.cmdCalc_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCalc_4.Size = New System.Drawing.Size(104, 25)
        Me.cmdCalc_4.TabIndex = 25
        Me.cmdCalc_4.Text = "強ﾉｯﾁ　計算開始"
        Me.cmdCalc_4.UseVisualStyleBackColor = False
        '
        'cmdCalc_3
        '
        Me.cmdCalc_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdCalc_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCalc_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCalc_3.Location = New System.Drawing.Point(325, 574)
        Me.cmdCalc_3.Name = "cmdCalc_3"
        Me.cmdCalc_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCalc_3.Size = New System.Drawing.Size(104, 25)
        Me.cmdCalc_3.TabIndex = 24
        Me.cmdCalc_3.Text = "強ﾉｯﾁ　計算開始"
        Me.cmdCalc_3.UseVisualStyleBackColor = False
        '
        'flexDuctCalc
        '
        Me.flexDuctCalc.ColumnInfo = "6,2,0,0,0,80,Columns:0{Width:67;}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Width:100;}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Width:50;}" & Global.Microsoft.VisualBasic.ChrW(9) & "3{Width:60;}" & Global.Microsoft.VisualBasic.ChrW(9) & "4{W" & _
            "idth:60;}" & Global.Microsoft.VisualBasic.ChrW(9) & "5{Width:60;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flexDuctCalc.Location = New System.Drawing.Point(440, 10)
        Me.flexDuctCalc.Name = "flexDuctCalc"
        Me.flexDuctCalc.Rows.Count = 35
        Me.flexDuctCalc.Rows.DefaultSize = 16
        Me.flexDuctCalc.Size = New System.Drawing.Size(450, 550)
        Me.flexDuctCalc.TabIndex = 81
        '
        'cmdSA
        '
        Me.cmdSA.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSA.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSA.Location = New System.Drawing.Point(61, 470)
        Me.cmdSA.Name = "cmdSA"
        Me.cmdSA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSA.Size = New System.Drawing.Size(38, 25)
        Me.cmdSA.TabIndex = 34
        Me.cmdSA.Text = "給気"
        Me.cmdSA.UseVisualStyleBackColor = False
        '
        'cmdRA
        '
        Me.cmdRA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cmdRA.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRA.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRA.Location = New System.Drawing.Point(17, 470)
        Me.cmdRA.Name = "cmdRA"
        Me.cmdRA.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRA.Size = New System.Drawing.Size(38, 25)
        Me.cmdRA.TabIndex = 33
        Me.cmdRA.Text = "排気"
        Me.cmdRA.UseVisualStyleBackColor = False
        '
        'cmdCalc_2
        '
        Me.cmdCalc_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdCalc_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCalc_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCalc_2.Location = New System.Drawing.Point(325, 543)
        Me.cmdCalc_2.Name = "cmdCalc_2"
        Me.cmdCalc_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCalc_2.Size = New System.Drawing.Size(104, 25)
        Me.cmdCalc_2.TabIndex = 23
        Me.cmdCalc_2.Text = "弱ﾉｯﾁ　計算開始"
        Me.cmdCalc_2.UseVisualStyleBackColor = False
        Me.cmdCalc_2.Visible = False
        '
        'cmdCalc_1
        '
        Me.cmdCalc_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdCalc_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCalc_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCalc_1.Location = New System.Drawing.Point(325, 509)
        Me.cmdCalc_1.Name = "cmdCalc_1"
        Me.cmdCalc_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCalc_1.Size = New System.Drawing.Size(104, 25)
        Me.cmdCalc_1.TabIndex = 22
        Me.cmdCalc_1.Text = "中ﾉｯﾁ　計算開始"
        Me.cmdCalc_1.UseVisualStyleBackColor = False
        Me.cmdCalc_1.Visible = False
        '
        'txtInput_12
        '
        Me.txtInput_12.AcceptsReturn = True
        Me.txtInput_12.BackColor = System.Drawing.SystemColors.Window
        Me.txtInput_12.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInput_12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInput_12.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtInput_12.Location = New System.Drawing.Point(391, 409)
        Me.txtInput_12.MaxLength = 0
        Me.txtInput_12.Name = "txtInput_12"
        Me.txtInput_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInput_12.Size = New System.Drawing.Size(38, 19)
        Me.txtInput_12.TabIndex = 31
        Me.txtInput_12.Visible = False
        '
        'txtCalQ
        '
        Me.txtCalQ.AcceptsReturn = True
        Me.txtCalQ.BackColor = System.Drawing.SystemColors.Window
        Me.txtCalQ.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCalQ.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCalQ.Location = New System.Drawing.Point(391, 433)
        Me.txtCalQ.MaxLength = 0
        Me.txtCalQ.Name = "txtCalQ"
        Me.txtCalQ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCalQ.Size = New System.Drawing.Size(38, 19)
        Me.txtCalQ.TabIndex = 32
        Me.txtCalQ.Text = "Text1"
        Me.txtCalQ.Visible = False
        '
        'cmdCalc_0
        '
        Me.cmdCalc_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdCalc_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCalc_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCalc_0.Location = New System.Drawing.Point(325, 475)
        Me.cmdCalc_0.Name = "cmdCalc_0"
        Me.cmdCalc_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCalc_0.Size = New System.Drawing.Size(104, 25)
        Me.cmdCalc_0.TabIndex = 21
        Me.cmdCalc_0.Text = "強ﾉｯﾁ　計算開始"
        Me.cmdCalc_0.UseVisualStyleBackColor = False
        '
        'txtInput_11
        '
        Me.txtInput_11.AcceptsReturn = True
        Me.txtInput_11.BackColor = System.Drawing.SystemColors.Window
        Me.txtInput_11.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInput_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInput_11.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtInput_11.Location = New System.Drawing.Point(202, 442)
        Me.txtInput_11.MaxLength = 0
        Me.txtInput_11.Name = "txtInput_11"
        Me.txtInput_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInput_11.Size = New System.Drawing.Size(41, 19)
        Me.txtInput_11.TabIndex = 18
        '
        'txtInput_10
        '
        Me.txtInput_10.AcceptsReturn = True
        Me.txtInput_10.BackColor = System.Drawing.SystemColors.Window
        Me.txtInput_10.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInput_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInput_10.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtInput_10.Location = New System.Drawing.Point(81, 442)
        Me.txtInput_10.MaxLength = 0
        Me.txtInput_10.Name = "txtInput_10"
        Me.txtInput_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInput_10.Size = New System.Drawing.Size(41, 19)
        Me.txtInput_10.TabIndex = 17
        '
        'txtInput_9
        '
        Me.txtInput_9.AcceptsReturn = True
        Me.txtInput_9.BackColor = System.Drawing.SystemColors.Window
        Me.txtInput_9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInput_9.Enabled = False
        Me.txtInput_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInput_9.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtInput_9.Location = New System.Drawing.Point(334, 435)
        Me.txtInput_9.MaxLength = 0
        Me.txtInput_9.Name = "txtInput_9"
        Me.txtInput_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInput_9.Size = New System.Drawing.Size(41, 19)
        Me.txtInput_9.TabIndex = 20
        '
        'txtInput_8
        '
        Me.txtInput_8.AcceptsReturn = True
        Me.txtInput_8.BackColor = System.Drawing.SystemColors.Window
        Me.txtInput_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInput_8.Enabled = False
        Me.txtInput_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInput_8.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtInput_8.Location = New System.Drawing.Point(334, 416)
        Me.txtInput_8.MaxLength = 0
        Me.txtInput_8.Name = "txtInput_8"
        Me.txtInput_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInput_8.Size = New System.Drawing.Size(41, 19)
        Me.txtInput_8.TabIndex = 19
        '
        'cboSyu_2
        '
        Me.cboSyu_2.BackColor = System.Drawing.SystemColors.Window
        Me.cboSyu_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSyu_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSyu_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSyu_2.Location = New System.Drawing.Point(79, 416)
        Me.cboSyu_2.Name = "cboSyu_2"
        Me.cboSyu_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSyu_2.Size = New System.Drawing.Size(167, 20)
        Me.cboSyu_2.TabIndex = 16
        '
        'picPQ
        '
        Me.picPQ.BackColor = System.Drawing.Color.White
        Me.picPQ.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picPQ.Cursor = System.Windows.Forms.Cursors.Default
        Me.picPQ.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picPQ.Location = New System.Drawing.Point(17, 501)
        Me.picPQ.Name = "picPQ"
        Me.picPQ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picPQ.Size = New System.Drawing.Size(288, 190)
        Me.picPQ.TabIndex = 47
        Me.picPQ.TabStop = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(781, 650)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(78, 25)
        Me.cmdCancel.TabIndex = 32
        Me.cmdCancel.Text = "ｷｬﾝｾﾙ"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdApply
        '
        Me.cmdApply.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdApply.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdApply.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdApply.Location = New System.Drawing.Point(693, 650)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdApply.Size = New System.Drawing.Size(78, 25)
        Me.cmdApply.TabIndex = 31
        Me.cmdApply.Text = "適用(&A)"
        Me.cmdApply.UseVisualStyleBackColor = False
        '
        'lblStatic_10
        '
        Me.lblStatic_10.AutoSize = True
        Me.lblStatic_10.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_10.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_10.ForeColor = System.Drawing.Color.Blue
        Me.lblStatic_10.Location = New System.Drawing.Point(217, 395)
        Me.lblStatic_10.Name = "lblStatic_10"
        Me.lblStatic_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_10.Size = New System.Drawing.Size(169, 12)
        Me.lblStatic_10.TabIndex = 78
        Me.lblStatic_10.Text = "※ﾀﾞｸﾄ材料は現地手配願います。"
        '
        'lblStatic_15
        '
        Me.lblStatic_15.AutoSize = True
        Me.lblStatic_15.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_15.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_15.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_15.Location = New System.Drawing.Point(818, 604)
        Me.lblStatic_15.Name = "lblStatic_15"
        Me.lblStatic_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_15.Size = New System.Drawing.Size(21, 13)
        Me.lblStatic_15.TabIndex = 75
        Me.lblStatic_15.Text = "Pa"
        '
        'lblStatic_14
        '
        Me.lblStatic_14.AutoSize = True
        Me.lblStatic_14.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_14.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_14.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_14.Location = New System.Drawing.Point(818, 584)
        Me.lblStatic_14.Name = "lblStatic_14"
        Me.lblStatic_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_14.Size = New System.Drawing.Size(38, 13)
        Me.lblStatic_14.TabIndex = 74
        Me.lblStatic_14.Text = "m3/h"
        '
        'lblP1
        '
        Me.lblP1.BackColor = System.Drawing.Color.Transparent
        Me.lblP1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblP1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblP1.ForeColor = System.Drawing.Color.Blue
        Me.lblP1.Location = New System.Drawing.Point(762, 604)
        Me.lblP1.Name = "lblP1"
        Me.lblP1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblP1.Size = New System.Drawing.Size(38, 13)
        Me.lblP1.TabIndex = 73
        '
        'lblQ1
        '
        Me.lblQ1.BackColor = System.Drawing.Color.Transparent
        Me.lblQ1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQ1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblQ1.ForeColor = System.Drawing.Color.Blue
        Me.lblQ1.Location = New System.Drawing.Point(762, 584)
        Me.lblQ1.Name = "lblQ1"
        Me.lblQ1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQ1.Size = New System.Drawing.Size(38, 13)
        Me.lblQ1.TabIndex = 72
        '
        'lblFDHinban
        '
        Me.lblFDHinban.BackColor = System.Drawing.Color.Transparent
        Me.lblFDHinban.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblFDHinban.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFDHinban.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblFDHinban.Location = New System.Drawing.Point(273, 59)
        Me.lblFDHinban.Name = "lblFDHinban"
        Me.lblFDHinban.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblFDHinban.Size = New System.Drawing.Size(140, 13)
        Me.lblFDHinban.TabIndex = 71
        '
        'lblHinban
        '
        Me.lblHinban.AutoSize = True
        Me.lblHinban.BackColor = System.Drawing.Color.Transparent
        Me.lblHinban.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHinban.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHinban.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHinban.Location = New System.Drawing.Point(102, 60)
        Me.lblHinban.Name = "lblHinban"
        Me.lblHinban.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHinban.Size = New System.Drawing.Size(0, 13)
        Me.lblHinban.TabIndex = 70
        '
        'lblKiki
        '
        Me.lblKiki.AutoSize = True
        Me.lblKiki.BackColor = System.Drawing.Color.Transparent
        Me.lblKiki.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKiki.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKiki.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKiki.Location = New System.Drawing.Point(102, 41)
        Me.lblKiki.Name = "lblKiki"
        Me.lblKiki.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKiki.Size = New System.Drawing.Size(0, 13)
        Me.lblKiki.TabIndex = 69
        '
        'lblStatic_12
        '
        Me.lblStatic_12.AutoSize = True
        Me.lblStatic_12.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_12.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_12.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_12.Location = New System.Drawing.Point(690, 604)
        Me.lblStatic_12.Name = "lblStatic_12"
        Me.lblStatic_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_12.Size = New System.Drawing.Size(66, 13)
        Me.lblStatic_12.TabIndex = 68
        Me.lblStatic_12.Text = "計算静圧："
        '
        'lblStatic_11
        '
        Me.lblStatic_11.AutoSize = True
        Me.lblStatic_11.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_11.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_11.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_11.Location = New System.Drawing.Point(690, 584)
        Me.lblStatic_11.Name = "lblStatic_11"
        Me.lblStatic_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_11.Size = New System.Drawing.Size(66, 13)
        Me.lblStatic_11.TabIndex = 67
        Me.lblStatic_11.Text = "有効風量："
        '
        'lblStatic_9
        '
        Me.lblStatic_9.AutoSize = True
        Me.lblStatic_9.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_9.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_9.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_9.Location = New System.Drawing.Point(151, 445)
        Me.lblStatic_9.Name = "lblStatic_9"
        Me.lblStatic_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_9.Size = New System.Drawing.Size(48, 13)
        Me.lblStatic_9.TabIndex = 66
        Me.lblStatic_9.Text = "曲り数："
        '
        'lblStatic_8
        '
        Me.lblStatic_8.AutoSize = True
        Me.lblStatic_8.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_8.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_8.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_8.Location = New System.Drawing.Point(3, 445)
        Me.lblStatic_8.Name = "lblStatic_8"
        Me.lblStatic_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_8.Size = New System.Drawing.Size(77, 13)
        Me.lblStatic_8.TabIndex = 65
        Me.lblStatic_8.Text = "ﾀﾞｸﾄ長さ(m)："
        '
        'lblStatic_7
        '
        Me.lblStatic_7.AutoSize = True
        Me.lblStatic_7.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_7.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_7.Location = New System.Drawing.Point(256, 437)
        Me.lblStatic_7.Name = "lblStatic_7"
        Me.lblStatic_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_7.Size = New System.Drawing.Size(79, 13)
        Me.lblStatic_7.TabIndex = 63
        Me.lblStatic_7.Text = "損失係数ζ："
        '
        'lblStatic_6
        '
        Me.lblStatic_6.AutoSize = True
        Me.lblStatic_6.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_6.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_6.Location = New System.Drawing.Point(291, 418)
        Me.lblStatic_6.Name = "lblStatic_6"
        Me.lblStatic_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_6.Size = New System.Drawing.Size(40, 13)
        Me.lblStatic_6.TabIndex = 62
        Me.lblStatic_6.Text = "λ値："
        '
        'lblStatic_5
        '
        Me.lblStatic_5.AutoSize = True
        Me.lblStatic_5.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_5.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_5.Location = New System.Drawing.Point(3, 418)
        Me.lblStatic_5.Name = "lblStatic_5"
        Me.lblStatic_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_5.Size = New System.Drawing.Size(67, 13)
        Me.lblStatic_5.TabIndex = 60
        Me.lblStatic_5.Text = "ダクト種類："
        '
        'lblStatic_4
        '
        Me.lblStatic_4.AutoSize = True
        Me.lblStatic_4.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_4.ForeColor = System.Drawing.Color.Blue
        Me.lblStatic_4.Location = New System.Drawing.Point(13, 394)
        Me.lblStatic_4.Name = "lblStatic_4"
        Me.lblStatic_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_4.Size = New System.Drawing.Size(189, 13)
        Me.lblStatic_4.TabIndex = 58
        Me.lblStatic_4.Text = "【本体 － 室外端末（フード）設定】"
        '
        'lblStatic_3
        '
        Me.lblStatic_3.AutoSize = True
        Me.lblStatic_3.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_3.Location = New System.Drawing.Point(204, 60)
        Me.lblStatic_3.Name = "lblStatic_3"
        Me.lblStatic_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_3.Size = New System.Drawing.Size(69, 13)
        Me.lblStatic_3.TabIndex = 56
        Me.lblStatic_3.Text = "フード品番："
        '
        'lblStatic_2
        '
        Me.lblStatic_2.AutoSize = True
        Me.lblStatic_2.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_2.Location = New System.Drawing.Point(33, 60)
        Me.lblStatic_2.Name = "lblStatic_2"
        Me.lblStatic_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_2.Size = New System.Drawing.Size(66, 13)
        Me.lblStatic_2.TabIndex = 54
        Me.lblStatic_2.Text = "本体品番："
        '
        'lblStatic_1
        '
        Me.lblStatic_1.AutoSize = True
        Me.lblStatic_1.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_1.Location = New System.Drawing.Point(33, 41)
        Me.lblStatic_1.Name = "lblStatic_1"
        Me.lblStatic_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_1.Size = New System.Drawing.Size(66, 13)
        Me.lblStatic_1.TabIndex = 52
        Me.lblStatic_1.Text = "機器種類："
        '
        'lblStatic_0
        '
        Me.lblStatic_0.AutoSize = True
        Me.lblStatic_0.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_0.ForeColor = System.Drawing.Color.Blue
        Me.lblStatic_0.Location = New System.Drawing.Point(13, 15)
        Me.lblStatic_0.Name = "lblStatic_0"
        Me.lblStatic_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_0.Size = New System.Drawing.Size(73, 13)
        Me.lblStatic_0.TabIndex = 49
        Me.lblStatic_0.Text = "【機器情報】"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.InsetDouble
        Me.TableLayoutPanel1.ColumnCount = 3
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 87.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.txtZetaA2, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.txtZetaA1, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.txtRoom_1, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblGhinban_1, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblStatic_17, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cboGril_0, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.cboGril_1, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.txtRoom_0, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblGhinban_0, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblStatic_22, 0, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.txtInput_3, 1, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.txtInput_7, 2, 8)
        Me.TableLayoutPanel1.Controls.Add(Me.lblStatic_21, 0, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.txtInput_2, 1, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.txtInput_6, 2, 7)
        Me.TableLayoutPanel1.Controls.Add(Me.lblStatic_20, 0, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.txtInput_1, 1, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.txtInput_5, 2, 6)
        Me.TableLayoutPanel1.Controls.Add(Me.lblStatic_19, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.txtInput_0, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.txtInput_4, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblStatic_18, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.cboSyu_0, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.cboSyu_1, 2, 4)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 110)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 9
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 50.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(417, 282)
        Me.TableLayoutPanel1.TabIndex = 93
        '
        'txtZetaA2
        '
        Me.txtZetaA2.AcceptsReturn = True
        Me.txtZetaA2.BackColor = System.Drawing.SystemColors.Window
        Me.txtZetaA2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZetaA2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZetaA2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtZetaA2.Location = New System.Drawing.Point(258, 116)
        Me.txtZetaA2.MaxLength = 0
        Me.txtZetaA2.Name = "txtZetaA2"
        Me.txtZetaA2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZetaA2.Size = New System.Drawing.Size(41, 19)
        Me.txtZetaA2.TabIndex = 10
        '
        'txtZetaA1
        '
        Me.txtZetaA1.AcceptsReturn = True
        Me.txtZetaA1.BackColor = System.Drawing.SystemColors.Window
        Me.txtZetaA1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtZetaA1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtZetaA1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtZetaA1.Location = New System.Drawing.Point(96, 116)
        Me.txtZetaA1.MaxLength = 0
        Me.txtZetaA1.Name = "txtZetaA1"
        Me.txtZetaA1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtZetaA1.Size = New System.Drawing.Size(41, 19)
        Me.txtZetaA1.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(6, 123)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(80, 13)
        Me.Label2.TabIndex = 108
        Me.Label2.Text = "ζ値："
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(6, 66)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(80, 13)
        Me.Label1.TabIndex = 107
        Me.Label1.Text = "部屋名："
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtRoom_1
        '
        Me.txtRoom_1.AcceptsReturn = True
        Me.txtRoom_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtRoom_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRoom_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRoom_1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtRoom_1.Location = New System.Drawing.Point(258, 59)
        Me.txtRoom_1.MaxLength = 0
        Me.txtRoom_1.Name = "txtRoom_1"
        Me.txtRoom_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRoom_1.Size = New System.Drawing.Size(153, 19)
        Me.txtRoom_1.TabIndex = 8
        '
        'lblGhinban_1
        '
        Me.lblGhinban_1.AutoSize = True
        Me.lblGhinban_1.BackColor = System.Drawing.Color.Transparent
        Me.lblGhinban_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGhinban_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblGhinban_1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblGhinban_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGhinban_1.Location = New System.Drawing.Point(255, 3)
        Me.lblGhinban_1.Margin = New System.Windows.Forms.Padding(0)
        Me.lblGhinban_1.Name = "lblGhinban_1"
        Me.lblGhinban_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGhinban_1.Size = New System.Drawing.Size(159, 50)
        Me.lblGhinban_1.TabIndex = 106
        Me.lblGhinban_1.Text = "室内端末（２）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（同梱） FY-GLP04"
        Me.lblGhinban_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStatic_17
        '
        Me.lblStatic_17.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_17.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_17.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_17.Location = New System.Drawing.Point(6, 94)
        Me.lblStatic_17.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.lblStatic_17.Name = "lblStatic_17"
        Me.lblStatic_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_17.Size = New System.Drawing.Size(80, 13)
        Me.lblStatic_17.TabIndex = 86
        Me.lblStatic_17.Text = "グリル品番："
        Me.lblStatic_17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboGril_0
        '
        Me.cboGril_0.BackColor = System.Drawing.SystemColors.Window
        Me.cboGril_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboGril_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGril_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGril_0.Location = New System.Drawing.Point(96, 87)
        Me.cboGril_0.Name = "cboGril_0"
        Me.cboGril_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboGril_0.Size = New System.Drawing.Size(153, 20)
        Me.cboGril_0.TabIndex = 1
        '
        'cboGril_1
        '
        Me.cboGril_1.BackColor = System.Drawing.SystemColors.Window
        Me.cboGril_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboGril_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGril_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboGril_1.Location = New System.Drawing.Point(258, 87)
        Me.cboGril_1.Name = "cboGril_1"
        Me.cboGril_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboGril_1.Size = New System.Drawing.Size(153, 20)
        Me.cboGril_1.TabIndex = 9
        '
        'txtRoom_0
        '
        Me.txtRoom_0.AcceptsReturn = True
        Me.txtRoom_0.BackColor = System.Drawing.SystemColors.Window
        Me.txtRoom_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRoom_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRoom_0.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtRoom_0.Location = New System.Drawing.Point(96, 59)
        Me.txtRoom_0.MaxLength = 0
        Me.txtRoom_0.Name = "txtRoom_0"
        Me.txtRoom_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRoom_0.Size = New System.Drawing.Size(153, 19)
        Me.txtRoom_0.TabIndex = 0
        '
        'lblGhinban_0
        '
        Me.lblGhinban_0.BackColor = System.Drawing.Color.Transparent
        Me.lblGhinban_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGhinban_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblGhinban_0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblGhinban_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGhinban_0.Location = New System.Drawing.Point(93, 3)
        Me.lblGhinban_0.Margin = New System.Windows.Forms.Padding(0)
        Me.lblGhinban_0.Name = "lblGhinban_0"
        Me.lblGhinban_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGhinban_0.Size = New System.Drawing.Size(159, 50)
        Me.lblGhinban_0.TabIndex = 105
        Me.lblGhinban_0.Text = "室内端末（１）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（同梱） FY-GLP04"
        Me.lblGhinban_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStatic_22
        '
        Me.lblStatic_22.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_22.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_22.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_22.Location = New System.Drawing.Point(6, 264)
        Me.lblStatic_22.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.lblStatic_22.Name = "lblStatic_22"
        Me.lblStatic_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_22.Size = New System.Drawing.Size(80, 13)
        Me.lblStatic_22.TabIndex = 92
        Me.lblStatic_22.Text = "曲り数："
        Me.lblStatic_22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtInput_3
        '
        Me.txtInput_3.AcceptsReturn = True
        Me.txtInput_3.BackColor = System.Drawing.SystemColors.Window
        Me.txtInput_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInput_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInput_3.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtInput_3.Location = New System.Drawing.Point(96, 257)
        Me.txtInput_3.MaxLength = 0
        Me.txtInput_3.Name = "txtInput_3"
        Me.txtInput_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInput_3.Size = New System.Drawing.Size(41, 19)
        Me.txtInput_3.TabIndex = 7
        '
        'txtInput_7
        '
        Me.txtInput_7.AcceptsReturn = True
        Me.txtInput_7.BackColor = System.Drawing.SystemColors.Window
        Me.txtInput_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInput_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInput_7.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtInput_7.Location = New System.Drawing.Point(258, 257)
        Me.txtInput_7.MaxLength = 0
        Me.txtInput_7.Name = "txtInput_7"
        Me.txtInput_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInput_7.Size = New System.Drawing.Size(41, 19)
        Me.txtInput_7.TabIndex = 15
        '
        'lblStatic_21
        '
        Me.lblStatic_21.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_21.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_21.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_21.Location = New System.Drawing.Point(6, 236)
        Me.lblStatic_21.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.lblStatic_21.Name = "lblStatic_21"
        Me.lblStatic_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_21.Size = New System.Drawing.Size(80, 13)
        Me.lblStatic_21.TabIndex = 91
        Me.lblStatic_21.Text = "ﾀﾞｸﾄ長さ(m)："
        Me.lblStatic_21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtInput_2
        '
        Me.txtInput_2.AcceptsReturn = True
        Me.txtInput_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtInput_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInput_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInput_2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtInput_2.Location = New System.Drawing.Point(96, 229)
        Me.txtInput_2.MaxLength = 0
        Me.txtInput_2.Name = "txtInput_2"
        Me.txtInput_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInput_2.Size = New System.Drawing.Size(41, 19)
        Me.txtInput_2.TabIndex = 6
        '
        'txtInput_6
        '
        Me.txtInput_6.AcceptsReturn = True
        Me.txtInput_6.BackColor = System.Drawing.SystemColors.Window
        Me.txtInput_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInput_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInput_6.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtInput_6.Location = New System.Drawing.Point(258, 229)
        Me.txtInput_6.MaxLength = 0
        Me.txtInput_6.Name = "txtInput_6"
        Me.txtInput_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInput_6.Size = New System.Drawing.Size(41, 19)
        Me.txtInput_6.TabIndex = 14
        '
        'lblStatic_20
        '
        Me.lblStatic_20.AutoSize = True
        Me.lblStatic_20.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_20.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_20.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_20.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_20.Location = New System.Drawing.Point(6, 208)
        Me.lblStatic_20.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.lblStatic_20.Name = "lblStatic_20"
        Me.lblStatic_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_20.Size = New System.Drawing.Size(79, 13)
        Me.lblStatic_20.TabIndex = 90
        Me.lblStatic_20.Text = "損失係数ζ："
        Me.lblStatic_20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtInput_1
        '
        Me.txtInput_1.AcceptsReturn = True
        Me.txtInput_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtInput_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInput_1.Enabled = False
        Me.txtInput_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInput_1.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtInput_1.Location = New System.Drawing.Point(96, 201)
        Me.txtInput_1.MaxLength = 0
        Me.txtInput_1.Name = "txtInput_1"
        Me.txtInput_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInput_1.Size = New System.Drawing.Size(41, 19)
        Me.txtInput_1.TabIndex = 5
        '
        'txtInput_5
        '
        Me.txtInput_5.AcceptsReturn = True
        Me.txtInput_5.BackColor = System.Drawing.SystemColors.Window
        Me.txtInput_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInput_5.Enabled = False
        Me.txtInput_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInput_5.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtInput_5.Location = New System.Drawing.Point(258, 201)
        Me.txtInput_5.MaxLength = 0
        Me.txtInput_5.Name = "txtInput_5"
        Me.txtInput_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInput_5.Size = New System.Drawing.Size(41, 19)
        Me.txtInput_5.TabIndex = 13
        '
        'lblStatic_19
        '
        Me.lblStatic_19.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_19.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_19.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_19.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_19.Location = New System.Drawing.Point(6, 180)
        Me.lblStatic_19.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.lblStatic_19.Name = "lblStatic_19"
        Me.lblStatic_19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_19.Size = New System.Drawing.Size(80, 13)
        Me.lblStatic_19.TabIndex = 88
        Me.lblStatic_19.Text = "λ値："
        Me.lblStatic_19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtInput_0
        '
        Me.txtInput_0.AcceptsReturn = True
        Me.txtInput_0.BackColor = System.Drawing.SystemColors.Window
        Me.txtInput_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInput_0.Enabled = False
        Me.txtInput_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInput_0.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtInput_0.Location = New System.Drawing.Point(96, 173)
        Me.txtInput_0.MaxLength = 0
        Me.txtInput_0.Name = "txtInput_0"
        Me.txtInput_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInput_0.Size = New System.Drawing.Size(41, 19)
        Me.txtInput_0.TabIndex = 4
        '
        'txtInput_4
        '
        Me.txtInput_4.AcceptsReturn = True
        Me.txtInput_4.BackColor = System.Drawing.SystemColors.Window
        Me.txtInput_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtInput_4.Enabled = False
        Me.txtInput_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtInput_4.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtInput_4.Location = New System.Drawing.Point(258, 173)
        Me.txtInput_4.MaxLength = 0
        Me.txtInput_4.Name = "txtInput_4"
        Me.txtInput_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInput_4.Size = New System.Drawing.Size(41, 19)
        Me.txtInput_4.TabIndex = 12
        '
        'lblStatic_18
        '
        Me.lblStatic_18.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_18.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_18.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_18.Location = New System.Drawing.Point(6, 151)
        Me.lblStatic_18.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.lblStatic_18.Name = "lblStatic_18"
        Me.lblStatic_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_18.Size = New System.Drawing.Size(80, 13)
        Me.lblStatic_18.TabIndex = 89
        Me.lblStatic_18.Text = "ダクト種類："
        Me.lblStatic_18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboSyu_0
        '
        Me.cboSyu_0.BackColor = System.Drawing.SystemColors.Window
        Me.cboSyu_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSyu_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSyu_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSyu_0.Location = New System.Drawing.Point(96, 144)
        Me.cboSyu_0.Name = "cboSyu_0"
        Me.cboSyu_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSyu_0.Size = New System.Drawing.Size(153, 20)
        Me.cboSyu_0.TabIndex = 3
        '
        'cboSyu_1
        '
        Me.cboSyu_1.BackColor = System.Drawing.SystemColors.Window
        Me.cboSyu_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboSyu_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSyu_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboSyu_1.Location = New System.Drawing.Point(258, 144)
        Me.cboSyu_1.Name = "cboSyu_1"
        Me.cboSyu_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboSyu_1.Size = New System.Drawing.Size(153, 20)
        Me.cboSyu_1.TabIndex = 11
        '
        'lblStatic_16
        '
        Me.lblStatic_16.AutoSize = True
        Me.lblStatic_16.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_16.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_16.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_16.ForeColor = System.Drawing.Color.Blue
        Me.lblStatic_16.Location = New System.Drawing.Point(13, 94)
        Me.lblStatic_16.Name = "lblStatic_16"
        Me.lblStatic_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_16.Size = New System.Drawing.Size(189, 13)
        Me.lblStatic_16.TabIndex = 84
        Me.lblStatic_16.Text = "【室内端末（グリル） － 本体設定】"
        '
        'lblDummy
        '
        Me.lblDummy.AutoSize = True
        Me.lblDummy.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDummy.Location = New System.Drawing.Point(395, 15)
        Me.lblDummy.Name = "lblDummy"
        Me.lblDummy.Size = New System.Drawing.Size(15, 13)
        Me.lblDummy.TabIndex = 328
        Me.lblDummy.Text = "A"
        Me.lblDummy.Visible = False
        '
        'lstSyurui
        '
        Me.lstSyurui.FormattingEnabled = True
        Me.lstSyurui.ItemHeight = 12
        Me.lstSyurui.Location = New System.Drawing.Point(398, 41)
        Me.lstSyurui.Name = "lstSyurui"
        Me.lstSyurui.Size = New System.Drawing.Size(21, 28)
        Me.lstSyurui.TabIndex = 329
        Me.lstSyurui.Visible = False
        '
        'chkNonUse
        '
        Me.chkNonUse.AutoSize = True
        Me.chkNonUse.BackColor = System.Drawing.Color.Transparent
        Me.chkNonUse.ForeColor = System.Drawing.Color.Fuchsia
        Me.chkNonUse.Location = New System.Drawing.Point(264, 94)
        Me.chkNonUse.Name = "chkNonUse"
        Me.chkNonUse.Size = New System.Drawing.Size(132, 16)
        Me.chkNonUse.TabIndex = 330
        Me.chkNonUse.Text = "室内端末（２） 未使用"
        Me.chkNonUse.UseVisualStyleBackColor = False
        '
        'txtDeb
        '
        Me.txtDeb.Location = New System.Drawing.Point(543, 560)
        Me.txtDeb.Multiline = True
        Me.txtDeb.Name = "txtDeb"
        Me.txtDeb.Size = New System.Drawing.Size(141, 143)
        Me.txtDeb.TabIndex = 331
        Me.txtDeb.Visible = False
        '
        'txtZeta
        '
        Me.txtZeta.Location = New System.Drawing.Point(319, 74)
        Me.txtZeta.Name = "txtZeta"
        Me.txtZeta.Size = New System.Drawing.Size(38, 19)
        Me.txtZeta.TabIndex = 334
        Me.txtZeta.Visible = False
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.BackColor = System.Drawing.Color.Transparent
        Me.lbl4.Location = New System.Drawing.Point(237, 77)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(35, 12)
        Me.lbl4.TabIndex = 333
        Me.lbl4.Text = "ζ値："
        Me.lbl4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblP
        '
        Me.lblP.AutoSize = True
        Me.lblP.BackColor = System.Drawing.Color.Transparent
        Me.lblP.Location = New System.Drawing.Point(278, 77)
        Me.lblP.Name = "lblP"
        Me.lblP.Size = New System.Drawing.Size(24, 12)
        Me.lblP.TabIndex = 332
        Me.lblP.Text = "lblP"
        Me.lblP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmHinPQDuctMulti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.BackBaigeLight
        Me.ClientSize = New System.Drawing.Size(892, 715)
        Me.Controls.Add(Me.txtZeta)
        Me.Controls.Add(Me.lbl4)
        Me.Controls.Add(Me.lblP)
        Me.Controls.Add(Me.txtDeb)
        Me.Controls.Add(Me.chkNonUse)
        ' chkKikiListPes (ダクト種類を標準リストに戻す): hidden, its handler is in the linked frmHinPQDuctMulti.7
        Me.chkKikiListPes.Name = "chkKikiListPes"
        Me.chkKikiListPes.Text = "ダクト種類を標準リストに戻す"
        Me.chkKikiListPes.Visible = False
        Me.Controls.Add(Me.chkKikiListPes)
        Me.Controls.Add(Me.lstSyurui)
        Me.Controls.Add(Me.lblDummy)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.lblStatic_16)
        Me.Controls.Add(Me.lstNotchOnOff)
        Me.Controls.Add(Me.cboNotch)
        Me.Controls.Add(Me.cmdCalc_9)
        Me.Controls.Add(Me.cmdCalc_8)
        Me.Controls.Add(Me.cmdCalc_7)
        Me.Controls.Add(Me.cmdCalc_6)
        Me.Controls.Add(Me.cmdCalc_5)
        Me.Controls.Add(Me.cmdCalc_4)
        Me.Controls.Add(Me.cmdCalc_3)
        Me.Controls.Add(Me.flexDuctCalc)
        Me.Controls.Add(Me.cmdSA)
        Me.Controls.Add(Me.cmdRA)
        Me.Controls.Add(Me.cmdCalc_2)
        Me.Controls.Add(Me.cmdCalc_1)
        Me.Controls.Add(Me.txtInput_12)
        Me.Controls.Add(Me.txtCalQ)
        Me.Controls.Add(Me.cmdCalc_0)
        Me.Controls.Add(Me.txtInput_11)
        Me.Controls.Add(Me.txtInput_10)
        Me.Controls.Add(Me.txtInput_9)
        Me.Controls.Add(Me.txtInput_8)
        Me.Controls.Add(Me.cboSyu_2)
        Me.Controls.Add(Me.picPQ)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdApply)
        Me.Controls.Add(Me.lblStatic_10)
        Me.Controls.Add(Me.lblStatic_15)
        Me.Controls.Add(Me.lblStatic_14)
        Me.Controls.Add(Me.lblP1)
        Me.Controls.Add(Me.lblQ1)
        Me.Controls.Add(Me.lblFDHinban)
        Me.Controls.Add(Me.lblHinban)
        Me.Controls.Add(Me.lblKiki)
        Me.Controls.Add(Me.lblStatic_12)
        Me.Controls.Add(Me.lblStatic_11)
        Me.Controls.Add(Me.lblStatic_9)
        Me.Controls.Add(Me.lblStatic_8)
        Me.Controls.Add(Me.lblStatic_7)
        Me.Controls.Add(Me.lblStatic_6)
        Me.Controls.Add(Me.lblStatic_5)
        Me.Controls.Add(Me.lblStatic_4)
        Me.Controls.Add(Me.lblStatic_3)
        Me.Controls.Add(Me.lblStatic_2)
        Me.Controls.Add(Me.lblStatic_1)
        Me.Controls.Add(Me.lblStatic_0)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmHinPQDuctMulti"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ダクト計算（多室）"
        CType(Me.flexDuctCalc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPQ, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
