Partial Class frmDuctMitu
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart10()
        Me.lstN26_ID_2.TabIndex = 442
        Me.lstN26_ID_2.Visible = False
        '
        'lstN26_ID_3
        '
        Me.lstN26_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN26_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN26_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN26_ID_3.ItemHeight = 12
        Me.lstN26_ID_3.Location = New System.Drawing.Point(232, 305)
        Me.lstN26_ID_3.Name = "lstN26_ID_3"
        Me.lstN26_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN26_ID_3.Size = New System.Drawing.Size(65, 16)
        Me.lstN26_ID_3.TabIndex = 442
        Me.lstN26_ID_3.Visible = False
        '
        'lstN26_ID_4
        '
        Me.lstN26_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN26_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN26_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN26_ID_4.ItemHeight = 12
        Me.lstN26_ID_4.Location = New System.Drawing.Point(232, 321)
        Me.lstN26_ID_4.Name = "lstN26_ID_4"
        Me.lstN26_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN26_ID_4.Size = New System.Drawing.Size(65, 16)
        Me.lstN26_ID_4.TabIndex = 442
        Me.lstN26_ID_4.Visible = False
        '
        'lstN26_ID_5
        '
        Me.lstN26_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN26_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN26_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN26_ID_5.ItemHeight = 12
        Me.lstN26_ID_5.Location = New System.Drawing.Point(232, 338)
        Me.lstN26_ID_5.Name = "lstN26_ID_5"
        Me.lstN26_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN26_ID_5.Size = New System.Drawing.Size(65, 16)
        Me.lstN26_ID_5.TabIndex = 442
        Me.lstN26_ID_5.Visible = False
        '
        'lstN26_ID_6
        '
        Me.lstN26_ID_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN26_ID_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN26_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN26_ID_6.ItemHeight = 12
        Me.lstN26_ID_6.Location = New System.Drawing.Point(232, 354)
        Me.lstN26_ID_6.Name = "lstN26_ID_6"
        Me.lstN26_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN26_ID_6.Size = New System.Drawing.Size(65, 16)
        Me.lstN26_ID_6.TabIndex = 442
        Me.lstN26_ID_6.Visible = False
        '
        'lstN26_ID_7
        '
        Me.lstN26_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN26_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN26_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN26_ID_7.ItemHeight = 12
        Me.lstN26_ID_7.Location = New System.Drawing.Point(232, 370)
        Me.lstN26_ID_7.Name = "lstN26_ID_7"
        Me.lstN26_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN26_ID_7.Size = New System.Drawing.Size(65, 16)
        Me.lstN26_ID_7.TabIndex = 442
        Me.lstN26_ID_7.Visible = False
        '
        'lstN26_0
        '
        Me.lstN26_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN26_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN26_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN26_0.ItemHeight = 12
        Me.lstN26_0.Location = New System.Drawing.Point(218, 266)
        Me.lstN26_0.Name = "lstN26_0"
        Me.lstN26_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN26_0.Size = New System.Drawing.Size(50, 16)
        Me.lstN26_0.TabIndex = 442
        Me.lstN26_0.Visible = False
        '
        'lstN26_1
        '
        Me.lstN26_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN26_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN26_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN26_1.ItemHeight = 12
        Me.lstN26_1.Location = New System.Drawing.Point(218, 280)
        Me.lstN26_1.Name = "lstN26_1"
        Me.lstN26_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN26_1.Size = New System.Drawing.Size(50, 16)
        Me.lstN26_1.TabIndex = 442
        Me.lstN26_1.Visible = False
        '
        'lstN26_2
        '
        Me.lstN26_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN26_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN26_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN26_2.ItemHeight = 12
        Me.lstN26_2.Location = New System.Drawing.Point(218, 290)
        Me.lstN26_2.Name = "lstN26_2"
        Me.lstN26_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN26_2.Size = New System.Drawing.Size(50, 16)
        Me.lstN26_2.TabIndex = 442
        Me.lstN26_2.Visible = False
        '
        'lstN26_3
        '
        Me.lstN26_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN26_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN26_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN26_3.ItemHeight = 12
        Me.lstN26_3.Location = New System.Drawing.Point(220, 305)
        Me.lstN26_3.Name = "lstN26_3"
        Me.lstN26_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN26_3.Size = New System.Drawing.Size(50, 16)
        Me.lstN26_3.TabIndex = 442
        Me.lstN26_3.Visible = False
        '
        'lstN26_4
        '
        Me.lstN26_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN26_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN26_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN26_4.ItemHeight = 12
        Me.lstN26_4.Location = New System.Drawing.Point(218, 321)
        Me.lstN26_4.Name = "lstN26_4"
        Me.lstN26_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN26_4.Size = New System.Drawing.Size(50, 16)
        Me.lstN26_4.TabIndex = 442
        Me.lstN26_4.Visible = False
        '
        'lstN26_5
        '
        Me.lstN26_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN26_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN26_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN26_5.ItemHeight = 12
        Me.lstN26_5.Location = New System.Drawing.Point(218, 338)
        Me.lstN26_5.Name = "lstN26_5"
        Me.lstN26_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN26_5.Size = New System.Drawing.Size(50, 16)
        Me.lstN26_5.TabIndex = 442
        Me.lstN26_5.Visible = False
        '
        'lstN26_6
        '
        Me.lstN26_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN26_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN26_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN26_6.ItemHeight = 12
        Me.lstN26_6.Location = New System.Drawing.Point(218, 354)
        Me.lstN26_6.Name = "lstN26_6"
        Me.lstN26_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN26_6.Size = New System.Drawing.Size(50, 16)
        Me.lstN26_6.TabIndex = 442
        Me.lstN26_6.Visible = False
        '
        'lstN26_7
        '
        Me.lstN26_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN26_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN26_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN26_7.ItemHeight = 12
        Me.lstN26_7.Location = New System.Drawing.Point(218, 370)
        Me.lstN26_7.Name = "lstN26_7"
        Me.lstN26_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN26_7.Size = New System.Drawing.Size(50, 16)
        Me.lstN26_7.TabIndex = 442
        Me.lstN26_7.Visible = False
        '
        'lstN27_ID_0
        '
        Me.lstN27_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN27_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN27_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN27_ID_0.ItemHeight = 12
        Me.lstN27_ID_0.Location = New System.Drawing.Point(232, 394)
        Me.lstN27_ID_0.Name = "lstN27_ID_0"
        Me.lstN27_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN27_ID_0.Size = New System.Drawing.Size(65, 16)
        Me.lstN27_ID_0.TabIndex = 442
        Me.lstN27_ID_0.Visible = False
        '
        'lstN27_ID_1
        '
        Me.lstN27_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN27_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN27_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN27_ID_1.ItemHeight = 12
        Me.lstN27_ID_1.Location = New System.Drawing.Point(232, 410)
        Me.lstN27_ID_1.Name = "lstN27_ID_1"
        Me.lstN27_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN27_ID_1.Size = New System.Drawing.Size(65, 16)
        Me.lstN27_ID_1.TabIndex = 442
        Me.lstN27_ID_1.Visible = False
        '
        'lstN27_ID_2
        '
        Me.lstN27_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN27_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN27_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN27_ID_2.ItemHeight = 12
        Me.lstN27_ID_2.Location = New System.Drawing.Point(232, 423)
        Me.lstN27_ID_2.Name = "lstN27_ID_2"
        Me.lstN27_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN27_ID_2.Size = New System.Drawing.Size(65, 16)
        Me.lstN27_ID_2.TabIndex = 442
        Me.lstN27_ID_2.Visible = False
        '
        'lstN27_ID_3
        '
        Me.lstN27_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN27_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN27_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN27_ID_3.ItemHeight = 12
        Me.lstN27_ID_3.Location = New System.Drawing.Point(232, 438)
        Me.lstN27_ID_3.Name = "lstN27_ID_3"
        Me.lstN27_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN27_ID_3.Size = New System.Drawing.Size(65, 16)
        Me.lstN27_ID_3.TabIndex = 442
        Me.lstN27_ID_3.Visible = False
        '
        'lstN27_ID_4
        '
        Me.lstN27_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN27_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN27_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN27_ID_4.ItemHeight = 12
        Me.lstN27_ID_4.Location = New System.Drawing.Point(232, 453)
        Me.lstN27_ID_4.Name = "lstN27_ID_4"
        Me.lstN27_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN27_ID_4.Size = New System.Drawing.Size(65, 16)
        Me.lstN27_ID_4.TabIndex = 442
        Me.lstN27_ID_4.Visible = False
        '
        'lstN27_ID_5
        '
        Me.lstN27_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN27_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN27_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN27_ID_5.ItemHeight = 12
        Me.lstN27_ID_5.Location = New System.Drawing.Point(232, 467)
        Me.lstN27_ID_5.Name = "lstN27_ID_5"
        Me.lstN27_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN27_ID_5.Size = New System.Drawing.Size(65, 16)
        Me.lstN27_ID_5.TabIndex = 442
        Me.lstN27_ID_5.Visible = False
        '
        'lstN27_ID_6
        '
        Me.lstN27_ID_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN27_ID_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN27_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN27_ID_6.ItemHeight = 12
        Me.lstN27_ID_6.Location = New System.Drawing.Point(232, 484)
        Me.lstN27_ID_6.Name = "lstN27_ID_6"
        Me.lstN27_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN27_ID_6.Size = New System.Drawing.Size(65, 16)
        Me.lstN27_ID_6.TabIndex = 442
        Me.lstN27_ID_6.Visible = False
        '
        'lstN27_ID_7
        '
        Me.lstN27_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN27_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN27_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN27_ID_7.ItemHeight = 12
        Me.lstN27_ID_7.Location = New System.Drawing.Point(232, 498)
        Me.lstN27_ID_7.Name = "lstN27_ID_7"
        Me.lstN27_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN27_ID_7.Size = New System.Drawing.Size(65, 16)
        Me.lstN27_ID_7.TabIndex = 442
        Me.lstN27_ID_7.Visible = False
        '
        'lstN27_0
        '
        Me.lstN27_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN27_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN27_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN27_0.ItemHeight = 12
        Me.lstN27_0.Location = New System.Drawing.Point(218, 396)
        Me.lstN27_0.Name = "lstN27_0"
        Me.lstN27_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN27_0.Size = New System.Drawing.Size(50, 16)
        Me.lstN27_0.TabIndex = 442
        Me.lstN27_0.Visible = False
        '
        'lstN27_1
        '
        Me.lstN27_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN27_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN27_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN27_1.ItemHeight = 12
        Me.lstN27_1.Location = New System.Drawing.Point(218, 411)
        Me.lstN27_1.Name = "lstN27_1"
        Me.lstN27_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN27_1.Size = New System.Drawing.Size(50, 16)
        Me.lstN27_1.TabIndex = 442
        Me.lstN27_1.Visible = False
        '
        'lstN27_2
        '
        Me.lstN27_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN27_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN27_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN27_2.ItemHeight = 12
        Me.lstN27_2.Location = New System.Drawing.Point(218, 425)
        Me.lstN27_2.Name = "lstN27_2"
        Me.lstN27_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN27_2.Size = New System.Drawing.Size(50, 16)
        Me.lstN27_2.TabIndex = 442
        Me.lstN27_2.Visible = False
        '
        'lstN27_3
        '
        Me.lstN27_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN27_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN27_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN27_3.ItemHeight = 12
        Me.lstN27_3.Location = New System.Drawing.Point(218, 438)
        Me.lstN27_3.Name = "lstN27_3"
        Me.lstN27_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN27_3.Size = New System.Drawing.Size(50, 16)
        Me.lstN27_3.TabIndex = 442
        Me.lstN27_3.Visible = False
        '
        'lstN27_4
        '
        Me.lstN27_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN27_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN27_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN27_4.ItemHeight = 12
        Me.lstN27_4.Location = New System.Drawing.Point(218, 455)
        Me.lstN27_4.Name = "lstN27_4"
        Me.lstN27_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN27_4.Size = New System.Drawing.Size(50, 16)
        Me.lstN27_4.TabIndex = 442
        Me.lstN27_4.Visible = False
        '
        'lstN27_5
        '
        Me.lstN27_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN27_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN27_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN27_5.ItemHeight = 12
        Me.lstN27_5.Location = New System.Drawing.Point(218, 468)
        Me.lstN27_5.Name = "lstN27_5"
        Me.lstN27_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN27_5.Size = New System.Drawing.Size(50, 16)
        Me.lstN27_5.TabIndex = 442
        Me.lstN27_5.Visible = False
        '
        'lstN27_6
        '
        Me.lstN27_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN27_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN27_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN27_6.ItemHeight = 12
        Me.lstN27_6.Location = New System.Drawing.Point(218, 484)
        Me.lstN27_6.Name = "lstN27_6"
        Me.lstN27_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN27_6.Size = New System.Drawing.Size(50, 16)
        Me.lstN27_6.TabIndex = 442
        Me.lstN27_6.Visible = False
        '
        'lstN27_7
        '
        Me.lstN27_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN27_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN27_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN27_7.ItemHeight = 12
        Me.lstN27_7.Location = New System.Drawing.Point(218, 498)
        Me.lstN27_7.Name = "lstN27_7"
        Me.lstN27_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN27_7.Size = New System.Drawing.Size(50, 16)
        Me.lstN27_7.TabIndex = 442
        Me.lstN27_7.Visible = False
        '
        'lstN28_ID_0
        '
        Me.lstN28_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN28_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN28_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN28_ID_0.ItemHeight = 12
        Me.lstN28_ID_0.Location = New System.Drawing.Point(390, 10)
        Me.lstN28_ID_0.Name = "lstN28_ID_0"
        Me.lstN28_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN28_ID_0.Size = New System.Drawing.Size(65, 16)
        Me.lstN28_ID_0.TabIndex = 442
        Me.lstN28_ID_0.Visible = False
        '
        'lstN28_ID_1
        '
        Me.lstN28_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN28_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN28_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN28_ID_1.ItemHeight = 12
        Me.lstN28_ID_1.Location = New System.Drawing.Point(390, 25)
        Me.lstN28_ID_1.Name = "lstN28_ID_1"
        Me.lstN28_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN28_ID_1.Size = New System.Drawing.Size(65, 16)
        Me.lstN28_ID_1.TabIndex = 442
        Me.lstN28_ID_1.Visible = False
        '
        'lstN28_ID_2
        '
        Me.lstN28_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN28_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN28_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN28_ID_2.ItemHeight = 12
        Me.lstN28_ID_2.Location = New System.Drawing.Point(390, 38)
        Me.lstN28_ID_2.Name = "lstN28_ID_2"
        Me.lstN28_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN28_ID_2.Size = New System.Drawing.Size(65, 16)
        Me.lstN28_ID_2.TabIndex = 442
        Me.lstN28_ID_2.Visible = False
        '
        'lstN28_ID_3
        '
        Me.lstN28_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN28_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN28_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN28_ID_3.ItemHeight = 12
        Me.lstN28_ID_3.Location = New System.Drawing.Point(390, 54)
        Me.lstN28_ID_3.Name = "lstN28_ID_3"
        Me.lstN28_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN28_ID_3.Size = New System.Drawing.Size(65, 16)
        Me.lstN28_ID_3.TabIndex = 442
        Me.lstN28_ID_3.Visible = False
        '
        'lstN28_ID_4
        '
        Me.lstN28_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN28_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN28_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN28_ID_4.ItemHeight = 12
        Me.lstN28_ID_4.Location = New System.Drawing.Point(390, 70)
        Me.lstN28_ID_4.Name = "lstN28_ID_4"
        Me.lstN28_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN28_ID_4.Size = New System.Drawing.Size(65, 16)
        Me.lstN28_ID_4.TabIndex = 442
        Me.lstN28_ID_4.Visible = False
        '
        'lstN28_ID_5
        '
        Me.lstN28_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN28_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN28_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN28_ID_5.ItemHeight = 12
        Me.lstN28_ID_5.Location = New System.Drawing.Point(390, 86)
        Me.lstN28_ID_5.Name = "lstN28_ID_5"
        Me.lstN28_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN28_ID_5.Size = New System.Drawing.Size(65, 16)
        Me.lstN28_ID_5.TabIndex = 442
        Me.lstN28_ID_5.Visible = False
        '
        'lstN28_ID_6
        '
        Me.lstN28_ID_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN28_ID_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN28_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN28_ID_6.ItemHeight = 12
        Me.lstN28_ID_6.Location = New System.Drawing.Point(390, 100)
        Me.lstN28_ID_6.Name = "lstN28_ID_6"
        Me.lstN28_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN28_ID_6.Size = New System.Drawing.Size(65, 16)
        Me.lstN28_ID_6.TabIndex = 442
        Me.lstN28_ID_6.Visible = False
        '
        'lstN28_ID_7
        '
        Me.lstN28_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN28_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN28_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN28_ID_7.ItemHeight = 12
        Me.lstN28_ID_7.Location = New System.Drawing.Point(390, 114)
        Me.lstN28_ID_7.Name = "lstN28_ID_7"
        Me.lstN28_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN28_ID_7.Size = New System.Drawing.Size(65, 16)
        Me.lstN28_ID_7.TabIndex = 442
        Me.lstN28_ID_7.Visible = False
        '
        'lstN28_0
        '
        Me.lstN28_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN28_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN28_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN28_0.ItemHeight = 12
        Me.lstN28_0.Location = New System.Drawing.Point(375, 10)
        Me.lstN28_0.Name = "lstN28_0"
        Me.lstN28_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN28_0.Size = New System.Drawing.Size(50, 16)
        Me.lstN28_0.TabIndex = 442
        Me.lstN28_0.Visible = False
        '
        'lstN28_1
        '
        Me.lstN28_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN28_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN28_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN28_1.ItemHeight = 12
        Me.lstN28_1.Location = New System.Drawing.Point(375, 23)
        Me.lstN28_1.Name = "lstN28_1"
        Me.lstN28_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN28_1.Size = New System.Drawing.Size(50, 16)
        Me.lstN28_1.TabIndex = 442
        Me.lstN28_1.Visible = False
        '
        'lstN28_2
        '
        Me.lstN28_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN28_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN28_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN28_2.ItemHeight = 12
        Me.lstN28_2.Location = New System.Drawing.Point(375, 38)
        Me.lstN28_2.Name = "lstN28_2"
        Me.lstN28_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN28_2.Size = New System.Drawing.Size(50, 16)
        Me.lstN28_2.TabIndex = 442
        Me.lstN28_2.Visible = False
        '
        'lstN28_3
        '
        Me.lstN28_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN28_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN28_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN28_3.ItemHeight = 12
        Me.lstN28_3.Location = New System.Drawing.Point(375, 54)
        Me.lstN28_3.Name = "lstN28_3"
        Me.lstN28_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN28_3.Size = New System.Drawing.Size(50, 16)
        Me.lstN28_3.TabIndex = 442
        Me.lstN28_3.Visible = False
        '
        'lstN28_4
        '
        Me.lstN28_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN28_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN28_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN28_4.ItemHeight = 12
        Me.lstN28_4.Location = New System.Drawing.Point(375, 70)
        Me.lstN28_4.Name = "lstN28_4"
        Me.lstN28_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN28_4.Size = New System.Drawing.Size(50, 16)
        Me.lstN28_4.TabIndex = 442
        Me.lstN28_4.Visible = False
        '
        'lstN28_5
        '
        Me.lstN28_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN28_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN28_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN28_5.ItemHeight = 12
        Me.lstN28_5.Location = New System.Drawing.Point(375, 87)
        Me.lstN28_5.Name = "lstN28_5"
        Me.lstN28_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN28_5.Size = New System.Drawing.Size(50, 16)
        Me.lstN28_5.TabIndex = 442
        Me.lstN28_5.Visible = False
        '
        'lstN28_6
        '
        Me.lstN28_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN28_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN28_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN28_6.ItemHeight = 12
        Me.lstN28_6.Location = New System.Drawing.Point(375, 101)
        Me.lstN28_6.Name = "lstN28_6"
        Me.lstN28_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN28_6.Size = New System.Drawing.Size(50, 16)
        Me.lstN28_6.TabIndex = 442
        Me.lstN28_6.Visible = False
        '
        'lstN28_7
        '
        Me.lstN28_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN28_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN28_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN28_7.ItemHeight = 12
        Me.lstN28_7.Location = New System.Drawing.Point(375, 116)
        Me.lstN28_7.Name = "lstN28_7"
        Me.lstN28_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN28_7.Size = New System.Drawing.Size(50, 16)
        Me.lstN28_7.TabIndex = 442
        Me.lstN28_7.Visible = False
        '
        'lstN29_ID_7
        '
        Me.lstN29_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN29_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN29_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN29_ID_7.ItemHeight = 12
        Me.lstN29_ID_7.Location = New System.Drawing.Point(390, 239)
        Me.lstN29_ID_7.Name = "lstN29_ID_7"
        Me.lstN29_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN29_ID_7.Size = New System.Drawing.Size(65, 16)
        Me.lstN29_ID_7.TabIndex = 442
        Me.lstN29_ID_7.Visible = False
        '
        'lstN29_7
        '
        Me.lstN29_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN29_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN29_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN29_7.ItemHeight = 12
        Me.lstN29_7.Location = New System.Drawing.Point(375, 240)
        Me.lstN29_7.Name = "lstN29_7"
        Me.lstN29_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN29_7.Size = New System.Drawing.Size(50, 16)
        Me.lstN29_7.TabIndex = 442
        Me.lstN29_7.Visible = False
        '
        'lstN29_ID_6
        '
        Me.lstN29_ID_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN29_ID_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN29_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN29_ID_6.ItemHeight = 12
        Me.lstN29_ID_6.Location = New System.Drawing.Point(390, 226)
        Me.lstN29_ID_6.Name = "lstN29_ID_6"
        Me.lstN29_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN29_ID_6.Size = New System.Drawing.Size(65, 16)
        Me.lstN29_ID_6.TabIndex = 442
        Me.lstN29_ID_6.Visible = False
        '
        'lstN30_ID_7
        '
        Me.lstN30_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN30_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN30_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN30_ID_7.ItemHeight = 12
        Me.lstN30_ID_7.Location = New System.Drawing.Point(390, 371)
        Me.lstN30_ID_7.Name = "lstN30_ID_7"
        Me.lstN30_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN30_ID_7.Size = New System.Drawing.Size(65, 16)
        Me.lstN30_ID_7.TabIndex = 442
        Me.lstN30_ID_7.Visible = False
        '
        'lstN29_ID_5
        '
        Me.lstN29_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN29_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN29_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN29_ID_5.ItemHeight = 12
        Me.lstN29_ID_5.Location = New System.Drawing.Point(390, 211)
        Me.lstN29_ID_5.Name = "lstN29_ID_5"
        Me.lstN29_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN29_ID_5.Size = New System.Drawing.Size(65, 16)
        Me.lstN29_ID_5.TabIndex = 442
        Me.lstN29_ID_5.Visible = False
        '
        'lstN29_6
        '
        Me.lstN29_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN29_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN29_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN29_6.ItemHeight = 12
        Me.lstN29_6.Location = New System.Drawing.Point(375, 226)
        Me.lstN29_6.Name = "lstN29_6"
        Me.lstN29_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN29_6.Size = New System.Drawing.Size(50, 16)
        Me.lstN29_6.TabIndex = 442
        Me.lstN29_6.Visible = False
        '
        'lstN29_ID_4
        '
        Me.lstN29_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN29_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN29_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN29_ID_4.ItemHeight = 12
        Me.lstN29_ID_4.Location = New System.Drawing.Point(390, 197)
        Me.lstN29_ID_4.Name = "lstN29_ID_4"
        Me.lstN29_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN29_ID_4.Size = New System.Drawing.Size(65, 16)
        Me.lstN29_ID_4.TabIndex = 442
        Me.lstN29_ID_4.Visible = False
        '
        'lstN30_7
        '
        Me.lstN30_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN30_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN30_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN30_7.ItemHeight = 12
        Me.lstN30_7.Location = New System.Drawing.Point(375, 371)
        Me.lstN30_7.Name = "lstN30_7"
        Me.lstN30_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN30_7.Size = New System.Drawing.Size(50, 16)
        Me.lstN30_7.TabIndex = 442
        Me.lstN30_7.Visible = False
        '
        'lstN29_ID_3
        '
        Me.lstN29_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN29_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN29_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN29_ID_3.ItemHeight = 12
        Me.lstN29_ID_3.Location = New System.Drawing.Point(390, 181)
        Me.lstN29_ID_3.Name = "lstN29_ID_3"
        Me.lstN29_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN29_ID_3.Size = New System.Drawing.Size(65, 16)
        Me.lstN29_ID_3.TabIndex = 442
        Me.lstN29_ID_3.Visible = False
        '
        'lstN29_5
        '
        Me.lstN29_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN29_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN29_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN29_5.ItemHeight = 12
        Me.lstN29_5.Location = New System.Drawing.Point(375, 209)
        Me.lstN29_5.Name = "lstN29_5"
        Me.lstN29_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN29_5.Size = New System.Drawing.Size(50, 16)
        Me.lstN29_5.TabIndex = 442
        Me.lstN29_5.Visible = False
        '
        'lstN29_ID_2
        '
        Me.lstN29_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN29_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN29_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN29_ID_2.ItemHeight = 12
        Me.lstN29_ID_2.Location = New System.Drawing.Point(390, 171)
        Me.lstN29_ID_2.Name = "lstN29_ID_2"
        Me.lstN29_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN29_ID_2.Size = New System.Drawing.Size(65, 16)
        Me.lstN29_ID_2.TabIndex = 442
        Me.lstN29_ID_2.Visible = False
        '
        'lstN29_ID_1
        '
        Me.lstN29_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN29_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN29_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN29_ID_1.ItemHeight = 12
        Me.lstN29_ID_1.Location = New System.Drawing.Point(390, 157)
        Me.lstN29_ID_1.Name = "lstN29_ID_1"
        Me.lstN29_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN29_ID_1.Size = New System.Drawing.Size(65, 16)
        Me.lstN29_ID_1.TabIndex = 442
        Me.lstN29_ID_1.Visible = False
        '
        'lstN30_ID_5
        '
        Me.lstN30_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN30_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN30_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN30_ID_5.ItemHeight = 12
        Me.lstN30_ID_5.Location = New System.Drawing.Point(390, 343)
        Me.lstN30_ID_5.Name = "lstN30_ID_5"
        Me.lstN30_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN30_ID_5.Size = New System.Drawing.Size(65, 16)
        Me.lstN30_ID_5.TabIndex = 442
        Me.lstN30_ID_5.Visible = False
        '
        'lstN29_ID_0
        '
        Me.lstN29_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN29_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN29_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN29_ID_0.ItemHeight = 12
        Me.lstN29_ID_0.Location = New System.Drawing.Point(390, 144)
        Me.lstN29_ID_0.Name = "lstN29_ID_0"
        Me.lstN29_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN29_ID_0.Size = New System.Drawing.Size(65, 16)
        Me.lstN29_ID_0.TabIndex = 442
        Me.lstN29_ID_0.Visible = False
        '
        'lstN29_4
        '
        Me.lstN29_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN29_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN29_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN29_4.ItemHeight = 12
        Me.lstN29_4.Location = New System.Drawing.Point(375, 194)
        Me.lstN29_4.Name = "lstN29_4"
        Me.lstN29_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN29_4.Size = New System.Drawing.Size(50, 16)
        Me.lstN29_4.TabIndex = 442
        Me.lstN29_4.Visible = False
        '
        'lstN29_3
        '
        Me.lstN29_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN29_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN29_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN29_3.ItemHeight = 12
        Me.lstN29_3.Location = New System.Drawing.Point(375, 181)
        Me.lstN29_3.Name = "lstN29_3"
        Me.lstN29_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN29_3.Size = New System.Drawing.Size(50, 16)
        Me.lstN29_3.TabIndex = 442
        Me.lstN29_3.Visible = False
        '
        'lstN29_2
        '
        Me.lstN29_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN29_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN29_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN29_2.ItemHeight = 12
        Me.lstN29_2.Location = New System.Drawing.Point(375, 171)
        Me.lstN29_2.Name = "lstN29_2"
        Me.lstN29_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN29_2.Size = New System.Drawing.Size(50, 16)
        Me.lstN29_2.TabIndex = 442
        Me.lstN29_2.Visible = False
        '
        'lstN30_ID_4
        '
        Me.lstN30_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN30_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN30_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN30_ID_4.ItemHeight = 12
        Me.lstN30_ID_4.Location = New System.Drawing.Point(390, 332)
        Me.lstN30_ID_4.Name = "lstN30_ID_4"
        Me.lstN30_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN30_ID_4.Size = New System.Drawing.Size(65, 16)
        Me.lstN30_ID_4.TabIndex = 442
        Me.lstN30_ID_4.Visible = False
        '
        'lstN29_1
        '
        Me.lstN29_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN29_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN29_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN29_1.ItemHeight = 12
        Me.lstN29_1.Location = New System.Drawing.Point(375, 160)
        Me.lstN29_1.Name = "lstN29_1"
        Me.lstN29_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN29_1.Size = New System.Drawing.Size(50, 16)
        Me.lstN29_1.TabIndex = 442
        Me.lstN29_1.Visible = False
        '
        'lstN30_5
        '
        Me.lstN30_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN30_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN30_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN30_5.ItemHeight = 12
        Me.lstN30_5.Location = New System.Drawing.Point(375, 341)
        Me.lstN30_5.Name = "lstN30_5"
        Me.lstN30_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN30_5.Size = New System.Drawing.Size(50, 16)
        Me.lstN30_5.TabIndex = 442
        Me.lstN30_5.Visible = False
        '
        'lstN29_0
        '
        Me.lstN29_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN29_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN29_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN29_0.ItemHeight = 12
        Me.lstN29_0.Location = New System.Drawing.Point(375, 143)
        Me.lstN29_0.Name = "lstN29_0"
        Me.lstN29_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN29_0.Size = New System.Drawing.Size(50, 16)
        Me.lstN29_0.TabIndex = 442
        Me.lstN29_0.Visible = False
        '
        'lstN30_ID_3
        '
        Me.lstN30_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN30_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN30_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN30_ID_3.ItemHeight = 12
        Me.lstN30_ID_3.Location = New System.Drawing.Point(390, 315)
        Me.lstN30_ID_3.Name = "lstN30_ID_3"
        Me.lstN30_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN30_ID_3.Size = New System.Drawing.Size(65, 16)
        Me.lstN30_ID_3.TabIndex = 442
        Me.lstN30_ID_3.Visible = False
        '
        'lstN30_ID_2
        '
        Me.lstN30_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN30_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN30_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN30_ID_2.ItemHeight = 12
        Me.lstN30_ID_2.Location = New System.Drawing.Point(390, 299)
        Me.lstN30_ID_2.Name = "lstN30_ID_2"
        Me.lstN30_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN30_ID_2.Size = New System.Drawing.Size(65, 16)
        Me.lstN30_ID_2.TabIndex = 442
        Me.lstN30_ID_2.Visible = False
        '
        'lstN30_4
        '
        Me.lstN30_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN30_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN30_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN30_4.ItemHeight = 12
        Me.lstN30_4.Location = New System.Drawing.Point(375, 325)
        Me.lstN30_4.Name = "lstN30_4"
        Me.lstN30_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN30_4.Size = New System.Drawing.Size(50, 16)
        Me.lstN30_4.TabIndex = 442
        Me.lstN30_4.Visible = False
        '
        'lstN30_ID_1
        '
        Me.lstN30_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN30_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN30_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN30_ID_1.ItemHeight = 12
        Me.lstN30_ID_1.Location = New System.Drawing.Point(390, 286)
        Me.lstN30_ID_1.Name = "lstN30_ID_1"
        Me.lstN30_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN30_ID_1.Size = New System.Drawing.Size(65, 16)
        Me.lstN30_ID_1.TabIndex = 442
        Me.lstN30_ID_1.Visible = False
        '
        'lstN30_ID_0
        '
        Me.lstN30_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN30_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN30_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN30_ID_0.ItemHeight = 12
        Me.lstN30_ID_0.Location = New System.Drawing.Point(390, 269)
        Me.lstN30_ID_0.Name = "lstN30_ID_0"
        Me.lstN30_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN30_ID_0.Size = New System.Drawing.Size(65, 16)
        Me.lstN30_ID_0.TabIndex = 442
        Me.lstN30_ID_0.Visible = False
        '
        'lstN30_3
        '
        Me.lstN30_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN30_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN30_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN30_3.ItemHeight = 12
        Me.lstN30_3.Location = New System.Drawing.Point(375, 310)
        Me.lstN30_3.Name = "lstN30_3"
        Me.lstN30_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN30_3.Size = New System.Drawing.Size(50, 16)
        Me.lstN30_3.TabIndex = 442
        Me.lstN30_3.Visible = False
        '
        'lstN30_2
        '
        Me.lstN30_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN30_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN30_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN30_2.ItemHeight = 12
        Me.lstN30_2.Location = New System.Drawing.Point(375, 296)
        Me.lstN30_2.Name = "lstN30_2"
        Me.lstN30_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN30_2.Size = New System.Drawing.Size(50, 16)
        Me.lstN30_2.TabIndex = 442
        Me.lstN30_2.Visible = False
        '
        'lstN16_0
        '
        Me.lstN16_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN16_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN16_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN16_0.ItemHeight = 12
        Me.lstN16_0.Location = New System.Drawing.Point(3, 8)
        Me.lstN16_0.Name = "lstN16_0"
        Me.lstN16_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN16_0.Size = New System.Drawing.Size(50, 16)
        Me.lstN16_0.TabIndex = 10
        Me.lstN16_0.Visible = False
        '
        'lstN30_1
        '
        Me.lstN30_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN30_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN30_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN30_1.ItemHeight = 12
        Me.lstN30_1.Location = New System.Drawing.Point(375, 282)
        Me.lstN30_1.Name = "lstN30_1"
        Me.lstN30_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN30_1.Size = New System.Drawing.Size(50, 16)
        Me.lstN30_1.TabIndex = 442
        Me.lstN30_1.Visible = False
        '
        'lstN30_0
        '
        Me.lstN30_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN30_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN30_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN30_0.ItemHeight = 12
        Me.lstN30_0.Location = New System.Drawing.Point(375, 270)
        Me.lstN30_0.Name = "lstN30_0"
        Me.lstN30_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN30_0.Size = New System.Drawing.Size(50, 16)
        Me.lstN30_0.TabIndex = 442
        Me.lstN30_0.Visible = False
        '
        'lstN16_1
        '
        Me.lstN16_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN16_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN16_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN16_1.ItemHeight = 12
        Me.lstN16_1.Location = New System.Drawing.Point(3, 23)
        Me.lstN16_1.Name = "lstN16_1"
        Me.lstN16_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN16_1.Size = New System.Drawing.Size(50, 16)
        Me.lstN16_1.TabIndex = 11
        Me.lstN16_1.Visible = False
        '
        'lstN16_2
        '
        Me.lstN16_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN16_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN16_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN16_2.ItemHeight = 12
        Me.lstN16_2.Location = New System.Drawing.Point(3, 38)
        Me.lstN16_2.Name = "lstN16_2"
        Me.lstN16_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN16_2.Size = New System.Drawing.Size(50, 16)
        Me.lstN16_2.TabIndex = 12
        Me.lstN16_2.Visible = False
        '
        'lstN16_3
        '
        Me.lstN16_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN16_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN16_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN16_3.ItemHeight = 12
        Me.lstN16_3.Location = New System.Drawing.Point(3, 54)
        Me.lstN16_3.Name = "lstN16_3"
        Me.lstN16_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN16_3.Size = New System.Drawing.Size(50, 16)
        Me.lstN16_3.TabIndex = 13
        Me.lstN16_3.Visible = False
        '
        'lstN16_4
        '
        Me.lstN16_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN16_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN16_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN16_4.ItemHeight = 12
        Me.lstN16_4.Location = New System.Drawing.Point(0, 70)
        Me.lstN16_4.Name = "lstN16_4"
        Me.lstN16_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN16_4.Size = New System.Drawing.Size(50, 16)
        Me.lstN16_4.TabIndex = 373
        Me.lstN16_4.Visible = False
        '
        'lstN16_7
        '
        Me.lstN16_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN16_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN16_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN16_7.ItemHeight = 12
        Me.lstN16_7.Location = New System.Drawing.Point(0, 114)
        Me.lstN16_7.Name = "lstN16_7"
        Me.lstN16_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN16_7.Size = New System.Drawing.Size(50, 16)
        Me.lstN16_7.TabIndex = 420
        Me.lstN16_7.Visible = False
        '
        'lstN16_6
        '
        Me.lstN16_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN16_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN16_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN16_6.ItemHeight = 12
        Me.lstN16_6.Location = New System.Drawing.Point(0, 100)
        Me.lstN16_6.Name = "lstN16_6"
        Me.lstN16_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN16_6.Size = New System.Drawing.Size(50, 16)
        Me.lstN16_6.TabIndex = 419
        Me.lstN16_6.Visible = False
        '
        'lstN18_0
        '
        Me.lstN18_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN18_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN18_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN18_0.ItemHeight = 12
        Me.lstN18_0.Location = New System.Drawing.Point(3, 266)
        Me.lstN18_0.Name = "lstN18_0"
        Me.lstN18_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN18_0.Size = New System.Drawing.Size(50, 16)
        Me.lstN18_0.TabIndex = 361
        Me.lstN18_0.Visible = False
        '
        'lstN18_1
        '
        Me.lstN18_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN18_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN18_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN18_1.ItemHeight = 12
        Me.lstN18_1.Location = New System.Drawing.Point(1, 282)
        Me.lstN18_1.Name = "lstN18_1"
        Me.lstN18_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN18_1.Size = New System.Drawing.Size(50, 16)

    End Sub
#End Region
End Class
