<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRoomSyousai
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRoomSyousai))
        Me.flexSyousai = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.lblStatic = New System.Windows.Forms.Label
        Me.cmdZyouhou = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        CType(Me.flexSyousai, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'flexSyousai
        '
        Me.flexSyousai.AllowEditing = False
        Me.flexSyousai.ColumnInfo = resources.GetString("flexSyousai.ColumnInfo")
        Me.flexSyousai.Location = New System.Drawing.Point(12, 12)
        Me.flexSyousai.Name = "flexSyousai"
        Me.flexSyousai.Rows.Count = 1
        Me.flexSyousai.Rows.DefaultSize = 18
        Me.flexSyousai.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.flexSyousai.Size = New System.Drawing.Size(616, 300)
        Me.flexSyousai.TabIndex = 0
        '
        'lblStatic
        '
        Me.lblStatic.AutoSize = True
        Me.lblStatic.Location = New System.Drawing.Point(12, 322)
        Me.lblStatic.Name = "lblStatic"
        Me.lblStatic.Text = "※行をダブルクリックすると対象の情報ウィンドウが開きます"
        '
        'cmdZyouhou
        '
        Me.cmdZyouhou.Location = New System.Drawing.Point(448, 342)
        Me.cmdZyouhou.Name = "cmdZyouhou"
        Me.cmdZyouhou.Size = New System.Drawing.Size(85, 23)
        Me.cmdZyouhou.TabIndex = 1
        Me.cmdZyouhou.Text = "情報表示"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(543, 342)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(85, 23)
        Me.Cancel_Button.TabIndex = 2
        Me.Cancel_Button.Text = "閉じる"
        '
        'frmRoomSyousai
        '
        Me.CancelButton = Me.Cancel_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 377)
        Me.Controls.Add(Me.flexSyousai)
        Me.Controls.Add(Me.lblStatic)
        Me.Controls.Add(Me.cmdZyouhou)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRoomSyousai"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "部屋詳細"
        CType(Me.flexSyousai, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents flexSyousai As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblStatic As System.Windows.Forms.Label
    Friend WithEvents cmdZyouhou As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
End Class
