<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKigouPos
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKigouPos))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.cmdZoom_1 = New System.Windows.Forms.Button
        Me.cmdZoom_0 = New System.Windows.Forms.Button
        Me.lblMes1 = New System.Windows.Forms.Label
        Me.lblMes2 = New System.Windows.Forms.Label
        Me.cmdDefault = New System.Windows.Forms.Button
        Me.LEADMain = New AxTalsaZa.AxLEAD
        Me.cmdZumen = New System.Windows.Forms.Button
        Me.lblComent = New System.Windows.Forms.Label
        Me.picZukei = New System.Windows.Forms.PictureBox
        Me.lblCom = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.LEADMain, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picZukei, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(376, 6)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "適用"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        Me.SplitContainer1.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmdZoom_1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmdZoom_0)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblMes1)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblMes2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmdDefault)
        Me.SplitContainer1.Panel1.Controls.Add(Me.LEADMain)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmdZumen)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblComent)
        Me.SplitContainer1.Panel1.Controls.Add(Me.picZukei)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.lblCom)
        Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer1.Size = New System.Drawing.Size(528, 460)
        Me.SplitContainer1.SplitterDistance = 419
        Me.SplitContainer1.SplitterWidth = 1
        Me.SplitContainer1.TabIndex = 1
        '
        'cmdZoom_1
        '
        Me.cmdZoom_1.Image = CType(resources.GetObject("cmdZoom_1.Image"), System.Drawing.Image)
        Me.cmdZoom_1.Location = New System.Drawing.Point(27, 314)
        Me.cmdZoom_1.Name = "cmdZoom_1"
        Me.cmdZoom_1.Size = New System.Drawing.Size(40, 40)
        Me.cmdZoom_1.TabIndex = 7
        Me.cmdZoom_1.TabStop = False
        Me.cmdZoom_1.Text = "拡大"
        Me.cmdZoom_1.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cmdZoom_1.UseVisualStyleBackColor = True
        '
        'cmdZoom_0
        '
        Me.cmdZoom_0.Image = CType(resources.GetObject("cmdZoom_0.Image"), System.Drawing.Image)
        Me.cmdZoom_0.Location = New System.Drawing.Point(27, 367)
        Me.cmdZoom_0.Name = "cmdZoom_0"
        Me.cmdZoom_0.Size = New System.Drawing.Size(40, 40)
        Me.cmdZoom_0.TabIndex = 6
        Me.cmdZoom_0.TabStop = False
        Me.cmdZoom_0.Text = "縮小"
        Me.cmdZoom_0.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdZoom_0.TextImageRelation = System.Windows.Forms.TextImageRelation.TextAboveImage
        Me.cmdZoom_0.UseVisualStyleBackColor = True
        '
        'lblMes1
        '
        Me.lblMes1.AutoSize = True
        Me.lblMes1.Location = New System.Drawing.Point(399, 205)
        Me.lblMes1.Name = "lblMes1"
        Me.lblMes1.Size = New System.Drawing.Size(123, 24)
        Me.lblMes1.TabIndex = 5
        Me.lblMes1.Text = "図面上の凡例記号位置" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "（移動前の位置）"
        '
        'lblMes2
        '
        Me.lblMes2.AutoSize = True
        Me.lblMes2.Location = New System.Drawing.Point(399, 318)
        Me.lblMes2.Name = "lblMes2"
        Me.lblMes2.Size = New System.Drawing.Size(119, 36)
        Me.lblMes2.TabIndex = 4
        Me.lblMes2.Text = "標準の凡例記号位置" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "※ ｼﾝﾎﾞﾙの回転に伴い" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　凡例記号位置も回転"
        '
        'cmdDefault
        '
        Me.cmdDefault.Location = New System.Drawing.Point(391, 262)
        Me.cmdDefault.Name = "cmdDefault"
        Me.cmdDefault.Size = New System.Drawing.Size(130, 50)
        Me.cmdDefault.TabIndex = 3
        Me.cmdDefault.Text = "標準位置に戻す" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "ｼﾝﾎﾞﾙ配置時の位置"
        Me.cmdDefault.UseVisualStyleBackColor = True
        '
        'LEADMain
        '
        Me.LEADMain.Location = New System.Drawing.Point(82, 112)
        Me.LEADMain.Name = "LEADMain"
        Me.LEADMain.ClientSize = New System.Drawing.Size(300, 300) 'OcxState の大きさ（プレビュー picZukei と同じ）
        Me.LEADMain.OcxState = CType(resources.GetObject("LEADMain.OcxState"), System.Windows.Forms.AxHost.State)
        Me.LEADMain.TabIndex = 0
        '
        'cmdZumen
        '
        Me.cmdZumen.Location = New System.Drawing.Point(391, 152)
        Me.cmdZumen.Name = "cmdZumen"
        Me.cmdZumen.Size = New System.Drawing.Size(130, 50)
        Me.cmdZumen.TabIndex = 2
        Me.cmdZumen.Text = "図面上の" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "位置に戻す"
        Me.cmdZumen.UseVisualStyleBackColor = True
        '
        'lblComent
        '
        Me.lblComent.AutoSize = True
        Me.lblComent.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblComent.Location = New System.Drawing.Point(68, 9)
        Me.lblComent.Name = "lblComent"
        Me.lblComent.Size = New System.Drawing.Size(332, 91)
        Me.lblComent.TabIndex = 2
        Me.lblComent.Text = "＜手順＞凡例記号位置の調整をします。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　１．凡例記号（緑色の四角）をドラッグして位置調整をします。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　　枠内なら、自由に配置可能です。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　（*印が入った緑色の枠は、移" & _
            "動前の凡例記号の位置です）" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　２．［適用］ボタンを押すと位置が確定します。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'picZukei
        '
        Me.picZukei.BackColor = System.Drawing.SystemColors.Control
        Me.picZukei.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.picZukei.Location = New System.Drawing.Point(82, 112)
        Me.picZukei.Name = "picZukei"
        Me.picZukei.Size = New System.Drawing.Size(300, 300)
        Me.picZukei.TabIndex = 1
        Me.picZukei.TabStop = False
        Me.picZukei.Visible = False
        '
        'lblCom
        '
        Me.lblCom.AutoSize = True
        Me.lblCom.Location = New System.Drawing.Point(10, 8)
        Me.lblCom.Name = "lblCom"
        Me.lblCom.Size = New System.Drawing.Size(349, 24)
        Me.lblCom.TabIndex = 2
        Me.lblCom.Text = "＜注意＞" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　拡大/縮小ボタンを押すと 凡例記号位置は 移動前の状態に戻ります。"
        '
        'frmKigouPos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(528, 460)
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKigouPos"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "凡例記号位置の調整"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.Panel2.PerformLayout()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.LEADMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picZukei, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents picZukei As System.Windows.Forms.PictureBox
    Friend WithEvents cmdZumen As System.Windows.Forms.Button
    Friend WithEvents lblComent As System.Windows.Forms.Label
    Public WithEvents LEADMain As AxTalsaZa.AxLEAD
    Friend WithEvents cmdDefault As System.Windows.Forms.Button
    Friend WithEvents lblMes1 As System.Windows.Forms.Label
    Friend WithEvents lblMes2 As System.Windows.Forms.Label
    Friend WithEvents cmdZoom_0 As System.Windows.Forms.Button
    Friend WithEvents cmdZoom_1 As System.Windows.Forms.Button
    Friend WithEvents lblCom As System.Windows.Forms.Label
End Class
