<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents cmdSyori_10 As System.Windows.Forms.Button
	Public WithEvents cmdSyori_9 As System.Windows.Forms.Button
	Public WithEvents cmdSyori_8 As System.Windows.Forms.Button
	Public WithEvents cmdSyori_6 As System.Windows.Forms.Button
	Public WithEvents cmdSyori_7 As System.Windows.Forms.Button
	Public WithEvents cmdSyori_0 As System.Windows.Forms.Button
	Public WithEvents cmdSyori_1 As System.Windows.Forms.Button
	Public WithEvents cmdSyori_2 As System.Windows.Forms.Button
	Public WithEvents cmdSyori_3 As System.Windows.Forms.Button
	Public WithEvents cmdSyori_5 As System.Windows.Forms.Button
	Public WithEvents cmdSyori_4 As System.Windows.Forms.Button
	Public WithEvents lblHelp1_7 As System.Windows.Forms.Label
	Public WithEvents lblHelp1_9 As System.Windows.Forms.Label
	Public WithEvents lblHelp1_8 As System.Windows.Forms.Label
	Public WithEvents lblHelp1_6 As System.Windows.Forms.Label
	Public WithEvents lblHelp1_0 As System.Windows.Forms.Label
	Public WithEvents lblHelp1_1 As System.Windows.Forms.Label
	Public WithEvents lblHelp1_2 As System.Windows.Forms.Label
	Public WithEvents lblHelp1_3 As System.Windows.Forms.Label
	Public WithEvents lblHelp1_5 As System.Windows.Forms.Label
	Public WithEvents lblHelp1_4 As System.Windows.Forms.Label
	Public WithEvents fraUtil As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
