<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmReport
#Region "Windows フォーム デザイナーで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは、Windows フォーム デザイナで必要です。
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
	Public WithEvents txtFileName As System.Windows.Forms.TextBox
	Public WithEvents cmdCls As System.Windows.Forms.Button
	Public WithEvents cmdSelect_1 As System.Windows.Forms.Button
	Public WithEvents cmdSelect_0 As System.Windows.Forms.Button
	Public WithEvents cmdOut_1 As System.Windows.Forms.Button
	Public WithEvents cmdOut_0 As System.Windows.Forms.Button
	Public WithEvents cmdExit As System.Windows.Forms.Button
	Public WithEvents lblMess As System.Windows.Forms.Label
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。
	'コード エディタでは変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.txtFileName = New System.Windows.Forms.TextBox()
		Me.cmdCls = New System.Windows.Forms.Button()
		Me.cmdSelect_1 = New System.Windows.Forms.Button()
		Me.cmdSelect_0 = New System.Windows.Forms.Button()
		Me.cmdOut_1 = New System.Windows.Forms.Button()
		Me.cmdOut_0 = New System.Windows.Forms.Button()
		Me.cmdExit = New System.Windows.Forms.Button()
		Me.lblMess = New System.Windows.Forms.Label()
		Me.flexBukken = New C1.Win.C1FlexGrid.C1FlexGrid()
		Me.lblDummy = New System.Windows.Forms.Label()
		Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
		CType(Me.flexBukken, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'txtFileName
		'
		Me.txtFileName.AcceptsReturn = True
		Me.txtFileName.BackColor = System.Drawing.SystemColors.Window
		Me.txtFileName.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtFileName.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtFileName.Location = New System.Drawing.Point(8, 0)
		Me.txtFileName.MaxLength = 0
		Me.txtFileName.Name = "txtFileName"
		Me.txtFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtFileName.Size = New System.Drawing.Size(185, 19)
		Me.txtFileName.TabIndex = 8
		Me.txtFileName.Visible = False
		'
		'cmdCls
		'
		Me.cmdCls.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.cmdCls.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCls.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCls.Location = New System.Drawing.Point(160, 520)
		Me.cmdCls.Name = "cmdCls"
		Me.cmdCls.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCls.Size = New System.Drawing.Size(97, 24)
		Me.cmdCls.TabIndex = 7
		Me.cmdCls.Text = "処理結果クリア"
		Me.cmdCls.UseVisualStyleBackColor = False
		'
		'cmdSelect_1
		'
		Me.cmdSelect_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.cmdSelect_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSelect_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSelect_1.Location = New System.Drawing.Point(40, 520)
		Me.cmdSelect_1.Name = "cmdSelect_1"
		Me.cmdSelect_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSelect_1.Size = New System.Drawing.Size(97, 24)
		Me.cmdSelect_1.TabIndex = 6
		Me.cmdSelect_1.Text = "全選択解除"
		Me.cmdSelect_1.UseVisualStyleBackColor = False
		'
		'cmdSelect_0
		'
		Me.cmdSelect_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.cmdSelect_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdSelect_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdSelect_0.Location = New System.Drawing.Point(40, 480)
		Me.cmdSelect_0.Name = "cmdSelect_0"
		Me.cmdSelect_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdSelect_0.Size = New System.Drawing.Size(97, 24)
		Me.cmdSelect_0.TabIndex = 5
		Me.cmdSelect_0.Text = "全選択"
		Me.cmdSelect_0.UseVisualStyleBackColor = False
		'
		'cmdOut_1
		'
		Me.cmdOut_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.cmdOut_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOut_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOut_1.Location = New System.Drawing.Point(447, 520)
		Me.cmdOut_1.Name = "cmdOut_1"
		Me.cmdOut_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOut_1.Size = New System.Drawing.Size(134, 24)
		Me.cmdOut_1.TabIndex = 4
		Me.cmdOut_1.Text = "未処理の物件を再処理"
		Me.cmdOut_1.UseVisualStyleBackColor = False
		'
		'cmdOut_0
		'
		Me.cmdOut_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.cmdOut_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOut_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOut_0.Location = New System.Drawing.Point(304, 520)
		Me.cmdOut_0.Name = "cmdOut_0"
		Me.cmdOut_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOut_0.Size = New System.Drawing.Size(134, 24)
		Me.cmdOut_0.TabIndex = 3
		Me.cmdOut_0.Text = "物件情報出力"
		Me.cmdOut_0.UseVisualStyleBackColor = False
		'
		'cmdExit
		'
		Me.cmdExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.cmdExit.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdExit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExit.Location = New System.Drawing.Point(600, 520)
		Me.cmdExit.Name = "cmdExit"
		Me.cmdExit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExit.Size = New System.Drawing.Size(73, 24)
		Me.cmdExit.TabIndex = 0
		Me.cmdExit.Text = "閉じる"
		Me.cmdExit.UseVisualStyleBackColor = False
		'
		'lblMess
		'
		Me.lblMess.BackColor = System.Drawing.Color.Transparent
		Me.lblMess.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblMess.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblMess.ForeColor = System.Drawing.Color.Blue
		Me.lblMess.Location = New System.Drawing.Point(160, 464)
		Me.lblMess.Name = "lblMess"
		Me.lblMess.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblMess.Size = New System.Drawing.Size(520, 39)
		Me.lblMess.TabIndex = 2
		Me.lblMess.TextAlign = System.Drawing.ContentAlignment.TopCenter
		'
		'flexBukken
		'
		Me.flexBukken.ColumnInfo = "10,1,0,0,0,80,Columns:"
		Me.flexBukken.Location = New System.Drawing.Point(40, 24)
		Me.flexBukken.Name = "flexBukken"
		Me.flexBukken.Rows.DefaultSize = 16
		Me.flexBukken.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
		Me.flexBukken.Size = New System.Drawing.Size(641, 425)
		Me.flexBukken.TabIndex = 9
		'
		'lblDummy
		'
		Me.lblDummy.AutoSize = True
		Me.lblDummy.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblDummy.Location = New System.Drawing.Point(686, 452)
		Me.lblDummy.Name = "lblDummy"
		Me.lblDummy.Size = New System.Drawing.Size(15, 13)
		Me.lblDummy.TabIndex = 329
		Me.lblDummy.Text = "A"
		Me.lblDummy.Visible = False
		'
		'frmReport
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.AliceBlue
		Me.CancelButton = Me.cmdExit
		Me.ClientSize = New System.Drawing.Size(698, 556)
		Me.Controls.Add(Me.lblDummy)
		Me.Controls.Add(Me.flexBukken)
		Me.Controls.Add(Me.txtFileName)
		Me.Controls.Add(Me.cmdCls)
		Me.Controls.Add(Me.cmdSelect_1)
		Me.Controls.Add(Me.cmdSelect_0)
		Me.Controls.Add(Me.cmdOut_1)
		Me.Controls.Add(Me.cmdOut_0)
		Me.Controls.Add(Me.cmdExit)
		Me.Controls.Add(Me.lblMess)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Location = New System.Drawing.Point(4, 23)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmReport"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "物件情報集計データ出力"
		CType(Me.flexBukken, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents flexBukken As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents lblDummy As System.Windows.Forms.Label
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
#End Region 
End Class
