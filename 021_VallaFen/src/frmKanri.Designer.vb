<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKanri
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
        Me.lblComment = New System.Windows.Forms.Label()
        Me.lstOut = New System.Windows.Forms.CheckedListBox()
        Me.cmdOut = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.flexKanri = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        CType(Me.flexKanri, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblComment
        '
        Me.lblComment.AutoSize = True
        Me.lblComment.ForeColor = System.Drawing.Color.Blue
        Me.lblComment.Location = New System.Drawing.Point(24, 16)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(260, 26)
        Me.lblComment.TabIndex = 0
        Me.lblComment.Text = "※件名管理表に出力する項目を選択して、" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　「出力」を押してください。"
        '
        'lstOut
        '
        Me.lstOut.CheckOnClick = True
        Me.lstOut.Items.AddRange(New Object() {"管理番号", "修正日", "会社名", "施主名", "支店", "担当者", "TEL", "FAX", "住所", "件名", "プラン名", "見積金額", "作成者", "営業", "部署", "コメント", "ZENコード"})
        Me.lstOut.Location = New System.Drawing.Point(24, 56)
        Me.lstOut.Name = "lstOut"
        Me.lstOut.Size = New System.Drawing.Size(200, 310)
        Me.lstOut.TabIndex = 1
        '
        'cmdOut
        '
        Me.cmdOut.Location = New System.Drawing.Point(240, 300)
        Me.cmdOut.Name = "cmdOut"
        Me.cmdOut.Size = New System.Drawing.Size(90, 28)
        Me.cmdOut.TabIndex = 2
        Me.cmdOut.Text = "出力"
        '
        'cmdExit
        '
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.Location = New System.Drawing.Point(240, 338)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(90, 28)
        Me.cmdExit.TabIndex = 3
        Me.cmdExit.Text = "戻る"
        '
        'flexKanri
        '
        Me.flexKanri.Location = New System.Drawing.Point(240, 56)
        Me.flexKanri.Name = "flexKanri"
        Me.flexKanri.Size = New System.Drawing.Size(90, 60)
        Me.flexKanri.TabIndex = 4
        Me.flexKanri.Visible = False
        '
        'frmKanri
        '
        Me.CancelButton = Me.cmdExit
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(352, 386)
        Me.Controls.Add(Me.lblComment)
        Me.Controls.Add(Me.lstOut)
        Me.Controls.Add(Me.cmdOut)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.flexKanri)
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKanri"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "件名管理表出力"
        CType(Me.flexKanri, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents lstOut As System.Windows.Forms.CheckedListBox
    Friend WithEvents cmdOut As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents flexKanri As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog

End Class
