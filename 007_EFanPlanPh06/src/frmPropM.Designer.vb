<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPropM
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPropM))
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.panSL = New System.Windows.Forms.Panel()
        Me.lblRotation = New System.Windows.Forms.Label()
        Me.chkRotation = New System.Windows.Forms.CheckBox()
        Me.optSL_1 = New System.Windows.Forms.RadioButton()
        Me.optSL_0 = New System.Windows.Forms.RadioButton()
        Me.lblSL = New System.Windows.Forms.Label()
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
        Me.panSL.SuspendLayout()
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
        Me.SplitContainer1.Panel1.Controls.Add(Me.panSL)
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
        Me.SplitContainer1.Size = New System.Drawing.Size(608, 350)
        Me.SplitContainer1.SplitterDistance = 306
        Me.SplitContainer1.TabIndex = 5
        Me.SplitContainer1.TabStop = False
        '
        'panSL
        '
        Me.panSL.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panSL.Controls.Add(Me.lblRotation)
        Me.panSL.Controls.Add(Me.chkRotation)
        Me.panSL.Controls.Add(Me.optSL_1)
        Me.panSL.Controls.Add(Me.optSL_0)
        Me.panSL.Controls.Add(Me.lblSL)
        Me.panSL.Location = New System.Drawing.Point(415, 12)
        Me.panSL.Name = "panSL"
        Me.panSL.Size = New System.Drawing.Size(171, 116)
        Me.panSL.TabIndex = 107
        '
        'lblRotation
        '
        Me.lblRotation.AutoSize = True
        Me.lblRotation.Location = New System.Drawing.Point(13, 66)
        Me.lblRotation.Name = "lblRotation"
        Me.lblRotation.Size = New System.Drawing.Size(65, 12)
        Me.lblRotation.TabIndex = 107
        Me.lblRotation.Text = "●左右反転"
        Me.lblRotation.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkRotation
        '
        Me.chkRotation.AutoSize = True
        Me.chkRotation.Location = New System.Drawing.Point(26, 89)
        Me.chkRotation.Name = "chkRotation"
        Me.chkRotation.Size = New System.Drawing.Size(67, 16)
        Me.chkRotation.TabIndex = 106
        Me.chkRotation.Text = "反転する"
        Me.chkRotation.UseVisualStyleBackColor = True
        '
        'optSL_1
        '
        Me.optSL_1.AutoSize = True
        Me.optSL_1.Location = New System.Drawing.Point(94, 32)
        Me.optSL_1.Name = "optSL_1"
        Me.optSL_1.Size = New System.Drawing.Size(41, 16)
        Me.optSL_1.TabIndex = 13
        Me.optSL_1.TabStop = True
        Me.optSL_1.Text = "L字"
        Me.optSL_1.UseVisualStyleBackColor = True
        '
        'optSL_0
        '
        Me.optSL_0.AutoSize = True
        Me.optSL_0.Location = New System.Drawing.Point(26, 32)
        Me.optSL_0.Name = "optSL_0"
        Me.optSL_0.Size = New System.Drawing.Size(42, 16)
        Me.optSL_0.TabIndex = 12
        Me.optSL_0.TabStop = True
        Me.optSL_0.Text = "S字"
        Me.optSL_0.UseVisualStyleBackColor = True
        '
        'lblSL
        '
        Me.lblSL.AutoSize = True
        Me.lblSL.Location = New System.Drawing.Point(13, 13)
        Me.lblSL.Name = "lblSL"
        Me.lblSL.Size = New System.Drawing.Size(99, 12)
        Me.lblSL.TabIndex = 31
        Me.lblSL.Text = "●接続位置の設定"
        Me.lblSL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'panZukei
        '
        Me.panZukei.Controls.Add(Me.lbl_R)
        Me.panZukei.Controls.Add(Me.lbl_L)
        Me.panZukei.Controls.Add(Me.lbl_D)
        Me.panZukei.Controls.Add(Me.lbl_U)
        Me.panZukei.Controls.Add(Me.picZukei)
        Me.panZukei.Location = New System.Drawing.Point(415, 147)
        Me.panZukei.Name = "panZukei"
        Me.panZukei.Size = New System.Drawing.Size(171, 147)
        Me.panZukei.TabIndex = 55
        '
        'lbl_R
        '
        Me.lbl_R.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_R.Location = New System.Drawing.Point(123, 30)
        Me.lbl_R.Name = "lbl_R"
        Me.lbl_R.Size = New System.Drawing.Size(45, 70)
        Me.lbl_R.TabIndex = 4
        Me.lbl_R.Text = "←風向"
        Me.lbl_R.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbl_L
        '
        Me.lbl_L.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_L.Location = New System.Drawing.Point(3, 30)
        Me.lbl_L.Name = "lbl_L"
        Me.lbl_L.Size = New System.Drawing.Size(45, 70)
        Me.lbl_L.TabIndex = 3
        Me.lbl_L.Text = "風向→"
        Me.lbl_L.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lbl_D
        '
        Me.lbl_D.AutoEllipsis = True
        Me.lbl_D.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_D.Location = New System.Drawing.Point(48, 105)
        Me.lbl_D.Name = "lbl_D"
        Me.lbl_D.Size = New System.Drawing.Size(75, 30)
        Me.lbl_D.TabIndex = 2
        Me.lbl_D.Text = "↓"
        Me.lbl_D.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'lbl_U
        '
        Me.lbl_U.AutoEllipsis = True
        Me.lbl_U.Font = New System.Drawing.Font("ＭＳ ゴシック", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lbl_U.Location = New System.Drawing.Point(48, 0)
        Me.lbl_U.Name = "lbl_U"
        Me.lbl_U.Size = New System.Drawing.Size(75, 30)
        Me.lbl_U.TabIndex = 1
        Me.lbl_U.Text = "風向" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "↓"
        Me.lbl_U.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'picZukei
        '
        Me.picZukei.BackColor = System.Drawing.SystemColors.Control
        Me.picZukei.Location = New System.Drawing.Point(48, 30)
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(454, 4)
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
        'frmPropM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(608, 350)
        Me.Controls.Add(Me.SplitContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPropM"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "frmPropM"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.PerformLayout()
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.panSL.ResumeLayout(False)
        Me.panSL.PerformLayout()
        Me.panZukei.ResumeLayout(False)
        CType(Me.picZukei, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexSetuzokuBak, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flexSetuzoku, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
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
    Friend WithEvents panSL As System.Windows.Forms.Panel
    Friend WithEvents lblRotation As System.Windows.Forms.Label
    Friend WithEvents chkRotation As System.Windows.Forms.CheckBox
    Friend WithEvents optSL_1 As System.Windows.Forms.RadioButton
    Friend WithEvents optSL_0 As System.Windows.Forms.RadioButton
    Friend WithEvents lblSL As System.Windows.Forms.Label

End Class
