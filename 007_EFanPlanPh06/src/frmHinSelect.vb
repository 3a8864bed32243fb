' Designer-built half of a modal dialog that lists part numbers in a read-only grid and lets the
' user confirm one with a unit count. Callers fill the public search fields before showing the
' form. The form opens with its wait-message panels, search panel and filter buttons hidden, so
' other code must reveal them. Dispose releases the designer container before the base form.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmHinSelect
    Inherits System.Windows.Forms.Form

	'検索条件
	Public MintKikiType As Short       '機種選択(0:壁掛,1:天吊,2:グリル)
	Public MintDsize As Short          '寸法
	Public MstrKigou As String         '器具記号
	Public MstrHinban As String        '品番
	Public MintNotch As Short          'ノッチ数
	Public MintNotchType As Short      'ノッチ種類(1：片方,2：両方)
	Public MintSelectNotch As Short    '片方選択(1：左,2：右)
	Public MstrTypeName As String      '種類
	Public MstrColor As String         '色
	Public MintShapeType As Short      '形状種類Id
	Public MstrSymbol As String        '記号
	Public MstrGrillOpt As String      'グリルのオプション
	''' <summary>
	''' MintSetDai is a Short while NumDai holds a Decimal, so copying a value between them needs an
	''' explicit conversion.
	''' </summary>
	Public MintSetDai As Short         '台数設定
	Public MintOpenSw As Short = 0
	Public MintSyoriSw As Short = 0
    Public MintKikiFlg_N As Integer = 0
    Public MintSymbolPasteMode As Integer = 0
    Private mintHinbanRowHeight As Short = 0
    Private mintKikiListPes As Short = 0
    Private mintKikiListPesMain As Short = 0
    Private mintSymbolRow_Main As Short = 0
    Public MintDsize_W As Short         '寸法W
    Public MintDsize_H As Short         '寸法H
    Public mintKensakuSW As Short       '品番検索SW

    ''' <summary>
    ''' Every control field is Nothing until InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' components stays Nothing when no component needs the container, so it is checked first.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs even when disposing is False, so the form's own resources are
        ' released on every path.
        MyBase.Dispose(disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.panMes = New System.Windows.Forms.Panel()
        Me.lblMess = New System.Windows.Forms.Label()
        Me.flexHinban = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.lblDummy = New System.Windows.Forms.Label()
        Me.cmdKensaku = New System.Windows.Forms.Button()
        Me.NumDai = New System.Windows.Forms.NumericUpDown()
        Me.lblDaisu = New System.Windows.Forms.Label()
        Me.cmdKaizyo = New System.Windows.Forms.Button()
        Me.chkSeisanFlg = New System.Windows.Forms.CheckBox()
        Me.chkSeisanFlg2 = New System.Windows.Forms.CheckBox()
        Me.chkKikiListPes = New System.Windows.Forms.CheckBox()
        Me.txtHinban = New System.Windows.Forms.TextBox()
        Me.lblStatic_11 = New System.Windows.Forms.Label()
        Me.panKensaku = New System.Windows.Forms.Panel()
        Me.cmdKaizyoD = New System.Windows.Forms.Button()
        Me.cmdKensakuD = New System.Windows.Forms.Button()
        Me.panMes_PAC = New System.Windows.Forms.Panel()
        Me.lblMess_PAC = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.panMes.SuspendLayout()
        CType(Me.flexHinban, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumDai, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panKensaku.SuspendLayout()
        Me.panMes_PAC.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(602, 272)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 27)
        Me.TableLayoutPanel1.TabIndex = 0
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
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.panMes_PAC)
        Me.Panel1.Controls.Add(Me.panMes)
        Me.Panel1.Controls.Add(Me.flexHinban)
        Me.Panel1.Location = New System.Drawing.Point(24, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(721, 244)
        Me.Panel1.TabIndex = 1
        '
        'panMes
        '
        Me.panMes.BackColor = System.Drawing.Color.LemonChiffon
        Me.panMes.Controls.Add(Me.lblMess)
        Me.panMes.Location = New System.Drawing.Point(267, 95)
        Me.panMes.Name = "panMes"
        Me.panMes.Size = New System.Drawing.Size(203, 62)
        Me.panMes.TabIndex = 379
        Me.panMes.Visible = False
        '
        'lblMess
        '
        Me.lblMess.AutoSize = True
        Me.lblMess.Location = New System.Drawing.Point(18, 14)
        Me.lblMess.Name = "lblMess"
        Me.lblMess.Size = New System.Drawing.Size(110, 24)
        Me.lblMess.TabIndex = 0
        Me.lblMess.Text = "しばらくお待ちください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　　件"
        '
        'flexHinban
        '
        Me.flexHinban.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexHinban.AllowEditing = False
        Me.flexHinban.ColumnInfo = "10,1,0,0,0,80,Columns:"
        Me.flexHinban.Location = New System.Drawing.Point(0, 0)
        Me.flexHinban.Name = "flexHinban"
        Me.flexHinban.Rows.DefaultSize = 16
        Me.flexHinban.Size = New System.Drawing.Size(718, 244)
        Me.flexHinban.TabIndex = 335
        '
        'lblDummy
        '
        Me.lblDummy.AutoSize = True
        Me.lblDummy.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDummy.Location = New System.Drawing.Point(191, 259)
        Me.lblDummy.Name = "lblDummy"
        Me.lblDummy.Size = New System.Drawing.Size(15, 13)
        Me.lblDummy.TabIndex = 334
        Me.lblDummy.Text = "A"
        Me.lblDummy.Visible = False
        '
        'cmdKensaku
        '
        Me.cmdKensaku.ForeColor = System.Drawing.Color.Black
        Me.cmdKensaku.Location = New System.Drawing.Point(34, 275)
        Me.cmdKensaku.Name = "cmdKensaku"
        Me.cmdKensaku.Size = New System.Drawing.Size(87, 23)
        Me.cmdKensaku.TabIndex = 335
        Me.cmdKensaku.Text = "品番絞込み"
        Me.cmdKensaku.UseVisualStyleBackColor = True
        Me.cmdKensaku.Visible = False
        '
        'NumDai
        '
        Me.NumDai.Location = New System.Drawing.Point(300, 288)
        Me.NumDai.Maximum = New Decimal(New Integer() {7, 0, 0, 0})
        Me.NumDai.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumDai.Name = "NumDai"
        Me.NumDai.Size = New System.Drawing.Size(34, 19)
        Me.NumDai.TabIndex = 336
        Me.NumDai.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'lblDaisu
        '
        Me.lblDaisu.AutoSize = True
        Me.lblDaisu.BackColor = System.Drawing.Color.Transparent
        Me.lblDaisu.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDaisu.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDaisu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDaisu.Location = New System.Drawing.Point(233, 289)
        Me.lblDaisu.Name = "lblDaisu"
        Me.lblDaisu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDaisu.Size = New System.Drawing.Size(66, 13)
        Me.lblDaisu.TabIndex = 337
        Me.lblDaisu.Text = "設定台数："
        '
        'cmdKaizyo
        '
        Me.cmdKaizyo.ForeColor = System.Drawing.Color.Black
        Me.cmdKaizyo.Location = New System.Drawing.Point(127, 275)
        Me.cmdKaizyo.Name = "cmdKaizyo"
        Me.cmdKaizyo.Size = New System.Drawing.Size(87, 23)
        Me.cmdKaizyo.TabIndex = 338
        Me.cmdKaizyo.Text = "絞込み解除"
        Me.cmdKaizyo.UseVisualStyleBackColor = True
        Me.cmdKaizyo.Visible = False
        '
        'chkSeisanFlg
        '
        Me.chkSeisanFlg.AutoSize = True
        Me.chkSeisanFlg.BackColor = System.Drawing.SystemColors.Control
        Me.chkSeisanFlg.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSeisanFlg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSeisanFlg.Location = New System.Drawing.Point(358, 265)
        Me.chkSeisanFlg.Name = "chkSeisanFlg"
        Me.chkSeisanFlg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSeisanFlg.Size = New System.Drawing.Size(136, 16)
        Me.chkSeisanFlg.TabIndex = 374
        Me.chkSeisanFlg.TabStop = False
        Me.chkSeisanFlg.Text = "生産終了品を除外する"
        Me.chkSeisanFlg.UseVisualStyleBackColor = False
        '
        'chkSeisanFlg2
        '
        Me.chkSeisanFlg2.AutoSize = True
        Me.chkSeisanFlg2.BackColor = System.Drawing.SystemColors.Control
        Me.chkSeisanFlg2.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkSeisanFlg2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkSeisanFlg2.Location = New System.Drawing.Point(358, 287)
        Me.chkSeisanFlg2.Name = "chkSeisanFlg2"
        Me.chkSeisanFlg2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkSeisanFlg2.Size = New System.Drawing.Size(148, 16)
        Me.chkSeisanFlg2.TabIndex = 375
        Me.chkSeisanFlg2.TabStop = False
        Me.chkSeisanFlg2.Text = "生産終了予定を除外する"
        Me.chkSeisanFlg2.UseVisualStyleBackColor = False
        '
        'chkKikiListPes
        '
        Me.chkKikiListPes.AutoSize = True
        Me.chkKikiListPes.BackColor = System.Drawing.Color.Transparent
        Me.chkKikiListPes.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkKikiListPes.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkKikiListPes.Location = New System.Drawing.Point(246, 265)
        Me.chkKikiListPes.Name = "chkKikiListPes"
        Me.chkKikiListPes.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkKikiListPes.Size = New System.Drawing.Size(103, 16)
        Me.chkKikiListPes.TabIndex = 337
        Me.chkKikiListPes.TabStop = False
        Me.chkKikiListPes.Text = "標準リストに戻す"
        Me.chkKikiListPes.UseVisualStyleBackColor = False
        Me.chkKikiListPes.Visible = False
        '
        'txtHinban
        '
        Me.txtHinban.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtHinban.Location = New System.Drawing.Point(67, 3)
        Me.txtHinban.Name = "txtHinban"
        Me.txtHinban.Size = New System.Drawing.Size(152, 19)
        Me.txtHinban.TabIndex = 376
        Me.txtHinban.Text = "a"
        '
        'lblStatic_11
        '
        Me.lblStatic_11.AutoSize = True
        Me.lblStatic_11.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_11.Location = New System.Drawing.Point(6, 6)
        Me.lblStatic_11.Name = "lblStatic_11"
        Me.lblStatic_11.Size = New System.Drawing.Size(59, 12)
        Me.lblStatic_11.TabIndex = 377
        Me.lblStatic_11.Text = "品番検索："
        Me.lblStatic_11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'panKensaku
        '
        Me.panKensaku.Controls.Add(Me.cmdKaizyoD)
        Me.panKensaku.Controls.Add(Me.cmdKensakuD)
        Me.panKensaku.Controls.Add(Me.lblStatic_11)
        Me.panKensaku.Controls.Add(Me.txtHinban)
        Me.panKensaku.Location = New System.Drawing.Point(0, 258)
        Me.panKensaku.Name = "panKensaku"
        Me.panKensaku.Size = New System.Drawing.Size(230, 52)
        Me.panKensaku.TabIndex = 378
        Me.panKensaku.Visible = False
        '
        'cmdKaizyoD
        '
        Me.cmdKaizyoD.ForeColor = System.Drawing.Color.Black
        Me.cmdKaizyoD.Location = New System.Drawing.Point(159, 25)
        Me.cmdKaizyoD.Name = "cmdKaizyoD"
        Me.cmdKaizyoD.Size = New System.Drawing.Size(60, 23)
        Me.cmdKaizyoD.TabIndex = 379
        Me.cmdKaizyoD.Text = "解除"
        Me.cmdKaizyoD.UseVisualStyleBackColor = True
        '
        'cmdKensakuD
        '
        Me.cmdKensakuD.ForeColor = System.Drawing.Color.Black
        Me.cmdKensakuD.Location = New System.Drawing.Point(87, 25)
        Me.cmdKensakuD.Name = "cmdKensakuD"
        Me.cmdKensakuD.Size = New System.Drawing.Size(60, 23)
        Me.cmdKensakuD.TabIndex = 378
        Me.cmdKensakuD.Text = "検索"
        Me.cmdKensakuD.UseVisualStyleBackColor = True
        '
        'panMes_PAC
        '
        Me.panMes_PAC.BackColor = System.Drawing.Color.LightSkyBlue
        Me.panMes_PAC.Controls.Add(Me.lblMess_PAC)
        Me.panMes_PAC.Location = New System.Drawing.Point(222, 98)
        Me.panMes_PAC.Name = "panMes_PAC"
        Me.panMes_PAC.Size = New System.Drawing.Size(304, 62)
        Me.panMes_PAC.TabIndex = 380
        Me.panMes_PAC.Visible = False
        '
        'lblMess_PAC
        '
        Me.lblMess_PAC.AutoSize = True
        Me.lblMess_PAC.Location = New System.Drawing.Point(18, 14)
        Me.lblMess_PAC.Name = "lblMess_PAC"
        Me.lblMess_PAC.Size = New System.Drawing.Size(110, 24)
        Me.lblMess_PAC.TabIndex = 0
        Me.lblMess_PAC.Text = "しばらくお待ちください。" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　　件"
        '
        'frmHinSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(771, 311)
        Me.Controls.Add(Me.panKensaku)
        Me.Controls.Add(Me.chkKikiListPes)
        Me.Controls.Add(Me.chkSeisanFlg2)
        Me.Controls.Add(Me.chkSeisanFlg)
        Me.Controls.Add(Me.cmdKaizyo)
        Me.Controls.Add(Me.NumDai)
        Me.Controls.Add(Me.lblDaisu)
        Me.Controls.Add(Me.cmdKensaku)
        Me.Controls.Add(Me.lblDummy)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmHinSelect"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "品番決定"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.panMes.ResumeLayout(False)
        Me.panMes.PerformLayout()
        CType(Me.flexHinban, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumDai, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panKensaku.ResumeLayout(False)
        Me.panKensaku.PerformLayout()
        Me.panMes_PAC.ResumeLayout(False)
        Me.panMes_PAC.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    ''' <summary>
    ''' Anchored bottom-right, so the OK and Cancel pair stays in that corner; each button gets half
    ''' the panel's width.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    ''' <summary>
    ''' Cancel_Button carries DialogResult.Cancel, so a click closes the modal dialog with no
    ''' handler; OK_Button has none and must set the result itself.
    ''' </summary>
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' Added to Panel1 after both message panels, so it lies beneath them and a visible message
    ''' panel covers the grid.
    ''' </summary>
    Friend WithEvents flexHinban As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblDummy As System.Windows.Forms.Label
    Friend WithEvents cmdKensaku As System.Windows.Forms.Button
    ''' <summary>
    ''' The designer keeps the value between 1 and 7, starting at 1, so it is never zero and fits in
    ''' a Short.
    ''' </summary>
    Friend WithEvents NumDai As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' Public, unlike the other controls, so code outside this assembly can also change this label.
    ''' </summary>
    Public WithEvents lblDaisu As System.Windows.Forms.Label
    Friend WithEvents cmdKaizyo As System.Windows.Forms.Button

End Class
