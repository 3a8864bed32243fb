<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFax
#Region "Windows フォーム デザイナーで生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()

		'この呼び出しは Windows フォーム デザイナーで必要です。
		InitializeComponent()
		Form_Initialize_Renamed()
	End Sub
	'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Windows フォーム デザイナーで必要です。
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents optAlign_2 As System.Windows.Forms.RadioButton
	Public WithEvents optAlign_1 As System.Windows.Forms.RadioButton
	Public WithEvents optAlign_0 As System.Windows.Forms.RadioButton
	Public WithEvents txtBikou_5 As System.Windows.Forms.TextBox
	Public WithEvents txtBikou_4 As System.Windows.Forms.TextBox
	Public WithEvents txtBikou_3 As System.Windows.Forms.TextBox
	Public WithEvents txtBikou_0 As System.Windows.Forms.TextBox
	Public WithEvents txtBikou_1 As System.Windows.Forms.TextBox
	Public WithEvents txtBikou_2 As System.Windows.Forms.TextBox
	Public WithEvents cmdAddB_1 As System.Windows.Forms.Button
	Public WithEvents cmdAddB_0 As System.Windows.Forms.Button
	Public WithEvents fraBikou As System.Windows.Forms.GroupBox
	Public WithEvents cmdAdd_0 As System.Windows.Forms.Button
    Public WithEvents cmdAdd_1 As System.Windows.Forms.Button
	Public WithEvents txtAite_2 As System.Windows.Forms.TextBox
    Public WithEvents txtAite_1 As System.Windows.Forms.TextBox
	Public WithEvents txtAite_0 As System.Windows.Forms.TextBox
	Public WithEvents lblStatic2_5 As System.Windows.Forms.Label
	Public WithEvents lblStatic2_4 As System.Windows.Forms.Label
	Public WithEvents lblStatic2_3 As System.Windows.Forms.Label
	Public WithEvents fraAite As System.Windows.Forms.GroupBox
	Public WithEvents cmdPrint_1 As System.Windows.Forms.Button
	Public WithEvents cmdPrint_0 As System.Windows.Forms.Button
	Public WithEvents cmdEdit As System.Windows.Forms.Button
    Public WithEvents cmdAite_2 As System.Windows.Forms.Button
	Public WithEvents cmdAite_1 As System.Windows.Forms.Button
	Public WithEvents cmdAite_0 As System.Windows.Forms.Button
    Public WithEvents txtCnt As System.Windows.Forms.TextBox
	Public WithEvents cmdCancel As System.Windows.Forms.Button
    Public WithEvents lsvAite As System.Windows.Forms.ListView
	Public WithEvents optSyurui_1 As System.Windows.Forms.RadioButton
    Public WithEvents optSyurui_0 As System.Windows.Forms.RadioButton
    Public WithEvents fraSyu As System.Windows.Forms.GroupBox
    Public WithEvents lblStatic2_1 As System.Windows.Forms.Label
    Public WithEvents lblStatic2_0 As System.Windows.Forms.Label
    Friend WithEvents lblDummy As System.Windows.Forms.Label
    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.fraBikou = New System.Windows.Forms.GroupBox
        Me.optAlign_2 = New System.Windows.Forms.RadioButton
        Me.optAlign_1 = New System.Windows.Forms.RadioButton
        Me.optAlign_0 = New System.Windows.Forms.RadioButton
        Me.txtBikou_5 = New System.Windows.Forms.TextBox
        Me.txtBikou_4 = New System.Windows.Forms.TextBox
        Me.txtBikou_3 = New System.Windows.Forms.TextBox
        Me.txtBikou_0 = New System.Windows.Forms.TextBox
        Me.txtBikou_1 = New System.Windows.Forms.TextBox
        Me.txtBikou_2 = New System.Windows.Forms.TextBox
        Me.cmdAddB_1 = New System.Windows.Forms.Button
        Me.cmdAddB_0 = New System.Windows.Forms.Button
        Me.fraAite = New System.Windows.Forms.GroupBox
        Me.cmdAdd_0 = New System.Windows.Forms.Button
        Me.cmdAdd_1 = New System.Windows.Forms.Button
        Me.txtAite_2 = New System.Windows.Forms.TextBox
        Me.txtAite_1 = New System.Windows.Forms.TextBox
        Me.txtAite_0 = New System.Windows.Forms.TextBox
        Me.lblStatic2_5 = New System.Windows.Forms.Label
        Me.lblStatic2_4 = New System.Windows.Forms.Label
        Me.lblStatic2_3 = New System.Windows.Forms.Label
        Me.cmdPrint_1 = New System.Windows.Forms.Button
        Me.cmdPrint_0 = New System.Windows.Forms.Button
        Me.cmdEdit = New System.Windows.Forms.Button
        Me.cmdAite_2 = New System.Windows.Forms.Button
        Me.cmdAite_1 = New System.Windows.Forms.Button
        Me.cmdAite_0 = New System.Windows.Forms.Button
        Me.txtCnt = New System.Windows.Forms.TextBox
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.lsvAite = New System.Windows.Forms.ListView
        Me.fraSyu = New System.Windows.Forms.GroupBox
        Me.optSyurui_1 = New System.Windows.Forms.RadioButton
        Me.optSyurui_0 = New System.Windows.Forms.RadioButton
        Me.lblStatic2_1 = New System.Windows.Forms.Label
        Me.lblStatic2_0 = New System.Windows.Forms.Label
        Me.lblDummy = New System.Windows.Forms.Label
        Me.fraBikou.SuspendLayout()
        Me.fraAite.SuspendLayout()
        Me.fraSyu.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraBikou
        '
        Me.fraBikou.BackColor = System.Drawing.Color.Transparent
        Me.fraBikou.Controls.Add(Me.optAlign_2)
        Me.fraBikou.Controls.Add(Me.optAlign_1)
        Me.fraBikou.Controls.Add(Me.optAlign_0)
        Me.fraBikou.Controls.Add(Me.txtBikou_5)
        Me.fraBikou.Controls.Add(Me.txtBikou_4)
        Me.fraBikou.Controls.Add(Me.txtBikou_3)
        Me.fraBikou.Controls.Add(Me.txtBikou_0)
        Me.fraBikou.Controls.Add(Me.txtBikou_1)
        Me.fraBikou.Controls.Add(Me.txtBikou_2)
        Me.fraBikou.Controls.Add(Me.cmdAddB_1)
        Me.fraBikou.Controls.Add(Me.cmdAddB_0)
        Me.fraBikou.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.fraBikou.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraBikou.Location = New System.Drawing.Point(27, 210)
        Me.fraBikou.Name = "fraBikou"
        Me.fraBikou.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraBikou.Size = New System.Drawing.Size(564, 234)
        Me.fraBikou.TabIndex = 23
        Me.fraBikou.TabStop = False
        Me.fraBikou.Text = "詳細編集"
        '
        'optAlign_2
        '
        Me.optAlign_2.BackColor = System.Drawing.Color.Transparent
        Me.optAlign_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAlign_2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optAlign_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAlign_2.Location = New System.Drawing.Point(472, 16)
        Me.optAlign_2.Name = "optAlign_2"
        Me.optAlign_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAlign_2.Size = New System.Drawing.Size(65, 25)
        Me.optAlign_2.TabIndex = 34
        Me.optAlign_2.TabStop = True
        Me.optAlign_2.Text = "右揃え"
        Me.optAlign_2.UseVisualStyleBackColor = False
        '
        'optAlign_1
        '
        Me.optAlign_1.BackColor = System.Drawing.Color.Transparent
        Me.optAlign_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAlign_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optAlign_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAlign_1.Location = New System.Drawing.Point(392, 16)
        Me.optAlign_1.Name = "optAlign_1"
        Me.optAlign_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAlign_1.Size = New System.Drawing.Size(74, 25)
        Me.optAlign_1.TabIndex = 33
        Me.optAlign_1.TabStop = True
        Me.optAlign_1.Text = "中央揃え"
        Me.optAlign_1.UseVisualStyleBackColor = False
        '
        'optAlign_0
        '
        Me.optAlign_0.BackColor = System.Drawing.Color.Transparent
        Me.optAlign_0.Checked = True
        Me.optAlign_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAlign_0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optAlign_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAlign_0.Location = New System.Drawing.Point(320, 16)
        Me.optAlign_0.Name = "optAlign_0"
        Me.optAlign_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAlign_0.Size = New System.Drawing.Size(65, 25)
        Me.optAlign_0.TabIndex = 32
        Me.optAlign_0.TabStop = True
        Me.optAlign_0.Text = "左揃え"
        Me.optAlign_0.UseVisualStyleBackColor = False
        '
        'txtBikou_5
        '
        Me.txtBikou_5.AcceptsReturn = True
        Me.txtBikou_5.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBikou_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_5.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtBikou_5.Location = New System.Drawing.Point(14, 167)
        Me.txtBikou_5.MaxLength = 0
        Me.txtBikou_5.Name = "txtBikou_5"
        Me.txtBikou_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_5.Size = New System.Drawing.Size(534, 22)
        Me.txtBikou_5.TabIndex = 29
        '
        'txtBikou_4
        '
        Me.txtBikou_4.AcceptsReturn = True
        Me.txtBikou_4.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBikou_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_4.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtBikou_4.Location = New System.Drawing.Point(14, 144)
        Me.txtBikou_4.MaxLength = 0
        Me.txtBikou_4.Name = "txtBikou_4"
        Me.txtBikou_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_4.Size = New System.Drawing.Size(534, 22)
        Me.txtBikou_4.TabIndex = 28
        '
        'txtBikou_3
        '
        Me.txtBikou_3.AcceptsReturn = True
        Me.txtBikou_3.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBikou_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_3.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtBikou_3.Location = New System.Drawing.Point(14, 120)
        Me.txtBikou_3.MaxLength = 0
        Me.txtBikou_3.Name = "txtBikou_3"
        Me.txtBikou_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_3.Size = New System.Drawing.Size(534, 22)
        Me.txtBikou_3.TabIndex = 27
        '
        'txtBikou_0
        '
        Me.txtBikou_0.AcceptsReturn = True
        Me.txtBikou_0.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBikou_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_0.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtBikou_0.Location = New System.Drawing.Point(14, 48)
        Me.txtBikou_0.MaxLength = 0
        Me.txtBikou_0.Name = "txtBikou_0"
        Me.txtBikou_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_0.Size = New System.Drawing.Size(534, 22)
        Me.txtBikou_0.TabIndex = 24
        '
        'txtBikou_1
        '
        Me.txtBikou_1.AcceptsReturn = True
        Me.txtBikou_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBikou_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtBikou_1.Location = New System.Drawing.Point(14, 74)
        Me.txtBikou_1.MaxLength = 0
        Me.txtBikou_1.Name = "txtBikou_1"
        Me.txtBikou_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_1.Size = New System.Drawing.Size(534, 22)
        Me.txtBikou_1.TabIndex = 25
        '
        'txtBikou_2
        '
        Me.txtBikou_2.AcceptsReturn = True
        Me.txtBikou_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtBikou_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBikou_2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtBikou_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBikou_2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtBikou_2.Location = New System.Drawing.Point(14, 97)
        Me.txtBikou_2.MaxLength = 0
        Me.txtBikou_2.Name = "txtBikou_2"
        Me.txtBikou_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBikou_2.Size = New System.Drawing.Size(534, 22)
        Me.txtBikou_2.TabIndex = 26
        '
        'cmdAddB_1
        '
        Me.cmdAddB_1.AutoSize = True
        Me.cmdAddB_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdAddB_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddB_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdAddB_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddB_1.Location = New System.Drawing.Point(480, 192)
        Me.cmdAddB_1.Name = "cmdAddB_1"
        Me.cmdAddB_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddB_1.Size = New System.Drawing.Size(62, 25)
        Me.cmdAddB_1.TabIndex = 31
        Me.cmdAddB_1.Text = "ｷｬﾝｾﾙ"
        Me.cmdAddB_1.UseVisualStyleBackColor = False
        '
        'cmdAddB_0
        '
        Me.cmdAddB_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdAddB_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAddB_0.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdAddB_0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdAddB_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAddB_0.Location = New System.Drawing.Point(408, 192)
        Me.cmdAddB_0.Name = "cmdAddB_0"
        Me.cmdAddB_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAddB_0.Size = New System.Drawing.Size(54, 25)
        Me.cmdAddB_0.TabIndex = 30
        Me.cmdAddB_0.Text = "ＯＫ"
        Me.cmdAddB_0.UseVisualStyleBackColor = False
        '
        'fraAite
        '
        Me.fraAite.BackColor = System.Drawing.Color.Transparent
        Me.fraAite.Controls.Add(Me.cmdAdd_0)
        Me.fraAite.Controls.Add(Me.cmdAdd_1)
        Me.fraAite.Controls.Add(Me.txtAite_2)
        Me.fraAite.Controls.Add(Me.txtAite_1)
        Me.fraAite.Controls.Add(Me.txtAite_0)
        Me.fraAite.Controls.Add(Me.lblStatic2_5)
        Me.fraAite.Controls.Add(Me.lblStatic2_4)
        Me.fraAite.Controls.Add(Me.lblStatic2_3)
        Me.fraAite.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.fraAite.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraAite.Location = New System.Drawing.Point(8, 216)
        Me.fraAite.Name = "fraAite"
        Me.fraAite.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraAite.Size = New System.Drawing.Size(553, 234)
        Me.fraAite.TabIndex = 14
        Me.fraAite.TabStop = False
        Me.fraAite.Text = "送信先追加"
        '
        'cmdAdd_0
        '
        Me.cmdAdd_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdAdd_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdd_0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdAdd_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAdd_0.Location = New System.Drawing.Point(408, 120)
        Me.cmdAdd_0.Name = "cmdAdd_0"
        Me.cmdAdd_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAdd_0.Size = New System.Drawing.Size(54, 25)
        Me.cmdAdd_0.TabIndex = 22
        Me.cmdAdd_0.Text = "ＯＫ"
        Me.cmdAdd_0.UseVisualStyleBackColor = False
        '
        'cmdAdd_1
        '
        Me.cmdAdd_1.AutoSize = True
        Me.cmdAdd_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdAdd_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdd_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdAdd_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAdd_1.Location = New System.Drawing.Point(480, 120)
        Me.cmdAdd_1.Name = "cmdAdd_1"
        Me.cmdAdd_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAdd_1.Size = New System.Drawing.Size(62, 25)
        Me.cmdAdd_1.TabIndex = 21
        Me.cmdAdd_1.Text = "ｷｬﾝｾﾙ"
        Me.cmdAdd_1.UseVisualStyleBackColor = False
        '
        'txtAite_2
        '
        Me.txtAite_2.AcceptsReturn = True
        Me.txtAite_2.BackColor = System.Drawing.SystemColors.Window
        Me.txtAite_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAite_2.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtAite_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAite_2.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtAite_2.Location = New System.Drawing.Point(94, 96)
        Me.txtAite_2.MaxLength = 0
        Me.txtAite_2.Name = "txtAite_2"
        Me.txtAite_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAite_2.Size = New System.Drawing.Size(113, 22)
        Me.txtAite_2.TabIndex = 20
        '
        'txtAite_1
        '
        Me.txtAite_1.AcceptsReturn = True
        Me.txtAite_1.BackColor = System.Drawing.SystemColors.Window
        Me.txtAite_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAite_1.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtAite_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAite_1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtAite_1.Location = New System.Drawing.Point(94, 64)
        Me.txtAite_1.MaxLength = 0
        Me.txtAite_1.Name = "txtAite_1"
        Me.txtAite_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAite_1.Size = New System.Drawing.Size(113, 22)
        Me.txtAite_1.TabIndex = 19
        '
        'txtAite_0
        '
        Me.txtAite_0.AcceptsReturn = True
        Me.txtAite_0.BackColor = System.Drawing.SystemColors.Window
        Me.txtAite_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAite_0.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtAite_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAite_0.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtAite_0.Location = New System.Drawing.Point(94, 32)
        Me.txtAite_0.MaxLength = 0
        Me.txtAite_0.Name = "txtAite_0"
        Me.txtAite_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAite_0.Size = New System.Drawing.Size(321, 22)
        Me.txtAite_0.TabIndex = 18
        '
        'lblStatic2_5
        '
        Me.lblStatic2_5.AutoSize = True
        Me.lblStatic2_5.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic2_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic2_5.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic2_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic2_5.Location = New System.Drawing.Point(16, 96)
        Me.lblStatic2_5.Name = "lblStatic2_5"
        Me.lblStatic2_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic2_5.Size = New System.Drawing.Size(71, 15)
        Me.lblStatic2_5.TabIndex = 17
        Me.lblStatic2_5.Text = "FAX番号："
        '
        'lblStatic2_4
        '
        Me.lblStatic2_4.AutoSize = True
        Me.lblStatic2_4.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic2_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic2_4.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic2_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic2_4.Location = New System.Drawing.Point(16, 64)
        Me.lblStatic2_4.Name = "lblStatic2_4"
        Me.lblStatic2_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic2_4.Size = New System.Drawing.Size(75, 15)
        Me.lblStatic2_4.TabIndex = 16
        Me.lblStatic2_4.Text = "担当者名："
        '
        'lblStatic2_3
        '
        Me.lblStatic2_3.AutoSize = True
        Me.lblStatic2_3.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic2_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic2_3.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic2_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic2_3.Location = New System.Drawing.Point(16, 32)
        Me.lblStatic2_3.Name = "lblStatic2_3"
        Me.lblStatic2_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic2_3.Size = New System.Drawing.Size(60, 15)
        Me.lblStatic2_3.TabIndex = 15
        Me.lblStatic2_3.Text = "会社名："
        '
        'cmdPrint_1
        '
        Me.cmdPrint_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdPrint_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint_1.Location = New System.Drawing.Point(307, 168)
        Me.cmdPrint_1.Name = "cmdPrint_1"
        Me.cmdPrint_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint_1.Size = New System.Drawing.Size(80, 25)
        Me.cmdPrint_1.TabIndex = 2
        Me.cmdPrint_1.Text = "印刷"
        Me.cmdPrint_1.UseVisualStyleBackColor = False
        '
        'cmdPrint_0
        '
        Me.cmdPrint_0.AutoSize = True
        Me.cmdPrint_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdPrint_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint_0.Location = New System.Drawing.Point(208, 168)
        Me.cmdPrint_0.Name = "cmdPrint_0"
        Me.cmdPrint_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint_0.Size = New System.Drawing.Size(85, 25)
        Me.cmdPrint_0.TabIndex = 1
        Me.cmdPrint_0.Text = "印刷ﾌﾟﾚﾋﾞｭｰ"
        Me.cmdPrint_0.UseVisualStyleBackColor = False
        '
        'cmdEdit
        '
        Me.cmdEdit.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEdit.Location = New System.Drawing.Point(16, 168)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEdit.Size = New System.Drawing.Size(120, 25)
        Me.cmdEdit.TabIndex = 5
        Me.cmdEdit.Text = "詳細追加・編集"
        Me.cmdEdit.UseVisualStyleBackColor = False
        '
        'cmdAite_2
        '
        Me.cmdAite_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdAite_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAite_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAite_2.Location = New System.Drawing.Point(408, 32)
        Me.cmdAite_2.Name = "cmdAite_2"
        Me.cmdAite_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAite_2.Size = New System.Drawing.Size(80, 25)
        Me.cmdAite_2.TabIndex = 6
        Me.cmdAite_2.Text = "送信先削除"
        Me.cmdAite_2.UseVisualStyleBackColor = False
        '
        'cmdAite_1
        '
        Me.cmdAite_1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdAite_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAite_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAite_1.Location = New System.Drawing.Point(307, 32)
        Me.cmdAite_1.Name = "cmdAite_1"
        Me.cmdAite_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAite_1.Size = New System.Drawing.Size(80, 25)
        Me.cmdAite_1.TabIndex = 4
        Me.cmdAite_1.Text = "送信先編集"
        Me.cmdAite_1.UseVisualStyleBackColor = False
        '
        'cmdAite_0
        '
        Me.cmdAite_0.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdAite_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAite_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAite_0.Location = New System.Drawing.Point(208, 32)
        Me.cmdAite_0.Name = "cmdAite_0"
        Me.cmdAite_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAite_0.Size = New System.Drawing.Size(80, 25)
        Me.cmdAite_0.TabIndex = 3
        Me.cmdAite_0.Text = "送信先追加"
        Me.cmdAite_0.UseVisualStyleBackColor = False
        '
        'txtCnt
        '
        Me.txtCnt.AcceptsReturn = True
        Me.txtCnt.BackColor = System.Drawing.SystemColors.Window
        Me.txtCnt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtCnt.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCnt.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.txtCnt.Location = New System.Drawing.Point(80, 20)
        Me.txtCnt.MaxLength = 0
        Me.txtCnt.Name = "txtCnt"
        Me.txtCnt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCnt.Size = New System.Drawing.Size(25, 20)
        Me.txtCnt.TabIndex = 0
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(448, 168)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(100, 25)
        Me.cmdCancel.TabIndex = 7
        Me.cmdCancel.Text = "保存して閉じる"
        Me.cmdCancel.UseVisualStyleBackColor = False
        '
        'lsvAite
        '
        Me.lsvAite.BackColor = System.Drawing.SystemColors.Window
        Me.lsvAite.CheckBoxes = True
        Me.lsvAite.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lsvAite.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lsvAite.FullRowSelect = True
        Me.lsvAite.LabelEdit = True
        Me.lsvAite.Location = New System.Drawing.Point(168, 64)
        Me.lsvAite.Name = "lsvAite"
        Me.lsvAite.Size = New System.Drawing.Size(361, 89)
        Me.lsvAite.TabIndex = 13
        Me.lsvAite.UseCompatibleStateImageBehavior = False
        '
        'fraSyu
        '
        Me.fraSyu.BackColor = System.Drawing.Color.Transparent
        Me.fraSyu.Controls.Add(Me.optSyurui_1)
        Me.fraSyu.Controls.Add(Me.optSyurui_0)
        Me.fraSyu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraSyu.Location = New System.Drawing.Point(16, 56)
        Me.fraSyu.Name = "fraSyu"
        Me.fraSyu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraSyu.Size = New System.Drawing.Size(121, 73)
        Me.fraSyu.TabIndex = 10
        Me.fraSyu.TabStop = False
        Me.fraSyu.Text = "種類"
        '
        'optSyurui_1
        '
        Me.optSyurui_1.BackColor = System.Drawing.Color.Transparent
        Me.optSyurui_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSyurui_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSyurui_1.Location = New System.Drawing.Point(16, 40)
        Me.optSyurui_1.Name = "optSyurui_1"
        Me.optSyurui_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSyurui_1.Size = New System.Drawing.Size(89, 17)
        Me.optSyurui_1.TabIndex = 12
        Me.optSyurui_1.TabStop = True
        Me.optSyurui_1.Text = "ＦＡＸ送信表"
        Me.optSyurui_1.UseVisualStyleBackColor = False
        Me.optSyurui_1.Visible = False
        '
        'optSyurui_0
        '
        Me.optSyurui_0.BackColor = System.Drawing.Color.Transparent
        Me.optSyurui_0.Checked = True
        Me.optSyurui_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optSyurui_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optSyurui_0.Location = New System.Drawing.Point(16, 16)
        Me.optSyurui_0.Name = "optSyurui_0"
        Me.optSyurui_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optSyurui_0.Size = New System.Drawing.Size(89, 17)
        Me.optSyurui_0.TabIndex = 11
        Me.optSyurui_0.TabStop = True
        Me.optSyurui_0.Text = "ＦＡＸ送信表"
        Me.optSyurui_0.UseVisualStyleBackColor = False
        '
        'lblStatic2_1
        '
        Me.lblStatic2_1.AutoSize = True
        Me.lblStatic2_1.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic2_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic2_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic2_1.Location = New System.Drawing.Point(120, 24)
        Me.lblStatic2_1.Name = "lblStatic2_1"
        Me.lblStatic2_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic2_1.Size = New System.Drawing.Size(20, 13)
        Me.lblStatic2_1.TabIndex = 9
        Me.lblStatic2_1.Text = "枚"
        '
        'lblStatic2_0
        '
        Me.lblStatic2_0.AutoSize = True
        Me.lblStatic2_0.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic2_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic2_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic2_0.Location = New System.Drawing.Point(16, 24)
        Me.lblStatic2_0.Name = "lblStatic2_0"
        Me.lblStatic2_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic2_0.Size = New System.Drawing.Size(66, 13)
        Me.lblStatic2_0.TabIndex = 8
        Me.lblStatic2_0.Text = "送信枚数："
        '
        'lblDummy
        '
        Me.lblDummy.AutoSize = True
        Me.lblDummy.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDummy.Location = New System.Drawing.Point(549, 116)
        Me.lblDummy.Name = "lblDummy"
        Me.lblDummy.Size = New System.Drawing.Size(15, 13)
        Me.lblDummy.TabIndex = 331
        Me.lblDummy.Text = "A"
        Me.lblDummy.Visible = False
        '
        'frmFax
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.BackgroundImage = My.Resources.Resources.BackBaigeLight
        Me.CancelButton = Me.cmdAddB_0
        Me.ClientSize = New System.Drawing.Size(592, 471)
        Me.Controls.Add(Me.fraBikou)
        Me.Controls.Add(Me.fraAite)
        Me.Controls.Add(Me.lblDummy)
        Me.Controls.Add(Me.cmdPrint_1)
        Me.Controls.Add(Me.cmdPrint_0)
        Me.Controls.Add(Me.cmdEdit)
        Me.Controls.Add(Me.cmdAite_2)
        Me.Controls.Add(Me.cmdAite_1)
        Me.Controls.Add(Me.cmdAite_0)
        Me.Controls.Add(Me.txtCnt)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.lsvAite)
        Me.Controls.Add(Me.fraSyu)
        Me.Controls.Add(Me.lblStatic2_1)
        Me.Controls.Add(Me.lblStatic2_0)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Location = New System.Drawing.Point(20, 23)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFax"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "送信表印刷"
        Me.fraBikou.ResumeLayout(False)
        Me.fraBikou.PerformLayout()
        Me.fraAite.ResumeLayout(False)
        Me.fraAite.PerformLayout()
        Me.fraSyu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region 
End Class
