Partial Class frmDuctMitu
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "

    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()

        Me.lstN5_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN5_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN5_ID_4.ItemHeight = 12
        Me.lstN5_ID_4.Location = New System.Drawing.Point(12, 288)
        Me.lstN5_ID_4.Name = "lstN5_ID_4"
        Me.lstN5_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN5_ID_4.Size = New System.Drawing.Size(41, 40)
        Me.lstN5_ID_4.TabIndex = 442
        Me.lstN5_ID_4.Visible = False
        '
        'lstN5_ID_5
        '
        Me.lstN5_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN5_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN5_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN5_ID_5.ItemHeight = 12
        Me.lstN5_ID_5.Location = New System.Drawing.Point(12, 298)
        Me.lstN5_ID_5.Name = "lstN5_ID_5"
        Me.lstN5_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN5_ID_5.Size = New System.Drawing.Size(41, 40)
        Me.lstN5_ID_5.TabIndex = 442
        Me.lstN5_ID_5.Visible = False
        '
        'lstN5_ID_6
        '
        Me.lstN5_ID_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN5_ID_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN5_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN5_ID_6.ItemHeight = 12
        Me.lstN5_ID_6.Location = New System.Drawing.Point(12, 308)
        Me.lstN5_ID_6.Name = "lstN5_ID_6"
        Me.lstN5_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN5_ID_6.Size = New System.Drawing.Size(41, 40)
        Me.lstN5_ID_6.TabIndex = 442
        Me.lstN5_ID_6.Visible = False
        '
        'lstN5_ID_7
        '
        Me.lstN5_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN5_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN5_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN5_ID_7.ItemHeight = 12
        Me.lstN5_ID_7.Location = New System.Drawing.Point(12, 318)
        Me.lstN5_ID_7.Name = "lstN5_ID_7"
        Me.lstN5_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN5_ID_7.Size = New System.Drawing.Size(41, 40)
        Me.lstN5_ID_7.TabIndex = 442
        Me.lstN5_ID_7.Visible = False
        '
        'lstN5_0
        '
        Me.lstN5_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN5_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN5_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN5_0.ItemHeight = 12
        Me.lstN5_0.Location = New System.Drawing.Point(22, 248)
        Me.lstN5_0.Name = "lstN5_0"
        Me.lstN5_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN5_0.Size = New System.Drawing.Size(41, 40)
        Me.lstN5_0.TabIndex = 442
        Me.lstN5_0.Visible = False
        '
        'lstN5_1
        '
        Me.lstN5_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN5_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN5_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN5_1.ItemHeight = 12
        Me.lstN5_1.Location = New System.Drawing.Point(22, 258)
        Me.lstN5_1.Name = "lstN5_1"
        Me.lstN5_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN5_1.Size = New System.Drawing.Size(41, 40)
        Me.lstN5_1.TabIndex = 442
        Me.lstN5_1.Visible = False
        '
        'lstN5_2
        '
        Me.lstN5_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN5_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN5_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN5_2.ItemHeight = 12
        Me.lstN5_2.Location = New System.Drawing.Point(22, 268)
        Me.lstN5_2.Name = "lstN5_2"
        Me.lstN5_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN5_2.Size = New System.Drawing.Size(41, 40)
        Me.lstN5_2.TabIndex = 442
        Me.lstN5_2.Visible = False
        '
        'lstN5_3
        '
        Me.lstN5_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN5_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN5_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN5_3.ItemHeight = 12
        Me.lstN5_3.Location = New System.Drawing.Point(22, 278)
        Me.lstN5_3.Name = "lstN5_3"
        Me.lstN5_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN5_3.Size = New System.Drawing.Size(41, 40)
        Me.lstN5_3.TabIndex = 442
        Me.lstN5_3.Visible = False
        '
        'lstN5_4
        '
        Me.lstN5_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN5_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN5_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN5_4.ItemHeight = 12
        Me.lstN5_4.Location = New System.Drawing.Point(22, 288)
        Me.lstN5_4.Name = "lstN5_4"
        Me.lstN5_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN5_4.Size = New System.Drawing.Size(41, 40)
        Me.lstN5_4.TabIndex = 442
        Me.lstN5_4.Visible = False
        '
        'lstN5_5
        '
        Me.lstN5_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN5_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN5_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN5_5.ItemHeight = 12
        Me.lstN5_5.Location = New System.Drawing.Point(22, 298)
        Me.lstN5_5.Name = "lstN5_5"
        Me.lstN5_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN5_5.Size = New System.Drawing.Size(41, 40)
        Me.lstN5_5.TabIndex = 442
        Me.lstN5_5.Visible = False
        '
        'lstN5_6
        '
        Me.lstN5_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN5_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN5_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN5_6.ItemHeight = 12
        Me.lstN5_6.Location = New System.Drawing.Point(22, 308)
        Me.lstN5_6.Name = "lstN5_6"
        Me.lstN5_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN5_6.Size = New System.Drawing.Size(41, 40)
        Me.lstN5_6.TabIndex = 442
        Me.lstN5_6.Visible = False
        '
        'lstN5_7
        '
        Me.lstN5_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN5_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN5_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN5_7.ItemHeight = 12
        Me.lstN5_7.Location = New System.Drawing.Point(22, 318)
        Me.lstN5_7.Name = "lstN5_7"
        Me.lstN5_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN5_7.Size = New System.Drawing.Size(41, 40)
        Me.lstN5_7.TabIndex = 442
        Me.lstN5_7.Visible = False
        '
        'lstN6_ID_0
        '
        Me.lstN6_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN6_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN6_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN6_ID_0.ItemHeight = 12
        Me.lstN6_ID_0.Location = New System.Drawing.Point(32, 248)
        Me.lstN6_ID_0.Name = "lstN6_ID_0"
        Me.lstN6_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN6_ID_0.Size = New System.Drawing.Size(41, 40)
        Me.lstN6_ID_0.TabIndex = 442
        Me.lstN6_ID_0.Visible = False
        '
        'lstN6_ID_1
        '
        Me.lstN6_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN6_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN6_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN6_ID_1.ItemHeight = 12
        Me.lstN6_ID_1.Location = New System.Drawing.Point(32, 258)
        Me.lstN6_ID_1.Name = "lstN6_ID_1"
        Me.lstN6_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN6_ID_1.Size = New System.Drawing.Size(41, 40)
        Me.lstN6_ID_1.TabIndex = 442
        Me.lstN6_ID_1.Visible = False
        '
        'lstN6_ID_2
        '
        Me.lstN6_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN6_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN6_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN6_ID_2.ItemHeight = 12
        Me.lstN6_ID_2.Location = New System.Drawing.Point(32, 268)
        Me.lstN6_ID_2.Name = "lstN6_ID_2"
        Me.lstN6_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN6_ID_2.Size = New System.Drawing.Size(41, 40)
        Me.lstN6_ID_2.TabIndex = 442
        Me.lstN6_ID_2.Visible = False
        '
        'lstN6_ID_3
        '
        Me.lstN6_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN6_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN6_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN6_ID_3.ItemHeight = 12
        Me.lstN6_ID_3.Location = New System.Drawing.Point(32, 278)
        Me.lstN6_ID_3.Name = "lstN6_ID_3"
        Me.lstN6_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN6_ID_3.Size = New System.Drawing.Size(41, 40)
        Me.lstN6_ID_3.TabIndex = 442
        Me.lstN6_ID_3.Visible = False
        '
        'lstN6_ID_4
        '
        Me.lstN6_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN6_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN6_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN6_ID_4.ItemHeight = 12
        Me.lstN6_ID_4.Location = New System.Drawing.Point(32, 288)
        Me.lstN6_ID_4.Name = "lstN6_ID_4"
        Me.lstN6_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN6_ID_4.Size = New System.Drawing.Size(41, 40)
        Me.lstN6_ID_4.TabIndex = 442
        Me.lstN6_ID_4.Visible = False
        '
        'lstN6_ID_5
        '
        Me.lstN6_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN6_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN6_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN6_ID_5.ItemHeight = 12
        Me.lstN6_ID_5.Location = New System.Drawing.Point(32, 298)
        Me.lstN6_ID_5.Name = "lstN6_ID_5"
        Me.lstN6_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN6_ID_5.Size = New System.Drawing.Size(41, 40)
        Me.lstN6_ID_5.TabIndex = 442
        Me.lstN6_ID_5.Visible = False
        '
        'lstN6_ID_6
        '
        Me.lstN6_ID_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN6_ID_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN6_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN6_ID_6.ItemHeight = 12
        Me.lstN6_ID_6.Location = New System.Drawing.Point(32, 308)
        Me.lstN6_ID_6.Name = "lstN6_ID_6"
        Me.lstN6_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN6_ID_6.Size = New System.Drawing.Size(41, 40)
        Me.lstN6_ID_6.TabIndex = 442
        Me.lstN6_ID_6.Visible = False
        '
        'lstN6_ID_7
        '
        Me.lstN6_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN6_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN6_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN6_ID_7.ItemHeight = 12
        Me.lstN6_ID_7.Location = New System.Drawing.Point(32, 318)
        Me.lstN6_ID_7.Name = "lstN6_ID_7"
        Me.lstN6_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN6_ID_7.Size = New System.Drawing.Size(41, 40)
        Me.lstN6_ID_7.TabIndex = 442
        Me.lstN6_ID_7.Visible = False
        '
        'lstN6_0
        '
        Me.lstN6_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN6_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN6_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN6_0.ItemHeight = 12
        Me.lstN6_0.Location = New System.Drawing.Point(42, 248)
        Me.lstN6_0.Name = "lstN6_0"
        Me.lstN6_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN6_0.Size = New System.Drawing.Size(41, 40)
        Me.lstN6_0.TabIndex = 442
        Me.lstN6_0.Visible = False
        '
        'lstN6_1
        '
        Me.lstN6_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN6_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN6_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN6_1.ItemHeight = 12
        Me.lstN6_1.Location = New System.Drawing.Point(42, 258)
        Me.lstN6_1.Name = "lstN6_1"
        Me.lstN6_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN6_1.Size = New System.Drawing.Size(41, 40)
        Me.lstN6_1.TabIndex = 442
        Me.lstN6_1.Visible = False
        '
        'lstN6_2
        '
        Me.lstN6_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN6_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN6_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN6_2.ItemHeight = 12
        Me.lstN6_2.Location = New System.Drawing.Point(42, 268)
        Me.lstN6_2.Name = "lstN6_2"
        Me.lstN6_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN6_2.Size = New System.Drawing.Size(41, 40)
        Me.lstN6_2.TabIndex = 442
        Me.lstN6_2.Visible = False
        '
        'lstN6_3
        '
        Me.lstN6_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN6_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN6_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN6_3.ItemHeight = 12
        Me.lstN6_3.Location = New System.Drawing.Point(42, 278)
        Me.lstN6_3.Name = "lstN6_3"
        Me.lstN6_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN6_3.Size = New System.Drawing.Size(41, 40)
        Me.lstN6_3.TabIndex = 442
        Me.lstN6_3.Visible = False
        '
        'lstN6_4
        '
        Me.lstN6_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN6_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN6_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN6_4.ItemHeight = 12
        Me.lstN6_4.Location = New System.Drawing.Point(42, 288)
        Me.lstN6_4.Name = "lstN6_4"
        Me.lstN6_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN6_4.Size = New System.Drawing.Size(41, 40)
        Me.lstN6_4.TabIndex = 442
        Me.lstN6_4.Visible = False
        '
        'lstN6_5
        '
        Me.lstN6_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN6_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN6_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN6_5.ItemHeight = 12
        Me.lstN6_5.Location = New System.Drawing.Point(42, 298)
        Me.lstN6_5.Name = "lstN6_5"
        Me.lstN6_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN6_5.Size = New System.Drawing.Size(41, 40)
        Me.lstN6_5.TabIndex = 442
        Me.lstN6_5.Visible = False
        '
        'lstN6_6
        '
        Me.lstN6_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN6_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN6_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN6_6.ItemHeight = 12
        Me.lstN6_6.Location = New System.Drawing.Point(42, 308)
        Me.lstN6_6.Name = "lstN6_6"
        Me.lstN6_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN6_6.Size = New System.Drawing.Size(41, 40)
        Me.lstN6_6.TabIndex = 442
        Me.lstN6_6.Visible = False
        '
        'lstN6_7
        '
        Me.lstN6_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN6_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN6_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN6_7.ItemHeight = 12
        Me.lstN6_7.Location = New System.Drawing.Point(42, 318)
        Me.lstN6_7.Name = "lstN6_7"
        Me.lstN6_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN6_7.Size = New System.Drawing.Size(41, 40)
        Me.lstN6_7.TabIndex = 442
        Me.lstN6_7.Visible = False
        '
        'lstN7_ID_0
        '
        Me.lstN7_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN7_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN7_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN7_ID_0.ItemHeight = 12
        Me.lstN7_ID_0.Location = New System.Drawing.Point(52, 248)
        Me.lstN7_ID_0.Name = "lstN7_ID_0"
        Me.lstN7_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN7_ID_0.Size = New System.Drawing.Size(41, 40)
        Me.lstN7_ID_0.TabIndex = 442
        Me.lstN7_ID_0.Visible = False
        '
        'lstN7_ID_1
        '
        Me.lstN7_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN7_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN7_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN7_ID_1.ItemHeight = 12
        Me.lstN7_ID_1.Location = New System.Drawing.Point(52, 258)
        Me.lstN7_ID_1.Name = "lstN7_ID_1"
        Me.lstN7_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN7_ID_1.Size = New System.Drawing.Size(41, 40)
        Me.lstN7_ID_1.TabIndex = 442
        Me.lstN7_ID_1.Visible = False
        '
        'lstN7_ID_2
        '
        Me.lstN7_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN7_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN7_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN7_ID_2.ItemHeight = 12
        Me.lstN7_ID_2.Location = New System.Drawing.Point(52, 268)
        Me.lstN7_ID_2.Name = "lstN7_ID_2"
        Me.lstN7_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN7_ID_2.Size = New System.Drawing.Size(41, 40)
        Me.lstN7_ID_2.TabIndex = 442
        Me.lstN7_ID_2.Visible = False
        '
        'lstN7_ID_3
        '
        Me.lstN7_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN7_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN7_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN7_ID_3.ItemHeight = 12
        Me.lstN7_ID_3.Location = New System.Drawing.Point(52, 278)
        Me.lstN7_ID_3.Name = "lstN7_ID_3"
        Me.lstN7_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN7_ID_3.Size = New System.Drawing.Size(41, 40)
        Me.lstN7_ID_3.TabIndex = 442
        Me.lstN7_ID_3.Visible = False
        '
        'lstN7_ID_4
        '
        Me.lstN7_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN7_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN7_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN7_ID_4.ItemHeight = 12
        Me.lstN7_ID_4.Location = New System.Drawing.Point(52, 288)
        Me.lstN7_ID_4.Name = "lstN7_ID_4"
        Me.lstN7_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN7_ID_4.Size = New System.Drawing.Size(41, 40)
        Me.lstN7_ID_4.TabIndex = 442
        Me.lstN7_ID_4.Visible = False
        '
        'lstN7_ID_5
        '
        Me.lstN7_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN7_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN7_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN7_ID_5.ItemHeight = 12
        Me.lstN7_ID_5.Location = New System.Drawing.Point(52, 298)
        Me.lstN7_ID_5.Name = "lstN7_ID_5"
        Me.lstN7_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN7_ID_5.Size = New System.Drawing.Size(41, 40)
        Me.lstN7_ID_5.TabIndex = 442
        Me.lstN7_ID_5.Visible = False
        '
        'lstN7_ID_6
        '
        Me.lstN7_ID_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN7_ID_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN7_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN7_ID_6.ItemHeight = 12
        Me.lstN7_ID_6.Location = New System.Drawing.Point(52, 308)
        Me.lstN7_ID_6.Name = "lstN7_ID_6"
        Me.lstN7_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN7_ID_6.Size = New System.Drawing.Size(41, 40)
        Me.lstN7_ID_6.TabIndex = 442
        Me.lstN7_ID_6.Visible = False
        '
        'lstN7_ID_7
        '
        Me.lstN7_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN7_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN7_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN7_ID_7.ItemHeight = 12
        Me.lstN7_ID_7.Location = New System.Drawing.Point(52, 318)
        Me.lstN7_ID_7.Name = "lstN7_ID_7"
        Me.lstN7_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN7_ID_7.Size = New System.Drawing.Size(41, 40)
        Me.lstN7_ID_7.TabIndex = 442
        Me.lstN7_ID_7.Visible = False
        '
        'lstN7_0
        '
        Me.lstN7_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN7_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN7_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN7_0.ItemHeight = 12
        Me.lstN7_0.Location = New System.Drawing.Point(62, 248)
        Me.lstN7_0.Name = "lstN7_0"
        Me.lstN7_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN7_0.Size = New System.Drawing.Size(41, 40)
        Me.lstN7_0.TabIndex = 442
        Me.lstN7_0.Visible = False
        '
        'lstN7_1
        '
        Me.lstN7_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN7_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN7_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN7_1.ItemHeight = 12
        Me.lstN7_1.Location = New System.Drawing.Point(62, 258)
        Me.lstN7_1.Name = "lstN7_1"
        Me.lstN7_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN7_1.Size = New System.Drawing.Size(41, 40)
        Me.lstN7_1.TabIndex = 442
        Me.lstN7_1.Visible = False
        '
        'lstN7_2
        '
        Me.lstN7_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN7_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN7_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN7_2.ItemHeight = 12
        Me.lstN7_2.Location = New System.Drawing.Point(62, 268)
        Me.lstN7_2.Name = "lstN7_2"
        Me.lstN7_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN7_2.Size = New System.Drawing.Size(41, 40)
        Me.lstN7_2.TabIndex = 442
        Me.lstN7_2.Visible = False
        '
        'lstN7_3
        '
        Me.lstN7_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN7_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN7_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN7_3.ItemHeight = 12
        Me.lstN7_3.Location = New System.Drawing.Point(62, 278)
        Me.lstN7_3.Name = "lstN7_3"
        Me.lstN7_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN7_3.Size = New System.Drawing.Size(41, 40)
        Me.lstN7_3.TabIndex = 442
        Me.lstN7_3.Visible = False
        '
        'lstN7_4
        '
        Me.lstN7_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN7_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN7_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN7_4.ItemHeight = 12
        Me.lstN7_4.Location = New System.Drawing.Point(62, 288)
        Me.lstN7_4.Name = "lstN7_4"
        Me.lstN7_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN7_4.Size = New System.Drawing.Size(41, 40)
        Me.lstN7_4.TabIndex = 442
        Me.lstN7_4.Visible = False
        '
        'lstN7_5
        '
        Me.lstN7_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN7_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN7_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN7_5.ItemHeight = 12
        Me.lstN7_5.Location = New System.Drawing.Point(62, 298)
        Me.lstN7_5.Name = "lstN7_5"
        Me.lstN7_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN7_5.Size = New System.Drawing.Size(41, 40)
        Me.lstN7_5.TabIndex = 442
        Me.lstN7_5.Visible = False
        '
        'lstN7_6
        '
        Me.lstN7_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN7_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN7_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN7_6.ItemHeight = 12
        Me.lstN7_6.Location = New System.Drawing.Point(62, 308)
        Me.lstN7_6.Name = "lstN7_6"
        Me.lstN7_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN7_6.Size = New System.Drawing.Size(41, 40)
        Me.lstN7_6.TabIndex = 442
        Me.lstN7_6.Visible = False
        '
        'lstN7_7
        '
        Me.lstN7_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN7_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN7_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN7_7.ItemHeight = 12
        Me.lstN7_7.Location = New System.Drawing.Point(62, 318)
        Me.lstN7_7.Name = "lstN7_7"
        Me.lstN7_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN7_7.Size = New System.Drawing.Size(41, 40)
        Me.lstN7_7.TabIndex = 442
        Me.lstN7_7.Visible = False
        '
        'lstN8_ID_0
        '
        Me.lstN8_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN8_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN8_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN8_ID_0.ItemHeight = 12
        Me.lstN8_ID_0.Location = New System.Drawing.Point(72, 248)
        Me.lstN8_ID_0.Name = "lstN8_ID_0"
        Me.lstN8_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN8_ID_0.Size = New System.Drawing.Size(41, 40)
        Me.lstN8_ID_0.TabIndex = 442
        Me.lstN8_ID_0.Visible = False
        '
        'lstN8_ID_1
        '
        Me.lstN8_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN8_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN8_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN8_ID_1.ItemHeight = 12
        Me.lstN8_ID_1.Location = New System.Drawing.Point(72, 258)
        Me.lstN8_ID_1.Name = "lstN8_ID_1"
        Me.lstN8_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN8_ID_1.Size = New System.Drawing.Size(41, 40)
        Me.lstN8_ID_1.TabIndex = 442
        Me.lstN8_ID_1.Visible = False
        '
        'lstN8_ID_2
        '
        Me.lstN8_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN8_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN8_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN8_ID_2.ItemHeight = 12
        Me.lstN8_ID_2.Location = New System.Drawing.Point(72, 268)
        Me.lstN8_ID_2.Name = "lstN8_ID_2"
        Me.lstN8_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN8_ID_2.Size = New System.Drawing.Size(41, 40)
        Me.lstN8_ID_2.TabIndex = 442
        Me.lstN8_ID_2.Visible = False
        '
        'lstN8_ID_3
        '
        Me.lstN8_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN8_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN8_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN8_ID_3.ItemHeight = 12
        Me.lstN8_ID_3.Location = New System.Drawing.Point(72, 278)
        Me.lstN8_ID_3.Name = "lstN8_ID_3"
        Me.lstN8_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN8_ID_3.Size = New System.Drawing.Size(41, 40)
        Me.lstN8_ID_3.TabIndex = 442
        Me.lstN8_ID_3.Visible = False
        '
        'lstN8_ID_4
        '
        Me.lstN8_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN8_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN8_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN8_ID_4.ItemHeight = 12
        Me.lstN8_ID_4.Location = New System.Drawing.Point(72, 288)
        Me.lstN8_ID_4.Name = "lstN8_ID_4"
        Me.lstN8_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN8_ID_4.Size = New System.Drawing.Size(41, 40)
        Me.lstN8_ID_4.TabIndex = 442
        Me.lstN8_ID_4.Visible = False
        '
        'lstN8_ID_5
        '
        Me.lstN8_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN8_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN8_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN8_ID_5.ItemHeight = 12
        Me.lstN8_ID_5.Location = New System.Drawing.Point(72, 298)
        Me.lstN8_ID_5.Name = "lstN8_ID_5"
        Me.lstN8_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN8_ID_5.Size = New System.Drawing.Size(41, 40)
        Me.lstN8_ID_5.TabIndex = 442
        Me.lstN8_ID_5.Visible = False
        '
        'lstN8_ID_6
        '
        Me.lstN8_ID_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN8_ID_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN8_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN8_ID_6.ItemHeight = 12
        Me.lstN8_ID_6.Location = New System.Drawing.Point(72, 308)
        Me.lstN8_ID_6.Name = "lstN8_ID_6"
        Me.lstN8_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN8_ID_6.Size = New System.Drawing.Size(41, 40)
        Me.lstN8_ID_6.TabIndex = 442
        Me.lstN8_ID_6.Visible = False
        '
        'lstN8_ID_7
        '
        Me.lstN8_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN8_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN8_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN8_ID_7.ItemHeight = 12
        Me.lstN8_ID_7.Location = New System.Drawing.Point(72, 318)
        Me.lstN8_ID_7.Name = "lstN8_ID_7"
        Me.lstN8_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN8_ID_7.Size = New System.Drawing.Size(41, 40)
        Me.lstN8_ID_7.TabIndex = 442
        Me.lstN8_ID_7.Visible = False
        '
        'lstN8_0
        '
        Me.lstN8_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN8_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN8_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN8_0.ItemHeight = 12
        Me.lstN8_0.Location = New System.Drawing.Point(82, 248)
        Me.lstN8_0.Name = "lstN8_0"
        Me.lstN8_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN8_0.Size = New System.Drawing.Size(41, 40)
        Me.lstN8_0.TabIndex = 442
        Me.lstN8_0.Visible = False
        '
        'lstN8_1
        '
        Me.lstN8_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN8_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN8_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN8_1.ItemHeight = 12
        Me.lstN8_1.Location = New System.Drawing.Point(82, 258)
        Me.lstN8_1.Name = "lstN8_1"
        Me.lstN8_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN8_1.Size = New System.Drawing.Size(41, 40)
        Me.lstN8_1.TabIndex = 442
        Me.lstN8_1.Visible = False
        '
        'lstN8_2
        '
        Me.lstN8_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN8_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN8_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN8_2.ItemHeight = 12
        Me.lstN8_2.Location = New System.Drawing.Point(82, 268)
        Me.lstN8_2.Name = "lstN8_2"
        Me.lstN8_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN8_2.Size = New System.Drawing.Size(41, 40)
        Me.lstN8_2.TabIndex = 442
        Me.lstN8_2.Visible = False
        '
        'lstN8_3
        '
        Me.lstN8_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN8_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN8_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN8_3.ItemHeight = 12
        Me.lstN8_3.Location = New System.Drawing.Point(82, 278)
        Me.lstN8_3.Name = "lstN8_3"
        Me.lstN8_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN8_3.Size = New System.Drawing.Size(41, 40)
        Me.lstN8_3.TabIndex = 442
        Me.lstN8_3.Visible = False
        '
        'lstN8_4
        '
        Me.lstN8_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN8_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN8_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN8_4.ItemHeight = 12
        Me.lstN8_4.Location = New System.Drawing.Point(82, 288)
        Me.lstN8_4.Name = "lstN8_4"
        Me.lstN8_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN8_4.Size = New System.Drawing.Size(41, 40)
        Me.lstN8_4.TabIndex = 442
        Me.lstN8_4.Visible = False
        '
        'lstN8_5
        '
        Me.lstN8_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN8_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN8_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN8_5.ItemHeight = 12
        Me.lstN8_5.Location = New System.Drawing.Point(82, 298)
        Me.lstN8_5.Name = "lstN8_5"
        Me.lstN8_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN8_5.Size = New System.Drawing.Size(41, 40)
        Me.lstN8_5.TabIndex = 442
        Me.lstN8_5.Visible = False
        '
        'lstN8_6
        '
        Me.lstN8_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN8_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN8_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN8_6.ItemHeight = 12
        Me.lstN8_6.Location = New System.Drawing.Point(82, 308)
        Me.lstN8_6.Name = "lstN8_6"
        Me.lstN8_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN8_6.Size = New System.Drawing.Size(41, 40)
        Me.lstN8_6.TabIndex = 442
        Me.lstN8_6.Visible = False
        '
        'lstN8_7
        '
        Me.lstN8_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN8_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN8_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN8_7.ItemHeight = 12
        Me.lstN8_7.Location = New System.Drawing.Point(82, 318)
        Me.lstN8_7.Name = "lstN8_7"
        Me.lstN8_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN8_7.Size = New System.Drawing.Size(41, 40)
        Me.lstN8_7.TabIndex = 442
        Me.lstN8_7.Visible = False
        '
        'lstN9_ID_0
        '
        Me.lstN9_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN9_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN9_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN9_ID_0.ItemHeight = 12
        Me.lstN9_ID_0.Location = New System.Drawing.Point(92, 248)
        Me.lstN9_ID_0.Name = "lstN9_ID_0"
        Me.lstN9_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN9_ID_0.Size = New System.Drawing.Size(41, 40)
        Me.lstN9_ID_0.TabIndex = 442
        Me.lstN9_ID_0.Visible = False
        '
        'lstN9_ID_1
        '
        Me.lstN9_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN9_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN9_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN9_ID_1.ItemHeight = 12
        Me.lstN9_ID_1.Location = New System.Drawing.Point(92, 258)
        Me.lstN9_ID_1.Name = "lstN9_ID_1"
        Me.lstN9_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN9_ID_1.Size = New System.Drawing.Size(41, 40)
        Me.lstN9_ID_1.TabIndex = 442
        Me.lstN9_ID_1.Visible = False
        '
        'lstN9_ID_2
        '
        Me.lstN9_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN9_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN9_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN9_ID_2.ItemHeight = 12
        Me.lstN9_ID_2.Location = New System.Drawing.Point(92, 268)
        Me.lstN9_ID_2.Name = "lstN9_ID_2"
        Me.lstN9_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN9_ID_2.Size = New System.Drawing.Size(41, 40)
        Me.lstN9_ID_2.TabIndex = 442
        Me.lstN9_ID_2.Visible = False
        '
        'lstN9_ID_3
        '
        Me.lstN9_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN9_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN9_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN9_ID_3.ItemHeight = 12
        Me.lstN9_ID_3.Location = New System.Drawing.Point(92, 278)
        Me.lstN9_ID_3.Name = "lstN9_ID_3"
        Me.lstN9_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN9_ID_3.Size = New System.Drawing.Size(41, 40)
        Me.lstN9_ID_3.TabIndex = 442
        Me.lstN9_ID_3.Visible = False
        '
        'lstN9_ID_4
        '
        Me.lstN9_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN9_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN9_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN9_ID_4.ItemHeight = 12
        Me.lstN9_ID_4.Location = New System.Drawing.Point(92, 288)
        Me.lstN9_ID_4.Name = "lstN9_ID_4"
        Me.lstN9_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN9_ID_4.Size = New System.Drawing.Size(41, 40)
        Me.lstN9_ID_4.TabIndex = 442
        Me.lstN9_ID_4.Visible = False
        '
        'lstN9_ID_5
        '
        Me.lstN9_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN9_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN9_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN9_ID_5.ItemHeight = 12
        Me.lstN9_ID_5.Location = New System.Drawing.Point(92, 298)
        Me.lstN9_ID_5.Name = "lstN9_ID_5"
        Me.lstN9_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN9_ID_5.Size = New System.Drawing.Size(41, 40)
        Me.lstN9_ID_5.TabIndex = 442
        Me.lstN9_ID_5.Visible = False
        '
        'lstN9_ID_6
        '
        Me.lstN9_ID_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN9_ID_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN9_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN9_ID_6.ItemHeight = 12
        Me.lstN9_ID_6.Location = New System.Drawing.Point(92, 308)
        Me.lstN9_ID_6.Name = "lstN9_ID_6"
        Me.lstN9_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN9_ID_6.Size = New System.Drawing.Size(41, 40)
        Me.lstN9_ID_6.TabIndex = 442
        Me.lstN9_ID_6.Visible = False
        '
        'lstN9_ID_7
        '
        Me.lstN9_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN9_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN9_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN9_ID_7.ItemHeight = 12
        Me.lstN9_ID_7.Location = New System.Drawing.Point(92, 318)
        Me.lstN9_ID_7.Name = "lstN9_ID_7"
        Me.lstN9_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN9_ID_7.Size = New System.Drawing.Size(41, 40)
        Me.lstN9_ID_7.TabIndex = 442
        Me.lstN9_ID_7.Visible = False
        '
        'lstN9_0
        '
        Me.lstN9_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN9_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN9_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN9_0.ItemHeight = 12
        Me.lstN9_0.Location = New System.Drawing.Point(102, 248)
        Me.lstN9_0.Name = "lstN9_0"
        Me.lstN9_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN9_0.Size = New System.Drawing.Size(41, 40)
        Me.lstN9_0.TabIndex = 442
        Me.lstN9_0.Visible = False
        '
        'lstN9_1
        '
        Me.lstN9_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN9_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN9_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN9_1.ItemHeight = 12
        Me.lstN9_1.Location = New System.Drawing.Point(102, 258)
        Me.lstN9_1.Name = "lstN9_1"
        Me.lstN9_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN9_1.Size = New System.Drawing.Size(41, 40)
        Me.lstN9_1.TabIndex = 442
        Me.lstN9_1.Visible = False
        '
        'lstN9_2
        '
        Me.lstN9_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN9_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN9_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN9_2.ItemHeight = 12
        Me.lstN9_2.Location = New System.Drawing.Point(102, 268)
        Me.lstN9_2.Name = "lstN9_2"
        Me.lstN9_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN9_2.Size = New System.Drawing.Size(41, 40)
        Me.lstN9_2.TabIndex = 442
        Me.lstN9_2.Visible = False
        '
        'lstN9_3
        '
        Me.lstN9_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN9_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN9_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN9_3.ItemHeight = 12
        Me.lstN9_3.Location = New System.Drawing.Point(102, 278)
        Me.lstN9_3.Name = "lstN9_3"
        Me.lstN9_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN9_3.Size = New System.Drawing.Size(41, 40)
        Me.lstN9_3.TabIndex = 442
        Me.lstN9_3.Visible = False
        '
        'lstN9_4
        '
        Me.lstN9_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN9_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN9_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN9_4.ItemHeight = 12
        Me.lstN9_4.Location = New System.Drawing.Point(102, 288)
        Me.lstN9_4.Name = "lstN9_4"
        Me.lstN9_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN9_4.Size = New System.Drawing.Size(41, 40)
        Me.lstN9_4.TabIndex = 442
        Me.lstN9_4.Visible = False
        '
        'lstN9_5
        '
        Me.lstN9_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN9_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN9_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN9_5.ItemHeight = 12
        Me.lstN9_5.Location = New System.Drawing.Point(102, 298)
        Me.lstN9_5.Name = "lstN9_5"
        Me.lstN9_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN9_5.Size = New System.Drawing.Size(41, 40)
        Me.lstN9_5.TabIndex = 442
        Me.lstN9_5.Visible = False
        '
        'lstN9_6
        '
        Me.lstN9_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN9_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN9_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN9_6.ItemHeight = 12
        Me.lstN9_6.Location = New System.Drawing.Point(102, 308)
        Me.lstN9_6.Name = "lstN9_6"
        Me.lstN9_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN9_6.Size = New System.Drawing.Size(41, 40)
        Me.lstN9_6.TabIndex = 442
        Me.lstN9_6.Visible = False
        '
        'lstN9_7
        '
        Me.lstN9_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN9_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN9_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN9_7.ItemHeight = 12
        Me.lstN9_7.Location = New System.Drawing.Point(102, 318)
        Me.lstN9_7.Name = "lstN9_7"
        Me.lstN9_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN9_7.Size = New System.Drawing.Size(41, 40)
        Me.lstN9_7.TabIndex = 442
        Me.lstN9_7.Visible = False
        '
        'lstN10_ID_0
        '
        Me.lstN10_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN10_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN10_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN10_ID_0.ItemHeight = 12
        Me.lstN10_ID_0.Location = New System.Drawing.Point(112, 248)
        Me.lstN10_ID_0.Name = "lstN10_ID_0"
        Me.lstN10_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN10_ID_0.Size = New System.Drawing.Size(41, 40)
        Me.lstN10_ID_0.TabIndex = 442
        Me.lstN10_ID_0.Visible = False
        '
        'lstN10_ID_1
        '
        Me.lstN10_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN10_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN10_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN10_ID_1.ItemHeight = 12
        Me.lstN10_ID_1.Location = New System.Drawing.Point(112, 258)
        Me.lstN10_ID_1.Name = "lstN10_ID_1"
        Me.lstN10_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN10_ID_1.Size = New System.Drawing.Size(41, 40)
        Me.lstN10_ID_1.TabIndex = 442
        Me.lstN10_ID_1.Visible = False
        '
        'lstN10_ID_2
        '
        Me.lstN10_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN10_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN10_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN10_ID_2.ItemHeight = 12
        Me.lstN10_ID_2.Location = New System.Drawing.Point(112, 268)
        Me.lstN10_ID_2.Name = "lstN10_ID_2"
        Me.lstN10_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN10_ID_2.Size = New System.Drawing.Size(41, 40)
        Me.lstN10_ID_2.TabIndex = 442
        Me.lstN10_ID_2.Visible = False
        '
        'lstN10_ID_3
        '
        Me.lstN10_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN10_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN10_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN10_ID_3.ItemHeight = 12
        Me.lstN10_ID_3.Location = New System.Drawing.Point(112, 278)
        Me.lstN10_ID_3.Name = "lstN10_ID_3"
        Me.lstN10_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN10_ID_3.Size = New System.Drawing.Size(41, 40)
        Me.lstN10_ID_3.TabIndex = 442
        Me.lstN10_ID_3.Visible = False
        '
        'lstN10_ID_4
        '
        Me.lstN10_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN10_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN10_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN10_ID_4.ItemHeight = 12
        Me.lstN10_ID_4.Location = New System.Drawing.Point(112, 288)
        Me.lstN10_ID_4.Name = "lstN10_ID_4"
        Me.lstN10_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN10_ID_4.Size = New System.Drawing.Size(41, 40)
        Me.lstN10_ID_4.TabIndex = 442
        Me.lstN10_ID_4.Visible = False
        '
        'lstN10_ID_5
        '
        Me.lstN10_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN10_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN10_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN10_ID_5.ItemHeight = 12
        Me.lstN10_ID_5.Location = New System.Drawing.Point(112, 298)
        Me.lstN10_ID_5.Name = "lstN10_ID_5"
        Me.lstN10_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN10_ID_5.Size = New System.Drawing.Size(41, 40)
        Me.lstN10_ID_5.TabIndex = 442
        Me.lstN10_ID_5.Visible = False
        '
        'lstN10_ID_6
        '
        Me.lstN10_ID_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN10_ID_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN10_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN10_ID_6.ItemHeight = 12
        Me.lstN10_ID_6.Location = New System.Drawing.Point(112, 308)
        Me.lstN10_ID_6.Name = "lstN10_ID_6"
        Me.lstN10_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN10_ID_6.Size = New System.Drawing.Size(41, 40)
        Me.lstN10_ID_6.TabIndex = 442
        Me.lstN10_ID_6.Visible = False
        '
        'lstN10_ID_7
        '
        Me.lstN10_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN10_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN10_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN10_ID_7.ItemHeight = 12
        Me.lstN10_ID_7.Location = New System.Drawing.Point(112, 318)
        Me.lstN10_ID_7.Name = "lstN10_ID_7"
        Me.lstN10_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN10_ID_7.Size = New System.Drawing.Size(41, 40)
        Me.lstN10_ID_7.TabIndex = 442
        Me.lstN10_ID_7.Visible = False
        '
        'lstN10_0
        '
        Me.lstN10_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN10_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN10_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN10_0.ItemHeight = 12
        Me.lstN10_0.Location = New System.Drawing.Point(122, 248)
        Me.lstN10_0.Name = "lstN10_0"
        Me.lstN10_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN10_0.Size = New System.Drawing.Size(41, 40)
        Me.lstN10_0.TabIndex = 442
        Me.lstN10_0.Visible = False
        '
        'lstN10_1
        '
        Me.lstN10_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN10_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN10_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN10_1.ItemHeight = 12
    End Sub
#End Region
End Class
