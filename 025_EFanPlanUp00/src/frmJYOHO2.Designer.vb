<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmJYOHO2
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'windows フォームデザイナでのプロパティをサポートするために、この呼び出しが必要です。
		InitializeComponent()


	End Sub
	'フォームは、コンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents List1 As System.Windows.Forms.ListBox
	Public WithEvents SSCommand1 As System.Windows.Forms.Button
	'メモ: 以下のプロシージャは windows フォーム デザイナで必要です。
	'windows フォーム デザイナを使用して変更できます。
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.List1 = New System.Windows.Forms.ListBox
		Me.SSCommand1 = New System.Windows.Forms.Button
		Me.SuspendLayout()
		Me.List1.BackColor = System.Drawing.SystemColors.Window
		Me.List1.Cursor = System.Windows.Forms.Cursors.Default
		Me.List1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.List1.Location = New System.Drawing.Point(12, 12)
		Me.List1.Name = "List1"
		Me.List1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.List1.Size = New System.Drawing.Size(477, 238)
		Me.List1.TabIndex = 0
		Me.SSCommand1.BackColor = System.Drawing.SystemColors.Control
		Me.SSCommand1.Cursor = System.Windows.Forms.Cursors.Default
		Me.SSCommand1.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.SSCommand1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.SSCommand1.Location = New System.Drawing.Point(392, 264)
		Me.SSCommand1.Name = "SSCommand1"
		Me.SSCommand1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.SSCommand1.Size = New System.Drawing.Size(94, 26)
		Me.SSCommand1.TabIndex = 1
		Me.SSCommand1.Text = "閉じる"
		Me.SSCommand1.UseVisualStyleBackColor = False
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.AliceBlue
		Me.CancelButton = Me.SSCommand1
		Me.ClientSize = New System.Drawing.Size(518, 303)
		Me.ControlBox = False
		Me.Controls.Add(List1)
		Me.Controls.Add(SSCommand1)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Location = New System.Drawing.Point(6, 25)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmJYOHO2"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "アップデート情報"
		Me.ResumeLayout(False)
	End Sub
#End Region 
End Class