Me.fraUtil = New System.Windows.Forms.GroupBox()
Me.lblHelp1_11 = New System.Windows.Forms.Label()
Me.cmdSyori_11 = New System.Windows.Forms.Button()
Me.cmdSyori_10 = New System.Windows.Forms.Button()
Me.cmdSyori_9 = New System.Windows.Forms.Button()
Me.cmdSyori_8 = New System.Windows.Forms.Button()
Me.cmdSyori_6 = New System.Windows.Forms.Button()
Me.cmdSyori_7 = New System.Windows.Forms.Button()
Me.cmdSyori_0 = New System.Windows.Forms.Button()
Me.cmdSyori_1 = New System.Windows.Forms.Button()
Me.cmdSyori_2 = New System.Windows.Forms.Button()
Me.cmdSyori_3 = New System.Windows.Forms.Button()
Me.cmdSyori_5 = New System.Windows.Forms.Button()
Me.cmdSyori_4 = New System.Windows.Forms.Button()
Me.lblHelp1_7 = New System.Windows.Forms.Label()
Me.lblHelp1_9 = New System.Windows.Forms.Label()
Me.lblHelp1_8 = New System.Windows.Forms.Label()
Me.lblHelp1_6 = New System.Windows.Forms.Label()
Me.lblHelp1_0 = New System.Windows.Forms.Label()
Me.lblHelp1_1 = New System.Windows.Forms.Label()
Me.lblHelp1_2 = New System.Windows.Forms.Label()
Me.lblHelp1_3 = New System.Windows.Forms.Label()
Me.lblHelp1_5 = New System.Windows.Forms.Label()
Me.lblHelp1_4 = New System.Windows.Forms.Label()
Me.cmdExit = New System.Windows.Forms.Button()
Me.dgView = New System.Windows.Forms.DataGridView()
Me.fraUtil.SuspendLayout()
CType(Me.dgView, System.ComponentModel.ISupportInitialize).BeginInit
Me.SuspendLayout
'
'fraUtil
'
Me.fraUtil.BackColor = System.Drawing.Color.Transparent
Me.fraUtil.Controls.Add(Me.lblHelp1_11)
Me.fraUtil.Controls.Add(Me.cmdSyori_11)
Me.fraUtil.Controls.Add(Me.cmdSyori_10)
Me.fraUtil.Controls.Add(Me.cmdSyori_9)
Me.fraUtil.Controls.Add(Me.cmdSyori_8)
Me.fraUtil.Controls.Add(Me.cmdSyori_6)
Me.fraUtil.Controls.Add(Me.cmdSyori_7)
Me.fraUtil.Controls.Add(Me.cmdSyori_0)
Me.fraUtil.Controls.Add(Me.cmdSyori_1)
Me.fraUtil.Controls.Add(Me.cmdSyori_2)
Me.fraUtil.Controls.Add(Me.cmdSyori_3)
Me.fraUtil.Controls.Add(Me.cmdSyori_5)
Me.fraUtil.Controls.Add(Me.cmdSyori_4)
Me.fraUtil.Controls.Add(Me.lblHelp1_7)
Me.fraUtil.Controls.Add(Me.lblHelp1_9)
Me.fraUtil.Controls.Add(Me.lblHelp1_8)
Me.fraUtil.Controls.Add(Me.lblHelp1_6)
Me.fraUtil.Controls.Add(Me.lblHelp1_0)
Me.fraUtil.Controls.Add(Me.lblHelp1_1)
Me.fraUtil.Controls.Add(Me.lblHelp1_2)
Me.fraUtil.Controls.Add(Me.lblHelp1_3)
Me.fraUtil.Controls.Add(Me.lblHelp1_5)
Me.fraUtil.Controls.Add(Me.lblHelp1_4)
Me.fraUtil.ForeColor = System.Drawing.SystemColors.ControlText
Me.fraUtil.Location = New System.Drawing.Point(124, 50)
Me.fraUtil.Name = "fraUtil"
Me.fraUtil.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.fraUtil.Size = New System.Drawing.Size(709, 550)
Me.fraUtil.TabIndex = 11
Me.fraUtil.TabStop = false
'
'lblHelp1_11
'
Me.lblHelp1_11.AutoSize = true
Me.lblHelp1_11.BackColor = System.Drawing.Color.Transparent
Me.lblHelp1_11.Cursor = System.Windows.Forms.Cursors.Default
Me.lblHelp1_11.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
Me.lblHelp1_11.ForeColor = System.Drawing.Color.Blue
Me.lblHelp1_11.Location = New System.Drawing.Point(299, 184)
Me.lblHelp1_11.Name = "lblHelp1_11"
Me.lblHelp1_11.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblHelp1_11.Size = New System.Drawing.Size(274, 15)
Me.lblHelp1_11.TabIndex = 23
Me.lblHelp1_11.Text = "プラン図に追記するコメントを登録します"
'
'cmdSyori_11
'
Me.cmdSyori_11.BackColor = System.Drawing.Color.Transparent
Me.cmdSyori_11.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdSyori_11.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
Me.cmdSyori_11.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdSyori_11.Location = New System.Drawing.Point(16, 170)
Me.cmdSyori_11.Name = "cmdSyori_11"
Me.cmdSyori_11.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdSyori_11.Size = New System.Drawing.Size(265, 41)
Me.cmdSyori_11.TabIndex = 3
Me.cmdSyori_11.Text = "プラン図用コメント登録"
Me.cmdSyori_11.UseVisualStyleBackColor = false
'
'cmdSyori_10
'
Me.cmdSyori_10.BackColor = System.Drawing.Color.Transparent
Me.cmdSyori_10.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdSyori_10.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
Me.cmdSyori_10.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdSyori_10.Location = New System.Drawing.Point(302, 497)
Me.cmdSyori_10.Name = "cmdSyori_10"
Me.cmdSyori_10.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdSyori_10.Size = New System.Drawing.Size(265, 41)
Me.cmdSyori_10.TabIndex = 11
Me.cmdSyori_10.Text = "部屋種による機種設定"
Me.cmdSyori_10.UseVisualStyleBackColor = false
Me.cmdSyori_10.Visible = false
'
'cmdSyori_9
'
Me.cmdSyori_9.BackColor = System.Drawing.Color.Transparent
Me.cmdSyori_9.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdSyori_9.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
Me.cmdSyori_9.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdSyori_9.Location = New System.Drawing.Point(302, 459)
Me.cmdSyori_9.Name = "cmdSyori_9"
Me.cmdSyori_9.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdSyori_9.Size = New System.Drawing.Size(265, 41)
Me.cmdSyori_9.TabIndex = 10
Me.cmdSyori_9.Text = "プラン図レイアウト設定"
Me.cmdSyori_9.UseVisualStyleBackColor = false
Me.cmdSyori_9.Visible = false
'
'cmdSyori_8
'
Me.cmdSyori_8.BackColor = System.Drawing.Color.Transparent
Me.cmdSyori_8.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdSyori_8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
Me.cmdSyori_8.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdSyori_8.Location = New System.Drawing.Point(16, 420)
Me.cmdSyori_8.Name = "cmdSyori_8"
Me.cmdSyori_8.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdSyori_8.Size = New System.Drawing.Size(265, 41)
Me.cmdSyori_8.TabIndex = 8
Me.cmdSyori_8.Text = "物件データ入出力"
Me.cmdSyori_8.UseVisualStyleBackColor = false
'
'cmdSyori_6
'
Me.cmdSyori_6.BackColor = System.Drawing.Color.Transparent
Me.cmdSyori_6.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdSyori_6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
Me.cmdSyori_6.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdSyori_6.Location = New System.Drawing.Point(16, 370)
Me.cmdSyori_6.Name = "cmdSyori_6"
Me.cmdSyori_6.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdSyori_6.Size = New System.Drawing.Size(265, 41)
Me.cmdSyori_6.TabIndex = 7
Me.cmdSyori_6.Text = "件名管理表出力"
Me.cmdSyori_6.UseVisualStyleBackColor = false
'
'cmdSyori_7
'
Me.cmdSyori_7.BackColor = System.Drawing.Color.Transparent
Me.cmdSyori_7.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdSyori_7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
Me.cmdSyori_7.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdSyori_7.Location = New System.Drawing.Point(16, 470)
Me.cmdSyori_7.Name = "cmdSyori_7"
Me.cmdSyori_7.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdSyori_7.Size = New System.Drawing.Size(265, 41)
Me.cmdSyori_7.TabIndex = 9
Me.cmdSyori_7.Text = "物件情報集計"
Me.cmdSyori_7.UseVisualStyleBackColor = false
'
'cmdSyori_0
'
Me.cmdSyori_0.BackColor = System.Drawing.Color.Transparent
Me.cmdSyori_0.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdSyori_0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
Me.cmdSyori_0.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdSyori_0.Location = New System.Drawing.Point(16, 20)
Me.cmdSyori_0.Name = "cmdSyori_0"
Me.cmdSyori_0.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdSyori_0.Size = New System.Drawing.Size(265, 41)
Me.cmdSyori_0.TabIndex = 0
Me.cmdSyori_0.Text = "会社名登録"
Me.cmdSyori_0.UseVisualStyleBackColor = false
'
'cmdSyori_1
'
Me.cmdSyori_1.BackColor = System.Drawing.Color.Transparent
Me.cmdSyori_1.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdSyori_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
Me.cmdSyori_1.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdSyori_1.Location = New System.Drawing.Point(16, 70)
Me.cmdSyori_1.Name = "cmdSyori_1"
Me.cmdSyori_1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdSyori_1.Size = New System.Drawing.Size(265, 41)
Me.cmdSyori_1.TabIndex = 1
Me.cmdSyori_1.Text = "見積表紙登録"
Me.cmdSyori_1.UseVisualStyleBackColor = false
'
'cmdSyori_2
'
Me.cmdSyori_2.BackColor = System.Drawing.Color.Transparent
Me.cmdSyori_2.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdSyori_2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
Me.cmdSyori_2.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdSyori_2.Location = New System.Drawing.Point(16, 120)
Me.cmdSyori_2.Name = "cmdSyori_2"
Me.cmdSyori_2.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdSyori_2.Size = New System.Drawing.Size(265, 41)
Me.cmdSyori_2.TabIndex = 2
Me.cmdSyori_2.Text = "換気計算書印刷設定"
Me.cmdSyori_2.UseVisualStyleBackColor = false
'
'cmdSyori_3
'
Me.cmdSyori_3.BackColor = System.Drawing.Color.Transparent
Me.cmdSyori_3.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdSyori_3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
Me.cmdSyori_3.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdSyori_3.Location = New System.Drawing.Point(16, 220)
Me.cmdSyori_3.Name = "cmdSyori_3"
Me.cmdSyori_3.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdSyori_3.Size = New System.Drawing.Size(265, 41)
Me.cmdSyori_3.TabIndex = 4
Me.cmdSyori_3.Text = "環境設定"
Me.cmdSyori_3.UseVisualStyleBackColor = false
'
'cmdSyori_5
'
Me.cmdSyori_5.BackColor = System.Drawing.Color.Transparent
Me.cmdSyori_5.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdSyori_5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
Me.cmdSyori_5.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdSyori_5.Location = New System.Drawing.Point(16, 320)
Me.cmdSyori_5.Name = "cmdSyori_5"
Me.cmdSyori_5.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdSyori_5.Size = New System.Drawing.Size(265, 41)
Me.cmdSyori_5.TabIndex = 6
Me.cmdSyori_5.Text = "ｼｽﾃﾑｱｯﾌﾟﾃﾞｰﾄ"
Me.cmdSyori_5.UseVisualStyleBackColor = false
'
'cmdSyori_4
'
Me.cmdSyori_4.BackColor = System.Drawing.Color.Transparent
Me.cmdSyori_4.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdSyori_4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 18!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
Me.cmdSyori_4.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdSyori_4.Location = New System.Drawing.Point(16, 270)
Me.cmdSyori_4.Name = "cmdSyori_4"
Me.cmdSyori_4.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdSyori_4.Size = New System.Drawing.Size(265, 41)
Me.cmdSyori_4.TabIndex = 5
Me.cmdSyori_4.Text = "各種ﾕｰｻﾞｰ設定値変更"
Me.cmdSyori_4.UseVisualStyleBackColor = false
'
'lblHelp1_7
'
Me.lblHelp1_7.AutoSize = true
Me.lblHelp1_7.BackColor = System.Drawing.Color.Transparent
Me.lblHelp1_7.Cursor = System.Windows.Forms.Cursors.Default
Me.lblHelp1_7.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
Me.lblHelp1_7.ForeColor = System.Drawing.Color.Blue
Me.lblHelp1_7.Location = New System.Drawing.Point(585, 510)
Me.lblHelp1_7.Name = "lblHelp1_7"
Me.lblHelp1_7.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblHelp1_7.Size = New System.Drawing.Size(346, 15)
Me.lblHelp1_7.TabIndex = 22
Me.lblHelp1_7.Text = "部屋種による排気ファンの選定機種を設定します。"
Me.lblHelp1_7.Visible = false
'
'lblHelp1_9
'
Me.lblHelp1_9.AutoSize = true
Me.lblHelp1_9.BackColor = System.Drawing.Color.Transparent
Me.lblHelp1_9.Cursor = System.Windows.Forms.Cursors.Default
Me.lblHelp1_9.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
Me.lblHelp1_9.ForeColor = System.Drawing.Color.Blue
Me.lblHelp1_9.Location = New System.Drawing.Point(585, 473)
Me.lblHelp1_9.Name = "lblHelp1_9"
Me.lblHelp1_9.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblHelp1_9.Size = New System.Drawing.Size(338, 15)
Me.lblHelp1_9.TabIndex = 21
Me.lblHelp1_9.Text = "申請用、客先用プラン図のレイアウトを設定します"
Me.lblHelp1_9.Visible = false
'
'lblHelp1_8
'
Me.lblHelp1_8.AutoSize = true
Me.lblHelp1_8.BackColor = System.Drawing.Color.Transparent
Me.lblHelp1_8.Cursor = System.Windows.Forms.Cursors.Default
Me.lblHelp1_8.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
Me.lblHelp1_8.ForeColor = System.Drawing.Color.Blue
Me.lblHelp1_8.Location = New System.Drawing.Point(299, 434)
Me.lblHelp1_8.Name = "lblHelp1_8"
Me.lblHelp1_8.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblHelp1_8.Size = New System.Drawing.Size(338, 15)
Me.lblHelp1_8.TabIndex = 20
Me.lblHelp1_8.Text = "物件データをE-mailでやりとりできる形式にします"
'
'lblHelp1_6
'
Me.lblHelp1_6.AutoSize = true
Me.lblHelp1_6.BackColor = System.Drawing.Color.Transparent
Me.lblHelp1_6.Cursor = System.Windows.Forms.Cursors.Default
Me.lblHelp1_6.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
Me.lblHelp1_6.ForeColor = System.Drawing.Color.Blue
Me.lblHelp1_6.Location = New System.Drawing.Point(299, 384)
Me.lblHelp1_6.Name = "lblHelp1_6"
Me.lblHelp1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblHelp1_6.Size = New System.Drawing.Size(323, 15)
Me.lblHelp1_6.TabIndex = 19
Me.lblHelp1_6.Text = "物件情報を集計し、Excelﾃﾞｰﾀとして出力します"
'
'lblHelp1_0
'
Me.lblHelp1_0.AutoSize = true
Me.lblHelp1_0.BackColor = System.Drawing.Color.Transparent
Me.lblHelp1_0.Cursor = System.Windows.Forms.Cursors.Default
Me.lblHelp1_0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
Me.lblHelp1_0.ForeColor = System.Drawing.Color.Blue
Me.lblHelp1_0.Location = New System.Drawing.Point(299, 34)
Me.lblHelp1_0.Name = "lblHelp1_0"
Me.lblHelp1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblHelp1_0.Size = New System.Drawing.Size(313, 15)
Me.lblHelp1_0.TabIndex = 17
Me.lblHelp1_0.Text = "見積書に印字される会社名の登録を行います"
'
'lblHelp1_1
'
Me.lblHelp1_1.AutoSize = true
Me.lblHelp1_1.BackColor = System.Drawing.Color.Transparent
Me.lblHelp1_1.Cursor = System.Windows.Forms.Cursors.Default
Me.lblHelp1_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
Me.lblHelp1_1.ForeColor = System.Drawing.Color.Blue
Me.lblHelp1_1.Location = New System.Drawing.Point(299, 84)
Me.lblHelp1_1.Name = "lblHelp1_1"
Me.lblHelp1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblHelp1_1.Size = New System.Drawing.Size(375, 15)
Me.lblHelp1_1.TabIndex = 16
Me.lblHelp1_1.Text = "見積書表紙に印字する内容（備考など）の編集をします"
'
'lblHelp1_2
'
Me.lblHelp1_2.AutoSize = true
Me.lblHelp1_2.BackColor = System.Drawing.Color.Transparent
Me.lblHelp1_2.Cursor = System.Windows.Forms.Cursors.Default
Me.lblHelp1_2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
Me.lblHelp1_2.ForeColor = System.Drawing.Color.Blue
Me.lblHelp1_2.Location = New System.Drawing.Point(299, 134)
Me.lblHelp1_2.Name = "lblHelp1_2"
Me.lblHelp1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblHelp1_2.Size = New System.Drawing.Size(375, 15)
Me.lblHelp1_2.TabIndex = 15
Me.lblHelp1_2.Text = "換気計算書に印字する内容（注記など）の編集をします"
'
'lblHelp1_3
'
Me.lblHelp1_3.AutoSize = true
Me.lblHelp1_3.BackColor = System.Drawing.Color.Transparent
Me.lblHelp1_3.Cursor = System.Windows.Forms.Cursors.Default
Me.lblHelp1_3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
Me.lblHelp1_3.ForeColor = System.Drawing.Color.Blue
Me.lblHelp1_3.Location = New System.Drawing.Point(299, 234)
Me.lblHelp1_3.Name = "lblHelp1_3"
Me.lblHelp1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblHelp1_3.Size = New System.Drawing.Size(238, 15)
Me.lblHelp1_3.TabIndex = 14
Me.lblHelp1_3.Text = "件名ﾃﾞｰﾀ保存先等の設定をします"
'
'lblHelp1_5
'
Me.lblHelp1_5.AutoSize = true
Me.lblHelp1_5.BackColor = System.Drawing.Color.Transparent
Me.lblHelp1_5.Cursor = System.Windows.Forms.Cursors.Default
Me.lblHelp1_5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
Me.lblHelp1_5.ForeColor = System.Drawing.Color.Blue
Me.lblHelp1_5.Location = New System.Drawing.Point(299, 334)
Me.lblHelp1_5.Name = "lblHelp1_5"
Me.lblHelp1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblHelp1_5.Size = New System.Drawing.Size(319, 15)
Me.lblHelp1_5.TabIndex = 12
Me.lblHelp1_5.Text = "換気プラン支援ソフト・データの更新を行います"
'
'lblHelp1_4
'
Me.lblHelp1_4.AutoSize = true
Me.lblHelp1_4.BackColor = System.Drawing.Color.Transparent
Me.lblHelp1_4.Cursor = System.Windows.Forms.Cursors.Default
Me.lblHelp1_4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128,Byte))
Me.lblHelp1_4.ForeColor = System.Drawing.Color.Blue
Me.lblHelp1_4.Location = New System.Drawing.Point(299, 278)
Me.lblHelp1_4.Name = "lblHelp1_4"
Me.lblHelp1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.lblHelp1_4.Size = New System.Drawing.Size(349, 30)
Me.lblHelp1_4.TabIndex = 13
Me.lblHelp1_4.Text = "系統(階数)名称、電気代、消費税率、面積・気積の"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"まるめ方法などを設定します"
'
'cmdExit
'
Me.cmdExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer), CType(CType(224,Byte),Integer))
Me.cmdExit.Cursor = System.Windows.Forms.Cursors.Default
Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
Me.cmdExit.ForeColor = System.Drawing.SystemColors.ControlText
Me.cmdExit.Location = New System.Drawing.Point(847, 626)
Me.cmdExit.Name = "cmdExit"
Me.cmdExit.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.cmdExit.Size = New System.Drawing.Size(73, 33)
Me.cmdExit.TabIndex = 12
Me.cmdExit.Text = "閉じる"
Me.cmdExit.UseVisualStyleBackColor = false
'
'dgView
'
Me.dgView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
Me.dgView.Location = New System.Drawing.Point(867, 12)
Me.dgView.Name = "dgView"
Me.dgView.RowTemplate.Height = 21
Me.dgView.Size = New System.Drawing.Size(63, 18)
Me.dgView.TabIndex = 16
Me.dgView.Visible = false
'
'frmMain
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 12!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.BackColor = System.Drawing.SystemColors.Control
Me.BackgroundImage = My.Resources.Resources.BackStoneLight
Me.ClientSize = New System.Drawing.Size(952, 686)
Me.Controls.Add(Me.dgView)
Me.Controls.Add(Me.cmdExit)
Me.Controls.Add(Me.fraUtil)
Me.Cursor = System.Windows.Forms.Cursors.Default
Me.Location = New System.Drawing.Point(4, 23)
Me.MaximizeBox = false
Me.Name = "frmMain"
Me.RightToLeft = System.Windows.Forms.RightToLeft.No
Me.Text = "V-upⅢ いい換気プラン－補助機能"
Me.fraUtil.ResumeLayout(false)
Me.fraUtil.PerformLayout
CType(Me.dgView,System.ComponentModel.ISupportInitialize).EndInit
Me.ResumeLayout(false)

End Sub
	Public WithEvents cmdExit As System.Windows.Forms.Button
	Public WithEvents lblHelp1_11 As System.Windows.Forms.Label
	Public WithEvents cmdSyori_11 As System.Windows.Forms.Button
	Friend WithEvents dgView As System.Windows.Forms.DataGridView
#End Region 
End Class
