<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRatio
#Region "Windows フォーム デザイナによって生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub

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
	Public WithEvents optHyouzyun_1 As System.Windows.Forms.RadioButton
	Public WithEvents optHyouzyun_0 As System.Windows.Forms.RadioButton
    Public WithEvents _lblStatic_7 As System.Windows.Forms.Label
    Public WithEvents _lblStatic_2 As System.Windows.Forms.Label
    Public WithEvents _lblStatic_3 As System.Windows.Forms.Label
    Public WithEvents _lblStatic_4 As System.Windows.Forms.Label
    Public WithEvents _lblStatic_5 As System.Windows.Forms.Label
    Public WithEvents _lblStatic_6 As System.Windows.Forms.Label
    Public WithEvents fraHyouzyun As System.Windows.Forms.GroupBox
    Public WithEvents chkHyouzyun As System.Windows.Forms.CheckBox
    Public WithEvents cmdCansel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents txtRatio As System.Windows.Forms.TextBox
    Public WithEvents _lblStatic_8 As System.Windows.Forms.Label
    Public WithEvents _lblStatic_1 As System.Windows.Forms.Label
    Public WithEvents _lblStatic_0 As System.Windows.Forms.Label
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fraHyouzyun = New System.Windows.Forms.GroupBox()
        Me.optHyouzyun_1 = New System.Windows.Forms.RadioButton()
        Me.optHyouzyun_0 = New System.Windows.Forms.RadioButton()
        Me._lblStatic_7 = New System.Windows.Forms.Label()
        Me._lblStatic_2 = New System.Windows.Forms.Label()
        Me._lblStatic_3 = New System.Windows.Forms.Label()
        Me._lblStatic_4 = New System.Windows.Forms.Label()
        Me._lblStatic_5 = New System.Windows.Forms.Label()
        Me._lblStatic_6 = New System.Windows.Forms.Label()
        Me.chkHyouzyun = New System.Windows.Forms.CheckBox()
        Me.cmdCansel = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.txtRatio = New System.Windows.Forms.TextBox()
        Me._lblStatic_8 = New System.Windows.Forms.Label()
        Me._lblStatic_1 = New System.Windows.Forms.Label()
        Me._lblStatic_0 = New System.Windows.Forms.Label()
        Me.fraHyouzyun.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraHyouzyun
        '
        Me.fraHyouzyun.BackColor = System.Drawing.Color.Transparent
        Me.fraHyouzyun.Controls.Add(Me.optHyouzyun_1)
        Me.fraHyouzyun.Controls.Add(Me.optHyouzyun_0)
        Me.fraHyouzyun.Controls.Add(Me._lblStatic_7)
        Me.fraHyouzyun.Controls.Add(Me._lblStatic_2)
        Me.fraHyouzyun.Controls.Add(Me._lblStatic_3)
        Me.fraHyouzyun.Controls.Add(Me._lblStatic_4)
        Me.fraHyouzyun.Controls.Add(Me._lblStatic_5)
        Me.fraHyouzyun.Controls.Add(Me._lblStatic_6)
        Me.fraHyouzyun.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraHyouzyun.Location = New System.Drawing.Point(24, 128)
        Me.fraHyouzyun.Name = "fraHyouzyun"
        Me.fraHyouzyun.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraHyouzyun.Size = New System.Drawing.Size(313, 193)
        Me.fraHyouzyun.TabIndex = 6
        Me.fraHyouzyun.TabStop = False
        Me.fraHyouzyun.Text = "拡大・縮小の基準"
        '
        'optHyouzyun_1
        '
        Me.optHyouzyun_1.BackColor = System.Drawing.Color.Transparent
        Me.optHyouzyun_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optHyouzyun_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHyouzyun_1.Location = New System.Drawing.Point(16, 96)
        Me.optHyouzyun_1.Name = "optHyouzyun_1"
        Me.optHyouzyun_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optHyouzyun_1.Size = New System.Drawing.Size(234, 17)
        Me.optHyouzyun_1.TabIndex = 8
        Me.optHyouzyun_1.TabStop = True
        Me.optHyouzyun_1.Text = "現在の大きさを基準として拡大・縮小する"
        Me.optHyouzyun_1.UseVisualStyleBackColor = False
        '
        'optHyouzyun_0
        '
        Me.optHyouzyun_0.BackColor = System.Drawing.Color.Transparent
        Me.optHyouzyun_0.Checked = True
        Me.optHyouzyun_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optHyouzyun_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHyouzyun_0.Location = New System.Drawing.Point(16, 24)
        Me.optHyouzyun_0.Name = "optHyouzyun_0"
        Me.optHyouzyun_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optHyouzyun_0.Size = New System.Drawing.Size(234, 17)
        Me.optHyouzyun_0.TabIndex = 7
        Me.optHyouzyun_0.TabStop = True
        Me.optHyouzyun_0.Text = "標準設定を基準として拡大・縮小する"
        Me.optHyouzyun_0.UseVisualStyleBackColor = False
        '
        '_lblStatic_7
        '
        Me._lblStatic_7.BackColor = System.Drawing.Color.Transparent
        Me._lblStatic_7.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStatic_7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._lblStatic_7.Location = New System.Drawing.Point(88, 64)
        Me._lblStatic_7.Name = "_lblStatic_7"
        Me._lblStatic_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStatic_7.Size = New System.Drawing.Size(148, 13)
        Me._lblStatic_7.TabIndex = 14
        Me._lblStatic_7.Text = " → 標準の 0.8 倍となります。"
        '
        '_lblStatic_2
        '
        Me._lblStatic_2.BackColor = System.Drawing.Color.Transparent
        Me._lblStatic_2.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStatic_2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._lblStatic_2.Location = New System.Drawing.Point(48, 48)
        Me._lblStatic_2.Name = "_lblStatic_2"
        Me._lblStatic_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStatic_2.Size = New System.Drawing.Size(212, 13)
        Me._lblStatic_2.TabIndex = 13
        Me._lblStatic_2.Text = "拡大・縮小率を「0.8」とすると"
        '
        '_lblStatic_3
        '
        Me._lblStatic_3.BackColor = System.Drawing.Color.Transparent
        Me._lblStatic_3.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStatic_3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._lblStatic_3.Location = New System.Drawing.Point(56, 120)
        Me._lblStatic_3.Name = "_lblStatic_3"
        Me._lblStatic_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStatic_3.Size = New System.Drawing.Size(212, 13)
        Me._lblStatic_3.TabIndex = 12
        Me._lblStatic_3.Text = "（例） 現在 0.8倍の大きさのｼﾝﾎﾞﾙの場合"
        '
        '_lblStatic_4
        '
        Me._lblStatic_4.BackColor = System.Drawing.Color.Transparent
        Me._lblStatic_4.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStatic_4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._lblStatic_4.Location = New System.Drawing.Point(64, 133)
        Me._lblStatic_4.Name = "_lblStatic_4"
        Me._lblStatic_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStatic_4.Size = New System.Drawing.Size(212, 13)
        Me._lblStatic_4.TabIndex = 11
        Me._lblStatic_4.Text = "拡大・縮小率を「0.8」とすると"
        '
        '_lblStatic_5
        '
        Me._lblStatic_5.BackColor = System.Drawing.Color.Transparent
        Me._lblStatic_5.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStatic_5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._lblStatic_5.Location = New System.Drawing.Point(80, 152)
        Me._lblStatic_5.Name = "_lblStatic_5"
        Me._lblStatic_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStatic_5.Size = New System.Drawing.Size(124, 13)
        Me._lblStatic_5.TabIndex = 10
        Me._lblStatic_5.Text = " 0.8 × 0.8 = 0.64"
        '
        '_lblStatic_6
        '
        Me._lblStatic_6.BackColor = System.Drawing.Color.Transparent
        Me._lblStatic_6.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStatic_6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._lblStatic_6.Location = New System.Drawing.Point(96, 168)
        Me._lblStatic_6.Name = "_lblStatic_6"
        Me._lblStatic_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStatic_6.Size = New System.Drawing.Size(148, 13)
        Me._lblStatic_6.TabIndex = 9
        Me._lblStatic_6.Text = " → 標準の 0.64 倍となります。"
        '
        'chkHyouzyun
        '
        Me.chkHyouzyun.BackColor = System.Drawing.Color.Transparent
        Me.chkHyouzyun.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkHyouzyun.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkHyouzyun.Location = New System.Drawing.Point(40, 64)
        Me.chkHyouzyun.Name = "chkHyouzyun"
        Me.chkHyouzyun.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkHyouzyun.Size = New System.Drawing.Size(161, 17)
        Me.chkHyouzyun.TabIndex = 5
        Me.chkHyouzyun.Text = "全て標準の大きさに戻す"
        Me.chkHyouzyun.UseVisualStyleBackColor = False
        '
        'cmdCansel
        '
        Me.cmdCansel.AutoSize = True
        Me.cmdCansel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCansel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCansel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCansel.Location = New System.Drawing.Point(296, 336)
        Me.cmdCansel.Name = "cmdCansel"
        Me.cmdCansel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCansel.Size = New System.Drawing.Size(52, 25)
        Me.cmdCansel.TabIndex = 2
        Me.cmdCansel.Text = "ｷｬﾝｾﾙ"
        Me.cmdCansel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.AutoSize = True
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(232, 336)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(49, 25)
        Me.cmdOK.TabIndex = 1
        Me.cmdOK.Text = "ＯＫ"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'txtRatio
        '
        Me.txtRatio.AcceptsReturn = True
        Me.txtRatio.BackColor = System.Drawing.SystemColors.Window
        Me.txtRatio.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRatio.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtRatio.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRatio.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtRatio.Location = New System.Drawing.Point(144, 96)
        Me.txtRatio.MaxLength = 0
        Me.txtRatio.Name = "txtRatio"
        Me.txtRatio.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRatio.Size = New System.Drawing.Size(43, 22)
        Me.txtRatio.TabIndex = 0
        Me.txtRatio.Text = "1.0"
        '
        '_lblStatic_8
        '
        Me._lblStatic_8.BackColor = System.Drawing.Color.Transparent
        Me._lblStatic_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStatic_8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me._lblStatic_8.Location = New System.Drawing.Point(200, 64)
        Me._lblStatic_8.Name = "_lblStatic_8"
        Me._lblStatic_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStatic_8.Size = New System.Drawing.Size(148, 29)
        Me._lblStatic_8.TabIndex = 15
        Me._lblStatic_8.Text = "標準の大きさに戻す場合は　　ここをﾁｪｯｸ"
        '
        '_lblStatic_1
        '
        Me._lblStatic_1.BackColor = System.Drawing.Color.Transparent
        Me._lblStatic_1.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStatic_1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._lblStatic_1.ForeColor = System.Drawing.Color.Blue
        Me._lblStatic_1.Location = New System.Drawing.Point(40, 16)
        Me._lblStatic_1.Name = "_lblStatic_1"
        Me._lblStatic_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStatic_1.Size = New System.Drawing.Size(279, 37)
        Me._lblStatic_1.TabIndex = 4
        Me._lblStatic_1.Text = "範囲内にあるシンボルの大きさを、指定した  　「拡大・縮小率」で拡大・縮小します。"
        '
        '_lblStatic_0
        '
        Me._lblStatic_0.BackColor = System.Drawing.Color.Transparent
        Me._lblStatic_0.Cursor = System.Windows.Forms.Cursors.Default
        Me._lblStatic_0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me._lblStatic_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me._lblStatic_0.Location = New System.Drawing.Point(40, 96)
        Me._lblStatic_0.Name = "_lblStatic_0"
        Me._lblStatic_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._lblStatic_0.Size = New System.Drawing.Size(100, 21)
        Me._lblStatic_0.TabIndex = 3
        Me._lblStatic_0.Text = "拡大・縮小率"
        '
        'frmRatio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(358, 374)
        Me.Controls.Add(Me.fraHyouzyun)
        Me.Controls.Add(Me.chkHyouzyun)
        Me.Controls.Add(Me.cmdCansel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.txtRatio)
        Me.Controls.Add(Me._lblStatic_8)
        Me.Controls.Add(Me._lblStatic_1)
        Me.Controls.Add(Me._lblStatic_0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRatio"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "シンボルの拡大・縮小率設定"
        Me.fraHyouzyun.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
