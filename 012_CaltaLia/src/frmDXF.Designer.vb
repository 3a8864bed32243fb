<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDXF
	Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
	'Form は dispose をオーバーライドしてコンポーネント一覧をクリーンアップします。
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
	Public WithEvents optMoji_1 As System.Windows.Forms.RadioButton
	Public WithEvents optMoji_0 As System.Windows.Forms.RadioButton
	Public WithEvents fraMoji As System.Windows.Forms.GroupBox
	Public WithEvents optColor_1 As System.Windows.Forms.RadioButton
	Public WithEvents optColor_0 As System.Windows.Forms.RadioButton
	Public WithEvents fraColor As System.Windows.Forms.GroupBox
	Public WithEvents CancelButton_Renamed As System.Windows.Forms.Button
	Public WithEvents OKButton As System.Windows.Forms.Button
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.fraMoji = New System.Windows.Forms.GroupBox
		Me.optMoji_1 = New System.Windows.Forms.RadioButton
		Me.optMoji_0 = New System.Windows.Forms.RadioButton
		Me.fraColor = New System.Windows.Forms.GroupBox
		Me.optColor_1 = New System.Windows.Forms.RadioButton
		Me.optColor_0 = New System.Windows.Forms.RadioButton
		Me.CancelButton_Renamed = New System.Windows.Forms.Button
		Me.OKButton = New System.Windows.Forms.Button
		Me.fraMoji.SuspendLayout()
		Me.fraColor.SuspendLayout()
		Me.SuspendLayout()
		Me.fraMoji.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(255, Byte))
		Me.fraMoji.Controls.Add(optMoji_1)
		Me.fraMoji.Controls.Add(optMoji_0)
		Me.fraMoji.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraMoji.Location = New System.Drawing.Point(34, 120)
		Me.fraMoji.Name = "fraMoji"
		Me.fraMoji.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraMoji.Size = New System.Drawing.Size(234, 80)
		Me.fraMoji.TabIndex = 5
		Me.fraMoji.TabStop = False
		Me.fraMoji.Text = "文字の変換"
		Me.optMoji_1.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(255, Byte))
		Me.optMoji_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.optMoji_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optMoji_1.Location = New System.Drawing.Point(16, 47)
		Me.optMoji_1.Name = "optMoji_1"
		Me.optMoji_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optMoji_1.Size = New System.Drawing.Size(105, 17)
		Me.optMoji_1.TabIndex = 7
		Me.optMoji_1.TabStop = True
		Me.optMoji_1.Text = "あり"
		Me.optMoji_1.UseVisualStyleBackColor = False
		Me.optMoji_0.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(255, Byte))
		Me.optMoji_0.Checked = True
		Me.optMoji_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.optMoji_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optMoji_0.Location = New System.Drawing.Point(16, 20)
		Me.optMoji_0.Name = "optMoji_0"
		Me.optMoji_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optMoji_0.Size = New System.Drawing.Size(105, 17)
		Me.optMoji_0.TabIndex = 6
		Me.optMoji_0.TabStop = True
		Me.optMoji_0.Text = "なし"
		Me.optMoji_0.UseVisualStyleBackColor = False
		Me.fraColor.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(255, Byte))
		Me.fraColor.Controls.Add(optColor_1)
		Me.fraColor.Controls.Add(optColor_0)
		Me.fraColor.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraColor.Location = New System.Drawing.Point(34, 16)
		Me.fraColor.Name = "fraColor"
		Me.fraColor.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraColor.Size = New System.Drawing.Size(234, 80)
		Me.fraColor.TabIndex = 2
		Me.fraColor.TabStop = False
		Me.fraColor.Text = "線・文字の色"
		Me.optColor_1.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(255, Byte))
		Me.optColor_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.optColor_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optColor_1.Location = New System.Drawing.Point(24, 47)
		Me.optColor_1.Name = "optColor_1"
		Me.optColor_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optColor_1.Size = New System.Drawing.Size(121, 25)
		Me.optColor_1.TabIndex = 4
		Me.optColor_1.TabStop = True
		Me.optColor_1.Text = "図面の色を適用"
		Me.optColor_1.UseVisualStyleBackColor = False
		Me.optColor_0.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(255, Byte))
		Me.optColor_0.Checked = True
		Me.optColor_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.optColor_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optColor_0.Location = New System.Drawing.Point(24, 20)
		Me.optColor_0.Name = "optColor_0"
		Me.optColor_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optColor_0.Size = New System.Drawing.Size(97, 25)
		Me.optColor_0.TabIndex = 3
		Me.optColor_0.TabStop = True
		Me.optColor_0.Text = "黒"
		Me.optColor_0.UseVisualStyleBackColor = False
		Me.CancelButton_Renamed.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(224, Byte), CType(224, Byte))
		Me.CancelButton_Renamed.Cursor = System.Windows.Forms.Cursors.Default
		Me.CancelButton_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
		Me.CancelButton_Renamed.Location = New System.Drawing.Point(312, 40)
		Me.CancelButton_Renamed.Name = "CancelButton_Renamed"
		Me.CancelButton_Renamed.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.CancelButton_Renamed.Size = New System.Drawing.Size(81, 25)
		Me.CancelButton_Renamed.TabIndex = 1
		Me.CancelButton_Renamed.Text = "ｷｬﾝｾﾙ"
		Me.CancelButton_Renamed.UseVisualStyleBackColor = False
		Me.OKButton.BackColor = System.Drawing.Color.FromArgb(CType(224, Byte), CType(224, Byte), CType(224, Byte))
		Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
		Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
		Me.OKButton.Location = New System.Drawing.Point(312, 8)
		Me.OKButton.Name = "OKButton"
		Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.OKButton.Size = New System.Drawing.Size(81, 25)
		Me.OKButton.TabIndex = 0
		Me.OKButton.Text = "OK"
		Me.OKButton.UseVisualStyleBackColor = False
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.FromArgb(CType(192, Byte), CType(255, Byte), CType(255, Byte))
		Me.ClientSize = New System.Drawing.Size(402, 213)
		Me.Controls.Add(fraMoji)
		Me.Controls.Add(fraColor)
		Me.Controls.Add(CancelButton_Renamed)
		Me.Controls.Add(OKButton)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(184, 250)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmDXF"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
		Me.Text = "DXF変換モード"
		Me.fraMoji.ResumeLayout(False)
		Me.fraColor.ResumeLayout(False)
		Me.ResumeLayout(False)
	End Sub
#End Region 
End Class
