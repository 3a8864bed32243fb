<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHinPipeDuct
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
	Public WithEvents txtCalQ As System.Windows.Forms.TextBox
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdApply As System.Windows.Forms.Button
	Public WithEvents lblStatic_14 As System.Windows.Forms.Label
	Public WithEvents lblFDHinban As System.Windows.Forms.Label
	Public WithEvents lblHinban As System.Windows.Forms.Label
	Public WithEvents lblKiki As System.Windows.Forms.Label
	Public WithEvents lblStatic_11 As System.Windows.Forms.Label
	Public WithEvents lblStatic_3 As System.Windows.Forms.Label
	Public WithEvents lblStatic_2 As System.Windows.Forms.Label
	Public WithEvents lblStatic_1 As System.Windows.Forms.Label
	Public WithEvents lblStatic_0 As System.Windows.Forms.Label
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
		Me.txtCalQ = New System.Windows.Forms.TextBox()
		Me.cmdCancel = New System.Windows.Forms.Button()
		Me.cmdApply = New System.Windows.Forms.Button()
		Me.lblStatic_14 = New System.Windows.Forms.Label()
		Me.lblFDHinban = New System.Windows.Forms.Label()
		Me.lblHinban = New System.Windows.Forms.Label()
		Me.lblKiki = New System.Windows.Forms.Label()
		Me.lblStatic_11 = New System.Windows.Forms.Label()
		Me.lblStatic_3 = New System.Windows.Forms.Label()
		Me.lblStatic_2 = New System.Windows.Forms.Label()
		Me.lblStatic_1 = New System.Windows.Forms.Label()
		Me.lblStatic_0 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.lstSyurui = New System.Windows.Forms.ListBox()
		Me.cboSyu = New System.Windows.Forms.ComboBox()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.SuspendLayout()
		'
		'txtCalQ
		'
		Me.txtCalQ.AcceptsReturn = True
		Me.txtCalQ.BackColor = System.Drawing.SystemColors.Window
		Me.txtCalQ.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.txtCalQ.ForeColor = System.Drawing.SystemColors.WindowText
		Me.txtCalQ.Location = New System.Drawing.Point(244, 65)
		Me.txtCalQ.MaxLength = 0
		Me.txtCalQ.Name = "txtCalQ"
		Me.txtCalQ.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.txtCalQ.Size = New System.Drawing.Size(58, 19)
		Me.txtCalQ.TabIndex = 29
		'
		'cmdCancel
		'
		Me.cmdCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdCancel.Location = New System.Drawing.Point(346, 169)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
		Me.cmdCancel.TabIndex = 16
		Me.cmdCancel.Text = "ｷｬﾝｾﾙ"
		Me.cmdCancel.UseVisualStyleBackColor = False
		'
		'cmdApply
		'
		Me.cmdApply.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.cmdApply.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdApply.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdApply.Location = New System.Drawing.Point(258, 169)
		Me.cmdApply.Name = "cmdApply"
		Me.cmdApply.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdApply.Size = New System.Drawing.Size(81, 25)
		Me.cmdApply.TabIndex = 15
		Me.cmdApply.Text = "適用(&A)"
		Me.cmdApply.UseVisualStyleBackColor = False
		'
		'lblStatic_14
		'
		Me.lblStatic_14.AutoSize = True
		Me.lblStatic_14.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic_14.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic_14.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblStatic_14.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStatic_14.Location = New System.Drawing.Point(308, 67)
		Me.lblStatic_14.Name = "lblStatic_14"
		Me.lblStatic_14.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatic_14.Size = New System.Drawing.Size(38, 13)
		Me.lblStatic_14.TabIndex = 26
		Me.lblStatic_14.Text = "m3/h"
		'
		'lblFDHinban
		'
		Me.lblFDHinban.AutoSize = True
		Me.lblFDHinban.BackColor = System.Drawing.Color.Transparent
		Me.lblFDHinban.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblFDHinban.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblFDHinban.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblFDHinban.Location = New System.Drawing.Point(96, 93)
		Me.lblFDHinban.Name = "lblFDHinban"
		Me.lblFDHinban.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblFDHinban.Size = New System.Drawing.Size(0, 13)
		Me.lblFDHinban.TabIndex = 23
		'
		'lblHinban
		'
		Me.lblHinban.AutoSize = True
		Me.lblHinban.BackColor = System.Drawing.Color.Transparent
		Me.lblHinban.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblHinban.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblHinban.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblHinban.Location = New System.Drawing.Point(96, 67)
		Me.lblHinban.Name = "lblHinban"
		Me.lblHinban.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblHinban.Size = New System.Drawing.Size(0, 13)
		Me.lblHinban.TabIndex = 22
		'
		'lblKiki
		'
		Me.lblKiki.AutoSize = True
		Me.lblKiki.BackColor = System.Drawing.Color.Transparent
		Me.lblKiki.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblKiki.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblKiki.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblKiki.Location = New System.Drawing.Point(96, 40)
		Me.lblKiki.Name = "lblKiki"
		Me.lblKiki.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblKiki.Size = New System.Drawing.Size(0, 13)
		Me.lblKiki.TabIndex = 21
		'
		'lblStatic_11
		'
		Me.lblStatic_11.AutoSize = True
		Me.lblStatic_11.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic_11.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic_11.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblStatic_11.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStatic_11.Location = New System.Drawing.Point(241, 40)
		Me.lblStatic_11.Name = "lblStatic_11"
		Me.lblStatic_11.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatic_11.Size = New System.Drawing.Size(66, 13)
		Me.lblStatic_11.TabIndex = 19
		Me.lblStatic_11.Text = "有効風量："
		'
		'lblStatic_3
		'
		Me.lblStatic_3.AutoSize = True
		Me.lblStatic_3.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic_3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblStatic_3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStatic_3.Location = New System.Drawing.Point(27, 94)
		Me.lblStatic_3.Name = "lblStatic_3"
		Me.lblStatic_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatic_3.Size = New System.Drawing.Size(71, 13)
		Me.lblStatic_3.TabIndex = 12
		Me.lblStatic_3.Text = "フード品番："
		'
		'lblStatic_2
		'
		Me.lblStatic_2.AutoSize = True
		Me.lblStatic_2.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic_2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblStatic_2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStatic_2.Location = New System.Drawing.Point(27, 67)
		Me.lblStatic_2.Name = "lblStatic_2"
		Me.lblStatic_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatic_2.Size = New System.Drawing.Size(66, 13)
		Me.lblStatic_2.TabIndex = 11
		Me.lblStatic_2.Text = "本体品番："
		'
		'lblStatic_1
		'
		Me.lblStatic_1.AutoSize = True
		Me.lblStatic_1.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblStatic_1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStatic_1.Location = New System.Drawing.Point(27, 40)
		Me.lblStatic_1.Name = "lblStatic_1"
		Me.lblStatic_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatic_1.Size = New System.Drawing.Size(66, 13)
		Me.lblStatic_1.TabIndex = 10
		Me.lblStatic_1.Text = "機器種類："
		'
		'lblStatic_0
		'
		Me.lblStatic_0.AutoSize = True
		Me.lblStatic_0.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblStatic_0.ForeColor = System.Drawing.Color.Blue
		Me.lblStatic_0.Location = New System.Drawing.Point(7, 14)
		Me.lblStatic_0.Name = "lblStatic_0"
		Me.lblStatic_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatic_0.Size = New System.Drawing.Size(73, 13)
		Me.lblStatic_0.TabIndex = 9
		Me.lblStatic_0.Text = "【機器情報】"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.BackColor = System.Drawing.Color.Transparent
		Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
		Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.Label1.ForeColor = System.Drawing.Color.Fuchsia
		Me.Label1.Location = New System.Drawing.Point(196, 12)
		Me.Label1.Name = "Label1"
		Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.Label1.Size = New System.Drawing.Size(228, 13)
		Me.Label1.TabIndex = 30
		Me.Label1.Text = "※ ExcelPQ計算書の風量を入力すること"
		'
		'lstSyurui
		'
		Me.lstSyurui.FormattingEnabled = True
		Me.lstSyurui.ItemHeight = 12
		Me.lstSyurui.Location = New System.Drawing.Point(311, 119)
		Me.lstSyurui.Name = "lstSyurui"
		Me.lstSyurui.Size = New System.Drawing.Size(28, 16)
		Me.lstSyurui.TabIndex = 33
		Me.lstSyurui.Visible = False
		'
		'cboSyu
		'
		Me.cboSyu.FormattingEnabled = True
		Me.cboSyu.Location = New System.Drawing.Point(99, 123)
		Me.cboSyu.Name = "cboSyu"
		Me.cboSyu.Size = New System.Drawing.Size(194, 20)
		Me.cboSyu.TabIndex = 32
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(33, 126)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(60, 12)
		Me.Label2.TabIndex = 31
		Me.Label2.Text = "ダクト種類："
		'
		'frmHinPipeDuct
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.SystemColors.Control
		Me.BackgroundImage = My.Resources.Resources.BackBaigeLight
		Me.ClientSize = New System.Drawing.Size(441, 206)
		Me.Controls.Add(Me.lstSyurui)
		Me.Controls.Add(Me.cboSyu)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.txtCalQ)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdApply)
		Me.Controls.Add(Me.lblStatic_14)
		Me.Controls.Add(Me.lblFDHinban)
		Me.Controls.Add(Me.lblHinban)
		Me.Controls.Add(Me.lblKiki)
		Me.Controls.Add(Me.lblStatic_11)
		Me.Controls.Add(Me.lblStatic_3)
		Me.Controls.Add(Me.lblStatic_2)
		Me.Controls.Add(Me.lblStatic_1)
		Me.Controls.Add(Me.lblStatic_0)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Location = New System.Drawing.Point(4, 23)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmHinPipeDuct"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "ダクト計算"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Public WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents lstSyurui As System.Windows.Forms.ListBox
	Friend WithEvents cboSyu As System.Windows.Forms.ComboBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
#End Region 
End Class
