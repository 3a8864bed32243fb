<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRevDuct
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRevDuct))
        Me.lblStatic = New System.Windows.Forms.Label
        Me.flexKei = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.lstSyurui = New System.Windows.Forms.ListBox
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        CType(Me.flexKei, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblStatic
        '
        Me.lblStatic.AutoSize = True
        Me.lblStatic.Location = New System.Drawing.Point(20, 16)
        Me.lblStatic.Name = "lblStatic"
        Me.lblStatic.Text = "ダクト径ごとにダクト種類を選択して下さい。"
        '
        'flexKei
        '
        Me.flexKei.ColumnInfo = resources.GetString("flexKei.ColumnInfo")
        Me.flexKei.Location = New System.Drawing.Point(20, 40)
        Me.flexKei.Name = "flexKei"
        Me.flexKei.Rows.Count = 1
        Me.flexKei.Rows.DefaultSize = 18
        Me.flexKei.Size = New System.Drawing.Size(260, 160)
        Me.flexKei.TabIndex = 0
        '
        'lstSyurui
        '
        Me.lstSyurui.Location = New System.Drawing.Point(20, 210)
        Me.lstSyurui.Name = "lstSyurui"
        Me.lstSyurui.Size = New System.Drawing.Size(40, 16)
        Me.lstSyurui.Visible = False
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(120, 212)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(75, 23)
        Me.OK_Button.TabIndex = 1
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(205, 212)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(75, 23)
        Me.Cancel_Button.TabIndex = 2
        Me.Cancel_Button.Text = "ｷｬﾝｾﾙ"
        '
        'frmRevDuct
        '
        Me.CancelButton = Me.Cancel_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(300, 249)
        Me.Controls.Add(Me.lblStatic)
        Me.Controls.Add(Me.flexKei)
        Me.Controls.Add(Me.lstSyurui)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRevDuct"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "ダクト径別変更"
        CType(Me.flexKei, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblStatic As System.Windows.Forms.Label
    Friend WithEvents flexKei As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lstSyurui As System.Windows.Forms.ListBox
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
