Partial Class frmDuctMitu
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart15()
        '
        'lstS17_ID_0
        '
        Me.lstS17_ID_0.Name = "lstS17_ID_0"
        Me.lstS17_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS17_ID_0.Size = New System.Drawing.Size(65, 16)
        Me.lstS17_ID_0.TabIndex = 353
        Me.lstS17_ID_0.Visible = False
        '
        'lstS17_ID_1
        '
        Me.lstS17_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstS17_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS17_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS17_ID_1.ItemHeight = 12
        Me.lstS17_ID_1.Location = New System.Drawing.Point(32, 155)
        Me.lstS17_ID_1.Name = "lstS17_ID_1"
        Me.lstS17_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS17_ID_1.Size = New System.Drawing.Size(65, 16)
        Me.lstS17_ID_1.TabIndex = 354
        Me.lstS17_ID_1.Visible = False
        '
        'lstS16_ID_0
        '
        Me.lstS16_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstS16_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstS16_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstS16_ID_0.ItemHeight = 12
        Me.lstS16_ID_0.Location = New System.Drawing.Point(25, 8)
        Me.lstS16_ID_0.Name = "lstS16_ID_0"
        Me.lstS16_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstS16_ID_0.Size = New System.Drawing.Size(65, 16)
        Me.lstS16_ID_0.TabIndex = 349
        Me.lstS16_ID_0.Visible = False
        '
        'Pan_N2
        '
        Me.Pan_N2.Controls.Add(Me.lstN46_ID_0)
        Me.Pan_N2.Controls.Add(Me.lstN46_ID_1)
        Me.Pan_N2.Controls.Add(Me.lstN46_ID_2)
        Me.Pan_N2.Controls.Add(Me.lstN46_ID_3)
        Me.Pan_N2.Controls.Add(Me.lstN46_ID_4)
        Me.Pan_N2.Controls.Add(Me.lstN46_ID_5)
        Me.Pan_N2.Controls.Add(Me.lstN46_ID_6)
        Me.Pan_N2.Controls.Add(Me.lstN46_ID_7)
        Me.Pan_N2.Controls.Add(Me.lstN46_0)
        Me.Pan_N2.Controls.Add(Me.lstN46_1)
        Me.Pan_N2.Controls.Add(Me.lstN46_2)
        Me.Pan_N2.Controls.Add(Me.lstN46_3)
        Me.Pan_N2.Controls.Add(Me.lstN46_4)
        Me.Pan_N2.Controls.Add(Me.lstN46_5)
        Me.Pan_N2.Controls.Add(Me.lstN46_6)
        Me.Pan_N2.Controls.Add(Me.lstN46_7)
        Me.Pan_N2.Controls.Add(Me.lstN45_ID_0)
        Me.Pan_N2.Controls.Add(Me.lstN45_ID_1)
        Me.Pan_N2.Controls.Add(Me.lstN45_ID_2)
        Me.Pan_N2.Controls.Add(Me.lstN45_ID_3)
        Me.Pan_N2.Controls.Add(Me.lstN45_ID_4)
        Me.Pan_N2.Controls.Add(Me.lstN45_ID_5)
        Me.Pan_N2.Controls.Add(Me.lstN45_ID_6)
        Me.Pan_N2.Controls.Add(Me.lstN45_ID_7)
        Me.Pan_N2.Controls.Add(Me.lstN45_0)
        Me.Pan_N2.Controls.Add(Me.lstN45_1)
        Me.Pan_N2.Controls.Add(Me.lstN45_2)
        Me.Pan_N2.Controls.Add(Me.lstN45_3)
        Me.Pan_N2.Controls.Add(Me.lstN45_4)
        Me.Pan_N2.Controls.Add(Me.lstN45_5)
        Me.Pan_N2.Controls.Add(Me.lstN45_6)
        Me.Pan_N2.Controls.Add(Me.lstN45_7)
        Me.Pan_N2.Controls.Add(Me.lstN44_ID_0)
        Me.Pan_N2.Controls.Add(Me.lstN44_ID_1)
        Me.Pan_N2.Controls.Add(Me.lstN44_ID_2)
        Me.Pan_N2.Controls.Add(Me.lstN44_ID_3)
        Me.Pan_N2.Controls.Add(Me.lstN44_ID_4)
        Me.Pan_N2.Controls.Add(Me.lstN44_ID_5)
        Me.Pan_N2.Controls.Add(Me.lstN44_ID_6)
        Me.Pan_N2.Controls.Add(Me.lstN44_ID_7)
        Me.Pan_N2.Controls.Add(Me.lstN44_0)
        Me.Pan_N2.Controls.Add(Me.lstN44_1)
        Me.Pan_N2.Controls.Add(Me.lstN44_2)
        Me.Pan_N2.Controls.Add(Me.lstN44_3)
        Me.Pan_N2.Controls.Add(Me.lstN44_4)
        Me.Pan_N2.Controls.Add(Me.lstN44_5)
        Me.Pan_N2.Controls.Add(Me.lstN44_6)
        Me.Pan_N2.Controls.Add(Me.lstN44_7)
        Me.Pan_N2.Controls.Add(Me.lstN50_ID_0)
        Me.Pan_N2.Controls.Add(Me.lstN50_ID_1)
        Me.Pan_N2.Controls.Add(Me.lstN50_ID_2)
        Me.Pan_N2.Controls.Add(Me.lstN50_ID_3)
        Me.Pan_N2.Controls.Add(Me.lstN50_ID_4)
        Me.Pan_N2.Controls.Add(Me.lstN50_ID_5)
        Me.Pan_N2.Controls.Add(Me.lstN50_ID_6)
        Me.Pan_N2.Controls.Add(Me.lstN50_ID_7)
        Me.Pan_N2.Controls.Add(Me.lstN50_0)
        Me.Pan_N2.Controls.Add(Me.lstN50_1)
        Me.Pan_N2.Controls.Add(Me.lstN50_2)
        Me.Pan_N2.Controls.Add(Me.lstN50_3)
        Me.Pan_N2.Controls.Add(Me.lstN50_4)
        Me.Pan_N2.Controls.Add(Me.lstN50_5)
        Me.Pan_N2.Controls.Add(Me.lstN50_6)
        Me.Pan_N2.Controls.Add(Me.lstN50_7)
        Me.Pan_N2.Controls.Add(Me.lstN43_ID_0)
        Me.Pan_N2.Controls.Add(Me.lstN43_ID_1)
        Me.Pan_N2.Controls.Add(Me.lstN43_ID_2)
        Me.Pan_N2.Controls.Add(Me.lstN43_ID_3)
        Me.Pan_N2.Controls.Add(Me.lstN43_ID_4)
        Me.Pan_N2.Controls.Add(Me.lstN43_ID_5)
        Me.Pan_N2.Controls.Add(Me.lstN43_ID_6)
        Me.Pan_N2.Controls.Add(Me.lstN43_ID_7)
        Me.Pan_N2.Controls.Add(Me.lstN43_0)
        Me.Pan_N2.Controls.Add(Me.lstN43_1)
        Me.Pan_N2.Controls.Add(Me.lstN43_2)
        Me.Pan_N2.Controls.Add(Me.lstN43_3)
        Me.Pan_N2.Controls.Add(Me.lstN43_4)
        Me.Pan_N2.Controls.Add(Me.lstN43_5)
        Me.Pan_N2.Controls.Add(Me.lstN43_6)
        Me.Pan_N2.Controls.Add(Me.lstN43_7)
        Me.Pan_N2.Controls.Add(Me.lstN31_5)
        Me.Pan_N2.Controls.Add(Me.lstN36_ID_0)
        Me.Pan_N2.Controls.Add(Me.lstN36_ID_1)
        Me.Pan_N2.Controls.Add(Me.lstN36_ID_2)
        Me.Pan_N2.Controls.Add(Me.lstN36_ID_3)
        Me.Pan_N2.Controls.Add(Me.lstN36_ID_4)
        Me.Pan_N2.Controls.Add(Me.lstN36_ID_5)
        Me.Pan_N2.Controls.Add(Me.lstN36_ID_6)
        Me.Pan_N2.Controls.Add(Me.lstN36_ID_7)
        Me.Pan_N2.Controls.Add(Me.lstN36_0)
        Me.Pan_N2.Controls.Add(Me.lstN36_1)
        Me.Pan_N2.Controls.Add(Me.lstN36_2)
        Me.Pan_N2.Controls.Add(Me.lstN36_3)
        Me.Pan_N2.Controls.Add(Me.lstN36_4)
        Me.Pan_N2.Controls.Add(Me.lstN36_5)
        Me.Pan_N2.Controls.Add(Me.lstN36_6)
        Me.Pan_N2.Controls.Add(Me.lstN36_7)
        Me.Pan_N2.Controls.Add(Me.lstN37_ID_0)
        Me.Pan_N2.Controls.Add(Me.lstN37_ID_1)
        Me.Pan_N2.Controls.Add(Me.lstN37_ID_2)
        Me.Pan_N2.Controls.Add(Me.lstN37_ID_3)
        Me.Pan_N2.Controls.Add(Me.lstN37_ID_4)
        Me.Pan_N2.Controls.Add(Me.lstN37_ID_5)
        Me.Pan_N2.Controls.Add(Me.lstN37_ID_6)
        Me.Pan_N2.Controls.Add(Me.lstN37_ID_7)
        Me.Pan_N2.Controls.Add(Me.lstN37_0)
        Me.Pan_N2.Controls.Add(Me.lstN37_1)
        Me.Pan_N2.Controls.Add(Me.lstN37_2)
        Me.Pan_N2.Controls.Add(Me.lstN37_3)
        Me.Pan_N2.Controls.Add(Me.lstN37_4)
        Me.Pan_N2.Controls.Add(Me.lstN37_5)
        Me.Pan_N2.Controls.Add(Me.lstN37_6)
        Me.Pan_N2.Controls.Add(Me.lstN37_7)
        Me.Pan_N2.Controls.Add(Me.lstN38_ID_0)
        Me.Pan_N2.Controls.Add(Me.lstN38_ID_1)
        Me.Pan_N2.Controls.Add(Me.lstN38_ID_2)
        Me.Pan_N2.Controls.Add(Me.lstN38_ID_3)
        Me.Pan_N2.Controls.Add(Me.lstN38_ID_4)
        Me.Pan_N2.Controls.Add(Me.lstN38_ID_5)
        Me.Pan_N2.Controls.Add(Me.lstN38_ID_6)
        Me.Pan_N2.Controls.Add(Me.lstN38_ID_7)
        Me.Pan_N2.Controls.Add(Me.lstN38_0)
        Me.Pan_N2.Controls.Add(Me.lstN38_1)
        Me.Pan_N2.Controls.Add(Me.lstN38_2)
        Me.Pan_N2.Controls.Add(Me.lstN38_3)
        Me.Pan_N2.Controls.Add(Me.lstN38_4)
        Me.Pan_N2.Controls.Add(Me.lstN38_5)
        Me.Pan_N2.Controls.Add(Me.lstN38_6)
        Me.Pan_N2.Controls.Add(Me.lstN38_7)
        Me.Pan_N2.Controls.Add(Me.lstN39_ID_0)
        Me.Pan_N2.Controls.Add(Me.lstN39_ID_1)
        Me.Pan_N2.Controls.Add(Me.lstN39_ID_2)
        Me.Pan_N2.Controls.Add(Me.lstN39_ID_3)
        Me.Pan_N2.Controls.Add(Me.lstN39_ID_4)
        Me.Pan_N2.Controls.Add(Me.lstN39_ID_5)
        Me.Pan_N2.Controls.Add(Me.lstN39_ID_6)
        Me.Pan_N2.Controls.Add(Me.lstN39_ID_7)
        Me.Pan_N2.Controls.Add(Me.lstN39_0)
        Me.Pan_N2.Controls.Add(Me.lstN39_1)
        Me.Pan_N2.Controls.Add(Me.lstN39_2)
        Me.Pan_N2.Controls.Add(Me.lstN39_3)
        Me.Pan_N2.Controls.Add(Me.lstN39_4)
        Me.Pan_N2.Controls.Add(Me.lstN40_ID_7)
        Me.Pan_N2.Controls.Add(Me.lstN40_0)
        Me.Pan_N2.Controls.Add(Me.lstN39_5)
        Me.Pan_N2.Controls.Add(Me.lstN39_6)
        Me.Pan_N2.Controls.Add(Me.lstN39_7)
        Me.Pan_N2.Controls.Add(Me.lstN40_ID_0)
        Me.Pan_N2.Controls.Add(Me.lstN40_ID_1)
        Me.Pan_N2.Controls.Add(Me.lstN40_ID_2)
        Me.Pan_N2.Controls.Add(Me.lstN40_ID_3)
        Me.Pan_N2.Controls.Add(Me.lstN40_ID_4)
        Me.Pan_N2.Controls.Add(Me.lstN40_ID_5)
        Me.Pan_N2.Controls.Add(Me.lstN40_ID_6)
        Me.Pan_N2.Controls.Add(Me.lstN40_1)
        Me.Pan_N2.Controls.Add(Me.lstN40_2)
        Me.Pan_N2.Controls.Add(Me.lstN40_3)
        Me.Pan_N2.Controls.Add(Me.lstN40_4)
        Me.Pan_N2.Controls.Add(Me.lstN40_5)
        Me.Pan_N2.Controls.Add(Me.lstN40_6)
        Me.Pan_N2.Controls.Add(Me.lstN40_7)
        Me.Pan_N2.Controls.Add(Me.lstN41_ID_0)
        Me.Pan_N2.Controls.Add(Me.lstN41_ID_1)
        Me.Pan_N2.Controls.Add(Me.lstN41_ID_2)
        Me.Pan_N2.Controls.Add(Me.lstN41_ID_3)
        Me.Pan_N2.Controls.Add(Me.lstN41_ID_4)
        Me.Pan_N2.Controls.Add(Me.lstN41_ID_5)
        Me.Pan_N2.Controls.Add(Me.lstN41_ID_6)
        Me.Pan_N2.Controls.Add(Me.lstN41_ID_7)
        Me.Pan_N2.Controls.Add(Me.lstN41_0)
        Me.Pan_N2.Controls.Add(Me.lstN41_1)
        Me.Pan_N2.Controls.Add(Me.lstN41_2)
        Me.Pan_N2.Controls.Add(Me.lstN41_3)
        Me.Pan_N2.Controls.Add(Me.lstN41_4)
        Me.Pan_N2.Controls.Add(Me.lstN41_5)
        Me.Pan_N2.Controls.Add(Me.lstN41_6)
        Me.Pan_N2.Controls.Add(Me.lstN41_7)
        Me.Pan_N2.Controls.Add(Me.lstN42_ID_0)
        Me.Pan_N2.Controls.Add(Me.lstN42_ID_1)
        Me.Pan_N2.Controls.Add(Me.lstN42_ID_2)
        Me.Pan_N2.Controls.Add(Me.lstN42_ID_3)
        Me.Pan_N2.Controls.Add(Me.lstN42_ID_4)
        Me.Pan_N2.Controls.Add(Me.lstN42_ID_5)
        Me.Pan_N2.Controls.Add(Me.lstN42_ID_6)
        Me.Pan_N2.Controls.Add(Me.lstN42_ID_7)
        Me.Pan_N2.Controls.Add(Me.lstN42_0)
        Me.Pan_N2.Controls.Add(Me.lstN42_1)
        Me.Pan_N2.Controls.Add(Me.lstN42_2)
        Me.Pan_N2.Controls.Add(Me.lstN42_3)
        Me.Pan_N2.Controls.Add(Me.lstN42_4)
        Me.Pan_N2.Controls.Add(Me.lstN42_5)
        Me.Pan_N2.Controls.Add(Me.lstN42_6)
        Me.Pan_N2.Controls.Add(Me.lstN42_7)
        Me.Pan_N2.Controls.Add(Me.lstN47_ID_0)
        Me.Pan_N2.Controls.Add(Me.lstN47_ID_1)
        Me.Pan_N2.Controls.Add(Me.lstN47_ID_2)
        Me.Pan_N2.Controls.Add(Me.lstN47_ID_3)
        Me.Pan_N2.Controls.Add(Me.lstN47_ID_4)
        Me.Pan_N2.Controls.Add(Me.lstN47_ID_5)
        Me.Pan_N2.Controls.Add(Me.lstN47_ID_6)
        Me.Pan_N2.Controls.Add(Me.lstN47_ID_7)
        Me.Pan_N2.Controls.Add(Me.lstN47_0)
        Me.Pan_N2.Controls.Add(Me.lstN47_1)
        Me.Pan_N2.Controls.Add(Me.lstN47_2)
        Me.Pan_N2.Controls.Add(Me.lstN47_3)
        Me.Pan_N2.Controls.Add(Me.lstN47_4)
        Me.Pan_N2.Controls.Add(Me.lstN47_5)
        Me.Pan_N2.Controls.Add(Me.lstN47_6)
        Me.Pan_N2.Controls.Add(Me.lstN47_7)
        Me.Pan_N2.Controls.Add(Me.lstN48_ID_7)
        Me.Pan_N2.Controls.Add(Me.lstN48_7)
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
        Me.Pan_N2.Location = New System.Drawing.Point(363, 22)
        Me.Pan_N2.Name = "Pan_N2"
        Me.Pan_N2.Size = New System.Drawing.Size(471, 539)
        Me.Pan_N2.TabIndex = 674
        Me.Pan_N2.Visible = False
        '
        'lstN46_ID_0
        '
        Me.lstN46_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN46_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN46_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN46_ID_0.ItemHeight = 12
        Me.lstN46_ID_0.Location = New System.Drawing.Point(292, 395)
        Me.lstN46_ID_0.Name = "lstN46_ID_0"
        Me.lstN46_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN46_ID_0.Size = New System.Drawing.Size(65, 16)
        Me.lstN46_ID_0.TabIndex = 517
        Me.lstN46_ID_0.Visible = False
        '
        'lstN46_ID_1
        '
        Me.lstN46_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN46_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN46_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN46_ID_1.ItemHeight = 12
        Me.lstN46_ID_1.Location = New System.Drawing.Point(292, 410)
        Me.lstN46_ID_1.Name = "lstN46_ID_1"
        Me.lstN46_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN46_ID_1.Size = New System.Drawing.Size(65, 16)
        Me.lstN46_ID_1.TabIndex = 518
        Me.lstN46_ID_1.Visible = False
        '
        'lstN46_ID_2
        '
        Me.lstN46_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN46_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN46_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN46_ID_2.ItemHeight = 12
        Me.lstN46_ID_2.Location = New System.Drawing.Point(292, 424)
        Me.lstN46_ID_2.Name = "lstN46_ID_2"
        Me.lstN46_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN46_ID_2.Size = New System.Drawing.Size(65, 16)
        Me.lstN46_ID_2.TabIndex = 515
        Me.lstN46_ID_2.Visible = False
        '
        'lstN46_ID_3
        '
        Me.lstN46_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN46_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN46_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN46_ID_3.ItemHeight = 12
        Me.lstN46_ID_3.Location = New System.Drawing.Point(292, 439)
        Me.lstN46_ID_3.Name = "lstN46_ID_3"
        Me.lstN46_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN46_ID_3.Size = New System.Drawing.Size(65, 16)
        Me.lstN46_ID_3.TabIndex = 516
        Me.lstN46_ID_3.Visible = False
        '
        'lstN46_ID_4
        '
        Me.lstN46_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN46_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN46_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN46_ID_4.ItemHeight = 12
        Me.lstN46_ID_4.Location = New System.Drawing.Point(292, 455)
        Me.lstN46_ID_4.Name = "lstN46_ID_4"
        Me.lstN46_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN46_ID_4.Size = New System.Drawing.Size(65, 16)
        Me.lstN46_ID_4.TabIndex = 521
        Me.lstN46_ID_4.Visible = False
        '
        'lstN46_ID_5
        '
        Me.lstN46_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN46_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN46_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN46_ID_5.ItemHeight = 12
        Me.lstN46_ID_5.Location = New System.Drawing.Point(292, 472)
        Me.lstN46_ID_5.Name = "lstN46_ID_5"
        Me.lstN46_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN46_ID_5.Size = New System.Drawing.Size(65, 16)
        Me.lstN46_ID_5.TabIndex = 522
        Me.lstN46_ID_5.Visible = False
        '
        'lstN46_ID_6
        '
        Me.lstN46_ID_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN46_ID_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN46_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN46_ID_6.ItemHeight = 12
        Me.lstN46_ID_6.Location = New System.Drawing.Point(292, 486)
        Me.lstN46_ID_6.Name = "lstN46_ID_6"
        Me.lstN46_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN46_ID_6.Size = New System.Drawing.Size(65, 16)
        Me.lstN46_ID_6.TabIndex = 519
        Me.lstN46_ID_6.Visible = False
        '
        'lstN46_ID_7
        '
        Me.lstN46_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN46_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN46_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN46_ID_7.ItemHeight = 12
        Me.lstN46_ID_7.Location = New System.Drawing.Point(292, 502)
        Me.lstN46_ID_7.Name = "lstN46_ID_7"
        Me.lstN46_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN46_ID_7.Size = New System.Drawing.Size(65, 16)
        Me.lstN46_ID_7.TabIndex = 520
        Me.lstN46_ID_7.Visible = False
        '
        'lstN46_0
        '
        Me.lstN46_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN46_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN46_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN46_0.ItemHeight = 12
        Me.lstN46_0.Location = New System.Drawing.Point(278, 395)
        Me.lstN46_0.Name = "lstN46_0"
        Me.lstN46_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN46_0.Size = New System.Drawing.Size(50, 16)
        Me.lstN46_0.TabIndex = 509
        Me.lstN46_0.Visible = False
        '
        'lstN46_1
        '
        Me.lstN46_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN46_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN46_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN46_1.ItemHeight = 12
        Me.lstN46_1.Location = New System.Drawing.Point(278, 408)
        Me.lstN46_1.Name = "lstN46_1"
        Me.lstN46_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN46_1.Size = New System.Drawing.Size(50, 16)
        Me.lstN46_1.TabIndex = 510
        Me.lstN46_1.Visible = False
        '
        'lstN46_2
        '
        Me.lstN46_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN46_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN46_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN46_2.ItemHeight = 12
        Me.lstN46_2.Location = New System.Drawing.Point(278, 424)
        Me.lstN46_2.Name = "lstN46_2"
        Me.lstN46_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN46_2.Size = New System.Drawing.Size(50, 16)
        Me.lstN46_2.TabIndex = 507
        Me.lstN46_2.Visible = False
        '
        'lstN46_3
        '
        Me.lstN46_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN46_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN46_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN46_3.ItemHeight = 12
        Me.lstN46_3.Location = New System.Drawing.Point(278, 438)
        Me.lstN46_3.Name = "lstN46_3"
        Me.lstN46_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN46_3.Size = New System.Drawing.Size(50, 16)
        Me.lstN46_3.TabIndex = 508
        Me.lstN46_3.Visible = False
        '
        'lstN46_4
        '
        Me.lstN46_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN46_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN46_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN46_4.ItemHeight = 12
        Me.lstN46_4.Location = New System.Drawing.Point(276, 455)
        Me.lstN46_4.Name = "lstN46_4"
        Me.lstN46_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN46_4.Size = New System.Drawing.Size(50, 16)
        Me.lstN46_4.TabIndex = 513
        Me.lstN46_4.Visible = False
        '
        'lstN46_5
        '
        Me.lstN46_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN46_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN46_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN46_5.ItemHeight = 12
        Me.lstN46_5.Location = New System.Drawing.Point(278, 469)
        Me.lstN46_5.Name = "lstN46_5"
        Me.lstN46_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN46_5.Size = New System.Drawing.Size(50, 16)
        Me.lstN46_5.TabIndex = 514
        Me.lstN46_5.Visible = False
        '
        'lstN46_6
        '
        Me.lstN46_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN46_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN46_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN46_6.ItemHeight = 12
        Me.lstN46_6.Location = New System.Drawing.Point(276, 484)
        Me.lstN46_6.Name = "lstN46_6"
        Me.lstN46_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN46_6.Size = New System.Drawing.Size(50, 16)
        Me.lstN46_6.TabIndex = 511
        Me.lstN46_6.Visible = False
        '
        'lstN46_7
        '
        Me.lstN46_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN46_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN46_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN46_7.ItemHeight = 12
        Me.lstN46_7.Location = New System.Drawing.Point(276, 501)
        Me.lstN46_7.Name = "lstN46_7"
        Me.lstN46_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN46_7.Size = New System.Drawing.Size(50, 16)
        Me.lstN46_7.TabIndex = 512
        Me.lstN46_7.Visible = False
        '
        'lstN45_ID_0
        '
        Me.lstN45_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN45_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN45_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN45_ID_0.ItemHeight = 12
        Me.lstN45_ID_0.Location = New System.Drawing.Point(292, 266)
        Me.lstN45_ID_0.Name = "lstN45_ID_0"
        Me.lstN45_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN45_ID_0.Size = New System.Drawing.Size(65, 16)
        Me.lstN45_ID_0.TabIndex = 501
        Me.lstN45_ID_0.Visible = False
        '
        'lstN45_ID_1
        '
        Me.lstN45_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN45_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN45_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN45_ID_1.ItemHeight = 12
        Me.lstN45_ID_1.Location = New System.Drawing.Point(292, 281)
        Me.lstN45_ID_1.Name = "lstN45_ID_1"
        Me.lstN45_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN45_ID_1.Size = New System.Drawing.Size(65, 16)
        Me.lstN45_ID_1.TabIndex = 502
        Me.lstN45_ID_1.Visible = False
        '
        'lstN45_ID_2
        '
        Me.lstN45_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN45_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN45_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN45_ID_2.ItemHeight = 12
        Me.lstN45_ID_2.Location = New System.Drawing.Point(292, 295)
        Me.lstN45_ID_2.Name = "lstN45_ID_2"
        Me.lstN45_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN45_ID_2.Size = New System.Drawing.Size(65, 16)
        Me.lstN45_ID_2.TabIndex = 499
        Me.lstN45_ID_2.Visible = False
        '
        'lstN45_ID_3
        '
        Me.lstN45_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN45_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN45_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN45_ID_3.ItemHeight = 12
        Me.lstN45_ID_3.Location = New System.Drawing.Point(292, 310)
        Me.lstN45_ID_3.Name = "lstN45_ID_3"
        Me.lstN45_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN45_ID_3.Size = New System.Drawing.Size(65, 16)
        Me.lstN45_ID_3.TabIndex = 500
        Me.lstN45_ID_3.Visible = False
        '
        'lstN45_ID_4
        '
        Me.lstN45_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN45_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN45_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN45_ID_4.ItemHeight = 12
        Me.lstN45_ID_4.Location = New System.Drawing.Point(292, 326)
        Me.lstN45_ID_4.Name = "lstN45_ID_4"
        Me.lstN45_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN45_ID_4.Size = New System.Drawing.Size(65, 16)
        Me.lstN45_ID_4.TabIndex = 505
        Me.lstN45_ID_4.Visible = False
        '
        'lstN45_ID_5
        '
        Me.lstN45_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN45_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN45_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN45_ID_5.ItemHeight = 12
        Me.lstN45_ID_5.Location = New System.Drawing.Point(292, 343)
        Me.lstN45_ID_5.Name = "lstN45_ID_5"
        Me.lstN45_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN45_ID_5.Size = New System.Drawing.Size(65, 16)
        Me.lstN45_ID_5.TabIndex = 506
        Me.lstN45_ID_5.Visible = False
        '
        'lstN45_ID_6
        '
        Me.lstN45_ID_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN45_ID_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN45_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN45_ID_6.ItemHeight = 12
        Me.lstN45_ID_6.Location = New System.Drawing.Point(292, 357)
        Me.lstN45_ID_6.Name = "lstN45_ID_6"
        Me.lstN45_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN45_ID_6.Size = New System.Drawing.Size(65, 16)
        Me.lstN45_ID_6.TabIndex = 503
        Me.lstN45_ID_6.Visible = False
        '
        'lstN45_ID_7
        '
        Me.lstN45_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN45_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN45_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN45_ID_7.ItemHeight = 12
        Me.lstN45_ID_7.Location = New System.Drawing.Point(292, 373)
        Me.lstN45_ID_7.Name = "lstN45_ID_7"
        Me.lstN45_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN45_ID_7.Size = New System.Drawing.Size(65, 16)
        Me.lstN45_ID_7.TabIndex = 504
        Me.lstN45_ID_7.Visible = False
        '
        'lstN45_0
        '
        Me.lstN45_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN45_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN45_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN45_0.ItemHeight = 12
        Me.lstN45_0.Location = New System.Drawing.Point(278, 266)
        Me.lstN45_0.Name = "lstN45_0"
        Me.lstN45_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN45_0.Size = New System.Drawing.Size(50, 16)
        Me.lstN45_0.TabIndex = 493
        Me.lstN45_0.Visible = False
        '
        'lstN45_1
        '
        Me.lstN45_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN45_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN45_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN45_1.ItemHeight = 12
        Me.lstN45_1.Location = New System.Drawing.Point(278, 279)
        Me.lstN45_1.Name = "lstN45_1"
        Me.lstN45_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN45_1.Size = New System.Drawing.Size(50, 16)
        Me.lstN45_1.TabIndex = 494
        Me.lstN45_1.Visible = False
        '
        'lstN45_2
        '
        Me.lstN45_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN45_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN45_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN45_2.ItemHeight = 12
        Me.lstN45_2.Location = New System.Drawing.Point(278, 295)
        Me.lstN45_2.Name = "lstN45_2"
        Me.lstN45_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN45_2.Size = New System.Drawing.Size(50, 16)
        Me.lstN45_2.TabIndex = 491
        Me.lstN45_2.Visible = False
        '
        'lstN45_3
        '
        Me.lstN45_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN45_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN45_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN45_3.ItemHeight = 12
        Me.lstN45_3.Location = New System.Drawing.Point(278, 309)
        Me.lstN45_3.Name = "lstN45_3"
        Me.lstN45_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN45_3.Size = New System.Drawing.Size(50, 16)
        Me.lstN45_3.TabIndex = 492
        Me.lstN45_3.Visible = False
        '
        'lstN45_4
        '
        Me.lstN45_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN45_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN45_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN45_4.ItemHeight = 12
        Me.lstN45_4.Location = New System.Drawing.Point(276, 326)
        Me.lstN45_4.Name = "lstN45_4"
        Me.lstN45_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN45_4.Size = New System.Drawing.Size(50, 16)
        Me.lstN45_4.TabIndex = 497
        Me.lstN45_4.Visible = False
        '
        'lstN45_5
        '
        Me.lstN45_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN45_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN45_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN45_5.ItemHeight = 12
        Me.lstN45_5.Location = New System.Drawing.Point(278, 340)
        Me.lstN45_5.Name = "lstN45_5"
        Me.lstN45_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN45_5.Size = New System.Drawing.Size(50, 16)
        Me.lstN45_5.TabIndex = 498
        Me.lstN45_5.Visible = False
        '
        'lstN45_6
        '
        Me.lstN45_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN45_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN45_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN45_6.ItemHeight = 12
        Me.lstN45_6.Location = New System.Drawing.Point(276, 355)
        Me.lstN45_6.Name = "lstN45_6"
        Me.lstN45_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN45_6.Size = New System.Drawing.Size(50, 16)
        Me.lstN45_6.TabIndex = 495
        Me.lstN45_6.Visible = False
        '
        'lstN45_7
        '
        Me.lstN45_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN45_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN45_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN45_7.ItemHeight = 12
        Me.lstN45_7.Location = New System.Drawing.Point(276, 372)
        Me.lstN45_7.Name = "lstN45_7"
        Me.lstN45_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN45_7.Size = New System.Drawing.Size(50, 16)
        Me.lstN45_7.TabIndex = 496
        Me.lstN45_7.Visible = False
        '
        'lstN44_ID_0
        '
        Me.lstN44_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN44_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN44_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN44_ID_0.ItemHeight = 12
        Me.lstN44_ID_0.Location = New System.Drawing.Point(293, 139)
        Me.lstN44_ID_0.Name = "lstN44_ID_0"
        Me.lstN44_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN44_ID_0.Size = New System.Drawing.Size(65, 16)
        Me.lstN44_ID_0.TabIndex = 485
        Me.lstN44_ID_0.Visible = False
        '
        'lstN44_ID_1
        '
        Me.lstN44_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN44_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN44_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN44_ID_1.ItemHeight = 12
        Me.lstN44_ID_1.Location = New System.Drawing.Point(293, 154)
        Me.lstN44_ID_1.Name = "lstN44_ID_1"
        Me.lstN44_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN44_ID_1.Size = New System.Drawing.Size(65, 16)
        Me.lstN44_ID_1.TabIndex = 486
        Me.lstN44_ID_1.Visible = False
        '
        'lstN44_ID_2
        '
        Me.lstN44_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN44_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN44_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN44_ID_2.ItemHeight = 12
        Me.lstN44_ID_2.Location = New System.Drawing.Point(293, 168)
        Me.lstN44_ID_2.Name = "lstN44_ID_2"
        Me.lstN44_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN44_ID_2.Size = New System.Drawing.Size(65, 16)
        Me.lstN44_ID_2.TabIndex = 483
        Me.lstN44_ID_2.Visible = False
        '
        'lstN44_ID_3
        '
        Me.lstN44_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN44_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN44_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN44_ID_3.ItemHeight = 12
        Me.lstN44_ID_3.Location = New System.Drawing.Point(293, 183)
        Me.lstN44_ID_3.Name = "lstN44_ID_3"
        Me.lstN44_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN44_ID_3.Size = New System.Drawing.Size(65, 16)
        Me.lstN44_ID_3.TabIndex = 484
        Me.lstN44_ID_3.Visible = False
        '
        'lstN44_ID_4
        '
        Me.lstN44_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN44_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN44_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN44_ID_4.ItemHeight = 12
        Me.lstN44_ID_4.Location = New System.Drawing.Point(293, 199)
        Me.lstN44_ID_4.Name = "lstN44_ID_4"
        Me.lstN44_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN44_ID_4.Size = New System.Drawing.Size(65, 16)
        Me.lstN44_ID_4.TabIndex = 489
        Me.lstN44_ID_4.Visible = False
        '
        'lstN44_ID_5
        '
        Me.lstN44_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN44_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN44_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN44_ID_5.ItemHeight = 12
        Me.lstN44_ID_5.Location = New System.Drawing.Point(293, 216)
        Me.lstN44_ID_5.Name = "lstN44_ID_5"
        Me.lstN44_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN44_ID_5.Size = New System.Drawing.Size(65, 16)
        Me.lstN44_ID_5.TabIndex = 490
        Me.lstN44_ID_5.Visible = False
        '
        'lstN44_ID_6
        '
        Me.lstN44_ID_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN44_ID_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN44_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN44_ID_6.ItemHeight = 12
        Me.lstN44_ID_6.Location = New System.Drawing.Point(293, 230)
        Me.lstN44_ID_6.Name = "lstN44_ID_6"
        Me.lstN44_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN44_ID_6.Size = New System.Drawing.Size(65, 16)
        Me.lstN44_ID_6.TabIndex = 487
        Me.lstN44_ID_6.Visible = False
        '
        'lstN44_ID_7
        '
        Me.lstN44_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN44_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN44_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN44_ID_7.ItemHeight = 12
        Me.lstN44_ID_7.Location = New System.Drawing.Point(293, 246)
        Me.lstN44_ID_7.Name = "lstN44_ID_7"
        Me.lstN44_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN44_ID_7.Size = New System.Drawing.Size(65, 16)
        Me.lstN44_ID_7.TabIndex = 488
        Me.lstN44_ID_7.Visible = False
        '
        'lstN44_0
        '
        Me.lstN44_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN44_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN44_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN44_0.ItemHeight = 12
        Me.lstN44_0.Location = New System.Drawing.Point(279, 139)
        Me.lstN44_0.Name = "lstN44_0"
        Me.lstN44_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN44_0.Size = New System.Drawing.Size(50, 16)
        Me.lstN44_0.TabIndex = 477
        Me.lstN44_0.Visible = False
        '
        'lstN44_1
        '
        Me.lstN44_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN44_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN44_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN44_1.ItemHeight = 12
        Me.lstN44_1.Location = New System.Drawing.Point(279, 152)
        Me.lstN44_1.Name = "lstN44_1"
        Me.lstN44_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN44_1.Size = New System.Drawing.Size(50, 16)
        Me.lstN44_1.TabIndex = 478
        Me.lstN44_1.Visible = False
        '
        'lstN44_2
        '
        Me.lstN44_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN44_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN44_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN44_2.ItemHeight = 12
        Me.lstN44_2.Location = New System.Drawing.Point(279, 168)
        Me.lstN44_2.Name = "lstN44_2"
        Me.lstN44_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN44_2.Size = New System.Drawing.Size(50, 16)
        Me.lstN44_2.TabIndex = 475
        Me.lstN44_2.Visible = False
        '
        'lstN44_3
        '
        Me.lstN44_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN44_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN44_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN44_3.ItemHeight = 12
        Me.lstN44_3.Location = New System.Drawing.Point(279, 182)
        Me.lstN44_3.Name = "lstN44_3"
        Me.lstN44_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN44_3.Size = New System.Drawing.Size(50, 16)
        Me.lstN44_3.TabIndex = 476
        Me.lstN44_3.Visible = False
        '
        'lstN44_4
        '
        Me.lstN44_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN44_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN44_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN44_4.ItemHeight = 12
        Me.lstN44_4.Location = New System.Drawing.Point(277, 199)
        Me.lstN44_4.Name = "lstN44_4"
        Me.lstN44_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN44_4.Size = New System.Drawing.Size(50, 16)
        Me.lstN44_4.TabIndex = 481
        Me.lstN44_4.Visible = False
        '
        'lstN44_5
        '
        Me.lstN44_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN44_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN44_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN44_5.ItemHeight = 12
        Me.lstN44_5.Location = New System.Drawing.Point(279, 213)
        Me.lstN44_5.Name = "lstN44_5"
        Me.lstN44_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN44_5.Size = New System.Drawing.Size(50, 16)
        Me.lstN44_5.TabIndex = 482
        Me.lstN44_5.Visible = False
        '
        'lstN44_6
        '
        Me.lstN44_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN44_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN44_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN44_6.ItemHeight = 12
        Me.lstN44_6.Location = New System.Drawing.Point(277, 228)
        Me.lstN44_6.Name = "lstN44_6"
        Me.lstN44_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN44_6.Size = New System.Drawing.Size(50, 16)
        Me.lstN44_6.TabIndex = 479
        Me.lstN44_6.Visible = False
        '
        'lstN44_7
        '
        Me.lstN44_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN44_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN44_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN44_7.ItemHeight = 12
        Me.lstN44_7.Location = New System.Drawing.Point(277, 245)
        Me.lstN44_7.Name = "lstN44_7"
    End Sub

End Class
