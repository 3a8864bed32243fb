Partial Class frmPropD_QC
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPropD_QC))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.cboNotchAll_L = New System.Windows.Forms.ComboBox()
        Me.lstNotch_L = New System.Windows.Forms.ListBox()
        Me.cboNotch_L = New System.Windows.Forms.ComboBox()
        Me.lblNotch_L = New System.Windows.Forms.Label()
        Me.chkLocal = New System.Windows.Forms.CheckBox()
        Me.txtKeitou = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.lblKeitou = New System.Windows.Forms.Label()
        Me.cboSW = New System.Windows.Forms.ComboBox()
        Me.lblSW = New System.Windows.Forms.Label()
        Me.cboNotch = New System.Windows.Forms.ComboBox()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.panZukei = New System.Windows.Forms.Panel()
        Me.picZukei = New System.Windows.Forms.PictureBox()
        Me.panQhi = New System.Windows.Forms.Panel()
        Me.line_3 = New System.Windows.Forms.Label()
        Me.leadPic_8 = New AxTalsaZa.AxLEAD()
        Me.cmbSyat = New System.Windows.Forms.ComboBox()
        Me.leadPic_9 = New AxTalsaZa.AxLEAD()
        Me.lblErrMsg = New System.Windows.Forms.Label()
        Me.lblStatic_20 = New System.Windows.Forms.Label()
        Me.lblSetuzokuON = New System.Windows.Forms.Label()
        Me.lblSetuzokuOff = New System.Windows.Forms.Label()
        Me.leadPic_0 = New AxTalsaZa.AxLEAD()
        Me.lblStatic_11 = New System.Windows.Forms.Label()
        Me.line1_2 = New System.Windows.Forms.Label()
        Me.line1_1 = New System.Windows.Forms.Label()
        Me.cmbEL_0 = New System.Windows.Forms.ComboBox()
        Me.Shape1 = New System.Windows.Forms.Label()
        Me.lblStatic_8 = New System.Windows.Forms.Label()
        Me.lblStatic_0 = New System.Windows.Forms.Label()
        Me.line1_0 = New System.Windows.Forms.Label()
        Me.fraEL = New System.Windows.Forms.GroupBox()
        Me.leadPic_1 = New AxTalsaZa.AxLEAD()
        Me.cmbEL_2 = New System.Windows.Forms.ComboBox()
        Me.cmbEL_1 = New System.Windows.Forms.ComboBox()
        Me.leadPic_2 = New AxTalsaZa.AxLEAD()
        Me.lblStatic_7 = New System.Windows.Forms.Label()
        Me.lblStatic_6 = New System.Windows.Forms.Label()
        Me.lblStatic_5 = New System.Windows.Forms.Label()
        Me.lblStatic_4 = New System.Windows.Forms.Label()
        Me.lblStatic_1 = New System.Windows.Forms.Label()
        Me.fraDU = New System.Windows.Forms.GroupBox()
        Me.cmbDU_3 = New System.Windows.Forms.ComboBox()
        Me.cmbDU_2 = New System.Windows.Forms.ComboBox()
        Me.cmbDU_1 = New System.Windows.Forms.ComboBox()
        Me.cmbDU_0 = New System.Windows.Forms.ComboBox()
        Me.leadPic_3 = New AxTalsaZa.AxLEAD()
        Me.leadPic_5 = New AxTalsaZa.AxLEAD()
        Me.leadPic_6 = New AxTalsaZa.AxLEAD()
        Me.leadPic_7 = New AxTalsaZa.AxLEAD()
        Me.lblStatic_18 = New System.Windows.Forms.Label()
        Me.lblStatic_17 = New System.Windows.Forms.Label()
        Me.lblStatic_16 = New System.Windows.Forms.Label()
        Me.lblStatic_15 = New System.Windows.Forms.Label()
        Me.lblStatic_14 = New System.Windows.Forms.Label()
        Me.lblStatic_13 = New System.Windows.Forms.Label()
        Me.lblStatic_10 = New System.Windows.Forms.Label()
        Me.lblStatic_9 = New System.Windows.Forms.Label()
        Me.lblStatic_3 = New System.Windows.Forms.Label()
        Me.lblStatic_2 = New System.Windows.Forms.Label()
        Me.leadPic_4 = New AxTalsaZa.AxLEAD()
        Me.cmdHood = New System.Windows.Forms.Button()
        Me.lblHoodHinban = New System.Windows.Forms.Label()
        Me.lblHood = New System.Windows.Forms.Label()
        Me.grpFan = New System.Windows.Forms.GroupBox()
        Me.lblFanQOrg = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblFanQ2 = New System.Windows.Forms.Label()
        Me.txtFanQ = New System.Windows.Forms.TextBox()
        Me.lblFanQ = New System.Windows.Forms.Label()
        Me.cboNotchAll = New System.Windows.Forms.ComboBox()
        Me.lstRoomID1 = New System.Windows.Forms.ListBox()
        Me.lstRoomID0 = New System.Windows.Forms.ListBox()
        Me.lstRoom1 = New System.Windows.Forms.ListBox()
        Me.lstRoom0 = New System.Windows.Forms.ListBox()
        Me.cboKobetu = New System.Windows.Forms.ComboBox()
        Me.lblKobetu = New System.Windows.Forms.Label()
        Me.lstRoom = New System.Windows.Forms.ListBox()
        Me.lstFilter = New System.Windows.Forms.ListBox()
        Me.lblColor = New System.Windows.Forms.Label()
        Me.cmdRoom = New System.Windows.Forms.Button()
        Me.lbl6 = New System.Windows.Forms.Label()
        Me.cboRoom = New System.Windows.Forms.ComboBox()
        Me.flexSetuzokuBak = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.txtRoom = New System.Windows.Forms.TextBox()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.cmdHinban = New System.Windows.Forms.Button()
        Me.cboFloor = New System.Windows.Forms.ComboBox()
        Me.flexSetuzoku = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblHinban = New System.Windows.Forms.Label()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.lstRoomIDNew = New System.Windows.Forms.ListBox()
        Me.lstDuctSyu = New System.Windows.Forms.ListBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.panZukei.SuspendLayout()
        CType(Me.picZukei, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panQhi.SuspendLayout()
        CType(Me.leadPic_8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.leadPic_9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.leadPic_0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraEL.SuspendLayout()
        CType(Me.leadPic_1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.leadPic_2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraDU.SuspendLayout()
        CType(Me.leadPic_3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.leadPic_5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.leadPic_6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.leadPic_7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.leadPic_4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpFan.SuspendLayout()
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboNotchAll_L)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstNotch_L)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboNotch_L)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblNotch_L)
        Me.SplitContainer1.Panel1.Controls.Add(Me.chkLocal)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtKeitou)
        Me.SplitContainer1.Panel1.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblKeitou)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboSW)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblSW)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboNotch)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.panZukei)
        Me.SplitContainer1.Panel1.Controls.Add(Me.panQhi)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmdHood)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblHoodHinban)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblHood)
        Me.SplitContainer1.Panel1.Controls.Add(Me.grpFan)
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
        Me.SplitContainer1.Size = New System.Drawing.Size(702, 640)
        Me.SplitContainer1.SplitterDistance = 609
        Me.SplitContainer1.TabIndex = 5
        Me.SplitContainer1.TabStop = False
        '
        'cboNotchAll_L
        '
        Me.cboNotchAll_L.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNotchAll_L.FormattingEnabled = True
        Me.cboNotchAll_L.Location = New System.Drawing.Point(422, 588)
        Me.cboNotchAll_L.Name = "cboNotchAll_L"
        Me.cboNotchAll_L.Size = New System.Drawing.Size(100, 20)
        Me.cboNotchAll_L.TabIndex = 125
        Me.cboNotchAll_L.Visible = False
        '
        'lstNotch_L
        '
        Me.lstNotch_L.FormattingEnabled = True
        Me.lstNotch_L.ItemHeight = 12
        Me.lstNotch_L.Location = New System.Drawing.Point(390, 592)
        Me.lstNotch_L.Name = "lstNotch_L"
        Me.lstNotch_L.Size = New System.Drawing.Size(23, 16)
        Me.lstNotch_L.TabIndex = 124
        Me.lstNotch_L.Visible = False
        '
        'cboNotch_L
        '
        Me.cboNotch_L.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNotch_L.FormattingEnabled = True
        Me.cboNotch_L.Location = New System.Drawing.Point(266, 588)
        Me.cboNotch_L.Name = "cboNotch_L"
        Me.cboNotch_L.Size = New System.Drawing.Size(100, 20)
        Me.cboNotch_L.TabIndex = 50
        '
        'lblNotch_L
        '
        Me.lblNotch_L.AutoSize = True
        Me.lblNotch_L.Location = New System.Drawing.Point(199, 593)
        Me.lblNotch_L.Name = "lblNotch_L"
        Me.lblNotch_L.Size = New System.Drawing.Size(67, 12)
        Me.lblNotch_L.TabIndex = 123
        Me.lblNotch_L.Text = "ノッチ(局所)："
        Me.lblNotch_L.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkLocal
        '
        Me.chkLocal.AutoSize = True
        Me.chkLocal.Location = New System.Drawing.Point(97, 592)
        Me.chkLocal.Name = "chkLocal"
        Me.chkLocal.Size = New System.Drawing.Size(96, 16)
        Me.chkLocal.TabIndex = 49
        Me.chkLocal.Text = "局所換気兼用"
        Me.chkLocal.UseVisualStyleBackColor = True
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(536, 584)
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
        Me.cboSW.Location = New System.Drawing.Point(278, 71)
        Me.cboSW.Name = "cboSW"
        Me.cboSW.Size = New System.Drawing.Size(220, 20)
        Me.cboSW.TabIndex = 67
        Me.cboSW.Visible = False
        '
        'lblSW
        '
        Me.lblSW.AutoSize = True
        Me.lblSW.Location = New System.Drawing.Point(225, 74)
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
        Me.cboNotch.Location = New System.Drawing.Point(93, 71)
        Me.cboNotch.Name = "cboNotch"
        Me.cboNotch.Size = New System.Drawing.Size(100, 20)
        Me.cboNotch.TabIndex = 64
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(50, 74)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(35, 12)
        Me.lbl3.TabIndex = 63
        Me.lbl3.Text = "ノッチ："
        Me.lbl3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panZukei
        '
        Me.panZukei.Controls.Add(Me.picZukei)
        Me.panZukei.Location = New System.Drawing.Point(545, 9)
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
        'panQhi
        '
        Me.panQhi.BackColor = System.Drawing.SystemColors.Control
        Me.panQhi.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panQhi.Controls.Add(Me.line_3)
        Me.panQhi.Controls.Add(Me.leadPic_8)
        Me.panQhi.Controls.Add(Me.cmbSyat)
        Me.panQhi.Controls.Add(Me.leadPic_9)
        Me.panQhi.Controls.Add(Me.lblErrMsg)
        Me.panQhi.Controls.Add(Me.lblStatic_20)
        Me.panQhi.Controls.Add(Me.lblSetuzokuON)
        Me.panQhi.Controls.Add(Me.lblSetuzokuOff)
        Me.panQhi.Controls.Add(Me.leadPic_0)
        Me.panQhi.Controls.Add(Me.lblStatic_11)
        Me.panQhi.Controls.Add(Me.line1_2)
        Me.panQhi.Controls.Add(Me.line1_1)
        Me.panQhi.Controls.Add(Me.cmbEL_0)
        Me.panQhi.Controls.Add(Me.Shape1)
        Me.panQhi.Controls.Add(Me.lblStatic_8)
        Me.panQhi.Controls.Add(Me.lblStatic_0)
        Me.panQhi.Controls.Add(Me.line1_0)
        Me.panQhi.Controls.Add(Me.fraEL)
        Me.panQhi.Controls.Add(Me.lblStatic_1)
        Me.panQhi.Controls.Add(Me.fraDU)
        Me.panQhi.Controls.Add(Me.leadPic_4)
        Me.panQhi.Location = New System.Drawing.Point(15, 95)
        Me.panQhi.Name = "panQhi"
        Me.panQhi.Size = New System.Drawing.Size(669, 416)
        Me.panQhi.TabIndex = 61
        '
        'line_3
        '
        Me.line_3.BackColor = System.Drawing.SystemColors.WindowText
        Me.line_3.Location = New System.Drawing.Point(442, 326)
        Me.line_3.Name = "line_3"
        Me.line_3.Size = New System.Drawing.Size(35, 1)
        Me.line_3.TabIndex = 51
        '
        'leadPic_8
        '
        Me.leadPic_8.Location = New System.Drawing.Point(421, 317)
        Me.leadPic_8.Name = "leadPic_8"
        Me.leadPic_8.OcxState = CType(resources.GetObject("leadPic_8.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadPic_8.TabIndex = 50
        '
        'cmbSyat
        '
        Me.cmbSyat.BackColor = System.Drawing.SystemColors.Window
        Me.cmbSyat.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbSyat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbSyat.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbSyat.Location = New System.Drawing.Point(316, 290)
        Me.cmbSyat.Name = "cmbSyat"
        Me.cmbSyat.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbSyat.Size = New System.Drawing.Size(83, 20)
        Me.cmbSyat.TabIndex = 0
        '
        'leadPic_9
        '
        Me.leadPic_9.Location = New System.Drawing.Point(258, 283)
        Me.leadPic_9.Name = "leadPic_9"
        Me.leadPic_9.OcxState = CType(resources.GetObject("leadPic_9.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadPic_9.TabIndex = 49
        '
        'lblErrMsg
        '
        Me.lblErrMsg.AutoSize = True
        Me.lblErrMsg.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblErrMsg.ForeColor = System.Drawing.Color.Red
        Me.lblErrMsg.Location = New System.Drawing.Point(558, 362)
        Me.lblErrMsg.Name = "lblErrMsg"
        Me.lblErrMsg.Size = New System.Drawing.Size(111, 48)
        Me.lblErrMsg.TabIndex = 65
        Me.lblErrMsg.Text = "使用条件" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（10ｍ相当長）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "を超えています"
        Me.lblErrMsg.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblStatic_20
        '
        Me.lblStatic_20.AutoSize = True
        Me.lblStatic_20.BackColor = System.Drawing.Color.LightYellow
        Me.lblStatic_20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatic_20.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_20.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_20.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblStatic_20.Location = New System.Drawing.Point(258, 259)
        Me.lblStatic_20.Name = "lblStatic_20"
        Me.lblStatic_20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_20.Size = New System.Drawing.Size(168, 15)
        Me.lblStatic_20.TabIndex = 48
        Me.lblStatic_20.Text = "Ⅰ．電動シャッターの有無設定"
        '
        'lblSetuzokuON
        '
        Me.lblSetuzokuON.AutoSize = True
        Me.lblSetuzokuON.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSetuzokuON.ForeColor = System.Drawing.Color.Blue
        Me.lblSetuzokuON.Location = New System.Drawing.Point(515, 8)
        Me.lblSetuzokuON.Name = "lblSetuzokuON"
        Me.lblSetuzokuON.Size = New System.Drawing.Size(119, 65)
        Me.lblSetuzokuON.TabIndex = 46
        Me.lblSetuzokuON.Text = "ダクト接続済み" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　ダクト長 = x m" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　曲がり = x 個" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　⇒ 相当長 = x m"
        '
        'lblSetuzokuOff
        '
        Me.lblSetuzokuOff.AutoSize = True
        Me.lblSetuzokuOff.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSetuzokuOff.ForeColor = System.Drawing.Color.Red
        Me.lblSetuzokuOff.Location = New System.Drawing.Point(481, 19)
        Me.lblSetuzokuOff.Name = "lblSetuzokuOff"
        Me.lblSetuzokuOff.Size = New System.Drawing.Size(96, 16)
        Me.lblSetuzokuOff.TabIndex = 45
        Me.lblSetuzokuOff.Text = "ダクト未接続"
        '
        'leadPic_0
        '
        Me.leadPic_0.Location = New System.Drawing.Point(7, 8)
        Me.leadPic_0.Name = "leadPic_0"
        Me.leadPic_0.OcxState = CType(resources.GetObject("leadPic_0.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadPic_0.TabIndex = 39
        '
        'lblStatic_11
        '
        Me.lblStatic_11.AutoSize = True
        Me.lblStatic_11.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_11.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_11.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_11.ForeColor = System.Drawing.Color.Blue
        Me.lblStatic_11.Location = New System.Drawing.Point(10, 343)
        Me.lblStatic_11.Name = "lblStatic_11"
        Me.lblStatic_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_11.Size = New System.Drawing.Size(357, 65)
        Me.lblStatic_11.TabIndex = 38
        Me.lblStatic_11.Text = "電動シャッターの使用有無、曲がり数、ダクト本数を設定して下さい。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "設定できるダクト長さは、10m相当長までです。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　※電動シャッターは、2m相当長です。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　※1曲りにつき、4m相当長です。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　※ﾌﾚｷｼﾌﾞﾙ継手は1本につき、4m相当長です。"
        '
        'line1_2
        '
        Me.line1_2.BackColor = System.Drawing.SystemColors.WindowText
        Me.line1_2.Location = New System.Drawing.Point(231, 326)
        Me.line1_2.Name = "line1_2"
        Me.line1_2.Size = New System.Drawing.Size(195, 1)
        Me.line1_2.TabIndex = 42
        '
        'line1_1
        '
        Me.line1_1.BackColor = System.Drawing.SystemColors.WindowText
        Me.line1_1.Location = New System.Drawing.Point(231, 30)
        Me.line1_1.Name = "line1_1"
        Me.line1_1.Size = New System.Drawing.Size(1, 296)
        Me.line1_1.TabIndex = 43
        '
        'cmbEL_0
        '
        Me.cmbEL_0.BackColor = System.Drawing.SystemColors.Window
        Me.cmbEL_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbEL_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEL_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbEL_0.Location = New System.Drawing.Point(167, 51)
        Me.cmbEL_0.Name = "cmbEL_0"
        Me.cmbEL_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbEL_0.Size = New System.Drawing.Size(41, 20)
        Me.cmbEL_0.TabIndex = 1
        '
        'Shape1
        '
        Me.Shape1.BackColor = System.Drawing.Color.Red
        Me.Shape1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Shape1.ForeColor = System.Drawing.Color.Black
        Me.Shape1.Location = New System.Drawing.Point(227, 16)
        Me.Shape1.Name = "Shape1"
        Me.Shape1.Size = New System.Drawing.Size(7, 17)
        Me.Shape1.TabIndex = 41
        Me.Shape1.Text = "Shape1"
        '
        'lblStatic_8
        '
        Me.lblStatic_8.AutoSize = True
        Me.lblStatic_8.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_8.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblStatic_8.Location = New System.Drawing.Point(207, 55)
        Me.lblStatic_8.Name = "lblStatic_8"
        Me.lblStatic_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_8.Size = New System.Drawing.Size(17, 12)
        Me.lblStatic_8.TabIndex = 36
        Me.lblStatic_8.Text = "個"
        '
        'lblStatic_0
        '
        Me.lblStatic_0.AutoSize = True
        Me.lblStatic_0.BackColor = System.Drawing.Color.LightYellow
        Me.lblStatic_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatic_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblStatic_0.Location = New System.Drawing.Point(34, 51)
        Me.lblStatic_0.Name = "lblStatic_0"
        Me.lblStatic_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_0.Size = New System.Drawing.Size(110, 15)
        Me.lblStatic_0.TabIndex = 34
        Me.lblStatic_0.Text = "Ⅱ．曲り数の設定  "
        '
        'line1_0
        '
        Me.line1_0.BackColor = System.Drawing.SystemColors.WindowText
        Me.line1_0.Location = New System.Drawing.Point(23, 24)
        Me.line1_0.Name = "line1_0"
        Me.line1_0.Size = New System.Drawing.Size(208, 1)
        Me.line1_0.TabIndex = 44
        '
        'fraEL
        '
        Me.fraEL.BackColor = System.Drawing.SystemColors.Control
        Me.fraEL.Controls.Add(Me.leadPic_1)
        Me.fraEL.Controls.Add(Me.cmbEL_2)
        Me.fraEL.Controls.Add(Me.cmbEL_1)
        Me.fraEL.Controls.Add(Me.leadPic_2)
        Me.fraEL.Controls.Add(Me.lblStatic_7)
        Me.fraEL.Controls.Add(Me.lblStatic_6)
        Me.fraEL.Controls.Add(Me.lblStatic_5)
        Me.fraEL.Controls.Add(Me.lblStatic_4)
        Me.fraEL.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraEL.Location = New System.Drawing.Point(31, 78)
        Me.fraEL.Name = "fraEL"
        Me.fraEL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraEL.Size = New System.Drawing.Size(169, 174)
        Me.fraEL.TabIndex = 33
        Me.fraEL.TabStop = False
        '
        'leadPic_1
        '
        Me.leadPic_1.Location = New System.Drawing.Point(27, 34)
        Me.leadPic_1.Name = "leadPic_1"
        Me.leadPic_1.OcxState = CType(resources.GetObject("leadPic_1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadPic_1.TabIndex = 21
        '
        'cmbEL_2
        '
        Me.cmbEL_2.BackColor = System.Drawing.SystemColors.Window
        Me.cmbEL_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbEL_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEL_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbEL_2.Location = New System.Drawing.Point(96, 130)
        Me.cmbEL_2.Name = "cmbEL_2"
        Me.cmbEL_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbEL_2.Size = New System.Drawing.Size(41, 20)
        Me.cmbEL_2.TabIndex = 2
        '
        'cmbEL_1
        '
        Me.cmbEL_1.BackColor = System.Drawing.SystemColors.Window
        Me.cmbEL_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbEL_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEL_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbEL_1.Location = New System.Drawing.Point(96, 50)
        Me.cmbEL_1.Name = "cmbEL_1"
        Me.cmbEL_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbEL_1.Size = New System.Drawing.Size(41, 20)
        Me.cmbEL_1.TabIndex = 1
        '
        'leadPic_2
        '
        Me.leadPic_2.Location = New System.Drawing.Point(20, 114)
        Me.leadPic_2.Name = "leadPic_2"
        Me.leadPic_2.OcxState = CType(resources.GetObject("leadPic_2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadPic_2.TabIndex = 22
        '
        'lblStatic_7
        '
        Me.lblStatic_7.AutoSize = True
        Me.lblStatic_7.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblStatic_7.Location = New System.Drawing.Point(144, 134)
        Me.lblStatic_7.Name = "lblStatic_7"
        Me.lblStatic_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_7.Size = New System.Drawing.Size(17, 12)
        Me.lblStatic_7.TabIndex = 13
        Me.lblStatic_7.Text = "個"
        '
        'lblStatic_6
        '
        Me.lblStatic_6.AutoSize = True
        Me.lblStatic_6.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblStatic_6.Location = New System.Drawing.Point(144, 54)
        Me.lblStatic_6.Name = "lblStatic_6"
        Me.lblStatic_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_6.Size = New System.Drawing.Size(17, 12)
        Me.lblStatic_6.TabIndex = 12
        Me.lblStatic_6.Text = "個"
        '
        'lblStatic_5
        '
        Me.lblStatic_5.AutoSize = True
        Me.lblStatic_5.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblStatic_5.Location = New System.Drawing.Point(80, 114)
        Me.lblStatic_5.Name = "lblStatic_5"
        Me.lblStatic_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_5.Size = New System.Drawing.Size(61, 12)
        Me.lblStatic_5.TabIndex = 11
        Me.lblStatic_5.Text = "垂直曲り数"
        '
        'lblStatic_4
        '
        Me.lblStatic_4.AutoSize = True
        Me.lblStatic_4.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblStatic_4.Location = New System.Drawing.Point(80, 34)
        Me.lblStatic_4.Name = "lblStatic_4"
        Me.lblStatic_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_4.Size = New System.Drawing.Size(61, 12)
        Me.lblStatic_4.TabIndex = 10
        Me.lblStatic_4.Text = "水平曲り数"
        '
        'lblStatic_1
        '
        Me.lblStatic_1.AutoSize = True
        Me.lblStatic_1.BackColor = System.Drawing.Color.LightYellow
        Me.lblStatic_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblStatic_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblStatic_1.Location = New System.Drawing.Point(287, 51)
        Me.lblStatic_1.Name = "lblStatic_1"
        Me.lblStatic_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_1.Size = New System.Drawing.Size(129, 15)
        Me.lblStatic_1.TabIndex = 35
        Me.lblStatic_1.Text = "Ⅲ．ダクト本数の設定  "
        '
        'fraDU
        '
        Me.fraDU.BackColor = System.Drawing.SystemColors.Control
        Me.fraDU.Controls.Add(Me.cmbDU_3)
        Me.fraDU.Controls.Add(Me.cmbDU_2)
        Me.fraDU.Controls.Add(Me.cmbDU_1)
        Me.fraDU.Controls.Add(Me.cmbDU_0)
        Me.fraDU.Controls.Add(Me.leadPic_3)
        Me.fraDU.Controls.Add(Me.leadPic_5)
        Me.fraDU.Controls.Add(Me.leadPic_6)
        Me.fraDU.Controls.Add(Me.leadPic_7)
        Me.fraDU.Controls.Add(Me.lblStatic_18)
        Me.fraDU.Controls.Add(Me.lblStatic_17)
        Me.fraDU.Controls.Add(Me.lblStatic_16)
        Me.fraDU.Controls.Add(Me.lblStatic_15)
        Me.fraDU.Controls.Add(Me.lblStatic_14)
        Me.fraDU.Controls.Add(Me.lblStatic_13)
        Me.fraDU.Controls.Add(Me.lblStatic_10)
        Me.fraDU.Controls.Add(Me.lblStatic_9)
        Me.fraDU.Controls.Add(Me.lblStatic_3)
        Me.fraDU.Controls.Add(Me.lblStatic_2)
        Me.fraDU.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraDU.Location = New System.Drawing.Point(263, 78)
        Me.fraDU.Name = "fraDU"
        Me.fraDU.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraDU.Size = New System.Drawing.Size(377, 174)
        Me.fraDU.TabIndex = 4
        Me.fraDU.TabStop = False
        '
        'cmbDU_3
        '
        Me.cmbDU_3.BackColor = System.Drawing.SystemColors.Window
        Me.cmbDU_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbDU_3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDU_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbDU_3.Location = New System.Drawing.Point(284, 144)
        Me.cmbDU_3.Name = "cmbDU_3"
        Me.cmbDU_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbDU_3.Size = New System.Drawing.Size(41, 20)
        Me.cmbDU_3.TabIndex = 8
        '
        'cmbDU_2
        '
        Me.cmbDU_2.BackColor = System.Drawing.SystemColors.Window
        Me.cmbDU_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbDU_2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDU_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbDU_2.Location = New System.Drawing.Point(284, 90)
        Me.cmbDU_2.Name = "cmbDU_2"
        Me.cmbDU_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbDU_2.Size = New System.Drawing.Size(41, 20)
        Me.cmbDU_2.TabIndex = 7
        '
        'cmbDU_1
        '
        Me.cmbDU_1.BackColor = System.Drawing.SystemColors.Window
        Me.cmbDU_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbDU_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDU_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbDU_1.Location = New System.Drawing.Point(134, 90)
        Me.cmbDU_1.Name = "cmbDU_1"
        Me.cmbDU_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbDU_1.Size = New System.Drawing.Size(41, 20)
        Me.cmbDU_1.TabIndex = 6
        '
        'cmbDU_0
        '
        Me.cmbDU_0.BackColor = System.Drawing.SystemColors.Window
        Me.cmbDU_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmbDU_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbDU_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbDU_0.Location = New System.Drawing.Point(134, 37)
        Me.cmbDU_0.Name = "cmbDU_0"
        Me.cmbDU_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbDU_0.Size = New System.Drawing.Size(41, 20)
        Me.cmbDU_0.TabIndex = 5
        '
        'leadPic_3
        '
        Me.leadPic_3.Location = New System.Drawing.Point(24, 20)
        Me.leadPic_3.Name = "leadPic_3"
        Me.leadPic_3.OcxState = CType(resources.GetObject("leadPic_3.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadPic_3.TabIndex = 24
        '
        'leadPic_5
        '
        Me.leadPic_5.Location = New System.Drawing.Point(208, 74)
        Me.leadPic_5.Name = "leadPic_5"
        Me.leadPic_5.OcxState = CType(resources.GetObject("leadPic_5.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadPic_5.TabIndex = 31
        '
        'leadPic_6
        '
        Me.leadPic_6.Location = New System.Drawing.Point(208, 127)
        Me.leadPic_6.Name = "leadPic_6"
        Me.leadPic_6.OcxState = CType(resources.GetObject("leadPic_6.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadPic_6.TabIndex = 32
        '
        'leadPic_7
        '
        Me.leadPic_7.Location = New System.Drawing.Point(24, 74)
        Me.leadPic_7.Name = "leadPic_7"
        Me.leadPic_7.OcxState = CType(resources.GetObject("leadPic_7.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadPic_7.TabIndex = 33
        '
        'lblStatic_18
        '
        Me.lblStatic_18.AutoSize = True
        Me.lblStatic_18.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_18.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_18.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_18.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblStatic_18.Location = New System.Drawing.Point(267, 74)
        Me.lblStatic_18.Name = "lblStatic_18"
        Me.lblStatic_18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_18.Size = New System.Drawing.Size(59, 12)
        Me.lblStatic_18.TabIndex = 36
        Me.lblStatic_18.Text = "2層管継手"
        '
        'lblStatic_17
        '
        Me.lblStatic_17.AutoSize = True
        Me.lblStatic_17.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_17.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_17.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_17.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblStatic_17.Location = New System.Drawing.Point(80, 74)
        Me.lblStatic_17.Name = "lblStatic_17"
        Me.lblStatic_17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_17.Size = New System.Drawing.Size(101, 12)
        Me.lblStatic_17.TabIndex = 35
        Me.lblStatic_17.Text = "2層管2m(継手なし)"
        '
        'lblStatic_16
        '
        Me.lblStatic_16.AutoSize = True
        Me.lblStatic_16.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_16.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_16.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_16.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblStatic_16.Location = New System.Drawing.Point(93, 40)
        Me.lblStatic_16.Name = "lblStatic_16"
        Me.lblStatic_16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_16.Size = New System.Drawing.Size(36, 12)
        Me.lblStatic_16.TabIndex = 34
        Me.lblStatic_16.Text = "1m ×"
        '
        'lblStatic_15
        '
        Me.lblStatic_15.AutoSize = True
        Me.lblStatic_15.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_15.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_15.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_15.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblStatic_15.Location = New System.Drawing.Point(334, 147)
        Me.lblStatic_15.Name = "lblStatic_15"
        Me.lblStatic_15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_15.Size = New System.Drawing.Size(17, 12)
        Me.lblStatic_15.TabIndex = 30
        Me.lblStatic_15.Text = "本"
        '
        'lblStatic_14
        '
        Me.lblStatic_14.AutoSize = True
        Me.lblStatic_14.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_14.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_14.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_14.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblStatic_14.Location = New System.Drawing.Point(267, 127)
        Me.lblStatic_14.Name = "lblStatic_14"
        Me.lblStatic_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_14.Size = New System.Drawing.Size(76, 12)
        Me.lblStatic_14.TabIndex = 29
        Me.lblStatic_14.Text = "ﾌﾚｷｼﾌﾞﾙ継手"
        '
        'lblStatic_13
        '
        Me.lblStatic_13.AutoSize = True
        Me.lblStatic_13.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_13.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_13.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblStatic_13.Location = New System.Drawing.Point(334, 94)
        Me.lblStatic_13.Name = "lblStatic_13"
        Me.lblStatic_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_13.Size = New System.Drawing.Size(17, 12)
        Me.lblStatic_13.TabIndex = 28
        Me.lblStatic_13.Text = "個"
        '
        'lblStatic_10
        '
        Me.lblStatic_10.AutoSize = True
        Me.lblStatic_10.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_10.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblStatic_10.Location = New System.Drawing.Point(180, 94)
        Me.lblStatic_10.Name = "lblStatic_10"
        Me.lblStatic_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_10.Size = New System.Drawing.Size(17, 12)
        Me.lblStatic_10.TabIndex = 19
        Me.lblStatic_10.Text = "本"
        '
        'lblStatic_9
        '
        Me.lblStatic_9.AutoSize = True
        Me.lblStatic_9.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_9.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblStatic_9.Location = New System.Drawing.Point(180, 40)
        Me.lblStatic_9.Name = "lblStatic_9"
        Me.lblStatic_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_9.Size = New System.Drawing.Size(17, 12)
        Me.lblStatic_9.TabIndex = 18
        Me.lblStatic_9.Text = "本"
        '
        'lblStatic_3
        '
        Me.lblStatic_3.AutoSize = True
        Me.lblStatic_3.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblStatic_3.Location = New System.Drawing.Point(93, 94)
        Me.lblStatic_3.Name = "lblStatic_3"
        Me.lblStatic_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_3.Size = New System.Drawing.Size(36, 12)
        Me.lblStatic_3.TabIndex = 17
        Me.lblStatic_3.Text = "2m ×"
        '
        'lblStatic_2
        '
        Me.lblStatic_2.AutoSize = True
        Me.lblStatic_2.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lblStatic_2.Location = New System.Drawing.Point(80, 20)
        Me.lblStatic_2.Name = "lblStatic_2"
        Me.lblStatic_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_2.Size = New System.Drawing.Size(94, 12)
        Me.lblStatic_2.TabIndex = 16
        Me.lblStatic_2.Text = "2層管1m(継手付)"
        '
        'leadPic_4
        '
        Me.leadPic_4.Location = New System.Drawing.Point(477, 296)
        Me.leadPic_4.Name = "leadPic_4"
        Me.leadPic_4.OcxState = CType(resources.GetObject("leadPic_4.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadPic_4.TabIndex = 40
        '
        'cmdHood
        '
        Me.cmdHood.Location = New System.Drawing.Point(248, 42)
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
        Me.lblHoodHinban.Location = New System.Drawing.Point(91, 48)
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
        Me.lblHood.Location = New System.Drawing.Point(24, 48)
        Me.lblHood.Name = "lblHood"
        Me.lblHood.Size = New System.Drawing.Size(62, 12)
        Me.lblHood.TabIndex = 58
        Me.lblHood.Text = "屋外フード："
        Me.lblHood.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblHood.Visible = False
        '
        'grpFan
        '
        Me.grpFan.Controls.Add(Me.lblFanQOrg)
        Me.grpFan.Controls.Add(Me.Label1)
        Me.grpFan.Controls.Add(Me.Label2)
        Me.grpFan.Controls.Add(Me.lblFanQ2)
        Me.grpFan.Controls.Add(Me.txtFanQ)
        Me.grpFan.Controls.Add(Me.lblFanQ)
        Me.grpFan.Location = New System.Drawing.Point(339, 2)
        Me.grpFan.Name = "grpFan"
        Me.grpFan.Size = New System.Drawing.Size(173, 68)
        Me.grpFan.TabIndex = 57
        Me.grpFan.TabStop = False
        Me.grpFan.Visible = False
        '
        'lblFanQOrg
        '
        Me.lblFanQOrg.Location = New System.Drawing.Point(71, 22)
        Me.lblFanQOrg.Name = "lblFanQOrg"
        Me.lblFanQOrg.Size = New System.Drawing.Size(44, 12)
        Me.lblFanQOrg.TabIndex = 29
        Me.lblFanQOrg.Text = "Label1"
        Me.lblFanQOrg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(120, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(32, 12)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "m3/h"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 12)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "標準風量："
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFanQ2
        '
        Me.lblFanQ2.AutoSize = True
        Me.lblFanQ2.Location = New System.Drawing.Point(120, 45)
        Me.lblFanQ2.Name = "lblFanQ2"
        Me.lblFanQ2.Size = New System.Drawing.Size(32, 12)
        Me.lblFanQ2.TabIndex = 25
        Me.lblFanQ2.Text = "m3/h"
        Me.lblFanQ2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtFanQ
        '
        Me.txtFanQ.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtFanQ.Location = New System.Drawing.Point(71, 42)
        Me.txtFanQ.Name = "txtFanQ"
        Me.txtFanQ.Size = New System.Drawing.Size(44, 19)
        Me.txtFanQ.TabIndex = 24
        Me.txtFanQ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblFanQ
        '
        Me.lblFanQ.AutoSize = True
        Me.lblFanQ.Location = New System.Drawing.Point(36, 45)
        Me.lblFanQ.Name = "lblFanQ"
        Me.lblFanQ.Size = New System.Drawing.Size(35, 12)
        Me.lblFanQ.TabIndex = 23
        Me.lblFanQ.Text = "風量："
        Me.lblFanQ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboNotchAll
        '
        Me.cboNotchAll.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNotchAll.FormattingEnabled = True
        Me.cboNotchAll.Location = New System.Drawing.Point(111, 45)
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
        Me.flexSetuzokuBak.Location = New System.Drawing.Point(127, 149)
        Me.flexSetuzokuBak.Name = "flexSetuzokuBak"
        Me.flexSetuzokuBak.Rows.Count = 10
        Me.flexSetuzokuBak.Rows.DefaultSize = 16
        Me.flexSetuzokuBak.Size = New System.Drawing.Size(298, 165)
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
        Me.flexSetuzoku.Location = New System.Drawing.Point(92, 129)
        Me.flexSetuzoku.Name = "flexSetuzoku"
        Me.flexSetuzoku.Rows.Count = 10
        Me.flexSetuzoku.Rows.DefaultSize = 16
        Me.flexSetuzoku.Size = New System.Drawing.Size(298, 165)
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
        Me.lbl2.Location = New System.Drawing.Point(37, 129)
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
        'frmPropD_QC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(702, 622)
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPropD_QC"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmPropD_QC"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.panZukei.ResumeLayout(False)
        CType(Me.picZukei, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panQhi.ResumeLayout(False)
        Me.panQhi.PerformLayout()
        CType(Me.leadPic_8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.leadPic_9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.leadPic_0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraEL.ResumeLayout(False)
        Me.fraEL.PerformLayout()
        CType(Me.leadPic_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.leadPic_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraDU.ResumeLayout(False)
        Me.fraDU.PerformLayout()
        CType(Me.leadPic_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.leadPic_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.leadPic_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.leadPic_7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.leadPic_4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpFan.ResumeLayout(False)
        Me.grpFan.PerformLayout()
        CType(Me.flexSetuzokuBak, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexSetuzoku, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
