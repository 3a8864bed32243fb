<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSankouOut
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.lblComment = New System.Windows.Forms.Label()
        Me.optSankouOut_0 = New System.Windows.Forms.RadioButton()
        Me.optSankouOut_1 = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'lblComment
        '
        Me.lblComment.AutoSize = True
        Me.lblComment.ForeColor = System.Drawing.Color.Blue
        Me.lblComment.Location = New System.Drawing.Point(24, 24)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(260, 26)
        Me.lblComment.TabIndex = 0
        Me.lblComment.Text = "※出力する帳票に「参考資料」と" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　記載するかを設定してください。"
        '
        'optSankouOut_0
        '
        Me.optSankouOut_0.AutoSize = True
        Me.optSankouOut_0.Location = New System.Drawing.Point(60, 72)
        Me.optSankouOut_0.Name = "optSankouOut_0"
        Me.optSankouOut_0.Size = New System.Drawing.Size(120, 17)
        Me.optSankouOut_0.TabIndex = 1
        Me.optSankouOut_0.TabStop = True
        Me.optSankouOut_0.Text = "記載しない"
        Me.optSankouOut_0.UseVisualStyleBackColor = True
        '
        'optSankouOut_1
        '
        Me.optSankouOut_1.AutoSize = True
        Me.optSankouOut_1.Location = New System.Drawing.Point(60, 104)
        Me.optSankouOut_1.Name = "optSankouOut_1"
        Me.optSankouOut_1.Size = New System.Drawing.Size(120, 17)
        Me.optSankouOut_1.TabIndex = 2
        Me.optSankouOut_1.TabStop = True
        Me.optSankouOut_1.Text = "記載する"
        Me.optSankouOut_1.UseVisualStyleBackColor = True
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(120, 144)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(78, 23)
        Me.OK_Button.TabIndex = 3
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(206, 144)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(78, 23)
        Me.Cancel_Button.TabIndex = 4
        Me.Cancel_Button.Text = "キャンセル"
        '
        'frmSankouOut
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(304, 184)
        Me.Controls.Add(Me.lblComment)
        Me.Controls.Add(Me.optSankouOut_0)
        Me.Controls.Add(Me.optSankouOut_1)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSankouOut"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "「参考資料」記載設定"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents optSankouOut_0 As System.Windows.Forms.RadioButton
    Friend WithEvents optSankouOut_1 As System.Windows.Forms.RadioButton

End Class
