<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDataCopy
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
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
	Public WithEvents cmdChk_1 As System.Windows.Forms.Button
	Public WithEvents cmdChk_0 As System.Windows.Forms.Button
	Public WithEvents txtFileName As System.Windows.Forms.TextBox
	Public WithEvents cmdStart As System.Windows.Forms.Button
	Public WithEvents optSyori_1 As System.Windows.Forms.RadioButton
	Public WithEvents optSyori_0 As System.Windows.Forms.RadioButton
	Public WithEvents lblStatic_1 As System.Windows.Forms.Label
	Public WithEvents lblStatic_0 As System.Windows.Forms.Label
	Public WithEvents fraSyori As System.Windows.Forms.GroupBox
	Public WithEvents cmdExit As System.Windows.Forms.Button
	Public WithEvents lblMess As System.Windows.Forms.Label
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDataCopy))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdChk_1 = New System.Windows.Forms.Button
        Me.cmdChk_0 = New System.Windows.Forms.Button
        Me.txtFileName = New System.Windows.Forms.TextBox
        Me.cmdStart = New System.Windows.Forms.Button
        Me.fraSyori = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.optSyori_1 = New System.Windows.Forms.RadioButton
        Me.optSyori_0 = New System.Windows.Forms.RadioButton
        Me.lblStatic_1 = New System.Windows.Forms.Label
        Me.lblStatic_0 = New System.Windows.Forms.Label
        Me.cmdExit = New System.Windows.Forms.Button
        Me.lblMess = New System.Windows.Forms.Label
        Me.flexBukken = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.lblDummy = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.txtPWD = New System.Windows.Forms.TextBox
        Me.lblPWD = New System.Windows.Forms.Label
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.fraSyori.SuspendLayout()
        CType(Me.flexBukken, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdChk_1
        '
        Me.cmdChk_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdChk_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChk_1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdChk_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdChk_1.Location = New System.Drawing.Point(376, 440)
        Me.cmdChk_1.Name = "cmdChk_1"
        Me.cmdChk_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChk_1.Size = New System.Drawing.Size(67, 24)
        Me.cmdChk_1.TabIndex = 11
        Me.cmdChk_1.Text = "全解除"
        Me.cmdChk_1.UseVisualStyleBackColor = False
        '
        'cmdChk_0
        '
        Me.cmdChk_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdChk_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdChk_0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdChk_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdChk_0.Location = New System.Drawing.Point(376, 408)
        Me.cmdChk_0.Name = "cmdChk_0"
        Me.cmdChk_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdChk_0.Size = New System.Drawing.Size(67, 24)
        Me.cmdChk_0.TabIndex = 10
        Me.cmdChk_0.Text = "全選択"
        Me.cmdChk_0.UseVisualStyleBackColor = False
        '
        'txtFileName
        '
        Me.txtFileName.AcceptsReturn = True
        Me.txtFileName.BackColor = System.Drawing.SystemColors.Window
        Me.txtFileName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFileName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFileName.Location = New System.Drawing.Point(616, 40)
        Me.txtFileName.MaxLength = 0
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFileName.Size = New System.Drawing.Size(105, 22)
        Me.txtFileName.TabIndex = 9
        Me.txtFileName.Visible = False
        '
        'cmdStart
        '
        Me.cmdStart.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStart.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStart.Location = New System.Drawing.Point(445, 416)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStart.Size = New System.Drawing.Size(169, 24)
        Me.cmdStart.TabIndex = 3
        Me.cmdStart.Text = "物件データのエクスポート開始"
        Me.cmdStart.UseVisualStyleBackColor = False
        '
        'fraSyori
        '
        Me.fraSyori.BackColor = System.Drawing.Color.Transparent
        Me.fraSyori.Controls.Add(Me.Label1)
        Me.fraSyori.Controls.Add(Me.optSyori_1)
        Me.fraSyori.Controls.Add(Me.optSyori_0)
        Me.fraSyori.Controls.Add(Me.lblStatic_1)
        Me.fraSyori.Controls.Add(Me.lblStatic_0)
        Me.fraSyori.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSyori.Location = New System.Drawing.Point(40, 8)
        Me.fraSyori.Name = "fraSyori"
        Me.fraSyori.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSyori.Size = New System.Drawing.Size(633, 90)
        Me.fraSyori.TabIndex = 6
        Me.fraSyori.TabStop = False
        Me.fraSyori.Text = "処理選択"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(147, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(370, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "     　　　　　               　*.VDT3ﾌｧｲﾙ、*.VDS3ﾌｧｲﾙ を対象とします"
        Me.Label1.Visible = False
        '
        'optSyori_1
        '
        Me.optSyori_1.AutoSize = True
        Me.optSyori_1.BackColor = System.Drawing.Color.Transparent
        Me.optSyori_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSyori_1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optSyori_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSyori_1.Location = New System.Drawing.Point(24, 54)
        Me.optSyori_1.Name = "optSyori_1"
        Me.optSyori_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSyori_1.Size = New System.Drawing.Size(119, 19)
        Me.optSyori_1.TabIndex = 2
        Me.optSyori_1.TabStop = True
        Me.optSyori_1.Text = "物件データ入力"
        Me.optSyori_1.UseVisualStyleBackColor = False
        '
        'optSyori_0
        '
        Me.optSyori_0.AutoSize = True
        Me.optSyori_0.BackColor = System.Drawing.Color.Transparent
        Me.optSyori_0.Checked = True
        Me.optSyori_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSyori_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSyori_0.Location = New System.Drawing.Point(24, 27)
        Me.optSyori_0.Name = "optSyori_0"
        Me.optSyori_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSyori_0.Size = New System.Drawing.Size(119, 19)
        Me.optSyori_0.TabIndex = 1
        Me.optSyori_0.TabStop = True
        Me.optSyori_0.Text = "物件データ出力"
        Me.optSyori_0.UseVisualStyleBackColor = False
        '
        'lblStatic_1
        '
        Me.lblStatic_1.AutoSize = True
        Me.lblStatic_1.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_1.ForeColor = System.Drawing.Color.Blue
        Me.lblStatic_1.Location = New System.Drawing.Point(147, 57)
        Me.lblStatic_1.Name = "lblStatic_1"
        Me.lblStatic_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_1.Size = New System.Drawing.Size(239, 13)
        Me.lblStatic_1.TabIndex = 8
        Me.lblStatic_1.Text = "（*.VDS3、*.VDT3ファイルを読み込みます。）"
        '
        'lblStatic_0
        '
        Me.lblStatic_0.AutoSize = True
        Me.lblStatic_0.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_0.ForeColor = System.Drawing.Color.Blue
        Me.lblStatic_0.Location = New System.Drawing.Point(147, 30)
        Me.lblStatic_0.Name = "lblStatic_0"
        Me.lblStatic_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_0.Size = New System.Drawing.Size(375, 13)
        Me.lblStatic_0.TabIndex = 7
        Me.lblStatic_0.Text = "（選択した物件データを、VDS3ファイルとして任意の場所に保存します。）"
        '
        'cmdExit
        '
        Me.cmdExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdExit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExit.Location = New System.Drawing.Point(614, 416)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExit.Size = New System.Drawing.Size(73, 24)
        Me.cmdExit.TabIndex = 4
        Me.cmdExit.Text = "閉じる"
        Me.cmdExit.UseVisualStyleBackColor = False
        '
        'lblMess
        '
        Me.lblMess.BackColor = System.Drawing.Color.Transparent
        Me.lblMess.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMess.ForeColor = System.Drawing.Color.Blue
        Me.lblMess.Location = New System.Drawing.Point(20, 445)
        Me.lblMess.Name = "lblMess"
        Me.lblMess.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMess.Size = New System.Drawing.Size(334, 20)
        Me.lblMess.TabIndex = 5
        Me.lblMess.Text = "物件データ読込中！！　しばらくお待ち下さい。"
        '
        'flexBukken
        '
        Me.flexBukken.ColumnInfo = "10,1,0,0,0,105,Columns:"
        Me.flexBukken.Font = New System.Drawing.Font("MS UI Gothic", 11.25!)
        Me.flexBukken.Location = New System.Drawing.Point(14, 104)
        Me.flexBukken.Name = "flexBukken"
        Me.flexBukken.Rows.DefaultSize = 21
        Me.flexBukken.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.flexBukken.Size = New System.Drawing.Size(680, 297)
        Me.flexBukken.StyleInfo = resources.GetString("flexBukken.StyleInfo")
        Me.flexBukken.TabIndex = 12
        '
        'lblDummy
        '
        Me.lblDummy.AutoSize = True
        Me.lblDummy.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDummy.Location = New System.Drawing.Point(672, 447)
        Me.lblDummy.Name = "lblDummy"
        Me.lblDummy.Size = New System.Drawing.Size(15, 13)
        Me.lblDummy.TabIndex = 327
        Me.lblDummy.Text = "A"
        Me.lblDummy.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'txtPWD
        '
        Me.txtPWD.AcceptsReturn = True
        Me.txtPWD.BackColor = System.Drawing.SystemColors.Window
        Me.txtPWD.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPWD.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPWD.ImeMode = System.Windows.Forms.ImeMode.Disable
        Me.txtPWD.Location = New System.Drawing.Point(171, 412)
        Me.txtPWD.MaxLength = 10
        Me.txtPWD.Name = "txtPWD"
        Me.txtPWD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPWD.Size = New System.Drawing.Size(161, 22)
        Me.txtPWD.TabIndex = 329
        '
        'lblPWD
        '
        Me.lblPWD.AutoSize = True
        Me.lblPWD.BackColor = System.Drawing.Color.Transparent
        Me.lblPWD.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblPWD.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPWD.Location = New System.Drawing.Point(37, 415)
        Me.lblPWD.Name = "lblPWD"
        Me.lblPWD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPWD.Size = New System.Drawing.Size(117, 15)
        Me.lblPWD.TabIndex = 328
        Me.lblPWD.Text = "出力パスワード　： "
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(700, 35)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(0, 360)
        Me.ListView1.TabIndex = 330
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "ファイル"
        Me.ColumnHeader1.Width = 148
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "日付"
        Me.ColumnHeader2.Width = 75
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "サイズ"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader3.Width = 66
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "圧縮サイズ"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader4.Width = 68
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "圧縮率"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader5.Width = 53
        '
        'frmDataCopy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.CancelButton = Me.cmdExit
        Me.ClientSize = New System.Drawing.Size(699, 473)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.txtPWD)
        Me.Controls.Add(Me.lblPWD)
        Me.Controls.Add(Me.lblDummy)
        Me.Controls.Add(Me.flexBukken)
        Me.Controls.Add(Me.cmdChk_1)
        Me.Controls.Add(Me.cmdChk_0)
        Me.Controls.Add(Me.txtFileName)
        Me.Controls.Add(Me.cmdStart)
        Me.Controls.Add(Me.fraSyori)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.lblMess)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDataCopy"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "物件データ入出力"
        Me.fraSyori.ResumeLayout(False)
        Me.fraSyori.PerformLayout()
        CType(Me.flexBukken, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

	End Sub
	Friend WithEvents flexBukken As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblDummy As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Public WithEvents txtPWD As System.Windows.Forms.TextBox
    Public WithEvents lblPWD As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
#End Region
End Class
