Partial Class frmMain
    Inherits System.Windows.Forms.Form

#Region " Windows フォーム デザイナ生成コード "

    '''<summary>
    ''' デザイナ サポートに必要なメソッドです。
    ''' このメソッドの内容をコード エディタで変更しないでください。
    '''</summary>
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.imlForToolbar.ImageStream = CType(resources.GetObject("imlForToolbar.ImageStream"), System.Windows.Forms.ImageListStreamer)
        ' The .resx holds no pictures: without the stream, 12 blank 16x16 placeholders take the keys below.
        If Me.imlForToolbar.Images.Count = 0 Then Me.imlForToolbar.Images.AddStrip(New System.Drawing.Bitmap(16 * 12, 16))
        Me.imlForToolbar.TransparentColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.imlForToolbar.Images.SetKeyName(0, "AlignSource")
        Me.imlForToolbar.Images.SetKeyName(1, "AlignAll")
        Me.imlForToolbar.Images.SetKeyName(2, "Select")
        Me.imlForToolbar.Images.SetKeyName(3, "Zoom")
        Me.imlForToolbar.Images.SetKeyName(4, "SelectNext")
        Me.imlForToolbar.Images.SetKeyName(5, "Copy")
        Me.imlForToolbar.Images.SetKeyName(6, "Paste")
        Me.imlForToolbar.Images.SetKeyName(7, "Delete")
        Me.imlForToolbar.Images.SetKeyName(8, "RotateL")
        Me.imlForToolbar.Images.SetKeyName(9, "RotateL45")
        Me.imlForToolbar.Images.SetKeyName(10, "RotateR45")
        Me.imlForToolbar.Images.SetKeyName(11, "RotateR")
        '
        'FlexZumen
        '
        Me.FlexZumen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.FlexZumen.Location = New System.Drawing.Point(444, 262)
        Me.FlexZumen.Name = "FlexZumen"
        Me.FlexZumen.RowTemplate.Height = 21
        Me.FlexZumen.Size = New System.Drawing.Size(181, 125)
        Me.FlexZumen.TabIndex = 332
        Me.FlexZumen.Visible = False
        '
        'lblDummy
        '
        Me.lblDummy.AutoSize = True
        Me.lblDummy.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDummy.Location = New System.Drawing.Point(20, 337)
        Me.lblDummy.Name = "lblDummy"
        Me.lblDummy.Size = New System.Drawing.Size(15, 13)
        Me.lblDummy.TabIndex = 333
        Me.lblDummy.Text = "A"
        Me.lblDummy.Visible = False
        '
        'PanelSyousai
        '
        Me.PanelSyousai.BackColor = System.Drawing.SystemColors.ActiveBorder
        Me.PanelSyousai.BackgroundImage = My.Resources.Resources.BackStoneLight
        Me.PanelSyousai.Controls.Add(Me.PanelPQ)
        Me.PanelSyousai.Controls.Add(Me.flexRA1)
        Me.PanelSyousai.Controls.Add(Me.lblDuct)
        Me.PanelSyousai.Controls.Add(Me.flexRA0)
        Me.PanelSyousai.Controls.Add(Me.flexRA)
        Me.PanelSyousai.Location = New System.Drawing.Point(5, 138)
        Me.PanelSyousai.Name = "PanelSyousai"
        Me.PanelSyousai.Size = New System.Drawing.Size(751, 586)
        Me.PanelSyousai.TabIndex = 336
        Me.PanelSyousai.Visible = False
        '
        'PanelPQ
        '
        Me.PanelPQ.BackColor = System.Drawing.Color.Transparent
        Me.PanelPQ.BackgroundImage = My.Resources.Resources.BackRenga
        Me.PanelPQ.Controls.Add(Me.cmdNoti_15)
        Me.PanelPQ.Controls.Add(Me.cmdNoti_14)
        Me.PanelPQ.Controls.Add(Me.cmdNoti_13)
        Me.PanelPQ.Controls.Add(Me.cmdNoti_12)
        Me.PanelPQ.Controls.Add(Me.cmdNoti_11)
        Me.PanelPQ.Controls.Add(Me.cmdNoti_10)
        Me.PanelPQ.Controls.Add(Me.lblSP_chk)
        Me.PanelPQ.Controls.Add(Me.lblDC_chk)
        Me.PanelPQ.Controls.Add(Me.lblQR)
        Me.PanelPQ.Controls.Add(Me.Label12)
        Me.PanelPQ.Controls.Add(Me.Label8)
        Me.PanelPQ.Controls.Add(Me.lblQY)
        Me.PanelPQ.Controls.Add(Me.Label10)
        Me.PanelPQ.Controls.Add(Me.lstNotchOnOff)
        Me.PanelPQ.Controls.Add(Me.cmdNoti_9)
        Me.PanelPQ.Controls.Add(Me.cmdNoti_8)
        Me.PanelPQ.Controls.Add(Me.txtCalQ)
        Me.PanelPQ.Controls.Add(Me.lblQ0)
        Me.PanelPQ.Controls.Add(Me.lblHinban)
        Me.PanelPQ.Controls.Add(Me.flexPQPoint)
        Me.PanelPQ.Controls.Add(Me.cmbFlex)
        Me.PanelPQ.Controls.Add(Me.cboNotch)
        Me.PanelPQ.Controls.Add(Me.picPQ)
        Me.PanelPQ.Controls.Add(Me.Label6)
        Me.PanelPQ.Controls.Add(Me.Label5)
        Me.PanelPQ.Controls.Add(Me.lblP1)
        Me.PanelPQ.Controls.Add(Me.lblQ1)
        Me.PanelPQ.Controls.Add(Me.Label4)
        Me.PanelPQ.Controls.Add(Me.Label1)
        Me.PanelPQ.Controls.Add(Me.cmdNoti_7)
        Me.PanelPQ.Controls.Add(Me.cmdNoti_6)
        Me.PanelPQ.Controls.Add(Me.cmdNoti_5)
        Me.PanelPQ.Controls.Add(Me.cmdNoti_4)
        Me.PanelPQ.Controls.Add(Me.cmdNoti_3)
        Me.PanelPQ.Controls.Add(Me.cmdNoti_2)
        Me.PanelPQ.Controls.Add(Me.cmdNoti_1)
        Me.PanelPQ.Controls.Add(Me.cmdNoti_0)
        Me.PanelPQ.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelPQ.Location = New System.Drawing.Point(0, 326)
        Me.PanelPQ.Name = "PanelPQ"
        Me.PanelPQ.Size = New System.Drawing.Size(751, 260)
        Me.PanelPQ.TabIndex = 19
        '
        'lblSP_chk
        '
        Me.lblSP_chk.AutoSize = True
        Me.lblSP_chk.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSP_chk.ForeColor = System.Drawing.Color.Red
        Me.lblSP_chk.Location = New System.Drawing.Point(450, 5)
        Me.lblSP_chk.Name = "lblSP_chk"
        Me.lblSP_chk.Size = New System.Drawing.Size(232, 32)
        Me.lblSP_chk.TabIndex = 49
        Me.lblSP_chk.Text = "※想定した静圧を超えています。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　　　　　　　　　　　(xx.xx Pa)"
        Me.lblSP_chk.Visible = False
        '
        'lblDC_chk
        '
        Me.lblDC_chk.AutoSize = True
        Me.lblDC_chk.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDC_chk.ForeColor = System.Drawing.Color.Red
        Me.lblDC_chk.Location = New System.Drawing.Point(426, 13)
        Me.lblDC_chk.Name = "lblDC_chk"
        Me.lblDC_chk.Size = New System.Drawing.Size(219, 16)
        Me.lblDC_chk.TabIndex = 48
        Me.lblDC_chk.Text = "※定風量域から外れています。"
        Me.lblDC_chk.Visible = False
        '
        'lblQR
        '
        Me.lblQR.BackColor = System.Drawing.Color.Transparent
        Me.lblQR.Location = New System.Drawing.Point(669, 62)
        Me.lblQR.Name = "lblQR"
        Me.lblQR.Size = New System.Drawing.Size(38, 14)
        Me.lblQR.TabIndex = 47
        Me.lblQR.Text = "0"
        Me.lblQR.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.Location = New System.Drawing.Point(587, 62)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(83, 12)
        Me.Label12.TabIndex = 46
        Me.Label12.Text = "有効換気量率："
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Location = New System.Drawing.Point(714, 45)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(32, 12)
        Me.Label8.TabIndex = 45
        Me.Label8.Text = "m3/h"
        '
        'lblQY
        '
        Me.lblQY.BackColor = System.Drawing.Color.Transparent
        Me.lblQY.Location = New System.Drawing.Point(668, 45)
        Me.lblQY.Name = "lblQY"
        Me.lblQY.Size = New System.Drawing.Size(38, 14)
        Me.lblQY.TabIndex = 44
        Me.lblQY.Text = "0"
        Me.lblQY.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Location = New System.Drawing.Point(598, 45)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(71, 12)
        Me.Label10.TabIndex = 43
        Me.Label10.Text = "有効換気量："
        '
        'lstNotchOnOff
        '
        Me.lstNotchOnOff.FormattingEnabled = True
        Me.lstNotchOnOff.ItemHeight = 12
        Me.lstNotchOnOff.Location = New System.Drawing.Point(429, 20)
        Me.lstNotchOnOff.Name = "lstNotchOnOff"
        Me.lstNotchOnOff.Size = New System.Drawing.Size(19, 28)
        Me.lstNotchOnOff.TabIndex = 42
        Me.lstNotchOnOff.Visible = False
        '
        'cmdNoti_9
        '
        Me.cmdNoti_9.Location = New System.Drawing.Point(669, 105)
        Me.cmdNoti_9.Name = "cmdNoti_9"
        Me.cmdNoti_9.Size = New System.Drawing.Size(82, 28)
        Me.cmdNoti_9.TabIndex = 29
        Me.cmdNoti_9.Text = "Button1"
        Me.cmdNoti_9.UseVisualStyleBackColor = True
        '
        'cmdNoti_8
        '
        Me.cmdNoti_8.Location = New System.Drawing.Point(580, 185)
        Me.cmdNoti_8.Name = "cmdNoti_8"
        Me.cmdNoti_8.Size = New System.Drawing.Size(84, 28)
        Me.cmdNoti_8.TabIndex = 28
        Me.cmdNoti_8.Text = "Button1"
        Me.cmdNoti_8.UseVisualStyleBackColor = True
        '
        'txtCalQ
        '
        Me.txtCalQ.Location = New System.Drawing.Point(220, 159)
        Me.txtCalQ.Name = "txtCalQ"
        Me.txtCalQ.Size = New System.Drawing.Size(100, 19)
        Me.txtCalQ.TabIndex = 41
        Me.txtCalQ.Visible = False
        '
        'lblQ0
        '
        Me.lblQ0.AutoSize = True
        Me.lblQ0.Location = New System.Drawing.Point(629, 72)
        Me.lblQ0.Name = "lblQ0"
        Me.lblQ0.Size = New System.Drawing.Size(38, 12)
        Me.lblQ0.TabIndex = 40
        Me.lblQ0.Text = "Label7"
        Me.lblQ0.Visible = False
        '
        'lblHinban
        '
        Me.lblHinban.AutoSize = True
        Me.lblHinban.Location = New System.Drawing.Point(627, 55)
        Me.lblHinban.Name = "lblHinban"
        Me.lblHinban.Size = New System.Drawing.Size(38, 12)
        Me.lblHinban.TabIndex = 39
        Me.lblHinban.Text = "Label7"
        Me.lblHinban.Visible = False
        '
        'flexPQPoint
        '
        Me.flexPQPoint.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.flexPQPoint.Location = New System.Drawing.Point(139, 102)
        Me.flexPQPoint.Name = "flexPQPoint"
        Me.flexPQPoint.RowTemplate.Height = 21
        Me.flexPQPoint.Size = New System.Drawing.Size(240, 150)
        Me.flexPQPoint.TabIndex = 38
        Me.flexPQPoint.Visible = False
        '
        'cmbFlex
        '
        Me.cmbFlex.FormattingEnabled = True
        Me.cmbFlex.Location = New System.Drawing.Point(74, 142)
        Me.cmbFlex.Name = "cmbFlex"
        Me.cmbFlex.Size = New System.Drawing.Size(36, 20)
        Me.cmbFlex.TabIndex = 36
        '
        'cboNotch
        '
        Me.cboNotch.FormattingEnabled = True
        Me.cboNotch.Location = New System.Drawing.Point(88, 198)
        Me.cboNotch.Name = "cboNotch"
        Me.cboNotch.Size = New System.Drawing.Size(232, 20)
        Me.cboNotch.TabIndex = 35
        Me.cboNotch.Visible = False
        '
        'picPQ
        '
        Me.picPQ.BackColor = System.Drawing.Color.White
        Me.picPQ.Location = New System.Drawing.Point(10, 10)
        Me.picPQ.Name = "picPQ"
        Me.picPQ.Size = New System.Drawing.Size(380, 241)
        Me.picPQ.TabIndex = 34
        Me.picPQ.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.Location = New System.Drawing.Point(546, 75)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(18, 12)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "Pa"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.Location = New System.Drawing.Point(548, 45)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(32, 12)
        Me.Label5.TabIndex = 32
        Me.Label5.Text = "m3/h"
        '
        'lblP1
        '
        Me.lblP1.BackColor = System.Drawing.Color.Transparent
        Me.lblP1.Location = New System.Drawing.Point(508, 75)
        Me.lblP1.Name = "lblP1"
        Me.lblP1.Size = New System.Drawing.Size(38, 14)
        Me.lblP1.TabIndex = 31
        Me.lblP1.Text = "0"
        Me.lblP1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblQ1
        '
        Me.lblQ1.BackColor = System.Drawing.Color.Transparent
        Me.lblQ1.Location = New System.Drawing.Point(502, 45)
        Me.lblQ1.Name = "lblQ1"
        Me.lblQ1.Size = New System.Drawing.Size(38, 14)
        Me.lblQ1.TabIndex = 30
        Me.lblQ1.Text = "0"
        Me.lblQ1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Location = New System.Drawing.Point(407, 75)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(83, 12)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "最大圧力損失："
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(417, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(73, 12)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "システム風量："
        '
        'cmdNoti_7
        '
        Me.cmdNoti_7.Location = New System.Drawing.Point(580, 145)
        Me.cmdNoti_7.Name = "cmdNoti_7"
        Me.cmdNoti_7.Size = New System.Drawing.Size(84, 28)
        Me.cmdNoti_7.TabIndex = 27
        Me.cmdNoti_7.Text = "Button1"
        Me.cmdNoti_7.UseVisualStyleBackColor = True
        '
        'cmdNoti_6
        '
        Me.cmdNoti_6.Location = New System.Drawing.Point(580, 105)
        Me.cmdNoti_6.Name = "cmdNoti_6"
        Me.cmdNoti_6.Size = New System.Drawing.Size(84, 28)
        Me.cmdNoti_6.TabIndex = 26
        Me.cmdNoti_6.Text = "Button1"
        Me.cmdNoti_6.UseVisualStyleBackColor = True
        '
        'cmdNoti_5
        '
        Me.cmdNoti_5.Location = New System.Drawing.Point(490, 185)
        Me.cmdNoti_5.Name = "cmdNoti_5"
        Me.cmdNoti_5.Size = New System.Drawing.Size(84, 28)
        Me.cmdNoti_5.TabIndex = 25
        Me.cmdNoti_5.Text = "Button1"
        Me.cmdNoti_5.UseVisualStyleBackColor = True
        '
        'cmdNoti_4
        '
        Me.cmdNoti_4.Location = New System.Drawing.Point(490, 145)
        Me.cmdNoti_4.Name = "cmdNoti_4"
        Me.cmdNoti_4.Size = New System.Drawing.Size(84, 28)
        Me.cmdNoti_4.TabIndex = 24
        Me.cmdNoti_4.Text = "Button1"
        Me.cmdNoti_4.UseVisualStyleBackColor = True
        '
        'cmdNoti_3
        '
        Me.cmdNoti_3.Location = New System.Drawing.Point(490, 105)
        Me.cmdNoti_3.Name = "cmdNoti_3"
        Me.cmdNoti_3.Size = New System.Drawing.Size(84, 28)
        Me.cmdNoti_3.TabIndex = 23
        Me.cmdNoti_3.Text = "Button1"
        Me.cmdNoti_3.UseVisualStyleBackColor = True
        '
        'cmdNoti_2
        '
        Me.cmdNoti_2.Location = New System.Drawing.Point(400, 185)
        Me.cmdNoti_2.Name = "cmdNoti_2"
        Me.cmdNoti_2.Size = New System.Drawing.Size(84, 28)
        Me.cmdNoti_2.TabIndex = 22
        Me.cmdNoti_2.Text = "Button1"
        Me.cmdNoti_2.UseVisualStyleBackColor = True
        '
        'cmdNoti_1
        '
        Me.cmdNoti_1.Location = New System.Drawing.Point(400, 145)
        Me.cmdNoti_1.Name = "cmdNoti_1"
        Me.cmdNoti_1.Size = New System.Drawing.Size(84, 28)
        Me.cmdNoti_1.TabIndex = 21
        Me.cmdNoti_1.Text = "Button1"
        Me.cmdNoti_1.UseVisualStyleBackColor = True
        '
        'cmdNoti_0
        '
        Me.cmdNoti_0.Location = New System.Drawing.Point(400, 105)
        Me.cmdNoti_0.Name = "cmdNoti_0"
        Me.cmdNoti_0.Size = New System.Drawing.Size(84, 28)
        Me.cmdNoti_0.TabIndex = 20
        Me.cmdNoti_0.Text = "Button1"
        Me.cmdNoti_0.UseVisualStyleBackColor = True
        '
        'flexRA1
        '
        Me.flexRA1.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexRA1.Location = New System.Drawing.Point(10, 10)
        Me.flexRA1.Name = "flexRA1"
        Me.flexRA1.Rows.DefaultSize = 16
        Me.flexRA1.Size = New System.Drawing.Size(750, 300)
        Me.flexRA1.TabIndex = 21
        Me.flexRA1.Visible = False
        '
        'lblDuct
        '
        Me.lblDuct.AutoSize = True
        Me.lblDuct.BackColor = System.Drawing.Color.Transparent
        Me.lblDuct.ForeColor = System.Drawing.Color.Fuchsia
        Me.lblDuct.Location = New System.Drawing.Point(315, 60)
        Me.lblDuct.Name = "lblDuct"
        Me.lblDuct.Size = New System.Drawing.Size(9, 12)
        Me.lblDuct.TabIndex = 22
        Me.lblDuct.Text = " "
        '
        'flexRA0
        '
        Me.flexRA0.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexRA0.Location = New System.Drawing.Point(10, 10)
        Me.flexRA0.Name = "flexRA0"
        Me.flexRA0.Rows.DefaultSize = 16
        Me.flexRA0.Size = New System.Drawing.Size(750, 300)
        Me.flexRA0.TabIndex = 20
        Me.flexRA0.Visible = False
        '
        'flexRA
        '
        Me.flexRA.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexRA.Location = New System.Drawing.Point(10, 10)
        Me.flexRA.Name = "flexRA"
        Me.flexRA.Rows.DefaultSize = 16
        Me.flexRA.Size = New System.Drawing.Size(750, 310)
        Me.flexRA.TabIndex = 0
        '
        'PanelKanki
        '
        Me.PanelKanki.AutoScroll = True
        Me.PanelKanki.BackgroundImage = My.Resources.Resources.BackStoneLight
        Me.PanelKanki.Controls.Add(Me.lblKankiMes_1)
        Me.PanelKanki.Controls.Add(Me.Label3)
        Me.PanelKanki.Controls.Add(Me.pan_ApplyKbn)
        Me.PanelKanki.Controls.Add(Me.fraRASA)
        Me.PanelKanki.Controls.Add(Me.lblKyouyou)
        Me.PanelKanki.Controls.Add(Me.panHanteiMode)
        Me.PanelKanki.Controls.Add(Me.cboNotchKAll)
        Me.PanelKanki.Controls.Add(Me.cboNotchK)
        Me.PanelKanki.Controls.Add(Me.flexDuctC)
        Me.PanelKanki.Controls.Add(Me.lblStatic12_3)
        Me.PanelKanki.Controls.Add(Me.lblStatic12_1)
        Me.PanelKanki.Controls.Add(Me.lblStatic12_0)
        Me.PanelKanki.Controls.Add(Me.lstFloor)
        Me.PanelKanki.Controls.Add(Me.lstRoom2)
        Me.PanelKanki.Controls.Add(Me.flexDuctB)
        Me.PanelKanki.Controls.Add(Me.flexDuctA)
        Me.PanelKanki.Controls.Add(Me.panHantei_1)
        Me.PanelKanki.Controls.Add(Me.panHantei_0)
        Me.PanelKanki.Location = New System.Drawing.Point(20, 88)
        Me.PanelKanki.Name = "PanelKanki"
        Me.PanelKanki.Size = New System.Drawing.Size(756, 586)
        Me.PanelKanki.TabIndex = 337
        Me.PanelKanki.Visible = False
        '
        'lblKankiMes_1
        '
        Me.lblKankiMes_1.AutoSize = True
        Me.lblKankiMes_1.BackColor = System.Drawing.Color.Transparent
        Me.lblKankiMes_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKankiMes_1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKankiMes_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKankiMes_1.Location = New System.Drawing.Point(602, 450)
        Me.lblKankiMes_1.Name = "lblKankiMes_1"
        Me.lblKankiMes_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKankiMes_1.Size = New System.Drawing.Size(150, 12)
        Me.lblKankiMes_1.TabIndex = 379
        Me.lblKankiMes_1.Text = "15%増：0.575回/ｈ以上で適合"
        Me.lblKankiMes_1.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(222, 218)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 12)
        Me.Label3.TabIndex = 378
        Me.Label3.Text = "表示切替："
        '
        'pan_ApplyKbn
        '
        Me.pan_ApplyKbn.BackColor = System.Drawing.Color.Transparent
        Me.pan_ApplyKbn.Controls.Add(Me.optApplyKbn_0)
        Me.pan_ApplyKbn.Controls.Add(Me.optApplyKbn_6)
        Me.pan_ApplyKbn.Controls.Add(Me.optApplyKbn_5)
        Me.pan_ApplyKbn.Controls.Add(Me.optApplyKbn_4)
        Me.pan_ApplyKbn.Controls.Add(Me.optApplyKbn_3)
        Me.pan_ApplyKbn.Controls.Add(Me.optApplyKbn_2)
        Me.pan_ApplyKbn.Controls.Add(Me.optApplyKbn_1)
        Me.pan_ApplyKbn.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pan_ApplyKbn.Location = New System.Drawing.Point(283, 210)
        Me.pan_ApplyKbn.Name = "pan_ApplyKbn"
        Me.pan_ApplyKbn.Size = New System.Drawing.Size(415, 24)
        Me.pan_ApplyKbn.TabIndex = 377
        '
        'optApplyKbn_0
        '
        Me.optApplyKbn_0.AutoSize = True
        Me.optApplyKbn_0.Checked = True
        Me.optApplyKbn_0.Location = New System.Drawing.Point(4, 5)
        Me.optApplyKbn_0.Name = "optApplyKbn_0"
        Me.optApplyKbn_0.Size = New System.Drawing.Size(48, 17)
        Me.optApplyKbn_0.TabIndex = 0
        Me.optApplyKbn_0.TabStop = True
        Me.optApplyKbn_0.Text = "全て"
        Me.optApplyKbn_0.UseVisualStyleBackColor = True
        '
        'optApplyKbn_6
        '
        Me.optApplyKbn_6.AutoSize = True
        Me.optApplyKbn_6.Enabled = False
        Me.optApplyKbn_6.Location = New System.Drawing.Point(353, 5)
        Me.optApplyKbn_6.Name = "optApplyKbn_6"
        Me.optApplyKbn_6.Size = New System.Drawing.Size(60, 17)
        Me.optApplyKbn_6.TabIndex = 7
        Me.optApplyKbn_6.Text = "共用６"
        Me.optApplyKbn_6.UseVisualStyleBackColor = True
        '
        'optApplyKbn_5
        '
        Me.optApplyKbn_5.AutoSize = True
        Me.optApplyKbn_5.Enabled = False
        Me.optApplyKbn_5.Location = New System.Drawing.Point(293, 5)
        Me.optApplyKbn_5.Name = "optApplyKbn_5"
        Me.optApplyKbn_5.Size = New System.Drawing.Size(58, 17)
        Me.optApplyKbn_5.TabIndex = 6
        Me.optApplyKbn_5.Text = "共用5"
        Me.optApplyKbn_5.UseVisualStyleBackColor = True
        '
        'optApplyKbn_4
        '
        Me.optApplyKbn_4.AutoSize = True
        Me.optApplyKbn_4.Enabled = False
        Me.optApplyKbn_4.Location = New System.Drawing.Point(233, 5)
        Me.optApplyKbn_4.Name = "optApplyKbn_4"
        Me.optApplyKbn_4.Size = New System.Drawing.Size(58, 17)
        Me.optApplyKbn_4.TabIndex = 5
        Me.optApplyKbn_4.Text = "共用4"
        Me.optApplyKbn_4.UseVisualStyleBackColor = True
        '
        'optApplyKbn_3
        '
        Me.optApplyKbn_3.AutoSize = True
        Me.optApplyKbn_3.Enabled = False
        Me.optApplyKbn_3.Location = New System.Drawing.Point(173, 5)
        Me.optApplyKbn_3.Name = "optApplyKbn_3"
        Me.optApplyKbn_3.Size = New System.Drawing.Size(58, 17)
        Me.optApplyKbn_3.TabIndex = 4
        Me.optApplyKbn_3.Text = "共用3"
        Me.optApplyKbn_3.UseVisualStyleBackColor = True
        '
        'optApplyKbn_2
        '
        Me.optApplyKbn_2.AutoSize = True
        Me.optApplyKbn_2.Enabled = False
        Me.optApplyKbn_2.Location = New System.Drawing.Point(113, 5)
        Me.optApplyKbn_2.Name = "optApplyKbn_2"
        Me.optApplyKbn_2.Size = New System.Drawing.Size(58, 17)
        Me.optApplyKbn_2.TabIndex = 3
        Me.optApplyKbn_2.Text = "共用2"
        Me.optApplyKbn_2.UseVisualStyleBackColor = True
        '
        'optApplyKbn_1
        '
        Me.optApplyKbn_1.AutoSize = True
        Me.optApplyKbn_1.Location = New System.Drawing.Point(53, 5)
        Me.optApplyKbn_1.Name = "optApplyKbn_1"
        Me.optApplyKbn_1.Size = New System.Drawing.Size(58, 17)
        Me.optApplyKbn_1.TabIndex = 2
        Me.optApplyKbn_1.Text = "共用1"
        Me.optApplyKbn_1.UseVisualStyleBackColor = True
        '
        'fraRASA
        '
        Me.fraRASA.BackColor = System.Drawing.Color.Transparent
        Me.fraRASA.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.fraRASA.Controls.Add(Me.optRASA_1)
        Me.fraRASA.Controls.Add(Me.lblRASA)
        Me.fraRASA.Controls.Add(Me.optRASA_0)
        Me.fraRASA.Location = New System.Drawing.Point(349, 441)
        Me.fraRASA.Name = "fraRASA"
        Me.fraRASA.Size = New System.Drawing.Size(240, 26)
        Me.fraRASA.TabIndex = 374
        '
        'optRASA_1
        '
        Me.optRASA_1.BackColor = System.Drawing.Color.Transparent
        Me.optRASA_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRASA_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRASA_1.Location = New System.Drawing.Point(173, 3)
        Me.optRASA_1.Name = "optRASA_1"
        Me.optRASA_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRASA_1.Size = New System.Drawing.Size(67, 17)
        Me.optRASA_1.TabIndex = 73
        Me.optRASA_1.TabStop = True
        Me.optRASA_1.Text = "排気側"
        Me.optRASA_1.UseVisualStyleBackColor = False
        '
        'lblRASA
        '
        Me.lblRASA.AutoSize = True
        Me.lblRASA.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRASA.Location = New System.Drawing.Point(3, 4)
        Me.lblRASA.Name = "lblRASA"
        Me.lblRASA.Size = New System.Drawing.Size(91, 13)
        Me.lblRASA.TabIndex = 74
        Me.lblRASA.Text = "合否判定切替"
        '
        'optRASA_0
        '
        Me.optRASA_0.BackColor = System.Drawing.Color.Transparent
        Me.optRASA_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optRASA_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optRASA_0.Location = New System.Drawing.Point(100, 3)
        Me.optRASA_0.Name = "optRASA_0"
        Me.optRASA_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optRASA_0.Size = New System.Drawing.Size(67, 17)
        Me.optRASA_0.TabIndex = 72
        Me.optRASA_0.TabStop = True
        Me.optRASA_0.Text = "給気側"
        Me.optRASA_0.UseVisualStyleBackColor = False
        '
        'lblKyouyou
        '
        Me.lblKyouyou.BackColor = System.Drawing.Color.Transparent
        Me.lblKyouyou.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblKyouyou.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKyouyou.Location = New System.Drawing.Point(205, 441)
        Me.lblKyouyou.Name = "lblKyouyou"
        Me.lblKyouyou.Size = New System.Drawing.Size(140, 26)
        Me.lblKyouyou.TabIndex = 373
        Me.lblKyouyou.Text = "判定表示 共用１"
        Me.lblKyouyou.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'panHanteiMode
        '
        Me.panHanteiMode.BackColor = System.Drawing.Color.Transparent
        Me.panHanteiMode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panHanteiMode.Controls.Add(Me.optHanteiMode_1)
        Me.panHanteiMode.Controls.Add(Me.optHanteiMode_0)
        Me.panHanteiMode.Location = New System.Drawing.Point(10, 441)
        Me.panHanteiMode.Name = "panHanteiMode"
        Me.panHanteiMode.Size = New System.Drawing.Size(190, 26)
        Me.panHanteiMode.TabIndex = 372
        '
        'optHanteiMode_1
        '
        Me.optHanteiMode_1.BackColor = System.Drawing.Color.Transparent
        Me.optHanteiMode_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optHanteiMode_1.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optHanteiMode_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHanteiMode_1.Location = New System.Drawing.Point(101, 3)
        Me.optHanteiMode_1.Name = "optHanteiMode_1"
        Me.optHanteiMode_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optHanteiMode_1.Size = New System.Drawing.Size(90, 20)
        Me.optHanteiMode_1.TabIndex = 73
        Me.optHanteiMode_1.Text = "詳細表示"
        Me.optHanteiMode_1.UseVisualStyleBackColor = False
        '
        'optHanteiMode_0
        '
        Me.optHanteiMode_0.BackColor = System.Drawing.Color.Transparent
        Me.optHanteiMode_0.Checked = True
        Me.optHanteiMode_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optHanteiMode_0.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optHanteiMode_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHanteiMode_0.Location = New System.Drawing.Point(11, 3)
        Me.optHanteiMode_0.Name = "optHanteiMode_0"
        Me.optHanteiMode_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optHanteiMode_0.Size = New System.Drawing.Size(90, 20)
        Me.optHanteiMode_0.TabIndex = 72
        Me.optHanteiMode_0.TabStop = True
        Me.optHanteiMode_0.Text = "一覧表示"
        Me.optHanteiMode_0.UseVisualStyleBackColor = False
        '
        'cboNotchKAll
        '
        Me.cboNotchKAll.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNotchKAll.FormattingEnabled = True
        Me.cboNotchKAll.Location = New System.Drawing.Point(381, 5)
        Me.cboNotchKAll.Name = "cboNotchKAll"
        Me.cboNotchKAll.Size = New System.Drawing.Size(100, 20)
        Me.cboNotchKAll.TabIndex = 369
        Me.cboNotchKAll.Visible = False
        '
        'cboNotchK
        '
        Me.cboNotchK.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNotchK.FormattingEnabled = True
        Me.cboNotchK.Location = New System.Drawing.Point(255, 7)
        Me.cboNotchK.Name = "cboNotchK"
        Me.cboNotchK.Size = New System.Drawing.Size(100, 20)
        Me.cboNotchK.TabIndex = 368
        Me.cboNotchK.Visible = False
        '
        'flexDuctC
        '
        Me.flexDuctC.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexDuctC.AllowEditing = False
        Me.flexDuctC.ColumnInfo = resources.GetString("flexDuctC.ColumnInfo")
        Me.flexDuctC.Location = New System.Drawing.Point(10, 14)
        Me.flexDuctC.Name = "flexDuctC"
        Me.flexDuctC.Rows.DefaultSize = 16
        Me.flexDuctC.Size = New System.Drawing.Size(740, 190)
        Me.flexDuctC.TabIndex = 98
        '
        'lblStatic12_3
        '
        Me.lblStatic12_3.AutoSize = True
        Me.lblStatic12_3.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic12_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic12_3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic12_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic12_3.Location = New System.Drawing.Point(10, 0)
        Me.lblStatic12_3.Name = "lblStatic12_3"
        Me.lblStatic12_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic12_3.Size = New System.Drawing.Size(134, 13)
        Me.lblStatic12_3.TabIndex = 97
        Me.lblStatic12_3.Text = "【個別換気　設備機器】"
        '
        'lblStatic12_1
        '
        Me.lblStatic12_1.AutoSize = True
        Me.lblStatic12_1.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic12_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic12_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic12_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic12_1.Location = New System.Drawing.Point(10, 220)
        Me.lblStatic12_1.Name = "lblStatic12_1"
        Me.lblStatic12_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic12_1.Size = New System.Drawing.Size(134, 13)
        Me.lblStatic12_1.TabIndex = 92
        Me.lblStatic12_1.Text = "【共用換気　設備機器】"
        '
        'lblStatic12_0
        '
        Me.lblStatic12_0.AutoSize = True
        Me.lblStatic12_0.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic12_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic12_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic12_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic12_0.Location = New System.Drawing.Point(47, 8)
        Me.lblStatic12_0.Name = "lblStatic12_0"
        Me.lblStatic12_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic12_0.Size = New System.Drawing.Size(160, 13)
        Me.lblStatic12_0.TabIndex = 91
        Me.lblStatic12_0.Text = "【設計風量　全館対応部分】"
        Me.lblStatic12_0.Visible = False
        '
        'lstFloor
        '
        Me.lstFloor.FormattingEnabled = True
        Me.lstFloor.ItemHeight = 12
        Me.lstFloor.Location = New System.Drawing.Point(174, 11)
        Me.lstFloor.Name = "lstFloor"
        Me.lstFloor.Size = New System.Drawing.Size(8, 16)
        Me.lstFloor.TabIndex = 25
        Me.lstFloor.Visible = False
        '
        'lstRoom2
        '
        Me.lstRoom2.FormattingEnabled = True
        Me.lstRoom2.ItemHeight = 12
        Me.lstRoom2.Location = New System.Drawing.Point(182, 5)
        Me.lstRoom2.Name = "lstRoom2"
        Me.lstRoom2.Size = New System.Drawing.Size(10, 16)
        Me.lstRoom2.TabIndex = 24
        Me.lstRoom2.Visible = False
        '
        'flexDuctB
        '
        Me.flexDuctB.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexDuctB.AllowEditing = False
        Me.flexDuctB.ColumnInfo = resources.GetString("flexDuctB.ColumnInfo")
        Me.flexDuctB.Location = New System.Drawing.Point(10, 234)
        Me.flexDuctB.Name = "flexDuctB"
        Me.flexDuctB.Rows.DefaultSize = 16
        Me.flexDuctB.Size = New System.Drawing.Size(740, 195)
        Me.flexDuctB.TabIndex = 23
        '
        'flexDuctA
        '
        Me.flexDuctA.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexDuctA.AllowEditing = False
        Me.flexDuctA.ColumnInfo = resources.GetString("flexDuctA.ColumnInfo")
        Me.flexDuctA.Location = New System.Drawing.Point(50, 30)
        Me.flexDuctA.Name = "flexDuctA"
        Me.flexDuctA.Rows.DefaultSize = 16
        Me.flexDuctA.Size = New System.Drawing.Size(610, 120)
        Me.flexDuctA.TabIndex = 22
        Me.flexDuctA.Visible = False
        '
        'panHantei_1
        '
        Me.panHantei_1.BackColor = System.Drawing.Color.Transparent
        Me.panHantei_1.Controls.Add(Me.lblTekigou_1)
        Me.panHantei_1.Controls.Add(Me.lblVC_3)
        Me.panHantei_1.Controls.Add(Me.lblKanki_3)
        Me.panHantei_1.Controls.Add(Me.lblVC_2)
        Me.panHantei_1.Controls.Add(Me.lblKanki_5)
        Me.panHantei_1.Controls.Add(Me.lblKekka_5)
        Me.panHantei_1.Controls.Add(Me.lblKekka_3)
        Me.panHantei_1.Controls.Add(Me.lblKekka_4)
        Me.panHantei_1.Controls.Add(Me.lblComment)
        Me.panHantei_1.Controls.Add(Me.lblStatic12_2)
        Me.panHantei_1.Controls.Add(Me.lblKekkaD_0)
        Me.panHantei_1.Controls.Add(Me.lblKekkaD_2)
        Me.panHantei_1.Controls.Add(Me.lblKekkaD_3)
        Me.panHantei_1.Controls.Add(Me.lblD4_0)
        Me.panHantei_1.Controls.Add(Me.lblD1_0)
        Me.panHantei_1.Controls.Add(Me.lblKankiMes)
        Me.panHantei_1.Controls.Add(Me.lblD3_0)
        Me.panHantei_1.Controls.Add(Me.lblKekkaD_1)
        Me.panHantei_1.Controls.Add(Me.lblD2_0)
        Me.panHantei_1.Controls.Add(Me.lblKekkaD_4)
        Me.panHantei_1.Controls.Add(Me.lblKekkaD_6)
        Me.panHantei_1.Controls.Add(Me.lblStatic12_6)
        Me.panHantei_1.Controls.Add(Me.lblKekkaD_7)
        Me.panHantei_1.Controls.Add(Me.lblD4_1)
        Me.panHantei_1.Controls.Add(Me.lblD2_1)
        Me.panHantei_1.Controls.Add(Me.lblD1_1)
        Me.panHantei_1.Controls.Add(Me.lblKekkaD_5)
        Me.panHantei_1.Controls.Add(Me.lblD3_1)
        Me.panHantei_1.Location = New System.Drawing.Point(0, 470)
        Me.panHantei_1.Name = "panHantei_1"
        Me.panHantei_1.Size = New System.Drawing.Size(756, 140)
        Me.panHantei_1.TabIndex = 375
        '
        'lblTekigou_1
        '
        Me.lblTekigou_1.BackColor = System.Drawing.Color.LightYellow
        Me.lblTekigou_1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblTekigou_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTekigou_1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTekigou_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTekigou_1.Location = New System.Drawing.Point(653, 105)
        Me.lblTekigou_1.Name = "lblTekigou_1"
        Me.lblTekigou_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTekigou_1.Size = New System.Drawing.Size(80, 26)
        Me.lblTekigou_1.TabIndex = 375
        Me.lblTekigou_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblVC_3
        '
        Me.lblVC_3.BackColor = System.Drawing.Color.LightYellow
        Me.lblVC_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVC_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVC_3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblVC_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVC_3.Location = New System.Drawing.Point(533, 105)
        Me.lblVC_3.Name = "lblVC_3"
        Me.lblVC_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVC_3.Size = New System.Drawing.Size(120, 26)
        Me.lblVC_3.TabIndex = 374
        Me.lblVC_3.Text = "150.00"
        Me.lblVC_3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKanki_3
        '
        Me.lblKanki_3.BackColor = System.Drawing.Color.Transparent
        Me.lblKanki_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKanki_3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKanki_3.ForeColor = System.Drawing.Color.Blue
        Me.lblKanki_3.Location = New System.Drawing.Point(411, 71)
        Me.lblKanki_3.Name = "lblKanki_3"
        Me.lblKanki_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKanki_3.Size = New System.Drawing.Size(110, 14)
        Me.lblKanki_3.TabIndex = 368
        Me.lblKanki_3.Text = "【給排バランス】"
        '
        'lblVC_2
        '
        Me.lblVC_2.BackColor = System.Drawing.Color.LightYellow
        Me.lblVC_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblVC_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVC_2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblVC_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVC_2.Location = New System.Drawing.Point(413, 105)
        Me.lblVC_2.Name = "lblVC_2"
        Me.lblVC_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVC_2.Size = New System.Drawing.Size(120, 26)
        Me.lblVC_2.TabIndex = 373
        Me.lblVC_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKanki_5
        '
        Me.lblKanki_5.AutoSize = True
        Me.lblKanki_5.BackColor = System.Drawing.Color.Transparent
        Me.lblKanki_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKanki_5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKanki_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKanki_5.Location = New System.Drawing.Point(517, 72)
        Me.lblKanki_5.Name = "lblKanki_5"
        Me.lblKanki_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKanki_5.Size = New System.Drawing.Size(192, 12)
        Me.lblKanki_5.TabIndex = 369
        Me.lblKanki_5.Text = "※排気風量≦給気風量の場合に適合"
        '
        'lblKekka_5
        '
        Me.lblKekka_5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblKekka_5.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKekka_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKekka_5.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKekka_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKekka_5.Location = New System.Drawing.Point(653, 86)
        Me.lblKekka_5.Name = "lblKekka_5"
        Me.lblKekka_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKekka_5.Size = New System.Drawing.Size(80, 20)
        Me.lblKekka_5.TabIndex = 372
        Me.lblKekka_5.Text = "比率(給/排)"
        Me.lblKekka_5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKekka_3
        '
        Me.lblKekka_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblKekka_3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKekka_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKekka_3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKekka_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKekka_3.Location = New System.Drawing.Point(413, 86)
        Me.lblKekka_3.Name = "lblKekka_3"
        Me.lblKekka_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKekka_3.Size = New System.Drawing.Size(120, 20)
        Me.lblKekka_3.TabIndex = 370
        Me.lblKekka_3.Text = "排気風量(m3/h)"
        Me.lblKekka_3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKekka_4
        '
        Me.lblKekka_4.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblKekka_4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKekka_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKekka_4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKekka_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKekka_4.Location = New System.Drawing.Point(533, 86)
        Me.lblKekka_4.Name = "lblKekka_4"
        Me.lblKekka_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKekka_4.Size = New System.Drawing.Size(120, 20)
        Me.lblKekka_4.TabIndex = 371
        Me.lblKekka_4.Text = "給気風量(m3/h)"
        Me.lblKekka_4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblComment
        '
        Me.lblComment.BackColor = System.Drawing.Color.Transparent
        Me.lblComment.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblComment.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblComment.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblComment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblComment.Location = New System.Drawing.Point(420, 91)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblComment.Size = New System.Drawing.Size(299, 40)
        Me.lblComment.TabIndex = 376
        Me.lblComment.Text = "給気口の数はよろしいですか？" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（給気口は 10 ～12 畳に １個が目安です）"
        Me.lblComment.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblComment.Visible = False
        '
        'lblStatic12_2
        '
        Me.lblStatic12_2.AutoSize = True
        Me.lblStatic12_2.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic12_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic12_2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic12_2.ForeColor = System.Drawing.Color.Blue
        Me.lblStatic12_2.Location = New System.Drawing.Point(10, 3)
        Me.lblStatic12_2.Name = "lblStatic12_2"
        Me.lblStatic12_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic12_2.Size = New System.Drawing.Size(133, 13)
        Me.lblStatic12_2.TabIndex = 89
        Me.lblStatic12_2.Text = "【設計換気量の判定】"
        '
        'lblKekkaD_0
        '
        Me.lblKekkaD_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblKekkaD_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKekkaD_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKekkaD_0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKekkaD_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKekkaD_0.Location = New System.Drawing.Point(10, 17)
        Me.lblKekkaD_0.Name = "lblKekkaD_0"
        Me.lblKekkaD_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblKekkaD_0.Size = New System.Drawing.Size(130, 20)
        Me.lblKekkaD_0.TabIndex = 73
        Me.lblKekkaD_0.Text = "必要換気量(m3/h)"
        Me.lblKekkaD_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblKekkaD_2
        '
        Me.lblKekkaD_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.lblKekkaD_2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblKekkaD_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblKekkaD_2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKekkaD_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblKekkaD_2.Location = New System.Drawing.Point(180, 17)
        Me.lblKekkaD_2.Name = "lblKekkaD_2"
    End Sub

#End Region
End Class
