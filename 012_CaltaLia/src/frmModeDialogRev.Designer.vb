<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmModeDialogRev
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	'Form は Dispose をオーバーライドして、コンポーネント一覧をクリーンアップします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Public WithEvents optMode_1 As System.Windows.Forms.RadioButton
	Public WithEvents optMode_0 As System.Windows.Forms.RadioButton
	Public WithEvents CancelButton_Renamed As System.Windows.Forms.Button
	Public WithEvents OKButton As System.Windows.Forms.Button
	Public WithEvents lblMess As System.Windows.Forms.Label
	Public WithEvents optMode_3 As System.Windows.Forms.RadioButton
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'変更するには、Windows フォーム デザイナを使用します。  
    '		コード エディタを使って変更しないでください。
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.optMode_1 = New System.Windows.Forms.RadioButton
        Me.optMode_0 = New System.Windows.Forms.RadioButton
        Me.CancelButton_Renamed = New System.Windows.Forms.Button
        Me.OKButton = New System.Windows.Forms.Button
        Me.lblMess = New System.Windows.Forms.Label
        Me.optMode_3 = New System.Windows.Forms.RadioButton
        Me.SuspendLayout()
        '
        'optMode_1
        '
        Me.optMode_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.optMode_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optMode_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMode_1.Location = New System.Drawing.Point(51, 140)
        Me.optMode_1.Name = "optMode_1"
        Me.optMode_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optMode_1.Size = New System.Drawing.Size(225, 25)
        Me.optMode_1.TabIndex = 10
        Me.optMode_1.TabStop = True
        Me.optMode_1.Text = "クリップボードから画像取込み"
        Me.optMode_1.UseVisualStyleBackColor = False
        '
        'optMode_0
        '
        Me.optMode_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.optMode_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optMode_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMode_0.Location = New System.Drawing.Point(51, 90)
        Me.optMode_0.Name = "optMode_0"
        Me.optMode_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optMode_0.Size = New System.Drawing.Size(270, 25)
        Me.optMode_0.TabIndex = 9
        Me.optMode_0.TabStop = True
        Me.optMode_0.Text = "画像ﾌｧｲﾙ読込み（JPG、BMP、TIF、PNG、GIF）"
        Me.optMode_0.UseVisualStyleBackColor = False
        '
        'CancelButton_Renamed
        '
        Me.CancelButton_Renamed.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.CancelButton_Renamed.Cursor = System.Windows.Forms.Cursors.Default
        Me.CancelButton_Renamed.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CancelButton_Renamed.Location = New System.Drawing.Point(333, 143)
        Me.CancelButton_Renamed.Name = "CancelButton_Renamed"
        Me.CancelButton_Renamed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CancelButton_Renamed.Size = New System.Drawing.Size(81, 25)
        Me.CancelButton_Renamed.TabIndex = 12
        Me.CancelButton_Renamed.Text = "ｷｬﾝｾﾙ"
        Me.CancelButton_Renamed.UseVisualStyleBackColor = False
        '
        'OKButton
        '
        Me.OKButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.OKButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.OKButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OKButton.Location = New System.Drawing.Point(333, 90)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OKButton.Size = New System.Drawing.Size(81, 25)
        Me.OKButton.TabIndex = 11
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'lblMess
        '
        Me.lblMess.BackColor = System.Drawing.Color.Transparent
        Me.lblMess.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMess.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMess.ForeColor = System.Drawing.Color.Blue
        Me.lblMess.Location = New System.Drawing.Point(19, 222)
        Me.lblMess.Name = "lblMess"
        Me.lblMess.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMess.Size = New System.Drawing.Size(395, 17)
        Me.lblMess.TabIndex = 13
        Me.lblMess.Text = "図面ﾌｧｲﾙの読込み方法を指定し OKﾎﾞﾀﾝをｸﾘｯｸして下さい。"
        '
        'optMode_3
        '
        Me.optMode_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.optMode_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.optMode_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optMode_3.Location = New System.Drawing.Point(51, 40)
        Me.optMode_3.Name = "optMode_3"
        Me.optMode_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optMode_3.Size = New System.Drawing.Size(225, 25)
        Me.optMode_3.TabIndex = 8
        Me.optMode_3.TabStop = True
        Me.optMode_3.Text = "スキャナーから取込み"
        Me.optMode_3.UseVisualStyleBackColor = False
        '
        'frmModeDialogRev
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(435, 274)
        Me.Controls.Add(Me.optMode_3)
        Me.Controls.Add(Me.optMode_1)
        Me.Controls.Add(Me.optMode_0)
        Me.Controls.Add(Me.CancelButton_Renamed)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.lblMess)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmModeDialogRev"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "図面ファイル読込み方法の指定"
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class
