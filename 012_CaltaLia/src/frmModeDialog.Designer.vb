<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmModeDialog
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
	Public WithEvents optMode_2 As System.Windows.Forms.RadioButton
	Public WithEvents optMode_1 As System.Windows.Forms.RadioButton
	Public WithEvents optMode_3 As System.Windows.Forms.RadioButton
	Public WithEvents optMode_4 As System.Windows.Forms.RadioButton
	Public WithEvents optMode_0 As System.Windows.Forms.RadioButton
	Public WithEvents CancelButton_Renamed As System.Windows.Forms.Button
	Public WithEvents OKButton As System.Windows.Forms.Button
	Public WithEvents lblMess As System.Windows.Forms.Label
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.components = New System.ComponentModel.Container
Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
Me.optMode_2 = New System.Windows.Forms.RadioButton
Me.optMode_1 = New System.Windows.Forms.RadioButton
Me.optMode_3 = New System.Windows.Forms.RadioButton
Me.optMode_4 = New System.Windows.Forms.RadioButton
Me.optMode_0 = New System.Windows.Forms.RadioButton
Me.CancelButton_Renamed = New System.Windows.Forms.Button
Me.OKButton = New System.Windows.Forms.Button
Me.lblMess = New System.Windows.Forms.Label
Me.optMode_5 = New System.Windows.Forms.RadioButton
Me.SuspendLayout()
Me.optMode_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
Me.optMode_2.Checked = True
Me.optMode_2.Cursor = System.Windows.Forms.Cursors.Default
Me.optMode_2.ForeColor = System.Drawing.SystemColors.ControlText
Me.optMode_2.Location = New System.Drawing.Point(34, 14)
Me.optMode_2.Name = "optMode_2"
Me.optMode_2.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optMode_2.Size = New System.Drawing.Size(225, 34)
Me.optMode_2.TabIndex = 0
Me.optMode_2.TabStop = True
Me.optMode_2.Text = "スクリーンキャブチャ" & ChrW(13) & ChrW(10) & "　　（CAD表示画面を取込みます）"
Me.optMode_2.UseVisualStyleBackColor = False
Me.optMode_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
Me.optMode_1.Cursor = System.Windows.Forms.Cursors.Default
Me.optMode_1.ForeColor = System.Drawing.SystemColors.ControlText
Me.optMode_1.Location = New System.Drawing.Point(34, 227)
Me.optMode_1.Name = "optMode_1"
Me.optMode_1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optMode_1.Size = New System.Drawing.Size(225, 25)
Me.optMode_1.TabIndex = 5
Me.optMode_1.TabStop = True
Me.optMode_1.Text = "クリップボードから画像取込み"
Me.optMode_1.UseVisualStyleBackColor = False
Me.optMode_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
Me.optMode_3.Cursor = System.Windows.Forms.Cursors.Default
Me.optMode_3.ForeColor = System.Drawing.SystemColors.ControlText
Me.optMode_3.Location = New System.Drawing.Point(34, 94)
Me.optMode_3.Name = "optMode_3"
Me.optMode_3.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optMode_3.Size = New System.Drawing.Size(225, 25)
Me.optMode_3.TabIndex = 2
Me.optMode_3.TabStop = True
Me.optMode_3.Text = "スキャナーから取込み"
Me.optMode_3.UseVisualStyleBackColor = False
Me.optMode_4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
Me.optMode_4.Cursor = System.Windows.Forms.Cursors.Default
Me.optMode_4.ForeColor = System.Drawing.SystemColors.ControlText
Me.optMode_4.Location = New System.Drawing.Point(34, 54)
Me.optMode_4.Name = "optMode_4"
Me.optMode_4.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optMode_4.Size = New System.Drawing.Size(225, 34)
Me.optMode_4.TabIndex = 1
Me.optMode_4.TabStop = True
Me.optMode_4.Text = "DXFﾌｧｲﾙ読込み（DXF）" & ChrW(13) & ChrW(10) & "　　（AutoCAD R12/LT12形式）"
Me.optMode_4.UseVisualStyleBackColor = False
Me.optMode_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
Me.optMode_0.Cursor = System.Windows.Forms.Cursors.Default
Me.optMode_0.ForeColor = System.Drawing.SystemColors.ControlText
Me.optMode_0.Location = New System.Drawing.Point(34, 134)
Me.optMode_0.Name = "optMode_0"
Me.optMode_0.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optMode_0.Size = New System.Drawing.Size(270, 25)
Me.optMode_0.TabIndex = 3
Me.optMode_0.TabStop = True
Me.optMode_0.Text = "画像ﾌｧｲﾙ読込み（JPG、BMP、TIF、PNG、GIF）"
Me.optMode_0.UseVisualStyleBackColor = False
Me.CancelButton_Renamed.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
Me.CancelButton_Renamed.Cursor = System.Windows.Forms.Cursors.Default
Me.CancelButton_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
Me.CancelButton_Renamed.Location = New System.Drawing.Point(309, 227)
Me.CancelButton_Renamed.Name = "CancelButton_Renamed"
Me.CancelButton_Renamed.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.CancelButton_Renamed.Size = New System.Drawing.Size(81, 25)
Me.CancelButton_Renamed.TabIndex = 7
Me.CancelButton_Renamed.Text = "ｷｬﾝｾﾙ"
Me.CancelButton_Renamed.UseVisualStyleBackColor = False
Me.OKButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
Me.OKButton.Location = New System.Drawing.Point(309, 187)
Me.OKButton.Name = "OKButton"
Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.OKButton.Size = New System.Drawing.Size(81, 25)
Me.OKButton.TabIndex = 6
Me.OKButton.Text = "OK"
Me.OKButton.UseVisualStyleBackColor = False
Me.lblMess.BackColor = System.Drawing.Color.Transparent
Me.lblMess.Cursor = System.Windows.Forms.Cursors.Default
Me.lblMess.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
Me.lblMess.ForeColor = System.Drawing.Color.Blue
Me.lblMess.Location = New System.Drawing.Point(-2, 288)
Me.lblMess.Name = "lblMess"
Me.lblMess.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblMess.Size = New System.Drawing.Size(395, 17)
Me.lblMess.TabIndex = 8
Me.lblMess.Text = "図面ﾌｧｲﾙの読込み方法を指定し OKﾎﾞﾀﾝをｸﾘｯｸして下さい。"
Me.optMode_5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
Me.optMode_5.Cursor = System.Windows.Forms.Cursors.Default
Me.optMode_5.ForeColor = System.Drawing.SystemColors.ControlText
Me.optMode_5.Location = New System.Drawing.Point(34, 174)
Me.optMode_5.Name = "optMode_5"
Me.optMode_5.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.optMode_5.Size = New System.Drawing.Size(270, 36)
Me.optMode_5.TabIndex = 4
Me.optMode_5.TabStop = True
Me.optMode_5.Text = "画像ﾌｧｲﾙ合成（JPG、BMP、TIF、PNG、GIF）" & ChrW(13) & ChrW(10) & "　　※ ２枚の図面を合成して１枚にします"
Me.optMode_5.UseVisualStyleBackColor = False
Me.AcceptButton = Me.OKButton
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
Me.ClientSize = New System.Drawing.Size(402, 336)
Me.Controls.Add(Me.optMode_5)
Me.Controls.Add(Me.optMode_2)
Me.Controls.Add(Me.optMode_1)
Me.Controls.Add(Me.optMode_3)
Me.Controls.Add(Me.optMode_4)
Me.Controls.Add(Me.optMode_0)
Me.Controls.Add(Me.CancelButton_Renamed)
Me.Controls.Add(Me.OKButton)
Me.Controls.Add(Me.lblMess)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
Me.Location = New System.Drawing.Point(184, 250)
Me.MaximizeBox = False
Me.MinimizeBox = False
Me.Name = "frmModeDialog"
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.ShowInTaskbar = False
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
Me.Text = "図面ファイル読込み方法の指定"
Me.ResumeLayout(False)
End Sub
	Public WithEvents optMode_5 As System.Windows.Forms.RadioButton
#End Region 
End Class
