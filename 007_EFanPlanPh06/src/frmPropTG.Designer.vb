<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPropTG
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPropTG))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.chkTokusyu = New System.Windows.Forms.CheckBox()
        Me.chkRotation = New System.Windows.Forms.CheckBox()
        Me.grpColor = New System.Windows.Forms.GroupBox()
        Me.optColorCode_4 = New System.Windows.Forms.RadioButton()
        Me.lblColor = New System.Windows.Forms.Label()
        Me.optColorCode_3 = New System.Windows.Forms.RadioButton()
        Me.optColorCode_2 = New System.Windows.Forms.RadioButton()
        Me.optColorCode_1 = New System.Windows.Forms.RadioButton()
        Me.optColorCode_0 = New System.Windows.Forms.RadioButton()
        Me.panZukei = New System.Windows.Forms.Panel()
        Me.lbl_R = New System.Windows.Forms.Label()
        Me.lbl_L = New System.Windows.Forms.Label()
        Me.lbl_D = New System.Windows.Forms.Label()
        Me.lbl_U = New System.Windows.Forms.Label()
        Me.picZukei = New System.Windows.Forms.PictureBox()
        Me.flexSetuzokuBak = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmdHinban = New System.Windows.Forms.Button()
        Me.flexSetuzoku = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblHinban = New System.Windows.Forms.Label()
        Me.lbl2 = New System.Windows.Forms.Label()
        Me.lbl1 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.lstDuctSyu = New System.Windows.Forms.ListBox()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.grpColor.SuspendLayout()
        Me.panZukei.SuspendLayout()
        CType(Me.picZukei, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexSetuzokuBak, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flexSetuzoku, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.chkTokusyu)
        Me.SplitContainer1.Panel1.Controls.Add(Me.chkRotation)
        Me.SplitContainer1.Panel1.Controls.Add(Me.grpColor)
        Me.SplitContainer1.Panel1.Controls.Add(Me.panZukei)
        Me.SplitContainer1.Panel1.Controls.Add(Me.flexSetuzokuBak)
        Me.SplitContainer1.Panel1.Controls.Add(Me.cmdHinban)
        Me.SplitContainer1.Panel1.Controls.Add(Me.flexSetuzoku)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lblHinban)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl2)
        Me.SplitContainer1.Panel1.Controls.Add(Me.lbl1)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.SplitContainer1.Panel2.Controls.Add(Me.lstDuctSyu)
        Me.SplitContainer1.Panel2MinSize = 40
        Me.SplitContainer1.Size = New System.Drawing.Size(609, 437)
        Me.SplitContainer1.SplitterDistance = 393
        Me.SplitContainer1.TabIndex = 5
        Me.SplitContainer1.TabStop = False
        '
        'chkTokusyu
        '
        Me.chkTokusyu.AutoSize = True
        Me.chkTokusyu.Location = New System.Drawing.Point(420, 42)
        Me.chkTokusyu.Name = "chkTokusyu"
        Me.chkTokusyu.Size = New System.Drawing.Size(169, 28)
        Me.chkTokusyu.TabIndex = 106
        Me.chkTokusyu.Text = "特殊接続" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　枝管（短管）を本体側と接続"
        Me.chkTokusyu.UseVisualStyleBackColor = True
        '
        'chkRotation
        '
        Me.chkRotation.AutoSize = True
        Me.chkRotation.Location = New System.Drawing.Point(420, 10)
        Me.chkRotation.Name = "chkRotation"
        Me.chkRotation.Size = New System.Drawing.Size(143, 28)
        Me.chkRotation.TabIndex = 105
        Me.chkRotation.Text = "反転する" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　枝管（本体側2）を右側"
        Me.chkRotation.UseVisualStyleBackColor = True
        '
        'grpColor
        '
        Me.grpColor.Controls.Add(Me.optColorCode_4)
        Me.grpColor.Controls.Add(Me.lblColor)
        Me.grpColor.Controls.Add(Me.optColorCode_3)
        Me.grpColor.Controls.Add(Me.optColorCode_2)
        Me.grpColor.Controls.Add(Me.optColorCode_1)
        Me.grpColor.Controls.Add(Me.optColorCode_0)
        Me.grpColor.Location = New System.Drawing.Point(423, 230)
        Me.grpColor.Name = "grpColor"
        Me.grpColor.Size = New System.Drawing.Size(129, 160)
        Me.grpColor.TabIndex = 56
        Me.grpColor.TabStop = False
        '
        'optColorCode_4
        '
        Me.optColorCode_4.BackColor = System.Drawing.Color.Pink
        Me.optColorCode_4.Location = New System.Drawing.Point(24, 130)
        Me.optColorCode_4.Name = "optColorCode_4"
        Me.optColorCode_4.Size = New System.Drawing.Size(77, 17)
        Me.optColorCode_4.TabIndex = 4
        Me.optColorCode_4.TabStop = True
        Me.optColorCode_4.UseVisualStyleBackColor = False
        '
        'lblColor
        '
        Me.lblColor.AutoSize = True
        Me.lblColor.Location = New System.Drawing.Point(3, 10)
        Me.lblColor.Name = "lblColor"
        Me.lblColor.Size = New System.Drawing.Size(90, 12)
        Me.lblColor.TabIndex = 58
        Me.lblColor.Text = "ｼﾝﾎﾞﾙの色設定："
        Me.lblColor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'optColorCode_3
        '
        Me.optColorCode_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(139, Byte), Integer), CType(CType(205, Byte), Integer))
        Me.optColorCode_3.Location = New System.Drawing.Point(24, 105)
        Me.optColorCode_3.Name = "optColorCode_3"
        Me.optColorCode_3.Size = New System.Drawing.Size(77, 17)
        Me.optColorCode_3.TabIndex = 3
        Me.optColorCode_3.TabStop = True
        Me.optColorCode_3.UseVisualStyleBackColor = False
        '
        'optColorCode_2
        '
        Me.optColorCode_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.optColorCode_2.Location = New System.Drawing.Point(24, 80)
        Me.optColorCode_2.Name = "optColorCode_2"
        Me.optColorCode_2.Size = New System.Drawing.Size(77, 17)
        Me.optColorCode_2.TabIndex = 2
        Me.optColorCode_2.TabStop = True
        Me.optColorCode_2.UseVisualStyleBackColor = False
        '
        'optColorCode_1
        '
        Me.optColorCode_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(102, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.optColorCode_1.Location = New System.Drawing.Point(24, 55)
        Me.optColorCode_1.Name = "optColorCode_1"
        Me.optColorCode_1.Size = New System.Drawing.Size(77, 17)
        Me.optColorCode_1.TabIndex = 1
        Me.optColorCode_1.TabStop = True
        Me.optColorCode_1.UseVisualStyleBackColor = False
        '
        'optColorCode_0
        '
        Me.optColorCode_0.BackColor = System.Drawing.Color.Yellow
        Me.optColorCode_0.Location = New System.Drawing.Point(24, 30)
        Me.optColorCode_0.Name = "optColorCode_0"
        Me.optColorCode_0.Size = New System.Drawing.Size(77, 17)
        Me.optColorCode_0.TabIndex = 0
        Me.optColorCode_0.TabStop = True
        Me.optColorCode_0.UseVisualStyleBackColor = False
        '
        'panZukei
        '
        Me.panZukei.Controls.Add(Me.lbl_R)
        Me.panZukei.Controls.Add(Me.lbl_L)
        Me.panZukei.Controls.Add(Me.lbl_D)
        Me.panZukei.Controls.Add(Me.lbl_U)
        Me.panZukei.Controls.Add(Me.picZukei)
        Me.panZukei.Location = New System.Drawing.Point(421, 77)
        Me.panZukei.Name = "panZukei"
        Me.panZukei.Size = New System.Drawing.Size(131, 147)
        Me.panZukei.TabIndex = 55
        '
        'lbl_R
        '
        Me.lbl_R.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_R.Location = New System.Drawing.Point(103, 30)
        Me.lbl_R.Name = "lbl_R"
        Me.lbl_R.Size = New System.Drawing.Size(25, 70)
        Me.lbl_R.TabIndex = 4
        Me.lbl_R.Text = "RA1  |  RA4    WC"
        Me.lbl_R.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_L
        '
        Me.lbl_L.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_L.Location = New System.Drawing.Point(3, 30)
        Me.lbl_L.Name = "lbl_L"
        Me.lbl_L.Size = New System.Drawing.Size(25, 70)
        Me.lbl_L.TabIndex = 3
        Me.lbl_L.Text = "端末側 2"
        Me.lbl_L.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_D
        '
        Me.lbl_D.AutoEllipsis = True
        Me.lbl_D.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_D.Location = New System.Drawing.Point(3, 105)
        Me.lbl_D.Name = "lbl_D"
        Me.lbl_D.Size = New System.Drawing.Size(121, 30)
        Me.lbl_D.TabIndex = 2
        Me.lbl_D.Text = "RA1 - RA4  WC"
        Me.lbl_D.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl_U
        '
        Me.lbl_U.AutoEllipsis = True
        Me.lbl_U.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_U.Location = New System.Drawing.Point(3, 0)
        Me.lbl_U.Name = "lbl_U"
        Me.lbl_U.Size = New System.Drawing.Size(121, 30)
        Me.lbl_U.TabIndex = 1
        Me.lbl_U.Text = "RA1 - RA4  WC"
        Me.lbl_U.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'picZukei
        '
        Me.picZukei.BackColor = System.Drawing.SystemColors.Control
        Me.picZukei.Location = New System.Drawing.Point(28, 30)
        Me.picZukei.Name = "picZukei"
        Me.picZukei.Size = New System.Drawing.Size(75, 75)
        Me.picZukei.TabIndex = 0
        Me.picZukei.TabStop = False
        '
        'flexSetuzokuBak
        '
        Me.flexSetuzokuBak.ColumnInfo = resources.GetString("flexSetuzokuBak.ColumnInfo")
        Me.flexSetuzokuBak.Location = New System.Drawing.Point(23, 225)
        Me.flexSetuzokuBak.Name = "flexSetuzokuBak"
        Me.flexSetuzokuBak.Rows.Count = 10
        Me.flexSetuzokuBak.Rows.DefaultSize = 16
        Me.flexSetuzokuBak.Size = New System.Drawing.Size(298, 165)
        Me.flexSetuzokuBak.TabIndex = 34
        Me.flexSetuzokuBak.Visible = False
        '
        'cmdHinban
        '
        Me.cmdHinban.Location = New System.Drawing.Point(323, 36)
        Me.cmdHinban.Name = "cmdHinban"
        Me.cmdHinban.Size = New System.Drawing.Size(78, 25)
        Me.cmdHinban.TabIndex = 30
        Me.cmdHinban.Text = "品番変更"
        Me.cmdHinban.UseVisualStyleBackColor = True
        '
        'flexSetuzoku
        '
        Me.flexSetuzoku.ColumnInfo = resources.GetString("flexSetuzoku.ColumnInfo")
        Me.flexSetuzoku.Location = New System.Drawing.Point(100, 93)
        Me.flexSetuzoku.Name = "flexSetuzoku"
        Me.flexSetuzoku.Rows.Count = 10
        Me.flexSetuzoku.Rows.DefaultSize = 16
        Me.flexSetuzoku.Size = New System.Drawing.Size(298, 165)
        Me.flexSetuzoku.TabIndex = 28
        '
        'lblHinban
        '
        Me.lblHinban.AutoSize = True
        Me.lblHinban.Location = New System.Drawing.Point(98, 42)
        Me.lblHinban.Name = "lblHinban"
        Me.lblHinban.Size = New System.Drawing.Size(38, 12)
        Me.lblHinban.TabIndex = 27
        Me.lblHinban.Text = "Label1"
        Me.lblHinban.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl2
        '
        Me.lbl2.AutoSize = True
        Me.lbl2.Location = New System.Drawing.Point(45, 93)
        Me.lbl2.Name = "lbl2"
        Me.lbl2.Size = New System.Drawing.Size(47, 12)
        Me.lbl2.TabIndex = 23
        Me.lbl2.Text = "接続先："
        Me.lbl2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl1
        '
        Me.lbl1.AutoSize = True
        Me.lbl1.Location = New System.Drawing.Point(57, 42)
        Me.lbl1.Name = "lbl1"
        Me.lbl1.Size = New System.Drawing.Size(35, 12)
        Me.lbl1.TabIndex = 22
        Me.lbl1.Text = "品番："
        Me.lbl1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(455, 4)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'lstDuctSyu
        '
        Me.lstDuctSyu.FormattingEnabled = True
        Me.lstDuctSyu.ItemHeight = 12
        Me.lstDuctSyu.Location = New System.Drawing.Point(323, 8)
        Me.lstDuctSyu.Name = "lstDuctSyu"
        Me.lstDuctSyu.Size = New System.Drawing.Size(14, 16)
        Me.lstDuctSyu.TabIndex = 3
        Me.lstDuctSyu.Visible = False
        '
        'frmPropTG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(609, 437)
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPropTG"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmPropTG"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.grpColor.ResumeLayout(False)
        Me.grpColor.PerformLayout()
        Me.panZukei.ResumeLayout(False)
        CType(Me.picZukei, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexSetuzokuBak, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexSetuzoku, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents grpColor As System.Windows.Forms.GroupBox
    Friend WithEvents lblColor As System.Windows.Forms.Label
    Friend WithEvents optColorCode_3 As System.Windows.Forms.RadioButton
    Friend WithEvents optColorCode_2 As System.Windows.Forms.RadioButton
    Friend WithEvents optColorCode_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optColorCode_0 As System.Windows.Forms.RadioButton
    Friend WithEvents panZukei As System.Windows.Forms.Panel
    Friend WithEvents lbl_R As System.Windows.Forms.Label
    Friend WithEvents lbl_L As System.Windows.Forms.Label
    Friend WithEvents lbl_D As System.Windows.Forms.Label
    Friend WithEvents lbl_U As System.Windows.Forms.Label
    Friend WithEvents picZukei As System.Windows.Forms.PictureBox
    Friend WithEvents flexSetuzokuBak As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdHinban As System.Windows.Forms.Button
    Friend WithEvents flexSetuzoku As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblHinban As System.Windows.Forms.Label
    Friend WithEvents lbl2 As System.Windows.Forms.Label
    Friend WithEvents lbl1 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents lstDuctSyu As System.Windows.Forms.ListBox
    Friend WithEvents chkTokusyu As System.Windows.Forms.CheckBox
    Friend WithEvents chkRotation As System.Windows.Forms.CheckBox
    Friend WithEvents optColorCode_4 As System.Windows.Forms.RadioButton
End Class
