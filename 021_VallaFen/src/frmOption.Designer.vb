<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmOption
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
    Public WithEvents cmdExit As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.cmdExit = New System.Windows.Forms.Button
		Me.cmdOK = New System.Windows.Forms.Button
		Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
		Me.fraINISet1 = New System.Windows.Forms.Panel
		Me.lblTitle_1 = New System.Windows.Forms.Label
		Me.cmdData = New System.Windows.Forms.Button
		Me.D_In1 = New System.Windows.Forms.TextBox
		Me.lblStatic1 = New System.Windows.Forms.Label
		Me.lblComent_1 = New System.Windows.Forms.Label
		Me.fraINISet3 = New System.Windows.Forms.Panel
		Me.lblTitle_3 = New System.Windows.Forms.Label
		Me.D_In3 = New System.Windows.Forms.TextBox
		Me.cmdPict = New System.Windows.Forms.Button
		Me.lblComent_3 = New System.Windows.Forms.Label
		Me.lblStatic3 = New System.Windows.Forms.Label
		Me.fraINISet5 = New System.Windows.Forms.Panel
		Me.D_In5 = New System.Windows.Forms.TextBox
		Me.cmdEcoOut = New System.Windows.Forms.Button
		Me.lblComent_5 = New System.Windows.Forms.Label
		Me.lblStatic5 = New System.Windows.Forms.Label
		Me.lblTitle_5 = New System.Windows.Forms.Label
		Me.fraINISet4 = New System.Windows.Forms.Panel
		Me.lblTitle_4 = New System.Windows.Forms.Label
		Me.cmdEcoIn = New System.Windows.Forms.Button
		Me.D_In4 = New System.Windows.Forms.TextBox
		Me.lblStatic4 = New System.Windows.Forms.Label
		Me.lblComent_4 = New System.Windows.Forms.Label
		Me.fraINISet2 = New System.Windows.Forms.Panel
		Me.lblTitle_2 = New System.Windows.Forms.Label
		Me.D_In2 = New System.Windows.Forms.TextBox
		Me.cmdPQ = New System.Windows.Forms.Button
		Me.lblComent_2 = New System.Windows.Forms.Label
		Me.lblStatic2 = New System.Windows.Forms.Label
		Me.fraINISet1.SuspendLayout()
		Me.fraINISet3.SuspendLayout()
		Me.fraINISet5.SuspendLayout()
		Me.fraINISet4.SuspendLayout()
		Me.fraINISet2.SuspendLayout()
		Me.SuspendLayout()
		'
		'cmdExit
		'
		Me.cmdExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.cmdExit.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdExit.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cmdExit.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdExit.Location = New System.Drawing.Point(479, 671)
		Me.cmdExit.Name = "cmdExit"
		Me.cmdExit.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdExit.Size = New System.Drawing.Size(81, 25)
		Me.cmdExit.TabIndex = 17
		Me.cmdExit.Text = "ｷｬﾝｾﾙ"
		Me.cmdExit.UseVisualStyleBackColor = False
		'
		'cmdOK
		'
		Me.cmdOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdOK.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdOK.Location = New System.Drawing.Point(375, 671)
		Me.cmdOK.Name = "cmdOK"
		Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdOK.Size = New System.Drawing.Size(81, 25)
		Me.cmdOK.TabIndex = 16
		Me.cmdOK.Text = "OK"
		Me.cmdOK.UseVisualStyleBackColor = False
		'
		'fraINISet1
		'
		Me.fraINISet1.BackColor = System.Drawing.Color.Transparent
		Me.fraINISet1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.fraINISet1.Controls.Add(Me.lblTitle_1)
		Me.fraINISet1.Controls.Add(Me.cmdData)
		Me.fraINISet1.Controls.Add(Me.D_In1)
		Me.fraINISet1.Controls.Add(Me.lblStatic1)
		Me.fraINISet1.Controls.Add(Me.lblComent_1)
		Me.fraINISet1.Location = New System.Drawing.Point(17, 25)
		Me.fraINISet1.Name = "fraINISet1"
		Me.fraINISet1.Size = New System.Drawing.Size(543, 114)
		Me.fraINISet1.TabIndex = 1
		'
		'lblTitle_1
		'
		Me.lblTitle_1.AutoSize = True
		Me.lblTitle_1.Location = New System.Drawing.Point(10, 15)
		Me.lblTitle_1.Name = "lblTitle_1"
		Me.lblTitle_1.Size = New System.Drawing.Size(117, 13)
		Me.lblTitle_1.TabIndex = 13
		Me.lblTitle_1.Text = "【件名データ保存先】"
		'
		'cmdData
		'
		Me.cmdData.AutoSize = True
		Me.cmdData.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.cmdData.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdData.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdData.Location = New System.Drawing.Point(477, 67)
		Me.cmdData.Name = "cmdData"
		Me.cmdData.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdData.Size = New System.Drawing.Size(49, 25)
		Me.cmdData.TabIndex = 3
		Me.cmdData.Text = "参照"
		Me.cmdData.UseVisualStyleBackColor = False
		'
		'D_In1
		'
		Me.D_In1.AcceptsReturn = True
		Me.D_In1.BackColor = System.Drawing.SystemColors.Window
		Me.D_In1.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.D_In1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.D_In1.ImeMode = System.Windows.Forms.ImeMode.Off
		Me.D_In1.Location = New System.Drawing.Point(142, 70)
		Me.D_In1.MaxLength = 0
		Me.D_In1.Name = "D_In1"
		Me.D_In1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.D_In1.Size = New System.Drawing.Size(329, 20)
		Me.D_In1.TabIndex = 2
		Me.D_In1.TabStop = False
		'
		'lblStatic1
		'
		Me.lblStatic1.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblStatic1.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStatic1.Location = New System.Drawing.Point(3, 67)
		Me.lblStatic1.Name = "lblStatic1"
		Me.lblStatic1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatic1.Size = New System.Drawing.Size(140, 25)
		Me.lblStatic1.TabIndex = 12
		Me.lblStatic1.Text = "保存先ﾄﾞﾗｲﾌﾞ名："
		Me.lblStatic1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'lblComent_1
		'
		Me.lblComent_1.BackColor = System.Drawing.Color.Transparent
		Me.lblComent_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblComent_1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblComent_1.ForeColor = System.Drawing.Color.Blue
		Me.lblComent_1.Location = New System.Drawing.Point(40, 32)
		Me.lblComent_1.Name = "lblComent_1"
		Me.lblComent_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblComent_1.Size = New System.Drawing.Size(433, 20)
		Me.lblComent_1.TabIndex = 11
		Me.lblComent_1.Text = "件名データを保存するフォルダを指定して下さい。"
		'
		'fraINISet3
		'
		Me.fraINISet3.BackColor = System.Drawing.Color.Transparent
		Me.fraINISet3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.fraINISet3.Controls.Add(Me.lblTitle_3)
		Me.fraINISet3.Controls.Add(Me.D_In3)
		Me.fraINISet3.Controls.Add(Me.cmdPict)
		Me.fraINISet3.Controls.Add(Me.lblComent_3)
		Me.fraINISet3.Controls.Add(Me.lblStatic3)
		Me.fraINISet3.Location = New System.Drawing.Point(17, 285)
		Me.fraINISet3.Name = "fraINISet3"
		Me.fraINISet3.Size = New System.Drawing.Size(543, 114)
		Me.fraINISet3.TabIndex = 7
		'
		'lblTitle_3
		'
		Me.lblTitle_3.AutoSize = True
		Me.lblTitle_3.Location = New System.Drawing.Point(10, 15)
		Me.lblTitle_3.Name = "lblTitle_3"
		Me.lblTitle_3.Size = New System.Drawing.Size(143, 13)
		Me.lblTitle_3.TabIndex = 16
		Me.lblTitle_3.Text = "【商品写真データ保存先】"
		'
		'D_In3
		'
		Me.D_In3.AcceptsReturn = True
		Me.D_In3.BackColor = System.Drawing.SystemColors.Window
		Me.D_In3.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.D_In3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.D_In3.ImeMode = System.Windows.Forms.ImeMode.Off
		Me.D_In3.Location = New System.Drawing.Point(142, 70)
		Me.D_In3.MaxLength = 0
		Me.D_In3.Name = "D_In3"
		Me.D_In3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.D_In3.Size = New System.Drawing.Size(329, 20)
		Me.D_In3.TabIndex = 8
		Me.D_In3.TabStop = False
		'
		'cmdPict
		'
		Me.cmdPict.AutoSize = True
		Me.cmdPict.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.cmdPict.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPict.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPict.Location = New System.Drawing.Point(477, 67)
		Me.cmdPict.Name = "cmdPict"
		Me.cmdPict.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPict.Size = New System.Drawing.Size(49, 25)
		Me.cmdPict.TabIndex = 9
		Me.cmdPict.Text = "参照"
		Me.cmdPict.UseVisualStyleBackColor = False
		'
		'lblComent_3
		'
		Me.lblComent_3.BackColor = System.Drawing.Color.Transparent
		Me.lblComent_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblComent_3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblComent_3.ForeColor = System.Drawing.Color.Blue
		Me.lblComent_3.Location = New System.Drawing.Point(40, 32)
		Me.lblComent_3.Name = "lblComent_3"
		Me.lblComent_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblComent_3.Size = New System.Drawing.Size(433, 40)
		Me.lblComent_3.TabIndex = 15
		Me.lblComent_3.Text = "商品写真データの保存先フォルダを指定して下さい。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　（Webからの取得データ）"
		'
		'lblStatic3
		'
		Me.lblStatic3.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblStatic3.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStatic3.Location = New System.Drawing.Point(3, 73)
		Me.lblStatic3.Name = "lblStatic3"
		Me.lblStatic3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatic3.Size = New System.Drawing.Size(140, 25)
		Me.lblStatic3.TabIndex = 14
		Me.lblStatic3.Text = "保存先ﾄﾞﾗｲﾌﾞ名："
		Me.lblStatic3.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'fraINISet5
		'
		Me.fraINISet5.BackColor = System.Drawing.Color.Transparent
		Me.fraINISet5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.fraINISet5.Controls.Add(Me.D_In5)
		Me.fraINISet5.Controls.Add(Me.cmdEcoOut)
		Me.fraINISet5.Controls.Add(Me.lblComent_5)
		Me.fraINISet5.Controls.Add(Me.lblStatic5)
		Me.fraINISet5.Controls.Add(Me.lblTitle_5)
		Me.fraINISet5.Location = New System.Drawing.Point(17, 545)
		Me.fraINISet5.Name = "fraINISet5"
		Me.fraINISet5.Size = New System.Drawing.Size(543, 114)
		Me.fraINISet5.TabIndex = 13
		'
		'D_In5
		'
		Me.D_In5.AcceptsReturn = True
		Me.D_In5.BackColor = System.Drawing.SystemColors.Window
		Me.D_In5.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.D_In5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.D_In5.ImeMode = System.Windows.Forms.ImeMode.Off
		Me.D_In5.Location = New System.Drawing.Point(142, 70)
		Me.D_In5.MaxLength = 0
		Me.D_In5.Name = "D_In5"
		Me.D_In5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.D_In5.Size = New System.Drawing.Size(329, 20)
		Me.D_In5.TabIndex = 14
		Me.D_In5.TabStop = False
		'
		'cmdEcoOut
		'
		Me.cmdEcoOut.AutoSize = True
		Me.cmdEcoOut.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.cmdEcoOut.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEcoOut.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdEcoOut.Location = New System.Drawing.Point(476, 67)
		Me.cmdEcoOut.Name = "cmdEcoOut"
		Me.cmdEcoOut.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEcoOut.Size = New System.Drawing.Size(49, 25)
		Me.cmdEcoOut.TabIndex = 15
		Me.cmdEcoOut.Text = "参照"
		Me.cmdEcoOut.UseVisualStyleBackColor = False
		'
		'lblComent_5
		'
		Me.lblComent_5.BackColor = System.Drawing.Color.Transparent
		Me.lblComent_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblComent_5.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblComent_5.ForeColor = System.Drawing.Color.Blue
		Me.lblComent_5.Location = New System.Drawing.Point(40, 32)
		Me.lblComent_5.Name = "lblComent_5"
		Me.lblComent_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblComent_5.Size = New System.Drawing.Size(433, 20)
		Me.lblComent_5.TabIndex = 26
		Me.lblComent_5.Text = "見積情報データの出力先フォルダを指定して下さい。"
		'
		'lblStatic5
		'
		Me.lblStatic5.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic5.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic5.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblStatic5.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStatic5.Location = New System.Drawing.Point(3, 73)
		Me.lblStatic5.Name = "lblStatic5"
		Me.lblStatic5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatic5.Size = New System.Drawing.Size(140, 25)
		Me.lblStatic5.TabIndex = 25
		Me.lblStatic5.Text = "出力先ﾄﾞﾗｲﾌﾞ名："
		Me.lblStatic5.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblTitle_5
		'
		Me.lblTitle_5.AutoSize = True
		Me.lblTitle_5.Location = New System.Drawing.Point(10, 15)
		Me.lblTitle_5.Name = "lblTitle_5"
		Me.lblTitle_5.Size = New System.Drawing.Size(143, 13)
		Me.lblTitle_5.TabIndex = 22
		Me.lblTitle_5.Text = "【見積情報データ出力先】"
		'
		'fraINISet4
		'
		Me.fraINISet4.BackColor = System.Drawing.Color.Transparent
		Me.fraINISet4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.fraINISet4.Controls.Add(Me.lblTitle_4)
		Me.fraINISet4.Controls.Add(Me.cmdEcoIn)
		Me.fraINISet4.Controls.Add(Me.D_In4)
		Me.fraINISet4.Controls.Add(Me.lblStatic4)
		Me.fraINISet4.Controls.Add(Me.lblComent_4)
		Me.fraINISet4.Location = New System.Drawing.Point(17, 415)
		Me.fraINISet4.Name = "fraINISet4"
		Me.fraINISet4.Size = New System.Drawing.Size(543, 114)
		Me.fraINISet4.TabIndex = 10
		'
		'lblTitle_4
		'
		Me.lblTitle_4.AutoSize = True
		Me.lblTitle_4.Location = New System.Drawing.Point(10, 15)
		Me.lblTitle_4.Name = "lblTitle_4"
		Me.lblTitle_4.Size = New System.Drawing.Size(137, 13)
		Me.lblTitle_4.TabIndex = 21
		Me.lblTitle_4.Text = "【物件情報CSV読込先】"
		'
		'cmdEcoIn
		'
		Me.cmdEcoIn.AutoSize = True
		Me.cmdEcoIn.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.cmdEcoIn.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdEcoIn.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdEcoIn.Location = New System.Drawing.Point(477, 67)
		Me.cmdEcoIn.Name = "cmdEcoIn"
		Me.cmdEcoIn.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdEcoIn.Size = New System.Drawing.Size(49, 25)
		Me.cmdEcoIn.TabIndex = 12
		Me.cmdEcoIn.Text = "参照"
		Me.cmdEcoIn.UseVisualStyleBackColor = False
		'
		'D_In4
		'
		Me.D_In4.AcceptsReturn = True
		Me.D_In4.BackColor = System.Drawing.SystemColors.Window
		Me.D_In4.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.D_In4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.D_In4.ImeMode = System.Windows.Forms.ImeMode.Off
		Me.D_In4.Location = New System.Drawing.Point(142, 70)
		Me.D_In4.MaxLength = 0
		Me.D_In4.Name = "D_In4"
		Me.D_In4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.D_In4.Size = New System.Drawing.Size(329, 20)
		Me.D_In4.TabIndex = 11
		Me.D_In4.TabStop = False
		'
		'lblStatic4
		'
		Me.lblStatic4.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic4.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblStatic4.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStatic4.Location = New System.Drawing.Point(3, 73)
		Me.lblStatic4.Name = "lblStatic4"
		Me.lblStatic4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatic4.Size = New System.Drawing.Size(140, 25)
		Me.lblStatic4.TabIndex = 20
		Me.lblStatic4.Text = "読込先ﾄﾞﾗｲﾌﾞ名："
		Me.lblStatic4.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'lblComent_4
		'
		Me.lblComent_4.BackColor = System.Drawing.Color.Transparent
		Me.lblComent_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblComent_4.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblComent_4.ForeColor = System.Drawing.Color.Blue
		Me.lblComent_4.Location = New System.Drawing.Point(40, 32)
		Me.lblComent_4.Name = "lblComent_4"
		Me.lblComent_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblComent_4.Size = New System.Drawing.Size(480, 20)
		Me.lblComent_4.TabIndex = 19
		Me.lblComent_4.Text = "物件情報CSVデータの読込み先フォルダを指定して下さい。"
		'
		'fraINISet2
		'
		Me.fraINISet2.BackColor = System.Drawing.Color.Transparent
		Me.fraINISet2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.fraINISet2.Controls.Add(Me.lblTitle_2)
		Me.fraINISet2.Controls.Add(Me.D_In2)
		Me.fraINISet2.Controls.Add(Me.cmdPQ)
		Me.fraINISet2.Controls.Add(Me.lblComent_2)
		Me.fraINISet2.Controls.Add(Me.lblStatic2)
		Me.fraINISet2.Location = New System.Drawing.Point(17, 155)
		Me.fraINISet2.Name = "fraINISet2"
		Me.fraINISet2.Size = New System.Drawing.Size(543, 114)
		Me.fraINISet2.TabIndex = 4
		'
		'lblTitle_2
		'
		Me.lblTitle_2.AutoSize = True
		Me.lblTitle_2.Location = New System.Drawing.Point(10, 15)
		Me.lblTitle_2.Name = "lblTitle_2"
		Me.lblTitle_2.Size = New System.Drawing.Size(145, 13)
		Me.lblTitle_2.TabIndex = 16
		Me.lblTitle_2.Text = "【PQ画像ﾌｧｲﾙ読込み先】"
		'
		'D_In2
		'
		Me.D_In2.AcceptsReturn = True
		Me.D_In2.BackColor = System.Drawing.SystemColors.Window
		Me.D_In2.Cursor = System.Windows.Forms.Cursors.IBeam
		Me.D_In2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.D_In2.ImeMode = System.Windows.Forms.ImeMode.Off
		Me.D_In2.Location = New System.Drawing.Point(142, 70)
		Me.D_In2.MaxLength = 0
		Me.D_In2.Name = "D_In2"
		Me.D_In2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.D_In2.Size = New System.Drawing.Size(329, 20)
		Me.D_In2.TabIndex = 5
		Me.D_In2.TabStop = False
		'
		'cmdPQ
		'
		Me.cmdPQ.AutoSize = True
		Me.cmdPQ.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
		Me.cmdPQ.Cursor = System.Windows.Forms.Cursors.Default
		Me.cmdPQ.ForeColor = System.Drawing.SystemColors.ControlText
		Me.cmdPQ.Location = New System.Drawing.Point(477, 67)
		Me.cmdPQ.Name = "cmdPQ"
		Me.cmdPQ.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.cmdPQ.Size = New System.Drawing.Size(49, 25)
		Me.cmdPQ.TabIndex = 6
		Me.cmdPQ.Text = "参照"
		Me.cmdPQ.UseVisualStyleBackColor = False
		'
		'lblComent_2
		'
		Me.lblComent_2.BackColor = System.Drawing.Color.Transparent
		Me.lblComent_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblComent_2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblComent_2.ForeColor = System.Drawing.Color.Blue
		Me.lblComent_2.Location = New System.Drawing.Point(40, 32)
		Me.lblComent_2.Name = "lblComent_2"
		Me.lblComent_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblComent_2.Size = New System.Drawing.Size(433, 20)
		Me.lblComent_2.TabIndex = 15
		Me.lblComent_2.Text = "PQ画像ﾌｧｲﾙの読込み先フォルダを指定して下さい。"
		'
		'lblStatic2
		'
		Me.lblStatic2.BackColor = System.Drawing.Color.Transparent
		Me.lblStatic2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lblStatic2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.lblStatic2.ForeColor = System.Drawing.SystemColors.ControlText
		Me.lblStatic2.Location = New System.Drawing.Point(3, 73)
		Me.lblStatic2.Name = "lblStatic2"
		Me.lblStatic2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lblStatic2.Size = New System.Drawing.Size(140, 25)
		Me.lblStatic2.TabIndex = 14
		Me.lblStatic2.Text = "読込先ﾄﾞﾗｲﾌﾞ名："
		Me.lblStatic2.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'frmOption
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.AliceBlue
		Me.ClientSize = New System.Drawing.Size(584, 708)
		Me.Controls.Add(Me.fraINISet2)
		Me.Controls.Add(Me.fraINISet4)
		Me.Controls.Add(Me.fraINISet5)
		Me.Controls.Add(Me.fraINISet3)
		Me.Controls.Add(Me.fraINISet1)
		Me.Controls.Add(Me.cmdExit)
		Me.Controls.Add(Me.cmdOK)
		Me.Cursor = System.Windows.Forms.Cursors.Default
		Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Location = New System.Drawing.Point(184, 250)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmOption"
		Me.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "環境設定"
		Me.fraINISet1.ResumeLayout(False)
		Me.fraINISet1.PerformLayout()
		Me.fraINISet3.ResumeLayout(False)
		Me.fraINISet3.PerformLayout()
		Me.fraINISet5.ResumeLayout(False)
		Me.fraINISet5.PerformLayout()
		Me.fraINISet4.ResumeLayout(False)
		Me.fraINISet4.PerformLayout()
		Me.fraINISet2.ResumeLayout(False)
		Me.fraINISet2.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
	Friend WithEvents fraINISet3 As System.Windows.Forms.Panel
	Friend WithEvents fraINISet1 As System.Windows.Forms.Panel
	Friend WithEvents lblTitle_1 As System.Windows.Forms.Label
	Public WithEvents cmdData As System.Windows.Forms.Button
	Public WithEvents D_In1 As System.Windows.Forms.TextBox
	Public WithEvents lblStatic1 As System.Windows.Forms.Label
	Public WithEvents lblComent_1 As System.Windows.Forms.Label
	Friend WithEvents lblTitle_3 As System.Windows.Forms.Label
	Public WithEvents D_In3 As System.Windows.Forms.TextBox
	Public WithEvents cmdPict As System.Windows.Forms.Button
	Public WithEvents lblComent_3 As System.Windows.Forms.Label
	Public WithEvents lblStatic3 As System.Windows.Forms.Label
	Friend WithEvents fraINISet5 As System.Windows.Forms.Panel
	Friend WithEvents lblTitle_5 As System.Windows.Forms.Label
	Friend WithEvents fraINISet4 As System.Windows.Forms.Panel
	Friend WithEvents lblTitle_4 As System.Windows.Forms.Label
	Public WithEvents cmdEcoIn As System.Windows.Forms.Button
	Public WithEvents D_In4 As System.Windows.Forms.TextBox
	Public WithEvents lblStatic4 As System.Windows.Forms.Label
	Public WithEvents lblComent_4 As System.Windows.Forms.Label
	Public WithEvents D_In5 As System.Windows.Forms.TextBox
	Public WithEvents cmdEcoOut As System.Windows.Forms.Button
	Public WithEvents lblComent_5 As System.Windows.Forms.Label
	Public WithEvents lblStatic5 As System.Windows.Forms.Label
	Friend WithEvents fraINISet2 As System.Windows.Forms.Panel
	Friend WithEvents lblTitle_2 As System.Windows.Forms.Label
	Public WithEvents D_In2 As System.Windows.Forms.TextBox
	Public WithEvents cmdPQ As System.Windows.Forms.Button
	Public WithEvents lblComent_2 As System.Windows.Forms.Label
	Public WithEvents lblStatic2 As System.Windows.Forms.Label
#End Region
End Class
