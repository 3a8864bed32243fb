<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEdit
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'Windows フォーム デザイナでは、InitializeComponent() 呼び出しが必要です。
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
	Public WithEvents cmdSyori_2 As System.Windows.Forms.Button
	Public WithEvents cmdSyori_5 As System.Windows.Forms.Button
	Public WithEvents cmdSyori_4 As System.Windows.Forms.Button
	Public WithEvents lstBuzai As System.Windows.Forms.ListBox
	Public WithEvents lblStatic_2 As System.Windows.Forms.Label
	Public WithEvents fraBuzai As System.Windows.Forms.GroupBox
	Public WithEvents cmdApply As System.Windows.Forms.Button
	Public WithEvents cmdExit As System.Windows.Forms.Button
	Public WithEvents txtPos_1 As System.Windows.Forms.TextBox
	Public WithEvents txtPos_0 As System.Windows.Forms.TextBox
	Public WithEvents Shape1 As System.Windows.Forms.Label
	Public WithEvents lblStatic_0 As System.Windows.Forms.Label
	Public WithEvents lblStatic_1 As System.Windows.Forms.Label
	Public WithEvents fraMitu As System.Windows.Forms.GroupBox
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'変更するには、Windows フォーム デザイナを使用して行ってください。
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEdit))
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.fraBuzai = New System.Windows.Forms.GroupBox
		Me.flexBuzai = New C1.Win.C1FlexGrid.C1FlexGrid
		Me.cmdSyori_2 = New System.Windows.Forms.Button
		Me.cmdSyori_5 = New System.Windows.Forms.Button
		Me.cmdSyori_4 = New System.Windows.Forms.Button
		Me.lstBuzai = New System.Windows.Forms.ListBox
		Me.lblStatic_2 = New System.Windows.Forms.Label
		Me.cmdApply = New System.Windows.Forms.Button
		Me.cmdExit = New System.Windows.Forms.Button
		Me.fraMitu = New System.Windows.Forms.GroupBox
		Me.flexMitu = New C1.Win.C1FlexGrid.C1FlexGrid
		Me.txtPos_1 = New System.Windows.Forms.TextBox
		Me.txtPos_0 = New System.Windows.Forms.TextBox
		Me.Shape1 = New System.Windows.Forms.Label
		Me.lblStatic_0 = New System.Windows.Forms.Label
		Me.lblStatic_1 = New System.Windows.Forms.Label
		Me.lblDummy = New System.Windows.Forms.Label
		Me.fraBuzai.SuspendLayout()
		CType(Me.flexBuzai, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.fraMitu.SuspendLayout()
		CType(Me.flexMitu, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'fraBuzai
		'
		Me.fraBuzai.BackColor = System.Drawing.Color.Transparent
		Me.fraBuzai.Controls.Add(Me.flexBuzai)
		Me.fraBuzai.Controls.Add(Me.cmdSyori_2)
		Me.fraBuzai.Controls.Add(Me.cmdSyori_5)
		Me.fraBuzai.Controls.Add(Me.cmdSyori_4)
		Me.fraBuzai.Controls.Add(Me.lstBuzai)
		Me.fraBuzai.Controls.Add(Me.lblStatic_2)
		Me.fraBuzai.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraBuzai.Location = New System.Drawing.Point(8, 280)
		Me.fraBuzai.Name = "fraBuzai"
		Me.fraBuzai.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraBuzai.Size = New System.Drawing.Size(879, 217)
		Me.fraBuzai.TabIndex = 6
		Me.fraBuzai.TabStop = False
		Me.fraBuzai.Text = "【追加部材】"
		'
		'flexBuzai
		'
		Me.flexBuzai.ColumnInfo = "10,1,0,0,0,85,Columns:"
		Me.flexBuzai.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
		Me.flexBuzai.Location = New System.Drawing.Point(160, 24)
		Me.flexBuzai.Name = "flexBuzai"
		Me.flexBuzai.Rows.DefaultSize = 19
		Me.flexBuzai.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.flexBuzai.Size = New System.Drawing.Size(704, 177)
		Me.flexBuzai.StyleInfo = resources.GetString("flexBuzai.StyleInfo")
		Me.flexBuzai.TabIndex = 15
		'
		'cmdSyori_2
		'
		Me.cmdSyori_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.cmdSyori_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSyori_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSyori_2.Location = New System.Drawing.Point(24, 87)
		Me.cmdSyori_2.Name = "cmdSyori_2"
		Me.cmdSyori_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSyori_2.Size = New System.Drawing.Size(97, 24)
		Me.cmdSyori_2.TabIndex = 14
		Me.cmdSyori_2.Text = "行削除"
		Me.cmdSyori_2.UseVisualStyleBackColor = False
		'
		'cmdSyori_5
		'
		Me.cmdSyori_5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.cmdSyori_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSyori_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSyori_5.Location = New System.Drawing.Point(24, 154)
		Me.cmdSyori_5.Name = "cmdSyori_5"
		Me.cmdSyori_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSyori_5.Size = New System.Drawing.Size(97, 24)
		Me.cmdSyori_5.TabIndex = 13
		Me.cmdSyori_5.Text = "1行下に移動　↓"
		Me.cmdSyori_5.UseVisualStyleBackColor = False
		'
		'cmdSyori_4
		'
		Me.cmdSyori_4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.cmdSyori_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSyori_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSyori_4.Location = New System.Drawing.Point(24, 120)
		Me.cmdSyori_4.Name = "cmdSyori_4"
		Me.cmdSyori_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSyori_4.Size = New System.Drawing.Size(97, 24)
		Me.cmdSyori_4.TabIndex = 12
		Me.cmdSyori_4.Text = "1行上に移動　↑"
		Me.cmdSyori_4.UseVisualStyleBackColor = False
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
		Me.lstBuzai.TabIndex = 8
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
		Me.lblStatic_2.TabIndex = 11
		Me.lblStatic_2.Text = "数量 = 0 の場合は見積書に印字されません。"
		'
		'cmdApply
		'
		Me.cmdApply.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.cmdApply.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdApply.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdApply.Location = New System.Drawing.Point(701, 507)
		Me.cmdApply.Name = "cmdApply"
		Me.cmdApply.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdApply.Size = New System.Drawing.Size(65, 24)
		Me.cmdApply.TabIndex = 4
		Me.cmdApply.Text = "適用"
		Me.cmdApply.UseVisualStyleBackColor = False
		'
		'cmdExit
		'
		Me.cmdExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.cmdExit.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdExit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExit.Location = New System.Drawing.Point(797, 507)
		Me.cmdExit.Name = "cmdExit"
		Me.cmdExit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExit.Size = New System.Drawing.Size(65, 24)
		Me.cmdExit.TabIndex = 3
		Me.cmdExit.Text = "ｷｬﾝｾﾙ"
		Me.cmdExit.UseVisualStyleBackColor = False
		'
		'fraMitu
		'
		Me.fraMitu.BackColor = System.Drawing.Color.Transparent
		Me.fraMitu.Controls.Add(Me.flexMitu)
		Me.fraMitu.Controls.Add(Me.txtPos_1)
		Me.fraMitu.Controls.Add(Me.txtPos_0)
		Me.fraMitu.Controls.Add(Me.Shape1)
		Me.fraMitu.Controls.Add(Me.lblStatic_0)
		Me.fraMitu.Controls.Add(Me.lblStatic_1)
		Me.fraMitu.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraMitu.Location = New System.Drawing.Point(8, 16)
		Me.fraMitu.Name = "fraMitu"
		Me.fraMitu.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraMitu.Size = New System.Drawing.Size(879, 257)
		Me.fraMitu.TabIndex = 0
		Me.fraMitu.TabStop = False
		Me.fraMitu.Text = "【V-up作成明細】"
		'
		'flexMitu
		'
		Me.flexMitu.ColumnInfo = "10,1,0,0,0,85,Columns:"
		Me.flexMitu.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
		Me.flexMitu.Location = New System.Drawing.Point(8, 72)
		Me.flexMitu.Name = "flexMitu"
		Me.flexMitu.Rows.DefaultSize = 19
		Me.flexMitu.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.flexMitu.Size = New System.Drawing.Size(688, 169)
		Me.flexMitu.StyleInfo = resources.GetString("flexMitu.StyleInfo")
		Me.flexMitu.TabIndex = 12
		'
		'txtPos_1
		'
		Me.txtPos_1.AcceptsReturn = True
		Me.txtPos_1.BackColor = System.Drawing.SystemColors.Window
		Me.txtPos_1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPos_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPos_1.Location = New System.Drawing.Point(440, 48)
		Me.txtPos_1.MaxLength = 0
		Me.txtPos_1.Name = "txtPos_1"
		Me.txtPos_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPos_1.Size = New System.Drawing.Size(81, 19)
		Me.txtPos_1.TabIndex = 10
		Me.txtPos_1.Text = "Text1"
		Me.txtPos_1.Visible = False
		'
		'txtPos_0
		'
		Me.txtPos_0.AcceptsReturn = True
		Me.txtPos_0.BackColor = System.Drawing.SystemColors.Window
		Me.txtPos_0.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtPos_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtPos_0.Location = New System.Drawing.Point(440, 24)
		Me.txtPos_0.MaxLength = 0
		Me.txtPos_0.Name = "txtPos_0"
		Me.txtPos_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtPos_0.Size = New System.Drawing.Size(81, 19)
		Me.txtPos_0.TabIndex = 9
		Me.txtPos_0.Text = "Text1"
		Me.txtPos_0.Visible = False
		'
		'Shape1
		'
		Me.Shape1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
		Me.Shape1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.Shape1.Location = New System.Drawing.Point(32, 16)
		Me.Shape1.Name = "Shape1"
		Me.Shape1.Size = New System.Drawing.Size(33, 17)
		Me.Shape1.TabIndex = 11
		'
		'lblStatic_0
		'
		Me.lblStatic_0.AutoSize = True
		Me.lblStatic_0.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStatic_0.Location = New System.Drawing.Point(72, 20)
		Me.lblStatic_0.Name = "lblStatic_0"
		Me.lblStatic_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatic_0.Size = New System.Drawing.Size(166, 12)
		Me.lblStatic_0.TabIndex = 2
		Me.lblStatic_0.Text = "部分は印字有無の選択をします。"
		'
		'lblStatic_1
		'
		Me.lblStatic_1.AutoSize = True
		Me.lblStatic_1.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStatic_1.Location = New System.Drawing.Point(32, 48)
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
		Me.lblDummy.Location = New System.Drawing.Point(621, 0)
		Me.lblDummy.Name = "lblDummy"
		Me.lblDummy.Size = New System.Drawing.Size(15, 13)
		Me.lblDummy.TabIndex = 328
		Me.lblDummy.Text = "A"
		Me.lblDummy.Visible = False
		'
		'frmEdit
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
		Me.Name = "frmEdit"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "明細データ編集"
		Me.fraBuzai.ResumeLayout(False)
		CType(Me.flexBuzai, System.ComponentModel.ISupportInitialize).EndInit()
		Me.fraMitu.ResumeLayout(False)
		Me.fraMitu.PerformLayout()
		CType(Me.flexMitu, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents flexBuzai As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents flexMitu As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents lblDummy As System.Windows.Forms.Label
#End Region 
End Class
