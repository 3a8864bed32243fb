Partial Class frmDuctMitu
	Inherits System.Windows.Forms.Form

	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponentPart7()
        Me.lstS7_ID_5.Size = New System.Drawing.Size(65, 16)
        Me.lstS7_ID_5.TabIndex = 601
        Me.lstS7_ID_5.Visible = False
        '
        'lstS7_ID_4
        '
        Me.lstS7_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstS7_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS7_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS7_ID_4.ItemHeight = 12
        Me.lstS7_ID_4.Location = New System.Drawing.Point(123, 451)
        Me.lstS7_ID_4.Name = "lstS7_ID_4"
        Me.lstS7_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS7_ID_4.Size = New System.Drawing.Size(65, 16)
        Me.lstS7_ID_4.TabIndex = 600
        Me.lstS7_ID_4.Visible = False
        '
        'lstS7_ID_3
        '
        Me.lstS7_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstS7_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS7_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS7_ID_3.ItemHeight = 12
        Me.lstS7_ID_3.Location = New System.Drawing.Point(123, 434)
        Me.lstS7_ID_3.Name = "lstS7_ID_3"
        Me.lstS7_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS7_ID_3.Size = New System.Drawing.Size(65, 16)
        Me.lstS7_ID_3.TabIndex = 599
        Me.lstS7_ID_3.Visible = False
        '
        'lstS7_ID_2
        '
        Me.lstS7_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstS7_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS7_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS7_ID_2.ItemHeight = 12
        Me.lstS7_ID_2.Location = New System.Drawing.Point(123, 422)
        Me.lstS7_ID_2.Name = "lstS7_ID_2"
        Me.lstS7_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS7_ID_2.Size = New System.Drawing.Size(65, 16)
        Me.lstS7_ID_2.TabIndex = 598
        Me.lstS7_ID_2.Visible = False
        '
        'lstS7_ID_1
        '
        Me.lstS7_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstS7_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS7_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS7_ID_1.ItemHeight = 12
        Me.lstS7_ID_1.Location = New System.Drawing.Point(123, 407)
        Me.lstS7_ID_1.Name = "lstS7_ID_1"
        Me.lstS7_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS7_ID_1.Size = New System.Drawing.Size(65, 16)
        Me.lstS7_ID_1.TabIndex = 597
        Me.lstS7_ID_1.Visible = False
        '
        'lstS7_ID_0
        '
        Me.lstS7_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstS7_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS7_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS7_ID_0.ItemHeight = 12
        Me.lstS7_ID_0.Location = New System.Drawing.Point(123, 392)
        Me.lstS7_ID_0.Name = "lstS7_ID_0"
        Me.lstS7_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS7_ID_0.Size = New System.Drawing.Size(65, 16)
        Me.lstS7_ID_0.TabIndex = 596
        Me.lstS7_ID_0.Visible = False
        '
        'lstS8_ID_7
        '
        Me.lstS8_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstS8_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS8_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS8_ID_7.ItemHeight = 12
        Me.lstS8_ID_7.Location = New System.Drawing.Point(210, 110)
        Me.lstS8_ID_7.Name = "lstS8_ID_7"
        Me.lstS8_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS8_ID_7.Size = New System.Drawing.Size(65, 16)
        Me.lstS8_ID_7.TabIndex = 611
        Me.lstS8_ID_7.Visible = False
        '
        'lstS8_ID_6
        '
        Me.lstS8_ID_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstS8_ID_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS8_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS8_ID_6.ItemHeight = 12
        Me.lstS8_ID_6.Location = New System.Drawing.Point(210, 98)
        Me.lstS8_ID_6.Name = "lstS8_ID_6"
        Me.lstS8_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS8_ID_6.Size = New System.Drawing.Size(65, 16)
        Me.lstS8_ID_6.TabIndex = 610
        Me.lstS8_ID_6.Visible = False
        '
        'lstS8_ID_5
        '
        Me.lstS8_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstS8_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS8_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS8_ID_5.ItemHeight = 12
        Me.lstS8_ID_5.Location = New System.Drawing.Point(210, 84)
        Me.lstS8_ID_5.Name = "lstS8_ID_5"
        Me.lstS8_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS8_ID_5.Size = New System.Drawing.Size(65, 16)
        Me.lstS8_ID_5.TabIndex = 609
        Me.lstS8_ID_5.Visible = False
        '
        'lstS8_ID_4
        '
        Me.lstS8_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstS8_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS8_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS8_ID_4.ItemHeight = 12
        Me.lstS8_ID_4.Location = New System.Drawing.Point(210, 67)
        Me.lstS8_ID_4.Name = "lstS8_ID_4"
        Me.lstS8_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS8_ID_4.Size = New System.Drawing.Size(65, 16)
        Me.lstS8_ID_4.TabIndex = 608
        Me.lstS8_ID_4.Visible = False
        '
        'lstS8_ID_3
        '
        Me.lstS8_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstS8_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS8_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS8_ID_3.ItemHeight = 12
        Me.lstS8_ID_3.Location = New System.Drawing.Point(210, 51)
        Me.lstS8_ID_3.Name = "lstS8_ID_3"
        Me.lstS8_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS8_ID_3.Size = New System.Drawing.Size(65, 16)
        Me.lstS8_ID_3.TabIndex = 607
        Me.lstS8_ID_3.Visible = False
        '
        'lstS8_ID_2
        '
        Me.lstS8_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstS8_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS8_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS8_ID_2.ItemHeight = 12
        Me.lstS8_ID_2.Location = New System.Drawing.Point(210, 38)
        Me.lstS8_ID_2.Name = "lstS8_ID_2"
        Me.lstS8_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS8_ID_2.Size = New System.Drawing.Size(65, 16)
        Me.lstS8_ID_2.TabIndex = 606
        Me.lstS8_ID_2.Visible = False
        '
        'lstS8_ID_1
        '
        Me.lstS8_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstS8_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS8_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS8_ID_1.ItemHeight = 12
        Me.lstS8_ID_1.Location = New System.Drawing.Point(210, 23)
        Me.lstS8_ID_1.Name = "lstS8_ID_1"
        Me.lstS8_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS8_ID_1.Size = New System.Drawing.Size(65, 16)
        Me.lstS8_ID_1.TabIndex = 605
        Me.lstS8_ID_1.Visible = False
        '
        'lstS8_ID_0
        '
        Me.lstS8_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstS8_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS8_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS8_ID_0.ItemHeight = 12
        Me.lstS8_ID_0.Location = New System.Drawing.Point(210, 8)
        Me.lstS8_ID_0.Name = "lstS8_ID_0"
        Me.lstS8_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS8_ID_0.Size = New System.Drawing.Size(65, 16)
        Me.lstS8_ID_0.TabIndex = 604
        Me.lstS8_ID_0.Visible = False
        '
        'lstS9_ID_7
        '
        Me.lstS9_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstS9_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS9_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS9_ID_7.ItemHeight = 12
        Me.lstS9_ID_7.Location = New System.Drawing.Point(210, 242)
        Me.lstS9_ID_7.Name = "lstS9_ID_7"
        Me.lstS9_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS9_ID_7.Size = New System.Drawing.Size(65, 16)
        Me.lstS9_ID_7.TabIndex = 619
        Me.lstS9_ID_7.Visible = False
        '
        'lstS9_ID_6
        '
        Me.lstS9_ID_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstS9_ID_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS9_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS9_ID_6.ItemHeight = 12
        Me.lstS9_ID_6.Location = New System.Drawing.Point(210, 230)
        Me.lstS9_ID_6.Name = "lstS9_ID_6"
        Me.lstS9_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS9_ID_6.Size = New System.Drawing.Size(65, 16)
        Me.lstS9_ID_6.TabIndex = 618
        Me.lstS9_ID_6.Visible = False
        '
        'lstS9_ID_5
        '
        Me.lstS9_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstS9_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS9_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS9_ID_5.ItemHeight = 12
        Me.lstS9_ID_5.Location = New System.Drawing.Point(210, 216)
        Me.lstS9_ID_5.Name = "lstS9_ID_5"
        Me.lstS9_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS9_ID_5.Size = New System.Drawing.Size(65, 16)
        Me.lstS9_ID_5.TabIndex = 617
        Me.lstS9_ID_5.Visible = False
        '
        'lstS9_ID_4
        '
        Me.lstS9_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstS9_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS9_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS9_ID_4.ItemHeight = 12
        Me.lstS9_ID_4.Location = New System.Drawing.Point(210, 199)
        Me.lstS9_ID_4.Name = "lstS9_ID_4"
        Me.lstS9_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS9_ID_4.Size = New System.Drawing.Size(65, 16)
        Me.lstS9_ID_4.TabIndex = 616
        Me.lstS9_ID_4.Visible = False
        '
        'lstS9_ID_3
        '
        Me.lstS9_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstS9_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS9_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS9_ID_3.ItemHeight = 12
        Me.lstS9_ID_3.Location = New System.Drawing.Point(210, 183)
        Me.lstS9_ID_3.Name = "lstS9_ID_3"
        Me.lstS9_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS9_ID_3.Size = New System.Drawing.Size(65, 16)
        Me.lstS9_ID_3.TabIndex = 615
        Me.lstS9_ID_3.Visible = False
        '
        'lstS9_ID_2
        '
        Me.lstS9_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstS9_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS9_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS9_ID_2.ItemHeight = 12
        Me.lstS9_ID_2.Location = New System.Drawing.Point(210, 170)
        Me.lstS9_ID_2.Name = "lstS9_ID_2"
        Me.lstS9_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS9_ID_2.Size = New System.Drawing.Size(65, 16)
        Me.lstS9_ID_2.TabIndex = 614
        Me.lstS9_ID_2.Visible = False
        '
        'lstS9_ID_1
        '
        Me.lstS9_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstS9_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS9_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS9_ID_1.ItemHeight = 12
        Me.lstS9_ID_1.Location = New System.Drawing.Point(210, 155)
        Me.lstS9_ID_1.Name = "lstS9_ID_1"
        Me.lstS9_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS9_ID_1.Size = New System.Drawing.Size(65, 16)
        Me.lstS9_ID_1.TabIndex = 613
        Me.lstS9_ID_1.Visible = False
        '
        'lstS9_ID_0
        '
        Me.lstS9_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstS9_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS9_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS9_ID_0.ItemHeight = 12
        Me.lstS9_ID_0.Location = New System.Drawing.Point(210, 140)
        Me.lstS9_ID_0.Name = "lstS9_ID_0"
        Me.lstS9_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS9_ID_0.Size = New System.Drawing.Size(65, 16)
        Me.lstS9_ID_0.TabIndex = 612
        Me.lstS9_ID_0.Visible = False
        '
        'lstS10_ID_7
        '
        Me.lstS10_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstS10_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS10_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS10_ID_7.ItemHeight = 12
        Me.lstS10_ID_7.Location = New System.Drawing.Point(211, 369)
        Me.lstS10_ID_7.Name = "lstS10_ID_7"
        Me.lstS10_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS10_ID_7.Size = New System.Drawing.Size(65, 16)
        Me.lstS10_ID_7.TabIndex = 627
        Me.lstS10_ID_7.Visible = False
        '
        'lstS10_ID_6
        '
        Me.lstS10_ID_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstS10_ID_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS10_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS10_ID_6.ItemHeight = 12
        Me.lstS10_ID_6.Location = New System.Drawing.Point(211, 357)
        Me.lstS10_ID_6.Name = "lstS10_ID_6"
        Me.lstS10_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS10_ID_6.Size = New System.Drawing.Size(65, 16)
        Me.lstS10_ID_6.TabIndex = 626
        Me.lstS10_ID_6.Visible = False
        '
        'lstS10_ID_5
        '
        Me.lstS10_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstS10_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS10_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS10_ID_5.ItemHeight = 12
        Me.lstS10_ID_5.Location = New System.Drawing.Point(211, 343)
        Me.lstS10_ID_5.Name = "lstS10_ID_5"
        Me.lstS10_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS10_ID_5.Size = New System.Drawing.Size(65, 16)
        Me.lstS10_ID_5.TabIndex = 625
        Me.lstS10_ID_5.Visible = False
        '
        'lstS10_ID_4
        '
        Me.lstS10_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstS10_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS10_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS10_ID_4.ItemHeight = 12
        Me.lstS10_ID_4.Location = New System.Drawing.Point(211, 326)
        Me.lstS10_ID_4.Name = "lstS10_ID_4"
        Me.lstS10_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS10_ID_4.Size = New System.Drawing.Size(65, 16)
        Me.lstS10_ID_4.TabIndex = 624
        Me.lstS10_ID_4.Visible = False
        '
        'lstS10_ID_3
        '
        Me.lstS10_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstS10_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS10_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS10_ID_3.ItemHeight = 12
        Me.lstS10_ID_3.Location = New System.Drawing.Point(211, 310)
        Me.lstS10_ID_3.Name = "lstS10_ID_3"
        Me.lstS10_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS10_ID_3.Size = New System.Drawing.Size(65, 16)
        Me.lstS10_ID_3.TabIndex = 623
        Me.lstS10_ID_3.Visible = False
        '
        'lstS10_ID_2
        '
        Me.lstS10_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstS10_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS10_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS10_ID_2.ItemHeight = 12
        Me.lstS10_ID_2.Location = New System.Drawing.Point(211, 297)
        Me.lstS10_ID_2.Name = "lstS10_ID_2"
        Me.lstS10_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS10_ID_2.Size = New System.Drawing.Size(65, 16)
        Me.lstS10_ID_2.TabIndex = 622
        Me.lstS10_ID_2.Visible = False
        '
        'lstS10_ID_1
        '
        Me.lstS10_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstS10_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS10_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS10_ID_1.ItemHeight = 12
        Me.lstS10_ID_1.Location = New System.Drawing.Point(211, 282)
        Me.lstS10_ID_1.Name = "lstS10_ID_1"
        Me.lstS10_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS10_ID_1.Size = New System.Drawing.Size(65, 16)
        Me.lstS10_ID_1.TabIndex = 621
        Me.lstS10_ID_1.Visible = False
        '
        'lstS10_ID_0
        '
        Me.lstS10_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstS10_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS10_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS10_ID_0.ItemHeight = 12
        Me.lstS10_ID_0.Location = New System.Drawing.Point(211, 267)
        Me.lstS10_ID_0.Name = "lstS10_ID_0"
        Me.lstS10_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS10_ID_0.Size = New System.Drawing.Size(65, 16)
        Me.lstS10_ID_0.TabIndex = 620
        Me.lstS10_ID_0.Visible = False
        '
        'lstS11_ID_7
        '
        Me.lstS11_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstS11_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS11_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS11_ID_7.ItemHeight = 12
        Me.lstS11_ID_7.Location = New System.Drawing.Point(211, 494)
        Me.lstS11_ID_7.Name = "lstS11_ID_7"
        Me.lstS11_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS11_ID_7.Size = New System.Drawing.Size(65, 16)
        Me.lstS11_ID_7.TabIndex = 635
        Me.lstS11_ID_7.Visible = False
        '
        'lstS11_ID_6
        '
        Me.lstS11_ID_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstS11_ID_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS11_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS11_ID_6.ItemHeight = 12
        Me.lstS11_ID_6.Location = New System.Drawing.Point(211, 482)
        Me.lstS11_ID_6.Name = "lstS11_ID_6"
        Me.lstS11_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS11_ID_6.Size = New System.Drawing.Size(65, 16)
        Me.lstS11_ID_6.TabIndex = 634
        Me.lstS11_ID_6.Visible = False
        '
        'lstS11_ID_5
        '
        Me.lstS11_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstS11_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS11_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS11_ID_5.ItemHeight = 12
        Me.lstS11_ID_5.Location = New System.Drawing.Point(211, 468)
        Me.lstS11_ID_5.Name = "lstS11_ID_5"
        Me.lstS11_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS11_ID_5.Size = New System.Drawing.Size(65, 16)
        Me.lstS11_ID_5.TabIndex = 633
        Me.lstS11_ID_5.Visible = False
        '
        'lstS11_ID_4
        '
        Me.lstS11_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstS11_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS11_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS11_ID_4.ItemHeight = 12
        Me.lstS11_ID_4.Location = New System.Drawing.Point(211, 451)
        Me.lstS11_ID_4.Name = "lstS11_ID_4"
        Me.lstS11_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS11_ID_4.Size = New System.Drawing.Size(65, 16)
        Me.lstS11_ID_4.TabIndex = 632
        Me.lstS11_ID_4.Visible = False
        '
        'lstS11_ID_3
        '
        Me.lstS11_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstS11_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS11_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS11_ID_3.ItemHeight = 12
        Me.lstS11_ID_3.Location = New System.Drawing.Point(211, 435)
        Me.lstS11_ID_3.Name = "lstS11_ID_3"
        Me.lstS11_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS11_ID_3.Size = New System.Drawing.Size(65, 16)
        Me.lstS11_ID_3.TabIndex = 631
        Me.lstS11_ID_3.Visible = False
        '
        'lstS11_ID_2
        '
        Me.lstS11_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstS11_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS11_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS11_ID_2.ItemHeight = 12
        Me.lstS11_ID_2.Location = New System.Drawing.Point(211, 422)
        Me.lstS11_ID_2.Name = "lstS11_ID_2"
        Me.lstS11_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS11_ID_2.Size = New System.Drawing.Size(65, 16)
        Me.lstS11_ID_2.TabIndex = 630
        Me.lstS11_ID_2.Visible = False
        '
        'lstS11_ID_1
        '
        Me.lstS11_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstS11_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS11_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS11_ID_1.ItemHeight = 12
        Me.lstS11_ID_1.Location = New System.Drawing.Point(211, 407)
        Me.lstS11_ID_1.Name = "lstS11_ID_1"
        Me.lstS11_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS11_ID_1.Size = New System.Drawing.Size(65, 16)
        Me.lstS11_ID_1.TabIndex = 629
        Me.lstS11_ID_1.Visible = False
        '
        'lstS11_ID_0
        '
        Me.lstS11_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstS11_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS11_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS11_ID_0.ItemHeight = 12
        Me.lstS11_ID_0.Location = New System.Drawing.Point(211, 392)
        Me.lstS11_ID_0.Name = "lstS11_ID_0"
        Me.lstS11_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS11_ID_0.Size = New System.Drawing.Size(65, 16)
        Me.lstS11_ID_0.TabIndex = 628
        Me.lstS11_ID_0.Visible = False
        '
        'lstS12_ID_7
        '
        Me.lstS12_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstS12_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS12_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS12_ID_7.ItemHeight = 12
        Me.lstS12_ID_7.Location = New System.Drawing.Point(296, 110)
        Me.lstS12_ID_7.Name = "lstS12_ID_7"
        Me.lstS12_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS12_ID_7.Size = New System.Drawing.Size(65, 16)
        Me.lstS12_ID_7.TabIndex = 643
        Me.lstS12_ID_7.Visible = False
        '
        'lstS12_ID_6
        '
        Me.lstS12_ID_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstS12_ID_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS12_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS12_ID_6.ItemHeight = 12
        Me.lstS12_ID_6.Location = New System.Drawing.Point(296, 93)
        Me.lstS12_ID_6.Name = "lstS12_ID_6"
        Me.lstS12_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS12_ID_6.Size = New System.Drawing.Size(65, 16)
        Me.lstS12_ID_6.TabIndex = 642
        Me.lstS12_ID_6.Visible = False
        '
        'lstS12_ID_5
        '
        Me.lstS12_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstS12_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS12_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS12_ID_5.ItemHeight = 12
        Me.lstS12_ID_5.Location = New System.Drawing.Point(296, 81)
        Me.lstS12_ID_5.Name = "lstS12_ID_5"
        Me.lstS12_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS12_ID_5.Size = New System.Drawing.Size(65, 16)
        Me.lstS12_ID_5.TabIndex = 641
        Me.lstS12_ID_5.Visible = False
        '
        'lstS12_ID_4
        '
        Me.lstS12_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstS12_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS12_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS12_ID_4.ItemHeight = 12
        Me.lstS12_ID_4.Location = New System.Drawing.Point(296, 68)
        Me.lstS12_ID_4.Name = "lstS12_ID_4"
        Me.lstS12_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS12_ID_4.Size = New System.Drawing.Size(65, 16)
        Me.lstS12_ID_4.TabIndex = 640
        Me.lstS12_ID_4.Visible = False
        '
        'lstS12_ID_3
        '
        Me.lstS12_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstS12_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS12_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS12_ID_3.ItemHeight = 12
        Me.lstS12_ID_3.Location = New System.Drawing.Point(296, 54)
        Me.lstS12_ID_3.Name = "lstS12_ID_3"
        Me.lstS12_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS12_ID_3.Size = New System.Drawing.Size(65, 16)
        Me.lstS12_ID_3.TabIndex = 639
        Me.lstS12_ID_3.Visible = False
        '
        'lstS12_ID_2
        '
        Me.lstS12_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstS12_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS12_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS12_ID_2.ItemHeight = 12
        Me.lstS12_ID_2.Location = New System.Drawing.Point(296, 38)
        Me.lstS12_ID_2.Name = "lstS12_ID_2"
        Me.lstS12_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS12_ID_2.Size = New System.Drawing.Size(65, 16)
        Me.lstS12_ID_2.TabIndex = 638
        Me.lstS12_ID_2.Visible = False
        '
        'lstS12_ID_1
        '
        Me.lstS12_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstS12_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS12_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS12_ID_1.ItemHeight = 12
        Me.lstS12_ID_1.Location = New System.Drawing.Point(296, 23)
        Me.lstS12_ID_1.Name = "lstS12_ID_1"
        Me.lstS12_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS12_ID_1.Size = New System.Drawing.Size(65, 16)
        Me.lstS12_ID_1.TabIndex = 637
        Me.lstS12_ID_1.Visible = False
        '
        'lstS12_ID_0
        '
        Me.lstS12_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstS12_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS12_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS12_ID_0.ItemHeight = 12
        Me.lstS12_ID_0.Location = New System.Drawing.Point(311, 6)
        Me.lstS12_ID_0.Name = "lstS12_ID_0"
        Me.lstS12_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS12_ID_0.Size = New System.Drawing.Size(50, 16)
        Me.lstS12_ID_0.TabIndex = 636
        Me.lstS12_ID_0.Visible = False
        '
        'lstS13_ID_7
        '
        Me.lstS13_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstS13_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS13_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS13_ID_7.ItemHeight = 12
        Me.lstS13_ID_7.Location = New System.Drawing.Point(296, 239)
        Me.lstS13_ID_7.Name = "lstS13_ID_7"
        Me.lstS13_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS13_ID_7.Size = New System.Drawing.Size(65, 16)
        Me.lstS13_ID_7.TabIndex = 651
        Me.lstS13_ID_7.Visible = False
        '
        'lstS13_ID_6
        '
        Me.lstS13_ID_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstS13_ID_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS13_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS13_ID_6.ItemHeight = 12
        Me.lstS13_ID_6.Location = New System.Drawing.Point(296, 227)
        Me.lstS13_ID_6.Name = "lstS13_ID_6"
        Me.lstS13_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS13_ID_6.Size = New System.Drawing.Size(65, 16)
        Me.lstS13_ID_6.TabIndex = 650
        Me.lstS13_ID_6.Visible = False
        '
        'lstS13_ID_5
        '
        Me.lstS13_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstS13_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS13_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS13_ID_5.ItemHeight = 12
        Me.lstS13_ID_5.Location = New System.Drawing.Point(296, 213)
        Me.lstS13_ID_5.Name = "lstS13_ID_5"
        Me.lstS13_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS13_ID_5.Size = New System.Drawing.Size(65, 16)
        Me.lstS13_ID_5.TabIndex = 649
        Me.lstS13_ID_5.Visible = False
        '
        'lstS13_ID_4
        '
        Me.lstS13_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstS13_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS13_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS13_ID_4.ItemHeight = 12
        Me.lstS13_ID_4.Location = New System.Drawing.Point(296, 196)
        Me.lstS13_ID_4.Name = "lstS13_ID_4"
        Me.lstS13_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS13_ID_4.Size = New System.Drawing.Size(65, 16)
        Me.lstS13_ID_4.TabIndex = 648
        Me.lstS13_ID_4.Visible = False
        '
        'lstS13_ID_3
        '
        Me.lstS13_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstS13_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS13_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS13_ID_3.ItemHeight = 12
        Me.lstS13_ID_3.Location = New System.Drawing.Point(296, 180)
        Me.lstS13_ID_3.Name = "lstS13_ID_3"
        Me.lstS13_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS13_ID_3.Size = New System.Drawing.Size(65, 16)
        Me.lstS13_ID_3.TabIndex = 647
        Me.lstS13_ID_3.Visible = False
        '
        'lstS13_ID_2
        '
        Me.lstS13_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstS13_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS13_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS13_ID_2.ItemHeight = 12
        Me.lstS13_ID_2.Location = New System.Drawing.Point(296, 167)
        Me.lstS13_ID_2.Name = "lstS13_ID_2"
        Me.lstS13_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS13_ID_2.Size = New System.Drawing.Size(65, 16)
        Me.lstS13_ID_2.TabIndex = 646
        Me.lstS13_ID_2.Visible = False
        '
        'lstS13_ID_1
        '
        Me.lstS13_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstS13_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS13_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS13_ID_1.ItemHeight = 12
        Me.lstS13_ID_1.Location = New System.Drawing.Point(296, 152)
        Me.lstS13_ID_1.Name = "lstS13_ID_1"
        Me.lstS13_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS13_ID_1.Size = New System.Drawing.Size(65, 16)
        Me.lstS13_ID_1.TabIndex = 645
        Me.lstS13_ID_1.Visible = False
        '
        'lstS13_ID_0
        '
        Me.lstS13_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstS13_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS13_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS13_ID_0.ItemHeight = 12
        Me.lstS13_ID_0.Location = New System.Drawing.Point(296, 136)
        Me.lstS13_ID_0.Name = "lstS13_ID_0"
        Me.lstS13_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS13_ID_0.Size = New System.Drawing.Size(65, 16)
        Me.lstS13_ID_0.TabIndex = 644
        Me.lstS13_ID_0.Visible = False
        '
        'lstS14_ID_7
        '
        Me.lstS14_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstS14_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS14_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS14_ID_7.ItemHeight = 12
        Me.lstS14_ID_7.Location = New System.Drawing.Point(296, 369)
        Me.lstS14_ID_7.Name = "lstS14_ID_7"
        Me.lstS14_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS14_ID_7.Size = New System.Drawing.Size(65, 16)
        Me.lstS14_ID_7.TabIndex = 659
        Me.lstS14_ID_7.Visible = False
        '
        'lstS14_ID_6
        '
        Me.lstS14_ID_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstS14_ID_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS14_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS14_ID_6.ItemHeight = 12
        Me.lstS14_ID_6.Location = New System.Drawing.Point(296, 357)
        Me.lstS14_ID_6.Name = "lstS14_ID_6"
        Me.lstS14_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS14_ID_6.Size = New System.Drawing.Size(65, 16)
        Me.lstS14_ID_6.TabIndex = 658
        Me.lstS14_ID_6.Visible = False
        '
        'lstS14_ID_5
        '
        Me.lstS14_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstS14_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS14_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS14_ID_5.ItemHeight = 12
        Me.lstS14_ID_5.Location = New System.Drawing.Point(296, 343)
        Me.lstS14_ID_5.Name = "lstS14_ID_5"
        Me.lstS14_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS14_ID_5.Size = New System.Drawing.Size(65, 16)
        Me.lstS14_ID_5.TabIndex = 657
        Me.lstS14_ID_5.Visible = False
        '
        'lstS14_ID_4
        '
        Me.lstS14_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstS14_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS14_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS14_ID_4.ItemHeight = 12
        Me.lstS14_ID_4.Location = New System.Drawing.Point(296, 326)
        Me.lstS14_ID_4.Name = "lstS14_ID_4"
        Me.lstS14_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS14_ID_4.Size = New System.Drawing.Size(65, 16)
        Me.lstS14_ID_4.TabIndex = 656
        Me.lstS14_ID_4.Visible = False
        '
        'lstS14_ID_3
        '
        Me.lstS14_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstS14_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS14_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS14_ID_3.ItemHeight = 12
        Me.lstS14_ID_3.Location = New System.Drawing.Point(296, 310)
        Me.lstS14_ID_3.Name = "lstS14_ID_3"
        Me.lstS14_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS14_ID_3.Size = New System.Drawing.Size(65, 16)
        Me.lstS14_ID_3.TabIndex = 655
        Me.lstS14_ID_3.Visible = False
        '
        'lstS14_ID_2
        '
        Me.lstS14_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstS14_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS14_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS14_ID_2.ItemHeight = 12
        Me.lstS14_ID_2.Location = New System.Drawing.Point(296, 296)
        Me.lstS14_ID_2.Name = "lstS14_ID_2"
        Me.lstS14_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS14_ID_2.Size = New System.Drawing.Size(65, 16)
        Me.lstS14_ID_2.TabIndex = 654
        Me.lstS14_ID_2.Visible = False
        '
        'lstS14_ID_1
        '
        Me.lstS14_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstS14_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS14_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS14_ID_1.ItemHeight = 12
        Me.lstS14_ID_1.Location = New System.Drawing.Point(296, 282)
        Me.lstS14_ID_1.Name = "lstS14_ID_1"
        Me.lstS14_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS14_ID_1.Size = New System.Drawing.Size(65, 16)
        Me.lstS14_ID_1.TabIndex = 653
        Me.lstS14_ID_1.Visible = False
        '
        'lstS14_ID_0
        '
        Me.lstS14_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstS14_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS14_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS14_ID_0.ItemHeight = 12
        Me.lstS14_ID_0.Location = New System.Drawing.Point(296, 267)
        Me.lstS14_ID_0.Name = "lstS14_ID_0"
        Me.lstS14_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS14_ID_0.Size = New System.Drawing.Size(65, 16)
        Me.lstS14_ID_0.TabIndex = 652
        Me.lstS14_ID_0.Visible = False
        '
        'lstS15_ID_7
        '
        Me.lstS15_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstS15_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS15_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS15_ID_7.ItemHeight = 12
        Me.lstS15_ID_7.Location = New System.Drawing.Point(296, 494)
        Me.lstS15_ID_7.Name = "lstS15_ID_7"
        Me.lstS15_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS15_ID_7.Size = New System.Drawing.Size(65, 16)
        Me.lstS15_ID_7.TabIndex = 667
        Me.lstS15_ID_7.Visible = False
        '
        'lstS15_ID_6
        '
        Me.lstS15_ID_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstS15_ID_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS15_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS15_ID_6.ItemHeight = 12
        Me.lstS15_ID_6.Location = New System.Drawing.Point(296, 482)
        Me.lstS15_ID_6.Name = "lstS15_ID_6"
        Me.lstS15_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS15_ID_6.Size = New System.Drawing.Size(65, 16)
        Me.lstS15_ID_6.TabIndex = 666
        Me.lstS15_ID_6.Visible = False
        '
        'lstS15_ID_5
        '
        Me.lstS15_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstS15_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS15_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS15_ID_5.ItemHeight = 12
        Me.lstS15_ID_5.Location = New System.Drawing.Point(296, 471)
        Me.lstS15_ID_5.Name = "lstS15_ID_5"
        Me.lstS15_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS15_ID_5.Size = New System.Drawing.Size(65, 16)
        Me.lstS15_ID_5.TabIndex = 665
        Me.lstS15_ID_5.Visible = False
        '
        'lstS15_ID_4
        '
        Me.lstS15_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstS15_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS15_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS15_ID_4.ItemHeight = 12
        Me.lstS15_ID_4.Location = New System.Drawing.Point(296, 455)
        Me.lstS15_ID_4.Name = "lstS15_ID_4"
        Me.lstS15_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS15_ID_4.Size = New System.Drawing.Size(65, 16)
        Me.lstS15_ID_4.TabIndex = 664
        Me.lstS15_ID_4.Visible = False
        '
        'lstS15_ID_3
        '
        Me.lstS15_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstS15_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS15_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS15_ID_3.ItemHeight = 12
        Me.lstS15_ID_3.Location = New System.Drawing.Point(296, 439)
        Me.lstS15_ID_3.Name = "lstS15_ID_3"
        Me.lstS15_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS15_ID_3.Size = New System.Drawing.Size(65, 16)
        Me.lstS15_ID_3.TabIndex = 663
        Me.lstS15_ID_3.Visible = False
        '
        'lstS15_ID_2
        '
        Me.lstS15_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstS15_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS15_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS15_ID_2.ItemHeight = 12
        Me.lstS15_ID_2.Location = New System.Drawing.Point(296, 426)
        Me.lstS15_ID_2.Name = "lstS15_ID_2"
        Me.lstS15_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS15_ID_2.Size = New System.Drawing.Size(65, 16)
        Me.lstS15_ID_2.TabIndex = 662
        Me.lstS15_ID_2.Visible = False
        '
        'lstS15_ID_1
        '
        Me.lstS15_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstS15_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS15_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS15_ID_1.ItemHeight = 12
        Me.lstS15_ID_1.Location = New System.Drawing.Point(296, 411)
        Me.lstS15_ID_1.Name = "lstS15_ID_1"
        Me.lstS15_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS15_ID_1.Size = New System.Drawing.Size(65, 16)
        Me.lstS15_ID_1.TabIndex = 661
        Me.lstS15_ID_1.Visible = False
        '
        'lstS15_ID_0
        '
        Me.lstS15_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstS15_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS15_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS15_ID_0.ItemHeight = 12
        Me.lstS15_ID_0.Location = New System.Drawing.Point(296, 396)
        Me.lstS15_ID_0.Name = "lstS15_ID_0"
        Me.lstS15_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS15_ID_0.Size = New System.Drawing.Size(65, 16)
        Me.lstS15_ID_0.TabIndex = 660
        Me.lstS15_ID_0.Visible = False
        '
        'Pan_N0
        '
        Me.Pan_N0.Controls.Add(Me.lstN0_5)
        Me.Pan_N0.Controls.Add(Me.lstN15_7)
        Me.Pan_N0.Controls.Add(Me.lstN5_ID_0)
        Me.Pan_N0.Controls.Add(Me.lstN5_ID_1)
        Me.Pan_N0.Controls.Add(Me.lstN5_ID_2)
        Me.Pan_N0.Controls.Add(Me.lstN5_ID_3)
        Me.Pan_N0.Controls.Add(Me.lstN5_ID_4)
        Me.Pan_N0.Controls.Add(Me.lstN5_ID_5)
        Me.Pan_N0.Controls.Add(Me.lstN5_ID_6)
        Me.Pan_N0.Controls.Add(Me.lstN5_ID_7)
        Me.Pan_N0.Controls.Add(Me.lstN5_0)
        Me.Pan_N0.Controls.Add(Me.lstN5_1)
        Me.Pan_N0.Controls.Add(Me.lstN5_2)
        Me.Pan_N0.Controls.Add(Me.lstN5_3)
        Me.Pan_N0.Controls.Add(Me.lstN5_4)
        Me.Pan_N0.Controls.Add(Me.lstN5_5)
        Me.Pan_N0.Controls.Add(Me.lstN5_6)
        Me.Pan_N0.Controls.Add(Me.lstN5_7)
        Me.Pan_N0.Controls.Add(Me.lstN6_ID_0)
        Me.Pan_N0.Controls.Add(Me.lstN6_ID_1)
        Me.Pan_N0.Controls.Add(Me.lstN6_ID_2)
        Me.Pan_N0.Controls.Add(Me.lstN6_ID_3)
        Me.Pan_N0.Controls.Add(Me.lstN6_ID_4)
        Me.Pan_N0.Controls.Add(Me.lstN6_ID_5)
        Me.Pan_N0.Controls.Add(Me.lstN6_ID_6)
        Me.Pan_N0.Controls.Add(Me.lstN6_ID_7)
        Me.Pan_N0.Controls.Add(Me.lstN6_0)
        Me.Pan_N0.Controls.Add(Me.lstN6_1)
        Me.Pan_N0.Controls.Add(Me.lstN6_2)
        Me.Pan_N0.Controls.Add(Me.lstN6_3)
        Me.Pan_N0.Controls.Add(Me.lstN6_4)
        Me.Pan_N0.Controls.Add(Me.lstN6_5)
        Me.Pan_N0.Controls.Add(Me.lstN6_6)
        Me.Pan_N0.Controls.Add(Me.lstN6_7)
        Me.Pan_N0.Controls.Add(Me.lstN7_ID_0)
        Me.Pan_N0.Controls.Add(Me.lstN7_ID_1)
        Me.Pan_N0.Controls.Add(Me.lstN7_ID_2)
        Me.Pan_N0.Controls.Add(Me.lstN7_ID_3)
        Me.Pan_N0.Controls.Add(Me.lstN7_ID_4)
        Me.Pan_N0.Controls.Add(Me.lstN7_ID_5)
        Me.Pan_N0.Controls.Add(Me.lstN7_ID_6)
        Me.Pan_N0.Controls.Add(Me.lstN7_ID_7)
        Me.Pan_N0.Controls.Add(Me.lstN7_0)
        Me.Pan_N0.Controls.Add(Me.lstN7_1)
        Me.Pan_N0.Controls.Add(Me.lstN7_2)
        Me.Pan_N0.Controls.Add(Me.lstN7_3)
        Me.Pan_N0.Controls.Add(Me.lstN7_4)
        Me.Pan_N0.Controls.Add(Me.lstN7_5)
        Me.Pan_N0.Controls.Add(Me.lstN7_6)
        Me.Pan_N0.Controls.Add(Me.lstN7_7)
        Me.Pan_N0.Controls.Add(Me.lstN8_ID_0)
        Me.Pan_N0.Controls.Add(Me.lstN8_ID_1)
        Me.Pan_N0.Controls.Add(Me.lstN8_ID_2)
        Me.Pan_N0.Controls.Add(Me.lstN8_ID_3)
        Me.Pan_N0.Controls.Add(Me.lstN8_ID_4)
        Me.Pan_N0.Controls.Add(Me.lstN8_ID_5)
        Me.Pan_N0.Controls.Add(Me.lstN8_ID_6)
        Me.Pan_N0.Controls.Add(Me.lstN8_ID_7)
        Me.Pan_N0.Controls.Add(Me.lstN8_0)
        Me.Pan_N0.Controls.Add(Me.lstN8_1)
        Me.Pan_N0.Controls.Add(Me.lstN8_2)
        Me.Pan_N0.Controls.Add(Me.lstN8_3)
        Me.Pan_N0.Controls.Add(Me.lstN8_4)
        Me.Pan_N0.Controls.Add(Me.lstN9_ID_7)
        Me.Pan_N0.Controls.Add(Me.lstN9_0)
        Me.Pan_N0.Controls.Add(Me.lstN8_5)
        Me.Pan_N0.Controls.Add(Me.lstN8_6)
        Me.Pan_N0.Controls.Add(Me.lstN8_7)
        Me.Pan_N0.Controls.Add(Me.lstN9_ID_0)
        Me.Pan_N0.Controls.Add(Me.lstN9_ID_1)
        Me.Pan_N0.Controls.Add(Me.lstN9_ID_2)
        Me.Pan_N0.Controls.Add(Me.lstN9_ID_3)
        Me.Pan_N0.Controls.Add(Me.lstN9_ID_4)
        Me.Pan_N0.Controls.Add(Me.lstN9_ID_5)
        Me.Pan_N0.Controls.Add(Me.lstN9_ID_6)
        Me.Pan_N0.Controls.Add(Me.lstN9_1)
        Me.Pan_N0.Controls.Add(Me.lstN9_2)
        Me.Pan_N0.Controls.Add(Me.lstN9_3)
        Me.Pan_N0.Controls.Add(Me.lstN9_4)
        Me.Pan_N0.Controls.Add(Me.lstN9_5)
        Me.Pan_N0.Controls.Add(Me.lstN9_6)
        Me.Pan_N0.Controls.Add(Me.lstN9_7)
        Me.Pan_N0.Controls.Add(Me.lstN10_ID_0)
        Me.Pan_N0.Controls.Add(Me.lstN10_ID_1)
        Me.Pan_N0.Controls.Add(Me.lstN10_ID_2)
        Me.Pan_N0.Controls.Add(Me.lstN10_ID_3)
        Me.Pan_N0.Controls.Add(Me.lstN10_ID_4)
        Me.Pan_N0.Controls.Add(Me.lstN10_ID_5)
        Me.Pan_N0.Controls.Add(Me.lstN10_ID_6)
        Me.Pan_N0.Controls.Add(Me.lstN10_ID_7)
        Me.Pan_N0.Controls.Add(Me.lstN10_0)
        Me.Pan_N0.Controls.Add(Me.lstN10_1)
        Me.Pan_N0.Controls.Add(Me.lstN10_2)
        Me.Pan_N0.Controls.Add(Me.lstN10_3)
        Me.Pan_N0.Controls.Add(Me.lstN10_4)
        Me.Pan_N0.Controls.Add(Me.lstN10_5)
        Me.Pan_N0.Controls.Add(Me.lstN10_6)
        Me.Pan_N0.Controls.Add(Me.lstN10_7)
        Me.Pan_N0.Controls.Add(Me.lstN11_ID_0)
        Me.Pan_N0.Controls.Add(Me.lstN11_ID_1)
        Me.Pan_N0.Controls.Add(Me.lstN11_ID_2)
        Me.Pan_N0.Controls.Add(Me.lstN11_ID_3)
        Me.Pan_N0.Controls.Add(Me.lstN11_ID_4)
        Me.Pan_N0.Controls.Add(Me.lstN11_ID_5)
        Me.Pan_N0.Controls.Add(Me.lstN11_ID_6)
        Me.Pan_N0.Controls.Add(Me.lstN11_ID_7)
        Me.Pan_N0.Controls.Add(Me.lstN11_0)
        Me.Pan_N0.Controls.Add(Me.lstN11_1)
        Me.Pan_N0.Controls.Add(Me.lstN11_2)
        Me.Pan_N0.Controls.Add(Me.lstN11_3)
        Me.Pan_N0.Controls.Add(Me.lstN11_4)
        Me.Pan_N0.Controls.Add(Me.lstN11_5)
        Me.Pan_N0.Controls.Add(Me.lstN11_6)
        Me.Pan_N0.Controls.Add(Me.lstN11_7)
        Me.Pan_N0.Controls.Add(Me.lstN12_ID_0)
        Me.Pan_N0.Controls.Add(Me.lstN12_ID_1)
        Me.Pan_N0.Controls.Add(Me.lstN12_ID_2)
        Me.Pan_N0.Controls.Add(Me.lstN12_ID_3)
        Me.Pan_N0.Controls.Add(Me.lstN12_ID_4)
        Me.Pan_N0.Controls.Add(Me.lstN12_ID_5)
        Me.Pan_N0.Controls.Add(Me.lstN12_ID_6)
        Me.Pan_N0.Controls.Add(Me.lstN12_ID_7)
        Me.Pan_N0.Controls.Add(Me.lstN12_0)
        Me.Pan_N0.Controls.Add(Me.lstN12_1)
        Me.Pan_N0.Controls.Add(Me.lstN12_2)
        Me.Pan_N0.Controls.Add(Me.lstN12_3)
        Me.Pan_N0.Controls.Add(Me.lstN12_4)
        Me.Pan_N0.Controls.Add(Me.lstN12_5)
        Me.Pan_N0.Controls.Add(Me.lstN12_6)
        Me.Pan_N0.Controls.Add(Me.lstN12_7)
        Me.Pan_N0.Controls.Add(Me.lstN13_ID_7)
        Me.Pan_N0.Controls.Add(Me.lstN13_7)
        Me.Pan_N0.Controls.Add(Me.lstN13_ID_6)
        Me.Pan_N0.Controls.Add(Me.lstN14_ID_7)
        Me.Pan_N0.Controls.Add(Me.lstN13_ID_5)
        Me.Pan_N0.Controls.Add(Me.lstN13_6)
        Me.Pan_N0.Controls.Add(Me.lstN13_ID_4)
        Me.Pan_N0.Controls.Add(Me.lstN14_7)
        Me.Pan_N0.Controls.Add(Me.lstN13_ID_3)
        Me.Pan_N0.Controls.Add(Me.lstN13_5)
        Me.Pan_N0.Controls.Add(Me.lstN13_ID_2)
        Me.Pan_N0.Controls.Add(Me.lstN13_ID_1)
        Me.Pan_N0.Controls.Add(Me.lstN14_ID_5)
        Me.Pan_N0.Controls.Add(Me.lstN13_ID_0)
        Me.Pan_N0.Controls.Add(Me.lstN13_4)
        Me.Pan_N0.Controls.Add(Me.lstN15_ID_7)
        Me.Pan_N0.Controls.Add(Me.lstN13_3)
        Me.Pan_N0.Controls.Add(Me.lstN13_2)
        Me.Pan_N0.Controls.Add(Me.lstN14_ID_4)
        Me.Pan_N0.Controls.Add(Me.lstN13_1)
        Me.Pan_N0.Controls.Add(Me.lstN14_5)
        Me.Pan_N0.Controls.Add(Me.lstN13_0)
        Me.Pan_N0.Controls.Add(Me.lstN14_ID_3)
        Me.Pan_N0.Controls.Add(Me.lstN14_ID_2)
        Me.Pan_N0.Controls.Add(Me.lstN14_4)
        Me.Pan_N0.Controls.Add(Me.lstN14_ID_1)
        Me.Pan_N0.Controls.Add(Me.lstN15_3)
        Me.Pan_N0.Controls.Add(Me.lstN14_ID_0)
        Me.Pan_N0.Controls.Add(Me.lstN14_3)
        Me.Pan_N0.Controls.Add(Me.lstN15_ID_6)
        Me.Pan_N0.Controls.Add(Me.lstN14_2)
        Me.Pan_N0.Controls.Add(Me.lstN0_0)
        Me.Pan_N0.Controls.Add(Me.lstN14_1)
        Me.Pan_N0.Controls.Add(Me.lstN15_ID_4)
        Me.Pan_N0.Controls.Add(Me.lstN14_0)
        Me.Pan_N0.Controls.Add(Me.lstN15_ID_5)
        Me.Pan_N0.Controls.Add(Me.lstN15_ID_3)
        Me.Pan_N0.Controls.Add(Me.lstN15_6)
        Me.Pan_N0.Controls.Add(Me.lstN15_ID_2)
        Me.Pan_N0.Controls.Add(Me.lstN15_ID_1)
        Me.Pan_N0.Controls.Add(Me.lstN0_1)
        Me.Pan_N0.Controls.Add(Me.lstN15_ID_0)
        Me.Pan_N0.Controls.Add(Me.lstN15_5)
        Me.Pan_N0.Controls.Add(Me.lstN0_2)
        Me.Pan_N0.Controls.Add(Me.lstN15_4)
        Me.Pan_N0.Controls.Add(Me.lstN0_3)
        Me.Pan_N0.Controls.Add(Me.lstN0_4)
        Me.Pan_N0.Controls.Add(Me.lstN15_2)
        Me.Pan_N0.Controls.Add(Me.lstN0_7)
        Me.Pan_N0.Controls.Add(Me.lstN15_1)
        Me.Pan_N0.Controls.Add(Me.lstN15_0)
        Me.Pan_N0.Controls.Add(Me.lstN0_6)
        Me.Pan_N0.Controls.Add(Me.lstN2_0)
        Me.Pan_N0.Controls.Add(Me.lstN2_1)
        Me.Pan_N0.Controls.Add(Me.lstN2_2)
        Me.Pan_N0.Controls.Add(Me.lstN2_3)
        Me.Pan_N0.Controls.Add(Me.lstN1_0)
        Me.Pan_N0.Controls.Add(Me.lstN1_1)
        Me.Pan_N0.Controls.Add(Me.lstN1_2)
        Me.Pan_N0.Controls.Add(Me.lstN1_3)
        Me.Pan_N0.Controls.Add(Me.lstN2_4)
        Me.Pan_N0.Controls.Add(Me.lstN2_5)
        Me.Pan_N0.Controls.Add(Me.lstN2_6)
        Me.Pan_N0.Controls.Add(Me.lstN2_7)
        Me.Pan_N0.Controls.Add(Me.lstN1_5)
        Me.Pan_N0.Controls.Add(Me.lstN1_4)
        Me.Pan_N0.Controls.Add(Me.lstN1_6)
        Me.Pan_N0.Controls.Add(Me.lstN1_7)
        Me.Pan_N0.Controls.Add(Me.lstN0_ID_6)
        Me.Pan_N0.Controls.Add(Me.lstN0_ID_2)
        Me.Pan_N0.Controls.Add(Me.lstN0_ID_3)
        Me.Pan_N0.Controls.Add(Me.lstN0_ID_4)
        Me.Pan_N0.Controls.Add(Me.lstN0_ID_5)
        Me.Pan_N0.Controls.Add(Me.lstN0_ID_7)
        Me.Pan_N0.Controls.Add(Me.lstN1_ID_4)
        Me.Pan_N0.Controls.Add(Me.lstN1_ID_2)
        Me.Pan_N0.Controls.Add(Me.lstN1_ID_3)
        Me.Pan_N0.Controls.Add(Me.lstN1_ID_5)
        Me.Pan_N0.Controls.Add(Me.lstN1_ID_6)
        Me.Pan_N0.Controls.Add(Me.lstN1_ID_7)
        Me.Pan_N0.Controls.Add(Me.lstN1_ID_1)
        Me.Pan_N0.Controls.Add(Me.lstN0_ID_1)
        Me.Pan_N0.Controls.Add(Me.lstN4_3)
        Me.Pan_N0.Controls.Add(Me.lstN4_4)
        Me.Pan_N0.Controls.Add(Me.lstN4_5)
        Me.Pan_N0.Controls.Add(Me.lstN4_6)
        Me.Pan_N0.Controls.Add(Me.lstN4_7)
        Me.Pan_N0.Controls.Add(Me.lstN3_3)
        Me.Pan_N0.Controls.Add(Me.lstN3_4)
        Me.Pan_N0.Controls.Add(Me.lstN3_5)
        Me.Pan_N0.Controls.Add(Me.lstN3_6)
        Me.Pan_N0.Controls.Add(Me.lstN3_7)
        Me.Pan_N0.Controls.Add(Me.lstN2_ID_2)
        Me.Pan_N0.Controls.Add(Me.lstN4_ID_4)
        Me.Pan_N0.Controls.Add(Me.lstN4_ID_1)
        Me.Pan_N0.Controls.Add(Me.lstN4_ID_2)
        Me.Pan_N0.Controls.Add(Me.lstN4_ID_3)
        Me.Pan_N0.Controls.Add(Me.lstN4_ID_5)
        Me.Pan_N0.Controls.Add(Me.lstN4_ID_6)
        Me.Pan_N0.Controls.Add(Me.lstN4_ID_7)
        Me.Pan_N0.Controls.Add(Me.lstN14_6)
        Me.Pan_N0.Controls.Add(Me.lstN14_ID_6)
        Me.Pan_N0.Controls.Add(Me.lstN0_ID_0)
        Me.Pan_N0.Controls.Add(Me.lstN1_ID_0)
        Me.Pan_N0.Controls.Add(Me.lstN2_ID_1)
        Me.Pan_N0.Controls.Add(Me.lstN2_ID_3)
        Me.Pan_N0.Controls.Add(Me.lstN2_ID_4)
        Me.Pan_N0.Controls.Add(Me.lstN2_ID_5)
        Me.Pan_N0.Controls.Add(Me.lstN2_ID_6)
    End Sub

End Class
