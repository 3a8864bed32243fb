Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Friend Class frmDuctMitu
	Inherits System.Windows.Forms.Form
#Region "Windows Form デザイナで生成されたコード "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart8()
		Me.lstS9_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS9_ID_7.ItemHeight = 12
		Me.lstS9_ID_7.Location = New System.Drawing.Point(351, 478)
		Me.lstS9_ID_7.Name = "lstS9_ID_7"
		Me.lstS9_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS9_ID_7.Size = New System.Drawing.Size(41, 40)
		Me.lstS9_ID_7.TabIndex = 619
		Me.lstS9_ID_7.Visible = False
		Me.lstS9_ID_6.BackColor = System.Drawing.SystemColors.Window
		Me.lstS9_ID_6.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS9_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS9_ID_6.ItemHeight = 12
		Me.lstS9_ID_6.Location = New System.Drawing.Point(351, 466)
		Me.lstS9_ID_6.Name = "lstS9_ID_6"
		Me.lstS9_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS9_ID_6.Size = New System.Drawing.Size(41, 40)
		Me.lstS9_ID_6.TabIndex = 618
		Me.lstS9_ID_6.Visible = False
		Me.lstS9_ID_5.BackColor = System.Drawing.SystemColors.Window
		Me.lstS9_ID_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS9_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS9_ID_5.ItemHeight = 12
		Me.lstS9_ID_5.Location = New System.Drawing.Point(351, 452)
		Me.lstS9_ID_5.Name = "lstS9_ID_5"
		Me.lstS9_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS9_ID_5.Size = New System.Drawing.Size(41, 40)
		Me.lstS9_ID_5.TabIndex = 617
		Me.lstS9_ID_5.Visible = False
		Me.lstS9_ID_4.BackColor = System.Drawing.SystemColors.Window
		Me.lstS9_ID_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS9_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS9_ID_4.ItemHeight = 12
		Me.lstS9_ID_4.Location = New System.Drawing.Point(351, 435)
		Me.lstS9_ID_4.Name = "lstS9_ID_4"
		Me.lstS9_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS9_ID_4.Size = New System.Drawing.Size(41, 40)
		Me.lstS9_ID_4.TabIndex = 616
		Me.lstS9_ID_4.Visible = False
		Me.lstS9_ID_3.BackColor = System.Drawing.SystemColors.Window
		Me.lstS9_ID_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS9_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS9_ID_3.ItemHeight = 12
		Me.lstS9_ID_3.Location = New System.Drawing.Point(351, 419)
		Me.lstS9_ID_3.Name = "lstS9_ID_3"
		Me.lstS9_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS9_ID_3.Size = New System.Drawing.Size(41, 40)
		Me.lstS9_ID_3.TabIndex = 615
		Me.lstS9_ID_3.Visible = False
		Me.lstS9_ID_2.BackColor = System.Drawing.SystemColors.Window
		Me.lstS9_ID_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS9_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS9_ID_2.ItemHeight = 12
		Me.lstS9_ID_2.Location = New System.Drawing.Point(351, 406)
		Me.lstS9_ID_2.Name = "lstS9_ID_2"
		Me.lstS9_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS9_ID_2.Size = New System.Drawing.Size(41, 40)
		Me.lstS9_ID_2.TabIndex = 614
		Me.lstS9_ID_2.Visible = False
		Me.lstS9_ID_1.BackColor = System.Drawing.SystemColors.Window
		Me.lstS9_ID_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS9_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS9_ID_1.ItemHeight = 12
		Me.lstS9_ID_1.Location = New System.Drawing.Point(351, 391)
		Me.lstS9_ID_1.Name = "lstS9_ID_1"
		Me.lstS9_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS9_ID_1.Size = New System.Drawing.Size(41, 40)
		Me.lstS9_ID_1.TabIndex = 613
		Me.lstS9_ID_1.Visible = False
		Me.lstS9_ID_0.BackColor = System.Drawing.SystemColors.Window
		Me.lstS9_ID_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS9_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS9_ID_0.ItemHeight = 12
		Me.lstS9_ID_0.Location = New System.Drawing.Point(351, 376)
		Me.lstS9_ID_0.Name = "lstS9_ID_0"
		Me.lstS9_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS9_ID_0.Size = New System.Drawing.Size(41, 40)
		Me.lstS9_ID_0.TabIndex = 612
		Me.lstS9_ID_0.Visible = False
		Me.lstS10_ID_7.BackColor = System.Drawing.SystemColors.Window
		Me.lstS10_ID_7.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS10_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS10_ID_7.ItemHeight = 12
		Me.lstS10_ID_7.Location = New System.Drawing.Point(375, 477)
		Me.lstS10_ID_7.Name = "lstS10_ID_7"
		Me.lstS10_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS10_ID_7.Size = New System.Drawing.Size(41, 40)
		Me.lstS10_ID_7.TabIndex = 627
		Me.lstS10_ID_7.Visible = False
		Me.lstS10_ID_6.BackColor = System.Drawing.SystemColors.Window
		Me.lstS10_ID_6.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS10_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS10_ID_6.ItemHeight = 12
		Me.lstS10_ID_6.Location = New System.Drawing.Point(375, 465)
		Me.lstS10_ID_6.Name = "lstS10_ID_6"
		Me.lstS10_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS10_ID_6.Size = New System.Drawing.Size(41, 40)
		Me.lstS10_ID_6.TabIndex = 626
		Me.lstS10_ID_6.Visible = False
		Me.lstS10_ID_5.BackColor = System.Drawing.SystemColors.Window
		Me.lstS10_ID_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS10_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS10_ID_5.ItemHeight = 12
		Me.lstS10_ID_5.Location = New System.Drawing.Point(375, 451)
		Me.lstS10_ID_5.Name = "lstS10_ID_5"
		Me.lstS10_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS10_ID_5.Size = New System.Drawing.Size(41, 40)
		Me.lstS10_ID_5.TabIndex = 625
		Me.lstS10_ID_5.Visible = False
		Me.lstS10_ID_4.BackColor = System.Drawing.SystemColors.Window
		Me.lstS10_ID_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS10_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS10_ID_4.ItemHeight = 12
		Me.lstS10_ID_4.Location = New System.Drawing.Point(375, 434)
		Me.lstS10_ID_4.Name = "lstS10_ID_4"
		Me.lstS10_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS10_ID_4.Size = New System.Drawing.Size(41, 40)
		Me.lstS10_ID_4.TabIndex = 624
		Me.lstS10_ID_4.Visible = False
		Me.lstS10_ID_3.BackColor = System.Drawing.SystemColors.Window
		Me.lstS10_ID_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS10_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS10_ID_3.ItemHeight = 12
		Me.lstS10_ID_3.Location = New System.Drawing.Point(375, 418)
		Me.lstS10_ID_3.Name = "lstS10_ID_3"
		Me.lstS10_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS10_ID_3.Size = New System.Drawing.Size(41, 40)
		Me.lstS10_ID_3.TabIndex = 623
		Me.lstS10_ID_3.Visible = False
		Me.lstS10_ID_2.BackColor = System.Drawing.SystemColors.Window
		Me.lstS10_ID_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS10_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS10_ID_2.ItemHeight = 12
		Me.lstS10_ID_2.Location = New System.Drawing.Point(375, 405)
		Me.lstS10_ID_2.Name = "lstS10_ID_2"
		Me.lstS10_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS10_ID_2.Size = New System.Drawing.Size(41, 40)
		Me.lstS10_ID_2.TabIndex = 622
		Me.lstS10_ID_2.Visible = False
		Me.lstS10_ID_1.BackColor = System.Drawing.SystemColors.Window
		Me.lstS10_ID_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS10_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS10_ID_1.ItemHeight = 12
		Me.lstS10_ID_1.Location = New System.Drawing.Point(375, 390)
		Me.lstS10_ID_1.Name = "lstS10_ID_1"
		Me.lstS10_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS10_ID_1.Size = New System.Drawing.Size(41, 40)
		Me.lstS10_ID_1.TabIndex = 621
		Me.lstS10_ID_1.Visible = False
		Me.lstS10_ID_0.BackColor = System.Drawing.SystemColors.Window
		Me.lstS10_ID_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS10_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS10_ID_0.ItemHeight = 12
		Me.lstS10_ID_0.Location = New System.Drawing.Point(375, 375)
		Me.lstS10_ID_0.Name = "lstS10_ID_0"
		Me.lstS10_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS10_ID_0.Size = New System.Drawing.Size(41, 40)
		Me.lstS10_ID_0.TabIndex = 620
		Me.lstS10_ID_0.Visible = False
		Me.lstS11_ID_7.BackColor = System.Drawing.SystemColors.Window
		Me.lstS11_ID_7.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS11_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS11_ID_7.ItemHeight = 12
		Me.lstS11_ID_7.Location = New System.Drawing.Point(398, 478)
		Me.lstS11_ID_7.Name = "lstS11_ID_7"
		Me.lstS11_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS11_ID_7.Size = New System.Drawing.Size(41, 40)
		Me.lstS11_ID_7.TabIndex = 635
		Me.lstS11_ID_7.Visible = False
		Me.lstS11_ID_6.BackColor = System.Drawing.SystemColors.Window
		Me.lstS11_ID_6.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS11_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS11_ID_6.ItemHeight = 12
		Me.lstS11_ID_6.Location = New System.Drawing.Point(398, 466)
		Me.lstS11_ID_6.Name = "lstS11_ID_6"
		Me.lstS11_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS11_ID_6.Size = New System.Drawing.Size(41, 40)
		Me.lstS11_ID_6.TabIndex = 634
		Me.lstS11_ID_6.Visible = False
		Me.lstS11_ID_5.BackColor = System.Drawing.SystemColors.Window
		Me.lstS11_ID_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS11_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS11_ID_5.ItemHeight = 12
		Me.lstS11_ID_5.Location = New System.Drawing.Point(398, 452)
		Me.lstS11_ID_5.Name = "lstS11_ID_5"
		Me.lstS11_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS11_ID_5.Size = New System.Drawing.Size(41, 40)
		Me.lstS11_ID_5.TabIndex = 633
		Me.lstS11_ID_5.Visible = False
		Me.lstS11_ID_4.BackColor = System.Drawing.SystemColors.Window
		Me.lstS11_ID_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS11_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS11_ID_4.ItemHeight = 12
		Me.lstS11_ID_4.Location = New System.Drawing.Point(398, 435)
		Me.lstS11_ID_4.Name = "lstS11_ID_4"
		Me.lstS11_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS11_ID_4.Size = New System.Drawing.Size(41, 40)
		Me.lstS11_ID_4.TabIndex = 632
		Me.lstS11_ID_4.Visible = False
		Me.lstS11_ID_3.BackColor = System.Drawing.SystemColors.Window
		Me.lstS11_ID_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS11_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS11_ID_3.ItemHeight = 12
		Me.lstS11_ID_3.Location = New System.Drawing.Point(398, 419)
		Me.lstS11_ID_3.Name = "lstS11_ID_3"
		Me.lstS11_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS11_ID_3.Size = New System.Drawing.Size(41, 40)
		Me.lstS11_ID_3.TabIndex = 631
		Me.lstS11_ID_3.Visible = False
		Me.lstS11_ID_2.BackColor = System.Drawing.SystemColors.Window
		Me.lstS11_ID_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS11_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS11_ID_2.ItemHeight = 12
		Me.lstS11_ID_2.Location = New System.Drawing.Point(398, 406)
		Me.lstS11_ID_2.Name = "lstS11_ID_2"
		Me.lstS11_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS11_ID_2.Size = New System.Drawing.Size(41, 40)
		Me.lstS11_ID_2.TabIndex = 630
		Me.lstS11_ID_2.Visible = False
		Me.lstS11_ID_1.BackColor = System.Drawing.SystemColors.Window
		Me.lstS11_ID_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS11_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS11_ID_1.ItemHeight = 12
		Me.lstS11_ID_1.Location = New System.Drawing.Point(398, 391)
		Me.lstS11_ID_1.Name = "lstS11_ID_1"
		Me.lstS11_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS11_ID_1.Size = New System.Drawing.Size(41, 40)
		Me.lstS11_ID_1.TabIndex = 629
		Me.lstS11_ID_1.Visible = False
		Me.lstS11_ID_0.BackColor = System.Drawing.SystemColors.Window
		Me.lstS11_ID_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS11_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS11_ID_0.ItemHeight = 12
		Me.lstS11_ID_0.Location = New System.Drawing.Point(398, 376)
		Me.lstS11_ID_0.Name = "lstS11_ID_0"
		Me.lstS11_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS11_ID_0.Size = New System.Drawing.Size(41, 40)
		Me.lstS11_ID_0.TabIndex = 628
		Me.lstS11_ID_0.Visible = False
		Me.lstS12_ID_7.BackColor = System.Drawing.SystemColors.Window
		Me.lstS12_ID_7.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS12_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS12_ID_7.ItemHeight = 12
		Me.lstS12_ID_7.Location = New System.Drawing.Point(422, 480)
		Me.lstS12_ID_7.Name = "lstS12_ID_7"
		Me.lstS12_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS12_ID_7.Size = New System.Drawing.Size(41, 40)
		Me.lstS12_ID_7.TabIndex = 643
		Me.lstS12_ID_7.Visible = False
		Me.lstS12_ID_6.BackColor = System.Drawing.SystemColors.Window
		Me.lstS12_ID_6.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS12_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS12_ID_6.ItemHeight = 12
		Me.lstS12_ID_6.Location = New System.Drawing.Point(422, 468)
		Me.lstS12_ID_6.Name = "lstS12_ID_6"
		Me.lstS12_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS12_ID_6.Size = New System.Drawing.Size(41, 40)
		Me.lstS12_ID_6.TabIndex = 642
		Me.lstS12_ID_6.Visible = False
		Me.lstS12_ID_5.BackColor = System.Drawing.SystemColors.Window
		Me.lstS12_ID_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS12_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS12_ID_5.ItemHeight = 12
		Me.lstS12_ID_5.Location = New System.Drawing.Point(422, 454)
		Me.lstS12_ID_5.Name = "lstS12_ID_5"
		Me.lstS12_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS12_ID_5.Size = New System.Drawing.Size(41, 40)
		Me.lstS12_ID_5.TabIndex = 641
		Me.lstS12_ID_5.Visible = False
		Me.lstS12_ID_4.BackColor = System.Drawing.SystemColors.Window
		Me.lstS12_ID_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS12_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS12_ID_4.ItemHeight = 12
		Me.lstS12_ID_4.Location = New System.Drawing.Point(422, 437)
		Me.lstS12_ID_4.Name = "lstS12_ID_4"
		Me.lstS12_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS12_ID_4.Size = New System.Drawing.Size(41, 40)
		Me.lstS12_ID_4.TabIndex = 640
		Me.lstS12_ID_4.Visible = False
		Me.lstS12_ID_3.BackColor = System.Drawing.SystemColors.Window
		Me.lstS12_ID_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS12_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS12_ID_3.ItemHeight = 12
		Me.lstS12_ID_3.Location = New System.Drawing.Point(422, 421)
		Me.lstS12_ID_3.Name = "lstS12_ID_3"
		Me.lstS12_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS12_ID_3.Size = New System.Drawing.Size(41, 40)
		Me.lstS12_ID_3.TabIndex = 639
		Me.lstS12_ID_3.Visible = False
		Me.lstS12_ID_2.BackColor = System.Drawing.SystemColors.Window
		Me.lstS12_ID_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS12_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS12_ID_2.ItemHeight = 12
		Me.lstS12_ID_2.Location = New System.Drawing.Point(422, 408)
		Me.lstS12_ID_2.Name = "lstS12_ID_2"
		Me.lstS12_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS12_ID_2.Size = New System.Drawing.Size(41, 40)
		Me.lstS12_ID_2.TabIndex = 638
		Me.lstS12_ID_2.Visible = False
		Me.lstS12_ID_1.BackColor = System.Drawing.SystemColors.Window
		Me.lstS12_ID_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS12_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS12_ID_1.ItemHeight = 12
		Me.lstS12_ID_1.Location = New System.Drawing.Point(422, 393)
		Me.lstS12_ID_1.Name = "lstS12_ID_1"
		Me.lstS12_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS12_ID_1.Size = New System.Drawing.Size(41, 40)
		Me.lstS12_ID_1.TabIndex = 637
		Me.lstS12_ID_1.Visible = False
		Me.lstS12_ID_0.BackColor = System.Drawing.SystemColors.Window
		Me.lstS12_ID_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS12_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS12_ID_0.ItemHeight = 12
		Me.lstS12_ID_0.Location = New System.Drawing.Point(422, 378)
		Me.lstS12_ID_0.Name = "lstS12_ID_0"
		Me.lstS12_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS12_ID_0.Size = New System.Drawing.Size(41, 40)
		Me.lstS12_ID_0.TabIndex = 636
		Me.lstS12_ID_0.Visible = False
		Me.lstS13_ID_7.BackColor = System.Drawing.SystemColors.Window
		Me.lstS13_ID_7.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS13_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS13_ID_7.ItemHeight = 12
		Me.lstS13_ID_7.Location = New System.Drawing.Point(456, 484)
		Me.lstS13_ID_7.Name = "lstS13_ID_7"
		Me.lstS13_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS13_ID_7.Size = New System.Drawing.Size(41, 40)
		Me.lstS13_ID_7.TabIndex = 651
		Me.lstS13_ID_7.Visible = False
		Me.lstS13_ID_6.BackColor = System.Drawing.SystemColors.Window
		Me.lstS13_ID_6.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS13_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS13_ID_6.ItemHeight = 12
		Me.lstS13_ID_6.Location = New System.Drawing.Point(456, 472)
		Me.lstS13_ID_6.Name = "lstS13_ID_6"
		Me.lstS13_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS13_ID_6.Size = New System.Drawing.Size(41, 40)
		Me.lstS13_ID_6.TabIndex = 650
		Me.lstS13_ID_6.Visible = False
		Me.lstS13_ID_5.BackColor = System.Drawing.SystemColors.Window
		Me.lstS13_ID_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS13_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS13_ID_5.ItemHeight = 12
		Me.lstS13_ID_5.Location = New System.Drawing.Point(456, 458)
		Me.lstS13_ID_5.Name = "lstS13_ID_5"
		Me.lstS13_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS13_ID_5.Size = New System.Drawing.Size(41, 40)
		Me.lstS13_ID_5.TabIndex = 649
		Me.lstS13_ID_5.Visible = False
		Me.lstS13_ID_4.BackColor = System.Drawing.SystemColors.Window
		Me.lstS13_ID_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS13_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS13_ID_4.ItemHeight = 12
		Me.lstS13_ID_4.Location = New System.Drawing.Point(456, 441)
		Me.lstS13_ID_4.Name = "lstS13_ID_4"
		Me.lstS13_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS13_ID_4.Size = New System.Drawing.Size(41, 40)
		Me.lstS13_ID_4.TabIndex = 648
		Me.lstS13_ID_4.Visible = False
		Me.lstS13_ID_3.BackColor = System.Drawing.SystemColors.Window
		Me.lstS13_ID_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS13_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS13_ID_3.ItemHeight = 12
		Me.lstS13_ID_3.Location = New System.Drawing.Point(456, 425)
		Me.lstS13_ID_3.Name = "lstS13_ID_3"
		Me.lstS13_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS13_ID_3.Size = New System.Drawing.Size(41, 40)
		Me.lstS13_ID_3.TabIndex = 647
		Me.lstS13_ID_3.Visible = False
		Me.lstS13_ID_2.BackColor = System.Drawing.SystemColors.Window
		Me.lstS13_ID_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS13_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS13_ID_2.ItemHeight = 12
		Me.lstS13_ID_2.Location = New System.Drawing.Point(456, 412)
		Me.lstS13_ID_2.Name = "lstS13_ID_2"
		Me.lstS13_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS13_ID_2.Size = New System.Drawing.Size(41, 40)
		Me.lstS13_ID_2.TabIndex = 646
		Me.lstS13_ID_2.Visible = False
		Me.lstS13_ID_1.BackColor = System.Drawing.SystemColors.Window
		Me.lstS13_ID_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS13_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS13_ID_1.ItemHeight = 12
		Me.lstS13_ID_1.Location = New System.Drawing.Point(456, 397)
		Me.lstS13_ID_1.Name = "lstS13_ID_1"
		Me.lstS13_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS13_ID_1.Size = New System.Drawing.Size(41, 40)
		Me.lstS13_ID_1.TabIndex = 645
		Me.lstS13_ID_1.Visible = False
		Me.lstS13_ID_0.BackColor = System.Drawing.SystemColors.Window
		Me.lstS13_ID_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS13_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS13_ID_0.ItemHeight = 12
		Me.lstS13_ID_0.Location = New System.Drawing.Point(456, 382)
		Me.lstS13_ID_0.Name = "lstS13_ID_0"
		Me.lstS13_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS13_ID_0.Size = New System.Drawing.Size(41, 40)
		Me.lstS13_ID_0.TabIndex = 644
		Me.lstS13_ID_0.Visible = False
		Me.lstS14_ID_7.BackColor = System.Drawing.SystemColors.Window
		Me.lstS14_ID_7.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS14_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS14_ID_7.ItemHeight = 12
		Me.lstS14_ID_7.Location = New System.Drawing.Point(478, 484)
		Me.lstS14_ID_7.Name = "lstS14_ID_7"
		Me.lstS14_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS14_ID_7.Size = New System.Drawing.Size(41, 40)
		Me.lstS14_ID_7.TabIndex = 659
		Me.lstS14_ID_7.Visible = False
		Me.lstS14_ID_6.BackColor = System.Drawing.SystemColors.Window
		Me.lstS14_ID_6.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS14_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS14_ID_6.ItemHeight = 12
		Me.lstS14_ID_6.Location = New System.Drawing.Point(478, 472)
		Me.lstS14_ID_6.Name = "lstS14_ID_6"
		Me.lstS14_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS14_ID_6.Size = New System.Drawing.Size(41, 40)
		Me.lstS14_ID_6.TabIndex = 658
		Me.lstS14_ID_6.Visible = False
		Me.lstS14_ID_5.BackColor = System.Drawing.SystemColors.Window
		Me.lstS14_ID_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS14_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS14_ID_5.ItemHeight = 12
		Me.lstS14_ID_5.Location = New System.Drawing.Point(478, 458)
		Me.lstS14_ID_5.Name = "lstS14_ID_5"
		Me.lstS14_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS14_ID_5.Size = New System.Drawing.Size(41, 40)
		Me.lstS14_ID_5.TabIndex = 657
		Me.lstS14_ID_5.Visible = False
		Me.lstS14_ID_4.BackColor = System.Drawing.SystemColors.Window
		Me.lstS14_ID_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS14_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS14_ID_4.ItemHeight = 12
		Me.lstS14_ID_4.Location = New System.Drawing.Point(478, 441)
		Me.lstS14_ID_4.Name = "lstS14_ID_4"
		Me.lstS14_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS14_ID_4.Size = New System.Drawing.Size(41, 40)
		Me.lstS14_ID_4.TabIndex = 656
		Me.lstS14_ID_4.Visible = False
		Me.lstS14_ID_3.BackColor = System.Drawing.SystemColors.Window
		Me.lstS14_ID_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS14_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS14_ID_3.ItemHeight = 12
		Me.lstS14_ID_3.Location = New System.Drawing.Point(478, 425)
		Me.lstS14_ID_3.Name = "lstS14_ID_3"
		Me.lstS14_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS14_ID_3.Size = New System.Drawing.Size(41, 40)
		Me.lstS14_ID_3.TabIndex = 655
		Me.lstS14_ID_3.Visible = False
		Me.lstS14_ID_2.BackColor = System.Drawing.SystemColors.Window
		Me.lstS14_ID_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS14_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS14_ID_2.ItemHeight = 12
		Me.lstS14_ID_2.Location = New System.Drawing.Point(478, 412)
		Me.lstS14_ID_2.Name = "lstS14_ID_2"
		Me.lstS14_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS14_ID_2.Size = New System.Drawing.Size(41, 40)
		Me.lstS14_ID_2.TabIndex = 654
		Me.lstS14_ID_2.Visible = False
		Me.lstS14_ID_1.BackColor = System.Drawing.SystemColors.Window
		Me.lstS14_ID_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS14_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS14_ID_1.ItemHeight = 12
		Me.lstS14_ID_1.Location = New System.Drawing.Point(478, 397)
		Me.lstS14_ID_1.Name = "lstS14_ID_1"
		Me.lstS14_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS14_ID_1.Size = New System.Drawing.Size(41, 40)
		Me.lstS14_ID_1.TabIndex = 653
		Me.lstS14_ID_1.Visible = False
		Me.lstS14_ID_0.BackColor = System.Drawing.SystemColors.Window
		Me.lstS14_ID_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS14_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS14_ID_0.ItemHeight = 12
		Me.lstS14_ID_0.Location = New System.Drawing.Point(478, 382)
		Me.lstS14_ID_0.Name = "lstS14_ID_0"
		Me.lstS14_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS14_ID_0.Size = New System.Drawing.Size(41, 40)
		Me.lstS14_ID_0.TabIndex = 652
		Me.lstS14_ID_0.Visible = False
		Me.lstS15_ID_7.BackColor = System.Drawing.SystemColors.Window
		Me.lstS15_ID_7.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS15_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS15_ID_7.ItemHeight = 12
		Me.lstS15_ID_7.Location = New System.Drawing.Point(500, 484)
		Me.lstS15_ID_7.Name = "lstS15_ID_7"
		Me.lstS15_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS15_ID_7.Size = New System.Drawing.Size(41, 40)
		Me.lstS15_ID_7.TabIndex = 667
		Me.lstS15_ID_7.Visible = False
		Me.lstS15_ID_6.BackColor = System.Drawing.SystemColors.Window
		Me.lstS15_ID_6.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS15_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS15_ID_6.ItemHeight = 12
		Me.lstS15_ID_6.Location = New System.Drawing.Point(500, 472)
		Me.lstS15_ID_6.Name = "lstS15_ID_6"
		Me.lstS15_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS15_ID_6.Size = New System.Drawing.Size(41, 40)
		Me.lstS15_ID_6.TabIndex = 666
		Me.lstS15_ID_6.Visible = False
		Me.lstS15_ID_5.BackColor = System.Drawing.SystemColors.Window
		Me.lstS15_ID_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS15_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS15_ID_5.ItemHeight = 12
		Me.lstS15_ID_5.Location = New System.Drawing.Point(500, 458)
		Me.lstS15_ID_5.Name = "lstS15_ID_5"
		Me.lstS15_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS15_ID_5.Size = New System.Drawing.Size(41, 40)
		Me.lstS15_ID_5.TabIndex = 665
		Me.lstS15_ID_5.Visible = False
		Me.lstS15_ID_4.BackColor = System.Drawing.SystemColors.Window
		Me.lstS15_ID_4.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS15_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS15_ID_4.ItemHeight = 12
		Me.lstS15_ID_4.Location = New System.Drawing.Point(500, 441)
		Me.lstS15_ID_4.Name = "lstS15_ID_4"
		Me.lstS15_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS15_ID_4.Size = New System.Drawing.Size(41, 40)
		Me.lstS15_ID_4.TabIndex = 664
		Me.lstS15_ID_4.Visible = False
		Me.lstS15_ID_3.BackColor = System.Drawing.SystemColors.Window
		Me.lstS15_ID_3.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS15_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS15_ID_3.ItemHeight = 12
		Me.lstS15_ID_3.Location = New System.Drawing.Point(500, 425)
		Me.lstS15_ID_3.Name = "lstS15_ID_3"
		Me.lstS15_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS15_ID_3.Size = New System.Drawing.Size(41, 40)
		Me.lstS15_ID_3.TabIndex = 663
		Me.lstS15_ID_3.Visible = False
		Me.lstS15_ID_2.BackColor = System.Drawing.SystemColors.Window
		Me.lstS15_ID_2.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS15_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS15_ID_2.ItemHeight = 12
		Me.lstS15_ID_2.Location = New System.Drawing.Point(500, 412)
		Me.lstS15_ID_2.Name = "lstS15_ID_2"
		Me.lstS15_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS15_ID_2.Size = New System.Drawing.Size(41, 40)
		Me.lstS15_ID_2.TabIndex = 662
		Me.lstS15_ID_2.Visible = False
		Me.lstS15_ID_1.BackColor = System.Drawing.SystemColors.Window
		Me.lstS15_ID_1.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS15_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS15_ID_1.ItemHeight = 12
		Me.lstS15_ID_1.Location = New System.Drawing.Point(500, 397)
		Me.lstS15_ID_1.Name = "lstS15_ID_1"
		Me.lstS15_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS15_ID_1.Size = New System.Drawing.Size(41, 40)
		Me.lstS15_ID_1.TabIndex = 661
		Me.lstS15_ID_1.Visible = False
		Me.lstS15_ID_0.BackColor = System.Drawing.SystemColors.Window
		Me.lstS15_ID_0.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstS15_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstS15_ID_0.ItemHeight = 12
		Me.lstS15_ID_0.Location = New System.Drawing.Point(500, 382)
		Me.lstS15_ID_0.Name = "lstS15_ID_0"
		Me.lstS15_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstS15_ID_0.Size = New System.Drawing.Size(41, 40)
		Me.lstS15_ID_0.TabIndex = 660
		Me.lstS15_ID_0.Visible = False
		Me.Pan_N1.Controls.Add(lstN16_5)
		Me.Pan_N1.Controls.Add(flexNS)
		Me.Pan_N1.Controls.Add(lstN21_ID_0)
		Me.Pan_N1.Controls.Add(lstN21_ID_1)
		Me.Pan_N1.Controls.Add(lstN21_ID_2)
		Me.Pan_N1.Controls.Add(lstN21_ID_3)
		Me.Pan_N1.Controls.Add(lstN21_ID_4)
		Me.Pan_N1.Controls.Add(lstN21_ID_5)
		Me.Pan_N1.Controls.Add(lstN21_ID_6)
		Me.Pan_N1.Controls.Add(lstN21_ID_7)
		Me.Pan_N1.Controls.Add(lstN21_0)
		Me.Pan_N1.Controls.Add(lstN21_1)
		Me.Pan_N1.Controls.Add(lstN21_2)
		Me.Pan_N1.Controls.Add(lstN21_3)
		Me.Pan_N1.Controls.Add(lstN21_4)
		Me.Pan_N1.Controls.Add(lstN21_5)
		Me.Pan_N1.Controls.Add(lstN21_6)
		Me.Pan_N1.Controls.Add(lstN21_7)
		Me.Pan_N1.Controls.Add(lstN22_ID_0)
		Me.Pan_N1.Controls.Add(lstN22_ID_1)
		Me.Pan_N1.Controls.Add(lstN22_ID_2)
		Me.Pan_N1.Controls.Add(lstN22_ID_3)
		Me.Pan_N1.Controls.Add(lstN22_ID_4)
		Me.Pan_N1.Controls.Add(lstN22_ID_5)
		Me.Pan_N1.Controls.Add(lstN22_ID_6)
		Me.Pan_N1.Controls.Add(lstN22_ID_7)
		Me.Pan_N1.Controls.Add(lstN22_0)
		Me.Pan_N1.Controls.Add(lstN22_1)
		Me.Pan_N1.Controls.Add(lstN22_2)
		Me.Pan_N1.Controls.Add(lstN22_3)
		Me.Pan_N1.Controls.Add(lstN22_4)
		Me.Pan_N1.Controls.Add(lstN22_5)
		Me.Pan_N1.Controls.Add(lstN22_6)
		Me.Pan_N1.Controls.Add(lstN22_7)
		Me.Pan_N1.Controls.Add(lstN23_ID_0)
		Me.Pan_N1.Controls.Add(lstN23_ID_1)
		Me.Pan_N1.Controls.Add(lstN23_ID_2)
		Me.Pan_N1.Controls.Add(lstN23_ID_3)
		Me.Pan_N1.Controls.Add(lstN23_ID_4)
		Me.Pan_N1.Controls.Add(lstN23_ID_5)
		Me.Pan_N1.Controls.Add(lstN23_ID_6)
		Me.Pan_N1.Controls.Add(lstN23_ID_7)
		Me.Pan_N1.Controls.Add(lstN23_0)
		Me.Pan_N1.Controls.Add(lstN23_1)
		Me.Pan_N1.Controls.Add(lstN23_2)
		Me.Pan_N1.Controls.Add(lstN23_3)
		Me.Pan_N1.Controls.Add(lstN23_4)
		Me.Pan_N1.Controls.Add(lstN23_5)
		Me.Pan_N1.Controls.Add(lstN23_6)
		Me.Pan_N1.Controls.Add(lstN23_7)
		Me.Pan_N1.Controls.Add(lstN24_ID_0)
		Me.Pan_N1.Controls.Add(lstN24_ID_1)
		Me.Pan_N1.Controls.Add(lstN24_ID_2)
		Me.Pan_N1.Controls.Add(lstN24_ID_3)
		Me.Pan_N1.Controls.Add(lstN24_ID_4)
		Me.Pan_N1.Controls.Add(lstN24_ID_5)
		Me.Pan_N1.Controls.Add(lstN24_ID_6)
		Me.Pan_N1.Controls.Add(lstN24_ID_7)
		Me.Pan_N1.Controls.Add(lstN24_0)
		Me.Pan_N1.Controls.Add(lstN24_1)
		Me.Pan_N1.Controls.Add(lstN24_2)
		Me.Pan_N1.Controls.Add(lstN24_3)
		Me.Pan_N1.Controls.Add(lstN24_4)
		Me.Pan_N1.Controls.Add(lstN25_ID_7)
		Me.Pan_N1.Controls.Add(lstN25_0)
		Me.Pan_N1.Controls.Add(lstN24_5)
		Me.Pan_N1.Controls.Add(lstN24_6)
		Me.Pan_N1.Controls.Add(lstN24_7)
		Me.Pan_N1.Controls.Add(lstN25_ID_0)
		Me.Pan_N1.Controls.Add(lstN25_ID_1)
		Me.Pan_N1.Controls.Add(lstN25_ID_2)
		Me.Pan_N1.Controls.Add(lstN25_ID_3)
		Me.Pan_N1.Controls.Add(lstN25_ID_4)
		Me.Pan_N1.Controls.Add(lstN25_ID_5)
		Me.Pan_N1.Controls.Add(lstN25_ID_6)
		Me.Pan_N1.Controls.Add(lstN25_1)
		Me.Pan_N1.Controls.Add(lstN25_2)
		Me.Pan_N1.Controls.Add(lstN25_3)
		Me.Pan_N1.Controls.Add(lstN25_4)
		Me.Pan_N1.Controls.Add(lstN25_5)
		Me.Pan_N1.Controls.Add(lstN25_6)
		Me.Pan_N1.Controls.Add(lstN25_7)
		Me.Pan_N1.Controls.Add(lstN26_ID_0)
		Me.Pan_N1.Controls.Add(lstN26_ID_1)
		Me.Pan_N1.Controls.Add(lstN26_ID_2)
		Me.Pan_N1.Controls.Add(lstN26_ID_3)
		Me.Pan_N1.Controls.Add(lstN26_ID_4)
		Me.Pan_N1.Controls.Add(lstN26_ID_5)
		Me.Pan_N1.Controls.Add(lstN26_ID_6)
		Me.Pan_N1.Controls.Add(lstN26_ID_7)
		Me.Pan_N1.Controls.Add(lstN26_0)
		Me.Pan_N1.Controls.Add(lstN26_1)
		Me.Pan_N1.Controls.Add(lstN26_2)
		Me.Pan_N1.Controls.Add(lstN26_3)
		Me.Pan_N1.Controls.Add(lstN26_4)
		Me.Pan_N1.Controls.Add(lstN26_5)
		Me.Pan_N1.Controls.Add(lstN26_6)
		Me.Pan_N1.Controls.Add(lstN26_7)
		Me.Pan_N1.Controls.Add(lstN27_ID_0)
		Me.Pan_N1.Controls.Add(lstN27_ID_1)
		Me.Pan_N1.Controls.Add(lstN27_ID_2)
		Me.Pan_N1.Controls.Add(lstN27_ID_3)
		Me.Pan_N1.Controls.Add(lstN27_ID_4)
		Me.Pan_N1.Controls.Add(lstN27_ID_5)
		Me.Pan_N1.Controls.Add(lstN27_ID_6)
		Me.Pan_N1.Controls.Add(lstN27_ID_7)
		Me.Pan_N1.Controls.Add(lstN27_0)
		Me.Pan_N1.Controls.Add(lstN27_1)
		Me.Pan_N1.Controls.Add(lstN27_2)
		Me.Pan_N1.Controls.Add(lstN27_3)
		Me.Pan_N1.Controls.Add(lstN27_4)
		Me.Pan_N1.Controls.Add(lstN27_5)
		Me.Pan_N1.Controls.Add(lstN27_6)
		Me.Pan_N1.Controls.Add(lstN27_7)
		Me.Pan_N1.Controls.Add(lstN28_ID_0)
		Me.Pan_N1.Controls.Add(lstN28_ID_1)
		Me.Pan_N1.Controls.Add(lstN28_ID_2)
		Me.Pan_N1.Controls.Add(lstN28_ID_3)
		Me.Pan_N1.Controls.Add(lstN28_ID_4)
		Me.Pan_N1.Controls.Add(lstN28_ID_5)
		Me.Pan_N1.Controls.Add(lstN28_ID_6)
		Me.Pan_N1.Controls.Add(lstN28_ID_7)
		Me.Pan_N1.Controls.Add(lstN28_0)
		Me.Pan_N1.Controls.Add(lstN28_1)
		Me.Pan_N1.Controls.Add(lstN28_2)
		Me.Pan_N1.Controls.Add(lstN28_3)
		Me.Pan_N1.Controls.Add(lstN28_4)
		Me.Pan_N1.Controls.Add(lstN28_5)
		Me.Pan_N1.Controls.Add(lstN28_6)
		Me.Pan_N1.Controls.Add(lstN28_7)
		Me.Pan_N1.Controls.Add(lstN29_ID_7)
		Me.Pan_N1.Controls.Add(lstN29_7)
		Me.Pan_N1.Controls.Add(lstN29_ID_6)
		Me.Pan_N1.Controls.Add(lstN30_ID_7)
		Me.Pan_N1.Controls.Add(lstN29_ID_5)
		Me.Pan_N1.Controls.Add(lstN29_6)
		Me.Pan_N1.Controls.Add(lstN29_ID_4)
		Me.Pan_N1.Controls.Add(lstN30_7)
		Me.Pan_N1.Controls.Add(lstN29_ID_3)
		Me.Pan_N1.Controls.Add(lstN29_5)
		Me.Pan_N1.Controls.Add(lstN29_ID_2)
		Me.Pan_N1.Controls.Add(lstN29_ID_1)
		Me.Pan_N1.Controls.Add(lstN30_ID_5)
		Me.Pan_N1.Controls.Add(lstN29_ID_0)
		Me.Pan_N1.Controls.Add(lstN29_4)
		Me.Pan_N1.Controls.Add(lstN29_3)
		Me.Pan_N1.Controls.Add(lstN29_2)
		Me.Pan_N1.Controls.Add(lstN30_ID_4)
		Me.Pan_N1.Controls.Add(lstN29_1)
		Me.Pan_N1.Controls.Add(lstN30_5)
		Me.Pan_N1.Controls.Add(lstN29_0)
		Me.Pan_N1.Controls.Add(lstN30_ID_3)
		Me.Pan_N1.Controls.Add(lstN30_ID_2)
		Me.Pan_N1.Controls.Add(lstN30_4)
		Me.Pan_N1.Controls.Add(lstN30_ID_1)
		Me.Pan_N1.Controls.Add(lstN30_ID_0)
		Me.Pan_N1.Controls.Add(lstN30_3)
		Me.Pan_N1.Controls.Add(lstN30_2)
		Me.Pan_N1.Controls.Add(lstN16_0)
		Me.Pan_N1.Controls.Add(lstN30_1)
		Me.Pan_N1.Controls.Add(lstN30_0)
		Me.Pan_N1.Controls.Add(lstN16_1)
		Me.Pan_N1.Controls.Add(lstN16_2)
		Me.Pan_N1.Controls.Add(lstN16_3)
		Me.Pan_N1.Controls.Add(lstN16_4)
		Me.Pan_N1.Controls.Add(lstN16_7)
		Me.Pan_N1.Controls.Add(lstN16_6)
		Me.Pan_N1.Controls.Add(lstN18_0)
		Me.Pan_N1.Controls.Add(lstN18_1)
		Me.Pan_N1.Controls.Add(lstN18_2)
		Me.Pan_N1.Controls.Add(lstN18_3)
		Me.Pan_N1.Controls.Add(lstN17_0)
		Me.Pan_N1.Controls.Add(lstN17_1)
		Me.Pan_N1.Controls.Add(lstN17_2)
		Me.Pan_N1.Controls.Add(lstN17_3)
		Me.Pan_N1.Controls.Add(lstN18_4)
		Me.Pan_N1.Controls.Add(lstN18_5)
		Me.Pan_N1.Controls.Add(lstN18_6)
		Me.Pan_N1.Controls.Add(lstN18_7)
		Me.Pan_N1.Controls.Add(lstN17_5)
		Me.Pan_N1.Controls.Add(lstN17_4)
		Me.Pan_N1.Controls.Add(lstN17_6)
		Me.Pan_N1.Controls.Add(lstN17_7)
		Me.Pan_N1.Controls.Add(lstN16_ID_6)
		Me.Pan_N1.Controls.Add(lstN16_ID_2)
		Me.Pan_N1.Controls.Add(lstN16_ID_3)
		Me.Pan_N1.Controls.Add(lstN16_ID_4)
		Me.Pan_N1.Controls.Add(lstN16_ID_5)
		Me.Pan_N1.Controls.Add(lstN16_ID_7)
		Me.Pan_N1.Controls.Add(lstN17_ID_4)
		Me.Pan_N1.Controls.Add(lstN17_ID_2)
		Me.Pan_N1.Controls.Add(lstN17_ID_3)
		Me.Pan_N1.Controls.Add(lstN17_ID_5)
		Me.Pan_N1.Controls.Add(lstN17_ID_6)
		Me.Pan_N1.Controls.Add(lstN17_ID_7)
		Me.Pan_N1.Controls.Add(lstN17_ID_1)
		Me.Pan_N1.Controls.Add(lstN16_ID_1)
		Me.Pan_N1.Controls.Add(lstN20_3)
		Me.Pan_N1.Controls.Add(lstN20_4)
		Me.Pan_N1.Controls.Add(lstN20_5)
		Me.Pan_N1.Controls.Add(lstN20_6)
		Me.Pan_N1.Controls.Add(lstN20_7)
		Me.Pan_N1.Controls.Add(lstN19_3)
		Me.Pan_N1.Controls.Add(lstN19_4)
		Me.Pan_N1.Controls.Add(lstN19_5)
		Me.Pan_N1.Controls.Add(lstN19_6)
		Me.Pan_N1.Controls.Add(lstN19_7)
		Me.Pan_N1.Controls.Add(lstN18_ID_2)
		Me.Pan_N1.Controls.Add(lstN20_ID_4)
		Me.Pan_N1.Controls.Add(lstN20_ID_1)
		Me.Pan_N1.Controls.Add(lstN20_ID_2)
		Me.Pan_N1.Controls.Add(lstN20_ID_3)
		Me.Pan_N1.Controls.Add(lstN20_ID_5)
		Me.Pan_N1.Controls.Add(lstN20_ID_6)
		Me.Pan_N1.Controls.Add(lstN20_ID_7)
		Me.Pan_N1.Controls.Add(lstN30_6)
		Me.Pan_N1.Controls.Add(lstN30_ID_6)
		Me.Pan_N1.Controls.Add(lstN16_ID_0)
		Me.Pan_N1.Controls.Add(lstN17_ID_0)
		Me.Pan_N1.Controls.Add(lstN18_ID_1)
		Me.Pan_N1.Controls.Add(lstN18_ID_3)
		Me.Pan_N1.Controls.Add(lstN18_ID_4)
		Me.Pan_N1.Controls.Add(lstN18_ID_5)
		Me.Pan_N1.Controls.Add(lstN18_ID_6)
		Me.Pan_N1.Controls.Add(lstN18_ID_7)
		Me.Pan_N1.Controls.Add(lstN18_ID_0)
		Me.Pan_N1.Controls.Add(lstN19_0)
		Me.Pan_N1.Controls.Add(lstN19_1)
		Me.Pan_N1.Controls.Add(lstN19_2)
		Me.Pan_N1.Controls.Add(lstN19_ID_0)
		Me.Pan_N1.Controls.Add(lstN19_ID_1)
		Me.Pan_N1.Controls.Add(lstN19_ID_2)
		Me.Pan_N1.Controls.Add(lstN19_ID_3)
		Me.Pan_N1.Controls.Add(lstN19_ID_4)
		Me.Pan_N1.Controls.Add(lstN19_ID_5)
		Me.Pan_N1.Controls.Add(lstN19_ID_6)
		Me.Pan_N1.Controls.Add(lstN19_ID_7)
		Me.Pan_N1.Controls.Add(lstN20_0)
		Me.Pan_N1.Controls.Add(lstN20_1)
		Me.Pan_N1.Controls.Add(lstN20_2)
		Me.Pan_N1.Controls.Add(lstN20_ID_0)
		Me.Pan_N1.Location = New System.Drawing.Point(355, 14)
		Me.Pan_N1.Name = "Pan_N1"
		Me.Pan_N1.Size = New System.Drawing.Size(471, 539)
		Me.Pan_N1.TabIndex = 671
		Me.Pan_N1.Visible = False
		Me.lstN16_5.BackColor = System.Drawing.SystemColors.Window
		Me.lstN16_5.Cursor = System.Windows.Forms.Cursors.Default
		Me.lstN16_5.ForeColor = System.Drawing.SystemColors.WindowText
		Me.lstN16_5.ItemHeight = 12
		Me.lstN16_5.Location = New System.Drawing.Point(1, 87)
		Me.lstN16_5.Name = "lstN16_5"
		Me.lstN16_5.RightToLeft = System.Windows.Forms.RightToLeft.No
		Me.lstN16_5.Size = New System.Drawing.Size(50, 16)
		Me.lstN16_5.TabIndex = 418
		Me.lstN16_5.Visible = False
		Me.flexNS.ColumnInfo = "10,1,0,0,0,90,Columns:1{Width:47;}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Width:44;}" & Global.Microsoft.VisualBasic.ChrW(9) & ""
		Me.flexNS.Location = New System.Drawing.Point(361, 405)
	End Sub
#End Region 
End Class
