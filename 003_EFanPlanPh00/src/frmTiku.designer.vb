<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTiku
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    Public WithEvents cmdOK_8 As System.Windows.Forms.Button
    Public WithEvents cmdOK_6 As System.Windows.Forms.Button
    Public WithEvents cmdOK_7 As System.Windows.Forms.Button
    Public WithEvents lblStatic_10 As System.Windows.Forms.Label
    Public WithEvents lblStatic_8 As System.Windows.Forms.Label
    Public WithEvents lblSelect_5 As System.Windows.Forms.Label
    Public WithEvents lblSelect_4 As System.Windows.Forms.Label
    Public WithEvents lblSelect_3 As System.Windows.Forms.Label
    Public WithEvents lblStatic_7 As System.Windows.Forms.Label
    Public WithEvents lblStatic_6 As System.Windows.Forms.Label
    Public WithEvents lblStatic_5 As System.Windows.Forms.Label
    Public WithEvents fraTiku_3 As System.Windows.Forms.GroupBox
    Public WithEvents cmdKana1_0 As System.Windows.Forms.Button
    Public WithEvents cmdKana1_1 As System.Windows.Forms.Button
    Public WithEvents cmdKana1_2 As System.Windows.Forms.Button
    Public WithEvents cmdKana1_3 As System.Windows.Forms.Button
    Public WithEvents cmdKana1_4 As System.Windows.Forms.Button
    Public WithEvents cmdKana1_5 As System.Windows.Forms.Button
    Public WithEvents cmdKana1_6 As System.Windows.Forms.Button
    Public WithEvents cmdKana1_7 As System.Windows.Forms.Button
    Public WithEvents cmdKana1_8 As System.Windows.Forms.Button
    Public WithEvents cmdKana1_9 As System.Windows.Forms.Button
    Public WithEvents cmdOK_5 As System.Windows.Forms.Button
    Public WithEvents cmdOK_4 As System.Windows.Forms.Button
    Public WithEvents lstArea_1 As System.Windows.Forms.ListBox
    Public WithEvents fraTiku_2 As System.Windows.Forms.GroupBox
    Public WithEvents cmdKana0_9 As System.Windows.Forms.Button
    Public WithEvents cmdKana0_8 As System.Windows.Forms.Button
    Public WithEvents cmdKana0_7 As System.Windows.Forms.Button
    Public WithEvents cmdKana0_6 As System.Windows.Forms.Button
    Public WithEvents cmdKana0_5 As System.Windows.Forms.Button
    Public WithEvents cmdKana0_4 As System.Windows.Forms.Button
    Public WithEvents cmdKana0_3 As System.Windows.Forms.Button
    Public WithEvents cmdKana0_2 As System.Windows.Forms.Button
    Public WithEvents cmdKana0_1 As System.Windows.Forms.Button
    Public WithEvents cmdKana0_0 As System.Windows.Forms.Button
    Public WithEvents lstArea_0 As System.Windows.Forms.ListBox
    Public WithEvents cmdOK_3 As System.Windows.Forms.Button
    Public WithEvents cmdOK_2 As System.Windows.Forms.Button
    Public WithEvents fraTiku_1 As System.Windows.Forms.GroupBox
    Public WithEvents cmdOK_0 As System.Windows.Forms.Button
    Public WithEvents cmdOK_1 As System.Windows.Forms.Button
    Public WithEvents cmdArea_2 As System.Windows.Forms.Button
    Public WithEvents cmdArea_1 As System.Windows.Forms.Button
    Public WithEvents cmdArea_0 As System.Windows.Forms.Button
    Public WithEvents lblStatic_1 As System.Windows.Forms.Label
    Public WithEvents lblStatic_0 As System.Windows.Forms.Label
    Public WithEvents fraTiku_0 As System.Windows.Forms.GroupBox
    Public WithEvents Picture1 As System.Windows.Forms.PictureBox
    Public WithEvents lblMsg As System.Windows.Forms.Label
    Public WithEvents lblSelect_2 As System.Windows.Forms.Label
    Public WithEvents lblStatic_4 As System.Windows.Forms.Label
    Public WithEvents lblSelect_1 As System.Windows.Forms.Label
    Public WithEvents lblStatic_3 As System.Windows.Forms.Label
    Public WithEvents lblSelect_0 As System.Windows.Forms.Label
    Public WithEvents lblStatic_2 As System.Windows.Forms.Label

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTiku))
        Me.fraTiku_3 = New System.Windows.Forms.GroupBox
        Me.cmdOK_8 = New System.Windows.Forms.Button
        Me.cmdOK_6 = New System.Windows.Forms.Button
        Me.cmdOK_7 = New System.Windows.Forms.Button
        Me.lblStatic_10 = New System.Windows.Forms.Label
        Me.lblStatic_8 = New System.Windows.Forms.Label
        Me.lblSelect_5 = New System.Windows.Forms.Label
        Me.lblSelect_4 = New System.Windows.Forms.Label
        Me.lblSelect_3 = New System.Windows.Forms.Label
        Me.lblStatic_7 = New System.Windows.Forms.Label
        Me.lblStatic_6 = New System.Windows.Forms.Label
        Me.lblStatic_5 = New System.Windows.Forms.Label
        Me.fraTiku_2 = New System.Windows.Forms.GroupBox
        Me.cmdKana1_0 = New System.Windows.Forms.Button
        Me.cmdKana1_1 = New System.Windows.Forms.Button
        Me.cmdKana1_2 = New System.Windows.Forms.Button
        Me.cmdKana1_3 = New System.Windows.Forms.Button
        Me.cmdKana1_4 = New System.Windows.Forms.Button
        Me.cmdKana1_5 = New System.Windows.Forms.Button
        Me.cmdKana1_6 = New System.Windows.Forms.Button
        Me.cmdKana1_7 = New System.Windows.Forms.Button
        Me.cmdKana1_8 = New System.Windows.Forms.Button
        Me.cmdKana1_9 = New System.Windows.Forms.Button
        Me.cmdOK_5 = New System.Windows.Forms.Button
        Me.cmdOK_4 = New System.Windows.Forms.Button
        Me.lstArea_1 = New System.Windows.Forms.ListBox
        Me.fraTiku_1 = New System.Windows.Forms.GroupBox
        Me.lstArea_1_itemData = New System.Windows.Forms.ListBox
        Me.lstArea_0_itemData = New System.Windows.Forms.ListBox
        Me.cmdKana0_9 = New System.Windows.Forms.Button
        Me.cmdKana0_8 = New System.Windows.Forms.Button
        Me.cmdKana0_7 = New System.Windows.Forms.Button
        Me.cmdKana0_6 = New System.Windows.Forms.Button
        Me.cmdKana0_5 = New System.Windows.Forms.Button
        Me.cmdKana0_4 = New System.Windows.Forms.Button
        Me.cmdKana0_3 = New System.Windows.Forms.Button
        Me.cmdKana0_2 = New System.Windows.Forms.Button
        Me.cmdKana0_1 = New System.Windows.Forms.Button
        Me.cmdKana0_0 = New System.Windows.Forms.Button
        Me.lstArea_0 = New System.Windows.Forms.ListBox
        Me.cmdOK_3 = New System.Windows.Forms.Button
        Me.cmdOK_2 = New System.Windows.Forms.Button
        Me.fraTiku_0 = New System.Windows.Forms.GroupBox
        Me.cmdOK_0 = New System.Windows.Forms.Button
        Me.cmdOK_1 = New System.Windows.Forms.Button
        Me.cmdArea_2 = New System.Windows.Forms.Button
        Me.cmdArea_1 = New System.Windows.Forms.Button
        Me.cmdArea_0 = New System.Windows.Forms.Button
        Me.lblStatic_1 = New System.Windows.Forms.Label
        Me.lblStatic_0 = New System.Windows.Forms.Label
        Me.Picture1 = New System.Windows.Forms.PictureBox
        Me.lblMsg = New System.Windows.Forms.Label
        Me.lblSelect_2 = New System.Windows.Forms.Label
        Me.lblStatic_4 = New System.Windows.Forms.Label
        Me.lblSelect_1 = New System.Windows.Forms.Label
        Me.lblStatic_3 = New System.Windows.Forms.Label
        Me.lblSelect_0 = New System.Windows.Forms.Label
        Me.lblStatic_2 = New System.Windows.Forms.Label
        Me.fraTiku_3.SuspendLayout()
        Me.fraTiku_2.SuspendLayout()
        Me.fraTiku_1.SuspendLayout()
        Me.fraTiku_0.SuspendLayout()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fraTiku_3
        '
        Me.fraTiku_3.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
        Me.fraTiku_3.Controls.Add(Me.cmdOK_8)
        Me.fraTiku_3.Controls.Add(Me.cmdOK_6)
        Me.fraTiku_3.Controls.Add(Me.cmdOK_7)
        Me.fraTiku_3.Controls.Add(Me.lblStatic_10)
        Me.fraTiku_3.Controls.Add(Me.lblStatic_8)
        Me.fraTiku_3.Controls.Add(Me.lblSelect_5)
        Me.fraTiku_3.Controls.Add(Me.lblSelect_4)
        Me.fraTiku_3.Controls.Add(Me.lblSelect_3)
        Me.fraTiku_3.Controls.Add(Me.lblStatic_7)
        Me.fraTiku_3.Controls.Add(Me.lblStatic_6)
        Me.fraTiku_3.Controls.Add(Me.lblStatic_5)
        Me.fraTiku_3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.fraTiku_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraTiku_3.Location = New System.Drawing.Point(3, 70)
        Me.fraTiku_3.Name = "fraTiku_3"
        Me.fraTiku_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraTiku_3.Size = New System.Drawing.Size(686, 237)
        Me.fraTiku_3.TabIndex = 23
        Me.fraTiku_3.TabStop = False
        Me.fraTiku_3.Text = "【確　認】"
        '
        'cmdOK_8
        '
        Me.cmdOK_8.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.cmdOK_8.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK_8.Location = New System.Drawing.Point(482, 197)
        Me.cmdOK_8.Name = "cmdOK_8"
        Me.cmdOK_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK_8.Size = New System.Drawing.Size(162, 33)
        Me.cmdOK_8.TabIndex = 26
        Me.cmdOK_8.Text = "ｷｬﾝｾﾙして物件入力へ"
        Me.cmdOK_8.UseVisualStyleBackColor = False
        '
        'cmdOK_6
        '
        Me.cmdOK_6.AutoSize = True
        Me.cmdOK_6.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.cmdOK_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK_6.Location = New System.Drawing.Point(22, 197)
        Me.cmdOK_6.Name = "cmdOK_6"
        Me.cmdOK_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK_6.Size = New System.Drawing.Size(135, 33)
        Me.cmdOK_6.TabIndex = 25
        Me.cmdOK_6.Text = "市町村選択へ戻る"
        Me.cmdOK_6.UseVisualStyleBackColor = False
        '
        'cmdOK_7
        '
        Me.cmdOK_7.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.cmdOK_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK_7.Location = New System.Drawing.Point(482, 158)
        Me.cmdOK_7.Name = "cmdOK_7"
        Me.cmdOK_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK_7.Size = New System.Drawing.Size(162, 33)
        Me.cmdOK_7.TabIndex = 24
        Me.cmdOK_7.Text = "適用して物件入力へ"
        Me.cmdOK_7.UseVisualStyleBackColor = False
        '
        'lblStatic_10
        '
        Me.lblStatic_10.AutoSize = True
        Me.lblStatic_10.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_10.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_10.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_10.ForeColor = System.Drawing.Color.FromArgb(255, 0, 255)
        Me.lblStatic_10.Location = New System.Drawing.Point(209, 189)
        Me.lblStatic_10.Name = "lblStatic_10"
        Me.lblStatic_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_10.Size = New System.Drawing.Size(240, 39)
        Me.lblStatic_10.TabIndex = 56
        Me.lblStatic_10.Text = "※ 同じ地域でも、電源周波数が異なる" & vbCrLf & "   場合がありますので、詳しくは電力会社" & vbCrLf & "   にお問合せ下さい。"
        '
        'lblStatic_8
        '
        Me.lblStatic_8.AutoSize = True
        Me.lblStatic_8.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_8.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_8.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_8.ForeColor = System.Drawing.Color.Blue
        Me.lblStatic_8.Location = New System.Drawing.Point(439, 109)
        Me.lblStatic_8.Name = "lblStatic_8"
        Me.lblStatic_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_8.Size = New System.Drawing.Size(214, 30)
        Me.lblStatic_8.TabIndex = 33
        Me.lblStatic_8.Text = "地域、周波数を適用する場合は" & vbCrLf & "「適用して物件入力へ」をクリック"
        '
        'lblSelect_5
        '
        Me.lblSelect_5.AutoSize = True
        Me.lblSelect_5.BackColor = System.Drawing.Color.Transparent
        Me.lblSelect_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelect_5.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSelect_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSelect_5.Location = New System.Drawing.Point(187, 104)
        Me.lblSelect_5.Name = "lblSelect_5"
        Me.lblSelect_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelect_5.Size = New System.Drawing.Size(59, 16)
        Me.lblSelect_5.TabIndex = 32
        Me.lblSelect_5.Text = "北海道"
        '
        'lblSelect_4
        '
        Me.lblSelect_4.AutoSize = True
        Me.lblSelect_4.BackColor = System.Drawing.Color.Transparent
        Me.lblSelect_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelect_4.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSelect_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSelect_4.Location = New System.Drawing.Point(187, 72)
        Me.lblSelect_4.Name = "lblSelect_4"
        Me.lblSelect_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelect_4.Size = New System.Drawing.Size(59, 16)
        Me.lblSelect_4.TabIndex = 31
        Me.lblSelect_4.Text = "北海道"
        '
        'lblSelect_3
        '
        Me.lblSelect_3.AutoSize = True
        Me.lblSelect_3.BackColor = System.Drawing.Color.Transparent
        Me.lblSelect_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelect_3.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSelect_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSelect_3.Location = New System.Drawing.Point(187, 40)
        Me.lblSelect_3.Name = "lblSelect_3"
        Me.lblSelect_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelect_3.Size = New System.Drawing.Size(59, 16)
        Me.lblSelect_3.TabIndex = 30
        Me.lblSelect_3.Text = "北海道"
        '
        'lblStatic_7
        '
        Me.lblStatic_7.AutoSize = True
        Me.lblStatic_7.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_7.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_7.Location = New System.Drawing.Point(120, 104)
        Me.lblStatic_7.Name = "lblStatic_7"
        Me.lblStatic_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_7.Size = New System.Drawing.Size(60, 15)
        Me.lblStatic_7.TabIndex = 29
        Me.lblStatic_7.Text = "周波数："
        '
        'lblStatic_6
        '
        Me.lblStatic_6.AutoSize = True
        Me.lblStatic_6.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_6.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_6.Location = New System.Drawing.Point(120, 72)
        Me.lblStatic_6.Name = "lblStatic_6"
        Me.lblStatic_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_6.Size = New System.Drawing.Size(55, 15)
        Me.lblStatic_6.TabIndex = 28
        Me.lblStatic_6.Text = "地　域："
        '
        'lblStatic_5
        '
        Me.lblStatic_5.AutoSize = True
        Me.lblStatic_5.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_5.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_5.Location = New System.Drawing.Point(120, 40)
        Me.lblStatic_5.Name = "lblStatic_5"
        Me.lblStatic_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_5.Size = New System.Drawing.Size(55, 15)
        Me.lblStatic_5.TabIndex = 27
        Me.lblStatic_5.Text = "住　所："
        '
        'fraTiku_2
        '
        Me.fraTiku_2.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
        Me.fraTiku_2.Controls.Add(Me.cmdKana1_0)
        Me.fraTiku_2.Controls.Add(Me.cmdKana1_1)
        Me.fraTiku_2.Controls.Add(Me.cmdKana1_2)
        Me.fraTiku_2.Controls.Add(Me.cmdKana1_3)
        Me.fraTiku_2.Controls.Add(Me.cmdKana1_4)
        Me.fraTiku_2.Controls.Add(Me.cmdKana1_5)
        Me.fraTiku_2.Controls.Add(Me.cmdKana1_6)
        Me.fraTiku_2.Controls.Add(Me.cmdKana1_7)
        Me.fraTiku_2.Controls.Add(Me.cmdKana1_8)
        Me.fraTiku_2.Controls.Add(Me.cmdKana1_9)
        Me.fraTiku_2.Controls.Add(Me.cmdOK_5)
        Me.fraTiku_2.Controls.Add(Me.cmdOK_4)
        Me.fraTiku_2.Controls.Add(Me.lstArea_1)
        Me.fraTiku_2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.fraTiku_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraTiku_2.Location = New System.Drawing.Point(48, 161)
        Me.fraTiku_2.Name = "fraTiku_2"
        Me.fraTiku_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraTiku_2.Size = New System.Drawing.Size(625, 240)
        Me.fraTiku_2.TabIndex = 3
        Me.fraTiku_2.TabStop = False
        Me.fraTiku_2.Text = "【市町村選択】"
        '
        'cmdKana1_0
        '
        Me.cmdKana1_0.AutoSize = True
        Me.cmdKana1_0.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.cmdKana1_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKana1_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKana1_0.Location = New System.Drawing.Point(434, 32)
        Me.cmdKana1_0.Name = "cmdKana1_0"
        Me.cmdKana1_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKana1_0.Size = New System.Drawing.Size(50, 25)
        Me.cmdKana1_0.TabIndex = 55
        Me.cmdKana1_0.Text = "ア 行"
        Me.cmdKana1_0.UseVisualStyleBackColor = False
        '
        'cmdKana1_1
        '
        Me.cmdKana1_1.AutoSize = True
        Me.cmdKana1_1.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.cmdKana1_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKana1_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKana1_1.Location = New System.Drawing.Point(434, 61)
        Me.cmdKana1_1.Name = "cmdKana1_1"
        Me.cmdKana1_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKana1_1.Size = New System.Drawing.Size(49, 25)
        Me.cmdKana1_1.TabIndex = 54
        Me.cmdKana1_1.Text = "カ 行"
        Me.cmdKana1_1.UseVisualStyleBackColor = False
        '
        'cmdKana1_2
        '
        Me.cmdKana1_2.AutoSize = True
        Me.cmdKana1_2.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.cmdKana1_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKana1_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKana1_2.Location = New System.Drawing.Point(434, 89)
        Me.cmdKana1_2.Name = "cmdKana1_2"
        Me.cmdKana1_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKana1_2.Size = New System.Drawing.Size(52, 25)
        Me.cmdKana1_2.TabIndex = 53
        Me.cmdKana1_2.Text = "サ 行"
        Me.cmdKana1_2.UseVisualStyleBackColor = False
        '
        'cmdKana1_3
        '
        Me.cmdKana1_3.AutoSize = True
        Me.cmdKana1_3.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.cmdKana1_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKana1_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKana1_3.Location = New System.Drawing.Point(434, 120)
        Me.cmdKana1_3.Name = "cmdKana1_3"
        Me.cmdKana1_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKana1_3.Size = New System.Drawing.Size(48, 25)
        Me.cmdKana1_3.TabIndex = 52
        Me.cmdKana1_3.Text = "タ 行"
        Me.cmdKana1_3.UseVisualStyleBackColor = False
        '
        'cmdKana1_4
        '
        Me.cmdKana1_4.AutoSize = True
        Me.cmdKana1_4.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.cmdKana1_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKana1_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKana1_4.Location = New System.Drawing.Point(434, 152)
        Me.cmdKana1_4.Name = "cmdKana1_4"
        Me.cmdKana1_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKana1_4.Size = New System.Drawing.Size(51, 25)
        Me.cmdKana1_4.TabIndex = 51
        Me.cmdKana1_4.Text = "ナ 行"
        Me.cmdKana1_4.UseVisualStyleBackColor = False
        '
        'cmdKana1_5
        '
        Me.cmdKana1_5.AutoSize = True
        Me.cmdKana1_5.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.cmdKana1_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKana1_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKana1_5.Location = New System.Drawing.Point(499, 32)
        Me.cmdKana1_5.Name = "cmdKana1_5"
        Me.cmdKana1_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKana1_5.Size = New System.Drawing.Size(52, 25)
        Me.cmdKana1_5.TabIndex = 50
        Me.cmdKana1_5.Text = "ハ 行"
        Me.cmdKana1_5.UseVisualStyleBackColor = False
        '
        'cmdKana1_6
        '
        Me.cmdKana1_6.AutoSize = True
        Me.cmdKana1_6.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.cmdKana1_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKana1_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKana1_6.Location = New System.Drawing.Point(499, 61)
        Me.cmdKana1_6.Name = "cmdKana1_6"
        Me.cmdKana1_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKana1_6.Size = New System.Drawing.Size(51, 25)
        Me.cmdKana1_6.TabIndex = 49
        Me.cmdKana1_6.Text = "マ 行"
        Me.cmdKana1_6.UseVisualStyleBackColor = False
        '
        'cmdKana1_7
        '
        Me.cmdKana1_7.AutoSize = True
        Me.cmdKana1_7.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.cmdKana1_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKana1_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKana1_7.Location = New System.Drawing.Point(500, 89)
        Me.cmdKana1_7.Name = "cmdKana1_7"
        Me.cmdKana1_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKana1_7.Size = New System.Drawing.Size(51, 25)
        Me.cmdKana1_7.TabIndex = 48
        Me.cmdKana1_7.Text = "ヤ 行"
        Me.cmdKana1_7.UseVisualStyleBackColor = False
        '
        'cmdKana1_8
        '
        Me.cmdKana1_8.AutoSize = True
        Me.cmdKana1_8.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.cmdKana1_8.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKana1_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKana1_8.Location = New System.Drawing.Point(500, 118)
        Me.cmdKana1_8.Name = "cmdKana1_8"
        Me.cmdKana1_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKana1_8.Size = New System.Drawing.Size(48, 25)
        Me.cmdKana1_8.TabIndex = 47
        Me.cmdKana1_8.Text = "ラ 行"
        Me.cmdKana1_8.UseVisualStyleBackColor = False
        '
        'cmdKana1_9
        '
        Me.cmdKana1_9.AutoSize = True
        Me.cmdKana1_9.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.cmdKana1_9.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKana1_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKana1_9.Location = New System.Drawing.Point(500, 152)
        Me.cmdKana1_9.Name = "cmdKana1_9"
        Me.cmdKana1_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKana1_9.Size = New System.Drawing.Size(51, 25)
        Me.cmdKana1_9.TabIndex = 46
        Me.cmdKana1_9.Text = "ワ 行"
        Me.cmdKana1_9.UseVisualStyleBackColor = False
        '
        'cmdOK_5
        '
        Me.cmdOK_5.AutoSize = True
        Me.cmdOK_5.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.cmdOK_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK_5.Location = New System.Drawing.Point(472, 201)
        Me.cmdOK_5.Name = "cmdOK_5"
        Me.cmdOK_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK_5.Size = New System.Drawing.Size(121, 33)
        Me.cmdOK_5.TabIndex = 20
        Me.cmdOK_5.Text = "次へ進む"
        Me.cmdOK_5.UseVisualStyleBackColor = False
        '
        'cmdOK_4
        '
        Me.cmdOK_4.AutoSize = True
        Me.cmdOK_4.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.cmdOK_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK_4.Location = New System.Drawing.Point(22, 201)
        Me.cmdOK_4.Name = "cmdOK_4"
        Me.cmdOK_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK_4.Size = New System.Drawing.Size(150, 33)
        Me.cmdOK_4.TabIndex = 19
        Me.cmdOK_4.Text = "都道府県選択へ戻る"
        Me.cmdOK_4.UseVisualStyleBackColor = False
        '
        'lstArea_1
        '
        Me.lstArea_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstArea_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstArea_1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstArea_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstArea_1.ItemHeight = 15
        Me.lstArea_1.Location = New System.Drawing.Point(234, 34)
        Me.lstArea_1.Name = "lstArea_1"
        Me.lstArea_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstArea_1.Size = New System.Drawing.Size(167, 154)
        Me.lstArea_1.TabIndex = 18
        '
        'fraTiku_1
        '
        Me.fraTiku_1.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
        Me.fraTiku_1.Controls.Add(Me.lstArea_1_itemData)
        Me.fraTiku_1.Controls.Add(Me.lstArea_0_itemData)
        Me.fraTiku_1.Controls.Add(Me.cmdKana0_9)
        Me.fraTiku_1.Controls.Add(Me.cmdKana0_8)
        Me.fraTiku_1.Controls.Add(Me.cmdKana0_7)
        Me.fraTiku_1.Controls.Add(Me.cmdKana0_6)
        Me.fraTiku_1.Controls.Add(Me.cmdKana0_5)
        Me.fraTiku_1.Controls.Add(Me.cmdKana0_4)
        Me.fraTiku_1.Controls.Add(Me.cmdKana0_3)
        Me.fraTiku_1.Controls.Add(Me.cmdKana0_2)
        Me.fraTiku_1.Controls.Add(Me.cmdKana0_1)
        Me.fraTiku_1.Controls.Add(Me.cmdKana0_0)
        Me.fraTiku_1.Controls.Add(Me.lstArea_0)
        Me.fraTiku_1.Controls.Add(Me.cmdOK_3)
        Me.fraTiku_1.Controls.Add(Me.cmdOK_2)
        Me.fraTiku_1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.fraTiku_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraTiku_1.Location = New System.Drawing.Point(20, 220)
        Me.fraTiku_1.Name = "fraTiku_1"
        Me.fraTiku_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraTiku_1.Size = New System.Drawing.Size(625, 246)
        Me.fraTiku_1.TabIndex = 2
        Me.fraTiku_1.TabStop = False
        Me.fraTiku_1.Text = "【都道府県選択】"
        '
        'lstArea_1_itemData
        '
        Me.lstArea_1_itemData.FormattingEnabled = True
        Me.lstArea_1_itemData.ItemHeight = 15
        Me.lstArea_1_itemData.Location = New System.Drawing.Point(143, 147)
        Me.lstArea_1_itemData.Name = "lstArea_1_itemData"
        Me.lstArea_1_itemData.Size = New System.Drawing.Size(35, 34)
        Me.lstArea_1_itemData.TabIndex = 45
        Me.lstArea_1_itemData.Visible = False
        '
        'lstArea_0_itemData
        '
        Me.lstArea_0_itemData.FormattingEnabled = True
        Me.lstArea_0_itemData.ItemHeight = 15
        Me.lstArea_0_itemData.Location = New System.Drawing.Point(85, 147)
        Me.lstArea_0_itemData.Name = "lstArea_0_itemData"
        Me.lstArea_0_itemData.Size = New System.Drawing.Size(35, 34)
        Me.lstArea_0_itemData.TabIndex = 23
        Me.lstArea_0_itemData.Visible = False
        '
        'cmdKana0_9
        '
        Me.cmdKana0_9.AutoSize = True
        Me.cmdKana0_9.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.cmdKana0_9.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKana0_9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKana0_9.Location = New System.Drawing.Point(494, 156)
        Me.cmdKana0_9.Name = "cmdKana0_9"
        Me.cmdKana0_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKana0_9.Size = New System.Drawing.Size(51, 25)
        Me.cmdKana0_9.TabIndex = 44
        Me.cmdKana0_9.Text = "ワ 行"
        Me.cmdKana0_9.UseVisualStyleBackColor = False
        '
        'cmdKana0_8
        '
        Me.cmdKana0_8.AutoSize = True
        Me.cmdKana0_8.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.cmdKana0_8.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKana0_8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKana0_8.Location = New System.Drawing.Point(494, 125)
        Me.cmdKana0_8.Name = "cmdKana0_8"
        Me.cmdKana0_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKana0_8.Size = New System.Drawing.Size(48, 25)
        Me.cmdKana0_8.TabIndex = 43
        Me.cmdKana0_8.Text = "ラ 行"
        Me.cmdKana0_8.UseVisualStyleBackColor = False
        '
        'cmdKana0_7
        '
        Me.cmdKana0_7.AutoSize = True
        Me.cmdKana0_7.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.cmdKana0_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKana0_7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKana0_7.Location = New System.Drawing.Point(494, 94)
        Me.cmdKana0_7.Name = "cmdKana0_7"
        Me.cmdKana0_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKana0_7.Size = New System.Drawing.Size(51, 25)
        Me.cmdKana0_7.TabIndex = 42
        Me.cmdKana0_7.Text = "ヤ 行"
        Me.cmdKana0_7.UseVisualStyleBackColor = False
        '
        'cmdKana0_6
        '
        Me.cmdKana0_6.AutoSize = True
        Me.cmdKana0_6.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.cmdKana0_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKana0_6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKana0_6.Location = New System.Drawing.Point(494, 63)
        Me.cmdKana0_6.Name = "cmdKana0_6"
        Me.cmdKana0_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKana0_6.Size = New System.Drawing.Size(51, 25)
        Me.cmdKana0_6.TabIndex = 41
        Me.cmdKana0_6.Text = "マ 行"
        Me.cmdKana0_6.UseVisualStyleBackColor = False
        '
        'cmdKana0_5
        '
        Me.cmdKana0_5.AutoSize = True
        Me.cmdKana0_5.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.cmdKana0_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKana0_5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKana0_5.Location = New System.Drawing.Point(493, 32)
        Me.cmdKana0_5.Name = "cmdKana0_5"
        Me.cmdKana0_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKana0_5.Size = New System.Drawing.Size(52, 25)
        Me.cmdKana0_5.TabIndex = 40
        Me.cmdKana0_5.Text = "ハ 行"
        Me.cmdKana0_5.UseVisualStyleBackColor = False
        '
        'cmdKana0_4
        '
        Me.cmdKana0_4.AutoSize = True
        Me.cmdKana0_4.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.cmdKana0_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKana0_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKana0_4.Location = New System.Drawing.Point(434, 156)
        Me.cmdKana0_4.Name = "cmdKana0_4"
        Me.cmdKana0_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKana0_4.Size = New System.Drawing.Size(51, 25)
        Me.cmdKana0_4.TabIndex = 39
        Me.cmdKana0_4.Text = "ナ 行"
        Me.cmdKana0_4.UseVisualStyleBackColor = False
        '
        'cmdKana0_3
        '
        Me.cmdKana0_3.AutoSize = True
        Me.cmdKana0_3.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.cmdKana0_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKana0_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKana0_3.Location = New System.Drawing.Point(433, 125)
        Me.cmdKana0_3.Name = "cmdKana0_3"
        Me.cmdKana0_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKana0_3.Size = New System.Drawing.Size(48, 25)
        Me.cmdKana0_3.TabIndex = 38
        Me.cmdKana0_3.Text = "タ 行"
        Me.cmdKana0_3.UseVisualStyleBackColor = False
        '
        'cmdKana0_2
        '
        Me.cmdKana0_2.AutoSize = True
        Me.cmdKana0_2.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.cmdKana0_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKana0_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKana0_2.Location = New System.Drawing.Point(434, 94)
        Me.cmdKana0_2.Name = "cmdKana0_2"
        Me.cmdKana0_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKana0_2.Size = New System.Drawing.Size(52, 25)
        Me.cmdKana0_2.TabIndex = 37
        Me.cmdKana0_2.Text = "サ 行"
        Me.cmdKana0_2.UseVisualStyleBackColor = False
        '
        'cmdKana0_1
        '
        Me.cmdKana0_1.AutoSize = True
        Me.cmdKana0_1.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.cmdKana0_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKana0_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKana0_1.Location = New System.Drawing.Point(433, 63)
        Me.cmdKana0_1.Name = "cmdKana0_1"
        Me.cmdKana0_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKana0_1.Size = New System.Drawing.Size(49, 25)
        Me.cmdKana0_1.TabIndex = 36
        Me.cmdKana0_1.Text = "カ 行"
        Me.cmdKana0_1.UseVisualStyleBackColor = False
        '
        'cmdKana0_0
        '
        Me.cmdKana0_0.AutoSize = True
        Me.cmdKana0_0.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.cmdKana0_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdKana0_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdKana0_0.Location = New System.Drawing.Point(433, 32)
        Me.cmdKana0_0.Name = "cmdKana0_0"
        Me.cmdKana0_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdKana0_0.Size = New System.Drawing.Size(50, 25)
        Me.cmdKana0_0.TabIndex = 35
        Me.cmdKana0_0.Text = "ア 行"
        Me.cmdKana0_0.UseVisualStyleBackColor = False
        '
        'lstArea_0
        '
        Me.lstArea_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstArea_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstArea_0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstArea_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstArea_0.ItemHeight = 15
        Me.lstArea_0.Location = New System.Drawing.Point(234, 34)
        Me.lstArea_0.Name = "lstArea_0"
        Me.lstArea_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstArea_0.Size = New System.Drawing.Size(167, 154)
        Me.lstArea_0.TabIndex = 17
        '
        'cmdOK_3
        '
        Me.cmdOK_3.AutoSize = True
        Me.cmdOK_3.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.cmdOK_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK_3.Location = New System.Drawing.Point(483, 207)
        Me.cmdOK_3.Name = "cmdOK_3"
        Me.cmdOK_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK_3.Size = New System.Drawing.Size(136, 33)
        Me.cmdOK_3.TabIndex = 16
        Me.cmdOK_3.Text = "市町村選択へ進む"
        Me.cmdOK_3.UseVisualStyleBackColor = False
        '
        'cmdOK_2
        '
        Me.cmdOK_2.AutoSize = True
        Me.cmdOK_2.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.cmdOK_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK_2.Location = New System.Drawing.Point(12, 207)
        Me.cmdOK_2.Name = "cmdOK_2"
        Me.cmdOK_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK_2.Size = New System.Drawing.Size(121, 33)
        Me.cmdOK_2.TabIndex = 15
        Me.cmdOK_2.Text = "地域選択へ戻る"
        Me.cmdOK_2.UseVisualStyleBackColor = False
        '
        'fraTiku_0
        '
        Me.fraTiku_0.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
        Me.fraTiku_0.Controls.Add(Me.cmdOK_0)
        Me.fraTiku_0.Controls.Add(Me.cmdOK_1)
        Me.fraTiku_0.Controls.Add(Me.cmdArea_2)
        Me.fraTiku_0.Controls.Add(Me.cmdArea_1)
        Me.fraTiku_0.Controls.Add(Me.cmdArea_0)
        Me.fraTiku_0.Controls.Add(Me.lblStatic_1)
        Me.fraTiku_0.Controls.Add(Me.lblStatic_0)
        Me.fraTiku_0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.fraTiku_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraTiku_0.Location = New System.Drawing.Point(70, 3)
        Me.fraTiku_0.Name = "fraTiku_0"
        Me.fraTiku_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraTiku_0.Size = New System.Drawing.Size(625, 207)
        Me.fraTiku_0.TabIndex = 1
        Me.fraTiku_0.TabStop = False
        Me.fraTiku_0.Text = "【地域選択】"
        '
        'cmdOK_0
        '
        Me.cmdOK_0.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.cmdOK_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK_0.Location = New System.Drawing.Point(20, 167)
        Me.cmdOK_0.Name = "cmdOK_0"
        Me.cmdOK_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK_0.Size = New System.Drawing.Size(121, 33)
        Me.cmdOK_0.TabIndex = 22
        Me.cmdOK_0.Text = "物件入力へ戻る"
        Me.cmdOK_0.UseVisualStyleBackColor = False
        '
        'cmdOK_1
        '
        Me.cmdOK_1.BackColor = System.Drawing.Color.FromArgb(224, 224, 224)
        Me.cmdOK_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK_1.Location = New System.Drawing.Point(480, 167)
        Me.cmdOK_1.Name = "cmdOK_1"
        Me.cmdOK_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK_1.Size = New System.Drawing.Size(121, 33)
        Me.cmdOK_1.TabIndex = 21
        Me.cmdOK_1.Text = "都道府県選択へ進む"
        Me.cmdOK_1.UseVisualStyleBackColor = False
        Me.cmdOK_1.Visible = False
        '
        'cmdArea_2
        '
        Me.cmdArea_2.BackColor = System.Drawing.Color.FromArgb(255, 255, 128)
        Me.cmdArea_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdArea_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdArea_2.Location = New System.Drawing.Point(392, 88)
        Me.cmdArea_2.Name = "cmdArea_2"
        Me.cmdArea_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdArea_2.Size = New System.Drawing.Size(97, 41)
        Me.cmdArea_2.TabIndex = 6
        Me.cmdArea_2.Text = "温暖地"
        Me.cmdArea_2.UseVisualStyleBackColor = False
        '
        'cmdArea_1
        '
        Me.cmdArea_1.BackColor = System.Drawing.Color.FromArgb(128, 255, 128)
        Me.cmdArea_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdArea_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdArea_1.Location = New System.Drawing.Point(264, 88)
        Me.cmdArea_1.Name = "cmdArea_1"
        Me.cmdArea_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdArea_1.Size = New System.Drawing.Size(97, 41)
        Me.cmdArea_1.TabIndex = 5
        Me.cmdArea_1.Text = "準寒冷地"
        Me.cmdArea_1.UseVisualStyleBackColor = False
        '
        'cmdArea_0
        '
        Me.cmdArea_0.BackColor = System.Drawing.Color.FromArgb(128, 255, 255)
        Me.cmdArea_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdArea_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdArea_0.Location = New System.Drawing.Point(136, 88)
        Me.cmdArea_0.Name = "cmdArea_0"
        Me.cmdArea_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdArea_0.Size = New System.Drawing.Size(97, 41)
        Me.cmdArea_0.TabIndex = 4
        Me.cmdArea_0.Text = "寒冷地"
        Me.cmdArea_0.UseVisualStyleBackColor = False
        '
        'lblStatic_1
        '
        Me.lblStatic_1.AutoSize = True
        Me.lblStatic_1.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_1.ForeColor = System.Drawing.Color.Blue
        Me.lblStatic_1.Location = New System.Drawing.Point(160, 56)
        Me.lblStatic_1.Name = "lblStatic_1"
        Me.lblStatic_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_1.Size = New System.Drawing.Size(236, 15)
        Me.lblStatic_1.TabIndex = 8
        Me.lblStatic_1.Text = "地図上の色のボタンをクリックします。"
        '
        'lblStatic_0
        '
        Me.lblStatic_0.AutoSize = True
        Me.lblStatic_0.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_0.ForeColor = System.Drawing.Color.Blue
        Me.lblStatic_0.Location = New System.Drawing.Point(104, 32)
        Me.lblStatic_0.Name = "lblStatic_0"
        Me.lblStatic_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_0.Size = New System.Drawing.Size(191, 15)
        Me.lblStatic_0.TabIndex = 7
        Me.lblStatic_0.Text = "対象地域を選択して下さい。"
        '
        'Picture1
        '
        Me.Picture1.BackColor = System.Drawing.SystemColors.Control
        Me.Picture1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Picture1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Picture1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Picture1.Image = CType(resources.GetObject("Picture1.Image"), System.Drawing.Image)
        Me.Picture1.Location = New System.Drawing.Point(16, 16)
        Me.Picture1.Name = "Picture1"
        Me.Picture1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Picture1.Size = New System.Drawing.Size(305, 193)
        Me.Picture1.TabIndex = 0
        Me.Picture1.TabStop = False
        '
        'lblMsg
        '
        Me.lblMsg.AutoSize = True
        Me.lblMsg.BackColor = System.Drawing.Color.Transparent
        Me.lblMsg.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMsg.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMsg.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblMsg.Location = New System.Drawing.Point(320, 170)
        Me.lblMsg.Name = "lblMsg"
        Me.lblMsg.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMsg.Size = New System.Drawing.Size(269, 13)
        Me.lblMsg.TabIndex = 45
        Me.lblMsg.Text = "（ 市町村名は 2005年 5月 1日 現在のものです ）"
        '
        'lblSelect_2
        '
        Me.lblSelect_2.AutoSize = True
        Me.lblSelect_2.BackColor = System.Drawing.Color.Transparent
        Me.lblSelect_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelect_2.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSelect_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSelect_2.Location = New System.Drawing.Point(432, 88)
        Me.lblSelect_2.Name = "lblSelect_2"
        Me.lblSelect_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelect_2.Size = New System.Drawing.Size(0, 16)
        Me.lblSelect_2.TabIndex = 14
        '
        'lblStatic_4
        '
        Me.lblStatic_4.AutoSize = True
        Me.lblStatic_4.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_4.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_4.Location = New System.Drawing.Point(344, 88)
        Me.lblStatic_4.Name = "lblStatic_4"
        Me.lblStatic_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_4.Size = New System.Drawing.Size(60, 15)
        Me.lblStatic_4.TabIndex = 13
        Me.lblStatic_4.Text = "市町村："
        '
        'lblSelect_1
        '
        Me.lblSelect_1.AutoSize = True
        Me.lblSelect_1.BackColor = System.Drawing.Color.Transparent
        Me.lblSelect_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelect_1.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSelect_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSelect_1.Location = New System.Drawing.Point(432, 56)
        Me.lblSelect_1.Name = "lblSelect_1"
        Me.lblSelect_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelect_1.Size = New System.Drawing.Size(0, 16)
        Me.lblSelect_1.TabIndex = 12
        '
        'lblStatic_3
        '
        Me.lblStatic_3.AutoSize = True
        Me.lblStatic_3.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_3.Location = New System.Drawing.Point(344, 56)
        Me.lblStatic_3.Name = "lblStatic_3"
        Me.lblStatic_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_3.Size = New System.Drawing.Size(75, 15)
        Me.lblStatic_3.TabIndex = 11
        Me.lblStatic_3.Text = "都道府県："
        '
        'lblSelect_0
        '
        Me.lblSelect_0.AutoSize = True
        Me.lblSelect_0.BackColor = System.Drawing.Color.Transparent
        Me.lblSelect_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSelect_0.Font = New System.Drawing.Font("MS UI Gothic", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSelect_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSelect_0.Location = New System.Drawing.Point(432, 24)
        Me.lblSelect_0.Name = "lblSelect_0"
        Me.lblSelect_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSelect_0.Size = New System.Drawing.Size(0, 16)
        Me.lblSelect_0.TabIndex = 10
        '
        'lblStatic_2
        '
        Me.lblStatic_2.AutoSize = True
        Me.lblStatic_2.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_2.Location = New System.Drawing.Point(344, 24)
        Me.lblStatic_2.Name = "lblStatic_2"
        Me.lblStatic_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_2.Size = New System.Drawing.Size(45, 15)
        Me.lblStatic_2.TabIndex = 9
        Me.lblStatic_2.Text = "地域："
        '
        'frmTiku
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(192, 255, 255)
        Me.ClientSize = New System.Drawing.Size(722, 487)
        Me.Controls.Add(Me.fraTiku_0)
        Me.Controls.Add(Me.fraTiku_3)
        Me.Controls.Add(Me.fraTiku_1)
        Me.Controls.Add(Me.Picture1)
        Me.Controls.Add(Me.lblMsg)
        Me.Controls.Add(Me.lblSelect_2)
        Me.Controls.Add(Me.lblStatic_4)
        Me.Controls.Add(Me.lblSelect_1)
        Me.Controls.Add(Me.lblStatic_3)
        Me.Controls.Add(Me.lblSelect_0)
        Me.Controls.Add(Me.lblStatic_2)
        Me.Controls.Add(Me.fraTiku_2)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Location = New System.Drawing.Point(4, 23)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTiku"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "地域設定"
        Me.fraTiku_3.ResumeLayout(False)
        Me.fraTiku_3.PerformLayout()
        Me.fraTiku_2.ResumeLayout(False)
        Me.fraTiku_2.PerformLayout()
        Me.fraTiku_1.ResumeLayout(False)
        Me.fraTiku_1.PerformLayout()
        Me.fraTiku_0.ResumeLayout(False)
        Me.fraTiku_0.PerformLayout()
        CType(Me.Picture1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstArea_0_itemData As System.Windows.Forms.ListBox
    Friend WithEvents lstArea_1_itemData As System.Windows.Forms.ListBox
End Class
