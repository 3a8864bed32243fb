<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTextPaste
#Region "Windows フォーム デザイナで生成されたコード "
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
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdPaste As System.Windows.Forms.Button
	Public WithEvents txtStrings As System.Windows.Forms.TextBox
	Public WithEvents txtFontHeight As System.Windows.Forms.TextBox
	Public WithEvents optHeight_4 As System.Windows.Forms.RadioButton
	Public WithEvents optHeight_3 As System.Windows.Forms.RadioButton
	Public WithEvents optHeight_2 As System.Windows.Forms.RadioButton
	Public WithEvents optHeight_1 As System.Windows.Forms.RadioButton
	Public WithEvents optHeight_0 As System.Windows.Forms.RadioButton
	Public WithEvents fraStatic As System.Windows.Forms.GroupBox
	Public WithEvents lblStatic As System.Windows.Forms.Label
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdPaste = New System.Windows.Forms.Button
        Me.txtStrings = New System.Windows.Forms.TextBox
        Me.fraStatic = New System.Windows.Forms.GroupBox
        Me.txtFontHeight = New System.Windows.Forms.TextBox
        Me.optHeight_4 = New System.Windows.Forms.RadioButton
        Me.optHeight_3 = New System.Windows.Forms.RadioButton
        Me.optHeight_2 = New System.Windows.Forms.RadioButton
        Me.optHeight_1 = New System.Windows.Forms.RadioButton
        Me.optHeight_0 = New System.Windows.Forms.RadioButton
        Me.lblStatic = New System.Windows.Forms.Label
        Me.fraColor = New System.Windows.Forms.GroupBox
        Me.optColor_3 = New System.Windows.Forms.RadioButton
        Me.optColor_2 = New System.Windows.Forms.RadioButton
        Me.optColor_1 = New System.Windows.Forms.RadioButton
        Me.optColor_0 = New System.Windows.Forms.RadioButton
        Me.fraStyle = New System.Windows.Forms.GroupBox
        Me.optStyle_3 = New System.Windows.Forms.RadioButton
        Me.optStyle_2 = New System.Windows.Forms.RadioButton
        Me.optStyle_1 = New System.Windows.Forms.RadioButton
        Me.optStyle_0 = New System.Windows.Forms.RadioButton
        Me.txtDummy = New System.Windows.Forms.TextBox
        Me.fraStatic.SuspendLayout()
        Me.fraColor.SuspendLayout()
        Me.fraStyle.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(219, 299)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Text = "ｷｬﾝｾﾙ"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdPaste
        '
        Me.cmdPaste.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPaste.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPaste.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPaste.Location = New System.Drawing.Point(131, 299)
        Me.cmdPaste.Name = "cmdPaste"
        Me.cmdPaste.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPaste.Size = New System.Drawing.Size(81, 25)
        Me.cmdPaste.TabIndex = 5
        Me.cmdPaste.Text = "貼付(&P)"
        Me.cmdPaste.UseVisualStyleBackColor = False
        '
        'txtStrings
        '
        Me.txtStrings.AcceptsReturn = True
        Me.txtStrings.BackColor = System.Drawing.SystemColors.Window
        Me.txtStrings.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStrings.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStrings.Location = New System.Drawing.Point(8, 24)
        Me.txtStrings.MaxLength = 0
        Me.txtStrings.Multiline = True
        Me.txtStrings.Name = "txtStrings"
        Me.txtStrings.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStrings.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtStrings.Size = New System.Drawing.Size(289, 73)
        Me.txtStrings.TabIndex = 1
        Me.txtStrings.WordWrap = False
        '
        'fraStatic
        '
        Me.fraStatic.BackColor = System.Drawing.SystemColors.Control
        Me.fraStatic.Controls.Add(Me.txtFontHeight)
        Me.fraStatic.Controls.Add(Me.optHeight_4)
        Me.fraStatic.Controls.Add(Me.optHeight_3)
        Me.fraStatic.Controls.Add(Me.optHeight_2)
        Me.fraStatic.Controls.Add(Me.optHeight_1)
        Me.fraStatic.Controls.Add(Me.optHeight_0)
        Me.fraStatic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraStatic.Location = New System.Drawing.Point(8, 104)
        Me.fraStatic.Name = "fraStatic"
        Me.fraStatic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraStatic.Size = New System.Drawing.Size(289, 73)
        Me.fraStatic.TabIndex = 2
        Me.fraStatic.TabStop = False
        Me.fraStatic.Text = "文字の大きさ(mm)"
        '
        'txtFontHeight
        '
        Me.txtFontHeight.AcceptsReturn = True
        Me.txtFontHeight.BackColor = System.Drawing.SystemColors.Window
        Me.txtFontHeight.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFontHeight.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFontHeight.Location = New System.Drawing.Point(176, 44)
        Me.txtFontHeight.MaxLength = 0
        Me.txtFontHeight.Name = "txtFontHeight"
        Me.txtFontHeight.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFontHeight.Size = New System.Drawing.Size(65, 19)
        Me.txtFontHeight.TabIndex = 5
        Me.txtFontHeight.Text = "0"
        '
        'optHeight_4
        '
        Me.optHeight_4.AutoSize = True
        Me.optHeight_4.BackColor = System.Drawing.SystemColors.Control
        Me.optHeight_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.optHeight_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHeight_4.Location = New System.Drawing.Point(96, 48)
        Me.optHeight_4.Name = "optHeight_4"
        Me.optHeight_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optHeight_4.Size = New System.Drawing.Size(64, 16)
        Me.optHeight_4.TabIndex = 4
        Me.optHeight_4.TabStop = True
        Me.optHeight_4.Text = "指定(&S):"
        Me.optHeight_4.UseVisualStyleBackColor = False
        '
        'optHeight_3
        '
        Me.optHeight_3.AutoSize = True
        Me.optHeight_3.BackColor = System.Drawing.SystemColors.Control
        Me.optHeight_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.optHeight_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHeight_3.Location = New System.Drawing.Point(16, 48)
        Me.optHeight_3.Name = "optHeight_3"
        Me.optHeight_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optHeight_3.Size = New System.Drawing.Size(61, 16)
        Me.optHeight_3.TabIndex = 3
        Me.optHeight_3.TabStop = True
        Me.optHeight_3.Text = "6mm(&6)"
        Me.optHeight_3.UseVisualStyleBackColor = False
        '
        'optHeight_2
        '
        Me.optHeight_2.AutoSize = True
        Me.optHeight_2.BackColor = System.Drawing.SystemColors.Control
        Me.optHeight_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.optHeight_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHeight_2.Location = New System.Drawing.Point(176, 24)
        Me.optHeight_2.Name = "optHeight_2"
        Me.optHeight_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optHeight_2.Size = New System.Drawing.Size(61, 16)
        Me.optHeight_2.TabIndex = 2
        Me.optHeight_2.TabStop = True
        Me.optHeight_2.Text = "5mm(&5)"
        Me.optHeight_2.UseVisualStyleBackColor = False
        '
        'optHeight_1
        '
        Me.optHeight_1.AutoSize = True
        Me.optHeight_1.BackColor = System.Drawing.SystemColors.Control
        Me.optHeight_1.Checked = True
        Me.optHeight_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optHeight_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHeight_1.Location = New System.Drawing.Point(96, 24)
        Me.optHeight_1.Name = "optHeight_1"
        Me.optHeight_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optHeight_1.Size = New System.Drawing.Size(61, 16)
        Me.optHeight_1.TabIndex = 1
        Me.optHeight_1.TabStop = True
        Me.optHeight_1.Text = "4mm(&4)"
        Me.optHeight_1.UseVisualStyleBackColor = False
        '
        'optHeight_0
        '
        Me.optHeight_0.AutoSize = True
        Me.optHeight_0.BackColor = System.Drawing.SystemColors.Control
        Me.optHeight_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optHeight_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHeight_0.Location = New System.Drawing.Point(16, 24)
        Me.optHeight_0.Name = "optHeight_0"
        Me.optHeight_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optHeight_0.Size = New System.Drawing.Size(61, 16)
        Me.optHeight_0.TabIndex = 0
        Me.optHeight_0.TabStop = True
        Me.optHeight_0.Text = "3mm(&3)"
        Me.optHeight_0.UseVisualStyleBackColor = False
        '
        'lblStatic
        '
        Me.lblStatic.AutoSize = True
        Me.lblStatic.BackColor = System.Drawing.SystemColors.Control
        Me.lblStatic.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic.Location = New System.Drawing.Point(8, 8)
        Me.lblStatic.Name = "lblStatic"
        Me.lblStatic.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic.Size = New System.Drawing.Size(56, 12)
        Me.lblStatic.TabIndex = 0
        Me.lblStatic.Text = "テキスト(&T)"
        '
        'fraColor
        '
        Me.fraColor.BackColor = System.Drawing.SystemColors.Control
        Me.fraColor.Controls.Add(Me.optColor_3)
        Me.fraColor.Controls.Add(Me.optColor_2)
        Me.fraColor.Controls.Add(Me.optColor_1)
        Me.fraColor.Controls.Add(Me.optColor_0)
        Me.fraColor.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraColor.Location = New System.Drawing.Point(10, 183)
        Me.fraColor.Name = "fraColor"
        Me.fraColor.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraColor.Size = New System.Drawing.Size(287, 52)
        Me.fraColor.TabIndex = 3
        Me.fraColor.TabStop = False
        Me.fraColor.Text = "文字の色"
        '
        'optColor_3
        '
        Me.optColor_3.AutoSize = True
        Me.optColor_3.BackColor = System.Drawing.SystemColors.Control
        Me.optColor_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.optColor_3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optColor_3.ForeColor = System.Drawing.Color.Magenta
        Me.optColor_3.Location = New System.Drawing.Point(196, 24)
        Me.optColor_3.Name = "optColor_3"
        Me.optColor_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optColor_3.Size = New System.Drawing.Size(36, 16)
        Me.optColor_3.TabIndex = 3
        Me.optColor_3.Text = "紫"
        Me.optColor_3.UseVisualStyleBackColor = False
        '
        'optColor_2
        '
        Me.optColor_2.AutoSize = True
        Me.optColor_2.BackColor = System.Drawing.SystemColors.Control
        Me.optColor_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.optColor_2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optColor_2.ForeColor = System.Drawing.Color.Blue
        Me.optColor_2.Location = New System.Drawing.Point(136, 24)
        Me.optColor_2.Name = "optColor_2"
        Me.optColor_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optColor_2.Size = New System.Drawing.Size(36, 16)
        Me.optColor_2.TabIndex = 2
        Me.optColor_2.Text = "青"
        Me.optColor_2.UseVisualStyleBackColor = False
        '
        'optColor_1
        '
        Me.optColor_1.AutoSize = True
        Me.optColor_1.BackColor = System.Drawing.SystemColors.Control
        Me.optColor_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optColor_1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optColor_1.ForeColor = System.Drawing.Color.Red
        Me.optColor_1.Location = New System.Drawing.Point(76, 24)
        Me.optColor_1.Name = "optColor_1"
        Me.optColor_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optColor_1.Size = New System.Drawing.Size(36, 16)
        Me.optColor_1.TabIndex = 1
        Me.optColor_1.Text = "赤"
        Me.optColor_1.UseVisualStyleBackColor = False
        '
        'optColor_0
        '
        Me.optColor_0.AutoSize = True
        Me.optColor_0.BackColor = System.Drawing.Color.Transparent
        Me.optColor_0.Checked = True
        Me.optColor_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optColor_0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optColor_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optColor_0.Location = New System.Drawing.Point(16, 24)
        Me.optColor_0.Name = "optColor_0"
        Me.optColor_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optColor_0.Size = New System.Drawing.Size(36, 16)
        Me.optColor_0.TabIndex = 0
        Me.optColor_0.TabStop = True
        Me.optColor_0.Text = "黒"
        Me.optColor_0.UseVisualStyleBackColor = False
        '
        'fraStyle
        '
        Me.fraStyle.BackColor = System.Drawing.SystemColors.Control
        Me.fraStyle.Controls.Add(Me.optStyle_3)
        Me.fraStyle.Controls.Add(Me.optStyle_2)
        Me.fraStyle.Controls.Add(Me.optStyle_1)
        Me.fraStyle.Controls.Add(Me.optStyle_0)
        Me.fraStyle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraStyle.Location = New System.Drawing.Point(12, 241)
        Me.fraStyle.Name = "fraStyle"
        Me.fraStyle.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraStyle.Size = New System.Drawing.Size(285, 52)
        Me.fraStyle.TabIndex = 4
        Me.fraStyle.TabStop = False
        Me.fraStyle.Text = "文字のスタイル"
        '
        'optStyle_3
        '
        Me.optStyle_3.AutoSize = True
        Me.optStyle_3.BackColor = System.Drawing.SystemColors.Control
        Me.optStyle_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.optStyle_3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optStyle_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optStyle_3.Location = New System.Drawing.Point(196, 24)
        Me.optStyle_3.Name = "optStyle_3"
        Me.optStyle_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optStyle_3.Size = New System.Drawing.Size(75, 16)
        Me.optStyle_3.TabIndex = 3
        Me.optStyle_3.Text = "太字斜体"
        Me.optStyle_3.UseVisualStyleBackColor = False
        '
        'optStyle_2
        '
        Me.optStyle_2.AutoSize = True
        Me.optStyle_2.BackColor = System.Drawing.SystemColors.Control
        Me.optStyle_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.optStyle_2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optStyle_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optStyle_2.Location = New System.Drawing.Point(136, 24)
        Me.optStyle_2.Name = "optStyle_2"
        Me.optStyle_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optStyle_2.Size = New System.Drawing.Size(49, 16)
        Me.optStyle_2.TabIndex = 2
        Me.optStyle_2.Text = "太字"
        Me.optStyle_2.UseVisualStyleBackColor = False
        '
        'optStyle_1
        '
        Me.optStyle_1.AutoSize = True
        Me.optStyle_1.BackColor = System.Drawing.SystemColors.Control
        Me.optStyle_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optStyle_1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optStyle_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optStyle_1.Location = New System.Drawing.Point(76, 24)
        Me.optStyle_1.Name = "optStyle_1"
        Me.optStyle_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optStyle_1.Size = New System.Drawing.Size(47, 16)
        Me.optStyle_1.TabIndex = 1
        Me.optStyle_1.Text = "斜体"
        Me.optStyle_1.UseVisualStyleBackColor = False
        '
        'optStyle_0
        '
        Me.optStyle_0.AutoSize = True
        Me.optStyle_0.BackColor = System.Drawing.Color.Transparent
        Me.optStyle_0.Checked = True
        Me.optStyle_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optStyle_0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optStyle_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optStyle_0.Location = New System.Drawing.Point(16, 24)
        Me.optStyle_0.Name = "optStyle_0"
        Me.optStyle_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optStyle_0.Size = New System.Drawing.Size(47, 16)
        Me.optStyle_0.TabIndex = 0
        Me.optStyle_0.TabStop = True
        Me.optStyle_0.Text = "標準"
        Me.optStyle_0.UseVisualStyleBackColor = False
        '
        'txtDummy
        '
        Me.txtDummy.Location = New System.Drawing.Point(297, 3)
        Me.txtDummy.Name = "txtDummy"
        Me.txtDummy.Size = New System.Drawing.Size(11, 19)
        Me.txtDummy.TabIndex = 7
        Me.txtDummy.Visible = False
        '
        'frmTextPaste
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(310, 334)
        Me.Controls.Add(Me.txtDummy)
        Me.Controls.Add(Me.fraStyle)
        Me.Controls.Add(Me.fraColor)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdPaste)
        Me.Controls.Add(Me.txtStrings)
        Me.Controls.Add(Me.fraStatic)
        Me.Controls.Add(Me.lblStatic)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTextPaste"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "テキスト"
        Me.fraStatic.ResumeLayout(False)
        Me.fraStatic.PerformLayout()
        Me.fraColor.ResumeLayout(False)
        Me.fraColor.PerformLayout()
        Me.fraStyle.ResumeLayout(False)
        Me.fraStyle.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Public WithEvents fraColor As System.Windows.Forms.GroupBox
	Public WithEvents optColor_3 As System.Windows.Forms.RadioButton
	Public WithEvents optColor_2 As System.Windows.Forms.RadioButton
	Public WithEvents optColor_1 As System.Windows.Forms.RadioButton
	Public WithEvents optColor_0 As System.Windows.Forms.RadioButton
	Public WithEvents fraStyle As System.Windows.Forms.GroupBox
	Public WithEvents optStyle_3 As System.Windows.Forms.RadioButton
	Public WithEvents optStyle_2 As System.Windows.Forms.RadioButton
	Public WithEvents optStyle_1 As System.Windows.Forms.RadioButton
	Public WithEvents optStyle_0 As System.Windows.Forms.RadioButton
    Friend WithEvents txtDummy As System.Windows.Forms.TextBox
#End Region 
End Class
