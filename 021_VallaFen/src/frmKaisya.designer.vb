<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKaisya
#Region "Windows フォーム デザイナによって生成されたコード "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは、Windows フォーム デザイナで必要です。
		InitializeComponent()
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
	'Windows フォーム デザイナで必要です。
	Private components As System.ComponentModel.IContainer
	Public WithEvents cmdPrint As System.Windows.Forms.Button
	Public WithEvents cmdDelete As System.Windows.Forms.Button
	Public WithEvents cmdEdit As System.Windows.Forms.Button
	Public WithEvents cmdAdd As System.Windows.Forms.Button
	Public WithEvents lstKaisya As System.Windows.Forms.ListBox
	Public WithEvents fraKlist As System.Windows.Forms.GroupBox
	Public WithEvents D_In_14 As System.Windows.Forms.TextBox
	Public WithEvents D_In_13 As System.Windows.Forms.TextBox
	Public WithEvents D_In_12 As System.Windows.Forms.TextBox
	Public WithEvents D_In_11 As System.Windows.Forms.TextBox
	Public WithEvents D_In_10 As System.Windows.Forms.TextBox
	Public WithEvents D_In_9 As System.Windows.Forms.TextBox
	Public WithEvents D_In_8 As System.Windows.Forms.TextBox
	Public WithEvents D_In_7 As System.Windows.Forms.TextBox
	Public WithEvents D_In_6 As System.Windows.Forms.TextBox
	Public WithEvents cmdExit As System.Windows.Forms.Button
	Public WithEvents cmdRegist As System.Windows.Forms.Button
	Public WithEvents picDummy As System.Windows.Forms.PictureBox
	Public WithEvents D_In_0 As System.Windows.Forms.TextBox
    Public WithEvents lblStatic_0 As System.Windows.Forms.Label
    Public WithEvents picPanel_0 As System.Windows.Forms.Panel
    Public WithEvents lblInfo As System.Windows.Forms.Label
    Public WithEvents lblShow As System.Windows.Forms.Label
    '注826: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.fraKlist = New System.Windows.Forms.GroupBox
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdEdit = New System.Windows.Forms.Button
        Me.cmdAdd = New System.Windows.Forms.Button
        Me.lstKaisya = New System.Windows.Forms.ListBox
        Me.D_In_14 = New System.Windows.Forms.TextBox
        Me.D_In_13 = New System.Windows.Forms.TextBox
        Me.D_In_12 = New System.Windows.Forms.TextBox
        Me.D_In_11 = New System.Windows.Forms.TextBox
        Me.D_In_10 = New System.Windows.Forms.TextBox
        Me.D_In_9 = New System.Windows.Forms.TextBox
        Me.D_In_8 = New System.Windows.Forms.TextBox
        Me.D_In_7 = New System.Windows.Forms.TextBox
        Me.D_In_6 = New System.Windows.Forms.TextBox
        Me.cmdExit = New System.Windows.Forms.Button
        Me.cmdRegist = New System.Windows.Forms.Button
        Me.picDummy = New System.Windows.Forms.PictureBox
        Me.picPanel_0 = New System.Windows.Forms.Panel
        Me.D_In_0 = New System.Windows.Forms.TextBox
        Me.lblStatic_0 = New System.Windows.Forms.Label
        Me.lblInfo = New System.Windows.Forms.Label
        Me.lblShow = New System.Windows.Forms.Label
        Me.D_In_1 = New System.Windows.Forms.TextBox
        Me.D_In_2 = New System.Windows.Forms.TextBox
        Me.D_In_3 = New System.Windows.Forms.TextBox
        Me.D_In_4 = New System.Windows.Forms.TextBox
        Me.lblTitle_0 = New System.Windows.Forms.Label
        Me.lblTitle_1 = New System.Windows.Forms.Label
        Me.lblTitle_3 = New System.Windows.Forms.Label
        Me.lblTitle_2 = New System.Windows.Forms.Label
        Me.D_In_5 = New System.Windows.Forms.TextBox
        Me.fraKlist.SuspendLayout()
        CType(Me.picDummy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.picPanel_0.SuspendLayout()
        Me.SuspendLayout()
        '
        'fraKlist
        '
        Me.fraKlist.BackColor = System.Drawing.Color.Transparent
        Me.fraKlist.Controls.Add(Me.cmdPrint)
        Me.fraKlist.Controls.Add(Me.cmdDelete)
        Me.fraKlist.Controls.Add(Me.cmdEdit)
        Me.fraKlist.Controls.Add(Me.cmdAdd)
        Me.fraKlist.Controls.Add(Me.lstKaisya)
        Me.fraKlist.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fraKlist.Location = New System.Drawing.Point(16, 72)
        Me.fraKlist.Name = "fraKlist"
        Me.fraKlist.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fraKlist.Size = New System.Drawing.Size(193, 201)
        Me.fraKlist.TabIndex = 22
        Me.fraKlist.TabStop = False
        Me.fraKlist.Text = "登録会社コード一覧"
        '
        'cmdPrint
        '
        Me.cmdPrint.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdPrint.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdPrint.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdPrint.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdPrint.Location = New System.Drawing.Point(100, 152)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdPrint.Size = New System.Drawing.Size(75, 29)
        Me.cmdPrint.TabIndex = 3
        Me.cmdPrint.Text = "印　刷"
        Me.cmdPrint.UseVisualStyleBackColor = False
        Me.cmdPrint.Visible = False
        '
        'cmdDelete
        '
        Me.cmdDelete.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdDelete.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdDelete.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdDelete.Location = New System.Drawing.Point(100, 112)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdDelete.Size = New System.Drawing.Size(75, 29)
        Me.cmdDelete.TabIndex = 2
        Me.cmdDelete.Text = "削　除"
        Me.cmdDelete.UseVisualStyleBackColor = False
        '
        'cmdEdit
        '
        Me.cmdEdit.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdEdit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdEdit.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdEdit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdEdit.Location = New System.Drawing.Point(100, 72)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdEdit.Size = New System.Drawing.Size(75, 29)
        Me.cmdEdit.TabIndex = 1
        Me.cmdEdit.Text = "修　正"
        Me.cmdEdit.UseVisualStyleBackColor = False
        '
        'cmdAdd
        '
        Me.cmdAdd.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdAdd.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdAdd.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdAdd.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdAdd.Location = New System.Drawing.Point(100, 32)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdAdd.Size = New System.Drawing.Size(75, 29)
        Me.cmdAdd.TabIndex = 0
        Me.cmdAdd.Text = "追　加"
        Me.cmdAdd.UseVisualStyleBackColor = False
        '
        'lstKaisya
        '
        Me.lstKaisya.BackColor = System.Drawing.SystemColors.Window
        Me.lstKaisya.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstKaisya.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstKaisya.Location = New System.Drawing.Point(16, 32)
        Me.lstKaisya.Name = "lstKaisya"
        Me.lstKaisya.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstKaisya.Size = New System.Drawing.Size(73, 147)
        Me.lstKaisya.TabIndex = 23
        '
        'D_In_14
        '
        Me.D_In_14.AcceptsReturn = True
        Me.D_In_14.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_14.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_14.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_14.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.D_In_14.Location = New System.Drawing.Point(615, 250)
        Me.D_In_14.MaxLength = 0
        Me.D_In_14.Name = "D_In_14"
        Me.D_In_14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_14.Size = New System.Drawing.Size(290, 20)
        Me.D_In_14.TabIndex = 18
        '
        'D_In_13
        '
        Me.D_In_13.AcceptsReturn = True
        Me.D_In_13.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_13.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_13.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_13.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.D_In_13.Location = New System.Drawing.Point(615, 231)
        Me.D_In_13.MaxLength = 0
        Me.D_In_13.Name = "D_In_13"
        Me.D_In_13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_13.Size = New System.Drawing.Size(290, 20)
        Me.D_In_13.TabIndex = 17
        '
        'D_In_12
        '
        Me.D_In_12.AcceptsReturn = True
        Me.D_In_12.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_12.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_12.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_12.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.D_In_12.Location = New System.Drawing.Point(615, 212)
        Me.D_In_12.MaxLength = 0
        Me.D_In_12.Name = "D_In_12"
        Me.D_In_12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_12.Size = New System.Drawing.Size(290, 20)
        Me.D_In_12.TabIndex = 16
        '
        'D_In_11
        '
        Me.D_In_11.AcceptsReturn = True
        Me.D_In_11.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_11.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_11.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_11.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.D_In_11.Location = New System.Drawing.Point(615, 193)
        Me.D_In_11.MaxLength = 0
        Me.D_In_11.Name = "D_In_11"
        Me.D_In_11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_11.Size = New System.Drawing.Size(290, 20)
        Me.D_In_11.TabIndex = 15
        '
        'D_In_10
        '
        Me.D_In_10.AcceptsReturn = True
        Me.D_In_10.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_10.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_10.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_10.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.D_In_10.Location = New System.Drawing.Point(615, 174)
        Me.D_In_10.MaxLength = 0
        Me.D_In_10.Name = "D_In_10"
        Me.D_In_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_10.Size = New System.Drawing.Size(290, 20)
        Me.D_In_10.TabIndex = 14
        '
        'D_In_9
        '
        Me.D_In_9.AcceptsReturn = True
        Me.D_In_9.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_9.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_9.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_9.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.D_In_9.Location = New System.Drawing.Point(615, 155)
        Me.D_In_9.MaxLength = 0
        Me.D_In_9.Name = "D_In_9"
        Me.D_In_9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_9.Size = New System.Drawing.Size(290, 20)
        Me.D_In_9.TabIndex = 13
        '
        'D_In_8
        '
        Me.D_In_8.AcceptsReturn = True
        Me.D_In_8.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_8.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_8.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_8.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.D_In_8.Location = New System.Drawing.Point(615, 136)
        Me.D_In_8.MaxLength = 0
        Me.D_In_8.Name = "D_In_8"
        Me.D_In_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_8.Size = New System.Drawing.Size(290, 20)
        Me.D_In_8.TabIndex = 12
        '
        'D_In_7
        '
        Me.D_In_7.AcceptsReturn = True
        Me.D_In_7.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_7.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_7.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.D_In_7.Location = New System.Drawing.Point(615, 117)
        Me.D_In_7.MaxLength = 0
        Me.D_In_7.Name = "D_In_7"
        Me.D_In_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_7.Size = New System.Drawing.Size(290, 20)
        Me.D_In_7.TabIndex = 11
        '
        'D_In_6
        '
        Me.D_In_6.AcceptsReturn = True
        Me.D_In_6.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_6.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_6.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.D_In_6.Location = New System.Drawing.Point(615, 98)
        Me.D_In_6.MaxLength = 0
        Me.D_In_6.Name = "D_In_6"
        Me.D_In_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_6.Size = New System.Drawing.Size(290, 20)
        Me.D_In_6.TabIndex = 10
        '
        'cmdExit
        '
        Me.cmdExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdExit.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdExit.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdExit.Location = New System.Drawing.Point(830, 288)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdExit.Size = New System.Drawing.Size(75, 29)
        Me.cmdExit.TabIndex = 19
        Me.cmdExit.Text = "戻　る"
        Me.cmdExit.UseVisualStyleBackColor = False
        '
        'cmdRegist
        '
        Me.cmdRegist.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.cmdRegist.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdRegist.Font = New System.Drawing.Font("ＭＳ 明朝", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdRegist.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdRegist.Location = New System.Drawing.Point(734, 288)
        Me.cmdRegist.Name = "cmdRegist"
        Me.cmdRegist.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdRegist.Size = New System.Drawing.Size(75, 29)
        Me.cmdRegist.TabIndex = 18
        Me.cmdRegist.Text = "保　存"
        Me.cmdRegist.UseVisualStyleBackColor = False
        '
        'picDummy
        '
        Me.picDummy.BackColor = System.Drawing.SystemColors.Control
        Me.picDummy.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picDummy.Cursor = System.Windows.Forms.Cursors.Default
        Me.picDummy.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picDummy.Location = New System.Drawing.Point(492, 39)
        Me.picDummy.Name = "picDummy"
        Me.picDummy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picDummy.Size = New System.Drawing.Size(65, 25)
        Me.picDummy.TabIndex = 17
        Me.picDummy.TabStop = False
        Me.picDummy.Visible = False
        '
        'picPanel_0
        '
        Me.picPanel_0.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.picPanel_0.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.picPanel_0.Controls.Add(Me.D_In_0)
        Me.picPanel_0.Controls.Add(Me.lblStatic_0)
        Me.picPanel_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.picPanel_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.picPanel_0.Location = New System.Drawing.Point(278, 39)
        Me.picPanel_0.Name = "picPanel_0"
        Me.picPanel_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.picPanel_0.Size = New System.Drawing.Size(124, 18)
        Me.picPanel_0.TabIndex = 18
        '
        'D_In_0
        '
        Me.D_In_0.AcceptsReturn = True
        Me.D_In_0.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_0.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_0.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.D_In_0.Location = New System.Drawing.Point(80, 0)
        Me.D_In_0.MaxLength = 5
        Me.D_In_0.Name = "D_In_0"
        Me.D_In_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_0.Size = New System.Drawing.Size(44, 20)
        Me.D_In_0.TabIndex = 4
        '
        'lblStatic_0
        '
        Me.lblStatic_0.AutoSize = True
        Me.lblStatic_0.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic_0.Location = New System.Drawing.Point(3, 1)
        Me.lblStatic_0.Name = "lblStatic_0"
        Me.lblStatic_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic_0.Size = New System.Drawing.Size(68, 13)
        Me.lblStatic_0.TabIndex = 21
        Me.lblStatic_0.Text = " 会社ｺｰﾄﾞ："
        '
        'lblInfo
        '
        Me.lblInfo.BackColor = System.Drawing.Color.Transparent
        Me.lblInfo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblInfo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblInfo.Location = New System.Drawing.Point(16, 320)
        Me.lblInfo.Name = "lblInfo"
        Me.lblInfo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblInfo.Size = New System.Drawing.Size(489, 25)
        Me.lblInfo.TabIndex = 20
        '
        'lblShow
        '
        Me.lblShow.AutoSize = True
        Me.lblShow.BackColor = System.Drawing.Color.Yellow
        Me.lblShow.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblShow.ForeColor = System.Drawing.Color.Black
        Me.lblShow.Location = New System.Drawing.Point(28, 16)
        Me.lblShow.Name = "lblShow"
        Me.lblShow.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblShow.Size = New System.Drawing.Size(45, 13)
        Me.lblShow.TabIndex = 16
        Me.lblShow.Text = " 新 規 "
        Me.lblShow.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'D_In_1
        '
        Me.D_In_1.AcceptsReturn = True
        Me.D_In_1.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_1.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_1.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.D_In_1.Location = New System.Drawing.Point(267, 98)
        Me.D_In_1.MaxLength = 0
        Me.D_In_1.Name = "D_In_1"
        Me.D_In_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_1.Size = New System.Drawing.Size(290, 20)
        Me.D_In_1.TabIndex = 5
        '
        'D_In_2
        '
        Me.D_In_2.AcceptsReturn = True
        Me.D_In_2.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_2.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_2.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.D_In_2.Location = New System.Drawing.Point(267, 155)
        Me.D_In_2.MaxLength = 0
        Me.D_In_2.Name = "D_In_2"
        Me.D_In_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_2.Size = New System.Drawing.Size(290, 20)
        Me.D_In_2.TabIndex = 6
        '
        'D_In_3
        '
        Me.D_In_3.AcceptsReturn = True
        Me.D_In_3.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_3.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_3.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.D_In_3.Location = New System.Drawing.Point(267, 174)
        Me.D_In_3.MaxLength = 0
        Me.D_In_3.Name = "D_In_3"
        Me.D_In_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_3.Size = New System.Drawing.Size(290, 20)
        Me.D_In_3.TabIndex = 7
        '
        'D_In_4
        '
        Me.D_In_4.AcceptsReturn = True
        Me.D_In_4.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_4.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_4.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.D_In_4.Location = New System.Drawing.Point(267, 193)
        Me.D_In_4.MaxLength = 0
        Me.D_In_4.Name = "D_In_4"
        Me.D_In_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_4.Size = New System.Drawing.Size(290, 20)
        Me.D_In_4.TabIndex = 8
        '
        'lblTitle_0
        '
        Me.lblTitle_0.AutoSize = True
        Me.lblTitle_0.Location = New System.Drawing.Point(264, 82)
        Me.lblTitle_0.Name = "lblTitle_0"
        Me.lblTitle_0.Size = New System.Drawing.Size(190, 13)
        Me.lblTitle_0.TabIndex = 27
        Me.lblTitle_0.Text = "●会社名（客先用プラン図に記載）"
        '
        'lblTitle_1
        '
        Me.lblTitle_1.AutoSize = True
        Me.lblTitle_1.Location = New System.Drawing.Point(264, 139)
        Me.lblTitle_1.Name = "lblTitle_1"
        Me.lblTitle_1.Size = New System.Drawing.Size(133, 13)
        Me.lblTitle_1.TabIndex = 28
        Me.lblTitle_1.Text = "●計算表紙　記載内容"
        '
        'lblTitle_3
        '
        Me.lblTitle_3.AutoSize = True
        Me.lblTitle_3.Location = New System.Drawing.Point(612, 82)
        Me.lblTitle_3.Name = "lblTitle_3"
        Me.lblTitle_3.Size = New System.Drawing.Size(146, 13)
        Me.lblTitle_3.TabIndex = 29
        Me.lblTitle_3.Text = "●見積書表紙　記載内容"
        '
        'lblTitle_2
        '
        Me.lblTitle_2.AutoSize = True
        Me.lblTitle_2.Location = New System.Drawing.Point(264, 234)
        Me.lblTitle_2.Name = "lblTitle_2"
        Me.lblTitle_2.Size = New System.Drawing.Size(131, 13)
        Me.lblTitle_2.TabIndex = 31
        Me.lblTitle_2.Text = "●会社名（ＰＱ計算書）"
        '
        'D_In_5
        '
        Me.D_In_5.AcceptsReturn = True
        Me.D_In_5.BackColor = System.Drawing.SystemColors.Window
        Me.D_In_5.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.D_In_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.D_In_5.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.D_In_5.Location = New System.Drawing.Point(267, 250)
        Me.D_In_5.MaxLength = 0
        Me.D_In_5.Name = "D_In_5"
        Me.D_In_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.D_In_5.Size = New System.Drawing.Size(290, 20)
        Me.D_In_5.TabIndex = 9
        '
        'frmKaisya
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.CancelButton = Me.cmdExit
        Me.ClientSize = New System.Drawing.Size(937, 354)
        Me.Controls.Add(Me.lblTitle_2)
        Me.Controls.Add(Me.D_In_5)
        Me.Controls.Add(Me.lblTitle_3)
        Me.Controls.Add(Me.lblTitle_1)
        Me.Controls.Add(Me.lblTitle_0)
        Me.Controls.Add(Me.D_In_4)
        Me.Controls.Add(Me.D_In_3)
        Me.Controls.Add(Me.D_In_2)
        Me.Controls.Add(Me.D_In_1)
        Me.Controls.Add(Me.fraKlist)
        Me.Controls.Add(Me.D_In_14)
        Me.Controls.Add(Me.D_In_13)
        Me.Controls.Add(Me.D_In_12)
        Me.Controls.Add(Me.D_In_11)
        Me.Controls.Add(Me.D_In_10)
        Me.Controls.Add(Me.D_In_9)
        Me.Controls.Add(Me.D_In_8)
        Me.Controls.Add(Me.D_In_7)
        Me.Controls.Add(Me.D_In_6)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdRegist)
        Me.Controls.Add(Me.picDummy)
        Me.Controls.Add(Me.picPanel_0)
        Me.Controls.Add(Me.lblInfo)
        Me.Controls.Add(Me.lblShow)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.KeyPreview = True
        Me.Location = New System.Drawing.Point(3, 21)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKaisya"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "会社名登録"
        Me.fraKlist.ResumeLayout(False)
        CType(Me.picDummy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.picPanel_0.ResumeLayout(False)
        Me.picPanel_0.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents D_In_1 As System.Windows.Forms.TextBox
    Public WithEvents D_In_2 As System.Windows.Forms.TextBox
    Public WithEvents D_In_3 As System.Windows.Forms.TextBox
    Public WithEvents D_In_4 As System.Windows.Forms.TextBox
    Friend WithEvents lblTitle_0 As System.Windows.Forms.Label
    Friend WithEvents lblTitle_1 As System.Windows.Forms.Label
    Friend WithEvents lblTitle_3 As System.Windows.Forms.Label
    Friend WithEvents lblTitle_2 As System.Windows.Forms.Label
	Public WithEvents D_In_5 As System.Windows.Forms.TextBox
#End Region
End Class
