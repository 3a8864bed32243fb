<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPlanComment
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
        Me.flexComment = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.cmdUp = New System.Windows.Forms.Button
        Me.cmdDown = New System.Windows.Forms.Button
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.cmdRev = New System.Windows.Forms.Button
        Me.cmdDel = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.lblDummy = New System.Windows.Forms.Label
        Me.lstDelID = New System.Windows.Forms.ListBox
        CType(Me.flexComment, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'flexComment
        '
        Me.flexComment.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexComment.AllowEditing = False
        Me.flexComment.ColumnInfo = "4,0,0,0,0,80,Columns:0{Width:24;}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Width:515;}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Width:358;}" & Global.Microsoft.VisualBasic.ChrW(9) & "3{Width:32;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flexComment.Location = New System.Drawing.Point(39, 56)
        Me.flexComment.Name = "flexComment"
        Me.flexComment.Rows.DefaultSize = 16
        Me.flexComment.Size = New System.Drawing.Size(788, 270)
        Me.flexComment.TabIndex = 1
        '
        'cmdUp
        '
        Me.cmdUp.BackColor = System.Drawing.SystemColors.Control
        Me.cmdUp.Location = New System.Drawing.Point(52, 354)
        Me.cmdUp.Name = "cmdUp"
        Me.cmdUp.Size = New System.Drawing.Size(89, 30)
        Me.cmdUp.TabIndex = 2
        Me.cmdUp.Text = "↑ 上に移動"
        Me.cmdUp.UseVisualStyleBackColor = False
        '
        'cmdDown
        '
        Me.cmdDown.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDown.Location = New System.Drawing.Point(52, 400)
        Me.cmdDown.Name = "cmdDown"
        Me.cmdDown.Size = New System.Drawing.Size(89, 30)
        Me.cmdDown.TabIndex = 3
        Me.cmdDown.Text = "↓ 下に移動"
        Me.cmdDown.UseVisualStyleBackColor = False
        '
        'cmdAdd
        '
        Me.cmdAdd.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAdd.Location = New System.Drawing.Point(180, 354)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(65, 30)
        Me.cmdAdd.TabIndex = 4
        Me.cmdAdd.Text = "追加"
        Me.cmdAdd.UseVisualStyleBackColor = False
        '
        'cmdRev
        '
        Me.cmdRev.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRev.Location = New System.Drawing.Point(270, 354)
        Me.cmdRev.Name = "cmdRev"
        Me.cmdRev.Size = New System.Drawing.Size(65, 30)
        Me.cmdRev.TabIndex = 5
        Me.cmdRev.Text = "修正"
        Me.cmdRev.UseVisualStyleBackColor = False
        '
        'cmdDel
        '
        Me.cmdDel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdDel.Location = New System.Drawing.Point(366, 354)
        Me.cmdDel.Name = "cmdDel"
        Me.cmdDel.Size = New System.Drawing.Size(65, 30)
        Me.cmdDel.TabIndex = 6
        Me.cmdDel.Text = "削除"
        Me.cmdDel.UseVisualStyleBackColor = False
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
        Me.OK_Button.Location = New System.Drawing.Point(643, 354)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 30)
        Me.OK_Button.TabIndex = 7
        Me.OK_Button.Text = "登録"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel_Button.Location = New System.Drawing.Point(740, 354)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 30)
        Me.Cancel_Button.TabIndex = 8
        Me.Cancel_Button.Text = "キャンセル"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'lblDummy
        '
        Me.lblDummy.AutoSize = True
        Me.lblDummy.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDummy.Location = New System.Drawing.Point(812, 18)
        Me.lblDummy.Name = "lblDummy"
        Me.lblDummy.Size = New System.Drawing.Size(15, 13)
        Me.lblDummy.TabIndex = 329
        Me.lblDummy.Text = "A"
        Me.lblDummy.Visible = False
        '
        'lstDelID
        '
        Me.lstDelID.FormattingEnabled = True
        Me.lstDelID.ItemHeight = 12
        Me.lstDelID.Location = New System.Drawing.Point(537, 396)
        Me.lstDelID.Name = "lstDelID"
        Me.lstDelID.Size = New System.Drawing.Size(18, 28)
        Me.lstDelID.TabIndex = 330
        Me.lstDelID.Visible = False
        '
        'frmPlanComment
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(868, 445)
        Me.Controls.Add(Me.lstDelID)
        Me.Controls.Add(Me.lblDummy)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.cmdDel)
        Me.Controls.Add(Me.cmdRev)
        Me.Controls.Add(Me.cmdAdd)
        Me.Controls.Add(Me.cmdDown)
        Me.Controls.Add(Me.cmdUp)
        Me.Controls.Add(Me.flexComment)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPlanComment"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "プラン図用コメント登録"
        CType(Me.flexComment, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents flexComment As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdUp As System.Windows.Forms.Button
    Friend WithEvents cmdDown As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cmdRev As System.Windows.Forms.Button
    Friend WithEvents cmdDel As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lblDummy As System.Windows.Forms.Label
    Friend WithEvents lstDelID As System.Windows.Forms.ListBox

End Class
