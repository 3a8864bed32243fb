<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmComp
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmComp))
        Me.tlbMain = New System.Windows.Forms.ToolStrip
        Me.AlignSource = New System.Windows.Forms.ToolStripButton
        Me.AlignAll = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.SelectNow = New System.Windows.Forms.ToolStripButton
        Me.Zoom = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.LEADMain = New AxTalsaZa.AxLEAD
        Me.lblGridPit = New System.Windows.Forms.Label
        Me.cboGridPit = New System.Windows.Forms.ComboBox
        Me.chkGridNon = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblStatic_0 = New System.Windows.Forms.Label
        Me.leadSub = New AxTalsaZa.AxLEAD
        Me.LEAD1 = New AxTalsaZa.AxLEAD
        Me.LEAD2 = New AxTalsaZa.AxLEAD
        Me.cmdFinish = New System.Windows.Forms.Button
        Me.cmdLoadLead = New System.Windows.Forms.Button
        Me.cmdBeem = New System.Windows.Forms.Button
        Me.leadSave = New AxTalsaZa.AxLEAD
        Me.stbMain = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.tlbMain.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.LEADMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.leadSub, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LEAD1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LEAD2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.leadSave, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stbMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlbMain
        '
        Me.tlbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AlignSource, Me.AlignAll, Me.ToolStripSeparator8, Me.SelectNow, Me.Zoom, Me.ToolStripSeparator9, Me.ToolStripSeparator10})
        Me.tlbMain.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.tlbMain.Location = New System.Drawing.Point(0, 0)
        Me.tlbMain.Name = "tlbMain"
        Me.tlbMain.Size = New System.Drawing.Size(886, 25)
        Me.tlbMain.TabIndex = 356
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
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 25)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.LEADMain)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.BackgroundImage = My.Resources.Resources.BakBeige
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblGridPit)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cboGridPit)
        Me.SplitContainer1.Panel2.Controls.Add(Me.chkGridNon)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label10)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmdCancel)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblStatic_0)
        Me.SplitContainer1.Panel2.Controls.Add(Me.leadSub)
        Me.SplitContainer1.Panel2.Controls.Add(Me.LEAD1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.LEAD2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmdFinish)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmdLoadLead)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmdBeem)
        Me.SplitContainer1.Size = New System.Drawing.Size(886, 667)
        Me.SplitContainer1.SplitterDistance = 623
        Me.SplitContainer1.TabIndex = 8
        '
        'LEADMain
        '
        Me.LEADMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LEADMain.Location = New System.Drawing.Point(0, 0)
        Me.LEADMain.Name = "LEADMain"
        Me.LEADMain.OcxState = CType(resources.GetObject("LEADMain.OcxState"), System.Windows.Forms.AxHost.State)
        Me.LEADMain.TabIndex = 8
        '
        'lblGridPit
        '
        Me.lblGridPit.AutoSize = True
        Me.lblGridPit.BackColor = System.Drawing.Color.Transparent
        Me.lblGridPit.Location = New System.Drawing.Point(80, 178)
        Me.lblGridPit.Name = "lblGridPit"
        Me.lblGridPit.Size = New System.Drawing.Size(87, 12)
        Me.lblGridPit.TabIndex = 335
        Me.lblGridPit.Text = "ｸﾞﾘｯﾄﾞ線の間隔："
        '
        'cboGridPit
        '
        Me.cboGridPit.FormattingEnabled = True
        Me.cboGridPit.Location = New System.Drawing.Point(167, 175)
        Me.cboGridPit.Name = "cboGridPit"
        Me.cboGridPit.Size = New System.Drawing.Size(48, 20)
        Me.cboGridPit.TabIndex = 334
        Me.cboGridPit.TabStop = False
        Me.cboGridPit.Text = "標準"
        '
        'chkGridNon
        '
        Me.chkGridNon.AutoSize = True
        Me.chkGridNon.BackColor = System.Drawing.Color.Transparent
        Me.chkGridNon.Location = New System.Drawing.Point(63, 154)
        Me.chkGridNon.Name = "chkGridNon"
        Me.chkGridNon.Size = New System.Drawing.Size(130, 16)
        Me.chkGridNon.TabIndex = 333
        Me.chkGridNon.TabStop = False
        Me.chkGridNon.Text = "グリッド線を表示しない"
        Me.chkGridNon.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.SystemColors.Control
        Me.Label10.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(14, 21)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(208, 119)
        Me.Label10.TabIndex = 332
        Me.Label10.Text = vbCrLf & "　合成図面２の位置を調整します。" & vbCrLf & "　※合成図面１の位置は" & vbCrLf & "　　　左上固定で動かせません。" & vbCrLf & vbCrLf & "　位置の調整が終了後、" & vbCrLf & "　［位置決定］ボタンを押して" & vbCrLf & "　ください。" & vbCrLf
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(38, 575)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(178, 30)
        Me.Label2.TabIndex = 331
        Me.Label2.Text = "【合成図面２】 を移動して" & vbCrLf & "合成位置を決定して下さい。"
        Me.Label2.Visible = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(17, 580)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(200, 30)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "キャンセル"
        Me.cmdCancel.UseVisualStyleBackColor = True
        Me.cmdCancel.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(15, 254)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 12)
        Me.Label1.TabIndex = 329
        Me.Label1.Text = "【合成用図面２】"
        Me.Label1.Visible = False
        '
        'lblStatic_0
        '
        Me.lblStatic_0.AutoSize = True
        Me.lblStatic_0.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_0.Location = New System.Drawing.Point(15, 22)
        Me.lblStatic_0.Name = "lblStatic_0"
        Me.lblStatic_0.Size = New System.Drawing.Size(85, 12)
        Me.lblStatic_0.TabIndex = 328
        Me.lblStatic_0.Text = "【合成用図面１】"
        Me.lblStatic_0.Visible = False
        '
        'leadSub
        '
        Me.leadSub.Location = New System.Drawing.Point(131, 206)
        Me.leadSub.Name = "leadSub"
        Me.leadSub.OcxState = CType(resources.GetObject("leadSub.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadSub.TabIndex = 327
        Me.leadSub.Visible = False
        '
        'LEAD1
        '
        Me.LEAD1.Location = New System.Drawing.Point(17, 40)
        Me.LEAD1.ClientSize = New System.Drawing.Size(200, 200) ' OcxState (with the extent) is not in the .resx
        Me.LEAD1.Name = "LEAD1"
        Me.LEAD1.OcxState = CType(resources.GetObject("LEAD1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.LEAD1.TabIndex = 12
        Me.LEAD1.Visible = False
        '
        'LEAD2
        '
        Me.LEAD2.Location = New System.Drawing.Point(17, 269)
        Me.LEAD2.ClientSize = New System.Drawing.Size(200, 200) ' OcxState (with the extent) is not in the .resx
        Me.LEAD2.Name = "LEAD2"
        Me.LEAD2.OcxState = CType(resources.GetObject("LEAD2.OcxState"), System.Windows.Forms.AxHost.State)
        Me.LEAD2.TabIndex = 11
        Me.LEAD2.Visible = False
        '
        'cmdFinish
        '
        Me.cmdFinish.Location = New System.Drawing.Point(17, 525)
        Me.cmdFinish.Name = "cmdFinish"
        Me.cmdFinish.Size = New System.Drawing.Size(200, 30)
        Me.cmdFinish.TabIndex = 1
        Me.cmdFinish.Text = "位置決定（図面合成終了）"
        Me.cmdFinish.UseVisualStyleBackColor = True
        '
        'cmdLoadLead
        '
        Me.cmdLoadLead.Location = New System.Drawing.Point(17, 470)
        Me.cmdLoadLead.Name = "cmdLoadLead"
        Me.cmdLoadLead.Size = New System.Drawing.Size(200, 32)
        Me.cmdLoadLead.TabIndex = 0
        Me.cmdLoadLead.Text = "合成図面の再読込"
        Me.cmdLoadLead.UseVisualStyleBackColor = True
        '
        'cmdBeem
        '
        Me.cmdBeem.Location = New System.Drawing.Point(17, 580)
        Me.cmdBeem.Name = "cmdBeem"
        Me.cmdBeem.Size = New System.Drawing.Size(200, 29)
        Me.cmdBeem.TabIndex = 8
        Me.cmdBeem.Text = "拡大・縮小開始"
        Me.cmdBeem.UseVisualStyleBackColor = True
        Me.cmdBeem.Visible = False
        '
        'leadSave
        '
        Me.leadSave.Location = New System.Drawing.Point(381, 288)
        Me.leadSave.Name = "leadSave"
        Me.leadSave.OcxState = CType(resources.GetObject("leadSave.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadSave.TabIndex = 355
        Me.leadSave.Visible = False
        '
        'stbMain
        '
        Me.stbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.stbMain.Location = New System.Drawing.Point(0, 692)
        Me.stbMain.Name = "stbMain"
        Me.stbMain.Size = New System.Drawing.Size(886, 23)
        Me.stbMain.TabIndex = 357
        Me.stbMain.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(136, 18)
        Me.ToolStripStatusLabel1.Text = "ToolStripStatusLabel1"
        '
        'frmComp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(886, 715)
        Me.Controls.Add(Me.leadSave)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.tlbMain)
        Me.Controls.Add(Me.stbMain)
        Me.Name = "frmComp"
        Me.Text = "図面の合成"
        Me.tlbMain.ResumeLayout(False)
        Me.tlbMain.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.LEADMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.leadSub, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LEAD1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LEAD2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.leadSave, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stbMain.ResumeLayout(False)
        Me.stbMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Public WithEvents LEADMain As AxTalsaZa.AxLEAD
    Friend WithEvents cmdBeem As System.Windows.Forms.Button
    Friend WithEvents cmdFinish As System.Windows.Forms.Button
    Friend WithEvents cmdLoadLead As System.Windows.Forms.Button
    Public WithEvents LEAD1 As AxTalsaZa.AxLEAD
    Public WithEvents LEAD2 As AxTalsaZa.AxLEAD
    Public WithEvents leadSub As AxTalsaZa.AxLEAD
    Friend WithEvents lblStatic_0 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents leadSave As AxTalsaZa.AxLEAD
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Public WithEvents tlbMain As System.Windows.Forms.ToolStrip
    Public WithEvents AlignSource As System.Windows.Forms.ToolStripButton
    Public WithEvents AlignAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents SelectNow As System.Windows.Forms.ToolStripButton
    Public WithEvents Zoom As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents stbMain As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents chkGridNon As System.Windows.Forms.CheckBox
    Friend WithEvents lblGridPit As System.Windows.Forms.Label
    Friend WithEvents cboGridPit As System.Windows.Forms.ComboBox
End Class
