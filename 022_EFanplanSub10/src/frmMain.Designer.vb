<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmMain
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナで必要です。
		InitializeComponent()
	End Sub
	'Form は dispose をオーバーライドしてコンポーネント一覧をクリーンアップします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents lblMes As System.Windows.Forms.Label
	Public WithEvents fraMes As System.Windows.Forms.GroupBox
	'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
	'Windows フォーム デザイナを使用して変更できます。
	'コード エディタを使って変更しないでください。
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMain))
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fraMes = New System.Windows.Forms.GroupBox()
        Me.lblMes = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.fraMes.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolTip1
        '
        Me.ToolTip1.Active = True
        '
        'frmMain
        '
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Text = "注記シート印刷"
        Me.ClientSize = New System.Drawing.Size(247, 179)
        Me.Location = New System.Drawing.Point(20, 23)
        Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Sizable
        Me.ControlBox = True
        Me.Enabled = True
        Me.KeyPreview = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = True
        Me.HelpButton = False
        Me.WindowState = System.Windows.Forms.FormWindowState.Normal
        Me.Name = "frmMain"
        '
        'fraMes
        '
        Me.fraMes.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.fraMes.Size = New System.Drawing.Size(193, 137)
        Me.fraMes.Location = New System.Drawing.Point(24, 16)
        Me.fraMes.TabIndex = 1
        Me.fraMes.Enabled = True
        Me.fraMes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraMes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraMes.Visible = True
        Me.fraMes.Name = "fraMes"
        '
        'lblMes
        '
        Me.lblMes.Text = "注記シート処理中"
        Me.lblMes.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMes.ForeColor = System.Drawing.Color.Blue
        Me.lblMes.Size = New System.Drawing.Size(137, 25)
        Me.lblMes.Location = New System.Drawing.Point(40, 48)
        Me.lblMes.TabIndex = 2
        Me.lblMes.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.lblMes.BackColor = System.Drawing.Color.Transparent
        Me.lblMes.Enabled = True
        Me.lblMes.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMes.UseMnemonic = True
        Me.lblMes.Visible = True
        Me.lblMes.AutoSize = False
        Me.lblMes.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lblMes.Name = "lblMes"
        '
        'cmdCancel
        '
        Me.cmdCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cmdCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdCancel.Text = "ｷｬﾝｾﾙ"
        Me.cmdCancel.Size = New System.Drawing.Size(60, 25)
        Me.cmdCancel.Location = New System.Drawing.Point(160, 168)
        Me.cmdCancel.TabIndex = 0
        Me.cmdCancel.Visible = False
        Me.cmdCancel.CausesValidation = True
        Me.cmdCancel.Enabled = True
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.TabStop = True
        Me.cmdCancel.Name = "cmdCancel"
        Me.Controls.Add(fraMes)
        Me.Controls.Add(cmdCancel)
        Me.fraMes.Controls.Add(lblMes)
        Me.fraMes.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
