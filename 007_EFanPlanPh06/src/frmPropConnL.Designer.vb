<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPropConnL
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.chkSetuzoku_1 = New System.Windows.Forms.CheckBox
        Me.lblSetuzoku_1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.grpColor = New System.Windows.Forms.GroupBox
        Me.optColorCode_5 = New System.Windows.Forms.RadioButton
        Me.optColorCode_4 = New System.Windows.Forms.RadioButton
        Me.lblColor = New System.Windows.Forms.Label
        Me.optColorCode_3 = New System.Windows.Forms.RadioButton
        Me.optColorCode_2 = New System.Windows.Forms.RadioButton
        Me.optColorCode_1 = New System.Windows.Forms.RadioButton
        Me.optColorCode_0 = New System.Windows.Forms.RadioButton
        Me.txtCurve = New System.Windows.Forms.TextBox
        Me.lbl8 = New System.Windows.Forms.Label
        Me.txtDuct = New System.Windows.Forms.TextBox
        Me.lblDsyu_0 = New System.Windows.Forms.Label
        Me.lbl7 = New System.Windows.Forms.Label
        Me.chkSetuzoku_0 = New System.Windows.Forms.CheckBox
        Me.lbl6 = New System.Windows.Forms.Label
        Me.lbl4 = New System.Windows.Forms.Label
        Me.lbl5 = New System.Windows.Forms.Label
        Me.lblSetuzoku_0 = New System.Windows.Forms.Label
        Me.lbl2 = New System.Windows.Forms.Label
        Me.lblSyurui = New System.Windows.Forms.Label
        Me.lbl1 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        Me.lblDsyu_1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.grpColor.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblDsyu_1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.chkSetuzoku_1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblSetuzoku_1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.grpColor)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtCurve)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl8)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtDuct)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblDsyu_0)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl7)
        Me.SplitContainer1.Panel1.Controls.Add(Me.chkSetuzoku_0)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl6)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl4)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl5)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblSetuzoku_0)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblSyurui)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer1.Size = New System.Drawing.Size(444, 385)
        Me.SplitContainer1.SplitterDistance = 340
        Me.SplitContainer1.TabIndex = 4
        Me.SplitContainer1.TabStop = False
        '
        'chkSetuzoku_1
        '
        Me.chkSetuzoku_1.AutoSize = True
        Me.chkSetuzoku_1.Location = New System.Drawing.Point(153, 96)
        Me.chkSetuzoku_1.Name = "chkSetuzoku_1"
        Me.chkSetuzoku_1.Size = New System.Drawing.Size(72, 16)
        Me.chkSetuzoku_1.TabIndex = 58
        Me.chkSetuzoku_1.Text = "接続解除"
        Me.chkSetuzoku_1.UseVisualStyleBackColor = True
        '
        'lblSetuzoku_1
        '
        Me.lblSetuzoku_1.AutoSize = True
        Me.lblSetuzoku_1.Location = New System.Drawing.Point(83, 97)
        Me.lblSetuzoku_1.Name = "lblSetuzoku_1"
        Me.lblSetuzoku_1.Size = New System.Drawing.Size(38, 12)
        Me.lblSetuzoku_1.TabIndex = 60
        Me.lblSetuzoku_1.Text = "Label1"
        Me.lblSetuzoku_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(17, 97)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(60, 12)
        Me.Label2.TabIndex = 59
        Me.Label2.Text = "接続ダクト："
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpColor
        '
        Me.grpColor.Controls.Add(Me.optColorCode_5)
        Me.grpColor.Controls.Add(Me.optColorCode_4)
        Me.grpColor.Controls.Add(Me.lblColor)
        Me.grpColor.Controls.Add(Me.optColorCode_3)
        Me.grpColor.Controls.Add(Me.optColorCode_2)
        Me.grpColor.Controls.Add(Me.optColorCode_1)
        Me.grpColor.Controls.Add(Me.optColorCode_0)
        Me.grpColor.Location = New System.Drawing.Point(287, 131)
        Me.grpColor.Name = "grpColor"
        Me.grpColor.Size = New System.Drawing.Size(129, 188)
        Me.grpColor.TabIndex = 57
        Me.grpColor.TabStop = False
        '
        'optColorCode_5
        '
        Me.optColorCode_5.BackColor = System.Drawing.Color.YellowGreen
        Me.optColorCode_5.Location = New System.Drawing.Point(24, 155)
        Me.optColorCode_5.Name = "optColorCode_5"
        Me.optColorCode_5.Size = New System.Drawing.Size(77, 17)
        Me.optColorCode_5.TabIndex = 5
        Me.optColorCode_5.UseVisualStyleBackColor = False
        '
        'optColorCode_4
        '
        Me.optColorCode_4.BackColor = System.Drawing.Color.Gold
        Me.optColorCode_4.Location = New System.Drawing.Point(24, 130)
        Me.optColorCode_4.Name = "optColorCode_4"
        Me.optColorCode_4.Size = New System.Drawing.Size(77, 17)
        Me.optColorCode_4.TabIndex = 4
        Me.optColorCode_4.UseVisualStyleBackColor = False
        '
        'lblColor
        '
        Me.lblColor.AutoSize = True
        Me.lblColor.Location = New System.Drawing.Point(3, 10)
        Me.lblColor.Name = "lblColor"
        Me.lblColor.Size = New System.Drawing.Size(90, 12)
        Me.lblColor.TabIndex = 58
        Me.lblColor.Text = "ｼﾝﾎﾞﾙの色設定："
        Me.lblColor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'optColorCode_3
        '
        Me.optColorCode_3.BackColor = System.Drawing.Color.Pink
        Me.optColorCode_3.Location = New System.Drawing.Point(24, 105)
        Me.optColorCode_3.Name = "optColorCode_3"
        Me.optColorCode_3.Size = New System.Drawing.Size(77, 17)
        Me.optColorCode_3.TabIndex = 3
        Me.optColorCode_3.UseVisualStyleBackColor = False
        '
        'optColorCode_2
        '
        Me.optColorCode_2.BackColor = System.Drawing.Color.DarkOrange
        Me.optColorCode_2.Location = New System.Drawing.Point(24, 80)
        Me.optColorCode_2.Name = "optColorCode_2"
        Me.optColorCode_2.Size = New System.Drawing.Size(77, 17)
        Me.optColorCode_2.TabIndex = 2
        Me.optColorCode_2.UseVisualStyleBackColor = False
        '
        'optColorCode_1
        '
        Me.optColorCode_1.BackColor = System.Drawing.Color.Plum
        Me.optColorCode_1.Location = New System.Drawing.Point(24, 55)
        Me.optColorCode_1.Name = "optColorCode_1"
        Me.optColorCode_1.Size = New System.Drawing.Size(77, 17)
        Me.optColorCode_1.TabIndex = 1
        Me.optColorCode_1.UseVisualStyleBackColor = False
        '
        'optColorCode_0
        '
        Me.optColorCode_0.BackColor = System.Drawing.Color.Purple
        Me.optColorCode_0.Location = New System.Drawing.Point(24, 30)
        Me.optColorCode_0.Name = "optColorCode_0"
        Me.optColorCode_0.Size = New System.Drawing.Size(77, 17)
        Me.optColorCode_0.TabIndex = 0
        Me.optColorCode_0.UseVisualStyleBackColor = False
        '
        'txtCurve
        '
        Me.txtCurve.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtCurve.Location = New System.Drawing.Point(108, 224)
        Me.txtCurve.Name = "txtCurve"
        Me.txtCurve.Size = New System.Drawing.Size(36, 19)
        Me.txtCurve.TabIndex = 4
        '
        'lbl8
        '
        Me.lbl8.AutoSize = True
        Me.lbl8.Location = New System.Drawing.Point(151, 201)
        Me.lbl8.Name = "lbl8"
        Me.lbl8.Size = New System.Drawing.Size(14, 12)
        Me.lbl8.TabIndex = 39
        Me.lbl8.Text = "m"
        Me.lbl8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDuct
        '
        Me.txtDuct.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtDuct.Location = New System.Drawing.Point(109, 198)
        Me.txtDuct.Name = "txtDuct"
        Me.txtDuct.Size = New System.Drawing.Size(36, 19)
        Me.txtDuct.TabIndex = 3
        '
        'lblDsyu_0
        '
        Me.lblDsyu_0.AutoSize = True
        Me.lblDsyu_0.Location = New System.Drawing.Point(309, 66)
        Me.lblDsyu_0.Name = "lblDsyu_0"
        Me.lblDsyu_0.Size = New System.Drawing.Size(38, 12)
        Me.lblDsyu_0.TabIndex = 37
        Me.lblDsyu_0.Text = "Label1"
        Me.lblDsyu_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl7
        '
        Me.lbl7.AutoSize = True
        Me.lbl7.Location = New System.Drawing.Point(243, 66)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Size = New System.Drawing.Size(60, 12)
        Me.lbl7.TabIndex = 36
        Me.lbl7.Text = "ダクト種類："
        Me.lbl7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkSetuzoku_0
        '
        Me.chkSetuzoku_0.AutoSize = True
        Me.chkSetuzoku_0.Location = New System.Drawing.Point(153, 65)
        Me.chkSetuzoku_0.Name = "chkSetuzoku_0"
        Me.chkSetuzoku_0.Size = New System.Drawing.Size(72, 16)
        Me.chkSetuzoku_0.TabIndex = 5
        Me.chkSetuzoku_0.Text = "接続解除"
        Me.chkSetuzoku_0.UseVisualStyleBackColor = True
        '
        'lbl6
        '
        Me.lbl6.AutoSize = True
        Me.lbl6.Location = New System.Drawing.Point(24, 227)
        Me.lbl6.Name = "lbl6"
        Me.lbl6.Size = New System.Drawing.Size(53, 12)
        Me.lbl6.TabIndex = 33
        Me.lbl6.Text = "曲がり数："
        Me.lbl6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl4
        '
        Me.lbl4.AutoSize = True
        Me.lbl4.Location = New System.Drawing.Point(17, 174)
        Me.lbl4.Name = "lbl4"
        Me.lbl4.Size = New System.Drawing.Size(83, 12)
        Me.lbl4.TabIndex = 31
        Me.lbl4.Text = "【立上がり情報】"
        Me.lbl4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl5
        '
        Me.lbl5.AutoSize = True
        Me.lbl5.Location = New System.Drawing.Point(29, 201)
        Me.lbl5.Name = "lbl5"
        Me.lbl5.Size = New System.Drawing.Size(48, 12)
        Me.lbl5.TabIndex = 30
        Me.lbl5.Text = "ダクト長："
        Me.lbl5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSetuzoku_0
        '
        Me.lblSetuzoku_0.AutoSize = True
        Me.lblSetuzoku_0.Location = New System.Drawing.Point(83, 66)
        Me.lblSetuzoku_0.Name = "lblSetuzoku_0"
        Me.lblSetuzoku_0.Size = New System.Drawing.Size(38, 12)
        Me.lblSetuzoku_0.TabIndex = 25
        Me.lblSetuzoku_0.Text = "Label1"
        Me.lblSetuzoku_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(17, 66)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(60, 12)
        Me.lbl2.TabIndex = 24
        Me.lbl2.Text = "接続ダクト："
        Me.lbl2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSyurui
        '
        Me.lblSyurui.AutoSize = True
        Me.lblSyurui.Location = New System.Drawing.Point(83, 26)
        Me.lblSyurui.Name = "lblSyurui"
        Me.lblSyurui.Size = New System.Drawing.Size(38, 12)
        Me.lblSyurui.TabIndex = 23
        Me.lblSyurui.Text = "Label1"
        Me.lblSyurui.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(34, 26)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(43, 12)
        Me.lbl1.TabIndex = 22
        Me.lbl1.Text = "種　類："
        Me.lbl1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(287, 9)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 5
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
        'lblDsyu_1
        '
        Me.lblDsyu_1.AutoSize = True
        Me.lblDsyu_1.Location = New System.Drawing.Point(309, 97)
        Me.lblDsyu_1.Name = "lblDsyu_1"
        Me.lblDsyu_1.Size = New System.Drawing.Size(38, 12)
        Me.lblDsyu_1.TabIndex = 62
        Me.lblDsyu_1.Text = "Label1"
        Me.lblDsyu_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(243, 97)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 12)
        Me.Label3.TabIndex = 61
        Me.Label3.Text = "ダクト種類："
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmPropConnL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(444, 385)
        Me.Controls.Add(Me.SplitContainer1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPropConnL"
        Me.Text = "情報"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.grpColor.ResumeLayout(False)
        Me.grpColor.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents lblSyurui As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lblSetuzoku_0 As System.Windows.Forms.Label
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents chkSetuzoku_0 As System.Windows.Forms.CheckBox
    Friend WithEvents lblDsyu_0 As System.Windows.Forms.Label
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents lbl8 As System.Windows.Forms.Label
    Friend WithEvents txtDuct As System.Windows.Forms.TextBox
    Friend WithEvents txtCurve As System.Windows.Forms.TextBox
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents grpColor As System.Windows.Forms.GroupBox
    Friend WithEvents optColorCode_5 As System.Windows.Forms.RadioButton
    Friend WithEvents optColorCode_4 As System.Windows.Forms.RadioButton
    Friend WithEvents lblColor As System.Windows.Forms.Label
    Friend WithEvents optColorCode_3 As System.Windows.Forms.RadioButton
    Friend WithEvents optColorCode_2 As System.Windows.Forms.RadioButton
    Friend WithEvents optColorCode_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optColorCode_0 As System.Windows.Forms.RadioButton
    Friend WithEvents chkSetuzoku_1 As System.Windows.Forms.CheckBox
    Friend WithEvents lblSetuzoku_1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblDsyu_1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label

End Class
