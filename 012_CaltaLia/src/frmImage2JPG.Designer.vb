<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImage2JPG
#Region "Windows フォーム デザイナで必要です。"
	Inherits System.Windows.Forms.Form
	
	'フォームは Dispose をオーバーライドしてコンポーネントのリストをクリーンアップします。
	<System.Diagnostics.DebuggerNonUserCode()> _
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
	Public WithEvents cmdErase As System.Windows.Forms.Button
	Public WithEvents cmdRotate As System.Windows.Forms.Button
	Public WithEvents cmdInvert As System.Windows.Forms.Button
	Public WithEvents cmdContrast_1 As System.Windows.Forms.Button
	Public WithEvents cmdContrast_0 As System.Windows.Forms.Button
	Public WithEvents cmdGray As System.Windows.Forms.Button
	Public WithEvents PicClip As System.Windows.Forms.PictureBox
    Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents cmdOK As System.Windows.Forms.Button
    Public WithEvents ZoomAlign_1 As System.Windows.Forms.Button
    Public WithEvents cmdSelRgn As System.Windows.Forms.Button
    Public WithEvents leadContener As AxTalsaZa.AxLEAD
    Public WithEvents ZoomAlign_0 As System.Windows.Forms.Button
    Public WithEvents cmdPre As System.Windows.Forms.Button
    '注: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImage2JPG))
        Me.ZoomAlign_1 = New System.Windows.Forms.Button
        Me.ZoomAlign_0 = New System.Windows.Forms.Button
        Me.cmdErase = New System.Windows.Forms.Button
        Me.cmdRotate = New System.Windows.Forms.Button
        Me.cmdInvert = New System.Windows.Forms.Button
        Me.cmdContrast_1 = New System.Windows.Forms.Button
        Me.cmdContrast_0 = New System.Windows.Forms.Button
        Me.cmdGray = New System.Windows.Forms.Button
        Me.PicClip = New System.Windows.Forms.PictureBox
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.cmdOK = New System.Windows.Forms.Button
        Me.cmdSelRgn = New System.Windows.Forms.Button
        Me.leadContener = New AxTalsaZa.AxLEAD
        Me.cmdPre = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdUndo = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.Panel_0 = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.cmdTiltPre = New System.Windows.Forms.Button
        Me.lblTilt = New System.Windows.Forms.Label
        Me.cmdTilt = New System.Windows.Forms.Button
        Me.picScaleDown = New System.Windows.Forms.PictureBox
        Me.tlbMain = New System.Windows.Forms.ToolStrip
        Me.AlignSource = New System.Windows.Forms.ToolStripButton
        Me.AlignAll = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.SelectNow = New System.Windows.Forms.ToolStripButton
        Me.Zoom = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdMode = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.cmdFileOpen = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.txtFileName = New System.Windows.Forms.ToolStripTextBox
        Me.leadMain = New AxTalsaZa.AxLEAD
        CType(Me.PicClip, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.leadContener, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel_0.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picScaleDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tlbMain.SuspendLayout()
        CType(Me.leadMain, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ZoomAlign_1
        '
        Me.ZoomAlign_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ZoomAlign_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.ZoomAlign_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ZoomAlign_1.Location = New System.Drawing.Point(10, 95)
        Me.ZoomAlign_1.Name = "ZoomAlign_1"
        Me.ZoomAlign_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ZoomAlign_1.Size = New System.Drawing.Size(112, 34)
        Me.ZoomAlign_1.TabIndex = 2
        Me.ZoomAlign_1.Text = "全体表示"
        Me.ZoomAlign_1.UseVisualStyleBackColor = False
        '
        'ZoomAlign_0
        '
        Me.ZoomAlign_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ZoomAlign_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.ZoomAlign_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ZoomAlign_0.Location = New System.Drawing.Point(10, 55)
        Me.ZoomAlign_0.Name = "ZoomAlign_0"
        Me.ZoomAlign_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ZoomAlign_0.Size = New System.Drawing.Size(112, 34)
        Me.ZoomAlign_0.TabIndex = 1
        Me.ZoomAlign_0.Text = "実際の大きさ"
        Me.ZoomAlign_0.UseVisualStyleBackColor = False
        '
        'cmdErase
        '
        Me.cmdErase.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdErase.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdErase.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdErase.Location = New System.Drawing.Point(10, 210)
        Me.cmdErase.Name = "cmdErase"
        Me.cmdErase.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdErase.Size = New System.Drawing.Size(112, 34)
        Me.cmdErase.TabIndex = 4
        Me.cmdErase.Text = "白色塗つぶし" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（消しｺﾞﾑ）"
        Me.cmdErase.UseVisualStyleBackColor = False
        '
        'cmdRotate
        '
        Me.cmdRotate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdRotate.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRotate.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRotate.Location = New System.Drawing.Point(10, 419)
        Me.cmdRotate.Name = "cmdRotate"
        Me.cmdRotate.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRotate.Size = New System.Drawing.Size(112, 34)
        Me.cmdRotate.TabIndex = 9
        Me.cmdRotate.Text = "図面回転" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "90°右回転"
        Me.cmdRotate.UseVisualStyleBackColor = False
        '
        'cmdInvert
        '
        Me.cmdInvert.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdInvert.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdInvert.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdInvert.Location = New System.Drawing.Point(10, 290)
        Me.cmdInvert.Name = "cmdInvert"
        Me.cmdInvert.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdInvert.Size = New System.Drawing.Size(112, 34)
        Me.cmdInvert.TabIndex = 6
        Me.cmdInvert.Text = "白黒反転"
        Me.cmdInvert.UseVisualStyleBackColor = False
        '
        'cmdContrast_1
        '
        Me.cmdContrast_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdContrast_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdContrast_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdContrast_1.Location = New System.Drawing.Point(10, 374)
        Me.cmdContrast_1.Name = "cmdContrast_1"
        Me.cmdContrast_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdContrast_1.Size = New System.Drawing.Size(112, 34)
        Me.cmdContrast_1.TabIndex = 8
        Me.cmdContrast_1.Text = "輝度を下げる" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（暗く）"
        Me.cmdContrast_1.UseVisualStyleBackColor = False
        '
        'cmdContrast_0
        '
        Me.cmdContrast_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdContrast_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdContrast_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdContrast_0.Location = New System.Drawing.Point(10, 337)
        Me.cmdContrast_0.Name = "cmdContrast_0"
        Me.cmdContrast_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdContrast_0.Size = New System.Drawing.Size(112, 34)
        Me.cmdContrast_0.TabIndex = 7
        Me.cmdContrast_0.Text = "輝度を上げる" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（明るく）"
        Me.cmdContrast_0.UseVisualStyleBackColor = False
        '
        'cmdGray
        '
        Me.cmdGray.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdGray.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdGray.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdGray.Location = New System.Drawing.Point(10, 250)
        Me.cmdGray.Name = "cmdGray"
        Me.cmdGray.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdGray.Size = New System.Drawing.Size(112, 34)
        Me.cmdGray.TabIndex = 5
        Me.cmdGray.Text = "図面を白黒に変更"
        Me.cmdGray.UseVisualStyleBackColor = False
        '
        'PicClip
        '
        Me.PicClip.BackColor = System.Drawing.SystemColors.Control
        Me.PicClip.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PicClip.Cursor = System.Windows.Forms.Cursors.Default
        Me.PicClip.ForeColor = System.Drawing.SystemColors.ControlText
        Me.PicClip.Location = New System.Drawing.Point(200, 336)
        Me.PicClip.Name = "PicClip"
        Me.PicClip.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.PicClip.Size = New System.Drawing.Size(465, 209)
        Me.PicClip.TabIndex = 16
        Me.PicClip.TabStop = False
        Me.PicClip.Visible = False
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(10, 596)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(112, 34)
        Me.cmdCancel.TabIndex = 13
        Me.cmdCancel.Text = "ｷｬﾝｾﾙ"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(10, 556)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(112, 34)
        Me.cmdOK.TabIndex = 12
        Me.cmdOK.Text = "決  定" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "V-upⅢ に戻る"
        Me.cmdOK.UseVisualStyleBackColor = False
        '
        'cmdSelRgn
        '
        Me.cmdSelRgn.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSelRgn.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSelRgn.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSelRgn.Location = New System.Drawing.Point(10, 135)
        Me.cmdSelRgn.Name = "cmdSelRgn"
        Me.cmdSelRgn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSelRgn.Size = New System.Drawing.Size(112, 34)
        Me.cmdSelRgn.TabIndex = 3
        Me.cmdSelRgn.Text = "図面範囲の指定" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(ﾄﾘﾐﾝｸﾞ)"
        Me.cmdSelRgn.UseVisualStyleBackColor = False
        '
        'leadContener
        '
        Me.leadContener.Location = New System.Drawing.Point(24, 272)
        Me.leadContener.Name = "leadContener"
        Me.leadContener.OcxState = CType(resources.GetObject("leadContener.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadContener.TabIndex = 15
        Me.leadContener.Visible = False
        '
        'cmdPre
        '
        Me.cmdPre.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdPre.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPre.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPre.Location = New System.Drawing.Point(10, 9)
        Me.cmdPre.Name = "cmdPre"
        Me.cmdPre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPre.Size = New System.Drawing.Size(112, 34)
        Me.cmdPre.TabIndex = 0
        Me.cmdPre.Text = "最初の状態に戻す"
        Me.cmdPre.UseVisualStyleBackColor = False
        '
        'cmdSave
        '
        Me.cmdSave.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdSave.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdSave.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdSave.Location = New System.Drawing.Point(10, 516)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdSave.Size = New System.Drawing.Size(112, 34)
        Me.cmdSave.TabIndex = 11
        Me.cmdSave.Text = "名前をつけて" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "図面を保存"
        Me.cmdSave.UseVisualStyleBackColor = False
        '
        'cmdUndo
        '
        Me.cmdUndo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdUndo.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdUndo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdUndo.Image = CType(resources.GetObject("cmdUndo.Image"), System.Drawing.Image)
        Me.cmdUndo.Location = New System.Drawing.Point(74, 184)
        Me.cmdUndo.Name = "cmdUndo"
        Me.cmdUndo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdUndo.Size = New System.Drawing.Size(50, 26)
        Me.cmdUndo.TabIndex = 17
        Me.cmdUndo.UseVisualStyleBackColor = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Panel_0
        '
        Me.Panel_0.BackgroundImage = My.Resources.Resources.BakBeige
        Me.Panel_0.Controls.Add(Me.PictureBox1)
        Me.Panel_0.Controls.Add(Me.cmdTiltPre)
        Me.Panel_0.Controls.Add(Me.lblTilt)
        Me.Panel_0.Controls.Add(Me.cmdTilt)
        Me.Panel_0.Controls.Add(Me.picScaleDown)
        Me.Panel_0.Controls.Add(Me.cmdPre)
        Me.Panel_0.Controls.Add(Me.ZoomAlign_0)
        Me.Panel_0.Controls.Add(Me.cmdUndo)
        Me.Panel_0.Controls.Add(Me.cmdSelRgn)
        Me.Panel_0.Controls.Add(Me.cmdSave)
        Me.Panel_0.Controls.Add(Me.ZoomAlign_1)
        Me.Panel_0.Controls.Add(Me.cmdErase)
        Me.Panel_0.Controls.Add(Me.cmdOK)
        Me.Panel_0.Controls.Add(Me.cmdRotate)
        Me.Panel_0.Controls.Add(Me.cmdCancel)
        Me.Panel_0.Controls.Add(Me.cmdInvert)
        Me.Panel_0.Controls.Add(Me.cmdGray)
        Me.Panel_0.Controls.Add(Me.cmdContrast_1)
        Me.Panel_0.Controls.Add(Me.cmdContrast_0)
        Me.Panel_0.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel_0.Location = New System.Drawing.Point(710, 0)
        Me.Panel_0.Name = "Panel_0"
        Me.Panel_0.Size = New System.Drawing.Size(128, 636)
        Me.Panel_0.TabIndex = 2
        '
        'PictureBox1
        '
        Me.PictureBox1.Location = New System.Drawing.Point(20, 176)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(40, 33)
        Me.PictureBox1.TabIndex = 21
        Me.PictureBox1.TabStop = False
        Me.PictureBox1.Visible = False
        '
        'cmdTiltPre
        '
        Me.cmdTiltPre.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdTiltPre.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTiltPre.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTiltPre.Location = New System.Drawing.Point(84, 456)
        Me.cmdTiltPre.Name = "cmdTiltPre"
        Me.cmdTiltPre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTiltPre.Size = New System.Drawing.Size(40, 34)
        Me.cmdTiltPre.TabIndex = 20
        Me.cmdTiltPre.Text = "傾き補正"
        Me.cmdTiltPre.UseVisualStyleBackColor = False
        Me.cmdTiltPre.Visible = False
        '
        'lblTilt
        '
        Me.lblTilt.AutoSize = True
        Me.lblTilt.BackColor = System.Drawing.Color.Transparent
        Me.lblTilt.Location = New System.Drawing.Point(10, 490)
        Me.lblTilt.Name = "lblTilt"
        Me.lblTilt.Size = New System.Drawing.Size(114, 12)
        Me.lblTilt.TabIndex = 19
        Me.lblTilt.Text = "右　359.9° 補正済み"
        '
        'cmdTilt
        '
        Me.cmdTilt.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdTilt.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTilt.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTilt.Location = New System.Drawing.Point(10, 456)
        Me.cmdTilt.Name = "cmdTilt"
        Me.cmdTilt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTilt.Size = New System.Drawing.Size(112, 34)
        Me.cmdTilt.TabIndex = 10
        Me.cmdTilt.Text = "傾き補正"
        Me.cmdTilt.UseVisualStyleBackColor = False
        '
        'picScaleDown
        '
        Me.picScaleDown.Location = New System.Drawing.Point(39, 594)
        Me.picScaleDown.Name = "picScaleDown"
        Me.picScaleDown.Size = New System.Drawing.Size(56, 30)
        Me.picScaleDown.TabIndex = 18
        Me.picScaleDown.TabStop = False
        Me.picScaleDown.Visible = False
        '
        'tlbMain
        '
        Me.tlbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AlignSource, Me.AlignAll, Me.ToolStripSeparator8, Me.SelectNow, Me.Zoom, Me.ToolStripSeparator9, Me.ToolStripSeparator10, Me.cmdMode, Me.ToolStripSeparator1, Me.ToolStripSeparator2, Me.cmdFileOpen, Me.ToolStripSeparator3, Me.txtFileName})
        Me.tlbMain.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tlbMain.Location = New System.Drawing.Point(0, 0)
        Me.tlbMain.Name = "tlbMain"
        Me.tlbMain.Size = New System.Drawing.Size(710, 25)
        Me.tlbMain.TabIndex = 142
        '
        'AlignSource
        '
        Me.AlignSource.AutoSize = False
        Me.AlignSource.Image = CType(resources.GetObject("AlignSource.Image"), System.Drawing.Image)
        Me.AlignSource.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AlignSource.Name = "AlignSource"
        Me.AlignSource.Size = New System.Drawing.Size(24, 22)
        Me.AlignSource.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.AlignSource.ToolTipText = "実際の大きさ"
        '
        'AlignAll
        '
        Me.AlignAll.AutoSize = False
        Me.AlignAll.Image = CType(resources.GetObject("AlignAll.Image"), System.Drawing.Image)
        Me.AlignAll.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.AlignAll.Name = "AlignAll"
        Me.AlignAll.Size = New System.Drawing.Size(24, 22)
        Me.AlignAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.AlignAll.ToolTipText = "全体表示"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'SelectNow
        '
        Me.SelectNow.AutoSize = False
        Me.SelectNow.Image = CType(resources.GetObject("SelectNow.Image"), System.Drawing.Image)
        Me.SelectNow.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.SelectNow.Name = "SelectNow"
        Me.SelectNow.Size = New System.Drawing.Size(24, 22)
        Me.SelectNow.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SelectNow.ToolTipText = "選択"
        '
        'Zoom
        '
        Me.Zoom.AutoSize = False
        Me.Zoom.Image = CType(resources.GetObject("Zoom.Image"), System.Drawing.Image)
        Me.Zoom.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.Zoom.Name = "Zoom"
        Me.Zoom.Size = New System.Drawing.Size(24, 22)
        Me.Zoom.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.Zoom.ToolTipText = "ズーム"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 25)
        '
        'cmdMode
        '
        Me.cmdMode.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmdMode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.cmdMode.Image = CType(resources.GetObject("cmdMode.Image"), System.Drawing.Image)
        Me.cmdMode.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdMode.Name = "cmdMode"
        Me.cmdMode.Size = New System.Drawing.Size(120, 22)
        Me.cmdMode.Text = "読込ﾌｧｲﾙの種類変更"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'cmdFileOpen
        '
        Me.cmdFileOpen.BackColor = System.Drawing.SystemColors.ControlLight
        Me.cmdFileOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.cmdFileOpen.Image = CType(resources.GetObject("cmdFileOpen.Image"), System.Drawing.Image)
        Me.cmdFileOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdFileOpen.Name = "cmdFileOpen"
        Me.cmdFileOpen.Size = New System.Drawing.Size(72, 22)
        Me.cmdFileOpen.Text = "　再読込　"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'txtFileName
        '
        Me.txtFileName.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtFileName.Name = "txtFileName"
        Me.txtFileName.Size = New System.Drawing.Size(350, 25)
        '
        'leadMain
        '
        Me.leadMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.leadMain.Location = New System.Drawing.Point(0, 25)
        Me.leadMain.Name = "leadMain"
        Me.leadMain.OcxState = CType(resources.GetObject("leadMain.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadMain.TabIndex = 145
        '
        'frmImage2JPG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImage = My.Resources.Resources.BakBeige
        Me.ClientSize = New System.Drawing.Size(838, 636)
        Me.Controls.Add(Me.leadMain)
        Me.Controls.Add(Me.tlbMain)
        Me.Controls.Add(Me.Panel_0)
        Me.Controls.Add(Me.PicClip)
        Me.Controls.Add(Me.leadContener)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(11, 30)
        Me.MinimizeBox = False
        Me.Name = "frmImage2JPG"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "図面読込Tool"
        CType(Me.PicClip, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.leadContener, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel_0.ResumeLayout(False)
        Me.Panel_0.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picScaleDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tlbMain.ResumeLayout(False)
        Me.tlbMain.PerformLayout()
        CType(Me.leadMain, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents cmdSave As System.Windows.Forms.Button
    Public WithEvents cmdUndo As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Panel_0 As System.Windows.Forms.Panel
    Friend WithEvents picScaleDown As System.Windows.Forms.PictureBox
    Public WithEvents cmdTilt As System.Windows.Forms.Button
    Friend WithEvents lblTilt As System.Windows.Forms.Label
    Public WithEvents cmdTiltPre As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Public WithEvents tlbMain As System.Windows.Forms.ToolStrip
    Public WithEvents AlignSource As System.Windows.Forms.ToolStripButton
    Public WithEvents AlignAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents SelectNow As System.Windows.Forms.ToolStripButton
    Public WithEvents Zoom As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdMode As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cmdFileOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txtFileName As System.Windows.Forms.ToolStripTextBox
    Public WithEvents leadMain As AxTalsaZa.AxLEAD
#End Region
End Class
