<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCompRev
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.tlbMain = New System.Windows.Forms.ToolStrip
        Me.AlignSource = New System.Windows.Forms.ToolStripButton
        Me.AlignAll = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.SelectNow = New System.Windows.Forms.ToolStripButton
        Me.Zoom = New System.Windows.Forms.ToolStripButton
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.LEADMain = New AxTalsaZa.AxLEAD
        Me.Label10 = New System.Windows.Forms.Label
        Me.chkZumenDisp = New System.Windows.Forms.CheckBox
        Me.chkGridNon = New System.Windows.Forms.CheckBox
        Me.lblGridPit = New System.Windows.Forms.Label
        Me.cboGridPit = New System.Windows.Forms.ComboBox
        Me.lblNumGridW = New System.Windows.Forms.Label
        Me.NumGridW = New System.Windows.Forms.NumericUpDown
        Me.lblNumGridH = New System.Windows.Forms.Label
        Me.NumGridH = New System.Windows.Forms.NumericUpDown
        Me.cmdLoadLead = New System.Windows.Forms.Button
        Me.cmdFinish = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.leadSub = New AxTalsaZa.AxLEAD
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.stbMain = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.tlbMain.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.LEADMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumGridW, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumGridH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.leadSub, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stbMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'tlbMain
        '
        Me.tlbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AlignSource, Me.AlignAll, Me.ToolStripSeparator8, Me.SelectNow, Me.Zoom})
        Me.tlbMain.Location = New System.Drawing.Point(0, 0)
        Me.tlbMain.Name = "tlbMain"
        Me.tlbMain.Size = New System.Drawing.Size(886, 25)
        Me.tlbMain.TabIndex = 10
        '
        'AlignSource
        '
        Me.AlignSource.Name = "AlignSource"
        Me.AlignSource.Text = "実寸"
        Me.AlignSource.ToolTipText = "実際の大きさ"
        '
        'AlignAll
        '
        Me.AlignAll.Name = "AlignAll"
        Me.AlignAll.Text = "全体"
        Me.AlignAll.ToolTipText = "全体表示"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        '
        'SelectNow
        '
        Me.SelectNow.Name = "SelectNow"
        Me.SelectNow.Text = "選択"
        Me.SelectNow.ToolTipText = "選択"
        '
        'Zoom
        '
        Me.Zoom.Name = "Zoom"
        Me.Zoom.Text = "ズーム"
        Me.Zoom.ToolTipText = "ズーム"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 25)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Panel1.Controls.Add(Me.LEADMain)
        Me.SplitContainer1.Panel2.Controls.Add(Me.Label10)
        Me.SplitContainer1.Panel2.Controls.Add(Me.chkZumenDisp)
        Me.SplitContainer1.Panel2.Controls.Add(Me.chkGridNon)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblGridPit)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cboGridPit)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblNumGridW)
        Me.SplitContainer1.Panel2.Controls.Add(Me.NumGridW)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblNumGridH)
        Me.SplitContainer1.Panel2.Controls.Add(Me.NumGridH)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmdLoadLead)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmdFinish)
        Me.SplitContainer1.Panel2.Controls.Add(Me.cmdCancel)
        Me.SplitContainer1.Panel2.Controls.Add(Me.leadSub)
        Me.SplitContainer1.Size = New System.Drawing.Size(886, 667)
        Me.SplitContainer1.SplitterDistance = 644
        Me.SplitContainer1.TabIndex = 8
        '
        'LEADMain
        '
        Me.LEADMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LEADMain.Location = New System.Drawing.Point(0, 0)
        Me.LEADMain.Name = "LEADMain"
        Me.LEADMain.TabIndex = 8
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(10, 15)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(215, 110)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "差替え図面の位置を調整します。" & vbCrLf & "※現在の図面は" & vbCrLf & "　左上固定で動かせません。" & vbCrLf & vbCrLf & "目印線を現在の図面に合わせ、" & vbCrLf & "差替え図面を目印線まで" & vbCrLf & "移動して［位置決定］を" & vbCrLf & "押してください。"
        '
        'chkZumenDisp
        '
        Me.chkZumenDisp.AutoSize = True
        Me.chkZumenDisp.Location = New System.Drawing.Point(15, 135)
        Me.chkZumenDisp.Name = "chkZumenDisp"
        Me.chkZumenDisp.TabIndex = 21
        Me.chkZumenDisp.TabStop = False
        Me.chkZumenDisp.Text = "現在の図面を表示しない"
        '
        'chkGridNon
        '
        Me.chkGridNon.AutoSize = True
        Me.chkGridNon.Location = New System.Drawing.Point(15, 160)
        Me.chkGridNon.Name = "chkGridNon"
        Me.chkGridNon.TabIndex = 22
        Me.chkGridNon.TabStop = False
        Me.chkGridNon.Text = "グリッド線を表示しない"
        '
        'lblGridPit
        '
        Me.lblGridPit.AutoSize = True
        Me.lblGridPit.Location = New System.Drawing.Point(15, 190)
        Me.lblGridPit.Name = "lblGridPit"
        Me.lblGridPit.TabIndex = 23
        Me.lblGridPit.Text = "ｸﾞﾘｯﾄﾞ線の間隔："
        '
        'cboGridPit
        '
        Me.cboGridPit.Location = New System.Drawing.Point(130, 187)
        Me.cboGridPit.Name = "cboGridPit"
        Me.cboGridPit.Size = New System.Drawing.Size(60, 20)
        Me.cboGridPit.TabIndex = 24
        Me.cboGridPit.TabStop = False
        '
        'lblNumGridW
        '
        Me.lblNumGridW.AutoSize = True
        Me.lblNumGridW.Location = New System.Drawing.Point(15, 220)
        Me.lblNumGridW.Name = "lblNumGridW"
        Me.lblNumGridW.TabIndex = 25
        Me.lblNumGridW.Text = "目印線（縦線）本目："
        '
        'NumGridW
        '
        Me.NumGridW.Location = New System.Drawing.Point(150, 217)
        Me.NumGridW.Name = "NumGridW"
        Me.NumGridW.Size = New System.Drawing.Size(50, 19)
        Me.NumGridW.TabIndex = 26
        Me.NumGridW.TabStop = False
        '
        'lblNumGridH
        '
        Me.lblNumGridH.AutoSize = True
        Me.lblNumGridH.Location = New System.Drawing.Point(15, 248)
        Me.lblNumGridH.Name = "lblNumGridH"
        Me.lblNumGridH.TabIndex = 27
        Me.lblNumGridH.Text = "目印線（横線）本目："
        '
        'NumGridH
        '
        Me.NumGridH.Location = New System.Drawing.Point(150, 245)
        Me.NumGridH.Name = "NumGridH"
        Me.NumGridH.Size = New System.Drawing.Size(50, 19)
        Me.NumGridH.TabIndex = 28
        Me.NumGridH.TabStop = False
        '
        'cmdLoadLead
        '
        Me.cmdLoadLead.Location = New System.Drawing.Point(15, 470)
        Me.cmdLoadLead.Name = "cmdLoadLead"
        Me.cmdLoadLead.Size = New System.Drawing.Size(200, 32)
        Me.cmdLoadLead.TabIndex = 0
        Me.cmdLoadLead.Text = "差替え図面の再読込"
        '
        'cmdFinish
        '
        Me.cmdFinish.Location = New System.Drawing.Point(15, 525)
        Me.cmdFinish.Name = "cmdFinish"
        Me.cmdFinish.Size = New System.Drawing.Size(200, 30)
        Me.cmdFinish.TabIndex = 1
        Me.cmdFinish.Text = "位置決定（図面差替え）"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(15, 575)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(200, 30)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "キャンセル"
        '
        'leadSub
        '
        Me.leadSub.Location = New System.Drawing.Point(130, 300)
        Me.leadSub.Name = "leadSub"
        Me.leadSub.TabIndex = 30
        Me.leadSub.Visible = False
        '
        'stbMain
        '
        Me.stbMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1})
        Me.stbMain.Location = New System.Drawing.Point(0, 692)
        Me.stbMain.Name = "stbMain"
        Me.stbMain.Size = New System.Drawing.Size(886, 23)
        Me.stbMain.TabIndex = 11
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        '
        'frmCompRev
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(886, 715)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.tlbMain)
        Me.Controls.Add(Me.stbMain)
        Me.Name = "frmCompRev"
        Me.Text = "差替え図面の位置合わせ"
        Me.tlbMain.ResumeLayout(False)
        Me.tlbMain.PerformLayout()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.LEADMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumGridW, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumGridH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.leadSub, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stbMain.ResumeLayout(False)
        Me.stbMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tlbMain As System.Windows.Forms.ToolStrip
    Friend WithEvents AlignSource As System.Windows.Forms.ToolStripButton
    Friend WithEvents AlignAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SelectNow As System.Windows.Forms.ToolStripButton
    Friend WithEvents Zoom As System.Windows.Forms.ToolStripButton
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Public WithEvents LEADMain As AxTalsaZa.AxLEAD
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents chkZumenDisp As System.Windows.Forms.CheckBox
    Friend WithEvents chkGridNon As System.Windows.Forms.CheckBox
    Friend WithEvents lblGridPit As System.Windows.Forms.Label
    Friend WithEvents cboGridPit As System.Windows.Forms.ComboBox
    Friend WithEvents lblNumGridW As System.Windows.Forms.Label
    Friend WithEvents NumGridW As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblNumGridH As System.Windows.Forms.Label
    Friend WithEvents NumGridH As System.Windows.Forms.NumericUpDown
    Friend WithEvents cmdLoadLead As System.Windows.Forms.Button
    Friend WithEvents cmdFinish As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents leadSub As AxTalsaZa.AxLEAD
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents stbMain As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
End Class
