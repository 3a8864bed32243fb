Imports System.Windows.Forms

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart6()
        '
        'lblHantei3_0
        '
        Me.lblHantei3_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHantei3_0.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHantei3_0.ForeColor = System.Drawing.Color.Red
        Me.lblHantei3_0.Location = New System.Drawing.Point(33, 65)
        Me.lblHantei3_0.Name = "lblHantei3_0"
        Me.lblHantei3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHantei3_0.Size = New System.Drawing.Size(59, 16)
        Me.lblHantei3_0.TabIndex = 60
        Me.lblHantei3_0.Text = "未使用"
        Me.lblHantei3_0.Visible = False
        '
        'lblHantei2_0
        '
        Me.lblHantei2_0.BackColor = System.Drawing.Color.Transparent
        Me.lblHantei2_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHantei2_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHantei2_0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHantei2_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHantei2_0.Location = New System.Drawing.Point(50, 104)
        Me.lblHantei2_0.Name = "lblHantei2_0"
        Me.lblHantei2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHantei2_0.Size = New System.Drawing.Size(60, 26)
        Me.lblHantei2_0.TabIndex = 59
        Me.lblHantei2_0.Text = "適合"
        Me.lblHantei2_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle4_0
        '
        Me.lblTitle4_0.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle4_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTitle4_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle4_0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle4_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitle4_0.Location = New System.Drawing.Point(50, 88)
        Me.lblTitle4_0.Name = "lblTitle4_0"
        Me.lblTitle4_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle4_0.Size = New System.Drawing.Size(60, 18)
        Me.lblTitle4_0.TabIndex = 58
        Me.lblTitle4_0.Text = "判定"
        Me.lblTitle4_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle2_0
        '
        Me.lblTitle2_0.AutoSize = True
        Me.lblTitle2_0.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle2_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle2_0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle2_0.ForeColor = System.Drawing.Color.Blue
        Me.lblTitle2_0.Location = New System.Drawing.Point(46, 74)
        Me.lblTitle2_0.Name = "lblTitle2_0"
        Me.lblTitle2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle2_0.Size = New System.Drawing.Size(65, 12)
        Me.lblTitle2_0.TabIndex = 52
        Me.lblTitle2_0.Text = "【換気回数】"
        '
        'lblHantei1_0
        '
        Me.lblHantei1_0.BackColor = System.Drawing.Color.Transparent
        Me.lblHantei1_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblHantei1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHantei1_0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHantei1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHantei1_0.Location = New System.Drawing.Point(50, 40)
        Me.lblHantei1_0.Name = "lblHantei1_0"
        Me.lblHantei1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHantei1_0.Size = New System.Drawing.Size(60, 26)
        Me.lblHantei1_0.TabIndex = 57
        Me.lblHantei1_0.Text = "適合"
        Me.lblHantei1_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle3_0
        '
        Me.lblTitle3_0.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle3_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTitle3_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle3_0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle3_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTitle3_0.Location = New System.Drawing.Point(50, 24)
        Me.lblTitle3_0.Name = "lblTitle3_0"
        Me.lblTitle3_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle3_0.Size = New System.Drawing.Size(60, 18)
        Me.lblTitle3_0.TabIndex = 56
        Me.lblTitle3_0.Text = "判定"
        Me.lblTitle3_0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTitle1_0
        '
        Me.lblTitle1_0.AutoSize = True
        Me.lblTitle1_0.BackColor = System.Drawing.Color.Transparent
        Me.lblTitle1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTitle1_0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle1_0.ForeColor = System.Drawing.Color.Blue
        Me.lblTitle1_0.Location = New System.Drawing.Point(53, 10)
        Me.lblTitle1_0.Name = "lblTitle1_0"
        Me.lblTitle1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTitle1_0.Size = New System.Drawing.Size(53, 12)
        Me.lblTitle1_0.TabIndex = 39
        Me.lblTitle1_0.Text = "【換気量】"
        '
        'lblTitle_0
        '
        Me.lblTitle_0.AutoSize = True
        Me.lblTitle_0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle_0.Location = New System.Drawing.Point(10, 10)
        Me.lblTitle_0.Name = "lblTitle_0"
        Me.lblTitle_0.Size = New System.Drawing.Size(40, 12)
        Me.lblTitle_0.TabIndex = 0
        Me.lblTitle_0.Text = "共用１"
        '
        'SubMenuPaste
        '
        Me.SubMenuPaste.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuPaste_0, Me.MenuPaste_90, Me.MenuPaste_180, Me.MenuPaste_270, Me.ToolStripSeparator8, Me.MenuPaste_Kaizyo})
        Me.SubMenuPaste.Name = "SubMenuPaste"
        Me.SubMenuPaste.Size = New System.Drawing.Size(200, 120)
        '
        'MenuPaste_0
        '
        Me.MenuPaste_0.Name = "MenuPaste_0"
        Me.MenuPaste_0.Size = New System.Drawing.Size(199, 22)
        Me.MenuPaste_0.Text = "貼付け（通常）"
        '
        'MenuPaste_90
        '
        Me.MenuPaste_90.Name = "MenuPaste_90"
        Me.MenuPaste_90.Size = New System.Drawing.Size(199, 22)
        Me.MenuPaste_90.Text = " 90°回転貼付け（←）"
        '
        'MenuPaste_180
        '
        Me.MenuPaste_180.Name = "MenuPaste_180"
        Me.MenuPaste_180.Size = New System.Drawing.Size(199, 22)
        Me.MenuPaste_180.Text = "180°回転貼付け（↓）"
        '
        'MenuPaste_270
        '
        Me.MenuPaste_270.Name = "MenuPaste_270"
        Me.MenuPaste_270.Size = New System.Drawing.Size(199, 22)
        Me.MenuPaste_270.Text = "270°回転貼付け（→）"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(196, 6)
        '
        'MenuPaste_Kaizyo
        '
        Me.MenuPaste_Kaizyo.Name = "MenuPaste_Kaizyo"
        Me.MenuPaste_Kaizyo.Size = New System.Drawing.Size(199, 22)
        Me.MenuPaste_Kaizyo.Text = "コピー解除"
        '
        'cmdNoti_10
        '
        Me.cmdNoti_10.Location = New System.Drawing.Point(669, 145)
        Me.cmdNoti_10.Name = "cmdNoti_10"
        Me.cmdNoti_10.Size = New System.Drawing.Size(82, 28)
        Me.cmdNoti_10.TabIndex = 50
        Me.cmdNoti_10.Text = "Button1"
        Me.cmdNoti_10.UseVisualStyleBackColor = True
        '
        'cmdNoti_11
        '
        Me.cmdNoti_11.Location = New System.Drawing.Point(669, 185)
        Me.cmdNoti_11.Name = "cmdNoti_11"
        Me.cmdNoti_11.Size = New System.Drawing.Size(82, 28)
        Me.cmdNoti_11.TabIndex = 51
        Me.cmdNoti_11.Text = "Button1"
        Me.cmdNoti_11.UseVisualStyleBackColor = True
        '
        'cmdNoti_12
        '
        Me.cmdNoti_12.Location = New System.Drawing.Point(400, 225)
        Me.cmdNoti_12.Name = "cmdNoti_12"
        Me.cmdNoti_12.Size = New System.Drawing.Size(82, 28)
        Me.cmdNoti_12.TabIndex = 52
        Me.cmdNoti_12.Text = "Button1"
        Me.cmdNoti_12.UseVisualStyleBackColor = True
        '
        'cmdNoti_13
        '
        Me.cmdNoti_13.Location = New System.Drawing.Point(490, 225)
        Me.cmdNoti_13.Name = "cmdNoti_13"
        Me.cmdNoti_13.Size = New System.Drawing.Size(82, 28)
        Me.cmdNoti_13.TabIndex = 53
        Me.cmdNoti_13.Text = "Button1"
        Me.cmdNoti_13.UseVisualStyleBackColor = True
        '
        'cmdNoti_14
        '
        Me.cmdNoti_14.Location = New System.Drawing.Point(580, 225)
        Me.cmdNoti_14.Name = "cmdNoti_14"
        Me.cmdNoti_14.Size = New System.Drawing.Size(82, 28)
        Me.cmdNoti_14.TabIndex = 54
        Me.cmdNoti_14.Text = "Button1"
        Me.cmdNoti_14.UseVisualStyleBackColor = True
        '
        'cmdNoti_15
        '
        Me.cmdNoti_15.Location = New System.Drawing.Point(669, 225)
        Me.cmdNoti_15.Name = "cmdNoti_15"
        Me.cmdNoti_15.Size = New System.Drawing.Size(82, 28)
        Me.cmdNoti_15.TabIndex = 55
        Me.cmdNoti_15.Text = "Button1"
        Me.cmdNoti_15.UseVisualStyleBackColor = True
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = Global.EFanPlanPh06.My.Resources.Resources.BackStoneLight
        Me.ClientSize = New System.Drawing.Size(952, 686)
        Me.Controls.Add(Me.PanelSyousai)
        Me.Controls.Add(Me.PanelKanki)
        Me.Controls.Add(Me.Panel_0)
        Me.Controls.Add(Me.Panel_1)
        Me.Controls.Add(Me.fraMess)
        Me.Controls.Add(Me.tlbMain)
        Me.Controls.Add(Me.TabControl)
        Me.Controls.Add(Me.lblDummy)
        Me.Controls.Add(Me.FlexZumen)
        Me.Controls.Add(Me.tlsMenu)
        Me.Controls.Add(Me.stbMain)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "V-upⅢ いい換気プラン - プランニング"
        Me.tlsMenu.ResumeLayout(False)
        Me.tlsMenu.PerformLayout()
        Me.stbMain.ResumeLayout(False)
        Me.stbMain.PerformLayout()
        CType(Me.leadSub, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlbMain.ResumeLayout(False)
        Me.tlbMain.PerformLayout()
        Me.Panel_0.ResumeLayout(False)
        Me.Panel_0.PerformLayout()
        CType(Me.flexBuzaiQhi24, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexBuzai_Hitu2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexKousei, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexKouseiPAC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexPACBuzai, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexBuzaiPAC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panKigou.ResumeLayout(False)
        Me.panKigou.PerformLayout()
        CType(Me.KigouRatioUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitList.Panel1.ResumeLayout(False)
        Me.splitList.Panel1.PerformLayout()
        Me.splitList.Panel2.ResumeLayout(False)
        Me.splitList.Panel2.PerformLayout()
        CType(Me.splitList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splitList.ResumeLayout(False)
        CType(Me.flexSystem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.chkKikiListPesWaku.ResumeLayout(False)
        Me.chkKikiListPesWaku.PerformLayout()
        Me.panRing.ResumeLayout(False)
        CType(Me.flexSymbol, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DispBackgroundUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexDuct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexPoint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexBuzai, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexDelBuzai, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fraMess.ResumeLayout(False)
        Me.Panel_1.ResumeLayout(False)
        Me.Panel_1.PerformLayout()
        CType(Me.flexBuzaiKitchen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexBuzaiVHS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexA3Out, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexSystemOrg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panDummy.ResumeLayout(False)
        CType(Me.flexAreaCalc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexRoom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexConn, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexAreaCalc_6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexAreaCalc_4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexAreaCalc_5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexAreaCalc_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexAreaCalc_2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexAreaCalc_1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexBuzaiYuatu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexSystem2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SubMenu1.ResumeLayout(False)
        Me.TabControl.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        CType(Me.flexRA99, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexPQDuct, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexLocalKiki, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexLocalBak, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexLocal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexRoomK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.LayoutZumen.ResumeLayout(False)
        CType(Me.LEAD1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LEAD2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LEAD3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LEAD4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexDev, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.leadMain_0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.leadMain_1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        CType(Me.leadMain_2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        CType(Me.leadMain_3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FlexZumen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelSyousai.ResumeLayout(False)
        Me.PanelSyousai.PerformLayout()
        Me.PanelPQ.ResumeLayout(False)
        Me.PanelPQ.PerformLayout()
        CType(Me.flexPQPoint, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picPQ, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexRA1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexRA0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexRA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelKanki.ResumeLayout(False)
        Me.PanelKanki.PerformLayout()
        Me.pan_ApplyKbn.ResumeLayout(False)
        Me.pan_ApplyKbn.PerformLayout()
        Me.fraRASA.ResumeLayout(False)
        Me.fraRASA.PerformLayout()
        Me.panHanteiMode.ResumeLayout(False)
        CType(Me.flexDuctC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexDuctB, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexDuctA, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panHantei_1.ResumeLayout(False)
        Me.panHantei_1.PerformLayout()
        Me.panHantei_0.ResumeLayout(False)
        Me.panKyouyou_5.ResumeLayout(False)
        Me.panKyouyou_5.PerformLayout()
        Me.panKyouyou_4.ResumeLayout(False)
        Me.panKyouyou_4.PerformLayout()
        Me.panKyouyou_3.ResumeLayout(False)
        Me.panKyouyou_3.PerformLayout()
        Me.panKyouyou_2.ResumeLayout(False)
        Me.panKyouyou_2.PerformLayout()
        Me.panKyouyou_1.ResumeLayout(False)
        Me.panKyouyou_1.PerformLayout()
        Me.panKyouyou_0.ResumeLayout(False)
        Me.panKyouyou_0.PerformLayout()
        Me.SubMenuPaste.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
