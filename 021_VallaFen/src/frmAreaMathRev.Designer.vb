<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAreaMathRev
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.gpMethod = New System.Windows.Forms.GroupBox
        Me.optMethod_3 = New System.Windows.Forms.RadioButton
        Me.optMethod_2 = New System.Windows.Forms.RadioButton
        Me.optMethod_1 = New System.Windows.Forms.RadioButton
        Me.optMethod_0 = New System.Windows.Forms.RadioButton
        Me.gpPosition = New System.Windows.Forms.GroupBox
        Me.txtPosition = New System.Windows.Forms.TextBox
        Me.lblStatic_1 = New System.Windows.Forms.Label
        Me.lblStatic_0 = New System.Windows.Forms.Label
        Me.lblMes = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        Me.gpMethod.SuspendLayout()
        Me.gpPosition.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(175, 302)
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
        'gpMethod
        '
        Me.gpMethod.Controls.Add(Me.optMethod_3)
        Me.gpMethod.Controls.Add(Me.optMethod_2)
        Me.gpMethod.Controls.Add(Me.optMethod_1)
        Me.gpMethod.Controls.Add(Me.optMethod_0)
        Me.gpMethod.Location = New System.Drawing.Point(24, 21)
        Me.gpMethod.Name = "gpMethod"
        Me.gpMethod.Size = New System.Drawing.Size(160, 138)
        Me.gpMethod.TabIndex = 0
        Me.gpMethod.TabStop = False
        Me.gpMethod.Text = "【端数処理方法】"
        '
        'optMethod_3
        '
        Me.optMethod_3.AutoSize = True
        Me.optMethod_3.Location = New System.Drawing.Point(28, 105)
        Me.optMethod_3.Name = "optMethod_3"
        Me.optMethod_3.Size = New System.Drawing.Size(57, 16)
        Me.optMethod_3.TabIndex = 3
        Me.optMethod_3.TabStop = True
        Me.optMethod_3.Text = "切上げ"
        Me.optMethod_3.UseVisualStyleBackColor = True
        '
        'optMethod_2
        '
        Me.optMethod_2.AutoSize = True
        Me.optMethod_2.Location = New System.Drawing.Point(28, 80)
        Me.optMethod_2.Name = "optMethod_2"
        Me.optMethod_2.Size = New System.Drawing.Size(56, 16)
        Me.optMethod_2.TabIndex = 2
        Me.optMethod_2.TabStop = True
        Me.optMethod_2.Text = "切捨て"
        Me.optMethod_2.UseVisualStyleBackColor = True
        '
        'optMethod_1
        '
        Me.optMethod_1.AutoSize = True
        Me.optMethod_1.Location = New System.Drawing.Point(28, 55)
        Me.optMethod_1.Name = "optMethod_1"
        Me.optMethod_1.Size = New System.Drawing.Size(71, 16)
        Me.optMethod_1.TabIndex = 1
        Me.optMethod_1.TabStop = True
        Me.optMethod_1.Text = "四捨五入"
        Me.optMethod_1.UseVisualStyleBackColor = True
        '
        'optMethod_0
        '
        Me.optMethod_0.AutoSize = True
        Me.optMethod_0.Location = New System.Drawing.Point(28, 30)
        Me.optMethod_0.Name = "optMethod_0"
        Me.optMethod_0.Size = New System.Drawing.Size(102, 16)
        Me.optMethod_0.TabIndex = 0
        Me.optMethod_0.TabStop = True
        Me.optMethod_0.Text = "実数（処理なし）"
        Me.optMethod_0.UseVisualStyleBackColor = True
        '
        'gpPosition
        '
        Me.gpPosition.Controls.Add(Me.txtPosition)
        Me.gpPosition.Controls.Add(Me.lblStatic_1)
        Me.gpPosition.Controls.Add(Me.lblStatic_0)
        Me.gpPosition.Location = New System.Drawing.Point(24, 165)
        Me.gpPosition.Name = "gpPosition"
        Me.gpPosition.Size = New System.Drawing.Size(160, 70)
        Me.gpPosition.TabIndex = 1
        Me.gpPosition.TabStop = False
        Me.gpPosition.Text = "【処理対象桁数】"
        '
        'txtPosition
        '
        Me.txtPosition.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtPosition.Location = New System.Drawing.Point(80, 33)
        Me.txtPosition.Name = "txtPosition"
        Me.txtPosition.Size = New System.Drawing.Size(32, 19)
        Me.txtPosition.TabIndex = 4
        '
        'lblStatic_1
        '
        Me.lblStatic_1.AutoSize = True
        Me.lblStatic_1.Location = New System.Drawing.Point(118, 36)
        Me.lblStatic_1.Name = "lblStatic_1"
        Me.lblStatic_1.Size = New System.Drawing.Size(17, 12)
        Me.lblStatic_1.TabIndex = 3
        Me.lblStatic_1.Text = "位"
        '
        'lblStatic_0
        '
        Me.lblStatic_0.AutoSize = True
        Me.lblStatic_0.Location = New System.Drawing.Point(21, 36)
        Me.lblStatic_0.Name = "lblStatic_0"
        Me.lblStatic_0.Size = New System.Drawing.Size(53, 12)
        Me.lblStatic_0.TabIndex = 2
        Me.lblStatic_0.Text = "少数点第"
        '
        'lblMes
        '
        Me.lblMes.AutoSize = True
        Me.lblMes.Location = New System.Drawing.Point(12, 259)
        Me.lblMes.Name = "lblMes"
        Me.lblMes.Size = New System.Drawing.Size(198, 24)
        Me.lblMes.TabIndex = 5
        Me.lblMes.Text = "※ 「切捨て」、小数点第 「3」 位 の場合" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　１２" & _
            "．３４５　→　１２．３４　となります。"
        '
        'frmAreaMathRev
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(333, 340)
        Me.Controls.Add(Me.lblMes)
        Me.Controls.Add(Me.gpPosition)
        Me.Controls.Add(Me.gpMethod)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAreaMathRev"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "まるめ方法の設定変更"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.gpMethod.ResumeLayout(False)
        Me.gpMethod.PerformLayout()
        Me.gpPosition.ResumeLayout(False)
        Me.gpPosition.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents gpMethod As System.Windows.Forms.GroupBox
    Friend WithEvents optMethod_3 As System.Windows.Forms.RadioButton
    Friend WithEvents optMethod_2 As System.Windows.Forms.RadioButton
    Friend WithEvents optMethod_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optMethod_0 As System.Windows.Forms.RadioButton
    Friend WithEvents gpPosition As System.Windows.Forms.GroupBox
    Friend WithEvents txtPosition As System.Windows.Forms.TextBox
    Friend WithEvents lblStatic_1 As System.Windows.Forms.Label
    Friend WithEvents lblStatic_0 As System.Windows.Forms.Label
    Friend WithEvents lblMes As System.Windows.Forms.Label

End Class
