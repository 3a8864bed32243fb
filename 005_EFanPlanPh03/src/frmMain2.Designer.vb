<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Friend Class frmMain2
	Inherits System.Windows.Forms.Form

	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

	<System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub

	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdDeleteAreaAll As System.Windows.Forms.Button
	Public WithEvents txtRoomAreaZumen As System.Windows.Forms.TextBox
	Public WithEvents cmdExceptionArea As System.Windows.Forms.Button
	Public WithEvents cmdRoomArea As System.Windows.Forms.Button
	Public WithEvents lblStatic5_6 As System.Windows.Forms.Label
	Public WithEvents lblStatic5_3 As System.Windows.Forms.Label
	Public WithEvents lblStatic5_2 As System.Windows.Forms.Label
	Public WithEvents lblScale As System.Windows.Forms.Label
	Public WithEvents lblStatic5_1 As System.Windows.Forms.Label
	Public WithEvents lblStatic5_0 As System.Windows.Forms.Label
	Public WithEvents picPageDivide As System.Windows.Forms.Panel
	Friend WithEvents TabControl As System.Windows.Forms.TabControl
	Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
	Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
	Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
	Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
	Friend WithEvents panEco As System.Windows.Forms.Panel
	Friend WithEvents cmdExit As System.Windows.Forms.Button
	Public WithEvents lblLead_0 As System.Windows.Forms.Label
	Public WithEvents leadMain_0 As AxTalsaZa.AxLEAD
	Public WithEvents lblLead_1 As System.Windows.Forms.Label
	Public WithEvents leadMain_1 As AxTalsaZa.AxLEAD
	Public WithEvents lblLead_2 As System.Windows.Forms.Label
	Public WithEvents leadMain_2 As AxTalsaZa.AxLEAD
	Public WithEvents lblLead_3 As System.Windows.Forms.Label
	Public WithEvents leadMain_3 As AxTalsaZa.AxLEAD
	Public WithEvents imlForToolbar As System.Windows.Forms.ImageList
	Public WithEvents tlbMain As System.Windows.Forms.ToolStrip
	Public WithEvents AlignSource As System.Windows.Forms.ToolStripButton
	Public WithEvents AlignAll As System.Windows.Forms.ToolStripButton
	Public WithEvents AlignWidth As System.Windows.Forms.ToolStripButton
	Public WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents SelectNow As System.Windows.Forms.ToolStripButton
	Public WithEvents Zoom As System.Windows.Forms.ToolStripButton
	Public WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents SelectNext As System.Windows.Forms.ToolStripButton
	Public WithEvents Copy As System.Windows.Forms.ToolStripButton
	Public WithEvents Paste As System.Windows.Forms.ToolStripButton
	Public WithEvents Delete As System.Windows.Forms.ToolStripButton
	Public WithEvents RotateL As System.Windows.Forms.ToolStripButton
	Public WithEvents RotateR As System.Windows.Forms.ToolStripButton
	Public WithEvents TextEdit As System.Windows.Forms.ToolStripButton
	Public WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
	Public WithEvents SymbolFan As System.Windows.Forms.ToolStripButton
	Public WithEvents SymbolFan2 As System.Windows.Forms.ToolStripButton
	Public WithEvents SymbolFan4 As System.Windows.Forms.ToolStripButton
	Public WithEvents SymbolFan5 As System.Windows.Forms.ToolStripButton
	Public WithEvents SymbolFan6 As System.Windows.Forms.ToolStripButton
	Public WithEvents SymbolFan7 As System.Windows.Forms.ToolStripButton
	Public WithEvents SymbolFan8 As System.Windows.Forms.ToolStripButton
	Public WithEvents Ventilation0 As System.Windows.Forms.ToolStripButton
	Public WithEvents Ventilation1 As System.Windows.Forms.ToolStripButton
	Public WithEvents Ventilation2 As System.Windows.Forms.ToolStripButton
	Public WithEvents Box As System.Windows.Forms.ToolStripButton
	Public WithEvents Box2 As System.Windows.Forms.ToolStripButton
	Public WithEvents Box3 As System.Windows.Forms.ToolStripButton
	Public WithEvents Line As System.Windows.Forms.ToolStripButton
	Public WithEvents FatLine As System.Windows.Forms.ToolStripButton
	Public WithEvents Arrow As System.Windows.Forms.ToolStripButton
	Public WithEvents Bezier As System.Windows.Forms.ToolStripButton
	Public WithEvents EditText As System.Windows.Forms.ToolStripButton
	Friend WithEvents cmdApply As System.Windows.Forms.Button
	Friend WithEvents flexRoom2 As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents cmdOK As System.Windows.Forms.Button
	Friend WithEvents cmdCls As System.Windows.Forms.Button

	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain2))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.cmdDeleteAreaAll = New System.Windows.Forms.Button()
		Me.cmdApply = New System.Windows.Forms.Button()
		Me.picPageDivide = New System.Windows.Forms.Panel()
		Me.cmdCls = New System.Windows.Forms.Button()
		Me.flexRoom2 = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.txtRoomAreaZumen = New System.Windows.Forms.TextBox()
		Me.cmdExceptionArea = New System.Windows.Forms.Button()
		Me.cmdRoomArea = New System.Windows.Forms.Button()
		Me.lblStatic5_6 = New System.Windows.Forms.Label()
		Me.lblStatic5_3 = New System.Windows.Forms.Label()
		Me.lblStatic5_2 = New System.Windows.Forms.Label()
		Me.lblScale = New System.Windows.Forms.Label()
		Me.lblStatic5_1 = New System.Windows.Forms.Label()
		Me.lblStatic5_0 = New System.Windows.Forms.Label()
		Me.TabControl = New System.Windows.Forms.TabControl()
		Me.TabPage1 = New System.Windows.Forms.TabPage()
		Me.lblLead_0 = New System.Windows.Forms.Label()
		Me.leadMain_0 = New AxTalsaZa.AxLEAD()
		Me.TabPage2 = New System.Windows.Forms.TabPage()
		Me.lblLead_1 = New System.Windows.Forms.Label()
		Me.leadMain_1 = New AxTalsaZa.AxLEAD()
		Me.TabPage3 = New System.Windows.Forms.TabPage()
		Me.lblLead_2 = New System.Windows.Forms.Label()
		Me.leadMain_2 = New AxTalsaZa.AxLEAD()
		Me.TabPage4 = New System.Windows.Forms.TabPage()
		Me.lblLead_3 = New System.Windows.Forms.Label()
		Me.leadMain_3 = New AxTalsaZa.AxLEAD()
		Me.panEco = New System.Windows.Forms.Panel()
		Me.cmdOK = New System.Windows.Forms.Button()
		Me.cmdExit = New System.Windows.Forms.Button()
		Me.imlForToolbar = New System.Windows.Forms.ImageList(Me.components)
		Me.tlbMain = New System.Windows.Forms.ToolStrip()
		Me.AlignSource = New System.Windows.Forms.ToolStripButton()
		Me.AlignAll = New System.Windows.Forms.ToolStripButton()
		Me.AlignWidth = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
		Me.SelectNow = New System.Windows.Forms.ToolStripButton()
		Me.Zoom = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
		Me.SelectNext = New System.Windows.Forms.ToolStripButton()
		Me.Copy = New System.Windows.Forms.ToolStripButton()
		Me.Paste = New System.Windows.Forms.ToolStripButton()
		Me.Delete = New System.Windows.Forms.ToolStripButton()
		Me.RotateL = New System.Windows.Forms.ToolStripButton()
		Me.RotateR = New System.Windows.Forms.ToolStripButton()
		Me.TextEdit = New System.Windows.Forms.ToolStripButton()
		Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
		Me.SymbolFan = New System.Windows.Forms.ToolStripButton()
		Me.SymbolFan2 = New System.Windows.Forms.ToolStripButton()
		Me.SymbolFan4 = New System.Windows.Forms.ToolStripButton()
		Me.SymbolFan5 = New System.Windows.Forms.ToolStripButton()
		Me.SymbolFan6 = New System.Windows.Forms.ToolStripButton()
		Me.SymbolFan7 = New System.Windows.Forms.ToolStripButton()
		Me.SymbolFan8 = New System.Windows.Forms.ToolStripButton()
		Me.Ventilation0 = New System.Windows.Forms.ToolStripButton()
		Me.Ventilation1 = New System.Windows.Forms.ToolStripButton()
		Me.Ventilation2 = New System.Windows.Forms.ToolStripButton()
		Me.Box = New System.Windows.Forms.ToolStripButton()
		Me.Box2 = New System.Windows.Forms.ToolStripButton()
		Me.Box3 = New System.Windows.Forms.ToolStripButton()
		Me.Line = New System.Windows.Forms.ToolStripButton()
		Me.FatLine = New System.Windows.Forms.ToolStripButton()
		Me.Arrow = New System.Windows.Forms.ToolStripButton()
		Me.Bezier = New System.Windows.Forms.ToolStripButton()
		Me.EditText = New System.Windows.Forms.ToolStripButton()
		Me.picPageDivide.SuspendLayout()
		CType(Me.flexRoom2, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TabControl.SuspendLayout()
		Me.TabPage1.SuspendLayout()
		CType(Me.leadMain_0, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TabPage2.SuspendLayout()
		CType(Me.leadMain_1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TabPage3.SuspendLayout()
		CType(Me.leadMain_2, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TabPage4.SuspendLayout()
		CType(Me.leadMain_3, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.panEco.SuspendLayout()
		Me.tlbMain.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmdDeleteAreaAll
		'
		Me.cmdDeleteAreaAll.AutoSize = True
		Me.cmdDeleteAreaAll.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
		Me.cmdDeleteAreaAll.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdDeleteAreaAll.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cmdDeleteAreaAll.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdDeleteAreaAll.Location = New System.Drawing.Point(16, 138)
		Me.cmdDeleteAreaAll.Name = "cmdDeleteAreaAll"
		Me.cmdDeleteAreaAll.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdDeleteAreaAll.Size = New System.Drawing.Size(100, 25)
		Me.cmdDeleteAreaAll.TabIndex = 2
		Me.cmdDeleteAreaAll.Text = "領域指定解除"
		Me.ToolTip1.SetToolTip(Me.cmdDeleteAreaAll, "全領域をクリアします。")
		Me.cmdDeleteAreaAll.UseVisualStyleBackColor = False
		'
		'cmdApply
		'
		Me.cmdApply.AutoSize = True
		Me.cmdApply.BackColor = System.Drawing.Color.FromArgb(255, 255, 192)
		Me.cmdApply.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cmdApply.ForeColor = System.Drawing.Color.Black
		Me.cmdApply.Location = New System.Drawing.Point(16, 472)
		Me.cmdApply.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.cmdApply.Name = "cmdApply"
		Me.cmdApply.Size = New System.Drawing.Size(142, 29)
		Me.cmdApply.TabIndex = 24
		Me.cmdApply.Text = "計算面積を適用する"
		Me.ToolTip1.SetToolTip(Me.cmdApply, "適用する部屋を選択してボタンを押す")
		Me.cmdApply.UseVisualStyleBackColor = False
		'
		'picPageDivide
		'
		Me.picPageDivide.BackColor = System.Drawing.Color.Transparent
		Me.picPageDivide.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.picPageDivide.Controls.Add(Me.cmdCls)
		Me.picPageDivide.Controls.Add(Me.flexRoom2)
		Me.picPageDivide.Controls.Add(Me.cmdApply)
		Me.picPageDivide.Controls.Add(Me.cmdDeleteAreaAll)
		Me.picPageDivide.Controls.Add(Me.txtRoomAreaZumen)
		Me.picPageDivide.Controls.Add(Me.cmdExceptionArea)
		Me.picPageDivide.Controls.Add(Me.cmdRoomArea)
		Me.picPageDivide.Controls.Add(Me.lblStatic5_6)
		Me.picPageDivide.Controls.Add(Me.lblStatic5_3)
		Me.picPageDivide.Controls.Add(Me.lblStatic5_2)
		Me.picPageDivide.Controls.Add(Me.lblScale)
		Me.picPageDivide.Controls.Add(Me.lblStatic5_1)
		Me.picPageDivide.Controls.Add(Me.lblStatic5_0)
		Me.picPageDivide.Cursor = System.Windows.Forms.Cursors.Default
		Me.picPageDivide.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.picPageDivide.ForeColor = System.Drawing.SystemColors.WindowText
		Me.picPageDivide.Location = New System.Drawing.Point(776, 56)
		Me.picPageDivide.Name = "picPageDivide"
		Me.picPageDivide.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.picPageDivide.Size = New System.Drawing.Size(182, 564)
		Me.picPageDivide.TabIndex = 14
		Me.picPageDivide.TabStop = True
		'
		'cmdCls
		'
		Me.cmdCls.AutoSize = True
		Me.cmdCls.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cmdCls.ForeColor = System.Drawing.Color.Black
		Me.cmdCls.Location = New System.Drawing.Point(16, 516)
		Me.cmdCls.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.cmdCls.Name = "cmdCls"
		Me.cmdCls.Size = New System.Drawing.Size(142, 29)
		Me.cmdCls.TabIndex = 26
		Me.cmdCls.Text = "面積欄のクリア"
		Me.cmdCls.UseVisualStyleBackColor = True
		'
		'flexRoom2
		'
		Me.flexRoom2.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
		Me.flexRoom2.AllowEditing = False
		Me.flexRoom2.ColumnInfo = resources.GetString("flexRoom2.ColumnInfo")
		Me.flexRoom2.Location = New System.Drawing.Point(3, 240)
		Me.flexRoom2.Name = "flexRoom2"
		Me.flexRoom2.Rows.DefaultSize = 17
		Me.flexRoom2.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.flexRoom2.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
		Me.flexRoom2.Size = New System.Drawing.Size(172, 226)
		Me.flexRoom2.StyleInfo = resources.GetString("flexRoom2.StyleInfo")
		Me.flexRoom2.TabIndex = 25
		'
		'txtRoomAreaZumen
		'
		Me.txtRoomAreaZumen.AcceptsReturn = True
		Me.txtRoomAreaZumen.BackColor = System.Drawing.Color.FromArgb(255, 255, 192)
		Me.txtRoomAreaZumen.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRoomAreaZumen.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.txtRoomAreaZumen.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRoomAreaZumen.Location = New System.Drawing.Point(73, 199)
		Me.txtRoomAreaZumen.MaxLength = 0
		Me.txtRoomAreaZumen.Name = "txtRoomAreaZumen"
		Me.txtRoomAreaZumen.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRoomAreaZumen.Size = New System.Drawing.Size(65, 23)
		Me.txtRoomAreaZumen.TabIndex = 10
		Me.txtRoomAreaZumen.Text = "0.00"
		'
		'cmdExceptionArea
		'
		Me.cmdExceptionArea.AutoSize = True
		Me.cmdExceptionArea.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
		Me.cmdExceptionArea.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExceptionArea.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cmdExceptionArea.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExceptionArea.Location = New System.Drawing.Point(16, 95)
		Me.cmdExceptionArea.Name = "cmdExceptionArea"
		Me.cmdExceptionArea.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExceptionArea.Size = New System.Drawing.Size(100, 25)
		Me.cmdExceptionArea.TabIndex = 1
		Me.cmdExceptionArea.Text = "除外領域"
		Me.cmdExceptionArea.UseVisualStyleBackColor = False
		'
		'cmdRoomArea
		'
		Me.cmdRoomArea.AutoSize = True
		Me.cmdRoomArea.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
		Me.cmdRoomArea.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdRoomArea.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cmdRoomArea.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdRoomArea.Location = New System.Drawing.Point(16, 55)
		Me.cmdRoomArea.Name = "cmdRoomArea"
		Me.cmdRoomArea.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdRoomArea.Size = New System.Drawing.Size(100, 25)
		Me.cmdRoomArea.TabIndex = 0
		Me.cmdRoomArea.Text = "部屋領域"
		Me.cmdRoomArea.UseVisualStyleBackColor = False
		'
		'lblStatic5_6
		'
		Me.lblStatic5_6.AutoSize = True
		Me.lblStatic5_6.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic5_6.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic5_6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblStatic5_6.ForeColor = System.Drawing.Color.Blue
		Me.lblStatic5_6.Location = New System.Drawing.Point(13, 39)
		Me.lblStatic5_6.Name = "lblStatic5_6"
		Me.lblStatic5_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatic5_6.Size = New System.Drawing.Size(152, 13)
		Me.lblStatic5_6.TabIndex = 23
		Me.lblStatic5_6.Text = "図面から面積を取得します"
		'
		'lblStatic5_3
		'
		Me.lblStatic5_3.AutoSize = True
		Me.lblStatic5_3.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic5_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic5_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStatic5_3.Location = New System.Drawing.Point(50, 9)
		Me.lblStatic5_3.Name = "lblStatic5_3"
		Me.lblStatic5_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatic5_3.Size = New System.Drawing.Size(21, 13)
		Me.lblStatic5_3.TabIndex = 18
		Me.lblStatic5_3.Text = "1/"
		'
		'lblStatic5_2
		'
		Me.lblStatic5_2.AutoSize = True
		Me.lblStatic5_2.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic5_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic5_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStatic5_2.Location = New System.Drawing.Point(13, 9)
		Me.lblStatic5_2.Name = "lblStatic5_2"
		Me.lblStatic5_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatic5_2.Size = New System.Drawing.Size(40, 13)
		Me.lblStatic5_2.TabIndex = 17
		Me.lblStatic5_2.Text = "縮尺："
		'
		'lblScale
		'
		Me.lblScale.AutoSize = True
		Me.lblScale.BackColor = System.Drawing.Color.Transparent
		Me.lblScale.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblScale.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblScale.Location = New System.Drawing.Point(70, 9)
		Me.lblScale.Name = "lblScale"
		Me.lblScale.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblScale.Size = New System.Drawing.Size(21, 13)
		Me.lblScale.TabIndex = 16
		Me.lblScale.Text = "20"
		'
		'lblStatic5_1
		'
		Me.lblStatic5_1.AutoSize = True
		Me.lblStatic5_1.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic5_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic5_1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblStatic5_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStatic5_1.Location = New System.Drawing.Point(144, 202)
		Me.lblStatic5_1.Name = "lblStatic5_1"
		Me.lblStatic5_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatic5_1.Size = New System.Drawing.Size(24, 16)
		Me.lblStatic5_1.TabIndex = 15
		Me.lblStatic5_1.Text = "㎡"
		'
		'lblStatic5_0
		'
		Me.lblStatic5_0.AutoSize = True
		Me.lblStatic5_0.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic5_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic5_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblStatic5_0.ForeColor = System.Drawing.Color.Blue
		Me.lblStatic5_0.Location = New System.Drawing.Point(13, 183)
		Me.lblStatic5_0.Name = "lblStatic5_0"
		Me.lblStatic5_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatic5_0.Size = New System.Drawing.Size(154, 13)
		Me.lblStatic5_0.TabIndex = 9
		Me.lblStatic5_0.Text = "領域指定により求まった面積"
		'
		'TabControl
		'
		Me.TabControl.Controls.Add(Me.TabPage1)
		Me.TabControl.Controls.Add(Me.TabPage2)
		Me.TabControl.Controls.Add(Me.TabPage3)
		Me.TabControl.Controls.Add(Me.TabPage4)
		Me.TabControl.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.TabControl.ItemSize = New System.Drawing.Size(200, 17)
		Me.TabControl.Location = New System.Drawing.Point(0, 35)
		Me.TabControl.Multiline = True
		Me.TabControl.Name = "TabControl"
		Me.TabControl.SelectedIndex = 0
		Me.TabControl.Size = New System.Drawing.Size(774, 585)
		Me.TabControl.TabIndex = 54
		'
		'TabPage1
		'
		Me.TabPage1.BackColor = System.Drawing.Color.White
		Me.TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.TabPage1.Controls.Add(Me.lblLead_0)
		Me.TabPage1.Controls.Add(Me.leadMain_0)
		Me.TabPage1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.TabPage1.ForeColor = System.Drawing.Color.Black
		Me.TabPage1.Location = New System.Drawing.Point(4, 21)
		Me.TabPage1.Name = "TabPage1"
		Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
		Me.TabPage1.Size = New System.Drawing.Size(766, 560)
		Me.TabPage1.TabIndex = 0
		Me.TabPage1.Text = "　　　図面１　　　"
		Me.TabPage1.UseVisualStyleBackColor = True
		'
		'lblLead_0
		'
		Me.lblLead_0.AutoSize = True
		Me.lblLead_0.BackColor = System.Drawing.Color.Transparent
		Me.lblLead_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLead_0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblLead_0.ForeColor = System.Drawing.Color.Black
		Me.lblLead_0.Location = New System.Drawing.Point(245, 264)
		Me.lblLead_0.Name = "lblLead_0"
		Me.lblLead_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLead_0.Size = New System.Drawing.Size(274, 24)
		Me.lblLead_0.TabIndex = 53
		Me.lblLead_0.Text = "＜取込み図編集エリア＞"
		'
		'leadMain_0
		'
		' The control's extent lived in the OcxState that the .resx lacks: it fills its tab page.
		Me.leadMain_0.Dock = System.Windows.Forms.DockStyle.Fill
		Me.leadMain_0.Location = New System.Drawing.Point(1, 1)
		Me.leadMain_0.Name = "leadMain_0"
		Me.leadMain_0.OcxState = CType(resources.GetObject("leadMain_0.OcxState"), System.Windows.Forms.AxHost.State)
		Me.leadMain_0.TabIndex = 1
		'
		'TabPage2
		'
		Me.TabPage2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.TabPage2.Controls.Add(Me.lblLead_1)
		Me.TabPage2.Controls.Add(Me.leadMain_1)
		Me.TabPage2.Location = New System.Drawing.Point(4, 21)
		Me.TabPage2.Name = "TabPage2"
		Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
		Me.TabPage2.Size = New System.Drawing.Size(766, 560)
		Me.TabPage2.TabIndex = 1
		Me.TabPage2.Text = "　　　図面2　　　"
		Me.TabPage2.UseVisualStyleBackColor = True
		'
		'lblLead_1
		'
		Me.lblLead_1.AutoSize = True
		Me.lblLead_1.BackColor = System.Drawing.Color.Transparent
		Me.lblLead_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLead_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblLead_1.ForeColor = System.Drawing.Color.Black
		Me.lblLead_1.Location = New System.Drawing.Point(223, 264)
		Me.lblLead_1.Name = "lblLead_1"
		Me.lblLead_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLead_1.Size = New System.Drawing.Size(274, 24)
		Me.lblLead_1.TabIndex = 53
		Me.lblLead_1.Text = "＜取込み図編集エリア＞"
		'
		'leadMain_1
		'
		Me.leadMain_1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.leadMain_1.Location = New System.Drawing.Point(1, 0)
		Me.leadMain_1.Name = "leadMain_1"
		Me.leadMain_1.OcxState = CType(resources.GetObject("leadMain_1.OcxState"), System.Windows.Forms.AxHost.State)
		Me.leadMain_1.TabIndex = 1
		'
		'TabPage3
		'
		Me.TabPage3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.TabPage3.Controls.Add(Me.lblLead_2)
		Me.TabPage3.Controls.Add(Me.leadMain_2)
		Me.TabPage3.Location = New System.Drawing.Point(4, 21)
		Me.TabPage3.Name = "TabPage3"
		Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
		Me.TabPage3.Size = New System.Drawing.Size(766, 560)
		Me.TabPage3.TabIndex = 2
		Me.TabPage3.Text = "　　　図面3　　　"
		Me.TabPage3.UseVisualStyleBackColor = True
		'
		'lblLead_2
		'
		Me.lblLead_2.AutoSize = True
		Me.lblLead_2.BackColor = System.Drawing.Color.Transparent
		Me.lblLead_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLead_2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblLead_2.ForeColor = System.Drawing.Color.Black
		Me.lblLead_2.Location = New System.Drawing.Point(222, 264)
		Me.lblLead_2.Name = "lblLead_2"
		Me.lblLead_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLead_2.Size = New System.Drawing.Size(274, 24)
		Me.lblLead_2.TabIndex = 53
		Me.lblLead_2.Text = "＜取込み図編集エリア＞"
		'
		'leadMain_2
		'
		Me.leadMain_2.Dock = System.Windows.Forms.DockStyle.Fill
		Me.leadMain_2.Location = New System.Drawing.Point(1, 1)
		Me.leadMain_2.Name = "leadMain_2"
		Me.leadMain_2.OcxState = CType(resources.GetObject("leadMain_2.OcxState"), System.Windows.Forms.AxHost.State)
		Me.leadMain_2.TabIndex = 1
		'
		'TabPage4
		'
		Me.TabPage4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.TabPage4.Controls.Add(Me.lblLead_3)
		Me.TabPage4.Controls.Add(Me.leadMain_3)
		Me.TabPage4.Location = New System.Drawing.Point(4, 21)
		Me.TabPage4.Name = "TabPage4"
		Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
		Me.TabPage4.Size = New System.Drawing.Size(766, 560)
		Me.TabPage4.TabIndex = 3
		Me.TabPage4.Text = "　　　図面4　　　"
		Me.TabPage4.UseVisualStyleBackColor = True
		'
		'lblLead_3
		'
		Me.lblLead_3.AutoSize = True
		Me.lblLead_3.BackColor = System.Drawing.Color.Transparent
		Me.lblLead_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblLead_3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblLead_3.ForeColor = System.Drawing.Color.Black
		Me.lblLead_3.Location = New System.Drawing.Point(238, 264)
		Me.lblLead_3.Name = "lblLead_3"
		Me.lblLead_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblLead_3.Size = New System.Drawing.Size(274, 24)
		Me.lblLead_3.TabIndex = 53
		Me.lblLead_3.Text = "＜取込み図編集エリア＞"
		'
		'leadMain_3
		'
		Me.leadMain_3.Dock = System.Windows.Forms.DockStyle.Fill
		Me.leadMain_3.Location = New System.Drawing.Point(1, 1)
		Me.leadMain_3.Name = "leadMain_3"
		Me.leadMain_3.OcxState = CType(resources.GetObject("leadMain_3.OcxState"), System.Windows.Forms.AxHost.State)
		Me.leadMain_3.TabIndex = 1
		'
		'panEco
		'
		Me.panEco.BackColor = System.Drawing.Color.Transparent
		Me.panEco.Controls.Add(Me.cmdOK)
		Me.panEco.Controls.Add(Me.cmdExit)
		Me.panEco.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.panEco.Location = New System.Drawing.Point(0, 626)
		Me.panEco.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.panEco.Name = "panEco"
		Me.panEco.Size = New System.Drawing.Size(952, 40)
		Me.panEco.TabIndex = 138
		'
		'cmdOK
		'
		Me.cmdOK.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
		Me.cmdOK.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cmdOK.ForeColor = System.Drawing.Color.Black
		Me.cmdOK.Location = New System.Drawing.Point(726, 8)
		Me.cmdOK.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.Size = New System.Drawing.Size(104, 29)
		Me.cmdOK.TabIndex = 8
		Me.cmdOK.Text = "適用して戻る"
		Me.cmdOK.UseVisualStyleBackColor = False
		'
		'cmdExit
		'
		Me.cmdExit.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cmdExit.ForeColor = System.Drawing.Color.Black
		Me.cmdExit.Location = New System.Drawing.Point(838, 8)
		Me.cmdExit.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.cmdExit.Name = "cmdExit"
		Me.cmdExit.Size = New System.Drawing.Size(104, 29)
		Me.cmdExit.TabIndex = 7
		Me.cmdExit.Text = "キャンセル"
		Me.cmdExit.UseVisualStyleBackColor = True
		'
		'imlForToolbar
		'
		Me.imlForToolbar.ImageStream = CType(resources.GetObject("imlForToolbar.ImageStream"), System.Windows.Forms.ImageListStreamer)
		' The .resx holds no pictures: without the stream, 31 blank 16x16 placeholders take the keys below.
		If Me.imlForToolbar.Images.Count = 0 Then Me.imlForToolbar.Images.AddStrip(New System.Drawing.Bitmap(16 * 31, 16))
		Me.imlForToolbar.TransparentColor = System.Drawing.Color.FromArgb(192, 192, 192)
		Me.imlForToolbar.Images.SetKeyName(0, "AlignSource")
		Me.imlForToolbar.Images.SetKeyName(1, "AlignAll")
		Me.imlForToolbar.Images.SetKeyName(2, "AlignWidth")
		Me.imlForToolbar.Images.SetKeyName(3, "Select")
		Me.imlForToolbar.Images.SetKeyName(4, "Zoom")
		Me.imlForToolbar.Images.SetKeyName(5, "SelectNext")
		Me.imlForToolbar.Images.SetKeyName(6, "Copy")
		Me.imlForToolbar.Images.SetKeyName(7, "Paste")
		Me.imlForToolbar.Images.SetKeyName(8, "Delete")
		Me.imlForToolbar.Images.SetKeyName(9, "RotateL")
		Me.imlForToolbar.Images.SetKeyName(10, "RotateR")
		Me.imlForToolbar.Images.SetKeyName(11, "TextEdit")
		Me.imlForToolbar.Images.SetKeyName(12, "SymbolFan")
		Me.imlForToolbar.Images.SetKeyName(13, "SymbolFan2")
		Me.imlForToolbar.Images.SetKeyName(14, "SymbolFan3")
		Me.imlForToolbar.Images.SetKeyName(15, "SymbolFan4")
		Me.imlForToolbar.Images.SetKeyName(16, "SymbolFan5")
		Me.imlForToolbar.Images.SetKeyName(17, "SymbolFan6")
		Me.imlForToolbar.Images.SetKeyName(18, "SymbolFan7")
		Me.imlForToolbar.Images.SetKeyName(19, "SymbolFan8")
		Me.imlForToolbar.Images.SetKeyName(20, "Ventilation0")
		Me.imlForToolbar.Images.SetKeyName(21, "Ventilation1")
		Me.imlForToolbar.Images.SetKeyName(22, "Ventilation2")
		Me.imlForToolbar.Images.SetKeyName(23, "Box")
		Me.imlForToolbar.Images.SetKeyName(24, "Box2")
		Me.imlForToolbar.Images.SetKeyName(25, "Box3")
		Me.imlForToolbar.Images.SetKeyName(26, "Line")
		Me.imlForToolbar.Images.SetKeyName(27, "FatLine")
		Me.imlForToolbar.Images.SetKeyName(28, "Arrow")
		Me.imlForToolbar.Images.SetKeyName(29, "Bezier")
		Me.imlForToolbar.Images.SetKeyName(30, "Text")
		'
		'tlbMain
		'
		Me.tlbMain.ImageList = Me.imlForToolbar
		Me.tlbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AlignSource, Me.AlignAll, Me.AlignWidth, Me.ToolStripSeparator1, Me.SelectNow, Me.Zoom, Me.ToolStripSeparator2, Me.SelectNext, Me.Copy, Me.Paste, Me.Delete, Me.RotateL, Me.RotateR, Me.TextEdit, Me.ToolStripSeparator3, Me.SymbolFan, Me.SymbolFan2, Me.SymbolFan4, Me.SymbolFan5, Me.SymbolFan6, Me.SymbolFan7, Me.SymbolFan8, Me.Ventilation0, Me.Ventilation1, Me.Ventilation2, Me.Box, Me.Box2, Me.Box3, Me.Line, Me.FatLine, Me.Arrow, Me.Bezier, Me.EditText})
		Me.tlbMain.Location = New System.Drawing.Point(0, 0)
		Me.tlbMain.Name = "tlbMain"
		Me.tlbMain.Size = New System.Drawing.Size(952, 25)
		Me.tlbMain.TabIndex = 139
		'
		'AlignSource
		'
		Me.AlignSource.AutoSize = False
		Me.AlignSource.ImageKey = "AlignSource"
		Me.AlignSource.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.AlignSource.Name = "AlignSource"
		Me.AlignSource.Size = New System.Drawing.Size(24, 22)
		Me.AlignSource.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.AlignSource.ToolTipText = "実際の大きさ"
		'
		'AlignAll
		'
		Me.AlignAll.AutoSize = False
		Me.AlignAll.ImageKey = "AlignAll"
		Me.AlignAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.AlignAll.Name = "AlignAll"
		Me.AlignAll.Size = New System.Drawing.Size(24, 22)
		Me.AlignAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.AlignAll.ToolTipText = "全体表示"
		'
		'AlignWidth
		'
		Me.AlignWidth.AutoSize = False
		Me.AlignWidth.ImageKey = "AlignWidth"
		Me.AlignWidth.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.AlignWidth.Name = "AlignWidth"
		Me.AlignWidth.Size = New System.Drawing.Size(24, 22)
		Me.AlignWidth.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.AlignWidth.ToolTipText = "幅に合わせる"
		'
		'ToolStripSeparator1
		'
		Me.ToolStripSeparator1.AutoSize = False
		Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
		Me.ToolStripSeparator1.Size = New System.Drawing.Size(24, 22)
		'
		'SelectNow
		'
		Me.SelectNow.AutoSize = False
		Me.SelectNow.ImageKey = "Select"
		Me.SelectNow.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.SelectNow.Name = "SelectNow"
		Me.SelectNow.Size = New System.Drawing.Size(24, 22)
		Me.SelectNow.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.SelectNow.ToolTipText = "選択"
		'
		'Zoom
		'
		Me.Zoom.AutoSize = False
		Me.Zoom.ImageKey = "Zoom"
		Me.Zoom.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Zoom.Name = "Zoom"
		Me.Zoom.Size = New System.Drawing.Size(24, 22)
		Me.Zoom.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Zoom.ToolTipText = "ズーム"
		'
		'ToolStripSeparator2
		'
		Me.ToolStripSeparator2.AutoSize = False
		Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
		Me.ToolStripSeparator2.Size = New System.Drawing.Size(24, 22)
		'
		'SelectNext
		'
		Me.SelectNext.AutoSize = False
		Me.SelectNext.ImageKey = "SelectNext"
		Me.SelectNext.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.SelectNext.Name = "SelectNext"
		Me.SelectNext.Size = New System.Drawing.Size(24, 22)
		Me.SelectNext.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.SelectNext.ToolTipText = "次を選択"
		'
		'Copy
		'
		Me.Copy.AutoSize = False
		Me.Copy.ImageKey = "Copy"
		Me.Copy.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Copy.Name = "Copy"
		Me.Copy.Size = New System.Drawing.Size(24, 22)
		Me.Copy.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Copy.ToolTipText = "ｺﾋﾟｰ"
		'
		'Paste
		'
		Me.Paste.AutoSize = False
		Me.Paste.ImageKey = "Paste"
		Me.Paste.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Paste.Name = "Paste"
		Me.Paste.Size = New System.Drawing.Size(24, 22)
		Me.Paste.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Paste.ToolTipText = "貼り付け"
		'
		'Delete
		'
		Me.Delete.AutoSize = False
		Me.Delete.ImageKey = "Delete"
		Me.Delete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Delete.Name = "Delete"
		Me.Delete.Size = New System.Drawing.Size(24, 22)
		Me.Delete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Delete.ToolTipText = "削除"
		'
		'RotateL
		'
		Me.RotateL.AutoSize = False
		Me.RotateL.ImageKey = "RotateL"
		Me.RotateL.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.RotateL.Name = "RotateL"
		Me.RotateL.Size = New System.Drawing.Size(24, 22)
		Me.RotateL.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.RotateL.ToolTipText = "左90度回転"
		'
		'RotateR
		'
		Me.RotateR.AutoSize = False
		Me.RotateR.ImageKey = "RotateR"
		Me.RotateR.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.RotateR.Name = "RotateR"
		Me.RotateR.Size = New System.Drawing.Size(24, 22)
		Me.RotateR.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.RotateR.ToolTipText = "右90度回転"
		'
		'TextEdit
		'
		Me.TextEdit.AutoSize = False
		Me.TextEdit.ImageKey = "TextEdit"
		Me.TextEdit.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.TextEdit.Name = "TextEdit"
		Me.TextEdit.Size = New System.Drawing.Size(24, 22)
		Me.TextEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.TextEdit.ToolTipText = "テキスト編集"
		'
		'ToolStripSeparator3
		'
		Me.ToolStripSeparator3.AutoSize = False
		Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
		Me.ToolStripSeparator3.Size = New System.Drawing.Size(24, 22)
		'
		'SymbolFan
		'
		Me.SymbolFan.AutoSize = False
		Me.SymbolFan.ImageKey = "SymbolFan"
		Me.SymbolFan.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.SymbolFan.Name = "SymbolFan"
		Me.SymbolFan.Size = New System.Drawing.Size(24, 22)
		Me.SymbolFan.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.SymbolFan.ToolTipText = "シンボル"
		'
		'SymbolFan2
		'
		Me.SymbolFan2.AutoSize = False
		Me.SymbolFan2.ImageKey = "SymbolFan2"
		Me.SymbolFan2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.SymbolFan2.Name = "SymbolFan2"
		Me.SymbolFan2.Size = New System.Drawing.Size(24, 22)
		Me.SymbolFan2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.SymbolFan2.ToolTipText = "シンボル"
		'
		'SymbolFan4
		'
		Me.SymbolFan4.AutoSize = False
		Me.SymbolFan4.ImageKey = "SymbolFan4"
		Me.SymbolFan4.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.SymbolFan4.Name = "SymbolFan4"
		Me.SymbolFan4.Size = New System.Drawing.Size(24, 22)
		Me.SymbolFan4.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.SymbolFan4.ToolTipText = "シンボル"
		'
		'SymbolFan5
		'
		Me.SymbolFan5.AutoSize = False
		Me.SymbolFan5.ImageKey = "SymbolFan5"
		Me.SymbolFan5.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.SymbolFan5.Name = "SymbolFan5"
		Me.SymbolFan5.Size = New System.Drawing.Size(24, 22)
		Me.SymbolFan5.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.SymbolFan5.ToolTipText = "シンボル"
		'
		'SymbolFan6
		'
		Me.SymbolFan6.AutoSize = False
		Me.SymbolFan6.ImageKey = "SymbolFan6"
		Me.SymbolFan6.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.SymbolFan6.Name = "SymbolFan6"
		Me.SymbolFan6.Size = New System.Drawing.Size(24, 22)
		Me.SymbolFan6.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.SymbolFan6.ToolTipText = "シンボル"
		'
		'SymbolFan7
		'
		Me.SymbolFan7.AutoSize = False
		Me.SymbolFan7.ImageKey = "SymbolFan7"
		Me.SymbolFan7.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.SymbolFan7.Name = "SymbolFan7"
		Me.SymbolFan7.Size = New System.Drawing.Size(24, 22)
		Me.SymbolFan7.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.SymbolFan7.ToolTipText = "シンボル"
		'
		'SymbolFan8
		'
		Me.SymbolFan8.AutoSize = False
		Me.SymbolFan8.ImageKey = "SymbolFan8"
		Me.SymbolFan8.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.SymbolFan8.Name = "SymbolFan8"
		Me.SymbolFan8.Size = New System.Drawing.Size(24, 22)
		Me.SymbolFan8.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.SymbolFan8.ToolTipText = "シンボル"
		'
		'Ventilation0
		'
		Me.Ventilation0.AutoSize = False
		Me.Ventilation0.ImageKey = "Ventilation0"
		Me.Ventilation0.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Ventilation0.Name = "Ventilation0"
		Me.Ventilation0.Size = New System.Drawing.Size(24, 22)
		Me.Ventilation0.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Ventilation0.ToolTipText = "通気"
		'
		'Ventilation1
		'
		Me.Ventilation1.AutoSize = False
		Me.Ventilation1.ImageKey = "Ventilation1"
		Me.Ventilation1.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Ventilation1.Name = "Ventilation1"
		Me.Ventilation1.Size = New System.Drawing.Size(24, 22)
		Me.Ventilation1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Ventilation1.ToolTipText = "通気可"
		'
		'Ventilation2
		'
		Me.Ventilation2.AutoSize = False
		Me.Ventilation2.ImageKey = "Ventilation2"
		Me.Ventilation2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Ventilation2.Name = "Ventilation2"
		Me.Ventilation2.Size = New System.Drawing.Size(24, 22)
		Me.Ventilation2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Ventilation2.ToolTipText = "通気不可"
		'
		'Box
		'
		Me.Box.AutoSize = False
		Me.Box.ImageKey = "Box"
		Me.Box.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Box.Name = "Box"
		Me.Box.Size = New System.Drawing.Size(24, 22)
		Me.Box.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Box.ToolTipText = "四角"
		'
		'Box2
		'
		Me.Box2.AutoSize = False
		Me.Box2.ImageKey = "Box2"
		Me.Box2.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Box2.Name = "Box2"
		Me.Box2.Size = New System.Drawing.Size(24, 22)
		Me.Box2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Box2.ToolTipText = "塗りつぶし四角"
		'
		'Box3
		'
		Me.Box3.AutoSize = False
		Me.Box3.ImageKey = "Box3"
		Me.Box3.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Box3.Name = "Box3"
		Me.Box3.Size = New System.Drawing.Size(24, 22)
		Me.Box3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Box3.ToolTipText = "換気対象外"
		'
		'Line
		'
		Me.Line.AutoSize = False
		Me.Line.ImageKey = "Line"
		Me.Line.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Line.Name = "Line"
		Me.Line.Size = New System.Drawing.Size(24, 22)
		Me.Line.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Line.ToolTipText = "線分"
		'
		'FatLine
		'
		Me.FatLine.AutoSize = False
		Me.FatLine.ImageKey = "FatLine"
		Me.FatLine.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.FatLine.Name = "FatLine"
		Me.FatLine.Size = New System.Drawing.Size(24, 22)
		Me.FatLine.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.FatLine.ToolTipText = "太線"
		'
		'Arrow
		'
		Me.Arrow.AutoSize = False
		Me.Arrow.ImageKey = "Arrow"
		Me.Arrow.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Arrow.Name = "Arrow"
		Me.Arrow.Size = New System.Drawing.Size(24, 22)
		Me.Arrow.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Arrow.ToolTipText = "矢印"
		'
		'Bezier
		'
		Me.Bezier.AutoSize = False
		Me.Bezier.ImageKey = "Bezier"
		Me.Bezier.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.Bezier.Name = "Bezier"
		Me.Bezier.Size = New System.Drawing.Size(24, 22)
		Me.Bezier.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.Bezier.ToolTipText = "連続直線・曲線"
		'
		'EditText
		'
		Me.EditText.AutoSize = False
		Me.EditText.ImageKey = "Text"
		Me.EditText.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
		Me.EditText.Name = "EditText"
		Me.EditText.Size = New System.Drawing.Size(24, 22)
		Me.EditText.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.EditText.ToolTipText = "テキスト"
		'
		'frmMain2
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.BackgroundImage = My.Resources.BackStoneLight
		Me.ClientSize = New System.Drawing.Size(952, 666)
		Me.Controls.Add(Me.tlbMain)
		Me.Controls.Add(Me.panEco)
		Me.Controls.Add(Me.picPageDivide)
		Me.Controls.Add(Me.TabControl)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Location = New System.Drawing.Point(11, 30)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmMain2"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "換気プラン作成支援"
		Me.picPageDivide.ResumeLayout(False)
		Me.picPageDivide.PerformLayout()
		CType(Me.flexRoom2, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TabControl.ResumeLayout(False)
		Me.TabPage1.ResumeLayout(False)
		Me.TabPage1.PerformLayout()
		CType(Me.leadMain_0, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TabPage2.ResumeLayout(False)
		Me.TabPage2.PerformLayout()
		CType(Me.leadMain_1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TabPage3.ResumeLayout(False)
		Me.TabPage3.PerformLayout()
		CType(Me.leadMain_2, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TabPage4.ResumeLayout(False)
		Me.TabPage4.PerformLayout()
		CType(Me.leadMain_3, System.ComponentModel.ISupportInitialize).EndInit()
		Me.panEco.ResumeLayout(False)
		Me.tlbMain.ResumeLayout(False)
		Me.tlbMain.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()
	End Sub
End Class
