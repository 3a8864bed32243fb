<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmBukkenNew
#Region "Windows フォーム デザイナで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナで必要です。
        InitializeComponent()
	End Sub
	'フォームは Dispose をオーバーライドしてコンポーネント一覧をクリーンアップします。
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer
    Public WithEvents cmdData As System.Windows.Forms.Button
    Public WithEvents txtFileName As System.Windows.Forms.TextBox
    Public WithEvents lstNots As System.Windows.Forms.ListBox
    Public WithEvents lblNotsMes As System.Windows.Forms.Label
    Public WithEvents lblStatic_2 As System.Windows.Forms.Label
    Public WithEvents lblStatic_1 As System.Windows.Forms.Label
    Public WithEvents fraNots As System.Windows.Forms.GroupBox
    Public WithEvents cmdNots As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents txtKanriNo As System.Windows.Forms.TextBox
    Public WithEvents lblDataFolder As System.Windows.Forms.Label
    Public WithEvents lblStatic_0 As System.Windows.Forms.Label
    '注意: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.cmdData = New System.Windows.Forms.Button()
        Me.fraNots = New System.Windows.Forms.GroupBox()
        Me.flexNotes = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.txtFileName = New System.Windows.Forms.TextBox()
        Me.lstNots = New System.Windows.Forms.ListBox()
        Me.lblNotsMes = New System.Windows.Forms.Label()
        Me.lblNots_1 = New System.Windows.Forms.Label()
        Me.lblNots_0 = New System.Windows.Forms.Label()
        Me.lblStatic_2 = New System.Windows.Forms.Label()
        Me.lblStatic_1 = New System.Windows.Forms.Label()
        Me.cmdNots = New System.Windows.Forms.Button()
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.txtKanriNo = New System.Windows.Forms.TextBox()
        Me.lblDataFolder = New System.Windows.Forms.Label()
        Me.lblStatic_0 = New System.Windows.Forms.Label()
        Me.cmdItiran = New System.Windows.Forms.Button()
        Me.fraNots.SuspendLayout()
        CType(Me.flexNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdData
        '
        Me.cmdData.BackColor = System.Drawing.SystemColors.Control
        Me.cmdData.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdData.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdData.Location = New System.Drawing.Point(217, 30)
        Me.cmdData.Name = "cmdData"
        Me.cmdData.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdData.Size = New System.Drawing.Size(150, 25)
        Me.cmdData.TabIndex = 14
        Me.cmdData.Text = "件名ﾃﾞｰﾀ保存先変更"
        Me.cmdData.UseVisualStyleBackColor = False
        '
        'fraNots
        '
        Me.fraNots.BackColor = System.Drawing.SystemColors.Control
        Me.fraNots.Controls.Add(Me.flexNotes)
        Me.fraNots.Controls.Add(Me.txtFileName)
        Me.fraNots.Controls.Add(Me.lstNots)
        Me.fraNots.Controls.Add(Me.lblNotsMes)
        Me.fraNots.Controls.Add(Me.lblNots_1)
        Me.fraNots.Controls.Add(Me.lblNots_0)
        Me.fraNots.Controls.Add(Me.lblStatic_2)
        Me.fraNots.Controls.Add(Me.lblStatic_1)
        Me.fraNots.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraNots.Location = New System.Drawing.Point(16, 64)
        Me.fraNots.Name = "fraNots"
        Me.fraNots.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraNots.Size = New System.Drawing.Size(361, 217)
        Me.fraNots.TabIndex = 5
        Me.fraNots.TabStop = False
        Me.fraNots.Text = "物件情報："
        '
        'flexNotes
        '
        Me.flexNotes.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexNotes.AllowEditing = False
        Me.flexNotes.ColumnInfo = "4,0,0,0,0,90,Columns:0{Width:106;Caption:""管理No"";Style:""DataType:System.String;TextAlign:LeftCenter;"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Caption:""種別"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Width:151;Caption:""ファイル名"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "3{Width:36;Caption:""Flg"";}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.flexNotes.Location = New System.Drawing.Point(24, 24)
        Me.flexNotes.Name = "flexNotes"
        Me.flexNotes.Rows.DefaultSize = 18
        Me.flexNotes.Size = New System.Drawing.Size(217, 89)
        Me.flexNotes.TabIndex = 15
        '
        'txtFileName
        '
        Me.txtFileName.AcceptsReturn = True
        Me.txtFileName.BackColor = System.Drawing.SystemColors.Window
        Me.txtFileName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtFileName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtFileName.Location = New System.Drawing.Point(231, 81)
        Me.txtFileName.MaxLength = 0
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtFileName.Size = New System.Drawing.Size(161, 19)
        Me.txtFileName.TabIndex = 12
        Me.txtFileName.Visible = False
        '
        'lstNots
        '
        Me.lstNots.BackColor = System.Drawing.SystemColors.Window
        Me.lstNots.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstNots.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstNots.ItemHeight = 12
        Me.lstNots.Location = New System.Drawing.Point(24, 24)
        Me.lstNots.Name = "lstNots"
        Me.lstNots.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstNots.Size = New System.Drawing.Size(113, 76)
        Me.lstNots.TabIndex = 11
        Me.lstNots.Visible = False
        '
        'lblNotsMes
        '
        Me.lblNotsMes.BackColor = System.Drawing.SystemColors.Control
        Me.lblNotsMes.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNotsMes.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblNotsMes.ForeColor = System.Drawing.Color.Blue
        Me.lblNotsMes.Location = New System.Drawing.Point(72, 184)
        Me.lblNotsMes.Name = "lblNotsMes"
        Me.lblNotsMes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNotsMes.Size = New System.Drawing.Size(193, 17)
        Me.lblNotsMes.TabIndex = 10
        Me.lblNotsMes.Text = "情報は無事読みこめました。"
        '
        'lblNots_1
        '
        Me.lblNots_1.AutoSize = True
        Me.lblNots_1.BackColor = System.Drawing.SystemColors.Control
        Me.lblNots_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNots_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNots_1.Location = New System.Drawing.Point(72, 157)
        Me.lblNots_1.Name = "lblNots_1"
        Me.lblNots_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNots_1.Size = New System.Drawing.Size(0, 12)
        Me.lblNots_1.TabIndex = 14
        '
        'lblNots_0
        '
        Me.lblNots_0.AutoSize = True
        Me.lblNots_0.BackColor = System.Drawing.SystemColors.Control
        Me.lblNots_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblNots_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblNots_0.Location = New System.Drawing.Point(73, 128)
        Me.lblNots_0.Name = "lblNots_0"
        Me.lblNots_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNots_0.Size = New System.Drawing.Size(0, 12)
        Me.lblNots_0.TabIndex = 13
        '
        'lblStatic_2
        '
        Me.lblStatic_2.AutoSize = True
        Me.lblStatic_2.BackColor = System.Drawing.SystemColors.Control
        Me.lblStatic_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_2.Location = New System.Drawing.Point(16, 157)
        Me.lblStatic_2.Name = "lblStatic_2"
        Me.lblStatic_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_2.Size = New System.Drawing.Size(47, 12)
        Me.lblStatic_2.TabIndex = 7
        Me.lblStatic_2.Text = "依頼先："
        '
        'lblStatic_1
        '
        Me.lblStatic_1.AutoSize = True
        Me.lblStatic_1.BackColor = System.Drawing.SystemColors.Control
        Me.lblStatic_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_1.Location = New System.Drawing.Point(16, 128)
        Me.lblStatic_1.Name = "lblStatic_1"
        Me.lblStatic_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_1.Size = New System.Drawing.Size(43, 12)
        Me.lblStatic_1.TabIndex = 6
        Me.lblStatic_1.Text = "件　名："
        '
        'cmdNots
        '
        Me.cmdNots.BackColor = System.Drawing.SystemColors.Control
        Me.cmdNots.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdNots.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdNots.Location = New System.Drawing.Point(112, 30)
        Me.cmdNots.Name = "cmdNots"
        Me.cmdNots.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdNots.Size = New System.Drawing.Size(81, 25)
        Me.cmdNots.TabIndex = 4
        Me.cmdNots.Text = "物件読込"
        Me.cmdNots.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(208, 296)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(81, 25)
        Me.cmdOK.TabIndex = 3
        Me.cmdOK.Text = "OK"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(296, 296)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(81, 25)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "ｷｬﾝｾﾙ"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'txtKanriNo
        '
        Me.txtKanriNo.AcceptsReturn = True
        Me.txtKanriNo.BackColor = System.Drawing.SystemColors.Window
        Me.txtKanriNo.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtKanriNo.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtKanriNo.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtKanriNo.Location = New System.Drawing.Point(73, 5)
        Me.txtKanriNo.MaxLength = 20
        Me.txtKanriNo.Name = "txtKanriNo"
        Me.txtKanriNo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtKanriNo.Size = New System.Drawing.Size(130, 19)
        Me.txtKanriNo.TabIndex = 1
        Me.txtKanriNo.Text = "12345678901234"
        '
        'lblDataFolder
        '
        Me.lblDataFolder.BackColor = System.Drawing.SystemColors.Control
        Me.lblDataFolder.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDataFolder.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDataFolder.Location = New System.Drawing.Point(8, 333)
        Me.lblDataFolder.Name = "lblDataFolder"
        Me.lblDataFolder.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDataFolder.Size = New System.Drawing.Size(400, 17)
        Me.lblDataFolder.TabIndex = 13
        Me.lblDataFolder.Text = "件名ﾃﾞｰﾀ保存先："
        '
        'lblStatic_0
        '
        Me.lblStatic_0.AutoSize = True
        Me.lblStatic_0.BackColor = System.Drawing.SystemColors.Control
        Me.lblStatic_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_0.Location = New System.Drawing.Point(8, 8)
        Me.lblStatic_0.Name = "lblStatic_0"
        Me.lblStatic_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_0.Size = New System.Drawing.Size(59, 12)
        Me.lblStatic_0.TabIndex = 0
        Me.lblStatic_0.Text = "管理番号："
        '
        'cmdItiran
        '
        Me.cmdItiran.BackColor = System.Drawing.SystemColors.Control
        Me.cmdItiran.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdItiran.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdItiran.Location = New System.Drawing.Point(16, 296)
        Me.cmdItiran.Name = "cmdItiran"
        Me.cmdItiran.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdItiran.Size = New System.Drawing.Size(81, 25)
        Me.cmdItiran.TabIndex = 15
        Me.cmdItiran.Text = "物件一覧"
        Me.cmdItiran.UseVisualStyleBackColor = False
        '
        'frmBukkenNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(417, 357)
        Me.Controls.Add(Me.cmdItiran)
        Me.Controls.Add(Me.cmdData)
        Me.Controls.Add(Me.fraNots)
        Me.Controls.Add(Me.cmdNots)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.txtKanriNo)
        Me.Controls.Add(Me.lblDataFolder)
        Me.Controls.Add(Me.lblStatic_0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Location = New System.Drawing.Point(3, 22)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBukkenNew"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "新規物件"
        Me.fraNots.ResumeLayout(False)
        Me.fraNots.PerformLayout()
        CType(Me.flexNotes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents lblNots_1 As System.Windows.Forms.Label
    Public WithEvents lblNots_0 As System.Windows.Forms.Label
    Public WithEvents cmdItiran As System.Windows.Forms.Button
    Friend WithEvents flexNotes As C1.Win.C1FlexGrid.C1FlexGrid
#End Region
End Class
