<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDuctColor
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
        Me.lblComment = New System.Windows.Forms.Label()
        Me.lblStatic_2 = New System.Windows.Forms.Label()
        Me.opt2_1 = New System.Windows.Forms.RadioButton()
        Me.opt2_0 = New System.Windows.Forms.RadioButton()
        Me.lblMode_1 = New System.Windows.Forms.Label()
        Me.panPlan_0 = New System.Windows.Forms.Panel()
        Me.lblMode_0 = New System.Windows.Forms.Label()
        Me.lblStatic_0 = New System.Windows.Forms.Label()
        Me.opt1_0 = New System.Windows.Forms.RadioButton()
        Me.opt1_1 = New System.Windows.Forms.RadioButton()
        Me.panPlan_1 = New System.Windows.Forms.Panel()
        Me.opt1_2 = New System.Windows.Forms.RadioButton()
        Me.opt2_2 = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.panPlan_0.SuspendLayout()
        Me.panPlan_1.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(326, 304)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 2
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
        'lblComment
        '
        Me.lblComment.AutoSize = True
        Me.lblComment.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblComment.ForeColor = System.Drawing.Color.Magenta
        Me.lblComment.Location = New System.Drawing.Point(58, 32)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(230, 13)
        Me.lblComment.TabIndex = 3
        Me.lblComment.Text = "※自由設計のプラン図に適用されます。"
        '
        'lblStatic_2
        '
        Me.lblStatic_2.AutoSize = True
        Me.lblStatic_2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_2.Location = New System.Drawing.Point(56, 134)
        Me.lblStatic_2.Name = "lblStatic_2"
        Me.lblStatic_2.Size = New System.Drawing.Size(130, 13)
        Me.lblStatic_2.TabIndex = 6
        Me.lblStatic_2.Text = "給気：青　／　排気：赤"
        '
        'opt2_1
        '
        Me.opt2_1.AutoSize = True
        Me.opt2_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.opt2_1.Location = New System.Drawing.Point(28, 110)
        Me.opt2_1.Name = "opt2_1"
        Me.opt2_1.Size = New System.Drawing.Size(169, 17)
        Me.opt2_1.TabIndex = 1
        Me.opt2_1.TabStop = True
        Me.opt2_1.Text = "系統（給気・排気）別に２色"
        Me.opt2_1.UseVisualStyleBackColor = True
        '
        'opt2_0
        '
        Me.opt2_0.AutoSize = True
        Me.opt2_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.opt2_0.Location = New System.Drawing.Point(28, 70)
        Me.opt2_0.Name = "opt2_0"
        Me.opt2_0.Size = New System.Drawing.Size(138, 17)
        Me.opt2_0.TabIndex = 0
        Me.opt2_0.TabStop = True
        Me.opt2_0.Text = "ダクト材質別に色分け"
        Me.opt2_0.UseVisualStyleBackColor = True
        '
        'lblMode_1
        '
        Me.lblMode_1.AutoSize = True
        Me.lblMode_1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMode_1.Location = New System.Drawing.Point(18, 21)
        Me.lblMode_1.Name = "lblMode_1"
        Me.lblMode_1.Size = New System.Drawing.Size(106, 15)
        Me.lblMode_1.TabIndex = 4
        Me.lblMode_1.Text = "客先用プラン図"
        '
        'panPlan_0
        '
        Me.panPlan_0.BackColor = System.Drawing.Color.White
        Me.panPlan_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panPlan_0.Controls.Add(Me.opt1_2)
        Me.panPlan_0.Controls.Add(Me.lblMode_0)
        Me.panPlan_0.Controls.Add(Me.lblStatic_0)
        Me.panPlan_0.Controls.Add(Me.opt1_0)
        Me.panPlan_0.Controls.Add(Me.opt1_1)
        Me.panPlan_0.Location = New System.Drawing.Point(38, 60)
        Me.panPlan_0.Name = "panPlan_0"
        Me.panPlan_0.Size = New System.Drawing.Size(210, 212)
        Me.panPlan_0.TabIndex = 0
        '
        'lblMode_0
        '
        Me.lblMode_0.AutoSize = True
        Me.lblMode_0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMode_0.Location = New System.Drawing.Point(16, 19)
        Me.lblMode_0.Name = "lblMode_0"
        Me.lblMode_0.Size = New System.Drawing.Size(106, 15)
        Me.lblMode_0.TabIndex = 4
        Me.lblMode_0.Text = "申請用プラン図"
        '
        'lblStatic_0
        '
        Me.lblStatic_0.AutoSize = True
        Me.lblStatic_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_0.Location = New System.Drawing.Point(54, 132)
        Me.lblStatic_0.Name = "lblStatic_0"
        Me.lblStatic_0.Size = New System.Drawing.Size(130, 13)
        Me.lblStatic_0.TabIndex = 6
        Me.lblStatic_0.Text = "給気：青　／　排気：赤"
        '
        'opt1_0
        '
        Me.opt1_0.AutoSize = True
        Me.opt1_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.opt1_0.Location = New System.Drawing.Point(26, 68)
        Me.opt1_0.Name = "opt1_0"
        Me.opt1_0.Size = New System.Drawing.Size(138, 17)
        Me.opt1_0.TabIndex = 0
        Me.opt1_0.TabStop = True
        Me.opt1_0.Text = "ダクト材質別に色分け"
        Me.opt1_0.UseVisualStyleBackColor = True
        '
        'opt1_1
        '
        Me.opt1_1.AutoSize = True
        Me.opt1_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.opt1_1.Location = New System.Drawing.Point(26, 108)
        Me.opt1_1.Name = "opt1_1"
        Me.opt1_1.Size = New System.Drawing.Size(169, 17)
        Me.opt1_1.TabIndex = 1
        Me.opt1_1.TabStop = True
        Me.opt1_1.Text = "系統（給気・排気）別に２色"
        Me.opt1_1.UseVisualStyleBackColor = True
        '
        'panPlan_1
        '
        Me.panPlan_1.BackColor = System.Drawing.Color.White
        Me.panPlan_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panPlan_1.Controls.Add(Me.opt2_2)
        Me.panPlan_1.Controls.Add(Me.lblStatic_2)
        Me.panPlan_1.Controls.Add(Me.lblMode_1)
        Me.panPlan_1.Controls.Add(Me.opt2_1)
        Me.panPlan_1.Controls.Add(Me.opt2_0)
        Me.panPlan_1.Location = New System.Drawing.Point(257, 60)
        Me.panPlan_1.Name = "panPlan_1"
        Me.panPlan_1.Size = New System.Drawing.Size(210, 212)
        Me.panPlan_1.TabIndex = 1
        '
        'opt1_2
        '
        Me.opt1_2.AutoSize = True
        Me.opt1_2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.opt1_2.Location = New System.Drawing.Point(26, 171)
        Me.opt1_2.Name = "opt1_2"
        Me.opt1_2.Size = New System.Drawing.Size(125, 17)
        Me.opt1_2.TabIndex = 2
        Me.opt1_2.TabStop = True
        Me.opt1_2.Text = "ダクト径別に色分け"
        Me.opt1_2.UseVisualStyleBackColor = True
        '
        'opt2_2
        '
        Me.opt2_2.AutoSize = True
        Me.opt2_2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.opt2_2.Location = New System.Drawing.Point(28, 171)
        Me.opt2_2.Name = "opt2_2"
        Me.opt2_2.Size = New System.Drawing.Size(125, 17)
        Me.opt2_2.TabIndex = 2
        Me.opt2_2.TabStop = True
        Me.opt2_2.Text = "ダクト径別に色分け"
        Me.opt2_2.UseVisualStyleBackColor = True
        '
        'frmDuctColor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 342)
        Me.Controls.Add(Me.panPlan_1)
        Me.Controls.Add(Me.panPlan_0)
        Me.Controls.Add(Me.lblComment)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDuctColor"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "プラン図のダクト色設定"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.panPlan_0.ResumeLayout(False)
        Me.panPlan_0.PerformLayout()
        Me.panPlan_1.ResumeLayout(False)
        Me.panPlan_1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents lblStatic_2 As System.Windows.Forms.Label
    Friend WithEvents opt2_1 As System.Windows.Forms.RadioButton
    Friend WithEvents opt2_0 As System.Windows.Forms.RadioButton
    Friend WithEvents lblMode_1 As System.Windows.Forms.Label
    Friend WithEvents panPlan_0 As System.Windows.Forms.Panel
    Friend WithEvents lblMode_0 As System.Windows.Forms.Label
    Friend WithEvents lblStatic_0 As System.Windows.Forms.Label
    Friend WithEvents opt1_0 As System.Windows.Forms.RadioButton
    Friend WithEvents opt1_1 As System.Windows.Forms.RadioButton
    Friend WithEvents panPlan_1 As System.Windows.Forms.Panel
    Friend WithEvents opt1_2 As System.Windows.Forms.RadioButton
    Friend WithEvents opt2_2 As System.Windows.Forms.RadioButton
End Class
