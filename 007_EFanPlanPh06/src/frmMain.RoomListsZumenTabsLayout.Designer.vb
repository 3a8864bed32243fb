Partial Public Class frmMain
    Inherits System.Windows.Forms.Form


    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更します。  
    'コード エディターを使用して変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        '
        'panDummy
        '
        Me.panDummy.Controls.Add(Me.lstRoom0_4)
        Me.panDummy.Controls.Add(Me.lstRoomIDNew_3)
        Me.panDummy.Controls.Add(Me.lstRoomID0_3)
        Me.panDummy.Controls.Add(Me.lstRoom0_3)
        Me.panDummy.Controls.Add(Me.lstRoomIDNew_2)
        Me.panDummy.Controls.Add(Me.lstRoomID0_2)
        Me.panDummy.Controls.Add(Me.lstRoom0_2)
        Me.panDummy.Controls.Add(Me.lstRoomIDNew_1)
        Me.panDummy.Controls.Add(Me.lstRoomID0_1)
        Me.panDummy.Controls.Add(Me.lstRoom0_1)
        Me.panDummy.Controls.Add(Me.lstRoomIDNew_0)
        Me.panDummy.Controls.Add(Me.lstRoomID0_0)
        Me.panDummy.Controls.Add(Me.lstRoom0_0)
        Me.panDummy.Controls.Add(Me.flexAreaCalc_6)
        Me.panDummy.Controls.Add(Me.flexAreaCalc_4)
        Me.panDummy.Controls.Add(Me.flexAreaCalc_5)
        Me.panDummy.Controls.Add(Me.flexAreaCalc_3)
        Me.panDummy.Controls.Add(Me.flexAreaCalc_2)
        Me.panDummy.Controls.Add(Me.flexAreaCalc_1)
        Me.panDummy.Location = New System.Drawing.Point(26, 394)
        Me.panDummy.Name = "panDummy"
        Me.panDummy.Size = New System.Drawing.Size(299, 189)
        Me.panDummy.TabIndex = 372
        Me.panDummy.Visible = False
        '
        'lstFloor1
        '
        Me.lstFloor1.FormattingEnabled = True
        Me.lstFloor1.ItemHeight = 12
        Me.lstFloor1.Location = New System.Drawing.Point(267, 171)
        Me.lstFloor1.Name = "lstFloor1"
        Me.lstFloor1.Size = New System.Drawing.Size(29, 16)
        Me.lstFloor1.TabIndex = 548
        Me.lstFloor1.Visible = False
        '
        'lstFloor0_5
        '
        Me.lstFloor0_5.FormattingEnabled = True
        Me.lstFloor0_5.ItemHeight = 12
        Me.lstFloor0_5.Location = New System.Drawing.Point(224, 170)
        Me.lstFloor0_5.Name = "lstFloor0_5"
        Me.lstFloor0_5.Size = New System.Drawing.Size(29, 16)
        Me.lstFloor0_5.TabIndex = 547
        Me.lstFloor0_5.Visible = False
        '
        'lstFloor0_4
        '
        Me.lstFloor0_4.FormattingEnabled = True
        Me.lstFloor0_4.ItemHeight = 12
        Me.lstFloor0_4.Location = New System.Drawing.Point(187, 169)
        Me.lstFloor0_4.Name = "lstFloor0_4"
        Me.lstFloor0_4.Size = New System.Drawing.Size(29, 16)
        Me.lstFloor0_4.TabIndex = 546
        Me.lstFloor0_4.Visible = False
        '
        'flexAreaCalc
        '
        Me.flexAreaCalc.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexAreaCalc.Location = New System.Drawing.Point(11, 89)
        Me.flexAreaCalc.Name = "flexAreaCalc"
        Me.flexAreaCalc.Rows.DefaultSize = 16
        Me.flexAreaCalc.Size = New System.Drawing.Size(58, 78)
        Me.flexAreaCalc.TabIndex = 366
        Me.flexAreaCalc.Visible = False
        '
        'lstFloor0_3
        '
        Me.lstFloor0_3.FormattingEnabled = True
        Me.lstFloor0_3.ItemHeight = 12
        Me.lstFloor0_3.Location = New System.Drawing.Point(148, 171)
        Me.lstFloor0_3.Name = "lstFloor0_3"
        Me.lstFloor0_3.Size = New System.Drawing.Size(29, 16)
        Me.lstFloor0_3.TabIndex = 545
        Me.lstFloor0_3.Visible = False
        '
        'flexRoom
        '
        Me.flexRoom.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexRoom.AllowEditing = False
        Me.flexRoom.ColumnInfo = resources.GetString("flexRoom.ColumnInfo")
        Me.flexRoom.Location = New System.Drawing.Point(30, 34)
        Me.flexRoom.Name = "flexRoom"
        Me.flexRoom.Rows.DefaultSize = 16
        Me.flexRoom.Size = New System.Drawing.Size(182, 85)
        Me.flexRoom.TabIndex = 94
        Me.flexRoom.Visible = False
        '
        'flexConn
        '
        Me.flexConn.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexConn.AllowEditing = False
        Me.flexConn.ColumnInfo = resources.GetString("flexConn.ColumnInfo")
        Me.flexConn.Location = New System.Drawing.Point(23, 14)
        Me.flexConn.Name = "flexConn"
        Me.flexConn.Rows.DefaultSize = 16
        Me.flexConn.Size = New System.Drawing.Size(130, 100)
        Me.flexConn.TabIndex = 96
        Me.flexConn.Visible = False
        '
        'lstFloor0_2
        '
        Me.lstFloor0_2.FormattingEnabled = True
        Me.lstFloor0_2.ItemHeight = 12
        Me.lstFloor0_2.Location = New System.Drawing.Point(105, 171)
        Me.lstFloor0_2.Name = "lstFloor0_2"
        Me.lstFloor0_2.Size = New System.Drawing.Size(29, 16)
        Me.lstFloor0_2.TabIndex = 544
        Me.lstFloor0_2.Visible = False
        '
        'lstFloor0_1
        '
        Me.lstFloor0_1.FormattingEnabled = True
        Me.lstFloor0_1.ItemHeight = 12
        Me.lstFloor0_1.Location = New System.Drawing.Point(70, 169)
        Me.lstFloor0_1.Name = "lstFloor0_1"
        Me.lstFloor0_1.Size = New System.Drawing.Size(29, 16)
        Me.lstFloor0_1.TabIndex = 543
        Me.lstFloor0_1.Visible = False
        '
        'lstFloor0_0
        '
        Me.lstFloor0_0.FormattingEnabled = True
        Me.lstFloor0_0.ItemHeight = 12
        Me.lstFloor0_0.Location = New System.Drawing.Point(29, 166)
        Me.lstFloor0_0.Name = "lstFloor0_0"
        Me.lstFloor0_0.Size = New System.Drawing.Size(29, 16)
        Me.lstFloor0_0.TabIndex = 542
        Me.lstFloor0_0.Visible = False
        '
        'lstRoomIDNew1
        '
        Me.lstRoomIDNew1.FormattingEnabled = True
        Me.lstRoomIDNew1.ItemHeight = 12
        Me.lstRoomIDNew1.Location = New System.Drawing.Point(267, 151)
        Me.lstRoomIDNew1.Name = "lstRoomIDNew1"
        Me.lstRoomIDNew1.Size = New System.Drawing.Size(29, 16)
        Me.lstRoomIDNew1.TabIndex = 541
        Me.lstRoomIDNew1.Visible = False
        '
        'lstRoomID1
        '
        Me.lstRoomID1.FormattingEnabled = True
        Me.lstRoomID1.ItemHeight = 12
        Me.lstRoomID1.Location = New System.Drawing.Point(267, 129)
        Me.lstRoomID1.Name = "lstRoomID1"
        Me.lstRoomID1.Size = New System.Drawing.Size(29, 16)
        Me.lstRoomID1.TabIndex = 540
        Me.lstRoomID1.Visible = False
        '
        'lstRoom1
        '
        Me.lstRoom1.FormattingEnabled = True
        Me.lstRoom1.ItemHeight = 12
        Me.lstRoom1.Location = New System.Drawing.Point(267, 104)
        Me.lstRoom1.Name = "lstRoom1"
        Me.lstRoom1.Size = New System.Drawing.Size(29, 16)
        Me.lstRoom1.TabIndex = 539
        Me.lstRoom1.Visible = False
        '
        'lstRoomIDNew_5
        '
        Me.lstRoomIDNew_5.FormattingEnabled = True
        Me.lstRoomIDNew_5.ItemHeight = 12
        Me.lstRoomIDNew_5.Location = New System.Drawing.Point(224, 151)
        Me.lstRoomIDNew_5.Name = "lstRoomIDNew_5"
        Me.lstRoomIDNew_5.Size = New System.Drawing.Size(29, 16)
        Me.lstRoomIDNew_5.TabIndex = 538
        Me.lstRoomIDNew_5.Visible = False
        '
        'lstRoomID0_5
        '
        Me.lstRoomID0_5.FormattingEnabled = True
        Me.lstRoomID0_5.ItemHeight = 12
        Me.lstRoomID0_5.Location = New System.Drawing.Point(224, 129)
        Me.lstRoomID0_5.Name = "lstRoomID0_5"
        Me.lstRoomID0_5.Size = New System.Drawing.Size(29, 16)
        Me.lstRoomID0_5.TabIndex = 537
        Me.lstRoomID0_5.Visible = False
        '
        'lstRoom0_5
        '
        Me.lstRoom0_5.FormattingEnabled = True
        Me.lstRoom0_5.ItemHeight = 12
        Me.lstRoom0_5.Location = New System.Drawing.Point(224, 104)
        Me.lstRoom0_5.Name = "lstRoom0_5"
        Me.lstRoom0_5.Size = New System.Drawing.Size(29, 16)
        Me.lstRoom0_5.TabIndex = 536
        Me.lstRoom0_5.Visible = False
        '
        'lstRoomIDNew_4
        '
        Me.lstRoomIDNew_4.FormattingEnabled = True
        Me.lstRoomIDNew_4.ItemHeight = 12
        Me.lstRoomIDNew_4.Location = New System.Drawing.Point(187, 153)
        Me.lstRoomIDNew_4.Name = "lstRoomIDNew_4"
        Me.lstRoomIDNew_4.Size = New System.Drawing.Size(29, 16)
        Me.lstRoomIDNew_4.TabIndex = 535
        Me.lstRoomIDNew_4.Visible = False
        '
        'lstRoomID0_4
        '
        Me.lstRoomID0_4.FormattingEnabled = True
        Me.lstRoomID0_4.ItemHeight = 12
        Me.lstRoomID0_4.Location = New System.Drawing.Point(187, 131)
        Me.lstRoomID0_4.Name = "lstRoomID0_4"
        Me.lstRoomID0_4.Size = New System.Drawing.Size(29, 16)
        Me.lstRoomID0_4.TabIndex = 534
        Me.lstRoomID0_4.Visible = False
        '
        'lstRoom0_4
        '
        Me.lstRoom0_4.FormattingEnabled = True
        Me.lstRoom0_4.ItemHeight = 12
        Me.lstRoom0_4.Location = New System.Drawing.Point(187, 106)
        Me.lstRoom0_4.Name = "lstRoom0_4"
        Me.lstRoom0_4.Size = New System.Drawing.Size(29, 16)
        Me.lstRoom0_4.TabIndex = 533
        Me.lstRoom0_4.Visible = False
        '
        'lstRoomIDNew_3
        '
        Me.lstRoomIDNew_3.FormattingEnabled = True
        Me.lstRoomIDNew_3.ItemHeight = 12
        Me.lstRoomIDNew_3.Location = New System.Drawing.Point(145, 151)
        Me.lstRoomIDNew_3.Name = "lstRoomIDNew_3"
        Me.lstRoomIDNew_3.Size = New System.Drawing.Size(29, 16)
        Me.lstRoomIDNew_3.TabIndex = 532
        Me.lstRoomIDNew_3.Visible = False
        '
        'lstRoomID0_3
        '
        Me.lstRoomID0_3.FormattingEnabled = True
        Me.lstRoomID0_3.ItemHeight = 12
        Me.lstRoomID0_3.Location = New System.Drawing.Point(145, 129)
        Me.lstRoomID0_3.Name = "lstRoomID0_3"
        Me.lstRoomID0_3.Size = New System.Drawing.Size(29, 16)
        Me.lstRoomID0_3.TabIndex = 531
        Me.lstRoomID0_3.Visible = False
        '
        'lstRoom0_3
        '
        Me.lstRoom0_3.FormattingEnabled = True
        Me.lstRoom0_3.ItemHeight = 12
        Me.lstRoom0_3.Location = New System.Drawing.Point(145, 104)
        Me.lstRoom0_3.Name = "lstRoom0_3"
        Me.lstRoom0_3.Size = New System.Drawing.Size(29, 16)
        Me.lstRoom0_3.TabIndex = 530
        Me.lstRoom0_3.Visible = False
        '
        'lstRoomIDNew_2
        '
        Me.lstRoomIDNew_2.FormattingEnabled = True
        Me.lstRoomIDNew_2.ItemHeight = 12
        Me.lstRoomIDNew_2.Location = New System.Drawing.Point(99, 151)
        Me.lstRoomIDNew_2.Name = "lstRoomIDNew_2"
        Me.lstRoomIDNew_2.Size = New System.Drawing.Size(29, 16)
        Me.lstRoomIDNew_2.TabIndex = 529
        Me.lstRoomIDNew_2.Visible = False
        '
        'lstRoomID0_2
        '
        Me.lstRoomID0_2.FormattingEnabled = True
        Me.lstRoomID0_2.ItemHeight = 12
        Me.lstRoomID0_2.Location = New System.Drawing.Point(99, 129)
        Me.lstRoomID0_2.Name = "lstRoomID0_2"
        Me.lstRoomID0_2.Size = New System.Drawing.Size(29, 16)
        Me.lstRoomID0_2.TabIndex = 528
        Me.lstRoomID0_2.Visible = False
        '
        'lstRoom0_2
        '
        Me.lstRoom0_2.FormattingEnabled = True
        Me.lstRoom0_2.ItemHeight = 12
        Me.lstRoom0_2.Location = New System.Drawing.Point(99, 104)
        Me.lstRoom0_2.Name = "lstRoom0_2"
        Me.lstRoom0_2.Size = New System.Drawing.Size(29, 16)
        Me.lstRoom0_2.TabIndex = 527
        Me.lstRoom0_2.Visible = False
        '
        'lstRoomIDNew_1
        '
        Me.lstRoomIDNew_1.FormattingEnabled = True
        Me.lstRoomIDNew_1.ItemHeight = 12
        Me.lstRoomIDNew_1.Location = New System.Drawing.Point(64, 151)
        Me.lstRoomIDNew_1.Name = "lstRoomIDNew_1"
        Me.lstRoomIDNew_1.Size = New System.Drawing.Size(29, 16)
        Me.lstRoomIDNew_1.TabIndex = 526
        Me.lstRoomIDNew_1.Visible = False
        '
        'lstRoomID0_1
        '
        Me.lstRoomID0_1.FormattingEnabled = True
        Me.lstRoomID0_1.ItemHeight = 12
        Me.lstRoomID0_1.Location = New System.Drawing.Point(64, 129)
        Me.lstRoomID0_1.Name = "lstRoomID0_1"
        Me.lstRoomID0_1.Size = New System.Drawing.Size(29, 16)
        Me.lstRoomID0_1.TabIndex = 525
        Me.lstRoomID0_1.Visible = False
        '
        'lstRoom0_1
        '
        Me.lstRoom0_1.FormattingEnabled = True
        Me.lstRoom0_1.ItemHeight = 12
        Me.lstRoom0_1.Location = New System.Drawing.Point(64, 104)
        Me.lstRoom0_1.Name = "lstRoom0_1"
        Me.lstRoom0_1.Size = New System.Drawing.Size(29, 16)
        Me.lstRoom0_1.TabIndex = 524
        Me.lstRoom0_1.Visible = False
        '
        'lstRoomIDNew_0
        '
        Me.lstRoomIDNew_0.FormattingEnabled = True
        Me.lstRoomIDNew_0.ItemHeight = 12
        Me.lstRoomIDNew_0.Location = New System.Drawing.Point(29, 144)
        Me.lstRoomIDNew_0.Name = "lstRoomIDNew_0"
        Me.lstRoomIDNew_0.Size = New System.Drawing.Size(29, 16)
        Me.lstRoomIDNew_0.TabIndex = 523
        Me.lstRoomIDNew_0.Visible = False
        '
        'lstRoomID0_0
        '
        Me.lstRoomID0_0.FormattingEnabled = True
        Me.lstRoomID0_0.ItemHeight = 12
        Me.lstRoomID0_0.Location = New System.Drawing.Point(29, 122)
        Me.lstRoomID0_0.Name = "lstRoomID0_0"
        Me.lstRoomID0_0.Size = New System.Drawing.Size(29, 16)
        Me.lstRoomID0_0.TabIndex = 522
        Me.lstRoomID0_0.Visible = False
        '
        'lstRoom0_0
        '
        Me.lstRoom0_0.FormattingEnabled = True
        Me.lstRoom0_0.ItemHeight = 12
        Me.lstRoom0_0.Location = New System.Drawing.Point(29, 97)
        Me.lstRoom0_0.Name = "lstRoom0_0"
        Me.lstRoom0_0.Size = New System.Drawing.Size(29, 16)
        Me.lstRoom0_0.TabIndex = 521
        Me.lstRoom0_0.Visible = False
        '
        'flexAreaCalc_6
        '
        Me.flexAreaCalc_6.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexAreaCalc_6.AllowEditing = False
        Me.flexAreaCalc_6.ColumnInfo = resources.GetString("flexAreaCalc_6.ColumnInfo")
        Me.flexAreaCalc_6.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexAreaCalc_6.Location = New System.Drawing.Point(191, 39)
        Me.flexAreaCalc_6.Name = "flexAreaCalc_6"
        Me.flexAreaCalc_6.Rows.Count = 3
        Me.flexAreaCalc_6.Rows.DefaultSize = 19
        Me.flexAreaCalc_6.Size = New System.Drawing.Size(90, 47)
        Me.flexAreaCalc_6.StyleInfo = resources.GetString("flexAreaCalc_6.StyleInfo")
        Me.flexAreaCalc_6.TabIndex = 520
        Me.flexAreaCalc_6.Visible = False
        '
        'flexAreaCalc_4
        '
        Me.flexAreaCalc_4.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexAreaCalc_4.AllowEditing = False
        Me.flexAreaCalc_4.ColumnInfo = resources.GetString("flexAreaCalc_4.ColumnInfo")
        Me.flexAreaCalc_4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexAreaCalc_4.Location = New System.Drawing.Point(84, 39)
        Me.flexAreaCalc_4.Name = "flexAreaCalc_4"
        Me.flexAreaCalc_4.Rows.Count = 3
        Me.flexAreaCalc_4.Rows.DefaultSize = 19
        Me.flexAreaCalc_4.Size = New System.Drawing.Size(90, 47)
        Me.flexAreaCalc_4.StyleInfo = resources.GetString("flexAreaCalc_4.StyleInfo")
        Me.flexAreaCalc_4.TabIndex = 518
        Me.flexAreaCalc_4.Visible = False
        '
        'flexAreaCalc_5
        '
        Me.flexAreaCalc_5.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexAreaCalc_5.AllowEditing = False
        Me.flexAreaCalc_5.ColumnInfo = resources.GetString("flexAreaCalc_5.ColumnInfo")
        Me.flexAreaCalc_5.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexAreaCalc_5.Location = New System.Drawing.Point(126, 44)
        Me.flexAreaCalc_5.Name = "flexAreaCalc_5"
        Me.flexAreaCalc_5.Rows.Count = 3
        Me.flexAreaCalc_5.Rows.DefaultSize = 19
        Me.flexAreaCalc_5.Size = New System.Drawing.Size(90, 47)
        Me.flexAreaCalc_5.StyleInfo = resources.GetString("flexAreaCalc_5.StyleInfo")
        Me.flexAreaCalc_5.TabIndex = 519
        Me.flexAreaCalc_5.Visible = False
        '
        'flexAreaCalc_3
        '
        Me.flexAreaCalc_3.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexAreaCalc_3.AllowEditing = False
        Me.flexAreaCalc_3.ColumnInfo = resources.GetString("flexAreaCalc_3.ColumnInfo")
        Me.flexAreaCalc_3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexAreaCalc_3.Location = New System.Drawing.Point(30, 31)
        Me.flexAreaCalc_3.Name = "flexAreaCalc_3"
        Me.flexAreaCalc_3.Rows.Count = 3
        Me.flexAreaCalc_3.Rows.DefaultSize = 19
        Me.flexAreaCalc_3.Size = New System.Drawing.Size(90, 47)
        Me.flexAreaCalc_3.StyleInfo = resources.GetString("flexAreaCalc_3.StyleInfo")
        Me.flexAreaCalc_3.TabIndex = 517
        Me.flexAreaCalc_3.Visible = False
        '
        'flexAreaCalc_2
        '
        Me.flexAreaCalc_2.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexAreaCalc_2.AllowEditing = False
        Me.flexAreaCalc_2.ColumnInfo = resources.GetString("flexAreaCalc_2.ColumnInfo")
        Me.flexAreaCalc_2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexAreaCalc_2.Location = New System.Drawing.Point(-12, 27)
        Me.flexAreaCalc_2.Name = "flexAreaCalc_2"
        Me.flexAreaCalc_2.Rows.Count = 3
        Me.flexAreaCalc_2.Rows.DefaultSize = 19
        Me.flexAreaCalc_2.Size = New System.Drawing.Size(90, 47)
        Me.flexAreaCalc_2.StyleInfo = resources.GetString("flexAreaCalc_2.StyleInfo")
        Me.flexAreaCalc_2.TabIndex = 516
        Me.flexAreaCalc_2.Visible = False
        '
        'flexAreaCalc_1
        '
        Me.flexAreaCalc_1.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexAreaCalc_1.AllowEditing = False
        Me.flexAreaCalc_1.ColumnInfo = resources.GetString("flexAreaCalc_1.ColumnInfo")
        Me.flexAreaCalc_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!)
        Me.flexAreaCalc_1.Location = New System.Drawing.Point(-44, 27)
        Me.flexAreaCalc_1.Name = "flexAreaCalc_1"
        Me.flexAreaCalc_1.Rows.Count = 3
        Me.flexAreaCalc_1.Rows.DefaultSize = 19
        Me.flexAreaCalc_1.Size = New System.Drawing.Size(90, 47)
        Me.flexAreaCalc_1.StyleInfo = resources.GetString("flexAreaCalc_1.StyleInfo")
        Me.flexAreaCalc_1.TabIndex = 515
        Me.flexAreaCalc_1.Visible = False
        '
        'flexBuzaiYuatu
        '
        Me.flexBuzaiYuatu.ColumnInfo = "10,1,0,0,0,90,Columns:"
        Me.flexBuzaiYuatu.Location = New System.Drawing.Point(113, 166)
        Me.flexBuzaiYuatu.Name = "flexBuzaiYuatu"
        Me.flexBuzaiYuatu.Rows.DefaultSize = 18
        Me.flexBuzaiYuatu.Size = New System.Drawing.Size(41, 18)
        Me.flexBuzaiYuatu.TabIndex = 353
        Me.flexBuzaiYuatu.Visible = False
        '
        'cmdDuctLenSet
        '
        Me.cmdDuctLenSet.Location = New System.Drawing.Point(20, 447)
        Me.cmdDuctLenSet.Name = "cmdDuctLenSet"
        Me.cmdDuctLenSet.Size = New System.Drawing.Size(160, 28)
        Me.cmdDuctLenSet.TabIndex = 351
        Me.cmdDuctLenSet.Text = "ﾀﾞｸﾄ長取得計算時の余裕率"
        Me.cmdDuctLenSet.UseVisualStyleBackColor = True
        '
        'cmdRA
        '
        Me.cmdRA.Location = New System.Drawing.Point(20, 200)
        Me.cmdRA.Name = "cmdRA"
        Me.cmdRA.Size = New System.Drawing.Size(160, 28)
        Me.cmdRA.TabIndex = 352
        Me.cmdRA.Text = "RA系統詳細"
        Me.cmdRA.UseVisualStyleBackColor = True
        '
        'cmdSA
        '
        Me.cmdSA.Location = New System.Drawing.Point(20, 250)
        Me.cmdSA.Name = "cmdSA"
        Me.cmdSA.Size = New System.Drawing.Size(160, 28)
        Me.cmdSA.TabIndex = 351
        Me.cmdSA.Text = "SA系統詳細"
        Me.cmdSA.UseVisualStyleBackColor = True
        '
        'cmdReset
        '
        Me.cmdReset.Location = New System.Drawing.Point(20, 400)
        Me.cmdReset.Name = "cmdReset"
        Me.cmdReset.Size = New System.Drawing.Size(160, 28)
        Me.cmdReset.TabIndex = 350
        Me.cmdReset.Text = "風量分配率指定解除"
        Me.cmdReset.UseVisualStyleBackColor = True
        '
        'cmdDevQ
        '
        Me.cmdDevQ.Location = New System.Drawing.Point(20, 350)
        Me.cmdDevQ.Name = "cmdDevQ"
        Me.cmdDevQ.Size = New System.Drawing.Size(160, 28)
        Me.cmdDevQ.TabIndex = 349
        Me.cmdDevQ.Text = "最終風量分配率入力"
        Me.cmdDevQ.UseVisualStyleBackColor = True
        '
        'cmdDuctLen
        '
        Me.cmdDuctLen.Location = New System.Drawing.Point(20, 300)
        Me.cmdDuctLen.Name = "cmdDuctLen"
        Me.cmdDuctLen.Size = New System.Drawing.Size(160, 28)
        Me.cmdDuctLen.TabIndex = 348
        Me.cmdDuctLen.Text = "ダクト長・曲り　再取得"
        Me.cmdDuctLen.UseVisualStyleBackColor = True
        '
        'cmdSave_1
        '
        Me.cmdSave_1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdSave_1.ForeColor = System.Drawing.Color.Black
        Me.cmdSave_1.Location = New System.Drawing.Point(6, 575)
        Me.cmdSave_1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdSave_1.Name = "cmdSave_1"
        Me.cmdSave_1.Size = New System.Drawing.Size(80, 29)
        Me.cmdSave_1.TabIndex = 347
        Me.cmdSave_1.Text = "保存"
        Me.cmdSave_1.UseVisualStyleBackColor = True
        '
        'cmdSyousai_1
        '
        Me.cmdSyousai_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSyousai_1.ForeColor = System.Drawing.Color.Blue
        Me.cmdSyousai_1.Location = New System.Drawing.Point(11, 494)
        Me.cmdSyousai_1.Name = "cmdSyousai_1"
        Me.cmdSyousai_1.Size = New System.Drawing.Size(173, 30)
        Me.cmdSyousai_1.TabIndex = 343
        Me.cmdSyousai_1.Text = "プランニング画面へ"
        Me.cmdSyousai_1.UseVisualStyleBackColor = False
        Me.cmdSyousai_1.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Location = New System.Drawing.Point(5, 4)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(109, 12)
        Me.Label2.TabIndex = 335
        Me.Label2.Text = "システム（品番）一覧："
        '
        'flexSystem2
        '
        Me.flexSystem2.AllowEditing = False
        Me.flexSystem2.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexSystem2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!)
        Me.flexSystem2.Location = New System.Drawing.Point(5, 19)
        Me.flexSystem2.Name = "flexSystem2"
        Me.flexSystem2.Rows.DefaultSize = 18
        Me.flexSystem2.Size = New System.Drawing.Size(181, 137)
        Me.flexSystem2.StyleInfo = resources.GetString("flexSystem2.StyleInfo")
        Me.flexSystem2.TabIndex = 334
        '
        'lblStaticScale2
        '
        Me.lblStaticScale2.AutoSize = True
        Me.lblStaticScale2.BackColor = System.Drawing.Color.Transparent
        Me.lblStaticScale2.Location = New System.Drawing.Point(112, 5)
        Me.lblStaticScale2.Name = "lblStaticScale2"
        Me.lblStaticScale2.Size = New System.Drawing.Size(55, 12)
        Me.lblStaticScale2.TabIndex = 333
        Me.lblStaticScale2.Text = "縮尺： 1 /"
        '
        'lblScalePlanning2
        '
        Me.lblScalePlanning2.AutoSize = True
        Me.lblScalePlanning2.BackColor = System.Drawing.Color.Transparent
        Me.lblScalePlanning2.Location = New System.Drawing.Point(167, 5)
        Me.lblScalePlanning2.Name = "lblScalePlanning2"
        Me.lblScalePlanning2.Size = New System.Drawing.Size(17, 12)
        Me.lblScalePlanning2.TabIndex = 332
        Me.lblScalePlanning2.Text = "20"
        '
        'cmdNext_1
        '
        Me.cmdNext_1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdNext_1.ForeColor = System.Drawing.Color.Black
        Me.cmdNext_1.Location = New System.Drawing.Point(106, 541)
        Me.cmdNext_1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdNext_1.Name = "cmdNext_1"
        Me.cmdNext_1.Size = New System.Drawing.Size(80, 29)
        Me.cmdNext_1.TabIndex = 63
        Me.cmdNext_1.Text = "次へ"
        Me.cmdNext_1.UseVisualStyleBackColor = True
        '
        'cmdExit_1
        '
        Me.cmdExit_1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdExit_1.ForeColor = System.Drawing.Color.Black
        Me.cmdExit_1.Location = New System.Drawing.Point(7, 541)
        Me.cmdExit_1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.cmdExit_1.Name = "cmdExit_1"
        Me.cmdExit_1.Size = New System.Drawing.Size(80, 29)
        Me.cmdExit_1.TabIndex = 64
        Me.cmdExit_1.Text = "戻る"
        Me.cmdExit_1.UseVisualStyleBackColor = True
        '
        'cmdSyori_2
        '
        Me.cmdSyori_2.Location = New System.Drawing.Point(10, 32)
        Me.cmdSyori_2.Name = "cmdSyori_2"
        Me.cmdSyori_2.Size = New System.Drawing.Size(176, 52)
        Me.cmdSyori_2.TabIndex = 346
        Me.cmdSyori_2.Text = "物件全体の換気計算" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　判定表示"
        Me.cmdSyori_2.UseVisualStyleBackColor = True
        '
        'cmdSyori_1
        '
        Me.cmdSyori_1.Location = New System.Drawing.Point(10, 24)
        Me.cmdSyori_1.Name = "cmdSyori_1"
        Me.cmdSyori_1.Size = New System.Drawing.Size(176, 52)
        Me.cmdSyori_1.TabIndex = 345
        Me.cmdSyori_1.Text = "物件全体の換気計算" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　判定表示"
        Me.cmdSyori_1.UseVisualStyleBackColor = True
        Me.cmdSyori_1.Visible = False
        '
        'cmdSyori_0
        '
        Me.cmdSyori_0.Location = New System.Drawing.Point(10, 16)
        Me.cmdSyori_0.Name = "cmdSyori_0"
        Me.cmdSyori_0.Size = New System.Drawing.Size(176, 52)
        Me.cmdSyori_0.TabIndex = 344
        Me.cmdSyori_0.Text = "詳細情報確認、設定" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "換気計算（ノッチ指定）"
        Me.cmdSyori_0.UseVisualStyleBackColor = True
        Me.cmdSyori_0.Visible = False
        '
        'cmdLocal
        '
        Me.cmdLocal.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdLocal.Location = New System.Drawing.Point(20, 350)
        Me.cmdLocal.Name = "cmdLocal"
        Me.cmdLocal.Size = New System.Drawing.Size(160, 28)
        Me.cmdLocal.TabIndex = 378
        Me.cmdLocal.Text = "局所判定画面へ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.cmdLocal.UseVisualStyleBackColor = False
        Me.cmdLocal.Visible = False
        '
        'cmdEne
        '
        Me.cmdEne.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdEne.Location = New System.Drawing.Point(20, 390)
        Me.cmdEne.Name = "cmdEne"
        Me.cmdEne.Size = New System.Drawing.Size(160, 40)
        Me.cmdEne.TabIndex = 380
        Me.cmdEne.Text = "仕様基準(省エネ基準)の" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "比消費電力確認" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.cmdEne.UseVisualStyleBackColor = False
        Me.cmdEne.Visible = False
        '
        'SubMenu1
        '
        Me.SubMenu1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuDelete, Me.MenuLotate, Me.MenuProperty, Me.MenuKigouPos, Me.MenuCopy, Me.MenuMove, Me.MenuBaseLine})
        Me.SubMenu1.Name = "ContextMenuStrip1"
        Me.SubMenu1.Size = New System.Drawing.Size(203, 158)
        '
        'MenuDelete
        '
        Me.MenuDelete.Name = "MenuDelete"
        Me.MenuDelete.Size = New System.Drawing.Size(202, 22)
        Me.MenuDelete.Text = "削除(Delete)"
        '
        'MenuLotate
        '
        Me.MenuLotate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuLotateLeft, Me.MenuLotateLeft45, Me.MenuLotateRight45, Me.MenuLotateRight})
        Me.MenuLotate.Name = "MenuLotate"
        Me.MenuLotate.Size = New System.Drawing.Size(202, 22)
        Me.MenuLotate.Text = "回転"
        '
        'MenuLotateLeft
        '
        Me.MenuLotateLeft.Name = "MenuLotateLeft"
        Me.MenuLotateLeft.Size = New System.Drawing.Size(201, 22)
        Me.MenuLotateLeft.Text = "左90度回転（L）"
        '
        'MenuLotateLeft45
        '
        Me.MenuLotateLeft45.Name = "MenuLotateLeft45"
        Me.MenuLotateLeft45.Size = New System.Drawing.Size(201, 22)
        Me.MenuLotateLeft45.Text = "左45度回転（Ctrl+L）"
        '
        'MenuLotateRight45
        '
        Me.MenuLotateRight45.Name = "MenuLotateRight45"
        Me.MenuLotateRight45.Size = New System.Drawing.Size(201, 22)
        Me.MenuLotateRight45.Text = "右45度回転（Ctrl+R）"
        '
        'MenuLotateRight
        '
        Me.MenuLotateRight.Name = "MenuLotateRight"
        Me.MenuLotateRight.Size = New System.Drawing.Size(201, 22)
        Me.MenuLotateRight.Text = "右90度回転(R)"
        '
        'MenuProperty
        '
        Me.MenuProperty.Name = "MenuProperty"
        Me.MenuProperty.Size = New System.Drawing.Size(202, 22)
        Me.MenuProperty.Text = "情報表示(I)"
        '
        'MenuKigouPos
        '
        Me.MenuKigouPos.Name = "MenuKigouPos"
        Me.MenuKigouPos.Size = New System.Drawing.Size(202, 22)
        Me.MenuKigouPos.Text = "記号位置変更(K)"
        '
        'MenuCopy
        '
        Me.MenuCopy.Name = "MenuCopy"
        Me.MenuCopy.Size = New System.Drawing.Size(202, 22)
        Me.MenuCopy.Text = "シンボル一括コピー(T)"
        '
        'MenuMove
        '
        Me.MenuMove.Name = "MenuMove"
        Me.MenuMove.Size = New System.Drawing.Size(202, 22)
        Me.MenuMove.Text = "シンボル一括移動(M)"
        '
        'MenuBaseLine
        '
        Me.MenuBaseLine.Name = "MenuBaseLine"
        Me.MenuBaseLine.Size = New System.Drawing.Size(202, 22)
        Me.MenuBaseLine.Text = "基準線描画ON(G)"
        '
        'TabControl
        '
        Me.TabControl.Controls.Add(Me.TabPage1)
        Me.TabControl.Controls.Add(Me.TabPage2)
        Me.TabControl.Controls.Add(Me.TabPage3)
        Me.TabControl.Controls.Add(Me.TabPage4)
        Me.TabControl.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabControl.ItemSize = New System.Drawing.Size(200, 17)
        Me.TabControl.Location = New System.Drawing.Point(-288, 289)
        Me.TabControl.Multiline = True
        Me.TabControl.Name = "TabControl"
        Me.TabControl.SelectedIndex = 0
        Me.TabControl.Size = New System.Drawing.Size(757, 586)
        Me.TabControl.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.White
        Me.TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage1.Controls.Add(Me.flexRA99)
        Me.TabPage1.Controls.Add(Me.flexPQDuct)
        Me.TabPage1.Controls.Add(Me.flexLocalKiki)
        Me.TabPage1.Controls.Add(Me.flexLocalBak)
        Me.TabPage1.Controls.Add(Me.flexLocal)
        Me.TabPage1.Controls.Add(Me.flexRoomK)
        Me.TabPage1.Controls.Add(Me.LayoutZumen)
        Me.TabPage1.Controls.Add(Me.flexDev)
        Me.TabPage1.Controls.Add(Me.leadMain_0)
        Me.TabPage1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabPage1.ForeColor = System.Drawing.Color.Black
        Me.TabPage1.Location = New System.Drawing.Point(4, 21)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(749, 561)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "　　　図面１　　　"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'flexRA99
        '
        Me.flexRA99.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexRA99.AllowEditing = False
        Me.flexRA99.ColumnInfo = "13,1,0,0,0,95,Columns:"
        Me.flexRA99.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!)
        Me.flexRA99.Location = New System.Drawing.Point(616, 18)
        Me.flexRA99.Name = "flexRA99"
        Me.flexRA99.Rows.Count = 10
        Me.flexRA99.Rows.DefaultSize = 19
        Me.flexRA99.Size = New System.Drawing.Size(100, 100)
        Me.flexRA99.StyleInfo = resources.GetString("flexRA99.StyleInfo")
        Me.flexRA99.TabIndex = 375
        Me.flexRA99.Visible = False
        '
        'flexPQDuct
        '
        Me.flexPQDuct.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexPQDuct.AllowEditing = False
        Me.flexPQDuct.ColumnInfo = "13,1,0,0,0,95,Columns:"
        Me.flexPQDuct.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!)
        Me.flexPQDuct.Location = New System.Drawing.Point(573, 16)
        Me.flexPQDuct.Name = "flexPQDuct"
        Me.flexPQDuct.Rows.Count = 10
        Me.flexPQDuct.Rows.DefaultSize = 19
        Me.flexPQDuct.Size = New System.Drawing.Size(100, 100)
        Me.flexPQDuct.StyleInfo = resources.GetString("flexPQDuct.StyleInfo")
        Me.flexPQDuct.TabIndex = 374
        Me.flexPQDuct.Visible = False
        '
        'flexLocalKiki
        '
        Me.flexLocalKiki.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexLocalKiki.AllowEditing = False
        Me.flexLocalKiki.ColumnInfo = "13,1,0,0,0,95,Columns:"
        Me.flexLocalKiki.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!)
        Me.flexLocalKiki.Location = New System.Drawing.Point(526, 16)
        Me.flexLocalKiki.Name = "flexLocalKiki"
        Me.flexLocalKiki.Rows.Count = 10
        Me.flexLocalKiki.Rows.DefaultSize = 19
        Me.flexLocalKiki.Size = New System.Drawing.Size(100, 100)
        Me.flexLocalKiki.StyleInfo = resources.GetString("flexLocalKiki.StyleInfo")
        Me.flexLocalKiki.TabIndex = 373
        Me.flexLocalKiki.Visible = False
        '
        'flexLocalBak
        '
        Me.flexLocalBak.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexLocalBak.AllowEditing = False
        Me.flexLocalBak.ColumnInfo = "13,1,0,0,0,95,Columns:"
        Me.flexLocalBak.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!)
        Me.flexLocalBak.Location = New System.Drawing.Point(479, 10)
        Me.flexLocalBak.Name = "flexLocalBak"
        Me.flexLocalBak.Rows.Count = 10
        Me.flexLocalBak.Rows.DefaultSize = 19
        Me.flexLocalBak.Size = New System.Drawing.Size(100, 100)
        Me.flexLocalBak.StyleInfo = resources.GetString("flexLocalBak.StyleInfo")
        Me.flexLocalBak.TabIndex = 372
        Me.flexLocalBak.Visible = False
        '
        'flexLocal
        '
        Me.flexLocal.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexLocal.AllowEditing = False
        Me.flexLocal.ColumnInfo = "13,1,0,0,0,95,Columns:"
        Me.flexLocal.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!)
        Me.flexLocal.Location = New System.Drawing.Point(436, 8)
        Me.flexLocal.Name = "flexLocal"
        Me.flexLocal.Rows.Count = 10
        Me.flexLocal.Rows.DefaultSize = 19
        Me.flexLocal.Size = New System.Drawing.Size(100, 100)
        Me.flexLocal.StyleInfo = resources.GetString("flexLocal.StyleInfo")
        Me.flexLocal.TabIndex = 372
        Me.flexLocal.Visible = False
        '
        'flexRoomK
        '
        Me.flexRoomK.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexRoomK.AllowEditing = False
        Me.flexRoomK.ColumnInfo = "13,1,0,0,0,95,Columns:"
        Me.flexRoomK.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!)
        Me.flexRoomK.Location = New System.Drawing.Point(368, 6)
        Me.flexRoomK.Name = "flexRoomK"
        Me.flexRoomK.Rows.Count = 10
        Me.flexRoomK.Rows.DefaultSize = 19
        Me.flexRoomK.Size = New System.Drawing.Size(100, 100)
        Me.flexRoomK.StyleInfo = resources.GetString("flexRoomK.StyleInfo")
        Me.flexRoomK.TabIndex = 338
        Me.flexRoomK.Visible = False
        '
        'LayoutZumen
        '
        Me.LayoutZumen.Controls.Add(Me.LEAD1)
        Me.LayoutZumen.Controls.Add(Me.LEAD2)
        Me.LayoutZumen.Controls.Add(Me.LEAD3)
        Me.LayoutZumen.Controls.Add(Me.LEAD4)
        Me.LayoutZumen.Location = New System.Drawing.Point(289, 83)
        Me.LayoutZumen.Name = "LayoutZumen"
        Me.LayoutZumen.Size = New System.Drawing.Size(539, 340)
        Me.LayoutZumen.TabIndex = 331
        Me.LayoutZumen.Visible = False
        '
        'LEAD1
        '
        Me.LEAD1.Location = New System.Drawing.Point(3, 3)
        Me.LEAD1.Name = "LEAD1"
        Me.LEAD1.OcxState = CType(resources.GetObject("LEAD1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.LEAD1.TabIndex = 13
        '
        'LEAD2
        '
        Me.LEAD2.Location = New System.Drawing.Point(209, 3)
        Me.LEAD2.Name = "LEAD2"
        Me.LEAD2.OcxState = CType(resources.GetObject("LEAD2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.LEAD2.TabIndex = 14
        '
        'LEAD3
        '
        Me.LEAD3.Location = New System.Drawing.Point(3, 159)
        Me.LEAD3.Name = "LEAD3"
        Me.LEAD3.OcxState = CType(resources.GetObject("LEAD3.OcxState"), System.Windows.Forms.AxHost.State)
        Me.LEAD3.TabIndex = 15
        '
        'LEAD4
        '
        Me.LEAD4.Location = New System.Drawing.Point(209, 159)
        Me.LEAD4.Name = "LEAD4"
        Me.LEAD4.OcxState = CType(resources.GetObject("LEAD4.OcxState"), System.Windows.Forms.AxHost.State)
        Me.LEAD4.TabIndex = 16
        '
        'flexDev
        '
        Me.flexDev.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexDev.AllowEditing = False
        Me.flexDev.ColumnInfo = resources.GetString("flexDev.ColumnInfo")
        Me.flexDev.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold)
        Me.flexDev.Location = New System.Drawing.Point(165, -7)
        Me.flexDev.Name = "flexDev"
        Me.flexDev.Rows.DefaultSize = 18
        Me.flexDev.Size = New System.Drawing.Size(300, 201)
        Me.flexDev.StyleInfo = resources.GetString("flexDev.StyleInfo")
        Me.flexDev.TabIndex = 95
        Me.flexDev.Visible = False
        '
        'leadMain_0
        '
        Me.leadMain_0.ContextMenuStrip = Me.SubMenu1
        Me.leadMain_0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.leadMain_0.Location = New System.Drawing.Point(3, 3)
        Me.leadMain_0.Name = "leadMain_0"
        Me.leadMain_0.ClientSize = New System.Drawing.Size(741, 551) 'OcxState の大きさ（Load の 741:551）
        Me.leadMain_0.OcxState = CType(resources.GetObject("leadMain_0.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadMain_0.TabIndex = 1
        '
        'TabPage2
        '
        Me.TabPage2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage2.Controls.Add(Me.leadMain_1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 21)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(749, 561)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "　　　図面2　　　"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'leadMain_1
        '
        Me.leadMain_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.leadMain_1.Location = New System.Drawing.Point(3, 3)
        Me.leadMain_1.Name = "leadMain_1"
        Me.leadMain_1.ClientSize = New System.Drawing.Size(741, 551) 'OcxState の大きさ（Load の 741:551）
        Me.leadMain_1.OcxState = CType(resources.GetObject("leadMain_1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadMain_1.TabIndex = 1
        '
        'TabPage3
        '
        Me.TabPage3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage3.Controls.Add(Me.leadMain_2)
        Me.TabPage3.Location = New System.Drawing.Point(4, 21)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(749, 561)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "　　　図面3　　　"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'leadMain_2
        '
        Me.leadMain_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.leadMain_2.Location = New System.Drawing.Point(3, 3)
        Me.leadMain_2.Name = "leadMain_2"
        Me.leadMain_2.ClientSize = New System.Drawing.Size(741, 551) 'OcxState の大きさ（Load の 741:551）
        Me.leadMain_2.OcxState = CType(resources.GetObject("leadMain_2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadMain_2.TabIndex = 1
        '
        'TabPage4
        '
        Me.TabPage4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage4.Controls.Add(Me.leadMain_3)
        Me.TabPage4.Location = New System.Drawing.Point(4, 21)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(749, 561)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "　　　図面4　　　"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'leadMain_3
        '
        Me.leadMain_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.leadMain_3.Location = New System.Drawing.Point(3, 3)
        Me.leadMain_3.Name = "leadMain_3"
        Me.leadMain_3.ClientSize = New System.Drawing.Size(741, 551) 'OcxState の大きさ（Load の 741:551）
        Me.leadMain_3.OcxState = CType(resources.GetObject("leadMain_3.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadMain_3.TabIndex = 1
        '
    End Sub
End Class
