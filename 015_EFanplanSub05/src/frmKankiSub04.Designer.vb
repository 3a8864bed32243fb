Partial Class frmKankiSub04
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKankiSub04))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.lblTan_Q = New System.Windows.Forms.Label()
        Me.txtCalcQ = New System.Windows.Forms.TextBox()
        Me.lblK_Q = New System.Windows.Forms.Label()
        Me.lblC_3 = New System.Windows.Forms.Label()
        Me.lblC_2 = New System.Windows.Forms.Label()
        Me.lblC_1 = New System.Windows.Forms.Label()
        Me.lblH_2 = New System.Windows.Forms.Label()
        Me.lblH_1 = New System.Windows.Forms.Label()
        Me.txtCalcV2 = New System.Windows.Forms.TextBox()
        Me.txtHantei = New System.Windows.Forms.TextBox()
        Me.txtCalcV1 = New System.Windows.Forms.TextBox()
        Me.lblRoomNo = New System.Windows.Forms.Label()
        Me.lblRoomNo_Disp = New System.Windows.Forms.Label()
        Me.lblFloor = New System.Windows.Forms.Label()
        Me.txtRoomName = New System.Windows.Forms.TextBox()
        Me.lblRoomName = New System.Windows.Forms.Label()
        Me.cmdRoom = New System.Windows.Forms.Button()
        Me.cboFloor = New System.Windows.Forms.ComboBox()
        Me.lblTan_2 = New System.Windows.Forms.Label()
        Me.lblTan_1 = New System.Windows.Forms.Label()
        Me.lblK_1 = New System.Windows.Forms.Label()
        Me.lblK_2 = New System.Windows.Forms.Label()
        Me.lblTan_4 = New System.Windows.Forms.Label()
        Me.lblK_4 = New System.Windows.Forms.Label()
        Me.txtIn_2 = New System.Windows.Forms.TextBox()
        Me.txtIn_0 = New System.Windows.Forms.TextBox()
        Me.txtIn_1 = New System.Windows.Forms.TextBox()
        Me.lblK_7 = New System.Windows.Forms.Label()
        Me.lblTan_7 = New System.Windows.Forms.Label()
        Me.txtIn_3 = New System.Windows.Forms.TextBox()
        Me.cmdHoodAdd = New System.Windows.Forms.Button()
        Me.cmdKiguAdd = New System.Windows.Forms.Button()
        Me.cmdHoodDelete = New System.Windows.Forms.Button()
        Me.cmdKiguDelete = New System.Windows.Forms.Button()
        Me.flexHood = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmdEdit = New System.Windows.Forms.Button()
        Me.lblKigu = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.flexHood, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(772, 521)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(180, 27)
        Me.TableLayoutPanel1.TabIndex = 14
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(5, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(80, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "ＯＫ"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(95, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(80, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "キャンセル"
        '
        'lblTan_Q
        '
        Me.lblTan_Q.AutoSize = True
        Me.lblTan_Q.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTan_Q.Location = New System.Drawing.Point(649, 523)
        Me.lblTan_Q.Name = "lblTan_Q"
        Me.lblTan_Q.Size = New System.Drawing.Size(42, 13)
        Me.lblTan_Q.TabIndex = 15
        Me.lblTan_Q.Text = "m3/h"
        '
        'txtCalcQ
        '
        Me.txtCalcQ.BackColor = System.Drawing.Color.LemonChiffon
        Me.txtCalcQ.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCalcQ.Location = New System.Drawing.Point(539, 520)
        Me.txtCalcQ.Name = "txtCalcQ"
        Me.txtCalcQ.ReadOnly = True
        Me.txtCalcQ.Size = New System.Drawing.Size(100, 20)
        Me.txtCalcQ.TabIndex = 13
        Me.txtCalcQ.TabStop = False
        Me.txtCalcQ.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblK_Q
        '
        Me.lblK_Q.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblK_Q.Location = New System.Drawing.Point(365, 523)
        Me.lblK_Q.Name = "lblK_Q"
        Me.lblK_Q.Size = New System.Drawing.Size(160, 13)
        Me.lblK_Q.TabIndex = 13
        Me.lblK_Q.Text = "必要有効換気量　Ｑ："
        Me.lblK_Q.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblC_3
        '
        Me.lblC_3.AutoSize = True
        Me.lblC_3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblC_3.Location = New System.Drawing.Point(39, 479)
        Me.lblC_3.Name = "lblC_3"
        Me.lblC_3.Size = New System.Drawing.Size(526, 13)
        Me.lblC_3.TabIndex = 55
        Me.lblC_3.Text = "3) 換気量(A) と 換気量(D) の合計を比較し大きい方の換気量を必要有効換気量とします。"
        Me.lblC_3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblC_2
        '
        Me.lblC_2.AutoSize = True
        Me.lblC_2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblC_2.Location = New System.Drawing.Point(39, 146)
        Me.lblC_2.Name = "lblC_2"
        Me.lblC_2.Size = New System.Drawing.Size(674, 13)
        Me.lblC_2.TabIndex = 52
        Me.lblC_2.Text = "2) 面風速による換気量 (B) と 器具熱量による換気量 (C) の合計を比較し、大きい方を換気量 (D) とします" & _
            "。（任意）"
        Me.lblC_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblC_1
        '
        Me.lblC_1.AutoSize = True
        Me.lblC_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblC_1.Location = New System.Drawing.Point(39, 60)
        Me.lblC_1.Name = "lblC_1"
        Me.lblC_1.Size = New System.Drawing.Size(206, 13)
        Me.lblC_1.TabIndex = 51
        Me.lblC_1.Text = "1) 換気量（A）を求めます。（任意）"
        Me.lblC_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_2
        '
        Me.lblH_2.AutoSize = True
        Me.lblH_2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_2.Location = New System.Drawing.Point(256, 504)
        Me.lblH_2.Name = "lblH_2"
        Me.lblH_2.Size = New System.Drawing.Size(81, 13)
        Me.lblH_2.TabIndex = 50
        Me.lblH_2.Text = "換気量 (D)："
        Me.lblH_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblH_1
        '
        Me.lblH_1.AutoSize = True
        Me.lblH_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblH_1.Location = New System.Drawing.Point(115, 504)
        Me.lblH_1.Name = "lblH_1"
        Me.lblH_1.Size = New System.Drawing.Size(81, 13)
        Me.lblH_1.TabIndex = 49
        Me.lblH_1.Text = "換気量 (A)："
        Me.lblH_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtCalcV2
        '
        Me.txtCalcV2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCalcV2.Location = New System.Drawing.Point(259, 520)
        Me.txtCalcV2.Name = "txtCalcV2"
        Me.txtCalcV2.Size = New System.Drawing.Size(100, 20)
        Me.txtCalcV2.TabIndex = 48
        Me.txtCalcV2.TabStop = False
        '
        'txtHantei
        '
        Me.txtHantei.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtHantei.Location = New System.Drawing.Point(218, 520)
        Me.txtHantei.Name = "txtHantei"
        Me.txtHantei.Size = New System.Drawing.Size(43, 20)
        Me.txtHantei.TabIndex = 47
        Me.txtHantei.TabStop = False
        Me.txtHantei.Text = "＞"
        Me.txtHantei.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCalcV1
        '
        Me.txtCalcV1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtCalcV1.Location = New System.Drawing.Point(118, 520)
        Me.txtCalcV1.Name = "txtCalcV1"
        Me.txtCalcV1.Size = New System.Drawing.Size(100, 20)
        Me.txtCalcV1.TabIndex = 46
        Me.txtCalcV1.TabStop = False
        '
        'lblRoomNo
        '
        Me.lblRoomNo.AutoSize = True
        Me.lblRoomNo.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRoomNo.Location = New System.Drawing.Point(39, 25)
        Me.lblRoomNo.Name = "lblRoomNo"
        Me.lblRoomNo.Size = New System.Drawing.Size(71, 13)
        Me.lblRoomNo.TabIndex = 27
        Me.lblRoomNo.Text = "部屋番号："
        '
        'lblRoomNo_Disp
        '
        Me.lblRoomNo_Disp.AutoSize = True
        Me.lblRoomNo_Disp.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRoomNo_Disp.Location = New System.Drawing.Point(112, 25)
        Me.lblRoomNo_Disp.Name = "lblRoomNo_Disp"
        Me.lblRoomNo_Disp.Size = New System.Drawing.Size(24, 13)
        Me.lblRoomNo_Disp.TabIndex = 28
        Me.lblRoomNo_Disp.Text = "R1"
        '
        'lblFloor
        '
        Me.lblFloor.AutoSize = True
        Me.lblFloor.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFloor.Location = New System.Drawing.Point(69, 86)
        Me.lblFloor.Name = "lblFloor"
        Me.lblFloor.Size = New System.Drawing.Size(43, 13)
        Me.lblFloor.TabIndex = 29
        Me.lblFloor.Text = "階数："
        '
        'txtRoomName
        '
        Me.txtRoomName.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtRoomName.Location = New System.Drawing.Point(160, 102)
        Me.txtRoomName.Name = "txtRoomName"
        Me.txtRoomName.Size = New System.Drawing.Size(150, 20)
        Me.txtRoomName.TabIndex = 2
        '
        'lblRoomName
        '
        Me.lblRoomName.AutoSize = True
        Me.lblRoomName.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblRoomName.Location = New System.Drawing.Point(189, 86)
        Me.lblRoomName.Name = "lblRoomName"
        Me.lblRoomName.Size = New System.Drawing.Size(57, 13)
        Me.lblRoomName.TabIndex = 31
        Me.lblRoomName.Text = "部屋名："
        '
        'cmdRoom
        '
        Me.cmdRoom.AutoSize = True
        Me.cmdRoom.Location = New System.Drawing.Point(867, 56)
        Me.cmdRoom.Name = "cmdRoom"
        Me.cmdRoom.Size = New System.Drawing.Size(80, 22)
        Me.cmdRoom.TabIndex = 3
        Me.cmdRoom.TabStop = False
        Me.cmdRoom.Text = "部屋一覧(&R)"
        Me.cmdRoom.UseVisualStyleBackColor = True
        '
        'cboFloor
        '
        Me.cboFloor.FormattingEnabled = True
        Me.cboFloor.Location = New System.Drawing.Point(56, 102)
        Me.cboFloor.Name = "cboFloor"
        Me.cboFloor.Size = New System.Drawing.Size(80, 20)
        Me.cboFloor.TabIndex = 1
        '
        'lblTan_2
        '
        Me.lblTan_2.AutoSize = True
        Me.lblTan_2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTan_2.Location = New System.Drawing.Point(587, 105)
        Me.lblTan_2.Name = "lblTan_2"
        Me.lblTan_2.Size = New System.Drawing.Size(18, 13)
        Me.lblTan_2.TabIndex = 64
        Me.lblTan_2.Text = "m"
        '
        'lblTan_1
        '
        Me.lblTan_1.AutoSize = True
        Me.lblTan_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTan_1.Location = New System.Drawing.Point(444, 105)
        Me.lblTan_1.Name = "lblTan_1"
        Me.lblTan_1.Size = New System.Drawing.Size(21, 13)
        Me.lblTan_1.TabIndex = 63
        Me.lblTan_1.Text = "㎡"
        '
        'lblK_1
        '
        Me.lblK_1.AutoSize = True
        Me.lblK_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblK_1.Location = New System.Drawing.Point(366, 86)
        Me.lblK_1.Name = "lblK_1"
        Me.lblK_1.Size = New System.Drawing.Size(43, 13)
        Me.lblK_1.TabIndex = 59
        Me.lblK_1.Text = "面積："
        Me.lblK_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblK_2
        '
        Me.lblK_2.AutoSize = True
        Me.lblK_2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblK_2.Location = New System.Drawing.Point(498, 86)
        Me.lblK_2.Name = "lblK_2"
        Me.lblK_2.Size = New System.Drawing.Size(57, 13)
        Me.lblK_2.TabIndex = 60
        Me.lblK_2.Text = "天井高："
        Me.lblK_2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTan_4
        '
        Me.lblTan_4.AutoSize = True
        Me.lblTan_4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTan_4.Location = New System.Drawing.Point(730, 105)
        Me.lblTan_4.Name = "lblTan_4"
        Me.lblTan_4.Size = New System.Drawing.Size(38, 13)
        Me.lblTan_4.TabIndex = 62
        Me.lblTan_4.Text = "回/ｈ"
        '
        'lblK_4
        '
        Me.lblK_4.AutoSize = True
        Me.lblK_4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblK_4.Location = New System.Drawing.Point(638, 86)
        Me.lblK_4.Name = "lblK_4"
        Me.lblK_4.Size = New System.Drawing.Size(71, 13)
        Me.lblK_4.TabIndex = 61
        Me.lblK_4.Text = "換気回数："
        Me.lblK_4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtIn_2
        '
        Me.txtIn_2.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtIn_2.Location = New System.Drawing.Point(624, 102)
        Me.txtIn_2.Name = "txtIn_2"
        Me.txtIn_2.Size = New System.Drawing.Size(100, 20)
        Me.txtIn_2.TabIndex = 5
        '
        'txtIn_0
        '
        Me.txtIn_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtIn_0.Location = New System.Drawing.Point(342, 102)
        Me.txtIn_0.Name = "txtIn_0"
        Me.txtIn_0.Size = New System.Drawing.Size(100, 20)
        Me.txtIn_0.TabIndex = 3
        '
        'txtIn_1
        '
        Me.txtIn_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtIn_1.Location = New System.Drawing.Point(481, 102)
        Me.txtIn_1.Name = "txtIn_1"
        Me.txtIn_1.Size = New System.Drawing.Size(100, 20)
        Me.txtIn_1.TabIndex = 4
        '
        'lblK_7
        '
        Me.lblK_7.AutoSize = True
        Me.lblK_7.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblK_7.Location = New System.Drawing.Point(797, 86)
        Me.lblK_7.Name = "lblK_7"
        Me.lblK_7.Size = New System.Drawing.Size(81, 13)
        Me.lblK_7.TabIndex = 66
        Me.lblK_7.Text = "換気量 (A)："
        Me.lblK_7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTan_7
        '
        Me.lblTan_7.AutoSize = True
        Me.lblTan_7.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTan_7.Location = New System.Drawing.Point(892, 105)
        Me.lblTan_7.Name = "lblTan_7"
        Me.lblTan_7.Size = New System.Drawing.Size(42, 13)
        Me.lblTan_7.TabIndex = 67
        Me.lblTan_7.Text = "m3/h"
        '
        'txtIn_3
        '
        Me.txtIn_3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtIn_3.Location = New System.Drawing.Point(786, 102)
        Me.txtIn_3.Name = "txtIn_3"
        Me.txtIn_3.Size = New System.Drawing.Size(100, 20)
        Me.txtIn_3.TabIndex = 6
        '
        'cmdHoodAdd
        '
        Me.cmdHoodAdd.AutoSize = True
        Me.cmdHoodAdd.Location = New System.Drawing.Point(50, 167)
        Me.cmdHoodAdd.Name = "cmdHoodAdd"
        Me.cmdHoodAdd.Size = New System.Drawing.Size(80, 22)
        Me.cmdHoodAdd.TabIndex = 7
        Me.cmdHoodAdd.Text = "フード追加"
        Me.cmdHoodAdd.UseVisualStyleBackColor = True
        '
        'cmdKiguAdd
        '
        Me.cmdKiguAdd.AutoSize = True
        Me.cmdKiguAdd.Location = New System.Drawing.Point(160, 167)
        Me.cmdKiguAdd.Name = "cmdKiguAdd"
        Me.cmdKiguAdd.Size = New System.Drawing.Size(80, 22)
        Me.cmdKiguAdd.TabIndex = 8
        Me.cmdKiguAdd.Text = "器具追加"
        Me.cmdKiguAdd.UseVisualStyleBackColor = True
        '
        'cmdHoodDelete
        '
        Me.cmdHoodDelete.AutoSize = True
        Me.cmdHoodDelete.Location = New System.Drawing.Point(380, 167)
        Me.cmdHoodDelete.Name = "cmdHoodDelete"
        Me.cmdHoodDelete.Size = New System.Drawing.Size(80, 22)
        Me.cmdHoodDelete.TabIndex = 10
        Me.cmdHoodDelete.Text = "フード削除"
        Me.cmdHoodDelete.UseVisualStyleBackColor = True
        '
        'cmdKiguDelete
        '
        Me.cmdKiguDelete.AutoSize = True
        Me.cmdKiguDelete.Location = New System.Drawing.Point(490, 167)
        Me.cmdKiguDelete.Name = "cmdKiguDelete"
        Me.cmdKiguDelete.Size = New System.Drawing.Size(80, 22)
        Me.cmdKiguDelete.TabIndex = 11
        Me.cmdKiguDelete.Text = "器具削除"
        Me.cmdKiguDelete.UseVisualStyleBackColor = True
        '
        'flexHood
        '
        Me.flexHood.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flexHood.AllowEditing = False
        Me.flexHood.ColumnInfo = "13,1,0,0,0,95,Columns:"
        Me.flexHood.Font = New System.Drawing.Font("ＭＳ Ｐゴシック", 9.75!)
        Me.flexHood.Location = New System.Drawing.Point(34, 195)
        Me.flexHood.Name = "flexHood"
        Me.flexHood.Rows.Count = 10
        Me.flexHood.Rows.DefaultSize = 19
        Me.flexHood.Size = New System.Drawing.Size(894, 266)
        Me.flexHood.StyleInfo = resources.GetString("flexHood.StyleInfo")
        Me.flexHood.TabIndex = 12
        '
        'cmdEdit
        '
        Me.cmdEdit.AutoSize = True
        Me.cmdEdit.Location = New System.Drawing.Point(270, 167)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(80, 22)
        Me.cmdEdit.TabIndex = 9
        Me.cmdEdit.Text = "選択行修正"
        Me.cmdEdit.UseVisualStyleBackColor = True
        '
        'lblKigu
        '
        Me.lblKigu.AutoSize = True
        Me.lblKigu.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblKigu.Location = New System.Drawing.Point(576, 171)
        Me.lblKigu.Name = "lblKigu"
        Me.lblKigu.Size = New System.Drawing.Size(316, 13)
        Me.lblKigu.TabIndex = 68
        Me.lblKigu.Text = "（※ 器具を削除する場合は「器具番号」を選択してください）"
        '
        'frmKankiSub04
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(964, 554)
        Me.Controls.Add(Me.lblKigu)
        Me.Controls.Add(Me.cmdEdit)
        Me.Controls.Add(Me.flexHood)
        Me.Controls.Add(Me.cmdKiguDelete)
        Me.Controls.Add(Me.cmdHoodDelete)
        Me.Controls.Add(Me.cmdKiguAdd)
        Me.Controls.Add(Me.cmdHoodAdd)
        Me.Controls.Add(Me.lblK_7)
        Me.Controls.Add(Me.lblTan_7)
        Me.Controls.Add(Me.txtIn_3)
        Me.Controls.Add(Me.lblTan_2)
        Me.Controls.Add(Me.lblTan_1)
        Me.Controls.Add(Me.lblK_1)
        Me.Controls.Add(Me.lblK_2)
        Me.Controls.Add(Me.lblTan_4)
        Me.Controls.Add(Me.lblK_4)
        Me.Controls.Add(Me.txtIn_2)
        Me.Controls.Add(Me.txtIn_0)
        Me.Controls.Add(Me.txtIn_1)
        Me.Controls.Add(Me.lblH_2)
        Me.Controls.Add(Me.lblH_1)
        Me.Controls.Add(Me.lblC_3)
        Me.Controls.Add(Me.txtCalcV2)
        Me.Controls.Add(Me.cboFloor)
        Me.Controls.Add(Me.txtHantei)
        Me.Controls.Add(Me.lblC_2)
        Me.Controls.Add(Me.txtCalcV1)
        Me.Controls.Add(Me.cmdRoom)
        Me.Controls.Add(Me.lblC_1)
        Me.Controls.Add(Me.lblTan_Q)
        Me.Controls.Add(Me.txtRoomName)
        Me.Controls.Add(Me.txtCalcQ)
        Me.Controls.Add(Me.lblRoomName)
        Me.Controls.Add(Me.lblK_Q)
        Me.Controls.Add(Me.lblFloor)
        Me.Controls.Add(Me.lblRoomNo_Disp)
        Me.Controls.Add(Me.lblRoomNo)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKankiSub04"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "火を使用する部屋"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.flexHood, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
