<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmColorName
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.gp_B = New System.Windows.Forms.GroupBox()
        Me.picZukei_B = New System.Windows.Forms.PictureBox()
        Me.gpColor_B = New System.Windows.Forms.GroupBox()
        Me.lbl_B = New System.Windows.Forms.Label()
        Me.optColorCodeB_3 = New System.Windows.Forms.RadioButton()
        Me.optColorCodeB_2 = New System.Windows.Forms.RadioButton()
        Me.optColorCodeB_1 = New System.Windows.Forms.RadioButton()
        Me.optColorCodeB_0 = New System.Windows.Forms.RadioButton()
        Me.gp_C = New System.Windows.Forms.GroupBox()
        Me.picZukei_C = New System.Windows.Forms.PictureBox()
        Me.gpColor_C = New System.Windows.Forms.GroupBox()
        Me.lbl_C = New System.Windows.Forms.Label()
        Me.optColorCodeC_3 = New System.Windows.Forms.RadioButton()
        Me.optColorCodeC_2 = New System.Windows.Forms.RadioButton()
        Me.optColorCodeC_1 = New System.Windows.Forms.RadioButton()
        Me.optColorCodeC_0 = New System.Windows.Forms.RadioButton()
        Me.gpColor_P = New System.Windows.Forms.GroupBox()
        Me.grpColor = New System.Windows.Forms.GroupBox()
        Me.optColorCodeP_5 = New System.Windows.Forms.RadioButton()
        Me.optColorCodeP_4 = New System.Windows.Forms.RadioButton()
        Me.lbl_P = New System.Windows.Forms.Label()
        Me.optColorCodeP_3 = New System.Windows.Forms.RadioButton()
        Me.optColorCodeP_2 = New System.Windows.Forms.RadioButton()
        Me.optColorCodeP_1 = New System.Windows.Forms.RadioButton()
        Me.optColorCodeP_0 = New System.Windows.Forms.RadioButton()
        Me.picZukei_P = New System.Windows.Forms.PictureBox()
        Me.optColorCodeB_4 = New System.Windows.Forms.RadioButton()
        Me.optColorCodeC_4 = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.gp_B.SuspendLayout()
        CType(Me.picZukei_B, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpColor_B.SuspendLayout()
        Me.gp_C.SuspendLayout()
        CType(Me.picZukei_C, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.gpColor_C.SuspendLayout()
        Me.gpColor_P.SuspendLayout()
        Me.grpColor.SuspendLayout()
        CType(Me.picZukei_P, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(507, 414)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 3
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
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'gp_B
        '
        Me.gp_B.Controls.Add(Me.picZukei_B)
        Me.gp_B.Controls.Add(Me.gpColor_B)
        Me.gp_B.Location = New System.Drawing.Point(26, 20)
        Me.gp_B.Name = "gp_B"
        Me.gp_B.Size = New System.Drawing.Size(295, 202)
        Me.gp_B.TabIndex = 0
        Me.gp_B.TabStop = False
        Me.gp_B.Text = "【Ｙ管】"
        '
        'picZukei_B
        '
        Me.picZukei_B.BackColor = System.Drawing.SystemColors.Control
        Me.picZukei_B.Location = New System.Drawing.Point(187, 58)
        Me.picZukei_B.Name = "picZukei_B"
        Me.picZukei_B.Size = New System.Drawing.Size(75, 75)
        Me.picZukei_B.TabIndex = 59
        Me.picZukei_B.TabStop = False
        '
        'gpColor_B
        '
        Me.gpColor_B.Controls.Add(Me.optColorCodeB_4)
        Me.gpColor_B.Controls.Add(Me.lbl_B)
        Me.gpColor_B.Controls.Add(Me.optColorCodeB_3)
        Me.gpColor_B.Controls.Add(Me.optColorCodeB_2)
        Me.gpColor_B.Controls.Add(Me.optColorCodeB_1)
        Me.gpColor_B.Controls.Add(Me.optColorCodeB_0)
        Me.gpColor_B.Location = New System.Drawing.Point(24, 19)
        Me.gpColor_B.Name = "gpColor_B"
        Me.gpColor_B.Size = New System.Drawing.Size(129, 165)
        Me.gpColor_B.TabIndex = 58
        Me.gpColor_B.TabStop = False
        '
        'lbl_B
        '
        Me.lbl_B.AutoSize = True
        Me.lbl_B.Location = New System.Drawing.Point(3, 10)
        Me.lbl_B.Name = "lbl_B"
        Me.lbl_B.Size = New System.Drawing.Size(90, 12)
        Me.lbl_B.TabIndex = 58
        Me.lbl_B.Text = "ｼﾝﾎﾞﾙの色設定："
        Me.lbl_B.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'optColorCodeB_3
        '
        Me.optColorCodeB_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.optColorCodeB_3.Location = New System.Drawing.Point(24, 105)
        Me.optColorCodeB_3.Name = "optColorCodeB_3"
        Me.optColorCodeB_3.Size = New System.Drawing.Size(77, 17)
        Me.optColorCodeB_3.TabIndex = 3
        Me.optColorCodeB_3.TabStop = True
        Me.optColorCodeB_3.UseVisualStyleBackColor = False
        '
        'optColorCodeB_2
        '
        Me.optColorCodeB_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.optColorCodeB_2.Location = New System.Drawing.Point(24, 80)
        Me.optColorCodeB_2.Name = "optColorCodeB_2"
        Me.optColorCodeB_2.Size = New System.Drawing.Size(77, 17)
        Me.optColorCodeB_2.TabIndex = 2
        Me.optColorCodeB_2.TabStop = True
        Me.optColorCodeB_2.UseVisualStyleBackColor = False
        '
        'optColorCodeB_1
        '
        Me.optColorCodeB_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.optColorCodeB_1.Location = New System.Drawing.Point(24, 55)
        Me.optColorCodeB_1.Name = "optColorCodeB_1"
        Me.optColorCodeB_1.Size = New System.Drawing.Size(77, 17)
        Me.optColorCodeB_1.TabIndex = 1
        Me.optColorCodeB_1.TabStop = True
        Me.optColorCodeB_1.UseVisualStyleBackColor = False
        '
        'optColorCodeB_0
        '
        Me.optColorCodeB_0.BackColor = System.Drawing.Color.Yellow
        Me.optColorCodeB_0.Location = New System.Drawing.Point(24, 30)
        Me.optColorCodeB_0.Name = "optColorCodeB_0"
        Me.optColorCodeB_0.Size = New System.Drawing.Size(77, 17)
        Me.optColorCodeB_0.TabIndex = 0
        Me.optColorCodeB_0.TabStop = True
        Me.optColorCodeB_0.UseVisualStyleBackColor = False
        '
        'gp_C
        '
        Me.gp_C.Controls.Add(Me.picZukei_C)
        Me.gp_C.Controls.Add(Me.gpColor_C)
        Me.gp_C.Location = New System.Drawing.Point(26, 230)
        Me.gp_C.Name = "gp_C"
        Me.gp_C.Size = New System.Drawing.Size(295, 202)
        Me.gp_C.TabIndex = 1
        Me.gp_C.TabStop = False
        Me.gp_C.Text = "【チャンバー】"
        '
        'picZukei_C
        '
        Me.picZukei_C.BackColor = System.Drawing.SystemColors.Control
        Me.picZukei_C.Location = New System.Drawing.Point(187, 69)
        Me.picZukei_C.Name = "picZukei_C"
        Me.picZukei_C.Size = New System.Drawing.Size(75, 75)
        Me.picZukei_C.TabIndex = 60
        Me.picZukei_C.TabStop = False
        '
        'gpColor_C
        '
        Me.gpColor_C.Controls.Add(Me.optColorCodeC_4)
        Me.gpColor_C.Controls.Add(Me.lbl_C)
        Me.gpColor_C.Controls.Add(Me.optColorCodeC_3)
        Me.gpColor_C.Controls.Add(Me.optColorCodeC_2)
        Me.gpColor_C.Controls.Add(Me.optColorCodeC_1)
        Me.gpColor_C.Controls.Add(Me.optColorCodeC_0)
        Me.gpColor_C.Location = New System.Drawing.Point(24, 19)
        Me.gpColor_C.Name = "gpColor_C"
        Me.gpColor_C.Size = New System.Drawing.Size(129, 165)
        Me.gpColor_C.TabIndex = 58
        Me.gpColor_C.TabStop = False
        '
        'lbl_C
        '
        Me.lbl_C.AutoSize = True
        Me.lbl_C.Location = New System.Drawing.Point(3, 10)
        Me.lbl_C.Name = "lbl_C"
        Me.lbl_C.Size = New System.Drawing.Size(90, 12)
        Me.lbl_C.TabIndex = 58
        Me.lbl_C.Text = "ｼﾝﾎﾞﾙの色設定："
        Me.lbl_C.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'optColorCodeC_3
        '
        Me.optColorCodeC_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.optColorCodeC_3.Location = New System.Drawing.Point(24, 105)
        Me.optColorCodeC_3.Name = "optColorCodeC_3"
        Me.optColorCodeC_3.Size = New System.Drawing.Size(77, 17)
        Me.optColorCodeC_3.TabIndex = 3
        Me.optColorCodeC_3.TabStop = True
        Me.optColorCodeC_3.UseVisualStyleBackColor = False
        '
        'optColorCodeC_2
        '
        Me.optColorCodeC_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.optColorCodeC_2.Location = New System.Drawing.Point(24, 80)
        Me.optColorCodeC_2.Name = "optColorCodeC_2"
        Me.optColorCodeC_2.Size = New System.Drawing.Size(77, 17)
        Me.optColorCodeC_2.TabIndex = 2
        Me.optColorCodeC_2.TabStop = True
        Me.optColorCodeC_2.UseVisualStyleBackColor = False
        '
        'optColorCodeC_1
        '
        Me.optColorCodeC_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.optColorCodeC_1.Location = New System.Drawing.Point(24, 55)
        Me.optColorCodeC_1.Name = "optColorCodeC_1"
        Me.optColorCodeC_1.Size = New System.Drawing.Size(77, 17)
        Me.optColorCodeC_1.TabIndex = 1
        Me.optColorCodeC_1.TabStop = True
        Me.optColorCodeC_1.UseVisualStyleBackColor = False
        '
        'optColorCodeC_0
        '
        Me.optColorCodeC_0.BackColor = System.Drawing.Color.Yellow
        Me.optColorCodeC_0.Location = New System.Drawing.Point(24, 30)
        Me.optColorCodeC_0.Name = "optColorCodeC_0"
        Me.optColorCodeC_0.Size = New System.Drawing.Size(77, 17)
        Me.optColorCodeC_0.TabIndex = 0
        Me.optColorCodeC_0.TabStop = True
        Me.optColorCodeC_0.UseVisualStyleBackColor = False
        '
        'gpColor_P
        '
        Me.gpColor_P.Controls.Add(Me.grpColor)
        Me.gpColor_P.Controls.Add(Me.picZukei_P)
        Me.gpColor_P.Location = New System.Drawing.Point(345, 96)
        Me.gpColor_P.Name = "gpColor_P"
        Me.gpColor_P.Size = New System.Drawing.Size(295, 251)
        Me.gpColor_P.TabIndex = 2
        Me.gpColor_P.TabStop = False
        Me.gpColor_P.Text = "【立上り/立下り】"
        '
        'grpColor
        '
        Me.grpColor.Controls.Add(Me.optColorCodeP_5)
        Me.grpColor.Controls.Add(Me.optColorCodeP_4)
        Me.grpColor.Controls.Add(Me.lbl_P)
        Me.grpColor.Controls.Add(Me.optColorCodeP_3)
        Me.grpColor.Controls.Add(Me.optColorCodeP_2)
        Me.grpColor.Controls.Add(Me.optColorCodeP_1)
        Me.grpColor.Controls.Add(Me.optColorCodeP_0)
        Me.grpColor.Location = New System.Drawing.Point(27, 39)
        Me.grpColor.Name = "grpColor"
        Me.grpColor.Size = New System.Drawing.Size(129, 188)
        Me.grpColor.TabIndex = 62
        Me.grpColor.TabStop = False
        '
        'optColorCodeP_5
        '
        Me.optColorCodeP_5.BackColor = System.Drawing.Color.YellowGreen
        Me.optColorCodeP_5.Location = New System.Drawing.Point(24, 155)
        Me.optColorCodeP_5.Name = "optColorCodeP_5"
        Me.optColorCodeP_5.Size = New System.Drawing.Size(77, 17)
        Me.optColorCodeP_5.TabIndex = 5
        Me.optColorCodeP_5.TabStop = True
        Me.optColorCodeP_5.UseVisualStyleBackColor = False
        '
        'optColorCodeP_4
        '
        Me.optColorCodeP_4.BackColor = System.Drawing.Color.Gold
        Me.optColorCodeP_4.Location = New System.Drawing.Point(24, 130)
        Me.optColorCodeP_4.Name = "optColorCodeP_4"
        Me.optColorCodeP_4.Size = New System.Drawing.Size(77, 17)
        Me.optColorCodeP_4.TabIndex = 4
        Me.optColorCodeP_4.TabStop = True
        Me.optColorCodeP_4.UseVisualStyleBackColor = False
        '
        'lbl_P
        '
        Me.lbl_P.AutoSize = True
        Me.lbl_P.Location = New System.Drawing.Point(3, 10)
        Me.lbl_P.Name = "lbl_P"
        Me.lbl_P.Size = New System.Drawing.Size(90, 12)
        Me.lbl_P.TabIndex = 58
        Me.lbl_P.Text = "ｼﾝﾎﾞﾙの色設定："
        Me.lbl_P.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'optColorCodeP_3
        '
        Me.optColorCodeP_3.BackColor = System.Drawing.Color.Pink
        Me.optColorCodeP_3.Location = New System.Drawing.Point(24, 105)
        Me.optColorCodeP_3.Name = "optColorCodeP_3"
        Me.optColorCodeP_3.Size = New System.Drawing.Size(77, 17)
        Me.optColorCodeP_3.TabIndex = 3
        Me.optColorCodeP_3.TabStop = True
        Me.optColorCodeP_3.UseVisualStyleBackColor = False
        '
        'optColorCodeP_2
        '
        Me.optColorCodeP_2.BackColor = System.Drawing.Color.DarkOrange
        Me.optColorCodeP_2.Location = New System.Drawing.Point(24, 80)
        Me.optColorCodeP_2.Name = "optColorCodeP_2"
        Me.optColorCodeP_2.Size = New System.Drawing.Size(77, 17)
        Me.optColorCodeP_2.TabIndex = 2
        Me.optColorCodeP_2.TabStop = True
        Me.optColorCodeP_2.UseVisualStyleBackColor = False
        '
        'optColorCodeP_1
        '
        Me.optColorCodeP_1.BackColor = System.Drawing.Color.Plum
        Me.optColorCodeP_1.Location = New System.Drawing.Point(24, 55)
        Me.optColorCodeP_1.Name = "optColorCodeP_1"
        Me.optColorCodeP_1.Size = New System.Drawing.Size(77, 17)
        Me.optColorCodeP_1.TabIndex = 1
        Me.optColorCodeP_1.UseVisualStyleBackColor = False
        '
        'optColorCodeP_0
        '
        Me.optColorCodeP_0.BackColor = System.Drawing.Color.Purple
        Me.optColorCodeP_0.Location = New System.Drawing.Point(24, 30)
        Me.optColorCodeP_0.Name = "optColorCodeP_0"
        Me.optColorCodeP_0.Size = New System.Drawing.Size(77, 17)
        Me.optColorCodeP_0.TabIndex = 0
        Me.optColorCodeP_0.UseVisualStyleBackColor = False
        '
        'picZukei_P
        '
        Me.picZukei_P.BackColor = System.Drawing.SystemColors.Control
        Me.picZukei_P.Location = New System.Drawing.Point(188, 86)
        Me.picZukei_P.Name = "picZukei_P"
        Me.picZukei_P.Size = New System.Drawing.Size(75, 75)
        Me.picZukei_P.TabIndex = 61
        Me.picZukei_P.TabStop = False
        '
        'optColorCodeB_4
        '
        Me.optColorCodeB_4.BackColor = System.Drawing.Color.Pink
        Me.optColorCodeB_4.Location = New System.Drawing.Point(24, 130)
        Me.optColorCodeB_4.Name = "optColorCodeB_4"
        Me.optColorCodeB_4.Size = New System.Drawing.Size(77, 17)
        Me.optColorCodeB_4.TabIndex = 59
        Me.optColorCodeB_4.TabStop = True
        Me.optColorCodeB_4.UseVisualStyleBackColor = False
        '
        'optColorCodeC_4
        '
        Me.optColorCodeC_4.BackColor = System.Drawing.Color.Pink
        Me.optColorCodeC_4.Location = New System.Drawing.Point(24, 130)
        Me.optColorCodeC_4.Name = "optColorCodeC_4"
        Me.optColorCodeC_4.Size = New System.Drawing.Size(77, 17)
        Me.optColorCodeC_4.TabIndex = 60
        Me.optColorCodeC_4.TabStop = True
        Me.optColorCodeC_4.UseVisualStyleBackColor = False
        '
        'frmColorName
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(665, 452)
        Me.Controls.Add(Me.gpColor_P)
        Me.Controls.Add(Me.gp_C)
        Me.Controls.Add(Me.gp_B)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmColorName"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "シンボル表示色設定"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.gp_B.ResumeLayout(False)
        CType(Me.picZukei_B, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpColor_B.ResumeLayout(False)
        Me.gpColor_B.PerformLayout()
        Me.gp_C.ResumeLayout(False)
        CType(Me.picZukei_C, System.ComponentModel.ISupportInitialize).EndInit()
        Me.gpColor_C.ResumeLayout(False)
        Me.gpColor_C.PerformLayout()
        Me.gpColor_P.ResumeLayout(False)
        Me.grpColor.ResumeLayout(False)
        Me.grpColor.PerformLayout()
        CType(Me.picZukei_P, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents gp_B As System.Windows.Forms.GroupBox
    Friend WithEvents picZukei_B As System.Windows.Forms.PictureBox
    Friend WithEvents gpColor_B As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_B As System.Windows.Forms.Label
    Friend WithEvents optColorCodeB_3 As System.Windows.Forms.RadioButton
    Friend WithEvents optColorCodeB_2 As System.Windows.Forms.RadioButton
    Friend WithEvents optColorCodeB_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optColorCodeB_0 As System.Windows.Forms.RadioButton
    Friend WithEvents gp_C As System.Windows.Forms.GroupBox
    Friend WithEvents picZukei_C As System.Windows.Forms.PictureBox
    Friend WithEvents gpColor_C As System.Windows.Forms.GroupBox
    Friend WithEvents lbl_C As System.Windows.Forms.Label
    Friend WithEvents optColorCodeC_3 As System.Windows.Forms.RadioButton
    Friend WithEvents optColorCodeC_2 As System.Windows.Forms.RadioButton
    Friend WithEvents optColorCodeC_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optColorCodeC_0 As System.Windows.Forms.RadioButton
    Friend WithEvents gpColor_P As System.Windows.Forms.GroupBox
    Friend WithEvents grpColor As System.Windows.Forms.GroupBox
    Friend WithEvents optColorCodeP_5 As System.Windows.Forms.RadioButton
    Friend WithEvents optColorCodeP_4 As System.Windows.Forms.RadioButton
    Friend WithEvents lbl_P As System.Windows.Forms.Label
    Friend WithEvents optColorCodeP_3 As System.Windows.Forms.RadioButton
    Friend WithEvents optColorCodeP_2 As System.Windows.Forms.RadioButton
    Friend WithEvents optColorCodeP_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optColorCodeP_0 As System.Windows.Forms.RadioButton
    Friend WithEvents picZukei_P As System.Windows.Forms.PictureBox
    Friend WithEvents optColorCodeB_4 As System.Windows.Forms.RadioButton
    Friend WithEvents optColorCodeC_4 As System.Windows.Forms.RadioButton

End Class
