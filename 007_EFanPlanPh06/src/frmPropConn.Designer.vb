<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPropConn
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.cboKantu = New System.Windows.Forms.ComboBox()
        Me.lblKantu = New System.Windows.Forms.Label()
        Me.grpColor = New System.Windows.Forms.GroupBox()
        Me.optColorCode_5 = New System.Windows.Forms.RadioButton()
        Me.optColorCode_4 = New System.Windows.Forms.RadioButton()
        Me.lblColor = New System.Windows.Forms.Label()
        Me.optColorCode_3 = New System.Windows.Forms.RadioButton()
        Me.optColorCode_2 = New System.Windows.Forms.RadioButton()
        Me.optColorCode_1 = New System.Windows.Forms.RadioButton()
        Me.optColorCode_0 = New System.Windows.Forms.RadioButton()
        Me.txtSaki = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCurve = New System.Windows.Forms.TextBox()
        Me.cboZumen = New System.Windows.Forms.ComboBox()
        Me.ｌｂｌ10 = New System.Windows.Forms.Label()
        Me.lblZumen = New System.Windows.Forms.Label()
        Me.lbl9 = New System.Windows.Forms.Label()
        Me.lbl8 = New System.Windows.Forms.Label()
        Me.txtDuct = New System.Windows.Forms.TextBox()
        Me.lblDsyu = New System.Windows.Forms.Label()
        Me.lbl7 = New System.Windows.Forms.Label()
        Me.chkSetuzoku = New System.Windows.Forms.CheckBox()
        Me.lbl6 = New System.Windows.Forms.Label()
        Me.lbl4 = New System.Windows.Forms.Label()
        Me.lbl5 = New System.Windows.Forms.Label()
        Me.txtKigou = New System.Windows.Forms.TextBox()
        Me.lbl3 = New System.Windows.Forms.Label()
        Me.lblSetuzoku = New System.Windows.Forms.Label()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.lblSyurui = New System.Windows.Forms.Label()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboKantu)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblKantu)
        Me.SplitContainer1.Panel1.Controls.Add(Me.grpColor)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtSaki)
        Me.SplitContainer1.Panel1.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtCurve)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cboZumen)
        Me.SplitContainer1.Panel1.Controls.Add(Me.ｌｂｌ10)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblZumen)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl9)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl8)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtDuct)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblDsyu)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl7)
        Me.SplitContainer1.Panel1.Controls.Add(Me.chkSetuzoku)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl6)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl4)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl5)
        Me.SplitContainer1.Panel1.Controls.Add(Me.txtKigou)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl3)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblSetuzoku)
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
        'cboKantu
        '
        Me.cboKantu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKantu.FormattingEnabled = True
        Me.cboKantu.Items.AddRange(New Object() {"なし", "あり"})
        Me.cboKantu.Location = New System.Drawing.Point(99, 297)
        Me.cboKantu.Name = "cboKantu"
        Me.cboKantu.Size = New System.Drawing.Size(44, 20)
        Me.cboKantu.TabIndex = 64
        '
        'lblKantu
        '
        Me.lblKantu.AutoSize = True
        Me.lblKantu.Location = New System.Drawing.Point(17, 300)
        Me.lblKantu.Name = "lblKantu"
        Me.lblKantu.Size = New System.Drawing.Size(82, 12)
        Me.lblKantu.TabIndex = 65
        Me.lblKantu.Text = "床貫通スリーブ："
        Me.lblKantu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.grpColor.Location = New System.Drawing.Point(280, 145)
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
        'txtSaki
        '
        Me.txtSaki.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtSaki.Location = New System.Drawing.Point(238, 96)
        Me.txtSaki.MaxLength = 10
        Me.txtSaki.Name = "txtSaki"
        Me.txtSaki.Size = New System.Drawing.Size(95, 19)
        Me.txtSaki.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(189, 99)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 12)
        Me.Label1.TabIndex = 44
        Me.Label1.Text = "行　先："
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCurve
        '
        Me.txtCurve.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtCurve.Location = New System.Drawing.Point(108, 224)
        Me.txtCurve.Name = "txtCurve"
        Me.txtCurve.Size = New System.Drawing.Size(36, 19)
        Me.txtCurve.TabIndex = 4
        '
        'cboZumen
        '
        Me.cboZumen.FormattingEnabled = True
        Me.cboZumen.Location = New System.Drawing.Point(191, 130)
        Me.cboZumen.Name = "cboZumen"
        Me.cboZumen.Size = New System.Drawing.Size(72, 20)
        Me.cboZumen.TabIndex = 2
        '
        'ｌｂｌ10
        '
        Me.ｌｂｌ10.AutoSize = True
        Me.ｌｂｌ10.Location = New System.Drawing.Point(150, 133)
        Me.ｌｂｌ10.Name = "ｌｂｌ10"
        Me.ｌｂｌ10.Size = New System.Drawing.Size(17, 12)
        Me.ｌｂｌ10.TabIndex = 42
        Me.ｌｂｌ10.Text = "⇒"
        Me.ｌｂｌ10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblZumen
        '
        Me.lblZumen.AutoSize = True
        Me.lblZumen.Location = New System.Drawing.Point(107, 133)
        Me.lblZumen.Name = "lblZumen"
        Me.lblZumen.Size = New System.Drawing.Size(37, 12)
        Me.lblZumen.TabIndex = 41
        Me.lblZumen.Text = "図面１"
        Me.lblZumen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl9
        '
        Me.lbl9.AutoSize = True
        Me.lbl9.Location = New System.Drawing.Point(17, 133)
        Me.lbl9.Name = "lbl9"
        Me.lbl9.Size = New System.Drawing.Size(69, 12)
        Me.lbl9.TabIndex = 40
        Me.lbl9.Text = "図面の移動："
        Me.lbl9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        'lblDsyu
        '
        Me.lblDsyu.AutoSize = True
        Me.lblDsyu.Location = New System.Drawing.Point(107, 257)
        Me.lblDsyu.Name = "lblDsyu"
        Me.lblDsyu.Size = New System.Drawing.Size(38, 12)
        Me.lblDsyu.TabIndex = 37
        Me.lblDsyu.Text = "Label1"
        Me.lblDsyu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl7
        '
        Me.lbl7.AutoSize = True
        Me.lbl7.Location = New System.Drawing.Point(17, 257)
        Me.lbl7.Name = "lbl7"
        Me.lbl7.Size = New System.Drawing.Size(60, 12)
        Me.lbl7.TabIndex = 36
        Me.lbl7.Text = "ダクト種類："
        Me.lbl7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkSetuzoku
        '
        Me.chkSetuzoku.AutoSize = True
        Me.chkSetuzoku.Location = New System.Drawing.Point(191, 56)
        Me.chkSetuzoku.Name = "chkSetuzoku"
        Me.chkSetuzoku.Size = New System.Drawing.Size(72, 16)
        Me.chkSetuzoku.TabIndex = 5
        Me.chkSetuzoku.Text = "接続解除"
        Me.chkSetuzoku.UseVisualStyleBackColor = True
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
        'txtKigou
        '
        Me.txtKigou.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtKigou.Location = New System.Drawing.Point(109, 96)
        Me.txtKigou.MaxLength = 1
        Me.txtKigou.Name = "txtKigou"
        Me.txtKigou.Size = New System.Drawing.Size(36, 19)
        Me.txtKigou.TabIndex = 0
        '
        'lbl3
        '
        Me.lbl3.AutoSize = True
        Me.lbl3.Location = New System.Drawing.Point(34, 99)
        Me.lbl3.Name = "lbl3"
        Me.lbl3.Size = New System.Drawing.Size(43, 12)
        Me.lbl3.TabIndex = 27
        Me.lbl3.Text = "記　号："
        Me.lbl3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSetuzoku
        '
        Me.lblSetuzoku.AutoSize = True
        Me.lblSetuzoku.Location = New System.Drawing.Point(107, 57)
        Me.lblSetuzoku.Name = "lblSetuzoku"
        Me.lblSetuzoku.Size = New System.Drawing.Size(38, 12)
        Me.lblSetuzoku.TabIndex = 25
        Me.lblSetuzoku.Text = "Label1"
        Me.lblSetuzoku.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(17, 57)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(60, 12)
        Me.lbl2.TabIndex = 24
        Me.lbl2.Text = "接続ダクト："
        Me.lbl2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSyurui
        '
        Me.lblSyurui.AutoSize = True
        Me.lblSyurui.Location = New System.Drawing.Point(107, 26)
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
        'frmPropConn
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(444, 385)
        Me.Controls.Add(Me.SplitContainer1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPropConn"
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
    Friend WithEvents lblSetuzoku As System.Windows.Forms.Label
    Friend WithEvents lbl3 As System.Windows.Forms.Label
    Friend WithEvents txtKigou As System.Windows.Forms.TextBox
    Friend WithEvents lbl4 As System.Windows.Forms.Label
    Friend WithEvents lbl5 As System.Windows.Forms.Label
    Friend WithEvents lbl6 As System.Windows.Forms.Label
    Friend WithEvents chkSetuzoku As System.Windows.Forms.CheckBox
    Friend WithEvents lblDsyu As System.Windows.Forms.Label
    Friend WithEvents lbl7 As System.Windows.Forms.Label
    Friend WithEvents lbl8 As System.Windows.Forms.Label
    Friend WithEvents txtDuct As System.Windows.Forms.TextBox
    Friend WithEvents cboZumen As System.Windows.Forms.ComboBox
    Friend WithEvents ｌｂｌ10 As System.Windows.Forms.Label
    Friend WithEvents lblZumen As System.Windows.Forms.Label
    Friend WithEvents lbl9 As System.Windows.Forms.Label
    Friend WithEvents txtCurve As System.Windows.Forms.TextBox
    Friend WithEvents txtSaki As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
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
    Friend WithEvents cboKantu As System.Windows.Forms.ComboBox
    Friend WithEvents lblKantu As System.Windows.Forms.Label
End Class
