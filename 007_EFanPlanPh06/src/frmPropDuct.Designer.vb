Partial Class frmPropDuct
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.chkSetuzoku_1 = New System.Windows.Forms.CheckBox
        Me.lbl1 = New System.Windows.Forms.Label
        Me.lblP = New System.Windows.Forms.Label
        Me.lblMas = New System.Windows.Forms.Label
        Me.lblCurve = New System.Windows.Forms.Label
        Me.lblLength = New System.Windows.Forms.Label
        Me.cboDsize = New System.Windows.Forms.ComboBox
        Me.lbl8 = New System.Windows.Forms.Label
        Me.cboSyurui = New System.Windows.Forms.ComboBox
        Me.lblSetuzoku_1 = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.lbl3 = New System.Windows.Forms.Label
        Me.lbl4 = New System.Windows.Forms.Label
        Me.lbl5 = New System.Windows.Forms.Label
        Me.lbl6 = New System.Windows.Forms.Label
        Me.lbl7 = New System.Windows.Forms.Label
        Me.lblSetuzoku_0 = New System.Windows.Forms.Label
        Me.chkSetuzoku_0 = New System.Windows.Forms.CheckBox
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        Me.lstDuctSyu = New System.Windows.Forms.ListBox
        Me.panFree = New System.Windows.Forms.Panel
        Me.lbl9 = New System.Windows.Forms.Label
        Me.lbl10 = New System.Windows.Forms.Label
        Me.optKei_0 = New System.Windows.Forms.RadioButton
        Me.optKei_1 = New System.Windows.Forms.RadioButton
        Me.lblSize_0 = New System.Windows.Forms.Label
        Me.lblSize_1 = New System.Windows.Forms.Label
        Me.lblSize_2 = New System.Windows.Forms.Label
        Me.txtSize_0 = New System.Windows.Forms.TextBox
        Me.txtSize_1 = New System.Windows.Forms.TextBox
        Me.txtSize_2 = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.panFree.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(9, 8)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.panFree)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblP)
        Me.SplitContainer1.Panel1.Controls.Add(Me.chkSetuzoku_1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl8)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblMas)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblCurve)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl7)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboSyurui)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblLength)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblSetuzoku_0)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboDsize)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl6)
        Me.SplitContainer1.Panel1.Controls.Add(Me.chkSetuzoku_0)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl5)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblSetuzoku_1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl4)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lstDuctSyu)
        Me.SplitContainer1.Size = New System.Drawing.Size(434, 474)
        Me.SplitContainer1.SplitterDistance = 434
        Me.SplitContainer1.TabIndex = 3
        Me.SplitContainer1.TabStop = False
        '
        'chkSetuzoku_1
        '
        Me.chkSetuzoku_1.AutoSize = True
        Me.chkSetuzoku_1.Location = New System.Drawing.Point(332, 67)
        Me.chkSetuzoku_1.Name = "chkSetuzoku_1"
        Me.chkSetuzoku_1.Size = New System.Drawing.Size(72, 16)
        Me.chkSetuzoku_1.TabIndex = 24
        Me.chkSetuzoku_1.TabStop = False
        Me.chkSetuzoku_1.Text = "接続解除"
        Me.chkSetuzoku_1.UseVisualStyleBackColor = True
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(51, 27)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(47, 12)
        Me.lbl1.TabIndex = 21
        Me.lbl1.Text = "接続先："
        Me.lbl1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblP
        '
        Me.lblP.AutoSize = True
        Me.lblP.Location = New System.Drawing.Point(103, 396)
        Me.lblP.Name = "lblP"
        Me.lblP.Size = New System.Drawing.Size(38, 12)
        Me.lblP.TabIndex = 20
        Me.lblP.Text = "Label1"
        Me.lblP.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMas
        '
        Me.lblMas.AutoSize = True
        Me.lblMas.Location = New System.Drawing.Point(103, 363)
        Me.lblMas.Name = "lblMas"
        Me.lblMas.Size = New System.Drawing.Size(38, 12)
        Me.lblMas.TabIndex = 19
        Me.lblMas.Text = "Label1"
        Me.lblMas.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCurve
        '
        Me.lblCurve.AutoSize = True
        Me.lblCurve.Location = New System.Drawing.Point(103, 292)
        Me.lblCurve.Name = "lblCurve"
        Me.lblCurve.Size = New System.Drawing.Size(38, 12)
        Me.lblCurve.TabIndex = 18
        Me.lblCurve.Text = "Label1"
        Me.lblCurve.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLength
        '
        Me.lblLength.AutoSize = True
        Me.lblLength.Location = New System.Drawing.Point(103, 259)
        Me.lblLength.Name = "lblLength"
        Me.lblLength.Size = New System.Drawing.Size(38, 12)
        Me.lblLength.TabIndex = 17
        Me.lblLength.Text = "Label1"
        Me.lblLength.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboDsize
        '
        Me.cboDsize.FormattingEnabled = True
        Me.cboDsize.Location = New System.Drawing.Point(105, 130)
        Me.cboDsize.Name = "cboDsize"
        Me.cboDsize.Size = New System.Drawing.Size(196, 20)
        Me.cboDsize.TabIndex = 15
        '
        'lbl8
        '
        Me.lbl8.AutoSize = True
        Me.lbl8.Location = New System.Drawing.Point(23, 396)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.Size = New System.Drawing.Size(75, 12)
        Me.lbl8.TabIndex = 10
        Me.lbl8.Text = "曲がりのζ値："
        Me.lbl8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboSyurui
        '
        Me.cboSyurui.FormattingEnabled = True
        Me.cboSyurui.Location = New System.Drawing.Point(105, 325)
        Me.cboSyurui.Name = "cboSyurui"
        Me.cboSyurui.Size = New System.Drawing.Size(196, 20)
        Me.cboSyurui.TabIndex = 22
        '
        'lblSetuzoku_1
        '
        Me.lblSetuzoku_1.AutoSize = True
        Me.lblSetuzoku_1.Location = New System.Drawing.Point(103, 65)
        Me.lblSetuzoku_1.Name = "lblSetuzoku_1"
        Me.lblSetuzoku_1.Size = New System.Drawing.Size(38, 12)
        Me.lblSetuzoku_1.TabIndex = 14
        Me.lblSetuzoku_1.Text = "Label1"
        Me.lblSetuzoku_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(51, 65)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(47, 12)
        Me.lbl2.TabIndex = 4
        Me.lbl2.Text = "接続先："
        Me.lbl2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(38, 328)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(60, 12)
        Me.lbl3.TabIndex = 5
        Me.lbl3.Text = "ダクト種類："
        Me.lbl3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(51, 133)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(48, 12)
        Me.lbl4.TabIndex = 6
        Me.lbl4.Text = "ダクト径："
        Me.lbl4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(51, 259)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(48, 12)
        Me.lbl5.TabIndex = 7
        Me.lbl5.Text = "ダクト長："
        Me.lbl5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Location = New System.Drawing.Point(46, 292)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(53, 12)
        Me.lbl6.TabIndex = 8
        Me.lbl6.Text = "曲がり数："
        Me.lbl6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl7
        '
        Me.lbl7.AutoSize = True
        Me.lbl7.Location = New System.Drawing.Point(16, 363)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Size = New System.Drawing.Size(83, 12)
        Me.lbl7.TabIndex = 9
        Me.lbl7.Text = "摩擦係数λ値："
        Me.lbl7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSetuzoku_0
        '
        Me.lblSetuzoku_0.AutoSize = True
        Me.lblSetuzoku_0.Location = New System.Drawing.Point(103, 26)
        Me.lblSetuzoku_0.Name = "lblSetuzoku_0"
        Me.lblSetuzoku_0.Size = New System.Drawing.Size(38, 12)
        Me.lblSetuzoku_0.TabIndex = 13
        Me.lblSetuzoku_0.Text = "Label1"
        Me.lblSetuzoku_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkSetuzoku_0
        '
        Me.chkSetuzoku_0.AutoSize = True
        Me.chkSetuzoku_0.Location = New System.Drawing.Point(332, 28)
        Me.chkSetuzoku_0.Name = "chkSetuzoku_0"
        Me.chkSetuzoku_0.Size = New System.Drawing.Size(72, 16)
        Me.chkSetuzoku_0.TabIndex = 23
        Me.chkSetuzoku_0.TabStop = False
        Me.chkSetuzoku_0.Text = "接続解除"
        Me.chkSetuzoku_0.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(286, 7)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'lstDuctSyu
        '
        Me.lstDuctSyu.FormattingEnabled = True
        Me.lstDuctSyu.ItemHeight = 12
        Me.lstDuctSyu.Location = New System.Drawing.Point(230, 26)
        Me.lstDuctSyu.Name = "lstDuctSyu"
        Me.lstDuctSyu.Size = New System.Drawing.Size(14, 16)
        Me.lstDuctSyu.TabIndex = 3
        Me.lstDuctSyu.Visible = False
        '
        'panFree
        '
        Me.panFree.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panFree.Controls.Add(Me.Label1)
        Me.panFree.Controls.Add(Me.txtSize_2)
        Me.panFree.Controls.Add(Me.txtSize_1)
        Me.panFree.Controls.Add(Me.txtSize_0)
        Me.panFree.Controls.Add(Me.lblSize_2)
        Me.panFree.Controls.Add(Me.lblSize_1)
        Me.panFree.Controls.Add(Me.lblSize_0)
        Me.panFree.Controls.Add(Me.optKei_1)
        Me.panFree.Controls.Add(Me.optKei_0)
        Me.panFree.Controls.Add(Me.lbl10)
        Me.panFree.Controls.Add(Me.lbl9)
        Me.panFree.Location = New System.Drawing.Point(18, 162)
        Me.panFree.Name = "panFree"
        Me.panFree.Size = New System.Drawing.Size(386, 81)
        Me.panFree.TabIndex = 16
        '
        'lbl9
        '
        Me.lbl9.AutoSize = True
        Me.lbl9.Location = New System.Drawing.Point(45, 11)
        Me.lbl9.Name = "lbl9"
        Me.lbl9.Size = New System.Drawing.Size(35, 12)
        Me.lbl9.TabIndex = 11
        Me.lbl9.Text = "形状："
        Me.lbl9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl10
        '
        Me.lbl10.AutoSize = True
        Me.lbl10.Location = New System.Drawing.Point(22, 53)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.Size = New System.Drawing.Size(59, 12)
        Me.lbl10.TabIndex = 12
        Me.lbl10.Text = "任意設定："
        Me.lbl10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'optKei_0
        '
        Me.optKei_0.AutoSize = True
        Me.optKei_0.Location = New System.Drawing.Point(113, 9)
        Me.optKei_0.Name = "optKei_0"
        Me.optKei_0.Size = New System.Drawing.Size(60, 16)
        Me.optKei_0.TabIndex = 17
        Me.optKei_0.TabStop = True
        Me.optKei_0.Text = "丸ダクト"
        Me.optKei_0.UseVisualStyleBackColor = True
        '
        'optKei_1
        '
        Me.optKei_1.AutoSize = True
        Me.optKei_1.Location = New System.Drawing.Point(212, 9)
        Me.optKei_1.Name = "optKei_1"
        Me.optKei_1.Size = New System.Drawing.Size(72, 16)
        Me.optKei_1.TabIndex = 18
        Me.optKei_1.TabStop = True
        Me.optKei_1.Text = "矩形ダクト"
        Me.optKei_1.UseVisualStyleBackColor = True
        '
        'lblSize_0
        '
        Me.lblSize_0.AutoSize = True
        Me.lblSize_0.Location = New System.Drawing.Point(117, 35)
        Me.lblSize_0.Name = "lblSize_0"
        Me.lblSize_0.Size = New System.Drawing.Size(49, 12)
        Me.lblSize_0.TabIndex = 18
        Me.lblSize_0.Text = "径(mm)："
        Me.lblSize_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSize_1
        '
        Me.lblSize_1.AutoSize = True
        Me.lblSize_1.Location = New System.Drawing.Point(200, 36)
        Me.lblSize_1.Name = "lblSize_1"
        Me.lblSize_1.Size = New System.Drawing.Size(49, 12)
        Me.lblSize_1.TabIndex = 19
        Me.lblSize_1.Text = "横(mm)："
        Me.lblSize_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSize_2
        '
        Me.lblSize_2.AutoSize = True
        Me.lblSize_2.Location = New System.Drawing.Point(267, 36)
        Me.lblSize_2.Name = "lblSize_2"
        Me.lblSize_2.Size = New System.Drawing.Size(49, 12)
        Me.lblSize_2.TabIndex = 20
        Me.lblSize_2.Text = "縦(mm)："
        Me.lblSize_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSize_0
        '
        Me.txtSize_0.Location = New System.Drawing.Point(119, 50)
        Me.txtSize_0.Name = "txtSize_0"
        Me.txtSize_0.Size = New System.Drawing.Size(35, 19)
        Me.txtSize_0.TabIndex = 19
        Me.txtSize_0.Text = "999"
        Me.txtSize_0.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSize_1
        '
        Me.txtSize_1.Location = New System.Drawing.Point(202, 50)
        Me.txtSize_1.Name = "txtSize_1"
        Me.txtSize_1.Size = New System.Drawing.Size(35, 19)
        Me.txtSize_1.TabIndex = 20
        Me.txtSize_1.Text = "999"
        Me.txtSize_1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSize_2
        '
        Me.txtSize_2.Location = New System.Drawing.Point(269, 50)
        Me.txtSize_2.Name = "txtSize_2"
        Me.txtSize_2.Size = New System.Drawing.Size(35, 19)
        Me.txtSize_2.TabIndex = 21
        Me.txtSize_2.Text = "999"
        Me.txtSize_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(243, 46)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 12)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "×"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmPropDuct
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(452, 490)
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPropDuct"
        Me.Padding = New System.Windows.Forms.Padding(9, 8, 9, 8)
        Me.ShowInTaskbar = False
        Me.Text = "情報"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.panFree.ResumeLayout(False)
        Me.panFree.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents lblSetuzoku_1 As System.Windows.Forms.Label
    Friend WithEvents lblSetuzoku_0 As System.Windows.Forms.Label
    Friend WithEvents cboDsize As System.Windows.Forms.ComboBox
    Friend WithEvents lbl8 As System.Windows.Forms.Label
    Friend WithEvents cboSyurui As System.Windows.Forms.ComboBox
    Friend WithEvents lblP As System.Windows.Forms.Label
    Friend WithEvents lblMas As System.Windows.Forms.Label
    Friend WithEvents lblCurve As System.Windows.Forms.Label
End Class
