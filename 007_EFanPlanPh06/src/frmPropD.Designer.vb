Partial Class frmPropD
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPropD))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.panYuatuGF = New System.Windows.Forms.Panel()
        Me.panGF = New System.Windows.Forms.Panel()
        Me.optGF_0 = New System.Windows.Forms.RadioButton()
        Me.optGF_1 = New System.Windows.Forms.RadioButton()
        Me.lblGF_Flg = New System.Windows.Forms.Label()
        Me.txtZeta = New System.Windows.Forms.TextBox()
        Me.lblP_T = New System.Windows.Forms.Label()
        Me.lblP = New System.Windows.Forms.Label()
        Me.txtKeitou = New System.Windows.Forms.TextBox()
        Me.cboNotchAll_L = New System.Windows.Forms.ComboBox()
        Me.lstNotch_L = New System.Windows.Forms.ListBox()
        Me.cboNotch_L = New System.Windows.Forms.ComboBox()
        Me.lblNotch_L = New System.Windows.Forms.Label()
        Me.chkLocal = New System.Windows.Forms.CheckBox()
        Me.lblKeitou = New System.Windows.Forms.Label()
        Me.lstNotch10 = New System.Windows.Forms.ListBox()
        Me.lblHinbanL = New System.Windows.Forms.Label()
        Me.cmdLouver = New System.Windows.Forms.Button()
        Me.grpFan = New System.Windows.Forms.GroupBox()
        Me.lblFanQOrg = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblFanQ2 = New System.Windows.Forms.Label()
        Me.txtFanQ = New System.Windows.Forms.TextBox()
        Me.lblFanQ = New System.Windows.Forms.Label()
        Me.panYuatuBuzai = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.panLine_0 = New System.Windows.Forms.Panel()
        Me.cmdBuzai4 = New System.Windows.Forms.Button()
        Me.panBuzai4 = New System.Windows.Forms.Panel()
        Me.lblBuzai4 = New System.Windows.Forms.Label()
        Me.optBuzai4_1 = New System.Windows.Forms.RadioButton()
        Me.optBuzai4_0 = New System.Windows.Forms.RadioButton()
        Me.cmdBuzai3 = New System.Windows.Forms.Button()
        Me.panBuzai3 = New System.Windows.Forms.Panel()
        Me.lblBuzai3 = New System.Windows.Forms.Label()
        Me.optBuzai3_1 = New System.Windows.Forms.RadioButton()
        Me.optBuzai3_0 = New System.Windows.Forms.RadioButton()
        Me.cmdBuzai2 = New System.Windows.Forms.Button()
        Me.panBuzai2 = New System.Windows.Forms.Panel()
        Me.lblBuzai2 = New System.Windows.Forms.Label()
        Me.optBuzai2_1 = New System.Windows.Forms.RadioButton()
        Me.optBuzai2_0 = New System.Windows.Forms.RadioButton()
        Me.cmdBuzai1 = New System.Windows.Forms.Button()
        Me.panBuzai1 = New System.Windows.Forms.Panel()
        Me.lblBuzai1 = New System.Windows.Forms.Label()
        Me.optBuzai1_1 = New System.Windows.Forms.RadioButton()
        Me.optBuzai1_0 = New System.Windows.Forms.RadioButton()
        Me.lblBuzaiT4 = New System.Windows.Forms.Label()
        Me.lblBuzaiT3 = New System.Windows.Forms.Label()
        Me.lblBuzaiT2 = New System.Windows.Forms.Label()
        Me.lblBuzaiT1 = New System.Windows.Forms.Label()
        Me.panZumenMove = New System.Windows.Forms.Panel()
        Me.lblZumenTitle = New System.Windows.Forms.Label()
        Me.lblZumenMove = New System.Windows.Forms.Label()
        Me.cboZumenMove = New System.Windows.Forms.ComboBox()
        Me.cboIAQ = New System.Windows.Forms.ComboBox()
        Me.lblIAQ = New System.Windows.Forms.Label()
        Me.cboSW = New System.Windows.Forms.ComboBox()
        Me.lblSW = New System.Windows.Forms.Label()
        Me.cboBCFD = New System.Windows.Forms.ComboBox()
        Me.lstRoomIDNew = New System.Windows.Forms.ListBox()
        Me.cmdHood = New System.Windows.Forms.Button()
        Me.lblBCFD = New System.Windows.Forms.Label()
        Me.lblHoodHinban = New System.Windows.Forms.Label()
        Me.lblHood = New System.Windows.Forms.Label()
        Me.grpBathRotation = New System.Windows.Forms.GroupBox()
        Me.chkBathRotation = New System.Windows.Forms.CheckBox()
        Me.grpInOut = New System.Windows.Forms.GroupBox()
        Me.optInOut_1 = New System.Windows.Forms.RadioButton()
        Me.optInOut_0 = New System.Windows.Forms.RadioButton()
        Me.lstRoom = New System.Windows.Forms.ListBox()
        Me.panBR = New System.Windows.Forms.Panel()
        Me.lstBR = New System.Windows.Forms.CheckedListBox()
        Me.lblBR = New System.Windows.Forms.Label()
        Me.panZukei = New System.Windows.Forms.Panel()
        Me.lbl_R = New System.Windows.Forms.Label()
        Me.lbl_L = New System.Windows.Forms.Label()
        Me.lbl_D = New System.Windows.Forms.Label()
        Me.lbl_U = New System.Windows.Forms.Label()
        Me.picZukei = New System.Windows.Forms.PictureBox()
        Me.cboNotchAll = New System.Windows.Forms.ComboBox()
        Me.lstRoomID1 = New System.Windows.Forms.ListBox()
        Me.lstRoomID0 = New System.Windows.Forms.ListBox()
        Me.lstRoom1 = New System.Windows.Forms.ListBox()
        Me.lstRoom0 = New System.Windows.Forms.ListBox()
        Me.cboKobetu = New System.Windows.Forms.ComboBox()
        Me.lblKobetu = New System.Windows.Forms.Label()
        Me.lstNOxFilter = New System.Windows.Forms.ListBox()
        Me.lstFilter = New System.Windows.Forms.ListBox()
        Me.cboNOxFilter = New System.Windows.Forms.ComboBox()
        Me.cboFilter = New System.Windows.Forms.ComboBox()
        Me.lblFilter2 = New System.Windows.Forms.Label()
        Me.lblFilter1 = New System.Windows.Forms.Label()
        Me.lblColor = New System.Windows.Forms.Label()
        Me.cmdRoom = New System.Windows.Forms.Button()
        Me.lbl6 = New System.Windows.Forms.Label()
        Me.cboRoom = New System.Windows.Forms.ComboBox()
        Me.flexSetuzokuBak = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.txtRoom = New System.Windows.Forms.TextBox()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.cboNotch = New System.Windows.Forms.ComboBox()
        Me.cmdHinban = New System.Windows.Forms.Button()
        Me.cboFloor = New System.Windows.Forms.ComboBox()
        Me.flexSetuzoku = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblHinban = New System.Windows.Forms.Label()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.lblNotch = New System.Windows.Forms.Label()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.lstDuctSyu = New System.Windows.Forms.ListBox()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.panYuatuGF.SuspendLayout()
        Me.panGF.SuspendLayout()
        Me.grpFan.SuspendLayout()
        Me.panYuatuBuzai.SuspendLayout()
        Me.panBuzai4.SuspendLayout()
        Me.panBuzai3.SuspendLayout()
        Me.panBuzai2.SuspendLayout()
        Me.panBuzai1.SuspendLayout()
        Me.panZumenMove.SuspendLayout()
        Me.grpBathRotation.SuspendLayout()
        Me.grpInOut.SuspendLayout()
        Me.panBR.SuspendLayout()
        Me.panZukei.SuspendLayout()
        CType(Me.picZukei, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexSetuzokuBak, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexSetuzoku, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.panYuatuGF)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtZeta)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblP_T)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblP)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtKeitou)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboNotchAll_L)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstNotch_L)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboNotch_L)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblNotch_L)
        Me.SplitContainer1.Panel1.Controls.Add(Me.chkLocal)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblKeitou)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstNotch10)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblHinbanL)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmdLouver)
        Me.SplitContainer1.Panel1.Controls.Add(Me.grpFan)
        Me.SplitContainer1.Panel1.Controls.Add(Me.panYuatuBuzai)
        Me.SplitContainer1.Panel1.Controls.Add(Me.panZumenMove)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboIAQ)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblIAQ)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboSW)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblSW)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboBCFD)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstRoomIDNew)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmdHood)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblBCFD)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblHoodHinban)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblHood)
        Me.SplitContainer1.Panel1.Controls.Add(Me.grpBathRotation)
        Me.SplitContainer1.Panel1.Controls.Add(Me.grpInOut)
        Me.SplitContainer1.Panel1.Controls.Add(Me.panBR)
        Me.SplitContainer1.Panel1.Controls.Add(Me.panZukei)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboNotchAll)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstRoomID1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstRoomID0)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstRoom1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstRoom0)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboKobetu)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblKobetu)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstNOxFilter)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lstFilter)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboNOxFilter)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboFilter)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblFilter2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblFilter1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblColor)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmdRoom)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl6)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboRoom)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtRoom)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl5)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboNotch)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmdHinban)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboFloor)
        Me.SplitContainer1.Panel1.Controls.Add(Me.flexSetuzoku)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblHinban)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl4)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblNotch)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.flexSetuzokuBak)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lstDuctSyu)
        Me.SplitContainer1.Size = New System.Drawing.Size(757, 470)
        Me.SplitContainer1.SplitterDistance = 435
        Me.SplitContainer1.TabIndex = 4
        Me.SplitContainer1.TabStop = False
        '
        'panYuatuGF
        '
        Me.panYuatuGF.Controls.Add(Me.panGF)
        Me.panYuatuGF.Controls.Add(Me.lblGF_Flg)
        Me.panYuatuGF.Location = New System.Drawing.Point(569, 90)
        Me.panYuatuGF.Name = "panYuatuGF"
        Me.panYuatuGF.Size = New System.Drawing.Size(171, 60)
        Me.panYuatuGF.TabIndex = 124
        Me.panYuatuGF.Visible = False
        '
        'panGF
        '
        Me.panGF.Controls.Add(Me.optGF_0)
        Me.panGF.Controls.Add(Me.optGF_1)
        Me.panGF.Location = New System.Drawing.Point(28, 27)
        Me.panGF.Name = "panGF"
        Me.panGF.Size = New System.Drawing.Size(116, 23)
        Me.panGF.TabIndex = 32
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
        Me.optGF_1.Location = New System.Drawing.Point(70, 3)
        Me.optGF_1.Name = "optGF_1"
        Me.optGF_1.Size = New System.Drawing.Size(42, 16)
        Me.optGF_1.TabIndex = 1
        Me.optGF_1.TabStop = True
        Me.optGF_1.Text = "なし"
        Me.optGF_1.UseVisualStyleBackColor = True
        '
        'lblGF_Flg
        '
        Me.lblGF_Flg.AutoSize = True
        Me.lblGF_Flg.Location = New System.Drawing.Point(5, 10)
        Me.lblGF_Flg.Name = "lblGF_Flg"
        Me.lblGF_Flg.Size = New System.Drawing.Size(119, 12)
        Me.lblGF_Flg.TabIndex = 31
        Me.lblGF_Flg.Text = "●グリスフィルターの有無"
        Me.lblGF_Flg.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtZeta
        '
        Me.txtZeta.Location = New System.Drawing.Point(339, 126)
        Me.txtZeta.Name = "txtZeta"
        Me.txtZeta.Size = New System.Drawing.Size(38, 19)
        Me.txtZeta.TabIndex = 123
        Me.txtZeta.Visible = False
        '
        'lblP_T
        '
        Me.lblP_T.AutoSize = True
        Me.lblP_T.Location = New System.Drawing.Point(254, 129)
        Me.lblP_T.Name = "lblP_T"
        Me.lblP_T.Size = New System.Drawing.Size(35, 12)
        Me.lblP_T.TabIndex = 122
        Me.lblP_T.Text = "ζ値："
        Me.lblP_T.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblP_T.Visible = False
        '
        'lblP
        '
        Me.lblP.AutoSize = True
        Me.lblP.Location = New System.Drawing.Point(295, 129)
        Me.lblP.Name = "lblP"
        Me.lblP.Size = New System.Drawing.Size(38, 12)
        Me.lblP.TabIndex = 121
        Me.lblP.Text = "Label1"
        Me.lblP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblP.Visible = False
        '
        'txtKeitou
        '
        Me.txtKeitou.Location = New System.Drawing.Point(97, 337)
        Me.txtKeitou.Name = "txtKeitou"
        Me.txtKeitou.Size = New System.Drawing.Size(80, 19)
        Me.txtKeitou.TabIndex = 36
        '
        'cboNotchAll_L
        '
        Me.cboNotchAll_L.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNotchAll_L.FormattingEnabled = True
        Me.cboNotchAll_L.Location = New System.Drawing.Point(461, 413)
        Me.cboNotchAll_L.Name = "cboNotchAll_L"
        Me.cboNotchAll_L.Size = New System.Drawing.Size(100, 20)
        Me.cboNotchAll_L.TabIndex = 120
        Me.cboNotchAll_L.Visible = False
        '
        'lstNotch_L
        '
        Me.lstNotch_L.FormattingEnabled = True
        Me.lstNotch_L.ItemHeight = 12
        Me.lstNotch_L.Location = New System.Drawing.Point(418, 417)
        Me.lstNotch_L.Name = "lstNotch_L"
        Me.lstNotch_L.Size = New System.Drawing.Size(23, 16)
        Me.lstNotch_L.TabIndex = 119
        Me.lstNotch_L.Visible = False
        '
        'cboNotch_L
        '
        Me.cboNotch_L.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNotch_L.FormattingEnabled = True
        Me.cboNotch_L.Location = New System.Drawing.Point(256, 411)
        Me.cboNotch_L.Name = "cboNotch_L"
        Me.cboNotch_L.Size = New System.Drawing.Size(100, 20)
        Me.cboNotch_L.TabIndex = 41
        '
        'lblNotch_L
        '
        Me.lblNotch_L.AutoSize = True
        Me.lblNotch_L.Location = New System.Drawing.Point(185, 416)
        Me.lblNotch_L.Name = "lblNotch_L"
        Me.lblNotch_L.Size = New System.Drawing.Size(67, 12)
        Me.lblNotch_L.TabIndex = 118
        Me.lblNotch_L.Text = "ノッチ(局所)："
        Me.lblNotch_L.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkLocal
        '
        Me.chkLocal.AutoSize = True
        Me.chkLocal.Location = New System.Drawing.Point(83, 415)
        Me.chkLocal.Name = "chkLocal"
        Me.chkLocal.Size = New System.Drawing.Size(96, 16)
        Me.chkLocal.TabIndex = 40
        Me.chkLocal.Text = "局所換気兼用"
        Me.chkLocal.UseVisualStyleBackColor = True
        '
        'lblKeitou
        '
        Me.lblKeitou.AutoSize = True
        Me.lblKeitou.Location = New System.Drawing.Point(36, 340)
        Me.lblKeitou.Name = "lblKeitou"
        Me.lblKeitou.Size = New System.Drawing.Size(59, 12)
        Me.lblKeitou.TabIndex = 115
        Me.lblKeitou.Text = "系統番号："
        Me.lblKeitou.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lstNotch10
        '
        Me.lstNotch10.FormattingEnabled = True
        Me.lstNotch10.ItemHeight = 12
        Me.lstNotch10.Location = New System.Drawing.Point(145, 54)
        Me.lstNotch10.Name = "lstNotch10"
        Me.lstNotch10.Size = New System.Drawing.Size(23, 16)
        Me.lstNotch10.TabIndex = 114
        Me.lstNotch10.Visible = False
        '
        'lblHinbanL
        '
        Me.lblHinbanL.AutoSize = True
        Me.lblHinbanL.Location = New System.Drawing.Point(143, 9)
        Me.lblHinbanL.Name = "lblHinbanL"
        Me.lblHinbanL.Size = New System.Drawing.Size(38, 12)
        Me.lblHinbanL.TabIndex = 113
        Me.lblHinbanL.Text = "Label1"
        Me.lblHinbanL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHinbanL.Visible = False
        '
        'cmdLouver
        '
        Me.cmdLouver.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdLouver.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdLouver.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdLouver.Location = New System.Drawing.Point(39, 3)
        Me.cmdLouver.Name = "cmdLouver"
        Me.cmdLouver.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdLouver.Size = New System.Drawing.Size(98, 25)
        Me.cmdLouver.TabIndex = 112
        Me.cmdLouver.Text = "ﾙｰﾊﾞｰ品番変更"
        Me.cmdLouver.UseVisualStyleBackColor = True
        Me.cmdLouver.Visible = False
        '
        'grpFan
        '
        Me.grpFan.Controls.Add(Me.lblFanQOrg)
        Me.grpFan.Controls.Add(Me.Label1)
        Me.grpFan.Controls.Add(Me.Label2)
        Me.grpFan.Controls.Add(Me.lblFanQ2)
        Me.grpFan.Controls.Add(Me.txtFanQ)
        Me.grpFan.Controls.Add(Me.lblFanQ)
        Me.grpFan.Location = New System.Drawing.Point(567, 1)
        Me.grpFan.Name = "grpFan"
        Me.grpFan.Size = New System.Drawing.Size(160, 68)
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
        Me.txtFanQ.Location = New System.Drawing.Point(73, 42)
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
        'panYuatuBuzai
        '
        Me.panYuatuBuzai.Controls.Add(Me.Panel1)
        Me.panYuatuBuzai.Controls.Add(Me.panLine_0)
        Me.panYuatuBuzai.Controls.Add(Me.cmdBuzai4)
        Me.panYuatuBuzai.Controls.Add(Me.panBuzai4)
        Me.panYuatuBuzai.Controls.Add(Me.cmdBuzai3)
        Me.panYuatuBuzai.Controls.Add(Me.panBuzai3)
        Me.panYuatuBuzai.Controls.Add(Me.cmdBuzai2)
        Me.panYuatuBuzai.Controls.Add(Me.panBuzai2)
        Me.panYuatuBuzai.Controls.Add(Me.cmdBuzai1)
        Me.panYuatuBuzai.Controls.Add(Me.panBuzai1)
        Me.panYuatuBuzai.Controls.Add(Me.lblBuzaiT4)
        Me.panYuatuBuzai.Controls.Add(Me.lblBuzaiT3)
        Me.panYuatuBuzai.Controls.Add(Me.lblBuzaiT2)
        Me.panYuatuBuzai.Controls.Add(Me.lblBuzaiT1)
        Me.panYuatuBuzai.Location = New System.Drawing.Point(1, 155)
        Me.panYuatuBuzai.Name = "panYuatuBuzai"
        Me.panYuatuBuzai.Size = New System.Drawing.Size(562, 176)
        Me.panYuatuBuzai.TabIndex = 110
        Me.panYuatuBuzai.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Location = New System.Drawing.Point(16, 168)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(400, 1)
        Me.Panel1.TabIndex = 104
        '
        'panLine_0
        '
        Me.panLine_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panLine_0.Location = New System.Drawing.Point(16, 11)
        Me.panLine_0.Name = "panLine_0"
        Me.panLine_0.Size = New System.Drawing.Size(400, 1)
        Me.panLine_0.TabIndex = 103
        '
        'cmdBuzai4
        '
        Me.cmdBuzai4.Location = New System.Drawing.Point(324, 130)
        Me.cmdBuzai4.Name = "cmdBuzai4"
        Me.cmdBuzai4.Size = New System.Drawing.Size(78, 25)
        Me.cmdBuzai4.TabIndex = 70
        Me.cmdBuzai4.Text = "品番選択"
        Me.cmdBuzai4.UseVisualStyleBackColor = True
        '
        'panBuzai4
        '
        Me.panBuzai4.Controls.Add(Me.lblBuzai4)
        Me.panBuzai4.Controls.Add(Me.optBuzai4_1)
        Me.panBuzai4.Controls.Add(Me.optBuzai4_0)
        Me.panBuzai4.Location = New System.Drawing.Point(96, 129)
        Me.panBuzai4.Name = "panBuzai4"
        Me.panBuzai4.Size = New System.Drawing.Size(222, 28)
        Me.panBuzai4.TabIndex = 69
        '
        'lblBuzai4
        '
        Me.lblBuzai4.AutoSize = True
        Me.lblBuzai4.Location = New System.Drawing.Point(113, 7)
        Me.lblBuzai4.Name = "lblBuzai4"
        Me.lblBuzai4.Size = New System.Drawing.Size(95, 12)
        Me.lblBuzai4.TabIndex = 2
        Me.lblBuzai4.Text = "FY-XXXXXXXXXX"
        '
        'optBuzai4_1
        '
        Me.optBuzai4_1.AutoSize = True
        Me.optBuzai4_1.Location = New System.Drawing.Point(65, 5)
        Me.optBuzai4_1.Name = "optBuzai4_1"
        Me.optBuzai4_1.Size = New System.Drawing.Size(41, 16)
        Me.optBuzai4_1.TabIndex = 1
        Me.optBuzai4_1.TabStop = True
        Me.optBuzai4_1.Text = "あり"
        Me.optBuzai4_1.UseVisualStyleBackColor = True
        '
        'optBuzai4_0
        '
        Me.optBuzai4_0.AutoSize = True
        Me.optBuzai4_0.Location = New System.Drawing.Point(16, 5)
        Me.optBuzai4_0.Name = "optBuzai4_0"
        Me.optBuzai4_0.Size = New System.Drawing.Size(42, 16)
        Me.optBuzai4_0.TabIndex = 0
        Me.optBuzai4_0.TabStop = True
        Me.optBuzai4_0.Text = "なし"
        Me.optBuzai4_0.UseVisualStyleBackColor = True
        '
        'cmdBuzai3
        '
        Me.cmdBuzai3.Location = New System.Drawing.Point(324, 95)
        Me.cmdBuzai3.Name = "cmdBuzai3"
        Me.cmdBuzai3.Size = New System.Drawing.Size(78, 25)
        Me.cmdBuzai3.TabIndex = 68
        Me.cmdBuzai3.Text = "品番選択"
        Me.cmdBuzai3.UseVisualStyleBackColor = True
        '
        'panBuzai3
        '
        Me.panBuzai3.Controls.Add(Me.lblBuzai3)
        Me.panBuzai3.Controls.Add(Me.optBuzai3_1)
        Me.panBuzai3.Controls.Add(Me.optBuzai3_0)
        Me.panBuzai3.Location = New System.Drawing.Point(96, 94)
        Me.panBuzai3.Name = "panBuzai3"
        Me.panBuzai3.Size = New System.Drawing.Size(222, 28)
        Me.panBuzai3.TabIndex = 67
        '
        'lblBuzai3
        '
        Me.lblBuzai3.AutoSize = True
        Me.lblBuzai3.Location = New System.Drawing.Point(113, 7)
        Me.lblBuzai3.Name = "lblBuzai3"
        Me.lblBuzai3.Size = New System.Drawing.Size(95, 12)
        Me.lblBuzai3.TabIndex = 2
        Me.lblBuzai3.Text = "FY-XXXXXXXXXX"
        '
        'optBuzai3_1
        '
        Me.optBuzai3_1.AutoSize = True
        Me.optBuzai3_1.Location = New System.Drawing.Point(65, 5)
        Me.optBuzai3_1.Name = "optBuzai3_1"
        Me.optBuzai3_1.Size = New System.Drawing.Size(41, 16)
        Me.optBuzai3_1.TabIndex = 1
        Me.optBuzai3_1.TabStop = True
        Me.optBuzai3_1.Text = "あり"
        Me.optBuzai3_1.UseVisualStyleBackColor = True
        '
        'optBuzai3_0
        '
        Me.optBuzai3_0.AutoSize = True
        Me.optBuzai3_0.Location = New System.Drawing.Point(16, 5)
        Me.optBuzai3_0.Name = "optBuzai3_0"
        Me.optBuzai3_0.Size = New System.Drawing.Size(42, 16)
        Me.optBuzai3_0.TabIndex = 0
        Me.optBuzai3_0.TabStop = True
        Me.optBuzai3_0.Text = "なし"
        Me.optBuzai3_0.UseVisualStyleBackColor = True
        '
        'cmdBuzai2
        '
        Me.cmdBuzai2.Location = New System.Drawing.Point(324, 60)
        Me.cmdBuzai2.Name = "cmdBuzai2"
        Me.cmdBuzai2.Size = New System.Drawing.Size(78, 25)
        Me.cmdBuzai2.TabIndex = 66
        Me.cmdBuzai2.Text = "品番選択"
        Me.cmdBuzai2.UseVisualStyleBackColor = True
        '
        'panBuzai2
        '
        Me.panBuzai2.Controls.Add(Me.lblBuzai2)
        Me.panBuzai2.Controls.Add(Me.optBuzai2_1)
        Me.panBuzai2.Controls.Add(Me.optBuzai2_0)
        Me.panBuzai2.Location = New System.Drawing.Point(96, 59)
        Me.panBuzai2.Name = "panBuzai2"
        Me.panBuzai2.Size = New System.Drawing.Size(222, 28)
        Me.panBuzai2.TabIndex = 65
        '
        'lblBuzai2
        '
        Me.lblBuzai2.AutoSize = True
        Me.lblBuzai2.Location = New System.Drawing.Point(113, 7)
        Me.lblBuzai2.Name = "lblBuzai2"
        Me.lblBuzai2.Size = New System.Drawing.Size(95, 12)
        Me.lblBuzai2.TabIndex = 2
        Me.lblBuzai2.Text = "FY-XXXXXXXXXX"
        '
        'optBuzai2_1
        '
        Me.optBuzai2_1.AutoSize = True
        Me.optBuzai2_1.Location = New System.Drawing.Point(65, 5)
        Me.optBuzai2_1.Name = "optBuzai2_1"
        Me.optBuzai2_1.Size = New System.Drawing.Size(41, 16)
        Me.optBuzai2_1.TabIndex = 1
        Me.optBuzai2_1.TabStop = True
        Me.optBuzai2_1.Text = "あり"
        Me.optBuzai2_1.UseVisualStyleBackColor = True
        '
        'optBuzai2_0
        '
        Me.optBuzai2_0.AutoSize = True
        Me.optBuzai2_0.Location = New System.Drawing.Point(16, 5)
        Me.optBuzai2_0.Name = "optBuzai2_0"
        Me.optBuzai2_0.Size = New System.Drawing.Size(42, 16)
        Me.optBuzai2_0.TabIndex = 0
        Me.optBuzai2_0.TabStop = True
        Me.optBuzai2_0.Text = "なし"
        Me.optBuzai2_0.UseVisualStyleBackColor = True
        '
        'cmdBuzai1
        '
        Me.cmdBuzai1.Location = New System.Drawing.Point(324, 25)
        Me.cmdBuzai1.Name = "cmdBuzai1"
        Me.cmdBuzai1.Size = New System.Drawing.Size(78, 25)
        Me.cmdBuzai1.TabIndex = 64
        Me.cmdBuzai1.Text = "品番選択"
        Me.cmdBuzai1.UseVisualStyleBackColor = True
        '
        'panBuzai1
        '
        Me.panBuzai1.Controls.Add(Me.lblBuzai1)
        Me.panBuzai1.Controls.Add(Me.optBuzai1_1)
        Me.panBuzai1.Controls.Add(Me.optBuzai1_0)
        Me.panBuzai1.Location = New System.Drawing.Point(96, 23)
        Me.panBuzai1.Name = "panBuzai1"
        Me.panBuzai1.Size = New System.Drawing.Size(222, 28)
        Me.panBuzai1.TabIndex = 63
        '
        'lblBuzai1
        '
        Me.lblBuzai1.AutoSize = True
        Me.lblBuzai1.Location = New System.Drawing.Point(113, 7)
        Me.lblBuzai1.Name = "lblBuzai1"
        Me.lblBuzai1.Size = New System.Drawing.Size(95, 12)
        Me.lblBuzai1.TabIndex = 2
        Me.lblBuzai1.Text = "FY-XXXXXXXXXX"
        '
        'optBuzai1_1
        '
        Me.optBuzai1_1.AutoSize = True
        Me.optBuzai1_1.Location = New System.Drawing.Point(65, 5)
        Me.optBuzai1_1.Name = "optBuzai1_1"
        Me.optBuzai1_1.Size = New System.Drawing.Size(41, 16)
        Me.optBuzai1_1.TabIndex = 1
        Me.optBuzai1_1.TabStop = True
        Me.optBuzai1_1.Text = "あり"
        Me.optBuzai1_1.UseVisualStyleBackColor = True
        '
        'optBuzai1_0
        '
        Me.optBuzai1_0.AutoSize = True
        Me.optBuzai1_0.Location = New System.Drawing.Point(16, 5)
        Me.optBuzai1_0.Name = "optBuzai1_0"
        Me.optBuzai1_0.Size = New System.Drawing.Size(42, 16)
        Me.optBuzai1_0.TabIndex = 0
        Me.optBuzai1_0.TabStop = True
        Me.optBuzai1_0.Text = "なし"
        Me.optBuzai1_0.UseVisualStyleBackColor = True
        '
        'lblBuzaiT4
        '
        Me.lblBuzaiT4.Location = New System.Drawing.Point(2, 136)
        Me.lblBuzaiT4.Name = "lblBuzaiT4"
        Me.lblBuzaiT4.Size = New System.Drawing.Size(96, 12)
        Me.lblBuzaiT4.TabIndex = 62
        Me.lblBuzaiT4.Text = "保護ガード："
        Me.lblBuzaiT4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBuzaiT3
        '
        Me.lblBuzaiT3.Location = New System.Drawing.Point(2, 101)
        Me.lblBuzaiT3.Name = "lblBuzaiT3"
        Me.lblBuzaiT3.Size = New System.Drawing.Size(96, 12)
        Me.lblBuzaiT3.TabIndex = 61
        Me.lblBuzaiT3.Text = "フィルターボックス："
        Me.lblBuzaiT3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBuzaiT2
        '
        Me.lblBuzaiT2.Location = New System.Drawing.Point(2, 66)
        Me.lblBuzaiT2.Name = "lblBuzaiT2"
        Me.lblBuzaiT2.Size = New System.Drawing.Size(96, 12)
        Me.lblBuzaiT2.TabIndex = 60
        Me.lblBuzaiT2.Text = "シャッター・ガラリ："
        Me.lblBuzaiT2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblBuzaiT1
        '
        Me.lblBuzaiT1.Location = New System.Drawing.Point(2, 31)
        Me.lblBuzaiT1.Name = "lblBuzaiT1"
        Me.lblBuzaiT1.Size = New System.Drawing.Size(96, 12)
        Me.lblBuzaiT1.TabIndex = 59
        Me.lblBuzaiT1.Text = "網："
        Me.lblBuzaiT1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panZumenMove
        '
        Me.panZumenMove.Controls.Add(Me.lblZumenTitle)
        Me.panZumenMove.Controls.Add(Me.lblZumenMove)
        Me.panZumenMove.Controls.Add(Me.cboZumenMove)
        Me.panZumenMove.Location = New System.Drawing.Point(297, 340)
        Me.panZumenMove.Name = "panZumenMove"
        Me.panZumenMove.Size = New System.Drawing.Size(170, 71)
        Me.panZumenMove.TabIndex = 109
        Me.panZumenMove.Visible = False
        '
        'lblZumenTitle
        '
        Me.lblZumenTitle.AutoSize = True
        Me.lblZumenTitle.Location = New System.Drawing.Point(7, 8)
        Me.lblZumenTitle.Name = "lblZumenTitle"
        Me.lblZumenTitle.Size = New System.Drawing.Size(68, 12)
        Me.lblZumenTitle.TabIndex = 35
        Me.lblZumenTitle.Text = "【屋外フード】"
        Me.lblZumenTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblZumenMove
        '
        Me.lblZumenMove.AutoSize = True
        Me.lblZumenMove.Location = New System.Drawing.Point(7, 29)
        Me.lblZumenMove.Name = "lblZumenMove"
        Me.lblZumenMove.Size = New System.Drawing.Size(117, 12)
        Me.lblZumenMove.TabIndex = 34
        Me.lblZumenMove.Text = "図面の移動：図面１ ⇒"
        Me.lblZumenMove.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboZumenMove
        '
        Me.cboZumenMove.FormattingEnabled = True
        Me.cboZumenMove.Location = New System.Drawing.Point(56, 44)
        Me.cboZumenMove.Name = "cboZumenMove"
        Me.cboZumenMove.Size = New System.Drawing.Size(106, 20)
        Me.cboZumenMove.TabIndex = 33
        '
        'cboIAQ
        '
        Me.cboIAQ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIAQ.FormattingEnabled = True
        Me.cboIAQ.Items.AddRange(New Object() {"あり", "なし"})
        Me.cboIAQ.Location = New System.Drawing.Point(251, 99)
        Me.cboIAQ.Name = "cboIAQ"
        Me.cboIAQ.Size = New System.Drawing.Size(150, 20)
        Me.cboIAQ.TabIndex = 33
        Me.cboIAQ.Visible = False
        '
        'lblIAQ
        '
        Me.lblIAQ.AutoSize = True
        Me.lblIAQ.Location = New System.Drawing.Point(207, 102)
        Me.lblIAQ.Name = "lblIAQ"
        Me.lblIAQ.Size = New System.Drawing.Size(44, 12)
        Me.lblIAQ.TabIndex = 66
        Me.lblIAQ.Text = "リモコン："
        Me.lblIAQ.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblIAQ.Visible = False
        '
        'cboSW
        '
        Me.cboSW.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSW.FormattingEnabled = True
        Me.cboSW.Items.AddRange(New Object() {"FY-SW81WC-T ＋ 電磁接触器（別途）", "あり", "なし"})
        Me.cboSW.Location = New System.Drawing.Point(251, 71)
        Me.cboSW.Name = "cboSW"
        Me.cboSW.Size = New System.Drawing.Size(220, 20)
        Me.cboSW.TabIndex = 32
        Me.cboSW.Visible = False
        '
        'lblSW
        '
        Me.lblSW.AutoSize = True
        Me.lblSW.Location = New System.Drawing.Point(206, 74)
        Me.lblSW.Name = "lblSW"
        Me.lblSW.Size = New System.Drawing.Size(45, 12)
        Me.lblSW.TabIndex = 64
        Me.lblSW.Text = "スイッチ："
        Me.lblSW.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblSW.Visible = False
        '
        'cboBCFD
        '
        Me.cboBCFD.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBCFD.FormattingEnabled = True
        Me.cboBCFD.Items.AddRange(New Object() {"なし", "あり"})
        Me.cboBCFD.Location = New System.Drawing.Point(397, 3)
        Me.cboBCFD.Name = "cboBCFD"
        Me.cboBCFD.Size = New System.Drawing.Size(44, 20)
        Me.cboBCFD.TabIndex = 62
        '
        'lstRoomIDNew
        '
        Me.lstRoomIDNew.FormattingEnabled = True
        Me.lstRoomIDNew.ItemHeight = 12
        Me.lstRoomIDNew.Location = New System.Drawing.Point(538, 355)
        Me.lstRoomIDNew.Name = "lstRoomIDNew"
        Me.lstRoomIDNew.Size = New System.Drawing.Size(29, 16)
        Me.lstRoomIDNew.TabIndex = 61
        Me.lstRoomIDNew.Visible = False
        '
        'cmdHood
        '
        Me.cmdHood.Location = New System.Drawing.Point(178, 124)
        Me.cmdHood.Name = "cmdHood"
        Me.cmdHood.Size = New System.Drawing.Size(70, 25)
        Me.cmdHood.TabIndex = 34
        Me.cmdHood.Text = "フード選択"
        Me.cmdHood.UseVisualStyleBackColor = True
        Me.cmdHood.Visible = False
        '
        'lblBCFD
        '
        Me.lblBCFD.AutoSize = True
        Me.lblBCFD.Location = New System.Drawing.Point(321, 6)
        Me.lblBCFD.Name = "lblBCFD"
        Me.lblBCFD.Size = New System.Drawing.Size(77, 12)
        Me.lblBCFD.TabIndex = 63
        Me.lblBCFD.Text = "SA接続口FD："
        Me.lblBCFD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHoodHinban
        '
        Me.lblHoodHinban.AutoSize = True
        Me.lblHoodHinban.Location = New System.Drawing.Point(91, 130)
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
        Me.lblHood.Location = New System.Drawing.Point(26, 130)
        Me.lblHood.Name = "lblHood"
        Me.lblHood.Size = New System.Drawing.Size(62, 12)
        Me.lblHood.TabIndex = 58
        Me.lblHood.Text = "屋外フード："
        Me.lblHood.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblHood.Visible = False
        '
        'grpBathRotation
        '
        Me.grpBathRotation.Controls.Add(Me.chkBathRotation)
        Me.grpBathRotation.Location = New System.Drawing.Point(571, 5)
        Me.grpBathRotation.Name = "grpBathRotation"
        Me.grpBathRotation.Size = New System.Drawing.Size(120, 57)
        Me.grpBathRotation.TabIndex = 56
        Me.grpBathRotation.TabStop = False
        Me.grpBathRotation.Visible = False
        '
        'chkBathRotation
        '
        Me.chkBathRotation.AutoSize = True
        Me.chkBathRotation.Location = New System.Drawing.Point(12, 21)
        Me.chkBathRotation.Name = "chkBathRotation"
        Me.chkBathRotation.Size = New System.Drawing.Size(95, 16)
        Me.chkBathRotation.TabIndex = 0
        Me.chkBathRotation.Text = "換気BOX反転"
        Me.chkBathRotation.UseVisualStyleBackColor = True
        '
        'grpInOut
        '
        Me.grpInOut.Controls.Add(Me.optInOut_1)
        Me.grpInOut.Controls.Add(Me.optInOut_0)
        Me.grpInOut.Controls.Add(Me.lstRoom)
        Me.grpInOut.Location = New System.Drawing.Point(569, 96)
        Me.grpInOut.Name = "grpInOut"
        Me.grpInOut.Size = New System.Drawing.Size(120, 58)
        Me.grpInOut.TabIndex = 55
        Me.grpInOut.TabStop = False
        Me.grpInOut.Text = "「給気／排気」切替"
        Me.grpInOut.Visible = False
        '
        'optInOut_1
        '
        Me.optInOut_1.AutoSize = True
        Me.optInOut_1.Location = New System.Drawing.Point(20, 39)
        Me.optInOut_1.Name = "optInOut_1"
        Me.optInOut_1.Size = New System.Drawing.Size(47, 16)
        Me.optInOut_1.TabIndex = 50
        Me.optInOut_1.Text = "給気"
        Me.optInOut_1.UseVisualStyleBackColor = True
        '
        'optInOut_0
        '
        Me.optInOut_0.AutoSize = True
        Me.optInOut_0.Checked = True
        Me.optInOut_0.Location = New System.Drawing.Point(20, 15)
        Me.optInOut_0.Name = "optInOut_0"
        Me.optInOut_0.Size = New System.Drawing.Size(47, 16)
        Me.optInOut_0.TabIndex = 49
        Me.optInOut_0.TabStop = True
        Me.optInOut_0.Text = "排気"
        Me.optInOut_0.UseVisualStyleBackColor = True
        '
        'lstRoom
        '
        Me.lstRoom.FormattingEnabled = True
        Me.lstRoom.ItemHeight = 12
        Me.lstRoom.Location = New System.Drawing.Point(59, 24)
        Me.lstRoom.Name = "lstRoom"
        Me.lstRoom.Size = New System.Drawing.Size(29, 16)
        Me.lstRoom.TabIndex = 48
        Me.lstRoom.Visible = False
        '
        'panBR
        '
        Me.panBR.Controls.Add(Me.lstBR)
        Me.panBR.Controls.Add(Me.lblBR)
        Me.panBR.Location = New System.Drawing.Point(620, 326)
        Me.panBR.Name = "panBR"
        Me.panBR.Size = New System.Drawing.Size(67, 70)
        Me.panBR.TabIndex = 45
        '
        'lstBR
        '
        Me.lstBR.CheckOnClick = True
        Me.lstBR.FormattingEnabled = True
        Me.lstBR.Items.AddRange(New Object() {"RA1", "RA2", "RA3"})
        Me.lstBR.Location = New System.Drawing.Point(3, 15)
        Me.lstBR.Name = "lstBR"
        Me.lstBR.Size = New System.Drawing.Size(58, 46)
        Me.lstBR.TabIndex = 49
        Me.lstBR.TabStop = False
        '
        'lblBR
        '
        Me.lblBR.AutoSize = True
        Me.lblBR.Location = New System.Drawing.Point(5, 0)
        Me.lblBR.Name = "lblBR"
        Me.lblBR.Size = New System.Drawing.Size(59, 12)
        Me.lblBR.TabIndex = 48
        Me.lblBR.Text = "浴室接続："
        Me.lblBR.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panZukei
        '
        Me.panZukei.Controls.Add(Me.lbl_R)
        Me.panZukei.Controls.Add(Me.lbl_L)
        Me.panZukei.Controls.Add(Me.lbl_D)
        Me.panZukei.Controls.Add(Me.lbl_U)
        Me.panZukei.Controls.Add(Me.picZukei)
        Me.panZukei.Location = New System.Drawing.Point(569, 160)
        Me.panZukei.Name = "panZukei"
        Me.panZukei.Size = New System.Drawing.Size(171, 162)
        Me.panZukei.TabIndex = 54
        '
        'lbl_R
        '
        Me.lbl_R.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_R.Location = New System.Drawing.Point(119, 30)
        Me.lbl_R.Name = "lbl_R"
        Me.lbl_R.Size = New System.Drawing.Size(25, 75)
        Me.lbl_R.TabIndex = 4
        Me.lbl_R.Text = "RA1  |  RA4    WC"
        Me.lbl_R.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_L
        '
        Me.lbl_L.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_L.Location = New System.Drawing.Point(16, 30)
        Me.lbl_L.Name = "lbl_L"
        Me.lbl_L.Size = New System.Drawing.Size(25, 75)
        Me.lbl_L.TabIndex = 3
        Me.lbl_L.Text = "RA1  |  RA4    WC"
        Me.lbl_L.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_D
        '
        Me.lbl_D.AutoEllipsis = True
        Me.lbl_D.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_D.Location = New System.Drawing.Point(3, 105)
        Me.lbl_D.Name = "lbl_D"
        Me.lbl_D.Size = New System.Drawing.Size(168, 55)
        Me.lbl_D.TabIndex = 2
        Me.lbl_D.Text = "RA1 - RA4  WC" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "1" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "A"
        Me.lbl_D.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_U
        '
        Me.lbl_U.AutoEllipsis = True
        Me.lbl_U.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_U.Location = New System.Drawing.Point(3, 0)
        Me.lbl_U.Name = "lbl_U"
        Me.lbl_U.Size = New System.Drawing.Size(166, 30)
        Me.lbl_U.TabIndex = 1
        Me.lbl_U.Text = "RA1 - RA4  WC"
        Me.lbl_U.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picZukei
        '
        Me.picZukei.BackColor = System.Drawing.SystemColors.Control
        Me.picZukei.Location = New System.Drawing.Point(43, 30)
        Me.picZukei.Name = "picZukei"
        Me.picZukei.Size = New System.Drawing.Size(75, 75)
        Me.picZukei.TabIndex = 0
        Me.picZukei.TabStop = False
        '
        'cboNotchAll
        '
        Me.cboNotchAll.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNotchAll.FormattingEnabled = True
        Me.cboNotchAll.Location = New System.Drawing.Point(197, 6)
        Me.cboNotchAll.Name = "cboNotchAll"
        Me.cboNotchAll.Size = New System.Drawing.Size(100, 20)
        Me.cboNotchAll.TabIndex = 53
        Me.cboNotchAll.Visible = False
        '
        'lstRoomID1
        '
        Me.lstRoomID1.FormattingEnabled = True
        Me.lstRoomID1.ItemHeight = 12
        Me.lstRoomID1.Location = New System.Drawing.Point(532, 90)
        Me.lstRoomID1.Name = "lstRoomID1"
        Me.lstRoomID1.Size = New System.Drawing.Size(29, 16)
        Me.lstRoomID1.TabIndex = 52
        Me.lstRoomID1.Visible = False
        '
        'lstRoomID0
        '
        Me.lstRoomID0.FormattingEnabled = True
        Me.lstRoomID0.ItemHeight = 12
        Me.lstRoomID0.Location = New System.Drawing.Point(532, 68)
        Me.lstRoomID0.Name = "lstRoomID0"
        Me.lstRoomID0.Size = New System.Drawing.Size(29, 16)
        Me.lstRoomID0.TabIndex = 51
        Me.lstRoomID0.Visible = False
        '
        'lstRoom1
        '
        Me.lstRoom1.FormattingEnabled = True
        Me.lstRoom1.ItemHeight = 12
        Me.lstRoom1.Location = New System.Drawing.Point(491, 90)
        Me.lstRoom1.Name = "lstRoom1"
        Me.lstRoom1.Size = New System.Drawing.Size(29, 16)
        Me.lstRoom1.TabIndex = 50
        Me.lstRoom1.Visible = False
        '
        'lstRoom0
        '
        Me.lstRoom0.FormattingEnabled = True
        Me.lstRoom0.ItemHeight = 12
        Me.lstRoom0.Location = New System.Drawing.Point(491, 68)
        Me.lstRoom0.Name = "lstRoom0"
        Me.lstRoom0.Size = New System.Drawing.Size(29, 16)
        Me.lstRoom0.TabIndex = 49
        Me.lstRoom0.Visible = False
        '
        'cboKobetu
        '
        Me.cboKobetu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKobetu.FormattingEnabled = True
        Me.cboKobetu.Location = New System.Drawing.Point(96, 389)
        Me.cboKobetu.Name = "cboKobetu"
        Me.cboKobetu.Size = New System.Drawing.Size(80, 20)
        Me.cboKobetu.TabIndex = 39
        '
        'lblKobetu
        '
        Me.lblKobetu.AutoSize = True
        Me.lblKobetu.Location = New System.Drawing.Point(14, 392)
        Me.lblKobetu.Name = "lblKobetu"
        Me.lblKobetu.Size = New System.Drawing.Size(83, 12)
        Me.lblKobetu.TabIndex = 46
        Me.lblKobetu.Text = "換気対応区分："
        Me.lblKobetu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lstNOxFilter
        '
        Me.lstNOxFilter.FormattingEnabled = True
        Me.lstNOxFilter.ItemHeight = 12
        Me.lstNOxFilter.Location = New System.Drawing.Point(408, 55)
        Me.lstNOxFilter.Name = "lstNOxFilter"
        Me.lstNOxFilter.Size = New System.Drawing.Size(23, 16)
        Me.lstNOxFilter.TabIndex = 44
        Me.lstNOxFilter.Visible = False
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
        'cboNOxFilter
        '
        Me.cboNOxFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNOxFilter.FormattingEnabled = True
        Me.cboNOxFilter.Location = New System.Drawing.Point(251, 126)
        Me.cboNOxFilter.Name = "cboNOxFilter"
        Me.cboNOxFilter.Size = New System.Drawing.Size(150, 20)
        Me.cboNOxFilter.TabIndex = 35
        '
        'cboFilter
        '
        Me.cboFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFilter.FormattingEnabled = True
        Me.cboFilter.Location = New System.Drawing.Point(251, 99)
        Me.cboFilter.Name = "cboFilter"
        Me.cboFilter.Size = New System.Drawing.Size(150, 20)
        Me.cboFilter.TabIndex = 39
        '
        'lblFilter2
        '
        Me.lblFilter2.AutoSize = True
        Me.lblFilter2.Location = New System.Drawing.Point(185, 129)
        Me.lblFilter2.Name = "lblFilter2"
        Me.lblFilter2.Size = New System.Drawing.Size(66, 12)
        Me.lblFilter2.TabIndex = 42
        Me.lblFilter2.Text = "NOｘフィルタ："
        Me.lblFilter2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblFilter1
        '
        Me.lblFilter1.AutoSize = True
        Me.lblFilter1.Location = New System.Drawing.Point(183, 102)
        Me.lblFilter1.Name = "lblFilter1"
        Me.lblFilter1.Size = New System.Drawing.Size(68, 12)
        Me.lblFilter1.TabIndex = 41
        Me.lblFilter1.Text = "フィルタ種類："
        Me.lblFilter1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblColor
        '
        Me.lblColor.AutoSize = True
        Me.lblColor.Location = New System.Drawing.Point(162, 39)
        Me.lblColor.Name = "lblColor"
        Me.lblColor.Size = New System.Drawing.Size(38, 12)
        Me.lblColor.TabIndex = 38
        Me.lblColor.Text = "Label1"
        Me.lblColor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblColor.Visible = False
        '
        'cmdRoom
        '
        Me.cmdRoom.Location = New System.Drawing.Point(408, 378)
        Me.cmdRoom.Name = "cmdRoom"
        Me.cmdRoom.Size = New System.Drawing.Size(85, 25)
        Me.cmdRoom.TabIndex = 37
        Me.cmdRoom.Text = "部屋名適用"
        Me.cmdRoom.UseVisualStyleBackColor = True
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Location = New System.Drawing.Point(192, 377)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(59, 24)
        Me.lbl6.TabIndex = 36
        Me.lbl6.Text = "登録済み " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "部屋一覧："
        Me.lbl6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lbl6.Visible = False
        '
        'cboRoom
        '
        Me.cboRoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.Simple
        Me.cboRoom.FormattingEnabled = True
        Me.cboRoom.IntegralHeight = False
        Me.cboRoom.Location = New System.Drawing.Point(252, 363)
        Me.cboRoom.Name = "cboRoom"
        Me.cboRoom.Size = New System.Drawing.Size(150, 76)
        Me.cboRoom.TabIndex = 38
        '
        'flexSetuzokuBak
        '
        Me.flexSetuzokuBak.ColumnInfo = resources.GetString("flexSetuzokuBak.ColumnInfo")
        Me.flexSetuzokuBak.Location = New System.Drawing.Point(100, 159)
        Me.flexSetuzokuBak.Name = "flexSetuzokuBak"
        Me.flexSetuzokuBak.Rows.Count = 10
        Me.flexSetuzokuBak.Rows.DefaultSize = 16
        Me.flexSetuzokuBak.Rows.Fixed = 2
        Me.flexSetuzokuBak.Size = New System.Drawing.Size(298, 165)
        Me.flexSetuzokuBak.TabIndex = 34
        Me.flexSetuzokuBak.Visible = False
        '
        'txtRoom
        '
        Me.txtRoom.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtRoom.Location = New System.Drawing.Point(252, 365)
        Me.txtRoom.Name = "txtRoom"
        Me.txtRoom.Size = New System.Drawing.Size(150, 19)
        Me.txtRoom.TabIndex = 33
        Me.txtRoom.TabStop = False
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(205, 366)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(47, 12)
        Me.lbl5.TabIndex = 32
        Me.lbl5.Text = "部屋名："
        Me.lbl5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboNotch
        '
        Me.cboNotch.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNotch.FormattingEnabled = True
        Me.cboNotch.Location = New System.Drawing.Point(92, 73)
        Me.cboNotch.Name = "cboNotch"
        Me.cboNotch.Size = New System.Drawing.Size(100, 20)
        Me.cboNotch.TabIndex = 31
        '
        'cmdHinban
        '
        Me.cmdHinban.Location = New System.Drawing.Point(320, 33)
        Me.cmdHinban.Name = "cmdHinban"
        Me.cmdHinban.Size = New System.Drawing.Size(78, 25)
        Me.cmdHinban.TabIndex = 30
        Me.cmdHinban.Text = "品番変更"
        Me.cmdHinban.UseVisualStyleBackColor = True
        '
        'cboFloor
        '
        Me.cboFloor.FormattingEnabled = True
        Me.cboFloor.Location = New System.Drawing.Point(97, 363)
        Me.cboFloor.Name = "cboFloor"
        Me.cboFloor.Size = New System.Drawing.Size(80, 20)
        Me.cboFloor.TabIndex = 37
        '
        'flexSetuzoku
        '
        Me.flexSetuzoku.ColumnInfo = resources.GetString("flexSetuzoku.ColumnInfo")
        Me.flexSetuzoku.Location = New System.Drawing.Point(72, 159)
        Me.flexSetuzoku.Name = "flexSetuzoku"
        Me.flexSetuzoku.Rows.Count = 10
        Me.flexSetuzoku.Rows.DefaultSize = 16
        Me.flexSetuzoku.Rows.Fixed = 2
        Me.flexSetuzoku.Size = New System.Drawing.Size(489, 165)
        Me.flexSetuzoku.TabIndex = 28
        '
        'lblHinban
        '
        Me.lblHinban.AutoSize = True
        Me.lblHinban.Location = New System.Drawing.Point(69, 39)
        Me.lblHinban.Name = "lblHinban"
        Me.lblHinban.Size = New System.Drawing.Size(38, 12)
        Me.lblHinban.TabIndex = 27
        Me.lblHinban.Text = "Label1"
        Me.lblHinban.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(24, 366)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(71, 12)
        Me.lbl4.TabIndex = 26
        Me.lbl4.Text = "階数（経路）："
        Me.lbl4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNotch
        '
        Me.lblNotch.AutoSize = True
        Me.lblNotch.Location = New System.Drawing.Point(51, 78)
        Me.lblNotch.Name = "lblNotch"
        Me.lblNotch.Size = New System.Drawing.Size(35, 12)
        Me.lblNotch.TabIndex = 24
        Me.lblNotch.Text = "ノッチ："
        Me.lblNotch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(26, 159)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(47, 12)
        Me.lbl2.TabIndex = 23
        Me.lbl2.Text = "接続先："
        Me.lbl2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(28, 39)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(35, 12)
        Me.lbl1.TabIndex = 22
        Me.lbl1.Text = "品番："
        Me.lbl1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(606, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 6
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
        'lstDuctSyu
        '
        Me.lstDuctSyu.FormattingEnabled = True
        Me.lstDuctSyu.ItemHeight = 12
        Me.lstDuctSyu.Location = New System.Drawing.Point(323, 8)
        Me.lstDuctSyu.Name = "lstDuctSyu"
        Me.lstDuctSyu.Size = New System.Drawing.Size(14, 16)
        Me.lstDuctSyu.TabIndex = 3
        Me.lstDuctSyu.Visible = False
        '
        'frmPropD
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(757, 470)
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPropD"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmPropD"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.panYuatuGF.ResumeLayout(False)
        Me.panYuatuGF.PerformLayout()
        Me.panGF.ResumeLayout(False)
        Me.panGF.PerformLayout()
        Me.grpFan.ResumeLayout(False)
        Me.grpFan.PerformLayout()
        Me.panYuatuBuzai.ResumeLayout(False)
        Me.panBuzai4.ResumeLayout(False)
        Me.panBuzai4.PerformLayout()
        Me.panBuzai3.ResumeLayout(False)
        Me.panBuzai3.PerformLayout()
        Me.panBuzai2.ResumeLayout(False)
        Me.panBuzai2.PerformLayout()
        Me.panBuzai1.ResumeLayout(False)
        Me.panBuzai1.PerformLayout()
        Me.panZumenMove.ResumeLayout(False)
        Me.panZumenMove.PerformLayout()
        Me.grpBathRotation.ResumeLayout(False)
        Me.grpBathRotation.PerformLayout()
        Me.grpInOut.ResumeLayout(False)
        Me.grpInOut.PerformLayout()
        Me.panBR.ResumeLayout(False)
        Me.panBR.PerformLayout()
        Me.panZukei.ResumeLayout(False)
        CType(Me.picZukei, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexSetuzokuBak, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexSetuzoku, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
