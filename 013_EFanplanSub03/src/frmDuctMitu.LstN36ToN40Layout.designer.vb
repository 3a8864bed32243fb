Partial Class frmDuctMitu
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart14()
        Me.Pan_N2.Controls.Add(Me.lstN48_ID_6)
        Me.Pan_N2.Controls.Add(Me.lstN49_ID_7)
        Me.Pan_N2.Controls.Add(Me.lstN48_ID_5)
        Me.Pan_N2.Controls.Add(Me.lstN48_6)
        Me.Pan_N2.Controls.Add(Me.lstN48_ID_4)
        Me.Pan_N2.Controls.Add(Me.lstN49_7)
        Me.Pan_N2.Controls.Add(Me.lstN48_ID_3)
        Me.Pan_N2.Controls.Add(Me.lstN48_5)
        Me.Pan_N2.Controls.Add(Me.lstN48_ID_2)
        Me.Pan_N2.Controls.Add(Me.lstN48_ID_1)
        Me.Pan_N2.Controls.Add(Me.lstN49_ID_5)
        Me.Pan_N2.Controls.Add(Me.lstN48_ID_0)
        Me.Pan_N2.Controls.Add(Me.lstN48_4)
        Me.Pan_N2.Controls.Add(Me.lstN48_3)
        Me.Pan_N2.Controls.Add(Me.lstN48_2)
        Me.Pan_N2.Controls.Add(Me.lstN49_ID_4)
        Me.Pan_N2.Controls.Add(Me.lstN48_1)
        Me.Pan_N2.Controls.Add(Me.lstN49_5)
        Me.Pan_N2.Controls.Add(Me.lstN48_0)
        Me.Pan_N2.Controls.Add(Me.lstN49_ID_3)
        Me.Pan_N2.Controls.Add(Me.lstN49_ID_2)
        Me.Pan_N2.Controls.Add(Me.lstN49_4)
        Me.Pan_N2.Controls.Add(Me.lstN49_ID_1)
        Me.Pan_N2.Controls.Add(Me.lstN49_ID_0)
        Me.Pan_N2.Controls.Add(Me.lstN49_3)
        Me.Pan_N2.Controls.Add(Me.lstN49_2)
        Me.Pan_N2.Controls.Add(Me.lstN31_0)
        Me.Pan_N2.Controls.Add(Me.lstN49_1)
        Me.Pan_N2.Controls.Add(Me.lstN49_0)
        Me.Pan_N2.Controls.Add(Me.lstN31_1)
        Me.Pan_N2.Controls.Add(Me.lstN31_2)
        Me.Pan_N2.Controls.Add(Me.lstN31_3)
        Me.Pan_N2.Controls.Add(Me.lstN31_4)
        Me.Pan_N2.Controls.Add(Me.lstN31_7)
        Me.Pan_N2.Controls.Add(Me.lstN31_6)
        Me.Pan_N2.Controls.Add(Me.lstN33_0)
        Me.Pan_N2.Controls.Add(Me.lstN33_1)
        Me.Pan_N2.Controls.Add(Me.lstN33_2)
        Me.Pan_N2.Controls.Add(Me.lstN33_3)
        Me.Pan_N2.Controls.Add(Me.lstN32_0)
        Me.Pan_N2.Controls.Add(Me.lstN32_1)
        Me.Pan_N2.Controls.Add(Me.lstN32_2)
        Me.Pan_N2.Controls.Add(Me.lstN32_3)
        Me.Pan_N2.Controls.Add(Me.lstN33_4)
        Me.Pan_N2.Controls.Add(Me.lstN33_5)
        Me.Pan_N2.Controls.Add(Me.lstN33_6)
        Me.Pan_N2.Controls.Add(Me.lstN33_7)
        Me.Pan_N2.Controls.Add(Me.lstN32_5)
        Me.Pan_N2.Controls.Add(Me.lstN32_4)
        Me.Pan_N2.Controls.Add(Me.lstN32_6)
        Me.Pan_N2.Controls.Add(Me.lstN32_7)
        Me.Pan_N2.Controls.Add(Me.lstN31_ID_6)
        Me.Pan_N2.Controls.Add(Me.lstN31_ID_2)
        Me.Pan_N2.Controls.Add(Me.lstN31_ID_3)
        Me.Pan_N2.Controls.Add(Me.lstN31_ID_4)
        Me.Pan_N2.Controls.Add(Me.lstN31_ID_5)
        Me.Pan_N2.Controls.Add(Me.lstN31_ID_7)
        Me.Pan_N2.Controls.Add(Me.lstN32_ID_4)
        Me.Pan_N2.Controls.Add(Me.lstN32_ID_2)
        Me.Pan_N2.Controls.Add(Me.lstN32_ID_3)
        Me.Pan_N2.Controls.Add(Me.lstN32_ID_5)
        Me.Pan_N2.Controls.Add(Me.lstN32_ID_6)
        Me.Pan_N2.Controls.Add(Me.lstN32_ID_7)
        Me.Pan_N2.Controls.Add(Me.lstN32_ID_1)
        Me.Pan_N2.Controls.Add(Me.lstN31_ID_1)
        Me.Pan_N2.Controls.Add(Me.lstN35_3)
        Me.Pan_N2.Controls.Add(Me.lstN35_4)
        Me.Pan_N2.Controls.Add(Me.lstN35_5)
        Me.Pan_N2.Controls.Add(Me.lstN35_6)
        Me.Pan_N2.Controls.Add(Me.lstN35_7)
        Me.Pan_N2.Controls.Add(Me.lstN34_ID_3)
        Me.Pan_N2.Controls.Add(Me.lstN34_ID_4)
        Me.Pan_N2.Controls.Add(Me.lstN34_ID_5)
        Me.Pan_N2.Controls.Add(Me.lstN34_ID_6)
        Me.Pan_N2.Controls.Add(Me.lstN34_ID_7)
        Me.Pan_N2.Controls.Add(Me.lstN33_ID_2)
        Me.Pan_N2.Controls.Add(Me.lstN35_ID_4)
        Me.Pan_N2.Controls.Add(Me.lstN35_ID_1)
        Me.Pan_N2.Controls.Add(Me.lstN35_ID_2)
        Me.Pan_N2.Controls.Add(Me.lstN35_ID_3)
        Me.Pan_N2.Controls.Add(Me.lstN35_ID_5)
        Me.Pan_N2.Controls.Add(Me.lstN35_ID_6)
        Me.Pan_N2.Controls.Add(Me.lstN35_ID_7)
        Me.Pan_N2.Controls.Add(Me.lstN49_6)
        Me.Pan_N2.Controls.Add(Me.lstN49_ID_6)
        Me.Pan_N2.Controls.Add(Me.lstN31_ID_0)
        Me.Pan_N2.Controls.Add(Me.lstN32_ID_0)
        Me.Pan_N2.Controls.Add(Me.lstN33_ID_1)
        Me.Pan_N2.Controls.Add(Me.lstN33_ID_3)
        Me.Pan_N2.Controls.Add(Me.lstN33_ID_4)
        Me.Pan_N2.Controls.Add(Me.lstN33_ID_5)
        Me.Pan_N2.Controls.Add(Me.lstN33_ID_6)
        Me.Pan_N2.Controls.Add(Me.lstN33_ID_7)
        Me.Pan_N2.Controls.Add(Me.lstN33_ID_0)
        Me.Pan_N2.Controls.Add(Me.lstN34_ID_0)
        Me.Pan_N2.Controls.Add(Me.lstN34_ID_1)
        Me.Pan_N2.Controls.Add(Me.lstN34_ID_2)
        Me.Pan_N2.Controls.Add(Me.lstN34_0)
        Me.Pan_N2.Controls.Add(Me.lstN34_1)
        Me.Pan_N2.Controls.Add(Me.lstN34_2)
        Me.Pan_N2.Controls.Add(Me.lstN34_3)
        Me.Pan_N2.Controls.Add(Me.lstN34_4)
        Me.Pan_N2.Controls.Add(Me.lstN34_5)
        Me.Pan_N2.Controls.Add(Me.lstN34_6)
        Me.Pan_N2.Controls.Add(Me.lstN34_7)
        Me.Pan_N2.Controls.Add(Me.lstN35_0)
        Me.Pan_N2.Controls.Add(Me.lstN35_1)
        Me.Pan_N2.Controls.Add(Me.lstN35_2)
        Me.Pan_N2.Controls.Add(Me.lstN35_ID_0)
        Me.Pan_N2.Location = New System.Drawing.Point(750, 14)
        Me.Pan_N2.Name = "Pan_N2"
        Me.Pan_N2.Size = New System.Drawing.Size(471, 539)
        Me.Pan_N2.TabIndex = 673
        Me.Pan_N2.Visible = False
        '
        'lstN31_5
        '
        Me.lstN31_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN31_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN31_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN31_5.ItemHeight = 12
        Me.lstN31_5.Location = New System.Drawing.Point(1, 87)
        Me.lstN31_5.Name = "lstN31_5"
        Me.lstN31_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN31_5.Size = New System.Drawing.Size(50, 16)
        Me.lstN31_5.TabIndex = 418
        Me.lstN31_5.Visible = False
        '
        'lstN36_ID_0
        '
        Me.lstN36_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN36_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN36_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN36_ID_0.ItemHeight = 12
        Me.lstN36_ID_0.Location = New System.Drawing.Point(104, 140)
        Me.lstN36_ID_0.Name = "lstN36_ID_0"
        Me.lstN36_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN36_ID_0.Size = New System.Drawing.Size(65, 16)
        Me.lstN36_ID_0.TabIndex = 442
        Me.lstN36_ID_0.Visible = False
        '
        'lstN36_ID_1
        '
        Me.lstN36_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN36_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN36_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN36_ID_1.ItemHeight = 12
        Me.lstN36_ID_1.Location = New System.Drawing.Point(104, 157)
        Me.lstN36_ID_1.Name = "lstN36_ID_1"
        Me.lstN36_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN36_ID_1.Size = New System.Drawing.Size(65, 16)
        Me.lstN36_ID_1.TabIndex = 442
        Me.lstN36_ID_1.Visible = False
        '
        'lstN36_ID_2
        '
        Me.lstN36_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN36_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN36_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN36_ID_2.ItemHeight = 12
        Me.lstN36_ID_2.Location = New System.Drawing.Point(104, 169)
        Me.lstN36_ID_2.Name = "lstN36_ID_2"
        Me.lstN36_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN36_ID_2.Size = New System.Drawing.Size(65, 16)
        Me.lstN36_ID_2.TabIndex = 442
        Me.lstN36_ID_2.Visible = False
        '
        'lstN36_ID_3
        '
        Me.lstN36_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN36_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN36_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN36_ID_3.ItemHeight = 12
        Me.lstN36_ID_3.Location = New System.Drawing.Point(102, 185)
        Me.lstN36_ID_3.Name = "lstN36_ID_3"
        Me.lstN36_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN36_ID_3.Size = New System.Drawing.Size(65, 16)
        Me.lstN36_ID_3.TabIndex = 442
        Me.lstN36_ID_3.Visible = False
        '
        'lstN36_ID_4
        '
        Me.lstN36_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN36_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN36_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN36_ID_4.ItemHeight = 12
        Me.lstN36_ID_4.Location = New System.Drawing.Point(104, 201)
        Me.lstN36_ID_4.Name = "lstN36_ID_4"
        Me.lstN36_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN36_ID_4.Size = New System.Drawing.Size(65, 16)
        Me.lstN36_ID_4.TabIndex = 442
        Me.lstN36_ID_4.Visible = False
        '
        'lstN36_ID_5
        '
        Me.lstN36_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN36_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN36_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN36_ID_5.ItemHeight = 12
        Me.lstN36_ID_5.Location = New System.Drawing.Point(104, 214)
        Me.lstN36_ID_5.Name = "lstN36_ID_5"
        Me.lstN36_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN36_ID_5.Size = New System.Drawing.Size(65, 16)
        Me.lstN36_ID_5.TabIndex = 442
        Me.lstN36_ID_5.Visible = False
        '
        'lstN36_ID_6
        '
        Me.lstN36_ID_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN36_ID_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN36_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN36_ID_6.ItemHeight = 12
        Me.lstN36_ID_6.Location = New System.Drawing.Point(104, 226)
        Me.lstN36_ID_6.Name = "lstN36_ID_6"
        Me.lstN36_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN36_ID_6.Size = New System.Drawing.Size(65, 16)
        Me.lstN36_ID_6.TabIndex = 442
        Me.lstN36_ID_6.Visible = False
        '
        'lstN36_ID_7
        '
        Me.lstN36_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN36_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN36_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN36_ID_7.ItemHeight = 12
        Me.lstN36_ID_7.Location = New System.Drawing.Point(104, 242)
        Me.lstN36_ID_7.Name = "lstN36_ID_7"
        Me.lstN36_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN36_ID_7.Size = New System.Drawing.Size(65, 16)
        Me.lstN36_ID_7.TabIndex = 442
        Me.lstN36_ID_7.Visible = False
        '
        'lstN36_0
        '
        Me.lstN36_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN36_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN36_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN36_0.ItemHeight = 12
        Me.lstN36_0.Location = New System.Drawing.Point(87, 140)
        Me.lstN36_0.Name = "lstN36_0"
        Me.lstN36_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN36_0.Size = New System.Drawing.Size(50, 16)
        Me.lstN36_0.TabIndex = 442
        Me.lstN36_0.Visible = False
        '
        'lstN36_1
        '
        Me.lstN36_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN36_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN36_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN36_1.ItemHeight = 12
        Me.lstN36_1.Location = New System.Drawing.Point(89, 158)
        Me.lstN36_1.Name = "lstN36_1"
        Me.lstN36_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN36_1.Size = New System.Drawing.Size(50, 16)
        Me.lstN36_1.TabIndex = 442
        Me.lstN36_1.Visible = False
        '
        'lstN36_2
        '
        Me.lstN36_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN36_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN36_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN36_2.ItemHeight = 12
        Me.lstN36_2.Location = New System.Drawing.Point(87, 171)
        Me.lstN36_2.Name = "lstN36_2"
        Me.lstN36_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN36_2.Size = New System.Drawing.Size(50, 16)
        Me.lstN36_2.TabIndex = 442
        Me.lstN36_2.Visible = False
        '
        'lstN36_3
        '
        Me.lstN36_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN36_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN36_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN36_3.ItemHeight = 12
        Me.lstN36_3.Location = New System.Drawing.Point(87, 183)
        Me.lstN36_3.Name = "lstN36_3"
        Me.lstN36_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN36_3.Size = New System.Drawing.Size(50, 16)
        Me.lstN36_3.TabIndex = 442
        Me.lstN36_3.Visible = False
        '
        'lstN36_4
        '
        Me.lstN36_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN36_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN36_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN36_4.ItemHeight = 12
        Me.lstN36_4.Location = New System.Drawing.Point(88, 200)
        Me.lstN36_4.Name = "lstN36_4"
        Me.lstN36_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN36_4.Size = New System.Drawing.Size(50, 16)
        Me.lstN36_4.TabIndex = 442
        Me.lstN36_4.Visible = False
        '
        'lstN36_5
        '
        Me.lstN36_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN36_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN36_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN36_5.ItemHeight = 12
        Me.lstN36_5.Location = New System.Drawing.Point(87, 214)
        Me.lstN36_5.Name = "lstN36_5"
        Me.lstN36_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN36_5.Size = New System.Drawing.Size(50, 16)
        Me.lstN36_5.TabIndex = 442
        Me.lstN36_5.Visible = False
        '
        'lstN36_6
        '
        Me.lstN36_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN36_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN36_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN36_6.ItemHeight = 12
        Me.lstN36_6.Location = New System.Drawing.Point(87, 228)
        Me.lstN36_6.Name = "lstN36_6"
        Me.lstN36_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN36_6.Size = New System.Drawing.Size(50, 16)
        Me.lstN36_6.TabIndex = 442
        Me.lstN36_6.Visible = False
        '
        'lstN36_7
        '
        Me.lstN36_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN36_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN36_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN36_7.ItemHeight = 12
        Me.lstN36_7.Location = New System.Drawing.Point(87, 244)
        Me.lstN36_7.Name = "lstN36_7"
        Me.lstN36_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN36_7.Size = New System.Drawing.Size(50, 16)
        Me.lstN36_7.TabIndex = 442
        Me.lstN36_7.Visible = False
        '
        'lstN37_ID_0
        '
        Me.lstN37_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN37_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN37_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN37_ID_0.ItemHeight = 12
        Me.lstN37_ID_0.Location = New System.Drawing.Point(104, 259)
        Me.lstN37_ID_0.Name = "lstN37_ID_0"
        Me.lstN37_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN37_ID_0.Size = New System.Drawing.Size(65, 16)
        Me.lstN37_ID_0.TabIndex = 442
        Me.lstN37_ID_0.Visible = False
        '
        'lstN37_ID_1
        '
        Me.lstN37_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN37_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN37_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN37_ID_1.ItemHeight = 12
        Me.lstN37_ID_1.Location = New System.Drawing.Point(102, 271)
        Me.lstN37_ID_1.Name = "lstN37_ID_1"
        Me.lstN37_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN37_ID_1.Size = New System.Drawing.Size(65, 16)
        Me.lstN37_ID_1.TabIndex = 442
        Me.lstN37_ID_1.Visible = False
        '
        'lstN37_ID_2
        '
        Me.lstN37_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN37_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN37_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN37_ID_2.ItemHeight = 12
        Me.lstN37_ID_2.Location = New System.Drawing.Point(104, 283)
        Me.lstN37_ID_2.Name = "lstN37_ID_2"
        Me.lstN37_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN37_ID_2.Size = New System.Drawing.Size(65, 16)
        Me.lstN37_ID_2.TabIndex = 442
        Me.lstN37_ID_2.Visible = False
        '
        'lstN37_ID_3
        '
        Me.lstN37_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN37_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN37_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN37_ID_3.ItemHeight = 12
        Me.lstN37_ID_3.Location = New System.Drawing.Point(104, 300)
        Me.lstN37_ID_3.Name = "lstN37_ID_3"
        Me.lstN37_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN37_ID_3.Size = New System.Drawing.Size(65, 16)
        Me.lstN37_ID_3.TabIndex = 442
        Me.lstN37_ID_3.Visible = False
        '
        'lstN37_ID_4
        '
        Me.lstN37_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN37_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN37_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN37_ID_4.ItemHeight = 12
        Me.lstN37_ID_4.Location = New System.Drawing.Point(104, 318)
        Me.lstN37_ID_4.Name = "lstN37_ID_4"
        Me.lstN37_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN37_ID_4.Size = New System.Drawing.Size(65, 16)
        Me.lstN37_ID_4.TabIndex = 442
        Me.lstN37_ID_4.Visible = False
        '
        'lstN37_ID_5
        '
        Me.lstN37_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN37_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN37_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN37_ID_5.ItemHeight = 12
        Me.lstN37_ID_5.Location = New System.Drawing.Point(104, 337)
        Me.lstN37_ID_5.Name = "lstN37_ID_5"
        Me.lstN37_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN37_ID_5.Size = New System.Drawing.Size(65, 16)
        Me.lstN37_ID_5.TabIndex = 442
        Me.lstN37_ID_5.Visible = False
        '
        'lstN37_ID_6
        '
        Me.lstN37_ID_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN37_ID_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN37_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN37_ID_6.ItemHeight = 12
        Me.lstN37_ID_6.Location = New System.Drawing.Point(104, 354)
        Me.lstN37_ID_6.Name = "lstN37_ID_6"
        Me.lstN37_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN37_ID_6.Size = New System.Drawing.Size(65, 16)
        Me.lstN37_ID_6.TabIndex = 442
        Me.lstN37_ID_6.Visible = False
        '
        'lstN37_ID_7
        '
        Me.lstN37_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN37_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN37_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN37_ID_7.ItemHeight = 12
        Me.lstN37_ID_7.Location = New System.Drawing.Point(102, 368)
        Me.lstN37_ID_7.Name = "lstN37_ID_7"
        Me.lstN37_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN37_ID_7.Size = New System.Drawing.Size(65, 16)
        Me.lstN37_ID_7.TabIndex = 442
        Me.lstN37_ID_7.Visible = False
        '
        'lstN37_0
        '
        Me.lstN37_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN37_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN37_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN37_0.ItemHeight = 12
        Me.lstN37_0.Location = New System.Drawing.Point(91, 261)
        Me.lstN37_0.Name = "lstN37_0"
        Me.lstN37_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN37_0.Size = New System.Drawing.Size(50, 16)
        Me.lstN37_0.TabIndex = 442
        Me.lstN37_0.Visible = False
        '
        'lstN37_1
        '
        Me.lstN37_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN37_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN37_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN37_1.ItemHeight = 12
        Me.lstN37_1.Location = New System.Drawing.Point(87, 274)
        Me.lstN37_1.Name = "lstN37_1"
        Me.lstN37_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN37_1.Size = New System.Drawing.Size(50, 16)
        Me.lstN37_1.TabIndex = 442
        Me.lstN37_1.Visible = False
        '
        'lstN37_2
        '
        Me.lstN37_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN37_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN37_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN37_2.ItemHeight = 12
        Me.lstN37_2.Location = New System.Drawing.Point(87, 288)
        Me.lstN37_2.Name = "lstN37_2"
        Me.lstN37_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN37_2.Size = New System.Drawing.Size(50, 16)
        Me.lstN37_2.TabIndex = 442
        Me.lstN37_2.Visible = False
        '
        'lstN37_3
        '
        Me.lstN37_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN37_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN37_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN37_3.ItemHeight = 12
        Me.lstN37_3.Location = New System.Drawing.Point(87, 303)
        Me.lstN37_3.Name = "lstN37_3"
        Me.lstN37_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN37_3.Size = New System.Drawing.Size(50, 16)
        Me.lstN37_3.TabIndex = 442
        Me.lstN37_3.Visible = False
        '
        'lstN37_4
        '
        Me.lstN37_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN37_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN37_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN37_4.ItemHeight = 12
        Me.lstN37_4.Location = New System.Drawing.Point(87, 318)
        Me.lstN37_4.Name = "lstN37_4"
        Me.lstN37_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN37_4.Size = New System.Drawing.Size(50, 16)
        Me.lstN37_4.TabIndex = 442
        Me.lstN37_4.Visible = False
        '
        'lstN37_5
        '
        Me.lstN37_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN37_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN37_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN37_5.ItemHeight = 12
        Me.lstN37_5.Location = New System.Drawing.Point(87, 335)
        Me.lstN37_5.Name = "lstN37_5"
        Me.lstN37_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN37_5.Size = New System.Drawing.Size(50, 16)
        Me.lstN37_5.TabIndex = 442
        Me.lstN37_5.Visible = False
        '
        'lstN37_6
        '
        Me.lstN37_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN37_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN37_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN37_6.ItemHeight = 12
        Me.lstN37_6.Location = New System.Drawing.Point(87, 354)
        Me.lstN37_6.Name = "lstN37_6"
        Me.lstN37_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN37_6.Size = New System.Drawing.Size(50, 16)
        Me.lstN37_6.TabIndex = 442
        Me.lstN37_6.Visible = False
        '
        'lstN37_7
        '
        Me.lstN37_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN37_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN37_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN37_7.ItemHeight = 12
        Me.lstN37_7.Location = New System.Drawing.Point(89, 370)
        Me.lstN37_7.Name = "lstN37_7"
        Me.lstN37_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN37_7.Size = New System.Drawing.Size(50, 16)
        Me.lstN37_7.TabIndex = 442
        Me.lstN37_7.Visible = False
        '
        'lstN38_ID_0
        '
        Me.lstN38_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN38_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN38_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN38_ID_0.ItemHeight = 12
        Me.lstN38_ID_0.Location = New System.Drawing.Point(104, 388)
        Me.lstN38_ID_0.Name = "lstN38_ID_0"
        Me.lstN38_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN38_ID_0.Size = New System.Drawing.Size(65, 16)
        Me.lstN38_ID_0.TabIndex = 442
        Me.lstN38_ID_0.Visible = False
        '
        'lstN38_ID_1
        '
        Me.lstN38_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN38_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN38_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN38_ID_1.ItemHeight = 12
        Me.lstN38_ID_1.Location = New System.Drawing.Point(104, 403)
        Me.lstN38_ID_1.Name = "lstN38_ID_1"
        Me.lstN38_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN38_ID_1.Size = New System.Drawing.Size(65, 16)
        Me.lstN38_ID_1.TabIndex = 442
        Me.lstN38_ID_1.Visible = False
        '
        'lstN38_ID_2
        '
        Me.lstN38_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN38_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN38_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN38_ID_2.ItemHeight = 12
        Me.lstN38_ID_2.Location = New System.Drawing.Point(104, 418)
        Me.lstN38_ID_2.Name = "lstN38_ID_2"
        Me.lstN38_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN38_ID_2.Size = New System.Drawing.Size(65, 16)
        Me.lstN38_ID_2.TabIndex = 442
        Me.lstN38_ID_2.Visible = False
        '
        'lstN38_ID_3
        '
        Me.lstN38_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN38_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN38_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN38_ID_3.ItemHeight = 12
        Me.lstN38_ID_3.Location = New System.Drawing.Point(104, 431)
        Me.lstN38_ID_3.Name = "lstN38_ID_3"
        Me.lstN38_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN38_ID_3.Size = New System.Drawing.Size(65, 16)
        Me.lstN38_ID_3.TabIndex = 442
        Me.lstN38_ID_3.Visible = False
        '
        'lstN38_ID_4
        '
        Me.lstN38_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN38_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN38_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN38_ID_4.ItemHeight = 12
        Me.lstN38_ID_4.Location = New System.Drawing.Point(104, 448)
        Me.lstN38_ID_4.Name = "lstN38_ID_4"
        Me.lstN38_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN38_ID_4.Size = New System.Drawing.Size(65, 16)
        Me.lstN38_ID_4.TabIndex = 442
        Me.lstN38_ID_4.Visible = False
        '
        'lstN38_ID_5
        '
        Me.lstN38_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN38_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN38_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN38_ID_5.ItemHeight = 12
        Me.lstN38_ID_5.Location = New System.Drawing.Point(104, 465)
        Me.lstN38_ID_5.Name = "lstN38_ID_5"
        Me.lstN38_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN38_ID_5.Size = New System.Drawing.Size(65, 16)
        Me.lstN38_ID_5.TabIndex = 442
        Me.lstN38_ID_5.Visible = False
        '
        'lstN38_ID_6
        '
        Me.lstN38_ID_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN38_ID_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN38_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN38_ID_6.ItemHeight = 12
        Me.lstN38_ID_6.Location = New System.Drawing.Point(104, 481)
        Me.lstN38_ID_6.Name = "lstN38_ID_6"
        Me.lstN38_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN38_ID_6.Size = New System.Drawing.Size(65, 16)
        Me.lstN38_ID_6.TabIndex = 442
        Me.lstN38_ID_6.Visible = False
        '
        'lstN38_ID_7
        '
        Me.lstN38_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN38_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN38_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN38_ID_7.ItemHeight = 12
        Me.lstN38_ID_7.Location = New System.Drawing.Point(104, 496)
        Me.lstN38_ID_7.Name = "lstN38_ID_7"
        Me.lstN38_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN38_ID_7.Size = New System.Drawing.Size(65, 16)
        Me.lstN38_ID_7.TabIndex = 442
        Me.lstN38_ID_7.Visible = False
        '
        'lstN38_0
        '
        Me.lstN38_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN38_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN38_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN38_0.ItemHeight = 12
        Me.lstN38_0.Location = New System.Drawing.Point(87, 388)
        Me.lstN38_0.Name = "lstN38_0"
        Me.lstN38_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN38_0.Size = New System.Drawing.Size(50, 16)
        Me.lstN38_0.TabIndex = 442
        Me.lstN38_0.Visible = False
        '
        'lstN38_1
        '
        Me.lstN38_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN38_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN38_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN38_1.ItemHeight = 12
        Me.lstN38_1.Location = New System.Drawing.Point(89, 405)
        Me.lstN38_1.Name = "lstN38_1"
        Me.lstN38_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN38_1.Size = New System.Drawing.Size(50, 16)
        Me.lstN38_1.TabIndex = 442
        Me.lstN38_1.Visible = False
        '
        'lstN38_2
        '
        Me.lstN38_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN38_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN38_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN38_2.ItemHeight = 12
        Me.lstN38_2.Location = New System.Drawing.Point(89, 420)
        Me.lstN38_2.Name = "lstN38_2"
        Me.lstN38_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN38_2.Size = New System.Drawing.Size(50, 16)
        Me.lstN38_2.TabIndex = 442
        Me.lstN38_2.Visible = False
        '
        'lstN38_3
        '
        Me.lstN38_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN38_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN38_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN38_3.ItemHeight = 12
        Me.lstN38_3.Location = New System.Drawing.Point(87, 435)
        Me.lstN38_3.Name = "lstN38_3"
        Me.lstN38_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN38_3.Size = New System.Drawing.Size(50, 16)
        Me.lstN38_3.TabIndex = 442
        Me.lstN38_3.Visible = False
        '
        'lstN38_4
        '
        Me.lstN38_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN38_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN38_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN38_4.ItemHeight = 12
        Me.lstN38_4.Location = New System.Drawing.Point(89, 449)
        Me.lstN38_4.Name = "lstN38_4"
        Me.lstN38_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN38_4.Size = New System.Drawing.Size(50, 16)
        Me.lstN38_4.TabIndex = 442
        Me.lstN38_4.Visible = False
        '
        'lstN38_5
        '
        Me.lstN38_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN38_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN38_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN38_5.ItemHeight = 12
        Me.lstN38_5.Location = New System.Drawing.Point(89, 463)
        Me.lstN38_5.Name = "lstN38_5"
        Me.lstN38_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN38_5.Size = New System.Drawing.Size(50, 16)
        Me.lstN38_5.TabIndex = 442
        Me.lstN38_5.Visible = False
        '
        'lstN38_6
        '
        Me.lstN38_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN38_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN38_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN38_6.ItemHeight = 12
        Me.lstN38_6.Location = New System.Drawing.Point(89, 481)
        Me.lstN38_6.Name = "lstN38_6"
        Me.lstN38_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN38_6.Size = New System.Drawing.Size(50, 16)
        Me.lstN38_6.TabIndex = 442
        Me.lstN38_6.Visible = False
        '
        'lstN38_7
        '
        Me.lstN38_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN38_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN38_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN38_7.ItemHeight = 12
        Me.lstN38_7.Location = New System.Drawing.Point(89, 496)
        Me.lstN38_7.Name = "lstN38_7"
        Me.lstN38_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN38_7.Size = New System.Drawing.Size(50, 16)
        Me.lstN38_7.TabIndex = 442
        Me.lstN38_7.Visible = False
        '
        'lstN39_ID_0
        '
        Me.lstN39_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN39_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN39_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN39_ID_0.ItemHeight = 12
        Me.lstN39_ID_0.Location = New System.Drawing.Point(195, 8)
        Me.lstN39_ID_0.Name = "lstN39_ID_0"
        Me.lstN39_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN39_ID_0.Size = New System.Drawing.Size(65, 16)
        Me.lstN39_ID_0.TabIndex = 442
        Me.lstN39_ID_0.Visible = False
        '
        'lstN39_ID_1
        '
        Me.lstN39_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN39_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN39_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN39_ID_1.ItemHeight = 12
        Me.lstN39_ID_1.Location = New System.Drawing.Point(195, 23)
        Me.lstN39_ID_1.Name = "lstN39_ID_1"
        Me.lstN39_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN39_ID_1.Size = New System.Drawing.Size(65, 16)
        Me.lstN39_ID_1.TabIndex = 442
        Me.lstN39_ID_1.Visible = False
        '
        'lstN39_ID_2
        '
        Me.lstN39_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN39_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN39_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN39_ID_2.ItemHeight = 12
        Me.lstN39_ID_2.Location = New System.Drawing.Point(195, 37)
        Me.lstN39_ID_2.Name = "lstN39_ID_2"
        Me.lstN39_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN39_ID_2.Size = New System.Drawing.Size(65, 16)
        Me.lstN39_ID_2.TabIndex = 442
        Me.lstN39_ID_2.Visible = False
        '
        'lstN39_ID_3
        '
        Me.lstN39_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN39_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN39_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN39_ID_3.ItemHeight = 12
        Me.lstN39_ID_3.Location = New System.Drawing.Point(195, 52)
        Me.lstN39_ID_3.Name = "lstN39_ID_3"
        Me.lstN39_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN39_ID_3.Size = New System.Drawing.Size(65, 16)
        Me.lstN39_ID_3.TabIndex = 442
        Me.lstN39_ID_3.Visible = False
        '
        'lstN39_ID_4
        '
        Me.lstN39_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN39_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN39_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN39_ID_4.ItemHeight = 12
        Me.lstN39_ID_4.Location = New System.Drawing.Point(195, 68)
        Me.lstN39_ID_4.Name = "lstN39_ID_4"
        Me.lstN39_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN39_ID_4.Size = New System.Drawing.Size(65, 16)
        Me.lstN39_ID_4.TabIndex = 442
        Me.lstN39_ID_4.Visible = False
        '
        'lstN39_ID_5
        '
        Me.lstN39_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN39_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN39_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN39_ID_5.ItemHeight = 12
        Me.lstN39_ID_5.Location = New System.Drawing.Point(195, 85)
        Me.lstN39_ID_5.Name = "lstN39_ID_5"
        Me.lstN39_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN39_ID_5.Size = New System.Drawing.Size(65, 16)
        Me.lstN39_ID_5.TabIndex = 442
        Me.lstN39_ID_5.Visible = False
        '
        'lstN39_ID_6
        '
        Me.lstN39_ID_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN39_ID_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN39_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN39_ID_6.ItemHeight = 12
        Me.lstN39_ID_6.Location = New System.Drawing.Point(195, 99)
        Me.lstN39_ID_6.Name = "lstN39_ID_6"
        Me.lstN39_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN39_ID_6.Size = New System.Drawing.Size(65, 16)
        Me.lstN39_ID_6.TabIndex = 442
        Me.lstN39_ID_6.Visible = False
        '
        'lstN39_ID_7
        '
        Me.lstN39_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN39_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN39_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN39_ID_7.ItemHeight = 12
        Me.lstN39_ID_7.Location = New System.Drawing.Point(195, 115)
        Me.lstN39_ID_7.Name = "lstN39_ID_7"
        Me.lstN39_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN39_ID_7.Size = New System.Drawing.Size(65, 16)
        Me.lstN39_ID_7.TabIndex = 442
        Me.lstN39_ID_7.Visible = False
        '
        'lstN39_0
        '
        Me.lstN39_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN39_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN39_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN39_0.ItemHeight = 12
        Me.lstN39_0.Location = New System.Drawing.Point(181, 8)
        Me.lstN39_0.Name = "lstN39_0"
        Me.lstN39_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN39_0.Size = New System.Drawing.Size(50, 16)
        Me.lstN39_0.TabIndex = 442
        Me.lstN39_0.Visible = False
        '
        'lstN39_1
        '
        Me.lstN39_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN39_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN39_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN39_1.ItemHeight = 12
        Me.lstN39_1.Location = New System.Drawing.Point(181, 21)
        Me.lstN39_1.Name = "lstN39_1"
        Me.lstN39_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN39_1.Size = New System.Drawing.Size(50, 16)
        Me.lstN39_1.TabIndex = 442
        Me.lstN39_1.Visible = False
        '
        'lstN39_2
        '
        Me.lstN39_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN39_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN39_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN39_2.ItemHeight = 12
        Me.lstN39_2.Location = New System.Drawing.Point(181, 37)
        Me.lstN39_2.Name = "lstN39_2"
        Me.lstN39_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN39_2.Size = New System.Drawing.Size(50, 16)
        Me.lstN39_2.TabIndex = 442
        Me.lstN39_2.Visible = False
        '
        'lstN39_3
        '
        Me.lstN39_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN39_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN39_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN39_3.ItemHeight = 12
        Me.lstN39_3.Location = New System.Drawing.Point(181, 51)
        Me.lstN39_3.Name = "lstN39_3"
        Me.lstN39_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN39_3.Size = New System.Drawing.Size(50, 16)
        Me.lstN39_3.TabIndex = 442
        Me.lstN39_3.Visible = False
        '
        'lstN39_4
        '
        Me.lstN39_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN39_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN39_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN39_4.ItemHeight = 12
        Me.lstN39_4.Location = New System.Drawing.Point(179, 68)
        Me.lstN39_4.Name = "lstN39_4"
        Me.lstN39_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN39_4.Size = New System.Drawing.Size(50, 16)
        Me.lstN39_4.TabIndex = 442
        Me.lstN39_4.Visible = False
        '
        'lstN40_ID_7
        '
        Me.lstN40_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN40_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN40_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN40_ID_7.ItemHeight = 12
        Me.lstN40_ID_7.Location = New System.Drawing.Point(192, 244)
        Me.lstN40_ID_7.Name = "lstN40_ID_7"
        Me.lstN40_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN40_ID_7.Size = New System.Drawing.Size(65, 16)
        Me.lstN40_ID_7.TabIndex = 442
        Me.lstN40_ID_7.Visible = False
        '
        'lstN40_0
        '
        Me.lstN40_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN40_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN40_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN40_0.ItemHeight = 12
        Me.lstN40_0.Location = New System.Drawing.Point(178, 133)
        Me.lstN40_0.Name = "lstN40_0"
        Me.lstN40_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN40_0.Size = New System.Drawing.Size(50, 16)
        Me.lstN40_0.TabIndex = 442
        Me.lstN40_0.Visible = False
        '
        'lstN39_5
        '
        Me.lstN39_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN39_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN39_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN39_5.ItemHeight = 12
        Me.lstN39_5.Location = New System.Drawing.Point(181, 82)
        Me.lstN39_5.Name = "lstN39_5"
        Me.lstN39_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN39_5.Size = New System.Drawing.Size(50, 16)
        Me.lstN39_5.TabIndex = 442
        Me.lstN39_5.Visible = False
        '
        'lstN39_6
        '
        Me.lstN39_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN39_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN39_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN39_6.ItemHeight = 12
        Me.lstN39_6.Location = New System.Drawing.Point(179, 97)
        Me.lstN39_6.Name = "lstN39_6"
        Me.lstN39_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN39_6.Size = New System.Drawing.Size(50, 16)
        Me.lstN39_6.TabIndex = 442
        Me.lstN39_6.Visible = False
        '
        'lstN39_7
        '
        Me.lstN39_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN39_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN39_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN39_7.ItemHeight = 12
        Me.lstN39_7.Location = New System.Drawing.Point(179, 114)
        Me.lstN39_7.Name = "lstN39_7"
        Me.lstN39_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN39_7.Size = New System.Drawing.Size(50, 16)
        Me.lstN39_7.TabIndex = 442
        Me.lstN39_7.Visible = False
        '
        'lstN40_ID_0
        '
        Me.lstN40_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN40_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN40_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN40_ID_0.ItemHeight = 12
        Me.lstN40_ID_0.Location = New System.Drawing.Point(192, 137)
        Me.lstN40_ID_0.Name = "lstN40_ID_0"
        Me.lstN40_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN40_ID_0.Size = New System.Drawing.Size(65, 16)
        Me.lstN40_ID_0.TabIndex = 442
        Me.lstN40_ID_0.Visible = False
        '
        'lstN40_ID_1
        '
        Me.lstN40_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN40_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN40_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN40_ID_1.ItemHeight = 12
        Me.lstN40_ID_1.Location = New System.Drawing.Point(192, 151)
        Me.lstN40_ID_1.Name = "lstN40_ID_1"
        Me.lstN40_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN40_ID_1.Size = New System.Drawing.Size(65, 16)
        Me.lstN40_ID_1.TabIndex = 442
        Me.lstN40_ID_1.Visible = False
        '
        'lstN40_ID_2
        '
        Me.lstN40_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN40_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN40_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN40_ID_2.ItemHeight = 12
        Me.lstN40_ID_2.Location = New System.Drawing.Point(192, 166)
        Me.lstN40_ID_2.Name = "lstN40_ID_2"
        Me.lstN40_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN40_ID_2.Size = New System.Drawing.Size(65, 16)
        Me.lstN40_ID_2.TabIndex = 442
        Me.lstN40_ID_2.Visible = False
        '
        'lstN40_ID_3
        '
        Me.lstN40_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN40_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN40_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN40_ID_3.ItemHeight = 12
        Me.lstN40_ID_3.Location = New System.Drawing.Point(192, 181)
        Me.lstN40_ID_3.Name = "lstN40_ID_3"
        Me.lstN40_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN40_ID_3.Size = New System.Drawing.Size(65, 16)
        Me.lstN40_ID_3.TabIndex = 442
        Me.lstN40_ID_3.Visible = False
        '
        'lstN40_ID_4
        '
        Me.lstN40_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN40_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN40_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN40_ID_4.ItemHeight = 12
        Me.lstN40_ID_4.Location = New System.Drawing.Point(192, 197)
        Me.lstN40_ID_4.Name = "lstN40_ID_4"
        Me.lstN40_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN40_ID_4.Size = New System.Drawing.Size(65, 16)
        Me.lstN40_ID_4.TabIndex = 442
        Me.lstN40_ID_4.Visible = False
        '
        'lstN40_ID_5
        '
        Me.lstN40_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN40_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN40_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN40_ID_5.ItemHeight = 12
        Me.lstN40_ID_5.Location = New System.Drawing.Point(192, 211)
        Me.lstN40_ID_5.Name = "lstN40_ID_5"
        Me.lstN40_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN40_ID_5.Size = New System.Drawing.Size(65, 16)
        Me.lstN40_ID_5.TabIndex = 442
        Me.lstN40_ID_5.Visible = False
        '
        'lstN40_ID_6
        '
        Me.lstN40_ID_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN40_ID_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN40_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN40_ID_6.ItemHeight = 12
        Me.lstN40_ID_6.Location = New System.Drawing.Point(192, 229)
        Me.lstN40_ID_6.Name = "lstN40_ID_6"
        Me.lstN40_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN40_ID_6.Size = New System.Drawing.Size(65, 16)
        Me.lstN40_ID_6.TabIndex = 442
        Me.lstN40_ID_6.Visible = False
        '
        'lstN40_1
        '
        Me.lstN40_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN40_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN40_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN40_1.ItemHeight = 12
        Me.lstN40_1.Location = New System.Drawing.Point(180, 145)
        Me.lstN40_1.Name = "lstN40_1"
        Me.lstN40_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN40_1.Size = New System.Drawing.Size(50, 16)
        Me.lstN40_1.TabIndex = 442
        Me.lstN40_1.Visible = False
        '
        'lstN40_2
        '
        Me.lstN40_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN40_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN40_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN40_2.ItemHeight = 12
        Me.lstN40_2.Location = New System.Drawing.Point(178, 160)
        Me.lstN40_2.Name = "lstN40_2"
        Me.lstN40_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN40_2.Size = New System.Drawing.Size(50, 16)
        Me.lstN40_2.TabIndex = 442
        Me.lstN40_2.Visible = False
        '
        'lstN40_3
        '
        Me.lstN40_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN40_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN40_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN40_3.ItemHeight = 12
        Me.lstN40_3.Location = New System.Drawing.Point(178, 177)
        Me.lstN40_3.Name = "lstN40_3"
        Me.lstN40_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN40_3.Size = New System.Drawing.Size(50, 16)
        Me.lstN40_3.TabIndex = 442
        Me.lstN40_3.Visible = False
        '
        'lstN40_4
        '
        Me.lstN40_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN40_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN40_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN40_4.ItemHeight = 12
        Me.lstN40_4.Location = New System.Drawing.Point(178, 194)
        Me.lstN40_4.Name = "lstN40_4"
        Me.lstN40_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN40_4.Size = New System.Drawing.Size(50, 16)
        Me.lstN40_4.TabIndex = 442
        Me.lstN40_4.Visible = False
        '
        'lstN40_5
        '
        Me.lstN40_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN40_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN40_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN40_5.ItemHeight = 12
        Me.lstN40_5.Location = New System.Drawing.Point(178, 211)
        Me.lstN40_5.Name = "lstN40_5"
        Me.lstN40_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN40_5.Size = New System.Drawing.Size(50, 16)
        Me.lstN40_5.TabIndex = 442
        Me.lstN40_5.Visible = False
        '
        'lstN40_6
        '
        Me.lstN40_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN40_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN40_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN40_6.ItemHeight = 12
        Me.lstN40_6.Location = New System.Drawing.Point(178, 228)
        Me.lstN40_6.Name = "lstN40_6"
        Me.lstN40_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN40_6.Size = New System.Drawing.Size(50, 16)
        Me.lstN40_6.TabIndex = 442
        Me.lstN40_6.Visible = False
        '
        'lstN40_7
        '
        Me.lstN40_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN40_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN40_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN40_7.ItemHeight = 12
        Me.lstN40_7.Location = New System.Drawing.Point(178, 244)
        Me.lstN40_7.Name = "lstN40_7"
        Me.lstN40_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN40_7.Size = New System.Drawing.Size(50, 16)
        Me.lstN40_7.TabIndex = 442
        Me.lstN40_7.Visible = False
        '
        'lstN41_ID_0
        '
        Me.lstN41_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN41_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN41_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN41_ID_0.ItemHeight = 12
        Me.lstN41_ID_0.Location = New System.Drawing.Point(192, 266)
        Me.lstN41_ID_0.Name = "lstN41_ID_0"
        Me.lstN41_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN41_ID_0.Size = New System.Drawing.Size(65, 16)
        Me.lstN41_ID_0.TabIndex = 442
        Me.lstN41_ID_0.Visible = False
        '
        'lstN41_ID_1
        '
        Me.lstN41_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN41_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN41_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN41_ID_1.ItemHeight = 12
        Me.lstN41_ID_1.Location = New System.Drawing.Point(192, 280)
        Me.lstN41_ID_1.Name = "lstN41_ID_1"
        Me.lstN41_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN41_ID_1.Size = New System.Drawing.Size(65, 16)
        Me.lstN41_ID_1.TabIndex = 442
        Me.lstN41_ID_1.Visible = False
        '
        'lstN41_ID_2
        '
        Me.lstN41_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN41_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN41_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN41_ID_2.ItemHeight = 12
        Me.lstN41_ID_2.Location = New System.Drawing.Point(194, 291)
        Me.lstN41_ID_2.Name = "lstN41_ID_2"
        Me.lstN41_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN41_ID_2.Size = New System.Drawing.Size(65, 16)
        Me.lstN41_ID_2.TabIndex = 442
        Me.lstN41_ID_2.Visible = False
        '
        'lstN41_ID_3
        '
        Me.lstN41_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN41_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN41_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN41_ID_3.ItemHeight = 12
        Me.lstN41_ID_3.Location = New System.Drawing.Point(192, 305)
        Me.lstN41_ID_3.Name = "lstN41_ID_3"
        Me.lstN41_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN41_ID_3.Size = New System.Drawing.Size(65, 16)
        Me.lstN41_ID_3.TabIndex = 442
        Me.lstN41_ID_3.Visible = False
        '
        'lstN41_ID_4
        '
        Me.lstN41_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN41_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN41_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN41_ID_4.ItemHeight = 12
        Me.lstN41_ID_4.Location = New System.Drawing.Point(192, 321)
        Me.lstN41_ID_4.Name = "lstN41_ID_4"
        Me.lstN41_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN41_ID_4.Size = New System.Drawing.Size(65, 16)
        Me.lstN41_ID_4.TabIndex = 442
        Me.lstN41_ID_4.Visible = False
        '
        'lstN41_ID_5
        '
        Me.lstN41_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN41_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN41_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN41_ID_5.ItemHeight = 12
        Me.lstN41_ID_5.Location = New System.Drawing.Point(192, 338)
        Me.lstN41_ID_5.Name = "lstN41_ID_5"
    End Sub
End Class
