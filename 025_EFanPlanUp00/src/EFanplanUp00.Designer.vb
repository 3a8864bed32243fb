<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EFanplanUp00
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナによって生成されたコード "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()
    End Sub
    'Form は dispose をオーバーライドしてコンポーネントリストをクリーンアップします。
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer
    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.D_in = New System.Windows.Forms.TextBox
        Me.cmdPath = New System.Windows.Forms.Button
        Me.lblHelp_0 = New System.Windows.Forms.Label
        Me.txtFileName = New System.Windows.Forms.TextBox
        Me.SSPanel1 = New System.Windows.Forms.Panel
        Me.cmdStart = New System.Windows.Forms.Button
        Me.cmdRireki = New System.Windows.Forms.Button
        Me.List2 = New System.Windows.Forms.ListBox
        Me.cmdZyoho = New System.Windows.Forms.Button
        Me.List1 = New System.Windows.Forms.ListBox
        Me.cmdExit = New System.Windows.Forms.Button
        Me.lblHelp_2 = New System.Windows.Forms.Label
        Me.lblHelp_1 = New System.Windows.Forms.Label
        Me.lblMsg = New System.Windows.Forms.Label
        Me.fraSyori = New System.Windows.Forms.GroupBox
        Me.optSyori_0 = New System.Windows.Forms.RadioButton
        Me.optSyori_1 = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.SSPanel1.SuspendLayout()
        Me.fraSyori.SuspendLayout()
        Me.SuspendLayout()
        '
        'D_in
        '
        Me.D_in.AcceptsReturn = True
        Me.D_in.BackColor = System.Drawing.SystemColors.Window
        Me.D_in.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_in.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_in.Location = New System.Drawing.Point(-46, -123)
        Me.D_in.MaxLength = 0
        Me.D_in.Name = "D_in"
        Me.D_in.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_in.Size = New System.Drawing.Size(400, 19)
        Me.D_in.TabIndex = 18
        '
        'cmdPath
        '
        Me.cmdPath.AutoSize = True
        Me.cmdPath.BackColor = System.Drawing.SystemColors.Control
        Me.cmdPath.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPath.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPath.Location = New System.Drawing.Point(27, 10)
        Me.cmdPath.Name = "cmdPath"
        Me.cmdPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPath.Size = New System.Drawing.Size(122, 27)
        Me.cmdPath.TabIndex = 16
        Me.cmdPath.Text = "ファイル指定"
        Me.cmdPath.UseVisualStyleBackColor = False
        '
        'lblHelp_0
        '
        Me.lblHelp_0.AutoSize = True
        Me.lblHelp_0.BackColor = System.Drawing.Color.Transparent
        Me.lblHelp_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHelp_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHelp_0.ForeColor = System.Drawing.Color.Blue
        Me.lblHelp_0.Location = New System.Drawing.Point(-165, -88)
        Me.lblHelp_0.Name = "lblHelp_0"
        Me.lblHelp_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHelp_0.Size = New System.Drawing.Size(462, 13)
        Me.lblHelp_0.TabIndex = 19
        Me.lblHelp_0.Text = "①　ﾀﾞｳﾝﾛｰﾄﾞ等で入手したアップデート用ファイルを指定して下さい。（xxxx.LZH）"
        '
        'txtFileName
        '
        Me.txtFileName.AcceptsReturn = True
        Me.txtFileName.BackColor = System.Drawing.SystemColors.Window
        Me.txtFileName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFileName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFileName.Location = New System.Drawing.Point(164, 15)
        Me.txtFileName.MaxLength = 0
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFileName.Size = New System.Drawing.Size(400, 19)
        Me.txtFileName.TabIndex = 22
        '
        'SSPanel1
        '
        Me.SSPanel1.BackColor = System.Drawing.Color.Transparent
        Me.SSPanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SSPanel1.Controls.Add(Me.cmdStart)
        Me.SSPanel1.Controls.Add(Me.cmdRireki)
        Me.SSPanel1.Controls.Add(Me.List2)
        Me.SSPanel1.Controls.Add(Me.cmdZyoho)
        Me.SSPanel1.Controls.Add(Me.List1)
        Me.SSPanel1.Controls.Add(Me.cmdExit)
        Me.SSPanel1.Controls.Add(Me.lblHelp_2)
        Me.SSPanel1.Controls.Add(Me.lblHelp_1)
        Me.SSPanel1.Controls.Add(Me.lblMsg)
        Me.SSPanel1.Controls.Add(Me.fraSyori)
        Me.SSPanel1.Cursor = System.Windows.Forms.Cursors.Default
        Me.SSPanel1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SSPanel1.Location = New System.Drawing.Point(11, 85)
        Me.SSPanel1.Name = "SSPanel1"
        Me.SSPanel1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SSPanel1.Size = New System.Drawing.Size(690, 446)
        Me.SSPanel1.TabIndex = 21
        Me.SSPanel1.TabStop = True
        '
        'cmdStart
        '
        Me.cmdStart.BackColor = System.Drawing.SystemColors.Control
        Me.cmdStart.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdStart.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdStart.Location = New System.Drawing.Point(7, 307)
        Me.cmdStart.Name = "cmdStart"
        Me.cmdStart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdStart.Size = New System.Drawing.Size(141, 27)
        Me.cmdStart.TabIndex = 1
        Me.cmdStart.TabStop = False
        Me.cmdStart.Text = "ｱｯﾌﾟﾃﾞｰﾄ開始"
        Me.cmdStart.UseVisualStyleBackColor = False
        '
        'cmdRireki
        '
        Me.cmdRireki.BackColor = System.Drawing.SystemColors.Control
        Me.cmdRireki.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRireki.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRireki.Location = New System.Drawing.Point(7, 356)
        Me.cmdRireki.Name = "cmdRireki"
        Me.cmdRireki.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRireki.Size = New System.Drawing.Size(200, 21)
        Me.cmdRireki.TabIndex = 14
        Me.cmdRireki.TabStop = False
        Me.cmdRireki.Text = "ｱｯﾌﾟﾃﾞｰﾄ済みﾌｧｲﾙ表示"
        Me.cmdRireki.UseVisualStyleBackColor = False
        Me.cmdRireki.Visible = False
        '
        'List2
        '
        Me.List2.BackColor = System.Drawing.SystemColors.Window
        Me.List2.Cursor = System.Windows.Forms.Cursors.Default
        Me.List2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.List2.ItemHeight = 12
        Me.List2.Location = New System.Drawing.Point(35, 18)
        Me.List2.Name = "List2"
        Me.List2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.List2.Size = New System.Drawing.Size(630, 256)
        Me.List2.TabIndex = 13
        Me.List2.Visible = False
        '
        'cmdZyoho
        '
        Me.cmdZyoho.BackColor = System.Drawing.SystemColors.Control
        Me.cmdZyoho.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdZyoho.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdZyoho.Location = New System.Drawing.Point(7, 353)
        Me.cmdZyoho.Name = "cmdZyoho"
        Me.cmdZyoho.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdZyoho.Size = New System.Drawing.Size(141, 27)
        Me.cmdZyoho.TabIndex = 7
        Me.cmdZyoho.TabStop = False
        Me.cmdZyoho.Text = "ｱｯﾌﾟﾃﾞｰﾄ情報表示"
        Me.cmdZyoho.UseVisualStyleBackColor = False
        Me.cmdZyoho.Visible = False
        '
        'List1
        '
        Me.List1.AllowDrop = True
        Me.List1.BackColor = System.Drawing.SystemColors.Window
        Me.List1.Cursor = System.Windows.Forms.Cursors.Default
        Me.List1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.List1.ItemHeight = 12
        Me.List1.Location = New System.Drawing.Point(35, 18)
        Me.List1.Name = "List1"
        Me.List1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.List1.Size = New System.Drawing.Size(630, 256)
        Me.List1.TabIndex = 4
        '
        'cmdExit
        '
        Me.cmdExit.BackColor = System.Drawing.SystemColors.Control
        Me.cmdExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExit.Location = New System.Drawing.Point(586, 400)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExit.Size = New System.Drawing.Size(93, 27)
        Me.cmdExit.TabIndex = 2
        Me.cmdExit.TabStop = False
        Me.cmdExit.Text = "閉じる"
        Me.cmdExit.UseVisualStyleBackColor = False
        '
        'lblHelp_2
        '
        Me.lblHelp_2.AutoSize = True
        Me.lblHelp_2.BackColor = System.Drawing.Color.Transparent
        Me.lblHelp_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHelp_2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHelp_2.ForeColor = System.Drawing.Color.Blue
        Me.lblHelp_2.Location = New System.Drawing.Point(167, 360)
        Me.lblHelp_2.Name = "lblHelp_2"
        Me.lblHelp_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHelp_2.Size = New System.Drawing.Size(436, 13)
        Me.lblHelp_2.TabIndex = 17
        Me.lblHelp_2.Text = "③　ｱｯﾌﾟﾃﾞｰﾄの内容説明を見る時は「ｱｯﾌﾟﾃﾞｰﾄ情報表示」ﾎﾞﾀﾝを押します"
        Me.lblHelp_2.Visible = False
        '
        'lblHelp_1
        '
        Me.lblHelp_1.AutoSize = True
        Me.lblHelp_1.BackColor = System.Drawing.Color.Transparent
        Me.lblHelp_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHelp_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHelp_1.ForeColor = System.Drawing.Color.Blue
        Me.lblHelp_1.Location = New System.Drawing.Point(167, 314)
        Me.lblHelp_1.Name = "lblHelp_1"
        Me.lblHelp_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHelp_1.Size = New System.Drawing.Size(380, 13)
        Me.lblHelp_1.TabIndex = 16
        Me.lblHelp_1.Text = "②　ｱｯﾌﾟﾃﾞｰﾄを開始する場合は「ｱｯﾌﾟﾃﾞｰﾄ開始」ﾎﾞﾀﾝを押します"
        '
        'lblMsg
        '
        Me.lblMsg.BackColor = System.Drawing.SystemColors.Control
        Me.lblMsg.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblMsg.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMsg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMsg.Location = New System.Drawing.Point(47, 401)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMsg.Size = New System.Drawing.Size(386, 26)
        Me.lblMsg.TabIndex = 5
        Me.lblMsg.Visible = False
        '
        'fraSyori
        '
        Me.fraSyori.BackColor = System.Drawing.Color.Transparent
        Me.fraSyori.Controls.Add(Me.optSyori_0)
        Me.fraSyori.Controls.Add(Me.optSyori_1)
        Me.fraSyori.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSyori.Location = New System.Drawing.Point(7, 156)
        Me.fraSyori.Name = "fraSyori"
        Me.fraSyori.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSyori.Size = New System.Drawing.Size(174, 65)
        Me.fraSyori.TabIndex = 18
        Me.fraSyori.TabStop = False
        Me.fraSyori.Text = "日付ﾁｪｯｸ（ﾌﾟﾛｸﾞﾗﾑ日付）"
        Me.fraSyori.Visible = False
        '
        'optSyori_0
        '
        Me.optSyori_0.BackColor = System.Drawing.SystemColors.Control
        Me.optSyori_0.Checked = True
        Me.optSyori_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSyori_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSyori_0.Location = New System.Drawing.Point(24, 16)
        Me.optSyori_0.Name = "optSyori_0"
        Me.optSyori_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSyori_0.Size = New System.Drawing.Size(54, 17)
        Me.optSyori_0.TabIndex = 12
        Me.optSyori_0.TabStop = True
        Me.optSyori_0.Text = "あり"
        Me.optSyori_0.UseVisualStyleBackColor = False
        '
        'optSyori_1
        '
        Me.optSyori_1.BackColor = System.Drawing.SystemColors.Control
        Me.optSyori_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSyori_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSyori_1.Location = New System.Drawing.Point(24, 40)
        Me.optSyori_1.Name = "optSyori_1"
        Me.optSyori_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSyori_1.Size = New System.Drawing.Size(54, 17)
        Me.optSyori_1.TabIndex = 11
        Me.optSyori_1.TabStop = True
        Me.optSyori_1.Text = "なし"
        Me.optSyori_1.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(45, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(472, 13)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "①　ﾀﾞｳﾝﾛｰﾄﾞ等で入手したアップデート用ファイルを指定して下さい。（xxxx.VDU3）"
        '
        'Button1
        '
        Me.Button1.AutoSize = True
        Me.Button1.BackColor = System.Drawing.SystemColors.Control
        Me.Button1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Button1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button1.Location = New System.Drawing.Point(26, 11)
        Me.Button1.Name = "Button1"
        Me.Button1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Button1.Size = New System.Drawing.Size(122, 27)
        Me.Button1.TabIndex = 20
        Me.Button1.Text = "ファイル指定"
        Me.Button1.UseVisualStyleBackColor = False
        Me.Button1.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        Me.ListView1.Location = New System.Drawing.Point(729, 85)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(83, 360)
        Me.ListView1.TabIndex = 331
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "ファイル"
        Me.ColumnHeader1.Width = 148
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "日付"
        Me.ColumnHeader2.Width = 75
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "サイズ"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader3.Width = 66
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "圧縮サイズ"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader4.Width = 68
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "圧縮率"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader5.Width = 53
        '
        'EFanplanUp00
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.ClientSize = New System.Drawing.Size(712, 542)
        Me.KeyPreview = True
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.txtFileName)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.SSPanel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.D_in)
        Me.Controls.Add(Me.cmdPath)
        Me.Controls.Add(Me.lblHelp_0)
        Me.Name = "EFanplanUp00"
        Me.Text = "V-upⅢ いい換気プラン－修正ファイルアップデート"
        Me.SSPanel1.ResumeLayout(False)
        Me.SSPanel1.PerformLayout()
        Me.fraSyori.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents D_in As System.Windows.Forms.TextBox
    Public WithEvents cmdPath As System.Windows.Forms.Button
    Public WithEvents lblHelp_0 As System.Windows.Forms.Label
    Public WithEvents txtFileName As System.Windows.Forms.TextBox
    Public WithEvents SSPanel1 As System.Windows.Forms.Panel
    Public WithEvents cmdStart As System.Windows.Forms.Button
    Public WithEvents cmdRireki As System.Windows.Forms.Button
    Public WithEvents List2 As System.Windows.Forms.ListBox
    Public WithEvents cmdZyoho As System.Windows.Forms.Button
    Public WithEvents List1 As System.Windows.Forms.ListBox
    Public WithEvents cmdExit As System.Windows.Forms.Button
    Public WithEvents lblHelp_2 As System.Windows.Forms.Label
    Public WithEvents lblHelp_1 As System.Windows.Forms.Label
    Public WithEvents lblMsg As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Button1 As System.Windows.Forms.Button
    Public WithEvents fraSyori As System.Windows.Forms.GroupBox
    Public WithEvents optSyori_0 As System.Windows.Forms.RadioButton
    Public WithEvents optSyori_1 As System.Windows.Forms.RadioButton
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
#End Region
End Class
