Partial Class diaKiki
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdSwRev = New System.Windows.Forms.Button()
        Me.cmdHoodRev = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lstQhiType_1 = New System.Windows.Forms.ListBox()
        Me.fra_Sw = New System.Windows.Forms.GroupBox()
        Me.gpIn_SWC = New System.Windows.Forms.GroupBox()
        Me.cboSWC = New System.Windows.Forms.ComboBox()
        Me.lblSWC = New System.Windows.Forms.Label()
        Me.gpIn_SW = New System.Windows.Forms.GroupBox()
        Me.cboSW = New System.Windows.Forms.ComboBox()
        Me.lblSW = New System.Windows.Forms.Label()
        Me.gpCodeList = New System.Windows.Forms.GroupBox()
        Me.lstSWC = New System.Windows.Forms.ListBox()
        Me.lstSW = New System.Windows.Forms.ListBox()
        Me.lstIro = New System.Windows.Forms.ListBox()
        Me.lstVB = New System.Windows.Forms.ListBox()
        Me.lstAmi = New System.Windows.Forms.ListBox()
        Me.lstGarari = New System.Windows.Forms.ListBox()
        Me.lstUse = New System.Windows.Forms.ListBox()
        Me.lstShape = New System.Windows.Forms.ListBox()
        Me.lstZai = New System.Windows.Forms.ListBox()
        Me.lstFD = New System.Windows.Forms.ListBox()
        Me.lstQhiIro = New System.Windows.Forms.ListBox()
        Me.lstQhiVB = New System.Windows.Forms.ListBox()
        Me.lstQhiShape = New System.Windows.Forms.ListBox()
        Me.lstQhiZai = New System.Windows.Forms.ListBox()
        Me.lstQhiFD = New System.Windows.Forms.ListBox()
        Me.lstQhiHilo = New System.Windows.Forms.ListBox()
        Me.pan_HoodEA_1 = New System.Windows.Forms.Panel()
        Me.lblEA_1 = New System.Windows.Forms.Label()
        Me.cboIro_EA_1 = New System.Windows.Forms.ComboBox()
        Me.lblIro_EA_1 = New System.Windows.Forms.Label()
        Me.cboVB_EA_1 = New System.Windows.Forms.ComboBox()
        Me.lblVB_EA_1 = New System.Windows.Forms.Label()
        Me.cboAmi_EA_1 = New System.Windows.Forms.ComboBox()
        Me.cboZai_EA_1 = New System.Windows.Forms.ComboBox()
        Me.lblAmi_EA_1 = New System.Windows.Forms.Label()
        Me.cboFD_EA_1 = New System.Windows.Forms.ComboBox()
        Me.cboGarari_EA_1 = New System.Windows.Forms.ComboBox()
        Me.lblZai_EA_1 = New System.Windows.Forms.Label()
        Me.lblGarari_EA_1 = New System.Windows.Forms.Label()
        Me.cboShape_EA_1 = New System.Windows.Forms.ComboBox()
        Me.cboUse_EA_1 = New System.Windows.Forms.ComboBox()
        Me.lblMsgHood_EA_1 = New System.Windows.Forms.Label()
        Me.lblUse_EA_1 = New System.Windows.Forms.Label()
        Me.lblFD_EA_1 = New System.Windows.Forms.Label()
        Me.lblShape_EA_1 = New System.Windows.Forms.Label()
        Me.pan_HoodOA_1 = New System.Windows.Forms.Panel()
        Me.lblOA_1 = New System.Windows.Forms.Label()
        Me.cboIro_OA_1 = New System.Windows.Forms.ComboBox()
        Me.lblIro_OA_1 = New System.Windows.Forms.Label()
        Me.cboVB_OA_1 = New System.Windows.Forms.ComboBox()
        Me.lblVB_OA_1 = New System.Windows.Forms.Label()
        Me.cboAmi_OA_1 = New System.Windows.Forms.ComboBox()
        Me.cboZai_OA_1 = New System.Windows.Forms.ComboBox()
        Me.lblAmi_OA_1 = New System.Windows.Forms.Label()
        Me.cboFD_OA_1 = New System.Windows.Forms.ComboBox()
        Me.cboGarari_OA_1 = New System.Windows.Forms.ComboBox()
        Me.lblZai_OA_1 = New System.Windows.Forms.Label()
        Me.lblGarari_OA_1 = New System.Windows.Forms.Label()
        Me.cboShape_OA_1 = New System.Windows.Forms.ComboBox()
        Me.cboUse_OA_1 = New System.Windows.Forms.ComboBox()
        Me.lblMsgHood_OA_1 = New System.Windows.Forms.Label()
        Me.lblUse_OA_1 = New System.Windows.Forms.Label()
        Me.lblFD_OA_1 = New System.Windows.Forms.Label()
        Me.lblShape_OA_1 = New System.Windows.Forms.Label()
        Me.pan_HoodEA_0 = New System.Windows.Forms.Panel()
        Me.lblEA_0 = New System.Windows.Forms.Label()
        Me.cboIro_EA_0 = New System.Windows.Forms.ComboBox()
        Me.lblIro_EA_0 = New System.Windows.Forms.Label()
        Me.cboVB_EA_0 = New System.Windows.Forms.ComboBox()
        Me.lblVB_EA_0 = New System.Windows.Forms.Label()
        Me.cboAmi_EA_0 = New System.Windows.Forms.ComboBox()
        Me.cboZai_EA_0 = New System.Windows.Forms.ComboBox()
        Me.lblAmi_EA_0 = New System.Windows.Forms.Label()
        Me.cboFD_EA_0 = New System.Windows.Forms.ComboBox()
        Me.cboGarari_EA_0 = New System.Windows.Forms.ComboBox()
        Me.lblZai_EA_0 = New System.Windows.Forms.Label()
        Me.lblGarari_EA_0 = New System.Windows.Forms.Label()
        Me.cboShape_EA_0 = New System.Windows.Forms.ComboBox()
        Me.cboUse_EA_0 = New System.Windows.Forms.ComboBox()
        Me.lblMsgHood_EA_0 = New System.Windows.Forms.Label()
        Me.lblUse_EA_0 = New System.Windows.Forms.Label()
        Me.lblFD_EA_0 = New System.Windows.Forms.Label()
        Me.lblShape_EA_0 = New System.Windows.Forms.Label()
        Me.pan_HoodOA_0 = New System.Windows.Forms.Panel()
        Me.lblOA_0 = New System.Windows.Forms.Label()
        Me.cboIro_OA_0 = New System.Windows.Forms.ComboBox()
        Me.lblIro_OA_0 = New System.Windows.Forms.Label()
        Me.cboVB_OA_0 = New System.Windows.Forms.ComboBox()
        Me.lblVB_OA_0 = New System.Windows.Forms.Label()
        Me.cboAmi_OA_0 = New System.Windows.Forms.ComboBox()
        Me.cboZai_OA_0 = New System.Windows.Forms.ComboBox()
        Me.lblAmi_OA_0 = New System.Windows.Forms.Label()
        Me.cboFD_OA_0 = New System.Windows.Forms.ComboBox()
        Me.cboGarari_OA_0 = New System.Windows.Forms.ComboBox()
        Me.lblZai_OA_0 = New System.Windows.Forms.Label()
        Me.lblGarari_OA_0 = New System.Windows.Forms.Label()
        Me.cboShape_OA_0 = New System.Windows.Forms.ComboBox()
        Me.cboUse_OA_0 = New System.Windows.Forms.ComboBox()
        Me.lblMsgHood_OA_0 = New System.Windows.Forms.Label()
        Me.lblUse_OA_0 = New System.Windows.Forms.Label()
        Me.lblFD_OA_0 = New System.Windows.Forms.Label()
        Me.lblShape_OA_0 = New System.Windows.Forms.Label()
        Me.pan_Qhi_1 = New System.Windows.Forms.Panel()
        Me.gpKW_KWC_1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.optKW_V_1 = New System.Windows.Forms.RadioButton()
        Me.optKW_V_0 = New System.Windows.Forms.RadioButton()
        Me.cboQhiIro_1 = New System.Windows.Forms.ComboBox()
        Me.lblQhiIro_1 = New System.Windows.Forms.Label()
        Me.cboQhiVB_1 = New System.Windows.Forms.ComboBox()
        Me.lblQhiVB_1 = New System.Windows.Forms.Label()
        Me.cboQhiShape_1 = New System.Windows.Forms.ComboBox()
        Me.cboQhiZai_1 = New System.Windows.Forms.ComboBox()
        Me.cboQhiFD_1 = New System.Windows.Forms.ComboBox()
        Me.cboQhiHilo_1 = New System.Windows.Forms.ComboBox()
        Me.lblQhiShape_1 = New System.Windows.Forms.Label()
        Me.lblQhiZai_1 = New System.Windows.Forms.Label()
        Me.lblQhiHilo_1 = New System.Windows.Forms.Label()
        Me.lblQhiFD_1 = New System.Windows.Forms.Label()
        Me.cboQhiType_1 = New System.Windows.Forms.ComboBox()
        Me.lblQhi_1 = New System.Windows.Forms.Label()
        Me.lblMsgHoodQhi_1 = New System.Windows.Forms.Label()
        Me.pan_Qhi_0 = New System.Windows.Forms.Panel()
        Me.gpKW_KWC_0 = New System.Windows.Forms.GroupBox()
        Me.lblKW_KWC = New System.Windows.Forms.Label()
        Me.optKW_D_1 = New System.Windows.Forms.RadioButton()
        Me.optKW_D_0 = New System.Windows.Forms.RadioButton()
        Me.cboQhiIro_0 = New System.Windows.Forms.ComboBox()
        Me.lblQhiIro_0 = New System.Windows.Forms.Label()
        Me.cboQhiVB_0 = New System.Windows.Forms.ComboBox()
        Me.lblQhiVB_0 = New System.Windows.Forms.Label()
        Me.cboQhiShape_0 = New System.Windows.Forms.ComboBox()
        Me.cboQhiZai_0 = New System.Windows.Forms.ComboBox()
        Me.cboQhiFD_0 = New System.Windows.Forms.ComboBox()
        Me.cboQhiHilo_0 = New System.Windows.Forms.ComboBox()
        Me.lblQhiShape_0 = New System.Windows.Forms.Label()
        Me.lblQhiZai_0 = New System.Windows.Forms.Label()
        Me.lblQhiHilo_0 = New System.Windows.Forms.Label()
        Me.lblQhiFD_0 = New System.Windows.Forms.Label()
        Me.cboQhiType_0 = New System.Windows.Forms.ComboBox()
        Me.lblQhi_0 = New System.Windows.Forms.Label()
        Me.lblMsgHoodQhi_0 = New System.Windows.Forms.Label()
        Me.pan_Auto = New System.Windows.Forms.Panel()
        Me.optAuto_0 = New System.Windows.Forms.RadioButton()
        Me.optAuto_1 = New System.Windows.Forms.RadioButton()
        Me.lblLine_X1 = New System.Windows.Forms.Label()
        Me.lblLine_X0 = New System.Windows.Forms.Label()
        Me.lblLine_Y = New System.Windows.Forms.Label()
        Me.lblTitle_1 = New System.Windows.Forms.Label()
        Me.lblTitleQhi_1 = New System.Windows.Forms.Label()
        Me.lblTitle_0 = New System.Windows.Forms.Label()
        Me.lblTitleQhi_0 = New System.Windows.Forms.Label()
        Me.lstQhiType_0 = New System.Windows.Forms.ListBox()
        Me.lblStatic6_21 = New System.Windows.Forms.Label()
        Me.lblStatic6_2 = New System.Windows.Forms.Label()
        Me.lblStatic6_10 = New System.Windows.Forms.Label()
        Me.lblStatic6_0 = New System.Windows.Forms.Label()
        Me.fra_In = New System.Windows.Forms.GroupBox()
        Me.gpIn_HiLo = New System.Windows.Forms.GroupBox()
        Me.lblAirInHiLo = New System.Windows.Forms.Label()
        Me.optAirInHiLo_1 = New System.Windows.Forms.RadioButton()
        Me.optAirInHiLo_0 = New System.Windows.Forms.RadioButton()
        Me.optAirInType_2 = New System.Windows.Forms.RadioButton()
        Me.optAirInType_1 = New System.Windows.Forms.RadioButton()
        Me.optAirInType_0 = New System.Windows.Forms.RadioButton()
        Me.fra_HiLo = New System.Windows.Forms.GroupBox()
        Me.lblHiLo_Comment = New System.Windows.Forms.Label()
        Me.optHiLo_0 = New System.Windows.Forms.RadioButton()
        Me.optHiLo_1 = New System.Windows.Forms.RadioButton()
        Me.dgView = New System.Windows.Forms.DataGridView()
        Me.cmdTiku_3 = New System.Windows.Forms.Button()
        Me.cmdTiku_4 = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.fra_Sw.SuspendLayout()
        Me.gpIn_SWC.SuspendLayout()
        Me.gpIn_SW.SuspendLayout()
        Me.gpCodeList.SuspendLayout()
        Me.pan_HoodEA_1.SuspendLayout()
        Me.pan_HoodOA_1.SuspendLayout()
        Me.pan_HoodEA_0.SuspendLayout()
        Me.pan_HoodOA_0.SuspendLayout()
        Me.pan_Qhi_1.SuspendLayout()
        Me.gpKW_KWC_1.SuspendLayout()
        Me.pan_Qhi_0.SuspendLayout()
        Me.gpKW_KWC_0.SuspendLayout()
        Me.pan_Auto.SuspendLayout()
        Me.fra_In.SuspendLayout()
        Me.gpIn_HiLo.SuspendLayout()
        Me.fra_HiLo.SuspendLayout()
        CType(Me.dgView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.Transparent
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 80.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 101.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 83.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.cmdSwRev, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.cmdHoodRev, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 3, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(566, 669)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(384, 27)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'cmdSwRev
        '
        Me.cmdSwRev.AutoSize = True
        Me.cmdSwRev.Location = New System.Drawing.Point(203, 3)
        Me.cmdSwRev.Name = "cmdSwRev"
        Me.cmdSwRev.Size = New System.Drawing.Size(94, 21)
        Me.cmdSwRev.TabIndex = 2
        Me.cmdSwRev.Text = "スイッチのみ変更"
        Me.cmdSwRev.UseVisualStyleBackColor = True
        '
        'cmdHoodRev
        '
        Me.cmdHoodRev.AutoSize = True
        Me.cmdHoodRev.Location = New System.Drawing.Point(83, 3)
        Me.cmdHoodRev.Name = "cmdHoodRev"
        Me.cmdHoodRev.Size = New System.Drawing.Size(113, 21)
        Me.cmdHoodRev.TabIndex = 1
        Me.cmdHoodRev.Text = "屋外ﾌｰﾄﾞのみ変更"
        Me.cmdHoodRev.UseVisualStyleBackColor = True
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(6, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.AutoSize = True
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(304, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(76, 21)
        Me.Cancel_Button.TabIndex = 3
        Me.Cancel_Button.Text = "キャンセル"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.lstQhiType_1)
        Me.Panel1.Controls.Add(Me.fra_Sw)
        Me.Panel1.Controls.Add(Me.gpCodeList)
        Me.Panel1.Controls.Add(Me.pan_HoodEA_1)
        Me.Panel1.Controls.Add(Me.pan_HoodOA_1)
        Me.Panel1.Controls.Add(Me.pan_HoodEA_0)
        Me.Panel1.Controls.Add(Me.pan_HoodOA_0)
        Me.Panel1.Controls.Add(Me.pan_Qhi_1)
        Me.Panel1.Controls.Add(Me.pan_Qhi_0)
        Me.Panel1.Controls.Add(Me.pan_Auto)
        Me.Panel1.Controls.Add(Me.lblLine_X1)
        Me.Panel1.Controls.Add(Me.lblLine_X0)
        Me.Panel1.Controls.Add(Me.lblLine_Y)
        Me.Panel1.Controls.Add(Me.lblTitle_1)
        Me.Panel1.Controls.Add(Me.lblTitleQhi_1)
        Me.Panel1.Controls.Add(Me.lblTitle_0)
        Me.Panel1.Controls.Add(Me.lblTitleQhi_0)
        Me.Panel1.Controls.Add(Me.lstQhiType_0)
        Me.Panel1.Controls.Add(Me.lblStatic6_21)
        Me.Panel1.Controls.Add(Me.lblStatic6_2)
        Me.Panel1.Controls.Add(Me.lblStatic6_10)
        Me.Panel1.Controls.Add(Me.lblStatic6_0)
        Me.Panel1.Controls.Add(Me.fra_In)
        Me.Panel1.Controls.Add(Me.fra_HiLo)
        Me.Panel1.Location = New System.Drawing.Point(12, 12)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(938, 646)
        Me.Panel1.TabIndex = 0
        '
        'lstQhiType_1
        '
        Me.lstQhiType_1.FormattingEnabled = True
        Me.lstQhiType_1.ItemHeight = 12
        Me.lstQhiType_1.Location = New System.Drawing.Point(787, 32)
        Me.lstQhiType_1.Name = "lstQhiType_1"
        Me.lstQhiType_1.Size = New System.Drawing.Size(75, 16)
        Me.lstQhiType_1.TabIndex = 343
        Me.lstQhiType_1.Visible = False
        '
        'fra_Sw
        '
        Me.fra_Sw.BackColor = System.Drawing.Color.Transparent
        Me.fra_Sw.Controls.Add(Me.gpIn_SWC)
        Me.fra_Sw.Controls.Add(Me.gpIn_SW)
        Me.fra_Sw.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.fra_Sw.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fra_Sw.Location = New System.Drawing.Point(768, 434)
        Me.fra_Sw.Name = "fra_Sw"
        Me.fra_Sw.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fra_Sw.Size = New System.Drawing.Size(164, 143)
        Me.fra_Sw.TabIndex = 342
        Me.fra_Sw.TabStop = False
        Me.fra_Sw.Text = "【スイッチ設定】"
        '
        'gpIn_SWC
        '
        Me.gpIn_SWC.Controls.Add(Me.cboSWC)
        Me.gpIn_SWC.Controls.Add(Me.lblSWC)
        Me.gpIn_SWC.Location = New System.Drawing.Point(7, 83)
        Me.gpIn_SWC.Name = "gpIn_SWC"
        Me.gpIn_SWC.Size = New System.Drawing.Size(150, 55)
        Me.gpIn_SWC.TabIndex = 43
        Me.gpIn_SWC.TabStop = False
        '
        'cboSWC
        '
        Me.cboSWC.FormattingEnabled = True
        Me.cboSWC.Location = New System.Drawing.Point(12, 24)
        Me.cboSWC.Name = "cboSWC"
        Me.cboSWC.Size = New System.Drawing.Size(123, 21)
        Me.cboSWC.TabIndex = 317
        '
        'lblSWC
        '
        Me.lblSWC.AutoSize = True
        Me.lblSWC.Location = New System.Drawing.Point(8, 2)
        Me.lblSWC.Name = "lblSWC"
        Me.lblSWC.Size = New System.Drawing.Size(82, 13)
        Me.lblSWC.TabIndex = 315
        Me.lblSWC.Text = "スイッチカバー"
        '
        'gpIn_SW
        '
        Me.gpIn_SW.Controls.Add(Me.cboSW)
        Me.gpIn_SW.Controls.Add(Me.lblSW)
        Me.gpIn_SW.Location = New System.Drawing.Point(7, 25)
        Me.gpIn_SW.Name = "gpIn_SW"
        Me.gpIn_SW.Size = New System.Drawing.Size(150, 55)
        Me.gpIn_SW.TabIndex = 42
        Me.gpIn_SW.TabStop = False
        '
        'cboSW
        '
        Me.cboSW.FormattingEnabled = True
        Me.cboSW.Items.AddRange(New Object() {"両方あり", "両方なし", "常時のみあり", "局所のみあり"})
        Me.cboSW.Location = New System.Drawing.Point(12, 24)
        Me.cboSW.Name = "cboSW"
        Me.cboSW.Size = New System.Drawing.Size(123, 21)
        Me.cboSW.TabIndex = 316
        '
        'lblSW
        '
        Me.lblSW.AutoSize = True
        Me.lblSW.Location = New System.Drawing.Point(8, 2)
        Me.lblSW.Name = "lblSW"
        Me.lblSW.Size = New System.Drawing.Size(143, 13)
        Me.lblSW.TabIndex = 315
        Me.lblSW.Text = "ｽｲｯﾁ有無(常時/局所)"
        '
        'gpCodeList
        '
        Me.gpCodeList.Controls.Add(Me.lstSWC)
        Me.gpCodeList.Controls.Add(Me.lstSW)
        Me.gpCodeList.Controls.Add(Me.lstIro)
        Me.gpCodeList.Controls.Add(Me.lstVB)
        Me.gpCodeList.Controls.Add(Me.lstAmi)
        Me.gpCodeList.Controls.Add(Me.lstGarari)
        Me.gpCodeList.Controls.Add(Me.lstUse)
        Me.gpCodeList.Controls.Add(Me.lstShape)
        Me.gpCodeList.Controls.Add(Me.lstZai)
        Me.gpCodeList.Controls.Add(Me.lstFD)
        Me.gpCodeList.Controls.Add(Me.lstQhiIro)
        Me.gpCodeList.Controls.Add(Me.lstQhiVB)
        Me.gpCodeList.Controls.Add(Me.lstQhiShape)
        Me.gpCodeList.Controls.Add(Me.lstQhiZai)
        Me.gpCodeList.Controls.Add(Me.lstQhiFD)
        Me.gpCodeList.Controls.Add(Me.lstQhiHilo)
        Me.gpCodeList.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gpCodeList.Location = New System.Drawing.Point(768, 516)
        Me.gpCodeList.Name = "gpCodeList"
        Me.gpCodeList.Size = New System.Drawing.Size(157, 124)
        Me.gpCodeList.TabIndex = 337
        Me.gpCodeList.TabStop = False
        Me.gpCodeList.Visible = False
        '
        'lstSWC
        '
        Me.lstSWC.FormattingEnabled = True
        Me.lstSWC.Location = New System.Drawing.Point(10, 110)
        Me.lstSWC.Name = "lstSWC"
        Me.lstSWC.Size = New System.Drawing.Size(75, 17)
        Me.lstSWC.TabIndex = 16
        Me.lstSWC.Visible = False
        '
        'lstSW
        '
        Me.lstSW.FormattingEnabled = True
        Me.lstSW.Location = New System.Drawing.Point(11, 93)
        Me.lstSW.Name = "lstSW"
        Me.lstSW.Size = New System.Drawing.Size(75, 17)
        Me.lstSW.TabIndex = 15
        Me.lstSW.Visible = False
        '
        'lstIro
        '
        Me.lstIro.FormattingEnabled = True
        Me.lstIro.Location = New System.Drawing.Point(81, 91)
        Me.lstIro.Name = "lstIro"
        Me.lstIro.Size = New System.Drawing.Size(75, 17)
        Me.lstIro.TabIndex = 14
        Me.lstIro.Visible = False
        '
        'lstVB
        '
        Me.lstVB.FormattingEnabled = True
        Me.lstVB.Location = New System.Drawing.Point(81, 78)
        Me.lstVB.Name = "lstVB"
        Me.lstVB.Size = New System.Drawing.Size(75, 17)
        Me.lstVB.TabIndex = 13
        Me.lstVB.Visible = False
        '
        'lstAmi
        '
        Me.lstAmi.FormattingEnabled = True
        Me.lstAmi.Location = New System.Drawing.Point(81, 67)
        Me.lstAmi.Name = "lstAmi"
        Me.lstAmi.Size = New System.Drawing.Size(75, 17)
        Me.lstAmi.TabIndex = 12
        Me.lstAmi.Visible = False
        '
        'lstGarari
        '
        Me.lstGarari.FormattingEnabled = True
        Me.lstGarari.Location = New System.Drawing.Point(81, 55)
        Me.lstGarari.Name = "lstGarari"
        Me.lstGarari.Size = New System.Drawing.Size(75, 17)
        Me.lstGarari.TabIndex = 11
        Me.lstGarari.Visible = False
        '
        'lstUse
        '
        Me.lstUse.FormattingEnabled = True
        Me.lstUse.Location = New System.Drawing.Point(83, 44)
        Me.lstUse.Name = "lstUse"
        Me.lstUse.Size = New System.Drawing.Size(75, 17)
        Me.lstUse.TabIndex = 10
        Me.lstUse.Visible = False
        '
        'lstShape
        '
        Me.lstShape.FormattingEnabled = True
        Me.lstShape.Location = New System.Drawing.Point(82, 32)
        Me.lstShape.Name = "lstShape"
        Me.lstShape.Size = New System.Drawing.Size(75, 17)
        Me.lstShape.TabIndex = 9
        Me.lstShape.Visible = False
        '
        'lstZai
        '
        Me.lstZai.FormattingEnabled = True
        Me.lstZai.Location = New System.Drawing.Point(82, 19)
        Me.lstZai.Name = "lstZai"
        Me.lstZai.Size = New System.Drawing.Size(75, 17)
        Me.lstZai.TabIndex = 8
        Me.lstZai.Visible = False
        '
        'lstFD
        '
        Me.lstFD.FormattingEnabled = True
        Me.lstFD.Location = New System.Drawing.Point(82, 6)
        Me.lstFD.Name = "lstFD"
        Me.lstFD.Size = New System.Drawing.Size(75, 17)
        Me.lstFD.TabIndex = 7
        Me.lstFD.Visible = False
        '
        'lstQhiIro
        '
        Me.lstQhiIro.FormattingEnabled = True
        Me.lstQhiIro.Location = New System.Drawing.Point(9, 81)
        Me.lstQhiIro.Name = "lstQhiIro"
        Me.lstQhiIro.Size = New System.Drawing.Size(75, 17)
        Me.lstQhiIro.TabIndex = 6
        Me.lstQhiIro.Visible = False
        '
        'lstQhiVB
        '
        Me.lstQhiVB.FormattingEnabled = True
        Me.lstQhiVB.Location = New System.Drawing.Point(7, 68)
        Me.lstQhiVB.Name = "lstQhiVB"
        Me.lstQhiVB.Size = New System.Drawing.Size(75, 17)
        Me.lstQhiVB.TabIndex = 5
        Me.lstQhiVB.Visible = False
        '
        'lstQhiShape
        '
        Me.lstQhiShape.FormattingEnabled = True
        Me.lstQhiShape.Location = New System.Drawing.Point(6, 55)
        Me.lstQhiShape.Name = "lstQhiShape"
        Me.lstQhiShape.Size = New System.Drawing.Size(75, 17)
        Me.lstQhiShape.TabIndex = 4
        Me.lstQhiShape.Visible = False
        '
        'lstQhiZai
        '
        Me.lstQhiZai.FormattingEnabled = True
        Me.lstQhiZai.Location = New System.Drawing.Point(8, 44)
        Me.lstQhiZai.Name = "lstQhiZai"
        Me.lstQhiZai.Size = New System.Drawing.Size(75, 17)
        Me.lstQhiZai.TabIndex = 3
        Me.lstQhiZai.Visible = False
        '
        'lstQhiFD
        '
        Me.lstQhiFD.FormattingEnabled = True
        Me.lstQhiFD.Location = New System.Drawing.Point(7, 32)
        Me.lstQhiFD.Name = "lstQhiFD"
        Me.lstQhiFD.Size = New System.Drawing.Size(75, 17)
        Me.lstQhiFD.TabIndex = 2
        Me.lstQhiFD.Visible = False
        '
        'lstQhiHilo
        '
        Me.lstQhiHilo.FormattingEnabled = True
        Me.lstQhiHilo.Location = New System.Drawing.Point(7, 19)
        Me.lstQhiHilo.Name = "lstQhiHilo"
        Me.lstQhiHilo.Size = New System.Drawing.Size(75, 17)
        Me.lstQhiHilo.TabIndex = 1
        Me.lstQhiHilo.Visible = False
        '
        'pan_HoodEA_1
        '
        Me.pan_HoodEA_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pan_HoodEA_1.Controls.Add(Me.lblEA_1)
        Me.pan_HoodEA_1.Controls.Add(Me.cboIro_EA_1)
        Me.pan_HoodEA_1.Controls.Add(Me.lblIro_EA_1)
        Me.pan_HoodEA_1.Controls.Add(Me.cboVB_EA_1)
        Me.pan_HoodEA_1.Controls.Add(Me.lblVB_EA_1)
        Me.pan_HoodEA_1.Controls.Add(Me.cboAmi_EA_1)
        Me.pan_HoodEA_1.Controls.Add(Me.cboZai_EA_1)
        Me.pan_HoodEA_1.Controls.Add(Me.lblAmi_EA_1)
        Me.pan_HoodEA_1.Controls.Add(Me.cboFD_EA_1)
        Me.pan_HoodEA_1.Controls.Add(Me.cboGarari_EA_1)
        Me.pan_HoodEA_1.Controls.Add(Me.lblZai_EA_1)
        Me.pan_HoodEA_1.Controls.Add(Me.lblGarari_EA_1)
        Me.pan_HoodEA_1.Controls.Add(Me.cboShape_EA_1)
        Me.pan_HoodEA_1.Controls.Add(Me.cboUse_EA_1)
        Me.pan_HoodEA_1.Controls.Add(Me.lblMsgHood_EA_1)
        Me.pan_HoodEA_1.Controls.Add(Me.lblUse_EA_1)
        Me.pan_HoodEA_1.Controls.Add(Me.lblFD_EA_1)
        Me.pan_HoodEA_1.Controls.Add(Me.lblShape_EA_1)
        Me.pan_HoodEA_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pan_HoodEA_1.Location = New System.Drawing.Point(496, 364)
        Me.pan_HoodEA_1.Name = "pan_HoodEA_1"
        Me.pan_HoodEA_1.Size = New System.Drawing.Size(250, 276)
        Me.pan_HoodEA_1.TabIndex = 334
        '
        'lblEA_1
        '
        Me.lblEA_1.AutoSize = True
        Me.lblEA_1.Location = New System.Drawing.Point(8, 12)
        Me.lblEA_1.Name = "lblEA_1"
        Me.lblEA_1.Size = New System.Drawing.Size(154, 13)
        Me.lblEA_1.TabIndex = 336
        Me.lblEA_1.Text = "【屋外フード設定 (排気)】"
        '
        'cboIro_EA_1
        '
        Me.cboIro_EA_1.FormattingEnabled = True
        Me.cboIro_EA_1.Location = New System.Drawing.Point(90, 226)
        Me.cboIro_EA_1.Name = "cboIro_EA_1"
        Me.cboIro_EA_1.Size = New System.Drawing.Size(150, 21)
        Me.cboIro_EA_1.TabIndex = 8
        '
        'lblIro_EA_1
        '
        Me.lblIro_EA_1.AutoSize = True
        Me.lblIro_EA_1.BackColor = System.Drawing.Color.Transparent
        Me.lblIro_EA_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIro_EA_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblIro_EA_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIro_EA_1.Location = New System.Drawing.Point(10, 231)
        Me.lblIro_EA_1.Name = "lblIro_EA_1"
        Me.lblIro_EA_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIro_EA_1.Size = New System.Drawing.Size(21, 13)
        Me.lblIro_EA_1.TabIndex = 344
        Me.lblIro_EA_1.Text = "色"
        Me.lblIro_EA_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboVB_EA_1
        '
        Me.cboVB_EA_1.FormattingEnabled = True
        Me.cboVB_EA_1.Location = New System.Drawing.Point(90, 199)
        Me.cboVB_EA_1.Name = "cboVB_EA_1"
        Me.cboVB_EA_1.Size = New System.Drawing.Size(150, 21)
        Me.cboVB_EA_1.TabIndex = 7
        '
        'lblVB_EA_1
        '
        Me.lblVB_EA_1.AutoSize = True
        Me.lblVB_EA_1.BackColor = System.Drawing.Color.Transparent
        Me.lblVB_EA_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVB_EA_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblVB_EA_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVB_EA_1.Location = New System.Drawing.Point(10, 204)
        Me.lblVB_EA_1.Name = "lblVB_EA_1"
        Me.lblVB_EA_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVB_EA_1.Size = New System.Drawing.Size(63, 13)
        Me.lblVB_EA_1.TabIndex = 342
        Me.lblVB_EA_1.Text = "品番種類"
        Me.lblVB_EA_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboAmi_EA_1
        '
        Me.cboAmi_EA_1.FormattingEnabled = True
        Me.cboAmi_EA_1.Location = New System.Drawing.Point(90, 172)
        Me.cboAmi_EA_1.Name = "cboAmi_EA_1"
        Me.cboAmi_EA_1.Size = New System.Drawing.Size(150, 21)
        Me.cboAmi_EA_1.TabIndex = 6
        '
        'cboZai_EA_1
        '
        Me.cboZai_EA_1.FormattingEnabled = True
        Me.cboZai_EA_1.Location = New System.Drawing.Point(90, 64)
        Me.cboZai_EA_1.Name = "cboZai_EA_1"
        Me.cboZai_EA_1.Size = New System.Drawing.Size(150, 21)
        Me.cboZai_EA_1.TabIndex = 2
        '
        'lblAmi_EA_1
        '
        Me.lblAmi_EA_1.AutoSize = True
        Me.lblAmi_EA_1.BackColor = System.Drawing.Color.Transparent
        Me.lblAmi_EA_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAmi_EA_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAmi_EA_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAmi_EA_1.Location = New System.Drawing.Point(10, 177)
        Me.lblAmi_EA_1.Name = "lblAmi_EA_1"
        Me.lblAmi_EA_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAmi_EA_1.Size = New System.Drawing.Size(61, 13)
        Me.lblAmi_EA_1.TabIndex = 333
        Me.lblAmi_EA_1.Text = "網の有無"
        Me.lblAmi_EA_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboFD_EA_1
        '
        Me.cboFD_EA_1.FormattingEnabled = True
        Me.cboFD_EA_1.Location = New System.Drawing.Point(90, 37)
        Me.cboFD_EA_1.Name = "cboFD_EA_1"
        Me.cboFD_EA_1.Size = New System.Drawing.Size(150, 21)
        Me.cboFD_EA_1.TabIndex = 1
        '
        'cboGarari_EA_1
        '
        Me.cboGarari_EA_1.FormattingEnabled = True
        Me.cboGarari_EA_1.Location = New System.Drawing.Point(90, 145)
        Me.cboGarari_EA_1.Name = "cboGarari_EA_1"
        Me.cboGarari_EA_1.Size = New System.Drawing.Size(150, 21)
        Me.cboGarari_EA_1.TabIndex = 5
        '
        'lblZai_EA_1
        '
        Me.lblZai_EA_1.AutoSize = True
        Me.lblZai_EA_1.Location = New System.Drawing.Point(10, 67)
        Me.lblZai_EA_1.Name = "lblZai_EA_1"
        Me.lblZai_EA_1.Size = New System.Drawing.Size(35, 13)
        Me.lblZai_EA_1.TabIndex = 329
        Me.lblZai_EA_1.Text = "材質"
        '
        'lblGarari_EA_1
        '
        Me.lblGarari_EA_1.AutoSize = True
        Me.lblGarari_EA_1.BackColor = System.Drawing.Color.Transparent
        Me.lblGarari_EA_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGarari_EA_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblGarari_EA_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGarari_EA_1.Location = New System.Drawing.Point(10, 150)
        Me.lblGarari_EA_1.Name = "lblGarari_EA_1"
        Me.lblGarari_EA_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGarari_EA_1.Size = New System.Drawing.Size(77, 13)
        Me.lblGarari_EA_1.TabIndex = 335
        Me.lblGarari_EA_1.Text = "ガラリの有無"
        Me.lblGarari_EA_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboShape_EA_1
        '
        Me.cboShape_EA_1.FormattingEnabled = True
        Me.cboShape_EA_1.Location = New System.Drawing.Point(90, 91)
        Me.cboShape_EA_1.Name = "cboShape_EA_1"
        Me.cboShape_EA_1.Size = New System.Drawing.Size(150, 21)
        Me.cboShape_EA_1.TabIndex = 3
        Me.cboShape_EA_1.Text = "防風板ﾌﾗｯﾄ(覆い付)"
        '
        'cboUse_EA_1
        '
        Me.cboUse_EA_1.FormattingEnabled = True
        Me.cboUse_EA_1.Location = New System.Drawing.Point(90, 118)
        Me.cboUse_EA_1.Name = "cboUse_EA_1"
        Me.cboUse_EA_1.Size = New System.Drawing.Size(150, 21)
        Me.cboUse_EA_1.TabIndex = 4
        '
        'lblMsgHood_EA_1
        '
        Me.lblMsgHood_EA_1.AutoSize = True
        Me.lblMsgHood_EA_1.ForeColor = System.Drawing.Color.Red
        Me.lblMsgHood_EA_1.Location = New System.Drawing.Point(40, 251)
        Me.lblMsgHood_EA_1.Name = "lblMsgHood_EA_1"
        Me.lblMsgHood_EA_1.Size = New System.Drawing.Size(185, 13)
        Me.lblMsgHood_EA_1.TabIndex = 337
        Me.lblMsgHood_EA_1.Text = "選択条件のフードはありません。"
        Me.lblMsgHood_EA_1.Visible = False
        '
        'lblUse_EA_1
        '
        Me.lblUse_EA_1.AutoSize = True
        Me.lblUse_EA_1.Location = New System.Drawing.Point(10, 121)
        Me.lblUse_EA_1.Name = "lblUse_EA_1"
        Me.lblUse_EA_1.Size = New System.Drawing.Size(35, 13)
        Me.lblUse_EA_1.TabIndex = 328
        Me.lblUse_EA_1.Text = "用途"
        '
        'lblFD_EA_1
        '
        Me.lblFD_EA_1.AutoSize = True
        Me.lblFD_EA_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFD_EA_1.Location = New System.Drawing.Point(10, 40)
        Me.lblFD_EA_1.Name = "lblFD_EA_1"
        Me.lblFD_EA_1.Size = New System.Drawing.Size(64, 13)
        Me.lblFD_EA_1.TabIndex = 331
        Me.lblFD_EA_1.Text = "FDの有無"
        '
        'lblShape_EA_1
        '
        Me.lblShape_EA_1.AutoSize = True
        Me.lblShape_EA_1.Location = New System.Drawing.Point(10, 94)
        Me.lblShape_EA_1.Name = "lblShape_EA_1"
        Me.lblShape_EA_1.Size = New System.Drawing.Size(35, 13)
        Me.lblShape_EA_1.TabIndex = 330
        Me.lblShape_EA_1.Text = "形状"
        '
        'pan_HoodOA_1
        '
        Me.pan_HoodOA_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pan_HoodOA_1.Controls.Add(Me.lblOA_1)
        Me.pan_HoodOA_1.Controls.Add(Me.cboIro_OA_1)
        Me.pan_HoodOA_1.Controls.Add(Me.lblIro_OA_1)
        Me.pan_HoodOA_1.Controls.Add(Me.cboVB_OA_1)
        Me.pan_HoodOA_1.Controls.Add(Me.lblVB_OA_1)
        Me.pan_HoodOA_1.Controls.Add(Me.cboAmi_OA_1)
        Me.pan_HoodOA_1.Controls.Add(Me.cboZai_OA_1)
        Me.pan_HoodOA_1.Controls.Add(Me.lblAmi_OA_1)
        Me.pan_HoodOA_1.Controls.Add(Me.cboFD_OA_1)
        Me.pan_HoodOA_1.Controls.Add(Me.cboGarari_OA_1)
        Me.pan_HoodOA_1.Controls.Add(Me.lblZai_OA_1)
        Me.pan_HoodOA_1.Controls.Add(Me.lblGarari_OA_1)
        Me.pan_HoodOA_1.Controls.Add(Me.cboShape_OA_1)
        Me.pan_HoodOA_1.Controls.Add(Me.cboUse_OA_1)
        Me.pan_HoodOA_1.Controls.Add(Me.lblMsgHood_OA_1)
        Me.pan_HoodOA_1.Controls.Add(Me.lblUse_OA_1)
        Me.pan_HoodOA_1.Controls.Add(Me.lblFD_OA_1)
        Me.pan_HoodOA_1.Controls.Add(Me.lblShape_OA_1)
        Me.pan_HoodOA_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pan_HoodOA_1.Location = New System.Drawing.Point(234, 364)
        Me.pan_HoodOA_1.Name = "pan_HoodOA_1"
        Me.pan_HoodOA_1.Size = New System.Drawing.Size(250, 276)
        Me.pan_HoodOA_1.TabIndex = 333
        '
        'lblOA_1
        '
        Me.lblOA_1.AutoSize = True
        Me.lblOA_1.Location = New System.Drawing.Point(8, 12)
        Me.lblOA_1.Name = "lblOA_1"
        Me.lblOA_1.Size = New System.Drawing.Size(154, 13)
        Me.lblOA_1.TabIndex = 336
        Me.lblOA_1.Text = "【屋外フード設定 (給気)】"
        '
        'cboIro_OA_1
        '
        Me.cboIro_OA_1.FormattingEnabled = True
        Me.cboIro_OA_1.Location = New System.Drawing.Point(90, 226)
        Me.cboIro_OA_1.Name = "cboIro_OA_1"
        Me.cboIro_OA_1.Size = New System.Drawing.Size(150, 21)
        Me.cboIro_OA_1.TabIndex = 8
        '
        'lblIro_OA_1
        '
        Me.lblIro_OA_1.AutoSize = True
        Me.lblIro_OA_1.BackColor = System.Drawing.Color.Transparent
        Me.lblIro_OA_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIro_OA_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblIro_OA_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIro_OA_1.Location = New System.Drawing.Point(10, 231)
        Me.lblIro_OA_1.Name = "lblIro_OA_1"
        Me.lblIro_OA_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIro_OA_1.Size = New System.Drawing.Size(21, 13)
        Me.lblIro_OA_1.TabIndex = 344
        Me.lblIro_OA_1.Text = "色"
        Me.lblIro_OA_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboVB_OA_1
        '
        Me.cboVB_OA_1.FormattingEnabled = True
        Me.cboVB_OA_1.Location = New System.Drawing.Point(90, 199)
        Me.cboVB_OA_1.Name = "cboVB_OA_1"
        Me.cboVB_OA_1.Size = New System.Drawing.Size(150, 21)
        Me.cboVB_OA_1.TabIndex = 7
        '
        'lblVB_OA_1
        '
        Me.lblVB_OA_1.AutoSize = True
        Me.lblVB_OA_1.BackColor = System.Drawing.Color.Transparent
        Me.lblVB_OA_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVB_OA_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblVB_OA_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVB_OA_1.Location = New System.Drawing.Point(10, 204)
        Me.lblVB_OA_1.Name = "lblVB_OA_1"
        Me.lblVB_OA_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVB_OA_1.Size = New System.Drawing.Size(63, 13)
        Me.lblVB_OA_1.TabIndex = 342
        Me.lblVB_OA_1.Text = "品番種類"
        Me.lblVB_OA_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboAmi_OA_1
        '
        Me.cboAmi_OA_1.FormattingEnabled = True
        Me.cboAmi_OA_1.Location = New System.Drawing.Point(90, 172)
        Me.cboAmi_OA_1.Name = "cboAmi_OA_1"
        Me.cboAmi_OA_1.Size = New System.Drawing.Size(150, 21)
        Me.cboAmi_OA_1.TabIndex = 6
        '
        'cboZai_OA_1
        '
        Me.cboZai_OA_1.FormattingEnabled = True
        Me.cboZai_OA_1.Location = New System.Drawing.Point(90, 64)
        Me.cboZai_OA_1.Name = "cboZai_OA_1"
        Me.cboZai_OA_1.Size = New System.Drawing.Size(150, 21)
        Me.cboZai_OA_1.TabIndex = 2
        '
        'lblAmi_OA_1
        '
        Me.lblAmi_OA_1.AutoSize = True
        Me.lblAmi_OA_1.BackColor = System.Drawing.Color.Transparent
        Me.lblAmi_OA_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAmi_OA_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAmi_OA_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAmi_OA_1.Location = New System.Drawing.Point(10, 177)
        Me.lblAmi_OA_1.Name = "lblAmi_OA_1"
        Me.lblAmi_OA_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAmi_OA_1.Size = New System.Drawing.Size(61, 13)
        Me.lblAmi_OA_1.TabIndex = 333
        Me.lblAmi_OA_1.Text = "網の有無"
        Me.lblAmi_OA_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboFD_OA_1
        '
        Me.cboFD_OA_1.FormattingEnabled = True
        Me.cboFD_OA_1.Location = New System.Drawing.Point(90, 37)
        Me.cboFD_OA_1.Name = "cboFD_OA_1"
        Me.cboFD_OA_1.Size = New System.Drawing.Size(150, 21)
        Me.cboFD_OA_1.TabIndex = 1
        '
        'cboGarari_OA_1
        '
        Me.cboGarari_OA_1.FormattingEnabled = True
        Me.cboGarari_OA_1.Location = New System.Drawing.Point(90, 145)
        Me.cboGarari_OA_1.Name = "cboGarari_OA_1"
        Me.cboGarari_OA_1.Size = New System.Drawing.Size(150, 21)
        Me.cboGarari_OA_1.TabIndex = 5
        '
        'lblZai_OA_1
        '
        Me.lblZai_OA_1.AutoSize = True
        Me.lblZai_OA_1.Location = New System.Drawing.Point(10, 67)
        Me.lblZai_OA_1.Name = "lblZai_OA_1"
        Me.lblZai_OA_1.Size = New System.Drawing.Size(35, 13)
        Me.lblZai_OA_1.TabIndex = 329
        Me.lblZai_OA_1.Text = "材質"
        '
        'lblGarari_OA_1
        '
        Me.lblGarari_OA_1.AutoSize = True
        Me.lblGarari_OA_1.BackColor = System.Drawing.Color.Transparent
        Me.lblGarari_OA_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGarari_OA_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblGarari_OA_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGarari_OA_1.Location = New System.Drawing.Point(10, 150)
        Me.lblGarari_OA_1.Name = "lblGarari_OA_1"
        Me.lblGarari_OA_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGarari_OA_1.Size = New System.Drawing.Size(77, 13)
        Me.lblGarari_OA_1.TabIndex = 335
        Me.lblGarari_OA_1.Text = "ガラリの有無"
        Me.lblGarari_OA_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboShape_OA_1
        '
        Me.cboShape_OA_1.FormattingEnabled = True
        Me.cboShape_OA_1.Location = New System.Drawing.Point(90, 91)
        Me.cboShape_OA_1.Name = "cboShape_OA_1"
        Me.cboShape_OA_1.Size = New System.Drawing.Size(150, 21)
        Me.cboShape_OA_1.TabIndex = 3
        Me.cboShape_OA_1.Text = "防風板ﾌﾗｯﾄ(覆い付)"
        '
        'cboUse_OA_1
        '
        Me.cboUse_OA_1.FormattingEnabled = True
        Me.cboUse_OA_1.Location = New System.Drawing.Point(90, 118)
        Me.cboUse_OA_1.Name = "cboUse_OA_1"
        Me.cboUse_OA_1.Size = New System.Drawing.Size(150, 21)
        Me.cboUse_OA_1.TabIndex = 4
        '
        'lblMsgHood_OA_1
        '
        Me.lblMsgHood_OA_1.AutoSize = True
        Me.lblMsgHood_OA_1.ForeColor = System.Drawing.Color.Red
        Me.lblMsgHood_OA_1.Location = New System.Drawing.Point(40, 251)
        Me.lblMsgHood_OA_1.Name = "lblMsgHood_OA_1"
        Me.lblMsgHood_OA_1.Size = New System.Drawing.Size(185, 13)
        Me.lblMsgHood_OA_1.TabIndex = 337
        Me.lblMsgHood_OA_1.Text = "選択条件のフードはありません。"
        Me.lblMsgHood_OA_1.Visible = False
        '
        'lblUse_OA_1
        '
        Me.lblUse_OA_1.AutoSize = True
        Me.lblUse_OA_1.Location = New System.Drawing.Point(10, 121)
        Me.lblUse_OA_1.Name = "lblUse_OA_1"
        Me.lblUse_OA_1.Size = New System.Drawing.Size(35, 13)
        Me.lblUse_OA_1.TabIndex = 328
        Me.lblUse_OA_1.Text = "用途"
        '
        'lblFD_OA_1
        '
        Me.lblFD_OA_1.AutoSize = True
        Me.lblFD_OA_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFD_OA_1.Location = New System.Drawing.Point(10, 40)
        Me.lblFD_OA_1.Name = "lblFD_OA_1"
        Me.lblFD_OA_1.Size = New System.Drawing.Size(64, 13)
        Me.lblFD_OA_1.TabIndex = 331
        Me.lblFD_OA_1.Text = "FDの有無"
        '
        'lblShape_OA_1
        '
        Me.lblShape_OA_1.AutoSize = True
        Me.lblShape_OA_1.Location = New System.Drawing.Point(10, 94)
        Me.lblShape_OA_1.Name = "lblShape_OA_1"
        Me.lblShape_OA_1.Size = New System.Drawing.Size(35, 13)
        Me.lblShape_OA_1.TabIndex = 330
        Me.lblShape_OA_1.Text = "形状"
        '
        'pan_HoodEA_0
        '
        Me.pan_HoodEA_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pan_HoodEA_0.Controls.Add(Me.lblEA_0)
        Me.pan_HoodEA_0.Controls.Add(Me.cboIro_EA_0)
        Me.pan_HoodEA_0.Controls.Add(Me.lblIro_EA_0)
        Me.pan_HoodEA_0.Controls.Add(Me.cboVB_EA_0)
        Me.pan_HoodEA_0.Controls.Add(Me.lblVB_EA_0)
        Me.pan_HoodEA_0.Controls.Add(Me.cboAmi_EA_0)
        Me.pan_HoodEA_0.Controls.Add(Me.cboZai_EA_0)
        Me.pan_HoodEA_0.Controls.Add(Me.lblAmi_EA_0)
        Me.pan_HoodEA_0.Controls.Add(Me.cboFD_EA_0)
        Me.pan_HoodEA_0.Controls.Add(Me.cboGarari_EA_0)
        Me.pan_HoodEA_0.Controls.Add(Me.lblZai_EA_0)
        Me.pan_HoodEA_0.Controls.Add(Me.lblGarari_EA_0)
        Me.pan_HoodEA_0.Controls.Add(Me.cboShape_EA_0)
        Me.pan_HoodEA_0.Controls.Add(Me.cboUse_EA_0)
        Me.pan_HoodEA_0.Controls.Add(Me.lblMsgHood_EA_0)
        Me.pan_HoodEA_0.Controls.Add(Me.lblUse_EA_0)
        Me.pan_HoodEA_0.Controls.Add(Me.lblFD_EA_0)
        Me.pan_HoodEA_0.Controls.Add(Me.lblShape_EA_0)
        Me.pan_HoodEA_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pan_HoodEA_0.Location = New System.Drawing.Point(496, 57)
        Me.pan_HoodEA_0.Name = "pan_HoodEA_0"
        Me.pan_HoodEA_0.Size = New System.Drawing.Size(250, 276)
        Me.pan_HoodEA_0.TabIndex = 332
        '
        'lblEA_0
        '
        Me.lblEA_0.AutoSize = True
        Me.lblEA_0.Location = New System.Drawing.Point(8, 12)
        Me.lblEA_0.Name = "lblEA_0"
        Me.lblEA_0.Size = New System.Drawing.Size(154, 13)
        Me.lblEA_0.TabIndex = 336
        Me.lblEA_0.Text = "【屋外フード設定 (排気)】"
        '
        'cboIro_EA_0
        '
        Me.cboIro_EA_0.FormattingEnabled = True
        Me.cboIro_EA_0.Location = New System.Drawing.Point(90, 226)
        Me.cboIro_EA_0.Name = "cboIro_EA_0"
        Me.cboIro_EA_0.Size = New System.Drawing.Size(150, 21)
        Me.cboIro_EA_0.TabIndex = 8
        '
        'lblIro_EA_0
        '
        Me.lblIro_EA_0.AutoSize = True
        Me.lblIro_EA_0.BackColor = System.Drawing.Color.Transparent
        Me.lblIro_EA_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIro_EA_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblIro_EA_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIro_EA_0.Location = New System.Drawing.Point(10, 231)
        Me.lblIro_EA_0.Name = "lblIro_EA_0"
        Me.lblIro_EA_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIro_EA_0.Size = New System.Drawing.Size(21, 13)
        Me.lblIro_EA_0.TabIndex = 344
        Me.lblIro_EA_0.Text = "色"
        Me.lblIro_EA_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboVB_EA_0
        '
        Me.cboVB_EA_0.FormattingEnabled = True
        Me.cboVB_EA_0.Location = New System.Drawing.Point(90, 199)
        Me.cboVB_EA_0.Name = "cboVB_EA_0"
        Me.cboVB_EA_0.Size = New System.Drawing.Size(150, 21)
        Me.cboVB_EA_0.TabIndex = 7
        '
        'lblVB_EA_0
        '
        Me.lblVB_EA_0.AutoSize = True
        Me.lblVB_EA_0.BackColor = System.Drawing.Color.Transparent
        Me.lblVB_EA_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVB_EA_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblVB_EA_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVB_EA_0.Location = New System.Drawing.Point(10, 204)
        Me.lblVB_EA_0.Name = "lblVB_EA_0"
        Me.lblVB_EA_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVB_EA_0.Size = New System.Drawing.Size(63, 13)
        Me.lblVB_EA_0.TabIndex = 342
        Me.lblVB_EA_0.Text = "品番種類"
        Me.lblVB_EA_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboAmi_EA_0
        '
        Me.cboAmi_EA_0.FormattingEnabled = True
        Me.cboAmi_EA_0.Location = New System.Drawing.Point(90, 172)
        Me.cboAmi_EA_0.Name = "cboAmi_EA_0"
        Me.cboAmi_EA_0.Size = New System.Drawing.Size(150, 21)
        Me.cboAmi_EA_0.TabIndex = 6
        '
        'cboZai_EA_0
        '
        Me.cboZai_EA_0.FormattingEnabled = True
        Me.cboZai_EA_0.Location = New System.Drawing.Point(90, 64)
        Me.cboZai_EA_0.Name = "cboZai_EA_0"
        Me.cboZai_EA_0.Size = New System.Drawing.Size(150, 21)
        Me.cboZai_EA_0.TabIndex = 2
        '
        'lblAmi_EA_0
        '
        Me.lblAmi_EA_0.AutoSize = True
        Me.lblAmi_EA_0.BackColor = System.Drawing.Color.Transparent
        Me.lblAmi_EA_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAmi_EA_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAmi_EA_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAmi_EA_0.Location = New System.Drawing.Point(10, 177)
        Me.lblAmi_EA_0.Name = "lblAmi_EA_0"
        Me.lblAmi_EA_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAmi_EA_0.Size = New System.Drawing.Size(61, 13)
        Me.lblAmi_EA_0.TabIndex = 333
        Me.lblAmi_EA_0.Text = "網の有無"
        Me.lblAmi_EA_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboFD_EA_0
        '
        Me.cboFD_EA_0.FormattingEnabled = True
        Me.cboFD_EA_0.Location = New System.Drawing.Point(90, 37)
        Me.cboFD_EA_0.Name = "cboFD_EA_0"
        Me.cboFD_EA_0.Size = New System.Drawing.Size(150, 21)
        Me.cboFD_EA_0.TabIndex = 1
        '
        'cboGarari_EA_0
        '
        Me.cboGarari_EA_0.FormattingEnabled = True
        Me.cboGarari_EA_0.Location = New System.Drawing.Point(90, 145)
        Me.cboGarari_EA_0.Name = "cboGarari_EA_0"
        Me.cboGarari_EA_0.Size = New System.Drawing.Size(150, 21)
        Me.cboGarari_EA_0.TabIndex = 5
        '
        'lblZai_EA_0
        '
        Me.lblZai_EA_0.AutoSize = True
        Me.lblZai_EA_0.Location = New System.Drawing.Point(10, 67)
        Me.lblZai_EA_0.Name = "lblZai_EA_0"
        Me.lblZai_EA_0.Size = New System.Drawing.Size(35, 13)
        Me.lblZai_EA_0.TabIndex = 329
        Me.lblZai_EA_0.Text = "材質"
        '
        'lblGarari_EA_0
        '
        Me.lblGarari_EA_0.AutoSize = True
        Me.lblGarari_EA_0.BackColor = System.Drawing.Color.Transparent
        Me.lblGarari_EA_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGarari_EA_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblGarari_EA_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGarari_EA_0.Location = New System.Drawing.Point(10, 150)
        Me.lblGarari_EA_0.Name = "lblGarari_EA_0"
        Me.lblGarari_EA_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGarari_EA_0.Size = New System.Drawing.Size(77, 13)
        Me.lblGarari_EA_0.TabIndex = 335
        Me.lblGarari_EA_0.Text = "ガラリの有無"
        Me.lblGarari_EA_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboShape_EA_0
        '
        Me.cboShape_EA_0.FormattingEnabled = True
        Me.cboShape_EA_0.Location = New System.Drawing.Point(90, 91)
        Me.cboShape_EA_0.Name = "cboShape_EA_0"
        Me.cboShape_EA_0.Size = New System.Drawing.Size(150, 21)
        Me.cboShape_EA_0.TabIndex = 3
        Me.cboShape_EA_0.Text = "防風板ﾌﾗｯﾄ(覆い付)"
        '
        'cboUse_EA_0
        '
        Me.cboUse_EA_0.FormattingEnabled = True
        Me.cboUse_EA_0.Location = New System.Drawing.Point(90, 118)
        Me.cboUse_EA_0.Name = "cboUse_EA_0"
        Me.cboUse_EA_0.Size = New System.Drawing.Size(150, 21)
        Me.cboUse_EA_0.TabIndex = 4
        '
        'lblMsgHood_EA_0
        '
        Me.lblMsgHood_EA_0.AutoSize = True
        Me.lblMsgHood_EA_0.ForeColor = System.Drawing.Color.Red
        Me.lblMsgHood_EA_0.Location = New System.Drawing.Point(40, 251)
        Me.lblMsgHood_EA_0.Name = "lblMsgHood_EA_0"
        Me.lblMsgHood_EA_0.Size = New System.Drawing.Size(185, 13)
        Me.lblMsgHood_EA_0.TabIndex = 337
        Me.lblMsgHood_EA_0.Text = "選択条件のフードはありません。"
        Me.lblMsgHood_EA_0.Visible = False
        '
        'lblUse_EA_0
        '
        Me.lblUse_EA_0.AutoSize = True
        Me.lblUse_EA_0.Location = New System.Drawing.Point(10, 121)
        Me.lblUse_EA_0.Name = "lblUse_EA_0"
        Me.lblUse_EA_0.Size = New System.Drawing.Size(35, 13)
        Me.lblUse_EA_0.TabIndex = 328
        Me.lblUse_EA_0.Text = "用途"
        '
        'lblFD_EA_0
        '
        Me.lblFD_EA_0.AutoSize = True
        Me.lblFD_EA_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFD_EA_0.Location = New System.Drawing.Point(10, 40)
        Me.lblFD_EA_0.Name = "lblFD_EA_0"
        Me.lblFD_EA_0.Size = New System.Drawing.Size(64, 13)
        Me.lblFD_EA_0.TabIndex = 331
        Me.lblFD_EA_0.Text = "FDの有無"
        '
        'lblShape_EA_0
        '
        Me.lblShape_EA_0.AutoSize = True
        Me.lblShape_EA_0.Location = New System.Drawing.Point(10, 94)
        Me.lblShape_EA_0.Name = "lblShape_EA_0"
        Me.lblShape_EA_0.Size = New System.Drawing.Size(35, 13)
        Me.lblShape_EA_0.TabIndex = 330
        Me.lblShape_EA_0.Text = "形状"
        '
        'pan_HoodOA_0
        '
        Me.pan_HoodOA_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pan_HoodOA_0.Controls.Add(Me.lblOA_0)
        Me.pan_HoodOA_0.Controls.Add(Me.cboIro_OA_0)
        Me.pan_HoodOA_0.Controls.Add(Me.lblIro_OA_0)
        Me.pan_HoodOA_0.Controls.Add(Me.cboVB_OA_0)
        Me.pan_HoodOA_0.Controls.Add(Me.lblVB_OA_0)
        Me.pan_HoodOA_0.Controls.Add(Me.cboAmi_OA_0)
        Me.pan_HoodOA_0.Controls.Add(Me.cboZai_OA_0)
        Me.pan_HoodOA_0.Controls.Add(Me.lblAmi_OA_0)
        Me.pan_HoodOA_0.Controls.Add(Me.cboFD_OA_0)
        Me.pan_HoodOA_0.Controls.Add(Me.cboGarari_OA_0)
        Me.pan_HoodOA_0.Controls.Add(Me.lblZai_OA_0)
        Me.pan_HoodOA_0.Controls.Add(Me.lblGarari_OA_0)
        Me.pan_HoodOA_0.Controls.Add(Me.cboShape_OA_0)
        Me.pan_HoodOA_0.Controls.Add(Me.cboUse_OA_0)
        Me.pan_HoodOA_0.Controls.Add(Me.lblMsgHood_OA_0)
        Me.pan_HoodOA_0.Controls.Add(Me.lblUse_OA_0)
        Me.pan_HoodOA_0.Controls.Add(Me.lblFD_OA_0)
        Me.pan_HoodOA_0.Controls.Add(Me.lblShape_OA_0)
        Me.pan_HoodOA_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pan_HoodOA_0.Location = New System.Drawing.Point(234, 57)
        Me.pan_HoodOA_0.Name = "pan_HoodOA_0"
        Me.pan_HoodOA_0.Size = New System.Drawing.Size(250, 276)
        Me.pan_HoodOA_0.TabIndex = 331
        '
        'lblOA_0
        '
        Me.lblOA_0.AutoSize = True
        Me.lblOA_0.Location = New System.Drawing.Point(8, 12)
        Me.lblOA_0.Name = "lblOA_0"
        Me.lblOA_0.Size = New System.Drawing.Size(154, 13)
        Me.lblOA_0.TabIndex = 336
        Me.lblOA_0.Text = "【屋外フード設定 (給気)】"
        '
        'cboIro_OA_0
        '
        Me.cboIro_OA_0.FormattingEnabled = True
        Me.cboIro_OA_0.Location = New System.Drawing.Point(90, 226)
        Me.cboIro_OA_0.Name = "cboIro_OA_0"
        Me.cboIro_OA_0.Size = New System.Drawing.Size(150, 21)
        Me.cboIro_OA_0.TabIndex = 8
        '
        'lblIro_OA_0
        '
        Me.lblIro_OA_0.AutoSize = True
        Me.lblIro_OA_0.BackColor = System.Drawing.Color.Transparent
        Me.lblIro_OA_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblIro_OA_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblIro_OA_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblIro_OA_0.Location = New System.Drawing.Point(10, 231)
        Me.lblIro_OA_0.Name = "lblIro_OA_0"
        Me.lblIro_OA_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblIro_OA_0.Size = New System.Drawing.Size(21, 13)
        Me.lblIro_OA_0.TabIndex = 344
        Me.lblIro_OA_0.Text = "色"
        Me.lblIro_OA_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboVB_OA_0
        '
        Me.cboVB_OA_0.FormattingEnabled = True
        Me.cboVB_OA_0.Location = New System.Drawing.Point(90, 199)
        Me.cboVB_OA_0.Name = "cboVB_OA_0"
        Me.cboVB_OA_0.Size = New System.Drawing.Size(150, 21)
        Me.cboVB_OA_0.TabIndex = 7
        '
        'lblVB_OA_0
        '
        Me.lblVB_OA_0.AutoSize = True
        Me.lblVB_OA_0.BackColor = System.Drawing.Color.Transparent
        Me.lblVB_OA_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblVB_OA_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblVB_OA_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblVB_OA_0.Location = New System.Drawing.Point(10, 204)
        Me.lblVB_OA_0.Name = "lblVB_OA_0"
        Me.lblVB_OA_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblVB_OA_0.Size = New System.Drawing.Size(63, 13)
        Me.lblVB_OA_0.TabIndex = 342
        Me.lblVB_OA_0.Text = "品番種類"
        Me.lblVB_OA_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboAmi_OA_0
        '
        Me.cboAmi_OA_0.FormattingEnabled = True
        Me.cboAmi_OA_0.Location = New System.Drawing.Point(90, 172)
        Me.cboAmi_OA_0.Name = "cboAmi_OA_0"
        Me.cboAmi_OA_0.Size = New System.Drawing.Size(150, 21)
        Me.cboAmi_OA_0.TabIndex = 6
        '
        'cboZai_OA_0
        '
        Me.cboZai_OA_0.FormattingEnabled = True
        Me.cboZai_OA_0.Location = New System.Drawing.Point(90, 64)
        Me.cboZai_OA_0.Name = "cboZai_OA_0"
        Me.cboZai_OA_0.Size = New System.Drawing.Size(150, 21)
        Me.cboZai_OA_0.TabIndex = 2
        '
        'lblAmi_OA_0
        '
        Me.lblAmi_OA_0.AutoSize = True
        Me.lblAmi_OA_0.BackColor = System.Drawing.Color.Transparent
        Me.lblAmi_OA_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAmi_OA_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblAmi_OA_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAmi_OA_0.Location = New System.Drawing.Point(10, 177)
        Me.lblAmi_OA_0.Name = "lblAmi_OA_0"
        Me.lblAmi_OA_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAmi_OA_0.Size = New System.Drawing.Size(61, 13)
        Me.lblAmi_OA_0.TabIndex = 333
        Me.lblAmi_OA_0.Text = "網の有無"
        Me.lblAmi_OA_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboFD_OA_0
        '
        Me.cboFD_OA_0.FormattingEnabled = True
        Me.cboFD_OA_0.Location = New System.Drawing.Point(90, 37)
        Me.cboFD_OA_0.Name = "cboFD_OA_0"
        Me.cboFD_OA_0.Size = New System.Drawing.Size(150, 21)
        Me.cboFD_OA_0.TabIndex = 1
        '
        'cboGarari_OA_0
        '
        Me.cboGarari_OA_0.FormattingEnabled = True
        Me.cboGarari_OA_0.Location = New System.Drawing.Point(90, 145)
        Me.cboGarari_OA_0.Name = "cboGarari_OA_0"
        Me.cboGarari_OA_0.Size = New System.Drawing.Size(150, 21)
        Me.cboGarari_OA_0.TabIndex = 5
        '
        'lblZai_OA_0
        '
        Me.lblZai_OA_0.AutoSize = True
        Me.lblZai_OA_0.Location = New System.Drawing.Point(10, 67)
        Me.lblZai_OA_0.Name = "lblZai_OA_0"
        Me.lblZai_OA_0.Size = New System.Drawing.Size(35, 13)
        Me.lblZai_OA_0.TabIndex = 329
        Me.lblZai_OA_0.Text = "材質"
        '
        'lblGarari_OA_0
        '
        Me.lblGarari_OA_0.AutoSize = True
        Me.lblGarari_OA_0.BackColor = System.Drawing.Color.Transparent
        Me.lblGarari_OA_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGarari_OA_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblGarari_OA_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblGarari_OA_0.Location = New System.Drawing.Point(10, 150)
        Me.lblGarari_OA_0.Name = "lblGarari_OA_0"
        Me.lblGarari_OA_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGarari_OA_0.Size = New System.Drawing.Size(77, 13)
        Me.lblGarari_OA_0.TabIndex = 335
        Me.lblGarari_OA_0.Text = "ガラリの有無"
        Me.lblGarari_OA_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboShape_OA_0
        '
        Me.cboShape_OA_0.FormattingEnabled = True
        Me.cboShape_OA_0.Location = New System.Drawing.Point(90, 91)
        Me.cboShape_OA_0.Name = "cboShape_OA_0"
        Me.cboShape_OA_0.Size = New System.Drawing.Size(150, 21)
        Me.cboShape_OA_0.TabIndex = 3
        Me.cboShape_OA_0.Text = "防風板ﾌﾗｯﾄ(覆い付)"
        '
        'cboUse_OA_0
        '
        Me.cboUse_OA_0.FormattingEnabled = True
        Me.cboUse_OA_0.Location = New System.Drawing.Point(90, 118)
        Me.cboUse_OA_0.Name = "cboUse_OA_0"
        Me.cboUse_OA_0.Size = New System.Drawing.Size(150, 21)
        Me.cboUse_OA_0.TabIndex = 4
        '
        'lblMsgHood_OA_0
        '
        Me.lblMsgHood_OA_0.AutoSize = True
        Me.lblMsgHood_OA_0.ForeColor = System.Drawing.Color.Red
        Me.lblMsgHood_OA_0.Location = New System.Drawing.Point(40, 251)
        Me.lblMsgHood_OA_0.Name = "lblMsgHood_OA_0"
        Me.lblMsgHood_OA_0.Size = New System.Drawing.Size(185, 13)
        Me.lblMsgHood_OA_0.TabIndex = 337
        Me.lblMsgHood_OA_0.Text = "選択条件のフードはありません。"
        Me.lblMsgHood_OA_0.Visible = False
        '
        'lblUse_OA_0
        '
        Me.lblUse_OA_0.AutoSize = True
        Me.lblUse_OA_0.Location = New System.Drawing.Point(10, 121)
        Me.lblUse_OA_0.Name = "lblUse_OA_0"
        Me.lblUse_OA_0.Size = New System.Drawing.Size(35, 13)
        Me.lblUse_OA_0.TabIndex = 328
        Me.lblUse_OA_0.Text = "用途"
        '
        'lblFD_OA_0
        '
        Me.lblFD_OA_0.AutoSize = True
        Me.lblFD_OA_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblFD_OA_0.Location = New System.Drawing.Point(10, 40)
        Me.lblFD_OA_0.Name = "lblFD_OA_0"
        Me.lblFD_OA_0.Size = New System.Drawing.Size(64, 13)
        Me.lblFD_OA_0.TabIndex = 331
        Me.lblFD_OA_0.Text = "FDの有無"
        '
        'lblShape_OA_0
        '
        Me.lblShape_OA_0.AutoSize = True
        Me.lblShape_OA_0.Location = New System.Drawing.Point(10, 94)
        Me.lblShape_OA_0.Name = "lblShape_OA_0"
        Me.lblShape_OA_0.Size = New System.Drawing.Size(35, 13)
        Me.lblShape_OA_0.TabIndex = 330
        Me.lblShape_OA_0.Text = "形状"
        '
        'pan_Qhi_1
        '
        Me.pan_Qhi_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pan_Qhi_1.Controls.Add(Me.gpKW_KWC_1)
        Me.pan_Qhi_1.Controls.Add(Me.cboQhiIro_1)
        Me.pan_Qhi_1.Controls.Add(Me.lblQhiIro_1)
        Me.pan_Qhi_1.Controls.Add(Me.cboQhiVB_1)
        Me.pan_Qhi_1.Controls.Add(Me.lblQhiVB_1)
        Me.pan_Qhi_1.Controls.Add(Me.cboQhiShape_1)
        Me.pan_Qhi_1.Controls.Add(Me.cboQhiZai_1)
        Me.pan_Qhi_1.Controls.Add(Me.cboQhiFD_1)
        Me.pan_Qhi_1.Controls.Add(Me.cboQhiHilo_1)
        Me.pan_Qhi_1.Controls.Add(Me.lblQhiShape_1)
        Me.pan_Qhi_1.Controls.Add(Me.lblQhiZai_1)
        Me.pan_Qhi_1.Controls.Add(Me.lblQhiHilo_1)
        Me.pan_Qhi_1.Controls.Add(Me.lblQhiFD_1)
        Me.pan_Qhi_1.Controls.Add(Me.cboQhiType_1)
        Me.pan_Qhi_1.Controls.Add(Me.lblQhi_1)
        Me.pan_Qhi_1.Controls.Add(Me.lblMsgHoodQhi_1)
        Me.pan_Qhi_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pan_Qhi_1.Location = New System.Drawing.Point(10, 365)
        Me.pan_Qhi_1.Name = "pan_Qhi_1"
        Me.pan_Qhi_1.Size = New System.Drawing.Size(200, 276)
        Me.pan_Qhi_1.TabIndex = 330
        '
        'gpKW_KWC_1
        '
        Me.gpKW_KWC_1.Controls.Add(Me.Label1)
        Me.gpKW_KWC_1.Controls.Add(Me.optKW_V_1)
        Me.gpKW_KWC_1.Controls.Add(Me.optKW_V_0)
        Me.gpKW_KWC_1.Enabled = False
        Me.gpKW_KWC_1.Location = New System.Drawing.Point(27, 58)
        Me.gpKW_KWC_1.Name = "gpKW_KWC_1"
        Me.gpKW_KWC_1.Size = New System.Drawing.Size(167, 25)
        Me.gpKW_KWC_1.TabIndex = 348
        Me.gpKW_KWC_1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 13)
        Me.Label1.TabIndex = 335
        Me.Label1.Text = "機種"
        '
        'optKW_V_1
        '
        Me.optKW_V_1.AutoSize = True
        Me.optKW_V_1.Location = New System.Drawing.Point(110, 8)
        Me.optKW_V_1.Name = "optKW_V_1"
        Me.optKW_V_1.Size = New System.Drawing.Size(55, 17)
        Me.optKW_V_1.TabIndex = 1
        Me.optKW_V_1.TabStop = True
        Me.optKW_V_1.Text = "KWC"
        Me.optKW_V_1.UseVisualStyleBackColor = True
        '
        'optKW_V_0
        '
        Me.optKW_V_0.AutoSize = True
        Me.optKW_V_0.Location = New System.Drawing.Point(54, 8)
        Me.optKW_V_0.Name = "optKW_V_0"
        Me.optKW_V_0.Size = New System.Drawing.Size(45, 17)
        Me.optKW_V_0.TabIndex = 0
        Me.optKW_V_0.TabStop = True
        Me.optKW_V_0.Text = "KW"
        Me.optKW_V_0.UseVisualStyleBackColor = True
        '
        'cboQhiIro_1
        '
        Me.cboQhiIro_1.FormattingEnabled = True
        Me.cboQhiIro_1.Location = New System.Drawing.Point(78, 226)
        Me.cboQhiIro_1.Name = "cboQhiIro_1"
        Me.cboQhiIro_1.Size = New System.Drawing.Size(116, 21)
        Me.cboQhiIro_1.TabIndex = 7
        Me.cboQhiIro_1.Text = "ｼﾙﾊﾞｰ/標準色"
        '
        'lblQhiIro_1
        '
        Me.lblQhiIro_1.AutoSize = True
        Me.lblQhiIro_1.BackColor = System.Drawing.Color.Transparent
        Me.lblQhiIro_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQhiIro_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblQhiIro_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQhiIro_1.Location = New System.Drawing.Point(10, 231)
        Me.lblQhiIro_1.Name = "lblQhiIro_1"
        Me.lblQhiIro_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQhiIro_1.Size = New System.Drawing.Size(21, 13)
        Me.lblQhiIro_1.TabIndex = 346
        Me.lblQhiIro_1.Text = "色"
        Me.lblQhiIro_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboQhiVB_1
        '
        Me.cboQhiVB_1.FormattingEnabled = True
        Me.cboQhiVB_1.Location = New System.Drawing.Point(78, 199)
        Me.cboQhiVB_1.Name = "cboQhiVB_1"
        Me.cboQhiVB_1.Size = New System.Drawing.Size(116, 21)
        Me.cboQhiVB_1.TabIndex = 6
        '
        'lblQhiVB_1
        '
        Me.lblQhiVB_1.AutoSize = True
        Me.lblQhiVB_1.BackColor = System.Drawing.Color.Transparent
        Me.lblQhiVB_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQhiVB_1.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblQhiVB_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQhiVB_1.Location = New System.Drawing.Point(10, 204)
        Me.lblQhiVB_1.Name = "lblQhiVB_1"
        Me.lblQhiVB_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQhiVB_1.Size = New System.Drawing.Size(63, 13)
        Me.lblQhiVB_1.TabIndex = 344
        Me.lblQhiVB_1.Text = "品番種類"
        Me.lblQhiVB_1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboQhiShape_1
        '
        Me.cboQhiShape_1.FormattingEnabled = True
        Me.cboQhiShape_1.Location = New System.Drawing.Point(78, 172)
        Me.cboQhiShape_1.Name = "cboQhiShape_1"
        Me.cboQhiShape_1.Size = New System.Drawing.Size(116, 21)
        Me.cboQhiShape_1.TabIndex = 5
        Me.cboQhiShape_1.Text = "標準(丸形)"
        '
        'cboQhiZai_1
        '
        Me.cboQhiZai_1.FormattingEnabled = True
        Me.cboQhiZai_1.Location = New System.Drawing.Point(78, 145)
        Me.cboQhiZai_1.Name = "cboQhiZai_1"
        Me.cboQhiZai_1.Size = New System.Drawing.Size(116, 21)
        Me.cboQhiZai_1.TabIndex = 4
        '
        'cboQhiFD_1
        '
        Me.cboQhiFD_1.FormattingEnabled = True
        Me.cboQhiFD_1.Location = New System.Drawing.Point(78, 118)
        Me.cboQhiFD_1.Name = "cboQhiFD_1"
        Me.cboQhiFD_1.Size = New System.Drawing.Size(116, 21)
        Me.cboQhiFD_1.TabIndex = 3
        '
        'cboQhiHilo_1
        '
        Me.cboQhiHilo_1.FormattingEnabled = True
        Me.cboQhiHilo_1.Location = New System.Drawing.Point(78, 91)
        Me.cboQhiHilo_1.Name = "cboQhiHilo_1"
        Me.cboQhiHilo_1.Size = New System.Drawing.Size(116, 21)
        Me.cboQhiHilo_1.TabIndex = 2
        '
        'lblQhiShape_1
        '
        Me.lblQhiShape_1.AutoSize = True
        Me.lblQhiShape_1.Location = New System.Drawing.Point(10, 177)
        Me.lblQhiShape_1.Name = "lblQhiShape_1"
        Me.lblQhiShape_1.Size = New System.Drawing.Size(35, 13)
        Me.lblQhiShape_1.TabIndex = 332
        Me.lblQhiShape_1.Text = "形状"
        '
        'lblQhiZai_1
        '
        Me.lblQhiZai_1.AutoSize = True
        Me.lblQhiZai_1.Location = New System.Drawing.Point(10, 150)
        Me.lblQhiZai_1.Name = "lblQhiZai_1"
        Me.lblQhiZai_1.Size = New System.Drawing.Size(35, 13)
        Me.lblQhiZai_1.TabIndex = 334
        Me.lblQhiZai_1.Text = "材質"
        '
        'lblQhiHilo_1
        '
        Me.lblQhiHilo_1.AutoSize = True
        Me.lblQhiHilo_1.Location = New System.Drawing.Point(10, 94)
        Me.lblQhiHilo_1.Name = "lblQhiHilo_1"
        Me.lblQhiHilo_1.Size = New System.Drawing.Size(65, 13)
        Me.lblQhiHilo_1.TabIndex = 333
        Me.lblQhiHilo_1.Text = "風量ノッチ"
        '
        'lblQhiFD_1
        '
        Me.lblQhiFD_1.AutoSize = True
        Me.lblQhiFD_1.Location = New System.Drawing.Point(10, 121)
        Me.lblQhiFD_1.Name = "lblQhiFD_1"
        Me.lblQhiFD_1.Size = New System.Drawing.Size(64, 13)
        Me.lblQhiFD_1.TabIndex = 335
        Me.lblQhiFD_1.Text = "FDの有無"
        '
        'cboQhiType_1
        '
        Me.cboQhiType_1.FormattingEnabled = True
        Me.cboQhiType_1.Location = New System.Drawing.Point(27, 40)
        Me.cboQhiType_1.Name = "cboQhiType_1"
        Me.cboQhiType_1.Size = New System.Drawing.Size(150, 21)
        Me.cboQhiType_1.TabIndex = 1
        Me.cboQhiType_1.Text = "W,WJタイプ"
        '
        'lblQhi_1
        '
        Me.lblQhi_1.AutoSize = True
        Me.lblQhi_1.Location = New System.Drawing.Point(8, 12)
        Me.lblQhi_1.Name = "lblQhi_1"
        Me.lblQhi_1.Size = New System.Drawing.Size(79, 13)
        Me.lblQhi_1.TabIndex = 337
        Me.lblQhi_1.Text = "【機器選択】"
        '
        'lblMsgHoodQhi_1
        '
        Me.lblMsgHoodQhi_1.AutoSize = True
        Me.lblMsgHoodQhi_1.ForeColor = System.Drawing.Color.Red
        Me.lblMsgHoodQhi_1.Location = New System.Drawing.Point(10, 251)
        Me.lblMsgHoodQhi_1.Name = "lblMsgHoodQhi_1"
        Me.lblMsgHoodQhi_1.Size = New System.Drawing.Size(185, 13)
        Me.lblMsgHoodQhi_1.TabIndex = 336
        Me.lblMsgHoodQhi_1.Text = "選択条件のフードはありません。"
        Me.lblMsgHoodQhi_1.Visible = False
        '
        'pan_Qhi_0
        '
        Me.pan_Qhi_0.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pan_Qhi_0.Controls.Add(Me.gpKW_KWC_0)
        Me.pan_Qhi_0.Controls.Add(Me.cboQhiIro_0)
        Me.pan_Qhi_0.Controls.Add(Me.lblQhiIro_0)
        Me.pan_Qhi_0.Controls.Add(Me.cboQhiVB_0)
        Me.pan_Qhi_0.Controls.Add(Me.lblQhiVB_0)
        Me.pan_Qhi_0.Controls.Add(Me.cboQhiShape_0)
        Me.pan_Qhi_0.Controls.Add(Me.cboQhiZai_0)
        Me.pan_Qhi_0.Controls.Add(Me.cboQhiFD_0)
        Me.pan_Qhi_0.Controls.Add(Me.cboQhiHilo_0)
        Me.pan_Qhi_0.Controls.Add(Me.lblQhiShape_0)
        Me.pan_Qhi_0.Controls.Add(Me.lblQhiZai_0)
        Me.pan_Qhi_0.Controls.Add(Me.lblQhiHilo_0)
        Me.pan_Qhi_0.Controls.Add(Me.lblQhiFD_0)
        Me.pan_Qhi_0.Controls.Add(Me.cboQhiType_0)
        Me.pan_Qhi_0.Controls.Add(Me.lblQhi_0)
        Me.pan_Qhi_0.Controls.Add(Me.lblMsgHoodQhi_0)
        Me.pan_Qhi_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pan_Qhi_0.Location = New System.Drawing.Point(10, 57)
        Me.pan_Qhi_0.Name = "pan_Qhi_0"
        Me.pan_Qhi_0.Size = New System.Drawing.Size(200, 276)
        Me.pan_Qhi_0.TabIndex = 329
        '
        'gpKW_KWC_0
        '
        Me.gpKW_KWC_0.Controls.Add(Me.lblKW_KWC)
        Me.gpKW_KWC_0.Controls.Add(Me.optKW_D_1)
        Me.gpKW_KWC_0.Controls.Add(Me.optKW_D_0)
        Me.gpKW_KWC_0.Enabled = False
        Me.gpKW_KWC_0.Location = New System.Drawing.Point(27, 58)
        Me.gpKW_KWC_0.Name = "gpKW_KWC_0"
        Me.gpKW_KWC_0.Size = New System.Drawing.Size(167, 25)
        Me.gpKW_KWC_0.TabIndex = 347
        Me.gpKW_KWC_0.TabStop = False
        '
        'lblKW_KWC
        '
        Me.lblKW_KWC.AutoSize = True
        Me.lblKW_KWC.Location = New System.Drawing.Point(6, 10)
        Me.lblKW_KWC.Name = "lblKW_KWC"
        Me.lblKW_KWC.Size = New System.Drawing.Size(35, 13)
        Me.lblKW_KWC.TabIndex = 335
        Me.lblKW_KWC.Text = "機種"
        '
        'optKW_D_1
        '
        Me.optKW_D_1.AutoSize = True
        Me.optKW_D_1.Location = New System.Drawing.Point(110, 8)
        Me.optKW_D_1.Name = "optKW_D_1"
        Me.optKW_D_1.Size = New System.Drawing.Size(55, 17)
        Me.optKW_D_1.TabIndex = 1
        Me.optKW_D_1.TabStop = True
        Me.optKW_D_1.Text = "KWC"
        Me.optKW_D_1.UseVisualStyleBackColor = True
        '
        'optKW_D_0
        '
        Me.optKW_D_0.AutoSize = True
        Me.optKW_D_0.Location = New System.Drawing.Point(54, 8)
        Me.optKW_D_0.Name = "optKW_D_0"
        Me.optKW_D_0.Size = New System.Drawing.Size(45, 17)
        Me.optKW_D_0.TabIndex = 0
        Me.optKW_D_0.TabStop = True
        Me.optKW_D_0.Text = "KW"
        Me.optKW_D_0.UseVisualStyleBackColor = True
        '
        'cboQhiIro_0
        '
        Me.cboQhiIro_0.FormattingEnabled = True
        Me.cboQhiIro_0.Location = New System.Drawing.Point(78, 226)
        Me.cboQhiIro_0.Name = "cboQhiIro_0"
        Me.cboQhiIro_0.Size = New System.Drawing.Size(116, 21)
        Me.cboQhiIro_0.TabIndex = 7
        Me.cboQhiIro_0.Text = "ｼﾙﾊﾞｰ/標準色"
        '
        'lblQhiIro_0
        '
        Me.lblQhiIro_0.AutoSize = True
        Me.lblQhiIro_0.BackColor = System.Drawing.Color.Transparent
        Me.lblQhiIro_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQhiIro_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblQhiIro_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQhiIro_0.Location = New System.Drawing.Point(10, 231)
        Me.lblQhiIro_0.Name = "lblQhiIro_0"
        Me.lblQhiIro_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQhiIro_0.Size = New System.Drawing.Size(21, 13)
        Me.lblQhiIro_0.TabIndex = 346
        Me.lblQhiIro_0.Text = "色"
        Me.lblQhiIro_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboQhiVB_0
        '
        Me.cboQhiVB_0.FormattingEnabled = True
        Me.cboQhiVB_0.Location = New System.Drawing.Point(78, 199)
        Me.cboQhiVB_0.Name = "cboQhiVB_0"
        Me.cboQhiVB_0.Size = New System.Drawing.Size(116, 21)
        Me.cboQhiVB_0.TabIndex = 6
        '
        'lblQhiVB_0
        '
        Me.lblQhiVB_0.AutoSize = True
        Me.lblQhiVB_0.BackColor = System.Drawing.Color.Transparent
        Me.lblQhiVB_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQhiVB_0.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblQhiVB_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblQhiVB_0.Location = New System.Drawing.Point(10, 204)
        Me.lblQhiVB_0.Name = "lblQhiVB_0"
        Me.lblQhiVB_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQhiVB_0.Size = New System.Drawing.Size(63, 13)
        Me.lblQhiVB_0.TabIndex = 344
        Me.lblQhiVB_0.Text = "品番種類"
        Me.lblQhiVB_0.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboQhiShape_0
        '
        Me.cboQhiShape_0.FormattingEnabled = True
        Me.cboQhiShape_0.Location = New System.Drawing.Point(78, 172)
        Me.cboQhiShape_0.Name = "cboQhiShape_0"
        Me.cboQhiShape_0.Size = New System.Drawing.Size(116, 21)
        Me.cboQhiShape_0.TabIndex = 5
        Me.cboQhiShape_0.Text = "標準(丸形)"
        '
        'cboQhiZai_0
        '
        Me.cboQhiZai_0.FormattingEnabled = True
        Me.cboQhiZai_0.Location = New System.Drawing.Point(78, 145)
        Me.cboQhiZai_0.Name = "cboQhiZai_0"
        Me.cboQhiZai_0.Size = New System.Drawing.Size(116, 21)
        Me.cboQhiZai_0.TabIndex = 4
        '
        'cboQhiFD_0
        '
        Me.cboQhiFD_0.FormattingEnabled = True
        Me.cboQhiFD_0.Location = New System.Drawing.Point(78, 118)
        Me.cboQhiFD_0.Name = "cboQhiFD_0"
        Me.cboQhiFD_0.Size = New System.Drawing.Size(116, 21)
        Me.cboQhiFD_0.TabIndex = 3
        '
        'cboQhiHilo_0
        '
        Me.cboQhiHilo_0.FormattingEnabled = True
        Me.cboQhiHilo_0.Location = New System.Drawing.Point(78, 91)
        Me.cboQhiHilo_0.Name = "cboQhiHilo_0"
        Me.cboQhiHilo_0.Size = New System.Drawing.Size(116, 21)
        Me.cboQhiHilo_0.TabIndex = 2
        '
        'lblQhiShape_0
        '
        Me.lblQhiShape_0.AutoSize = True
        Me.lblQhiShape_0.Location = New System.Drawing.Point(10, 177)
        Me.lblQhiShape_0.Name = "lblQhiShape_0"
        Me.lblQhiShape_0.Size = New System.Drawing.Size(35, 13)
        Me.lblQhiShape_0.TabIndex = 332
        Me.lblQhiShape_0.Text = "形状"
        '
        'lblQhiZai_0
        '
        Me.lblQhiZai_0.AutoSize = True
        Me.lblQhiZai_0.Location = New System.Drawing.Point(10, 150)
        Me.lblQhiZai_0.Name = "lblQhiZai_0"
        Me.lblQhiZai_0.Size = New System.Drawing.Size(35, 13)
        Me.lblQhiZai_0.TabIndex = 334
        Me.lblQhiZai_0.Text = "材質"
        '
        'lblQhiHilo_0
        '
        Me.lblQhiHilo_0.AutoSize = True
        Me.lblQhiHilo_0.Location = New System.Drawing.Point(10, 94)
        Me.lblQhiHilo_0.Name = "lblQhiHilo_0"
        Me.lblQhiHilo_0.Size = New System.Drawing.Size(65, 13)
        Me.lblQhiHilo_0.TabIndex = 333
        Me.lblQhiHilo_0.Text = "風量ノッチ"
        '
        'lblQhiFD_0
        '
        Me.lblQhiFD_0.AutoSize = True
        Me.lblQhiFD_0.Location = New System.Drawing.Point(10, 121)
        Me.lblQhiFD_0.Name = "lblQhiFD_0"
        Me.lblQhiFD_0.Size = New System.Drawing.Size(64, 13)
        Me.lblQhiFD_0.TabIndex = 335
        Me.lblQhiFD_0.Text = "FDの有無"
        '
        'cboQhiType_0
        '
        Me.cboQhiType_0.FormattingEnabled = True
        Me.cboQhiType_0.Location = New System.Drawing.Point(27, 40)
        Me.cboQhiType_0.Name = "cboQhiType_0"
        Me.cboQhiType_0.Size = New System.Drawing.Size(150, 21)
        Me.cboQhiType_0.TabIndex = 1
        Me.cboQhiType_0.Text = "W,WJタイプ"
        '
        'lblQhi_0
        '
        Me.lblQhi_0.AutoSize = True
        Me.lblQhi_0.Location = New System.Drawing.Point(8, 12)
        Me.lblQhi_0.Name = "lblQhi_0"
        Me.lblQhi_0.Size = New System.Drawing.Size(79, 13)
        Me.lblQhi_0.TabIndex = 337
        Me.lblQhi_0.Text = "【機器選択】"
        '
        'lblMsgHoodQhi_0
        '
        Me.lblMsgHoodQhi_0.AutoSize = True
        Me.lblMsgHoodQhi_0.ForeColor = System.Drawing.Color.Red
        Me.lblMsgHoodQhi_0.Location = New System.Drawing.Point(10, 251)
        Me.lblMsgHoodQhi_0.Name = "lblMsgHoodQhi_0"
        Me.lblMsgHoodQhi_0.Size = New System.Drawing.Size(185, 13)
        Me.lblMsgHoodQhi_0.TabIndex = 336
        Me.lblMsgHoodQhi_0.Text = "選択条件のフードはありません。"
        Me.lblMsgHoodQhi_0.Visible = False
        '
        'pan_Auto
        '
        Me.pan_Auto.BackColor = System.Drawing.Color.Azure
        Me.pan_Auto.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pan_Auto.Controls.Add(Me.optAuto_0)
        Me.pan_Auto.Controls.Add(Me.optAuto_1)
        Me.pan_Auto.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pan_Auto.Location = New System.Drawing.Point(775, 62)
        Me.pan_Auto.Name = "pan_Auto"
        Me.pan_Auto.Size = New System.Drawing.Size(150, 81)
        Me.pan_Auto.TabIndex = 328
        '
        'optAuto_0
        '
        Me.optAuto_0.AutoSize = True
        Me.optAuto_0.BackColor = System.Drawing.Color.Transparent
        Me.optAuto_0.Checked = True
        Me.optAuto_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAuto_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAuto_0.Location = New System.Drawing.Point(12, 19)
        Me.optAuto_0.Name = "optAuto_0"
        Me.optAuto_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAuto_0.Size = New System.Drawing.Size(115, 17)
        Me.optAuto_0.TabIndex = 3
        Me.optAuto_0.TabStop = True
        Me.optAuto_0.Text = "設定を連動する"
        Me.optAuto_0.UseVisualStyleBackColor = False
        '
        'optAuto_1
        '
        Me.optAuto_1.AutoSize = True
        Me.optAuto_1.BackColor = System.Drawing.Color.Transparent
        Me.optAuto_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAuto_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAuto_1.Location = New System.Drawing.Point(12, 48)
        Me.optAuto_1.Name = "optAuto_1"
        Me.optAuto_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAuto_1.Size = New System.Drawing.Size(126, 17)
        Me.optAuto_1.TabIndex = 4
        Me.optAuto_1.TabStop = True
        Me.optAuto_1.Text = "設定を連動しない"
        Me.optAuto_1.UseVisualStyleBackColor = False
        '
        'lblLine_X1
        '
        Me.lblLine_X1.BackColor = System.Drawing.Color.LightGray
        Me.lblLine_X1.Location = New System.Drawing.Point(752, 40)
        Me.lblLine_X1.Name = "lblLine_X1"
        Me.lblLine_X1.Size = New System.Drawing.Size(8, 600)
        Me.lblLine_X1.TabIndex = 326
        '
        'lblLine_X0
        '
        Me.lblLine_X0.BackColor = System.Drawing.Color.LightGray
        Me.lblLine_X0.Location = New System.Drawing.Point(220, 40)
        Me.lblLine_X0.Name = "lblLine_X0"
        Me.lblLine_X0.Size = New System.Drawing.Size(8, 600)
        Me.lblLine_X0.TabIndex = 325
        '
        'lblLine_Y
        '
        Me.lblLine_Y.BackColor = System.Drawing.Color.LightGray
        Me.lblLine_Y.Location = New System.Drawing.Point(0, 338)
        Me.lblLine_Y.Name = "lblLine_Y"
        Me.lblLine_Y.Size = New System.Drawing.Size(750, 8)
        Me.lblLine_Y.TabIndex = 324
        '
        'lblTitle_1
        '
        Me.lblTitle_1.AutoSize = True
        Me.lblTitle_1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle_1.ForeColor = System.Drawing.Color.Blue
        Me.lblTitle_1.Location = New System.Drawing.Point(242, 349)
        Me.lblTitle_1.Name = "lblTitle_1"
        Me.lblTitle_1.Size = New System.Drawing.Size(103, 15)
        Me.lblTitle_1.TabIndex = 323
        Me.lblTitle_1.Text = "＜局所機器＞"
        '
        'lblTitleQhi_1
        '
        Me.lblTitleQhi_1.AutoSize = True
        Me.lblTitleQhi_1.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitleQhi_1.ForeColor = System.Drawing.Color.Blue
        Me.lblTitleQhi_1.Location = New System.Drawing.Point(18, 349)
        Me.lblTitleQhi_1.Name = "lblTitleQhi_1"
        Me.lblTitleQhi_1.Size = New System.Drawing.Size(182, 15)
        Me.lblTitleQhi_1.TabIndex = 322
        Me.lblTitleQhi_1.Text = "＜局所機器(Q-hiファン)＞"
        '
        'lblTitle_0
        '
        Me.lblTitle_0.AutoSize = True
        Me.lblTitle_0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitle_0.ForeColor = System.Drawing.Color.Blue
        Me.lblTitle_0.Location = New System.Drawing.Point(242, 42)
        Me.lblTitle_0.Name = "lblTitle_0"
        Me.lblTitle_0.Size = New System.Drawing.Size(103, 15)
        Me.lblTitle_0.TabIndex = 321
        Me.lblTitle_0.Text = "＜常時機器＞"
        '
        'lblTitleQhi_0
        '
        Me.lblTitleQhi_0.AutoSize = True
        Me.lblTitleQhi_0.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblTitleQhi_0.ForeColor = System.Drawing.Color.Blue
        Me.lblTitleQhi_0.Location = New System.Drawing.Point(18, 42)
        Me.lblTitleQhi_0.Name = "lblTitleQhi_0"
        Me.lblTitleQhi_0.Size = New System.Drawing.Size(182, 15)
        Me.lblTitleQhi_0.TabIndex = 320
        Me.lblTitleQhi_0.Text = "＜常時機器(Q-hiファン)＞"
        '
        'lstQhiType_0
        '
        Me.lstQhiType_0.FormattingEnabled = True
        Me.lstQhiType_0.ItemHeight = 12
        Me.lstQhiType_0.Location = New System.Drawing.Point(786, 10)
        Me.lstQhiType_0.Name = "lstQhiType_0"
        Me.lstQhiType_0.Size = New System.Drawing.Size(75, 16)
        Me.lstQhiType_0.TabIndex = 0
        Me.lstQhiType_0.Visible = False
        '
        'lblStatic6_21
        '
        Me.lblStatic6_21.AutoSize = True
        Me.lblStatic6_21.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic6_21.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic6_21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic6_21.Location = New System.Drawing.Point(257, 10)
        Me.lblStatic6_21.Name = "lblStatic6_21"
        Me.lblStatic6_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic6_21.Size = New System.Drawing.Size(51, 12)
        Me.lblStatic6_21.TabIndex = 309
        Me.lblStatic6_21.Text = "管理No.："
        '
        'lblStatic6_2
        '
        Me.lblStatic6_2.AutoSize = True
        Me.lblStatic6_2.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic6_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic6_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic6_2.Location = New System.Drawing.Point(204, 10)
        Me.lblStatic6_2.Name = "lblStatic6_2"
        Me.lblStatic6_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic6_2.Size = New System.Drawing.Size(49, 12)
        Me.lblStatic6_2.TabIndex = 308
        Me.lblStatic6_2.Text = "プラン名："
        '
        'lblStatic6_10
        '
        Me.lblStatic6_10.AutoSize = True
        Me.lblStatic6_10.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic6_10.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic6_10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic6_10.Location = New System.Drawing.Point(82, 10)
        Me.lblStatic6_10.Name = "lblStatic6_10"
        Me.lblStatic6_10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic6_10.Size = New System.Drawing.Size(91, 12)
        Me.lblStatic6_10.TabIndex = 306
        Me.lblStatic6_10.Text = "第一種 + 第三種"
        '
        'lblStatic6_0
        '
        Me.lblStatic6_0.AutoSize = True
        Me.lblStatic6_0.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic6_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic6_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic6_0.Location = New System.Drawing.Point(18, 10)
        Me.lblStatic6_0.Name = "lblStatic6_0"
        Me.lblStatic6_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic6_0.Size = New System.Drawing.Size(61, 12)
        Me.lblStatic6_0.TabIndex = 304
        Me.lblStatic6_0.Text = "換気種別.："
        '
        'fra_In
        '
        Me.fra_In.BackColor = System.Drawing.Color.Transparent
        Me.fra_In.Controls.Add(Me.gpIn_HiLo)
        Me.fra_In.Controls.Add(Me.optAirInType_2)
        Me.fra_In.Controls.Add(Me.optAirInType_1)
        Me.fra_In.Controls.Add(Me.optAirInType_0)
        Me.fra_In.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.fra_In.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fra_In.Location = New System.Drawing.Point(768, 243)
        Me.fra_In.Name = "fra_In"
        Me.fra_In.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fra_In.Size = New System.Drawing.Size(164, 185)
        Me.fra_In.TabIndex = 341
        Me.fra_In.TabStop = False
        Me.fra_In.Text = "【給気機器設定】"
        '
        'gpIn_HiLo
        '
        Me.gpIn_HiLo.Controls.Add(Me.lblAirInHiLo)
        Me.gpIn_HiLo.Controls.Add(Me.optAirInHiLo_1)
        Me.gpIn_HiLo.Controls.Add(Me.optAirInHiLo_0)
        Me.gpIn_HiLo.Location = New System.Drawing.Point(30, 70)
        Me.gpIn_HiLo.Name = "gpIn_HiLo"
        Me.gpIn_HiLo.Size = New System.Drawing.Size(120, 71)
        Me.gpIn_HiLo.TabIndex = 41
        Me.gpIn_HiLo.TabStop = False
        '
        'lblAirInHiLo
        '
        Me.lblAirInHiLo.AutoSize = True
        Me.lblAirInHiLo.Location = New System.Drawing.Point(9, 15)
        Me.lblAirInHiLo.Name = "lblAirInHiLo"
        Me.lblAirInHiLo.Size = New System.Drawing.Size(79, 13)
        Me.lblAirInHiLo.TabIndex = 315
        Me.lblAirInHiLo.Text = "●風量ノッチ"
        '
        'optAirInHiLo_1
        '
        Me.optAirInHiLo_1.AutoSize = True
        Me.optAirInHiLo_1.Location = New System.Drawing.Point(70, 39)
        Me.optAirInHiLo_1.Name = "optAirInHiLo_1"
        Me.optAirInHiLo_1.Size = New System.Drawing.Size(39, 17)
        Me.optAirInHiLo_1.TabIndex = 2
        Me.optAirInHiLo_1.TabStop = True
        Me.optAirInHiLo_1.Text = "弱"
        Me.optAirInHiLo_1.UseVisualStyleBackColor = True
        '
        'optAirInHiLo_0
        '
        Me.optAirInHiLo_0.AutoSize = True
        Me.optAirInHiLo_0.Location = New System.Drawing.Point(20, 39)
        Me.optAirInHiLo_0.Name = "optAirInHiLo_0"
        Me.optAirInHiLo_0.Size = New System.Drawing.Size(39, 17)
        Me.optAirInHiLo_0.TabIndex = 1
        Me.optAirInHiLo_0.TabStop = True
        Me.optAirInHiLo_0.Text = "強"
        Me.optAirInHiLo_0.UseVisualStyleBackColor = True
        '
        'optAirInType_2
        '
        Me.optAirInType_2.AutoSize = True
        Me.optAirInType_2.BackColor = System.Drawing.Color.Transparent
        Me.optAirInType_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAirInType_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAirInType_2.Location = New System.Drawing.Point(16, 150)
        Me.optAirInType_2.Name = "optAirInType_2"
        Me.optAirInType_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAirInType_2.Size = New System.Drawing.Size(85, 17)
        Me.optAirInType_2.TabIndex = 3
        Me.optAirInType_2.TabStop = True
        Me.optAirInType_2.Text = "換気カマチ"
        Me.optAirInType_2.UseVisualStyleBackColor = False
        '
        'optAirInType_1
        '
        Me.optAirInType_1.AutoSize = True
        Me.optAirInType_1.BackColor = System.Drawing.Color.Transparent
        Me.optAirInType_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAirInType_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAirInType_1.Location = New System.Drawing.Point(14, 48)
        Me.optAirInType_1.Name = "optAirInType_1"
        Me.optAirInType_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAirInType_1.Size = New System.Drawing.Size(110, 17)
        Me.optAirInType_1.TabIndex = 2
        Me.optAirInType_1.TabStop = True
        Me.optAirInType_1.Text = "給気ﾊﾟｲﾌﾟﾌｧﾝ"
        Me.optAirInType_1.UseVisualStyleBackColor = False
        '
        'optAirInType_0
        '
        Me.optAirInType_0.AutoSize = True
        Me.optAirInType_0.BackColor = System.Drawing.Color.Transparent
        Me.optAirInType_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAirInType_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAirInType_0.Location = New System.Drawing.Point(14, 24)
        Me.optAirInType_0.Name = "optAirInType_0"
        Me.optAirInType_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAirInType_0.Size = New System.Drawing.Size(95, 17)
        Me.optAirInType_0.TabIndex = 1
        Me.optAirInType_0.TabStop = True
        Me.optAirInType_0.Text = "自然給気口"
        Me.optAirInType_0.UseVisualStyleBackColor = False
        '
        'fra_HiLo
        '
        Me.fra_HiLo.BackColor = System.Drawing.Color.Transparent
        Me.fra_HiLo.Controls.Add(Me.lblHiLo_Comment)
        Me.fra_HiLo.Controls.Add(Me.optHiLo_0)
        Me.fra_HiLo.Controls.Add(Me.optHiLo_1)
        Me.fra_HiLo.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.fra_HiLo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fra_HiLo.Location = New System.Drawing.Point(768, 164)
        Me.fra_HiLo.Name = "fra_HiLo"
        Me.fra_HiLo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fra_HiLo.Size = New System.Drawing.Size(164, 70)
        Me.fra_HiLo.TabIndex = 340
        Me.fra_HiLo.TabStop = False
        Me.fra_HiLo.Text = "【設計風量設定】"
        '
        'lblHiLo_Comment
        '
        Me.lblHiLo_Comment.AutoSize = True
        Me.lblHiLo_Comment.BackColor = System.Drawing.Color.Transparent
        Me.lblHiLo_Comment.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblHiLo_Comment.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblHiLo_Comment.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblHiLo_Comment.Location = New System.Drawing.Point(6, 49)
        Me.lblHiLo_Comment.Name = "lblHiLo_Comment"
        Me.lblHiLo_Comment.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblHiLo_Comment.Size = New System.Drawing.Size(154, 13)
        Me.lblHiLo_Comment.TabIndex = 317
        Me.lblHiLo_Comment.Text = "※常時換気ﾉｯﾁのみ対象"
        '
        'optHiLo_0
        '
        Me.optHiLo_0.AutoSize = True
        Me.optHiLo_0.BackColor = System.Drawing.Color.Transparent
        Me.optHiLo_0.Checked = True
        Me.optHiLo_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optHiLo_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHiLo_0.Location = New System.Drawing.Point(16, 24)
        Me.optHiLo_0.Name = "optHiLo_0"
        Me.optHiLo_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optHiLo_0.Size = New System.Drawing.Size(44, 17)
        Me.optHiLo_0.TabIndex = 1
        Me.optHiLo_0.TabStop = True
        Me.optHiLo_0.Text = " 強"
        Me.optHiLo_0.UseVisualStyleBackColor = False
        '
        'optHiLo_1
        '
        Me.optHiLo_1.AutoSize = True
        Me.optHiLo_1.BackColor = System.Drawing.Color.Transparent
        Me.optHiLo_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optHiLo_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optHiLo_1.Location = New System.Drawing.Point(88, 24)
        Me.optHiLo_1.Name = "optHiLo_1"
        Me.optHiLo_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optHiLo_1.Size = New System.Drawing.Size(44, 17)
        Me.optHiLo_1.TabIndex = 2
        Me.optHiLo_1.TabStop = True
        Me.optHiLo_1.Text = " 弱"
        Me.optHiLo_1.UseVisualStyleBackColor = False
        '
        'dgView
        '
        Me.dgView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgView.Location = New System.Drawing.Point(196, 665)
        Me.dgView.Name = "dgView"
        Me.dgView.RowHeadersWidth = 72
        Me.dgView.RowTemplate.Height = 21
        Me.dgView.Size = New System.Drawing.Size(69, 28)
        Me.dgView.TabIndex = 2
        Me.dgView.Visible = False
        '
        'cmdTiku_3
        '
        Me.cmdTiku_3.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdTiku_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTiku_3.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdTiku_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTiku_3.Location = New System.Drawing.Point(322, 501)
        Me.cmdTiku_3.Name = "cmdTiku_3"
        Me.cmdTiku_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTiku_3.Size = New System.Drawing.Size(227, 28)
        Me.cmdTiku_3.TabIndex = 301
        Me.cmdTiku_3.Text = "ﾀﾞｸﾄ、ﾊﾟｲﾌﾟﾌｰﾄﾞ、ｸﾞﾘﾙの詳細設定"
        Me.cmdTiku_3.UseVisualStyleBackColor = False
        Me.cmdTiku_3.Visible = False
        '
        'cmdTiku_4
        '
        Me.cmdTiku_4.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cmdTiku_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdTiku_4.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.cmdTiku_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdTiku_4.Location = New System.Drawing.Point(555, 501)
        Me.cmdTiku_4.Name = "cmdTiku_4"
        Me.cmdTiku_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdTiku_4.Size = New System.Drawing.Size(140, 28)
        Me.cmdTiku_4.TabIndex = 300
        Me.cmdTiku_4.Text = "部屋種による機種設定"
        Me.cmdTiku_4.UseVisualStyleBackColor = False
        Me.cmdTiku_4.Visible = False
        '
        'diaKiki
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.BackStoneLight
        Me.ClientSize = New System.Drawing.Size(962, 703)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.cmdTiku_4)
        Me.Controls.Add(Me.cmdTiku_3)
        Me.Controls.Add(Me.dgView)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "diaKiki"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "機器の選定条件設定"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.fra_Sw.ResumeLayout(False)
        Me.gpIn_SWC.ResumeLayout(False)
        Me.gpIn_SWC.PerformLayout()
        Me.gpIn_SW.ResumeLayout(False)
        Me.gpIn_SW.PerformLayout()
        Me.gpCodeList.ResumeLayout(False)
        Me.pan_HoodEA_1.ResumeLayout(False)
        Me.pan_HoodEA_1.PerformLayout()
        Me.pan_HoodOA_1.ResumeLayout(False)
        Me.pan_HoodOA_1.PerformLayout()
        Me.pan_HoodEA_0.ResumeLayout(False)
        Me.pan_HoodEA_0.PerformLayout()
        Me.pan_HoodOA_0.ResumeLayout(False)
        Me.pan_HoodOA_0.PerformLayout()
        Me.pan_Qhi_1.ResumeLayout(False)
        Me.pan_Qhi_1.PerformLayout()
        Me.gpKW_KWC_1.ResumeLayout(False)
        Me.gpKW_KWC_1.PerformLayout()
        Me.pan_Qhi_0.ResumeLayout(False)
        Me.pan_Qhi_0.PerformLayout()
        Me.gpKW_KWC_0.ResumeLayout(False)
        Me.gpKW_KWC_0.PerformLayout()
        Me.pan_Auto.ResumeLayout(False)
        Me.pan_Auto.PerformLayout()
        Me.fra_In.ResumeLayout(False)
        Me.fra_In.PerformLayout()
        Me.gpIn_HiLo.ResumeLayout(False)
        Me.gpIn_HiLo.PerformLayout()
        Me.fra_HiLo.ResumeLayout(False)
        Me.fra_HiLo.PerformLayout()
        CType(Me.dgView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
