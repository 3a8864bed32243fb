Partial Class frmDuctMitu
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart5()
        '当プロシージャの変更はフォーム デザイナで行います。
        'コード エディタを使って変更しないでください。
        Me.lstN10_1.Location = New System.Drawing.Point(122, 258)
        Me.lstN10_1.Name = "lstN10_1"
        Me.lstN10_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN10_1.Size = New System.Drawing.Size(41, 40)
        Me.lstN10_1.TabIndex = 442
        Me.lstN10_1.Visible = False
        Me.lstN10_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN10_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN10_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN10_2.ItemHeight = 12
        Me.lstN10_2.Location = New System.Drawing.Point(122, 268)
        Me.lstN10_2.Name = "lstN10_2"
        Me.lstN10_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN10_2.Size = New System.Drawing.Size(41, 40)
        Me.lstN10_2.TabIndex = 442
        Me.lstN10_2.Visible = False
        Me.lstN10_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN10_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN10_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN10_3.ItemHeight = 12
        Me.lstN10_3.Location = New System.Drawing.Point(122, 278)
        Me.lstN10_3.Name = "lstN10_3"
        Me.lstN10_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN10_3.Size = New System.Drawing.Size(41, 40)
        Me.lstN10_3.TabIndex = 442
        Me.lstN10_3.Visible = False
        Me.lstN10_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN10_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN10_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN10_4.ItemHeight = 12
        Me.lstN10_4.Location = New System.Drawing.Point(122, 288)
        Me.lstN10_4.Name = "lstN10_4"
        Me.lstN10_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN10_4.Size = New System.Drawing.Size(41, 40)
        Me.lstN10_4.TabIndex = 442
        Me.lstN10_4.Visible = False
        Me.lstN10_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN10_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN10_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN10_5.ItemHeight = 12
        Me.lstN10_5.Location = New System.Drawing.Point(122, 298)
        Me.lstN10_5.Name = "lstN10_5"
        Me.lstN10_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN10_5.Size = New System.Drawing.Size(41, 40)
        Me.lstN10_5.TabIndex = 442
        Me.lstN10_5.Visible = False
        Me.lstN10_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN10_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN10_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN10_6.ItemHeight = 12
        Me.lstN10_6.Location = New System.Drawing.Point(122, 308)
        Me.lstN10_6.Name = "lstN10_6"
        Me.lstN10_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN10_6.Size = New System.Drawing.Size(41, 40)
        Me.lstN10_6.TabIndex = 442
        Me.lstN10_6.Visible = False
        Me.lstN10_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN10_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN10_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN10_7.ItemHeight = 12
        Me.lstN10_7.Location = New System.Drawing.Point(122, 318)
        Me.lstN10_7.Name = "lstN10_7"
        Me.lstN10_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN10_7.Size = New System.Drawing.Size(41, 40)
        Me.lstN10_7.TabIndex = 442
        Me.lstN10_7.Visible = False
        '
        'lstN11_ID_0
        '
        Me.lstN11_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN11_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN11_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN11_ID_0.ItemHeight = 12
        Me.lstN11_ID_0.Location = New System.Drawing.Point(132, 248)
        Me.lstN11_ID_0.Name = "lstN11_ID_0"
        Me.lstN11_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN11_ID_0.Size = New System.Drawing.Size(41, 40)
        Me.lstN11_ID_0.TabIndex = 442
        Me.lstN11_ID_0.Visible = False
        '
        'lstN11_ID_1
        '
        Me.lstN11_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN11_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN11_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN11_ID_1.ItemHeight = 12
        Me.lstN11_ID_1.Location = New System.Drawing.Point(132, 258)
        Me.lstN11_ID_1.Name = "lstN11_ID_1"
        Me.lstN11_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN11_ID_1.Size = New System.Drawing.Size(41, 40)
        Me.lstN11_ID_1.TabIndex = 442
        Me.lstN11_ID_1.Visible = False
        '
        'lstN11_ID_2
        '
        Me.lstN11_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN11_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN11_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN11_ID_2.ItemHeight = 12
        Me.lstN11_ID_2.Location = New System.Drawing.Point(132, 268)
        Me.lstN11_ID_2.Name = "lstN11_ID_2"
        Me.lstN11_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN11_ID_2.Size = New System.Drawing.Size(41, 40)
        Me.lstN11_ID_2.TabIndex = 442
        Me.lstN11_ID_2.Visible = False
        '
        'lstN11_ID_3
        '
        Me.lstN11_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN11_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN11_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN11_ID_3.ItemHeight = 12
        Me.lstN11_ID_3.Location = New System.Drawing.Point(132, 278)
        Me.lstN11_ID_3.Name = "lstN11_ID_3"
        Me.lstN11_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN11_ID_3.Size = New System.Drawing.Size(41, 40)
        Me.lstN11_ID_3.TabIndex = 442
        Me.lstN11_ID_3.Visible = False
        '
        'lstN11_ID_4
        '
        Me.lstN11_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN11_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN11_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN11_ID_4.ItemHeight = 12
        Me.lstN11_ID_4.Location = New System.Drawing.Point(132, 288)
        Me.lstN11_ID_4.Name = "lstN11_ID_4"
        Me.lstN11_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN11_ID_4.Size = New System.Drawing.Size(41, 40)
        Me.lstN11_ID_4.TabIndex = 442
        Me.lstN11_ID_4.Visible = False
        '
        'lstN11_ID_5
        '
        Me.lstN11_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN11_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN11_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN11_ID_5.ItemHeight = 12
        Me.lstN11_ID_5.Location = New System.Drawing.Point(132, 298)
        Me.lstN11_ID_5.Name = "lstN11_ID_5"
        Me.lstN11_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN11_ID_5.Size = New System.Drawing.Size(41, 40)
        Me.lstN11_ID_5.TabIndex = 442
        Me.lstN11_ID_5.Visible = False
        '
        'lstN11_ID_6
        '
        Me.lstN11_ID_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN11_ID_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN11_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN11_ID_6.ItemHeight = 12
        Me.lstN11_ID_6.Location = New System.Drawing.Point(132, 308)
        Me.lstN11_ID_6.Name = "lstN11_ID_6"
        Me.lstN11_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN11_ID_6.Size = New System.Drawing.Size(41, 40)
        Me.lstN11_ID_6.TabIndex = 442
        Me.lstN11_ID_6.Visible = False
        '
        'lstN11_ID_7
        '
        Me.lstN11_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN11_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN11_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN11_ID_7.ItemHeight = 12
        Me.lstN11_ID_7.Location = New System.Drawing.Point(132, 318)
        Me.lstN11_ID_7.Name = "lstN11_ID_7"
        Me.lstN11_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN11_ID_7.Size = New System.Drawing.Size(41, 40)
        Me.lstN11_ID_7.TabIndex = 442
        Me.lstN11_ID_7.Visible = False
        '
        'lstN11_0
        '
        Me.lstN11_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN11_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN11_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN11_0.ItemHeight = 12
        Me.lstN11_0.Location = New System.Drawing.Point(142, 248)
        Me.lstN11_0.Name = "lstN11_0"
        Me.lstN11_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN11_0.Size = New System.Drawing.Size(41, 40)
        Me.lstN11_0.TabIndex = 442
        Me.lstN11_0.Visible = False
        '
        'lstN11_1
        '
        Me.lstN11_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN11_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN11_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN11_1.ItemHeight = 12
        Me.lstN11_1.Location = New System.Drawing.Point(142, 258)
        Me.lstN11_1.Name = "lstN11_1"
        Me.lstN11_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN11_1.Size = New System.Drawing.Size(41, 40)
        Me.lstN11_1.TabIndex = 442
        Me.lstN11_1.Visible = False
        '
        'lstN11_2
        '
        Me.lstN11_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN11_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN11_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN11_2.ItemHeight = 12
        Me.lstN11_2.Location = New System.Drawing.Point(142, 268)
        Me.lstN11_2.Name = "lstN11_2"
        Me.lstN11_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN11_2.Size = New System.Drawing.Size(41, 40)
        Me.lstN11_2.TabIndex = 442
        Me.lstN11_2.Visible = False
        '
        'lstN11_3
        '
        Me.lstN11_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN11_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN11_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN11_3.ItemHeight = 12
        Me.lstN11_3.Location = New System.Drawing.Point(142, 278)
        Me.lstN11_3.Name = "lstN11_3"
        Me.lstN11_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN11_3.Size = New System.Drawing.Size(41, 40)
        Me.lstN11_3.TabIndex = 442
        Me.lstN11_3.Visible = False
        '
        'lstN11_4
        '
        Me.lstN11_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN11_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN11_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN11_4.ItemHeight = 12
        Me.lstN11_4.Location = New System.Drawing.Point(142, 288)
        Me.lstN11_4.Name = "lstN11_4"
        Me.lstN11_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN11_4.Size = New System.Drawing.Size(41, 40)
        Me.lstN11_4.TabIndex = 442
        Me.lstN11_4.Visible = False
        '
        'lstN11_5
        '
        Me.lstN11_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN11_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN11_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN11_5.ItemHeight = 12
        Me.lstN11_5.Location = New System.Drawing.Point(142, 298)
        Me.lstN11_5.Name = "lstN11_5"
        Me.lstN11_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN11_5.Size = New System.Drawing.Size(41, 40)
        Me.lstN11_5.TabIndex = 442
        Me.lstN11_5.Visible = False
        '
        'lstN11_6
        '
        Me.lstN11_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN11_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN11_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN11_6.ItemHeight = 12
        Me.lstN11_6.Location = New System.Drawing.Point(142, 308)
        Me.lstN11_6.Name = "lstN11_6"
        Me.lstN11_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN11_6.Size = New System.Drawing.Size(41, 40)
        Me.lstN11_6.TabIndex = 442
        Me.lstN11_6.Visible = False
        '
        'lstN11_7
        '
        Me.lstN11_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN11_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN11_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN11_7.ItemHeight = 12
        Me.lstN11_7.Location = New System.Drawing.Point(142, 318)
        Me.lstN11_7.Name = "lstN11_7"
        Me.lstN11_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN11_7.Size = New System.Drawing.Size(41, 40)
        Me.lstN11_7.TabIndex = 442
        Me.lstN11_7.Visible = False
        '
        'lstN12_ID_0
        '
        Me.lstN12_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN12_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN12_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN12_ID_0.ItemHeight = 12
        Me.lstN12_ID_0.Location = New System.Drawing.Point(152, 248)
        Me.lstN12_ID_0.Name = "lstN12_ID_0"
        Me.lstN12_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN12_ID_0.Size = New System.Drawing.Size(41, 40)
        Me.lstN12_ID_0.TabIndex = 442
        Me.lstN12_ID_0.Visible = False
        '
        'lstN12_ID_1
        '
        Me.lstN12_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN12_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN12_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN12_ID_1.ItemHeight = 12
        Me.lstN12_ID_1.Location = New System.Drawing.Point(152, 258)
        Me.lstN12_ID_1.Name = "lstN12_ID_1"
        Me.lstN12_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN12_ID_1.Size = New System.Drawing.Size(41, 40)
        Me.lstN12_ID_1.TabIndex = 442
        Me.lstN12_ID_1.Visible = False
        '
        'lstN12_ID_2
        '
        Me.lstN12_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN12_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN12_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN12_ID_2.ItemHeight = 12
        Me.lstN12_ID_2.Location = New System.Drawing.Point(152, 268)
        Me.lstN12_ID_2.Name = "lstN12_ID_2"
        Me.lstN12_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN12_ID_2.Size = New System.Drawing.Size(41, 40)
        Me.lstN12_ID_2.TabIndex = 442
        Me.lstN12_ID_2.Visible = False
        '
        'lstN12_ID_3
        '
        Me.lstN12_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN12_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN12_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN12_ID_3.ItemHeight = 12
        Me.lstN12_ID_3.Location = New System.Drawing.Point(152, 278)
        Me.lstN12_ID_3.Name = "lstN12_ID_3"
        Me.lstN12_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN12_ID_3.Size = New System.Drawing.Size(41, 40)
        Me.lstN12_ID_3.TabIndex = 442
        Me.lstN12_ID_3.Visible = False
        '
        'lstN12_ID_4
        '
        Me.lstN12_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN12_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN12_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN12_ID_4.ItemHeight = 12
        Me.lstN12_ID_4.Location = New System.Drawing.Point(152, 288)
        Me.lstN12_ID_4.Name = "lstN12_ID_4"
        Me.lstN12_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN12_ID_4.Size = New System.Drawing.Size(41, 40)
        Me.lstN12_ID_4.TabIndex = 442
        Me.lstN12_ID_4.Visible = False
        '
        'lstN12_ID_5
        '
        Me.lstN12_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN12_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN12_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN12_ID_5.ItemHeight = 12
        Me.lstN12_ID_5.Location = New System.Drawing.Point(152, 298)
        Me.lstN12_ID_5.Name = "lstN12_ID_5"
        Me.lstN12_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN12_ID_5.Size = New System.Drawing.Size(41, 40)
        Me.lstN12_ID_5.TabIndex = 442
        Me.lstN12_ID_5.Visible = False
        '
        'lstN12_ID_6
        '
        Me.lstN12_ID_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN12_ID_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN12_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN12_ID_6.ItemHeight = 12
        Me.lstN12_ID_6.Location = New System.Drawing.Point(152, 308)
        Me.lstN12_ID_6.Name = "lstN12_ID_6"
        Me.lstN12_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN12_ID_6.Size = New System.Drawing.Size(41, 40)
        Me.lstN12_ID_6.TabIndex = 442
        Me.lstN12_ID_6.Visible = False
        '
        'lstN12_ID_7
        '
        Me.lstN12_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN12_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN12_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN12_ID_7.ItemHeight = 12
        Me.lstN12_ID_7.Location = New System.Drawing.Point(152, 318)
        Me.lstN12_ID_7.Name = "lstN12_ID_7"
        Me.lstN12_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN12_ID_7.Size = New System.Drawing.Size(41, 40)
        Me.lstN12_ID_7.TabIndex = 442
        Me.lstN12_ID_7.Visible = False
        '
        'lstN12_0
        '
        Me.lstN12_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN12_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN12_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN12_0.ItemHeight = 12
        Me.lstN12_0.Location = New System.Drawing.Point(162, 248)
        Me.lstN12_0.Name = "lstN12_0"
        Me.lstN12_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN12_0.Size = New System.Drawing.Size(41, 40)
        Me.lstN12_0.TabIndex = 442
        Me.lstN12_0.Visible = False
        '
        'lstN12_1
        '
        Me.lstN12_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN12_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN12_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN12_1.ItemHeight = 12
        Me.lstN12_1.Location = New System.Drawing.Point(162, 258)
        Me.lstN12_1.Name = "lstN12_1"
        Me.lstN12_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN12_1.Size = New System.Drawing.Size(41, 40)
        Me.lstN12_1.TabIndex = 442
        Me.lstN12_1.Visible = False
        '
        'lstN12_2
        '
        Me.lstN12_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN12_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN12_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN12_2.ItemHeight = 12
        Me.lstN12_2.Location = New System.Drawing.Point(162, 268)
        Me.lstN12_2.Name = "lstN12_2"
        Me.lstN12_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN12_2.Size = New System.Drawing.Size(41, 40)
        Me.lstN12_2.TabIndex = 442
        Me.lstN12_2.Visible = False
        '
        'lstN12_3
        '
        Me.lstN12_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN12_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN12_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN12_3.ItemHeight = 12
        Me.lstN12_3.Location = New System.Drawing.Point(162, 278)
        Me.lstN12_3.Name = "lstN12_3"
        Me.lstN12_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN12_3.Size = New System.Drawing.Size(41, 40)
        Me.lstN12_3.TabIndex = 442
        Me.lstN12_3.Visible = False
        '
        'lstN12_4
        '
        Me.lstN12_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN12_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN12_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN12_4.ItemHeight = 12
        Me.lstN12_4.Location = New System.Drawing.Point(162, 288)
        Me.lstN12_4.Name = "lstN12_4"
        Me.lstN12_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN12_4.Size = New System.Drawing.Size(41, 40)
        Me.lstN12_4.TabIndex = 442
        Me.lstN12_4.Visible = False
        '
        'lstN12_5
        '
        Me.lstN12_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN12_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN12_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN12_5.ItemHeight = 12
        Me.lstN12_5.Location = New System.Drawing.Point(162, 298)
        Me.lstN12_5.Name = "lstN12_5"
        Me.lstN12_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN12_5.Size = New System.Drawing.Size(41, 40)
        Me.lstN12_5.TabIndex = 442
        Me.lstN12_5.Visible = False
        '
        'lstN12_6
        '
        Me.lstN12_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN12_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN12_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN12_6.ItemHeight = 12
        Me.lstN12_6.Location = New System.Drawing.Point(162, 308)
        Me.lstN12_6.Name = "lstN12_6"
        Me.lstN12_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN12_6.Size = New System.Drawing.Size(41, 40)
        Me.lstN12_6.TabIndex = 442
        Me.lstN12_6.Visible = False
        '
        'lstN12_7
        '
        Me.lstN12_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN12_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN12_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN12_7.ItemHeight = 12
        Me.lstN12_7.Location = New System.Drawing.Point(162, 318)
        Me.lstN12_7.Name = "lstN12_7"
        Me.lstN12_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN12_7.Size = New System.Drawing.Size(41, 40)
        Me.lstN12_7.TabIndex = 442
        Me.lstN12_7.Visible = False
        '
        'lstN13_ID_0
        '
        Me.lstN13_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN13_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN13_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN13_ID_0.ItemHeight = 12
        Me.lstN13_ID_0.Location = New System.Drawing.Point(172, 248)
        Me.lstN13_ID_0.Name = "lstN13_ID_0"
        Me.lstN13_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN13_ID_0.Size = New System.Drawing.Size(41, 40)
        Me.lstN13_ID_0.TabIndex = 442
        Me.lstN13_ID_0.Visible = False
        '
        'lstN13_ID_1
        '
        Me.lstN13_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN13_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN13_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN13_ID_1.ItemHeight = 12
        Me.lstN13_ID_1.Location = New System.Drawing.Point(172, 258)
        Me.lstN13_ID_1.Name = "lstN13_ID_1"
        Me.lstN13_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN13_ID_1.Size = New System.Drawing.Size(41, 40)
        Me.lstN13_ID_1.TabIndex = 442
        Me.lstN13_ID_1.Visible = False
        '
        'lstN13_ID_2
        '
        Me.lstN13_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN13_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN13_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN13_ID_2.ItemHeight = 12
        Me.lstN13_ID_2.Location = New System.Drawing.Point(172, 268)
        Me.lstN13_ID_2.Name = "lstN13_ID_2"
        Me.lstN13_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN13_ID_2.Size = New System.Drawing.Size(41, 40)
        Me.lstN13_ID_2.TabIndex = 442
        Me.lstN13_ID_2.Visible = False
        '
        'lstN13_ID_3
        '
        Me.lstN13_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN13_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN13_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN13_ID_3.ItemHeight = 12
        Me.lstN13_ID_3.Location = New System.Drawing.Point(172, 278)
        Me.lstN13_ID_3.Name = "lstN13_ID_3"
        Me.lstN13_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN13_ID_3.Size = New System.Drawing.Size(41, 40)
        Me.lstN13_ID_3.TabIndex = 442
        Me.lstN13_ID_3.Visible = False
        '
        'lstN13_ID_4
        '
        Me.lstN13_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN13_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN13_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN13_ID_4.ItemHeight = 12
        Me.lstN13_ID_4.Location = New System.Drawing.Point(172, 288)
        Me.lstN13_ID_4.Name = "lstN13_ID_4"
        Me.lstN13_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN13_ID_4.Size = New System.Drawing.Size(41, 40)
        Me.lstN13_ID_4.TabIndex = 442
        Me.lstN13_ID_4.Visible = False
        '
        'lstN13_ID_5
        '
        Me.lstN13_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN13_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN13_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN13_ID_5.ItemHeight = 12
        Me.lstN13_ID_5.Location = New System.Drawing.Point(172, 298)
        Me.lstN13_ID_5.Name = "lstN13_ID_5"
        Me.lstN13_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN13_ID_5.Size = New System.Drawing.Size(41, 40)
        Me.lstN13_ID_5.TabIndex = 442
        Me.lstN13_ID_5.Visible = False
        '
        'lstN13_ID_6
        '
        Me.lstN13_ID_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN13_ID_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN13_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN13_ID_6.ItemHeight = 12
        Me.lstN13_ID_6.Location = New System.Drawing.Point(172, 308)
        Me.lstN13_ID_6.Name = "lstN13_ID_6"
        Me.lstN13_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN13_ID_6.Size = New System.Drawing.Size(41, 40)
        Me.lstN13_ID_6.TabIndex = 442
        Me.lstN13_ID_6.Visible = False
        '
        'lstN13_ID_7
        '
        Me.lstN13_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN13_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN13_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN13_ID_7.ItemHeight = 12
        Me.lstN13_ID_7.Location = New System.Drawing.Point(172, 318)
        Me.lstN13_ID_7.Name = "lstN13_ID_7"
        Me.lstN13_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN13_ID_7.Size = New System.Drawing.Size(41, 40)
        Me.lstN13_ID_7.TabIndex = 442
        Me.lstN13_ID_7.Visible = False
        '
        'lstN13_0
        '
        Me.lstN13_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN13_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN13_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN13_0.ItemHeight = 12
        Me.lstN13_0.Location = New System.Drawing.Point(182, 248)
        Me.lstN13_0.Name = "lstN13_0"
        Me.lstN13_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN13_0.Size = New System.Drawing.Size(41, 40)
        Me.lstN13_0.TabIndex = 442
        Me.lstN13_0.Visible = False
        '
        'lstN13_1
        '
        Me.lstN13_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN13_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN13_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN13_1.ItemHeight = 12
        Me.lstN13_1.Location = New System.Drawing.Point(182, 258)
        Me.lstN13_1.Name = "lstN13_1"
        Me.lstN13_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN13_1.Size = New System.Drawing.Size(41, 40)
        Me.lstN13_1.TabIndex = 442
        Me.lstN13_1.Visible = False
        '
        'lstN13_2
        '
        Me.lstN13_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN13_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN13_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN13_2.ItemHeight = 12
        Me.lstN13_2.Location = New System.Drawing.Point(182, 268)
        Me.lstN13_2.Name = "lstN13_2"
        Me.lstN13_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN13_2.Size = New System.Drawing.Size(41, 40)
        Me.lstN13_2.TabIndex = 442
        Me.lstN13_2.Visible = False
        '
        'lstN13_3
        '
        Me.lstN13_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN13_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN13_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN13_3.ItemHeight = 12
        Me.lstN13_3.Location = New System.Drawing.Point(182, 278)
        Me.lstN13_3.Name = "lstN13_3"
        Me.lstN13_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN13_3.Size = New System.Drawing.Size(41, 40)
        Me.lstN13_3.TabIndex = 442
        Me.lstN13_3.Visible = False
        '
        'lstN13_4
        '
        Me.lstN13_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN13_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN13_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN13_4.ItemHeight = 12
        Me.lstN13_4.Location = New System.Drawing.Point(182, 288)
        Me.lstN13_4.Name = "lstN13_4"
        Me.lstN13_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN13_4.Size = New System.Drawing.Size(41, 40)
        Me.lstN13_4.TabIndex = 442
        Me.lstN13_4.Visible = False
        '
        'lstN13_5
        '
        Me.lstN13_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN13_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN13_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN13_5.ItemHeight = 12
        Me.lstN13_5.Location = New System.Drawing.Point(182, 298)
        Me.lstN13_5.Name = "lstN13_5"
        Me.lstN13_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN13_5.Size = New System.Drawing.Size(41, 40)
        Me.lstN13_5.TabIndex = 442
        Me.lstN13_5.Visible = False
        '
        'lstN13_6
        '
        Me.lstN13_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN13_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN13_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN13_6.ItemHeight = 12
        Me.lstN13_6.Location = New System.Drawing.Point(182, 308)
        Me.lstN13_6.Name = "lstN13_6"
        Me.lstN13_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN13_6.Size = New System.Drawing.Size(41, 40)
        Me.lstN13_6.TabIndex = 442
        Me.lstN13_6.Visible = False
        '
        'lstN13_7
        '
        Me.lstN13_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN13_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN13_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN13_7.ItemHeight = 12
        Me.lstN13_7.Location = New System.Drawing.Point(182, 318)
        Me.lstN13_7.Name = "lstN13_7"
        Me.lstN13_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN13_7.Size = New System.Drawing.Size(41, 40)
        Me.lstN13_7.TabIndex = 442
        Me.lstN13_7.Visible = False
        '
        'lstN14_ID_0
        '
        Me.lstN14_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN14_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN14_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN14_ID_0.ItemHeight = 12
        Me.lstN14_ID_0.Location = New System.Drawing.Point(192, 248)
        Me.lstN14_ID_0.Name = "lstN14_ID_0"
        Me.lstN14_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN14_ID_0.Size = New System.Drawing.Size(41, 40)
        Me.lstN14_ID_0.TabIndex = 442
        Me.lstN14_ID_0.Visible = False
        '
        'lstN14_ID_1
        '
        Me.lstN14_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN14_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN14_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN14_ID_1.ItemHeight = 12
        Me.lstN14_ID_1.Location = New System.Drawing.Point(192, 258)
        Me.lstN14_ID_1.Name = "lstN14_ID_1"
        Me.lstN14_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN14_ID_1.Size = New System.Drawing.Size(41, 40)
        Me.lstN14_ID_1.TabIndex = 442
        Me.lstN14_ID_1.Visible = False
        '
        'lstN14_ID_2
        '
        Me.lstN14_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN14_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN14_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN14_ID_2.ItemHeight = 12
        Me.lstN14_ID_2.Location = New System.Drawing.Point(192, 268)
        Me.lstN14_ID_2.Name = "lstN14_ID_2"
        Me.lstN14_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN14_ID_2.Size = New System.Drawing.Size(41, 40)
        Me.lstN14_ID_2.TabIndex = 442
        Me.lstN14_ID_2.Visible = False
        '
        'lstN14_ID_3
        '
        Me.lstN14_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN14_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN14_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN14_ID_3.ItemHeight = 12
        Me.lstN14_ID_3.Location = New System.Drawing.Point(192, 278)
        Me.lstN14_ID_3.Name = "lstN14_ID_3"
        Me.lstN14_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN14_ID_3.Size = New System.Drawing.Size(41, 40)
        Me.lstN14_ID_3.TabIndex = 442
        Me.lstN14_ID_3.Visible = False
        '
        'lstN14_ID_4
        '
        Me.lstN14_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN14_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN14_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN14_ID_4.ItemHeight = 12
        Me.lstN14_ID_4.Location = New System.Drawing.Point(192, 288)
        Me.lstN14_ID_4.Name = "lstN14_ID_4"
        Me.lstN14_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN14_ID_4.Size = New System.Drawing.Size(41, 40)
        Me.lstN14_ID_4.TabIndex = 442
        Me.lstN14_ID_4.Visible = False
        '
        'lstN14_ID_5
        '
        Me.lstN14_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN14_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN14_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN14_ID_5.ItemHeight = 12
        Me.lstN14_ID_5.Location = New System.Drawing.Point(192, 298)
        Me.lstN14_ID_5.Name = "lstN14_ID_5"
        Me.lstN14_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN14_ID_5.Size = New System.Drawing.Size(41, 40)
        Me.lstN14_ID_5.TabIndex = 442
        Me.lstN14_ID_5.Visible = False
        '
        'lstN14_ID_6
        '
        Me.lstN14_ID_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN14_ID_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN14_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN14_ID_6.ItemHeight = 12
        Me.lstN14_ID_6.Location = New System.Drawing.Point(192, 308)
        Me.lstN14_ID_6.Name = "lstN14_ID_6"
        Me.lstN14_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN14_ID_6.Size = New System.Drawing.Size(41, 40)
        Me.lstN14_ID_6.TabIndex = 442
        Me.lstN14_ID_6.Visible = False
        '
        'lstN14_ID_7
        '
        Me.lstN14_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN14_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN14_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN14_ID_7.ItemHeight = 12
        Me.lstN14_ID_7.Location = New System.Drawing.Point(192, 318)
        Me.lstN14_ID_7.Name = "lstN14_ID_7"
        Me.lstN14_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN14_ID_7.Size = New System.Drawing.Size(41, 40)
        Me.lstN14_ID_7.TabIndex = 442
        Me.lstN14_ID_7.Visible = False
        '
        'lstN14_0
        '
        Me.lstN14_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN14_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN14_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN14_0.ItemHeight = 12
        Me.lstN14_0.Location = New System.Drawing.Point(202, 248)
        Me.lstN14_0.Name = "lstN14_0"
        Me.lstN14_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN14_0.Size = New System.Drawing.Size(41, 40)
        Me.lstN14_0.TabIndex = 442
        Me.lstN14_0.Visible = False
        '
        'lstN14_1
        '
        Me.lstN14_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN14_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN14_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN14_1.ItemHeight = 12
        Me.lstN14_1.Location = New System.Drawing.Point(202, 258)
        Me.lstN14_1.Name = "lstN14_1"
        Me.lstN14_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN14_1.Size = New System.Drawing.Size(41, 40)
        Me.lstN14_1.TabIndex = 442
        Me.lstN14_1.Visible = False
        '
        'lstN14_2
        '
        Me.lstN14_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN14_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN14_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN14_2.ItemHeight = 12
        Me.lstN14_2.Location = New System.Drawing.Point(202, 268)
        Me.lstN14_2.Name = "lstN14_2"
        Me.lstN14_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN14_2.Size = New System.Drawing.Size(41, 40)
        Me.lstN14_2.TabIndex = 442
        Me.lstN14_2.Visible = False
        '
        'lstN14_3
        '
        Me.lstN14_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN14_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN14_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN14_3.ItemHeight = 12
        Me.lstN14_3.Location = New System.Drawing.Point(202, 278)
        Me.lstN14_3.Name = "lstN14_3"
        Me.lstN14_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN14_3.Size = New System.Drawing.Size(41, 40)
        Me.lstN14_3.TabIndex = 442
        Me.lstN14_3.Visible = False
        '
        'lstN14_4
        '
        Me.lstN14_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN14_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN14_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN14_4.ItemHeight = 12
        Me.lstN14_4.Location = New System.Drawing.Point(202, 288)
        Me.lstN14_4.Name = "lstN14_4"
        Me.lstN14_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN14_4.Size = New System.Drawing.Size(41, 40)
        Me.lstN14_4.TabIndex = 442
        Me.lstN14_4.Visible = False
        '
        'lstN14_5
        '
        Me.lstN14_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN14_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN14_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN14_5.ItemHeight = 12
        Me.lstN14_5.Location = New System.Drawing.Point(202, 298)
        Me.lstN14_5.Name = "lstN14_5"
        Me.lstN14_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN14_5.Size = New System.Drawing.Size(41, 40)
        Me.lstN14_5.TabIndex = 442
        Me.lstN14_5.Visible = False
        '
        'lstN14_6
        '
        Me.lstN14_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN14_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN14_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN14_6.ItemHeight = 12
        Me.lstN14_6.Location = New System.Drawing.Point(202, 308)
        Me.lstN14_6.Name = "lstN14_6"
        Me.lstN14_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN14_6.Size = New System.Drawing.Size(41, 40)
        Me.lstN14_6.TabIndex = 442
        Me.lstN14_6.Visible = False
        '
        'lstN14_7
        '
        Me.lstN14_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN14_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN14_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN14_7.ItemHeight = 12
        Me.lstN14_7.Location = New System.Drawing.Point(202, 318)
        Me.lstN14_7.Name = "lstN14_7"
        Me.lstN14_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN14_7.Size = New System.Drawing.Size(41, 40)
        Me.lstN14_7.TabIndex = 442
        Me.lstN14_7.Visible = False
        '
        'lstN15_ID_0
        '
        Me.lstN15_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN15_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN15_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN15_ID_0.ItemHeight = 12
        Me.lstN15_ID_0.Location = New System.Drawing.Point(212, 248)
        Me.lstN15_ID_0.Name = "lstN15_ID_0"
        Me.lstN15_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN15_ID_0.Size = New System.Drawing.Size(41, 40)
        Me.lstN15_ID_0.TabIndex = 442
        Me.lstN15_ID_0.Visible = False
        '
        'lstN15_ID_1
        '
        Me.lstN15_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN15_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN15_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN15_ID_1.ItemHeight = 12
        Me.lstN15_ID_1.Location = New System.Drawing.Point(212, 258)
        Me.lstN15_ID_1.Name = "lstN15_ID_1"
        Me.lstN15_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN15_ID_1.Size = New System.Drawing.Size(41, 40)
        Me.lstN15_ID_1.TabIndex = 442
        Me.lstN15_ID_1.Visible = False
        '
        'lstN15_ID_2
        '
        Me.lstN15_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN15_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN15_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN15_ID_2.ItemHeight = 12
        Me.lstN15_ID_2.Location = New System.Drawing.Point(212, 268)
        Me.lstN15_ID_2.Name = "lstN15_ID_2"
        Me.lstN15_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN15_ID_2.Size = New System.Drawing.Size(41, 40)
        Me.lstN15_ID_2.TabIndex = 442
        Me.lstN15_ID_2.Visible = False
        '
        'lstN15_ID_3
        '
        Me.lstN15_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN15_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN15_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN15_ID_3.ItemHeight = 12
        Me.lstN15_ID_3.Location = New System.Drawing.Point(212, 278)
        Me.lstN15_ID_3.Name = "lstN15_ID_3"
        Me.lstN15_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN15_ID_3.Size = New System.Drawing.Size(41, 40)
        Me.lstN15_ID_3.TabIndex = 442
        Me.lstN15_ID_3.Visible = False
        '
        'lstN15_ID_4
        '
        Me.lstN15_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN15_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN15_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN15_ID_4.ItemHeight = 12
        Me.lstN15_ID_4.Location = New System.Drawing.Point(212, 288)
        Me.lstN15_ID_4.Name = "lstN15_ID_4"
        Me.lstN15_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN15_ID_4.Size = New System.Drawing.Size(41, 40)
        Me.lstN15_ID_4.TabIndex = 442
        Me.lstN15_ID_4.Visible = False
        '
        'lstN15_ID_5
        '
        Me.lstN15_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN15_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN15_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN15_ID_5.ItemHeight = 12
        Me.lstN15_ID_5.Location = New System.Drawing.Point(212, 298)
        Me.lstN15_ID_5.Name = "lstN15_ID_5"
        Me.lstN15_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN15_ID_5.Size = New System.Drawing.Size(41, 40)
        Me.lstN15_ID_5.TabIndex = 442
        Me.lstN15_ID_5.Visible = False
        '
        'lstN15_ID_6
        '
        Me.lstN15_ID_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN15_ID_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN15_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN15_ID_6.ItemHeight = 12
        Me.lstN15_ID_6.Location = New System.Drawing.Point(212, 308)
        Me.lstN15_ID_6.Name = "lstN15_ID_6"
        Me.lstN15_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN15_ID_6.Size = New System.Drawing.Size(41, 40)
        Me.lstN15_ID_6.TabIndex = 442
        Me.lstN15_ID_6.Visible = False
        '
        'lstN15_ID_7
        '
        Me.lstN15_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN15_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN15_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN15_ID_7.ItemHeight = 12
        Me.lstN15_ID_7.Location = New System.Drawing.Point(212, 318)
        Me.lstN15_ID_7.Name = "lstN15_ID_7"
        Me.lstN15_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN15_ID_7.Size = New System.Drawing.Size(41, 40)
        Me.lstN15_ID_7.TabIndex = 442
        Me.lstN15_ID_7.Visible = False
        '
        'lstN15_0
        '
        Me.lstN15_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN15_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN15_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN15_0.ItemHeight = 12
        Me.lstN15_0.Location = New System.Drawing.Point(222, 248)
        Me.lstN15_0.Name = "lstN15_0"
        Me.lstN15_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN15_0.Size = New System.Drawing.Size(41, 40)
        Me.lstN15_0.TabIndex = 442
        Me.lstN15_0.Visible = False
        '
        'lstN15_1
        '
        Me.lstN15_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN15_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN15_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN15_1.ItemHeight = 12
        Me.lstN15_1.Location = New System.Drawing.Point(222, 258)
        Me.lstN15_1.Name = "lstN15_1"
        Me.lstN15_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN15_1.Size = New System.Drawing.Size(41, 40)
        Me.lstN15_1.TabIndex = 442
        Me.lstN15_1.Visible = False
        '
        'lstN15_2
        '
        Me.lstN15_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN15_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN15_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN15_2.ItemHeight = 12
        Me.lstN15_2.Location = New System.Drawing.Point(222, 268)
        Me.lstN15_2.Name = "lstN15_2"
        Me.lstN15_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN15_2.Size = New System.Drawing.Size(41, 40)
        Me.lstN15_2.TabIndex = 442
        Me.lstN15_2.Visible = False
        '
        'lstN15_3
        '
        Me.lstN15_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN15_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN15_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN15_3.ItemHeight = 12
        Me.lstN15_3.Location = New System.Drawing.Point(222, 278)
        Me.lstN15_3.Name = "lstN15_3"
        Me.lstN15_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN15_3.Size = New System.Drawing.Size(41, 40)
        Me.lstN15_3.TabIndex = 442
        Me.lstN15_3.Visible = False
        '
        'lstN15_4
        '
        Me.lstN15_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN15_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN15_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN15_4.ItemHeight = 12
        Me.lstN15_4.Location = New System.Drawing.Point(222, 288)
        Me.lstN15_4.Name = "lstN15_4"
        Me.lstN15_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN15_4.Size = New System.Drawing.Size(41, 40)
        Me.lstN15_4.TabIndex = 442
        Me.lstN15_4.Visible = False
        '
        'lstN15_5
        '
        Me.lstN15_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN15_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN15_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN15_5.ItemHeight = 12
        Me.lstN15_5.Location = New System.Drawing.Point(222, 298)
        Me.lstN15_5.Name = "lstN15_5"
    End Sub
#End Region
End Class
