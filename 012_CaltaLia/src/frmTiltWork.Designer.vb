<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTiltWork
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
        Me.picTilt = New System.Windows.Forms.PictureBox
        Me.picOrg = New System.Windows.Forms.PictureBox
        Me.cmdSyori = New System.Windows.Forms.Button
        Me.cmdExit = New System.Windows.Forms.Button
        CType(Me.picTilt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picOrg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picTilt
        '
        Me.picTilt.Location = New System.Drawing.Point(772, 72)
        Me.picTilt.Name = "picTilt"
        Me.picTilt.Size = New System.Drawing.Size(448, 334)
        Me.picTilt.TabIndex = 5
        Me.picTilt.TabStop = False
        '
        'picOrg
        '
        Me.picOrg.Location = New System.Drawing.Point(24, 72)
        Me.picOrg.Name = "picOrg"
        Me.picOrg.Size = New System.Drawing.Size(448, 334)
        Me.picOrg.TabIndex = 4
        Me.picOrg.TabStop = False
        '
        'cmdSyori
        '
        Me.cmdSyori.Location = New System.Drawing.Point(24, 12)
        Me.cmdSyori.Name = "cmdSyori"
        Me.cmdSyori.Size = New System.Drawing.Size(69, 25)
        Me.cmdSyori.TabIndex = 6
        Me.cmdSyori.Text = "Start"
        Me.cmdSyori.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.Location = New System.Drawing.Point(121, 13)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(60, 22)
        Me.cmdExit.TabIndex = 7
        Me.cmdExit.Text = "閉じる"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'frmTiltWork
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1300, 577)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdSyori)
        Me.Controls.Add(Me.picTilt)
        Me.Controls.Add(Me.picOrg)
        Me.Name = "frmTiltWork"
        Me.Text = "frmTiltWork"
        CType(Me.picTilt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picOrg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents picTilt As System.Windows.Forms.PictureBox
    Friend WithEvents picOrg As System.Windows.Forms.PictureBox
    Friend WithEvents cmdSyori As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
End Class
