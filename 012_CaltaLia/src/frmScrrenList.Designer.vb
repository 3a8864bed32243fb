<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmScrrenList
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents lstScreen As System.Windows.Forms.ListBox
	Public WithEvents lblTop As System.Windows.Forms.Label
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.lstScreen = New System.Windows.Forms.ListBox
        Me.lblTop = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(304, 272)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(60, 25)
        Me.cmdCancel.TabIndex = 3
        Me.cmdCancel.Text = "ｷｬﾝｾﾙ"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(238, 272)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(60, 25)
        Me.cmdOK.TabIndex = 2
        Me.cmdOK.Text = "確定"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'lstScreen
        '
        Me.lstScreen.BackColor = System.Drawing.SystemColors.Window
        Me.lstScreen.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstScreen.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstScreen.ItemHeight = 12
        Me.lstScreen.Location = New System.Drawing.Point(16, 32)
        Me.lstScreen.Name = "lstScreen"
        Me.lstScreen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstScreen.Size = New System.Drawing.Size(329, 232)
        Me.lstScreen.TabIndex = 0
        '
        'lblTop
        '
        Me.lblTop.BackColor = System.Drawing.Color.Transparent
        Me.lblTop.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTop.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTop.ForeColor = System.Drawing.Color.Blue
        Me.lblTop.Location = New System.Drawing.Point(16, 8)
        Me.lblTop.Name = "lblTop"
        Me.lblTop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTop.Size = New System.Drawing.Size(409, 25)
        Me.lblTop.TabIndex = 1
        Me.lblTop.Text = "■ 起動中のアプリケーション一覧"
        '
        'frmScrrenList
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(375, 329)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.lstScreen)
        Me.Controls.Add(Me.lblTop)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(4, 8)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmScrrenList"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "画面指定"
        Me.ResumeLayout(False)

    End Sub
#End Region
End Class
