<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRevDuctAll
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblStatic = New System.Windows.Forms.Label
        Me.cboSyurui = New System.Windows.Forms.ComboBox
        Me.lblSyurui = New System.Windows.Forms.Label
        Me.lstSyurui = New System.Windows.Forms.ListBox
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblStatic
        '
        Me.lblStatic.AutoSize = True
        Me.lblStatic.Location = New System.Drawing.Point(20, 20)
        Me.lblStatic.Name = "lblStatic"
        Me.lblStatic.Text = "表示中の機種のダクトを全て次の種類に変更します。"
        '
        'cboSyurui
        '
        Me.cboSyurui.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSyurui.Location = New System.Drawing.Point(100, 48)
        Me.cboSyurui.Name = "cboSyurui"
        Me.cboSyurui.Size = New System.Drawing.Size(170, 20)
        Me.cboSyurui.TabIndex = 0
        '
        'lblSyurui
        '
        Me.lblSyurui.AutoSize = True
        Me.lblSyurui.Location = New System.Drawing.Point(20, 51)
        Me.lblSyurui.Name = "lblSyurui"
        Me.lblSyurui.Text = "ダクト種類："
        '
        'lstSyurui
        '
        Me.lstSyurui.Location = New System.Drawing.Point(20, 100)
        Me.lstSyurui.Name = "lstSyurui"
        Me.lstSyurui.Size = New System.Drawing.Size(40, 16)
        Me.lstSyurui.Visible = False
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(100, 88)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 1
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(185, 88)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.TabIndex = 2
        Me.Cancel_Button.Text = "ｷｬﾝｾﾙ"
        '
        'frmRevDuctAll
        '
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(300, 125)
        Me.Controls.Add(Me.lblStatic)
        Me.Controls.Add(Me.cboSyurui)
        Me.Controls.Add(Me.lblSyurui)
        Me.Controls.Add(Me.lstSyurui)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRevDuctAll"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ダクト一括変更"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblStatic As System.Windows.Forms.Label
    Friend WithEvents cboSyurui As System.Windows.Forms.ComboBox
    Friend WithEvents lblSyurui As System.Windows.Forms.Label
    Friend WithEvents lstSyurui As System.Windows.Forms.ListBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
