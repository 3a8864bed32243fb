<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class diaBeem
    Inherits System.Windows.Forms.Form
#Region " Windows フォーム デザイナで必要です。 "

	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(disposing)
		End Try
	End Sub

	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer

	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(diaBeem))
		Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
		Me.OK_Button = New System.Windows.Forms.Button
		Me.Cancel_Button = New System.Windows.Forms.Button
		Me.TabControl = New System.Windows.Forms.TabControl
		Me.TabPage1 = New System.Windows.Forms.TabPage
		Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
		Me.leadMain_0 = New AxTalsaZa.AxLEAD
		Me.flexZumen = New System.Windows.Forms.DataGridView
		Me.Label10 = New System.Windows.Forms.Label
		Me.lblStatic4_13 = New System.Windows.Forms.Label
		Me.Label11 = New System.Windows.Forms.Label
		Me.Label1 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label6 = New System.Windows.Forms.Label
		Me.cmdCalculate_0 = New System.Windows.Forms.Button
		Me.txtSelectHeight_0 = New System.Windows.Forms.TextBox
		Me.txtSelectWidth_0 = New System.Windows.Forms.TextBox
		Me.txtScaleFactor_0 = New System.Windows.Forms.TextBox
		Me.txtRealWidth_0 = New System.Windows.Forms.TextBox
		Me.txtRealHeight_0 = New System.Windows.Forms.TextBox
		Me._lblStatic4_9 = New System.Windows.Forms.Label
		Me._lblStatic4_8 = New System.Windows.Forms.Label
		Me._lblStatic4_4 = New System.Windows.Forms.Label
		Me._lblStatic4_3 = New System.Windows.Forms.Label
		Me._lblStatic4_6 = New System.Windows.Forms.Label
		Me.txtFileNamePre_0 = New System.Windows.Forms.TextBox
		Me.txtFileName_0 = New System.Windows.Forms.TextBox
		Me.TabPage2 = New System.Windows.Forms.TabPage
		Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
		Me.leadMain_1 = New AxTalsaZa.AxLEAD
		Me.Label12 = New System.Windows.Forms.Label
		Me.lblStatic4_12 = New System.Windows.Forms.Label
		Me.lblStatic4_1 = New System.Windows.Forms.Label
		Me.lblStatic4_11 = New System.Windows.Forms.Label
		Me.lblStatic4_10 = New System.Windows.Forms.Label
		Me.lblStatic4_2 = New System.Windows.Forms.Label
		Me.cmdCalculate_1 = New System.Windows.Forms.Button
		Me.txtSelectHeight_1 = New System.Windows.Forms.TextBox
		Me.txtSelectWidth_1 = New System.Windows.Forms.TextBox
		Me.txtScaleFactor_1 = New System.Windows.Forms.TextBox
		Me.txtRealWidth_1 = New System.Windows.Forms.TextBox
		Me.txtRealHeight_1 = New System.Windows.Forms.TextBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label5 = New System.Windows.Forms.Label
		Me.Label7 = New System.Windows.Forms.Label
		Me.Label8 = New System.Windows.Forms.Label
		Me.Label9 = New System.Windows.Forms.Label
		Me.txtFileNamePre_1 = New System.Windows.Forms.TextBox
		Me.txtFileName_1 = New System.Windows.Forms.TextBox
		Me.imlForToolbar = New System.Windows.Forms.ImageList(Me.components)
		Me.tlbMain = New System.Windows.Forms.ToolStrip
		Me.AlignSource = New System.Windows.Forms.ToolStripButton
		Me.AlignAll = New System.Windows.Forms.ToolStripButton
		Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
		Me.SelectNow = New System.Windows.Forms.ToolStripButton
		Me.Zoom = New System.Windows.Forms.ToolStripButton
		Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
		Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
		Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
		Me.Panel_B = New System.Windows.Forms.Panel
		Me.Panel_M = New System.Windows.Forms.Panel
		Me.Label13 = New System.Windows.Forms.Label
		Me.TableLayoutPanel1.SuspendLayout()
		Me.TabControl.SuspendLayout()
		Me.TabPage1.SuspendLayout()
		CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SplitContainer1.Panel1.SuspendLayout()
		Me.SplitContainer1.Panel2.SuspendLayout()
		Me.SplitContainer1.SuspendLayout()
		CType(Me.leadMain_0, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.flexZumen, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.TabPage2.SuspendLayout()
		CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SplitContainer2.Panel1.SuspendLayout()
		Me.SplitContainer2.Panel2.SuspendLayout()
		Me.SplitContainer2.SuspendLayout()
		CType(Me.leadMain_1, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.tlbMain.SuspendLayout()
		Me.Panel_B.SuspendLayout()
		Me.Panel_M.SuspendLayout()
		Me.SuspendLayout()
		'
		'TableLayoutPanel1
		'
		Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
		Me.TableLayoutPanel1.ColumnCount = 2
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
		Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
		Me.TableLayoutPanel1.Location = New System.Drawing.Point(680, 1)
		Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
		Me.TableLayoutPanel1.RowCount = 1
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
		Me.TableLayoutPanel1.TabIndex = 0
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
		'TabControl
		'
		Me.TabControl.Controls.Add(Me.TabPage1)
		Me.TabControl.Controls.Add(Me.TabPage2)
		Me.TabControl.Dock = System.Windows.Forms.DockStyle.Fill
		Me.TabControl.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.TabControl.ItemSize = New System.Drawing.Size(200, 17)
		Me.TabControl.Location = New System.Drawing.Point(0, 0)
		Me.TabControl.Multiline = True
		Me.TabControl.Name = "TabControl"
		Me.TabControl.SelectedIndex = 0
		Me.TabControl.Size = New System.Drawing.Size(830, 541)
		Me.TabControl.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
		Me.TabControl.TabIndex = 138
		'
		'TabPage1
		'
		Me.TabPage1.BackColor = System.Drawing.Color.White
		Me.TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.TabPage1.Controls.Add(Me.SplitContainer1)
		Me.TabPage1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.TabPage1.ForeColor = System.Drawing.Color.Black
		Me.TabPage1.Location = New System.Drawing.Point(4, 21)
		Me.TabPage1.Name = "TabPage1"
		Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
		Me.TabPage1.Size = New System.Drawing.Size(822, 516)
		Me.TabPage1.TabIndex = 0
		Me.TabPage1.Text = "　　合成図面１　　　　"
		Me.TabPage1.UseVisualStyleBackColor = True
		'
		'SplitContainer1
		'
		Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
		Me.SplitContainer1.Name = "SplitContainer1"
		'
		'SplitContainer1.Panel1
		'
		Me.SplitContainer1.Panel1.Controls.Add(Me.leadMain_0)
		Me.SplitContainer1.Panel1.Controls.Add(Me.flexZumen)
		'
		'SplitContainer1.Panel2
		'
		Me.SplitContainer1.Panel2.BackgroundImage = My.Resources.Resources.BakBeige
		Me.SplitContainer1.Panel2.Controls.Add(Me.Label10)
		Me.SplitContainer1.Panel2.Controls.Add(Me.lblStatic4_13)
		Me.SplitContainer1.Panel2.Controls.Add(Me.Label11)
		Me.SplitContainer1.Panel2.Controls.Add(Me.Label1)
		Me.SplitContainer1.Panel2.Controls.Add(Me.Label2)
		Me.SplitContainer1.Panel2.Controls.Add(Me.Label3)
		Me.SplitContainer1.Panel2.Controls.Add(Me.Label6)
		Me.SplitContainer1.Panel2.Controls.Add(Me.cmdCalculate_0)
		Me.SplitContainer1.Panel2.Controls.Add(Me.txtSelectHeight_0)
		Me.SplitContainer1.Panel2.Controls.Add(Me.txtSelectWidth_0)
		Me.SplitContainer1.Panel2.Controls.Add(Me.txtScaleFactor_0)
		Me.SplitContainer1.Panel2.Controls.Add(Me.txtRealWidth_0)
		Me.SplitContainer1.Panel2.Controls.Add(Me.txtRealHeight_0)
		Me.SplitContainer1.Panel2.Controls.Add(Me._lblStatic4_9)
		Me.SplitContainer1.Panel2.Controls.Add(Me._lblStatic4_8)
		Me.SplitContainer1.Panel2.Controls.Add(Me._lblStatic4_4)
		Me.SplitContainer1.Panel2.Controls.Add(Me._lblStatic4_3)
		Me.SplitContainer1.Panel2.Controls.Add(Me._lblStatic4_6)
		Me.SplitContainer1.Panel2.Controls.Add(Me.txtFileNamePre_0)
		Me.SplitContainer1.Panel2.Controls.Add(Me.txtFileName_0)
		Me.SplitContainer1.Size = New System.Drawing.Size(813, 512)
		Me.SplitContainer1.SplitterDistance = 620
		Me.SplitContainer1.TabIndex = 57
		Me.SplitContainer1.TabStop = False
		'
		'leadMain_0
		'
		Me.leadMain_0.Dock = System.Windows.Forms.DockStyle.Fill
		Me.leadMain_0.Location = New System.Drawing.Point(0, 0)
		Me.leadMain_0.Name = "leadMain_0"
		Me.leadMain_0.OcxState = CType(resources.GetObject("leadMain_0.OcxState"), System.Windows.Forms.AxHost.State)
		Me.leadMain_0.TabIndex = 144
		'
		'flexZumen
		'
		Me.flexZumen.AllowUserToDeleteRows = False
		Me.flexZumen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
		Me.flexZumen.Location = New System.Drawing.Point(410, 258)
		Me.flexZumen.Name = "flexZumen"
		Me.flexZumen.ReadOnly = True
		Me.flexZumen.RowTemplate.Height = 21
		Me.flexZumen.Size = New System.Drawing.Size(311, 128)
		Me.flexZumen.TabIndex = 143
		Me.flexZumen.Visible = False
		'
		'Label10
		'
		Me.Label10.BackColor = System.Drawing.SystemColors.Control
		Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label10.ForeColor = System.Drawing.Color.Black
		Me.Label10.Location = New System.Drawing.Point(10, 8)
		Me.Label10.Name = "Label10"
		Me.Label10.Size = New System.Drawing.Size(170, 135)
		Me.Label10.TabIndex = 108
		Me.Label10.Text = vbCrLf & "　合成図面１、合成図面２" & vbCrLf & "　それぞれの縮尺を設定" & vbCrLf & "　してください。" & vbCrLf & vbCrLf & "　範囲選択をしてから、" & vbCrLf & "　実際の寸法を入力し、" & vbCrLf & "　［縮尺計算］ボタンを" & vbCrLf & "　押してください。" & vbCrLf
		'
		'lblStatic4_13
		'
		Me.lblStatic4_13.AutoSize = True
		Me.lblStatic4_13.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic4_13.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic4_13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblStatic4_13.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStatic4_13.Location = New System.Drawing.Point(8, 331)
		Me.lblStatic4_13.Name = "lblStatic4_13"
		Me.lblStatic4_13.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatic4_13.Size = New System.Drawing.Size(99, 12)
		Me.lblStatic4_13.TabIndex = 107
		Me.lblStatic4_13.Text = "●V-upⅢでの縮尺"
		'
		'Label11
		'
		Me.Label11.AutoSize = True
		Me.Label11.BackColor = System.Drawing.Color.Transparent
		Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label11.Location = New System.Drawing.Point(8, 220)
		Me.Label11.Name = "Label11"
		Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label11.Size = New System.Drawing.Size(71, 12)
		Me.Label11.TabIndex = 106
		Me.Label11.Text = "(実際の寸法)"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label1.Location = New System.Drawing.Point(8, 176)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(49, 12)
		Me.Label1.TabIndex = 105
		Me.Label1.Text = "横(pixel)"
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.BackColor = System.Drawing.Color.Transparent
		Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label2.Location = New System.Drawing.Point(8, 164)
		Me.Label2.Name = "Label2"
		Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label2.Size = New System.Drawing.Size(83, 12)
		Me.Label2.TabIndex = 104
		Me.Label2.Text = "(画面上の寸法)"
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.BackColor = System.Drawing.Color.Transparent
		Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label3.Location = New System.Drawing.Point(8, 152)
		Me.Label3.Name = "Label3"
		Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label3.Size = New System.Drawing.Size(65, 12)
		Me.Label3.TabIndex = 103
		Me.Label3.Text = "●選択領域"
		'
		'Label6
		'
		Me.Label6.AutoSize = True
		Me.Label6.BackColor = System.Drawing.Color.Transparent
		Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label6.Location = New System.Drawing.Point(108, 176)
		Me.Label6.Name = "Label6"
		Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label6.Size = New System.Drawing.Size(49, 12)
		Me.Label6.TabIndex = 102
		Me.Label6.Text = "縦(pixel)"
		'
		'cmdCalculate_0
		'
		Me.cmdCalculate_0.AutoSize = True
		Me.cmdCalculate_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.cmdCalculate_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCalculate_0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cmdCalculate_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCalculate_0.Location = New System.Drawing.Point(60, 284)
		Me.cmdCalculate_0.Name = "cmdCalculate_0"
		Me.cmdCalculate_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCalculate_0.Size = New System.Drawing.Size(113, 25)
		Me.cmdCalculate_0.TabIndex = 2
		Me.cmdCalculate_0.Text = "縮尺計算"
		Me.cmdCalculate_0.UseVisualStyleBackColor = False
		'
		'txtSelectHeight_0
		'
		Me.txtSelectHeight_0.AcceptsReturn = True
		Me.txtSelectHeight_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtSelectHeight_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSelectHeight_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSelectHeight_0.Location = New System.Drawing.Point(108, 189)
		Me.txtSelectHeight_0.MaxLength = 0
		Me.txtSelectHeight_0.Name = "txtSelectHeight_0"
		Me.txtSelectHeight_0.ReadOnly = True
		Me.txtSelectHeight_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSelectHeight_0.Size = New System.Drawing.Size(65, 19)
		Me.txtSelectHeight_0.TabIndex = 65
		Me.txtSelectHeight_0.TabStop = False
		'
		'txtSelectWidth_0
		'
		Me.txtSelectWidth_0.AcceptsReturn = True
		Me.txtSelectWidth_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtSelectWidth_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSelectWidth_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSelectWidth_0.Location = New System.Drawing.Point(10, 189)
		Me.txtSelectWidth_0.MaxLength = 0
		Me.txtSelectWidth_0.Name = "txtSelectWidth_0"
		Me.txtSelectWidth_0.ReadOnly = True
		Me.txtSelectWidth_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSelectWidth_0.Size = New System.Drawing.Size(65, 19)
		Me.txtSelectWidth_0.TabIndex = 63
		Me.txtSelectWidth_0.TabStop = False
		'
		'txtScaleFactor_0
		'
		Me.txtScaleFactor_0.AcceptsReturn = True
		Me.txtScaleFactor_0.BackColor = System.Drawing.SystemColors.Window
		Me.txtScaleFactor_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtScaleFactor_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtScaleFactor_0.Location = New System.Drawing.Point(84, 346)
		Me.txtScaleFactor_0.MaxLength = 0
		Me.txtScaleFactor_0.Name = "txtScaleFactor_0"
		Me.txtScaleFactor_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtScaleFactor_0.Size = New System.Drawing.Size(81, 19)
		Me.txtScaleFactor_0.TabIndex = 3
		'
		'txtRealWidth_0
		'
		Me.txtRealWidth_0.AcceptsReturn = True
		Me.txtRealWidth_0.BackColor = System.Drawing.SystemColors.Window
		Me.txtRealWidth_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRealWidth_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRealWidth_0.Location = New System.Drawing.Point(10, 249)
		Me.txtRealWidth_0.MaxLength = 0
		Me.txtRealWidth_0.Name = "txtRealWidth_0"
		Me.txtRealWidth_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRealWidth_0.Size = New System.Drawing.Size(65, 19)
		Me.txtRealWidth_0.TabIndex = 0
		'
		'txtRealHeight_0
		'
		Me.txtRealHeight_0.AcceptsReturn = True
		Me.txtRealHeight_0.BackColor = System.Drawing.SystemColors.Window
		Me.txtRealHeight_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRealHeight_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRealHeight_0.Location = New System.Drawing.Point(108, 249)
		Me.txtRealHeight_0.MaxLength = 0
		Me.txtRealHeight_0.Name = "txtRealHeight_0"
		Me.txtRealHeight_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRealHeight_0.Size = New System.Drawing.Size(65, 19)
		Me.txtRealHeight_0.TabIndex = 1
		'
		'_lblStatic4_9
		'
		Me._lblStatic4_9.AutoSize = True
		Me._lblStatic4_9.BackColor = System.Drawing.Color.Transparent
		Me._lblStatic4_9.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblStatic4_9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._lblStatic4_9.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblStatic4_9.Location = New System.Drawing.Point(82, 252)
		Me._lblStatic4_9.Name = "_lblStatic4_9"
		Me._lblStatic4_9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblStatic4_9.Size = New System.Drawing.Size(17, 12)
		Me._lblStatic4_9.TabIndex = 68
		Me._lblStatic4_9.Text = "×"
		'
		'_lblStatic4_8
		'
		Me._lblStatic4_8.AutoSize = True
		Me._lblStatic4_8.BackColor = System.Drawing.Color.Transparent
		Me._lblStatic4_8.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblStatic4_8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._lblStatic4_8.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblStatic4_8.Location = New System.Drawing.Point(82, 192)
		Me._lblStatic4_8.Name = "_lblStatic4_8"
		Me._lblStatic4_8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblStatic4_8.Size = New System.Drawing.Size(17, 12)
		Me._lblStatic4_8.TabIndex = 67
		Me._lblStatic4_8.Text = "×"
		'
		'_lblStatic4_4
		'
		Me._lblStatic4_4.AutoSize = True
		Me._lblStatic4_4.BackColor = System.Drawing.Color.Transparent
		Me._lblStatic4_4.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblStatic4_4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._lblStatic4_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblStatic4_4.Location = New System.Drawing.Point(106, 234)
		Me._lblStatic4_4.Name = "_lblStatic4_4"
		Me._lblStatic4_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblStatic4_4.Size = New System.Drawing.Size(45, 12)
		Me._lblStatic4_4.TabIndex = 56
		Me._lblStatic4_4.Text = "縦(mm):"
		'
		'_lblStatic4_3
		'
		Me._lblStatic4_3.AutoSize = True
		Me._lblStatic4_3.BackColor = System.Drawing.Color.Transparent
		Me._lblStatic4_3.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblStatic4_3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._lblStatic4_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblStatic4_3.Location = New System.Drawing.Point(8, 234)
		Me._lblStatic4_3.Name = "_lblStatic4_3"
		Me._lblStatic4_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblStatic4_3.Size = New System.Drawing.Size(45, 12)
		Me._lblStatic4_3.TabIndex = 54
		Me._lblStatic4_3.Text = "横(mm):"
		'
		'_lblStatic4_6
		'
		Me._lblStatic4_6.AutoSize = True
		Me._lblStatic4_6.BackColor = System.Drawing.Color.Transparent
		Me._lblStatic4_6.Cursor = System.Windows.Forms.Cursors.Default
		Me._lblStatic4_6.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me._lblStatic4_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me._lblStatic4_6.Location = New System.Drawing.Point(62, 349)
		Me._lblStatic4_6.Name = "_lblStatic4_6"
		Me._lblStatic4_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me._lblStatic4_6.Size = New System.Drawing.Size(17, 12)
		Me._lblStatic4_6.TabIndex = 66
		Me._lblStatic4_6.Text = "1/"
		'
		'txtFileNamePre_0
		'
		Me.txtFileNamePre_0.AcceptsReturn = True
		Me.txtFileNamePre_0.BackColor = System.Drawing.SystemColors.Window
		Me.txtFileNamePre_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFileNamePre_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFileNamePre_0.Location = New System.Drawing.Point(4, 44)
		Me.txtFileNamePre_0.MaxLength = 0
		Me.txtFileNamePre_0.Name = "txtFileNamePre_0"
		Me.txtFileNamePre_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFileNamePre_0.Size = New System.Drawing.Size(168, 19)
		Me.txtFileNamePre_0.TabIndex = 53
		Me.txtFileNamePre_0.Visible = False
		'
		'txtFileName_0
		'
		Me.txtFileName_0.AcceptsReturn = True
		Me.txtFileName_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtFileName_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFileName_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFileName_0.Location = New System.Drawing.Point(10, 122)
		Me.txtFileName_0.MaxLength = 0
		Me.txtFileName_0.Name = "txtFileName_0"
		Me.txtFileName_0.ReadOnly = True
		Me.txtFileName_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFileName_0.Size = New System.Drawing.Size(163, 19)
		Me.txtFileName_0.TabIndex = 52
		Me.txtFileName_0.TabStop = False
		Me.txtFileName_0.Visible = False
		'
		'TabPage2
		'
		Me.TabPage2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
		Me.TabPage2.Controls.Add(Me.SplitContainer2)
		Me.TabPage2.Location = New System.Drawing.Point(4, 21)
		Me.TabPage2.Name = "TabPage2"
		Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
		Me.TabPage2.Size = New System.Drawing.Size(822, 516)
		Me.TabPage2.TabIndex = 1
		Me.TabPage2.Text = "　　合成図面2　　"
		Me.TabPage2.UseVisualStyleBackColor = True
		'
		'SplitContainer2
		'
		Me.SplitContainer2.Location = New System.Drawing.Point(0, 0)
		Me.SplitContainer2.Name = "SplitContainer2"
		'
		'SplitContainer2.Panel1
		'
		Me.SplitContainer2.Panel1.Controls.Add(Me.leadMain_1)
		'
		'SplitContainer2.Panel2
		'
		Me.SplitContainer2.Panel2.BackgroundImage = My.Resources.Resources.BakBeige
		Me.SplitContainer2.Panel2.Controls.Add(Me.Label13)
		Me.SplitContainer2.Panel2.Controls.Add(Me.Label12)
		Me.SplitContainer2.Panel2.Controls.Add(Me.lblStatic4_12)
		Me.SplitContainer2.Panel2.Controls.Add(Me.lblStatic4_1)
		Me.SplitContainer2.Panel2.Controls.Add(Me.lblStatic4_11)
		Me.SplitContainer2.Panel2.Controls.Add(Me.lblStatic4_10)
		Me.SplitContainer2.Panel2.Controls.Add(Me.lblStatic4_2)
		Me.SplitContainer2.Panel2.Controls.Add(Me.cmdCalculate_1)
		Me.SplitContainer2.Panel2.Controls.Add(Me.txtSelectHeight_1)
		Me.SplitContainer2.Panel2.Controls.Add(Me.txtSelectWidth_1)
		Me.SplitContainer2.Panel2.Controls.Add(Me.txtScaleFactor_1)
		Me.SplitContainer2.Panel2.Controls.Add(Me.txtRealWidth_1)
		Me.SplitContainer2.Panel2.Controls.Add(Me.txtRealHeight_1)
		Me.SplitContainer2.Panel2.Controls.Add(Me.Label4)
		Me.SplitContainer2.Panel2.Controls.Add(Me.Label5)
		Me.SplitContainer2.Panel2.Controls.Add(Me.Label7)
		Me.SplitContainer2.Panel2.Controls.Add(Me.Label8)
		Me.SplitContainer2.Panel2.Controls.Add(Me.Label9)
		Me.SplitContainer2.Panel2.Controls.Add(Me.txtFileNamePre_1)
		Me.SplitContainer2.Panel2.Controls.Add(Me.txtFileName_1)
		Me.SplitContainer2.Size = New System.Drawing.Size(813, 512)
		Me.SplitContainer2.SplitterDistance = 620
		Me.SplitContainer2.TabIndex = 58
		Me.SplitContainer2.TabStop = False
		'
		'leadMain_1
		'
		Me.leadMain_1.Dock = System.Windows.Forms.DockStyle.Fill
		Me.leadMain_1.Location = New System.Drawing.Point(0, 0)
		Me.leadMain_1.Name = "leadMain_1"
		Me.leadMain_1.OcxState = CType(resources.GetObject("leadMain_1.OcxState"), System.Windows.Forms.AxHost.State)
		Me.leadMain_1.TabIndex = 145
		'
		'Label12
		'
		Me.Label12.AutoSize = True
		Me.Label12.BackColor = System.Drawing.Color.Transparent
		Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label12.Location = New System.Drawing.Point(8, 331)
		Me.Label12.Name = "Label12"
		Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label12.Size = New System.Drawing.Size(99, 12)
		Me.Label12.TabIndex = 107
		Me.Label12.Text = "●V-upⅢでの縮尺"
		'
		'lblStatic4_12
		'
		Me.lblStatic4_12.AutoSize = True
		Me.lblStatic4_12.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic4_12.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic4_12.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblStatic4_12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStatic4_12.Location = New System.Drawing.Point(8, 222)
		Me.lblStatic4_12.Name = "lblStatic4_12"
		Me.lblStatic4_12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatic4_12.Size = New System.Drawing.Size(71, 12)
		Me.lblStatic4_12.TabIndex = 106
		Me.lblStatic4_12.Text = "(実際の寸法)"
		'
		'lblStatic4_1
		'
		Me.lblStatic4_1.AutoSize = True
		Me.lblStatic4_1.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic4_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic4_1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblStatic4_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStatic4_1.Location = New System.Drawing.Point(8, 176)
		Me.lblStatic4_1.Name = "lblStatic4_1"
		Me.lblStatic4_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatic4_1.Size = New System.Drawing.Size(49, 12)
		Me.lblStatic4_1.TabIndex = 105
		Me.lblStatic4_1.Text = "横(pixel)"
		'
		'lblStatic4_11
		'
		Me.lblStatic4_11.AutoSize = True
		Me.lblStatic4_11.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic4_11.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic4_11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblStatic4_11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStatic4_11.Location = New System.Drawing.Point(8, 164)
		Me.lblStatic4_11.Name = "lblStatic4_11"
		Me.lblStatic4_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatic4_11.Size = New System.Drawing.Size(83, 12)
		Me.lblStatic4_11.TabIndex = 104
		Me.lblStatic4_11.Text = "(画面上の寸法)"
		'
		'lblStatic4_10
		'
		Me.lblStatic4_10.AutoSize = True
		Me.lblStatic4_10.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic4_10.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic4_10.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblStatic4_10.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStatic4_10.Location = New System.Drawing.Point(8, 152)
		Me.lblStatic4_10.Name = "lblStatic4_10"
		Me.lblStatic4_10.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatic4_10.Size = New System.Drawing.Size(65, 12)
		Me.lblStatic4_10.TabIndex = 103
		Me.lblStatic4_10.Text = "●選択領域"
		'
		'lblStatic4_2
		'
		Me.lblStatic4_2.AutoSize = True
		Me.lblStatic4_2.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic4_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic4_2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblStatic4_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStatic4_2.Location = New System.Drawing.Point(108, 176)
		Me.lblStatic4_2.Name = "lblStatic4_2"
		Me.lblStatic4_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatic4_2.Size = New System.Drawing.Size(49, 12)
		Me.lblStatic4_2.TabIndex = 102
		Me.lblStatic4_2.Text = "縦(pixel)"
		'
		'cmdCalculate_1
		'
		Me.cmdCalculate_1.AutoSize = True
		Me.cmdCalculate_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.cmdCalculate_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCalculate_1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cmdCalculate_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCalculate_1.Location = New System.Drawing.Point(60, 284)
		Me.cmdCalculate_1.Name = "cmdCalculate_1"
		Me.cmdCalculate_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCalculate_1.Size = New System.Drawing.Size(113, 25)
		Me.cmdCalculate_1.TabIndex = 2
		Me.cmdCalculate_1.Text = "縮尺計算"
		Me.cmdCalculate_1.UseVisualStyleBackColor = False
		'
		'txtSelectHeight_1
		'
		Me.txtSelectHeight_1.AcceptsReturn = True
		Me.txtSelectHeight_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtSelectHeight_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSelectHeight_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSelectHeight_1.Location = New System.Drawing.Point(108, 189)
		Me.txtSelectHeight_1.MaxLength = 0
		Me.txtSelectHeight_1.Name = "txtSelectHeight_1"
		Me.txtSelectHeight_1.ReadOnly = True
		Me.txtSelectHeight_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSelectHeight_1.Size = New System.Drawing.Size(65, 19)
		Me.txtSelectHeight_1.TabIndex = 85
		Me.txtSelectHeight_1.TabStop = False
		'
		'txtSelectWidth_1
		'
		Me.txtSelectWidth_1.AcceptsReturn = True
		Me.txtSelectWidth_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtSelectWidth_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtSelectWidth_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtSelectWidth_1.Location = New System.Drawing.Point(10, 189)
		Me.txtSelectWidth_1.MaxLength = 0
		Me.txtSelectWidth_1.Name = "txtSelectWidth_1"
		Me.txtSelectWidth_1.ReadOnly = True
		Me.txtSelectWidth_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtSelectWidth_1.Size = New System.Drawing.Size(65, 19)
		Me.txtSelectWidth_1.TabIndex = 83
		Me.txtSelectWidth_1.TabStop = False
		'
		'txtScaleFactor_1
		'
		Me.txtScaleFactor_1.AcceptsReturn = True
		Me.txtScaleFactor_1.BackColor = System.Drawing.SystemColors.Window
		Me.txtScaleFactor_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtScaleFactor_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtScaleFactor_1.Location = New System.Drawing.Point(84, 346)
		Me.txtScaleFactor_1.MaxLength = 0
		Me.txtScaleFactor_1.Name = "txtScaleFactor_1"
		Me.txtScaleFactor_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtScaleFactor_1.Size = New System.Drawing.Size(81, 19)
		Me.txtScaleFactor_1.TabIndex = 3
		'
		'txtRealWidth_1
		'
		Me.txtRealWidth_1.AcceptsReturn = True
		Me.txtRealWidth_1.BackColor = System.Drawing.SystemColors.Window
		Me.txtRealWidth_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRealWidth_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRealWidth_1.Location = New System.Drawing.Point(10, 249)
		Me.txtRealWidth_1.MaxLength = 0
		Me.txtRealWidth_1.Name = "txtRealWidth_1"
		Me.txtRealWidth_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRealWidth_1.Size = New System.Drawing.Size(65, 19)
		Me.txtRealWidth_1.TabIndex = 0
		'
		'txtRealHeight_1
		'
		Me.txtRealHeight_1.AcceptsReturn = True
		Me.txtRealHeight_1.BackColor = System.Drawing.SystemColors.Window
		Me.txtRealHeight_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtRealHeight_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtRealHeight_1.Location = New System.Drawing.Point(108, 249)
		Me.txtRealHeight_1.MaxLength = 0
		Me.txtRealHeight_1.Name = "txtRealHeight_1"
		Me.txtRealHeight_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtRealHeight_1.Size = New System.Drawing.Size(65, 19)
		Me.txtRealHeight_1.TabIndex = 1
		'
		'Label4
		'
		Me.Label4.AutoSize = True
		Me.Label4.BackColor = System.Drawing.Color.Transparent
		Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label4.Location = New System.Drawing.Point(82, 252)
		Me.Label4.Name = "Label4"
		Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label4.Size = New System.Drawing.Size(17, 12)
		Me.Label4.TabIndex = 88
		Me.Label4.Text = "×"
		'
		'Label5
		'
		Me.Label5.AutoSize = True
		Me.Label5.BackColor = System.Drawing.Color.Transparent
		Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label5.Location = New System.Drawing.Point(82, 192)
		Me.Label5.Name = "Label5"
		Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label5.Size = New System.Drawing.Size(17, 12)
		Me.Label5.TabIndex = 87
		Me.Label5.Text = "×"
		'
		'Label7
		'
		Me.Label7.AutoSize = True
		Me.Label7.BackColor = System.Drawing.Color.Transparent
		Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label7.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label7.Location = New System.Drawing.Point(106, 234)
		Me.Label7.Name = "Label7"
		Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label7.Size = New System.Drawing.Size(45, 12)
		Me.Label7.TabIndex = 76
		Me.Label7.Text = "縦(mm):"
		'
		'Label8
		'
		Me.Label8.AutoSize = True
		Me.Label8.BackColor = System.Drawing.Color.Transparent
		Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label8.Location = New System.Drawing.Point(8, 234)
		Me.Label8.Name = "Label8"
		Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label8.Size = New System.Drawing.Size(45, 12)
		Me.Label8.TabIndex = 74
		Me.Label8.Text = "横(mm):"
		'
		'Label9
		'
		Me.Label9.AutoSize = True
		Me.Label9.BackColor = System.Drawing.Color.Transparent
		Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label9.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
		Me.Label9.Location = New System.Drawing.Point(62, 349)
		Me.Label9.Name = "Label9"
		Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label9.Size = New System.Drawing.Size(17, 12)
		Me.Label9.TabIndex = 86
		Me.Label9.Text = "1/"
		'
		'txtFileNamePre_1
		'
		Me.txtFileNamePre_1.AcceptsReturn = True
		Me.txtFileNamePre_1.BackColor = System.Drawing.SystemColors.Window
		Me.txtFileNamePre_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFileNamePre_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFileNamePre_1.Location = New System.Drawing.Point(6, 67)
		Me.txtFileNamePre_1.MaxLength = 0
		Me.txtFileNamePre_1.Name = "txtFileNamePre_1"
		Me.txtFileNamePre_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFileNamePre_1.Size = New System.Drawing.Size(168, 19)
		Me.txtFileNamePre_1.TabIndex = 73
		Me.txtFileNamePre_1.Visible = False
		'
		'txtFileName_1
		'
		Me.txtFileName_1.AcceptsReturn = True
		Me.txtFileName_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.txtFileName_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFileName_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFileName_1.Location = New System.Drawing.Point(10, 122)
		Me.txtFileName_1.MaxLength = 0
		Me.txtFileName_1.Name = "txtFileName_1"
		Me.txtFileName_1.ReadOnly = True
		Me.txtFileName_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFileName_1.Size = New System.Drawing.Size(163, 19)
		Me.txtFileName_1.TabIndex = 72
		Me.txtFileName_1.TabStop = False
		Me.txtFileName_1.Visible = False
		'
		'imlForToolbar
		'
		Me.imlForToolbar.ImageStream = CType(resources.GetObject("imlForToolbar.ImageStream"), System.Windows.Forms.ImageListStreamer)
		' The .resx holds no pictures: without the stream, 31 blank 16x16 placeholders take the keys below.
		If Me.imlForToolbar.Images.Count = 0 Then Me.imlForToolbar.Images.AddStrip(New System.Drawing.Bitmap(16 * 31, 16))
		Me.imlForToolbar.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.imlForToolbar.Images.SetKeyName(0, "AlignSource")
		Me.imlForToolbar.Images.SetKeyName(1, "AlignAll")
		Me.imlForToolbar.Images.SetKeyName(2, "AlignWidth")
		Me.imlForToolbar.Images.SetKeyName(3, "SelectNow")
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
		Me.tlbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AlignSource, Me.AlignAll, Me.ToolStripSeparator8, Me.SelectNow, Me.Zoom, Me.ToolStripSeparator9, Me.ToolStripSeparator10})
		Me.tlbMain.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
		Me.tlbMain.Location = New System.Drawing.Point(0, 0)
		Me.tlbMain.Name = "tlbMain"
		Me.tlbMain.Size = New System.Drawing.Size(830, 25)
		Me.tlbMain.TabIndex = 136
		'
		'AlignSource
		'
		Me.AlignSource.AutoSize = False
		Me.AlignSource.Image = CType(resources.GetObject("AlignSource.Image"), System.Drawing.Image)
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
		'ToolStripSeparator8
		'
		Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
		Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
		'
		'SelectNow
		'
		Me.SelectNow.AutoSize = False
		Me.SelectNow.ImageKey = "SelectNow"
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
		'ToolStripSeparator9
		'
		Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
		Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 25)
		'
		'ToolStripSeparator10
		'
		Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
		Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 25)
		'
		'StatusStrip1
		'
		Me.StatusStrip1.Location = New System.Drawing.Point(0, 596)
		Me.StatusStrip1.Name = "StatusStrip1"
		Me.StatusStrip1.Size = New System.Drawing.Size(830, 22)
		Me.StatusStrip1.TabIndex = 137
		Me.StatusStrip1.Text = "StatusStrip1"
		'
		'Panel_B
		'
		Me.Panel_B.Controls.Add(Me.TableLayoutPanel1)
		Me.Panel_B.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.Panel_B.Location = New System.Drawing.Point(0, 566)
		Me.Panel_B.Name = "Panel_B"
		Me.Panel_B.Size = New System.Drawing.Size(830, 30)
		Me.Panel_B.TabIndex = 138
		'
		'Panel_M
		'
		Me.Panel_M.Controls.Add(Me.TabControl)
		Me.Panel_M.Dock = System.Windows.Forms.DockStyle.Fill
		Me.Panel_M.Location = New System.Drawing.Point(0, 25)
		Me.Panel_M.Name = "Panel_M"
		Me.Panel_M.Size = New System.Drawing.Size(830, 541)
		Me.Panel_M.TabIndex = 139
		'
		'Label13
		'
		Me.Label13.BackColor = System.Drawing.SystemColors.Control
		Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label13.ForeColor = System.Drawing.Color.Black
		Me.Label13.Location = New System.Drawing.Point(10, 8)
		Me.Label13.Name = "Label13"
		Me.Label13.Size = New System.Drawing.Size(170, 135)
		Me.Label13.TabIndex = 109
		Me.Label13.Text = vbCrLf & "　合成図面１、合成図面２" & vbCrLf & "　それぞれの縮尺を設定" & vbCrLf & "　してください。" & vbCrLf & vbCrLf & "　範囲選択をしてから、" & vbCrLf & "　実際の寸法を入力し、" & vbCrLf & "　［縮尺計算］ボタンを" & vbCrLf & "　押してください。" & vbCrLf
		'
		'diaBeem
		'
		Me.AcceptButton = Me.OK_Button
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackgroundImage = My.Resources.Resources.BackStoneLight
		Me.CancelButton = Me.Cancel_Button
		Me.ClientSize = New System.Drawing.Size(830, 618)
		Me.Controls.Add(Me.Panel_M)
		Me.Controls.Add(Me.Panel_B)
		Me.Controls.Add(Me.StatusStrip1)
		Me.Controls.Add(Me.tlbMain)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "diaBeem"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "縮尺設定"
		Me.TableLayoutPanel1.ResumeLayout(False)
		Me.TabControl.ResumeLayout(False)
		Me.TabPage1.ResumeLayout(False)
		Me.SplitContainer1.Panel1.ResumeLayout(False)
		Me.SplitContainer1.Panel2.ResumeLayout(False)
		Me.SplitContainer1.Panel2.PerformLayout()
		CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.SplitContainer1.ResumeLayout(False)
		CType(Me.leadMain_0, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.flexZumen, System.ComponentModel.ISupportInitialize).EndInit()
		Me.TabPage2.ResumeLayout(False)
		Me.SplitContainer2.Panel1.ResumeLayout(False)
		Me.SplitContainer2.Panel2.ResumeLayout(False)
		Me.SplitContainer2.Panel2.PerformLayout()
		CType(Me.SplitContainer2, System.ComponentModel.ISupportInitialize).EndInit()
		Me.SplitContainer2.ResumeLayout(False)
		CType(Me.leadMain_1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.tlbMain.ResumeLayout(False)
		Me.tlbMain.PerformLayout()
		Me.Panel_B.ResumeLayout(False)
		Me.Panel_M.ResumeLayout(False)
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents OK_Button As System.Windows.Forms.Button
	Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TabControl As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
	Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Public WithEvents leadMain_0 As AxTalsaZa.AxLEAD
	Friend WithEvents flexZumen As System.Windows.Forms.DataGridView

    Public WithEvents cmdCalculate_0 As System.Windows.Forms.Button
	Public WithEvents txtSelectHeight_0 As System.Windows.Forms.TextBox
	Public WithEvents txtSelectWidth_0 As System.Windows.Forms.TextBox
	Public WithEvents txtScaleFactor_0 As System.Windows.Forms.TextBox
	Public WithEvents txtRealWidth_0 As System.Windows.Forms.TextBox
	Public WithEvents txtRealHeight_0 As System.Windows.Forms.TextBox
	Public WithEvents _lblStatic4_9 As System.Windows.Forms.Label
	Public WithEvents _lblStatic4_8 As System.Windows.Forms.Label
	Public WithEvents _lblStatic4_4 As System.Windows.Forms.Label
	Public WithEvents _lblStatic4_3 As System.Windows.Forms.Label
	Public WithEvents _lblStatic4_6 As System.Windows.Forms.Label
    Public WithEvents txtFileNamePre_0 As System.Windows.Forms.TextBox
    Public WithEvents txtFileName_0 As System.Windows.Forms.TextBox
	Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
	Friend WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Public WithEvents leadMain_1 As AxTalsaZa.AxLEAD

    Public WithEvents cmdCalculate_1 As System.Windows.Forms.Button
	Public WithEvents txtSelectHeight_1 As System.Windows.Forms.TextBox
	Public WithEvents txtSelectWidth_1 As System.Windows.Forms.TextBox
	Public WithEvents txtScaleFactor_1 As System.Windows.Forms.TextBox
	Public WithEvents txtRealWidth_1 As System.Windows.Forms.TextBox
	Public WithEvents txtRealHeight_1 As System.Windows.Forms.TextBox
	Public WithEvents Label4 As System.Windows.Forms.Label
	Public WithEvents Label5 As System.Windows.Forms.Label
	Public WithEvents Label7 As System.Windows.Forms.Label
	Public WithEvents Label8 As System.Windows.Forms.Label
	Public WithEvents Label9 As System.Windows.Forms.Label
    Public WithEvents txtFileNamePre_1 As System.Windows.Forms.TextBox
    Public WithEvents txtFileName_1 As System.Windows.Forms.TextBox
    Public WithEvents imlForToolbar As System.Windows.Forms.ImageList
    Public WithEvents tlbMain As System.Windows.Forms.ToolStrip
    Public WithEvents AlignSource As System.Windows.Forms.ToolStripButton
    Public WithEvents AlignAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents SelectNow As System.Windows.Forms.ToolStripButton
    Public WithEvents Zoom As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents Panel_B As System.Windows.Forms.Panel
	Public WithEvents lblStatic4_1 As System.Windows.Forms.Label
	Public WithEvents lblStatic4_11 As System.Windows.Forms.Label
	Public WithEvents lblStatic4_10 As System.Windows.Forms.Label
	Public WithEvents lblStatic4_2 As System.Windows.Forms.Label
	Public WithEvents lblStatic4_12 As System.Windows.Forms.Label
	Public WithEvents Label1 As System.Windows.Forms.Label
	Public WithEvents Label2 As System.Windows.Forms.Label
	Public WithEvents Label3 As System.Windows.Forms.Label
	Public WithEvents Label6 As System.Windows.Forms.Label
	Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents lblStatic4_13 As System.Windows.Forms.Label
	Public WithEvents Label12 As System.Windows.Forms.Label
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents Panel_M As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
#End Region

End Class
