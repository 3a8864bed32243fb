Partial Friend Class frmDuctMitu
	Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナによって生成されたコード "

	'フォームが Windows フォーム デザイナのためにオープンしている場合、Windows フォーム デザイナは
	'このプロシージャを要求します。
	'Windows フォーム デザイナを使用して変更できます。  
	'コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart19()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDuctMitu))
        Me.lstN33_ID_1.Size = New System.Drawing.Size(65, 16)
        Me.lstN33_ID_1.TabIndex = 358
        Me.lstN33_ID_1.Visible = False
        Me.lstN33_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN33_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN33_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN33_ID_3.ItemHeight = 12
        Me.lstN33_ID_3.Location = New System.Drawing.Point(18, 306)
        Me.lstN33_ID_3.Name = "lstN33_ID_3"
        Me.lstN33_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN33_ID_3.Size = New System.Drawing.Size(65, 16)
        Me.lstN33_ID_3.TabIndex = 360
        Me.lstN33_ID_3.Visible = False
        Me.lstN33_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN33_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN33_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN33_ID_4.ItemHeight = 12
        Me.lstN33_ID_4.Location = New System.Drawing.Point(20, 323)
        Me.lstN33_ID_4.Name = "lstN33_ID_4"
        Me.lstN33_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN33_ID_4.Size = New System.Drawing.Size(65, 16)
        Me.lstN33_ID_4.TabIndex = 370
        Me.lstN33_ID_4.Visible = False
        Me.lstN33_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN33_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN33_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN33_ID_5.ItemHeight = 12
        Me.lstN33_ID_5.Location = New System.Drawing.Point(20, 338)
        Me.lstN33_ID_5.Name = "lstN33_ID_5"
        Me.lstN33_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN33_ID_5.Size = New System.Drawing.Size(65, 16)
        Me.lstN33_ID_5.TabIndex = 412
        Me.lstN33_ID_5.Visible = False
        Me.lstN33_ID_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN33_ID_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN33_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN33_ID_6.ItemHeight = 12
        Me.lstN33_ID_6.Location = New System.Drawing.Point(20, 354)
        Me.lstN33_ID_6.Name = "lstN33_ID_6"
        Me.lstN33_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN33_ID_6.Size = New System.Drawing.Size(65, 16)
        Me.lstN33_ID_6.TabIndex = 413
        Me.lstN33_ID_6.Visible = False
        Me.lstN33_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN33_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN33_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN33_ID_7.ItemHeight = 12
        Me.lstN33_ID_7.Location = New System.Drawing.Point(18, 372)
        Me.lstN33_ID_7.Name = "lstN33_ID_7"
        Me.lstN33_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN33_ID_7.Size = New System.Drawing.Size(65, 16)
        Me.lstN33_ID_7.TabIndex = 414
        Me.lstN33_ID_7.Visible = False
        Me.lstN33_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN33_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN33_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN33_ID_0.ItemHeight = 12
        Me.lstN33_ID_0.Location = New System.Drawing.Point(20, 266)
        Me.lstN33_ID_0.Name = "lstN33_ID_0"
        Me.lstN33_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN33_ID_0.Size = New System.Drawing.Size(65, 16)
        Me.lstN33_ID_0.TabIndex = 357
        Me.lstN33_ID_0.Visible = False
        Me.lstN34_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN34_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN34_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN34_ID_0.ItemHeight = 12
        Me.lstN34_ID_0.Location = New System.Drawing.Point(3, 394)
        Me.lstN34_ID_0.Name = "lstN34_ID_0"
        Me.lstN34_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN34_ID_0.Size = New System.Drawing.Size(50, 16)
        Me.lstN34_ID_0.TabIndex = 386
        Me.lstN34_ID_0.Visible = False
        Me.lstN34_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN34_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN34_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN34_ID_1.ItemHeight = 12
        Me.lstN34_ID_1.Location = New System.Drawing.Point(3, 409)
        Me.lstN34_ID_1.Name = "lstN34_ID_1"
        Me.lstN34_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN34_ID_1.Size = New System.Drawing.Size(50, 16)
        Me.lstN34_ID_1.TabIndex = 387
        Me.lstN34_ID_1.Visible = False
        Me.lstN34_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN34_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN34_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN34_ID_2.ItemHeight = 12
        Me.lstN34_ID_2.Location = New System.Drawing.Point(1, 423)
        Me.lstN34_ID_2.Name = "lstN34_ID_2"
        Me.lstN34_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN34_ID_2.Size = New System.Drawing.Size(50, 16)
        Me.lstN34_ID_2.TabIndex = 388
        Me.lstN34_ID_2.Visible = False
        Me.lstN34_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN34_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN34_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN34_0.ItemHeight = 12
        Me.lstN34_0.Location = New System.Drawing.Point(18, 394)
        Me.lstN34_0.Name = "lstN34_0"
        Me.lstN34_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN34_0.Size = New System.Drawing.Size(65, 16)
        Me.lstN34_0.TabIndex = 378
        Me.lstN34_0.Visible = False
        Me.lstN34_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN34_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN34_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN34_1.ItemHeight = 12
        Me.lstN34_1.Location = New System.Drawing.Point(18, 411)
        Me.lstN34_1.Name = "lstN34_1"
        Me.lstN34_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN34_1.Size = New System.Drawing.Size(65, 16)
        Me.lstN34_1.TabIndex = 379
        Me.lstN34_1.Visible = False
        Me.lstN34_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN34_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN34_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN34_2.ItemHeight = 12
        Me.lstN34_2.Location = New System.Drawing.Point(18, 428)
        Me.lstN34_2.Name = "lstN34_2"
        Me.lstN34_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN34_2.Size = New System.Drawing.Size(65, 16)
        Me.lstN34_2.TabIndex = 380
        Me.lstN34_2.Visible = False
        Me.lstN34_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN34_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN34_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN34_3.ItemHeight = 12
        Me.lstN34_3.Location = New System.Drawing.Point(18, 445)
        Me.lstN34_3.Name = "lstN34_3"
        Me.lstN34_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN34_3.Size = New System.Drawing.Size(65, 16)
        Me.lstN34_3.TabIndex = 381
        Me.lstN34_3.Visible = False
        Me.lstN34_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN34_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN34_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN34_4.ItemHeight = 12
        Me.lstN34_4.Location = New System.Drawing.Point(18, 457)
        Me.lstN34_4.Name = "lstN34_4"
        Me.lstN34_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN34_4.Size = New System.Drawing.Size(65, 16)
        Me.lstN34_4.TabIndex = 397
        Me.lstN34_4.Visible = False
        Me.lstN34_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN34_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN34_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN34_5.ItemHeight = 12
        Me.lstN34_5.Location = New System.Drawing.Point(18, 474)
        Me.lstN34_5.Name = "lstN34_5"
        Me.lstN34_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN34_5.Size = New System.Drawing.Size(65, 16)
        Me.lstN34_5.TabIndex = 415
        Me.lstN34_5.Visible = False
        Me.lstN34_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN34_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN34_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN34_6.ItemHeight = 12
        Me.lstN34_6.Location = New System.Drawing.Point(18, 484)
        Me.lstN34_6.Name = "lstN34_6"
        Me.lstN34_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN34_6.Size = New System.Drawing.Size(65, 16)
        Me.lstN34_6.TabIndex = 416
        Me.lstN34_6.Visible = False
        Me.lstN34_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN34_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN34_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN34_7.ItemHeight = 12
        Me.lstN34_7.Location = New System.Drawing.Point(20, 496)
        Me.lstN34_7.Name = "lstN34_7"
        Me.lstN34_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN34_7.Size = New System.Drawing.Size(65, 16)
        Me.lstN34_7.TabIndex = 417
        Me.lstN34_7.Visible = False
        Me.lstN35_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN35_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN35_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN35_0.ItemHeight = 12
        Me.lstN35_0.Location = New System.Drawing.Point(89, 9)
        Me.lstN35_0.Name = "lstN35_0"
        Me.lstN35_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN35_0.Size = New System.Drawing.Size(50, 16)
        Me.lstN35_0.TabIndex = 390
        Me.lstN35_0.Visible = False
        Me.lstN35_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN35_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN35_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN35_1.ItemHeight = 12
        Me.lstN35_1.Location = New System.Drawing.Point(89, 23)
        Me.lstN35_1.Name = "lstN35_1"
        Me.lstN35_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN35_1.Size = New System.Drawing.Size(50, 16)
        Me.lstN35_1.TabIndex = 391
        Me.lstN35_1.Visible = False
        Me.lstN35_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN35_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN35_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN35_2.ItemHeight = 12
        Me.lstN35_2.Location = New System.Drawing.Point(89, 38)
        Me.lstN35_2.Name = "lstN35_2"
        Me.lstN35_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN35_2.Size = New System.Drawing.Size(50, 16)
        Me.lstN35_2.TabIndex = 392
        Me.lstN35_2.Visible = False
        Me.lstN35_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN35_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN35_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN35_ID_0.ItemHeight = 12
        Me.lstN35_ID_0.Location = New System.Drawing.Point(104, 9)
        Me.lstN35_ID_0.Name = "lstN35_ID_0"
        Me.lstN35_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN35_ID_0.Size = New System.Drawing.Size(65, 16)
        Me.lstN35_ID_0.TabIndex = 382
        Me.lstN35_ID_0.Visible = False
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(1180, 567)
        Me.Controls.Add(Me.Pan_N2)
        Me.Controls.Add(Me.pan_S1)
        Me.Controls.Add(Me.Pan_N1)
        Me.Controls.Add(Me.lstS15_ID_7)
        Me.Controls.Add(Me.lstS15_ID_6)
        Me.Controls.Add(Me.lstS15_ID_5)
        Me.Controls.Add(Me.lstS15_ID_4)
        Me.Controls.Add(Me.lstS15_ID_3)
        Me.Controls.Add(Me.lstS15_ID_2)
        Me.Controls.Add(Me.lstS15_ID_1)
        Me.Controls.Add(Me.lstS15_ID_0)
        Me.Controls.Add(Me.lstS14_ID_7)
        Me.Controls.Add(Me.lstS14_ID_6)
        Me.Controls.Add(Me.lstS14_ID_5)
        Me.Controls.Add(Me.lstS14_ID_4)
        Me.Controls.Add(Me.lstS14_ID_3)
        Me.Controls.Add(Me.lstS14_ID_2)
        Me.Controls.Add(Me.lstS14_ID_1)
        Me.Controls.Add(Me.lstS14_ID_0)
        Me.Controls.Add(Me.lstS13_ID_7)
        Me.Controls.Add(Me.lstS13_ID_6)
        Me.Controls.Add(Me.lstS13_ID_5)
        Me.Controls.Add(Me.lstS13_ID_4)
        Me.Controls.Add(Me.lstS13_ID_3)
        Me.Controls.Add(Me.lstS13_ID_2)
        Me.Controls.Add(Me.lstS13_ID_1)
        Me.Controls.Add(Me.lstS13_ID_0)
        Me.Controls.Add(Me.lstS12_ID_7)
        Me.Controls.Add(Me.lstS12_ID_6)
        Me.Controls.Add(Me.lstS12_ID_5)
        Me.Controls.Add(Me.lstS12_ID_4)
        Me.Controls.Add(Me.lstS12_ID_3)
        Me.Controls.Add(Me.lstS12_ID_2)
        Me.Controls.Add(Me.lstS12_ID_1)
        Me.Controls.Add(Me.lstS12_ID_0)
        Me.Controls.Add(Me.lstS11_ID_7)
        Me.Controls.Add(Me.lstS11_ID_6)
        Me.Controls.Add(Me.lstS11_ID_5)
        Me.Controls.Add(Me.lstS11_ID_4)
        Me.Controls.Add(Me.lstS11_ID_3)
        Me.Controls.Add(Me.lstS11_ID_2)
        Me.Controls.Add(Me.lstS11_ID_1)
        Me.Controls.Add(Me.lstS11_ID_0)
        Me.Controls.Add(Me.lstS10_ID_7)
        Me.Controls.Add(Me.lstS10_ID_6)
        Me.Controls.Add(Me.lstS10_ID_5)
        Me.Controls.Add(Me.lstS10_ID_4)
        Me.Controls.Add(Me.lstS10_ID_3)
        Me.Controls.Add(Me.lstS10_ID_2)
        Me.Controls.Add(Me.lstS10_ID_1)
        Me.Controls.Add(Me.lstS10_ID_0)
        Me.Controls.Add(Me.lstS9_ID_7)
        Me.Controls.Add(Me.lstS9_ID_6)
        Me.Controls.Add(Me.lstS9_ID_5)
        Me.Controls.Add(Me.lstS9_ID_4)
        Me.Controls.Add(Me.lstS9_ID_3)
        Me.Controls.Add(Me.lstS9_ID_2)
        Me.Controls.Add(Me.lstS9_ID_1)
        Me.Controls.Add(Me.lstS9_ID_0)
        Me.Controls.Add(Me.lstS8_ID_7)
        Me.Controls.Add(Me.lstS8_ID_6)
        Me.Controls.Add(Me.lstS8_ID_5)
        Me.Controls.Add(Me.lstS8_ID_4)
        Me.Controls.Add(Me.lstS8_ID_3)
        Me.Controls.Add(Me.lstS8_ID_2)
        Me.Controls.Add(Me.lstS8_ID_1)
        Me.Controls.Add(Me.lstS8_ID_0)
        Me.Controls.Add(Me.lstS7_ID_7)
        Me.Controls.Add(Me.lstS7_ID_6)
        Me.Controls.Add(Me.lstS7_ID_5)
        Me.Controls.Add(Me.lstS7_ID_4)
        Me.Controls.Add(Me.lstS7_ID_3)
        Me.Controls.Add(Me.lstS7_ID_2)
        Me.Controls.Add(Me.lstS7_ID_1)
        Me.Controls.Add(Me.lstS7_ID_0)
        Me.Controls.Add(Me.lstS6_ID_7)
        Me.Controls.Add(Me.lstS6_ID_6)
        Me.Controls.Add(Me.lstS6_ID_5)
        Me.Controls.Add(Me.lstS6_ID_4)
        Me.Controls.Add(Me.lstS6_ID_3)
        Me.Controls.Add(Me.lstS6_ID_2)
        Me.Controls.Add(Me.lstS6_ID_1)
        Me.Controls.Add(Me.lstS6_ID_0)
        Me.Controls.Add(Me.lstS5_ID_7)
        Me.Controls.Add(Me.lstS5_ID_6)
        Me.Controls.Add(Me.lstS5_ID_5)
        Me.Controls.Add(Me.lstS5_ID_4)
        Me.Controls.Add(Me.lstS5_ID_3)
        Me.Controls.Add(Me.lstS5_ID_2)
        Me.Controls.Add(Me.lstS5_ID_1)
        Me.Controls.Add(Me.lstS5_ID_0)
        Me.Controls.Add(Me.lstS4_ID_7)
        Me.Controls.Add(Me.lstS4_ID_6)
        Me.Controls.Add(Me.lstS4_ID_5)
        Me.Controls.Add(Me.lstS4_ID_4)
        Me.Controls.Add(Me.lstS4_ID_3)
        Me.Controls.Add(Me.lstS4_ID_2)
        Me.Controls.Add(Me.lstS4_ID_1)
        Me.Controls.Add(Me.lstS4_ID_0)
        Me.Controls.Add(Me.lstS3_ID_7)
        Me.Controls.Add(Me.lstS3_ID_6)
        Me.Controls.Add(Me.lstS3_ID_5)
        Me.Controls.Add(Me.lstS3_ID_4)
        Me.Controls.Add(Me.lstS3_ID_3)
        Me.Controls.Add(Me.lstS3_ID_2)
        Me.Controls.Add(Me.lstS3_ID_1)
        Me.Controls.Add(Me.lstS3_ID_0)
        Me.Controls.Add(Me.lstS2_ID_7)
        Me.Controls.Add(Me.lstS2_ID_6)
        Me.Controls.Add(Me.lstS2_ID_5)
        Me.Controls.Add(Me.lstS2_ID_4)
        Me.Controls.Add(Me.lstS2_ID_3)
        Me.Controls.Add(Me.lstS2_ID_2)
        Me.Controls.Add(Me.lstS2_ID_1)
        Me.Controls.Add(Me.lstS2_ID_0)
        Me.Controls.Add(Me.lstS15_7)
        Me.Controls.Add(Me.lstS15_6)
        Me.Controls.Add(Me.lstS15_5)
        Me.Controls.Add(Me.lstS15_4)
        Me.Controls.Add(Me.lstS15_3)
        Me.Controls.Add(Me.lstS15_2)
        Me.Controls.Add(Me.lstS15_1)
        Me.Controls.Add(Me.lstS15_0)
        Me.Controls.Add(Me.lstS14_7)
        Me.Controls.Add(Me.lstS14_6)
        Me.Controls.Add(Me.lstS14_5)
        Me.Controls.Add(Me.lstS14_4)
        Me.Controls.Add(Me.lstS14_3)
        Me.Controls.Add(Me.lstS14_2)
        Me.Controls.Add(Me.lstS14_1)
        Me.Controls.Add(Me.lstS14_0)
        Me.Controls.Add(Me.lstS12_7)
        Me.Controls.Add(Me.lstS12_6)
        Me.Controls.Add(Me.lstS12_5)
        Me.Controls.Add(Me.lstS12_4)
        Me.Controls.Add(Me.lstS12_3)
        Me.Controls.Add(Me.lstS12_2)
        Me.Controls.Add(Me.lstS12_1)
        Me.Controls.Add(Me.lstS12_0)
        Me.Controls.Add(Me.lstS11_7)
        Me.Controls.Add(Me.lstS11_6)
        Me.Controls.Add(Me.lstS11_5)
        Me.Controls.Add(Me.lstS11_4)
        Me.Controls.Add(Me.lstS11_3)
        Me.Controls.Add(Me.lstS11_2)
        Me.Controls.Add(Me.lstS11_1)
        Me.Controls.Add(Me.lstS11_0)
        Me.Controls.Add(Me.lstS10_7)
        Me.Controls.Add(Me.lstS10_6)
        Me.Controls.Add(Me.lstS10_5)
        Me.Controls.Add(Me.lstS10_4)
        Me.Controls.Add(Me.lstS10_3)
        Me.Controls.Add(Me.lstS10_2)
        Me.Controls.Add(Me.lstS10_1)
        Me.Controls.Add(Me.lstS10_0)
        Me.Controls.Add(Me.lstS9_7)
        Me.Controls.Add(Me.lstS9_6)
        Me.Controls.Add(Me.lstS9_5)
        Me.Controls.Add(Me.lstS9_4)
        Me.Controls.Add(Me.lstS9_3)
        Me.Controls.Add(Me.lstS9_2)
        Me.Controls.Add(Me.lstS9_1)
        Me.Controls.Add(Me.lstS9_0)
        Me.Controls.Add(Me.lstS13_7)
        Me.Controls.Add(Me.lstS13_6)
        Me.Controls.Add(Me.lstS13_5)
        Me.Controls.Add(Me.lstS13_4)
        Me.Controls.Add(Me.lstS13_3)
        Me.Controls.Add(Me.lstS13_2)
        Me.Controls.Add(Me.lstS13_1)
        Me.Controls.Add(Me.lstS13_0)
        Me.Controls.Add(Me.lstS8_7)
        Me.Controls.Add(Me.lstS8_6)
        Me.Controls.Add(Me.lstS8_5)
        Me.Controls.Add(Me.lstS8_4)
        Me.Controls.Add(Me.lstS8_3)
        Me.Controls.Add(Me.lstS8_2)
        Me.Controls.Add(Me.lstS8_1)
        Me.Controls.Add(Me.lstS8_0)
        Me.Controls.Add(Me.lstS7_7)
        Me.Controls.Add(Me.lstS7_6)
        Me.Controls.Add(Me.lstS7_5)
        Me.Controls.Add(Me.lstS7_4)
        Me.Controls.Add(Me.lstS7_3)
        Me.Controls.Add(Me.lstS7_2)
        Me.Controls.Add(Me.lstS7_1)
        Me.Controls.Add(Me.lstS7_0)
        Me.Controls.Add(Me.lstS6_7)
        Me.Controls.Add(Me.lstS6_6)
        Me.Controls.Add(Me.lstS6_5)
        Me.Controls.Add(Me.lstS6_4)
        Me.Controls.Add(Me.lstS6_3)
        Me.Controls.Add(Me.lstS6_2)
        Me.Controls.Add(Me.lstS6_1)
        Me.Controls.Add(Me.lstS6_0)
        Me.Controls.Add(Me.lstS5_7)
        Me.Controls.Add(Me.lstS5_6)
        Me.Controls.Add(Me.lstS5_5)
        Me.Controls.Add(Me.lstS5_4)
        Me.Controls.Add(Me.lstS5_3)
        Me.Controls.Add(Me.lstS5_2)
        Me.Controls.Add(Me.lstS5_1)
        Me.Controls.Add(Me.lstS5_0)
        Me.Controls.Add(Me.lstS4_7)
        Me.Controls.Add(Me.lstS4_6)
        Me.Controls.Add(Me.lstS4_5)
        Me.Controls.Add(Me.lstS4_4)
        Me.Controls.Add(Me.lstS4_3)
        Me.Controls.Add(Me.lstS4_2)
        Me.Controls.Add(Me.lstS4_1)
        Me.Controls.Add(Me.lstS4_0)
        Me.Controls.Add(Me.lstS3_7)
        Me.Controls.Add(Me.lstS3_6)
        Me.Controls.Add(Me.lstS3_5)
        Me.Controls.Add(Me.lstS3_4)
        Me.Controls.Add(Me.lstS3_3)
        Me.Controls.Add(Me.lstS3_2)
        Me.Controls.Add(Me.lstS3_1)
        Me.Controls.Add(Me.lstS3_0)
        Me.Controls.Add(Me.lstS2_7)
        Me.Controls.Add(Me.lstS2_6)
        Me.Controls.Add(Me.lstS2_5)
        Me.Controls.Add(Me.lstS2_4)
        Me.Controls.Add(Me.lstS2_3)
        Me.Controls.Add(Me.lstS2_2)
        Me.Controls.Add(Me.lstS2_1)
        Me.Controls.Add(Me.lstS2_0)
        Me.Controls.Add(Me.lstN15_7)
        Me.Controls.Add(Me.lstN15_6)
        Me.Controls.Add(Me.lstN15_5)
        Me.Controls.Add(Me.lstN15_4)
        Me.Controls.Add(Me.lstN15_3)
        Me.Controls.Add(Me.lstN15_2)
        Me.Controls.Add(Me.lstN15_1)
        Me.Controls.Add(Me.lstN15_0)
        Me.Controls.Add(Me.lstN15_ID_7)
        Me.Controls.Add(Me.lstN15_ID_6)
        Me.Controls.Add(Me.lstN15_ID_5)
        Me.Controls.Add(Me.lstN15_ID_4)
        Me.Controls.Add(Me.lstN15_ID_3)
        Me.Controls.Add(Me.lstN15_ID_2)
        Me.Controls.Add(Me.lstN15_ID_1)
        Me.Controls.Add(Me.lstN15_ID_0)
        Me.Controls.Add(Me.lstN14_7)
        Me.Controls.Add(Me.lstN14_6)
        Me.Controls.Add(Me.lstN14_5)
        Me.Controls.Add(Me.lstN14_4)
        Me.Controls.Add(Me.lstN14_3)
        Me.Controls.Add(Me.lstN14_2)
        Me.Controls.Add(Me.lstN14_1)
        Me.Controls.Add(Me.lstN14_0)
        Me.Controls.Add(Me.lstN14_ID_7)
        Me.Controls.Add(Me.lstN14_ID_6)
        Me.Controls.Add(Me.lstN14_ID_5)
        Me.Controls.Add(Me.lstN14_ID_4)
        Me.Controls.Add(Me.lstN14_ID_3)
        Me.Controls.Add(Me.lstN14_ID_2)
        Me.Controls.Add(Me.lstN14_ID_1)
        Me.Controls.Add(Me.lstN14_ID_0)
        Me.Controls.Add(Me.lstN13_7)
        Me.Controls.Add(Me.lstN13_6)
        Me.Controls.Add(Me.lstN13_5)
        Me.Controls.Add(Me.lstN13_4)
        Me.Controls.Add(Me.lstN13_3)
        Me.Controls.Add(Me.lstN13_2)
        Me.Controls.Add(Me.lstN13_1)
        Me.Controls.Add(Me.lstN13_0)
        Me.Controls.Add(Me.lstN13_ID_7)
        Me.Controls.Add(Me.lstN13_ID_6)
        Me.Controls.Add(Me.lstN13_ID_5)
        Me.Controls.Add(Me.lstN13_ID_4)
        Me.Controls.Add(Me.lstN13_ID_3)
        Me.Controls.Add(Me.lstN13_ID_2)
        Me.Controls.Add(Me.lstN13_ID_1)
        Me.Controls.Add(Me.lstN13_ID_0)
        Me.Controls.Add(Me.lstN12_7)
        Me.Controls.Add(Me.lstN12_6)
        Me.Controls.Add(Me.lstN12_5)
        Me.Controls.Add(Me.lstN12_4)
        Me.Controls.Add(Me.lstN12_3)
        Me.Controls.Add(Me.lstN12_2)
        Me.Controls.Add(Me.lstN12_1)
        Me.Controls.Add(Me.lstN12_0)
        Me.Controls.Add(Me.lstN12_ID_7)
        Me.Controls.Add(Me.lstN12_ID_6)
        Me.Controls.Add(Me.lstN12_ID_5)
        Me.Controls.Add(Me.lstN12_ID_4)
        Me.Controls.Add(Me.lstN12_ID_3)
        Me.Controls.Add(Me.lstN12_ID_2)
        Me.Controls.Add(Me.lstN12_ID_1)
        Me.Controls.Add(Me.lstN12_ID_0)
        Me.Controls.Add(Me.lstN11_7)
        Me.Controls.Add(Me.lstN11_6)
        Me.Controls.Add(Me.lstN11_5)
        Me.Controls.Add(Me.lstN11_4)
        Me.Controls.Add(Me.lstN11_3)
        Me.Controls.Add(Me.lstN11_2)
        Me.Controls.Add(Me.lstN11_1)
        Me.Controls.Add(Me.lstN11_0)
        Me.Controls.Add(Me.lstN11_ID_7)
        Me.Controls.Add(Me.lstN11_ID_6)
        Me.Controls.Add(Me.lstN11_ID_5)
        Me.Controls.Add(Me.lstN11_ID_4)
        Me.Controls.Add(Me.lstN11_ID_3)
        Me.Controls.Add(Me.lstN11_ID_2)
        Me.Controls.Add(Me.lstN11_ID_1)
        Me.Controls.Add(Me.lstN11_ID_0)
        Me.Controls.Add(Me.lstN10_7)
        Me.Controls.Add(Me.lstN10_6)
        Me.Controls.Add(Me.lstN10_5)
        Me.Controls.Add(Me.lstN10_4)
        Me.Controls.Add(Me.lstN10_3)
        Me.Controls.Add(Me.lstN10_2)
        Me.Controls.Add(Me.lstN10_1)
        Me.Controls.Add(Me.lstN10_0)
        Me.Controls.Add(Me.lstN10_ID_7)
        Me.Controls.Add(Me.lstN10_ID_6)
        Me.Controls.Add(Me.lstN10_ID_5)
        Me.Controls.Add(Me.lstN10_ID_4)
        Me.Controls.Add(Me.lstN10_ID_3)
        Me.Controls.Add(Me.lstN10_ID_2)
        Me.Controls.Add(Me.lstN10_ID_1)
        Me.Controls.Add(Me.lstN10_ID_0)
        Me.Controls.Add(Me.lstN9_7)
        Me.Controls.Add(Me.lstN9_6)
        Me.Controls.Add(Me.lstN9_5)
        Me.Controls.Add(Me.lstN9_4)
        Me.Controls.Add(Me.lstN9_3)
        Me.Controls.Add(Me.lstN9_2)
        Me.Controls.Add(Me.lstN9_1)
        Me.Controls.Add(Me.lstN9_0)
        Me.Controls.Add(Me.lstN9_ID_7)
        Me.Controls.Add(Me.lstN9_ID_6)
        Me.Controls.Add(Me.lstN9_ID_5)
        Me.Controls.Add(Me.lstN9_ID_4)
        Me.Controls.Add(Me.lstN9_ID_3)
        Me.Controls.Add(Me.lstN9_ID_2)
        Me.Controls.Add(Me.lstN9_ID_1)
        Me.Controls.Add(Me.lstN9_ID_0)
        Me.Controls.Add(Me.lstN8_7)
        Me.Controls.Add(Me.lstN8_6)
        Me.Controls.Add(Me.lstN8_5)
        Me.Controls.Add(Me.lstN8_4)
        Me.Controls.Add(Me.lstN8_3)
        Me.Controls.Add(Me.lstN8_2)
        Me.Controls.Add(Me.lstN8_1)
        Me.Controls.Add(Me.lstN8_0)
        Me.Controls.Add(Me.lstN8_ID_7)
        Me.Controls.Add(Me.lstN8_ID_6)
        Me.Controls.Add(Me.lstN8_ID_5)
        Me.Controls.Add(Me.lstN8_ID_4)
        Me.Controls.Add(Me.lstN8_ID_3)
        Me.Controls.Add(Me.lstN8_ID_2)
        Me.Controls.Add(Me.lstN8_ID_1)
        Me.Controls.Add(Me.lstN8_ID_0)
        Me.Controls.Add(Me.lstN7_7)
        Me.Controls.Add(Me.lstN7_6)
        Me.Controls.Add(Me.lstN7_5)
        Me.Controls.Add(Me.lstN7_4)
        Me.Controls.Add(Me.lstN7_3)
        Me.Controls.Add(Me.lstN7_2)
        Me.Controls.Add(Me.lstN7_1)
        Me.Controls.Add(Me.lstN7_0)
        Me.Controls.Add(Me.lstN7_ID_7)
        Me.Controls.Add(Me.lstN7_ID_6)
        Me.Controls.Add(Me.lstN7_ID_5)
        Me.Controls.Add(Me.lstN7_ID_4)
        Me.Controls.Add(Me.lstN7_ID_3)
        Me.Controls.Add(Me.lstN7_ID_2)
        Me.Controls.Add(Me.lstN7_ID_1)
        Me.Controls.Add(Me.lstN7_ID_0)
        Me.Controls.Add(Me.lstN6_7)
        Me.Controls.Add(Me.lstN6_6)
        Me.Controls.Add(Me.lstN6_5)
        Me.Controls.Add(Me.lstN6_4)
        Me.Controls.Add(Me.lstN6_3)
        Me.Controls.Add(Me.lstN6_2)
        Me.Controls.Add(Me.lstN6_1)
        Me.Controls.Add(Me.lstN6_0)
        Me.Controls.Add(Me.lstN6_ID_7)
        Me.Controls.Add(Me.lstN6_ID_6)
        Me.Controls.Add(Me.lstN6_ID_5)
        Me.Controls.Add(Me.lstN6_ID_4)
        Me.Controls.Add(Me.lstN6_ID_3)
        Me.Controls.Add(Me.lstN6_ID_2)
        Me.Controls.Add(Me.lstN6_ID_1)
        Me.Controls.Add(Me.lstN6_ID_0)
        Me.Controls.Add(Me.lstN5_7)
        Me.Controls.Add(Me.lstN5_6)
        Me.Controls.Add(Me.lstN5_5)
        Me.Controls.Add(Me.lstN5_4)
        Me.Controls.Add(Me.lstN5_3)
        Me.Controls.Add(Me.lstN5_2)
        Me.Controls.Add(Me.lstN5_1)
        Me.Controls.Add(Me.lstN5_0)
        Me.Controls.Add(Me.lstN5_ID_7)
        Me.Controls.Add(Me.lstN5_ID_6)
        Me.Controls.Add(Me.lstN5_ID_5)
        Me.Controls.Add(Me.lstN5_ID_4)
        Me.Controls.Add(Me.lstN5_ID_3)
        Me.Controls.Add(Me.lstN5_ID_2)
        Me.Controls.Add(Me.lstN5_ID_1)
        Me.Controls.Add(Me.lstN5_ID_0)
        Me.Controls.Add(Me.lstS1_ID_7)
        Me.Controls.Add(Me.lstS1_ID_6)
        Me.Controls.Add(Me.lstS1_ID_5)
        Me.Controls.Add(Me.lstN1_ID_7)
        Me.Controls.Add(Me.lstN1_ID_6)
        Me.Controls.Add(Me.lstN1_ID_5)
        Me.Controls.Add(Me.lstN4_ID_7)
        Me.Controls.Add(Me.lstN4_ID_6)
        Me.Controls.Add(Me.lstN4_ID_5)
        Me.Controls.Add(Me.lstN4_ID_4)
        Me.Controls.Add(Me.lstN4_7)
        Me.Controls.Add(Me.lstN4_6)
        Me.Controls.Add(Me.lstN4_5)
        Me.Controls.Add(Me.lstN3_ID_7)
        Me.Controls.Add(Me.lstN3_ID_6)
        Me.Controls.Add(Me.lstN3_ID_5)
        Me.Controls.Add(Me.lstN3_7)
        Me.Controls.Add(Me.lstN3_6)
        Me.Controls.Add(Me.lstN3_5)
        Me.Controls.Add(Me.lstN1_7)
        Me.Controls.Add(Me.lstN1_6)
        Me.Controls.Add(Me.lstN1_5)
        Me.Controls.Add(Me.lstS0_ID_7)
        Me.Controls.Add(Me.lstS0_ID_6)
        Me.Controls.Add(Me.lstS0_ID_5)
        Me.Controls.Add(Me.lstS0_7)
        Me.Controls.Add(Me.lstS0_6)
        Me.Controls.Add(Me.lstS0_5)
        Me.Controls.Add(Me.lstS1_7)
        Me.Controls.Add(Me.lstS1_6)
        Me.Controls.Add(Me.lstS1_5)
        Me.Controls.Add(Me.lstN3_ID_2)
        Me.Controls.Add(Me.lstN3_4)
        Me.Controls.Add(Me.lstN3_ID_3)
        Me.Controls.Add(Me.lstN3_0)
        Me.Controls.Add(Me.lstN3_ID_0)
        Me.Controls.Add(Me.lstN4_4)
        Me.Controls.Add(Me.lstN3_ID_1)
        Me.Controls.Add(Me.lstN4_ID_3)
        Me.Controls.Add(Me.lstN4_3)
        Me.Controls.Add(Me.lstN4_2)
        Me.Controls.Add(Me.lstN4_ID_2)
        Me.Controls.Add(Me.lstN4_1)
        Me.Controls.Add(Me.lstN4_0)
        Me.Controls.Add(Me.lstN4_ID_1)
        Me.Controls.Add(Me.lstN2_ID_7)
        Me.Controls.Add(Me.lstN2_ID_6)
        Me.Controls.Add(Me.lstN4_ID_0)
        Me.Controls.Add(Me.lstN2_ID_5)
        Me.Controls.Add(Me.lstN2_7)
        Me.Controls.Add(Me.lstN2_6)
        Me.Controls.Add(Me.lstN2_5)
        Me.Controls.Add(Me.lstN0_ID_7)
        Me.Controls.Add(Me.lstN0_ID_6)
        Me.Controls.Add(Me.lstN0_ID_5)
        Me.Controls.Add(Me.lstN0_7)
        Me.Controls.Add(Me.lstN0_6)
        Me.Controls.Add(Me.lstN0_5)
        Me.Controls.Add(Me.lstN3_ID_4)
        Me.Controls.Add(Me.lstN3_3)
        Me.Controls.Add(Me.lstN3_2)
        Me.Controls.Add(Me.lstN3_1)
        Me.Controls.Add(Me.flexConnWork)
        Me.Controls.Add(Me.lstS0_4)
        Me.Controls.Add(Me.lstS1_4)
        Me.Controls.Add(Me.lstN1_4)
        Me.Controls.Add(Me.lstN0_4)
        Me.Controls.Add(Me.lstS1_ID_4)
        Me.Controls.Add(Me.lstN2_4)
        Me.Controls.Add(Me.lstN2_ID_4)
        Me.Controls.Add(Me.lstS0_ID_4)
        Me.Controls.Add(Me.lstN1_ID_4)
        Me.Controls.Add(Me.lstN0_ID_4)
        Me.Controls.Add(Me.lblTugite)
        Me.Controls.Add(Me.flexBuzaiOut)
        Me.Controls.Add(Me.lstN2_3)
        Me.Controls.Add(Me.lstN2_2)
        Me.Controls.Add(Me.lstN2_1)
        Me.Controls.Add(Me.lstN2_0)
        Me.Controls.Add(Me.lstN2_ID_3)
        Me.Controls.Add(Me.lstN2_ID_2)
        Me.Controls.Add(Me.lstN2_ID_1)
        Me.Controls.Add(Me.lstN2_ID_0)
        Me.Controls.Add(Me.lstS1_ID_3)
        Me.Controls.Add(Me.lstS1_ID_2)
        Me.Controls.Add(Me.lstS1_ID_1)
        Me.Controls.Add(Me.lstS1_ID_0)
        Me.Controls.Add(Me.lstS0_ID_3)
        Me.Controls.Add(Me.lstS0_ID_2)
        Me.Controls.Add(Me.lstS0_ID_1)
        Me.Controls.Add(Me.lstS0_ID_0)
        Me.Controls.Add(Me.lstN1_ID_3)
        Me.Controls.Add(Me.lstN1_ID_2)
        Me.Controls.Add(Me.lstN1_ID_1)
        Me.Controls.Add(Me.lstN1_ID_0)
        Me.Controls.Add(Me.lstN0_ID_3)
        Me.Controls.Add(Me.lstN0_ID_2)
        Me.Controls.Add(Me.lstN0_ID_1)
        Me.Controls.Add(Me.lstN0_ID_0)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblDummy)
        Me.Controls.Add(Me.flexNeedLen)
        Me.Controls.Add(Me.flexWork)
        Me.Controls.Add(Me.lstX0)
        Me.Controls.Add(Me.lstS1_3)
        Me.Controls.Add(Me.lstS1_2)
        Me.Controls.Add(Me.lstS1_1)
        Me.Controls.Add(Me.lstS1_0)
        Me.Controls.Add(Me.lstS0_3)
        Me.Controls.Add(Me.lstS0_2)
        Me.Controls.Add(Me.lstS0_1)
        Me.Controls.Add(Me.lstS0_0)
        Me.Controls.Add(Me.lstN1_3)
        Me.Controls.Add(Me.lstN1_2)
        Me.Controls.Add(Me.lstN1_1)
        Me.Controls.Add(Me.lstN1_0)
        Me.Controls.Add(Me.lstN0_3)
        Me.Controls.Add(Me.lstN0_2)
        Me.Controls.Add(Me.lstN0_1)
        Me.Controls.Add(Me.lstN0_0)
        Me.Controls.Add(Me.cmdCopy_1)
        Me.Controls.Add(Me.cmdCopy_0)
        Me.Controls.Add(Me.Command1)
        Me.Controls.Add(Me.cmdCansel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lblStatic_1)
        Me.Controls.Add(Me.lblStatic_0)
        Me.Controls.Add(Me.flexDuctList)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(4, 23)
        Me.Name = "frmDuctMitu"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ダクト品番組合せの確認・設定"
        CType(Me.flexDuctList, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexWork, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexNeedLen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.flexBuzaiOut, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexConnWork, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Pan_N1.ResumeLayout(False)
        CType(Me.flexNS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pan_S1.ResumeLayout(False)
        Me.Pan_N2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

	End Sub
#End Region 
End Class
