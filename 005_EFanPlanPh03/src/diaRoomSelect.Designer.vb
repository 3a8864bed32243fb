<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class diaRoomSelect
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
        Me.cmdOK_1 = New System.Windows.Forms.Button()
        Me.cmdOK_2 = New System.Windows.Forms.Button()
        Me.cmdOK_3 = New System.Windows.Forms.Button()
        Me.cmdOK_4 = New System.Windows.Forms.Button()
        Me.cmdOK_5 = New System.Windows.Forms.Button()
        Me.cmdOK_6 = New System.Windows.Forms.Button()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdRoomDel = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdOK_7 = New System.Windows.Forms.Button()
        Me.cmdOK_8 = New System.Windows.Forms.Button()
        Me.cmdOK_9 = New System.Windows.Forms.Button()
        Me.pan_In = New System.Windows.Forms.Panel()
        Me.lblTitle_2 = New System.Windows.Forms.Label()
        Me.gBox_13 = New System.Windows.Forms.GroupBox()
        Me.cmdRoom_13 = New System.Windows.Forms.Button()
        Me.txtRoom_13 = New System.Windows.Forms.TextBox()
        Me.lstSyu_13 = New System.Windows.Forms.CheckedListBox()
        Me.gBox_12 = New System.Windows.Forms.GroupBox()
        Me.cmdRoom_12 = New System.Windows.Forms.Button()
        Me.txtRoom_12 = New System.Windows.Forms.TextBox()
        Me.lstSyu_12 = New System.Windows.Forms.CheckedListBox()
        Me.gBox_11 = New System.Windows.Forms.GroupBox()
        Me.cmdRoom_11 = New System.Windows.Forms.Button()
        Me.txtRoom_11 = New System.Windows.Forms.TextBox()
        Me.lstSyu_11 = New System.Windows.Forms.CheckedListBox()
        Me.gBox_10 = New System.Windows.Forms.GroupBox()
        Me.cmdRoom_10 = New System.Windows.Forms.Button()
        Me.txtRoom_10 = New System.Windows.Forms.TextBox()
        Me.lstSyu_10 = New System.Windows.Forms.CheckedListBox()
        Me.gBox_09 = New System.Windows.Forms.GroupBox()
        Me.cmdRoom_09 = New System.Windows.Forms.Button()
        Me.txtRoom_09 = New System.Windows.Forms.TextBox()
        Me.lstSyu_09 = New System.Windows.Forms.CheckedListBox()
        Me.gBox_08 = New System.Windows.Forms.GroupBox()
        Me.cmdRoom_08 = New System.Windows.Forms.Button()
        Me.txtRoom_08 = New System.Windows.Forms.TextBox()
        Me.lstSyu_08 = New System.Windows.Forms.CheckedListBox()
        Me.gBox_07 = New System.Windows.Forms.GroupBox()
        Me.cmdRoom_07 = New System.Windows.Forms.Button()
        Me.txtRoom_07 = New System.Windows.Forms.TextBox()
        Me.lstSyu_07 = New System.Windows.Forms.CheckedListBox()
        Me.pan_Out = New System.Windows.Forms.Panel()
        Me.lblTitle_1 = New System.Windows.Forms.Label()
        Me.gBox_05 = New System.Windows.Forms.GroupBox()
        Me.cmdRoom_05 = New System.Windows.Forms.Button()
        Me.txtRoom_05 = New System.Windows.Forms.TextBox()
        Me.lstSyu_05 = New System.Windows.Forms.CheckedListBox()
        Me.gBox_04 = New System.Windows.Forms.GroupBox()
        Me.cmdRoom_04 = New System.Windows.Forms.Button()
        Me.txtRoom_04 = New System.Windows.Forms.TextBox()
        Me.lstSyu_04 = New System.Windows.Forms.CheckedListBox()
        Me.gBox_03 = New System.Windows.Forms.GroupBox()
        Me.cmdRoom_03 = New System.Windows.Forms.Button()
        Me.txtRoom_03 = New System.Windows.Forms.TextBox()
        Me.lstSyu_03 = New System.Windows.Forms.CheckedListBox()
        Me.gBox_02 = New System.Windows.Forms.GroupBox()
        Me.cmdRoom_02 = New System.Windows.Forms.Button()
        Me.txtRoom_02 = New System.Windows.Forms.TextBox()
        Me.lstSyu_02 = New System.Windows.Forms.CheckedListBox()
        Me.gBox_01 = New System.Windows.Forms.GroupBox()
        Me.cmdRoom_01 = New System.Windows.Forms.Button()
        Me.txtRoom_01 = New System.Windows.Forms.TextBox()
        Me.lstSyu_01 = New System.Windows.Forms.CheckedListBox()
        Me.gBox_00 = New System.Windows.Forms.GroupBox()
        Me.cmdRoom_00 = New System.Windows.Forms.Button()
        Me.txtRoom_00 = New System.Windows.Forms.TextBox()
        Me.lstSyu_00 = New System.Windows.Forms.CheckedListBox()
        Me.pan_Kyoku = New System.Windows.Forms.Panel()
        Me.lblTitle_3 = New System.Windows.Forms.Label()
        Me.gBox_06 = New System.Windows.Forms.GroupBox()
        Me.cmdRoom_06 = New System.Windows.Forms.Button()
        Me.txtRoom_06 = New System.Windows.Forms.TextBox()
        Me.lstSyu_06 = New System.Windows.Forms.CheckedListBox()
        Me.pan_Kentou = New System.Windows.Forms.Panel()
        Me.lblAll = New System.Windows.Forms.Label()
        Me.lblTitle_0 = New System.Windows.Forms.Label()
        Me.gBox_99 = New System.Windows.Forms.GroupBox()
        Me.lstSyu_99 = New System.Windows.Forms.CheckedListBox()
        Me.pan_ApplyKbn = New System.Windows.Forms.Panel()
        Me.optApplyKbn_5 = New System.Windows.Forms.RadioButton()
        Me.optApplyKbn_4 = New System.Windows.Forms.RadioButton()
        Me.optApplyKbn_3 = New System.Windows.Forms.RadioButton()
        Me.optApplyKbn_2 = New System.Windows.Forms.RadioButton()
        Me.optApplyKbn_1 = New System.Windows.Forms.RadioButton()
        Me.optApplyKbn_0 = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pan_In.SuspendLayout()
        Me.gBox_13.SuspendLayout()
        Me.gBox_12.SuspendLayout()
        Me.gBox_11.SuspendLayout()
        Me.gBox_10.SuspendLayout()
        Me.gBox_09.SuspendLayout()
        Me.gBox_08.SuspendLayout()
        Me.gBox_07.SuspendLayout()
        Me.pan_Out.SuspendLayout()
        Me.gBox_05.SuspendLayout()
        Me.gBox_04.SuspendLayout()
        Me.gBox_03.SuspendLayout()
        Me.gBox_02.SuspendLayout()
        Me.gBox_01.SuspendLayout()
        Me.gBox_00.SuspendLayout()
        Me.pan_Kyoku.SuspendLayout()
        Me.gBox_06.SuspendLayout()
        Me.pan_Kentou.SuspendLayout()
        Me.gBox_99.SuspendLayout()
        Me.pan_ApplyKbn.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK_1
        '
        Me.cmdOK_1.Location = New System.Drawing.Point(250, 12)
        Me.cmdOK_1.Name = "cmdOK_1"
        Me.cmdOK_1.Size = New System.Drawing.Size(130, 25)
        Me.cmdOK_1.TabIndex = 15
        Me.cmdOK_1.Text = "「１Ｆ」 へ追加"
        Me.cmdOK_1.UseVisualStyleBackColor = True
        '
        'cmdOK_2
        '
        Me.cmdOK_2.Location = New System.Drawing.Point(390, 12)
        Me.cmdOK_2.Name = "cmdOK_2"
        Me.cmdOK_2.Size = New System.Drawing.Size(130, 25)
        Me.cmdOK_2.TabIndex = 16
        Me.cmdOK_2.Text = "「２Ｆ」 へ追加"
        Me.cmdOK_2.UseVisualStyleBackColor = True
        '
        'cmdOK_3
        '
        Me.cmdOK_3.Location = New System.Drawing.Point(530, 12)
        Me.cmdOK_3.Name = "cmdOK_3"
        Me.cmdOK_3.Size = New System.Drawing.Size(130, 25)
        Me.cmdOK_3.TabIndex = 17
        Me.cmdOK_3.Text = "「３Ｆ」  へ追加"
        Me.cmdOK_3.UseVisualStyleBackColor = True
        '
        'cmdOK_4
        '
        Me.cmdOK_4.Location = New System.Drawing.Point(670, 12)
        Me.cmdOK_4.Name = "cmdOK_4"
        Me.cmdOK_4.Size = New System.Drawing.Size(130, 25)
        Me.cmdOK_4.TabIndex = 18
        Me.cmdOK_4.Text = "「４Ｆ」  へ追加"
        Me.cmdOK_4.UseVisualStyleBackColor = True
        '
        'cmdOK_5
        '
        Me.cmdOK_5.Location = New System.Drawing.Point(810, 12)
        Me.cmdOK_5.Name = "cmdOK_5"
        Me.cmdOK_5.Size = New System.Drawing.Size(130, 25)
        Me.cmdOK_5.TabIndex = 19
        Me.cmdOK_5.Text = "「地階」  へ追加"
        Me.cmdOK_5.UseVisualStyleBackColor = True
        '
        'cmdOK_6
        '
        Me.cmdOK_6.Location = New System.Drawing.Point(310, 40)
        Me.cmdOK_6.Name = "cmdOK_6"
        Me.cmdOK_6.Size = New System.Drawing.Size(130, 25)
        Me.cmdOK_6.TabIndex = 20
        Me.cmdOK_6.Text = "「中２階」 へ追加"
        Me.cmdOK_6.UseVisualStyleBackColor = True
        '
        'cmdExit
        '
        Me.cmdExit.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.cmdExit.AutoSize = True
        Me.cmdExit.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.Location = New System.Drawing.Point(817, 556)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(117, 30)
        Me.cmdExit.TabIndex = 14
        Me.cmdExit.Text = "部屋設定画面に戻る"
        Me.cmdExit.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(12, 521)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(410, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "※ 部屋名を入力し 「部屋名追加」ボタンを押すと、部屋名の追加ができます。"
        '
        'cmdRoomDel
        '
        Me.cmdRoomDel.ForeColor = System.Drawing.Color.Black
        Me.cmdRoomDel.Location = New System.Drawing.Point(859, 109)
        Me.cmdRoomDel.Name = "cmdRoomDel"
        Me.cmdRoomDel.Size = New System.Drawing.Size(80, 29)
        Me.cmdRoomDel.TabIndex = 25
        Me.cmdRoomDel.Text = "部屋名削除"
        Me.cmdRoomDel.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(709, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(245, 26)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "※ 部屋名の削除。 削除する部屋を選択して " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　　「部屋名削除」ボタンを押す。"
        '
        'cmdOK_7
        '
        Me.cmdOK_7.Location = New System.Drawing.Point(450, 40)
        Me.cmdOK_7.Name = "cmdOK_7"
        Me.cmdOK_7.Size = New System.Drawing.Size(130, 25)
        Me.cmdOK_7.TabIndex = 21
        Me.cmdOK_7.Text = "「中３階」 へ追加"
        Me.cmdOK_7.UseVisualStyleBackColor = True
        '
        'cmdOK_8
        '
        Me.cmdOK_8.Location = New System.Drawing.Point(590, 40)
        Me.cmdOK_8.Name = "cmdOK_8"
        Me.cmdOK_8.Size = New System.Drawing.Size(130, 25)
        Me.cmdOK_8.TabIndex = 22
        Me.cmdOK_8.Text = "「中４階」 へ追加"
        Me.cmdOK_8.UseVisualStyleBackColor = True
        '
        'cmdOK_9
        '
        Me.cmdOK_9.Location = New System.Drawing.Point(730, 40)
        Me.cmdOK_9.Name = "cmdOK_9"
        Me.cmdOK_9.Size = New System.Drawing.Size(130, 25)
        Me.cmdOK_9.TabIndex = 24
        Me.cmdOK_9.Text = "「小屋裏」 へ追加"
        Me.cmdOK_9.UseVisualStyleBackColor = True
        '
        'pan_In
        '
        Me.pan_In.BackColor = System.Drawing.Color.AliceBlue
        Me.pan_In.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pan_In.Controls.Add(Me.lblTitle_2)
        Me.pan_In.Controls.Add(Me.gBox_13)
        Me.pan_In.Controls.Add(Me.gBox_12)
        Me.pan_In.Controls.Add(Me.gBox_11)
        Me.pan_In.Controls.Add(Me.gBox_10)
        Me.pan_In.Controls.Add(Me.gBox_09)
        Me.pan_In.Controls.Add(Me.gBox_08)
        Me.pan_In.Controls.Add(Me.gBox_07)
        Me.pan_In.Location = New System.Drawing.Point(5, 343)
        Me.pan_In.Name = "pan_In"
        Me.pan_In.Size = New System.Drawing.Size(950, 195)
        Me.pan_In.TabIndex = 35
        '
        'lblTitle_2
        '
        Me.lblTitle_2.AutoSize = True
        Me.lblTitle_2.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle_2.Location = New System.Drawing.Point(10, 5)
        Me.lblTitle_2.Name = "lblTitle_2"
        Me.lblTitle_2.Size = New System.Drawing.Size(94, 12)
        Me.lblTitle_2.TabIndex = 31
        Me.lblTitle_2.Text = "【　給　気　側　】"
        '
        'gBox_13
        '
        Me.gBox_13.Controls.Add(Me.cmdRoom_13)
        Me.gBox_13.Controls.Add(Me.txtRoom_13)
        Me.gBox_13.Controls.Add(Me.lstSyu_13)
        Me.gBox_13.ForeColor = System.Drawing.Color.Blue
        Me.gBox_13.Location = New System.Drawing.Point(815, 25)
        Me.gBox_13.Name = "gBox_13"
        Me.gBox_13.Size = New System.Drawing.Size(130, 161)
        Me.gBox_13.TabIndex = 14
        Me.gBox_13.TabStop = False
        Me.gBox_13.Text = "　【事務所・店舗】　"
        '
        'cmdRoom_13
        '
        Me.cmdRoom_13.ForeColor = System.Drawing.Color.Black
        Me.cmdRoom_13.Location = New System.Drawing.Point(89, 125)
        Me.cmdRoom_13.Name = "cmdRoom_13"
        Me.cmdRoom_13.Size = New System.Drawing.Size(37, 29)
        Me.cmdRoom_13.TabIndex = 2
        Me.cmdRoom_13.Text = "登録"
        Me.cmdRoom_13.UseVisualStyleBackColor = True
        '
        'txtRoom_13
        '
        Me.txtRoom_13.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtRoom_13.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtRoom_13.Location = New System.Drawing.Point(6, 130)
        Me.txtRoom_13.Name = "txtRoom_13"
        Me.txtRoom_13.Size = New System.Drawing.Size(77, 20)
        Me.txtRoom_13.TabIndex = 1
        '
        'lstSyu_13
        '
        Me.lstSyu_13.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstSyu_13.FormattingEnabled = True
        Me.lstSyu_13.Items.AddRange(New Object() {"台所"})
        Me.lstSyu_13.Location = New System.Drawing.Point(5, 16)
        Me.lstSyu_13.Name = "lstSyu_13"
        Me.lstSyu_13.Size = New System.Drawing.Size(123, 106)
        Me.lstSyu_13.TabIndex = 0
        '
        'gBox_12
        '
        Me.gBox_12.Controls.Add(Me.cmdRoom_12)
        Me.gBox_12.Controls.Add(Me.txtRoom_12)
        Me.gBox_12.Controls.Add(Me.lstSyu_12)
        Me.gBox_12.ForeColor = System.Drawing.Color.Blue
        Me.gBox_12.Location = New System.Drawing.Point(680, 25)
        Me.gBox_12.Name = "gBox_12"
        Me.gBox_12.Size = New System.Drawing.Size(130, 161)
        Me.gBox_12.TabIndex = 13
        Me.gBox_12.TabStop = False
        Me.gBox_12.Text = "　【その他：給気側】　"
        '
        'cmdRoom_12
        '
        Me.cmdRoom_12.ForeColor = System.Drawing.Color.Black
        Me.cmdRoom_12.Location = New System.Drawing.Point(89, 125)
        Me.cmdRoom_12.Name = "cmdRoom_12"
        Me.cmdRoom_12.Size = New System.Drawing.Size(37, 29)
        Me.cmdRoom_12.TabIndex = 2
        Me.cmdRoom_12.Text = "登録"
        Me.cmdRoom_12.UseVisualStyleBackColor = True
        '
        'txtRoom_12
        '
        Me.txtRoom_12.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtRoom_12.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtRoom_12.Location = New System.Drawing.Point(6, 130)
        Me.txtRoom_12.Name = "txtRoom_12"
        Me.txtRoom_12.Size = New System.Drawing.Size(77, 20)
        Me.txtRoom_12.TabIndex = 1
        '
        'lstSyu_12
        '
        Me.lstSyu_12.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstSyu_12.FormattingEnabled = True
        Me.lstSyu_12.Items.AddRange(New Object() {"台所"})
        Me.lstSyu_12.Location = New System.Drawing.Point(5, 16)
        Me.lstSyu_12.Name = "lstSyu_12"
        Me.lstSyu_12.Size = New System.Drawing.Size(123, 106)
        Me.lstSyu_12.TabIndex = 0
        '
        'gBox_11
        '
        Me.gBox_11.Controls.Add(Me.cmdRoom_11)
        Me.gBox_11.Controls.Add(Me.txtRoom_11)
        Me.gBox_11.Controls.Add(Me.lstSyu_11)
        Me.gBox_11.ForeColor = System.Drawing.Color.Blue
        Me.gBox_11.Location = New System.Drawing.Point(545, 25)
        Me.gBox_11.Name = "gBox_11"
        Me.gBox_11.Size = New System.Drawing.Size(130, 161)
        Me.gBox_11.TabIndex = 12
        Me.gBox_11.TabStop = False
        Me.gBox_11.Text = "　【台　所】　"
        '
        'cmdRoom_11
        '
        Me.cmdRoom_11.ForeColor = System.Drawing.Color.Black
        Me.cmdRoom_11.Location = New System.Drawing.Point(89, 125)
        Me.cmdRoom_11.Name = "cmdRoom_11"
        Me.cmdRoom_11.Size = New System.Drawing.Size(37, 29)
        Me.cmdRoom_11.TabIndex = 2
        Me.cmdRoom_11.Text = "登録"
        Me.cmdRoom_11.UseVisualStyleBackColor = True
        '
        'txtRoom_11
        '
        Me.txtRoom_11.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtRoom_11.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtRoom_11.Location = New System.Drawing.Point(6, 130)
        Me.txtRoom_11.Name = "txtRoom_11"
        Me.txtRoom_11.Size = New System.Drawing.Size(77, 20)
        Me.txtRoom_11.TabIndex = 1
        '
        'lstSyu_11
        '
        Me.lstSyu_11.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstSyu_11.FormattingEnabled = True
        Me.lstSyu_11.Items.AddRange(New Object() {"台所"})
        Me.lstSyu_11.Location = New System.Drawing.Point(5, 16)
        Me.lstSyu_11.Name = "lstSyu_11"
        Me.lstSyu_11.Size = New System.Drawing.Size(123, 106)
        Me.lstSyu_11.TabIndex = 0
        '
        'gBox_10
        '
        Me.gBox_10.Controls.Add(Me.cmdRoom_10)
        Me.gBox_10.Controls.Add(Me.txtRoom_10)
        Me.gBox_10.Controls.Add(Me.lstSyu_10)
        Me.gBox_10.ForeColor = System.Drawing.Color.Blue
        Me.gBox_10.Location = New System.Drawing.Point(410, 25)
        Me.gBox_10.Name = "gBox_10"
        Me.gBox_10.Size = New System.Drawing.Size(130, 161)
        Me.gBox_10.TabIndex = 11
        Me.gBox_10.TabStop = False
        Me.gBox_10.Text = "　【寝　室】　"
        '
        'cmdRoom_10
        '
        Me.cmdRoom_10.ForeColor = System.Drawing.Color.Black
        Me.cmdRoom_10.Location = New System.Drawing.Point(89, 125)
        Me.cmdRoom_10.Name = "cmdRoom_10"
        Me.cmdRoom_10.Size = New System.Drawing.Size(37, 29)
        Me.cmdRoom_10.TabIndex = 2
        Me.cmdRoom_10.Text = "登録"
        Me.cmdRoom_10.UseVisualStyleBackColor = True
        '
        'txtRoom_10
        '
        Me.txtRoom_10.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtRoom_10.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtRoom_10.Location = New System.Drawing.Point(6, 130)
        Me.txtRoom_10.Name = "txtRoom_10"
        Me.txtRoom_10.Size = New System.Drawing.Size(77, 20)
        Me.txtRoom_10.TabIndex = 1
        '
        'lstSyu_10
        '
        Me.lstSyu_10.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstSyu_10.FormattingEnabled = True
        Me.lstSyu_10.Items.AddRange(New Object() {"台所"})
        Me.lstSyu_10.Location = New System.Drawing.Point(5, 16)
        Me.lstSyu_10.Name = "lstSyu_10"
        Me.lstSyu_10.Size = New System.Drawing.Size(123, 106)
        Me.lstSyu_10.TabIndex = 0
        '
        'gBox_09
        '
        Me.gBox_09.Controls.Add(Me.cmdRoom_09)
        Me.gBox_09.Controls.Add(Me.txtRoom_09)
        Me.gBox_09.Controls.Add(Me.lstSyu_09)
        Me.gBox_09.ForeColor = System.Drawing.Color.Blue
        Me.gBox_09.Location = New System.Drawing.Point(275, 25)
        Me.gBox_09.Name = "gBox_09"
        Me.gBox_09.Size = New System.Drawing.Size(130, 161)
        Me.gBox_09.TabIndex = 10
        Me.gBox_09.TabStop = False
        Me.gBox_09.Text = "　【和　室】　"
        '
        'cmdRoom_09
        '
        Me.cmdRoom_09.ForeColor = System.Drawing.Color.Black
        Me.cmdRoom_09.Location = New System.Drawing.Point(89, 125)
        Me.cmdRoom_09.Name = "cmdRoom_09"
        Me.cmdRoom_09.Size = New System.Drawing.Size(37, 29)
        Me.cmdRoom_09.TabIndex = 2
        Me.cmdRoom_09.Text = "登録"
        Me.cmdRoom_09.UseVisualStyleBackColor = True
        '
        'txtRoom_09
        '
        Me.txtRoom_09.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtRoom_09.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtRoom_09.Location = New System.Drawing.Point(6, 130)
        Me.txtRoom_09.Name = "txtRoom_09"
        Me.txtRoom_09.Size = New System.Drawing.Size(77, 20)
        Me.txtRoom_09.TabIndex = 1
        '
        'lstSyu_09
        '
        Me.lstSyu_09.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstSyu_09.FormattingEnabled = True
        Me.lstSyu_09.Items.AddRange(New Object() {"台所"})
        Me.lstSyu_09.Location = New System.Drawing.Point(5, 16)
        Me.lstSyu_09.Name = "lstSyu_09"
        Me.lstSyu_09.Size = New System.Drawing.Size(123, 106)
        Me.lstSyu_09.TabIndex = 0
        '
        'gBox_08
        '
        Me.gBox_08.Controls.Add(Me.cmdRoom_08)
        Me.gBox_08.Controls.Add(Me.txtRoom_08)
        Me.gBox_08.Controls.Add(Me.lstSyu_08)
        Me.gBox_08.ForeColor = System.Drawing.Color.Blue
        Me.gBox_08.Location = New System.Drawing.Point(140, 25)
        Me.gBox_08.Name = "gBox_08"
        Me.gBox_08.Size = New System.Drawing.Size(130, 161)
        Me.gBox_08.TabIndex = 9
        Me.gBox_08.TabStop = False
        Me.gBox_08.Text = "　【洋　室】　"
        '
        'cmdRoom_08
        '
        Me.cmdRoom_08.ForeColor = System.Drawing.Color.Black
        Me.cmdRoom_08.Location = New System.Drawing.Point(89, 125)
        Me.cmdRoom_08.Name = "cmdRoom_08"
        Me.cmdRoom_08.Size = New System.Drawing.Size(37, 29)
        Me.cmdRoom_08.TabIndex = 2
        Me.cmdRoom_08.Text = "登録"
        Me.cmdRoom_08.UseVisualStyleBackColor = True
        '
        'txtRoom_08
        '
        Me.txtRoom_08.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtRoom_08.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtRoom_08.Location = New System.Drawing.Point(6, 130)
        Me.txtRoom_08.Name = "txtRoom_08"
        Me.txtRoom_08.Size = New System.Drawing.Size(77, 20)
        Me.txtRoom_08.TabIndex = 1
        '
        'lstSyu_08
        '
        Me.lstSyu_08.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstSyu_08.FormattingEnabled = True
        Me.lstSyu_08.Items.AddRange(New Object() {"洋室", "洋室１", "洋室２", "洋室３", "和室", "和室１", "和室２", "和室３", "子供部屋１", "子供部屋２", "子供部屋３", "寝室", "書斎"})
        Me.lstSyu_08.Location = New System.Drawing.Point(5, 16)
        Me.lstSyu_08.Name = "lstSyu_08"
        Me.lstSyu_08.Size = New System.Drawing.Size(123, 106)
        Me.lstSyu_08.TabIndex = 0
        '
        'gBox_07
        '
        Me.gBox_07.Controls.Add(Me.cmdRoom_07)
        Me.gBox_07.Controls.Add(Me.txtRoom_07)
        Me.gBox_07.Controls.Add(Me.lstSyu_07)
        Me.gBox_07.ForeColor = System.Drawing.Color.Blue
        Me.gBox_07.Location = New System.Drawing.Point(5, 25)
        Me.gBox_07.Name = "gBox_07"
        Me.gBox_07.Size = New System.Drawing.Size(130, 161)
        Me.gBox_07.TabIndex = 8
        Me.gBox_07.TabStop = False
        Me.gBox_07.Text = "　【リビング】　"
        '
        'cmdRoom_07
        '
        Me.cmdRoom_07.ForeColor = System.Drawing.Color.Black
        Me.cmdRoom_07.Location = New System.Drawing.Point(89, 125)
        Me.cmdRoom_07.Name = "cmdRoom_07"
        Me.cmdRoom_07.Size = New System.Drawing.Size(37, 29)
        Me.cmdRoom_07.TabIndex = 2
        Me.cmdRoom_07.Text = "登録"
        Me.cmdRoom_07.UseVisualStyleBackColor = True
        '
        'txtRoom_07
        '
        Me.txtRoom_07.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtRoom_07.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtRoom_07.Location = New System.Drawing.Point(6, 130)
        Me.txtRoom_07.Name = "txtRoom_07"
        Me.txtRoom_07.Size = New System.Drawing.Size(77, 20)
        Me.txtRoom_07.TabIndex = 1
        '
        'lstSyu_07
        '
        Me.lstSyu_07.CheckOnClick = True
        Me.lstSyu_07.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstSyu_07.Items.AddRange(New Object() {"全体", "リビング", "LDK", "応接室", "客間"})
        Me.lstSyu_07.Location = New System.Drawing.Point(5, 16)
        Me.lstSyu_07.Name = "lstSyu_07"
        Me.lstSyu_07.Size = New System.Drawing.Size(123, 106)
        Me.lstSyu_07.TabIndex = 0
        '
        'pan_Out
        '
        Me.pan_Out.BackColor = System.Drawing.Color.LavenderBlush
        Me.pan_Out.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pan_Out.Controls.Add(Me.lblTitle_1)
        Me.pan_Out.Controls.Add(Me.gBox_05)
        Me.pan_Out.Controls.Add(Me.gBox_04)
        Me.pan_Out.Controls.Add(Me.gBox_03)
        Me.pan_Out.Controls.Add(Me.gBox_02)
        Me.pan_Out.Controls.Add(Me.gBox_01)
        Me.pan_Out.Controls.Add(Me.gBox_00)
        Me.pan_Out.Location = New System.Drawing.Point(5, 149)
        Me.pan_Out.Name = "pan_Out"
        Me.pan_Out.Size = New System.Drawing.Size(813, 195)
        Me.pan_Out.TabIndex = 33
        '
        'lblTitle_1
        '
        Me.lblTitle_1.AutoSize = True
        Me.lblTitle_1.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle_1.Location = New System.Drawing.Point(10, 5)
        Me.lblTitle_1.Name = "lblTitle_1"
        Me.lblTitle_1.Size = New System.Drawing.Size(94, 12)
        Me.lblTitle_1.TabIndex = 33
        Me.lblTitle_1.Text = "【　排　気　側　】"
        '
        'gBox_05
        '
        Me.gBox_05.Controls.Add(Me.cmdRoom_05)
        Me.gBox_05.Controls.Add(Me.txtRoom_05)
        Me.gBox_05.Controls.Add(Me.lstSyu_05)
        Me.gBox_05.ForeColor = System.Drawing.Color.Blue
        Me.gBox_05.Location = New System.Drawing.Point(680, 25)
        Me.gBox_05.Name = "gBox_05"
        Me.gBox_05.Size = New System.Drawing.Size(130, 161)
        Me.gBox_05.TabIndex = 9
        Me.gBox_05.TabStop = False
        Me.gBox_05.Text = "　【その他：排気側】　"
        '
        'cmdRoom_05
        '
        Me.cmdRoom_05.ForeColor = System.Drawing.Color.Black
        Me.cmdRoom_05.Location = New System.Drawing.Point(89, 125)
        Me.cmdRoom_05.Name = "cmdRoom_05"
        Me.cmdRoom_05.Size = New System.Drawing.Size(37, 29)
        Me.cmdRoom_05.TabIndex = 2
        Me.cmdRoom_05.Text = "登録"
        Me.cmdRoom_05.UseVisualStyleBackColor = True
        '
        'txtRoom_05
        '
        Me.txtRoom_05.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtRoom_05.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtRoom_05.Location = New System.Drawing.Point(6, 130)
        Me.txtRoom_05.Name = "txtRoom_05"
        Me.txtRoom_05.Size = New System.Drawing.Size(77, 20)
        Me.txtRoom_05.TabIndex = 1
        '
        'lstSyu_05
        '
        Me.lstSyu_05.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstSyu_05.FormattingEnabled = True
        Me.lstSyu_05.Items.AddRange(New Object() {"玄関", "クローゼット", "納戸", "押入"})
        Me.lstSyu_05.Location = New System.Drawing.Point(5, 16)
        Me.lstSyu_05.Name = "lstSyu_05"
        Me.lstSyu_05.Size = New System.Drawing.Size(123, 106)
        Me.lstSyu_05.TabIndex = 0
        '
        'gBox_04
        '
        Me.gBox_04.Controls.Add(Me.cmdRoom_04)
        Me.gBox_04.Controls.Add(Me.txtRoom_04)
        Me.gBox_04.Controls.Add(Me.lstSyu_04)
        Me.gBox_04.ForeColor = System.Drawing.Color.Blue
        Me.gBox_04.Location = New System.Drawing.Point(545, 25)
        Me.gBox_04.Name = "gBox_04"
        Me.gBox_04.Size = New System.Drawing.Size(130, 161)
        Me.gBox_04.TabIndex = 8
        Me.gBox_04.TabStop = False
        Me.gBox_04.Text = "　【収　納】　"
        '
        'cmdRoom_04
        '
        Me.cmdRoom_04.ForeColor = System.Drawing.Color.Black
        Me.cmdRoom_04.Location = New System.Drawing.Point(89, 125)
        Me.cmdRoom_04.Name = "cmdRoom_04"
        Me.cmdRoom_04.Size = New System.Drawing.Size(37, 29)
        Me.cmdRoom_04.TabIndex = 2
        Me.cmdRoom_04.Text = "登録"
        Me.cmdRoom_04.UseVisualStyleBackColor = True
        '
        'txtRoom_04
        '
        Me.txtRoom_04.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtRoom_04.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtRoom_04.Location = New System.Drawing.Point(6, 130)
        Me.txtRoom_04.Name = "txtRoom_04"
        Me.txtRoom_04.Size = New System.Drawing.Size(77, 20)
        Me.txtRoom_04.TabIndex = 1
        '
        'lstSyu_04
        '
        Me.lstSyu_04.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstSyu_04.FormattingEnabled = True
        Me.lstSyu_04.Items.AddRange(New Object() {"玄関", "クローゼット", "納戸", "押入"})
        Me.lstSyu_04.Location = New System.Drawing.Point(5, 16)
        Me.lstSyu_04.Name = "lstSyu_04"
        Me.lstSyu_04.Size = New System.Drawing.Size(123, 106)
        Me.lstSyu_04.TabIndex = 0
        '
        'gBox_03
        '
        Me.gBox_03.Controls.Add(Me.cmdRoom_03)
        Me.gBox_03.Controls.Add(Me.txtRoom_03)
        Me.gBox_03.Controls.Add(Me.lstSyu_03)
        Me.gBox_03.ForeColor = System.Drawing.Color.Blue
        Me.gBox_03.Location = New System.Drawing.Point(410, 25)
        Me.gBox_03.Name = "gBox_03"
        Me.gBox_03.Size = New System.Drawing.Size(130, 161)
        Me.gBox_03.TabIndex = 7
        Me.gBox_03.TabStop = False
        Me.gBox_03.Text = "　【廊　下】　"
        '
        'cmdRoom_03
        '
        Me.cmdRoom_03.ForeColor = System.Drawing.Color.Black
        Me.cmdRoom_03.Location = New System.Drawing.Point(89, 125)
        Me.cmdRoom_03.Name = "cmdRoom_03"
        Me.cmdRoom_03.Size = New System.Drawing.Size(37, 29)
        Me.cmdRoom_03.TabIndex = 2
        Me.cmdRoom_03.Text = "登録"
        Me.cmdRoom_03.UseVisualStyleBackColor = True
        '
        'txtRoom_03
        '
        Me.txtRoom_03.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtRoom_03.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtRoom_03.Location = New System.Drawing.Point(6, 130)
        Me.txtRoom_03.Name = "txtRoom_03"
        Me.txtRoom_03.Size = New System.Drawing.Size(77, 20)
        Me.txtRoom_03.TabIndex = 1
        '
        'lstSyu_03
        '
        Me.lstSyu_03.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstSyu_03.FormattingEnabled = True
        Me.lstSyu_03.Items.AddRange(New Object() {"廊下", "ホール", "階段"})
        Me.lstSyu_03.Location = New System.Drawing.Point(5, 16)
        Me.lstSyu_03.Name = "lstSyu_03"
        Me.lstSyu_03.Size = New System.Drawing.Size(123, 106)
        Me.lstSyu_03.TabIndex = 0
        '
        'gBox_02
        '
        Me.gBox_02.Controls.Add(Me.cmdRoom_02)
        Me.gBox_02.Controls.Add(Me.txtRoom_02)
        Me.gBox_02.Controls.Add(Me.lstSyu_02)
        Me.gBox_02.ForeColor = System.Drawing.Color.Blue
        Me.gBox_02.Location = New System.Drawing.Point(275, 25)
        Me.gBox_02.Name = "gBox_02"
        Me.gBox_02.Size = New System.Drawing.Size(130, 161)
        Me.gBox_02.TabIndex = 5
        Me.gBox_02.TabStop = False
        Me.gBox_02.Text = "　【浴　室】　"
        '
        'cmdRoom_02
        '
        Me.cmdRoom_02.ForeColor = System.Drawing.Color.Black
        Me.cmdRoom_02.Location = New System.Drawing.Point(89, 125)
        Me.cmdRoom_02.Name = "cmdRoom_02"
        Me.cmdRoom_02.Size = New System.Drawing.Size(37, 29)
        Me.cmdRoom_02.TabIndex = 2
        Me.cmdRoom_02.Text = "登録"
        Me.cmdRoom_02.UseVisualStyleBackColor = True
        '
        'txtRoom_02
        '
        Me.txtRoom_02.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtRoom_02.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtRoom_02.Location = New System.Drawing.Point(6, 130)
        Me.txtRoom_02.Name = "txtRoom_02"
        Me.txtRoom_02.Size = New System.Drawing.Size(77, 20)
        Me.txtRoom_02.TabIndex = 1
        '
        'lstSyu_02
        '
        Me.lstSyu_02.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstSyu_02.FormattingEnabled = True
        Me.lstSyu_02.Items.AddRange(New Object() {"浴室"})
        Me.lstSyu_02.Location = New System.Drawing.Point(5, 16)
        Me.lstSyu_02.Name = "lstSyu_02"
        Me.lstSyu_02.Size = New System.Drawing.Size(123, 106)
        Me.lstSyu_02.TabIndex = 0
        '
        'gBox_01
        '
        Me.gBox_01.Controls.Add(Me.cmdRoom_01)
        Me.gBox_01.Controls.Add(Me.txtRoom_01)
        Me.gBox_01.Controls.Add(Me.lstSyu_01)
        Me.gBox_01.ForeColor = System.Drawing.Color.Blue
        Me.gBox_01.Location = New System.Drawing.Point(140, 25)
        Me.gBox_01.Name = "gBox_01"
        Me.gBox_01.Size = New System.Drawing.Size(130, 161)
        Me.gBox_01.TabIndex = 3
        Me.gBox_01.TabStop = False
        Me.gBox_01.Text = "　【洗面所】　"
        '
        'cmdRoom_01
        '
        Me.cmdRoom_01.ForeColor = System.Drawing.Color.Black
        Me.cmdRoom_01.Location = New System.Drawing.Point(89, 125)
        Me.cmdRoom_01.Name = "cmdRoom_01"
        Me.cmdRoom_01.Size = New System.Drawing.Size(37, 29)
        Me.cmdRoom_01.TabIndex = 2
        Me.cmdRoom_01.Text = "登録"
        Me.cmdRoom_01.UseVisualStyleBackColor = True
        '
        'txtRoom_01
        '
        Me.txtRoom_01.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtRoom_01.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtRoom_01.Location = New System.Drawing.Point(6, 130)
        Me.txtRoom_01.Name = "txtRoom_01"
        Me.txtRoom_01.Size = New System.Drawing.Size(77, 20)
        Me.txtRoom_01.TabIndex = 1
        '
        'lstSyu_01
        '
        Me.lstSyu_01.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstSyu_01.FormattingEnabled = True
        Me.lstSyu_01.Items.AddRange(New Object() {"洗面所"})
        Me.lstSyu_01.Location = New System.Drawing.Point(5, 16)
        Me.lstSyu_01.Name = "lstSyu_01"
        Me.lstSyu_01.Size = New System.Drawing.Size(123, 106)
        Me.lstSyu_01.TabIndex = 0
        '
        'gBox_00
        '
        Me.gBox_00.Controls.Add(Me.cmdRoom_00)
        Me.gBox_00.Controls.Add(Me.txtRoom_00)
        Me.gBox_00.Controls.Add(Me.lstSyu_00)
        Me.gBox_00.ForeColor = System.Drawing.Color.Blue
        Me.gBox_00.Location = New System.Drawing.Point(5, 25)
        Me.gBox_00.Name = "gBox_00"
        Me.gBox_00.Size = New System.Drawing.Size(130, 161)
        Me.gBox_00.TabIndex = 2
        Me.gBox_00.TabStop = False
        Me.gBox_00.Text = "　【トイレ】　"
        '
        'cmdRoom_00
        '
        Me.cmdRoom_00.ForeColor = System.Drawing.Color.Black
        Me.cmdRoom_00.Location = New System.Drawing.Point(89, 125)
        Me.cmdRoom_00.Name = "cmdRoom_00"
        Me.cmdRoom_00.Size = New System.Drawing.Size(37, 29)
        Me.cmdRoom_00.TabIndex = 2
        Me.cmdRoom_00.Text = "登録"
        Me.cmdRoom_00.UseVisualStyleBackColor = True
        '
        'txtRoom_00
        '
        Me.txtRoom_00.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtRoom_00.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtRoom_00.Location = New System.Drawing.Point(6, 130)
        Me.txtRoom_00.Name = "txtRoom_00"
        Me.txtRoom_00.Size = New System.Drawing.Size(77, 20)
        Me.txtRoom_00.TabIndex = 1
        '
        'lstSyu_00
        '
        Me.lstSyu_00.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstSyu_00.FormattingEnabled = True
        Me.lstSyu_00.Items.AddRange(New Object() {"トイレ"})
        Me.lstSyu_00.Location = New System.Drawing.Point(5, 16)
        Me.lstSyu_00.Name = "lstSyu_00"
        Me.lstSyu_00.Size = New System.Drawing.Size(123, 106)
        Me.lstSyu_00.TabIndex = 0
        '
        'pan_Kyoku
        '
        Me.pan_Kyoku.BackColor = System.Drawing.Color.Ivory
        Me.pan_Kyoku.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pan_Kyoku.Controls.Add(Me.lblTitle_3)
        Me.pan_Kyoku.Controls.Add(Me.gBox_06)
        Me.pan_Kyoku.Location = New System.Drawing.Point(817, 149)
        Me.pan_Kyoku.Name = "pan_Kyoku"
        Me.pan_Kyoku.Size = New System.Drawing.Size(137, 195)
        Me.pan_Kyoku.TabIndex = 34
        '
        'lblTitle_3
        '
        Me.lblTitle_3.AutoSize = True
        Me.lblTitle_3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle_3.Location = New System.Drawing.Point(10, 5)
        Me.lblTitle_3.Name = "lblTitle_3"
        Me.lblTitle_3.Size = New System.Drawing.Size(72, 12)
        Me.lblTitle_3.TabIndex = 34
        Me.lblTitle_3.Text = "【　局　所　】"
        '
        'gBox_06
        '
        Me.gBox_06.Controls.Add(Me.cmdRoom_06)
        Me.gBox_06.Controls.Add(Me.txtRoom_06)
        Me.gBox_06.Controls.Add(Me.lstSyu_06)
        Me.gBox_06.ForeColor = System.Drawing.Color.Blue
        Me.gBox_06.Location = New System.Drawing.Point(5, 25)
        Me.gBox_06.Name = "gBox_06"
        Me.gBox_06.Size = New System.Drawing.Size(130, 161)
        Me.gBox_06.TabIndex = 8
        Me.gBox_06.TabStop = False
        Me.gBox_06.Text = "　【ｺﾝﾊﾟｸﾄｷｯﾁﾝ】　"
        '
        'cmdRoom_06
        '
        Me.cmdRoom_06.ForeColor = System.Drawing.Color.Black
        Me.cmdRoom_06.Location = New System.Drawing.Point(89, 125)
        Me.cmdRoom_06.Name = "cmdRoom_06"
        Me.cmdRoom_06.Size = New System.Drawing.Size(37, 29)
        Me.cmdRoom_06.TabIndex = 2
        Me.cmdRoom_06.Text = "登録"
        Me.cmdRoom_06.UseVisualStyleBackColor = True
        '
        'txtRoom_06
        '
        Me.txtRoom_06.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtRoom_06.ImeMode = System.Windows.Forms.ImeMode.[On]
        Me.txtRoom_06.Location = New System.Drawing.Point(6, 130)
        Me.txtRoom_06.Name = "txtRoom_06"
        Me.txtRoom_06.Size = New System.Drawing.Size(77, 20)
        Me.txtRoom_06.TabIndex = 1
        '
        'lstSyu_06
        '
        Me.lstSyu_06.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstSyu_06.FormattingEnabled = True
        Me.lstSyu_06.Items.AddRange(New Object() {"玄関", "クローゼット", "納戸", "押入"})
        Me.lstSyu_06.Location = New System.Drawing.Point(5, 16)
        Me.lstSyu_06.Name = "lstSyu_06"
        Me.lstSyu_06.Size = New System.Drawing.Size(123, 106)
        Me.lstSyu_06.TabIndex = 0
        '
        'pan_Kentou
        '
        Me.pan_Kentou.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pan_Kentou.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pan_Kentou.Controls.Add(Me.lblAll)
        Me.pan_Kentou.Controls.Add(Me.lblTitle_0)
        Me.pan_Kentou.Controls.Add(Me.gBox_99)
        Me.pan_Kentou.Location = New System.Drawing.Point(5, 72)
        Me.pan_Kentou.Name = "pan_Kentou"
        Me.pan_Kentou.Size = New System.Drawing.Size(406, 78)
        Me.pan_Kentou.TabIndex = 36
        '
        'lblAll
        '
        Me.lblAll.AutoSize = True
        Me.lblAll.ForeColor = System.Drawing.Color.Fuchsia
        Me.lblAll.Location = New System.Drawing.Point(161, 45)
        Me.lblAll.Name = "lblAll"
        Me.lblAll.Size = New System.Drawing.Size(215, 24)
        Me.lblAll.TabIndex = 30
        Me.lblAll.Text = "※ 換気対象面積を各階でまとめて登録する" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "　場合に使用します。"
        '
        'lblTitle_0
        '
        Me.lblTitle_0.AutoSize = True
        Me.lblTitle_0.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle_0.Location = New System.Drawing.Point(10, 5)
        Me.lblTitle_0.Name = "lblTitle_0"
        Me.lblTitle_0.Size = New System.Drawing.Size(134, 12)
        Me.lblTitle_0.TabIndex = 29
        Me.lblTitle_0.Text = "【換気計画の検討範囲】"
        '
        'gBox_99
        '
        Me.gBox_99.Controls.Add(Me.lstSyu_99)
        Me.gBox_99.ForeColor = System.Drawing.Color.Blue
        Me.gBox_99.Location = New System.Drawing.Point(5, 25)
        Me.gBox_99.Name = "gBox_99"
        Me.gBox_99.Size = New System.Drawing.Size(147, 50)
        Me.gBox_99.TabIndex = 15
        Me.gBox_99.TabStop = False
        Me.gBox_99.Text = "　【検討範囲】　"
        '
        'lstSyu_99
        '
        Me.lstSyu_99.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstSyu_99.FormattingEnabled = True
        Me.lstSyu_99.Items.AddRange(New Object() {"換気対象(全体)"})
        Me.lstSyu_99.Location = New System.Drawing.Point(5, 21)
        Me.lstSyu_99.Name = "lstSyu_99"
        Me.lstSyu_99.Size = New System.Drawing.Size(134, 21)
        Me.lstSyu_99.TabIndex = 0
        '
        'pan_ApplyKbn
        '
        Me.pan_ApplyKbn.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pan_ApplyKbn.Controls.Add(Me.Label3)
        Me.pan_ApplyKbn.Controls.Add(Me.optApplyKbn_5)
        Me.pan_ApplyKbn.Controls.Add(Me.optApplyKbn_4)
        Me.pan_ApplyKbn.Controls.Add(Me.optApplyKbn_3)
        Me.pan_ApplyKbn.Controls.Add(Me.optApplyKbn_2)
        Me.pan_ApplyKbn.Controls.Add(Me.optApplyKbn_1)
        Me.pan_ApplyKbn.Controls.Add(Me.optApplyKbn_0)
        Me.pan_ApplyKbn.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pan_ApplyKbn.Location = New System.Drawing.Point(32, 4)
        Me.pan_ApplyKbn.Name = "pan_ApplyKbn"
        Me.pan_ApplyKbn.Size = New System.Drawing.Size(213, 64)
        Me.pan_ApplyKbn.TabIndex = 37
        '
        'optApplyKbn_5
        '
        Me.optApplyKbn_5.AutoSize = True
        Me.optApplyKbn_5.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optApplyKbn_5.Location = New System.Drawing.Point(150, 40)
        Me.optApplyKbn_5.Name = "optApplyKbn_5"
        Me.optApplyKbn_5.Size = New System.Drawing.Size(60, 17)
        Me.optApplyKbn_5.TabIndex = 5
        Me.optApplyKbn_5.Text = "共用６"
        Me.optApplyKbn_5.UseVisualStyleBackColor = True
        '
        'optApplyKbn_4
        '
        Me.optApplyKbn_4.AutoSize = True
        Me.optApplyKbn_4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optApplyKbn_4.Location = New System.Drawing.Point(80, 40)
        Me.optApplyKbn_4.Name = "optApplyKbn_4"
        Me.optApplyKbn_4.Size = New System.Drawing.Size(58, 17)
        Me.optApplyKbn_4.TabIndex = 4
        Me.optApplyKbn_4.Text = "共用5"
        Me.optApplyKbn_4.UseVisualStyleBackColor = True
        '
        'optApplyKbn_3
        '
        Me.optApplyKbn_3.AutoSize = True
        Me.optApplyKbn_3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optApplyKbn_3.Location = New System.Drawing.Point(10, 40)
        Me.optApplyKbn_3.Name = "optApplyKbn_3"
        Me.optApplyKbn_3.Size = New System.Drawing.Size(58, 17)
        Me.optApplyKbn_3.TabIndex = 3
        Me.optApplyKbn_3.Text = "共用4"
        Me.optApplyKbn_3.UseVisualStyleBackColor = True
        '
        'optApplyKbn_2
        '
        Me.optApplyKbn_2.AutoSize = True
        Me.optApplyKbn_2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optApplyKbn_2.Location = New System.Drawing.Point(150, 20)
        Me.optApplyKbn_2.Name = "optApplyKbn_2"
        Me.optApplyKbn_2.Size = New System.Drawing.Size(58, 17)
        Me.optApplyKbn_2.TabIndex = 2
        Me.optApplyKbn_2.Text = "共用3"
        Me.optApplyKbn_2.UseVisualStyleBackColor = True
        '
        'optApplyKbn_1
        '
        Me.optApplyKbn_1.AutoSize = True
        Me.optApplyKbn_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optApplyKbn_1.Location = New System.Drawing.Point(80, 20)
        Me.optApplyKbn_1.Name = "optApplyKbn_1"
        Me.optApplyKbn_1.Size = New System.Drawing.Size(58, 17)
        Me.optApplyKbn_1.TabIndex = 1
        Me.optApplyKbn_1.Text = "共用2"
        Me.optApplyKbn_1.UseVisualStyleBackColor = True
        '
        'optApplyKbn_0
        '
        Me.optApplyKbn_0.AutoSize = True
        Me.optApplyKbn_0.Checked = True
        Me.optApplyKbn_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.optApplyKbn_0.Location = New System.Drawing.Point(10, 20)
        Me.optApplyKbn_0.Name = "optApplyKbn_0"
        Me.optApplyKbn_0.Size = New System.Drawing.Size(58, 17)
        Me.optApplyKbn_0.TabIndex = 0
        Me.optApplyKbn_0.TabStop = True
        Me.optApplyKbn_0.Text = "共用1"
        Me.optApplyKbn_0.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 12)
        Me.Label3.TabIndex = 30
        Me.Label3.Text = "【適用区分】"
        '
        'diaRoomSelect
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(959, 598)
        Me.Controls.Add(Me.pan_ApplyKbn)
        Me.Controls.Add(Me.pan_Kentou)
        Me.Controls.Add(Me.pan_Kyoku)
        Me.Controls.Add(Me.pan_Out)
        Me.Controls.Add(Me.pan_In)
        Me.Controls.Add(Me.cmdOK_9)
        Me.Controls.Add(Me.cmdOK_8)
        Me.Controls.Add(Me.cmdOK_7)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmdRoomDel)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.cmdOK_6)
        Me.Controls.Add(Me.cmdOK_5)
        Me.Controls.Add(Me.cmdOK_4)
        Me.Controls.Add(Me.cmdOK_3)
        Me.Controls.Add(Me.cmdOK_2)
        Me.Controls.Add(Me.cmdOK_1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "diaRoomSelect"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "部屋選択"
        Me.pan_In.ResumeLayout(False)
        Me.pan_In.PerformLayout()
        Me.gBox_13.ResumeLayout(False)
        Me.gBox_13.PerformLayout()
        Me.gBox_12.ResumeLayout(False)
        Me.gBox_12.PerformLayout()
        Me.gBox_11.ResumeLayout(False)
        Me.gBox_11.PerformLayout()
        Me.gBox_10.ResumeLayout(False)
        Me.gBox_10.PerformLayout()
        Me.gBox_09.ResumeLayout(False)
        Me.gBox_09.PerformLayout()
        Me.gBox_08.ResumeLayout(False)
        Me.gBox_08.PerformLayout()
        Me.gBox_07.ResumeLayout(False)
        Me.gBox_07.PerformLayout()
        Me.pan_Out.ResumeLayout(False)
        Me.pan_Out.PerformLayout()
        Me.gBox_05.ResumeLayout(False)
        Me.gBox_05.PerformLayout()
        Me.gBox_04.ResumeLayout(False)
        Me.gBox_04.PerformLayout()
        Me.gBox_03.ResumeLayout(False)
        Me.gBox_03.PerformLayout()
        Me.gBox_02.ResumeLayout(False)
        Me.gBox_02.PerformLayout()
        Me.gBox_01.ResumeLayout(False)
        Me.gBox_01.PerformLayout()
        Me.gBox_00.ResumeLayout(False)
        Me.gBox_00.PerformLayout()
        Me.pan_Kyoku.ResumeLayout(False)
        Me.pan_Kyoku.PerformLayout()
        Me.gBox_06.ResumeLayout(False)
        Me.gBox_06.PerformLayout()
        Me.pan_Kentou.ResumeLayout(False)
        Me.pan_Kentou.PerformLayout()
        Me.gBox_99.ResumeLayout(False)
        Me.pan_ApplyKbn.ResumeLayout(False)
        Me.pan_ApplyKbn.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdOK_1 As System.Windows.Forms.Button
    Friend WithEvents cmdOK_2 As System.Windows.Forms.Button
    Friend WithEvents cmdOK_3 As System.Windows.Forms.Button
    Friend WithEvents cmdOK_4 As System.Windows.Forms.Button
    Friend WithEvents cmdOK_5 As System.Windows.Forms.Button
    Friend WithEvents cmdOK_6 As System.Windows.Forms.Button
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdRoomDel As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdOK_7 As System.Windows.Forms.Button
    Friend WithEvents cmdOK_8 As System.Windows.Forms.Button
    Friend WithEvents cmdOK_9 As System.Windows.Forms.Button
    Friend WithEvents pan_In As System.Windows.Forms.Panel
    Friend WithEvents gBox_07 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdRoom_07 As System.Windows.Forms.Button
    Friend WithEvents txtRoom_07 As System.Windows.Forms.TextBox
    Friend WithEvents lstSyu_07 As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblTitle_2 As System.Windows.Forms.Label
    Friend WithEvents gBox_13 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdRoom_13 As System.Windows.Forms.Button
    Friend WithEvents txtRoom_13 As System.Windows.Forms.TextBox
    Friend WithEvents lstSyu_13 As System.Windows.Forms.CheckedListBox
    Friend WithEvents gBox_12 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdRoom_12 As System.Windows.Forms.Button
    Friend WithEvents txtRoom_12 As System.Windows.Forms.TextBox
    Friend WithEvents lstSyu_12 As System.Windows.Forms.CheckedListBox
    Friend WithEvents gBox_11 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdRoom_11 As System.Windows.Forms.Button
    Friend WithEvents txtRoom_11 As System.Windows.Forms.TextBox
    Friend WithEvents lstSyu_11 As System.Windows.Forms.CheckedListBox
    Friend WithEvents gBox_10 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdRoom_10 As System.Windows.Forms.Button
    Friend WithEvents txtRoom_10 As System.Windows.Forms.TextBox
    Friend WithEvents lstSyu_10 As System.Windows.Forms.CheckedListBox
    Friend WithEvents gBox_09 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdRoom_09 As System.Windows.Forms.Button
    Friend WithEvents txtRoom_09 As System.Windows.Forms.TextBox
    Friend WithEvents lstSyu_09 As System.Windows.Forms.CheckedListBox
    Friend WithEvents gBox_08 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdRoom_08 As System.Windows.Forms.Button
    Friend WithEvents txtRoom_08 As System.Windows.Forms.TextBox
    Friend WithEvents lstSyu_08 As System.Windows.Forms.CheckedListBox
    Friend WithEvents pan_Out As System.Windows.Forms.Panel
    Friend WithEvents gBox_05 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdRoom_05 As System.Windows.Forms.Button
    Friend WithEvents txtRoom_05 As System.Windows.Forms.TextBox
    Friend WithEvents lstSyu_05 As System.Windows.Forms.CheckedListBox
    Friend WithEvents gBox_04 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdRoom_04 As System.Windows.Forms.Button
    Friend WithEvents txtRoom_04 As System.Windows.Forms.TextBox
    Friend WithEvents lstSyu_04 As System.Windows.Forms.CheckedListBox
    Friend WithEvents gBox_03 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdRoom_03 As System.Windows.Forms.Button
    Friend WithEvents txtRoom_03 As System.Windows.Forms.TextBox
    Friend WithEvents lstSyu_03 As System.Windows.Forms.CheckedListBox
    Friend WithEvents gBox_02 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdRoom_02 As System.Windows.Forms.Button
    Friend WithEvents txtRoom_02 As System.Windows.Forms.TextBox
    Friend WithEvents lstSyu_02 As System.Windows.Forms.CheckedListBox
    Friend WithEvents gBox_01 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdRoom_01 As System.Windows.Forms.Button
    Friend WithEvents txtRoom_01 As System.Windows.Forms.TextBox
    Friend WithEvents lstSyu_01 As System.Windows.Forms.CheckedListBox
    Friend WithEvents gBox_00 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdRoom_00 As System.Windows.Forms.Button
    Friend WithEvents txtRoom_00 As System.Windows.Forms.TextBox
    Friend WithEvents lstSyu_00 As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblTitle_1 As System.Windows.Forms.Label
    Friend WithEvents pan_Kyoku As System.Windows.Forms.Panel
    Friend WithEvents lblTitle_3 As System.Windows.Forms.Label
    Friend WithEvents gBox_06 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdRoom_06 As System.Windows.Forms.Button
    Friend WithEvents txtRoom_06 As System.Windows.Forms.TextBox
    Friend WithEvents lstSyu_06 As System.Windows.Forms.CheckedListBox
    Friend WithEvents pan_Kentou As System.Windows.Forms.Panel
    Friend WithEvents lblTitle_0 As System.Windows.Forms.Label
    Friend WithEvents gBox_99 As System.Windows.Forms.GroupBox
    Friend WithEvents lstSyu_99 As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblAll As System.Windows.Forms.Label
    Friend WithEvents pan_ApplyKbn As System.Windows.Forms.Panel
    Friend WithEvents optApplyKbn_0 As System.Windows.Forms.RadioButton
    Friend WithEvents optApplyKbn_5 As System.Windows.Forms.RadioButton
    Friend WithEvents optApplyKbn_4 As System.Windows.Forms.RadioButton
    Friend WithEvents optApplyKbn_3 As System.Windows.Forms.RadioButton
    Friend WithEvents optApplyKbn_2 As System.Windows.Forms.RadioButton
    Friend WithEvents optApplyKbn_1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
