<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSelect
#Region "Windows フォーム デザイナによって生成されたコード "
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
	Public WithEvents optOrder_1 As System.Windows.Forms.RadioButton
	Public WithEvents optOrder_0 As System.Windows.Forms.RadioButton
	Public WithEvents fraKikan_2 As System.Windows.Forms.GroupBox
	Public WithEvents cboYYYY_1 As System.Windows.Forms.ComboBox
	Public WithEvents cboYYYY_0 As System.Windows.Forms.ComboBox
	Public WithEvents cboMM_1 As System.Windows.Forms.ComboBox
	Public WithEvents cboDD_1 As System.Windows.Forms.ComboBox
	Public WithEvents cboDD_0 As System.Windows.Forms.ComboBox
	Public WithEvents cboMM_0 As System.Windows.Forms.ComboBox
	Public WithEvents lblStatic_5 As System.Windows.Forms.Label
	Public WithEvents lblStatic_6 As System.Windows.Forms.Label
	Public WithEvents lblStatic_7 As System.Windows.Forms.Label
	Public WithEvents lblStatic_4 As System.Windows.Forms.Label
	Public WithEvents lblStatic_3 As System.Windows.Forms.Label
	Public WithEvents lblStatic_2 As System.Windows.Forms.Label
	Public WithEvents lblStatic_1 As System.Windows.Forms.Label
	Public WithEvents fraKikan_0 As System.Windows.Forms.GroupBox
	Public WithEvents cmdF01 As System.Windows.Forms.Button
	Public WithEvents cmdF12 As System.Windows.Forms.Button
	Public WithEvents lblInfo As System.Windows.Forms.Label
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(components)
		Me.fraKikan_2 = New System.Windows.Forms.GroupBox
		Me.optOrder_1 = New System.Windows.Forms.RadioButton
		Me.optOrder_0 = New System.Windows.Forms.RadioButton
		Me.fraKikan_0 = New System.Windows.Forms.GroupBox
		Me.cboYYYY_1 = New System.Windows.Forms.ComboBox
		Me.cboYYYY_0 = New System.Windows.Forms.ComboBox
		Me.cboMM_1 = New System.Windows.Forms.ComboBox
		Me.cboDD_1 = New System.Windows.Forms.ComboBox
		Me.cboDD_0 = New System.Windows.Forms.ComboBox
		Me.cboMM_0 = New System.Windows.Forms.ComboBox
		Me.lblStatic_5 = New System.Windows.Forms.Label
		Me.lblStatic_6 = New System.Windows.Forms.Label
		Me.lblStatic_7 = New System.Windows.Forms.Label
		Me.lblStatic_4 = New System.Windows.Forms.Label
		Me.lblStatic_3 = New System.Windows.Forms.Label
		Me.lblStatic_2 = New System.Windows.Forms.Label
		Me.lblStatic_1 = New System.Windows.Forms.Label
		Me.cmdF01 = New System.Windows.Forms.Button
		Me.cmdF12 = New System.Windows.Forms.Button
		Me.lblInfo = New System.Windows.Forms.Label
		Me.fraKikan_2.SuspendLayout()
		Me.fraKikan_0.SuspendLayout()
		Me.SuspendLayout()
		'
		'fraKikan_2
		'
		Me.fraKikan_2.BackColor = System.Drawing.Color.Transparent
		Me.fraKikan_2.Controls.Add(optOrder_1)
		Me.fraKikan_2.Controls.Add(optOrder_0)
		Me.fraKikan_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraKikan_2.Location = New System.Drawing.Point(21, 137)
		Me.fraKikan_2.Name = "fraKikan_2"
		Me.fraKikan_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraKikan_2.Size = New System.Drawing.Size(153, 100)
		Me.fraKikan_2.TabIndex = 31
		Me.fraKikan_2.TabStop = False
		Me.fraKikan_2.Text = "出力順の指定："
		'
		'optOrder_1
		'
		Me.optOrder_1.AutoSize = True
		Me.optOrder_1.BackColor = System.Drawing.Color.Transparent
		Me.optOrder_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.optOrder_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optOrder_1.Location = New System.Drawing.Point(20, 64)
		Me.optOrder_1.Name = "optOrder_1"
		Me.optOrder_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optOrder_1.Size = New System.Drawing.Size(90, 20)
		Me.optOrder_1.TabIndex = 33
		Me.optOrder_1.TabStop = True
		Me.optOrder_1.Text = "編集日順"
		Me.optOrder_1.UseVisualStyleBackColor = False
		'
		'optOrder_0
		'
		Me.optOrder_0.AutoSize = True
		Me.optOrder_0.BackColor = System.Drawing.Color.Transparent
		Me.optOrder_0.Checked = True
		Me.optOrder_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.optOrder_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.optOrder_0.Location = New System.Drawing.Point(20, 32)
		Me.optOrder_0.Name = "optOrder_0"
		Me.optOrder_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.optOrder_0.Size = New System.Drawing.Size(106, 20)
		Me.optOrder_0.TabIndex = 32
		Me.optOrder_0.TabStop = True
		Me.optOrder_0.Text = "管理番号順"
		Me.optOrder_0.UseVisualStyleBackColor = False
		'
		'fraKikan_0
		'
		Me.fraKikan_0.BackColor = System.Drawing.Color.Transparent
		Me.fraKikan_0.Controls.Add(cboYYYY_1)
		Me.fraKikan_0.Controls.Add(cboYYYY_0)
		Me.fraKikan_0.Controls.Add(cboMM_1)
		Me.fraKikan_0.Controls.Add(cboDD_1)
		Me.fraKikan_0.Controls.Add(cboDD_0)
		Me.fraKikan_0.Controls.Add(cboMM_0)
		Me.fraKikan_0.Controls.Add(lblStatic_5)
		Me.fraKikan_0.Controls.Add(lblStatic_6)
		Me.fraKikan_0.Controls.Add(lblStatic_7)
		Me.fraKikan_0.Controls.Add(lblStatic_4)
		Me.fraKikan_0.Controls.Add(lblStatic_3)
		Me.fraKikan_0.Controls.Add(lblStatic_2)
		Me.fraKikan_0.Controls.Add(lblStatic_1)
		Me.fraKikan_0.ForeColor = System.Drawing.SystemColors.ControlText
		Me.fraKikan_0.Location = New System.Drawing.Point(7, 48)
		Me.fraKikan_0.Name = "fraKikan_0"
		Me.fraKikan_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.fraKikan_0.Size = New System.Drawing.Size(681, 65)
		Me.fraKikan_0.TabIndex = 3
		Me.fraKikan_0.TabStop = False
		Me.fraKikan_0.Text = "出力期間の指定(プラン修正日)："
		'
		'cboYYYY_1
		'
		Me.cboYYYY_1.BackColor = System.Drawing.SystemColors.Window
		Me.cboYYYY_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboYYYY_1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cboYYYY_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboYYYY_1.Location = New System.Drawing.Point(360, 24)
		Me.cboYYYY_1.Name = "cboYYYY_1"
		Me.cboYYYY_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboYYYY_1.Size = New System.Drawing.Size(80, 23)
		Me.cboYYYY_1.TabIndex = 16
		Me.cboYYYY_1.Text = "Combo1"
		'
		'cboYYYY_0
		'
		Me.cboYYYY_0.BackColor = System.Drawing.SystemColors.Window
		Me.cboYYYY_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboYYYY_0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cboYYYY_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboYYYY_0.Location = New System.Drawing.Point(14, 24)
		Me.cboYYYY_0.Name = "cboYYYY_0"
		Me.cboYYYY_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboYYYY_0.Size = New System.Drawing.Size(80, 23)
		Me.cboYYYY_0.TabIndex = 15
		Me.cboYYYY_0.Text = "Combo1"
		'
		'cboMM_1
		'
		Me.cboMM_1.BackColor = System.Drawing.SystemColors.Window
		Me.cboMM_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboMM_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboMM_1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cboMM_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboMM_1.Location = New System.Drawing.Point(467, 24)
		Me.cboMM_1.Name = "cboMM_1"
		Me.cboMM_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboMM_1.Size = New System.Drawing.Size(80, 23)
		Me.cboMM_1.TabIndex = 7
		'
		'cboDD_1
		'
		Me.cboDD_1.BackColor = System.Drawing.SystemColors.Window
		Me.cboDD_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboDD_1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboDD_1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cboDD_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboDD_1.Location = New System.Drawing.Point(574, 24)
		Me.cboDD_1.Name = "cboDD_1"
		Me.cboDD_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboDD_1.Size = New System.Drawing.Size(80, 23)
		Me.cboDD_1.TabIndex = 6
		'
		'cboDD_0
		'
		Me.cboDD_0.BackColor = System.Drawing.SystemColors.Window
		Me.cboDD_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboDD_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboDD_0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cboDD_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboDD_0.Location = New System.Drawing.Point(227, 24)
		Me.cboDD_0.Name = "cboDD_0"
		Me.cboDD_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboDD_0.Size = New System.Drawing.Size(80, 23)
		Me.cboDD_0.TabIndex = 5
		'
		'cboMM_0
		'
		Me.cboMM_0.BackColor = System.Drawing.SystemColors.Window
		Me.cboMM_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.cboMM_0.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboMM_0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cboMM_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.cboMM_0.Location = New System.Drawing.Point(120, 24)
		Me.cboMM_0.Name = "cboMM_0"
		Me.cboMM_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cboMM_0.Size = New System.Drawing.Size(80, 23)
		Me.cboMM_0.TabIndex = 4
		'
		'lblStatic_5
		'
		Me.lblStatic_5.AutoSize = True
		Me.lblStatic_5.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic_5.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblStatic_5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStatic_5.Location = New System.Drawing.Point(440, 27)
		Me.lblStatic_5.Name = "lblStatic_5"
		Me.lblStatic_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatic_5.Size = New System.Drawing.Size(28, 19)
		Me.lblStatic_5.TabIndex = 14
		Me.lblStatic_5.Text = "年"
		'
		'lblStatic_6
		'
		Me.lblStatic_6.AutoSize = True
		Me.lblStatic_6.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic_6.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic_6.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblStatic_6.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStatic_6.Location = New System.Drawing.Point(547, 27)
		Me.lblStatic_6.Name = "lblStatic_6"
		Me.lblStatic_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatic_6.Size = New System.Drawing.Size(28, 19)
		Me.lblStatic_6.TabIndex = 13
		Me.lblStatic_6.Text = "月"
		'
		'lblStatic_7
		'
		Me.lblStatic_7.AutoSize = True
		Me.lblStatic_7.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic_7.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic_7.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblStatic_7.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStatic_7.Location = New System.Drawing.Point(654, 27)
		Me.lblStatic_7.Name = "lblStatic_7"
		Me.lblStatic_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatic_7.Size = New System.Drawing.Size(28, 19)
		Me.lblStatic_7.TabIndex = 12
		Me.lblStatic_7.Text = "日"
		'
		'lblStatic_4
		'
		Me.lblStatic_4.AutoSize = True
		Me.lblStatic_4.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic_4.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblStatic_4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStatic_4.Location = New System.Drawing.Point(334, 27)
		Me.lblStatic_4.Name = "lblStatic_4"
		Me.lblStatic_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatic_4.Size = New System.Drawing.Size(28, 19)
		Me.lblStatic_4.TabIndex = 11
		Me.lblStatic_4.Text = "～"
		'
		'lblStatic_3
		'
		Me.lblStatic_3.AutoSize = True
		Me.lblStatic_3.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic_3.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblStatic_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStatic_3.Location = New System.Drawing.Point(307, 27)
		Me.lblStatic_3.Name = "lblStatic_3"
		Me.lblStatic_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatic_3.Size = New System.Drawing.Size(28, 19)
		Me.lblStatic_3.TabIndex = 10
		Me.lblStatic_3.Text = "日"
		'
		'lblStatic_2
		'
		Me.lblStatic_2.AutoSize = True
		Me.lblStatic_2.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic_2.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblStatic_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStatic_2.Location = New System.Drawing.Point(200, 27)
		Me.lblStatic_2.Name = "lblStatic_2"
		Me.lblStatic_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatic_2.Size = New System.Drawing.Size(28, 19)
		Me.lblStatic_2.TabIndex = 9
		Me.lblStatic_2.Text = "月"
		'
		'lblStatic_1
		'
		Me.lblStatic_1.AutoSize = True
		Me.lblStatic_1.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic_1.Font = New System.Drawing.Font("MS UI Gothic", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblStatic_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStatic_1.Location = New System.Drawing.Point(94, 27)
		Me.lblStatic_1.Name = "lblStatic_1"
		Me.lblStatic_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatic_1.Size = New System.Drawing.Size(28, 19)
		Me.lblStatic_1.TabIndex = 8
		Me.lblStatic_1.Text = "年"
		'
		'cmdF01
		'
		Me.cmdF01.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.cmdF01.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdF01.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdF01.Location = New System.Drawing.Point(308, 212)
		Me.cmdF01.Name = "cmdF01"
		Me.cmdF01.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdF01.Size = New System.Drawing.Size(117, 25)
		Me.cmdF01.TabIndex = 0
		Me.cmdF01.Text = "一覧表示"
		Me.cmdF01.UseVisualStyleBackColor = False
		'
		'cmdF12
		'
		Me.cmdF12.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.cmdF12.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdF12.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdF12.Location = New System.Drawing.Point(492, 212)
		Me.cmdF12.Name = "cmdF12"
		Me.cmdF12.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdF12.Size = New System.Drawing.Size(101, 25)
		Me.cmdF12.TabIndex = 1
		Me.cmdF12.Text = "ｷｬﾝｾﾙ"
		Me.cmdF12.UseVisualStyleBackColor = False
		'
		'lblInfo
		'
		Me.lblInfo.AutoSize = True
		Me.lblInfo.BackColor = System.Drawing.Color.Transparent
		Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblInfo.ForeColor = System.Drawing.Color.Blue
		Me.lblInfo.Location = New System.Drawing.Point(34, 16)
		Me.lblInfo.Name = "lblInfo"
		Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblInfo.Size = New System.Drawing.Size(433, 16)
		Me.lblInfo.TabIndex = 2
		Me.lblInfo.Text = "一覧表の出力期間を指定し「一覧表示」ボタンをクリックして下さい。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
		'
		'frmSelect
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 16.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.AliceBlue
		Me.ClientSize = New System.Drawing.Size(692, 270)
		Me.Controls.Add(fraKikan_2)
		Me.Controls.Add(fraKikan_0)
		Me.Controls.Add(cmdF01)
		Me.Controls.Add(cmdF12)
		Me.Controls.Add(lblInfo)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.KeyPreview = True
		Me.Location = New System.Drawing.Point(3, 23)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmSelect"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "件名管理表出力指定"
		Me.fraKikan_2.ResumeLayout(False)
		Me.fraKikan_2.PerformLayout()
		Me.fraKikan_0.ResumeLayout(False)
		Me.fraKikan_0.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
#End Region 
End Class
