Partial Class frmDuctMitu
	Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart12()
		Me.pan_S1.Controls.Add(lstS23_2)
		Me.pan_S1.Controls.Add(lstS24_ID_4)
		Me.pan_S1.Controls.Add(lstS23_1)
		Me.pan_S1.Controls.Add(lstS23_ID_0)
		Me.pan_S1.Controls.Add(lstS23_0)
		Me.pan_S1.Controls.Add(lstS27_ID_7)
		Me.pan_S1.Controls.Add(lstS22_6)
		Me.pan_S1.Controls.Add(lstS24_ID_3)
		Me.pan_S1.Controls.Add(lstS22_5)
		Me.pan_S1.Controls.Add(lstS25_ID_5)
		Me.pan_S1.Controls.Add(lstS22_4)
		Me.pan_S1.Controls.Add(lstS24_ID_2)
		Me.pan_S1.Controls.Add(lstS22_3)
		Me.pan_S1.Controls.Add(lstS26_ID_6)
		Me.pan_S1.Controls.Add(lstS22_2)
		Me.pan_S1.Controls.Add(lstS24_ID_1)
		Me.pan_S1.Controls.Add(lstS22_1)
		Me.pan_S1.Controls.Add(lstS25_ID_4)
		Me.pan_S1.Controls.Add(lstS22_0)
		Me.pan_S1.Controls.Add(lstS24_ID_0)
		Me.pan_S1.Controls.Add(lstS30_ID_0)
		Me.pan_S1.Controls.Add(lstS25_ID_3)
		Me.pan_S1.Controls.Add(lstS17_2)
		Me.pan_S1.Controls.Add(lstS26_ID_5)
		Me.pan_S1.Controls.Add(lstS25_ID_2)
		Me.pan_S1.Controls.Add(lstS27_ID_6)
		Me.pan_S1.Controls.Add(lstS25_ID_1)
		Me.pan_S1.Controls.Add(lstS25_ID_0)
		Me.pan_S1.Controls.Add(lstS26_ID_4)
		Me.pan_S1.Controls.Add(lstS22_7)
		Me.pan_S1.Controls.Add(lstS29_ID_6)
		Me.pan_S1.Controls.Add(lstS26_ID_3)
		Me.pan_S1.Controls.Add(lstS27_ID_5)
		Me.pan_S1.Controls.Add(lstS26_ID_2)
		Me.pan_S1.Controls.Add(lstS30_ID_5)
		Me.pan_S1.Controls.Add(lstS26_ID_1)
		Me.pan_S1.Controls.Add(lstS21_6)
		Me.pan_S1.Controls.Add(lstS21_7)
		Me.pan_S1.Controls.Add(lstS21_5)
		Me.pan_S1.Controls.Add(lstS27_ID_4)
		Me.pan_S1.Controls.Add(lstS21_4)
		Me.pan_S1.Controls.Add(lstS26_ID_0)
		Me.pan_S1.Controls.Add(lstS21_3)
		Me.pan_S1.Controls.Add(lstS29_ID_5)
		Me.pan_S1.Controls.Add(lstS21_2)
		Me.pan_S1.Controls.Add(lstS27_ID_3)
		Me.pan_S1.Controls.Add(lstS21_1)
		Me.pan_S1.Controls.Add(lstS17_0)
		Me.pan_S1.Controls.Add(lstS21_0)
		Me.pan_S1.Controls.Add(lstS20_6)
		Me.pan_S1.Controls.Add(lstS20_7)
		Me.pan_S1.Controls.Add(lstS20_5)
		Me.pan_S1.Controls.Add(lstS27_ID_2)
		Me.pan_S1.Controls.Add(lstS20_4)
		Me.pan_S1.Controls.Add(lstS29_ID_4)
		Me.pan_S1.Controls.Add(lstS20_3)
		Me.pan_S1.Controls.Add(lstS27_ID_1)
		Me.pan_S1.Controls.Add(lstS20_2)
		Me.pan_S1.Controls.Add(lstS20_1)
		Me.pan_S1.Controls.Add(lstS20_0)
		Me.pan_S1.Controls.Add(lstS27_ID_0)
		Me.pan_S1.Controls.Add(lstS28_ID_5)
		Me.pan_S1.Controls.Add(lstS29_ID_3)
		Me.pan_S1.Controls.Add(lstS30_ID_4)
		Me.pan_S1.Controls.Add(lstS29_ID_2)
		Me.pan_S1.Controls.Add(lstS17_4)
		Me.pan_S1.Controls.Add(lstS17_3)
		Me.pan_S1.Controls.Add(lstS17_6)
		Me.pan_S1.Controls.Add(lstS17_5)
		Me.pan_S1.Controls.Add(lstS28_ID_0)
		Me.pan_S1.Controls.Add(lstS29_ID_1)
		Me.pan_S1.Controls.Add(lstS28_ID_6)
		Me.pan_S1.Controls.Add(lstS28_ID_3)
		Me.pan_S1.Controls.Add(lstS30_ID_3)
		Me.pan_S1.Controls.Add(lstS28_ID_1)
		Me.pan_S1.Controls.Add(lstS30_ID_2)
		Me.pan_S1.Controls.Add(lstS28_ID_4)
		Me.pan_S1.Controls.Add(lstS28_ID_2)
		Me.pan_S1.Controls.Add(lstS30_ID_1)
		Me.pan_S1.Controls.Add(lstS17_1)
		Me.pan_S1.Controls.Add(lstS19_7)
		Me.pan_S1.Controls.Add(lstS30_7)
		Me.pan_S1.Controls.Add(lstS19_6)
		Me.pan_S1.Controls.Add(lstS16_0)
		Me.pan_S1.Controls.Add(lstS19_5)
		Me.pan_S1.Controls.Add(lstS30_6)
		Me.pan_S1.Controls.Add(lstS19_4)
		Me.pan_S1.Controls.Add(lstS19_3)
		Me.pan_S1.Controls.Add(lstS30_5)
		Me.pan_S1.Controls.Add(lstS19_2)
		Me.pan_S1.Controls.Add(lstS16_1)
		Me.pan_S1.Controls.Add(lstS19_1)
		Me.pan_S1.Controls.Add(lstS30_4)
		Me.pan_S1.Controls.Add(lstS19_0)
		Me.pan_S1.Controls.Add(lstS18_7)
		Me.pan_S1.Controls.Add(lstS30_3)
		Me.pan_S1.Controls.Add(lstS16_2)
		Me.pan_S1.Controls.Add(lstS30_2)
		Me.pan_S1.Controls.Add(lstS30_1)
		Me.pan_S1.Controls.Add(lstS30_0)
		Me.pan_S1.Controls.Add(lstS18_0)
		Me.pan_S1.Controls.Add(lstS18_1)
		Me.pan_S1.Controls.Add(lstS18_2)
		Me.pan_S1.Controls.Add(lstS18_3)
		Me.pan_S1.Controls.Add(lstS18_4)
		Me.pan_S1.Controls.Add(lstS18_5)
		Me.pan_S1.Controls.Add(lstS18_6)
		Me.pan_S1.Controls.Add(lstS16_6)
		Me.pan_S1.Controls.Add(lstS16_4)
		Me.pan_S1.Controls.Add(lstS16_5)
		Me.pan_S1.Controls.Add(lstS16_7)
		Me.pan_S1.Controls.Add(lstS16_3)
		Me.pan_S1.Controls.Add(lstS17_7)
		Me.pan_S1.Controls.Add(lstS16_ID_1)
		Me.pan_S1.Controls.Add(lstS16_ID_2)
		Me.pan_S1.Controls.Add(lstS16_ID_3)
		Me.pan_S1.Controls.Add(lstS16_ID_4)
		Me.pan_S1.Controls.Add(lstS16_ID_5)
		Me.pan_S1.Controls.Add(lstS16_ID_6)
		Me.pan_S1.Controls.Add(lstS16_ID_7)
		Me.pan_S1.Controls.Add(lstS17_ID_3)
		Me.pan_S1.Controls.Add(lstS17_ID_4)
		Me.pan_S1.Controls.Add(lstS17_ID_5)
		Me.pan_S1.Controls.Add(lstS17_ID_6)
		Me.pan_S1.Controls.Add(lstS17_ID_7)
		Me.pan_S1.Controls.Add(lstS17_ID_2)
		Me.pan_S1.Controls.Add(lstS17_ID_0)
		Me.pan_S1.Controls.Add(lstS17_ID_1)
		Me.pan_S1.Controls.Add(lstS16_ID_0)
		Me.pan_S1.Location = New System.Drawing.Point(403, 15)
		Me.pan_S1.Name = "pan_S1"
		Me.pan_S1.Size = New System.Drawing.Size(375, 537)
		Me.pan_S1.TabIndex = 672
		Me.pan_S1.Visible = False
		Me.lstS30_ID_7.BackColor = System.Drawing.SystemColors.Window
		Me.lstS30_ID_7.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS30_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS30_ID_7.ItemHeight = 12
		Me.lstS30_ID_7.Location = New System.Drawing.Point(296, 369)
		Me.lstS30_ID_7.Name = "lstS30_ID_7"
		Me.lstS30_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS30_ID_7.Size = New System.Drawing.Size(65, 16)
		Me.lstS30_ID_7.TabIndex = 659
		Me.lstS30_ID_7.Visible = False
		Me.lstS29_ID_7.BackColor = System.Drawing.SystemColors.Window
		Me.lstS29_ID_7.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS29_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS29_ID_7.ItemHeight = 12
		Me.lstS29_ID_7.Location = New System.Drawing.Point(296, 239)
		Me.lstS29_ID_7.Name = "lstS29_ID_7"
		Me.lstS29_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS29_ID_7.Size = New System.Drawing.Size(65, 16)
		Me.lstS29_ID_7.TabIndex = 651
		Me.lstS29_ID_7.Visible = False
		Me.lstS30_ID_6.BackColor = System.Drawing.SystemColors.Window
		Me.lstS30_ID_6.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS30_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS30_ID_6.ItemHeight = 12
		Me.lstS30_ID_6.Location = New System.Drawing.Point(296, 357)
		Me.lstS30_ID_6.Name = "lstS30_ID_6"
		Me.lstS30_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS30_ID_6.Size = New System.Drawing.Size(65, 16)
		Me.lstS30_ID_6.TabIndex = 658
		Me.lstS30_ID_6.Visible = False
		Me.lstS28_ID_7.BackColor = System.Drawing.SystemColors.Window
		Me.lstS28_ID_7.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS28_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS28_ID_7.ItemHeight = 12
		Me.lstS28_ID_7.Location = New System.Drawing.Point(296, 110)
		Me.lstS28_ID_7.Name = "lstS28_ID_7"
		Me.lstS28_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS28_ID_7.Size = New System.Drawing.Size(65, 16)
		Me.lstS28_ID_7.TabIndex = 643
		Me.lstS28_ID_7.Visible = False
		Me.lstS29_7.BackColor = System.Drawing.SystemColors.Window
		Me.lstS29_7.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS29_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS29_7.ItemHeight = 12
		Me.lstS29_7.Location = New System.Drawing.Point(285, 240)
		Me.lstS29_7.Name = "lstS29_7"
		Me.lstS29_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS29_7.Size = New System.Drawing.Size(50, 16)
		Me.lstS29_7.TabIndex = 507
		Me.lstS29_7.Visible = False
		Me.lstS28_7.BackColor = System.Drawing.SystemColors.Window
		Me.lstS28_7.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS28_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS28_7.ItemHeight = 12
		Me.lstS28_7.Location = New System.Drawing.Point(285, 110)
		Me.lstS28_7.Name = "lstS28_7"
		Me.lstS28_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS28_7.Size = New System.Drawing.Size(50, 16)
		Me.lstS28_7.TabIndex = 539
		Me.lstS28_7.Visible = False
		Me.lstS29_6.BackColor = System.Drawing.SystemColors.Window
		Me.lstS29_6.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS29_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS29_6.ItemHeight = 12
		Me.lstS29_6.Location = New System.Drawing.Point(285, 228)
		Me.lstS29_6.Name = "lstS29_6"
		Me.lstS29_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS29_6.Size = New System.Drawing.Size(50, 16)
		Me.lstS29_6.TabIndex = 506
		Me.lstS29_6.Visible = False
		Me.lstS21_ID_7.BackColor = System.Drawing.SystemColors.Window
		Me.lstS21_ID_7.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS21_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS21_ID_7.ItemHeight = 12
		Me.lstS21_ID_7.Location = New System.Drawing.Point(123, 242)
		Me.lstS21_ID_7.Name = "lstS21_ID_7"
		Me.lstS21_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS21_ID_7.Size = New System.Drawing.Size(65, 16)
		Me.lstS21_ID_7.TabIndex = 587
		Me.lstS21_ID_7.Visible = False
		Me.lstS29_5.BackColor = System.Drawing.SystemColors.Window
		Me.lstS29_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS29_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS29_5.ItemHeight = 12
		Me.lstS29_5.Location = New System.Drawing.Point(285, 214)
		Me.lstS29_5.Name = "lstS29_5"
		Me.lstS29_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS29_5.Size = New System.Drawing.Size(50, 16)
		Me.lstS29_5.TabIndex = 505
		Me.lstS29_5.Visible = False
		Me.lstS28_6.BackColor = System.Drawing.SystemColors.Window
		Me.lstS28_6.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS28_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS28_6.ItemHeight = 12
		Me.lstS28_6.Location = New System.Drawing.Point(285, 98)
		Me.lstS28_6.Name = "lstS28_6"
		Me.lstS28_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS28_6.Size = New System.Drawing.Size(50, 16)
		Me.lstS28_6.TabIndex = 538
		Me.lstS28_6.Visible = False
		Me.lstS29_4.BackColor = System.Drawing.SystemColors.Window
		Me.lstS29_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS29_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS29_4.ItemHeight = 12
		Me.lstS29_4.Location = New System.Drawing.Point(285, 197)
		Me.lstS29_4.Name = "lstS29_4"
		Me.lstS29_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS29_4.Size = New System.Drawing.Size(50, 16)
		Me.lstS29_4.TabIndex = 504
		Me.lstS29_4.Visible = False
		Me.lstS22_ID_7.BackColor = System.Drawing.SystemColors.Window
		Me.lstS22_ID_7.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS22_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS22_ID_7.ItemHeight = 12
		Me.lstS22_ID_7.Location = New System.Drawing.Point(123, 366)
		Me.lstS22_ID_7.Name = "lstS22_ID_7"
		Me.lstS22_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS22_ID_7.Size = New System.Drawing.Size(65, 16)
		Me.lstS22_ID_7.TabIndex = 595
		Me.lstS22_ID_7.Visible = False
		Me.lstS29_3.BackColor = System.Drawing.SystemColors.Window
		Me.lstS29_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS29_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS29_3.ItemHeight = 12
		Me.lstS29_3.Location = New System.Drawing.Point(285, 181)
		Me.lstS29_3.Name = "lstS29_3"
		Me.lstS29_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS29_3.Size = New System.Drawing.Size(50, 16)
		Me.lstS29_3.TabIndex = 503
		Me.lstS29_3.Visible = False
		Me.lstS28_5.BackColor = System.Drawing.SystemColors.Window
		Me.lstS28_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS28_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS28_5.ItemHeight = 12
		Me.lstS28_5.Location = New System.Drawing.Point(285, 84)
		Me.lstS28_5.Name = "lstS28_5"
		Me.lstS28_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS28_5.Size = New System.Drawing.Size(50, 16)
		Me.lstS28_5.TabIndex = 537
		Me.lstS28_5.Visible = False
		Me.lstS29_2.BackColor = System.Drawing.SystemColors.Window
		Me.lstS29_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS29_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS29_2.ItemHeight = 12
		Me.lstS29_2.Location = New System.Drawing.Point(285, 168)
		Me.lstS29_2.Name = "lstS29_2"
		Me.lstS29_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS29_2.Size = New System.Drawing.Size(50, 16)
		Me.lstS29_2.TabIndex = 502
		Me.lstS29_2.Visible = False
		Me.lstS21_ID_6.BackColor = System.Drawing.SystemColors.Window
		Me.lstS21_ID_6.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS21_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS21_ID_6.ItemHeight = 12
		Me.lstS21_ID_6.Location = New System.Drawing.Point(123, 230)
		Me.lstS21_ID_6.Name = "lstS21_ID_6"
		Me.lstS21_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS21_ID_6.Size = New System.Drawing.Size(65, 16)
		Me.lstS21_ID_6.TabIndex = 586
		Me.lstS21_ID_6.Visible = False
		Me.lstS29_1.BackColor = System.Drawing.SystemColors.Window
		Me.lstS29_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS29_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS29_1.ItemHeight = 12
		Me.lstS29_1.Location = New System.Drawing.Point(285, 153)
		Me.lstS29_1.Name = "lstS29_1"
		Me.lstS29_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS29_1.Size = New System.Drawing.Size(50, 16)
		Me.lstS29_1.TabIndex = 501
		Me.lstS29_1.Visible = False
		Me.lstS28_4.BackColor = System.Drawing.SystemColors.Window
		Me.lstS28_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS28_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS28_4.ItemHeight = 12
		Me.lstS28_4.Location = New System.Drawing.Point(285, 67)
		Me.lstS28_4.Name = "lstS28_4"
		Me.lstS28_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS28_4.Size = New System.Drawing.Size(50, 16)
		Me.lstS28_4.TabIndex = 536
		Me.lstS28_4.Visible = False
		Me.lstS29_0.BackColor = System.Drawing.SystemColors.Window
		Me.lstS29_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS29_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS29_0.ItemHeight = 12
		Me.lstS29_0.Location = New System.Drawing.Point(285, 138)
		Me.lstS29_0.Name = "lstS29_0"
		Me.lstS29_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS29_0.Size = New System.Drawing.Size(50, 16)
		Me.lstS29_0.TabIndex = 500
		Me.lstS29_0.Visible = False
		Me.lstS29_ID_0.BackColor = System.Drawing.SystemColors.Window
		Me.lstS29_ID_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS29_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS29_ID_0.ItemHeight = 12
		Me.lstS29_ID_0.Location = New System.Drawing.Point(296, 136)
		Me.lstS29_ID_0.Name = "lstS29_ID_0"
		Me.lstS29_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS29_ID_0.Size = New System.Drawing.Size(65, 16)
		Me.lstS29_ID_0.TabIndex = 644
		Me.lstS29_ID_0.Visible = False
		Me.lstS28_3.BackColor = System.Drawing.SystemColors.Window
		Me.lstS28_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS28_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS28_3.ItemHeight = 12
		Me.lstS28_3.Location = New System.Drawing.Point(285, 51)
		Me.lstS28_3.Name = "lstS28_3"
		Me.lstS28_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS28_3.Size = New System.Drawing.Size(50, 16)
		Me.lstS28_3.TabIndex = 535
		Me.lstS28_3.Visible = False
		Me.lstS23_ID_3.BackColor = System.Drawing.SystemColors.Window
		Me.lstS23_ID_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS23_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS23_ID_3.ItemHeight = 12
		Me.lstS23_ID_3.Location = New System.Drawing.Point(123, 434)
		Me.lstS23_ID_3.Name = "lstS23_ID_3"
		Me.lstS23_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS23_ID_3.Size = New System.Drawing.Size(65, 16)
		Me.lstS23_ID_3.TabIndex = 599
		Me.lstS23_ID_3.Visible = False
		Me.lstS28_2.BackColor = System.Drawing.SystemColors.Window
		Me.lstS28_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS28_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS28_2.ItemHeight = 12
		Me.lstS28_2.Location = New System.Drawing.Point(285, 38)
		Me.lstS28_2.Name = "lstS28_2"
		Me.lstS28_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS28_2.Size = New System.Drawing.Size(50, 16)
		Me.lstS28_2.TabIndex = 534
		Me.lstS28_2.Visible = False
		Me.lstS21_ID_5.BackColor = System.Drawing.SystemColors.Window
		Me.lstS21_ID_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS21_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS21_ID_5.ItemHeight = 12
		Me.lstS21_ID_5.Location = New System.Drawing.Point(123, 216)
		Me.lstS21_ID_5.Name = "lstS21_ID_5"
		Me.lstS21_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS21_ID_5.Size = New System.Drawing.Size(65, 16)
		Me.lstS21_ID_5.TabIndex = 585
		Me.lstS21_ID_5.Visible = False
		Me.lstS28_1.BackColor = System.Drawing.SystemColors.Window
		Me.lstS28_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS28_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS28_1.ItemHeight = 12
		Me.lstS28_1.Location = New System.Drawing.Point(285, 23)
		Me.lstS28_1.Name = "lstS28_1"
		Me.lstS28_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS28_1.Size = New System.Drawing.Size(50, 16)
		Me.lstS28_1.TabIndex = 533
		Me.lstS28_1.Visible = False
		Me.lstS22_ID_6.BackColor = System.Drawing.SystemColors.Window
		Me.lstS22_ID_6.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS22_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS22_ID_6.ItemHeight = 12
		Me.lstS22_ID_6.Location = New System.Drawing.Point(123, 354)
		Me.lstS22_ID_6.Name = "lstS22_ID_6"
		Me.lstS22_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS22_ID_6.Size = New System.Drawing.Size(65, 16)
		Me.lstS22_ID_6.TabIndex = 594
		Me.lstS22_ID_6.Visible = False
		Me.lstS28_0.BackColor = System.Drawing.SystemColors.Window
		Me.lstS28_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS28_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS28_0.ItemHeight = 12
		Me.lstS28_0.Location = New System.Drawing.Point(285, 8)
		Me.lstS28_0.Name = "lstS28_0"
		Me.lstS28_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS28_0.Size = New System.Drawing.Size(50, 16)
		Me.lstS28_0.TabIndex = 532
		Me.lstS28_0.Visible = False
		Me.lstS21_ID_4.BackColor = System.Drawing.SystemColors.Window
		Me.lstS21_ID_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS21_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS21_ID_4.ItemHeight = 12
		Me.lstS21_ID_4.Location = New System.Drawing.Point(123, 199)
		Me.lstS21_ID_4.Name = "lstS21_ID_4"
		Me.lstS21_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS21_ID_4.Size = New System.Drawing.Size(65, 16)
		Me.lstS21_ID_4.TabIndex = 584
		Me.lstS21_ID_4.Visible = False
		Me.lstS26_7.BackColor = System.Drawing.SystemColors.Window
		Me.lstS26_7.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS26_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS26_7.ItemHeight = 12
		Me.lstS26_7.Location = New System.Drawing.Point(194, 366)
		Me.lstS26_7.Name = "lstS26_7"
		Me.lstS26_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS26_7.Size = New System.Drawing.Size(50, 16)
		Me.lstS26_7.TabIndex = 523
		Me.lstS26_7.Visible = False
		Me.lstS27_7.BackColor = System.Drawing.SystemColors.Window
		Me.lstS27_7.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS27_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS27_7.ItemHeight = 12
		Me.lstS27_7.Location = New System.Drawing.Point(191, 494)
		Me.lstS27_7.Name = "lstS27_7"
		Me.lstS27_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS27_7.Size = New System.Drawing.Size(50, 16)
		Me.lstS27_7.TabIndex = 531
		Me.lstS27_7.Visible = False
		Me.lstS26_6.BackColor = System.Drawing.SystemColors.Window
		Me.lstS26_6.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS26_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS26_6.ItemHeight = 12
		Me.lstS26_6.Location = New System.Drawing.Point(194, 354)
		Me.lstS26_6.Name = "lstS26_6"
		Me.lstS26_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS26_6.Size = New System.Drawing.Size(50, 16)
		Me.lstS26_6.TabIndex = 522
		Me.lstS26_6.Visible = False
		Me.lstS27_6.BackColor = System.Drawing.SystemColors.Window
		Me.lstS27_6.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS27_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS27_6.ItemHeight = 12
		Me.lstS27_6.Location = New System.Drawing.Point(191, 482)
		Me.lstS27_6.Name = "lstS27_6"
		Me.lstS27_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS27_6.Size = New System.Drawing.Size(50, 16)
		Me.lstS27_6.TabIndex = 530
		Me.lstS27_6.Visible = False
		Me.lstS26_5.BackColor = System.Drawing.SystemColors.Window
		Me.lstS26_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS26_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS26_5.ItemHeight = 12
		Me.lstS26_5.Location = New System.Drawing.Point(194, 340)
		Me.lstS26_5.Name = "lstS26_5"
		Me.lstS26_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS26_5.Size = New System.Drawing.Size(50, 16)
		Me.lstS26_5.TabIndex = 521
		Me.lstS26_5.Visible = False
		Me.lstS23_ID_7.BackColor = System.Drawing.SystemColors.Window
		Me.lstS23_ID_7.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS23_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS23_ID_7.ItemHeight = 12
		Me.lstS23_ID_7.Location = New System.Drawing.Point(123, 494)
		Me.lstS23_ID_7.Name = "lstS23_ID_7"
		Me.lstS23_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS23_ID_7.Size = New System.Drawing.Size(65, 16)
		Me.lstS23_ID_7.TabIndex = 603
		Me.lstS23_ID_7.Visible = False
		Me.lstS26_4.BackColor = System.Drawing.SystemColors.Window
		Me.lstS26_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS26_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS26_4.ItemHeight = 12
		Me.lstS26_4.Location = New System.Drawing.Point(194, 323)
		Me.lstS26_4.Name = "lstS26_4"
		Me.lstS26_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS26_4.Size = New System.Drawing.Size(50, 16)
		Me.lstS26_4.TabIndex = 520
		Me.lstS26_4.Visible = False
		Me.lstS27_5.BackColor = System.Drawing.SystemColors.Window
		Me.lstS27_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS27_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS27_5.ItemHeight = 12
		Me.lstS27_5.Location = New System.Drawing.Point(191, 468)
		Me.lstS27_5.Name = "lstS27_5"
		Me.lstS27_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS27_5.Size = New System.Drawing.Size(50, 16)
		Me.lstS27_5.TabIndex = 529
		Me.lstS27_5.Visible = False
		Me.lstS26_3.BackColor = System.Drawing.SystemColors.Window
		Me.lstS26_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS26_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS26_3.ItemHeight = 12
		Me.lstS26_3.Location = New System.Drawing.Point(194, 307)
		Me.lstS26_3.Name = "lstS26_3"
		Me.lstS26_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS26_3.Size = New System.Drawing.Size(50, 16)
		Me.lstS26_3.TabIndex = 519
		Me.lstS26_3.Visible = False
		Me.lstS21_ID_3.BackColor = System.Drawing.SystemColors.Window
		Me.lstS21_ID_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS21_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS21_ID_3.ItemHeight = 12
		Me.lstS21_ID_3.Location = New System.Drawing.Point(123, 183)
		Me.lstS21_ID_3.Name = "lstS21_ID_3"
		Me.lstS21_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS21_ID_3.Size = New System.Drawing.Size(65, 16)
		Me.lstS21_ID_3.TabIndex = 583
		Me.lstS21_ID_3.Visible = False
		Me.lstS26_2.BackColor = System.Drawing.SystemColors.Window
		Me.lstS26_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS26_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS26_2.ItemHeight = 12
		Me.lstS26_2.Location = New System.Drawing.Point(194, 294)
		Me.lstS26_2.Name = "lstS26_2"
		Me.lstS26_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS26_2.Size = New System.Drawing.Size(50, 16)
		Me.lstS26_2.TabIndex = 518
		Me.lstS26_2.Visible = False
		Me.lstS27_4.BackColor = System.Drawing.SystemColors.Window
		Me.lstS27_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS27_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS27_4.ItemHeight = 12
		Me.lstS27_4.Location = New System.Drawing.Point(191, 451)
		Me.lstS27_4.Name = "lstS27_4"
		Me.lstS27_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS27_4.Size = New System.Drawing.Size(50, 16)
		Me.lstS27_4.TabIndex = 528
		Me.lstS27_4.Visible = False
		Me.lstS26_1.BackColor = System.Drawing.SystemColors.Window
		Me.lstS26_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS26_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS26_1.ItemHeight = 12
		Me.lstS26_1.Location = New System.Drawing.Point(194, 279)
		Me.lstS26_1.Name = "lstS26_1"
		Me.lstS26_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS26_1.Size = New System.Drawing.Size(50, 16)
		Me.lstS26_1.TabIndex = 517
		Me.lstS26_1.Visible = False
		Me.lstS22_ID_5.BackColor = System.Drawing.SystemColors.Window
		Me.lstS22_ID_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS22_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS22_ID_5.ItemHeight = 12
		Me.lstS22_ID_5.Location = New System.Drawing.Point(123, 340)
		Me.lstS22_ID_5.Name = "lstS22_ID_5"
		Me.lstS22_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS22_ID_5.Size = New System.Drawing.Size(65, 16)
		Me.lstS22_ID_5.TabIndex = 593
		Me.lstS22_ID_5.Visible = False
		Me.lstS26_0.BackColor = System.Drawing.SystemColors.Window
		Me.lstS26_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS26_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS26_0.ItemHeight = 12
		Me.lstS26_0.Location = New System.Drawing.Point(194, 264)
		Me.lstS26_0.Name = "lstS26_0"
		Me.lstS26_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS26_0.Size = New System.Drawing.Size(50, 16)
		Me.lstS26_0.TabIndex = 516
		Me.lstS26_0.Visible = False
		Me.lstS27_3.BackColor = System.Drawing.SystemColors.Window
		Me.lstS27_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS27_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS27_3.ItemHeight = 12
		Me.lstS27_3.Location = New System.Drawing.Point(191, 435)
		Me.lstS27_3.Name = "lstS27_3"
		Me.lstS27_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS27_3.Size = New System.Drawing.Size(50, 16)
		Me.lstS27_3.TabIndex = 527
		Me.lstS27_3.Visible = False
		Me.lstS25_6.BackColor = System.Drawing.SystemColors.Window
		Me.lstS25_6.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS25_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS25_6.ItemHeight = 12
		Me.lstS25_6.Location = New System.Drawing.Point(194, 230)
		Me.lstS25_6.Name = "lstS25_6"
		Me.lstS25_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS25_6.Size = New System.Drawing.Size(50, 16)
		Me.lstS25_6.TabIndex = 514
		Me.lstS25_6.Visible = False
		Me.lstS25_7.BackColor = System.Drawing.SystemColors.Window
		Me.lstS25_7.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS25_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS25_7.ItemHeight = 12
		Me.lstS25_7.Location = New System.Drawing.Point(194, 242)
		Me.lstS25_7.Name = "lstS25_7"
		Me.lstS25_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS25_7.Size = New System.Drawing.Size(50, 16)
		Me.lstS25_7.TabIndex = 515
		Me.lstS25_7.Visible = False
		Me.lstS25_4.BackColor = System.Drawing.SystemColors.Window
		Me.lstS25_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS25_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS25_4.ItemHeight = 12
		Me.lstS25_4.Location = New System.Drawing.Point(194, 199)
		Me.lstS25_4.Name = "lstS25_4"
		Me.lstS25_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS25_4.Size = New System.Drawing.Size(50, 16)
		Me.lstS25_4.TabIndex = 512
		Me.lstS25_4.Visible = False
		Me.lstS21_ID_2.BackColor = System.Drawing.SystemColors.Window
		Me.lstS21_ID_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS21_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS21_ID_2.ItemHeight = 12
		Me.lstS21_ID_2.Location = New System.Drawing.Point(123, 170)
		Me.lstS21_ID_2.Name = "lstS21_ID_2"
		Me.lstS21_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS21_ID_2.Size = New System.Drawing.Size(65, 16)
		Me.lstS21_ID_2.TabIndex = 582
		Me.lstS21_ID_2.Visible = False
		Me.lstS27_2.BackColor = System.Drawing.SystemColors.Window
		Me.lstS27_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS27_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS27_2.ItemHeight = 12
		Me.lstS27_2.Location = New System.Drawing.Point(191, 422)
		Me.lstS27_2.Name = "lstS27_2"
		Me.lstS27_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS27_2.Size = New System.Drawing.Size(50, 16)
		Me.lstS27_2.TabIndex = 526
		Me.lstS27_2.Visible = False
		Me.lstS25_5.BackColor = System.Drawing.SystemColors.Window
		Me.lstS25_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS25_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS25_5.ItemHeight = 12
		Me.lstS25_5.Location = New System.Drawing.Point(194, 216)
		Me.lstS25_5.Name = "lstS25_5"
		Me.lstS25_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS25_5.Size = New System.Drawing.Size(50, 16)
		Me.lstS25_5.TabIndex = 513
		Me.lstS25_5.Visible = False
		Me.lstS21_ID_1.BackColor = System.Drawing.SystemColors.Window
		Me.lstS21_ID_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS21_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS21_ID_1.ItemHeight = 12
		Me.lstS21_ID_1.Location = New System.Drawing.Point(123, 155)
		Me.lstS21_ID_1.Name = "lstS21_ID_1"
		Me.lstS21_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS21_ID_1.Size = New System.Drawing.Size(65, 16)
		Me.lstS21_ID_1.TabIndex = 581
		Me.lstS21_ID_1.Visible = False
		Me.lstS27_1.BackColor = System.Drawing.SystemColors.Window
		Me.lstS27_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS27_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS27_1.ItemHeight = 12
		Me.lstS27_1.Location = New System.Drawing.Point(191, 407)
		Me.lstS27_1.Name = "lstS27_1"
		Me.lstS27_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS27_1.Size = New System.Drawing.Size(50, 16)
		Me.lstS27_1.TabIndex = 525
		Me.lstS27_1.Visible = False
		Me.lstS25_3.BackColor = System.Drawing.SystemColors.Window
		Me.lstS25_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS25_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS25_3.ItemHeight = 12
		Me.lstS25_3.Location = New System.Drawing.Point(194, 183)
		Me.lstS25_3.Name = "lstS25_3"
		Me.lstS25_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS25_3.Size = New System.Drawing.Size(50, 16)
		Me.lstS25_3.TabIndex = 511
		Me.lstS25_3.Visible = False
		Me.lstS24_ID_7.BackColor = System.Drawing.SystemColors.Window
		Me.lstS24_ID_7.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS24_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS24_ID_7.ItemHeight = 12
		Me.lstS24_ID_7.Location = New System.Drawing.Point(210, 110)
		Me.lstS24_ID_7.Name = "lstS24_ID_7"
		Me.lstS24_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS24_ID_7.Size = New System.Drawing.Size(65, 16)
		Me.lstS24_ID_7.TabIndex = 611
		Me.lstS24_ID_7.Visible = False
		Me.lstS25_2.BackColor = System.Drawing.SystemColors.Window
		Me.lstS25_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS25_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS25_2.ItemHeight = 12
		Me.lstS25_2.Location = New System.Drawing.Point(194, 170)
		Me.lstS25_2.Name = "lstS25_2"
		Me.lstS25_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS25_2.Size = New System.Drawing.Size(50, 16)
		Me.lstS25_2.TabIndex = 510
		Me.lstS25_2.Visible = False
		Me.lstS27_0.BackColor = System.Drawing.SystemColors.Window
		Me.lstS27_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS27_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS27_0.ItemHeight = 12
		Me.lstS27_0.Location = New System.Drawing.Point(191, 392)
		Me.lstS27_0.Name = "lstS27_0"
		Me.lstS27_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS27_0.Size = New System.Drawing.Size(50, 16)
		Me.lstS27_0.TabIndex = 524
		Me.lstS27_0.Visible = False
		Me.lstS25_1.BackColor = System.Drawing.SystemColors.Window
		Me.lstS25_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS25_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS25_1.ItemHeight = 12
		Me.lstS25_1.Location = New System.Drawing.Point(194, 155)
		Me.lstS25_1.Name = "lstS25_1"
		Me.lstS25_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS25_1.Size = New System.Drawing.Size(50, 16)
		Me.lstS25_1.TabIndex = 509
		Me.lstS25_1.Visible = False
		Me.lstS21_ID_0.BackColor = System.Drawing.SystemColors.Window
		Me.lstS21_ID_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS21_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS21_ID_0.ItemHeight = 12
		Me.lstS21_ID_0.Location = New System.Drawing.Point(123, 140)
		Me.lstS21_ID_0.Name = "lstS21_ID_0"
		Me.lstS21_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS21_ID_0.Size = New System.Drawing.Size(65, 16)
		Me.lstS21_ID_0.TabIndex = 580
		Me.lstS21_ID_0.Visible = False
		Me.lstS25_0.BackColor = System.Drawing.SystemColors.Window
		Me.lstS25_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS25_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS25_0.ItemHeight = 12
		Me.lstS25_0.Location = New System.Drawing.Point(194, 140)
		Me.lstS25_0.Name = "lstS25_0"
		Me.lstS25_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS25_0.Size = New System.Drawing.Size(50, 16)
		Me.lstS25_0.TabIndex = 508
		Me.lstS25_0.Visible = False
		Me.lstS22_ID_4.BackColor = System.Drawing.SystemColors.Window
		Me.lstS22_ID_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS22_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS22_ID_4.ItemHeight = 12
		Me.lstS22_ID_4.Location = New System.Drawing.Point(123, 323)
		Me.lstS22_ID_4.Name = "lstS22_ID_4"
		Me.lstS22_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS22_ID_4.Size = New System.Drawing.Size(65, 16)
		Me.lstS22_ID_4.TabIndex = 592
		Me.lstS22_ID_4.Visible = False
		Me.lstS23_ID_6.BackColor = System.Drawing.SystemColors.Window
		Me.lstS23_ID_6.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS23_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS23_ID_6.ItemHeight = 12
		Me.lstS23_ID_6.Location = New System.Drawing.Point(123, 482)
		Me.lstS23_ID_6.Name = "lstS23_ID_6"
		Me.lstS23_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS23_ID_6.Size = New System.Drawing.Size(65, 16)
		Me.lstS23_ID_6.TabIndex = 602
		Me.lstS23_ID_6.Visible = False
		Me.lstS19_ID_7.BackColor = System.Drawing.SystemColors.Window
		Me.lstS19_ID_7.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS19_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS19_ID_7.ItemHeight = 12
		Me.lstS19_ID_7.Location = New System.Drawing.Point(32, 493)
		Me.lstS19_ID_7.Name = "lstS19_ID_7"
		Me.lstS19_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS19_ID_7.Size = New System.Drawing.Size(65, 16)
		Me.lstS19_ID_7.TabIndex = 571
		Me.lstS19_ID_7.Visible = False
		Me.lstS20_ID_7.BackColor = System.Drawing.SystemColors.Window
		Me.lstS20_ID_7.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS20_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS20_ID_7.ItemHeight = 12
		Me.lstS20_ID_7.Location = New System.Drawing.Point(123, 110)
		Me.lstS20_ID_7.Name = "lstS20_ID_7"
		Me.lstS20_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS20_ID_7.Size = New System.Drawing.Size(65, 16)
		Me.lstS20_ID_7.TabIndex = 579
		Me.lstS20_ID_7.Visible = False
		Me.lstS19_ID_6.BackColor = System.Drawing.SystemColors.Window
		Me.lstS19_ID_6.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS19_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS19_ID_6.ItemHeight = 12
		Me.lstS19_ID_6.Location = New System.Drawing.Point(31, 481)
		Me.lstS19_ID_6.Name = "lstS19_ID_6"
		Me.lstS19_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS19_ID_6.Size = New System.Drawing.Size(65, 16)
		Me.lstS19_ID_6.TabIndex = 570
		Me.lstS19_ID_6.Visible = False
		Me.lstS22_ID_3.BackColor = System.Drawing.SystemColors.Window
		Me.lstS22_ID_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS22_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS22_ID_3.ItemHeight = 12
		Me.lstS22_ID_3.Location = New System.Drawing.Point(123, 307)
		Me.lstS22_ID_3.Name = "lstS22_ID_3"
		Me.lstS22_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS22_ID_3.Size = New System.Drawing.Size(65, 16)
		Me.lstS22_ID_3.TabIndex = 591
		Me.lstS22_ID_3.Visible = False
		Me.lstS19_ID_5.BackColor = System.Drawing.SystemColors.Window
		Me.lstS19_ID_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS19_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS19_ID_5.ItemHeight = 12
		Me.lstS19_ID_5.Location = New System.Drawing.Point(31, 467)
		Me.lstS19_ID_5.Name = "lstS19_ID_5"
		Me.lstS19_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS19_ID_5.Size = New System.Drawing.Size(65, 16)
		Me.lstS19_ID_5.TabIndex = 569
		Me.lstS19_ID_5.Visible = False
		Me.lstS20_ID_6.BackColor = System.Drawing.SystemColors.Window
		Me.lstS20_ID_6.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS20_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS20_ID_6.ItemHeight = 12
		Me.lstS20_ID_6.Location = New System.Drawing.Point(123, 98)
		Me.lstS20_ID_6.Name = "lstS20_ID_6"
		Me.lstS20_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS20_ID_6.Size = New System.Drawing.Size(65, 16)
		Me.lstS20_ID_6.TabIndex = 578
		Me.lstS20_ID_6.Visible = False
		Me.lstS19_ID_4.BackColor = System.Drawing.SystemColors.Window
		Me.lstS19_ID_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS19_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS19_ID_4.ItemHeight = 12
		Me.lstS19_ID_4.Location = New System.Drawing.Point(31, 450)
		Me.lstS19_ID_4.Name = "lstS19_ID_4"
		Me.lstS19_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS19_ID_4.Size = New System.Drawing.Size(65, 16)
		Me.lstS19_ID_4.TabIndex = 568
		Me.lstS19_ID_4.Visible = False
		Me.lstS25_ID_7.BackColor = System.Drawing.SystemColors.Window
		Me.lstS25_ID_7.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS25_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS25_ID_7.ItemHeight = 12
		Me.lstS25_ID_7.Location = New System.Drawing.Point(210, 242)
		Me.lstS25_ID_7.Name = "lstS25_ID_7"
		Me.lstS25_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS25_ID_7.Size = New System.Drawing.Size(65, 16)
		Me.lstS25_ID_7.TabIndex = 619
		Me.lstS25_ID_7.Visible = False
		Me.lstS19_ID_3.BackColor = System.Drawing.SystemColors.Window
		Me.lstS19_ID_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS19_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS19_ID_3.ItemHeight = 12
		Me.lstS19_ID_3.Location = New System.Drawing.Point(32, 435)
		Me.lstS19_ID_3.Name = "lstS19_ID_3"
		Me.lstS19_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS19_ID_3.Size = New System.Drawing.Size(65, 16)
		Me.lstS19_ID_3.TabIndex = 567
		Me.lstS19_ID_3.Visible = False
		Me.lstS20_ID_5.BackColor = System.Drawing.SystemColors.Window
	End Sub
#End Region 
End Class
