<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmZumenDelete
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.gboxMethod = New System.Windows.Forms.GroupBox
        Me.optMethod_1 = New System.Windows.Forms.RadioButton
        Me.optMethod_2 = New System.Windows.Forms.RadioButton
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.gboxMethod.SuspendLayout()
        Me.SuspendLayout()
        '
        'gboxMethod
        '
        Me.gboxMethod.Controls.Add(Me.optMethod_1)
        Me.gboxMethod.Controls.Add(Me.optMethod_2)
        Me.gboxMethod.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gboxMethod.Location = New System.Drawing.Point(14, 14)
        Me.gboxMethod.Name = "gboxMethod"
        Me.gboxMethod.Size = New System.Drawing.Size(380, 96)
        Me.gboxMethod.TabIndex = 0
        Me.gboxMethod.TabStop = False
        Me.gboxMethod.Text = "【図面削除の方法】"
        '
        'optMethod_1
        '
        Me.optMethod_1.Checked = True
        Me.optMethod_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optMethod_1.Location = New System.Drawing.Point(27, 30)
        Me.optMethod_1.Name = "optMethod_1"
        Me.optMethod_1.Size = New System.Drawing.Size(340, 20)
        Me.optMethod_1.TabIndex = 0
        Me.optMethod_1.TabStop = True
        Me.optMethod_1.Text = "図面と、図面上の部屋・機器を削除する"
        Me.optMethod_1.UseVisualStyleBackColor = True
        '
        'optMethod_2
        '
        Me.optMethod_2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optMethod_2.Location = New System.Drawing.Point(27, 60)
        Me.optMethod_2.Name = "optMethod_2"
        Me.optMethod_2.Size = New System.Drawing.Size(340, 20)
        Me.optMethod_2.TabIndex = 1
        Me.optMethod_2.Text = "図面のみ削除し、部屋は残す"
        Me.optMethod_2.UseVisualStyleBackColor = True
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(254, 120)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 1
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(327, 120)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 2
        Me.Cancel_Button.Text = "キャンセル"
        '
        'frmZumenDelete
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(408, 152)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.gboxMethod)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmZumenDelete"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "図面削除"
        Me.gboxMethod.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gboxMethod As System.Windows.Forms.GroupBox
    Friend WithEvents optMethod_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optMethod_2 As System.Windows.Forms.RadioButton
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
