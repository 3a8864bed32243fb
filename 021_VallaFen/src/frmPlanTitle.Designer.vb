<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPlanTitle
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
        Me.optPlanTitle_0 = New System.Windows.Forms.RadioButton()
        Me.optPlanTitle_1 = New System.Windows.Forms.RadioButton()
        Me.optPlanTitle_2 = New System.Windows.Forms.RadioButton()
        Me.optPlanTitle_3 = New System.Windows.Forms.RadioButton()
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
        Me.lblComment.Text = "※自由設計のプラン図に表示する見出しを" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　設定してください。"
        '
        'optPlanTitle_0
        '
        Me.optPlanTitle_0.AutoSize = True
        Me.optPlanTitle_0.Location = New System.Drawing.Point(60, 72)
        Me.optPlanTitle_0.Name = "optPlanTitle_0"
        Me.optPlanTitle_0.Size = New System.Drawing.Size(150, 17)
        Me.optPlanTitle_0.TabIndex = 1
        Me.optPlanTitle_0.TabStop = True
        Me.optPlanTitle_0.Text = "換気プラン図"
        Me.optPlanTitle_0.UseVisualStyleBackColor = True
        '
        'optPlanTitle_1
        '
        Me.optPlanTitle_1.AutoSize = True
        Me.optPlanTitle_1.Location = New System.Drawing.Point(60, 102)
        Me.optPlanTitle_1.Name = "optPlanTitle_1"
        Me.optPlanTitle_1.Size = New System.Drawing.Size(150, 17)
        Me.optPlanTitle_1.TabIndex = 2
        Me.optPlanTitle_1.TabStop = True
        Me.optPlanTitle_1.Text = "空調プラン図"
        Me.optPlanTitle_1.UseVisualStyleBackColor = True
        '
        'optPlanTitle_2
        '
        Me.optPlanTitle_2.AutoSize = True
        Me.optPlanTitle_2.Location = New System.Drawing.Point(60, 132)
        Me.optPlanTitle_2.Name = "optPlanTitle_2"
        Me.optPlanTitle_2.Size = New System.Drawing.Size(150, 17)
        Me.optPlanTitle_2.TabIndex = 3
        Me.optPlanTitle_2.TabStop = True
        Me.optPlanTitle_2.Text = "空調・換気プラン図"
        Me.optPlanTitle_2.UseVisualStyleBackColor = True
        '
        'optPlanTitle_3
        '
        Me.optPlanTitle_3.AutoSize = True
        Me.optPlanTitle_3.Location = New System.Drawing.Point(60, 162)
        Me.optPlanTitle_3.Name = "optPlanTitle_3"
        Me.optPlanTitle_3.Size = New System.Drawing.Size(150, 17)
        Me.optPlanTitle_3.TabIndex = 4
        Me.optPlanTitle_3.TabStop = True
        Me.optPlanTitle_3.Text = "空質プラン図"
        Me.optPlanTitle_3.UseVisualStyleBackColor = True
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(120, 200)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(78, 23)
        Me.OK_Button.TabIndex = 5
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(206, 200)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(78, 23)
        Me.Cancel_Button.TabIndex = 6
        Me.Cancel_Button.Text = "キャンセル"
        '
        'frmPlanTitle
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(304, 240)
        Me.Controls.Add(Me.lblComment)
        Me.Controls.Add(Me.optPlanTitle_0)
        Me.Controls.Add(Me.optPlanTitle_1)
        Me.Controls.Add(Me.optPlanTitle_2)
        Me.Controls.Add(Me.optPlanTitle_3)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPlanTitle"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "プラン図見出し設定"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents optPlanTitle_0 As System.Windows.Forms.RadioButton
    Friend WithEvents optPlanTitle_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optPlanTitle_2 As System.Windows.Forms.RadioButton
    Friend WithEvents optPlanTitle_3 As System.Windows.Forms.RadioButton

End Class
