<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditAdd
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents cmdSyori_5 As System.Windows.Forms.Button
    Public WithEvents cmdSyori_4 As System.Windows.Forms.Button
    Public WithEvents cmdSyori_2 As System.Windows.Forms.Button
    Public WithEvents lstBuzai As System.Windows.Forms.ListBox
    Public WithEvents lblStatic_2 As System.Windows.Forms.Label
    Public WithEvents fraBuzai As System.Windows.Forms.GroupBox
    Public WithEvents cmdApply As System.Windows.Forms.Button
    Public WithEvents cmdExit As System.Windows.Forms.Button
    Public WithEvents cmdSyori_0 As System.Windows.Forms.Button
    Public WithEvents cmdHontai As System.Windows.Forms.Button
    Public WithEvents txtHinban As System.Windows.Forms.TextBox
    Public WithEvents cmdKensaku As System.Windows.Forms.Button
    Public WithEvents lblStatic_5 As System.Windows.Forms.Label
    Public WithEvents fraHinban As System.Windows.Forms.GroupBox
    Public WithEvents txtBaseName As System.Windows.Forms.TextBox
    Public WithEvents cboRoom As System.Windows.Forms.ComboBox
    Public WithEvents cboFloor As System.Windows.Forms.ComboBox
    Public WithEvents txtPos_1 As System.Windows.Forms.TextBox
    Public WithEvents txtPos_0 As System.Windows.Forms.TextBox
    Public WithEvents lblStatic_4 As System.Windows.Forms.Label
    Public WithEvents lblStatic_3 As System.Windows.Forms.Label
    Public WithEvents lblStatic_0 As System.Windows.Forms.Label
    Public WithEvents lblStatic_1 As System.Windows.Forms.Label
    Public WithEvents fraMitu As System.Windows.Forms.GroupBox
    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditAdd))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fraBuzai = New System.Windows.Forms.GroupBox
        Me.flexBuzai = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.cmdSyori_5 = New System.Windows.Forms.Button
        Me.cmdSyori_4 = New System.Windows.Forms.Button
        Me.cmdSyori_2 = New System.Windows.Forms.Button
        Me.lstBuzai = New System.Windows.Forms.ListBox
        Me.lblStatic_2 = New System.Windows.Forms.Label
        Me.cmdApply = New System.Windows.Forms.Button
        Me.cmdExit = New System.Windows.Forms.Button
        Me.fraMitu = New System.Windows.Forms.GroupBox
        Me.lblMeisaiKbn = New System.Windows.Forms.Label
        Me.cboMeisaiKbn = New System.Windows.Forms.ComboBox
        Me.flexMitu = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.cmdSyori_0 = New System.Windows.Forms.Button
        Me.fraHinban = New System.Windows.Forms.GroupBox
        Me.flexHinban = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.cmdHontai = New System.Windows.Forms.Button
        Me.txtHinban = New System.Windows.Forms.TextBox
        Me.cmdKensaku = New System.Windows.Forms.Button
        Me.lblStatic_5 = New System.Windows.Forms.Label
        Me.txtBaseName = New System.Windows.Forms.TextBox
        Me.cboRoom = New System.Windows.Forms.ComboBox
        Me.cboFloor = New System.Windows.Forms.ComboBox
        Me.txtPos_1 = New System.Windows.Forms.TextBox
        Me.txtPos_0 = New System.Windows.Forms.TextBox
        Me.lblStatic_4 = New System.Windows.Forms.Label
        Me.lblStatic_3 = New System.Windows.Forms.Label
        Me.lblStatic_0 = New System.Windows.Forms.Label
        Me.lblStatic_1 = New System.Windows.Forms.Label
        Me.lblDummy = New System.Windows.Forms.Label
        Me.fraBuzai.SuspendLayout()
        CType(Me.flexBuzai, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraMitu.SuspendLayout()
        CType(Me.flexMitu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fraHinban.SuspendLayout()
        CType(Me.flexHinban, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fraBuzai
        '
        Me.fraBuzai.BackColor = System.Drawing.Color.Transparent
        Me.fraBuzai.Controls.Add(Me.flexBuzai)
        Me.fraBuzai.Controls.Add(Me.cmdSyori_5)
        Me.fraBuzai.Controls.Add(Me.cmdSyori_4)
        Me.fraBuzai.Controls.Add(Me.cmdSyori_2)
        Me.fraBuzai.Controls.Add(Me.lstBuzai)
        Me.fraBuzai.Controls.Add(Me.lblStatic_2)
        Me.fraBuzai.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraBuzai.Location = New System.Drawing.Point(8, 312)
        Me.fraBuzai.Name = "fraBuzai"
        Me.fraBuzai.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraBuzai.Size = New System.Drawing.Size(879, 185)
        Me.fraBuzai.TabIndex = 5
        Me.fraBuzai.TabStop = False
        Me.fraBuzai.Text = "【部材】"
        '
        'flexBuzai
        '
        Me.flexBuzai.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexBuzai.Location = New System.Drawing.Point(168, 24)
        Me.flexBuzai.Name = "flexBuzai"
        Me.flexBuzai.Rows.DefaultSize = 16
        Me.flexBuzai.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.flexBuzai.Size = New System.Drawing.Size(703, 145)
        Me.flexBuzai.TabIndex = 26
        '
        'cmdSyori_5
        '
        Me.cmdSyori_5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSyori_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSyori_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSyori_5.Location = New System.Drawing.Point(40, 154)
        Me.cmdSyori_5.Name = "cmdSyori_5"
        Me.cmdSyori_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSyori_5.Size = New System.Drawing.Size(97, 24)
        Me.cmdSyori_5.TabIndex = 25
        Me.cmdSyori_5.Text = "1行下に移動　↓"
        Me.cmdSyori_5.UseVisualStyleBackColor = False
        '
        'cmdSyori_4
        '
        Me.cmdSyori_4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSyori_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSyori_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSyori_4.Location = New System.Drawing.Point(40, 120)
        Me.cmdSyori_4.Name = "cmdSyori_4"
        Me.cmdSyori_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSyori_4.Size = New System.Drawing.Size(97, 24)
        Me.cmdSyori_4.TabIndex = 24
        Me.cmdSyori_4.Text = "1行上に移動　↑"
        Me.cmdSyori_4.UseVisualStyleBackColor = False
        '
        'cmdSyori_2
        '
        Me.cmdSyori_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSyori_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSyori_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSyori_2.Location = New System.Drawing.Point(40, 87)
        Me.cmdSyori_2.Name = "cmdSyori_2"
        Me.cmdSyori_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSyori_2.Size = New System.Drawing.Size(97, 24)
        Me.cmdSyori_2.TabIndex = 23
        Me.cmdSyori_2.Text = "行削除"
        Me.cmdSyori_2.UseVisualStyleBackColor = False
        '
        'lstBuzai
        '
        Me.lstBuzai.BackColor = System.Drawing.SystemColors.Window
        Me.lstBuzai.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstBuzai.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstBuzai.ItemHeight = 12
        Me.lstBuzai.Location = New System.Drawing.Point(16, 136)
        Me.lstBuzai.Name = "lstBuzai"
        Me.lstBuzai.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstBuzai.Size = New System.Drawing.Size(497, 52)
        Me.lstBuzai.TabIndex = 7
        Me.lstBuzai.Visible = False
        '
        'lblStatic_2
        '
        Me.lblStatic_2.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_2.Location = New System.Drawing.Point(16, 48)
        Me.lblStatic_2.Name = "lblStatic_2"
        Me.lblStatic_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_2.Size = New System.Drawing.Size(137, 28)
        Me.lblStatic_2.TabIndex = 10
        Me.lblStatic_2.Text = "数量 = 0 の場合は見積書に印字されません。"
        '
        'cmdApply
        '
        Me.cmdApply.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdApply.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdApply.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdApply.Location = New System.Drawing.Point(695, 507)
        Me.cmdApply.Name = "cmdApply"
        Me.cmdApply.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdApply.Size = New System.Drawing.Size(65, 24)
        Me.cmdApply.TabIndex = 3
        Me.cmdApply.Text = "適用"
        Me.cmdApply.UseVisualStyleBackColor = False
        '
        'cmdExit
        '
        Me.cmdExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExit.Location = New System.Drawing.Point(791, 507)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExit.Size = New System.Drawing.Size(65, 24)
        Me.cmdExit.TabIndex = 2
        Me.cmdExit.Text = "ｷｬﾝｾﾙ"
        Me.cmdExit.UseVisualStyleBackColor = False
        '
        'fraMitu
        '
        Me.fraMitu.BackColor = System.Drawing.Color.Transparent
        Me.fraMitu.Controls.Add(Me.lblMeisaiKbn)
        Me.fraMitu.Controls.Add(Me.cboMeisaiKbn)
        Me.fraMitu.Controls.Add(Me.flexMitu)
        Me.fraMitu.Controls.Add(Me.cmdSyori_0)
        Me.fraMitu.Controls.Add(Me.fraHinban)
        Me.fraMitu.Controls.Add(Me.txtBaseName)
        Me.fraMitu.Controls.Add(Me.cboRoom)
        Me.fraMitu.Controls.Add(Me.cboFloor)
        Me.fraMitu.Controls.Add(Me.txtPos_1)
        Me.fraMitu.Controls.Add(Me.txtPos_0)
        Me.fraMitu.Controls.Add(Me.lblStatic_4)
        Me.fraMitu.Controls.Add(Me.lblStatic_3)
        Me.fraMitu.Controls.Add(Me.lblStatic_0)
        Me.fraMitu.Controls.Add(Me.lblStatic_1)
        Me.fraMitu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraMitu.Location = New System.Drawing.Point(8, 16)
        Me.fraMitu.Name = "fraMitu"
        Me.fraMitu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraMitu.Size = New System.Drawing.Size(879, 281)
        Me.fraMitu.TabIndex = 0
        Me.fraMitu.TabStop = False
        Me.fraMitu.Text = "【本体】"
        '
        'lblMeisaiKbn
        '
        Me.lblMeisaiKbn.AutoSize = True
        Me.lblMeisaiKbn.BackColor = System.Drawing.Color.Transparent
        Me.lblMeisaiKbn.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMeisaiKbn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMeisaiKbn.Location = New System.Drawing.Point(662, 23)
        Me.lblMeisaiKbn.Name = "lblMeisaiKbn"
        Me.lblMeisaiKbn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMeisaiKbn.Size = New System.Drawing.Size(59, 12)
        Me.lblMeisaiKbn.TabIndex = 29
        Me.lblMeisaiKbn.Text = "追加区分："
        '
        'cboMeisaiKbn
        '
        Me.cboMeisaiKbn.FormattingEnabled = True
        Me.cboMeisaiKbn.Location = New System.Drawing.Point(727, 20)
        Me.cboMeisaiKbn.Name = "cboMeisaiKbn"
        Me.cboMeisaiKbn.Size = New System.Drawing.Size(121, 20)
        Me.cboMeisaiKbn.TabIndex = 28
        '
        'flexMitu
        '
        Me.flexMitu.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexMitu.Location = New System.Drawing.Point(8, 200)
        Me.flexMitu.Name = "flexMitu"
        Me.flexMitu.Rows.Count = 2
        Me.flexMitu.Rows.DefaultSize = 16
        Me.flexMitu.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.flexMitu.Size = New System.Drawing.Size(858, 49)
        Me.flexMitu.TabIndex = 27
        '
        'cmdSyori_0
        '
        Me.cmdSyori_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSyori_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSyori_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSyori_0.Location = New System.Drawing.Point(774, 252)
        Me.cmdSyori_0.Name = "cmdSyori_0"
        Me.cmdSyori_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSyori_0.Size = New System.Drawing.Size(65, 24)
        Me.cmdSyori_0.TabIndex = 26
        Me.cmdSyori_0.Text = "データ削除"
        Me.cmdSyori_0.UseVisualStyleBackColor = False
        Me.cmdSyori_0.Visible = False
        '
        'fraHinban
        '
        Me.fraHinban.BackColor = System.Drawing.Color.Transparent
        Me.fraHinban.Controls.Add(Me.flexHinban)
        Me.fraHinban.Controls.Add(Me.cmdHontai)
        Me.fraHinban.Controls.Add(Me.txtHinban)
        Me.fraHinban.Controls.Add(Me.cmdKensaku)
        Me.fraHinban.Controls.Add(Me.lblStatic_5)
        Me.fraHinban.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraHinban.Location = New System.Drawing.Point(8, 72)
        Me.fraHinban.Name = "fraHinban"
        Me.fraHinban.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraHinban.Size = New System.Drawing.Size(867, 121)
        Me.fraHinban.TabIndex = 17
        Me.fraHinban.TabStop = False
        Me.fraHinban.Text = "品番検索"
        '
        'flexHinban
        '
        Me.flexHinban.ColumnInfo = "4,0,0,0,0,85,Columns:0{Width:120;Caption:""品番"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Width:254;Caption:""形式"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Caption:""単価"";" & _
            "}" & Global.Microsoft.VisualBasic.ChrW(9) & "3{Width:198;Caption:""備考"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flexHinban.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexHinban.Location = New System.Drawing.Point(200, 24)
        Me.flexHinban.Name = "flexHinban"
        Me.flexHinban.Rows.Count = 2
        Me.flexHinban.Rows.DefaultSize = 19
        Me.flexHinban.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.flexHinban.Size = New System.Drawing.Size(658, 89)
        Me.flexHinban.StyleInfo = resources.GetString("flexHinban.StyleInfo")
        Me.flexHinban.TabIndex = 23
        '
        'cmdHontai
        '
        Me.cmdHontai.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdHontai.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdHontai.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdHontai.Location = New System.Drawing.Point(128, 48)
        Me.cmdHontai.Name = "cmdHontai"
        Me.cmdHontai.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdHontai.Size = New System.Drawing.Size(65, 24)
        Me.cmdHontai.TabIndex = 22
        Me.cmdHontai.Text = "品番決定"
        Me.cmdHontai.UseVisualStyleBackColor = False
        '
        'txtHinban
        '
        Me.txtHinban.AcceptsReturn = True
        Me.txtHinban.BackColor = System.Drawing.SystemColors.Window
        Me.txtHinban.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtHinban.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtHinban.Location = New System.Drawing.Point(56, 24)
        Me.txtHinban.MaxLength = 0
        Me.txtHinban.Name = "txtHinban"
        Me.txtHinban.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHinban.Size = New System.Drawing.Size(137, 19)
        Me.txtHinban.TabIndex = 19
        '
        'cmdKensaku
        '
        Me.cmdKensaku.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdKensaku.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKensaku.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKensaku.Location = New System.Drawing.Point(56, 48)
        Me.cmdKensaku.Name = "cmdKensaku"
        Me.cmdKensaku.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKensaku.Size = New System.Drawing.Size(65, 24)
        Me.cmdKensaku.TabIndex = 18
        Me.cmdKensaku.Text = "品番検索"
        Me.cmdKensaku.UseVisualStyleBackColor = False
        '
        'lblStatic_5
        '
        Me.lblStatic_5.AutoSize = True
        Me.lblStatic_5.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_5.Location = New System.Drawing.Point(14, 24)
        Me.lblStatic_5.Name = "lblStatic_5"
        Me.lblStatic_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_5.Size = New System.Drawing.Size(35, 12)
        Me.lblStatic_5.TabIndex = 20
        Me.lblStatic_5.Text = "品番："
        '
        'txtBaseName
        '
        Me.txtBaseName.AcceptsReturn = True
        Me.txtBaseName.BackColor = System.Drawing.SystemColors.Window
        Me.txtBaseName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBaseName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBaseName.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtBaseName.Location = New System.Drawing.Point(344, 20)
        Me.txtBaseName.MaxLength = 0
        Me.txtBaseName.Name = "txtBaseName"
        Me.txtBaseName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBaseName.Size = New System.Drawing.Size(249, 19)
        Me.txtBaseName.TabIndex = 16
        '
        'cboRoom
        '
        Me.cboRoom.BackColor = System.Drawing.SystemColors.Window
        Me.cboRoom.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboRoom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboRoom.Location = New System.Drawing.Point(72, 48)
        Me.cboRoom.Name = "cboRoom"
        Me.cboRoom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboRoom.Size = New System.Drawing.Size(161, 20)
        Me.cboRoom.TabIndex = 14
        Me.cboRoom.Text = "Combo1"
        '
        'cboFloor
        '
        Me.cboFloor.BackColor = System.Drawing.SystemColors.Window
        Me.cboFloor.Cursor = System.Windows.Forms.Cursors.Default
        Me.cboFloor.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cboFloor.Location = New System.Drawing.Point(72, 20)
        Me.cboFloor.Name = "cboFloor"
        Me.cboFloor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cboFloor.Size = New System.Drawing.Size(161, 20)
        Me.cboFloor.TabIndex = 11
        Me.cboFloor.Text = "Combo1"
        '
        'txtPos_1
        '
        Me.txtPos_1.AcceptsReturn = True
        Me.txtPos_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtPos_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPos_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPos_1.Location = New System.Drawing.Point(584, 144)
        Me.txtPos_1.MaxLength = 0
        Me.txtPos_1.Name = "txtPos_1"
        Me.txtPos_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPos_1.Size = New System.Drawing.Size(81, 19)
        Me.txtPos_1.TabIndex = 9
        Me.txtPos_1.Text = "Text1"
        '
        'txtPos_0
        '
        Me.txtPos_0.AcceptsReturn = True
        Me.txtPos_0.BackColor = System.Drawing.SystemColors.Window
        Me.txtPos_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPos_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPos_0.Location = New System.Drawing.Point(584, 120)
        Me.txtPos_0.MaxLength = 0
        Me.txtPos_0.Name = "txtPos_0"
        Me.txtPos_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPos_0.Size = New System.Drawing.Size(81, 19)
        Me.txtPos_0.TabIndex = 8
        Me.txtPos_0.Text = "Text1"
        Me.txtPos_0.Visible = False
        '
        'lblStatic_4
        '
        Me.lblStatic_4.AutoSize = True
        Me.lblStatic_4.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_4.Location = New System.Drawing.Point(248, 24)
        Me.lblStatic_4.Name = "lblStatic_4"
        Me.lblStatic_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_4.Size = New System.Drawing.Size(95, 12)
        Me.lblStatic_4.TabIndex = 15
        Me.lblStatic_4.Text = "表紙明細項目名："
        '
        'lblStatic_3
        '
        Me.lblStatic_3.AutoSize = True
        Me.lblStatic_3.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_3.Location = New System.Drawing.Point(16, 48)
        Me.lblStatic_3.Name = "lblStatic_3"
        Me.lblStatic_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_3.Size = New System.Drawing.Size(47, 12)
        Me.lblStatic_3.TabIndex = 13
        Me.lblStatic_3.Text = "部屋名："
        '
        'lblStatic_0
        '
        Me.lblStatic_0.AutoSize = True
        Me.lblStatic_0.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_0.Location = New System.Drawing.Point(16, 24)
        Me.lblStatic_0.Name = "lblStatic_0"
        Me.lblStatic_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_0.Size = New System.Drawing.Size(35, 12)
        Me.lblStatic_0.TabIndex = 12
        Me.lblStatic_0.Text = "階数："
        '
        'lblStatic_1
        '
        Me.lblStatic_1.AutoSize = True
        Me.lblStatic_1.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_1.Location = New System.Drawing.Point(424, 96)
        Me.lblStatic_1.Name = "lblStatic_1"
        Me.lblStatic_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_1.Size = New System.Drawing.Size(354, 12)
        Me.lblStatic_1.TabIndex = 1
        Me.lblStatic_1.Text = "新規に明細データを追加する場合は「明細データ 追加」で追加可能です。"
        '
        'lblDummy
        '
        Me.lblDummy.AutoSize = True
        Me.lblDummy.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDummy.Location = New System.Drawing.Point(606, 9)
        Me.lblDummy.Name = "lblDummy"
        Me.lblDummy.Size = New System.Drawing.Size(15, 13)
        Me.lblDummy.TabIndex = 329
        Me.lblDummy.Text = "A"
        Me.lblDummy.Visible = False
        '
        'frmEditAdd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.CancelButton = Me.cmdExit
        Me.ClientSize = New System.Drawing.Size(895, 543)
        Me.Controls.Add(Me.lblDummy)
        Me.Controls.Add(Me.fraBuzai)
        Me.Controls.Add(Me.cmdApply)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.fraMitu)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEditAdd"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "明細データ編集"
        Me.fraBuzai.ResumeLayout(False)
        CType(Me.flexBuzai, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraMitu.ResumeLayout(False)
        Me.fraMitu.PerformLayout()
        CType(Me.flexMitu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraHinban.ResumeLayout(False)
        Me.fraHinban.PerformLayout()
        CType(Me.flexHinban, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents flexBuzai As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flexHinban As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblDummy As System.Windows.Forms.Label
    Friend WithEvents flexMitu As C1.Win.C1FlexGrid.C1FlexGrid
    Public WithEvents lblMeisaiKbn As System.Windows.Forms.Label
    Friend WithEvents cboMeisaiKbn As System.Windows.Forms.ComboBox
#End Region 
End Class
