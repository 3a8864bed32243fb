<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPopAreaColor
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.grpColor = New System.Windows.Forms.GroupBox()
        Me.optColorCode_5 = New System.Windows.Forms.RadioButton()
        Me.optColorCode_4 = New System.Windows.Forms.RadioButton()
        Me.lblColor = New System.Windows.Forms.Label()
        Me.optColorCode_3 = New System.Windows.Forms.RadioButton()
        Me.optColorCode_2 = New System.Windows.Forms.RadioButton()
        Me.optColorCode_1 = New System.Windows.Forms.RadioButton()
        Me.optColorCode_0 = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.grpColor.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(50, 232)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 0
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
        'grpColor
        '
        Me.grpColor.Controls.Add(Me.optColorCode_5)
        Me.grpColor.Controls.Add(Me.optColorCode_4)
        Me.grpColor.Controls.Add(Me.lblColor)
        Me.grpColor.Controls.Add(Me.optColorCode_3)
        Me.grpColor.Controls.Add(Me.optColorCode_2)
        Me.grpColor.Controls.Add(Me.optColorCode_1)
        Me.grpColor.Controls.Add(Me.optColorCode_0)
        Me.grpColor.Location = New System.Drawing.Point(36, 22)
        Me.grpColor.Name = "grpColor"
        Me.grpColor.Size = New System.Drawing.Size(129, 188)
        Me.grpColor.TabIndex = 58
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
        'frmPopAreaColor
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(208, 270)
        Me.Controls.Add(Me.grpColor)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPopAreaColor"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "共用エリア枠の色設定"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.grpColor.ResumeLayout(False)
        Me.grpColor.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents grpColor As System.Windows.Forms.GroupBox
    Friend WithEvents optColorCode_5 As System.Windows.Forms.RadioButton
    Friend WithEvents optColorCode_4 As System.Windows.Forms.RadioButton
    Friend WithEvents lblColor As System.Windows.Forms.Label
    Friend WithEvents optColorCode_3 As System.Windows.Forms.RadioButton
    Friend WithEvents optColorCode_2 As System.Windows.Forms.RadioButton
    Friend WithEvents optColorCode_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optColorCode_0 As System.Windows.Forms.RadioButton

End Class
